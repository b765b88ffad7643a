' Builds the cost-centre or cost-object statement from the options on frmPrintBox6GL and sends it
' to preview, printer, a file or a chosen printer. ShowCCCOStatement fills a working temp table
' through the print form's helpers. For report 45 it can also spread cost-sharing amounts into a
' second temp table. It then merges lookup tables and the working rows into the typed GLXSD
' dataset that feeds the Crystal report and its IncludeCS subreport. Formula fields get captions,
' dates and flags before the data source is set, and a final Finally block deletes the company's
' temp tables and releases the report.
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine

Partial Module modGLReportFunctions

    ''' <summary>
    ''' bPreview picks the output: 1 previews in frmPreview, 2 prints to the default printer, 3
    ''' exports to disk, 4 prints through a printer dialog, and any other value builds the report
    ''' with no output. nExport chooses the export format for mode 3. sExFile is the target path
    ''' without extension; the matching extension is appended below.
    ''' </summary>
    Public Sub ShowCCCOStatement(ByVal bPreview As Short, Optional ByVal nExport As Short = 0, Optional ByVal sExFile As String = "")
        Dim rptStatement As New ReportDocument
        Dim CRFormulaField As FormulaFieldDefinition
        Dim sAccStartDate As String = String.Empty
        Dim sAccEndDate As String = String.Empty
        Dim sStartDate As String = String.Empty
        Dim sEndDate As String = String.Empty
        Dim dStartDate As Date
        Dim dEndDate As Date
        Dim bIncludeSchema As Boolean
        Dim sValue As String
        Dim sValue2 As String
        Dim sName As String
        Dim sCaption As String
        Dim sReportFile As String
        Dim bIfAccYearBeforeCal As Boolean
        Dim dsReports As DataSet = New DataSet("My Dataset")
        Dim xsdReports As GLXSD = New GLXSD
        Dim DataTableMain As DataTable = New DataTable
        Dim DataViewMain As DataView = New DataView
        Dim DataViewGroup As DataView = New DataView
        Dim dv4 As DataView = New DataView
        Dim bIfCC As Boolean
        Dim nProcNr As Short
        Dim SQL As String = String.Empty
        Dim sSQL As String = String.Empty
        Dim sTempCS As String
        Dim sTempCS2 As String = String.Empty
        Dim sCodeNr As String
        Dim sCodeName As String
        Dim sTempTable As String = String.Empty
        Dim sCode As String = String.Empty
        Dim sFileName1 As String = String.Empty
        Dim dDepr As Double
        Dim sCodeNrLink As String
        Dim dDeprTotal As Double
        Dim dDepr1 As Double
        Dim dPercent As Double
        Dim dPercent1 As Double
        Dim dDeprLast As Double
        Dim nShort As Short
        Dim i As Integer, ii As Integer
        Dim nCount As Short
        Dim iRow As Integer
        Dim iRow2 As Integer
        Dim sSQL1, sCode4, sCode0 As String
        Dim _nProcNr As quanoNex.CreateutField
        Dim _nProcNr2 As quanoNex.CreateutField
        Dim dCCDepr As Double

        ' Report type 0 on the print form means cost centres (bIfCC True) and any other number
        ' means cost objects. This choice switches every join between the BkgCC and BkgCO columns
        ' and picks the title caption.
        bIfCC = CDbl(F.GVal(frmPrintBox6GL.lblReportType.Text)) = 0
        nProcNr = CShort(F.GVal(frmPrintBox6GL.lblReportNr.Text))

        ' An empty file name means no report file is set up for this number, and the whole method
        ' then does nothing: no temp tables, no output.
        sReportFile = GetReportFilename(nProcNr, "GLR")

        If sReportFile <> "" Then

            ' CDate raises an exception for text that is not a date, and nothing in this method
            ' catches it, so the caller receives it before any table is built.
            dEndDate = CDate(frmPrintBox6GL.msk1.Text)
            dStartDate = CDate(frmPrintBox6GL.msk0.Text)
            bIncludeSchema = frmPrintBox6GL.chk3.Checked

            'Check if the end date is less than the calendar start date
            If globalVarsGL.g_nActYearCurrent And dEndDate < globalVarsGL.g_dActCalStart Then
                ' This writes the shared global flag and nothing here sets it back. After a run
                ' with an end date before the current calendar start, other code reading
                ' g_nActYearCurrent sees the previous year selected.
                globalVarsGL.g_nActYearCurrent = False
                bIfAccYearBeforeCal = True
            End If

            ' The accounting-period dates printed on the report come from the current or previous
            ' calendar range according to the flag, not from the start and end dates the user
            ' typed.
            If globalVarsGL.g_nActYearCurrent = True Then
                sAccStartDate = Format(globalVarsGL.g_dActCalStart, globalvars.g_sDateFormat)
                sAccEndDate = Format(globalVarsGL.g_dActCalEnd, globalvars.g_sDateFormat)
            Else
                sAccStartDate = Format(globalVarsGL.g_dPrevCalStart, globalvars.g_sDateFormat)
                sAccEndDate = Format(globalVarsGL.g_dPrevCalEnd, globalvars.g_sDateFormat)
            End If

            sStartDate = Format(dStartDate, globalvars.g_sDateFormat)
            sEndDate = Format(dEndDate, globalvars.g_sDateFormat)

            ' Database type 1 uses ## global temporary tables and COLLATE DATABASE_DEFAULT in
            ' joins. The other branch uses DISTINCTROW and "Delete *" syntax and gets its table
            ' names from CreateTemporaryTable.
            If g_nDatabaseType = 1 Then

                Select Case nProcNr
                    ' Report numbers 43 and 45 use the tblTemp26 working table, and 44 and 46 use
                    ' tblTemp28. The same split recurs in every later Select on nProcNr.
                    Case 43, 45
                        sTempTable = "##tblTemp26"
                        ' Appends "A" until no table of that name exists: if ##tblTemp26 is taken
                        ' the name becomes ##tblTemp26A, then ##tblTemp26AA. This keeps concurrent
                        ' runs from sharing one global temp table.
                        Do Until BLLDF.TableExists(1, sTempTable) = False
                            sTempTable = sTempTable & "A"
                        Loop

                        ' CreateSQL26 is given the free name and returns the statement that the
                        ' ExecuteSQL call below runs to build and fill that table.
                        sSQL = frmPrintBox6GL.CreateSQL26(dStartDate, dEndDate, bIfCC, _
                                                                              bIncludeSchema, sTempTable)

                    Case 44, 46
                        ' No table name is chosen here for 44 and 46. The statement kept in sSQL
                        ' runs once below and runs again near the end as the query whose result
                        ' becomes tblTemp28, so it must give the rows when executed a second time.
                        sSQL = frmPrintBox6GL.CreateSQL28(dStartDate, dEndDate, bIfCC, _
                                                                              bIncludeSchema)
                End Select

                BLLDF.ExecuteSQL(1, sSQL)
            Else
                Select Case nProcNr
                    Case 43, 45
                        ' The 7 passed here matches the "7" appended to the company number in the
                        ' key given to DeleteTempTables in the final Finally block.
                        sTempTable = CreateTemporaryTable("tblTemp26", 7, "")
                        frmPrintBox6GL.CreatetblTemp26(dStartDate, dEndDate, bIfCC, _
                                                bIncludeSchema, nProcNr, sTempTable)

                    Case 44, 46
                        sTempTable = CreateTemporaryTable("tblTemp28", 7, "")
                        frmPrintBox6GL.CreatetblTemp28(dStartDate, dEndDate, bIfCC, _
                                                bIncludeSchema, nProcNr, sTempTable)

                        ' This call writes into the same sTempTable, after CreatetblTemp28 has
                        ' been called on it, so both sets of rows end up in the one table read
                        ' later as tblTemp28.
                        frmPrintBox6GL.CreatetblTempBudget28(dStartDate, dEndDate, bIfCC, nProcNr, sTempTable)
                End Select
            End If

            If g_nDatabaseType = 1 Then
                ' sTempCS holds the cost-sharing lines of one account at a time and is emptied
                ' before each account. sTempCS2 collects the lines of all accounts and is merged
                ' as MLG_TempCS. Both names are made unique the same way as the working table.
                sTempCS = "##TempCOSharing"
                Do Until BLLDF.TableExists(1, sTempCS) = False
                    sTempCS = sTempCS & "A"
                Loop

                frmPrintBox4GL.CreateTempCostSharingSQL(sTempCS)

                'Create temporary temp cost sharing table 
                sTempCS2 = "##TempCS"
                Do Until BLLDF.TableExists(1, sTempCS2) = False
                    sTempCS2 = sTempCS2 & "A"
                Loop

                SQL = "DROP TABLE [" & sTempCS2 & "]"
                BLLDF.ExecuteSQL(1, SQL)

                ' The columns Code, Description and Depr match the three fields written to this
                ' table in the cost-sharing loop and read back into MLG_TempCS.
                SQL = "CREATE TABLE [" & sTempCS2 & "] (Code nvarchar(10), Description nvarchar(60), Depr FLOAT);"
                BLLDF.ExecuteSQL(1, SQL)

            Else
                sTempCS = CreateTemporaryTable("TempCOSharing", 7, "")
                frmPrintBox4GL.CreateTempCostSharing(sTempCS)

                'Create temporary temp cost sharing table 
                sTempCS2 = CreateTemporaryTable("MLG_TempCS", 7, "")
                ' The collecting table is set up through frmPrintBox6GL's helper, while the
                ' per-account table above is set up through frmPrintBox4GL's.
                frmPrintBox6GL.CreateTempCostSharing(sTempCS2)
            End If


            Select Case nProcNr

                Case 45
                    ' The spread runs only for report 45 with the cost-sharing box ticked.
                    ' Otherwise nothing is added to sTempCS2 here, and MLG_TempCS later merges
                    ' whatever that table holds.
                    If frmPrintBox6GL.chk5.Checked = True Then
                        Dim DataViewCC As DataView = New DataView
                        Dim rstLocal As DataView = New DataView
                        Dim sSQL2 As String = String.Empty
                        Dim dv2 As DataView = New DataView
                        Dim sDeliminator As String = String.Empty


                        ' The spread joins on BkgCC or BkgCO, as bIfCC says.
                        sCode4 = If(bIfCC, "BkgCC", "BkgCO")

                        If g_nDatabaseType = 1 Then
                            ' Lists each distinct account that appears in the working table; each
                            ' such account is then spread through its CostSharing rows below.
                            SQL = "SELECT DISTINCT [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].Category, [Chart of Accounts].Class, [Chart of Accounts].[Group], [Chart of Accounts].Subgroup, [Chart of Accounts].[Skip Flag]  FROM " & sTempTable & " INNER JOIN [Chart of Accounts] ON " & sTempTable & "." & sCode4 & " COLLATE DATABASE_DEFAULT = [Chart of Accounts].Code COLLATE DATABASE_DEFAULT;"

                        Else

                            SQL = "SELECT DISTINCTROW [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].Category, [Chart of Accounts].Class, [Chart of Accounts].Group, [Chart of Accounts].Subgroup, [Chart of Accounts].[Skip Flag]  FROM " & sTempTable & " INNER JOIN [Chart of Accounts] ON " & sTempTable & "." & sCode4 & " = [Chart of Accounts].Code;"

                        End If

                        'Recordset of Chart of Accounts
                        dv4 = BLLDF.ExecuteDataTable(1, SQL).DefaultView

                        ' For each account, the work is: clear the per-account table, skip
                        ' accounts flagged by CheckIfPreCC, compute one line per CostSharing row,
                        ' then copy those lines into the collecting table.
                        If dv4.Count <> 0 Then
                            For iRow = 0 To dv4.Count - 1

                                'Get the account number
                                sCode0 = dv4(iRow).Item("Code").ToString

                                ' ReturnNr turns the account code into the number that the
                                ' CostSharing table stores in CodeNr.
                                nCount = frmPrintBox4GL.ReturnNr(sCode0)

                                If g_nDatabaseType = 1 Then
                                    ' The per-account table is emptied for every account,
                                    ' including accounts skipped by the check below, so lines from
                                    ' one account never reach the next.
                                    SQL = "Delete from " & sTempCS & ""
                                Else
                                    SQL = "Delete * from " & sTempCS & ""
                                End If
                                BLLDF.ExecuteSQL(1, SQL)

                                ' Accounts for which CheckIfPreCC returns True get no cost-sharing
                                ' lines at all.
                                If frmPrintBox4GL.CheckIfPreCC(sCode0) = False Then
                                    'Check if account has costsharing code attached
                                    SQL = "select [CostSharing].* from [CostSharing] where CodeNr = " & nCount & ""
                                    ' Each CostSharing row of the account names a linked account
                                    ' in CodeNrLink and a Percent of that account's amount to
                                    ' take.
                                    DataViewCC = BLLDF.ExecuteDataTable(1, SQL).DefaultView

                                    If DataViewCC.Count <> 0 Then
                                        For i = 0 To DataViewCC.Count - 1
                                            ' A fresh field builder for each row, so each AddData
                                            ' call carries only this row's Code, Description and
                                            ' Depr.
                                            _nProcNr = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                            ' The CodeNrLink text is converted implicitly to Short
                                            ' and reused as CodeNr for the second-level lookup.
                                            ' Text that does not convert raises an exception that
                                            ' nothing here catches.
                                            nShort = DataViewCC(i).Item("CodeNrLink").ToString

                                            ' ReturnCode with 0 gives the value written as the
                                            ' line's Code and used in the amount query. ReturnCode
                                            ' with 1 gives the text shown before the percentage in
                                            ' the description.
                                            sCodeNr = ReturnCode(DataViewCC(i).Item("CodeNrLink").ToString, 0)
                                            sCodeName = ReturnCode(DataViewCC(i).Item("CodeNrLink").ToString, 1)

                                            ' Second level: the linked account's own CostSharing
                                            ' rows. Their shares are added to the linked amount
                                            ' before this row's Percent is applied. Only this one
                                            ' extra level is followed.
                                            sSQL1 = "select [CostSharing].* from [CostSharing] where CodeNr = " & nShort & ""
                                            rstLocal = BLLDF.ExecuteDataTable(1, sSQL1).DefaultView

                                            ' Both totals restart for each first-level row, so a
                                            ' linked account with no rows of its own contributes
                                            ' only its own amount.
                                            dDeprTotal = 0
                                            dDepr = 0

                                            If rstLocal.Count <> 0 Then
                                                For ii = 0 To rstLocal.Count - 1
                                                    sCodeNrLink = ReturnCode(rstLocal(ii).Item("CodeNrLink").ToString, 0)


                                                    If g_nDatabaseType = 1 Then
                                                        ' Database type 1 builds the amount query with
                                                        ' CreateSQL1 and True as its last argument. Other
                                                        ' databases use CreateSQL. Both queries cover the
                                                        ' same start and end dates as the report.
                                                        dDepr = g_DataFunctions.GetValue(frmPrintBox4GL.CreateSQL1(dStartDate, dEndDate, sCodeNrLink, True), False)
                                                    Else
                                                        dDepr = g_DataFunctions.GetValue(frmPrintBox4GL.CreateSQL(dStartDate, dEndDate, sCodeNrLink), False)
                                                    End If

                                                    'Get the percentage
                                                    dPercent = g_DataFunctions.GetValue(rstLocal(ii).Item("Percent") / 100, False)


                                                    ' Adds each second-level share: rows of 500 at 20%
                                                    ' and 300 at 50% give dDeprTotal = 100 + 150 = 250.
                                                    dDeprTotal = dDeprTotal + (dDepr * dPercent)
                                                Next
                                            End If

                                            If g_nDatabaseType = 1 Then
                                                dDepr1 = g_DataFunctions.GetValue(frmPrintBox4GL.CreateSQL1(dStartDate, dEndDate, sCodeNr, True), False)
                                            Else
                                                dDepr1 = g_DataFunctions.GetValue(frmPrintBox4GL.CreateSQL(dStartDate, dEndDate, sCodeNr), False)
                                            End If

                                            'Get the percentage
                                            dPercent1 = g_DataFunctions.GetValue(DataViewCC(i).Item("Percent") / 100, False)
                                            ' The line amount is (the linked account's own shares
                                            ' + its own amount) × this row's Percent. With the
                                            ' shares above, an amount of 1000 and Percent 40, the
                                            ' result is (250 + 1000) × 0.4 = 500.
                                            dDeprLast = (dDeprTotal + dDepr1) * dPercent1

                                            ' Text fields pass 1 and the numeric Depr passes 0 as
                                            ' the third argument. The description is the name
                                            ' followed by the raw Percent, for example "Name /
                                            ' 40%".
                                            _nProcNr.SetSQLFields("Code", sCodeNr, 1)
                                            _nProcNr.SetSQLFields("Description", sCodeName & " / " & g_DataFunctions.GetValue(DataViewCC(i).Item("Percent"), False) & "%", 1)
                                            _nProcNr.SetSQLFields("Depr", dDeprLast, 0)
                                            ' arrField is not declared in this method, so it is
                                            ' shared outside it. Each GetSQLFields call overwrites
                                            ' it just before AddData reads it.
                                            arrField = _nProcNr.GetSQLFields()
                                            BLLDF.AddData(1, arrField, sTempCS)

                                        Next
                                    End If

                                    dCCDepr = 0

                                    If g_nDatabaseType = 1 Then
                                        ' Reading back ordered by Code makes the copied lines
                                        ' follow the order of the linked codes.
                                        sSQL2 = "Select * From " & sTempCS & ""
                                        sSQL2 &= " Order By Code;"
                                    Else
                                        sSQL2 = "Select * From " & sTempCS & ""
                                        sSQL2 &= " Order By Code "
                                    End If
                                    dv2 = BLLDF.ExecuteDataTable(1, sSQL2).DefaultView

                                    ' Copies each per-account line into the collecting table, now
                                    ' with Code set to the account being spread (sCode0) and
                                    ' Description set to "linked code - name / pct%". Lines from
                                    ' all accounts accumulate there.
                                    For iRow2 = 0 To dv2.Count - 1
                                        dCCDepr = CDbl(dv2(iRow2).Item("Depr"))

                                        sCodeNr = dv2(iRow2).Item("Code").ToString
                                        sCodeName = dv2(iRow2).Item("Description").ToString

                                        ' A fresh builder for each copied line, for the same
                                        ' reason as the first-level builder above.
                                        _nProcNr2 = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                        sDeliminator = sCodeNr & " - " & sCodeName
                                        _nProcNr2.SetSQLFields("Code", sCode0, 1)
                                        _nProcNr2.SetSQLFields("Description", sDeliminator, 1)
                                        _nProcNr2.SetSQLFields("Depr", dCCDepr, 0)
                                        arrField = _nProcNr2.GetSQLFields()
                                        BLLDF.AddData(1, arrField, sTempCS2)

                                    Next
                                End If
                            Next
                        End If
                    End If

                Case Else
            End Select

            ' Setting FileName loads the report definition. The formula-field and subreport loops
            ' below work on what this load provides.
            rptStatement.FileName = sReportFile

            Try

                ' Only languages 1 and 4 load caption arrays. For the other languages the title
                ' caption stays empty, so Doc_Label_Title keeps the text designed in the report.
                Select Case globalvars.g_nLangNr
                    Case 1
                        LoadReportArrays26(nProcNr, 0)
                    Case 2
                    Case 3
                    Case 4
                        ' Language 4 clears nReportPtrs before loading, and its title below reads
                        ' fixed rows 69 and 70 of sReportVars instead of pointers.
                        nReportPtrs = Nothing
                        LoadReportArrays1()
                    Case 5
                    Case 6
                End Select

                ' The surrounding Try means one failing field stops the remaining main-report
                ' fields from being set, but the method still goes on to fill and output the
                ' report.
                For Each CRFormulaField In rptStatement.DataDefinition.FormulaFields
                    sValue = CRFormulaField.Name
                    'short name
                    sValue2 = Mid(sValue, 3, Len(sValue) - 3)
                    sName = Left(sValue, 14)

                    ' Names beginning with "Doc" receive a caption. An empty caption leaves the
                    ' formula as it is in the report file.
                    If Left(sValue, 3) = "Doc" Then
                        sCaption = String.Empty

                        Select Case sValue
                            Case "Doc_Label_Title"
                                Select Case globalvars.g_nLangNr
                                    Case 1
                                        If bIfCC = True Then
                                            ' Language 1 uses the pointers loaded by
                                            ' LoadReportArrays26: pointer 1 for cost centres and
                                            ' pointer 2 for cost objects.
                                            sCaption = sReportVars(nReportPtrs(1), 2)
                                        Else
                                            sCaption = sReportVars(nReportPtrs(2), 2)
                                        End If
                                    Case 2
                                    Case 3
                                    Case 4
                                        If bIfCC = True Then
                                            sCaption = sReportVars(69, 2)
                                        Else
                                            sCaption = sReportVars(70, 2)
                                        End If
                                    Case 5
                                    Case 6
                                End Select
                            Case "Doc_Acc_Start_Date"
                                sCaption = sAccStartDate
                            Case "Doc_Acc_End_Date"
                                sCaption = sAccEndDate
                            Case "Doc_Date_Time"
                                ' The run date and time, in the machine's short date and long time
                                ' formats.
                                sCaption = Format(Now, "Short Date") & " / " & Format(Now, "Long Time")
                            Case "Doc_Start_Date"
                                sCaption = sStartDate
                            Case "Doc_End_Date"
                                sCaption = sEndDate
                            Case Else
                                Try
                                    ' Other Doc fields look up a translated label by their formula
                                    ' name. Nothing or an exception both turn into an empty
                                    ' caption, so the field keeps its designed text.
                                    sCaption = ShowReportLabels(sValue, 1, 3)
                                    If sCaption Is Nothing Then
                                        sCaption = String.Empty
                                    End If
                                Catch ex As Exception
                                    sCaption = ""
                                End Try
                        End Select

                        If sCaption.Length > 0 Then
                            ' The caption is passed through CheckForQuote and wrapped in single
                            ' quotes so the formula evaluates to a string literal.
                            CRFormulaField.Text = "'" & F.CheckForQuote(sCaption) & "'"
                        End If

                    ElseIf sValue = "C_Add_Title" Then
                        sCaption = frmPrintBox6GL.txt0.Text

                        ' Unlike the Doc fields, this field is written even when the title box is
                        ' empty, which gives ''.
                        CRFormulaField.Text = "'" & F.CheckForQuote(sCaption) & "'"

                    ElseIf sValue = "val_Show_Details" Then
                        If frmPrintBox6GL.chk2.Checked = True Then
                            ' The flags are -1 and 0, the numeric values of True and False in VB.
                            ' They are written without quotes so the formula is a number.
                            sCaption = "-1"
                        Else
                            sCaption = "0"
                        End If

                        If nProcNr = 43 Or nProcNr = 45 Then
                            CRFormulaField.Text = sCaption
                        End If
                        CRFormulaField.Text = sCaption
                    ElseIf sValue = "val_Show_Account" Then
                        If frmPrintBox6GL.chk4.Checked = True Then
                            sCaption = "-1"
                        Else
                            sCaption = "0"
                        End If

                        CRFormulaField.Text = sCaption

                    ElseIf sValue = "val_Show_CostSharing" Then
                        If frmPrintBox6GL.chk5.Checked = True Then
                            sCaption = "-1"
                        Else
                            sCaption = "0"
                        End If

                        CRFormulaField.Text = sCaption

                        'added for translated labels
                    ElseIf Left(sValue, 2) = "Co" Then
                        ' This branch is reached only for "Co" names not matched above. SendValues
                        ' sets the field itself and is passed 3, as in the ShowReportLabels calls.
                        SendValues(CRFormulaField, 3)

                    End If
                Next

            Catch ex As Exception
                'do nothing
            End Try


            'Subreport
            Try
                ' The subreport gets only Doc labels; no dates, flags or titles are set there. If
                ' the IncludeCS lookup fails, the outer Try lets the method continue without it.
                For Each CRFormulaField In rptStatement.Subreports("IncludeCS").DataDefinition.FormulaFields
                    sValue = CRFormulaField.Name

                    ' The inner Try skips a failing field and moves on to the next one, unlike the
                    ' main-report loop.
                    Try
                        If Left(sValue, 3) = "Doc" Then

                            sCaption = ShowReportLabels(sValue, 1, 3)
                            If sCaption Is Nothing Then
                                sCaption = String.Empty
                            End If

                            If sCaption.Length > 0 Then
                                CRFormulaField.Text = "'" & F.CheckForQuote(sCaption) & "'"
                            End If
                        End If

                    Catch ex As Exception

                    End Try

                Next

            Catch ex As Exception

            End Try

            Try
                'Chart Categories 
                SQL = "Select [Chart Categories].* from [Chart Categories]"
                DataTableMain = BLLDF.ExecuteDataTable(1, SQL)
                DataTableMain.TableName = "Chart Categories"
                ' Merge with MissingSchemaAction.Ignore copies rows only into GLXSD tables and
                ' columns the schema already has. Each table is therefore renamed to its schema
                ' name before merging, or its rows would be dropped.
                xsdReports.Merge(DataTableMain, True, MissingSchemaAction.Ignore)
            Catch e As Exception
            Finally
                DataTableMain = Nothing
            End Try


            'Chart of Accounts
            Dim sCodeType As String
            Dim sValChartType As String

            ' Same column choice as sCode4 above: BkgCC with chart type "3" for cost centres,
            ' BkgCO with "4" for cost objects.
            If bIfCC = True Then
                sCodeType = "BkgCC"
                sValChartType = "3"
            Else
                sCodeType = "BkgCO"
                sValChartType = "4"
            End If

            Try
                DataTableMain = New DataTable

                If g_nDatabaseType = 1 Then
                    ' For 43 and 45 only accounts referenced by the working table are loaded. For
                    ' 44 and 46 the whole chart is loaded.
                    Select Case nProcNr
                        Case 43, 45
                            SQL = "SELECT DISTINCT [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].Category, [Chart of Accounts].Class, [Chart of Accounts].[Group], [Chart of Accounts].Subgroup, [Chart of Accounts].[Skip Flag]  FROM " & sTempTable & " INNER JOIN [Chart of Accounts] ON " & sTempTable & "." & sCodeType & " COLLATE DATABASE_DEFAULT = [Chart of Accounts].Code COLLATE DATABASE_DEFAULT;"
                        Case 44, 46
                            SQL = "SELECT [Chart of Accounts].* FROM [Chart of Accounts];"
                    End Select
                Else
                    Select Case nProcNr
                        Case 43, 45

                            SQL = "SELECT DISTINCTROW [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].Category, [Chart of Accounts].Class, [Chart of Accounts].Group, [Chart of Accounts].Subgroup, [Chart of Accounts].[Skip Flag]  FROM " & sTempTable & " INNER JOIN [Chart of Accounts] ON " & sTempTable & "." & sCodeType & " = [Chart of Accounts].Code;"
                        Case 44, 46
                            SQL = "SELECT [Chart of Accounts].* FROM [Chart of Accounts];"
                    End Select
                End If

                DataTableMain = BLLDF.ExecuteDataTable(1, SQL)
                DataTableMain.TableName = "Chart of Accounts"
                xsdReports.Merge(DataTableMain, True, MissingSchemaAction.Ignore)

            Catch e As Exception
            Finally
                DataTableMain = Nothing
            End Try

            'Chart of Accounts each level
            Try
                DataTableMain = New DataTable

                If g_nDatabaseType = 1 Then
                    Select Case nProcNr
                        ' The three self-joins resolve each referenced account's Class, Group and
                        ' Subgroup codes to their own chart rows, so the report can show a
                        ' description for every level.
                        Case 43, 45
                            'Class
                            SQL = "SELECT DISTINCT [Chart of Accounts_1].Code, [Chart of Accounts_1].Description " & _
                                    " FROM (" & sTempTable & " INNER JOIN [Chart of Accounts] ON " & sTempTable & "." & sCodeType & " COLLATE DATABASE_DEFAULT = [Chart of Accounts].Code COLLATE DATABASE_DEFAULT) INNER JOIN [Chart of Accounts] AS [Chart of Accounts_1] ON [Chart of Accounts].Class = [Chart of Accounts_1].Code;"
                            DataTableMain = BLLDF.ExecuteDataTable(1, SQL)
                            DataTableMain.TableName = "Chart of Accounts1"
                            xsdReports.Merge(DataTableMain, True, MissingSchemaAction.Ignore)

                            DataTableMain = Nothing
                            'Group
                            SQL = "SELECT DISTINCT [Chart of Accounts_1].Code, [Chart of Accounts_1].Description " & _
                                    " FROM (" & sTempTable & " INNER JOIN [Chart of Accounts] ON " & sTempTable & "." & sCodeType & " COLLATE DATABASE_DEFAULT = [Chart of Accounts].Code COLLATE DATABASE_DEFAULT) INNER JOIN [Chart of Accounts] AS [Chart of Accounts_1] ON [Chart of Accounts].[Group] = [Chart of Accounts_1].Code;"
                            DataTableMain = BLLDF.ExecuteDataTable(1, SQL)
                            DataTableMain.TableName = "Chart of Accounts2"
                            xsdReports.Merge(DataTableMain, True, MissingSchemaAction.Ignore)

                            DataTableMain = Nothing
                            'Subgroup
                            SQL = "SELECT DISTINCT [Chart of Accounts_1].Code, [Chart of Accounts_1].Description " & _
                                    " FROM (" & sTempTable & " INNER JOIN [Chart of Accounts] ON " & sTempTable & "." & sCodeType & " COLLATE DATABASE_DEFAULT = [Chart of Accounts].Code COLLATE DATABASE_DEFAULT) INNER JOIN [Chart of Accounts] AS [Chart of Accounts_1] ON [Chart of Accounts].Subgroup = [Chart of Accounts_1].Code;"
                            DataTableMain = BLLDF.ExecuteDataTable(1, SQL)
                            DataTableMain.TableName = "Chart of Accounts3"
                            xsdReports.Merge(DataTableMain, True, MissingSchemaAction.Ignore)

                            DataTableMain = Nothing
                            'Bkg Account
                            SQL = "SELECT DISTINCT [Chart of Accounts].Code, [Chart of Accounts].Description " & _
                                    " FROM " & sTempTable & " INNER JOIN [Chart of Accounts] ON " & sTempTable & ".Bkgacctnum COLLATE DATABASE_DEFAULT = [Chart of Accounts].Code COLLATE DATABASE_DEFAULT;"
                            DataTableMain = BLLDF.ExecuteDataTable(1, SQL)
                            DataTableMain.TableName = "Chart of Accounts4"
                            xsdReports.Merge(DataTableMain, True, MissingSchemaAction.Ignore)

                        ' 44 and 46 get no level tables, so those four GLXSD tables stay empty for
                        ' them.
                        Case 44, 46

                    End Select
                Else
                    Select Case nProcNr
                        Case 43, 45
                            'Class
                            SQL = "SELECT DISTINCTROW [Chart of Accounts_1].Code, [Chart of Accounts_1].Description " & _
                                    " FROM (" & sTempTable & " INNER JOIN [Chart of Accounts] ON " & sTempTable & "." & sCodeType & " = [Chart of Accounts].Code) INNER JOIN [Chart of Accounts] AS [Chart of Accounts_1] ON [Chart of Accounts].Class = [Chart of Accounts_1].Code;"
                            DataTableMain = BLLDF.ExecuteDataTable(1, SQL)
                            DataTableMain.TableName = "Chart of Accounts1"
                            xsdReports.Merge(DataTableMain, True, MissingSchemaAction.Ignore)

                            DataTableMain = Nothing
                            'Group
                            SQL = "SELECT DISTINCTROW [Chart of Accounts_1].Code, [Chart of Accounts_1].Description " & _
                                    " FROM (" & sTempTable & " INNER JOIN [Chart of Accounts] ON " & sTempTable & "." & sCodeType & "  = [Chart of Accounts].Code ) INNER JOIN [Chart of Accounts] AS [Chart of Accounts_1] ON [Chart of Accounts].[Group] = [Chart of Accounts_1].Code;"
                            DataTableMain = BLLDF.ExecuteDataTable(1, SQL)
                            DataTableMain.TableName = "Chart of Accounts2"
                            xsdReports.Merge(DataTableMain, True, MissingSchemaAction.Ignore)

                            DataTableMain = Nothing
                            'Subgroup
                            SQL = "SELECT DISTINCTROW [Chart of Accounts_1].Code, [Chart of Accounts_1].Description " & _
                                    " FROM (" & sTempTable & " INNER JOIN [Chart of Accounts] ON " & sTempTable & "." & sCodeType & "  = [Chart of Accounts].Code ) INNER JOIN [Chart of Accounts] AS [Chart of Accounts_1] ON [Chart of Accounts].Subgroup = [Chart of Accounts_1].Code;"
                            DataTableMain = BLLDF.ExecuteDataTable(1, SQL)
                            DataTableMain.TableName = "Chart of Accounts3"
                            xsdReports.Merge(DataTableMain, True, MissingSchemaAction.Ignore)

                            DataTableMain = Nothing
                            'Bkg Account
                            SQL = "SELECT DISTINCTROW [Chart of Accounts].Code, [Chart of Accounts].Description " & _
                                    " FROM " & sTempTable & " INNER JOIN [Chart of Accounts] ON " & sTempTable & ".Bkgacctnum  = [Chart of Accounts].Code ;"
                            DataTableMain = BLLDF.ExecuteDataTable(1, SQL)
                            DataTableMain.TableName = "Chart of Accounts4"
                            xsdReports.Merge(DataTableMain, True, MissingSchemaAction.Ignore)

                        Case 44, 46

                    End Select
                End If
            Catch e As Exception
            Finally
                DataTableMain = Nothing
            End Try

            ' Only report 45 merges the collecting cost-sharing table. It is merged even when the
            ' spread was not run.
            Select Case nProcNr
                Case 45
                    Try
                        DataTableMain = New DataTable

                        SQL = "Select * From " & sTempCS2 & ""
                        DataTableMain = BLLDF.ExecuteDataTable(1, SQL)
                        DataTableMain.TableName = "MLG_TempCS"
                        xsdReports.Merge(DataTableMain, True, MissingSchemaAction.Ignore)

                    Catch ex As Exception
                    Finally
                        DataTableMain = Nothing
                    End Try
                Case Else

            End Select


            If g_nDatabaseType = 1 Then
                Select Case nProcNr
                    Case 43, 45

                        Try
                            DataTableMain = New DataTable
                            ' With this box ticked, only working rows whose Bkgacctnum account has
                            ' Category 2, Kind 4 and Type 4 are passed to the report. Otherwise
                            ' every row is passed.
                            If frmPrintBox6GL.chk6.Checked = True Then
                                SQL = "SELECT " & sTempTable & ".*  FROM " & sTempTable & " INNER JOIN [Chart of Accounts] ON " & _
                                          sTempTable & ".Bkgacctnum COLLATE DATABASE_DEFAULT  = [Chart of Accounts].Code COLLATE DATABASE_DEFAULT  WHERE [Chart of Accounts].Category = 2 AND  [Chart of Accounts].Kind = 4 AND  [Chart of Accounts].Type = 4;"
                            Else
                                SQL = "Select * From " & sTempTable & ""
                            End If

                            DataTableMain = BLLDF.ExecuteDataTable(1, SQL)
                            DataTableMain.TableName = "tblTemp26"
                            xsdReports.Merge(DataTableMain, True, MissingSchemaAction.Ignore)

                        Catch E2 As Exception
                        Finally
                            DataTableMain = Nothing
                        End Try

                    Case 44, 46
                        Try
                            DataTableMain = New DataTable
                            ' On database type 1, the statement returned by CreateSQL28 is
                            ' executed again and its result becomes tblTemp28; sTempTable plays no
                            ' part here.
                            DataTableMain = BLLDF.ExecuteDataTable(1, sSQL)
                            DataTableMain.TableName = "tblTemp28"
                            xsdReports.Merge(DataTableMain, True, MissingSchemaAction.Ignore)

                        Catch E2 As Exception
                        Finally
                            DataTableMain = Nothing
                        End Try


                End Select
            Else
                Select Case nProcNr
                    Case 43, 45

                        Try
                            DataTableMain = New DataTable
                            ' Same filter as the database type 1 branch, without the COLLATE
                            ' clauses.
                            If frmPrintBox6GL.chk6.Checked = True Then
                                SQL = "SELECT " & sTempTable & ".*  FROM " & sTempTable & " INNER JOIN [Chart of Accounts] ON " & _
                                          sTempTable & ".Bkgacctnum  = [Chart of Accounts].Code  WHERE [Chart of Accounts].Category = 2 AND  [Chart of Accounts].Kind = 4 AND  [Chart of Accounts].Type = 4 ;"
                            Else
                                SQL = "Select * From " & sTempTable & ""
                            End If

                            DataTableMain = BLLDF.ExecuteDataTable(1, SQL)
                            DataTableMain.TableName = "tblTemp26"
                            xsdReports.Merge(DataTableMain, True, MissingSchemaAction.Ignore)

                        Catch E2 As Exception
                        Finally
                            DataTableMain = Nothing
                        End Try

                    Case 44, 46
                        Try
                            DataTableMain = New DataTable
                            ' On the other databases, the table filled by CreatetblTemp28 and
                            ' CreatetblTempBudget28 is read whole.
                            SQL = "Select * From " & sTempTable & ""
                            DataTableMain = BLLDF.ExecuteDataTable(1, SQL)
                            DataTableMain.TableName = "tblTemp28"
                            xsdReports.Merge(DataTableMain, True, MissingSchemaAction.Ignore)

                        Catch E2 As Exception
                        Finally
                            DataTableMain = Nothing
                        End Try

                End Select
            End If


            Try
                ' The main report and the IncludeCS subreport read the same dataset. A failure
                ' here is ignored and output still goes ahead.
                rptStatement.SetDataSource(xsdReports)
                rptStatement.Subreports("IncludeCS").SetDataSource(xsdReports)
            Catch E As Exception
            End Try


            Try
                If bPreview = 1 Then
                    frmPreview.crview.ReportSource = rptStatement
                    ' The preview form is shown modally and disposed once it closes, so the
                    ' Finally below runs only after the user leaves the preview.
                    frmPreview.ShowDialog()
                    frmPreview.Dispose()
                ElseIf bPreview = 2 Then
                    ' Prints one copy without collation. Start and end page 0 print every page.
                    rptStatement.PrintToPrinter(1, False, 0, 0)
                ElseIf bPreview = 3 Then
                    'export report here
                    Dim ftType As CrystalDecisions.Shared.ExportFormatType

                    ' Values 4 and 5 both write .html, with different HTML versions. Any value
                    ' outside 0 to 5 leaves ftType unset and the file name empty.
                    Select Case nExport
                        Case 0
                            ftType = CrystalDecisions.Shared.ExportFormatType.PortableDocFormat
                            sFileName1 = sExFile & ".pdf"
                        Case 1
                            ftType = CrystalDecisions.Shared.ExportFormatType.Excel
                            sFileName1 = sExFile & ".xls"
                        Case 2
                            ftType = CrystalDecisions.Shared.ExportFormatType.WordForWindows
                            sFileName1 = sExFile & ".doc"
                        Case 3
                            ftType = CrystalDecisions.Shared.ExportFormatType.RichText
                            sFileName1 = sExFile & ".rtf"
                        Case 4
                            ftType = CrystalDecisions.Shared.ExportFormatType.HTML32
                            sFileName1 = sExFile & ".html"
                        Case 5
                            ftType = CrystalDecisions.Shared.ExportFormatType.HTML40
                            sFileName1 = sExFile & ".html"
                    End Select

                    rptStatement.ExportToDisk(ftType, sFileName1)
                    ' Opens the exported file with the program the system associates with its
                    ' extension.
                    System.Diagnostics.Process.Start(sFileName1)

                ElseIf bPreview = 4 Then
                    Dim PrintDialog2 As New PrintDialog
                    PrintDialog2.Document = New PrintDocument
                    If PrintDialog2.ShowDialog() = DialogResult.OK Then
                        ' The report is sent to the printer picked in the dialog with its copy
                        ' count, collation and page range. Cancelling the dialog prints nothing.
                        rptStatement.PrintOptions.PrinterName = PrintDialog2.PrinterSettings.PrinterName
                        rptStatement.PrintToPrinter(PrintDialog2.PrinterSettings.Copies, PrintDialog2.PrinterSettings.Collate, PrintDialog2.PrinterSettings.FromPage, PrintDialog2.PrinterSettings.ToPage)
                    End If
                    PrintDialog2.Dispose()
                End If

            Catch e As Exception
                ' Any failure during output shows message 339 and leaves the method. The Finally
                ' block still runs first.
                MsgBox(g_Messages.ShowMessage(339), MsgBoxStyle.Information, globalvars.APP_NET_TITLE)
                Exit Sub
            Finally
                ' Removes the temp tables registered under the company number followed by 7,
                ' matching the 7 given to CreateTemporaryTable, then closes and disposes the
                ' report. This happens after every output mode, including failures.
                g_DataFunctionsDB.DeleteTempTables(globalvars.g_lCompanyNr.ToString & "7")
                rptStatement.Close()
                rptStatement.Dispose()
            End Try

        End If

    End Sub
End Module
