' Maintains the StandardText table of the company database through a list of rows and a one-field
' edit panel. Each list item is the Description, then 300 spaces, then the Nr, ordered by
' Description. All seven buttons route through cmd_Click: Add and Edit lock the list and other
' buttons and open the panel, and Save (cmd6) or Cancel (cmd5) return to browsing. The form shares
' state with frmTablesList. The caller sets cmd_shClick to choose whether loading starts an add or
' an edit, sDescription to the Nr to edit, and nRow to the grid row that is reselected after a
' save. lblOption.Tag is "1" for a new row and "0" for an edit, and it picks the key given to
' g_DataEx.ExitOpenForms when the entry ends.
Option Compare Text
Option Strict Off
Option Explicit On

Public Class frmStandardText
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Re-entry guard for cmd_Click, so a click that arrives while an action is still running, such
    ''' as during the delete prompt, is ignored.
    ''' </summary>
    Private bBusy As Boolean
	''' <summary>
	''' Nr of the record opened for edit or delete, as text; the cancel and save paths hand this
	''' same key to ExitOpenForms.
	''' </summary>
	Dim sRecord As String
	''' <summary>
	''' Receives the return value of each ExitOpenForms call.
	''' </summary>
	Dim bFlag As Boolean
	
	''' <summary>
	''' Set by the caller before the form loads: 0 makes Load start an add (cmd2), and any other
	''' value starts an edit (cmd3).
	''' </summary>
	Public cmd_shClick As Short
	''' <summary>
	''' Holds the Nr of the record to edit as text: EditData looks the row up by it, SaveData1
	''' converts it with CInt, and Set2Grid treats an empty value as a new row.
	''' </summary>
	Public sDescription As String
    ''' <summary>
    ''' Row of frmTablesList.grd to reselect after a save; Set2Grid recomputes it when sDescription
    ''' is empty.
    ''' </summary>
    Public nRow As Integer

	
	Private Sub frmStandardText_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
		Const sSubName As String = "frmStandardText_Activate"
        Try

			cmd1.Visible = F.GVal(lblMode.Tag) > 0
			
			' Give the list focus and select its first item when nothing is selected, so the
			' keyboard has a row to act on.
			If lst.Items.Count > 0 And lst.Enabled Then
				lst.Focus()
				If lst.SelectedIndex < 0 Then
					lst.SelectedIndex = 0
				End If
			End If
			
            Cursor = System.Windows.Forms.Cursors.Default
			SetButtonDefaults()
			
			Exit Sub
		Catch excep As System.Exception
		End Try
	End Sub
	
	''' <summary>
	''' Picks the Enter-key button in priority order. cmd5 being enabled means an add or edit is
	''' open, so Save wins. Otherwise cmd1 is used when lblMode.Tag makes it visible, then Edit if
	''' rows exist, and Add as the fallback.
	''' </summary>
	Private Sub SetButtonDefaults()
		Const sSubName As String = "SetButtonDefaults"
        Try
			
			If cmd5.Enabled = True Then
				AcceptButton = cmd6
			ElseIf F.GVal(lblMode.Tag) > 0 Then 
				AcceptButton = cmd1
			ElseIf lst.Items.Count > 0 Then 
				AcceptButton = cmd3
			Else
				AcceptButton = cmd2
			End If
			
			
			Exit Sub
		Catch excep As System.Exception
		End Try
	End Sub
	
	Private Sub frmStandardText_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Const sSubName As String = "frmStandardText_Load"
        Try

            ' LoadTable blanks lblCount, so the count is written only after the list is filled.
            LoadTable()
            lblCount.Text = CStr(lst.Items.Count)

            If globalvars.g_bLngFileOK Then ShowLabelsGL(Me)
			
			' Opens straight into add or edit mode by passing the button itself as sender, because
			' cmd_Click reads the action from the sender's name.
			If cmd_shClick = 0 Then
                cmd_Click(cmd2, eventArgs)
			Else
                cmd_Click(cmd3, eventArgs)
			End If
			
			Exit Sub
		Catch excep As System.Exception
		End Try
	End Sub
	
	''' <summary>
	''' Builds each item as Description + Space(300) + Nr; DelData splits on the same 300-space run.
	''' For example, "Thanks" with Nr 12 splits back into "Thanks" and "12". Edit, delete and cmd1
	''' stay disabled until a row is clicked.
	''' </summary>
	Private Sub LoadTable()
		Const sSubName As String = "LoadTable"
		Dim myData As DataView = Nothing
		Dim lRecordCount As Short
		Dim sSQL As String
        Try
			
			lst.Items.Clear()
			lblCount.Text = ""
			
			cmd1.Enabled = False
			cmd3.Enabled = False
			cmd4.Enabled = False
			
			sSQL = "SELECT [Nr],[Description] "
			sSQL = sSQL & "FROM [StandardText] "
			sSQL = sSQL & "ORDER BY [Description] "
			myData = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_COMPANY, sSQL).DefaultView
			' With Option Strict Off, a nonzero Count counts as True, so an empty table adds
			' nothing.
			If myData.Count Then
				For lRecordCount = 0 To myData.Count - 1
					lst.Items.Add(myData.Item(lRecordCount)("Description").ToString() & Space(300) & myData.Item(lRecordCount)("Nr").ToString())
				Next lRecordCount
			End If
			
			Exit Sub
		Catch excep As System.Exception
		End Try
	End Sub
	
	Private Sub lst_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lst.Click
		Try
			SetEditDelButtons()
		Catch excep As System.Exception
		End Try
	End Sub
	
	''' <summary>
	''' Enables cmd1, Edit and Delete only when a row is selected and the list is unlocked (not
	''' during an add or edit). True is stored in the Short as -1, which converts back to True for
	''' Enabled.
	''' </summary>
	Private Sub SetEditDelButtons()
		Dim sEnabled As Short
        Try
			sEnabled = lst.SelectedIndex >= 0 And lst.Enabled
			
			cmd1.Enabled = sEnabled
			cmd3.Enabled = sEnabled
			cmd4.Enabled = sEnabled
			
		Catch excep As System.Exception
		End Try
	End Sub
	
	Private Sub lst_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lst.DoubleClick
		Try
			' Double-click acts as cmd1 when lblMode.Tag makes that button visible, and as Edit
			' otherwise.
			If F.GVal(lblMode.Tag) > 0 Then
                cmd_Click(cmd1, eventArgs)
			Else
                cmd_Click(cmd3, eventArgs)
			End If
		Catch excep As System.Exception
		End Try
	End Sub
	
	''' <summary>
	''' Single handler for every button: 0 closes, 2 adds, 3 edits, 4 deletes, 5 cancels and 6
	''' saves, chosen by the value F.GVal returns for the sender's name. A failed access check on
	''' add, edit or delete closes the form.
	''' </summary>
	Private Sub cmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd6.Click, cmd5.Click, cmd3.Click, cmd2.Click, cmd1.Click, cmd4.Click, cmd0.Click
		Const sSubName As String = "cmd_Click"
		Dim wButtonStyle, wDLLAnswer As Short
        Dim iIndex As Short
        Dim sAccessForm As String
        Try

            ' The name is read late-bound, which Option Strict Off allows.
            iIndex = F.GVal(CStr(eventSender.name))


            If bBusy Then Exit Sub
            ' bBusy is cleared both after the Select and in the Catch, so an exception does not
            ' leave every button ignored.
            bBusy = True
            Cursor = System.Windows.Forms.Cursors.WaitCursor

            Select Case iIndex
                Case 0
                    Close()
                Case 1
                    'select
                Case 2 'Add
                    sAccessForm = "7.80.11.000"
                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString()), sAccessForm, 0, 0) Then
                        ' "-2" is the key this form uses for a new record throughout. If entry is
                        ' refused, the same key is passed to ExitOpenForms and the form closes.
                        If g_DataEx.IsItOkayToEnter("StandardText", "-2", bMango) Then
                            AddData()
                        Else
                            bFlag = g_DataEx.ExitOpenForms("StandardText", "-2", "")
                            Close()
                        End If
                    Else
                        Close()
                    End If
                Case 3 'edit
                    sAccessForm = "7.80.11.000"
                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString()), sAccessForm, -1, 0) Then
                        EditData()
                    Else
                        Close()
                    End If
                Case 4 'delete
                    sAccessForm = "7.80.11.000"
                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString()), sAccessForm, 0, 0) Then
                        ' 4 + 32 + 256 = Yes/No buttons, question icon, No as the default; an
                        ' answer of 6 is Yes.
                        wButtonStyle = 4 + 32 + 256
                        Beep()
                        wDLLAnswer = MsgBox(g_Messages.ShowMessage(6), wButtonStyle, globalvars.g_sAppTitle)
                        If wDLLAnswer = 6 Then DelData()
                    Else
                        Close()
                    End If
                Case 5
                    ' Ends the open entry under "-2" for an add or sRecord for an edit. It then
                    ' refreshes frmTablesList: CancelTable when the grid has more than one row
                    ' (reselecting via Set2Grid when nRow is 0), otherwise NewTable.
                    If lblOption.Tag = "1" Then
                        bFlag = g_DataEx.ExitOpenForms("StandardText", "-2", "")
                    Else
                        bFlag = g_DataEx.ExitOpenForms("StandardText", sRecord, "")
                    End If
                    If frmTablesList.grd.RowCount > 1 Then
                        ClickFunction("CancelTable")
                        If nRow = 0 Then Set2Grid()
                    Else
                        ClickFunction("NewTable")
                    End If
                    Close()
                Case 6 'Save
                    sAccessForm = "7.80.11.000"
                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString()), sAccessForm, 0, 0) Then
                        SaveData()
                    End If
            End Select
            Cursor = System.Windows.Forms.Cursors.Default
            bBusy = False
        Catch excep As System.Exception
            Cursor = System.Windows.Forms.Cursors.Default
            bBusy = False
        End Try
	End Sub
	
	''' <summary>
	''' After a valid save, add mode stays open for another entry and ends only the "-2" entry. Edit
	''' mode ends the sRecord entry and closes. Both refresh the grid through Set2Grid.
	''' </summary>
	Private Sub SaveData()
		Const sSubName As String = "SaveData"
        Try

            If ValidateData() Then
                SaveData1()
                If lblOption.Tag = "1" Then
                    bFlag = g_DataEx.ExitOpenForms("StandardText", "-2", "")
                Else
                    bFlag = g_DataEx.ExitOpenForms("StandardText", sRecord, "")
                    Close()
                End If
                Set2Grid()
            End If

        Catch excep As System.Exception

        End Try
	End Sub
	
	''' <summary>
	''' Reloads frmTablesList and selects row nRow and its second cell. For a new entry nRow becomes
	''' RowCount - 2, so a grid of 10 rows selects row 8. When editing an existing row (sDescription
	''' set), this form then closes.
	''' </summary>
	Private Sub Set2Grid()
		Const sSubName As String = "Set2Grid"
        Try
			
			frmTablesList.ShowData()
			If sDescription = "" Then
				nRow = frmTablesList.grd.RowCount - 2
			End If
			frmTablesList.grd.Rows(nRow).Selected = True
			frmTablesList.grd.Rows(nRow).Cells(1).Selected = True
			If sDescription <> "" Then
				Me.Close()
			End If
			Exit Sub
		Catch excep As System.Exception
		End Try
	End Sub
	
	''' <summary>
	''' Writes one field, Description = trimmed txt0 text. A new row is inserted. An edit updates
	''' the row whose Nr equals sDescription, or inserts when no such row is found. arrField and
	''' arrWhere are not declared in this method.
	''' </summary>
	Private Sub SaveData1()
        Dim MyErrstruct As ErrorStruct
		Dim MyData As DataView = Nothing
        Dim myDataSpecial As DataView = Nothing
		Dim lRecordCount As Short
		Dim lCode, lCode_N As Integer
		Dim action2 As Short
		Dim SQLQ As New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
		Dim sTemp As String
		Dim bOK, bOk2 As Boolean
        Dim answer As Short
		
        Try
		    sTemp = Trim(txt0.Text)
		    action2 = F.GVal(lblOption.Tag)
		    ' For an edit, sDescription must convert to an integer; if it cannot, control goes to
		    ' the Catch and the error display.
		    If action2 <> 1 Then lCode = CInt(sDescription)
		    SQLQ.SetSQLFields("Description", sTemp, 1)
		
		    If action2 = 1 Then 'New
			    arrField = SQLQ.GetSQLFields()
			    BLLDF.AddData(DatabaseFunctionBL.DB_COMPANY, arrField, "StandardText")
		    Else
			    bOK = FindADORecord(0, 1, MyData, "StandardText", "Nr", CStr(lCode), "", False)
			    If MyData.Count Then
				    arrField = SQLQ.GetSQLFields()
				    ' Erase and then sizing to one element leave a WHERE list with only the Nr
				    ' clause; Nr 12 gives Name "Nr", Value " = 12".
				    Erase arrWhere
                    lRecordCount = 0
                    ReDim Preserve arrWhere(lRecordCount)
                    arrWhere(lRecordCount).Name = "Nr"
                    arrWhere(lRecordCount).Value = " = " & CStr(lCode)
                    BLLDF.UpdateData(DatabaseFunctionBL.DB_COMPANY, arrField, "StandardText", arrWhere)
			    Else
				    arrField = SQLQ.GetSQLFields()
				    BLLDF.AddData(DatabaseFunctionBL.DB_COMPANY, arrField, "StandardText")
			    End If
		    End If
		
		
		    If action2 = 1 Then 'New
			    ' Fetches the new row's Nr by its Description and takes the first match, so a
			    ' duplicate description can return another row's Nr.
			    bOk2 = FindADORecord(0, 1, myDataSpecial, "StandardText", "Description", "::" & sTemp, "", False)
			    If myDataSpecial.Count > 0 Then
				    lCode_N = CInt(Format(myDataSpecial.Item(0)("Nr").ToString(), "{0}"))
                    lst.Items.Add(sTemp & Space(300) & lCode_N)
			    End If
			    ' Selects the last item even when the lookup added nothing. The panel then stays
			    ' open and empty for the next entry.
			    lst.SelectedIndex = lst.Items.Count - 1
			    ClearForm2()
			    ' ClearForm2 blanks txt0, and that fires TextChanged, which re-enables Save; this
			    ' line turns it off again.
			    cmd6.Enabled = False
		    Else
			    CancelEditAdd()
		    End If

        Catch excep As System.Exception
            ' Any ShowErrors answer other than Ok also shows message 1.
            MyErrstruct.nErrorCode = Err.Number
            MyErrstruct.sErrorMess = Err.Description
            answer = ShowErrors(MyErrstruct)
            If answer = MsgBoxResult.Ok Then
            Else
                sTemp = g_Messages.ShowMessage(1)
                MsgBox(sTemp, MsgBoxStyle.Information, "")
                Exit Sub
            End If
        End Try
	End Sub
	
	''' <summary>
	''' Returns False, the Function's default value, when ValidateText fails or throws.
	''' </summary>
	Private Function ValidateData() As Boolean
		Const sSubName As String = "ValidateData"
        Try
			
            If Not ValidateText() Then Exit Function
            ValidateData = True
			
			Exit Function
		Catch excep As System.Exception
		End Try
	End Function
	
	Private Function ValidateText() As Boolean
        Dim i As Short
        Dim iField As Short
		Dim DataOK As Boolean
		
		Const sSubName As String = "ValidateData"
        Try

            ' The loop covers a single field, txt0 at index 0, and stops at the first field that
            ' fails.
            For i = 0 To 0
                Select Case i
                    Case 0
                        DataOK = Trim(txt0.Text) <> ""
                        iField = i
                End Select
                If DataOK = False Then Exit For
            Next i


            ' Blank or whitespace-only text shows message 308 and returns focus to the box.
            If DataOK = False Then
                Beep()
                MsgBox(g_Messages.ShowMessage(308), MsgBoxStyle.Exclamation, Text)
                txt0.Focus()
            End If
			
			ValidateText = DataOK
			
			Exit Function
		Catch excep As System.Exception
		End Try
	End Function
	
	''' <summary>
	''' Restores browse state and ends the open entry under the key chosen by lblOption.Tag.
	''' SetButtonDefaults must run after cmd5 is disabled, or Save would stay the Enter button.
	''' </summary>
	Private Sub CancelEditAdd()
		Const sSubName As String = "CancelEditAdd"
        Try
			
			lst.Enabled = True
			lst.Focus()
			cmd0.Enabled = True
			cmd2.Enabled = True
			SetEditDelButtons()
			ClearForm2()
			cmd5.Enabled = False
			cmd6.Enabled = False
			pnl.Enabled = False
            If lblOption.Tag = "1" Then
                bFlag = g_DataEx.ExitOpenForms("StandardText", "-2", "")
            Else
                bFlag = g_DataEx.ExitOpenForms("StandardText", sRecord, "")
            End If
			SetButtonDefaults()
			
			Exit Sub
		Catch excep As System.Exception
		End Try
	End Sub
	
	''' <summary>
	''' Recovers the Nr from the selected item's text after its 300-space separator. The item is
	''' removed even when no database row matched. The same index is then reselected, or the last
	''' one; deleting index 4 of 5 items selects index 3.
	''' </summary>
	Private Sub DelData()
		Const sSubName As String = "DelData"
		Dim myData As DataView = Nothing
		Dim lRecordCount As Short
        Dim lCode As Integer
		Dim lIndex As Short
		Dim sText As String
		Dim TextArray As String()
		Dim bOK As Boolean
        Try
			
			lIndex = lst.SelectedIndex
			If lIndex >= 0 Then
				sText = lst.Text
				TextArray = Split(sText, Space(300))
				lCode = CInt(TextArray(1))
                sRecord = CStr(lCode)
                If g_DataEx.IsItOkayToEnter("StandardText", sRecord, bMango) Then
                    bOK = FindADORecord(0, 1, myData, "StandardText", "Nr", CStr(lCode), "", False)
                    If myData.Count Then
                        lRecordCount = 0
                        ReDim arrWhere(lRecordCount)
                        arrWhere(lRecordCount).Name = "Nr"
                        arrWhere(lRecordCount).Value = " = " & CStr(lCode)
                        BLLDF.DeleteData(DatabaseFunctionBL.DB_COMPANY, "StandardText", arrWhere)
                    End If
                    lst.Items.RemoveAt(lIndex)
                    lblCount.Text = CStr(lst.Items.Count)
                    If lst.Items.Count > 0 Then
                        If lst.Items.Count > lIndex Then
                            lst.SelectedIndex = lIndex
                        Else
                            lst.SelectedIndex = lst.Items.Count - 1
                        End If
                    End If
                    SetEditDelButtons()
                    SetButtonDefaults()
                    bFlag = g_DataEx.ExitOpenForms("StandardText", sRecord, "")
                End If
            End If
			
			Exit Sub
		Catch excep As System.Exception
		End Try
	End Sub
	
	''' <summary>
	''' Opens the record whose Nr is sDescription, not the list selection. It loads the Description
	''' into txt0, marks the entry as an edit, shows the Nr in lblOption.Text, and locks the list
	''' and cmd0 to cmd4.
	''' </summary>
	Private Sub EditData()
		Const sSubName As String = "EditData"
		Dim MyData As DataView = Nothing
        Dim lCode As Integer
		Dim iIndex As Short
		Dim sText As String
		Dim i As Short
		Dim bOK As Boolean
		
		Try
			
			iIndex = frmTablesList.grd.RowCount
			ClearForm2()
			
			If iIndex >= 0 Then
				sText = sDescription
                sRecord = sText
                If g_DataEx.IsItOkayToEnter("StandardText", sRecord, bMango) Then
                    bOK = FindADORecord(0, 1, MyData, "StandardText", "Nr", sRecord, "", False)
                    If MyData.Count Then
                        txt0.Text = Format(MyData.Item(0)("Description").ToString(), "{0}")
                        lblOption.Tag = "0"
                        lCode = CInt(MyData.Item(0)("Nr"))
                        lblOption.Text = CStr(lCode)
                        For i = 0 To 4
                            ' Buttons are found by name in the form's Controls, so each cmd0 to
                            ' cmd4 must be a direct child of the form.
                            Controls.Item("cmd" & CStr(i)).Enabled = False
                        Next i
                        lst.Enabled = False
                        cmd5.Enabled = True
                        ' Setting txt0.Text above fires TextChanged and enables Save, so Save is
                        ' disabled again here until the user changes the text.
                        cmd6.Enabled = False
                        pnl.Enabled = True
                        txt0.Focus()
                        SetButtonDefaults()
                    End If
                End If
            End If
			
			Exit Sub
		Catch excep As System.Exception
		End Try
	End Sub
	
	''' <summary>
	''' Starts a new entry: Tag "1" marks it as new, and the list and buttons are locked the same
	''' way EditData locks them.
	''' </summary>
	Private Sub AddData()
		Const sSubName As String = "AddData"
		Dim i As Short
		
		Try
			
            lblOption.Tag = "1"
            ClearForm2()
            For i = 0 To 4
                Controls.Item("cmd" & CStr(i)).Enabled = False
            Next i
            lst.Enabled = False
            cmd5.Enabled = True
            ' ClearForm2's blanking of txt0 can fire TextChanged and enable Save, so Save is
            ' disabled again here.
            cmd6.Enabled = False
            pnl.Enabled = True
            txt0.Focus()
            SetButtonDefaults()
			
			
			Exit Sub
		Catch excep As System.Exception
		End Try
	End Sub
	
	Private Sub ClearForm2()
		Const sSubName As String = "ClearForm2"
        Try
			
            cmd6.Enabled = False
            txt0.Text = ""
			
			Exit Sub
		Catch excep As System.Exception
		End Try
	End Sub
	
	Private Sub txt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt0.Click
		Dim sMsgText As String
        Dim txtrText As TextBox = CType(eventSender, TextBox)
        Try

            ' Selects all text on the first click after entering the box when nothing is selected;
            ' txt_Leave clears bSelect so the next visit repeats this.
            If Not bSelect Then
                sMsgText = txtrText.SelectedText
                If sMsgText.Trim().Length = 0 Then
                    txtrText.SelectAll()
                    bSelect = True
                End If
            End If
			
			Exit Sub
		Catch excep As System.Exception
		End Try
	End Sub
	
	Private Sub txt_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt0.GotFocus
        Try

            CType(eventSender, TextBox).SelectAll()
			
			Exit Sub
		Catch excep As System.Exception
		End Try
	End Sub
	
	Private Sub txt_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt0.KeyPress
        Try

            ' Keys pass unchanged when F.Length of the Tag is 0 or less, or for control characters
            ' below 32 such as Backspace (8) and Enter (13). Any other key is replaced by what
            ' F.EditKeyPressControl returns.
            If F.Length(eventSender.Tag) <= 0 Or Asc(eventArgs.KeyChar) < 32 Then Exit Sub
            eventArgs.KeyChar = F.EditKeyPressControl(eventSender, eventArgs.KeyChar)

		Catch excep As System.Exception
		End Try
	End Sub
	
	Private Sub txt_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt0.Leave
        Try

            bSelect = False


		Catch excep As System.Exception
		End Try
	End Sub
	
	Private Sub txt_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt0.TextChanged
		Try

            ' Any text change enables Save, including changes made in code.
            cmd6.Enabled = True
				
			Exit Sub
		Catch excep As System.Exception
		End Try
	End Sub
	
End Class
