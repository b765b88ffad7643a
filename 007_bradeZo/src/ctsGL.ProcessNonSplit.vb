Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic
Imports System.Math
Imports System

Partial Public Class ctsGL

#Region " ** SubRoutines|Functions ** "
	''' <summary>
	''' Sets Bkgvouseqvat on each MLG005T row of one voucher, updating rows one at a time by
	''' BkgTranNr, Bkgvoucher and Bkgvouchseq. Row index i of dvMLG005T is taken to be Bkgvouchseq i
	''' + 1, so the view must be sorted by sequence with no gaps. Any exception is caught and the
	''' function returns False, and rows already updated stay updated.
	''' </summary>
	Private Function ProcessNonSplit(ByVal dvMLG005T As DataView, _
									ByVal lTranNr As Integer, _
									ByVal lVoucher As Integer) As Boolean
		Dim Success As Boolean
		Dim l_lVouchseqCrd As Long
		Dim l_nAmountType As Integer
		Dim l_bVATLineFound As Boolean
		Dim l_bDoNotUpdate As Boolean

		Try

			Dim objCreateStructure As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
			Dim strSQLString As String

			Dim l_nVouchSeq As Integer
			Dim l_nCounter As Integer

			Dim l_sEnteredBy As String
			Dim l_nDebitAmount As Double
			Dim l_nCreditAmount As Double
			Dim l_nBasicVATAmount As Double

			'Handled with just one OL entry line when only two ML entries exist for a given report
			If dvMLG005T.Count = 2 Then
				' With exactly two rows only sequence 1 is cleared, and sequence 2 is left as it
				' is.
				l_nVouchSeq = 1

				'Updates Vouchseqvat to 0
				objCreateStructure.SetSQLFields("Bkgvouseqvat", Nothing, 0)

				'Get the Field and Where Array
				arrField = Nothing
				arrField = objCreateStructure.GetSQLFields()

				'Where variables
				'BkgTranNr
				ReDim Preserve arrWhere(0)

				arrWhere(0).Name = "BkgTranNr"
				arrWhere(0).Value = " = " & lTranNr

				'appends the arrWhere array with vouchnr
				ReDim Preserve arrWhere(1)
				arrWhere(1).Name = "Bkgvoucher"
				arrWhere(1).Value = " = " & lVoucher

				'appends the arrWhere array with VouchSeq
				ReDim Preserve arrWhere(2)
				arrWhere(2).Name = "Bkgvouchseq"
				arrWhere(2).Value = " = " & l_nVouchSeq

				strSQLString = "SELECT * FROM MLG005T Where BkgTranNr= " & lTranNr & _
								" AND Bkgvoucher = " & lVoucher & _
								" AND Bkgvouchseq = " & l_nVouchSeq & _
								" Order By BkgVouchseq;"

				'Update MLG005T with 0 for Vouchseqvat
				BLLDF.UpdateDataWithValidation(1, arrField, "MLG005T", arrWhere, strSQLString)

				Success = True
				Exit Try
			End If


			'----------------------------------------------------------------
			'Get the User who entered this OL Transaction
			'If a user is AP PRO, amounts are handled in a different way
			'to keep backward compatibility.
			'They process only one line in their OL Postings

			l_sEnteredBy = Format(dvMLG005T.Item(0).Item("Entered By").ToString, "{0}")

			l_bDoNotUpdate = False

			' Only the first row's Entered By is checked, with an exact, case-sensitive match.
			If l_sEnteredBy = "AP PRO" Then

				l_nBasicVATAmount = g_DataFunctions.GetValue(Format(dvMLG005T.Item(0).Item("BkgVATBase").ToString, "{0}"), False)
				l_nDebitAmount = g_DataFunctions.GetValue(Format(dvMLG005T.Item(0).Item("BkgAmountDebit").ToString, "{0}"), False)
				l_nCreditAmount = g_DataFunctions.GetValue(Format(dvMLG005T.Item(0).Item("BkgAmountcredit").ToString, "{0}"), False)

				' Holds only when the first row has a VAT base but no debit and no credit. For
				' example, debit 0, credit 0 and base 100 gives True.
				l_bDoNotUpdate = (l_nDebitAmount = 0 And l_nCreditAmount = 0 And l_nBasicVATAmount <> 0)

			End If

			'If l_bDoNotUpdate then only a VAT base and no Amounts to process
			If l_bDoNotUpdate Then

				l_nVouchSeq = 1
				' The last row is taken as the VAT line.
				l_nCounter = dvMLG005T.Count - 1

				l_lVouchseqCrd = dvMLG005T.Item(l_nCounter).Item("Bkgvouchseq")

				' A zero sequence leaves the first row's Bkgvouseqvat unchanged rather than
				' cleared.
				If l_lVouchseqCrd <> 0 Then

					'Updates Vouchseqvat of the first line with the last line's Vouchseq
					objCreateStructure.SetSQLFields("Bkgvouseqvat", CStr(l_lVouchseqCrd), 0)

					'Get the Field and Where Array
					arrField = Nothing
					arrField = objCreateStructure.GetSQLFields()

					'Where variables
					'BkgTranNr
					ReDim Preserve arrWhere(0)

					arrWhere(0).Name = "BkgTranNr"
					arrWhere(0).Value = " = " & lTranNr

					'appends the arrWhere array with vouchnr
					ReDim Preserve arrWhere(1)
					arrWhere(1).Name = "Bkgvoucher"
					arrWhere(1).Value = " = " & lVoucher

					'appends the arrWhere array with VouchSeq
					ReDim Preserve arrWhere(2)
					arrWhere(2).Name = "Bkgvouchseq"
					arrWhere(2).Value = " = " & l_nVouchSeq

					strSQLString = "SELECT * FROM MLG005T Where BkgTranNr= " & lTranNr & _
									" AND Bkgvoucher = " & lVoucher & _
									" AND Bkgvouchseq = " & l_nVouchSeq & _
									" Order By BkgVouchseq;"

					BLLDF.UpdateDataWithValidation(1, arrField, "MLG005T", arrWhere, strSQLString)

				End If

				'Process the lines after the first to put 0 for VAT sequence
				For l_nCounter = 1 To dvMLG005T.Count - 1

					l_nVouchSeq = l_nCounter + 1

					Dim objNewCreateStructure As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

					objNewCreateStructure.SetSQLFields("Bkgvouseqvat", Nothing, 0)

					'Get the Field and Where Array
					arrField = Nothing
					arrField = objNewCreateStructure.GetSQLFields()

					'Where variables
					'BkgTranNr
					ReDim Preserve arrWhere(0)

					arrWhere(0).Name = "BkgTranNr"
					arrWhere(0).Value = " = " & lTranNr

					'appends the arrWhere array with vouchnr
					ReDim Preserve arrWhere(1)
					arrWhere(1).Name = "Bkgvoucher"
					arrWhere(1).Value = " = " & lVoucher

					'appends the arrWhere array with VouchSeq
					ReDim Preserve arrWhere(2)
					arrWhere(2).Name = "Bkgvouchseq"
					arrWhere(2).Value = " = " & l_nVouchSeq

					strSQLString = "SELECT * FROM MLG005T Where BkgTranNr= " & lTranNr & _
										" AND Bkgvoucher = " & lVoucher & _
										" AND Bkgvouchseq = " & l_nVouchSeq & _
										" Order By BkgVouchseq;"

					'Update MLG005T with 0 for Vouchseqvat
					BLLDF.UpdateDataWithValidation(1, arrField, "MLG005T", arrWhere, strSQLString)

				Next l_nCounter

			Else

				'Find the VAT line: the second or third line whose debit or credit equals the VAT base
				l_nBasicVATAmount = g_DataFunctions.GetValue(Format(dvMLG005T.Item(0).Item("BkgVATBase").ToString, "{0}"), False)
				' Only rows 1 and 2 are tested as the VAT line. A view with fewer rows throws here
				' and the function returns False.
				l_nDebitAmount = g_DataFunctions.GetValue(Format(dvMLG005T.Item(1).Item("BkgAmountDebit").ToString, "{0}"), False)
				l_nCreditAmount = g_DataFunctions.GetValue(Format(dvMLG005T.Item(1).Item("BkgAmountcredit").ToString, "{0}"), False)

				' The test uses exact Double equality. Type 1 means the VAT base sits on the debit
				' side and type 2 on the credit side.
				If l_nDebitAmount = l_nBasicVATAmount And l_nCreditAmount = 0 Then
					l_nAmountType = 1
					l_bVATLineFound = True
				ElseIf l_nCreditAmount = l_nBasicVATAmount And l_nDebitAmount = 0 Then
					l_nAmountType = 2
					l_bVATLineFound = True
				End If

				If l_bVATLineFound Then
					' When row 1 matches, row 2 is never tested.
					l_lVouchseqCrd = CLng(g_DataFunctions.GetValue(Format(dvMLG005T.Item(1).Item("Bkgvouchseq").ToString, "{0}"), False))
				Else
					l_nDebitAmount = g_DataFunctions.GetValue(Format(dvMLG005T.Item(2).Item("BkgAmountDebit").ToString, "{0}"), False)
					l_nCreditAmount = g_DataFunctions.GetValue(Format(dvMLG005T.Item(2).Item("BkgAmountcredit").ToString, "{0}"), False)

					If l_nDebitAmount = l_nBasicVATAmount And l_nCreditAmount = 0 Then
						l_nAmountType = 1
						l_bVATLineFound = True
					ElseIf l_nCreditAmount = l_nBasicVATAmount And l_nDebitAmount = 0 Then
						l_nAmountType = 2
						l_bVATLineFound = True
					End If

					If l_bVATLineFound Then
						l_lVouchseqCrd = CLng(g_DataFunctions.GetValue(Format(dvMLG005T.Item(2).Item("Bkgvouchseq").ToString, "{0}"), False))
					End If
				End If

				l_nCounter = 0
				For l_nCounter = 0 To dvMLG005T.Count - 1

					l_nVouchSeq = l_nCounter + 1

					Dim objVATCreateStructure As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

					If l_bVATLineFound Then

						If l_nAmountType = 1 Then
							' l_nDebitAmount now holds the amount on the VAT side, which is the
							' credit amount for type 2.
							l_nDebitAmount = g_DataFunctions.GetValue(Format(dvMLG005T.Item(l_nCounter).Item("BkgAmountDebit").ToString, "{0}"), False)
						Else
							l_nDebitAmount = g_DataFunctions.GetValue(Format(dvMLG005T.Item(l_nCounter).Item("BkgAmountcredit").ToString, "{0}"), False)
						End If

						' A row is linked only if its VAT-side amount is nonzero and differs from
						' the base. The VAT line and any other row equal to the base are cleared.
						' For example, with base 100, type 1 and debits 500, 100, 0, the first row
						' is linked and the other two are cleared.
						If l_nDebitAmount <> 0 And l_nDebitAmount <> l_nBasicVATAmount Then

							' If the VAT line's sequence is 0, the row is left untouched rather
							' than cleared.
							If l_lVouchseqCrd <> 0 Then

								'Updates Vouchseqvat with the VAT line's Vouchseq
								objVATCreateStructure.SetSQLFields("Bkgvouseqvat", CStr(l_lVouchseqCrd), 0)

								'Get the Field and Where Array
								arrField = Nothing
								arrField = objVATCreateStructure.GetSQLFields()

								'Where variables
								'BkgTranNr
								ReDim Preserve arrWhere(0)

								arrWhere(0).Name = "BkgTranNr"
								arrWhere(0).Value = " = " & lTranNr

								'appends the arrWhere array with vouchnr
								ReDim Preserve arrWhere(1)
								arrWhere(1).Name = "Bkgvoucher"
								arrWhere(1).Value = " = " & lVoucher

								'appends the arrWhere array with VouchSeq
								ReDim Preserve arrWhere(2)
								arrWhere(2).Name = "Bkgvouchseq"
								arrWhere(2).Value = " = " & l_nVouchSeq

								strSQLString = "SELECT * FROM MLG005T Where BkgTranNr= " & lTranNr & _
												" AND Bkgvoucher = " & lVoucher & _
												" AND Bkgvouchseq = " & l_nVouchSeq & _
												" Order By BkgVouchseq;"

								BLLDF.UpdateDataWithValidation(1, arrField, "MLG005T", arrWhere, strSQLString)

							End If

						Else

							objVATCreateStructure.SetSQLFields("Bkgvouseqvat", Nothing, 0)

							'Get the Field and Where Array
							arrField = Nothing
							arrField = objVATCreateStructure.GetSQLFields()

							'Where variables
							'BkgTranNr
							ReDim Preserve arrWhere(0)

							arrWhere(0).Name = "BkgTranNr"
							arrWhere(0).Value = " = " & lTranNr

							'appends the arrWhere array with vouchnr
							ReDim Preserve arrWhere(1)
							arrWhere(1).Name = "Bkgvoucher"
							arrWhere(1).Value = " = " & lVoucher

							'appends the arrWhere array with VouchSeq
							ReDim Preserve arrWhere(2)
							arrWhere(2).Name = "Bkgvouchseq"
							arrWhere(2).Value = " = " & l_nVouchSeq

							strSQLString = "SELECT * FROM MLG005T Where BkgTranNr= " & lTranNr & _
											" AND Bkgvoucher = " & lVoucher & _
											" AND Bkgvouchseq = " & l_nVouchSeq & _
											" Order By BkgVouchseq;"

							'Update MLG005T with 0 for Vouchseqvat
							BLLDF.UpdateDataWithValidation(1, arrField, "MLG005T", arrWhere, strSQLString)

						End If

					Else

						' No VAT line was found, so every row, including the first, is cleared.
						objVATCreateStructure.SetSQLFields("Bkgvouseqvat", Nothing, 0)

						'Get the Field and Where Array
						arrField = Nothing
						arrField = objVATCreateStructure.GetSQLFields()

						'Where variables
						'BkgTranNr
						ReDim Preserve arrWhere(0)

						arrWhere(0).Name = "BkgTranNr"
						arrWhere(0).Value = " = " & lTranNr

						'appends the arrWhere array with vouchnr
						ReDim Preserve arrWhere(1)
						arrWhere(1).Name = "Bkgvoucher"
						arrWhere(1).Value = " = " & lVoucher

						'appends the arrWhere array with VouchSeq
						ReDim Preserve arrWhere(2)
						arrWhere(2).Name = "Bkgvouchseq"
						arrWhere(2).Value = " = " & l_nVouchSeq

						strSQLString = "SELECT * FROM MLG005T Where BkgTranNr= " & lTranNr & _
										" AND Bkgvoucher = " & lVoucher & _
										" AND Bkgvouchseq = " & l_nVouchSeq & _
										" Order By BkgVouchseq;"

						'Update MLG005T with 0 for Vouchseqvat
						BLLDF.UpdateDataWithValidation(1, arrField, "MLG005T", arrWhere, strSQLString)

					End If

				Next l_nCounter

			End If

			' This is reached only if no update or read threw.
			Success = True

		Catch ex As Exception
		End Try
		Return Success
	End Function

#End Region
End Class
