' Localizes the main form's navigation captions and runs the drag-and-drop and right-click logic
' of a tree view. Captions are read from a language profile keyed by the form name and the control
' name, and the current text is kept when the lookup returns empty. A dragged tree node is moved
' only after the database row named by its Tag is updated to point at the target node's Tag.
' tv_MouseDown sets the form-level bSelect flag, which AddToolStripMenuItem_Click reads and then
' resets. Most handlers show the wait cursor and restore it in Finally, and they swallow
' exceptions.
#Region "Imports"
Imports melraNo.innGlobal
Imports mangoStandard
Imports mangoStandard.modConst
Imports mangoStandard.modDeclares
Imports System
Imports System.Drawing
Imports System.Object
Imports System.Windows.Forms
Imports System.Resources
Imports System.Reflection
Imports System.Data
Imports System.Data.Odbc

#End Region

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Localizes the items of three item containers, the toolbar and the sub-items of six menu
    ''' buttons. Each prefixed item is looked up in the language file under section Me.Name and key
    ''' item name. An empty result keeps the current Text, so a missing translation leaves the
    ''' designer caption unchanged.
    ''' </summary>
    Private Sub ShowItem()

        Dim nLBIndex, nLIIndex As Integer
        ' Typed Object so that Text and name resolve late-bound at run time, which lets the same
        ' statements serve every item type met below.
        Dim oLIndex As Object

        Dim sREG As String

        Try

            '*** AP ***********************************************************************
            For nLBIndex = 0 To Me.Itm7.Items.Count - 1
                ' Substring(0, 3) throws for names shorter than three characters. The single Catch
                ' then ends the whole method, so all later groups keep their existing captions.
                If Me.Itm7.Items.Item(nLBIndex).Name.Substring(0, 3) = "cmd" Then
                    oLIndex = Me.Itm7.Items.Item(nLBIndex)
                    sREG = profile.ReadProfileString(Me.Name, oLIndex.name, modDeclares.globalvars.g_sFrmLngFile)
                    ' An empty lookup counts as no entry, and the old Text is written back
                    ' unchanged.
                    If sREG = "" Then
                        sREG = oLIndex.Text
                    End If
                    oLIndex.Text = sREG
                End If


            Next

            '*** AR ***********************************************************************
            For nLBIndex = 0 To Me.Itm8.Items.Count - 1
                If Me.Itm8.Items.Item(nLBIndex).Name.Substring(0, 3) = "cmd" Then
                    oLIndex = Me.Itm8.Items.Item(nLBIndex)
                    sREG = profile.ReadProfileString(Me.Name, oLIndex.name, modDeclares.globalvars.g_sFrmLngFile)
                    If sREG = "" Then
                        sREG = oLIndex.Text
                    End If
                    oLIndex.Text = sREG
                End If

            Next

            '*** Anlagen
            For nLBIndex = 0 To Me.Itm9.Items.Count - 1
                If Me.Itm9.Items.Item(nLBIndex).Name.Substring(0, 3) = "cmd" Then
                    oLIndex = Me.Itm9.Items.Item(nLBIndex)
                    sREG = profile.ReadProfileString(Me.Name, oLIndex.name, modDeclares.globalvars.g_sFrmLngFile)
                    If sREG = "" Then
                        sREG = oLIndex.Text
                    End If
                    oLIndex.Text = sREG
                End If

            Next

            '*** Bankbuttonnav ***********************************************************************
            For nLBIndex = 0 To Me.tlbr.Items.Count - 1
                ' The toolbar uses the prefix "btn" rather than "cmd", so only buttons named that
                ' way get localized.
                If Me.tlbr.Items.Item(nLBIndex).Name.Substring(0, 3) = "btn" Then
                    oLIndex = Me.tlbr.Items.Item(nLBIndex)
                    sREG = profile.ReadProfileString(Me.Name, oLIndex.name, modDeclares.globalvars.g_sFrmLngFile)
                    If sREG = "" Then
                        sREG = oLIndex.text
                    End If
                    oLIndex.text = sREG
                End If

            Next

            '*** GL 
            For nLIIndex = 0 To Me.cmd725.SubItems.Count - 1
                If Me.cmd725.SubItems.Item(nLIIndex).Name.Substring(0, 3) = "cmd" Then
                    oLIndex = Me.cmd725.SubItems.Item(nLIIndex)
                    sREG = profile.ReadProfileString(Me.Name, oLIndex.name, modDeclares.globalvars.g_sFrmLngFile)
                    If sREG = "" Then
                        sREG = oLIndex.Text
                    End If
                    oLIndex.Text = sREG
                End If

            Next

            '*** AP
            For nLIIndex = 0 To Me.cmd726.SubItems.Count - 1
                If Me.cmd726.SubItems.Item(nLIIndex).Name.Substring(0, 3) = "cmd" Then
                    oLIndex = Me.cmd726.SubItems.Item(nLIIndex)
                    sREG = profile.ReadProfileString(Me.Name, oLIndex.name, modDeclares.globalvars.g_sFrmLngFile)
                    If sREG = "" Then
                        sREG = oLIndex.Text
                    End If
                    oLIndex.Text = sREG
                End If
            Next

            '*** AR
            For nLIIndex = 0 To Me.cmd727.SubItems.Count - 1
                If Me.cmd727.SubItems.Item(nLIIndex).Name.Substring(0, 3) = "cmd" Then
                    oLIndex = Me.cmd727.SubItems.Item(nLIIndex)
                    sREG = profile.ReadProfileString(Me.Name, oLIndex.name, modDeclares.globalvars.g_sFrmLngFile)
                    If sREG = "" Then
                        sREG = oLIndex.Text
                    End If
                    oLIndex.Text = sREG
                End If
            Next

            '*** GSR
            For nLIIndex = 0 To Me.cmd729.SubItems.Count - 1
                If Me.cmd729.SubItems.Item(nLIIndex).Name.Substring(0, 3) = "cmd" Then
                    oLIndex = Me.cmd729.SubItems.Item(nLIIndex)
                    sREG = profile.ReadProfileString(Me.Name, oLIndex.name, modDeclares.globalvars.g_sFrmLngFile)
                    If sREG = "" Then
                        sREG = oLIndex.Text
                    End If
                    oLIndex.Text = sREG
                End If
            Next

            '*** Tools
            For nLIIndex = 0 To Me.cmd728.SubItems.Count - 1
                If Me.cmd728.SubItems.Item(nLIIndex).Name.Substring(0, 3) = "cmd" Then
                    oLIndex = Me.cmd728.SubItems.Item(nLIIndex)
                    sREG = profile.ReadProfileString(Me.Name, oLIndex.name, modDeclares.globalvars.g_sFrmLngFile)
                    If sREG = "" Then
                        sREG = oLIndex.Text
                    End If
                    oLIndex.Text = sREG
                End If
            Next

            '*** Speciality
            For nLIIndex = 0 To Me.cmd731.SubItems.Count - 1
                If Me.cmd731.SubItems.Item(nLIIndex).Name.Substring(0, 3) = "cmd" Then
                    oLIndex = Me.cmd731.SubItems.Item(nLIIndex)
                    sREG = profile.ReadProfileString(Me.Name, oLIndex.name, modDeclares.globalvars.g_sFrmLngFile)
                    If sREG = "" Then
                        sREG = oLIndex.Text
                    End If
                    oLIndex.Text = sREG
                End If
            Next

        Catch exc As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Replaces the TitleText of the panels Exp6, Exp7 and Exp8 inside nav with the language-file
    ''' entry keyed by panel name, keeping the current title when the entry is empty.
    ''' </summary>
    Private Sub ShowNavExpand()

        Dim nLBIndex As Integer
        Dim oLIndex As Object

        Dim sREG As String = String.Empty

        Try

            For nLBIndex = 6 To 8
                ' Looking up a missing control name returns Nothing, and the resulting exception
                ' is swallowed and ends the loop. For example, a missing Exp7 also leaves Exp8
                ' untranslated. The "Exp" prefix test is always true once the lookup succeeds.
                If Me.nav.Controls.Item("Exp" & nLBIndex).Name.Substring(0, 3) = "Exp" Then
                    oLIndex = Me.Controls.Item("nav").Controls.Item("Exp" & nLBIndex)
                    sREG = profile.ReadProfileString(Me.Name, oLIndex.name, modDeclares.globalvars.g_sFrmLngFile)
                    If sREG = "" Then
                        sREG = oLIndex.TitleText
                    End If
                    oLIndex.TitleText = sREG

                End If
            Next

        Catch exc As Exception
        End Try

    End Sub

    ''' <summary>
    ''' One handler serves four menu items; it only shows the wait cursor and restores it.
    ''' </summary>
    Private Sub mnu1_0_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu1_0_0.Click, mnu1_0_1.Click, mnu1_0_2.Click, mnu1_0_3.Click
        Try
            Me.Cursor = Cursors.WaitCursor

        Catch exc As Exception
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    
    Private Sub cmd2401_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim sREG As String = String.Empty
        Dim nGrp As Short

        Try
            Me.Cursor = Cursors.WaitCursor

            ' The group number is the last character of the clicked button's name, so a name
            ' ending in "1" gives 1. A non-digit last character fails the conversion to Short and
            ' lands in the empty Catch. A sender that is not a ButtonItem makes DirectCast throw.
            nGrp = F.Right(DirectCast(sender, DevComponents.DotNetBar.ButtonItem).Name.ToString, 1)
            Select Case nGrp
                Case 0
                    sREG = "Methods"
                Case 1
                    sREG = "Types"
                    ' Only group 1 disposes the child controls.
                    DisposeChildControls()
                Case Else
            End Select


        Catch exc As Exception
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub AddToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddToolStripMenuItem.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' bSelect is true only when the last right-click in the tree hit a node.
            If bSelect Then

            Else

            End If

        Catch exc As Exception
        Finally
            ' Resetting the flag in Finally means one right-click selection is consumed by a
            ' single Add, even when an exception occurs.
            bSelect = False
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub EditToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripMenuItem.Click
        Try
            Me.Cursor = Cursors.WaitCursor

        Catch exc As Exception
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub DeleteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem.Click
    End Sub

    Private Sub tv_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)

    End Sub


    ''' <summary>
    ''' Moves the dragged node under the node at the drop point, persisting the new parent link
    ''' first. Any failed check or exception leaves the tree unchanged.
    ''' </summary>
    Private Sub tv_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)

        Dim sKey As String = String.Empty
        Dim sEvalKey As String = String.Empty
        Dim arrStr() As String = Nothing
        Dim sReturn As String = String.Empty

        ' Check for the custom TreeNodeData format.
        Dim oTargetNode, oNode As TreeNode
        Dim p As Point
        Dim treeView As TreeView
        Dim sStr As String

        Try

            ' Only TreeNode payloads are accepted, with auto-conversion allowed.
            If Not e.Data.GetDataPresent("System.Windows.Forms.TreeNode", True) Then

                Return
            End If


            ' Obtain the TreeNode being dragged and convert the Point data to client coordinates.
            oNode = CType(e.Data.GetData("System.Windows.Forms.TreeNode"), TreeNode)
            treeView = CType(sender, TreeView)
            p = New Point(e.X, e.Y)
            ' DragEventArgs gives screen coordinates, so they must be converted before GetNodeAt
            ' can find the node under the pointer.
            p = treeView.PointToClient(p)

            ' Drop the node at the position of the mouse pointer.
            oTargetNode = treeView.GetNodeAt(p)
            ' A drop onto a node with the same Tag, including the dragged node itself, is ignored.
            ' A Tag of Nothing on either node throws here and is swallowed.
            If oTargetNode IsNot Nothing AndAlso oTargetNode.Tag.ToString = oNode.Tag.ToString Then
                Return
            End If

            ' A drop onto the dragged node's own subtree does nothing.
            Dim oWalk As TreeNode = oTargetNode
            ' This walks from the target up to the root. If the dragged node is found among the
            ' target's ancestors, adding it there would make a cycle.
            Do While oWalk IsNot Nothing
                If oWalk Is oNode Then
                    Return
                End If
                oWalk = oWalk.Parent
            Loop


            ' A drop onto empty space, where no node lies under the pointer, does nothing.
            If Not IsNothing(oTargetNode) Then

                sKey = oNode.Tag.ToString
                sEvalKey = oTargetNode.Tag.ToString

                ' Because Or is used, any non-empty key satisfies the test through its first half.
                If sKey <> "" Or F.GVal(sKey) <> 0 Then

                    Dim myField As New quanoNex.CreateutField(g_nDatabaseType, modDeclares.globalvars.g_sDateFormat)
                    ' The TreeLink column gets the target's Tag. For example, dragging Tag "12"
                    ' onto Tag "5" writes TreeLink 5 to the row whose Nr is 12.
                    myField.SetSQLFields("TreeLink", sEvalKey, 0)
                    arrField = Nothing
                    ' arrField and arrWhere are form-level arrays shared with other data calls,
                    ' and they are rebuilt here before each update.
                    arrField = myField.GetSQLFields

                    ' ReDim Preserve to index 0 leaves exactly one WHERE condition and discards
                    ' any extra entries left over from earlier calls.
                    ReDim Preserve arrWhere(0)
                    arrWhere(0).Name = "Nr" ' Beleg
                    ' The value carries its own operator, giving the condition Nr = 12 for the
                    ' example above.
                    arrWhere(0).Value = CStr(" = " & sKey)


                    sStr = "SELECT [MLXTree].[Nr] "
                    sStr = sStr & "FROM [MLXTree] "
                    ' For key 12 this builds SELECT [MLXTree].[Nr] FROM [MLXTree] WHERE
                    ' (([MLXTree].[Nr]=12)), which is passed together with the update.
                    sStr = sStr & "WHERE (([MLXTree].[Nr]=" & sKey & ")) "

                    ' The node is moved in the tree only when this call succeeds.
                    If BLLDF.UpdateDataWithValidation(1, arrField, "MLXTree", arrWhere, sStr) Then

                    Else
                        Return
                    End If

                    ' Remove the drop node from its current location.
                    oNode.Remove()

                    If oTargetNode Is Nothing Then
                        treeView.Nodes.Add(oNode)
                    Else
                        oTargetNode.Nodes.Add(oNode)
                    End If

                    ' Ensure the newly created node is visible to the user and select it.
                    oNode.EnsureVisible()
                    treeView.SelectedNode = oNode
                End If


            Else


            End If

        Catch ex As Exception

        End Try


    End Sub

    Private Sub tv_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        ' Every drag is accepted as a move here, and the payload type is checked only on drop.
        e.Effect = DragDropEffects.Move

    End Sub


    Private Sub tv_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs)

    End Sub

    ''' <summary>
    ''' On a right-click, selects the node under the pointer so that the context menu acts on it,
    ''' then sets which menu items are available and sets bSelect.
    ''' </summary>
    Private Sub tv_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)


        Dim sBuchText As String = String.Empty
        Dim trNode As TreeView
        Dim nCnt As Short

        Try

            If e.Button = MouseButtons.Right Then

                trNode = CType(sender, TreeView)
                ' A TreeView does not move its selection on a right-click, so the selection is set
                ' explicitly.
                trNode.SelectedNode = trNode.GetNodeAt(e.X, e.Y)

                ' On empty space, Delete and Edit are disabled while Add keeps its previous state.
                If IsNothing(trNode.SelectedNode) Then
                    bSelect = False
                    Me.DeleteToolStripMenuItem.Enabled = False
                    Me.EditToolStripMenuItem.Enabled = False
                    Exit Sub
                End If

                ' GetNodeCount(False) counts direct children only. A node with 3 children gives 3
                ' and keeps Delete disabled, so only leaf nodes can be deleted.
                nCnt = CType(trNode.SelectedNode.GetNodeCount(False), Short)

                If nCnt > 0 Then
                    Me.DeleteToolStripMenuItem.Enabled = False

                Else
                    If trNode.SelectedNode.Level = 0 Then
                        Me.DeleteToolStripMenuItem.Enabled = True
                    Else
                        Me.DeleteToolStripMenuItem.Enabled = True
                    End If

                End If

                Me.EditToolStripMenuItem.Enabled = True
                Me.AddToolStripMenuItem.Enabled = True
                bSelect = True

            End If

        Catch exc As Exception
            ' Any failure clears the flag so that a later Add does not act on an old selection.
            bSelect = False
        End Try

    End Sub

    Private Sub nav_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles nav.Resize
        Try


        Catch exc As Exception
        End Try
    End Sub

    Private Sub nav_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nav.SizeChanged
        Try

        Catch exc As Exception
        End Try
    End Sub

 
    Private Sub mnu6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu6.Click
        Try
            ' Process.Start with a web address hands it to the shell, which opens the default
            ' browser. Failures, such as no registered handler, are swallowed.
            System.Diagnostics.Process.Start("http://www.vendor.example/webhelp/")

        Catch exc As Exception
        End Try
    End Sub

End Class
