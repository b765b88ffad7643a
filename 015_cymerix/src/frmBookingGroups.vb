' Maintains the BookingGroups table, where each row holds a group code, a group text and a
' currency flag. It lists the rows and adds, edits or deletes them through six buttons that all go
' to one click handler. lblOption.Tag holds the mode: "1" for add and "0" for edit. While a form
' is open, the list and cmd0–cmd3 are disabled and any field change enables Save. A lock is taken
' with IsItOkayToEnter, keyed "-2" for a new entry or by the group code kept in sRecord, and
' ExitOpenForms releases it on save, cancel or delete. The caller sets the public cmd_shClick,
' sGroupText and nRow, because Load picks New or Edit from them and Save and Cancel use them to
' reselect a row in frmTablesList's grid.
Option Compare Text

Imports quanoNex

Public Class frmBookingGroups
    ''' <summary>
    ''' Blocks re-entry into cmd_Click while one button press is still being handled; it is cleared
    ''' on both the normal path and the exception path.
    ''' </summary>
    Dim bBusy As Boolean
    ''' <summary>
    ''' Group code that is currently locked for edit or delete, passed back to ExitOpenForms so the
    ''' same lock is released.
    ''' </summary>
    Dim sRecord As String
    Dim bFlag As Boolean
    ''' <summary>
    ''' Chooses the startup action in Load: 0 runs New, and any other value runs Edit.
    ''' </summary>
    Public cmd_shClick As Short
    ''' <summary>
    ''' Code of the group to edit, set by the caller; EditData reads it in place of the list
    ''' selection, and Set2Grid treats an empty value as the after-add case.
    ''' </summary>
    Public sGroupText As String
    ''' <summary>
    ''' Grid row in frmTablesList to reselect after a save or cancel; Set2Grid recomputes it when
    ''' sGroupText is empty.
    ''' </summary>
    Public nRow As Integer
    Private Sub frmBookingGroups_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try
            ' When the form gains focus, focus moves to the list and the first item is selected if
            ' none is, so Enter and the Edit/Delete buttons have a target.
            If lst.Items.Count > 0 And lst.Enabled = True Then
                lst.Focus()
                If lst.SelectedIndex < 0 Then
                    lst.SelectedIndex = 0
                End If
            End If
            Cursor = Cursors.Default
            SetButtonDefaults()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub SetButtonDefaults()

        Try
            ' cmd4 (Cancel) is enabled only while adding or editing, so in that mode Enter
            ' triggers Save (cmd5); otherwise it triggers Edit when rows exist, or New when the
            ' list is empty.
            If cmd4.Enabled Then
                Me.AcceptButton = cmd5
            ElseIf lst.Items.Count > 0 Then
                Me.AcceptButton = cmd2
            Else
                Me.AcceptButton = cmd1
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub frmBookingGroups_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ' The currency flag cannot be changed when globalvars.bFinancialLite is set.
            chk0.Enabled = Not globalvars.bFinancialLite

            LoadTable()
            ' Set here as well as in LoadTable's callers, because LoadTable blanks the label and
            ' exits early on an empty table; the label then shows 0.
            lblCount.Text = lst.Items.Count


            If globalvars.g_bLngFileOK = True Then
                ShowLabelsGL(Me)

            End If
            ' The form opens straight into a mode: New when cmd_shClick is 0, otherwise Edit on
            ' the group named by sGroupText.
            If cmd_shClick = 0 Then
                cmd_Click(cmd1, e)
            Else
                cmd_Click(cmd2, e)
            End If

        Catch ex As Exception

        End Try
    End Sub
    Private Sub LoadTable()
        Dim data As DataView = Nothing
        Dim row As Short
        Dim Text As String
        Dim sqlStatement As String

        Try

            ' Rebuilds the list from scratch in GroupCode order. Edit and Delete stay disabled
            ' until the user picks an item.
            lst.Items.Clear()
            lblCount.Text = ""

            cmd2.Enabled = False
            cmd3.Enabled = False

            sqlStatement = "SELECT [BookingGroups].* "

            sqlStatement = sqlStatement + "FROM [BookingGroups] "

            sqlStatement = sqlStatement + "Order BY GroupCode"

            data = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_COMPANY, sqlStatement).DefaultView
            If data.Count = 0 Then
                Exit Sub
            End If

            For row = 0 To data.Count - 1
                ' Each item is "code<TAB>text"; DelData relies on the tab to split the code back
                ' out, e.g. "AB<TAB>Weddings" gives "AB".
                Text = Format(data(row).Item("GroupCode").ToString(), "{0}")
                Text = Text & vbTab & Format(data(row).Item("GroupText").ToString(), "{0}") ' Booking Type Text
                lst.Items.Add(Text)
            Next
        Catch ex As Exception

        End Try

    End Sub

    Private Sub lst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lst.Click
        Try
            SetEditDelButtons()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub SetEditDelButtons()

        Try
            Dim ok As Boolean

            ' Edit and Delete are enabled only when an item is selected and the list is enabled,
            ' so they stay off during add or edit mode.
            ok = (lst.SelectedIndex >= 0 And lst.Enabled)
            cmd2.Enabled = ok
            cmd3.Enabled = ok
        Catch ex As Exception

        End Try
    End Sub

    Private Sub lst_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lst.DoubleClick
        Try
            ' A double-click on a list item acts like pressing Edit.
            cmd_Click(cmd2, e)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click, cmd1.Click, cmd2.Click, cmd3.Click, cmd4.Click, cmd5.Click
        Dim response As Short
        Dim msgStyle As Short
        Try
            If bBusy Then Exit Sub ' don't allow more than one button press
            bBusy = True

            Cursor = Cursors.WaitCursor

            ' The case number comes from the sender's control name via F.GVal, and cases 0–5
            ' correspond to cmd0–cmd5.
            Select Case F.GVal(sender.name)
                Case 0 ' Close
                    Me.Close()

                Case 1 ' New

                    'RIGHTS TO ENTER DATA +++
                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), "7.80.12.000", 0, 0) Then
                        If g_DataEx.IsItOkayToEnter("Booking Groups", "-2", bMango) Then ' -2 means add
                            AddData() ' edit/add mode set, fill in the data
                        Else
                            Me.Close()
                        End If
                    Else
                        Me.Close()
                    End If
                Case 2 ' Edit
                    'RIGHTS TO ENTER DATA +++
                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), "7.80.12.000", -1, 0) Then
                        EditData()
                    Else
                        Me.Close()
                    End If

                Case 3 ' Delete
                    'RIGHTS TO ENTER DATA +++
                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), "7.80.12.000", 0, 0) Then
                        ' DefaultButton2 makes No the default answer, so pressing Enter does not
                        ' delete the record.
                        msgStyle = MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2
                        Beep()
                        response = MsgBox(g_Messages.ShowMessage(6), msgStyle, globalvars.g_sAppTitle)
                        If response = MsgBoxResult.Yes Then DelData() ' delete the record 
                    Else
                        Me.Close()
                    End If
                Case 4 ' Cancel
                    ' Releases the lock taken for this mode: the "-2" key for add, or the edited
                    ' group's code for edit.
                    If lblOption.Tag = "1" Then
                        bFlag = g_DataEx.ExitOpenForms("Booking Groups", "-2", "") ' check for locks on new entry
                    Else
                        bFlag = g_DataEx.ExitOpenForms("Booking Groups", sRecord, "") ' check for locks on old entry
                    End If
                    '
                    If frmTablesList.grd.RowCount > 1 Then
                        ClickFunction("CancelTable")
                        If nRow = 0 Then
                            Set2Grid()
                        End If
                    Else
                        ClickFunction("NewTable")
                    End If
                    Me.Close()


                Case 5 ' Save
                    'RIGHTS TO ENTER DATA +++
                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), "7.80.12.000", 0, 0) Then
                        SaveData()
                    End If


            End Select

            Cursor = Cursors.Default
            bBusy = False
        Catch ex As Exception
            Cursor = Cursors.Default
            bBusy = False
        End Try
    End Sub
    Private Sub Set2Grid()
        Try
            ' Refreshes the caller's grid before selecting a row. After an add (sGroupText empty)
            ' it picks RowCount - 2, e.g. row 3 of a 5-row grid. After an edit it reselects nRow
            ' and then closes this form.
            frmTablesList.ShowData()
            If sGroupText = "" Then
                nRow = frmTablesList.grd.RowCount - 2
            End If
            frmTablesList.grd.Rows(nRow).Selected = True
            frmTablesList.grd.Rows(nRow).Cells(0).Selected = True
            If Not sGroupText = "" Then
                Me.Close()
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub SaveData()

        Try
            ' field validation here
            If ValidateData() Then
                SaveData1()
                LoadTable()
                lblCount.Text = lst.Items.Count
                ' After an edit the lock on the old code is released and the form returns to
                ' browse mode. After an add the "-2" lock is released and the fields are cleared
                ' so another group can be entered at once.
                If lblOption.Tag <> "1" Then
                    bFlag = g_DataEx.ExitOpenForms("Booking Groups", sRecord, "") ' check for locks on old entry
                    CancelEditAdd()

                Else
                    bFlag = g_DataEx.ExitOpenForms("Booking Groups", "-2", "") ' check for locks on new entry
                    ClearForm2()
                    txt0.Focus()
                End If
                Set2Grid()
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub SaveData1()

        Dim data As DataView = Nothing
        Dim j As Short
        Dim uField As CreateutField = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
        Dim sql As String
        Dim selRow As Short
        Dim whereclause As String
        Dim nOptionlbl As Short

        Try
            selRow = lst.SelectedIndex
            ' The trimmed code is the update key. txt0 is disabled in edit mode, so the key is the
            ' code that EditData loaded.
            whereclause = Trim(txt0.Text)
            nOptionlbl = CShort(F.GVal(lblOption.Tag))
            'Group Text
            uField.SetSQLFields("GroupText", Trim(txt1.Text), 1)
            'Currency Group
            uField.SetSQLFields("CurrencyGroup", CStr(chk0.Checked), 3)
            ' Add mode always inserts and records who entered the row and when. Edit mode updates
            ' the row if the code exists and inserts a new one if it does not.
            If nOptionlbl = 1 Then 'Add
                'Group Code for ADD Only
                uField.SetSQLFields("GroupCode", Trim(txt0.Text), 1)
                uField.SetSQLFields("Date Entered", Now.ToShortDateString, 2)
                uField.SetSQLFields("Entered By", globalVarsGL.APP_SIGN, 1)
                arrField = uField.GetSQLFields()
                BLLDF.AddData(DatabaseFunctionBL.DB_COMPANY, arrField, "BookingGroups")
            Else
                'Check if already exists before executing update
                sql = "SELECT [BookingGroups].* "
                sql = sql + "FROM [BookingGroups] "
                sql = sql + "WHERE (([GroupCode]='" & F.CheckForQuote((Trim(whereclause))) & "')) "
                data = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_COMPANY, sql).DefaultView
                If data.Count <> 0 Then
                    uField.SetSQLFields("GroupCode", Trim(txt0.Text), 1)
                    uField.SetSQLFields("Date Updated", Now.ToShortDateString, 2)
                    uField.SetSQLFields("Updated By", globalVarsGL.APP_SIGN, 1)
                    arrField = uField.GetSQLFields()

                    arrWhere = Nothing
                    j = 0
                    ReDim Preserve arrWhere(j)
                    arrWhere(j).Name = "GroupCode"
                    ' The WHERE value carries its own operator and quotes, with embedded quotes
                    ' handled by F.CheckForQuote.
                    arrWhere(j).Value = "='" & F.CheckForQuote(whereclause) & "'"

                    BLLDF.UpdateData(DatabaseFunctionBL.DB_COMPANY, arrField, "BookingGroups", arrWhere)
                Else
                    uField.SetSQLFields("GroupCode", Trim(txt0.Text), 1)
                    uField.SetSQLFields("Date Entered", Now.ToShortDateString, 2)
                    uField.SetSQLFields("Entered By", globalVarsGL.APP_SIGN, 1)
                    arrField = uField.GetSQLFields()
                    BLLDF.AddData(DatabaseFunctionBL.DB_COMPANY, arrField, "BookingGroups")
                End If
            End If

        Catch ex As Exception
            Dim setError As ErrorStruct
            Dim ret As Short
            ' The error is reported, message 326 is shown when ShowErrors does not return 1, and
            ' the exception is rethrown so SaveData stops before refreshing the list.
            setError.nErrorCode = Err.Number
            setError.sErrorMess = Err.Description
            ret = ShowErrors(setError)
            If ret <> 1 Then
                Beep()
                MsgBox(g_Messages.ShowMessage(326), MsgBoxStyle.Exclamation, "")
            End If
            Throw

        End Try

    End Sub
    Private Function ValidateData() As Boolean
        Try
            ' Each failing check exits with the Boolean default False, and an exception also
            ' returns False, so only a full pass returns True.
            If ValidateText() = False Then Exit Function
            If ValidateCode() = False Then Exit Function

            Return True

        Catch ex As Exception

        End Try
    End Function
    Private Function ValidateCode() As Boolean
        Dim data As DataView = Nothing
        Dim sql As String
        Dim nOptionlbl As Short
        Try
            nOptionlbl = CShort(F.GVal(lblOption.Tag))
            sql = "SELECT [BookingGroups].* "
            sql = sql + "FROM [BookingGroups] "
            sql = sql + "WHERE (([GroupCode]='" & F.CheckForQuote((Trim(txt0.Text))) & "')) "
            sql = sql + "Order BY GroupCode"
            data = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_COMPANY, sql).DefaultView
            ' A matching code is rejected only in add mode, as a duplicate. In edit mode the match
            ' is the row being edited and is expected.
            If data.Count <> 0 Then
                If nOptionlbl = 1 Then
                    Beep()
                    MsgBox(g_Messages.ShowMessage(421), MsgBoxStyle.Exclamation, Me.Text) ' Code already exists? duplicate codes not allowed
                    txt0.Focus()
                    Exit Function
                End If
            End If
            Return True
        Catch ex As Exception

        End Try
    End Function
    Private Function ValidateText() As Boolean

        Dim nMessage As Short
        Dim flag As Short
        Dim i As Short

        Try
            ' Checks txt0 and then txt1 for blank input, with message 3 for txt0 and 308 for txt1.
            ' Exit For leaves i on the failing index, so the matching box gets focus.
            For i = 0 To 1
                Select Case i
                    Case 0 To 1 ' check for blank text fields
                        ' flag is a Short: a True comparison stores -1 and a False one stores 0,
                        ' so "Not flag" is nonzero only for a blank box. ValidateText = flag then
                        ' turns -1 into True and 0 into False.
                        flag = Not (Trim(Me.Controls("txt" & i).Text) = "")
                        If i = 0 Then
                            nMessage = 3
                        Else
                            nMessage = 308
                        End If
                End Select
                If Not flag Then Exit For
            Next i

            If Not flag Then
                Beep()
                MsgBox(g_Messages.ShowMessage(nMessage), MsgBoxStyle.Exclamation, Me.Text)
                Me.Controls("txt" & i).Focus()
            End If
            ValidateText = flag

        Catch ex As Exception

        End Try
    End Function

    Private Sub CancelEditAdd()

        ' clears screen and resets to unselected
        Try
            ' Leaves add or edit mode: the list and the Close/New buttons come back, the fields
            ' are cleared, and the lock taken for the current mode is released.
            lst.Enabled = True
            lst.Focus()
            cmd0.Enabled = True
            cmd1.Enabled = True
            SetEditDelButtons() ' enable edit and delete buttons if required
            ClearForm2()
            If lblOption.Tag = "1" Then
                bFlag = g_DataEx.ExitOpenForms("Booking Groups", "-2", "") ' check for locks on new entry
            Else
                bFlag = g_DataEx.ExitOpenForms("Booking Groups", sRecord, "") ' check for locks on old entry
            End If
            SetButtonDefaults()

        Catch ex As Exception

        End Try

    End Sub


    Private Sub DelData()

        Dim data As DataView = Nothing
        Dim sqlStatement As String
        Dim x As Short
        Dim SelectedRow As Short
        Dim Text As String
        Dim nPos As Short

        Try
            SelectedRow = lst.SelectedIndex
            If SelectedRow >= 0 Then
                Text = lst.Text
                ' The code is the text before the first tab. If the tab is at position 1 or
                ' missing (nPos 1 or 0), the first two characters are used instead.
                nPos = InStr(Text, vbTab)
                If nPos > 1 Then
                    Text = F.Left(Text, nPos - 1)
                Else
                    Text = F.Left(Text, 2)
                End If

                sRecord = Text

                ' The row is deleted only after its lock is obtained; if the lock is refused
                ' nothing changes.
                If g_DataEx.IsItOkayToEnter("Booking Groups", sRecord, bMango) Then


                    sqlStatement = "SELECT [BookingGroups].* "
                    sqlStatement = sqlStatement + "FROM [BookingGroups] "
                    sqlStatement = sqlStatement + "WHERE (([GroupCode]='" & F.CheckForQuote(Trim(Text)) & "')) "

                    data = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_COMPANY, sqlStatement).DefaultView
                    ' The database delete only runs if the row still exists, but the list item is
                    ' removed either way.
                    If data.Count <> 0 Then
                        x = 0
                        ReDim arrWhere(x)
                        arrWhere(x).Name = "GroupCode"
                        arrWhere(x).Value = "='" & F.CheckForQuote(Trim(Text)) & "'"

                        BLLDF.DeleteData(DatabaseFunctionBL.DB_COMPANY, "BookingGroups", arrWhere)
                    End If
                    lst.Items.RemoveAt(SelectedRow)

                    lblCount.Text = lst.Items.Count


                    ' Keeps a selection at the same index, or on the new last item when the last
                    ' one was deleted; e.g. deleting index 4 of 5 items selects index 3.
                    If lst.Items.Count > 0 Then
                        If lst.Items.Count > SelectedRow Then
                            lst.SelectedIndex = SelectedRow
                        Else
                            lst.SelectedIndex = CInt(lst.Items.Count - 1)
                        End If

                    End If

                    SetEditDelButtons()
                    SetButtonDefaults()
                    bFlag = g_DataEx.ExitOpenForms("Booking Groups", sRecord, "") ' check for locks


                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub EditData()

        Dim data As DataView = Nothing
        Dim sql As String
        Dim i As Short
        Dim str As String
        Dim row As Short
        Try
            row = frmTablesList.grd.RowCount
            ClearForm2()
            If row >= 0 Then
                ' The record comes from the caller-supplied sGroupText, not from the list
                ' selection.
                str = sGroupText

                sRecord = str

                If g_DataEx.IsItOkayToEnter("Booking Groups", sRecord, bMango) Then
                    sql = "SELECT [BookingGroups].* "
                    sql = sql + "FROM [BookingGroups] "
                    sql = sql + "WHERE (([GroupCode]='" & F.CheckForQuote((Trim(str))) & "')) "
                    sql = sql + "Order BY GroupCode"

                    data = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_COMPANY, sql).DefaultView
                    ' If the code is not found, the form stays in browse mode with the fields
                    ' cleared.
                    If data.Count <> 0 Then
                        txt0.Text = Format(data(0).Item("GroupCode").ToString(), "{0}")
                        txt1.Text = Format(data(0).Item("GroupText").ToString(), "{0}") ' Booking Text
                        ' ClearForm2 has already unchecked chk0, so it only needs setting when the
                        ' stored flag is true.
                        If CBool(Format(data(0).Item("CurrencyGroup").ToString(), "{0}")) Then
                            chk0.Checked = True
                        End If
                        ' Filling the fields above fires TextChanged and CheckedChanged, which
                        ' enable Save. Save is disabled again below so that only a real user
                        ' change enables it.
                        lblOption.Tag = "0"
                        For i = 0 To 3 ' disable the command buttons
                            Me.Controls("cmd" & i).Enabled = False
                        Next i
                        lst.Enabled = False ' disable the list
                        cmd4.Enabled = True 'enable cancel
                        cmd5.Enabled = False ' disable save
                        ' The code is the update key, so it cannot be changed while editing.
                        txt0.Enabled = False
                        txt1.Focus() ' put focus on first input field
                        SetButtonDefaults()

                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub AddData()
        Dim i As Short

        Try
            ' The mode must be set before ClearForm2. Save is disabled after clearing because
            ' clearing the text boxes fires TextChanged, which would enable it.
            lblOption.Tag = "1" '<-- Set to ADD Mode 
            ClearForm2()
            For i = 0 To 3
                Me.Controls("cmd" & i).Enabled = False ' disable all command buttons except cancel
            Next i
            lst.Enabled = False ' disable the list
            cmd4.Enabled = True 'enable cancel
            cmd5.Enabled = False ' disable save
            txt0.Enabled = True
            txt0.Focus() ' put focus on first input field
            SetButtonDefaults()

        Catch ex As Exception

        End Try
    End Sub
    Private Sub ClearForm2()

        Try
            txt0.Text = ""
            txt1.Text = ""
            chk0.Checked = False
            ' This must come after the text resets, which fire TextChanged and would otherwise
            ' leave Save enabled.
            cmd5.Enabled = False

        Catch ex As Exception

        End Try

    End Sub
    Private Sub chk_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk0.CheckedChanged
        Try
            cmd5.Enabled = True ' show values has altered one of them
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.Click, txt1.Click

        ' default text in textbox is selected when first clicked
        Dim text As TextBox = sender
        Dim word As String

        Try
            ' On the first click after entering a box, all text is selected if nothing is already
            ' selected. bSelect stops later clicks from reselecting, and txt0_Leave resets it.
            If Not bSelect Then
                word = text.SelectedText
                If word.Trim.Length = 0 Then
                    text.SelectAll()
                    bSelect = True
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.GotFocus, txt1.GotFocus

        ' default text in textbox is selected when focus is received
        Try
            CType(sender, TextBox).SelectAll()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt0.KeyPress, txt1.KeyPress

        Try
            ' Boxes with an empty Tag, and control characters such as backspace (8) or Enter (13),
            ' pass through unchanged. Other keys are replaced by whatever F.EditKeyPressControl
            ' returns.
            If F.Length(CType(sender, TextBox).Tag) <= 0 Or Asc(e.KeyChar) < 32 Then Exit Sub ' allow delete and enter
            e.KeyChar = F.EditKeyPressControl(sender, e.KeyChar)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txt0_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.Leave, txt1.Leave

        Try
            bSelect = False ' default text not selected
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.TextChanged, txt1.TextChanged
        Try
            ' Any change to the code or text enables Save, including changes made by code, which
            ' is why the loaders disable it afterwards.
            cmd5.Enabled = True ' show values has altered one of them
        Catch ex As Exception

        End Try
    End Sub

End Class
