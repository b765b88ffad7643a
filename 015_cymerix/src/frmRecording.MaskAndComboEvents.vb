' Runs the recording form's six date masked boxes, its currency combo boxes, two menu shortcuts
' and the Shown setup. The date handlers are shared by all six boxes and pick a branch from the
' value F.GVal returns for the sender's name: boxes 0 and 1 sit in grp3, 2 and 3 in pnl4, and 4
' and 5 in grp0. KeyDown sets bBackKey so that the next TextChanged skips reformatting, and
' LostFocus then completes, validates and range-checks the date and refreshes exchange rates or
' VAT. GotFocus stores a combo's text in its Tag, and Click compares against it to decide whether
' to reload. Option Compare Text makes the string comparisons and Like patterns below
' case-insensitive.
Option Compare Text

#Region "Imports"

Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.PowerPacks

#End Region

Partial Public Class frmRecording
    Inherits System.Windows.Forms.Form

#Region "Variable Declaration Section"

    ' Flag used for detecting if exchange rate need
    ' to be retrieved, if not this method is slow
    ' because the screen can be slow the second time.

#End Region

#Region "msk_KeyDown(sender As Object, e As KeyEventArgs)"

    ''' <summary>
    ''' Monitor key presses during the keydown event.
    ''' </summary>
    ''' <param name="sender">The item sending the event.</param>
    ''' <param name="e">The key pressed.</param>
    Private Sub msk_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles msk0.KeyDown, msk1.KeyDown, msk3.KeyDown, msk2.KeyDown, msk4.KeyDown, msk5.KeyDown
        ' Any exception from the lookup or the cancel call is discarded, so a key press never
        ' raises an error out of this event.
        Try

            Select Case e.KeyCode
                Case Keys.F4
                    ' Calls date lookup screen if F4 pressed.
                    Select Case F.GVal(sender.name)
                        ' Each branch opens the date lookup for the matching box and then puts
                        ' focus back on it; values outside 0 to 5 fall through with no action.
                        Case "0"
                            DateLookup(msk0)
                            msk0.Focus()
                        Case "1"
                            DateLookup(msk1)
                            msk1.Focus()
                        Case "2"
                            DateLookup(msk2)
                            msk2.Focus()
                        Case "3"
                            DateLookup(msk3)
                            msk3.Focus()
                        Case "4"
                            DateLookup(msk4)
                            msk4.Focus()
                        Case "5"
                            DateLookup(msk5)
                            msk5.Focus()
                    End Select
                Case Keys.Escape
                    ' Escape behaves like a click on cmd1, passing no event arguments.
                    cmd_Click(cmd1, Nothing)

                ' Backspace and Delete both set bBackKey, which msk_TextChanged reads once so that
                ' the deletion is not immediately reformatted back by CheckIfDate1_GL.
                Case Keys.Back
                    bBackKey = True
                Case Keys.Delete
                    bBackKey = True
            End Select

        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Control Masked Leave Sub"

    ''' <summary>
    ''' Clears the shared bSelect flag whenever any of the six date boxes is left.
    ''' </summary>
    Private Sub msk_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.Leave, msk1.Leave, msk3.Leave, msk2.Leave, msk4.Leave, msk5.Leave
        Try
            bSelect = False

        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Control Masked LostFocus Sub"

    Private Sub msk_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.LostFocus, msk1.LostFocus, msk3.LostFocus, msk2.LostFocus, msk4.LostFocus, msk5.LostFocus
        Dim nReply As Short
        Dim sDate As String
        Dim sMaskedDate As String
        Dim sXVouchDate As String
        Dim index As Short
        Dim sDateFormat As String
        Dim dtEntered As Date
        Dim dtFutureMax As Date

        ' The index is computed before the Try, so a failure here is not swallowed by the empty
        ' Catch below.
        index = F.GVal(sender.name)
        Try
            Dim sTmp As String
            ' The option is reread on every focus loss; bTABvoucher is True only when the stored
            ' string is exactly "-1", and an empty or any other value gives False.
            sTmp = profile.ReadProfileString("G/L Options", "TAB Voucher Date", "")
            bTABvoucher = sTmp = "-1"
            Select Case index
                Case 0, 1
                    sDate = Trim(grp3.Controls("msk" & index).Text)
                    ' The pattern is two digits, the date separator, two blanks and the separator
                    ' again, so it matches a partly typed date whose second field is still empty,
                    ' e.g. "12/  /" when the separator is "/".
                    sDateFormat = "##" & iniVars.GetDateChar & "  " & iniVars.GetDateChar
                    ' A partial date is completed by CheckVoucherDate when the TAB option is on,
                    ' or when a GL_VouchDate VYear value exists (then passing False); otherwise
                    ' CheckIfDate1_GL completes it.
                    If sDate Like sDateFormat Then
                        If bTABvoucher = True Then
                            CType(sender, MaskedTextBox).Text = CheckVoucherDate(CType(sender, MaskedTextBox).text, index, bTABvoucher)
                        Else
                            sXVouchDate = profile.ReadProfileString("GL_VouchDate", "VYear", "")
                            If sXVouchDate <> "" Then
                                CType(sender, MaskedTextBox).Text = CheckVoucherDate(CType(sender, MaskedTextBox).text, index, False)
                            Else
                                CType(sender, MaskedTextBox).Text = CheckIfDate1_GL((CType(sender, MaskedTextBox).Text))
                            End If
                        End If
                    Else
                        ' An empty box is left alone; otherwise the normalised text is written
                        ' back only if it is a valid date and differs, which avoids a needless
                        ' TextChanged.
                        If Len(sDate) = 0 Then
                            '---nothing, don't test date
                        Else
                            sMaskedDate = CheckIfDate1_GL(sDate)
                            If g_DateFunctions.CheckIfDate(sMaskedDate) Then
                                If sDate <> sMaskedDate Then
                                    grp3.Controls("msk" & index).Text = sMaskedDate
                                End If
                            End If
                        End If
                    End If

                    '   Building dtFutureMax two years
                    '   from today with today's settings
                    dtFutureMax = Format(DateAdd("yyyy", 2, Now()), globalvars.g_sDateFormat)
                    ' CDate on empty or unparseable text throws and jumps to the Catch, so the
                    ' range check, exchange rate and VAT steps below are skipped for such input.
                    dtEntered = CDate(grp3.Controls("msk" & index).Text)

                    ' A zero OLE date is the default Date value and skips the check; a date beyond
                    ' two years from now beeps, shows message 418 and refocuses the box, while any
                    ' other date is rewritten in g_sDateFormat.
                    If dtEntered.ToOADate() <> 0 Then
                        If dtEntered > dtFutureMax Then
                            Beep()
                            nReply = MsgBox(g_Messages.ShowMessage(418, New String() {}), MsgBoxStyle.Information, "")
                            CType(grp3.Controls("msk" & index), MaskedTextBox).Focus()
                        Else
                            grp3.Controls("msk" & index).Text = Format(dtEntered, globalvars.g_sDateFormat)
                        End If
                    End If
                    ' The exchange rate is refreshed only when both account FC flags are set and
                    ' cmd0 is enabled; bExchRate is cleared first so GetExchRate retrieves again.
                    If bAcctAllowFC1 And bAcctAllowFC2 And cmd0.Enabled Then
                        bExchRate = False
                        GetExchRate()
                    End If
                    ' Only box 0 recalculates VAT, and only when chkVATCalc was set by
                    ' msk_TextChanged; unchecking it afterwards means a later focus loss without
                    ' an edit does not recalculate.
                    If index = 0 Then
                        If chkVATCalc.Checked = True Then
                            GetVATAmount(0)
                            ' Depending on lblVAT1.Tag, the amount held in lblAmounts.Tag is added
                            ' to the displayed lblAmounts total.
                            If Not (F.GVal(lblVAT1.Tag) Or lblVAT1.Tag = Format(True, "")) Then
                                lblAmounts.Text = CStr(CDbl(lblAmounts.Text) + CDbl(lblAmounts.Tag))
                            End If
                            chkVATCalc.Checked = False
                        End If
                    End If

                ' Boxes 2 and 3 get no partial-date completion, only normalisation, and use
                ' R_GetExchRate for their rate refresh.
                Case 2, 3
                    sDate = Trim(pnl4.Controls("msk" & index).Text)
                    If Len(sDate) = 0 Then
                        '---nothing, don't test date
                    Else
                        sMaskedDate = CheckIfDate1_GL(sDate)
                        If g_DateFunctions.CheckIfDate(sMaskedDate) Then
                            If sDate <> sMaskedDate Then
                                pnl4.Controls("msk" & index).Text = sMaskedDate
                            End If
                        End If
                    End If
                    If bAcctAllowFC1 And bAcctAllowFC2 And cmd0.Enabled Then
                        R_GetExchRate()
                    End If

                ' Boxes 4 and 5 repeat the completion and normalisation of boxes 0 and 1, but
                ' without the two-year limit, exchange rate or VAT steps.
                Case 4, 5
                    sDate = Trim(grp0.Controls("msk" & index).Text)
                    sDateFormat = "##" & iniVars.GetDateChar & "  " & iniVars.GetDateChar
                    If sDate Like sDateFormat Then
                        sXVouchDate = profile.ReadProfileString("GL_VouchDate", "VYear", "")
                        If bTABvoucher = True Then
                            CType(sender, MaskedTextBox).Text = CheckVoucherDate(CType(sender, MaskedTextBox).Text, index, bTABvoucher)

                        Else
                            sXVouchDate = profile.ReadProfileString("GL_VouchDate", "VYear", "")
                            If sXVouchDate <> "" Then
                                CType(sender, MaskedTextBox).Text = CheckVoucherDate(CType(sender, MaskedTextBox).Text, index, False)
                            Else
                                CType(sender, MaskedTextBox).Text = CheckIfDate1_GL((CType(sender, MaskedTextBox).Text))
                            End If
                        End If

                    Else
                        If Len(sDate) = 0 Then
                            '---nothing, don't test date
                        Else
                            sMaskedDate = CheckIfDate1_GL(sDate)
                            If g_DateFunctions.CheckIfDate(sMaskedDate) Then
                                If sDate <> sMaskedDate Then
                                    grp0.Controls("msk" & index).Text = sMaskedDate
                                End If
                            End If
                        End If
                    End If

            End Select

        Catch ex As Exception
            'Error raised when date is valid but month does not exist.
        End Try

    End Sub

