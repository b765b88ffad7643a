' Option Compare Text makes string comparisons in this file ignore case. ReadAccount_Copy looks up
' the account typed in one of two panel text boxes. It caches that account's number,
' foreign-currency settings, VAT category and type into form fields, then switches VAT entry on or
' off. SaveMotherBookings builds two booking rows for the current transaction and hands each field
' array to BLLDF.AddData for table "MLG005T": one debit row for the account in txt0 and one credit
' row for the account in txt1. It reads the cached VAT codes and types and bVATFlag, so
' ReadAccount_Copy must already have run for the accounts. Exceptions in both methods are
' swallowed.
Option Compare Text
#Region "Imports Statements"
Option Strict Off
Option Explicit On
#End Region

Partial Public Class frmRecording
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Index 0 fills the account-one fields and any other value fills the account-two fields. The
	''' key is the text of "txt" &amp; Index inside pnl1 of grp3, prefixed with "::". Both VAT codes
	''' are cleared first, so the VAT check below only sees the code of the account just read.
	''' </summary>
	Private Sub ReadAccount_Copy(ByVal Index As Integer)
		Dim FoundDataView As DataView
        Dim nIsFoundRec As Boolean
        Dim RecDV As DataRowView

        Try
            FoundDataView = New DataView
            sAcctVATCode1 = ""
            sAcctVATCode2 = ""

            nIsFoundRec = modSFunctions.FindADORecord(0, 1, FoundDataView, "MLG001", "Chanum", "::" & grp3.Controls("pnl1").Controls("txt" & Index).Text, "", False)
            ' If no record matches, Item(0) throws and the empty catch discards it. The VAT codes
            ' then stay cleared and bVATFlag keeps its earlier value.
            RecDV = FoundDataView.Item(0)


            If Index = 0 Then 'account one coding
                sAcctNum1 = RecDV("ChaNum").ToString
                bAcctValid1 = True
                bAcctAllowFC1 = CBool(RecDV("ChaAllowFC").ToString)
                sAcctFCCode1 = Format(RecDV("ChaFCCode").ToString, "{0}")
                sAcctVATCode1 = Format(RecDV("ChaVATCat").ToString, "{0}")
                sAcctType1 = Format(RecDV("ChaType").ToString, "{0}")
            Else
                sAcctNum2 = RecDV("ChaNum").ToString
                bAcctValid2 = True
                bAcctAllowFC2 = CBool(RecDV("ChaAllowFC").ToString)
                sAcctFCCode2 = Format(RecDV("ChaFCCode").ToString, "{0}")
                sAcctVATCode2 = Format(RecDV("ChaVATCat").ToString, "{0}")
                sAcctType2 = Format(RecDV("ChaType").ToString, "{0}")
            End If
            ' VAT mode needs a non-blank VAT category and btn15_1 checked. ChangeFormat(0) runs
            ' only when VAT mode turns on.
            If (F.Length(Trim(sAcctVATCode1)) > 0 Or F.Length(Trim(sAcctVATCode2)) > 0) And btn15_1.Checked Then
                bVATFlag = True
                ChangeFormat(0)
                EnableVATFields(True)
            Else
                bVATFlag = False
                EnableVATFields(False)
            End If
            RecDV = Nothing

        Catch ex As Exception

        End Try


    End Sub


	'Used for Mother Transaction
	'200409_A_VAT
	Private Function SaveMotherBookings() As Boolean

        ' Returns True only after both rows reach AddData. Any exception returns the default
        ' False, and if it happens on the second pass, the first row has already been added.
        Dim dAmount As Double
        Dim dAmountVAT As Double
        Dim dVatBase As Double
        Dim dVatInclusive As Double
        Dim dFCAmount As Double
		Dim nSign As Short
		Dim nSign2 As Short
		Dim i As Short
		Dim sAcctNr As String
		Dim DataFunctions As quanoNex.CreateutField
		Dim sCC As String
		Dim sCo As String

		Try
			' Example: txt6 = 20 and txt4 = 100 give lblVAT3 = 0.2. If lblVAT1.Tag does not read
			' as true, lblAmounts shows 120, and its Tag keeps 20.
			If txt6.Visible Then
				If F.Length(txt6.Text) > 0 Then
					dVatBase = g_DataFunctions.GetValue((txt6.Text), False)
					dAmountVAT = g_DataFunctions.GetValue((txt4.Text), False)

					If dAmountVAT > 0 Then
						lblVAT3.Text = dVatBase / dAmountVAT
					Else
						lblVAT3.Text = ""
					End If

					bFlag = F.GVal(lblVAT1.Tag) Or _
								   lblVAT1.Tag = Format(True, "")
					If Not bFlag Then dAmountVAT = dAmountVAT + dVatBase


					lblAmounts.Text = dAmountVAT
					lblAmounts.Tag = dVatBase
				End If
			End If

			' dVatBase comes from lblAmounts but falls back to the txt4 amount when that label
			' holds zero. So without the block above, the base equals the amount.
			dAmountVAT = g_DataFunctions.GetValue((txt4.Text), False)
			dVatBase = g_DataFunctions.GetValue((lblAmounts.Text), False)
			If dVatBase = 0 Then
				lblAmounts.Text = dAmountVAT
				dVatBase = dAmountVAT
			End If

			dVatInclusive = g_DataFunctions.GetValue(CStr(lblAmounts.Tag), False)


			' Pass 1 writes the txt0 account against txt1, and pass 2 swaps them. A new
			' CreateutField each pass keeps fields from carrying over between rows.
			For i = 1 To 2
                DataFunctions = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
				DataFunctions.SetSQLFields("BkgTranNr", CStr(lTNr), 0) 'upgrade to int32
				' Without VAT the two rows get sequences 1 and 2; with VAT they get 1 and 3. Rows
				' whose account carries VAT also get Bkgvouseqvat 2.
				If bVATFlag = False Then
					DataFunctions.SetSQLFields("Bkgvouchseq", CStr(i), 0)
				Else
					If i = 1 Then
						DataFunctions.SetSQLFields("Bkgvouchseq", CStr(1), 0)
					Else
						DataFunctions.SetSQLFields("Bkgvouchseq", CStr(3), 0)
					End If
				End If
				DataFunctions.SetSQLFields("Bkgvouchergr", Trim(Format(cbo0.Text.ToString, "{0}")), 1)
				DataFunctions.SetSQLFields("Bkgvoucher", Trim(Format(txt2.Text.ToString, "{0}")), 0)

                ' CDate throws on text that is not a date, which ends the save through the outer
                ' catch.
                DataFunctions.SetSQLFields("Bkgentrydate", CStr(CDate(Format(msk0.Text.ToString, "{0}"))), 2)

				' When msk1 is visible but holds no valid date, Bkgvoudate is left unset.
				If msk1.Visible Then
                    If IsDate(msk1.Text) Then
                        DataFunctions.SetSQLFields("Bkgvoudate", CStr(CDate(Format(msk1.Text.ToString, "{0}"))), 2)
                    End If
                Else
                    DataFunctions.SetSQLFields("Bkgvoudate", CStr(CDate(Format(msk0.Text.ToString, "{0}"))), 2)
                End If
				DataFunctions.SetSQLFields("Bkgtext", Trim(Format(txt3.Text.ToString, "{0}")), 1)

				If bTranscientFLag Then
					DataFunctions.SetSQLFields("TFlag", CStr(lPrevTransNr), 0)
				End If

				If bVATFlag Then
					DataFunctions.SetSQLFields("BkgVATCode", Trim(Format(txt5.Text.ToString, "{0}")), 1)
					DataFunctions.SetSQLFields("BkgVATPercent", CStr(g_DataFunctions.GetValue((lblVAT3.Tag), False)), 0)

                    DataFunctions.SetSQLFields("BkgVATBase", CStr(g_DataFunctions.GetValue(txt6.Text, False)), 0)
					DataFunctions.SetSQLFields("BkgVATIncl", F.GVal(CStr(lblVAT1.Tag)) Or lblVAT1.Tag = Format(True, ""), 3)
					DataFunctions.SetSQLFields("BkgVATPaid", CStr(True), 3)
					DataFunctions.SetSQLFields("BkgVATPaidDate", CStr(CDate(Format(msk0.Text.ToString, "{0}"))), 2)
				Else
					' An empty tag is set to 0 so CBool can convert it. The tag is cleared again
					' afterwards, so pass 2 repeats the same step.
					If CStr(lblVAT1.Tag) = "" Then lblVAT1.Tag = 0
					DataFunctions.SetSQLFields("BkgVATIncl", CBool(F.GVal(CStr(lblVAT1.Tag))) Or CBool(lblVAT1.Tag) = CBool(Format(True, "")), 3)
					DataFunctions.SetSQLFields("BkgVATPaid", CStr(False), 3)
					lblVAT1.Tag = ""
				End If

				If i = 1 Then
					DataFunctions.SetSQLFields("Bkgacctnum", Trim(Format(txt0.Text.ToString, "{0}")), 1)
					DataFunctions.SetSQLFields("BkgacctnumOpp", Trim(Format(txt1.Text.ToString, "{0}")), 1)

					If bVATFlag Then

						' With account one carrying VAT and the tag true, the debit is dAmountVAT
						' - dVatInclusive, e.g. 120 - 20 = 100. If dAmountVAT is 0 while
						' dVatInclusive is not, the debit is 0 instead.
						dAmount = dAmountVAT

						If F.Length(sAcctVATCode1) > 0 Then 'AcctFrom has VAT and credited, we credit for Base only
							DataFunctions.SetSQLFields("Bkgvouseqvat", CStr(2), 0)
							If F.GVal(CStr(lblVAT1.Tag)) Or lblVAT1.Tag = Format(True, "") Then
								If F.Length(sAcctVATCode2) > 0 And Not (F.GVal(CStr(lblVAT1.Tag)) Or lblVAT1.Tag = Format(True, "")) Then
									dAmount = dVatBase
									DataFunctions.SetSQLFields("BkgAmountDebit", CStr(dAmount), 0)
								ElseIf (dAmount = 0 And dVatInclusive <> 0) Then
									DataFunctions.SetSQLFields("BkgAmountDebit", CStr(dAmount), 0)
								Else
									dAmount = dAmountVAT - dVatInclusive
									DataFunctions.SetSQLFields("BkgAmountDebit", CStr(dAmount), 0)
								End If
							Else
								DataFunctions.SetSQLFields("BkgAmountDebit", CStr(dAmount), 0)
							End If

						ElseIf F.Length(sAcctVATCode2) > 0 And Not (F.GVal(CStr(lblVAT1.Tag)) Or lblVAT1.Tag = Format(True, "")) Then
							' Reached when account one has no VAT code, account two has one, and
							' the tag is not true. The debit is then the base.
							dAmount = dVatBase
							DataFunctions.SetSQLFields("BkgAmountDebit", CStr(dAmount), 0)
						ElseIf (dAmount = 0 And dVatInclusive <> 0) Then
							' A zero txt4 amount with a non-zero inclusive value debits the
							' inclusive value, e.g. 20.
							DataFunctions.SetSQLFields("BkgAmountDebit", CStr(dVatInclusive), 0)
						Else
							DataFunctions.SetSQLFields("BkgAmountDebit", CStr(dAmount), 0)
						End If
					Else 'Account from no VAT
						dAmount = dAmountVAT
						DataFunctions.SetSQLFields("BkgAmountDebit", CStr(dAmount), 0)
					End If
					DataFunctions.SetSQLFields("BkgAmountCredit", CStr(0), 0)

				Else
					DataFunctions.SetSQLFields("Bkgacctnum", Trim(Format(txt1.Text.ToString, "{0}")), 1)
					DataFunctions.SetSQLFields("BkgacctnumOpp", Trim(Format(txt0.Text.ToString, "{0}")), 1)

					If bVATFlag Then
						dAmount = dAmountVAT
						' If account one has VAT and the tag is not true, the credit is dVatBase
						' minus dVatInclusive when account two also has VAT, e.g. 120 - 20 = 100.
						' Otherwise the credit is dVatBase alone.
						If (F.Length(sAcctVATCode1) > 0 And Not (F.GVal(CStr(lblVAT1.Tag)) Or lblVAT1.Tag = Format(True, ""))) Then
							If Len(sAcctVATCode2) > 0 Then 'Acct to has VAT and credited, we credit for Base only
								DataFunctions.SetSQLFields("Bkgvouseqvat", CStr(2), 0)
								dAmount = dVatBase - dVatInclusive
								DataFunctions.SetSQLFields("BkgAmountCredit", CStr(dAmount), 0)
							Else
								dAmount = dVatBase
								DataFunctions.SetSQLFields("BkgAmountCredit", CStr(dAmount), 0)
							End If
						Else
							If Len(sAcctVATCode2) > 0 Then 'Acct to has VAT and credited, we credit for Base only
								DataFunctions.SetSQLFields("Bkgvouseqvat", CStr(2), 0)
								' A zero amount with a non-zero inclusive value credits 0 here,
								' while the branch without account-two VAT credits the inclusive
								' value.
								If (dAmount = 0 And dVatInclusive <> 0) Then
									DataFunctions.SetSQLFields("BkgAmountCredit", CStr(dAmount), 0)
								Else
									dAmount = dVatBase - dVatInclusive
									DataFunctions.SetSQLFields("BkgAmountCredit", CStr(dAmount), 0)
								End If
							Else
								If (dAmount = 0 And dVatInclusive <> 0) Then
									DataFunctions.SetSQLFields("BkgAmountCredit", CStr(dVatInclusive), 0)
								Else
									DataFunctions.SetSQLFields("BkgAmountCredit", CStr(dAmount), 0)
								End If
							End If
						End If
					Else
						' Without VAT the credit uses dVatBase. When lblAmounts was zero, that
						' equals the txt4 amount debited on pass 1.
						dAmount = dVatBase
						DataFunctions.SetSQLFields("BkgAmountCredit", CStr(dAmount), 0)
                    End If
                    DataFunctions.SetSQLFields("BkgAmountDebit", CStr(0), 0)
                End If

				If modGLDeclares.globalVarsGL.bFCFlag Then
					sAcctNr = Trim(Format(cbo1.Text.ToString, "{0}"))
					DataFunctions.SetSQLFields("BkgFCCode", sAcctNr, 1)
					DataFunctions.SetSQLFields("BkgExchRate", CStr(g_DataFunctions.GetValue((txt7.Text), False)), 0)

					dFCAmount = g_DataFunctions.GetValue((txt8.Text), False)

                    ' The sign follows dAmount as last assigned, which on some branches differs
                    ' from the amount written to the row.
                    nSign = Math.Sign(dAmount)

					If i = 1 Then
						' For pass 1 with account type "2" or "4", a zero or positive amount makes
						' the FC amount negative. For example, dAmount 100 and txt8 50 give -50,
						' and a negative amount makes it positive. Other types keep txt8's sign.
						If sAcctType1 = "2" Or sAcctType1 = "4" Then 'Accounts Payable -
							Select Case nSign
								Case 0, 1
									dFCAmount = Math.Abs(dFCAmount) * -1
								Case -1
									dFCAmount = Math.Abs(dFCAmount)
							End Select
						End If
					Else
						' Pass 2 applies the same sign rule, but to account types "1" or "3".
						If sAcctType2 = "1" Or sAcctType2 = "3" Then
							Select Case nSign
								Case 0, 1
									dFCAmount = Math.Abs(dFCAmount) * -1
								Case -1
									dFCAmount = Math.Abs(dFCAmount)
							End Select
						End If
					End If
					DataFunctions.SetSQLFields("BkgFCAmount", CStr(dFCAmount), 0)
				Else
					' Without foreign currency, the code is empty and the rate and amount are sent
					' as vbNullString.
					DataFunctions.SetSQLFields("BkgFCCode", "", 1)
                    DataFunctions.SetSQLFields("BkgExchRate", vbNullString, 0)
                    DataFunctions.SetSQLFields("BkgFCAmount", vbNullString, 0)

                End If

                Dim testnull As String


                ' Pass 1 takes its values from txt9 and txt10, and pass 2 from txt11 and txt12.
                ' Blank values are sent as Nothing.
                If i = 1 Then
                    sCC = Trim(txt9.Text)
                    sCo = Trim(txt10.Text)
                Else
                    sCC = Trim(txt11.Text)
                    sCo = Trim(txt12.Text)
                End If
                If F.Length(sCC) > 0 Then
                    DataFunctions.SetSQLFields("BkgCC", sCC, 1)
                Else
                    DataFunctions.SetSQLFields("BkgCC", Nothing, 1)
                End If

				If F.Length(sCo) > 0 Then
					DataFunctions.SetSQLFields("BkgCo", sCo, 1)
				Else
                    DataFunctions.SetSQLFields("BkgCo", Nothing, 1)

                End If

                testnull = Nothing

                ' Now.ToShortDateString formats today's date with the current culture's pattern.
                DataFunctions.SetSQLFields("Date Entered", Now.ToShortDateString, 2)

                ' With bExchange, sEnteredByChange is used. If setting it throws, APP_SIGN is used
                ' instead, followed by " / " and g_sTempDBUser when that user name is non-empty.
                If globalvars.g_sTempDBUser <> "" Then
                    If bExchange = True Then
                        Try
                            DataFunctions.SetSQLFields("Entered By", sEnteredByChange, 1)

                        Catch ex As Exception
                            DataFunctions.SetSQLFields("Entered By", modGLDeclares.globalVarsGL.APP_SIGN & " / " & globalvars.g_sTempDBUser, 1)
                        End Try
                    Else
                        DataFunctions.SetSQLFields("Entered By", modGLDeclares.globalVarsGL.APP_SIGN & " / " & globalvars.g_sTempDBUser, 1)
                    End If
                Else
                    If bExchange = True Then
                        Try
                            DataFunctions.SetSQLFields("Entered By", sEnteredByChange, 1)
                        Catch ex As Exception
                            DataFunctions.SetSQLFields("Entered By", modGLDeclares.globalVarsGL.APP_SIGN, 1)
                        End Try
                    Else
                        DataFunctions.SetSQLFields("Entered By", modGLDeclares.globalVarsGL.APP_SIGN, 1)
                    End If
                End If

                ' Exchange bookings reuse nBkgOriginChange, falling back to 2 if setting it
                ' throws; all other bookings use origin 2.
                If bExchange = True Then
                    Try
                        DataFunctions.SetSQLFields("BkgOrigin", CStr(nBkgOriginChange), 0)
                    Catch ex As Exception
                        DataFunctions.SetSQLFields("BkgOrigin", CStr(2), 0)
                    End Try
                Else
                    DataFunctions.SetSQLFields("BkgOrigin", CStr(2), 0)
                End If
                DataFunctions.SetSQLFields("BkgVATFixed", CStr(False), 3)
                ' arrField is a form-level field overwritten on each pass. The rows are added one
                ' at a time, pass 1 before pass 2.
                arrField = Nothing
                arrField = DataFunctions.GetSQLFields
                BLLDF.AddData(1, arrField, "MLG005T")

            Next i
            Return True

        Catch ex As Exception

        End Try
    End Function
End Class
