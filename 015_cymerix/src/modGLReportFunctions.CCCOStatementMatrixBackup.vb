Option Strict Off
Option Explicit On
Partial Module modGLReportFunctions
    ''' <summary>
    ''' Builds the cost-centre and cost-object matrix in temporary tables, spreads the cost-sharing
    ''' percentages over it, binds everything to report 50 (opt0 checked) or report 51 (otherwise)
    ''' and sends the result to the output chosen by bPreview. Dates, options and titles come from
    ''' controls on frmPrintBox9GL, not from parameters. bFlagTill selects the paged build, where
    ''' nStart, nEnd and nPageNumber pick the block of columns for one page. Without bFlagTill,
    ''' nStart and nEnd are never read, and nPageNumber only feeds the C_PageNumber formula. nExport
    ''' and sExFile are read only when bPreview is 3. Almost every step sits in a Try with an empty
    ''' Catch, so a failed step shows up as missing or partial figures rather than as a message.
    ''' Only a failure that ends the filling of the tables shows its message and ends without output.
    ''' </summary>
    Public Sub ShowCCCOStatementMatrix_backup(ByVal bPreview As Short, Optional ByVal nExport As Short = 0, Optional ByVal sExFile As String = "", Optional ByVal nStart As Integer = 0, Optional ByVal nEnd As Integer = 0, Optional ByVal bFlagTill As Boolean = False, Optional ByVal nPageNumber As Integer = 1)
        ' Working amount shared by several steps. It seeds the TOC and share rows, carries a
        ' negated turnover into the TOC total, and carries a computed share into the share rows.
        ' Each step sets it before use, except the first TOC seed, which takes its starting value
        ' of 0.
        Dim PreCCData As Double
        Dim CalculatedAmount As Double
        ' This sum and the two declared below hold the totals of PercentAmount1, PercentAmount2
        ' and PercentAmount3 over the rows linked to one category 5 account. They are rebuilt in
        ' the report 51 sharing step, and SharePor 0, 1 or 2 picks which of them a rule spreads.
        Dim dPreCCAmount1 As Double
        Dim dPreCCAmount2 As Double
        Dim dPreCCAmount3 As Double
        ' Counts the columns from PercentAmount6 onwards already written for one cost centre, up
        ' to 18. In the report 51 Case 4 branches the same variable also counts CO rows against
        ' that cap of 18.
        Dim MyULSharesLoop As Integer
        ' Counts preCC entries: the preCC columns written for one cost centre and the preCode rows
        ' written to the preCC table. The cap is five, or two in the paged pre-list.
        Dim MyPreCCCount As Integer
        Dim ToUptoDate As Integer
        Dim FrmUpToDate As Integer
        ' Chooses which Case of the row loop handles each account row: 5 for cost-centre rows that
        ' expand their linked accounts, 4 for cost-object rows. The Case 5 branches change it for
        ' a while to build a query, so its value depends on where the row loop stands.
        Dim MyCategory As Integer
        Dim MyPreCC As Boolean
        ' Report object loaded from sFilename. Both the Catch that ends the table filling and the
        ' Finally after output close and dispose it.
        Dim crpObj As New CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim dTotalAmount As Double
        Dim ds As System.Data.DataSet
        Dim CSPercent, MySCostPercent As Double
        ' One DataTable variable reused for every query that is merged into the dataset. Each
        ' merge block assigns a fresh query result to it and clears it in its Finally.
        Dim i As New System.Data.DataTable
        ds = New System.Data.DataSet("My Dataset")
        Dim MyULCalcpre, ULValue As Double
        Dim dtmFirstOfYear, dtmUptoDate As Date
        Dim dTmpDebit As Double
        Dim rt As Integer
        Dim Myi As Integer
        Dim MyCCascd As Integer
        ' Column position from ReturnIndex (cost objects) or ReturnIndexCC (category 3 accounts).
        ' It chooses which of the thirty numbered columns of TmpTabl, the TOC row or a share row
        ' receives an amount.
        Dim MyMatrixTotal As Integer
        Dim MyLinkNr As Integer
        Dim MyCCNr As Integer
        Dim ShallWeShow As Short
        ' Picks which of the three preCC sums a report 51 sharing rule spreads. It comes from
        ' ReturnIndexPreCC for the rule's own code and is set back to 0 for each category 5
        ' account before its rules are read.
        Dim SharePor As Integer
        ' Holds an account Nr or a CostSharing CodeNr taken from a row as text. With Option Strict
        ' Off the text is converted to Integer at the assignment, and a failed conversion throws
        ' into the enclosing Catch.
        Dim MyCostSharingNoAIF As Integer
        Dim MyCodeNrLink As Integer
        Dim MyCategory1 As Integer
        ' Category returned by ReturnCode with selector 2 and compared as text. "4" marks a
        ' cost-object member in the report 50 rules and "3" a cost-centre member in the report 51
        ' rules; members of any other category are passed over.
        Dim MyCSCategory As String
        Dim N1 As String
        ' Code of the linked account handled by the row loop. It is the CCCode of that account's
        ' TmpTabl row, the key of every update to the row, and the first argument of the form's
        ' GetTurnOver.
        Dim MyRandomCode As String
        ' Reused for different keys. In the row loop it holds the code of a CO or preCC account.
        ' In the sharing step it holds the CCShares key of the share row being written: "30" for
        ' report 50, a category 5 code for report 51.
        Dim RandomCode As String
        ' Account code returned by ReturnCode with selector 0. In the CO rows it is the COCode
        ' written. In the sharing step it first names the rule's base account and then each member
        ' account.
        Dim CCCODE As String
        Dim sResults As String
        Dim sFilename As String
        Dim N As Integer
        ' Short index over linked accounts and over CostSharing member rows, so either list can
        ' hold at most 32767 rows before the index overflows.
        Dim MyULUCC As Short
        Dim MysharesCodeI As Short
        ' Index into the category 3 or 4 account list inside the linked-account loop. In the paged
        ' report 51 build, the column window tests this position rather than a counter.
        Dim MyMatrixiRsTable As Integer
        Dim MyCSRsTable As Short
        Dim MyULSharesALL As Integer
        Dim MyULRow As Short
        Dim MyCRandomCode1 As String
        ' Current CodeNrLink kept as text. It is copied into MyLinkNr, an Integer, for
        ' ReturnCSPercent, while MyCodeNrLink is read again from the first member row.
        Dim SharesRanCode1 As String
        Dim sFieldStripped As String
        Dim sFieldName As String
        Dim sSql As String = String.Empty
        Dim FrmFirstofYear As String = String.Empty
        Dim ToToUptoDate As String = String.Empty
        Dim FrmToUptoDate As String = String.Empty
        Dim TooFirstofYear As String = String.Empty
        Dim MyColumnName As String
        Dim sLeft As String
        ' This and the names declared below hold the temporary table names chosen for this run,
        ' including any "A" suffix. Every insert, update and read-back goes through these
        ' variables, while the dataset binds the results under fixed names.
        Dim TmpTabl As String = String.Empty
        Dim TmpTablCallCO As String = String.Empty
        Dim TmpTablCalCC1 As String = String.Empty
        Dim TmpTablCalc As String = String.Empty
        Dim sFullFilePath As String = String.Empty
        ' Main account list of the current pass. The row loop reads it by index N, so N has to
        ' stay below its Count.
        Dim MatrixiRsTable As New System.Data.DataView 'DAO.Recordset
        Dim SharesRanCode As String
        Dim SharesCode() As String = New String(5) {}
        ' Holds two row sets at different times: the accounts linked through LinkKA to the current
        ' row, and later the member rows of one CostSharing rule. Each step fills it, through
        ' FindADORecord or a CostSharing query, before reading it.
        Dim MatrixiRsTable1 As New System.Data.DataView 'DAO.Recordset
        Dim VarLimitic As String = String.Empty
        Dim MatrixiTRsTable As New System.Data.DataView 'DAO.Recordset
        ' Distinct CodeNrLink values, one per sharing rule. In report 51 the list is read again
        ' for every category 5 account that gets a share row.
        Dim MyCostSRsTable As New System.Data.DataView 'DAO.Recordset
        Dim TmpTablCalCC As String = String.Empty
        Dim TmpTablCalTOC As String = String.Empty
        ' Read-back of the TOC table or the share table, so a new amount can be added to what is
        ' already stored.
        Dim MatrixiTeRsTable As New System.Data.DataView 'DAO.Recordset
        ' Empty until the TOC row is seeded, then "30" for the rest of the call. Testing for empty
        ' makes the seed run once per call, and the value is then the TOCShares key of every TOC
        ' update.
        Dim MyrecordCount As String = String.Empty
        Dim TmpTablCalPre As String = String.Empty
        ' Category 5 accounts for the report 51 sharing step. Only the first two receive share
        ' rows.
        Dim MatrixiulRsTable As New System.Data.DataView 'DAO.Recordset
        ' TmpTabl rows whose CCCode matches one linked account. Their first three columns go into
        ' the three preCC sums.
        Dim MatrixUpRsTable As New System.Data.DataView 'DAO.Recordset
        Dim MatrixiulRsTable1 As New System.Data.DataView 'DAO.Recordset
        Dim MatrixSubRsTable As New System.Data.DataView 'DAO.Recordset
        ' This and the lists declared below hold the column definitions for the type 1 CREATE
        ' TABLE statements. They stay empty on other database types, where CreateTemporaryTable
        ' defines the columns.
        Dim TableCM As String = String.Empty
        Dim TableUL As String = String.Empty
        Dim TableTOC As String = String.Empty
        Dim TableCALC As String = String.Empty
        Dim TablePreCC As String = String.Empty
        ' Dataset that every query result is merged into. The main report and all its subreports
        ' are bound to this single object.
        Dim xsdschema As New GLXSD

        ' opt0 selects report 50 and the cost-object layout; any other choice selects report 51
        ' with the preCC columns. The same opt0 test drives every branch below and the binding
        ' step.
        If (frmPrintBox9GL.opt0.Checked = True) Then
            ShallWeShow = 50
        Else
            ShallWeShow = 51
        End If

        ' Called with "GLR" as the second argument. The file name is loaded into crpObj only after
        ' all tables are filled, so a problem with the layout file shows up after the database
        ' work is already done.
        sFilename = GetReportFilename(ShallWeShow, "GLR")

        ' An empty report file name skips everything: no temporary tables are created, no output
        ' is produced and there is no message.
        If (sFilename <> "") Then
            ' msk1 is the end date and msk0 the start date. CDate throws on text that is not a
            ' date, and these lines are outside every Try, so the exception reaches the caller
            ' before any table exists.
            dtmUptoDate = CDate(frmPrintBox9GL.msk1.Text)
            ' Within this method the two dates feed only the year choice below and the date
            ' formulas. No query here filters on them.
            dtmFirstOfYear = CDate(frmPrintBox9GL.msk0.Text)

            ' This clears the shared year flag itself, not a copy. It stays cleared after this
            ' call, so later code sees the previous year as the active one. Nothing here sets it
            ' back to True.
            If globalVarsGL.g_nActYearCurrent And dtmUptoDate < globalVarsGL.g_dActCalStart Then
                globalVarsGL.g_nActYearCurrent = False
            End If
            ' Example: if the end date falls before g_dActCalStart, the flag is cleared above and
            ' g_dPrevCalStart and g_dPrevCalEnd are shown. If the flag was already True and the
            ' end date is on or after g_dActCalStart, the active year's bounds are used.
            If globalVarsGL.g_nActYearCurrent = True Then
                FrmFirstofYear = Format(globalVarsGL.g_dActCalStart, globalvars.g_sDateFormat)
                ToToUptoDate = Format(globalVarsGL.g_dActCalEnd, globalvars.g_sDateFormat)
            Else
                ' Once the flag is False, whether it was cleared here or by an earlier call, the
                ' previous year's bounds fill Doc_Acc_Start_Date and Doc_Acc_End_Date.
                FrmFirstofYear = Format(globalVarsGL.g_dPrevCalStart, globalvars.g_sDateFormat)
                ToToUptoDate = Format(globalVarsGL.g_dPrevCalEnd, globalvars.g_sDateFormat)
            End If
            ' FrmToUptoDate receives the chosen start date and TooFirstofYear the chosen end date.
            ' They feed Doc_Start_Date, Doc_End_Date and C_Add_Title_1 in that order.
            FrmToUptoDate = Format(dtmFirstOfYear, globalvars.g_sDateFormat)
            TooFirstofYear = Format(dtmUptoDate, globalvars.g_sDateFormat)


            ' A failure while filling the tables that no inner Catch takes lands in the Catch
            ' below, which shows its message, deletes the temporary tables and ends without output.
            Try


                ' Database type 1 builds the tables with explicit SQL. Every other type goes
                ' through CreateTemporaryTable with the number 7, and the cleanup key passed to
                ' DeleteTempTables also ends in "7".
                If (g_nDatabaseType = 1) Then
                    ' Base name of the matrix table of per-cost-centre rows. The loop below
                    ' settles the name this run finally uses.
                    TmpTabl = "##MLGMatrix"

                    ' The ## tables are global temporary tables on this database type, visible to
                    ' every connection. Appending "A" until TableExists reports no such table
                    ' gives this run a name that another open run does not hold. Example: if
                    ' ##MLGMatrix and ##MLGMatrixA exist, this run uses ##MLGMatrixAA. The same
                    ' suffix loop is repeated for every temporary table below.
                    Do While BLLDF.TableExists(1, TmpTabl) = True
                        TmpTabl &= "A"
                    Loop
                    sSql = "DROP TABLE dbo.[" & TmpTabl & "]"
                    BLLDF.ExecuteSQL(1, sSql)

                    ' Column counter for building the thirty numbered definitions; it is not used
                    ' after the loop.
                    Dim myOCount As Integer

                    ' Builds the thirty numbered column definitions shared by several temporary
                    ' tables. For example, TableCM becomes "PercentAmount1 FLOAT, PercentAmount2
                    ' FLOAT, …, PercentAmount30 FLOAT"; only the first entry has no leading comma.
                    ' All later code addresses these columns by number, so any column index it
                    ' computes must stay within 1 to 30.
                    For myOCount = 1 To 30
                        If myOCount = 1 Then
                            TableCM = "PercentAmount" & myOCount & " FLOAT"
                            TableUL = "ULAmount" & myOCount & " FLOAT"
                            TableTOC = "TOCAmount" & myOCount & " FLOAT"
                            TableCALC = "CalcValue" & myOCount & " nvarchar(50)"
                            TablePreCC = "PercentAmount" & myOCount & " FLOAT"
                        Else
                            TableCM = TableCM & ", PercentAmount" & myOCount & " FLOAT"
                            TableUL = TableUL & ", ULAmount" & myOCount & " FLOAT"
                            TableTOC = TableTOC & ", TOCAmount" & myOCount & " FLOAT"
                            TableCALC = TableCALC & ", CalcValue" & myOCount & " nvarchar(50)"
                            TablePreCC = TablePreCC & ", PercentAmount" & myOCount & " FLOAT"
                        End If
                    Next

                    ' One row per cost-centre code (CCCode), with the amounts spread over
                    ' PercentAmount1 to PercentAmount30. Rows are inserted first and then filled
                    ' column by column through UpdateData keyed on CCCode.
                    sSql = "CREATE TABLE dbo.[" & TmpTabl & "] (CCCode nvarchar(10), " & TableCM & ");"
                    ' The PercentAmount columns have no default, so any column that no update
                    ' reaches stays NULL in the data bound to the report.
                    Call BLLDF.ExecuteSQL(1, sSql)


                    ' Cost-object list table. The same suffix loop gives it a name of its own for
                    ' this run.
                    TmpTablCallCO = "##MLGMatrixCO"
                    Do While BLLDF.TableExists(1, TmpTablCallCO) = True
                        TmpTablCallCO &= "A"
                    Loop
                    sSql = "DROP TABLE dbo.[" & TmpTablCallCO & "]"
                    Call BLLDF.ExecuteSQL(1, sSql)

                    ' One row per cost object: code, report description and AmountPerCO.
                    sSql = "CREATE TABLE dbo.[" & TmpTablCallCO & "] (COCode nvarchar(10), CODesc nvarchar(50),AmountPerCO FLOAT);"
                    ' CO rows are inserted one per cost object, in the order of the pass. The
                    ' table has no key, so two rows may carry the same COCode.
                    Call BLLDF.ExecuteSQL(1, sSql)


                    ' Share table. Its rows are seeded with thirty zero ULAmount columns before
                    ' any share is written to them.
                    TmpTablCalCC = "##MLGMatrixUL"
                    Do While BLLDF.TableExists(1, TmpTablCalCC) = True
                        TmpTablCalCC &= "A"
                    Loop
                    sSql = "DROP TABLE dbo.[" & TmpTablCalCC & "]"
                    Call BLLDF.ExecuteSQL(1, sSql)
                    ' Holds the cost-sharing shares. With opt0 there is a single row keyed "30".
                    ' Otherwise there is one row per category 5 account code.
                    sSql = "CREATE TABLE dbo.[" & TmpTablCalCC & "] (CCShares nvarchar(10), " & TableUL & ");"
                    Call BLLDF.ExecuteSQL(1, sSql)

                    ' TOC table. It receives its single row the first time a category 5 account
                    ' with linked accounts is reached.
                    TmpTablCalTOC = "##MLGMatrixTOC"
                    Do While BLLDF.TableExists(1, TmpTablCalTOC) = True
                        TmpTablCalTOC &= "A"
                    Loop
                    sSql = "DROP TABLE dbo.[" & TmpTablCalTOC & "]"
                    Call BLLDF.ExecuteSQL(1, sSql)
                    ' Holds a single accumulated row keyed TOCShares = "30". Every TOC update
                    ' reads row 0 and writes back through that key, so the table must never hold
                    ' more than that one row.
                    sSql = "CREATE TABLE dbo.[" & TmpTablCalTOC & "] (TOCShares nvarchar(10), " & TableTOC & ");"
                    Call BLLDF.ExecuteSQL(1, sSql)

                    ' The preCC table exists only for report 51. The binding step at the end reads
                    ' it under the same opt0 test, so the two conditions must stay identical.
                    If (frmPrintBox9GL.opt0.Checked = False) Then
                        ' Base name of the preCC list table. The same suffix loop applies.
                        TmpTablCalPre = "##MLGMatrixPreCC"
                        Do While BLLDF.TableExists(1, TmpTablCalPre) = True
                            TmpTablCalPre &= "A"
                        Loop
                        sSql = "DROP TABLE dbo.[" & TmpTablCalPre & "]"
                        Call BLLDF.ExecuteSQL(1, sSql)
                        ' Holds only code and description. The amounts for these accounts are in
                        ' PercentAmount1 to PercentAmount5 of the TmpTabl rows, in the same order.
                        sSql = "CREATE TABLE dbo.[" & TmpTablCalPre & "] (preCode nvarchar(10), preDesc nvarchar(50));"
                        Call BLLDF.ExecuteSQL(1, sSql)
                    End If

                    ' Details table. The form's GetTurnOver receives its name with every turnover
                    ' call.
                    TmpTablCalCC1 = "##MLGMatrixDetails"
                    Do While BLLDF.TableExists(1, TmpTablCalCC1) = True
                        TmpTablCalCC1 &= "A"
                    Loop
                    sSql = "DROP TABLE dbo.[" & TmpTablCalCC1 & "]"
                    Call BLLDF.ExecuteSQL(1, sSql)
                    ' Nothing in this method inserts into this table. It is handed to
                    ' frmPrintBox9GL.GetTurnOver, which writes the per-account details, and it is
                    ' later bound ordered by CCCOAccounts.
                    sSql = "CREATE TABLE dbo.[" & TmpTablCalCC1 & "] (CCShares nvarchar(10), CCCOAccounts nvarchar(10), CCCODescription nvarchar(30), " & TablePreCC & ", PreCC1 FLOAT, PreCC2 FLOAT, PreCC3 FLOAT, PreCC4 FLOAT, PreCC5 FLOAT);"
                    ' The thirty PercentAmount columns come from TablePreCC, which is built in
                    ' exactly the same way as TableCM.
                    Call BLLDF.ExecuteSQL(1, sSql)

                    ' Calculation table that receives the sharing detail rows.
                    TmpTablCalc = "##MLGMatrixCalc"
                    Do While BLLDF.TableExists(1, TmpTablCalc) = True
                        TmpTablCalc &= "A"
                    Loop
                    sSql = "DROP TABLE dbo.[" & TmpTablCalc & "]"
                    Call BLLDF.ExecuteSQL(1, sSql)
                    ' Filled only through CreateCostSharingDetails, which receives this table
                    ' name. The CalcValue columns are nvarchar(50), so anything sorted on them
                    ' sorts as text.
                    sSql = "CREATE TABLE dbo.[" & TmpTablCalc & "] (CCShares nvarchar(10), CCCode nvarchar(10), " & TableCALC & ");"
                    Call BLLDF.ExecuteSQL(1, sSql)
                Else

                    ' On other database types, CreateTemporaryTable supplies the names. The
                    ' dataset table names used at binding are fixed, so the names returned here do
                    ' not have to match them.
                    TmpTabl = CreateTemporaryTable("MLGMatrix1", 7, "")
                    ' The base names passed here are the dataset table names used at binding,
                    ' except the matrix table: it is MLGMatrix1 here and MLGMatrix on type 1,
                    ' while binding uses MLGMatrix1 in both cases.
                    TmpTablCallCO = CreateTemporaryTable("MLGMatrixCO", 7, "")
                    TmpTablCalCC = CreateTemporaryTable("MLGMatrixUL", 7, "")
                    TmpTablCalTOC = CreateTemporaryTable("MLGMatrixTOC", 7, "")
                    TmpTablCalc = CreateTemporaryTable("MLGMatrixCalc", 7, "")
                    ' Created only for report 51, under the same opt0 test used when reading it
                    ' back at binding.
                    If (frmPrintBox9GL.opt0.Checked = False) Then
                        TmpTablCalPre = CreateTemporaryTable("MLGMatrixPreCC", 7, "")
                    End If
                    TmpTablCalCC1 = CreateTemporaryTable("MLGMatrixDetails", 7, "")
                End If

                Myi = 0
                ' Two passes whose order matters. Without opt0, pass 0 sets the column window and
                ' writes the CO and preCC lists. Pass 1 then fills the per-cost-centre
                ' PercentAmount columns. The cost-sharing block at the end of pass 1 reads those
                ' columns back, so it must run after pass 1's row loop. With opt0, pass 0 fills
                ' TmpTabl and the TOC row, and pass 1 writes the CO rows and the ULAmount shares.
                For Myi = 0 To 1
                    ' True selects the paged build with its column window and caps. False runs the
                    ' full build in the Else below, with the same two passes over every row.
                    If (bFlagTill = True) Then
                        ' Report 50 in the paged build: pass 0 reads category 5 accounts and pass
                        ' 1 reads category 4 accounts, as in the full build.
                        If (frmPrintBox9GL.opt0.Checked = True) Then
                            Select Case Myi
                                Case 0
                                    ' Category 5 rows go to Case 5 of the row loop, which expands
                                    ' each account into the accounts linked to it.
                                    MyCategory = 5
                                    If (g_nDatabaseType = 1) Then
                                        ' The two database types filter preCC differently: = 0
                                        ' here and <> -1 in the other branch. They select the same
                                        ' rows only while preCC holds nothing but 0 and -1. The
                                        ' same pair of filters recurs in every category 5 query
                                        ' below.
                                        sSql = "SELECT * FROM dbo.[Chart of Accounts] Where (((Category) = " & MyCategory & ") AND ((Kind) = 1) And ((preCC) = 0)) ORDER BY Code"
                                    Else
                                        sSql = "SELECT * FROM [Chart of Accounts] Where (((Category) = " & MyCategory & ") AND ((Kind) = 1) And ((preCC) <> -1)) ORDER BY Code"
                                    End If
                                Case 1
                                    ' Category 4 accounts of Kind 4, preCC ones included. Case 4
                                    ' of the row loop skips the preCC ones one row at a time.
                                    MyCategory = 4
                                    If (g_nDatabaseType = 1) Then
                                        sSql = "SELECT Nr, Code, Description, ReportDesc, preCC FROM dbo.[Chart of Accounts] Where (((Category) = " & MyCategory & ") AND ((Kind) = 4) ) ORDER BY Code"
                                    Else
                                        sSql = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].ReportDesc, [Chart of Accounts].preCC From [Chart of Accounts] Where ((([Chart of Accounts].Category) = " & Format(MyCategory) & ") And (([Chart of Accounts].Kind) = 4) ) ORDER BY [Chart of Accounts].Code;"
                                    End If
                            End Select
                        Else
                            Select Case Myi
                                Case 0

                                    ' Paged report 51 only. Before the main category 3 query, up
                                    ' to two preCC accounts are written to the preCC table. The
                                    ' main query then takes only the preCC = 0 accounts.
                                    Dim MatrixiPreCCRsTable As System.Data.DataView

                                    MatrixiPreCCRsTable = New System.Data.DataView

                                    ' Category 3 is used first for the pre-list of preCC accounts
                                    ' and then again for the main query of this pass.
                                    MyCategory = 3
                                    If (g_nDatabaseType = 1) Then
                                        ' Here the filter is preCC <> 0 on both database types, so
                                        ' only accounts flagged as preCC reach the pre-list.
                                        sSql = "SELECT Nr, Code, Description, ReportDesc, preCC FROM dbo.[Chart of Accounts] Where (((Category) = " & MyCategory & ") AND ((Kind) = 4) And ((preCC) <> 0)) ORDER BY Code"
                                    Else
                                        sSql = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].ReportDesc, [Chart of Accounts].preCC From [Chart of Accounts] Where ((([Chart of Accounts].Category) = " & Format(MyCategory) & ") And (([Chart of Accounts].Kind) = 4) And (([Chart of Accounts].preCC) <> 0))  ORDER BY [Chart of Accounts].Code;"
                                    End If

                                    ' The pre-list is read only on pass 0, so at most two preCode
                                    ' rows are in the preCC table before the row loop starts.
                                    MatrixiPreCCRsTable = BLLDF.ExecuteDataTable(1, sSql).DefaultView
                                    If MatrixiPreCCRsTable.Count > 0 Then
                                        For N = 0 To MatrixiPreCCRsTable.Count - 1
                                            sResults = Format(MatrixiPreCCRsTable.Item(N).Item("ReportDesc").ToString, "{0}")

                                            ' ReportDesc takes priority, and Description is used
                                            ' when it is empty. A database null also ends up here,
                                            ' because DBNull.ToString returns an empty string.
                                            If (sResults = "") Then
                                                sResults = Format(MatrixiPreCCRsTable.Item(N).Item("Description").ToString, "{0}")

                                            End If

                                            ' The account code becomes preCode, and the ReportDesc
                                            ' or Description text chosen above becomes preDesc.
                                            RandomCode = Format(MatrixiPreCCRsTable.Item(N).Item("Code").ToString, "{0}")

                                            Dim CreateUtilT As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                                            ' Caps the preCC list at two entries in the paged
                                            ' build. MyPreCCCount is not reset before this loop
                                            ' and starts from its default of 0.
                                            If (MyPreCCCount < 2) Then
                                                ' Here, as everywhere in this method,
                                                ' SharedSQLFields' third argument is 1 with the
                                                ' nvarchar columns and 0 with the FLOAT columns.
                                                CreateUtilT.SetSQLFields("preCode", RandomCode, 1)
                                                CreateUtilT.SetSQLFields("preDesc", sResults, 1)
                                                ' arrField is shared state: GetSQLFields fills it,
                                                ' AddData inserts it, and clearing it afterwards
                                                ' leaves none of these fields in it for the next
                                                ' step.
                                                arrField = CreateUtilT.GetSQLFields()
                                                BLLDF.AddData(1, arrField, TmpTablCalPre)
                                                arrField = Nothing
                                                MyPreCCCount = MyPreCCCount + 1
                                            End If
                                        Next
                                    End If

                                    ' Clearing the description and code leaves nothing from the
                                    ' pre-list in them for the row loop that follows.
                                    sResults = ""
                                    RandomCode = ""
                                    MyCategory = 3
                                    If (g_nDatabaseType = 1) Then
                                        ' On both database types the main category 3 query keeps
                                        ' only preCC = 0 accounts, so the paged CO list never
                                        ' holds a preCC account.
                                        sSql = "SELECT Nr, Code, Description, ReportDesc, preCC FROM dbo.[Chart of Accounts] Where (((Category) = " & MyCategory & ") AND ((Kind) = 4) And ((preCC) = 0)) ORDER BY Code"
                                    Else
                                        sSql = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].ReportDesc, [Chart of Accounts].preCC From [Chart of Accounts] Where ((([Chart of Accounts].Category) = " & Format(MyCategory) & ") And (([Chart of Accounts].Kind) = 4) And (([Chart of Accounts].preCC) = 0))  ORDER BY [Chart of Accounts].Code;"
                                    End If
                                    ' The query above selects category 3 accounts, but MyCategory
                                    ' is switched to 4 so that the row loop handles them in its
                                    ' Case 4 branch, which writes the CO rows. The paging window
                                    ' below also keys on MyCategory = 4. Leaving it at 3 would
                                    ' match no Case in the row loop, and every row of this pass
                                    ' would do nothing.
                                    MyCategory = 4

                                Case 1
                                    ' Pass 1 of the paged report 51 build reads the category 5
                                    ' accounts that become matrix rows.
                                    MyCategory = 5
                                    If (g_nDatabaseType = 1) Then
                                        sSql = "SELECT * FROM dbo.[Chart of Accounts] Where (((Category) = " & MyCategory & ") AND ((Kind) = 1) And ((preCC) = 0)) ORDER BY Code"
                                    Else
                                        sSql = "SELECT * FROM [Chart of Accounts] Where (((Category) = " & MyCategory & ") AND ((Kind) = 1) And ((preCC) <> -1)) ORDER BY Code"
                                    End If
                            End Select
                        End If
                        ' Both passes reuse MatrixiRsTable, so this replaces the list read on the
                        ' previous pass.
                        MatrixiRsTable = BLLDF.ExecuteDataTable(1, sSql).DefaultView
                        ' An empty result skips the windowing and the row loop, but not the
                        ' sharing step below, which runs on pass 1 in either case.
                        If MatrixiRsTable.Count > 0 Then

                            ' With opt0 checked, the caller's nStart and nEnd are used unchanged
                            ' for both passes. The defaults 0 and 0 therefore process no rows at
                            ' all.
                            If (frmPrintBox9GL.opt0.Checked = True) Then

                            Else
                                ' Page windowing for the category 3 rows. On page 1 the rows
                                ' nStart to nEnd - 1 are used. On later pages nEnd is raised by
                                ' one, so one more row is included. Example: nStart 10 and nEnd 20
                                ' give rows 10 to 19 and a window of 10 ≤ index < 20 on page 1,
                                ' but rows 10 to 20 and a window of 10 ≤ index < 21 on page 2.
                                If MyCategory = 4 Then
                                    nStart = nStart
                                    If nPageNumber = 1 Then
                                        ToUptoDate = nEnd
                                    Else
                                        ToUptoDate = nEnd + 1
                                        nEnd = nEnd + 1
                                    End If
                                    ' FrmUpToDate and ToUptoDate hold the bounds of the column
                                    ' window as row indexes, not dates. They are set only on the
                                    ' category 3 pass and are read later in pass 1 (the
                                    ' PercentAmount6 onwards columns) and in the cost-sharing
                                    ' block. Moving this assignment to a later pass would leave
                                    ' the window at 0 to 0 when those steps run.
                                    FrmUpToDate = nStart
                                Else
                                    ' Category 5 rows are always processed in full, whatever page
                                    ' is asked for. nStart and nEnd are ByVal, so overwriting them
                                    ' here does not reach the caller, but it does replace the page
                                    ' window values for the rest of this call. Only FrmUpToDate
                                    ' and ToUptoDate keep the window.
                                    nStart = 0
                                    nEnd = MatrixiRsTable.Count
                                End If
                            End If

                            ' If nStart is not below nEnd the loop body never runs, and the pass
                            ' writes nothing for its accounts.
                            For N = nStart To nEnd - 1

                                ' This line is outside the per-row Try. An nEnd larger than the
                                ' row count makes Item(N) throw here, and the outer Catch then
                                ' shows the error and ends without output.
                                MyCCascd = Trim(Format(MatrixiRsTable.Item(N).Item("Nr").ToString, "{0}"))
                                ' A failing account row is skipped without any message, and the
                                ' loop moves on to the next N.
                                Dim nRowCategory As Integer = MyCategory
                                Try
                                    ' In the paged build, report 50 uses the Case pair below and
                                    ' report 51 the pair in the Else branch.
                                    If (frmPrintBox9GL.opt0.Checked = True) Then
                                        Select Case MyCategory
                                            ' Reached on pass 0 of report 50. Each category 5 row
                                            ' expands into its linked accounts.
                                            Case 5
                                                ' The rows examined next are those that
                                                ' FindADORecord leaves in MatrixiRsTable1 for
                                                ' accounts whose LinkKA equals this row's Nr. If no
                                                ' row links to this account, it adds nothing.
                                                Dim MyCCcount As Boolean = FindADORecord(0, 1, MatrixiRsTable1, "Chart of Accounts", "LinkKA", MyCCascd, "", False)
                                                If MatrixiRsTable1.Count > 0 Then
                                                    ' Seeds the single TOC row keyed "30". PreCCData has
                                                    ' not been assigned yet at this point, so all thirty
                                                    ' TOCAmount columns start at 0. The row is inserted
                                                    ' once, at the first row that has linked accounts,
                                                    ' before any TOC update below.
                                                    If MyrecordCount = "" Then
                                                        MyrecordCount = "30"
                                                        Dim CreateUtilComDep As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                                        CreateUtilComDep.SetSQLFields("TOCShares", MyrecordCount, 1)
                                                        For DepositVal As Integer = 1 To 30
                                                            CreateUtilComDep.SetSQLFields("TOCAmount" & DepositVal, PreCCData, 0)
                                                        Next
                                                        arrField = CreateUtilComDep.GetSQLFields()
                                                        BLLDF.AddData(1, arrField, TmpTablCalTOC)
                                                    End If
                                                    ' The split inside this loop depends on the row
                                                    ' position N, not on the number of linked accounts,
                                                    ' so every account linked to one of the first five
                                                    ' rows gets its own TmpTabl row.
                                                    For MyULUCC = 0 To MatrixiRsTable1.Count - 1
                                                        ' Accounts linked to the first five rows become
                                                        ' their own TmpTabl rows with one column per
                                                        ' category 4 account. Accounts linked to any later
                                                        ' row are instead added into the single TOC row.
                                                        If N < 5 Then

                                                            MyRandomCode = Trim(Format(MatrixiRsTable1.Item(MyULUCC).Item("Code").ToString, "{0}"))

                                                            Dim CreateUtilComDep As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                                                            CreateUtilComDep.SetSQLFields("CCCode", MyRandomCode, 1)
                                                            arrField = CreateUtilComDep.GetSQLFields()
                                                            ' The row is inserted with only CCCode. Its amounts
                                                            ' arrive one column at a time through the updates
                                                            ' below, keyed on that code.
                                                            BLLDF.AddData(1, arrField, TmpTabl)

                                                            ' MyCategory is changed inside the Case 5 branch
                                                            ' only to build the category 4 query, and it is set
                                                            ' back to 5 after the linked-account loop ends. If a
                                                            ' row throws before that reset, the per-row Catch
                                                            ' restores the value the row started with.
                                                            MyCategory = 4

                                                            If (g_nDatabaseType = 1) Then
                                                                sSql = "SELECT Nr, Code, Description, ReportDesc, preCC FROM dbo.[Chart of Accounts] Where (((Category) = " & MyCategory & ") AND ((Kind) = 4) ) ORDER BY Code"
                                                            Else
                                                                sSql = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].ReportDesc, [Chart of Accounts].preCC From [Chart of Accounts] Where ((([Chart of Accounts].Category) = " & Format(MyCategory) & ") And (([Chart of Accounts].Kind) = 4) ) ORDER BY [Chart of Accounts].Code;"
                                                            End If
                                                            ' The category 4 list is read again for every linked
                                                            ' account, in Code order, so each TmpTabl row gets
                                                            ' one turnover per cost object.
                                                            MatrixiTRsTable = BLLDF.ExecuteDataTable(1, sSql).DefaultView
                                                            ' Starts each linked account at 0 so that no
                                                            ' turnover from the previous account is carried
                                                            ' over.
                                                            dTotalAmount = 0

                                                            If MatrixiTRsTable.Count > 0 Then
                                                                ' Every category 4 account, preCC ones included,
                                                                ' gets a cell in this row. ReturnIndex picks the
                                                                ' column, not the loop position.
                                                                For MyMatrixiRsTable = 0 To MatrixiTRsTable.Count - 1
                                                                    N1 = Trim(Format(MatrixiTRsTable.Item(MyMatrixiRsTable).Item("Code").ToString, "{0}"))
                                                                    If (N1 = "140 BU_RIC") Then
                                                                        N1 = "140 BU_RIC"
                                                                    End If
                                                                    ' The fourth argument is False for ordinary
                                                                    ' cost-object cells and True only where report 51
                                                                    ' reads preCC accounts. The details table name
                                                                    ' travels with every call.
                                                                    dTotalAmount = frmPrintBox9GL.GetTurnOver(MyRandomCode, N1, TmpTablCalCC1, False, 0)
                                                                    ' Passing through the Standard format string rounds
                                                                    ' the turnover to two decimals before it is stored.
                                                                    ' Example: 1234.567 becomes "1,234.57" and then
                                                                    ' 1234.57.
                                                                    dTotalAmount = Format(dTotalAmount, "Standard")

                                                                    ' The turnover is stored with its sign reversed: a
                                                                    ' result of 1234.57 is written as -1234.57.
                                                                    ' VarLimitic is a String, so the negated amount is
                                                                    ' passed on as text.
                                                                    VarLimitic = dTotalAmount * (-1)
                                                                    MyMatrixTotal = ReturnIndex(N1)

                                                                    Dim CreateUtilT As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                                                    ' Columns are numbered from 1, so a ReturnIndex of 0
                                                                    ' writes PercentAmount1 and a ReturnIndex of 29
                                                                    ' writes PercentAmount30.
                                                                    CreateUtilT.SetSQLFields("PercentAmount" & MyMatrixTotal + 1, VarLimitic, 0)
                                                                    arrField = CreateUtilT.GetSQLFields()
                                                                    arrWhere = Nothing
                                                                    rt = 0
                                                                    ReDim Preserve arrWhere(rt)
                                                                    arrWhere(rt).Name = "CCCode"
                                                                    ' arrField and arrWhere are not declared in this
                                                                    ' method, so they are shared state. Every update
                                                                    ' resets arrWhere to a single entry, whose Value
                                                                    ' carries the comparison operator together with the
                                                                    ' quoted code.
                                                                    arrWhere(rt).Value = " = '" & MyRandomCode & "'"

                                                                    BLLDF.UpdateData(1, arrField, TmpTabl, arrWhere)

                                                                Next MyMatrixiRsTable
                                                            End If

                                                        Else

                                                            ' Accounts linked to rows from position 5 onwards
                                                            ' write no TmpTabl row. Their turnovers are added
                                                            ' into the TOC row instead.
                                                            MyRandomCode = Trim(Format(MatrixiRsTable1.Item(MyULUCC).Item("Code").ToString, "{0}"))

                                                            MyCategory = 4

                                                            If (g_nDatabaseType = 1) Then
                                                                sSql = "SELECT Nr, Code, Description, ReportDesc, preCC FROM dbo.[Chart of Accounts] Where (((Category) = " & MyCategory & ") AND ((Kind) = 4) ) ORDER BY Code"
                                                            Else
                                                                sSql = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].ReportDesc, [Chart of Accounts].preCC From [Chart of Accounts] Where ((([Chart of Accounts].Category) = " & Format(MyCategory) & ") And (([Chart of Accounts].Kind) = 4) ) ORDER BY [Chart of Accounts].Code;"
                                                            End If
                                                            ' Same category 4 list as for the first five rows,
                                                            ' so TOC columns and TmpTabl columns use the same
                                                            ' positions.
                                                            MatrixiTRsTable = BLLDF.ExecuteDataTable(1, sSql).DefaultView

                                                            dTotalAmount = 0
                                                            If MatrixiTRsTable.Count > 0 Then
                                                                For MyMatrixiRsTable = 0 To MatrixiTRsTable.Count - 1
                                                                    ' Cleared for each account so that the TOC total
                                                                    ' below adds only this account's turnover.
                                                                    PreCCData = 0
                                                                    N1 = Trim(Format(MatrixiTRsTable.Item(MyMatrixiRsTable).Item("Code").ToString, "{0}"))

                                                                    dTotalAmount = frmPrintBox9GL.GetTurnOver(MyRandomCode, N1, TmpTablCalCC1, False, 0)
                                                                    dTotalAmount = Format(dTotalAmount, "Standard")


                                                                    ' Negated in the same way as the matrix cells, so
                                                                    ' the TOC row adds amounts with the same sign as the
                                                                    ' TmpTabl columns.
                                                                    PreCCData = dTotalAmount * (-1)
                                                                    ' Example: if ReturnIndex returns 2 for an account,
                                                                    ' its amount goes to TOCAmount3, the same position
                                                                    ' as PercentAmount3 in the TmpTabl rows.
                                                                    MyMatrixTotal = ReturnIndex(N1)


                                                                    Dim CreateUtilTOC As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                                                    ' The whole TOC table is read for every account, so
                                                                    ' the value read back already includes every earlier
                                                                    ' update made in this call.
                                                                    sSql = "SELECT * from [" & TmpTablCalTOC & "];"
                                                                    MatrixiTeRsTable = BLLDF.ExecuteDataTable(1, sSql).DefaultView

                                                                    If MatrixiTeRsTable.Count > 0 Then
                                                                        ' Adds into the running total rather than replacing
                                                                        ' it. Row 0 is the only TOC row. Example: a column
                                                                        ' holding 100 plus a turnover of -40, which is
                                                                        ' negated to 40, is written back as 140.
                                                                        MyULCalcpre = g_DataFunctions.GetValue(MatrixiTeRsTable(0).Item("TOCAmount" & MyMatrixTotal + 1).ToString, False)
                                                                        PreCCData = MyULCalcpre + PreCCData
                                                                    End If

                                                                    ' Writes the new running total to the column chosen
                                                                    ' by ReturnIndex plus one.
                                                                    CreateUtilTOC.SetSQLFields("TOCAmount" & MyMatrixTotal + 1, PreCCData, 0)
                                                                    arrField = CreateUtilTOC.GetSQLFields()
                                                                    arrWhere = Nothing
                                                                    rt = 0
                                                                    ReDim Preserve arrWhere(rt)
                                                                    arrWhere(rt).Name = "TOCShares"
                                                                    arrWhere(rt).Value = " = '" & MyrecordCount & "'"

                                                                    ' Keyed on TOCShares = "30", the only row in the
                                                                    ' table.
                                                                    BLLDF.UpdateData(1, arrField, TmpTablCalTOC, arrWhere)

                                                                Next MyMatrixiRsTable
                                                            End If

                                                        End If
                                                    Next MyULUCC
                                                End If
                                                MyCategory = 5
                                            ' Reached on pass 1 of report 50. Each category 4 row
                                            ' may become one CO row.
                                            Case 4
                                                ' preCC accounts are skipped here. Only the other
                                                ' category 4 accounts get a CO row.
                                                If (MatrixiRsTable.Item(N).Item("preCC")) Then
                                                Else

                                                    ' Same choice as in the pre-list: ReportDesc when it
                                                    ' has text, otherwise Description.
                                                    sResults = Format(MatrixiRsTable.Item(N).Item("ReportDesc").ToString, "{0}")
                                                    If sResults = "" Then
                                                        sResults = Format(MatrixiRsTable.Item(N).Item("Description").ToString, "{0}")
                                                    End If
                                                    RandomCode = Format(MatrixiRsTable.Item(N).Item("Code").ToString, "{0}")
                                                    MyCRandomCode1 = Format(MatrixiRsTable.Item(N).Item("Nr").ToString, "{0}")

                                                    ' The paged build lists at most the first 18 cost
                                                    ' objects. The full build below has no such cap.
                                                    If N < 18 Then

                                                        ' The account Nr is handed to ReturnCode with
                                                        ' selector 0 below to get the code written as
                                                        ' COCode.
                                                        MyCostSharingNoAIF = Format(MatrixiRsTable.Item(N).Item("Nr").ToString, "{0}")

                                                        ' The CO row takes the code returned by ReturnCode
                                                        ' for this Nr rather than the Code column, and its
                                                        ' AmountPerCO is that code's turnover.
                                                        CCCODE = ReturnCode(MyCostSharingNoAIF, 0)

                                                        ' This is the one-argument GetTurnOver, not the
                                                        ' form's. Its result becomes AmountPerCO as
                                                        ' returned, with neither the Standard rounding nor
                                                        ' the sign reversal used for matrix cells.
                                                        dTmpDebit = GetTurnOver(CCCODE)

                                                        Dim CreateutPercentReCalculated As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                                        CreateutPercentReCalculated.SetSQLFields("COCode", CCCODE, 1)
                                                        CreateutPercentReCalculated.SetSQLFields("CODesc", sResults, 1)
                                                        CreateutPercentReCalculated.SetSQLFields("AmountPerCO", dTmpDebit, 0)
                                                        arrField = CreateutPercentReCalculated.GetSQLFields()
                                                        BLLDF.AddData(1, arrField, TmpTablCallCO)
                                                        arrField = Nothing
                                                    End If
                                                End If

                                        End Select
                                    Else
                                        ' Paged report 51: pass 0 sends the preCC = 0 category 3
                                        ' rows to Case 4 for the CO list, and pass 1 sends
                                        ' category 5 rows to Case 5 for the matrix rows.
                                        Select Case MyCategory
                                            Case 5
                                                ' Both column counters start from 0 for each
                                                ' category 5 row and again for each linked account
                                                ' below.
                                                MyPreCCCount = 0
                                                MyULSharesLoop = 0
                                                ' Fills MatrixiRsTable1 with the accounts whose
                                                ' LinkKA equals this row's Nr. A row with no linked
                                                ' accounts writes nothing.
                                                Dim MyCCcount As Boolean = FindADORecord(0, 1, MatrixiRsTable1, "Chart of Accounts", "LinkKA", MyCCascd, "", False)

                                                If MatrixiRsTable1.Count > 0 Then
                                                    If N = 2 Then

                                                    End If

                                                    For MyULUCC = 0 To MatrixiRsTable1.Count - 1
                                                        ' With both counters starting again here, preCC
                                                        ' columns begin at PercentAmount1 and ordinary
                                                        ' columns at PercentAmount6 in every TmpTabl row.
                                                        MyPreCCCount = 0
                                                        MyULSharesLoop = 0

                                                        ' The paged build gives rows 0 to 4 their own matrix
                                                        ' rows and the full build rows 0 and 1. In both
                                                        ' builds the report 51 share rows are built for the
                                                        ' first two category 5 accounts only.
                                                        If N < 5 Then
                                                            MyRandomCode = Trim(Format(MatrixiRsTable1.Item(MyULUCC).Item("Code").ToString, "{0}"))

                                                            Dim CreateUtilComDep As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                                                            CreateUtilComDep.SetSQLFields("CCCode", MyRandomCode, 1)
                                                            arrField = CreateUtilComDep.GetSQLFields()
                                                            BLLDF.AddData(1, arrField, TmpTabl)

                                                            ' MyCategory is set to 3 here to build the query and
                                                            ' is set back to 5 only after the linked-account
                                                            ' loop. If a row throws in between, the per-row
                                                            ' Catch restores the value the row started with.
                                                            MyCategory = 3

                                                            If (g_nDatabaseType = 1) Then
                                                                ' Category 3 accounts of Kind 4 with no preCC
                                                                ' filter, so preCC and ordinary accounts come in one
                                                                ' list in Code order. The branch below sends them to
                                                                ' different column groups.
                                                                sSql = "SELECT Nr, Code, Description, ReportDesc, preCC FROM dbo.[Chart of Accounts] Where (((Category) = " & MyCategory & ") AND ((Kind) = 4) ) ORDER BY Code"
                                                            Else
                                                                sSql = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].ReportDesc, [Chart of Accounts].preCC From [Chart of Accounts] Where ((([Chart of Accounts].Category) = " & Format(MyCategory) & ") And (([Chart of Accounts].Kind) = 4) ) ORDER BY [Chart of Accounts].Code;"
                                                            End If
                                                            MatrixiTRsTable = BLLDF.ExecuteDataTable(1, sSql).DefaultView
                                                            dTotalAmount = 0
                                                            If MatrixiTRsTable.Count > 0 Then
                                                                For MyMatrixiRsTable = 0 To MatrixiTRsTable.Count - 1
                                                                    N1 = Trim(Format(MatrixiTRsTable.Item(MyMatrixiRsTable).Item("Code").ToString, "{0}"))
                                                                    ' With Option Strict Off, preCC converts to Boolean:
                                                                    ' any non-zero value such as -1 is True and 0 is
                                                                    ' False. A NULL preCC cannot convert, throws, and
                                                                    ' the per-row Catch skips the rest of the row.
                                                                    If (MatrixiTRsTable.Item(MyMatrixiRsTable).Item("preCC")) Then
                                                                        ' preCC accounts fill PercentAmount1 to
                                                                        ' PercentAmount5 in query order, at most five per
                                                                        ' cost centre. The cost-sharing block later reads
                                                                        ' back PercentAmount1 to PercentAmount3 as the preCC
                                                                        ' totals.
                                                                        If MyPreCCCount < 5 Then
                                                                            ' True marks this turnover as read for a preCC
                                                                            ' account.
                                                                            dTotalAmount = frmPrintBox9GL.GetTurnOver(MyRandomCode, N1, TmpTablCalCC1, True, 0)
                                                                            dTotalAmount = Format(dTotalAmount, "Standard")
                                                                            VarLimitic = dTotalAmount * (-1)
                                                                            MyMatrixTotal = ReturnIndex(N1)


                                                                            Dim CreateutPercentReCalculated1 As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                                                            CreateutPercentReCalculated1.SetSQLFields("PercentAmount" & MyPreCCCount + 1, VarLimitic, 0)
                                                                            arrField = CreateutPercentReCalculated1.GetSQLFields()
                                                                            arrWhere = Nothing
                                                                            rt = 0
                                                                            ReDim Preserve arrWhere(rt)
                                                                            arrWhere(rt).Name = "CCCode"
                                                                            arrWhere(rt).Value = " = '" & MyRandomCode & "'"

                                                                            BLLDF.UpdateData(1, arrField, TmpTabl, arrWhere)
                                                                            ' Moves the next preCC account of this cost centre
                                                                            ' to the next column, up to PercentAmount5.
                                                                            MyPreCCCount = MyPreCCCount + 1
                                                                        End If
                                                                    Else

                                                                        ' The window is tested against the account's
                                                                        ' position in this list, and that position counts
                                                                        ' the preCC accounts too.
                                                                        If MyMatrixiRsTable >= FrmUpToDate And MyMatrixiRsTable < ToUptoDate Then

                                                                            ' Accounts that are not preCC fill PercentAmount6
                                                                            ' onwards, at most 18, which ends at
                                                                            ' PercentAmount23. Example: the third such account
                                                                            ' inside the window has MyULSharesLoop 2 and lands
                                                                            ' in PercentAmount8. The counter restarts at 0 for
                                                                            ' each linked cost centre, so every TmpTabl row uses
                                                                            ' the same column positions.
                                                                            If (MyULSharesLoop < 18) Then
                                                                                ' False here, as for every ordinary cost-object
                                                                                ' cell.
                                                                                dTotalAmount = frmPrintBox9GL.GetTurnOver(MyRandomCode, N1, TmpTablCalCC1, False, 0)
                                                                                dTotalAmount = Format(dTotalAmount, "Standard")
                                                                                VarLimitic = dTotalAmount * (-1)
                                                                                Dim CreateutPercentReCalculated As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                                                                CreateutPercentReCalculated.SetSQLFields("PercentAmount" & MyULSharesLoop + 6, VarLimitic, 0)
                                                                                arrField = CreateutPercentReCalculated.GetSQLFields()
                                                                                arrWhere = Nothing
                                                                                rt = 0
                                                                                ReDim Preserve arrWhere(rt)
                                                                                arrWhere(rt).Name = "CCCode"
                                                                                arrWhere(rt).Value = " = '" & MyRandomCode & "'"

                                                                                BLLDF.UpdateData(1, arrField, TmpTabl, arrWhere)
                                                                                ' Counts only the accounts actually written, so
                                                                                ' skipped accounts leave no gap in the columns.
                                                                                MyULSharesLoop = MyULSharesLoop + 1
                                                                            End If
                                                                        End If
                                                                    End If
                                                                Next MyMatrixiRsTable
                                                            End If

                                                        Else

                                                        End If
                                                    Next MyULUCC
                                                End If

                                                MyCategory = 5

                                            ' Paged report 51, pass 0. The rows here come from the
                                            ' preCC = 0 category 3 list.
                                            Case 4

                                                ' Same ReportDesc-or-Description choice as above.
                                                sResults = Format(MatrixiRsTable.Item(N).Item("ReportDesc").ToString, "{0}")
                                                If sResults = "" Then
                                                    sResults = Format(MatrixiRsTable.Item(N).Item("Description").ToString, "{0}")
                                                End If
                                                RandomCode = Format(MatrixiRsTable.Item(N).Item("Code").ToString, "{0}")
                                                Dim CreateutPercentReCalculated As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                                ' The report 51 CO rows carry no turnover.
                                                ' AmountPerCO is written as 0.
                                                dTmpDebit = 0
                                                ' AmountPerCO is written as 0 in report 51. The cap
                                                ' of 18 counts from 0 here, because MyULSharesLoop
                                                ' is reset only in the category 5 branch, which runs
                                                ' on the later pass.
                                                If MyULSharesLoop < 18 Then
                                                    CreateutPercentReCalculated.SetSQLFields("COCode", RandomCode, 1)
                                                    CreateutPercentReCalculated.SetSQLFields("CODesc", sResults, 1)
                                                    CreateutPercentReCalculated.SetSQLFields("AmountPerCO", dTmpDebit, 0)
                                                    arrField = CreateutPercentReCalculated.GetSQLFields()
                                                    BLLDF.AddData(1, arrField, TmpTablCallCO)
                                                    arrField = Nothing
                                                    ' Counts CO rows so that the list stops at 18
                                                    ' entries, matching the 18 columns from
                                                    ' PercentAmount6 onwards.
                                                    MyULSharesLoop = MyULSharesLoop + 1
                                                End If

                                        End Select
                                    End If
                                Catch ex As Exception
                                    ' Restores the category for the next row. Without this, a row
                                    ' that failed inside a Case 5 branch would leave 3 or 4 behind
                                    ' and send the rows after it to another Case.
                                    MyCategory = nRowCategory
                                End Try
                            Next N
                        End If
                        ' A failure in the cost-sharing block ends that block without a message.
                        ' The share rows keep whatever was written before the failure.
                        Try
                            Select Case Myi
                                Case 1
                                    ' Report 50 spreads each rule over cost-object members into
                                    ' the single share row keyed "30". Report 51 in the Else
                                    ' branch builds one share row per category 5 account.
                                    If (frmPrintBox9GL.opt0.Checked = True) Then
                                        ' Seeds the single share row keyed "30" with zeros in all
                                        ' thirty ULAmount columns. Every update below is keyed on
                                        ' this code, so the seed has to exist first.
                                        RandomCode = "30"
                                        PreCCData = 0
                                        arrField = Nothing
                                        Dim CreateUtilUL As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                        CreateUtilUL.SetSQLFields("CCShares", RandomCode, 1)
                                        For DepositVal As Integer = 1 To 30
                                            CreateUtilUL.SetSQLFields("ULAmount" & DepositVal, PreCCData, 0)
                                        Next
                                        arrField = CreateUtilUL.GetSQLFields()
                                        ' The seed is inserted before the rules are read, because
                                        ' every update below looks the row up by its key.
                                        BLLDF.AddData(1, arrField, TmpTablCalCC)
                                        If (g_nDatabaseType = 1) Then
                                            ' Every distinct CodeNrLink in CostSharing is one
                                            ' rule. The two database types use the same query
                                            ' apart from how the sort column is written.
                                            sSql = "SELECT DISTINCT [CostSharing].CodeNrLink FROM [CostSharing] order by [CostSharing].CodeNrLink"
                                        Else
                                            sSql = "SELECT DISTINCT [CostSharing].CodeNrLink FROM [CostSharing] Order by CodeNrLink;"
                                        End If
                                        ' Each distinct CodeNrLink is one sharing rule. Its member
                                        ' rows are then fetched ordered by CodeNr.
                                        MyCostSRsTable = BLLDF.ExecuteDataTable(1, sSql).DefaultView
                                        If Not (MyCostSRsTable.Count = 0) Then
                                            MyCSRsTable = 0
                                            For MyCSRsTable = 0 To MyCostSRsTable.Count - 1
                                                dTmpDebit = 0
                                                ' The CodeNrLink is kept as text for MyLinkNr and as
                                                ' an Integer for the member query.
                                                SharesRanCode1 = Format(MyCostSRsTable.Item(MyCSRsTable).Item("CodeNrLink").ToString, "{0}")
                                                MyCodeNrLink = Format(MyCostSRsTable.Item(MyCSRsTable).Item("CodeNrLink").ToString, "{0}")
                                                ' The CodeNrLink is joined in as a number, unquoted,
                                                ' so only the rows of this one rule are returned,
                                                ' ordered by CodeNr.
                                                sSql = "SELECT * FROM CostSharing WHERE ((CodeNrLink) = " & MyCodeNrLink & ") ORDER BY CodeNr;"
                                                MatrixiRsTable1 = BLLDF.ExecuteDataTable(1, sSql).DefaultView
                                                If Not (MatrixiRsTable1.Count = 0) Then
                                                    ' Read again from the first member row. It equals
                                                    ' the filter value, so the code looked up next
                                                    ' belongs to the rule itself.
                                                    MyCodeNrLink = Format(MatrixiRsTable1.Item(0).Item("CodeNrLink").ToString, "{0}")
                                                    ' Code of the rule's own account. It is passed with
                                                    ' every detail row of this rule.
                                                    SharesRanCode = ReturnCode(MyCodeNrLink, 0)
                                                    Dim MyCONrPre As Boolean = False
                                                    ' ReturnCode with 4 is read as a Boolean. A header
                                                    ' detail row is written only for rules whose code is
                                                    ' not preCC.
                                                    MyCONrPre = ReturnCode(MyCodeNrLink, 4)
                                                    If Not MyCONrPre Then
                                                        ' A call with 0 in the third argument and zeros for
                                                        ' position and amount writes a header row. The
                                                        ' member calls below pass 1 with a position and an
                                                        ' amount.
                                                        frmPrintBox9GL.CreateCostSharingDetails(RandomCode, SharesRanCode, 0, TmpTablCalc, 0, 0)
                                                    End If
                                                    MysharesCodeI = 0
                                                    ' Base amount of the rule: the one-argument turnover
                                                    ' of the rule's own account, before any percentage.
                                                    CCCODE = ReturnCode(MyCodeNrLink, 0)
                                                    dTmpDebit = GetTurnOver(CCCODE)
                                                    MyULUCC = 0
                                                    ' Members are visited in CodeNr order, and each one
                                                    ' writes at most one detail row and one share
                                                    ' update.
                                                    For MyULUCC = 0 To MatrixiRsTable1.Count - 1
                                                        PreCCData = 0
                                                        MyCostSharingNoAIF = Format(MatrixiRsTable1.Item(MyULUCC).Item("CodeNr").ToString, "{0}")
                                                        ' Selector 2 returns the member's category, compared
                                                        ' as text below.
                                                        MyCSCategory = ReturnCode(MyCostSharingNoAIF, 2)
                                                        ' In report 50 only cost-object members, category
                                                        ' "4", receive a share.
                                                        If MyCSCategory = "4" Then
                                                            CCCODE = ReturnCode(MyCostSharingNoAIF, 0)
                                                            MyLinkNr = SharesRanCode1
                                                            ' The member's stored percentage under this rule,
                                                            ' looked up by member and rule.
                                                            CSPercent = ReturnCSPercent(MyCostSharingNoAIF, MyLinkNr, 0)
                                                            ' The stored percentage is converted to a fraction,
                                                            ' for example 12.5 to 0.125.
                                                            MySCostPercent = g_DataFunctions.GetValue(CSPercent / 100, False)
                                                            ' Example: a turnover of 1000 at 25 % gives 250.00
                                                            ' after the Standard rounding.
                                                            CalculatedAmount = dTmpDebit * MySCostPercent
                                                            ' Rounded to two decimals through the Standard
                                                            ' format before anything is stored.
                                                            CalculatedAmount = Format(CalculatedAmount, "Standard")
                                                            PreCCData = CalculatedAmount
                                                            ' The member's column position, the same position
                                                            ' its turnover has in the TmpTabl rows.
                                                            MyMatrixTotal = ReturnIndex(CCCODE)
                                                            ' The detail row receives the rounded share before
                                                            ' any sign change, while the share row below stores
                                                            ' it with its sign reversed.
                                                            frmPrintBox9GL.CreateCostSharingDetails(RandomCode, SharesRanCode, 1, TmpTablCalc, MyMatrixTotal, PreCCData)
                                                            Dim CreateutULShares As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                                            sSql = "SELECT * from [" & TmpTablCalCC & "];"
                                                            ' The share table is read again for every member, so
                                                            ' amounts written by earlier members and rules are
                                                            ' included.
                                                            MatrixiTeRsTable = BLLDF.ExecuteDataTable(1, sSql).DefaultView
                                                            If MatrixiTeRsTable.Count > 0 Then
                                                                ' Reads and writes the same ULAmount column of the
                                                                ' single share row, so each rule adds onto what
                                                                ' earlier rules put there.
                                                                MyULCalcpre = g_DataFunctions.GetValue(MatrixiTeRsTable(0).Item("ULAmount" & MyMatrixTotal + 1).ToString, False)
                                                                ' The stored share becomes the existing value minus
                                                                ' the new amount. Example: an existing value of 0
                                                                ' and an amount of 250 give 250 + 0, which is then
                                                                ' negated to -250. A second share of 100 in the same
                                                                ' column then gives 100 + 250 = 350, which is
                                                                ' written as -350.
                                                                PreCCData += MyULCalcpre * -1
                                                                PreCCData *= -1
                                                            End If
                                                            ' Column position plus one, as for the other
                                                            ' numbered columns.
                                                            CreateutULShares.SetSQLFields("ULAmount" & MyMatrixTotal + 1, PreCCData, 0)
                                                            arrField = CreateutULShares.GetSQLFields()
                                                            arrWhere = Nothing
                                                            rt = 0
                                                            ReDim Preserve arrWhere(rt)
                                                            arrWhere(rt).Name = "CCShares"
                                                            arrWhere(rt).Value = " = '" & RandomCode & "'"
                                                            ' Keyed on CCShares = "30", the single report 50
                                                            ' share row.
                                                            BLLDF.UpdateData(1, arrField, TmpTablCalCC, arrWhere)
                                                        End If
                                                    Next MyULUCC
                                                End If
                                            Next MyCSRsTable
                                        End If
                                    Else
                                        ' Report 51 spreads the preCC totals of each category 5
                                        ' account over its cost-centre members.
                                        MyCategory1 = 5
                                        If (g_nDatabaseType = 1) Then
                                            sSql = "SELECT * FROM dbo.[Chart of Accounts] Where (((Category) = " & MyCategory1 & ") AND ((Kind) = 1) And ((preCC) = 0)) ORDER BY Code"
                                        Else
                                            sSql = "SELECT * FROM [Chart of Accounts] Where Category = " & MyCategory1 & " AND Kind = 1 And preCC <> -1 ORDER BY Code"
                                        End If
                                        ' Same category 5 list and filters as the pass 1 query, so
                                        ' the share rows follow the same Code order as the matrix
                                        ' rows.
                                        MatrixiulRsTable = BLLDF.ExecuteDataTable(1, sSql).DefaultView
                                        If MatrixiulRsTable.Count > 0 Then
                                            For MyULSharesALL = 0 To MatrixiulRsTable.Count - 1
                                                ' Shares are built for the first two category 5
                                                ' accounts only, matching the two TmpTabl rows the
                                                ' full build writes.
                                                If MyULSharesALL < 2 Then
                                                    ' This code becomes the CCShares key of the share
                                                    ' row built for the account.
                                                    RandomCode = Trim(Format(MatrixiulRsTable.Item(MyULSharesALL).Item("Code").ToString, "{0}"))
                                                    Try
                                                        Dim MyCCCode As String = String.Empty
                                                        ' MyCategory was set to 5 before the pass 1 query,
                                                        ' and the row loop sets it back to 5 after each row,
                                                        ' so this test holds here.
                                                        If MyCategory = 5 Then
                                                            MyCCNr = Trim(Format(MatrixiulRsTable.Item(MyULSharesALL).Item("Nr").ToString, "{0}"))
                                                            ' Same LinkKA lookup as in the row loop, so the sums
                                                            ' below cover the same accounts that received
                                                            ' TmpTabl rows.
                                                            Dim MyCCcount As Boolean = FindADORecord(0, 1, MatrixiulRsTable1, "Chart of Accounts", "LinkKA", MyCCNr, "", False)
                                                            If MatrixiulRsTable1.Count > 0 Then
                                                                dTmpDebit = 0
                                                                ' The three sums start again from 0 for each
                                                                ' category 5 account that has linked accounts.
                                                                dPreCCAmount1 = 0
                                                                dPreCCAmount2 = 0
                                                                dPreCCAmount3 = 0
                                                                Dim MyLinkCount As Integer
                                                                MyLinkCount = 0
                                                                For MyLinkCount = 0 To MatrixiulRsTable1.Count - 1
                                                                    MyCCCode = Trim(Format(MatrixiulRsTable1.Item(MyLinkCount).Item("Code").ToString, "{0}"))
                                                                    ' Single quotes in the code are doubled for the SQL
                                                                    ' literal. Example: a code A'B becomes 'A''B' in the
                                                                    ' query.
                                                                    sSql = "SELECT * from [" & TmpTabl & "] where [" & TmpTabl & "].CCCode = '" & Replace(MyCCCode, "'", "''") & "';"
                                                                    ' Usually one TmpTabl row per code, but every
                                                                    ' matching row is added into the sums.
                                                                    MatrixUpRsTable = BLLDF.ExecuteDataTable(1, sSql).DefaultView
                                                                    If Not (MatrixUpRsTable.Count = 0) Then
                                                                        MysharesCodeI = 0
                                                                        For MysharesCodeI = 0 To MatrixUpRsTable.Count - 1
                                                                            ' Sums the first three preCC columns over every
                                                                            ' TmpTabl row linked to this account. These columns
                                                                            ' are filled on pass 1 above, so this block has to
                                                                            ' run after that pass. An account with no linked
                                                                            ' rows leaves all three sums at 0.
                                                                            dPreCCAmount1 += g_DataFunctions.GetValue(MatrixUpRsTable(MysharesCodeI).Item("PercentAmount1").ToString, False)
                                                                            dPreCCAmount2 += g_DataFunctions.GetValue(MatrixUpRsTable(MysharesCodeI).Item("PercentAmount2").ToString, False)
                                                                            dPreCCAmount3 += g_DataFunctions.GetValue(MatrixUpRsTable(MysharesCodeI).Item("PercentAmount3").ToString, False)
                                                                        Next MysharesCodeI
                                                                    End If
                                                                Next MyLinkCount
                                                            End If
                                                        End If
                                                    Catch ex As Exception
                                                    End Try
                                                    ' The working amount and the chosen sum start from 0
                                                    ' for each share row.
                                                    PreCCData = 0
                                                    SharePor = 0
                                                    arrField = Nothing
                                                    Dim CreateUtilUL As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                                    ' Seeds this account's share row with thirty zero
                                                    ' columns, keyed by its code. The updates below find
                                                    ' it by that key.
                                                    CreateUtilUL.SetSQLFields("CCShares", RandomCode, 1)
                                                    For DepositVal As Integer = 1 To 30
                                                        CreateUtilUL.SetSQLFields("ULAmount" & DepositVal, PreCCData, 0)
                                                    Next
                                                    arrField = CreateUtilUL.GetSQLFields()
                                                    BLLDF.AddData(1, arrField, TmpTablCalCC)
                                                    If (g_nDatabaseType = 1) Then
                                                        sSql = "SELECT DISTINCT [CostSharing].CodeNrLink FROM [CostSharing] order by [CostSharing].CodeNrLink"
                                                    Else
                                                        sSql = "SELECT DISTINCT [CostSharing].CodeNrLink FROM [CostSharing] Order by CodeNrLink;"
                                                    End If
                                                    ' The same rule list is read again for each of the
                                                    ' two category 5 accounts.
                                                    MyCostSRsTable = BLLDF.ExecuteDataTable(1, sSql).DefaultView
                                                    If Not (MyCostSRsTable.Count = 0) Then
                                                        Dim MyrecordCount1 As Short = 0
                                                        MyCSRsTable = 0
                                                        For MyCSRsTable = 0 To MyCostSRsTable.Count - 1
                                                            dTmpDebit = 0
                                                            SharesRanCode1 = Format(MyCostSRsTable.Item(MyCSRsTable).Item("CodeNrLink").ToString, "{0}")
                                                            MyCodeNrLink = Format(MyCostSRsTable.Item(MyCSRsTable).Item("CodeNrLink").ToString, "{0}")
                                                            ' Selector 4 gives the rule's preCC flag as a
                                                            ' Boolean.
                                                            MyPreCC = ReturnCode(MyCodeNrLink, 4)
                                                            ' Only sharing rules whose own code is preCC are
                                                            ' spread here. SharePor selects which of the three
                                                            ' preCC sums the percentages apply to.
                                                            If MyPreCC Then
                                                                ' ReturnIndexPreCC maps the rule's own code to 0, 1
                                                                ' or 2, the sum that this rule spreads.
                                                                SharePor = ReturnIndexPreCC(ReturnCode(MyCodeNrLink, 0))
                                                                sSql = "SELECT * FROM CostSharing WHERE ((CodeNrLink) = " & MyCodeNrLink & ") ORDER BY CodeNr;"
                                                                MatrixiRsTable1 = BLLDF.ExecuteDataTable(1, sSql).DefaultView
                                                                If Not (MatrixiRsTable1.Count = 0) Then
                                                                    MyCodeNrLink = Format(MatrixiRsTable1.Item(0).Item("CodeNrLink").ToString, "{0}")
                                                                    SharesRanCode = ReturnCode(MyCodeNrLink, 0)
                                                                    MysharesCodeI = 0
                                                                    ' In report 51 every preCC rule gets a header row.
                                                                    ' Report 50 writes headers only for rules that are
                                                                    ' not preCC.
                                                                    frmPrintBox9GL.CreateCostSharingDetails(RandomCode, SharesRanCode, 0, TmpTablCalc, 0, 0)
                                                                    MyULUCC = 0
                                                                    For MyULUCC = 0 To MatrixiRsTable1.Count - 1
                                                                        PreCCData = 0
                                                                        MyCostSharingNoAIF = Format(MatrixiRsTable1.Item(MyULUCC).Item("CodeNr").ToString, "{0}")
                                                                        MyCSCategory = ReturnCode(MyCostSharingNoAIF, 2)
                                                                        ' Only cost-centre members, category "3", receive a
                                                                        ' share in report 51.
                                                                        If MyCSCategory = "3" Then
                                                                            CCCODE = ReturnCode(MyCostSharingNoAIF, 0)
                                                                            ' ReturnIndexCC gives the member's position among
                                                                            ' the cost-centre columns, the position that the
                                                                            ' paging window covers.
                                                                            MyMatrixTotal = ReturnIndexCC(CCCODE)
                                                                            ' The window test uses the column index before the
                                                                            ' page shift below, so it compares against the same
                                                                            ' unshifted bounds that were set on the category 3
                                                                            ' pass.
                                                                            If MyMatrixTotal >= FrmUpToDate And MyMatrixTotal < ToUptoDate Then
                                                                                MyLinkNr = SharesRanCode1
                                                                                ' Percentage of this member under this rule,
                                                                                ' converted to a fraction on the next line.
                                                                                CSPercent = ReturnCSPercent(MyCostSharingNoAIF, MyLinkNr, 0)
                                                                                MySCostPercent = g_DataFunctions.GetValue(CSPercent / 100, False)
                                                                                ' Only three preCC sums exist, so only SharePor
                                                                                ' values 0 to 2 pick an amount.
                                                                                Select Case SharePor
                                                                                    Case 0
                                                                                        CalculatedAmount = dPreCCAmount1 * MySCostPercent
                                                                                    Case 1
                                                                                        CalculatedAmount = dPreCCAmount2 * MySCostPercent
                                                                                    Case 2
                                                                                        CalculatedAmount = dPreCCAmount3 * MySCostPercent
                                                                                End Select
                                                                                ' Rounded to two decimals before it is written
                                                                                ' anywhere.
                                                                                CalculatedAmount = Format(CalculatedAmount, "Standard")
                                                                                PreCCData = CalculatedAmount
                                                                                ' Converts the overall column index into the column
                                                                                ' on this page by subtracting 10 per page after the
                                                                                ' first. Example: index 23 on page 3 becomes 3,
                                                                                ' which the details call uses as position 3. Pages
                                                                                ' beyond 4 are not shifted.
                                                                                If nPageNumber = 2 Then
                                                                                    MyMatrixTotal = MyMatrixTotal - 10
                                                                                ElseIf nPageNumber = 3 Then
                                                                                    MyMatrixTotal = MyMatrixTotal - 20
                                                                                ElseIf nPageNumber = 4 Then
                                                                                    MyMatrixTotal = MyMatrixTotal - 30
                                                                                End If
                                                                                ' The detail row receives the amount at the
                                                                                ' page-relative position, before the sign change
                                                                                ' below.
                                                                                frmPrintBox9GL.CreateCostSharingDetails(RandomCode, SharesRanCode, 1, TmpTablCalc, MyMatrixTotal, PreCCData)
                                                                                Dim CreateutULShares As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                                                                sSql = "SELECT * from [" & TmpTablCalCC & "];"
                                                                                ' Reads every share row, not only this account's,
                                                                                ' and sums the chosen column over all of them.
                                                                                MatrixiTeRsTable = BLLDF.ExecuteDataTable(1, sSql).DefaultView
                                                                                MyULCalcpre = 0
                                                                                MyULRow = 0
                                                                                ULValue = 0
                                                                                If MatrixiTeRsTable.Count > 0 Then
                                                                                    ' Example: two share rows holding -100 and -50 in
                                                                                    ' the column give MyULCalcpre 150. A new amount of
                                                                                    ' 30 then gives (150 + 30) × -1 = -180, written to
                                                                                    ' this account's row.
                                                                                    For MyULRow = 0 To MatrixiTeRsTable.Count - 1
                                                                                        ULValue = g_DataFunctions.GetValue(MatrixiTeRsTable(MyULRow).Item("ULAmount" & MyMatrixTotal + 1).ToString, False)
                                                                                        MyULCalcpre += ULValue * -1
                                                                                    Next MyULRow
                                                                                    PreCCData = (MyULCalcpre + PreCCData) * -1
                                                                                End If
                                                                                ' A page-relative position of 30 or more names a
                                                                                ' column that does not exist. The field is then set
                                                                                ' on a missing column, and any exception ends the
                                                                                ' whole sharing step through the Catch below.
                                                                                CreateutULShares.SetSQLFields("ULAmount" & MyMatrixTotal + 1, PreCCData, 0)
                                                                                arrField = CreateutULShares.GetSQLFields()
                                                                                arrWhere = Nothing
                                                                                rt = 0
                                                                                ReDim Preserve arrWhere(rt)
                                                                                arrWhere(rt).Name = "CCShares"
                                                                                arrWhere(rt).Value = " = '" & RandomCode & "'"
                                                                                ' Keyed on this account's CCShares code, so only its
                                                                                ' row is updated, although the read-back summed all
                                                                                ' rows.
                                                                                BLLDF.UpdateData(1, arrField, TmpTablCalCC, arrWhere)
                                                                            End If
                                                                        End If
                                                                    Next MyULUCC
                                                                End If
                                                            End If
                                                        Next MyCSRsTable
                                                    End If
                                                End If
                                            Next MyULSharesALL
                                        End If
                                    End If
                            End Select
                        Catch ex As Exception

                        End Try
                    Else
                        ' Full build. The two passes read the same categories as the paged build
                        ' but visit every row.
                        If (frmPrintBox9GL.opt0.Checked = True) Then
                            Select Case Myi
                                Case 0
                                    MyCategory = 5
                                    If (g_nDatabaseType = 1) Then
                                        sSql = "SELECT * FROM dbo.[Chart of Accounts] Where (((Category) = " & MyCategory & ") AND ((Kind) = 1) And ((preCC) = 0)) ORDER BY Code"
                                    Else
                                        sSql = "SELECT * FROM [Chart of Accounts] Where (((Category) = " & MyCategory & ") AND ((Kind) = 1) And ((preCC) <> -1)) ORDER BY Code"
                                    End If
                                Case 1
                                    ' Category 4 accounts of Kind 4, preCC ones included. The row
                                    ' loop's Case 4 skips those.
                                    MyCategory = 4
                                    If (g_nDatabaseType = 1) Then
                                        sSql = "SELECT Nr, Code, Description, ReportDesc, preCC FROM dbo.[Chart of Accounts] Where (((Category) = " & MyCategory & ") AND ((Kind) = 4) ) ORDER BY Code"
                                    Else
                                        sSql = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].ReportDesc, [Chart of Accounts].preCC From [Chart of Accounts] Where ((([Chart of Accounts].Category) = " & Format(MyCategory) & ") And (([Chart of Accounts].Kind) = 4) ) ORDER BY [Chart of Accounts].Code;"
                                    End If
                            End Select
                        Else
                            Select Case Myi
                                Case 0
                                    ' Unlike the paged build, no preCC filter is used here. Case 4
                                    ' below receives both kinds of account and sorts them into the
                                    ' preCC list or the CO list.
                                    MyCategory = 3
                                    If (g_nDatabaseType = 1) Then
                                        sSql = "SELECT Nr, Code, Description, ReportDesc, preCC FROM dbo.[Chart of Accounts] Where (((Category) = " & MyCategory & ") AND ((Kind) = 4) ) ORDER BY Code"
                                    Else
                                        sSql = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].ReportDesc, [Chart of Accounts].preCC From [Chart of Accounts] Where ((([Chart of Accounts].Category) = " & Format(MyCategory) & ") And (([Chart of Accounts].Kind) = 4) ) ORDER BY [Chart of Accounts].Code;"
                                    End If
                                    ' Same switch as in the paged build: category 3 rows are
                                    ' selected but handled by the Case 4 branch of the row loop,
                                    ' which writes preCode or CO rows. A value of 3 matches no
                                    ' Case there.
                                    MyCategory = 4
                                Case 1
                                    ' Pass 1 of the full report 51 build reads the category 5
                                    ' accounts that become matrix rows.
                                    MyCategory = 5
                                    If (g_nDatabaseType = 1) Then
                                        sSql = "SELECT * FROM dbo.[Chart of Accounts] Where (((Category) = " & MyCategory & ") AND ((Kind) = 1) And ((preCC) = 0)) ORDER BY Code"
                                    Else
                                        sSql = "SELECT * FROM [Chart of Accounts] Where (((Category) = " & MyCategory & ") AND ((Kind) = 1) And ((preCC) <> -1)) ORDER BY Code"
                                    End If
                            End Select
                        End If

                        ' In the full build nStart and nEnd play no part: N runs over every row of
                        ' the list.
                        MatrixiRsTable = BLLDF.ExecuteDataTable(1, sSql).DefaultView
                        If MatrixiRsTable.Count > 0 Then
                            For N = 0 To MatrixiRsTable.Count - 1

                                ' Outside the per-row Try, as in the paged build, so a failed
                                ' conversion of Nr ends the filling through the outer Catch.
                                MyCCascd = Trim(Format(MatrixiRsTable.Item(N).Item("Nr").ToString, "{0}"))
                                Try
                                    If (frmPrintBox9GL.opt0.Checked = True) Then
                                        Select Case MyCategory
                                            Case 5
                                                ' Same LinkKA lookup as the paged build. A row
                                                ' without linked accounts writes nothing.
                                                Dim MyCCcount As Boolean = FindADORecord(0, 1, MatrixiRsTable1, "Chart of Accounts", "LinkKA", MyCCascd, "", False)
                                                If MatrixiRsTable1.Count > 0 Then
                                                    If MyrecordCount = "" Then
                                                        MyrecordCount = "30"
                                                        Dim CreateutPercentReCalculated As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                                                        CreateutPercentReCalculated.SetSQLFields("TOCShares", MyrecordCount, 1)

                                                        For DepositVal As Integer = 1 To 30
                                                            CreateutPercentReCalculated.SetSQLFields("TOCAmount" & DepositVal, PreCCData, 0)
                                                        Next
                                                        arrField = CreateutPercentReCalculated.GetSQLFields()
                                                        BLLDF.AddData(1, arrField, TmpTablCalTOC)
                                                    End If
                                                    ' Every linked account is fetched and queried. The N
                                                    ' < 2 test below decides only where its amounts go.
                                                    For MyULUCC = 0 To MatrixiRsTable1.Count - 1

                                                        MyRandomCode = Trim(Format(MatrixiRsTable1.Item(MyULUCC).Item("Code").ToString, "{0}"))

                                                        ' Set to 4 only to build the query. It is set back
                                                        ' to 5 after the linked-account loop.
                                                        MyCategory = 4

                                                        If (g_nDatabaseType = 1) Then
                                                            ' Only Code is selected here, the one column the
                                                            ' branches below read from these rows.
                                                            sSql = "SELECT Code FROM dbo.[Chart of Accounts] Where (((Category) = " & MyCategory & ") AND ((Kind) = 4) ) ORDER BY Code"
                                                        Else
                                                            sSql = "SELECT [Chart of Accounts].Code From [Chart of Accounts] Where ((([Chart of Accounts].Category) = " & Format(MyCategory) & ") And (([Chart of Accounts].Kind) = 4) ) ORDER BY [Chart of Accounts].Code;"
                                                        End If
                                                        ' Runs before the N < 2 test, so both the matrix
                                                        ' branch and the TOC branch use this list.
                                                        MatrixiTRsTable = BLLDF.ExecuteDataTable(1, sSql).DefaultView
                                                        ' In the full build only the first two rows get
                                                        ' their own TmpTabl rows. The accounts linked to
                                                        ' every later row are added into the single TOC row.
                                                        If N < 2 Then
                                                            Dim CreateUtilComDep As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                                                            CreateUtilComDep.SetSQLFields("CCCode", MyRandomCode, 1)
                                                            arrField = CreateUtilComDep.GetSQLFields()
                                                            ' Inserted with only CCCode. The cells below are
                                                            ' written column by column, keyed on that code.
                                                            BLLDF.AddData(1, arrField, TmpTabl)
                                                            dTotalAmount = 0
                                                            If MatrixiTRsTable.Count > 0 Then
                                                                For MyMatrixiRsTable = 0 To MatrixiTRsTable.Count - 1
                                                                    N1 = Trim(Format(MatrixiTRsTable.Item(MyMatrixiRsTable).Item("Code").ToString, "{0}"))
                                                                    If (N1 = "998") Then
                                                                        N1 = "998"
                                                                    End If
                                                                    ' False, as for every ordinary cost-object cell.
                                                                    dTotalAmount = frmPrintBox9GL.GetTurnOver(MyRandomCode, N1, TmpTablCalCC1, False, 0)
                                                                    dTotalAmount = Format(dTotalAmount, "Standard")

                                                                    VarLimitic = dTotalAmount * (-1)
                                                                    ' The column comes from ReturnIndex, not from the
                                                                    ' loop position, exactly as in the paged build.
                                                                    MyMatrixTotal = ReturnIndex(N1)

                                                                    Dim CreateutPercentReCalculated As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                                                                    CreateutPercentReCalculated.SetSQLFields("PercentAmount" & MyMatrixTotal + 1, VarLimitic, 0)
                                                                    arrField = CreateutPercentReCalculated.GetSQLFields()

                                                                    arrWhere = Nothing
                                                                    rt = 0
                                                                    ReDim Preserve arrWhere(rt)
                                                                    arrWhere(rt).Name = "CCCode"
                                                                    arrWhere(rt).Value = " = '" & MyRandomCode & "'"

                                                                    BLLDF.UpdateData(1, arrField, TmpTabl, arrWhere)

                                                                Next MyMatrixiRsTable
                                                            End If

                                                        Else
                                                            ' Rows from position 2 onwards write no TmpTabl row.
                                                            ' Their turnovers are added into the TOC row.
                                                            dTotalAmount = 0
                                                            If MatrixiTRsTable.Count > 0 Then
                                                                For MyMatrixiRsTable = 0 To MatrixiTRsTable.Count - 1
                                                                    PreCCData = 0
                                                                    N1 = Trim(Format(MatrixiTRsTable.Item(MyMatrixiRsTable).Item("Code").ToString, "{0}"))


                                                                    dTotalAmount = frmPrintBox9GL.GetTurnOver(MyRandomCode, N1, TmpTablCalCC1, False, 0)
                                                                    dTotalAmount = Format(dTotalAmount, "Standard")


                                                                    ' Negated so that the TOC total has the same sign as
                                                                    ' the matrix cells.
                                                                    PreCCData = dTotalAmount * (-1)
                                                                    MyMatrixTotal = ReturnIndex(N1)

                                                                    Dim CreateUtilTOC As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                                                                    sSql = "SELECT * from [" & TmpTablCalTOC & "];"
                                                                    MatrixiTeRsTable = BLLDF.ExecuteDataTable(1, sSql).DefaultView

                                                                    If MatrixiTeRsTable.Count > 0 Then
                                                                        ' Reads the stored total of this column from the
                                                                        ' single TOC row.
                                                                        MyULCalcpre = g_DataFunctions.GetValue(MatrixiTeRsTable(0).Item("TOCAmount" & MyMatrixTotal + 1).ToString, False)
                                                                        PreCCData = MyULCalcpre + PreCCData
                                                                    End If

                                                                    CreateUtilTOC.SetSQLFields("TOCAmount" & MyMatrixTotal + 1, PreCCData, 0)
                                                                    arrField = CreateUtilTOC.GetSQLFields()

                                                                    arrWhere = Nothing
                                                                    rt = 0
                                                                    ReDim Preserve arrWhere(rt)
                                                                    arrWhere(rt).Name = "TOCShares"
                                                                    arrWhere(rt).Value = " = '" & MyrecordCount & "'"

                                                                    ' Keyed on "30", the single TOC row seeded above.
                                                                    BLLDF.UpdateData(1, arrField, TmpTablCalTOC, arrWhere)

                                                                Next MyMatrixiRsTable
                                                            End If

                                                        End If
                                                    Next MyULUCC
                                                End If
                                                ' Restores category 5 for the next row after the
                                                ' query built with 4.
                                                MyCategory = 5

                                            Case 4
                                                ' preCC accounts are skipped here, as in the paged
                                                ' build.
                                                If (MatrixiRsTable.Item(N).Item("preCC")) Then
                                                Else
                                                    sResults = Format(MatrixiRsTable.Item(N).Item("ReportDesc").ToString, "{0}")
                                                    If sResults = "" Then
                                                        sResults = Format(MatrixiRsTable.Item(N).Item("Description").ToString, "{0}")
                                                    End If
                                                    RandomCode = Format(MatrixiRsTable.Item(N).Item("Code").ToString, "{0}")
                                                    MyCRandomCode1 = Format(MatrixiRsTable.Item(N).Item("Nr").ToString, "{0}")
                                                    ' The Nr goes through ReturnCode with selector 0 to
                                                    ' get the code written as COCode.
                                                    MyCostSharingNoAIF = Format(MatrixiRsTable.Item(N).Item("Nr").ToString, "{0}")

                                                    CCCODE = ReturnCode(MyCostSharingNoAIF, 0)

                                                    ' The one-argument turnover becomes AmountPerCO
                                                    ' unchanged, unlike the rounded and negated matrix
                                                    ' cells.
                                                    dTmpDebit = GetTurnOver(CCCODE)

                                                    Dim CreateutPercentReCalculated As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                                    CreateutPercentReCalculated.SetSQLFields("COCode", CCCODE, 1)
                                                    CreateutPercentReCalculated.SetSQLFields("CODesc", sResults, 1)
                                                    CreateutPercentReCalculated.SetSQLFields("AmountPerCO", dTmpDebit, 0)
                                                    arrField = CreateutPercentReCalculated.GetSQLFields()
                                                    BLLDF.AddData(1, arrField, TmpTablCallCO)
                                                    arrField = Nothing
                                                End If

                                        End Select
                                    Else
                                        Select Case MyCategory
                                            ' Full report 51, pass 1: each category 5 row expands
                                            ' into matrix rows for the accounts linked to rows 0
                                            ' and 1.
                                            Case 5
                                                MyPreCCCount = 0
                                                MyULSharesLoop = 0
                                                ' Same LinkKA lookup as the paged build.
                                                Dim MyCCcount As Boolean = FindADORecord(0, 1, MatrixiRsTable1, "Chart of Accounts", "LinkKA", MyCCascd, "", False)
                                                If MatrixiRsTable1.Count > 0 Then
                                                    If N = 2 Then

                                                    End If
                                                    For MyULUCC = 0 To MatrixiRsTable1.Count - 1

                                                        MyPreCCCount = 0
                                                        MyULSharesLoop = 0
                                                        ' Only rows 0 and 1 get matrix rows here. The
                                                        ' sharing step also builds share rows for the first
                                                        ' two category 5 accounts.
                                                        If N < 2 Then
                                                            MyRandomCode = Trim(Format(MatrixiRsTable1.Item(MyULUCC).Item("Code").ToString, "{0}"))

                                                            Dim CreateUtilComDep As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                                                            CreateUtilComDep.SetSQLFields("CCCode", MyRandomCode, 1)
                                                            arrField = CreateUtilComDep.GetSQLFields()
                                                            BLLDF.AddData(1, arrField, TmpTabl)

                                                            ' Set to 3 only to build the category 3 query. It is
                                                            ' set back to 5 after the linked-account loop.
                                                            MyCategory = 3

                                                            If (g_nDatabaseType = 1) Then
                                                                ' Category 3 accounts of Kind 4 with no preCC
                                                                ' filter, in Code order, matching the order of the
                                                                ' preCC list and the CO list.
                                                                sSql = "SELECT Nr, Code, Description, ReportDesc, preCC FROM dbo.[Chart of Accounts] Where (((Category) = " & MyCategory & ") AND ((Kind) = 4) ) ORDER BY Code"
                                                            Else
                                                                sSql = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].ReportDesc, [Chart of Accounts].preCC From [Chart of Accounts] Where ((([Chart of Accounts].Category) = " & Format(MyCategory) & ") And (([Chart of Accounts].Kind) = 4) ) ORDER BY [Chart of Accounts].Code;"
                                                            End If
                                                            MatrixiTRsTable = BLLDF.ExecuteDataTable(1, sSql).DefaultView

                                                            dTotalAmount = 0
                                                            If MatrixiTRsTable.Count > 0 Then
                                                                For MyMatrixiRsTable = 0 To MatrixiTRsTable.Count - 1
                                                                    N1 = Trim(Format(MatrixiTRsTable.Item(MyMatrixiRsTable).Item("Code").ToString, "{0}"))
                                                                    ' Same Boolean reading of preCC as in the paged
                                                                    ' build. A NULL value throws into the per-row Catch.
                                                                    If (MatrixiTRsTable.Item(MyMatrixiRsTable).Item("preCC")) Then
                                                                        If MyPreCCCount < 5 Then

                                                                            ' True marks this turnover as read for a preCC
                                                                            ' account.
                                                                            dTotalAmount = frmPrintBox9GL.GetTurnOver(MyRandomCode, N1, TmpTablCalCC1, True, 0)
                                                                            dTotalAmount = Format(dTotalAmount, "Standard")
                                                                            VarLimitic = dTotalAmount * (-1)
                                                                            MyMatrixTotal = ReturnIndex(N1)

                                                                            Dim CreateutPercentReCalculated As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                                                            ' preCC accounts fill PercentAmount1 onwards in
                                                                            ' query order, in step with the preCode rows written
                                                                            ' on pass 0.
                                                                            CreateutPercentReCalculated.SetSQLFields("PercentAmount" & MyPreCCCount + 1, VarLimitic, 0)
                                                                            arrField = CreateutPercentReCalculated.GetSQLFields()

                                                                            arrWhere = Nothing
                                                                            rt = 0
                                                                            ReDim Preserve arrWhere(rt)
                                                                            arrWhere(rt).Name = "CCCode"
                                                                            arrWhere(rt).Value = " = '" & MyRandomCode & "'"

                                                                            BLLDF.UpdateData(1, arrField, TmpTabl, arrWhere)
                                                                            MyPreCCCount = MyPreCCCount + 1
                                                                        End If
                                                                    Else
                                                                        ' The full build has no window. Every ordinary
                                                                        ' account fills the next column until 18 have been
                                                                        ' written.
                                                                        If MyULSharesLoop < 18 Then
                                                                            dTotalAmount = frmPrintBox9GL.GetTurnOver(MyRandomCode, N1, TmpTablCalCC1, False, 0)
                                                                            dTotalAmount = Format(dTotalAmount, "Standard")
                                                                            VarLimitic = dTotalAmount * (-1)

                                                                            Dim CreateutPercentReCalculated As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                                                            ' Example: the 18th ordinary account has
                                                                            ' MyULSharesLoop 17 and lands in PercentAmount23. A
                                                                            ' 19th account is not written.
                                                                            CreateutPercentReCalculated.SetSQLFields("PercentAmount" & MyULSharesLoop + 6, VarLimitic, 0)
                                                                            arrField = CreateutPercentReCalculated.GetSQLFields()
                                                                            arrWhere = Nothing
                                                                            rt = 0
                                                                            ReDim Preserve arrWhere(rt)
                                                                            arrWhere(rt).Name = "CCCode"
                                                                            arrWhere(rt).Value = " = '" & MyRandomCode & "'"

                                                                            BLLDF.UpdateData(1, arrField, TmpTabl, arrWhere)
                                                                            MyULSharesLoop = MyULSharesLoop + 1
                                                                        End If
                                                                    End If
                                                                Next MyMatrixiRsTable
                                                            End If
                                                        Else

                                                        End If
                                                    Next MyULUCC
                                                End If

                                                ' Restores category 5 for the next row.
                                                MyCategory = 5
                                            Case 4

                                                ' Same ReportDesc-or-Description choice as above.
                                                sResults = Format(MatrixiRsTable.Item(N).Item("ReportDesc").ToString, "{0}")
                                                If sResults = "" Then
                                                    sResults = Format(MatrixiRsTable.Item(N).Item("Description").ToString, "{0}")
                                                End If
                                                RandomCode = Format(MatrixiRsTable.Item(N).Item("Code").ToString, "{0}")
                                                Dim CreateutPercentReCalculated As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                                ' In the full report 51, preCC accounts go to the
                                                ' preCC list (at most five) and the others to the CO
                                                ' list (at most 18). Both lists follow the same Code
                                                ' order and the same caps as PercentAmount1 to 5 and
                                                ' PercentAmount6 onwards, so changing an order or a
                                                ' cap in one place shifts the lists against the
                                                ' columns.
                                                If (MatrixiRsTable.Item(N).Item("preCC")) Then
                                                    ' At most five preCode rows, matching PercentAmount1
                                                    ' to PercentAmount5.
                                                    If MyPreCCCount < 5 Then
                                                        CreateutPercentReCalculated.SetSQLFields("preCode", RandomCode, 1)
                                                        CreateutPercentReCalculated.SetSQLFields("preDesc", sResults, 1)
                                                        arrField = CreateutPercentReCalculated.GetSQLFields()
                                                        ' Inserted in Code order, so the nth preCode row
                                                        ' describes PercentAmount n.
                                                        BLLDF.AddData(1, arrField, TmpTablCalPre)
                                                        arrField = Nothing
                                                        MyPreCCCount = MyPreCCCount + 1
                                                    End If
                                                Else
                                                    dTmpDebit = 0
                                                    ' At most 18 CO rows, matching PercentAmount6 to
                                                    ' PercentAmount23.
                                                    If MyULSharesLoop < 18 Then

                                                        CreateutPercentReCalculated.SetSQLFields("COCode", RandomCode, 1)
                                                        CreateutPercentReCalculated.SetSQLFields("CODesc", sResults, 1)
                                                        CreateutPercentReCalculated.SetSQLFields("AmountPerCO", dTmpDebit, 0)
                                                        arrField = CreateutPercentReCalculated.GetSQLFields()
                                                        ' AmountPerCO is 0 in report 51. The CO rows serve
                                                        ' as column headings and carry no amount.
                                                        BLLDF.AddData(1, arrField, TmpTablCallCO)
                                                        arrField = Nothing
                                                        MyULSharesLoop = MyULSharesLoop + 1
                                                    End If
                                                End If

                                        End Select
                                    End If

                                Catch ex As Exception

                                End Try
                            Next N
                        End If
                        ' As in the paged build, this runs only on pass 1, after the row loop.
                        Try
                            Select Case Myi
                                Case 1
                                    If (frmPrintBox9GL.opt0.Checked = True) Then
                                        ' Report 50 keeps one share row keyed "30". The seed has
                                        ' to exist before the updates keyed on it.
                                        RandomCode = "30"
                                        PreCCData = 0
                                        arrField = Nothing
                                        Dim CreateUtilUL As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                        CreateUtilUL.SetSQLFields("CCShares", RandomCode, 1)
                                        For DepositVal As Integer = 1 To 30
                                            CreateUtilUL.SetSQLFields("ULAmount" & DepositVal, PreCCData, 0)
                                        Next
                                        arrField = CreateUtilUL.GetSQLFields()
                                        ' Inserted before the rule loop, so every update below
                                        ' finds its row.
                                        BLLDF.AddData(1, arrField, TmpTablCalCC)
                                        If (g_nDatabaseType = 1) Then
                                            sSql = "SELECT DISTINCT [CostSharing].CodeNrLink FROM [CostSharing] order by [CostSharing].CodeNrLink"
                                        Else
                                            sSql = "SELECT DISTINCT [CostSharing].CodeNrLink FROM [CostSharing] Order by CodeNrLink;"
                                        End If
                                        MyCostSRsTable = BLLDF.ExecuteDataTable(1, sSql).DefaultView
                                        If Not (MyCostSRsTable.Count = 0) Then
                                            MyCSRsTable = 0
                                            For MyCSRsTable = 0 To MyCostSRsTable.Count - 1
                                                dTmpDebit = 0
                                                SharesRanCode1 = Format(MyCostSRsTable.Item(MyCSRsTable).Item("CodeNrLink").ToString, "{0}")
                                                MyCodeNrLink = Format(MyCostSRsTable.Item(MyCSRsTable).Item("CodeNrLink").ToString, "{0}")
                                                sSql = "SELECT * FROM CostSharing WHERE ((CodeNrLink) = " & MyCodeNrLink & ") ORDER BY CodeNr;"
                                                MatrixiRsTable1 = BLLDF.ExecuteDataTable(1, sSql).DefaultView
                                                If Not (MatrixiRsTable1.Count = 0) Then
                                                    MyCodeNrLink = Format(MatrixiRsTable1.Item(0).Item("CodeNrLink").ToString, "{0}")
                                                    SharesRanCode = ReturnCode(MyCodeNrLink, 0)
                                                    Dim MyCONrPre As Boolean = False
                                                    ' Selector 4 gives the rule's preCC flag. Only rules
                                                    ' that are not preCC get a header row.
                                                    MyCONrPre = ReturnCode(MyCodeNrLink, 4)
                                                    If Not MyCONrPre Then
                                                        frmPrintBox9GL.CreateCostSharingDetails(RandomCode, SharesRanCode, 0, TmpTablCalc, 0, 0)
                                                    End If
                                                    MysharesCodeI = 0
                                                    CCCODE = ReturnCode(MyCodeNrLink, 0)
                                                    ' Base amount of the rule: the one-argument turnover
                                                    ' of the rule's own account.
                                                    dTmpDebit = GetTurnOver(CCCODE)
                                                    ' Only the full opt0 build adds the GetIncludePreCC
                                                    ' amount to the base when chk3 is checked. The paged
                                                    ' build never does.
                                                    If frmPrintBox9GL.chk3.Checked Then
                                                        ' Example: a turnover of 1000 plus a GetIncludePreCC
                                                        ' amount of 200 gives a base of 1200, so a 10 %
                                                        ' member receives 120.00.
                                                        dTmpDebit += frmPrintBox9GL.GetIncludePreCC(CCCODE)
                                                    End If
                                                    MyULUCC = 0
                                                    ' Members in CodeNr order. Each category 4 member
                                                    ' writes one detail row and one share update.
                                                    For MyULUCC = 0 To MatrixiRsTable1.Count - 1
                                                        PreCCData = 0
                                                        MyCostSharingNoAIF = Format(MatrixiRsTable1.Item(MyULUCC).Item("CodeNr").ToString, "{0}")
                                                        MyCSCategory = ReturnCode(MyCostSharingNoAIF, 2)
                                                        ' Only cost-object members, category "4", receive a
                                                        ' share in report 50.
                                                        If MyCSCategory = "4" Then
                                                            CCCODE = ReturnCode(MyCostSharingNoAIF, 0)
                                                            MyLinkNr = SharesRanCode1
                                                            CSPercent = ReturnCSPercent(MyCostSharingNoAIF, MyLinkNr, 0)
                                                            MySCostPercent = g_DataFunctions.GetValue(CSPercent / 100, False)
                                                            ' Example: a base of 1200 at 10 % gives 120, rounded
                                                            ' below to 120.00.
                                                            CalculatedAmount = dTmpDebit * MySCostPercent
                                                            CalculatedAmount = Format(CalculatedAmount, "Standard")
                                                            PreCCData = CalculatedAmount
                                                            ' The member's column position, as for its matrix
                                                            ' cells.
                                                            MyMatrixTotal = ReturnIndex(CCCODE)
                                                            ' The detail row receives the rounded share before
                                                            ' the sign change below.
                                                            frmPrintBox9GL.CreateCostSharingDetails(RandomCode, SharesRanCode, 1, TmpTablCalc, MyMatrixTotal, PreCCData)
                                                            Dim CreateutULShares As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                                            sSql = "SELECT * from [" & TmpTablCalCC & "];"
                                                            MatrixiTeRsTable = BLLDF.ExecuteDataTable(1, sSql).DefaultView
                                                            If MatrixiTeRsTable.Count > 0 Then
                                                                ' Reads this column from row 0, the single share row
                                                                ' "30".
                                                                MyULCalcpre = g_DataFunctions.GetValue(MatrixiTeRsTable(0).Item("ULAmount" & MyMatrixTotal + 1).ToString, False)
                                                                PreCCData += MyULCalcpre * -1
                                                                PreCCData *= -1
                                                            End If
                                                            CreateutULShares.SetSQLFields("ULAmount" & MyMatrixTotal + 1, PreCCData, 0)
                                                            arrField = CreateutULShares.GetSQLFields()
                                                            arrWhere = Nothing
                                                            rt = 0
                                                            ReDim Preserve arrWhere(rt)
                                                            arrWhere(rt).Name = "CCShares"
                                                            arrWhere(rt).Value = " = '" & RandomCode & "'"
                                                            ' Keyed on "30", the single share row.
                                                            BLLDF.UpdateData(1, arrField, TmpTablCalCC, arrWhere)
                                                        End If
                                                    Next MyULUCC
                                                End If
                                            Next MyCSRsTable
                                        End If
                                    Else
                                        ' Report 51 in the full build, with the same category 5
                                        ' filters as the pass 1 query.
                                        MyCategory1 = 5
                                        If (g_nDatabaseType = 1) Then
                                            sSql = "SELECT * FROM dbo.[Chart of Accounts] Where (((Category) = " & MyCategory1 & ") AND ((Kind) = 1) And ((preCC) = 0)) ORDER BY Code"
                                        Else
                                            sSql = "SELECT * FROM [Chart of Accounts] Where Category = " & MyCategory1 & " AND Kind = 1 And preCC <> -1 ORDER BY Code"
                                        End If
                                        MatrixiulRsTable = BLLDF.ExecuteDataTable(1, sSql).DefaultView
                                        If MatrixiulRsTable.Count > 0 Then
                                            For MyULSharesALL = 0 To MatrixiulRsTable.Count - 1
                                                ' Only the first two category 5 accounts get share
                                                ' rows, matching the two accounts that received
                                                ' matrix rows.
                                                If MyULSharesALL < 2 Then
                                                    RandomCode = Trim(Format(MatrixiulRsTable.Item(MyULSharesALL).Item("Code").ToString, "{0}"))
                                                    Try
                                                        Dim MyCCCode As String = String.Empty
                                                        ' Holds here for the same reason as in the paged
                                                        ' build: pass 1 set it to 5 and the row loop sets it
                                                        ' back to 5.
                                                        If MyCategory = 5 Then
                                                            MyCCNr = Trim(Format(MatrixiulRsTable.Item(MyULSharesALL).Item("Nr").ToString, "{0}"))
                                                            Dim MyCCcount As Boolean = FindADORecord(0, 1, MatrixiulRsTable1, "Chart of Accounts", "LinkKA", MyCCNr, "", False)
                                                            If MatrixiulRsTable1.Count > 0 Then
                                                                dTmpDebit = 0
                                                                dPreCCAmount1 = 0
                                                                dPreCCAmount2 = 0
                                                                dPreCCAmount3 = 0
                                                                Dim MyLinkCount As Integer
                                                                MyLinkCount = 0
                                                                For MyLinkCount = 0 To MatrixiulRsTable1.Count - 1
                                                                    MyCCCode = Trim(Format(MatrixiulRsTable1.Item(MyLinkCount).Item("Code").ToString, "{0}"))
                                                                    ' Quotes in the code are doubled for the SQL
                                                                    ' literal, as in the paged build.
                                                                    sSql = "SELECT * from [" & TmpTabl & "] where [" & TmpTabl & "].CCCode = '" & Replace(MyCCCode, "'", "''") & "';"
                                                                    MatrixUpRsTable = BLLDF.ExecuteDataTable(1, sSql).DefaultView
                                                                    If Not (MatrixUpRsTable.Count = 0) Then
                                                                        MysharesCodeI = 0
                                                                        For MysharesCodeI = 0 To MatrixUpRsTable.Count - 1
                                                                            ' Adds the first three preCC columns of every
                                                                            ' matching TmpTabl row into the three sums.
                                                                            dPreCCAmount1 += g_DataFunctions.GetValue(MatrixUpRsTable(MysharesCodeI).Item("PercentAmount1").ToString, False)
                                                                            dPreCCAmount2 += g_DataFunctions.GetValue(MatrixUpRsTable(MysharesCodeI).Item("PercentAmount2").ToString, False)
                                                                            dPreCCAmount3 += g_DataFunctions.GetValue(MatrixUpRsTable(MysharesCodeI).Item("PercentAmount3").ToString, False)
                                                                        Next MysharesCodeI
                                                                    End If
                                                                Next MyLinkCount
                                                            End If
                                                        End If
                                                    Catch ex As Exception
                                                    End Try
                                                    PreCCData = 0
                                                    SharePor = 0
                                                    arrField = Nothing
                                                    Dim CreateUtilUL As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                                    ' Seeds this account's share row with thirty zero
                                                    ' columns, keyed by its code.
                                                    CreateUtilUL.SetSQLFields("CCShares", RandomCode, 1)
                                                    For DepositVal As Integer = 1 To 30
                                                        CreateUtilUL.SetSQLFields("ULAmount" & DepositVal, PreCCData, 0)
                                                    Next
                                                    arrField = CreateUtilUL.GetSQLFields()
                                                    ' Inserted before the rule loop, so the updates
                                                    ' below find the row by its code.
                                                    BLLDF.AddData(1, arrField, TmpTablCalCC)
                                                    If (g_nDatabaseType = 1) Then
                                                        sSql = "SELECT DISTINCT [CostSharing].CodeNrLink FROM [CostSharing] order by [CostSharing].CodeNrLink"
                                                    Else
                                                        sSql = "SELECT DISTINCT [CostSharing].CodeNrLink FROM [CostSharing] Order by CodeNrLink;"
                                                    End If
                                                    MyCostSRsTable = BLLDF.ExecuteDataTable(1, sSql).DefaultView
                                                    If Not (MyCostSRsTable.Count = 0) Then
                                                        Dim MyrecordCount1 As Short = 0
                                                        MyCSRsTable = 0
                                                        For MyCSRsTable = 0 To MyCostSRsTable.Count - 1
                                                            dTmpDebit = 0
                                                            SharesRanCode1 = Format(MyCostSRsTable.Item(MyCSRsTable).Item("CodeNrLink").ToString, "{0}")
                                                            MyCodeNrLink = Format(MyCostSRsTable.Item(MyCSRsTable).Item("CodeNrLink").ToString, "{0}")
                                                            MyPreCC = ReturnCode(MyCodeNrLink, 4)
                                                            If MyPreCC Then
                                                                ' Picks which of the three preCC sums this rule
                                                                ' spreads.
                                                                SharePor = ReturnIndexPreCC(ReturnCode(MyCodeNrLink, 0))
                                                                sSql = "SELECT * FROM CostSharing WHERE ((CodeNrLink) = " & MyCodeNrLink & ") ORDER BY CodeNr;"
                                                                MatrixiRsTable1 = BLLDF.ExecuteDataTable(1, sSql).DefaultView
                                                                If Not (MatrixiRsTable1.Count = 0) Then
                                                                    MyCodeNrLink = Format(MatrixiRsTable1.Item(0).Item("CodeNrLink").ToString, "{0}")
                                                                    SharesRanCode = ReturnCode(MyCodeNrLink, 0)
                                                                    MysharesCodeI = 0
                                                                    ' Every preCC rule gets a header row here, as in the
                                                                    ' paged build.
                                                                    frmPrintBox9GL.CreateCostSharingDetails(RandomCode, SharesRanCode, 0, TmpTablCalc, 0, 0)
                                                                    MyULUCC = 0
                                                                    For MyULUCC = 0 To MatrixiRsTable1.Count - 1
                                                                        PreCCData = 0
                                                                        MyCostSharingNoAIF = Format(MatrixiRsTable1.Item(MyULUCC).Item("CodeNr").ToString, "{0}")
                                                                        MyCSCategory = ReturnCode(MyCostSharingNoAIF, 2)
                                                                        ' Only cost-centre members, category "3", receive a
                                                                        ' share in report 51.
                                                                        If MyCSCategory = "3" Then
                                                                            CCCODE = ReturnCode(MyCostSharingNoAIF, 0)
                                                                            MyLinkNr = SharesRanCode1
                                                                            CSPercent = ReturnCSPercent(MyCostSharingNoAIF, MyLinkNr, 0)
                                                                            MySCostPercent = g_DataFunctions.GetValue(CSPercent / 100, False)
                                                                            Select Case SharePor
                                                                                Case 0
                                                                                    CalculatedAmount = dPreCCAmount1 * MySCostPercent
                                                                                Case 1
                                                                                    CalculatedAmount = dPreCCAmount2 * MySCostPercent
                                                                                Case 2
                                                                                    CalculatedAmount = dPreCCAmount3 * MySCostPercent
                                                                            End Select
                                                                            CalculatedAmount = Format(CalculatedAmount, "Standard")
                                                                            PreCCData = CalculatedAmount
                                                                            ' The full build applies no window and no page
                                                                            ' shift, so the position from ReturnIndexCC is used
                                                                            ' as is.
                                                                            MyMatrixTotal = ReturnIndexCC(CCCODE)
                                                                            frmPrintBox9GL.CreateCostSharingDetails(RandomCode, SharesRanCode, 1, TmpTablCalc, MyMatrixTotal, PreCCData)
                                                                            Dim CreateutULShares As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                                                            sSql = "SELECT * from [" & TmpTablCalCC & "];"
                                                                            MatrixiTeRsTable = BLLDF.ExecuteDataTable(1, sSql).DefaultView
                                                                            MyULCalcpre = 0
                                                                            MyULRow = 0
                                                                            ULValue = 0
                                                                            ' Index k writes ULAmount(k + 1). Indexes 0 to 9 have
                                                                            ' their own Case and higher indexes use Case Else.
                                                                            ' MyULCalcpre is overwritten on each pass of the row
                                                                            ' loop, so only the last share row's value is added.
                                                                            ' The total is stored as existing + amount, with no
                                                                            ' sign change.
                                                                            Select Case MyMatrixTotal
                                                                                ' Example: share rows that read 5 and then 7 in
                                                                                ' ULAmount1 leave MyULCalcpre at 7. A new amount of
                                                                                ' 3 then stores 7 + 3 = 10 in this account's row.
                                                                                Case 0
                                                                                    If MatrixiTeRsTable.Count > 0 Then
                                                                                        For MyULRow = 0 To MatrixiTeRsTable.Count - 1
                                                                                            MyULCalcpre = g_DataFunctions.GetValue(MatrixiTeRsTable(MyULRow).Item("ULAmount1").ToString, False)
                                                                                        Next MyULRow
                                                                                        PreCCData = MyULCalcpre + PreCCData
                                                                                    End If
                                                                                    CreateutULShares.SetSQLFields("ULAmount1", PreCCData, 0)
                                                                                Case 1
                                                                                    If MatrixiTeRsTable.Count > 0 Then
                                                                                        For MyULRow = 0 To MatrixiTeRsTable.Count - 1
                                                                                            MyULCalcpre = g_DataFunctions.GetValue(MatrixiTeRsTable(MyULRow).Item("ULAmount2").ToString, False)
                                                                                        Next MyULRow
                                                                                        PreCCData = MyULCalcpre + PreCCData
                                                                                    End If
                                                                                    CreateutULShares.SetSQLFields("ULAmount2", PreCCData, 0)
                                                                                Case 2
                                                                                    If MatrixiTeRsTable.Count > 0 Then
                                                                                        For MyULRow = 0 To MatrixiTeRsTable.Count - 1
                                                                                            MyULCalcpre = g_DataFunctions.GetValue(MatrixiTeRsTable(MyULRow).Item("ULAmount3").ToString, False)
                                                                                        Next MyULRow
                                                                                        PreCCData = MyULCalcpre + PreCCData
                                                                                    End If
                                                                                    CreateutULShares.SetSQLFields("ULAmount3", PreCCData, 0)
                                                                                Case 3
                                                                                    If MatrixiTeRsTable.Count > 0 Then
                                                                                        For MyULRow = 0 To MatrixiTeRsTable.Count - 1
                                                                                            MyULCalcpre = g_DataFunctions.GetValue(MatrixiTeRsTable(MyULRow).Item("ULAmount4").ToString, False)
                                                                                        Next MyULRow
                                                                                        PreCCData = MyULCalcpre + PreCCData
                                                                                    End If
                                                                                    CreateutULShares.SetSQLFields("ULAmount4", PreCCData, 0)
                                                                                Case 4
                                                                                    If MatrixiTeRsTable.Count > 0 Then
                                                                                        For MyULRow = 0 To MatrixiTeRsTable.Count - 1
                                                                                            MyULCalcpre = g_DataFunctions.GetValue(MatrixiTeRsTable(MyULRow).Item("ULAmount5").ToString, False)
                                                                                        Next MyULRow
                                                                                        PreCCData = MyULCalcpre + PreCCData
                                                                                    End If
                                                                                    CreateutULShares.SetSQLFields("ULAmount5", PreCCData, 0)
                                                                                Case 5
                                                                                    If MatrixiTeRsTable.Count > 0 Then
                                                                                        For MyULRow = 0 To MatrixiTeRsTable.Count - 1
                                                                                            MyULCalcpre = g_DataFunctions.GetValue(MatrixiTeRsTable(MyULRow).Item("ULAmount6").ToString, False)
                                                                                        Next MyULRow
                                                                                        PreCCData = MyULCalcpre + PreCCData
                                                                                    End If
                                                                                    CreateutULShares.SetSQLFields("ULAmount6", PreCCData, 0)
                                                                                Case 6
                                                                                    If MatrixiTeRsTable.Count > 0 Then
                                                                                        For MyULRow = 0 To MatrixiTeRsTable.Count - 1
                                                                                            MyULCalcpre = g_DataFunctions.GetValue(MatrixiTeRsTable(MyULRow).Item("ULAmount7").ToString, False)
                                                                                        Next MyULRow
                                                                                        PreCCData = MyULCalcpre + PreCCData
                                                                                    End If
                                                                                    CreateutULShares.SetSQLFields("ULAmount7", PreCCData, 0)
                                                                                Case 7
                                                                                    If MatrixiTeRsTable.Count > 0 Then
                                                                                        For MyULRow = 0 To MatrixiTeRsTable.Count - 1
                                                                                            MyULCalcpre = g_DataFunctions.GetValue(MatrixiTeRsTable(MyULRow).Item("ULAmount8").ToString, False)
                                                                                        Next MyULRow
                                                                                        PreCCData = MyULCalcpre + PreCCData
                                                                                    End If
                                                                                    CreateutULShares.SetSQLFields("ULAmount8", PreCCData, 0)
                                                                                Case 8
                                                                                    If MatrixiTeRsTable.Count > 0 Then
                                                                                        For MyULRow = 0 To MatrixiTeRsTable.Count - 1
                                                                                            MyULCalcpre = g_DataFunctions.GetValue(MatrixiTeRsTable(MyULRow).Item("ULAmount9").ToString, False)
                                                                                        Next MyULRow
                                                                                        PreCCData = MyULCalcpre + PreCCData
                                                                                    End If
                                                                                    CreateutULShares.SetSQLFields("ULAmount9", PreCCData, 0)
                                                                                Case 9
                                                                                    If MatrixiTeRsTable.Count > 0 Then
                                                                                        For MyULRow = 0 To MatrixiTeRsTable.Count - 1
                                                                                            MyULCalcpre = g_DataFunctions.GetValue(MatrixiTeRsTable(MyULRow).Item("ULAmount10").ToString, False)
                                                                                        Next MyULRow
                                                                                        PreCCData = MyULCalcpre + PreCCData
                                                                                    End If
                                                                                    CreateutULShares.SetSQLFields("ULAmount10", PreCCData, 0)
                                                                                ' Any index from 10 upwards uses the same steps.
                                                                                ' Index 10 writes ULAmount11, and an index of 30 or
                                                                                ' more names a missing column and ends the sharing
                                                                                ' step.
                                                                                Case Else
                                                                                    If MatrixiTeRsTable.Count > 0 Then
                                                                                        For MyULRow = 0 To MatrixiTeRsTable.Count - 1
                                                                                            MyULCalcpre = g_DataFunctions.GetValue(MatrixiTeRsTable(MyULRow).Item("ULAmount" & MyMatrixTotal + 1).ToString, False)
                                                                                        Next MyULRow
                                                                                        PreCCData = MyULCalcpre + PreCCData
                                                                                    End If
                                                                                    CreateutULShares.SetSQLFields("ULAmount" & MyMatrixTotal + 1, PreCCData, 0)
                                                                            End Select
                                                                            ' The field set by whichever Case ran becomes the
                                                                            ' only field of this update.
                                                                            arrField = CreateutULShares.GetSQLFields()
                                                                            arrWhere = Nothing
                                                                            rt = 0
                                                                            ReDim Preserve arrWhere(rt)
                                                                            arrWhere(rt).Name = "CCShares"
                                                                            arrWhere(rt).Value = " = '" & RandomCode & "'"
                                                                            ' Keyed on this account's CCShares code.
                                                                            BLLDF.UpdateData(1, arrField, TmpTablCalCC, arrWhere)
                                                                        End If
                                                                    Next MyULUCC
                                                                End If
                                                            End If
                                                        Next MyCSRsTable
                                                    End If
                                                End If
                                            Next MyULSharesALL
                                        End If
                                    End If
                            End Select
                        Catch ex As Exception

                        End Try
                    End If
                Next Myi

            Catch ex As Exception
                ' Reached when a failure escapes the inner Catches, including a failure to create
                ' a table or to read a main account list.
                MsgBox(ex.Message, MsgBoxStyle.Information, globalvars.APP_NET_TITLE)
                ' The cleanup key is the company number followed by "7". Example: company 12 gives
                ' "127".
                g_DataFunctionsDB.DeleteTempTables(globalvars.g_lCompanyNr.ToString & "7")
                crpObj.Close()
                crpObj.Dispose()
                ' Leaves before the layout is loaded, so no output is produced.
                Exit Sub
            End Try
            ' Loads the report layout. This line is outside the Try, so a bad file name raises to
            ' the caller.
            crpObj.FileName = sFilename
            Try

                ' nReportPtrs is cleared before LoadReportArrays1 runs, and sReportVars is read
                ' for Doc_Label_Title only after that call.
                nReportPtrs = Nothing
                LoadReportArrays1()

                ' Each formula field is set from a value here. Fields starting with "Doc" take
                ' labels or dates, and fields starting with "Co" are handed to SendValues.
                For Each tmpFormula As CrystalDecisions.CrystalReports.Engine.FormulaFieldDefinition In crpObj.DataDefinition.FormulaFields
                    ' The full formula name drives every test below.
                    sFieldName = tmpFormula.Name
                    sFieldStripped = Mid(sFieldName, 3, Len(sFieldName) - 3)
                    sLeft = Left(sFieldName, 14)
                    ' The tests are tried in order and the first match wins. A name that matches
                    ' none of them keeps its layout text.
                    If Left(sFieldName, 3) = "Doc" Then

                        MyColumnName = String.Empty
                        Select Case sFieldName
                            Case "Doc_Label_Title" : MyColumnName = sReportVars(100, 2)
                            ' The accounting-year bounds chosen earlier from the active or
                            ' previous year.
                            Case "Doc_Acc_Start_Date" : MyColumnName = FrmFirstofYear
                            Case "Doc_Acc_End_Date" : MyColumnName = ToToUptoDate
                            ' Example result: the short date and long time of the current moment
                            ' joined by " / ".
                            Case "Doc_Date_Time" : MyColumnName = Format(Now, "Short Date") & " / " & Format(Now, "Long Time")
                            ' The start and end dates typed on the form, formatted with the
                            ' application date format.
                            Case "Doc_Start_Date" : MyColumnName = FrmToUptoDate
                            Case "Doc_End_Date" : MyColumnName = TooFirstofYear
                            Case Else
                                Try
                                    ' Any other Doc field takes its label from ShowReportLabels.
                                    ' Nothing or an exception leaves the text empty, so the layout
                                    ' text stays.
                                    MyColumnName = ShowReportLabels(sFieldName, 1, 3)
                                    If MyColumnName Is Nothing Then MyColumnName = String.Empty
                                Catch ex As Exception
                                    MyColumnName = ""
                                End Try
                        End Select
                        ' Only a non-empty label replaces the formula, so a missing label leaves
                        ' the text defined in the layout. The value is wrapped in single quotes,
                        ' which makes it a string literal in the formula.
                        If (MyColumnName.Length > 0) Then tmpFormula.Text = "'" & F.CheckForQuote(MyColumnName) & "'"
                    ElseIf sFieldName = "C_Add_Title" Then
                        ' Written even when the text box is empty, in which case the formula
                        ' becomes an empty string literal.
                        MyColumnName = frmPrintBox9GL.txt2.Text
                        tmpFormula.Text = "'" & F.CheckForQuote(MyColumnName) & "'"
                    ElseIf sFieldName = "C_Add_Title_1" Then
                        ' Builds the subtitle as the lbl0 text, a space, then the start date, " -
                        ' " and the end date.
                        MyColumnName = frmPrintBox9GL.lbl0.Text & " " & FrmToUptoDate & " - " & TooFirstofYear
                        tmpFormula.Text = "'" & F.CheckForQuote(MyColumnName) & "'"
                    ElseIf sFieldName = "val_Show_Details" Then
                        ' Checked gives -1 and unchecked gives 0.
                        If frmPrintBox9GL.chk1.Checked = True Then
                            MyColumnName = "-1"
                        Else
                            MyColumnName = "0"
                        End If
                        ' Written as the numbers -1 and 0 rather than as quoted text, so the
                        ' formula evaluates to a number.
                        tmpFormula.Text = MyColumnName
                    ElseIf sFieldName = "C_PageNumber" Then
                        Try
                            ' The page number goes in as a bare number, not a quoted string.
                            MyColumnName = CStr(nPageNumber)
                            tmpFormula.Text = MyColumnName
                        Catch ex As Exception

                        End Try
                    ElseIf sFieldName = "val_Show_Account" Then
                        ' Checked gives -1 and unchecked gives 0, as for val_Show_Details.
                        If frmPrintBox9GL.chk2.Checked = True Then
                            MyColumnName = "-1"
                        Else
                            MyColumnName = "0"
                        End If
                        tmpFormula.Text = MyColumnName
                    ElseIf sFieldName = "val_Show_CostSharing" Then
                        ' Jumps to the end of the loop body, so this formula keeps the text
                        ' defined in the layout.
                        GoTo EndOfSendValues
                    ElseIf Left(sFieldName, 2) = "Co" Then
                        ' Every remaining field whose name starts with "Co" is handed to
                        ' SendValues with 3.
                        Call SendValues(tmpFormula, 3)
                    End If
' Target of the jump for val_Show_CostSharing; the loop goes on to the next formula.
EndOfSendValues:
                Next

            Catch ex As Exception

            End Try

            Try
                ' Each table is merged in its own Try. A failed query leaves only that dataset
                ' table empty, and the remaining tables are still merged.
                i = New System.Data.DataTable

                ' Category 5 again, to bind the same account list that the pass 1 query read.
                MyCategory = 5


                If (g_nDatabaseType = 1) Then
                    sSql = "SELECT * FROM dbo.[Chart of Accounts] Where (((Category) = " & MyCategory & ") AND ((Kind) = 1) And ((preCC) = 0)) ORDER BY Code"
                Else
                    sSql = "SELECT * FROM [Chart of Accounts] Where (((Category) = " & MyCategory & ") AND ((Kind) = 1) And ((preCC) <> -1)) ORDER BY Code"
                End If

                ' Same filters as the pass 1 query, so the bound accounts match the matrix rows.
                i = BLLDF.ExecuteDataTable(1, sSql)
                ' This name has to match a table in GLXSD, or the merge drops the data.
                i.TableName = "Chart of Accounts"

                ' MissingSchemaAction.Ignore drops any table or column that GLXSD does not define.
                ' A query column or TableName that does not match the schema therefore disappears
                ' silently instead of failing.
                xsdschema.Merge(i, True, System.Data.MissingSchemaAction.Ignore)

            Catch eattExc As System.Exception
            Finally
                i = Nothing
            End Try
            Try

                Dim name1 As String = "CCCode"
                i = New System.Data.DataTable

                If (g_nDatabaseType = 1) Then
                    ' A second chart of accounts limited by preCC but covering all categories,
                    ' bound under its own table name.
                    sSql = "SELECT [Chart of Accounts].* FROM [Chart of Accounts] Where ([Chart of Accounts].preCC = 0) ORder by [Chart of Accounts].code;"
                    i = BLLDF.ExecuteDataTable(1, sSql)
                    ' Both database types bind this list under the same dataset name.
                    i.TableName = "Chart of Accounts1"

                    xsdschema.Merge(i, True, System.Data.MissingSchemaAction.Ignore)
                Else
                    ' This branch has no ORDER BY, unlike the type 1 query.
                    sSql = "SELECT [Chart of Accounts].* FROM [Chart of Accounts] Where ([Chart of Accounts].preCC <> -1) "
                    i = BLLDF.ExecuteDataTable(1, sSql)
                    i.TableName = "Chart of Accounts1"

                    xsdschema.Merge(i, True, System.Data.MissingSchemaAction.Ignore)
                    i = Nothing
                End If


            Catch eattExc As System.Exception
            Finally
                i = Nothing
            End Try
            Try
                i = New System.Data.DataTable

                ' Reads the share rows under whatever name this run chose for the share table.
                sSql = "Select * From " & TmpTablCalCC & ""
                i = BLLDF.ExecuteDataTable(1, sSql)
                ' The dataset name is fixed while the temporary table name may carry an "A"
                ' suffix. The layout binds by these fixed names, so they must match GLXSD and not
                ' the temporary table names.
                i.TableName = "MLGMatrixUL"
                xsdschema.Merge(i, True, System.Data.MissingSchemaAction.Ignore)
            Catch eattExc As System.Exception
            Finally
                i = Nothing
            End Try
            Try
                i = New System.Data.DataTable
                ' The single TOC row, bound under a fixed name.
                sSql = "Select * From " & TmpTablCalTOC & ""
                i = BLLDF.ExecuteDataTable(1, sSql)
                i.TableName = "MLGMatrixTOC"
                xsdschema.Merge(i, True, System.Data.MissingSchemaAction.Ignore)
            Catch eattExc As System.Exception
            Finally
                i = Nothing
            End Try
            Try
                i = New System.Data.DataTable
                ' The CO list in insertion order, since no ORDER BY is given.
                sSql = "Select * From " & TmpTablCallCO & ""
                i = BLLDF.ExecuteDataTable(1, sSql)
                i.TableName = "MLGMatrixCO"
                xsdschema.Merge(i, True, System.Data.MissingSchemaAction.Ignore)
            Catch eattExc As System.Exception
            Finally
                i = Nothing
            End Try
            Try
                i = New System.Data.DataTable
                ' CalcValue30 is nvarchar, so this sorts as text: "10" comes before "9".
                sSql = "Select * From " & TmpTablCalc & " order by CalcValue30"
                i = BLLDF.ExecuteDataTable(1, sSql)
                ' Fixed dataset name for the calculation table.
                i.TableName = "MLGMatrixCalc"
                xsdschema.Merge(i, True, System.Data.MissingSchemaAction.Ignore)
            Catch eattExc As System.Exception
            Finally
                i = Nothing
            End Try
            ' The preCC subreport is bound at this point, before MLGMatrix1 and MLGMatrixDetails
            ' are merged. The main report and the other subreports are bound only after every
            ' merge.
            If (frmPrintBox9GL.opt0.Checked = False) Then
                Try
                    i = New System.Data.DataTable
                    sSql = "Select * From " & TmpTablCalPre & ""
                    i = BLLDF.ExecuteDataTable(1, sSql)
                    i.TableName = "MLGMatrixPreCC"
                    xsdschema.Merge(i, True, System.Data.MissingSchemaAction.Ignore)
                Catch eattExc As System.Exception
                Finally
                    i = Nothing
                End Try
                ' Report 51 only, because the preCC table is created and filled only then.
                crpObj.Subreports("preCC").SetDataSource(xsdschema)
            End If
            Try
                i = New System.Data.DataTable
                ' The matrix rows in insertion order, since no ORDER BY is given.
                sSql = "Select * From " & TmpTabl & ""
                i = BLLDF.ExecuteDataTable(1, sSql)
                ' Bound as MLGMatrix1 whatever name the temporary table received.
                i.TableName = "MLGMatrix1"
                xsdschema.Merge(i, True, System.Data.MissingSchemaAction.Ignore)
            Catch eattExc As System.Exception
            Finally
                i = Nothing
            End Try
            Try
                i = New System.Data.DataTable
                ' Details sorted by account code before binding.
                sSql = "Select * From " & TmpTablCalCC1 & " order by CCCOAccounts"
                i = BLLDF.ExecuteDataTable(1, sSql)
                i.TableName = "MLGMatrixDetails"
                xsdschema.Merge(i, True, System.Data.MissingSchemaAction.Ignore)
            Catch eattExc As System.Exception
            Finally
                i = Nothing
            End Try
            Try
                ' One Try covers all bindings, so if one subreport name fails, the bindings after
                ' it in this block are not made.
                crpObj.SetDataSource(xsdschema)
                crpObj.Subreports("COStatement").SetDataSource(xsdschema)
                crpObj.Subreports("MatrixDetails").SetDataSource(xsdschema)
                crpObj.Subreports("ViewDetails").SetDataSource(xsdschema)
                ' The GrandTotal subreport is bound only when opt1 is checked.
                If (frmPrintBox9GL.opt1.Checked = True) Then
                    crpObj.Subreports("GrandTotal").SetDataSource(xsdschema)
                End If
            Catch eattExc As System.Exception
            End Try
            Try

                ' bPreview 1 shows a modal preview, 2 prints to the default printer, 3 exports to
                ' a file and opens it, and 4 asks for a printer first. Any other value produces no
                ' output, but the temporary tables are still cleaned up.
                If bPreview = 1 Then
                    ' ShowDialog blocks until the preview is closed, so the Finally cleanup below
                    ' does not close the report while it is on screen.
                    frmPreview.crview.ReportSource = crpObj
                    frmPreview.ShowDialog()
                    ' frmPreview is a default form instance, so the next reference to it after
                    ' Dispose creates a fresh one.
                    frmPreview.Dispose()
                    'Optionally write to screen or to printer
                ElseIf bPreview = 2 Then
                    ' Prints one copy, not collated, with the page range 0 to 0 for the whole
                    ' report.
                    crpObj.PrintToPrinter(1, False, 0, 0)
                    'Optionally write to screen or to printer
                ElseIf bPreview = 3 Then
                    'Optionally write to screen or to printer
                    Dim oExportFormatType As CrystalDecisions.[Shared].ExportFormatType
                    ' sExFile is taken without an extension, and the extension is added here.
                    ' HTML32 and HTML40 both end in .html and write to the same path. Any nExport
                    ' outside 0 to 5 leaves the path empty.
                    Select Case nExport
                        ' Each case pairs an export format with its file extension.
                        Case 0
                            oExportFormatType = CrystalDecisions.[Shared].ExportFormatType.PortableDocFormat
                            sFullFilePath = sExFile & ".pdf"
                        Case 1
                            oExportFormatType = CrystalDecisions.[Shared].ExportFormatType.Excel
                            sFullFilePath = sExFile & ".xls"
                        Case 2
                            oExportFormatType = CrystalDecisions.[Shared].ExportFormatType.WordForWindows
                            sFullFilePath = sExFile & ".doc"
                        Case 3
                            oExportFormatType = CrystalDecisions.[Shared].ExportFormatType.RichText
                            sFullFilePath = sExFile & ".rtf"
                        Case 4
                            oExportFormatType = CrystalDecisions.[Shared].ExportFormatType.HTML32
                            sFullFilePath = sExFile & ".html"
                        Case 5
                            oExportFormatType = CrystalDecisions.[Shared].ExportFormatType.HTML40
                            sFullFilePath = sExFile & ".html"
                    End Select
                    ' With nExport outside 0 to 5 the path stays empty and ExportToDisk is called
                    ' with it. Any exception it raises goes to the Catch below.
                    crpObj.ExportToDisk(oExportFormatType, sFullFilePath)
                    ' Opens the exported file with the application associated with its extension.
                    Call Process.Start(sFullFilePath)
                    'Optionally write to screen or to printer
                ElseIf bPreview = 4 Then
                    ' A cancelled dialog prints nothing. Copies, collation and page range come
                    ' from the dialog.
                    Dim dlgPrint As New PrintDialog
                    'UPGRADE_WARNING: Couldn't resolve default property of object dlgPrint.Document. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    dlgPrint.Document = New System.Drawing.Printing.PrintDocument
                    'UPGRADE_WARNING: Couldn't resolve default property of object dlgPrint.ShowDialog(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    If dlgPrint.ShowDialog() = DialogResult.OK Then
                        'UPGRADE_WARNING: Couldn't resolve default property of object crpObj.PrintOptions. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        'UPGRADE_WARNING: Couldn't resolve default property of object dlgPrint.PrinterSettings. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        'UPGRADE_WARNING: Couldn't resolve default property of object dlgPrint.PrinterSettings.PrinterName. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        crpObj.PrintOptions.PrinterName = dlgPrint.PrinterSettings.PrinterName
                        'UPGRADE_WARNING: Couldn't resolve default property of object dlgPrint.PrinterSettings.Collate. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        'UPGRADE_WARNING: Couldn't resolve default property of object dlgPrint.PrinterSettings.FromPage. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        'UPGRADE_WARNING: Couldn't resolve default property of object dlgPrint.PrinterSettings.ToPage. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        crpObj.PrintToPrinter(dlgPrint.PrinterSettings.Copies, dlgPrint.PrinterSettings.Collate, dlgPrint.PrinterSettings.FromPage, dlgPrint.PrinterSettings.ToPage)
                    End If
                    ' Disposed whether the dialog was confirmed or cancelled.
                    dlgPrint.Dispose()
                End If

            Catch ex As Exception
                ' Any output failure shows message 339 and leaves. Exit Sub still runs the Finally
                ' block below.
                MsgBox(g_Messages.ShowMessage(339), MsgBoxStyle.Information, globalvars.APP_NET_TITLE)
                ' Leaves after the message. The Finally below still runs first.
                Exit Sub
            Finally
                ' Runs after every output path, including the error path, so the temporary tables
                ' are cleaned up whether or not anything was printed or exported.
                g_DataFunctionsDB.DeleteTempTables(globalvars.g_lCompanyNr.ToString & "7")
                ' The report object is closed and disposed after the temporary tables are deleted,
                ' on every output path.
                crpObj.Close()
                crpObj.Dispose()
            End Try

        End If

    End Sub


End Module