#End Region

#Region "msk_TextChanged(sender As Object, e As EventArgs)"

    ''' <summary>
    ''' Called when the text in the mask is changed
    ''' </summary>
    ''' <param name="sender">The masked text box </param>
    ''' <param name="e">args</param>
    Private Sub msk_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles msk0.TextChanged, msk1.TextChanged, msk3.TextChanged, msk2.TextChanged, msk4.TextChanged, msk5.TextChanged
        Dim index As Short
        index = F.GVal(sender.name)
        Try
            Select Case index
                ' Any edit of box 0 or 1 enables cmd0 and frmMain's btn4 and mnu1_2; box 0 also
                ' sets chkVATCalc so that msk_LostFocus recalculates VAT.
                Case 0, 1
                    cmd0.Enabled = True
                    frmMain.btn4.Enabled = True
                    frmMain.mnu1_2.Enabled = True
                    If index = 0 Then
                        chkVATCalc.Checked = True
                    End If

                ' Edits of boxes 2 and 3 set chkVATCalc and rerun the txtR5 focus-loss handler
                ' directly, passing no event arguments.
                Case 2, 3
                    chkVATCalc.Checked = True
                    txtR_LostFocus(txtR5, Nothing)
            End Select

            ' bBackKey is one-shot: after Backspace or Delete the typed text is kept once and the
            ' flag cleared, otherwise the text is passed through CheckIfDate1_GL; assigning Text
            ' here can raise TextChanged again and re-enter this handler.
            If bBackKey Then
                CType(sender, MaskedTextBox).Text = sender.text
                bBackKey = False
            Else
                CType(sender, MaskedTextBox).Text = CheckIfDate1_GL(CType(sender, MaskedTextBox).text)
            End If

        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "cEdit_Click(sender As Object, e As EventArgs)"

    ''' <summary>
    ''' Raises the same function as the edit button click.
    ''' </summary>
    ''' <param name="sender">The parent calling form.</param>
    ''' <param name="e">The event arguments.</param>
    Private Sub cEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnu6.Click
        ' The mnu6 menu item reuses btn_Click as if btn1 were pressed.
        Try
            btn_Click(btn1, Nothing)
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "cDelete_Click(sender As Object, e As EventArgs)"

    ''' <summary>
    ''' Raises the same function as the delete button click.
    ''' </summary>
    ''' <param name="sender">The parent calling form.</param>
    ''' <param name="e">The event arguments.</param>
    Private Sub cDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnu8.Click
        ' The mnu8 menu item reuses btn_Click as if btn2 were pressed.
        Try
            btn_Click(btn2, Nothing)
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "frmRecording_Shown()"

    Private Sub frmRecording_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
        Try

            ' The form opens in "Recording" mode when grd0 already has rows and in "NewTable" mode
            ' when it is empty.
            If grd0.RowCount <> 0 Then
                ClickFunction("Recording")
            Else
                ClickFunction("NewTable")
            End If
            If "M" = "M" Then

                ' The three expander titles get the same two-colour gradient, grp takes the second
                ' of those colours, and the three grids get a shared alternating-row colour.
                exp0.TitleStyle.BackColor1.Color = Color.FromArgb(255, 162, 0)
                exp0.TitleStyle.BackColor2.Color = Color.FromArgb(254, 206, 95)
                exp1.TitleStyle.BackColor1.Color = Color.FromArgb(255, 162, 0)
                exp1.TitleStyle.BackColor2.Color = Color.FromArgb(254, 206, 95)
                exp2.TitleStyle.BackColor1.Color = Color.FromArgb(255, 162, 0)
                exp2.TitleStyle.BackColor2.Color = Color.FromArgb(254, 206, 95)

                grp.BackColor = Color.FromArgb(254, 206, 95)

                grd0.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(251, 213, 95)
                grd1.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(251, 213, 95)
                grd2.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(251, 213, 95)

                ' A fixed set of text boxes, labels, check boxes and cmdSupVouch is hidden, lbl22
                ' and txtS9 are moved and widened into the freed area (pixel positions), lkp8 and
                ' lkp9 are shown and txtSB8 and txtSB9 are hidden.
                txtS6.Visible = False
                txtS11.Visible = False
                txtS12.Visible = False
                txtS13.Visible = False
                txtS14.Visible = False
                lbl26.Visible = False
                lbl27.Visible = False
                lbl28.Visible = False
                lbl29.Visible = False
                lbl14.Visible = False
                chk2.Visible = False
                chk3.Visible = False
                chk4.Visible = False
                chk5.Visible = False
                chk6.Visible = False
                chk7.Visible = False
                cmdSupVouch.Visible = False
                lbl22.Left = 380
                lbl22.Top = 97
                txtS9.Left = 415
                txtS9.Top = 93
                txtS9.Width = 223
                lbl30.Visible = False
                lbl31.Visible = False
                txtR9.Visible = False
                txtR10.Visible = False
                txtR11.Visible = False
                txtR12.Visible = False
                lkp8.Visible = True
                lkp9.Visible = True
                txtSB8.Visible = False
                txtSB9.Visible = False
                lbl52.Visible = False
                lbl53.Visible = False

            End If

        Catch ex As Exception
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Monitor the index and check if the item has been changed or is a new item.
    ''' </summary>
    ''' <param name="sender">The index varible passed in.</param>
    ''' <param name="e">Passed through event arguments.</param>
    Private Sub cbo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cbo1.Click, cbo0.Click, cbo3.Click, cbo2.Click, cbo5.Click
        Dim index As Short
        index = F.GVal(sender.name)
        Try
            Select Case index
                ' The cbo1 text is compared with the Tag saved in cbo_GotFocus; a change reloads
                ' with ReloadcboTable0 when text is present, or LoadcboTable0 when it is empty.
                Case 1
                    If cbo1.Text <> Format(cbo1.Tag.ToString, "{0}") Then
                        If Len(cbo1.Text) > 0 Then
                            ReloadcboTable0()
                        Else
                            LoadcboTable0()
                        End If
                    End If

                    ' The rate refresh for cbo1 is gated on bFCFlag and on cbo0 being enabled, and
                    ' txt7, txt8 and cmd12 are enabled on every click regardless.
                    If globalVarsGL.bFCFlag And cbo0.Enabled Then

                        bExchRate = False
                        GetExchRate()

                    End If
                    txt7.Enabled = True
                    txt8.Enabled = True
                    cmd12.Enabled = True
                Case 2
                    If cbo2.Text <> Format(cbo2.Tag.ToString, "{0}") Then
                        If Len(cbo2.Text) > 0 Then
                        Else
                        End If
                    End If
                    ' For cbo2 the only effect besides enabling cmd6 is R_GetExchRate, when
                    ' bFCFlag is set and cbo2 is enabled.
                    If globalVarsGL.bFCFlag And cbo2.Enabled Then
                        R_GetExchRate()
                    End If
                    cmd6.Enabled = True

                Case 3
                    cmd6.Enabled = True

                ' When cbo5 changed since focus, sAcctFCCode1 takes its trimmed text after a
                ' reload, or is cleared when empty, and LoadcboTable0 runs in both cases.
                Case 5
                    If cbo5.Text <> Format(cbo5.Tag.ToString, "{0}") Then
                        If F.Length(cbo5.Text) > 0 Then
                            ReloadcboTable0()
                            sAcctFCCode1 = Trim(cbo5.Text)
                        Else
                            sAcctFCCode1 = ""
                        End If
                        LoadcboTable0()
                    End If

                    ' A non-empty cbo5 calls SB_GetExchRate, subject to the comparison with the
                    ' Tag stored at focus.
                    If (F.Length(cbo5.Text) > 0) And UCase(Trim(cbo5.Text) <> UCase(cbo5.Tag)) Then
                        SB_GetExchRate()
                    End If
            End Select
        Catch ex As Exception

        End Try
    End Sub

