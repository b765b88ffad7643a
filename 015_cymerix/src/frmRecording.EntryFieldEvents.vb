' Handles keyboard, click and focus events for the recording form's entry text boxes and the cbo7
' and cbo8 combo boxes. Up and Down in a field move through the lookup list paired with it and
' copy the chosen entry's code back into the field. KeyUp refreshes that list through
' ShowInlistBox, so typing filters the list and the arrows then walk it. Leaving a field runs
' account checks, balance display and VAT or amount recalculation. bSelect is shared by the combo
' Click and Leave handlers, and bBusy stops txt_LostFocus from re-entering itself. txt_LostFoc
' repeats the LostFocus work for an index passed in by a caller.
Option Compare Text
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class frmRecording
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Pairs each field with its list: txt0 and txt1 use lst0, txt9 and txt11 use lst4, txt10 and
    ''' txt12 use lst5, txt3 uses lst1, and txt5 uses lst3. Other keys do nothing, except Escape.
    ''' Any exception beeps and shows the full exception text.
    ''' </summary>
    Private Sub txt0_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt3.KeyDown, txt0.KeyDown, txt12.KeyDown, txt11.KeyDown, txt10.KeyDown, txt9.KeyDown, txt1.KeyDown, txt5.KeyDown
        Dim sText As String
        Dim nPos As Short
        Try
            If e.KeyCode = System.Windows.Forms.Keys.Down Or e.KeyCode = System.Windows.Forms.Keys.Up Then
                ' sender is Object, so .name is late-bound, which Option Strict Off allows. Option
                ' Compare Text makes these name matches case-insensitive.
                Select Case sender.name
                    Case "txt0", "txt1"
                        ' Arrows only act on a list that is showing and has items. And evaluates
                        ' both sides, which is harmless here.
                        If lst0.Visible = True And lst0.Items.Count > 0 Then
                            Select Case e.KeyCode
                                Case System.Windows.Forms.Keys.Down
                                    ' Down stops at the last item. With no selection (index -1),
                                    ' Down selects item 0, because -1 can never equal Count - 1
                                    ' once Count is above zero. Up with no selection leaves it
                                    ' unchanged.
                                    If lst0.SelectedIndex <> lst0.Items.Count - 1 Then
                                        lst0.SelectedIndex = lst0.SelectedIndex + 1
                                    End If
                                Case System.Windows.Forms.Keys.Up
                                    If lst0.SelectedIndex > 0 Then
                                        lst0.SelectedIndex = lst0.SelectedIndex - 1
                                    End If
                            End Select
                            ' The code copied into the field is the part of the selected row
                            ' before its first tab. For "410<tab>Sales", InStr gives 4, so F.Left
                            ' is called with 3. With no tab (0) or a tab in first place (1),
                            ' F.Left is called with 2.
                            sText = lst0.Text
                            nPos = InStr(sText, vbTab)
                            Dim sTxt As String
                            If nPos > 1 Then
                                sTxt = F.Left(sText, nPos - 1)
                            Else
                                sTxt = F.Left(sText, 2)
                            End If
                            ' Only the field that raised the key event is overwritten, even though
                            ' txt0 and txt1 share lst0.
                            Select Case sender.name
                                Case "txt0"
                                    txt0.Text = sTxt
                                Case "txt1"
                                    txt1.Text = sTxt
                            End Select


                        End If
                    ' Same navigation as above, over lst4, for txt9 and txt11.
                    Case "txt9", "txt11"
                        If lst4.Visible = True And lst4.Items.Count > 0 Then
                            Select Case e.KeyCode
                                Case System.Windows.Forms.Keys.Down
                                    If lst4.SelectedIndex <> lst4.Items.Count - 1 Then
                                        lst4.SelectedIndex = lst4.SelectedIndex + 1
                                    End If
                                Case System.Windows.Forms.Keys.Up
                                    If lst4.SelectedIndex > 0 Then
                                        lst4.SelectedIndex = lst4.SelectedIndex - 1
                                    End If
                            End Select
                            sText = lst4.Text
                            nPos = InStr(sText, vbTab)
                            Dim sTxt As String
                            If nPos > 1 Then
                                sTxt = F.Left(sText, nPos - 1)
                            Else
                                sTxt = F.Left(sText, 2)
                            End If
                            Select Case sender.name
                                Case "txt9"
                                    txt9.Text = sTxt
                                Case "txt11"
                                    txt11.Text = sTxt
                            End Select
                        End If
                    ' Same navigation, over lst5, for txt10 and txt12.
                    Case "txt10", "txt12"
                        If lst5.Visible = True And lst5.Items.Count > 0 Then
                            Select Case e.KeyCode
                                Case System.Windows.Forms.Keys.Down
                                    If lst5.SelectedIndex <> lst5.Items.Count - 1 Then
                                        lst5.SelectedIndex = lst5.SelectedIndex + 1
                                    End If
                                Case System.Windows.Forms.Keys.Up
                                    If lst5.SelectedIndex > 0 Then
                                        lst5.SelectedIndex = lst5.SelectedIndex - 1
                                    End If
                            End Select
                            sText = lst5.Text
                            nPos = InStr(sText, vbTab)
                            Dim sTxt As String
                            If nPos > 1 Then
                                sTxt = F.Left(sText, nPos - 1)
                            Else
                                sTxt = F.Left(sText, 2)
                            End If
                            Select Case sender.name
                                Case "txt10"
                                    txt10.Text = sTxt
                                Case "txt12"
                                    txt12.Text = sTxt
                            End Select
                        End If
                    ' Unlike the other lists, lst1 rows are copied into txt3 whole, with no split
                    ' at a tab.
                    Case "txt3"
                        If lst1.Visible = True And lst1.Items.Count > 0 Then
                            Select Case e.KeyCode
                                Case System.Windows.Forms.Keys.Down
                                    If lst1.SelectedIndex <> lst1.Items.Count - 1 Then
                                        lst1.SelectedIndex = lst1.SelectedIndex + 1
                                    End If
                                Case System.Windows.Forms.Keys.Up
                                    If lst1.SelectedIndex > 0 Then
                                        lst1.SelectedIndex = lst1.SelectedIndex - 1
                                    End If
                            End Select
                            sText = lst1.Text
                            txt3.Text = sText
                        End If
                    ' Same tab-split navigation over lst3, written only to txt5.
                    Case "txt5"
                        If lst3.Visible = True And lst3.Items.Count > 0 Then
                            Select Case e.KeyCode
                                Case System.Windows.Forms.Keys.Down
                                    If lst3.SelectedIndex <> lst3.Items.Count - 1 Then
                                        lst3.SelectedIndex = lst3.SelectedIndex + 1
                                    End If
                                Case System.Windows.Forms.Keys.Up
                                    If lst3.SelectedIndex > 0 Then
                                        lst3.SelectedIndex = lst3.SelectedIndex - 1
                                    End If
                            End Select
                            sText = lst3.Text
                            nPos = InStr(sText, vbTab)
                            Dim sTxt As String
                            If nPos > 1 Then
                                sTxt = F.Left(sText, nPos - 1)
                            Else
                                sTxt = F.Left(sText, 2)
                            End If
                            txt5.Text = sTxt
                        End If
                End Select


            ElseIf e.KeyCode = Keys.Escape Then
                ' Escape acts as a press of cmd1. e is passed as Nothing, so cmd_Click must not
                ' read its event args on this path.
                Call cmd_Click(cmd1, Nothing)
            End If
        Catch exc As Exception
            Beep()
            MsgBox(exc.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Chooses a rule from the value F.GVal returns for the control's name. Fields 0, 1 and 9 to 12
    ''' are forced to upper case. A field whose Tag has positive length then has printable keys
    ''' passed through F.EditKeyPressControl. Errors are swallowed, and the key keeps whatever value
    ''' it had at that point.
    ''' </summary>
    Private Sub txt_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt3.KeyPress, txt0.KeyPress, txt12.KeyPress, txt11.KeyPress, txt10.KeyPress, txt9.KeyPress, txt1.KeyPress, txt2.KeyPress, txt4.KeyPress, txt6.KeyPress, txt5.KeyPress, txt8.KeyPress, txt7.KeyPress
        Try
            Select Case CShort(F.GVal(sender.name))
                Case 0, 1, 9, 10, 11, 12
                    ' IsUpper is also False for digits and punctuation. UCase returns those
                    ' characters unchanged, so only lower-case letters actually change.
                    If Char.IsUpper(e.KeyChar) = False Then
                        e.KeyChar = VB.UCase(e.KeyChar)
                    End If
                Case 3
                    If txt3.SelectionStart = 0 And CStr(AscW(e.KeyChar)) = "{0}" Then
                        e.KeyChar = VB.Chr(0)
                    End If
            End Select
            ' Control characters such as Backspace have codes below Keys.Space (32). They leave
            ' here, so editing keys never reach F.EditKeyPressControl, and neither does any key in
            ' an untagged field.
            If F.Length(sender.Tag) <= 0 Or Asc(e.KeyChar) < System.Windows.Forms.Keys.Space Then Exit Sub
            e.KeyChar = F.EditKeyPressControl(sender, e.KeyChar)
        Catch exc As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs after every key release so the lookup list follows what has been typed. The KeyDown
    ''' handler can then step through the refreshed list. Errors are ignored.
    ''' </summary>
    Private Sub txt_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt3.KeyUp, txt0.KeyUp, txt12.KeyUp, txt11.KeyUp, txt10.KeyUp, txt9.KeyUp, txt1.KeyUp, txt2.KeyUp, txt4.KeyUp, txt6.KeyUp, txt5.KeyUp, txt8.KeyUp, txt7.KeyUp
        Dim shIndex As Short
        Try
            shIndex = F.GVal(sender.name)
            Select Case shIndex
                Case 0, 1, 3, 5, 9, 10, 11, 12
                    ' Passes False as the second argument, the same value on every key release for
                    ' these fields.
                    Call ShowInlistBox(shIndex, False)
                Case 8
                    ' Sets nGetValue to 1 after a key release in field 8, leaving other code to
                    ' act on that flag.
                    If shIndex = 8 Then nGetValue = 1
            End Select
            ' F7 and F8 do the same thing: they move the caret to the start of txt3 and select
            ' from there for 65000 characters, ready for the whole entry to be overwritten.
            If e.KeyCode = Keys.F7 Then
                txt3.Focus()
                txt3.SelectionStart = 0
                txt3.SelectionLength = 65000
            End If
            If e.KeyCode = Keys.F8 Then
                txt3.Focus()
                txt3.SelectionStart = 0
                txt3.SelectionLength = 65000
            End If
        Catch exc As Exception
        End Try
    End Sub

    ''' <summary>
    ''' On a click into cbo7 or cbo8, the text is selected once, and only if the current selection
    ''' is blank. Setting bSelect to True stops later clicks from reselecting, so the user can then
    ''' place the caret. If something was already selected, bSelect stays False and the next click
    ''' checks again.
    ''' </summary>
    Private Sub cbo7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo7.Click, cbo8.Click
        Dim sText As String
        With CType(sender, ComboBox)
            Try
                If bSelect = False Then
                    sText = .SelectedText
                    If sText.Trim().Length = 0 Then
                        .SelectAll()
                        bSelect = True
                    End If
                End If
            Catch exc As Exception
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Clearing bSelect here re-arms the select-all behaviour in cbo7_Click for the next visit to a
    ''' combo.
    ''' </summary>
    Private Sub txt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt3.Leave, txt0.Leave, txt12.Leave, txt11.Leave, txt10.Leave, txt9.Leave, txt1.Leave, txt2.Leave, txt4.Leave, txt6.Leave, txt5.Leave, txt8.Leave, txt7.Leave, cbo7.Leave, cbo8.Leave
        Try
            bSelect = False
        Catch exc As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Validates and recalculates from the field that lost focus. The branch depends on the value
    ''' F.GVal gives for its name: 0 and 1 are accounts, 3 is the description, 4, 5, 7 and 8 are
    ''' amounts and VAT, and 6 is a ratio. Branches 2 and 9 to 12 do nothing.
    ''' </summary>
    Private Sub txt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt3.LostFocus, txt0.LostFocus, txt12.LostFocus, txt11.LostFocus, txt10.LostFocus, txt9.LostFocus, txt1.LostFocus, txt2.LostFocus, txt4.LostFocus, txt6.LostFocus, txt5.LostFocus, txt8.LostFocus, txt7.LostFocus
        Dim dDebit, dCredit As Double
        Dim shType, shIndex As Short
        Try
            ' bBusy stops re-entry: a branch can move focus (for example txt8.Focus()), which
            ' would raise LostFocus again while this call is still running.
            If bBusy = True Then Exit Sub
            bBusy = True
            bChangedIndex = False
            shIndex = F.GVal(sender.name)
            Select Case shIndex
                Case 0, 1
                    btn16.Enabled = False
                    If grp3.Controls("lblVal" & shIndex).Tag Is Nothing Then grp3.Controls("lblVal" & shIndex).Tag = 0
                    ' The label Tag records whose balance is already shown: 1 for txt0, 2 for
                    ' txt1. GetBalanceA therefore runs once per field while btn15_0 is checked.
                    ' Leaving txt0 a second time finds Tag = 1 and skips the lookup.
                    If btn15_0.Checked And F.GVal(grp3.Controls("lblVal" & shIndex).Tag) <> shIndex + 1 Then
                        ' The "Standard" format shows thousands separators and two decimal places.
                        grp3.Controls("lblVal" & shIndex).Text = Format(GetBalanceA(grp3.Controls("pnl1").Controls("txt" & shIndex).Text), "Standard")
                        grp3.Controls("lblVal" & shIndex).Tag = shIndex + 1
                    End If

                    ' An account is looked up only when it has at least three characters or is
                    ' exactly "DIV", compared without case under Option Compare Text. Shorter text
                    ' clears that side's account through ClearReadAccount (1 for txt0, 2 for
                    ' txt1).
                    If F.Length(grp3.Controls("pnl1").Controls("txt" & shIndex).Text) >= 3 Or grp3.Controls("pnl1").Controls("txt" & shIndex).Text = "DIV" Then
                        ' And binds tighter than Or, so this reads (txt0 left and differs from
                        ' sAcctNum1) or (txt1 left and differs from sAcctNum2). An unchanged
                        ' account skips CheckAcct1 and only gets CheckCCCO(False, ...).
                        If shIndex = 0 And sAcctNum1 <> txt0.Text Or shIndex = 1 And sAcctNum2 <> txt1.Text Then
                            If shIndex = 0 Then
                                ' The book template is set from the side being left, before
                                ' CheckAcct1 runs.
                                globalVarsGL.g_sBookTemplate = "Debit"
                            Else
                                globalVarsGL.g_sBookTemplate = "Credit"
                            End If
                            ' With txt1 empty, only the side being left is checked. Otherwise both
                            ' sides are checked, in the order 0 then 1.
                            If txt1.Text = "" Then
                                CheckAcct1(shIndex)
                            Else
                                For shType = 0 To 1
                                    CheckAcct1(shType)
                                Next shType
                            End If
                            CheckCCCO(True, shIndex)
                        Else
                            CheckCCCO(False, shIndex)
                        End If
                    Else
                        Call ClearReadAccount(shIndex + 1)
                        CheckCCCO(False, shIndex)
                    End If
                    ' When both account fields are empty, LoadTable is called with True and an
                    ' empty string.
                    If F.Length(txt0.Text) = 0 And F.Length(txt1.Text) = 0 Then Call LoadTable(True, "")
                Case 2
                Case 3
                    ' With the foreign-currency flag on, leaving txt3 sends focus on to txt8.
                    If globalVarsGL.bFCFlag = True Then txt8.Focus()
                Case 4, 5, 7, 8
                    If shIndex = 4 And F.Length(txt4.Text) > 0 Then txt4.Text = Format(txt4.Text, "Standard")
                    ' CalcForCurr runs before the VAT step, for each of fields 4, 5, 7 and 8.
                    If globalVarsGL.bFCFlag = True Then Call CalcForCurr(shIndex)
                    Select Case shIndex
                        Case 4
                            ' With VAT on and chkVATCalc checked, the mode is 2 if txt5 already
                            ' holds text and 1 if not. The box is then unchecked, so the
                            ' calculation runs once per tick. With VAT off, lblAmounts takes the
                            ' parsed txt4 value and its Tag is set to 0.
                            If bVATFlag = True Then
                                If chkVATCalc.Checked = True Then
                                    If F.Length(txt5.Text) > 0 Then
                                        Call GetVATAmount(2)
                                    Else
                                        Call GetVATAmount(1)
                                    End If
                                    chkVATCalc.Checked = False
                                End If
                            Else
                                Me.Controls.Item("lblAmounts").Text = g_DataFunctions.GetValue(txt4.Text, False)
                                Me.Controls.Item("lblAmounts").Tag = 0
                            End If
                        Case 5
                            ' After GetVATAmount(0), lblAmounts.Tag is added to its text unless
                            ' lblVAT1.Tag reads as true, either as a nonzero value or as the text
                            ' "True". For example, text 100 with Tag 15 becomes 115.
                            If chkVATCalc.Checked = True Then
                                Call GetVATAmount(0)
                                If Not (F.GVal(lblVAT1.Tag) Or lblVAT1.Tag = VB.Format(True)) Then Me.Controls.Item("lblAmounts").Text = F.GVal(Me.Controls.Item("lblAmounts").Text) + F.GVal(Me.Controls.Item("lblAmounts").Tag)
                                chkVATCalc.Checked = False
                            End If
                        Case 8
                            ' Field 8 repeats the field 4 logic and still reads its amount from
                            ' txt4.
                            If bVATFlag = True Then
                                If chkVATCalc.Checked = True Then
                                    If F.Length(txt5.Text) > 0 Then
                                        Call GetVATAmount(2)
                                    Else
                                        Call GetVATAmount(1)
                                    End If
                                    chkVATCalc.Checked = False
                                End If
                            Else
                                Me.Controls.Item("lblAmounts").Text = g_DataFunctions.GetValue(txt4.Text, False)
                                Me.Controls.Item("lblAmounts").Tag = 0
                            End If
                    End Select
                Case 6
                    ' lblVAT3 shows txt6 divided by txt4: 15 and 100 give 0.15. When txt4 parses
                    ' to zero or less, the label is blanked instead, so there is no division by
                    ' zero. Nothing changes if txt6 is empty.
                    If F.Length(txt6.Text) > 0 Then
                        dDebit = g_DataFunctions.GetValue(txt6.Text, False)
                        dCredit = g_DataFunctions.GetValue(txt4.Text, False)
                        If dCredit > 0 Then
                            lblVAT3.Text = dDebit / dCredit
                        Else
                            lblVAT3.Text = ""
                        End If
                        '** Added 06.18.2004
                        bFlag = F.GVal(lblVAT1.Tag) Or lblVAT1.Tag = VB.Format(True)
                        ' Unless that flag is set, lblAmounts shows the txt4 and txt6 amounts
                        ' added together, with txt6 kept in Tag. For example, 100 and 15 give text
                        ' 115 and Tag 15.
                        If bFlag = False Then dCredit = dCredit + dDebit
                        '*************************
                        Me.Controls.Item("lblAmounts").Text = dCredit
                        Me.Controls.Item("lblAmounts").Tag = dDebit
                    End If
                Case 9
                Case 10
                Case 11, 12
            End Select
            bBusy = False
        Catch exc As Exception
            ' bBusy is also cleared on error; otherwise every later LostFocus would exit at once.
            ' The exception itself is discarded.
            bBusy = False
        End Try
    End Sub

    ''' <summary>
    ''' Performs the LostFocus processing for an index given by the caller rather than a sender. It
    ''' has no bBusy guard and does not set globalVarsGL.g_sBookTemplate, so CheckAcct1 runs with
    ''' whatever template was last set. Errors are swallowed.
    ''' </summary>
    Private Sub txt_LostFoc(ByVal shIndex As Short)
        Dim dDebit, dCredit As Double
        Dim shType As Short
        Try
            bChangedIndex = False
            Select Case shIndex
                Case 0, 1
                    btn16.Enabled = False
                    If grp3.Controls("lblVal" & shIndex).Tag Is Nothing Then grp3.Controls("lblVal" & shIndex).Tag = 0
                    ' Uses the same Tag marker as txt_LostFocus, so a balance already shown by
                    ' either routine is not fetched again.
                    If btn15_0.Checked And F.GVal(grp3.Controls("lblVal" & shIndex).Tag) <> shIndex + 1 Then
                        grp3.Controls("lblVal" & shIndex).Text = Format(GetBalanceA(grp3.Controls("pnl1").Controls("txt" & shIndex).Text), "Standard")
                        grp3.Controls("lblVal" & shIndex).Tag = shIndex + 1
                    End If
                    If F.Length(grp3.Controls("pnl1").Controls("txt" & shIndex).Text) >= 3 Or grp3.Controls("pnl1").Controls("txt" & shIndex).Text = "DIV" Then
                        ' Only a changed account reruns CheckAcct1; the precedence is the same as
                        ' in txt_LostFocus.
                        If shIndex = 0 And sAcctNum1 <> txt0.Text Or shIndex = 1 And sAcctNum2 <> txt1.Text Then
                            If txt1.Text = "" Then
                                CheckAcct1(shIndex)
                            Else
                                For shType = 0 To 1
                                    CheckAcct1(shType)
                                Next shType
                            End If
                            CheckCCCO(True, shIndex)
                        Else
                            CheckCCCO(False, shIndex)
                        End If
                    Else
                        Call ClearReadAccount(shIndex + 1)
                        CheckCCCO(False, shIndex)
                    End If
                    If F.Length(txt0.Text) = 0 And F.Length(txt1.Text) = 0 Then Call LoadTable(True, "")
                Case 2
                Case 3
                    If globalVarsGL.bFCFlag = True Then txt8.Focus()
                Case 4, 5, 7, 8
                    If shIndex = 4 And F.Length(txt4.Text) > 0 Then txt4.Text = Format(txt4.Text, "Standard")
                    If globalVarsGL.bFCFlag = True Then Call CalcForCurr(shIndex)
                    Select Case shIndex
                        Case 4
                            If bVATFlag = True Then
                                If chkVATCalc.Checked = True Then
                                    If F.Length(txt5.Text) > 0 Then
                                        Call GetVATAmount(2)
                                    Else
                                        Call GetVATAmount(1)
                                    End If
                                    chkVATCalc.Checked = False
                                End If
                            Else
                                Me.Controls.Item("lblAmounts").Text = g_DataFunctions.GetValue(txt4.Text, False)
                                Me.Controls.Item("lblAmounts").Tag = 0
                            End If
                        Case 5
                            If chkVATCalc.Checked = True Then
                                Call GetVATAmount(0)
                                If Not (F.GVal(lblVAT1.Tag) Or lblVAT1.Tag = VB.Format(True)) Then Me.Controls.Item("lblAmounts").Text = F.GVal(Me.Controls.Item("lblAmounts").Text) + F.GVal(Me.Controls.Item("lblAmounts").Tag)
                                chkVATCalc.Checked = False
                            End If
                        Case 8
                            If bVATFlag = True Then
                                If chkVATCalc.Checked = True Then
                                    If F.Length(txt5.Text) > 0 Then
                                        Call GetVATAmount(2)
                                    Else
                                        Call GetVATAmount(1)
                                    End If
                                    chkVATCalc.Checked = False
                                End If
                            Else
                                Me.Controls.Item("lblAmounts").Text = g_DataFunctions.GetValue(txt4.Text, False)
                                Me.Controls.Item("lblAmounts").Tag = 0
                            End If
                    End Select
                ' Sets the ratio and the lblAmounts text and Tag exactly as the field 6 branch of
                ' txt_LostFocus does.
                Case 6
                    If F.Length(txt6.Text) > 0 Then
                        dDebit = g_DataFunctions.GetValue(txt6.Text, False)
                        dCredit = g_DataFunctions.GetValue(txt4.Text, False)
                        If dCredit > 0 Then
                            lblVAT3.Text = dDebit / dCredit
                        Else
                            lblVAT3.Text = ""
                        End If
                        '** Added 06.18.2004
                        bFlag = F.GVal(lblVAT1.Tag) Or lblVAT1.Tag = VB.Format(True)
                        If bFlag = False Then dCredit = dCredit + dDebit
                        '*************************
                        Me.Controls.Item("lblAmounts").Text = dCredit
                        Me.Controls.Item("lblAmounts").Tag = dDebit
                    End If
                Case 9
                Case 10
                Case 11, 12
            End Select
        Catch exc As Exception
        End Try
    End Sub
End Class
