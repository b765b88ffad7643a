' Saves a booking template from the form's text boxes into BookingTemplates, and checks those
' boxes before the save. The save either inserts or updates by Nr, then reads back the highest Nr
' to advance the number box. When the single-booking box is checked, it also rewrites the
' template's lines in BookingTempSingle from the grid on frmSingleBookingTemp. ValidateData runs
' the account, code and locked-date checks in order, and Set2Grid refreshes and selects the row in
' frmTablesList. Option Compare Text makes string comparisons such as "DIV" and "-1"
' case-insensitive, and empty Catch blocks leave the Boolean functions at their default False.
Option Compare Text

Partial Public Class frmBookingTemplates
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Refreshes the list form and highlights a row. With the class-level sNr empty it picks
	''' RowCount - 2, so 10 rows select index 8. With sNr set it keeps the current nRow and closes
	''' this form afterwards. Any exception is silently ignored.
	''' </summary>
	Private Sub Set2Grid()

		Try
			frmTablesList.ShowData()
			If sNr = "" Then nRow = frmTablesList.grd.RowCount - 2
			frmTablesList.grd.Rows(nRow).Selected = True
			frmTablesList.grd.Rows(nRow).Cells(1).Selected = True
			If sNr <> "" Then
				Close()
			End If

		Catch ex As Exception

		End Try
	End Sub

	''' <summary>
	''' Writes the header fields with CreateutField, then adds or updates BookingTemplates and
	''' optionally writes the line rows. As used here, the third SetSQLFields argument is 1 for
	''' text, 0 for numbers and 2 for dates.
	''' </summary>
	Private Sub SaveData1()
		Dim ErrInfo As ErrorStruct
		Dim trans As Double
		Dim myDataView As System.Data.DataView
		Dim nWhere As Short
		Dim codeDataView As System.Data.DataView
		Dim iBookNumber, nStep As Short
		' This local sNr shadows the class-level sNr that Set2Grid reads, so nothing assigned to
		' it here reaches that method.
		Dim sNr As String
		Dim sSQL As String
		Dim bMsg As Boolean
		Dim nNext As Short

		Dim CreateUpdate As CreateutField = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
		myDataView = Nothing
		codeDataView = Nothing

		Try

			iBookNumber = CShort(lst.SelectedIndex)
			sNr = Trim(txt2.Text)
			' lblOption.Tag carries the mode, and 1 means a new record. Any other value, including
			' a non-numeric tag read through F.GVal, takes the edit path.
			nStep = CShort(F.GVal(CStr(lblOption.Tag)))
			CreateUpdate.SetSQLFields("BkgDebit", Trim(txt0.Text), 1)
			CreateUpdate.SetSQLFields("BkgCredit", Trim(txt1.Text), 1)
			CreateUpdate.SetSQLFields("BkgCCDebit", Trim(txt9.Text), 1)
			CreateUpdate.SetSQLFields("BkgCCCredit", Trim(txt11.Text), 1)
			CreateUpdate.SetSQLFields("BkgCODebit", Trim(txt10.Text), 1)
			CreateUpdate.SetSQLFields("BkgCOCredit", Trim(txt12.Text), 1)
			CreateUpdate.SetSQLFields("BkgText", Trim(txt3.Text), 1)
			' Amount text is parsed into a number first, so the stored value does not depend on
			' how the user formatted the box.
			trans = g_DataFunctions.GetValue(txt7.Text, False)
			CreateUpdate.SetSQLFields("BkgVatBase", CStr(trans), 0)
			CreateUpdate.SetSQLFields("BkgVatCode", Trim(txt4.Text), 1)
			CreateUpdate.SetSQLFields("BkgExchRate", Trim(txt8.Text), 0)
			trans = g_DataFunctions.GetValue(txt13.Text, False)
			CreateUpdate.SetSQLFields("BkgFCAmount", CStr(trans), 0)
			CreateUpdate.SetSQLFields("BkgFCCode", Trim(Format(cbo0.Text.ToString, "{0}")), 1)
			CreateUpdate.SetSQLFields("BkgVatPercent", CStr(g_DataFunctions.GetValue(CStr(lblVAT3.Tag), False)), 0)
			trans = g_DataFunctions.GetValue(txt5.Text, False)
			CreateUpdate.SetSQLFields("BkgAmount", CStr(trans), 0)

			If nStep = 1 Then 'Record added

				CreateUpdate.SetSQLFields("Date Entered", (CStr(Now.ToShortDateString)), 2)
				CreateUpdate.SetSQLFields("Entered By", globalVarsGL.APP_SIGN, 1)
				arrField = CreateUpdate.GetSQLFields
				BLLDF.AddData(1, arrField, "BookingTemplates")

			Else

				' In edit mode the row is looked up by Nr. If it is found it is updated and
				' stamped with Date Updated. If it is gone, the same fields are inserted as a new
				' record with Date Entered.
				bMsg = FindADORecord(0, 1, myDataView, "BookingTemplates", "Nr", sNr, "", False)
				If myDataView.Count <> 0 Then 'One record
					CreateUpdate.SetSQLFields("Date Updated", (CStr(Now.ToShortDateString)), 2)
					CreateUpdate.SetSQLFields("Updated By", globalVarsGL.APP_SIGN, 1)
					arrField = CreateUpdate.GetSQLFields
					arrWhere = Nothing
					nWhere = 0
					ReDim Preserve arrWhere(nWhere)
					arrWhere(nWhere).Name = "Nr"
					' Val and Format turn the number text into an integer condition, for example
					' "12" gives " = 12" and non-numeric text gives " = 0".
					arrWhere(nWhere).Value = " = " & Format(Val(sNr), "0")
					BLLDF.UpdateData(1, arrField, "BookingTemplates", arrWhere)
				Else 'New record
					CreateUpdate.SetSQLFields("Date Entered", (CStr(Now.ToShortDateString)), 2)
					CreateUpdate.SetSQLFields("Entered By", globalVarsGL.APP_SIGN, 1)
					arrField = CreateUpdate.GetSQLFields
					BLLDF.AddData(1, arrField, "BookingTemplates")
				End If
			End If

			' Both branches select the highest Nr. They differ only in the trailing semicolon used
			' for database type 1.
			If g_nDatabaseType = 1 Then
				sSQL = "SELECT TOP 1 Nr FROM BookingTemplates ORDER By Nr desc;"
			Else
				sSQL = "SELECT TOP 1 Nr " & " FROM BookingTemplates" & " ORDER By Nr desc "
			End If

			codeDataView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

			If codeDataView.Count > 0 Then
				' Offers the next free number in txt2, for example a top Nr of 41 shows "42". On
				' an empty table sBookingNr keeps whatever value it held before.
				sBookingNr = Format(codeDataView.Item(0)("Nr").ToString, "{0}")
				txt2.Text = CStr(CDbl(sBookingNr) + 1)
			End If

			' A new template is taken to be the row with the highest Nr. In edit mode the number
			' comes from txt2.Tag, because txt2.Text was just overwritten.
			If nStep = 1 Then
				sNr = sBookingNr
			Else
				sNr = CStr(txt2.Tag)
			End If

			If ChkSingleBooking.Checked Then

				' On edit, the old lines are deleted before being reinserted. If the delete fails,
				' the method stops with the header already saved and the lines untouched.
				If nStep <> 1 Then If Not DeleteTrans(CInt(sNr)) Then Exit Sub
				frmSingleBookingTemp.grd.Rows(0).Selected = True

				arrField = Nothing
				Dim i As Short = 0
				nWhere = 0
				' Every grid row becomes one BookingTempSingle insert with FormNo 0, which matches
				' the filter DeleteTrans uses. A fresh CreateutField is built for each row so
				' fields from the previous row are not carried over.
				For i = 0 To CShort(frmSingleBookingTemp.grd.RowCount - 1)
					CreateUpdate = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
					CreateUpdate.SetSQLFields("BookNr", Trim(sNr), 0)
					CreateUpdate.SetSQLFields("FormNo", CStr(0), 0)
					CreateUpdate.SetSQLFields("BkgAccount", Trim(frmSingleBookingTemp.grd.Item("Account", i).Value.ToString), 1)
					CreateUpdate.SetSQLFields("BkgText", Trim(frmSingleBookingTemp.grd.Item("BkgText", i).Value.ToString), 1)
					trans = g_DataFunctionsDB.GetValue3(CStr(frmSingleBookingTemp.grd.Item("BkgCredit", i).Value), globalvars.g_sCompanyCurrency)
					CreateUpdate.SetSQLFields("BkgAmountCredit", CStr(trans), 0)
					trans = g_DataFunctionsDB.GetValue3(CStr(frmSingleBookingTemp.grd.Item("BkgDebit", i).Value), globalvars.g_sCompanyCurrency)
					CreateUpdate.SetSQLFields("BkgAmountDebit", CStr(trans), 0)
					CreateUpdate.SetSQLFields("BkgExchRate", Trim(frmSingleBookingTemp.grd.Item("BkgExchRate", i).Value.ToString), 0)
					' The foreign-currency code and amount are written only when the row has a
					' code, otherwise those columns are left out of the insert.
					If Trim(frmSingleBookingTemp.grd.Item("BkgFCCode", i).Value.ToString).Length > 0 Then
						CreateUpdate.SetSQLFields("BkgFCCode", Trim(frmSingleBookingTemp.grd.Item("BkgFCCode", i).Value.ToString), 1)
						trans = g_DataFunctionsDB.GetValue3(CStr(frmSingleBookingTemp.grd.Item("BkgFCAmount", i).Value), globalvars.g_sCompanyCurrency)
						CreateUpdate.SetSQLFields("BkgFCAmount", CStr(trans), 0)
					End If

					CreateUpdate.SetSQLFields("BkgCC", Trim(frmSingleBookingTemp.grd.Item("BkgCC", i).Value.ToString), 1)
					CreateUpdate.SetSQLFields("BkgCO", Trim(frmSingleBookingTemp.grd.Item("BkgCO", i).Value.ToString), 1)
					' The four VAT columns are written only when the row has a VAT code.
					If Trim(frmSingleBookingTemp.grd.Item("BkgVATCode", i).Value.ToString).Length > 0 Then
						CreateUpdate.SetSQLFields("BkgVatCode", Trim(frmSingleBookingTemp.grd.Item("BkgVATCode", i).Value.ToString), 1)
						CreateUpdate.SetSQLFields("BkgVatBase", Trim(frmSingleBookingTemp.grd.Item("BkgVATBase", i).Value.ToString), 0)
						trans = g_DataFunctionsDB.GetValue3(CStr(frmSingleBookingTemp.grd.Item("BkgVATAccount", i).Value), globalvars.g_sCompanyCurrency)
						CreateUpdate.SetSQLFields("BkgVatAccount", CStr(trans), 0)
						CreateUpdate.SetSQLFields("BkgVatPercent", Trim(frmSingleBookingTemp.grd.Item("BkgVatPercent", i).Value.ToString), 0)
					End If
					CreateUpdate.SetSQLFields("Side", Trim(frmSingleBookingTemp.grd.Item("Side", i).Value.ToString), 1)
					CreateUpdate.SetSQLFields("FCVAT", Trim(frmSingleBookingTemp.grd.Item("FCVAT", i).Value.ToString), 1)
					CreateUpdate.SetSQLFields("Key", Trim(frmSingleBookingTemp.grd.Item("Key", i).Value.ToString), 1)
					arrField = CreateUpdate.GetSQLFields
					BLLDF.AddData(1, arrField, "BookingTempSingle")
					arrField = Nothing
				Next

				' Clears the shared flag and calls ChangeFormat(0) once all rows are written.
				If globalVarsGL.bFCFlag = True Then
					globalVarsGL.bFCFlag = False
					ChangeFormat(0)
				End If
			End If
			sNr = sNr & vbTab & Trim(txt0.Text)
			sNr = sNr & vbTab & Trim(txt1.Text)
			sNr = sNr & vbTab & Trim(txt3.Text)

		Catch ex As Exception

			' Err supplies the code and text for ShowErrors. A return of 1 ends quietly, and any
			' other value also shows message 1.
			With ErrInfo
				.nErrorCode = Err.Number
				.sErrorMess = Err.Description
			End With
			nNext = ShowErrors(ErrInfo)

			If nNext = 1 Then Exit Sub
			sNr = g_Messages.ShowMessage(1)

			MsgBox(sNr, MsgBoxStyle.Information, "")
			Exit Sub

		End Try

	End Sub

	''' <summary>
	''' Removes the stored lines of one template. Database type 0 uses the "DELETE *" form, so
	''' booking 42 becomes "DELETE FROM BookingTempSingle WHERE ((BookNr = 42)) AND ((FormNo = 0))"
	''' on other types. Returns True only if ExecuteSQL did not throw.
	''' </summary>
	Private Function DeleteTrans(ByVal iBookNr As Integer) As Boolean

		Try

			Dim iFormNr As Short = 0
			Dim sString As String
			If g_nDatabaseType = 0 Then
				sString = "DELETE * FROM BookingTempSingle WHERE "
			Else
				sString = "DELETE FROM BookingTempSingle WHERE "
			End If

			sString = sString & "((BookNr = " & iBookNr & ")) "
			sString = sString & "AND ((FormNo = " & iFormNr & "))"
			BLLDF.ExecuteSQL(1, sString)

			DeleteTrans = True

		Catch ex As Exception

		End Try

	End Function

	''' <summary>
	''' Runs the checks in a fixed order and stops at the first failure. Each check shows its own
	''' message and moves focus, so this function only returns the overall result.
	''' </summary>
	Private Function ValidateData() As Boolean

		Try

			If Not ValidateAcctNo(0) Then Exit Function

			If Not ValidateAcctNo(1) Then Exit Function

			If Not ValidateCC(9, True) Then Exit Function

			If Not ValidateCO(10, True) Then Exit Function

			If Not ValidateCC(11, True) Then Exit Function

			If Not ValidateCO(12, True) Then Exit Function

			' The locked-date check is skipped when either account box holds "DIV" in any letter
			' case.
			If txt0.Text <> ("DIV") And txt1.Text <> ("DIV") Then
				If Not ValidateLockedUntil() Then Exit Function
			End If

			ValidateData = True

		Catch ex As Exception

		End Try

	End Function

	''' <summary>
	''' Checks the accounts in txt0 and txt1 against their LockedUntil date in MLG001. The booking
	''' date in msk0 must fall strictly after that date, so equal dates fail. The result is set only
	''' when a record is found, so when neither account is found it returns False.
	''' </summary>
	Private Function ValidateLockedUntil() As Boolean

		Dim sGLDate As String
		Dim myDataView As System.Data.DataView
		Dim nMGODate As Double
		Dim nGLDate As Double
		Dim sMessage As String
		Dim sMess1 As String
		Dim sMess2 As String
		Dim sMLG001 As String
		Dim sChatext As String

		Try

			myDataView = New System.Data.DataView
			Dim bMsg As Boolean
			Dim lTBNr As Integer = 0
			' Loops over lTBNr 0 and 1, finding txt0 and txt1 by name inside pnl.
			Do Until lTBNr > 1

				bMsg = FindADORecord(0, 1, myDataView, "MLG001", "Chanum", "::" & CType(pnl.Controls("txt" & CStr(lTBNr)), TextBox).Text, "", False)

				If myDataView.Count > 0 Then
					' A record whose LockedUntil is not a date counts as unlocked for that
					' account.
					If IsDate(myDataView.Item(0).Item("LockedUntil")) = True Then
						sGLDate = CStr(Format(myDataView.Item(0).Item("LockedUntil"), globalvars.g_sDateFormat))
						sMLG001 = Trim(myDataView.Item(0).Item("Chanum").ToString)
						sChatext = Trim(myDataView.Item(0).Item("Chatext").ToString)

						' Both dates are reformatted with g_sDateFormat and converted to OLE
						' Automation day numbers, so the comparison is a plain numeric one.
						nGLDate = CDate(sGLDate).ToOADate()
						nMGODate = CDate(Format(Date.Parse(msk0.Text), globalvars.g_sDateFormat)).ToOADate()
						ValidateLockedUntil = (nMGODate > nGLDate)

						If ValidateLockedUntil = False Then
							Beep()
							sMess1 = g_Messages.ShowMessage(647)
							sMess2 = g_Messages.ShowMessage(648)
							sMessage = sMess1 & " [" & sMLG001 & "-" & sChatext & "] " & sMess2 & " " & sGLDate
							MsgBox(sMessage, MsgBoxStyle.Exclamation, "")
							msk0.Focus()
							Exit Function
						End If
					Else
						ValidateLockedUntil = True
					End If

				End If
				lTBNr = lTBNr + 1
			Loop

		Catch ex As Exception

		End Try

	End Function

	''' <summary>
	''' Checks the code in txt10 or txt12. An empty code passes. A non-empty code must exist in
	''' Chart of Accounts with Category 4 and Kind 4, so Category 4 with Kind 3 is rejected. The
	''' Locked value is read but not tested here.
	''' </summary>
	Private Function ValidateCO(ByVal nWhatText As Integer, ByVal bWhat As Boolean) As Boolean

		Dim myDataView As System.Data.DataView = Nothing
		Dim sCode As String
		Dim bLocked, bMsg, sMString As Boolean
		Dim sString, sMessage As String
		Dim nCategory, nKind As Short

		Try

			If nWhatText = 10 Then
				sString = Trim(txt10.Text)
			Else
				sString = Trim(txt12.Text)
			End If
			If bWhat = True Then
				bLocked = (sString = "-1")
			Else
				bLocked = False
			End If

			' The box is found by name inside pnl, so nWhatText 10 reads txt10.
			sCode = Trim(Me.Controls("pnl").Controls("txt" & CStr(nWhatText)).Text)
			If CDbl(F.Length(sCode)) > 0 Then
				bMsg = FindADORecord(0, 1, myDataView, "Chart of Accounts", "Code", "::" & sCode, "", False)

				If myDataView.Count > 0 Then
					nCategory = CShort(F.GVal(Format(myDataView.Item(0)("Category").ToString, "{0}")))
					nKind = CShort(F.GVal(Format(myDataView.Item(0)("Kind").ToString, "{0}")))
					bLocked = CBool(myDataView.Item(0)("Locked"))
					sMString = (nCategory <> 4 Or nKind <> 4)
					If sMString Then
						sMessage = g_Messages.ShowMessage(393)
						Beep()
						MsgBox(sMessage, MsgBoxStyle.OkOnly, Text)
						' The box is made editable before focusing it, so the user can correct a
						' value in a read-only box. Message 393 is used for every rejection in
						' this function.
						If CType(Me.Controls("pnl").Controls("txt" & CStr(nWhatText)), TextBox).ReadOnly Then
							CType(Me.Controls("pnl").Controls("txt" & CStr(nWhatText)), TextBox).ReadOnly = False
						End If
						CType(Me.Controls("pnl").Controls("txt" & CStr(nWhatText)), TextBox).Focus()
						Exit Function
					End If
				Else
					sMessage = g_Messages.ShowMessage(393)
					Beep()
					MsgBox(sMessage, MsgBoxStyle.OkOnly, Text)
					If CType(Me.Controls("pnl").Controls("txt" & CStr(nWhatText)), TextBox).ReadOnly Then
						CType(Me.Controls("pnl").Controls("txt" & CStr(nWhatText)), TextBox).ReadOnly = False
					End If
					CType(Me.Controls("pnl").Controls("txt" & CStr(nWhatText)), TextBox).Focus()
					Exit Function
				End If

			ElseIf bLocked Then
				sMessage = g_Messages.ShowMessage(393)
				Beep()
				MsgBox(sMessage, MsgBoxStyle.OkOnly, Text)
				If CType(Me.Controls("pnl").Controls("txt" & CStr(nWhatText)), TextBox).ReadOnly Then
					CType(Me.Controls("pnl").Controls("txt" & CStr(nWhatText)), TextBox).ReadOnly = False
				End If
				CType(Me.Controls("pnl").Controls("txt" & CStr(nWhatText)), TextBox).Focus()
				Exit Function
			End If
			ValidateCO = True

		Catch ex As Exception

		End Try

	End Function

	''' <summary>
	''' Checks the code in txt9 or txt11 the same way as ValidateCO. Here the account must have
	''' Category 3 and Kind 4 and Locked set to True, and any mismatch shows message 392.
	''' </summary>
	Private Function ValidateCC(ByVal nWhatText As Integer, ByVal bWhat As Boolean) As Boolean

		Dim myDataView As System.Data.DataView = Nothing
		Dim sCode As String
		Dim bLocked, bMsg, sMString As Boolean
		Dim sString, sMessage As String
		Dim nCategory, nKind As Short

		Try
			If nWhatText = 9 Then
				sString = Trim(txt9.Text)
			Else
				sString = Trim(txt11.Text)
			End If
			If bWhat = True Then
				bLocked = (sString = "-1")
			Else
				bLocked = False
			End If

			sCode = Trim(Me.Controls("pnl").Controls("txt" & CStr(nWhatText)).Text)
			If CDbl(F.Length(sCode)) > 0 Then
				bMsg = FindADORecord(0, 1, myDataView, "Chart of Accounts", "Code", "::" & sCode, "", False)

				If myDataView.Count > 0 Then
					nCategory = CShort(F.GVal(Format(myDataView.Item(0)("Category").ToString, "{0}")))
					nKind = CShort(F.GVal(Format(myDataView.Item(0)("Kind").ToString, "{0}")))
					bLocked = CBool(myDataView.Item(0)("Locked"))
					' Any single mismatch rejects the code, for example Category 3, Kind 4 with
					' Locked False.
					sMString = (nCategory <> 3 Or nKind <> 4 Or bLocked <> True)
					If sMString Then
						sMessage = g_Messages.ShowMessage(392)
						Beep()
						MsgBox(sMessage, MsgBoxStyle.OkOnly, Text)
						If CType(Me.Controls("pnl").Controls("txt" & CStr(nWhatText)), TextBox).ReadOnly Then
							CType(Me.Controls("pnl").Controls("txt" & CStr(nWhatText)), TextBox).ReadOnly = False
						End If
						CType(Me.Controls("pnl").Controls("txt" & CStr(nWhatText)), TextBox).Focus()
						Exit Function
					End If
				Else
					sMessage = g_Messages.ShowMessage(392)
					Beep()
					MsgBox(sMessage, MsgBoxStyle.OkOnly, Text)
					If CType(Me.Controls("pnl").Controls("txt" & CStr(nWhatText)), TextBox).ReadOnly Then
						CType(Me.Controls("pnl").Controls("txt" & CStr(nWhatText)), TextBox).ReadOnly = False
					End If
					CType(Me.Controls("pnl").Controls("txt" & CStr(nWhatText)), TextBox).Focus()
					Exit Function
				End If
			ElseIf bLocked Then
				sMessage = g_Messages.ShowMessage(392)
				Beep()
				MsgBox(sMessage, MsgBoxStyle.OkOnly, Text)
				If CType(Me.Controls("pnl").Controls("txt" & CStr(nWhatText)), TextBox).ReadOnly Then
					CType(Me.Controls("pnl").Controls("txt" & CStr(nWhatText)), TextBox).ReadOnly = False
				End If
				CType(Me.Controls("pnl").Controls("txt" & CStr(nWhatText)), TextBox).Focus()
				Exit Function
			End If
			ValidateCC = True

		Catch ex As Exception

		End Try

	End Function

End Class