#Region " CheckFCCode_ALL "
    ''' <summary>
    ''' m_index chooses the combo to check: 0 for cbo1, 1 for cbo5 and 2 for cbo2, while any other
    ''' value leaves the code empty; the code is looked up in "Currencies" with a "::" prefix, and
    ''' when no row is found the user sees message 360, the combo is reset to the company currency
    ''' and focused, and False is returned; otherwise True is returned.
    ''' </summary>
    Private Function CheckFCCode_ALL() As Boolean

        Dim sFCCode As String = String.Empty
        Dim DR As New DataView
        Dim bFound As Boolean
        Try
            If m_index = 0 Then
                sFCCode = cbo1.Text
            ElseIf m_index = 1 Then
                sFCCode = cbo5.Text
            ElseIf m_index = 2 Then
                sFCCode = cbo2.Text
            End If

            bFound = FindADORecord(0, 0, DR, "Currencies", _
                                   "Currency", "::" & sFCCode, "", False)
            If DR.Count = 0 Then
                Beep()
                MsgBox(g_Messages.ShowMessage(360, New String() {}), MsgBoxStyle.Exclamation, "")
                If m_index = 0 Then
                    cbo1.Text = globalvars.g_sCompanyCurrency
                    cbo1.Focus()
                ElseIf m_index = 1 Then
                    cbo5.Text = globalvars.g_sCompanyCurrency
                    cbo5.Focus()
                ElseIf m_index = 2 Then
                    cbo2.Text = globalvars.g_sCompanyCurrency
                    cbo2.Focus()
                End If
                Return False
            Else
                Return True
            End If
        Catch ex As Exception

        End Try

    End Function
