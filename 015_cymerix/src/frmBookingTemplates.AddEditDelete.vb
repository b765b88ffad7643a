' Runs the add, edit, delete and cancel flow of the booking template form, along with the account,
' currency and VAT checks behind its entry panel. AddData and EditData open the panel; EditData
' and DelData first take a multiuser entry on the template key in sRecord through IsItOkayToEnter,
' and CancelEditAdd or DelData release it through ExitOpenForms. The account fields txt0 and txt1
' are looked up in MLG001, and ReadAccount caches each side's account attributes in the shared
' sAcct*1/sAcct*2 fields, which ClearReadAccount resets. bVATFlag and globalVarsGL.bFCFlag are
' derived from those cached values and decide, through EnableVATFields and ChangeFormat, which VAT
' and foreign-currency controls are visible and how tall the form is.
Option Compare Text
Option Strict Off
Option Explicit On
Partial Public Class frmBookingTemplates
	Inherits System.Windows.Forms.Form
#Region "Class Functions"

	''' <summary>
	''' Returns True only when the panel's txt{shIndex} holds "DIV" or an account number found in
	''' MLG001. When the account is not found, it shows message 296, selects the field's text and
	''' refocuses it so the user can retype. Any exception, including one from a lookup that returns
	''' no view, leaves the result False.
	''' </summary>
	Private Function ValidateAcctNo(ByVal shIndex As Short) As Boolean

		Dim rsAccounts As DataView = Nothing
		Dim sGLAcct As String
		Dim bFlag As Boolean

		Try


			sGLAcct = Trim(Me.Controls("pnl").Controls("txt" & shIndex).Text)

			' Option Compare Text makes this comparison case-insensitive, so "div" also passes
			' without a lookup.
			If sGLAcct = "DIV" Then
				ValidateAcctNo = True
				Return ValidateAcctNo
			End If

			bFlag = modSFunctions.FindADORecord(0, 1, rsAccounts, "MLG001", "Chanum", "::" & sGLAcct)

			If rsAccounts.Count = 0 Then
				Beep()
				MsgBox(g_Messages.ShowMessage(296), MsgBoxStyle.Exclamation)
				CType(Me.Controls("pnl").Controls("txt" & shIndex), TextBox).SelectionStart = 0
				CType(Me.Controls("pnl").Controls("txt" & shIndex), TextBox).SelectionLength = CInt(F.Length(CType(Me.Controls("pnl").Controls("txt" & shIndex), TextBox).Text))
				Me.Controls("pnl").Controls("txt" & shIndex).Focus()
				Exit Function
			End If

			' Reached only when at least one MLG001 row matched the typed account.
			ValidateAcctNo = True

		Catch myexc As Exception

		End Try


	End Function

	''' <summary>
	''' Resets the cached attributes of both sides, where suffix 1 is the debit field txt0 and
	''' suffix 2 is the credit field txt1, as filled by ReadAccount. A later ReadAccount therefore
	''' starts from no VAT code, so its VAT-side rule is not skewed by a previous template.
	''' </summary>
	Private Sub ClearReadAccount()

		Try

			sAcctNum1 = ""
			bAcctValid1 = False
			bAcctAllowFC1 = False
			sAcctFCCode1 = ""
			sAcctVATCode1 = ""
			sAcctType1 = ""

			sAcctNum2 = ""
			bAcctValid2 = False
			bAcctAllowFC2 = False
			sAcctFCCode2 = ""
			sAcctVATCode2 = ""
			sAcctType2 = ""

		Catch myExc As Exception

		End Try

	End Sub

	''' <summary>
	''' Leaves add or edit mode, releases the multiuser entry, and returns the form to list browsing
	''' with the panel disabled and the cached accounts cleared.
	''' </summary>
	Private Sub CancelEditAdd()

		Try

			' AddData sets Tag "1" and EditData sets "0". An add never locked a real key, so it
			' exits with "-2"; an edit releases the key held in sRecord.
			If lblOption.Tag = "1" Then
				bFlag = g_DataEx.ExitOpenForms("BookingTemplates", "-2") 'Exit in any case
			Else
				bFlag = g_DataEx.ExitOpenForms("BookingTemplates", sRecord)
			End If

			lst.Enabled = True
			lst.Focus()

			cmd0.Enabled = True
			cmd2.Enabled = True
			SetEditDelButtons()

			ClearForm2()

			cmd5.Enabled = False
			cmd6.Enabled = False
			pnl.Enabled = False
			SetButtonDefaults()
			ClearReadAccount()

			If txt0.Enabled Then
				txt0.Focus()
			End If

		Catch myExc As Exception

		End Try

	End Sub


	''' <summary>
	''' Deletes the template selected in the list, both from the BookingTemplates table and from the
	''' list. The template is skipped when another user holds it.
	''' </summary>
	Private Sub DelData()

		Dim tError As ErrorStruct
		Dim rsBooking As DataView = Nothing
		Dim lPos, lCnt As Short
		Dim sBookingTemplate As String
		Dim lHandle As Short


		Dim ihasSuccess As Boolean
		Dim shReturn As Short

		Try

			lCnt = lst.SelectedIndex

			If lCnt >= 0 Then
				sBookingTemplate = lst.Text
				' The key is the text before the first tab, e.g. "07<tab>Rent" gives "07". With no
				' tab, or a tab in the first position, it falls back to the first two characters.
				lPos = InStr(sBookingTemplate, vbTab, CompareMethod.Text)
				If lPos > 1 Then
					sBookingTemplate = F.Left(sBookingTemplate, lPos - 1)
				Else
					sBookingTemplate = F.Left(sBookingTemplate, 2)
				End If
				'Mulitiuser
				sRecord = sBookingTemplate
				' When the multiuser check refuses entry, nothing is deleted and the list stays
				' unchanged.
				With g_DataEx
					If .IsItOkayToEnter("BookingTemplates", sRecord, bMango) Then
					Else
						Exit Sub
					End If
				End With

				ihasSuccess = FindADORecord(0, 1, rsBooking, "BookingTemplates", "Nr", sBookingTemplate)


				' A single WHERE condition Nr = key is built. The row is deleted only if the
				' lookup found it.
				If rsBooking.Count > 0 Then
					lHandle = 0

					ReDim arrWhere(lHandle)
					arrWhere(lHandle).Name = "Nr"


					arrWhere(lHandle).Value = " = " & Format(sBookingTemplate, "")

                    BLLDF.DeleteData(1, "BookingTemplates", arrWhere)
				End If


				' The list item is removed whether or not a table row existed. Selection stays at
				' the same position, or moves to the new last item when the removed one was last,
				' e.g. 3 items with index 2 removed selects index 1.
				lst.Items.RemoveAt(lCnt)
				lblCount.Text = lst.Items.Count
				If lst.Items.Count > 0 Then
					If lst.Items.Count > lCnt Then
						lst.SelectedIndex = lCnt
					Else
						lst.SelectedIndex = lst.Items.Count - 1
					End If
				End If
				SetEditDelButtons()
				SetButtonDefaults()
				bFlag = g_DataEx.ExitOpenForms("BookingTemplates", sRecord)
			End If

		Catch myError As Exception
			' ShowErrors decides the outcome: a return of 1 continues after the Try block, and any
			' other value shows message 342 and leaves the Sub.
			tError.nErrorCode = Err.Number
			tError.sErrorMess = Err.Description
			shReturn = ShowErrors(tError)
			If shReturn = 1 Then
				Exit Try
			Else
				sBookingTemplate = g_Messages.ShowMessage(342)
				MsgBox(sBookingTemplate, MsgBoxStyle.Information)
				Exit Sub
			End If
		End Try

	End Sub


	''' <summary>
	''' Loads the template whose key is in sNr into the panel for editing, after taking the
	''' multiuser entry. A key that is not found releases the entry again, so no lock is left
	''' behind.
	''' </summary>
	Private Sub EditData()

		Dim rsBooking As DataView = Nothing
		Dim rsData As DataRowView
		Dim bFlag As Boolean

		Dim lastRecord As Short
		Dim shIndex As Short

		Dim sBookingTemplate As String

		Try


			lastRecord = My.Forms.frmTablesList.grd.RowCount
			ClearForm2()

			If lastRecord >= 0 Then

				sBookingTemplate = sNr
				sRecord = sBookingTemplate

				'ADDED FOR MULTIUSER
				With g_DataEx
					If .IsItOkayToEnter("BookingTemplates", sRecord, bMango) Then


					Else
						Exit Sub
					End If
				End With


				' ClearForm2 ran above, so the fields are empty when this lookup finds nothing.
				bFlag = FindADORecord(0, 1, rsBooking, "BookingTemplates", "Nr", sBookingTemplate)
				If rsBooking.Count = 0 Then
					bFlag = g_DataEx.ExitOpenForms("BookingTemplates", sRecord)
					Exit Sub
				End If


				rsData = rsBooking(0)

				txt2.Text = Format(rsData.Item("Nr").ToString, "{0}")
				' The Tag keeps the loaded key next to the editable text, so later code can
				' compare against the key that was opened.
				txt2.Tag = Format(rsData.Item("Nr").ToString, "{0}")
				lst.Enabled = False

				txt0.Text = Format(rsData.Item("BkgDebit").ToString, "{0}")
				' ReadAccount must run right after each account field is filled, because it reads
				' the account number from that text box. The debit side goes first, so its VAT
				' code takes priority over the credit side's.
				ReadAccount(0)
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

				txt1.Text = Format(rsData.Item("BkgCredit").ToString, "{0}")
				ReadAccount(1)

				txt9.Text = Format(rsData.Item("BkgCCDebit").ToString, "{0}")
				txt11.Text = Format(rsData.Item("BkgCCCredit").ToString, "{0}")
				txt10.Text = Format(rsData.Item("BkgCODebit").ToString, "{0}")
				txt12.Text = Format(rsData.Item("BkgCOCredit").ToString, "{0}")

				txt3.Text = Format(rsData.Item("BkgText").ToString, "{0}")
				txt5.Text = Format(rsData.Item("BkgAmount"), "Standard")
				' The stored VAT code overwrites the code derived from the accounts above.
				txt4.Text = Format(rsData.Item("BkgVatCode").ToString, "{0}")
				' Currency, exchange rate and foreign amount are loaded only when the template has
				' a currency code; otherwise they keep the cleared values.
				If Format(rsData.Item("BkgFCCode").ToString, "{0}") <> "" Then
					cbo0.Text = Format(rsData.Item("BkgFCCode").ToString, "{0}")
					txt8.Text = Format(rsData.Item("BkgExchRate"), "#,##0.0000")
					txt13.Text = Format(rsData.Item("BkgFCAmount"), "Standard")
				End If

				txt7.Text = Format(rsData.Item("BkgVatBase"), "Standard")
				cboVAT.Items.Add(Format(rsData.Item("BkgVatPercent").ToString, "{0}"))
				cboVAT.SelectedIndex = 0
				msk0.Text = Format(rsData.Item("Date Entered"), globalvars.g_sDateFormat)
				' Tag "0" marks edit mode, so CancelEditAdd releases sRecord rather than "-2".
				lblOption.Tag = "0"
				For shIndex = 0 To 4
					Me.Controls("cmd" & shIndex).Enabled = False
				Next shIndex
				cmd5.Enabled = True
				cmd6.Enabled = False
				pnl.Enabled = True

				SetButtonDefaults()

				' With a DIV account, one foreign-currency-capable side is enough for the currency
				' layout. Between two real accounts, both sides must allow foreign currency.
				If txt0.Text = "DIV" Or txt1.Text = "DIV" Then
					If bAcctAllowFC1 Or bAcctAllowFC2 Then
						globalVarsGL.bFCFlag = True
						ChangeFormat(0)
					End If
				Else
					If bAcctAllowFC1 And bAcctAllowFC2 Then
						globalVarsGL.bFCFlag = True
						ChangeFormat(0)
					End If
				End If

				' A DIV side means the template is a split booking, so both split check boxes are
				' set and the split lines are loaded through LoadMultiRec.
				If txt0.Text = "DIV" Or txt1.Text = "DIV" Then
					ChkSingleBooking.Checked = True
					chkEditSplit.Checked = True
					LoadMultiRec()
				End If

				rsData = Nothing

			End If


		Catch myExc As Exception

		End Try

    End Sub

	''' <summary>
	''' Looks up the account typed in txt{Index} and caches its attributes: Index 0 fills the
	''' suffix-1 fields and any other index fills suffix 2. The code reads row 0 without checking
	''' the count, so an unknown account raises an exception, which is caught, and the cache stays
	''' partly filled.
	''' </summary>
	Private Sub ReadAccount(ByVal Index As Short)
		Dim rsAccounts As DataView = Nothing
		Dim bFlag As Boolean

		Try


			bFlag = FindADORecord(0, 1, rsAccounts, "MLG001", "Chanum", "::" & Me.Controls("pnl").Controls("txt" & Index).Text, "", False)
			If Index = 0 Then
				sAcctNum1 = rsAccounts(0).Item("ChaNum")
				bAcctValid1 = True
				bAcctAllowFC1 = rsAccounts(0).Item("ChaAllowFC")
				sAcctFCCode1 = Format(rsAccounts(0).Item("ChaFCCode").ToString, "{0}")
				sAcctVATCode1 = Format(rsAccounts(0).Item("ChaVATCat").ToString, "{0}")
				sAcctType1 = Format(rsAccounts(0).Item("ChaType").ToString, "{0}")
			Else
				sAcctNum2 = rsAccounts(0).Item("ChaNum")
				bAcctValid2 = True
				bAcctAllowFC2 = rsAccounts(0).Item("ChaAllowFC")
				sAcctFCCode2 = Format(rsAccounts(0).Item("ChaFCCode").ToString, "{0}")
				' Only one side supplies a VAT code. If the debit account already has one, the
				' credit side's code is blanked; e.g. debit "V1" and credit "V2" keep "V1" only.
				If F.Length(sAcctVATCode1) = 0 Then
					sAcctVATCode2 = Format(rsAccounts(0).Item("ChaVATCat").ToString, "{0}")
				Else
					sAcctVATCode2 = ""
				End If
				sAcctType2 = Format(rsAccounts(0).Item("ChaType").ToString, "{0}")
			End If

            ' Any VAT code switches to the compact layout, with the foreign-currency flag off, and
            ' shows the VAT fields.
            If ((Len(sAcctVATCode1) > 0) Or (Len(sAcctVATCode2) > 0)) Then
                bVATFlag = True
                globalVarsGL.bFCFlag = False
                ChangeFormat(0)
                EnableVATFields(True)
            Else
                bVATFlag = False
                EnableVATFields(False)
            End If

			' The flag is set after ChangeFormat above, so the layout stays compact until a caller
			' runs ChangeFormat again; e.g. a VAT debit account with an FC credit account ends
			' with bVATFlag and bFCFlag both True.
			If bAcctAllowFC1 Or bAcctAllowFC2 Then
				globalVarsGL.bFCFlag = True
			End If


		Catch myExc As Exception

		End Try

	End Sub

	''' <summary>
	''' Shows or hides the VAT code, VAT base and VAT rate controls together, and resets the VAT
	''' label to 0 in both cases.
	''' </summary>
	Private Sub EnableVATFields(ByVal bWhatMode As Boolean)

		Try

			txt4.Visible = bWhatMode
			txt7.Visible = bWhatMode
			cboVAT.Visible = bWhatMode
			lblVAT3.Text = 0

		Catch myExc As Exception

		End Try

	End Sub


	''' <summary>
	''' Sizes the form for foreign-currency entry. An nFull of 0 follows globalVarsGL.bFCFlag, while
	''' a nonzero nFull maps to mode 2, which matches no Case, so nothing changes.
	''' </summary>
	Private Sub ChangeFormat(ByVal nFull As Short)

		Dim bFCChange As Boolean

		Dim MyHeight As Integer
		Dim MyWidth As Integer
		Dim nMode As Short

		Try

			MyHeight = Me.Height
			MyWidth = Me.Width
			Select Case nFull
				Case Is <> 0
					nMode = 2
				Case Else
					If globalVarsGL.bFCFlag Then
						nMode = 1
					Else
						nMode = 0
					End If
			End Select

			' Mode 0 hides the exchange rate, foreign amount and currency box at height 160/111.
			' Mode 1 shows them at 215/161.
			Select Case nMode
				Case 0
					bFCChange = False
					txt8.Visible = False
					txt13.Visible = False
					cbo0.Visible = False
					Me.Height = 160
					pnl.Height = 111
				Case 1
					bFCChange = True
					txt8.Visible = True
					txt13.Visible = True
					cbo0.Visible = True
					Me.Height = 215
					pnl.Height = 161
			End Select

		Catch myExc As Exception

		End Try

	End Sub

	''' <summary>
	''' Opens an empty panel for a new template and locks the list and the command buttons 0–4 until
	''' CancelEditAdd or the save path runs.
	''' </summary>
	Private Sub AddData()

		Dim shIndex As Short

		Try

			' Call the clearForm sub.
			lblOption.Tag = "1"
			' Tag "1" is set before the form is cleared, so CancelEditAdd knows this was an add.
			ClearForm2()

			For shIndex = 0 To 4
				Me.Controls("cmd" & shIndex).Enabled = False
			Next shIndex
			lst.Enabled = False
			cmd5.Enabled = True

			cmd6.Enabled = False
			pnl.Enabled = True
			txt0.Focus()
			SetButtonDefaults()

		Catch myExc As Exception

		End Try

    End Sub

	''' <summary>
	''' Clears the panel's text boxes txt0 to txt13: the two amount fields get a formatted zero and
	''' index 6 is skipped. It also clears sFWCode and disables cmd6.
	''' </summary>
	Private Sub ClearForm2()
		Dim i As Short

		Try

			For i = 0 To 13
				Select Case i
					Case 5
						txt5.Text = Format(0, "Standard")
					Case 13
						txt13.Text = Format(0, "Standard")
					Case 6
						'do nothing
					Case Else
						Me.Controls.Item("pnl").Controls.Item("txt" & i).Text = ""
				End Select
			Next i
			sFWCode = ""
			cmd6.Enabled = False

		Catch myExc As Exception

		End Try

	End Sub

	''' <summary>
	''' Only cbo0 is wired to this handler, so Case 0 is the only branch that runs.
	''' </summary>
	Private Sub cbo_Click(ByVal sender As Object, ByVal eventArgs As System.EventArgs) Handles cbo0.Click
		Dim Index As Short = F.GVal(sender.name)

		Try

			Select Case Index
				Case 0
					' The currency is checked only when its text differs from the value kept in
					' Tag and is not empty.
					If cbo0.Text <> Format(cbo0.Tag, "{0}") Then
						If Len(cbo0.Text) > 0 Then
							CheckFCCode()
						End If
					End If
					' An exchange rate is fetched only when foreign currency is active and the box
					' is enabled. The rate and amount fields are enabled either way.
					If globalVarsGL.bFCFlag And cbo0.Enabled Then
						GetExchRate()
					End If
					txt8.Enabled = True
					txt13.Enabled = True
			End Select

		Catch myExc As Exception

		End Try

    End Sub

    ''' <summary>
    ''' Rejects a currency missing from the Currencies table with message 360, then resets the box
    ''' to the company currency and refocuses it.
    ''' </summary>
    Private Sub CheckFCCode()

        Dim rsCurr As DataView = New DataView
        Dim sCurr As String
        Dim bFlag As Boolean

        Try


            sCurr = cbo0.Text
            bFlag = FindADORecord(0, 0, rsCurr, "Currencies", "Currency", "::" & sCurr)
            If rsCurr.Count = 0 Then
                Beep()
                MsgBox(g_Messages.ShowMessage(360), MsgBoxStyle.Exclamation)
                cbo0.Text = globalvars.g_sCompanyCurrency
                cbo0.Focus()
                Exit Sub
            End If

        Catch myExc As Exception
        End Try

    End Sub

	''' <summary>
	''' Selects all text on the first click into an empty selection, then sets bSelect. Once bSelect
	''' is True, clicks leave the caret where the user put it.
	''' </summary>
	Private Sub txt_Click(ByVal sender As Object, ByVal eventArgs As System.EventArgs) Handles txt0.Click, txt1.Click, txt2.Click, txt10.Click, txt11.Click, txt12.Click, txt13.Click, txt3.Click, txt4.Click, txt5.Click, txt7.Click, txt8.Click, txt9.Click

        Dim sselected As String
        Dim txtSender As TextBox = CType(sender, TextBox)

		Try

			If bSelect = False Then
				sselected = txtSender.SelectedText

                If sselected.Trim.Length = 0 Then
                    txtSender.SelectAll()
                    bSelect = True
                End If
			End If

		Catch myexc As Exception
		End Try

    End Sub

    ''' <summary>
    ''' Prepares each panel text box on focus. Btn0/Btn1 are disabled first and re-enabled only for
    ''' an empty account pair.
    ''' </summary>
    Private Sub txt_GotFocus(ByVal sender As Object, ByVal eventArgs As System.EventArgs) Handles txt0.GotFocus, txt1.GotFocus, txt2.GotFocus, txt10.GotFocus, txt11.GotFocus, txt12.GotFocus, txt13.GotFocus, txt3.GotFocus, txt4.GotFocus, txt5.GotFocus, txt7.GotFocus, txt8.GotFocus, txt9.GotFocus
        Dim Index As Short


		Try

			Btn0.Enabled = False
			Btn1.Enabled = False

			Index = F.GVal(sender.name)

			Select Case Index
				Case 0, 1
					' Only when both account fields are empty are the VAT fields hidden and the
					' button enabled that belongs to the focused field: Btn0 for txt0, Btn1 for
					' txt1.
					If txt0.Text = "" And txt1.Text = "" Then
						EnableVATFields(False)
						Select Case Index
							Case 0
								Btn0.Enabled = True
								Btn1.Enabled = False
							Case 1
								Btn0.Enabled = False
								Btn1.Enabled = True
						End Select
					Else
						Btn0.Enabled = False
						Btn1.Enabled = False
					End If

				Case 5, 8, 13

					' An empty amount, rate or foreign-amount field is refilled with F.GVal of its
					' text before editing.
					If F.Length(Me.Controls("pnl").Controls("txt" & Index).Text) = 0 Then
						Me.Controls("pnl").Controls("txt" & Index).Text = F.GVal(Me.Controls("pnl").Controls("txt" & Index).Text)
					End If

					' With sFWCode set, the current amount, rate and foreign amount are copied
					' into sCOC, sExch and sFC as they stood on entry to the field.
					If F.Length(sFWCode) > 0 Then
						sCOC = txt5.Text
						sExch = txt8.Text
						sFC = txt13.Text
					End If
			End Select

			' Runs for every index, so typing replaces the whole value.
			CType(sender, TextBox).SelectAll()

		Catch myExc As Exception
		End Try

	End Sub

	''' <summary>
	''' Validates the account typed in txt{Index} and, when it is usable, caches it, shows the VAT
	''' fields and calls CheckAcct2. For the debit side it also fetches an exchange rate. A
	''' deactivated account shows message 658, and unknown non-DIV text shows message 359.
	''' </summary>
	Private Sub CheckAcct1(ByVal Index As Short)

		Dim bFlag As Boolean
		Dim rsAccounts As DataView = Nothing
		Dim bDeactivate As Boolean
		Dim bAllowFC As Boolean
		Dim code As Boolean

		bDeactivate = False
		bAllowFC = False
		Try

            code = True
			bFlag = FindADORecord(0, 1, rsAccounts, "MLG001", "Chanum", "::" & Me.Controls("pnl").Controls("txt" & Index).Text)
			' In Edit mode a found account's VAT category is stored for its side before the checks
			' below.
			If lblMode.Text = "Edit" AndAlso rsAccounts.Count > 0 Then
				If Index = 0 Then
					sAcctVATCode1 = Format(rsAccounts(0).Item("ChaVATCat").ToString, "{0}")
					If ((F.Length(sAcctVATCode1) = 0) = F.Length(Format(rsAccounts(0).Item("ChaVATCat").ToString, "{0}"))) Then
                        code = False
					End If
				Else
					sAcctVATCode2 = Format(rsAccounts(0).Item("ChaVATCat").ToString, "{0}")
					If ((F.Length(sAcctVATCode2) = 0) = F.Length(Format(rsAccounts(0).Item("ChaVATCat").ToString, "{0}"))) Then
                        code = False
					End If
				End If
			End If
			' Unreadable Deactivate or ChaAllowFC values count as False, so such an account is
			' treated as active without foreign currency.
			If rsAccounts.Count <> 0 And code Then
				Try
					bDeactivate = cymerix.g_DataFunctions.GetBoolean(rsAccounts(0).Item("Deactivate").ToString)
				Catch myexc As Exception
					bDeactivate = False
				End Try
				Try
					bAllowFC = cymerix.g_DataFunctions.GetBoolean(rsAccounts(0).Item("ChaAllowFC").ToString)
				Catch myexc As Exception
					bAllowFC = False
				End Try

				If bDeactivate Then                              'Account deactivated -> no entries
					Beep()
					MsgBox(g_Messages.ShowMessage(658), MsgBoxStyle.Exclamation)
					pnl.Controls.Item("txt" & Index).Focus()
					ChangeFormat(0)
				Else
                    ' In the Financial Lite mode, an account that allows foreign currency is
                    ' refused with message 671. Otherwise both modes take the same ReadAccount,
                    ' VAT, CheckAcct2 path.
                    If globalvars.bFinancialLite Then
                        If bAllowFC = False Then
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
                            ' Only the debit side triggers GetExchRate. Both sides call
                            ' CheckAcct2.
                            If Index = 0 Then
                                CheckAcct2(Index)
                                GetExchRate()
                            Else
                                CheckAcct2(Index)
                            End If
                        Else
                            Beep()
                            MsgBox(g_Messages.ShowMessage(671), MsgBoxStyle.Exclamation, globalvars.g_sAppTitle)
                            pnl.Controls.Item("txt" & Index).Focus()
                        End If
                    Else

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
                        If Index = 0 Then
                            CheckAcct2(Index)
                            GetExchRate()
                        Else
                            CheckAcct2(Index)
                        End If
                    End If
                    End If
			Else
				'DIV oder GVAL (wenn geschlossenes Konto entgegen DEBI/CRE Param.)
                If Me.Controls("pnl").Controls("txt" & Index).Text = "DIV" Then
                    ' A DIV side is read as a split account and still goes through CheckAcct2.
                    ReadDIVAccount(Index, True)
                    CheckAcct2(Index)
                Else

                    ' An empty field gets ReadDIVAccount(Index, False) but no message. Only
                    ' non-empty unknown text shows message 359.
                    If code = True Then
                        ReadDIVAccount(Index, False)
                    End If
                    If F.Length(Me.Controls("pnl").Controls("txt" & Index).Text) > 0 Then
                        If code Then
                            Beep()
                            MsgBox(g_Messages.ShowMessage(359), MsgBoxStyle.Exclamation)
                        End If
                    End If
                End If
                ' Every not-found or DIV outcome recalculates the layout from the current
                ' foreign-currency flag.
                ChangeFormat(0)

            End If

        Catch myexc As Exception
        End Try

    End Sub

#End Region
End Class
