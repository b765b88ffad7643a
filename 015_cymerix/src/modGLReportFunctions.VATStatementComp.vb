' Builds a VAT statement in Crystal Reports from the settings on frmPrintBox8GL and then previews,
' prints or exports it. The Sub fills three temporary tables (main, sub and fixed) through the
' form's query methods, using "##" names for database type 1. It then sets the layout's formula
' fields from dates, labels and check boxes. It patches the main table in place and merges lookup
' tables and the filtered temporary tables into a GLXSD dataset, which feeds the report and its
' two subreports. The form's controls must be filled before the call, and the Finally block drops
' the temporary tables and disposes the report.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports fennoNex

Partial Module modGLReportFunctions

    ''' <summary>
    ''' bPreview selects the output: 1 preview, 2 default printer, 3 export, 4 printer chosen in a
    ''' dialog. nExport (0 to 5) picks the export format, and sExFile is the export path without its
    ''' extension, which is added below.
    ''' </summary>
    Public Sub ShowVATStatementComp(ByVal bPreview As Short, ByVal nReportNr As Short, Optional ByVal nExport As Short = 0, Optional ByVal sExFile As String = "")
        Dim boolArr As Boolean
        Dim bPrev As Boolean
        Dim rep As New ReportDocument
        Dim sFormulaName As String = String.Empty
        Dim oFormula As FormulaFieldDefinition
        Dim dt As New DataTable
        Dim ds As New DataSet("My Dataset")

        Dim bShowDetailed, bOnlyChanges As Boolean
        Dim dFrom, dTo As Date

        Dim sSQLCommand As String = String.Empty
        Dim sStartDate As String = String.Empty
        Dim sEndDate As String = String.Empty
        Dim sBkgDateFrom As String = String.Empty
        Dim sBkgDateTo As String = String.Empty

        Dim dc As New DbCompanyHelperDA
        Dim dv1 As New DataView
        Dim dv2 As New DataView
        Dim dv3 As New DataView
        Dim nRCount As Short = 0
        Dim nRCount2 As Short = 0
        Dim nRCount3 As Short = 0

        Dim sVATReportTitle As String = String.Empty
        Dim sFormulaName1 As String
        Dim sTempTableName As String = String.Empty
        Dim sFormulaValue As String = String.Empty
        Dim sTempTableNameSQL As String = String.Empty
        Dim sTempTableNameSubSQL As String = String.Empty
        Dim sTempTableNameFixed As String = String.Empty
        Dim sTempTableNameFixedSQL As String = String.Empty
        Dim sTempTableNameSub As String = String.Empty
        Dim sSQL As String = String.Empty

        Dim nRptField As String
        Dim sFieldname As String
        Dim lcount As Integer

        Dim xmlGL As New GLXSD
        Dim sMyDocTitle As String

        ' The template path comes from the form's label. An empty value skips the whole report and
        ' shows message 389 at the end.
        sMyDocTitle = Format$(frmPrintBox8GL.lblTemplate.Text, "{0}")

        If sMyDocTitle <> "" Then

            ' CDate throws on text that is not a date. These lines sit outside any Try, so such an
            ' error reaches the caller before any temporary table exists.
            dTo = CDate(frmPrintBox8GL.msk1.Text)
            dFrom = CDate(frmPrintBox8GL.msk0.Text)
            bOnlyChanges = frmPrintBox8GL.chk0.Checked
            bShowDetailed = frmPrintBox8GL.chk5.Checked

            ' When set, the accounting-year labels use the current year's calendar bounds;
            ' otherwise they use the previous year's. Both are formatted with the application's
            ' date format.
            If (globalVarsGL.g_nActYearCurrent) Then
                sStartDate = Format(globalVarsGL.g_dActCalStart, globalvars.g_sDateFormat)
                sEndDate = Format(globalVarsGL.g_dActCalEnd, globalvars.g_sDateFormat)
            Else
                sStartDate = Format(globalVarsGL.g_dPrevCalStart, globalvars.g_sDateFormat)
                sEndDate = Format(globalVarsGL.g_dPrevCalEnd, globalvars.g_sDateFormat)
            End If
            sBkgDateFrom = Format$(dFrom, globalvars.g_sDateFormat)
            sBkgDateTo = Format$(dTo, globalvars.g_sDateFormat)

            ' SetBkgVATpUsed gets the formatted booking range. Both calls run before the temporary
            ' tables are built.
            boolArr = SetBkgVATpUsed(sBkgDateFrom, sBkgDateTo)
            boolArr = CheckVATPaidDate()

            ' Database type 1 uses "##" names, which SQL Server treats as global temporary
            ' tables. An error in this branch shows message 339, drops the tables made so far
            ' and leaves, since the caller shows nothing.
            If (g_nDatabaseType = 1) Then
                Try
                    sTempTableNameSQL = CreateTemporaryTable("##MLGTemp_tblVAT3", 7, "")
                    sTempTableNameSubSQL = CreateTemporaryTable("##MLGTemp_tblVAT3_Sub", 7, "")
                    sTempTableNameFixedSQL = CreateTemporaryTable("##MLGTemp_tblVAT3_Fixed", 7, "")

                    boolArr = frmPrintBox8GL.GetMWStSQL(bOnlyChanges, sTempTableNameSQL, bShowDetailed)
                    boolArr = frmPrintBox8GL.GetMWStSQLSub(bOnlyChanges, sTempTableNameSubSQL, bShowDetailed)
                    boolArr = frmPrintBox8GL.GetMWStSQL_Fixed(bOnlyChanges, sTempTableNameFixedSQL)

                Catch excGL As Exception
                    MsgBox(g_Messages.ShowMessage(339), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, globalvars.APP_NET_TITLE)
                    g_DataFunctionsDB.DeleteTempTables(globalvars.g_lCompanyNr & "7")
                    Exit Sub
                End Try

            Else
                ' Any database type other than 1 takes this branch. Errors here are not caught, so
                ' a failure leaves the Sub before the cleanup in the Finally below.
                sTempTableName = CreateTemporaryTable("MLGTemp_tblVAT3", 7, "")
                sTempTableNameSub = CreateTemporaryTable("MLGTemp_tblVAT3_Sub", 7, "")
                sTempTableNameFixed = CreateTemporaryTable("MLGTemp_tblVAT3_Fixed", 7, "")
                boolArr = frmPrintBox8GL.CreateMWStSQL(bOnlyChanges, sTempTableName, bShowDetailed)
                boolArr = frmPrintBox8GL.CreateMWStSQLSub(bOnlyChanges, sTempTableNameSub, bShowDetailed)
                boolArr = frmPrintBox8GL.CreateMWStSQL_Fixed(bOnlyChanges, sTempTableNameFixed)

            End If

            ' These three names are used for the in-place updates, the reads and the drops in the
            ' Finally. Type 0 gets the plain names, and every other type gets the "##" names.
            Dim sActTemptable As String
            Dim sSubTemptable As String
            Dim sFixedTemptable As String

            '' ----------------------------------------------------------
            If (g_nDatabaseType = 0) Then
                sActTemptable = sTempTableName
                sSubTemptable = sTempTableNameSub
                sFixedTemptable = sTempTableNameFixed
            Else
                sActTemptable = sTempTableNameSQL
                sSubTemptable = sTempTableNameSubSQL
                sFixedTemptable = sTempTableNameFixedSQL
            End If

            Try
            ' For a start date in 2000 or earlier, report 41 replaces the template path when
            ' GetReportFilename returns a non-empty name.
            If Year(dFrom) <= 2000 Then
                sFormulaName = GetReportFilename(41, "GLR")
                If Len(sFormulaName) > 0 Then
                    sMyDocTitle = sFormulaName
                End If
                bPrev = True
            Else
                bPrev = False
            End If
            ' Setting FileName loads the layout. A missing or unreadable file throws to the outer
            ' Catch, which shows message 339 and still drops the tables.
            rep.FileName = sMyDocTitle

            'Load the Layout & data to appropriate report field
            Try
                nReportPtrs = Nothing
                ' This runs before the formula loop reads sReportVars for the title labels.
                LoadReportArrays1()

                For Each oFormula In rep.DataDefinition.FormulaFields
                    Try

                    sFieldname = oFormula.Name
                    ' A formula name shorter than three characters makes the Mid length
                    ' negative. Mid then throws, and only that formula is skipped.
                    nRptField = Mid(sFieldname, 3, Len(sFieldname) - 3)
                    sFormulaName1 = Microsoft.VisualBasic.Left(sFieldname, 14)
                    If Microsoft.VisualBasic.Left(sFieldname, 3) = "Doc" Then
                        sFormulaName = String.Empty
                        Select Case sFieldname
                            Case "Doc_Label_Title"
                                sFormulaName = sReportVars(85, 2)
                            Case "Doc_Acc_Start_Date"
                                sFormulaName = sStartDate
                            Case "Doc_Acc_End_Date"
                                sFormulaName = sEndDate
                            Case "Doc_Date_Time"
                                ' The stamp is taken when the formula is set, e.g. the short date,
                                ' then " / ", then the long time.
                                sFormulaName = Format$(Now, "Short Date") & " / " & Format$(Now, "Long Time")
                            Case "Doc_Start_Date"
                                sFormulaName = sBkgDateFrom
                            Case "Doc_End_Date"
                                sFormulaName = sBkgDateTo
                            Case Else
                                Try
                                    ' Any other "Doc" formula gets its caption from
                                    ' ShowReportLabels. A null or failing lookup becomes empty,
                                    ' which leaves the layout's own text in place.
                                    sFormulaName = ShowReportLabels(sFieldname, 1, 3)
                                    If sFormulaName Is Nothing Then sFormulaName = String.Empty
                                Catch exGL As Exception
                                    sFormulaName = ""
                                End Try

                        End Select

                        If sFormulaName.Length > 0 Then
                            ' The value is wrapped in single quotes so the formula yields a string
                            ' literal. Empty values leave the formula unchanged.
                            oFormula.Text = "'" & F.CheckForQuote(sFormulaName) & "'"
                        End If
                    Else
                        Select Case sFieldname
                            Case "C_Add_Title"
                                ' With opt0 checked its text is used; otherwise opt1's text is
                                ' used whatever its state. txt1 is appended after " - " when
                                ' filled, e.g. "Period" and "March" give "Period - March".
                                If frmPrintBox8GL.opt0.Checked Then
                                    If frmPrintBox8GL.txt1.Text <> "" Then
                                        sFormulaName = frmPrintBox8GL.opt0.Text & " - " & frmPrintBox8GL.txt1.Text
                                    Else
                                        sFormulaName = frmPrintBox8GL.opt0.Text
                                    End If
                                Else
                                    If frmPrintBox8GL.txt1.Text <> "" Then
                                        sFormulaName = frmPrintBox8GL.opt1.Text & " - " & frmPrintBox8GL.txt1.Text
                                    Else
                                        sFormulaName = frmPrintBox8GL.opt1.Text
                                    End If
                                End If
                                oFormula.Text = "'" & F.CheckForQuote(sFormulaName) & "'"
                            Case "val_Show_Details"

                                ' "-1" switches a flag on and "0" switches it off.
                                ' val_Show_Details and val_Show_PerAcc both follow chk2 in
                                ' opposite senses, so exactly one of them is "-1".
                                If frmPrintBox8GL.chk2.Checked = True Then
                                    sFormulaName = "-1"
                                Else
                                    sFormulaName = "0"
                                End If

                                oFormula.Text = sFormulaName
                            Case "val_Show_PerAcc"
                                If frmPrintBox8GL.chk2.Checked = False Then
                                    sFormulaName = "-1"
                                Else
                                    sFormulaName = "0"
                                End If
                                oFormula.Text = sFormulaName
                            Case "val_Show_PerAccount"
                                If frmPrintBox8GL.opt1.Checked = True Then
                                    sFormulaName = "-1"
                                Else
                                    sFormulaName = "0"
                                End If

                                oFormula.Text = sFormulaName
                            Case Else
                                ' Only names starting with "Co" go to SendValues. Every other
                                ' formula keeps the text from the layout.
                                If Microsoft.VisualBasic.Left(sFieldname, 2) = "Co" Then
                                    SendValues(oFormula, 3)
                                End If
                        End Select
                    End If
                    Catch excField As Exception
                    End Try
                Next

            Catch excGL As Exception
                'do nothing
            End Try

            Try
                ' A layout without the VATTurnOver subreport throws here, and the outer handler
                ' skips the whole block. Unlike the main loop there is no per-formula Try, so a
                ' throw ends the remaining subreport formulas.
                For Each oFormula In rep.Subreports("VATTurnOver").DataDefinition.FormulaFields
                    sFieldname = oFormula.Name
                    Select Case sFieldname

                        Case "val_Show_DetVAT"
                            ' chk4 unchecked gives "0" and checked gives "-1", controlling the
                            ' detailed VAT part of the turnover subreport.
                            If frmPrintBox8GL.chk4.Checked = False Then
                                sFormulaName = "0"

                            Else
                                sFormulaName = "-1"
                            End If
                            oFormula.Text = sFormulaName

                        Case Else
                            If Microsoft.VisualBasic.Left(sFieldname, 3) = "Doc" Then
                                Select Case sFieldname
                                    Case "Doc_Label_VATTurnover"
                                        sFormulaName = sReportVars(86, 2)
                                    Case Else
                                        Try
                                            sFormulaName = ShowReportLabels(sFieldname, 1, 3)
                                            If sFormulaName Is Nothing Then sFormulaName = String.Empty
                                        Catch exGL As Exception
                                            sFormulaName = ""
                                        End Try
                                End Select

                                If sFormulaName.Length > 0 Then
                                    oFormula.Text = "'" & F.CheckForQuote(sFormulaName) & "'"
                                End If
                            End If

                    End Select
                Next

            Catch excGL As Exception
                'do nothing
            End Try

            '--------------------------------------------------------------------------------------------------------

            Dim dvActBase As New DataView

            Dim sSortAcc As String = String.Empty
            Dim dvVoucher As New DataView
            Dim sVoucherNumber As String = String.Empty
            Dim dvAcctNum As New DataView

            ' "xx" is the placeholder VAT code. It matches the extra MLG004 row added below, so
            ' rows without a code still find a VAT category in the dataset.
            sSortAcc = "xx"

            ' A null base becomes 0 so the report's sums do not meet nulls. Null or empty codes
            ' get the placeholder in the next update.
            sSQLCommand = "UPDATE " & sActTemptable & " SET " & sActTemptable & ".BkgVATBase = 0 "
            sSQLCommand = sSQLCommand & "WHERE ((" & sActTemptable & ".BkgVATBase is NULL) ) "

            BLLDF.ExecuteSQL(1, sSQLCommand)

            sSQLCommand = "UPDATE " & sActTemptable & " SET " & sActTemptable & ".BkgVATCode = " & "'" & sSortAcc & "' "
            sSQLCommand = sSQLCommand & "WHERE ((" & sActTemptable & ".BkgVATCode is NULL) or (" & sActTemptable & ".BkgVATCode = '')) "

            BLLDF.ExecuteSQL(1, sSQLCommand)

            ' Each voucher listed in the sub table keeps bases only on the accounts that the sub
            ' table lists for it. For voucher 5 with sub accounts 1000 and 3000, a main row for
            ' voucher 5 on account 2000 gets BkgVatBase 0. A voucher listed under several accounts
            ' repeats the same update with the same result.
            sSQLCommand = "Select * from " & sSubTemptable & " order by Bkgacctnum"
            dvVoucher = BLLDF.ExecuteDataTable(1, sSQLCommand).DefaultView
            If dvVoucher.Count > 0 Then

                For lcount = 0 To dvVoucher.Count - 1
                    sVoucherNumber = dvVoucher.Item(lcount)("Bkgvoucher").ToString

                    sSQLCommand = "UPDATE " & sActTemptable & " SET " & sActTemptable & ".BkgVatBase = 0 "
                    ' The voucher number is concatenated unquoted, so it must be numeric. A
                    ' failing update goes to the Catch below, whose Finally drops the
                    ' temporary tables.
                    sSQLCommand = sSQLCommand & "WHERE (" & sActTemptable & ".Bkgvoucher = " & sVoucherNumber & " AND " _
                                   & sActTemptable & ".Bkgacctnum NOT IN " _
                                   & "(Select Bkgacctnum from " & sSubTemptable & " where " & sSubTemptable & ".bkgvoucher = " & sVoucherNumber & ")) "

                    BLLDF.ExecuteSQL(1, sSQLCommand)
                Next
            End If
            '-------------------------------------------------------------------------------------------------------------
            Try
                dt = New DataTable
                sSQLCommand = "Select * From MLG004"

                dt = BLLDF.ExecuteDataTable(1, sSQLCommand)
                ' NewRow takes the columns returned by the query, so Vatcat and Vattype must exist
                ' in MLG004. The placeholder row is added only to this in-memory table, not to the
                ' database.
                Dim Row As DataRow = dt.NewRow()
                Row("Vatcat") = "xx"
                Row("Vattype") = "0"
                dt.Rows.Add(Row)
                dt.TableName = "MLG004"
                ' Merge ignores tables and columns absent from the GLXSD schema, so each TableName
                ' must match a schema table name or its data is dropped.
                xmlGL.Merge(dt, True, MissingSchemaAction.Ignore)

            Catch excbll As Exception
                ' Failures in the VAT category and account lookups are rethrown to the outer
                ' Catch. The merges below swallow their errors and just leave that table out of
                ' the dataset.
                Throw
            Finally
                dt = Nothing
            End Try
            '-----------------------------------------
            Try
                dt = New DataTable
                sSQLCommand = "Select * from MLGAccountsF"
                dt = BLLDF.ExecuteDataTable(1, sSQLCommand)
                dt.TableName = "MLGAccounts"
                xmlGL.Merge(dt, True, MissingSchemaAction.Ignore)
            Catch excGL As Exception
                Throw
            Finally
                dt = Nothing
            End Try
            '----------------------------------------
            Try
                If (g_nDatabaseType = 0) Then
                    ' Only rows whose account exists in MLGAccountsF reach the report. For type 0,
                    ' sTempTableName is the same table as sActTemptable.
                    sSQLCommand = "Select * from " & sTempTableName & " where [" & sTempTableName & "].[Bkgacctnum] IN (SELECT [MLGAccountsF].[Chanum] FROM [MLGAccountsF]) "
                    dt = BLLDF.ExecuteDataTable(1, sSQLCommand)
                Else
                    ' Temporary tables on SQL Server live in tempdb, whose collation can differ
                    ' from the company database. Both sides are cast to the database default so
                    ' the IN comparison does not fail on a collation conflict.
                    sSQLCommand = "Select * from " & sActTemptable & " where [" & sActTemptable & "].[Bkgacctnum] COLLATE DATABASE_DEFAULT IN (SELECT [MLGAccountsF].[Chanum] COLLATE DATABASE_DEFAULT FROM [MLGAccountsF]) "
                    dt = BLLDF.ExecuteDataTable(1, sSQLCommand)
                End If

                dt.TableName = "MLGTemp_tblVAT3"
                xmlGL.Merge(dt, True, MissingSchemaAction.Ignore)
            Catch excGL As Exception
            Finally
                dt = Nothing
            End Try

            '----------------------------------------
            Try
                dt = New DataTable
                sSQLCommand = "Select * from MLGCodesF"
                dt = BLLDF.ExecuteDataTable(1, sSQLCommand)
                dt.TableName = "MLGCodes"
                xmlGL.Merge(dt, True, MissingSchemaAction.Ignore)
            Catch excGL As Exception
            Finally
                dt = Nothing
            End Try
            '-------------------------------------------------------
            Try
                dt = New DataTable
                If (g_nDatabaseType = 0) Then
                    sSQLCommand = "Select * from " & sTempTableNameSub & ""
                    dt = BLLDF.ExecuteDataTable(1, sSQLCommand)
                Else
                    ' On non-zero database types the sub data comes straight from the form's
                    ' query, not from the sub temporary table that the voucher loop above read.
                    sSQL = frmPrintBox8GL.GetMWStSQL_VAT(bOnlyChanges, bShowDetailed)
                    dt = BLLDF.ExecuteDataTable(1, sSQL)

                End If

                dt.TableName = "MLGTemp_tblVAT3Sub"
                xmlGL.Merge(dt, True, MissingSchemaAction.Ignore)
            Catch excGL As Exception
            Finally
                dt = Nothing
            End Try

            '---------------------------------------------------------------------

            Try
                If (g_nDatabaseType = 0) Then
                    sSQLCommand = "Select * from " & sTempTableNameFixed & " where [" & sTempTableNameFixed & "].[Bkgacctnum] IN (SELECT [MLGAccountsF].[Chanum] FROM [MLGAccountsF]) "
                    dt = BLLDF.ExecuteDataTable(1, sSQLCommand)
                Else
                    sSQLCommand = "Select * from " & sFixedTemptable & " where [" & sFixedTemptable & "].[Bkgacctnum] COLLATE DATABASE_DEFAULT IN (SELECT [MLGAccountsF].[Chanum] COLLATE DATABASE_DEFAULT FROM [MLGAccountsF]) "
                    dt = BLLDF.ExecuteDataTable(1, sSQLCommand)
                End If

                dt.TableName = "MLGTemp_tblVAT3Fixed"
                xmlGL.Merge(dt, True, MissingSchemaAction.Ignore)
            Catch excGL As Exception
            Finally
                dt = Nothing
            End Try

            'Place the data table in to the Dataset
            Try
                ' The main report and both subreports share the one dataset. Binding errors are
                ' ignored, and the output then runs with whatever data the report already holds.
                rep.SetDataSource(xmlGL)
                rep.Subreports("VATTurnOver").SetDataSource(xmlGL)
                rep.Subreports("VATFixedSub").SetDataSource(xmlGL)

            Catch excbll As Exception
            End Try


                ' Any bPreview value other than 1 to 4 produces no output; only the cleanup in the
                ' Finally runs.
                If bPreview = 1 Then
                    frmPreview.crview.ReportSource = rep
                    frmPreview.ShowDialog()
                    ' ShowDialog is modal, so the form is disposed only after the user closes the
                    ' preview. The report is closed in the Finally only after that.
                    frmPreview.Dispose()

                ElseIf bPreview = 2 Then
                    ' This prints one uncollated copy to the layout's printer, passing 0 as both
                    ' the start and end page.
                    rep.PrintToPrinter(1, False, 0, 0)
                ElseIf bPreview = 3 Then
                    Dim exportfiletype As CrystalDecisions.Shared.ExportFormatType
                    ' Both HTML choices write ".html". An nExport outside 0 to 5 leaves the file
                    ' name empty.
                    Select Case nExport
                        Case 0
                            exportfiletype = CrystalDecisions.Shared.ExportFormatType.PortableDocFormat
                            sFormulaValue = sExFile & ".pdf"
                        Case 1
                            exportfiletype = CrystalDecisions.Shared.ExportFormatType.Excel
                            sFormulaValue = sExFile & ".xls"
                        Case 2
                            exportfiletype = CrystalDecisions.Shared.ExportFormatType.WordForWindows
                            sFormulaValue = sExFile & ".doc"
                        Case 3
                            exportfiletype = CrystalDecisions.Shared.ExportFormatType.RichText
                            sFormulaValue = sExFile & ".rtf"
                        Case 4
                            exportfiletype = CrystalDecisions.Shared.ExportFormatType.HTML32
                            sFormulaValue = sExFile & ".html"
                        Case 5
                            exportfiletype = CrystalDecisions.Shared.ExportFormatType.HTML40
                            sFormulaValue = sExFile & ".html"
                    End Select
                    rep.ExportToDisk(exportfiletype, sFormulaValue)
                    ' The exported file is opened with the program the system associates with its
                    ' extension.
                    System.Diagnostics.Process.Start(sFormulaValue)

                ElseIf bPreview = 4 Then
                    Dim myPrinterDialog As New PrintDialog
                    'assigning a default print document
                    ' instantiates and initializes our PrintDialog object.
                    myPrinterDialog.Document = New System.Drawing.Printing.PrintDocument
                    'we need to make sure that there exists a default
                    'printer; in other words, if there is no default printer, 
                    'calling the ShowDialog() method below will "blow up".
                    'In order to make sure that a default printer exists, 
                    'we need to follow all of these rules:
                    '
                    ' - there is at least one printer installed (either 
                    '   remotely, locally or virtual)
                    ' - Turn off the "Let windows manage default printer"
                    '   setting (in Windows XP and later OS's)
                    ' - Assign a default printer (set the default printer,
                    '   by right-clicking on the desired printer in the
                    '   control panel (in the "Windows XP-like" start menu),
                    '   and choose "Set as default printer").
                    '
                    If (myPrinterDialog.ShowDialog() = DialogResult.OK) Then
                        '
                        ' If you desire to make the default setting of the
                        ' PrintDialog to be something different from the
                        ' System.Drawing.Printing.PrintDocument's default
                        ' settings change them here (before the report 
                        ' is Printed to the printer).
                        '
                        rep.PrintOptions.PrinterName = myPrinterDialog.PrinterSettings.PrinterName
                        ' The copies, collation and page range come from the dialog. Cancelling
                        ' the dialog prints nothing.
                        rep.PrintToPrinter(myPrinterDialog.PrinterSettings.Copies, myPrinterDialog.PrinterSettings.Collate, myPrinterDialog.PrinterSettings.FromPage, myPrinterDialog.PrinterSettings.ToPage)

                    End If
                    myPrinterDialog.Dispose()

                End If
            Catch excbll As Exception
                ' Any failure from the layout load to the output shows message 339. The
                ' Finally still runs, so the temporary tables are dropped before the Sub exits.
                MsgBox(g_Messages.ShowMessage(339), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, CType(globalvars, ixleNia.innConstants).APP_NET_TITLE)
                Exit Sub
            Finally
                ' Each drop is guarded by TableExists, so a table that was never created is simply
                ' passed over.
                If BLLDF.TableExists(1, sActTemptable) Then
                    BLLDF.DeleteTable(1, sActTemptable)

                End If
                If BLLDF.TableExists(1, sSubTemptable) Then
                    BLLDF.DeleteTable(1, sSubTemptable)
                End If
                If BLLDF.TableExists(1, sFixedTemptable) Then
                    BLLDF.DeleteTable(1, sFixedTemptable)
                End If
                ' Closing and disposing here releases the layout after every output mode,
                ' including after a failure.
                rep.Close()
                rep.Dispose()

            End Try
            rep = Nothing


        Else
            ' Message 389 appears when no template is set. Its title is the form's caption, and no
            ' report or tables are created.
            MsgBox(g_Messages.ShowMessage(389), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, frmPrintBox8GL.Text)
        End If

    End Sub

End Module
