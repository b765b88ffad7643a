' Lists the sort definitions from the SortDef table whose SRTCode is 5, one per line as number,
' tab, name, and lets the user add, edit or delete them through frmSortDef or pick one for
' frmFilterDef. All five buttons share cmd_Click, which uses the digit in the button name to
' choose the action and the bBusy flag to ignore clicks while one is running. A positive
' lblMode.Tag puts the form in lookup mode, which shows cmd4 and makes it the default action. Text
' comparison makes string tests here case-insensitive, including the AcceptButton name test in
' lst_DoubleClick.
Option Compare Text

Public Class frmSortlist

    ' - frmSortList

    Dim bBusy As Boolean
    Dim nTabStops(60) As Integer

    Private Sub frmSortlist_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        Try
            ' The select button cmd4 only appears in lookup mode.
            cmd4.Visible = F.GVal(lblMode.Tag) > 0
            Me.Cursor = Cursors.Default

            If lst.Items.Count > 0 And lst.Enabled = True Then
                cmd4.Enabled = F.GVal(lblMode.Tag) > 0
                lst.Focus()
                lst.SelectedIndex = 0
                If F.GVal(lblMode.Tag) > 0 Then
                    ' for lookups, take the first entry and select it
                    If F.GVal(lblMode.Tag) > 0 Then
                        ' nothing
                    End If
                Else
                    ' nothing
                End If
            Else
                ' nothing
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmSortlist_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' The AcceptButton chosen here is also read by lst_DoubleClick: cmd4 (select) in lookup mode,
    ''' cmd2 (edit) otherwise, and cmd1 (add) when the list is empty or disabled.
    ''' </summary>
    Private Sub frmSortlist_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            LoadTable()
            ' Labels are only swapped from the language table when it loaded without error.
            If globalvars.g_bLngFileOK Then ShowLabelsGL(Me) ' support for language table
            If lst.Items.Count > 0 And lst.Enabled = True Then
                lst.Focus()
                lst.SelectedIndex = 0

                If F.GVal(lblMode.Tag) > 0 Then
                    If F.GVal(lblMode.Tag) > 0 Then
                        AcceptButton = cmd4
                    End If
                Else
                    AcceptButton = cmd2
                End If
            Else
                AcceptButton = cmd1
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the list from SortDef, keeping only rows whose SRTCode text is 5; each item is
    ''' SRTNum, a tab, then SRTName, which SelectData, EditData and DelData split again at the tab.
    ''' </summary>
    Private Sub LoadTable()
        Dim iCount As Short
        Dim listItem As String
        Dim rsSR As DataView = Nothing

        Dim bResult As Boolean
        Try
            ' Fill in the codes for this table.
            lst.Items.Clear()
            bResult = FindADORecord(0, 1, rsSR, "SortDef")
            If Not rsSR.Count = 0 Then
                For iCount = 0 To rsSR.Count - 1
                    Dim r As DataRowView = rsSR.Item(iCount)
                    If Format$(r("SRTCode").ToString(), "{0}") = "5" Then
                        listItem = Format$(r("SRTNum").ToString(), "{0}") ' nCode
                        listItem = listItem & Chr(9) & Format$(r("SRTName").ToString(), "{0}")
                        lst.Items.Add(listItem)
                    End If
                    Err.Number = 0
                    If Not Err.Number = 0 Then Exit For
                Next iCount
            Else
                ' With no rows there is nothing to edit, delete or select, so those buttons stay
                ' off.
                cmd2.Enabled = False
                cmd3.Enabled = False
                cmd4.Enabled = False
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click, cmd1.Click, cmd2.Click, cmd3.Click, cmd4.Click
        Dim nWho As Short
        Dim sRight As String

        Try
            ' The Select below expects 0 to 4, matching cmd0 to cmd4; the busy test comes first so
            ' a dropped click does not change the cursor.
            nWho = F.GVal(sender.name)
            If bBusy Then Exit Sub
            bBusy = True
            Me.Cursor = Cursors.WaitCursor
            Select Case nWho
                Case 0
                    Me.Close()
                Case 1
                    sRight = "7.16.00.000" ' add item
                    ' Add, edit and delete all check the same right before acting; edit passes -1
                    ' as the third argument where the others pass 0.
                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sRight, 0, 0) Then
                        ' g_bAddRecord2 is set True before the add dialog and False before the
                        ' edit dialog.
                        globalVarsGL.g_bAddRecord2 = True
                        AddData()
                    End If
                Case 2
                    sRight = "7.16.00.000" ' edit item
                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sRight, -1, 0) Then
                        globalVarsGL.g_bAddRecord2 = False
                        EditData()
                    End If

                Case 3
                    sRight = "7.16.00.000" ' delete item
                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sRight, 0, 0) Then
                        ' Delete needs a selected item and a Yes in the confirmation box.
                        If F.Length(lst.Text) > 0 Then
                            If Messages(6) Then
                                DelData()
                            End If
                        End If
                    End If
                Case 4
                    SelectData()

            End Select

            Me.Cursor = Cursors.Default
            bBusy = False
        Catch ex As Exception
            ' Clearing the flag here as well keeps the buttons usable after an action throws.
            Me.Cursor = Cursors.Default
            bBusy = False
        End Try
    End Sub
    ''' <summary>
    ''' Only acts in lookup mode with an item selected, and closes the form once an item has been
    ''' taken.
    ''' </summary>
    Private Sub SelectData()

        Dim nWhich As Short
        Dim nCommaPos As Short
        Dim sField As String
        Dim sNum As String
        Dim sName As String
        Dim nTextBox As Short
        Dim nLabel As Short

        Try
            Dim sMode As String

            If F.GVal(lblMode.Tag) > 0 Then
                ' get textbox and form
                nLabel = CShort(F.GVal(lblLocation.Tag))
                nTextBox = CShort(F.GVal(lblLocation.Text))
                nWhich = lst.SelectedIndex
                If nWhich >= 0 Then
                    ' Get selected sort definition..
                    sField = lst.Text
                    ' InStr is 1-based: for "12<tab>Name" the tab is at 3, so 2 is passed as the
                    ' length for sNum and Mid$ takes up to 30 characters from position 4.
                    nCommaPos = InStr(sField, Chr(9))
                    sNum = F.Left(sField, nCommaPos - 1)
                    sName = Mid$(sField, nCommaPos + 1, 30)

                    ' ...and send the result to the form.
                    sMode = F.GVal(lblMode.Tag)
                    ' Only mode 1 writes back: the number goes to text box txt plus the index from
                    ' lblLocation.Text on frmFilterDef, the name to label lbl1 plus the index from
                    ' lblLocation.Tag.
                    Select Case sMode
                        Case 1
                            ' parameter #1 is to be looked up
                            CType(frmFilterDef.Controls.Item("txt" & nTextBox), TextBox).Text = sNum
                            CType(frmFilterDef.Controls.Item("lbl1" & nLabel), Label).Text = sName
                    End Select
                    Me.Close()
                End If
            End If


        Catch ex As Exception

        End Try
    End Sub
    Private Sub DelData()
        Dim errValue As ErrorStruct
        Dim tvd As DataView = Nothing
        Dim sMsg As String
        Dim cnt As Short
        Dim nWhich As Short
        Dim nCommaPos As Short
        Dim sField As String
        Dim bResult As Boolean
        Try
            nWhich = lst.SelectedIndex

            ' The key is the text before the tab; if the tab is missing or first, the length 2 is
            ' passed instead.
            If nWhich >= 0 Then
                sField = lst.Text
                nCommaPos = InStr(sField, Chr(9))
                If nCommaPos > 1 Then
                    sField = F.Left(sField, nCommaPos - 1)
                Else
                    sField = F.Left(sField, 2)
                End If
                bResult = FindADORecord(0, 1, tvd, "SortDef", "SRTNum", sField)

                If tvd.Count > 0 Then
                    cnt = 0
                    ' arrWhere is shared, not local, so it is redimensioned to a single condition
                    ' SRTNum = key before each delete.
                    ReDim arrWhere(cnt)
                    arrWhere(cnt).Name = "SRTNum"
                    arrWhere(cnt).Value = " = " & Format(sField, "")

                    BLLDF.DeleteData(1, "SortDef", arrWhere)
                End If

                ' remove from listbox
                lst.Items.RemoveAt(lst.SelectedIndex)
                If lst.Items.Count < 1 Then
                    cmd2.Enabled = False
                    cmd3.Enabled = False
                    cmd4.Enabled = False
                End If
            End If
        Catch ex As Exception
            errValue.nErrorCode = Err.Number
            errValue.sErrorMess = Err.Description
            cnt = ShowErrors(errValue)

            ' A return of 1 from ShowErrors ends the handler without the general message.
            If cnt = 1 Then Exit Sub

            sMsg = "An error occured while deleting."
            MsgBox(sMsg, MsgBoxStyle.Information, "")
        End Try
    End Sub

    Private Sub EditData()
        Dim nWhich As Short
        Dim nCommaPos As Short
        Dim sField As String
        Dim rsEV As DataView = Nothing
        Dim bResult As Boolean

        Try
            nWhich = lst.SelectedIndex

            If nWhich >= 0 Then
                sField = lst.Text
                nCommaPos = InStr(sField, Chr(9))
                If nCommaPos > 1 Then
                    sField = F.Left(sField, nCommaPos - 1)
                Else
                    sField = F.Left(sField, 2)
                End If
                ' Same key extraction as DelData; nothing happens unless SortDef has a row with
                ' that SRTNum.
                bResult = FindADORecord(0, 1, rsEV, "SortDef", "SRTNum", sField)
                If rsEV.Count > 0 Then
                    frmSortDef.lblSortNum.Text = sField
                    frmSortDef.txt0.Text = Format$(rsEV.Item(0).Item("SRTName").ToString(), "{0}")

                    ' remove from listbox
                    lst.Items.RemoveAt(lst.SelectedIndex)
                    frmSortDef.cmd1.Enabled = False

                    ' Disposing the default instance after the modal dialog means the next use of
                    ' frmSortDef gets a new form rather than the old field values.
                    frmSortDef.ShowDialog()
                    frmSortDef.Dispose()
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub AddData()
        Try
            frmSortDef.ShowDialog()
            frmSortDef.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Style 307 is 256 + 48 + 3: Yes, No and Cancel buttons, an exclamation icon and No as the
    ''' default. Yes returns 6 and gives -1 (True); any other answer returns 0.
    ''' </summary>
    Private Function Messages(ByVal nWhat As Short) As Short
        Try
            Beep()
            If CInt(MsgBox(g_Messages.ShowMessage(nWhat), 307, "")) = 6 Then
                Return -1
            End If
        Catch ex As Exception
        End Try
    End Function

    Private Sub lst_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst.Click
        Try
            SetEditDelButtons()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub SetEditDelButtons()
        Dim bEditDel As Short
        Try
            ' A selected index on an enabled list gives True And True, which is -1, negated to 1;
            ' otherwise 0, so the three buttons turn on or off together.
            bEditDel = -((lst.SelectedIndex >= 0) And lst.Enabled)
            cmd2.Enabled = bEditDel
            cmd3.Enabled = bEditDel
            cmd4.Enabled = bEditDel
        Catch ex As Exception
        End Try
    End Sub

    Private Sub lst_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst.DoubleClick
        Try
            ' Double-click does what Enter would do: select in lookup mode, otherwise edit.
            If CType(AcceptButton, Button).Name = "cmd4" Then
                cmd_Click(cmd4, e)
            Else
                cmd_Click(cmd2, e)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub lst_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lst.KeyDown
        ' Delete the selected entry if delete is pressed.

        Try
            Me.Cursor = Cursors.WaitCursor
            If e.KeyCode = Keys.Delete Then
                ' Delete goes through cmd_Click so the access right, confirmation and busy flag
                ' all still apply.
                cmd_Click(cmd3, e)
            End If
        Catch ex As Exception
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
