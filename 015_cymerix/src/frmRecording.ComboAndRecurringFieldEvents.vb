' Handles the recording form's combo boxes, check boxes, expandable search panel and the
' txtR0–txtR13 fields of the recurring entry line. The shared handlers turn each sender's name
' into a number with F.GVal and branch on it. For the txtR fields, GotFocus sets up the lookups
' and selects the text, Click selects all once per visit until Leave clears bSelect, KeyDown opens
' lookup dialogs on F4, KeyPress filters characters, and LostFocus checks accounts and
' recalculates currency and VAT amounts. The form-level bBusy flag stops KeyDown and LostFocus
' from running over each other. Option Compare Text makes the = and <> string tests ignore case,
' so "div" matches "DIV".
Option Compare Text

Imports DevComponents.DotNetBar
Imports inbaInterfaces
Imports quanoNex
Imports fenmeTia
Imports vallaTro
Imports fennoNex
Imports bradeZo
Imports zalnoRex
Imports ixleNia
Imports calsaVel
Imports mngGLBusinessLogic
Imports Newtonsoft
Imports Microsoft.Office.Interop

Partial Public Class frmRecording
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only indexes 1, 2 and 5 have branches, matching cbo1, cbo2 and cbo5, so losing focus on cbo0
    ''' does nothing here. Each combo's Tag holds the value to compare against, and the reload only
    ''' runs when the text differs from it.
    ''' </summary>
    Private Sub cbo_LostFocus(sender As Object, e As EventArgs) Handles cbo0.LostFocus, cbo1.LostFocus, _
            cbo2.LostFocus, cbo5.LostFocus
        Dim nIndex As Short = F.GVal(sender.name)
        Try
            Select Case nIndex
                Case 1
                    ' A changed cbo1 with text goes through ReloadcboTable0, and one cleared to
                    ' empty goes through LoadcboTable0.
                    If cbo1.Text <> Format(cbo1.Tag.ToString(), "{0}") Then
                        If Len(cbo1.Text) > 0 Then
                            ReloadcboTable0()
                        Else
                            LoadcboTable0()
                        End If
                    End If
                    ' And is not short-circuit, so both operands are evaluated. bExchRate is
                    ' cleared before GetExchRate, so the rate is fetched again whenever cbo1 loses
                    ' focus in foreign currency mode.
                    If GlobalVarsGL.bFCFlag And cbo1.Enabled Then
                        bExchRate = False
                        GetExchRate()
                    End If
                Case 2
                    If cbo2.Text <> Format(cbo2.Tag.ToString(), "{0}") Then
                        If Len(cbo2.Text) > 0 Then
                        End If
                    End If
                    If GlobalVarsGL.bFCFlag And cbo2.Enabled Then
                        R_GetExchRate()
                    End If
                    ' cmd6 is enabled every time cbo2 loses focus, whether or not its text
                    ' changed.
                    cmd6.Enabled = True
                Case 5
                    ' A changed cbo5 stores its trimmed text as sAcctFCCode1, or empties it when
                    ' the combo is empty. LoadcboTable0 then runs in both cases, so a non-empty
                    ' code goes through Reload and then Load.
                    If cbo5.Text <> Format(cbo5.Tag.ToString(), "{0}") Then
                        If F.Length(cbo5.Text) > 0 Then
                            ReloadcboTable0()
                            sAcctFCCode1 = Trim(cbo5.Text)
                        Else
                            sAcctFCCode1 = ""
                        End If
                        LoadcboTable0()

                    End If
                    If F.Length(cbo5.Text) > 0 And UCase(Trim(cbo5.Text) <> UCase(cbo5.Tag)) Then SB_GetExchRate()
            End Select
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' This fires on cbo3 changes but reads chk10. The checked layout narrows txtR3 from 275 to 183
    ''' to make room for txtR14 and vsBookText, and only that branch calls ShowPeriod.
    ''' </summary>
    Private Sub cbo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbo3.SelectedIndexChanged
        Try
            If chk10.Checked = True Then
                txtR3.Width = 183
                txtR14.Visible = True
                vsBookText.Visible = True
                ShowPeriod()
            Else
                txtR3.Width = 275
                txtR14.Visible = False
                vsBookText.Visible = False
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub cbo_TextChanged(sender As Object, e As EventArgs) Handles cbo0.TextChanged, cbo1.TextChanged

    End Sub

    ''' <summary>
    ''' Sets the date range from the calendar year chosen by g_nActYearCurrent. Checking chk0 fills
    ''' mskS0 and mskS1 with the start and end dates and locks txtS3–txtS5. Unchecking unlocks them
    ''' and resets the masks and txtS2/txtS3.
    ''' </summary>
    Private Sub chk0_CheckedChanged(sender As Object, e As EventArgs) Handles chk0.CheckedChanged
        Dim dTodayDate As DateTime, dTemp As DateTime, dTempStart As DateTime
        Try
            ' The numeric flag is used as a condition, so any nonzero value selects the active
            ' year's bounds and zero selects the previous year's.
            If GlobalVarsGL.g_nActYearCurrent Then
                dTemp = GlobalVarsGL.g_dActCalEnd
                dTempStart = GlobalVarsGL.g_dActCalStart
            Else
                dTemp = GlobalVarsGL.g_dPrevCalEnd
                dTempStart = GlobalVarsGL.g_dPrevCalStart
            End If
            If dTodayDate > dTemp Then
                dTemp = dTemp
            End If
            If dTodayDate < dTempStart Then
                dTempStart = dTempStart
            End If

            If chk0.Checked = True Then
                txtS3.Enabled = False
                txtS4.Enabled = False
                txtS5.Enabled = False
                chk1.Visible = True
                ' Both dates are written with g_sDateFormat, so the masks must accept that same
                ' pattern.
                mskS0.Text = Format(dTempStart, globalvars.g_sDateFormat)
                mskS1.Text = Format(dTemp, globalvars.g_sDateFormat)
                txtS2.Focus()
            Else
                txtS3.Enabled = True
                txtS4.Enabled = True
                txtS5.Enabled = True

                chk1.Visible = False
                ' The masks are reset to the text of lblBlankMask, not to an empty string, so they
                ' show the blank mask pattern.
                mskS0.Text = lblBlankMask.Text
                mskS1.Text = lblBlankMask.Text
                txtS2.Text = ""
                txtS3.Text = ""
            End If
        Catch ex As Exception
        End Try


    End Sub

    ''' <summary>
    ''' Restores txt3 to the text held in sLastText.
    ''' </summary>
    Private Sub cmdT_Click(sender As Object, e As EventArgs) Handles cmdT.Click
        Try
            txt3.Text = sLastText
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Whenever cmd0 loses focus, focus is pulled to msk0, both on Tab and when another control is
    ''' clicked.
    ''' </summary>
    Private Sub cmd_LostFocus(sender As Object, e As EventArgs) Handles cmd0.LostFocus
        Try
            msk0.Focus()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' The menu item reuses the button handler with btn8 as sender and Nothing as the event args,
    ''' so btn_Click must not read e for this button.
    ''' </summary>
    Private Sub CopyExchange_Click(sender As Object, e As EventArgs) Handles mnu9.Click
        Try
            btn_Click(btn8, Nothing)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cboVAT_TextChanged(sender As Object, e As EventArgs) Handles cboVAT.TextChanged
        Try
            Dim sCode As String = cboVAT.Text
            ' The number from the VAT code is divided by 100 to give a rate, so a code read as 21
            ' shows 0.21.
            lblVAT1.Text = g_DataFunctions.GetValue(sCode, False) / 100
            lblAmounts.Text = g_DataFunctions.GetValue(txt4.Text, False)
            ' lblAmounts.Tag is zeroed before CalculateVATEntries(0) and read back into txt6
            ' afterward. If the calculation leaves no value there, txt6 shows 0.00.
            lblAmounts.Tag = 0
            CalculateVATEntries(0)
            If g_DataFunctions.GetValue(txt6.Text, False) > 0 Then

            End If
            ' The "Standard" format gives thousands separators and two decimals, e.g. 1234.5
            ' becomes "1,234.50" under a US culture.
            txt6.Text = Format(g_DataFunctions.GetValue(lblAmounts.Tag, False), "Standard")
            cmd0.Enabled = True
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shows the search group and focuses txtSearch, then applies visibility rules in order. Mode
    ''' "M" hides a block of fields first. The flag-driven assignments after it set lbl26–29,
    ''' txtS11–14 and chk3–chk7 again, so in mode "M" only txtS6, lbl14, chk2 and cmdSupVouch are
    ''' sure to stay hidden.
    ''' </summary>
    Private Sub exp0_ExpandedChanged(sender As Object, e As ExpandedChangeEventArgs) Handles exp0.ExpandedChanged
        Try


            CType(grp, Control).Visible = True
            txtSearch.Visible = True
            txtSearch.Focus()


            If GlobalVarsGL.SetupMode = "M" Then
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
            End If

            Try
                ' With bOptimizedFS set, lbl25 and txtS10 go beside the cost-center fields when
                ' g_bCCCOFlag is on. Otherwise they move to the left column, and txtS10 takes tab
                ' position 6.
                If bOptimizedFS = True Then
                    If globalvars.g_bCCCOFlag = True Then
                        lbl25.Left = 435 : lbl25.Top = 145
                        txtS10.Left = 553 : txtS10.Top = 140
                    Else
                        lbl25.Left = 12 : lbl25.Top = 119
                        txtS10.Left = 127 : txtS10.Top = 114
                        txtS10.TabIndex = 6
                    End If
                End If
                lbl26.Visible = globalvars.g_bCCCOFlag
                lbl27.Visible = globalvars.g_bCCCOFlag
                lbl28.Visible = globalvars.g_bCCCOFlag
                lbl29.Visible = globalvars.g_bCCCOFlag
                txtS11.Visible = globalvars.g_bCCCOFlag
                txtS12.Visible = globalvars.g_bCCCOFlag
                txtS13.Visible = globalvars.g_bCCCOFlag
                txtS14.Visible = globalvars.g_bCCCOFlag
                ' Each module check box appears only when its matching global module flag is set.
                chk4.Visible = globalvars.g_bAR
                chk3.Visible = globalvars.g_bAP
                chk5.Visible = globalvars.g_bSalary
                chk6.Visible = globalvars.g_bFixedAssets
                chk7.Visible = globalvars.g_bPOS
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The first click into a txtR box selects all its text unless something is already selected.
    ''' bSelect then stops later clicks from selecting all again, so the caret can be placed, until
    ''' Leave clears it.
    ''' </summary>
    Private Sub txtR_Click(sender As Object, e As EventArgs) Handles txtR0.Click, txtR1.Click, _
        txtR2.Click, txtR3.Click, txtR4.Click, txtR5.Click, txtR6.Click, txtR7.Click, txtR8.Click, txtR9.Click, _
         txtR10.Click, txtR11.Click, txtR12.Click, txtR13.Click
        Dim sMsg As String
        Dim txtSender As TextBox = sender
        Try
            If bSelect = False Then
                sMsg = txtSender.SelectedText
                ' A selection of only whitespace counts as no selection.
                If sMsg.Trim.Length = 0 Then
                    txtSender.SelectAll()
                    bSelect = True
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtR_GotFocus(sender As Object, e As EventArgs) Handles txtR0.GotFocus, txtR1.GotFocus, _
        txtR2.GotFocus, txtR3.GotFocus, txtR4.GotFocus, txtR5.GotFocus, txtR6.GotFocus, txtR7.GotFocus, txtR8.GotFocus, txtR9.GotFocus, _
         txtR10.GotFocus, txtR11.GotFocus, txtR12.GotFocus, txtR13.GotFocus
        Dim nIndex As Short
        Try
            ' Both account lookups start disabled. One is enabled again only for indexes 0 or 1,
            ' and only while both account boxes are empty.
            lkp6.Enabled = False : lkp7.Enabled = False
            nIndex = F.GVal(sender.name)
            Select Case nIndex
                Case 0, 1
                    If txtR0.Text = "" And txtR1.Text = "" Then
                        ' With both accounts empty, the VAT fields are hidden, and only the lookup
                        ' that matches the focused box is enabled (lkp6 for txtR0, lkp7 for
                        ' txtR1).
                        R_EnableVATFields(False)
                        Select Case nIndex
                            Case 0
                                lkp6.Enabled = True
                                lkp7.Enabled = False
                            Case 1
                                lkp6.Enabled = False
                                lkp7.Enabled = True
                        End Select


                    Else
                        lkp6.Enabled = False
                        lkp7.Enabled = False

                    End If
                Case 5, 8, 13
                    If F.Length(pnl3.Controls("txtR" & nIndex).Text) = 0 Then pnl3.Controls("txtR" & nIndex).Text = F.GVal(pnl3.Controls("txtR" & nIndex).Text)
                    ' When sFWCode is set, entering txtR5, txtR8 or txtR13 stores the current
                    ' values of all three in sCOC, sExch and sFC before the user edits them.
                    If F.Length(sFWCode) > 0 Then
                        sCOC = txtR5.Text : sExch = txtR8.Text : sFC = txtR13.Text
                    End If
                Case 6
                    opt0.Checked = True
                    msk3.Text = lblBlankMask.Text
            End Select
            ' CType throws if the sender is not a TextBox. The inner Try keeps that from skipping
            ' the rest of the handler's catch path.
            Try
                CType(sender, TextBox).SelectAll()
            Catch ex As Exception
            End Try
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' A checked chk9 keeps txtR4, txtR7 and cboRVAT hidden whatever bWhatMode is. lblVAT3 is reset
    ''' to 0 in both branches.
    ''' </summary>
    Private Sub R_EnableVATFields(ByVal bWhatMode As Boolean)
        Try
            If chk9.Checked = False Then
                txtR4.Visible = bWhatMode : txtR7.Visible = bWhatMode : cboRVAT.Visible = bWhatMode
                lblVAT3.Text = 0
            Else
                txtR4.Visible = False : txtR7.Visible = False : cboRVAT.Visible = False
                lblVAT3.Text = 0
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub txtR_KeyDown(sender As Object, e As KeyEventArgs) Handles txtR0.KeyDown, txtR1.KeyDown, _
        txtR2.KeyDown, txtR3.KeyDown, txtR4.KeyDown, txtR5.KeyDown, txtR6.KeyDown, txtR7.KeyDown, txtR8.KeyDown, txtR9.KeyDown, _
         txtR10.KeyDown, txtR11.KeyDown, txtR12.KeyDown, txtR13.KeyDown

        Dim bTemp As Boolean
        Dim nIndex As Short
        Dim sAcct As String = String.Empty
        Dim sTable As String

        Try
            nIndex = F.GVal(sender.name)
            ' bBusy is set before any dialog opens. When the modal dialog takes focus,
            ' txtR_LostFocus sees the flag and exits, so the field is not checked while the lookup
            ' is open.
            If bBusy Then Exit Sub
            If e.KeyCode = System.Windows.Forms.Keys.F4 Then
                Cursor = Cursors.WaitCursor
                bBusy = True
                Select Case nIndex
                    Case 0, 1
                        ' In VB string comparison Nothing equals "", so both a null and an empty
                        ' lookup result leave the box unchanged.
                        sAcct = LookUpAccounts(pnl3.Controls("txtR" & nIndex).Text, "234156", cbo2.Text, 0)
                        If sAcct <> vbNullString Then
                            bTemp = ShowAccountNr(pnl3.Controls("txtR" & nIndex), "", sAcct, True, "", "", 3)
                        End If

                    Case 4
                        sTable = "7.80.10.000"
                        ' frmVAT opens only when the user has the access right for this table key.
                        ' frmVAT is the default form instance, so disposing it after ShowDialog
                        ' makes the next use start a fresh form.
                        If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString()), sTable, -1, 0) Then
                            frmVAT.lblLocation.Text = 2
                            frmVAT.lblLocation.Tag = 0
                            frmVAT.lblMode.Tag = "5"
                            frmVAT.bChart = True
                            frmVAT.sVatCat = txtR4.Text
                            frmVAT.ShowDialog()
                            frmVAT.Dispose()
                        End If
                    ' The current text goes to the dialog through lblOption.Tag, and the chosen
                    ' code comes back through the form's Tag. An empty result leaves the box as it
                    ' was. Cost centers (9, 11) pass 5 as the last argument, and cost objects (10,
                    ' 12) pass 6.
                    Case 9, 11
                        sTable = Trim(pnl3.Controls("txtR" & nIndex).Text)
                        frmCostCenters.lblOption.Tag = sTable
                        frmCostCenters.chkLoad.Checked = True
                        frmCostCenters.ShowDialog()
                        sTable = Trim(frmCostCenters.Tag)
                        If F.Length(sTable) > 0 Then
                            bTemp = ShowCCCOAccount(sTable, -1, pnl3.Controls("txtR" & nIndex), "", 5)
                        End If
                    Case 10, 12
                        sTable = Trim(pnl3.Controls("txtR" & nIndex).Text)
                        frmCostObjects.lblOption.Tag = sTable
                        frmCostObjects.chkLoad.Checked = True
                        frmCostObjects.ShowDialog()
                        sTable = Trim(frmCostObjects.Tag)
                        If F.Length(sTable) > 0 Then
                            bTemp = ShowCCCOAccount(sTable, -1, pnl3.Controls("txtR" & nIndex), "", 6)
                        End If
                End Select
                ' The flag and cursor are restored inside the F4 branch, and the Catch restores
                ' them too, so an exception does not leave the fields locked.
                bBusy = False
                Cursor = Cursors.Default
            End If
        Catch ex As Exception
            Cursor = Cursors.Default
            bBusy = False
        End Try

    End Sub

    Private Sub txtR_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtR0.KeyPress, txtR1.KeyPress, _
        txtR2.KeyPress, txtR3.KeyPress, txtR4.KeyPress, txtR5.KeyPress, txtR6.KeyPress, txtR7.KeyPress, txtR8.KeyPress, txtR9.KeyPress, _
         txtR10.KeyPress, txtR11.KeyPress, txtR12.KeyPress, txtR13.KeyPress
        Dim nIndex As Short
        Try
            nIndex = F.GVal(sender.name)
            If nIndex = 3 Then
                If txt3.SelectionStart = 0 And CStr(AscW(e.KeyChar)) = "{0}" Then e.KeyChar = ""
            End If

            ' Control characters such as Backspace (8) and Enter (13), and any box with an empty
            ' Tag, pass through unchanged. Other keys are replaced by the result of
            ' F.EditKeyPressControl.
            If F.Length(sender.Tag) <= 0 Or Asc(e.KeyChar) < 32 Then Exit Sub
            e.KeyChar = F.EditKeyPressControl(sender, e.KeyChar)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub txtR_KeyUp(sender As Object, e As KeyEventArgs) Handles txtR0.KeyUp, txtR1.KeyUp, _
            txtR2.KeyUp, txtR3.KeyUp, txtR4.KeyUp, txtR5.KeyUp, txtR6.KeyUp, txtR7.KeyUp, txtR8.KeyUp, txtR9.KeyUp, _
             txtR10.KeyUp, txtR11.KeyUp, txtR12.KeyUp, txtR13.KeyUp
        Dim nIndex As Short

        Try

            nIndex = F.GVal(sender.name)
            Select Case nIndex
                Case 13
                    ' Any key released in txtR13 sets nGetValue to 1.
                    If nIndex = 13 Then
                        nGetValue = 1
                    End If
            End Select

            ' F7 and F8 select all of txtR3 and send Ctrl+C or Ctrl+V to it. A length of 65000
            ' just selects to the end of any shorter text, so F8 replaces the whole field with the
            ' clipboard.
            If e.KeyCode = System.Windows.Forms.Keys.F7 Then
                txtR3.Focus()
                txtR3.SelectionStart = 0
                txtR3.SelectionLength = 65000
                SendKeys.Send("^{C}")
            End If

            If e.KeyCode = System.Windows.Forms.Keys.F8 Then
                txtR3.Focus()
                txtR3.SelectionStart = 0
                txtR3.SelectionLength = 65000
                SendKeys.Send("^{V}")
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub txtR_Leave(sender As Object, e As EventArgs) Handles txtR0.Leave, txtR1.Leave, _
        txtR2.Leave, txtR3.Leave, txtR4.Leave, txtR5.Leave, txtR6.Leave, txtR7.Leave, txtR8.Leave, txtR9.Leave, _
         txtR10.Leave, txtR11.Leave, txtR12.Leave, txtR13.Leave
        Try
            ' Clearing bSelect lets the next click into any txtR box select all its text again.
            bSelect = False
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtR_LostFocus(sender As Object, e As EventArgs) Handles txtR0.LostFocus, txtR1.LostFocus, _
        txtR2.LostFocus, txtR3.LostFocus, txtR4.LostFocus, txtR5.LostFocus, txtR6.LostFocus, txtR7.LostFocus, txtR8.LostFocus, txtR9.LostFocus, _
         txtR10.LostFocus, txtR11.LostFocus, txtR12.LostFocus, txtR13.LostFocus

        Dim index, nIndex As Short
        Try
            nIndex = F.GVal(sender.name)
            ' Leaving a field while a KeyDown dialog or another check is running skips all
            ' checking.
            If bBusy Then Exit Sub
            bBusy = True
            Select Case nIndex
                Case 0, 1
                    ' An account is checked only when it has at least three characters or is
                    ' "DIV", and only when it differs from the last value in sAcctNum1/sAcctNum2.
                    ' For shorter text, e.g. "40" in txtR1, ClearReadAccount(2) clears the read-in
                    ' account.
                    If F.Length(pnl3.Controls("txtR" & nIndex).Text) >= 3 Or pnl3.Controls("txtR" & nIndex).Text = "DIV" Then
                        If (nIndex = 0 And sAcctNum1 <> txtR0.Text) Or (nIndex = 1 And sAcctNum2 <> txtR1.Text) Then
                            If nIndex = 0 Then
                                GlobalVarsGL.g_sBookTemplate = "Debit"
                            Else
                                GlobalVarsGL.g_sBookTemplate = "Credit"
                            End If
                            ' With the credit account empty, only the field being left is checked.
                            ' Otherwise both are checked again, debit first, then credit.
                            If txtR1.Text = "" Then
                                R_CheckAcct1(nIndex)
                            Else
                                For index = 0 To 1

                                    R_CheckAcct1(index)
                                Next
                            End If
                        End If
                    Else
                        ClearReadAccount(nIndex + 1)
                    End If
                Case 4, 5, 13
                    ' The amount is reformatted with the "Standard" format, then recalculated for
                    ' foreign currency, before any VAT step runs.
                    If nIndex = 5 And F.Length(txtR5.Text) > 0 Then txtR5.Text = Format(g_DataFunctions.GetValue(txtR5.Text, False), "Standard")
                    If GlobalVarsGL.bFCFlag Then
                        R_CalcForCurr(nIndex)
                    End If

                    ' When VAT applies and chkVATCalc is checked, leaving the amount or txtR13
                    ' runs R_GetVATAmount(2) if a VAT code is present, or (1) if not. Leaving the
                    ' VAT code runs (0). Clearing chkVATCalc afterward limits this to one
                    ' calculation each time the box is checked.
                    Select Case nIndex
                        Case 5
                            txtR5.SelectionLength = 10
                            If bVATFlag = True Then
                                If chkVATCalc.Checked = True Then
                                    If F.Length(txtR4.Text) > 0 Then
                                        R_GetVATAmount(2)
                                    Else
                                        R_GetVATAmount(1)
                                    End If
                                    chkVATCalc.Checked = False
                                End If
                            Else
                                lblAmounts.Text = g_DataFunctions.GetValue(txtR5.Text, False)
                                lblAmounts.Tag = 0
                            End If
                        Case 4
                            If chkVATCalc.Checked = True Then
                                R_GetVATAmount(0)
                                chkVATCalc.Checked = False
                            End If
                        Case 13
                            If bVATFlag = True Then

                                If chkVATCalc.Checked = True Then
                                    If F.Length(txtR4.Text) > 0 Then
                                        R_GetVATAmount(2)
                                    Else
                                        R_GetVATAmount(1)
                                    End If
                                    chkVATCalc.Checked = False
                                End If
                            Else
                                ' Without VAT, lblAmounts takes the txtR5 amount for both txtR5
                                ' and txtR13, and its Tag is zeroed.
                                lblAmounts.Text = g_DataFunctions.GetValue(txtR5.Text, False)
                                lblAmounts.Tag = 0
                            End If
                    End Select
            End Select
            ' bBusy is released here, after all the checks and calculations, or in the Catch.
            bBusy = False
        Catch ex As Exception
            bBusy = False
        End Try

    End Sub
End Class
