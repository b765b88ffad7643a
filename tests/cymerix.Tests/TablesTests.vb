Imports System.Reflection
Imports System.Windows.Forms
Imports cymerix
Imports Xunit

' Jobs of the Tables group in frmMain's navigation, on the company the fixture opened.
Public Class TablesTests
    ''' <summary>
    ''' Reflection flags for private and protected instance members: the navigation items of
    ''' frmMain, the text field of the message box form and the protected On... handlers of
    ''' controls.
    ''' </summary>
    Private Const NP As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
    ' Texts of the message boxes answered meanwhile (Mono's message box form has no name).
    Private Shared ReadOnly Msgs As New List(Of String)

    ''' <summary>
    ''' Returns the text of message n, so tests can compare the boxes they answered with the
    ''' expected messages, in order.
    ''' </summary>
    Private Shared Function Msg(ByVal n As Integer) As String
        Return modDeclares.g_Messages.ShowMessage(n)
    End Function
    ''' <summary>
    ''' Slot 1 is the opened company; pass 0 to read the main catalog.
    ''' </summary>
    Private Shared Function Rows(ByVal sql As String, Optional ByVal nDB As Integer = 1) As DataTable
        Return modDeclares.BLLDF.ExecuteDataTable(nDB, sql)
    End Function
    Private Shared Sub Execute(ByVal sql As String, Optional ByVal nDB As Integer = 1)
        modDeclares.BLLDF.ExecuteSQL(nDB, sql)
    End Sub
    ''' <summary>
    ''' Joins fields with "|" and rows with ","; for example rows (EU, Group EU, True) and (US,
    ''' Group US, False) give "EU|Group EU|True,US|Group US|False". A DBNull field joins as an empty
    ''' text, and an empty result gives "", which the tests use to show that rows are gone.
    ''' </summary>
    Private Shared Function Col(ByVal sql As String) As String
        Return String.Join(",", Rows(sql).Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray)))
    End Function
    ' What the user does: a navigation button of frmMain clicked, a combo clicked and an item
    ' picked, a field left.
    Private Shared Sub Nav(ByVal sName As String)
        ' The navigation buttons are private members of frmMain, so they are found by name (for
        ' example "cmd713") and clicked as ToolStripItems.
        Dim m As frmMain = Global.cymerix.My.MyProject.Forms.frmMain
        CType(m.GetType().GetProperty(sName, NP).GetValue(m), ToolStripItem).PerformClick()
    End Sub
    Private Shared Sub Pick(ByVal cbo As ComboBox, ByVal sStart As String)
        ' Click is raised first so the combo reacts as it does to the user. The item chosen is the
        ' first one whose text starts with sStart, or -1 (nothing) if none does. Callers add a
        ' trailing space, as in "T10 ", so that T10 does not match an item starting with T100.
        Raise(cbo, "OnClick")
        cbo.SelectedIndex = cbo.Items.Cast(Of Object).ToList().FindIndex(Function(o) o.ToString().StartsWith(sStart))
    End Sub
    Private Shared Sub Leave(ByVal c As Control)
        ' Raises LostFocus, which is where the forms check a field such as an account number.
        Raise(c, "OnLostFocus")
    End Sub
    Private Shared Sub Answer(Of T As Form)(ByVal a As Action(Of T))
        ' The handler is keyed by the form's type name. A form that is disabled when shown is
        ' passed to Again rather than answered.
        StartFixture.Answers(GetType(T).Name) = Sub(f) If f.Enabled Then a(CType(f, T)) Else Again(f)
        Dim o As Object = Global.cymerix.My.MyProject.Forms
        ' The My.Forms default instance is read from its m_ backing field instead of the property,
        ' so reading it creates no new form; an instance that already exists is passed to Again.
        Dim d As Object = o.GetType().GetField("m_" & GetType(T).Name).GetValue(o)
        If d IsNot Nothing Then Again(CType(d, Form))
    End Sub

    ' The shipped main catalog holds CHF in format 1; the exchange rates take NOK as well.
    Private Shared Sub Currencies()
        ' Slot 0: NOK is added to the main catalog only when missing, so repeated runs do not
        ' duplicate it.
        If Rows("SELECT * FROM Currencies WHERE Currency = 'NOK'", 0).Rows.Count = 0 Then Execute("INSERT INTO Currencies (Currency, Unit, [Text], ISO, Format) VALUES ('NOK', 1, 'NOK', 'NOK', 1)", 0)
    End Sub
    Private Shared Sub Accounts()
        ' Each entry is code|text|type, and is inserted into MLG001 only if that account number is
        ' not already there.
        For Each s As String In {"1020|Bank|1", "3200|Sales|4", "3210|Services|4", "2201|VAT due|2", "1171|Input VAT|1"}
            Dim a() As String = s.Split("|"c)
            If Rows("SELECT * FROM MLG001 WHERE Chanum = '" & a(0) & "'").Rows.Count = 0 Then Execute("INSERT INTO MLG001 (Chanum, Chatext, Chatype) VALUES ('" & a(0) & "', '" & a(1) & "', '" & a(2) & "')")
        Next
    End Sub
    ' Runs a job on the open company; message boxes are answered Yes and their texts kept.
    Private Shared Sub Ui(ByVal job As Action)
        Start()
        ' A snapshot of the answers present before the job, so only the ones the job adds are
        ' removed afterwards.
        Dim keys As New List(Of String)(StartFixture.Answers.Keys)
        OnUi(Sub()
                 ' Msgs is Shared, so it is cleared for each test before any box can be answered.
                 Currencies() : Msgs.Clear()
                 ' The empty key catches the message boxes: the text is read from the private
                 ' msgbox_text field, and Yes is the answer, so confirmations of deletes and saves
                 ' go ahead.
                 StartFixture.Answers("") = Sub(f)
                                                Msgs.Add(CStr(f.GetType().GetField("msgbox_text", NP).GetValue(f)))
                                                f.DialogResult = DialogResult.Yes
                                            End Sub
                 Try
                     job()
                 Finally
                     ' ToList copies the keys to remove before Remove changes the dictionary being
                     ' enumerated.
                     For Each k As String In StartFixture.Answers.Keys.Except(keys).ToList()
                         StartFixture.Answers.Remove(k)
                     Next
                 End Try
             End Sub)
    End Sub

    ' A table list opened through frmMain's navigation; a row selected as a click does.
    Private Shared Function List(ByVal sCmd As String) As frmTablesList
        Nav(sCmd)
        Dim t As frmTablesList = Global.cymerix.My.MyProject.Forms.frmTablesList
        ' The list must report the command it was opened for, which proves the navigation click
        ' reached the intended table.
        Assert.Equal(sCmd, t.m_sWhat)
        Return t
    End Function
    Private Shared Sub Sel(ByVal t As frmTablesList, ByVal sCol As String, ByVal sValue As String)
        ' First throws if no row has the value; & "" turns Nothing into an empty text before the
        ' comparison.
        Dim r As DataGridViewRow = t.grd.Rows.Cast(Of DataGridViewRow).First(Function(x) CStr(x.Cells(sCol).Value & "") = sValue)
        ' The current cell is put on the first visible column, because a DataGridView refuses a
        ' hidden cell as its current cell.
        t.grd.CurrentCell = r.Cells.Cast(Of DataGridViewCell).First(Function(c) c.Visible)
        r.Selected = True
    End Sub
    ' A mouse click (or double-click) with button b on row nRow of a list, as Mono's grid takes it;
    ' the pointer is set there, as the double-click finds its cell by it. The rows a list shows.
    Private Shared Sub Mouse(ByVal t As frmTablesList, ByVal nRow As Integer, ByVal b As MouseButtons, Optional ByVal bDouble As Boolean = False)
        ' The cell of the first visible column in row nRow, which is the target of the click.
        Dim r As Drawing.Rectangle = t.grd.GetCellDisplayRectangle(t.grd.Columns.Cast(Of DataGridViewColumn).First(Function(c) c.Visible).Index, nRow, False)
        ' The offset of 5 pixels puts the pointer inside the cell rather than on its border.
        Cursor.Position = t.grd.PointToScreen(r.Location + New Drawing.Size(5, 5))
        Dim e As New MouseEventArgs(b, 1, r.X + 5, r.Y + 5, 0)
        ' A double-click is sent as down, up, down, double-click, up; a single click is sent as
        ' down and up only.
        For Each s As String In If(bDouble, {"OnMouseDown", "OnMouseUp", "OnMouseDown", "OnDoubleClick", "OnMouseUp"}, {"OnMouseDown", "OnMouseUp"})
            ' The protected DataGridView handler is found by name with the event's type as its
            ' parameter, then invoked on the grid of the list.
            GetType(DataGridView).GetMethod(s, NP, Nothing, {e.GetType()}, Nothing).Invoke(t.grd, {e})
        Next
    End Sub
    Private Shared Function Shown(ByVal t As frmTablesList, ByVal sCol As String) As String
        ' The new-row placeholder is left out, so an empty list gives "".
        Return String.Join(",", t.grd.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(sCol).Value & "")))
    End Function
    ' Split lines (account|debit|credit) entered in frmSingleBookingTemp, then saved.
    Private Shared Sub Split(ByVal d As frmSingleBookingTemp, ParamArray lines() As String)
        For Each s As String In lines
            Dim a() As String = s.Split("|"c)
            ' The account is entered and the field left before the amounts, so the form can check
            ' the account first.
            d.txt0.Text = a(0) : Leave(d.txt0)
            ' An empty debit or credit stays blank. "3200||60" gives no debit and a credit of 60,
            ' which the tests later read back as 0 and 60.
            d.txt1.Text = "Split " & a(0) : d.txt2.Text = a(1) : d.txt3.Text = a(2)
            ' cmd2 adds the line; cmd1, after the last line, saves the whole split.
            d.cmd2.PerformClick()
        Next
        d.cmd1.PerformClick()
    End Sub

    ' Chart of Accounts (cmd713): classes, groups and accounts added (no code 3, a used code 421),
    ' a group moved to another class, an account and a category changed, an account with a
    ' booking kept (307), one without and the empty group T110 deleted; closing rebuilds MLGTree.
    <Fact>
    Public Sub ChartOfAccounts()
        Ui(Sub()
               Nav("cmd713")
               Dim c As frmChartOfAcct = Global.cymerix.My.MyProject.Forms.frmChartOfAcct
               Assert.True(c.Visible)
               ' Code of the category 1 row (Kind 0), used as the parent of the new classes.
               Dim sCat As String = Rows("SELECT Code FROM [Chart of Accounts] WHERE Kind = 0 AND Category = 1").Rows(0)(0).ToString()
               ' Maps an account code to its Nr; the tree's node names are these numbers, so
               ' Nodes.Find looks nodes up by Nr, across all levels.
               Dim nr = Function(s As String) Rows("SELECT Nr FROM [Chart of Accounts] WHERE Code = '" & s & "'").Rows(0)(0).ToString()
               Dim node = Function(s As String) c.sstv.Nodes.Find(nr(s), True)(0)
               ' The first top-level node is selected, so the dialog opened by tsm0 adds under it.
               c.sstv.SelectedNode = c.sstv.Nodes(0)
               Answer(Of frmChartGroup)(Sub(g)
                   ' Saving with a text but no code gives message 3, the first message expected
                   ' below.
                   g.txt1.Text = "Assets" : g.cmd1.PerformClick()
                   ' Entries are code|text|kind|parent. Kind 0 clicks opt3 and picks the parent in
                   ' cbo0; kind 1 clicks opt4 and uses cbo1. For example "T100|Cash|1|T10 " picks
                   ' opt4, then the item of cbo1 starting with "T10 ".
                   For Each s As String In {"T10|Assets|0|" & sCat, "T20|Stock|0|" & sCat, "T100|Cash|1|T10 ", "T110|Bank|1|T10 "}
                       Dim a() As String = s.Split("|"c)
                       g.txt0.Text = a(0) : g.txt1.Text = a(1)
                       CType(g.grp1.Controls("opt" & (CInt(a(2)) + 3)), RadioButton).PerformClick()
                       Pick(CType(g.grp1.Controls("cbo" & a(2)), ComboBox), a(3))
                       g.cmd1.PerformClick()
                   Next
                   ' T10 again is a code already used, so message 421.
                   g.txt0.Text = "T10" : g.cmd1.PerformClick()
                   g.Close()
               End Sub)
               c.tsm0.PerformClick()
               Assert.Equal({Msg(3), Msg(421)}, Msgs)
               ' A group entered with the option index 1 is stored as Kind 2 under its class, as
               ' the expected "T10|T100|2" shows.
               Assert.Equal("T10|T100|2", Col("SELECT Class, [Group], Kind FROM [Chart of Accounts] WHERE Code = 'T100'"))
               For Each s As String In {"T1000", "T1010"}
                   ' The group node is selected again before each add, because the tree may change
                   ' its selection after a save.
                   c.sstv.SelectedNode = node("T100")
                   Answer(Of frmChartAccount)(Sub(a)
                       a.txt0.Text = s : a.txt1.Text = "Account " & s : a.cmd1.PerformClick()
                       ' Closed only if the save left the dialog open.
                       If a.Visible Then a.Close()
                   End Sub)
                   c.tsm1.PerformClick()
               Next
               ' An account is stored as Kind 4, under the group's class and group.
               Assert.Equal("T10|T100|4", Col("SELECT Class, [Group], Kind FROM [Chart of Accounts] WHERE Code = 'T1010'"))
               ' In MLG001 the new account's Chagroup is the group code.
               Assert.Equal("T100", Col("SELECT Chagroup FROM MLG001 WHERE Chanum = 'T1000'"))
               ' A new account is open for entries (Locked / Chalock set), as the journal asks.
               Assert.Equal("True|True", Col("SELECT c.Locked, m.Chalock FROM [Chart of Accounts] c, MLG001 m WHERE c.Code = 'T1000' AND m.Chanum = 'T1000'"))
               ' Both new accounts appear as children of the group node.
               Assert.Equal(2, node("T100").Nodes.Count)
               ' Group T110 moved from class T10 to class T20.
               c.sstv.SelectedNode = node("T110")
               Answer(Of frmChartGroup)(Sub(g)
                   ' The trailing space keeps T20 from matching a longer code that starts the same
                   ' way.
                   Pick(g.cbo1, "T20 ") : g.cmd1.PerformClick()
                   If g.Visible Then g.Close()
               End Sub)
               c.btn2.PerformClick()
               Assert.Equal("T20", Col("SELECT Class FROM [Chart of Accounts] WHERE Code = 'T110'"))
               ' The moved group's node now hangs under the node of class T20, whose name is that
               ' class's Nr.
               Assert.Equal(nr("T20"), node("T110").Parent.Name)
               ' Account T1000 (frmChartAccount) and category 1 (frmChartCatA) changed.
               c.sstv.SelectedNode = node("T1000")
               Answer(Of frmChartAccount)(Sub(a)
                   a.txt1.Text = "Cash CHF" : a.cmd1.PerformClick()
                   If a.Visible Then a.Close()
               End Sub)
               c.btn2.PerformClick()
               c.sstv.SelectedNode = c.sstv.Nodes(0)
               Answer(Of frmChartCatA)(Sub(a)
                   a.txt1.Text = "Assets" : a.cmd1.PerformClick()
                   If a.Visible Then a.Close()
               End Sub)
               c.btn2.PerformClick()
               Assert.Equal("Cash CHF", Col("SELECT Chatext FROM MLG001 WHERE Chanum = 'T1000'"))
               Assert.Equal(sCat & " - Assets", c.sstv.Nodes(0).Text)
               ' A booking on T1000 makes it a used account, so its delete must be refused with
               ' message 307.
               Execute("INSERT INTO MLG005 (Bkgacctnum, Bkgentrydate) VALUES ('T1000', #01/15/2026#)")
               Dim n1010 As String = nr("T1010"), n110 As String = nr("T110")
               ' T1000 is refused (307). T1010 and the now empty group T110 are each confirmed
               ' with message 6 and removed.
               For Each s As String In {nr("T1000"), n1010, n110}
                   c.sstv.SelectedNode = c.sstv.Nodes.Find(s, True)(0)
                   c.btn3.PerformClick()
               Next
               Assert.Empty(c.sstv.Nodes.Find(n1010, True).Concat(c.sstv.Nodes.Find(n110, True)))
               Assert.Equal({Msg(3), Msg(421), Msg(307), Msg(6), Msg(6)}, Msgs)
               ' The two results are joined: only T1000 may remain in the chart, and MLG001 may
               ' have no T1010 row, so the second part must be "".
               Assert.Equal("T1000", Col("SELECT Code FROM [Chart of Accounts] WHERE Code IN ('T1000', 'T1010', 'T110')") & Col("SELECT * FROM MLG001 WHERE Chanum = 'T1010'"))
               c.btn0.PerformClick()
               ' After the window closes, MLGTree carries the account with the class and group
               ' codes and texts.
               Assert.Equal("T10|Assets|T100|Cash", Col("SELECT Class, [Class Text], [Group], [Group Text] FROM MLGTree WHERE Chanum = 'T1000'"))
               ' The booking is removed, so later tests see T1000 without entries.
               Execute("DELETE FROM MLG005 WHERE Bkgacctnum = 'T1000'")
           End Sub)
    End Sub

    ' A class moved in frmChartGroup to another category (its combo changed) is shown in the tree
    ' under that category, renamed and selected.
    <Fact>
    Public Sub ChartClassMovedToAnotherCategory()
        Ui(Sub()
               ' A class row in category 1, the one moved to category 2 below.
               Execute("INSERT INTO [Chart of Accounts] (Code, Description, Kind, Category, Class, Type) VALUES ('E10', 'Assets', 1, 1, 'E10', 1)")
               Nav("cmd713")
               Dim c As frmChartOfAcct = Global.cymerix.My.MyProject.Forms.frmChartOfAcct
               Dim sCat As String = Rows("SELECT Code FROM [Chart of Accounts] WHERE Kind = 0 AND Category = 2").Rows(0)(0).ToString()
               Dim nr As String = Col("SELECT Nr FROM [Chart of Accounts] WHERE Code = 'E10'")
               c.sstv.SelectedNode = c.sstv.Nodes.Find(nr, True)(0)
               Answer(Of frmChartGroup)(Sub(g)
                   ' The category code alone is used as the prefix; with cbo0 changed, the class
                   ' goes to that category.
                   g.txt1.Text = "Liabilities E" : Pick(g.cbo0, sCat) : g.cmd1.PerformClick()
                   If g.Visible Then g.Close()
               End Sub)
               c.btn2.PerformClick()
               Dim sCatNr As String = Col("SELECT Nr FROM [Chart of Accounts] WHERE Kind = 0 AND Category = 2")
               ' Exactly one node must carry the class's Nr, with its new text and the category 2
               ' node as parent; it must also be the selected node. With no selection, the ?.
               ' gives an empty tail.
               Assert.Equal("E10 - Liabilities E|" & sCatNr & "|" & nr, String.Join("|", c.sstv.Nodes.Find(nr, True).Select(Function(n) n.Text & "|" & n.Parent.Name)) & "|" & c.sstv.SelectedNode?.Name)
               ' The row is removed before closing, so the chart written on close no longer holds
               ' it.
               Execute("DELETE FROM [Chart of Accounts] WHERE Code = 'E10'")
               c.btn0.PerformClick()
           End Sub)
    End Sub

    ' Cost accounting (g_bCCCOFlag, off since the CCCO module was unbundled) with a category 5
    ' (its Kind 0 row as the chart fill writes it): a class added under it in frmChartGroup links
    ' class L20 of category 2 in frmChartLinkGroup (btn7); opened again it shows the link, removed
    ' (LinkKA 0, which the form reads as unlinked).
    <Fact>
    Public Sub ChartLinkGroup()
        Ui(Sub()
               ' Category 5 and a class with an account in category 2: the target of the link.
               Execute("INSERT INTO [Chart of Accounts] (Code, Description, Kind, Category) VALUES ('KA', 'Cost accounting', 0, 5)")
               Execute("INSERT INTO [Chart of Accounts] (Code, Description, Kind, Category, Class, Type) VALUES ('L20', 'Loans', 1, 2, 'L20', 4)")
               Execute("INSERT INTO [Chart of Accounts] (Code, Description, Kind, Category, Class, Type) VALUES ('L2000', 'Bank loan', 4, 2, 'L20', 4)")
               ' The flag is restored in Finally, so later tests run without cost accounting.
               modDeclares.globalvars.g_bCCCOFlag = True
               Try
                   Nav("cmd713")
                   Dim c As frmChartOfAcct = Global.cymerix.My.MyProject.Forms.frmChartOfAcct
                   ' The fifth top-level node; the assertion below shows the class added here
                   ' lands in category 5.
                   c.sstv.SelectedNode = c.sstv.Nodes(4)
                   Answer(Of frmChartGroup)(Sub(g)
                       g.txt0.Text = "KS" : g.txt1.Text = "Cost centres"
                       ' opt3 with cbo0 set to "KA " makes a class (Kind 1) under the category KA.
                       g.opt3.PerformClick() : Pick(g.cbo0, "KA ") : g.cmd1.PerformClick()
                       g.Close()
                   End Sub)
                   c.tsm0.PerformClick()
                   Dim nr As String = Col("SELECT Nr FROM [Chart of Accounts] WHERE Code = 'KS'")
                   Assert.Equal("1|5", Col("SELECT Kind, Category FROM [Chart of Accounts] WHERE Code = 'KS'"))
                   c.sstv.SelectedNode = c.sstv.Nodes.Find(nr, True)(0)
                   Answer(Of frmChartLinkGroup)(Sub(l)
                       ' List items are code and text separated by a tab; IndexOf gives -1 if L20
                       ' is not offered.
                       l.lst1.SelectedIndex = l.lst1.Items.IndexOf("L20" & vbTab & "Loans")
                       ' cmd2 moves L20 to the linked side, and cmd1 saves.
                       l.cmd2.PerformClick() : l.cmd1.PerformClick()
                   End Sub)
                   c.btn7.PerformClick()
                   ' The linked class stores the Nr of the class it is linked to in LinkKA.
                   Assert.Equal(nr, Col("SELECT LinkKA FROM [Chart of Accounts] WHERE Code = 'L20'"))
                   Dim linked As New List(Of Object)
                   Answer(Of frmChartLinkGroup)(Sub(l)
                       ' The linked list is captured before the removal, to show that L20 was
                       ' listed as linked when the dialog opened again.
                       linked.AddRange(l.lst0.Items.Cast(Of Object))
                       ' cmd3 removes the link and cmd0 leaves the dialog; the LinkKA check below
                       ' shows that the removal was written.
                       l.cmd3.PerformClick() : l.cmd0.PerformClick()
                   End Sub)
                   c.btn7.PerformClick()
                   Assert.Equal({"L20" & vbTab & "Loans"}, linked)
                   Assert.Equal("0", Col("SELECT LinkKA FROM [Chart of Accounts] WHERE Code = 'L20'"))
                   ' All four test rows are removed before closing, so the chart written on close
                   ' no longer has them.
                   Execute("DELETE FROM [Chart of Accounts] WHERE Code IN ('KA', 'KS', 'L20', 'L2000')")
                   c.btn0.PerformClick()
               Finally
                   modDeclares.globalvars.g_bCCCOFlag = False
               End Try
           End Sub)
    End Sub

    ' A change in the Chart of Accounts (the empty class Q20 deleted) is still written out when
    ' the window closes after an account dialog was opened and cancelled: MLG003 is rebuilt.
    <Fact>
    Public Sub ChartOfAccountsChangeKeptOverCancel()
        Ui(Sub()
               ' Two classes of category 1, where only Q10 has an account (Q1000), so Q20 can be
               ' deleted.
               For Each s As String In {"'Q10', 'Reserves', 1, 1, 'Q10', 1", "'Q20', 'Provisions', 1, 1, 'Q20', 1", "'Q1000', 'Reserve', 4, 1, 'Q10', 1"}
                   Execute("INSERT INTO [Chart of Accounts] (Code, Description, Kind, Category, Class, Type) VALUES (" & s & ")")
               Next
               Nav("cmd713")
               Dim c As frmChartOfAcct = Global.cymerix.My.MyProject.Forms.frmChartOfAcct
               Dim node = Function(s As String) c.sstv.Nodes.Find(Col("SELECT Nr FROM [Chart of Accounts] WHERE Code = '" & s & "'"), True)(0)
               c.sstv.SelectedNode = node("Q20")
               ' The delete is confirmed Yes by the message box answer set up in Ui.
               c.btn3.PerformClick()
               c.sstv.SelectedNode = node("Q1000")
               ' Clicking cmd0 leaves the account dialog without saving; the deleted class must
               ' still be written when the window closes.
               Answer(Of frmChartAccount)(Sub(a) a.cmd0.PerformClick())
               c.btn2.PerformClick()
               c.btn0.PerformClick()
               ' MLG003 is rebuilt on close: Q10 is there and the deleted Q20 is not.
               Assert.Equal("Q10", Col("SELECT ChgCode FROM MLG003 WHERE ChgCode IN ('Q10', 'Q20')"))
               ' Both the chart rows of class Q10 and its MLG003 row are removed.
               Execute("DELETE FROM [Chart of Accounts] WHERE Class = 'Q10'") : Execute("DELETE FROM MLG003 WHERE ChgCode = 'Q10'")
           End Sub)
    End Sub

    ' The currency, settlement and depreciation of an account in frmChartAccount: an unknown
    ' currency (360), an unknown settlement account (296) and one of another currency (367) are
    ' refused; saved to both tables, the rate as a fraction, and shown again as a percent. The
    ' transient flag and the locked until date too, shown where the dialog can be read; an account
    ' without a date keeps none.
    <Fact>
    Public Sub ChartAccountCurrencyAndDepreciation()
        Ui(Sub()
               ' Adds 1020 and the other base accounts, one of which serves as a settlement
               ' account in another currency.
               Accounts()
               Execute("INSERT INTO [Chart of Accounts] (Code, Description, Kind, Category, Class, Type) VALUES ('F10', 'Assets', 1, 1, 'F10', 1)")
               Nav("cmd713")
               Dim c As frmChartOfAcct = Global.cymerix.My.MyProject.Forms.frmChartOfAcct
               Dim node = Function(s As String) c.sstv.Nodes.Find(Col("SELECT Nr FROM [Chart of Accounts] WHERE Code = '" & s & "'"), True)(0)
               c.sstv.SelectedNode = node("F10")
               Answer(Of frmChartAccount)(Sub(a)
                   ' F690 is added with chk2 set, which shows up as ChaAllowFC True, so it can be
                   ' a settlement account for a foreign currency.
                   a.txt0.Text = "F690" : a.chk2.Checked = True : a.cmd1.PerformClick()
               End Sub)
               c.tsm1.PerformClick()
               c.sstv.SelectedNode = node("F10")
               Answer(Of frmChartAccount)(Sub(a)
                   ' Depreciation 20 with F690 as its account, the transient flag set, and a
                   ' locked-until date that is ticked so it is saved.
                   a.txt0.Text = "F100" : a.txt6.Text = "20" : a.txt7.Text = "F690" : a.chk3.Checked = True : a.dtp0.Value = #3/31/2026# : a.dtp0.Checked = True
                   ' Each entry is currency|settlement account. XYZ is unknown (360), 9999 is
                   ' unknown (296), 1020 has another currency (367), and only NOK with F690 saves.
                   For Each s As String In {"XYZ|", "NOK|9999", "NOK|1020", "NOK|F690"}
                       a.cbo0.Text = s.Split("|"c)(0) : a.txt5.Text = s.Split("|"c)(1) : a.cmd1.PerformClick()
                   Next
               End Sub)
               c.tsm1.PerformClick()
               Assert.Equal({Msg(360), Msg(296), Msg(367)}, Msgs)
               ' The 20 typed in the dialog is stored as the fraction 0.2.
               Assert.Equal("NOK|False|F690|0.2|F690|True|" & #3/31/2026#.ToString(), Col("SELECT [FC Code], [Allow FC], [Sett Account], Depr, [Depr Account], Transcient, LockedUntil FROM [Chart of Accounts] WHERE Code = 'F100'"))
               ' Rows are ordered by Chanum, so F100 comes first. F690 has no currency, allows
               ' foreign currency, has depreciation 0 and no locked-until date, which makes its
               ' fields "|True||0||False|".
               Assert.Equal("NOK|False|F690|0.2|F690|True|" & #3/31/2026#.ToString() & ",|True||0||False|", Col("SELECT ChaFCCode, ChaAllowFC, ChaSettAcct, Chadeprp, Chanumdep, Transcient, LockedUntil FROM MLG001 WHERE Chanum IN ('F100', 'F690') ORDER BY Chanum"))
               Dim shown As String = ""
               c.sstv.SelectedNode = node("F100")
               Answer(Of frmChartAccount)(Sub(a)
                   ' The last element checks that the date picker and the transient box end above
                   ' the bottom of the client area, that is, where the dialog can be read.
                   shown = String.Join("|", a.cbo0.Text, a.chk2.Checked, a.txt5.Text, a.txt6.Text, a.txt7.Text, a.chk3.Checked, a.dtp0.Checked, a.dtp0.Value.Date, {a.dtp0, a.chk3}.All(Function(x) x.Bottom < a.ClientSize.Height))
                   a.cmd0.PerformClick()
               End Sub)
               c.btn2.PerformClick()
               ' The fraction comes back as 20 in the dialog, and the date is shown ticked.
               Assert.Equal("NOK|False|F690|20|F690|True|True|" & #3/31/2026#.ToString() & "|True", shown)
               Execute("DELETE FROM [Chart of Accounts] WHERE Class = 'F10'") : Execute("DELETE FROM MLG001 WHERE Chagroup = 'F10'")
               c.btn0.PerformClick()
           End Sub)
    End Sub

    ' VAT table (cmd714): a receivable code added on a VAT account (one of the wrong kind 296),
    ' changed, deleted.
    <Fact>
    Public Sub VatTable()
        Ui(Sub()
               Accounts()
               Dim t As frmTablesList = List("cmd714")
               Answer(Of frmVAT)(Sub(d)
                   ' 1171 is an account of the wrong kind for this code and gives 296; 2201 saves.
                   For Each s As String In {"1171", "2201"}
                       ' The rate 8.1 is stored as the fraction 0.081.
                       d.txt0.Text = "S8" : d.txt1.Text = "8.1" : d.txt2.Text = "Standard" : d.txt3.Text = s
                       d.cmd6.PerformClick()
                   Next
                   ' cmd5 leaves the add dialog once both attempts are done.
                   d.cmd5.PerformClick()
               End Sub)
               t.AddNewLine()
               Assert.Equal("S8|1|0.081|Standard|2201", Col("SELECT Vatcat, Vattype, Vatpercent, Vattext, Vatnumvat FROM MLG004 WHERE Vatcat = 'S8'"))
               Sel(t, "Vatcat", "S8")
               Answer(Of frmVAT)(Sub(d)
                   d.txt2.Text = "Standard rate" : d.cmd6.PerformClick()
               End Sub)
               t.EditMenu()
               Assert.Equal("Standard rate", Col("SELECT Vattext FROM MLG004 WHERE Vatcat = 'S8'"))
               ' The grid row shows the new text as well, so the list was refreshed after the
               ' edit.
               Assert.Equal("Standard rate", CStr(t.grd.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("Vatcat").Value) = "S8").Cells("Vattext").Value))
               Sel(t, "Vatcat", "S8")
               t.DeleteMenu()
               ' Col gives "" when no row is left.
               Assert.Equal("", Col("SELECT * FROM MLG004 WHERE Vatcat = 'S8'"))
               Assert.Equal({Msg(296), Msg(6)}, Msgs)
           End Sub)
    End Sub

    ' VAT table (cmd714): a second code added in the same dialog after one with a second
    ' description and Urproduktion takes neither of them.
    <Fact>
    Public Sub VatTableSecondAddStartsBlank()
        Ui(Sub()
               Accounts()
               Dim t As frmTablesList = List("cmd714")
               Answer(Of frmVAT)(Sub(d)
                   For Each s As String In {"S8", "R2"}
                       d.txt0.Text = s : d.txt1.Text = "8.1" : d.txt2.Text = "Text " & s : d.txt3.Text = "2201"
                       ' In a single-line If every statement after Then belongs to it, so only S8
                       ' gets the second text and both boxes.
                       If s = "S8" Then d.txt8.Text = "Second" : d.chk0.Checked = True : d.chk3.Checked = True
                       d.cmd6.PerformClick()
                   Next
                   d.cmd5.PerformClick()
               End Sub)
               t.AddNewLine()
               ' R2 has an empty second text and False, so the fields filled for S8 were cleared
               ' before the second add.
               Assert.Equal("R2||False,S8|Second|True", Col("SELECT Vatcat, Vattext2, VatUrproduktion FROM MLG004 WHERE Vatcat IN ('S8', 'R2') ORDER BY Vatcat"))
               Execute("DELETE FROM MLG004 WHERE Vatcat IN ('S8', 'R2')")
           End Sub)
    End Sub

    ' The VAT table (cmd714) and the standard texts (cmd716), a list unbound and one bound, by mouse:
    ' in the empty list a right-click on the new-row placeholder, then Add; a row changed by
    ' double-click; in the VAT table a code added by right-click on the current row. Each list
    ' shows every saved row at once, keeps its columns, and the next list opens.
    <Fact>
    Public Sub ListsByMouse()
        Ui(Sub()
               Accounts()
               ' Both tables are emptied, so row 0 is at first the new-row placeholder of each
               ' list.
               Execute("DELETE FROM MLG004") : Execute("DELETE FROM StandardText")
               Dim t As frmTablesList = List("cmd714")
               ' Registers the answer for frmVAT, then right-clicks row 0 and chooses mnu0 (Add)
               ' from the menu.
               Dim add = Sub(sCode As String, sText As String)
                             Answer(Of frmVAT)(Sub(d)
                                 d.txt0.Text = sCode : d.txt1.Text = "8.1" : d.txt2.Text = sText : d.txt3.Text = "2201"
                                 d.cmd6.PerformClick() : d.cmd5.PerformClick()
                             End Sub)
                             Mouse(t, 0, MouseButtons.Right) : t.mnu0.PerformClick()
                         End Sub
               add("S8", "Standard")
               ' The code shows in the list right after the add, with no reopening.
               Assert.Equal("S8", Shown(t, "Vatcat"))
               Answer(Of frmVAT)(Sub(d)
                   d.txt2.Text = "Standard rate" : d.cmd6.PerformClick()
               End Sub)
               ' A double-click on row 0 (S8) opens it for editing, with the answer just
               ' registered.
               Mouse(t, 0, MouseButtons.Left, True)
               ' Row 0 is now S8, so this right-click is on the current row rather than the
               ' placeholder.
               add("R2", "Reduced")
               Assert.Equal("R2|Reduced,S8|Standard rate", Col("SELECT Vatcat, Vattext FROM MLG004 ORDER BY Vatcat"))
               ' The rows are shown in code order, R2 before S8, and the texts below follow the
               ' same order.
               Assert.Equal("R2,S8", Shown(t, "Vatcat"))
               Assert.Equal("Reduced,Standard rate", Shown(t, "Vattext"))
               t = List("cmd716")
               Answer(Of frmStandardText)(Sub(d)
                   For Each s As String In {"Rent", "Salary"}
                       d.txt0.Text = s : d.cmd6.PerformClick()
                   Next
                   d.cmd5.PerformClick()
               End Sub)
               Mouse(t, 0, MouseButtons.Right) : t.mnu0.PerformClick()
               Assert.Equal("Rent,Salary", Shown(t, "Description"))
               Answer(Of frmStandardText)(Sub(d)
                   d.txt0.Text = "Office rent" : d.cmd6.PerformClick()
               End Sub)
               ' Row 0 is Rent, which the double-click changes to Office rent.
               Mouse(t, 0, MouseButtons.Left, True)
               Assert.Equal("Office rent,Salary", Col("SELECT Description FROM StandardText ORDER BY Nr"))
               Assert.Equal("Office rent,Salary", Shown(t, "Description"))
               ' Opening the VAT table again shows both codes, so switching to the bound list did
               ' not lose its rows.
               Assert.Equal("R2,S8", Shown(List("cmd714"), "Vatcat"))
               Execute("DELETE FROM MLG004") : Execute("DELETE FROM StandardText")
               ' None of the mouse paths raised a message box.
               Assert.Empty(Msgs)
           End Sub)
    End Sub

    ' VAT ID (cmd715): a VAT code linked to a VAT ID; leaving with it unsaved asks (218), Yes saves.
    <Fact>
    Public Sub VatId()
        Ui(Sub()
               Execute("INSERT INTO MLG004 (Vatcat, Vattype, Vatpercent, Vattext) VALUES ('R2', '1', 0.026, 'Reduced')")
               Dim t As frmTablesList = List("cmd715")
               ' The VAT ID of row 0 of the grid, used both to select the row and to find the
               ' linked rows.
               Dim sId As String = CStr(t.grd("VAT_ID", 0).Value)
               Sel(t, "VAT_ID", sId)
               Answer(Of frmVATIDDetails)(Sub(d)
                   ' Items are the code and a name separated by a tab; the _VATBase entry makes
                   ' the link a base, stored as VAT_Base True.
                   d.lst1.SelectedIndex = d.lst1.Items.IndexOf("R2" & vbTab & "R2_VATBase")
                   ' cmd2 moves the entry and cmd0 leaves without saving, so message 218 asks, and
                   ' the Yes answer saves.
                   d.cmd2.PerformClick() : d.cmd0.PerformClick()
               End Sub)
               t.EditMenu()
               Assert.Equal({Msg(218)}, Msgs)
               Assert.Equal("True", Col("SELECT VAT_Base FROM VAT_ID_swiss WHERE VAT_ID = '" & sId & "' AND VAT_Code = 'R2'"))
               Execute("DELETE FROM MLG004 WHERE Vatcat = 'R2'")
           End Sub)
    End Sub

    ' VAT ID (cmd715): a code moved, then the dialog activated again (the user came back from
    ' another window); leaving still asks (218) and Yes saves.
    <Fact>
    Public Sub VatIdChangeKeptOverActivation()
        Ui(Sub()
               ' Any earlier link of R2 is removed, so the assert reads only the row made here.
               Execute("DELETE FROM VAT_ID_swiss WHERE VAT_Code = 'R2'")
               Execute("INSERT INTO MLG004 (Vatcat, Vattype, Vatpercent, Vattext) VALUES ('R2', '1', 0.026, 'Reduced')")
               Dim t As frmTablesList = List("cmd715")
               Dim sId As String = CStr(t.grd("VAT_ID", 0).Value)
               Sel(t, "VAT_ID", sId)
               Answer(Of frmVATIDDetails)(Sub(d)
                   ' The _VATAmount entry stores VAT_Base False.
                   d.lst1.SelectedIndex = d.lst1.Items.IndexOf("R2" & vbTab & "R2_VATAmount")
                   d.cmd2.PerformClick()
                   ' Activated is raised between the move and the leave; the pending change must
                   ' survive it.
                   Raise(d, "OnActivated")
                   d.cmd0.PerformClick()
               End Sub)
               t.EditMenu()
               Assert.Equal({Msg(218)}, Msgs)
               Assert.Equal("False", Col("SELECT VAT_Base FROM VAT_ID_swiss WHERE VAT_ID = '" & sId & "' AND VAT_Code = 'R2'"))
               Execute("DELETE FROM VAT_ID_swiss WHERE VAT_Code = 'R2'")
               Execute("DELETE FROM MLG004 WHERE Vatcat = 'R2'")
           End Sub)
    End Sub

    ' Exchange rates (cmd718) of a currency of the main catalog: added (without currency 372, a
    ' second rate of the same day 371), changed, deleted.
    <Fact>
    Public Sub ExchangeRates()
        Ui(Sub()
               Dim t As frmTablesList = List("cmd718")
               Answer(Of frmCurrRate)(Sub(d)
                   ' First no currency (372), then NOK (saved), then NOK again on the same day
                   ' (371).
                   For Each s As String In {"", "NOK", "NOK"}
                       ' IndexOf("") leaves no currency picked unless the combo holds an empty
                       ' item.
                       d.cbo0.SelectedIndex = d.cbo0.Items.IndexOf(s)
                       d.msk0.Text = "01/15/2026" : d.txt0.Text = "0.95" : d.cmd6.PerformClick()
                   Next
                   d.cmd5.PerformClick()
               End Sub)
               t.AddNewLine()
               Assert.Equal({Msg(372), Msg(371)}, Msgs)
               Const W As String = " FROM MLF010 WHERE CurExchCode = 'NOK'"
               ' The rate is saved as active.
               Assert.Equal("NOK|0.95|True", Col("SELECT CurExchCode, CurExchRate, CurExchActive" & W))
               Assert.Equal(#1/15/2026#, CDate(Rows("SELECT CurExchDate" & W).Rows(0)(0)))
               Sel(t, "CurExchCode", "NOK")
               Answer(Of frmCurrRate)(Sub(d)
                   d.txt0.Text = "0.97" : d.cmd6.PerformClick()
               End Sub)
               t.EditMenu()
               Assert.Equal("0.97", Col("SELECT CurExchRate" & W))
               Sel(t, "CurExchCode", "NOK")
               t.DeleteMenu()
               Assert.Equal("", Col("SELECT *" & W))
           End Sub)
    End Sub

    ' Exchange rates (cmd718): the rate picked in the table list is gone when Edit opens it (another
    ' user deleted it); another line picked in the dialog's list and Edit clicked changes that line.
    <Fact>
    Public Sub ExchangeRateEditTakesListSelection()
        Ui(Sub()
               Const W As String = " FROM MLF010 WHERE CurExchCode = 'NOK'"
               For Each s As String In {"#01/15/2026#, 0.95", "#01/16/2026#, 0.96"}
                   Execute("INSERT INTO MLF010 (CurExchCode, CurExchGrp, CurExchDate, CurExchRate, CurExchActive) VALUES ('NOK', '', " & s & ", True)")
               Next
               Dim t As frmTablesList = List("cmd718")
               ' The row is chosen by its Nr before it is deleted directly in the table, so Edit
               ' finds its rate gone.
               Sel(t, "Nr", Col("SELECT Nr" & W & " AND CurExchRate = 0.95"))
               Execute("DELETE" & W & " AND CurExchRate = 0.95")
               Answer(Of frmCurrRate)(Sub(d)
                   ' The dialog's list shows code, ISO date, an empty field and the rate,
                   ' separated by tabs; the other day's rate is picked.
                   d.lst.SelectedIndex = d.lst.Items.IndexOf("NOK" & vbTab & "2026-01-16" & vbTab & vbTab & "0.96")
                   ' Click is raised so the dialog takes the picked line, and cmd3 opens it for
                   ' editing.
                   Raise(d.lst, "OnClick") : d.cmd3.PerformClick()
                   d.txt0.Text = "0.97" : d.cmd6.PerformClick()
                   ' The dialog is left only if saving did not close it.
                   If d.Visible Then d.cmd0.PerformClick()
               End Sub)
               t.EditMenu()
               ' Only one NOK row is left, and it holds the new rate, so the edit changed the
               ' picked line.
               Assert.Equal("0.97", Col("SELECT CurExchRate" & W))
               Execute("DELETE" & W)
           End Sub)
    End Sub

    ' Standard texts (cmd716): two added (an empty one refused, 308), one changed, one deleted.
    <Fact>
    Public Sub StandardTexts()
        Ui(Sub()
               Dim t As frmTablesList = List("cmd716")
               Answer(Of frmStandardText)(Sub(d)
                   ' The single space counts as empty and gives 308; Rent and Salary are saved.
                   For Each s As String In {" ", "Rent", "Salary"}
                       d.txt0.Text = s : d.cmd6.PerformClick()
                   Next
                   d.cmd5.PerformClick()
               End Sub)
               t.AddNewLine()
               ' Office rent is included, so the same query checks both the add and the later
               ' rename.
               Const W As String = "SELECT Description FROM StandardText WHERE Description IN ('Rent', 'Office rent', 'Salary') ORDER BY Nr"
               Assert.Equal("Rent,Salary", Col(W))
               Sel(t, "Description", "Rent")
               Answer(Of frmStandardText)(Sub(d)
                   d.txt0.Text = "Office rent" : d.cmd6.PerformClick()
               End Sub)
               t.EditMenu()
               Sel(t, "Description", "Salary")
               t.DeleteMenu()
               Assert.Equal("Office rent", Col(W))
               ' The deleted text is also gone from the grid, not only from the table.
               Assert.DoesNotContain("Salary", t.grd.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Description").Value & "")))
               Assert.Equal({Msg(308), Msg(6)}, Msgs)
           End Sub)
    End Sub

    ' Standard texts (cmd716): an edit saved blank is refused (308) and the dialog stays open, so
    ' the corrected text is saved.
    <Fact>
    Public Sub StandardTextBlankEditStaysOpen()
        Ui(Sub()
               Execute("INSERT INTO StandardText (Description) VALUES ('Lease')")
               Dim t As frmTablesList = List("cmd716")
               Sel(t, "Description", "Lease")
               Answer(Of frmStandardText)(Sub(d)
                   ' The dialog is never closed by the handler. The blank save gives 308 and must
                   ' keep it open, so the second text can still be saved.
                   For Each s As String In {" ", "Office lease"}
                       d.txt0.Text = s : d.cmd6.PerformClick()
                   Next
               End Sub)
               t.EditMenu()
               ' One row is left with the new text, so the edit renamed Lease rather than adding a
               ' row.
               Assert.Equal("Office lease", Col("SELECT Description FROM StandardText WHERE Description IN ('Lease', 'Office lease')"))
               Assert.Equal({Msg(308)}, Msgs)
               Execute("DELETE FROM StandardText WHERE Description IN ('Lease', 'Office lease')")
           End Sub)
    End Sub

    ' Booking groups (cmd717): added (a used code refused, 421), changed, deleted.
    <Fact>
    Public Sub BookingGroups()
        Ui(Sub()
               Dim t As frmTablesList = List("cmd717")
               Answer(Of frmBookingGroups)(Sub(d)
                   ' The second EU is a used code (421). Only EU gets chk0, stored as
                   ' CurrencyGroup True.
                   For Each s As String In {"EU", "US", "EU"}
                       d.txt0.Text = s : d.txt1.Text = "Group " & s : d.chk0.Checked = (s = "EU")
                       d.cmd5.PerformClick()
                   Next
                   d.cmd4.PerformClick()
               End Sub)
               t.AddNewLine()
               Const W As String = " FROM BookingGroups WHERE GroupCode IN ('EU', 'US') ORDER BY GroupCode"
               Assert.Equal("EU|Group EU|True,US|Group US|False", Col("SELECT GroupCode, GroupText, CurrencyGroup" & W))
               Sel(t, "GroupCode", "US")
               Answer(Of frmBookingGroups)(Sub(d)
                   ' The dialog is closed after the edit saves.
                   d.txt1.Text = "United States" : d.cmd5.PerformClick() : d.Close()
               End Sub)
               t.EditMenu()
               Assert.Equal("EU|Group EU,US|United States", Col("SELECT GroupCode, GroupText" & W))
               Sel(t, "GroupCode", "US")
               t.DeleteMenu()
               Assert.Equal("EU", Col("SELECT GroupCode" & W))
               Assert.Equal({Msg(421), Msg(6)}, Msgs)
           End Sub)
    End Sub

    ' Booking templates (cmd720): one added (an unknown account refused, 296), a split one (DIV)
    ' with its lines from frmSingleBookingTemp, changed there, deleted with its lines.
    <Fact>
    Public Sub BookingTemplates()
        Ui(Sub()
               Accounts()
               Dim t As frmTablesList = List("cmd720")
               ' The split lines are registered before the template dialog, because entering DIV
               ' opens frmSingleBookingTemp. The debit of 100 equals the credits of 60 and 40.
               Answer(Of frmSingleBookingTemp)(Sub(d) Split(d, "1020|100|0", "3200||60", "3210||40"))
               Answer(Of frmBookingTemplates)(Sub(d)
                   ' 9999 is unknown (296); 1020 saves the template with 3200 and 100.
                   For Each s As String In {"9999", "1020"}
                       d.txt0.Text = s : d.txt1.Text = "3200" : d.txt3.Text = "Tpl rent" : d.txt5.Text = "100"
                       d.cmd6.PerformClick()
                   Next
                   ' Leaving the field with DIV brings up the split dialog, whose answer enters
                   ' the three lines.
                   d.txt0.Text = "DIV" : Leave(d.txt0)
                   d.txt3.Text = "Tpl split" : d.cmd6.PerformClick()
                   d.cmd5.PerformClick()
               End Sub)
               t.AddNewLine()
               ' The split template is stored with 1020 and DIV and the amount 100, the total of
               ' its debit lines.
               Assert.Equal("1020|3200|Tpl rent|100,1020|DIV|Tpl split|100", Col("SELECT BkgDebit, BkgCredit, BkgText, BkgAmount FROM BookingTemplates WHERE BkgText LIKE 'Tpl %' ORDER BY Nr"))
               Dim nr As String = Col("SELECT Nr FROM BookingTemplates WHERE BkgText = 'Tpl split'")
               ' FormNo 0 marks lines of booking templates; recurring bookings use 1.
               Dim sLines As String = "SELECT BkgAccount, BkgAmountDebit, BkgAmountCredit FROM BookingTempSingle WHERE FormNo = 0 AND BookNr = " & nr
               Assert.Equal("1020|100|0,3200|0|60,3210|0|40", Col(sLines))
               Sel(t, "BkgText", "Tpl split")
               ' Two more lines, 50 on 1020 and 50 on 3210, are added during the edit.
               Answer(Of frmSingleBookingTemp)(Sub(d) Split(d, "1020|50|0", "3210||50"))
               Answer(Of frmBookingTemplates)(Sub(d)
                   d.txt3.Text = "Tpl split 2" : d.cmd6.PerformClick()
               End Sub)
               t.EditMenu()
               ' The new lines are added to the old ones, so the amount becomes 100 + 50 = 150,
               ' and both sides show DIV.
               Assert.Equal("DIV|DIV|Tpl split 2|150", Col("SELECT BkgDebit, BkgCredit, BkgText, BkgAmount FROM BookingTemplates WHERE Nr = " & nr))
               Assert.Equal("1020|100|0,3200|0|60,3210|0|40,1020|50|0,3210|0|50", Col(sLines))
               Sel(t, "BkgText", "Tpl split 2")
               t.DeleteMenu()
               Assert.Equal("Tpl rent", Col("SELECT BkgText FROM BookingTemplates WHERE BkgText LIKE 'Tpl %'"))
               ' Deleting the template also removed its split lines.
               Assert.Equal("", Col(sLines))
               Assert.Equal({Msg(296), Msg(6)}, Msgs)
           End Sub)
    End Sub

    ' Recurring booking records (cmd719): one monthly for three months (a zero amount
    ' refused, 501) with its standing bookings, a split one (DIV) with its lines from
    ' frmSingleBookingTemp, changed, deleted with its lines.
    <Fact>
    Public Sub RecurringBookings()
        Ui(Sub()
               Accounts()
               Dim t As frmTablesList = List("cmd719")
               Answer(Of frmSingleBookingTemp)(Sub(d) Split(d, "1020|300|0", "3200||100", "3210||200"))
               Answer(Of frmRecurringDetails)(Sub(d)
                   ' An amount of 0 is refused (501); 500 saves.
                   For Each s As String In {"0", "500"}
                       d.txt0.Text = "1020" : d.txt1.Text = "3200" : d.txt3.Text = "Lease" : d.txt5.Text = s
                       ' Periodicity index 1, three records from a month end, with opt0 set.
                       d.cbo1.SelectedIndex = 1 : d.msk0.Text = "01/31/2026" : d.opt0.Checked = True : d.txt6.Text = "3"
                       d.cmd6.PerformClick()
                   Next
                   d.txt0.Text = "DIV" : Leave(d.txt0)
                   d.txt3.Text = "Split lease" : d.cbo1.SelectedIndex = 1 : d.msk0.Text = "01/31/2026" : d.opt0.Checked = True : d.txt6.Text = "1"
                   d.cmd6.PerformClick()
                   d.cmd5.PerformClick()
               End Sub)
               t.AddNewLine()
               Assert.Equal({Msg(501)}, Msgs)
               ' The split record gets the amount 300 from its debit line and a single record.
               Assert.Equal("1020|3200|Lease|500|1|3,1020|DIV|Split lease|300|1|1", Col("SELECT RecDebit, RecCredit, RecText, RecAmount, RecPeriodicity, RecNoOfRecord FROM RecurBooking WHERE RecText IN ('Lease', 'Split lease') ORDER BY Nr"))
               Dim nr As String = Col("SELECT Nr FROM RecurBooking WHERE RecText = 'Lease'")
               ' The standing bookings fall on each month's last day, so a start on the 31st gives
               ' the 28th in February.
               Assert.Equal("01/31/2026,02/28/2026,03/31/2026", String.Join(",", Rows("SELECT BkgEntryDate FROM RecurBookStanding WHERE RecurNr = " & nr & " ORDER BY BkgEntryDate").Rows.Cast(Of DataRow).Select(Function(r) CDate(r(0)).ToString("MM/dd/yyyy"))))
               ' FormNo 1 marks the split lines of recurring bookings.
               Dim sLines As String = "SELECT BkgAccount, BkgAmountDebit, BkgAmountCredit FROM BookingTempSingle WHERE FormNo = 1 AND BookNr = " & Col("SELECT Nr FROM RecurBooking WHERE RecText = 'Split lease'")
               Assert.Equal("1020|300|0,3200|0|100,3210|0|200", Col(sLines))
               Sel(t, "RecText", "Lease")
               Answer(Of frmRecurringDetails)(Sub(d)
                   d.txt3.Text = "Office lease" : d.cmd6.PerformClick()
               End Sub)
               t.EditMenu()
               Assert.Equal("Office lease", Col("SELECT RecText FROM RecurBooking WHERE Nr = " & nr))
               Sel(t, "RecText", "Split lease")
               ' Deleting the split record must take its lines with it, which the empty result
               ' below shows.
               t.DeleteMenu()
               Assert.Equal("Office lease", Col("SELECT RecText FROM RecurBooking WHERE RecText IN ('Office lease', 'Split lease')"))
               Assert.Equal("", Col(sLines))
               Assert.Equal({Msg(501), Msg(6)}, Msgs)
               ' Its standing bookings (due from January) would show on the journal's recurring page.
               Execute("DELETE FROM RecurBookStanding WHERE RecurNr = " & nr) : Execute("DELETE FROM RecurBooking WHERE Nr = " & nr)
           End Sub)
    End Sub

    ' Tax code types (cmd742) and tax codes (cmd741), shown with g_bPH: a type added (an empty
    ' code refused, 319), a tax code added with its type picked in frmLookUpATC, both changed and
    ' deleted.
    <Fact>
    Public Sub TaxCodes()
        Ui(Sub()
               ' g_bPH and cmd740 are turned on for this test and turned off in Finally.
               modDeclares.globalvars.g_bPH = True
               Dim m As frmMain = Global.cymerix.My.MyProject.Forms.frmMain
               m.cmd740.Visible = True
               Try
                   Dim t As frmTablesList = List("cmd742")
                   Answer(Of frmATCDetails)(Sub(d)
                       ' Saving with only the tax text gives 319, since no code is entered yet.
                       d.txt8.Text = "Withholding" : d.cmd1.PerformClick()
                       ' The type code and the tax code are typed in lower case and stored in
                       ' upper case, WC and WC010.
                       d.txt6.Text = "wc" : d.txt7.Text = "wc010" : d.cmd1.PerformClick()
                       d.cmd0.PerformClick()
                   End Sub)
                   t.AddNewLine()
                   Const W As String = " FROM MLGATCtype WHERE TaxTypeCode = 'WC'", W1 As String = " FROM MLGATC WHERE ATC = 'WC010'"
                   Assert.Equal("WC|WC010|Withholding", Col("SELECT TaxTypeCode, ATC, TypeOfTax" & W))
                   Sel(t, "TaxTypeCode", "WC")
                   Answer(Of frmATCDetails)(Sub(d)
                       d.txt8.Text = "Withholding tax" : d.cmd1.PerformClick()
                   End Sub)
                   t.EditMenu()
                   Assert.Equal("Withholding tax", Col("SELECT TypeOfTax" & W))
                   t = List("cmd741")
                   Answer(Of frmLookUpATC)(Sub(d)
                       ' The row whose first cell is WC is selected, and cmd1 returns it as the
                       ' tax code's type.
                       d.grd0.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(0).Value) = "WC").Selected = True
                       d.cmd1.PerformClick()
                   End Sub)
                   Answer(Of frmATCDetails)(Sub(d)
                       ' lkp0 opens frmLookUpATC, which the answer above handles.
                       d.txt0.Text = "wc010" : d.lkp0.PerformClick()
                       d.txt2.Text = "10" : d.txt3.Text = "2201" : d.txt5.Text = "Fees"
                       d.cmd1.PerformClick() : d.cmd0.PerformClick()
                   End Sub)
                   t.AddNewLine()
                   Assert.Equal("WC010|WC|10|2201|Fees", Col("SELECT ATC, TaxTypeCode, ATCTaxRate, ATCAccount, ATCnature" & W1))
                   Sel(t, "ATC", "WC010")
                   Answer(Of frmATCDetails)(Sub(d)
                       d.txt2.Text = "15" : d.cmd1.PerformClick()
                   End Sub)
                   t.EditMenu()
                   Assert.Equal("15", Col("SELECT ATCTaxRate" & W1))
                   Sel(t, "ATC", "WC010")
                   t.DeleteMenu()
                   ' The type is deleted after the tax code, once no code uses it any more.
                   t = List("cmd742")
                   Sel(t, "TaxTypeCode", "WC")
                   t.DeleteMenu()
                   Assert.Equal("", Col("SELECT *" & W1) & Col("SELECT *" & W))
                   ' Message 319 once, then message 6 for each of the two deletes.
                   Assert.Equal({Msg(319), Msg(6), Msg(6)}, Msgs)
               Finally
                   modDeclares.globalvars.g_bPH = False
                   m.cmd740.Visible = False
               End Try
           End Sub)
    End Sub

End Class
