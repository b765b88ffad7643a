' Builds a general-ledger report in Crystal Reports and sends it to the screen, a printer or a
' file, using the settings on frmPrintBox2GL. ShowBalance picks a report file and a report number
' from the form's check boxes and reads the period dates. It then fills temporary ledger tables,
' either through modGLFunctions3 routines or through the GL_CreatetblTemp stored procedure, and on
' the non-SQL path deletes balanced accounts unless all accounts are requested. It fills the
' report's formula fields with labels, dates and flags, then merges MLGTree, the temp table and
' MLG001 into a GLXSD dataset for the report. The shared flag globalVarsGL.g_nActYearCurrent may
' be cleared for one run; the final cleanup sets it back and deletes the company's temp tables.
Option Strict Off
Option Explicit On

Imports System.Data.Common
Imports System.Data.SqlClient
Imports inntRoutine = cymerix.fenmeTia3
Partial Module modGLReportFunctions


    ''' <summary>
    ''' bPreview selects the output: 1 preview, 2 default printer, 3 export to a file, 4 printer
    ''' chosen in a dialog. nOption switches between two report variants, and the from-date is read
    ''' only when nOption is 0. nExport and sExFile matter only for export, where sExFile is the
    ''' path without its extension.
    ''' </summary>
    Sub ShowBalance(ByVal bPreview As Short, ByVal nOption As Short, Optional ByVal nExport As Short = 0, Optional ByVal sExFile As String = "")
        Dim bYearChanged As Boolean
        Dim myReport As New CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim myDataSet1 As New DataSet("My Dataset")
        Dim dbHelper As fennoNex.DbCompanyHelperDA = New fennoNex.DbCompanyHelperDA
        ' Typed dataset that receives the extracted tables; Merge keeps only tables and columns
        ' its schema defines, so the names given to extracted tables must match it.
        Dim Dataset1 As GLXSD
        Dim dtExtract As New DataTable()
        ' The previous-period dates are set only when a comparison is enabled or a report number
        ' needs them; otherwise they keep the default Date value, which later code tests for
        ' through its year.
        Dim dtFromDt, dtToDt, dtPrevFromDt, dtPrevToDt As Date
        Dim Fld As CrystalDecisions.CrystalReports.Engine.FormulaFieldDefinition
        Dim sTabFilenm As String
        Dim LblText, sFldvalue, sFieldName, sFromDate, sTodate, sFromDt, sTodt, sTabName As String
        Dim sFile, sExportFile As String
        Dim nReportnr As Short
        ' Parameter list for the stored procedure, grown one slot at a time with ReDim Preserve,
        ' so the final order runs from index 0 to 16.
        Dim cmdDBparam() As DbParameter
        Dim dvSeL As New DataView
        Dim bTrial As Boolean
        Dim sSQL As String = String.Empty

        sExportFile = String.Empty

        ' Runs the MLGTree/MLG001 check with the arguments 0, 2 and 1 in that order, before any
        ' report is chosen; the same two tables are read into the dataset near the end.
        Call CheckMLGTreeAndMLG001(0)
        Call CheckMLGTreeAndMLG001(2)
        Call CheckMLGTreeAndMLG001(1)


        ' The report number comes from label text through GVal. Later steps may replace it, so the
        ' file choice and the data choice can use different numbers.
        nReportnr = modDeclares.F.GVal(frmPrintBox2GL.lblReportNr.Text)

        Dataset1 = New GLXSD()
        ' The later checks override the earlier ones. chk5 forces file 36 and report number 2,
        ' chk9 replaces the file with 58 or 59 depending on nOption, and chk12 picks the file
        ' again from the current nReportnr, which chk5 may already have set to 2.
        If frmPrintBox2GL.chk5.Checked = True Then
            sFile = modSFunctions.GetReportFilename(36, "GLR")
            nReportnr = 2
        Else
            sFile = modSFunctions.GetReportFilename(nReportnr, "GLR")
        End If
        If frmPrintBox2GL.chk9.Checked = True Then
            If nOption = 1 Then
                sFile = modSFunctions.GetReportFilename(58, "GLR")
            Else
                sFile = modSFunctions.GetReportFilename(59, "GLR")
            End If
        End If
        If frmPrintBox2GL.chk12.Checked = True Then sFile = modSFunctions.GetReportFilename(nReportnr, "GLR")
        ' Remaps report numbers after the file has been chosen, so the layout stays that of the
        ' original number while the temp tables and label arrays use the mapped one; for example
        ' 66 keeps its own file but builds data as report 8.
        If nReportnr = 66 Then nReportnr = 8
        If nReportnr = 67 Then nReportnr = 13
        If nReportnr = 68 Then nReportnr = 60
        If nReportnr = 69 Then nReportnr = 9
        If nReportnr = 70 Then nReportnr = 14
        If nReportnr = 71 Then nReportnr = 61

        ' 55 and 64 map to 1, and 56 and 65 map to 2. These numbers reach the else branch of
        ' CreatetblTemp and the label loaders as 1 or 2.
        If nReportnr = 55 Or nReportnr = 64 Then nReportnr = 1
        If nReportnr = 56 Or nReportnr = 65 Then nReportnr = 2

        ' Setting FileName loads the report definition whose formula fields are filled below; an
        ' empty name leaves before any table is built or any global flag is changed.
        myReport.FileName = sFile
        If sFile = "" Then Exit Sub
        ' With Option Strict Off the masked text converts implicitly to a Date. This part of the
        ' method lies outside any Try, so text that cannot be converted raises an error to the
        ' caller.
        dtToDt = frmPrintBox2GL.msk1.Text
        If nOption = 0 Then dtFromDt = frmPrintBox2GL.msk0.Text
        ' The previous-period dates come from msk2 and msk3 when those are shown. Otherwise they
        ' are derived from the current to-date, and the from-date is copied unchanged.
        If frmPrintBox2GL.chk1.Enabled And frmPrintBox2GL.chk1.Checked = True Then
            If frmPrintBox2GL.msk3.Visible = True Then
                dtPrevToDt = frmPrintBox2GL.msk3.Text
                If nOption = 0 Then dtPrevFromDt = frmPrintBox2GL.msk2.Text
            Else
                ' When the current year is not active, or nOption is 1, the comparison ends one
                ' year earlier. A to-date in month 6 gives the same day in month 6 of the previous
                ' year, while a to-date in month 12 gives 31 December of the previous year. With
                ' the current year active and nOption 0, the same to-date is used.
                If nOption = 1 Or Not globalVarsGL.g_nActYearCurrent Then
                    dtPrevToDt = DateSerial(Year(dtToDt) - 1, 12, 31)
                    If dtToDt.Month <> 12 Then dtPrevToDt = dtToDt.AddYears(-1)
                Else
                    dtPrevToDt = dtToDt
                End If
                If nOption = 0 Then dtPrevFromDt = dtFromDt
            End If
        End If

        bTrial = frmPrintBox2GL.chk0.Checked
        ' A to-date before the start of the active calendar switches the shared flag to the
        ' previous year for the rest of this run. bYearChanged records the switch so the Finally
        ' block can set the flag back.
        If globalVarsGL.g_nActYearCurrent And dtToDt < globalVarsGL.g_dActCalStart Then
            globalVarsGL.g_nActYearCurrent = False
            bYearChanged = True
        End If

        ' The accounting-year bounds printed on the report follow the flag as it stands after that
        ' switch. The to-date and from-date are formatted with the same application date format.
        If globalVarsGL.g_nActYearCurrent Then
            sFromDate = Format(globalVarsGL.g_dActCalStart, globalvars.g_sDateFormat)
            sTodate = Format(globalVarsGL.g_dActCalEnd, globalvars.g_sDateFormat)
        Else
            sFromDate = Format(globalVarsGL.g_dPrevCalStart, globalvars.g_sDateFormat)
            sTodate = Format(globalVarsGL.g_dPrevCalEnd, globalvars.g_sDateFormat)
        End If
        sFromDt = Format(dtFromDt, globalvars.g_sDateFormat)
        sTodt = Format(dtToDt, globalvars.g_sDateFormat)

        ' Database type 1 builds temp tables here only when chk10 is checked, and only for reports
        ' 60 and 61. In every other type-1 case the data comes later from the GL_CreatetblTemp
        ' stored procedure.
        Select Case g_nDatabaseType
            Case 1

                If frmPrintBox2GL.chk10.Checked = True Then
                    If nReportnr = 61 Then
                        ' The boolean passed to the builder is True when nOption is 0. The final
                        ' argument names the temp table number (13 or 14) and is not the report
                        ' number.
                        If nOption = 0 Then
                            modGLFunctions3.CreatetblTemp_SQL(dtFromDt, dtToDt, True, bTrial, 14)
                        Else
                            modGLFunctions3.CreatetblTemp_SQL(dtFromDt, dtToDt, False, bTrial, 14)
                        End If
                    ElseIf nReportnr = 60 Then
                        If nOption = 0 Then
                            modGLFunctions3.CreatetblTemp_SQL(dtFromDt, dtToDt, True, bTrial, 13)
                        Else
                            modGLFunctions3.CreatetblTemp_SQL(dtFromDt, dtToDt, False, bTrial, 13)
                        End If
                    End If
                    Select Case nReportnr
                        ' Report 60 adds two older comparison periods. PPY2 ends one year before
                        ' the to-date and PPY3 two years before, and both use the unshifted
                        ' previous from-date. For a to-date in year Y, the periods end in Y-1 and
                        ' Y-2.
                        Case 60
                            dtPrevToDt = DateSerial(Year(dtToDt) - 1, dtToDt.Month, dtToDt.Day)
                            modGLFunctions3.CreatetblTempPPY2_SQL(dtPrevFromDt, dtPrevToDt, False, bTrial, 13)
                            modGLFunctions3.CreatetblTempBudget_SQL(dtFromDt, dtToDt, False, 13)
                            dtPrevToDt = DateSerial(Year(dtPrevToDt) - 1, dtPrevToDt.Month, dtPrevToDt.Day)
                            modGLFunctions3.CreatetblTempPPY3_SQL(dtPrevFromDt, dtPrevToDt, False, bTrial, 13)
                        Case 61
                            ' Report 61 shifts the from-date back along with the to-date. PPY2
                            ' then covers the same range one year earlier, and PPY3 covers it two
                            ' years earlier.
                            dtPrevToDt = DateSerial(Year(dtToDt) - 1, Month(dtToDt), dtToDt.Day)
                            'Changed from select 2 year, select only 1 Year
                            'Replace start date money action 
                            'chanded to keep left column empty
                            dtPrevFromDt = dtFromDt.AddYears(-1)
                            modGLFunctions3.CreatetblTempPPY2_SQL(dtPrevFromDt, dtPrevToDt, True, bTrial, 13)
                            modGLFunctions3.CreatetblTempBudget_SQL(dtFromDt, dtToDt, True, 14)
                            dtPrevToDt = DateSerial(Year(dtPrevToDt) - 1, dtPrevToDt.Month, dtPrevToDt.Day)
                            dtPrevFromDt = dtPrevFromDt.AddYears(-1)
                            modGLFunctions3.CreatetblTempPPY3_SQL(dtPrevFromDt, dtPrevToDt, True, bTrial, 14)
                    End Select
                    ' The table name for 60 and 61 is set before nReportnr may be renumbered, so
                    ' the DELETE-free SQL path still knows which temp table was built.
                    If nReportnr = 60 Then
                        sTabName = "tbltemp" & 13
                    ElseIf nReportnr = 61 Then
                        sTabName = "tbltemp" & 14
                    End If
                    ' Without chk4 the report number becomes 13 or 14, which matches the table
                    ' name tblTemp13 or tblTemp14 given to the extracted data later. With chk4
                    ' checked the number stays 60 or 61.
                    If Not frmPrintBox2GL.chk4.Checked Then
                        If nReportnr = 60 Then
                            nReportnr = 13
                        ElseIf nReportnr = 61 Then
                            nReportnr = 14
                        End If
                    End If
                End If
            Case Else
                ' Non-SQL path: the main temp table is built from the current period for every
                ' report number. Reports 60 and 61 map to tables 13 and 14, and every other report
                ' uses its own number.
                If nReportnr = 61 Then
                    If nOption = 0 Then
                        modGLFunctions3.CreatetblTemp(dtFromDt, dtToDt, True, bTrial, 14)
                    Else
                        modGLFunctions3.CreatetblTemp(dtFromDt, dtToDt, False, bTrial, 14)
                    End If
                ElseIf nReportnr = 60 Then
                    If nOption = 0 Then
                        modGLFunctions3.CreatetblTemp(dtFromDt, dtToDt, True, bTrial, 13)
                    Else
                        modGLFunctions3.CreatetblTemp(dtFromDt, dtToDt, False, bTrial, 13)
                    End If
                Else
                    If nOption = 0 Then
                        modGLFunctions3.CreatetblTemp(dtFromDt, dtToDt, True, bTrial, nReportnr)
                    Else
                        modGLFunctions3.CreatetblTemp(dtFromDt, dtToDt, False, bTrial, nReportnr)
                    End If
                End If
                ' Adds the comparison data per report group. Reports 8, 9, 15, 17, 18 and 20 get
                ' previous-year rows, and 13, 14, 16, 17, 19 and 20 get budget rows. The boolean
                ' is False for 8, 13, 15, 16 and 17 and True for 9, 14, 18, 19 and 20.
                Select Case nReportnr
                    Case 8, 15
                        modGLFunctions3.CreatetblTempPY(dtPrevFromDt, dtPrevToDt, False, bTrial, nReportnr)
                    Case 13, 16
                        modGLFunctions3.CreatetblTempBudget(dtFromDt, dtToDt, False, nReportnr)
                    Case 17
                        modGLFunctions3.CreatetblTempPY(dtPrevFromDt, dtPrevToDt, False, bTrial, nReportnr)
                        modGLFunctions3.CreatetblTempBudget(dtFromDt, dtToDt, False, nReportnr)
                    Case 9, 18
                        modGLFunctions3.CreatetblTempPY(dtPrevFromDt, dtPrevToDt, True, bTrial, nReportnr)
                    Case 14, 19
                        modGLFunctions3.CreatetblTempBudget(dtFromDt, dtToDt, True, nReportnr)
                    Case 20
                        modGLFunctions3.CreatetblTempPY(dtPrevFromDt, dtPrevToDt, True, bTrial, nReportnr)
                        modGLFunctions3.CreatetblTempBudget(dtFromDt, dtToDt, True, nReportnr)

                    Case 60
                        ' Same two-step shift as on the SQL path. The to-date goes back one year
                        ' for PPY2 and a further year for PPY3, while the budget uses the current
                        ' period.
                        dtPrevToDt = DateSerial(Year(dtToDt) - 1, Month(dtToDt), dtToDt.Day)
                        modGLFunctions3.CreatetblTempPPY2_SQL(dtPrevFromDt, dtPrevToDt, False, bTrial, 13)
                        modGLFunctions3.CreatetblTempBudget(dtFromDt, dtToDt, False, 13)
                        dtPrevToDt = DateSerial(Year(dtPrevToDt) - 1, dtPrevToDt.Month, dtPrevToDt.Day)
                        modGLFunctions3.CreatetblTempPPY3_SQL(dtPrevFromDt, dtPrevToDt, False, bTrial, 13)
                    Case 61
                        dtPrevToDt = DateSerial(Year(dtToDt) - 1, Month(dtToDt), dtToDt.Day)
                        'changed  to show only 1 column to keep left column empty
                        dtPrevFromDt = dtFromDt.AddYears(-1)
                        modGLFunctions3.CreatetblTempPPY2_SQL(dtPrevFromDt, dtPrevToDt, True, bTrial, 14)
                        modGLFunctions3.CreatetblTempBudget(dtFromDt, dtToDt, True, 14)
                        dtPrevToDt = DateSerial(Year(dtPrevToDt) - 1, dtPrevToDt.Month, dtPrevToDt.Day)
                        dtPrevFromDt = dtPrevFromDt.AddYears(-1)

                        modGLFunctions3.CreatetblTempPPY3_SQL(dtPrevFromDt, dtPrevToDt, True, bTrial, 14)
                End Select
                If nReportnr = 60 Then
                    sTabName = "tbltemp" & 13
                ElseIf nReportnr = 61 Then
                    sTabName = "tbltemp" & 14
                Else
                    sTabName = "tbltemp" & nReportnr
                End If
                ' Unless all accounts are requested (chk4), whole accounts (Chanum) are deleted
                ' from the temp table when their summed debits equal their summed credits, with
                ' null counted as 0. Which sums must balance depends on the report and on the
                ' comparison option.
                If Not frmPrintBox2GL.chk4.Checked Then
                    If nReportnr = 60 Then
                        ' For 60 the current and previous sums must both balance and the budget
                        ' must be at most 0. For example, debit 100 against credit 100, with no
                        ' previous amounts and budget 0, is deleted, while a budget of 50 keeps
                        ' the account. The number then becomes 13 so it matches the table name.
                        sSQL = "DELETE * From " & globalVarsGL.g_sTempName & " WHERE (((Chanum) In (SELECT Chanum FROM " & globalVarsGL.g_sTempName & _
                " GROUP BY Chanum HAVING (((Sum(IIf(IsNull([SumOfBkgamountDebit]),0,[SumOfBkgamountDebit])))=Sum(IIf(IsNull([SumOfBkgamountCredit]),0,[SumOfBkgamountCredit]))) AND (Sum(IIf(IsNull([SumOfPrevamountDebit]),0,[SumOfPrevamountDebit])) =Sum(IIf(IsNull([SumOfPrevamountCredit]),0,[SumOfPrevamountCredit])))) AND (SumOfBudgetAmount <= 0) ORDER BY Chanum)));"
                        modDeclares.BLLDF.ExecuteSQL(1, sSQL)
                        nReportnr = 13
                    ElseIf nReportnr = 61 Then
                        sSQL = "DELETE * From " & globalVarsGL.g_sTempName & " WHERE (((Chanum) In (SELECT Chanum FROM " & globalVarsGL.g_sTempName & _
                " GROUP BY Chanum HAVING (((Sum(IIf(IsNull([SumOfBkgamountDebit]),0,[SumOfBkgamountDebit])))=Sum(IIf(IsNull([SumOfBkgamountCredit]),0,[SumOfBkgamountCredit]))) AND (Sum(IIf(IsNull([SumOfPrevamountDebit]),0,[SumOfPrevamountDebit])) =Sum(IIf(IsNull([SumOfPrevamountCredit]),0,[SumOfPrevamountCredit])))) AND (SumOfBudgetAmount <= 0) ORDER BY Chanum)));"
                        modDeclares.BLLDF.ExecuteSQL(1, sSQL)
                        nReportnr = 14
                    Else


                        ' With the previous-year comparison on, an account is kept if either the
                        ' current or the previous amounts do not balance. No budget test applies
                        ' here.
                        If frmPrintBox2GL.chk1.Checked = True Then
                            sSQL = "DELETE * From " & globalVarsGL.g_sTempName & " WHERE (((Chanum) In (SELECT Chanum FROM " & globalVarsGL.g_sTempName & _
                            " GROUP BY Chanum HAVING (((Sum(IIf(IsNull([SumOfBkgamountDebit]),0,[SumOfBkgamountDebit])))=Sum(IIf(IsNull([SumOfBkgamountCredit]),0,[SumOfBkgamountCredit]))) AND (Sum(IIf(IsNull([SumOfPrevamountDebit]),0,[SumOfPrevamountDebit])) =Sum(IIf(IsNull([SumOfPrevamountCredit]),0,[SumOfPrevamountCredit])))) ORDER BY Chanum)));"
                            modDeclares.BLLDF.ExecuteSQL(1, sSQL)
                        Else
                            'Avoid deleting of the text account when report is Money Action, Balance, without comparison, main account only
                            If sTabName = "tbltemp14" Or sTabName = "tbltemp13" Then
                                sSQL = "DELETE * From " & globalVarsGL.g_sTempName & " WHERE (((Chanum) In (SELECT Chanum FROM " & globalVarsGL.g_sTempName & _
                                " GROUP BY Chanum HAVING (((Sum(IIf(IsNull([SumOfBkgamountDebit]),0,[SumOfBkgamountDebit])))=Sum(IIf(IsNull([SumOfBkgamountCredit]),0,[SumOfBkgamountCredit])))) AND (SumOfBudgetAmount <= 0) ORDER BY Chanum)));"
                                modDeclares.BLLDF.ExecuteSQL(1, sSQL)
                            Else


                                sSQL = "DELETE * From " & globalVarsGL.g_sTempName & " WHERE (((Chanum) In (SELECT Chanum FROM " & globalVarsGL.g_sTempName & _
                                " GROUP BY Chanum HAVING (((Sum(IIf(IsNull([SumOfBkgamountDebit]),0,[SumOfBkgamountDebit])))=Sum(IIf(IsNull([SumOfBkgamountCredit]),0,[SumOfBkgamountCredit])))) ORDER BY Chanum)));"
                                modDeclares.BLLDF.ExecuteSQL(1, sSQL)
                            End If
                        End If

                    End If
                End If

        End Select


        Try
            ' Loads the label arrays for the report language. Language 1 picks the A or B loader
            ' by nOption and fills nReportPtrs, which the title lookup below indexes. Language 4
            ' clears nReportPtrs and reloads. Languages 2 and 3 load nothing here.
            Select Case globalvars.g_nLangNr
                Case 1
                    If nOption = 1 Then
                        modGLReportsFunctions1.LoadReportArraysA(nReportnr, 0)
                    Else
                        modGLReportsFunctions1.LoadReportArraysB(nReportnr, 0)
                    End If
                Case 2
                Case 3

                Case 4
                    nReportPtrs = Nothing
                    modGLReportsFunctions1.LoadReportArrays1()
            End Select
            ' A single Try wraps the whole loop, so an error outside the per-label Try stops the
            ' loop, and the fields not yet reached keep their design-time formulas.
            For Each Fld In myReport.DataDefinition.FormulaFields
                sFieldName = Fld.Name
                sTabFilenm = Mid(sFieldName, 3, Len(sFieldName) - 3)


                ' Fields whose names start with "Doc" receive label or date text. A few named
                ' fields and every other field starting with "Co" get company data or flags.
                If Left(sFieldName, 3) = "Doc" Then
                    LblText = String.Empty
                    Select Case sFieldName
                        Case "Doc_Label_Title"
                            Select Case globalvars.g_nLangNr
                                Case 1
                                    ' chk6 selects the label keys 77 and 76 in place of 72 and 71.
                                    ' For language 1, the fetched text is then replaced by column
                                    ' 2 of the sReportVars row that nReportPtrs(1) points to.
                                    If frmPrintBox2GL.chk6.Checked = True Then
                                        If nOption = 0 Then
                                            LblText = modSFunctions.ShowReportLabels("Doc_Label_Title_77", 1, 3)
                                        Else
                                            LblText = modSFunctions.ShowReportLabels("Doc_Label_Title_76", 1, 3)
                                        End If
                                        Select Case sFieldName
                                            Case "Doc_Label_Title"
                                                LblText = sReportVars(nReportPtrs(1), 2)
                                        End Select
                                    Else
                                        If nOption = 0 Then
                                            LblText = modSFunctions.ShowReportLabels("Doc_Label_Titel_72", 1, 3)
                                        Else
                                            LblText = modSFunctions.ShowReportLabels("Doc_Label_Title_71", 1, 3)
                                        End If


                                        Select Case sFieldName
                                            Case "Doc_Label_Title"
                                                LblText = sReportVars(nReportPtrs(1), 2)
                                        End Select
                                    End If
                                Case 2

                                Case 3

                                Case 4

                                    If frmPrintBox2GL.chk6.Checked = True Then
                                        If nOption = 0 Then
                                            LblText = modSFunctions.ShowReportLabels("Doc_Label_Title_77", 1, 3)
                                        Else
                                            LblText = modSFunctions.ShowReportLabels("Doc_Label_Title_76", 1, 3)
                                        End If
                                    Else
                                        If nOption = 0 Then
                                            LblText = modSFunctions.ShowReportLabels("Doc_Label_Title_72", 1, 3)
                                        Else
                                            LblText = modSFunctions.ShowReportLabels("Doc_Label_Title_71", 1, 3)
                                        End If
                                    End If

                            End Select
                        ' The accounting-year bounds come from the active or previous calendar
                        ' chosen above. The start and end dates are the selected period.
                        Case "Doc_Acc_Start_Date"
                            LblText = sFromDate
                        Case "Doc_Acc_End_Date"
                            LblText = sTodate
                        Case "Doc_Date_Time"
                            LblText = Format(Now(), "Short Date") & " / " & Format(Now, "Long Time")
                        Case "Doc_Start_Date"
                            LblText = sFromDt
                        ' String Select Case compares case by case, so this branch matches the
                        ' field spelled with "DAte" separately from the one above it.
                        Case "Doc_Start_DAte"
                            LblText = sFromDt
                        Case "Doc_End_Date"
                            LblText = sTodt
                        ' Any other Doc field is looked up as a report label by its own name. A
                        ' missing label or a failed lookup leaves the text empty.
                        Case Else
                            Try
                                LblText = modSFunctions.ShowReportLabels(sFieldName, 1, 3)
                                If LblText Is Nothing Then
                                    LblText = String.Empty
                                End If
                            Catch ex As Exception
                                LblText = ""
                            End Try
                    End Select
                    ' Only non-empty text replaces the formula, so a field without a label keeps
                    ' its design-time content. The text is passed through CheckForQuote and
                    ' wrapped in single quotes so the report reads it as a string literal.
                    If LblText.Length > 0 Then Fld.Text = "'" & F.CheckForQuote(LblText) & "'"
                Else
                    If sFieldName = "C_Add_Title" Then 'COMPANY ADDRESS
                        sFldvalue = frmPrintBox2GL.txt0.Text 'ComName
                        Fld.Text = "'" & F.CheckForQuote(sFldvalue) & "'"
                    Else
                        ' bShowAll and bHideAccounts are set to the numeric text -1 or 0,
                        ' following chk4 and chk11.
                        If sFieldName = "bShowAll" Then
                            If frmPrintBox2GL.chk4.Checked Then
                                sFldvalue = "-1"
                            Else
                                sFldvalue = "0"
                            End If
                            Fld.Text = sFldvalue
                        Else
                            If sFieldName = "bHideAccounts" Then
                                If frmPrintBox2GL.chk11.Checked Then
                                    sFldvalue = "-1"
                                Else
                                    sFldvalue = "0"
                                End If
                                Fld.Text = sFldvalue
                            Else
                                ' Other fields starting with "Co" are filled by SendValues. The
                                ' "C_Add_Title" check above catches that name first, because it
                                ' does not start with "Co".
                                If Left(sFieldName, 2) = "Co" Then 'COMPANY ADDRESS
                                    modSFunctions.SendValues(Fld, 3)
                                End If
                            End If
                        End If
                    End If
                End If

            Next Fld
        Catch ex As Exception

        End Try


        ' Each table load has its own Try, so a failed query leaves only that table out of the
        ' dataset, and the report still binds to whatever was merged.
        Try
            sSQL = "Select * from MLGTree"
            dtExtract = modDeclares.BLLDF.ExecuteDataTable(1, sSQL)
            dtExtract.TableName = "MLGTree"
            Dataset1.Merge(dtExtract, True, MissingSchemaAction.Ignore)

        Catch ex As Exception

        Finally
            dtExtract = Nothing
        End Try

        Try

            ' Database type 0 reads the temp table directly. This is the same table that the
            ' DELETE statements above pruned.
            dtExtract = New DataTable()

            sSQL = "SELECT * FROM " & globalVarsGL.g_sTempName & ""
            If g_nDatabaseType = 0 Then

                dtExtract = BLLDF.ExecuteDataTable(1, sSQL)
            Else
                If frmPrintBox2GL.chk10.Checked = True Then
                    'changed because the column name is replaced with array column
                    sSQL = "SELECT * FROM dbo.[" & globalVarsGL.g_sTempName & "]"
                    dtExtract = BLLDF.ExecuteDataTable(1, sSQL)
                Else
                    ' Without chk10 the SQL data comes from the stored procedure. Dates are passed
                    ' as text built from the Date values, with DbType.DateTime, and the two year
                    ' parameters are wrapped in two single-quote characters on each side.
                    sSQL = "GL_CreatetblTemp"
                    ReDim Preserve cmdDBparam(0)
                    cmdDBparam(0) = dbHelper.CreateParameter("@A_DateFrom_DT", DbType.DateTime, "" & dtFromDt & "")
                    ReDim Preserve cmdDBparam(1)
                    cmdDBparam(1) = dbHelper.CreateParameter("@A_DateTo_DT", DbType.DateTime, "" & dtToDt & "")
                    ReDim Preserve cmdDBparam(2)
                    ' With nOption 0 outside the active year, an empty g_sPrevPrevYear sends
                    ' DBNull as the previous-period start. Every other case sends the previous
                    ' from-date.
                    If nOption = 0 And Not globalVarsGL.g_nActYearCurrent Then
                        If globalVarsGL.g_sPrevPrevYear <> "" Then
                            If IsDate(dtPrevFromDt) Then
                                cmdDBparam(2) = dbHelper.CreateParameter("@A_DateFromPY_DT", DbType.DateTime, "" & dtPrevFromDt & "")
                            ElseIf IsDate(dtFromDt) Then
                                cmdDBparam(2) = dbHelper.CreateParameter("@A_DateFromPY_DT", DbType.DateTime, "" & dtFromDt & "")
                            End If
                        Else
                            cmdDBparam(2) = dbHelper.CreateParameter("@A_DateFromPY_DT", DbType.DateTime, DBNull.Value)
                        End If
                    Else
                        If IsDate(dtPrevFromDt) Then
                            cmdDBparam(2) = dbHelper.CreateParameter("@A_DateFromPY_DT", DbType.DateTime, "" & dtPrevFromDt & "")
                        ElseIf IsDate(dtFromDt) Then
                            cmdDBparam(2) = dbHelper.CreateParameter("@A_DateFromPY_DT", DbType.DateTime, "" & dtFromDt & "")
                        End If

                    End If
                    ReDim Preserve cmdDBparam(3)
                    If IsDate(dtPrevToDt) Then
                        cmdDBparam(3) = dbHelper.CreateParameter("@A_DateToPY_DT", DbType.DateTime, "" & dtPrevToDt & "")
                    ElseIf IsDate(dtToDt) Then
                        cmdDBparam(3) = dbHelper.CreateParameter("@A_DateToPY_DT", DbType.DateTime, "" & dtToDt & "")
                    End If
                    ' In the active year the current and previous accounting periods come directly
                    ' from the two stored calendars, and IsPrevYear is False.
                    If globalVarsGL.g_nActYearCurrent Then
                        ReDim Preserve cmdDBparam(4)
                        cmdDBparam(4) = dbHelper.CreateParameter("@A_AcctStart_DT", DbType.DateTime, "" & globalVarsGL.g_dActCalStart & "")
                        ReDim Preserve cmdDBparam(5)
                        cmdDBparam(5) = dbHelper.CreateParameter("@A_AcctEnd_DT", DbType.DateTime, "" & globalVarsGL.g_dActCalEnd & "")
                        ReDim Preserve cmdDBparam(6)
                        cmdDBparam(6) = dbHelper.CreateParameter("@A_AcctYear_VC", DbType.String, "''" & globalVarsGL.g_sActYear & "''")
                        ReDim Preserve cmdDBparam(7)
                        cmdDBparam(7) = dbHelper.CreateParameter("@A_AcctStartPY_DT", DbType.DateTime, "" & globalVarsGL.g_dPrevCalStart & "")
                        ReDim Preserve cmdDBparam(8)
                        cmdDBparam(8) = dbHelper.CreateParameter("@A_AcctEndPY_DT", DbType.DateTime, "" & globalVarsGL.g_dPrevCalEnd & "")
                        ReDim Preserve cmdDBparam(9)
                        cmdDBparam(9) = dbHelper.CreateParameter("@A_PrevYear_VC", DbType.String, "''" & globalVarsGL.g_sPrevYear & "''")
                        ReDim Preserve cmdDBparam(10)
                        cmdDBparam(10) = dbHelper.CreateParameter("@A_IsPrevYear_BT", DbType.Boolean, False)
                    Else
                        ' With Option Strict Off the year string compares numerically. If the
                        ' stored previous year lies after the to-date year, both previous-calendar
                        ' bounds shift back by the difference; a previous year two above the
                        ' to-date year gives nPrev = -2, so both bounds move back two years.
                        If globalVarsGL.g_sPrevYear > dtToDt.Year Then
                            Dim nPrev As Short
                            nPrev = dtToDt.Year - globalVarsGL.g_sPrevYear
                            ReDim Preserve cmdDBparam(4)
                            cmdDBparam(4) = dbHelper.CreateParameter("@A_AcctStart_DT", DbType.DateTime, "" & globalVarsGL.g_dPrevCalStart.AddYears(nPrev) & "")
                            ReDim Preserve cmdDBparam(5)
                            cmdDBparam(5) = dbHelper.CreateParameter("@A_AcctEnd_DT", DbType.DateTime, "" & globalVarsGL.g_dPrevCalEnd.AddYears(nPrev) & "")
                            ReDim Preserve cmdDBparam(6)
                            cmdDBparam(6) = dbHelper.CreateParameter("@A_AcctYear_VC", DbType.String, "''" & dtToDt.Year & "''")
                        Else
                            ReDim Preserve cmdDBparam(4)
                            cmdDBparam(4) = dbHelper.CreateParameter("@A_AcctStart_DT", DbType.DateTime, "" & globalVarsGL.g_dPrevCalStart & "")
                            ReDim Preserve cmdDBparam(5)
                            cmdDBparam(5) = dbHelper.CreateParameter("@A_AcctEnd_DT", DbType.DateTime, "" & globalVarsGL.g_dPrevCalEnd & "")
                            ReDim Preserve cmdDBparam(6)
                            cmdDBparam(6) = dbHelper.CreateParameter("@A_AcctYear_VC", DbType.String, "''" & globalVarsGL.g_sPrevYear & "''")
                        End If
                        If nOption = 1 Or Not globalVarsGL.g_nActYearCurrent Then

                            If globalVarsGL.g_sPrevPrevYear <> "" Then

                                ' When g_sPrevPrevYear lies after the comparison year, the bounds
                                ' of the calendar year g_sPrevPrevYear move back by the
                                ' difference. A comparison to-date still at its default value
                                ' (year 1) skips the shift and uses that full calendar year
                                ' unchanged.
                                If globalVarsGL.g_sPrevPrevYear > dtPrevToDt.Year Then


                                    If dtPrevToDt.Year < 2 Then
                                        ReDim Preserve cmdDBparam(7)
                                        cmdDBparam(7) = dbHelper.CreateParameter("@A_AcctStartPY_DT", DbType.DateTime, "" & DateSerial(globalVarsGL.g_sPrevPrevYear, 1, 1) & "")
                                        ReDim Preserve cmdDBparam(8)
                                        cmdDBparam(8) = dbHelper.CreateParameter("@A_AcctEndPY_DT", DbType.DateTime, "" & DateSerial(globalVarsGL.g_sPrevPrevYear, 12, 31) & "")
                                    Else
                                        Dim nPrevPrev As Short
                                        nPrevPrev = dtPrevToDt.Year - globalVarsGL.g_sPrevPrevYear
                                        ReDim Preserve cmdDBparam(7)
                                        cmdDBparam(7) = dbHelper.CreateParameter("@A_AcctStartPY_DT", DbType.DateTime, "" & DateSerial(globalVarsGL.g_sPrevPrevYear, 1, 1).AddYears(nPrevPrev) & "")
                                        ReDim Preserve cmdDBparam(8)
                                        cmdDBparam(8) = dbHelper.CreateParameter("@A_AcctEndPY_DT", DbType.DateTime, "" & DateSerial(globalVarsGL.g_sPrevPrevYear, 12, 31).AddYears(nPrevPrev) & "")
                                    End If
                                Else
                                    ReDim Preserve cmdDBparam(7)
                                    cmdDBparam(7) = dbHelper.CreateParameter("@A_AcctStartPY_DT", DbType.DateTime, "" & DateSerial(globalVarsGL.g_sPrevPrevYear, 1, 1) & "")
                                    ReDim Preserve cmdDBparam(8)
                                    cmdDBparam(8) = dbHelper.CreateParameter("@A_AcctEndPY_DT", DbType.DateTime, "" & DateSerial(globalVarsGL.g_sPrevPrevYear, 12, 31) & "")
                                End If
                            Else
                                ReDim Preserve cmdDBparam(7)
                                cmdDBparam(7) = dbHelper.CreateParameter("@A_AcctStartPY_DT", DbType.DateTime, DBNull.Value)
                                ReDim Preserve cmdDBparam(8)
                                cmdDBparam(8) = dbHelper.CreateParameter("@A_AcctEndPY_DT", DbType.DateTime, DBNull.Value)

                            End If
                        Else
                            ReDim Preserve cmdDBparam(7)
                            cmdDBparam(7) = dbHelper.CreateParameter("@A_AcctStartPY_DT", DbType.DateTime, DBNull.Value)
                            ReDim Preserve cmdDBparam(8)
                            cmdDBparam(8) = dbHelper.CreateParameter("@A_AcctEndPY_DT", DbType.DateTime, DBNull.Value)

                        End If
                        If globalVarsGL.g_sPrevPrevYear <> "" Then

                            ' nPrevPrev is the gap, so g_sPrevPrevYear minus the gap equals the
                            ' comparison year itself. For example, a g_sPrevPrevYear three above
                            ' the comparison year sends the comparison year.
                            If globalVarsGL.g_sPrevPrevYear > dtPrevToDt.Year Then
                                Dim nPrevPrev As Short
                                nPrevPrev = globalVarsGL.g_sPrevPrevYear - dtPrevToDt.Year
                                ReDim Preserve cmdDBparam(9)
                                cmdDBparam(9) = dbHelper.CreateParameter("@A_PrevYear_VC", DbType.String, "''" & globalVarsGL.g_sPrevPrevYear - nPrevPrev & "''")
                            Else
                                ReDim Preserve cmdDBparam(9)
                                cmdDBparam(9) = dbHelper.CreateParameter("@A_PrevYear_VC", DbType.String, "''" & globalVarsGL.g_sPrevPrevYear & "''")
                            End If
                        Else
                            ReDim Preserve cmdDBparam(9)
                            cmdDBparam(9) = dbHelper.CreateParameter("@A_PrevYear_VC", DbType.String, DBNull.Value)
                        End If
                        If nOption = 1 Or Not globalVarsGL.g_nActYearCurrent Then
                            ReDim Preserve cmdDBparam(10)
                            cmdDBparam(10) = dbHelper.CreateParameter("@A_IsPrevYear_BT", DbType.Boolean, False)
                        Else
                            ReDim Preserve cmdDBparam(10)
                            cmdDBparam(10) = dbHelper.CreateParameter("@A_IsPrevYear_BT", DbType.Boolean, True)
                        End If
                    End If
                    ReDim Preserve cmdDBparam(11)
                    ' IsIncome is True when nOption is 0. The budget and previous-year flags
                    ' require their check box to be checked, enabled and visible.
                    cmdDBparam(11) = dbHelper.CreateParameter("@A_IsIncome_BT", DbType.Boolean, nOption = 0)
                    ReDim Preserve cmdDBparam(12)
                    cmdDBparam(12) = dbHelper.CreateParameter("@A_ShowTrial_BT", DbType.Boolean, bTrial)
                    ReDim Preserve cmdDBparam(13)
                    cmdDBparam(13) = dbHelper.CreateParameter("@A_ShowBudget_BT", DbType.Boolean, frmPrintBox2GL.chk2.Checked And frmPrintBox2GL.chk2.Enabled And frmPrintBox2GL.chk2.Visible)
                    ReDim Preserve cmdDBparam(14)
                    cmdDBparam(14) = dbHelper.CreateParameter("@A_ShowPrevYear_BT", DbType.Boolean, frmPrintBox2GL.chk1.Checked And frmPrintBox2GL.chk1.Enabled And frmPrintBox2GL.chk1.Visible)
                    ReDim Preserve cmdDBparam(15)
                    ' A checked comparison box forces ShowAll on. Otherwise ShowAll follows chk4.
                    If frmPrintBox2GL.chk1.Checked Then
                        cmdDBparam(15) = dbHelper.CreateParameter("@A_ShowAll_BT", DbType.Boolean, True)
                    Else
                        cmdDBparam(15) = dbHelper.CreateParameter("@A_ShowAll_BT", DbType.Boolean, frmPrintBox2GL.chk4.Checked)
                    End If

                    ReDim Preserve cmdDBparam(16)
                    ' The stored SQL filter is sent only when chk3 is both enabled and checked;
                    ' otherwise an empty string is sent.
                    If frmPrintBox2GL.chk3.Enabled And frmPrintBox2GL.chk3.Checked Then
                        cmdDBparam(16) = dbHelper.CreateParameter("@A_Filter_VC", DbType.String, globalVarsGL.g_sSQLFilter)
                    Else
                        cmdDBparam(16) = dbHelper.CreateParameter("@A_Filter_VC", DbType.String, "")
                    End If
                    dtExtract = BLLDF.ExecuteStoredProcedureData(1, sSQL, cmdDBparam)
                End If
            End If
            ' The table is named from the current report number, for example "tblTemp13". Only a
            ' name that GLXSD defines brings its rows into the report.
            dtExtract.TableName = "tblTemp" & Format(nReportnr, "")
            Dataset1.Merge(dtExtract, True, MissingSchemaAction.Ignore)
        Catch ex As Exception

        Finally
            dtExtract = Nothing
        End Try


        Try
            dtExtract = New DataTable()
            sSQL = "Select * from MLG001"

            dtExtract = BLLDF.ExecuteDataTable(1, sSQL)
            dtExtract.TableName = "MLG001"
            Dataset1.Merge(dtExtract, True, MissingSchemaAction.Ignore)
        Catch ex As Exception

        Finally
            dtExtract = Nothing
        End Try

        Dim oldMargin As CrystalDecisions.Shared.PageMargins = myReport.PrintOptions.PageMargins

        Try
            ' Binding the dataset after the formulas are set gives the report all three merged
            ' tables. Any binding error is caught and ignored.
            myReport.SetDataSource(Dataset1)
        Catch ex As Exception

        End Try

        Try
            If bPreview = 1 Then
                frmPreview.crview.ReportSource = myReport
                frmPreview.ShowDialog()
                frmPreview.Dispose()
            ElseIf bPreview = 2 Then
                ' Prints one uncollated copy; page bounds of 0 and 0 ask Crystal Reports for all
                ' pages.
                myReport.PrintToPrinter(1, False, 0, 0)
            ElseIf bPreview = 3 Then
                Dim oFormat As CrystalDecisions.Shared.ExportFormatType
                ' Each export type from 0 to 5 sets a format and a file extension; types 4 and 5
                ' both write .html, using HTML 3.2 and HTML 4.0. The exported file is then opened
                ' with the application Windows associates with its extension.
                Select Case nExport
                    Case 0 'PDF
                        oFormat = CrystalDecisions.Shared.ExportFormatType.PortableDocFormat
                        sExportFile = sExFile & ".pdf"
                    Case 1 'Excel
                        oFormat = CrystalDecisions.Shared.ExportFormatType.Excel
                        sExportFile = sExFile & ".xls"
                    Case 2 'Word
                        oFormat = CrystalDecisions.Shared.ExportFormatType.WordForWindows
                        sExportFile = sExFile & ".doc"
                    Case 3 'rtf
                        oFormat = CrystalDecisions.Shared.ExportFormatType.RichText
                        sExportFile = sExFile & ".rtf"
                    Case 4 'Html
                        oFormat = CrystalDecisions.Shared.ExportFormatType.HTML32
                        sExportFile = sExFile & ".html"
                    Case 5
                        oFormat = CrystalDecisions.Shared.ExportFormatType.HTML40
                        sExportFile = sExFile & ".html"
                End Select

                myReport.ExportToDisk(oFormat, sExportFile)
                System.Diagnostics.Process.Start(sExportFile)
            ElseIf bPreview = 4 Then
                Dim oPD As PrintDialog = New PrintDialog()
                oPD.Document = New System.Drawing.Printing.PrintDocument()
                If oPD.ShowDialog() = DialogResult.OK Then
                    ' The printer, copy count, collation and page range all come from the user's
                    ' choice in the dialog. Cancelling prints nothing.
                    myReport.PrintOptions.PrinterName = oPD.PrinterSettings.PrinterName
                    myReport.PrintToPrinter(CType(oPD.PrinterSettings.Copies, Integer), oPD.PrinterSettings.Collate, _
                                            oPD.PrinterSettings.FromPage, oPD.PrinterSettings.ToPage)
                End If
                oPD.Dispose()
            End If
        Catch ex As Exception
            ' Any error in the output step shows message 339 and leaves the method, but the
            ' Finally block below still runs first.
            MsgBox(g_Messages.ShowMessage(339), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, globalvars.APP_NET_TITLE)
            Exit Sub

        Finally
            ' Cleanup always runs after output. It closes and disposes the report, detaches the
            ' viewer, restores the active-year flag if this run cleared it, and deletes the temp
            ' tables for the key formed from the company number followed by "7".
            frmPreview.crview.Refresh()
            myReport.Close()
            myReport.Dispose()
            myReport = Nothing
            frmPreview.crview.ReportSource = myReport
            If bYearChanged Then
                bYearChanged = False
                globalVarsGL.g_nActYearCurrent = True
            End If
            g_DataFunctionsDB.DeleteTempTables(globalvars.g_lCompanyNr.ToString & "7")
        End Try
        myReport = Nothing


    End Sub

End Module
