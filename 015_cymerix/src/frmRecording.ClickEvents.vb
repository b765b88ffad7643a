' Handles the recording form's toolbar toggles, list double-clicks and grid clicks. The toolbar
' buttons switch the balance display, the text-box or combo entry mode, VAT rounding and a fixed
' foreign-amount flag. Double-clicking whichever picker list is visible copies the chosen row's
' leading field into a target field picked by that list's Tag, then moves focus along the entry
' sequence. The last list loads a stored booking template into the whole entry form. Grid clicks
' set the record buttons for the current mode m_index and, in one mode, add or remove
' RecurForBooking rows.
Option Compare Text
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.Common
Imports System.Data.Odbc

Imports DevComponents.DotNetBar
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.Shared

Imports inntact.DBManagement
Imports ixleNia
Imports inntact.Functions
Imports inntact.Declares
Imports inntact.BusinessLogic.Functions
Imports quanoNex
Imports inntact.Messages
Imports combit.ListLabel17


Partial Public Class frmRecording

#Region " Click- / LostFocus-Events "

    ''' <summary>
    ''' One handler serves all eight btn15_ buttons. The Case labels 150 to 157 pair with the
    ''' buttons by suffix, so 150 goes with btn15_0 and 157 with btn15_7. btn15_1, btn15_2 and
    ''' btn15_4 have no Case, so their clicks change nothing here. Any exception ends the handler
    ''' without a message.
    ''' </summary>
    Private Sub tsbMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn15_0.Click, btn15_1.Click, btn15_2.Click, btn15_3.Click, btn15_4.Click, btn15_5.Click, btn15_6.Click, btn15_7.Click
        Dim lm_index As Short

        Try

            lm_index = F.GVal(sender.name)
            Select Case lm_index
                Case 150
                    ' With btn15_0 checked, the labels show the GetBalanceA results for the
                    ' accounts in txt0 and txt1 in the "Standard" number format, for example
                    ' 1234.5 as 1,234.50 with separators from the current culture. The values are
                    ' taken at click time only. Unchecking clears both labels.
                    If btn15_0.Checked = True Then
                        lblVal0.Text = Format(GetBalanceA(txt0.Text), "Standard")
                        lblVal1.Text = Format(GetBalanceA(txt1.Text), "Standard")
                    Else
                        lblVal0.Text = ""
                        lblVal1.Text = ""
                    End If
                Case 153
                    If btn15_3.Checked = True Then
                        ' g_bRoundVAT lives in globalVarsGL rather than on the form, so this
                        ' toggle reaches every place that reads the flag.
                        globalVarsGL.g_bRoundVAT = True
                    Else
                        globalVarsGL.g_bRoundVAT = False
                    End If
                Case 155
                    ' btn15_5's Checked state is flipped in code here. No other state follows it
                    ' in this handler.
                    If btn15_5.Checked = True Then
                        btn15_5.Checked = False
                    Else
                        btn15_5.Checked = True
                    End If
                Case 156
                    ' Checked shows the free-entry text boxes and hides their matching combo
                    ' boxes. The pairs are cbo7/txt0, cbo8/txt1, cbo9/txtSB0, cbo10/txtR0 and
                    ' cbo11/txtR1, and unchecked reverses every pair. Other handlers write both
                    ' members of a pair, for example txt0 and cbo7, so the shown value survives a
                    ' switch.
                    If btn15_6.Checked = True Then
                        cbo7.Visible = False
                        txt0.Visible = True
                        cbo8.Visible = False
                        txt1.Visible = True
                        cbo9.Visible = False
                        txtSB0.Visible = True
                        cbo10.Visible = False
                        txtR0.Visible = True
                        cbo11.Visible = False
                        txtR1.Visible = True
                    Else
                        cbo7.Visible = True
                        txt0.Visible = False
                        cbo8.Visible = True
                        txt1.Visible = False
                        cbo9.Visible = True
                        txtSB0.Visible = False
                        cbo10.Visible = True
                        txtR0.Visible = False
                        cbo11.Visible = True
                        txtR1.Visible = False
                    End If
                Case 157
                    ' As with btn15_5, the checked state is flipped in code. bFixAmountFC is set
                    ' to the new state, so the button and the flag agree after every click.
                    If btn15_7.Checked = True Then
                        btn15_7.Checked = False
                        bFixAmountFC = False
                    Else
                        btn15_7.Checked = True
                        bFixAmountFC = True
                    End If
            End Select
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' The sender is not used. The handler finds the list to act on by visibility, reads its
    ''' selected row, and routes the value by list number and by the list's Tag, which names the
    ''' target field.
    ''' </summary>
    Private Sub lst_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst0.DoubleClick, lst5.DoubleClick, lst4.DoubleClick, lst3.DoubleClick, lst2.DoubleClick, lst1.DoubleClick, lst6.DoubleClick
        Dim ldvw_lst As New DataView
        Dim lm_index, ll_index As Short
        Dim lst_index As Short
        Dim ls_Konto, ls_Beleg As String
        Dim ll_pos As Short
        Dim ls_Text As String
        Dim lb_ret As Boolean

        Try

            ' Scans lst0 to lst6, skipping lst2, and takes the first visible list. lst6 sits on
            ' tab page tbp1 and the others on tbp0. If no list is visible, lst_index keeps its
            ' default 0 and lst0 is read.
            For lm_index = 0 To 6
                If lm_index <> 2 Then
                    If lm_index = 6 Then
                        If tabc0.Controls.Item("tbp1").Controls("lst" & lm_index).Visible = True Then
                            lst_index = lm_index
                            Exit For
                        End If
                    Else
                        If tabc0.Controls.Item("tbp0").Controls("lst" & lm_index).Visible = True Then
                            lst_index = lm_index
                            Exit For
                        End If
                    End If
                End If
            Next

            If lst_index = 6 Then
                ll_index = DirectCast(tabc0.Controls.Item("tbp1").Controls("lst" & lst_index.ToString), ListBox).SelectedIndex
            Else
                ll_index = DirectCast(tabc0.Controls.Item("tbp0").Controls("lst" & lst_index.ToString), ListBox).SelectedIndex
            End If

            ' SelectedIndex is -1 when no row is selected, so a double-click on empty space does
            ' nothing.
            If ll_index >= 0 Then
                Select Case lst_index
                    Case 0
                        ls_Konto = DirectCast(tabc0.Controls.Item("tbp0").Controls("lst" & lst_index.ToString), ListBox).Text
                        ' InStr is 1-based and returns 0 when there is no tab. For
                        ' "4000<tab>Text", ll_pos is 5 and the first 4 characters go on as
                        ' ls_Beleg. With no tab, or a tab in first place, the first 2 characters
                        ' are used instead.
                        ll_pos = InStr(ls_Konto, vbTab, CompareMethod.Text)
                        If ll_pos > 1 Then
                            ls_Beleg = F.Left(ls_Konto, ll_pos - 1)
                        Else
                            ls_Beleg = F.Left(ls_Konto, 2)
                        End If

                        ' Looks up that leading field in MLG001 by Chanum. Only the first matching
                        ' row is used below, and when nothing matches nothing is written.
                        lb_ret = FindADORecord(0, 1, ldvw_lst, "MLG001", "Chanum", "::" & ls_Beleg, "", False)

                        If ldvw_lst.Count > 0 Then
                            ' The Tag of lst0 chooses the target. Tag 0 fills the debit account
                            ' (txt0 with cbo7, description in lbl59) and Tag 1 the credit account
                            ' (txt1 with cbo8, lbl60). Tags 2 to 5 fill txtS2 to txtS5 and Tag 10
                            ' fills txtS10; any other Tag writes nothing.
                            If F.GVal(DirectCast(tabc0.Controls.Item("tbp0").Controls("lst" & lst_index.ToString), ListBox).Tag) = 0 Then

                                ls_Konto = Format(ldvw_lst.Item(0).Item("Chanum").ToString, "{0}")
                                txt0.Text = ls_Konto
                                cbo7.Text = ls_Konto
                                ' The description label is filled only when g_bCCCOFlag is False.
                                ' The inner Try keeps a failure reading Chatext from skipping the
                                ' focus move that follows.
                                If globalvars.g_bCCCOFlag = False Then
                                    Try
                                        ls_Text = Format(ldvw_lst.Item(0).Item("Chatext").ToString, "{0}")
                                        lbl59.Text = ls_Text
                                    Catch ex As Exception
                                    End Try
                                End If
                                txt_LostFoc(0)
                                ' Focus goes to the next open field after the debit account: txt9
                                ' if it is visible and enabled, else txt10, else txt1. For
                                ' example, with txt9 hidden and txt10 enabled, focus lands on
                                ' txt10. All three are found inside pnl1 of grp3.
                                ll_index = 1
                                If txt9.Visible = True Then
                                    If txt9.Enabled = True Then
                                        ll_index = 9
                                    End If
                                End If
                                If ll_index = 1 Then
                                    If txt10.Visible = True Then
                                        If txt10.Enabled = True Then
                                            ll_index = 10
                                        End If
                                    End If
                                End If
                                grp3.Controls.Item("pnl1").Controls("txt" & ll_index).Focus()

                            ElseIf F.GVal(DirectCast(tabc0.Controls.Item("tbp0").Controls("lst" & lst_index.ToString), ListBox).Tag) = 1 Then
                                ls_Konto = Format(ldvw_lst.Item(0).Item("Chanum").ToString, "{0}")
                                txt1.Text = ls_Konto
                                cbo8.Text = ls_Konto
                                If globalvars.g_bCCCOFlag = False Then
                                    Try
                                        ls_Text = Format(ldvw_lst.Item(0).Item("Chatext").ToString, "{0}")
                                        lbl60.Text = ls_Text
                                    Catch ex As Exception
                                    End Try
                                End If
                                txt_LostFoc(1)
                                ' The same sequence for the credit side tries txt11, then txt12,
                                ' then falls back to txt2.
                                ll_index = 2
                                If txt11.Visible = True Then
                                    If txt11.Enabled = True Then
                                        ll_index = 11
                                    End If
                                End If
                                If ll_index = 2 Then
                                    If txt12.Visible = True Then
                                        If txt12.Enabled = True Then
                                            ll_index = 12
                                        End If
                                    End If
                                End If

                                ' txt2 sits directly in grp3, while txt1 and txt9 to txt12 sit in
                                ' pnl1, so the lookup path depends on the target.
                                If ll_index = 2 Then
                                    grp3.Controls.Item("txt" & ll_index).Focus()
                                Else
                                    grp3.Controls.Item("pnl1").Controls("txt" & ll_index).Focus()
                                End If

                            ElseIf F.GVal(DirectCast(tabc0.Controls.Item("tbp0").Controls("lst" & lst_index.ToString), ListBox).Tag) = 2 Then
                                ls_Konto = Format(ldvw_lst.Item(0).Item("Chanum").ToString, "{0}")
                                txtS2.Text = ls_Konto
                                ' Each txtS value is passed to txtS0_LostFocus with that box as
                                ' sender. Focus then moves to the next txtS box in line.
                                txtS0_LostFocus(txtS2, Nothing)
                                txtS3.Focus()

                            ElseIf F.GVal(DirectCast(tabc0.Controls.Item("tbp0").Controls("lst" & lst_index.ToString), ListBox).Tag) = 3 Then
                                ls_Konto = Format(ldvw_lst.Item(0).Item("Chanum").ToString, "{0}")
                                txtS3.Text = ls_Konto
                                txtS0_LostFocus(txtS3, Nothing)
                                txtS4.Focus()

                            ElseIf F.GVal(DirectCast(tabc0.Controls.Item("tbp0").Controls("lst" & lst_index.ToString), ListBox).Tag) = 4 Then
                                ls_Konto = Format(ldvw_lst.Item(0).Item("Chanum").ToString, "{0}")
                                txtS4.Text = ls_Konto
                                txtS0_LostFocus(txtS4, Nothing)
                                txtS5.Focus()

                            ElseIf F.GVal(DirectCast(tabc0.Controls.Item("tbp0").Controls("lst" & lst_index.ToString), ListBox).Tag) = 5 Then
                                ls_Konto = Format(ldvw_lst.Item(0).Item("Chanum").ToString, "{0}")
                                txtS5.Text = ls_Konto
                                txtS0_LostFocus(txtS5, Nothing)
                                txtS6.Focus()

                            ElseIf F.GVal(DirectCast(tabc0.Controls.Item("tbp0").Controls("lst" & lst_index.ToString), ListBox).Tag) = 10 Then
                                ' Tag 10 only fills and focuses txtS10. Unlike Tags 2 to 5,
                                ' txtS0_LostFocus is not called.
                                ls_Konto = Format(ldvw_lst.Item(0).Item("Chanum").ToString, "{0}")
                                txtS10.Text = ls_Konto
                                txtS10.Focus()
                            End If
                        End If
                    Case 1
                        ' lst1 values are copied whole through SelectedItem, not split at a tab.
                        ' Tag 8 fills txtS8 and focuses txtS11, and Tag 9 fills txtS9 and keeps
                        ' focus there. Any other Tag puts the value into txt3, the booking text
                        ' field a template also fills, and moves to txt4 when it is enabled.
                        If F.GVal(DirectCast(tabc0.Controls.Item("tbp0").Controls("lst" & lst_index.ToString), ListBox).Tag) = 8 Then
                            txtS8.Text = lst1.SelectedItem
                            txtS0_LostFocus(txtS8, Nothing)
                            txtS11.Focus()
                        ElseIf F.GVal(DirectCast(tabc0.Controls.Item("tbp0").Controls("lst" & lst_index.ToString), ListBox).Tag) = 9 Then
                            txtS9.Text = lst1.SelectedItem
                            txtS0_LostFocus(txtS9, Nothing)
                            txtS9.Focus()
                        Else
                            txt3.Text = lst1.SelectedItem
                            If txt4.Enabled = True Then
                                txt4.Focus()
                            End If
                        End If
                    Case 3
                        ls_Konto = DirectCast(tabc0.Controls.Item("tbp0").Controls("lst" & lst_index.ToString), ListBox).Text
                        ll_pos = InStr(ls_Konto, vbTab, CompareMethod.Text)
                        If ll_pos > 1 Then
                            ls_Beleg = F.Left(ls_Konto, ll_pos - 1)
                        Else
                            ls_Beleg = F.Left(ls_Konto, 2)
                        End If
                        ' lst3 supplies the VAT code; txt5 is the field templates fill from
                        ' BkgVatCode. Choosing a code also enables cmd0 and frmMain's btn4 and
                        ' mnu1_2.
                        txt5.Text = ls_Beleg
                        cmd0.Enabled = True
                        frmMain.btn4.Enabled = True
                        frmMain.mnu1_2.Enabled = True
                        If txt5.Enabled = True Then txt5.Focus()
                    Case 4
                        ls_Konto = DirectCast(tabc0.Controls.Item("tbp0").Controls("lst" & lst_index.ToString), ListBox).Text
                        ll_pos = InStr(ls_Konto, vbTab, CompareMethod.Text)
                        If ll_pos > 1 Then
                            ls_Beleg = F.Left(ls_Konto, ll_pos - 1)
                        Else
                            ls_Beleg = F.Left(ls_Konto, 2)
                        End If
                        ' For lst4, Tags 11 and 12 fill txtS11 and txtS12. Any other Tag is the
                        ' number of a txt box in pnl1, with 111 standing for 11.
                        ll_index = F.GVal(DirectCast(tabc0.Controls.Item("tbp0").Controls("lst" & lst_index.ToString), ListBox).Tag)
                        If ll_index = 11 Then
                            txtS11.Text = ls_Beleg
                            txtS0_LostFocus(txtS11, Nothing)
                            txtS12.Focus()
                        ElseIf ll_index = 12 Then
                            txtS12.Text = ls_Beleg
                            txtS0_LostFocus(txtS12, Nothing)
                            txtS13.Focus()
                        Else
                            If ll_index = 111 Then ll_index = 11
                            ' The value is written only into a box that is editable and enabled.
                            ' Focus then goes to the box numbered one higher if it is visible and
                            ' enabled; otherwise it returns to txt1 after txt9, or to txt2 after
                            ' any other box. Example: Tag 9 with txt10 open moves to txt10, and
                            ' with txt10 disabled it moves to txt1.
                            If DirectCast(grp3.Controls.Item("pnl1").Controls("txt" & ll_index.ToString), TextBox).ReadOnly = False And DirectCast(grp3.Controls.Item("pnl1").Controls("txt" & ll_index.ToString), TextBox).Enabled = True Then
                                DirectCast(grp3.Controls.Item("pnl1").Controls("txt" & ll_index.ToString), TextBox).Text = ls_Beleg
                                lm_index = ll_index
                                If DirectCast(grp3.Controls.Item("pnl1").Controls("txt" & ll_index + 1), TextBox).Visible = True Then
                                    If DirectCast(grp3.Controls.Item("pnl1").Controls("txt" & ll_index + 1), TextBox).Enabled = True Then
                                        lm_index = ll_index + 1
                                    End If
                                End If
                                If lm_index = ll_index Then
                                    If ll_index = 9 Then
                                        lm_index = 1
                                    Else
                                        lm_index = 2
                                    End If
                                End If
                                If lm_index = 2 Then
                                    grp3.Controls.Item("txt" & lm_index).Focus()
                                Else
                                    grp3.Controls.Item("pnl1").Controls("txt" & lm_index).Focus()
                                End If
                            End If
                        End If
                    Case 5
                        ls_Konto = DirectCast(tabc0.Controls.Item("tbp0").Controls("lst" & lst_index.ToString), ListBox).Text
                        ll_pos = InStr(ls_Konto, vbTab, CompareMethod.Text)
                        If ll_pos > 1 Then
                            ls_Beleg = F.Left(ls_Konto, ll_pos - 1)
                        Else
                            ls_Beleg = F.Left(ls_Konto, 2)
                        End If
                        ' lst5 mirrors lst4: Tags 13 and 14 go to txtS13 and txtS14, and other
                        ' Tags name a pnl1 box. After filling that box, focus jumps to txt1 when
                        ' the Tag is 10 and to txt2 otherwise. This closes the sequences txt0,
                        ' txt9, txt10, txt1 and txt1, txt11, txt12, txt2.
                        ll_index = F.GVal(DirectCast(tabc0.Controls.Item("tbp0").Controls("lst" & lst_index.ToString), ListBox).Tag)
                        If ll_index = 13 Then
                            txtS13.Text = ls_Beleg
                            txtS0_LostFocus(txtS13, Nothing)
                            txtS14.Focus()
                        ElseIf ll_index = 14 Then
                            txtS14.Text = ls_Beleg
                            txtS0_LostFocus(txtS14, Nothing)
                            txtS9.Focus()
                        Else
                            If DirectCast(grp3.Controls.Item("pnl1").Controls("txt" & ll_index.ToString), TextBox).ReadOnly = False And DirectCast(grp3.Controls.Item("pnl1").Controls("txt" & ll_index.ToString), TextBox).Enabled = True Then
                                DirectCast(grp3.Controls.Item("pnl1").Controls("txt" & ll_index.ToString), TextBox).Text = ls_Beleg
                                If ll_index = 10 Then
                                    lm_index = 1
                                    DirectCast(grp3.Controls.Item("pnl1").Controls("txt" & lm_index), TextBox).Focus()
                                Else
                                    lm_index = 2
                                    DirectCast(grp3.Controls.Item("txt" & lm_index), TextBox).Focus()
                                End If
                            End If
                        End If
                    Case 6
                        ' lst6 lists booking templates; the chosen one replaces the whole entry
                        ' form.
                        ShowBookingTemplates()
                End Select
            End If
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Loads the booking template named by lst6's current row into the entry form. The row's
    ''' leading field is cut out with the same tab rule as the other lists and matched against
    ''' BookingTemplates.Nr. The first match supplies every field; without a match the form stays
    ''' cleared.
    ''' </summary>
    Private Sub ShowBookingTemplates()
        Dim ldvw_lst As New DataView
        Dim lm_index, ll_index As Short
        Dim ls_Text As String
        Dim ll_pos As Short
        Dim lb_ret As Boolean

        Try

            ll_index = lst6.Items.Count

            ' ClearEntryForm runs before the lookup, so fields the template leaves empty do not
            ' keep values from an earlier booking.
            ClearEntryForm()
            If ll_index >= 0 Then
                ls_Text = lst6.Text
                ll_pos = InStr(ls_Text, vbTab, CompareMethod.Text)
                If ll_pos > 1 Then
                    ls_Text = F.Left(ls_Text, ll_pos - 1)
                Else
                    ls_Text = F.Left(ls_Text, 2)
                End If

                lb_ret = FindADORecord(0, 1, ldvw_lst, "BookingTemplates", "Nr", ls_Text, "", False)

                If ldvw_lst.Count > 0 Then
                    txt0.Text = Format(ldvw_lst.Item(0).Item("BkgDebit").ToString, "{0}")
                    txt1.Text = Format(ldvw_lst.Item(0).Item("BkgCredit").ToString, "{0}")
                    ' The combos get the same accounts as the text boxes, so either display mode
                    ' set by btn15_6 shows them. CheckAcct1 then runs for indexes 0 and 1, the
                    ' debit and credit accounts, before the other fields are filled.
                    cbo7.Text = txt0.Text
                    cbo8.Text = txt1.Text
                    lm_index = 0
                    Do Until lm_index = 2
                        CheckAcct1(lm_index)
                        lm_index = lm_index + 1
                    Loop
                    txt9.Text = Format(ldvw_lst.Item(0).Item("BkgCCDebit").ToString, "{0}")
                    txt11.Text = Format(ldvw_lst.Item(0).Item("BkgCCCredit").ToString, "{0}")
                    txt10.Text = Format(ldvw_lst.Item(0).Item("BkgCODebit").ToString, "{0}")
                    txt12.Text = Format(ldvw_lst.Item(0).Item("BkgCOCredit").ToString, "{0}")
                    txt3.Text = Format(ldvw_lst.Item(0).Item("BkgText").ToString, "{0}")
                    ' Amounts use the "Standard" format: two decimals with grouping.
                    txt4.Text = Format(ldvw_lst.Item(0).Item("BkgAmount"), "Standard")
                    txt8.Text = Format(ldvw_lst.Item(0).Item("BkgFCAmount"), "Standard")
                    txt5.Text = Format(ldvw_lst.Item(0).Item("BkgVatCode").ToString, "{0}")
                    ' GetVATAmount is called with 2 when the template carries a VAT code and with
                    ' 1 otherwise. It runs before cbo1, txt6, txt7 and cboVAT are loaded, so it
                    ' sees the values those controls hold at that moment.
                    If F.Length(txt5.Text) > 0 Then
                        GetVATAmount(2)
                    Else
                        GetVATAmount(1)
                    End If
                    cbo1.Text = Format(ldvw_lst.Item(0).Item("BkgFCCode").ToString, "{0}")
                    txt6.Text = Format(ldvw_lst.Item(0).Item("BkgVatBase").ToString, "{0}")
                    txt7.Text = Format(ldvw_lst.Item(0).Item("BkgExchRate").ToString, "{0}")
                    cboVAT.Text = Format(ldvw_lst.Item(0).Item("BkgVatPercent").ToString, "{0}")
                    ' Focus goes to msk0 once every template field is in place.
                    msk0.Focus()
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

#End Region

#Region " Grid Events "
    ''' <summary>
    ''' Reacts to a click on grd0 by setting the record buttons for the current mode m_index. In
    ''' mode 2, a click in column 6 also brings RecurForBooking in line with the booking number in
    ''' column 5.
    ''' </summary>
    Private Sub grd0_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd0.CellClick

        Dim lb_found, lb_Value As Boolean
        Dim lm_value As Double
        Dim lm_value_FC As Double
        Dim ldvw_Booking As New DataView
        Dim ldvw_Recurring As New DataView

        Dim ll_row As Integer
        Dim v_Debit As String = String.Empty
        Dim v_Credit As String = String.Empty
        Dim ls_NewID As String
        Dim ls_ID As String
        Dim SQLStr As String
        Dim lo_CreateutField As CreateutField
        Dim lm_Form As String

        Try
            lm_Form = frmMain.ActiveMdiChild.Name

            ' lb_found says whether the current row holds a record. When txtS10 is empty, column 1
            ' is tested and debit and credit are read from columns 1 and 2. When txtS10 is filled,
            ' column 0 is tested and debit and credit stay empty.
            If txtS10.Text = "" Then
                lb_found = Not grd0.Item(1, grd0.CurrentRow.Index).Value.ToString = ""
                v_Debit = grd0.Item(1, grd0.CurrentRow.Index).Value.ToString
                v_Credit = grd0.Item(2, grd0.CurrentRow.Index).Value.ToString
            Else
                lb_found = Not grd0.Item(0, grd0.CurrentRow.Index).Value.ToString = ""
            End If

            ' Auto choosen sum
            If grd0.Rows(grd0.CurrentRow.Index).Cells(0).Value.ToString = g_Messages.ShowMessage(globalvars.nBase3 + 98) Then
                ' A row whose first cell equals the text of message globalvars.nBase3 + 98 counts
                ' as having no record.
                lb_found = False
            End If

            Select Case m_index
                Case 0
                    ' Mode 0 reacts only while txt0 is empty. btn7 stays off when either side
                    ' reads "DIV", even on a found row.
                    If F.Length(txt0.Text) <= 0 Then
                        btn1.Enabled = lb_found
                        btn2.Enabled = lb_found
                        If v_Debit <> "DIV" And v_Credit <> "DIV" Then
                            btn7.Enabled = lb_found
                        Else
                            btn7.Enabled = False
                        End If
                        ClickFunction("Recording")
                    End If
                Case 2
                    ' Mode 2 disables btn1, ties btn2 to lb_found and stores the clicked column in
                    ' nCol.
                    btn1.Enabled = False
                    btn2.Enabled = lb_found
                    ClickFunction("DeleteTable")
                    nCol = e.ColumnIndex
                    lo_CreateutField = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                    Select Case nCol
                        Case 6
                            ' Only column 6 may be edited by keystroke or F2; any other column is
                            ' switched to programmatic editing.
                            grd0.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
                            ls_ID = grd0.Rows(e.RowIndex).Cells(nCol).Value.ToString
                            ls_NewID = grd0.Rows(e.RowIndex).Cells(5).Value.ToString
                            ' Column 5 must hold a numeric booking number. Otherwise Exit Try
                            ' leaves the handler, and the final AllFalse call is skipped. The
                            ' number is put straight into the SQL text.
                            If Not IsNumeric(ls_NewID) Then Exit Try
                            ' The two queries differ only by the trailing semicolon used when
                            ' g_nDatabaseType is 1.
                            If g_nDatabaseType = 1 Then
                                SQLStr = "Select * From RecurForBooking"
                                SQLStr = SQLStr & " where ((RecurForBooking.BookingNr = " & ls_NewID & ")); "
                                ldvw_Booking = BLLDF.ExecuteDataTable(1, SQLStr).DefaultView
                            Else
                                SQLStr = "Select * From RecurForBooking"
                                SQLStr = SQLStr & " where ((RecurForBooking.BookingNr = " & ls_NewID & ")) "
                                ldvw_Booking = BLLDF.ExecuteDataTable(1, SQLStr).DefaultView
                            End If
                            SQLStr = "Select RecurBookStanding.* From RecurBookStanding"
                            SQLStr = SQLStr & " where ((RecurBookStanding.Nr =" & ls_NewID & ")) "
                            ldvw_Recurring = BLLDF.ExecuteDataTable(1, SQLStr).DefaultView

                            ' ll_row is never assigned, so it stays 0 and the first
                            ' RecurBookStanding row is copied. The third SetSQLFields argument
                            ' groups the values: 0 for numbers and the booking number, 1 for text
                            ' and account fields, 2 for the entry date formatted with
                            ' g_sDateFormat.
                            If Not (ldvw_Recurring.Count = 0) Then
                                With ldvw_Recurring.Item(ll_row)
                                    lo_CreateutField.SetSQLFields("BookingNr", Format(.Item("Nr").ToString, "{0}"), 0)
                                    lo_CreateutField.SetSQLFields("BkgDebit", Format(.Item("BkgDebit").ToString, "{0}"), 1)
                                    lo_CreateutField.SetSQLFields("BkgCredit", Format(.Item("BkgCredit").ToString, "{0}"), 1)
                                    lo_CreateutField.SetSQLFields("BkgEntryDate", Format(.Item("BkgEntryDate"), globalvars.g_sDateFormat), 2)
                                    lm_value = g_DataFunctions.GetValue(.Item("BkgAmount").ToString, False)
                                    lo_CreateutField.SetSQLFields("BkgText", Format(.Item("BkgText").ToString, "{0}"), 1)
                                    lo_CreateutField.SetSQLFields("BkgAmount", lm_value, 0)
                                    lo_CreateutField.SetSQLFields("BkgCCDebit", Format(.Item("BkgCCDebit").ToString, "{0}"), 1)
                                    lo_CreateutField.SetSQLFields("BkgCCCredit", Format(.Item("BkgCCCredit").ToString, "{0}"), 1)
                                    lo_CreateutField.SetSQLFields("BkgCODebit", Format(.Item("BkgCODebit").ToString, "{0}"), 1)
                                    lo_CreateutField.SetSQLFields("BkgCOCredit", Format(.Item("BkgCOCredit").ToString, "{0}"), 1)
                                    ' An empty BkgFCAmount becomes 0. Otherwise the string is
                                    ' converted to Double implicitly under Option Strict Off, so
                                    ' "125.40" gives 125.4 where the point is the decimal
                                    ' separator.
                                    If Format(.Item("BkgFCAmount").ToString, "{0}") = "" Then
                                        lm_value_FC = 0
                                    Else
                                        lm_value_FC = Format(.Item("BkgFCAmount").ToString, "{0}")
                                    End If
                                    lo_CreateutField.SetSQLFields("BkgVatBase", Format(.Item("BkgVatBase").ToString, "{0}"), 0)
                                    lo_CreateutField.SetSQLFields("BkgVatCode", Format(.Item("BkgVatCode").ToString, "{0}"), 1)
                                    lo_CreateutField.SetSQLFields("BkgExchRate", Format(.Item("BkgExchRate").ToString, "{0}"), 0)
                                    lo_CreateutField.SetSQLFields("BkgFCAmount", lm_value_FC, 0)
                                    lo_CreateutField.SetSQLFields("BkgFCCode", Format(.Item("BkgFCCode").ToString, "{0}"), 1)
                                    lo_CreateutField.SetSQLFields("BkgVatPercent", Format(.Item("BkgVatPercent").ToString, "{0}"), 0)
                                End With
                            End If

                            ' ls_ID is the column 6 value. When it reads False, a new
                            ' RecurForBooking row is added from the collected fields; when True,
                            ' nothing is added. Existing rows for the booking are deleted first,
                            ' so at most the new row remains.
                            If ldvw_Booking.Count = 0 Then
                                If Not CBool(ls_ID) Then
                                    arrField = Nothing
                                    arrField = lo_CreateutField.GetSQLFields
                                    BLLDF.AddData(1, arrField, "RecurForBooking")
                                Else
                                End If
                            Else
                                ' Database type 0 gets the "DELETE table.* FROM" form; any other
                                ' type gets plain DELETE FROM.
                                If g_nDatabaseType = 0 Then
                                    SQLStr = "DELETE RecurForBooking.* FROM RecurForBooking "
                                    SQLStr = SQLStr & "WHERE ((RecurForBooking.BookingNr) = " & ls_NewID & ")"

                                Else
                                    SQLStr = "DELETE FROM RecurForBooking "
                                    SQLStr = SQLStr & "WHERE ((RecurForBooking.BookingNr) = " & ls_NewID & ")"
                                End If

                                BLLDF.ExecuteSQL(1, SQLStr)

                                If Not CBool(ls_ID) Then
                                    arrField = lo_CreateutField.GetSQLFields
                                    BLLDF.AddData(1, arrField, "RecurForBooking")
                                Else
                                End If
                            End If

                            lm_value_FC = 0
                            ' R_CheckBOOKbutton runs after each column 6 update.
                            R_CheckBOOKbutton()
                        Case Else
                            grd0.EditMode = DataGridViewEditMode.EditProgrammatically
                    End Select
            End Select

            ' Every mode calls ClickFunction("AllFalse") when the row holds no record, including
            ' modes other than 0 and 2.
            If lb_found = False Then ClickFunction("AllFalse")

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Content clicks refresh the record buttons through GridClickProcA, and errors there are
    ''' ignored.
    ''' </summary>
    Private Sub grd0_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd0.CellContentClick
        Try
            GridClickProcA(Me)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Public, so callers outside this form can refresh the record buttons through
    ''' SetRecordButtonsA. Any exception from it is ignored.
    ''' </summary>
    Public Sub GridClickProcA(ByVal F As System.Windows.Forms.Form)
        Try
            SetRecordButtonsA()
        Catch ex As Exception

        End Try
    End Sub

#End Region

End Class
