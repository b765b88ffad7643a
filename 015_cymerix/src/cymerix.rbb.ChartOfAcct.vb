' Shows the chart of accounts as a tree and lets the user edit, copy, add, link and delete its
' records through modal dialogs. ShowStructure reads the [Chart of Accounts] rows when the form
' loads and tries to place each visible row under its parent node, which it finds by code lookup
' and sibling position. Every node's Name holds the record's Nr, and the other handlers read it
' back to fetch the row again. AfterSelect decides which toolbar buttons are enabled, and the
' toolbar, menu, keyboard and double-click handlers all lead into EditLine, CopyLine, AddLine and
' DeleteLine, which check access rights before acting. The shared bChanged flag collects changes
' so that UpdateMLG001, UpdateChartCat and CreateMLGTree run after some dialogs and when the form
' closes, while bBusy keeps click handlers from overlapping. Option Compare Text makes every
' string comparison in the class case-insensitive.
Option Compare Text

Imports System.Windows.Forms

Imports CCRFunctions
Imports CCCOFunctions
Imports inntact.vallaTro

Imports DevComponents.DotNetBar

''' <summary>
''' Every node is added with its record's Nr as key, so TreeNode.Name holds that number as text.
''' AfterSelect, EditLine, CopyLine, DeleteLine and the link button parse it back and fetch the row
''' again with FindADORecord, so no row data is kept on the nodes themselves.
''' </summary>
Public Class frmChartOfAcct

    '****************************************************************************************************************************
    '
    'SSTV - TreeView Properties
    '   SSTV.Images (0) - Closed Book/Folder
    '   SSTV.Images (1) - Single Page
    '   SSTV.Images (2) - Pages
    '
    '****************************************************************************************************************************

    Private bBusy As Boolean
    ''' <summary>
    ''' Reset to False before each account or category dialog and read after it returns, so only a
    ''' change made during that dialog triggers the refresh; a change pending from before is set
    ''' again afterwards. DeleteLine also sets it, and FormClosing checks it.
    ''' </summary>
    Public bChanged As Boolean

    ''' <summary>
    ''' Runs on every activation, not only the first, so the tree is expanded again and the first
    ''' root is selected each time the form is activated. When this changes the selection,
    ''' AfterSelect re-evaluates the buttons for that root.
    ''' </summary>
    Private Sub frmChartOfAcct_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try
            Cursor = Cursors.Default
            ' The count test keeps Nodes(0) from being read on an empty tree, for example when the
            ' query in ShowStructure returned no rows.
            If sstv.Nodes.Count > 0 Then
                sstv.ExpandAll()
                sstv.SelectedNode = sstv.Nodes(0)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Closing with a pending change rebuilds the dependent data in the same order that the account
    ''' dialogs use: UpdateMLG001, then UpdateChartCat, then CreateMLGTree. Their Boolean results
    ''' are discarded and any exception is swallowed, and e.Cancel is never set, so a failed update
    ''' does not keep the form open.
    ''' </summary>
    Private Sub frmChartOfAcct_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If bChanged = True Then
                Dim bDumTemp As Boolean
                bDumTemp = UpdateMLG001()
                bDumTemp = UpdateChartCat()
                Call CreateMLGTree()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Localizes the captions first and then builds the tree, so the tree never depends on whether
    ''' the language file could be read.
    ''' </summary>
    Private Sub frmChartOfAcct_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        '****************************************************************************************************************************
        'DESCRIPTION: When the user clicks on the GL Icon on Mango's default toobar the system is goinmg to load this form
        'PARAMETERS:
        'RETURNS:
        'EXAMPLE CALL:
        '****************************************************************************************************************************
        Try

            ' Captions are replaced only when the language file was read successfully; otherwise
            ' the designer texts stay as they are.
            If globalvars.g_bLngFileOK = True Then
                ShowLabelsGL(Me)
                ShowTlbrLabels()
                ShowMenuLabels()
            End If

            ' The tree is built on every load whatever the outcome of the language check.
            ' ShowStructure catches its own failures, so Load carries on even with an empty or
            ' unreadable chart.
            Call ShowStructure()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Looks up a localized caption for each menu-strip item whose name starts with "mnu". It uses
    ''' the form's name as the section and the item's name as the key in the GL language file. An
    ''' empty result keeps the current text, and the chosen caption is written back even when it has
    ''' not changed.
    ''' </summary>
    Private Sub ShowMenuLabels()
        Try
            Dim ctlX As Object
            Dim sTempString As String
            Dim i As Integer

            For i = 0 To mnu.Items.Count - 1
                ' A name shorter than three characters makes Substring throw, and the outer Catch
                ' then ends the loop, leaving the later items untranslated.
                If mnu.Items.Item(i).Name.Substring(0, 3) = "mnu" Then
                    ctlX = mnu.Items.Item(i)
                    sTempString = profile.ReadProfileString(Me.Name, ctlX.name, globalVarsGL.g_sGLFrmLngFile)
                    If sTempString = "" Then sTempString = ctlX.Text
                    ctlX.Text = sTempString
                    ' i is the item's position in mnu.Items. tsm0 and tsm1 (the items handled by
                    ' mnu_Click) therefore get a caption only when the first or second menu-strip
                    ' item itself passes the prefix test, which keeps them matching those entries.
                    Select Case i
                        Case 0
                            tsm0.Text = sTempString
                        Case 1
                            tsm1.Text = sTempString
                    End Select
                End If
            Next

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Does the same lookup as ShowMenuLabels for toolbar items whose name starts with "btn". The
    ''' difference is that an empty result leaves the text untouched instead of rewriting it, and no
    ''' other control is copied.
    ''' </summary>
    Private Sub ShowTlbrLabels()
        Try
            Dim ctlX As Object
            Dim sTempString As String
            Dim i As Short

            For i = 0 To tlbr.Items.Count - 1
                ' The same three-character rule applies: a shorter item name throws and ends the
                ' loop through the Catch.
                If tlbr.Items.Item(i).Name.Substring(0, 3) = "btn" Then
                    ctlX = tlbr.Items.Item(i)
                    sTempString = profile.ReadProfileString(Me.Name, ctlX.name, globalVarsGL.g_sGLFrmLngFile)
                    If sTempString <> "" Then ctlX.Text = sTempString
                End If
            Next

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds sstv from the database in one pass. Category rows become roots, and every other row
    ''' is attached under a parent found through ReturnFilter, TreeNodeCollection.Find and sibling
    ''' indexes. A row whose parent cannot be resolved is dropped by the local Try blocks, so the
    ''' tree can hold fewer records than the query returned.
    ''' </summary>
    Private Function ShowStructure() As Boolean

        Dim sTemp As String = String.Empty

        Try
            Dim bIncludeIA As Boolean
            Dim bDeactivate As Boolean
            Dim rs As Data.DataView = Nothing
            Dim lRSCount As Integer
            Dim nCounter As Short
            Dim nGroupCounter As Integer
            Dim nCategory As Short
            Dim CatA As Integer, CatE As Integer, CatL As Integer, CatC As Integer, CatF As Integer
            Dim nKind As Short
            Dim lNr As Integer
            Dim sCode As String, sDesc As String
            Dim sSQL As String
            Dim n As Short, s As Short, c As Short
            Dim nFindWhat As Integer
            Dim sFindValue As String
            Dim sClass As String
            Dim sGroup As String
            Dim sSubGroup As String
            Dim tnaFound As TreeNode()
            Dim nodesFind As TreeNodeCollection
            Dim sCategory As String

            ' With g_bCCCOFlag set, rows with Category up to 5 are loaded; otherwise only rows
            ' with Category up to 2 are loaded. The value is spliced into the SQL text as a
            ' number.
            If globalvars.g_bCCCOFlag = True Then
                sCategory = "5"
            Else
                sCategory = "2"
            End If

            ' When the INCLIA setting reads "-1", deactivated records are listed too. Any other
            ' value, including the default "0", hides rows whose Deactivate column GetBoolean
            ' reads as true.
            sTemp = g_DataFunctionsDB.GetCTF("INCLIA", "0")
            If sTemp = "-1" Then
                bIncludeIA = True
            Else
                bIncludeIA = False
            End If

            '****************************************************************************************************************
            'To see IF there are charts on the db
            '****************************************************************************************************************
            sSQL = "SELECT [Chart of Accounts].Category, [Chart of Accounts].Class, [Chart of Accounts].[Group]" & _
                    ", [Chart of Accounts].Subgroup, [Chart of Accounts].Kind, [Chart of Accounts].Code" & _
                    ", [Chart of Accounts].Description, [Chart of Accounts].Nr, [Chart of Accounts].Deactivate" & _
                    " From [Chart of Accounts] Where ((([Chart of Accounts].Category) <= " & sCategory & ")) " & _
                    "ORDER BY [Chart of Accounts].Kind, [Chart of Accounts].Category, " & _
                    "[Chart of Accounts].Code, [Chart of Accounts].Class, [Chart of Accounts].[Group];"

            ' The query sorts by Kind first, so every Kind 0 row is added before any Kind 1 row,
            ' Kind 1 before Kind 2, and so on. The placement below depends on this order: Find
            ' only sees nodes already in the tree, so a parent must be inserted before its
            ' children. Within each Kind, rows follow Category and then Code.
            rs = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            ' The tree is cleared only after the query has returned. A failing query therefore
            ' jumps to the outer Catch with the previous nodes still in place.
            sstv.Nodes.Clear()

            If rs.Count <> 0 Then
                nCounter = 0
                For nCounter = 0 To rs.Count - 1
                    ' Including all records skips the Deactivate column entirely; otherwise its
                    ' text is converted by GetBoolean.
                    If bIncludeIA = True Then
                        bDeactivate = False
                    Else
                        bDeactivate = g_DataFunctions.GetBoolean(rs(nCounter).Item("Deactivate").ToString)
                    End If

                    If bDeactivate = False Then

                        ' These assignments convert the column text implicitly. A non-numeric Nr,
                        ' Kind or Category throws, and the outer Catch then stops the build,
                        ' keeping only the rows added before it.
                        lNr = rs(nCounter).Item("Nr").ToString
                        nKind = rs(nCounter).Item("Kind").ToString
                        nCategory = rs(nCounter).Item("Category").ToString
                        sCode = rs(nCounter).Item("Code").ToString
                        sDesc = rs(nCounter).Item("Description").ToString

                        If sCode = "KA1" Then sCode = "KA1"

                        If nCounter = 59 Then
                            nCounter = 59
                        End If

                        ' The node caption becomes "Code - Description"; for example, code 1000
                        ' with description Cash shows as "1000 - Cash". Without a description the
                        ' code stands alone. The link button builds the same form of caption for
                        ' its dialog label.
                        If sDesc <> "" Then
                            If sDesc.Length > 0 Then
                                sCode = sCode & " - " & sDesc
                            End If
                        End If

                        ' Kind 0 rows are the roots. Later kinds reach their root by position,
                        ' sstv.Nodes(nCategory - 1), not by key. The layout therefore assumes one
                        ' visible root per category, added in category order: Category 1 at index
                        ' 0, Category 2 at index 1. A missing or hidden category row shifts the
                        ' later roots, so children end up under a different root, or are dropped
                        ' when the index is out of range.
                        If nKind = 0 Then '*******Is A Book/Category
                            '****************************************************************************************************************
                            'l here is equal to the unique value of the old Category field not the old Nr
                            '****************************************************************************************************************
                            Select Case nCategory
                                Case 1
                                    CatA = lNr
                                Case 2
                                    CatL = lNr
                                Case 3
                                    CatC = lNr
                                Case 4
                                    CatE = lNr
                            End Select
                            ' ImageIndex 0 is the closed book/folder image listed in the header
                            ' comment at the top of the class.
                            sstv.Nodes.Add(lNr, sCode).ImageIndex = 0
                        Else
                            ' Class, Group and SubGroup are matched against the Code column by
                            ' ReturnFilter, which turns each one into the Nr that serves as the
                            ' parent's node key.
                            sClass = rs(nCounter).Item("Class").ToString
                            sGroup = rs(nCounter).Item("Group").ToString
                            sSubGroup = rs(nCounter).Item("SubGroup").ToString
                            ' A parent that Find misses leaves its position at -1, so the row is
                            ' left out instead of going under the previous row's parent.
                            n = -1
                            c = -1
                            s = -1

                            Select Case nKind
                                Case 1      'Group
                                    Select Case nCategory   'We need to know the parent node
                                        Case 1
                                            nGroupCounter = CatA
                                        Case 2
                                            nGroupCounter = CatL
                                        Case 3
                                            nGroupCounter = CatC
                                        Case 4
                                            nGroupCounter = CatE
                                    End Select

                                    Try
                                        ' Kind 1 rows go straight under their category's root,
                                        ' chosen by position. A Category outside the loaded roots
                                        ' makes the indexer throw, and the Catch skips the row.
                                        sstv.Nodes(nCategory - 1).Nodes.Add(lNr, sCode).ImageIndex = 0
                                    Catch err As Exception

                                    End Try

                                Case 2      'Class
                                    'This case will find the right group that matches its class parent
                                    'but if there are no classes then it will add the class right to its group
                                    Try
                                        ' ReturnFilter gives the Nr of the row whose Code equals
                                        ' sClass, or 0 when there is none. Find then searches the
                                        ' whole tree (second argument True) for a node whose Name
                                        ' is that Nr as text.
                                        nFindWhat = ReturnFilter(sClass)
                                        If nFindWhat <> 0 Then
                                            nodesFind = sstv.Nodes
                                            tnaFound = nodesFind.Find(nFindWhat, True)
                                            ' The found node is not used directly. Only its Index
                                            ' among its own siblings is taken and applied to the
                                            ' category root's children. Example: the class code
                                            ' resolves to Nr 42 and the node named "42" sits at
                                            ' Index 3, so the new node goes under Nodes(nCategory
                                            ' - 1).Nodes(3). An empty Find result makes
                                            ' tnaFound(0) throw, and the row is skipped.
                                            sstv.Nodes(nCategory - 1).Nodes.Item(tnaFound(0).Index) _
                                            .Nodes.Add(lNr, sCode).ImageIndex = 0
                                        End If
                                    Catch err As Exception

                                    End Try
                                Case 3      'Group
                                    'This case will add it to its subgroups or to its class parent in case there is none
                                    'or to its category parent in case there are not subgroups and there are not classes for that category
                                    nFindWhat = ReturnFilter(sGroup)
                                    ' When the Group code resolves to nothing, the row is placed
                                    ' one level higher, directly under the class node found by its
                                    ' own Find.
                                    If nFindWhat <= 0 Then
                                        'We need to add the node to its class parent
                                        nFindWhat = ReturnFilter(sClass)
                                        Try
                                            nodesFind = sstv.Nodes
                                            tnaFound = nodesFind.Find(nFindWhat, True)
                                            c = tnaFound(0).Index
                                        Catch err As Exception

                                        End Try
                                        Try
                                            sstv.Nodes(nCategory - 1).Nodes.Item(c).Nodes.Add(lNr, sCode).ImageIndex = 0
                                        Catch err As Exception

                                        End Try
                                    Else
                                        'This is in case our parent isn't 0
                                        'Here we will get what is the node is of the group parent
                                        'and we will save it into variable n
                                        If nFindWhat <> 0 Then
                                            Try
                                                nodesFind = sstv.Nodes
                                                tnaFound = nodesFind.Find(nFindWhat, True)
                                                Try
                                                    n = tnaFound(0).Index
                                                Catch err As Exception

                                                End Try
                                                'What we need to find the index of is the class of this group in
                                                'case it has one
                                                nFindWhat = ReturnFilter(sClass)
                                                ' A class code that ReturnFilter cannot find yields
                                                ' 0, so Find looks for a node named "0". When no
                                                ' such node exists, tnaFound(0) throws and the row
                                                ' is dropped.
                                                tnaFound = nodesFind.Find(nFindWhat, True)
                                                c = tnaFound(0).Index
                                                ' With a group, the path is two sibling indexes
                                                ' deep: the root, then the class node at c, then the
                                                ' group node at n inside it. Both indexes come from
                                                ' Find over the whole tree, so the path matches only
                                                ' when the group really sits under that class under
                                                ' that root. Example: c = 1 and n = 2 put the row
                                                ' under Nodes(nCategory - 1).Nodes(1).Nodes(2).
                                                sstv.Nodes(nCategory - 1).Nodes.Item(c).Nodes.Item(n) _
                                                    .Nodes.Add(lNr, sCode).ImageIndex = 0
                                            Catch err As Exception

                                            End Try
                                        End If

                                    End If
                                Case 4      'Account/Child
                                    'This will figure out what is the group parent, and if there is no
                                    'group who will find out who is the class parent, and in the worst case
                                    'it will add it to its category
                                    nFindWhat = ReturnFilter(sSubGroup)
                                    If nFindWhat <= 0 Then
                                        'The child's parent is not a subgroup
                                        nFindWhat = ReturnFilter(sGroup)
                                        If nFindWhat <> 0 Then
                                            Try
                                                nodesFind = sstv.Nodes
                                                tnaFound = nodesFind.Find(nFindWhat, True)
                                                Try
                                                    n = tnaFound(0).Index
                                                Catch err As Exception

                                                End Try
                                                'We are going to find the class now
                                                nFindWhat = ReturnFilter(sClass)
                                                tnaFound = nodesFind.Find(nFindWhat, True)
                                                Try
                                                    c = tnaFound(0).Index
                                                Catch err As Exception

                                                End Try
                                                ' This is the same two-index path as a grouped Kind
                                                ' 3 row: the root, the class at c, then the group at
                                                ' n.
                                                sstv.Nodes(nCategory - 1).Nodes.Item(c).Nodes.Item(n) _
                                                .Nodes.Add(lNr, sCode).ImageIndex = 1

                                            Catch err As Exception

                                            End Try
                                        Else '**************The child belongs to a class
                                            nFindWhat = ReturnFilter(sClass)
                                            Try
                                                If nFindWhat <> 0 Then
                                                    nodesFind = sstv.Nodes
                                                    tnaFound = nodesFind.Find(nFindWhat, True)
                                                    Try
                                                        c = tnaFound(0).Index
                                                    Catch err As Exception

                                                    End Try
                                                    sstv.Nodes(nCategory - 1).Nodes.Item(c).Nodes.Add(lNr, sCode).ImageIndex = 1
                                                Else
                                                    ' With neither subgroup, group nor class, the
                                                    ' account hangs directly under its category root.
                                                    ' This is the only child placement that needs no
                                                    ' Find at all.
                                                    sstv.Nodes(nCategory - 1).Nodes.Add(lNr, sCode).ImageIndex = 1
                                                End If
                                            Catch err As Exception

                                            End Try
                                        End If
                                    Else
                                        '**************The child belongs to a subgroups and this subgrouop belongs to a group
                                        '**************This group most probably belongs to a class
                                        If nFindWhat <> 0 Then
                                            '*************************************************************************************
                                            'n variable will store the node of the subgroup
                                            'c variable will store the node of the class
                                            's variable will store the node of the group
                                            '*************************************************************************************
                                            Try
                                                nodesFind = sstv.Nodes
                                                tnaFound = nodesFind.Find(nFindWhat, True)
                                                Try
                                                    n = tnaFound(0).Index
                                                Catch err As Exception

                                                End Try

                                                nFindWhat = ReturnFilter(sClass)
                                                tnaFound = nodesFind.Find(nFindWhat, True)
                                                Try
                                                    c = tnaFound(0).Index
                                                Catch err As Exception

                                                End Try

                                                nFindWhat = ReturnFilter(sGroup)
                                                tnaFound = nodesFind.Find(nFindWhat, True)
                                                Try
                                                    s = tnaFound(0).Index
                                                Catch err As Exception

                                                End Try
                                                ' The deepest path uses three sibling indexes under
                                                ' the root: class c, then group s, then subgroup n.
                                                ' Example: c = 0, s = 4 and n = 1 resolve to
                                                ' Nodes(nCategory - 1).Nodes(0).Nodes(4).Nodes(1).
                                                ' Any index still at -1 throws here, and the account
                                                ' is not shown.
                                                sstv.Nodes(nCategory - 1).Nodes.Item(c).Nodes.Item(s).Nodes.Item(n) _
                                                    .Nodes.Add(lNr, sCode).ImageIndex = 1
                                            Catch err As Exception

                                            End Try

                                        End If
                                    End If
                            End Select
                        End If
                    End If
                Next
            End If

            ' CollapseAll followed by ExpandAll leaves every level open, and selecting Nodes(0)
            ' raises AfterSelect for the first root. If nothing was added, Nodes(0) throws and the
            ' outer Catch ends the function.
            sstv.CollapseAll()
            sstv.ExpandAll()
            sstv.SelectedNode = sstv.Nodes(0)
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Resolves a chart code to its record number. The first row that FindADORecord returns for
    ''' Code, searched with the "::"-prefixed value, supplies Nr. No match returns 0. An exception
    ''' also ends in 0, because the Catch falls through to End Function without a Return.
    ''' ShowStructure treats 0 as "no such parent".
    ''' </summary>
    Private Function ReturnFilter(ByVal sWhatCode As String) As Integer

        Dim lNr As Integer
        Dim rs As DataView
        rs = New DataView
        Try
            Dim bFound As Boolean

            bFound = FindADORecord(0, 1, rs, "Chart of Accounts", "Code", "::" & sWhatCode, "", False)
            If rs.Count <> 0 Then
                ' Nr is converted to Integer on assignment. When several rows share a code, only
                ' the first row returned counts.
                lNr = rs.Item(0).Item("Nr")
                Return lNr
            Else
                Return 0
            End If
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Opens the dialog that matches the selected record's Kind. It differs from EditLine only for
    ''' accounts, where g_dCopy is set to -1 instead of 0. With no selection, reading cNodeX.Name
    ''' throws and the function returns False without opening anything. Otherwise it returns True,
    ''' even when the access check or IsItOkayToEnter refused.
    ''' </summary>
    Public Function CopyLine() As Boolean

        Dim rs As DataView
        rs = New DataView
        Dim cNodeX As TreeNode
        Dim btnClick As Short
        Dim lNode As Integer
        Dim rtn As Boolean
        Dim NodeCounter As Integer
        Dim nKind As Short
        Dim sSecurity As String
        Try


            cNodeX = sstv.SelectedNode
            lNode = CInt(F.GVal(cNodeX.Name))
            ' The record is fetched again by Nr rather than read from the node, so Kind comes from
            ' the database. If the row no longer exists, nothing opens.
            rtn = FindADORecord(0, 1, rs, "Chart of Accounts", "Nr", lNode, "", False)
            If rs.Count > 0 Then
                ' Kind 0 opens the category dialog, Kinds 1 to 3 the group dialog and Kind 4 the
                ' account dialog; any other Kind does nothing.
                nKind = rs(0)("Kind")
                Select Case nKind


                    Case 0              'CATEGORY
                        sSecurity = "7.80.03.003"
                        ' The dialog opens only when both the access right for this code and
                        ' IsItOkayToEnter for the table and key allow it. Each successful
                        ' IsItOkayToEnter is followed, after the dialog closes, by ExitOpenForms
                        ' with the same table and the same Format(lNode, "") key.
                        If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sSecurity, -1, 0) = True Then
                            If g_DataEx.IsItOkayToEnter("Chart of Accounts", Format(lNode, ""), bMango) = True Then
                                frmChartCatA.m_lNr = lNode
                                frmChartCatA.SetFormInfo()
                                Me.Cursor = Cursors.Default
                                Dim bPending As Boolean = bChanged
                                bChanged = False
                                ' The form is disposed after every use, so m_lNr and SetFormInfo
                                ' are set up again before each ShowDialog.
                                frmChartCatA.ShowDialog()
                                frmChartCatA.Dispose()
                                ' A category change triggers only UpdateChartCat and
                                ' CreateMLGTree; UpdateMLG001 is called only in the account
                                ' branch.
                                If bChanged = True Then
                                    rtn = UpdateChartCat()
                                    Call CreateMLGTree()
                                End If
                                ' bChanged is never cleared after the refresh, so a change made in
                                ' the dialog also triggers the close-time updates in CloseForm or
                                ' FormClosing.
                                If bPending = True Then bChanged = True
                                rtn = g_DataEx.ExitOpenForms("Chart of Accounts", Format(lNode, ""), "")
                            End If
                        End If
                    Case 1, 2, 3        'Group
                        sSecurity = "7.80.03.004"
                        If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sSecurity, -1, 0) = True Then
                            If g_DataEx.IsItOkayToEnter("Chart of Accounts", Format(lNode, ""), bMango) = True Then
                                ' The group dialog receives the number of direct children of the
                                ' selected node, counted by GetNodeCount(False), together with its
                                ' Kind. bChanged is neither saved nor tested around this dialog,
                                ' so any value the dialog leaves there is acted on only when the
                                ' form closes.
                                NodeCounter = sstv.SelectedNode.GetNodeCount(False)
                                frmChartGroup.m_lNr = lNode
                                frmChartGroup.SetChildren = NodeCounter
                                frmChartGroup.shKind = nKind
                                frmChartGroup.SetFormInfo()
                                Me.Cursor = Cursors.Default
                                frmChartGroup.ShowDialog()
                                frmChartGroup.Dispose()
                                rtn = g_DataEx.ExitOpenForms("Chart of Accounts", Format(lNode, ""), "")
                            End If
                        End If


                    Case 4              'ACCOUNT
                        sSecurity = "7.80.03.005"
                        If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sSecurity, -1, 0) = True Then
                            If g_DataEx.IsItOkayToEnter("Chart of Accounts", Format(lNode, ""), bMango) = True Then
                                NodeCounter = cNodeX.Parent.Index
                                frmChartAccount.SetNr = lNode
                                ' The value -1.0 here, against 0.0 in EditLine and AddLine, is the
                                ' only setting that separates copying an account from editing it.
                                frmChartAccount.g_dCopy = -1.0#
                                frmChartAccount.SetFormInfo()
                                Me.Cursor = Cursors.Default
                                Dim bPending As Boolean = bChanged
                                bChanged = False
                                frmChartAccount.ShowDialog()
                                frmChartAccount.Dispose()
                                ' After an account change, all three dependent updates run at
                                ' once, in the same order that FormClosing and CloseForm use.
                                If bChanged = True Then
                                    rtn = UpdateMLG001()
                                    rtn = UpdateChartCat()
                                    Call CreateMLGTree()
                                End If
                                If bPending = True Then bChanged = True
                                rtn = g_DataEx.ExitOpenForms("Chart of Accounts", Format(lNode, ""), "")
                            End If
                        End If
                End Select
            End If

            cNodeX = Nothing

            ' True is returned whenever the body finishes, including when no dialog opened because
            ' a right or a lock check refused.
            Return True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Follows the same flow as CopyLine, opening the selected category, group or account for
    ''' editing, with g_dCopy set to 0 for accounts. It returns True whenever the body completes and
    ''' False when reading the node or any dialog step throws.
    ''' </summary>
    Public Function EditLine() As Boolean

        Dim rtn As Boolean
        Dim rs As DataView
        rs = New DataView
        Dim cNodeX As TreeNode
        Dim lNode As Integer
        Dim NodeCounter As Integer
        Dim nKind As Short
        Dim sSecurity As String
        Try


            cNodeX = sstv.SelectedNode
            ' The Name holds the Nr set in ShowStructure. CInt throws for a non-numeric name, and
            ' the Catch then returns False.
            lNode = CInt(F.GVal(cNodeX.Name))
            rtn = FindADORecord(0, 1, rs, "Chart of Accounts", "Nr", lNode, "", False)
            If rs.Count > 0 Then
                nKind = rs(0)("Kind")
                Select Case nKind

                    Case 0              'CATEGORY
                        sSecurity = "7.80.03.003"
                        If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sSecurity, -1, 0) = True Then
                            If g_DataEx.IsItOkayToEnter("Chart of Accounts", Format(lNode, ""), bMango) = True Then
                                frmChartCatA.m_lNr = lNode
                                frmChartCatA.SetFormInfo()
                                Me.Cursor = Cursors.Default
                                Dim bPending As Boolean = bChanged
                                bChanged = False
                                frmChartCatA.ShowDialog()
                                frmChartCatA.Dispose()
                                If bChanged = True Then
                                    rtn = UpdateChartCat()
                                    CreateMLGTree()
                                End If
                                If bPending = True Then bChanged = True
                                rtn = g_DataEx.ExitOpenForms("Chart of Accounts", Format(lNode, ""), "")
                            End If
                        End If
                    Case 1, 2, 3        'Group
                        sSecurity = "7.80.03.004"
                        If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sSecurity, -1, 0) = True Then
                            If g_DataEx.IsItOkayToEnter("Chart of Accounts", Format(lNode, ""), bMango) = True Then
                                NodeCounter = sstv.SelectedNode.GetNodeCount(False)
                                frmChartGroup.m_lNr = lNode
                                frmChartGroup.SetChildren = NodeCounter
                                frmChartGroup.shKind = nKind

                                frmChartGroup.SetFormInfo()
                                Me.Cursor = Cursors.Default
                                frmChartGroup.ShowDialog()
                                frmChartGroup.Dispose()
                                rtn = g_DataEx.ExitOpenForms("Chart of Accounts", Format(lNode, ""), "")
                            End If
                        End If
                    Case 4              'ACCOUNT
                        sSecurity = "7.80.03.005"
                        If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sSecurity, -1, 0) = True Then
                            If g_DataEx.IsItOkayToEnter("Chart of Accounts", Format(lNode, ""), bMango) = True Then
                                NodeCounter = cNodeX.Parent.Index
                                frmChartAccount.SetNr = lNode
                                ' A g_dCopy of 0 tells the account dialog that it is an edit, the
                                ' counterpart of -1 in CopyLine.
                                frmChartAccount.g_dCopy = 0.0#
                                frmChartAccount.SetFormInfo()
                                Me.Cursor = Cursors.Default
                                Dim bPending As Boolean = bChanged
                                bChanged = False
                                frmChartAccount.ShowDialog()
                                frmChartAccount.Dispose()
                                If bChanged = True Then
                                    rtn = UpdateMLG001()
                                    rtn = UpdateChartCat()
                                    Call CreateMLGTree()
                                End If
                                ' The pending flag from before the dialog is restored, but a
                                ' change made by the dialog also stays set, so the close-time
                                ' updates run for either one.
                                If bPending = True Then bChanged = True
                                rtn = g_DataEx.ExitOpenForms("Chart of Accounts", Format(lNode, ""), "")
                            End If
                        End If
                End Select
            End If

            cNodeX = Nothing

            Return True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Opens an empty group dialog (sTSB 5) or an empty account dialog (sTSB 6), each behind its
    ''' own access right.
    ''' </summary>
    Public Function AddLine(ByVal sTSB As String) As Boolean

        '****************************************************************************************************************
        'DESCRIPTION: When the user clicks on an item to AddLines the system will take them to another form/screen
        'PARAMETERS:
        'RETURNS:
        'EXAMPLE CALL:
        '****************************************************************************************************************
        Try
            Dim rs As DataView
            rs = New DataView
            Dim cNodeX() As TreeNode
            Dim btnClick As Short
            Dim lNode As Integer
            Dim rtn As Boolean
            Dim sSecurity As String
            ' Callers pass the numbers 5 and 6, which arrive as "5" or "6". Comparing the string
            ' with a number converts it numerically, so only those values open a dialog. Any other
            ' numeric text returns True having done nothing, and non-numeric text throws into the
            ' Catch, returning False.
            If sTSB = 5 Then
                sSecurity = "7.80.03.004"
                If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sSecurity, 0, 0) = True Then
                    ' Both add paths set the dialog's number to 0 and use the fixed key "-3" both
                    ' for IsItOkayToEnter and for the matching ExitOpenForms.
                    If g_DataEx.IsItOkayToEnter("Chart of Accounts", "-3", bMango) = True Then
                        ' The group dialog gets SetChildren 0 and no shKind from here, unlike the
                        ' edit and copy paths, which pass the selected node's values.
                        frmChartGroup.m_lNr = 0
                        frmChartGroup.SetChildren = 0
                        frmChartGroup.SetFormInfo()
                        Me.Cursor = Cursors.Default
                        frmChartGroup.ShowDialog()
                        frmChartGroup.Dispose()
                        rtn = g_DataEx.ExitOpenForms("Chart of Accounts", "-3", "")
                    End If
                End If
            ElseIf sTSB = 6 Then
                sSecurity = "7.80.03.005"
                If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sSecurity, 0, 0) = True Then
                    If g_DataEx.IsItOkayToEnter("Chart of Accounts", "-3", bMango) = True Then
                        frmChartAccount.SetNr = 0
                        frmChartAccount.SetFormInfo()
                        frmChartAccount.g_dCopy = 0.0#
                        Me.Cursor = Cursors.Default
                        Dim bPending As Boolean = bChanged
                        bChanged = False
                        frmChartAccount.ShowDialog()
                        frmChartAccount.Dispose()
                        ' A new account triggers only CreateMLGTree right away. Because bChanged
                        ' keeps the dialog's value afterwards, UpdateMLG001 and UpdateChartCat
                        ' still run when the form closes.
                        If bChanged = True Then Call CreateMLGTree()
                        If bPending = True Then bChanged = True
                        rtn = g_DataEx.ExitOpenForms("Chart of Accounts", "-3", "")
                    End If
                End If
            End If

            cNodeX = Nothing

            Return True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Runs the pending updates before closing.
    ''' </summary>
    Private Sub CloseForm()

        '****************************************************************************************************************
        'DESCRIPTION: When the user clicks on an options, the first thing the system will do if close the current
        'screen/form and then launch the next one.
        'PARAMETERS:
        'RETURNS:
        'EXAMPLE CALL:
        '****************************************************************************************************************
        Try
            Dim bDumTemp As Boolean
            If bChanged = True Then
                bDumTemp = UpdateMLG001()
                bDumTemp = UpdateChartCat()
                Call CreateMLGTree()
            End If

            ' Close raises FormClosing, which tests the same bChanged flag before the form goes.
            Me.Close()

        Catch ex As Exception
        End Try
    End Sub

    Private Sub sstv_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles sstv.DoubleClick

        '****************************************************************************************************************
        'DESCRIPTION: If the user double clicks on a line, then, the system is gonna mimic an edit click
        'PARAMETERS:
        'RETURNS:
        'EXAMPLE CALL:
        '****************************************************************************************************************
        Try
            ' The double-click is routed through tsb_Click with btn2 as the sender, so it gets the
            ' same bBusy guard and wait cursor as the Edit button, and only while btn2 is enabled.
            If btn2.Enabled = True Then Call tsb_Click(btn2, e)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sets the button states for the newly selected node from its stored Category and Kind, and
    ''' tells GLShown and g_sTSB whether the node can act as an account.
    ''' </summary>
    Private Sub sstv_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles sstv.AfterSelect

        '*************************************************************************************************************************
        ' When the user selects a different node, then this procedure is goingi to change the focus of what TSB can be clicked on
        '*************************************************************************************************************************

        Dim rs As DataView
        rs = New DataView
        Dim lNode As Long
        Dim rtn As Boolean
        Dim nCategory As Integer
        Dim nKind As Integer
        Dim bIsExpanded As Boolean
        Dim nCounter As Short
        Dim nNodeCounter As Short
        Dim sCurForm, sTable As String
        Try


            Dim cNodeX As TreeNode
            cNodeX = sstv.SelectedNode
            ' The Name is parsed as the Nr and the row is fetched again, so Category and Kind come
            ' from the database rather than from the node's position in the tree.
            lNode = CLng(F.GVal(cNodeX.Name))
            rtn = FindADORecord(0, 1, rs, "Chart of Accounts", "Nr", lNode, "", False)
            If rs.Count > 0 Then
                nCategory = rs(0)("Category")
                nKind = rs(0)("Kind")

                ' In Category 5, btn7 (the link dialog in tsb_Click) is enabled for every Kind
                ' except 0, and btn3 (delete) is always disabled. btn5 is not touched here, so it
                ' keeps the state the previous selection left.
                Select Case nCategory
                    '*******This portion will define if there is going to be a delete button
                    '*******We are going to have the delete button disabled in case that the record
                    '*******is already being used as a Parent of another records
                    '*******And also in case that it is a logical or physical account
                    '*******We are going to have the options of the FavoritesMLG001 disabled for the groups
                    '*******And also for the Departments/Projects
                    Case 5
                        'Here We are going to put the logic to enable the buttonLink
                        'Because this logic is the one that it is going to make
                        'enable or disable the TooButton just in case that it is
                        'a Company TooButton we are going to have this option enabled
                        Select Case nKind
                            Case 0
                                btn7.Enabled = False
                            Case Else
                                btn7.Enabled = True
                        End Select
                        btn3.Enabled = False
                    ' For every other category btn7 is off. A node with children, or any root,
                    ' gets btn3 and btn5 disabled, GLShown(..., False) and g_sTSB 5. A childless
                    ' node below the root gets both buttons enabled, GLShown(..., True) and g_sTSB
                    ' 6. Example: an account leaf at level 2 leads to 6 with both buttons on, and
                    ' an empty category root leads to 5 with both off. The values 5 and 6 are the
                    ' ones AddLine accepts.
                    Case Else
                        btn7.Enabled = False
                        ' With no active MDI child, ActiveMdiChild is Nothing and reading Name
                        ' throws. The Catch then ends the handler after btn7 has been disabled but
                        ' before btn3 and btn5 change.
                        sCurForm = frmMain.ActiveMdiChild.Name

                        ' GetNodeCount(False) counts only direct children, so a node with one
                        ' child and many grandchildren still counts as 1.
                        nNodeCounter = (sstv.SelectedNode.GetNodeCount(False))

                        If nNodeCounter > 0 Then
                            btn3.Enabled = False
                            btn5.Enabled = False
                            Call GLShown(sCurForm, False)
                            globalVarsGL.g_sTSB = 5
                        Else
                            If sstv.SelectedNode.Level = 0 Then
                                btn3.Enabled = False
                                btn5.Enabled = False
                                GLShown(sCurForm, False)
                                globalVarsGL.g_sTSB = 5
                            Else
                                btn3.Enabled = True
                                btn5.Enabled = True
                                GLShown(sCurForm, True)
                                globalVarsGL.g_sTSB = 6
                            End If
                        End If


                End Select
            End If

            cNodeX = Nothing
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The value obtained from the sender's name through F.GVal picks the action: "0" close, "2"
    ''' edit, "3" delete, "4" show the chart after its own access check, "5" copy, "6" add an
    ''' account, "7" open the link dialog. Anything else only toggles the cursor and the busy flag.
    ''' </summary>
    Private Sub tsb_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn0.Click, btn2.Click, btn4.Click, btn5.Click, btn7.Click, btn1.Click, btn3.Click

        '****************************************************************************************************************
        'DESCRIPTION: This is the event procedure that is going to run everytime an user clicks on the options of a menubar
        'PARAMETERS:
        'RETURNS:
        'EXAMPLE CALL:
        '****************************************************************************************************************
        Try
            Dim sItem As String
            Dim sSecurity As String
            Dim rs As DataView
            rs = New DataView
            Dim lNode As Long
            Dim cNodeX As TreeNode
            Dim sDescription, sCode As String
            Dim rtn As Boolean

            '****If the menubars are already busy then we are not going to let the user click anthing use at this time
            If bBusy = True Then Exit Sub
            ' bBusy is set before any action and cleared both on the normal path and in the Catch.
            ' A call that arrives while another handler holds the flag returns at the check above
            ' without doing anything.
            bBusy = True
            Cursor = Cursors.WaitCursor

            ' Option Compare Text applies to the comparisons below, and any value other than the
            ' listed digits falls through every branch.
            sItem = F.GVal(sender.name)
            If sItem = "0" Then
                CloseForm()
            ElseIf sItem = "2" Then
                EditLine()
            ElseIf sItem = "3" Then
                DeleteLine()
            ElseIf sItem = "4" Then
                sSecurity = "7.80.03.000"
                If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sSecurity, 0, 0) = True Then
                    ' ShowChartAcct(True) runs only when the access right for its own code is
                    ' granted; a refusal ends silently.
                    Call ShowChartAcct(True)
                End If
            ElseIf sItem = "5" Then
                Call CopyLine()

            ElseIf sItem = "6" Then
                Call AddLine(6)
            ElseIf sItem = "7" Then

                ' The link dialog gets the record's Nr and a label in the same "Code -
                ' Description" form as the tree caption. If the row is not found, the label is not
                ' set, but the dialog still opens with that Nr. A DBNull Description or Code makes
                ' the String assignment throw, and the Catch then only resets the cursor and
                ' bBusy.
                rs = New DataView
                cNodeX = sstv.SelectedNode   'Be careful with the Noda Nr because when you organize by name it wont work
                lNode = CLng(F.GVal(cNodeX.Name))
                rtn = FindADORecord(0, 1, rs, "Chart of Accounts", "Nr", lNode, "", False)
                If rs.Count > 0 Then
                    sDescription = rs.Item(0).Item("Description")
                    sCode = rs.Item(0).Item("Code")
                    frmChartLinkGroup.lbl3.Text = sCode & " - " & sDescription
                End If
                frmChartLinkGroup.nChartNR = lNode
                frmChartLinkGroup.ShowDialog()
                frmChartLinkGroup.Dispose()
            End If

            Cursor = Cursors.Default
            bBusy = False
        Catch ex As Exception
            Cursor = Cursors.Default
            bBusy = False
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the selected record after ValidateDelete finds no postings and the user confirms;
    ''' category rows (Kind 0) are never deleted. The database row goes first, then the tree node,
    ''' and bChanged is set so that the close-time updates run. The Finally calls ExitOpenForms for
    ''' the Nr on every path that entered the Try, including the jump to Escape_For. Returns True
    ''' when the body completes, and False after an exception or the Kind 0 exit.
    ''' </summary>
    Public Function DeleteLine() As Boolean

        '****************************************************************************************************************
        'DESCRIPTION:   This sub will delete a whole line
        'PARAMETERS:
        'RETURNS:
        'EXAMPLE CALL:  Call DeleteLine
        '****************************************************************************************************************

        Dim rs As DataView
        rs = New DataView

        Dim rtn As Boolean
        Dim nCount As Short
        Dim lNr As Integer
        Dim nCounter As Integer
        Dim sSecurity As String
        Dim dTotal As Decimal
        Dim sWhere, sSQL, sMessage, arrFields() As String
        Dim nTabIndex As Integer
        Dim nAnswer As Short
        Dim CNodeX As TreeNode
        Dim nParentIndex2 As Short
        Dim nKind As Short
        Dim sChanum As String = String.Empty
        Dim TableMLG001 As String = "MLG001"
        Dim TableMLGTree As String = "MLGTree"
        Dim sCode As String
        Dim bField As Boolean
        Dim nFieldType As Short
        Dim sType As Short

        Try


            CNodeX = sstv.SelectedNode
            lNr = CInt(F.GVal(CNodeX.Name))

            nCounter = sstv.SelectedNode.GetNodeCount(False)
            ' A root has no Parent, so reading Parent.Level throws for a root. The Catch then ends
            ' the call before any lookup, so roots cannot be deleted from here.
            nParentIndex2 = sstv.SelectedNode.Parent.Level

            bField = FindADORecord(0, 1, rs, "Chart of Accounts", "Nr", lNr, "", False)
            If rs.Count > 0 Then
                sCode = Format(rs.Item(0).Item("Code").ToString, "{0}")
                ' The Type column decides which posting columns ValidateDelete searches.
                nFieldType = F.GVal(Format(rs.Item(0).Item("Type").ToString, "{0}"))
                If ValidateDelete(sCode, nFieldType) = True Then
                    sMessage = g_Messages.ShowMessage(6)
                    ' The confirmation defaults to No (vbDefaultButton2), so pressing Enter
                    ' cancels. A No answer calls ClickFunction("CancelTable").
                    nAnswer = MsgBox(sMessage, vbQuestion + vbYesNo + vbDefaultButton2, Text)
                    If nAnswer = vbYes Then
                        If rs.Count > 0 Then
                            nKind = rs.Item(0).Item("Kind")
                            ' sChanum keeps the account code because sCode is reused just below
                            ' for the access-right code.
                            sChanum = rs.Item(0).Item("Code")
                            Select Case nKind
                                Case 0
                                    ' Category rows leave through Escape_For without deleting. The
                                    ' jump out of the Try still runs the Finally, and the function
                                    ' returns False.
                                    GoTo Escape_For
                                Case 1, 2, 3
                                    'Here It brings the security rights for the Category
                                    sCode = "7.80.03.003"
                                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sCode, 0, 0) = True Then
                                        If g_DataEx.IsItOkayToEnter("Chart of Accounts", Format(lNr, ""), bMango) = True Then
                                            'Instead of deleting right away I was assigning the new sstv.SelectedNode
                                            'but that is why because I found out that there is more than one occurrence at the
                                            'time that you are deleting a node. And why is that? The First time the node is
                                            'Then deleted
                                            'Then found out there is another one node to be deleted
                                            'First time, there is not but the second time does, and that is why it,
                                            'is finding and already deleted node, so for that reason we are going to assign
                                            'sstv.SelectedNode before deleting it
                                            If CNodeX.NextNode IsNot Nothing Then
                                                nKind = CNodeX.NextNode.Index
                                            ElseIf CNodeX.PrevNode IsNot Nothing Then
                                                nKind = CNodeX.PrevNode.Index
                                            Else
                                                nKind = CNodeX.Parent.Index
                                            End If
                                            If rs.Count <> 0 Then
                                                nCount = 0
                                                ' arrWhere holds one name/value pair whose Value
                                                ' carries the operator and the number as text. For
                                                ' Nr 42 the entry is Name "Nr" with Value " = 42".
                                                ReDim arrWhere(nCount)
                                                arrWhere(nCount).Name = "Nr"
                                                arrWhere(nCount).Value = " = " & Format(lNr, "")
                                                BLLDF.DeleteData(1, "Chart of Accounts", arrWhere)
                                            End If

                                            ' The node is removed only after DeleteData. If
                                            ' DeleteData throws, the Catch skips the removal and
                                            ' the node stays visible.
                                            sstv.SelectedNode.Remove()
                                            CNodeX = Nothing
                                            ' Setting bChanged makes CloseForm or FormClosing run
                                            ' UpdateMLG001, UpdateChartCat and CreateMLGTree
                                            ' later.
                                            bChanged = True
                                            rtn = g_DataEx.ExitOpenForms("Chart of Accounts", Format(lNr, ""), "")
                                        End If
                                    End If
                                Case 4
                                    'Here It brings the security rights for the Account
                                    sCode = "7.80.03.003"
                                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sCode, 0, 0) = True Then
                                        If g_DataEx.IsItOkayToEnter("Chart of Accounts", Format(lNr, ""), bMango) = True Then
                                            If CNodeX.NextNode IsNot Nothing Then
                                                nKind = CNodeX.NextNode.Index
                                            ElseIf CNodeX.PrevNode IsNot Nothing Then
                                                nKind = CNodeX.PrevNode.Index
                                            Else
                                                nKind = CNodeX.Parent.Index
                                            End If

                                            If rs.Count <> 0 Then
                                                nCount = 0
                                                ReDim arrWhere(nCount)
                                                arrWhere(nCount).Name = "Nr"
                                                arrWhere(nCount).Value = " = " & Format(lNr, "")
                                                BLLDF.DeleteData(1, "Chart of Accounts", arrWhere)
                                                Try
                                                    ' Accounts also lose their rows in MLG001 and
                                                    ' MLGTree that match on Chanum. Single quotes in the
                                                    ' code are doubled, so a code such as A'1 becomes
                                                    ' 'A''1' and stays one literal. A g_nDatabaseType of
                                                    ' 0 takes the "DELETE * FROM" form; any other value
                                                    ' takes plain "DELETE FROM".
                                                    If g_nDatabaseType = 0 Then sSQL = "DELETE * FROM " & TableMLG001 & " WHERE " Else sSQL = "DELETE FROM " & TableMLG001 & " WHERE "

                                                    sSQL = sSQL & "((Chanum = '" & Replace(sChanum, "'", "''") & "'))"

                                                    BLLDF.ExecuteSQL(1, sSQL)
                                                Catch err As Exception
                                                    'WhoKnows
                                                End Try
                                                ' Each of these two deletes has its own Try, so a
                                                ' failure on MLG001 stops neither the MLGTree delete
                                                ' nor the node removal.
                                                Try
                                                    If g_nDatabaseType = 0 Then sSQL = "DELETE * FROM " & TableMLGTree & " WHERE " Else sSQL = "DELETE FROM " & TableMLGTree & " WHERE "
                                                    sSQL = sSQL & "((Chanum = '" & Replace(sChanum, "'", "''") & "'))"

                                                    BLLDF.ExecuteSQL(1, sSQL)
                                                Catch err As Exception
                                                    'WhoKnows
                                                End Try
                                            End If

                                            sstv.SelectedNode.Remove()
                                            CNodeX = Nothing
                                            bChanged = True
                                            rtn = g_DataEx.ExitOpenForms("Chart of Accounts", Format(lNr, ""), "")
                                            bChanged = True
                                        End If
                                    End If
                            End Select
                        End If
                    Else
                        ' ClickFunction("CancelTable") runs only when the user answers No; a
                        ' failed ValidateDelete has already shown its own message.
                        Call ClickFunction("CancelTable")
                    End If
                End If
            End If

            CNodeX = Nothing


            Return True
        Catch ex As Exception
        Finally
            ' With no selection, lNr is still 0, so the key passed here is "0".
            rtn = g_DataEx.ExitOpenForms("Chart of Accounts", Format(lNr, ""), "")
        End Try

