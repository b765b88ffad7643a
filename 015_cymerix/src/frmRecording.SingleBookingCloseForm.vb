' Option Compare Text makes string comparisons in this file case-insensitive, including the "DIV"
' test in SB_ShowSingleRec. The methods run the single-booking part of the recording form. They
' copy the first grd2 row into the entry controls, compare the two balance labels, check an
' account typed into a txtSB box against MLG001, clear the entry fields, and reload a stored
' voucher for editing. SB_ShowSingleRec drives the rest: it clears the form, loads the voucher
' rows, and for sequence 1 runs SB_CheckAcct1 with bBlankRowPresent briefly True. They share
' form-level state such as bBlankRowPresent, the bAcctValid/bAcctAllowFC/sAcctFCCode pairs and
' globalVarsGL.bFCFlag. Each method ends in an empty Catch, so an exception stops it partway with
' no message.
Option Compare Text

Imports CCCOClass.inntCCCO
Imports melraNo.modDeclares
Imports fenmeTia.modSFunctions
Imports vallaTro.modGLDeclares

Partial Public Class frmRecording
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the entry form from the first grd2 row, like SB_CloseForm, but leaves the account
    ''' boxes txt0 and txt1 untouched.
    ''' </summary>
    Private Sub SB_CloseForm_Exchange()
        '****************************************
        'PURPOSE: Close Entry Form
        'PARAMETERS: None
        'RETURNS: Nothing
        '****************************************

        Dim sAcctFC As String

        Try
            ' Row 0 and its first cell are selected so that the SelectedCells reads below come
            ' from that row. If the grid has no rows, the Rows(0) access throws, the Catch ends
            ' the method, and nothing is copied.
            If grd2.RowCount >= 0 Then
                grd2.Rows(0).Selected = True
                grd2.Rows(0).Cells(0).Selected = True
            End If
            If F.Length(grd2.SelectedCells(0).Value.ToString) > 0 Then
                ChkSingleBooking.Checked = True
                ' "Standard" format gives thousands separators and two decimals, so the debit
                ' total is shown as text such as 1,234.50.
                txt4.Text = Format(m_uvSBook.Debit, "Standard")
                txt2.Text = txtSB10.Text
                txt3.Text = Format(grd2.SelectedCells(1).Value.ToString, "{0}")
                'v3.0.7.0b2 lend flag
                cbo0.Text = Format(CStr(cbo4.Text.ToString), "{0}")
                ' The currency fields are filled only when the first account allows foreign
                ' currency. The global flag and ChangeFormat(0) are set before the currency code
                ' (column 4), the column-5 value and the "Standard"-formatted column-6 value are
                ' written.
                If bAcctAllowFC1 Then
                    globalVarsGL.bFCFlag = True
                    ChangeFormat(0)
                    cbo1.Text = Format(grd2.SelectedCells(4).Value.ToString, "{0}")

                    txt7.Text = grd2.SelectedCells(5).Value.ToString
                    sAcctFC = grd2.SelectedCells(4).Value.ToString

                    txt8.Text = Format(grd2.SelectedCells(6).Value.ToString, "Standard")
                End If
                ' cmd0 is enabled after picEnable(False), so any disabling done there does not
                ' leave cmd0 off.
                picEnable(False)
                cmd0.Enabled = True
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Does the same as SB_CloseForm_Exchange and also fills the account boxes txt0 and txt1. Their
    ''' values depend on how many debit and credit lines m_uvSBook counts.
    ''' </summary>
    Private Sub SB_CloseForm()
        '****************************************
        'PURPOSE: Close Entry and List Form
        'PARAMETERS: None
        'RETURNS: Nothing
        '****************************************

        Dim sAcctFC As String

        Try
            If grd2.RowCount >= 0 Then
                grd2.Rows(0).Selected = True
                grd2.Rows(0).Cells(0).Selected = True
            End If
            If F.Length(grd2.SelectedCells(0).Value.ToString) > 0 Then
                ChkSingleBooking.Checked = True
                ' Any side with more than one line shows "DIV" instead of an account. Example:
                ' DebitN=2, CreditN=1 gives txt0="DIV" and txt1 the row's account. DebitN=1,
                ' CreditN=1 falls to the Else branch, where txt0 gets the account and txt1 is
                ' blanked.
                If m_uvSBook.DebitN > 1 Or m_uvSBook.CreditN > 1 Then
                    If m_uvSBook.DebitN > 1 Then
                        txt0.Text = "DIV"
                    Else
                        txt0.Text = grd2.SelectedCells(0).Value.ToString
                    End If
                    If m_uvSBook.CreditN > 1 Then
                        txt1.Text = "DIV"
                    Else
                        txt1.Text = grd2.SelectedCells(0).Value.ToString
                    End If
                Else
                    txt0.Text = grd2.SelectedCells(0).Value.ToString
                    txt1.Text = ""
                End If
                txt4.Text = Format(m_uvSBook.Debit, "Standard")
                txt2.Text = txtSB10.Text
                txt3.Text = Format(grd2.SelectedCells(1).Value.ToString, "{0}")
                'v3.0.7.0b2 lend flag 
                cbo0.Text = Format(CStr(cbo4.Text.ToString), "{0}")
                If bAcctAllowFC1 Then
                    globalVarsGL.bFCFlag = True
                    ChangeFormat(0)
                    cbo1.Text = Format(grd2.SelectedCells(4).Value.ToString, "{0}")

                    txt7.Text = grd2.SelectedCells(5).Value.ToString
                    sAcctFC = grd2.SelectedCells(4).Value.ToString

                    txt8.Text = Format(grd2.SelectedCells(6).Value.ToString, "Standard")
                End If
                picEnable(False)
                cmd0.Enabled = True
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Returns True only when the two total labels convert to equal values. On a mismatch it beeps,
    ''' shows message 298 and moves focus to txtSB2. If an exception occurs, the function returns
    ''' its default of False.
    ''' </summary>
    Private Function SB_ValidateBalance() As Boolean
        '****************************************
        'PURPOSE: Validates debit and credit balance
        'PARAMETERS: None
        'RETURNS: True or False
        '****************************************
        Dim bBalance As Boolean
        Try
            ' Both label texts go through the same GetValue3 conversion with the company currency,
            ' so the numbers are compared rather than the raw label strings.
            bBalance = (g_DataFunctionsDB.GetValue3(SB_Label10.Text, globalvars.g_sCompanyCurrency) = g_DataFunctionsDB.GetValue3(SB_Label11.Text, globalvars.g_sCompanyCurrency))
            If Not bBalance Then
                Beep()
                MsgBox(g_Messages.ShowMessage(298), MsgBoxStyle.Exclamation, "")
                txtSB2.Focus()
            End If
            SB_ValidateBalance = bBalance
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Index picks the text box "txtSB" &amp; Index inside grp0. That account is looked up in
    ''' MLG001 by Chanum, and the method either rejects it (deactivated, or foreign-currency in the
    ''' lite edition) or fills the account, VAT and currency state. When bBlankRowPresent is True it
    ''' works on the first-account slot. Otherwise it hands on to SB_CheckAcct2.
    ''' </summary>
    Private Sub SB_CheckAcct1(ByVal Index As Short)
        '****************************************
        'PURPOSE: Validates first line account
        'PARAMETERS: Index - line
        'RETURNS: Nothing
        '****************************************

        Dim adoCheck As DataView = Nothing
        Dim bDeactivate, bAllowFC As Boolean

        bDeactivate = False
        bAllowFC = False

        Try
            Dim sAcct As String
            Dim sCCCO As String
            sAcct = CType(grp0.Controls("txtSB" & CStr(Index)), TextBox).Text
            Dim bFound As Boolean = FindADORecord(0, 1, adoCheck, "MLG001", "Chanum", "::" & sAcct, "", False)
            If adoCheck.Count > 0 Then
                Try
                    ' If a flag column is missing or its value cannot be converted, the inner
                    ' Catch treats the flag as False, so a bad value neither blocks nor enables
                    ' the account.
                    bDeactivate = g_DataFunctions.GetBoolean(adoCheck.Item(0)("Deactivate").ToString())
                Catch
                    bDeactivate = False
                End Try

                Try
                    bAllowFC = g_DataFunctions.GetBoolean(adoCheck.Item(0)("ChaAllowFC").ToString())
                Catch
                    bAllowFC = False
                End Try
                If bDeactivate Then
                    Beep()
                    MsgBox(g_Messages.ShowMessage(658), MsgBoxStyle.Exclamation, "")
                    cbo9.Text = ""
                Else
                    ' In the lite edition an account with ChaAllowFC set is refused with message
                    ' 671. Otherwise both branches run the same display, VAT and currency steps.
                    If (globalvars.bFinancialLite = True) Then
                        '***********************
                        If (bAllowFC = False) Then
                            '***********************'***********************
                            'NO CCCO
                            If Not globalvars.g_bCCCOFlag Then
                                lbl61.Visible = True
                                Try
                                    sCCCO = Format(adoCheck.Item(0)("Chatext").ToString(), "{0}")
                                    lbl61.Text = sCCCO
                                Catch
                                    'nogenerateerror
                                End Try
                            Else
                                lbl61.Visible = False
                            End If
                            ' The VAT and currency checks below read bAcctValid1, bAcctAllowFC1,
                            ' sAcctFCCode1 and the VAT codes after SB_ReadAccount has run, so this
                            ' call must come first.
                            SB_ReadAccount()
                            If btn15_1.Checked = True And bVATFlag = True And bUpdateVAT = True Then
                                If Len(sAcctVATCode1) > 0 And bBlankRowPresent Then
                                    txtSB7.Text = sAcctVATCode1
                                Else
                                    txtSB7.Text = sAcctVATCode2
                                End If
                                SB_GetVATAmount(1)
                            End If
                            If bAcctValid1 Then
                                SB_FormatForCurr()
                                ' With a blank row present, a fixed currency code on the account
                                ' locks cbo5 to that code, while an empty code leaves cbo5 open
                                ' for a choice. The exchange rate is fetched in both cases.
                                ' Without a blank row, checking moves on to the second account.
                                If bBlankRowPresent Then
                                    If bAcctAllowFC1 Then
                                        If F.Length(CStr(sAcctFCCode1)) <> 0 Then
                                            cbo5.Text = sAcctFCCode1
                                            cbo5.Enabled = False
                                        Else
                                            cbo5.Enabled = True
                                        End If
                                        globalVarsGL.bFCFlag = True
                                        SB_GetExchRate()
                                    End If
                                Else
                                    SB_CheckAcct2()
                                End If
                            End If
                            '***********************'***********************
                        Else
                            Beep()
                            MsgBox(g_Messages.ShowMessage(671), MsgBoxStyle.Exclamation, globalvars.g_sAppTitle)
                            cbo9.Text = ""
                        End If
                        '***********************
                    Else
                        '***********************'***********************
                        'NO CCCO
                        If Not globalvars.g_bCCCOFlag Then
                            lbl61.Visible = True
                            Try
                                sCCCO = Format(adoCheck.Item(0)("Chatext").ToString(), "{0}")
                                lbl61.Text = sCCCO
                            Catch
                                'nogenerateerror
                            End Try
                        Else
                            lbl61.Visible = False
                        End If
                        SB_ReadAccount()
                        If btn15_1.Checked = True And bVATFlag = True And bUpdateVAT = True Then
                            If Len(sAcctVATCode1) > 0 And bBlankRowPresent Then
                                txtSB7.Text = sAcctVATCode1
                            Else
                                txtSB7.Text = sAcctVATCode2
                            End If
                            SB_GetVATAmount(1)
                        End If
                        If bAcctValid1 Then
                            SB_FormatForCurr()
                            If bBlankRowPresent Then
                                If bAcctAllowFC1 Then
                                    If F.Length(CStr(sAcctFCCode1)) <> 0 Then
                                        cbo5.Text = sAcctFCCode1
                                        cbo5.Enabled = False
                                    Else
                                        cbo5.Enabled = True
                                    End If
                                    globalVarsGL.bFCFlag = True
                                    SB_GetExchRate()
                                End If
                            Else
                                SB_CheckAcct2()
                            End If
                        End If
                    End If
                    '***********************
                End If
            Else
                ' When the account is not found, bBlankRowPresent decides which slot's account,
                ' validity and currency state is reset.
                If bBlankRowPresent Then
                    bAcctValid1 = False
                    bAcctAllowFC1 = False
                    sAcctFCCode1 = ""
                    sAcctNum1 = ""
                Else
                    bAcctValid2 = False
                    bAcctAllowFC2 = False
                    sAcctFCCode2 = ""
                    sAcctNum2 = ""
                End If
                ' The "not found" message 359 appears only when something was typed, so an emptied
                ' field resets state without a warning.
                If F.Length(CStr(sAcct)) > 0 Then
                    Beep()
                    MsgBox(g_Messages.ShowMessage(359), MsgBoxStyle.Exclamation, "")
                    cbo9.Text = ""
                End If
                ' Only when neither account slot is valid is the table reloaded and the VAT fields
                ' disabled.
                If Not bAcctValid1 And Not bAcctValid2 Then
                    SB_LoadTable(True, "")
                    SB_EnableVATFields(False)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Resets the entry controls and the second-account state for a new line. The first-account
    ''' slot (bAcctValid1 and related fields) is left as it is.
    ''' </summary>
    Private Sub SB_ClearEntryForm()
        '****************************************
        'PURPOSE: Clean entry form
        'PARAMETERS: None
        'RETURNS: Nothing
        '*****************************************

        Dim bDelete As Boolean
        Dim i As Short

        Try
            lblSequence.Text = ""

            ' When btn15_5 is checked, the text boxes not zeroed in the loop keep their contents.
            bDelete = Not btn15_5.Checked
            ' Boxes 2, 3 and 6 become 0.00, box 4 becomes 0.0000 and box 5 becomes 0.00. Boxes 0,
            ' 1, 7, 8 and 9 are blanked only when bDelete is True. Example: with btn15_5 checked,
            ' txtSB7 keeps its text while txtSB2 still resets.
            For i = 0 To 9
                Select Case i
                    Case 2, 3, 6
                        CType(grp0.Controls("txtSB" & CStr(i)), TextBox).Text = Format(0, "Standard")
                    Case 4
                        txtSB4.Text = Format(0, "#,##0.0000")
                    Case 5
                        txtSB5.Text = Format(0, "Standard")
                    Case Else
                        If bDelete Then
                            CType(grp0.Controls("txtSB" & CStr(i)), TextBox).Text = ""
                        End If
                End Select
            Next i
            ' txtSB0 is blanked here even when the loop kept it, so the account field always
            ' starts empty.
            txtSB0.Text = ""
            lstSB4.Tag = ""
            lstSB5.Tag = ""
            txtSB8.ReadOnly = False
            txtSB8.Enabled = True
            txtSB9.ReadOnly = False
            txtSB9.Enabled = True

            SB_EnableVATFields(False)
            txtSB0.Enabled = True
            sAcctNum2 = ""
            bAcctValid2 = False
            bAcctAllowFC2 = False
            sAcctFCCode2 = ""
            bUpdate = False
            bUpdateVAT = True
            chkVATCalc.Checked = False
            cbo5.Text = ""
            cbo5.Enabled = True
            m_sSide = ""
            m_dVATFC = 0

            ' The two buttons stay usable only while grd0 has at least one row.
            cmd8.Enabled = grd0.RowCount > 0
            cmd9.Enabled = grd0.RowCount > 0

            If Not globalvars.g_bCCCOFlag Then
                Try
                    lbl61.Text = ""
                Catch

                End Try
            End If
            cbo9.Text = ""
            ' cbo9 is hidden when btn15_6 is checked. Otherwise its visibility is left unchanged.
            If btn15_6.Checked = True Then
                cbo9.Visible = False
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Reloads a stored voucher for editing. It clears the form, reads the transaction number,
    ''' sequence and voucher number from labels, loads all of that voucher's rows ordered by
    ''' Bkgvouchseq, and displays them when the selected line's opposite account is empty or "DIV".
    ''' </summary>
    Private Sub SB_ShowSingleRec()
        '********************************************
        'PURPOSE: Shows single record for updating
        'PARAMETERS: None
        'RETURNS: Nothing
        '********************************************
        Dim bFound, bLineUpdate, bblnlastrec As Boolean
        Dim sCriteria, sCriteria2, sFields, sVoucher As String
        Dim sSeq, iTNr As Integer
        Dim iSeq As Short = 0
        Dim iLastLine As Short

        Try
            SB_ClearEntryForm()

            iTNr = CInt(F.GVal(lblTNr.Text))

            Try
                ' A sequence that cannot be read leaves sSeq at 0, and the guard below then skips
                ' the whole reload.
                sSeq = CInt(F.GVal(CStr(lblTNr.Tag)))
            Catch ex As Exception

            End Try
            sVoucher = F.GVal(Me.Controls("lblVoucher").Text)

            If iTNr <> 0 And sVoucher <> 0 And sSeq <> 0 Then
                sCriteria = "1;" & iTNr & ";1;" & sVoucher
                sFields = "BkgTranNr;Bkgvoucher"
                ' SB_dvShowUpdate keeps all rows for this transaction and voucher, while adoAcct
                ' holds only the row with the selected sequence.
                bFound = FindADORecord(0, 1, SB_dvShowUpdate, m_sTable, sFields, sCriteria, "Bkgvouchseq", False)
                sCriteria2 = "1;" & iTNr & ";1;" & sVoucher & ";1;" & sSeq

                sFields = "BkgTranNr;Bkgvoucher;Bkgvouchseq"
                Dim adoAcct As DataView = Nothing
                bFound = FindADORecord(0, 1, adoAcct, m_sTable, sFields, sCriteria2, "", False)
                If adoAcct.Count > 0 Then
                    ' The row display runs only when the selected line has no opposite account or
                    ' the multi-line "DIV" marker.
                    If Format(CStr(adoAcct.Item(0)("BkgAcctNumOpp").ToString()), "{0}") = "" Or adoAcct.Item(0)("BkgAcctNumOpp").ToString = "DIV" Then
                        ' Rows with a VAT code are shown in mode 3 and other rows in mode 1. After
                        ' a VAT row, iSeq is advanced here and again by Next, so the row right
                        ' after it is not visited. Example: with rows 0 to 3 and a VAT code on row
                        ' 1, iSeq becomes 2, which is not the last index 3, so the loop continues
                        ' at row 3. If the advanced index equals the last index, the loop ends.
                        For iSeq = 0 To CShort(SB_dvShowUpdate.Count - 1)
                            If SB_dvShowUpdate.Item(iSeq).Item("BkgTranNr") = iTNr Then
                                If F.Length(Format(CStr(SB_dvShowUpdate.Item(iSeq).Item("BkgVATCode").ToString()), "{0}")) > 0 Then
                                    SB_ShowRecord(SB_dvShowUpdate, iSeq, 3, False)
                                    iLastLine = iSeq
                                    iSeq += 1
                                    bblnlastrec = (iSeq = SB_dvShowUpdate.Count - 1)
                                    If bblnlastrec Then
                                        Exit For
                                    End If
                                Else
                                    SB_ShowRecord(SB_dvShowUpdate, iSeq, 1, False)
                                End If
                                Err.Number = 0
                                If Err.Number <> 0 Then
                                    Exit For
                                End If

                                ' For sequence 1, the grid's first account is checked as the
                                ' first-account slot by setting bBlankRowPresent True around
                                ' SB_CheckAcct1 and SB_CheckCCCO. The flag and txtSB0 are then
                                ' reset so that later entry is not treated as a blank-row line.
                                If sSeq = 1 Then
                                    txtSB0.Text = grd2.Item("Account", 0).Value.ToString
                                    bBlankRowPresent = True
                                    bLineUpdate = False
                                    SB_CheckAcct1(0)
                                    SB_CheckCCCO(True)
                                    bBlankRowPresent = False
                                    txtSB0.Text = ""
                                End If
                            End If
                        Next iSeq
                        ' Totals are recalculated once, after every matching row has been shown.
                        SB_TotalGrid()
                    End If
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

End Class
