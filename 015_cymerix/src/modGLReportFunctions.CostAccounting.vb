' Builds and outputs the general-ledger cost accounting report. ShowCostAccounting creates a
' temporary table for the run and sums bookings per Kind 4 account within the dates entered on
' frmPrintBox10GL. For each account that the form's AccountFound accepts, it writes one row of
' cost-centre, shared, direct, report and result figures, each taken from the form's
' CostAccounting method. It then fills the report's "Doc" and "Co" formula fields, reads the table
' back into a DataSet as the report source, and previews, prints or exports the report depending
' on bPreview. Build failures set a single flag that is checked before any output, and the Finally
' block drops the temporary tables.
Option Strict Off
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Partial Module modGLReportFunctions

    ''' <summary>
    ''' bPreview selects the output: 1 shows the preview dialog, 2 prints to the default printer, 3
    ''' exports, and 4 prints through a print dialog. Any other value builds the report and then
    ''' only cleans up. nExport and sExFile are read only in mode 3, and sExFile is the target path
    ''' without its extension.
    ''' </summary>
    Public Sub ShowCostAccounting(ByVal bPreview As Short, Optional ByVal nExport As Short = 0, Optional ByVal sExFile As String = "")
        Dim rptDoc As New CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim ExpType As CrystalDecisions.Shared.ExportFormatType
        Dim nPtr, nPtrs As Integer
        Dim sObjName As String
        Dim oDataSet As New DataSet("My Dataset")
        Dim oTable_Header As New DataTable 'table for the rpt Header Info
        Dim bNoRecord As Boolean = False
        Dim bBuildFailed As Boolean = False
        Dim oParamValues As ParameterValues
        Dim sExportPath As String = String.Empty
        Dim nCompanyTyp As Double
        Dim nErfolgMitKstSumme As Double
        Dim nErfolgMitKtSumme As Double
        Dim nErfolgOhneSumme As Double
        Dim nKmKstSumme As Double
        Dim nKmKtDirektSumme As Double
        Dim nKmKtUmlageSumme As Double
        Dim nKmUnternehmnSumme As Double
        Dim nKmKostenSumme As Double
        Dim nKmKtSumme As Double
        Dim datTmpFromDate As Date
        Dim datTmpToDate As Date
        Dim sActFromDate As String
        Dim sActToDate As String
        Dim oDS As New DataSet
        Dim oDV As New DataView
        Dim sAccount, sAccount1, sSearchText As String
        Dim nMaxDSLen As Integer
        Dim sCostAccountingTableName As String = String.Empty
        Dim sCompanyView As String = String.Empty
        Dim sSql As String = String.Empty
        Dim sReportFilename As String
        Dim sReturnString As String

        ' The report file is assigned before the first Try block, so a failure while loading it is
        ' not handled inside this method.
        sReportFilename = GetReportFilename(72, "GLR")
        rptDoc.FileName = sReportFilename

        Try
            If Not globalVarsGL.g_nActYearCurrent Then
                sActFromDate = Format(globalVarsGL.g_dPrevCalStart, globalvars.g_sDateFormat)
                sActToDate = Format(globalVarsGL.g_dPrevCalEnd, globalvars.g_sDateFormat)
            Else
                sActFromDate = Format(globalVarsGL.g_dActCalStart, globalvars.g_sDateFormat)
                sActToDate = Format(globalVarsGL.g_dActCalEnd, globalvars.g_sDateFormat)
            End If
            ' The date range printed on the report and used in the queries comes from the two
            ' masked fields. A value that CDate cannot convert throws into the outer Catch, which
            ' skips the table build and the formula setup.
            datTmpFromDate = CDate(frmPrintBox10GL.msk0.Text)
            datTmpToDate = CDate(frmPrintBox10GL.msk1.Text)
            sActFromDate = Format(datTmpFromDate, globalvars.g_sDateFormat)
            sActToDate = Format(datTmpToDate, globalvars.g_sDateFormat)

            Try
                ' Database type 1 uses a SQL Server "##" global temporary table, which other
                ' connections can see. The other database types get their table from
                ' CreateTemporaryTable.
                If g_nDatabaseType = 1 Then
                    sCostAccountingTableName = "##MLGCostAcct"
                    ' The loop appends "A" until no table of that name exists. A second run that
                    ' is still active therefore makes this one use "##MLGCostAccta"-style suffixed
                    ' names rather than sharing rows.
                    Do Until Not BLLDF.TableExists(1, sCostAccountingTableName)
                        sCostAccountingTableName &= "A"
                    Loop
                    sSql = "DROP TABLE dbo.[" & sCostAccountingTableName & "]"
                    BLLDF.ExecuteSQL(1, sSql)
                    ' These columns match the fields set for each account further down: Code and
                    ' Description as text, and the ten figures as FLOAT.
                    sSql = "CREATE TABLE dbo.[" & sCostAccountingTableName & "] " &
                            "(Code nvarchar(10), Description nvarchar(70), KM_kst FLOAT, " &
                            "KM_kstUmlage FLOAT, KM_kstDirekt FLOAT, KM_ktSum FLOAT, " &
                            "KM_ktReport FLOAT, KM_ktDifferenz FLOAT, " &
                            "ERF_Total FLOAT, ERF_mitKST FLOAT, ERF_mitKT FLOAT, ERF_OHNE FLOAT);"
                    BLLDF.ExecuteSQL(1, sSql)
                Else
                    ' The 7 passed here is the same suffix that DeleteTempTables receives,
                    ' together with the company number, in the Finally block.
                    sCostAccountingTableName = CreateTemporaryTable("MLGCostAcct", 7, "")
                End If
            Catch ex As Exception
                ' A failure only sets the flag, and the method carries on. The check before output
                ' turns the flag into the error message.
                bBuildFailed = True
            End Try


            Try 'PrepFillTmpTable; SetTable EURO
                Dim sCompanyEuroID As String = String.Empty
                Dim sForeignCurrencyID As String = frmPrintBox10GL.GetIN_LinkAccounts()

                If g_nDatabaseType = 1 Then
                    ' chk0 chooses the source of bookings: a view when it is checked, otherwise
                    ' the MLG005 table directly.
                    If frmPrintBox10GL.chk0.Checked Then
                        sCompanyView = "dbo.vw_GL_MLG005wT"
                    Else
                        sCompanyView = "dbo.MLG005"
                    End If

                    ' Groups bookings by account and keeps only chart-of-accounts Kind 4 accounts
                    ' inside the date range. The dates are written as MM/dd/yyyy for CONVERT style
                    ' 101, and the escaped slashes stay literal "/" under any culture.
                    sSql = "SELECT DISTINCT Bkgacctnum, Sum(BkgamountDebit)AS SumOfSumOfBkgamountDebit, "
                    sSql &= "Sum(BkgamountCredit) AS SumOfSumOfBkgamountCredit,Sum(BkgFCAmount) AS SumOfSumOfBkgFCAmount "
                    sSql &= "FROM " & sCompanyView & " INNER JOIN [Chart of Accounts] ON Bkgacctnum = [Chart of Accounts].Code "
                    sSql &= "WHERE ((BkgCC <>'" & sCompanyEuroID & "' Or BkgCO <>'" & sCompanyEuroID & "') And "
                    sSql &= "([Chart of Accounts].Kind = 4)  And "
                    sSql &= "Bkgentrydate >=CONVERT(DATETIME,'" & Format(DateTime.Parse(sActFromDate), "MM\/dd\/yyyy") & "',101) AND " _
                             & "Bkgentrydate <=CONVERT(DATETIME,'" & Format(DateTime.Parse(sActToDate), "MM\/dd\/yyyy") & "',101)) "
                    sSql &= "GROUP BY Bkgacctnum ORDER BY Bkgacctnum;"

                Else
                    If frmPrintBox10GL.chk0.Checked Then
                        sCompanyView = "QMLG005wT"
                    Else
                        sCompanyView = "MLG005"
                    End If
                    ' Same query in Jet/Access syntax, with DISTINCTROW and #-delimited date
                    ' literals, qualified by the chosen table or view name.
                    sSql = "SELECT DISTINCTROW " & sCompanyView & ".Bkgacctnum, " _
                           & "Sum(" & sCompanyView & ".BkgamountDebit)AS SumOfBkgamountDebit, " _
                           & "Sum(" & sCompanyView & ".BkgamountCredit) AS SumOfBkgamountCredit," _
                           & "Sum(" & sCompanyView & ".BkgFCAmount) AS SumOfBkgFCAmount " _
                           & "FROM " & sCompanyView _
                           & " INNER JOIN [Chart of Accounts] " _
                           & "ON " & sCompanyView & ".Bkgacctnum = [Chart of Accounts].Code " _
                           & "WHERE ((BkgCC <>'" & sCompanyEuroID & "' Or BkgCO <>'" & sCompanyEuroID & "') " _
                           & "And ([Chart of Accounts].Kind = 4)  And (" & sCompanyView & ".Bkgentrydate >=#" & Format(DateTime.Parse(sActFromDate), "MM\/dd\/yyyy") _
                           & "#) And (" & sCompanyView & ".Bkgentrydate <=#" & Format(DateTime.Parse(sActToDate), "MM\/dd\/yyyy") & "#)) " _
                           & "GROUP BY " & sCompanyView & ".Bkgacctnum " _
                           & "ORDER BY Bkgacctnum;"
                End If


                oDV = BLLDF.ExecuteDataTable(1, sSql).DefaultView

                If oDV.Count > 0 Then
                    ' Only the account number of each grouped row is read here. All figures
                    ' written to the table come from the form's CostAccounting calls for that
                    ' account.
                    For i As Integer = 0 To oDV.Count - 1
                        ' A new field builder for each account keeps values from the previous row
                        ' from carrying into this insert.
                        Dim objFillutField As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                        sAccount = Trim(oDV(i)("Bkgacctnum").ToString)
                        If frmPrintBox10GL.AccountFound(sAccount) Then
                            ' The last argument is 1 for the two text columns and 0 for every
                            ' numeric column.
                            objFillutField.SetSQLFields("Code", sAccount, 1)
                            objFillutField.SetSQLFields("Description", sAccount & " - " & ReturnNr_ChartOfAccounts(sAccount, 1), 1)
                            ''Costcenter
                            nKmKstSumme = frmPrintBox10GL.CostAccounting(sAccount, True, 0)
                            objFillutField.SetSQLFields("KM_kst", CStr(nKmKstSumme), 0)

                            'Shared
                            If sAccount = "4010" Then
                                sAccount = "4010"
                            End If
                            ' Shared and report amounts are computed only for accounts that
                            ' CostSharingFound accepts. Any other account gets 0 for both.
                            If frmPrintBox10GL.CostSharingFound(sAccount) Then
                                nKmKstSumme = frmPrintBox10GL.CostAccounting(sAccount, True, 1)
                            Else
                                nKmKstSumme = 0
                            End If
                            objFillutField.SetSQLFields("KM_kstUmlage", CStr(nKmKstSumme), 0)

                            ''Direct Cost
                            nKmKtDirektSumme = frmPrintBox10GL.CostAccounting(sAccount, False, 0)
                            objFillutField.SetSQLFields("KM_kstDirekt", CStr(nKmKtDirektSumme), 0)
                            ' At this point nKmKstSumme holds the shared amount set just above, so
                            ' KM_ktSum is shared plus direct. For example, shared 300 and direct
                            ' 200 give 500.
                            nKmUnternehmnSumme = nKmKstSumme + nKmKtDirektSumme
                            objFillutField.SetSQLFields("KM_ktSum", CStr(nKmUnternehmnSumme), 0)

                            If frmPrintBox10GL.CostSharingFound(sAccount) Then
                                nKmKostenSumme = frmPrintBox10GL.CostAccounting(sAccount, True, 4)
                            Else
                                nKmKostenSumme = 0
                            End If
                            objFillutField.SetSQLFields("KM_ktReport", CStr(nKmKostenSumme), 0)
                            ' The difference is the report amount minus that sum. With a report
                            ' amount of 650 and a sum of 500, KM_ktDifferenz is 150. Without cost
                            ' sharing it becomes 0 minus the direct amount.
                            nKmKtSumme = nKmKostenSumme - nKmUnternehmnSumme
                            objFillutField.SetSQLFields("KM_ktDifferenz", CStr(nKmKtSumme), 0)


                            nErfolgMitKstSumme = frmPrintBox10GL.CostAccounting(sAccount, True, 2)
                            nErfolgMitKtSumme = frmPrintBox10GL.CostAccounting(sAccount, False, 2)
                            nErfolgOhneSumme = frmPrintBox10GL.CostAccounting(sAccount, False, 3)
                            objFillutField.SetSQLFields("ERF_mitKST", CStr(nErfolgMitKstSumme), 0)
                            objFillutField.SetSQLFields("ERF_mitKT", CStr(nErfolgMitKtSumme), 0)
                            objFillutField.SetSQLFields("ERF_OHNE", CStr(nErfolgOhneSumme), 0)
                            ' ERF_Total adds the three result figures. For example, 100 + 50 +
                            ' (-20) stores 130.
                            nCompanyTyp = nErfolgMitKstSumme + nErfolgMitKtSumme + nErfolgOhneSumme
                            objFillutField.SetSQLFields("ERF_Total", CStr(nCompanyTyp), 0)

                            Dim objutField As melraNo.innGlobal.utField() = objFillutField.GetSQLFields
                            ' Inserts the account's row into the temporary table created above,
                            ' using its possibly suffixed name.
                            BLLDF.AddData(1, objutField, sCostAccountingTableName)

                        End If
                    Next
                End If
            Catch ex As Exception
                bBuildFailed = True
            End Try

            ' Label arrays are loaded only for language numbers 1 and 4. The other language
            ' numbers rely on whatever arrays are already loaded.
            Select Case globalvars.g_nLangNr
                Case 1
                    nMaxDSLen = LoadReportArraysD(10, 0)
                Case 2
                Case 3
                Case 4
                    Erase nReportPtrs
                    LoadReportArrays1()
                Case 5
                Case 6
            End Select

            For Each oFormula As CrystalDecisions.CrystalReports.Engine.FormulaFieldDefinition In rptDoc.DataDefinition.FormulaFields
                sObjName = oFormula.Name
                sSearchText = sObjName
                ' Formula names beginning with "Doc" receive text values. Names beginning with
                ' "Co" are passed to SendValues, and all other formulas keep their text from the
                ' report file.
                If Left(sObjName, 3) = "Doc" Then
                    Select Case sObjName
                        Case "Doc_Label_Title"
                            sReturnString = ShowReportLabels("Doc_Label_Title_ca", 1, 3)
                            Select Case globalvars.g_nLangNr
                                Case 1 'English
                                    ' For language 1 the title from ShowReportLabels is replaced
                                    ' by the entry that nReportPtrs(1) points to in sReportVars.
                                    sReturnString = sReportVars(nReportPtrs(1), 2)
                                Case 2 'German
                                Case 3 'Italy
                                Case 4
                                Case 5
                                Case 6
                            End Select
                        Case "Doc_Acc_Start_Date" : sReturnString = sActFromDate
                        Case "Doc_Acc_End_Date" : sReturnString = sActToDate
                        ' Print stamp in the form "short date / long time", taken from the current
                        ' clock when the formulas are filled.
                        Case "Doc_Date_Time" : sReturnString = Format(Now, "Short Date") & " / " & Format(Now, "Long Time")
                        Case Else
                            Try
                                ' Other "Doc" formulas look up a label under their own name. A
                                ' missing label or a lookup error gives an empty string, so the
                                ' formula keeps its design-time text.
                                sReturnString = ShowReportLabels(sObjName, 1, 3)
                                If sReturnString Is Nothing Then
                                    sReturnString = String.Empty
                                End If
                            Catch ex As Exception
                                sReturnString = ""
                            End Try
                    End Select
                    ' The value is wrapped in single quotes so Crystal reads it as a string
                    ' literal. CheckForQuote is applied to the text before it is wrapped.
                    If Len(sReturnString) > 0 Then oFormula.Text = "'" & F.CheckForQuote(sReturnString) & "'"
                ElseIf Left(sObjName, 2) = "Co" Then
                    Call SendValues(oFormula, 3)
                End If
            Next
        Catch ex As Exception
        End Try

        Try
            ' Reads back every row written above. If the table name was never set, the statement
            ' fails and the build flag is raised.
            sSql = "Select * from " + sCostAccountingTableName + " "
            oTable_Header = BLLDF.ExecuteDataTable(1, sSql)
            ' Renaming gives the merged table a fixed name, whatever the temporary table was
            ' actually called.
            oTable_Header.TableName = "MLGCostAcct"
            oDS.Merge(oTable_Header, True, MissingSchemaAction.AddWithKey)
        Catch ex As Exception
            bBuildFailed = True
        Finally
            oTable_Header = Nothing
        End Try


        Try
            rptDoc.SetDataSource(oDS)

        Catch ex As Exception
            bBuildFailed = True
        End Try

        Try
            ' Throwing here sends a build failure through the same message path as an output
            ' failure.
            If bBuildFailed Then Throw New InvalidOperationException("The report data could not be built.")
            If bPreview = 1 Then
                ' The preview form shows the report modally and is disposed once it closes.
                frmPreview.crview.ReportSource = rptDoc
                frmPreview.ShowDialog()
                frmPreview.Dispose()

            ElseIf bPreview = 2 Then
                ' Prints one uncollated copy, where start and end page 0 mean all pages, to the
                ' printer stored in the report.
                rptDoc.PrintToPrinter(1, False, 0, 0)

            ElseIf bPreview = 3 Then
                ' Each export format gets its matching extension. An nExport outside 0 to 5 leaves
                ' sExportPath empty for the export call.
                Select Case nExport
                    Case 0
                        ExpType = ExportFormatType.PortableDocFormat
                        sExportPath = sExFile & ".pdf"
                    Case 1
                        ExpType = ExportFormatType.Excel
                        sExportPath = sExFile & ".xls"
                    Case 2
                        ExpType = ExportFormatType.WordForWindows
                        sExportPath = sExFile & ".doc"
                    Case 3
                        ExpType = ExportFormatType.RichText
                        sExportPath = sExFile & ".rtf"
                    Case 4
                        ExpType = ExportFormatType.HTML32
                        sExportPath = sExFile & ".html"
                    Case 5
                        ExpType = ExportFormatType.HTML40
                        sExportPath = sExFile & ".html"
                End Select

                rptDoc.ExportToDisk(ExpType, sExportPath)
                ' Opens the exported file with the program associated with its extension.
                System.Diagnostics.Process.Start(sExportPath)


            ElseIf bPreview = 4 Then
                Dim printDialog1 As PrintDialog = New PrintDialog
                printDialog1.Document = New System.Drawing.Printing.PrintDocument

                ' The printer name and page options are taken from the dialog only when it is
                ' confirmed with OK. Cancel prints nothing.
                If printDialog1.ShowDialog() = DialogResult.OK Then
                    rptDoc.PrintOptions.PrinterName = printDialog1.PrinterSettings.PrinterName
                    rptDoc.PrintToPrinter(printDialog1.PrinterSettings.Copies, printDialog1.PrinterSettings.Collate, printDialog1.PrinterSettings.FromPage, printDialog1.PrinterSettings.ToPage)
                End If

                printDialog1.Dispose()

            End If

        Catch exp As Exception
            ' Any data build or output failure ends up here. Exit Sub still runs the Finally block, so the
            ' temporary tables are dropped on error too.
            MsgBox(g_Messages.ShowMessage(339), MsgBoxStyle.Information, DirectCast(globalvars, ixleNia.innConstants).APP_NET_TITLE)
            Exit Sub
        Finally
            ' Runs on every exit from the output block. It refreshes the viewer, releases the
            ' report document and clears the viewer's source so it no longer points at the
            ' disposed report.
            frmPreview.crview.Refresh()
            rptDoc.Close()
            rptDoc.Dispose()
            rptDoc = Nothing
            frmPreview.crview.ReportSource = rptDoc
            ' The "##" table of database type 1 is not listed for DeleteTempTables.
            If g_nDatabaseType = 1 Then BLLDF.ExecuteSQL(1, "DROP TABLE dbo.[" & sCostAccountingTableName & "]")
            ' The key is the company number followed by "7", matching the value passed to
            ' CreateTemporaryTable.
            g_DataFunctionsDB.DeleteTempTables(DirectCast(globalvars, ixleNia.innDatabase).g_lCompanyNr.ToString & "7")
        End Try
        rptDoc = Nothing
    End Sub
End Module
