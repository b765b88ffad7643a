' Drives the single-booking part of the recording form: it fills the account list, checks that the
' two booked accounts agree on foreign currency, fetches an exchange rate, keeps the amount, rate
' and foreign-amount fields consistent, and shows, hides and fills the VAT fields. SB_ReadAccount
' stores chart data for the first or second account in shared form fields (sAcctNum1/2,
' bAcctAllowFC1/2, sAcctFCCode1/2, bVATFlag) that SB_CheckAcct2, SB_FormatForCurr and
' SB_GetVATAmount then read. SB_CheckAcct2 may call SB_GetExchRate, which writes the rate into
' txtSB4 and then calls SB_CalcForCurr(4). The VAT routines put a base amount in lblAmounts.Text,
' zero lblAmounts.Tag, call CalculateVATEntries and read the result back from the Tag. Option
' Compare Text makes every string comparison here, currency codes included, case-insensitive, and
' each method catches and discards any exception, so a failure partway through leaves the controls
' partly updated.
Option Compare Text
Option Strict Off

Imports DevComponents.DotNetBar

Imports System.Data.SqlClient

Partial Public Class frmRecording
    Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region

#Region "FCConversion Tab"
    ' ****************
    '
    ' Setting for FC Amounts
    '
    ' ****************
    Private Sub SB_LoadTable(ByVal bAllowFC As Boolean, ByVal sFCCode As String)

        ' Rebuilds lstSB0 from the chart of accounts, keeping only active accounts whose currency
        ' setting fits the requested code sFCCode and the caller's bAllowFC flag.
        Dim bRes As Boolean

        Dim ds As DataView = Nothing
        Dim nChanum As Integer
        Dim sItem As String
        Dim bDeactivate As Boolean
        Dim bChaAllowFC As Boolean

        bDeactivate = False

        Try

            ' An unfiltered request (no code, FC allowed) loads the full list once and sets
            ' bShownAll, so a repeat of that request exits without reloading; any other request
            ' clears the flag, so the next unfiltered call reloads.
            If F.Length(sFCCode) = 0 And bAllowFC = True Then
                If bShownAll = True Then Exit Sub
                bShownAll = True
            Else
                bShownAll = False
            End If

            lstSB0.Items.Clear()

            ' Reads every MLG001 row ordered by Chanum; with no rows the list stays empty but is
            ' still made visible.
            bRes = FindADORecord(0, 1, ds, "MLG001", "", "", "Chanum ASC", False)

            If ds.Count > 0 Then

                For nChanum = 0 To ds.Count - 1
                    Dim rowView = ds(nChanum)

                    Try
                        ' bDeactivate is not reset per row, so if this read fails the value from
                        ' the previous row (False for the first row) is kept.
                        bDeactivate = g_DataFunctions.GetBoolean(rowView("Deactivate").ToString)

                    Catch ex As Exception
                        ' Note that Deactivate may not be enabled, so errors should be ignored
                    End Try

                    If bDeactivate = False Then
                        ' With Option Strict Off this converts the field implicitly; a value that
                        ' can't become Boolean throws to the outer Catch, which ends the load with
                        ' the list only partly filled and not made visible.
                        bChaAllowFC = rowView("ChaAllowFC")

                        If bChaAllowFC = True Then
                            ' Accounts that allow foreign currency are listed only outside
                            ' Financial Lite mode; accounts that don't allow it go through the
                            ' same filter in either mode.
                            If globalvars.bFinancialLite = False Then
                                Dim sAux As String
                                sAux = Format(rowView("ChaFCCode").ToString, "{0}")
                                ' And binds tighter than Or, so a row passes if all are shown, if
                                ' neither code is set, if a code is requested and the row has none
                                ' but allows FC, if the row has a code, none is requested and the
                                ' caller allows FC, or if both codes match. Example: request "USD"
                                ' keeps a row coded "usd" and drops one coded "EUR".
                                If bShownAll Or F.Length(sFCCode) = 0 And F.Length(sAux) = 0 Or F.Length(sFCCode) > 0 And F.Length(sAux) = 0 And bChaAllowFC = True Or F.Length(sAux) > 0 And F.Length(sFCCode) = 0 And bAllowFC = True Or F.Length(sFCCode) > 0 And F.Length(sAux) > 0 And sFCCode = sAux Then
                                    sItem = Format(rowView("Chanum").ToString, "{0}")
                                    sItem = sItem & vbTab & Format(rowView("Chatext").ToString, "{0}")
                                    lstSB0.Items.Add(sItem)
                                End If
                            End If
                        Else
                            Dim sAux As String
                            sAux = Format(rowView("ChaFCCode").ToString, "{0}")
                            ' Here bChaAllowFC is False, so the third alternative can never match
                            ' and an uncoded row is not listed for a coded request.
                            If bShownAll Or F.Length(sFCCode) = 0 And F.Length(sAux) = 0 Or F.Length(sFCCode) > 0 And F.Length(sAux) = 0 And bChaAllowFC = True Or F.Length(sAux) > 0 And F.Length(sFCCode) = 0 And bAllowFC = True Or F.Length(sFCCode) > 0 And F.Length(sAux) > 0 And sFCCode = sAux Then
                                ' Each item is the account number, a tab, then the account text.
                                sItem = Format(rowView("Chanum").ToString, "{0}")
                                sItem = sItem & vbTab & Format(rowView("Chatext").ToString, "{0}")
                                lstSB0.Items.Add(sItem)
                            End If
                        End If
                    End If
                Next nChanum

            End If

            lstSB0.Visible = True

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Validates the second account against the first once both are read: both allowing FC with two
    ''' differing codes is rejected with message 367; a code on either side when not both allow FC
    ''' is rejected with message 368. Either rejection clears sAcctNum2 so the second account must
    ''' be entered again.
    ''' </summary>
    Private Sub SB_CheckAcct2()

        Try

            If bAcctAllowFC1 = True And bAcctAllowFC2 = True Then
                If F.Length(sAcctFCCode1) > 0 And F.Length(sAcctFCCode2) > 0 Then
                    If sAcctFCCode1 <> sAcctFCCode2 Then
                        Beep()
                        MsgBox(g_Messages.ShowMessage(367), MsgBoxStyle.Exclamation, "")
                        txt0.Focus()
                        txt0.SelectionStart = 0
                        ' A selection length of 65000 selects the whole entry for any text shorter
                        ' than that.
                        txt0.SelectionLength = 65000
                        sAcctNum2 = ""
                        Exit Sub
                    End If
                End If

                ' The rate is fetched only when the currency combo does not already show the first
                ' account's code.
                If Not cbo5.Text = sAcctFCCode1 Then SB_GetExchRate()
            Else
                If F.Length(sAcctFCCode1) > 0 Or F.Length(sAcctFCCode2) > 0 Then
                    Beep()
                    txtSB0.Focus()
                    txtSB0.SelectionStart = 0
                    txtSB0.SelectionLength = 65000
                    cbo9.Focus()
                    cbo9.SelectionStart = 0
                    cbo9.SelectionLength = 65000
                    MsgBox(g_Messages.ShowMessage(368), MsgBoxStyle.Exclamation, "")
                    sAcctNum2 = ""
                    Exit Sub
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub SB_GetExchRate()

        Try

            Dim sFCCode As String
            Dim sCurr As String
            Dim dRate As Double
            Dim nResp As Short
            Dim dtEntry As Date

            ' Does nothing unless foreign currency is enabled globally.
            If Not globalVarsGL.bFCFlag Then Exit Sub

            If bUpdate Then
                Beep()
                ' In update mode the user must confirm; a result of 7 (No) leaves the current rate
                ' untouched.
                nResp = MsgBox(g_Messages.ShowMessage(380), MsgBoxStyle.YesNo, "")
                If nResp = 7 Then Exit Sub

            End If

            sCurr = Trim(cbo5.Text)
            sFCCode = Format(cbo4.Text.ToString, "{0}")
            ' The entry date is converted implicitly from the masked text; text that is not a
            ' valid date throws and the method ends without a rate.
            dtEntry = Format(msk0.Text.ToString, "{0}")

            ' The rate comes from the currency in cbo5, the code in cbo4, the entry date and the
            ' company currency, and is then treated as if the user had edited the rate field.
            txtSB4.Text = g_DataFunctionsDB.ReturnExchRate(sFCCode, sCurr, dtEntry, globalvars.g_sCompanyCurrency)

            SB_CalcForCurr(4)

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Recalculates the booking amount (txtSB2 or txtSB3), the rate (txtSB4) and the other amount
    ''' (txtSB5) after the field numbered Index changed, keeping amount = other × rate / unit.
    ''' Example: other 100, rate 1.25, unit 1 gives amount 125; unit 100 with rate 125 gives the
    ''' same.
    ''' </summary>
    Private Sub SB_CalcForCurr(ByVal Index As Short)

        Try

            Dim nAmount, nAmountSC As Double
            Dim dDebit As Double
            Dim dCredit As Double
            Dim dCurrUnit As Double
            Dim dDebitSC As Double
            Dim dVATSC As Double
            Dim dVATFC As Double

            Dim nIndexCred As Short
            Dim sCurr As String

            ' A non-zero entry in one of txtSB2/txtSB3 zeroes the other, so only one side carries
            ' an amount; typing 50 in txtSB2 while txtSB3 holds 20 sets txtSB3 to 0.00.
            If Not g_DataFunctions.GetValue(grp0.Controls("txtSB" & CStr(Index)).Text) = 0 And (Index = 2 Or Index = 3) Then
                If Index = 2 Then
                    nIndexCred = 3
                Else
                    nIndexCred = 2
                End If
                If Not g_DataFunctions.GetValue(grp0.Controls("txtSB" & CStr(nIndexCred)).Text) = 0 Then
                    grp0.Controls("txtSB" & CStr(nIndexCred)).Text = Format(0, "Standard")
                End If
            End If
            ' The side used is txtSB2 when it is non-zero, otherwise txtSB3; that same field is
            ' rewritten at the end.
            If Not g_DataFunctions.GetValue(txtSB2.Text) = 0 Then
                nIndexCred = 2
            Else
                nIndexCred = 3
            End If

            sCurr = Trim(cbo5.Text)

            nAmountSC = g_DataFunctions.GetValue(grp0.Controls("txtSB" & nIndexCred).Text)
            dVATSC = g_DataFunctions.GetValue(txtSB4.Text)
            dCurrUnit = g_DataFunctionsDB.ReturnCurrencyUnit(sCurr)
            dVATFC = g_DataFunctions.GetValue(txtSB6.Text)

            ' nGetValue is cleared once it has been read as 1.
            If nGetValue = 1 Then
                dDebitSC = g_DataFunctions.GetValue(txtSB5.Text)
                nGetValue = 0
            Else
                dDebitSC = g_DataFunctions.GetValue(txtSB5.Text)
            End If

            Select Case Index
                Case 2, 3

                    ' When the amount is set but the rate or the other amount is missing, the
                    ' missing one is derived. Example: amount 125, rate 1.25, unit 1 and other 0
                    ' give other 100, and the rate is then recomputed as 125 / 100 = 1.25.
                    If Not nAmountSC = 0 And Not (Not nAmountSC = 0 And Not dVATSC = 0 And Not dDebitSC = 0) Then
                        If Not dVATSC = 0 Then
                            dDebitSC = nAmountSC / (dVATSC / dCurrUnit)
                        End If
                        If Not dDebitSC = 0 Then
                            dVATSC = nAmountSC / (dDebitSC / dCurrUnit)
                        End If
                    Else
                        ' With all three set, only the other amount is recomputed, and only when
                        ' it differs from the rounded value the rate implies.
                        If Not nAmountSC = 0 Then
                            If Not dDebitSC = g_DataFunctions.GetRoundValA(nAmountSC / (dVATSC / dCurrUnit)) Then
                                dDebitSC = nAmountSC / (dVATSC / dCurrUnit)
                            End If
                        End If
                    End If
                Case 4
                    ' For a new rate with data missing, the amount is derived from the other
                    ' amount and the other amount is then recomputed from it.
                    If Not dVATSC = 0 And Not (Not nAmountSC = 0 And Not dVATSC = 0 And Not dDebitSC = 0) Then
                        If Not dDebitSC = 0 Then
                            nAmountSC = dDebitSC * (dVATSC / dCurrUnit)
                        End If
                        If Not nAmountSC = 0 Then
                            dDebitSC = nAmountSC / (dVATSC / dCurrUnit)
                        End If

                    Else
                        If Not dVATSC = 0 Then
                            ' With all three set, bFixAmountFC chooses which figure stays.
                            ' Example: amount 125, other 100, new rate 1.30, unit 1: fixed gives
                            ' amount 130; otherwise other becomes 125 / 1.3 and shows as 96.15.
                            If bFixAmountFC Then
                                If Not dDebitSC = 0 Then
                                    nAmountSC = dDebitSC * (dVATSC / dCurrUnit)
                                End If
                                If Not nAmountSC = 0 Then
                                    dDebitSC = nAmountSC / (dVATSC / dCurrUnit)
                                End If
                            Else
                                If Not dDebitSC = g_DataFunctions.GetRoundValA(nAmountSC / (dVATSC / dCurrUnit)) Then
                                    dDebitSC = nAmountSC / (dVATSC / dCurrUnit)
                                End If
                            End If
                        End If
                    End If
                Case 5
                    ' For a new other amount with data missing, the amount is derived when a rate
                    ' exists and the rate is then recomputed from amount and other.
                    If Not dDebitSC = 0 And Not (Not nAmountSC = 0 And Not dVATSC = 0 And Not dDebitSC = 0) Then
                        If Not dVATSC = 0 Then
                            nAmountSC = dDebitSC * (dVATSC / dCurrUnit)
                        End If
                        If Not nAmountSC = 0 Then
                            dVATSC = nAmountSC / (dDebitSC / dCurrUnit)
                        End If
                    Else
                        If Not dDebitSC = 0 Then
                            If bFixAmountFC Then
                                If Not dDebitSC = 0 Then
                                    nAmountSC = dDebitSC * (dVATSC / dCurrUnit)
                                End If
                                If Not nAmountSC = 0 Then
                                    dDebitSC = nAmountSC / (dVATSC / dCurrUnit)
                                End If
                            Else
                                ' The rate is compared at the four decimals it is displayed with,
                                ' so a rate that only differs beyond that is left as entered.
                                If Not dVATSC = F.GVal(Format(nAmountSC / (dDebitSC / dCurrUnit), "#,##0.0000")) Then
                                    dVATSC = nAmountSC / (dDebitSC / dCurrUnit)
                                End If
                            End If
                        End If
                    End If
            End Select

            ' Either branch sets dDebit to the VAT amount from txtSB6 divided by rate / unit when
            ' that VAT amount is non-zero; otherwise dDebit stays 0.
            If Not dVATFC = 0 And Not (Not dVATFC = 0 And Not dVATSC = 0) Then
                If Not dVATSC = 0 Then dDebit = dVATFC / (dVATSC / dCurrUnit)
            Else
                If Not dVATFC = 0 Then dDebit = dVATFC / (dVATSC / dCurrUnit)
            End If

            ' The converted VAT is stored rounded for the booking currency and is not shown on the
            ' form here.
            m_dVATFC = g_DataFunctionsDB.ReturnRoundedNum(dDebit, sCurr)

            ' Amounts are written with two decimals and separators and the rate with four, so
            ' 96.153846 shows as 96.15.
            grp0.Controls("txtSB" & nIndexCred).Text = Format(nAmountSC, "Standard")
            txtSB4.Text = Format(dVATSC, "#,##0.0000")
            txtSB5.Text = Format(dDebitSC, "Standard")

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Sizes the panel, group, tab and list controls and shows or hides the currency fields;
    ''' bBothAccts is set from the first account's FC flag alone, and bOptimizedFS picks the larger
    ''' set of sizes.
    ''' </summary>
    Private Sub SB_FormatForCurr()

        Try

            Dim bBothAccts As Boolean
            If bAcctAllowFC1 = True Then

                bBothAccts = True

                If bOptimizedFS Then
                    cmd4.Top = 235
                    pnl.Height = 300
                    grp0.Height = 272
                    tabc2.Height = 265

                    lstSB0.Height = 226
                    lstSB1.Height = 226
                    lstSB2.Height = 226
                    lstSB3.Height = 226
                    lstSB4.Height = 226
                    lstSB5.Height = 226
                    lstSB6.Height = 226

                Else
                    cmd4.Top = 200
                    pnl.Height = 292
                    grp0.Height = 232
                    tabc2.Height = 225

                    lstSB0.Height = 186
                    lstSB1.Height = 186
                    lstSB2.Height = 186
                    lstSB3.Height = 186
                    lstSB4.Height = 186
                    lstSB5.Height = 186
                    lstSB6.Height = 186

                End If
                cbo5.Visible = True
                cbo5.Focus()
            Else
                bBothAccts = False

                If bOptimizedFS Then
                    cmd4.Top = 193
                    grp0.Height = 231
                    pnl.Height = 300
                    tabc2.Height = 225

                    lstSB0.Height = 190
                    lstSB1.Height = 190
                    lstSB2.Height = 190
                    lstSB3.Height = 190
                    lstSB4.Height = 190
                    lstSB5.Height = 190
                    lstSB6.Height = 190

                Else
                    cmd4.Top = 157
                    grp0.Height = 200
                    pnl.Height = 262
                    tabc2.Height = 196

                    lstSB0.Height = 147
                    lstSB1.Height = 147
                    lstSB2.Height = 147
                    lstSB3.Height = 147
                    lstSB4.Height = 147
                    lstSB5.Height = 147
                    lstSB6.Height = 147

                End If

                m_uvSBook.FCDf = 0
                cbo5.Visible = False
            End If

            lbl36.Visible = bBothAccts
            lbl37.Visible = bBothAccts
            SB_Label17.Visible = bBothAccts
            txtSB4.Visible = bBothAccts
            txtSB5.Visible = bBothAccts
            cbo5.Visible = bBothAccts

            ' m_index selects which currency combo gets the company currency when empty: 0 cbo1, 1
            ' cbo5, 2 cbo2; any other value sets none.
            If m_index = 0 Then
                If bBothAccts Then
                    If cbo1.Text = "" Then cbo1.Text = globalvars.g_sCompanyCurrency
                End If
            ElseIf m_index = 1 Then
                If bBothAccts Then
                    If cbo5.Text = "" Then cbo5.Text = globalvars.g_sCompanyCurrency
                End If

            ElseIf m_index = 2 Then
                If bBothAccts Then
                    If cbo2.Text = "" Then cbo2.Text = globalvars.g_sCompanyCurrency
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "VAT Tab"
    ' ****************
    ' **** VAT PART - displays VAT section
    ' ****************
    Private Sub SB_GetVATAmount(ByVal nWhatMode As Short)

        ' Mode 0 checks the VAT account typed in txtSB7; mode 1 checks the first account when it
        ' has a VAT category, otherwise the second; any other mode leaves bVATAcct at 0.
        Try

            Dim bVATAcct As Short
            Dim nIndex As Short

            Select Case nWhatMode
                Case 0
                    bVATAcct = CheckAccountVAT2(txtSB7.Text, 7, m_dtEntry)
                Case 1
                    If F.Length(sAcctVATCode1) > 0 Then
                        bVATAcct = CheckAccountVAT(sAcctNum1, 7, m_dtEntry)
                    Else
                        bVATAcct = CheckAccountVAT(sAcctNum2, 7, m_dtEntry)
                    End If
            End Select

            ' The VAT base is the txtSB2 amount, or txtSB3 when that is zero, and the Tag is
            ' zeroed so a stale result is not shown if no new value is written to it.
            lblAmounts.Text = CStr(g_DataFunctions.GetValue(txtSB2.Text))

            If F.GVal(lblAmounts.Text) = 0 Then
                lblAmounts.Text = CStr(g_DataFunctions.GetValue(txtSB3.Text))
            End If

            lblAmounts.Tag = 0

            Call CalculateVATEntries(7)
            txtSB6.Text = Format(CStr(lblAmounts.Tag), "Standard")

        Catch ex As Exception

        End Try

    End Sub

    Private Sub SB_ReadAccount()

        ' Looks up the chart row whose Chanum matches txtSB0 and stores its currency and VAT
        ' settings in the first account's fields while bBlankRowPresent is set, otherwise in the
        ' second's.
        Try

            Dim bRes As Boolean
            Dim ds As DataView = Nothing

            bRes = FindADORecord(0, 1, ds, "MLG001", "Chanum", "::" + Me.txtSB0.Text)

            ' With no matching row nothing changes: the stored account data and the VAT field
            ' visibility stay as they were.
            If ds.Count > 0 Then

                Dim rowView = ds(0)


                If F.Length(txtSB0.Text) > 0 Then
                    If bBlankRowPresent Then
                        sAcctNum1 = txtSB0.Text
                        bAcctValid1 = True
                        bAcctAllowFC1 = CBool(rowView("ChaAllowFC"))
                        sAcctFCCode1 = Trim(Format(rowView("ChaFCCode").ToString, "{0}"))
                        sAcctVATCode1 = Trim(Format(rowView("ChaVATCat").ToString, "{0}"))
                        ' bVATFlag reflects only the account just read, overwriting what an
                        ' earlier account set.
                        If F.Length(sAcctVATCode1) > 0 Then
                            bVATFlag = True
                        Else
                            bVATFlag = False
                        End If
                    Else
                        sAcctNum2 = txtSB0.Text
                        bAcctValid2 = True
                        bAcctAllowFC2 = CBool(rowView("ChaAllowFC"))
                        ' The second account takes the first one's currency code only when the
                        ' chart holds none for it and both accounts allow foreign currency.
                        If bAcctAllowFC1 And bAcctAllowFC2 And F.Length(Trim(Format(rowView("ChaFCCode").ToString, "{0}"))) = 0 And F.Length(sAcctFCCode1) > 0 Then
                            sAcctFCCode2 = sAcctFCCode1
                        Else
                            sAcctFCCode2 = Trim(Format(rowView("ChaFCCode").ToString, "{0}"))
                        End If
                        sAcctVATCode2 = Trim(Format(rowView("ChaVATCat").ToString, "{0}"))
                        If F.Length(sAcctVATCode2) > 0 Then
                            bVATFlag = True
                        Else
                            bVATFlag = False
                        End If
                    End If
                End If
                ' VAT fields are shown only when the account has a VAT category and btn15_1 is
                ' checked.
                If bVATFlag And btn15_1.Checked Then
                    SB_EnableVATFields(True)
                Else
                    SB_EnableVATFields(False)
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub SB_EnableVATFields(ByVal bWhatMode As Boolean)

        ' Hiding the VAT fields also clears their text, and pnl5 moves up from 130 to 105 to close
        ' the gap.
        Try

            txtSB6.Visible = bWhatMode
            txtSB7.Visible = bWhatMode
            cboSBVAT.Visible = bWhatMode
            If Not bWhatMode Then
                txtSB6.Text = ""
                txtSB7.Text = ""
                pnl5.Top = 105
            Else
                pnl5.Top = 130
            End If

        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "cboVAT"
    Private Sub cboRVAT_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRVAT.TextChanged

        ' The VAT combo holds a percentage; "20" becomes 0.2 in lblVAT1. The base comes from
        ' txtR5, CalculateVATEntries runs in mode 6, and the result from lblAmounts.Tag goes into
        ' txtR7.
        Try

            Dim sVat As String

            sVat = cboRVAT.Text
            lblVAT1.Text = CStr(g_DataFunctions.GetValue(sVat) / 100)

            lblAmounts.Text = CStr(g_DataFunctions.GetValue(txtR5.Text))
            lblAmounts.Tag = 0

            Call CalculateVATEntries(6)

            If g_DataFunctions.GetValue(txtR7.Text) > 0 Then

            End If

            txtR7.Text = Format(g_DataFunctions.GetValue(CStr(lblAmounts.Tag)), "Standard")

        Catch ex As Exception

        End Try

    End Sub

    Private Sub cboSBVAT_TextChanged(sender As Object, e As EventArgs) Handles cboSBVAT.TextChanged

        ' Same flow as SB_GetVATAmount in mode 7, but the rate label is first set from this combo,
        ' so "7.5" becomes 0.075, and the result is written to txtSB6.
        Try

            Dim sVat As String

            sVat = cboSBVAT.Text
            lblVAT1.Text = CStr(g_DataFunctions.GetValue(sVat) / 100)

            lblAmounts.Text = CStr(g_DataFunctions.GetValue(txtSB2.Text))

            If F.GVal(lblAmounts.Text) = 0 Then
                lblAmounts.Text = CStr(g_DataFunctions.GetValue(txtSB3.Text))
            End If

            lblAmounts.Tag = 0

            Call CalculateVATEntries(7)

            txtSB6.Text = Format(g_DataFunctions.GetValue(CStr(lblAmounts.Tag)), "Standard")

        Catch ex As Exception

        End Try

    End Sub
#End Region

End Class
