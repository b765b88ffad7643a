' Builds and outputs two Crystal Reports general-ledger reports: a VAT report and a set of budget
' reports chosen by report number. Both resolve the report file with GetReportFilename and pick
' the accounting period from the global current-or-previous-year flag. They then fill the report's
' formula fields with labels, dates and titles, merge database tables into a new GLXSD dataset and
' bind it with SetDataSource before previewing, printing or exporting. The budget path also reads
' the year combo and title text box on frmPrintBox7GL, and for reports 32 and 33 on the non-type-1
' database it has that form build a temporary table first. Most steps sit in Try blocks that
' discard errors, so a failing step leaves that part of the report empty instead of stopping
' output, and the last Finally deletes temp tables and disposes the report.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Partial Module modGLReportFunctions


    ''' <summary>
    ''' Shows or prints the VAT report, which is always report file 23. bPreview True opens the
    ''' preview dialog and False sends one copy to the default printer.
    ''' </summary>
    Public Sub ShowVATReport(ByVal bPreview As Boolean)
        Dim m_nReportNr As Short
        Dim sReportname As String
        Dim reportobj As New CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim ds As New System.Data.DataSet("My Dataset")
        Dim dt As New DataTable
        Dim Top As Integer
        Dim theObject As CrystalDecisions.CrystalReports.Engine.FormulaFieldDefinition
        Dim Count As Short
        Dim sSql As String = String.Empty
        Dim tmpData As System.Data.DataView
        Dim tmpQuer As System.Data.DataView
        Dim sTitle As String
        Dim tbl As DataTable
        Dim sTextStr As String
        Dim dsTemp1 As DataSet
        Dim tblTemp1 As DataTable
        Dim rsTree As DataTable
        Dim sInclude As String
        Dim sFrom, sTo As String
        Dim ds_GL As GLXSD
        Dim tmpValue As String
        Dim whchChar As String
        Dim sQuerString As String
        Dim suffix As String
        Dim sSuffix1 As String
        Dim sSuffix2 As String
        Dim sYearSrc As String
        Dim nCounter As Short
        Dim GLY As String

        sFrom = String.Empty
        sTo = String.Empty
        tmpData = New DataView
        tmpQuer = New DataView
        ds_GL = New GLXSD 'This is Empty dataset
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        sReportname = GetReportFilename(23, "GLR")
        Err.Number = 0
        If Err.Number Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        ' The global flag selects the current or previous calendar period. Both bounds are
        ' formatted with the application date format and only appear as label text on this report.
        If globalVarsGL.g_nActYearCurrent = True Then
            sFrom = Format(globalVarsGL.g_dActCalStart, globalvars.g_sDateFormat)
            sTo = Format(globalVarsGL.g_dActCalEnd, globalvars.g_sDateFormat)
        Else
            sFrom = Format(globalVarsGL.g_dPrevCalStart, globalvars.g_sDateFormat)
            sTo = Format(globalVarsGL.g_dPrevCalEnd, globalvars.g_sDateFormat)
        End If

        ' The file name must be set before the loop below, because the formula field definitions
        ' are read from the loaded report file.
        reportobj.FileName = sReportname

        Try
            ' Fills sReportVars, which the title case reads at a fixed row.
            LoadReportArrays1() ' This function populates the different arrays with text
            ' Formula names are routed by prefix. Names starting with "Doc" get label, date or
            ' timestamp text, C_Add_Title takes the print box text, and other names starting with
            ' "Co" go to SendValues. The surrounding Try swallows any failure, so one bad field
            ' leaves it and every later field with its design-time text.
            For Each theObject In reportobj.DataDefinition.FormulaFields
                sYearSrc = theObject.Name
                whchChar = (Mid(sYearSrc, 3, Len(sYearSrc) - 3))
                GLY = Left(sYearSrc, 14)
                If Left(sYearSrc, 3) = "Doc" Then
                    tmpValue = String.Empty
                    Select Case sYearSrc
                        Case "Doc_Label_Title"
                            tmpValue = sReportVars(62, 2)
                        Case "Doc_Acc_Start_Date"
                            tmpValue = sFrom
                        Case "Doc_Acc_End_Date"
                            tmpValue = sTo
                        Case "Doc_Date_Time"
                            tmpValue = Format(Now, "Short Date") & " / " & Format(Now, "Long Time")
                        Case Else

                            Try
                                ' Any other Doc field is looked up with ShowReportLabels. Both a
                                ' Nothing result and an exception become an empty string, so the
                                ' Length check below never sees Nothing.
                                tmpValue = ShowReportLabels(sYearSrc, 1, 3)
                                If tmpValue Is Nothing Then tmpValue = String.Empty

                            Catch ex As Exception
                                tmpValue = ""
                            End Try

                    End Select
                    ' Only non-empty text replaces the formula, so an unresolved label keeps the
                    ' text stored in the report file. Wrapping the value in single quotes makes it
                    ' a Crystal string literal, and F.CheckForQuote processes the value first.
                    If tmpValue.Length > 0 Then theObject.Text = "'" & F.CheckForQuote(tmpValue) & "'"
                Else
                    If sYearSrc = "C_Add_Title" Then
                        tmpValue = frmPrintBox4GL.txt2.Text
                        ' This field is always overwritten, even when the text box is empty, which
                        ' gives an empty string literal.
                        theObject.Text = "'" & F.CheckForQuote(tmpValue) & "'"
                    ElseIf Left(sYearSrc, 2) = "Co" Then
                        SendValues(theObject, 3)
                    End If
                End If
            Next theObject
        Catch ex As Exception
        End Try

        Try

            ' The whole MLG004 table is merged into the typed dataset. MissingSchemaAction.Ignore
            ' drops columns that GLXSD does not define, and a failed query leaves the table empty
            ' while the report still renders.
            sSql = "Select * From MLG004"
            dt = BLLDF.ExecuteDataTable(1, sSql)
            dt.TableName = "MLG004"
            ds_GL.Merge(dt, True, MissingSchemaAction.Ignore)
        Catch Exep As Exception
        Finally
            dt = Nothing
        End Try

        Try
            ' Binding happens only after the merge, so the report receives the dataset with its
            ' rows filled.
            reportobj.SetDataSource(ds_GL)
        Catch Exep As Exception

        End Try

        Dim yr As Double
        Try
            If bPreview = True Then
                frmPreview.crview.ReportSource = reportobj
                frmPreview.ShowDialog()
                frmPreview.Dispose()
            Else
                reportobj.PrintToPrinter(1, False, 0, 0)
            End If
        Catch ex As Exception
            ' On a preview or print failure message 339 is shown. Exit Sub still runs the Finally
            ' block, so cleanup happens on both paths.
            MsgBox(g_Messages.ShowMessage(339), MsgBoxStyle.Information, globalvars.APP_NET_TITLE)
            Exit Sub
        Finally
            ' The temp-table key is the company number with the character 7 appended as text, so
            ' company 12 gives "127".
            g_DataFunctionsDB.DeleteTempTables(globalvars.g_lCompanyNr.ToString & "7")
            reportobj.Close()
            reportobj.Dispose()
        End Try
        reportobj = Nothing
    End Sub


    ''' <summary>
    ''' Outputs a budget report. bPreview 1 previews, 2 prints one copy to the default printer, 3
    ''' exports to sExFile with an extension chosen by nExport and opens the file, and 4 prints
    ''' through a printer dialog. m_nReportNr selects both the report file and the data query.
    ''' </summary>
    Public Sub ShowBudget(ByVal bPreview As Short, ByVal m_nReportNr As Short, Optional ByVal nExport As Short = 0, Optional ByVal sExFile As String = "")
        Dim sReportname As String
        Dim reportobj As New CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim ds As New System.Data.DataSet("My Dataset")
        Dim dt As DataTable
        Dim Top As Integer
        Dim theObject As CrystalDecisions.CrystalReports.Engine.FormulaFieldDefinition
        Dim Count As Short
        Dim sSQL As String = String.Empty
        Dim tmpData As System.Data.DataView
        Dim tmpQuer As System.Data.DataView
        Dim sTitle As String
        Dim tbl As New DataTable
        Dim sTextStr As String
        Dim dsTemp1 As DataSet
        Dim tblTemp1 As DataTable
        Dim rsTree As DataTable
        Dim sInclude As String
        Dim sFrom, sTo As String
        Dim dtFrom, dtTo As Date
        Dim ds_GL As GLXSD
        Dim tmpValue As String
        Dim whchChar As String
        Dim sQuerString As String
        Dim suffix As String
        Dim sSuffix1 As String
        Dim sYear As String
        Dim sPrevYear As String
        Dim sYearSrc As String
        Dim sPrevPrevYear As String
        Dim nCounter As Short
        Dim sWhere As String
        Dim GLY As String
        Dim sRepName As String
        Dim sFileName As String
        Dim blnFilter As Boolean
        Dim rptExport As CrystalDecisions.Shared.ExportFormatType


        sFrom = String.Empty
        sTo = String.Empty
        tmpData = New DataView
        tmpQuer = New DataView
        sQuerString = String.Empty
        sFileName = String.Empty
        blnFilter = False
        ds_GL = New GLXSD
        sTitle = String.Empty

        sReportname = GetReportFilename(m_nReportNr, "GLR")
        ' An empty report name skips everything, including the temp-table cleanup at the end.
        If Not sReportname = "" Then

            If globalVarsGL.g_nActYearCurrent = True Then
                sFrom = Format(globalVarsGL.g_dActCalStart, globalvars.g_sDateFormat)
                sTo = Format(globalVarsGL.g_dActCalEnd, globalvars.g_sDateFormat)
                sYear = globalVarsGL.g_sActYear
                sPrevYear = globalVarsGL.g_sPrevYear
            Else
                sFrom = Format(globalVarsGL.g_dPrevCalStart, globalvars.g_sDateFormat)
                sTo = Format(globalVarsGL.g_dPrevCalEnd, globalvars.g_sDateFormat)
                sYear = globalVarsGL.g_sPrevYear
                sPrevYear = globalVarsGL.g_sPrevPrevYear
            End If


            Try
                ' A combo year that differs from the period year replaces sYear, and sPrevYear
                ' becomes one less. If the fiscal year does not start in January, the range runs
                ' from the start month/day of the year before to the end month/day of the chosen
                ' year. For example, a start in month 4 with combo year Y gives a start in Y-1 and
                ' an end in Y. A January start keeps both ends in Y.
                If Not sYear = Trim(frmPrintBox7GL.cbo0.Text) Then
                    sYear = CStr(Val(frmPrintBox7GL.cbo0.Text))

                    sPrevYear = CStr(Val(frmPrintBox7GL.cbo0.Text) - 1)
                    dtFrom = Format(globalVarsGL.g_dActCalStart, globalvars.g_sDateFormat)
                    If Not dtFrom.Month = 1 Then
                        ' DateSerial returns a Date. With Option Strict Off, it is converted to
                        ' text in the current culture when stored in sFrom and sTo.
                        sFrom = DateSerial(CInt(Val(sPrevYear)), globalVarsGL.g_dActCalStart.Month, globalVarsGL.g_dActCalStart.Day)
                        sTo = DateSerial(CInt(Val(sYear)), globalVarsGL.g_dActCalEnd.Month, globalVarsGL.g_dActCalEnd.Day)
                    Else ' elses for budget combobox
                        sFrom = DateSerial(CInt(Val(sYear)), globalVarsGL.g_dActCalStart.Month, globalVarsGL.g_dActCalStart.Day)
                        sTo = DateSerial(CInt(Val(sYear)), globalVarsGL.g_dActCalEnd.Month, globalVarsGL.g_dActCalEnd.Day)
                    End If
                    ' blnFilter records that the combo year overrode the period. Later branches
                    ' use it to build the range from the chosen year.
                    blnFilter = True
                End If
            Catch ex As Exception
            End Try

            If g_nDatabaseType = 1 Then
            Else
                Select Case m_nReportNr
                    Case 32, 33
                        ' On the non-type-1 database, reports 32 and 33 have the print box build
                        ' the temporary table that is later read as TempBudget1. This must happen
                        ' before the data load below.
                        frmPrintBox7GL.CreatetblTemp(m_nReportNr)
                End Select
            End If
            reportobj.FileName = sReportname
            Try
                ' Only English and German load label arrays. English uses per-report pointers into
                ' sReportVars, while German clears nReportPtrs and loads the shared arrays. The
                ' other languages load nothing here.
                Select Case globalvars.g_nLangNr
                    Case 1 ' English
                        LoadReportArraysBud(m_nReportNr, 0)
                    Case 2 ' Danish
                    Case 3 ' Swedish
                    Case 4 ' German
                        nReportPtrs = Nothing
                        LoadReportArrays1()
                    Case 5 ' Finnish
                    Case 6 ' Norwegian
                End Select
                For Each theObject In reportobj.DataDefinition.FormulaFields
                    sYearSrc = theObject.Name
                    whchChar = (Mid(sYearSrc, 3, Len(sYearSrc) - 3))
                    GLY = Left(sYearSrc, 14)
                    If Left(sYearSrc, 3) = "Doc" Then
                        tmpValue = String.Empty
                        Select Case sYearSrc
                            Case "Doc_Label_Title"
                                ' English takes the title row from nReportPtrs(1). German uses
                                ' fixed rows for reports 32, 34 and 35 only, so any other report
                                ' or language leaves the title empty and keeps the report's own
                                ' title formula.
                                Select Case globalvars.g_nLangNr
                                    Case 1 ' English
                                        tmpValue = sReportVars(nReportPtrs(1), 2)
                                    Case 2 ' Danish
                                    Case 3 ' Swedish
                                    Case 4 ' German
                                        If m_nReportNr = 32 Then
                                            tmpValue = sReportVars(73, 2)
                                        ElseIf m_nReportNr = 34 Then
                                            tmpValue = sReportVars(74, 2)
                                        ElseIf m_nReportNr = 35 Then
                                            tmpValue = sReportVars(79, 2)
                                        End If
                                    Case 5 ' Finnish
                                    Case 6 ' Norwegian
                                End Select
                                sTitle = tmpValue
                            Case "Doc_Acc_Start_Date"
                                tmpValue = sFrom
                            Case "Doc_Acc_End_Date"
                                tmpValue = sTo
                            Case "Doc_Date_Time"
                                tmpValue = Format(Now, "Short Date") & " / " & Format(Now, "Long Time")
                            Case Else

                                Try
                                    tmpValue = ShowReportLabels(sYearSrc, 1, 3)
                                    If tmpValue Is Nothing Then tmpValue = String.Empty

                                Catch ex As Exception
                                    tmpValue = ""
                                End Try

                        End Select
                        If tmpValue.Length > 0 Then theObject.Text = "'" & F.CheckForQuote(tmpValue) & "'"
                    Else
                        ' val_Year is set without quotes, so the formula text is the bare year
                        ' value and not a string literal. A combo entry different from the period
                        ' year replaces it.
                        If sYearSrc = "val_Year" Then
                            If globalVarsGL.g_nActYearCurrent = True Then
                                tmpValue = globalVarsGL.g_sActYear
                            Else
                                tmpValue = globalVarsGL.g_sPrevYear
                            End If
                            Try
                                If Not tmpValue = Trim(frmPrintBox7GL.cbo0.Text) Then
                                    tmpValue = frmPrintBox7GL.cbo0.Text
                                End If
                            Catch ex As Exception
                            End Try
                            theObject.Text = tmpValue
                        ElseIf sYearSrc = "C_Add_Title" Then
                            tmpValue = frmPrintBox7GL.txt0.Text
                            theObject.Text = "'" & F.CheckForQuote(tmpValue) & "'"
                        ElseIf Left(sYearSrc, 2) = "Co" Then
                            SendValues(theObject, 3)
                        End If

                    End If
                Next theObject
            Catch ex As Exception
            End Try
            Try
                dtFrom = Format(globalVarsGL.g_dActCalStart, globalvars.g_sDateFormat)
                dtTo = Format(globalVarsGL.g_dActCalEnd, globalvars.g_sDateFormat)
            Catch ex As Exception
            End Try

            dtFrom = Format(globalVarsGL.g_dActCalStart, globalvars.g_sDateFormat)
            ' For a fiscal year not starting in January, the range becomes month-first text from
            ' the first of January to the first of December of the selected year. This text feeds
            ' the Budget query for reports 34 and 35.
            If Not dtFrom.Month = 1 Then
                Try
                    If Not sYear = Trim(frmPrintBox7GL.cbo0.Text) Then
                        sYear = CStr(Val(frmPrintBox7GL.cbo0.Text))
                        sPrevYear = CStr(Val(frmPrintBox7GL.cbo0.Text) - 1)
                    End If
                Catch ex As Exception
                End Try

                sFrom = "01/01/" & sYear
                sTo = "12/01/" & sYear

            Else
                ' SQL Server reads the range below with CONVERT style 101, so the January-start
                ' period is written month first from the underlying dates.
                If g_nDatabaseType = 1 Then
                    ' A combo override keeps the fiscal start and end month/day but moves them
                    ' into the chosen year. Otherwise the current or previous period dates are
                    ' used. The backslash-escaped slashes force literal "/" separators whatever
                    ' the culture's date separator.
                    If blnFilter = True Then
                        sFrom = Format(DateSerial(CInt(Val(sYear)), globalVarsGL.g_dActCalStart.Month, globalVarsGL.g_dActCalStart.Day), "MM\/dd\/yyyy")
                        sTo = Format(DateSerial(CInt(Val(sYear)), globalVarsGL.g_dActCalEnd.Month, globalVarsGL.g_dActCalEnd.Day), "MM\/dd\/yyyy")
                    ElseIf globalVarsGL.g_nActYearCurrent = True Then
                        sFrom = Format(globalVarsGL.g_dActCalStart, "MM\/dd\/yyyy")
                        sTo = Format(globalVarsGL.g_dActCalEnd, "MM\/dd\/yyyy")
                    Else
                        sFrom = Format(globalVarsGL.g_dPrevCalStart, "MM\/dd\/yyyy")
                        sTo = Format(globalVarsGL.g_dPrevCalEnd, "MM\/dd\/yyyy")
                    End If
                End If
            End If

            'load data
            Select Case m_nReportNr
                ' Reports 34 and 35 read raw Budget rows between sFrom and sTo, inclusive at both
                ' ends.
                Case 34, 35

                    Try
                        If g_nDatabaseType = 1 Then
                            sSQL = "Select * from Budget WHERE ((Budget.BudgetPeriod >=CONVERT(DATETIME,'" & sFrom & "',101)) and (Budget.BudgetPeriod <=CONVERT(DATETIME,'" & sTo & "',101))) "
                        Else
                            ' The other database type uses #-delimited date literals. Here sFrom
                            ' and sTo still hold culture-formatted text, so DateTime.Parse reads
                            ' them in the current culture and they are rewritten month first.
                            sSQL = "Select * from Budget where " & _
                                   "Budget.BudgetPeriod >= #" & Format(System.DateTime.Parse(sFrom), "MM\/dd\/yyyy") & _
                                   "# AND " & _
                                   "Budget.BudgetPeriod <= #" & Format(System.DateTime.Parse(sTo), "MM\/dd\/yyyy") & "#"
                        End If
                        tbl = BLLDF.ExecuteDataTable(1, sSQL)
                        tbl.TableName = "Budget"
                        ds_GL.Merge(tbl, True, MissingSchemaAction.Ignore)
                    Catch Exep As Exception
                    Finally
                        tbl = Nothing
                    End Try

                Case Else
                    Try
                        ' The whole MLGTree table is merged for every report except 34 and 35.
                        sSQL = "Select * from MLGTree"
                        tbl = BLLDF.ExecuteDataTable(1, sSQL)
                        tbl.TableName = "MLGTree"
                        ds_GL.Merge(tbl, True, MissingSchemaAction.Ignore)
                    Catch Exep As Exception
                    Finally
                        tbl = Nothing
                    End Try
                    Try
                        If g_nDatabaseType = 1 Then
                            Select Case m_nReportNr
                                Case 32 'budget
                                    ' Report 32 returns this year's budget amounts as Current with
                                    ' Previous fixed at 0. The column aliases match what is loaded
                                    ' into the TempBudget1 table. sYear is concatenated as an
                                    ' unquoted number.
                                    sSQL = "SELECT BudgetAcctNum AS Bkgacctnum, BudgetAmount AS [Current], 0 AS [Previous] FROM dbo.Budget WHERE YEAR(BudgetPeriod)=" & sYear
                                Case 33 'budget and prev
                                    ' Report 33 without a previous year falls back to the
                                    ' single-year query used by report 32.
                                    If Len(sPrevYear) = 0 Then
                                        sSQL = "SELECT BudgetAcctNum AS Bkgacctnum, BudgetAmount AS [Current], 0 AS [Previous] FROM dbo.Budget WHERE YEAR(BudgetPeriod)=" & sYear
                                    Else

                                        ' The year digits are spliced into the format string as
                                        ' literal text. Month and day come from the previous
                                        ' period dates, giving a range from that period's start in
                                        ' sPrevYear to its end in sYear.
                                        sFrom = Format(globalVarsGL.g_dPrevCalStart, "MM\/dd\/" & sPrevYear & "")
                                        sTo = Format(globalVarsGL.g_dPrevCalEnd, "MM\/dd\/" & sYear & "")

                                        Try
                                            If blnFilter = True Then
                                                sFrom = Format(globalVarsGL.g_dPrevCalStart, "MM\/dd\/" & sPrevYear & "")
                                                sTo = Format(globalVarsGL.g_dPrevCalEnd, "MM\/dd\/" & sYear & "")
                                            End If
                                        Catch ex As Exception
                                        End Try
                                        If g_nDatabaseType = 1 Then
                                            ' CASE puts each row's amount into Current or Previous
                                            ' by its year and 0 in the other column. Rows in the
                                            ' range from any other year contribute 0 to both.
                                            sSQL = "SELECT BudgetAcctNum AS BkgAcctNum, CASE Year(BudgetPeriod) WHEN " & sYear & " THEN BudgetAmount ELSE 0 END AS [Current], " & _
                                                    "Case Year(BudgetPeriod) WHEN " & sPrevYear & " then BudgetAmount ELSE 0 END As Previous " & _
                                                    "FROM dbo.Budget WHERE ((Budget.BudgetPeriod >=CONVERT(DATETIME,'" & sFrom & "',101)) and (Budget.BudgetPeriod <=CONVERT(DATETIME,'" & sTo & "',101)))"
                                        Else
                                            sSQL = "SELECT BudgetAcctNum AS BkgAcctNum, CASE Year(BudgetPeriod) WHEN " & sYear & " THEN BudgetAmount ELSE 0 END AS [Current], " & _
                                                    "Case Year(BudgetPeriod) WHEN " & sPrevYear & " then BudgetAmount ELSE 0 END As Previous " & _
                                                    "FROM dbo.Budget WHERE ((Budget.BudgetPeriod >=#" & sFrom & _
                                                    "# and (Budget.BudgetPeriod <=#" & sTo & "#"
                                        End If

                                    End If
                            End Select
                            tbl = BLLDF.ExecuteDataTable(1, sSQL)
                        Else
                            ' On the non-type-1 database, the rows come from the temporary table
                            ' built earlier by CreatetblTemp.
                            sSQL = "Select * from TempBudget1"
                            tbl = BLLDF.ExecuteDataTable(1, sSQL)
                        End If
                        ' Whatever query produced the rows, the table is named TempBudget1, so
                        ' Merge places them in that dataset table.
                        tbl.TableName = "TempBudget1"
                        ds_GL.Merge(tbl, True, MissingSchemaAction.Ignore)
                    Catch Exep As Exception
                    Finally
                        tbl = Nothing
                    End Try

            End Select
            Try
                tbl = New DataTable

                ' MLG001 is loaded for every budget report, after the report-specific tables.
                sSQL = "Select * From MLG001"
                tbl = BLLDF.ExecuteDataTable(1, sSQL)
                tbl.TableName = "MLG001"
                ds_GL.Merge(tbl, True, MissingSchemaAction.Ignore)
            Catch Exep As Exception
            Finally
                tbl = Nothing
            End Try

            Try
                reportobj.SetDataSource(ds_GL)
            Catch Exep As Exception
            End Try

            Try
                If bPreview = 1 Then
                    frmPreview.crview.ReportSource = reportobj
                    frmPreview.ShowDialog()
                    frmPreview.Dispose()
                ElseIf bPreview = 2 Then
                    reportobj.PrintToPrinter(1, False, 0, 0)
                ElseIf bPreview = 3 Then
                    ' nExport selects the export format and extension. Both HTML variants write
                    ' .html, and any other value leaves sFileName empty.
                    Select Case nExport
                        Case Is = 0
                            rptExport = CrystalDecisions.Shared.ExportFormatType.PortableDocFormat
                            sFileName = sExFile & ".pdf"
                        Case Is = 1
                            rptExport = CrystalDecisions.Shared.ExportFormatType.Excel
                            sFileName = sExFile & ".xls"
                        Case Is = 2
                            rptExport = CrystalDecisions.Shared.ExportFormatType.WordForWindows
                            sFileName = sExFile & ".doc"
                        Case Is = 3
                            rptExport = CrystalDecisions.Shared.ExportFormatType.RichText
                            sFileName = sExFile & ".rtf"
                        Case Is = 4
                            rptExport = CrystalDecisions.Shared.ExportFormatType.HTML32
                            sFileName = sExFile & ".html"
                        Case Is = 5
                            rptExport = CrystalDecisions.Shared.ExportFormatType.HTML40
                            sFileName = sExFile & ".html"
                    End Select
                    reportobj.ExportToDisk(rptExport, sFileName)
                    ' After export, the file is opened with the program the shell associates with
                    ' its extension.
                    Call System.Diagnostics.Process.Start(sFileName)
                ElseIf bPreview = 4 Then
                    ' The dialog gets a new PrintDocument so it has printer settings to edit. The
                    ' chosen printer, copy count, collation and page range are passed to the
                    ' report, and cancelling prints nothing.
                    Dim PrintDlg As New PrintDialog
                    PrintDlg.Document = New System.Drawing.Printing.PrintDocument
                    If PrintDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                        reportobj.PrintOptions.PrinterName = PrintDlg.PrinterSettings.PrinterName
                        reportobj.PrintToPrinter(PrintDlg.PrinterSettings.Copies, PrintDlg.PrinterSettings.Collate, PrintDlg.PrinterSettings.FromPage, PrintDlg.PrinterSettings.ToPage)
                    End If
                    PrintDlg.Dispose()
                End If
            Catch ex As Exception
                MsgBox(g_Messages.ShowMessage(339), MsgBoxStyle.Information, globalvars.APP_NET_TITLE)
                Exit Sub
            Finally
                ' This runs after any output attempt, including the error path, and deletes the
                ' same company-keyed temp tables as the VAT report.
                g_DataFunctionsDB.DeleteTempTables(globalvars.g_lCompanyNr.ToString & "7")
                reportobj.Close()
                reportobj.Dispose()
            End Try
        End If
    End Sub

End Module
