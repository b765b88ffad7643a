' Manages the recording form's journal grid layout and its entry panel. ShowColumns applies a
' semicolon list of column indexes and matching widths to grd0. SaveColumnSizeWidth writes the
' visible columns back in that same format, to the database or to profile keys, so a saved layout
' can be fed straight back in. ClearEntryForm resets the entry fields, the account state (through
' ClearReadAccount) and the VAT fields for a new booking. The other methods localise captions,
' size controls on resize, route lookup buttons, and seed the dates and the VAT list. Option
' Compare Text makes the string comparisons below case-insensitive.
Option Compare Text

Partial Public Class frmRecording
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Each position in sWhatRow holds a grid column index, and the same position in sWidth holds
	''' its width; the position becomes the column's DisplayIndex. For "0;3;5" with "80;120;60",
	''' column 3 gets width 120 and shows second. A bad entry, or a width list shorter than the
	''' index list, throws into the empty Catch, so later columns and nSColumn are left unchanged.
	''' </summary>
	Private Sub ShowColumns(ByVal sWhatRow As String, ByVal sWidth As String)
		Try
			
			Dim vArray() As String = Split(sWhatRow, ";")
			Dim vArraySize() As String = Split(sWidth, ";")
			
			Dim iCol As Short
			If vArray.Length > 0 Then
				For iCol = 0 To (vArray.Length - 1)
					If "M" = "M" Or globalvars.g_bCCCOFlag = False Then
						' With txtS10 filled, column 1 is hidden and every other listed column is
						' shown; otherwise every listed column is shown except 21 and 22.
						If txtS10.Text <> "" Then
							' The column index, not the position in the list, decides which
							' column is hidden.
							If CInt(vArray(iCol).ToString) = 1 Then
								grd0.Columns(CInt(vArray(iCol).ToString)).Visible = False
							Else
								grd0.Columns(CInt(vArray(iCol).ToString)).Visible = True
							End If
						Else
							grd0.Columns(CInt(vArray(iCol).ToString)).Visible = True
							Try
								Select Case CInt(vArray(iCol).ToString)
									Case 21, 22 'VAT
										grd0.Columns(CInt(vArray(iCol).ToString)).Visible = False
								End Select
								
							Catch ex As Exception
								
							End Try
						End If
					Else
						grd0.Columns(CInt(vArray(iCol).ToString)).Visible = True
					End If
					
					grd0.Columns(CInt(vArray(iCol).ToString)).Width = CInt(vArraySize(iCol).ToString)
					grd0.Columns(CInt(vArray(iCol).ToString)).DisplayIndex = iCol
				Next 
				
				' nSColumn keeps how many columns were applied.
				nSColumn = vArray.Length
			End If
		Catch ex As Exception
		End Try
	End Sub
	''' <summary>
	''' Rebuilds the layout string that ShowColumns reads: the indexes and widths of the visible
	''' columns, ordered by DisplayIndex. bLedger picks the ledger or the recording keys; when grid
	''' settings live in the database, nothing is written unless bFlag is True.
	''' </summary>
	Public Sub SaveColumnSizeWidth(ByVal bLedger As Boolean, Optional ByVal bFlag As Boolean = False)
		Try
			
			Dim var As String = String.Empty
			Dim varW As String = String.Empty
			
			Dim nFldCounter As Short
			
			If bLedger = True Then
				' nSColumn sizes the slot arrays; a visible column whose DisplayIndex is at or
				' above it throws, and nothing is saved.
				nSColumn = 15 'minimum columns
			Else
				nSColumn = 24
			End If
			
			Dim vArray(nSColumn - 1) As String
			Dim vArraySize(nSColumn - 1) As String
			
			Dim oColumn As DataGridViewColumn
			' Slots are filled by DisplayIndex, so hidden columns leave empty slots that the join
			' below skips. Example: visible index 2 at position 0 (width 80) and index 5 at
			' position 2 (width 100) give "2;5" and "80;100", and ShowColumns then places column 5
			' at position 1.
			For Each oColumn In grd0.Columns
				If oColumn.Visible = True Then
					nFldCounter = oColumn.DisplayIndex
					
					vArray(nFldCounter) = oColumn.Index
					vArraySize(nFldCounter) = CStr(oColumn.Width)
				End If
			Next oColumn
			
			For nFldCounter = 0 To vArray.Length - 1
				If Not IsNothing(vArray(nFldCounter)) Then
					If Trim(vArray(nFldCounter).ToString) <> "" Then
						' The separator goes before every item but the first, so neither string
						' starts or ends with ';'.
						If Trim(var) <> "" Then
							
							var = var & ";"
							varW = varW & ";"
						End If
						var = var & vArray(nFldCounter).ToString
						varW = varW & vArraySize(nFldCounter).ToString
					End If
				End If
				
			Next nFldCounter
			
			' Database keys end in 1 for the ledger and 2 for recording; the profile path uses
			' separate Led and Rec keys in the "GL Columns" section.
			If globalvars.g_bGridSettings = True Then
				If bFlag = True Then
					If bLedger = True Then
						g_DataFunctionsDB.SaveCTF("GLCN1", var)
						g_DataFunctionsDB.SaveCTF("GLCW1", varW)
					Else
						g_DataFunctionsDB.SaveCTF("GLCN2", var)
						g_DataFunctionsDB.SaveCTF("GLCW2", varW)
					End If
				End If
			Else
				If bLedger = True Then
					profile.SaveProfileString("GL Columns", "ColumnsLed", var, "")
					profile.SaveProfileString("GL Columns", "ColWidthLed", varW, "")
				Else
					profile.SaveProfileString("GL Columns", "ColumnsRec", var, "")
					profile.SaveProfileString("GL Columns", "ColWidthRec", varW, "")
				End If
			End If
			
		Catch ex As Exception
		End Try
	End Sub
	''' <summary>
	''' Replaces captions with entries read from the form language file, in the section named after
	''' this form. Each toolbar item whose name begins with "btn" is looked up by its own name, and
	''' the three explorer panels by the keys exp0 to exp2. An empty value keeps the existing
	''' caption.
	''' </summary>
	Public Sub ShowTlbrLabels()
		Try
			Dim i As Short
			Dim sVar As String
			For i = 0 To tlbr.Items.Count - 1
				If tlbr.Items.Item(i).Name.Substring(0, 3) = "btn" Then
					' Held as Object, so name and Text are reached through late binding whatever
					' the item's concrete type.
					Dim o1st As Object = tlbr.Items.Item(i)
					
					sVar = profile.ReadProfileString(Me.Name, CStr(o1st.name), globalVarsGL.g_sGLFrmLngFile)
					If sVar <> "" Then
						o1st.Text = sVar
					End If
				End If
			Next 
			For i = 0 To 2
				sVar = profile.ReadProfileString(Me.Name, "exp" & i, globalVarsGL.g_sGLFrmLngFile)
				If sVar <> "" Then
					Select Case i
						Case 0
							exp0.TitleText = sVar
						Case 1
							exp1.TitleText = sVar
						Case 2
							exp2.TitleText = sVar
					End Select
				End If
			Next 
			
		Catch ex As Exception
		End Try
	End Sub
	''' <summary>
	''' The five record actions are enabled only while grd0 has at least one row.
	''' </summary>
	Public Sub SetRecordButtonsA()
		Try
			btn1.Enabled = grd0.RowCount > 0
			btn8.Enabled = grd0.RowCount > 0
			btn2.Enabled = grd0.RowCount > 0
			btn12.Enabled = grd0.RowCount > 0
			btn19.Enabled = grd0.RowCount > 0
		Catch ex As Exception
		End Try
	End Sub
	
	''' <summary>
	''' msk1 copies the mask from msk0 so both date boxes take the same input, and lblBlankMask
	''' keeps msk0's text as it reads right after the mask change.
	''' </summary>
	Private Sub InitMasks()
		Try
			msk0.Mask = GetDateMask()
			msk1.Mask = msk0.Mask
			lblBlankMask.Text = msk0.Text
		Catch ex As Exception
		End Try
	End Sub
	''' <summary>
	''' Widths follow the form: tabc0 fills what grp3 leaves, less 30, and each list is 20 narrower
	''' than its tab control. For a 1000-wide form and a 300-wide grp3, tabc0 is 670 and lst0 to
	''' lst6 are 650; tabc2 and lstSB0 to lstSB6 do the same against grp0.
	''' </summary>
	Private Sub frmRecording_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
		Try
			
			Dim intFormHeight As Long = Me.Height
			Dim intFormWidth As Long = Me.Width
			
			lblFormNum.Left = Me.Width - 90
			
			tabc0.Width = CInt(intFormWidth - grp3.Width - 30)
			lst0.Width = tabc0.Width - 20
			lst1.Width = tabc0.Width - 20
			lst2.Width = tabc0.Width - 20
			lst3.Width = tabc0.Width - 20
			lst4.Width = tabc0.Width - 20
			lst5.Width = tabc0.Width - 20
			lst6.Width = tabc0.Width - 20
			
			tabc2.Width = CInt(intFormWidth - grp0.Width - 30)
			lstSB0.Width = tabc2.Width - 20
			lstSB1.Width = tabc2.Width - 20
			lstSB2.Width = tabc2.Width - 20
			lstSB3.Width = tabc2.Width - 20
			lstSB4.Width = tabc2.Width - 20
			lstSB5.Width = tabc2.Width - 20
			lstSB6.Width = tabc2.Width - 20
			
		Catch ex As Exception
		End Try
	End Sub
	''' <summary>
	''' Routes each lookup button by its Name. lkp0 to lkp5 and lkp10 to lkp13 pass their masked box
	''' to DateLookup, lkp8 and lkp9 pick an account, and the rest reuse other handlers. There is no
	''' outer Try here, so an exception outside the inner blocks reaches the caller.
	''' </summary>
	Private Sub LookUpDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lkp0.Click, lkp1.Click, lkp2.Click, lkp3.Click, lkp4.Click, lkp5.Click, lkp6.Click, lkp7.Click, lkp8.Click, lkp9.Click, lkp10.Click, lkp11.Click, lkp12.Click, lkp13.Click, lkp14.Click, lkp15.Click
		
		Dim bRetCode As Boolean
		Dim sAcct As String = String.Empty
		
		Select Case CType(sender, System.Windows.Forms.Button).Name
			Case "lkp0"
				DateLookup(msk0)
			Case "lkp1"
				DateLookup(msk1)
			Case "lkp2"
				DateLookup(mskS0)
			Case "lkp3"
				DateLookup(mskS1)
			Case "lkp4"
				DateLookup(mskS2)
			Case "lkp5"
				DateLookup(mskS3)
			Case "lkp6", "lkp7"
				m_index = 1
				tabc1.SelectedIndex = 1
				' The handler is called directly because assigning the same SelectedIndex again
				' raises no SelectedIndexChanged, so its work would not otherwise run when tab 1
				' was already selected.
				tabc1_SelectedIndexChanged(tbp3, Nothing)
			Case "lkp8"
				
				sAcct = LookUpAccounts(txtR0.Text, "234156", cbo2.Text, 0)
				' An empty result means no account was chosen, so txtR0 and lbl62 keep their
				' values.
				If sAcct <> vbNullString Then
					bRetCode = ShowAccountNr(txtR0, "", sAcct, True, "", "", 3)
					' The name label is filled only when g_bCCCOFlag is False, the case in which
					' ClearEntryForm keeps lbl62 and lbl63 visible; a failing GetAccountText
					' leaves the label unchanged.
					If globalvars.g_bCCCOFlag = False Then
						Try
							lbl62.Text = GetAccountText(txtR0.Text)
						Catch ex As Exception
						End Try
					End If
				End If
				
			Case "lkp9"
				
				sAcct = LookUpAccounts(txtR1.Text, "234156", cbo2.Text, 0)
				If sAcct <> vbNullString Then
					bRetCode = ShowAccountNr(txtR1, "", sAcct, True, "", "", 3)
					If globalvars.g_bCCCOFlag = False Then
						Try
							lbl63.Text = GetAccountText(txtR1.Text)
						Catch ex As Exception
						End Try
					End If
				End If
				
			Case "lkp10"
				DateLookup(msk2)
			Case "lkp11"
				DateLookup(msk3)
			Case "lkp12"
				DateLookup(msk4)
			Case "lkp13"
				DateLookup(msk5)
			Case "lkp14", "lkp15"
				' The three flags are set before txt_LostFocus is invoked with the box as sender,
				' so that handler runs with them in place and without any real focus change.
				bStatus = True
				bStats = False
				bFlagLKP = True
				Select Case CType(sender, System.Windows.Forms.Button).Name
					Case "lkp14"
						txt0.Text = "DIV"
						txt_LostFocus(txt0, Nothing)
					Case "lkp15"
						txt1.Text = "DIV"
						txt_LostFocus(txt1, Nothing)
				End Select
		End Select
	End Sub
	''' <summary>
	''' Defaults both date boxes to today, clamped into the active or the previous calendar range.
	''' If today falls after dtEndDate, the end date is used; if before dtStartDate, the start date.
	''' </summary>
	Private Sub InitDates()
		Try
			
			Dim dtDefaultDate As Date = Date.Today
			
			Dim dtStartDate As Date
			Dim dtEndDate As Date
			
			If globalVarsGL.g_nActYearCurrent Then
				dtEndDate = globalVarsGL.g_dActCalEnd
				dtStartDate = globalVarsGL.g_dActCalStart
			Else
				dtEndDate = globalVarsGL.g_dPrevCalEnd
				dtStartDate = globalVarsGL.g_dPrevCalStart
			End If
			
			If dtDefaultDate > dtEndDate Then
				dtDefaultDate = dtEndDate
			End If
			If dtDefaultDate < dtStartDate Then
				dtDefaultDate = dtStartDate
			End If
			
			msk0.Text = Format(dtDefaultDate, globalvars.g_sDateFormat)
			msk1.Text = Format(dtDefaultDate, globalvars.g_sDateFormat)
		Catch ex As Exception
		End Try
	End Sub
	''' <summary>
	''' Refills lst2 with the Vatnumvat value of each row that FindADORecord returns into
	''' m_adrecVAT. Empty values are skipped, duplicates are kept, and the list stays empty when no
	''' rows come back.
	''' </summary>
	Private Sub InitVATAcctList()
		
		Dim m_adrecVAT As New DataView
		Dim j As Short
		Dim sAcc As String
		Dim bRetCode As Boolean
		Try
			
			lst2.Items.Clear()
			
			bRetCode = FindADORecord(0, 1, m_adrecVAT, "MLG004", "", "", "Vatcat", False)
			
			If m_adrecVAT.Count > 0 Then
				For j = 0 To m_adrecVAT.Count - 1
					
					Dim drw As DataRowView = m_adrecVAT.Item(j)
					sAcc = Format(drw("Vatnumvat").ToString, "{0}")
					If sAcc <> "" Then
						lst2.Items.Add(sAcc)
					End If
					drw = Nothing
				Next 
			End If
			
		Catch ex As Exception
		End Try
	End Sub
	''' <summary>
	''' Resets the entry panel for a new booking. bTextChange stays False for the whole reset and is
	''' set back to True only after the fields, combos and account state are cleared.
	''' </summary>
	Private Sub ClearEntryForm()
		Dim nCounter As Short
		Try
			bTextChange = False
			
			' Amounts show zero in the Standard format with two decimals, and txt7 with four.
			txt4.Text = Format(0, "Standard")
			txt6.Text = Format(0, "Standard")
			txt7.Text = Format(0, "#,##0.0000")
			txt8.Text = Format(0, "Standard")
			
			msk0.Enabled = True
			msk1.Enabled = True
			
			lkp0.Enabled = True
			lkp1.Enabled = True
			
			If cbo0.Items.Count > 0 Then
				cbo0.SelectedIndex = 0
			End If
			If cbo1.Items.Count > 0 Then
				cbo1.SelectedIndex = 0
			End If
			
			cbo0.Tag = ""
			cbo1.Tag = ""
			cbo2.Tag = ""
			
			' txt0 to txt3 are cleared unless single booking is off and btn15_2 is checked; in
			' that case they keep their values and focus goes to txt4. txt0 and txt1 sit in pnl1
			' inside grp3, while txt2 and txt3 sit directly in grp3.
			If ChkSingleBooking.Checked = False Then
				If btn15_2.Checked = False Then
					
					For nCounter = 0 To 3
						Select Case nCounter
							Case 0, 1
								grp3.Controls.Item("pnl1").Controls.Item("txt" & nCounter).Text = ""
								grp3.Controls.Item("pnl1").Controls.Item("txt" & nCounter).Enabled = True
							Case Else
								grp3.Controls.Item("txt" & nCounter).Text = ""
								grp3.Controls.Item("txt" & nCounter).Enabled = True
						End Select
					Next 
					If msk0.Visible Then
						msk0.Focus()
					End If
				Else
					txt4.Focus()
				End If
			Else
				For nCounter = 0 To 3
					Select Case nCounter
						Case 0, 1
							grp3.Controls.Item("pnl1").Controls.Item("txt" & nCounter).Text = ""
							grp3.Controls.Item("pnl1").Controls.Item("txt" & nCounter).Enabled = True
						Case Else
							grp3.Controls.Item("txt" & nCounter).Text = ""
							grp3.Controls.Item("txt" & nCounter).Enabled = True
					End Select
				Next 
				If msk0.Visible Then
					msk0.Focus()
				End If
			End If
			
			' Runs after the clearing above, so with btn15_4 checked txt2 ends with the stored
			' CNTR10 value rather than blank.
			If btn15_4.Checked = True Then
				txt2.Text = g_DataFunctionsDB.GetCTF("CNTR10", 1)
				txtSB10.Text = g_DataFunctionsDB.GetCTF("CNTR10", 1)
			End If
			
			lblTNr.Text = vbNullString
			Controls.Item("lblVoucher").Text = vbNullString
			
			lblTNr.Tag = vbNullString
			lblVal0.Text = vbNullString
			lblVal1.Text = vbNullString
			lblAmounts.Text = vbNullString
			lblAmounts.Tag = vbNullString
			lblAmounts1.Text = vbNullString
			lblAmounts1.Tag = vbNullString
			bUpdate = False
			bVATFlag = False
			globalVarsGL.bFCFlag = False
			sFWCode = ""
			
			' With btn15_2 checked the accounts are read again through ReadAccountBoth; otherwise
			' the VAT fields are hidden and txt5 is emptied.
			If btn15_2.Checked = True Then
				ReadAccountBoth()
			Else
				Call EnableVATFields(False)
				txt5.Text = ""
			End If
			
			Call ClearReadAccount(3) 'clear both
			Call picEnable(True)
			
			' Comes after msk1 and lkp1 are enabled above, so with g_bTelvania they end up
			' disabled.
			If globalVarsGL.g_bTelvania = True Then
				cbo0.Enabled = False
				msk1.Enabled = False
				lkp1.Enabled = False
			End If
			
			LoadTable(True, "") 'clear of table
			
			If bRecurBook = True Then
			Else
				Call ChangeFormat(0)
			End If
			
			chkVATCalc.Checked = False
			
			' Uses the same condition as the first clearing block and is read before
			' ChkSingleBooking is unchecked below, so both blocks see the booking's earlier state.
			If ChkSingleBooking.Checked = False Then
				If btn15_2.Checked = False Then
					
					For nCounter = 9 To 12
						grp3.Controls.Item("pnl1").Controls.Item("txt" & nCounter).Text = ""
						grp3.Controls.Item("pnl1").Controls.Item("txt" & nCounter).Enabled = True
					Next 
					For nCounter = 0 To 1
						Me.Controls.Item("lblFlag" & nCounter).Text = ""
						Me.Controls.Item("lblFlag" & nCounter).Tag = ""
					Next 
				End If
			Else
				For nCounter = 9 To 12
					grp3.Controls.Item("pnl1").Controls.Item("txt" & nCounter).Text = ""
					grp3.Controls.Item("pnl1").Controls.Item("txt" & nCounter).Enabled = True
				Next 
				For nCounter = 0 To 1
					Me.Controls.Item("lblFlag" & nCounter).Text = ""
					Me.Controls.Item("lblFlag" & nCounter).Tag = ""
				Next 
			End If
			ChkSingleBooking.Checked = False
			chkEditSplit.Checked = False
			
			cmd0.Enabled = False
			Call ClickFunction("Recording")
			
			cbo1.Text = globalvars.g_sCompanyCurrency
			cbo1.Enabled = False
			
			bTextChange = True
			
			grd0.Enabled = True
			If globalvars.g_bCCCOFlag = False Then
				lbl59.Text = ""
				lbl60.Text = ""
				lbl62.Text = ""
				lbl63.Text = ""
				lbl62.Visible = True
				lbl63.Visible = True
			Else
				lbl59.Visible = False
				lbl60.Visible = False
				lbl62.Visible = False
				lbl63.Visible = False
			End If
			cbo7.Text = ""
			cbo8.Text = ""
			' cbo7 and cbo8 are hidden when btn15_6 is checked, but nothing here shows them again
			' otherwise.
			If btn15_6.Checked = True Then
				cbo7.Visible = False
				cbo8.Visible = False
			End If
			
		Catch ex As Exception
		End Try
	End Sub
	''' <summary>
	''' nOption 1 clears the first account's cached state, 2 the second and 3 both; any other value
	''' leaves everything as is.
	''' </summary>
	Private Sub ClearReadAccount(ByVal nOption As Integer)
		Try
			
			If nOption = 1 Or nOption = 3 Then
				sAcctNum1 = ""
				bAcctValid1 = False
				bAcctAllowFC1 = False
				sAcctFCCode1 = ""
				sAcctVATCode1 = ""
				sAcctType1 = ""
			End If
			If nOption = 2 Or nOption = 3 Then
				sAcctNum2 = ""
				bAcctValid2 = False
				bAcctAllowFC2 = False
				sAcctFCCode2 = ""
				sAcctVATCode2 = ""
				sAcctType2 = ""
			End If
			
		Catch ex As Exception
		End Try
	End Sub
	''' <summary>
	''' Shows or hides txt5, txt6 and cboVAT together; their contents are left untouched.
	''' </summary>
	Private Sub EnableVATFields(ByVal bWhatMode As Boolean)
		Try
			txt6.Visible = bWhatMode
			
			txt5.Visible = bWhatMode
			
			cboVAT.Visible = bWhatMode
		Catch ex As Exception
		End Try
	End Sub
	
End Class