Escape_For:

    End Function

    ''' <summary>
    ''' Returns True only when no posting refers to the code. Otherwise it shows message 307 and
    ''' returns False. Any exception also yields False, because bReturn starts False and is set only
    ''' at the end.
    ''' </summary>
    Private Function ValidateDelete(ByVal sWhat As String, ByVal nWhatType As Integer) As Boolean

        '****************************************************************************************************************
        'DESCRIPTION:   This function checks if the record is valid for deletion
        'PARAMETERS:
        'RETURNS:
        'EXAMPLE CALL:  Call ValidateDelete (sWhat, nWhatType)
        '****************************************************************************************************************
        Dim rs As DataView
        Dim rs1 As DataView
        Dim rs2 As DataView
        rs = New DataView
        rs1 = New DataView
        rs2 = New DataView
        Dim sMessage, sSQL, sField As String
        Dim dDate1, dDate2 As Date
        Dim bDumTemp, bReturn As Boolean
        Dim bDateGiven, bDateGiven1, bWarning As Boolean, nIndex As Integer
        Dim dDateFiscal1, dDateFiscal2 As Date
        Dim rtn As Boolean
        Dim sWhatSQL As String
        Try


            ' The first MLG000 row supplies two date ranges. With no MLG000 row, rs(0) throws and
            ' the whole check returns False, so nothing can be deleted.
            rtn = FindADORecord(0, 1, rs, "MLG000", "", "", "", False)

            ' sWhatSQL doubles single quotes for the hand-built queries, while the FindADORecord
            ' calls receive the raw sWhat.
            sWhatSQL = Replace(sWhat, "'", "''")

            '****************************************************************************************************
            'This portion of code will define if you have an actual starting and ending date entered
            'so there is going to be a limit to what to consider in case date was not given
            '****************************************************************************************************
            If IsDate(rs(0)("AccCalendarStartP")) = True Then
                ' A range counts only when both its start and its end parse as dates; otherwise
                ' its flag stays False and the matching dated query is skipped.
                dDateFiscal1 = CDate(rs(0)("AccCalendarStartP"))
                If IsDate(rs(0)("AccCalendarEndP")) = True Then
                    dDateFiscal2 = CDate(rs(0)("AccCalendarEndP"))
                    bDateGiven = True
                End If
            End If

            If IsDate(rs(0)("AccCalendarStart")) = True Then
                dDate1 = CDate(rs(0)("AccCalendarStart"))
                If IsDate(rs(0)("AccCalendarEnd")) = True Then
                    dDate2 = CDate(rs(0)("AccCalendarEnd"))
                    bDateGiven1 = True
                End If
            End If

            '********************************************************************************************************
            'This IF will valdiate only if you are deleting a department
            '********************************************************************************************************
            Select Case nWhatType

                ' Type 5 searches BkgCC, type 6 BkgCO, and every other type Bkgacctnum. In MLG005T
                ' any matching row counts. In MLG005 the dated queries count only rows whose
                ' Bkgentrydate falls in one of the two ranges, with Between including both ends.
                Case 5, 6
                    If nWhatType = 5 Then
                        sField = "BkgCC"
                    Else
                        sField = "BkgCO"
                    End If

                    ' A Count query always returns one row, so rs2(0)(0) is the number of matches,
                    ' and any value above 0 sets the warning.
                    sSQL = "SELECT Count(MLG005T.Bkgvoucher) AS CountOfBkgvoucher From MLG005T WHERE (((MLG005T." & sField & ")='" & sWhatSQL & "'));"

                    Err.Number = 0

                    rs2 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                    If Err.Number = 0 Then
                        If rs2(0)(0) > 0 Then
                            bWarning = True
                        End If
                    End If

                    ' Each further query runs only while no warning has been found, so the checks
                    ' stop at the first hit.
                    If bWarning = False And bDateGiven = True Then
                        If g_nDatabaseType = 1 Then
                            ' A g_nDatabaseType of 1 wraps each date in CONVERT(DATETIME, ...,
                            ' 101), SQL Server's month/day/year style; other types use #...#
                            ' literals. The format "MM\/dd\/yyyy" escapes the slashes, so they
                            ' stay slashes whatever the current culture's date separator.
                            sSQL = "SELECT Count(MLG005." & sField & ") AS CountOf" & sField & " From MLG005 WHERE (((MLG005." & sField & ")='" & sWhatSQL & "') AND ((MLG005.Bkgentrydate) Between CONVERT(DATETIME,'" & Format$(dDateFiscal1, "MM\/dd\/yyyy") & "',101) And CONVERT(DATETIME,'" & Format$(dDateFiscal2, "MM\/dd\/yyyy") & "',101)));"
                        Else
                            sSQL = "SELECT Count(MLG005." & sField & ") AS CountOf" & sField & " From MLG005 WHERE (((MLG005." & sField & ")='" & sWhatSQL & "') AND ((MLG005.Bkgentrydate) Between #" & Format$(dDateFiscal1, "MM\/dd\/yyyy") & "# And #" & Format$(dDateFiscal2, "MM\/dd\/yyyy") & "#));"
                        End If
                        rs2 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

                        If Err.Number = 0 Then
                            If rs2(0)(0) > 0 Then
                                bWarning = True
                            End If
                        End If
                    End If

                    If bWarning = False And bDateGiven1 = True Then
                        If g_nDatabaseType = 1 Then
                            sSQL = "SELECT Count(MLG005." & sField & ") AS CountOf" & sField & " From MLG005 WHERE (((MLG005." & sField & ")='" & sWhatSQL & "') AND ((MLG005.Bkgentrydate) Between CONVERT(DATETIME,'" & Format$(dDate1, "MM\/dd\/yyyy") & "',101) And CONVERT(DATETIME,'" & Format$(dDate2, "MM\/dd\/yyyy") & "',101)));"
                        Else
                            sSQL = "SELECT Count(MLG005." & sField & ") AS CountOf" & sField & " From MLG005 WHERE (((MLG005." & sField & ")='" & sWhatSQL & "') AND ((MLG005.Bkgentrydate) Between #" & Format$(dDate1, "MM\/dd\/yyyy") & "# And #" & Format$(dDate2, "MM\/dd\/yyyy") & "#));"
                        End If

                        rs2 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                        If Err.Number = 0 Then
                            If rs2(0)(0) > 0 Then
                                bWarning = True
                            End If
                        End If
                    End If

                Case Else
                    'This is basically for Assets and Liabilities
                    'Since Ttransactions (MLG005T) is being read first because is the table with most transactions, then, if the GlItemNumber is found
                    'Then, the system won't search for the ussage of that Code anymore
                    If g_nDatabaseType = 1 Then
                        ' For all other types, FindADORecord looks for any posting with this
                        ' account number, first in MLG005T and only when none is there in MLG005.
                        ' A g_nDatabaseType of 1 passes the code as is; other types add the "::"
                        ' prefix that ReturnFilter also uses.
                        bDumTemp = FindADORecord(0, 1, rs1, "MLG005T", "Bkgacctnum", sWhat, "", False)
                    Else
                        bDumTemp = FindADORecord(0, 1, rs1, "MLG005T", "Bkgacctnum", "::" & sWhat, "", False)
                    End If

                    If rs1.Count <> 0 Then
                        Beep()
                        bWarning = True
                    Else
                        If g_nDatabaseType = 1 Then
                            bDumTemp = FindADORecord(0, 1, rs1, "MLG005", "Bkgacctnum", sWhat, "", False)
                        Else
                            bDumTemp = FindADORecord(0, 1, rs1, "MLG005", "Bkgacctnum", "::" & sWhat, "", False)
                        End If

                        If rs1.Count <> 0 Then
                            Beep()
                            bWarning = True
                        End If
                    End If

                    If bWarning = False And bDateGiven = True Then
                        If g_nDatabaseType = 1 Then
                            sSQL = "SELECT Count(MLG005.Bkgacctnum) AS CountOfBkgacctnum From MLG005 WHERE (((MLG005.Bkgacctnum)='" & sWhatSQL & "') AND ((MLG005.Bkgentrydate) Between CONVERT(DATETIME,'" & Format$(dDateFiscal1, "MM\/dd\/yyyy") & "',101) And CONVERT(DATETIME,'" & Format$(dDateFiscal2, "MM\/dd\/yyyy") & "',101)));"
                        Else
                            sSQL = "SELECT Count(MLG005.Bkgacctnum) AS CountOfBkgacctnum From MLG005 WHERE (((MLG005.Bkgacctnum)='" & sWhatSQL & "') AND ((MLG005.Bkgentrydate) Between #" & Format$(dDateFiscal1, "MM\/dd\/yyyy") & "# And #" & Format$(dDateFiscal2, "MM\/dd\/yyyy") & "#));"
                        End If
                        rs2 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

                        If Err.Number = 0 Then
                            If rs2(0)(0) > 0 Then
                                bWarning = True
                            End If
                        End If
                    End If

                    If bWarning = False And bDateGiven1 = True Then
                        If g_nDatabaseType = 1 Then
                            sSQL = "SELECT Count(MLG005.Bkgacctnum) AS CountOfBkgacctnum From MLG005 WHERE (((MLG005.Bkgacctnum)='" & sWhatSQL & "') AND ((MLG005.Bkgentrydate) Between CONVERT(DATETIME,'" & Format$(dDate1, "MM\/dd\/yyyy") & "',101) And CONVERT(DATETIME,'" & Format$(dDate2, "MM\/dd\/yyyy") & "',101)));"
                        Else
                            sSQL = "SELECT Count(MLG005.Bkgacctnum) AS CountOfBkgacctnum From MLG005 WHERE (((MLG005.Bkgacctnum)='" & sWhatSQL & "') AND ((MLG005.Bkgentrydate) Between #" & Format$(dDate1, "MM\/dd\/yyyy") & "# And #" & Format$(dDate2, "MM\/dd\/yyyy") & "#));"
                        End If

                        rs2 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                        If Err.Number = 0 Then
                            If rs2(0)(0) > 0 Then
                                bWarning = True
                            End If
                        End If
                    End If
            End Select

            ' A hit beeps and shows message 307. A hit found through FindADORecord has already
            ' beeped once above, so that case sounds twice.
            If bWarning = True Then
                Beep()
                sMessage = g_Messages.ShowMessage(307)
                MsgBox(sMessage, vbExclamation, Text)
            Else
                bReturn = True
            End If
        Catch ex As Exception
        End Try

        Return bReturn
    End Function

    ''' <summary>
    ''' Shown fires once after the first display, so ClickFunction("ChartAccountStart") runs after
    ''' Load has built the tree and set the captions.
    ''' </summary>
    Private Sub frmChartOfAcct_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try
            Call ClickFunction("ChartAccountStart")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The Delete key calls DeleteLine directly, not through tsb_Click, so it skips the bBusy guard
    ''' and the wait cursor. It still needs btn3 enabled, which AfterSelect grants only to childless
    ''' nodes below the root outside Category 5.
    ''' </summary>
    Private Sub sstv_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles sstv.KeyDown
        Try
            If btn3.Enabled = True Then
                ' The Enter key goes through tsb_Click with btn2, exactly like a double-click.
                If e.KeyCode = Keys.Delete Then Call DeleteLine()
            End If
            If e.KeyCode = Keys.Enter Then
                Try
                    If btn2.Enabled = True Then Call tsb_Click(btn2, e)
                Catch er As Exception
                End Try
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' tsm0 maps to AddLine(5), the empty group dialog, and tsm1 maps to AddLine(6), the empty
    ''' account dialog.
    ''' </summary>
    Private Sub mnu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsm0.Click, tsm1.Click

        '****************************************************************************************************************
        'DESCRIPTION: When the user right clicks on the tree, and, chooses one of the options, the mnu_click event run the
        'following procedure
        'PARAMETERS:
        'RETURNS:
        'EXAMPLE CALL:
        '****************************************************************************************************************
        Try
            Dim sItem As String

            '****If the menubars are already busy then we are not going to let the user click anthing use at this time
            If bBusy = True Then Exit Sub
            ' This handler shares bBusy with tsb_Click and btn_Click, so a menu action is refused
            ' while one of those is running. Here the flag is cleared only on the normal path.
            bBusy = True
            Cursor = Cursors.WaitCursor

            sItem = F.GVal(sender.name)
            If sItem = "0" Then
                AddLine(5)
            ElseIf sItem = "1" Then
                AddLine(6)
            End If

            Cursor = Cursors.Default
            bBusy = False
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' btn9 adds a group and btn8 adds an account, through the same AddLine values as the context
    ''' menu, and under the same bBusy guard.
    ''' </summary>
    Private Sub btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn9.Click, btn8.Click

        '****************************************************************************************************************
        'DESCRIPTION: If a user clicks on the TSB instead of the menu then, the system is goinmg to run the following
        'procedure
        'PARAMETERS:
        'RETURNS:
        'EXAMPLE CALL:
        '****************************************************************************************************************

        Try
            Dim sItem As String

            '****If the menubars are already busy then we are not going to let the user click anthing use at this time
            If bBusy = True Then Exit Sub
            bBusy = True
            Cursor = Cursors.WaitCursor

            sItem = F.GVal(sender.name)
            If sItem = "9" Then
                AddLine(5)
            ElseIf sItem = "8" Then
                AddLine(6)
            End If

            Cursor = Cursors.Default
            bBusy = False
        Catch ex As Exception
        End Try
    End Sub

End Class
