' Builds the cost-centre and cost-object statement matrix report and sends it to preview, printer
' or an export file. The routine first creates up to seven work tables. On SQL Server these are
' global ## temporary tables; on other databases CreateTemporaryTable makes them. It then fills
' them in two passes over chart-of-accounts rows, in an order set by the frmPrintBox9GL options.
' One pass writes per-code turnover amounts into numbered columns, the other writes cost-object or
' pre-cost-centre headings, and the second pass also spreads cost-sharing percentages into the UL
' table. It then sets the Crystal Reports formula fields, merges every work table into the GLXSD
' typed dataset and binds that to the report and its subreports. The temporary tables are deleted
' both after output and when filling fails.
Imports CrystalDecisions.CrystalReports.Engine
Imports quanoNex

Partial Module modGLReportFunctions

    ''' <summary>
    ''' bPreview selects the output: 1 preview, 2 print one copy, 3 export, 4 print through a
    ''' dialog; any other value outputs nothing but still cleans up. nExport and sExFile are read
    ''' only for export. nStart picks a twelve-code window of cost objects, where 0 and 1 both mean
    ''' the first window. nEnd is overwritten inside before it is used when nStart is 0 to 6.
    ''' bFlagTill true skips all filling, and nPageNumber only feeds the C_PageNumber formula.
    ''' </summary>
    Public Sub ShowCCCOStatementMatrix(ByVal bPreview As Short, Optional ByVal nExport As Short = 0, Optional ByVal sExFile As String = "", Optional ByVal nStart As Integer = 0, Optional ByVal nEnd As Integer = 0, Optional ByVal bFlagTill As Boolean = False, Optional ByVal nPageNumber As Integer = 1)
        Dim m_ARecord As Boolean
        ' Created up front but loaded with a layout file only after the work tables are filled;
        ' the fill-failure path disposes it without ever loading it.
        Dim rptDoc As New CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim dAmount As Double
        Dim m_dblPercent As Double
        Dim m_dblCalculation As Double
        Dim m_dblNewPer As Double
        Dim m_dblTOC As Double
        Dim m_dblAmountTotal As Double
        Dim m_DateStart As Date
        Dim m_DateEnd As Date
        Dim m_dblTOC1 As Double
        Dim m_CalcValue As Double
        Dim m_dblAmount1 As Double
        Dim m_dblAmount2 As Double
        Dim m_dblAmount3 As Double
        Dim crFormulaField As FormulaFieldDefinition
        Dim iIndex As Integer
        Dim j As Integer
        Dim m_CodeNr As Integer
        Dim lIndex As Integer
        Dim m_lCodeNrLink As Integer
        ' Counts the non-preCC cost objects placed so far on the pre-cost-centre path; it is
        ' capped at 18 and offset by 6, so it addresses PercentAmount6 to PercentAmount23.
        Dim m_lclassCO As Integer
        ' Counts the preCC codes placed so far on the pre-cost-centre path; it is capped at 5, so
        ' it addresses PercentAmount1 to PercentAmount5, the same count as the PreCC1 to PreCC5
        ' columns of the details table.
        Dim m_lPreCCPositionIndex As Integer
        Dim m_lCount As Integer
        Dim m_AccountNr As Integer
        ' Selects which of the three summed amounts, m_dblAmount1 to m_dblAmount3, a cost-sharing
        ' source draws on; it is set from ReturnIndexPreCC.
        Dim nPreCC As Integer
        ' First row of the current twelve-code window, set from nStart only inside the opt0
        ' cost-account branch; it is also the lower bound of the main row loop.
        Dim m_Count As Integer
        Dim m_IndexStart As Integer
        Dim m_CodeNrDetailsPercent As Integer
        Dim m_CodePreCC As Integer
        Dim m_Nr As Integer
        Dim lPreCCIndex As Integer
        Dim m_IndexPrinting As Integer
        Dim m_ColNr As Integer
        Dim m_IndexRow As Integer
        Dim ii As Integer
        Dim iCount As Integer
        Dim nType As Short
        Dim i As Short
        Dim m_lPositionIndex As Short
        Dim m_lIndex As Short
        Dim m_lCalcIndex As Short
        Dim m_lclass As Short
        Dim m_CodeCategory As String
        Dim m_CodeNrLinkCode As String
        Dim m_AC As String
        Dim m_Code As String
        Dim m_COCode As String
        Dim m_printdescr As String
        Dim m_sNumber As String
        Dim m_CodeNrLink As String
        Dim M_AmountDesc As String
        Dim strFormula As String
        Dim m_Amount As String
        Dim M_CheckFormula As String
        Dim m_LinkCode As String
        Dim exType As CrystalDecisions.Shared.ExportFormatType
        Dim dt As DataTable = New DataTable
        Dim m_Dataset As DataSet = New DataSet("My Dataset")
        Dim m_Str As String = String.Empty
        Dim sDateStart As String = String.Empty
        Dim sDateEnd As String = String.Empty
        Dim sDateFrom As String = String.Empty
        Dim sDateTo As String = String.Empty
        ' Holds the name of the per-code work table, created with a CCCode column and
        ' PercentAmount1 to PercentAmount30, as actually created.
        Dim m_CCCODE As String = String.Empty
        ' Holds the name of the cost-object work table (COCode, CODesc, AmountPerCO).
        Dim m_ACNR As String = String.Empty
        ' Holds the name of the details work table, which this routine never writes itself but
        ' hands to frmPrintBox9GL.GetTurnOver.
        Dim m_DACODENR As String = String.Empty
        ' Holds the name of the Calc work table, which is handed to
        ' frmPrintBox9GL.CreateCostSharingDetails.
        Dim m_DACode As String = String.Empty
        Dim sExportFile As String = String.Empty
        Dim dv As DataView = New DataView
        Dim dvTitle(5) As String
        Dim dv1 As DataView = New DataView
        Dim m_sTempRecord As String = String.Empty
        Dim dvDA As DataView = New DataView
        Dim CSDetails As DataView = New DataView
        ' Holds the name of the UL work table, which receives one row per sharing key with
        ' ULAmount1 to ULAmount30.
        Dim m_FINYR As String = String.Empty
        ' Holds the name of the TOC work table, into whose single row keyed '30' later cost
        ' accounts are summed.
        Dim m_BudgetNr As String = String.Empty
        Dim dvtmp As DataView = New DataView
        Dim CodeNr As String = String.Empty
        ' Holds the name of the PreCC heading table; it stays empty unless opt0 is unchecked.
        Dim m_classname As String = String.Empty
        Dim CODetails As DataView = New DataView
        Dim temp As DataView = New DataView
        Dim dbDetails As DataView = New DataView
        Dim m_ClassCODetails As DataView = New DataView
        Dim sString As String = String.Empty
        Dim cST As String = String.Empty
        Dim cSW As String = String.Empty
        Dim cSW1 As String = String.Empty
        Dim cSW2 As String = String.Empty
        ' Typed dataset that every work table and chart query is merged into. The main report and
        ' its subreports are then bound to this one object.
        Dim GLXSD As GLXSD = New GLXSD

        ' The option picks one of two report layouts. It also picks how the tables are filled:
        ' with opt0 checked, cost accounts come before cost objects and amounts go into windowed
        ' columns; otherwise cost centres come first, and preCC and ordinary codes are split into
        ' fixed column ranges.
        If frmPrintBox9GL.opt0.Checked = True Then
            nType = 50
        Else
            nType = 51
        End If

        ' With an empty file name nothing is filled, loaded or output, and the routine ends
        ' quietly.
        Dim m_sfilename As String = GetReportFilename(nType, "GLR")
        If m_sfilename <> "" Then
            ' The masked text is converted to Date implicitly, so text that is not a valid date
            ' throws here, before any Try block is entered.
            m_DateEnd = frmPrintBox9GL.msk1.Text
            m_DateStart = frmPrintBox9GL.msk0.Text
            'Get Values From Variables
            If globalVarsGL.g_nActYearCurrent And m_DateEnd < globalVarsGL.g_dActCalStart Then
                globalVarsGL.g_nActYearCurrent = False
            End If

            ' The accounting-year boundaries feed Doc_Acc_Start_Date and Doc_Acc_End_Date. The
            ' user's chosen range, formatted just below, feeds Doc_Start_Date, Doc_End_Date and
            ' C_Add_Title_1.
            If globalVarsGL.g_nActYearCurrent Then
                sDateStart = Format(globalVarsGL.g_dActCalStart, globalvars.g_sDateFormat)
                sDateEnd = Format(globalVarsGL.g_dActCalEnd, globalvars.g_sDateFormat)
            Else
                sDateStart = Format(globalVarsGL.g_dPrevCalStart, globalvars.g_sDateFormat)
                sDateEnd = Format(globalVarsGL.g_dPrevCalEnd, globalvars.g_sDateFormat)
            End If
            sDateFrom = Format(m_DateStart, globalvars.g_sDateFormat)
            sDateTo = Format(m_DateEnd, globalvars.g_sDateFormat)

            ' A failure while the work tables are filled is shown, and no report is output.
            Try

                ' Database type 1 uses dbo and ## syntax, so the work tables are SQL Server global
                ' temporary tables, visible to every connection. Each base name therefore gets an
                ' A appended until no such table exists: ##MLGMatrix, then ##MLGMatrixA, and so
                ' on.
                If g_nDatabaseType = 1 Then
                    m_CCCODE = "##MLGMatrix"
                    Do While BLLDF.TableExists(1, m_CCCODE)
                        m_CCCODE = m_CCCODE & "A"
                    Loop
                    m_Str = "DROP TABLE dbo.[" & m_CCCODE & "]"
                    BLLDF.ExecuteSQL(1, m_Str)
                    ' Builds all the repeated column lists in one loop. For m_ColNr 1, sString is
                    ' 'PercentAmount1 FLOAT', and each later pass appends ', PercentAmount2 FLOAT'
                    ' and so on up to 30. cST, cSW and cSW1 do the same for the UL, TOC and Calc
                    ' tables, and cSW2 repeats the PercentAmount list for the details table.
                    For m_ColNr = 1 To 30
                        If m_ColNr = 1 Then
                            sString = "PercentAmount" & m_ColNr & " FLOAT"
                            cST = "ULAmount" & m_ColNr & " FLOAT"
                            cSW = "TOCAmount" & m_ColNr & " FLOAT"
                            cSW1 = "CalcValue" & m_ColNr & " nvarchar(50)"
                            cSW2 = "PercentAmount" & m_ColNr & " FLOAT"
                        Else
                            sString = sString & ", PercentAmount" & m_ColNr & " FLOAT"
                            cST = cST & ", ULAmount" & m_ColNr & " FLOAT"
                            cSW = cSW & ", TOCAmount" & m_ColNr & " FLOAT"
                            cSW1 = cSW1 & ", CalcValue" & m_ColNr & " nvarchar(50)"
                            cSW2 = cSW2 & ", PercentAmount" & m_ColNr & " FLOAT"
                        End If
                    Next m_ColNr
                    ' Per-code table: one row per linked code, keyed by CCCode. The fill passes
                    ' insert the row first and then update one amount cell at a time.
                    m_Str = "CREATE TABLE dbo.[" & m_CCCODE & "] (CCCode nvarchar(10), " & sString & ");"
                    BLLDF.ExecuteSQL(1, m_Str)

                    m_ACNR = "##MLGMatrixCO"
                    Do While BLLDF.TableExists(1, m_ACNR)
                        m_ACNR = m_ACNR & "A"
                    Loop
                    m_Str = "DROP TABLE dbo.[" & m_ACNR & "]"
                    BLLDF.ExecuteSQL(1, m_Str)

                    ' Cost-object table: one row per cost object, with the description and the
                    ' amount the report lists for it.
                    m_Str = "CREATE TABLE dbo.[" & m_ACNR & "] (COCode nvarchar(10), CODesc nvarchar(50),AmountPerCO FLOAT);"
                    BLLDF.ExecuteSQL(1, m_Str)

                    m_FINYR = "##MLGMatrixUL"
                    Do While BLLDF.TableExists(1, m_FINYR)
                        m_FINYR = m_FINYR & "A"
                    Loop
                    m_Str = "DROP TABLE dbo.[" & m_FINYR & "]"
                    BLLDF.ExecuteSQL(1, m_Str)
                    ' UL table: one row per sharing key in CCShares, each with 30 ULAmount columns
                    ' into which cost-sharing shares are accumulated.
                    m_Str = "CREATE TABLE dbo.[" & m_FINYR & "] (CCShares nvarchar(10), " & cST & ");"
                    BLLDF.ExecuteSQL(1, m_Str)

                    m_BudgetNr = "##MLGMatrixTOC"
                    Do While BLLDF.TableExists(1, m_BudgetNr)
                        m_BudgetNr = m_BudgetNr & "A"
                    Loop
                    m_Str = "DROP TABLE dbo.[" & m_BudgetNr & "]"
                    BLLDF.ExecuteSQL(1, m_Str)
                    ' TOC table: the fill pass inserts a single row keyed '30' and then adds into
                    ' it column by column.
                    m_Str = "CREATE TABLE dbo.[" & m_BudgetNr & "] (TOCShares nvarchar(10), " & cSW & ");"
                    BLLDF.ExecuteSQL(1, m_Str)

                    ' The PreCC heading table is created only when opt0 is unchecked; every later
                    ' use of m_classname is guarded by the same test.
                    If frmPrintBox9GL.opt0.Checked = False Then
                        m_classname = "##MLGMatrixPreCC"
                        Do While BLLDF.TableExists(1, m_classname)
                            m_classname = m_classname & "A"
                        Loop
                        m_Str = "DROP TABLE dbo.[" & m_classname & "]"
                        BLLDF.ExecuteSQL(1, m_Str)

                        m_Str = "CREATE TABLE dbo.[" & m_classname & "] (preCode nvarchar(10), preDesc nvarchar(50));"
                        BLLDF.ExecuteSQL(1, m_Str)
                    End If
                    m_DACODENR = "##MLGMatrixDetails"
                    Do While BLLDF.TableExists(1, m_DACODENR)
                        m_DACODENR = m_DACODENR & "A"
                    Loop
                    m_Str = "DROP TABLE dbo.[" & m_DACODENR & "]"
                    BLLDF.ExecuteSQL(1, m_Str)

                    ' Details table: the 30 percentage columns plus five PreCC columns. The report
                    ' reads it ordered by CCCOAccounts.
                    m_Str = "CREATE TABLE dbo.[" & m_DACODENR & "] (CCCode nvarchar(10), CCCOAccounts nvarchar(10), CCCODescription nvarchar(30), " & cSW2 & ", PreCC1 FLOAT, PreCC2 FLOAT, PreCC3 FLOAT, PreCC4 FLOAT, PreCC5 FLOAT);"
                    BLLDF.ExecuteSQL(1, m_Str)

                    m_DACode = "##MLGMatrixCalc"
                    Do While BLLDF.TableExists(1, m_DACode)
                        m_DACode = m_DACode & "A"
                    Loop
                    m_Str = "DROP TABLE dbo.[" & m_DACode & "]"
                    BLLDF.ExecuteSQL(1, m_Str)

                    ' Calc table: keyed by CCShares and CCCode, with 30 nvarchar CalcValue columns
                    ' rather than numbers.
                    m_Str = "CREATE TABLE dbo.[" & m_DACode & "] (CCShares nvarchar(10), CCCode nvarchar(10), " & cSW1 & ");"
                    BLLDF.ExecuteSQL(1, m_Str)
                Else

                    ' Other databases get the same tables through CreateTemporaryTable. The 7
                    ' passed here is the same digit that DeleteTempTables later receives after the
                    ' company number. The report maps each table by the name set when it is
                    ' merged, not by the name created here.
                    m_CCCODE = CreateTemporaryTable("MLGMatrix1", 7, "")
                    m_ACNR = CreateTemporaryTable("MLGMatrixCO", 7, "")
                    m_FINYR = CreateTemporaryTable("MLGMatrixUL", 7, "")
                    m_BudgetNr = CreateTemporaryTable("MLGMatrixTOC", 7, "")
                    m_DACode = CreateTemporaryTable("MLGMatrixCalc", 7, "")
                    ' Same condition as the SQL Server branch: the PreCC table exists only when
                    ' opt0 is unchecked.
                    If frmPrintBox9GL.opt0.Checked = False Then m_classname = CreateTemporaryTable("MLGMatrixPreCC", 7, "")
                    m_DACODENR = CreateTemporaryTable("MLGMatrixDetails", 7, "")

                End If

                ' Two passes, j 0 and j 1. With opt0 checked, pass 0 handles cost accounts
                ' (category 5) and pass 1 cost objects (category 4). Otherwise pass 0 reads
                ' category 3 but processes those rows through the category-4 branch, and pass 1
                ' handles cost accounts.
                j = 0
                For j = 0 To 1
                    ' With bFlagTill true both passes do nothing, so the report is bound to empty
                    ' work tables.
                    If bFlagTill = True Then
                    Else
                        If (frmPrintBox9GL.opt0.Checked = True) Then
                            Select Case (j)
                                Case 0
                                    m_Nr = 5 'ACCOUNT TYPE = COSTS
                                    If g_nDatabaseType = 1 Then
                                        ' preCC is a boolean column. SQL Server stores false as 0,
                                        ' while the other database stores true as -1, so both
                                        ' variants keep only accounts not flagged preCC.
                                        m_Str = "SELECT * FROM dbo.[Chart of Accounts] Where (((Category) = " & m_Nr & ") AND ((Kind) = 1) And ((preCC) = 0)) ORDE" & _
                                                "R BY Code"
                                    Else
                                        m_Str = "SELECT * FROM [Chart of Accounts] Where (((Category) = " & m_Nr & ") AND ((Kind) = 1) And ((preCC) <> -1)" & _
                                                ") ORDER BY Code"
                                    End If
                                Case 1
                                    m_Nr = 4 'AC - ACNR
                                    If g_nDatabaseType = 1 Then
                                        m_Str = "SELECT Nr, Code, Description, ReportDesc, preCC FROM dbo.[Chart of Accounts] Where (((Category) = " & m_Nr & _
                                                ") AND ((Kind) = 4) ) ORDER BY Code"
                                    Else
                                        m_Str = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Acco" & _
                                                "unts].ReportDesc, [Chart of Accounts].preCC From [Chart of Accounts] Where ((([Chart of Accounts].Category" & _
                                                ") = " & Format(m_Nr) & ") And (([Chart of Accounts].Kind) = 4) ) ORDER BY [Chart of Accounts].Code;"
                                    End If

                            End Select
                        Else
                            Select Case (j)
                                Case 0
                                    m_Nr = 3 'COSTCENTRE ACNR
                                    If g_nDatabaseType = 1 Then
                                        m_Str = "SELECT Nr, Code, Description, ReportDesc, preCC FROM dbo.[Chart of Accounts] Where (((Category) = " & m_Nr & _
                                                ") AND ((Kind) = 4) ) ORDER BY Code"
                                    Else
                                        m_Str = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Acco" & _
                                                "unts].ReportDesc, [Chart of Accounts].preCC From [Chart of Accounts] Where ((([Chart of Accounts].Category" & _
                                                ") = " & Format(m_Nr) & ") And (([Chart of Accounts].Kind) = 4) ) ORDER BY [Chart of Accounts].Code;"
                                    End If
                                    ' m_Nr is switched to 4 after the category-3 query is built.
                                    ' The Select Case on m_Nr below therefore treats these
                                    ' cost-centre rows like cost-object rows and writes headings,
                                    ' not amounts.
                                    m_Nr = 4 'AC - ACNR
                                Case 1
                                    m_Nr = 5 'ACCOUNT TYPE = COSTS
                                    If g_nDatabaseType = 1 Then
                                        m_Str = "SELECT * FROM dbo.[Chart of Accounts] Where (((Category) = " & m_Nr & ") AND ((Kind) = 1) And ((preCC) = 0)) ORDE" & _
                                                "R BY Code"
                                    Else
                                        m_Str = "SELECT * FROM [Chart of Accounts] Where (((Category) = " & m_Nr & ") AND ((Kind) = 1) And ((preCC) <> -1)" & _
                                                ") ORDER BY Code"
                                    End If

                            End Select
                        End If
                        ' An empty result skips the row loop, but the cost-sharing block after it
                        ' still runs in pass 1.
                        dv = BLLDF.ExecuteDataTable(1, m_Str).DefaultView
                        If dv.Count > 0 Then

                            ' Window arithmetic for category 4: nStart n (2 to 6) sets
                            ' m_IndexStart to 12×(n−1) and m_lCount to 12n−1 or the last row,
                            ' whichever is lower. For example, 30 rows with nStart 3 give 24 and
                            ' 29. Category 5 always takes every row, and an nStart above 6 leaves
                            ' both values as they were.
                            Select Case m_Nr
                                Case 5
                                    m_IndexStart = 0
                                    m_lCount = dv.Count - 1
                                Case 4
                                    If nStart = 1 Or nStart = 0 Then
                                        m_IndexStart = 0
                                        If dv.Count > 11 Then m_lCount = 11 Else m_lCount = dv.Count - 1
                                    ElseIf nStart = 2 Then
                                        m_IndexStart = 12
                                        If dv.Count > 23 Then m_lCount = 23 Else m_lCount = dv.Count - 1
                                    ElseIf nStart = 3 Then
                                        m_IndexStart = 24
                                        If dv.Count > 35 Then m_lCount = 35 Else m_lCount = dv.Count - 1
                                    ElseIf nStart = 4 Then
                                        m_IndexStart = 36
                                        If dv.Count > 47 Then m_lCount = 47 Else m_lCount = dv.Count - 1
                                    ElseIf nStart = 5 Then
                                        m_IndexStart = 48
                                        If dv.Count > 59 Then m_lCount = 59 Else m_lCount = dv.Count - 1
                                    ElseIf nStart = 6 Then
                                        m_IndexStart = 60
                                        If dv.Count > 71 Then m_lCount = 71 Else m_lCount = dv.Count - 1
                                    End If

                            End Select
                            ' VB evaluates the loop bounds once. The lower bound is m_Count, which
                            ' stays 0 except where the opt0 cost-account branch sets it, so the
                            ' first pass visits every row from 0 to m_lCount.
                            For m_IndexRow = m_Count To m_lCount
                                ' Nr is the account's numeric key, used below to find the codes
                                ' linked to it through LinkKA. A non-numeric Nr throws, and the
                                ' catch at the end of the row skips it.
                                m_CodeNr = CInt(Trim(Format(dv.Item(m_IndexRow).Item("Nr").ToString, "{0}")))
                                ' Any exception within one row is swallowed. That row's remaining
                                ' writes are lost and the loop moves on without a message.
                                Try
                                    If frmPrintBox9GL.opt0.Checked = True Then
                                        Select Case m_Nr

                                            Case 5
                                                ' Called with the LinkKA column and this account's
                                                ' Nr; dv1 is then read as the codes linked to the
                                                ' account.
                                                m_ARecord = FindADORecord(0, 1, dv1, "Chart of Accounts", "LinkKA", m_CodeNr, "", False)
                                                If dv1.Count > 0 Then
                                                    ' The first two cost accounts (rows 0 and 1) get one
                                                    ' row per linked code in the per-code table; from
                                                    ' row 2 on, their amounts are summed into the single
                                                    ' TOC row instead. That row is keyed '30' and
                                                    ' inserted when row 2 has linked codes, with every
                                                    ' TOCAmount set to m_dblCalculation, which is still
                                                    ' zero at that point on this path.
                                                    If m_IndexRow = 2 Then
                                                        CodeNr = "30"
                                                        Dim CreateSQLFields As New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                                        CreateSQLFields.SetSQLFields("TOCShares", CodeNr, 1)
                                                        For iCol As Integer = 1 To 30
                                                            CreateSQLFields.SetSQLFields("TOCAmount" & iCol, m_dblCalculation, 0)
                                                        Next iCol
                                                        arrField = CreateSQLFields.GetSQLFields
                                                        BLLDF.AddData(1, arrField, m_BudgetNr)
                                                    End If
                                                    For i = 0 To dv1.Count - 1
                                                        m_AC = Trim(Format(dv1.Item(i).Item("Code").ToString, "{0}"))

                                                        ' Re-reads the full cost-object list (category 4)
                                                        ' for every linked code; the window below limits
                                                        ' which of those cost objects are used.
                                                        m_Nr = 4 'AC - ACNR
                                                        If g_nDatabaseType = 1 Then
                                                            m_Str = "SELECT Code FROM dbo.[Chart of Accounts] Where (((Category) = " & m_Nr & ") AND ((Kind) = 4) ) ORDER BY Code"
                                                        Else
                                                            m_Str = "SELECT [Chart of Accounts].Code From [Chart of Accounts] Where ((([Chart of Acc" & _
                                                                    "ounts].Category) = " & Format(m_Nr) & ") And (([Chart of Accounts].Kind) = 4) ) ORDER BY [Chart " & _
                                                                    "of Accounts].Code;"
                                                        End If
                                                        dvDA = BLLDF.ExecuteDataTable(1, m_Str).DefaultView
                                                        If dvDA.Count > 0 Then
                                                            ' Applies the same twelve-code window to the
                                                            ' cost-object list, setting m_Count and overwriting
                                                            ' nEnd. For example, 20 cost objects with nStart 2
                                                            ' give m_Count 12 and nEnd 19.
                                                            If nStart = 1 Or nStart = 0 Then
                                                                m_Count = 0
                                                                If dvDA.Count > 11 Then nEnd = 11 Else nEnd = dvDA.Count - 1
                                                            ElseIf nStart = 2 Then
                                                                m_Count = 12
                                                                If dvDA.Count > 23 Then nEnd = 23 Else nEnd = dvDA.Count - 1
                                                            ElseIf nStart = 3 Then
                                                                m_Count = 24
                                                                If dvDA.Count > 35 Then nEnd = 35 Else nEnd = dvDA.Count - 1
                                                            ElseIf nStart = 4 Then
                                                                m_Count = 36
                                                                If dvDA.Count > 47 Then nEnd = 47 Else nEnd = dvDA.Count - 1
                                                            ElseIf nStart = 5 Then
                                                                m_Count = 48
                                                                If dvDA.Count > 59 Then nEnd = 59 Else nEnd = dvDA.Count - 1
                                                            ElseIf nStart = 6 Then
                                                                m_Count = 60
                                                                If dvDA.Count > 71 Then nEnd = 71 Else nEnd = dvDA.Count - 1
                                                            End If

                                                        End If
                                                        If m_IndexRow < 2 Then
                                                            Dim CreateSQLFields As New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                                            ' Inserts one row per linked code. A code linked
                                                            ' twice gets two rows, and the updates below, which
                                                            ' filter on CCCode, then write to both.
                                                            CreateSQLFields.SetSQLFields("CCCode", m_AC, 1)
                                                            arrField = CreateSQLFields.GetSQLFields
                                                            BLLDF.AddData(1, arrField, m_CCCODE)

                                                            dAmount = 0
                                                            If dvDA.Count > 0 Then
                                                                For ii = m_Count To nEnd
                                                                    m_CodeNrLinkCode = Trim(Format(dvDA.Item(ii).Item("Code").ToString, "{0}"))
                                                                    If m_CodeNrLinkCode = "017" Then m_CodeNrLinkCode = "017"
                                                                    ' The form supplies the turnover of this linked code
                                                                    ' against one cost object; the details table name
                                                                    ' and nStart are passed along with it.
                                                                    dAmount = frmPrintBox9GL.GetTurnOver(m_AC, m_CodeNrLinkCode, m_DACODENR, False, nStart)
                                                                    ' Round-trips through the Standard format, which
                                                                    ' keeps two decimals: 1234.567 becomes '1,234.57'
                                                                    ' and then 1234.57. The result is negated before it
                                                                    ' is stored, so a turnover of 1234.57 is written as
                                                                    ' −1234.57.
                                                                    dAmount = Format(dAmount, "Standard")
                                                                    m_sTempRecord = dAmount * (-1)
                                                                    ' Turns the cost object's overall position into a
                                                                    ' column inside the window by subtracting 12 for
                                                                    ' each earlier window. With nStart 3, a code at
                                                                    ' position 26 gets lIndex 2 and lands in
                                                                    ' PercentAmount3.
                                                                    Select Case nStart
                                                                        Case 0, 1
                                                                            lIndex = ReturnIndex(m_CodeNrLinkCode)
                                                                        Case 2
                                                                            lIndex = ReturnIndex(m_CodeNrLinkCode) - 12
                                                                        Case 3
                                                                            lIndex = ReturnIndex(m_CodeNrLinkCode) - 24
                                                                        Case 4
                                                                            lIndex = ReturnIndex(m_CodeNrLinkCode) - 36
                                                                        Case 5
                                                                            lIndex = ReturnIndex(m_CodeNrLinkCode) - 48
                                                                        Case 6
                                                                            lIndex = ReturnIndex(m_CodeNrLinkCode) - 60
                                                                    End Select
                                                                    Dim CreateSQLFields1 As New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                                                    ' Updates a single column on the code's existing
                                                                    ' row. The CCCode filter doubles single quotes, so a
                                                                    ' code containing an apostrophe still matches.
                                                                    CreateSQLFields1.SetSQLFields("PercentAmount" & (lIndex + 1), m_sTempRecord, 0)
                                                                    arrField = CreateSQLFields1.GetSQLFields
                                                                    arrWhere = Nothing
                                                                    iIndex = 0
                                                                    ReDim Preserve arrWhere(iIndex)
                                                                    arrWhere(iIndex).Name = "CCCode"
                                                                    arrWhere(iIndex).Value = " = '" & Replace(m_AC, "'", "''") & "'"
                                                                    BLLDF.UpdateData(1, arrField, m_CCCODE, arrWhere)
                                                                Next ii
                                                            End If
                                                        Else
                                                            dAmount = 0
                                                            If dvDA.Count > 0 Then
                                                                For ii = m_Count To nEnd
                                                                    ' For codes linked to the third and later cost
                                                                    ' accounts, the negated, rounded turnover goes into
                                                                    ' the matching TOC column instead of a per-code row.
                                                                    m_dblCalculation = 0
                                                                    m_CodeNrLinkCode = Trim(Format(dvDA.Item(ii).Item("Code").ToString, "{0}"))
                                                                    dAmount = frmPrintBox9GL.GetTurnOver(m_AC, m_CodeNrLinkCode, m_DACODENR, False, nStart)
                                                                    dAmount = Format(dAmount, "Standard")
                                                                    m_dblCalculation = dAmount * (-1)
                                                                    lIndex = ReturnIndex(m_CodeNrLinkCode)
                                                                    Select Case nStart
                                                                        Case 0, 1
                                                                            lIndex = ReturnIndex(m_CodeNrLinkCode)
                                                                        Case 2
                                                                            lIndex = ReturnIndex(m_CodeNrLinkCode) - 12
                                                                        Case 3
                                                                            lIndex = ReturnIndex(m_CodeNrLinkCode) - 24
                                                                        Case 4
                                                                            lIndex = ReturnIndex(m_CodeNrLinkCode) - 36
                                                                        Case 5
                                                                            lIndex = ReturnIndex(m_CodeNrLinkCode) - 48
                                                                        Case 6
                                                                            lIndex = ReturnIndex(m_CodeNrLinkCode) - 60
                                                                    End Select

                                                                    Dim CreateSQLFields1 As New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                                                    ' Reads the current TOC value from the first row and
                                                                    ' adds the new amount: an existing −100 plus a new
                                                                    ' −50 stores −150. In this way all later cost
                                                                    ' accounts accumulate into one cell per cost object.
                                                                    m_Str = "SELECT * from [" & m_BudgetNr & "];"
                                                                    dvtmp = BLLDF.ExecuteDataTable(1, m_Str).DefaultView
                                                                    If dvtmp.Count > 0 Then
                                                                        m_dblTOC = g_DataFunctions.GetValue(dvtmp.Item(0).Item("TOCAmount" & (lIndex + 1)).ToString, False)
                                                                        m_dblCalculation = m_dblTOC + (m_dblCalculation)
                                                                    End If
                                                                    CreateSQLFields1.SetSQLFields("TOCAmount" & (lIndex + 1), m_dblCalculation, 0)
                                                                    arrField = CreateSQLFields1.GetSQLFields
                                                                    arrWhere = Nothing
                                                                    iIndex = 0
                                                                    ReDim Preserve arrWhere(iIndex)
                                                                    arrWhere(iIndex).Name = "TOCShares"
                                                                    ' CodeNr holds '30' once row 2 has been reached;
                                                                    ' this is the key the TOC row was inserted with.
                                                                    arrWhere(iIndex).Value = " = '" & CodeNr & "'"
                                                                    BLLDF.UpdateData(1, arrField, m_BudgetNr, arrWhere)
                                                                Next ii
                                                            End If
                                                        End If
                                                    Next i
                                                End If
                                                ' m_Nr was changed to 4 for the cost-object query
                                                ' inside this branch. Restoring it to 5 keeps the
                                                ' next row in this same case.
                                                m_Nr = 5
                                            Case 4
                                                ' Cost objects flagged preCC are skipped on this
                                                ' path; each of the others gets one CO row.
                                                If dv.Item(m_IndexRow).Item("preCC") Then
                                                Else
                                                    m_printdescr = Format(dv.Item(m_IndexRow).Item("ReportDesc").ToString, "{0}")
                                                    If m_printdescr = "" Then m_printdescr = Format(dv.Item(m_IndexRow).Item("Description").ToString, "{0}")

                                                    m_Code = Format(dv.Item(m_IndexRow).Item("Code").ToString, "{0}")
                                                    m_sNumber = Format(dv.Item(m_IndexRow).Item("Nr").ToString, "{0}")
                                                    m_CodeNrDetailsPercent = CInt(Format(dv.Item(m_IndexRow).Item("Nr").ToString, "{0}"))
                                                    ' The code written comes from ReturnCode applied to
                                                    ' the account number. Its amount comes from the
                                                    ' module's one-argument GetTurnOver, not from the
                                                    ' form's method.
                                                    m_COCode = ReturnCode(CShort(m_CodeNrDetailsPercent), 0)
                                                    m_CalcValue = GetTurnOver(m_COCode)
                                                    Dim CreateSQLFields1 As New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                                    CreateSQLFields1.SetSQLFields("COCode", m_COCode, 1)
                                                    CreateSQLFields1.SetSQLFields("CODesc", m_printdescr, 1)
                                                    CreateSQLFields1.SetSQLFields("AmountPerCO", m_CalcValue, 0)
                                                    arrField = CreateSQLFields1.GetSQLFields
                                                    BLLDF.AddData(1, arrField, m_ACNR)

                                                    arrField = Nothing
                                                End If
                                        End Select
                                    Else
                                        Select Case m_Nr

                                            Case 5
                                                ' Pre-cost-centre path: both column counters restart
                                                ' for every cost account and again for every linked
                                                ' code, so each per-code row fills its columns from
                                                ' the left.
                                                m_lPreCCPositionIndex = 0
                                                m_lclassCO = 0
                                                m_ARecord = FindADORecord(0, 1, dv1, "Chart of Accounts", "LinkKA", m_CodeNr, "", False)
                                                If dv1.Count > 0 Then
                                                    For i = 0 To dv1.Count - 1
                                                        m_lPreCCPositionIndex = 0
                                                        m_lclassCO = 0
                                                        ' Only the first two cost accounts are expanded; on
                                                        ' this path later accounts write nothing.
                                                        If m_IndexRow < 2 Then
                                                            m_AC = Trim(Format(dv1.Item(i).Item("Code").ToString, "{0}"))
                                                            Dim CreateSQLFields As New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                                            CreateSQLFields.SetSQLFields("CCCode", m_AC, 1)
                                                            arrField = CreateSQLFields.GetSQLFields
                                                            BLLDF.AddData(1, arrField, m_CCCODE)

                                                            ' Walks every cost-centre code (category 3) without
                                                            ' a window. Codes flagged preCC fill PercentAmount1
                                                            ' to 5 with the form's turnover, requested with the
                                                            ' preCC flag true. The others fill PercentAmount6
                                                            ' onward; for example, the third non-preCC code has
                                                            ' m_lclassCO 2 and goes to PercentAmount8.
                                                            m_Nr = 3 'COSTCENTRE ACNR
                                                            If g_nDatabaseType = 1 Then
                                                                m_Str = "SELECT Nr, Code, Description, ReportDesc, preCC FROM dbo.[Chart of Accounts]" & _
                                                                        " Where (((Category) = " & m_Nr & ") AND ((Kind) = 4) ) ORDER BY Code"
                                                            Else
                                                                m_Str = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts]" & _
                                                                        ".Description, [Chart of Accounts].ReportDesc, [Chart of Accounts].preCC From [Cha" & _
                                                                        "rt of Accounts] Where ((([Chart of Accounts].Category) = " & Format(m_Nr) & ") And (([Chart of Accounts].Kind)" & _
                                                                        " = 4) ) ORDER BY [Chart of Accounts].Code;"
                                                            End If
                                                            dvDA = BLLDF.ExecuteDataTable(1, m_Str).DefaultView

                                                            dAmount = 0
                                                            If dvDA.Count > 0 Then
                                                                For ii = 0 To dvDA.Count - 1
                                                                    m_CodeNrLinkCode = Trim(Format(dvDA.Item(ii).Item("Code").ToString, "{0}"))
                                                                    If dvDA.Item(ii).Item("preCC") Then
                                                                        ' Beyond five preCC codes or eighteen others,
                                                                        ' further codes are ignored. Pass 0 uses the same
                                                                        ' limits and the same Code ordering when it writes
                                                                        ' headings, so headings and amount columns line up.
                                                                        If m_lPreCCPositionIndex < 5 Then 'for the preCC ACCOUNTS
                                                                            dAmount = frmPrintBox9GL.GetTurnOver(m_AC, m_CodeNrLinkCode, m_DACODENR, True, nStart)
                                                                            dAmount = Format(dAmount, "Standard")
                                                                            m_sTempRecord = dAmount * (-1)
                                                                            lIndex = ReturnIndex(m_CodeNrLinkCode)
                                                                            Dim CreateSQLFields1 As New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                                                            CreateSQLFields1.SetSQLFields("PercentAmount" & (m_lPreCCPositionIndex + 1), m_sTempRecord, 0)
                                                                            arrField = CreateSQLFields1.GetSQLFields
                                                                            arrWhere = Nothing
                                                                            iIndex = 0
                                                                            ReDim Preserve arrWhere(iIndex)
                                                                            arrWhere(iIndex).Name = "CCCode"
                                                                            arrWhere(iIndex).Value = " = '" & Replace(m_AC, "'", "''") & "'"
                                                                            BLLDF.UpdateData(1, arrField, m_CCCODE, arrWhere)
                                                                            m_lPreCCPositionIndex = m_lPreCCPositionIndex + 1
                                                                        End If
                                                                    Else
                                                                        If m_lclassCO < 18 Then
                                                                            dAmount = frmPrintBox9GL.GetTurnOver(m_AC, m_CodeNrLinkCode, m_DACODENR, False, nStart)

                                                                            dAmount = Format(dAmount, "Standard")
                                                                            m_sTempRecord = dAmount * (-1)
                                                                            Dim CreateSQLFields1 As New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                                                            CreateSQLFields1.SetSQLFields("PercentAmount" & (m_lclassCO + 6), m_sTempRecord, 0)
                                                                            arrField = CreateSQLFields1.GetSQLFields
                                                                            arrWhere = Nothing
                                                                            iIndex = 0
                                                                            ReDim Preserve arrWhere(iIndex)
                                                                            arrWhere(iIndex).Name = "CCCode"
                                                                            arrWhere(iIndex).Value = " = '" & Replace(m_AC, "'", "''") & "'"
                                                                            BLLDF.UpdateData(1, arrField, m_CCCODE, arrWhere)
                                                                            m_lclassCO = m_lclassCO + 1
                                                                        End If
                                                                    End If
                                                                Next ii
                                                            End If
                                                        Else
                                                        End If
                                                    Next i
                                                End If
                                                m_Nr = 5
                                            ' Writes the heading rows for pass 0 of this path:
                                            ' preCC codes go to the PreCC table, others to the CO
                                            ' table with a zero amount, within the same five and
                                            ' eighteen limits. The counters start at zero here
                                            ' because this branch runs before any cost-account row
                                            ' resets them.
                                            Case 4
                                                m_printdescr = Format(dv.Item(m_IndexRow).Item("ReportDesc").ToString, "{0}")
                                                If m_printdescr = "" Then m_printdescr = Format(dv.Item(m_IndexRow).Item("Description").ToString, "{0}")
                                                m_Code = Format(dv.Item(m_IndexRow).Item("Code").ToString, "{0}")
                                                Dim CreateSQLFields As New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                                If dv.Item(m_IndexRow).Item("preCC") Then
                                                    If m_lPreCCPositionIndex < 5 Then 'for the preCC ACCOUNTS
                                                        CreateSQLFields.SetSQLFields("preCode", m_Code, 1)
                                                        CreateSQLFields.SetSQLFields("preDesc", m_printdescr, 1)
                                                        arrField = CreateSQLFields.GetSQLFields
                                                        BLLDF.AddData(1, arrField, m_classname)
                                                        arrField = Nothing
                                                        m_lPreCCPositionIndex = m_lPreCCPositionIndex + 1
                                                    End If
                                                Else
                                                    m_CalcValue = 0
                                                    If m_lclassCO < 18 Then
                                                        CreateSQLFields.SetSQLFields("COCode", m_Code, 1)
                                                        CreateSQLFields.SetSQLFields("CODesc", m_printdescr, 1)
                                                        CreateSQLFields.SetSQLFields("AmountPerCO", m_CalcValue, 0)
                                                        arrField = CreateSQLFields.GetSQLFields
                                                        BLLDF.AddData(1, arrField, m_ACNR)
                                                        arrField = Nothing
                                                        m_lclassCO = m_lclassCO + 1
                                                    End If
                                                End If
                                        End Select
                                    End If
                                Catch ex As Exception
                                End Try
                            Next m_IndexRow
                        End If

                        ' Cost-sharing block, which does work only in pass 1. An exception
                        ' anywhere in it is swallowed, and the remaining shares are skipped.
                        Try
                            Select Case j
                                Case 1
                                    If frmPrintBox9GL.opt0.Checked = True Then
                                        ' opt0 path: a single UL row keyed '30' collects every
                                        ' share, with all ULAmount columns starting at zero.
                                        m_Code = "30"
                                        m_dblCalculation = 0
                                        arrField = Nothing
                                        Dim CreateSQLFields As New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                        CreateSQLFields.SetSQLFields("CCShares", m_Code, 1)
                                        For iCol As Integer = 1 To 30
                                            CreateSQLFields.SetSQLFields("ULAmount" & iCol, m_dblCalculation, 0)
                                        Next iCol
                                        arrField = CreateSQLFields.GetSQLFields
                                        BLLDF.AddData(1, arrField, m_FINYR)

                                        ' Each distinct CodeNrLink is a source whose amount is
                                        ' shared out. Its CostSharing rows, fetched next ordered
                                        ' by CodeNr, are the receivers.
                                        If g_nDatabaseType = 1 Then
                                            m_Str = "SELECT DISTINCT [CostSharing].CodeNrLink FROM [CostSharing] order by [CostSharing].CodeNrLink"
                                        Else
                                            m_Str = "SELECT DISTINCT [CostSharing].CodeNrLink FROM [CostSharing] Order by CodeNrLink;"
                                        End If
                                        CSDetails = BLLDF.ExecuteDataTable(1, m_Str).DefaultView
                                        If CSDetails.Count <> 0 Then
                                            m_lIndex = 0
                                            For m_lIndex = 0 To CSDetails.Count - 1
                                                m_CalcValue = 0

                                                m_CodeNrLink = Format(CSDetails.Item(m_lIndex).Item("CodeNrLink").ToString, "{0}")
                                                m_CodePreCC = CInt(Format(CSDetails.Item(m_lIndex).Item("CodeNrLink").ToString, "{0}"))
                                                ' The link value is put into the SQL as the number
                                                ' produced by CInt above; a non-numeric link throws
                                                ' before the query is built.
                                                m_Str = "SELECT * FROM CostSharing WHERE ((CodeNrLink) = " & m_CodePreCC & ") ORDER BY CodeNr;"
                                                dv1 = BLLDF.ExecuteDataTable(1, m_Str).DefaultView

                                                If dv1.Count <> 0 Then
                                                    'Get And Calculate the Department AC accounts Amounts
                                                    m_CodePreCC = CInt(Format(dv1.Item(0).Item("CodeNrLink").ToString, "{0}"))
                                                    ' m_LinkCode is the source's code from ReturnCode
                                                    ' field 0, and it identifies the source in every
                                                    ' CreateCostSharingDetails call for it.
                                                    m_LinkCode = ReturnCode(CShort(m_CodePreCC), 0)
                                                    m_ARecord = False
                                                    ' ReturnCode field 4 is read as a boolean of the
                                                    ' source. When it is false, CreateCostSharingDetails
                                                    ' is called once with 0 as its third argument and
                                                    ' zero index and amount.
                                                    m_ARecord = CBool(ReturnCode(CShort(m_CodePreCC), 4))
                                                    If m_ARecord = False Then frmPrintBox9GL.CreateCostSharingDetails(m_Code, m_LinkCode, 0, m_DACode, 0, 0)

                                                    m_lPositionIndex = 0
                                                    m_COCode = ReturnCode(CShort(m_CodePreCC), 0)
                                                    ' The amount to share is the source's turnover, with
                                                    ' GetIncludePreCC added on top when chk3 is checked.
                                                    m_CalcValue = GetTurnOver(m_COCode)
                                                    If frmPrintBox9GL.chk3.Checked = True Then m_CalcValue = m_CalcValue + frmPrintBox9GL.GetIncludePreCC(m_COCode)

                                                    i = 0
                                                    For i = 0 To dv1.Count - 1
                                                        m_dblCalculation = 0
                                                        m_CodeNrDetailsPercent = CInt(Format(dv1.Item(i).Item("CodeNr").ToString, "{0}"))
                                                        m_CodeCategory = ReturnCode(CShort(m_CodeNrDetailsPercent), 2)
                                                        ' On this path only receivers of category '4' take a
                                                        ' share.
                                                        If m_CodeCategory = "4" Then
                                                            m_COCode = ReturnCode(CShort(m_CodeNrDetailsPercent), 0)
                                                            m_lCodeNrLink = CInt(m_CodeNrLink)
                                                            ' Share = amount × percent / 100, rounded to two
                                                            ' decimals; 1000 at 25 percent gives 250.
                                                            m_dblPercent = CDbl(ReturnCSPercent(m_CodeNrDetailsPercent, m_lCodeNrLink, 0))
                                                            m_dblNewPer = g_DataFunctions.GetValue(m_dblPercent / 100, False)
                                                            m_dblTOC1 = (m_CalcValue * m_dblNewPer)
                                                            m_dblTOC1 = Format(m_dblTOC1, "Standard")
                                                            m_dblCalculation = m_dblTOC1
                                                            Select Case nStart
                                                                Case 0, 1
                                                                    ' Same window offset as for the per-code table: with
                                                                    ' nStart 2, a receiver at position 15 gets lIndex 3
                                                                    ' and column ULAmount4.
                                                                    lIndex = ReturnIndex(m_COCode)
                                                                Case 2
                                                                    lIndex = ReturnIndex(m_COCode) - 12
                                                                Case 3
                                                                    lIndex = ReturnIndex(m_COCode) - 24
                                                                Case 4
                                                                    lIndex = ReturnIndex(m_COCode) - 36
                                                                Case 5
                                                                    lIndex = ReturnIndex(m_COCode) - 48
                                                                Case 6
                                                                    lIndex = ReturnIndex(m_COCode) - 60
                                                            End Select
                                                            ' The share is handed to CreateCostSharingDetails
                                                            ' with the same column index used for the UL update
                                                            ' below.
                                                            frmPrintBox9GL.CreateCostSharingDetails(m_Code, m_LinkCode, 1, m_DACode, lIndex, m_dblCalculation)
                                                            Dim CreateSQLFields1 As New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                                                            ' The UL update subtracts the share from the current
                                                            ' cell: it computes share − existing and then
                                                            ' negates it. Existing 0 and share 250 give −250,
                                                            ' and a further share of 100 gives −350. If the
                                                            ' table returned no rows, the share would be stored
                                                            ' positive.
                                                            m_Str = "SELECT * from [" & m_FINYR & "];"
                                                            dvtmp = BLLDF.ExecuteDataTable(1, m_Str).DefaultView
                                                            If dvtmp.Count > 0 Then
                                                                m_dblTOC = g_DataFunctions.GetValue(dvtmp.Item(0).Item("ULAmount" & (lIndex + 1)).ToString, False)
                                                                m_dblCalculation = m_dblCalculation + (m_dblTOC * (-1))
                                                                m_dblCalculation = m_dblCalculation * (-1)
                                                            End If
                                                            CreateSQLFields1.SetSQLFields("ULAmount" & (lIndex + 1), m_dblCalculation, 0)
                                                            arrField = CreateSQLFields1.GetSQLFields
                                                            arrWhere = Nothing
                                                            iIndex = 0
                                                            ReDim Preserve arrWhere(iIndex)
                                                            arrWhere(iIndex).Name = "CCShares"
                                                            arrWhere(iIndex).Value = " = '" & m_Code & "'"
                                                            BLLDF.UpdateData(1, arrField, m_FINYR, arrWhere)
                                                        End If
                                                    Next i
                                                End If
                                            Next m_lIndex
                                        End If
                                    Else

                                        ' Pre-cost-centre path: re-reads the cost accounts and
                                        ' builds one UL row, keyed by account code, for each of
                                        ' the first two.
                                        lPreCCIndex = 5
                                        If g_nDatabaseType = 1 Then
                                            m_Str = "SELECT * FROM dbo.[Chart of Accounts] Where (((Category) = " & lPreCCIndex & ") AND ((Kind) = 1) And ((preCC) = 0)) ORDE" & _
                                                    "R BY Code"
                                        Else
                                            m_Str = "SELECT * FROM [Chart of Accounts] Where Category = " & lPreCCIndex & _
                                                    " AND Kind = 1 And preCC <> -1 ORDER BY Code"
                                        End If
                                        CODetails = BLLDF.ExecuteDataTable(1, m_Str).DefaultView
                                        If CODetails.Count > 0 Then
                                            For iCount = 0 To CODetails.Count - 1

                                                If iCount < 2 Then
                                                    m_Code = Trim(Format(CODetails.Item(iCount).Item("Code").ToString, "{0}"))

                                                    Try
                                                        Dim m_RowCode As String = String.Empty
                                                        ' m_Nr still holds 5 from pass 1's rows, so this
                                                        ' block runs. It sums PercentAmount1 to 3 over every
                                                        ' per-code row of every code linked to the account;
                                                        ' these are the first three preCC columns filled
                                                        ' earlier.
                                                        If (m_Nr = 5) Then
                                                            m_AccountNr = CInt(Trim(Format(CODetails.Item(iCount).Item("Nr").ToString, "{0}")))
                                                            m_ARecord = FindADORecord(0, 1, dbDetails, "Chart of Accounts", "LinkKA", m_AccountNr, "", False)
                                                            'Gets All the COSTCENTRES for the current Account
                                                            If dbDetails.Count > 0 Then
                                                                ' The three sums restart only when the account has
                                                                ' linked codes; with none, they keep the previous
                                                                ' account's totals.
                                                                m_CalcValue = 0
                                                                m_dblAmount1 = 0
                                                                m_dblAmount2 = 0
                                                                m_dblAmount3 = 0
                                                                m_IndexPrinting = 0
                                                                For m_IndexPrinting = 0 To dbDetails.Count - 1
                                                                    m_RowCode = Trim(Format(dbDetails.Item(m_IndexPrinting).Item("Code").ToString, "{0}"))
                                                                    ' The linked code is quote-escaped in the filter;
                                                                    ' each matching row adds its first three columns to
                                                                    ' the running sums.
                                                                    m_Str = "SELECT * from [" & m_CCCODE & "] where [" & m_CCCODE & "].CCCode = '" & Replace(m_RowCode, "'", "''") & "';"
                                                                    temp = BLLDF.ExecuteDataTable(1, m_Str).DefaultView
                                                                    If temp.Count <> 0 Then
                                                                        m_lPositionIndex = 0
                                                                        For m_lPositionIndex = 0 To temp.Count - 1
                                                                            m_dblAmount1 = m_dblAmount1 + (g_DataFunctions.GetValue(temp.Item(m_lPositionIndex).Item("PercentAmount1").ToString, False))
                                                                            m_dblAmount2 = m_dblAmount2 + (g_DataFunctions.GetValue(temp.Item(m_lPositionIndex).Item("PercentAmount2").ToString, False))
                                                                            m_dblAmount3 = m_dblAmount3 + (g_DataFunctions.GetValue(temp.Item(m_lPositionIndex).Item("PercentAmount3").ToString, False))
                                                                        Next m_lPositionIndex

                                                                    End If
                                                                Next m_IndexPrinting
                                                            End If
                                                        End If

                                                    Catch ex As Exception
                                                    End Try

                                                    m_dblCalculation = 0
                                                    nPreCC = 0
                                                    arrField = Nothing
                                                    ' Inserts this account's UL row with all 30 columns
                                                    ' at zero before any share is added to it.
                                                    Dim CreateSQLFields As New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                                    CreateSQLFields.SetSQLFields("CCShares", m_Code, 1)
                                                    For iCol As Integer = 1 To 30
                                                        CreateSQLFields.SetSQLFields("ULAmount" & iCol, m_dblCalculation, 0)
                                                    Next iCol
                                                    arrField = CreateSQLFields.GetSQLFields
                                                    BLLDF.AddData(1, arrField, m_FINYR)

                                                    If g_nDatabaseType = 1 Then
                                                        m_Str = "SELECT DISTINCT [CostSharing].CodeNrLink FROM [CostSharing] order by [CostSharing].CodeNrLink"
                                                    Else
                                                        m_Str = "SELECT DISTINCT [CostSharing].CodeNrLink FROM [CostSharing] Order by CodeNrLink;"
                                                    End If
                                                    CSDetails = BLLDF.ExecuteDataTable(1, m_Str).DefaultView
                                                    If CSDetails.Count <> 0 Then
                                                        m_lclass = 0
                                                        m_lIndex = 0
                                                        For m_lIndex = 0 To CSDetails.Count - 1
                                                            m_CalcValue = 0

                                                            m_CodeNrLink = Format(CSDetails.Item(m_lIndex).Item("CodeNrLink").ToString, "{0}")
                                                            m_CodePreCC = CInt(Format(CSDetails.Item(m_lIndex).Item("CodeNrLink").ToString, "{0}"))
                                                            'Check number Index For PreCC codes
                                                            m_ARecord = CBool(ReturnCode(CShort(m_CodePreCC), 4))
                                                            ' On this path only sources whose ReturnCode field 4
                                                            ' is true are shared. ReturnIndexPreCC, applied to
                                                            ' the source's code, picks which of the three sums
                                                            ' the source draws on.
                                                            If m_ARecord = True Then
                                                                nPreCC = ReturnIndexPreCC(ReturnCode(CShort(m_CodePreCC), 0))
                                                                m_Str = "SELECT * FROM CostSharing WHERE ((CodeNrLink) = " & m_CodePreCC & ") ORDER BY CodeNr;"
                                                                dv1 = BLLDF.ExecuteDataTable(1, m_Str).DefaultView
                                                                If dv1.Count <> 0 Then
                                                                    'Get And Calculate the Department AC accounts Amounts
                                                                    m_CodePreCC = CInt(Format(dv1.Item(0).Item("CodeNrLink").ToString, "{0}"))
                                                                    m_LinkCode = ReturnCode(CShort(m_CodePreCC), 0)
                                                                    m_lPositionIndex = 0
                                                                    ' The call with 0 as third argument is made once per
                                                                    ' shared source, before its receivers are processed.
                                                                    frmPrintBox9GL.CreateCostSharingDetails(m_Code, m_LinkCode, 0, m_DACode, 0, 0)
                                                                    i = 0
                                                                    For i = 0 To dv1.Count - 1
                                                                        m_dblCalculation = 0
                                                                        m_CodeNrDetailsPercent = CInt(Format(dv1.Item(i).Item("CodeNr").ToString, "{0}"))
                                                                        m_CodeCategory = ReturnCode(CShort(m_CodeNrDetailsPercent), 2)
                                                                        ' Only receivers of category '3' take a share here.
                                                                        ' The share is the selected sum × percent / 100,
                                                                        ' rounded to two decimals, so a sum of 2000 at 10
                                                                        ' percent gives 200. Only nPreCC 0, 1 or 2 assigns
                                                                        ' m_dblTOC1.
                                                                        If m_CodeCategory = "3" Then
                                                                            m_COCode = ReturnCode(CShort(m_CodeNrDetailsPercent), 0)
                                                                            m_lCodeNrLink = CInt(m_CodeNrLink)
                                                                            m_dblPercent = CDbl(ReturnCSPercent(m_CodeNrDetailsPercent, m_lCodeNrLink, 0))
                                                                            m_dblNewPer = g_DataFunctions.GetValue(m_dblPercent / 100, False)
                                                                            Select Case nPreCC
                                                                                Case 0
                                                                                    m_dblTOC1 = m_dblAmount1 * m_dblNewPer
                                                                                Case 1
                                                                                    m_dblTOC1 = m_dblAmount2 * m_dblNewPer
                                                                                Case 2
                                                                                    m_dblTOC1 = m_dblAmount3 * m_dblNewPer
                                                                            End Select

                                                                            m_dblTOC1 = Format(m_dblTOC1, "Standard")
                                                                            m_dblCalculation = m_dblTOC1

                                                                            ' The receiver's column comes from ReturnIndexCC
                                                                            ' with no window offset; only lIndex 0 to 9
                                                                            ' (ULAmount1 to ULAmount10) are handled below.
                                                                            lIndex = ReturnIndexCC(m_COCode)
                                                                            frmPrintBox9GL.CreateCostSharingDetails(m_Code, m_LinkCode, 1, m_DACode, lIndex, m_dblCalculation)

                                                                            Dim CreateSQLFields1 As New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                                                            ' Each case reads its column from every UL row but
                                                                            ' keeps only the last row returned, since each pass
                                                                            ' overwrites m_dblTOC and the query has no ORDER BY.
                                                                            ' Unlike the opt0 path the share is added, not
                                                                            ' subtracted: an existing 200 plus a share of 50
                                                                            ' stores 250.
                                                                            m_Str = "SELECT * from [" & m_FINYR & "];"
                                                                            dvtmp = BLLDF.ExecuteDataTable(1, m_Str).DefaultView
                                                                            m_dblTOC = 0
                                                                            m_lCalcIndex = 0
                                                                            m_dblAmountTotal = 0
                                                                            Select Case lIndex
                                                                                Case 0
                                                                                    If dvtmp.Count > 0 Then
                                                                                        For m_lCalcIndex = 0 To dvtmp.Count - 1
                                                                                            m_dblTOC = g_DataFunctions.GetValue(dvtmp.Item(m_lCalcIndex).Item("ULAmount1").ToString, False)
                                                                                        Next m_lCalcIndex
                                                                                        m_dblCalculation = m_dblTOC + m_dblCalculation
                                                                                    End If
                                                                                    CreateSQLFields1.SetSQLFields("ULAmount1", m_dblCalculation, 0)
                                                                                Case 1
                                                                                    If dvtmp.Count > 0 Then
                                                                                        For m_lCalcIndex = 0 To dvtmp.Count - 1
                                                                                            m_dblTOC = g_DataFunctions.GetValue(dvtmp.Item(m_lCalcIndex).Item("ULAmount2").ToString, False)
                                                                                        Next m_lCalcIndex
                                                                                        m_dblCalculation = m_dblTOC + m_dblCalculation
                                                                                    End If
                                                                                    CreateSQLFields1.SetSQLFields("ULAmount2", m_dblCalculation, 0)
                                                                                Case 2
                                                                                    If dvtmp.Count > 0 Then
                                                                                        For m_lCalcIndex = 0 To dvtmp.Count - 1
                                                                                            m_dblTOC = g_DataFunctions.GetValue(dvtmp.Item(m_lCalcIndex).Item("ULAmount3").ToString, False)
                                                                                        Next m_lCalcIndex
                                                                                        m_dblCalculation = m_dblTOC + m_dblCalculation
                                                                                    End If
                                                                                    CreateSQLFields1.SetSQLFields("ULAmount3", m_dblCalculation, 0)
                                                                                Case 3
                                                                                    If dvtmp.Count > 0 Then
                                                                                        For m_lCalcIndex = 0 To dvtmp.Count - 1
                                                                                            m_dblTOC = g_DataFunctions.GetValue(dvtmp.Item(m_lCalcIndex).Item("ULAmount4").ToString, False)
                                                                                        Next m_lCalcIndex
                                                                                        m_dblCalculation = m_dblTOC + m_dblCalculation
                                                                                    End If
                                                                                    CreateSQLFields1.SetSQLFields("ULAmount4", m_dblCalculation, 0)
                                                                                Case 4
                                                                                    If dvtmp.Count > 0 Then
                                                                                        For m_lCalcIndex = 0 To dvtmp.Count - 1
                                                                                            m_dblTOC = g_DataFunctions.GetValue(dvtmp.Item(m_lCalcIndex).Item("ULAmount5").ToString, False)
                                                                                        Next m_lCalcIndex
                                                                                        m_dblCalculation = m_dblTOC + m_dblCalculation
                                                                                    End If
                                                                                    CreateSQLFields1.SetSQLFields("ULAmount5", m_dblCalculation, 0)
                                                                                Case 5
                                                                                    If dvtmp.Count > 0 Then
                                                                                        For m_lCalcIndex = 0 To dvtmp.Count - 1
                                                                                            m_dblTOC = g_DataFunctions.GetValue(dvtmp.Item(m_lCalcIndex).Item("ULAmount6").ToString, False)
                                                                                        Next m_lCalcIndex
                                                                                        m_dblCalculation = m_dblTOC + m_dblCalculation
                                                                                    End If
                                                                                    CreateSQLFields1.SetSQLFields("ULAmount6", m_dblCalculation, 0)
                                                                                Case 6
                                                                                    If dvtmp.Count > 0 Then
                                                                                        For m_lCalcIndex = 0 To dvtmp.Count - 1
                                                                                            m_dblTOC = g_DataFunctions.GetValue(dvtmp.Item(m_lCalcIndex).Item("ULAmount7").ToString, False)
                                                                                        Next m_lCalcIndex
                                                                                        m_dblCalculation = m_dblTOC + m_dblCalculation
                                                                                    End If
                                                                                    CreateSQLFields1.SetSQLFields("ULAmount7", m_dblCalculation, 0)
                                                                                Case 7
                                                                                    If dvtmp.Count > 0 Then
                                                                                        For m_lCalcIndex = 0 To dvtmp.Count - 1
                                                                                            m_dblTOC = g_DataFunctions.GetValue(dvtmp.Item(m_lCalcIndex).Item("ULAmount8").ToString, False)
                                                                                        Next m_lCalcIndex
                                                                                        m_dblCalculation = m_dblTOC + m_dblCalculation
                                                                                    End If
                                                                                    CreateSQLFields1.SetSQLFields("ULAmount8", m_dblCalculation, 0)
                                                                                Case 8
                                                                                    If dvtmp.Count > 0 Then
                                                                                        For m_lCalcIndex = 0 To dvtmp.Count - 1
                                                                                            m_dblTOC = g_DataFunctions.GetValue(dvtmp.Item(m_lCalcIndex).Item("ULAmount9").ToString, False)
                                                                                        Next m_lCalcIndex
                                                                                        m_dblCalculation = m_dblTOC + m_dblCalculation
                                                                                    End If
                                                                                    CreateSQLFields1.SetSQLFields("ULAmount9", m_dblCalculation, 0)
                                                                                Case 9
                                                                                    If dvtmp.Count > 0 Then
                                                                                        For m_lCalcIndex = 0 To dvtmp.Count - 1
                                                                                            m_dblTOC = g_DataFunctions.GetValue(dvtmp.Item(m_lCalcIndex).Item("ULAmount10").ToString, False)
                                                                                        Next m_lCalcIndex
                                                                                        m_dblCalculation = m_dblTOC + m_dblCalculation
                                                                                    End If
                                                                                    CreateSQLFields1.SetSQLFields("ULAmount10", m_dblCalculation, 0)
                                                                            End Select
                                                                            arrField = CreateSQLFields1.GetSQLFields
                                                                            arrWhere = Nothing
                                                                            iIndex = 0
                                                                            ReDim Preserve arrWhere(iIndex)
                                                                            arrWhere(iIndex).Name = "CCShares"
                                                                            ' The update targets this account's UL row through
                                                                            ' its quote-escaped code.
                                                                            arrWhere(iIndex).Value = " = '" & Replace(m_Code, "'", "''") & "'"
                                                                            BLLDF.UpdateData(1, arrField, m_FINYR, arrWhere)
                                                                        End If
                                                                    Next i
                                                                End If
                                                            End If
                                                        Next m_lIndex
                                                    End If

                                                End If
                                            Next iCount
                                        End If
                                    End If
                            End Select
                        Catch ex As Exception
                        End Try
                    End If
                Next j

            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Information, globalvars.APP_NET_TITLE)
                g_DataFunctionsDB.DeleteTempTables(globalvars.g_lCompanyNr.ToString & "7")
                rptDoc.Dispose()
                Exit Sub
            End Try

            ' The layout is loaded only after the work tables are filled, and formula fields are
            ' set before any data is bound.
            rptDoc.FileName = m_sfilename
            Try
                ' The report arrays are cleared and reloaded before the formula fields are set.
                nReportPtrs = Nothing
                LoadReportArrays1()

                ' Every formula field is matched by name. Names starting with 'Doc' get header
                ' values and are written only when a value was found. Other names are set from
                ' form controls, or handed to SendValues when they start with 'Co'. An exception
                ' ends the loop and leaves the remaining formulas at their layout text.
                For Each crFormulaField In rptDoc.DataDefinition.FormulaFields
                    strFormula = crFormulaField.Name
                    M_AmountDesc = Mid(strFormula, 3, Len(strFormula) - 3)
                    M_CheckFormula = Left(strFormula, 14)
                    If Left(strFormula, 3) = "Doc" Then
                        m_Amount = String.Empty
                        Select Case strFormula
                            Case "Doc_Label_Title"
                                m_Amount = sReportVars(100, 2)
                            Case "Doc_Acc_Start_Date"
                                m_Amount = sDateStart
                            Case "Doc_Acc_End_Date"
                                m_Amount = sDateEnd
                            Case "Doc_Date_Time"
                                m_Amount = Format(Now, "Short Date") & " / " & Format(Now, "Long Time")
                            Case "Doc_Start_Date"
                                m_Amount = sDateFrom
                            Case "Doc_End_Date"
                                m_Amount = sDateTo
                            Case Else
                                Try
                                    m_Amount = ShowReportLabels(strFormula, 1, 3)
                                    If m_Amount Is Nothing Then m_Amount = String.Empty
                                Catch ex As Exception
                                    m_Amount = ""
                                End Try

                        End Select
                        ' The value goes through F.CheckForQuote and is then wrapped in single
                        ' quotes as a Crystal string literal.
                        If m_Amount.Length > 0 Then crFormulaField.Text = "'" & F.CheckForQuote(m_Amount) & "'"
                    Else
                        Select Case strFormula
                            Case "C_Add_Title"
                                m_Amount = frmPrintBox9GL.txt2.Text
                                crFormulaField.Text = "'" & F.CheckForQuote(m_Amount) & "'"
                            Case "C_Add_Title_1"
                                m_Amount = frmPrintBox9GL.lbl0.Text & " " & sDateFrom & " - " & sDateTo
                                crFormulaField.Text = "'" & F.CheckForQuote(m_Amount) & "'"
                            Case "val_Show_Details"
                                ' The flag is written as the numeric text -1 or 0, as the formula
                                ' reads it.
                                If frmPrintBox9GL.chk1.Checked = True Then
                                    m_Amount = "-1"
                                Else
                                    m_Amount = "0"
                                End If
                                crFormulaField.Text = m_Amount
                            Case "C_PageNumber"
                                Try
                                    ' nPageNumber, an Integer, becomes formula text through
                                    ' implicit string conversion.
                                    m_Amount = nPageNumber
                                    crFormulaField.Text = m_Amount
                                Catch ex As Exception

                                End Try
                            Case "val_Show_Account"
                                If frmPrintBox9GL.chk2.Checked = True Then
                                    m_Amount = "-1"
                                Else
                                    m_Amount = "0"
                                End If
                                crFormulaField.Text = m_Amount
                            ' This name matches a case with no action, so it keeps the layout's
                            ' text and is not handed to SendValues.
                            Case "val_Show_CostSharing"
                            Case Else
                                If Left(strFormula, 2) = "Co" Then SendValues(crFormulaField, 3)
                        End Select

                    End If
                Next
            Catch ex As Exception
            End Try

            Try
                'Main DataSet to Merge others to
                dt = New DataTable
                ' Each data block below runs in its own Try, so a failed query leaves only that
                ' table empty in the dataset. Every table is renamed first, because Merge matches
                ' tables by TableName.
                m_Nr = 5
                If g_nDatabaseType = 1 Then
                    m_Str = "SELECT * FROM dbo.[Chart of Accounts] Where (((Category) = " & m_Nr & ") AND ((Kind) = 1) And ((preCC) = 0)) ORDE" & _
                            "R BY Code"
                Else
                    m_Str = "SELECT * FROM [Chart of Accounts] Where (((Category) = " & m_Nr & ") AND ((Kind) = 1) And ((preCC) <> -1)" & _
                            ") ORDER BY Code"
                End If
                dt = BLLDF.ExecuteDataTable(1, m_Str)
                dt.TableName = "Chart of Accounts"
                ' MissingSchemaAction.Ignore drops result columns that the GLXSD schema lacks
                ' instead of adding them.
                GLXSD.Merge(dt, preserveChanges:=True, missingSchemaAction:=MissingSchemaAction.Ignore)
            Catch ex As Exception
            Finally
                dt = Nothing
            End Try


            Try
                Dim sSubString As String = "CCCode"
                dt = New DataTable
                If g_nDatabaseType = 1 Then
                    ' A second copy of the chart holds every non-preCC account of any category
                    ' under the name Chart of Accounts1. The two branches express the same preCC
                    ' test with 0 and -1.
                    m_Str = "SELECT [Chart of Accounts].* FROM [Chart of Accounts] Where ([Chart of Accounts].preCC = 0) ORder " & "by [Chart of Accounts].code;"
                    dt = BLLDF.ExecuteDataTable(1, m_Str)
                    dt.TableName = "Chart of Accounts1"
                    GLXSD.Merge(dt, preserveChanges:=True, missingSchemaAction:=MissingSchemaAction.Ignore)
                Else
                    m_Str = "SELECT [Chart of Accounts].* FROM [Chart of Accounts] Where ([Chart of Accounts].preCC <> -1) "
                    dt = BLLDF.ExecuteDataTable(1, m_Str)
                    dt.TableName = "Chart of Accounts1"
                    GLXSD.Merge(dt, preserveChanges:=True, missingSchemaAction:=MissingSchemaAction.Ignore)
                    dt = Nothing
                End If
            Catch ex As Exception
            Finally
                dt = Nothing
            End Try

            Try
                dt = New DataTable
                ' The work tables are read back under the names chosen at creation, which on SQL
                ' Server may end in appended A's.
                m_Str = "Select * From " & m_FINYR & ""
                dt = BLLDF.ExecuteDataTable(1, m_Str)
                dt.TableName = "MLGMatrixUL"
                GLXSD.Merge(dt, preserveChanges:=True, missingSchemaAction:=MissingSchemaAction.Ignore)
            Catch ex As Exception
            Finally
                dt = Nothing
            End Try

            Try
                dt = New DataTable
                m_Str = "Select * From " & m_BudgetNr & ""
                dt = BLLDF.ExecuteDataTable(1, m_Str)
                dt.TableName = "MLGMatrixTOC"
                GLXSD.Merge(dt, preserveChanges:=True, missingSchemaAction:=MissingSchemaAction.Ignore)
            Catch ex As Exception
            Finally
                dt = Nothing
            End Try
            Try
                dt = New DataTable
                m_Str = "Select * From " & m_ACNR & ""
                dt = BLLDF.ExecuteDataTable(1, m_Str)
                dt.TableName = "MLGMatrixCO"
                GLXSD.Merge(dt, preserveChanges:=True, missingSchemaAction:=MissingSchemaAction.Ignore)
            Catch ex As Exception
            Finally
                dt = Nothing
            End Try

            Try
                dt = New DataTable
                ' CalcValue30 is an nvarchar column, so the Calc rows come back in text order
                ' rather than numeric order.
                m_Str = "Select * From " & m_DACode & " order by CalcValue30"
                dt = BLLDF.ExecuteDataTable(1, m_Str)
                dt.TableName = "MLGMatrixCalc"
                GLXSD.Merge(dt, preserveChanges:=True, missingSchemaAction:=MissingSchemaAction.Ignore)
            Catch ex As Exception
            Finally
                dt = Nothing
            End Try

            ' The PreCC table and the preCC subreport binding apply only when opt0 is unchecked,
            ' matching the condition under which the table was created.
            If frmPrintBox9GL.opt0.Checked = False Then
                Try
                    dt = New DataTable
                    m_Str = "Select * From " & m_classname & ""
                    dt = BLLDF.ExecuteDataTable(1, m_Str)
                    dt.TableName = "MLGMatrixPreCC"
                    GLXSD.Merge(dt, preserveChanges:=True, missingSchemaAction:=MissingSchemaAction.Ignore)
                Catch ex As Exception
                Finally
                    dt = Nothing
                End Try
                rptDoc.Subreports.Item("preCC").SetDataSource(GLXSD)
            End If
            Try
                dt = New DataTable
                m_Str = "Select * From " & m_CCCODE & ""
                dt = BLLDF.ExecuteDataTable(1, m_Str)
                dt.TableName = "MLGMatrix1"
                GLXSD.Merge(dt, preserveChanges:=True, missingSchemaAction:=MissingSchemaAction.Ignore)
            Catch ex As Exception
            Finally
                dt = Nothing
            End Try


            Try
                dt = New DataTable
                m_Str = "Select * From " & m_DACODENR & " order by CCCOAccounts"
                dt = BLLDF.ExecuteDataTable(1, m_Str)
                dt.TableName = "MLGMatrixDetails"
                GLXSD.Merge(dt, preserveChanges:=True, missingSchemaAction:=MissingSchemaAction.Ignore)
            Catch ex As Exception
            Finally
                dt = Nothing
            End Try

            Try
                ' The main report and each named subreport receive the same merged dataset, and
                ' GrandTotal is bound only when opt1 is checked. A missing subreport name throws,
                ' and the bindings after it in this block are skipped.
                rptDoc.SetDataSource(GLXSD)
                rptDoc.Subreports.Item("COStatement").SetDataSource(GLXSD)
                rptDoc.Subreports.Item("MatrixDetails").SetDataSource(GLXSD)
                rptDoc.Subreports.Item("ViewDetails").SetDataSource(GLXSD)
                If frmPrintBox9GL.opt1.Checked = True Then rptDoc.Subreports.Item("GrandTotal").SetDataSource(GLXSD)

            Catch ex As Exception
            End Try


            Try
                ' A failure during output shows message 339; the Finally then deletes the
                ' temporary tables and closes the report in every case.
                If bPreview = 1 Then
                    frmPreview.crview.ReportSource = rptDoc
                    frmPreview.ShowDialog()
                    frmPreview.Dispose()
                ElseIf bPreview = 2 Then
                    ' One copy, uncollated, with start and end page 0, which Crystal Reports takes
                    ' as all pages.
                    rptDoc.PrintToPrinter(1, False, 0, 0)
                ElseIf bPreview = 3 Then
                    ' an export option is selected
                    Select Case nExport
                        ' all the export options are handled here
                        Case 0
                            ' Each format is paired with the extension appended to sExFile; both
                            ' HTML choices write a .html file.
                            exType = CrystalDecisions.[Shared].ExportFormatType.PortableDocFormat
                            sExportFile = sExFile & ".pdf"
                        Case 1
                            exType = CrystalDecisions.[Shared].ExportFormatType.Excel
                            sExportFile = sExFile & ".xls"
                        Case 2
                            exType = CrystalDecisions.[Shared].ExportFormatType.WordForWindows
                            sExportFile = sExFile & ".doc"
                        Case 3
                            exType = CrystalDecisions.[Shared].ExportFormatType.RichText
                            sExportFile = sExFile & ".rtf"
                        Case 4
                            exType = CrystalDecisions.[Shared].ExportFormatType.HTML32
                            sExportFile = sExFile & ".html"
                        Case 5
                            exType = CrystalDecisions.[Shared].ExportFormatType.HTML40
                            sExportFile = sExFile & ".html"
                    End Select
                    rptDoc.ExportToDisk(exType, sExportFile)
                    ' Opens the exported file with whatever program the system associates with its
                    ' extension.
                    Process.Start(sExportFile)
                ElseIf bPreview = 4 Then
                    ' The printer, copies, collation and page range all come from the dialog;
                    ' cancelling it prints nothing.
                    Dim Prnt As PrintDialog = New PrintDialog()
                    Prnt.Document = New System.Drawing.Printing.PrintDocument()
                    If Prnt.ShowDialog = DialogResult.OK Then
                        rptDoc.PrintOptions.PrinterName = Prnt.PrinterSettings.PrinterName
                        rptDoc.PrintToPrinter(Prnt.PrinterSettings.Copies, Prnt.PrinterSettings.Collate, Prnt.PrinterSettings.FromPage, Prnt.PrinterSettings.ToPage)
                    End If
                    Prnt.Dispose()
                End If

            Catch ex As Exception
                MsgBox(g_Messages.ShowMessage(339), MsgBoxStyle.Information, globalvars.APP_NET_TITLE)
            Finally
                ' The key is the company number followed by 7, the same 7 that was passed to
                ' CreateTemporaryTable.
                g_DataFunctionsDB.DeleteTempTables(globalvars.g_lCompanyNr.ToString & "7")
                rptDoc.Close()
                rptDoc.Dispose()

            End Try
        End If
    End Sub

End Module
