' Handles the toolbar buttons of the recording form through one click handler, which turns the
' clicked button's name into a number and branches on it. The branches open dialogs (print,
' filter, sort, standing bookings, imports, transient bookings), edit or delete lines, save a
' voucher, exchange debit and credit, copy stored lines into new transactions, and export the main
' grid to an Excel workbook. Most branches work through form state: lblMode is set to "Add", the
' account boxes txt0 and txt1 are filled, and flags such as bExchange, bOption, bShowVATCode and
' bVATFlag are set before txt_LostFoc, tsbMenu_Click or cmd_Click runs, then cleared again, so the
' order of these steps matters. Unless a branch leaves with Exit Sub, the handler ends by clearing
' its filter strings and calling TransientBooking.
Option Compare Text
Option Explicit On

#Region "Imports"
Imports Newtonsoft.Json
Imports System.IO
Imports System.Reflection
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports inntact.fennoNex

Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports System.Data.Common
Imports System.Drawing.Imaging
Imports System.IO.File
Imports System.IO.Path
Imports inntact.vallaTro
Imports inntact.melraNo
Imports quanoNex
Imports Microsoft.Office.Interop
#End Region

Partial Public Class frmRecording
    Inherits System.Windows.Forms.Form

#Region "Eventhandlers"
    ''' <summary>
    ''' One handler serves btn0 to btn14, btn16 to btn19 and btn21, and the Select below branches on
    ''' the button's number. No Case exists for 15 or 20, and neither btn15 nor btn20 is in the
    ''' Handles list. The outer Try ends the handler without a message on any exception that a
    ''' branch does not catch itself.
    ''' </summary>
    Private Sub btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn6.Click, btn5.Click, btn4.Click, btn3.Click, btn2.Click, btn1.Click, btn0.Click, btn7.Click, btn8.Click, btn9.Click, btn11.Click, btn10.Click, btn12.Click, btn14.Click, btn13.Click, btn16.Click, btn17.Click, btn18.Click, btn19.Click, btn21.Click
        Dim nIndex As Short
        Dim strIN, strFlex As String
        Dim strAcctNum As String = String.Empty, StrAcctNumOpp As String = String.Empty
        ' Filled by FindADORecord or replaced by a query result in several branches. Each branch
        ' reads only row 0 of it, except the transient copy, which walks every row.
        Dim a_dvRecords As New DataView
        Dim lVoucher As String
        Dim nFlexIndex As Short
        Try
            ' The number comes from the sender's name through F.GVal, and Select Case uses it
            ' once. Case 11 later reuses nIndex as a loop counter, which does not affect the
            ' branch already chosen.
            nIndex = F.GVal(sender.name)

            Select Case nIndex
                Case 0 : If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), "7.11.00.000", 0, 0) Then
                    End If
                ' Edits the selected line. m_index picks the grid whose double-click handler loads
                ' it: grd0 after an access check, grd2, or grd1. Both edit buttons are disabled
                ' afterwards whichever grid was used.
                Case 1
                    Select Case m_index
                        Case 0 : If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), "7.11.00.000", -1, 0) Then grd0_CellDoubleClick(grd0, Nothing)
                        Case 1 : grd2_DoubleClick(grd2, Nothing)
                        Case 2 : grd1_CellDoubleClick(grd1, Nothing)
                    End Select
                    btn1.Enabled = False
                    btn2.Enabled = False
                ' Deletes according to m_index: a line of grd0, the data behind grd2 after its own
                ' access check, or, for m_index 2, either the menu entry when txtR0 is empty or a
                ' click on cmd8 when it holds text.
                Case 2
                    btn1.Enabled = False
                    btn2.Enabled = False
                    If m_index = 0 Then
                        DeleteLine()
                    ElseIf m_index = 1 Then
                        If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), "7.11.01.000", 0, 0) Then
                            SB_DelData()
                            If Not bBlankRowPresent Then txtR0.Focus()
                        End If
                        ' The buttons come back only while grd2 still has rows. For example,
                        ' removing the last remaining line leaves RowCount at 0 and both buttons
                        ' disabled.
                        btn1.Enabled = grd2.RowCount > 0
                        btn2.Enabled = grd2.RowCount > 0
                    ElseIf m_index = 2 Then
                        If F.Length(txtR0.Text) <= 0 Then
                            R_DeleteMenu()
                        Else
                            cmdR_Click(cmd8, Nothing)
                        End If
                    End If
                    ' For every m_index, the last row of grd2 is then removed and SB_TotalGrid
                    ' recomputes the totals. An error here is caught locally, so the handler still
                    ' reaches TransientBooking.
                    Try
                        If grd2.RowCount > 0 Then
                            grd2.Rows.RemoveAt(grd2.Rows.Count - 1)
                        End If
                        SB_TotalGrid()


                    Catch ex As Exception
                    End Try

                Case 3 : If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), "7.11.00.000", 0, 0) Then
                    End If
                Case 4 : If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), "7.11.00.000", 0, 0) Then
                    End If
                ' Opens the print dialog for the active booking year. g_nActYearCurrent chooses
                ' between the current and previous calendar bounds, and these prefill the dialog's
                ' date range.
                Case 5
                    Dim dStartDate As Date
                    Dim dEndDate As Date
                    If globalVarsGL.g_nActYearCurrent Then   'If  the current year is selected as Active Year then take the start date 
                        dStartDate = globalVarsGL.g_dActCalStart
                        dEndDate = globalVarsGL.g_dActCalEnd
                    Else
                        dStartDate = globalVarsGL.g_dPrevCalStart   'If  the Previous year is selected as Active Year then take the start date 
                        dEndDate = globalVarsGL.g_dPrevCalEnd
                    End If
                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), "7.30.03.000", 0, 0) Then
                        frmPrintBox4GL.SetMode = 1
                        frmPrintBox4GL.Text = F.StripULine(btn5.Text)
                        frmPrintBox4GL.lblOrderBy.Text = 1
                        ' Both dates are written in the application's date format, so the masked
                        ' boxes of the dialog receive text in the layout they expect.
                        frmPrintBox4GL.msk0.Text = Format(dStartDate, globalvars.g_sDateFormat)
                        frmPrintBox4GL.msk1.Text = Format(dEndDate, globalvars.g_sDateFormat)

                        ' Either account box becomes both ends of the account range. For example,
                        ' with nAccount 0 and txt0 holding "1000", the range runs from 1000 to
                        ' 1000. Any other nAccount leaves the dialog's account fields as they
                        ' were.
                        If nAccount = 0 Then
                            frmPrintBox4GL.txt0.Text = txt0.Text
                            frmPrintBox4GL.txt1.Text = txt0.Text
                        ElseIf nAccount = 1 Then
                            frmPrintBox4GL.txt0.Text = txt1.Text
                            frmPrintBox4GL.txt1.Text = txt1.Text
                        End If

                        ' The dialog is disposed after it closes, so the next use of its default
                        ' instance builds a new form instead of keeping the values entered here.
                        frmPrintBox4GL.ShowDialog()
                        frmPrintBox4GL.Dispose()
                    End If
                Case 6
                ' Save: the stored lines of the voucher are deleted and then entered again through
                ' cmd0. In Add mode the current grd0 row is first loaded by its double-click
                ' handler, so that lTNr and txt2 refer to that line.
                Case 7 ' Save
                    Dim strsql As String
                    If lblMode.Text = "Add" Then
                        grd0_CellDoubleClick(grd0, Nothing)
                    End If
                    lVoucher = txt2.Text
                    ' strIN names the key columns separated by ";", and strFlex gives each value
                    ' with a 1 in front of it. For example, lTNr 25 and voucher "7" give
                    ' "1;25;1;7".
                    strFlex = "1;" + CStr(lTNr) + ";1;" + lVoucher
                    strIN = "BkgTranNr;Bkgvoucher"
                    bFlag = FindADORecord(0, 1, a_dvRecords, "MLG005T", strIN, strFlex, "", False)

                    If a_dvRecords.Count > 0 Then
                        ' The stored opposite account goes into strAcctNum, which later fills
                        ' txt0, and the stored account fills txt1. When no line matches, both stay
                        ' empty and the boxes are cleared. The stored Entered By and BkgOrigin are
                        ' kept in form fields for the rewrite.
                        strAcctNum = Format(a_dvRecords.Item(0)("Bkgacctnumopp").ToString, "{0}")
                        StrAcctNumOpp = Format(a_dvRecords.Item(0)("Bkgacctnum").ToString, "{0}")
                        sEnteredByChange = Format(a_dvRecords.Item(0)("Entered By").ToString, "{0}")
                        nBkgOriginChange = Format(a_dvRecords.Item(0)("BkgOrigin").ToString, "{0}")
                    End If
                    ' The date is checked before anything is deleted. If it fails, cmd1 is clicked
                    ' and the handler leaves, so the stored lines stay and TransientBooking is not
                    ' called.
                    If Not ValidateBookDate() Then
                        cmd_Click(cmd1, e)
                        Exit Sub
                    End If
                    strsql = String.Empty
                    ' Database type 0 gets the "DELETE * FROM" form and every other type gets the
                    ' form without the asterisk.
                    If g_nDatabaseType = 0 Then
                        strsql = "DELETE * FROM " & m_sTable & " WHERE "
                    Else
                        strsql = "DELETE FROM " & m_sTable & " WHERE "
                    End If
                    ' For example, lTNr 25 and txt2 "7" give "DELETE FROM table WHERE ((BkgTranNr
                    ' = 25))AND ((Bkgvoucher = 7))". The parentheses separate AND from the text
                    ' before it. CInt throws on a non-numeric voucher, and the outer Catch then
                    ' ends the handler before the delete runs.
                    strsql = strsql & "((BkgTranNr = " & lTNr & "))"
                    strsql = strsql & "AND ((Bkgvoucher = " & CInt(lVoucher) & "))"
                    BLLDF.ExecuteSQL(1, strsql)

                    ' The lines just deleted are re-entered as a new booking. Add mode, the
                    ' refilled accounts and bExchange set around txt_LostFoc and the cmd0 click
                    ' steer that insert.
                    lblMode.Text = "Add"

                    txt0.Text = strAcctNum
                    txt1.Text = StrAcctNumOpp
                    cmd0.Enabled = True
                    frmMain.btn4.Enabled = True
                    frmMain.mnu1_2.Enabled = True
                    bExchange = True
                    ' Runs the lost-focus logic for both account boxes (index 0 and 1) while
                    ' bExchange is true, so the filled accounts are processed as they would be
                    ' after typing. The flag is reset only after the cmd0 click.
                    For nFlexIndex = 0 To 1
                        txt_LostFoc(nFlexIndex)
                    Next
                    cmd_Click(cmd0, e)
                    bExchange = False
                ' Exchange debit/credit: this copies the selected booking with its accounts
                ' swapped and saves it as a new voucher. The demo check runs only while
                ' bDemoVersion is set.
                Case 8 ' exchange debit/credit
                    Dim strsql As String
                    Dim FilterView As DataView
                    If "M" = "M" Then
                        If bDemoVersion Then
                            strsql = CreateJournalR()
                            FilterView = BLLDF.ExecuteDataTable(1, strsql).DefaultView
                            ' The journal query's row count is the limit. For example, 49 rows let
                            ' the exchange go on, while 50 or more show message 583 and leave the
                            ' handler without calling TransientBooking.
                            If FilterView.Count >= 50 Then
                                Beep()
                                MsgBox(g_Messages.ShowMessage(583), MsgBoxStyle.Information, Text)
                                Exit Sub
                            End If
                        End If
                    End If
                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), "7.11.00.000", 0, 0) Then 'exchange debit/credit
                        If F.GVal(grd0.CurrentRow.Index) >= 0 Then
                            Me.Cursor = Cursors.WaitCursor
                            ' CopyExchange runs only while lblTNr.Tag is empty. The btn15_0 menu
                            ' action is repeated only when that item is checked, with bOption true
                            ' for the length of that call alone.
                            If lblTNr.Tag <> "" Then
                            Else
                                CopyExchange()
                                bOption = True
                                If btn15_0.Checked Then
                                    tsbMenu_Click(btn15_0, e)
                                End If
                                bOption = False
                            End If

                            lblMode.Text = "Add"
                            Me.Cursor = Cursors.Default
                        End If
                        ' The simple path needs both accounts filled and neither one equal to
                        ' "DIV". A "DIV" or empty account on either side sends the booking to
                        ' CopyAndExchange_DIV instead, with bCopyAndExhange true during that call.
                        If txt0.Text <> "DIV" And txt1.Text <> "DIV" And txt0.Text <> "" And txt1.Text <> "" Then
                            lVoucher = txt2.Text
                            strFlex = "1;" + CStr(lTNr) + ";1;" + lVoucher
                            strIN = "BkgTranNr;Bkgvoucher"
                            bFlag = FindADORecord(0, 1, a_dvRecords, "MLG005T", strIN, strFlex, "", False)

                            If a_dvRecords.Count > 0 Then
                                strAcctNum = Format(a_dvRecords.Item(0)("Bkgacctnumopp").ToString, "{0}")
                                StrAcctNumOpp = Format(a_dvRecords.Item(0)("Bkgacctnum").ToString, "{0}")
                            End If
                            lblMode.Text = "Add"
                            txt0.Text = strAcctNum
                            txt1.Text = StrAcctNumOpp
                            ' txt2 and txtSB10 both take their value from GetCTF for "CNTR10", so
                            ' the exchanged copy is saved under that voucher number rather than
                            ' the one just read.
                            txt2.Text = g_DataFunctionsDB.GetCTF("CNTR10", 1)
                            txtSB10.Text = g_DataFunctionsDB.GetCTF("CNTR10", 1)
                            cmd0.Enabled = True
                            frmMain.btn4.Enabled = True
                            frmMain.mnu1_2.Enabled = True
                            bExchange = True
                            For nFlexIndex = 0 To 1
                                ' bShowVATCode is true only during each txt_LostFoc call, so the
                                ' lost-focus logic sees it for the exchange alone and not for
                                ' later typing.
                                bShowVATCode = True
                                txt_LostFoc(nFlexIndex)
                                bShowVATCode = False
                            Next
                            bExchange = False
                            cmd_Click(cmd0, e)
                        Else
                            bCopyAndExhange = True
                            CopyAndExchange_DIV()
                            bCopyAndExhange = False
                        End If
                    End If
                    ' Cleared after every exchange attempt, including when the access check fails.
                    ChkSingleOpen.Checked = False
                Case 9 ' filterlist
                    ' Filter and sort each open their dialog only when the access check, made with
                    ' -1 as its third argument, allows it. The dialog is then disposed.
                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), "7.15.00.000", -1, 0) Then 'filter
                        frmFilterlist.ShowDialog()
                        frmFilterlist.Dispose()
                    End If
                Case 10 ' sortlist
                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), "7.16.00.000", -1, 0) Then 'sort
                        frmSortlist.ShowDialog()
                        frmSortlist.Dispose()
                    End If
                ' Clear filter: the search boxes inside the exp0 panel are emptied (txtS0 to txtS5
                ' and txtS8 to txtS14, thirteen in all, leaving txtS6 and txtS7 as they are).
                ' mskS0 to mskS3 get the blank mask text, the filter state is reset, and ShowData
                ' reloads the grid.
                Case 11 ' clear filter
                    For nIndex = 0 To 5
                        ' Controls are found by name, so renaming or removing one of these boxes
                        ' in the panel breaks this loop at run time, and the outer Catch then
                        ' skips the reload.
                        CType(Me.Controls("exp0").Controls("txtS" & CStr(nIndex)), TextBox).Text = ""
                    Next
                    For nIndex = 8 To 14
                        CType(Me.Controls("exp0").Controls("txtS" & CStr(nIndex)), TextBox).Text = ""
                    Next
                    For nIndex = 0 To 3
                        CType(Me.Controls("exp0").Controls("mskS" & CStr(nIndex)), MaskedTextBox).Text = lblBlankMask.Text
                    Next
                    bApplyFilterMore = False
                    globalVarsGL.g_nFilterMode = 0
                    globalVarsGL.g_bFilterFlag = False
                    ShowData()
                ' The confirmation text is message nBase2 + 415. Any error in SaveBookingTemplates
                ' skips the message without a notice.
                Case 12 ' save multiple books
                    Try
                        SaveBookingTemplates()
                        MsgBox(g_Messages.ShowMessage(globalvars.nBase2 + 415), MsgBoxStyle.Information, Text)
                    Catch ex As Exception

                    End Try
                ' The standing booking dialog opens with lblForm set to "0". The filter is reset
                ' whatever the user does, but the form is refreshed through cmd1 and ShowData only
                ' when g_bShowBook is set after the dialog closes.
                Case 13 'Book Standing 
                    Try
                        If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), "7.82.01.001", -1, 0) Then
                            frmBookStanding.lblForm.Text = "0"
                            frmBookStanding.ShowDialog()
                            frmBookStanding.Dispose()
                            globalVarsGL.g_nFilterMode = 0
                            globalVarsGL.g_bFilterFlag = False
                            If globalVarsGL.g_bShowBook Then
                                cmd_Click(cmd1, Nothing)
                                ShowData()
                            End If
                        End If
                    Catch ex As Exception

                    End Try
                ' Opens the Excel import dialog and disposes it. An error is caught here, and the
                ' view is not reloaded by this branch.
                Case 14

                    Try
                        frmExcelImport.ShowDialog()
                        frmExcelImport.Dispose()
                    Catch ex As Exception

                    End Try

                Case 16 ' Single Booking
                    ' sSingleBook 0 puts "DIV" on the debit account and 1 on the credit account.
                    ' Other values only open the dialog.
                    Select Case sSingleBook

                        Case 0   '  Recording of the Transient Booking
                            txt0.Text = "DIV"
                            globalVarsGL.g_sBookTemplate = "Debit"
                        Case 1   '  Recording of the Transient Booking
                            txt1.Text = "DIV"
                            globalVarsGL.g_sBookTemplate = "Credit"
                    End Select
                    ' The collective booking dialog frmSingleBooking; its CloseForm hands the lines
                    ' back to this entry, and SaveData writes them through SaveData2. Cancelled, the
                    ' dialog goes, so a later split page booking is not taken for its lines.
                    LoadMultiRec()
                    If Not ChkSingleBooking.Checked Then My.Forms.frmSingleBooking = Nothing

                ' After the import dialog closes, ShowData reloads the grid so that imported lines
                ' show at once. The dialog title comes from the button text.
                Case 17 ' Import Data 
                    frmImportData.Text = F.StripULine(btn17.Text)
                    frmImportData.ShowDialog()
                    frmImportData.Dispose()
                    ShowData()

                ' Transient import: for each included row of the dialog, the stored lines are
                ' copied into new bookings. A row with "DIV" on either side is copied line by line
                ' into MLG005T under a new transaction number. Any other row goes through the
                ' exchange path and cmd0. Either way the row is then marked through
                ' UpdateTranscient.
                Case 18 ' Transcient Import
                    Dim aBkgdv As New DataView
                    Dim dvLRepetitiveTransient As New DataView
                    Dim bGLAccountCheck As Boolean
                    Dim l_nVoucherNumber, l_nTransactionId, l_nVouchSeq As Integer
                    Dim l_sVoucher1, l_sBkgDate, l_sVoucher As String
                    Dim l_nSelectedRow As Integer
                    Dim bInclude As Boolean
                    Dim nVat As Integer
                    Dim dBkgAmntDeb, dBkgAmntCrd As Double
                    Dim strsql As String
                    Dim FilterView As DataView
                    bGLAccountCheck = False
                    Try
                        ' Same demo row limit as the exchange. Exit Sub here still runs the
                        ' Finally below, which disposes the dialog and resets msk0.
                        If "M" = "M" Then    'CYMERIX
                            If bDemoVersion Then
                                strsql = CreateJournalR()
                                FilterView = BLLDF.ExecuteDataTable(1, strsql).DefaultView
                                If FilterView.Count >= 50 Then
                                    Beep()
                                    MsgBox(g_Messages.ShowMessage(583), MsgBoxStyle.Information, Text)
                                    Exit Sub
                                End If
                            End If
                        End If

                        frmTranscientBooking.ShowDialog()

                        If frmTranscientBooking.bBook Then
                            ' Rows(0) needs at least one row. With an empty grid this throws, the
                            ' Catch ends the import, and the Finally still runs.
                            frmTranscientBooking.grd0.Rows(0).Selected = True
                            msk0.Text = frmTranscientBooking.msk2.Text
                            ' Exit Try leaves before any row is processed. The Finally then
                            ' restores msk0 from msk1, undoing the date copied from msk2 just
                            ' above.
                            If Not ValidateBookDate() Then
                                Exit Try
                            End If
                            For l_nSelectedRow = 0 To frmTranscientBooking.grd0.RowCount - 1
                                bInclude = frmTranscientBooking.grd0.Item("Include", l_nSelectedRow).Value
                                If bInclude Then
                                    l_nTransactionId = frmTranscientBooking.grd0.Item("BkgTranNr", l_nSelectedRow).Value
                                    l_sVoucher1 = frmTranscientBooking.grd0.Item("BkgVoucher1", l_nSelectedRow).Value
                                    l_sVoucher = frmTranscientBooking.grd0.Item("BkgVoucher", l_nSelectedRow).Value
                                    ' Despite its name, l_sBkgDate holds the BkgText column. It is
                                    ' written to Bkgtext on copied lines and to txt3 on exchanged
                                    ' ones.
                                    l_sBkgDate = frmTranscientBooking.grd0.Item("BkgText", l_nSelectedRow).Value

                                    If frmTranscientBooking.grd0.Item("BkgAcctNum", l_nSelectedRow).Value = "DIV" Or frmTranscientBooking.grd0.Item("BkgAcctNumOpp", l_nSelectedRow).Value = "DIV" Then

                                        ' Every line copied from this row shares this new
                                        ' transaction number. nTranNrNext keeps it for
                                        ' UpdateTranscient, and bTranscientFLag marks the
                                        ' transient origin.
                                        l_nVoucherNumber = GetTransactionNr()
                                        nTranNrNext = l_nVoucherNumber
                                        bTranscientFLag = True
                                        ' The id is compared as quoted text. For example, id 12
                                        ' gives "where BkgTranNr = '12'". Every stored line of
                                        ' that transaction is copied in order.
                                        strsql = "Select * from " & m_sTable & " where BkgTranNr = '" & CStr(l_nTransactionId) & "'"
                                        a_dvRecords = BLLDF.ExecuteDataTable(1, strsql).DefaultView
                                        If a_dvRecords.Count > 0 Then    'IF THERE IS THE RECORD WITH THIS ID 
                                            For l_nVouchSeq = 0 To a_dvRecords.Count - 1
                                                ' A new field builder for each line, so no column
                                                ' value from the previous line is carried into this
                                                ' insert.
                                                Dim clsCreateUtField As New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)      'To Create the SQL Formatted Fields
                                                dBkgAmntDeb = g_DataFunctions.GetValue(a_dvRecords(l_nVouchSeq)("BkgAmountDebit").ToString(), False)
                                                dBkgAmntCrd = g_DataFunctions.GetValue(a_dvRecords(l_nVouchSeq)("BkgAmountCredit").ToString(), False)
                                                ' Each line is inserted in its own Try. A line that
                                                ' fails, for example when msk2 holds nothing CDate
                                                ' accepts, removes the lines of this copy written so
                                                ' far and ends the job with message 442, before the
                                                ' transient booking is marked as booked back.
                                                Try
                                                    ' The amounts change sides. For example, debit 0 and
                                                    ' credit 150 give debit 150 and credit NULL, and
                                                    ' debit 80 with credit 0 gives credit 80 and debit
                                                    ' NULL. When both are zero the first branch writes
                                                    ' debit 0. When both are non-zero, neither amount
                                                    ' column is set.
                                                    If dBkgAmntDeb = 0 Then
                                                        clsCreateUtField.SetSQLFields("BkgamountCredit", "NULL", 0)
                                                        clsCreateUtField.SetSQLFields("BkgamountDebit", dBkgAmntCrd, 0)
                                                    ElseIf dBkgAmntCrd = 0 Then
                                                        clsCreateUtField.SetSQLFields("BkgamountCredit", dBkgAmntDeb, 0)
                                                        clsCreateUtField.SetSQLFields("BkgamountDebit", "NULL", 0)
                                                    End If
                                                    clsCreateUtField.SetSQLFields("Bkgvoucher", l_sVoucher, 0)
                                                    clsCreateUtField.SetSQLFields("BkgTranNr", l_nVoucherNumber, 0)
                                                    ' Every copied line gets the entry date typed in the
                                                    ' dialog's msk2. Text that CDate cannot read fails
                                                    ' the line, which triggers the cleanup in the Catch.
                                                    clsCreateUtField.SetSQLFields("Bkgentrydate", CDate(Format(frmTranscientBooking.msk2.Text.ToString, "{0}")), 2)
                                                    clsCreateUtField.SetSQLFields("Bkgtext", l_sBkgDate, 1)
                                                    clsCreateUtField.SetSQLFields("Date Entered", Now.ToShortDateString, 2)
                                                    ' Entered By is the application sign, followed by "
                                                    ' / " and the temporary database user when one is
                                                    ' set.
                                                    If globalvars.g_sTempDBUser <> "" Then
                                                        clsCreateUtField.SetSQLFields("Entered By", globalVarsGL.APP_SIGN & " / " & globalvars.g_sTempDBUser, 1)
                                                    Else
                                                        clsCreateUtField.SetSQLFields("Entered By", globalVarsGL.APP_SIGN, 1)
                                                    End If
                                                    clsCreateUtField.SetSQLFields("Bkgvouchseq", l_nVouchSeq + 1, 0)
                                                    clsCreateUtField.SetSQLFields("Bkgvoucher1", a_dvRecords(l_nVouchSeq)("Bkgvoucher1").ToString(), 1)
                                                    clsCreateUtField.SetSQLFields("Bkgtext1", a_dvRecords(l_nVouchSeq)("Bkgtext1").ToString(), 1)

                                                    ' Accounts, cost fields, currency and VAT columns
                                                    ' are copied unchanged. Only the amounts change
                                                    ' sides.
                                                    clsCreateUtField.SetSQLFields("Bkgacctnum", a_dvRecords(l_nVouchSeq)("Bkgacctnum").ToString(), 1)
                                                    clsCreateUtField.SetSQLFields("BkgacctnumOpp", a_dvRecords(l_nVouchSeq)("BkgacctnumOpp").ToString(), 1)
                                                    clsCreateUtField.SetSQLFields("BkgCC", a_dvRecords(l_nVouchSeq)("BkgCC").ToString(), 1)
                                                    clsCreateUtField.SetSQLFields("BkgCO", a_dvRecords(l_nVouchSeq)("BkgCO").ToString(), 1)
                                                    clsCreateUtField.SetSQLFields("BkgExchRate", a_dvRecords(l_nVouchSeq)("BkgExchRate").ToString(), 0)
                                                    clsCreateUtField.SetSQLFields("BkgFCAmount", a_dvRecords(l_nVouchSeq)("BkgFCAmount").ToString(), 0)
                                                    clsCreateUtField.SetSQLFields("BkgFCCode", a_dvRecords(l_nVouchSeq)("BkgFCCode").ToString(), 1)
                                                    clsCreateUtField.SetSQLFields("BkgOrigin", a_dvRecords(l_nVouchSeq)("BkgOrigin").ToString(), 0)
                                                    clsCreateUtField.SetSQLFields("BkgVATBase", a_dvRecords(l_nVouchSeq)("BkgVATBase").ToString(), 0)
                                                    clsCreateUtField.SetSQLFields("BkgVATCode", a_dvRecords(l_nVouchSeq)("BkgVATCode").ToString(), 1)
                                                    ' Across these calls the third argument follows the
                                                    ' kind of column: 0 for amounts and numbers, 1 for
                                                    ' text, 2 for dates, 3 for the VAT flag columns.
                                                    ' Keep that pattern when adding a column.
                                                    clsCreateUtField.SetSQLFields("BkgVATFixed", a_dvRecords(l_nVouchSeq)("BkgVATFixed").ToString(), 3)
                                                    clsCreateUtField.SetSQLFields("BkgVATIncl", a_dvRecords(l_nVouchSeq)("BkgVATIncl").ToString(), 3)
                                                    clsCreateUtField.SetSQLFields("BkgVATPaid", a_dvRecords(l_nVouchSeq)("BkgVATPaid").ToString(), 3)
                                                    clsCreateUtField.SetSQLFields("BkgVATPaidDate", a_dvRecords(l_nVouchSeq)("BkgVATPaidDate").ToString(), 2)
                                                    clsCreateUtField.SetSQLFields("BkgVATPercent", a_dvRecords(l_nVouchSeq)("BkgVATPercent").ToString(), 0)
                                                    clsCreateUtField.SetSQLFields("BkgVatpUsed", a_dvRecords(l_nVouchSeq)("BkgVatpUsed").ToString(), 0)
                                                    clsCreateUtField.SetSQLFields("Bkgvouchergr", a_dvRecords(l_nVouchSeq)("Bkgvouchergr").ToString(), 1)
                                                    clsCreateUtField.SetSQLFields("Bkgvoudate", a_dvRecords(l_nVouchSeq)("Bkgvoudate").ToString(), 2)
                                                    clsCreateUtField.SetSQLFields("Bkgvouseqvat", a_dvRecords(l_nVouchSeq)("Bkgvouseqvat").ToString(), 0)
                                                    clsCreateUtField.SetSQLFields("ICCode", a_dvRecords(l_nVouchSeq)("ICCode").ToString(), 1)
                                                    clsCreateUtField.SetSQLFields("BkgSupVoucherNr", a_dvRecords(l_nVouchSeq)("BkgSupVoucherNr").ToString(), 1)

                                                    ' The insert always targets MLG005T, whichever table
                                                    ' the lines were read from.
                                                    arrField = Nothing
                                                    arrField = clsCreateUtField.GetSQLFields
                                                    BLLDF.AddData(1, arrField, "MLG005T")
                                                Catch ex As Exception
                                                    DeleteTrans(l_nVoucherNumber, Val(l_sVoucher))
                                                    MsgBox(g_Messages.ShowMessage(442), MsgBoxStyle.Exclamation, "")
                                                    Throw
                                                End Try
                                            Next
                                        Else    'IF THERE IS NO RECORD WITH THIS ID ,GET RECORD FROM OTHER TABLE 
                                            ' Used only when m_sTable has no line with this id.
                                            ' The lines are read from m_sTable3 but still inserted
                                            ' into MLG005T, and here Date Updated, Updated By and
                                            ' TFlag are also written as NULL.
                                            strsql = "Select * from " & m_sTable3 & " where BkgTranNr = '" & CStr(l_nTransactionId) & "'"
                                            a_dvRecords = BLLDF.ExecuteDataTable(1, strsql).DefaultView
                                            If a_dvRecords.Count > 0 Then
                                                For l_nVouchSeq = 0 To a_dvRecords.Count - 1
                                                    Dim clsCreateUtField As New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)      'To Create the SQL Formatted Fields
                                                    dBkgAmntDeb = g_DataFunctions.GetValue(a_dvRecords(l_nVouchSeq)("BkgAmountDebit").ToString(), False)
                                                    dBkgAmntCrd = g_DataFunctions.GetValue(a_dvRecords(l_nVouchSeq)("BkgAmountCredit").ToString(), False)
                                                    Try
                                                        If dBkgAmntDeb = 0 Then
                                                            clsCreateUtField.SetSQLFields("BkgamountCredit", "NULL", 0)
                                                            clsCreateUtField.SetSQLFields("BkgamountDebit", dBkgAmntCrd, 0)
                                                        ElseIf dBkgAmntCrd = 0 Then
                                                            clsCreateUtField.SetSQLFields("BkgamountCredit", dBkgAmntDeb, 0)
                                                            clsCreateUtField.SetSQLFields("BkgamountDebit", "NULL", 0)
                                                        End If
                                                        clsCreateUtField.SetSQLFields("Bkgvoucher", Val(l_sVoucher), 0)
                                                        clsCreateUtField.SetSQLFields("BkgTranNr", l_nVoucherNumber, 0)
                                                        clsCreateUtField.SetSQLFields("Bkgentrydate", CDate(Format(frmTranscientBooking.msk2.Text.ToString, "{0}")), 2)
                                                        clsCreateUtField.SetSQLFields("Bkgtext", l_sBkgDate, 1)
                                                        clsCreateUtField.SetSQLFields("Date Entered", Now.ToShortDateString, 2)
                                                        If globalvars.g_sTempDBUser <> "" Then
                                                            clsCreateUtField.SetSQLFields("Entered By", globalVarsGL.APP_SIGN & " / " & globalvars.g_sTempDBUser, 1)
                                                        Else
                                                            clsCreateUtField.SetSQLFields("Entered By", globalVarsGL.APP_SIGN, 1)
                                                        End If
                                                        clsCreateUtField.SetSQLFields("Bkgvouchseq", "NULL", 0)
                                                        clsCreateUtField.SetSQLFields("Bkgvoucher1", a_dvRecords(l_nVouchSeq)("Bkgvoucher1").ToString(), 1)
                                                        clsCreateUtField.SetSQLFields("Bkgtext1", a_dvRecords(l_nVouchSeq)("Bkgtext1").ToString(), 1)
                                                        clsCreateUtField.SetSQLFields("Bkgacctnum", a_dvRecords(l_nVouchSeq)("Bkgacctnum").ToString(), 1)
                                                        clsCreateUtField.SetSQLFields("BkgacctnumOpp", a_dvRecords(l_nVouchSeq)("BkgacctnumOpp").ToString(), 1)
                                                        clsCreateUtField.SetSQLFields("BkgCC", a_dvRecords(l_nVouchSeq)("BkgCC").ToString(), 1)
                                                        clsCreateUtField.SetSQLFields("BkgCO", a_dvRecords(l_nVouchSeq)("BkgCO").ToString(), 1)
                                                        clsCreateUtField.SetSQLFields("BkgExchRate", a_dvRecords(l_nVouchSeq)("BkgExchRate").ToString(), 0)
                                                        clsCreateUtField.SetSQLFields("BkgFCAmount", a_dvRecords(l_nVouchSeq)("BkgFCAmount").ToString(), 0)
                                                        clsCreateUtField.SetSQLFields("BkgFCCode", a_dvRecords(l_nVouchSeq)("BkgFCCode").ToString(), 1)
                                                        clsCreateUtField.SetSQLFields("BkgOrigin", a_dvRecords(l_nVouchSeq)("BkgOrigin").ToString(), 0)
                                                        clsCreateUtField.SetSQLFields("BkgVATBase", a_dvRecords(l_nVouchSeq)("BkgVATBase").ToString(), 0)
                                                        clsCreateUtField.SetSQLFields("BkgVATCode", a_dvRecords(l_nVouchSeq)("BkgVATCode").ToString(), 1)
                                                        clsCreateUtField.SetSQLFields("BkgVATFixed", a_dvRecords(l_nVouchSeq)("BkgVATFixed").ToString(), 3)
                                                        clsCreateUtField.SetSQLFields("BkgVATIncl", a_dvRecords(l_nVouchSeq)("BkgVATIncl").ToString(), 3)
                                                        clsCreateUtField.SetSQLFields("BkgVATPaid", a_dvRecords(l_nVouchSeq)("BkgVATPaid").ToString(), 3)
                                                        clsCreateUtField.SetSQLFields("BkgVATPaidDate", a_dvRecords(l_nVouchSeq)("BkgVATPaidDate").ToString(), 2)
                                                        clsCreateUtField.SetSQLFields("BkgVATPercent", a_dvRecords(l_nVouchSeq)("BkgVATPercent").ToString(), 0)
                                                        clsCreateUtField.SetSQLFields("BkgVatpUsed", a_dvRecords(l_nVouchSeq)("BkgVatpUsed").ToString(), 0)
                                                        clsCreateUtField.SetSQLFields("Bkgvouchergr", a_dvRecords(l_nVouchSeq)("Bkgvouchergr").ToString(), 1)
                                                        clsCreateUtField.SetSQLFields("Bkgvoudate", a_dvRecords(l_nVouchSeq)("Bkgvoudate").ToString(), 2)
                                                        clsCreateUtField.SetSQLFields("Bkgvouseqvat", a_dvRecords(l_nVouchSeq)("Bkgvouseqvat").ToString(), 0)
                                                        clsCreateUtField.SetSQLFields("Date Updated", "NULL", 2)
                                                        clsCreateUtField.SetSQLFields("ICCode", a_dvRecords(l_nVouchSeq)("ICCode").ToString(), 1)
                                                        clsCreateUtField.SetSQLFields("Updated By", "NULL", 1)
                                                        clsCreateUtField.SetSQLFields("TFlag", "NULL", 0)
                                                        clsCreateUtField.SetSQLFields("BkgSupVoucherNr", a_dvRecords(l_nVouchSeq)("BkgSupVoucherNr").ToString(), 1)
                                                        arrField = Nothing
                                                        arrField = clsCreateUtField.GetSQLFields
                                                        BLLDF.AddData(1, arrField, "MLG005T")
                                                    Catch ex As Exception
                                                        DeleteTrans(l_nVoucherNumber, Val(l_sVoucher))
                                                        MsgBox(g_Messages.ShowMessage(442), MsgBoxStyle.Exclamation, "")
                                                        Throw
                                                    End Try
                                                Next
                                            End If
                                        End If
                                        ' After a copied row, txt2 takes the next counter value so
                                        ' that the form's next voucher does not reuse the one just
                                        ' written.
                                        txt2.Text = g_DataFunctionsDB.GetCTF("CNTR10", 1)
                                    Else

                                        If F.GVal(l_nTransactionId) >= 0 Then
                                            Me.Cursor = Cursors.WaitCursor
                                            ' For a row without "DIV", the source booking is
                                            ' copied with debit and credit exchanged. The fixed 1
                                            ' and the row's text are passed along with the voucher
                                            ' and transaction id.
                                            CopyExchangeTranscient(l_sVoucher1, l_nTransactionId, 1, l_sBkgDate)
                                            bOption = True
                                            If btn15_0.Checked Then
                                                tsbMenu_Click(btn15_0, e)
                                            End If
                                            bOption = False

                                            lblMode.Text = "Add"
                                            Me.Cursor = Cursors.Default
                                        End If

                                        Dim nMark = 1
                                        strFlex = "1;" & CStr(l_nTransactionId) & ";1;" & l_sVoucher1 & ";1;" & CStr(nMark)
                                        strIN = "BkgTranNr;Bkgvoucher;Bkgvouchseq"
                                        bFlag = FindADORecord(0, 1, a_dvRecords, m_sTable, strIN, strFlex, "", False)
                                        If a_dvRecords.Count = 0 Then
                                            bFlag = FindADORecord(0, 1, a_dvRecords, m_sTable3, strIN, strFlex, "", False)
                                        End If
                                        If a_dvRecords.Count > 0 Then
                                            strAcctNum = Format(a_dvRecords.Item(0)("Bkgacctnumopp").ToString, "{0}")
                                            StrAcctNumOpp = Format(a_dvRecords.Item(0)("Bkgacctnum").ToString, "{0}")
                                            ' nVat records the length of the stored VAT code. nVat
                                            ' is declared once for the whole Case, so when no
                                            ' first line is found it keeps the value from an
                                            ' earlier included row, or 0 for the first one.
                                            If F.Length(Format(a_dvRecords.Item(0)("BkgVATCode").ToString, "{0}")) > 0 Then
                                                bVATFlag = True
                                                Call EnableVATFields(True)      'Enable / Disable VAT Fields 
                                                nVat = F.Length(Format(a_dvRecords.Item(0)("BkgVATCode").ToString, "{0}"))
                                            Else
                                                bVATFlag = False
                                                Call EnableVATFields(False)      'Enable / Disable VAT Fields 
                                                nVat = F.Length(Format(a_dvRecords.Item(0)("BkgVATCode").ToString, "{0}"))
                                            End If
                                        End If
                                        ' Keeps the source transaction number in lPrevTransNr. The
                                        ' form takes the swapped accounts, a new voucher number,
                                        ' the row's text and the dialog's entry date before cmd0
                                        ' saves.
                                        lPrevTransNr = l_nTransactionId
                                        lblMode.Text = "Add"
                                        txt0.Text = strAcctNum
                                        txt1.Text = StrAcctNumOpp
                                        txt2.Text = g_DataFunctionsDB.GetCTF("CNTR10", 1)
                                        txtSB10.Text = g_DataFunctionsDB.GetCTF("CNTR10", 1)
                                        txt3.Text = l_sBkgDate
                                        msk0.Text = frmTranscientBooking.msk2.Text
                                        ' Exchanges txt9 with txt11, and txt10 with txt12 below,
                                        ' whenever either box holds text. For example, txt9 "A"
                                        ' and txt11 "" become txt9 "" and txt11 "A".
                                        If txt9.Text <> "" Or txt11.Text <> "" Then
                                            Dim str1, stra1 As String
                                            stra1 = txt9.Text
                                            str1 = txt11.Text
                                            txt9.Text = str1
                                            txt11.Text = stra1
                                        End If

                                        If txt10.Text <> "" Or txt12.Text <> "" Then
                                            Dim str1, stra1 As String
                                            stra1 = txt10.Text
                                            str1 = txt12.Text
                                            txt10.Text = str1
                                            txt12.Text = stra1
                                        End If
                                        cmd0.Enabled = True
                                        frmMain.btn4.Enabled = True
                                        frmMain.mnu1_2.Enabled = True
                                        bExchange = True
                                        For nFlexIndex = 0 To 1
                                            txt_LostFoc(nFlexIndex)
                                        Next
                                        bExchange = False
                                        bTranscientFLag = True
                                        ' VAT fields are set again after txt_LostFoc from the
                                        ' stored code length, so the state they enter cmd0 with
                                        ' follows the source line.
                                        If nVat > 0 Then
                                            bVATFlag = True
                                            Call EnableVATFields(True)      'Enable / Disable VAT Fields 
                                        Else
                                            bVATFlag = False
                                            Call EnableVATFields(False)      'Enable / Disable VAT Fields 
                                        End If
                                        cmd_Click(cmd0, e)

                                    End If
                                    ' Runs for each included row on both paths, with the source
                                    ' voucher, the source id and nTranNrNext.
                                    UpdateTranscient(l_sVoucher1, l_nTransactionId, nTranNrNext)
                                End If
                            Next

                        End If

                        frmTranscientBooking.Dispose()
                    Catch ex As Exception
                    Finally
                        ' The Finally disposes the dialog on every path, including Exit Try,
                        ' exceptions and the demo Exit Sub, and puts msk1's text back into msk0.
                        frmTranscientBooking.Dispose()
                        msk0.Text = msk1.Text
                    End Try
                ' Copy and exchange: the same demo limit, access check and CopyExchange step as
                ' the exchange button. On the simple path txt0 and txt1 stay as CopyExchange left
                ' them, bExchange is false for the cmd0 click, and CopyAndExchange_DIV runs
                ' without bCopyAndExhange being set.
                Case 19 ' Copy and Exchange

                    Dim strSQL As String
                    Dim FilterView As DataView
                    If "M" = "M" Then    'CYMERIX
                        If bDemoVersion Then
                            strSQL = CreateJournalR()
                            FilterView = BLLDF.ExecuteDataTable(1, strSQL).DefaultView
                            If FilterView.Count >= 50 Then
                                Beep()
                                MsgBox(g_Messages.ShowMessage(583), MsgBoxStyle.Information, Text)
                                Exit Sub
                            End If
                        End If
                    End If

                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), "7.11.00.000", 0, 0) Then 'exchange debit/credit
                        If F.GVal(grd0.CurrentRow.Index) >= 0 Then
                            Me.Cursor = Cursors.WaitCursor
                            If lblTNr.Tag <> "" Then
                            Else
                                CopyExchange()
                                bOption = True
                                If btn15_0.Checked Then
                                    tsbMenu_Click(btn15_0, e)
                                End If
                                bOption = False
                            End If
                            lblMode.Text = "Add"
                            Me.Cursor = Cursors.Default
                        End If

                        If txt0.Text <> "DIV" And txt1.Text <> "DIV" And txt0.Text <> "" And txt1.Text <> "" Then
                            lVoucher = txt2.Text
                            strFlex = "1;" + CStr(lTNr) + ";1;" + lVoucher
                            strIN = "BkgTranNr;Bkgvoucher"
                            bFlag = FindADORecord(0, 1, a_dvRecords, "MLG005T", strIN, strFlex, "", False)

                            lblMode.Text = "Add"
                            txt2.Text = g_DataFunctionsDB.GetCTF("CNTR10", 1)
                            txtSB10.Text = g_DataFunctionsDB.GetCTF("CNTR10", 1)
                            cmd0.Enabled = True
                            frmMain.btn4.Enabled = True
                            frmMain.mnu1_2.Enabled = True
                            nFlexIndex = 0
                            bExchange = False
                            cmd_Click(cmd0, e)

                        Else
                            CopyAndExchange_DIV()
                        End If
                    End If

                ' Exports grd0 to a new Excel workbook. When the grid has no columns or no rows
                ' the handler leaves at once and TransientBooking is not called.
                Case 21 ' Export grid to Excel
                    Dim dsExport As DataSet
                    Dim dtExport As DataTable
                    Dim dcColumn As DataColumn
                    Dim drExport, drNew As DataRow
                    Dim xlApp As Excel.ApplicationClass
                    Dim xlBook As Excel.Workbook
                    Dim xlSheet As Excel.Worksheet
                    Dim nColIndex, nRowIndex As Integer
                    Dim nCol, nRow, nCell As Integer
                    Dim sFileName As String
                    Dim bWritable As Boolean
                    Dim fsTestD, fsTestC As FileStream
                    Try
                        If grd0.Columns.Count = 0 Or grd0.Rows.Count = 0 Then
                            Exit Sub
                        End If
                        dsExport = New DataSet
                        dsExport.Tables.Add()
                        For nCol = 0 To grd0.ColumnCount - 1
                            ' Columns are named by header text. Two columns with the same header
                            ' make Columns.Add throw, and the export then stops in the Catch
                            ' below.
                            dsExport.Tables(0).Columns.Add(grd0.Columns(nCol).HeaderText)
                        Next
                        For nRow = 0 To grd0.RowCount - 1
                            drNew = dsExport.Tables(0).NewRow()
                            For nCell = 0 To grd0.Columns.Count - 1
                                drNew(nCell) = grd0.Rows(nRow).Cells(nCell).Value
                            Next
                            dsExport.Tables(0).Rows.Add(drNew)
                        Next
                        ' The header row fills row 1 and the data starts at row 2. For example, 3
                        ' columns and 2 rows fill A1:C1 with headers and A2:C3 with values.
                        ' xlApp.Cells writes to the active sheet, which is xlSheet.
                        xlApp = New Excel.ApplicationClass
                        xlBook = xlApp.Workbooks.Add(Missing.Value)
                        xlSheet = xlBook.ActiveSheet
                        dtExport = dsExport.Tables(0)
                        nColIndex = 0
                        nRowIndex = 0
                        For Each dcColumn In dtExport.Columns
                            nColIndex += 1
                            xlApp.Cells(1, nColIndex) = dcColumn.ColumnName
                        Next
                        For Each drExport In dtExport.Rows
                            nRowIndex += 1
                            nColIndex = 0
                            For Each dcColumn In dtExport.Columns
                                nColIndex += 1
                                xlApp.Cells(nRowIndex + 1, nColIndex) = drExport(dcColumn.ColumnName)
                            Next
                        Next
                        xlSheet.Columns.AutoFit()
                        sFileName = "D:\ExportCymerix.xls"
                        ' OpenWrite is only a probe, and it creates an empty file when none
                        ' exists. The first path is used when it opens for writing; otherwise the
                        ' second path, in the temp folder, is used whatever its probe returns.
                        bWritable = False
                        Try
                            fsTestD = File.OpenWrite(sFileName)
                            fsTestD.Close()
                            bWritable = True
                        Catch ex As Exception
                            bWritable = False
                        End Try
                        If Not bWritable Then
                            Try
                                sFileName = Path.Combine(Path.GetTempPath(), "ExportCymerix.xls")
                                fsTestC = File.OpenWrite(sFileName)
                                fsTestC.Close()
                                bWritable = True
                            Catch ex As Exception
                                bWritable = False
                            End Try
                        End If
                        ' Deleting first, including the empty file a probe may have created, means
                        ' SaveAs never finds an existing file at that path.
                        If File.Exists(sFileName) Then File.Delete(sFileName)
                        xlBook.SaveAs(sFileName, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Excel.XlSaveAsAccessMode.xlNoChange, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value)
                        ' The saved file is opened again in the same Excel instance, which is then
                        ' shown to the user and left running.
                        xlApp.Workbooks.Open(sFileName, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value)
                        xlApp.Visible = True
                    Catch ex As Exception
                    End Try

            End Select
            ' Reached after every branch that does not leave with Exit Sub. These are the failed
            ' date check of Save, the demo limit of Cases 8, 18 and 19, and the empty-grid export,
            ' and in those cases TransientBooking is skipped.
            strFlex = ""
            strIN = ""

            TransientBooking()
        Catch ex As Exception
        End Try
    End Sub
#End Region
End Class
