' Lists filter definitions whose FLTCode is "5", each shown as its number, a tab and its name, and
' lets the user add, edit or delete them. Loading fills the list through LoadTable, and the four
' buttons, list double-click and Delete key all route through cmd_Click, which checks access
' rights before calling AddData, EditData or DelData. Edit and delete both take the filter number
' from the text of the selected item. Option Compare Text makes string comparisons such as the
' FLTCode test case-insensitive.
Option Compare Text
Public Class frmFilterlist
    ''' <summary>
    ''' Guards cmd_Click against re-entry; set when an action starts and cleared both on normal exit
    ''' and in its Catch.
    ''' </summary>
    Dim bBusy As Boolean
    Dim nTabStops(20) As Integer

    ''' <summary>
    ''' Shows frmFilterDef modally and disposes it afterwards; any error is swallowed.
    ''' </summary>
    Private Sub AddData()
        Try
            frmFilterDef.ShowDialog()
            frmFilterDef.Dispose()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd0.Click, _
           cmd1.Click, cmd2.Click, cmd3.Click
        Dim nIndex As Short
        Dim lSelItem As Short
        Dim sWhat As String
        Dim errReturn As Short

        Try
            ' nIndex picks the action in the Select below: 0 closes, 1 adds, 2 edits, 3 deletes.
            nIndex = F.GVal(sender.name)

            ' Checked before bBusy is set, so a second click while an action (or its modal dialog)
            ' is still running returns at once.
            If bBusy Then Exit Sub
            bBusy = True
            Cursor = Cursors.WaitCursor
            Select Case nIndex
                Case 0
                    Me.Close()
                Case 1
                    sWhat = "7.15.00.000"
                    ' Adding needs two access checks to pass, while editing at Case 2 needs only
                    ' the second right with different flag arguments.
                    If g_DataEx.AccessRight(F.GVal(DirectCast(globalvars, ixleNia.innDatabase).g_lUserNr.ToString), sWhat, 0, 0) Then
                        sWhat = "7.15.01.000"
                        If g_DataEx.AccessRight(F.GVal(DirectCast(globalvars, ixleNia.innDatabase).g_lUserNr.ToString), sWhat, -1, -1) Then
                            ' Set True here and False before editing, so the shared flag reflects
                            ' the mode in which frmFilterDef is opened.
                            globalVarsGL.g_bAddRecord = True
                            AddData()
                        End If
                    End If
                Case 2
                    sWhat = "7.15.01.000"
                    If g_DataEx.AccessRight(F.GVal(DirectCast(globalvars, ixleNia.innDatabase).g_lUserNr.ToString), sWhat, -1, 0) Then
                        globalVarsGL.g_bAddRecord = False
                        EditData()
                    End If
                Case 3
                    sWhat = "7.15.00.000"
                    If g_DataEx.AccessRight(F.GVal(DirectCast(globalvars, ixleNia.innDatabase).g_lUserNr.ToString), sWhat, 0, 0) Then
                        ' The selection is saved before the confirmation box and restored
                        ' afterwards, so DelData acts on the item that was chosen.
                        lSelItem = lst.SelectedIndex
                        If F.Length(lst.Text) > 0 Then
                            ' Messages returns non-zero only when the user answers Yes.
                            If Messages(6) Then
                                lst.SelectedIndex = lSelItem
                                DelData()
                            End If
                        End If
                    End If
            End Select
            ' The Catch repeats this reset so an exception cannot leave the wait cursor on or the
            ' form blocked.
            Cursor = Cursors.Default
            bBusy = False
        Catch ex As Exception
            Cursor = Cursors.Default
            bBusy = False
        End Try

    End Sub

    Private Sub DelData()
        Dim sFilterID As String
        Dim lSel As Short
        Dim nReturn As Short
        Dim bReturn As Boolean
        Dim globalErrObj As ErrorStruct
        Dim ADORs As DataView = Nothing

        Try
            lSel = lst.SelectedIndex
            If lSel >= 0 Then
                sFilterID = lst.Text
                ' The ID is the text before the first tab, e.g. "12" + tab + "Sales" gives InStr 3
                ' and Left of 2 characters, "12"; with no tab, or a tab first, the first two
                ' characters are used.
                nReturn = InStr(sFilterID, Chr(9))
                If nReturn > 1 Then
                    sFilterID = F.Left(sFilterID, nReturn - 1)
                Else
                    sFilterID = F.Left(sFilterID, 2)
                End If

                ' The row is looked up first so the delete runs only when FilterDef holds a record
                ' with that FLTNum.
                bReturn = FindADORecord(0, 1, ADORs, "FilterDef", "FLTNum", sFilterID, "")


                If ADORs.Count > 0 Then
                    nReturn = 0
                    ' arrWhere is resized to one condition, FLTNum equal to the ID, for
                    ' DeleteData.
                    ReDim arrWhere(nReturn)

                    arrWhere(nReturn).Name = "FLTNum"
                    arrWhere(nReturn).Value = " = " & Format(sFilterID, "")

                    BLLDF.DeleteData(1, "FilterDef", arrWhere)

                End If

                ' The list entry is removed whether or not a matching row was found.
                lst.Items.RemoveAt(lst.SelectedIndex)
                ' With the list empty there is nothing left to edit or delete.
                If lst.Items.Count < 1 Then
                    cmd2.Enabled = False
                    cmd3.Enabled = False
                End If
            End If

        Catch ex As Exception
            globalErrObj.nErrorCode = Err.Number
            globalErrObj.sErrorMess = Err.Description
            ' A ShowErrors result of 1 ends handling there; any other result adds a generic
            ' message box.
            nReturn = ShowErrors(globalErrObj)
            If nReturn = 1 Then

            Else
                sFilterID = "An error occured while deleting."
                MsgBox(sFilterID, vbInformation, "")
            End If
        End Try
    End Sub

    Private Sub EditData()
        Dim sFilterID As String
        Dim nReturn As Short
        Dim lSel As Object
        Dim bReturn As Boolean
        Dim bFindSort As Boolean
        Dim FilterADORs As DataView = Nothing
        Dim SortDefADORs As DataView = Nothing
        Try

            lSel = lst.SelectedIndex
            If lSel >= 0 Then
                sFilterID = lst.Text
                nReturn = InStr(sFilterID, Chr(9))
                If nReturn > 1 Then
                    sFilterID = F.Left(sFilterID, nReturn - 1)
                Else
                    sFilterID = F.Left(sFilterID, 2)
                End If

                ' Fills the dialog from the FilterDef row: number label, name in txt0 and the
                ' linked sort number in txt1.
                bReturn = FindADORecord(0, 1, FilterADORs, "FilterDef", "FLTNum", sFilterID, "")

                If FilterADORs.Count > 0 Then
                    frmFilterDef.lblFilterNum.Text = sFilterID
                    frmFilterDef.txt0.Text = Format(FilterADORs.Item(0)("FLTName").ToString, "{0}")
                    frmFilterDef.txt1.Text = Format(FilterADORs.Item(0)("FLTSortNum").ToString, "{0}")

                    ' The SortDef lookup uses the sort number just written to txt1; its name is
                    ' shown only when SRTCode is "5".
                    bFindSort = FindADORecord(0, 1, SortDefADORs, "SortDef", "SRTNum", frmFilterDef.txt1.Text)

                    If SortDefADORs.Count > 0 Then
                        If Format(SortDefADORs.Item(0)("SRTCode").ToString, "{0}") = "5" Then
                            frmFilterDef.lbl10.Text = SortDefADORs.Item(0)("SRTName").ToString
                        End If
                    End If

                    ' The item is removed before the dialog opens, so the list no longer shows the
                    ' filter being edited.
                    lst.Items.RemoveAt(lst.SelectedIndex)
                    frmFilterDef.cmd1.Enabled = False
                    ' Reset here because the dialog is modal and cmd_Click's own reset runs only
                    ' after it closes.
                    Cursor = Cursors.Default
                    frmFilterDef.ShowDialog()
                    frmFilterDef.Dispose()
                End If

            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Function Messages(ByVal nWhat As Short) As Short
        Dim nResp As Integer

        Try
            Beep()
            ' ORing button flags 2 and 1 gives 3, the Yes/No/Cancel set, and icons 16 and 32 give
            ' 48, the exclamation icon; DefaultButton2 makes No the default.
            nResp = MsgBox(g_Messages.ShowMessage(nWhat), MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.Critical Or _
                MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "")

            Select Case nResp
                ' Only Yes sets the result, to True, which stores -1 in the Short; every other
                ' answer leaves 0.
                Case MsgBoxResult.Yes
                    Messages = True
                Case MsgBoxResult.Retry, MsgBoxResult.Ok, MsgBoxResult.No, MsgBoxResult.Ignore
                Case Else
            End Select
        Catch ex As Exception

        End Try
    End Function

    Private Sub frmFilterlist_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try
            ' With items present, Enter triggers Edit on the first item; otherwise Enter triggers
            ' Add.
            If lst.Items.Count > 0 And lst.Enabled Then
                lst.Focus()
                lst.SelectedIndex = 0
                Me.AcceptButton = cmd2
            Else
                Me.AcceptButton = cmd1
            End If

            Cursor = Cursors.Default
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmFilterlist_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close() 'ESC
    End Sub

    Private Sub frmFilterlist_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            LoadTable()

            ' Labels are applied only when the language file flag is set.
            If globalvars.g_bLngFileOK = True Then ShowLabelsGL(Me)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub LoadTable()
        Dim sData As String
        Dim nReturn As Short
        Dim cField As DataRowView
        Dim bReturn As Boolean
        Dim ADORs As DataView = Nothing

        Try
            lst.Items.Clear()
            bReturn = FindADORecord(0, 1, ADORs, "FilterDef")

            If ADORs.Count > 0 Then
                For nReturn = 0 To ADORs.Count - 1
                    cField = ADORs.Item(nReturn)
                    ' Only FLTCode "5" rows are listed, matching the SRTCode test in EditData.
                    If Format(cField("FLTCode").ToString, "{0}") = "5" Then
                        sData = Format(cField("FLTNum").ToString, "{0}")
                        sData = sData & Chr(9) & Format(cField("FLTName").ToString, "{0}")
                        lst.Items.Add(sData)
                    End If

                    Err.Number = 0
                    If Err.Number <> 0 Then Exit For
                    cField = Nothing
                Next nReturn
            End If

            ' An empty list makes Enter trigger Add and disables Edit and Delete.
            If lst.Items.Count = 0 Then
                Me.AcceptButton = cmd1
                cmd2.Enabled = False
                cmd3.Enabled = False
            End If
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
        Dim bEnabled As Boolean

        Try
            ' Both buttons need a selected item and an enabled list.
            bEnabled = CBool(lst.SelectedIndex >= 0 And lst.Enabled)

            cmd2.Enabled = bEnabled
            cmd3.Enabled = bEnabled
        Catch ex As Exception

        End Try
    End Sub

    Private Sub lst_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst.DoubleClick
        Try
            ' cmd2 is passed as sender so cmd_Click takes the Edit branch.
            cmd_Click(cmd2, e)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub lst_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lst.KeyDown
        Try
            Me.Cursor = Cursors.WaitCursor

            ' The Delete key runs the same confirmed delete as cmd3; Finally restores the cursor
            ' even if it fails.
            If e.KeyCode = Keys.Delete Then cmd_Click(cmd3, e)
        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
