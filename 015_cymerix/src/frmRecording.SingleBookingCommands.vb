' Handles the single-booking entry panel of the recording form, where lines are picked from lookup
' lists or booking templates and collected in grd2. A double-click on a lookup list fills one
' entry field. A template either fills the entry form or, when split, adds each stored line by
' calling the Add branch of cmdSB_Click. Each add ends in SB_GridAddData, which leaves the form
' ready for the next line. The handlers share form-level state: bBusy (re-entry guard), sRate
' (marks template adds), bUpdate, the m_uvSBook totals and bBlankRowPresent. Option Compare Text
' makes every string comparison here case-insensitive, so "DIV" also matches "div".
Option Compare Text

Imports DialogResult = System.Windows.Forms.DialogResult
Imports DevComponents.DotNetBar
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Management
Imports System.ComponentModel
Imports System.Math
Imports Newtonsoft.Json

Partial Public Class frmRecording
    Inherits System.Windows.Forms.Form

#Region "Single Booking"

#Region "Form Controls"
    ''' <summary>
    ''' One handler for seven lists, but it ignores sender. It acts on the first visible list it
    ''' finds, and if none is visible, nWhichList stays 0 and list 0 is used. Every exception is
    ''' swallowed, so a failed lookup or cast ends the handler without any message.
    ''' </summary>
    Private Sub lstSB_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSB1.DoubleClick, lstSB2.DoubleClick, lstSB0.DoubleClick, lstSB3.DoubleClick, lstSB4.DoubleClick, lstSB5.DoubleClick, lstSB6.DoubleClick
        Dim oData As DataView = Nothing
        Try
            Dim i As Short
            Dim nWhichList As Short
            Dim sResult As String
            Dim nPos As Short

            Dim sAcctType As String
            Dim bRetValue As Boolean
            Dim nArrPos As Short

            'Find which list has been clicked on
            i = 0
            ' Index 2 is skipped. List 6 sits on tab page tbp6 and the others on tbp5, so the page
            ' is chosen per index. For example, with lists 0 and 1 hidden and lstSB3 visible, the
            ' loop stops with nWhichList = 3.
            Do
                If (i <> 2) Then
                    If (i = 6) Then
                        If tabc2.Controls("tbp6").Controls("lstSB" & i).Visible Then
                            nWhichList = i
                            Exit Do
                        End If
                    Else
                        If tabc2.Controls("tbp5").Controls("lstSB" & i).Visible Then
                            nWhichList = i
                            Exit Do
                        End If
                    End If
                End If
                i = i + 1
            Loop While i <= 6

            ' SelectedIndex is -1 when nothing is selected, and the guard below then skips every
            ' case.
            If nWhichList = 6 Then
                i = CType(tabc2.Controls("tbp6").Controls("lstSB" & nWhichList.ToString), ListBox).SelectedIndex
            Else
                i = CType(tabc2.Controls("tbp5").Controls("lstSB" & nWhichList.ToString), ListBox).SelectedIndex
            End If

            If (i >= 0) Then
                Select Case nWhichList
                    Case 0
                        sResult = CType(tabc2.Controls("tbp5").Controls("lstSB" & nWhichList.ToString), ListBox).Text
                        ' InStr gives the 1-based position of the first tab. For "4000<tab>Cash",
                        ' nPos is 5, so a length of 4 is passed. With no tab, or a tab in the
                        ' first position, a length of 2 is passed instead.
                        nPos = InStr(sResult, vbTab)
                        If nPos > 1 Then
                            sResult = F.Left(sResult, nPos - 1)
                        Else
                            sResult = F.Left(sResult, 2)
                        End If
                        ' Looks up the picked account in table MLG001 by field Chanum. The rows
                        ' land in oData, and the form is only touched when at least one row comes
                        ' back.
                        bRetValue = FindADORecord(0, 1, oData, "MLG001", "Chanum", "::" & sResult, "", False)
                        If oData.Count > 0 Then
                            ' The account, description and balance fields are only refilled when
                            ' the list's Tag is "0". The lost-focus call and focus move below run
                            ' either way.
                            If CType(tabc2.Controls("tbp5").Controls("lstSB" & nWhichList.ToString), ListBox).Tag = "0" Then
                                txtSB0.Text = Format(oData.Item(0).Item("Chanum").ToString, "{0}")
                                cbo9.Text = txtSB0.Text
                                ' The description label is left alone when the g_bCCCOFlag setting
                                ' is on. A missing Chatext column is swallowed, so it cannot stop
                                ' the rest of the fill.
                                If Not globalvars.g_bCCCOFlag Then
                                    Try
                                        lbl61.Text = Format(oData.Item(0).Item("Chatext").ToString, "{0}")
                                    Catch ex As Exception
                                    End Try
                                End If

                                Try
                                    ' The balance is only fetched when btn15_1 is checked and the
                                    ' lblVal0.Tag test passes. Its errors are swallowed, so the
                                    ' focus step below still runs.
                                    If btn15_1.Checked And F.GVal(lblVal0.Tag) Then
                                        lblVal0.Text = Format(GetBalance(sResult), "Standard")
                                        lblVAT0.Tag = False
                                    End If
                                Catch ex As Exception ' don't let function blow up the procedure here...
                                End Try

                            End If
                            ' Focus is moved in code rather than by the user, so the txtSB0
                            ' lost-focus handler is invoked directly first.
                            txtSB_LostFocus(txtSB0, e)
                            ' Focus goes to txtSB8 when it is both visible and enabled, otherwise
                            ' to txtSB1. The target is found by name inside grp0.
                            nArrPos = 1
                            If txtSB8.Visible = True Then
                                If txtSB8.Enabled = True Then
                                    nArrPos = 8
                                End If
                            End If

                            CType(grp0.Controls("txtSB" & nArrPos.ToString), TextBox).Focus()
                        End If
                    Case 1
                        ' Copies the selected item's text. The focus target is txtSB9 when visible
                        ' and enabled, else txtSB2 when enabled. nArrPos 0 means no target, and
                        ' focus then stays where it is.
                        txtSB1.Text = CType(lstSB1.SelectedItem, String)
                        nArrPos = 0
                        If txtSB9.Visible = True Then
                            If txtSB9.Enabled = True Then
                                nArrPos = 9
                            End If
                        End If
                        If nArrPos = 0 Then
                            If txtSB2.Enabled = True Then
                                nArrPos = 2
                            End If
                        End If

                        If nArrPos <> 0 Then
                            CType(grp0.Controls("txtSB" & nArrPos.ToString), TextBox).Focus()
                        End If
                    Case 3
                        ' Fills txtSB7, the field that templates fill from BkgVatCode, using the
                        ' same tab-split rule as list 0.
                        sResult = CType(tabc2.Controls("tbp5").Controls("lstSB" & nWhichList.ToString), ListBox).Text
                        nPos = InStr(sResult, vbTab)
                        If nPos > 1 Then
                            sAcctType = F.Left(sResult, nPos - 1)
                        Else
                            sAcctType = F.Left(sResult, 2)
                        End If
                        txtSB7.Text = sAcctType
                        If txtSB7.Enabled = True Then txtSB7.Focus()
                    Case 4
                        ' Fills txtSB8 (filled from BkgCC by templates) only when that field is
                        ' editable, then moves focus to the text field.
                        If txtSB8.ReadOnly = False And txtSB8.Enabled = True Then
                            sResult = CType(tabc2.Controls("tbp5").Controls("lstSB" & nWhichList.ToString), ListBox).Text
                            nPos = InStr(sResult, vbTab)
                            If nPos > 1 Then
                                sAcctType = F.Left(sResult, nPos - 1)
                            Else
                                sAcctType = F.Left(sResult, 2)
                            End If
                            txtSB8.Text = sAcctType
                            If txtSB1.Enabled = True Then txtSB1.Focus()
                        End If
                    Case 5
                        ' Fills txtSB9 (filled from BkgCO by templates) only when it is editable.
                        ' Focus moves to the debit amount, or to the credit amount when debit is
                        ' disabled.
                        If txtSB9.ReadOnly = False And txtSB9.Enabled = True Then
                            sResult = CType(tabc2.Controls("tbp5").Controls("lstSB" & nWhichList.ToString), ListBox).Text
                            nPos = InStr(sResult, vbTab)
                            If nPos > 1 Then
                                sAcctType = F.Left(sResult, nPos - 1)
                            Else
                                sAcctType = F.Left(sResult, 2)
                            End If
                            txtSB9.Text = sAcctType
                            If txtSB2.Enabled = True Then
                                txtSB2.Focus()
                            Else
                                If txtSB3.Enabled = True Then txtSB3.Focus()
                            End If
                        End If
                    Case 6
                        ' Resets the DebitN and CreditN counters before a template is applied. The
                        ' Exit Sub skips everything after the Select.
                        m_uvSBook.DebitN = 0
                        m_uvSBook.CreditN = 0
                        SB_ShowBookingTemplates()
                        Exit Sub
                End Select
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Applies the template selected in lstSB6. A split template, with "DIV" on either side, adds
    ''' one grid line per stored row. Any other template only fills the entry form for the user to
    ''' finish. Errors are swallowed.
    ''' </summary>
    Private Sub SB_ShowBookingTemplates()

        Dim oData As New DataView
        Dim oDataSingle As New DataView
        Dim nCount As Short
        Dim nCounter As Short
        Dim sResult As String
        Dim sSearch As String = String.Empty
        Dim sFields As String = String.Empty
        Dim nPos As Short
        Dim bRetValue As Boolean
        Dim bSearch As Boolean

        Try
            nCount = lstSB6.Items.Count
            ' The entry form is cleared before any template value is written, so fields the
            ' template leaves empty do not keep earlier input.
            SB_ClearEntryForm()

            If nCount >= 0 Then
                sResult = lstSB6.Text
                nPos = InStr(sResult, vbTab)
                If nPos > 1 Then
                    sResult = F.Left(sResult, nPos - 1)
                Else
                    sResult = F.Left(sResult, 2)
                End If

                ' Looks up the template header by Nr, using the same tab-split code as the lookup
                ' lists.
                bRetValue = FindADORecord(0, 1, oData, "BookingTemplates", "Nr", sResult, "", False)
                nCounter = 0

                If oData.Count > 0 Then

                    ' "DIV" on either side marks a split template. Its lines come from
                    ' BookingTempSingle, matched with semicolon-separated field and value lists.
                    If oData.Item(0).Item("BkgDebit").ToString = "DIV" Or oData.Item(0).Item("BkgCredit").ToString = "DIV" Then
                        sSearch = "1" & ";" & nCounter.ToString & ";" & "1" & ";" & sResult
                        sFields = "FormNo" & ";" & "BookNr"
                        bSearch = FindADORecord(0, 1, oDataSingle, "BookingTempSingle", sFields, sSearch, "", False)
                        If oDataSingle.Count > 0 Then
                            For nCount = CShort(0) To CShort(oDataSingle.Count - 1)
                                ' A row with a nonzero debit amount goes into the debit field
                                ' txtSB2. Any other row goes into the credit field txtSB3 with its
                                ' credit amount.
                                If oDataSingle.Item(nCount).Item("BkgamountDebit").ToString <> 0 Then
                                    txtSB0.Text = Format(oDataSingle.Item(nCount).Item("BkgAccount").ToString, "{0}")
                                    txtSB2.Text = Format(oDataSingle.Item(nCount).Item("BkgAmountDebit"), "Standard")
                                Else
                                    txtSB0.Text = Format(oDataSingle.Item(nCount).Item("BkgAccount").ToString, "{0}")
                                    txtSB3.Text = Format(oDataSingle.Item(nCount).Item("BkgAmountCredit"), "Standard")
                                End If
                                txtSB8.Text = Format(oDataSingle.Item(nCount).Item("BkgCC").ToString, "{0}")
                                txtSB9.Text = Format(oDataSingle.Item(nCount).Item("BkgCO").ToString, "{0}")
                                txtSB1.Text = Format(oDataSingle.Item(nCount).Item("BkgText").ToString, "{0}")
                                ' The account check runs after account, cost fields and text are
                                ' set, but before the VAT and currency fields are filled.
                                SB_CheckAcct1(0)

                                txtSB5.Text = Format(oDataSingle.Item(nCount).Item("BkgFCAmount").ToString, "Standard")
                                txtSB7.Text = Format(oDataSingle.Item(nCount).Item("BkgVatCode").ToString, "{0}")
                                ' Mode 0 is used when the row has a VAT code and mode 1 when it
                                ' has none. The single-template branch below uses mode 2 instead.
                                If F.Length(txtSB7.Text) > 0 Then
                                    SB_GetVATAmount(0)
                                Else
                                    SB_GetVATAmount(1)
                                End If
                                txtSB4.Text = Format(oDataSingle.Item(nCount).Item("BkgExchRate").ToString, "{0}")
                                cboSBVAT.Text = Format(oDataSingle.Item(nCount).Item("BkgVatPercent").ToString, "{0}")
                                txtSB6.Text = Format(oDataSingle.Item(nCount).Item("BkgVatBase").ToString, "{0}")
                                cbo5.Text = Format(oDataSingle.Item(nCount).Item("BkgFCCode").ToString, "{0}")

                                ' sRate is "Edit" only during this call. It makes the Add branch
                                ' keep bUpdate False while fetching an exchange rate. The Add path
                                ' also clears the entry form, so each row starts from an empty
                                ' form. If bBusy is already set, cmdSB_Click returns at once and
                                ' the row is not added.
                                sRate = "Edit"
                                cmdSB_Click(cmd4, Nothing)
                                sRate = ""
                            Next
                        End If
                    Else
                        ' A g_sBookTemplate value of "Debit" fills the debit-side account, cost
                        ' fields and amount. Any other value uses the credit side, with the amount
                        ' in txtSB3.
                        If globalVarsGL.g_sBookTemplate = "Debit" Then

                            txtSB0.Text = Format(oData.Item(0).Item("BkgDebit").ToString, "{0}")
                            txtSB8.Text = Format(oData.Item(0).Item("BkgCCDebit").ToString, "{0}")
                            txtSB9.Text = Format(oData.Item(0).Item("BkgCODebit").ToString, "{0}")
                            txtSB2.Text = Format(oData.Item(0).Item("BkgAmount"), "Standard")
                        Else
                            txtSB0.Text = Format(oData.Item(0).Item("BkgCredit").ToString, "{0}")
                            txtSB8.Text = Format(oData.Item(0).Item("BkgCCCredit").ToString, "{0}")
                            txtSB9.Text = Format(oData.Item(0).Item("BkgCOCredit").ToString, "{0}")

                            txtSB3.Text = Format(oData.Item(0).Item("BkgAmount"), "Standard")
                        End If
                        txtSB1.Text = Format(oData.Item(0).Item("BkgText").ToString, "{0}")
                        SB_CheckAcct1(0)

                        ' The shared text, VAT, exchange-rate and currency fields are filled the
                        ' same way on both sides. Unlike split lines, nothing is added to the
                        ' grid, so the user still has to press Add.
                        txtSB5.Text = Format(oData.Item(0).Item("BkgFCAmount"), "Standard")
                        txtSB7.Text = Format(oData.Item(0).Item("BkgVatCode").ToString, "{0}")
                        If F.Length(txtSB7.Text) > 0 Then
                            SB_GetVATAmount(2)
                        Else
                            SB_GetVATAmount(1)
                        End If

                        txtSB4.Text = Format(oData.Item(0).Item("BkgExchRate").ToString, "{0}")
                        txtSB6.Text = Format(oData.Item(0).Item("BkgVatBase").ToString, "{0}")
                        cbo5.Text = Format(oData.Item(0).Item("BkgFCCode").ToString, "{0}")
                        cboSBVAT.Text = Format(oData.Item(0).Item("BkgVatPercent").ToString, "{0}")
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' One handler for the clear (cmd11), save (cmd10) and add (cmd4) buttons, plus a delete case.
    ''' Index is derived from the sender's name, and SB_ShowBookingTemplates calls the add case
    ''' directly.
    ''' </summary>
    Private Sub cmdSB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd10.Click, cmd11.Click, cmd4.Click
        Dim Index As Short
        Dim sFunctionNr As String

        Try
            ' Re-entry guard shared with template adds. Every exit path must reset bBusy and the
            ' cursor, as the No answer, the normal end and the catch all do.
            If bBusy = True Then Exit Sub
            bBusy = True

            Me.Cursor = Cursors.WaitCursor
            Index = F.GVal(sender.name)
            Select Case Index
                Case 11 ' Clear Entry
                    ' A No answer restores the cursor and guard and leaves without touching the
                    ' form.
                    If MsgBox(g_Messages.ShowMessage(381), MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then
                        Me.Cursor = Cursors.Default
                        bBusy = False
                        Exit Sub
                    End If
                    bStatus = False
                    bStats = False
                    SB_ClearEntryForm()

                    ' nValueTAB 0 and 2 select which of the two form variants is reset. The 2
                    ' variant also uses the R_ routines and a fixed control layout.
                    If nValueTAB = 0 Then
                        If chkEditSplit.Checked = True Then
                            picEnable(False)
                            cmd0.Enabled = False
                        Else
                            ChkSingleBooking.Checked = False
                            ChkClearEntryForm.Checked = True
                        End If
                        SB_LoadMultiRecExt()
                        cmd_Click(cmd1, Nothing)
                    ElseIf nValueTAB = 2 Then
                        If chkEditSplit.Checked = True Then
                            pnl3.Enabled = False
                            cmd6.Enabled = False
                            cmd7.Top = 179
                            cmd8.Top = 179
                            cmd13.Top = 179
                            cbo6.Top = 181
                            lbl58.Top = 184
                        Else
                            ChkSingleBooking.Checked = False
                            ChkClearEntryForm.Checked = True
                            R_ClearEntryForm()
                            globalVarsGL.bFCFlag = False
                        End If
                        R_LoadMultiRecExt()
                    End If
                    bAcctAllowFC1 = False
                    SB_FormatForCurr()
                    ' Clears the read-account state for both indices, 0 and 1.
                    For nCount As Short = CShort(0) To CShort(1)
                        R_ClearReadAccount(nCount)
                    Next
                    Me.Cursor = Cursors.Default
                Case 10 ' UPDATE DATA 
                    sFunctionNr = "7.11.01.000"
                    ' Saving, adding and deleting all require the current user's access right for
                    ' function 7.11.01.000. Without it, the branch does nothing.
                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sFunctionNr, 0, 0) = True Then
                        If SB_ValidateBalance() = True Then
                            ' The grid's last row is dropped before saving. The RowCount check
                            ' avoids removing from an empty grid.
                            If grd2.RowCount > 0 Then
                                grd2.Rows.RemoveAt(grd2.Rows.Count - 1)
                            End If
                            bStatus = False
                            ' bStats is True after a save and False after a clear.
                            bStats = True

                            If nValueTAB = 0 Then
                                msk0.Text = msk4.Text
                                msk1.Text = msk5.Text
                                SB_CloseForm()
                                SB_LoadMultiRecExt()
                                cmd_Click(cmd0, Nothing)
                            ElseIf nValueTAB = 2 Then
                                R_CloseForm()
                                R_LoadMultiRecExt()
                                If txtR0.Text = "DIV" Or txtR1.Text = "DIV" Then
                                    pnl.Height = 262
                                    cmd7.Top = 179
                                    cmd8.Top = 179
                                    cmd13.Top = 179
                                    cbo6.Top = 181
                                    lbl58.Top = 184
                                End If
                            End If
                            For nCount As Short = CShort(0) To CShort(1)
                                R_ClearReadAccount(nCount)
                            Next
                        End If
                    End If
                    ' Runs whether or not the access check or balance validation passed.
                    ChkSingleOpen.Checked = False
                Case 4 ' Add
                    sFunctionNr = "7.11.01.000"
                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sFunctionNr, 0, 0) = True Then

                        If cbo5.Visible = True Then
                            If F.Length(cbo5.Text) <= 0 Then
                                If cbo5.Enabled = True Then
                                End If
                            End If
                        End If
                        'test for exchange rate here
                        If globalVarsGL.bFCFlag = True Then
                            ' A rate is fetched only in foreign-currency mode, and only when the
                            ' currency differs from sAcctFCCode1. SB_GridAddData sets that value
                            ' after each add, so a repeated currency does not trigger a new fetch.
                            ' bUpdate is True for user adds, False for template adds, and always
                            ' False afterwards.
                            If Not cbo5.Text = sAcctFCCode1 Then
                                If sRate = "Edit" Then
                                    bUpdate = False  'must benefit the code on update where we get rate for fcacct, but user do not intent to change rate of exchange...
                                Else
                                    bUpdate = True
                                End If
                                SB_GetExchRate()
                                bUpdate = False
                            End If
                        End If
                        ' Currency amounts are recalculated before validation, so validation sees
                        ' converted values.
                        SB_CalcForCurr(0)
                        If SB_ValidateData() = True Then
                            If grd2.RowCount > 0 Then
                                grd2.Rows.RemoveAt(grd2.Rows.Count - 1)
                            End If
                            ' As in the save branch, the last grid row is removed before the new
                            ' line is added and the totals are recomputed.
                            SB_GridAddData()
                            sAcctNum1 = ""
                            sAcctNum2 = ""
                            ' Focus passes through txtSB0 and ends on cbo9.
                            txtSB0.Focus()
                            cbo9.Focus()
                            SB_TotalGrid()
                            bStatus = True
                        End If

                        'MAKE A BUTTON ENABLED AFTER FIRST SAVE
                        btn1.Enabled = If(grd2.RowCount > 0, True, False)
                        btn2.Enabled = If(grd2.RowCount > 0, True, False)

                    End If
                Case 3 ' Delete
                    sFunctionNr = "7.11.01.000"
                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sFunctionNr, 0, 0) = True Then
                        SB_DelData()
                        ' After a delete that emptied the grid, bBlankRowPresent is True and cbo9
                        ' is not focused.
                        If bBlankRowPresent = False Then
                            cbo9.Focus()
                        End If
                    End If

            End Select
            ' Normal end of every case. It mirrors the catch, so the guard is released even after
            ' an error.
            Me.Cursor = Cursors.Default
            bBusy = False
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            bBusy = False
        End Try
    End Sub

#Region "DELETE"
    ''' <summary>
    ''' Removes the current grid row after an OK confirmation. It refuses with a beep while bUpdate
    ''' is set or when the grid holds only one row. The totals are updated before the row is
    ''' removed, and clearing the grid leads on to the all-records path.
    ''' </summary>
    Private Sub SB_DelData()
        Dim eErrStruct As ErrorStruct
        Dim lKey As Long, lTNr As Long
        Dim iRetValue As Short
        Dim bRetValue As Object
        Dim sName As String
        Dim nVATExist As Integer

        Try
            If bUpdate = True Then
                Beep()
                Exit Sub
            Else

                If SB_CheckIfDIV() = True Then
                    Beep()
                    Exit Sub
                End If

                Beep()
                bRetValue = MsgBox(g_Messages.ShowMessage(352), MsgBoxStyle.OkCancel)
                ' MsgBox returns 1 for OK, so Cancel or closing the box leaves without changes.
                If Not bRetValue = 1 Then Exit Sub

                lTNr = F.GVal(lblTNr.Text)
                lKey = F.GVal(grd2.SelectedCells.Item(15).Value.ToString)
                sName = Controls("lblVoucher").Text

                ' Column 7 holds the line's VAT code. When it is present, the account VAT is
                ' checked and bVATFlag is set.
                If F.Length(grd2.SelectedCells.Item(7).Value.ToString) > 0 Then
                    nVATExist = CheckAccountVAT2(grd2.SelectedCells.Item(7).Value.ToString, 7, m_dtEntry)
                    bVATFlag = True
                End If

                ' Mode 2 updates the total labels for a removal while the row is still there.
                ' Adding uses mode 1.
                SB_CalcTotalLabel(2, 0, 0)
                If grd2.RowCount > 1 Then
                    grd2.Rows.RemoveAt(grd2.CurrentRow.Index)

                Else
                    ' Reached when the grid has no rows. It resets the total labels and sets
                    ' bBlankRowPresent.
                    SB_ClearGrid()
                End If

                If bBlankRowPresent = True Then
                    SB_DelAllRecords()
                End If
            End If
            ' Save stays enabled only when the debit and credit differences are both zero. Unlike
            ' the check after adding, the FCDf difference is not tested here.
            cmd10.Enabled = If(m_uvSBook.DebitDf = 0 And m_uvSBook.CreditDf = 0, True, False)
        Catch ex As Exception

            eErrStruct.nErrorCode = Err.Number
            eErrStruct.sErrorMess = Err.Description
            iRetValue = ShowErrors(eErrStruct)
            ' A ShowErrors result of 1 ends quietly. Any other result shows message 342.
            If iRetValue = 1 Then

            Else

                MsgBox(g_Messages.ShowMessage(342), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Closes the single-booking form and records the all-deleted state in the check boxes. Errors
    ''' are swallowed.
    ''' </summary>
    Private Sub SB_DelAllRecords()
        Try
            SB_CloseForm()
            ChkSingleBooking.Checked = False
            chkSingleAllDel.Checked = True
        Catch ex As Exception
        End Try
    End Sub

    Sub SB_ClearGrid()
        Dim nCount As Short

        Try

            ' Resets seven labels named SB_Label10 to SB_Label16 in pnl5. Each Tag becomes "0" and
            ' is shown in the company currency format.
            For nCount = CShort(0) To CShort(6)
                CType(pnl5.Controls("SB_Label1" & nCount.ToString), Label).Tag = "0"
                CType(pnl5.Controls("SB_Label1" & nCount.ToString), Label).Text = g_DataFunctionsDB.ReturnFormattedNum4(CType(pnl5.Controls("SB_Label1" & nCount.ToString), Label).Tag, globalvars.g_sCompanyCurrency)
            Next
            ' Tells SB_DelData that the grid is empty, so it goes on to SB_DelAllRecords.
            bBlankRowPresent = True

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when the grid has exactly one row, which blocks SB_DelData. An exception falls
    ''' through to the default result, False.
    ''' </summary>
    Private Function SB_CheckIfDIV() As Boolean
        Try
            If grd2.RowCount = 1 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
        End Try
    End Function

#End Region

#End Region

#Region "Processing"

    ''' <summary>
    ''' Adds the entry form as a grid line. It first updates the totals (mode 1), sets the save
    ''' button and warns about an unbalanced foreign-currency total. It then remembers the currency,
    ''' adds the line and clears the entry form for the next line.
    ''' </summary>
    Private Sub SB_GridAddData()
        Dim sAcctExch0 As String

        Try
            SB_CalcTotalLabel(1, 0, 0)

            ' When both differences are nonzero, they are passed through Format "Standard", which
            ' gives two decimals, before the save-button check.
            If m_uvSBook.DebitDf <> 0 And m_uvSBook.CreditDf <> 0 Then
                m_uvSBook.DebitDf = Format(m_uvSBook.DebitDf, "Standard")
                m_uvSBook.CreditDf = Format(m_uvSBook.CreditDf, "Standard")
            End If
            ' Save is enabled only when the debit, credit and foreign-currency differences are all
            ' zero.
            cmd10.Enabled = If(m_uvSBook.DebitDf = 0 And m_uvSBook.CreditDf = 0 And m_uvSBook.FCDf = 0, True, False)

            ' Message 363 warns when the company-currency totals match but the foreign-currency
            ' totals do not. The line is still added.
            If m_uvSBook.Debit = m_uvSBook.Credit Then
                If m_uvSBook.DebitFC <> m_uvSBook.CreditFC Then
                    Beep()
                    MsgBox(g_Messages.ShowMessage(363), MsgBoxStyle.Exclamation)
                End If
            End If

            ' An empty currency turns foreign-currency formatting off if it was on. Otherwise the
            ' code is stored in sAcctFCCode1, which the Add branch compares against to decide
            ' whether a new rate is needed.
            If F.Length(cbo5.Text) = 0 Then
                If bAcctAllowFC1 = True Then
                    bAcctAllowFC1 = False
                    SB_FormatForCurr()
                End If
            Else
                sAcctFCCode1 = Trim(cbo5.Text)
            End If
            ' The debit amount is used when it is nonzero, otherwise the credit amount.
            If Not g_DataFunctions.GetValue(txtSB2.Text, False) = 0 Then
                lblAmounts.Text = g_DataFunctions.GetValue(txtSB2.Text, False)
            Else
                lblAmounts.Text = g_DataFunctions.GetValue(txtSB3.Text, False)
            End If

            lblAmounts.Tag = 0

            sAcctExch0 = Trim(txtSB7.Text)
            ' A visible VAT base field selects mode 3, otherwise mode 1.
            bVATFlag = txtSB6.Visible
            If bVATFlag = True Then
                SB_GridAddText(3)
            Else
                SB_GridAddText(1)
            End If
            SB_ClearEntryForm()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reads the line amounts: debit into dA1 when nonzero, otherwise credit into dA2. Only one is
    ''' ever nonzero, so entering both keeps only the debit. Mode 1 increments the form-level lKey
    ''' before adding, mode 3 does not, and any other mode adds nothing.
    ''' </summary>
    Private Sub SB_GridAddText(ByVal nWhatMode As Short)
        Dim sAcct0 As String
        Dim dA1 As Double
        Dim dA2 As Double

        Try
            If Not g_DataFunctions.GetValue(txtSB2.Text, False) = 0 Then
                dA1 = g_DataFunctions.GetValue(txtSB2.Text, False)
                dA2 = 0
            Else
                dA1 = 0
                dA2 = g_DataFunctions.GetValue(txtSB3.Text, False)
            End If
            Select Case nWhatMode
                Case 1
                    sAcct0 = Trim(txtSB0.Text)
                    lKey += 1
                    SB_GridAddLine(dA1, dA2, sAcct0)
                Case 3
                    sAcct0 = Trim(txtSB0.Text)
                    SB_GridAddLine(dA1, dA2, sAcct0)
            End Select
        Catch ex As Exception
        End Try
    End Sub

#End Region

#End Region

End Class