#End Region

#Region "cbo_GotFocus(sender As Object, e As EventArgs)"

    ''' <summary>
    ''' Set the Tag when the items recieves focus.
    ''' </summary>
    ''' <param name="sender">The item that raises the event.</param>
    ''' <param name="e">Any event parms passed through.</param>
    ''' <remarks>The got focus event assigns a value to the control's Tag. This value is collected when the
    ''' click method is called. IF the two values match the click event is ignored.</remarks>
    Private Sub cbo_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles cbo1.GotFocus, cbo0.GotFocus, cbo3.GotFocus, cbo2.GotFocus, cbo5.GotFocus
        ' Focusing cbo1 stores both cbo0 and cbo1 texts, and cbo5 stores its own; cbo0, cbo2 and
        ' cbo3 store nothing on focus.
        Dim index As Short
        index = F.GVal(sender.name)
        Try
            Select Case index
                Case 1
                    cbo0.Tag = cbo0.Text
                    cbo1.Tag = cbo1.Text
                Case 5
                    cbo5.Tag = cbo5.Text
            End Select
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "cbo_KeyPress(sender As Object, e As KeyPressEventArgs)"

    ''' <summary>
    ''' Convert the typed character to uppercase.
    ''' </summary>
    ''' <param name="sender">The item that raises the event.</param>
    ''' <param name="e">Any event parms passed through.</param>
    Private Sub cbo_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles cbo0.KeyPress, cbo2.KeyPress, cbo5.KeyPress
        Try
            ' UCase leaves characters without case, such as digits, unchanged; cbo1 is not handled
            ' here because cbo1_KeyPress uppercases it itself.
            If Char.IsUpper(e.KeyChar) = False Then
                e.KeyChar = UCase(e.KeyChar)
            End If

        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "cbo1_KeyPress(sender As Object, e As KeyPressEventArgs)"

    ''' <summary>
    ''' Manage the key press events for the combobox.
    ''' </summary>
    ''' <param name="sender">The combobox raising the event.</param>
    ''' <param name="e">Any event parms.</param>
    Private Sub cbo1_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles cbo1.KeyPress
        Dim index As Short
        index = F.GVal(sender.name)
        Try
            If Not Char.IsUpper(e.KeyChar) Then e.KeyChar = UCase(e.KeyChar)
            ' After uppercasing, the key is passed through untouched when the Tag is empty or the
            ' character is a control code below Space (32), e.g. Backspace (8); otherwise
            ' F.EditKeyPressControl supplies the replacement character.
            If F.Length(sender.Tag) <= 0 Or Asc(e.KeyChar) < System.Windows.Forms.Keys.Space Then
                Exit Sub
            End If

            e.KeyChar = F.EditKeyPressControl(CType(sender, Object), e.KeyChar)
        Catch ex As Exception

        End Try
    End Sub

#End Region


End Class
