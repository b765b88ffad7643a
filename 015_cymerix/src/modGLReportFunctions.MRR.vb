' Builds and outputs a Crystal Reports tax return for one month, picking one of two report layouts
' from the print form's options. ShowMRR loads the chosen report and fills its formula fields from
' the form, the chosen fiscal year and account totals, which come from AmountCompensation. It then
' merges company and MLGATCe rows into a GLXSD dataset and binds it to the report and its PartII
' subreport. Last, it previews, prints or exports the report according to bPreview. In every case
' after the report file is set, the Finally block deletes the company's temporary tables and
' closes the report.
Imports System.Drawing.Printing
Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports inntact
Imports likeCOBOL
Imports inntact.APDeclares
Imports inntact.APFunctions
Imports inntact.GLDeclares

Partial Module modGLReportFunctions

    '************************************************************************************************
    '* Name         : ShowMRR
    '* Input        : Preview mode, export format and export file
    '* Output       : None
    '* Description  : to match the codes in the system with crystal report
    '************************************************************************************************
    '*** IMPORTANT: In every update of macros --this function must be updated through  VB designer with Crystal Reports
    '*************************************************************************************************

    Public Sub ShowMRR(ByVal bPreview As Short, Optional ByVal nExport As Short = 0, Optional ByVal sExFile As String = "")

        Dim crExportType As ExportFormatType
        Dim repDoc As New ReportDocument
        Dim lTaxBase1 As Double
        Dim XSqlSet As DataSet
        Dim repDataSet As GLXSD
        Dim tempDataTable As New DataTable
        XSqlSet = New DataSet("My Dataset")

        Dim dStartDate As Date
        Dim dEndDate As Date
        Dim crFormulaField As FormulaFieldDefinition
        Dim dvFunctions As DataView
        Dim dvFunctions_Lbl As DataView
        Dim sDateFrom As String = ""
        Dim sdateTo As String = ""
        Dim sSearchVal As String
        Dim sReportName As String
        Dim sCritName As String
        Dim sFieldName As String
        Dim sTxtVal As String
        Dim sBkVal As String
        Dim sExportFl As String
        Dim sQuery As String = String.Empty
        Dim sReportDateTime As String
        Dim sPrevPrevVatYear As String
        sDateFrom = String.Empty
        sdateTo = String.Empty
        dvFunctions = New DataView
        dvFunctions_Lbl = New DataView

        sBkVal = String.Empty
        sExportFl = String.Empty
        sReportDateTime = String.Empty
        repDataSet = New GLXSD
        Dim sValYear As String

        ' Option opt0 picks report entry 62 and any other choice picks entry 63, so the two
        ' options lead to different report layouts.
        If frmPrintBox1PH.opt0.Checked = True Then
            sReportName = modSFunctions.GetReportFilename(62, "GLR")  ''
        Else
            sReportName = modSFunctions.GetReportFilename(63, "GLR")
        End If


        ' An empty report name skips everything below, so nothing is shown and no temporary tables
        ' are deleted.
        If sReportName <> "" Then

            ' The accounting-period labels and year strings follow the year flag: the current year
            ' and the one before it, or the prior year and the one before that.
            If globalVarsGL.g_nActYearCurrent = True Then
                sDateFrom = Format(globalVarsGL.g_dActCalStart, globalvars.g_sDateFormat)
                sdateTo = Format(globalVarsGL.g_dActCalEnd, globalvars.g_sDateFormat)
                sValYear = globalVarsGL.g_sActYear
                sPrevPrevVatYear = globalVarsGL.g_sPrevYear
            Else
                sDateFrom = Format(globalVarsGL.g_dPrevCalStart, globalvars.g_sDateFormat)
                sdateTo = Format(globalVarsGL.g_dPrevCalEnd, globalvars.g_sDateFormat)
                sValYear = globalVarsGL.g_sPrevYear
                sPrevPrevVatYear = globalVarsGL.g_sPrevPrevYear
            End If

            ' The month comes from the msk0 text. These lines are outside any Try, so a value that
            ' CDate cannot parse raises out of ShowMRR before the report is loaded.
            dStartDate = DateSerial(CDate(frmPrintBox1PH.msk0.Text).Year, CDate(frmPrintBox1PH.msk0.Text).Month, 1)
            ' The last day of the month is the day number that SetDates_PH returns for that date,
            ' so dStartDate to dEndDate spans the whole selected month.
            dEndDate = DateSerial(CDate(frmPrintBox1PH.msk0.Text).Year, CDate(frmPrintBox1PH.msk0.Text).Month, CInt(modFunctionsPH.SetDates_PH(CDate(frmPrintBox1PH.msk0.Text))))

            'For MRR / YEAR ESTIMATE
            repDoc.FileName = sReportName

            ' Any exception in this loop ends it with a message. The report is then built only to
            ' delete the temporary tables, and is not shown, printed or exported.
            Try
                ' Each formula field is matched by its exact name. A field that no branch matches
                ' keeps the formula text it was given in the report designer.
                For Each crFormulaField In repDoc.DataDefinition.FormulaFields
                    sSearchVal = crFormulaField.Name
                    sFieldName = Mid(sSearchVal, 3, Len(sSearchVal) - 3)
                    sCritName = Left(sSearchVal, 14) 'this is used to search for the values that has the contents and not the labels
                    ' Branching uses the first three characters, so "Doc_Date_Time" goes to the
                    ' label branch and every other prefix goes to the value branch.
                    Select Case Left(sSearchVal, 3)

                        Case "Doc"
                            sTxtVal = String.Empty
                            Select Case crFormulaField.Name
                                Case "Doc_Acc_Start_Date"
                                    sTxtVal = sDateFrom
                                Case "Doc_Acc_End_Date"
                                    sTxtVal = sdateTo
                                Case "Doc_Date_Time"
                                    sTxtVal = Format(Now, "Short Date") & " / " & Format(Now, "Long Time")
                                Case Else
                                    Try
                                        ' Other Doc fields get their label text from
                                        ' ShowReportLabels. A Nothing result or an exception there
                                        ' becomes an empty string, so one missing label does not
                                        ' stop the loop.
                                        sTxtVal = modSFunctions.ShowReportLabels(crFormulaField.Name, 1, 3)
                                        If sTxtVal Is Nothing Then
                                            sTxtVal = String.Empty
                                        End If
                                    Catch Ex As Exception
                                        sTxtVal = ""
                                    End Try
                            End Select
                            ' Only non-empty text replaces the formula, so an empty label leaves
                            ' the designer's text in place.
                            If sTxtVal.Length > 0 Then
                                ' The text passes through F.CheckForQuote and is then wrapped in
                                ' single quotes, so Crystal reads it as a string literal.
                                crFormulaField.Text = "'" & F.CheckForQuote(sTxtVal) & "'"
                            End If

                        Case Else

                            Select Case crFormulaField.Name

                                Case "val_Year"

                                    If globalVarsGL.g_nActYearCurrent = True Then
                                        sTxtVal = globalVarsGL.g_sActYear
                                    Else

                                        sTxtVal = globalVarsGL.g_sPrevYear
                                    End If

                                    ' The year is written without quotes, unlike the other values,
                                    ' so the formula receives it as an unquoted expression.
                                    crFormulaField.Text = sTxtVal

                                Case "val_Month"

                                    sTxtVal = Format(CDate(frmPrintBox1PH.msk0.Text), "MM")
                                    crFormulaField.Text = "'" & F.CheckForQuote(sTxtVal) & "'"

                                Case "val_SheetNo"

                                    sTxtVal = frmPrintBox1PH.txt1.Text
                                    crFormulaField.Text = "'" & F.CheckForQuote(sTxtVal) & "'"

                                Case "val_ATC" 'Title of the Report

                                    sTxtVal = frmPrintBox1PH.txt0.Text
                                    crFormulaField.Text = "'" & F.CheckForQuote(sTxtVal) & "'"

                                Case "val_AOF14" '***To remember the code of DAR used not the total accumulated values
                                    ' Continue For leaves this formula exactly as designed and
                                    ' skips any further handling for it.
                                    Continue For

                                Case "val_AOF15"

                                    ' GetCTF supplies the account list for code COT15, and
                                    ' AmountCompensation totals the debits for those accounts over
                                    ' the selected month.
                                    lTaxBase1 = AmountCompensation(dStartDate, dEndDate, g_DataFunctionsDB.GetCTF("COT15", ""))
                                    ' The Double is converted implicitly to the formula's text, so
                                    ' the formula holds a plain number with no quotes.
                                    crFormulaField.Text = CDbl(lTaxBase1)


                                Case "val_AOF15A"

                                    ' An empty box means no credit (0). CDbl raises on a
                                    ' non-numeric entry, which ends the loop with a message.
                                    lTaxBase1 = CDbl(If(Trim(frmPrintBox1PH.txt2.Text) = "", "0", frmPrintBox1PH.txt2.Text))
                                    crFormulaField.Text = CDbl(lTaxBase1)


                                Case "val_AOF15B"

                                    ' This uses the same rule as the txt2 entry above: a blank
                                    ' txt3 counts as 0, and non-numeric text raises and ends the
                                    ' loop.
                                    lTaxBase1 = CDbl(If(Trim(frmPrintBox1PH.txt3.Text) = "", "0", frmPrintBox1PH.txt3.Text))
                                    crFormulaField.Text = CDbl(lTaxBase1)


                                Case "val_AOF16A"

                                    lTaxBase1 = AmountCompensation(dStartDate, dEndDate, g_DataFunctionsDB.GetCTF("COT16A", ""))
                                    crFormulaField.Text = CDbl(lTaxBase1)

                                Case "val_AOF16B"

                                    lTaxBase1 = AmountCompensation(dStartDate, dEndDate, g_DataFunctionsDB.GetCTF("COT16B", ""))
                                    crFormulaField.Text = CDbl(lTaxBase1)


                                Case "val_AOF16C"

                                    lTaxBase1 = AmountCompensation(dStartDate, dEndDate, g_DataFunctionsDB.GetCTF("COT16C", ""))
                                    crFormulaField.Text = CDbl(lTaxBase1)


                                Case "val_AOF18"

                                    lTaxBase1 = AmountCompensation(dStartDate, dEndDate, g_DataFunctionsDB.GetCTF("COT18", ""))
                                    crFormulaField.Text = CDbl(lTaxBase1)

                                Case "val_AOF19"

                                    lTaxBase1 = AmountCompensation(dStartDate, dEndDate, g_DataFunctionsDB.GetCTF("COT19", ""))
                                    crFormulaField.Text = CDbl(lTaxBase1)


                                Case "val_AOF21A"

                                    lTaxBase1 = AmountCompensation(dStartDate, dEndDate, g_DataFunctionsDB.GetCTF("COT21A", ""))
                                    crFormulaField.Text = CDbl(lTaxBase1)

                                Case "val_AOF21B"

                                    lTaxBase1 = AmountCompensation(dStartDate, dEndDate, g_DataFunctionsDB.GetCTF("COT21B", ""))
                                    crFormulaField.Text = CDbl(lTaxBase1)


                                ' Each pair of formula names in this Case shares one account code,
                                ' so both fields show the same monthly total.
                                Case "val_AOF24A", "val_AOF17A"
                                    lTaxBase1 = AmountCompensation(dStartDate, dEndDate, g_DataFunctionsDB.GetCTF("COT24A", ""))
                                    crFormulaField.Text = CDbl(lTaxBase1)

                                Case "val_AOF24B", "val_AOF17B"

                                    lTaxBase1 = AmountCompensation(dStartDate, dEndDate, g_DataFunctionsDB.GetCTF("COT24B", ""))
                                    crFormulaField.Text = CDbl(lTaxBase1)


                                Case "val_AOF24C", "val_AOF17C"

                                    lTaxBase1 = AmountCompensation(dStartDate, dEndDate, g_DataFunctionsDB.GetCTF("COT24C", ""))
                                    crFormulaField.Text = CDbl(lTaxBase1)


                                    '-------------------------For GL Report
                                Case Else
                                    ' Remaining fields whose names start with "Co" are passed to
                                    ' SendValues with mode 3. All other names are left untouched.
                                    If Left(sSearchVal, 2) = "Co" Then
                                        modSFunctions.SendValues(crFormulaField, 3)
                                    End If
                            End Select
                    End Select
                Next

            Catch Ex As Exception
                MsgBox(Ex.Message, MsgBoxStyle.Information, globalvars.APP_NET_TITLE)
                ' A bPreview of 0 matches none of the output branches below, but the Finally block
                ' still runs.
                bPreview = 0
            End Try

            Try

                tempDataTable = New DataTable

                ' "MLB001 ---- Company information"
                sQuery = "Select * From MLB001 where Cpynum = " & globalvars.g_lCompanyNr & ""
                tempDataTable = BLLDF.ExecuteDataTable(BLLDF.DF_dataBase.DatabaseParty, sQuery)
                ' The table name must equal the GLXSD table name. Merge with
                ' MissingSchemaAction.Ignore drops tables and columns that are not in the typed
                ' schema.
                tempDataTable.TableName = "MLB001"
                ' If the query or merge fails, the empty Catch leaves the MLB001 table empty and
                ' the report still runs.
                repDataSet.Merge(tempDataTable, True, MissingSchemaAction.Ignore)

            Catch Ex As Exception

            Finally
                tempDataTable = Nothing
            End Try

            Try
                tempDataTable = New DataTable

                ' "MLGATCe"
                sQuery = "Select * From MLGATCe"
                ' All MLGATCe rows are read from the books database with no filter and merged the
                ' same way as the company row.
                tempDataTable = BLLDF.ExecuteDataTable(BLLDF.DF_dataBase.DatabaseBooks, sQuery)
                tempDataTable.TableName = "MLGATCe"
                repDataSet.Merge(tempDataTable, True, MissingSchemaAction.Ignore)

            Catch Ex As Exception

            Finally
                tempDataTable = Nothing
            End Try

            Try
                repDoc.SetDataSource(repDataSet)
                ' The PartII subreport is bound to the same dataset. If that name is not in the
                ' report, the exception is swallowed and the subreport keeps no new data source.
                repDoc.Subreports("PartII").SetDataSource(repDataSet)

            Catch Ex As Exception

            End Try


            Try
                ''Close this Report
                If bPreview = 1 Then
                    ' Mode 1 shows the report in a modal preview. The preview form is disposed
                    ' after its dialog closes.
                    frmPreview.crview.ReportSource = repDoc
                    frmPreview.ShowDialog()

                    frmPreview.Dispose()
                ElseIf bPreview = 2 Then
                    ' Mode 2 prints one uncollated copy to the report's default printer. Page
                    ' arguments of 0 and 0 request all pages.
                    repDoc.PrintToPrinter(1, False, 0, 0)
                ElseIf bPreview = 3 Then
                    ' nExport picks both the file extension and the Crystal format. Values 4 and 5
                    ' both write an .html file, but as HTML 3.2 and HTML 4.0.
                    Select Case nExport
                        Case 0 : sExportFl = sExFile & ".pdf" : crExportType = ExportFormatType.PortableDocFormat
                        Case 1 : sExportFl = sExFile & ".xls" : crExportType = ExportFormatType.Excel
                        Case 2 : sExportFl = sExFile & ".doc" : crExportType = ExportFormatType.WordForWindows
                        Case 3 : sExportFl = sExFile & ".rtf" : crExportType = ExportFormatType.RichText
                        Case 4 : sExportFl = sExFile & ".html" : crExportType = ExportFormatType.HTML32
                        Case 5 : sExportFl = sExFile & ".html" : crExportType = ExportFormatType.HTML40
                    End Select
                    repDoc.ExportToDisk(crExportType, sExportFl)
                    ' After export, the file is opened with whatever program the shell associates
                    ' with its extension.
                    System.Diagnostics.Process.Start(sExportFl)
                ElseIf bPreview = 4 Then
                    Dim PDi As New PrintDialog
                    PDi.Document = New Drawing.Printing.PrintDocument

                    ' Mode 4 prints only when the dialog returns OK, using the chosen printer,
                    ' copy count, collation and page range.
                    If PDi.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        repDoc.PrintOptions.PrinterName = PDi.PrinterSettings.PrinterName
                        repDoc.PrintToPrinter(PDi.PrinterSettings.Copies, PDi.PrinterSettings.Collate, PDi.PrinterSettings.FromPage, PDi.PrinterSettings.ToPage)
                    End If
                    PDi.Dispose()
                End If

            Catch ex As Exception
                ' Any failure while showing, printing or exporting ends in the same message,
                ' number 339.
                MsgBox(g_Messages.ShowMessage(339), MsgBoxStyle.Information, globalvars.APP_NET_TITLE)

            Finally
                ' The temporary-table key is the company number followed by "7", so company 12
                ' gives "127". This runs even after an error.
                g_DataFunctionsDB.DeleteTempTables(globalvars.g_lCompanyNr.ToString & "7")
                repDoc.Close()
                ' The report is closed and disposed here in every outcome, so repDoc cannot be
                ' used after this block.
                repDoc.Dispose()

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Returns the sum of BkgamountDebit in MLG005T for entries dated from dtStart to dtEnd, over
    ''' each account in the semicolon-separated sAccountNum.
    ''' </summary>
    Private Function AmountCompensation(ByVal dtStart As DateTime, ByVal dtEnd As DateTime, ByVal sAccountNum As String) As Double
        Dim dvGLI As New DataView
        Dim sQuery As String = String.Empty
        Dim nMax As Short = 0
        Dim ctr As Short = 0
        Dim sAccts() As String = Nothing
        Dim sStartDate As String = String.Empty
        Dim sEndDate As String = String.Empty
        ' Nothing assigned to a Double is 0, so the running sum starts at zero.
        Dim result As Double = Nothing
        Dim oRow As DataRowView
        Try
            If g_nDatabaseType = 1 Then
                ' The escaped slashes force a literal "/" instead of the culture's date separator,
                ' so day 5 of month 3 always formats as 03/05 followed by the four-digit year.
                sStartDate = Format$(dtStart, "MM\/dd\/yyyy")
                sEndDate = Format$(dtEnd, "MM\/dd\/yyyy")
            Else
                ' For other database types the dates are wrapped in # signs, which is the form the
                ' type-0 query below embeds directly.
                sStartDate = "#" & Format$(dtStart, "MM\/dd\/yyyy") & "#"
                sEndDate = "#" & Format$(dtEnd, "MM\/dd\/yyyy") & "#"

            End If

            ' A list such as "A;B" splits into two accounts, and one query runs for each. A value
            ' with no semicolon gives one account and one query.
            sAccts = sAccountNum.Split(";"c)
            nMax = sAccts.Length

            If nMax > 0 Then
                For ctr = 0 To (nMax - 1)
                    sQuery = "Select Sum(BkgamountDebit) AS AOCAmount from MLG005T "

                    If g_nDatabaseType = 0 Then
                        sQuery &= "WHERE ((MLG005T.Bkgentrydate Between " & sStartDate & " And " & sEndDate & ")) "
                    Else
                        ' Style 101 in CONVERT reads mm/dd/yyyy, which matches the format built
                        ' above for database type 1.
                        sQuery &= "WHERE ((Bkgentrydate Between CONVERT(DATETIME,'" & sStartDate & "',101) And CONVERT(DATETIME,'" & sEndDate & "',101))) "
                    End If

                    ' Apostrophes in the account number are doubled, so the value stays inside the
                    ' SQL string literal.
                    sQuery = sQuery & "AND MLG005T.Bkgacctnum = '" & Replace(sAccts(ctr), "'", "''") & "'"
                    dvGLI = BLLDF.ExecuteDataTable(BLLDF.DF_dataBase.DatabaseBooks, sQuery).DefaultView
                    ' The Sum query returns one row even when no entries match, and the Count
                    ' check guards the row access.
                    If dvGLI.Count <> 0 Then
                        oRow = dvGLI.Item(0)
                        ' Each account's total is added to the running result, so accounts listed
                        ' twice are counted twice.
                        result += g_DataFunctions.GetValue(oRow("AOCAmount").ToString, False)
                        oRow = Nothing
                    End If

                Next ctr
            Else
                result = 0.0
            End If

            ' The result is assigned only here, so an exception in any query drops the partial sum
            ' and is passed on to the caller.
            AmountCompensation = result

        Catch ex As Exception
            ' Throw rethrows the original exception with its stack trace kept, so ShowMRR's loop
            ' handler shows its message.
            Throw
        End Try
    End Function

End Module
