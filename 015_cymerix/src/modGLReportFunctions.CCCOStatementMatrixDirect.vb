Partial Module modGLReportFunctions
    ''' <summary>
    ''' Builds the cost matrix for the period in frmPrintBox9GL and outputs it according to
    ''' bPreview: 1 preview, 2 print on the default printer, 3 export to sExFile in the format given
    ''' by nExport (0–5), 4 print through a printer dialog. nStart selects the page of 12 cost
    ''' objects, and nPageNumber is shown on the report.
    ''' </summary>
    Public Sub ShowCCCOStatementMatrixDirect(ByVal bPreview As Short, Optional ByVal nExport As Short = 0, Optional ByVal sExFile As String = "", _
                                             Optional ByVal nStart As Integer = 0, Optional ByVal nEnd As Integer = 0, Optional ByVal bFlagTill As Boolean = False, _
                                             Optional ByVal nPageNumber As Integer = 1)
        ' nRet holds the page-relative column for a KA3 cell in the i2 = 0 case. The value goes to
        ' PercentAmount(nRet + 1), so nRet = 0 addresses PercentAmount1.
        Dim nRet As Short
        Dim iKA3 As Double
        Dim cryRpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument
        ' i has several roles. It is the row counter of the nPart = 0 pass and the first row of
        ' the current page in the nPart = 1 pass. It is also the arrWhere index before each
        ' UpdateData on sTable or sTable4.
        Dim i As Integer
        Dim field As CrystalDecisions.CrystalReports.Engine.FormulaFieldDefinition
        Dim bOK As Boolean
        Dim sSQL As String
        ' lCalc1 is the turnover of one category 3 account, plus its pre-CC amount when chk3 is
        ' checked. It is stored as CCAmount in sTable3, and each cost-object share of that account
        ' is taken from it.
        Dim lCalc1 As Double
        Dim sCode As String
        Dim sTemp As String
        Dim dValue As Double
        Dim oExportOptions As CrystalDecisions.Shared.ExportOptions
        Dim oDfOptions As CrystalDecisions.Shared.DiskFileDestinationOptions
        Dim oExportFormatType As CrystalDecisions.Shared.ExportFormatType
        Dim dsText As DataSet
        ' dtText carries each work table from the database into dsReport near the end. It is
        ' replaced before every read and set to Nothing in each Finally.
        Dim dtText As New DataTable()
        dsText = New DataSet("My Dataset")
        Dim Success As Boolean
        Dim counter As Integer
        Dim sFields As String
        Dim sMessage As String = String.Empty
        Dim dDateFrom As Date
        Dim dDateUntil As Date
        Dim lYear As Double
        Dim lKA1 As Double
        Dim lKA2 As Double
        Dim MyReportObject As CrystalDecisions.CrystalReports.Engine.FormulaFieldDefinition
        Dim X As Short
        Dim i1 As Short
        Dim i2 As Short
        Dim nPart As Short
        Dim fillDataSet As New DataSet()
        Dim VRSet As New DataSet()
        Dim VRDataView As New DataView()
        Dim rs As New DataView()
        Dim b3CC1 As DataView
        Dim b3CC2 As DataView
        Dim b3CC3 As DataView
        Dim b4CC1 As DataView
        Dim b4CC2 As DataView
        Dim b4CC3 As DataView
        Dim matrixrs2 As DataView
        Dim matrixrs3 As DataView
        Dim matrixrs4 As DataView
        Dim rsMatrixSub As DataView
        Dim rsMatrix2 As DataView

        Dim rsMatrix3 As DataView
        Dim rsMatrix4 As DataView
        ' sMatrixCode, sTable, sTable3 and sTable4 hold the names the work tables actually have.
        ' On SQL Server these may carry extra "A" characters, and elsewhere they are whatever
        ' CreateTemporaryTable returns. Every later query and update goes through these variables
        ' rather than the base names.
        Dim sMatrixCode As String = String.Empty
        Dim sTable As String = String.Empty
        Dim sTable3 As String = String.Empty
        Dim sTable4 As String = String.Empty
        Dim sStartY As String = String.Empty
        Dim sEndY As String = String.Empty
        Dim sStart As String = String.Empty
        Dim sEnd As String = String.Empty
        ' CCCOFilter is not assigned after this declaration, so every frmPrintBox9GL.GetTurnOver
        ' call below receives it unchanged.
        Dim CCCOFilter As String = String.Empty
        Dim strOption As String

        Dim rsMatrix As DataView
        Dim sNr As String
        Dim sCC As String
        ' In the i2 = 2 case, cCC(0) and cCC(1) hold the code and the caption of account 205.
        Dim cCC(5) As String
        ' cCo(0) holds the code of the current account and cCo(1) its caption. The caption comes
        ' from ReportDesc when that is not empty and from Description otherwise.
        Dim cCo(3) As String
        Dim rsB3 As DataView
        Dim rsB44 As DataView
        Dim rsB4 As DataView
        ' sNr1 is the Nr of the KA3 account. Accounts whose LinkKA equals it are the ones summed
        ' into row "1" of sTable.
        Dim sNr1 As Integer
        Dim lNextNr As Double
        Dim lPrevNr As Double
        Dim nFilter As Integer
        Dim rsF As DataView
        Dim rsB As DataView
        ' dTotal is the amount of the current cell. It is reset at the start of each i2 step, so a
        ' case that finds no account or no linked rows stores 0.
        Dim dTotal As Double
        Dim dCC_KA1 As Double
        Dim dCC_KA2 As Double
        Dim dCST As Double

        Dim sMatrix As String
        Dim sMatrix1 As String
        Dim Itot As DataView
        Dim Itot1 As DataView
        Dim lCode As Integer
        Dim LaufNr As Integer
        Dim sNr_ As String
        Dim sCC0 As String
        Dim sCC_ As String
        Dim ArrCC(1, 0) As String
        Dim rCC As DataView
        Dim ArrCOAccount(1, 0) As String
        Dim rCOAccount As DataView
        Dim rsKA As DataView
        Dim ArrCOMonth(1, 0) As String
        Dim rsCOMonth As DataView
        Dim rs_sKst As DataView
        Dim NextNr As Integer
        Dim lNext3 As Integer
        Dim nMatrixCode As Integer
        Dim sKST As String
        Dim rsCC1 As DataView
        Dim sSQLText As String = String.Empty
        Dim nField As Integer
        Dim lCode_Matrix As Integer
        Dim sCO_ABZ_ As String
        Dim s3 As String
        Dim s44 As String
        Dim r3 As DataView
        Dim r4 As DataView
        Dim lNr As Integer
        Dim lNr3 As Integer
        Dim sNr2 As String
        Dim sNr3 As String
        Dim sCodeNew As String
        Dim dKA1 As Double
        Dim sKA2 As String
        Dim sNr21 As String
        Dim dTransCC As Double
        Dim bCalcMethod As Boolean
        Dim rsABZ As DataView
        Dim sCCSum As String
        Dim nCC As Integer
        Dim iIndex As Integer
        Dim lValue As Double
        Dim dShare As Double
        Dim lTotalCO As Double
        ' dTotalCO is fetched once, before the loops. It is the same divisor for every cost object
        ' and for every account that uses the calculation method.
        Dim dTotalCO As Double
        Dim nRetCalc As Double
        Dim dPercent As Double
        Dim dCOSum As Double
        Dim nRetTotal As Double
        Dim sNearValue As String
        Dim nNearNr As Integer
        Dim rs_KST2 As DataView
        Dim rsDummy As DataView
        Dim LaufNr2 As Integer
        Dim sCO_Matrix As String
        Dim lSort As Integer
        Dim dColAdd(3) As String
        Dim rColAdd As DataView
        Dim rColWhere As DataView
        Dim nCCWhere As Integer
        Dim lCount As Integer
        Dim rCO_Matrix As DataView
        Dim sCO As String
        Dim rCO_Matrix3 As DataView
        Dim dTransCalcMethod As Double
        Dim dTransPercent As Double
        Dim sSQLCS As String
        ' dsReport is the typed GLXSD dataset. The four work tables are merged by name into its
        ' tables MLGMatrixSub, MLGMatrix2, MLGMatrix3 and MLGMatrix4 before it is handed to the
        ' report.
        Dim dsReport As New GLXSD
        Dim nReport As Short = 57
        ' This initialiser and the New ReportDocument above run before the outer Try. An exception
        ' raised here therefore reaches the caller without the message box or the cleanup below.
        Dim sReportPath As String = GetReportFilename(nReport, "GLR")

        ' The outer Try shows any error that escapes the inner handlers and deletes the work
        ' tables. Its Finally closes and disposes cryRpt in all cases.
        Try
            ' Nothing is built or shown when report 57 has no file.
            If sReportPath <> "" Then

                ''''**************CurrentYear or PreviousYear ************************''''''
                Dim dCurrentDate As Date
                Dim dPrevDate As Date
                ' msk1 holds the period end and msk0 the period start. CDate throws on text that
                ' is not a date, and the outer Catch then reports the error before any
                ' table is built.
                dCurrentDate = CDate(frmPrintBox9GL.msk1.Text)
                dPrevDate = CDate(frmPrintBox9GL.msk0.Text)
                ' The years shown follow the period end. When that end lies before the start of
                ' the active calendar year, the previous year's start and end are shown instead of
                ' the active ones.
                If globalVarsGL.g_nActYearCurrent = True Then
                    If dCurrentDate < globalVarsGL.g_dActCalStart Then
                        ' This writes the global flag, so it stays False for later callers until
                        ' something else sets it again.
                        globalVarsGL.g_nActYearCurrent = False
                    End If
                End If
                If globalVarsGL.g_nActYearCurrent = True Then
                    ' sStartY and sEndY fill the Doc_Acc_Start_Date and Doc_Acc_End_Date formulas.
                    ' Both use g_sDateFormat, the same format as the period dates below.
                    sStartY = Format(globalVarsGL.g_dActCalStart, globalvars.g_sDateFormat)
                    sEndY = Format(globalVarsGL.g_dActCalEnd, globalvars.g_sDateFormat)
                Else
                    sStartY = Format(globalVarsGL.g_dPrevCalStart, globalvars.g_sDateFormat)
                    sEndY = Format(globalVarsGL.g_dPrevCalEnd, globalvars.g_sDateFormat)
                End If
                ' sStart and sEnd fill Doc_Start_Date and Doc_End_Date, and they are also joined
                ' into the C_Add_Title_1 text.
                sStart = Format(dPrevDate, globalvars.g_sDateFormat)
                sEnd = Format(dCurrentDate, globalvars.g_sDateFormat)
                ' All cost objects' total, the divisor of a share by calculation method.
                dTotalCO = GetTotalCOTotal(True)

                Dim SqlC As String
                ' When g_nDatabaseType = 1, the four tables are created by hand as global
                ' temporary tables with explicit columns. Any other database type gets them from
                ' CreateTemporaryTable under the same base names.
                If g_nDatabaseType = 1 Then

                    sMatrixCode = "##MLGMatrixSub"
                    ' Global ## tables are visible to every session, so "A" is appended until an
                    ' unused name is found.
                    Do While BLLDF.TableExists(1, sMatrixCode)
                        sMatrixCode = sMatrixCode + "A"
                    Loop

                    sSQLText = "DROP TABLE dbo.[" & sMatrixCode & "]"
                    BLLDF.ExecuteSQL(1, sSQLText)

                    ' Only MatrixCode and MatrixDesc are filled below, with one row per cost
                    ' object on the current page. These rows become the column headers of the
                    ' matrix.
                    sSQLText = "CREATE TABLE dbo.[" & sMatrixCode & "] " & "(MatrixCode nvarchar(10), " & "MatrixDesc nvarchar(100), " & "MatrixAmount FLOAT" & _
                        ");"
                    BLLDF.ExecuteSQL(1, sSQLText)

                    SqlC = String.Empty
                    ' Builds the column list "PercentAmount1 FLOAT, …, PercentAmount30 FLOAT" used
                    ' by all three matrix tables.
                    For X = 1 To 30
                        If X = 1 Then
                            SqlC = "PercentAmount" & X & " FLOAT"
                        Else
                            SqlC = SqlC & ", " & "PercentAmount" & X & " FLOAT"
                        End If
                    Next X

                    ' sTable holds the summary rows "1", "2" and "3". Each row has one
                    ' PercentAmount cell per cost object on the page.
                    sTable = "##MLGMatrix2"
                    Do While BLLDF.TableExists(1, sTable)
                        sTable = sTable + "A"
                    Loop

                    sSQLText = "DROP TABLE dbo.[" & sTable & "]"
                    BLLDF.ExecuteSQL(1, sSQLText)

                    sSQLText = "CREATE TABLE dbo.[" & sTable & "] " & "(CCCode nvarchar(10), " & SqlC & ", " & "CCAmount FLOAT, " & "CCDesc nvarchar(50)" & _
                        ");"
                    BLLDF.ExecuteSQL(1, sSQLText)

                    ' In the nPart = 0 pass, sTable3 gets one row per category 3 account, with
                    ' that account's shares spread across the PercentAmount columns.
                    sTable3 = "##MLGMatrix3"
                    Do While BLLDF.TableExists(1, sTable3)
                        sTable3 = sTable3 + "A"
                    Loop
                    sSQLText = "DROP TABLE dbo.[" & sTable3 & "]"
                    BLLDF.ExecuteSQL(1, sSQLText)

                    sSQLText = "CREATE TABLE dbo.[" & sTable3 & "] " & "(CCCode nvarchar(10), " & SqlC & ", " & "CCAmount FLOAT, " & "CCDesc nvarchar(50)" & _
                        ");"
                    BLLDF.ExecuteSQL(1, sSQLText)

                    ' sTable4 holds only row "1", which carries the KA2 amounts per cost object.
                    sTable4 = "##MLGMatrix4"
                    Do While BLLDF.TableExists(1, sTable4)
                        sTable4 = sTable4 + "A"
                    Loop
                    sSQLText = "DROP TABLE dbo.[" & sTable4 & "]"
                    BLLDF.ExecuteSQL(1, sSQLText)

                    sSQLText = "CREATE TABLE dbo.[" & sTable4 & "] " & "(CCCode nvarchar(10), " & SqlC & ", " & "CCAmount FLOAT, " & "CCDesc nvarchar(50)" & _
                        ");"
                    BLLDF.ExecuteSQL(1, sSQLText)

                Else
                    ' The 7 matches the suffix passed to DeleteTempTables in the Finally block at
                    ' the end, which removes these tables.
                    sMatrixCode = CreateTemporaryTable("MLGMatrixSub", 7, "")
                    ' The three later tables share the MLGMatrix2 base name here, so only the
                    ' returned names tell them apart.
                    sTable = CreateTemporaryTable("MLGMatrix2", 7, "")
                    ' sTable3 and sTable4 use the MLGMatrix2 layout, as in the SQL Server branch
                    ' above, so one column scheme serves all three tables.
                    sTable3 = CreateTemporaryTable("MLGMatrix2", 7, "")
                    sTable4 = CreateTemporaryTable("MLGMatrix2", 7, "")
                End If


                ' arrField is not declared in this method. It is cleared here and rebuilt for
                ' every AddData and UpdateData call below.
                Erase arrField
                Dim sCCCode As String = String.Empty
                Dim sCC_Desc As String = String.Empty
                Dim sCC_dbfField As String = String.Empty
                Dim sCC_dbfValue As String = String.Empty
                nPart = 0
                ' These rows must exist before the loops below. Every later write is an UpdateData
                ' matched on CCCode, so a cell whose row was never seeded is never stored. sTable
                ' gets rows "1", "2" and "3", and sTable4 gets its own row "1".
                For nPart = 0 To 3
                    Select Case nPart
                        Case 0
                            sCCCode = "1"
                            sCC_Desc = "Umsatzerlöse"
                        Case 1
                            sCCCode = "2"
                            sCC_Desc = "Wareneinsatz"
                        Case 2
                            sCCCode = "3"
                            sCC_Desc = "205 " & ReturnNr_ChartOfAccounts("205", 1)
                        Case 3
                            sCCCode = "1"
                            sCC_Desc = "Betriebsaufwand"
                    End Select
                    ' Part 3 reuses CCCode "1". It does not clash with part 0, because it goes
                    ' into sTable4 instead of sTable.
                    If nPart = 3 Then
                        ' SetSQLFields takes the column name, the value and a flag. Throughout
                        ' this method the flag is 1 for text values and 0 for numbers.
                        Dim objNew As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                        objNew.SetSQLFields("CCCode", sCCCode, 1)
                        objNew.SetSQLFields("CCDesc", sCC_Desc, 1)
                        arrField = objNew.GetSQLFields
                        BLLDF.AddData(1, arrField, sTable4)
                    Else
                        Dim objNew As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                        objNew.SetSQLFields("CCCode", sCCCode, 1)
                        objNew.SetSQLFields("CCDesc", sCC_Desc, 1)
                        arrField = objNew.GetSQLFields
                        ' Seeded rows get only CCCode and CCDesc, so their PercentAmount cells
                        ' stay unset until the loops write them. This differs from sTable3, whose
                        ' thirty columns are set to 0 when each row is added.
                        BLLDF.AddData(1, arrField, sTable)
                    End If
                Next

                ' Pass nPart = 0 fills sTable3 from the category 3 accounts and their cost
                ' sharing. Pass nPart = 1 fills the headers, sTable and sTable4 for the current
                ' page of category 4 accounts. The i1 reuse in pass 0 depends on this order.
                nPart = 0
                For nPart = 0 To 1
                    If nPart = 1 Then

                        'Betriebsaufwand
                        lCount = 4

                        If g_nDatabaseType = 1 Then
                            ' Category 4 accounts become the matrix columns. Category 3 accounts
                            ' with PreCC = 0 become the rows of sTable3.
                            sSQL = "SELECT Nr, Code, Description, preCC, ReportDesc, CalcMethod" & _
                                " FROM dbo.[Chart of Accounts] " & _
                                "Where (((Category) = " & lCount & ") AND ((Kind) = 4) ) ORDER BY Code"
                        Else
                            ' The non-SQL Server form qualifies every column with the table name
                            ' and turns lCount into text with Format. The filter is the same as in
                            ' the SQL Server query.
                            sSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].preCC, " & _
                            "[Chart of Accounts].ReportDesc, [Chart of Accounts].CalcMethod From [Chart of Accounts] " & _
                            "Where ((([Chart of Accounts].Category) = " & Format(lCount, "") & ") And (([Chart of Accounts].Kind) = 4) ) " & _
                            "ORDER BY [Chart of Accounts].Code;"
                        End If
                    Else
                        'Umsatzerloese
                        lCount = 3

                        If g_nDatabaseType = 1 Then
                            sSQL = "SELECT Nr, Code, Description, preCC, ReportDesc, CalcMethod " & _
                            " FROM dbo.[Chart of Accounts] " & _
                            "Where (((Category) = " & lCount & ") AND ((Kind) = 4) And ((PreCC) = 0)) ORDER BY Code"
                        Else
                            sSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].preCC, " & _
                            "[Chart of Accounts].ReportDesc, [Chart of Accounts].CalcMethod From [Chart of Accounts] " & _
                                "Where ((([Chart of Accounts].Category) = " & Format(lCount, "") & ") And (([Chart of Accounts].Kind) = 4) And (([Chart of Accounts].PreCC) = 0)) " & _
                                "ORDER BY [Chart of Accounts].Code;"
                        End If
                    End If
                    ' Both queries sort by Code, so the row positions used for paging follow code
                    ' order. In pass 0 the view holds category 3 accounts, and in pass 1 category
                    ' 4 accounts.
                    rCOAccount = BLLDF.ExecuteDataTable(1, sSQL).DefaultView


                    If nPart = 1 Then
                        ' nStart selects a page of 12 cost objects, and nEnd is overwritten here
                        ' whatever the caller passed. For example, nStart = 3 with 30 accounts
                        ' covers rows 24..29. When the list has fewer rows than the page start,
                        ' the loop below does not run, and an empty list gives nEnd = -1.
                        If nStart = 1 Or nStart = 0 Then
                            i = 0
                            ' A Count above 11 means at least 12 rows, so the first page is full
                            ' and ends at row 11. With 7 rows it ends at row 6.
                            If rCOAccount.Count > 11 Then
                                nEnd = 11
                            Else
                                nEnd = rCOAccount.Count - 1
                            End If
                        ElseIf nStart = 2 Then
                            i = 12
                            If rCOAccount.Count > 23 Then
                                nEnd = 23
                            Else
                                nEnd = rCOAccount.Count - 1
                            End If
                        ElseIf nStart = 3 Then
                            i = 24
                            If rCOAccount.Count > 35 Then
                                nEnd = 35
                            Else
                                nEnd = rCOAccount.Count - 1
                            End If
                        ElseIf nStart = 4 Then
                            i = 36
                            If rCOAccount.Count > 47 Then
                                nEnd = 47
                            Else
                                nEnd = rCOAccount.Count - 1
                            End If
                        ElseIf nStart = 5 Then
                            i = 48
                            If rCOAccount.Count > 59 Then
                                nEnd = 59
                            Else
                                nEnd = rCOAccount.Count - 1
                            End If
                        ElseIf nStart = 6 Then
                            i = 60
                            If rCOAccount.Count > 71 Then
                                nEnd = 71
                            Else
                                nEnd = rCOAccount.Count - 1
                            End If
                        End If
                        ' For nStart outside 0–6 none of the branches above runs. i then keeps the
                        ' value left by the nPart = 0 loop, which is the number of category 3
                        ' rows, and nEnd keeps the caller's value.
                        For i1 = i To nEnd
                            If rCOAccount.Item(i1)("ReportDesc").ToString <> "" Then
                                cCo(1) = Format(rCOAccount.Item(i1)("ReportDesc").ToString, "{0}")
                            Else
                                cCo(1) = Format(rCOAccount.Item(i1)("Description").ToString, "{0}")
                            End If
                            ' The same code serves as the MatrixCode header key. Through sCO_ABZ_
                            ' it is also the cost object passed to GetTurnOver and ReturnIndex for
                            ' every cell of this column.
                            cCo(0) = Format(rCOAccount.Item(i1)("Code").ToString, "{0}")

                            sCO_ABZ_ = Format(rCOAccount.Item(i1)("Code").ToString, "{0}")

                            Try
                                'Begin custom SQL
                                Dim fields1 As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                Dim sDesc As String
                                ' Column headers are cut to 10 characters. An error while adding
                                ' the header row is ignored, and the amounts for that cost object
                                ' are still computed.
                                sDesc = F.Left(cCo(1).ToString, 10)

                                ' Headers are keyed by the account code, and the report reads them
                                ' back sorted by MatrixCode.
                                fields1.SetSQLFields("MatrixCode", cCo(0).ToString, 1)
                                fields1.SetSQLFields("MatrixDesc", sDesc, 1)


                                arrField = fields1.GetSQLFields
                                BLLDF.AddData(1, arrField, sMatrixCode)
                                Erase arrField
                            Catch ex As Exception

                            End Try

                            ' Each cost object gets four cells. i2 = 0 sums the accounts linked to
                            ' KA3 into sTable row "1", and i2 = 1 sums those linked to KA1 into
                            ' row "2". i2 = 2 takes this object's share of account 205 into row
                            ' "3", and i2 = 3 sums those linked to KA2 into sTable4 row "1".
                            i2 = 0
                            For i2 = 0 To 3
                                dTotal = 0
                                Select Case i2
                                    Case 0
                                        'Label: CCUmsatzerloese
                                        'CoAbz: 1
                                        'CCCode: KA3
                                        sCC_dbfValue = "KA3"
                                        sCCCode = "1"
                                        sCC_Desc = "Umsatzerlöse"
                                        ' The Boolean result is not tested. Whether the lookup
                                        ' found KA3 is decided by rsB.Count alone.
                                        bOK = FindADORecord(0, 1, rsB, "Chart of Accounts", "Code", sCC_dbfValue, "", False)
                                        If rsB.Count > 0 Then
                                            ' No inner Try surrounds this case. A Nr that CInt
                                            ' cannot convert therefore ends the whole build in the
                                            ' outer Catch.
                                            sNr1 = CInt(Trim(Format(rsB.Item(0)("Nr").ToString, "{0}")))
                                            ' rsF lists every account whose LinkKA holds KA3's Nr.
                                            ' Each of them adds one turnover to the same cell.
                                            bOK = FindADORecord(0, 1, rsF, "Chart of Accounts", "LinkKA", sNr1, "", False)
                                            If rsF.Count > 0 Then
                                                For R As Short = 0 To rsF.Count - 1
                                                    sNr21 = Trim(Format(rsF.Item(R)("Code").ToString, "{0}"))
                                                    dTransCC = 0
                                                    dTransPercent = 0
                                                    ' Each turnover is asked for one linked account code
                                                    ' and the current cost object code together.
                                                    dTransCC = frmPrintBox9GL.GetTurnOver(sNr21, sCO_ABZ_, CCCOFilter, False, 0)
                                                    ' The "Standard" format rounds to two decimals. The
                                                    ' string is converted back to Double under the
                                                    ' current culture.
                                                    dTransCC = Format(dTransCC, "Standard")
                                                    dTransPercent = dTransCC * -1
                                                    ' When nStart lies outside 0–6, no case matches and
                                                    ' nRet keeps its previous value, which is 0 on the
                                                    ' first pass.
                                                    Select Case nStart
                                                        Case (0), (1)
                                                            ' Maps the account's index onto the page's columns.
                                                            ' For example, with nStart = 3 and ReturnIndex = 27,
                                                            ' the value is 3, which is written to
                                                            ' PercentAmount4.
                                                            nRet = ReturnIndex(sCO_ABZ_)
                                                        Case (2)
                                                            nRet = ReturnIndex(sCO_ABZ_) - 12
                                                        Case (3)
                                                            nRet = ReturnIndex(sCO_ABZ_) - 24
                                                        Case (4)
                                                            nRet = ReturnIndex(sCO_ABZ_) - 36
                                                        Case (5)
                                                            nRet = ReturnIndex(sCO_ABZ_) - 48
                                                        Case (6)
                                                            nRet = ReturnIndex(sCO_ABZ_) - 60
                                                    End Select
                                                    Dim objA As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                                                    ' Row "1" was seeded before the loops, so this read
                                                    ' normally returns one row holding the running value
                                                    ' of the column.
                                                    sSQLCS = "SELECT * from [" & sTable & "] where CCCode ='" & sCCCode & "';"
                                                    rColAdd = BLLDF.ExecuteDataTable(1, sSQLCS).DefaultView
                                                    If rColAdd.Count > 0 Then
                                                        ' The cell is read back before it is written, so
                                                        ' each account linked to KA3 adds to the running
                                                        ' value instead of replacing it. For example, with 0
                                                        ' stored and linked turnovers of -100 and -50, the
                                                        ' cell ends at 150.
                                                        dTransCalcMethod = g_DataFunctions.GetValue(rColAdd.Item(0)("PercentAmount" & (nRet + 1)).ToString, False)
                                                        dTransPercent = dTransCalcMethod + dTransPercent
                                                    End If

                                                    ' Only this one PercentAmount column is set, so the
                                                    ' other cells of row "1" keep their values.
                                                    objA.SetSQLFields("PercentAmount" & (nRet + 1), dTransPercent, 0)

                                                    arrField = objA.GetSQLFields

                                                    arrWhere = Nothing
                                                    ' i is reused here as the index into arrWhere. The
                                                    ' For i1 loop above read its start value from i
                                                    ' once, on entry, so resetting i here does not move
                                                    ' that loop.
                                                    i = 0
                                                    ReDim Preserve arrWhere(i)
                                                    arrWhere(i).Name = "CCCode"
                                                    arrWhere(i).Value = " = '" & sCCCode & "'"

                                                    BLLDF.UpdateData(1, arrField, sTable, arrWhere)
                                                    Erase arrField

                                                Next R

                                            End If
                                        End If
                                    Case 1
                                        'Label: KA1Wareneinsatz
                                        'CoAbz: 2
                                        'CCCode: KA1
                                        sCCCode = "2"
                                        sCC_Desc = "Wareneinsatz"
                                        sNr_ = "KA1"

                                        ' Category 5 with Kind 1 and Code "KA1" selects the KA1
                                        ' account itself. The amounts come from the accounts that
                                        ' point to it through LinkKA.
                                        lCode_Matrix = 5
                                        If g_nDatabaseType = 1 Then
                                            sSQL = "SELECT * FROM dbo.[Chart of Accounts] " &
                                                "Where (((Category) = " & lCode_Matrix & ") AND ((Kind) = 1)) And Code = '" & sNr_ & "' ORDER BY Code"
                                        Else
                                            sSQL = "SELECT * FROM [Chart of Accounts] Where Category = " & lCode_Matrix & " AND Kind = 1 And Code = '" & sNr_ & "' ORDER BY Code"
                                        End If

                                        rsKA = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

                                        ' If KA1 is not found, dTotal keeps the 0 set at the start
                                        ' of this i2 step, and 0 is stored.
                                        If rsKA.Count > 0 Then
                                            For LaufNr = 0 To rsKA.Count - 1
                                                ' Only the first KA1 row is used, even if the query
                                                ' returns more than one.
                                                If LaufNr = 0 Then
                                                    sCC0 = Trim(Format(rsKA.Item(LaufNr)("Code").ToString, "{0}"))
                                                    Try
                                                        s44 = String.Empty
                                                        lNr3 = CInt(Trim(Format(rsKA.Item(LaufNr)("Nr").ToString, "{0}")))
                                                        bOK = FindADORecord(0, 1, rsB4, "Chart of Accounts", "LinkKA", lNr3, "", False)
                                                        If rsB4.Count > 0 Then
                                                            dCC_KA1 = 0
                                                            dTotal = 0
                                                            dCST = 0
                                                            dCOSum = 0
                                                            Dim R As Integer = 0
                                                            ' An exception inside this loop is swallowed by the
                                                            ' Catch below. dTotal then holds the turnovers
                                                            ' summed up to that point.
                                                            For R = 0 To rsB4.Count - 1
                                                                s44 = Trim(Format(rsB4.Item(R)("Code").ToString, "{0}"))
                                                                dTotal += frmPrintBox9GL.GetTurnOver(s44, sCO_ABZ_, CCCOFilter, False, 0)
                                                            Next R
                                                        End If
                                                    Catch ex As Exception

                                                    End Try
                                                End If

                                            Next

                                        End If
                                        ' KA1 is summed only over accounts linked to it through
                                        ' LinkKA, for the current cost object. The sum is stored
                                        ' with its sign reversed and rounded to two decimals.
                                        dTotal = Format((dTotal * -1), "Standard")

                                    ' Account 205 is not summed through LinkKA. Its turnover is
                                    ' shared out over its CostSharing targets, and only the part
                                    ' whose target is the current cost object is kept.
                                    Case 2
                                        dCC_KA2 = 0
                                        sCCCode = "3"
                                        sCC_Desc = "205 " & ReturnNr_ChartOfAccounts("205", 1)

                                        sCC_dbfValue = "205"

                                        ' The value searched in the Code column is "::" followed
                                        ' by "205", not "205" alone.
                                        bOK = FindADORecord(0, 1, rsB3, "Chart of Accounts", "Code", "::" & sCC_dbfValue, "", False)
                                        If rsB3.Count > 0 Then
                                            If rsB3.Item(0)("preCC") Then 'Treffer verdoppel
                                                If rsB3.Item(0)("ReportDesc").ToString <> "" Then
                                                    cCC(1) = Format(rsB3.Item(0)("ReportDesc").ToString, "{0}") + " - pre"
                                                Else
                                                    cCC(1) = Format(rsB3.Item(0)("Description").ToString, "{0}") + " - pre"
                                                End If
                                            Else
                                                If rsB3.Item(0)("ReportDesc").ToString <> "" Then
                                                    cCC(1) = Format(rsB3.Item(0)("ReportDesc").ToString, "{0}")
                                                Else
                                                    cCC(1) = Format(rsB3.Item(0)("Description").ToString, "{0}")
                                                End If
                                            End If
                                            ' sNr, the Nr of account 205, is the CodeNrLink that
                                            ' selects its sharing rows. It is also the source
                                            ' number passed to ReturnCSPercent.
                                            sNr = Format(rsB3.Item(0)("Nr").ToString, "{0}")
                                            cCC(0) = Format(rsB3.Item(0)("Code").ToString, "{0}")
                                            ' CalcMethod chooses how the amount is shared. True
                                            ' scales by the target's GetTotalCO over dTotalCO, and
                                            ' False uses the percentage stored for the pair in
                                            ' CostSharing.
                                            bCalcMethod = rsB3.Item(0)("CalcMethod")
                                            ' When chk3 is checked, the pre-CC amount is added
                                            ' before the amount is shared out.
                                            dCC_KA2 = frmPrintBox9GL.GetTurnOver1(cCC(0).ToString)

                                            If frmPrintBox9GL.chk3.Checked = True Then
                                                dCC_KA2 = dCC_KA2 + frmPrintBox9GL.GetIncludePreCC(cCC(0).ToString)
                                            End If
                                            sSQL = "SELECT * FROM CostSharing " & "WHERE ((CodeNrLink) = " & sNr & ") ORDER BY CodeNr;"
                                            rs_sKst = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                                            ' When account 205 has no sharing rows, dTotal keeps
                                            ' the 0 set for this step.
                                            If Not rs_sKst.Count = 0 Then
                                                Dim dShareCO As Double = 0
                                                For NextNr = 0 To rs_sKst.Count - 1
                                                    dTotal = 0
                                                    ' Each CostSharing row names one target Nr in
                                                    ' CodeNr. ReturnCode turns it into the target's code
                                                    ' for GetTotalCO and ReturnIndex.
                                                    lNextNr = CInt(Format(rs_sKst.Item(NextNr)("CodeNr").ToString, "{0}"))
                                                    lPrevNr = CInt(sNr)
                                                    sCC_ = ReturnCode(lNextNr, 0)
                                                    If bCalcMethod = True Then
                                                        nRetCalc = 0
                                                        lTotalCO = GetTotalCO(sCC_)
                                                        ' For example, GetTotalCO = 300 and dTotalCO = 1,200
                                                        ' give a ratio of 0.25, so an amount of 1,000 gives
                                                        ' 250. When either total is 0, dTotal stays at the 0
                                                        ' set at the top of this iteration.
                                                        If lTotalCO <> 0 And dTotalCO <> 0 Then
                                                            lValue = lTotalCO / dTotalCO
                                                            dTotal = dCC_KA2 * lValue
                                                        Else
                                                            lValue = 0
                                                        End If
                                                    Else
                                                        ' ReturnCSPercent gives a percentage. For example,
                                                        ' 25 becomes a share of 0.25, and 1,000 × 0.25 =
                                                        ' 250.
                                                        lValue = ReturnCSPercent(lNextNr, lPrevNr, 0)
                                                        ' lValue keeps the percentage as returned, and
                                                        ' dShare is that percentage as a fraction.
                                                        dShare = g_DataFunctions.GetValue(lValue / 100, False)
                                                        dTotal = dCC_KA2 * dShare
                                                    End If
                                                    iIndex = ReturnIndex(sCC_)

                                                    ' The share counts for this cell only when the
                                                    ' sharing target sits at row i1 of the cost-object
                                                    ' list. ReturnIndex and i1 are both absolute
                                                    ' indices, not page-relative.
                                                    If iIndex = i1 Then
                                                        dShareCO += dTotal
                                                    End If

                                                Next
                                                ' When no sharing row points at the current cost
                                                ' object, dShareCO stays 0 and 0 is stored.
                                                dTotal = dShareCO

                                            End If
                                        End If
                                        ' The result is stored with its sign reversed and rounded
                                        ' to two decimals, as with the KA1 and KA2 rows.
                                        dTotal = Format((dTotal * -1), "Standard")

                                    ' This case repeats the KA1 logic for the account with Code
                                    ' "KA2". Its result goes to sTable4 instead of sTable.
                                    Case 3
                                        sCCCode = "1"
                                        sCC_Desc = "Betriebsaufwand"
                                        sNr_ = "KA2"
                                        lCode_Matrix = 5

                                        If g_nDatabaseType = 1 Then
                                            sSQL = "SELECT * FROM dbo.[Chart of Accounts] " &
                                                "Where (((Category) = " & lCode_Matrix & ") AND ((Kind) = 1)) And Code = '" & sNr_ & "' ORDER BY Code"
                                        Else
                                            sSQL = "SELECT * FROM [Chart of Accounts] Where Category = " & lCode_Matrix & " AND Kind = 1 And Code = '" & sNr_ & "' ORDER BY Code"
                                        End If

                                        rsKA = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

                                        If rsKA.Count > 0 Then
                                            For LaufNr = 0 To rsKA.Count - 1
                                                If LaufNr = 0 Then
                                                    sCC0 = Trim(Format(rsKA.Item(LaufNr)("Code").ToString, "{0}"))
                                                    Try
                                                        s44 = String.Empty
                                                        lNr3 = CInt(Trim(Format(rsKA.Item(LaufNr)("Nr").ToString, "{0}")))
                                                        ' rsB4 is refilled with the accounts whose LinkKA is
                                                        ' KA2's Nr. The sum uses the same cost object,
                                                        ' sCO_ABZ_, as the other rows of this column.
                                                        bOK = FindADORecord(0, 1, rsB4, "Chart of Accounts", "LinkKA", lNr3, "", False)
                                                        If rsB4.Count > 0 Then
                                                            dCC_KA1 = 0
                                                            dTotal = 0
                                                            dCST = 0
                                                            dCOSum = 0
                                                            Dim R As Integer = 0
                                                            For R = 0 To rsB4.Count - 1
                                                                s44 = Trim(Format(rsB4.Item(R)("Code").ToString, "{0}"))
                                                                dTotal += frmPrintBox9GL.GetTurnOver(s44, sCO_ABZ_, CCCOFilter, False, 0)
                                                            Next R
                                                        End If
                                                    Catch ex As Exception

                                                    End Try
                                                End If

                                            Next

                                        End If
                                        dTotal = Format((dTotal * -1), "Standard")

                                End Select
                                ' Case 0 writes its own cells inside its loop. Cases 1 and 2 write
                                ' to sTable (rows "2" and "3"), and case 3 writes to sTable4 (row
                                ' "1").
                                If i2 <> 0 Then

                                    If i2 = 3 Then

                                        arrField = Nothing 'Add records into this table
                                        Dim objB As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                                        ' i1 is an absolute row of the account list, so the page
                                        ' start is subtracted to get the column. For example,
                                        ' nStart = 2 and i1 = 14 give nCCWhere = 2, which writes
                                        ' PercentAmount3.
                                        Select Case nStart
                                            Case (0), (1)
                                                nCCWhere = i1
                                            Case (2)
                                                nCCWhere = i1 - 12
                                            Case (3)
                                                nCCWhere = i1 - 24
                                            Case (4)
                                                nCCWhere = i1 - 36
                                            Case (5)
                                                nCCWhere = i1 - 48
                                            Case (6)
                                                nCCWhere = i1 - 60
                                        End Select

                                        ' Unlike the KA3 row, this cell is written without being
                                        ' read first. Each cost object's column is written only
                                        ' once per row and page.
                                        objB.SetSQLFields("PercentAmount" & (nCCWhere + 1), dTotal, 0)

                                        arrField = objB.GetSQLFields

                                        arrWhere = Nothing
                                        i = 0
                                        ReDim Preserve arrWhere(i)
                                        arrWhere(i).Name = "CCCode"
                                        arrWhere(i).Value = " = '" & sCCCode & "'"

                                        BLLDF.UpdateData(1, arrField, sTable4, arrWhere)
                                        Erase arrField
                                    Else

                                        arrField = Nothing 'Add records into this table
                                        Dim objB As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                        ' For nStart outside 0–6 no case matches, and nCCWhere
                                        ' keeps its last value, which is 0 on the first write.
                                        Select Case nStart
                                            Case (0), (1)
                                                nCCWhere = i1
                                            Case (2)
                                                nCCWhere = i1 - 12
                                            Case (3)
                                                nCCWhere = i1 - 24
                                            Case (4)
                                                nCCWhere = i1 - 36
                                            Case (5)
                                                nCCWhere = i1 - 48
                                            Case (6)
                                                nCCWhere = i1 - 60
                                        End Select

                                        objB.SetSQLFields("PercentAmount" & (nCCWhere + 1), dTotal, 0)

                                        arrField = objB.GetSQLFields

                                        arrWhere = Nothing
                                        i = 0
                                        ReDim Preserve arrWhere(i)
                                        arrWhere(i).Name = "CCCode"
                                        arrWhere(i).Value = " = '" & sCCCode & "'"


                                        ' sCCCode was set by the case above, "2" for KA1 and "3"
                                        ' for account 205. This update therefore lands on the
                                        ' matching seeded row of sTable.
                                        BLLDF.UpdateData(1, arrField, sTable, arrWhere)
                                        Erase arrField

                                    End If

                                End If
                            Next

                        Next
                    Else
                        ' This pass covers all category 3 accounts with PreCC = 0, without paging.
                        ' Only targets that fall on the current page get a column index in range
                        ' below.
                        For i = 0 To rCOAccount.Count - 1
                            sCO_ABZ_ = Format(rCOAccount.Item(i)("Code").ToString, "{0}")

                            ' Account 205 gets no row here. It has its own row, CCCode "3" in
                            ' sTable, which is filled per cost object in the nPart = 1 branch.
                            If sCO_ABZ_ <> "205" Then

                                If rCOAccount.Item(i)("preCC") Then 'Treffer verdoppel
                                    If rCOAccount.Item(i)("ReportDesc").ToString <> "" Then
                                        cCo(1) = Format(rCOAccount.Item(i)("ReportDesc").ToString, "{0}") + " - pre"
                                    Else
                                        cCo(1) = Format(rCOAccount.Item(i)("Description").ToString, "{0}") + " - pre"
                                    End If
                                Else
                                    If rCOAccount.Item(i)("ReportDesc").ToString <> "" Then
                                        cCo(1) = Format(rCOAccount.Item(i)("ReportDesc").ToString, "{0}")
                                    Else
                                        cCo(1) = Format(rCOAccount.Item(i)("Description").ToString, "{0}")
                                    End If
                                End If
                                ' sCO_Matrix is the account's Nr. It selects the account's
                                ' CostSharing rows as CodeNrLink, and it is the source number
                                ' passed to ReturnCSPercent.
                                sCO_Matrix = Format(rCOAccount.Item(i)("Nr").ToString, "{0}")
                                cCo(0) = Format(rCOAccount.Item(i)("Code").ToString, "{0}")
                                bCalcMethod = rCOAccount.Item(i)("CalcMethod")
                                ' This is the unqualified one-argument GetTurnOver. It is not the
                                ' form's GetTurnOver, which the nPart = 1 pass calls with a cost
                                ' object.
                                lCalc1 = GetTurnOver(cCo(0).ToString)

                                If frmPrintBox9GL.chk3.Checked = True Then
                                    lCalc1 = lCalc1 + frmPrintBox9GL.GetIncludePreCC(cCo(0).ToString)
                                End If

                                'Begin custom SQL
                                arrField = Nothing 'Add records into this table
                                Dim objB As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                                ' The row is keyed by the account code and labelled with the
                                ' caption chosen above.
                                objB.SetSQLFields("CCCode", sCO_ABZ_, 1)
                                objB.SetSQLFields("CCDesc", cCo(1).ToString, 1)
                                objB.SetSQLFields("CCAmount", lCalc1, 0)
                                ' All 30 columns start at 0, so cost objects that receive no share
                                ' show 0 rather than an empty value.
                                For nField = 1 To 30
                                    objB.SetSQLFields("PercentAmount" & nField, 0, 0)
                                Next
                                arrField = objB.GetSQLFields
                                ' The row is inserted before its shares are written, because the
                                ' updates below find it by CCCode = sCO_ABZ_.
                                BLLDF.AddData(1, arrField, sTable3)

                                'first get the CostSharing rs
                                sSQL = "SELECT * FROM CostSharing " & "WHERE ((CodeNrLink) = " & sCO_Matrix & ") ORDER BY CodeNr;"
                                ' Each CostSharing row linked to this account names one target
                                ' (CodeNr) that receives part of the account's turnover.
                                r3 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                                If Not r3.Count = 0 Then
                                    For lNext3 = 0 To r3.Count - 1
                                        ' CodeNr identifies the sharing target. ReturnCode with 2
                                        ' gives the value tested below, and with 0 the target's
                                        ' code.
                                        nMatrixCode = CInt(Format(r3.Item(lNext3)("CodeNr").ToString, "{0}"))
                                        sKST = ReturnCode(nMatrixCode, 2)
                                        ' Only targets for which ReturnCode(..., 2) returns "4"
                                        ' are spread into the matrix. Other targets are skipped.
                                        If sKST = "4" Then
                                            lNr = CInt(sCO_Matrix)
                                            sCO = ReturnCode(nMatrixCode, 0)
                                            If bCalcMethod = True Then
                                                dShare = 0
                                                lTotalCO = GetTotalCO(sCO)

                                                ' For example, lCalc1 = -2,000 with GetTotalCO = 300
                                                ' and dTotalCO = 1,200 gives a ratio of 0.25 and
                                                ' dShare = -500. If either total is 0, dShare stays
                                                ' 0.
                                                If lTotalCO <> 0 And dTotalCO <> 0 Then
                                                    dPercent = lTotalCO / dTotalCO
                                                    dShare = lCalc1 * dPercent
                                                    dPercent = g_DataFunctions.GetValue((dPercent * 100), False)
                                                Else
                                                    dPercent = 0
                                                End If

                                                dPercent = Format(dPercent, "Standard")
                                            Else
                                                ' For example, lCalc1 = -2,000 with 40 % gives
                                                ' dShare = -800, which is stored below as "800".
                                                dPercent = ReturnCSPercent(CInt(nMatrixCode), lNr, 0) '%-Anteil
                                                dValue = g_DataFunctions.GetValue(dPercent / 100, False)
                                                dShare = lCalc1 * dValue
                                            End If
                                            ' The share is stored with its sign reversed.
                                            s3 = CStr(dShare * -1)
                                            ' The r3 row being processed already has this CodeNr,
                                            ' so this query normally returns at least that row and
                                            ' the cell is written.
                                            sSQL = "SELECT * FROM CostSharing " & "WHERE ((CodeNr) = " & nMatrixCode & ") ORDER BY CodeNr;"
                                            rsCC1 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                                            If Not (rsCC1.Count = 0) Then
                                                arrField = Nothing 'Add records into this table
                                                Dim objP As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                                                ' For nStart values outside 0–6, this unadjusted
                                                ' index stays in effect.
                                                lNr3 = ReturnIndex(sCO)
                                                Select Case nStart
                                                    Case (0), (1)
                                                        lNr3 = ReturnIndex(sCO)
                                                    Case (2)
                                                        lNr3 = ReturnIndex(sCO) - 12
                                                    Case (3)
                                                        lNr3 = ReturnIndex(sCO) - 24
                                                    Case (4)
                                                        lNr3 = ReturnIndex(sCO) - 36
                                                    Case (5)
                                                        lNr3 = ReturnIndex(sCO) - 48
                                                    Case (6)
                                                        lNr3 = ReturnIndex(sCO) - 60
                                                End Select

                                                ' The share is passed as text built by CStr, and the
                                                ' column is set without being read back. If two
                                                ' sharing rows of one account have targets that map
                                                ' to the same column, only the later share remains.
                                                objP.SetSQLFields("PercentAmount" & (lNr3 + 1), s3, 1)
                                                arrField = objP.GetSQLFields

                                                arrWhere = Nothing
                                                ' i1 is reused here as the index into arrWhere. This
                                                ' works only because the nPart = 1 branch, which
                                                ' uses i1 as its row counter, runs after this
                                                ' branch.
                                                i1 = 0
                                                ReDim Preserve arrWhere(i1)
                                                arrWhere(i1).Name = "CCCode"
                                                arrWhere(i1).Value = " = '" & sCO_ABZ_ & "'"

                                                ' The update targets the sTable3 row whose CCCode is
                                                ' this account's code, which was inserted just
                                                ' above.
                                                BLLDF.UpdateData(1, arrField, sTable3, arrWhere)

                                            End If
                                        End If
                                    Next
                                End If
                            End If
                        Next
                    End If
                Next

                '****************************OK Ende ********************************************

                cryRpt.FileName = sReportPath

                'call all formula fields (First Report)
                Try

                    Erase nReportPtrs
                    LoadReportArrays1()

                    ' One Try wraps the whole loop. An exception in any field ends the loop, and
                    ' the remaining fields keep the text designed in the report.
                    For Each field In cryRpt.DataDefinition.FormulaFields

                        strOption = field.Name
                        sTemp = Mid(strOption, 3, Len(strOption) - 3)

                        sCode = Left(strOption, 14)
                        If Left(strOption, 3) = "Doc" Then

                            sMessage = String.Empty
                            ' Fixed names get values computed in this method, and the three label
                            ' texts come from sReportVars. Any other Doc field is looked up
                            ' through ShowReportLabels.
                            Select Case strOption
                                Case "Doc_Label_Title"
                                    sMessage = sReportVars(100, 2)
                                Case "Doc_Acc_Start_Date"
                                    sMessage = sStartY
                                Case "Doc_Acc_End_Date"
                                    sMessage = sEndY
                                Case "Doc_Date_Time"
                                    ' The date and time shown are those at the moment the report
                                    ' is built, in the Short Date and Long Time formats.
                                    sMessage = Format(Now, "Short Date") + " / " & Format(Now, "Long Time")
                                Case "Doc_Start_Date"
                                    sMessage = sStart
                                Case "Doc_End_Date"
                                    sMessage = sEnd
                                Case "Doc_Label_CostCenter"
                                    sMessage = sReportVars(101, 2)
                                Case "Doc_Label_CostObject"
                                    sMessage = sReportVars(102, 2)
                                Case Else
                                    'Text
                                    Try
                                        sMessage = ShowReportLabels(strOption, 1, 3)
                                        If sMessage Is Nothing Then sMessage = String.Empty
                                    Catch ex As Exception
                                        sMessage = ""
                                    End Try

                            End Select
                            If sMessage.Length > 0 Then
                                ' Formula text must be a string literal, so the value is quoted
                                ' after CheckForQuote. An empty message leaves the formula as
                                ' designed in the report.
                                field.Text = "'" & F.CheckForQuote(sMessage) & "'"
                            End If
                        Else
                            ' Fields without the "Doc" prefix are set only when their name matches
                            ' one of the tests below. All others are left as designed.
                            If strOption = "C_Add_Title" Then

                                sMessage = frmPrintBox9GL.txt2.Text
                                field.Text = "'" & F.CheckForQuote(sMessage) & "'"
                            ElseIf strOption = "C_Add_Title_1" Then
                                ' C_Add_Title_1 is the label text of frmCostStatementMatrix
                                ' followed by the period, in the form "label start - end".
                                sMessage = frmCostStatementMatrix.lbl1.Text & " " & sStart & " - " & sEnd
                                field.Text = "'" & F.CheckForQuote(sMessage) & "'"
                            ElseIf strOption = "C_PageNumber" Then

                                Try
                                    sMessage = CStr(nPageNumber)
                                    field.Text = sMessage
                                Catch ex As Exception

                                End Try

                            ElseIf strOption = "val_Show_Ertrag" Then
                                If frmCostStatementMatrix.opt0.Checked Then
                                    sMessage = "-1"
                                Else
                                    sMessage = "0"
                                End If

                                ' This value is numeric, so it is not quoted.
                                field.Text = sMessage

                            ElseIf strOption = "val_ShowMany" Then
                                If nStart > 0 Then
                                    sMessage = "1"
                                Else
                                    sMessage = "0"
                                End If

                                field.Text = sMessage

                            ElseIf Left(strOption, 2) = "Co" Then 'Currency Format Symbol
                                SendValues(field, 3)
                            End If
                        End If

                    Next field 'Document Formfields
                Catch ex As Exception
                End Try

                ' call all Qualification Subreports
                Try
                    ' If there is no subreport named COErtrag, Item throws and the outer Catch
                    ' leaves its formulas unset. The inner Try per field lets one failing field be
                    ' skipped without stopping the rest.
                    For Each field In cryRpt.Subreports.Item("COErtrag").DataDefinition.FormulaFields
                        strOption = field.Name
                        Try
                            If strOption = "val_ShowMany" Then
                                ' Unlike the main report, which uses nStart > 0, this subreport
                                ' flag is 1 only when nStart > 1.
                                If nStart > 1 Then
                                    sMessage = "1"
                                Else
                                    sMessage = "0"
                                End If
                                field.Text = sMessage
                            ElseIf strOption = "C_PageNumber" Then
                                Try
                                    sMessage = CStr(nPageNumber)
                                    field.Text = sMessage
                                Catch ex As Exception

                                End Try

                            End If
                        Catch ex As Exception
                        End Try
                    Next
                Catch ex As Exception
                End Try

                Try
                    dtText = New DataTable()
                    sSQLText = "Select * From " & sMatrixCode & " order by MatrixCode"

                    ' If this read fails, the Catch leaves MLGMatrixSub empty in dsReport, and the
                    ' report is still output.
                    dtText = BLLDF.ExecuteDataTable(1, sSQLText)
                    ' Renaming the table lets Merge map it onto the matching table of the typed
                    ' GLXSD dataset, whatever suffix the temporary name has. Columns missing from
                    ' that schema are dropped by MissingSchemaAction.Ignore.
                    dtText.TableName = "MLGMatrixSub"
                    dsReport.Merge(dtText, True, System.Data.MissingSchemaAction.Ignore)

                Catch ex As Exception

                Finally
                    dtText = Nothing
                End Try

                Try
                    dtText = New DataTable()
                    ' sTable, sTable3 and sTable4 are read without ORDER BY, so their rows come in
                    ' whatever order the database returns them.
                    sSQLText = "Select * From " & sTable & ""

                    ' Each table is merged in its own Try, so a failed read leaves only that table
                    ' empty in the report.
                    dtText = BLLDF.ExecuteDataTable(1, sSQLText)
                    dtText.TableName = "MLGMatrix2"
                    dsReport.Merge(dtText, True, System.Data.MissingSchemaAction.Ignore)

                Catch ex As Exception

                Finally
                    dtText = Nothing
                End Try

                Try
                    dtText = New DataTable()
                    sSQLText = "Select * From " & sTable3 & ""

                    dtText = BLLDF.ExecuteDataTable(1, sSQLText)
                    dtText.TableName = "MLGMatrix3"
                    dsReport.Merge(dtText, True, System.Data.MissingSchemaAction.Ignore)

                Catch ex As Exception

                Finally
                    dtText = Nothing
                End Try

                Try
                    dtText = New DataTable()
                    sSQLText = "Select * From " & sTable4 & ""

                    dtText = BLLDF.ExecuteDataTable(1, sSQLText)
                    dtText.TableName = "MLGMatrix4"
                    dsReport.Merge(dtText, True, System.Data.MissingSchemaAction.Ignore)

                Catch ex As Exception

                Finally
                    dtText = Nothing
                End Try

                Try
                    ' The main report and the COStatement subreport read from the same dataset.
                    cryRpt.SetDataSource(dsReport)
                    ' If the main SetDataSource throws, this line is skipped and the Catch ignores
                    ' the error, so output still goes ahead.
                    cryRpt.Subreports("COStatement").SetDataSource(dsReport)
                Catch ex As Exception
                End Try

                Try
                    ' bPreview values other than 1 to 4 output nothing, but the Finally below
                    ' still deletes the work tables.
                    If bPreview = 1 Then
                        frmPreview.crview.ReportSource = cryRpt
                        ' ShowDialog blocks until the preview closes, so the work tables are
                        ' deleted only afterwards. By then the report data already sits in
                        ' dsReport.
                        frmPreview.ShowDialog()
                        frmPreview.Dispose()
                    ElseIf bPreview = 2 Then
                        ' Prints one uncollated copy of all pages (0, 0) on the report's printer.
                        cryRpt.PrintToPrinter(1, False, 0, 0)
                    ElseIf bPreview = 3 Then
                        ' For nExport outside 0–5, no extension is added and oExportFormatType
                        ' keeps its default value.
                        Select Case nExport
                            Case 0
                                'export expFormatPDF
                                oExportFormatType = CrystalDecisions.Shared.ExportFormatType.PortableDocFormat
                                sExFile = sExFile & ".pdf"
                            Case 1
                                'export expFormatEXCEL
                                oExportFormatType = CrystalDecisions.Shared.ExportFormatType.Excel
                                sExFile = sExFile & ".xls"
                            Case 2
                                'export expFormatWORD
                                oExportFormatType = CrystalDecisions.Shared.ExportFormatType.WordForWindows
                                sExFile = sExFile & ".doc"
                            Case 3
                                'export expFormatRICHTEXT
                                oExportFormatType = CrystalDecisions.Shared.ExportFormatType.RichText
                                sExFile = sExFile & ".rtf"
                            Case 4
                                'export expFormatHTML3_2
                                oExportFormatType = CrystalDecisions.Shared.ExportFormatType.HTML32
                                sExFile = sExFile & ".html"
                            Case 5
                                'export expFormatHTML4_0
                                oExportFormatType = CrystalDecisions.Shared.ExportFormatType.HTML40
                                sExFile = sExFile & ".html"
                        End Select

                        ' sExFile is passed without an extension, and the extension is appended
                        ' above according to nExport. Process.Start then opens the exported file
                        ' with the program associated with that extension.
                        cryRpt.ExportToDisk(oExportFormatType, sExFile)
                        ' An error in ExportToDisk or Process.Start lands in the Catch below,
                        ' which shows message 339.
                        Process.Start(sExFile)
                    ElseIf bPreview = 4 Then
                        Dim prtdlg As New PrintDialog
                        ' The dialog is given a new PrintDocument so that it has PrinterSettings
                        ' to show and return.
                        prtdlg.Document = New System.Drawing.Printing.PrintDocument
                        If prtdlg.ShowDialog() = DialogResult.OK Then
                            cryRpt.PrintOptions.PrinterName = prtdlg.PrinterSettings.PrinterName
                            ' Copies, collation and page range are taken from the dialog. Nothing
                            ' prints when the dialog is cancelled.
                            cryRpt.PrintToPrinter(prtdlg.PrinterSettings.Copies, prtdlg.PrinterSettings.Collate, prtdlg.PrinterSettings.FromPage, prtdlg.PrinterSettings.ToPage)
                        End If
                        ' The dialog is disposed whether or not the user confirmed it.
                        prtdlg.Dispose()
                    End If
                Catch ex As Exception
                    MsgBox(g_Messages.ShowMessage(339), MsgBoxStyle.Information, globalvars.APP_NET_TITLE)
                    ' Exit Sub still runs the Finally block, so the temporary tables are deleted
                    ' even when output fails.
                    Exit Sub

                Finally
                    ' This Finally runs after every output mode, including a cancelled print
                    ' dialog or an unknown bPreview.
                    g_DataFunctionsDB.DeleteTempTables(globalvars.g_lCompanyNr & "7")
                End Try

            End If
        Catch ex As Exception
            ' Errors from date parsing, table creation or filling end here. The message is shown,
            ' and the work tables are deleted again, with any error from that cleanup ignored.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, globalvars.APP_NET_TITLE)
            Try
                g_DataFunctionsDB.DeleteTempTables(globalvars.g_lCompanyNr & "7")
            Catch ex2 As Exception
            End Try
        Finally
            ' cryRpt is closed and disposed on every exit path, including the Exit Sub after a
            ' failed output.
            cryRpt.Close()
            cryRpt.Dispose()
        End Try
    End Sub
End Module
