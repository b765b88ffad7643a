' Validates, adds and totals single booking lines on frmRecording's grid grd2. SB_ValidateData
' runs the VAT calculation when requested and then each check in turn, stopping at the first one
' that returns False. The checks can leave a booking side in m_sSide for a VAT-only line.
' SB_GridAddLine packs the entry fields into a 16-column row, writing m_sSide into column 13 and
' m_dVATFC into column 14. SB_CalcTotalLabel adds or removes a line's amounts in the m_uvSBook
' running totals, reading those columns back when a line is deleted. Every method swallows
' exceptions, so a function that throws returns its default False.
Option Compare Text
Option Strict Off
Option Explicit On

Partial Public Class frmRecording
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Builds one grid row from sAcct, the passed amounts and the current entry fields, then puts
	''' it into grd2. TempList keys 0 to 15 become columns 0 to 15 in order, and mode 2 of
	''' SB_CalcTotalLabel reads columns 2, 3, 4, 6, 8, 13 and 14 back, so the two methods must keep
	''' the same layout. An exception ends the method silently and skips every step after it.
	''' </summary>
	Private Sub SB_GridAddLine(ByVal dAmtDebit As Double, ByVal dAmtCredit As Double, ByVal sAcct As String)
        Dim RowToInsert As Short
        Dim TempList As New SortedList
		
		Try
			' With existing rows the current row is the default insert position, which is the one
			' update mode uses because the position is recomputed below only when bUpdate is
			' False.
			If grd2.Rows.Count > 0 Then
				RowToInsert = grd2.CurrentRow.Index
			End If
			
			
			TempList.Add(0, sAcct)
			TempList.Add(1, Trim(txtSB1.Text))
			' Debit and credit go into columns 2 and 3 formatted in the company currency, the same
			' currency mode 2 of SB_CalcTotalLabel uses to parse them back.
			TempList.Add(2, g_DataFunctionsDB.ReturnFormattedNum4(dAmtDebit, globalvars.g_sCompanyCurrency))
			TempList.Add(3, g_DataFunctionsDB.ReturnFormattedNum4(dAmtCredit, globalvars.g_sCompanyCurrency))
			
			
			' Columns 4 to 6 hold the cbo5 code, the txtSB4 value to four decimals and the txtSB5
			' amount formatted in cbo5's currency; they become empty strings when F.Length gives
			' no length for cbo5's text.
			If F.Length(Format(cbo5.Text.ToString, "{0}")) > 0 Then
				TempList.Add(4, Format(cbo5.Text.ToString, "{0}"))
				TempList.Add(5, FormatNumber(txtSB4.Text, 4, , , TriState.False))
				TempList.Add(6, g_DataFunctionsDB.ReturnFormattedNum4(g_DataFunctions.GetValue1(txtSB5.Text), cbo5.Text))
			Else
				TempList.Add(4, "")
				TempList.Add(5, "")
				TempList.Add(6, "")
			End If
			
			' Columns 7, 8, 11 and 12 are filled only when F.Length of txtSB7's text is positive,
			' while columns 9 and 10 take txtSB8 and txtSB9 in both branches.
			If F.Length(Format(txtSB7.Text.ToString, "{0}")) > 0 Then
				TempList.Add(7, Format(txtSB7.Text.ToString, "{0}"))
				TempList.Add(8, g_DataFunctionsDB.ReturnFormattedNum4(g_DataFunctions.GetValue(txtSB6.Text, False), globalvars.g_sCompanyCurrency))
                TempList.Add(9, Format(txtSB8.Text.ToString, "{0}"))
                TempList.Add(10, Format(txtSB9.Text.ToString, "{0}"))
                TempList.Add(11, Format(lblVAT0.Tag.ToString, "{0}"))
				' Column 12 stores the parsed lblVAT3 tag as a number, which ToString turns back
				' into text below.
				TempList.Add(12, g_DataFunctions.GetValue(lblVAT3.Tag.ToString, False))
			Else
                TempList.Add(7, "")
                TempList.Add(8, "")
				TempList.Add(9, Format(txtSB8.Text.ToString, "{0}"))
				TempList.Add(10, Format(txtSB9.Text.ToString, "{0}"))
                TempList.Add(11, "")
                TempList.Add(12, "")
			End If
			
			' Column 13 keeps the booking side set by SB_ValidateVATSide and column 14 the VAT
			' amount in m_dVATFC, so a deleted line can be reversed exactly.
			TempList.Add(13, m_sSide)
            TempList.Add(14, g_DataFunctionsDB.ReturnFormattedNum4(m_dVATFC, globalvars.g_sCompanyCurrency))
            TempList.Add(15, lKey)

            ' TempList is indexed by its integer keys, so this array lists the sixteen values in
            ' column order.
            Dim items As String() = {TempList(0).ToString, _
                                     TempList(1).ToString, _
                                     TempList(2).ToString, _
                                     TempList(3).ToString, _
                                     TempList(4).ToString, _
                                     TempList(5).ToString, _
                                     TempList(6).ToString, _
                                     TempList(7).ToString, _
                                     TempList(8).ToString, _
                                     TempList(9).ToString, _
                                     TempList(10).ToString, _
                                     TempList(11).ToString, _
                                     TempList(12).ToString, _
                                     TempList(13).ToString, _
                                     TempList(14).ToString, _
                                     TempList(15).ToString}

            ' On an empty grid Add creates the row and returns its index, which update mode then
            ' selects.
            If grd2.Rows.Count <= 0 Then
                RowToInsert = grd2.Rows.Add(items)
            Else
                If bUpdate = False Then
                    ' Outside update mode a last row whose first cell equals the message text for
                    ' nBase3 + 98 stays at the bottom and the line goes just above it; otherwise
                    ' the line is appended. Example: with 5 rows and that text in row 4, the line
                    ' is inserted at index 4 and the marked row moves to 5.
                    If grd2.Rows.Item(grd2.Rows.Count - 1).Cells(0).Value.ToString = g_Messages.ShowMessage(globalvars.nBase3 + 98) Then
                        RowToInsert = grd2.Rows.Count - 1
                    Else
                        RowToInsert = grd2.Rows.Count
                    End If
                End If

                grd2.Rows.Insert(RowToInsert, items)

            End If

            ' Update mode selects the inserted row; otherwise the last row is selected, which is
            ' the new line only when it was appended.
            If bUpdate = True Then
                'and set the selected row to the original row .
                grd2.Rows(RowToInsert).Selected = True
                grd2.Rows(RowToInsert).Cells(0).Selected = True

            Else

                grd2.Rows(grd2.Rows.Count - 1).Selected = True
                grd2.Rows(grd2.Rows.Count - 1).Cells(0).Selected = True

            End If


            TempList.Clear()

            ' Clearing bBlankRowPresent lets SB_ValidateData run CheckFCAccount again for the next
            ' entry.
            bBlankRowPresent = False
		Catch ex As Exception
			
		End Try
		
	End Sub
	
	''' <summary>
	''' Applies the current entry, or the selected grid line, to the running totals in m_uvSBook and
	''' refreshes the total and difference labels. Mode 0 removes the entry's amounts, 1 adds them,
	''' 2 removes the selected grid line using its stored columns, and 3 adds only dAmtDebit or
	''' dAmtCredit with no VAT or foreign amounts. The two amount parameters are used only by mode
	''' 3.
	''' </summary>
	Private Sub SB_CalcTotalLabel(ByVal nMode As Integer, ByVal dAmtDebit As Double, ByVal dAmtCredit As Double)
        Dim bPrevTotal As Boolean
        Dim dDebit As Double
        Dim dCredit As Double
        Dim dDebitFC As Double
        Dim dDb4 As Double
        Dim sFCCode As String = String.Empty
        Dim nCnt As Integer

        Try

            ' bPrevTotal is true when lblVAT1's tag equals the formatted True or holds a nonzero
            ' number. When it is true the VAT amount is merged into the amount of side m_sSide;
            ' when false it is booked into DebitVAT or CreditVAT and also added to Debit or
            ' Credit.
            bPrevTotal = ((lblVAT1.Tag = Format(True, "")) Or (Val(lblVAT1.Tag) <> 0))
            dDebit = g_DataFunctions.GetValue(txtSB2.Text, False)
            dCredit = g_DataFunctions.GetValue(txtSB3.Text, False)
            dDb4 = g_DataFunctions.GetValue(txtSB5.Text, False)
            dDebitFC = g_DataFunctions.GetValue(txtSB6.Text, False)

            ' Example: side "S", bPrevTotal true, txtSB2 at 0 and txtSB6 at 19 give dDebit 19, so
            ' mode 1 books a 19 debit and counts one debit line.
            If bVATFlag And bPrevTotal Then
                If m_sSide = "S" Then
                    dDebit = dDebit + dDebitFC 'VAT on debit
                ElseIf m_sSide = "H" Then
                    dCredit = dCredit + dDebitFC 'VAT on Credit
                End If
            End If

            ' The foreign amount dDb4 gains m_dVATFC only when there is a VAT amount; without one
            ' m_dVATFC is reset to 0, so no earlier VAT value reaches the totals or column 14 of a
            ' later grid row.
            If dDebitFC <> 0 Then
                If bVATFlag = True Then
                    If bPrevTotal = False Then
                        dDb4 = dDb4 + m_dVATFC
                    Else
                        If Len(m_sSide) <> 0 Then
                            dDb4 = dDb4 + m_dVATFC
                        End If
                    End If
                End If
            Else
                m_dVATFC = 0
            End If


            Select Case nMode
                Case 0
                    ' A line counts as debit when it has a debit amount or its side is "S"; mode 0
                    ' takes everything else off the credit totals, while mode 1 books credit only
                    ' for a credit amount or side "H".
                    If dDebit <> 0 Or m_sSide = "S" Then
                        m_uvSBook.Debit = m_uvSBook.Debit - dDebit
                        m_uvSBook.DebitFC = m_uvSBook.DebitFC - dDb4

                        m_uvSBook.DebitN = m_uvSBook.DebitN - 1
                        If bVATFlag And bPrevTotal = False Then
                            m_uvSBook.DebitVAT = m_uvSBook.DebitVAT - dDebitFC
                            m_uvSBook.Debit = m_uvSBook.Debit - dDebitFC
                        End If
                    Else
                        m_uvSBook.Credit = m_uvSBook.Credit - dCredit
                        m_uvSBook.CreditFC = m_uvSBook.CreditFC - dDb4

                        m_uvSBook.CreditN = m_uvSBook.CreditN - 1
                        If bVATFlag And bPrevTotal = False Then
                            m_uvSBook.CreditVAT = m_uvSBook.CreditVAT - dDebitFC
                            m_uvSBook.Credit = m_uvSBook.Credit - dDebitFC
                        End If
                    End If
                Case 1
                    If dDebit <> 0 Or m_sSide = "S" Then
                        m_uvSBook.Debit = m_uvSBook.Debit + dDebit
                        m_uvSBook.DebitFC = m_uvSBook.DebitFC + dDb4

                        m_uvSBook.DebitN = m_uvSBook.DebitN + 1
                        ' Example: debit 100 and VAT 19 with bVATFlag set and bPrevTotal false add
                        ' 100 and then 19 to Debit, 19 to DebitVAT and one to DebitN.
                        If bVATFlag And bPrevTotal = False Then
                            m_uvSBook.DebitVAT = m_uvSBook.DebitVAT + dDebitFC
                            m_uvSBook.Debit = m_uvSBook.Debit + dDebitFC
                        End If
                    ElseIf dCredit <> 0 Or m_sSide = "H" Then
                        m_uvSBook.Credit = m_uvSBook.Credit + dCredit
                        m_uvSBook.CreditFC = m_uvSBook.CreditFC + dDb4

                        m_uvSBook.CreditN = m_uvSBook.CreditN + 1
                        If bVATFlag And bPrevTotal = False Then
                            m_uvSBook.CreditVAT = m_uvSBook.CreditVAT + dDebitFC
                            m_uvSBook.Credit = m_uvSBook.Credit + dDebitFC
                        End If
                    Else

                    End If

                Case 2 'if user deletes a line
                    ' Mode 2 rebuilds the line from the selected cells at the positions
                    ' SB_GridAddLine writes: side 13, debit 2, credit 3, currency code 4, foreign
                    ' amount 6, VAT 8 and foreign VAT 14, each parsed with the currency it was
                    ' formatted in.
                    m_sSide = Trim(grd2.SelectedCells(13).Value.ToString)
                    dDebit = g_DataFunctionsDB.GetValue3(grd2.SelectedCells(2).Value.ToString, globalvars.g_sCompanyCurrency)
                    dCredit = g_DataFunctionsDB.GetValue3(grd2.SelectedCells(3).Value.ToString, globalvars.g_sCompanyCurrency)
                    sFCCode = grd2.SelectedCells(4).Value.ToString
                    dDb4 = g_DataFunctionsDB.GetValue3(grd2.SelectedCells(6).Value.ToString, sFCCode)
                    m_dVATFC = g_DataFunctionsDB.GetValue3(grd2.SelectedCells(14).Value.ToString, globalvars.g_sCompanyCurrency)

                    If bVATFlag Then
                        If bPrevTotal = False Then
                            dDb4 = dDb4 + m_dVATFC
                        Else
                            If Len(m_sSide) <> 0 Then
                                dDb4 = dDb4 + m_dVATFC
                            End If
                        End If
                    End If

                    ' VAT is merged into the side amount after dDb4 is adjusted, in the same order
                    ' as the entry path at the top of the method.
                    dDebitFC = g_DataFunctionsDB.GetValue3(grd2.SelectedCells(8).Value.ToString, globalvars.g_sCompanyCurrency)

                    If bVATFlag And bPrevTotal = True Then
                        If m_sSide = "S" Then
                            dDebit = dDebit + dDebitFC 'VAT on debit
                        ElseIf m_sSide = "H" Then
                            dCredit = dCredit + dDebitFC 'VAT on Credit
                        End If
                    End If


                    ' As in modes 0 and 1, a VAT-only line booked on "S" is taken off the debit
                    ' totals.
                    If dDebit <> 0 Or m_sSide = "S" Then
                        m_uvSBook.Debit = m_uvSBook.Debit - dDebit
                        m_uvSBook.DebitFC = m_uvSBook.DebitFC - dDb4

                        m_uvSBook.DebitN = m_uvSBook.DebitN - 1
                        If bVATFlag And bPrevTotal = False Then
                            m_uvSBook.DebitVAT = m_uvSBook.DebitVAT - dDebitFC
                            m_uvSBook.Debit = m_uvSBook.Debit - dDebitFC
                        End If
                    Else
                        m_uvSBook.Credit = m_uvSBook.Credit - dCredit
                        m_uvSBook.CreditFC = m_uvSBook.CreditFC - dDb4

                        m_uvSBook.CreditN = m_uvSBook.CreditN - 1
                        If bVATFlag And bPrevTotal = False Then
                            m_uvSBook.CreditVAT = m_uvSBook.CreditVAT - dDebitFC
                            m_uvSBook.Credit = m_uvSBook.Credit - dDebitFC
                        End If
                    End If
                ' Mode 3 books dAmtCredit whenever dAmtDebit is zero, even when dAmtCredit is zero
                ' too, so the credit count still rises by one.
                Case 3
                    If dAmtDebit <> 0 Then
                        m_uvSBook.Debit = m_uvSBook.Debit + dAmtDebit
                        m_uvSBook.DebitN = m_uvSBook.DebitN + 1
                    Else
                        m_uvSBook.Credit = m_uvSBook.Credit + dAmtCredit
                        m_uvSBook.CreditN = m_uvSBook.CreditN + 1
                    End If
            End Select

            ' Update the user totals label
            SB_Label10.Text = g_DataFunctionsDB.ReturnFormattedNum4(m_uvSBook.Debit, globalvars.g_sCompanyCurrency)
            SB_Label11.Text = g_DataFunctionsDB.ReturnFormattedNum4(m_uvSBook.Credit, globalvars.g_sCompanyCurrency)

            SB_Label18.Text = g_DataFunctionsDB.ReturnFormattedNum4(m_uvSBook.DebitVAT, globalvars.g_sCompanyCurrency)
            SB_Label19.Text = g_DataFunctionsDB.ReturnFormattedNum4(m_uvSBook.CreditVAT, globalvars.g_sCompanyCurrency)


            ' Both differences are kept: DebitDf is credit minus debit and CreditDf the reverse.
            ' Example: debit 119 and credit 100 give DebitDf -19, shown in SB_Label12 with
            ' SB_Label13 at 0; balanced totals show 0 in both labels.
            m_uvSBook.DebitDf = Val(m_uvSBook.Credit) - Val(m_uvSBook.Debit)

            m_uvSBook.CreditDf = Val(m_uvSBook.Debit) - Val(m_uvSBook.Credit)

            If m_uvSBook.DebitDf <> 0 Then
                SB_Label12.Text = g_DataFunctionsDB.ReturnFormattedNum4(m_uvSBook.DebitDf, globalvars.g_sCompanyCurrency)
                SB_Label13.Text = g_DataFunctionsDB.ReturnFormattedNum4(0, globalvars.g_sCompanyCurrency)
            Else
                SB_Label13.Text = g_DataFunctionsDB.ReturnFormattedNum4(m_uvSBook.CreditDf, globalvars.g_sCompanyCurrency)
                SB_Label12.Text = g_DataFunctionsDB.ReturnFormattedNum4(0, globalvars.g_sCompanyCurrency)
            End If

            ' Foreign totals are rounded and their difference shown only when bAcctAllowFC1 is set
            ' and F.Length gives a length for cbo5's text or, in mode 2, for the deleted line's
            ' code sFCCode. CheckFCCode_ALL runs only in the cbo5 case.
            If bAcctAllowFC1 And (F.Length(cbo5.Text) > 0 Or F.Length(sFCCode) <> 0) Then
                m_uvSBook.DebitFC = g_DataFunctionsDB.ReturnRoundedNum(m_uvSBook.DebitFC, globalvars.g_sCompanyCurrency)
                m_uvSBook.CreditFC = g_DataFunctionsDB.ReturnRoundedNum(m_uvSBook.CreditFC, globalvars.g_sCompanyCurrency)
                m_uvSBook.FCDf = m_uvSBook.DebitFC - m_uvSBook.CreditFC

                SB_Label16.Text = g_DataFunctionsDB.ReturnFormattedNum4(m_uvSBook.FCDf, cbo5.Text)
                If F.Length(cbo5.Text) > 0 Then
                    CheckFCCode_ALL()
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub
	
	''' <summary>
	''' Runs the entry checks in a fixed order and returns True only when all of them pass; a
	''' failing check leaves the default False as the result. When chkVATCalc is ticked,
	''' SB_GetVATAmount(0) runs first and the box is unticked, so the later checks see whatever that
	''' call leaves in the fields.
	''' </summary>
	Private Function SB_ValidateData() As Boolean
		'  Check the data integrity

		Try

			If chkVATCalc.Checked = True Then
				SB_GetVATAmount(0)
				chkVATCalc.Checked = False
			End If
			
			If SB_ValidateAccount() = False Then Exit Function 'validate account code
			If SB_ValidateAmount() = False Then Exit Function 'validate amounts
            ' Running after SB_ValidateAmount means a line with no amounts and no VAT is rejected
            ' before the side dialog could open.
            If SB_ValidateVATSide() = False Then Exit Function 'validate VAT Side
			If ValidateLockedUntil(1) = False Then Exit Function
			
			If globalvars.g_bCCCOFlag Then
				If SB_ValidateCC(True) = False Then Exit Function
                If SB_ValidateCO(True) = False Then Exit Function
			End If
			
			' CheckFCAccount is skipped while bBlankRowPresent is set and in Edit mode.
			If Not bBlankRowPresent Then
				If Not (lblMode.Text = "Edit") Then
					If CheckFCAccount() = False Then Exit Function
				End If
			End If
			
			If globalVarsGL.bFCFlag Then
                If CheckFCCode_ALL() = False Then Exit Function
            End If

            Return True

		Catch ex As Exception
			
		End Try
		
	End Function
	
	''' <summary>
	''' Compares bAcctAllowFC1/bAcctAllowFC2 and sAcctFCCode1/sAcctFCCode2. When both flags are set
	''' the two codes must agree; when they are not both set, neither code may be present. A
	''' rejection shows a message, moves focus through txtSB0 to cbo9 with the text selected, clears
	''' sAcctNum2 and returns False.
	''' </summary>
	Private Function CheckFCAccount() As Boolean
        Dim bFCAcct As Boolean

		Try
			bFCAcct = True
			
			If bAcctAllowFC1 And bAcctAllowFC2 Then
				' Example: codes "A" and "B" fail here, while "A" with an empty second code passes
				' and only fetches the exchange rate when cbo1 differs from the first code.
				If F.Length(sAcctFCCode1) > 0 And F.Length(sAcctFCCode2) > 0 And sAcctFCCode1 <> sAcctFCCode2 Then
					Beep()
					MsgBox(g_Messages.ShowMessage(367), MsgBoxStyle.Exclamation, "")
					txtSB0.Focus()
					txtSB0.SelectionStart = 0
					' A length of 65000 selects from the start through the end of any shorter
					' text.
					txtSB0.SelectionLength = 65000
					cbo9.Focus()
					cbo9.SelectionStart = 0
					cbo9.SelectionLength = 65000
					sAcctNum2 = ""
					bFCAcct = False
					Exit Function
				End If
				If cbo1.Text <> sAcctFCCode1 Then
					GetExchRate()
				End If
			Else
				' At most one flag is set here, so a code on either side is rejected.
				If (F.Length(sAcctFCCode1) > 0 Or F.Length(sAcctFCCode2) > 0) Then
					Beep()
					txtSB0.Focus()
					txtSB0.SelectionStart = 0
					txtSB0.SelectionLength = 65000
					cbo9.Focus()
					cbo9.SelectionStart = 0
					cbo9.SelectionLength = 65000
					MsgBox(g_Messages.ShowMessage(368), MsgBoxStyle.Exclamation, "")
                    sAcctNum2 = ""
                    bFCAcct = False
                    Exit Function
				End If
			End If

            Return bFCAcct
		Catch ex As Exception
			
		End Try
		
	End Function

	
	''' <summary>
	''' Checks the code in txtSB9 against dv_sTable, and a record that is found passes only with
	''' Category 4, Kind 4 and Locked true. An empty field passes unless bWhat is True and lstSB5's
	''' tag is "-1". Each failure shows the same message, makes txtSB9 editable, focuses it and
	''' returns False.
	''' </summary>
	Private Function SB_ValidateCO(ByVal bWhat As Boolean) As Boolean
        Dim bError As Boolean
        Dim bLocked As Boolean
        Dim dvRec As DataView = Nothing
        Dim nCategory As Short
        Dim nKind As Short
        Dim sMsg As String
        Dim sValue As String
        Dim sCurr As String
        Dim bFound As Boolean

		Try
			sCurr = CStr(lstSB5.Tag)
			If bWhat Then
				' bLocked first decides only whether an empty txtSB9 is refused; a record that is
				' found overwrites it with its own Locked value.
				bLocked = CBool(sCurr = "-1")
			Else
                bLocked = False
			End If
			sValue = Trim(txtSB9.Text)
			If F.Length(sValue) > 0 Then
                bFound = FindADORecord(0, 1, dvRec, dv_sTable, "Code", "::" & sValue, "", False)
				If dvRec.Count > 0 Then
					' Locked goes through CBool, so a value that cannot convert throws and the
					' function returns False.
					nCategory = CShort(F.GVal(Format(dvRec.Item(0)("Category").ToString, "{0}")))
					nKind = CShort(F.GVal(Format(dvRec.Item(0)("Kind").ToString, "{0}")))
					bLocked = CBool(dvRec.Item(0)("Locked"))
					bError = ((nCategory <> 4) Or (nKind <> 4) Or (bLocked = False))
					If bError Then
						sMsg = g_Messages.ShowMessage(393)
						Beep()
                        MsgBox(sMsg, MsgBoxStyle.OkOnly, Me.Text)
                        If txtSB9.ReadOnly Then
                            txtSB9.ReadOnly = False
                        End If
                        txtSB9.Focus()
                        Exit Function
                    End If
				Else
					sMsg = g_Messages.ShowMessage(393)
                    Beep()
                    MsgBox(sMsg, MsgBoxStyle.OkOnly, Me.Text)
                    If txtSB9.ReadOnly Then
                        txtSB9.ReadOnly = False
                    End If
                    txtSB9.Focus()
                    Exit Function
                End If
            Else
                If bLocked = True Then
                    sMsg = g_Messages.ShowMessage(393)
                    Beep()
                    MsgBox(sMsg, MsgBoxStyle.OkOnly, Me.Text)
                    If txtSB9.ReadOnly Then
                        txtSB9.ReadOnly = False
                    End If
                    txtSB9.Focus()
                    Exit Function
                End If
            End If
			
            Return True

		Catch ex As Exception
			
		End Try
		
	End Function

    ''' <summary>
    ''' Applies the rules of SB_ValidateCO to txtSB8 and lstSB4's tag, except that a record that is
    ''' found needs Category 3 instead of 4.
    ''' </summary>
    Private Function SB_ValidateCC(ByVal bWhat As Boolean) As Boolean
        Dim bError As Boolean
        Dim bLocked As Boolean
        Dim dvRec As DataView = Nothing
        Dim nCategory As Short
        Dim nKind As Short
        Dim sMsg As String
        Dim sValue As String
        Dim sCurr As String
        Dim bFound As Boolean

        Try
            sCurr = CStr(lstSB4.Tag)
            If bWhat Then
                bLocked = CBool(sCurr = "-1")
            Else
                bLocked = False
            End If
            sValue = Trim(txtSB8.Text)
            If F.Length(sValue) > 0 Then
                bFound = FindADORecord(0, 1, dvRec, dv_sTable, "Code", "::" & sValue, "", False)
				If dvRec.Count > 0 Then
					nCategory = CShort(F.GVal(Format(dvRec.Item(0)("Category").ToString, "{0}")))
					nKind = CShort(F.GVal(Format(dvRec.Item(0)("Kind").ToString, "{0}")))
                    bLocked = CBool(dvRec.Item(0)("Locked"))
                    bError = ((nCategory <> 3) Or (nKind <> 4) Or (bLocked = False))
					If bError Then
                        sMsg = g_Messages.ShowMessage(392)
                        Beep()
                        MsgBox(sMsg, MsgBoxStyle.OkOnly, Me.Text)
                        If txtSB8.ReadOnly Then
                            txtSB8.ReadOnly = False
                        End If
                        txtSB8.Focus()
                        Exit Function
                    End If
                Else
                    sMsg = g_Messages.ShowMessage(392)
                    Beep()
                    MsgBox(sMsg, MsgBoxStyle.OkOnly, Me.Text)
                    If txtSB8.ReadOnly Then
                        txtSB8.ReadOnly = False
                    End If
                    txtSB8.Focus()
                    Exit Function
                End If
            Else
                If bLocked = True Then
                    sMsg = g_Messages.ShowMessage(392)
                    Beep()
                    MsgBox(sMsg, MsgBoxStyle.OkOnly, Me.Text)
                    If txtSB8.ReadOnly Then
                        txtSB8.ReadOnly = False
                    End If
                    txtSB8.Focus()
                    Exit Function
                End If
            End If

            Return True

        Catch ex As Exception

        End Try

    End Function

	''' <summary>
	''' Sets the booking side for VAT-only lines. When both amounts are zero and txtSB6 holds VAT,
	''' frmVATSide opens with the current m_sSide and its choice is stored back. Any nonzero amount
	''' clears m_sSide, and with all three values at zero the side stays unchanged.
	''' </summary>
	Private Function SB_ValidateVATSide() As Boolean
		Dim dAmount1 As Double
		Dim dAmount2 As Double
		Dim dAmount3 As Double
	
		Try
			
			dAmount1 = g_DataFunctions.GetValue(txtSB2.Text, False)
			dAmount2 = g_DataFunctions.GetValue(txtSB3.Text, False)
            dAmount3 = g_DataFunctions.GetValue(txtSB6.Text, False)

			If dAmount1 = 0 And dAmount2 = 0 Then
				If dAmount3 <> 0 Then
                    frmVATSide.BookingSide = m_sSide
                    frmVATSide.ShowDialog()
                    m_sSide = frmVATSide.BookingSide
                    frmVATSide.Dispose()
                End If
			Else
				m_sSide = ""
			End If

            Return True

		Catch ex As Exception
			
		End Try
		
	End Function
	
	''' <summary>
	''' Rejects a line whose debit and credit add up to zero unless txtSB6 holds VAT, beeping and
	''' focusing txtSB2 or, when it is disabled, txtSB3. Example: debit 50 with credit -50 sums to
	''' zero and is treated like an empty line.
	''' </summary>
	Private Function SB_ValidateAmount() As Boolean
		Dim bPrevTot As Boolean
		Dim dAmountFC As Double
		
		Try
			
			bPrevTot = (g_DataFunctions.GetValue(txtSB2.Text, False) + g_DataFunctions.GetValue(txtSB3.Text, False) = 0)
			If bPrevTot = True Then
				dAmountFC = g_DataFunctions.GetValue(txtSB6.Text, False)
				If dAmountFC = 0 Then
					Beep()
					If txtSB2.Enabled Then
						txtSB2.Focus()
					Else
						txtSB3.Focus()
					End If
					Exit Function
				End If
			End If

            Return True
			
		Catch ex As Exception
			
		End Try
		
	End Function
	
	''' <summary>
	''' Looks up the trimmed txtSB0 text in the Chanum column of MLG001 and fails with a message
	''' when no row is found, leaving focus on cbo9.
	''' </summary>
	Private Function SB_ValidateAccount() As Boolean
        Dim dvRec As DataView = Nothing
		Dim bFound As Boolean
		
		Try
            bFound = FindADORecord(0, 1, dvRec, "MLG001", "Chanum", "::" & Trim(txtSB0.Text), "", False)
			
			If dvRec.Count = 0 Then
				Beep()
				MsgBox(g_Messages.ShowMessage(296), MsgBoxStyle.Exclamation, "")
				txtSB0.Focus()
                cbo9.Focus()
                Exit Function
            End If
            
            Return True
			
		Catch ex As Exception
			
		End Try
		
	End Function
End Class
