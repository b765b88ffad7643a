' Loads, adds, clears and deletes recurring bookings on the form, and checks the debit and credit
' account fields that drive the VAT and foreign-currency settings. EditData looks up the
' RecurBooking row keyed by sNr, fills the panel and runs CheckAcct1 for each account field.
' CheckAcct1 either reads the found account or falls back to ReadDIVAccount, and then hands over
' to CheckAcct2, which reconciles the two sides' currency codes. When either account field holds
' the literal "DIV", LoadMultiRec opens frmSingleBookingTemp, and it calls DelData if that dialog
' leaves chkSingleAllDel checked. Form-level state (bAcctAllowFC1/2, sAcctFCCode1/2,
' sAcctVATCode1/2, bVATFlag, globalVarsGL.bFCFlag) carries results between these methods, so an
' account side must pass through CheckAcct1 or ReadDIVAccount before CheckAcct2 reads its flags.
' Option Compare Text makes every string "=" here ignore case, so "div" matches "DIV".
Option Compare Text

Partial Public Class frmRecurringDetails
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Deletes the RecurBookStanding record behind the current grid row, but only if it is flagged
    ''' inactive. The grid row is removed only when a follow-up lookup no longer finds the record.
    ''' The work sits between g_DataEx.IsItOkayToEnter and ExitOpenForms on the same key.
    ''' </summary>
    Private Sub DelData()
        Dim g_err As ErrorStruct
        Dim DeleteView As DataView = Nothing
        Dim nArraySize As Int16
        Dim sSQLString As String
        Dim sRecValue As String
        Dim sKey As String

        Try
            ' nArraySize holds the current row index, not a size, and is kept as the row to remove
            ' later. With no current row, CurrentRow is Nothing and the Catch shows the error.
            nArraySize = grd.CurrentRow.Index
            If nArraySize >= 0 Then

                ' The key is read from SelectedCells index 5, so the selection must cover the
                ' row's cells in the order that puts the record number at position 5.
                sKey = grd.SelectedCells.Item(5).Value.ToString
                sRecValue = sKey
                If g_DataEx.IsItOkayToEnter("RECBOOKING", sRecValue, bMango) Then
                    ' Database type 0 gets the "DELETE table.* FROM" form with a True literal; any
                    ' other type gets plain DELETE with BkgInactive <> 0.
                    If g_nDatabaseType = 0 Then
                        sSQLString = "DELETE RecurBookStanding.* FROM RecurBookStanding "
                        ' CLng(Val(...)) turns the key text into a whole number before it is put
                        ' into the SQL. "12abc" gives 12, and non-numeric text gives 0.
                        sSQLString = sSQLString + "WHERE ((RecurBookStanding.Nr) = " + CStr(CLng(Val(sKey))) + ")"
                        ' An active record survives this DELETE, so the lookup below still finds
                        ' it and the grid row stays.
                        sSQLString = sSQLString + " AND ((RecurBookStanding.BkgInactive = True)) "
                    Else
                        sSQLString = "DELETE FROM RecurBookStanding "
                        sSQLString = sSQLString + "WHERE ((RecurBookStanding.Nr) = " + CStr(CLng(Val(sKey))) + ")"
                        sSQLString = sSQLString + " AND ((RecurBookStanding.BkgInactive <> 0)) "
                    End If
                    BLLDF.ExecuteSQL(1, sSQLString)
                    ' DeleteView receives whatever rows still match the Nr; a count of 0 is taken
                    ' as proof the delete took effect.
                    FindADORecord(0, 1, DeleteView, "RecurBookStanding", "Nr", CStr(CLng(Val(sKey))), "", False)
                    If DeleteView.Count = 0 Then

                    ' Moves the selection to the next row if there is one, else to the previous
                    ' row unless already at the top. With 5 rows and index 2, 4 >= 3 selects row
                    ' 3. With index 4, the first test fails (4 >= 5), the second holds, and row 3
                    ' is selected.
                    If grd.RowCount - 1 >= nArraySize + 1 Then
                        grd.Rows(grd.CurrentRow.Index + 1).Selected = True
                        grd.SelectedCells.Item(1).Selected = True
                    ElseIf grd.RowCount - 1 <= nArraySize + 1 Then
                        If Not grd.CurrentRow.Index = 0 Then
                            grd.Rows(grd.CurrentRow.Index - 1).Selected = True
                            grd.SelectedCells.Item(1).Selected = True
                        End If
                    End If
                    If grd.RowCount > 0 Then
                        ' Removes by the index saved at the start rather than by whatever
                        ' selection the lines above produced.
                        grd.Rows.RemoveAt(nArraySize)
                        If grd.RowCount = 0 Then
                            ' With the grid empty, cmd8 is turned off.
                            cmd8.Enabled = False
                        End If
                    End If
                    End If
                    ' These run whether or not the record was actually removed.
                    SetEditDelButtons()
                    SetButtonDefaults()
                    bFlag = g_DataEx.ExitOpenForms("RECBOOKING", sRecValue, "")
                End If
            End If

        Catch ex As Exception
            ' Error details come from the VB Err object, not from ex.
            g_err.nErrorCode = Err.Number
            g_err.sErrorMess = Err.Description
            Dim nRes As Int16
            nRes = ShowErrors(g_err)

            ' OK returns quietly; any other answer shows message 342 and exits.
            If nRes = DialogResult.OK Then
            Else
                sKey = g_Messages.ShowMessage(342)
                MsgBox(sKey, MsgBoxStyle.Information, "")
                Exit Sub
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Fills the entry panel from the RecurBooking row keyed by sNr and switches the form into edit
    ''' mode, with the command buttons locked.
    ''' </summary>
    Private Sub EditData()
        Dim dPercent As Double
        Dim FoundView As DataView = Nothing
        Dim i As Int16
        Dim bFound As Boolean

        Try
            ' RowCount is never negative, so the >= 0 test below always passes for counts CShort
            ' can hold; a larger count overflows CShort into the Catch.
            Dim nArraySize As Int16 = CShort(frmTablesList.grd.RowCount)
            ' Clearing first means any field the record leaves untouched starts blank, with opt0
            ' selected.
            ClearForm2()
            If nArraySize >= 0 Then
                Dim sKey As String = sNr
                sRecord = sKey
                If g_DataEx.IsItOkayToEnter("RECBOOKING", sRecord, bMango) Then

                    bFound = FindADORecord(0, 1, FoundView, "RecurBooking", "Nr", sKey, "", False)
                    If FoundView.Count > 0 Then
                        Dim tables_rows As DataRowView = FoundView.Item(0)
                        txt2.Text = Format(tables_rows.Item("Nr").ToString, "{0}")
                        txt2.Tag = Format(tables_rows.Item("Nr").ToString, "{0}")
                        ' chk0 is written again from RecInactive further down, so that later value
                        ' is what the box finally shows.
                        If tables_rows.Item("RecStatus") Then
                            chk0.CheckState = System.Windows.Forms.CheckState.Checked
                        End If
                        txt0.Text = Format(tables_rows.Item("RecDebit").ToString, "{0}")
                        ' At this point txt1 still holds the cleared value, so CheckAcct1(0)
                        ' validates the debit before the credit is loaded. The second call then
                        ' sees both fields, and CheckAcct2 inside it compares both sides' currency
                        ' flags.
                        If txt1.Text <> "DIV" And txt0.Text <> "DIV" Then
                            CheckAcct1(0)
                        End If
                        txt1.Text = Format(tables_rows.Item("RecCredit").ToString, "{0}")
                        If txt1.Text <> "DIV" And txt0.Text <> "DIV" Then
                            CheckAcct1(1)
                        End If

                        txt9.Text = Format(tables_rows.Item("RecCCDebit").ToString, "{0}")
                        txt11.Text = Format(tables_rows.Item("RecCCCredit").ToString, "{0}")
                        txt10.Text = Format(tables_rows.Item("RecCODebit").ToString, "{0}")
                        txt12.Text = Format(tables_rows.Item("RecCOCredit").ToString, "{0}")
                        txt3.Text = Format(tables_rows.Item("RecText").ToString, "{0}")
                        If Not IsDBNull(tables_rows.Item("RecValidFrom")) Then
                            ' Dates are shown in g_sDateFormat; a DBNull date shows the blank mask
                            ' taken from lblBlankMask.
                            msk0.Text = Format(tables_rows.Item("RecValidFrom"), globalvars.g_sDateFormat)
                        Else
                            msk0.Text = lblBlankMask.Text
                        End If

                        txt6.Text = Format(tables_rows.Item("RecNoOfRecord").ToString, "{0}")
                        ' A stored count of 0 selects the end-date mode (opt1, date field
                        ' enabled); any other count selects the count mode (opt0) and disables the
                        ' end date. An empty count is read as 0.
                        If Val(txt6.Text) = 0 Then
                            If Not IsDBNull(tables_rows.Item("RecValidUntil")) Then
                                msk1.Text = Format(tables_rows.Item("RecValidUntil"), globalvars.g_sDateFormat)
                            Else
                                msk1.Text = lblBlankMask.Text
                            End If
                            txt6.Enabled = False
                            msk1.Enabled = True
                            opt1.Checked = True
                        Else
                            txt6.Enabled = True
                            msk1.Enabled = False
                            opt0.Checked = True
                        End If

                        ' Periodicity values 0 to 3 map to messages 504 to 507; any other value
                        ' leaves cbo1's text as it was.
                        Select Case tables_rows.Item("RecPeriodicity")
                            Case 0
                                cbo1.Text = g_Messages.ShowMessage(504)
                            Case 1
                                cbo1.Text = g_Messages.ShowMessage(505)
                            Case 2
                                cbo1.Text = g_Messages.ShowMessage(506)
                            Case 3
                                cbo1.Text = g_Messages.ShowMessage(507)
                        End Select

                        If tables_rows.Item("RecInactive") = True Then
                            chk0.CheckState = System.Windows.Forms.CheckState.Checked
                        Else
                            chk0.CheckState = System.Windows.Forms.CheckState.Unchecked
                        End If

                        If tables_rows.Item("RecBookVAT") = True Then
                            chk1.CheckState = System.Windows.Forms.CheckState.Checked
                        Else
                            chk1.CheckState = System.Windows.Forms.CheckState.Unchecked
                        End If
                        ' "Standard" gives thousands separators and two decimals, so 1234.5 shows
                        ' as 1,234.50 under a culture using comma grouping.
                        txt5.Text = Format(tables_rows.Item("RecAmount"), "Standard")
                        txt13.Text = Format(tables_rows.Item("RecFCAmount"), "Standard")
                        txt4.Text = Format(tables_rows.Item("RecVatCode").ToString, "{0}")
                        ' A stored VAT code switches the VAT fields on and runs the txt0 LostFocus
                        ' handler with txt4 as sender. bBusy is cleared for that call and left
                        ' True afterwards.
                        If txt4.Text <> "" Then
                            bVATFlag = True
                            EnableVATFields(True)
                            bBusy = False
                            txt0_LostFocus(txt4, Nothing)
                            bBusy = True

                        Else
                            bVATFlag = False
                            EnableVATFields(False)
                        End If

                        cbo0.Text = Format(tables_rows.Item("RecFCCode").ToString, "{0}")
                        txt7.Text = Format(tables_rows.Item("RecVatBase").ToString, "{0}")
                        ' The rate is shown to four decimals, so 1.23456 becomes 1.2346; a DBNull
                        ' rate leaves txt8 empty from ClearForm2.
                        If Not IsDBNull(FoundView.Item(0).Item("RecExchRate")) Then
                            txt8.Text = Format(tables_rows.Item("RecExchRate"), "#,##0.0000")
                        End If

                        ' The stored fraction is scaled to a percent and formatted "0.0#" to match
                        ' the combo text: 0.077 gives "7.7" and 0.08 gives "8.0". Only the first
                        ' two items are compared, and no match leaves the selection unchanged.
                        If Me.cboVAT.Items.Count > 1 Then
                            If Not IsDBNull(tables_rows.Item("RecVatPercent")) Then
                                dPercent = g_DataFunctions.GetValue(CStr(tables_rows.Item("RecVatPercent")), False)
                                If cboVAT.Items.Item(0) = Format(dPercent * 100, "0.0#") Then
                                    cboVAT.SelectedIndex = 0
                                ElseIf cboVAT.Items.Item(1) = Format(dPercent * 100, "0.0#") Then
                                    cboVAT.SelectedIndex = 1
                                End If
                            End If
                        End If
                        ' With a "DIV" side, one account allowing foreign currency is enough to
                        ' switch the currency format on; otherwise both must allow it.
                        If txt0.Text = "DIV" Or txt1.Text = "DIV" Then
                            If bAcctAllowFC1 Or bAcctAllowFC2 Then
                                globalVarsGL.bFCFlag = True
                                ChangeFormat(0)
                            End If
                        ElseIf bAcctAllowFC1 And bAcctAllowFC2 Then
                            globalVarsGL.bFCFlag = True
                            ChangeFormat(0)
                        End If

                        ' The edit path tags lblOption "0" and AddData tags it "1", which
                        ' separates the two modes.
                        lblOption.Tag = "0"
                        ' cmd0 to cmd4 are found by name in the form's Controls; a missing name
                        ' yields Nothing and the Enabled set falls into the Catch.
                        For i = 0 To 4
                            Controls.Item("cmd" & i).Enabled = False
                        Next i

                        lst.Enabled = False
                        cmd5.Enabled = True
                        cmd6.Enabled = False
                        cmd7.Enabled = True
                        pnl.Enabled = True
                        grd.Enabled = True
                        txt0.Focus()
                        SetButtonDefaults()
                        ' A split record is reopened in the split dialog with ChkSingleBooking
                        ' set, so LoadMultiRec passes txt5's amount to both sides.
                        If txt0.Text = "DIV" Or txt1.Text = "DIV" Then
                            ChkSingleBooking.Checked = True
                            chkEditSplit.Checked = True
                            chk1.Visible = False
                            LoadMultiRec()

                        End If
                        tables_rows = Nothing
                    End If
                End If
            End If
        Catch ex As Exception
            Dim g_err As ErrorStruct
            g_err.nErrorCode = Err.Number
            g_err.sErrorMess = Err.Description
            ShowErrors(g_err)
        End Try

    End Sub
    ''' <summary>
    ''' Prepares the panel for a new record: clears it, locks cmd0 to cmd4 and the list, and enables
    ''' the start date and lkp0. Any exception is ignored.
    ''' </summary>
    Private Sub AddData()
        Try
            lblOption.Tag = "1"
            ClearForm2()

            For nIndex As Int16 = 0 To 4
                Controls.Item("cmd" & nIndex).Enabled = False
            Next nIndex
            lst.Enabled = False
            cmd5.Enabled = True
            cmd6.Enabled = False
            pnl.Enabled = True
            txt0.Focus()
            msk0.Enabled = True
            lkp0.Enabled = True
            SetButtonDefaults()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Resets txt0 to txt13 by looping over their numbers and finding each box by name. txt5 and
    ''' txt13 become a formatted zero ("0.00"), txt6 is found in pnl1, and the rest are found in
    ''' pnl.
    ''' </summary>
    Private Sub ClearForm2()
        Dim nIndex As Int16

        Try
            For nIndex = 0 To 13
                ' chk0 is reset once, on the first pass only.
                If nIndex < 1 Then
                    chk0.CheckState = System.Windows.Forms.CheckState.Unchecked
                End If
                Select Case nIndex
                    Case 5
                        txt5.Text = Format(0, "Standard")
                    Case 6
                        Controls.Item("pnl1").Controls.Item("txt" & nIndex).Text = ""
                    Case 13
                        txt13.Text = Format(0, "Standard")
                    Case Else
                        Controls.Item("pnl").Controls.Item("txt" & nIndex).Text = ""
                End Select
            Next nIndex

            sFWCode = ""
            msk1.Text = lblBlankMask.Text
            msk2.Text = lblBlankMask.Text
            SetEnables()
            ' After clearing, the form defaults to count mode (opt0).
            opt0.Checked = True
            cmd6.Enabled = False

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' On a click, selects the whole text when nothing but blanks is selected. bSelect then stays
    ''' True here, so later clicks keep the user's own selection.
    ''' </summary>
    Private Sub txt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt6.Click, txt7.Click, txt4.Click, txt5.Click, txt3.Click, txt12.Click, txt10.Click, txt11.Click, txt9.Click, txt1.Click, txt0.Click, txt2.Click, txt13.Click, txt8.Click
        '---------------------------------------------------------------
        ' PROCEDURE:	Select the focused textbox
        '---------------------------------------------------------------

        Dim sSelectString As String
        Dim txtBox As System.Windows.Forms.TextBox = CType(sender, System.Windows.Forms.TextBox)

        Try
            If Not bSelect Then
                sSelectString = txtBox.SelectedText
                If (sSelectString.Trim.Length = 0) Then
                    txtBox.SelectAll()
                    bSelect = True
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' On focus, turns the two lookup buttons on or off and prepares amount and count fields
    ''' depending on which text box took focus.
    ''' </summary>
    Private Sub txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt6.GotFocus, txt7.GotFocus, txt4.GotFocus, txt5.GotFocus, txt3.GotFocus, txt12.GotFocus, txt10.GotFocus, txt11.GotFocus, txt9.GotFocus, txt1.GotFocus, txt0.GotFocus, txt2.GotFocus, txt13.GotFocus, txt8.GotFocus
        Dim nValue As Int16
        Try

            btn0.Enabled = False
            btn1.Enabled = False

            ' The cases below use nValue as the number in the box's name, as their "txt" & nValue
            ' lookups show.
            nValue = F.GVal(sender.name)
            Select Case nValue
                Case 0, 1
                    ' A lookup button is enabled only for the focused account field and only while
                    ' both account fields are empty; once either has text, both stay off.
                    If txt0.Text = "" And txt1.Text = "" Then
                        EnableVATFields(False)
                        Select Case nValue
                            Case 0
                                btn0.Enabled = True
                                btn1.Enabled = False
                            Case 1
                                btn0.Enabled = False
                                btn1.Enabled = True
                        End Select
                    Else
                        btn0.Enabled = False
                        btn1.Enabled = False
                    End If

                ' For the amount, rate and foreign amount boxes, an empty box is refilled from
                ' F.GVal of its text. When sFWCode is set, the three current values are copied
                ' into sCOC, sExch and sFC.
                Case 5, 8, 13
                    If F.Length(Controls.Item("pnl").Controls.Item("txt" & nValue).Text) = 0 Then
                        Controls.Item("pnl").Controls.Item("txt" & nValue).Text = F.GVal(Controls.Item("pnl").Controls.Item("txt" & nValue).Text)
                    End If
                    If F.Length(sFWCode) > 0 Then
                        sCOC = txt5.Text
                        sExch = txt8.Text
                        sFC = txt13.Text
                    End If
                ' Entering the count field switches to count mode and blanks the end date, so only
                ' one limit is active.
                Case 6
                    opt0.Checked = True
                    msk1.Text = lblBlankMask.Text
            End Select

            Try
                DirectCast(sender, System.Windows.Forms.TextBox).SelectAll()
            Catch ex As Exception
            End Try

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Looks up the text of txt0 (Index 0) or txt1 (Index 1) in MLG001 by Chanum and sets up VAT
    ''' and currency state for that side.
    ''' </summary>
    Private Sub CheckAcct1(ByVal Index As Short)
        Dim bSuccess As Boolean
        Dim FoundView As DataView = Nothing
        Dim bFlag As Boolean

        Try
            bSuccess = True

            ' The search value is the field text with "::" put in front.
            bFlag = FindADORecord(0, 1, FoundView, "MLG001", "Chanum", "::" & Controls("pnl").Controls.Item("txt" & Index).Text, "", False)

            ' In Edit mode FoundView(0) is read only when the account number was found.
            If lblMode.Text = "Edit" AndAlso FoundView.Count > 0 Then
                If Index = 0 Then
                    sAcctVATCode1 = Format(FoundView(0).Item("ChaVATCat").ToString, "{0}")
                    bSuccess = (F.Length(sAcctVATCode1) = 0) = (F.Length(Format(FoundView(0).Item("ChaVATCat").ToString, "{0}"))) = False
                Else
                    sAcctVATCode2 = Format(FoundView(0).Item("ChaVATCat").ToString, "{0}")
                    bSuccess = (F.Length(sAcctVATCode2) = 0) = (F.Length(Format(FoundView(0).Item("ChaVATCat").ToString, "{0}"))) = False
                End If
            End If

            ' A found account (with bSuccess kept) is read through ReadAccount. The VAT code is
            ' then taken from the debit side when it has one, otherwise from the credit side.
            If FoundView.Count <> 0 And bSuccess Then
                ReadAccount(Index)

                If bVATFlag Then
                    txt4.Visible = True
                    txt7.Visible = True
                    If F.Length(sAcctVATCode1) > 0 Then
                        txt4.Text = sAcctVATCode1
                        GetVATAmount(1)
                    Else
                        txt4.Text = sAcctVATCode2
                        GetVATAmount(1)
                    End If
                End If

                ' The debit side also refreshes the exchange rate after CheckAcct2, which itself
                ' calls GetExchRate only in the foreign-currency case.
                If Index = 0 Then
                    CheckAcct2(Index)
                    GetExchRate()
                Else
                    CheckAcct2(Index)
                End If

            Else
                ' An unfound "DIV" marks the side valid and currency-capable, reconciles
                ' currencies and sets bFlagDIV. Any other unfound text clears the side's state,
                ' and if non-empty it beeps with message 359 while bSuccess holds.
                If Controls.Item("pnl").Controls.Item("txt" & Index).Text = "DIV" Then
                    ReadDIVAccount(Index, True)
                    CheckAcct2(Index)
                    bFlagDIV = True
                Else
                    If bSuccess Then
                        ReadDIVAccount(Index, False)
                    End If
                    If F.Length(Controls.Item("pnl").Controls.Item("txt" & Index).Text) > 0 Then

                        If bSuccess Then
                            Beep()
                            MsgBox(g_Messages.ShowMessage(359), MsgBoxStyle.Exclamation, "")
                        Else
                        End If
                    End If
                End If
                ' Both unfound branches refresh the display format.
                ChangeFormat(0)
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Resets one account side: bValue sets both its valid and allow-foreign-currency flags, its
    ''' code strings are emptied, and VAT fields are disabled.
    ''' </summary>
    Private Sub ReadDIVAccount(ByVal Index As Int16, ByVal bValue As Boolean)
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
    ''' Decides the booking currency from the two sides. This happens only when both sides allow
    ''' foreign currency; otherwise bFCFlag is turned off.
    ''' </summary>
    Private Sub CheckAcct2(ByVal Index As Short)
        Try
            If bAcctAllowFC1 And bAcctAllowFC2 Then
                ' "EUR" with "" or "EUR" with "EUR" gives "EUR", and "" with "USD" gives "USD",
                ' all locking cbo0. "EUR" with "USD" is a conflict, handled by the Else. Under
                ' Option Compare Text, "eur" equals "EUR".
                If (Len(sAcctFCCode1) > 0) Or (Len(sAcctFCCode2) > 0) Then
                    If (Len(sAcctFCCode1) > 0 And Len(sAcctFCCode2) = 0) Or (sAcctFCCode1 = sAcctFCCode2) Then
                        cbo0.Text = sAcctFCCode1
                    ElseIf (Len(sAcctFCCode2) > 0 And Len(sAcctFCCode1) = 0) Then
                        cbo0.Text = sAcctFCCode2
                    Else
                        ' On a conflict the field named by Index is cleared and focused, the
                        ' currency format is turned off, and the "DIV" check below is skipped.
                        Beep()
                        MsgBox(g_Messages.ShowMessage(367), MsgBoxStyle.Exclamation, "")
                        DirectCast(Controls.Item("pnl").Controls.Item("txt" & Index), System.Windows.Forms.TextBox).Focus()
                        DirectCast(Controls.Item("pnl").Controls.Item("txt" & Index), System.Windows.Forms.TextBox).Text = ""
                        DirectCast(Controls.Item("pnl").Controls.Item("txt" & Index), System.Windows.Forms.TextBox).SelectionStart = 0
                        DirectCast(Controls.Item("pnl").Controls.Item("txt" & Index), System.Windows.Forms.TextBox).SelectionLength = 65000
                        globalVarsGL.bFCFlag = False
                        ChangeFormat(0)
                        Exit Sub
                    End If
                    cbo0.Enabled = False
                Else
                    ' With no code on either side the currency stays editable and defaults to the
                    ' company currency when empty.
                    cbo0.Enabled = True
                    If cbo0.Text = "" Then
                        cbo0.Text = globalvars.g_sCompanyCurrency
                    End If
                End If
                globalVarsGL.bFCFlag = True
                ChangeFormat(0)
                GetExchRate()
            Else
                globalVarsGL.bFCFlag = False
                ChangeFormat(0)
            End If

            ' Any "DIV" side opens the split dialog, with a wait cursor shown while it runs.
            If txt0.Text = "DIV" Or txt1.Text = "DIV" Then
                Me.Cursor = Cursors.WaitCursor
                LoadMultiRec()
                Me.Cursor = Cursors.Default
            End If
        Catch ex As Exception
        End Try

    End Sub
    Private Sub LoadMultiRec()

        Dim dSetAmount As Double
        Dim dValidDate As Date
        Dim sFormNumber As String = String.Empty
        Dim e As System.EventArgs = Nothing

        Try

            sFormNumber = "7.11.01.001"
            If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sFormNumber, -1, 0) Then
                Dim dNow As Date = Now
                ' The entry date defaults to today, formatted with g_sDateFormat and parsed back,
                ' and is replaced by msk0 when that holds a valid date.
                dValidDate = CDate(Format(Date.Parse(dNow.ToShortDateString), globalvars.g_sDateFormat))
                If IsDate(msk0.Text) Then
                    dValidDate = CDate(msk0.Text)
                End If
                frmSingleBookingTemp.nFormNo = 1
                ' With ChkSingleOpen checked, the dialog is shown with only the entry date set,
                ' and the method returns without clearing the grid or checking deletion.
                If ChkSingleOpen.Checked Then
                    frmSingleBookingTemp.EntryDate = dValidDate
                    frmSingleBookingTemp.ShowDialog()
                    frmSingleBookingTemp.DisposeCloseForm()
                    Exit Sub
                End If

                ' A "DIV" side is passed as 2 and a plain account side as 1.
                If txt0.Text = "DIV" Then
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
                frmSingleBookingTemp.EntryDate = dValidDate
                ' Without ChkSingleBooking the dialog gets zero totals and side counts and cmd2
                ' disabled. With it, both totals take txt5's amount through GetValue, and cbo0 and
                ' cbo1 are locked.
                If Not ChkSingleBooking.Checked Then
                    frmSingleBookingTemp.SetDebit = 0
                    frmSingleBookingTemp.SetCredit = 0
                    frmSingleBookingTemp.cmd2.Enabled = False
                    frmSingleBookingTemp.SetDebitN = 0
                    frmSingleBookingTemp.SetCreditN = 0
                Else
                    dSetAmount = g_DataFunctions.GetValue(txt5.Text, False)
                    frmSingleBookingTemp.SetDebit = dSetAmount
                    frmSingleBookingTemp.SetCredit = dSetAmount
                    frmSingleBookingTemp.SetDebitN = nDebitDiv
                    frmSingleBookingTemp.SetCreditN = nCreditDiv
                    frmSingleBookingTemp.cbo0.Enabled = False
                    frmSingleBookingTemp.cbo1.Enabled = False
                End If

                frmSingleBookingTemp.cmd1.Enabled = False
                frmSingleBookingTemp.lblTNr.Text = F.GVal(lblTNr.Text)
                frmSingleBookingTemp.lblTNr.Tag = lblTNr.Tag
                ' Unchecking before the dialog opens means a checked state afterwards was set
                ' while the dialog was open.
                chkSingleAllDel.CheckState = System.Windows.Forms.CheckState.Unchecked
                frmSingleBookingTemp.ShowDialog()
                frmSingleBookingTemp.DisposeCloseForm()
                ' After an all-delete, the MLG005T entry for lblTNr is passed to ExitOpenForms.
                ' DelData then removes the grid's current row, not a row chosen by lblTNr, and the
                ' entry form is cleared.
                If chkSingleAllDel.Checked Then
                    sRecord = lblTNr.Text
                    If F.Length(sRecord) > 0 Then
                        bFlag = g_DataEx.ExitOpenForms("MLG005T", sRecord, "")
                    End If
                    DelData()
                    ClearEntryForm()
                End If

            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
