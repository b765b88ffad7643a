Option Strict Off
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports quanoNex.DataFunctionsDB
Imports melraNo.innGlobal
Imports quanoNex
Imports calsaVel
Imports ixleNia.innDatabase
Imports melraNo
Imports ixleNia
Imports fenmeTia
Imports quanoNex.DataFunctionsStandard
Partial Module modGLReportFunctions
    ''' <summary>
    ''' Fills the temporary tables, binds them to the report and sends the report to the chosen
    ''' output. bPreview picks the output: 1 preview, 2 default printer, 3 export, 4 printer dialog.
    ''' nExport picks the export format, and sExFile is the export path without its extension.
    ''' nStart and nEnd are read only when bFlagTill is set; that mode builds one page of the matrix
    ''' at a time. nPageNumber also shifts the cost-sharing columns on pages 2 to 4 and is written
    ''' to the C_PageNumber formula. The temporary tables are deleted at the very end, after the
    ''' output has finished.
    ''' </summary>
    Sub ShowCCCOStatementMatrix_2(ByVal bPreview As Short, Optional ByVal nExport As Short = 0, Optional ByVal sExFile As String = "", Optional ByVal nStart As Integer = 0, Optional ByVal nEnd As Integer = 0, Optional ByVal bFlagTill As Boolean = False, Optional ByVal nPageNumber As Integer = 1)
        ' Receives the ReturnCode(…, 4) flag of each cost-sharing group in the report-51 sharing
        ' steps, where it only decides whether that group is applied. No loop tests it to stop
        ' early.
        Dim bBreakLoop As Boolean
        ' Created before anything else so every exit path can release it. The table-building Catch
        ' disposes it before leaving, and the output Finally closes and disposes it once the
        ' report has been shown, printed or exported. The report file is attached only later,
        ' after the tables exist.
        Dim rptDoc As New ReportDocument
        ' Holds one turnover from the form's GetTurnOver and is then overwritten with its
        ' "Standard"-formatted form, so only the rounded value is ever stored. It is reset to 0
        ' before each account list is walked.
        Dim dAmount As Double
        Dim tDataSet As DataSet
        ' dPercent is the percentage returned by ReturnCSPercent, and dPercent1 is the same value
        ' divided by 100. dPercent2, declared below, is the rounded share produced from them and a
        ' base amount.
        Dim dPercent, dPercent1 As Double
        ' Typed dataset that every temporary table is merged into before binding. Each merge uses
        ' MissingSchemaAction.Ignore, so the GLXSD schema decides which table names and columns
        ' survive.
        Dim gxDataSet As GLXSD
        ' Scratch table for the binding stage. Each block makes a new one, fills it from one
        ' query, gives it the schema name and clears the reference in its Finally.
        Dim tDataTable As New DataTable
        tDataSet = New DataSet("My Dataset")
        Dim dValue1, dValue2 As Double
        ' oDate is the period start typed in msk0, and dDate is the period end typed in msk1. Only
        ' dDate takes part in the year test, and once the display texts are built neither value is
        ' read again.
        Dim oDate, dDate As Date
        ' Base of a cost-sharing share in report 50 and the AmountPerCO of a report-50 CO header.
        ' It is reset before each group and each header, so an earlier total cannot carry over.
        Dim oTotalSum As Double
        ' dValue carries the number about to be written into a TOC or UL column. dAmount1 to
        ' dAmount3 hold the sums of PercentAmount1 to 3 that report 51 uses as its sharing base.
        Dim dValue, dPercent2, dAmount1, dAmount2, dAmount3 As Double
        ' Holds each formula field of the main report in turn while the label loop fills them.
        Dim oField As FormulaFieldDefinition
        ' nCount is set to 0 before every use, so arrWhere is always rebuilt with exactly one
        ' condition. nCnt is the pass number, 0 and then 1.
        Dim nCount, nCnt As Integer
        ' oDataView holds the list that drives the current pass. oDataView3 holds the linked rows
        ' of an account or the members of a cost-sharing group, and oDataView4 the accounts that
        ' become matrix columns. oDataView5 holds the distinct cost-sharing groups, oDataView6 the
        ' category-5 list in the sharing step, and oDataView7 a fresh read of the TOC or UL table.
        Dim oDataView, oDataView3, oDataView4, oDataView5, oDataView6 As DataView
        ' nAcc3 and nAcc5 hold the Nr of a category-5 account handed to FindADORecord. nAcc4 is a
        ' column position from ReturnIndex or ReturnIndexCC. nCOCS is the cost-sharing group key
        ' as an Integer for ReturnCSPercent.
        Dim nAcc3, nAcc4, nCOCS, nAcc5 As Integer
        ' nAcc1 has two jobs: it is the category number placed in a query, and it is the value the
        ' per-row Select Case nAcc1 dispatches on. Branches change it for inner queries and set it
        ' back, so its value when the Select runs decides which code handles the row. nAcc and
        ' nCOCount count preCC and cost-object columns or headers. Both start at 0 when declared,
        ' which pass 0 relies on, and pass 1 resets them itself. nP and nEndPage hold the
        ' report-51 page window.
        Dim nAcc, nCOCount, nEndPage, nP, nAcc1 As Integer
        ' 50 or 51; passed with "GLR" to GetReportFilename to find the report file.
        Dim nReportNr As Short
        ' nPreCCIndex selects which summed preCC amount a report-51 group shares. nAcc2 and nAcc6
        ' hold account Nr values read from the chart or the CostSharing table. nCat is the
        ' category of the list re-read in the report-51 sharing step.
        Dim nPreCCIndex, nAcc2, nAcc6, nCat As Integer
        Dim oDataView9, oDataView7, oDataView10 As DataView
        ' sCC changes meaning by stage. While headers are built it is the Code of a category-3 or
        ' category-4 row, and in report-50 sharing it is the fixed key "30". In report-51 sharing
        ' it is the Code of a category-5 account, which keys both the UL row and the Calc entries.
        ' sCo is the TOC key and stays empty until the third category-5 account is reached.
        ' sSTarted and sEnded are the calendar bounds, and sShowStart and sShowEnded are the typed
        ' period.
        Dim sCodeNrType, sAccMaster, sCCCode, sCo, sCC, sAccMaster2, sSTarted, sEnded, sShowStart, sShowEnded, sMgMatrixTableCalc, sReportDesc, sExportFileName, sReportFilename As String
        Dim i As Integer
        ' j and nDivi are Short, so the loops they control can count only up to 32,767. A longer
        ' list raises an overflow when its loop starts.
        Dim j, nDivi As Short
        Dim l As Integer
        ' Also Short, so the number of distinct cost-sharing groups it walks has the same 32,767
        ' limit.
        Dim n As Short
        ' Position in the re-read category-5 list during report-51 sharing; only 0 and 1 pass the
        ' test inside the loop.
        Dim nRow As Integer
        ' Short index over the UL rows read back during paged report-51 sharing.
        Dim nD As Short
        ' sSearch keeps a group key as text for the later CInt. sPercentField is a String that
        ' carries a sign-reversed amount into SetSQLFields. sText is the name of the formula field
        ' being filled.
        Dim sNr, sSearch, sText3, sText, sPercentField As String
        ' Reused for every statement. Each query is built right before the call that runs it, and
        ' nothing relies on an earlier value.
        Dim strSQL As String = String.Empty
        sSTarted = String.Empty
        sEnded = String.Empty
        sShowStart = String.Empty
        sShowEnded = String.Empty
        ' The seven table-name variables start empty. Before any statement uses them, they receive
        ' the real names, either with any "A" suffix or as returned by CreateTemporaryTable. Every
        ' insert, update, read and Calc call goes through these variables.
        Dim sMgMatrixTableName As String = String.Empty
        Dim sMgMatrix1TableNameCO As String = String.Empty
        Dim sMgMatrixTableDetails As String = String.Empty
        sMgMatrixTableCalc = String.Empty
        sExportFileName = String.Empty
        oDataView = New DataView
        ' sMgMatrixTableNamePreCC stays empty in report 50, where the PreCC table is neither made
        ' nor read.
        Dim sMgMatrixTableNamePreCC, sMgMatrixTableNameTOC, sMgMatrixTableNameUL, sCOCS As String
        Dim sCCList(5) As String
        oDataView3 = New DataView
        sPercentField = String.Empty
        oDataView4 = New DataView
        oDataView5 = New DataView
        sMgMatrixTableNameUL = String.Empty
        sMgMatrixTableNameTOC = String.Empty
        oDataView7 = New DataView
        sCo = String.Empty
        sMgMatrixTableNamePreCC = String.Empty
        oDataView6 = New DataView
        oDataView10 = New DataView
        oDataView9 = New DataView
        gxDataSet = New GLXSD
        ' CreateutField collects column and value pairs through SetSQLFields and returns them as
        ' arrField through GetSQLFields for AddData or UpdateData. A new instance is made before
        ' each row or update, so no field from an earlier statement goes along. Throughout this
        ' method, the third SetSQLFields argument is 1 for code and description columns and 0 for
        ' amount columns.
        Dim ctlCreateUtilities As CreateutField
        Dim btemp As Boolean
        ' opt0 chooses report 50, otherwise report 51. The same check recurs throughout: it
        ' decides which categories each pass reads, which columns are filled, and whether the
        ' PreCC table and "preCC" subreport are used. A new layout must be handled at every one of
        ' those checks.
        If frmPrintBox9GL.opt0.Checked Then
            nReportNr = 50
        Else
            nReportNr = 51
        End If
        ' An empty file name ends the method here. No table is created, nothing is shown and no
        ' message appears.
        sReportFilename = GetReportFilename(nReportNr, "GLR")
        If sReportFilename <> "" Then
            ' With Option Strict Off, the masked texts convert to Date implicitly. Text that is
            ' not a valid date raises here, before any Try in this method.
            dDate = frmPrintBox9GL.msk1.Text
            oDate = frmPrintBox9GL.msk0.Text
            ' When the end of the chosen period lies before the start of the active calendar year,
            ' the shared flag is switched to the previous year. The flag is not set back in this
            ' method, so later readers of globalVarsGL also see the previous year.
            If globalVarsGL.g_nActYearCurrent And dDate < globalVarsGL.g_dActCalStart Then
                globalVarsGL.g_nActYearCurrent = False
            End If
            ' sSTarted and sEnded hold the calendar-year bounds for the Doc_Acc labels. sShowStart
            ' and sShowEnded hold the period the user typed, used by Doc_Start_Date, Doc_End_Date
            ' and C_Add_Title_1.
            If globalVarsGL.g_nActYearCurrent = True Then
                ' Both calendar bounds go through the same shared date format as the typed period,
                ' so all dates on the report are written alike.
                sSTarted = Format(globalVarsGL.g_dActCalStart, globalvars.g_sDateFormat)
                sEnded = Format(globalVarsGL.g_dActCalEnd, globalvars.g_sDateFormat)
            Else
                sSTarted = Format(globalVarsGL.g_dPrevCalStart, globalvars.g_sDateFormat)
                sEnded = Format(globalVarsGL.g_dPrevCalEnd, globalvars.g_sDateFormat)
            End If
            sShowStart = Format(oDate, globalvars.g_sDateFormat)
            sShowEnded = Format(dDate, globalvars.g_sDateFormat)
            ' This Try covers table creation and both passes. An exception that escapes the inner
            ' handlers lands in the Catch after the passes, for example a bad Nr read outside the
            ' per-row Try. That Catch shows the message, deletes the temporary tables and leaves
            ' before the report file is loaded.
            Try
                ' Database type 1 uses "##" names, which SQL Server treats as global temporary
                ' tables visible to every session. Each name gets "A" appended until no table of
                ' that name exists. For example, with ##MLGMatrix and ##MLGMatrixA already
                ' present, this run uses ##MLGMatrixAA, so two runs at the same time do not write
                ' into each other's tables. Every later statement uses the variable, never the
                ' literal name.
                If g_nDatabaseType = 1 Then
                    sMgMatrixTableName = "##MLGMatrix"
                    Do While BLLDF.TableExists(1, sMgMatrixTableName)
                        sMgMatrixTableName = sMgMatrixTableName & "A"
                    Loop
                    strSQL = "DROP TABLE dbo.[" & sMgMatrixTableName & "]"
                    BLLDF.ExecuteSQL(1, strSQL)
                    ' In the opt0 layout, all twelve PercentAmount columns take one account each
                    ' by ReturnIndex. In the other layout, PercentAmount1 and 2 take the preCC
                    ' amounts, and PercentAmount3 to 12 take up to ten other category-3 accounts.
                    strSQL = "CREATE TABLE dbo.[" & sMgMatrixTableName & "] (CCCode nvarchar(10), PercentAmount1 FLOAT,  PercentAmount2 FLOAT,  PercentAmount3 FLOAT,  PercentAmount4 FLOAT, PercentAmount5 FLOAT, PercentAmount6 FLOAT, PercentAmount7 FLOAT, PercentAmount8 FLOAT, PercentAmount9 FLOAT, PercentAmount10 FLOAT, PercentAmount11 FLOAT, PercentAmount12 FLOAT);"
                    BLLDF.ExecuteSQL(1, strSQL)

                    sMgMatrix1TableNameCO = "##MLGMatrixCO"
                    Do While BLLDF.TableExists(1, sMgMatrix1TableNameCO)
                        sMgMatrix1TableNameCO = sMgMatrix1TableNameCO & "A"
                    Loop
                    strSQL = "DROP TABLE dbo.[" & sMgMatrix1TableNameCO & "]"
                    BLLDF.ExecuteSQL(1, strSQL)
                    ' The CO table holds one row per column header. AmountPerCO holds the account
                    ' total in the opt0 layout and 0 in the other.
                    strSQL = "CREATE TABLE dbo.[" & sMgMatrix1TableNameCO & "] (COCode nvarchar(10), CODesc nvarchar(50),AmountPerCO FLOAT);"
                    BLLDF.ExecuteSQL(1, strSQL)

                    sMgMatrixTableNameUL = "##MLGMatrixUL"
                    Do While BLLDF.TableExists(1, sMgMatrixTableNameUL)
                        sMgMatrixTableNameUL = sMgMatrixTableNameUL & "A"
                    Loop
                    strSQL = "DROP TABLE dbo.[" & sMgMatrixTableNameUL & "]"
                    BLLDF.ExecuteSQL(1, strSQL)
                    ' In opt0, UL holds a single row "30". Otherwise it holds one row per
                    ' processed category-5 account, and only ULAmount1 to 10 are set on those
                    ' rows.
                    strSQL = "CREATE TABLE dbo.[" & sMgMatrixTableNameUL & "] (CCShares nvarchar(10), ULAmount1 FLOAT,  ULAmount2 FLOAT,  ULAmount3 FLOAT,  ULAmount4 FLOAT, ULAmount5 FLOAT, ULAmount6 FLOAT, ULAmount7 FLOAT, ULAmount8 FLOAT, ULAmount9 FLOAT, ULAmount10 FLOAT, ULAmount11 FLOAT, ULAmount12 FLOAT);"
                    BLLDF.ExecuteSQL(1, strSQL)

                    ' In report 50 this table ends with at most one row, keyed "30". Report 51
                    ' never writes to it, but it is still created and bound, so the report sees an
                    ' empty table.
                    sMgMatrixTableNameTOC = "##MLGMatrixTOC"
                    Do While BLLDF.TableExists(1, sMgMatrixTableNameTOC)
                        sMgMatrixTableNameTOC = sMgMatrixTableNameTOC & "A"
                    Loop
                    strSQL = "DROP TABLE dbo.[" & sMgMatrixTableNameTOC & "]"
                    BLLDF.ExecuteSQL(1, strSQL)
                    ' TOCAmount1 to 12 follow the same ReturnIndex mapping as PercentAmount1 to
                    ' 12. The pooled totals of later accounts therefore sit under the same account
                    ' columns as the rows of the first two.
                    strSQL = "CREATE TABLE dbo.[" & sMgMatrixTableNameTOC & "] (TOCShares nvarchar(10), TOCAmount1 FLOAT,  TOCAmount2 FLOAT,  TOCAmount3 FLOAT,  TOCAmount4 FLOAT, TOCAmount5 FLOAT, TOCAmount6 FLOAT, TOCAmount7 FLOAT, TOCAmount8 FLOAT, TOCAmount9 FLOAT, TOCAmount10 FLOAT, TOCAmount11 FLOAT, TOCAmount12 FLOAT);"
                    BLLDF.ExecuteSQL(1, strSQL)
                    If Not frmPrintBox9GL.opt0.Checked Then
                        sMgMatrixTableNamePreCC = "##MLGMatrixPreCC"
                        Do While BLLDF.TableExists(1, sMgMatrixTableNamePreCC)
                            sMgMatrixTableNamePreCC = sMgMatrixTableNamePreCC & "A"
                        Loop
                        strSQL = "DROP TABLE dbo.[" & sMgMatrixTableNamePreCC & "]"
                        BLLDF.ExecuteSQL(1, strSQL)
                        ' Created only without opt0; the report-50 path never writes to it.
                        strSQL = "CREATE TABLE dbo.[" & sMgMatrixTableNamePreCC & "] (preCode nvarchar(10), preDesc nvarchar(50));"
                        BLLDF.ExecuteSQL(1, strSQL)
                    End If
                    sMgMatrixTableDetails = "##MLGMatrixDetails"
                    Do While BLLDF.TableExists(1, sMgMatrixTableDetails)
                        sMgMatrixTableDetails = sMgMatrixTableDetails & "A"
                    Loop
                    strSQL = "DROP TABLE dbo.[" & sMgMatrixTableDetails & "]"
                    BLLDF.ExecuteSQL(1, strSQL)
                    ' The Details table is handed to frmPrintBox9GL.GetTurnOver by name. This
                    ' method only reads it back for the report.
                    strSQL = "CREATE TABLE dbo.[" & sMgMatrixTableDetails & "] (CCCode nvarchar(10), CCCOAccounts nvarchar(10), CCCODescription nvarchar(30), PercentAmount1 FLOAT,  PercentAmount2 FLOAT,  PercentAmount3 FLOAT,  PercentAmount4 FLOAT, PercentAmount5 FLOAT, PercentAmount6 FLOAT, PercentAmount7 FLOAT, PercentAmount8 FLOAT, PercentAmount9 FLOAT, PercentAmount10 FLOAT, PercentAmount11 FLOAT, PercentAmount12 FLOAT, PreCC1 FLOAT, PreCC2 FLOAT, PreCC3 FLOAT, PreCC4 FLOAT, PreCC5 FLOAT);"
                    BLLDF.ExecuteSQL(1, strSQL)
                    ' The Calc table is filled only through
                    ' frmPrintBox9GL.CreateCostSharingDetails, which is handed this name. Each
                    ' group gets one header call with 0 as the third argument, and each shared
                    ' member one detail call with 1.
                    sMgMatrixTableCalc = "##MLGMatrixCalc"
                    Do While BLLDF.TableExists(1, sMgMatrixTableCalc)
                        sMgMatrixTableCalc = sMgMatrixTableCalc & "A"
                    Loop
                    strSQL = "DROP TABLE dbo.[" & sMgMatrixTableCalc & "]"
                    BLLDF.ExecuteSQL(1, strSQL)
                    strSQL = "CREATE TABLE dbo.[" & sMgMatrixTableCalc & "] (CCShares nvarchar(10), CCCode nvarchar(10), CalcValue1 nvarchar(50),  CalcValue2 nvarchar(50),  CalcValue3 nvarchar(50),  CalcValue4 nvarchar(50), CalcValue5 nvarchar(50), CalcValue6 nvarchar(50), CalcValue7 nvarchar(50), CalcValue8 nvarchar(50), CalcValue9 nvarchar(50), CalcValue10 nvarchar(50), CalcValue11 nvarchar(50), CalcValue12 nvarchar(50));"
                    BLLDF.ExecuteSQL(1, strSQL)
                Else
                    ' Other database types get their tables from CreateTemporaryTable, and the
                    ' returned names are used from here on. The 7 passed to each call is the same
                    ' digit appended to the company number in the final cleanup call.
                    sMgMatrixTableName = CreateTemporaryTable("MLGMatrix1", 7, "")
                    sMgMatrix1TableNameCO = CreateTemporaryTable("MLGMatrixCO", 7, "")
                    sMgMatrixTableNameUL = CreateTemporaryTable("MLGMatrixUL", 7, "")
                    sMgMatrixTableNameTOC = CreateTemporaryTable("MLGMatrixTOC", 7, "")
                    sMgMatrixTableCalc = CreateTemporaryTable("MLGMatrixCalc", 7, "")
                    If Not frmPrintBox9GL.opt0.Checked Then
                        sMgMatrixTableNamePreCC = CreateTemporaryTable("MLGMatrixPreCC", 7, "")
                    End If
                    ' The Details table is made in both database branches because every matrix
                    ' update passes its name to the form's GetTurnOver.
                    sMgMatrixTableDetails = CreateTemporaryTable("MLGMatrixDetails", 7, "")
                End If
                nCnt = 0
                ' Two passes in a fixed order. With opt0, pass 0 reads the category-5 accounts and
                ' fills the matrix and TOC rows, and pass 1 reads the category-4 accounts for the
                ' CO headers. Without opt0, pass 0 reads category 3 for the PreCC and CO headers,
                ' and pass 1 reads category 5 for the matrix. In that layout the cost-sharing step
                ' after pass 1 reads PercentAmount1 to 3 back from the matrix, so it must follow
                ' pass 1.
                For nCnt = 0 To 1
                    ' bFlagTill builds one page of the report. For report 51, the category-3 list
                    ' is cut to the caller's window and the cost-sharing columns are shifted per
                    ' page. For report 50, both passes read only rows nStart to nEnd − 1. Without
                    ' bFlagTill, every row is processed in one go.
                    If bFlagTill Then
                        ' Both database types read the same categories; only the SQL text differs.
                        ' Type 1 uses "dbo." and bare column names, and the other types use
                        ' table-qualified names. The report-50 branch reads category 5 first and
                        ' category 4 second.
                        If frmPrintBox9GL.opt0.Checked Then
                            Select Case nCnt
                                Case 0
                                    nAcc1 = 5
                                    ' The preCC filter differs by database type: type 1 keeps only
                                    ' preCC = 0, and other types keep every value except -1. The
                                    ' same pair recurs in each category-5 query of this method,
                                    ' including the sharing step and the binding stage, so a
                                    ' change must be made in all of them.
                                    If g_nDatabaseType = 1 Then
                                        strSQL = "SELECT * FROM dbo.[Chart of Accounts] Where (((Category) = " & nAcc1 & ") AND ((Kind) = 1) And ((preCC) = 0)) ORDER BY Code"
                                    Else
                                        strSQL = "SELECT * FROM [Chart of Accounts] Where (((Category) = " & nAcc1 & ") AND ((Kind) = 1) And ((preCC) <> -1)) ORDER BY Code"
                                    End If
                                Case 1
                                    ' The category-4 list is read without a preCC filter but still
                                    ' selects the preCC column. Case 4 tests that column row by
                                    ' row and leaves flagged accounts out of the CO headers.
                                    nAcc1 = 4
                                    If g_nDatabaseType = 1 Then
                                        strSQL = "SELECT Nr, Code, Description, ReportDesc, preCC FROM dbo.[Chart of Accounts] Where (((Category) = " & nAcc1 & ") AND ((Kind) = 4) ) ORDER BY Code"
                                    Else
                                        strSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].ReportDesc, [Chart of Accounts].preCC From [Chart of Accounts] " & _
                                        "Where ((([Chart of Accounts].Category) = " & Format(nAcc1) & ") And (([Chart of Accounts].Kind) = 4) ) ORDER BY [Chart of Accounts].Code;"
                                    End If
                            End Select
                        Else
                            Select Case nCnt
                                Case 0
                                    ' In this layout the preCC accounts of category 3 go to the
                                    ' PreCC table first. The CO list below is queried with preCC =
                                    ' 0, so those accounts never appear among the cost-object
                                    ' headers.
                                    Dim oDataView8 As New DataView
                                    nAcc1 = 3
                                    If g_nDatabaseType = 1 Then
                                        strSQL = "SELECT Nr, Code, Description, ReportDesc, preCC FROM dbo.[Chart of Accounts] Where (((Category) = " & nAcc1 & ") AND ((Kind) = 4) And ((preCC) <> 0)) ORDER BY Code"
                                    Else
                                        strSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].ReportDesc, [Chart of Accounts].preCC From [Chart of Accounts] " & _
                                        "Where ((([Chart of Accounts].Category) = " & Format(nAcc1) & ") And (([Chart of Accounts].Kind) = 4) And (([Chart of Accounts].preCC) <> 0))  ORDER BY [Chart of Accounts].Code;"
                                    End If
                                    ' This query runs at once, unlike the main list, which runs
                                    ' after the Select. Its rows are used only to fill the PreCC
                                    ' table.
                                    oDataView8 = BLLDF.ExecuteDataTable(1, strSQL).DefaultView
                                    If oDataView8.Count > 0 Then
                                        For i = 0 To oDataView8.Count - 1
                                            ' ReportDesc is preferred as the header text, and an
                                            ' empty ReportDesc falls back to Description. The CO
                                            ' headers further down use the same rule.
                                            sReportDesc = Format(oDataView8.Item(i).Item("ReportDesc").ToString, "{0}")
                                            If sReportDesc = "" Then
                                                sReportDesc = Format(oDataView8.Item(i).Item("Description").ToString, "{0}")
                                            End If
                                            sCC = Format(oDataView8.Item(i).Item("Code").ToString, "{0}")
                                            ' Each PreCC row is built on its own builder.
                                            ctlCreateUtilities = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                            ' nAcc is still 0 on entry, so the first two preCC
                                            ' accounts by Code fill the PreCC table. The same two,
                                            ' in the same Code order, fill PercentAmount1 and 2 in
                                            ' pass 1.
                                            If nAcc < 2 Then
                                                ctlCreateUtilities.SetSQLFields("preCode", sCC, 1)
                                                ctlCreateUtilities.SetSQLFields("preDesc", sReportDesc, 1)
                                                arrField = ctlCreateUtilities.GetSQLFields()
                                                BLLDF.AddData(1, arrField, sMgMatrixTableNamePreCC)
                                                ' arrField is cleared after each insert so the next
                                                ' header starts from a fresh array.
                                                arrField = Nothing
                                                nAcc = nAcc + 1
                                            End If
                                        Next
                                    End If
                                    ' Both are cleared before the CO headers are read, so nothing
                                    ' from the PreCC loop stays in them.
                                    sReportDesc = ""
                                    sCC = ""
                                    nAcc1 = 3
                                    If g_nDatabaseType = 1 Then
                                        ' Both database types filter on preCC = 0 here, unlike the
                                        ' category-5 queries, where the other type keeps any value
                                        ' except -1. Without the preCC accounts, this list holds
                                        ' only cost-object headers, and its row positions define
                                        ' the page window.
                                        strSQL = "SELECT Nr, Code, Description, ReportDesc, preCC FROM dbo.[Chart of Accounts] Where (((Category) = " & nAcc1 & ") AND ((Kind) = 4) And ((preCC) = 0)) ORDER BY Code"
                                    Else
                                        strSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].ReportDesc, [Chart of Accounts].preCC From [Chart of Accounts] " & _
                                        "Where ((([Chart of Accounts].Category) = " & Format(nAcc1) & ") And (([Chart of Accounts].Kind) = 4) And (([Chart of Accounts].preCC) = 0))  ORDER BY [Chart of Accounts].Code;"
                                    End If
                                    ' nAcc1 is set to 4 after the category-3 query so that these
                                    ' rows take the Case 4 branch below. nAcc1 names the branch,
                                    ' not the category that was read.
                                    nAcc1 = 4
                                Case 1
                                    ' Report 51 reads category 5 in pass 1 with the same filter
                                    ' pair that report 50 uses in pass 0.
                                    nAcc1 = 5
                                    If g_nDatabaseType = 1 Then
                                        strSQL = "SELECT * FROM dbo.[Chart of Accounts] Where (((Category) = " & nAcc1 & ") AND ((Kind) = 1) And ((preCC) = 0)) ORDER BY Code"
                                    Else
                                        strSQL = "SELECT * FROM [Chart of Accounts] Where (((Category) = " & nAcc1 & ") AND ((Kind) = 1) And ((preCC) <> -1)) ORDER BY Code"
                                    End If
                            End Select
                        End If
                        ' The list for the pass is read once. An empty list skips the row loop,
                        ' but the cost-sharing step below still runs after pass 1.
                        oDataView = BLLDF.ExecuteDataTable(1, strSQL).DefaultView
                        If oDataView.Count > 0 Then
                            If Not frmPrintBox9GL.opt0.Checked Then
                                ' Paging applies only to the category-3 pass (nAcc1 = 4); the
                                ' category-5 pass below resets nStart and nEnd to cover all its
                                ' rows. On pages after the first, nEnd and nEndPage both grow by
                                ' one. For example, nStart 10 and nEnd 20 on page 2 read rows 10
                                ' to 20. The CO headers are still capped at ten by nCOCount.
                                If nAcc1 = 4 Then
                                    nStart = nStart
                                    If nPageNumber = 1 Then
                                        ' Example for page 1: nStart 0 and nEnd 10 read category-3
                                        ' rows 0 to 9 and set nP to 0 and nEndPage to 10.
                                        ' Cost-object positions 0 to 9 are then admitted in pass 1
                                        ' and in the sharing step.
                                        nEndPage = nEnd
                                    Else
                                        nEndPage = nEnd + 1
                                        nEnd = nEnd + 1
                                    End If
                                    ' nP and nEndPage keep this page's window after the loop ends.
                                    ' The category-5 pass and the cost-sharing step both test
                                    ' positions against them.
                                    nP = nStart
                                Else
                                    ' The category-5 pass overwrites nStart and nEnd. It runs
                                    ' after the category-3 pass, so the caller's values have
                                    ' already been used by then.
                                    nStart = 0
                                    nEnd = oDataView.Count
                                End If
                            End If
                            ' For report 50 with bFlagTill, the caller's nStart and nEnd are used
                            ' as given. The defaults 0 and 0 process no row, and nEnd must not
                            ' exceed the row count. A missing row raises here, outside the per-row
                            ' Try, which ends the table building.
                            For i = nStart To nEnd - 1
                                ' Nr is read as text and converted to Integer implicitly. A
                                ' non-numeric or empty Nr raises here, before the per-row Try, so
                                ' it ends all table building through the outer Catch.
                                nAcc3 = Trim(Format(oDataView.Item(i).Item("Nr").ToString, "{0}"))
                                ' An error inside one row ends only that row; the loop carries on
                                ' with the next row.
                                Try
                                    If frmPrintBox9GL.opt0.Checked Then
                                        ' The Select is on nAcc1, not nCnt: Case 5 handles the
                                        ' category-5 rows and Case 4 the category-4 rows.
                                        Select Case nAcc1
                                            Case 5
                                                ' FindADORecord is given the table name, the field
                                                ' LinkKA and this account's Nr. The result is read
                                                ' from oDataView3, whose Count decides whether the
                                                ' account contributes anything.
                                                btemp = FindADORecord(0, 1, oDataView3, "Chart of Accounts", "LinkKA", nAcc3, "", False)
                                                If oDataView3.Count > 0 Then
                                                    ' The single TOC row keyed "30" is inserted only
                                                    ' when the third account of the list is reached and
                                                    ' has linked rows. Every later account updates that
                                                    ' same row. If the third account has no linked rows,
                                                    ' the row is not created and sCo keeps its empty
                                                    ' start value.
                                                    If i = 2 Then
                                                        sCo = "30"
                                                        ' i is the row's position in the whole category-5
                                                        ' list, not within the page window. This insert
                                                        ' therefore happens only on a run whose window
                                                        ' contains row 2, and a window that starts later
                                                        ' leaves the TOC table empty.
                                                        ctlCreateUtilities = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                                        ctlCreateUtilities.SetSQLFields("TOCShares", sCo, 1)
                                                        ' dValue has not been changed by the first two
                                                        ' accounts of this pass, so the new row starts at 0
                                                        ' in every column.
                                                        ctlCreateUtilities.SetSQLFields("TOCAmount1", dValue, 0)
                                                        ctlCreateUtilities.SetSQLFields("TOCAmount2", dValue, 0)
                                                        ctlCreateUtilities.SetSQLFields("TOCAmount3", dValue, 0)
                                                        ctlCreateUtilities.SetSQLFields("TOCAmount4", dValue, 0)
                                                        ctlCreateUtilities.SetSQLFields("TOCAmount5", dValue, 0)
                                                        ctlCreateUtilities.SetSQLFields("TOCAmount6", dValue, 0)
                                                        ctlCreateUtilities.SetSQLFields("TOCAmount7", dValue, 0)
                                                        ctlCreateUtilities.SetSQLFields("TOCAmount8", dValue, 0)
                                                        ctlCreateUtilities.SetSQLFields("TOCAmount9", dValue, 0)
                                                        ctlCreateUtilities.SetSQLFields("TOCAmount10", dValue, 0)
                                                        ctlCreateUtilities.SetSQLFields("TOCAmount11", dValue, 0)
                                                        ctlCreateUtilities.SetSQLFields("TOCAmount12", dValue, 0)
                                                        arrField = ctlCreateUtilities.GetSQLFields()
                                                        ' The row is inserted before the linked-row loop of
                                                        ' the third account, so that account's own turnovers
                                                        ' already find and update it.
                                                        BLLDF.AddData(1, arrField, sMgMatrixTableNameTOC)
                                                    End If
                                                    ' The i < 2 test inside looks at the account's
                                                    ' position, not at j, so all linked rows of one
                                                    ' account take the same branch.
                                                    For j = 0 To oDataView3.Count - 1
                                                        ' Only the first two category-5 accounts get their
                                                        ' own CCCode rows in the matrix. From the third on,
                                                        ' their amounts are pooled into the TOC row.
                                                        If i < 2 Then
                                                            ' The linked row's Code is the key of one matrix
                                                            ' row. Later updates find the row by CCCode, so two
                                                            ' linked rows with the same Code would both receive
                                                            ' every update for that code.
                                                            sCCCode = Trim(Format(oDataView3.Item(j).Item("Code").ToString, "{0}"))
                                                            ctlCreateUtilities = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                                            ctlCreateUtilities.SetSQLFields("CCCode", sCCCode, 1)
                                                            arrField = ctlCreateUtilities.GetSQLFields()
                                                            ' The row is inserted with only CCCode set. The
                                                            ' PercentAmount columns are filled one at a time by
                                                            ' the updates below.
                                                            BLLDF.AddData(1, arrField, sMgMatrixTableName)
                                                            ' nAcc1 is borrowed here only to build the inner
                                                            ' query. It is set back to 5 after the linked-row
                                                            ' loop. Without that, the next account of this pass
                                                            ' would be routed to Case 4 instead of Case 5.
                                                            nAcc1 = 4
                                                            If g_nDatabaseType = 1 Then
                                                                strSQL = "SELECT Nr, Code, Description, ReportDesc, preCC FROM dbo.[Chart of Accounts] Where (((Category) = " & nAcc1 & ") AND ((Kind) = 4) ) ORDER BY Code"
                                                            Else
                                                                strSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].ReportDesc, [Chart of Accounts].preCC From [Chart of Accounts] " & _
                                                                "Where ((([Chart of Accounts].Category) = " & Format(nAcc1) & ") And (([Chart of Accounts].Kind) = 4) ) ORDER BY [Chart of Accounts].Code;"
                                                            End If
                                                            ' The category-4 list is read again for each linked
                                                            ' row. Its order does not place the amounts; each
                                                            ' account's column comes from ReturnIndex.
                                                            oDataView4 = BLLDF.ExecuteDataTable(1, strSQL).DefaultView
                                                            dAmount = 0
                                                            If oDataView4.Count > 0 Then
                                                                For l = 0 To oDataView4.Count - 1
                                                                    sAccMaster = Trim(Format(oDataView4.Item(l).Item("Code").ToString, "{0}"))
                                                                    If sAccMaster = "140 BU_RIC" Then sAccMaster = "140 BU_RIC"
                                                                    ' This is the form's GetTurnOver for one CCCode and
                                                                    ' account pair, and it is handed the Details table
                                                                    ' name. The single-argument GetTurnOver used for the
                                                                    ' CO totals is a different member.
                                                                    dAmount = frmPrintBox9GL.GetTurnOver(sCCCode, sAccMaster, sMgMatrixTableDetails, False, 0)
                                                                    ' Passing through the "Standard" format rounds to
                                                                    ' two decimals before the sign flip. For example,
                                                                    ' 1234.567 becomes "1,234.57" and converts back to
                                                                    ' 1234.57.
                                                                    dAmount = Format(dAmount, "Standard")
                                                                    ' The sign is reversed for the report, so a turnover
                                                                    ' of −250.00 is stored as 250.00. sPercentField is a
                                                                    ' String that holds the number.
                                                                    sPercentField = dAmount * -1
                                                                    ' ReturnIndex maps the account to a column: 0 goes
                                                                    ' to PercentAmount1 and 11 to PercentAmount12. Any
                                                                    ' other index sets no column on this builder.
                                                                    nAcc4 = ReturnIndex(sAccMaster)
                                                                    ' A new builder is made for each update, so this
                                                                    ' update gets only the one column chosen below.
                                                                    ctlCreateUtilities = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                                                    Select Case nAcc4
                                                                        Case 0
                                                                            ctlCreateUtilities.SetSQLFields("PercentAmount1", sPercentField, 0)
                                                                        Case 1
                                                                            ctlCreateUtilities.SetSQLFields("PercentAmount2", sPercentField, 0)
                                                                        Case 2
                                                                            ctlCreateUtilities.SetSQLFields("PercentAmount3", sPercentField, 0)
                                                                        Case 3
                                                                            ctlCreateUtilities.SetSQLFields("PercentAmount4", sPercentField, 0)
                                                                        Case 4
                                                                            ctlCreateUtilities.SetSQLFields("PercentAmount5", sPercentField, 0)
                                                                        Case 5
                                                                            ctlCreateUtilities.SetSQLFields("PercentAmount6", sPercentField, 0)
                                                                        Case 6
                                                                            ctlCreateUtilities.SetSQLFields("PercentAmount7", sPercentField, 0)
                                                                        Case 7
                                                                            ctlCreateUtilities.SetSQLFields("PercentAmount8", sPercentField, 0)
                                                                        Case 8
                                                                            ctlCreateUtilities.SetSQLFields("PercentAmount9", sPercentField, 0)
                                                                        Case 9
                                                                            ctlCreateUtilities.SetSQLFields("PercentAmount10", sPercentField, 0)
                                                                        Case 10
                                                                            ctlCreateUtilities.SetSQLFields("PercentAmount11", sPercentField, 0)
                                                                        Case 11
                                                                            ctlCreateUtilities.SetSQLFields("PercentAmount12", sPercentField, 0)
                                                                    End Select
                                                                    ' Each account issues its own UpdateData on the row
                                                                    ' keyed by sCCCode. A code with twelve mapped
                                                                    ' accounts is therefore written in twelve separate
                                                                    ' statements.
                                                                    arrField = ctlCreateUtilities.GetSQLFields()
                                                                    ' arrWhere, like arrField, is not declared in this
                                                                    ' method and is shared. It is cleared and rebuilt
                                                                    ' with a single entry before each update, so no
                                                                    ' earlier condition is sent. The Value carries its
                                                                    ' own operator and quotes, for example " = 'K100'".
                                                                    arrWhere = Nothing
                                                                    nCount = 0
                                                                    ReDim Preserve arrWhere(nCount)
                                                                    arrWhere(nCount).Name = "CCCode"
                                                                    arrWhere(nCount).Value = " = '" & sCCCode & "'"
                                                                    BLLDF.UpdateData(1, arrField, sMgMatrixTableName, arrWhere)
                                                                Next
                                                            End If
                                                        Else
                                                            ' From the third account on, each linked row's
                                                            ' turnover per account is added into the single TOC
                                                            ' row rather than into a matrix row.
                                                            sCCCode = Trim(Format(oDataView3.Item(j).Item("Code").ToString, "{0}"))
                                                            ' nAcc1 is set to 4 for the inner query here as
                                                            ' well. The single reset to 5 after the linked-row
                                                            ' loop covers both branches.
                                                            nAcc1 = 4
                                                            If g_nDatabaseType = 1 Then
                                                                strSQL = "SELECT Nr, Code, Description, ReportDesc, preCC FROM dbo.[Chart of Accounts] Where (((Category) = " & nAcc1 & ") AND ((Kind) = 4) ) ORDER BY Code"
                                                            Else
                                                                strSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].ReportDesc, [Chart of Accounts].preCC From [Chart of Accounts] " & _
                                                                "Where ((([Chart of Accounts].Category) = " & Format(nAcc1) & ") And (([Chart of Accounts].Kind) = 4) ) ORDER BY [Chart of Accounts].Code;"
                                                            End If
                                                            oDataView4 = BLLDF.ExecuteDataTable(1, strSQL).DefaultView
                                                            dAmount = 0
                                                            If oDataView4.Count > 0 Then
                                                                For l = 0 To oDataView4.Count - 1
                                                                    ' dValue is cleared for each account so that its
                                                                    ' turnover starts a fresh addition onto the stored
                                                                    ' TOC column.
                                                                    dValue = 0
                                                                    sAccMaster = Trim(Format(oDataView4.Item(l).Item("Code").ToString, "{0}"))
                                                                    dAmount = frmPrintBox9GL.GetTurnOver(sCCCode, sAccMaster, sMgMatrixTableDetails, False, 0)
                                                                    dAmount = Format(dAmount, "Standard")
                                                                    ' dValue now holds the rounded, sign-reversed
                                                                    ' turnover. The Select below adds the stored column
                                                                    ' value to it.
                                                                    dValue = dAmount * -1
                                                                    nAcc4 = ReturnIndex(sAccMaster)
                                                                    ctlCreateUtilities = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                                                    ' The TOC table is read again before every account,
                                                                    ' so the running sum includes the update just made.
                                                                    ' Example: TOCAmount1 holds 150.00 and the next
                                                                    ' turnover is −40.00, giving 150.00 + 40.00 =
                                                                    ' 190.00.
                                                                    strSQL = "SELECT * from [" & sMgMatrixTableNameTOC & "];"
                                                                    oDataView7 = BLLDF.ExecuteDataTable(1, strSQL).DefaultView
                                                                    ' The TOC table is empty when the third account had
                                                                    ' no linked rows. In that case dValue is written
                                                                    ' without a stored value, and the update's key is
                                                                    ' the empty sCo.
                                                                    Select Case nAcc4
                                                                        Case 0
                                                                            If oDataView7.Count > 0 Then
                                                                                ' Only the first row is read; the TOC table never
                                                                                ' holds more than the one "30" row inserted above.
                                                                                dValue1 = g_DataFunctions.GetValue(oDataView7.Item(0).Item("TOCAmount1").ToString, False)
                                                                                dValue = dValue1 + dValue
                                                                            End If
                                                                            ctlCreateUtilities.SetSQLFields("TOCAmount1", dValue, 0)
                                                                        Case 1
                                                                            If oDataView7.Count > 0 Then
                                                                                dValue1 = g_DataFunctions.GetValue(oDataView7.Item(0).Item("TOCAmount2").ToString, False)
                                                                                dValue = dValue1 + dValue
                                                                            End If
                                                                            ctlCreateUtilities.SetSQLFields("TOCAmount2", dValue, 0)
                                                                        Case 2
                                                                            If oDataView7.Count > 0 Then
                                                                                dValue1 = g_DataFunctions.GetValue(oDataView7.Item(0).Item("TOCAmount3").ToString, False)
                                                                                dValue = dValue1 + dValue
                                                                            End If
                                                                            ctlCreateUtilities.SetSQLFields("TOCAmount3", dValue, 0)
                                                                        Case 3
                                                                            If oDataView7.Count > 0 Then
                                                                                dValue1 = g_DataFunctions.GetValue(oDataView7.Item(0).Item("TOCAmount4").ToString, False)
                                                                                dValue = dValue1 + dValue
                                                                            End If
                                                                            ctlCreateUtilities.SetSQLFields("TOCAmount4", dValue, 0)
                                                                        Case 4
                                                                            If oDataView7.Count > 0 Then
                                                                                dValue1 = g_DataFunctions.GetValue(oDataView7.Item(0).Item("TOCAmount5").ToString, False)
                                                                                dValue = dValue1 + dValue
                                                                            End If
                                                                            ctlCreateUtilities.SetSQLFields("TOCAmount5", dValue, 0)
                                                                        Case 5
                                                                            If oDataView7.Count > 0 Then
                                                                                dValue1 = g_DataFunctions.GetValue(oDataView7.Item(0).Item("TOCAmount6").ToString, False)
                                                                                dValue = dValue1 + dValue
                                                                            End If
                                                                            ctlCreateUtilities.SetSQLFields("TOCAmount6", dValue, 0)
                                                                        Case 6
                                                                            If oDataView7.Count > 0 Then
                                                                                dValue1 = g_DataFunctions.GetValue(oDataView7.Item(0).Item("TOCAmount7").ToString, False)
                                                                                dValue = dValue1 + dValue
                                                                            End If
                                                                            ctlCreateUtilities.SetSQLFields("TOCAmount7", dValue, 0)
                                                                        Case 7
                                                                            If oDataView7.Count > 0 Then
                                                                                dValue1 = g_DataFunctions.GetValue(oDataView7.Item(0).Item("TOCAmount8").ToString, False)
                                                                                dValue = dValue1 + dValue
                                                                            End If
                                                                            ctlCreateUtilities.SetSQLFields("TOCAmount8", dValue, 0)
                                                                        Case 8
                                                                            If oDataView7.Count > 0 Then
                                                                                dValue1 = g_DataFunctions.GetValue(oDataView7.Item(0).Item("TOCAmount9").ToString, False)
                                                                                dValue = dValue1 + dValue
                                                                            End If
                                                                            ctlCreateUtilities.SetSQLFields("TOCAmount9", dValue, 0)
                                                                        Case 9
                                                                            If oDataView7.Count > 0 Then
                                                                                dValue1 = g_DataFunctions.GetValue(oDataView7.Item(0).Item("TOCAmount10").ToString, False)
                                                                                dValue = dValue1 + dValue
                                                                            End If
                                                                            ctlCreateUtilities.SetSQLFields("TOCAmount10", dValue, 0)
                                                                        Case 10
                                                                            If oDataView7.Count > 0 Then
                                                                                dValue1 = g_DataFunctions.GetValue(oDataView7.Item(0).Item("TOCAmount11").ToString, False)
                                                                                dValue = dValue1 + dValue
                                                                            End If
                                                                            ctlCreateUtilities.SetSQLFields("TOCAmount11", dValue, 0)
                                                                        Case 11
                                                                            If oDataView7.Count > 0 Then
                                                                                dValue1 = g_DataFunctions.GetValue(oDataView7.Item(0).Item("TOCAmount12").ToString, False)
                                                                                dValue = dValue1 + dValue
                                                                            End If
                                                                            ctlCreateUtilities.SetSQLFields("TOCAmount12", dValue, 0)
                                                                    End Select
                                                                    ' The field list holds only the TOC column chosen by
                                                                    ' ReturnIndex.
                                                                    arrField = ctlCreateUtilities.GetSQLFields()
                                                                    arrWhere = Nothing
                                                                    nCount = 0
                                                                    ReDim Preserve arrWhere(nCount)
                                                                    arrWhere(nCount).Name = "TOCShares"
                                                                    arrWhere(nCount).Value = " = '" & sCo & "'"
                                                                    ' All TOC updates target TOCShares = sCo, the key
                                                                    ' set when the third account was reached.
                                                                    BLLDF.UpdateData(1, arrField, sMgMatrixTableNameTOC, arrWhere)
                                                                Next
                                                            End If
                                                        End If
                                                    Next
                                                End If
                                                ' Restores the branch selector after the inner
                                                ' queries set it to 4.
                                                nAcc1 = 5
                                            Case 4
                                                ' preCC accounts are left out of the CO headers. A
                                                ' DBNull preCC cannot be converted to Boolean, so
                                                ' that row ends in the Catch below.
                                                If oDataView.Item(i).Item("preCC") Then GoTo NextRecOnPage
                                                sReportDesc = Format(oDataView.Item(i).Item("ReportDesc").ToString, "{0}")
                                                If sReportDesc = "" Then
                                                    sReportDesc = Format(oDataView.Item(i).Item("Description").ToString, "{0}")
                                                End If
                                                sCC = Format(oDataView.Item(i).Item("Code").ToString, "{0}")
                                                sNr = Format(oDataView.Item(i).Item("Nr").ToString, "{0}")
                                                ' Only rows 0 to 11 of this list become CO rows.
                                                ' Skipped preCC rows still count toward the twelve,
                                                ' so fewer headers can result.
                                                If i < 12 Then
                                                    ' The Nr text converts implicitly to Integer for
                                                    ' ReturnCode. A non-numeric Nr raises, and the
                                                    ' per-row Catch skips this header.
                                                    nAcc2 = Format(oDataView.Item(i).Item("Nr").ToString, "{0}")
                                                    ' COCode comes from ReturnCode on the Nr, not from
                                                    ' the row's Code column.
                                                    sAccMaster2 = ReturnCode(nAcc2, 0)
                                                    ' AmountPerCO holds this account's total from the
                                                    ' single-argument GetTurnOver.
                                                    oTotalSum = GetTurnOver(sAccMaster2)
                                                    ' A fresh builder per header keeps the COCode,
                                                    ' CODesc and AmountPerCO of one CO row together.
                                                    ctlCreateUtilities = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                                    ctlCreateUtilities.SetSQLFields("COCode", sAccMaster2, 1)
                                                    ctlCreateUtilities.SetSQLFields("CODesc", sReportDesc, 1)
                                                    ctlCreateUtilities.SetSQLFields("AmountPerCO", oTotalSum, 0)
                                                    arrField = ctlCreateUtilities.GetSQLFields()
                                                    BLLDF.AddData(1, arrField, sMgMatrix1TableNameCO)
                                                    arrField = Nothing
                                                End If
                                        End Select
                                    Else
                                        Select Case nAcc1
                                            Case 5
                                                ' Report 51 layout. nAcc counts the preCC columns
                                                ' (at most two) and nCOCount counts the cost-object
                                                ' columns (at most ten). Both restart for every
                                                ' linked row.
                                                nAcc = 0
                                                nCOCount = 0
                                                ' The same LinkKA lookup as in report 50 yields this
                                                ' account's linked codes. Each of them becomes one
                                                ' matrix row.
                                                btemp = FindADORecord(0, 1, oDataView3, "Chart of Accounts", "LinkKA", nAcc3, "", False)
                                                If oDataView3.Count > 0 Then
                                                    For j = 0 To oDataView3.Count - 1
                                                        nAcc = 0
                                                        nCOCount = 0
                                                        ' Only the first two category-5 accounts produce
                                                        ' matrix rows in this layout; later accounts are
                                                        ' passed over.
                                                        If i < 2 Then
                                                            sCCCode = Trim(Format(oDataView3.Item(j).Item("Code").ToString, "{0}"))
                                                            ctlCreateUtilities = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                                            ctlCreateUtilities.SetSQLFields("CCCode", sCCCode, 1)
                                                            arrField = ctlCreateUtilities.GetSQLFields()
                                                            ' Each matrix row starts with only CCCode set. The
                                                            ' preCC and cost-object columns are set by the
                                                            ' separate updates that follow.
                                                            BLLDF.AddData(1, arrField, sMgMatrixTableName)
                                                            ' nAcc1 is borrowed for the category-3 query and set
                                                            ' back to 5 after the linked-row loop. The
                                                            ' cost-sharing step after this pass also tests nAcc1
                                                            ' = 5.
                                                            nAcc1 = 3
                                                            If g_nDatabaseType = 1 Then
                                                                strSQL = "SELECT Nr, Code, Description, ReportDesc, preCC FROM dbo.[Chart of Accounts] Where (((Category) = " & nAcc1 & ") AND ((Kind) = 4) ) ORDER BY Code"
                                                            Else
                                                                strSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].ReportDesc, [Chart of Accounts].preCC From [Chart of Accounts] " & _
                                                                "Where ((([Chart of Accounts].Category) = " & Format(nAcc1) & ") And (([Chart of Accounts].Kind) = 4) ) ORDER BY [Chart of Accounts].Code;"
                                                            End If
                                                            ' This list keeps the preCC accounts, so the preCC
                                                            ' test below splits it into two column groups. preCC
                                                            ' accounts go to PercentAmount1 and 2, and the rest
                                                            ' to PercentAmount3 onward.
                                                            oDataView4 = BLLDF.ExecuteDataTable(1, strSQL).DefaultView
                                                            dAmount = 0
                                                            ' The window [nP, nEndPage) comes from pass 0 of
                                                            ' this run. If that pass found no category-3 rows,
                                                            ' both are still 0, so no non-preCC account is
                                                            ' written and only PercentAmount1 and 2 can be
                                                            ' filled.
                                                            If oDataView4.Count > 0 Then
                                                                For l = 0 To oDataView4.Count - 1
                                                                    sAccMaster = Trim(Format(oDataView4.Item(l).Item("Code").ToString, "{0}"))
                                                                    ' preCC accounts fill PercentAmount1 and 2 in the
                                                                    ' order they are met, and a third one is not
                                                                    ' written. Within this method, the True argument to
                                                                    ' GetTurnOver is passed only for these accounts.
                                                                    If oDataView4.Item(l).Item("preCC") Then
                                                                        ' The column is chosen by nAcc, the count of preCC
                                                                        ' accounts already written for this row. The first
                                                                        ' goes to PercentAmount1 and the second to
                                                                        ' PercentAmount2.
                                                                        If nAcc < 2 Then
                                                                            dAmount = frmPrintBox9GL.GetTurnOver(sCCCode, sAccMaster, sMgMatrixTableDetails, True, 0)
                                                                            dAmount = Format(dAmount, "Standard")
                                                                            sPercentField = dAmount * -1
                                                                            nAcc4 = ReturnIndex(sAccMaster)
                                                                            ctlCreateUtilities = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                                                            Select Case nAcc
                                                                                Case 0
                                                                                    ctlCreateUtilities.SetSQLFields("PercentAmount1", sPercentField, 0)
                                                                                Case 1
                                                                                    ctlCreateUtilities.SetSQLFields("PercentAmount2", sPercentField, 0)
                                                                            End Select
                                                                            arrField = ctlCreateUtilities.GetSQLFields()
                                                                            arrWhere = Nothing
                                                                            nCount = 0
                                                                            ReDim Preserve arrWhere(nCount)
                                                                            arrWhere(nCount).Name = "CCCode"
                                                                            arrWhere(nCount).Value = " = '" & sCCCode & "'"
                                                                            BLLDF.UpdateData(1, arrField, sMgMatrixTableName, arrWhere)
                                                                            nAcc = nAcc + 1
                                                                        End If
                                                                    Else
                                                                        ' Only accounts whose position in this list lies
                                                                        ' inside the page window [nP, nEndPage) are written.
                                                                        If l >= nP And l < nEndPage Then
                                                                            ' At most ten accounts are written per row. nCOCount
                                                                            ' 0 writes PercentAmount3, and nCOCount 9 writes
                                                                            ' PercentAmount12.
                                                                            If nCOCount < 10 Then
                                                                                ' The account is inside the window and under the
                                                                                ' cap. Its turnover is rounded, sign-reversed and
                                                                                ' written to the next free cost-object column.
                                                                                dAmount = frmPrintBox9GL.GetTurnOver(sCCCode, sAccMaster, sMgMatrixTableDetails, False, 0)
                                                                                dAmount = Format(dAmount, "Standard")
                                                                                sPercentField = dAmount * -1
                                                                                ctlCreateUtilities = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                                                                Select Case nCOCount
                                                                                    Case 0
                                                                                        ctlCreateUtilities.SetSQLFields("PercentAmount3", sPercentField, 0)
                                                                                    Case 1
                                                                                        ctlCreateUtilities.SetSQLFields("PercentAmount4", sPercentField, 0)
                                                                                    Case 2
                                                                                        ctlCreateUtilities.SetSQLFields("PercentAmount5", sPercentField, 0)
                                                                                    Case 3
                                                                                        ctlCreateUtilities.SetSQLFields("PercentAmount6", sPercentField, 0)
                                                                                    Case 4
                                                                                        ctlCreateUtilities.SetSQLFields("PercentAmount7", sPercentField, 0)
                                                                                    Case 5
                                                                                        ctlCreateUtilities.SetSQLFields("PercentAmount8", sPercentField, 0)
                                                                                    Case 6
                                                                                        ctlCreateUtilities.SetSQLFields("PercentAmount9", sPercentField, 0)
                                                                                    Case 7
                                                                                        ctlCreateUtilities.SetSQLFields("PercentAmount10", sPercentField, 0)
                                                                                    Case 8
                                                                                        ctlCreateUtilities.SetSQLFields("PercentAmount11", sPercentField, 0)
                                                                                    Case 9
                                                                                        ctlCreateUtilities.SetSQLFields("PercentAmount12", sPercentField, 0)
                                                                                End Select
                                                                                arrField = ctlCreateUtilities.GetSQLFields()
                                                                                arrWhere = Nothing
                                                                                nCount = 0
                                                                                ReDim Preserve arrWhere(nCount)
                                                                                arrWhere(nCount).Name = "CCCode"
                                                                                arrWhere(nCount).Value = " = '" & sCCCode & "'"
                                                                                BLLDF.UpdateData(1, arrField, sMgMatrixTableName, arrWhere)
                                                                                ' nCOCount rises only when a column is written, so
                                                                                ' accounts inside the window fill PercentAmount3
                                                                                ' upward without gaps.
                                                                                nCOCount = nCOCount + 1
                                                                            End If
                                                                        End If
                                                                    End If
                                                                Next
                                                            End If
                                                        Else

                                                        End If
                                                    Next
                                                End If
                                                nAcc1 = 5
                                            Case 4
                                                ' This list was read with preCC = 0, so no preCC
                                                ' test is needed here. The window's rows arrive in
                                                ' Code order and become headers until ten exist.
                                                sReportDesc = Format(oDataView.Item(i).Item("ReportDesc").ToString, "{0}")
                                                If sReportDesc = "" Then
                                                    sReportDesc = Format(oDataView.Item(i).Item("Description").ToString, "{0}")
                                                End If
                                                sCC = Format(oDataView.Item(i).Item("Code").ToString, "{0}")
                                                ctlCreateUtilities = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                                ' Report 51 writes 0 as AmountPerCO; no turnover is
                                                ' read for these headers.
                                                oTotalSum = 0
                                                ' Cost-object headers are capped at ten to match
                                                ' PercentAmount3 to 12. nCOCount is still 0 here
                                                ' because pass 0 runs before any Case 5 resets it.
                                                If nCOCount < 10 Then
                                                    ctlCreateUtilities.SetSQLFields("COCode", sCC, 1)
                                                    ctlCreateUtilities.SetSQLFields("CODesc", sReportDesc, 1)
                                                    ctlCreateUtilities.SetSQLFields("AmountPerCO", oTotalSum, 0)
                                                    arrField = ctlCreateUtilities.GetSQLFields()
                                                    BLLDF.AddData(1, arrField, sMgMatrix1TableNameCO)
                                                    arrField = Nothing
                                                    nCOCount = nCOCount + 1
                                                End If
                                        End Select
                                    End If
                                Catch ex As Exception
                                End Try
' An error in a row is swallowed by the empty Catch above, and whatever the row had already
' written stays. The label lies outside the Try, so the GoTo from Case 4 leaves the Try and skips
' only the rest of that row.
NextRecOnPage:
                            Next
                        End If
                        ' Cost-sharing step. It runs once, after pass 1, when the matrix and TOC
                        ' rows are complete.
                        Try
                            ' Only Case 1 exists, so after pass 0 this block does nothing.
                            Select Case nCnt
                                Case 1
                                    If frmPrintBox9GL.opt0.Checked Then
                                        ' Report 50 keeps one UL row keyed "30". It is inserted
                                        ' with zeros in all twelve columns, and the updates below
                                        ' target CCShares = sCC.
                                        sCC = "30"
                                        dValue = 0
                                        arrField = Nothing
                                        ctlCreateUtilities = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                        ctlCreateUtilities.SetSQLFields("CCShares", sCC, 1)
                                        ctlCreateUtilities.SetSQLFields("ULAmount1", dValue, 0)
                                        ctlCreateUtilities.SetSQLFields("ULAmount2", dValue, 0)
                                        ctlCreateUtilities.SetSQLFields("ULAmount3", dValue, 0)
                                        ctlCreateUtilities.SetSQLFields("ULAmount4", dValue, 0)
                                        ctlCreateUtilities.SetSQLFields("ULAmount5", dValue, 0)
                                        ctlCreateUtilities.SetSQLFields("ULAmount6", dValue, 0)
                                        ctlCreateUtilities.SetSQLFields("ULAmount7", dValue, 0)
                                        ctlCreateUtilities.SetSQLFields("ULAmount8", dValue, 0)
                                        ctlCreateUtilities.SetSQLFields("ULAmount9", dValue, 0)
                                        ctlCreateUtilities.SetSQLFields("ULAmount10", dValue, 0)
                                        ctlCreateUtilities.SetSQLFields("ULAmount11", dValue, 0)
                                        ctlCreateUtilities.SetSQLFields("ULAmount12", dValue, 0)
                                        arrField = ctlCreateUtilities.GetSQLFields()
                                        ' The UL row is inserted before any group is read, so the
                                        ' first share already finds a stored value to work on.
                                        BLLDF.AddData(1, arrField, sMgMatrixTableNameUL)
                                        If g_nDatabaseType = 1 Then
                                            ' Each distinct CodeNrLink is one cost-sharing group.
                                            ' Its members are read next, ordered by CodeNr.
                                            strSQL = "SELECT DISTINCT [CostSharing].CodeNrLink FROM [CostSharing] order by [CostSharing].CodeNrLink"
                                        Else
                                            strSQL = "SELECT DISTINCT [CostSharing].CodeNrLink FROM [CostSharing] Order by CodeNrLink;"
                                        End If
                                        ' With no CostSharing rows, the UL row keeps its zeros and
                                        ' the Calc table stays empty.
                                        oDataView5 = BLLDF.ExecuteDataTable(1, strSQL).DefaultView
                                        If oDataView5.Count <> 0 Then
                                            n = 0
                                            For n = 0 To oDataView5.Count - 1
                                                oTotalSum = 0
                                                ' The group key is read twice: as text into sSearch
                                                ' for the later CInt, and as an Integer into nAcc6
                                                ' for the SQL and the ReturnCode calls.
                                                sSearch = Format(oDataView5.Item(n).Item("CodeNrLink").ToString, "{0}")
                                                nAcc6 = Format(oDataView5.Item(n).Item("CodeNrLink").ToString, "{0}")
                                                ' nAcc6 is an Integer, so it enters the SQL without
                                                ' quotes. Members come back in CodeNr order.
                                                strSQL = "SELECT * FROM CostSharing WHERE ((CodeNrLink) = " & nAcc6 & ") ORDER BY CodeNr;"
                                                oDataView3 = BLLDF.ExecuteDataTable(1, strSQL).DefaultView
                                                If oDataView3.Count <> 0 Then
                                                    ' nAcc6 is read back from the first member row,
                                                    ' which carries the same link value used in the
                                                    ' query.
                                                    nAcc6 = Format(oDataView3.Item(0).Item("CodeNrLink").ToString, "{0}")
                                                    ' sCOCS labels every Calc entry of this group, both
                                                    ' the header and the details.
                                                    sCOCS = ReturnCode(nAcc6, 0)
                                                    ' Only groups whose link account is not flagged by
                                                    ' ReturnCode(…, 4) get a header line in the Calc
                                                    ' table. A flagged group still has its shares
                                                    ' computed below, only without that header call.
                                                    Dim bPreCC As Boolean = False
                                                    ' With Option Strict Off, the result of
                                                    ' ReturnCode(…, 4) converts to Boolean implicitly. A
                                                    ' value that cannot convert raises, and the Catch
                                                    ' around the sharing step then ends the step for all
                                                    ' remaining groups.
                                                    bPreCC = ReturnCode(nAcc6, 4)
                                                    If Not bPreCC Then
                                                        frmPrintBox9GL.CreateCostSharingDetails(sCC, sCOCS, 0, sMgMatrixTableCalc, 0, 0)
                                                    End If
                                                    nDivi = 0
                                                    sAccMaster2 = ReturnCode(nAcc6, 0)
                                                    ' oTotalSum is the link account's total, and each
                                                    ' member then takes its percentage of it.
                                                    oTotalSum = GetTurnOver(sAccMaster2)
                                                    j = 0
                                                    ' Members of other kinds are passed over and leave
                                                    ' no detail line. dValue is reset for each member so
                                                    ' that each share stands alone.
                                                    For j = 0 To oDataView3.Count - 1
                                                        dValue = 0
                                                        nAcc2 = Format(oDataView3.Item(j).Item("CodeNr").ToString, "{0}")
                                                        sCodeNrType = ReturnCode(nAcc2, 2)
                                                        ' Only members whose ReturnCode(…, 2) is "4" are
                                                        ' shared here; the per-cost-centre layout uses "3"
                                                        ' instead.
                                                        If sCodeNrType = "4" Then
                                                            sAccMaster2 = ReturnCode(nAcc2, 0)
                                                            ' CInt of the group key text. A non-numeric key
                                                            ' raises and ends the whole sharing step through the
                                                            ' surrounding Catch.
                                                            nCOCS = CInt(sSearch)
                                                            dPercent = ReturnCSPercent(nAcc2, nCOCS, 0)
                                                            ' dPercent / 100 turns a stored 25 into 0.25. With
                                                            ' oTotalSum at 2000, the share is 500.00 after the
                                                            ' "Standard" rounding.
                                                            dPercent1 = g_DataFunctions.GetValue(dPercent / 100, False)
                                                            dPercent2 = oTotalSum * dPercent1
                                                            dPercent2 = Format(dPercent2, "Standard")
                                                            dValue = dPercent2
                                                            ' The column comes from ReturnIndex on the member's
                                                            ' code, the same mapping used for PercentAmount and
                                                            ' TOCAmount. Each share therefore lands under its
                                                            ' account's column.
                                                            nAcc4 = ReturnIndex(sAccMaster2)
                                                            ' The detail line is written with the unshifted
                                                            ' ReturnIndex column.
                                                            frmPrintBox9GL.CreateCostSharingDetails(sCC, sCOCS, 1, sMgMatrixTableCalc, nAcc4, dValue)
                                                            ctlCreateUtilities = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                                            strSQL = "SELECT * from [" & sMgMatrixTableNameUL & "];"
                                                            ' UL is read again for every member, so each share
                                                            ' is applied to the running value. Only the first
                                                            ' row is read; in this layout UL holds the single
                                                            ' "30" row.
                                                            oDataView7 = BLLDF.ExecuteDataTable(1, strSQL).DefaultView
                                                            Select Case nAcc4
                                                                Case 0
                                                                    If oDataView7.Count > 0 Then
                                                                        dValue1 = g_DataFunctions.GetValue(oDataView7.Item(0).Item("ULAmount1").ToString, False)
                                                                        ' The two steps together give old minus share. With
                                                                        ' ULAmount1 at 100 and a share of 30, (30 + 100 ×
                                                                        ' −1) × −1 = 70.
                                                                        dValue += dValue1 * -1
                                                                        dValue *= -1
                                                                    End If
                                                                    ' Because the row starts at zero, each column ends
                                                                    ' as minus the sum of its shares. Shares of 30 and
                                                                    ' then 20 in ULAmount1 give -30, then (20 + 30) × -1
                                                                    ' = -50.
                                                                    ctlCreateUtilities.SetSQLFields("ULAmount1", dValue, 0)
                                                                Case 1
                                                                    If oDataView7.Count > 0 Then
                                                                        dValue1 = g_DataFunctions.GetValue(oDataView7.Item(0).Item("ULAmount2").ToString, False)
                                                                        dValue += dValue1 * -1
                                                                        dValue *= -1
                                                                    End If
                                                                    ctlCreateUtilities.SetSQLFields("ULAmount2", dValue, 0)
                                                                Case 2
                                                                    If oDataView7.Count > 0 Then
                                                                        dValue1 = g_DataFunctions.GetValue(oDataView7.Item(0).Item("ULAmount3").ToString, False)
                                                                        dValue += dValue1 * -1
                                                                        dValue *= -1
                                                                    End If
                                                                    ctlCreateUtilities.SetSQLFields("ULAmount3", dValue, 0)
                                                                Case 3
                                                                    If oDataView7.Count > 0 Then
                                                                        dValue1 = g_DataFunctions.GetValue(oDataView7.Item(0).Item("ULAmount4").ToString, False)
                                                                        dValue += dValue1 * -1
                                                                        dValue *= -1
                                                                    End If
                                                                    ctlCreateUtilities.SetSQLFields("ULAmount4", dValue, 0)
                                                                Case 4
                                                                    If oDataView7.Count > 0 Then
                                                                        dValue1 = g_DataFunctions.GetValue(oDataView7.Item(0).Item("ULAmount5").ToString, False)
                                                                        dValue += dValue1 * -1
                                                                        dValue *= -1
                                                                    End If
                                                                    ctlCreateUtilities.SetSQLFields("ULAmount5", dValue, 0)
                                                                Case 5
                                                                    If oDataView7.Count > 0 Then
                                                                        dValue1 = g_DataFunctions.GetValue(oDataView7.Item(0).Item("ULAmount6").ToString, False)
                                                                        dValue += dValue1 * -1
                                                                        dValue *= -1
                                                                    End If
                                                                    ctlCreateUtilities.SetSQLFields("ULAmount6", dValue, 0)
                                                                Case 6
                                                                    If oDataView7.Count > 0 Then
                                                                        dValue1 = g_DataFunctions.GetValue(oDataView7.Item(0).Item("ULAmount7").ToString, False)
                                                                        dValue += dValue1 * -1
                                                                        dValue *= -1
                                                                    End If
                                                                    ctlCreateUtilities.SetSQLFields("ULAmount7", dValue, 0)
                                                                Case 7
                                                                    If oDataView7.Count > 0 Then
                                                                        dValue1 = g_DataFunctions.GetValue(oDataView7.Item(0).Item("ULAmount8").ToString, False)
                                                                        dValue += dValue1 * -1
                                                                        dValue *= -1
                                                                    End If
                                                                    ctlCreateUtilities.SetSQLFields("ULAmount8", dValue, 0)
                                                                Case 8
                                                                    If oDataView7.Count > 0 Then
                                                                        dValue1 = g_DataFunctions.GetValue(oDataView7.Item(0).Item("ULAmount9").ToString, False)
                                                                        dValue += dValue1 * -1
                                                                        dValue *= -1
                                                                    End If
                                                                    ctlCreateUtilities.SetSQLFields("ULAmount9", dValue, 0)
                                                                Case 9
                                                                    If oDataView7.Count > 0 Then
                                                                        dValue1 = g_DataFunctions.GetValue(oDataView7.Item(0).Item("ULAmount10").ToString, False)
                                                                        dValue += dValue1 * -1
                                                                        dValue *= -1
                                                                    End If
                                                                    ctlCreateUtilities.SetSQLFields("ULAmount10", dValue, 0)
                                                                Case 10
                                                                    If oDataView7.Count > 0 Then
                                                                        dValue1 = g_DataFunctions.GetValue(oDataView7.Item(0).Item("ULAmount11").ToString, False)
                                                                        dValue += dValue1 * -1
                                                                        dValue *= -1
                                                                    End If
                                                                    ctlCreateUtilities.SetSQLFields("ULAmount11", dValue, 0)
                                                                Case 11
                                                                    If oDataView7.Count > 0 Then
                                                                        dValue1 = g_DataFunctions.GetValue(oDataView7.Item(0).Item("ULAmount12").ToString, False)
                                                                        dValue += dValue1 * -1
                                                                        dValue *= -1
                                                                    End If
                                                                    ctlCreateUtilities.SetSQLFields("ULAmount12", dValue, 0)
                                                            End Select
                                                            ' Each member is written in its own update of the
                                                            ' row keyed "30", right after the fresh read above.
                                                            arrField = ctlCreateUtilities.GetSQLFields()
                                                            arrWhere = Nothing
                                                            nCount = 0
                                                            ReDim Preserve arrWhere(nCount)
                                                            arrWhere(nCount).Name = "CCShares"
                                                            arrWhere(nCount).Value = " = '" & sCC & "'"
                                                            BLLDF.UpdateData(1, arrField, sMgMatrixTableNameUL, arrWhere)
                                                        End If
                                                    Next
                                                End If
                                            Next
                                        End If
                                    Else
                                        ' Report 51 cost sharing. For each of the first two
                                        ' category-5 accounts, a UL row keyed by its Code receives
                                        ' the flagged groups' shares of the summed PercentAmount1
                                        ' to 3.
                                        nCat = 5
                                        If g_nDatabaseType = 1 Then
                                            strSQL = "SELECT * FROM dbo.[Chart of Accounts] Where (((Category) = " & nCat & ") AND ((Kind) = 1) And ((preCC) = 0)) ORDER BY Code"
                                        Else
                                            strSQL = "SELECT * FROM [Chart of Accounts] Where Category = " & nCat & " AND Kind = 1 And preCC <> -1 ORDER BY Code"
                                        End If
                                        ' This repeats the category-5 list of pass 1 with the same
                                        ' filter pair. Its first two rows are the accounts whose
                                        ' linked codes received matrix rows.
                                        oDataView6 = BLLDF.ExecuteDataTable(1, strSQL).DefaultView
                                        If oDataView6.Count > 0 Then
                                            For nRow = 0 To oDataView6.Count - 1
                                                ' Only the first two category-5 accounts are
                                                ' processed, the same two that received matrix rows.
                                                If nRow < 2 Then
                                                    sCC = Trim(Format(oDataView6.Item(nRow).Item("Code").ToString, "{0}"))
                                                    ' A failure while summing is swallowed here. The UL
                                                    ' row for this account is still inserted, and the
                                                    ' groups are still walked.
                                                    Try
                                                        Dim sAccMaster4 As String = String.Empty
                                                        ' This check relies on each Case 5 branch having set
                                                        ' nAcc1 back to 5 after its inner queries.
                                                        If nAcc1 = 5 Then
                                                            nAcc5 = Trim(Format(oDataView6.Item(nRow).Item("Nr").ToString, "{0}"))
                                                            ' oDataView9 receives this account's linked rows
                                                            ' through the same LinkKA lookup used in pass 1, so
                                                            ' their Codes match CCCode values in the matrix
                                                            ' table.
                                                            btemp = FindADORecord(0, 1, oDataView9, "Chart of Accounts", "LinkKA", nAcc5, "", False)
                                                            If oDataView9.Count > 0 Then
                                                                oTotalSum = 0
                                                                dAmount1 = 0
                                                                dAmount2 = 0
                                                                dAmount3 = 0
                                                                ' dAmount1 to 3 sum PercentAmount1, 2 and 3 over the
                                                                ' matrix rows of this account's linked codes.
                                                                ' Example: two linked codes with PercentAmount1 of
                                                                ' 40 and 60 give dAmount1 = 100.
                                                                For ia As Integer = 0 To oDataView9.Count - 1
                                                                    sAccMaster4 = Trim(Format(oDataView9.Item(ia).Item("Code").ToString, "{0}"))
                                                                    ' Doubling single quotes keeps a code that contains
                                                                    ' an apostrophe inside the string literal.
                                                                    strSQL = "SELECT * from [" & sMgMatrixTableName & "] where [" & sMgMatrixTableName & "].CCCode = '" & Replace(sAccMaster4, "'", "''") & "';"
                                                                    oDataView10 = BLLDF.ExecuteDataTable(1, strSQL).DefaultView
                                                                    ' Under Option Strict Off a nonzero Count converts
                                                                    ' to True, so the sum runs whenever rows were found.
                                                                    If oDataView10.Count Then
                                                                        For nDivi = 0 To oDataView10.Count - 1
                                                                            dAmount1 += g_DataFunctions.GetValue(oDataView10.Item(nDivi).Item("PercentAmount1").ToString, False)
                                                                            dAmount2 += g_DataFunctions.GetValue(oDataView10.Item(nDivi).Item("PercentAmount2").ToString, False)
                                                                            dAmount3 += g_DataFunctions.GetValue(oDataView10.Item(nDivi).Item("PercentAmount3").ToString, False)
                                                                        Next
                                                                    End If
                                                                Next
                                                            End If
                                                        End If
                                                    Catch ex As Exception
                                                    End Try
                                                    ' dValue is cleared so the new UL row starts at 0 in
                                                    ' each column set below.
                                                    dValue = 0
                                                    ' nPreCCIndex starts at 0 for each account and is
                                                    ' set again for each flagged group below.
                                                    nPreCCIndex = 0
                                                    arrField = Nothing
                                                    ctlCreateUtilities = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                                    ' One UL row is made per category-5 account, keyed
                                                    ' by its Code. Only ULAmount1 to 10 are set,
                                                    ' matching the ten cost-object columns, so
                                                    ' ULAmount11 and 12 stay NULL.
                                                    ctlCreateUtilities.SetSQLFields("CCShares", sCC, 1)
                                                    ctlCreateUtilities.SetSQLFields("ULAmount1", dValue, 0)
                                                    ctlCreateUtilities.SetSQLFields("ULAmount2", dValue, 0)
                                                    ctlCreateUtilities.SetSQLFields("ULAmount3", dValue, 0)
                                                    ctlCreateUtilities.SetSQLFields("ULAmount4", dValue, 0)
                                                    ctlCreateUtilities.SetSQLFields("ULAmount5", dValue, 0)
                                                    ctlCreateUtilities.SetSQLFields("ULAmount6", dValue, 0)
                                                    ctlCreateUtilities.SetSQLFields("ULAmount7", dValue, 0)
                                                    ctlCreateUtilities.SetSQLFields("ULAmount8", dValue, 0)
                                                    ctlCreateUtilities.SetSQLFields("ULAmount9", dValue, 0)
                                                    ctlCreateUtilities.SetSQLFields("ULAmount10", dValue, 0)
                                                    arrField = ctlCreateUtilities.GetSQLFields()
                                                    ' This account's UL row is inserted before its
                                                    ' groups are walked, so each share that follows
                                                    ' finds a row to update.
                                                    BLLDF.AddData(1, arrField, sMgMatrixTableNameUL)
                                                    If g_nDatabaseType = 1 Then
                                                        strSQL = "SELECT DISTINCT [CostSharing].CodeNrLink FROM [CostSharing] order by [CostSharing].CodeNrLink"
                                                    Else
                                                        strSQL = "SELECT DISTINCT [CostSharing].CodeNrLink FROM [CostSharing] Order by CodeNrLink;"
                                                    End If
                                                    ' The group list is read again for each of the two
                                                    ' accounts, so every flagged group is applied to
                                                    ' each account's row separately.
                                                    oDataView5 = BLLDF.ExecuteDataTable(1, strSQL).DefaultView
                                                    If oDataView5.Count <> 0 Then
                                                        Dim nDivi1 As Short = 0
                                                        n = 0
                                                        For n = 0 To oDataView5.Count - 1
                                                            oTotalSum = 0
                                                            sSearch = Format(oDataView5.Item(n).Item("CodeNrLink").ToString, "{0}")
                                                            nAcc6 = Format(oDataView5.Item(n).Item("CodeNrLink").ToString, "{0}")
                                                            ' Only groups flagged by ReturnCode(…, 4) are
                                                            ' applied in this layout. nPreCCIndex picks which
                                                            ' summed amount is shared: 0 uses dAmount1, 1 uses
                                                            ' dAmount2, 2 uses dAmount3.
                                                            bBreakLoop = ReturnCode(nAcc6, 4)
                                                            If bBreakLoop Then
                                                                ' ReturnIndexPreCC on the link account's code picks
                                                                ' which of the three sums is shared. A result
                                                                ' outside 0 to 2 matches no Case in the share
                                                                ' calculation.
                                                                nPreCCIndex = ReturnIndexPreCC(ReturnCode(nAcc6, 0))
                                                                strSQL = "SELECT * FROM CostSharing WHERE ((CodeNrLink) = " & nAcc6 & ") ORDER BY CodeNr;"
                                                                oDataView3 = BLLDF.ExecuteDataTable(1, strSQL).DefaultView
                                                                If oDataView3.Count <> 0 Then
                                                                    nAcc6 = Format(oDataView3.Item(0).Item("CodeNrLink").ToString, "{0}")
                                                                    sCOCS = ReturnCode(nAcc6, 0)
                                                                    nDivi = 0
                                                                    ' In this layout the header line is written for
                                                                    ' every flagged group, under the current sCC.
                                                                    frmPrintBox9GL.CreateCostSharingDetails(sCC, sCOCS, 0, sMgMatrixTableCalc, 0, 0)
                                                                    j = 0
                                                                    For j = 0 To oDataView3.Count - 1
                                                                        dValue = 0
                                                                        nAcc2 = Format(oDataView3.Item(j).Item("CodeNr").ToString, "{0}")
                                                                        sCodeNrType = ReturnCode(nAcc2, 2)
                                                                        ' Only members whose ReturnCode(…, 2) is "3" are
                                                                        ' shared in this layout.
                                                                        If sCodeNrType = "3" Then
                                                                            sAccMaster2 = ReturnCode(nAcc2, 0)
                                                                            ' ReturnIndexCC gives the member's position among
                                                                            ' the cost-object columns across all pages. Only
                                                                            ' positions inside this page's window [nP, nEndPage)
                                                                            ' are written.
                                                                            nAcc4 = ReturnIndexCC(sAccMaster2)
                                                                            If nAcc4 >= nP And nAcc4 < nEndPage Then
                                                                                ' Inside the window. If pass 0 of this run found no
                                                                                ' category-3 rows, nP and nEndPage are both 0, so no
                                                                                ' member reaches this point and the UL row keeps its
                                                                                ' zeros.
                                                                                nCOCS = CInt(sSearch)
                                                                                dPercent = ReturnCSPercent(nAcc2, nCOCS, 0)
                                                                                dPercent1 = g_DataFunctions.GetValue(dPercent / 100, False)
                                                                                Select Case nPreCCIndex
                                                                                    Case 0
                                                                                        dPercent2 = dAmount1 * dPercent1
                                                                                    Case 1
                                                                                        dPercent2 = dAmount2 * dPercent1
                                                                                    Case 2
                                                                                        dPercent2 = dAmount3 * dPercent1
                                                                                End Select
                                                                                ' Rounded to two decimals like the other shares: 25
                                                                                ' percent of 333.333 gives 83.33325, stored as
                                                                                ' 83.33.
                                                                                dPercent2 = Format(dPercent2, "Standard")
                                                                                dValue = dPercent2
                                                                                ' Pages 2 to 4 subtract 10 per page to bring the
                                                                                ' position into column range. Example: position 24
                                                                                ' on page 3 becomes 4, which is ULAmount5. Page 1
                                                                                ' and pages above 4 keep the position unchanged. Any
                                                                                ' result outside 0 to 9 sets no column in the Select
                                                                                ' below.
                                                                                If nPageNumber = 2 Then
                                                                                    nAcc4 = nAcc4 - 10
                                                                                Else
                                                                                    If nPageNumber = 3 Then
                                                                                        nAcc4 = nAcc4 - 20
                                                                                    Else
                                                                                        If nPageNumber = 4 Then
                                                                                            nAcc4 = nAcc4 - 30
                                                                                        End If
                                                                                    End If
                                                                                End If
                                                                                ' The detail line receives the shifted column, so it
                                                                                ' matches the page's column positions.
                                                                                frmPrintBox9GL.CreateCostSharingDetails(sCC, sCOCS, 1, sMgMatrixTableCalc, nAcc4, dValue)
                                                                                ctlCreateUtilities = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                                                                ' The query has no filter on CCShares, so it returns
                                                                                ' the UL rows of every account processed so far.
                                                                                strSQL = "SELECT * from [" & sMgMatrixTableNameUL & "];"
                                                                                oDataView7 = BLLDF.ExecuteDataTable(1, strSQL).DefaultView
                                                                                ' dValue1 starts at 0, so when there is no UL row
                                                                                ' the share alone is written.
                                                                                dValue1 = 0
                                                                                nD = 0
                                                                                dValue2 = 0
                                                                                Select Case nAcc4
                                                                                    Case 0
                                                                                        If oDataView7.Count > 0 Then
                                                                                            ' Each loop pass overwrites dValue1, so it ends with
                                                                                            ' the value of the last UL row returned. That value
                                                                                            ' plus the share is written to the row keyed sCC.
                                                                                            For nD = 0 To oDataView7.Count - 1
                                                                                                dValue1 = g_DataFunctions.GetValue(oDataView7.Item(nD).Item("ULAmount1").ToString, False)
                                                                                            Next
                                                                                            dValue = dValue1 + dValue
                                                                                        End If
                                                                                        ' While this account's row is the only UL row,
                                                                                        ' shares add up. Shares of 30 and then 20 in
                                                                                        ' ULAmount1 give 30, then 30 + 20 = 50.
                                                                                        ctlCreateUtilities.SetSQLFields("ULAmount1", dValue, 0)
                                                                                    Case 1
                                                                                        If oDataView7.Count > 0 Then
                                                                                            For nD = 0 To oDataView7.Count - 1
                                                                                                dValue1 = g_DataFunctions.GetValue(oDataView7.Item(nD).Item("ULAmount2").ToString, False)
                                                                                            Next
                                                                                            dValue = dValue1 + dValue
                                                                                        End If
                                                                                        ctlCreateUtilities.SetSQLFields("ULAmount2", dValue, 0)
                                                                                    Case 2
                                                                                        If oDataView7.Count > 0 Then
                                                                                            For nD = 0 To oDataView7.Count - 1
                                                                                                dValue1 = g_DataFunctions.GetValue(oDataView7.Item(nD).Item("ULAmount3").ToString, False)
                                                                                            Next
                                                                                            dValue = dValue1 + dValue
                                                                                        End If
                                                                                        ctlCreateUtilities.SetSQLFields("ULAmount3", dValue, 0)
                                                                                    Case 3
                                                                                        If oDataView7.Count > 0 Then
                                                                                            For nD = 0 To oDataView7.Count - 1
                                                                                                dValue1 = g_DataFunctions.GetValue(oDataView7.Item(nD).Item("ULAmount4").ToString, False)
                                                                                            Next
                                                                                            dValue = dValue1 + dValue
                                                                                        End If
                                                                                        ctlCreateUtilities.SetSQLFields("ULAmount4", dValue, 0)
                                                                                    Case 4
                                                                                        If oDataView7.Count > 0 Then
                                                                                            For nD = 0 To oDataView7.Count - 1
                                                                                                dValue1 = g_DataFunctions.GetValue(oDataView7.Item(nD).Item("ULAmount5").ToString, False)
                                                                                            Next
                                                                                            dValue = dValue1 + dValue
                                                                                        End If
                                                                                        ctlCreateUtilities.SetSQLFields("ULAmount5", dValue, 0)
                                                                                    Case 5
                                                                                        If oDataView7.Count > 0 Then
                                                                                            For nD = 0 To oDataView7.Count - 1
                                                                                                dValue1 = g_DataFunctions.GetValue(oDataView7.Item(nD).Item("ULAmount6").ToString, False)
                                                                                            Next
                                                                                            dValue = dValue1 + dValue
                                                                                        End If
                                                                                        ctlCreateUtilities.SetSQLFields("ULAmount6", dValue, 0)
                                                                                    Case 6
                                                                                        If oDataView7.Count > 0 Then
                                                                                            For nD = 0 To oDataView7.Count - 1
                                                                                                dValue1 = g_DataFunctions.GetValue(oDataView7.Item(nD).Item("ULAmount7").ToString, False)
                                                                                            Next
                                                                                            dValue = dValue1 + dValue
                                                                                        End If
                                                                                        ctlCreateUtilities.SetSQLFields("ULAmount7", dValue, 0)
                                                                                    Case 7
                                                                                        If oDataView7.Count > 0 Then
                                                                                            For nD = 0 To oDataView7.Count - 1
                                                                                                dValue1 = g_DataFunctions.GetValue(oDataView7.Item(nD).Item("ULAmount8").ToString, False)
                                                                                            Next
                                                                                            dValue = dValue1 + dValue
                                                                                        End If
                                                                                        ctlCreateUtilities.SetSQLFields("ULAmount8", dValue, 0)
                                                                                    Case 8
                                                                                        If oDataView7.Count > 0 Then
                                                                                            For nD = 0 To oDataView7.Count - 1
                                                                                                dValue1 = g_DataFunctions.GetValue(oDataView7.Item(nD).Item("ULAmount9").ToString, False)
                                                                                            Next
                                                                                            dValue = dValue1 + dValue
                                                                                        End If
                                                                                        ctlCreateUtilities.SetSQLFields("ULAmount9", dValue, 0)
                                                                                    Case 9
                                                                                        If oDataView7.Count > 0 Then
                                                                                            For nD = 0 To oDataView7.Count - 1
                                                                                                dValue1 = g_DataFunctions.GetValue(oDataView7.Item(nD).Item("ULAmount10").ToString, False)
                                                                                            Next
                                                                                            dValue = dValue1 + dValue
                                                                                        End If
                                                                                        ctlCreateUtilities.SetSQLFields("ULAmount10", dValue, 0)
                                                                                End Select
                                                                                arrField = ctlCreateUtilities.GetSQLFields()
                                                                                arrWhere = Nothing
                                                                                nCount = 0
                                                                                ReDim Preserve arrWhere(nCount)
                                                                                arrWhere(nCount).Name = "CCShares"
                                                                                ' Updates only the row of the current category-5
                                                                                ' account.
                                                                                arrWhere(nCount).Value = " = '" & sCC & "'"
                                                                                BLLDF.UpdateData(1, arrField, sMgMatrixTableNameUL, arrWhere)
                                                                            End If
                                                                        End If
                                                                    Next
                                                                End If
                                                            End If
                                                        Next
                                                    End If
                                                End If
                                            Next
                                        End If
                                    End If
                            End Select
                        Catch ex As Exception
                        End Try
                    Else
                        ' Without bFlagTill, the same two passes run over the whole lists. The
                        ' branches below mirror the paged ones except where noted.
                        If frmPrintBox9GL.opt0.Checked Then
                            Select Case nCnt
                                Case 0
                                    nAcc1 = 5
                                    ' The SQL in this branch matches the paged branch word for
                                    ' word, both for this category-5 query and for the category-4
                                    ' query below, so an edit must be made in both places.
                                    If g_nDatabaseType = 1 Then
                                        strSQL = "SELECT * FROM dbo.[Chart of Accounts] Where (((Category) = " & nAcc1 & ") AND ((Kind) = 1) And ((preCC) = 0)) ORDER BY Code"
                                    Else
                                        strSQL = "SELECT * FROM [Chart of Accounts] Where (((Category) = " & nAcc1 & ") AND ((Kind) = 1) And ((preCC) <> -1)) ORDER BY Code"
                                    End If
                                Case 1
                                    nAcc1 = 4
                                    If g_nDatabaseType = 1 Then
                                        strSQL = "SELECT Nr, Code, Description, ReportDesc, preCC FROM dbo.[Chart of Accounts] Where (((Category) = " & nAcc1 & ") AND ((Kind) = 4) ) ORDER BY Code"
                                    Else
                                        strSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].ReportDesc, [Chart of Accounts].preCC From [Chart of Accounts] " & _
                                        "Where ((([Chart of Accounts].Category) = " & Format(nAcc1) & ") And (([Chart of Accounts].Kind) = 4) ) ORDER BY [Chart of Accounts].Code;"
                                    End If
                            End Select
                        Else
                            Select Case nCnt
                                Case 0
                                    nAcc1 = 3
                                    If g_nDatabaseType = 1 Then
                                        ' Here the category-3 query keeps the preCC accounts. Case
                                        ' 4 below sends them to the PreCC table instead of the CO
                                        ' headers.
                                        strSQL = "SELECT Nr, Code, Description, ReportDesc, preCC FROM dbo.[Chart of Accounts] Where (((Category) = " & nAcc1 & ") AND ((Kind) = 4) ) ORDER BY Code"
                                    Else
                                        strSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].ReportDesc, [Chart of Accounts].preCC From [Chart of Accounts] " & _
                                        "Where ((([Chart of Accounts].Category) = " & Format(nAcc1) & ") And (([Chart of Accounts].Kind) = 4) ) ORDER BY [Chart of Accounts].Code;"
                                    End If
                                    ' As in the paged branch, these category-3 rows are routed to
                                    ' Case 4.
                                    nAcc1 = 4
                                Case 1
                                    nAcc1 = 5
                                    If g_nDatabaseType = 1 Then
                                        strSQL = "SELECT * FROM dbo.[Chart of Accounts] Where (((Category) = " & nAcc1 & ") AND ((Kind) = 1) And ((preCC) = 0)) ORDER BY Code"
                                    Else
                                        strSQL = "SELECT * FROM [Chart of Accounts] Where (((Category) = " & nAcc1 & ") AND ((Kind) = 1) And ((preCC) <> -1)) ORDER BY Code"
                                    End If
                            End Select
                        End If
                        oDataView = BLLDF.ExecuteDataTable(1, strSQL).DefaultView
                        If oDataView.Count > 0 Then
                            ' Every row of the list is processed; there is no page window.
                            For i = 0 To oDataView.Count - 1
                                nAcc3 = Trim(Format(oDataView.Item(i).Item("Nr").ToString, "{0}"))
                                Try
                                    If frmPrintBox9GL.opt0.Checked Then
                                        Select Case nAcc1
                                            Case 5
                                                btemp = FindADORecord(0, 1, oDataView3, "Chart of Accounts", "LinkKA", nAcc3, "", False)
                                                If oDataView3.Count > 0 Then
                                                    ' As in the paged branch, the one TOC row "30" is
                                                    ' created only when the third account is reached and
                                                    ' has linked rows. Later accounts update it through
                                                    ' sCo.
                                                    If i = 2 Then
                                                        sCo = "30"
                                                        ctlCreateUtilities = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                                        ctlCreateUtilities.SetSQLFields("TOCShares", sCo, 1)
                                                        ctlCreateUtilities.SetSQLFields("TOCAmount1", dValue, 0)
                                                        ctlCreateUtilities.SetSQLFields("TOCAmount2", dValue, 0)
                                                        ctlCreateUtilities.SetSQLFields("TOCAmount3", dValue, 0)
                                                        ctlCreateUtilities.SetSQLFields("TOCAmount4", dValue, 0)
                                                        ctlCreateUtilities.SetSQLFields("TOCAmount5", dValue, 0)
                                                        ctlCreateUtilities.SetSQLFields("TOCAmount6", dValue, 0)
                                                        ctlCreateUtilities.SetSQLFields("TOCAmount7", dValue, 0)
                                                        ctlCreateUtilities.SetSQLFields("TOCAmount8", dValue, 0)
                                                        ctlCreateUtilities.SetSQLFields("TOCAmount9", dValue, 0)
                                                        ctlCreateUtilities.SetSQLFields("TOCAmount10", dValue, 0)
                                                        ctlCreateUtilities.SetSQLFields("TOCAmount11", dValue, 0)
                                                        ctlCreateUtilities.SetSQLFields("TOCAmount12", dValue, 0)
                                                        arrField = ctlCreateUtilities.GetSQLFields()
                                                        ' Here i runs over the whole list, so the TOC row is
                                                        ' created on every run whose third account has
                                                        ' linked rows.
                                                        BLLDF.AddData(1, arrField, sMgMatrixTableNameTOC)
                                                    End If
                                                    For j = 0 To oDataView3.Count - 1
                                                        ' Only the first two category-5 accounts get matrix
                                                        ' rows; later ones are pooled into the TOC row.
                                                        If i < 2 Then
                                                            sCCCode = Trim(Format(oDataView3.Item(j).Item("Code").ToString, "{0}"))
                                                            ctlCreateUtilities = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                                            ctlCreateUtilities.SetSQLFields("CCCode", sCCCode, 1)
                                                            arrField = ctlCreateUtilities.GetSQLFields()
                                                            BLLDF.AddData(1, arrField, sMgMatrixTableName)
                                                            ' nAcc1 is borrowed for the inner query and set back
                                                            ' to 5 after the linked-row loop.
                                                            nAcc1 = 4
                                                            If g_nDatabaseType = 1 Then
                                                                strSQL = "SELECT Nr, Code, Description, ReportDesc, preCC FROM dbo.[Chart of Accounts] Where (((Category) = " & nAcc1 & ") AND ((Kind) = 4) ) ORDER BY Code"
                                                            Else
                                                                strSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].ReportDesc, [Chart of Accounts].preCC From [Chart of Accounts] " & _
                                                                "Where ((([Chart of Accounts].Category) = " & Format(nAcc1) & ") And (([Chart of Accounts].Kind) = 4) ) ORDER BY [Chart of Accounts].Code;"
                                                            End If
                                                            oDataView4 = BLLDF.ExecuteDataTable(1, strSQL).DefaultView
                                                            dAmount = 0
                                                            If oDataView4.Count > 0 Then
                                                                For l = 0 To oDataView4.Count - 1
                                                                    sAccMaster = Trim(Format(oDataView4.Item(l).Item("Code").ToString, "{0}"))
                                                                    If sAccMaster = "140 BU_RIC" Then sAccMaster = "140 BU_RIC"
                                                                    ' Rounded to two decimals through the "Standard"
                                                                    ' format, then sign-reversed before it is stored.
                                                                    dAmount = frmPrintBox9GL.GetTurnOver(sCCCode, sAccMaster, sMgMatrixTableDetails, False, 0)
                                                                    dAmount = Format(dAmount, "Standard")
                                                                    sPercentField = dAmount * -1
                                                                    nAcc4 = ReturnIndex(sAccMaster)
                                                                    ctlCreateUtilities = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                                                    Select Case nAcc4
                                                                        Case 0
                                                                            ctlCreateUtilities.SetSQLFields("PercentAmount1", sPercentField, 0)
                                                                        Case 1
                                                                            ctlCreateUtilities.SetSQLFields("PercentAmount2", sPercentField, 0)
                                                                        Case 2
                                                                            ctlCreateUtilities.SetSQLFields("PercentAmount3", sPercentField, 0)
                                                                        Case 3
                                                                            ctlCreateUtilities.SetSQLFields("PercentAmount4", sPercentField, 0)
                                                                        Case 4
                                                                            ctlCreateUtilities.SetSQLFields("PercentAmount5", sPercentField, 0)
                                                                        Case 5
                                                                            ctlCreateUtilities.SetSQLFields("PercentAmount6", sPercentField, 0)
                                                                        Case 6
                                                                            ctlCreateUtilities.SetSQLFields("PercentAmount7", sPercentField, 0)
                                                                        Case 7
                                                                            ctlCreateUtilities.SetSQLFields("PercentAmount8", sPercentField, 0)
                                                                        Case 8
                                                                            ctlCreateUtilities.SetSQLFields("PercentAmount9", sPercentField, 0)
                                                                        Case 9
                                                                            ctlCreateUtilities.SetSQLFields("PercentAmount10", sPercentField, 0)
                                                                        Case 10
                                                                            ctlCreateUtilities.SetSQLFields("PercentAmount11", sPercentField, 0)
                                                                        Case 11
                                                                            ctlCreateUtilities.SetSQLFields("PercentAmount12", sPercentField, 0)
                                                                    End Select
                                                                    arrField = ctlCreateUtilities.GetSQLFields()
                                                                    arrWhere = Nothing
                                                                    nCount = 0
                                                                    ReDim Preserve arrWhere(nCount)
                                                                    arrWhere(nCount).Name = "CCCode"
                                                                    arrWhere(nCount).Value = " = '" & sCCCode & "'"
                                                                    BLLDF.UpdateData(1, arrField, sMgMatrixTableName, arrWhere)
                                                                Next
                                                            End If
                                                        Else
                                                            ' For the third and later accounts, the linked code
                                                            ' is used only to fetch turnovers; no matrix row is
                                                            ' inserted for it.
                                                            sCCCode = Trim(Format(oDataView3.Item(j).Item("Code").ToString, "{0}"))
                                                            nAcc1 = 4
                                                            If g_nDatabaseType = 1 Then
                                                                strSQL = "SELECT Nr, Code, Description, ReportDesc, preCC FROM dbo.[Chart of Accounts] Where (((Category) = " & nAcc1 & ") AND ((Kind) = 4) ) ORDER BY Code"
                                                            Else
                                                                strSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].ReportDesc, [Chart of Accounts].preCC From [Chart of Accounts] " & _
                                                                "Where ((([Chart of Accounts].Category) = " & Format(nAcc1) & ") And (([Chart of Accounts].Kind) = 4) ) ORDER BY [Chart of Accounts].Code;"
                                                            End If
                                                            oDataView4 = BLLDF.ExecuteDataTable(1, strSQL).DefaultView
                                                            dAmount = 0
                                                            If oDataView4.Count > 0 Then
                                                                For l = 0 To oDataView4.Count - 1
                                                                    dValue = 0
                                                                    sAccMaster = Trim(Format(oDataView4.Item(l).Item("Code").ToString, "{0}"))
                                                                    dAmount = frmPrintBox9GL.GetTurnOver(sCCCode, sAccMaster, sMgMatrixTableDetails, False, 0)
                                                                    dAmount = Format(dAmount, "Standard")
                                                                    dValue = dAmount * -1
                                                                    nAcc4 = ReturnIndex(sAccMaster)
                                                                    ctlCreateUtilities = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                                                    ' The TOC row is read again per account so each
                                                                    ' turnover is added to the running column total.
                                                                    strSQL = "SELECT * from [" & sMgMatrixTableNameTOC & "];"
                                                                    oDataView7 = BLLDF.ExecuteDataTable(1, strSQL).DefaultView
                                                                    Select Case nAcc4
                                                                        Case 0
                                                                            If oDataView7.Count > 0 Then
                                                                                dValue1 = g_DataFunctions.GetValue(oDataView7.Item(0).Item("TOCAmount1").ToString, False)
                                                                                dValue = dValue1 + dValue
                                                                            End If
                                                                            ctlCreateUtilities.SetSQLFields("TOCAmount1", dValue, 0)
                                                                        Case 1
                                                                            If oDataView7.Count > 0 Then
                                                                                dValue1 = g_DataFunctions.GetValue(oDataView7.Item(0).Item("TOCAmount2").ToString, False)
                                                                                dValue = dValue1 + dValue
                                                                            End If
                                                                            ctlCreateUtilities.SetSQLFields("TOCAmount2", dValue, 0)
                                                                        Case 2
                                                                            If oDataView7.Count > 0 Then
                                                                                dValue1 = g_DataFunctions.GetValue(oDataView7.Item(0).Item("TOCAmount3").ToString, False)
                                                                                dValue = dValue1 + dValue
                                                                            End If
                                                                            ctlCreateUtilities.SetSQLFields("TOCAmount3", dValue, 0)
                                                                        Case 3
                                                                            If oDataView7.Count > 0 Then
                                                                                dValue1 = g_DataFunctions.GetValue(oDataView7.Item(0).Item("TOCAmount4").ToString, False)
                                                                                dValue = dValue1 + dValue
                                                                            End If
                                                                            ctlCreateUtilities.SetSQLFields("TOCAmount4", dValue, 0)
                                                                        Case 4
                                                                            If oDataView7.Count > 0 Then
                                                                                dValue1 = g_DataFunctions.GetValue(oDataView7.Item(0).Item("TOCAmount5").ToString, False)
                                                                                dValue = dValue1 + dValue
                                                                            End If
                                                                            ctlCreateUtilities.SetSQLFields("TOCAmount5", dValue, 0)
                                                                        Case 5
                                                                            If oDataView7.Count > 0 Then
                                                                                dValue1 = g_DataFunctions.GetValue(oDataView7.Item(0).Item("TOCAmount6").ToString, False)
                                                                                dValue = dValue1 + dValue
                                                                            End If
                                                                            ctlCreateUtilities.SetSQLFields("TOCAmount6", dValue, 0)
                                                                        Case 6
                                                                            If oDataView7.Count > 0 Then
                                                                                dValue1 = g_DataFunctions.GetValue(oDataView7.Item(0).Item("TOCAmount7").ToString, False)
                                                                                dValue = dValue1 + dValue
                                                                            End If
                                                                            ctlCreateUtilities.SetSQLFields("TOCAmount7", dValue, 0)
                                                                        Case 7
                                                                            If oDataView7.Count > 0 Then
                                                                                dValue1 = g_DataFunctions.GetValue(oDataView7.Item(0).Item("TOCAmount8").ToString, False)
                                                                                dValue = dValue1 + dValue
                                                                            End If
                                                                            ctlCreateUtilities.SetSQLFields("TOCAmount8", dValue, 0)
                                                                        Case 8
                                                                            If oDataView7.Count > 0 Then
                                                                                dValue1 = g_DataFunctions.GetValue(oDataView7.Item(0).Item("TOCAmount9").ToString, False)
                                                                                dValue = dValue1 + dValue
                                                                            End If
                                                                            ctlCreateUtilities.SetSQLFields("TOCAmount9", dValue, 0)
                                                                        Case 9
                                                                            If oDataView7.Count > 0 Then
                                                                                dValue1 = g_DataFunctions.GetValue(oDataView7.Item(0).Item("TOCAmount10").ToString, False)
                                                                                dValue = dValue1 + dValue
                                                                            End If
                                                                            ctlCreateUtilities.SetSQLFields("TOCAmount10", dValue, 0)
                                                                        Case 10
                                                                            If oDataView7.Count > 0 Then
                                                                                dValue1 = g_DataFunctions.GetValue(oDataView7.Item(0).Item("TOCAmount11").ToString, False)
                                                                                dValue = dValue1 + dValue
                                                                            End If
                                                                            ctlCreateUtilities.SetSQLFields("TOCAmount11", dValue, 0)
                                                                        Case 11
                                                                            If oDataView7.Count > 0 Then
                                                                                dValue1 = g_DataFunctions.GetValue(oDataView7.Item(0).Item("TOCAmount12").ToString, False)
                                                                                dValue = dValue1 + dValue
                                                                            End If
                                                                            ctlCreateUtilities.SetSQLFields("TOCAmount12", dValue, 0)
                                                                    End Select
                                                                    arrField = ctlCreateUtilities.GetSQLFields()
                                                                    arrWhere = Nothing
                                                                    nCount = 0
                                                                    ReDim Preserve arrWhere(nCount)
                                                                    arrWhere(nCount).Name = "TOCShares"
                                                                    arrWhere(nCount).Value = " = '" & sCo & "'"
                                                                    ' Every TOC update targets the row keyed by sCo,
                                                                    ' which is "30" once the third account has been
                                                                    ' reached.
                                                                    BLLDF.UpdateData(1, arrField, sMgMatrixTableNameTOC, arrWhere)
                                                                Next
                                                            End If
                                                        End If
                                                    Next
                                                End If
                                                ' Restores the branch selector after the inner
                                                ' queries changed it.
                                                nAcc1 = 5
                                            Case 4
                                                ' preCC accounts are kept out of the CO headers in
                                                ' this layout.
                                                If oDataView.Item(i).Item("preCC") Then GoTo NextRec
                                                sReportDesc = Format(oDataView.Item(i).Item("ReportDesc").ToString, "{0}")
                                                If sReportDesc = "" Then
                                                    sReportDesc = Format(oDataView.Item(i).Item("Description").ToString, "{0}")
                                                End If
                                                sCC = Format(oDataView.Item(i).Item("Code").ToString, "{0}")
                                                sNr = Format(oDataView.Item(i).Item("Nr").ToString, "{0}")

                                                ' Only rows 0 to 11 become CO rows; skipped preCC
                                                ' rows still use up positions.
                                                If i < 12 Then
                                                    ' Position i counts across the whole category-4 list
                                                    ' here, since this branch has no page window.
                                                    nAcc2 = Format(oDataView.Item(i).Item("Nr").ToString, "{0}")
                                                    sAccMaster2 = ReturnCode(nAcc2, 0)
                                                    oTotalSum = GetTurnOver(sAccMaster2)
                                                    ctlCreateUtilities = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                                    ctlCreateUtilities.SetSQLFields("COCode", sAccMaster2, 1)
                                                    ctlCreateUtilities.SetSQLFields("CODesc", sReportDesc, 1)
                                                    ctlCreateUtilities.SetSQLFields("AmountPerCO", oTotalSum, 0)
                                                    arrField = ctlCreateUtilities.GetSQLFields()
                                                    BLLDF.AddData(1, arrField, sMgMatrix1TableNameCO)
                                                    arrField = Nothing
                                                End If
                                        End Select
                                    Else
                                        Select Case nAcc1
                                            Case 5
                                                ' Both counters restart per account and again per
                                                ' linked row below, so each matrix row gets its own
                                                ' two preCC and ten cost-object columns.
                                                nAcc = 0
                                                nCOCount = 0
                                                btemp = FindADORecord(0, 1, oDataView3, "Chart of Accounts", "LinkKA", nAcc3, "", False)
                                                If oDataView3.Count > 0 Then
                                                    If i = 2 Then
                                                    End If
                                                    For j = 0 To oDataView3.Count - 1
                                                        nAcc = 0
                                                        nCOCount = 0
                                                        If i < 2 Then
                                                            sCCCode = Trim(Format(oDataView3.Item(j).Item("Code").ToString, "{0}"))
                                                            ctlCreateUtilities = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                                            ctlCreateUtilities.SetSQLFields("CCCode", sCCCode, 1)
                                                            arrField = ctlCreateUtilities.GetSQLFields()
                                                            BLLDF.AddData(1, arrField, sMgMatrixTableName)
                                                            ' nAcc1 is borrowed for the category-3 query; it is
                                                            ' restored to 5 after the linked-row loop, and the
                                                            ' cost-sharing step tests that value.
                                                            nAcc1 = 3
                                                            If g_nDatabaseType = 1 Then
                                                                ' This list keeps the preCC accounts and is ordered
                                                                ' by Code, the same order Case 4 used for the PreCC
                                                                ' and CO headers in pass 0. So the n-th preCC
                                                                ' account lands in PercentAmount n and the n-th
                                                                ' other account in PercentAmount n+2. Each sits
                                                                ' under the header at the same position. Changing
                                                                ' the filter or the sort on either side breaks that
                                                                ' match.
                                                                strSQL = "SELECT Nr, Code, Description, ReportDesc, preCC FROM dbo.[Chart of Accounts] Where (((Category) = " & nAcc1 & ") AND ((Kind) = 4) ) ORDER BY Code"
                                                            Else
                                                                strSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].ReportDesc, [Chart of Accounts].preCC From [Chart of Accounts] " & _
                                                                "Where ((([Chart of Accounts].Category) = " & Format(nAcc1) & ") And (([Chart of Accounts].Kind) = 4) ) ORDER BY [Chart of Accounts].Code;"
                                                            End If
                                                            oDataView4 = BLLDF.ExecuteDataTable(1, strSQL).DefaultView
                                                            dAmount = 0
                                                            If oDataView4.Count > 0 Then
                                                                For l = 0 To oDataView4.Count - 1
                                                                    sAccMaster = Trim(Format(oDataView4.Item(l).Item("Code").ToString, "{0}"))
                                                                    ' preCC accounts fill PercentAmount1 and 2 in Code
                                                                    ' order, at most two.
                                                                    If oDataView4.Item(l).Item("preCC") Then
                                                                        If nAcc < 2 Then
                                                                            dAmount = frmPrintBox9GL.GetTurnOver(sCCCode, sAccMaster, sMgMatrixTableDetails, True, 0)
                                                                            dAmount = Format(dAmount, "Standard")
                                                                            sPercentField = dAmount * -1
                                                                            nAcc4 = ReturnIndex(sAccMaster)
                                                                            ctlCreateUtilities = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                                                            Select Case nAcc
                                                                                Case 0
                                                                                    ctlCreateUtilities.SetSQLFields("PercentAmount1", sPercentField, 0)
                                                                                Case 1
                                                                                    ctlCreateUtilities.SetSQLFields("PercentAmount2", sPercentField, 0)
                                                                            End Select
                                                                            arrField = ctlCreateUtilities.GetSQLFields()
                                                                            arrWhere = Nothing
                                                                            nCount = 0
                                                                            ReDim Preserve arrWhere(nCount)
                                                                            arrWhere(nCount).Name = "CCCode"
                                                                            arrWhere(nCount).Value = " = '" & sCCCode & "'"
                                                                            BLLDF.UpdateData(1, arrField, sMgMatrixTableName, arrWhere)
                                                                            nAcc = nAcc + 1
                                                                        End If
                                                                    Else
                                                                        ' There is no page window here: the first ten
                                                                        ' non-preCC accounts fill PercentAmount3 to 12.
                                                                        If nCOCount < 10 Then
                                                                            dAmount = frmPrintBox9GL.GetTurnOver(sCCCode, sAccMaster, sMgMatrixTableDetails, False, 0)
                                                                            dAmount = Format(dAmount, "Standard")
                                                                            sPercentField = dAmount * -1
                                                                            ctlCreateUtilities = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                                                            Select Case nCOCount
                                                                                Case 0
                                                                                    ctlCreateUtilities.SetSQLFields("PercentAmount3", sPercentField, 0)
                                                                                Case 1
                                                                                    ctlCreateUtilities.SetSQLFields("PercentAmount4", sPercentField, 0)
                                                                                Case 2
                                                                                    ctlCreateUtilities.SetSQLFields("PercentAmount5", sPercentField, 0)
                                                                                Case 3
                                                                                    ctlCreateUtilities.SetSQLFields("PercentAmount6", sPercentField, 0)
                                                                                Case 4
                                                                                    ctlCreateUtilities.SetSQLFields("PercentAmount7", sPercentField, 0)
                                                                                Case 5
                                                                                    ctlCreateUtilities.SetSQLFields("PercentAmount8", sPercentField, 0)
                                                                                Case 6
                                                                                    ctlCreateUtilities.SetSQLFields("PercentAmount9", sPercentField, 0)
                                                                                Case 7
                                                                                    ctlCreateUtilities.SetSQLFields("PercentAmount10", sPercentField, 0)
                                                                                Case 8
                                                                                    ctlCreateUtilities.SetSQLFields("PercentAmount11", sPercentField, 0)
                                                                                Case 9
                                                                                    ctlCreateUtilities.SetSQLFields("PercentAmount12", sPercentField, 0)
                                                                            End Select
                                                                            arrField = ctlCreateUtilities.GetSQLFields()
                                                                            arrWhere = Nothing
                                                                            nCount = 0
                                                                            ReDim Preserve arrWhere(nCount)
                                                                            arrWhere(nCount).Name = "CCCode"
                                                                            arrWhere(nCount).Value = " = '" & sCCCode & "'"
                                                                            BLLDF.UpdateData(1, arrField, sMgMatrixTableName, arrWhere)
                                                                            ' Without a window, nCOCount alone decides the
                                                                            ' column. On every matrix row, the first ten
                                                                            ' non-preCC accounts in Code order therefore take
                                                                            ' PercentAmount3 to 12.
                                                                            nCOCount = nCOCount + 1
                                                                        End If
                                                                    End If
                                                                Next
                                                            End If
                                                        Else

                                                        End If
                                                    Next
                                                End If
                                                nAcc1 = 5
                                            Case 4
                                                sReportDesc = Format(oDataView.Item(i).Item("ReportDesc").ToString, "{0}")
                                                If sReportDesc = "" Then
                                                    sReportDesc = Format(oDataView.Item(i).Item("Description").ToString, "{0}")
                                                End If
                                                sCC = Format(oDataView.Item(i).Item("Code").ToString, "{0}")
                                                ' One builder serves either a PreCC insert or a CO
                                                ' insert, since the preCC test below picks exactly
                                                ' one of them.
                                                ctlCreateUtilities = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                                ' nAcc is still 0 here because pass 0 runs before
                                                ' Case 5 uses it. The first two preCC accounts
                                                ' become PreCC headers.
                                                If oDataView.Item(i).Item("preCC") Then
                                                    If nAcc < 2 Then
                                                        ctlCreateUtilities.SetSQLFields("preCode", sCC, 1)
                                                        ctlCreateUtilities.SetSQLFields("preDesc", sReportDesc, 1)
                                                        arrField = ctlCreateUtilities.GetSQLFields()
                                                        BLLDF.AddData(1, arrField, sMgMatrixTableNamePreCC)
                                                        arrField = Nothing
                                                        ' nAcc is not reset between category-3 rows, so once
                                                        ' two PreCC headers exist, later preCC accounts are
                                                        ' left out.
                                                        nAcc = nAcc + 1
                                                    End If
                                                Else
                                                    oTotalSum = 0
                                                    ' The first ten other accounts become CO headers
                                                    ' with AmountPerCO 0; nCOCount starts at 0 for the
                                                    ' same reason as nAcc.
                                                    If nCOCount < 10 Then
                                                        ctlCreateUtilities.SetSQLFields("COCode", sCC, 1)
                                                        ctlCreateUtilities.SetSQLFields("CODesc", sReportDesc, 1)
                                                        ctlCreateUtilities.SetSQLFields("AmountPerCO", oTotalSum, 0)
                                                        arrField = ctlCreateUtilities.GetSQLFields()
                                                        BLLDF.AddData(1, arrField, sMgMatrix1TableNameCO)
                                                        arrField = Nothing
                                                        ' nCOCount likewise runs over the whole pass, so
                                                        ' only the first ten non-preCC accounts become CO
                                                        ' headers.
                                                        nCOCount = nCOCount + 1
                                                    End If
                                                End If
                                        End Select
                                    End If
                                Catch ex As Exception
                                End Try
' Target of the GoTo in report 50's Case 4. It lies outside the per-row Try, and errors within a
' row are swallowed by the empty Catch just above.
NextRec:
                            Next
                        End If
                        Try
                            Select Case nCnt
                                Case 1
                                    If frmPrintBox9GL.opt0.Checked Then
                                        ' The single UL row for report 50 is keyed "30", like the
                                        ' TOC row.
                                        sCC = "30"
                                        dValue = 0
                                        arrField = Nothing
                                        ctlCreateUtilities = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                        ctlCreateUtilities.SetSQLFields("CCShares", sCC, 1)
                                        ctlCreateUtilities.SetSQLFields("ULAmount1", dValue, 0)
                                        ctlCreateUtilities.SetSQLFields("ULAmount2", dValue, 0)
                                        ctlCreateUtilities.SetSQLFields("ULAmount3", dValue, 0)
                                        ctlCreateUtilities.SetSQLFields("ULAmount4", dValue, 0)
                                        ctlCreateUtilities.SetSQLFields("ULAmount5", dValue, 0)
                                        ctlCreateUtilities.SetSQLFields("ULAmount6", dValue, 0)
                                        ctlCreateUtilities.SetSQLFields("ULAmount7", dValue, 0)
                                        ctlCreateUtilities.SetSQLFields("ULAmount8", dValue, 0)
                                        ctlCreateUtilities.SetSQLFields("ULAmount9", dValue, 0)
                                        ctlCreateUtilities.SetSQLFields("ULAmount10", dValue, 0)
                                        ctlCreateUtilities.SetSQLFields("ULAmount11", dValue, 0)
                                        ctlCreateUtilities.SetSQLFields("ULAmount12", dValue, 0)
                                        arrField = ctlCreateUtilities.GetSQLFields()
                                        BLLDF.AddData(1, arrField, sMgMatrixTableNameUL)
                                        ' Each distinct CodeNrLink is one cost-sharing group.
                                        If g_nDatabaseType = 1 Then
                                            strSQL = "SELECT DISTINCT [CostSharing].CodeNrLink FROM [CostSharing] order by [CostSharing].CodeNrLink"
                                        Else
                                            strSQL = "SELECT DISTINCT [CostSharing].CodeNrLink FROM [CostSharing] Order by CodeNrLink;"
                                        End If
                                        oDataView5 = BLLDF.ExecuteDataTable(1, strSQL).DefaultView
                                        If oDataView5.Count <> 0 Then
                                            n = 0
                                            For n = 0 To oDataView5.Count - 1
                                                oTotalSum = 0
                                                sSearch = Format(oDataView5.Item(n).Item("CodeNrLink").ToString, "{0}")
                                                nAcc6 = Format(oDataView5.Item(n).Item("CodeNrLink").ToString, "{0}")
                                                strSQL = "SELECT * FROM CostSharing WHERE ((CodeNrLink) = " & nAcc6 & ") ORDER BY CodeNr;"
                                                oDataView3 = BLLDF.ExecuteDataTable(1, strSQL).DefaultView
                                                If oDataView3.Count <> 0 Then
                                                    nAcc6 = Format(oDataView3.Item(0).Item("CodeNrLink").ToString, "{0}")
                                                    sCOCS = ReturnCode(nAcc6, 0)
                                                    Dim bPreCC As Boolean = False
                                                    ' Only unflagged groups get a header line in the
                                                    ' Calc table; flagged groups still have their shares
                                                    ' computed.
                                                    bPreCC = ReturnCode(nAcc6, 4)
                                                    If bPreCC = False Then
                                                        frmPrintBox9GL.CreateCostSharingDetails(sCC, sCOCS, 0, sMgMatrixTableCalc, 0, 0)
                                                    End If
                                                    nDivi = 0
                                                    sAccMaster2 = ReturnCode(nAcc6, 0)
                                                    ' Example: a link total of 1200 shared among "4"
                                                    ' members at 25 and 75 percent gives shares of
                                                    ' 300.00 and 900.00.
                                                    oTotalSum = GetTurnOver(sAccMaster2)
                                                    j = 0
                                                    For j = 0 To oDataView3.Count - 1
                                                        dValue = 0
                                                        nAcc2 = Format(oDataView3.Item(j).Item("CodeNr").ToString, "{0}")
                                                        sCodeNrType = ReturnCode(nAcc2, 2)
                                                        ' Only members whose ReturnCode(…, 2) is "4" are
                                                        ' shared in this layout.
                                                        If sCodeNrType = "4" Then
                                                            sAccMaster2 = ReturnCode(nAcc2, 0)
                                                            nCOCS = CInt(sSearch)
                                                            dPercent = ReturnCSPercent(nAcc2, nCOCS, 0)
                                                            ' Example: a stored 25 becomes 0.25, so a total of
                                                            ' 2000 gives a share of 500.00.
                                                            dPercent1 = g_DataFunctions.GetValue(dPercent / 100, False)
                                                            dPercent2 = oTotalSum * dPercent1
                                                            dPercent2 = Format(dPercent2, "Standard")
                                                            dValue = dPercent2
                                                            ' ReturnIndex on the member's code picks the UL
                                                            ' column, mirroring the matrix columns.
                                                            nAcc4 = ReturnIndex(sAccMaster2)
                                                            ' The detail line uses the raw ReturnIndex column.
                                                            frmPrintBox9GL.CreateCostSharingDetails(sCC, sCOCS, 1, sMgMatrixTableCalc, nAcc4, dValue)
                                                            ctlCreateUtilities = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                                            strSQL = "SELECT * from [" & sMgMatrixTableNameUL & "];"
                                                            oDataView7 = BLLDF.ExecuteDataTable(1, strSQL).DefaultView
                                                            Select Case nAcc4
                                                                Case 0
                                                                    If oDataView7.Count > 0 Then
                                                                        dValue1 = g_DataFunctions.GetValue(oDataView7.Item(0).Item("ULAmount1").ToString, False)
                                                                        ' The share is taken off the stored value, as in the
                                                                        ' paged branch. With ULAmount1 at 100 and a share of
                                                                        ' 30, the stored value becomes (30 + 100 × −1) × −1 =
                                                                        ' 70.
                                                                        dValue = (dValue1 * -1 + dValue) * -1
                                                                    End If
                                                                    ctlCreateUtilities.SetSQLFields("ULAmount1", dValue, 0)
                                                                Case 1
                                                                    If oDataView7.Count > 0 Then
                                                                        dValue1 = g_DataFunctions.GetValue(oDataView7.Item(0).Item("ULAmount2").ToString, False)
                                                                        dValue = (dValue1 * -1 + dValue) * -1
                                                                    End If
                                                                    ctlCreateUtilities.SetSQLFields("ULAmount2", dValue, 0)
                                                                Case 2
                                                                    If oDataView7.Count > 0 Then
                                                                        dValue1 = g_DataFunctions.GetValue(oDataView7.Item(0).Item("ULAmount3").ToString, False)
                                                                        dValue = (dValue1 * -1 + dValue) * -1
                                                                    End If
                                                                    ctlCreateUtilities.SetSQLFields("ULAmount3", dValue, 0)
                                                                Case 3
                                                                    If oDataView7.Count > 0 Then
                                                                        dValue1 = g_DataFunctions.GetValue(oDataView7.Item(0).Item("ULAmount4").ToString, False)
                                                                        dValue = (dValue1 * -1 + dValue) * -1
                                                                    End If
                                                                    ctlCreateUtilities.SetSQLFields("ULAmount4", dValue, 0)
                                                                Case 4
                                                                    If oDataView7.Count > 0 Then
                                                                        dValue1 = g_DataFunctions.GetValue(oDataView7.Item(0).Item("ULAmount5").ToString, False)
                                                                        dValue = (dValue1 * -1 + dValue) * -1
                                                                    End If
                                                                    ctlCreateUtilities.SetSQLFields("ULAmount5", dValue, 0)
                                                                Case 5
                                                                    If oDataView7.Count > 0 Then
                                                                        dValue1 = g_DataFunctions.GetValue(oDataView7.Item(0).Item("ULAmount6").ToString, False)
                                                                        dValue = (dValue1 * -1 + dValue) * -1
                                                                    End If
                                                                    ctlCreateUtilities.SetSQLFields("ULAmount6", dValue, 0)
                                                                Case 6
                                                                    If oDataView7.Count > 0 Then
                                                                        dValue1 = g_DataFunctions.GetValue(oDataView7.Item(0).Item("ULAmount7").ToString, False)
                                                                        dValue = (dValue1 * -1 + dValue) * -1
                                                                    End If
                                                                    ctlCreateUtilities.SetSQLFields("ULAmount7", dValue, 0)
                                                                Case 7
                                                                    If oDataView7.Count > 0 Then
                                                                        dValue1 = g_DataFunctions.GetValue(oDataView7.Item(0).Item("ULAmount8").ToString, False)
                                                                        dValue = (dValue1 * -1 + dValue) * -1
                                                                    End If
                                                                    ctlCreateUtilities.SetSQLFields("ULAmount8", dValue, 0)
                                                                Case 8
                                                                    If oDataView7.Count > 0 Then
                                                                        dValue1 = g_DataFunctions.GetValue(oDataView7.Item(0).Item("ULAmount9").ToString, False)
                                                                        dValue = (dValue1 * -1 + dValue) * -1
                                                                    End If
                                                                    ctlCreateUtilities.SetSQLFields("ULAmount9", dValue, 0)
                                                                Case 9
                                                                    If oDataView7.Count > 0 Then
                                                                        dValue1 = g_DataFunctions.GetValue(oDataView7.Item(0).Item("ULAmount10").ToString, False)
                                                                        dValue = (dValue1 * -1 + dValue) * -1
                                                                    End If
                                                                    ctlCreateUtilities.SetSQLFields("ULAmount10", dValue, 0)
                                                                Case 10
                                                                    If oDataView7.Count > 0 Then
                                                                        dValue1 = g_DataFunctions.GetValue(oDataView7.Item(0).Item("ULAmount11").ToString, False)
                                                                        dValue = (dValue1 * -1 + dValue) * -1
                                                                    End If
                                                                    ctlCreateUtilities.SetSQLFields("ULAmount11", dValue, 0)
                                                                Case 11
                                                                    If oDataView7.Count > 0 Then
                                                                        dValue1 = g_DataFunctions.GetValue(oDataView7.Item(0).Item("ULAmount12").ToString, False)
                                                                        dValue = (dValue1 * -1 + dValue) * -1
                                                                    End If
                                                                    ctlCreateUtilities.SetSQLFields("ULAmount12", dValue, 0)
                                                            End Select
                                                            arrField = ctlCreateUtilities.GetSQLFields()
                                                            arrWhere = Nothing
                                                            nCount = 0
                                                            ReDim Preserve arrWhere(nCount)
                                                            arrWhere(nCount).Name = "CCShares"
                                                            arrWhere(nCount).Value = " = '" & sCC & "'"
                                                            ' Each member updates the row keyed "30" with the
                                                            ' value computed from the fresh read.
                                                            BLLDF.UpdateData(1, arrField, sMgMatrixTableNameUL, arrWhere)
                                                        End If
                                                    Next
                                                End If
                                            Next
                                        End If
                                    Else
                                        ' Report 51 cost sharing without paging; it has the same
                                        ' structure as the paged branch but no window and no page
                                        ' shift.
                                        nCat = 5
                                        If g_nDatabaseType = 1 Then
                                            strSQL = "SELECT * FROM dbo.[Chart of Accounts] Where (((Category) = " & nCat & ") AND ((Kind) = 1) And ((preCC) = 0)) ORDER BY Code"
                                        Else
                                            strSQL = "SELECT * FROM [Chart of Accounts] Where Category = " & nCat & " AND Kind = 1 And preCC <> -1 ORDER BY Code"
                                        End If
                                        oDataView6 = BLLDF.ExecuteDataTable(1, strSQL).DefaultView
                                        If oDataView6.Count > 0 Then
                                            For nRow = 0 To oDataView6.Count - 1
                                                If nRow < 2 Then
                                                    sCC = Trim(Format(oDataView6.Item(nRow).Item("Code").ToString, "{0}"))
                                                    Try
                                                        Dim sAccMaster4 As String = String.Empty
                                                        ' This test relies on the Case 5 branch having set
                                                        ' nAcc1 back to 5.
                                                        If nAcc1 = 5 Then
                                                            nAcc5 = Trim(Format(oDataView6.Item(nRow).Item("Nr").ToString, "{0}"))
                                                            btemp = FindADORecord(0, 1, oDataView9, "Chart of Accounts", "LinkKA", nAcc5, "", False)
                                                            If oDataView9.Count > 0 Then
                                                                oTotalSum = 0
                                                                dAmount1 = 0
                                                                dAmount2 = 0
                                                                dAmount3 = 0
                                                                ' Sums PercentAmount1 to 3 over the matrix rows of
                                                                ' this account's linked codes.
                                                                For ia As Integer = 0 To oDataView9.Count - 1
                                                                    sAccMaster4 = Trim(Format(oDataView9.Item(ia).Item("Code").ToString, "{0}"))
                                                                    strSQL = "SELECT * from [" & sMgMatrixTableName & "] where [" & sMgMatrixTableName & "].CCCode = '" & Replace(sAccMaster4, "'", "''") & "';"
                                                                    oDataView10 = BLLDF.ExecuteDataTable(1, strSQL).DefaultView
                                                                    If oDataView10.Count Then
                                                                        For nDivi = 0 To oDataView10.Count - 1
                                                                            dAmount1 += g_DataFunctions.GetValue(oDataView10.Item(nDivi).Item("PercentAmount1").ToString, False)
                                                                            dAmount2 += g_DataFunctions.GetValue(oDataView10.Item(nDivi).Item("PercentAmount2").ToString, False)
                                                                            dAmount3 += g_DataFunctions.GetValue(oDataView10.Item(nDivi).Item("PercentAmount3").ToString, False)
                                                                        Next
                                                                    End If
                                                                Next
                                                            End If
                                                        End If
                                                    Catch ex As Exception
                                                    End Try
                                                    dValue = 0
                                                    nPreCCIndex = 0
                                                    arrField = Nothing
                                                    ctlCreateUtilities = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                                    ' Only ULAmount1 to 10 are set; ULAmount11 and 12
                                                    ' stay NULL.
                                                    ctlCreateUtilities.SetSQLFields("CCShares", sCC, 1)
                                                    ctlCreateUtilities.SetSQLFields("ULAmount1", dValue, 0)
                                                    ctlCreateUtilities.SetSQLFields("ULAmount2", dValue, 0)
                                                    ctlCreateUtilities.SetSQLFields("ULAmount3", dValue, 0)
                                                    ctlCreateUtilities.SetSQLFields("ULAmount4", dValue, 0)
                                                    ctlCreateUtilities.SetSQLFields("ULAmount5", dValue, 0)
                                                    ctlCreateUtilities.SetSQLFields("ULAmount6", dValue, 0)
                                                    ctlCreateUtilities.SetSQLFields("ULAmount7", dValue, 0)
                                                    ctlCreateUtilities.SetSQLFields("ULAmount8", dValue, 0)
                                                    ctlCreateUtilities.SetSQLFields("ULAmount9", dValue, 0)
                                                    ctlCreateUtilities.SetSQLFields("ULAmount10", dValue, 0)
                                                    arrField = ctlCreateUtilities.GetSQLFields()
                                                    BLLDF.AddData(1, arrField, sMgMatrixTableNameUL)
                                                    If g_nDatabaseType = 1 Then
                                                        strSQL = "SELECT DISTINCT [CostSharing].CodeNrLink FROM [CostSharing] order by [CostSharing].CodeNrLink"
                                                    Else
                                                        strSQL = "SELECT DISTINCT [CostSharing].CodeNrLink FROM [CostSharing] Order by CodeNrLink;"
                                                    End If
                                                    oDataView5 = BLLDF.ExecuteDataTable(1, strSQL).DefaultView
                                                    If oDataView5.Count <> 0 Then
                                                        Dim nDivi1 As Short = 0
                                                        n = 0
                                                        For n = 0 To oDataView5.Count - 1
                                                            oTotalSum = 0
                                                            sSearch = Format(oDataView5.Item(n).Item("CodeNrLink").ToString, "{0}")
                                                            nAcc6 = Format(oDataView5.Item(n).Item("CodeNrLink").ToString, "{0}")
                                                            ' Only groups flagged by ReturnCode(…, 4) are
                                                            ' applied here. nPreCCIndex selects dAmount1, 2 or
                                                            ' 3.
                                                            bBreakLoop = ReturnCode(nAcc6, 4)
                                                            If bBreakLoop Then
                                                                nPreCCIndex = ReturnIndexPreCC(ReturnCode(nAcc6, 0))
                                                                strSQL = "SELECT * FROM CostSharing WHERE ((CodeNrLink) = " & nAcc6 & ") ORDER BY CodeNr;"
                                                                oDataView3 = BLLDF.ExecuteDataTable(1, strSQL).DefaultView
                                                                If oDataView3.Count <> 0 Then
                                                                    nAcc6 = Format(oDataView3.Item(0).Item("CodeNrLink").ToString, "{0}")
                                                                    sCOCS = ReturnCode(nAcc6, 0)
                                                                    nDivi = 0
                                                                    ' The header line is written for every flagged group
                                                                    ' under the current sCC.
                                                                    frmPrintBox9GL.CreateCostSharingDetails(sCC, sCOCS, 0, sMgMatrixTableCalc, 0, 0)
                                                                    j = 0
                                                                    For j = 0 To oDataView3.Count - 1
                                                                        dValue = 0
                                                                        nAcc2 = Format(oDataView3.Item(j).Item("CodeNr").ToString, "{0}")
                                                                        sCodeNrType = ReturnCode(nAcc2, 2)
                                                                        If sCodeNrType = "3" Then
                                                                            sAccMaster2 = ReturnCode(nAcc2, 0)
                                                                            nCOCS = CInt(sSearch)
                                                                            dPercent = ReturnCSPercent(nAcc2, nCOCS, 0)
                                                                            dPercent1 = g_DataFunctions.GetValue(dPercent / 100, False)
                                                                            Select Case nPreCCIndex
                                                                                Case 0
                                                                                    dPercent2 = dAmount1 * dPercent1
                                                                                Case 1
                                                                                    dPercent2 = dAmount2 * dPercent1
                                                                                Case 2
                                                                                    dPercent2 = dAmount3 * dPercent1
                                                                            End Select
                                                                            dPercent2 = Format(dPercent2, "Standard")
                                                                            dValue = dPercent2
                                                                            ' ReturnIndexCC is used directly as the column, with
                                                                            ' no window or shift; only positions 0 to 9 set a
                                                                            ' column.
                                                                            nAcc4 = ReturnIndexCC(sAccMaster2)
                                                                            ' Without paging, the detail line and the UL column
                                                                            ' both use the unshifted position.
                                                                            frmPrintBox9GL.CreateCostSharingDetails(sCC, sCOCS, 1, sMgMatrixTableCalc, nAcc4, dValue)
                                                                            ctlCreateUtilities = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                                                            ' Unlike the paged branch, this read is filtered to
                                                                            ' the row keyed by sCC, with its quotes doubled.
                                                                            ' Only this account's stored value is used.
                                                                            strSQL = "SELECT * from [" & sMgMatrixTableNameUL & "] where [" & sMgMatrixTableNameUL & "].CCShares = '" & Replace(sCC, "'", "''") & "';"
                                                                            oDataView7 = BLLDF.ExecuteDataTable(1, strSQL).DefaultView
                                                                            dValue1 = 0
                                                                            nD = 0
                                                                            dValue2 = 0
                                                                            Select Case nAcc4
                                                                                Case 0
                                                                                    If oDataView7.Count > 0 Then
                                                                                        For nD = 0 To oDataView7.Count - 1
                                                                                            ' dValue1 collects the negated value of this column
                                                                                            ' in the UL row keyed sCC, so the stored value is that
                                                                                            ' value minus the share. Example: a row holding 150
                                                                                            ' with a share of 30 gives dValue1 = −150, and (−150
                                                                                            ' + 30) × −1 = 120.
                                                                                            dValue2 = g_DataFunctions.GetValue(oDataView7.Item(nD).Item("ULAmount1").ToString, False)
                                                                                            dValue1 += dValue2 * -1
                                                                                        Next
                                                                                        dValue = (dValue1 + dValue) * -1
                                                                                    End If
                                                                                    ' Starting from a zeroed row, shares of 30 and then
                                                                                    ' 20 leave -30 and then (30 + 20) × -1 = -50.
                                                                                    ctlCreateUtilities.SetSQLFields("ULAmount1", dValue, 0)
                                                                                Case 1
                                                                                    If oDataView7.Count > 0 Then
                                                                                        For nD = 0 To oDataView7.Count - 1
                                                                                            dValue2 = g_DataFunctions.GetValue(oDataView7.Item(nD).Item("ULAmount2").ToString, False)
                                                                                            dValue1 += dValue2 * -1
                                                                                        Next
                                                                                        dValue = (dValue1 + dValue) * -1
                                                                                    End If
                                                                                    ctlCreateUtilities.SetSQLFields("ULAmount2", dValue, 0)
                                                                                Case 2
                                                                                    If oDataView7.Count > 0 Then
                                                                                        For nD = 0 To oDataView7.Count - 1
                                                                                            dValue2 = g_DataFunctions.GetValue(oDataView7.Item(nD).Item("ULAmount3").ToString, False)
                                                                                            dValue1 += dValue2 * -1
                                                                                        Next
                                                                                        dValue = (dValue1 + dValue) * -1
                                                                                    End If
                                                                                    ctlCreateUtilities.SetSQLFields("ULAmount3", dValue, 0)
                                                                                Case 3
                                                                                    If oDataView7.Count > 0 Then
                                                                                        For nD = 0 To oDataView7.Count - 1
                                                                                            dValue2 = g_DataFunctions.GetValue(oDataView7.Item(nD).Item("ULAmount4").ToString, False)
                                                                                            dValue1 += dValue2 * -1
                                                                                        Next
                                                                                        dValue = (dValue1 + dValue) * -1
                                                                                    End If
                                                                                    ctlCreateUtilities.SetSQLFields("ULAmount4", dValue, 0)
                                                                                Case 4
                                                                                    If oDataView7.Count > 0 Then
                                                                                        For nD = 0 To oDataView7.Count - 1
                                                                                            dValue2 = g_DataFunctions.GetValue(oDataView7.Item(nD).Item("ULAmount5").ToString, False)
                                                                                            dValue1 += dValue2 * -1
                                                                                        Next
                                                                                        dValue = (dValue1 + dValue) * -1
                                                                                    End If
                                                                                    ctlCreateUtilities.SetSQLFields("ULAmount5", dValue, 0)
                                                                                Case 5
                                                                                    If oDataView7.Count > 0 Then
                                                                                        For nD = 0 To oDataView7.Count - 1
                                                                                            dValue2 = g_DataFunctions.GetValue(oDataView7.Item(nD).Item("ULAmount6").ToString, False)
                                                                                            dValue1 += dValue2 * -1
                                                                                        Next
                                                                                        dValue = (dValue1 + dValue) * -1
                                                                                    End If
                                                                                    ctlCreateUtilities.SetSQLFields("ULAmount6", dValue, 0)
                                                                                Case 6
                                                                                    If oDataView7.Count > 0 Then
                                                                                        For nD = 0 To oDataView7.Count - 1
                                                                                            dValue2 = g_DataFunctions.GetValue(oDataView7.Item(nD).Item("ULAmount7").ToString, False)
                                                                                            dValue1 += dValue2 * -1
                                                                                        Next
                                                                                        dValue = (dValue1 + dValue) * -1
                                                                                    End If
                                                                                    ctlCreateUtilities.SetSQLFields("ULAmount7", dValue, 0)
                                                                                Case 7
                                                                                    If oDataView7.Count > 0 Then
                                                                                        For nD = 0 To oDataView7.Count - 1
                                                                                            dValue2 = g_DataFunctions.GetValue(oDataView7.Item(nD).Item("ULAmount8").ToString, False)
                                                                                            dValue1 += dValue2 * -1
                                                                                        Next
                                                                                        dValue = (dValue1 + dValue) * -1
                                                                                    End If
                                                                                    ctlCreateUtilities.SetSQLFields("ULAmount8", dValue, 0)
                                                                                Case 8
                                                                                    If oDataView7.Count > 0 Then
                                                                                        For nD = 0 To oDataView7.Count - 1
                                                                                            dValue2 = g_DataFunctions.GetValue(oDataView7.Item(nD).Item("ULAmount9").ToString, False)
                                                                                            dValue1 += dValue2 * -1
                                                                                        Next
                                                                                        dValue = (dValue1 + dValue) * -1
                                                                                    End If
                                                                                    ctlCreateUtilities.SetSQLFields("ULAmount9", dValue, 0)
                                                                                Case 9
                                                                                    If oDataView7.Count > 0 Then
                                                                                        For nD = 0 To oDataView7.Count - 1
                                                                                            dValue2 = g_DataFunctions.GetValue(oDataView7.Item(nD).Item("ULAmount10").ToString, False)
                                                                                            dValue1 += dValue2 * -1
                                                                                        Next
                                                                                        dValue = (dValue1 + dValue) * -1
                                                                                    End If
                                                                                    ctlCreateUtilities.SetSQLFields("ULAmount10", dValue, 0)
                                                                            End Select
                                                                            arrField = ctlCreateUtilities.GetSQLFields()
                                                                            arrWhere = Nothing
                                                                            nCount = 0
                                                                            ReDim Preserve arrWhere(nCount)
                                                                            arrWhere(nCount).Name = "CCShares"
                                                                            arrWhere(nCount).Value = " = '" & sCC & "'"
                                                                            ' The update key is this account's Code, the same
                                                                            ' CCShares value that the read above filtered on.
                                                                            BLLDF.UpdateData(1, arrField, sMgMatrixTableNameUL, arrWhere)
                                                                        End If
                                                                    Next
                                                                End If
                                                            End If
                                                        Next
                                                    End If
                                                End If
                                            Next
                                        End If
                                    End If
                            End Select
                        Catch ex As Exception
                        End Try
                    End If
                Next
            Catch ex As Exception
                ' Reached when an error escapes the inner handlers during table building. The
                ' message is shown, the temporary tables tagged with the company number and "7"
                ' are deleted, and the report object is disposed before leaving. No report is
                ' loaded or shown.
                MsgBox(ex.Message, MsgBoxStyle.Information, globalvars.APP_NET_TITLE)
                g_DataFunctionsDB.DeleteTempTables(globalvars.g_lCompanyNr.ToString & "7")
                rptDoc.Dispose()
                Exit Sub
            End Try
            ' Setting FileName loads the report file. The formula fields and subreports below are
            ' read from it, so this must come first.
            rptDoc.FileName = sReportFilename

            Try
                Dim sText2, sTextTemp As String
                ' The shared pointer array is cleared and the report arrays are reloaded before
                ' any field is filled.
                nReportPtrs = Nothing
                LoadReportArrays1()
                ' Walks the formula fields of the main report. Each field is matched either by its
                ' exact name or by a name prefix.
                For Each oField In rptDoc.DataDefinition.FormulaFields
                    sText = oField.Name
                    sText3 = Mid(sText, 3, Len(sText) - 3)
                    sTextTemp = Left(sText, 14)
                    ' Fields whose names start with "Doc" receive fixed texts or labels from
                    ' ShowReportLabels. A field whose label comes back empty keeps the formula
                    ' stored in the report.
                    If Left(sText, 3) = "Doc" Then
                        sText2 = String.Empty
                        Select Case sText
                            Case "Doc_Label_Title"
                                ' The title comes from the shared sReportVars array at (100, 2),
                                ' read after LoadReportArrays1 has run.
                                sText2 = sReportVars(100, 2)
                            Case "Doc_Acc_Start_Date"
                                sText2 = sSTarted
                            Case "Doc_Acc_End_Date"
                                sText2 = sEnded
                            Case "Doc_Date_Time"
                                ' The named formats "Short Date" and "Long Time" follow the
                                ' machine's regional settings.
                                sText2 = Format(Now, "Short Date") & " / " & Format(Now, "Long Time")
                            Case "Doc_Start_Date"
                                sText2 = sShowStart
                            Case "Doc_End_Date"
                                sText2 = sShowEnded
                            Case Else
                                Try
                                    ' ShowReportLabels with 1 and 3 supplies the text for any
                                    ' other Doc field. A Nothing result and an exception both give
                                    ' an empty text, which leaves the report's own formula in
                                    ' place.
                                    sText2 = ShowReportLabels(sText, 1, 3)
                                    If sText2 Is Nothing Then sText2 = String.Empty
                                Catch ex As Exception
                                    sText2 = ""
                                End Try
                        End Select
                        If sText2.Length > 0 Then
                            ' The text is set as a single-quoted string literal, which is the form
                            ' the formula expects.
                            oField.Text = "'" & F.CheckForQuote(sText2) & "'"
                        End If
                    ElseIf sText = "C_Add_Title" Then
                        ' C_Add_Title is set even when txt2 is empty, in which case it stores an
                        ' empty string literal.
                        sText2 = frmPrintBox9GL.txt2.Text
                        oField.Text = "'" & F.CheckForQuote(sText2) & "'"
                    ElseIf sText = "C_Add_Title_1" Then

                        ' The caption of lbl0 is combined with the period the user typed.
                        sText2 = frmPrintBox9GL.lbl0.Text & " " & sShowStart & " - " & sShowEnded
                        oField.Text = "'" & F.CheckForQuote(sText2) & "'"
                    ElseIf sText = "val_Show_Details" Then
                        ' Flags are set as the bare numbers −1 or 0, not as quoted text.
                        If frmPrintBox9GL.chk1.Checked Then
                            sText2 = "-1"
                        Else
                            sText2 = "0"
                        End If
                        oField.Text = sText2
                    ElseIf sText = "C_PageNumber" Then
                        Try
                            ' nPageNumber is converted to text implicitly and becomes the
                            ' formula's value.
                            sText2 = nPageNumber
                            oField.Text = sText2
                        Catch ex As Exception
                        End Try

                    ElseIf sText = "val_Show_Account" Then
                        ' Same -1 or 0 scheme as val_Show_Details, driven by chk2.
                        If frmPrintBox9GL.chk2.Checked Then
                            sText2 = "-1"
                        Else
                            sText2 = "0"
                        End If
                        oField.Text = sText2

                    ElseIf sText = "val_Show_CostSharing" Then
                        ' val_Show_CostSharing keeps the value stored in the report file.
                        GoTo NextFormulaField
                    Else
                        ' Remaining fields starting with "Co" are filled by SendValues with 3; all
                        ' other fields keep their stored formula.
                        If Left(sText, 2) = "Co" Then
                            SendValues(oField, 3)
                        End If
                    End If
' Target of the GoTo for val_Show_CostSharing; it moves straight to the next field. A failure
' anywhere in this loop is swallowed by the Catch below, so later fields keep their stored
' formulas while the report is still bound and output.
NextFormulaField:
                Next oField
            Catch ex As Exception

            End Try
            ' Each block below reads one table into gxDataSet under a fixed TableName. Merge with
            ' MissingSchemaAction.Ignore drops any table or column that the typed GLXSD schema
            ' does not hold. A TableName that does not match the schema therefore leaves that part
            ' of the report empty, and no error is raised.
            Try
                tDataTable = New DataTable
                ' nAcc1 is set again because its value after the passes depends on which branch
                ' ran last.
                nAcc1 = 5
                If g_nDatabaseType = 1 Then
                    ' Uses the same category-5 filter as the passes above, per database type; keep
                    ' both branches in step.
                    strSQL = "SELECT * FROM dbo.[Chart of Accounts] Where (((Category) = " & nAcc1 & ") AND ((Kind) = 1) And ((preCC) = 0)) ORDER BY Code"
                Else
                    strSQL = "SELECT * FROM [Chart of Accounts] Where (((Category) = " & nAcc1 & ") AND ((Kind) = 1) And ((preCC) <> -1)) ORDER BY Code"
                End If
                tDataTable = BLLDF.ExecuteDataTable(1, strSQL)
                tDataTable.TableName = "Chart of Accounts"
                gxDataSet.Merge(tDataTable, True, MissingSchemaAction.Ignore)
            Catch ex As Exception
            Finally
                tDataTable = Nothing
            End Try
            Try
                Dim sField As String
                sField = "CCCode"
                tDataTable = New DataTable
                If g_nDatabaseType = 1 Then
                    ' The preCC filter differs by database type: "= 0" on type 1 and "<> -1"
                    ' otherwise, so change both together. The name "Chart of Accounts1" keeps this
                    ' copy apart from "Chart of Accounts" above.
                    strSQL = "SELECT [Chart of Accounts].* FROM [Chart of Accounts] Where ([Chart of Accounts].preCC = 0) ORder by [Chart of Accounts].code;"
                    ' Type 1 sorts this copy by code; the other branch reads it unsorted.
                    tDataTable = BLLDF.ExecuteDataTable(1, strSQL)
                    tDataTable.TableName = "Chart of Accounts1"
                    gxDataSet.Merge(tDataTable, True, MissingSchemaAction.Ignore)
                Else
                    strSQL = "SELECT [Chart of Accounts].* FROM [Chart of Accounts] Where ([Chart of Accounts].preCC <> -1) "
                    tDataTable = BLLDF.ExecuteDataTable(1, strSQL)
                    tDataTable.TableName = "Chart of Accounts1"
                    gxDataSet.Merge(tDataTable, True, MissingSchemaAction.Ignore)
                    tDataTable = Nothing
                End If
            Catch ex As Exception
            Finally
                tDataTable = Nothing
            End Try
            Try
                tDataTable = New DataTable
                ' The SQL name may carry an "A" suffix; the report binds to the dataset name
                ' "MLGMatrixUL".
                strSQL = "Select * From " & sMgMatrixTableNameUL & ""
                tDataTable = BLLDF.ExecuteDataTable(1, strSQL)
                ' The report reads the UL rows under this dataset name. Report 50 has one "30"
                ' row, and report 51 has at most two rows, one per processed category-5 account.
                tDataTable.TableName = "MLGMatrixUL"
                gxDataSet.Merge(tDataTable, True, MissingSchemaAction.Ignore)
            Catch ex As Exception
            Finally
                tDataTable = Nothing
            End Try

            Try
                tDataTable = New DataTable
                ' In report 51 the TOC table holds no rows, so this merge adds none.
                strSQL = "Select * From " & sMgMatrixTableNameTOC & ""
                tDataTable = BLLDF.ExecuteDataTable(1, strSQL)
                tDataTable.TableName = "MLGMatrixTOC"
                gxDataSet.Merge(tDataTable, True, MissingSchemaAction.Ignore)
            Catch ex As Exception
            Finally
                tDataTable = Nothing
            End Try
            Try
                tDataTable = New DataTable
                ' These are the CO headers: up to twelve with account totals in report 50, and up
                ' to ten with 0 amounts in report 51.
                strSQL = "Select * From " & sMgMatrix1TableNameCO & ""
                tDataTable = BLLDF.ExecuteDataTable(1, strSQL)
                tDataTable.TableName = "MLGMatrixCO"
                gxDataSet.Merge(tDataTable, True, MissingSchemaAction.Ignore)
            Catch ex As Exception
            Finally
                tDataTable = Nothing
            End Try

            Try
                tDataTable = New DataTable
                ' With the nvarchar CalcValue columns of the type-1 schema, rows sort as text, so
                ' "100" comes before "20".
                strSQL = "Select * From " & sMgMatrixTableCalc & " order by CalcValue12"
                tDataTable = BLLDF.ExecuteDataTable(1, strSQL)
                tDataTable.TableName = "MLGMatrixCalc"
                gxDataSet.Merge(tDataTable, True, MissingSchemaAction.Ignore)
            Catch ex As Exception
            Finally
                tDataTable = Nothing
            End Try
            ' The "preCC" subreport is bound only when the PreCC table was built, that is, without
            ' opt0.
            If Not frmPrintBox9GL.opt0.Checked Then
                Try
                    tDataTable = New DataTable
                    ' The PreCC table holds at most two rows, written in pass 0.
                    strSQL = "Select * From " & sMgMatrixTableNamePreCC & ""
                    tDataTable = BLLDF.ExecuteDataTable(1, strSQL)
                    tDataTable.TableName = "MLGMatrixPreCC"
                    gxDataSet.Merge(tDataTable, True, MissingSchemaAction.Ignore)
                Catch ex As Exception
                Finally
                    tDataTable = Nothing
                End Try
                ' This binding sits outside any Try in this method, so an exception raised here
                ' goes to the caller.
                rptDoc.Subreports("preCC").SetDataSource(gxDataSet)
            End If
            Try
                tDataTable = New DataTable
                strSQL = "Select * From " & sMgMatrixTableName & ""
                tDataTable = BLLDF.ExecuteDataTable(1, strSQL)
                ' The dataset name "MLGMatrix1" is used for both database types, even though the
                ' type-1 table is called ##MLGMatrix.
                tDataTable.TableName = "MLGMatrix1"
                gxDataSet.Merge(tDataTable, True, MissingSchemaAction.Ignore)
            Catch ex As Exception
            Finally
                tDataTable = Nothing
            End Try

            Try
                tDataTable = New DataTable
                ' CCCOAccounts is nvarchar in the type-1 schema, so it sorts as text.
                strSQL = "Select * From " & sMgMatrixTableDetails & " order by CCCOAccounts"
                tDataTable = BLLDF.ExecuteDataTable(1, strSQL)
                tDataTable.TableName = "MLGMatrixDetails"
                gxDataSet.Merge(tDataTable, True, MissingSchemaAction.Ignore)
            Catch ex As Exception
            Finally
                tDataTable = Nothing
            End Try
            Try
                ' The main report and its "COStatement" subreport are given the same dataset,
                ' which holds every table merged above.
                rptDoc.SetDataSource(gxDataSet)
                ' The COStatement subreport gets the same dataset. A failure in either binding
                ' call is swallowed by the empty Catch, and the output step still runs.
                rptDoc.Subreports("COStatement").SetDataSource(gxDataSet)
            Catch ex As Exception
            End Try
            Try
                ' bPreview values other than 1 to 4 produce no output; the temporary tables are
                ' still removed in the Finally.
                If bPreview = 1 Then
                    frmPreview.crview.ReportSource = rptDoc
                    ' ShowDialog is modal, so the temporary tables are dropped only after the user
                    ' closes the preview. Dispose releases the form; the next use of frmPreview
                    ' gets a new default instance.
                    frmPreview.ShowDialog()
                    frmPreview.Dispose()
                ElseIf bPreview = 2 Then
                    ' Prints one copy, not collated; a start page and end page of 0 print all
                    ' pages.
                    rptDoc.PrintToPrinter(1, False, 0, 0)
                ElseIf bPreview = 3 Then
                    Dim oExportType As CrystalDecisions.Shared.ExportFormatType
                    ' nExport must be 0 to 5. Values 4 and 5 both write ".html", in HTML 3.2 and
                    ' HTML 4.0 respectively.
                    Select Case nExport
                        Case 0
                            oExportType = CrystalDecisions.Shared.ExportFormatType.PortableDocFormat
                            sExportFileName = sExFile & ".pdf"
                        Case 1
                            oExportType = CrystalDecisions.Shared.ExportFormatType.Excel
                            sExportFileName = sExFile & ".xls"
                        Case 2
                            oExportType = CrystalDecisions.Shared.ExportFormatType.WordForWindows
                            sExportFileName = sExFile & ".doc"
                        Case 3
                            oExportType = CrystalDecisions.Shared.ExportFormatType.RichText
                            sExportFileName = sExFile & ".rtf"
                        Case 4
                            oExportType = CrystalDecisions.Shared.ExportFormatType.HTML32
                            sExportFileName = sExFile & ".html"
                        Case 5
                            oExportType = CrystalDecisions.Shared.ExportFormatType.HTML40
                            sExportFileName = sExFile & ".html"
                    End Select
                    ' The export goes to the full path built above, with the extension matched to
                    ' the chosen format.
                    rptDoc.ExportToDisk(oExportType, sExportFileName)
                    ' The exported file is opened with the program associated with its extension;
                    ' if that fails, the Catch shows message 339.
                    Process.Start(sExportFileName)
                ElseIf bPreview = 4 Then
                    Dim PrintDialog1 As New PrintDialog
                    ' A new PrintDocument gives the dialog printer settings to show and return.
                    PrintDialog1.Document = New Printing.PrintDocument()
                    If PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

                        ' The printer chosen in the dialog is applied before printing, and copies,
                        ' collation and page range come from the same dialog. Cancelling the
                        ' dialog prints nothing.
                        rptDoc.PrintOptions.PrinterName = PrintDialog1.PrinterSettings.PrinterName
                        rptDoc.PrintToPrinter(PrintDialog1.PrinterSettings.Copies, PrintDialog1.PrinterSettings.Collate, PrintDialog1.PrinterSettings.FromPage, PrintDialog1.PrinterSettings.ToPage)
                    End If
                    ' The dialog is disposed whether or not the user confirmed it.
                    PrintDialog1.Dispose()
                End If
            Catch ex As Exception
                ' Any failure while showing, printing or exporting ends with message 339; the
                ' Finally still runs.
                MsgBox(g_Messages.ShowMessage(339), MsgBoxStyle.Information, globalvars.APP_NET_TITLE)
                Exit Sub
            Finally
                ' This Finally runs after every output path, including the Exit Sub in the Catch
                ' above. It deletes the temporary tables identified by the company number followed
                ' by "7".
                g_DataFunctionsDB.DeleteTempTables(globalvars.g_lCompanyNr.ToString & "7")
                ' Close releases the loaded report file before Dispose frees the object; both run
                ' after the temporary tables are deleted.
                rptDoc.Close()
                rptDoc.Dispose()
            End Try
        End If
    End Sub

End Module
