' Validates the two account numbers typed into txtR0 and txtR1 against table MLG001 and keeps
' their foreign-currency and VAT attributes in form-level fields (sAcctNum1/2, bAcctAllowFC1/2,
' sAcctFCCode1/2, sAcctVATCode1/2). It then chooses the currency in cbo2, fetches an exchange
' rate, keeps the amount, rate and foreign amount in txtR5, txtR8 and txtR13 consistent, and fills
' the VAT amount. A check runs R_CheckAcct1, then R_ReadAccount, then R_CheckAcct2, then
' R_GetExchRate, then R_CalcForCurr. globalVarsGL.bFCFlag is the shared switch that R_ChangeFormat
' reads to pick the compact or the enlarged panel layout. Every method ends silently on any
' exception, leaving whatever it has already changed in place.
Option Compare Text
Option Strict Off
Option Explicit On

Imports DotNetBar
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports inntact.CommissionCalculation
Imports Microsoft.Office.Interop
Partial Public Class frmRecording
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared TextChanged handler for txtR0 through txtR14. Any edit re-enables cmd6 and makes it
    ''' the form's AcceptButton, so pressing Enter triggers it.
    ''' </summary>
    Private Sub txtR_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtR14.TextChanged, txtR13.TextChanged, txtR12.TextChanged, txtR11.TextChanged, txtR10.TextChanged, txtR9.TextChanged, txtR8.TextChanged, txtR7.TextChanged, txtR6.TextChanged, txtR5.TextChanged, txtR4.TextChanged, txtR3.TextChanged, txtR2.TextChanged, txtR1.TextChanged, txtR0.TextChanged
        Dim bAllowed As Boolean

        Try

            cmd6.Enabled = True
            AcceptButton = cmd6

            ' The branch is chosen by F.GVal of the sender's name. Cases exist only for 0, 1, 4,
            ' 5, 7 and 9 to 13; any other value does nothing beyond the cmd6 change above.
            Select Case F.GVal(eventSender.name)
                ' lbl62 and lbl63 show the account text that R_CheckAcct1 writes, so editing the
                ' account clears the stale text unless g_bCCCOFlag is set.
                Case 0
                    If Not globalvars.g_bCCCOFlag Then
                        lbl62.Text = ""
                    End If
                Case 1
                    If Not globalvars.g_bCCCOFlag Then
                        lbl63.Text = ""
                    End If
                Case 7
                    chkVATCalc.Checked = False
                Case 4, 5, 13
                    'Set flag for VAT calculating based on Basic amount (Include VAT)
                    chkVATCalc.Checked = True
                ' txtR9/txtR10 and txtR11/txtR12 form pairs. When CheckCostSharing returns True
                ' for the account number that ReturnNr_ChartOfAccounts gives for txtR9, txtR10 is
                ' locked and emptied; an empty txtR9 or a False result unlocks txtR10.
                Case 9
                    If txtR9.Text <> "" Then
                        bAllowed = CheckCostSharing(ReturnNr_ChartOfAccounts(txtR9.Text, 0))
                        If bAllowed Then
                            txtR10.Enabled = False
                            ' If txtR10 held text, clearing it raises this handler again as case
                            ' 10 with empty text, and that pass re-enables txtR9.
                            txtR10.Text = ""
                        Else
                            txtR10.Enabled = True
                        End If
                    Else
                        txtR10.Enabled = True
                    End If
                ' While txtR10 has text, txtR9 is locked if it is empty or if its account passes
                ' CheckCostSharing. Emptying txtR10 always unlocks txtR9.
                Case 10
                    If txtR10.Text <> "" Then
                        If txtR9.Text <> "" Then
                            bAllowed = CheckCostSharing(ReturnNr_ChartOfAccounts(txtR9.Text, 0))
                            If bAllowed Then
                                txtR9.Enabled = False
                            Else
                                txtR9.Enabled = True
                            End If
                        Else
                            txtR9.Enabled = False
                        End If
                    Else
                        txtR9.Enabled = True
                    End If
                ' Same rule as the txtR9/txtR10 pair, applied to txtR11 and txtR12.
                Case 11
                    If txtR11.Text <> "" Then
                        bAllowed = CheckCostSharing(ReturnNr_ChartOfAccounts(txtR11.Text, 0))
                        If bAllowed Then
                            txtR12.Enabled = False
                            txtR12.Text = ""
                        Else
                            txtR12.Enabled = True
                        End If
                    Else
                        txtR12.Enabled = True
                    End If
                Case 12
                    If txtR12.Text <> "" Then
                        If txtR11.Text <> "" Then
                            bAllowed = CheckCostSharing(ReturnNr_ChartOfAccounts(txtR11.Text, 0))
                            If bAllowed Then
                                txtR11.Enabled = False
                            Else
                                txtR11.Enabled = True
                            End If
                        Else
                            txtR11.Enabled = False
                        End If
                    Else
                        txtR11.Enabled = True
                    End If

            End Select
        Catch exc As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes whichever of amount (txtR5), exchange rate (txtR8) and foreign amount (txtR13)
    ''' follows from the field named by Index. The rate is quoted per cUnit units of the currency in
    ''' cbo2, so every conversion divides the rate by cUnit. For example, a rate of 150 with a unit
    ''' of 100 turns an amount of 300 into a foreign amount of 300 / 1.5 = 200.
    ''' </summary>
    Private Sub R_CalcForCurr(ByVal Index As Short)

        Dim cAmount As Double
        Dim cAmount2 As Double
        Dim cExchRate As Double
        Dim cUnit As Double
        Dim sCurrency As String

        Try
            sCurrency = Trim(cbo2.Text)

            cAmount = g_DataFunctions.GetValue((txtR5.Text))
            cExchRate = g_DataFunctions.GetValue(txtR8.Text)
            cUnit = g_DataFunctionsDB.ReturnCurrencyUnit(sCurrency)

            ' Both branches read txtR13 the same way; the first one only resets nGetValue to 0
            ' once the foreign amount differs from sFC.
            If nGetValue = 1 And sFC <> txtR13.Text Then
                cAmount2 = g_DataFunctions.GetValue((txtR13.Text))
                nGetValue = 0
            Else
                cAmount2 = g_DataFunctions.GetValue((txtR13.Text))
            End If


            ' Only 5, 8 and 13 have cases. Any other Index, such as the 6 passed by R_GetExchRate,
            ' leaves the three values as read and only rewrites them formatted.
            Select Case Index
                Case 5

                    ' This runs when an amount exists but not all three values are set. Example:
                    ' amount 150, rate 1.5, unit 1 and foreign amount 0 give a foreign amount of
                    ' 150 / 1.5 = 100, and then the rate is re-derived as 150 / 100 = 1.5.
                    If cAmount <> 0 And Not (cAmount <> 0 And cExchRate <> 0 And cAmount2 <> 0) Then
                        If cExchRate <> 0 Then cAmount2 = cAmount / (cExchRate / cUnit)
                        If cAmount2 <> 0 Then cExchRate = cAmount / (cAmount2 / cUnit)
                    Else
                        ' When all three values are present, the foreign amount is replaced only
                        ' if it differs from GetRoundValA of the value computed from the amount
                        ' and rate.
                        If cAmount <> 0 Then
                            If cAmount2 <> g_DataFunctions.GetRoundValA(cAmount / (cExchRate / cUnit)) Then
                                cAmount2 = cAmount / (cExchRate / cUnit)
                            End If
                        End If
                    End If

                Case 8

                    ' When the rate changes and not all values are set, the amount is first
                    ' rebuilt from an existing foreign amount, and then the foreign amount is
                    ' recomputed from that amount.
                    If cExchRate <> 0 And Not (cAmount <> 0 And cExchRate <> 0 And cAmount2 <> 0) Then
                        If cAmount2 <> 0 Then
                            cAmount = cAmount2 * (cExchRate / cUnit)
                        End If
                        If cAmount <> 0 Then cAmount2 = cAmount / (cExchRate / cUnit)
                    Else
                        If cExchRate <> 0 Then

                            ' With bFixAmountFC set, the foreign amount drives the result: the
                            ' amount becomes foreign amount times rate/unit, and the foreign
                            ' amount is then re-derived from it.
                            If bFixAmountFC Then
                                If cAmount2 <> 0 Then
                                    cAmount = cAmount2 * (cExchRate / cUnit)
                                End If
                                If cAmount <> 0 Then cAmount2 = cAmount / (cExchRate / cUnit)
                            Else
                                If cAmount2 <> g_DataFunctions.GetRoundValA(cAmount / (cExchRate / cUnit)) Then cAmount2 = cAmount / (cExchRate / cUnit)
                            End If


                        End If

                    End If

                Case 13

                    ' The foreign amount was edited. Example: foreign amount 200, rate 1.5, unit 1
                    ' and amount 0 give an amount of 300, and the rate is re-derived as 300 / 200
                    ' = 1.5.
                    If cAmount2 <> 0 And Not (cAmount <> 0 And cExchRate <> 0 And cAmount2 <> 0) Then
                        If cExchRate <> 0 Then cAmount = cAmount2 * (cExchRate / cUnit)

                        If cAmount <> 0 Then cExchRate = cAmount / (cAmount2 / cUnit)

                    Else

                        If cAmount2 <> 0 Then
                            If bFixAmountFC Then

                                If cAmount2 <> 0 Then
                                    cAmount = cAmount2 * (cExchRate / cUnit)
                                End If
                                If cAmount <> 0 Then cAmount2 = cAmount / (cExchRate / cUnit)
                            Else
                                ' Without bFixAmountFC, only the rate is corrected, and only when
                                ' it differs from GetRoundValA of amount divided by foreign amount
                                ' per unit.
                                If cExchRate <> g_DataFunctions.GetRoundValA(cAmount / (cAmount2 / cUnit)) Then cExchRate = cAmount / (cAmount2 / cUnit)
                            End If

                        End If
                    End If

            End Select

            ' "Standard" gives two decimals with group separators; the rate keeps four decimals.
            txtR5.Text = Format(cAmount, "Standard")
            txtR8.Text = Format(cExchRate, "#,##0.0000")
            txtR13.Text = Format(cAmount2, "Standard")

        Catch exc As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the account typed in txtR0 (Index 0) or txtR1 (any other Index) in MLG001. A usable
    ''' account has its attributes read and its currency resolved. A deactivated or unknown account
    ''' shows a message and moves focus to cbo10 or cbo11.
    ''' </summary>
    Private Sub R_CheckAcct1(ByVal Index As Short)
        Dim rsAcct As DataView = Nothing
        Dim bRet As Boolean
        Dim bOk As Boolean
        Dim bAccDeactivated As Boolean = False
        Dim bAllowFC As Boolean = False

        Try
            bOk = True

            'Read the account number
            bRet = FindADORecord(0, 1, rsAcct, "MLG001", "Chanum", "::" & pnl3.Controls(("txtR" & Index)).Text, "", False)

            ' In Edit mode, the VAT category of the row is copied into sAcctVATCode1 or
            ' sAcctVATCode2 before the other checks run.
            If lblMode.Text = "Edit" AndAlso rsAcct.Count <> 0 Then
                If Index = 0 Then
                    sAcctVATCode1 = Format(rsAcct.Item(0)("ChaVATCat").ToString, "{0}")
                    bOk = (F.Length(sAcctVATCode1) = 0 = F.Length(Format(rsAcct.Item(0)("ChaVATCat").ToString, "{0}"))) = 0
                Else
                    sAcctVATCode2 = Format(rsAcct.Item(0)("ChaVATCat").ToString, "{0}")
                    bOk = (F.Length(sAcctVATCode2) = 0 = F.Length(Format(rsAcct.Item(0)("ChaVATCat").ToString, "{0}"))) = 0
                End If
            End If

            ' A missing Deactivate or ChaAllowFC column, or a value GetBoolean cannot read, counts
            ' as False.
            If rsAcct.Count <> 0 And bOk Then
                'Fail safe error handeling if accounts do not have'Deactivate' field...
                Try
                    bAccDeactivated = g_DataFunctions.GetBoolean(rsAcct.Item(0)("Deactivate").ToString)
                Catch exc1 As Exception
                    bAccDeactivated = False
                End Try

                Try
                    bAllowFC = g_DataFunctions.GetBoolean(rsAcct.Item(0)("ChaAllowFC").ToString)
                Catch exc1 As Exception
                    bAllowFC = False
                End Try

                If bAccDeactivated Then
                    Beep()
                    MsgBox(g_Messages.ShowMessage(658), MsgBoxStyle.Exclamation, "")
                    pnl3.Controls("cbo" & CStr(Index + 10)).Focus()
                    ChangeFormat(0)   'Reset the formating to Original
                Else
                    ' With bFinancialLite set, an account whose ChaAllowFC is true is rejected
                    ' with message 671. Otherwise it follows the same path as the full version
                    ' below.
                    If globalvars.bFinancialLite Then
                        If Not bAllowFC Then
                            If Not globalvars.g_bCCCOFlag Then
                                Try
                                    If Index = 0 Then
                                        lbl62.Text = Format(rsAcct.Item(0)("Chatext").ToString, "{0}")
                                    Else
                                        lbl63.Text = Format(rsAcct.Item(0)("Chatext").ToString, "{0}")
                                    End If
                                Catch exc As Exception
                                End Try
                            End If
                            ' R_ReadAccount has to run before R_CheckAcct2, because R_CheckAcct2
                            ' decides the currency from the FC flags and codes that R_ReadAccount
                            ' stores.
                            R_ReadAccount(Index)

                            'Show VAT fields
                            If bVATFlag Then
                                R_EnableVATFields(True)

                                ' txtR4 takes the first account's VAT code when it has one and the
                                ' second account's code otherwise. R_GetVATAmount(1) then computes
                                ' the VAT from that code.
                                If F.Length(sAcctVATCode1) > 0 Then
                                    txtR4.Text = sAcctVATCode1
                                    R_GetVATAmount(1)
                                Else
                                    txtR4.Text = sAcctVATCode2
                                    R_GetVATAmount(1)
                                End If
                            End If

                            ' Only the first account calls R_GetExchRate a second time after
                            ' R_CheckAcct2. That call fetches nothing new unless the currency or
                            ' date changed.
                            If Index = 0 Then
                                R_CheckAcct2(Index)
                                R_GetExchRate()
                            Else
                                R_CheckAcct2(Index)
                            End If

                        Else
                            'Do not allow if FC account
                            Beep()
                            MsgBox(g_Messages.ShowMessage(671), MsgBoxStyle.Exclamation, globalvars.g_sAppTitle)
                            pnl3.Controls("cbo" & CStr(Index + 10)).Focus()
                        End If
                    Else
                        If Not globalvars.g_bCCCOFlag Then
                            Try
                                If Index = 0 Then
                                    lbl62.Text = Format(rsAcct.Item(0)("Chatext").ToString, "{0}")
                                Else
                                    lbl63.Text = Format(rsAcct.Item(0)("Chatext").ToString, "{0}")
                                End If
                            Catch exc As Exception
                            End Try
                        End If

                        R_ReadAccount(Index)

                        'Show VAT fields
                        If bVATFlag Then
                            R_EnableVATFields(True)

                            If F.Length(sAcctVATCode1) > 0 Then
                                txtR4.Text = sAcctVATCode1
                                R_GetVATAmount(1)
                            Else
                                txtR4.Text = sAcctVATCode2
                                R_GetVATAmount(1)
                            End If
                        End If

                        If Index = 0 Then
                            R_CheckAcct2(Index)
                            R_GetExchRate()
                        Else
                            R_CheckAcct2(Index)
                        End If

                    End If
                End If
            Else
                'Check wheter multi received exists

                If pnl3.Controls(("txtR" & Index)).Text = "DIV" Then
                    ' The literal "DIV" is read through ReadDIVAccount and R_CheckAcct2 only while
                    ' bFlagLKP is set, and it then sets bFlagDIV.
                    If bFlagLKP Then
                        ReadDIVAccount(Index, True)
                        R_CheckAcct2(Index)
                        bFlagDIV = True
                    End If
                Else
                    ' Any other unknown text shows message 359, but only when the field is not
                    ' empty and the Edit-mode check passed.
                    If bOk Then ReadDIVAccount(Index, False)
                    If F.Length(pnl3.Controls(("txtR" & Index)).Text) > 0 Then
                        If bOk Then
                            Beep()

                            MsgBox(g_Messages.ShowMessage(359), MsgBoxStyle.Exclamation, "")
                            pnl3.Controls("cbo" & CStr(Index + 10)).Focus()
                        End If
                    End If
                End If

                ' The layout is reset whenever no usable row was found.
                R_ChangeFormat(0)   'Reset the formating to Original

            End If


        Catch exc As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Decides the currency from the two stored accounts. Currency is enabled only when both
    ''' accounts allow FC. Matching codes, or a code on only one side, fill cbo2. Two different
    ''' codes clear the field being checked and stop. No code on either side falls back to the
    ''' company currency.
    ''' </summary>
    Private Sub R_CheckAcct2(ByVal Index As Short)

        Try
            'Check if both accounts allow FC
            If bAcctAllowFC1 And bAcctAllowFC2 Then
                'Check if one of the accounts have FC code
                If Len(sAcctFCCode1) > 0 Or Len(sAcctFCCode2) > 0 Then
                    'If the FC codes are the same in both accounts fill them in
                    If (Len(sAcctFCCode1) > 0 And Len(sAcctFCCode2) = 0) Or (sAcctFCCode1 = sAcctFCCode2) Then
                        ' Example: codes "EUR" and "" give EUR. Codes "EUR" and "EUR" also give
                        ' EUR. Codes "EUR" and "USD" reach the message branch below.
                        cbo2.Text = sAcctFCCode1
                    Else
                        'If only one of the accounts has FC code fill it in
                        If Len(sAcctFCCode2) > 0 And Len(sAcctFCCode1) = 0 Then
                            cbo2.Text = sAcctFCCode2
                        Else
                            'If different FC codes in each account give the option to select either code
                            Beep()
                            MsgBox(g_Messages.ShowMessage(367), MsgBoxStyle.Exclamation, "")

                            ' The conflicting account is cleared and selected so that it can be
                            ' retyped. The FC flag and the layout go back to the no-currency
                            ' state.
                            CType(pnl3.Controls("txtR" & Index), TextBox).Focus()
                            CType(pnl3.Controls("txtR" & Index), TextBox).Text = ""
                            CType(pnl3.Controls("txtR" & Index), TextBox).SelectionStart = 0
                            CType(pnl3.Controls("txtR" & Index), TextBox).SelectionLength = 65000

                            globalVarsGL.bFCFlag = False
                            R_ChangeFormat(0)
                            ' Returning here also skips the DIV multi-receipt load at the end.
                            Exit Sub

                        End If
                    End If
                    cbo2.Enabled = True
                Else
                    'Set currency to company currency if no FC code in accounts
                    cbo2.Enabled = True
                    ' An existing currency choice is kept; only an empty box receives
                    ' g_sCompanyCurrency.
                    If cbo2.Text = "" Then
                        cbo2.Text = globalvars.g_sCompanyCurrency
                    End If
                End If

                ' The FC flag has to be set before R_ChangeFormat and R_GetExchRate, because both
                ' read it.
                globalVarsGL.bFCFlag = True
                R_ChangeFormat(0)
                R_GetExchRate()

            Else
                ' If either account disallows FC, the currency box is locked and the compact
                ' layout is restored.
                cbo2.Enabled = False

                globalVarsGL.bFCFlag = False

                R_ChangeFormat(0)

            End If

            ' When either account field is "DIV", SB_LoadMultiRec fills the multi-receipt fields
            ' under a wait cursor.
            If CStr(txtR0.Text) = "DIV" Or CStr(txtR1.Text) = "DIV" Then
                'Fill the Multi Received Fields in the form
                Cursor = Cursors.WaitCursor
                SB_LoadMultiRec()
                Cursor = Cursors.Default
            End If

        Catch exc As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fetches the rate for the currency in cbo2 on the date in msk0 and writes it to txtR8, but
    ''' only while bFCFlag is set.
    ''' </summary>
    Private Sub R_GetExchRate()
        Dim dDate As Date
        Dim sRef As String
        Dim sCurr As String

        Try
            'Check if the record has FC
            If Not globalVarsGL.bFCFlag Then
                Exit Sub
            End If

            ' The date is parsed, formatted with g_sDateFormat and converted back. Text that
            ' cannot be parsed throws, and the catch below then ends the method.
            dDate = CDate(Format(DateTime.Parse(msk0.Text), globalvars.g_sDateFormat))

            ' sFWCode and dFWDate cache the last lookup, so an unchanged currency and date skip
            ' the database call. An empty currency never triggers a lookup.
            If Len(cbo2.Text) > 0 And (sFWCode <> cbo2.Text Or dFWDate <> dDate) Then
                sRef = ""

                sCurr = Trim(cbo2.Text)

                ' ReturnExchRate receives an empty reference and converts against
                ' g_sCompanyCurrency.
                txtR8.Text = g_DataFunctionsDB.ReturnExchRate(sRef, sCurr, dDate, globalvars.g_sCompanyCurrency)

                ' Index 6 matches no case in R_CalcForCurr, so this call only reformats the
                ' amount, rate and foreign amount fields.
                R_CalcForCurr(6)

                ' The cache is updated only after a successful lookup.
                sFWCode = cbo2.Text
                dFWDate = dDate

            End If

        Catch exc As Exception
        End Try
    End Sub

    ''' <summary>
    ''' nWhat 0 or 2 checks the VAT code typed in txtR4. nWhat 1 checks the account whose VAT code
    ''' is kept. The VAT amount is then produced from txtR5 through CalculateVATEntries(6).
    ''' </summary>
    Private Sub R_GetVATAmount(ByVal nWhat As Short)
        Dim dVATDate As Date
        Dim nFlag As Short

        Try
            dVATDate = Date.Today

            ' The VAT date comes from msk2 when it holds a valid date and is today otherwise.
            If IsDate(msk2.Text) Then
                dVATDate = CDate(msk2.Text)
            End If

            Select Case nWhat
                'Check is we need a VAT AMount (if we are changing VAT code or account, or we are entering a new record
                Case 0, 2
                    nFlag = CShort(CheckAccountVAT2(CStr(txtR4.Text), 6, dVATDate))

                Case 1
                    If F.Length(sAcctVATCode1) > 0 Then
                        ' The first account is used when it carries a VAT code; otherwise the
                        ' second account is used.
                        nFlag = CShort(CheckAccountVAT(CStr(sAcctNum1), 6, dVATDate))
                    Else
                        nFlag = CShort(CheckAccountVAT(CStr(sAcctNum2), 6, dVATDate))
                    End If

            End Select

            ' lblAmounts passes the base amount in, and its Tag is reset to 0 first. If
            ' CalculateVATEntries leaves the Tag unchanged, txtR7 shows 0.00.
            lblAmounts.Text = g_DataFunctions.GetValue(txtR5.Text)
            lblAmounts.Tag = 0
            CalculateVATEntries(6)

            If g_DataFunctions.GetValue(txtR6.Text) > 0 Then


            End If

            ' txtR7 takes the Tag value after the calculation, formatted as "Standard".
            txtR7.Text = Format(g_DataFunctions.GetValue(lblAmounts.Tag), "Standard")

        Catch exc As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Re-reads the account in txtR0 or txtR1 and stores its number, FC permission, FC code, VAT
    ''' category and type in the slot 1 or slot 2 fields. It also sets bVATFlag and switches the VAT
    ''' fields on or off.
    ''' </summary>
    Private Sub R_ReadAccount(ByVal Index As Short)
        Dim bRet As Boolean
        Dim rsAcct As DataView = Nothing

        Try

            ' Row 0 is read without a count check, so an empty result throws and ends the method
            ' through the catch below.
            bRet = FindADORecord(0, 1, rsAcct, "MLG001", "Chanum", "::" & pnl3.Controls(("txtR" & Index)).Text, "", False)

            If Index = 0 Then
                sAcctNum1 = CStr(rsAcct.Item(0)("ChaNum"))
                bAcctValid1 = True
                bAcctAllowFC1 = CBool(rsAcct.Item(0)("ChaAllowFC"))
                sAcctFCCode1 = Format(rsAcct.Item(0)("ChaFCCode").ToString, "{0}")
                sAcctVATCode1 = Format(rsAcct.Item(0)("ChaVATCat").ToString, "{0}")
                sAcctType1 = Format(rsAcct.Item(0)("ChaType").ToString, "{0}")
            Else
                sAcctNum2 = CStr(rsAcct.Item(0)("ChaNum"))

                bAcctValid2 = True
                bAcctAllowFC2 = CBool(rsAcct.Item(0)("ChaAllowFC"))
                sAcctFCCode2 = Format(rsAcct.Item(0)("ChaFCCode").ToString, "{0}")
                sAcctVATCode2 = Format(rsAcct.Item(0)("ChaVATCat").ToString, "{0}")

                sAcctType2 = Format(rsAcct.Item(0)("ChaType").ToString, "{0}")

                ' Unless bShowVATCode is set, reading the second account when both accounts have
                ' VAT codes opens frmMessVATcodes. bVATCodeAnswer then decides which code to keep:
                ' True keeps the first code, False keeps the second.
                If Not bShowVATCode Then
                    If F.Length(Trim(sAcctVATCode1)) > 0 And F.Length(Trim(sAcctVATCode2)) > 0 Then
                        With frmMessVATcodes
                            .info1.Text = txt0.Text
                            .info2.Text = txt1.Text
                            .info3.Text = sAcctVATCode1
                            .info4.Text = sAcctVATCode2
                            .ShowDialog()
                            .Dispose()
                        End With
                        If bVATCodeAnswer Then
                            sAcctVATCode2 = ""
                        Else
                            sAcctVATCode1 = ""
                        End If
                    End If
                End If
            End If

            'Checks for VAT Accounts
            If (Len(sAcctVATCode1) > 0 Or Len(sAcctVATCode2) > 0) Then
                ' A VAT account forces bFCFlag off here. R_CheckAcct2, which runs next, can turn
                ' the flag back on if both accounts allow FC.
                bVATFlag = True
                globalVarsGL.bFCFlag = False
                R_ChangeFormat(0)

                R_EnableVATFields(True)
            Else
                bVATFlag = False
                R_EnableVATFields(False)
            End If


        Catch exc As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Moves pnl4, the buttons cmd7, cmd8 and cmd13, cbo6 and lbl58, and resizes pnl. Mode 0 is the
    ''' layout without a currency and mode 1 is the taller currency layout; bOptimizedFS selects the
    ''' larger pixel set.
    ''' </summary>
    Private Sub R_ChangeFormat(ByVal nFull As Short)
        Dim bBigFormat As Boolean
        Dim nHeight As Integer
        Dim nWidth As Integer
        Dim sMode As Short

        Try
            nHeight = Me.Height
            nWidth = Me.Width

            ' Any nonzero nFull gives mode 2, which has no case, so nothing moves.
            If nFull <> 0 Then
                sMode = 2
            Else
                If globalVarsGL.bFCFlag Then
                    sMode = 1
                Else
                    sMode = 0
                End If
            End If

            Select Case sMode
                Case 0
                    bBigFormat = False
                    ' cbo2 is sent behind the other controls when no currency is shown and brought
                    ' to the front in mode 1.
                    cbo2.SendToBack()

                    If bOptimizedFS Then
                        pnl4.Top = 137
                        pnl.Height = 322

                        cmd7.Top = 220
                        cmd8.Top = 220
                        cmd13.Top = 220

                        'Financial Super Optimized
                        cbo6.Top = 223
                        lbl58.Top = 226
                    Else
                        pnl4.Top = 111
                        pnl.Height = 262

                        cmd7.Top = 179
                        cmd8.Top = 179
                        cmd13.Top = 179

                        cbo6.Top = 181
                        lbl58.Top = 184
                    End If
                Case 1
                    bBigFormat = True
                    cbo2.BringToFront()

                    If bOptimizedFS Then

                        pnl4.Top = 187
                        pnl.Height = 322


                        cmd7.Top = 260
                        cmd8.Top = 260
                        cmd13.Top = 260

                        'Financial Super Optimized
                        cbo6.Top = 264
                        lbl58.Top = 267
                    Else
                        pnl4.Top = 152
                        pnl.Height = 300

                        cmd7.Top = 217
                        cmd8.Top = 217
                        cmd13.Top = 217

                        cbo6.Top = 219
                        lbl58.Top = 222
                    End If

            End Select

        Catch exc As Exception
        End Try
    End Sub

End Class
