' Builds and outputs two general ledger Crystal Reports: a list of vouchers whose debit and credit
' totals differ, and a journal for the active or previous calendar year. Each method collects rows
' in temporary tables, using SQL Server ## global tables or tables from CreateTemporaryTable
' depending on the database type. It reads those rows into DataTables and merges them into a typed
' GLXSD dataset under the table names the report template expects, then binds the dataset to a
' ReportDocument. Formula fields are filled from the language arrays, and the bPreview code sends
' the result to preview, printer, disk export or a print dialog. Afterwards the company's temp
' tables with suffix 7 are deleted; both methods read shared form and global state (language,
' database type, year), which must be set before the call.
Partial Module modGLReportFunctions

    ' g_nLangNr language numbers and bPreview output codes, as the callers pass them.
    Private Const EN As Short = 1, DN As Short = 2, GR As Short = 3, SW As Short = 4, FR As Short = 5, SP As Short = 6
    Private Const PREVIEW As Short = 1, PRINT_REP As Short = 2, EXPORT_TO_DISK As Short = 3, SHOW_PRINT_DLG As Short = 4

    ''' <summary>
    ''' Shows the unbalanced-voucher report in the output mode given by bPreview; nExport and
    ''' sExFile matter only for EXPORT_TO_DISK. It first builds the data, and only when rows exist
    ''' does it load template 42, fill the formula fields, merge the rows into GLXSD and output the
    ''' report. On every path that goes past the data step, the temp tables for the company with
    ''' suffix 7 are removed before returning.
    ''' </summary>
    Public Sub ShowUnbalanced(ByVal bPreview As Short, Optional ByVal nExport As Short = 0, Optional ByVal sExFile As String = "")
        Dim rptDoc As New CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim ds As New DataSet("My Dataset")
        Dim dbComp As fennoNex.DbCompanyHelperDA
        Dim ggrXSD As GLXSD
        Dim tb3 As New DataTable
        Dim fField As CrystalDecisions.CrystalReports.Engine.FormulaFieldDefinition
        Dim sReportFile As String
        Dim print_dialog As PrintDialog
        Dim nArrayPtr, nSelRows, nSelCols As Short
        Dim UB1, UB2 As DataView
        Dim lLen As Short
        Dim sValue As String
        Dim sSQL As String = String.Empty
        Dim tmpVoucher As String = String.Empty
        Dim sTranNr As String = String.Empty
        Dim sActYear As String = String.Empty
        Dim sPrevYear As String = String.Empty
        Dim sSourceTransaction As String = String.Empty
        Dim nSubPtr As Short
        Dim lLevel As Short
        Dim lGrp As Short
        Dim sCheck As String
        Dim sName As String
        Dim sFormula As String
        Dim sFillLabel As String
        Dim sFillName As String
        Dim sFill As String
        Dim bVal As Boolean
        Dim bSecVal As Boolean
        Dim aGL() As Object
        Dim sString As String = String.Empty
        Dim CC As String
        Dim sTmp As String
        Dim sPTmp As String
        Dim nSave As Integer
        Dim nLang As Integer
        Dim Filenames As String
        Dim nNumFiles As Integer
        Dim sName1 As String
        Dim sFile1 As String
        Dim nLenProg As Integer
        Dim nCount As Integer
        Dim sFile2 As String
        Dim nPos1 As Integer
        Dim sName2 As String
        Dim sName3 As String
        Dim bIsCap1 As Boolean
        Dim g_Field As Object
        Dim gsSelect As String = String.Empty
        Dim nPos As Integer
        Dim sPDFFile As String
        Dim sCondCol As String = String.Empty
        Dim AR() As Object
        Dim lActGroup As Integer
        Dim lLastGroup As Integer
        Dim bIsCap2 As Boolean
        Dim strpages() As String
        Dim True_False As Boolean
        Dim nJ As Integer
        Dim nI As Object
        Dim sTmp1 As String
        Dim sTmp2 As String
        Dim sFrom As String
        Dim sTo As String
        Dim p1 As Integer
        Dim p2 As Integer
        Dim p3 As Integer
        Dim p4 As Integer
        Dim nPages As Integer
        Dim sIndin As String
        Dim sTmp0 As String
        Dim Print_val As Boolean
        Dim sCheck1 As String 'VB6.FixedLengthString
        Dim sCheck2 As String 'VB6.FixedLengthString
        Dim sName4 As String 'VB6.FixedLengthString
        Dim nFiles1 As Integer
        Dim nPos2 As Integer
        Dim sFile3 As String 'VB6.FixedLengthString
        Dim sFile4 As String 'VB6.FixedLengthString
        Dim strFile() As String
        Dim strDate() As String
        Dim strRestFiles() As String
        Dim Files1 As Object
        Dim nPos3 As Integer
        Dim sBackup1 As String 'VB6.FixedLengthString
        Dim sBackup2 As String 'VB6.FixedLengthString
        Dim nFiles As Integer
        Dim nFileLen As Integer
        Dim nDateLen As Integer
        Dim sTmp4 As String 'VB6.FixedLengthString
        Dim nPos4 As Integer
        Dim sChangeName1 As String 'VB6.FixedLengthString
        Dim sChangeName2 As String
        Dim sChangeName3 As String 'VB6.FixedLengthString
        Dim sChangeName4 As String 'VB6.FixedLengthString
        Dim sExportFile As String
        Dim sPath As String
        Dim bCheck As Boolean
        Dim F1 As Object
        Dim Report_name As String
        Dim nOutput As Short
        Dim sReportType As String = String.Empty
        Dim export_dialog As CrystalDecisions.Shared.ExportFormatType
        Dim sExportName As String
        Dim sExt As String

        Dim sSQLUnbalanced As String
        Dim sFieldList As String
        Dim bReturn As Boolean
        Dim g_Arr As Object
        Dim grfield As CrystalDecisions.CrystalReports.Engine.FieldDefinition
        Dim lTemp As Integer
        Dim nTemp As Short
        Dim sFillName1 As String
        Dim nTempCalc As Object
        Dim sString1 As String
        Dim nIncr As Object
        Dim tmpControl As Windows.Forms.Control
        Dim nPos1Temp As Object
        Dim nPos2Temp As Object
        Dim nPos3Temp As Object
        Dim nPos4Temp As Object
        Dim nPos5Temp As Object
        Dim sReportName As String
        Dim nCnt As Object
        Dim sImportFile As String
        Dim nSecCount As Object
        Dim nTotalCount As Object
        Dim sPath1 As String
        Dim sFile As String
        Dim sData As String
        Dim nIndex As Object
        Dim nCount1 As Object
        Dim g_Rec As Object
        Dim aTmp As Object
        Dim nEnd As Object
        Dim nLastItem As Object
        Dim nGroup As Object
        Dim nCalc As Object
        Dim nGroupCnt As Object
        Dim nColCnt As Object 'Integer
        Dim nLenHeader As Object
        Dim nLastPage As Object

        Dim sAltDB As String
        Dim _UB1, _UB2, _UB3 As String

        ' ********************************************

        sSQL = String.Empty
        tmpVoucher = String.Empty
        dbComp = New fennoNex.DbCompanyHelperDA
        UB1 = New DataView
        UB2 = New DataView
        lLevel = 0
        lGrp = 0
        nSubPtr = 0
        sTmp = String.Empty
        ' These are the fixed names used on SQL Server, where the queries below name ##Unbal1..3
        ' directly; on other databases they are replaced by the names CreateTemporaryTable
        ' returns.
        _UB1 = "Unbal1"
        _UB2 = "Unbal2"
        _UB3 = "Unbal3"
        sPDFFile = String.Empty
        ggrXSD = New GLXSD

        ' Any failure while building the data shows message 339, removes the temp tables and
        ' leaves without building the report.
        Try
            ' On SQL Server the work tables are ## global temporary tables, so their names are
            ' fixed and shared by every connection to the server. The other branch creates
            ' per-company temp tables instead.
            If modDeclares.g_nDatabaseType = eDatabaseType.SQLServer Then
                sAltDB = "dbo.vw_GL_MLG005wT"
                ' SELECT ... INTO fails when the target table already exists, so any copies left
                ' from an earlier run are dropped before they are rebuilt.
                sSQL = "DROP TABLE [##Unbal1] "
                BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)

                sSQL = "DROP TABLE [##Unbal2] "
                BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)

                sSQL = "DROP TABLE [##Unbal3] "
                BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)

                ' Sums debit and credit per voucher and transaction number from MLG005T and tags
                ' each row Source 0. Voucher 0 is excluded by the HAVING clause.
                sSQL = "SELECT DISTINCT MLG005T.Bkgvoucher, Sum(MLG005T.BkgamountDebit) AS SumOfBkgamountDebit, Sum(MLG005T.BkgamountCredit) AS SumOfBkgamountCredit, MLG005T.BkgTranNr, 0 AS Source INTO [##Unbal1] " & _
                "From MLG005T GROUP BY MLG005T.Bkgvoucher, MLG005T.BkgTranNr Having (((MLG005T.Bkgvoucher) <> 0)) ORDER BY MLG005T.Bkgvoucher, MLG005T.BkgTranNr;"
                BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)

                ' Appends the same per-voucher totals from MLG005, tagged Source 1, so one table
                ' holds both sets and Source tells them apart.
                sSQL = "INSERT INTO [##Unbal1] ( Bkgvoucher, SumOfBkgamountDebit, SumOfBkgamountCredit, BkgTranNr, [Source] ) " & _
                    "SELECT DISTINCT Bkgvoucher, Sum(BkgamountDebit) AS SumOfBkgamountDebit, Sum(BkgamountCredit) AS SumOfBkgamountCredit, BkgTranNr, 1 From MLG005 " & _
                    "GROUP BY Bkgvoucher, BkgTranNr Having (((Bkgvoucher) <> 0))" & _
                    "ORDER BY Bkgvoucher, BkgTranNr;"
                BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)

                ' A SUM over only NULL values returns NULL, and NULL minus a number is NULL, which
                ' would drop the row from the difference filter below. For example, a voucher with
                ' debit lines of 50 and no credit gets credit 0 here, giving a difference of 50
                ' that is kept.
                sSQL = "UPDATE [##Unbal1] SET [##Unbal1].SumOfBkgamountDebit = 0 WHERE ((([##Unbal1].SumOfBkgamountDebit) Is Null));"
                BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)

                sSQL = "UPDATE [##Unbal1] SET [##Unbal1].SumOfBkgamountCredit = 0 WHERE ((([##Unbal1].SumOfBkgamountCredit) Is Null));"
                BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)

                ' Keeps only vouchers whose totals differ by at least 0.01. Debit 100.00 against
                ' credit 99.99 gives 0.01 and is kept; debit 100.00 against credit 99.995 gives
                ' 0.005 and is dropped as rounding noise.
                sSQL = "SELECT * INTO [##Unbal2] FROM [##Unbal1] " & _
                "Where(((Abs(([SumOfBkgamountDebit] - [SumOfBkgamountCredit]))) >= 0.01)) ORDER BY Bkgvoucher "
                BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)

                ' Pulls the individual lines of each unbalanced voucher from vw_GL_MLG005wT,
                ' matching on both transaction number and voucher, and carries Source over from
                ' ##Unbal2. The result has the column layout the later INSERTs must match by
                ' position.
                sSQL = "SELECT vw_GL_MLG005wT.Bkgvouchergr, " & _
                "vw_GL_MLG005wT.Bkgvoucher, " & _
                "vw_GL_MLG005wT.Bkgvouchseq, " & _
                "vw_GL_MLG005wT.Bkgentrydate, " & _
                "vw_GL_MLG005wT.Bkgvoudate, " & _
                "vw_GL_MLG005wT.Bkgacctnum, " & _
                "vw_GL_MLG005wT.BkgacctnumOpp, " & _
                "vw_GL_MLG005wT.Bkgtext, " & _
                "vw_GL_MLG005wT.BkgamountDebit, " & _
                "vw_GL_MLG005wT.BkgamountCredit, " & _
                "vw_GL_MLG005wT.BkgTranNr, " & _
                "[##Unbal2].Source " & _
                "INTO [##Unbal3]" & _
                "FROM [##Unbal2] INNER JOIN vw_GL_MLG005wT ON ([##Unbal2].BkgTranNr = vw_GL_MLG005wT.BkgTranNr) AND ([##Unbal2].Bkgvoucher = vw_GL_MLG005wT.Bkgvoucher);"
                BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)

                ' Adds MLG005T lines with no account, BkgCC or BkgCO (empty or NULL) as Source 0.
                ' NOT EXISTS skips vouchers already in ##Unbal2, so those lines are not listed
                ' twice. SQL Server LEN ignores trailing spaces, so a value of only spaces also
                ' counts as empty.
                sSQL = "INSERT INTO [##Unbal3] " & _
                    "SELECT MLG005T.Bkgvouchergr, " & _
                    "MLG005T.Bkgvoucher, " & _
                    "MLG005T.Bkgvouchseq, " & _
                    "MLG005T.Bkgentrydate, " & _
                    "MLG005T.Bkgvoudate, " & _
                    "MLG005T.Bkgacctnum, " & _
                    "MLG005T.BkgacctnumOpp, " & _
                    "MLG005T.Bkgtext, " & _
                    "MLG005T.BkgamountDebit, " & _
                    "MLG005T.BkgamountCredit, " & _
                    "MLG005T.BkgTranNr, " & _
                    "0 AS Source " & _
                    "FROM MLG005T " & _
                    "WHERE (len(MLG005T.Bkgacctnum)=0 OR MLG005T.Bkgacctnum is null ) AND (len(MLG005T.BkgCC)=0 OR MLG005T.BkgCC is null ) AND (len(MLG005T.BkgCO)=0 OR MLG005T.BkgCO is null ) " & _
                    "AND NOT EXISTS (SELECT 1 FROM [##Unbal2] WHERE [##Unbal2].BkgTranNr = MLG005T.BkgTranNr AND [##Unbal2].Bkgvoucher = MLG005T.Bkgvoucher);"
                BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)

                ' Same as the step above, but for MLG005 lines, tagged Source 1.
                sSQL = "INSERT INTO [##Unbal3] " & _
                    "SELECT MLG005.Bkgvouchergr, " & _
                    "MLG005.Bkgvoucher, " & _
                    "MLG005.Bkgvouchseq, " & _
                    "MLG005.Bkgentrydate, " & _
                    "MLG005.Bkgvoudate, " & _
                    "MLG005.Bkgacctnum, " & _
                    "MLG005.BkgacctnumOpp, " & _
                    "MLG005.Bkgtext, " & _
                    "MLG005.BkgamountDebit, " & _
                    "MLG005.BkgamountCredit, " & _
                    "MLG005.BkgTranNr, " & _
                    "1 AS Source " & _
                    "FROM MLG005 " & _
                    "WHERE (len(MLG005.Bkgacctnum)=0 OR MLG005.Bkgacctnum is null ) AND (len(MLG005.BkgCC)=0 OR MLG005.BkgCC is null ) AND (len(MLG005.BkgCO)=0 OR MLG005.BkgCO is null ) " & _
                    "AND NOT EXISTS (SELECT 1 FROM [##Unbal2] WHERE [##Unbal2].BkgTranNr = MLG005.BkgTranNr AND [##Unbal2].Bkgvoucher = MLG005.Bkgvoucher);"
                BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)

                sSQL = "SELECT * FROM [##Unbal3]"
                ' On SQL Server only UB1 is loaded here. It holds every detail row of ##Unbal3,
                ' and its count decides below whether a report is produced.
                UB1 = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_COMPANY, sSQL).DefaultView

            Else

                ' The tables are created and filled in the order Unbal1, Unbal2, Unbal3. Each
                ' CreateSQL call receives the name that CreateTemporaryTable returned for its
                ' table.
                _UB1 = CreateTemporaryTable("Unbal1", 7, "")
                frmPrintBox5GL.CreateSQL1(_UB1)
                _UB2 = CreateTemporaryTable("Unbal2", 7, "")
                frmPrintBox5GL.CreateSQL2(_UB2)
                _UB3 = CreateTemporaryTable("Unbal3", 7, "")
                frmPrintBox5GL.CreateSQL3(_UB3)

                Dim bFound1, bFound2 As Boolean
                ' Loads the Unbal2 and Unbal3 tables into UB1 and UB2. Either one having rows is
                ' enough for the report to go ahead.
                bFound1 = FindADORecord(0, DatabaseFunctionBL.DB_COMPANY, UB1, "Unbal2", "", "", "", False)
                bFound2 = FindADORecord(0, DatabaseFunctionBL.DB_COMPANY, UB2, "Unbal3", "", "", "", False)

            End If

        Catch e As Exception
            ' Any error while building the data ends the method here, after showing message 339
            ' and dropping the company's suffix-7 temp tables. No report is loaded.
            MsgBox(g_Messages.ShowMessage(339), MsgBoxStyle.Information, globalvars.APP_NET_TITLE)
            g_DataFunctionsDB.DeleteTempTables(globalvars.g_lCompanyNr.ToString & "7")
            Exit Sub
        End Try

        ' Nothing is printed or previewed when both views are empty. The Else branch reports
        ' message 389 with the print form's caption instead.
        If UB1.Count > 0 Or UB2.Count > 0 Then

            ' Template number 42 of the GLR set is loaded into the report before its formula
            ' fields are read.
            Filenames = GetReportFilename(42, "GLR")
            rptDoc.FileName = Filenames

            Try
                ' VB Case blocks do not fall through, so DN and GR do nothing here. Only EN and SW
                ' load the report label arrays that sReportVars and ShowReportLabels read below.
                Select Case globalvars.g_nLangNr
                    Case EN
                        LoadReportArraysUB(0)

                    Case DN
                    Case GR
                    Case SW
                        Erase nReportPtrs
                        LoadReportArrays1()

                    Case FR
                    Case SP
                End Select

                ' Walks every formula field in the template. Fields whose names start with Doc get
                ' label text; fields starting with Co are handed to SendValues with code 3; all
                ' others keep their design-time formula.
                For Each fField In rptDoc.DataDefinition.FormulaFields
                    sReportFile = fField.Name
                    sFill = Mid$(sReportFile, 3, Len(sReportFile) - 3)
                    sFillName1 = Left$(sReportFile, 14)
                    If Left$(sReportFile, 3) = "Doc" Then
                        sTmp = String.Empty
                        Select Case sReportFile
                            Case "Doc_Label_Title"


                                ' The title comes from row 63, column 2 of sReportVars as loaded
                                ' by the language step above.
                                sTmp = sReportVars(63, 2)

                            Case Else

                                Try
                                    ' Any other Doc field is looked up by its full name. A Nothing
                                    ' result or an exception becomes an empty string, which leaves
                                    ' the field unchanged.
                                    sTmp = ShowReportLabels(sReportFile, 1, 3)
                                    If sTmp Is Nothing Then
                                        sTmp = String.Empty
                                    End If

                                Catch e As Exception
                                    sTmp = ""
                                End Try

                        End Select

                        If sTmp.Length > 0 Then
                            ' The text becomes a Crystal string literal: it is passed through
                            ' F.CheckForQuote and then wrapped in single quotes. Only non-empty
                            ' text replaces the template's formula.
                            fField.Text = "'" & F.CheckForQuote(sTmp) & "'"
                        End If
                    Else
                        If Left$(sReportFile, 2) = "Co" Then

                            SendValues(fField, 3)

                        End If
                    End If
                Next
            Catch e As Exception

            End Try


            Try
                ' The detail rows are read again from Unbal3, using the fixed ## name on SQL
                ' Server and the created name elsewhere. This happens even on non-SQL databases,
                ' where the UB2 view already holds them.
                tb3 = New DataTable
                If modDeclares.g_nDatabaseType = eDatabaseType.SQLServer Then
                    sSQL = "SELECT * FROM [##Unbal3]"
                    tb3 = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_COMPANY, sSQL)
                Else
                    sSQL = "SELECT * FROM " & _UB3 & ""
                    tb3 = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_COMPANY, sSQL)
                End If

                ' Merge places rows only into a GLXSD table of the same name, and
                ' MissingSchemaAction.Ignore drops tables and columns the typed schema does not
                ' define. The name must therefore match the dataset's "Unbal 3" table exactly,
                ' space included.
                tb3.TableName = "Unbal 3"
                ggrXSD.Merge(tb3, True, MissingSchemaAction.Ignore)
            Catch ex As Exception

            Finally
                tb3 = Nothing
            End Try

            '==========================================
            '---------------------------
            ' Define connection between
            ' Report and DataSource
            '---------------------------
            Try
                ' Binds the filled typed dataset to the report. An error here is swallowed, and
                ' output still follows.
                rptDoc.SetDataSource(ggrXSD)
            Catch ex As Exception

            End Try

            Try

                ' bPreview selects the output mode through the constants above. Any other value
                ' produces no output, but the Finally block still cleans up.
                If bPreview = PREVIEW Then

                    ' The preview form is shown modally and then disposed. Its default instance is
                    ' created fresh on the next use.
                    frmPreview.crview.ReportSource = rptDoc
                    frmPreview.ShowDialog()
                    frmPreview.Dispose()

                ElseIf bPreview = PRINT_REP Then

                    ' Prints one uncollated copy to the report's own printer. A start and end page
                    ' of 0 print all pages.
                    rptDoc.PrintToPrinter(1, False, CInt(0), CInt(0))

                ElseIf bPreview = EXPORT_TO_DISK Then

                    ' nExport selects the format and extension; for example, sExFile "rep" with
                    ' nExport 1 exports "rep.xls". Values 4 and 5 both write .html. Any other
                    ' value leaves export_dialog at its default and sPDFFile empty.
                    Select Case nExport
                        Case 0
                            export_dialog = CrystalDecisions.Shared.ExportFormatType.PortableDocFormat
                            sPDFFile = sExFile & ".pdf"

                        Case 1
                            export_dialog = CrystalDecisions.Shared.ExportFormatType.Excel
                            sPDFFile = sExFile & ".xls"

                        Case 2
                            export_dialog = CrystalDecisions.Shared.ExportFormatType.WordForWindows
                            sPDFFile = sExFile & ".doc"

                        Case 3
                            export_dialog = CrystalDecisions.Shared.ExportFormatType.RichText
                            sPDFFile = sExFile & ".rtf"

                        Case 4
                            export_dialog = CrystalDecisions.Shared.ExportFormatType.HTML32
                            sPDFFile = sExFile & ".html"

                        Case 5
                            export_dialog = CrystalDecisions.Shared.ExportFormatType.HTML40
                            sPDFFile = sExFile & ".html"


                    End Select

                    rptDoc.ExportToDisk(export_dialog, sPDFFile)
                    ' After export the file is opened with whatever program the shell associates
                    ' with its extension.
                    Process.Start(sPDFFile)

                ElseIf bPreview = SHOW_PRINT_DLG Then

                    ' A PrintDocument is attached so the dialog has PrinterSettings to edit. The
                    ' chosen printer name, copies, collation and page range are then copied to the
                    ' report. Page ranges are not enabled in the dialog, so FromPage and ToPage
                    ' keep their default 0 and all pages print.
                    print_dialog = New PrintDialog
                    print_dialog.Document = New Printing.PrintDocument
                    If (print_dialog.ShowDialog() = DialogResult.OK) Then
                        rptDoc.PrintOptions.PrinterName = print_dialog.PrinterSettings.PrinterName
                        rptDoc.PrintToPrinter(print_dialog.PrinterSettings.Copies, print_dialog.PrinterSettings.Collate, print_dialog.PrinterSettings.FromPage, print_dialog.PrinterSettings.ToPage)
                    End If
                    print_dialog.Dispose()

                End If

            Catch ex As Exception

                ' Exit Sub inside the Catch still runs the Finally block, so the temp tables are
                ' dropped and the report is closed even after an output error.
                MsgBox(g_Messages.ShowMessage(339), MsgBoxStyle.Information, globalvars.APP_NET_TITLE)
                Exit Sub

            Finally

                ' The suffix is the company number followed by 7; for example, company 12 gives
                ' "127". This matches the 7 passed to CreateTemporaryTable.
                g_DataFunctionsDB.DeleteTempTables(globalvars.g_lCompanyNr.ToString & "7")
                rptDoc.Close()
                rptDoc.Dispose()

            End Try

            rptDoc = Nothing

        Else
            ' No rows were found: the user is told, the work tables are dropped, and no template
            ' is opened.
            MsgBox(g_Messages.ShowMessage(389), MsgBoxStyle.Information, frmPrintBox5GL.Text)
            g_DataFunctionsDB.DeleteTempTables(globalvars.g_lCompanyNr.ToString & "7")
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Shows the GL journal for the active or previous calendar year in the output mode given by
    ''' bPreview. frmGLJournal supplies the template choice, the query or temp table contents, and
    ''' the sort option. If no template file name is returned, the method does nothing else: no
    ''' data, no message and no cleanup.
    ''' </summary>
    Public Sub ShowGLJournal(ByVal bPreview As Short, Optional ByVal nExport As Short = 0, Optional ByVal sExFile As String = "")
        Dim rptDoc As New CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim ds As New DataSet("My Dataset")
        Dim dbComp As fennoNex.DbCompanyHelperDA
        Dim ggrXSD As GLXSD
        Dim tb3 As New DataTable
        Dim fField As CrystalDecisions.CrystalReports.Engine.FormulaFieldDefinition
        Dim sReportFile As String
        Dim print_dialog As PrintDialog
        Dim nArrayPtr, nSelRows, nSelCols As Short
        Dim GJV1, GJV2, GJV3, GJV4, GJV5 As DataView
        Dim lLen As Short
        Dim sValue As String
        Dim sSQL As String = String.Empty
        Dim sFrom As String = String.Empty
        Dim sTo As String = String.Empty
        Dim sFrom1 As String = String.Empty
        Dim sTo2 As String = String.Empty
        Dim MLG001 As DataView
        Dim nPtr1, nPtr2, nPtr3 As Short
        Dim nSubPtr As Short
        Dim lLevel As Short
        Dim lGrp As Short
        Dim sCheck As String
        Dim sName As String
        Dim sFormula As String
        Dim sFillLabel As String
        Dim sFillName As String
        Dim sFill As String
        Dim bVal As Boolean
        Dim bSecVal As Boolean
        Dim aGL() As Object
        Dim sString As String = String.Empty
        Dim CC As String
        Dim sTmp As String
        Dim sCalcCol As String = String.Empty
        Dim nSave As Integer
        Dim nLang As Integer
        Dim Filenames As String
        Dim nNumFiles As Integer
        Dim sName1 As String
        Dim sFile1 As String
        Dim nLenProg As Integer
        Dim nCount As Integer
        Dim sFile2 As String
        Dim nPos1 As Integer
        Dim sName2 As String
        Dim sName3 As String
        Dim bIsCap1 As Boolean
        Dim g_Field As Object
        Dim gsSelect As String = String.Empty
        Dim nPos As Integer
        Dim sPDFFile As String
        Dim sCondCol As String = String.Empty
        Dim MLG003 As DataView
        Dim Values22 As DataView
        Dim AR() As Object
        Dim lActGroup As Integer
        Dim lLastGroup As Integer
        Dim bIsCap2 As Boolean
        Dim strpages() As String
        Dim True_False As Boolean
        Dim nJ As Integer
        Dim nI As Object
        Dim sTmp1 As String
        Dim sTmp2 As String
        Dim p1 As Integer
        Dim p2 As Integer
        Dim p3 As Integer
        Dim p4 As Integer
        Dim nPages As Integer
        Dim sIndin As String
        Dim sTmp0 As String
        Dim Print_val As Boolean
        Dim sCheck1 As String 'VB6.FixedLengthString
        Dim sCheck2 As String 'VB6.FixedLengthString
        Dim sName4 As String 'VB6.FixedLengthString
        Dim nFiles1 As Integer
        Dim nPos2 As Integer
        Dim sFile3 As String 'VB6.FixedLengthString
        Dim sFile4 As String 'VB6.FixedLengthString
        Dim strFile() As String
        Dim strDate() As String
        Dim strRestFiles() As String
        Dim Files1 As Object
        Dim nPos3 As Integer
        Dim sBackup1 As String 'VB6.FixedLengthString
        Dim sBackup2 As String 'VB6.FixedLengthString
        Dim nFiles As Integer
        Dim nFileLen As Integer
        Dim nDateLen As Integer
        Dim sTmp4 As String 'VB6.FixedLengthString
        Dim nPos4 As Integer
        Dim sChangeName1 As String 'VB6.FixedLengthString
        Dim sChangeName2 As String
        Dim sChangeName3 As String 'VB6.FixedLengthString
        Dim sChangeName4 As String 'VB6.FixedLengthString
        Dim sExportFile As String
        Dim sPath As String
        Dim bCheck As Boolean
        Dim F1 As Object
        Dim Report_name As String
        Dim nOutput As Short
        Dim sReportType As String = String.Empty
        Dim export_dialog As CrystalDecisions.Shared.ExportFormatType
        Dim sExportName As String
        Dim sExt As String

        Dim sSQLGLReports As String
        Dim sFieldList As String
        Dim bReturn As Boolean
        Dim g_Arr As Object
        Dim grfield As CrystalDecisions.CrystalReports.Engine.FieldDefinition
        Dim lTemp As Integer
        Dim nTemp As Short
        Dim sFillName1 As String
        Dim nTempCalc As Object
        Dim sString1 As String
        Dim nIncr As Object
        Dim tmpControl As Windows.Forms.Control
        Dim nPos1Temp As Object
        Dim nPos2Temp As Object
        Dim nPos3Temp As Object
        Dim nPos4Temp As Object
        Dim nPos5Temp As Object
        Dim sReportName As String
        Dim nCnt As Object
        Dim sImportFile As String
        Dim nSecCount As Object
        Dim nTotalCount As Object
        Dim sPath1 As String
        Dim sFile As String
        Dim sData As String
        Dim nIndex As Object
        Dim nCount1 As Object
        Dim g_Rec As Object
        Dim aTmp As Object
        Dim nEnd As Object
        Dim nLastItem As Object
        Dim nGroup As Object
        Dim nCalc As Object
        Dim nGroupCnt As Object
        Dim nColCnt As Object 'Integer
        Dim nLenHeader As Object
        Dim nLastPage As Object

        Dim bFPeriod As Boolean
        Dim sAltDB As String
        Dim sCompany As String
        Dim sName504 As String
        Dim nGJField As Short
        Dim nSubTotalField As Short
        Dim nSunTotalField2 As Short
        Dim nGroupCntP As Short
        Dim nGroupCntT As Short
        Dim nGroupCntR As Short
        Dim nNumLevels As Short
        Dim nCurrIndex As Short
        Dim nLastRecord As Short
        Dim nPeriod As Short
        Dim nSearchPtr As Short

        Dim _GRX1 As String = "GRX1"
        Dim _GRX2 As String = "GRX2"
        Dim _GRX3 As String = "GRX3"
        Dim _GRX4 As String = "GRX4"

        ' ********************************************

        sSQL = String.Empty
        sFrom = String.Empty
        sTo = String.Empty
        sFrom1 = String.Empty
        sTo2 = String.Empty
        sCalcCol = String.Empty
        sCondCol = String.Empty
        sCompany = String.Empty
        sString = String.Empty
        sTmp = String.Empty
        sFrom = String.Empty
        sTo = String.Empty
        dbComp = New fennoNex.DbCompanyHelperDA
        GJV1 = New DataView
        GJV2 = New DataView
        GJV3 = New DataView
        GJV4 = New DataView
        GJV5 = New DataView
        MLG001 = New DataView
        MLG003 = New DataView
        Values22 = New DataView
        lLevel = 0
        lGrp = 0
        nSubPtr = 0
        _GRX1 = String.Empty
        _GRX2 = String.Empty
        _GRX3 = String.Empty
        _GRX4 = String.Empty
        nGJField = 0
        nSubTotalField = 0
        nSunTotalField2 = 0
        nGroupCntP = 0
        nGroupCntT = 0
        nGroupCntR = 0
        nNumLevels = 0
        nCurrIndex = 0
        nLastRecord = 0
        nPeriod = 0
        nSearchPtr = 0
        sExportFile = String.Empty
        sPDFFile = String.Empty
        ggrXSD = New GLXSD

        ' chk1 chooses between templates 31 and 3 of the GLR set. The chosen file name is also
        ' shown on the form.
        If frmGLJournal.chk1.Checked Then
            Filenames = GetReportFilename(31, "GLR")
            frmGLJournal.lblTemplate.Text = Filenames
        Else
            Filenames = GetReportFilename(3, "GLR")
            frmGLJournal.lblTemplate.Text = Filenames
        End If
        rptDoc.FileName = Filenames

        If Filenames <> "" Then

            ' The journal period runs from start to end of either the current or the previous
            ' calendar year, formatted with the global date format. The resulting strings fill the
            ' Doc_Acc_Start_Date and Doc_Acc_End_Date fields below.
            If globalVarsGL.g_nActYearCurrent Then
                sFrom = Format(globalVarsGL.g_dActCalStart, globalvars.g_sDateFormat)
                sTo = Format(globalVarsGL.g_dActCalEnd, globalvars.g_sDateFormat)
            Else
                sFrom = Format(globalVarsGL.g_dPrevCalStart, globalvars.g_sDateFormat)
                sTo = Format(globalVarsGL.g_dPrevCalEnd, globalvars.g_sDateFormat)
            End If

            ' On SQL Server, CreateJournalSQL returns a query that is run directly later.
            ' Elsewhere a temp table is created and CreateJournal(1, ...) fills it, and sAltDB
            ' then holds that table's name.
            Select Case modDeclares.g_nDatabaseType
                Case eDatabaseType.SQLServer
                    sAltDB = frmGLJournal.CreateJournalSQL()
                Case Else
                    sAltDB = CreateTemporaryTable("MLGTempGLJournal", 7, "")
                    frmGLJournal.CreateJournal(1, sAltDB)
            End Select

            Try
                ' As in ShowUnbalanced, only EN and SW load label arrays here. EN uses
                ' LoadReportArraysC(3, 0), which sets the pointers the title lookup below reads.
                Select Case globalvars.g_nLangNr
                    Case EN
                        LoadReportArraysC(3, 0)

                    Case DN
                    Case GR
                    Case SW
                        Erase nReportPtrs
                        LoadReportArrays1()

                    Case FR
                    Case SP
                End Select

                For Each fField In rptDoc.DataDefinition.FormulaFields
                    sReportFile = fField.Name
                    sFill = Mid$(sReportFile, 3, Len(sReportFile) - 3)
                    sFillName1 = Left$(sReportFile, 14)
                    If Left$(sReportFile, 3) = "Doc" Then
                        sTmp = String.Empty
                        Select Case sReportFile
                            Case "Doc_Label_Title"
                                ' EN reads the title through pointer nReportPtrs(1), and SW reads
                                ' fixed row 3. The other languages leave sTmp empty, so the
                                ' template's own title stays.
                                Select Case globalvars.g_nLangNr
                                    Case EN
                                        sTmp = sReportVars(nReportPtrs(1), 2)
                                        Exit Select
                                    Case DN
                                        Exit Select
                                    Case GR
                                        Exit Select
                                    Case SW
                                        sTmp = sReportVars(3, 2)
                                        Exit Select
                                    Case FR
                                        Exit Select
                                    Case SP
                                        Exit Select
                                End Select

                            Case "Doc_Acc_Start_Date"
                                sTmp = sFrom
                            Case "Doc_Acc_End_Date"
                                sTmp = sTo
                            Case "Doc_Date_Time"
                                ' The print stamp joins the short date and long time with " / ",
                                ' both formatted by current culture settings.
                                sTmp = Format(Now, "Short Date") & " / " & Format(Now, "Long Time")

                            Case Else

                                Try
                                    ' Fields not handled above are looked up by name. Nothing or
                                    ' an error gives empty text, and the field is left as
                                    ' designed.
                                    sTmp = ShowReportLabels(sReportFile, 1, 3)
                                    If sTmp Is Nothing Then
                                        sTmp = String.Empty
                                    End If

                                Catch e As Exception
                                    sTmp = ""
                                End Try

                        End Select

                        If sTmp.Length > 0 Then
                            ' Non-empty text is passed through F.CheckForQuote and wrapped in
                            ' single quotes so Crystal treats it as a string constant.
                            fField.Text = "'" & F.CheckForQuote(sTmp) & "'"
                        End If
                    Else
                        If Left$(sReportFile, 2) = "Co" Then

                            SendValues(fField, 3)

                        End If
                    End If
                Next
            Catch e As Exception

            End Try


            Try
                ' On SQL Server the query text from CreateJournalSQL is run as is, so its own
                ' ORDER BY, if any, decides the order. Elsewhere opt0 adds sorting by entry date;
                ' otherwise the temp table order is used.
                If modDeclares.g_nDatabaseType = eDatabaseType.SQLServer Then
                    sSQL = sAltDB
                    tb3 = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_COMPANY, sSQL)

                Else
                    If frmGLJournal.opt0.Checked Then
                        sSQL = "Select * from " & sAltDB & " order by Bkgentrydate"
                    Else
                        sSQL = "Select * from " & sAltDB & ""
                    End If
                    tb3 = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_COMPANY, sSQL)

                End If

                ' Renamed so Merge can place the rows in GLXSD's TempGLJournal table. Columns the
                ' schema lacks are dropped.
                tb3.TableName = "TempGLJournal"
                ggrXSD.Merge(tb3, True, MissingSchemaAction.Ignore)

            Catch ex As Exception
                ' Unlike the other data steps, a failure to read the journal rows stops the method
                ' here. It shows message 339, drops the temp tables, and closes and disposes the
                ' report first, because the Finally block below is not reached.
                MsgBox(g_Messages.ShowMessage(339), MsgBoxStyle.Information, globalvars.APP_NET_TITLE)
                g_DataFunctionsDB.DeleteTempTables(globalvars.g_lCompanyNr.ToString & "7")
                rptDoc.Close()
                rptDoc.Dispose()
                Exit Sub
            Finally
                tb3 = Nothing
            End Try

            Try
                tb3 = New DataTable
                ' The whole MLG004 table is merged as a second source for the report. If this read
                ' fails, the error is ignored and the journal still prints without it.
                sSQL = "Select * from " & "MLG004" & ""
                tb3 = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_COMPANY, sSQL)
                tb3.TableName = "MLG004"
                ggrXSD.Merge(tb3, True, MissingSchemaAction.Ignore)

            Catch ex As Exception

            Finally
                tb3 = Nothing
            End Try

            '==========================================
            '---------------------------
            ' Define connection between
            ' Report and DataSource
            '---------------------------
            Try
                ' Binds the merged dataset; a binding error is swallowed and output is still
                ' attempted.
                rptDoc.SetDataSource(ggrXSD)
            Catch ex As Exception

            End Try

            Try

                If bPreview = PREVIEW Then

                    frmPreview.crview.ReportSource = rptDoc
                    frmPreview.ShowDialog()
                    frmPreview.Dispose()

                ElseIf bPreview = PRINT_REP Then

                    ' One copy to the report's default printer; pages 0 to 0 mean the full report.
                    rptDoc.PrintToPrinter(1, False, CInt(0), CInt(0))

                ElseIf bPreview = EXPORT_TO_DISK Then

                    ' Extension and format follow nExport; for example, nExport 0 with "jrnl"
                    ' writes "jrnl.pdf". Unlisted values leave sPDFFile empty.
                    Select Case nExport
                        Case 0
                            export_dialog = CrystalDecisions.Shared.ExportFormatType.PortableDocFormat
                            sPDFFile = sExFile & ".pdf"

                        Case 1
                            export_dialog = CrystalDecisions.Shared.ExportFormatType.Excel
                            sPDFFile = sExFile & ".xls"

                        Case 2
                            export_dialog = CrystalDecisions.Shared.ExportFormatType.WordForWindows
                            sPDFFile = sExFile & ".doc"

                        Case 3
                            export_dialog = CrystalDecisions.Shared.ExportFormatType.RichText
                            sPDFFile = sExFile & ".rtf"

                        Case 4
                            export_dialog = CrystalDecisions.Shared.ExportFormatType.HTML32
                            sPDFFile = sExFile & ".html"

                        Case 5
                            export_dialog = CrystalDecisions.Shared.ExportFormatType.HTML40
                            sPDFFile = sExFile & ".html"


                    End Select

                    rptDoc.ExportToDisk(export_dialog, sPDFFile)
                    Process.Start(sPDFFile)

                ElseIf bPreview = SHOW_PRINT_DLG Then

                    print_dialog = New PrintDialog
                    print_dialog.Document = New Printing.PrintDocument
                    ' Only an OK result prints. Printer, copies and collation come from the
                    ' dialog, and the page range stays at its default 0, so every page prints.
                    If (print_dialog.ShowDialog() = DialogResult.OK) Then
                        rptDoc.PrintOptions.PrinterName = print_dialog.PrinterSettings.PrinterName
                        rptDoc.PrintToPrinter(print_dialog.PrinterSettings.Copies, print_dialog.PrinterSettings.Collate, print_dialog.PrinterSettings.FromPage, print_dialog.PrinterSettings.ToPage)
                    End If
                    print_dialog.Dispose()

                End If

            Catch ex As Exception

                ' Exit Sub here still runs the Finally block below.
                MsgBox(g_Messages.ShowMessage(339), MsgBoxStyle.Information, globalvars.APP_NET_TITLE)
                Exit Sub

            Finally

                If bFPeriod Then
                    bFPeriod = False
                    globalVarsGL.g_nActYearCurrent = True
                End If

                ' Runs after every output attempt, including after an error, so the company's
                ' suffix-7 temp tables and the report's resources are always released.
                g_DataFunctionsDB.DeleteTempTables(globalvars.g_lCompanyNr.ToString & "7")
                rptDoc.Close()
                rptDoc.Dispose()

            End Try

            rptDoc = Nothing

        End If

    End Sub

End Module
