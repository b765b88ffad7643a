' Lets the user choose which VAT code entries belong to the VAT ID in m_sVATID by moving items
' between two lists. lst1 holds candidates built from MLG004 minus the rows already saved, and
' lst0 holds the entries saved in VAT_ID_swiss. Each item is the code, a tab, then the code with a
' suffix: VATBase, VATAmount, VATBaseNew or VATAmountNew. The loaders build that suffix from the
' VAT_Base and VAT_BaseNew columns, and SaveSelectedVATCodes parses it back. Saving deletes every
' row for the VAT ID and then inserts one row per lst0 item. cmd1's Enabled state serves as the
' unsaved-changes flag, and bBusy keeps the button and double-click handlers from overlapping.
Option Compare Text
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Data
Public Class frmVATIDDetails
	''' <summary>
	''' Must be set before the form loads, because both loaders, the save and the caption in
	''' Activated read it; every SQL string escapes its single quotes by doubling them.
	''' </summary>
	Public m_sVATID As String
	''' <summary>
	''' True while a button or double-click handler runs, so a second click arriving meanwhile exits
	''' at once instead of moving or saving twice.
	''' </summary>
	Private bBusy As Boolean

	''' <summary>
	''' Runs each time the form gets focus, so the button states are re-synced with the current
	''' selections, not only at load; any exception is swallowed.
	''' </summary>
	Private Sub frmVATIDDetails_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
		Try
			Me.Refresh()
			' Focus goes to the available list, and its first entry is selected when nothing is;
			' with a single entry nothing is changed here.
			If lst1.Items.Count > 1 And lst1.Enabled Then
				lst1.Focus()
				If lst1.SelectedIndex < 0 Then lst1.SelectedIndex = 0
			End If
			lbl10.Text = m_sVATID
			cmd3.Enabled = lst0.SelectedIndex >= 0
			cmd5.Enabled = lst0.SelectedIndex >= 0
			' Adding is offered only while an lst1 entry is selected and the two lists differ in
			' length; for example, 4 used and 4 available entries leave both add buttons off.
			cmd2.Enabled = lst1.SelectedIndex >= 0 And lst0.Items.Count <> lst1.Items.Count
			cmd4.Enabled = lst1.SelectedIndex >= 0 And lst0.Items.Count <> lst1.Items.Count
			Me.Cursor = System.Windows.Forms.Cursors.Default
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' Escape closes at once, without the save prompt that cmd0 shows when cmd1 marks unsaved
	''' changes.
	''' </summary>
	Private Sub frmVATIDDetails_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
		If e.KeyCode = System.Windows.Forms.Keys.Escape Then Me.Close()
	End Sub
	Private Sub frmVATIDDetails_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
		Try
			' F12 also closes directly, without asking to save.
			If e.KeyCode = System.Windows.Forms.Keys.F12 Then
				Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
				Me.Close()
				Me.Cursor = System.Windows.Forms.Cursors.Default
			End If
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' LoadAvailableVATCodes queries VAT_ID_swiss itself, so it does not depend on lst0 being
	''' filled first.
	''' </summary>
	Private Sub frmVATIDDetails_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Try
			LoadAvailableVATCodes()
			LoadUsedVATCodes()
			cmd0.Enabled = True
			' Starts disabled because nothing has changed yet; every later move enables it, and
			' cmd0 reads it as the unsaved flag.
			cmd1.Enabled = False
			cmd2.Enabled = lst1.Items.Count > 0
			cmd3.Enabled = lst0.Items.Count > 0
			cmd4.Enabled = lst1.Items.Count > 0
			cmd5.Enabled = lst0.Items.Count > 0
			''In case we use CCGL language functionality
			If globalvars.g_bLngFileOK = True Then
				' Control captions are replaced from the language file only when that file loaded
				' correctly.
				ShowLabelsGL(Me)
			End If
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' Rebuilds lst0 from the VAT_ID_swiss rows of m_sVATID, turning each row's VAT_Base and
	''' VAT_BaseNew pair back into the item suffix, then selects the first item.
	''' </summary>
	Private Sub LoadUsedVATCodes()
		Dim tmpData As System.Data.DataView = Nothing
		Dim i As Short
		Dim sTemp As String
		Dim sSQL As String
		Dim sSqlWhere As String
		Dim sVatBase As String
		Try
			lst0.Items.Clear()

			' VAT_Code<>'' hides the placeholder row that SaveSelectedVATCodes writes when no
			' codes are chosen.
			sSQL = "SELECT * FROM VAT_ID_swiss WHERE (VAT_ID='" & Replace(m_sVATID, "'", "''") & "' AND VAT_Code<>'')"

			tmpData = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

			If tmpData.Count > 0 And (Err.Number = 0 Or Err.Number = 3021) Then
				For i = 0 To tmpData.Count - 1
					sTemp = Format(tmpData(i)("VAT_Code").ToString, "{0}")
					sVatBase = Format(tmpData(i)("VAT_Code").ToString, "{0}")
					' VAT_Base True gives VATBase and False gives VATAmount, with New appended
					' when VAT_BaseNew is 1; an empty VAT_BaseNew counts as 0. For example, code
					' 12 with VAT_Base True and VAT_BaseNew 1 becomes 12 + tab + 12_VATBaseNew.
					If tmpData(i)("VAT_Base") Then
						If tmpData(i)("VAT_BaseNew").ToString <> "" Then
							If tmpData(i)("VAT_BaseNew") = 1 Then
								sSqlWhere = "VATBaseNew"
							Else
								sSqlWhere = "VATBase"
							End If
						Else
							sSqlWhere = "VATBase"
						End If
					Else
						If tmpData(i)("VAT_BaseNew").ToString <> "" Then
							If CDbl(tmpData(i)("VAT_BaseNew").ToString) = 1 Then
								sSqlWhere = "VATAmountNew"
							Else
								sSqlWhere = "VATAmount"
							End If
						Else
							sSqlWhere = "VATAmount"
						End If
					End If
					' The code appears on both sides of the tab, so the text before the tab is the
					' code that SaveSelectedVATCodes cuts out again.
					sTemp = sVatBase & vbTab & sVatBase & "_" & sSqlWhere
					lst0.Items.Add(sTemp)
				Next
			End If
			If lst0.Items.Count > 0 Then lst0.SelectedIndex = 0
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' Fills lst1 with every candidate entry of every MLG004 category and ignores what is saved;
	''' cmd5 uses it after emptying lst0, so everything becomes available again.
	''' </summary>
	Private Sub LoadAvailableVATCodes1()
		Dim tmpData As System.Data.DataView = Nothing
		Dim i As Short
		Dim bOK As Boolean
		Dim bVATAmount As Short
		Dim sTemp As String
		Dim sVatBase As String
		Dim sSQL As String
		Try
			lst1.Items.Clear()

			sSQL = "SELECT * FROM MLG004 ORDER BY Vatcat;"

			tmpData = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

			If tmpData.Count > 0 And (Err.Number = 0 Or Err.Number = 3021) Then
				For i = 0 To tmpData.Count - 1
					bOK = False
					' A category whose Vatpercent2 is above 0 gets the two New entries in addition
					' to VATBase and VATAmount; a null or zero value gives only the two plain
					' entries.
					If Not IsDBNull(tmpData(i)("Vatpercent2")) Then
						bOK = CDbl(Trim(Format(tmpData(i)("Vatpercent2").ToString, "{0}"))) > 0
					End If
					If bOK Then
						'VatBase
						For bVATAmount = 0 To CShort(1)
							sVatBase = Trim(Format(tmpData(i)("Vatcat").ToString, "{0}"))
							sTemp = Trim(Format(tmpData(i)("Vatcat").ToString, "{0}"))
							If bVATAmount = 0 Then
								sTemp = sTemp & vbTab & sTemp & "_VATBase"
								lst1.Items.Add(sTemp)
							ElseIf bVATAmount = 1 Then
								sTemp = sTemp & vbTab & sTemp & "_VATAmount"
								lst1.Items.Add(sTemp)
							End If
						Next bVATAmount

						'VatBaseNew
						For bVATAmount = 0 To CShort(1)
							sVatBase = Trim(Format(tmpData(i)("Vatcat").ToString, "{0}"))
							sTemp = Trim(Format(tmpData(i)("Vatcat").ToString, "{0}"))
							If bVATAmount = 0 Then
								sTemp = sTemp & vbTab & sTemp & "_VATBaseNew"
								lst1.Items.Add(sTemp)
							ElseIf bVATAmount = 1 Then
								sTemp = sTemp & vbTab & sTemp & "_VATAmountNew"
								lst1.Items.Add(sTemp)
							End If
						Next bVATAmount
					Else
						For bVATAmount = 0 To CShort(1)
							sVatBase = Trim(Format(tmpData(i)("Vatcat").ToString, "{0}"))
							sTemp = Trim(Format(tmpData(i)("Vatcat").ToString, "{0}"))
							If bVATAmount = 0 Then
								sTemp = sTemp & vbTab & sTemp & "_VATBase"
								lst1.Items.Add(sTemp)
							ElseIf bVATAmount = 1 Then
								sTemp = sTemp & vbTab & sTemp & "_VATAmount"
								lst1.Items.Add(sTemp)
							End If
						Next bVATAmount
					End If
					Err.Number = 0
				Next
			End If
			If lst1.SelectedIndex > 0 Then lst1.SelectedIndex = 0
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' Fills lst1 with the entries of each MLG004 category that are not yet saved for m_sVATID, so
	''' an entry never shows in both lists. For each category it reads the saved VAT_ID_swiss rows
	''' with that code and adds the suffixes those rows do not cover, branching on 0, 1, 2 or 3
	''' rows.
	''' </summary>
	Private Sub LoadAvailableVATCodes()
		Dim bOK As Boolean
		Dim bBFalse As Boolean
		Dim bATrue As Boolean
		Dim tmpData As System.Data.DataView = Nothing
		Dim tmpData1 As System.Data.DataView = Nothing
		Dim bBFN As Boolean
		Dim bAFN As Boolean
		Dim cntBFalse As Boolean
		Dim cntBTrue As Boolean
		Dim cntAFalse As Boolean
		Dim cntATrue As Boolean
		Dim n As Short
		Dim i As Short
		Dim sVatBase As String
		Dim sTemp As String
		Dim sTemp1 As String
		Dim sSQL As String
		Dim sSql1 As String
		Dim bVATAmount As Short
		Try
			lst1.Items.Clear()

			sSQL = "SELECT * FROM MLG004 ORDER BY Vatcat;"

			tmpData = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

			If tmpData.Count > 0 And (Err.Number = 0 Or Err.Number = 3021) Then
				For i = 0 To tmpData.Count - 1
					sVatBase = Trim(Format(tmpData(i)("Vatcat").ToString, "{0}"))
					' One extra query runs per category; the placeholder row with an empty code
					' never matches, so it never shortens the list.
					sSql1 = "SELECT * FROM VAT_ID_swiss WHERE (VAT_ID='" & Replace(m_sVATID, "'", "''") & "' AND VAT_Code = '" & Replace(sVatBase, "'", "''") & "')"
					tmpData1 = BLLDF.ExecuteDataTable(1, sSql1).DefaultView
					bOK = False
					If Not IsDBNull(tmpData(i)("Vatpercent2")) Then
						bOK = CDbl(Trim(Format(tmpData(i)("Vatpercent2").ToString, "{0}"))) > 0
					End If
					' With four saved rows no branch below matches, so a fully used category adds
					' nothing.
					If bOK Then
						If tmpData1.Count = 0 Then 'New VAT_ID
							'VatBase
							For bVATAmount = 0 To CShort(1)
								sVatBase = Trim(Format(tmpData(i)("Vatcat").ToString, "{0}"))
								sTemp = Trim(Format(tmpData(i)("Vatcat").ToString, "{0}"))
								If bVATAmount = 0 Then
									sTemp = sTemp & vbTab & sTemp & "_VATBase"
									lst1.Items.Add(sTemp)
								ElseIf bVATAmount = 1 Then
									sTemp = sTemp & vbTab & sTemp & "_VATAmount"
									lst1.Items.Add(sTemp)
								End If
							Next bVATAmount
							'VatBaseNew
							For bVATAmount = 0 To CShort(1)
								sVatBase = Trim(Format(tmpData(i)("Vatcat").ToString, "{0}"))
								sTemp = Trim(Format(tmpData(i)("Vatcat").ToString, "{0}"))
								If bVATAmount = 0 Then
									sTemp = sTemp & vbTab & sTemp & "_VATBaseNew"
									lst1.Items.Add(sTemp)
								ElseIf bVATAmount = 1 Then
									sTemp = sTemp & vbTab & sTemp & "_VATAmountNew"
									lst1.Items.Add(sTemp)
								End If
							Next bVATAmount
						ElseIf tmpData1.Count = 1 Then
							For n = 0 To tmpData1.Count - 1
								' In these tests = binds tighter than And, so each one reads
								' VAT_Base And (VAT_BaseNew = 0). With one saved row the other
								' three suffixes are added; for example, a saved VATBase row
								' yields VATAmount, VATAmountNew and VATBaseNew.
								If tmpData1(n)("VAT_Base") And tmpData1(n)("VAT_BaseNew") = 0 Then
									sVatBase = Trim(Format(tmpData(i)("Vatcat").ToString, "{0}"))
									sVatBase = sVatBase & vbTab & sVatBase & "_VATAmount"
									lst1.Items.Add(sVatBase)
									sVatBase = Trim(Format(tmpData(i)("Vatcat").ToString, "{0}"))
									sVatBase = sVatBase & vbTab & sVatBase & "_VATAmountNew"
									lst1.Items.Add(sVatBase)
									sVatBase = Trim(Format(tmpData(i)("Vatcat").ToString, "{0}"))
									sVatBase = sVatBase & vbTab & sVatBase & "_VATBaseNew"
									lst1.Items.Add(sVatBase)
								ElseIf tmpData1(n)("VAT_Base") = False And tmpData1(n)("VAT_BaseNew") = 0 Then
									sVatBase = Trim(Format(tmpData(i)("Vatcat").ToString, "{0}"))
									sVatBase = sVatBase & vbTab & sVatBase & "_VATBase"
									lst1.Items.Add(sVatBase)
									sVatBase = Trim(Format(tmpData(i)("Vatcat").ToString, "{0}"))
									sVatBase = sVatBase & vbTab & sVatBase & "_VATAmountNew"
									lst1.Items.Add(sVatBase)
									sVatBase = Trim(Format(tmpData(i)("Vatcat").ToString, "{0}"))
									sVatBase = sVatBase & vbTab & sVatBase & "_VATBaseNew"
									lst1.Items.Add(sVatBase)
								End If
								sVatBase = Trim(Format(tmpData(i)("Vatcat").ToString, "{0}"))
								sTemp = Trim(Format(tmpData(i)("Vatcat").ToString, "{0}"))

								If tmpData1(n)("VAT_Base") And tmpData1(n)("VAT_BaseNew") = 1 Then
									sVatBase = Trim(Format(tmpData(i)("Vatcat").ToString, "{0}"))
									sVatBase = sVatBase & vbTab & sVatBase & "_VATAmount"
									lst1.Items.Add(sVatBase)
									sVatBase = Trim(Format(tmpData(i)("Vatcat").ToString, "{0}"))
									sVatBase = sVatBase & vbTab & sVatBase & "_VATBase"
									lst1.Items.Add(sVatBase)
									sVatBase = Trim(Format(tmpData(i)("Vatcat").ToString, "{0}"))
									sVatBase = sVatBase & vbTab & sVatBase & "_VATAmountNew"
									lst1.Items.Add(sVatBase)
								ElseIf tmpData1(n)("VAT_Base") = False And tmpData1(n)("VAT_BaseNew") = 1 Then
									sVatBase = Trim(Format(tmpData(i)("Vatcat").ToString, "{0}"))
									sVatBase = sVatBase & vbTab & sVatBase & "_VATAmount"
									lst1.Items.Add(sVatBase)
									sVatBase = Trim(Format(tmpData(i)("Vatcat").ToString, "{0}"))
									sVatBase = sVatBase & vbTab & sVatBase & "_VATBase"
									lst1.Items.Add(sVatBase)
									sVatBase = Trim(Format(tmpData(i)("Vatcat").ToString, "{0}"))
									sVatBase = sVatBase & vbTab & sVatBase & "_VATBaseNew"
									lst1.Items.Add(sVatBase)
								End If
							Next n
						ElseIf tmpData1.Count = 2 Then
							' With two saved rows each flag marks one suffix in use: bBFN VATBase,
							' bBFalse VATAmount, bATrue VATBaseNew, bAFN VATAmountNew.
							bBFN = False
							bBFalse = False
							bATrue = False
							bAFN = False
							For n = 0 To tmpData1.Count - 1
								If tmpData1(n)("VAT_Base") And tmpData1(n)("VAT_BaseNew") = 0 Then
									bBFN = True
								ElseIf tmpData1(n)("VAT_Base") = False And tmpData1(n)("VAT_BaseNew") = 0 Then
									bBFalse = True
								ElseIf tmpData1(n)("VAT_Base") And tmpData1(n)("VAT_BaseNew") = 1 Then
									bATrue = True
								ElseIf tmpData1(n)("VAT_Base") = False And tmpData1(n)("VAT_BaseNew") = 1 Then
									bAFN = True
								End If
							Next n
							' The plain pair and the New pair are completed separately, adding
							' whichever member is missing or both when neither is saved; saved
							' VATBase and VATBaseNew therefore add VATAmount and VATAmountNew.
							If bBFN Then
								If Not bBFalse Then
									sVatBase = Trim(Format(tmpData(i)("Vatcat").ToString, "{0}"))
									sVatBase = sVatBase & vbTab & sVatBase & "_VATAmount"
									lst1.Items.Add(sVatBase)
								End If
							ElseIf Not bBFN Then
								If bBFalse Then
									sVatBase = Trim(Format(tmpData(i)("Vatcat").ToString, "{0}"))
									sVatBase = sVatBase & vbTab & sVatBase & "_VATBase"
									lst1.Items.Add(sVatBase)
								Else
									sVatBase = Trim(Format(tmpData(i)("Vatcat").ToString, "{0}"))
									sVatBase = sVatBase & vbTab & sVatBase & "_VATBase"
									lst1.Items.Add(sVatBase)
									sVatBase = Trim(Format(tmpData(i)("Vatcat").ToString, "{0}"))
									sVatBase = sVatBase & vbTab & sVatBase & "_VATAmount"
									lst1.Items.Add(sVatBase)
								End If
							End If
							If bATrue Then
								If Not bAFN Then
									sVatBase = Trim(Format(tmpData(i)("Vatcat").ToString, "{0}"))
									sVatBase = sVatBase & vbTab & sVatBase & "_VATAmountNew"
									lst1.Items.Add(sVatBase)
								End If
							ElseIf Not bATrue Then
								If bAFN Then
									sVatBase = Trim(Format(tmpData(i)("Vatcat").ToString, "{0}"))
									sVatBase = sVatBase & vbTab & sVatBase & "_VATBaseNew"
									lst1.Items.Add(sVatBase)
								Else
									sVatBase = Trim(Format(tmpData(i)("Vatcat").ToString, "{0}"))
									sVatBase = sVatBase & vbTab & sVatBase & "_VATBaseNew"
									lst1.Items.Add(sVatBase)
									sVatBase = Trim(Format(tmpData(i)("Vatcat").ToString, "{0}"))
									sVatBase = sVatBase & vbTab & sVatBase & "_VATAmountNew"
									lst1.Items.Add(sVatBase)
								End If
							End If
						ElseIf tmpData1.Count = 3 Then
							' Here cntBFalse marks a saved VATBase row, cntBTrue VATAmount,
							' cntAFalse VATBaseNew and cntATrue VATAmountNew. With three of four
							' saved, only one can be missing, so the ElseIf chain adds the first
							' flag still False.
							cntBFalse = False
							cntBTrue = False
							cntAFalse = False
							cntATrue = False
							For n = 0 To tmpData1.Count - 1
								If tmpData1(n)("VAT_Base") And tmpData1(n)("VAT_BaseNew") = 0 Then
									cntBFalse = True
								ElseIf tmpData1(n)("VAT_Base") = False And tmpData1(n)("VAT_BaseNew") = 0 Then
									cntBTrue = True
								ElseIf tmpData1(n)("VAT_Base") And tmpData1(n)("VAT_BaseNew") = 1 Then
									cntAFalse = True
								ElseIf tmpData1(n)("VAT_Base") = False And tmpData1(n)("VAT_BaseNew") = 1 Then
									cntATrue = True
								End If
							Next n
							If Not cntBFalse Then
								sVatBase = Trim(Format(tmpData(i)("Vatcat").ToString, "{0}"))
								sVatBase = sVatBase & vbTab & sVatBase & "_VATBase"
								lst1.Items.Add(sVatBase)
							ElseIf Not cntBTrue Then
								sVatBase = Trim(Format(tmpData(i)("Vatcat").ToString, "{0}"))
								sVatBase = sVatBase & vbTab & sVatBase & "_VATAmount"
								lst1.Items.Add(sVatBase)
							ElseIf Not cntAFalse Then
								sVatBase = Trim(Format(tmpData(i)("Vatcat").ToString, "{0}"))
								sVatBase = sVatBase & vbTab & sVatBase & "_VATBaseNew"
								lst1.Items.Add(sVatBase)
							ElseIf Not cntATrue Then
								sVatBase = Trim(Format(tmpData(i)("Vatcat").ToString, "{0}"))
								sVatBase = sVatBase & vbTab & sVatBase & "_VATAmountNew"
								lst1.Items.Add(sVatBase)
							End If
						End If
					Else
						' For categories without New entries, no saved row gives both plain
						' entries, one row gives the other entry, and two rows give nothing.
						If tmpData1.Count = 0 Then 'New VAT_ID
							'VatBase
							For bVATAmount = 0 To CShort(1)
								sVatBase = Trim(Format(tmpData(i)("Vatcat").ToString, "{0}"))
								sTemp = Trim(Format(tmpData(i)("Vatcat").ToString, "{0}"))
								If bVATAmount = 0 Then
									sTemp = sTemp & vbTab & sTemp & "_VATBase"
									lst1.Items.Add(sTemp)
								ElseIf bVATAmount = 1 Then
									sTemp = sTemp & vbTab & sTemp & "_VATAmount"
									lst1.Items.Add(sTemp)
								End If
							Next bVATAmount
						ElseIf tmpData1.Count = 1 Then
							sVatBase = Trim(Format(tmpData(i)("Vatcat").ToString, "{0}"))
							sTemp = Trim(Format(tmpData(i)("Vatcat").ToString, "{0}"))
							For n = 0 To tmpData1.Count - 1
								If tmpData1(n)("VAT_Base") Then
									sTemp = sTemp & vbTab & sTemp & "_VATAmount"
									lst1.Items.Add(sTemp)
								Else
									sTemp = sTemp & vbTab & sTemp & "_VATBase"
									lst1.Items.Add(sTemp)
								End If
							Next n
						End If
					End If
					Err.Number = 0
				Next
			End If
			If lst1.SelectedIndex > 0 Then lst1.SelectedIndex = 0
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' The sender's name passed through F.GVal is compared with "0" and "1" to tell lst0 from lst1;
	''' only the buttons tied to the clicked list are updated.
	''' </summary>
	Private Sub lst_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst0.Click, lst1.Click
		Dim sName As String
		Try
			sName = F.GVal(sender.name)
			If sName = CStr(0) Then
				cmd3.Enabled = lst0.SelectedIndex >= 0
				cmd5.Enabled = lst0.SelectedIndex >= 0
			ElseIf sName = CStr(1) Then
				cmd2.Enabled = lst1.SelectedIndex >= 0
				cmd4.Enabled = lst1.SelectedIndex >= 0
			End If
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' A double-click on lst0 sends the selected entry back to lst1, and a double-click on lst1
	''' moves its entry into lst0.
	''' </summary>
	Private Sub lst_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst0.DoubleClick, lst1.DoubleClick
		Dim nArrayIndex As Short
		Try
			nArrayIndex = F.GVal(sender.name)
			' bBusy is cleared on both the normal path and the Catch path, so a failure does not
			' block later clicks.
			If bBusy Then Exit Sub
			bBusy = True
			Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
			If nArrayIndex = 0 Then
				If lst0.Items.Count <> 0 Then
					RemoveVATCode()
					cmd3.Enabled = lst0.Items.Count > 0
					cmd5.Enabled = lst0.Items.Count > 0
					lst0.Focus()
				End If
			Else
				If lst1.Items.Count <> 0 Then
					AddVATCode()
					cmd2.Enabled = lst1.Items.Count > 0
					cmd4.Enabled = lst1.Items.Count > 0
					lst1.Focus()
				End If
			End If
			bBusy = False
			Me.Cursor = System.Windows.Forms.Cursors.Default
		Catch ex As Exception
			bBusy = False
			Me.Cursor = System.Windows.Forms.Cursors.Default
		End Try
	End Sub

	''' <summary>
	''' Moves the selected lst1 entry to the end of lst0, selects it there and enables cmd1 to mark
	''' the data as changed.
	''' </summary>
	Private Sub AddVATCode()
		Dim bToHide As Boolean
		Dim nSelIndex As Short
		Try
			If lst0.Items.Count <> 0 Then
				bToHide = True
			Else
				bToHide = True
			End If
			If bToHide Then
				Err.Number = 0
				' lst1.Text is the selected entry's text, so it has to be read before that entry
				' is removed below.
				lst0.Items.Add(lst1.Text)
				If lst0.SelectedIndex < lst0.Items.Count - 1 Then _
				lst0.SelectedIndex = lst0.Items.Count - 1
				cmd1.Enabled = True
				cmd2.Enabled = True
				cmd3.Enabled = True
			End If
			' The selection stays at the same position after removal, or steps back one if the
			' last entry went. With 3 entries and index 2 removed, index 1 is selected; removing
			' the only entry sets index -1, meaning no selection.
			nSelIndex = lst1.SelectedIndex
			lst1.Items.RemoveAt(lst1.SelectedIndex)
			If lst1.Items.Count > nSelIndex Then
				lst1.SelectedIndex = nSelIndex
			Else
				lst1.SelectedIndex = nSelIndex - 1
			End If
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' One handler serves all six buttons, and the case comes from the sender's name: 0 close with
	''' a save prompt when cmd1 is on, 1 save and close, 2 add one, 3 remove one, 4 add all, 5
	''' remove all.
	''' </summary>
	Private Sub cmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd3.Click, cmd2.Click, cmd5.Click, cmd4.Click, cmd0.Click, cmd1.Click
		Dim bExited As Boolean
		Dim bOK As Boolean
		Dim nArrayIndex As Short
		Dim sFormNumber As String
		Dim nAnswer As Integer
		Try
			nArrayIndex = F.GVal(sender.name)
			If bBusy Then Exit Sub
			Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
			bBusy = True
			Select Case nArrayIndex
				Case 0
					If cmd1.Enabled Then
						Beep()
						' OkCancel (1) Or AbortRetryIgnore (2) makes 3, the YesNoCancel button
						' set, which is why the reply is compared with vbYes and vbNo; Cancel
						' leaves bOK False, so the form stays open.
						nAnswer = MsgBox(g_Messages.ShowMessage(218), MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.Question, globalvars.g_sAppTitle)
						If nAnswer = vbYes Then
							sFormNumber = "7.80.21.001"
							' Without the access right for this form number nothing is saved, bOK
							' stays False, and the form stays open with cmd1 still on.
							If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sFormNumber, 0, 0) = True Then
								bOK = SaveSelectedVATCodes()
							End If
						ElseIf nAnswer = vbNo Then
							bOK = True
						Else
							bOK = False
						End If
					Else
						bOK = True
					End If
					' A successful save, a No answer or an unchanged form clears the unsaved flag
					' before closing.
					cmd1.Enabled = Not bOK
					If bOK = True Then
						bExited = g_DataEx.ExitOpenForms("VAT_ID_swiss", m_sVATID, "")
						Me.Close()
					End If
				Case 1
					sFormNumber = "7.80.21.001"
					If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sFormNumber, 0, 0) = True Then
						bOK = SaveSelectedVATCodes()
						cmd1.Enabled = Not bOK
						If bOK = True Then
							bExited = g_DataEx.ExitOpenForms("VAT_ID_swiss", m_sVATID, "")
							Me.Close()
						End If
					End If
				Case 2
					AddVATCode()
					lst1.Focus()
					cmd2.Enabled = lst1.Items.Count > 0
					cmd4.Enabled = lst1.Items.Count > 0
					cmd5.Enabled = lst0.Items.Count > 0
				Case 3
					RemoveVATCode()
					lst0.Focus()
					cmd3.Enabled = lst0.Items.Count > 0
					cmd4.Enabled = lst1.Items.Count > 0
					cmd5.Enabled = lst0.Items.Count > 0
				Case 4
					AddAllVATCodes()
					cmd1.Enabled = True
					cmd2.Enabled = lst1.Items.Count > 0
					cmd3.Enabled = lst0.Items.Count > 0
					cmd4.Enabled = lst1.Items.Count > 0
					cmd5.Enabled = lst0.Items.Count > 0
				Case 5
					' Nothing is written here: lst1 gets every candidate back and lst0 is emptied,
					' and only a later save removes the stored rows.
					LoadAvailableVATCodes1()
					lst0.Items.Clear()
					cmd1.Enabled = True
					cmd2.Enabled = True
					cmd3.Enabled = False
					cmd4.Enabled = lst1.Items.Count > 0
					cmd5.Enabled = False
					' Index 0 needs at least one entry in lst1; if MLG004 gave none, this raises
					' and the Catch resets bBusy and the cursor.
					lst1.SelectedIndex = 0
			End Select
			bBusy = False
			Me.Cursor = System.Windows.Forms.Cursors.Default
		Catch ex As Exception
			bBusy = False
			Me.Cursor = System.Windows.Forms.Cursors.Default
		End Try
	End Sub

	''' <summary>
	''' Replaces lst0 with every candidate entry of every MLG004 category, using the same
	''' Vatpercent2 rule as the loaders: above 0 gives four entries, otherwise two. A category 12
	''' with Vatpercent2 of 0 adds only 12_VATBase and 12_VATAmount.
	''' </summary>
	Private Sub AddAllVATCodes()
		Dim bOK As Boolean
		Dim tmpData As System.Data.DataView = Nothing
		Dim bVATAmount As Short
		Dim i As Short
		Dim sSQL As String
		Dim sTemp As String
		Dim sVatBase As String
		Try
			lst0.Items.Clear()

			sSQL = "SELECT * FROM MLG004 ORDER BY Vatcat;"

			tmpData = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

			If tmpData.Count > 0 And (Err.Number = 0 Or Err.Number = 3021) Then
				For i = 0 To tmpData.Count - 1
					bOK = False
					If Not IsDBNull(tmpData(i)("Vatpercent2")) Then
						bOK = CDbl(Trim(Format(tmpData(i)("Vatpercent2").ToString, "{0}"))) > 0
					End If
					If bOK Then
						For bVATAmount = 0 To CShort(1)
							sVatBase = Trim(Format(tmpData(i)("Vatcat").ToString, "{0}"))
							sTemp = Trim(Format(tmpData(i)("Vatcat").ToString, "{0}"))
							If bVATAmount = 0 Then
								sTemp = sTemp & vbTab & sTemp & "_VATBase"
								lst0.Items.Add(sTemp)
							ElseIf bVATAmount = 1 Then
								sTemp = sTemp & vbTab & sTemp & "_VATAmount"
								lst0.Items.Add(sTemp)
							End If
						Next bVATAmount
						For bVATAmount = 0 To CShort(1)
							sVatBase = Trim(Format(tmpData(i)("Vatcat").ToString, "{0}"))
							sTemp = Trim(Format(tmpData(i)("Vatcat").ToString, "{0}"))
							If bVATAmount = 0 Then
								sTemp = sTemp & vbTab & sTemp & "_VATBaseNew"
								lst0.Items.Add(sTemp)
							ElseIf bVATAmount = 1 Then
								sTemp = sTemp & vbTab & sTemp & "_VATAmountNew"
								lst0.Items.Add(sTemp)
							End If
						Next bVATAmount
					Else
						For bVATAmount = 0 To CShort(1)
							sVatBase = Trim(Format(tmpData(i)("Vatcat").ToString, "{0}"))
							sTemp = Trim(Format(tmpData(i)("Vatcat").ToString, "{0}"))
							If bVATAmount = 0 Then
								sTemp = sTemp & vbTab & sTemp & "_VATBase"
								lst0.Items.Add(sTemp)
							ElseIf bVATAmount = 1 Then
								sTemp = sTemp & vbTab & sTemp & "_VATAmount"
								lst0.Items.Add(sTemp)
							End If
						Next bVATAmount

					End If
					Err.Number = 0
				Next
			End If
			If lst0.SelectedIndex > 0 Then lst0.SelectedIndex = 0
		Catch ex As Exception
		End Try
		' These run after the Try and only when the used list was filled, so a failed or empty
		' query leaves the available list as it was.
		If lst0.Items.Count > 0 Then
			lst1.Items.Clear()
			lst0.SelectedIndex = 0
			lst1.SelectedIndex = -1
			lst0.Focus()
		End If
	End Sub

	''' <summary>
	''' Works like AddVATCode in the other direction: the selected lst0 entry goes to the end of
	''' lst1, not back to its category order, and the lst0 selection stays at the same or the
	''' previous index.
	''' </summary>
	Private Sub RemoveVATCode()
		Dim bToHide As Boolean
		Dim nSelIndex As Short
		Try
			If lst1.Items.Count <> 0 Then
				bToHide = True
			Else
				bToHide = True
			End If
			If bToHide Then
				Err.Number = 0
				lst1.Items.Add(lst0.Text)
				If lst1.SelectedIndex < lst1.Items.Count - 1 Then _
				lst1.SelectedIndex = lst1.Items.Count - 1
				cmd1.Enabled = True
				cmd2.Enabled = True
				cmd3.Enabled = True
			End If
			nSelIndex = lst0.SelectedIndex
			lst0.Items.RemoveAt(lst0.SelectedIndex)
			If lst0.Items.Count > nSelIndex Then
				lst0.SelectedIndex = nSelIndex
			Else
				lst0.SelectedIndex = nSelIndex - 1
			End If
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' Replaces the stored assignment for m_sVATID by deleting every VAT_ID_swiss row for the ID
	''' and then inserting one row per lst0 entry, or one placeholder row when lst0 is empty. It
	''' returns True only when every step ran without an exception. Otherwise the message is shown,
	''' the default False is returned, and cmd1 stays on.
	''' </summary>
	Private Function SaveSelectedVATCodes() As Boolean
		Dim bBaseNew As Boolean
		Dim foundData As System.Data.DataView = Nothing
		Dim nFirst As Short
		Dim nSecond As Short
		Dim i As Short
		Dim nCnt As Short
		Dim sTemp As String
		Dim sTemp1 As String
		Dim sValue As String
		Dim nVATCode As Short
		Dim bFound As Boolean
		Dim setField As CreateutField
		Try
			bFound = modSFunctions.FindADORecord(0, 1, foundData, "VAT_ID_swiss", "", "", "", False)

			' A g_nDatabaseType of 0 uses the Access/Jet DELETE DISTINCTROW form; any other type
			' uses the DELETE table FROM table form.
			If g_nDatabaseType = 0 Then
				sTemp = "DELETE DISTINCTROW VAT_ID_swiss.* FROM VAT_ID_swiss WHERE "
				sTemp = sTemp & "VAT_ID_swiss.VAT_ID='" & Replace(Trim(m_sVATID), "'", "''") & "' ;"
			Else
				sTemp = "DELETE VAT_ID_swiss From VAT_ID_swiss WHERE "
				sTemp = sTemp & "VAT_ID_swiss.VAT_ID='" & Replace(Trim(m_sVATID), "'", "''") & "' ;"
			End If

			BLLDF.ExecuteSQL(1, sTemp)

			nCnt = lst0.Items.Count
			If nCnt > 0 Then
				For i = 0 To nCnt - 1
					setField = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
					sValue = lst0.Items(i).ToString
					sTemp1 = lst0.Items(i).ToString
					bBaseNew = False
					' The code is the text before the first tab; when the tab is missing or comes
					' first, the first two characters are used instead.
					nVATCode = InStr(sValue, vbTab, CompareMethod.Text)
					If nVATCode > 1 Then
						sValue = F.Left(sValue, nVATCode - 1)
					Else
						sValue = F.Left(sValue, 2)
					End If
					' VAT_Base is True when "Base" occurs. VAT_BaseNew is 1 when "New" lies after
					' it or appears without it. In 12 + tab + 12_VATBaseNew the tab is at 3 (code
					' 12), Base at 10 and New at 14, giving True and 1; 12_VATAmount has neither,
					' giving False and 0.
					nFirst = InStr(1, sTemp1, "Base", CompareMethod.Text)
					nSecond = InStr(1, sTemp1, "New", CompareMethod.Text)
					If nSecond > nFirst Then
						bBaseNew = True
					Else
						bBaseNew = False
					End If
					' The code is replaced by the spelling stored in MLG004.Vatcat, or by an empty
					' string when no category matches.
					sValue = GetCorrectFormatFromMLG004(sValue)
					setField.SetSQLFields("VAT_ID", m_sVATID, 1)
					setField.SetSQLFields("VAT_Code", sValue, 1)
					If nFirst > 0 Then
						setField.SetSQLFields("VAT_Base", CStr(True), 3)
					Else
						setField.SetSQLFields("VAT_Base", CStr(False), 3)
					End If
					If bBaseNew = True Then
						setField.SetSQLFields("VAT_BaseNew", CStr(1), 0)
					Else
						setField.SetSQLFields("VAT_BaseNew", CStr(0), 0)
					End If
					setField.SetSQLFields("Date Entered", Now.ToShortDateString, 2)
					setField.SetSQLFields("Entered By", globalVarsGL.APP_SIGN, 1)
					arrField = setField.GetSQLFields
					BLLDF.AddData(1, arrField, "VAT_ID_swiss")
					arrField = Nothing
				Next i
			Else
				' The placeholder row has an empty VAT_Code and no VAT_BaseNew field;
				' LoadUsedVATCodes filters it out, and no per-code lookup matches it.
				setField = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
				setField.SetSQLFields("VAT_ID", m_sVATID, 1)
				setField.SetSQLFields("VAT_Code", "", 1)
				setField.SetSQLFields("VAT_Base", CStr(False), 3)
				setField.SetSQLFields("Date Entered", Now.ToShortDateString, 2)
				setField.SetSQLFields("Entered By", globalVarsGL.APP_SIGN, 1)
				arrField = setField.GetSQLFields
				BLLDF.AddData(1, arrField, "VAT_ID_swiss")
			End If
			SaveSelectedVATCodes = True
		Catch ex As Exception
			MsgBox(ex.Message, MsgBoxStyle.Critical, globalvars.g_sAppTitle)
		End Try
	End Function

	''' <summary>
	''' Looks up the trimmed code in MLG004's Vatcat column and returns the stored Vatcat text, or
	''' String.Empty when nothing is found or the lookup throws.
	''' </summary>
	Private Function GetCorrectFormatFromMLG004(ByVal sVat As Object) As String
		Dim bFound As Boolean
		Dim foundData As System.Data.DataView = Nothing
		GetCorrectFormatFromMLG004 = String.Empty
		Try
			bFound = modSFunctions.FindADORecord(0, 1, foundData, "MLG004", "Vatcat", "::" & Trim(CStr(sVat)), "", False)
			Err.Number = 0
			If foundData.Count <> 0 And (Err.Number = 0 Or Err.Number = 3021) Then
				GetCorrectFormatFromMLG004 = Format(foundData(0)("Vatcat").ToString, "{0}")
			End If
		Catch ex As Exception
		End Try
	End Function
End Class
