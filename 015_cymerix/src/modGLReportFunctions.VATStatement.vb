' Builds a general-ledger VAT statement with Crystal Reports and sends it to preview, printer or
' an export file. ShowVATStatement reads the template path, date range and options from
' frmPrintBox3GL. It gets the VAT rows from an SQL string on database type 1, or from a temporary
' table on other types. It fills the formula fields of the main report and of its "PerAccount"
' subreport, then merges the VAT rows with MLG004 and MLG001 into a GLXSD dataset bound to both.
' Once the template check passes, every exit path after data loading calls DeleteTempTables with
' the company number followed by "7".
Imports System.Data.DataTable
Imports System.Data.DataRow
Imports System.Data.DataColumn
Imports System.Data.DataColumnCollection
Imports System.Data.DataSet
Imports System.Data.Sql
Imports System.Data.SqlClient

Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports CrystalDecisions.Windows
Imports System.Drawing.Printing
Imports System.Math

Imports fennoNex
Partial Module modGLReportFunctions

#Region "Show Report"

    ''' <summary>
    ''' bPreview selects the output: 1 opens frmPreview modally, 2 prints one copy to the report's
    ''' printer, 3 exports to sExFile plus an extension chosen by nExport and opens the file, 4
    ''' prints through a PrintDialog. Any other value produces no output, but the temp tables are
    ''' still deleted. nReportNr only matters for the two val_ flags, which can turn on only when it
    ''' is 5.
    ''' </summary>
    Public Sub ShowVATStatement(ByVal bPreview As Short, ByVal nReportNr As Short, Optional ByVal nExport As Short = 0, Optional ByVal sExFile As String = "")

        Dim crReportDocument As New CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim dtGLReport As System.Data.DataTable = New DataTable()
        Dim ds As DataSet = New DataSet("My Dataset")
        Dim dsGLReport As fennoNex.DbCompanyHelperDA
        Dim dsReport As GLXSD
        Dim datStart As Date
        Dim datEnd As Date
        Dim nIsInIsOut As Boolean
        Dim bSort As Boolean
        Dim bDefinedSQL As Boolean

        Dim s As String
        Dim s2 As String
        Dim s3 As String

        Dim pd As PrintDialog

        Dim bPrBox2 As Boolean
        Dim bCheck As Boolean
        Dim sString As String
        Dim sCrystalReportFile As String

        Dim sTempSQL As String = String.Empty

        Dim datFrom As String = String.Empty
        Dim datTo As String = String.Empty
        Dim datAccFrom As String = String.Empty
        Dim datAccTo As String = String.Empty

        dsGLReport = New fennoNex.DbCompanyHelperDA()

        Dim drFromTable As DataView = New DataView()
        Dim rs2 As DataView = New DataView()

        Dim nLevel1 As Short = 0
        Dim nLevel2 As Short = 0
        Dim nLevel3 As Short = 0

        Dim sInIsOutSQL As String = String.Empty
        Dim pTempVAT As String = String.Empty
        Dim sFilename As String = String.Empty
        Dim sReportSelection As String = String.Empty

        dsReport = New GLXSD()

        ' The template label text is used as the report file path; an empty label skips all the
        ' work and shows message 389 instead.
        Dim sVar1 As String = Format(frmPrintBox3GL.lblTemplate.Text, "{0}")

        If sVar1 <> "" Then

            ' The masked texts are converted to Date implicitly; text that is not a valid date
            ' raises here, outside any Try, so the exception reaches the caller before any temp
            ' table is created.
            datEnd = frmPrintBox3GL.msk1.Text
            datStart = frmPrintBox3GL.msk0.Text

            ' chk0 and chk1 are passed unchanged to whichever SQL builder runs below.
            nIsInIsOut = frmPrintBox3GL.chk0.Checked
            bSort = frmPrintBox3GL.chk1.Checked

            ' datFrom/datTo hold the fiscal calendar year (current or previous), while
            ' datAccFrom/datAccTo below hold the user-chosen range; the formula loop prints them
            ' under different labels.
            If globalVarsGL.g_nActYearCurrent Then
                datFrom = Format(globalVarsGL.g_dActCalStart, globalvars.g_sDateFormat)
                datTo = Format(globalVarsGL.g_dActCalEnd, globalvars.g_sDateFormat)
            Else
                datFrom = Format(globalVarsGL.g_dPrevCalStart, globalvars.g_sDateFormat)
                datTo = Format(globalVarsGL.g_dPrevCalEnd, globalvars.g_sDateFormat)
            End If

            datAccFrom = Format(datStart, globalvars.g_sDateFormat)
            datAccTo = Format(datEnd, globalvars.g_sDateFormat)

            bPrBox2 = SetBkgVATpUsed(datAccFrom, datAccTo)


            bCheck = CheckVATPaidDate()

            'Report Selection
            If g_nDatabaseType = 1 Then
                If frmPrintBox3GL.chk2.Checked = True Then
                    sReportSelection = frmPrintBox3GL.GetMWStSQL(nIsInIsOut, bSort)
                Else
                    sReportSelection = frmPrintBox3GL.GetMWStSQL(nIsInIsOut, bSort)
                End If
            Else
                ' On non-type-1 databases the rows are written into a temporary table; its
                ' returned name is queried again with Select * when the data is loaded.
                pTempVAT = CreateTemporaryTable("MLGTemp_tblVAT3", 7, "")
                bCheck = frmPrintBox3GL.CreateMWStSQL(nIsInIsOut, bSort, pTempVAT)

            End If
            'pick the report depedening on the year

            If Year(datStart) <= 2000 Then
                ' For a start date in 2000 or earlier, report number 41 replaces the template if a
                ' filename comes back. For example, a start of 31.12.2000 uses report 41, while
                ' 01.01.2001 keeps the template.
                sCrystalReportFile = GetReportFilename(41, "GLR")
                If Len(sCrystalReportFile) > 0 Then
                    sVar1 = sCrystalReportFile
                End If
                bDefinedSQL = True
            Else
                bDefinedSQL = False
            End If

            ' Setting FileName loads the report, so the formula fields enumerated next come from
            ' this file.
            crReportDocument.FileName = sVar1

            Dim Fld As FormulaFieldDefinition

            Try
                LoadReportArrays1()

                ' The whole loop shares one Try with an empty Catch, so an exception on one field
                ' leaves the remaining fields unset without any message, and the report is still
                ' produced.
                For Each Fld In crReportDocument.DataDefinition.FormulaFields
                    s = Fld.Name

                    s2 = Mid(s, 3, Len(s) - 3)

                    s3 = Left(s, 14)

                    'Check for special formulas and label formulas
                    If Left(s, 3) = "Doc" Then
                        sString = String.Empty

                        ' Doc_Acc_* show the fiscal year, Doc_Start/End_Date the selected range,
                        ' and Doc_Label_Title comes from sReportVars(5, 2).
                        Select Case s
                            Case "Doc_Label_Title"
                                sString = sReportVars(5, 2)

                            Case "Doc_Acc_Start_Date"
                                sString = datFrom

                            Case "Doc_Acc_End_Date"
                                sString = datTo

                            Case "Doc_Date_Time"
                                ' Uses VB's named "Short Date" and "Long Time" formats, so the
                                ' stamp follows the current culture.
                                sString = Format(Now, "Short Date") & " / " & Format(Now, "Long Time")

                            Case "Doc_Start_Date"
                                sString = datAccFrom

                            Case "Doc_End_Date"
                                sString = datAccTo

                            Case Else
                                Try

                                    ' Any other Doc label comes from ShowReportLabels; Nothing or
                                    ' an exception becomes an empty string.
                                    sString = ShowReportLabels(s, 1, 3)
                                    If sString Is Nothing Then
                                        sString = String.Empty
                                    End If
                                Catch ex As Exception
                                    sString = ""
                                End Try

                        End Select

                        ' Only non-empty values overwrite the formula, so an empty label keeps the
                        ' text designed in the report. The value is passed through CheckForQuote
                        ' and wrapped in single quotes as a Crystal string literal.
                        If sString.Length > 0 Then
                            Fld.Text = "'" & F.CheckForQuote(sString) & "'"
                        End If

                        'Company Info
                    Else
                        Select Case s

                            Case "C_Add_Title"
                                sString = frmPrintBox3GL.txt1.Text
                                ' Unlike the Doc labels, the title is written even when the
                                ' textbox is empty, giving ''.
                                Fld.Text = "'" & F.CheckForQuote(sString) & "'"

                            Case "val_Show_Details"

                                ' -1 and 0 are VB's True and False. The flag is -1 only when
                                ' nReportNr is 5 and both chk3 and opt0 are checked; report 4, for
                                ' example, always gets 0.
                                If nReportNr = 5 Then
                                    If frmPrintBox3GL.chk3.Checked And frmPrintBox3GL.opt0.Checked Then
                                        sString = "-1"
                                    Else
                                        sString = "0"
                                    End If
                                Else
                                    sString = "0"
                                End If

                                Fld.Text = sString

                            Case "val_Show_PerAccount"
                                If nReportNr = 5 Then
                                    ' Same rule as val_Show_Details, with chk4 in place of chk3.
                                    If frmPrintBox3GL.chk4.Checked And frmPrintBox3GL.opt0.Checked Then
                                        sString = "-1"
                                    Else
                                        sString = "0"
                                    End If
                                Else
                                    sString = "0"
                                End If

                                Fld.Text = sString

                            Case Else
                                ' Other names beginning "Co" are filled by SendValues; names
                                ' matching no case keep their designed text.
                                If Left(s, 2) = "Co" Then
                                    SendValues(Fld, 3)
                                End If
                        End Select



                    End If

                Next Fld
            Catch ex As Exception

            End Try

            Try
                ' Subreport Doc fields all go through ShowReportLabels, with none of the special
                ' date or title cases. Each field has its own Try, so one failing field does not
                ' stop the rest; the outer Try covers a report without a "PerAccount" subreport.
                For Each Fld In crReportDocument.Subreports("PerAccount").DataDefinition.FormulaFields
                    s = Fld.Name

                    Try
                        If Left(s, 3) = "Doc" Then
                            sString = ShowReportLabels(s, 1, 3)
                            If sString Is Nothing Then
                                sString = String.Empty
                            End If

                            If sString.Length > 0 Then
                                Fld.Text = "'" & F.CheckForQuote(sString) & "'"
                            End If
                        End If

                    Catch ex As Exception
                    End Try
                Next Fld
            Catch ex As Exception
            End Try

            If g_nDatabaseType = 1 Then
                Try
                    ' The table is renamed Temp_tblVAT3 so Merge maps it onto the GLXSD table of
                    ' that name; MissingSchemaAction.Ignore drops any columns or tables the schema
                    ' lacks.
                    dtGLReport = BLLDF.ExecuteDataTable(1, sReportSelection)
                    dtGLReport.TableName = "Temp_tblVAT3"
                    dsReport.Merge(dtGLReport, True, MissingSchemaAction.Ignore)
                Catch ex As Exception
                    ' A failed VAT query stops the report entirely: message, temp-table cleanup,
                    ' dispose, return.
                    MsgBox(ex.Message, MsgBoxStyle.Critical, globalvars.APP_NET_TITLE)
                    g_DataFunctionsDB.DeleteTempTables(globalvars.g_lCompanyNr & "7")
                    crReportDocument.Dispose()
                    Exit Sub
                Finally
                    dtGLReport = Nothing
                End Try

            Else
                Try
                    ' The name is bracketed because it comes from CreateTemporaryTable rather than
                    ' a fixed identifier.
                    sTempSQL = "Select * from [" & pTempVAT & "]"
                    dtGLReport = BLLDF.ExecuteDataTable(1, sTempSQL)
                    dtGLReport.TableName = "Temp_tblVAT3"

                    dsReport.Merge(dtGLReport, True, MissingSchemaAction.Ignore)
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical, globalvars.APP_NET_TITLE)
                    g_DataFunctionsDB.DeleteTempTables(globalvars.g_lCompanyNr & "7")
                    crReportDocument.Dispose()
                    Exit Sub
                Finally
                    dtGLReport = Nothing
                End Try
            End If

            Try
                dtGLReport = New DataTable
                ' MLG004 and MLG001 are loaded by name; a failure is ignored, and the report then
                ' runs without those rows.
                sTempSQL = "Select * From MLG004"
                dtGLReport = BLLDF.ExecuteDataTable(1, sTempSQL)
                dtGLReport.TableName = "MLG004"

                dsReport.Merge(dtGLReport, True, MissingSchemaAction.Ignore)
            Catch ex As Exception

            Finally
                dtGLReport = Nothing
            End Try


            Try
                dtGLReport = New DataTable
                sTempSQL = "Select * From MLG001"
                dtGLReport = BLLDF.ExecuteDataTable(1, sTempSQL)
                dtGLReport.TableName = "MLG001"

                dsReport.Merge(dtGLReport, True, MissingSchemaAction.Ignore)
            Catch ex As Exception

            Finally
                dtGLReport = Nothing
            End Try


            Try
                ' Main report and subreport are bound to the same dataset; binding errors are
                ' swallowed, so output still proceeds.
                crReportDocument.SetDataSource(dsReport)
                crReportDocument.Subreports("PerAccount").SetDataSource(dsReport)
            Catch ex As Exception

            End Try
            Try
                If bPreview = 1 Then
                    frmPreview.crview.ReportSource = crReportDocument
                    frmPreview.ShowDialog()
                    frmPreview.Dispose()
                ElseIf bPreview = 2 Then
                    crReportDocument.PrintToPrinter(1, False, 0, 0)
                ElseIf bPreview = 3 Then
                    Dim myExportFormatType As ExportFormatType


                    ' HTML32 and HTML40 both write a .html file; only the export format differs.
                    Select Case nExport

                        Case 0
                            myExportFormatType = ExportFormatType.PortableDocFormat
                            sFilename = sExFile & ".pdf"
                        Case 1
                            myExportFormatType = ExportFormatType.Excel
                            sFilename = sExFile & ".xls"
                        Case 2
                            myExportFormatType = ExportFormatType.WordForWindows
                            sFilename = sExFile & ".doc"
                        Case 3
                            myExportFormatType = ExportFormatType.RichText
                            sFilename = sExFile & ".rtf"
                        Case 4
                            myExportFormatType = ExportFormatType.HTML32
                            sFilename = sExFile & ".html"
                        Case 5

                            myExportFormatType = ExportFormatType.HTML40
                            sFilename = sExFile & ".html"
                    End Select
                    crReportDocument.ExportToDisk(myExportFormatType, sFilename)
                    ' Opens the exported file with the application associated with its extension.
                    System.Diagnostics.Process.Start(sFilename)
                ElseIf bPreview = 4 Then
                    pd = New PrintDialog()

                    pd.Document = New PrintDocument
                    ' Printing happens only on OK, using the chosen printer name, copies,
                    ' collation and page range.
                    If pd.ShowDialog() = DialogResult.OK Then
                        crReportDocument.PrintOptions.PrinterName = pd.PrinterSettings.PrinterName
                        crReportDocument.PrintToPrinter(pd.PrinterSettings.Copies, pd.PrinterSettings.Collate, pd.PrinterSettings.FromPage, pd.PrinterSettings.ToPage)
                    End If
                    pd.Dispose()
                End If

            Catch ex As Exception
                ' Any output failure shows message 339; the Finally block still runs before Exit
                ' Sub takes effect.
                MsgBox(g_Messages.ShowMessage(339), MsgBoxStyle.Information, globalvars.APP_NET_TITLE)
                Exit Sub
            Finally
                ' Runs on every outcome of the output step, so the temp tables are removed and the
                ' report is closed even after preview or export errors.
                g_DataFunctionsDB.DeleteTempTables(globalvars.g_lCompanyNr & "7")
                crReportDocument.Close()
                crReportDocument.Dispose()

            End Try


            crReportDocument = Nothing
        Else
            ' Shown when no template is set; the form caption is used as the message title.
            MsgBox(g_Messages.ShowMessage(389), MsgBoxStyle.Information, frmPrintBox3GL.Text)
            g_DataFunctionsDB.DeleteTempTables(globalvars.g_lCompanyNr & "7")
            crReportDocument.Dispose()

        End If


    End Sub
#End Region

#Region "Loop To Know Voucher Type"
    Private Sub LoopToKnowVoucher(ByVal sTempName As String)
        Try


        Catch ex As Exception
        End Try
    End Sub
#End Region

End Module
