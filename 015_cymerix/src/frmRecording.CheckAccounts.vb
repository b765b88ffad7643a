' Validates the two account numbers typed into txt0 and txt1 on the recording form, and drives the
' cost center, cost object, VAT, foreign-currency and multi-account controls that depend on them.
' CheckAcct1 looks an account up in MLG001 and, if accepted, reads it and hands off to CheckAcct2
' or LoadTable; a "DIV" entry or a rejected one goes through ReadDIVAccount instead. Index 0 and
' any other index keep separate state in the paired fields bAcctValid1/2, bAcctAllowFC1/2,
' sAcctFCCode1/2 and sAcctVATCode1/2, and CheckAcct2 reads both pairs together. CheckCCCO
' separately sets up the cost center and cost object boxes from the Chart of Accounts.
' LoadMultiRec opens the frmSingleBooking dialog and acts on what the user did there. Option
' Compare Text makes every string comparison below case-insensitive, so "div" matches "DIV".
Option Compare Text

Imports System.Data

Partial Public Class frmRecording
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets up the cost center and cost object boxes that belong to account box txt{nWhatIndex},
    ''' using its Chart of Accounts row. With bWhatNew True the row's default codes are copied into
    ''' the boxes; with False the user's text is kept and only the locks and flags are applied
    ''' again. Any exception is swallowed, so the controls can be left partly updated.
    ''' </summary>
    Private Sub CheckCCCO(ByVal bWhatNew As Boolean, _
                          ByVal nWhatIndex As Short)
        Dim tmpAdoData As New DataView
        Dim nCatCode1 As Short
        Dim nCCEntry As Short
        Dim eCC As Short
        Dim eCO As Short
        Dim sAcctNum As String
        Dim sCCCode As String
        Dim bSet As Boolean

        Try
            ' The account text is taken from the txt{nWhatIndex} box in pnl1 inside grp3. If no
            ' control has that name, reading .Text throws, and the outer Catch ends the method
            ' silently.
            sAcctNum = grp3.Controls.Item("pnl1").Controls.Item("txt" & nWhatIndex.ToString).Text
            ' Example: nWhatIndex = 1 gives eCC = 11, eCO = 12 and nCCEntry = 1, so the code works
            ' on txt11, txt12 and lblFlag1. Index 0 uses txt9, txt10 and lblFlag0.
            If nWhatIndex = 0 Then
                eCC = 9 : eCO = 10
                nCCEntry = 0
            Else
                eCC = 11 : eCO = 12
                nCCEntry = 1
            End If
            If F.Length(sAcctNum) > 0 Then
                ' The code is passed with a "::" prefix. Rows come back through tmpAdoData, and
                ' only the first row is used.
                bSet = FindADORecord(0, 1, tmpAdoData, "Chart of Accounts", "Code", "::" & sAcctNum, "", False)
                If tmpAdoData.Count > 0 Then
                    ' Only Category 1 or 2 gets cost center and cost object handling. A found
                    ' account with any other category has both boxes cleared and disabled.
                    nCatCode1 = F.GVal(Format(tmpAdoData.Item(0).Item("Category").ToString, "{0}"))
                    If nCatCode1 = 2 Or nCatCode1 = 1 Then
                        If bWhatNew = True Then
                            sCCCode = Format(tmpAdoData.Item(0).Item("Cost Center").ToString, "{0}")
                        Else
                            sCCCode = grp3.Controls.Item("pnl1").Controls.Item("txt" & eCC.ToString).Text
                        End If
                        ' When a code is present, the "CC Fixed" column decides whether the box is
                        ' locked. With no code the box stays editable, so the user can enter one.
                        If F.Length(sCCCode) > 0 Then
                            If bWhatNew = True Then
                                grp3.Controls.Item("pnl1").Controls.Item("txt" & eCC.ToString).Text = sCCCode
                            End If
                            If CBool(tmpAdoData.Item(0).Item("CC Fixed")) = True Then
                                CType(grp3.Controls.Item("pnl1").Controls.Item("txt" & eCC.ToString), TextBox).ReadOnly = True
                            Else
                                CType(grp3.Controls.Item("pnl1").Controls.Item("txt" & eCC.ToString), TextBox).ReadOnly = False
                            End If
                        Else
                            CType(grp3.Controls.Item("pnl1").Controls.Item("txt" & eCC.ToString), TextBox).ReadOnly = False
                        End If
                        ' Text "-1" on lblFlag{nCCEntry} marks the cost center as required. The
                        ' cost object uses the same label's Tag below. ReadOnly is reset to False
                        ' before disabling, so the box is not left locked when it is enabled again
                        ' later.
                        If CBool(tmpAdoData.Item(0).Item("CC Not Allowed")) = True Then
                            grp3.Controls.Item("pnl1").Controls.Item("txt" & eCC.ToString).Enabled = False
                            CType(grp3.Controls.Item("pnl1").Controls.Item("txt" & eCC.ToString), TextBox).ReadOnly = False
                            grp3.Controls.Item("pnl1").Controls.Item("txt" & eCC.ToString).Text = ""
                            Me.Controls.Item("lblFlag" & nCCEntry.ToString).Text = ""
                        Else
                            grp3.Controls.Item("pnl1").Controls.Item("txt" & eCC.ToString).Enabled = True
                            If CBool(tmpAdoData.Item(0).Item("CC Needed")) = True Then
                                Me.Controls.Item("lblFlag" & nCCEntry.ToString).Text = "-1"
                            Else
                                Me.Controls.Item("lblFlag" & nCCEntry.ToString).Text = ""
                            End If
                        End If
                        ' The cost object goes through the same steps as the cost center, but uses
                        ' the "Cost Object" and "CO Fixed" columns and records its required flag
                        ' in lblFlag's Tag.
                        If bWhatNew = True Then
                            sCCCode = Format(tmpAdoData.Item(0).Item("Cost Object").ToString, "{0}")
                        Else
                            sCCCode = grp3.Controls.Item("pnl1").Controls.Item("txt" & eCO.ToString).Text
                        End If
                        If F.Length(sCCCode) > 0 Then
                            If bWhatNew = True Then
                                grp3.Controls.Item("pnl1").Controls.Item("txt" & eCO.ToString).Text = sCCCode
                            End If
                            If CBool(tmpAdoData.Item(0).Item("CO Fixed")) = True Then
                                CType(grp3.Controls.Item("pnl1").Controls.Item("txt" & eCO.ToString), TextBox).ReadOnly = True
                            Else
                                CType(grp3.Controls.Item("pnl1").Controls.Item("txt" & eCO.ToString), TextBox).ReadOnly = False
                            End If
                        Else
                            CType(grp3.Controls.Item("pnl1").Controls.Item("txt" & eCO.ToString), TextBox).ReadOnly = False
                        End If
                        ' The cost object box is enabled or disabled by the same "CC Not Allowed"
                        ' column that controls the cost center box.
                        If CBool(tmpAdoData.Item(0).Item("CC Not Allowed")) = True Then
                            grp3.Controls.Item("pnl1").Controls.Item("txt" & eCO.ToString).Enabled = False
                            CType(grp3.Controls.Item("pnl1").Controls.Item("txt" & eCO.ToString), TextBox).ReadOnly = False
                            grp3.Controls.Item("pnl1").Controls.Item("txt" & eCO.ToString).Text = ""
                            Me.Controls.Item("lblFlag" & nCCEntry.ToString).Tag = ""
                        Else
                            grp3.Controls.Item("pnl1").Controls.Item("txt" & eCO.ToString).Enabled = True
                            If CBool(tmpAdoData.Item(0).Item("CO Needed")) = True Then
                                Me.Controls.Item("lblFlag" & nCCEntry.ToString).Tag = "-1"
                            Else
                                Me.Controls.Item("lblFlag" & nCCEntry.ToString).Tag = ""
                            End If
                        End If
                    Else
                        ' Reached when the category is not 1 or 2. Both codes and both required
                        ' flags are cleared, and both boxes are disabled.
                        grp3.Controls.Item("pnl1").Controls.Item("txt" & eCC.ToString).Text = ""
                        grp3.Controls.Item("pnl1").Controls.Item("txt" & eCO.ToString).Text = ""
                        grp3.Controls.Item("pnl1").Controls.Item("txt" & eCC.ToString).Enabled = False
                        grp3.Controls.Item("pnl1").Controls.Item("txt" & eCO.ToString).Enabled = False
                        Me.Controls.Item("lblFlag" & nCCEntry.ToString).Text = ""
                        Me.Controls.Item("lblFlag" & nCCEntry.ToString).Tag = ""
                    End If
                Else
                    ' The account was not found, so both boxes are left fully editable and neither
                    ' is flagged as required.
                    CType(grp3.Controls.Item("pnl1").Controls.Item("txt" & eCC.ToString), TextBox).ReadOnly = False
                    grp3.Controls.Item("pnl1").Controls.Item("txt" & eCC.ToString).Enabled = True
                    CType(grp3.Controls.Item("pnl1").Controls.Item("txt" & eCO.ToString), TextBox).ReadOnly = False
                    grp3.Controls.Item("pnl1").Controls.Item("txt" & eCO.ToString).Enabled = True
                    Me.Controls.Item("lblFlag" & nCCEntry.ToString).Text = ""
                    Me.Controls.Item("lblFlag" & nCCEntry.ToString).Tag = ""
                End If
            Else
                ' The account box is empty, so the result is the same as for an unknown account.
                CType(grp3.Controls.Item("pnl1").Controls.Item("txt" & eCC.ToString), TextBox).ReadOnly = False
                grp3.Controls.Item("pnl1").Controls.Item("txt" & eCC.ToString).Enabled = True
                CType(grp3.Controls.Item("pnl1").Controls.Item("txt" & eCO.ToString), TextBox).ReadOnly = False
                grp3.Controls.Item("pnl1").Controls.Item("txt" & eCO.ToString).Enabled = True
                Me.Controls.Item("lblFlag" & nCCEntry.ToString).Text = ""
                Me.Controls.Item("lblFlag" & nCCEntry.ToString).Tag = ""
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Validates the account in txt{Index} against MLG001 by Chanum. A usable row leads on to the
    ''' description, ReadAccount, VAT, currency and group steps. No row, or bOK False, falls through
    ''' to the DIV and unknown-account branch.
    ''' </summary>
    Private Sub CheckAcct1(ByVal Index As Short)
        Dim bAcctDeactive As Boolean = False
        Dim bAcctFC As Boolean = False
        Dim tmpAdoData As New DataView
        Dim sGrpCode As String
        Dim sAcctDescr As String
        Dim bSet As Boolean
        Dim bOK As Boolean = True
        Try
            bSet = FindADORecord(0, 1, tmpAdoData, "MLG001", "Chanum", "::" & grp3.Controls.Item("pnl1").Controls.Item("txt" & Index).Text, "", False)
            ' In Edit mode the account's ChaVATCat is stored in sAcctVATCode1 (Index 0) or
            ' sAcctVATCode2 before bOK is set.
            If lblMode.Text = "Edit" And tmpAdoData.Count > 0 Then
                If Index = 0 Then
                    sAcctVATCode1 = Format(tmpAdoData.Item(0).Item("ChaVATCat").ToString, "{0}")
                    bOK = F.Length(sAcctVATCode1) = 0 = F.Length(Format(tmpAdoData.Item(0).Item("ChaVATCat").ToString, "{0}")) = 0
                Else
                    sAcctVATCode2 = Format(tmpAdoData.Item(0).Item("ChaVATCat").ToString, "{0}")
                    bOK = F.Length(sAcctVATCode2) = 0 = F.Length(Format(tmpAdoData.Item(0).Item("ChaVATCat").ToString, "{0}")) = 0
                End If
            End If
            ' The two conditions are combined with And, which does not short-circuit, so bOK is
            ' always evaluated.
            If tmpAdoData.Count > 0 And bOK Then
                ' If "Deactivate" cannot be converted to a Boolean, the account is treated as
                ' active.
                Try
                    bAcctDeactive = g_DataFunctions.GetBoolean(tmpAdoData.Item(0).Item("Deactivate").ToString)
                Catch ex As Exception
                    bAcctDeactive = False
                End Try
                Try
                    bAcctFC = g_DataFunctions.GetBoolean(tmpAdoData.Item(0).Item("ChaAllowFC").ToString)
                Catch ex As Exception
                    bAcctFC = False
                End Try
                ' A deactivated account shows message 658 and moves focus to cbo{Index+7} (Index 1
                ' gives cbo8). No account state is read in this case.
                If bAcctDeactive = True Then
                    Beep()
                    MsgBox(g_Messages.ShowMessage(658), MsgBoxStyle.Exclamation, "")
                    grp3.Controls.Item("pnl1").Controls.Item("cbo" & CStr(Index + 7)).Focus()
                    Call ChangeFormat(0)
                Else
                    ' In Financial Lite mode an account is accepted only when ChaAllowFC is False;
                    ' otherwise message 671 is shown. The Else branch below repeats the same steps
                    ' without that check.
                    If globalvars.bFinancialLite = True Then
                        If bAcctFC = False Then
                            sGrpCode = Format(tmpAdoData.Item(0).Item("ChaDefaultGrp").ToString, "{0}")
                            ' When g_bCCCOFlag is False, the account text is shown in lbl59 for
                            ' Index 0 and in lbl60 for any other index. When it is True, both
                            ' labels are hidden.
                            If globalvars.g_bCCCOFlag = False Then
                                lbl59.Visible = True
                                lbl60.Visible = True
                                Try
                                    sAcctDescr = Format(tmpAdoData.Item(0).Item("Chatext").ToString, "{0}")
                                    If Index = 0 Then
                                        lbl59.Text = sAcctDescr
                                    Else
                                        lbl60.Text = sAcctDescr
                                    End If
                                Catch ex As Exception
                                End Try
                            Else
                                lbl59.Visible = False
                                lbl60.Visible = False
                            End If
                            ' ReadAccount runs before the VAT and currency steps, because those
                            ' steps read the per-index fields sAcctVATCode1/2, bAcctValid1/2,
                            ' bAcctAllowFC1/2 and sAcctFCCode1/2.
                            Call ReadAccount(Index)
                            If bVATFlag = True Then
                                txt6.Visible = True
                                txt5.Visible = True
                                ' sAcctVATCode1 takes priority whenever it is non-empty; otherwise
                                ' sAcctVATCode2 is used, even if it is empty. While bExchange is
                                ' True, txt5 keeps its text and GetVATAmount(1) is skipped.
                                If F.Length(sAcctVATCode1) > 0 Then
                                    If bExchange = True Then
                                        txt5.Text = txt5.Text
                                    Else
                                        txt5.Text = sAcctVATCode1
                                        Call GetVATAmount(1)
                                    End If
                                Else
                                    If bExchange = True Then
                                        txt5.Text = txt5.Text
                                    Else
                                        txt5.Text = sAcctVATCode2
                                        Call GetVATAmount(1)
                                    End If
                                End If
                            End If
                            ' The currencies of both accounts are reconciled by CheckAcct2 only
                            ' once the other account is valid (bAcctValid2 for Index 0). Until
                            ' then LoadTable gets this account's own currency settings. The
                            ' exchange rate is fetched again, with bExchRate reset first, only
                            ' when Index is 0.
                            If Index = 0 Then
                                If bAcctValid2 = True Then
                                    Call CheckAcct2(Index)
                                Else
                                    LoadTable(bAcctAllowFC1, sAcctFCCode1)
                                End If
                                ' cbo0 takes the account's default group, and Tag keeps a copy of
                                ' that text.
                                cbo0.Text = sGrpCode
                                cbo0.Tag = cbo0.Text
                                bExchRate = False
                                GetExchRate()
                            Else
                                If bAcctValid1 = True Then
                                    CheckAcct2(Index)
                                Else
                                    LoadTable(bAcctAllowFC2, sAcctFCCode2)
                                End If
                                cbo0.Text = sGrpCode
                                cbo0.Tag = cbo0.Text
                            End If
                        Else
                            Beep()
                            MsgBox(g_Messages.ShowMessage(671), MsgBoxStyle.Exclamation, globalvars.g_sAppTitle)
                            grp3.Controls.Item("pnl1").Controls.Item("cbo" & CStr(Index + 7)).Focus()
                        End If
                    Else
                        sGrpCode = Format(tmpAdoData.Item(0).Item("ChaDefaultGrp").ToString, "{0}")
                        If globalvars.g_bCCCOFlag = False Then
                            lbl59.Visible = True
                            lbl60.Visible = True
                            Try
                                sAcctDescr = Format(tmpAdoData.Item(0).Item("Chatext").ToString, "{0}")
                                If Index = 0 Then
                                    lbl59.Text = sAcctDescr
                                Else
                                    lbl60.Text = sAcctDescr
                                End If
                            Catch ex As Exception
                            End Try
                        Else
                            lbl59.Visible = False
                            lbl60.Visible = False
                        End If
                        Call ReadAccount(Index)
                        If bVATFlag = True Then
                            txt6.Visible = True
                            txt5.Visible = True
                            If F.Length(sAcctVATCode1) > 0 Then
                                If bExchange = True Then
                                    txt5.Text = txt5.Text
                                Else
                                    txt5.Text = sAcctVATCode1
                                    Call GetVATAmount(1)
                                End If
                            Else
                                If bExchange = True Then
                                    txt5.Text = txt5.Text
                                Else
                                    txt5.Text = sAcctVATCode2
                                    Call GetVATAmount(1)
                                End If
                            End If
                        End If
                        If Index = 0 Then
                            If bAcctValid2 = True Then
                                Call CheckAcct2(Index)
                            Else
                                LoadTable(bAcctAllowFC1, sAcctFCCode1)
                            End If
                            cbo0.Text = sGrpCode
                            cbo0.Tag = cbo0.Text
                            bExchRate = False
                            GetExchRate()
                        Else
                            ' In this branch Index 1 sets cbo0 before calling CheckAcct2 or
                            ' LoadTable, whereas the Financial Lite branch sets it afterwards.
                            cbo0.Text = sGrpCode
                            cbo0.Tag = cbo0.Text
                            If bAcctValid1 = True Then
                                CheckAcct2(Index)
                            Else
                                LoadTable(bAcctAllowFC2, sAcctFCCode2)
                            End If
                        End If
                    End If
                End If
            Else
                ' Reached with no row or with bOK False. With bFlagLKP set, "DIV" (in any case)
                ' marks this index as valid and currency-allowed with empty codes, then runs
                ' CheckAcct2. With bFlagLKP False a "DIV" entry changes no state.
                If grp3.Controls.Item("pnl1").Controls.Item("txt" & CStr(Index)).Text = "DIV" Then
                    If bFlagLKP = True Then
                        Call ReadDIVAccount(Index, True)
                        Call CheckAcct2(Index)
                    End If
                Else
                    ' Any other entry resets this index to invalid when bOK is True. Message 359
                    ' is shown only when the box is not empty, so an empty box is reset silently.
                    If bOK Then Call ReadDIVAccount(Index, False)
                    If F.Length(grp3.Controls.Item("pnl1").Controls.Item("txt" & CStr(Index)).Text) > 0 Then
                        If bOK Then
                            Beep()
                            MsgBox(g_Messages.ShowMessage(359), MsgBoxStyle.Exclamation, "")
                            grp3.Controls.Item("pnl1").Controls.Item("cbo" & CStr(Index + 7)).Focus()
                        End If
                    End If
                End If
                ' When neither account is valid, the table is reloaded with LoadTable(True, "").
                ' ChangeFormat(0) always ends this branch.
                If bAcctValid1 = False And bAcctValid2 = False Then
                    LoadTable(True, "")
                End If
                Call ChangeFormat(0)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Resets the per-index account state: bValue True marks a DIV multi-account as valid and
    ''' currency-allowed, and False marks the index as invalid. In both cases the currency, number
    ''' and VAT codes are cleared and the VAT fields are disabled.
    ''' </summary>
    Private Sub ReadDIVAccount(ByVal Index As Short, _
                               ByVal bValue As Boolean)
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
            Call EnableVATFields(False)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Works out one shared foreign currency for the two accounts. Both accounts must allow foreign
    ''' currency, because And on two Booleans is only True when both are True; otherwise cbo1 is
    ''' disabled and bFCFlag is cleared.
    ''' </summary>
    Private Sub CheckAcct2(ByVal Index As Short)
        Try
            If (bAcctAllowFC1 And bAcctAllowFC2) = True Then
                If F.Length(sAcctFCCode1) > 0 Or F.Length(sAcctFCCode2) > 0 Then
                    ' Example with codes A and B: (A, "") gives A; ("", B) gives B; (A, A) gives
                    ' A; (A, B) is a conflict. Because comparison is case-insensitive, "a" and "A"
                    ' count as the same code.
                    If (F.Length(sAcctFCCode1) > 0 And F.Length(sAcctFCCode2) = 0) Or sAcctFCCode1 = sAcctFCCode2 Then
                        cbo1.Text = sAcctFCCode1
                    ElseIf F.Length(sAcctFCCode2) > 0 And F.Length(sAcctFCCode1) = 0 Then
                        cbo1.Text = sAcctFCCode2
                    Else
                        ' On a conflict, message 367 is shown, txt{Index} gets focus and is
                        ' cleared, and foreign currency is switched off. Exit Sub then skips the
                        ' DIV multi-record step at the end.
                        Beep()
                        MsgBox(g_Messages.ShowMessage(367), MsgBoxStyle.Exclamation, "")
                        grp3.Controls.Item("pnl1").Controls.Item("txt" & CStr(Index)).Focus()
                        grp3.Controls.Item("pnl1").Controls.Item("txt" & CStr(Index)).Text = ""
                        CType(grp3.Controls.Item("pnl1").Controls.Item("txt" & CStr(Index)), TextBox).SelectionStart = 0
                        CType(grp3.Controls.Item("pnl1").Controls.Item("txt" & CStr(Index)), TextBox).SelectionLength = 65000
                        globalVarsGL.bFCFlag = False
                        Call ChangeFormat(0)
                        Exit Sub
                    End If
                    ' When a code was found, cbo1, cmd12, txt7 and txt8 are enabled. With no code
                    ' on either account only cbo1 is enabled. Either way bFCFlag is set, cboTable0
                    ' is reloaded and the exchange rate is fetched again.
                    cbo1.Enabled = True
                    cmd12.Enabled = True
                    txt7.Enabled = True
                    txt8.Enabled = True
                Else
                    cbo1.Enabled = True
                    cmd12.Enabled = False
                    txt7.Enabled = False
                    txt8.Enabled = False
                End If
                globalVarsGL.bFCFlag = True
                Call ChangeFormat(0)
                Call ReloadcboTable0()
                bExchRate = False
                Call GetExchRate()
            Else
                cbo1.Enabled = False
                globalVarsGL.bFCFlag = False
                Call ChangeFormat(0)
            End If
            ' When either account is "DIV", bStatus and bStats are set and then SB_LoadMultiRec
            ' runs with the wait cursor shown.
            If txt0.Text = "DIV" Or txt1.Text = "DIV" Then
                Me.Cursor = Cursors.WaitCursor
                bStatus = True : bStats = False
                Call SB_LoadMultiRec()
                Me.Cursor = Cursors.Default
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub LoadMultiRec()
        Dim sHelpIndex As String = String.Empty
        ' e is Nothing and is passed on as the EventArgs to tsbMenu_Click below.
        Dim e As System.EventArgs = Nothing
        Dim dDebit As Double
        Dim dEntryDate As Date

        Try
            sHelpIndex = "7.11.01.000"
            If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sHelpIndex, -1, 0) = True Then
                dEntryDate = Date.Today
                If IsDate(msk0.Text) Then dEntryDate = CDate(msk0.Text)
                ' With ChkSingleOpen checked, the dialog is shown with only the entry date set,
                ' and nothing afterwards is processed.
                If ChkSingleOpen.Checked = True Then
                    frmSingleBooking.EntryDate = dEntryDate
                    frmSingleBooking.ShowDialog()
                    Exit Sub
                Else
                    ' A "DIV" side gets 2 and any other entry gets 1. These values are passed to
                    ' the dialog as SetDebitN and SetCreditN only when ChkSingleBooking is
                    ' checked.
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
                    frmSingleBooking.ClearGrid()
                    frmSingleBooking.EntryDate = dEntryDate
                    ' Unchecked, the dialog starts with zero totals and cmd2 disabled. Checked,
                    ' the amount in txt4 becomes both the debit and the credit total, and cbo0 and
                    ' cbo1 in the dialog are locked. Example: txt4 "100" sets both SetDebit and
                    ' SetCredit to 100.
                    If ChkSingleBooking.Checked = False Then
                        frmSingleBooking.SetDebit = 0
                        frmSingleBooking.SetCredit = 0
                        frmSingleBooking.cmd2.Enabled = False
                        frmSingleBooking.SetDebitN = 0
                        frmSingleBooking.SetCreditN = 0
                    Else
                        dDebit = g_DataFunctions.GetValue(txt4.Text, False)
                        frmSingleBooking.SetDebit = dDebit
                        frmSingleBooking.SetCredit = dDebit
                        frmSingleBooking.SetDebitN = nDebitDiv
                        frmSingleBooking.SetCreditN = nCreditDiv
                        frmSingleBooking.cbo0.Enabled = False
                        frmSingleBooking.cbo1.Enabled = False
                    End If
                    frmSingleBooking.cmd1.Enabled = False
                    ' The transaction number shown in lblTNr is passed through F.GVal and the
                    ' result is assigned to the dialog's label text; the Tag is copied unchanged.
                    frmSingleBooking.lblTNr.Text = F.GVal(lblTNr.Text)
                    frmSingleBooking.lblTNr.Tag = lblTNr.Tag

                    ' chkSingleAllDel is cleared before the modal ShowDialog. After the dialog
                    ' closes, a checked box means the whole record is to be removed: open forms
                    ' for the record are closed through ExitOpenForms when lblTNr is not empty,
                    ' the data is deleted and the form is cleared.
                    chkSingleAllDel.Checked = False
                    frmSingleBooking.ShowDialog()

                    If chkSingleAllDel.Checked = True Then
                        sRecord = lblTNr.Text
                        If F.Length(sRecord) > 0 Then
                            bFlag = g_DataEx.ExitOpenForms("MLG005T", sRecord, "")
                        End If
                        Call DelData()
                        Call ClearEntryForm()
                        ' bOption is False only while btn15_0's menu handler runs again, and it is
                        ' set back to True afterwards.
                        bOption = False
                        If btn15_0.Checked = True Then
                            Call tsbMenu_Click(btn15_0, e)
                        End If
                        bOption = True
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
