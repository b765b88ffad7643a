' Handles the entry fields txt0 to txt9 and the lookup lists lst0 to lst6 of a single booking
' form, and loads a grid row back into those fields for editing. Arrow keys in a code field step
' through its list and copy the item's leading column into the box, while KeyUp moves the list
' selection to the first item starting with the typed text. txt_TextChanged only raises flags
' (lbl0.Tag set to "-1", chkVATCalc checked), and txt_LostFocus later uses them to check the
' account once and to run GetVATAmount once, then clears them, so the change event must come
' before focus leaves. A double-click copies the chosen item, runs the same checks and moves focus
' onward. Option Compare Text makes every string "=" below, including the account and VAT-rate
' matches, case-insensitive.
Option Compare Text
Partial Public Class frmSingleBookingTemp
    Inherits System.Windows.Forms.Form

    '===========================================================================================
    Private Sub ShowInlistBox(ByVal Index As Short)
        '===========================================================================================
        Dim sFind As String
        ' nIndex stays 0 when no list is visible, so lst0 is then the list searched.
        Dim i, nIndex As Short
        Try
            ' Takes the first visible list among lst0, lst1, lst3, lst4 and lst5 on tbp0 (lst2 is
            ' skipped), whatever field Index names, so the field and the list are paired only by
            ' which list is showing.
            For i = 0 To 5
                If i <> 2 Then
                    If Controls("tabc0").Controls("tbp0").Controls("lst" & i).Visible = True Then
                        nIndex = i
                        Exit For
                    End If
                End If
            Next i
            ' Index picks the text box in grp0 whose trimmed text is the search prefix.
            sFind = Trim(Me.Controls("grp0").Controls("txt" & Index).Text)
            ' FindString returns the first item that begins with sFind, or ListBox.NoMatches (-1),
            ' which clears the selection; typing "40" selects the first item starting with "40".
            CType(Controls("tabc0").Controls("tbp0").Controls("lst" & nIndex.ToString), _
                ListBox).SelectedIndex = CType(Controls("tabc0").Controls("tbp0").Controls("lst" & nIndex.ToString), _
                ListBox).FindString(sFind)
        Catch Excptn As Exception
        End Try
    End Sub

    '===========================================================================================
    Private Sub txt_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txt0.KeyDown, txt1.KeyDown, txt8.KeyDown, txt9.KeyDown, txt7.KeyDown
        '===========================================================================================
        Dim sFind As String
        Dim lLoc As Short
        ' Failures here beep and show the full exception text, unlike the other handlers in this
        ' class, which swallow errors.
        Try
            ' Only Up and Down are handled; every other key reaches the box unchanged.
            If eventArgs.KeyCode = System.Windows.Forms.Keys.Down Or eventArgs.KeyCode = System.Windows.Forms.Keys.Up Then
                With eventSender
                    Select Case .name
                        Case "txt0" 'chart of account
                            ' The list must be showing and non-empty before the selection moves,
                            ' so arrows do nothing while a lookup is hidden.
                            If lst0.Visible And lst0.Items.Count > 0 Then
                                Select Case eventArgs.KeyCode
                                    Case Keys.Down
                                        ' Down stops at the last item and Up stops at 0; with no
                                        ' selection (-1), Down selects item 0 and Up leaves it
                                        ' unselected.
                                        If Not lst0.SelectedIndex = lst0.Items.Count - 1 Then lst0.SelectedIndex = lst0.SelectedIndex + 1
                                    Case Keys.Up
                                        If lst0.SelectedIndex > 0 Then lst0.SelectedIndex = lst0.SelectedIndex - 1
                                End Select
                                sFind = lst0.Text
                                ' InStr is 1-based, so for "4000" & vbTab & "Cash" lLoc is 5 and
                                ' 4, the count of characters before the tab, is passed to F.Left;
                                ' with no tab, or a tab first, the count 2 is passed instead.
                                lLoc = InStr(sFind, vbTab)
                                If lLoc > 1 Then
                                    sFind = F.Left(sFind, lLoc - 1)
                                Else
                                    sFind = F.Left(sFind, 2)
                                End If
                                Select Case eventSender.name
                                    Case "txt0" : txt0.Text = sFind
                                    Case "txt1" : txt1.Text = sFind
                                End Select
                            End If
                        ' Same stepping as txt0, but txt8 is paired with lst4.
                        Case "txt8" 'counter chart of account
                            If lst4.Visible And lst4.Items.Count > 0 Then
                                Select Case eventArgs.KeyCode
                                    Case Keys.Down
                                        If Not lst4.SelectedIndex = lst4.Items.Count - 1 Then lst4.SelectedIndex = lst4.SelectedIndex + 1
                                    Case Keys.Up
                                        If lst4.SelectedIndex > 0 Then lst4.SelectedIndex = lst4.SelectedIndex - 1
                                End Select
                                sFind = lst4.Text
                                lLoc = InStr(sFind, vbTab)
                                If lLoc > 1 Then
                                    sFind = F.Left(sFind, lLoc - 1)
                                Else
                                    sFind = F.Left(sFind, 2)
                                End If
                                txt8.Text = sFind
                            End If
                        ' txt9 is paired with lst5 and uses the same tab split.
                        Case "txt9" 'counter chart of account
                            If lst5.Visible And lst5.Items.Count > 0 Then
                                Select Case eventArgs.KeyCode
                                    Case Keys.Down
                                        If Not lst5.SelectedIndex = lst5.Items.Count - 1 Then lst5.SelectedIndex = lst5.SelectedIndex + 1
                                    Case Keys.Up
                                        If lst5.SelectedIndex > 0 Then lst5.SelectedIndex = lst5.SelectedIndex - 1
                                End Select
                                sFind = lst5.Text
                                lLoc = InStr(sFind, vbTab)
                                If lLoc > 1 Then
                                    sFind = F.Left(sFind, lLoc - 1)
                                Else
                                    sFind = F.Left(sFind, 2)
                                End If
                                txt9.Text = sFind
                            End If
                        ' For the description field the whole item text is copied, with no tab
                        ' split.
                        Case "txt1" 'description of chart of account
                            If lst1.Visible And lst1.Items.Count > 0 Then
                                Select Case eventArgs.KeyCode
                                    Case Keys.Down
                                        If Not lst1.SelectedIndex = lst1.Items.Count - 1 Then lst1.SelectedIndex = lst1.SelectedIndex + 1
                                    Case Keys.Up
                                        If lst1.SelectedIndex > 0 Then lst1.SelectedIndex = lst1.SelectedIndex - 1
                                End Select
                                sFind = lst1.Text
                                txt1.Text = sFind
                            End If
                        ' txt7 is paired with lst3 and uses the same tab split.
                        Case "txt7" 'ChequeDate of account
                            If lst3.Visible And lst3.Items.Count > 0 Then
                                Select Case eventArgs.KeyCode
                                    Case Keys.Down
                                        If Not lst3.SelectedIndex = lst3.Items.Count - 1 Then lst3.SelectedIndex = lst3.SelectedIndex + 1
                                    Case Keys.Up
                                        If lst3.SelectedIndex > 0 Then lst3.SelectedIndex = lst3.SelectedIndex - 1
                                End Select
                                sFind = lst3.Text
                                lLoc = InStr(sFind, vbTab)
                                If lLoc > 1 Then
                                    sFind = F.Left(sFind, lLoc - 1)
                                Else
                                    sFind = F.Left(sFind, 2)
                                End If
                                txt7.Text = sFind
                            End If
                    End Select
                End With
            End If
        Catch Excptn As Exception
            Beep()
            MsgBox(Excptn.ToString)
        End Try
    End Sub

    '===========================================================================================
    Private Sub txt_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt6.KeyPress, txt7.KeyPress, txt9.KeyPress, txt8.KeyPress, txt2.KeyPress, txt3.KeyPress, txt4.KeyPress, txt5.KeyPress, txt1.KeyPress, txt0.KeyPress
        '===========================================================================================
        Dim j As Short
        Try
            ' The number F.GVal returns for the sender's name selects the case, and the same
            ' indexing is used by the KeyUp, LostFocus and TextChanged handlers.
            j = CShort(F.GVal(eventSender.name))
            Select Case j
                Case 1
                    If txt1.SelectionStart = 0 And AscW(eventArgs.KeyChar) = "{0}" Then eventArgs.KeyChar = ""
            End Select
            ' Boxes with an empty Tag, and control characters below 32 such as Backspace and
            ' Enter, return here without filtering.
            If F.Length(eventSender.Tag) <= 0 Or Asc(eventArgs.KeyChar) < 32 Then Exit Sub
            ' The character F.EditKeyPressControl returns replaces the typed one, so it decides
            ' what reaches the box.
            eventArgs.KeyChar = F.EditKeyPressControl(eventSender, eventArgs.KeyChar)
        Catch Excptn As Exception
        End Try
    End Sub

    '========================================================================================================
    Private Sub txt_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txt6.KeyUp, txt9.KeyUp, txt8.KeyUp, txt7.KeyUp, txt5.KeyUp, txt4.KeyUp, txt3.KeyUp, txt2.KeyUp, txt1.KeyUp, txt0.KeyUp
        '========================================================================================================
        Dim j As Short
        Try
            j = CShort(F.GVal(eventSender.name))
            'don't pass keyup for all textboxes
            Select Case j
                ' txt5 only sets nGetValue and does not sync any list.
                Case 5 : nGetValue = 1
                ' Runs after KeyDown has copied a code into the box, so the selection ends on the
                ' first item whose text starts with that code.
                Case 0, 1, 7, 8, 9 : ShowInlistBox(j)
            End Select
        Catch Excptn As Exception
        End Try
    End Sub

    '===================================================================================================
    Private Sub txt_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt6.Leave, txt9.Leave, txt8.Leave, txt7.Leave, txt5.Leave, txt4.Leave, txt3.Leave, txt2.Leave, txt1.Leave, txt0.Leave
        '===================================================================================================
        Try
            ' Leaving any of the ten fields resets bSelect.
            bSelect = False
        Catch Excptn As Exception
        End Try
    End Sub

    '======================================================================================================
    Private Sub txt_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt6.LostFocus, txt9.LostFocus, txt8.LostFocus, txt7.LostFocus, txt5.LostFocus, txt4.LostFocus, txt3.LostFocus, txt2.LostFocus, txt1.LostFocus, txt0.LostFocus
        '=====================================================================================================
        Dim i, j As Short
        Try
            j = CShort(F.GVal(eventSender.name))
            Select Case j
                Case 0
                    ' "-1" is written by txt_TextChanged for txt0, so the account is checked only
                    ' after its text has changed, and the Tag is cleared after the check so later
                    ' focus losses skip it.
                    If lbl0.Tag = "-1" Then
                        'translation/segment... check if chart account is valid
                        If Not sAcctNum1 = txt0.Text And Not sAcctNum2 = txt0.Text Then
                            CheckAcct1(j)
                            CheckCCCO(True)
                            bUpdateVAT = True
                        Else
                            CheckCCCO(False)
                        End If
                        lbl0.Tag = ""
                    End If
                Case 2 To 7
                    ' CalcForCurr runs for fields 2 to 7 only while sAcctFCCode1 holds a currency
                    ' code; loading a row sets it from cbo1.
                    If Not F.Length(sAcctFCCode1) <= 0 Then CalcForCurr(j)
                    Select Case j
                        Case 2, 3
                            ' txt2 and txt3 exclude each other: leaving one with a non-zero amount
                            ' beeps and resets the other to zero, e.g. leaving txt2 at 100 while
                            ' txt3 holds 50 sets txt3 to Format(0, "Standard").
                            If Not g_DataFunctions.GetValue(CType(Controls.Item("grp0").Controls.Item("txt" & j), TextBox).Text, False) = 0 Then
                                If j = 2 Then i = 3 Else i = 2
                                If Not g_DataFunctions.GetValue(CType(Controls.Item("grp0").Controls.Item("txt" & i), TextBox).Text, False) = 0 Then
                                    Beep()
                                    CType(Controls.Item("grp0").Controls.Item("txt" & i), TextBox).Text = Format(0, "Standard")
                                End If
                            End If
                            ' The field just left is rewritten in "Standard" format, two decimals
                            ' with group separators, so "1234.5" becomes "1,234.50".
                            CType(Controls.Item("grp0").Controls.Item("txt" & j), TextBox).Text = Format(g_DataFunctions.GetValue(CType(Controls.Item("grp0").Controls.Item("txt" & j), TextBox).Text, False), "Standard")
                            ' And binds tighter than Or, so VAT is skipped only when the field
                            ' left is zero and its partner is not, e.g. leaving txt3 at 0 while
                            ' txt2 holds 100.
                            If bVATFlag = True And Not (Not g_DataFunctions.GetValue(txt2.Text, False) = 0 And j = 3 Or Not g_DataFunctions.GetValue(txt3.Text, False) = 0 And j = 2) Then
                                ' chkVATCalc is a pending-recalculation flag that txt_TextChanged
                                ' sets for fields 2, 3 and 7; it is used once here and then
                                ' cleared.
                                If chkVATCalc.Checked = True Then
                                    GetVATAmount(0)
                                    chkVATCalc.Checked = False
                                End If
                            End If
                        ' Leaving txt7 recalculates VAT whenever the flag is pending, without
                        ' checking bVATFlag.
                        Case 7
                            If chkVATCalc.Checked = True Then
                                GetVATAmount(0)
                                chkVATCalc.Checked = False
                            End If
                        ' txt4 gets only the currency calculation above.
                        Case 4
                        Case 5
                            ' With j = 5 both inner terms are False, so the test reduces to
                            ' bVATFlag.
                            If bVATFlag = True And Not (Not g_DataFunctions.GetValue(txt2.Text, False) = 0 And j = 3 Or Not g_DataFunctions.GetValue(txt3.Text, False) = 0 And j = 2) Then
                                If chkVATCalc.Checked = True Then
                                    ' txt_TextChanged never sets the flag for txt5, so this
                                    ' recalculates only when an edit to txt2, txt3 or txt7 is
                                    ' still pending.
                                    GetVATAmount(0)
                                    chkVATCalc.Checked = False
                                End If
                            End If
                    End Select
            End Select
        Catch Excptn As Exception
        End Try
    End Sub

    '===========================================================================================
    Private Sub txt_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt6.TextChanged, txt9.TextChanged, txt8.TextChanged, txt7.TextChanged, txt5.TextChanged, txt4.TextChanged, txt3.TextChanged, txt2.TextChanged, txt1.TextChanged, txt0.TextChanged
        '===========================================================================================
        Dim j As Short
        Try
            j = CShort(F.GVal(eventSender.name))
            ' Any change, including text set from code, enables cmd2.
            cmd2.Enabled = True 'when user activates any field, enable 'add'
            Select Case j
                ' Marks the account as changed for the check in txt_LostFocus.
                Case 0 : lbl0.Tag = "-1"
                Case 2, 3, 7 : chkVATCalc.Checked = True
                ' Editing txt6 by hand cancels a pending recalculation, so GetVATAmount does not
                ' run on leaving a field until txt2, txt3 or txt7 change again.
                Case 6 : chkVATCalc.Checked = False
            End Select
        Catch Excptn As Exception
        End Try
    End Sub

    '===========================================================================================
    Private Sub lst_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lst5.DoubleClick, lst4.DoubleClick, lst3.DoubleClick, lst2.DoubleClick, lst1.DoubleClick, lst0.DoubleClick
        '===========================================================================================
        Dim rs As DataView = Nothing
        Dim i, lTab, j As Short
        Dim sFind, sFind2 As String
        Dim lLoc As Short
        Dim bValue As Boolean
        Try
            ' Same visible-list scan as ShowInlistBox, but it also covers lst6, which sits on
            ' tbp1; lTab stays 0 when none is visible.
            For i = 0 To 6
                If Not i = 2 Then
                    If i = 6 Then
                        If Controls("tabc0").Controls("tbp1").Controls("lst" & i).Visible = True Then
                            lTab = i : Exit For
                        End If
                    Else
                        If Controls("tabc0").Controls("tbp0").Controls("lst" & i).Visible = True Then
                            lTab = i : Exit For
                        End If
                    End If
                End If
            Next i
            If lTab = 6 Then
                i = CType(Controls("tabc0").Controls("tbp1").Controls("lst" & lTab.ToString), ListBox).SelectedIndex
            Else
                i = CType(Controls("tabc0").Controls("tbp0").Controls("lst" & lTab.ToString), ListBox).SelectedIndex
            End If
            ' A double-click with no selected item does nothing.
            If i >= 0 Then
                Select Case lTab
                    Case 0 'chart of account
                        'if account exists, put in txt0.text
                        sFind = CType(Controls("tabc0").Controls("tbp0").Controls("lst" & lTab.ToString), _
                            ListBox).Text
                        lLoc = InStr(sFind, vbTab)
                        If lLoc > 1 Then
                            sFind = F.Left(sFind, lLoc - 1)
                        Else
                            sFind = F.Left(sFind, 2)
                        End If
                        ' The code taken from before the tab is looked up in the Chanum column of
                        ' MLG001, and the matching rows are returned through rs.
                        bValue = FindADORecord(0, 1, rs, "MLG001", "Chanum", "::" & sFind, "", False)
                        If rs.Count > 0 Then
                            ' The code is written into txt0 only while the list's Tag is "0"; the
                            ' focus move below happens either way.
                            If CType(Controls("tabc0").Controls("tbp0").Controls("lst" & lTab.ToString), _
                                ListBox).Tag = "0" Then
                                txt0.Text = Format(rs(0)("Chanum").ToString, "{0}")
                                ' The balance is shown only while mnu1_0 is checked and F.GVal of
                                ' lblVal0.Tag is non-zero.
                                If mnu1_0.Checked = True And F.GVal(lblVal0.Tag) Then
                                    lblVal0.Text = Format(GetBalance(sFind), "Standard")
                                    lblVAT0.Tag = False
                                End If
                            End If
                            ' Calls the focus-loss handler directly so the account check runs now;
                            ' setting txt0.Text above has already set lbl0.Tag to "-1" through
                            ' txt_TextChanged if the text changed.
                            txt_LostFocus(txt0, eventArgs)
                            j = 1
                            ' Focus goes to txt8 when it is visible and enabled, otherwise to
                            ' txt1.
                            If txt8.Visible Then If txt8.Enabled = True Then j = 8
                            CType(Me.Controls("grp0").Controls("txt" & j.ToString), TextBox).Focus()
                        End If
                    Case 1
                        txt1.Text = lst1.SelectedItem
                        j = 0
                        ' Focus goes to txt9 if usable, else to txt2 if enabled; if neither is,
                        ' focus stays on the list.
                        If txt9.Visible Then If txt9.Enabled = True Then j = 9
                        If j = 0 Then If txt2.Enabled Then j = 2
                        If Not j = 0 Then CType(Me.Controls("grp0").Controls("txt" & j.ToString), TextBox).Focus()
                    Case 3 'ChequeDate
                        sFind = CType(Me.Controls("tabc0").Controls("tbp0").Controls("lst" & lTab.ToString), ListBox).Text
                        lLoc = InStr(sFind, vbTab)
                        If lLoc > 1 Then
                            sFind2 = F.Left(sFind, lLoc - 1)
                        Else
                            sFind2 = F.Left(sFind, 2)
                        End If
                        txt7.Text = sFind2
                        If txt7.Enabled Then txt7.Focus()
                    Case 4 'contra account
                        ' The contra code is copied only while txt8 is editable and enabled.
                        If Not txt8.ReadOnly And txt8.Enabled = True Then
                            sFind = CType(Me.Controls("tabc0").Controls("tbp0").Controls("lst" & lTab.ToString), ListBox).Text
                            lLoc = InStr(sFind, vbTab)
                            If lLoc > 1 Then
                                sFind2 = F.Left(sFind, lLoc - 1)
                            Else
                                sFind2 = F.Left(sFind, 2)
                            End If
                            txt8.Text = sFind2
                            If txt1.Enabled Then txt1.Focus()
                        End If
                    Case 5 'counter control object
                        ' Like the contra case, but it fills txt9 and then moves focus to txt2, or
                        ' txt3 when txt2 is disabled.
                        If Not txt9.ReadOnly And txt9.Enabled = True Then
                            sFind = CType(Me.Controls("tabc0").Controls("tbp0").Controls("lst" & lTab.ToString), ListBox).Text
                            lLoc = InStr(sFind, vbTab)
                            If lLoc > 1 Then
                                sFind2 = F.Left(sFind, lLoc - 1)
                            Else
                                sFind2 = F.Left(sFind, 2)
                            End If
                            txt9.Text = sFind2
                            If txt2.Enabled Then
                                txt2.Focus()
                            ElseIf txt3.Enabled Then
                                txt3.Focus()
                            End If
                        End If
                End Select
            End If
        Catch Excptn As Exception
        End Try
    End Sub

    '==============================================================================================
    Private Sub EditSingleRecording()
        '==============================================================================================
        Dim VAT As Double
        Dim lCounter, nDeleteVoucher As Integer
        Dim sVoucherNum As String
        Dim xVATCode As Short
        Try
            ' The side and foreign VAT are reset first, so a failure partway through leaves them
            ' empty and not holding the previous row's values.
            m_sSide = ""
            m_dVATFC = 0
            sVoucherNum = frmRecording.Controls("lblVoucher").Text
            ' The current row index is kept in nWhatRow, and that row is removed from the grid at
            ' the end.
            nWhatRow = CShort(grd.CurrentRow.Index) 'string it in temp for later use during updating
            ' bUpdate marks the fields as holding an existing line and not a new one.
            bUpdate = True
            nDeleteVoucher = F.GVal(lblTNr.Text)
            ' SelectedCells positions are read as fixed slots: 0 account, 1 description, 2 and 3
            ' home debit and credit, 4 currency, 5 rate, 6 FC amount, 7 VAT code, 8 home VAT, 9
            ' and 10 txt8 and txt9, 12 VAT rate, 13 side, 14 VAT FC, 15 sequence.
            lCounter = F.GVal(grd.SelectedCells(15).Value.ToString)
            txt0.Text = Trim(grd.SelectedCells(0).Value.ToString) 'Account
            txt1.Text = Trim(grd.SelectedCells(1).Value.ToString) 'Acct Desc
            ' Only one side is written: the debit when it is non-zero, otherwise the credit.
            If Not g_DataFunctionsDB.GetValue3(grd.SelectedCells(2).Value.ToString, CType(globalvars, ixleNia.innDatabase).g_sCompanyCurrency) = 0 Then
                txt2.Text = Format(g_DataFunctionsDB.GetValue3(grd.SelectedCells(2).Value.ToString, CType(globalvars, ixleNia.innDatabase).g_sCompanyCurrency), "Standard") 'Home Debit
            Else
                txt3.Text = Format(g_DataFunctionsDB.GetValue3(grd.SelectedCells(3).Value.ToString, CType(globalvars, ixleNia.innDatabase).g_sCompanyCurrency), "Standard") 'Home Credit
            End If
            ' A non-empty VAT code in slot 7 switches the form into VAT mode; otherwise bVATFlag
            ' is cleared.
            If F.Length(grd.SelectedCells(7).Value.ToString) > 0 Then 'VAT
                EnableVATFields(True)
                mnu1_0.Checked = True : bVATFlag = True
                txt7.Text = Trim(grd.SelectedCells(7).Value.ToString)
                xVATCode = CheckAccountVAT2(txt7.Text, 5, m_dtEntry) 'gl vat only
                VAT = g_DataFunctions.GetValue(grd.SelectedCells(12).Value.ToString, False)
                ' The rate is kept as a fraction in lblVAT3.Tag.
                lblVAT3.Tag = VAT
                If cboVAT.Items.Count > 1 Then
                    cboVAT.SelectedIndex = -1
                    ' The combo items are matched against the rate times 100 in "0.0#" format, so
                    ' 0.075 gives "7.5" and 0.16 gives "16.0"; if neither of the first two items
                    ' matches, the selection stays -1.
                    If cboVAT.Items(0) = Format(VAT * 100, "0.0#") Then
                        cboVAT.SelectedIndex = 0
                    ElseIf cboVAT.Items(1) = Format(VAT * 100, "0.0#") Then
                        cboVAT.SelectedIndex = 1
                    End If
                End If
                txt6.Text = Format(g_DataFunctionsDB.GetValue3(grd.SelectedCells(8).Value.ToString, CType(globalvars, ixleNia.innDatabase).g_sCompanyCurrency), "Standard") 'Home VAT
            Else
                bVATFlag = False
            End If
            cbo1.Text = Format(grd.SelectedCells(4).Value.ToString, "{0}")
            ' Copying the code into sAcctFCCode1 turns on CalcForCurr in txt_LostFocus for fields
            ' 2 to 7.
            sAcctFCCode1 = cbo1.Text
            If grd.SelectedCells(5).Value <> "" Then
                ' Four decimals with no digit grouping, so 1234.5 becomes "1234.5000".
                txt4.Text = FormatNumber(grd.SelectedCells(5).Value, 4, TriState.UseDefault, TriState.UseDefault, TriState.False)
            Else
                txt4.Text = grd.SelectedCells(5).Value
            End If
            ' The FC amount is read using the row's own currency from cbo1, not the company
            ' currency.
            txt5.Text = Format(g_DataFunctionsDB.GetValue3(grd.SelectedCells(6).Value.ToString, cbo1.Text), "Standard")  'FC amount
            txt8.Text = Format(grd.SelectedCells(9).Value.ToString, "{0}")
            txt9.Text = Format(grd.SelectedCells(10).Value.ToString, "{0}")
            m_sSide = Trim(grd.SelectedCells(13).Value.ToString)
            m_dVATFC = g_DataFunctionsDB.GetValue3(grd.SelectedCells(14).Value.ToString, CType(globalvars, ixleNia.innDatabase).g_sCompanyCurrency)
            lblSequence.Text = grd.SelectedCells(15).Value.ToString
            CalcTotalLabel(0, 0, 0)
            ' cbo0 stays locked while a line is being edited.
            cbo0.Enabled = False
            If grd.RowCount >= nWhatRow + 1 Then
                grd.Rows(CInt(grd.CurrentRow.Index)).Selected = True
                grd.SelectedCells(1).Selected = True
            ElseIf grd.RowCount <= nWhatRow + 1 Then
                grd.Rows(grd.CurrentRow.Index - 1).Selected = True
                grd.SelectedCells(1).Selected = True
            End If
            ' Removing the row makes the edited fields the only copy of the line until it is added
            ' back.
            If grd.RowCount > 0 Then grd.Rows.RemoveAt(nWhatRow) Else ClearGrid()
            cmd1.Enabled = False
            bUpdateVAT = False
            ' The Text assignments above fired txt_TextChanged, which checked chkVATCalc, so it
            ' and bUpdateVAT are cleared and loading alone does not trigger a VAT recalculation.
            chkVATCalc.Checked = False
            CheckCCCO(False)
        Catch Excptn As Exception
        End Try
    End Sub
End Class
