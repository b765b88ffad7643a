' Maintains one recurring booking and its list of standing booking lines. The init routines
' prepare the date fields. LoadTable builds or clears the grid, then ShowRecord fills it from
' RecurBookStanding for the current number sNr. cmd_Click routes every command button by its name.
' The bBusy flag blocks a second click until the first one ends. Saving and cancelling release the
' open-form entry through g_DataEx.ExitOpenForms and then refresh and reposition the grid on
' frmTablesList through Set2Grid.
Option Compare Text
Option Strict Off
Option Explicit On

Imports fennoNex
Imports zalnoRex
Imports vallaTro
Imports melraNo
Imports quanoNex
Imports calsaVel
Imports fenmeTia
Imports ixleNia

Partial Public Class frmRecurringDetails
	Inherits System.Windows.Forms.Form
	
	
	Private Sub InitMasks()
		
		Dim datDate As Date
		Dim sTmp As String
		
		Try
			datDate = Date.Today
			' msk0 always starts at today's date.
			msk0.Text = Format(datDate, globalvars.g_sDateFormat)
			
			sTmp = GetDateMask()
			msk1.Mask = sTmp
			msk2.Mask = sTmp
			
			' Taken right after the mask is set and before any input, so the label holds what msk1
			' shows when it is empty.
			lblBlankMask.Text = msk1.Text
			
			' The length of the date format string limits the input, so a format such as
			' dd.MM.yyyy allows 10 characters.
			msk1.MaxLength = F.Length(globalvars.g_sDateFormat)
			msk2.MaxLength = F.Length(globalvars.g_sDateFormat)
		Catch ex As Exception
			
		End Try
		
	End Sub
	
	Private Sub InitDates()
		Dim datStart As Date
		Dim datMin As Date
		Dim datMax As Date
		
		Try
			datStart = Date.Today
			
			' A nonzero g_nActYearCurrent selects the active calendar bounds; otherwise the
			' previous year's bounds are used.
			If globalVarsGL.g_nActYearCurrent Then
				datMax = globalVarsGL.g_dActCalEnd
				datMin = globalVarsGL.g_dActCalStart
			Else
				datMax = globalVarsGL.g_dPrevCalEnd
				datMin = globalVarsGL.g_dPrevCalStart
			End If
			
			' Today's date is clamped into [datMin, datMax]; if today is after the calendar end,
			' the end date is shown instead.
			If datStart > datMax Then datStart = datMax
			If datStart < datMin Then datStart = datMin
			
			msk3.Text = Format(datStart, globalvars.g_sDateFormat)
			
		Catch ex As Exception
			
		End Try
		
	End Sub
	
	Private Sub LoadTable()
		Dim col As DataGridViewTextBoxColumn
		Dim sColName As String = String.Empty
		col = Nothing
		Try
			Me.Cursor = Cursors.WaitCursor
			lst.Items.Clear()
			lblCount.Text = ""
			
			cmd1.Enabled = False
			cmd3.Enabled = False
			cmd4.Enabled = False
			
			' When m_nSort is 0 the columns are rebuilt from scratch; any other value keeps the
			' existing columns and only drops the rows.
			If m_nSort = 0 Then
				
				If grd.Columns.Count > 0 Then
					grd.Columns.Clear()
				End If
				If grd.Rows.Count > 0 Then
					grd.Rows.Clear()
				End If
				LoadGridNames()
				
				'set grid structure
				For nCol As Short = 0 To UBound(arrGrdCol)
					' Index 10 of arrGrdCol never becomes a grid column.
					If nCol <> 10 Then
						col = New DataGridViewTextBoxColumn
						With col
							' A header text from the language profile file overrides the default
							' column name; an empty profile entry falls back to arrGrdCol.
							sColName = profile.ReadProfileString(Me.Name, "grd_col" & nCol, globalVarsGL.g_sGLFrmLngFile)
							If sColName = "" Then
								sColName = arrGrdCol(nCol).ColumnName
							End If
							' The column Name is the data field, not the caption, so code that
							' looks up columns by name uses field names.
							.Name = arrGrdCol(nCol).ColumnDatafield
							.HeaderText = sColName
							.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
							.DefaultCellStyle.Format = arrGrdCol(nCol).ColumnFormat
							.DefaultCellStyle.Alignment = arrGrdCol(nCol).ColumnAlignment
							.Width = arrGrdCol(nCol).ColumnWidth
							.ReadOnly = True
							Select Case nCol
								Case 5
									' Column 5 stays hidden. Indices 0 to 9 are added in order, so
									' the sixth value of each row in ShowRecord (the Nr key) lands
									' in this hidden column.
									.Visible = False
							End Select
						End With
						grd.Columns.Add(col)
					End If
				Next nCol
				
			Else
				If grd.Rows.Count > 0 Then
					grd.Rows.Clear()
				End If
			End If
			
			ShowRecord()
			
		Catch ex As Exception
			
		Finally
			' Resetting in Finally means the next call rebuilds the columns unless a caller sets
			' m_nSort again beforehand.
			m_nSort = 0
			Me.Cursor = Cursors.Default
		End Try
	End Sub
	
	Private Sub ShowRecord()
		
		Dim s1 As String
		Dim i As Integer
		Dim r As Short
		Dim dt As DataView = New DataView
		Dim td As Data.DataRowView
		Dim dtRead As SortedList = New SortedList
		
		Try
			' Both branches select rows marked inactive for this RecurNr, ordered by entry date.
			' Access stores True as -1, while SQL Server is tested for any nonzero value.
			If g_nDatabaseType = eDatabaseType.SQLServer Then
				s1 = "Select RecurBookStanding.* From RecurBookStanding"
				s1 = s1 & " where ((RecurBookStanding.RecurNr =" & CLng(Val(sNr)) & ")) "
				s1 = s1 & " AND ((RecurBookStanding.BkgInactive <> 0)) order by RecurBookStanding.BkgEntryDate"
			Else
				s1 = "Select * From RecurBookStanding"
				s1 = s1 & " where ((RecurBookStanding.RecurNr =" & CLng(Val(sNr)) & ")) "
				s1 = s1 & " AND ((RecurBookStanding.BkgInactive = -1 )) order by RecurBookStanding.BkgEntryDate"
			End If
			
			dt = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_COMPANY, s1).DefaultView
			
			For i = 0 To dt.Count - 1
				td = dt(i)
				' The SortedList keys 0 to 5 fix the order of the cells. It is cleared after each
				' row because Add would fail on a duplicate key.
				dtRead.Add(0, Format(td.Item("BkgEntryDate"), globalvars.g_sDateFormat))
				dtRead.Add(1, Format(td.Item("BkgDebit").ToString(), "{0}"))
				dtRead.Add(2, Format(td.Item("BkgCredit").ToString(), "{0}"))
				dtRead.Add(3, Format(td.Item("BkgText").ToString(), "{0}"))
				' The amount is parsed and then formatted in the company currency, unlike the
				' other fields, which are copied as text.
				dtRead.Add(4, g_DataFunctionsDB.ReturnFormattedNum4(g_DataFunctions.GetValue(td.Item("BkgAmount").ToString(), False), globalvars.g_sCompanyCurrency))
				dtRead.Add(5, Format(td.Item("Nr").ToString(), "{0}"))
				
				Dim row As String() = New String() {dtRead(0).ToString(), dtRead(1).ToString(), dtRead(2).ToString(), dtRead(3).ToString(), dtRead(4).ToString(), dtRead(5).ToString()}
				
				r = grd.Rows.Add(row)
				dtRead.Clear()
				td = Nothing
				
			Next
			
			' The button cmd8 is usable only while the grid has rows; the Catch block applies the
			' same rule so a failed load leaves it consistent.
			If grd.RowCount > 0 Then
				cmd8.Enabled = True
			Else
				cmd8.Enabled = False
			End If
			
		Catch ex As Exception
			cmd8.Enabled = (grd.RowCount > 0)
			MsgBox(ex.Message, MsgBoxStyle.Exclamation, globalvars.g_sAppTitle)
		End Try
		
	End Sub
	
	Private Sub LoadcboTable1()
		Dim sItem As String
		Dim i As Short
		Dim dt1 As DataView = Nothing
		Dim bFound As Boolean
		
		Try
			cbo0.Items.Clear()
			' A blank first entry lets the combo show no currency. It is selected at the end, so
			' the currency list is only filled and never preselected.
			cbo0.Items.Add("")
			
			' dt1 is read after the call, so FindADORecord fills it through the argument.
			bFound = FindADORecord(ADOQueryType.OR4ID, 0, dt1, "Currencies")
			If dt1.Count <> 0 Then
				For i = 0 To dt1.Count - 1
					sItem = Format(dt1(i).Item("Currency").ToString(), "{0}")
					cbo0.Items.Add(sItem)
				Next i
			End If
			
			cbo0.SelectedIndex = 0
			
		Catch ex As Exception
			
		End Try
		
	End Sub
	
	Private Sub lst_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst.Click
		Try
			SetEditDelButtons()
		Catch ex As Exception
			
		End Try
		
	End Sub
	
	Private Sub SetEditDelButtons()
		Dim b As Integer
		
		Try
			' The buttons cmd1, cmd3 and cmd4 are enabled only when a list item is selected and
			' the list itself is enabled.
			b = (lst.SelectedIndex >= 0 And lst.Enabled)
			
			cmd1.Enabled = b
			cmd3.Enabled = b
			cmd4.Enabled = b
		Catch ex As Exception
			
		End Try
		
	End Sub
	
	Private Sub lst_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst.DoubleClick
		Try
			' A positive lblMode.Tag routes the double-click to cmd1; otherwise it goes to cmd3,
			' the edit command.
			If CDbl(F.GVal(lblMode.Tag)) > 0 Then
				
				Call cmd_Click(cmd1, e)
			Else
				Call cmd_Click(cmd3, e)
			End If
			
		Catch ex As Exception
			
		End Try
		
	End Sub
	
	Private Sub cmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd6.Click, cmd5.Click, cmd1.Click, cmd2.Click, cmd0.Click, cmd4.Click, cmd3.Click, cmd9.Click, cmd8.Click, cmd7.Click
		
		Dim nResponse As Short
		Dim nDefault As Short
		Dim sSQL As String
		Dim index As Short
		Dim sCulture As String
		Dim p_auth As Boolean
		
		Try
			' The bBusy guard stops a click from being handled while another is still running.
			' Both the normal path and the Catch path clear it.
			If bBusy Then Exit Sub
			bBusy = True
			Me.Cursor = Cursors.WaitCursor
			
			' The button is chosen by the value F.GVal gives for the sender's name, matched
			' against 0 to 9.
			Select Case F.GVal(CStr(sender.name))
				
				Case 0 'Schließen
					Me.Close()
					
				Case 1
					
				Case 2 'Neu
					sCulture = "7.80.10.000"
					' Each guarded command checks the user's access right for the same code.
					' Failing the check closes the form for commands 2, 3, 4 and 8, while 6, 7 and
					' 9 simply do nothing.
					p_auth = (g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sCulture, 0, 0))
					If p_auth Then
						' "-2" is the key used for a new record, both here and when it is released
						' in the cancel and save paths.
						If g_DataEx.IsItOkayToEnter("RECBOOKING", "-2", bMango) Then
							Me.Width = 530
							Call AddData()
							For index = 7 To 9
								' The buttons cmd7 to cmd9 are hidden while a new record is
								' entered.
								CType(Me.Controls("cmd" & index), Button).Visible = False
							Next index
							txt2.Focus()
						Else
							Me.Close()
						End If
					Else
						Me.Close()
					End If
					
				Case 3 'Ändern
					sCulture = "7.80.10.000"
					p_auth = (g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sCulture, 0, 0))
					If p_auth Then
						Me.Width = 1024
						Call EditData()
						If txt0.Text = "DIV" Or txt1.Text = "DIV" Then
							
						End If
					Else
						Me.Close()
					End If
					
				Case 4 'Löschen
					sCulture = "7.80.10.000"
					p_auth = (g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sCulture, 0, 0))
					If p_auth Then
						nDefault = 292
						Beep()
						nResponse = MsgBox(g_Messages.ShowMessage(ENUM_MSG.g_nMSGDelete), nDefault, globalvars.g_sAppTitle)
						If nResponse = vbYes Then
							Call DelData()
						End If
					Else
						Me.Close()
					End If
					
				Case 5 'Abbrechen
					' A Tag of "1" marks a new record, so the "-2" entry is released; otherwise
					' the entry for sRecord is released.
					If lblOption.Tag = "1" Then
						bFlag = g_DataEx.ExitOpenForms("RECBOOKING", "-2")
					Else
						bFlag = g_DataEx.ExitOpenForms("RECBOOKING", sRecord)
					End If
					
					' When the list has more than one row, the table is cancelled and, for row 0,
					' reselected; otherwise the list is put into new-table mode.
					If cymerix.frmTablesList.grd.RowCount > 1 Then
						Call ClickFunction("CancelTable")
						If nRow = 0 Then
							Set2Grid()
						End If
					Else
						Call ClickFunction("NewTable")
					End If
					Me.Close()
					
				Case 6
					sCulture = "7.80.10.000"
					p_auth = (g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sCulture, 0, 0))
					If p_auth Then
						Call SaveData()
					End If
					
				Case 7
					sCulture = "7.80.10.000"
					p_auth = (g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sCulture, 0, 0))
					If p_auth Then
						Call SaveDataRecur()
						Call LoadTable()
					End If
				Case 8
					sCulture = "7.80.10.000"
					p_auth = (g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sCulture, 0, 0))
					If p_auth Then
						nDefault = 292
						Beep()
						nResponse = MsgBox(g_Messages.ShowMessage(ENUM_MSG.g_nMSGDelete), nDefault, globalvars.g_sAppTitle)
						If nResponse = vbYes Then
							Call DelData()
						End If
					Else
						Me.Close()
					End If
				Case 9
					sCulture = "7.80.10.000"
					p_auth = (g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sCulture, 0, 0))
					If p_auth AndAlso ValidateData() Then
						If g_nDatabaseType = eDatabaseType.Access Then
							' Access needs the "DELETE table.*" form and the True literal; other
							' databases test for a nonzero value.
							sSQL = "DELETE RecurBookStanding.* FROM RecurBookStanding "
							sSQL = sSQL & "WHERE (RecurBookStanding.RecurNr = " & CLng(Val(txt2.Text)) & ")"
							sSQL = sSQL & " AND ((RecurBookStanding.BkgInactive = true)) "
						Else
							sSQL = "DELETE FROM RecurBookStanding "
							sSQL = sSQL & "WHERE (RecurBookStanding.RecurNr = " & CLng(Val(txt2.Text)) & ")"
							sSQL = sSQL & " AND ((RecurBookStanding.BkgInactive <> 0)) "
						End If
						' The inactive lines for the RecurNr typed in txt2 are removed first, so
						' SaveDataRecur writes a fresh set and LoadTable shows it.
						Call BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)
						Call SaveDataRecur()
						Call LoadTable()
					End If
			End Select
			
			Me.Cursor = Cursors.Default
			bBusy = False
		Catch ex As Exception
			Me.Cursor = Cursors.Default
			bBusy = False
		End Try
		
	End Sub
	
	
	Private Sub SaveDataRecur()
		Try
			' Nothing is written unless ValidateData passes.
			If Not ValidateData() Then Exit Sub
			BookStandingSave()
			txt0.Focus()
		Catch ex As Exception
			
		End Try
		
	End Sub
	
	Private Sub SaveData()
		Try
			If Not ValidateData() Then Exit Sub
			SaveData1()
			
			' If either account field holds "DIV" and the grid is still empty, the standing lines
			' are saved as well.
			If txt0.Text = "DIV" Or txt1.Text = "DIV" Then
				If grd.RowCount <= 0 Then
					Call SaveDataRecur()
				End If
			End If
			
			txt0.Focus()
			' For a new record the form is cleared and left editable for the next entry; an edited
			' record only releases its open-form entry.
			If lblOption.Tag = "1" Then
				bFlag = g_DataEx.ExitOpenForms("RECBOOKING", "-2")
				ClearForm2()
				
				pnl.Enabled = True
				txt0.Focus()
			Else
				bFlag = g_DataEx.ExitOpenForms("RECBOOKING", sRecord)
			End If
			
			Call Set2Grid()
			
		Catch ex As Exception
			
		End Try
		
	End Sub
	
	Private Sub Set2Grid()
		Try
			frmTablesList.ShowData()
			
			If sNr = "" Then
				' Only a new record (empty sNr) chooses the row itself: two below the row count,
				' so with 5 rows row 3 is selected. Otherwise the stored nRow is used.
				nRow = frmTablesList.grd.RowCount - 2
			End If
			frmTablesList.grd.Rows(nRow).Selected = True
			frmTablesList.grd.Rows(nRow).Cells(1).Selected = True
			
			' After an edit the form closes once the list is repositioned; after a new entry it
			' stays open.
			If Not sNr = "" Then
				Close()
			End If
			
		Catch ex As Exception
			
		End Try
		
	End Sub
End Class
