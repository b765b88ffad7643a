' Builds the WHERE and ORDER BY text for queries on the MLG005 tables or view from a dialog, and
' hands the text back through shared globals. On load, lookup tables fill the range combo boxes,
' the sort combo cbo0 and lst1, the list of saved filters. The user moves saved filters into lst0,
' types from/to ranges and picks options. Apply (cmd0) joins CreateCurrSQLFilter's range clause
' with CreateSQLFilter's OR-joined saved filters into g_sSQLFilter, stores CreateSQLSort's text in
' g_sSQLSort, and closes the form. Option Compare Text makes every string comparison here
' case-insensitive, including the operator and field-name matches.
Option Compare Text
Imports CCCOClass.GL
Imports CCCOClass.AR
Imports CCCOClass.AP
''' <summary>
''' The form reads nApplyMode, g_nFilterMode and g_nDatabaseType, and writes g_sSQLFilter,
''' g_sSQLSort, g_bFilterFlag, g_RecFilter and g_bShowFilter in globalVarsGL.
''' </summary>
Public Class frmApplyFilter
    ''' <summary>
    ''' Number of the last text or combo box that got focus. With sLastObject, it lets a 'to' box
    ''' copy its 'from' box when focus moves straight from one to the other.
    ''' </summary>
    Private nLastIndex As Short
    ''' <summary>
    ''' Kind of control last focused: "text", "combo", or empty after a list gets focus. The kind is
    ''' needed because nLastIndex is shared; without it, leaving cbo8 for txt9 would look like a
    ''' move from txt8.
    ''' </summary>
    Private sLastObject As String
    ''' <summary>
    ''' Re-entry guard for cmd_Click, so a command that starts while another is still running is
    ''' ignored.
    ''' </summary>
    Private bBusy As Boolean

    ''' <summary>
    ''' cmd1 is also wired to cmd_Click, which additionally sets g_RecFilter to True.
    ''' </summary>
    Private Sub cmd1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1.Click
        Me.Close()
    End Sub

    Private Sub frmApplyFilter_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try
            Me.Cursor = Cursors.Default
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' The order matters here. The lookups must fill the controls before the enable states are set,
    ''' because filling the combo boxes raises cbo_TextChanged, which turns cmd0 on. The later
    ''' cmd0.Enabled = False turns it off again, so Apply starts disabled until the user changes
    ''' something.
    ''' </summary>
    Private Sub frmApplyFilter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            tabc0.SelectedIndex = 0
            txt10.Focus()
            InitFields()
            LoadTable()
            LoadcboTable0()
            LoadcboTable1()
            LoadcboTable2()
            LoadcboTable3()
            If globalvars.g_bLngFileOK = True Then
                ShowLabelsGL(Me)
            End If
            cmd0.Enabled = False
            ' Add is possible only when lst1 holds available filters, and Remove only when lst0
            ' holds chosen filters.
            cmd2.Enabled = (lst1.Items.Count > 0)
            cmd3.Enabled = (lst0.Items.Count > 0)
        Catch mex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Fills both group-code boxes from BookingGroups, cbo7 as the 'from' bound and cbo8 as the
    ''' 'to' bound. Each box starts with a blank item that means no bound.
    ''' </summary>
    Private Sub LoadcboTable3()

        Dim recASet As New DataView()
        Dim ln As Integer
        Dim sActionName As String
        Dim ok As Boolean

        Try
            cbo7.Items.Clear()
            cbo7.Items.Add("")
            cbo8.Items.Clear()
            cbo8.Items.Add("")
            ok = FindADORecord(0, 1, recASet, "BookingGroups", "", "", "", False)
            If recASet.Count > 0 Then
                For ln = 0 To recASet.Count - 1
                    With recASet.Item(ln)
                        sActionName = Format(.Item("GroupCode").ToString, "{0}")
                        cbo7.Items.Add(sActionName)
                        cbo8.Items.Add(sActionName)
                    End With
                Next
                ' Each box already holds the blank item, so its Text is taken from its Tag. This
                ' runs only when BookingGroups returned rows.
                If cbo7.Items.Count > 0 Then
                    cbo7.Text = cbo7.Tag
                Else
                    cbo7.SelectedIndex = 0
                End If
                If cbo8.Items.Count > 0 Then
                    cbo8.Text = cbo8.Tag
                Else
                    cbo8.SelectedIndex = 0
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Fills the VAT range boxes cbo5/cbo6 from MLG004 as VATCat, five spaces, then Vattext, e.g.
    ''' "S" &amp; five spaces &amp; "Standard". CreateCurrSQLFilter splits on the same five spaces
    ''' to get back "S", so the separator must stay in step with it.
    ''' </summary>
    Private Sub LoadcboTable2()
        Dim recASet As New DataView()
        Dim sVATBase, sActionName As String
        Dim ln As Short = 0
        Dim ok As Boolean
        Try
            cbo5.Items.Clear()
            cbo6.Items.Clear()
            cbo5.Items.Add("")
            cbo6.Items.Add("")
            ok = FindADORecord(0, 1, recASet, "MLG004", "", "", "", False)
            If recASet.Count <> 0 Then
                For ln = 0 To recASet.Count - 1
                    sVATBase = Format(recASet.Item(ln).Item("VATCat").ToString, "{0}")
                    sActionName = sVATBase & Space(5) & Format(recASet.Item(ln).Item("Vattext").ToString, "{0}")
                    cbo5.Items.Add(sActionName)
                    cbo6.Items.Add(sActionName)
                Next
            End If
            ' Index 0 is the blank item, which means no bound; it is present even when the table
            ' is empty.
            cbo5.SelectedIndex = 0
            cbo6.SelectedIndex = 0
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Fills the currency range boxes cbo3/cbo4 with Currency codes after a blank item;
    ''' CreateCurrSQLFilter compares these codes as quoted text.
    ''' </summary>
    Private Sub LoadcboTable1()
        Dim recASet As New DataView()
        Dim sCurrencyCode, sActionName As String
        Dim ln As Short = 0
        Dim ok As Boolean
        Try
            cbo3.Items.Clear()
            cbo4.Items.Clear()
            cbo3.Items.Add("")
            cbo4.Items.Add("")
            ok = FindADORecord(0, 0, recASet, "Currencies", "", "", "", False)
            If recASet.Count <> 0 Then
                For ln = 0 To recASet.Count - 1
                    sCurrencyCode = Format(recASet.Item(ln).Item("Currency").ToString, "{0}")
                    sActionName = sCurrencyCode
                    cbo3.Items.Add(sActionName)
                    cbo4.Items.Add(sActionName)
                Next
            End If
            cbo3.SelectedIndex = 0
            cbo4.SelectedIndex = 0
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Fills cbo0 with a fixed first entry from g_Messages, followed by the names of SortDef rows
    ''' whose SRTCode is "5". Only the names are stored; cbo_TextChanged later finds the SRTNum
    ''' again by name.
    ''' </summary>
    Private Sub LoadcboTable0()
        Dim recASet As New DataView
        Dim nPrjCode As Integer
        Dim sPrjName As String
        Dim i As Short = 0
        Dim ok As Boolean
        Try
            cbo0.Items.Clear()
            cbo0.Items.Add(g_Messages.ShowMessage(594))
            ok = FindADORecord(0, 1, recASet, "SortDef", "", "", "", False)
            If recASet.Count <> 0 Then
                For i = 0 To recASet.Count - 1
                    If Format(recASet.Item(i).Item("SRTCode").ToString, "{0}") = "5" Then
                        sPrjName = Format(recASet.Item(i).Item("SRTName").ToString, "{0}")
                        nPrjCode = Val(Format(recASet.Item(i).Item("SRTNUM").ToString, "{0}"))
                        cbo0.Items.Add(sPrjName)
                        cbo0.Items.IndexOf(nPrjCode)
                    End If
                Next
            End If
            ' Selecting the fixed first entry leads cbo_TextChanged to set lblSortOrder to -1.
            cbo0.SelectedIndex = 0
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Lists saved filters whose FLTCode is "5" in lst1 as FLTNum, a tab, then FLTName, e.g. "12"
    ''' &amp; vbTab &amp; "January". AddLine and ApplyFilter read the number back from the text
    ''' before the tab.
    ''' </summary>
    Private Sub LoadTable()
        Dim recASet As New DataView()
        Dim sActionName As String
        Dim i As Short = 0
        Dim ok As Boolean
        Try
            lst1.Items.Clear()
            ok = FindADORecord(0, 1, recASet, "FilterDef", "", "", "", False)
            If recASet.Count <> 0 Then
                For i = 0 To recASet.Count - 1
                    If Format(recASet.Item(i).Item("FLTCode").ToString, "{0}") = "5" Then
                        sActionName = Format(recASet.Item(i).Item("FLTNum").ToString, "{0}")
                        sActionName = sActionName & vbTab & Format(recASet.Item(i).Item("FLTName").ToString, "{0}")
                        lst1.Items.Add(sActionName)
                    End If
                Next
                If lst1.Items.Count > 0 Then lst1.SelectedIndex = 0
            Else
                cmd0.Enabled = False
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' The sort choice is editable only in apply mode 0. Modes 1 and 2 lock cbo0, and any other
    ''' mode leaves it in its designer state.
    ''' </summary>
    Private Sub InitFields()
        Try
            Select Case globalVarsGL.nApplyMode
                Case 0
                    cbo0.Enabled = True
                Case 1
                    cbo0.Enabled = False
                Case 2
                    cbo0.Enabled = False
            End Select
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' On the first click after a box gains focus, selects its whole contents unless non-blank text
    ''' is already selected. bSelect, cleared in txt_Leave, stops later clicks during the same focus
    ''' from re-selecting, so the user can place the caret.
    ''' </summary>
    Private Sub txt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt21.Click, txt20.Click, txt19.Click, txt18.Click, txt17.Click, txt16.Click, txt15.Click, txt14.Click, txt13.Click, txt12.Click, txt11.Click, txt10.Click, txt9.Click, txt8.Click
        Dim ctl As TextBox
        Dim sData As String

        ctl = CType(sender, TextBox)
        Try
            If bSelect = False Then
                sData = ctl.SelectedText
                If sData.Trim.Length = 0 Then
                    ctl.SelectAll()
                    bSelect = True
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Boxes pair up as from/to: txt8/txt9, txt10/txt11, and so on up to txt20/txt21, with nIndex
    ''' used as the number in "txt" &amp; nIndex. Moving directly from a 'from' box into its empty
    ''' 'to' box copies the value over; e.g. tabbing from txt10 holding "500" into an empty txt11
    ''' fills txt11 with "500". The content is then selected for overtyping, and this box is
    ''' recorded for the next move.
    ''' </summary>
    Private Sub txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt21.GotFocus, txt20.GotFocus, txt19.GotFocus, txt18.GotFocus, txt17.GotFocus, txt16.GotFocus, txt15.GotFocus, txt14.GotFocus, txt13.GotFocus, txt12.GotFocus, txt11.GotFocus, txt10.GotFocus, txt9.GotFocus, txt8.GotFocus
        Dim nIndex As Short = F.GVal(sender.name)
        Dim sCopyContent As String

        Try
            If sLastObject = "text" Then
                Select Case nIndex
                    Case 9, 11, 13, 15, 17, 19, 21
                        If nIndex = nLastIndex + 1 Then
                            If Len(Controls("tabc0").Controls("tbp0").Controls("txt" & nIndex).Text) = 0 Then
                                sCopyContent = Controls("tabc0").Controls("tbp0").Controls("txt" & nLastIndex).Text
                                If Len(sCopyContent) > 0 Then
                                    Controls("tabc0").Controls("tbp0").Controls("txt" & nIndex).Text = sCopyContent
                                End If
                            End If
                        End If
                End Select
            End If
            ' A failed select-all is ignored here, so the last-focus record below is still
            ' updated.
            Try
                CType(sender, System.Windows.Forms.TextBox).SelectAll()
            Catch ex As Exception
            End Try
            sLastObject = "text"
            nLastIndex = nIndex
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Keys pass unchanged when the box's Tag is empty or the character is a control code below 32,
    ''' such as Backspace. Otherwise the character is replaced by whatever F.EditKeyPressControl
    ''' returns for this box.
    ''' </summary>
    Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt21.KeyPress, txt20.KeyPress, txt19.KeyPress, txt18.KeyPress, txt17.KeyPress, txt16.KeyPress, txt15.KeyPress, txt14.KeyPress, txt13.KeyPress, txt12.KeyPress, txt11.KeyPress, txt10.KeyPress, txt9.KeyPress, txt8.KeyPress
        Dim nIndex As Short = F.GVal(sender.name)
        Try
            If Len(Controls("tabc0").Controls("tbp0").Controls("txt" & nIndex).Tag) <= 0 Or Asc(e.KeyChar) < 32 Then Exit Sub
            e.KeyChar = F.EditKeyPressControl(CType(Controls("tabc0").Controls("tbp0").Controls("txt" & nIndex), TextBox), e.KeyChar)
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt21.Leave, txt20.Leave, txt19.Leave, txt18.Leave, txt17.Leave, txt16.Leave, txt15.Leave, txt14.Leave, txt13.Leave, txt12.Leave, txt11.Leave, txt10.Leave, txt9.Leave, txt8.Leave
        Try
            bSelect = False
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Only the box just edited decides whether Apply is enabled. Clearing any one box disables
    ''' cmd0 even if other boxes still hold criteria.
    ''' </summary>
    Private Sub txt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt21.TextChanged, txt20.TextChanged, txt19.TextChanged, txt18.TextChanged, txt17.TextChanged, txt16.TextChanged, txt15.TextChanged, txt14.TextChanged, txt13.TextChanged, txt12.TextChanged, txt11.TextChanged, txt10.TextChanged, txt9.TextChanged, txt8.TextChanged
        Dim nIndex As Short
        Try
            nIndex = F.GVal(sender.name)
            cmd0.Enabled = True
            If tbp0.Controls("txt" & nIndex).Text = "" Then
                cmd0.Enabled = False
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Forwards clicks to cbo_TextChanged, so picking an item re-reads the sort number even when
    ''' the text does not change.
    ''' </summary>
    Private Sub cbo0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo0.Click
        Try
            cbo_TextChanged(cbo0, e)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Applies the same copy-forward rule as txt_GotFocus to the combo pairs cbo3/cbo4, cbo5/cbo6
    ''' and cbo7/cbo8; cbo0 is never a target. Afterwards the whole text is selected.
    ''' </summary>
    Private Sub cbo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo8.GotFocus, cbo7.GotFocus, cbo6.GotFocus, cbo5.GotFocus, cbo4.GotFocus, cbo3.GotFocus, cbo0.GotFocus
        Dim nIndex As Short = F.GVal(sender.name)
        Dim sCopyContent As String
        Try
            If sLastObject = "combo" Then
                Select Case nIndex
                    Case 4, 6, 8
                        If nIndex = nLastIndex + 1 Then
                            If Len(Controls("tabc0").Controls("tbp0").Controls("cbo" & nIndex).Text) = 0 Then
                                sCopyContent = Controls("tabc0").Controls("tbp0").Controls("cbo" & nLastIndex).Text
                                If Len(sCopyContent) > 0 Then
                                    Controls("tabc0").Controls("tbp0").Controls("cbo" & nIndex).Text = sCopyContent
                                End If
                            End If
                        End If
                End Select
            End If
            CType(Me.Controls("tabc0").Controls("tbp0").Controls("cbo" & nIndex), ComboBox).SelectionStart = 0
            CType(Me.Controls("tabc0").Controls("tbp0").Controls("cbo" & nIndex), ComboBox).SelectionLength = Len(Controls("tabc0").Controls("tbp0").Controls("cbo" & nIndex).Text)
            sLastObject = "combo"
            nLastIndex = nIndex
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' For cbo0, keeps lblSortOrder in step with the chosen sort, which ApplyFilter passes to
    ''' CreateSQLSort. A change in any combo enables Apply.
    ''' </summary>
    Private Sub cbo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo8.TextChanged, cbo7.TextChanged, cbo6.TextChanged, cbo5.TextChanged, cbo4.TextChanged, cbo3.TextChanged, cbo0.TextChanged
        Dim nIndex As Short = F.GVal(sender.name)
        Try
            If nIndex = 0 Then
                Dim sPrjIndex As Short = cbo0.SelectedIndex
                ' The chosen sort's SRTNum; the fixed first item has none (-1).
                Dim dvSort As DataView = Nothing
                ' The lookup matches by name, so when two sorts share a name, the first row
                ' returned wins.
                FindADORecord(0, 1, dvSort, "SortDef", "SRTName", "::" & cbo0.Text, "", False)
                ' AndAlso means dvSort is not read when the fixed first entry is chosen.
                lblSortOrder.Text = If(sPrjIndex > 0 AndAlso dvSort.Count > 0, dvSort(0)("SRTNum").ToString, "-1")
            End If
            cmd0.Enabled = True
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Any checkbox click enables Apply.
    ''' </summary>
    Private Sub chk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk0.Click, chk1.Click, chk2.Click, chk3.Click
        Try
            cmd0.Enabled = True
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Double-clicking a list moves its selected item to the other list by reusing the button
    ''' logic: lst0 runs cmd3 (Remove) and lst1 runs cmd2 (Add).
    ''' </summary>
    Private Sub lst_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst0.DoubleClick, lst1.DoubleClick
        Dim nIndex As Short = F.GVal(sender.name)
        Try
            If nIndex = 0 Then
                cmd_Click(cmd3, e)
            Else
                cmd_Click(cmd2, e)
            End If
            If lst0.Items.Count > 0 Then
                cmd0.Enabled = True
            Else
                cmd0.Enabled = False
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Clearing the last-focus kind stops a copy-forward when focus passes through a list between
    ''' two boxes.
    ''' </summary>
    Private Sub lst_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst0.GotFocus, lst1.GotFocus
        Try
            sLastObject = ""
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Dispatches by the button's number: 0 applies, 1 cancels with g_RecFilter set, 2 adds a
    ''' filter and 3 removes one. bBusy and the cursor are restored on both the normal path and the
    ''' Catch path, so a failure does not leave the form locked.
    ''' </summary>
    Private Sub cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd3.Click, cmd2.Click, cmd0.Click, cmd1.Click
        Dim nIndex As Short = F.GVal(sender.name)
        Try
            If bBusy Then Exit Sub
            bBusy = True
            Me.Cursor = Cursors.WaitCursor
            Select Case nIndex
                Case 0
                    ApplyFilter()
                Case 1
                    globalVarsGL.g_RecFilter = True
                    Me.Close()
                Case 2
                    AddLine()
                Case 3
                    RemoveLine()
            End Select
            Me.Cursor = Cursors.Default
            bBusy = False
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            bBusy = False
        End Try
    End Sub
    ''' <summary>
    ''' Moves the selected chosen filter from lst0 back to the end of lst1 and selects it there.
    ''' When lst0 empties, cbo0 returns to its first entry, which resets lblSortOrder to -1 through
    ''' cbo_TextChanged. Nothing moves without a selection, but Apply's state is still recomputed
    ''' from lst0.
    ''' </summary>
    Private Sub RemoveLine()

        Dim Row As Short
        Dim sName As String

        Try
            Row = lst0.SelectedIndex
            If Row >= 0 Then
                sName = lst0.Text
                lst0.Items.RemoveAt(lst0.SelectedIndex)
                If lst0.Items.Count = 0 Then cbo0.SelectedIndex = 0
                lst1.Items.Add(sName)
                lst1.SelectedIndex = lst1.Items.Count - 1
                cmd2.Enabled = (lst1.Items.Count > 0)
                cmd3.Enabled = (lst0.Items.Count > 0)
            End If
            If lst0.Items.Count > 0 Then
                cmd0.Enabled = True
            Else
                cmd0.Enabled = False
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Moves the selected filter from lst1 to lst0 and switches cbo0 to the sort stored with that
    ''' filter. The key is the text before the tab, e.g. "12" from "12" &amp; vbTab &amp; "January".
    ''' With no tab, or a tab in first place, the first two characters are used instead.
    ''' </summary>
    Private Sub AddLine()
        Dim recASet As New DataView
        Dim recBSet As New DataView
        Dim Row, i As Short
        Dim sName, sTempName As String
        Dim ok1, ok2 As Boolean

        Try
            Row = lst1.SelectedIndex
            If Row >= 0 Then
                sName = lst1.Text
                sTempName = sName
                i = InStr(sTempName, vbTab)
                If i > 1 Then
                    sTempName = F.Left(sTempName, i - 1)
                Else
                    sTempName = F.Left(sTempName, 2)
                End If
                ' FLTSortNum links the filter to a SortDef row. It is written to lblSortOrder
                ' before the combo walk.
                ok1 = FindADORecord(0, 1, recASet, "FilterDef", "FLTNum", sTempName, "", False)
                If recASet.Count <> 0 Then
                    lblSortOrder.Text = Format(recASet.Item(0).Item("FLTSortNum").ToString, "{0}")
                    ok2 = FindADORecord(0, 1, recBSet, "SortDef", "SRTNum", lblSortOrder.Text, "", False)
                    If recBSet.Count <> 0 Then
                        ' Walks cbo0 by setting SelectedIndex until its text equals the SortDef
                        ' name. Each text change raises cbo_TextChanged, which rewrites
                        ' lblSortOrder, so the label ends on the SRTNum of the item where the walk
                        ' stops. With no match, the walk stops on the last item.
                        For i = 0 To cbo0.Items.Count - 1
                            cbo0.SelectedIndex = i
                            If cbo0.Text = Format(recBSet.Item(0).Item("SRTName").ToString, "{0}") Then
                                Exit For
                            End If
                        Next i
                    End If
                End If
                ' The item moves even when no FilterDef or SortDef row was found.
                lst1.Items.RemoveAt(lst1.SelectedIndex)
                lst0.Items.Add(sName)
                lst0.SelectedIndex = lst0.Items.Count - 1
                cmd2.Enabled = (lst1.Items.Count > 0)
                cmd3.Enabled = (lst0.Items.Count > 0)
                If lst0.Items.Count > 0 Then
                    cmd0.Enabled = True
                Else
                    cmd0.Enabled = False
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Collects the chosen filter numbers from lst0, builds the combined WHERE text and the ORDER
    ''' BY text into globals, then closes the form. If lblSortOrder holds text that cannot convert
    ''' to Single, the assignment raises; the Catch then leaves the globals unchanged and the form
    ''' open.
    ''' </summary>
    Private Sub ApplyFilter()
        Dim sSQLFilter As String
        Dim sFields As String = String.Empty
        Dim sSortFields As String
        Dim nPos As Integer
        Dim i As Integer
        Dim sTempFilter As String = String.Empty
        Dim nSortOrder As Single
        Try
            Me.Cursor = Cursors.WaitCursor
            If ValidateData() = True Then
                sSQLFilter = CreateCurrSQLFilter()
                If Len(lblSortOrder.Text) > 0 Then
                    nSortOrder = lblSortOrder.Text
                End If
                If i >= 0 Then
                    If lst0.Items.Count > 0 Then
                        ' Walks lst0 by moving its selection and reads each item's key before the
                        ' tab. E.g. the items "3" & vbTab & "Big amounts" and "12" & vbTab &
                        ' "January" give sFields "3;12;". Every key ends in ';', which
                        ' CreateSQLFilter needs to find where it ends. The selection is left on
                        ' the last item.
                        lst0.SelectedIndex = 0
                        Do While lst0.SelectedIndex < lst0.Items.Count
                            sSortFields = lst0.Text
                            nPos = InStr(sSortFields, vbTab)
                            If nPos > 1 Then
                                sFields = sFields & F.Left(sSortFields, nPos - 1) & ";"
                            Else
                                sFields = sFields & F.Left(sSortFields, 2) & ";"
                            End If
                            If lst0.SelectedIndex = lst0.Items.Count - 1 Then Exit Do
                            lst0.SelectedIndex = lst0.SelectedIndex + 1
                        Loop
                    End If
                    If Len(sFields) > 0 Then
                        sTempFilter = CreateSQLFilter(sFields)
                    End If
                End If
                ' The two parts are joined with and: a range clause "A" and saved filters "B" give
                ' " WHERE A and B", while a single part gives " WHERE A". The range clause carries
                ' the BkgVouchseq test from CreateCurrSQLFilter.
                If Len(sSQLFilter) > 0 Or Len(sTempFilter) > 0 Then
                    globalVarsGL.g_sSQLFilter = " WHERE "
                    If Len(sSQLFilter) > 0 And Len(sTempFilter) > 0 Then
                        globalVarsGL.g_sSQLFilter = globalVarsGL.g_sSQLFilter & sSQLFilter & " and " & sTempFilter
                    Else
                        globalVarsGL.g_sSQLFilter = globalVarsGL.g_sSQLFilter & sSQLFilter & sTempFilter
                    End If
                Else
                    globalVarsGL.g_sSQLFilter = ""
                End If
                ' g_RecFilter ends False after Apply, whereas Cancel through cmd_Click sets it
                ' True.
                globalVarsGL.g_sSQLSort = CreateSQLSort(nSortOrder)
                globalVarsGL.g_bFilterFlag = True
                globalVarsGL.g_RecFilter = False
                Me.Close()
            End If
            globalVarsGL.g_bShowFilter = True
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Turns a SortDef number into ORDER BY text. SRTFields and SRTOrder are parallel
    ''' ';'-terminated lists. Each field is bracketed and gets DESC when its order word is
    ''' Descending or DESC, in any letter case. E.g. "BkgEntryDate;BkgVoucher;" with
    ''' "Descending;Ascending;" yields " Order by [BkgEntryDate] DESC ,[BkgVoucher], BkgTranNr,
    ''' Bkgvouchseq;". Without a matching row, BkgEntryDate, BkgVoucher are used.
    ''' </summary>
    Public Function CreateSQLSort(ByVal nSortOrder As Single) As String
        Dim currFilter As String = String.Empty
        Dim recASet As New DataView
        Dim nEndPos As Short
        Dim nStartPos As Short
        Dim nOpPos As Short
        Dim nOpPos1 As Short
        Dim sFieldList As String
        Dim sOpertorList As String
        Dim sFieldName As String
        Dim sOperator As String
        Dim Count As Short
        Dim ok As Boolean
        Try
            nEndPos = 1
            nStartPos = 1
            If Len(nSortOrder) > 0 Then
                currFilter = currFilter & " Order by "
                ok = FindADORecord(0, 1, recASet, "SortDef", "SRTNum", nSortOrder, "", False)
                If recASet.Count <> 0 Then
                    sFieldList = Format(recASet.Item(0).Item("SRTFields").ToString, "{0}")
                    sOpertorList = Format(recASet.Item(0).Item("SRTOrder").ToString, "{0}")
                    nEndPos = 1
                    nStartPos = 1
                    nOpPos = 1
                    ' Fields are read only up to each ';', so every entry, the last one included,
                    ' needs its terminator. Without one, the final entry is dropped, or Mid gets a
                    ' negative length and raises into the Catch, which returns the text built so
                    ' far.
                    Do While nStartPos < Len(sFieldList)
                        nEndPos = InStr(nStartPos, sFieldList, ";")
                        nOpPos1 = InStr(nOpPos, sOpertorList, ";")
                        sFieldName = Mid(sFieldList, nStartPos, nEndPos - nStartPos)
                        sOperator = Mid(sOpertorList, nOpPos, nOpPos1 - nOpPos)
                        nStartPos = nEndPos + 1
                        nOpPos = nOpPos1 + 1
                        If Count > 0 Then currFilter = currFilter & ","
                        currFilter = currFilter & "[" & sFieldName & "]"
                        If sOperator = "Descending" Or sOperator = "DESC" Then
                            currFilter = currFilter & " DESC "
                        End If
                        Count = Count + 1
                    Loop
                Else
                    currFilter = currFilter & "BkgEntryDate, BkgVoucher"
                End If
            End If
            ' The BkgTranNr and Bkgvouchseq tie-breakers and the closing ';' are appended after
            ' either branch.
            currFilter = currFilter & ", BkgTranNr, Bkgvouchseq;"
        Catch ex As Exception
        End Try
        Return currFilter
    End Function
    ''' <summary>
    ''' Turns a ';'-terminated list of FilterDef numbers, such as "3;12;", into SQL. Each filter's
    ''' FLTFields, FLTOperators and FLTParameters are parallel ';'-terminated lists. The conditions
    ''' of one filter are joined with AND, and different filters with OR. A number with no FilterDef
    ''' row contributes no condition.
    ''' </summary>
    Private Function CreateSQLFilter(ByVal sTempFilter As String) As String
        Dim recASet As New DataView
        Dim sFieldList As String
        Dim sOpertorList As String
        Dim sParameterList As String
        Dim sFieldName As String
        Dim sOperator As String
        Dim sParameter As String
        Dim sFilterNum As String
        Dim sSQLFilter As String = String.Empty
        Dim sSQLTableName As String = String.Empty
        Dim nCount As Short
        Dim nEndPos As Short
        Dim nStartPos As Short
        Dim nOpPos As Short
        Dim nParametPos As Short
        Dim nEndPos1 As Short
        Dim nStartPos1 As Short
        Dim nOpPos1 As Short
        Dim nParametPos1 As Short
        Dim ok As Boolean
        Try
            nCount = 0
            nStartPos1 = 1
            nEndPos1 = 1
            ' Any mode other than 0 to 2 leaves the table name empty. Unlike CreateCurrSQLFilter,
            ' modes 0 and 1 carry no dbo prefix. Mode 2 names the view that type 1 reads.
            Select Case globalVarsGL.g_nFilterMode
                Case 0
                    sSQLTableName = "MLG005T"
                Case 1
                    sSQLTableName = "MLG005"
                Case 2
                    If g_nDatabaseType = 1 Then
                        sSQLTableName = "dbo.vw_GL_MLG005wT"
                    Else
                        sSQLTableName = "QMLG005wT"
                    End If
            End Select
            Do While nStartPos1 < Len(sTempFilter)
                If nCount > 0 Then sSQLFilter = sSQLFilter & "OR "
                nEndPos1 = InStr(nStartPos1, sTempFilter, ";")
                sFilterNum = Mid(sTempFilter, nStartPos1, nEndPos1 - nStartPos1)
                nStartPos1 = nEndPos1 + 1
                ok = FindADORecord(0, 1, recASet, "FilterDef", "FLTNum", sFilterNum, "", False)
                If recASet.Count <> 0 Then
                    sFieldList = Format(recASet.Item(0).Item("FLTFields").ToString, "{0}")
                    sOpertorList = Format(recASet.Item(0).Item("FLTOperators").ToString, "{0}")
                    sParameterList = Format(recASet.Item(0).Item("FLTParameters").ToString, "{0}")
                    Dim nRepCount As Short = 0
                    nEndPos = 1
                    nOpPos = 1
                    nParametPos = 1
                    nStartPos = 1
                    nOpPos1 = 1
                    nParametPos1 = 1
                    ' E.g. fields "BkgTranNr;Bkgvoucher;", operators ">=;=;" and parameters
                    ' "100;A7;" give "((MLG005.BkgTranNr>=100)) AND ((MLG005.Bkgvoucher='A7')) "
                    ' in mode 1. The operator sits directly between field and value, so any
                    ' spacing must be stored with it.
                    Do While nStartPos < Len(sFieldList)
                        nEndPos = InStr(nStartPos, sFieldList, ";")
                        nOpPos = InStr(nOpPos1, sOpertorList, ";")
                        nParametPos = InStr(nParametPos1, sParameterList, ";")
                        If nRepCount > 0 Then sSQLFilter = sSQLFilter & "AND "
                        sFieldName = Mid(sFieldList, nStartPos, nEndPos - nStartPos)
                        sOperator = Mid(sOpertorList, nOpPos1, nOpPos - nOpPos1)
                        sParameter = Mid(sParameterList, nParametPos1, nParametPos - nParametPos1)
                        nStartPos = nEndPos + 1
                        nOpPos1 = nOpPos + 1
                        nParametPos1 = nParametPos + 1
                        nRepCount = nRepCount + 1
                        Select Case sFieldName
                            ' Date fields are bracketed. For database type 1 they are written as a
                            ' T-SQL CONVERT with style 101 (mm/dd/yyyy), otherwise as a
                            ' #-delimited literal. Option Compare Text lets these names match in
                            ' any letter case.
                            Case "Bkgentrydate", "Bkgvoudate", "Date Entered", "Date Updated"
                                If g_nDatabaseType = 1 Then
                                    sSQLFilter = sSQLFilter & "((" & sSQLTableName & ".[" & sFieldName & "]" & sOperator & "CONVERT(DATETIME,'" & Format(sParameter, "mm\/dd\/yyyy") & "',101))) "
                                Else
                                    sSQLFilter = sSQLFilter & "((" & sSQLTableName & ".[" & sFieldName & "]" & sOperator & "#" & Format(sParameter, "mm\/dd\/yyyy") & "#)) "
                                End If
                            ' Numeric columns go through NumericLiteral, so a value that does not
                            ' parse is quoted rather than inserted as is.
                            Case "BkgAmountDebit", "BkgAmountCredit", "BkgTranNr", "BkgFCAmount", "BkgVATBase", "Bkgvoucher"
                                sSQLFilter = sSQLFilter & "((" & sSQLTableName & "." & sFieldName & sOperator & NumericLiteral(sParameter) & ")) "
                            ' Everything else becomes a quoted string with embedded single quotes
                            ' doubled, e.g. it's becomes 'it''s'.
                            Case Else
                                sSQLFilter = sSQLFilter & "((" & sSQLTableName & "." & sFieldName & sOperator & "'" & Replace(sParameter, "'", "''") & "')) "
                        End Select
                    Loop
                End If
                nCount = nCount + 1
            Loop
        Catch ex As Exception
        End Try
        Return sSQLFilter
    End Function
    ''' <summary>
    ''' Builds the AND-joined clause from the range boxes and option buttons. Non-empty boxes pair
    ''' up as 'from' (even number, &gt;=) and 'to' (odd number, &lt;=) on the field that
    ''' GetFieldName gives for the pair. E.g. txt8 "100" and txt9 "200", in mode 1 with database
    ''' type 1, give "((dbo.MLG005.[F] &gt;=100)) AND ((dbo.MLG005.[F] &lt;=200)) ", where F is the
    ''' name returned for field 1.
    ''' </summary>
    Private Function CreateCurrSQLFilter() As String
        Dim sSQLFilter As String = String.Empty
        Dim sFieldName As String = String.Empty
        Dim sOperator As String = String.Empty
        Dim sParameter As String
        Dim sTableName As String = String.Empty
        Dim sDateGr As String = String.Empty
        Dim sVATCode() As String
        Dim i As Short
        Dim nType As Short
        Try
            sSQLFilter = ""
            Select Case globalVarsGL.g_nFilterMode
                Case 0
                    If g_nDatabaseType = 1 Then
                        sTableName = "dbo.MLG005T"
                    Else
                        sTableName = "MLG005T"
                    End If
                Case 1
                    If g_nDatabaseType = 1 Then
                        sTableName = "dbo.MLG005"
                    Else
                        sTableName = "MLG005"
                    End If
                Case 2
                    If g_nDatabaseType = 1 Then
                        sTableName = "dbo.vw_GL_MLG005wT"
                    Else
                        sTableName = "QMLG005wT"
                    End If
            End Select
            For i = 8 To 23
                If Len(Controls("tabc0").Controls("tbp0").Controls("txt" & i).Text) > 0 Then
                    Select Case i - 8
                        Case 0, 1
                            sFieldName = g_GLDataFunctions.GetFieldName(1)
                        Case 2, 3
                            sFieldName = g_GLDataFunctions.GetFieldName(7)
                        Case 4, 5
                            sFieldName = g_GLDataFunctions.GetFieldName(8)
                        Case 6, 7
                            sFieldName = g_GLDataFunctions.GetFieldName(10)
                        Case 8, 9
                            sFieldName = g_GLDataFunctions.GetFieldName(14)
                        Case 10, 11
                            sFieldName = g_GLDataFunctions.GetFieldName(22)
                        Case 12, 13
                            sFieldName = g_GLDataFunctions.GetFieldName(21)
                        Case 14, 15
                            sFieldName = g_GLDataFunctions.GetFieldName(0)
                    End Select
                    Select Case i - 8
                        Case 0, 2, 4, 6, 8, 10, 12, 14
                            sOperator = ">="
                        Case 1, 3, 5, 7, 9, 11, 13, 15
                            sOperator = "<="
                    End Select
                    ' Here i - 4 ranges from 4 to 19, so boxes txt8 to txt17 take the
                    ' NumericLiteral branch and txt18 to txt23 are written as quoted text.
                    Select Case i - 4
                        Case 0, 1, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13
                            nType = 0
                        Case Else
                            nType = 1
                    End Select
                    sParameter = Me.Controls("tabc0").Controls("tbp0").Controls("txt" & i).Text
                    If Len(sSQLFilter) > 0 Then sSQLFilter = sSQLFilter & "AND "
                    sSQLFilter = sSQLFilter & "((" & sTableName & ".[" & sFieldName & "] " & sOperator
                    If nType = 0 Then
                        sSQLFilter = sSQLFilter & NumericLiteral(sParameter) & ")) "
                    Else
                        sSQLFilter = sSQLFilter & "'" & Replace(sParameter, "'", "''") & "')) "
                    End If
                End If
            Next i
            ' The combo pairs use the same from/to scheme: cbo3/cbo4 on field 9, cbo5/cbo6 on
            ' field 12 and cbo7/cbo8 on field 0, always as quoted text. A blank selection adds
            ' nothing.
            For i = 3 To 8
                If Len(Controls("tabc0").Controls("tbp0").Controls("cbo" & i).Text) > 0 Then
                    Select Case i - 3
                        Case 0, 1
                            sFieldName = g_GLDataFunctions.GetFieldName(9)
                        Case 2, 3
                            sFieldName = g_GLDataFunctions.GetFieldName(12)
                        Case 4, 5
                            sFieldName = g_GLDataFunctions.GetFieldName(0)
                    End Select
                    Select Case i - 3
                        Case 0, 2, 4
                            sOperator = ">="
                        Case 1, 3, 5
                            sOperator = "<="
                    End Select
                    sParameter = Controls("tabc0").Controls("tbp0").Controls("cbo" & i).Text
                    ' For the VAT pair cbo5/cbo6, only the VATCat before the five-space separator
                    ' added by LoadcboTable2 is compared.
                    Select Case i - 5
                        Case 0, 1
                            sVATCode = Split(sParameter, Space(5))
                            sParameter = sVATCode(0)
                    End Select
                    If Len(sSQLFilter) > 0 Then sSQLFilter = sSQLFilter & "AND "
                    sSQLFilter = sSQLFilter & "((" & sTableName & ".[" & sFieldName & "] " & sOperator & "'" & Replace(sParameter, "'", "''") & "')) "
                End If
            Next i
            ' This clause is always appended, after AND only when a clause came before. It keeps only
            ' rows with BkgVouchseq of 1 or more.
            sSQLFilter = sSQLFilter & If(Len(sSQLFilter) > 0, "AND ", "") & "(" & sTableName & ".[BkgVouchseq] = 1 or " & sTableName & ".[BkgVouchseq] > 1)"
            ' The BkgVouchseq clause always comes first, so these clauses can start with AND
            ' directly. opt0 keeps rows entered by 'insidebook', opt1 excludes them, and any other
            ' choice adds no condition.
            If opt0.Checked = True Then
                sSQLFilter = sSQLFilter & "AND (" & sTableName & ".[Entered By] = 'insidebook')"
            Else
                If opt1.Checked = True Then
                    sSQLFilter = sSQLFilter & "AND (" & sTableName & ".[Entered By] <> 'insidebook')"
                End If
            End If
            globalVarsGL.g_RecFilter = False
        Catch ex As Exception
        End Try
        Return sSQLFilter
    End Function
    ''' <summary>
    ''' Returns True in every case, so ApplyFilter always goes on to build the filter.
    ''' </summary>
    Private Function ValidateData() As Boolean
        Try
            ValidateData = True
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Emits a value unquoted, trimmed of surrounding spaces, only when it parses as a finite
    ''' number under the invariant culture; e.g. " 1250.50 " gives 1250.50 and "1e3" stays 1e3.
    ''' "NaN" and "Infinity" parse but are still quoted. Anything else, such as "12,5"
    ''' (NumberStyles.Float allows no thousands separators), becomes a quoted string with single
    ''' quotes doubled, e.g. '12,5'.
    ''' </summary>
    Private Function NumericLiteral(ByVal sValue As String) As String
        Dim dValue As Double
        If Double.TryParse(sValue, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, dValue) AndAlso Not Double.IsNaN(dValue) AndAlso Not Double.IsInfinity(dValue) Then
            Return sValue.Trim()
        End If
        Return "'" & Replace(sValue, "'", "''") & "'"
    End Function
    ''' <summary>
    ''' Any change of the Entered By option enables Apply.
    ''' </summary>
    Private Sub opt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt0.CheckedChanged, opt1.CheckedChanged, opt2.CheckedChanged
        Try
            cmd0.Enabled = True
        Catch ex As Exception
        End Try
    End Sub
End Class
