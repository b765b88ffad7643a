' Edits how one account's costs are shared out over other accounts, stored as CostSharing rows
' that link a parent account number (CodeNrLink) to a child account number (CodeNr) with a
' Percent. On load the form builds a tree rooted at the account handed over by frmChartAccount or
' frmCostStatementMatrix. That tree shows either stored percents (Tree, ShowTree) or, in turnover
' mode, amounts split by turnover ratio or CO totals (TreeTurnOver and its helpers); a category 4
' account gets a read-only view of where it is shared to (TreeCO). Accounts not yet linked are
' listed in lv0 and lv1. Dropping them on the tree, editing a percent or deleting checked nodes
' checks the percent sums held in node texts, writes the table through SaveData or a DELETE, and
' reloads the lists. Node texts double as state: "Code  Description - p%" holds a node's own
' share, and a trailing " // m%" holds the sum of its children, which the GetPercent family parses
' back.
Option Compare Text
Option Strict Off
Option Explicit On

Public Class frmCostSharing
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Root node of the tree, created by Tree, TreeTurnOver or TreeCO. Many checks compare a node's
    ''' Text with rNode.Text to tell whether that node is the root or a direct child of it.
    ''' </summary>
    Dim rNode As TreeNode
    ''' <summary>
    ''' Drop target set by tv_DragDrop. ValidateExist reads this field rather than its own
    ''' parameter, so it must be set before that call. Other handlers declare a local of the same
    ''' name that hides it.
    ''' </summary>
    Dim nodTarget As TreeNode
    Dim NextTarget As TreeNode
    ''' <summary>
    ''' Records which list the user pressed last; lv_MouseDown sets it. tv_DragDrop reads blv0 to
    ''' choose lv0 or lv1 as the source, and blv1 to refuse CO entries under a pre-CC target.
    ''' </summary>
    Dim blv0 As Boolean
    Dim blv1 As Boolean

    ''' <summary>
    ''' Set by the caller before the form is shown. A value of 4 turns the form into the read-only
    ''' reverse view, and 3 makes the Close button demand 100% sums.
    ''' </summary>
    Public nCategoryCCCO As Short

    ''' <summary>
    ''' Switches IsPreCC between lookup by account code (True) and by account number (False).
    ''' tv_DragDrop resets it before each target check and sets it just before it checks the dragged
    ''' item's code.
    ''' </summary>
    Dim bPreCode As Boolean

    ''' <summary>
    ''' Tells the form who opened it: 0 takes the account from frmChartAccount, 1 from
    ''' frmCostStatementMatrix. Any other value leaves the account number at 0 and the texts empty.
    ''' </summary>
    Public nForm As Short
    ''' <summary>
    ''' Becomes True after any save, percent edit or delete. cmd_Click copies it to
    ''' frmCostStatementMatrix when nForm is 1.
    ''' </summary>
    Dim bSavePercent As Boolean
    ''' <summary>
    ''' Sum of all CO totals from GetTotalCOTotal(True), loaded once in turnover mode. Each CO share
    ''' is its own total divided by this, taken as 0 when either value is 0.
    ''' </summary>
    Dim dCOGrandTotal As Double
    ''' <summary>
    ''' Selects turnover mode. Nodes then show amounts ("== value") instead of entered percents, and
    ''' the percent edit in the context menu is disabled.
    ''' </summary>
    Public bCalcMethod As Boolean
    ''' <summary>
    ''' In turnover mode, selects the turnover-ratio split for the first level. In both modes it
    ''' also hides accounts flagged preCC from the lists.
    ''' </summary>
    Public bpreCC As Boolean
    Dim m_node As TreeNode

    ''' <summary>
    ''' Restores the default cursor each time the form becomes active. tv_DragDrop sets a wait
    ''' cursor, and some of its exits return before resetting it.
    ''' </summary>
    Private Sub frmCostSharing_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try
            Cursor = Cursors.Default
        Catch exc As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Escape closes the form without the 100% checks that the Close button makes. While a child
    ''' control has focus, keys reach this handler only when KeyPreview is on.
    ''' </summary>
    Private Sub frmCostSharing_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()

    End Sub

    ''' <summary>
    ''' Steps run in this order: labels, list columns, tree, then lists. LoadListTable hides
    ''' accounts already linked in CostSharing, and that includes any links removed by the delete
    ''' below. Any exception ends loading silently and leaves the remaining steps undone.
    ''' </summary>
    Private Sub frmCostSharing_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
        If globalvars.g_bLngFileOK Then
            ShowLabelsGL(Me)
            ShowMenuLabels()
        End If

        lv0.Columns.Add("Code", 50, HorizontalAlignment.Left)
        lv0.Columns.Add("Description", 250, HorizontalAlignment.Left)
        lv1.Columns.Add("Code", 50, HorizontalAlignment.Left)
        lv1.Columns.Add("Description", 150, HorizontalAlignment.Left)


        ' A category 4 (CO) account only shows, read-only, which accounts it is shared into; the
        ' tree and both lists are disabled.
        If nCategoryCCCO = 4 Then
            lv0.Enabled = False
            lv1.Enabled = False
            tv.Enabled = False
            TreeCO()
        Else
            lv0.Enabled = True
            lv1.Enabled = True
            tv.Enabled = True
            Dim Add As String
            Dim sCode As String
            ' When the chart form asks for it, every CostSharing row whose parent is the account
            ' on frmChartAccount is deleted before the tree is built, so the tree starts without
            ' children. The account number is taken from frmChartAccount even when nForm is 1.
            If frmChartAccount.bCalcMethodSend Then
                sCode = frmChartAccount.lblNr.Text
                Add = "DELETE FROM CostSharing WHERE (CodeNrLink) = " & sCode & " "
                BLLDF.ExecuteSQL(1, Add)
            End If

            ' dCOGrandTotal must be loaded before TreeTurnOver runs, because ShowTreeTurnOver
            ' divides each CO total by it.
            If bCalcMethod Then
                dCOGrandTotal = GetTotalCOTotal(True)
                TreeTurnOver()
            Else
                Tree()
            End If
        End If

            ' lv0 receives category 3 accounts and lv1 category 4 accounts, which are the CO
            ' accounts that IsCO tests for.
            LoadListTable(0, 3)
            LoadListTable(1, 4)
        Catch exc As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Builds the reverse view for a CO account. The root is the account from frmChartAccount,
    ''' keyed "a" plus its number, and ShowTreeCO adds the accounts it is shared into.
    ''' </summary>
    Private Sub TreeCO()
        Try
            Dim nNr As Integer
            Dim sCode As String
            Dim sDescription As String
            Dim sWhat As String
            Dim sKey As String
            nNr = CInt(frmChartAccount.lblNr.Text)
            sCode = frmChartAccount.txt0.Text
            sDescription = frmChartAccount.txt1.Text
            sWhat = sCode & "  " & sDescription
            ' Key prefix "a" marks the root. GetAccountText strips a leading non-digit, so the
            ' prefix does not disturb later account lookups.
            sKey = "a" & nNr
            rNode = tv.Nodes.Add(sKey, sWhat, 1)
            ShowTreeCO(CShort(nNr), rNode)
            rNode.ExpandAll()
        Catch exc As Exception

        End Try


    End Sub
    ''' <summary>
    ''' Unlike ShowTree, this matches rows on CodeNr. It therefore finds the parents this account is
    ''' shared to, and the child nodes carry CodeNrLink. It does not recurse.
    ''' </summary>
    Private Sub ShowTreeCO(ByVal nNr As Short, ByVal nodeWhat As TreeNode, Optional ByVal bFlag As Boolean = False)
        Dim sAdd As String = String.Empty
        Dim dTemp As Double
        Dim Temp As New DataView
        Dim nodChild As TreeNode
        Dim nNrTemp As Short
        Dim nCount As Short
        Dim sNr As String
        Dim sKey As String
        Dim sWhat As String
        Dim sCode As String

        Try
            ' The join uses CodeNr, so every row joins to the same account, the one given in nNr.
            sAdd = "SELECT * FROM CostSharing "
            sAdd = sAdd & "INNER JOIN [Chart of Accounts] ON CostSharing.CodeNr = [Chart of Accounts].Nr "
            sAdd = sAdd & "WHERE (CostSharing.CodeNr = " & nNr & ") "
            sAdd = sAdd & "ORDER By [Chart of Accounts].Code;"

            Temp = BLLDF.ExecuteDataTable(1, sAdd).DefaultView
            ' If no row links this account to a parent, the node keeps the code and description
            ' that TreeCO wrote.
            If Temp.Count <> 0 Then
                sWhat = F.GVal(nodeWhat.Name)
                sKey = "a" & sWhat
                sWhat = GetAccountText(sWhat)
                ' bFlag appends the node's own percent, read from its current text, and a fixed "
                ' // 100%". TreeCO calls without the flag.
                If bFlag Then
                    sCode = nodeWhat.Text
                    dTemp = GetPercent(sCode)
                    sWhat = sWhat & " - " & dTemp & "% // 100%"
                Else
                    sWhat = sWhat
                End If
                nodeWhat.Text = sWhat

                ' Each linking account becomes a child keyed "b" plus its number, with text "Code
                ' Description - p%".
                For nCount = 0 To Temp.Count - 1
                    nNrTemp = Format(Temp.Item(nCount)("CodeNrLink").ToString(), "{0}")
                    dTemp = Format(Temp.Item(nCount)("Percent").ToString(), "{0}")
                    sWhat = GetAccountText(nNrTemp)
                    sWhat = sWhat & " - " & dTemp & "%"
                    sNr = "b" & nNrTemp
                    ' With bFlag the child goes under the root's child whose key equals
                    ' nodeWhat.Name; otherwise it goes straight under the root.
                    If bFlag Then
                        nodChild = tv.Nodes.Item(0).Nodes.Item(nodeWhat.Name).Nodes.Add(sNr, sWhat, 1)
                    Else
                        nodChild = tv.Nodes.Item(0).Nodes.Add(sNr, sWhat, 1)
                    End If
                Next nCount

            End If
        Catch exc As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Replaces each top-level menu caption whose name starts with "mnu" by the text stored for
    ''' this form and item in the language file. The current caption is kept when the file has no
    ''' entry.
    ''' </summary>
    Private Sub ShowMenuLabels()
        Dim nCount As Integer
        Dim objMnu As Object
        Dim sWhat As String

        Try
            For nCount = 0 To mnu.Items.Count - 1
                ' A name shorter than three characters makes Substring throw. The Catch then ends
                ' the whole loop and leaves later items unchanged.
                If mnu.Items.Item(nCount).Name.Substring(0, 3) = "mnu" Then
                    objMnu = mnu.Items.Item(nCount)
                    'Change captions for the menus
                    sWhat = profile.ReadProfileString(Me.Name, objMnu.name, globalVarsGL.g_sGLFrmLngFile)
                    If sWhat = "" Then sWhat = objMnu.Text
                    objMnu.Text = sWhat
                End If
            Next nCount

        Catch exc As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Builds the percent tree. The root text is the code and description with " - 0%", which
    ''' GetPercent reads as 0 until ShowTree writes the real sum of the child percents.
    ''' </summary>
    Private Sub Tree()
        Dim nNr As Integer
        Dim sCode As String = String.Empty
        Dim sDescription As String = String.Empty
        Dim sWhat As String
        Dim sKey As String
        Try

            If nForm = 0 Then '  this is called from an account
                nNr = CInt(frmChartAccount.lblNr.Text)
                sCode = frmChartAccount.txt0.Text
                sDescription = frmChartAccount.txt1.Text

            ElseIf nForm = 1 Then 'This is called from Cost Summary Matrix
                nNr = frmCostStatementMatrix.nNr
                sCode = frmCostStatementMatrix.sCode
                sDescription = frmCostStatementMatrix.sDes
            End If
            sWhat = sCode & "  " & sDescription & " - 0%"
            sKey = "a" & nNr
            rNode = tv.Nodes.Add(sKey, sWhat, 1)
            ' ShowTree fills in the children and replaces the root text when links exist.
            ShowTree(CShort(nNr), rNode)
            rNode.ExpandAll()

        Catch exc As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Builds the turnover tree. The root shows the account's turnover as "Code  Description ==
    ''' amount" instead of a percent.
    ''' </summary>
    Private Sub TreeTurnOver()
        Dim dTurnOver As Double
        Dim nNr As Integer
        Dim sCode As String = String.Empty
        Dim sDescription As String = String.Empty
        Dim sWhat As String
        Dim sKey As String
        Try

            If nForm = 0 Then '  this is called from an account
                nNr = CInt(frmChartAccount.lblNr.Text)
                sCode = frmChartAccount.txt0.Text
                sDescription = frmChartAccount.txt1.Text

            ElseIf nForm = 1 Then 'This is called from Cost Summary Matrix
                nNr = frmCostStatementMatrix.nNr
                sCode = frmCostStatementMatrix.sCode
                sDescription = frmCostStatementMatrix.sDes
            End If
            dTurnOver = GetTurnOver1(nNr)
            ' Passing the value through the "Standard" format and back into a Double rounds it to
            ' two decimals.
            dTurnOver = Format(dTurnOver, "Standard")
            sWhat = sCode & "  " & sDescription & " == " & dTurnOver
            sKey = "a" & nNr
            rNode = tv.Nodes.Add(sKey, sWhat, 1)

            ' With bpreCC the first level is split by turnover ratio, otherwise by CO totals.
            ' bCalcMethod is already True on both call paths that reach here.
            If bCalcMethod Then
                If bpreCC Then
                    ShowTreeTurnOverPreCC(CShort(nNr), rNode)
                Else
                    ShowTreeTurnOver(CShort(nNr), rNode)
                End If
            End If
            

            rNode.ExpandAll()

        Catch exc As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Reads the children of nNr (rows with CodeNrLink = nNr), rewrites nodeWhat's text with their
    ''' percent sum, adds one child node per row and recurses into each child with bFlag set. With
    ''' bFlag the node keeps its own percent before the sum; without it (the root) only the sum is
    ''' shown. Example: rows of 40 and 60 under the root give the root text "Code  Description -
    ''' 100%".
    ''' </summary>
    Private Sub ShowTree(ByVal nNr As Short, ByVal nodeWhat As TreeNode, Optional ByVal bFlag As Boolean = False)
        Dim sAdd As String
        Dim dTemp As Double = 0
        Dim Temp As New DataView
        Dim nodChild As TreeNode
        Dim nNrTemp As Short
        Dim nCount As Short
        Dim sCode As String
        Dim sKey As String
        Dim sWhat As String
        Dim sAll As String
        Try
            sAdd = "SELECT * FROM CostSharing "
            sAdd = sAdd & "INNER JOIN [Chart of Accounts] ON CostSharing.CodeNr = [Chart of Accounts].Nr "
            sAdd = sAdd & "WHERE (CostSharing.CodeNrLink = " & nNr & ") "
            sAdd = sAdd & "ORDER By [Chart of Accounts].Code;"

            Temp = BLLDF.ExecuteDataTable(1, sAdd).DefaultView
            ' With no rows, nodeWhat and its text stay untouched, and the recursion ends there.
            If Temp.Count <> 0 Then
                sCode = F.GVal(nodeWhat.Name)
                sKey = "a" & sCode
                sCode = GetAccountText(sCode)
                dTemp = 0
                ' The first pass sums the stored percents; the second pass builds the child nodes.
                For nCount = 0 To Temp.Count - 1
                    dTemp = dTemp + Format(Temp.Item(nCount).Item("Percent").ToString(), "{0}")
                Next
                If bFlag Then
                    ' The " // m%" part is summed from the rows. GetPercentMore later reads it
                    ' back in the Close and drop checks.
                    sCode = sCode & " - " & GetPercent(nodeWhat.Text) & "% // " & dTemp & "%"
                Else
                    sCode = sCode & " - " & dTemp & "%"
                End If
                nodeWhat.Text = sCode

                For nCount = 0 To Temp.Count - 1
                    nNrTemp = Format(Temp.Item(nCount).Item("CodeNr").ToString(), "{0}")
                    dTemp = Format(Temp.Item(nCount).Item("Percent").ToString(), "{0}")
                    sCode = GetAccountText(nNrTemp)
                    sCode = sCode & " - " & dTemp & "%"
                    ' Children built here are keyed "b" plus the account number, while nodes added
                    ' by a drop use the bare number.
                    sWhat = "b" & nNrTemp
                    ' This lookup runs only among the root's direct children, so a node passed
                    ' with bFlag must have its key there.
                    If bFlag Then
                        nodChild = tv.Nodes.Item(0).Nodes.Item(nodeWhat.Name).Nodes.Add(sWhat, sCode, 1)
                    Else
                        nodChild = tv.Nodes.Item(0).Nodes.Add(sWhat, sCode, 1)
                    End If

                    ' Recursing with bFlag turns each child that has its own children into "Code
                    ' Description - p% // m%".
                    ShowTree(nNrTemp, nodChild, True)
                Next nCount

            End If
        Catch exc As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Splits turnover by ratio under a pre-CC parent. Each child gets its own turnover divided by
    ''' the summed turnover of all children, times the parent's turnover. The children's subtrees
    ''' are built by ShowTreeTurnOver, so the ratio split applies only to this first level.
    ''' </summary>
    Private Sub ShowTreeTurnOverPreCC(ByVal nNr As Short, ByVal nodeWhat As TreeNode, Optional ByVal bFlag As Boolean = False)
        Dim sAdd As String
        Dim dTemp As Double = 0
        Dim Temp As New DataView
        Dim Temp2 As New DataView
        Dim nodChild As TreeNode
        Dim nNrTemp As Short
        Dim nCount As Short
        Dim sCode As String
        Dim sKey As String
        Dim sWhat As String
        Dim dPercent As Double

        Dim dAllTotal As Double
        Dim dTotal As Double
        Try

            sAdd = "SELECT * FROM CostSharing "
            sAdd = sAdd & "INNER JOIN [Chart of Accounts] ON CostSharing.CodeNr = [Chart of Accounts].Nr "
            sAdd = sAdd & "WHERE (CostSharing.CodeNrLink = " & nNr & ") "
            sAdd = sAdd & "ORDER By [Chart of Accounts].Code;"

            Temp = BLLDF.ExecuteDataTable(1, sAdd).DefaultView
            If Temp.Count <> 0 Then

                sCode = F.GVal(nodeWhat.Name)
                sKey = "a" & sCode
                sCode = GetAccountText(sCode)
                ' The parent's turnover, rounded to two decimals, goes into its text as " ==
                ' amount".
                dAllTotal = GetTurnOver1(nNr)
                dAllTotal = Format(dAllTotal, "Standard")
                If bFlag Then
                    sWhat = nodeWhat.Text
                    dPercent = GetPercent(sWhat)
                    sCode = sCode & " - " & dPercent & " == " & dAllTotal
                Else
                    sCode = sCode & " == " & dAllTotal
                End If
                nodeWhat.Text = sCode

                dTotal = 0
                dTemp = 0
                ' First pass: the divisor is the sum of all children's turnovers.
                For nCount = 0 To Temp.Count - 1
                    dTotal = dTotal + GetTurnOver1(Temp.Item(nCount)("CodeNr").ToString())
                Next
                For nCount = 0 To Temp.Count - 1

                    nNrTemp = Format(Temp.Item(nCount)("CodeNr").ToString(), "{0}")
                    sCode = GetAccountText(nNrTemp)
                    Try
                        dTemp = GetTurnOver1(nNrTemp)
                        ' Example: a parent of 1000 with children whose turnovers are 300 and 100
                        ' gives a divisor of 400, so the shares are 750 and 250.
                        dPercent = (dTemp / dTotal * dAllTotal)
                        dPercent = Format(dPercent, "Standard")
                        ' A child with zero turnover shows "n. def." instead of a share. A zero
                        ' divisor makes the Double division give a non-finite value rather than
                        ' throw.
                        If dTemp = 0 Then
                            sCode = sCode & " == " & "n. def."
                        Else
                            sCode = sCode & " == " & dPercent
                        End If
                    Catch exc As Exception

                    End Try

                    sWhat = "b" & nNrTemp
                    If bFlag Then

                        nodChild = tv.Nodes.Item(0).Nodes.Item(nodeWhat.Name).Nodes.Add(sWhat, sCode, 1)
                    Else
                        nodChild = tv.Nodes.Item(0).Nodes.Add(sWhat, sCode, 1)
                    End If

                    ShowTreeTurnOver(nNrTemp, nodChild, True)
                Next nCount

            End If
        Catch exc As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Splits turnover by CO totals. Each child's share is the parent's turnover times the child's
    ''' CO total divided by dCOGrandTotal. The method recurses into every child, so all deeper
    ''' levels use this same split.
    ''' </summary>
    Private Sub ShowTreeTurnOver(ByVal nNr As Short, ByVal nodeWhat As TreeNode, Optional ByVal bFlag As Boolean = False)
        Dim sAdd As String
        Dim dTemp As Double = 0
        Dim Temp As New DataView
        Dim nodChild As TreeNode
        Dim nNrTemp As Short
        Dim nCount As Short
        Dim sCode As String
        Dim sKey As String
        Dim sWhat As String
        Dim dPercent As Double

        Dim dAllTotal As Double

        Dim dTotal As Double
        Try
            sAdd = "SELECT * FROM CostSharing "
            sAdd = sAdd & "INNER JOIN [Chart of Accounts] ON CostSharing.CodeNr = [Chart of Accounts].Nr "
            sAdd = sAdd & "WHERE (CostSharing.CodeNrLink = " & nNr & ") "
            sAdd = sAdd & "ORDER By [Chart of Accounts].Code;"

            Temp = BLLDF.ExecuteDataTable(1, sAdd).DefaultView
            If Temp.Count <> 0 Then

                sCode = F.GVal(nodeWhat.Name)
                sKey = "a" & sCode
                sCode = GetAccountText(sCode)
                dAllTotal = GetTurnOver1(nNr)
                dAllTotal = Format(dAllTotal, "Standard")
                If bFlag Then
                    sWhat = nodeWhat.Text
                    dPercent = GetPercent(sWhat)
                    sCode = sCode & " - " & dPercent & " == " & dAllTotal
                Else
                    sCode = sCode & " == " & dAllTotal
                End If
                nodeWhat.Text = sCode

                For nCount = 0 To Temp.Count - 1
                    nNrTemp = Format(Temp.Item(nCount).Item("CodeNr").ToString(), "{0}")
                    sCode = GetAccountText(nNrTemp)
                    Dim sCO As String
                    Try
                        ' The child's code comes from ReturnCode and its CO total from GetTotalCO.
                        ' An exception here leaves the text as the bare account text.
                        sCO = ReturnCode(nNrTemp, 0)
                        dTotal = GetTotalCO(sCO)
                        ' Both values must be non-zero, otherwise the share is 0. Example: a CO
                        ' total of 50 out of a grand total of 200, under a parent with turnover
                        ' 1000, gives 1000 * 0.25 = 250.
                        If dTotal <> 0 And dCOGrandTotal <> 0 Then
                            dTotal = dTotal / dCOGrandTotal
                        Else
                            dTotal = 0
                        End If
                        dPercent = (dAllTotal * dTotal)
                        dPercent = Format(dPercent, "Standard")
                        sCode = sCode & " == " & dPercent
                    Catch exc As Exception

                    End Try

                    sWhat = "b" & nNrTemp
                    If bFlag Then

                        nodChild = tv.Nodes.Item(0).Nodes.Item(nodeWhat.Name).Nodes.Add(sWhat, sCode, 1)
                    Else
                        nodChild = tv.Nodes.Item(0).Nodes.Add(sWhat, sCode, 1)
                    End If

                    ShowTreeTurnOver(nNrTemp, nodChild, True)
                Next nCount

            End If
        Catch exc As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Reads an account's turnover for the current or the previous calendar period, choosing the
    ''' SQL builder by database type.
    ''' </summary>
    Private Function GetTurnOver(ByVal sCode As String) As Double
        Dim dDateFrom As Date
        Dim dDateUntil As Date
        Dim dTurnOver As Double
        Dim Temp As New DataView
        Dim Temp1 As New DataView
        Dim sModule As String = String.Empty
        Dim Temp2 As New DataView
        Dim sTable As String = String.Empty
        Try
            ' Period bounds come from globalVarsGL. Formatting them with the global date format
            ' and assigning the result back to a Date relies on Option Strict Off.
            If globalVarsGL.g_nActYearCurrent = True Then
                dDateFrom = Format(globalVarsGL.g_dActCalStart, globalvars.g_sDateFormat)
                dDateUntil = Format(globalVarsGL.g_dActCalEnd, globalvars.g_sDateFormat)
            Else
                dDateFrom = Format(globalVarsGL.g_dPrevCalStart, globalvars.g_sDateFormat)
                dDateUntil = Format(globalVarsGL.g_dPrevCalEnd, globalvars.g_sDateFormat)
            End If

            If g_nDatabaseType = 1 Then
                dTurnOver = g_DataFunctions.GetValue(CreateSQL1(dDateFrom, dDateUntil, sCode, True), False)
            Else
                dTurnOver = g_DataFunctions.GetValue(CreateSQL(dDateFrom, dDateUntil, sCode, True), False)
            End If
            GetTurnOver = dTurnOver
        Catch exc As Exception
        End Try

        ' This runs after the Try block, so the temp tables named by company number plus "7" are
        ' dropped whether or not the query succeeded. On failure the function returns 0.
        g_DataFunctionsDB.DeleteTempTables(globalvars.g_lCompanyNr.ToString & "7")

    End Function
    ''' <summary>
    ''' Returns the number after the last "-" in a node text, without the final character (the "%").
    ''' Example: "4100  Rent - 25%" gives the suffix "- 25%", then " 25", then 25. A text without
    ''' any "-" is used whole, and parse errors return 0.
    ''' </summary>
    Private Function GetPercent(ByVal sWhat As String) As Double
        Dim dRet As Double
        Dim dReturn As Double
        Dim nCount As Short
        Dim sTemp As String
        Dim sTempOne As String
        Try

            ' The loop grows a suffix from the right until it starts with "-". A dash inside the
            ' description therefore does not matter, as long as the percent comes last.
            nCount = 1
            Do
                sTemp = F.Right(sWhat, nCount)
                sTempOne = F.Left(sTemp, 1)
                If sTempOne = "-" Then Exit Do
                nCount = nCount + 1
                If nCount > F.Length(sWhat) Then Exit Do
            Loop

            sTemp = Trim(sTemp)
            ' Mid from position 2 with length minus 2 drops the dash and the last character.
            sTemp = Mid(sTemp, 2, F.Length(sTemp) - 2)
            sTemp = Trim(sTemp)
            dRet = F.GVal(sTemp)
            dReturn = dRet
        Catch exc As Exception

        End Try
        Return dReturn

    End Function
    ''' <summary>
    ''' Returns "Code  Description" (two spaces) for an account number. No matching row or an error
    ''' gives an empty string. A leading non-digit is stripped first, so keys such as "a12" or "b12"
    ''' can be passed directly.
    ''' </summary>
    Private Function GetAccountText(ByVal sWhatNr As String) As String
        Dim sReturn As String = String.Empty
        Dim Table As New DataView
        Dim sSQL As String
        Dim sWhat As String
        Try
            If Not IsNumeric(Mid(sWhatNr, 1, 1)) Then
                sWhat = Mid(sWhatNr, 2, F.Length(sWhatNr))
            Else
                sWhat = sWhatNr
            End If

            If g_nDatabaseType = 1 Then
                sSQL = "SELECT Code, Description FROM dbo.[Chart of Accounts] Where ((Nr) = " & sWhat & ")ORDER BY Code"
            Else
                sSQL = "SELECT [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].preCC From [Chart of Accounts] Where (([Chart of Accounts].Nr) = " & Format(sWhat, "") & ") ORDER BY [Chart of Accounts].Code;"
            End If

            Table = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            ' Only the first row is used; the query is ordered by Code.
            If Table.Count <> 0 Then
                sReturn = _
                    (Format(Table.Item(0)("Code").ToString(), "{0}") & _
                    "  " & Format(Table.Item(0)("Description").ToString(), "{0}"))

            End If

        Catch exc As Exception

        End Try
        Return sReturn
    End Function
    ''' <summary>
    ''' Fills lv0 or lv1 (found by the control name "lv" plus nWhatList) with locked Kind 4 accounts
    ''' of category nWhatType that are not yet linked under the current account. One CostSharing
    ''' query per candidate decides whether it is shown. With bpreCC, accounts flagged preCC are
    ''' left out.
    ''' </summary>
    Private Sub LoadListTable(ByVal nWhatList As Short, ByVal nWhatType As Short)
        Dim Temp As New DataView
        Dim sSQL As String
        Dim nCount As Short
        Dim sName As String
        Dim sKey As String
        Dim itmX As ListViewItem
        Dim sWhat(5) As String
        Dim Temp1 As New DataView
        Dim nCodeNrLink As String = String.Empty
        Try

            ' The current account comes from the same caller as the tree does, chosen by nForm 0
            ' or 1.
            If nForm = 0 Then
                'This is called from Chart of account form
                nCodeNrLink = frmChartAccount.lblNr.Text

            ElseIf nForm = 1 Then
                'This is called from Cost Summary Form
                nCodeNrLink = frmCostStatementMatrix.nNr
            End If

            If bpreCC Then
                If g_nDatabaseType = 1 Then
                    sSQL = "SELECT Nr, Code, Description, preCC FROM dbo.[Chart of Accounts] Where (((Category) = " & nWhatType & ") AND ((Kind) = 4) And ((Locked) <> 0) And ((PreCC) = 0)) ORDER BY Code"
                Else
                    sSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].preCC From [Chart of Accounts] Where ((([Chart of Accounts].Category) = " & Format(nWhatType, "") & ") And (([Chart of Accounts].Kind) = 4) And (([Chart of Accounts].Locked) <>0) And (([Chart of Accounts].PreCC) = 0)) ORDER BY [Chart of Accounts].Code;"
                End If
            Else
                If g_nDatabaseType = 1 Then
                    sSQL = "SELECT Nr, Code, Description, preCC FROM dbo.[Chart of Accounts] Where (((Category) = " & nWhatType & ") AND ((Kind) = 4) And ((Locked) <> 0)) ORDER BY Code"
                Else
                    sSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].preCC From [Chart of Accounts] Where ((([Chart of Accounts].Category) = " & Format(nWhatType, "") & ") And (([Chart of Accounts].Kind) = 4) And (([Chart of Accounts].Locked) <>0)) ORDER BY [Chart of Accounts].Code;"
                End If
            End If

            ' Controls.Item by name only finds a list placed directly on the form, not one inside
            ' a container.
            CType(Me.Controls.Item("lv" & nWhatList), ListView).Items.Clear()
            Err.Number = 0
            Temp = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If Err.Number = 0 Then
                nCount = 1
                For nCount = 0 To Temp.Count - 1
                    sName = Format(Temp.Item(nCount)("Nr").ToString(), "{0}")
                    sSQL = "SELECT * FROM CostSharing WHERE ((CodeNrLink) = " & nCodeNrLink & ") and ((CodeNr) = " & sName & ") ORDER BY CodeNr;"
                    Temp1 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                    ' Only accounts with no row linking them to the current account are listed.
                    ' After a save or delete the lists must be reloaded to stay in step with the
                    ' tree.
                    If Temp1.Count = 0 Then
                        ' preCC accounts get "   -   pre" after the description, and this carries
                        ' into node texts built from SubItems(1). The percent parsers still work
                        ' because they use the last "-".
                        If Temp.Item(nCount)("preCC") Then
                            sWhat(1) = Format(Temp.Item(nCount)("Description").ToString(), "{0}") & "   -   pre"
                        Else
                            sWhat(1) = Format(Temp.Item(nCount)("Description").ToString(), "{0}")
                        End If

                        sKey = "z" & Format(Temp.Item(nCount)("Nr").ToString(), "{0}")
                        sWhat(0) = Format(Temp.Item(nCount)("Code").ToString(), "{0}")
                        itmX = New ListViewItem(sWhat)
                        CType(Me.Controls.Item("lv" & nWhatList), ListView).Items.Add(itmX)
                    End If
                Next nCount
            End If

        Catch exc As Exception

        End Try

    End Sub
    ''' <summary>
    ''' cmd0 checks the percent sums and closes the form. cmd1 falls into the empty Case 1 and does
    ''' nothing.
    ''' </summary>
    Private Sub cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click, cmd1.Click
        Dim nWhat As Short
        Dim nodTarget As TreeNode
        Dim dPercent As Double
        Dim nNextWhat As Short
        Dim sWhat As String

        nWhat = F.GVal(sender.name)

        Try

            Select Case nWhat
                Case 0
                    ' The 100% checks apply only in percent mode, only for category 3 accounts,
                    ' and only when the tree holds more than the root.
                    If bCalcMethod = False Then

                        If nCategoryCCCO = 3 Then
                            If tv.GetNodeCount(True) > 1 Then

                                ' Walks the top-level nodes. The root's own percent, read with
                                ' GetPercentMore3, must be exactly 100. Any other top-level node
                                ' carrying " // " must have children summing to exactly 100.
                                For Each nodTarget In tv.Nodes
                                    If nodTarget.Text = rNode.Text Then
                                        dPercent = GetPercentMore3(nodTarget.Text)
                                        If Not dPercent = 100 Then
                                            MsgBox("Parent Node should be 100%", MsgBoxStyle.Information, Me.Text)
                                            Exit Sub
                                        End If
                                    Else
                                        sWhat = nodTarget.Text
                                        nNextWhat = InStr(sWhat, " // ", CompareMethod.Text)
                                        If nNextWhat <> 0 Then
                                            dPercent = GetPercentMore(sWhat)
                                            If Not dPercent = 100 Then
                                                MsgBox("Parent Node should be 100%", MsgBoxStyle.Information, Me.Text)
                                                Exit Sub
                                            End If
                                        End If
                                    End If
                                Next
                            End If
                        End If
                    End If

                    ' The save flag goes back to the matrix form before closing, so that form
                    ' knows whether anything was written.
                    If nForm = 1 Then
                        frmCostStatementMatrix.bSavePercent = bSavePercent
                    End If

                    Me.Close()
                Case 1
            End Select
        Catch exc As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Reads the children's sum m from "... - p% // m%": the suffix after the last "/", minus its
    ''' last character. Example: "4200  IT - 30% // 70%" gives "/ 70%", then " 70", then 70.
    ''' </summary>
    Private Function GetPercentMore(ByVal sWhat As String) As Double
        Dim dRet As Double
        Dim dReturn As Double
        Dim nCount As Short
        Dim sTemp As String
        Dim sTempOne As String
        Try

            nCount = 1
            Do
                sTemp = F.Right(sWhat, nCount)
                sTempOne = F.Left(sTemp, 1)
                If sTempOne = "/" Then Exit Do
                nCount = nCount + 1
                If nCount > F.Length(sWhat) Then Exit Do
            Loop

            sTemp = Trim(sTemp)
            sTemp = Mid(sTemp, 2, F.Length(sTemp) - 2)
            sTemp = Trim(sTemp)
            dRet = F.GVal(sTemp)
            dReturn = dRet
        Catch exc As Exception

        End Try
        Return dReturn

    End Function
    ''' <summary>
    ''' Check propagation reacts only to user clicks. CheckAllChildNodes sets Checked in code, which
    ''' raises this event again with Action Unknown, so the guard keeps it from re-entering.
    ''' </summary>
    Private Sub tv_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tv.AfterCheck
        ' The code only executes if the user caused the checked state to change 
        If e.Action <> TreeViewAction.Unknown Then
            ' Calls the CheckAllChildsNodes method, passing in the sending node and the checked state. 
            If e.Node.Nodes.Count > 0 Then
                Call CheckAllChildNodes(e.Node, e.Node.Checked)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Handles a drop on the tree without reading the dragged data. For each item selected in the
    ''' list chosen by blv0, it validates the target, builds a child node under it, and checks that
    ''' the parent's total stays at or below 100. It removes the node again if not, otherwise it
    ''' saves the link. The lists are reloaded at the end so linked accounts disappear from them.
    ''' </summary>
    Private Sub tv_DragDrop(ByVal sender As System.Object, ByVal E As System.Windows.Forms.DragEventArgs) Handles tv.DragDrop

        Dim nFormat As Integer
        Dim nListWhat As Integer
        Dim nodNodeNew As TreeNode
        Dim nCount As Integer
        Dim dPercent As Double
        Dim dPercent1 As Double
        Dim nTarget As Integer = Nothing
        Dim bFlag As Boolean
        Dim bFlagCO As Boolean
        Dim sWhat As String
        Dim nWhat As Integer
        Dim sPart1 As String
        Dim sPart2 As String
        Dim sTest As String
        Dim sAcc As String = String.Empty
        Dim sSQL As String
        Dim p As System.Drawing.Point
        Dim sKey As String
        Dim dTotalPercent As Double
        Dim bTest As Boolean = False
        Dim dTotalMain As Double
        Dim dTotalSelected As Double
        Dim dTotal As Double
        Dim dRealPercent As Double
        Dim dSelectedParent As Double
        Dim Temp As New DataView
        Dim Temp1 As New DataView
        Dim nCounter As Short
        Dim sCode As String

        Try
            Cursor = Cursors.WaitCursor

            If blv0 Then
                nListWhat = 0
            Else
                nListWhat = 1
            End If
            If tv.Nodes.Count > 0 Then
                ' Drop coordinates are screen coordinates and must be converted before GetNodeAt.
                ' A drop outside any node leaves nodTarget Nothing, and its first use below throws
                ' into the outer Catch.
                p = New System.Drawing.Point(E.X, E.Y)
                p = tv.PointToClient(p)
                nodTarget = tv.GetNodeAt(p)

                ' Every selected item is processed in turn. An early Exit Sub on one item also
                ' skips the items after it and the list reload.
                For nCount = 0 To CType(Me.Controls.Item("lv" & nListWhat), ListView).Items.Count - 1
                    If CType(Me.Controls.Item("lv" & nListWhat), ListView).Items.Item(nCount).Selected = True Then

                        ' A CO account (category 4) can never be a parent.
                        If IsCO(F.GVal(nodTarget.Name)) Then
                            MsgBox("CO are not allowed as main element.", MsgBoxStyle.Information, Me.Text)
                            Exit Sub
                        End If

                        ' bPreCode must be False here so IsPreCC looks the target up by number. It
                        ' is switched on only for the code lookup of the dragged item.
                        bPreCode = False

                        bFlagCO = IsPreCC(F.GVal(nodTarget.Name))
                        ' A pre-CC target accepts only non-pre-CC entries, and only from lv0.
                        If bFlagCO Then
                            If blv1 Then
                                MsgBox("CO are not allowed for pre CC.", MsgBoxStyle.Information, Me.Text)
                                Exit Sub
                            Else
                                bPreCode = True
                                sAcc = CType(Me.Controls.Item("lv" & nListWhat), ListView).Items.Item(nCount).Text
                                If IsPreCC(sAcc) Then
                                    MsgBox("pre CC are not allowed for pre CC.", MsgBoxStyle.Information, Me.Text)
                                    Exit Sub
                                End If
                            End If

                        End If

                        ' A new sub-level is allowed only once the level above is complete.
                        ' Dropping on a child of the root needs the root's own percent at 100;
                        ' deeper targets need their parent's " // " sum at 100. A drop on the root
                        ' itself is not checked here.
                        If Not nodTarget.Parent Is Nothing Then
                            If Not rNode.Text = nodTarget.Parent.Text Then
                                If Not (GetPercentMore(nodTarget.Parent.Text) = 100) Then
                                    MsgBox("Main element should be 100% first before creating a new one.", MsgBoxStyle.Information, Me.Text)
                                    Exit Sub
                                End If
                            Else
                                If Not (GetPercentMore3(nodTarget.Parent.Text) = 100) Then
                                    MsgBox("Main element should be 100% first before creating a new one.", MsgBoxStyle.Information, Me.Text)
                                    Exit Sub
                                End If
                            End If

                        End If


                        ' Refuses a second link between the same parent and child. ValidateExist
                        ' reads the nodTarget field.
                        If Not ValidateExist(nodTarget, CType(Me.Controls.Item("lv" & nListWhat), ListView).Items.Item(nCount).Text) Then
                            MsgBox("Element already exists for this parent element.", MsgBoxStyle.Information, Me.Text)
                            Exit Sub
                        End If

                        ' Strips a leading non-digit from the key so that "a12" compares equal to
                        ' account number 12.
                        If Not IsNumeric(Mid(nodTarget.Name, 1, 1)) Then
                            sTest = Mid(nodTarget.Name, 2, F.Length(nodTarget.Name))
                        Else
                            sTest = nodTarget.Name
                        End If

                        If GetAccountNr(CType(Me.Controls.Item("lv" & nListWhat), ListView).Items.Item(nCount).Text) = sTest Then
                            MsgBox("Element should not be the same as the parent element.", MsgBoxStyle.Information, Me.Text)
                            Exit Sub
                        End If

                        ' In turnover mode the node shows an amount computed from turnovers or CO
                        ' totals, and no percent is asked for.
                        If bCalcMethod Then

                            Try
                                nTarget = F.GVal(nodTarget.Name)
                                dTotalMain = GetTurnOver1(nTarget)

                                sCode = CType(Me.Controls.Item("lv" & nListWhat), ListView).Items.Item(nCount).Text
                                dTotalSelected = GetTurnOver1(GetAccountNr(sCode))


                                ' For a pre-CC target, the new child's share is its turnover over
                                ' the summed turnover of the existing children plus itself, times
                                ' the target's turnover. Example: a target of 1000, existing
                                ' children totalling 300 and a new child of 200 give 200 / 500 *
                                ' 1000 = 400.
                                If bFlagCO Then
                                    nCounter = 0
                                    sSQL = "SELECT * FROM CostSharing WHERE ((CodeNrLink) = " & nTarget & ") ORDER BY CodeNr;"
                                    Temp1 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                                    nCounter = 0
                                    dTotal = 0
                                    If Temp1.Count > 0 Then
                                        For nCounter = 0 To Temp1.Count - 1
                                            dTotal = dTotal + GetTurnOver1(Temp1.Item(nCounter)("CodeNr").ToString())
                                        Next
                                    Else
                                        dTotal = 0
                                    End If

                                    dTotal = dTotal + dTotalSelected

                                    dPercent1 = dTotalSelected / dTotal * dTotalMain
                                Else
                                    ' Otherwise the share follows the CO ratio, as in
                                    ' ShowTreeTurnOver. dTotalSelected is replaced by the CO
                                    ' total, and the "n. def." test below then uses that value.
                                    dTotalSelected = GetTotalCO(sCode)
                                    If dTotalSelected <> 0 And dCOGrandTotal <> 0 Then
                                        dRealPercent = dTotalSelected / dCOGrandTotal
                                    End If
                                    dPercent1 = dTotalMain * dRealPercent

                                End If
                                dPercent1 = Format(dPercent1, "Standard")
                                If dTotalSelected = 0 Then
                                    sPart1 = CType(Me.Controls.Item("lv" & nListWhat), ListView).Items.Item(nCount).Text & "  " & CType(Me.Controls.Item("lv" & nListWhat), ListView).Items.Item(nCount).SubItems.Item(1).Text & " == n. def."
                                Else
                                    sPart1 = CType(Me.Controls.Item("lv" & nListWhat), ListView).Items.Item(nCount).Text & "  " & CType(Me.Controls.Item("lv" & nListWhat), ListView).Items.Item(nCount).SubItems.Item(1).Text & " == " & dPercent1
                                End If


                            Catch exc As Exception

                            End Try

                            ' New nodes are keyed by the bare account number, found from the list
                            ' item's code.
                            sKey = CType(Me.Controls.Item("lv" & nListWhat), ListView).Items.Item(nCount).Text
                            sKey = GetAccountNr(sKey)
                            ' For a target other than the root, the node is placed by looking the
                            ' target up among the root's direct children.
                            If Not nodTarget.Text = rNode.Text Then
                                nodNodeNew = tv.Nodes.Item(rNode.Name).Nodes.Item(nodTarget.Name).Nodes.Add(sKey, sPart1, 1)
                            Else
                                nodNodeNew = tv.Nodes.Item(0).Nodes.Add(sKey, sPart1, 1)
                            End If

                            ' nFormat keeps the new key so the node can be found again if it has
                            ' to be removed.
                            nFormat = sKey
                            tv.ExpandAll()
                            sPart1 = nodNodeNew.Parent.Text
                            ' Below the root, the parent's total comes from its " // " sum. At the
                            ' root it is summed from the target's stored CostSharing rows.
                            If Not sPart1 = rNode.Text Then
                                sTest = " // "
                                nWhat = InStr(sPart1, sTest, CompareMethod.Text)
                                If nWhat = 0 Then
                                    dTotalPercent = dPercent
                                Else
                                    sPart2 = Mid(sPart1, 1, nWhat - 1)
                                    dTotalPercent = GetPercentMore(sPart1)
                                    dTotalPercent = dTotalPercent + dPercent
                                    sPart1 = sPart2
                                End If
                                sAcc = F.GVal(nodNodeNew.Parent.Name)
                                bFlag = True
                            Else
                                sSQL = "SELECT * FROM CostSharing WHERE ((CodeNrLink) = " & nTarget & ") ORDER BY CodeNr;"
                                Temp = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                                dTotalPercent = 0
                                For nCounter = 0 To Temp.Count - 1
                                    dTotalPercent = dTotalPercent + Format(Temp.Item(nCounter).Item("Percent").ToString(), "{0}")
                                Next nCounter
                                dTotalPercent = dTotalPercent + dPercent
                                bFlag = False
                            End If

                            ' Above 100, the new node is removed again and nothing is saved.
                            If dTotalPercent <= 100 Then
                            Else

                                MsgBox("Main element should be not greater than 100%.", MsgBoxStyle.Information, Me.Text)
                                If bFlag Then
                                    tv.Nodes.Item(Format(rNode.Name, "")).Nodes.Item(Format(nodNodeNew.Parent.Name, "")).Nodes.Remove(tv.Nodes.Item(Format(rNode.Name, "")).Nodes.Item(Format(nodNodeNew.Parent.Name, "")).Nodes.Item(Format(nFormat, "")))
                                Else
                                    tv.Nodes.Item(Format(nodNodeNew.Parent.Name, "")).Nodes.Remove(tv.Nodes.Item(Format(nodNodeNew.Parent.Name, "")).Nodes.Item(Format(nFormat, "")))
                                End If
                                Exit Sub
                            End If
                        Else
                            ' Percent mode asks for the share in the dialog. 0 means cancelled and
                            ' ends the drop, including any further selected items.
                            dPercent = GetPercentUp(0)
                            If dPercent = 0 Then Exit Sub
                            sPart1 = dPercent
                            sPart1 = CType(Me.Controls.Item("lv" & nListWhat), ListView).Items.Item(nCount).Text & "  " & CType(Me.Controls.Item("lv" & nListWhat), ListView).Items.Item(nCount).SubItems.Item(1).Text & " - " & sPart1 & "%"
                            sKey = CType(Me.Controls.Item("lv" & nListWhat), ListView).Items.Item(nCount).Text
                            sKey = GetAccountNr(sKey)
                            If Not nodTarget.Text = rNode.Text Then
                                nodNodeNew = tv.Nodes.Item(rNode.Name).Nodes.Item(nodTarget.Name).Nodes.Add(sKey, sPart1, 1)
                            Else
                                nodNodeNew = tv.Nodes.Item(0).Nodes.Add(sKey, sPart1, 1)
                            End If

                            nFormat = sKey
                            tv.ExpandAll()
                            sPart1 = nodNodeNew.Parent.Text
                            ' Below the root, a parent without " // " gets it appended to its
                            ' whole text: "4200  IT - 30%" with a new 40% becomes "4200  IT - 30%
                            ' // 40%". With an existing sum, the part before " // " is kept and
                            ' the new share is added to the sum.
                            If Not sPart1 = rNode.Text Then
                                sTest = " // "
                                nWhat = InStr(sPart1, sTest, CompareMethod.Text)
                                If nWhat = 0 Then
                                    dTotalPercent = dPercent
                                Else
                                    sPart2 = Mid(sPart1, 1, nWhat - 1)
                                    dTotalPercent = GetPercentMore(sPart1)
                                    dTotalPercent = dTotalPercent + dPercent
                                    sPart1 = sPart2
                                End If

                                bFlag = True
                            Else
                                ' At the root, the new total is the root's own percent plus the
                                ' new share, and the text is rebuilt from the account record.
                                ' Example: a root at 60% plus 30% becomes "Code  Description -
                                ' 90%", while plus 50% would give 110 and be refused.
                                dTotalPercent = GetPercent(sPart1)
                                dTotalPercent = dTotalPercent + dPercent
                                sPart1 = F.GVal(rNode.Name)
                                sPart1 = GetAccountText(sPart1)
                                bFlag = False
                            End If
                            If dTotalPercent <= 100 Then
                                If bFlag Then
                                    nodNodeNew.Parent.Text = sPart1 & " // " & dTotalPercent & "%"
                                Else
                                    nodNodeNew.Parent.Text = sPart1 & " - " & dTotalPercent & "%"
                                End If


                            Else
                                MsgBox("Main element should be not greater than 100%.", MsgBoxStyle.Information, Me.Text)
                                If bFlag Then
                                    tv.Nodes.Item(Format(rNode.Name, "")).Nodes.Item(Format(nodNodeNew.Parent.Name, "")).Nodes.Remove(tv.Nodes.Item(Format(rNode.Name, "")).Nodes.Item(Format(nodNodeNew.Parent.Name, "")).Nodes.Item(Format(nFormat, "")))
                                Else
                                    tv.Nodes.Item(Format(nodNodeNew.Parent.Name, "")).Nodes.Remove(tv.Nodes.Item(Format(nodNodeNew.Parent.Name, "")).Nodes.Item(Format(nFormat, "")))
                                End If
                                Exit Sub
                            End If
                        End If

                        ' The link is written and the save flag set only after all checks pass.
                        SaveData(nodNodeNew, dPercent)
                        bSavePercent = True
                    End If
                Next nCount

            Else
                For nCount = 1 To CType(Me.Controls.Item("lv" & nListWhat), ListView).Items.Count
                    If CType(Me.Controls.Item("lv" & nListWhat), ListView).Items.Item(nCount).Selected = True Then

                        sPart1 = CType(Me.Controls.Item("lv" & nListWhat), ListView).Items.Item(nCount).Text & "  " & CType(Me.Controls.Item("lv" & nListWhat), ListView).Items.Item(nCount).SubItems.Item(1).Text & " - " & sPart1 & "%"
                        sKey = CType(Me.Controls.Item("lv" & nListWhat), ListView).Items.Item(nCount).Index
                        nodNodeNew = tv.Nodes.Item(0).Nodes.Add(sKey, sPart1)
                        nodNodeNew.ExpandAll()
                    End If
                Next nCount
            End If

            ' Reloading drops the newly linked accounts from the lists.
            LoadListTable(0, 3)
            LoadListTable(1, 4)
        Catch exc As Exception

        End Try
        Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' Uses the same parsing as GetPercent: the number after the last "-", without the final
    ''' character.
    ''' </summary>
    Private Function GetPercentMore2(ByVal sWhat As String) As Double
        Dim dRet As Double
        Dim dReturn As Double
        Dim nCount As Short
        Dim sTemp As String
        Dim sTempOne As String
        Try

            nCount = 1
            Do
                sTemp = F.Right(sWhat, nCount)
                sTempOne = F.Left(sTemp, 1)
                If sTempOne = "-" Then Exit Do
                nCount = nCount + 1
                If nCount > F.Length(sWhat) Then Exit Do
            Loop

            sTemp = Trim(sTemp)
            sTemp = Mid(sTemp, 2, F.Length(sTemp) - 2)
            sTemp = Trim(sTemp)
            dRet = F.GVal(sTemp)
            dReturn = dRet
        Catch exc As Exception

        End Try
        Return dReturn

    End Function
    ''' <summary>
    ''' Reads a node's own percent even when a " // " sum follows. The text is first cut after its
    ''' first "%", then the number after the last "-" in that part is taken. Example: "4200  IT -
    ''' 30% // 70%" is cut to "4200  IT - 30%" and gives 30.
    ''' </summary>
    Private Function GetPercentMore3(ByVal sWhat As String) As Double
        Dim dRet As Double
        Dim dReturn As Double
        Dim nCount As Short
        Dim sTemp As String
        Dim sTempOne As String
        Try
            nCount = 1
            Do
                sTemp = F.Left(sWhat, nCount)
                sTempOne = F.Right(sTemp, 1)
                If sTempOne = "%" Then Exit Do
                nCount = nCount + 1
                If nCount > F.Length(sWhat) Then Exit Do
            Loop
            sWhat = sTemp
            nCount = 1
            Do
                sTemp = F.Right(sWhat, nCount)
                sTempOne = F.Left(sTemp, 1)
                If sTempOne = "-" Then Exit Do
                nCount = nCount + 1
                If nCount > F.Length(sWhat) Then Exit Do
            Loop

            sTemp = Trim(sTemp)
            sTemp = Mid(sTemp, 2, F.Length(sTemp) - 2)
            sTemp = Trim(sTemp)
            dRet = F.GVal(sTemp)
            dReturn = dRet
        Catch exc As Exception

        End Try
        Return dReturn

    End Function
    ''' <summary>
    ''' Writes the link between nodeTarget and its parent. An existing row has its Percent updated
    ''' from the node text. A missing row is inserted with dTemp in turnover mode, or with the
    ''' percent parsed from the text otherwise. Errors are shown and rethrown, unlike anywhere else
    ''' in the form.
    ''' </summary>
    Private Sub SaveData(ByVal nodeTarget As TreeNode, Optional ByVal dTemp As Double = 0)

        Dim Temp As New DataView
        Dim sCodeLink As String
        Dim sSQL As String
        Dim sTemp As String
        Dim nCount As Short
        Dim sCodeNr As Short
        Dim utAr As quanoNex.CreateutField
        Try

            utAr = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
            ' Parent and child numbers are taken from the node names, so the node must already be
            ' attached to its parent.
            sCodeLink = F.GVal(nodeTarget.Parent.Name)
            sCodeNr = F.GVal(nodeTarget.Name)
            sSQL = "SELECT * FROM CostSharing WHERE ((CodeNrLink) = " & sCodeLink & " "
            sSQL = sSQL & "AND (CodeNr = " & sCodeNr & ")) ORDER BY CodeNr;"
            Temp = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            If Temp.Count <> 0 Then
                sTemp = nodeTarget.Text
                nCount = InStr(sTemp, " // ", CompareMethod.Text)
                ' A node with children keeps its own percent before " // " and is read with
                ' GetPercentMore1. A plain node is read with GetPercentMore3.
                If nCount <> 0 Then
                    dTemp = GetPercentMore1(sTemp)

                Else
                    dTemp = GetPercentMore3(sTemp)

                End If
                utAr.SetSQLFields("Percent", CStr(dTemp), 0)

                arrField = utAr.GetSQLFields()
                ' arrField and arrWhere are shared arrays. arrWhere is reset and rebuilt with
                ' exactly two conditions, so the update touches only this parent-child row.
                arrWhere = Nothing

                nCount = 0
                ReDim Preserve arrWhere(nCount)
                arrWhere(nCount).Name = "CodeNrLink"
                arrWhere(nCount).Value = " = " & sCodeLink
                nCount = nCount + 1
                ReDim Preserve arrWhere(nCount)
                arrWhere(nCount).Name = "CodeNr"
                arrWhere(nCount).Value = " = " & sCodeNr
                BLLDF.UpdateData(1, arrField, "CostSharing", arrWhere)

            Else


                utAr.SetSQLFields("CodeNr", CStr(sCodeNr), 0)
                utAr.SetSQLFields("CodeNrLink", sCodeLink, 0)
                ' When inserting in percent mode the parameter is ignored and the percent comes
                ' from the node text.
                If bCalcMethod Then
                    utAr.SetSQLFields("Percent", CStr(dTemp), 0)
                Else
                    sTemp = nodeTarget.Text
                    dTemp = GetPercent(sTemp)

                    utAr.SetSQLFields("Percent", CStr(dTemp), 0)
                End If

                arrField = utAr.GetSQLFields()

                BLLDF.AddData(1, arrField, "CostSharing")

            End If

        Catch exc As Exception
            MsgBox(exc.Message, MsgBoxStyle.Critical, Me.Text)
            ' Rethrowing sends the error to the caller's Catch, which then skips the caller's
            ' remaining steps, such as reloading the lists.
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Reads the node's own percent from "... - p% // m%". It takes the suffix from the last "-",
    ''' cuts it just after the " // " starts, then drops the dash and the "%". Example: "- 30% //
    ''' 70%" becomes "- 30% ", then "- 30%", then 30. Callers use it only on texts containing " //
    ''' "; without that, the Mid call fails and 0 is returned.
    ''' </summary>
    Private Function GetPercentMore1(ByVal sWhat As String) As Double
        Dim dRet As Double
        Dim dReturn As Double
        Dim nCount As Short
        Dim sTemp As String
        Dim sTempOne As String
        Try
            nCount = 1
            Do
                sTemp = F.Right(sWhat, nCount)
                sTempOne = F.Left(sTemp, 1)
                If sTempOne = "-" Then Exit Do
                nCount = nCount + 1
                If nCount > Len(sWhat) Then Exit Do
            Loop

            sTemp = Trim(sTemp)
            nCount = InStr(sTemp, " // ", CompareMethod.Text)
            sTemp = Mid(sTemp, 1, nCount)
            sTemp = Trim(sTemp)

            sTemp = Mid(sTemp, 2, Len(sTemp) - 2)
            sTemp = Trim(sTemp)
            dRet = F.GVal(sTemp)
            dReturn = dRet
        Catch exc As Exception

        End Try
        Return dReturn

    End Function
    ''' <summary>
    ''' Shows the percent dialog modally and returns its DateValue. A dWhat above 0 is preset as the
    ''' starting value. 0 comes back on error, and both callers treat 0 as cancel.
    ''' </summary>
    Public Function GetPercentUp(ByVal dWhat As Double) As Double
        Dim dRet As Double
        Dim dRetnn As Double
        Try
            dRet = 0
            If dWhat > 0 Then
                frmCostSharingP.DateValue = dWhat
            End If

            frmCostSharingP.ShowDialog()
            dRet = frmCostSharingP.DateValue
            dRetnn = dRet
        Catch exc As Exception

        End Try
        Return dRetnn
    End Function

    ''' <summary>
    ''' Returns True only when no CostSharing row links the target to the account with code sTNr. An
    ''' existing row or an error gives False. The target comes from the nodTarget field, not from
    ''' nodeTarget.
    ''' </summary>
    Private Function ValidateExist(ByVal nodeTarget As TreeNode, ByVal sTNr As String) As Boolean

        Dim Temp As New DataView
        Dim sLinkNr As String
        Dim sSQL As String
        Dim sTemp As String

        Try
            If Not IsNumeric(Mid(nodTarget.Name, 1, 1)) Then
                sLinkNr = Mid(nodTarget.Name, 2, F.Length(nodTarget.Name))
            Else
                sLinkNr = nodTarget.Name
            End If
            sTNr = GetAccountNr(sTNr)
            sSQL = "SELECT * FROM CostSharing WHERE ((CodeNrLink) = " & sLinkNr & " "
            sSQL = sSQL & "AND (CodeNr = " & sTNr & ")) ORDER BY CodeNr;"
            Temp = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            If Temp.Count <> 0 Then
                Exit Function
            Else
                ValidateExist = True
            End If
        Catch exc As Exception

        End Try

    End Function
    ''' <summary>
    ''' Returns True when the account's preCC flag is set. bPreCode decides whether sWhatNr is an
    ''' account code (quoted, with single quotes doubled) or an account number. No row or an error
    ''' gives False.
    ''' </summary>
    Private Function IsPreCC(ByVal sWhatNr As String) As Boolean
        Dim Temp As New DataView
        Dim sSQL As String
        Dim sTest As String

        Try
            sTest = Mid(sWhatNr, 2, Len(sWhatNr))
            sTest = sWhatNr
            If bPreCode Then
                If g_nDatabaseType = 1 Then
                    sSQL = "SELECT preCC FROM dbo.[Chart of Accounts] Where ((Code) = '" & Replace(sTest, "'", "''") & "')ORDER BY Code"
                Else
                    sSQL = "SELECT [Chart of Accounts].preCC From [Chart of Accounts] Where (([Chart of Accounts].Code) = '" & Format(Replace(sTest, "'", "''"), "") & "') ORDER BY [Chart of Accounts].Code;"
                End If

            Else
                If g_nDatabaseType = 1 Then
                    sSQL = "SELECT preCC FROM dbo.[Chart of Accounts] Where ((Nr) = " & sTest & ")ORDER BY Code"
                Else
                    sSQL = "SELECT [Chart of Accounts].preCC From [Chart of Accounts] Where (([Chart of Accounts].Nr) = " & Format(sTest, "") & ") ORDER BY [Chart of Accounts].Code;"
                End If
            End If

            Temp = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            IsPreCC = False
            If Temp.Count <> 0 Then
                If Temp.Item(0)("preCC") = True Then
                    IsPreCC = True
                End If
            End If

        Catch exc As Exception

        End Try
    End Function
    ''' <summary>
    ''' Returns True when the account with this number has Category 4; such accounts are the CO
    ''' entries listed in lv1.
    ''' </summary>
    Private Function IsCO(ByVal sWhatNr As String) As Boolean
        Dim Temp As New DataView
        Dim sSQL As String

        Try
            If g_nDatabaseType = 1 Then
                sSQL = "SELECT Category FROM dbo.[Chart of Accounts] Where ((Nr) = " & sWhatNr & ")ORDER BY Code"
            Else
                sSQL = "SELECT [Chart of Accounts].Category From [Chart of Accounts] Where (([Chart of Accounts].Nr) = " & Format(sWhatNr, "") & ") ORDER BY [Chart of Accounts].Code;"
            End If

            Temp = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            IsCO = False
            If Temp.Count <> 0 Then
                If Format(Temp.Item(0)("Category").ToString(), "{0}") = 4 Then
                    IsCO = True
                End If
            End If
        Catch exc As Exception

        End Try
    End Function
    ''' <summary>
    ''' Maps an account code to its number as a string. An unknown code or an error gives an empty
    ''' string.
    ''' </summary>
    Private Function GetAccountNr(ByVal sWhatNr As String) As String
        Dim sReturn As String = String.Empty
        Dim Table As New DataView
        Dim sSQL As String
        Dim sWhat As String
        Try
            sWhat = sWhatNr

            If g_nDatabaseType = 1 Then
                sSQL = "SELECT Code, Description, Nr FROM dbo.[Chart of Accounts] Where ((Code) = '" & Replace(sWhat, "'", "''") & "')ORDER BY Code"
            Else
                sSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].preCC From [Chart of Accounts] Where (([Chart of Accounts].Code) = '" & Replace(sWhat, "'", "''") & "') ORDER BY [Chart of Accounts].Code;"
            End If

            Table = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            If Table.Count <> 0 Then
                sReturn = Format(Table.Item(0)("Nr").ToString(), "{0}")

            End If

        Catch exc As Exception

        End Try
        Return sReturn

    End Function

    ''' <summary>
    ''' Selects the node under the mouse. On a right click it enables the menu items by node kind:
    ''' the root gets neither mnu1 nor mnu2, a node with " // " gets no mnu2, and turnover mode
    ''' disables mnu1.
    ''' </summary>
    Private Sub tv_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tv.MouseDown

        Dim nCount As Short
        Dim sTempWhat As String
        Dim tvTV As TreeView
        Dim nodTarget As TreeNode
        Dim p As Point
        Try
            tvTV = sender
            p.X = e.X
            p.Y = e.Y

            nodTarget = tvTV.GetNodeAt(p)
            If nodTarget Is Nothing Then
                Exit Sub
            Else
                ' Any button selects the node, so mn_Click's edit works on the node clicked last.
                tv.SelectedNode = nodTarget
                mnu1.Enabled = True
                mnu2.Enabled = True


                If e.Button = Windows.Forms.MouseButtons.Right Then

                    If nodTarget.Text = rNode.Text Then
                        mnu1.Enabled = False
                        mnu2.Enabled = False
                    End If

                    sTempWhat = nodTarget.Text
                    nCount = InStr(sTempWhat, " // ", CompareMethod.Text)
                    If Not nCount = 0 Then
                        mnu2.Enabled = False
                    End If

                    If bCalcMethod Then
                        mnu1.Enabled = False
                    End If
                    ' The menu opens at the click point, which is already in tree coordinates.
                    mnu.Show(tv, New System.Drawing.Point(p.X, p.Y))
                End If
            End If
        Catch exc As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Starts a move drag of the pressed list item. The drop handler uses the list's selection
    ''' rather than this item.
    ''' </summary>
    Private Sub lv0_ItemDrag(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles lv0.ItemDrag, lv1.ItemDrag
        DoDragDrop(e.Item, DragDropEffects.Move)
    End Sub
    ''' <summary>
    ''' Records which list was pressed last: an nWhich of 0 marks lv0, any other value lv1.
    ''' </summary>
    Private Sub lv_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lv0.MouseDown, lv1.MouseDown
        Dim nWhich As Short
        nWhich = F.GVal(sender.name)

        Try
            If nWhich = 0 Then
                blv0 = True

                blv1 = False
            Else
                blv1 = True
                blv0 = False
            End If
        Catch exc As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Handles the tree's context menu. Case 1 edits the selected node's percent, Case 2 deletes
    ''' the links of checked nodes, and other items do nothing.
    ''' </summary>
    Private Sub mn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu0.Click, mnu1.Click, mnu2.Click
        Dim nWhat As Short
        Dim dBefore As Double
        Dim dPercent As Double
        Dim dPercent1 As Double
        Dim nodTarget As TreeNode
        Dim sWhat As String
        Dim sTempWhat As String
        Dim nNextWhat As Short
        Dim Temp As New DataView
        Dim sPart1 As String
        Dim lCodeLink As Integer
        Dim lCodeNr As Short
        Dim sCodeLink As String
        Dim sSQL As String
        Dim i As Integer
        Dim nCount As Integer
        Dim dTotal As Double

        nWhat = F.GVal(sender.name)
        Try
            Select Case nWhat
                Case 1

                    nodTarget = tv.SelectedNode
                    sWhat = nodTarget.Text
                    ' Reads the node's current share, with GetPercentMore1 when it has a " // "
                    ' sum and GetPercentMore3 otherwise, and offers it as the dialog's start
                    ' value.
                    nNextWhat = InStr(sWhat, " // ", CompareMethod.Text)
                    If Not nNextWhat = 0 Then
                        dPercent = GetPercentMore1(nodTarget.Text)
                    Else
                        dPercent = GetPercentMore3(nodTarget.Text)
                    End If


                    ' Editing happens only in percent mode. In turnover mode the case ends without
                    ' changes.
                    If Not bCalcMethod Then
                        dPercent1 = GetPercentUp(dPercent)
                        ' A 0 from the dialog means cancel.
                        If dPercent1 <> 0 Then

                            sWhat = nodTarget.Text
                            nNextWhat = InStr(sWhat, " // ", CompareMethod.Text)

                            ' Four cases follow, depending on whether the node and its parent
                            ' carry " // " sums. In each, the parent's total becomes the old total
                            ' minus the old share plus the new one. Totals above 100 are refused,
                            ' otherwise both texts are rebuilt.
                            If Not nNextWhat = 0 Then
                                dBefore = GetPercentMore1(nodTarget.Text)
                                sWhat = nodTarget.Parent.Text
                                nNextWhat = InStr(sWhat, " // ", CompareMethod.Text)
                                If Not nNextWhat = 0 Then
                                    dPercent = GetPercentMore(nodTarget.Parent.Text)
                                    ' Example: a parent "4200  IT - 30% // 70%" and this node at
                                    ' 20% set to 40% give 70 - 20 + 40 = 90, so the parent becomes
                                    ' "4200  IT - 30% // 90%".
                                    dPercent = dPercent - dBefore
                                    dPercent = dPercent + dPercent1
                                    sWhat = Mid(sWhat, 1, nNextWhat - 1)
                                    If dPercent > 100 Then
                                        MsgBox("Main element should be not greater than 100%.", MsgBoxStyle.Information, Me.Text)
                                        Exit Sub
                                    End If
                                    ' A total of 0 drops the " // " part entirely.
                                    If dPercent = 0 Then
                                        nodTarget.Parent.Text = sWhat
                                    Else
                                        nodTarget.Parent.Text = sWhat & " // " & dPercent & "%"
                                    End If

                                    ' The node keeps its own children's sum after the new share.
                                    dPercent = GetPercentMore(nodTarget.Text)

                                    sWhat = F.GVal(nodTarget.Name)
                                    sWhat = GetAccountText(sWhat)
                                    nodTarget.Text = sWhat & " - " & dPercent1 & "% // " & dPercent & "%"


                                Else
                                    ' A parent without " // " is the root: its own percent is
                                    ' adjusted and its text rebuilt from the account record.
                                    dPercent = GetPercent(nodTarget.Parent.Text)
                                    dPercent = dPercent - dBefore
                                    dPercent = dPercent + dPercent1
                                    sWhat = F.GVal(nodTarget.Parent.Name)
                                    sWhat = GetAccountText(sWhat)
                                    If dPercent > 100 Then
                                        MsgBox("Main element should be not greater than 100%.", MsgBoxStyle.Information, Me.Text)
                                        Exit Sub
                                    End If
                                    nodTarget.Parent.Text = sWhat & " - " & dPercent & "%"
                                    dPercent = GetPercentMore(nodTarget.Text)
                                    sWhat = F.GVal(nodTarget.Name)
                                    sWhat = GetAccountText(sWhat)
                                    nodTarget.Text = sWhat & " - " & dPercent1 & "% // " & dPercent & "%"

                                End If

                            Else
                                ' For a plain node, the old share is the number after its last
                                ' "-".
                                dBefore = GetPercent(nodTarget.Text)
                                sWhat = nodTarget.Parent.Text
                                nNextWhat = InStr(sWhat, " // ", CompareMethod.Text)
                                If Not nNextWhat = 0 Then
                                    dPercent = GetPercentMore(nodTarget.Parent.Text)
                                    dPercent = dPercent - dBefore
                                    dPercent = dPercent + dPercent1
                                    sWhat = Mid(sWhat, 1, nNextWhat - 1)
                                    If dPercent > 100 Then
                                        MsgBox("Main element should be not greater than 100%.", MsgBoxStyle.Information, Me.Text)
                                        Exit Sub
                                    End If
                                    If dPercent = 0 Then
                                        nodTarget.Parent.Text = sWhat
                                    Else
                                        nodTarget.Parent.Text = sWhat & " // " & dPercent & "%"
                                    End If

                                    sWhat = F.GVal(nodTarget.Name)
                                    sWhat = GetAccountText(sWhat)
                                    nodTarget.Text = sWhat & " - " & dPercent1 & "%"

                                Else
                                    dPercent = GetPercent(nodTarget.Parent.Text)
                                    dPercent = dPercent - dBefore
                                    dPercent = dPercent + dPercent1
                                    sWhat = F.GVal(nodTarget.Parent.Name)
                                    sWhat = GetAccountText(sWhat)
                                    If dPercent > 100 Then
                                        MsgBox("Main element should be not greater than 100%.", MsgBoxStyle.Information, Me.Text)
                                        Exit Sub
                                    End If
                                    nodTarget.Parent.Text = sWhat & " - " & dPercent & "%"
                                    sWhat = F.GVal(nodTarget.Name)
                                    sWhat = GetAccountText(sWhat)
                                    nodTarget.Text = sWhat & " - " & dPercent1 & "%"
                                End If


                            End If
                            ' SaveData updates the existing row from the node's new text, so the
                            ' text must be rebuilt before this call.
                            SaveData(nodTarget)
                            bSavePercent = True
                        Else
                            ' A cancelled edit leaves bSavePercent as it was. It is passed back to
                            ' the matrix form on Close.
                            Exit Sub
                        End If

                    End If

                ' Deletion asks for confirmation first and acts on checked nodes, not on the node
                ' that opened the menu.
                Case 2
                    If MsgBox("Are you sure you want to delete this record.", MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.Yes Then

                        ' Only the root's direct children are visited.
                        For i = 0 To tv.Nodes(0).Nodes.Count - 1
                            If tv.Nodes(0).Nodes(i).Checked Then

                                nodTarget = tv.Nodes(0).Nodes(i)
                                ' The parent text updates below are replaced when the tree is
                                ' rebuilt after the loop.
                                If bCalcMethod Then

                                    If Not nodTarget.Parent Is Nothing Then
                                        If Not rNode.Text = nodTarget.Parent.Text Then
                                            sWhat = nodTarget.Parent.Text
                                            nNextWhat = InStr(sWhat, " // ", CompareMethod.Text)
                                            sWhat = Mid(sWhat, 1, nNextWhat - 1)
                                            dPercent = GetPercentMore(nodTarget.Parent.Text)
                                            dPercent1 = GetPercent(nodTarget.Text)
                                            dPercent = dPercent - dPercent1
                                            If dPercent = 0 Then
                                                nodTarget.Parent.Text = sWhat
                                            Else
                                                sSQL = F.GVal(nodTarget.Parent.Name)
                                                dTotal = GetTurnOver1(CInt(sSQL))
                                                dTotal = Format(dTotal, "Standard")
                                                nodTarget.Parent.Text = sWhat & " //  == " & dTotal
                                            End If
                                        Else
                                            sWhat = nodTarget.Parent.Text
                                            dPercent = GetPercentMore3(sWhat)
                                            dPercent1 = GetPercentMore3(nodTarget.Text)
                                            dPercent = dPercent - dPercent1
                                            sWhat = F.GVal(nodTarget.Parent.Name)
                                            dTotal = GetTurnOver1(CInt(sWhat))

                                            dTotal = Format(dTotal, "Standard")
                                            sWhat = GetAccountText(sWhat)
                                            nodTarget.Parent.Text = sWhat & " == " & dTotal
                                        End If
                                    End If
                                Else
                                    If Not nodTarget.Parent Is Nothing Then
                                        If Not rNode.Text = nodTarget.Parent.Text Then
                                            sWhat = nodTarget.Parent.Text
                                            nNextWhat = InStr(sWhat, " // ", CompareMethod.Text)
                                            sWhat = Mid(sWhat, 1, nNextWhat - 1)
                                            dPercent = GetPercentMore(nodTarget.Parent.Text)
                                            dPercent1 = GetPercent(nodTarget.Text)
                                            dPercent = dPercent - dPercent1
                                            If dPercent = 0 Then
                                                nodTarget.Parent.Text = sWhat
                                            Else
                                                nodTarget.Parent.Text = sWhat & " // " & dPercent & "%"
                                            End If
                                        Else
                                            sWhat = nodTarget.Parent.Text
                                            dPercent = GetPercent(sWhat)
                                            dPercent1 = GetPercent(nodTarget.Text)
                                            dPercent = dPercent - dPercent1
                                            sWhat = F.GVal(nodTarget.Parent.Name)
                                            sWhat = GetAccountText(sWhat)
                                            nodTarget.Parent.Text = sWhat & " - " & dPercent & "%"
                                        End If
                                    End If
                                End If
                                ' The DELETE removes only this parent-child row; rows linking
                                ' accounts under the child remain in CostSharing.
                                sPart1 = F.GVal(nodTarget.Parent.Name)
                                lCodeNr = F.GVal(nodTarget.Name)
                                sSQL = "DELETE FROM CostSharing WHERE ((CodeNrLink) = " & sPart1 & " "
                                sSQL = sSQL & "AND (CodeNr = " & lCodeNr & "))"
                                BLLDF.ExecuteSQL(1, sSQL)
                                bSavePercent = True
                            End If
                        Next i


                        ' The tree is rebuilt from the table in the current mode, and the lists
                        ' are reloaded so removed accounts can be chosen again.
                        tv.Nodes.Clear()
                        If bCalcMethod Then
                            TreeTurnOver()
                        Else
                            Tree()
                        End If

                        LoadListTable(0, 3)
                        LoadListTable(1, 4)
                    End If
            End Select

        Catch exc As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Keeps the selected node in m_node and clears the selection. List items and tree nodes are
    ''' then accepted as a move and files as a copy; anything else is refused.
    ''' </summary>
    Private Sub Treeview1_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs) Handles tv.DragEnter
        m_node = tv.SelectedNode 'get original parent node
        tv.SelectedNode = Nothing 'reset parent node highlight (assume never highlight parent node before DragDrop)

        If e.Data.GetDataPresent(GetType(TreeNode)) Then
            e.Effect = DragDropEffects.Move
        ElseIf e.Data.GetDataPresent(GetType(ListViewItem)) Then
            e.Effect = DragDropEffects.Move
        ElseIf e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub
    ''' <summary>
    ''' Tree nodes can be dragged too, but a drop still acts on the list selection in tv_DragDrop.
    ''' </summary>
    Private Sub Treeview1_ItemDrag(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles tv.ItemDrag
        DoDragDrop(e.Item, DragDropEffects.Move)
    End Sub
    Private Sub chk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Sets every descendant to the given checked state, depth first. These Checked changes raise
    ''' AfterCheck with Action Unknown, which tv_AfterCheck ignores.
    ''' </summary>
    Private Sub CheckAllChildNodes(ByVal treeNode As TreeNode, ByVal nodeChecked As Boolean)
        Dim node As TreeNode

        For Each node In treeNode.Nodes
            node.Checked = nodeChecked
            If node.Nodes.Count > 0 Then
                ' If the current node has child nodes, call the CheckAllChildsNodes method recursively.
                Me.CheckAllChildNodes(node, nodeChecked)
            End If
        Next
    End Sub


End Class
