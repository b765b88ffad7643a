' Builds a Crystal Reports cost statement matrix and then previews, prints or exports it. When
' opt0 on frmCostStatementMatrix is checked, it first recreates two temporary tables, whose names
' are kept in the module variables sDBMatrixCalc and sDBMatrixAmount. For each account of category
' 3, kind 4 and PreCC 0 it writes one amount row holding the account's turnover. It also writes
' one calc row whose twelve CalcValue columns are later filled with amount-and-percent text from
' that account's CostSharing entries. The report file is then loaded and its formula fields are
' set from form controls and labels. Five temporary tables are merged into a GLXSD dataset, which
' feeds both the main report and its COStatement subreport. The code reads frmCostStatementMatrix
' and frmPrintBox9GL directly and may clear globalVarsGL.g_nActYearCurrent.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports quanoNex

Partial Module modGLReportFunctions
    ''' <summary>
    ''' bPreview selects the output: 1 preview, 2 direct print, 3 export, 4 print dialog. nExport
    ''' picks the export format (0 to 5), and sExFile is the export path without an extension.
    ''' nPageNumber goes into the C_PageNumber formula. dCOGrandTotal is the divisor for the
    ''' turnover share when an account uses the calculated method.
    ''' </summary>
    Public Sub ShowStatementMatrix(ByVal bPreview As Short, ByVal dCOGrandTotal As Double, Optional ByVal nExport As Short = 0, Optional ByVal sExFile As String = "", Optional ByVal nPageNumber As Integer = 1)
        Dim report As New ReportDocument
        Dim dTotalRevenue As Double
        Dim myDataSet As New DataSet("My Dataset")
        Dim dPercentage, dPercent As Double
        Dim DDS As New GLXSD
        Dim DDT As New DataTable
        Dim dFrom, dTo As Date
        Dim dCalc1, nValue As Double
        Dim frm As FormulaFieldDefinition
        Dim n, X, y As Integer
        Dim myView, myViewSub, myDataView, myViewCO, myIDVFilter, myViewPreCC As DataView
        Dim myRow As DataRow
        Dim fld As CreateutField
        Dim sMode, sKto, sText, sKtoID, sCSID, sCCID As String
        Dim nDbL As Integer
        Dim nCSIDVPtr As Short
        Dim nVKType As Short
        Dim sKey As String
        Dim sFD As String = String.Empty
        Dim sED As String = String.Empty
        Dim sBelegDatum, sTempTable, sIDV, sIDVDB As String
        Dim stxt(3) As String
        myView = New DataView
        Dim sPrintText As String
        Dim sShowText1(5), sEmpty, sCond As String
        myViewSub = New DataView
        Dim sCCTitle As String = String.Empty
        myDataView = New DataView
        Dim nType, nReportVersion, nVKIDVPtr As Short
        Dim vFilename As String
        Dim bMerge As Boolean
        Dim sSign, sSQL As String
        Dim nLastCO As Integer = 0
        Dim sVorz As String = String.Empty
        Dim sVKPtr, sVKPtrDB As String
        Dim sValue As String
        Dim sSegTitle As String
        Dim nSegTitleFlag As Integer = 0
        Dim sDocKey, sDocKeyDB, sPrevMatrixCode As String
        Dim dCostSharePercent, dOverhead, dAmount As Double
        Dim nOpenCS As Int16
        Dim d1, d2, dPercent2, dCalcBasis As Double
        Dim sValue1, sValue2, sCSKey, sVKKey, sCCShares, sVKCode, sPreCCCode As String
        Dim dTotalPercent As Double
        Dim nVKKey, nCSKey As Integer
        Dim nLine As Short
        Dim bCalcMethod As Boolean
        Dim bShowAccount As Boolean
        Dim rowIndex, rowIndexSub, rowIndexCO As Integer
        Dim dCSPercent, dCSAmount As Double
        Dim sAcct, sCSVKKey As String
        Dim sCCKey As String
        Dim nAcctKey, nPreCCKey As Integer
        Dim sPreCCText As String = String.Empty
        Dim sCCText As String = String.Empty
        Dim sExportFile As String = String.Empty
        Dim dDays As Double
        Dim dAllocRevenue, dTotalCO, dGrandTotalCO, dPercCO As Double
        Dim sCO, sCCNr, sCOAmount, sCOPercent As String
        Dim bIsTable, bAccRev As Boolean
        Dim objstdfld As CreateutField
        Dim sTurnOver, sTurnOverCO As String
        Dim dValue, dValueFromSign, dValueFromSignCalc As Double
        Dim dDivisor, dAmount2, dTurnOverCO As Double
        Dim bIsCO As Boolean

        ' The report file name is looked up by this version number and the "GLR" group; an empty
        ' result skips the whole procedure silently.
        nReportVersion = 52
        vFilename = GetReportFilename(nReportVersion, "GLR")

        If vFilename <> "" Then
            ' Both dates are parsed from the masked text boxes with CDate, so text that is not a
            ' date raises an error here, outside any Try block.
            dTo = CDate(frmCostStatementMatrix.msk1.Text)
            dFrom = CDate(frmCostStatementMatrix.msk0.Text)

            ' Clears the shared current-year flag for the rest of the session when the chosen end
            ' date lies before the current calendar start. For example, an end date in the
            ' previous year switches the heading dates below to the previous year's bounds.
            If globalVarsGL.g_nActYearCurrent = True And dTo < globalVarsGL.g_dActCalStart Then globalVarsGL.g_nActYearCurrent = False

            If globalVarsGL.g_nActYearCurrent = True Then
                sFD = Format(globalVarsGL.g_dActCalStart, globalvars.g_sDateFormat)
                sED = Format(globalVarsGL.g_dActCalEnd, globalvars.g_sDateFormat)
            Else
                sFD = Format(globalVarsGL.g_dPrevCalStart, globalvars.g_sDateFormat)
                sED = Format(globalVarsGL.g_dPrevCalEnd, globalvars.g_sDateFormat)
            End If
            ' sDocKey and sDocKeyDB hold the chosen period as text; they feed Doc_Start_Date,
            ' Doc_End_Date and C_Add_Title_1.
            sDocKey = Format(dFrom, globalvars.g_sDateFormat)
            sDocKeyDB = Format(dTo, globalvars.g_sDateFormat)

            Try

                ' The calc and amount tables are rebuilt only in this mode. Otherwise
                ' sDBMatrixCalc and sDBMatrixAmount keep whatever names they already held, and the
                ' later reads use those.
                If frmCostStatementMatrix.opt0.Checked = True Then
                    ' Database type 1 uses "##" global temporary tables. The loop appends "A"
                    ' until it reaches a name that does not yet exist, then creates the table
                    ' under that name. Other database types get their tables from
                    ' CreateTemporaryTable.
                    If g_nDatabaseType = 1 Then
                        sDBMatrixCalc = "##MLGMatrixCalc"
                        Do While BLLDF.TableExists(1, sDBMatrixCalc)
                            sDBMatrixCalc &= "A"
                        Loop
                        sSQL = "DROP TABLE dbo.[" & sDBMatrixCalc & "]"
                        BLLDF.ExecuteSQL(1, sSQL)
                        ' One row per account code: CCShares holds the code, and CalcValue1 to
                        ' CalcValue12 hold one text cell per category returned by ReturnSub.
                        sSQL = "CREATE TABLE dbo.[" & sDBMatrixCalc & "] (CCShares nvarchar(50), CalcValue1 nvarchar(50), " &
                       " CalcValue2 nvarchar(50), " &
                       " CalcValue3 nvarchar(50), " &
                       " CalcValue4 nvarchar(50)," &
                       " CalcValue5 nvarchar(50)," &
                       " CalcValue6 nvarchar(50)," &
                       " CalcValue7 nvarchar(50)," &
                       " CalcValue8 nvarchar(50)," &
                       " CalcValue9 nvarchar(50)," &
                       " CalcValue10 nvarchar(50)," &
                       " CalcValue11 nvarchar(50)," &
                       " CalcValue12 nvarchar(50));"
                        BLLDF.ExecuteSQL(1, sSQL)

                        sDBMatrixAmount = "##MLGMatrixCO"
                        Do While BLLDF.TableExists(1, sDBMatrixAmount)
                            sDBMatrixAmount &= "A"
                        Loop
                        sSQL = "DROP TABLE dbo.[" & sDBMatrixAmount & "]"
                        BLLDF.ExecuteSQL(1, sSQL)
                        ' One row per account: code, description text and the turnover amount.
                        sSQL = "CREATE TABLE dbo.[" & sDBMatrixAmount & "] (COCode nvarchar(10), CODesc nvarchar(50), AmountPerCO FLOAT);"
                        BLLDF.ExecuteSQL(1, sSQL)
                    Else
                        sDBMatrixCalc = CreateTemporaryTable("MLGMatrixCalc", 7, "")
                        sDBMatrixAmount = CreateTemporaryTable("MLGMatrixCO", 7, "")
                    End If

                    ' y is the Category filter used in both SQL dialects below; the results are
                    ' ordered by Code.
                    y = 3
                    If g_nDatabaseType = 1 Then
                        sSQL = "SELECT Nr, Code, Description, preCC, ReportDesc, CalcMethod " &
                    " FROM dbo.[Chart of Accounts] " &
                    "Where (((Category) = " & y & ") AND ((Kind) = 4) And ((PreCC) = 0)) ORDER BY Code"
                    Else
                        sSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].preCC, [Chart of Accounts].ReportDesc, [Chart of Accounts].CalcMethod" &
                    " From [Chart of Accounts]" &
                    " Where ((([Chart of Accounts].Category) = " & Format(y, "") & ") And (([Chart of Accounts].Kind) = 4) And (([Chart of Accounts].PreCC) = 0))" &
                    " ORDER BY [Chart of Accounts].Code;"
                    End If

                    myView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                    If myView.Count > 0 Then
                        For rowIndex = 0 To myView.Count - 1
                            ' The label prefers ReportDesc and falls back to Description when
                            ' ReportDesc is empty; a set preCC flag appends " - pre".
                            If CBool(myView.Item(rowIndex)("preCC")) = True Then
                                If myView.Item(rowIndex)("ReportDesc").ToString <> "" Then
                                    sShowText1(1) = Format(myView.Item(rowIndex)("ReportDesc").ToString, "{0}") & " - pre"
                                Else
                                    sShowText1(1) = Format(myView.Item(rowIndex)("Description").ToString, "{0}") & " - pre"
                                End If
                            Else
                                If myView.Item(rowIndex)("ReportDesc").ToString <> "" Then
                                    sShowText1(1) = Format(myView.Item(rowIndex)("ReportDesc").ToString, "{0}")
                                Else
                                    sShowText1(1) = Format(myView.Item(rowIndex)("Description").ToString, "{0}")
                                End If
                            End If
                            ' sCCKey is the account's Nr and is matched against
                            ' CostSharing.CodeNrLink below. sCCNr is the Code and becomes the
                            ' CCShares key of the calc row.
                            sCCKey = Format(myView.Item(rowIndex)("Nr").ToString, "{0}")
                            sShowText1(0) = Format(myView.Item(rowIndex)("Code").ToString, "{0}")
                            sCCNr = Format(myView.Item(rowIndex)("Code").ToString, "{0}")
                            ' CalcMethod decides whether shares are derived from dCOGrandTotal
                            ' (True) or from a stored percentage (False).
                            bCalcMethod = CBool(myView.Item(rowIndex)("CalcMethod"))

                            dTurnOverCO = frmCostStatementMatrix.GetTurnOver(sShowText1(0).ToString)
                            ' Formatting with "Standard" and assigning back to a Double rounds the
                            ' turnover to two decimals.
                            dTurnOverCO = Format(dTurnOverCO, "Standard")

                            ' When chk0 is checked, the pre-cost-center amount for the same code
                            ' is added after rounding.
                            If frmCostStatementMatrix.chk0.Checked = True Then
                                dTurnOverCO = dTurnOverCO + frmCostStatementMatrix.GetIncludePreCC(sShowText1(0).ToString)
                            End If

                            ' Inserts the calc row with empty cells first; the UpdateData calls in
                            ' the cost-sharing loop can only fill a row that already exists for
                            ' this CCShares value.
                            arrField = Nothing
                            objstdfld = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                            objstdfld.SetSQLFields("CCShares", sCCNr, 1)
                            objstdfld.SetSQLFields("CalcValue1", "", 1)
                            objstdfld.SetSQLFields("CalcValue2", "", 1)
                            objstdfld.SetSQLFields("CalcValue3", "", 1)
                            objstdfld.SetSQLFields("CalcValue4", "", 1)
                            objstdfld.SetSQLFields("CalcValue5", "", 1)
                            objstdfld.SetSQLFields("CalcValue6", "", 1)
                            objstdfld.SetSQLFields("CalcValue7", "", 1)
                            objstdfld.SetSQLFields("CalcValue8", "", 1)
                            objstdfld.SetSQLFields("CalcValue9", "", 1)
                            objstdfld.SetSQLFields("CalcValue10", "", 1)
                            objstdfld.SetSQLFields("CalcValue11", "", 1)
                            objstdfld.SetSQLFields("CalcValue12", "", 1)

                            arrField = objstdfld.GetSQLFields
                            BLLDF.AddData(1, arrField, sDBMatrixCalc)

                            'Main table data
                            arrField = Nothing
                            objstdfld = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                            sPreCCText = F.Left(sShowText1(1).ToString, 10)
                            objstdfld.SetSQLFields("COCode", sShowText1(0).ToString, 1)
                            objstdfld.SetSQLFields("CODesc", sPreCCText, 1)
                            ' The turnover stored here is the same value that the share amounts
                            ' below are computed from.
                            objstdfld.SetSQLFields("AmountPerCO", CStr(dTurnOverCO), 0)

                            arrField = objstdfld.GetSQLFields
                            BLLDF.AddData(1, arrField, sDBMatrixAmount)

                            ' Fetches the CostSharing entries linked to this account. When none
                            ' exist, the calc row stays empty.
                            sSQL = "SELECT * " &
                                    "FROM CostSharing " &
                                    "WHERE ((CodeNrLink) = " & sCCKey & ") ORDER BY CodeNr;"

                            myViewCO = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                            If myViewCO.Count = 0 Then

                            Else
                                For nCSIDVPtr = 0 To myViewCO.Count - 1
                                    nAcctKey = CInt(Format(myViewCO.Item(nCSIDVPtr)("CodeNr").ToString, "{0}"))
                                    ' Only entries for which ReturnCode with mode 2 returns "4"
                                    ' are written into the matrix; all other entries are skipped.
                                    sSign = ReturnCode(nAcctKey, 2)
                                    If sSign = "4" Then
                                        nLastCO = CInt(sCCKey)
                                        sCSVKKey = ReturnCode(nAcctKey, 0)

                                        ' Calculated method: the share is this code's total
                                        ' divided by the grand total. For example, a total of 200
                                        ' against a grand total of 1000 gives 0.2. With a turnover
                                        ' of 5000 the amount is 1000, and the cell text is "*",
                                        ' then the amount, a space, and the 20 percent passed
                                        ' through GetValue, followed by "%".
                                        If bCalcMethod = True Then
                                            dPercentage = 0
                                            dTotalCO = GetTotalCO(sCSVKKey)

                                            ' Both values must be non-zero; otherwise the amount
                                            ' and the percentage stay 0 and no division takes
                                            ' place.
                                            If dTotalCO <> 0 And dCOGrandTotal <> 0 Then
                                                dPercCO = dTotalCO / dCOGrandTotal
                                                dPercentage = dTurnOverCO * dPercCO
                                                dCalc1 = g_DataFunctions.GetValue(CStr(dPercCO * 100), False)
                                            Else
                                                dCalc1 = 0
                                            End If

                                            dCSPercent = Format(dCalc1, "Standard")
                                            dCSAmount = Format(dPercentage, "Standard")
                                            sCOAmount = "*" & dCSAmount & " " & dCSPercent & "%"
                                        Else
                                            ' Stored method: ReturnCSPercent supplies a percentage
                                            ' such as 25. That is divided by 100, and 5000
                                            ' turnover then yields 1250 and the text "1250 25%".
                                            ' This text has no leading "*", which sets it apart
                                            ' from the calculated method.
                                            dCSPercent = ReturnCSPercent(nAcctKey, nLastCO, 0) 'nMode = Percentage
                                            dCalc1 = g_DataFunctions.GetValue(CStr(dCSPercent / 100), False)
                                            dCSAmount = dTurnOverCO * dCalc1
                                            dCSAmount = Format(dCSAmount, "Standard")
                                            sCOAmount = dCSAmount & " " & dCSPercent & "%"
                                        End If

                                        sSQL = "SELECT * " &
                                            "FROM CostSharing " &
                                            "WHERE ((CodeNr) = " & nAcctKey & ") ORDER BY CodeNr;"

                                        ' The cell is written only when a CostSharing row with
                                        ' this CodeNr is found.
                                        myViewSub = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                                        If myViewSub.Count = 0 Then

                                        Else
                                            arrField = Nothing
                                            objstdfld = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                            ' ReturnSub maps the entry to one of twelve columns,
                                            ' with 0 going to CalcValue1 and 11 to CalcValue12.
                                            ' Any other result sets no column. A later entry with
                                            ' the same result overwrites the earlier text in that
                                            ' cell.
                                            Select Case frmCostStatementMatrix.ReturnSub(sCSVKKey)
                                                Case 0 'PeriodCosts
                                                    objstdfld.SetSQLFields("CalcValue1", sCOAmount, 1)
                                                Case 1 'Opening Stock
                                                    objstdfld.SetSQLFields("CalcValue2", sCOAmount, 1)
                                                Case 2 'Materials Rec./Recoveries
                                                    objstdfld.SetSQLFields("CalcValue3", sCOAmount, 1)
                                                Case 3 'Purchases/Cost of Goods
                                                    objstdfld.SetSQLFields("CalcValue4", sCOAmount, 1)
                                                Case 4 'Closing Stock
                                                    objstdfld.SetSQLFields("CalcValue5", sCOAmount, 1)
                                                Case 5 'Personnel Exp./Expenses
                                                    objstdfld.SetSQLFields("CalcValue6", sCOAmount, 1)
                                                Case 6 'Other Expenses
                                                    objstdfld.SetSQLFields("CalcValue7", sCOAmount, 1)
                                                Case 7 'AMD
                                                    objstdfld.SetSQLFields("CalcValue8", sCOAmount, 1)
                                                Case 8
                                                    objstdfld.SetSQLFields("CalcValue9", sCOAmount, 1)
                                                Case 9
                                                    objstdfld.SetSQLFields("CalcValue10", sCOAmount, 1)
                                                Case 10
                                                    objstdfld.SetSQLFields("CalcValue11", sCOAmount, 1)
                                                Case 11
                                                    objstdfld.SetSQLFields("CalcValue12", sCOAmount, 1)
                                            End Select
                                            arrField = objstdfld.GetSQLFields
                                            arrWhere = Nothing
                                            n = 0
                                            ReDim Preserve arrWhere(n)
                                            arrWhere(n).Name = "CCShares"
                                            ' Targets the calc row inserted above by matching its
                                            ' code. Single quotes are doubled so the code can sit
                                            ' inside the SQL literal.
                                            arrWhere(n).Value = " = '" & Replace(sCCNr, "'", "''") & "'"
                                            BLLDF.UpdateData(1, arrField, sDBMatrixCalc, arrWhere)
                                        End If
                                    End If
                                Next
                            End If
                        Next
                    End If

                End If
            Catch ex As Exception
                ' Any failure while building the tables shows the message, closes the report and
                ' ends the procedure without output.
                MsgBox(ex.Message, MsgBoxStyle.Critical, globalvars.APP_NET_TITLE)
                report.Close()
                report.Dispose()
                Exit Sub
            End Try


            ' Assigning FileName loads the report layout; the formula fields and subreports used
            ' below come from that file.
            report.FileName = vFilename
            Try

                nReportPtrs = Nothing
                ' nReportPtrs is reset and LoadReportArrays1 runs before the loop reads
                ' sReportVars.
                LoadReportArrays1()

                For Each frm In report.DataDefinition.FormulaFields
                    sText = frm.Name
                    sKto = Mid(sText, 3, Len(sText) - 3)
                    sValue = Left(sText, 14)
                    ' Fields whose names start with "Doc" get literal text. When the resolved text
                    ' is empty, the field keeps the formula defined in the report file.
                    If Left(sText, 3) = "Doc" Then
                        sPrintText = String.Empty
                        Select Case sText

                            Case "Doc_Label_Title"
                                sPrintText = sReportVars(100, 2)
                            Case "Doc_Acc_Start_Date"
                                sPrintText = sFD
                            Case "Doc_Acc_End_Date"
                                sPrintText = sED
                            Case "Doc_Date_Time"
                                sPrintText = Format(Now, "Short Date") & " / " & Format(Now, "Long Time")
                            Case "Doc_Start_Date"
                                sPrintText = sDocKey
                            Case "Doc_End_Date"
                                sPrintText = sDocKeyDB
                            Case "Doc_Label_CostCenter"
                                sPrintText = sReportVars(101, 2)
                            Case "Doc_Label_CostObject"
                                sPrintText = sReportVars(102, 2)
                            Case Else
                                Try
                                    ' Names without a fixed case are resolved through
                                    ' ShowReportLabels; both a failure and Nothing become an empty
                                    ' string, so the field is left unchanged.
                                    sPrintText = ShowReportLabels(sText, 1, 3)
                                    If sPrintText Is Nothing Then sPrintText = String.Empty
                                Catch ex As Exception
                                    sPrintText = ""
                                End Try

                        End Select
                        If sPrintText.Length > 0 Then
                            ' The text is wrapped in single quotes so that Crystal reads it as a
                            ' string literal; CheckForQuote is applied to the text first.
                            frm.Text = "'" & F.CheckForQuote(sPrintText) & "'"
                        End If

                    Else
                        Select Case sText
                            Case "C_Add_Title"
                                sPrintText = frmPrintBox9GL.txt2.Text
                                frm.Text = "'" & F.CheckForQuote(sPrintText) & "'"
                            Case "C_Add_Title_1"
                                sPrintText = frmCostStatementMatrix.lbl1.Text & " " & sDocKey & " - " & sDocKeyDB
                                frm.Text = "'" & F.CheckForQuote(sPrintText) & "'"
                            Case "C_PageNumber"
                                Try
                                    ' The page number is assigned without quotes, so the formula
                                    ' evaluates it as a number.
                                    sPrintText = nPageNumber
                                    frm.Text = sPrintText
                                Catch ex As Exception

                                End Try
                            Case "val_Show_Ertrag"
                                ' The report receives "-1" when opt0 is checked and "0" otherwise,
                                ' matching the mode that rebuilt the calc and amount tables.
                                Select Case frmCostStatementMatrix.opt0.Checked = True
                                    Case True

                                        sPrintText = "-1"
                                    Case Else
                                        sPrintText = "0"
                                End Select
                                frm.Text = sPrintText
                            ' These two fields are left as defined in the report file.
                            Case "val_Show_Account", "val_Show_CostSharing"
                            Case Else
                                ' Any other field whose name starts with "Co" is passed to
                                ' SendValues with mode 3; the remaining fields are left untouched.
                                If Left(sText, 2) = "Co" Then
                                    SendValues(frm, 3)
                                End If
                        End Select
                    End If
                Next

            Catch ex As Exception
                ' A failure while loading the report or setting formulas closes it and exits
                ' before any data is bound.
                MsgBox(ex.Message, MsgBoxStyle.Critical, globalvars.APP_NET_TITLE)
                report.Close()
                report.Dispose()
                Exit Sub
            End Try

            ' Each table is read separately. A failed read is swallowed, so that part of the
            ' report simply stays empty while the rest still prints. The table is renamed so the
            ' merge lands in the matching GLXSD table, and MissingSchemaAction.Ignore drops
            ' columns that the typed schema lacks.
            Try 'Revenue data
                DDT = New DataTable()
                sSQL = "Select * From " & sDBMatrixAmount & " order by COCode"
                DDT = BLLDF.ExecuteDataTable(1, sSQL)
                DDT.TableName = "MLGMatrixCO"
                DDS.Merge(DDT, True, MissingSchemaAction.Ignore)
            Catch ex As Exception
            Finally
                DDT = Nothing
            End Try

            Try 'Ertrag data
                DDT = New DataTable()
                ' sDBMatrixErtrag, sDBMatrix and sDBMatrixSub are read here but are not filled by
                ' this procedure; they must already name existing tables.
                sSQL = "Select * From " & sDBMatrixErtrag & ""
                DDT = BLLDF.ExecuteDataTable(1, sSQL)
                DDT.TableName = "MLGMatrixErtrag"
                DDS.Merge(DDT, True, MissingSchemaAction.Ignore)
            Catch ex As Exception
            Finally
                DDT = Nothing
            End Try

            Try 'Vor in file
                DDT = New DataTable()
                sSQL = "Select * From " & sDBMatrix & ""
                DDT = BLLDF.ExecuteDataTable(1, sSQL)
                DDT.TableName = "MLGMatrix"
                ' Unlike the other merges, AddWithKey adds any missing columns and the key
                ' information to the MLGMatrix table.
                DDS.Merge(DDT, True, MissingSchemaAction.AddWithKey)
            Catch ex As Exception
            Finally
                DDT = Nothing
            End Try


            Try 'Calc data
                DDT = New DataTable()
                sSQL = "Select * From " & sDBMatrixCalc & " order by CCShares"
                DDT = BLLDF.ExecuteDataTable(1, sSQL)
                DDT.TableName = "MLGMatrixCalc"
                DDS.Merge(DDT, True, MissingSchemaAction.Ignore)
            Catch ex As Exception
            Finally
                DDT = Nothing
            End Try

            Try 'Sub data
                DDT = New DataTable()
                sSQL = "Select * From " & sDBMatrixSub & " order by MatrixCode"
                DDT = BLLDF.ExecuteDataTable(1, sSQL)
                DDT.TableName = "MLGMatrixSub"
                DDS.Merge(DDT, True, MissingSchemaAction.Ignore)
            Catch ex As Exception
            Finally
                DDT = Nothing
            End Try

            Try
                ' The subreport does not inherit the main report's data source, so the same
                ' dataset is bound to both.
                report.SetDataSource(DDS)
                report.Subreports.Item("COStatement").SetDataSource(DDS)

            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, globalvars.APP_NET_TITLE)
                report.Close()
                report.Dispose()
                Exit Sub
            End Try

            Try

                ' Values of bPreview other than 1 to 4 produce no output; the Finally block still
                ' closes and disposes the report.
                If bPreview = 1 Then
                    frmPreview.crview.ReportSource = report
                    frmPreview.ShowDialog()
                    frmPreview.Dispose()
                ElseIf bPreview = 2 Then
                    ' Prints one uncollated copy of all pages to the printer set in the report.
                    report.PrintToPrinter(1, False, 0, 0)
                ElseIf bPreview = 3 Then
                    Dim E As ExportFormatType
                    ' Values 0 to 5 pick both the export format and the file extension; both HTML
                    ' variants use ".html". The exported file is then opened with its associated
                    ' program through Process.Start.
                    Select Case nExport
                        Case 0
                            E = ExportFormatType.PortableDocFormat
                            sExportFile = sExFile & ".pdf"
                        Case 1
                            E = ExportFormatType.Excel
                            sExportFile = sExFile & ".xls"
                        Case 2
                            E = ExportFormatType.WordForWindows
                            sExportFile = sExFile & ".doc"
                        Case 3
                            E = ExportFormatType.RichText
                            sExportFile = sExFile & ".rtf"
                        Case 4
                            E = ExportFormatType.HTML32
                            sExportFile = sExFile & ".html"
                        Case 5
                            E = ExportFormatType.HTML40
                            sExportFile = sExFile & ".html"
                    End Select
                    report.ExportToDisk(E, sExportFile)
                    Process.Start(sExportFile)
                ElseIf bPreview = 4 Then
                    Dim PD As New PrintDialog
                    PD.Document = New System.Drawing.Printing.PrintDocument

                    ' Printing happens only when the dialog is confirmed, using its printer, copy
                    ' count, collation and page range; cancelling prints nothing.
                    If PD.ShowDialog = DialogResult.OK Then
                        report.PrintOptions.PrinterName = PD.PrinterSettings.PrinterName
                        report.PrintToPrinter(PD.PrinterSettings.Copies, PD.PrinterSettings.Collate, PD.PrinterSettings.FromPage, PD.PrinterSettings.ToPage)
                    End If
                    PD.Dispose()
                End If
            Catch ex As Exception
                ' Any output error shows stored message 339 instead of the exception text. The
                ' Exit Sub still runs the Finally block, so the report is closed in every case.
                MsgBox(g_Messages.ShowMessage(339), MsgBoxStyle.Information, globalvars.APP_NET_TITLE)
                Exit Sub
            Finally
                report.Close()
                report.Dispose()
            End Try

        End If
    End Sub
End Module
