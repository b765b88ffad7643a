' Handles the keyboard and focus events of the booking-template entry fields. It also keeps a
' cached copy of each side's account data (number, validity, foreign-currency permission, currency
' code, VAT code, type), with debit in the "1" fields and credit in the "2" fields. txt_LostFocus
' sends changed account fields to CheckAcct1, while CheckAcct2 reconciles both sides' currency
' codes into cbo0, fetches a rate and opens the split dialog when an account reads "DIV". Amount
' and VAT fields go through GetVATAmount. The shared bBusy flag stops lookups and focus handlers
' from re-entering each other, and Option Compare Text makes string comparisons such as "DIV"
' case-insensitive.
Option Compare Text
Partial Public Class frmBookingTemplates
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resets one side's cached account (Index 0 is debit, any other value is credit) so that
    ''' validity and foreign-currency permission both equal bValue while the number, currency and
    ''' VAT codes are emptied; unlike ClearReadAccount it leaves the account type alone and also
    ''' disables the VAT fields.
    ''' </summary>
    Private Sub ReadDIVAccount(ByVal Index As Short, ByVal bValue As Boolean)
        Try
            If Index = 0 Then
                bAcctValid1 = bValue
                bAcctAllowFC1 = bValue
                sAcctFCCode1 = ""
                sAcctNum1 = ""
                sAcctVATCode1 = ""
            Else
                bAcctValid2 = bValue
                bAcctAllowFC2 = bValue
                sAcctFCCode2 = ""
                sAcctNum2 = ""
                sAcctVATCode2 = ""
            End If
            EnableVATFields(False)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fetches the exchange rate into txt8 only when the currency or date differs from the values
    ''' cached in sFWCode and dFWDate. After fetching it updates that cache, so repeated calls with
    ''' the same currency do nothing. Example: with sFWCode "USD" and cbo0 "USD" every test is
    ''' false; changing cbo0 to "EUR" makes the second test true.
    ''' </summary>
    Private Sub GetExchRate()
        Dim dDate As Date
        Dim sCntGrp As String
        Dim sCurr As String

        Try
            ' Returns quietly when foreign-currency mode is off, so callers such as CheckAcct2 can
            ' call this unconditionally.
            If globalVarsGL.bFCFlag = False Then Exit Sub
            ' And binds tighter than Or here. A fresh rate is fetched when a currency is chosen
            ' with no currency code stored, when the stored code differs from the combo, or when
            ' no currency code is stored and the entry date has changed.
            If F.Length(Trim(sFWCode)) = 0 And F.Length(Trim(cbo0.Text)) > 0 Or _
                sFWCode <> cbo0.Text Or _
                (F.Length(Trim(sFWCode)) = 0 And dFWDate <> Format(Date.Parse(msk0.Text), globalvars.g_sDateFormat)) Then

                sCntGrp = ""
                sCurr = Trim(cbo0.Text)
                dDate = Format(Date.Parse(msk0.Text), globalvars.g_sDateFormat)
                ' Only rate option 1 writes a fetched rate into txt8; CalcForCurr(6) still
                ' recalculates with whatever rate is shown.
                If F.GVal(lblOption.Tag) = 1 Then txt8.Text = g_DataFunctionsDB.ReturnExchRate(sCntGrp, sCurr, dDate, globalvars.g_sCompanyCurrency)

                CalcForCurr(6)

                ' Caching the combo text and date here is what lets the condition above skip the
                ' next call when nothing changed.
                sFWGroup = ""
                sFWCode = cbo0.Text
                dFWDate = dDate
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Turns foreign-currency mode on only when both accounts allow it. If at least one side has a
    ''' currency code, that code goes into cbo0 and the combo is locked. With no codes the combo is
    ''' left free for the user. Index only chooses which account field is cleared when the two codes
    ''' conflict. Example: codes "USD" and "" give cbo0 "USD", while "USD" and "EUR" raise message
    ''' 367.
    ''' </summary>
    Private Sub CheckAcct2(ByVal Index As Short)
        Try
            If bAcctAllowFC1 And bAcctAllowFC2 Then
                If F.Length(sAcctFCCode1) > 0 Or F.Length(sAcctFCCode2) > 0 Then
                    ' And binds tighter than Or: debit code set with credit empty, or both codes
                    ' equal; the outer test guarantees equal codes are non-empty.
                    If F.Length(sAcctFCCode1) > 0 And F.Length(sAcctFCCode2) = 0 Or sAcctFCCode1 = sAcctFCCode2 Then
                        cbo0.Text = sAcctFCCode1
                    ElseIf F.Length(sAcctFCCode2) > 0 And F.Length(sAcctFCCode1) = 0 Then
                        cbo0.Text = sAcctFCCode2
                    Else
                        Beep()
                        MsgBox(g_Messages.ShowMessage(367), vbExclamation, "")
                        ' Index 0 or 1 addresses txt0 or txt1 inside the "pnl" panel; the
                        ' conflicting account is wiped and fully selected for re-entry.
                        CType(Me.Controls("pnl").Controls("txt" & CStr(Index)), System.Windows.Forms.TextBox).Focus()
                        CType(Me.Controls("pnl").Controls("txt" & CStr(Index)), System.Windows.Forms.TextBox).Text = ""
                        CType(Me.Controls("pnl").Controls("txt" & CStr(Index)), System.Windows.Forms.TextBox).SelectionStart = 0
                        CType(Me.Controls("pnl").Controls("txt" & CStr(Index)), System.Windows.Forms.TextBox).SelectionLength = 65000
                        ' A conflict leaves foreign-currency mode off and returns before the DIV
                        ' check, so no split dialog opens.
                        globalVarsGL.bFCFlag = False
                        ChangeFormat(0)
                        Exit Sub
                    End If
                    cbo0.Enabled = False
                Else
                    cbo0.Enabled = True
                End If
                globalVarsGL.bFCFlag = True
                ChangeFormat(0)
                GetExchRate()
            Else
                globalVarsGL.bFCFlag = False
                ChangeFormat(0)
            End If
            ' The split dialog opens only after currency mode, format and rate are settled above,
            ' so it sees the final currency state.
            If txt0.Text = "DIV" Or txt1.Text = "DIV" Then
                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                LoadMultiRec()
                Me.Cursor = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub LoadMultiRec()
        Dim sReturn As String = String.Empty
        Dim bDebitValue As Double
        Dim dDate As Date
        Dim e As EventArgs = Nothing
        Try
            sReturn = "7.11.01.001"
            If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sReturn, -1, 0) Then

                ' Defaults to today and switches to the entry date when msk0 holds a valid date.
                dDate = Format(Date.Parse(Date.Now.ToShortDateString), globalvars.g_sDateFormat)
                If IsDate(msk0.Text) Then dDate = msk0.Text

                frmSingleBookingTemp.nFormNo = 0
                If ChkSingleOpen.Checked Then
                    frmSingleBookingTemp.EntryDate = dDate
                    frmSingleBookingTemp.ShowDialog()
                    frmSingleBookingTemp.DisposeCloseForm()
                    If globalVarsGL.bFCFlag Then ChangeFormat(0)
                    Exit Sub
                End If

                If txt0.Text = "DIV" Then
                    ' 2 marks the side whose account is DIV, 1 the side with an ordinary account;
                    ' the markers are only passed on under ChkSingleBooking.
                    nDebitDiv = 2
                Else
                    nDebitDiv = 1
                End If

                If txt1.Text = "DIV" Then
                    nCreditDiv = 2
                Else
                    nCreditDiv = 1
                End If

                frmSingleBookingTemp.ClearGrid()

                frmSingleBookingTemp.EntryDate = dDate

                If ChkSingleBooking.Checked = False Then
                    ' Without single-booking mode the dialog starts with zero totals and cmd2
                    ' disabled.
                    frmSingleBookingTemp.SetDebit = 0
                    frmSingleBookingTemp.SetCredit = 0
                    frmSingleBookingTemp.cmd2.Enabled = False
                    frmSingleBookingTemp.SetDebitN = 0
                    frmSingleBookingTemp.SetCreditN = 0
                Else
                    ' The same txt5 amount becomes both debit and credit total, and the dialog's
                    ' combos are locked so the split cannot change them.
                    bDebitValue = g_DataFunctions.GetValue(txt5.Text, False)
                    frmSingleBookingTemp.SetDebit = bDebitValue
                    frmSingleBookingTemp.SetCredit = bDebitValue
                    frmSingleBookingTemp.SetDebitN = nDebitDiv
                    frmSingleBookingTemp.SetCreditN = nCreditDiv
                    frmSingleBookingTemp.cbo0.Enabled = False
                    frmSingleBookingTemp.cbo1.Enabled = False
                End If

                frmSingleBookingTemp.cmd1.Enabled = False
                ' Reset before the dialog so a check left from an earlier run cannot trigger the
                ' deletion below.
                chkSingleAllDel.Checked = False
                frmSingleBookingTemp.ShowDialog()
                frmSingleBookingTemp.DisposeCloseForm()

                ' The dialog may have changed display formats, so the foreign-currency format is
                ' reapplied.
                If globalVarsGL.bFCFlag Then ChangeFormat(0)

                'clear all
                If chkSingleAllDel.Checked Then
                    ' The template number comes from lblTNr; an empty number skips closing open
                    ' forms but the delete still runs.
                    sRecord = lblTNr.Text
                    'close if opened
                    If F.Length(sRecord) > 0 Then bFlag = g_DataEx.ExitOpenForms("MLG005T", sRecord, "")
                    'Delete Template
                    DelData()
                    ClearEntryForm()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Returns the form to a blank template. It zeroes amounts in "Standard" format and the rate
    ''' with four decimals, clears labels and VAT and currency state, and closes the split dialog.
    ''' It also drops both cached accounts via ClearReadAccount(3) and disables cmd0 together with
    ''' the main form's btn4 and mnu1_2.
    ''' </summary>
    Public Sub ClearEntryForm()
        Try
            txt0.Text = ""
            txt1.Text = ""
            txt3.Text = ""
            txt5.Text = Format(0, "Standard")
            txt4.Text = ""
            txt7.Text = Format(0, "Standard")
            txt8.Text = Format(0, "#,##0.0000")
            txt13.Text = Format(0, "Standard")
            lblTNr.Text = Nothing
            Me.Controls("lblVoucher").Text = Nothing
            lblTNr.Tag = Nothing
            lblAmounts.Text = Nothing
            lblAmounts.Tag = Nothing
            bVATFlag = False
            globalVarsGL.bFCFlag = False
            ' With no cached currency, GetExchRate treats the next chosen currency as new and
            ' fetches its rate.
            sFWCode = Nothing

            ChkSingleBooking.Checked = False

            chkEditSplit.Checked = False
            frmSingleBookingTemp.DisposeCloseForm()

            EnableVATFields(False)
            ClearReadAccount(3)

            ' When g_bTelvania is set, the currency combo stays locked after a reset.
            If globalVarsGL.g_bTelvania Then cbo0.Enabled = False
            ' Runs after bFCFlag is cleared so the fields return to the non-currency format.
            ChangeFormat(0)
            chkVATCalc.Checked = False
            cmd0.Enabled = False
            frmMain.btn4.Enabled = False
            frmMain.mnu1_2.Enabled = False
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Computes VAT on the txt5 amount and shows it in txt7. nWhat 0 or 2 uses the VAT category
    ''' typed in txt4, while 1 uses an account's VAT code, debit first when it has one.
    ''' lblAmounts.Text carries the gross amount into CalculateVATEntries(4), and lblAmounts.Tag is
    ''' zeroed before the call and read back afterwards as the VAT amount.
    ''' </summary>
    Private Sub GetVATAmount(ByVal nWhat As Short)
        Dim nOption As Short
        Dim dDate As Date
        Try
            dDate = Format(Date.Parse(Date.Now.ToShortDateString), globalvars.g_sDateFormat)
            ' Implicit conversion of the masked text to a date; the IsDate check keeps an invalid
            ' entry from throwing here.
            If IsDate(msk0.Text) Then dDate = msk0.Text
            Select Case nWhat
                Case 0, 2
                    nOption = CheckAccountVAT2(txt4.Text, 4, dDate)
                Case 1
                    If F.Length(sAcctVATCode1) > 0 Then
                        nOption = CheckAccountVAT(sAcctNum1, 4, dDate)
                    Else
                        nOption = CheckAccountVAT(sAcctNum2, 4, dDate)
                    End If
            End Select

            lblAmounts.Text = g_DataFunctions.GetValue(txt5.Text, False)
            lblAmounts.Tag = 0
            CalculateVATEntries(4)
            txt7.Text = Format(g_DataFunctions.GetValue((lblAmounts.Tag), False), "Standard")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txt_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txt2.KeyDown, txt12.KeyDown, txt10.KeyDown, txt11.KeyDown, txt9.KeyDown, txt1.KeyDown, txt0.KeyDown, txt7.KeyDown, txt4.KeyDown, txt5.KeyDown, txt3.KeyDown, txt13.KeyDown, txt8.KeyDown
        Dim Index As Short
        Dim sReturn As String = String.Empty
        Dim bVal As Boolean
        Try
            Index = F.GVal(CStr(sender.name))
            If bBusy Then Exit Sub
            If e.KeyCode = Keys.F4 Then
                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                bBusy = True
                Select Case Index
                    Case 0, 1
                        sReturn = LookUpAccounts(Me.Controls("pnl").Controls("txt" & CStr(Index)).Text, "1234", cbo0.Text, 0)
                        ' VB string equality treats Nothing and "" alike, so an empty lookup
                        ' result leaves the field unchanged.
                        If Not sReturn = CStr(Nothing) Then bVal = ShowAccountNr(Me.Controls("pnl").Controls("txt" & CStr(Index)), "", sReturn, True, "", "", 3)
                    Case 4
                        sReturn = "7.80.10.000"
                        If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sReturn, -1, 0) Then
                            frmVAT.lblLocation.Text = 2
                            frmVAT.lblLocation.Tag = 0
                            frmVAT.lblMode.Tag = "4"
                            frmVAT.bChart = True
                            frmVAT.sVatCat = txt4.Text
                            frmVAT.ShowDialog()
                            frmVAT.Dispose()
                        End If
                    Case 9, 11
                        sReturn = Trim(Me.Controls("pnl").Controls("txt" & CStr(Index)).Text)
                        frmCostCenters.lblOption.Tag = sReturn
                        frmCostCenters.chkLoad.Checked = True
                        frmCostCenters.ShowDialog()
                        ' The cost-centre and cost-object dialogs return the chosen code in their
                        ' Tag; an empty Tag means nothing was picked.
                        sReturn = Trim(frmCostCenters.Tag)
                        If F.Length(sReturn) > 0 Then bVal = ShowCCCOAccount(sReturn, -1, Me.Controls("pnl").Controls("txt" & CStr(Index)), "", 5)
                    Case 10, 12
                        sReturn = Trim(Me.Controls("pnl").Controls("txt" & CStr(Index)).Text)
                        frmCostObjects.lblOption.Tag = sReturn
                        frmCostObjects.chkLoad.Checked = True
                        frmCostObjects.ShowDialog()
                        sReturn = Trim(frmCostObjects.Tag)
                        If F.Length(sReturn) > 0 Then bVal = ShowCCCOAccount(sReturn, -1, Me.Controls("pnl").Controls("txt" & CStr(Index)), "", 6)
                End Select
                bBusy = False
                Me.Cursor = System.Windows.Forms.Cursors.Default
            End If
        Catch ex As Exception
            ' Restoring cursor and bBusy here keeps a failed lookup from blocking every later key
            ' and focus event.
            Me.Cursor = System.Windows.Forms.Cursors.Default
            bBusy = False
        End Try
    End Sub

    Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt2.KeyPress, txt12.KeyPress, txt10.KeyPress, txt11.KeyPress, txt9.KeyPress, txt1.KeyPress, txt0.KeyPress, txt7.KeyPress, txt4.KeyPress, txt5.KeyPress, txt3.KeyPress, txt13.KeyPress, txt8.KeyPress
        Dim Index As Short = F.GVal(CStr(sender.name))
        Try
            If Index = 3 Then
                If txt3.SelectionStart = 0 And CStr(AscW(e.KeyChar)) = "{0}" Then e.KeyChar = ""
            End If
            ' Fields without a Tag, and control characters below 32 such as backspace, pass
            ' through unedited; other keys are replaced by whatever F.EditKeyPressControl returns
            ' for this field.
            If F.Length(CStr(sender.Tag)) <= 0 Or Asc(e.KeyChar) < 32 Then Exit Sub
            e.KeyChar = F.EditKeyPressControl(sender, e.KeyChar)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txt_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txt2.KeyUp, txt12.KeyUp, txt10.KeyUp, txt11.KeyUp, txt9.KeyUp, txt1.KeyUp, txt0.KeyUp, txt7.KeyUp, txt4.KeyUp, txt5.KeyUp, txt3.KeyUp, txt13.KeyUp, txt8.KeyUp
        Dim Index As Short
        Try
            Index = F.GVal(CStr(sender.name))
            Select Case Index
                Case 13
                    ' Typing in txt13 sets nGetValue to 1.
                    If Index = 13 Then nGetValue = 1
            End Select
            ' F7 and F8 select all of txt3 and send Ctrl+C or Ctrl+V, copying its text to the
            ' clipboard or replacing it; focus must move first because SendKeys targets the active
            ' control.
            If e.KeyCode = Keys.F7 Then
                txt3.Focus()
                txt3.SelectionStart = 0
                txt3.SelectionLength = 65000
                SendKeys.Send("^{C}")
            End If
            If e.KeyCode = Keys.F8 Then
                txt3.Focus()
                txt3.SelectionStart = 0
                txt3.SelectionLength = 65000
                SendKeys.Send("^{V}")
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt2.Leave, txt12.Leave, txt10.Leave, txt11.Leave, txt9.Leave, txt1.Leave, txt0.Leave, txt7.Leave, txt4.Leave, txt5.Leave, txt3.Leave, txt13.Leave, txt8.Leave
        Try
            ' Leaving any entry field clears bSelect.
            bSelect = False
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Validates or reformats a field as focus leaves it, guarded by bBusy. Account fields are
    ''' rechecked only when their text has changed. Amount, VAT-category and txt13 fields are
    ''' formatted, recalculated in foreign currency, and, when chkVATCalc is checked, passed to
    ''' GetVATAmount.
    ''' </summary>
    Private Sub txt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt2.LostFocus, txt12.LostFocus, txt10.LostFocus, txt11.LostFocus, txt9.LostFocus, txt1.LostFocus, txt0.LostFocus, txt7.LostFocus, txt4.LostFocus, txt5.LostFocus, txt3.LostFocus, txt13.LostFocus, txt8.LostFocus
        Dim Index As Short
        Dim i As Short
        Try
            Index = F.GVal(CStr(sender.name))
            If bBusy Then Exit Sub
            bBusy = True
            Select Case Index
                Case 0, 1
                    ' Account text shorter than three characters (other than "DIV") counts as no
                    ' account; for example "40" in txt0 clears the debit cache through
                    ' ClearReadAccount(1).
                    If F.Length(Me.Controls("pnl").Controls("txt" & CStr(Index)).Text) >= 3 Or
                    Me.Controls("pnl").Controls("txt" & CStr(Index)).Text = "DIV" Then
                        ' Comparing with the cached number skips revalidation when focus leaves an
                        ' unchanged account.
                        If (Index = 0 And sAcctNum1 <> txt0.Text) Or (Index = 1 And sAcctNum2 <> txt1.Text) Then
                            If Index = 0 Then
                                globalVarsGL.g_sBookTemplate = "Debit"
                            Else
                                globalVarsGL.g_sBookTemplate = "Credit"
                            End If
                            ' With the credit field still empty only this side is checked;
                            ' otherwise both sides are rechecked in order, debit then credit.
                            If txt1.Text = "" Then
                                CheckAcct1(Index)
                            Else
                                For i = 0 To 1
                                    CheckAcct1(i)
                                Next
                            End If
                        End If
                    Else
                        ClearReadAccount(Index + 1)
                    End If

                Case 3
                    ' Leaving txt3 moves focus to txt13 when it is shown, else to the amount field
                    ' txt5.
                    If txt13.Visible Then
                        txt13.Focus()
                    Else
                        txt5.Focus()
                    End If

                Case 4, 5, 13
                    If Index = 5 And F.Length(txt5.Text) > 0 Then txt5.Text = Format(g_DataFunctions.GetValue(txt5.Text, False), "Standard")
                    If globalVarsGL.bFCFlag Then CalcForCurr(Index)
                    Select Case Index
                        Case 5
                            txt5.SelectionLength = 10
                            ' chkVATCalc acts as a one-shot trigger: VAT is recalculated once and
                            ' the box is unchecked so the next exit does not repeat it.
                            If bVATFlag Then
                                If chkVATCalc.Checked = True Then
                                    If F.Length(txt4.Text) > 0 Then
                                        GetVATAmount(2)
                                    Else
                                        GetVATAmount(1)
                                    End If
                                    chkVATCalc.Checked = False
                                End If
                            Else
                                ' Without VAT the label holds the gross amount with a zero VAT
                                ' share in its Tag.
                                lblAmounts.Text = g_DataFunctions.GetValue(txt5.Text, False)
                                lblAmounts.Tag = 0
                            End If
                        Case 4
                            If chkVATCalc.Checked Then
                                GetVATAmount(0)
                                chkVATCalc.Checked = False
                            End If
                        Case 13
                            If bVATFlag Then
                                If chkVATCalc.Checked = True Then
                                    If F.Length(txt4.Text) > 0 Then
                                        GetVATAmount(2)
                                    Else
                                        GetVATAmount(1)
                                    End If
                                    chkVATCalc.Checked = False
                                End If
                            Else
                                lblAmounts.Text = g_DataFunctions.GetValue(txt5.Text, False)
                                lblAmounts.Tag = 0
                            End If
                    End Select
            End Select
            bBusy = False
        Catch ex As Exception
            ' bBusy is cleared on both paths so an exception cannot leave the form ignoring focus
            ' changes.
            bBusy = False
        End Try
    End Sub

    ''' <summary>
    ''' Clears the cached account of one side: 1 is debit, 2 is credit, 3 is both, and any other
    ''' value clears nothing. Unlike ReadDIVAccount it also empties the account type, always marks
    ''' the side invalid, and leaves the VAT fields untouched.
    ''' </summary>
    Private Sub ClearReadAccount(ByVal nOption As Short)
        Try
            If nOption = 1 Or nOption = 3 Then
                sAcctNum1 = ""
                bAcctValid1 = False
                bAcctAllowFC1 = False
                sAcctFCCode1 = ""
                sAcctVATCode1 = ""
                sAcctType1 = ""

            End If
            If nOption = 2 Or nOption = 3 Then
                sAcctNum2 = ""
                bAcctValid2 = False
                bAcctAllowFC2 = False
                sAcctFCCode2 = ""
                sAcctVATCode2 = ""
                sAcctType2 = ""
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
