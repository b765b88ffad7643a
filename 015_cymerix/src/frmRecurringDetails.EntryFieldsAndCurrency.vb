' Runs the entry area of a two-account booking form: a debit account in txt0 and a credit account
' in txt1, with an amount, VAT and foreign-currency fields, plus F4 and button lookups for
' accounts, VAT codes, cost centers, cost objects and dates. Leaving a field drives the work:
' account boxes are checked through CheckAcct1, and amount boxes are recalculated through
' CalcForCurr and GetVATAmount. ReadAccount caches each account's attributes in the
' sAcct*1/sAcct*2 fields and sets bVATFlag and globalVarsGL.bFCFlag, and these flags decide which
' recalculations run later. TextChanged sets chkVATCalc, and LostFocus clears it after one VAT
' recalculation. bBusy keeps handlers from running again while a lookup dialog is open, and
' ClearEntryForm puts all of this state back to its starting values.
Option Compare Text

Partial Public Class frmRecurringDetails
    Inherits System.Windows.Forms.Form

#Region " Methods and Functions "

    ''' <summary>
    ''' Resets the entry fields, cached account data and flags in one pass. txt8 is formatted with
    ''' four decimals to match what CalcForCurr writes back. Any exception is swallowed, so a
    ''' failure partway leaves the rest of the form unreset.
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

            lblTNr.Text = vbNullString
            Controls.Item("lblVoucher").Text = vbNullString
            lblTNr.Tag = vbNullString
            lblAmounts.Text = vbNullString
            lblAmounts.Tag = vbNullString

            bVATFlag = False
            globalVarsGL.bFCFlag = False

            sFWCode = vbNullString
            ChkSingleBooking.Checked = False
            chkEditSplit.Checked = False
            ' Closes any split-booking helper form so it does not carry over into the next entry.
            frmSingleBookingTemp.DisposeCloseForm()

            EnableVATFields(False)

            ' Option 3 clears the cached data for both accounts, so the next LostFocus on either
            ' box reads it again.
            ClearReadAccount(3)

            If globalVarsGL.g_bTelvania = True Then
                cbo0.Enabled = False
            End If

            ChangeFormat(0)

            chkVATCalc.Checked = False

            cmd0.Enabled = False

            frmMain.btn4.Enabled = False
            frmMain.mnu1_2.Enabled = False


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Loads the rate for the selected currency and booking date, but only while the
    ''' foreign-currency flag is on. After the lookup it remembers the code and date in sFWCode and
    ''' dFWDate.
    ''' </summary>
    Private Sub GetExchRate()
        Dim dTemp As Date
        Dim sType As String
        Dim sFCCode As String
        Try
            If Not globalVarsGL.bFCFlag Then Exit Sub
            If Len(cbo0.Text) > 0 Or Not sFWCode = cbo0.Text Then
                sType = ""
                sFCCode = Trim(cbo0.Text)
                ' The msk3 text is parsed, formatted to the configured date format and converted
                ' back to a Date. Invalid text makes Date.Parse throw, and the catch then skips
                ' the whole lookup.
                dTemp = CDate(Format(Date.Parse(msk3.Text), globalvars.g_sDateFormat))
                ' txt8 is overwritten only when lblOption.Tag yields 1, so otherwise the value
                ' already in the box is kept.
                If F.GVal(lblOption.Tag) = 1 Then txt8.Text = g_DataFunctionsDB.ReturnExchRate(sType, sFCCode, dTemp, globalvars.g_sCompanyCurrency)
                ' Index 6 matches no Case in CalcForCurr, so this call only reformats txt5, txt8
                ' and txt13 from their current values.
                CalcForCurr(6)

                sFWCode = cbo0.Text
                dFWDate = dTemp
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' nWhat 0 and 2 check VAT through the VAT code typed in txt4. nWhat 1 uses the account's own
    ''' category: the first account when it has a VAT code, otherwise the second. The VAT date is
    ''' msk0 when it holds a valid date and today otherwise.
    ''' </summary>
    Private Sub GetVATAmount(ByVal nWhat As Short)
        Dim nFlag As Short
        Dim dDate As Date
        Try
            dDate = Date.Today
            If IsDate(msk0.Text) Then dDate = CDate(msk0.Text)
            Select Case nWhat
                Case 0, 2
                    nFlag = CShort(CheckAccountVAT2(txt4.Text, 3, dDate))
                Case 1
                    If F.Length(sAcctVATCode1) > 0 Then
                        nFlag = CShort(CheckAccountVAT(sAcctNum1, 3, dDate))
                    Else
                        nFlag = CShort(CheckAccountVAT(sAcctNum2, 3, dDate))
                    End If
            End Select
            ' The gross amount goes into lblAmounts.Text and lblAmounts.Tag is zeroed before
            ' CalculateVATEntries(3) runs. The value left in lblAmounts.Tag is then shown in txt7
            ' as the VAT amount.
            lblAmounts.Text = g_DataFunctions.GetValue(txt5.Text, False)
            lblAmounts.Tag = 0
            CalculateVATEntries(3)
            If g_DataFunctions.GetValue(txt6.Text, False) > 0 Then

            End If
            txt7.Text = Format(g_DataFunctions.GetValue(lblAmounts.Tag, False), "Standard")
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Index 0 fills the first-account cache and any other index fills the second. If View holds no
    ''' row, reading row 0 throws before any field is set, and the empty catch leaves the old values
    ''' in place.
    ''' </summary>
    Private Sub ReadAccount(ByVal Index As Short)
        Dim View As System.Data.DataView = Nothing
        Dim bFound As Boolean
        Try
            bFound = FindADORecord(0, 1, View, "MLG001", _
                                    "Chanum", _
                                    "::" & Controls.Item("pnl").Controls.Item("txt" & Index).Text, "", False)
            If Index = 0 Then
                sAcctNum1 = View.Item(0)("ChaNum")
                bAcctValid1 = True
                bAcctAllowFC1 = View.Item(0)("ChaAllowFC")
                sAcctFCCode1 = Format(View.Item(0)("ChaFCCode").ToString, "{0}")
                sAcctVATCode1 = Format(View.Item(0)("ChaVATCat").ToString, "{0}")
                sAcctType1 = Format(View.Item(0)("ChaType").ToString, "{0}")
            Else
                sAcctNum2 = View.Item(0)("ChaNum")
                bAcctValid2 = True
                bAcctAllowFC2 = View.Item(0)("ChaAllowFC")
                sAcctFCCode2 = Format(View.Item(0)("ChaFCCode").ToString, "{0}")
                ' Only one VAT category is kept. The second account's category is stored only when
                ' the first account has none.
                If F.Length(sAcctVATCode1) = 0 Then
                    sAcctVATCode2 = Format(View.Item(0)("ChaVATCat").ToString, "{0}")
                Else
                    sAcctVATCode2 = ""
                End If
                sAcctType2 = Format(View.Item(0)("ChaType").ToString, "{0}")
            End If
            ' An account with a VAT category turns on VAT mode and switches foreign currency off.
            ' This form never leaves both flags active after a read.
            If Len(sAcctVATCode1) > 0 Or Len(sAcctVATCode2) > 0 Then
                bVATFlag = True
                globalVarsGL.bFCFlag = False
                ChangeFormat(0)
                EnableVATFields(True)
            Else
                bVATFlag = False
                EnableVATFields(False)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' When chk1 is checked, the VAT controls stay hidden whatever bWhatMode is. lblVAT3 is reset
    ''' to 0 in both cases.
    ''' </summary>
    Private Sub EnableVATFields(ByVal bWhatMode As Boolean)
        Try

            If Not chk1.Checked Then
                txt4.Visible = bWhatMode
                txt7.Visible = bWhatMode
                cboVAT.Visible = bWhatMode
                lblVAT3.Text = 0
            Else
                txt4.Visible = False
                txt7.Visible = False
                cboVAT.Visible = False
                lblVAT3.Text = 0
            End If
        Catch ex As Exception

        End Try
    End Sub

#End Region ' Methods and Functions

#Region " Control Events "
    ''' <summary>
    ''' One KeyDown handler serves all fourteen text boxes, and the box is chosen from the sender's
    ''' name. Only F4 does anything: it opens the lookup for that box. bBusy stays set while the
    ''' dialog is open, so the LostFocus raised by the dialog taking focus returns at once.
    ''' </summary>
    Private Sub txt0_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt6.KeyDown, txt7.KeyDown, txt4.KeyDown, txt5.KeyDown, txt3.KeyDown, txt12.KeyDown, txt10.KeyDown, txt11.KeyDown, txt9.KeyDown, txt1.KeyDown, txt0.KeyDown, txt2.KeyDown, txt13.KeyDown, txt8.KeyDown
        Dim bFlag As Boolean
        Dim nIndex As Short
        Dim sTemp As String = String.Empty
        Dim sValue As String
        Try
            nIndex = CShort(F.GVal(sender.name))
            If bBusy Then Exit Sub
            If e.KeyCode = System.Windows.Forms.Keys.F4 Then
                Cursor = System.Windows.Forms.Cursors.WaitCursor
                bBusy = True
                Select Case nIndex
                    Case 0, 1 ' account numbers
                        ' The account lookup is filtered by the currency currently in cbo0. An
                        ' empty result means nothing was picked, and the box is left unchanged.
                        sTemp = LookUpAccounts(Controls.Item("pnl").Controls.Item("txt" & nIndex).Text, "234156", cbo0.Text, 3)
                        If Not sTemp = vbNullString Then
                            bFlag = ShowAccountNr(Controls.Item("pnl").Controls.Item("txt" & nIndex), "", sTemp, True, "", "", 3)
                        End If
                    Case 4
                        ' The VAT code dialog opens only if the user holds the checked access
                        ' right. Otherwise F4 on txt4 does nothing.
                        If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), "7.80.10.000", -1, 0) Then
                            frmVAT.lblLocation.Text = 2
                            frmVAT.lblLocation.Tag = 0
                            frmVAT.lblMode.Tag = "3"
                            frmVAT.bChart = True
                            frmVAT.sVatCat = txt4.Text
                            frmVAT.ShowDialog()
                            frmVAT.Dispose()
                        End If
                    Case 9, 11 ' cost centers
                        sValue = Trim(Controls.Item("pnl").Controls.Item("txt" & nIndex).Text)
                        frmCostCenters.lblOption.Tag = sValue
                        frmCostCenters.chkLoad.Checked = True
                        frmCostCenters.ShowDialog()
                        ' The chosen cost center comes back in the dialog's Tag. A blank Tag
                        ' leaves the field as it was.
                        sValue = Trim(frmCostCenters.Tag)
                        If F.Length(sValue) > 0 Then
                            bFlag = ShowCCCOAccount(sValue, -1, Controls.Item("pnl").Controls.Item("txt" & nIndex), "", 5)
                        End If
                    Case 10, 12 ' cost objects
                        sValue = Trim(Controls.Item("pnl").Controls.Item("txt" & nIndex).Text)
                        frmCostObjects.lblOption.Tag = sValue
                        frmCostObjects.chkLoad.Checked = True
                        frmCostObjects.ShowDialog()
                        sValue = Trim(frmCostObjects.Tag)
                        If F.Length(sValue) > 0 Then
                            bFlag = ShowCCCOAccount(sValue, -1, Controls.Item("pnl").Controls.Item("txt" & nIndex), "", 6)
                        End If
                End Select
                bBusy = False
                Cursor = System.Windows.Forms.Cursors.Default
            End If
        Catch ex As Exception
            ' The cursor and bBusy are restored here too, so a failed lookup does not leave every
            ' other handler blocked.
            Cursor = System.Windows.Forms.Cursors.Default
            bBusy = False
        End Try
    End Sub
    ''' <summary>
    ''' Keys are filtered per box. On txt3, one specific character typed at the very start is
    ''' suppressed. Boxes with an empty Tag, and control characters below 32, pass through
    ''' untouched. All other keys are replaced with what F.EditKeyPressControl returns.
    ''' </summary>
    Private Sub txt0_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt6.KeyPress, txt7.KeyPress, txt4.KeyPress, txt5.KeyPress, txt3.KeyPress, txt12.KeyPress, txt10.KeyPress, txt11.KeyPress, txt9.KeyPress, txt1.KeyPress, txt0.KeyPress, txt2.KeyPress, txt13.KeyPress, txt8.KeyPress
        Dim nIndex As Short
        Try
            nIndex = CShort(F.GVal(sender.name))
            If nIndex = 3 Then
                If txt3.SelectionStart = 0 And CStr(AscW(e.KeyChar)) = "{0}" Then
                    e.KeyChar = Chr(0)
                End If
            End If
            If F.Length(sender.Tag) <= 0 Or Asc(e.KeyChar) < 32 Then Exit Sub
            e.KeyChar = F.EditKeyPressControl(sender, e.KeyChar)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' A key released in txt13 sets nGetValue to 1, and CalcForCurr resets it to 0 when it reads
    ''' the value. F7 and F8 act on txt3 from whichever box has focus: the whole text is selected,
    ''' then Ctrl+C copies it or Ctrl+V replaces it with the clipboard contents.
    ''' </summary>
    Private Sub txt_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt6.KeyUp, txt7.KeyUp, txt4.KeyUp, txt5.KeyUp, txt3.KeyUp, txt12.KeyUp, txt10.KeyUp, txt11.KeyUp, txt9.KeyUp, txt1.KeyUp, txt0.KeyUp, txt2.KeyUp, txt13.KeyUp, txt8.KeyUp
        Dim nIndex As Short
        Try
            nIndex = CShort(F.GVal(sender.name))
            Select Case nIndex
                Case 13
                    If nIndex = 13 Then nGetValue = 1
            End Select
            If e.KeyCode = System.Windows.Forms.Keys.F7 Then
                txt3.Focus()
                txt3.SelectionStart = 0
                txt3.SelectionLength = 65000
                SendKeys.Send("^{C}")
            End If
            If e.KeyCode = System.Windows.Forms.Keys.F8 Then
                txt3.Focus()
                txt3.SelectionStart = 0
                txt3.SelectionLength = 65000
                SendKeys.Send("^{V}")
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txt_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt6.Leave, txt7.Leave, txt4.Leave, txt5.Leave, txt3.Leave, txt12.Leave, txt10.Leave, txt11.Leave, txt9.Leave, txt1.Leave, txt0.Leave, txt2.Leave, txt13.Leave, txt8.Leave
        Try
            ' Clears bSelect each time focus leaves any of the boxes.
            bSelect = False
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Validates and recalculates when a box loses focus. bBusy is set for the whole handler, so
    ''' focus moves caused by the checks or by message boxes do not start it again.
    ''' </summary>
    Private Sub txt0_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt6.LostFocus, txt7.LostFocus, txt4.LostFocus, txt5.LostFocus, txt3.LostFocus, txt12.LostFocus, txt10.LostFocus, txt11.LostFocus, txt9.LostFocus, txt1.LostFocus, txt0.LostFocus, txt2.LostFocus, txt13.LostFocus, txt8.LostFocus
        Dim nIndex As Short
        Dim i As Short
        Try
            nIndex = CShort(F.GVal(sender.name))
            If bBusy Then Exit Sub
            bBusy = True
            Select Case nIndex
                Case 0, 1 ' account numbers
                    ' An account is checked only when the text has at least three characters or is
                    ' exactly DIV. Shorter text clears that side's cache: index 0 maps to option 1
                    ' and index 1 to option 2.
                    If F.Length(Controls.Item("pnl").Controls.Item("txt" & nIndex).Text) >= 3 Or Controls.Item("pnl").Controls.Item("txt" & nIndex).Text = "DIV" Then
                        ' The text is compared with the cached account number, so leaving an
                        ' unchanged account does not read it again.
                        If (nIndex = 0 And Not sAcctNum1 = txt0.Text) Or (nIndex = 1 And Not sAcctNum2 = txt1.Text) Then
                            If nIndex = 0 Then
                                globalVarsGL.g_sBookTemplate = "Debit"
                            Else
                                globalVarsGL.g_sBookTemplate = "Credit"
                            End If
                            ' While the credit box is empty only the edited account is checked.
                            ' Once both are filled, both are checked in order, debit first.
                            If txt1.Text = "" Then
                                CheckAcct1(nIndex)
                            Else
                                For i = 0 To 1
                                    CheckAcct1(i)
                                Next i
                            End If
                        End If
                    Else
                        ClearReadAccount(nIndex + 1)
                    End If
                Case 4, 5, 13 ' vat code, dom amount, fc amount
                    If nIndex = 5 And F.Length(txt5.Text) > 0 Then txt5.Text = Format(g_DataFunctions.GetValue(txt5.Text, False), "Standard")
                    ' The currency fields are rebalanced before VAT is worked out, so VAT is based
                    ' on the updated txt5.
                    If globalVarsGL.bFCFlag Then CalcForCurr(nIndex)
                    Select Case nIndex
                        Case 5 ' dom amount
                            txt5.SelectionLength = 10
                            If bVATFlag Then
                                ' chkVATCalc is set by TextChanged and cleared here, so VAT is
                                ' recalculated once per edit. If txt7 is changed by hand
                                ' afterwards, the flag is cleared and the manual VAT amount is
                                ' kept.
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
                        Case 4 ' vat code
                            If chkVATCalc.Checked = True Then

                                ' A changed VAT code recalculates VAT even when bVATFlag is off.
                                GetVATAmount(0)
                                chkVATCalc.Checked = False
                            End If
                        Case 13 ' fc amount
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
                                ' Without VAT the booking total is simply the domestic amount,
                                ' even after the foreign amount was the field edited.
                                lblAmounts.Text = g_DataFunctions.GetValue(txt5.Text, False)
                                lblAmounts.Tag = 0
                            End If
                    End Select
            End Select
            bBusy = False
        Catch ex As Exception
            bBusy = False
        End Try
    End Sub
    ''' <summary>
    ''' Option 1 clears the first account, 2 the second and 3 both. Any other value clears nothing.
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
    ''' <summary>
    ''' Balances amount (txt5), dAQty (txt8) and dAPrice (txt13), where dAPrice equals dAmount
    ''' divided by (dAQty / dUnit). Index names the field that was edited. A missing value is filled
    ''' in only when not all three are nonzero. When all three are set, only the dependent value is
    ''' replaced if it differs from GetRoundValA of the quotient.
    ''' </summary>
    Private Sub CalcForCurr(ByVal Index As Short)
        Dim sCurrCode As String
        Dim dAmount As Double
        Dim dAQty As Double
        Dim dAPrice As Double
        Dim dUnit As Double
        Try
            sCurrCode = Trim(cbo0.Text)
            dAmount = g_DataFunctions.GetValue(txt5.Text, False)
            dAQty = g_DataFunctions.GetValue(txt8.Text, False)
            dUnit = g_DataFunctionsDB.ReturnCurrencyUnit(sCurrCode)
            If nGetValue = 1 And Not sFC = txt13.Text Then
                dAPrice = g_DataFunctions.GetValue(txt13.Text, False)
                nGetValue = 0
            Else
                dAPrice = g_DataFunctions.GetValue(txt13.Text, False)
            End If
            Select Case Index
                Case 5 'dom amount
                    ' Example with unit 1, amount 200, qty 100 and price 0: price becomes 200 /
                    ' (100 / 1) = 2, then qty becomes 200 / (2 / 1) = 100 again.
                    If Not dAmount = 0 And Not (Not dAmount = 0 And Not dAQty = 0 And Not dAPrice = 0) Then
                        If Not dAQty = 0 Then
                            dAPrice = dAmount / (dAQty / dUnit)
                        End If
                        If Not dAPrice = 0 Then
                            dAQty = dAmount / (dAPrice / dUnit)
                        End If
                    Else
                        If Not dAmount = 0 Then
                            If Not dAPrice = g_DataFunctions.GetRoundValA(dAmount / (dAQty / dUnit)) Then
                                dAPrice = dAmount / (dAQty / dUnit)
                            End If
                        End If
                    End If
                Case 8 'fc-qty
                    If Not dAQty = 0 And Not (Not dAmount = 0 And Not dAQty = 0 And Not dAPrice = 0) Then
                        If Not dAPrice = 0 Then
                            dAmount = dAPrice * (dAQty / dUnit)
                        End If
                        If Not dAmount = 0 Then
                            dAPrice = dAmount / (dAQty / dUnit)
                        End If
                    Else
                        If Not dAQty = 0 Then
                            If Not dAPrice = g_DataFunctions.GetRoundValA(dAmount / (dAQty / dUnit)) Then
                                dAPrice = dAmount / (dAQty / dUnit)
                            End If
                        End If
                    End If
                Case 13 'fc amt
                    ' Example with unit 1, price 50 and qty 4: amount becomes 50 × 4 = 200, then
                    ' qty is recomputed as 200 / 50 = 4.
                    If Not dAPrice = 0 And Not (Not dAmount = 0 And Not dAQty = 0 And Not dAPrice = 0) Then
                        If Not dAQty = 0 Then
                            dAmount = dAPrice * (dAQty / dUnit)
                        End If
                        If Not dAmount = 0 Then
                            dAQty = dAmount / (dAPrice / dUnit)
                        End If
                    Else
                        If Not dAPrice = 0 Then
                            If Not dAQty = g_DataFunctions.GetRoundValA(dAmount / (dAPrice / dUnit)) Then
                                dAQty = dAmount / (dAPrice / dUnit)
                            End If
                        End If
                    End If
            End Select
            ' All three boxes are written back, even when no Case matched, so a call with any
            ' index also reformats them.
            txt5.Text = Format(dAmount, "Standard")
            txt8.Text = Format(dAQty, "#,##0.0000")
            txt13.Text = Format(dAPrice, "Standard")
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Any edit enables cmd6. Editing the VAT amount in txt7 turns off automatic VAT, while editing
    ''' the VAT code or either amount turns it on for the next LostFocus.
    ''' </summary>
    Private Sub txt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt6.TextChanged, txt7.TextChanged, txt4.TextChanged, txt5.TextChanged, txt3.TextChanged, txt12.TextChanged, txt10.TextChanged, txt11.TextChanged, txt9.TextChanged, txt1.TextChanged, txt0.TextChanged, txt2.TextChanged, txt13.TextChanged, txt8.TextChanged
        Try
            cmd6.Enabled = True
            Select Case F.GVal(sender.name)
                Case 7
                    chkVATCalc.Checked = False
                Case 4, 5, 13
                    chkVATCalc.Checked = True
            End Select
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' nIndex is computed before the Try block, so an error there is not caught by this handler.
    ''' </summary>
    Private Sub cbo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo1.Click, cbo0.Click
        Dim nIndex As Short
        nIndex = CShort(F.GVal(sender.name))
        Try
            Select Case nIndex
                Case 0 ' currency
                    ' The currency is validated only when it differs from cbo0.Tag and is not
                    ' empty. The rate is then fetched only in foreign-currency mode and only while
                    ' cbo0 is enabled.
                    If Not (cbo0.Text = Format(cbo0.Tag, "{0}")) Then
                        If Len(cbo0.Text) > 0 Then CheckFCCode()
                    End If
                    If globalVarsGL.bFCFlag And cbo0.Enabled Then GetExchRate()
            End Select
            cmd6.Enabled = True
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' An unknown currency beeps, shows a message, puts the company currency back in cbo0 and
    ''' returns focus to it.
    ''' </summary>
    Private Sub CheckFCCode()
        Dim View As System.Data.DataView = New System.Data.DataView
        Try
            Dim sTemp As String
            Dim bFound As Boolean
            sTemp = cbo0.Text
            bFound = FindADORecord(0, 0, View, "Currencies", _
                                    "Currency", _
                                     "::" & sTemp, "", False)
            If View.Count = 0 Then
                Beep()
                MsgBox(g_Messages.ShowMessage(360), MsgBoxStyle.Exclamation, "")
                cbo0.Text = globalvars.g_sCompanyCurrency
                cbo0.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' lkp0 and lkp1 open the date picker for msk0 and msk1. lkp2 and lkp3 run the same
    ''' currency-filtered account lookup as F4 on txt0 and txt1.
    ''' </summary>
    Private Sub LookUpDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lkp0.Click, lkp1.Click, lkp3.Click, lkp2.Click
        Dim bFlag As Boolean
        Dim sTemp As String = String.Empty
        Try
            Select Case CType(sender, Button).Name
                Case "lkp0"
                    DateLookup(msk0)
                    msk0.Focus()
                Case "lkp1"
                    DateLookup(msk1)
                    msk1.Focus()
                Case "lkp2"
                    sTemp = LookUpAccounts(txt0.Text, "234156", cbo0.Text, 3)
                    If Not sTemp = vbNullString Then
                        bFlag = ShowAccountNr(txt0, "", sTemp, True, "", "", 3)
                    End If
                Case "lkp3"
                    sTemp = LookUpAccounts(txt1.Text, "234156", cbo0.Text, 3)
                    If Not sTemp = vbNullString Then
                        bFlag = ShowAccountNr(txt1, "", sTemp, True, "", "", 3)
                    End If
            End Select
        Catch ex As Exception

        End Try

    End Sub
#End Region ' Control Events

End Class
