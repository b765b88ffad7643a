' Handles keyboard, focus and text-change events for the booking entry textboxes, plus
' double-clicks on the lookup lists of the single-booking form. Up and Down in a textbox move the
' selection in its visible lookup list and copy the selected code into the box, and KeyUp
' refreshes that list through ShowInlistBox. TextChanged only sets markers: lbl0.Tag becomes "-1"
' and chkVATCalc is checked or cleared. LostFocus then reads those markers to decide whether to
' revalidate the account or recalculate VAT. A double-click copies the chosen entry and moves
' focus on, while the template list loads a stored booking into the fields through
' ShowBookingTemplates.
Option Compare Text
Imports combit.ListLabel17
Imports mivelor.DataAccess.AccessManager
Imports mivelor.components
Imports mivelor.components.Mail
Imports System.Management
Imports System.Data.SqlClient
Partial Public Class frmSingleBooking
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each textbox drives one list: txt0 to lst0, txt8 to lst4, txt9 to lst5, txt1 to lst1 and
    ''' txt7 to lst3. The arrow keys step through that list and the textbox mirrors the selected
    ''' entry, so the user can pick without leaving the keyboard.
    ''' </summary>
    Private Sub txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt0.KeyDown, txt1.KeyDown,
        txt8.KeyDown, txt9.KeyDown, txt7.KeyDown
        Dim sTmp As String
        Dim sNr As String
        Dim nPos As Short
        Try
            ' Only the Up and Down keys are handled here; every other key passes through
            ' untouched.
            If e.KeyCode = Keys.Down Or e.KeyCode = Keys.Up Then
                Select Case sender.name
                    Case "txt0"
                        ' The arrows only act while the list is shown and has items; otherwise the
                        ' textbox gets normal arrow behaviour. Plain And evaluates both operands.
                        If lst0.Visible = True And lst0.Items.Count > 0 Then
                            Select Case e.KeyCode
                                Case Keys.Up
                                    ' Up stops at the first item. When nothing is selected (index
                                    ' -1) the selection does not move.
                                    If lst0.SelectedIndex > 0 Then lst0.SelectedIndex = lst0.SelectedIndex - 1
                                Case Keys.Down
                                    ' Down stops at the last item. With no selection (-1), Down
                                    ' selects item 0, because -1 never equals Count - 1 once the
                                    ' list is non-empty.
                                    If lst0.SelectedIndex <> lst0.Items.Count - 1 Then lst0.SelectedIndex = lst0.SelectedIndex +
                                         1
                            End Select
                            ' The code is the text before the first tab. For example, "4000" &
                            ' vbTab & "Sales" gives InStr = 5 and Left(…, 4) = "4000". With no
                            ' tab, or a tab in the first position, the first two characters are
                            ' used instead.
                            sTmp = lst0.Text : nPos = InStr(sTmp, vbTab)
                            If nPos > 1 Then
                                sNr = F.Left(sTmp, nPos - 1)
                            Else
                                sNr = F.Left(sTmp, 2)
                            End If
                            Select Case sender.name
                                Case "txt0"
                                    txt0.Text = sNr
                                Case "txt1"
                                    txt1.Text = sNr
                            End Select
                        End If
                    Case "txt8"
                        If lst4.Visible = True And lst4.Items.Count > 0 Then
                            Select Case e.KeyCode
                                Case Keys.Up
                                    If lst4.SelectedIndex > 0 Then lst4.SelectedIndex = lst4.SelectedIndex - 1
                                Case Keys.Down
                                    If lst4.SelectedIndex <> lst4.Items.Count - 1 Then lst4.SelectedIndex = lst4.SelectedIndex +
                                         1
                            End Select
                            sTmp = lst4.Text : nPos = InStr(sTmp, vbTab)
                            If nPos > 1 Then
                                sNr = F.Left(sTmp, nPos - 1)
                            Else
                                sNr = F.Left(sTmp, 2)
                            End If
                            txt8.Text = sNr
                        End If
                    Case "txt9"
                        If lst5.Visible = True And lst5.Items.Count > 0 Then
                            Select Case e.KeyCode
                                Case Keys.Up
                                    If lst5.SelectedIndex > 0 Then lst5.SelectedIndex = lst5.SelectedIndex - 1
                                Case Keys.Down
                                    If lst5.SelectedIndex <> lst5.Items.Count - 1 Then lst5.SelectedIndex = lst5.SelectedIndex +
                                         1
                            End Select
                            sTmp = lst5.Text : nPos = InStr(sTmp, vbTab)
                            If nPos > 1 Then
                                sNr = F.Left(sTmp, nPos - 1)
                            Else
                                sNr = F.Left(sTmp, 2)
                            End If
                            txt9.Text = sNr
                        End If
                    Case "txt1"
                        If lst1.Visible = True And lst1.Items.Count > 0 Then
                            Select Case e.KeyCode
                                Case Keys.Up
                                    If lst1.SelectedIndex > 0 Then lst1.SelectedIndex = lst1.SelectedIndex - 1
                                Case Keys.Down
                                    If lst1.SelectedIndex <> lst1.Items.Count - 1 Then lst1.SelectedIndex = lst1.SelectedIndex +
                                         1
                            End Select
                            ' For txt1 the whole list line is copied as it is, with no tab
                            ' splitting.
                            sTmp = lst1.Text : txt1.Text = sTmp
                        End If
                    Case "txt7"
                        If lst3.Visible = True And lst3.Items.Count > 0 Then
                            Select Case e.KeyCode
                                Case Keys.Up
                                    If lst3.SelectedIndex > 0 Then lst3.SelectedIndex = lst3.SelectedIndex - 1
                                Case Keys.Down
                                    If lst3.SelectedIndex <> lst3.Items.Count - 1 Then lst3.SelectedIndex = lst3.SelectedIndex +
                                         1
                            End Select
                            sTmp = lst3.Text : nPos = InStr(sTmp, vbTab)
                            If nPos > 1 Then
                                sNr = F.Left(sTmp, nPos - 1)
                            Else
                                sNr = F.Left(sTmp, 2)
                            End If
                            txt7.Text = sNr
                        End If
                End Select
            End If
        Catch ex As Exception
            ' Any error here is reported to the user with a beep and the full exception text.
            Beep()
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Only boxes with a non-empty Tag get their typed characters passed through
    ''' F.EditKeyPressControl. The character it returns replaces the one typed.
    ''' </summary>
    Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt0.KeyPress,
        txt1.KeyPress, txt5.KeyPress, txt4.KeyPress, txt3.KeyPress, txt8.KeyPress, txt2.KeyPress, txt9.KeyPress, txt7.KeyPress,
        txt6.KeyPress
        Dim nIndex As Short
        Try
            nIndex = F.GVal(sender.name)
            If nIndex = 1 Then
                If txt1.SelectionStart = 0 And CStr(AscW(e.KeyChar)) = "{0}" Then e.KeyChar = ""
            End If
            ' Control characters (code below 32, such as Backspace 8 or Enter 13) and boxes with
            ' an empty Tag exit here, so those keys reach the textbox unchanged.
            If F.Length(sender.Tag) <= 0 Or Asc(e.KeyChar) < 32 Then Exit Sub
            e.KeyChar = F.EditKeyPressControl(sender, e.KeyChar)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' After each key release, the boxes matched by 0, 1, 7, 8 and 9 refresh their lookup list from
    ''' the current text. Value 5 sets the form field nGetValue to 1 instead.
    ''' </summary>
    Private Sub txt_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt0.KeyUp, txt1.KeyUp,
        txt5.KeyUp, txt4.KeyUp, txt3.KeyUp, txt8.KeyUp, txt2.KeyUp, txt9.KeyUp, txt7.KeyUp, txt6.KeyUp
        Dim nIndex As Short
        Try
            nIndex = F.GVal(sender.name)
            Select Case nIndex
                Case 0, 1, 7, 8, 9
                    ShowInlistBox(nIndex)
                Case 5
                    nGetValue = 1
            End Select
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Leaving any entry box clears the form-level bSelect flag.
    ''' </summary>
    Private Sub txt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.Leave,
       txt1.Leave, txt5.Leave, txt4.Leave, txt3.Leave, txt8.Leave, txt2.Leave, txt9.Leave, txt7.Leave, txt6.Leave
        Try
            bSelect = False
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Validation and recalculation are deferred to focus loss. They act only on markers set by
    ''' txt_TextChanged, so leaving a field without editing it does no work for the account field,
    ''' and none for VAT once chkVATCalc has been cleared.
    ''' </summary>
    Private Sub txt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.LostFocus,
        txt1.LostFocus, txt5.LostFocus, txt4.LostFocus, txt3.LostFocus, txt8.LostFocus, txt2.LostFocus, txt9.LostFocus, txt7.LostFocus,
        txt6.LostFocus
        Dim nIndex1 As Short, nIndex As Short
        Try
            nIndex = F.GVal(sender.name)
            Select Case nIndex
                Case 0
                    ' lbl0.Tag is "-1" only after txt0's text changed, so the account check runs
                    ' once per edit. The Tag is reset afterwards so a second focus loss without an
                    ' edit skips it.
                    If lbl0.Tag = "-1" Then
                        ' A new account, one equal to neither sAcctNum1 nor sAcctNum2, is
                        ' re-checked and sets bUpdateVAT. Re-entering one of the two stored
                        ' numbers only calls CheckCCCO(False).
                        If sAcctNum1 <> txt0.Text And sAcctNum2 <> txt0.Text Then
                            CheckAcct1(nIndex)
                            CheckCCCO(True)
                            bUpdateVAT = True
                        Else
                            CheckCCCO(False)
                        End If
                        lbl0.Tag = ""
                    End If
                Case 2, 3, 4, 5, 6, 7
                    ' The foreign-currency figures are recalculated only when sAcctFCCode1 holds a
                    ' code.
                    If F.Length(sAcctFCCode1) > 0 Then CalcForCurr(nIndex)
                    Select Case nIndex
                        Case 2, 3   '------------------------- Different Amount?
                            ' Debit (txt2) and credit (txt3) are mutually exclusive. A non-zero
                            ' value in the box being left forces the other box to zero with a
                            ' beep. Example: leaving txt2 at 100 while txt3 holds 50 sets txt3 to
                            ' "0.00".
                            If g_DataFunctions.GetValue(CType(Me.Controls("grp0").Controls("txt" & nIndex), TextBox).Text, False) <> 0 Then
                                If nIndex = 2 Then nIndex1 = 3 Else nIndex1 = 2
                                If g_DataFunctions.GetValue(CType(Me.Controls("grp0").Controls("txt" & nIndex1), TextBox).Text, False) <> 0 Then
                                    Beep() : CType(Me.Controls("grp0").Controls("txt" & nIndex1), TextBox).Text = Format(0, "Standard")
                                End If
                            End If
                            ' The box's own value is then rewritten in the "Standard" numeric
                            ' format, so partial input such as "12,5" is normalised before any VAT
                            ' step reads it.
                            CType(Me.Controls("grp0").Controls("txt" & nIndex), TextBox).Text = Format(g_DataFunctions.GetValue(CType(Me.Controls("grp0").Controls("txt" & nIndex), TextBox).Text, False),
                                                                                                       "Standard")
                            ' Because And binds tighter than Or, VAT is skipped when leaving txt3
                            ' while txt2 is non-zero, or leaving txt2 while txt3 is non-zero. This
                            ' stops a zero on one side from recalculating VAT for the other side.
                            If bVATFlag = True And Not (g_DataFunctions.GetValue(txt2.Text, False) <> 0 And nIndex = 3 Or g_DataFunctions.GetValue(txt3.Text, False) <> 0 And nIndex = 2) Then
                                ' The VAT amount is recalculated only if an edit armed chkVATCalc.
                                ' Clearing it afterwards makes the recalculation happen once per
                                ' edit.
                                If chkVATCalc.Checked = True Then GetVATAmount(0) : chkVATCalc.Checked = False
                            End If
                        Case 7
                            ' A changed VAT code (txt7) recalculates VAT without the bVATFlag
                            ' check.
                            If chkVATCalc.Checked = True Then GetVATAmount(0) : chkVATCalc.Checked = False
                        Case 4
                        Case 5
                            ' With nIndex = 5, both nIndex comparisons are false, so this
                            ' condition reduces to bVATFlag = True.
                            If bVATFlag = True And Not (g_DataFunctions.GetValue(txt2.Text, False) <> 0 And nIndex = 3 Or g_DataFunctions.GetValue(txt3.Text, False) <> 0 And nIndex = 2) Then
                                If chkVATCalc.Checked = True Then GetVATAmount(0) : chkVATCalc.Checked = False
                            End If
                    End Select
                Case 8, 9
            End Select
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Any edit enables cmd2. The markers set below are consumed later in txt_LostFocus.
    ''' </summary>
    Private Sub txt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.TextChanged,
        txt1.TextChanged, txt5.TextChanged, txt4.TextChanged, txt3.TextChanged, txt8.TextChanged, txt2.TextChanged, txt9.TextChanged,
        txt7.TextChanged, txt6.TextChanged
        Dim nIndex As Short
        Try
            nIndex = F.GVal(sender.name)
            cmd2.Enabled = True
            Select Case nIndex
                Case 0
                    ' Marks the account as changed so the next focus loss of txt0 re-validates it.
                    lbl0.Tag = "-1"
                Case 2, 3, 7
                    ' Edits to the amounts or the VAT code arm the VAT recalculation for the next
                    ' focus loss.
                    chkVATCalc.Checked = True
                Case 6
                    ' Typing in txt6 disarms it, so a value entered there is not overwritten by a
                    ' following recalculation unless another amount or code edit re-arms it.
                    chkVATCalc.Checked = False
            End Select
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' The sender is ignored. The handler acts on the first visible list among lst0 to lst6,
    ''' skipping lst2, so a lower-numbered visible list wins.
    ''' </summary>
    Private Sub lst_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst1.DoubleClick, lst5.DoubleClick,
       lst4.DoubleClick, lst3.DoubleClick, lst2.DoubleClick, lst0.DoubleClick, lst6.DoubleClick
        Dim SQL As DataView = Nothing
        Dim nIndex1, nIndex, nPos1 As Short
        Dim sTmp, sNr As String
        Dim nPos As Short
        Dim bOK As Boolean
        Try
            nIndex1 = 0
            Do
                If nIndex1 <> 2 Then
                    If nIndex1 = 6 Then
                        ' lst6 lives on tab page tbp1; the others are looked up on tbp0.
                        If Me.Controls("tabc0").Controls("tbp1").Controls("lst" & nIndex1).Visible = True Then nIndex = nIndex1 : Exit Do
                    Else
                        If Me.Controls("tabc0").Controls("tbp0").Controls("lst" & nIndex1).Visible = True Then nIndex = nIndex1 : Exit Do
                    End If
                End If
                nIndex1 = nIndex1 + 1
            Loop Until nIndex1 = 7
            ' If no list is visible, nIndex keeps its default of 0 and lst0 is used.
            If nIndex = 6 Then
                nIndex1 = CType(Me.Controls("tabc0").Controls("tbp1").Controls("lst" & nIndex.ToString), ListBox).SelectedIndex
            Else
                nIndex1 = CType(Me.Controls("tabc0").Controls("tbp0").Controls("lst" & nIndex.ToString), ListBox).SelectedIndex
            End If
            ' Nothing happens unless an item is selected (SelectedIndex of 0 or more).
            If nIndex1 >= 0 Then
                Select Case nIndex
                    Case 0
                        sTmp = CType(Me.Controls("tabc0").Controls("tbp0").Controls("lst" & nIndex.ToString), ListBox).Text
                        nPos = InStr(sTmp, vbTab)
                        If nPos > 1 Then
                            sTmp = F.Left(sTmp, nPos - 1)
                        Else : sTmp = F.Left(sTmp, 2)
                        End If
                        ' The account code is cut from the list line in the same way as in
                        ' txt_KeyDown, then looked up in MLG001 by Chanum before anything is
                        ' copied.
                        bOK = FindADORecord(0, 1, SQL, "MLG001", "Chanum", "::" & sTmp, "", False)
                        If SQL.Count > 0 Then
                            ' The account is copied into txt0 only when the list's Tag is "0". The
                            ' balance label is refreshed only when mnu1_0 is checked.
                            If CType(Me.Controls("tabc0").Controls("tbp0").Controls("lst" & nIndex.ToString), ListBox).Tag = "0" Then
                                txt0.Text = Format(SQL.Item(0).Item("Chanum").ToString, "{0}")
                                If mnu1_0.Checked = True And F.GVal(lblVal0.Tag) Then
                                    lblVal0.Text = Format(GetBalance(sTmp), "Standard") : lblVAT0.Tag = False
                                End If
                            End If
                            ' Setting txt0.Text fires txt_TextChanged, which sets lbl0.Tag to
                            ' "-1". Calling txt_LostFocus directly then runs the account
                            ' validation at once, as if the user had left txt0.
                            txt_LostFocus(txt0, e)
                            ' Focus moves to txt8 when it is visible and enabled, otherwise to
                            ' txt1.
                            nPos1 = 1 : If txt8.Visible = True Then If txt8.Enabled = True Then nPos1 = 8
                            CType(Me.Controls("grp0").Controls("txt" & nPos1.ToString), TextBox).Focus()
                        End If
                    Case 1
                        ' The whole text item goes to txt1. Focus then tries txt9 first, then
                        ' txt2, and stays put if neither qualifies.
                        txt1.Text = lst1.SelectedItem
                        nPos1 = 0
                        If txt9.Visible = True Then If txt9.Enabled = True Then nPos1 = 9
                        If nPos1 = 0 Then If txt2.Enabled = True Then nPos1 = 2
                        If nPos1 <> 0 Then CType(Me.Controls("grp0").Controls("txt" & nPos1.ToString), TextBox).Focus()
                    Case 3
                        ' The VAT code is copied into txt7, which then receives focus if enabled.
                        sTmp = CType(Me.Controls("tabc0").Controls("tbp0").Controls("lst" & nIndex.ToString), ListBox).Text
                        nPos = InStr(sTmp, vbTab)
                        If nPos > 1 Then sNr = F.Left(sTmp, nPos - 1) Else sNr = F.Left(sTmp, 2)
                        txt7.Text = sNr : If txt7.Enabled = True Then txt7.Focus()
                    Case 4
                        ' A code is accepted only while txt8 is editable; otherwise the
                        ' double-click does nothing. Focus then jumps to txt1.
                        If txt8.ReadOnly = False And txt8.Enabled = True Then
                            sTmp = CType(Me.Controls("tabc0").Controls("tbp0").Controls("lst" & nIndex.ToString), ListBox).Text
                            nPos = InStr(sTmp, vbTab)
                            If nPos > 1 Then sNr = F.Left(sTmp, nPos - 1) Else sNr = F.Left(sTmp, 2)
                            txt8.Text = sNr : If txt1.Enabled = True Then txt1.Focus()
                        End If
                    Case 5
                        ' The same rule applies to txt9. After copying, focus goes to the debit
                        ' amount, or to the credit amount if debit is disabled.
                        If txt9.ReadOnly = False And txt9.Enabled = True Then
                            sTmp = CType(Me.Controls("tabc0").Controls("tbp0").Controls("lst" & nIndex.ToString), ListBox).Text
                            nPos = InStr(sTmp, vbTab)
                            If nPos > 1 Then sNr = F.Left(sTmp, nPos - 1) Else sNr = F.Left(sTmp, 2)
                            txt9.Text = sNr
                            If txt2.Enabled = True Then
                                txt2.Focus()
                            ElseIf txt3.Enabled = True Then
                                txt3.Focus()
                            End If
                        End If
                    Case 6
                        ' The template list loads a whole booking instead of a single code.
                        ShowBookingTemplates()
                End Select
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Fills the entry fields from the template selected in lst6. The form is cleared first, so no
    ''' values from a previous entry remain.
    ''' </summary>
    Private Sub ShowBookingTemplates()
        Dim SQLTmp As New DataView : Dim SQL As New DataView
        Dim nIndex As Short
        Dim i As Short, nPos As Short
        Dim sVal As String = String.Empty
        Dim sFlds As String = String.Empty
        Dim sTmp As String
        Dim bOK As Boolean
        Try
            nIndex = lst6.Items.Count : ClearEntryForm()
            If nIndex >= 0 Then
                sTmp = lst6.Text
                nPos = InStr(sTmp, vbTab)
                If nPos > 1 Then
                    sTmp = F.Left(sTmp, nPos - 1)
                Else : sTmp = F.Left(sTmp, 2)
                End If
                ' The template is looked up in BookingTemplates by its number, cut from the list
                ' line before the tab.
                bOK = FindADORecord(0, 1, SQLTmp, "BookingTemplates", "Nr", sTmp, "", False)
                i = 0
                If SQLTmp.Count > 0 Then
                    ' "DIV" on either side marks a split template whose lines are stored in
                    ' BookingTempSingle. Each line is loaded and posted separately.
                    If SQLTmp.Item(0).Item("BkgDebit").ToString = "DIV" Or SQLTmp.Item(0).Item("BkgCredit").ToString = "DIV" Then
                        sVal = "1;" & i & ";" & "1;" & sTmp : sFlds = "FormNo;BookNr" : bOK = FindADORecord(0, 1, SQL,
                                                                                                           "BookingTempSingle",
                                                                                                           sFlds, sVal, "", False)
                        If SQL.Count > 0 Then
                            For i = 0 To SQL.Count - 1
                                ' A non-zero debit amount puts the line on the debit side (txt2);
                                ' otherwise its credit amount goes to txt3.
                                If SQL.Item(i).Item("BkgamountDebit").ToString <> 0 Then
                                    txt0.Text = Format(SQL.Item(i).Item("BkgAccount").ToString, "{0}")
                                    txt2.Text = Format(SQL.Item(i).Item("BkgAmountDebit"), "Standard")
                                Else

                                    txt0.Text = Format(SQL.Item(i).Item("BkgAccount").ToString, "{0}")
                                    txt3.Text = Format(SQL.Item(i).Item("BkgAmountCredit"), "Standard")
                                End If
                                txt8.Text = Format(SQL.Item(i).Item("BkgCC").ToString, "{0}")
                                txt9.Text = Format(SQL.Item(i).Item("BkgCO").ToString, "{0}")
                                txt1.Text = Format(SQL.Item(i).Item("BkgText").ToString, "{0}")
                                ' CheckAcct1 runs after the account, cost fields and text are set,
                                ' but before the currency and VAT fields. Values it sets for those
                                ' fields are then replaced by the template values below.
                                CheckAcct1(0)
                                txt5.Text = Format(SQL.Item(i).Item("BkgFCAmount").ToString, "Standard")
                                txt7.Text = Format(SQL.Item(i).Item("BkgVatCode").ToString, "{0}")
                                ' VAT is calculated in mode 2 when the template supplies a VAT
                                ' code, and in mode 1 when it does not.
                                If F.Length(txt7.Text) > 0 Then
                                    GetVATAmount(2)
                                Else
                                    GetVATAmount(1)
                                End If
                                txt4.Text = Format(SQL.Item(i).Item("BkgExchRate").ToString, "{0}")
                                txt6.Text = Format(SQL.Item(i).Item("BkgVatBase").ToString, "{0}")

                                cbo1.Text = Format(SQL.Item(i).Item("BkgFCCode").ToString, "{0}")
                                cboVAT.Text = Format(SQL.Item(i).Item("BkgVatPercent").ToString, "{0}")
                                ' Each split line is posted through cmd_Click(cmd2) while sRate is
                                ' "Edit". sRate is reset right after, so later clicks are not
                                ' affected.
                                sRate = "Edit" : Call cmd_Click(cmd2, Nothing) : sRate = ""
                            Next
                        End If
                    Else
                        ' A single-line template fills one side only: debit when g_sBookTemplate
                        ' is "Debit", credit for any other value. The same BkgAmount goes to txt2
                        ' or txt3.
                        If globalVarsGL.g_sBookTemplate = "Debit" Then
                            txt0.Text = Format(SQLTmp.Item(0).Item("BkgDebit").ToString, "{0}")
                            txt8.Text = Format(SQLTmp.Item(0).Item("BkgCCDebit").ToString, "{0}")
                            txt9.Text = Format(SQLTmp.Item(0).Item("BkgCODebit").ToString, "{0}")
                            txt2.Text = Format(SQLTmp.Item(0).Item("BkgAmount"), "Standard")
                        Else
                            txt0.Text = Format(SQLTmp.Item(0).Item("BkgCredit").ToString, "{0}")
                            txt8.Text = Format(SQLTmp.Item(0).Item("BkgCCCredit").ToString, "{0}")
                            txt9.Text = Format(SQLTmp.Item(0).Item("BkgCOCredit").ToString, "{0}")
                            txt3.Text = Format(SQLTmp.Item(0).Item("BkgAmount"), "Standard")
                        End If
                        txt1.Text = Format(SQLTmp.Item(0).Item("BkgText").ToString, "{0}")
                        CheckAcct1(0)
                        txt5.Text = Format(SQLTmp.Item(0).Item("BkgFCAmount"), "Standard")
                        txt7.Text = Format(SQLTmp.Item(0).Item("BkgVatCode").ToString, "{0}")
                        If F.Length(txt7.Text) > 0 Then
                            GetVATAmount(2)
                        Else
                            GetVATAmount(1)
                        End If
                        txt4.Text = Format(SQLTmp.Item(0).Item("BkgExchRate").ToString, "{0}")
                        txt6.Text = Format(SQLTmp.Item(0).Item("BkgVatBase").ToString, "{0}")

                        cbo1.Text = Format(SQLTmp.Item(0).Item("BkgFCCode").ToString, "{0}")
                        cboVAT.Text = Format(SQLTmp.Item(0).Item("BkgVatPercent").ToString, "{0}")
                    End If
                End If
            End If
        Catch ex As Exception
            ' Lookup or format errors are shown to the user as a message, not the full exception
            ' text.
            Beep()
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
