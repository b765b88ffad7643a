' Handles the focus, keystroke, text-change and focus-loss events shared by the single-booking
' text boxes txtSB0 to txtSB9, and keeps lookup lists on tab page tbp5 and the cost-center and
' cost-object fields in step with them. Every handler gets the field's index by passing the
' sender's name to F.GVal and branches on it. Entering a field shows its list and selects the
' entry matching the text. Arrow keys move through the list and copy the item's code back. Text
' changes set flags (lbl32.Tag, chkVATCalc) that the focus-loss handler reads and clears.
' SB_CheckCCCO applies the chart-of-accounts rules to txtSB8 and txtSB9.
Option Compare Text
Option Strict Off
Option Explicit On

Partial Public Class frmRecording
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only one of lstSB0, lstSB1, lstSB3, lstSB4 and lstSB5 is left visible, so SB_ShowInlistBox
    ''' can tell which list belongs to the field from visibility alone.
    ''' </summary>
    Private Sub txtSB_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSB0.GotFocus, txtSB1.GotFocus, txtSB5.GotFocus, txtSB4.GotFocus, txtSB3.GotFocus, txtSB8.GotFocus, txtSB2.GotFocus, txtSB9.GotFocus, txtSB7.GotFocus, txtSB6.GotFocus
        Dim nIndex As Short
        Try
            nIndex = F.GVal(sender.name)
            Try
                ' This has its own Try so that a failed cast or selection does not skip the list
                ' setup below.
                CType(sender, System.Windows.Forms.TextBox).SelectAll()
            Catch ex As Exception
            End Try
            ' Fields 0, 1, 8 and 9 map to lstSB0, lstSB1, lstSB4 and lstSB5, and field 7 maps to
            ' lstSB3. Fields 2, 3 and 6 leave whichever list was already visible.
            Select Case nIndex
                Case 0
                    lstSB0.Visible = True
                    lstSB1.Visible = False
                    lstSB3.Visible = False
                    lstSB4.Visible = False
                    lstSB5.Visible = False
                    ' The list's Tag records which field opened it. Only lstSB0 and lstSB1 get
                    ' this.
                    lstSB0.Tag = nIndex
                    tabc2.SelectedIndex = 0
                    tbp5.Text = g_Messages.ShowMessage(595)
                Case 1
                    lstSB0.Visible = False
                    lstSB1.Visible = True
                    lstSB3.Visible = False
                    lstSB4.Visible = False
                    lstSB5.Visible = False
                    lstSB1.Tag = nIndex
                    tabc2.SelectedIndex = 0
                    tbp5.Text = g_Messages.ShowMessage(596)
                Case 8
                    lstSB0.Visible = False
                    lstSB1.Visible = False
                    lstSB3.Visible = False
                    lstSB4.Visible = True
                    lstSB5.Visible = False
                    tabc2.SelectedIndex = 0
                    tbp5.Text = g_Messages.ShowMessage(598)
                Case 9
                    lstSB0.Visible = False
                    lstSB1.Visible = False
                    lstSB3.Visible = False
                    lstSB4.Visible = False
                    lstSB5.Visible = True
                    tabc2.SelectedIndex = 0
                    tbp5.Text = g_Messages.ShowMessage(599)
                Case 4, 5, 7
                    ' An empty field 4 or 5 is filled with what g_DataFunctions.GetValue returns
                    ' for its empty text. Field 7 is never filled here.
                    If F.Length(Me.grp0.Controls("txtSB" & nIndex).Text) = 0 Then
                        If nIndex <> 7 Then
                            Me.grp0.Controls("txtSB" & nIndex).Text = g_DataFunctions.GetValue(Me.grp0.Controls("txtSB" & nIndex).Text, False)
                        End If
                    End If
                    ' Unlike the other list cases, field 7 does not switch tabc2 to its first
                    ' page.
                    If nIndex = 7 Then
                        lstSB0.Visible = False
                        lstSB1.Visible = False
                        lstSB3.Visible = True
                        lstSB4.Visible = False
                        lstSB5.Visible = False
                        tbp5.Text = g_Messages.ShowMessage(597)
                    End If
            End Select
            ' This runs for every field, including 2 to 6, so whatever list is visible is
            ' re-synced to this field's text.
            SB_ShowInlistBox(nIndex)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Selects the entry in the visible lookup list that begins with the trimmed text of field
    ''' Index. If no entry matches, FindString gives -1 and the selection is cleared.
    ''' </summary>
    Private Sub SB_ShowInlistBox(ByVal Index As Short)
        Dim i As Short
        Dim sValue As String
        Dim nIndex As Short
        Try
            ' Index 2 is skipped because lstSB2 is never among the lists the focus handler shows.
            ' If no list is visible, nIndex stays 0 and lstSB0 is used.
            For i = 0 To 5
                If i <> 2 Then
                    If CType(tabc2.Controls("tbp5").Controls("lstSB" & i), Windows.Forms.ListBox).Visible = True Then
                        nIndex = i
                        Exit For
                    End If
                End If
            Next i
            sValue = Trim(grp0.Controls("txtSB" & Index).Text)
            ' The list is fetched by name through tabc2's page tbp5, so the lists must stay
            ' children of that page.
            CType(tabc2.Controls("tbp5").Controls("lstSB" & nIndex.ToString()), Windows.Forms.ListBox).SelectedIndex = CType(tabc2.Controls("tbp5").Controls("lstSB" & nIndex.ToString()), Windows.Forms.ListBox).FindString(sValue)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Only fields 0, 1, 7, 8 and 9 are wired here, because they are the ones with a lookup list.
    ''' Up and Down only act when the field's list is visible and not empty.
    ''' </summary>
    Private Sub txtSB_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSB0.KeyDown, txtSB1.KeyDown, txtSB8.KeyDown, txtSB9.KeyDown, txtSB7.KeyDown
        Dim sValue As String
        Dim nIndex As Short
        Dim sTmp As String
        Try
            If (e.KeyCode = Windows.Forms.Keys.Down Or e.KeyCode = Windows.Forms.Keys.Up) Then
                Select Case sender.name
                    Case "txtSB0"
                        If lstSB0.Visible = True And lstSB0.Items.Count > 0 Then
                            Select Case e.KeyCode
                                Case Windows.Forms.Keys.Down
                                    ' The bounds checks stop the selection at the first and last
                                    ' item. With no selection (-1), Down selects item 0 and Up
                                    ' does nothing.
                                    If lstSB0.SelectedIndex <> lstSB0.Items.Count - 1 Then
                                        lstSB0.SelectedIndex = lstSB0.SelectedIndex + 1
                                    End If
                                Case Windows.Forms.Keys.Up
                                    If lstSB0.SelectedIndex > 0 Then
                                        lstSB0.SelectedIndex = lstSB0.SelectedIndex - 1
                                    End If
                            End Select
                            sTmp = lstSB0.Text
                            ' The code is the text before the first tab. For example, "4000" &
                            ' vbTab & "Sales" gives InStr 5 and copies "4000". With no tab, or a
                            ' tab in position 1, the first two characters are used.
                            nIndex = InStr(sTmp, vbTab)
                            If nIndex > 1 Then
                                sValue = F.Left(sTmp, nIndex - 1)
                            Else
                                sValue = F.Left(sTmp, 2)
                            End If
                            Select Case sender.name
                                ' Option Compare Text makes these lowercase labels match the
                                ' control names.
                                Case "txtsb0"
                                    txtSB0.Text = sValue
                                Case "txtsb1"
                                    txtSB1.Text = sValue
                            End Select
                        End If
                    Case "txtSB8"
                        If lstSB4.Visible = True And lstSB4.Items.Count > 0 Then
                            Select Case e.KeyCode
                                Case Windows.Forms.Keys.Down
                                    If lstSB4.SelectedIndex <> lstSB4.Items.Count - 1 Then
                                        lstSB4.SelectedIndex = lstSB4.SelectedIndex + 1
                                    End If
                                Case Windows.Forms.Keys.Up
                                    If lstSB4.SelectedIndex > 0 Then
                                        lstSB4.SelectedIndex = lstSB4.SelectedIndex - 1
                                    End If
                            End Select
                            sTmp = lstSB4.Text
                            nIndex = InStr(sTmp, vbTab)
                            If nIndex > 1 Then
                                sValue = F.Left(sTmp, nIndex - 1)
                            Else
                                sValue = F.Left(sTmp, 2)
                            End If
                            txtSB8.Text = sValue
                        End If
                    Case "txtSB9"
                        If lstSB5.Visible = True And lstSB5.Items.Count > 0 Then
                            Select Case e.KeyCode
                                Case Windows.Forms.Keys.Down
                                    If lstSB5.SelectedIndex <> lstSB5.Items.Count - 1 Then
                                        lstSB5.SelectedIndex = lstSB5.SelectedIndex + 1
                                    End If
                                Case Windows.Forms.Keys.Up
                                    If lstSB5.SelectedIndex > 0 Then
                                        lstSB5.SelectedIndex = lstSB5.SelectedIndex - 1
                                    End If
                            End Select
                            sTmp = lstSB5.Text
                            nIndex = InStr(sTmp, vbTab)
                            If nIndex > 1 Then
                                sValue = F.Left(sTmp, nIndex - 1)
                            Else
                                sValue = F.Left(sTmp, 2)
                            End If
                            txtSB9.Text = sValue
                        End If
                    Case "txtSB1"
                        If lstSB1.Visible = True And lstSB1.Items.Count > 0 Then
                            Select Case e.KeyCode
                                Case Windows.Forms.Keys.Down
                                    If lstSB1.SelectedIndex <> lstSB1.Items.Count - 1 Then
                                        lstSB1.SelectedIndex = lstSB1.SelectedIndex + 1
                                    End If
                                Case Windows.Forms.Keys.Up
                                    If lstSB1.SelectedIndex > 0 Then
                                        lstSB1.SelectedIndex = lstSB1.SelectedIndex - 1
                                    End If
                            End Select
                            ' Field 1 takes the whole item text, with no split at a tab.
                            sTmp = lstSB1.Text
                            txtSB1.Text = sTmp

                        End If
                    Case "txtSB7"
                        If lstSB3.Visible = True And lstSB3.Items.Count > 0 Then
                            Select Case e.KeyCode
                                Case Windows.Forms.Keys.Down
                                    If lstSB3.SelectedIndex <> lstSB3.Items.Count - 1 Then
                                        lstSB3.SelectedIndex = lstSB3.SelectedIndex + 1
                                    End If
                                Case Windows.Forms.Keys.Up
                                    If lstSB3.SelectedIndex > 0 Then
                                        lstSB3.SelectedIndex = lstSB3.SelectedIndex - 1
                                    End If
                            End Select
                            sTmp = lstSB3.Text
                            nIndex = InStr(sTmp, vbTab)
                            If nIndex > 1 Then
                                sValue = F.Left(sTmp, nIndex - 1)
                            Else
                                sValue = F.Left(sTmp, 2)
                            End If
                            txtSB7.Text = sValue
                        End If

                End Select
            End If
        Catch ex As Exception
            ' Unlike the other handlers, a failure here is reported with a beep and the full
            ' exception text rather than swallowed.
            Beep()
            MsgBox(ex.ToString)
        End Try
    End Sub
    Private Sub txtSB_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSB0.KeyPress, txtSB1.KeyPress, txtSB5.KeyPress, txtSB4.KeyPress, txtSB3.KeyPress, txtSB8.KeyPress, txtSB2.KeyPress, txtSB9.KeyPress, txtSB7.KeyPress, txtSB6.KeyPress
        Dim nIndex As Short
        Try
            nIndex = F.GVal(sender.name)
            If nIndex = 1 Then
                If txtSB1.SelectionStart = 0 And e.KeyChar = "{0}" Then
                    e.KeyChar = Chr(0)
                End If
            End If
            ' Control characters such as Backspace (8) or Enter (13), and keys in fields with an
            ' empty Tag, pass through unchanged.
            If F.Length(sender.Tag) <= 0 Or Asc(e.KeyChar) < 32 Then
                Exit Sub
            End If
            ' Otherwise the typed character is replaced by whatever F.EditKeyPressControl returns,
            ' so that call can change or suppress it.
            e.KeyChar = F.EditKeyPressControl(sender, e.KeyChar)
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtSB_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSB0.KeyUp, txtSB1.KeyUp, txtSB5.KeyUp, txtSB4.KeyUp, txtSB3.KeyUp, txtSB8.KeyUp, txtSB2.KeyUp, txtSB9.KeyUp, txtSB7.KeyUp, txtSB6.KeyUp
        Dim nIndex As Short
        Try
            nIndex = F.GVal(sender.name)
            ' KeyUp fires after KeyDown has copied a list code into the field, so the re-sync
            ' keeps the list selection on the same item.
            Select Case nIndex
                Case 0, 1, 7, 8, 9
                    SB_ShowInlistBox(nIndex)
                Case 5
                    ' Field 5 only sets the form-level nGetValue to 1.
                    nGetValue = 1
            End Select
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtSB_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSB0.Leave, txtSB1.Leave, txtSB5.Leave, txtSB4.Leave, txtSB3.Leave, txtSB8.Leave, txtSB2.Leave, txtSB9.Leave, txtSB7.Leave, txtSB6.Leave

        Try
            ' Leaving any single-booking field resets the form-level bSelect.
            bSelect = False
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Acts on the flags set by txtSB_TextChanged. Field 0 re-checks the account only after an
    ''' edit, and amount fields 2, 3, 5 and 7 trigger a VAT recalculation when chkVATCalc is set.
    ''' </summary>
    Private Sub txtSB_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSB0.LostFocus, txtSB1.LostFocus, txtSB5.LostFocus, txtSB4.LostFocus, txtSB3.LostFocus, txtSB8.LostFocus, txtSB2.LostFocus, txtSB9.LostFocus, txtSB7.LostFocus, txtSB6.LostFocus
        Dim nIndex As Short
        Dim nAmountIndex As Short
        Try
            nIndex = F.GVal(sender.name)
            Select Case nIndex
                Case 0
                    ' TextChanged sets this Tag to "-1", so the account is only re-checked after
                    ' the text was edited, and clearing it below stops repeated checks.
                    If Me.lbl32.Tag = "-1" Then

                        ' An account different from both sAcctNum1 and sAcctNum2 reloads the
                        ' default cost codes (True). Otherwise the current codes are kept and only
                        ' their rules are re-applied.
                        If Me.sAcctNum1 <> Me.txtSB0.Text And Me.sAcctNum2 <> Me.txtSB0.Text Then
                            SB_CheckAcct1(nIndex)
                            SB_CheckCCCO(True)
                            Me.bUpdateVAT = True
                        Else
                            SB_CheckCCCO(False)
                        End If
                        Me.lbl32.Tag = ""
                    End If
                Case 1
                    ' The jump to cbo5 depends on the exact group height of 232.
                    If Me.grp0.Height = 232 Then cbo5.Focus()
                Case 2, 3, 4, 5, 6, 7
                    ' Currency conversion runs only when sAcctFCCode1 holds a code.
                    If F.Length(Me.sAcctFCCode1) > 0 Then
                        SB_CalcForCurr(nIndex)
                    End If
                    Select Case nIndex
                        Case 2, 3
                            ' Fields 2 and 3 exclude each other. For example, leaving txtSB2 at 50
                            ' while txtSB3 holds 20 beeps and resets txtSB3 to 0 in Standard
                            ' format, which fires its TextChanged and sets chkVATCalc.
                            If g_DataFunctions.GetValue(Me.grp0.Controls("txtSB" & nIndex).Text, False) <> 0 Then
                                If nIndex = 2 Then nAmountIndex = 3 Else nAmountIndex = 2
                                If g_DataFunctions.GetValue(Me.grp0.Controls("txtSB" & nAmountIndex).Text, False) <> 0 Then
                                    Beep()
                                    Me.grp0.Controls("txtSB" & nAmountIndex).Text = Format(0, "Standard")
                                End If
                            End If
                            ' Reformatting fires TextChanged, which sets chkVATCalc again before
                            ' it is tested below.
                            Me.grp0.Controls("txtSB" & nIndex).Text = Format(g_DataFunctions.GetValue(Me.grp0.Controls("txtSB" & nIndex).Text, False), "Standard")
                            ' And binds tighter than Or, so this skips the VAT step only when the
                            ' field just left is zero and the opposite amount is not, for example
                            ' leaving txtSB2 at 0 while txtSB3 holds 100.
                            If Me.bVATFlag = True And Not (g_DataFunctions.GetValue(Me.txtSB2.Text, False) <> 0 And nIndex = 3 Or g_DataFunctions.GetValue(Me.txtSB3.Text, False) <> 0 And nIndex = 2) Then
                                If Me.chkVATCalc.Checked = True Then
                                    SB_GetVATAmount(0)
                                    Me.chkVATCalc.Checked = False
                                End If
                            End If
                        Case 4
                        Case 5
                            ' With nIndex 5, both nIndex tests are false, so the condition reduces
                            ' to bVATFlag alone.
                            If Me.bVATFlag = True And Not (g_DataFunctions.GetValue(Me.txtSB2.Text, False) <> 0 And nIndex = 3 Or g_DataFunctions.GetValue(Me.txtSB3.Text, False) <> 0 And nIndex = 2) Then
                                If Me.chkVATCalc.Checked = True Then
                                    SB_GetVATAmount(0)
                                    Me.chkVATCalc.Checked = False
                                End If
                            End If
                        Case 6
                        Case 7
                            ' chkVATCalc works as a pending flag. TextChanged on fields 2, 3 and 7
                            ' sets it, field 6 clears it, and here it is consumed once and
                            ' cleared.
                            If Me.chkVATCalc.Checked = True Then
                                SB_GetVATAmount(0)
                                Me.chkVATCalc.Checked = False
                            End If
                    End Select
                Case 8
                Case 9
            End Select
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Runs for programmatic changes as well as typing, so assignments elsewhere in this file also
    ''' trigger it.
    ''' </summary>
    Private Sub txtSB_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSB0.TextChanged, txtSB1.TextChanged, txtSB5.TextChanged, txtSB4.TextChanged, txtSB3.TextChanged, txtSB8.TextChanged, txtSB2.TextChanged, txtSB9.TextChanged, txtSB7.TextChanged, txtSB6.TextChanged
        Dim nIndex As Short
        Dim bValue As Boolean
        Try

            nIndex = F.GVal(sender.name)

            ' Any edit enables cmd4 and makes it the button that Enter activates.
            Me.cmd4.Enabled = True
            Me.AcceptButton = Me.cmd4
            Select Case nIndex
                Case 0
                    ' This marks the account as edited for txtSB_LostFocus.
                    Me.lbl32.Tag = "-1"
                    ' lbl61 is cleared only when the field is empty and CCCO handling is off.
                    If Me.txtSB0.Text = "" Then
                        If globalvars.g_bCCCOFlag = False Then
                            Me.lbl61.Text = ""
                        End If
                    End If
                Case 2, 3, 7
                    Me.chkVATCalc.Checked = True
                Case 6
                    Me.chkVATCalc.Checked = False
                Case 8
                    If txtSB8.Text <> "" Then
                        ' When the cost center in txtSB8 is cost-sharing, txtSB9 is disabled and
                        ' emptied. Emptying it fires this handler for field 9, which enables
                        ' txtSB8 again.
                        bValue = CheckCostSharing(ReturnNr_ChartOfAccounts(txtSB8.Text, 0))
                        If bValue = True Then
                            txtSB9.Enabled = False
                            txtSB9.Text = ""
                        Else
                            txtSB9.Enabled = True
                        End If
                    Else
                        txtSB9.Enabled = True
                    End If
                Case 9
                    ' A filled txtSB9 disables txtSB8 when txtSB8 is empty or its cost center is
                    ' cost-sharing. Clearing txtSB9 always re-enables txtSB8.
                    If txtSB9.Text <> "" Then
                        If txtSB8.Text <> "" Then
                            bValue = CheckCostSharing(ReturnNr_ChartOfAccounts(txtSB8.Text, 0))
                            If bValue = True Then
                                txtSB8.Enabled = False
                            Else
                                txtSB8.Enabled = True
                            End If
                        Else
                            txtSB8.Enabled = False
                        End If
                    Else
                        txtSB8.Enabled = True
                    End If

            End Select
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' bWhatNew True loads the account's default cost center and cost object into txtSB8 and
    ''' txtSB9. False keeps their current text and only re-applies the fixed, allowed and needed
    ''' rules.
    ''' </summary>
    Private Sub SB_CheckCCCO(ByVal bWhatNew As Boolean)
        Dim Data As System.Data.DataView = Nothing
        Dim nCategory As Short
        Dim sCode As String
        Dim sCode2 As String
        Dim bFound As Boolean

        Try
            ' Nothing is changed unless the global CCCO flag is on.
            If globalvars.g_bCCCOFlag = False Then
                Exit Sub
            End If

            sCode = txtSB0.Text
            ' Data must be filled by FindADORecord. If it stays Nothing, the Data.Count access
            ' below throws and the empty Catch leaves every field unchanged.
            bFound = FindADORecord(0, 1, Data, "Chart of Accounts", "Code", "::" & sCode, "", False)

            ' VB's And does not short-circuit, so Data.Count is read even when the code is empty.
            If sCode <> "" And Data.Count > 0 Then

                nCategory = F.GVal(Format(Data(0)("Category").ToString, "{0}"))
                ' Only categories 1 and 2 take cost codes. Any other category clears and disables
                ' both fields.
                If nCategory = 2 Or nCategory = 1 Then
                    If bWhatNew Then
                        sCode2 = Format(Data(0)("Cost Center").ToString, "{0}")
                    Else
                        sCode2 = Me.txtSB8.Text
                    End If
                    ' A cost center is made read-only by "CC Fixed" only when one is present. An
                    ' empty one always stays editable.
                    If F.Length(sCode2) > 0 Then
                        ' Writing txtSB8 fires its TextChanged, which may disable and clear txtSB9
                        ' before the cost-object rules below set it again.
                        If bWhatNew Then Me.txtSB8.Text = sCode2
                        If Data(0)("CC Fixed") Then
                            Me.txtSB8.ReadOnly = True
                        Else
                            Me.txtSB8.ReadOnly = False
                        End If
                    Else
                        Me.txtSB8.ReadOnly = False
                    End If
                    ' "CC Not Allowed" overrides the fixed rule: the field is emptied, disabled
                    ' and made writable again.
                    If Data(0)("CC Not Allowed") Then
                        Me.txtSB8.Enabled = False
                        Me.txtSB8.ReadOnly = False
                        Me.txtSB8.Text = ""
                    Else
                        Me.txtSB8.Enabled = True
                        ' lstSB4.Tag becomes "-1" when the record's "CC Needed" is true, and empty
                        ' otherwise. lstSB5.Tag follows "CO Needed" in the same way.
                        If Data(0)("CC Needed") Then
                            Me.lstSB4.Tag = "-1"
                        Else
                            Me.lstSB4.Tag = ""
                        End If
                    End If
                    ' The cost object in txtSB9 follows the same steps, driven by the "CO"
                    ' columns.
                    If bWhatNew Then
                        sCode2 = Format(Data(0)("Cost Object").ToString, "{0}")
                    Else
                        sCode2 = Me.txtSB9.Text
                    End If
                    If F.Length(sCode2) > 0 Then
                        If bWhatNew Then Me.txtSB9.Text = sCode2
                        If Data(0)("CO Fixed") Then
                            Me.txtSB9.ReadOnly = True
                        Else
                            Me.txtSB9.ReadOnly = False
                        End If
                    Else
                        Me.txtSB9.ReadOnly = False
                    End If
                    If Data(0)("CO Not Allowed") Then
                        Me.txtSB9.Enabled = False
                        Me.txtSB9.ReadOnly = False
                        Me.txtSB9.Text = ""
                    Else
                        Me.txtSB9.Enabled = True
                        If Data(0)("CO Needed") Then
                            Me.lstSB5.Tag = "-1"
                        Else
                            Me.lstSB5.Tag = ""
                        End If
                    End If
                Else
                    ' Clearing the texts fires TextChanged for fields 8 and 9, which may re-enable
                    ' the other field before the next lines disable both.
                    Me.txtSB8.Text = ""
                    Me.txtSB9.Text = ""
                    Me.txtSB8.Enabled = False
                    Me.txtSB9.Enabled = False
                    Me.lstSB4.Tag = ""
                    Me.lstSB5.Tag = ""
                End If
            Else

                ' With an empty code or no matching account, both fields are editable and enabled
                ' and neither Tag is set.
                Me.txtSB8.ReadOnly = False
                Me.txtSB8.Enabled = True
                Me.txtSB9.ReadOnly = False
                Me.txtSB9.Enabled = True
                Me.lstSB4.Tag = ""
                Me.lstSB5.Tag = ""
            End If
        Catch ex As Exception
        End Try
    End Sub


End Class
