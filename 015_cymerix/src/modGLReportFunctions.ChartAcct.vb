' Builds the chart of accounts report and either previews or prints it. It loads the Crystal
' report file linked to menu entry 39, then fills its formula fields with labels, the accounting
' period dates and company details. Two queries, for categories and for accounts, are merged into
' a GLXSD typed dataset that becomes the report's data source. A record selection formula then
' limits the account categories. The report is closed and disposed, and the company's temporary
' tables are deleted, whether or not printing succeeds.
Option Strict Off
Option Explicit On
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Partial Module modGLReportFunctions
    Public Sub ShowChartAcct(ByVal bPreview As Boolean)
        Dim objReport As New CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim mySet As New DataSet("My Dataset")
        Dim myTable As New DataTable
        Dim gFormula As CrystalDecisions.CrystalReports.Engine.FormulaFieldDefinition
        Dim nResult As Integer
        Dim wds As String = String.Empty
        Dim sFile As String
        Dim sDate1 As String, sDate2 As String
        Dim sFieldName As String, sFieldText As String, sFormulaName As String
        Dim bFormula As Boolean = False
        Dim GLXSDTemp As New GLXSD

        ' Chart of Accounts for selected year
        ' Link the report in the menu configuration
        sFile = GetReportFilename(39, "GLR")
        objReport.FileName = sFile
        '   Print info
        With objReport
            ' Any exception while the formula fields are being filled is swallowed, so the report
            ' still runs with whichever fields were set before the failure.
            Try
                ' Under Option Strict Off, any nonzero value selects the current year's calendar
                ' range and zero selects the previous year's range.
                If globalVarsGL.g_nActYearCurrent Then
                    sDate1 = Format(globalVarsGL.g_dActCalStart, globalvars.g_sDateFormat)
                    sDate2 = Format(globalVarsGL.g_dActCalEnd, globalvars.g_sDateFormat)
                Else
                    sDate1 = Format(globalVarsGL.g_dPrevCalStart, globalvars.g_sDateFormat)
                    sDate2 = Format(globalVarsGL.g_dPrevCalEnd, globalvars.g_sDateFormat)
                End If
                ' Only English and Norwegian load label arrays here. English uses
                ' LoadReportArraysD, and Norwegian clears nReportPtrs before calling
                ' LoadReportArrays1. The other languages load nothing.
                Select Case globalvars.g_nLangNr
                    Case 1  'English
                        nResult = LoadReportArraysD(10, 0)
                    Case 2  'French
                    Case 3  'German
                    Case 4  'Norwegian
                        nReportPtrs = Nothing
                        LoadReportArrays1()
                    Case 5  'Danish
                    Case 6  'Swedish
                End Select
                '   For each of the formula fields in the report, set the value from the rptFields
                '   routines.
                For Each gFormula In .DataDefinition.FormulaFields
                    sFieldName = gFormula.Name
                    sFormulaName = sFieldName
                    ' Formula names starting with "Doc" get text values. Names starting with "Co"
                    ' are filled with company data through SendValues. All other formulas keep the
                    ' text stored in the report file.
                    If Left(sFieldName, 3) = "Doc" Then
                        Select Case sFieldName
                            Case "Doc_Label_Title"
                                sFieldText = ShowReportLabels("Doc_Label_Title_70", 1, 3)
                                Select Case globalvars.g_nLangNr
                                    Case 1  'English
                                        ' For English, the result of ShowReportLabels is replaced
                                        ' by column 2 of the sReportVars row that nReportPtrs(1)
                                        ' points to.
                                        sFieldText = sReportVars(nReportPtrs(1), 2)
                                    Case 2  'French
                                    Case 3  'German
                                    Case 4  'Norwegian
                                    Case 5  'Danish
                                    Case 6  'Swedish
                                End Select
                            Case "Doc_Acc_Start_Date"
                                sFieldText = sDate1
                            Case "Doc_Acc_End_Date"
                                sFieldText = sDate2
                            Case "Doc_Date_Time"
                                sFieldText = Format(Now, "Short Date") & " / " & Format(Now, "Long Time")
                            Case Else
                                Try
                                    ' A lookup that returns Nothing or throws leaves sFieldText
                                    ' empty. The length check below then leaves that formula's
                                    ' stored text unchanged.
                                    sFieldText = ShowReportLabels(sFieldName, 1, 3)
                                    If sFieldText Is Nothing Then
                                        sFieldText = String.Empty
                                    End If
                                Catch
                                    sFieldText = ""
                                End Try
                        End Select
                        If Len(sFieldText) > 0 Then
                            ' Single quotes make Crystal read the value as a string literal, and
                            ' the text is passed through F.CheckForQuote before it is wrapped.
                            gFormula.Text = "'" & F.CheckForQuote(sFieldText) & "'"
                        End If
                    ElseIf Left(sFieldName, 2) = "Co" Then
                        ' company info for the report
                        SendValues(gFormula, 3)
                    End If
                Next gFormula
            Catch ex As Exception
            End Try
        End With

        ' load the categories
        Try
            wds = "Select * from [Chart Categories]"
            myTable = BLLDF.ExecuteDataTable(1, wds)
            myTable.TableName = "Chart Categories"

            ' With MissingSchemaAction.Ignore, any query column that is not in the GLXSD schema is
            ' dropped during the merge rather than added.
            GLXSDTemp.Merge(myTable, True, MissingSchemaAction.Ignore)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, globalvars.g_sAppTitle)
        Finally
            myTable = Nothing
        End Try

        Try
            ' Oct 2019
            Try
                myTable = New DataTable
                Dim g_bShowZeroChartOfAcctFlag As String
                ' The stored setting defaults to "0". Only "-1" includes deactivated accounts, and
                ' any other value keeps only rows with Deactivate = 0. If reading the setting
                ' fails, all accounts are included.
                g_bShowZeroChartOfAcctFlag = g_DataFunctionsDB.GetCTF("INCLIA", "0")
                If g_bShowZeroChartOfAcctFlag = "-1" Then
                    wds = "SELECT * FROM [Chart of Accounts] "
                Else
                    wds = "SELECT * FROM [Chart of Accounts] where Deactivate = 0 "
                End If

            Catch ex As Exception
                wds = "SELECT * FROM [Chart of Accounts] "
            End Try

            myTable = BLLDF.ExecuteDataTable(1, wds)

            If myTable.Rows.Count > 0 Then
                Dim sData As String
                ' data input for this report might have a null value for Group or Subgroup
                Dim row As Integer
                For row = 0 To myTable.Rows.Count - 1
                    ' ToString returns "" for a DBNull value, so this test catches both null and
                    ' empty groups, and both are stored as an empty string.
                    sData = myTable.Rows(row).Item("Group").ToString
                    If sData = "" Then
                        ' AcceptChanges runs before each edit, so the table holds no pending
                        ' changes while the row is rewritten.
                        myTable.AcceptChanges()
                        myTable.Rows(row).BeginEdit()
                        myTable.Rows(row).Item("Group") = ""
                        myTable.Rows(row).EndEdit()
                    End If
                    sData = myTable.Rows(row).Item("Subgroup").ToString
                    If sData = "" Then
                        myTable.AcceptChanges()
                        myTable.Rows(row).BeginEdit()
                        myTable.Rows(row).Item("Subgroup") = ""
                        myTable.Rows(row).EndEdit()
                    End If
                Next
            End If

            myTable.TableName = "Chart of Accounts"

            ' Merging with preserveChanges True adds the accounts next to the categories already
            ' in GLXSDTemp.
            GLXSDTemp.Merge(myTable, True, MissingSchemaAction.Ignore)

        Catch exLine As Exception
            MsgBox(exLine.Message, MsgBoxStyle.Information, globalvars.g_sAppTitle)
        Finally
            myTable = Nothing
        End Try

        ' the report can be used by CCCOnly
        If globalvars.g_bCCCOFlag Then
            ' With the CCCO flag set, categories 1 through 4 are shown. Otherwise only categories
            ' up to 2 are shown.
            objReport.RecordSelectionFormula = "{Chart_of_Accounts.Category}<=4"
        Else
            objReport.RecordSelectionFormula = "{Chart_of_Accounts.Category}<=2"
        End If
        Try
            objReport.SetDataSource(GLXSDTemp)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, globalvars.g_sAppTitle)
        End Try
        Try
            If bPreview = True Then
                frmPreview.crview.ReportSource = objReport
                frmPreview.ShowDialog()
                ' The preview form is shown modally, so it is disposed only after the user closes
                ' it.
                frmPreview.Dispose()
            Else
                ' This prints one uncollated copy. Start and end pages of 0 print every page.
                objReport.PrintToPrinter(1, False, 0, 0)

            End If
        Catch ex As Exception
            ' If preview or printing fails, message 339 is shown and the method exits. The Finally
            ' block still runs.
            MsgBox(g_Messages.ShowMessage(339), MsgBoxStyle.Information, globalvars.g_sAppTitle)
            Exit Sub
        Finally
            ' The temporary table name is the company number followed by "7", so company 12 clears
            ' "127".
            g_DataFunctionsDB.DeleteTempTables(globalvars.g_lCompanyNr & "7")
            objReport.Close()
            objReport.Dispose()
        End Try
        objReport = Nothing
    End Sub

End Module
