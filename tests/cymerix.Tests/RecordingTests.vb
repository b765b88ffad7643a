Imports System.Reflection
Imports System.Windows.Forms
Imports cymerix
Imports Xunit

' Jobs of the booking journal frmRecording on the fixture's company, through the handlers its
' buttons and fields are joined to. Bookings carry "J13" in their text and go after each test.
Public Class RecordingTests
    Private Shared Function Run(ByVal o As Object, ByVal name As String, ParamArray a() As Object) As Object
        Return o.GetType().GetMethods(BindingFlags.Instance Or BindingFlags.NonPublic).First(Function(m) m.Name = name AndAlso m.GetParameters().Length = a.Length).Invoke(o, a)
    End Function
    Private Shared Sub Click(ByVal o As Object, ByVal name As String, ByVal b As Object)
        Run(o, name, b, EventArgs.Empty)
    End Sub
    Private Shared Function Rows(ByVal sql As String) As String()
        Return modDeclares.BLLDF.ExecuteDataTable(1, sql).Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray.Select(Function(v) Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)))).ToArray()
    End Function
    Private Shared Sub Execute(ParamArray sql() As String)
        For Each s As String In sql
            modDeclares.BLLDF.ExecuteSQL(1, s)
        Next
    End Sub
    Private Shared Function All(ByVal c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(All(x)))
    End Function
    Private Shared Function Grid(ByVal g As DataGridView, ParamArray cols() As Integer) As String()
        Return g.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("|", cols.Select(Function(c) CStr(r.Cells(c).Value)))).ToArray()
    End Function
    Private Shared Function Row(ByVal g As DataGridView, ByVal nCol As Integer, ByVal sValue As String) As DataGridViewRow
        Return g.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(nCol).Value) = sValue)
    End Function

    ' The user's click on a grid cell: pointer there, button down, up, click.
    Private Shared Sub Tick(ByVal c As DataGridViewCell)
        Dim g As DataGridView = c.DataGridView, rc As Drawing.Rectangle = g.GetCellDisplayRectangle(c.ColumnIndex, c.RowIndex, False)
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, rc.X + rc.Width \ 2, rc.Y + rc.Height \ 2, 0)
        Cursor.Position = g.PointToScreen(e.Location)
        For Each s As String In {"OnMouseDown", "OnMouseUp", "OnMouseClick"}
            GetType(DataGridView).GetMethod(s, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {e.GetType()}, Nothing).Invoke(g, {e})
        Next
    End Sub

    ' Runs job answering message boxes with the button sAnswer (else OK) and file dialogs with
    ' sFile; returns the messages shown.
    Private Shared Function Boxes(ByVal job As Action, Optional ByVal sAnswer As String = "", Optional ByVal sFile As String = "") As List(Of String)
        Dim l As New List(Of String), before As Action(Of Form) = Nothing
        StartFixture.Answers.TryGetValue("", before)
        StartFixture.Answers("") =
            Sub(f)
                Dim fi As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                l.Add(If(fi Is Nothing, f.Text, CStr(fi.GetValue(f))))
                Dim cbo As ComboBox = All(f).OfType(Of ComboBox).FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                If fi Is Nothing AndAlso cbo IsNot Nothing Then cbo.Text = sFile : sAnswer = "Open"
                Dim b As Button = All(f).OfType(Of Button).FirstOrDefault(Function(c) c.Text.Replace("&", "") = sAnswer OrElse c.Text = "OK")
                If b IsNot Nothing Then b.PerformClick() Else f.Close()
            End Sub
        Try
            job()
        Finally
            StartFixture.Answers.Remove("")
            If before IsNot Nothing Then StartFixture.Answers("") = before
        End Try
        Return l
    End Function

    ' Runs job on the journal, reloaded with its first row current as it opens, answering the named
    ' dialogs (name, Action(Of Form) pairs); then removes the answers and the test's data. The
    ' main catalog gets the Currencies and Currency Formats tables of ctAdmin: the shipped one
    ' lacks them, and amounts are formatted and read through them.
    Private Shared Sub Journal(ByVal job As Action(Of frmRecording), ParamArray dialogs() As Object)
        StartFixture.Start()
        StartFixture.OnUi(
            Sub()
                ' Other tests may have closed the journal; frmMain's Recording button opens it again.
                Dim r As frmRecording = Global.cymerix.My.MyProject.Forms.m_frmRecording
                If r Is Nothing OrElse Not r.Visible Then modCCGL.GLNavigationButtons("cmd70")
                r = Global.cymerix.My.MyProject.Forms.frmRecording
                For i As Integer = 0 To dialogs.Length - 1 Step 2
                    StartFixture.Answers(CStr(dialogs(i))) = CType(dialogs(i + 1), Action(Of Form))
                Next
                ' The fixture's culture (dialogs such as frmExcelImport leave de-DE behind); the one
                ' found comes back afterwards.
                Dim before As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
                Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
                Try
                    For Each t In {"Currencies", "Currency Formats"}
                        If Not modDeclares.BLLDF.TableExists(0, t) Then Call New bradeZo.ctAdmin(0, modDeclares.BLLDF).CreateTable(1, If(t = "Currencies", 4, 5), 0)
                    Next
                    Click(r, "cmd_Click", r.cmd1)
                    r.ShowData()
                    If r.grd0.RowCount > 0 Then r.grd0.CurrentCell = r.grd0.Rows(0).Cells(0)
                    job(r)
                Finally
                    For i As Integer = 0 To dialogs.Length - 1 Step 2
                        StartFixture.Answers.Remove(CStr(dialogs(i)))
                    Next
                    Execute("DELETE FROM MLG005T WHERE Bkgtext LIKE '%J13%'", "DELETE FROM MLG004 WHERE Vatcat LIKE '_13'",
                      "DELETE FROM MLG001 WHERE Chatext LIKE 'A__13'", "DELETE FROM [Chart of Accounts] WHERE Description LIKE 'A__13'")
                    Threading.Thread.CurrentThread.CurrentCulture = before
                End Try
            End Sub)
    End Sub

    ' Accounts as the chart forms write them ([Chart of Accounts], MLG001); Locked / Chalock True is
    ' what the journal takes as "entries allowed" (3913 has it False). A VAT code as in MLG004.
    Private Shared Sub Accounts(ByVal sVAT As String, ParamArray sCodes() As String)
        For Each s As String In sCodes.Where(Function(c) Rows("SELECT Chanum FROM MLG001 WHERE Chanum = '" & c & "'").Length = 0)
            Dim v As String = "'" & s & "', 'A" & s & "', 1, '" & sVAT & "', " & (s <> "3913") & ", False, False, False)"
            Execute("INSERT INTO [Chart of Accounts] (Kind, Category, Code, Description, Type, VatCat, Locked, [Allow FC], [CC Needed], [CO Needed]) VALUES (4, 1, " & v,
              "INSERT INTO MLG001 (Chanum, Chatext, ChaType, Chavatcat, Chalock, ChaAllowFC, [CC Needed], [CO Needed]) VALUES (" & v)
        Next
        If sVAT <> "" AndAlso Rows("SELECT Vatcat FROM MLG004 WHERE Vatcat = '" & sVAT & "'").Length = 0 Then
            Accounts("", "2213")
            Execute("INSERT INTO MLG004 (Vatcat, Vattext, Vatpercent, Vatpercent2, Vattype, Vatnumvat, Vatinclu) VALUES ('" & sVAT & "', 'VAT 8%', 0.08, 0, '1', '2213', False)")
        End If
    End Sub

    ' An account made as the user does, before the journal opens again: in the Chart of Accounts
    ' (frmMain cmd713) a new account (tsm1) under a class C13, in frmChartAccount transient or locked
    ' until a date.
    Private Shared Sub Account(ByVal sCode As String, ByVal bTransient As Boolean, Optional ByVal dLockedUntil As Date = Nothing)
        StartFixture.Start()
        StartFixture.OnUi(Sub() AccountDialog(sCode, bTransient, dLockedUntil))
    End Sub
    ' On the UI thread; an account there already is changed (btn2). The date's tick box is clicked
    ' where it has to change: locked until dLockedUntil, or not locked without one.
    Private Shared Sub AccountDialog(ByVal sCode As String, ByVal bTransient As Boolean, ByVal dLockedUntil As Date)
        If Rows("SELECT Nr FROM [Chart of Accounts] WHERE Code = 'C13'").Length = 0 Then Execute("INSERT INTO [Chart of Accounts] (Code, Description, Kind, Category, Class, Type) VALUES ('C13', 'AC013', 1, 1, 'C13', 1)")
        Dim sNr() As String = Rows("SELECT Nr FROM [Chart of Accounts] WHERE Code = '" & sCode & "'"), bNew As Boolean = sNr.Length = 0
        Global.cymerix.My.MyProject.Forms.frmMain.cmd713.PerformClick()
        Dim c As frmChartOfAcct = Global.cymerix.My.MyProject.Forms.frmChartOfAcct
        StartFixture.Answers("frmChartAccount") =
            Sub(f)
                With CType(f, frmChartAccount)
                    If bNew Then .txt0.Text = sCode : .txt1.Text = "A" & sCode
                    .chk3.Checked = bTransient
                    If .dtp0.Checked = (dLockedUntil = Nothing) Then
                        For Each s As String In {"OnMouseDown", "OnMouseUp"}
                            GetType(Control).GetMethod(s, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(.dtp0, {New MouseEventArgs(MouseButtons.Left, 1, 6, .dtp0.Height \ 2, 0)})
                        Next
                    End If
                    If dLockedUntil <> Nothing Then .dtp0.Value = dLockedUntil
                    .cmd1.PerformClick()
                    If .Visible Then .cmd0.PerformClick()
                End With
            End Sub
        Try
            c.sstv.SelectedNode = c.sstv.Nodes.Find(If(bNew, Rows("SELECT Nr FROM [Chart of Accounts] WHERE Code = 'C13'")(0), sNr(0)), True)(0)
            If bNew Then c.tsm1.PerformClick() Else c.btn2.PerformClick()
        Finally
            StartFixture.Answers.Remove("frmChartAccount")
            c.btn0.PerformClick()
        End Try
    End Sub

    ' Types a booking as the user does, leaving each account field; Save is the OK button.
    Private Shared Sub Enter(ByVal r As frmRecording, ByVal sDebit As String, ByVal sCredit As String, ByVal sAmount As String, ByVal sText As String, Optional ByVal sDate As String = "03/15/2026")
        r.msk0.Text = sDate
        r.txt0.Text = sDebit : Click(r, "txt_LostFocus", r.txt0)
        r.txt1.Text = sCredit : Click(r, "txt_LostFocus", r.txt1)
        r.txt3.Text = sText : r.txt4.Text = sAmount
    End Sub
    Private Shared Function Save(ByVal r As frmRecording) As List(Of String)
        Return Boxes(Sub() Click(r, "cmd_Click", r.cmd0))
    End Function
    Private Shared Function Lines(ByVal sText As String) As String()
        Return Rows("SELECT Bkgvouchseq, Bkgentrydate, Bkgacctnum, BkgacctnumOpp, BkgamountDebit, BkgamountCredit, BkgVATCode FROM MLG005T WHERE Bkgtext LIKE '%" & sText & "' ORDER BY BkgTranNr, Bkgvouchseq")
    End Function
    ' Double-click on the journal row with this text opens it for change.
    Private Shared Sub Pick(ByVal r As frmRecording, ByVal sText As String)
        r.grd0.CurrentCell = Row(r.grd0, 6, sText).Cells(1)
        Run(r, "grd0_CellDoubleClick", r.grd0, New DataGridViewCellEventArgs(1, r.grd0.CurrentRow.Index))
    End Sub
    <Fact>
    Public Sub BookChangeDelete()
        Journal(
            Sub(r)
                Accounts("", "1013", "3013")
                Enter(r, "1013", "3013", "100", "J13 sale")
                Assert.Empty(Save(r))
                Assert.Equal({"1|03/15/2026 00:00:00|1013|3013|100|0|", "2|03/15/2026 00:00:00|3013|1013|0|100|"}, Lines("J13 sale"))
                Assert.Contains("03/15/2026|1013|3013|J13 sale|100.00", Grid(r.grd0, 0, 1, 2, 6, 7))
                Pick(r, "J13 sale")
                Assert.Equal({"Edit", "1013", "3013", "100.00"}, {r.lblMode.Text, r.txt0.Text, r.txt1.Text, r.txt4.Text})
                r.txt4.Text = "150"
                Assert.Empty(Save(r))
                Assert.Equal({"1|03/15/2026 00:00:00|1013|3013|150|0|", "2|03/15/2026 00:00:00|3013|1013|0|150|"}, Lines("J13 sale"))
                r.grd0.CurrentCell = Row(r.grd0, 6, "J13 sale").Cells(1)
                Assert.Equal({"Do you really want to delete this Record?"}, Boxes(Sub() Click(r, "btn_Click", r.btn2), "Yes"))
                Assert.Empty(Lines("J13 sale"))
                Assert.DoesNotContain("J13 sale", Grid(r.grd0, 6))
            End Sub)
    End Sub

    ' Opening a journal row whose booking is gone from the table (deleted elsewhere) leaves the
    ' pending VAT calculation (chkVATCalc, ticked by typing an amount) as it was.
    <Fact>
    Public Sub RowWhoseBookingIsGone()
        Journal(
            Sub(r)
                Accounts("", "1013", "3013")
                Enter(r, "1013", "3013", "100", "J13 gone")
                Assert.Empty(Save(r))
                Execute("DELETE FROM MLG005T WHERE Bkgtext = 'J13 gone'")
                r.chkVATCalc.Checked = True
                Pick(r, "J13 gone")
                Assert.True(r.chkVATCalc.Checked)
            End Sub)
    End Sub

    ' Refused with the code's messages: unknown account, empty amount, an account that allows no
    ' entries, a date outside the year, an account locked until a date (set in the account dialog)
    ' booked on that date; booked the day after, it is taken.
    <Fact>
    Public Sub RefusedWithTheCodesMessages()
        Account("3113", False, #3/31/2026#)
        Journal(
            Sub(r)
                Accounts("", "1013", "3013", "3913")
                Dim m As New List(Of String)
                For Each c In {"9999||100|03/15/2026", "3013|||03/15/2026", "3913||100|03/15/2026", "3013||100|03/15/2027", "3113||100|03/31/2026"}
                    Dim v = c.Split("|"c)
                    m.AddRange(Boxes(Sub() Enter(r, "1013", v(0), v(2), "J13 refused", v(3))))
                    m.AddRange(Save(r))
                    Click(r, "cmd_Click", r.cmd1)
                Next
                Assert.Equal({"Enter first a valid Accountnumber.", "Please enter a valid Account Nr.", "Please enter a valid amount.", "This Account allows not entries.",
                              "This date is not within the Active Accounting Year.", "Booking period for the account [3113-A3113] is locked until 03/31/2026"}, m)
                Assert.Empty(Lines("J13 refused"))
                Enter(r, "1013", "3113", "100", "J13 after lock", "04/01/2026")
                Assert.Empty(Save(r))
                Assert.Equal({"1|04/01/2026 00:00:00|1013|3113|100|0|", "2|04/01/2026 00:00:00|3113|1013|0|100|"}, Lines("J13 after lock"))
                ' Unticked in the dialog, the date is saved as none; the journal, opened again after the
                ' chart, takes the booking on it.
                AccountDialog("3113", False, Nothing)
                modCCGL.GLNavigationButtons("cmd70")
                r = Global.cymerix.My.MyProject.Forms.frmRecording
                Assert.Equal({"|"}, Rows("SELECT c.LockedUntil, m.LockedUntil FROM [Chart of Accounts] c, MLG001 m WHERE c.Code = '3113' AND m.Chanum = '3113'"))
                Enter(r, "1013", "3113", "100", "J13 unlocked", "03/31/2026")
                Assert.Empty(Save(r))
                Assert.Equal(2, Lines("J13 unlocked").Length)
            End Sub)
    End Sub

    ' A booking date left at the empty mask is refused with the invalid-date message.
    <Fact>
    Public Sub EmptyBookingDateIsRefused()
        Journal(
            Sub(r)
                Accounts("", "1013", "3013")
                Enter(r, "1013", "3013", "100", "J13 no date", r.lblBlankMask.Text)
                Assert.Equal({modDeclares.g_Messages.ShowMessage(5)}, Save(r))
                Assert.Empty(Lines("J13 no date"))
            End Sub)
    End Sub

    ' The demo limit (DEMOfunction, run by every journal command): past 100 lines in MLG005T the
    ' journal is locked; under it, open again.
    <Fact>
    Public Sub DemoLimitLocksTheJournal()
        Journal(
            Sub(r)
                Assert.True(modDeclares.globalvars.bDemoFlag)
                Dim n As Integer = 101 - CInt(modDeclares.BLLDF.ExecuteDataTable(1, "SELECT Count(*) FROM MLG005T").Rows(0)(0))
                For i As Integer = 0 To n
                    Execute("INSERT INTO MLG005T (BkgTranNr, Bkgvoucher, Bkgvouchseq, Bkgtext) VALUES (" & 913000 + i & ", 1, 1, 'J13 demo')")
                Next
                Click(r, "cmd_Click", r.cmd1)
                Assert.Equal({False, False, False}, {r.pnl.Enabled, r.tlbr.Enabled, r.grd0.Enabled})
                Execute("DELETE FROM MLG005T WHERE Bkgtext = 'J13 demo'")
                Click(r, "cmd_Click", r.cmd1)
                Assert.Equal({True, True, True}, {r.pnl.Enabled, r.tlbr.Enabled, r.grd0.Enabled})
            End Sub)
    End Sub

    ' VAT booking with its VAT line; prompts for two VAT codes (frmMessVATcodes), an existing
    ' voucher (frmVoucherExist: Cancel refuses, OK books) and a VAT-fixed booking (frmMessVATFlag).
    <Fact>
    Public Sub VATAndVoucherPrompts()
        Dim sSeen As String = "", bOk As Boolean
        Journal(
            Sub(r)
                Accounts("", "1013", "3013")
                Accounts("V13", "3813")
                Accounts("P13", "4813")
                Enter(r, "1013", "3813", "200", "J13 vat")
                Dim sVoucher As String = r.txt2.Text
                Assert.Empty(Save(r))
                Assert.Equal({"1|03/15/2026 00:00:00|1013|3813|216|0|V13", "2|03/15/2026 00:00:00|2213|3813|0|16|V13", "3|03/15/2026 00:00:00|3813|1013|0|200|V13"}, Lines("J13 vat"))
                Enter(r, "4813", "3813", "50", "J13 twice")
                Assert.Equal({"4813 P13 (Excl. 8%) 3813 V13 (Excl. 8%)", "V13"}, {sSeen, r.txt5.Text})
                r.txt2.Text = sVoucher
                Save(r)
                Assert.Empty(Lines("J13 twice"))
                bOk = True
                Save(r)
                Assert.Equal(3, Lines("J13 twice").Length)
                Enter(r, "1013", "3013", "100", "J13 fixed")
                Save(r)
                Execute("UPDATE MLG005T SET BkgVATFixed = True, BkgVATFixedDateF = #01/01/2026#, BkgVATFixedDateT = #03/31/2026# WHERE Bkgtext = 'J13 fixed'")
                Pick(r, "J13 fixed")
                r.txt4.Text = "120"
                Save(r)
                Assert.Equal("This booking records is part of the VAT Statement from " & #1/1/2026# & " Until " & #3/31/2026# & " Do you really want to edit this booking record?", sSeen)
                Assert.Equal({"1|03/15/2026 00:00:00|1013|3013|120|0|", "2|03/15/2026 00:00:00|3013|1013|0|120|"}, Lines("J13 fixed"))
            End Sub,
            "frmMessVATcodes", New Action(Of Form)(
                Sub(f)
                    Dim d = CType(f, frmMessVATcodes)
                    sSeen = d.info1.Text & " " & d.info3.Text & " " & d.info2.Text & " " & d.info4.Text
                    d.cmd1.PerformClick()
                End Sub),
            "frmVoucherExist", New Action(Of Form)(Sub(f) Call If(bOk, CType(f, frmVoucherExist).cmd0, CType(f, frmVoucherExist).cmd1).PerformClick()),
            "frmMessVATFlag", New Action(Of Form)(
                Sub(f)
                    Dim d = CType(f, frmMessVATFlag)
                    sSeen = d.lbl0.Text
                    d.chk0.Checked = True
                    d.cmd0.PerformClick()
                End Sub))
    End Sub

    ' Collective booking: lkp14 puts DIV on the debit side and opens the split page, whose lines are
    ' booked under one transaction.
    <Fact>
    Public Sub CollectiveBooking()
        Journal(
            Sub(r)
                Accounts("", "1113", "1213", "3113")
                Enter(r, "", "3113", "300", "J13 split")
                Click(r, "txt_GotFocus", r.txt0)
                Click(r, "LookUpDate_Click", r.lkp14)
                Assert.Equal({"DIV", "1"}, {r.txt0.Text, CStr(r.tabc1.SelectedIndex)})
                r.msk4.Text = "03/20/2026"
                For Each ln In {"1113|200|", "1213|100|", "3113||300"}
                    Dim v = ln.Split("|"c)
                    r.txtSB0.Text = v(0) : Click(r, "txtSB_LostFocus", r.txtSB0)
                    r.txtSB1.Text = "J13 line " & v(0) : r.txtSB2.Text = v(1) : r.txtSB3.Text = v(2)
                    Boxes(Sub() Click(r, "cmdSB_Click", r.cmd4))
                Next
                Boxes(Sub() Click(r, "cmdSB_Click", r.cmd10))
                Dim l = Rows("SELECT BkgTranNr, Bkgentrydate, Bkgacctnum, BkgamountDebit, BkgamountCredit FROM MLG005T WHERE Bkgtext LIKE 'J13 line%' ORDER BY Bkgvouchseq")
                Assert.Single(l.Select(Function(s) s.Split("|"c)(0)).Distinct())
                Assert.Equal({"03/20/2026 00:00:00|1113|200|", "03/20/2026 00:00:00|1213|100|", "03/20/2026 00:00:00|3113||300"}, l.Select(Function(s) s.Substring(s.IndexOf("|") + 1)))
            End Sub)
    End Sub

    ' A split line with only a VAT amount (txtSB6) asks for its side in frmVATSide; the credit side
    ' chosen there books the VAT on the credit of the VAT account.
    <Fact>
    Public Sub VATSideOfASplitLine()
        Dim sSide As String = ""
        Journal(
            Sub(r)
                Accounts("", "1113", "3113")
                Accounts("V13", "3813")
                Enter(r, "", "3113", "108", "J13 side")
                Click(r, "txt_GotFocus", r.txt0)
                Click(r, "LookUpDate_Click", r.lkp14)
                For Each ln In {"1113|108||", "3813|||8", "3113||100|"}
                    Dim v = ln.Split("|"c)
                    r.txtSB0.Text = v(0) : Click(r, "txtSB_LostFocus", r.txtSB0)
                    r.txtSB1.Text = "J13 vline" : r.txtSB2.Text = v(1) : r.txtSB3.Text = v(2)
                    Click(r, "txtSB_LostFocus", r.txtSB2) : Click(r, "txtSB_LostFocus", r.txtSB3)
                    If v(3) <> "" Then r.txtSB6.Text = v(3)
                    Boxes(Sub() Click(r, "cmdSB_Click", r.cmd4))
                Next
                Boxes(Sub() Click(r, "cmdSB_Click", r.cmd10))
                Assert.Equal("H", sSide)
                Assert.Equal({"1113|108|", "3813||0", "2213||8", "3113||100"}, Rows("SELECT Bkgacctnum, BkgamountDebit, BkgamountCredit FROM MLG005T WHERE Bkgtext = 'J13 vline' ORDER BY Bkgvouchseq"))
            End Sub,
            "frmVATSide", New Action(Of Form)(
                Sub(f)
                    CType(f, frmVATSide).opt1.Checked = True
                    sSide = CType(f, frmVATSide).BookingSide
                    CType(f, frmVATSide).cmd0.PerformClick()
                End Sub))
    End Sub

    ' A VAT-only split line on the debit side (frmVATSide's default) adds its VAT to the debit total;
    ' deleting it (toolbar btn2) takes it off that total again.
    <Fact>
    Public Sub DeleteAVATOnlyDebitLine()
        Journal(
            Sub(r)
                Accounts("", "1113", "3113")
                Accounts("V13", "3813")
                Enter(r, "", "3113", "100", "J13 vdel")
                Click(r, "txt_GotFocus", r.txt0)
                Click(r, "LookUpDate_Click", r.lkp14)
                For Each ln In {"1113|100||", "3813|||8"}
                    Dim v = ln.Split("|"c)
                    r.txtSB0.Text = v(0) : Click(r, "txtSB_LostFocus", r.txtSB0)
                    r.txtSB1.Text = "J13 vdel" : r.txtSB2.Text = v(1) : r.txtSB3.Text = v(2)
                    Click(r, "txtSB_LostFocus", r.txtSB2) : Click(r, "txtSB_LostFocus", r.txtSB3)
                    If v(3) <> "" Then r.txtSB6.Text = v(3)
                    Boxes(Sub() Click(r, "cmdSB_Click", r.cmd4))
                Next
                Assert.Equal({"108.00", "0.00"}, {r.SB_Label10.Text, r.SB_Label11.Text})
                r.grd2.CurrentCell = Row(r.grd2, 0, "3813").Cells(0)
                Boxes(Sub() Click(r, "btn_Click", r.btn2))
                Assert.Equal({"100.00", "0.00"}, {r.SB_Label10.Text, r.SB_Label11.Text})
            End Sub,
            "frmVATSide", New Action(Of Form)(Sub(f) CType(f, frmVATSide).cmd0.PerformClick()))
    End Sub

    ' Collective booking in the dialog frmSingleBooking (toolbar Single Booking, btn16): its lines
    ' come back to the entry as DIV, the main window open for input again, and are saved under one
    ' transaction on the entry's date.
    <Fact>
    Public Sub SingleBookingDialog()
        Journal(
            Sub(r)
                Accounts("", "1113", "1213", "3113")
                r.msk0.Text = "03/18/2026"
                Click(r, "txt_GotFocus", r.txt0)
                Click(r, "btn_Click", r.btn16)
                Assert.Equal({"DIV", "300.00"}, {r.txt0.Text, r.txt4.Text})
                Assert.True(Global.cymerix.My.MyProject.Forms.frmMain.Enabled)
                Assert.Empty(Save(r))
                Dim l = Rows("SELECT BkgTranNr, Bkgentrydate, Bkgacctnum, BkgamountDebit, BkgamountCredit FROM MLG005T WHERE Bkgtext LIKE 'J13 dialog%' ORDER BY Bkgvouchseq")
                Assert.Single(l.Select(Function(s) s.Split("|"c)(0)).Distinct())
                Assert.Equal({"03/18/2026 00:00:00|1113|200|", "03/18/2026 00:00:00|1213|100|", "03/18/2026 00:00:00|3113||300"}, l.Select(Function(s) s.Substring(s.IndexOf("|") + 1)))
                Assert.Contains("03/18/2026|DIV|J13 dialog 1113|300.00", Grid(r.grd0, 0, 1, 6, 7))
            End Sub,
            "frmSingleBooking", New Action(Of Form)(
                Sub(f)
                    Dim d = CType(f, frmSingleBooking)
                    For Each ln In {"1113|200|", "1213|100|", "3113||300"}
                        Dim v = ln.Split("|"c)
                        d.txt0.Text = v(0) : Click(d, "txt_LostFocus", d.txt0)
                        d.txt1.Text = "J13 dialog " & v(0) : d.txt2.Text = v(1) : d.txt3.Text = v(2)
                        Click(d, "txt_LostFocus", d.txt2) : Click(d, "txt_LostFocus", d.txt3)
                        Boxes(Sub() Click(d, "cmd_Click", d.cmd2))
                    Next
                    Click(d, "cmd_Click", d.cmd1)
                End Sub))
    End Sub

    ' Standing orders: a weekly order saved on the recurring page, then booked up to a date in
    ' frmBookStanding (toolbar 13); the booked one turns inactive.
    <Fact>
    Public Sub StandingOrders()
        Journal(
            Sub(r)
                Accounts("", "6013", "2013")
                r.tabc1.SelectedIndex = 2
                r.txtR0.Text = "6013" : Click(r, "txtR_LostFocus", r.txtR0)
                r.txtR1.Text = "2013" : Click(r, "txtR_LostFocus", r.txtR1)
                r.txtR3.Text = "J13 rent" : r.txtR5.Text = "1000" : r.msk2.Text = "01/31/2026"
                r.cbo3.SelectedIndex = 0 : r.opt0.Checked = True : r.txtR6.Text = "2"
                Assert.Empty(Boxes(Sub() Click(r, "cmdR_Click", r.cmd6)))
                Dim sOrders As String = "SELECT BkgDebit, BkgCredit, BkgAmount, BkgEntryDate, BkgInactive FROM RecurBookStanding WHERE BkgText = 'J13 rent' ORDER BY BkgEntryDate"
                Assert.Equal({"6013|2013|1000|01/31/2026 00:00:00|True", "6013|2013|1000|02/07/2026 00:00:00|True"}, Rows(sOrders))
                r.tabc1.SelectedIndex = 0
                Click(r, "btn_Click", r.btn13)
                Assert.Equal({"1|01/31/2026 00:00:00|6013|2013|1000|0|", "2|01/31/2026 00:00:00|2013|6013|0|1000|"}, Lines("J13 rent"))
                Assert.Equal({"False", "True"}, Rows(sOrders).Select(Function(s) s.Split("|"c)(4)))
                Execute("DELETE FROM RecurBookStanding WHERE BkgText = 'J13 rent'", "DELETE FROM RecurBooking WHERE RecText = 'J13 rent'")
            End Sub,
            "frmBookStanding", New Action(Of Form)(
                Sub(f)
                    CType(f, frmBookStanding).msk0.Text = "02/01/2026"
                    For Each b In {"cmd2", "cmd1", "cmd0"}
                        Click(f, "cmd_Click", f.Controls.Find(b, True)(0))
                    Next
                End Sub))
    End Sub

    ' A monthly order of three records from the last day of January keeps the month's last day.
    <Fact>
    Public Sub MonthlyOrderFromTheMonthsEnd()
        Journal(
            Sub(r)
                Accounts("", "6013", "2013")
                r.tabc1.SelectedIndex = 2
                r.txtR0.Text = "6013" : Click(r, "txtR_LostFocus", r.txtR0)
                r.txtR1.Text = "2013" : Click(r, "txtR_LostFocus", r.txtR1)
                r.txtR3.Text = "J13 month end" : r.txtR5.Text = "100" : r.msk2.Text = "01/31/2026"
                r.cbo3.SelectedIndex = 1 : r.opt0.Checked = True : r.txtR6.Text = "3"
                Assert.Empty(Boxes(Sub() Click(r, "cmdR_Click", r.cmd6)))
                Assert.Equal({"01/31/2026 00:00:00", "02/28/2026 00:00:00", "03/31/2026 00:00:00"}, Rows("SELECT BkgEntryDate FROM RecurBookStanding WHERE BkgText = 'J13 month end' ORDER BY BkgEntryDate"))
                Execute("DELETE FROM RecurBookStanding WHERE BkgText = 'J13 month end'", "DELETE FROM RecurBooking WHERE RecText = 'J13 month end'")
                r.tabc1.SelectedIndex = 0
            End Sub)
    End Sub

    ' A standing order between two accounts in EUR, booked in frmBookStanding: both lines carry
    ' its currency, rate and foreign amount.
    <Fact>
    Public Sub StandingOrderInForeignCurrency()
        Journal(
            Sub(r)
                Accounts("", "6013", "2013")
                r.tabc1.SelectedIndex = 2
                r.txtR0.Text = "6013" : Click(r, "txtR_LostFocus", r.txtR0)
                r.txtR1.Text = "2013" : Click(r, "txtR_LostFocus", r.txtR1)
                r.txtR3.Text = "J13 fc" : r.txtR5.Text = "1000" : r.msk2.Text = "01/31/2026"
                r.cbo3.SelectedIndex = 0 : r.opt0.Checked = True : r.txtR6.Text = "1"
                Assert.Empty(Boxes(Sub() Click(r, "cmdR_Click", r.cmd6)))
                Execute("UPDATE MLG001 SET ChaAllowFC = True, ChaFCCode = 'EUR' WHERE Chanum IN ('6013', '2013')",
                  "UPDATE RecurBookStanding SET BkgFCCode = 'EUR', BkgExchRate = 1.25, BkgFCAmount = 800 WHERE BkgText = 'J13 fc'")
                r.tabc1.SelectedIndex = 0
                Click(r, "btn_Click", r.btn13)
                Assert.Equal({"1|EUR|1.25|800", "2|EUR|1.25|-800"}, Rows("SELECT Bkgvouchseq, BkgFCCode, BkgExchRate, BkgFCAmount FROM MLG005T WHERE Bkgtext = 'J13 fc' ORDER BY Bkgvouchseq"))
                Execute("DELETE FROM RecurBookStanding WHERE BkgText = 'J13 fc'", "DELETE FROM RecurBooking WHERE RecText = 'J13 fc'")
            End Sub,
            "frmBookStanding", New Action(Of Form)(
                Sub(f)
                    CType(f, frmBookStanding).msk0.Text = "02/01/2026"
                    For Each b In {"cmd2", "cmd1", "cmd0"}
                        Click(f, "cmd_Click", f.Controls.Find(b, True)(0))
                    Next
                End Sub))
    End Sub

    ' Standing orders booked on the recurring page: two orders saved show in its list (Nr hidden),
    ' ticked; the month picked lists the due ones ticked, as Book would book them (Mono draws a
    ' check box ticked only for a Boolean); a click on one's box unticks it and takes it out of
    ' RecurForBooking, so the page's Book (Alt+B) writes only the other to MLG005T and lists anew.
    <Fact>
    Public Sub RecurringPageBooksTheDueOrders()
        Journal(
            Sub(r)
                Accounts("", "4013", "2013", "1013")
                r.tabc1.SelectedIndex = 2
                For Each o As String() In {({"2013", "J13 monthly", "1500", "1"}), ({"1013", "J13 quarterly", "300", "2"})}
                    r.txtR0.Text = "4013" : Click(r, "txtR_LostFocus", r.txtR0)
                    r.txtR1.Text = o(0) : Click(r, "txtR_LostFocus", r.txtR1)
                    r.txtR3.Text = o(1) : r.txtR5.Text = o(2) : r.msk2.Text = "01/01/2026"
                    r.cbo3.SelectedIndex = CInt(o(3)) : r.opt0.Checked = True : r.txtR6.Text = "2"
                    Assert.Empty(Boxes(Sub() Click(r, "cmdR_Click", r.cmd6)))
                Next
                Assert.Equal({"4013|2013|J13 monthly|True", "4013|1013|J13 quarterly|True"}, Grid(r.grd1, 1, 2, 3, 4).Where(Function(s) s.Contains("J13")).Select(Function(s) s.Replace(" |", "|")))
                Assert.Equal({True, True}, r.grd1.Rows.Cast(Of DataGridViewRow).Where(Function(x) CStr(x.Cells(3).Value).Contains("J13")).Select(Function(x) x.Cells("Include").FormattedValue))
                Assert.Equal({False, True}, {r.grd1.Columns("Nr").Visible, r.grd1.Columns("Include").Visible})
                r.cbo6.SelectedIndex = 0
                Assert.Equal({"01/01/2026|J13 monthly|1,500.00|True", "01/01/2026|J13 quarterly|300.00|True"}, Grid(r.grd0, 0, 3, 4, 6))
                Assert.Equal({True, True}, r.grd0.Rows.Cast(Of DataGridViewRow).Select(Function(x) x.Cells(6).FormattedValue))
                Dim sQueue As String = "SELECT BkgText FROM RecurForBooking ORDER BY BkgText"
                Assert.Equal({"J13 monthly", "J13 quarterly"}, Rows(sQueue))
                ' Unticked in the list by a click, the quarterly order leaves the overview and the
                ' queue; ticked again, it is back in both.
                For Each sQueued As String() In {({"J13 monthly"}), ({"J13 monthly", "J13 quarterly"})}
                    Tick(Row(r.grd1, 3, "J13 quarterly ").Cells(4))
                    Assert.Equal(sQueued, Rows(sQueue))
                    Assert.Equal(sQueued, Grid(r.grd0, 3))
                Next
                ' A click on the monthly order's text, the quarterly one selected, loads the monthly.
                Tick(Row(r.grd1, 3, "J13 monthly ").Cells(3))
                Assert.Equal({"J13 monthly", "Edit"}, {r.txtR3.Text, r.lblMode.Text})
                Click(r, "cmdR_Click", r.cmd5)
                ' The user clicks the quarterly order's box (pointer there, button down, up, click): it
                ' unticks and leaves the queue, comes back ticked, and unticks again.
                Dim c As DataGridViewCell = Row(r.grd0, 3, "J13 quarterly").Cells(6)
                For Each bTicked As Boolean In {False, True, False}
                    Tick(c)
                    Assert.Equal(CObj(bTicked), c.EditedFormattedValue)
                    Assert.Equal(If(bTicked, {"J13 monthly", "J13 quarterly"}, {"J13 monthly"}), Rows(sQueue))
                Next
                ' Book by its key, Alt+B, with the focus still in the grid.
                Assert.True(r.cmd13.Enabled)
                Run(r.cmd13, "ProcessMnemonic", "b"c)
                Assert.Equal({"1|01/01/2026 00:00:00|4013|2013|1500|0|", "2|01/01/2026 00:00:00|2013|4013|0|1500|"}, Lines("J13 monthly"))
                Assert.Empty(Lines("J13 quarterly"))
                ' The overview lists the quarterly order again, ticked and queued.
                Assert.Equal({"01/01/2026|J13 quarterly|300.00|True"}, Grid(r.grd0, 0, 3, 4, 6))
                Assert.Equal({"J13 quarterly"}, Rows(sQueue))
                Assert.Equal({"01/01/2026 00:00:00|False", "02/01/2026 00:00:00|True"}, Rows("SELECT BkgEntryDate, BkgInactive FROM RecurBookStanding WHERE BkgText = 'J13 monthly' ORDER BY BkgEntryDate"))
                Execute("DELETE FROM RecurBookStanding WHERE BkgText LIKE 'J13 %'", "DELETE FROM RecurBooking WHERE RecText LIKE 'J13 %'", "DELETE FROM RecurForBooking")
                r.tabc1.SelectedIndex = 0
            End Sub)
    End Sub

    ' Standing orders booked in frmBookStanding (toolbar 13): an order between an EUR and a USD
    ' account, listed after one that books, stops Book at message 367; Book again does not book
    ' the first one twice.
    <Fact>
    Public Sub StandingOrderBookStoppedByTwoCurrencies()
        Dim m As New List(Of String)
        Journal(
            Sub(r)
                Accounts("", "4013", "2013", "1113", "3113")
                r.tabc1.SelectedIndex = 2
                For Each o As String() In {({"4013", "2013", "J13 first", "01/10/2026"}), ({"1113", "3113", "J13 second", "01/20/2026"})}
                    r.txtR0.Text = o(0) : Click(r, "txtR_LostFocus", r.txtR0)
                    r.txtR1.Text = o(1) : Click(r, "txtR_LostFocus", r.txtR1)
                    r.txtR3.Text = o(2) : r.txtR5.Text = "100" : r.msk2.Text = o(3)
                    r.cbo3.SelectedIndex = 1 : r.opt0.Checked = True : r.txtR6.Text = "1"
                    Assert.Empty(Boxes(Sub() Click(r, "cmdR_Click", r.cmd6)))
                Next
                Execute("UPDATE MLG001 SET ChaAllowFC = True, ChaFCCode = 'EUR' WHERE Chanum = '1113'", "UPDATE MLG001 SET ChaAllowFC = True, ChaFCCode = 'USD' WHERE Chanum = '3113'")
                r.tabc1.SelectedIndex = 0
                Click(r, "btn_Click", r.btn13)
                Assert.Equal(Enumerable.Repeat(modDeclares.g_Messages.ShowMessage(367), 2), m)
                Assert.Equal(2, Lines("J13 first").Length)
                Assert.Empty(Lines("J13 second"))
                Execute("DELETE FROM RecurBookStanding WHERE BkgText LIKE 'J13 %'", "DELETE FROM RecurBooking WHERE RecText LIKE 'J13 %'", "DELETE FROM RecurForBooking")
            End Sub,
            "frmBookStanding", New Action(Of Form)(
                Sub(f)
                    CType(f, frmBookStanding).msk0.Text = "02/01/2026"
                    For Each b In {"cmd2", "cmd1", "cmd1", "cmd0"}
                        m.AddRange(Boxes(Sub() Click(f, "cmd_Click", f.Controls.Find(b, True)(0))))
                    Next
                End Sub))
    End Sub

    ' The table lists of frmMain's navigation (exchange rates, standard texts, booking templates)
    ' hide their Nr column, as the recurring page's list does.
    <Fact>
    Public Sub TableListsHideTheirNrColumn()
        Journal(
            Sub(r)
                For Each sCmd In {"cmd718", "cmd719", "cmd720"}
                    modCCGL.GLNavigationButtons(sCmd)
                    Dim g As DataGridView = Global.cymerix.My.MyProject.Forms.frmTablesList.grd
                    Assert.Equal({"Nr", "False"}, {g.Columns(0).Name, CStr(g.Columns(0).Visible)})
                Next
                Global.cymerix.My.MyProject.Forms.frmTablesList.Close()
            End Sub)
    End Sub

    ' The recurring page's account button (lkp8) picks the account in frmMLG001 (LookUpAccounts);
    ' it comes back into the debit box with its name.
    <Fact>
    Public Sub RecurringPagePicksAnAccountInTheList()
        Journal(
            Sub(r)
                Accounts("", "1013", "2013")
                r.tabc1.SelectedIndex = 2
                Click(r, "LookUpDate_Click", r.lkp8)
                Assert.Equal({"2013", "A2013"}, {r.txtR0.Text, r.lbl62.Text})
                Click(r, "cmdR_Click", r.cmd5)
                r.tabc1.SelectedIndex = 0
            End Sub,
            "frmMLG001", New Action(Of Form)(
                Sub(f)
                    Dim d = CType(f, frmMLG001)
                    d.grd.CurrentCell = Row(d.grd, 0, "2013").Cells(0)
                    d.cmd1.PerformClick()
                End Sub))
    End Sub

    ' Transient clearing: frmTranscientBooking (toolbar 18) lists the entries on a clearing account
    ' (made transient in the account dialog), ticked, and books the ticked ones back on the date
    ' given, linking both through TFlag.
    <Fact>
    Public Sub TransientClearing()
        Dim sListed() As String = Nothing
        Account("1913", True)
        Journal(
            Sub(r)
                Accounts("", "1013")
                Enter(r, "1913", "1013", "250", "J13 transfer")
                Save(r)
                Enter(r, "1913", "1013", "40", "J13 fee")
                Save(r)
                Click(r, "btn_Click", r.btn18)
                ' The fee was listed ticked and unticked by a click: it is not booked back.
                Assert.Equal({"True", "True"}, sListed)
                Assert.Equal({"1|03/15/2026 00:00:00|1913|1013|40|0|", "2|03/15/2026 00:00:00|1013|1913|0|40|"}, Lines("J13 fee"))
                Dim l = Rows("SELECT Bkgentrydate, Bkgacctnum, BkgacctnumOpp, BkgamountDebit, Bkgtext, BkgTranNr, TFlag FROM MLG005T WHERE Bkgtext LIKE '%J13 transfer' AND Bkgvouchseq = 1 ORDER BY BkgTranNr").Select(Function(s) s.Split("|"c)).ToArray()
                Assert.Equal({"03/15/2026 00:00:00|1913|1013|250|J13 transfer", "04/30/2026 00:00:00|1013|1913|250|RB J13 transfer"}, l.Select(Function(v) String.Join("|", v.Take(5))))
                Assert.Equal({l(1)(5), l(0)(5)}, {l(0)(6), l(1)(6)})
            End Sub,
            "frmTranscientBooking", New Action(Of Form)(
                Sub(f)
                    Dim d = CType(f, frmTranscientBooking)
                    sListed = d.grd0.Rows.Cast(Of DataGridViewRow).Where(Function(x) CStr(x.Cells("BkgText").Value).Contains("J13")).Select(Function(x) CStr(x.Cells("Include").FormattedValue)).ToArray()
                    For Each rw As DataGridViewRow In d.grd0.Rows
                        If Not CStr(rw.Cells("BkgText").Value).EndsWith("J13 transfer") Then Tick(rw.Cells("Include"))
                    Next
                    d.msk2.Text = "04/30/2026"
                    Click(d, "cmd_Click", d.cmd2)
                End Sub))
    End Sub

    ' A split booking on the clearing account, posted (MLG005), booked back through toolbar 18: its
    ' lines come back reversed on the date given.
    <Fact>
    Public Sub TransientClearingOfAPostedSplitBooking()
        Account("1913", True)
        Journal(
            Sub(r)
                Accounts("", "1213", "3113")
                Enter(r, "", "3113", "300", "J13 posted")
                Click(r, "txt_GotFocus", r.txt0)
                Click(r, "LookUpDate_Click", r.lkp14)
                r.msk4.Text = "03/20/2026"
                For Each ln In {"1913|200|", "1213|100|", "3113||300"}
                    Dim v = ln.Split("|"c)
                    r.txtSB0.Text = v(0) : Click(r, "txtSB_LostFocus", r.txtSB0)
                    r.txtSB1.Text = "J13 posted " & v(0) : r.txtSB2.Text = v(1) : r.txtSB3.Text = v(2)
                    Boxes(Sub() Click(r, "cmdSB_Click", r.cmd4))
                Next
                Boxes(Sub() Click(r, "cmdSB_Click", r.cmd10))
                Execute("INSERT INTO MLG005 SELECT * FROM MLG005T WHERE Bkgtext LIKE 'J13 posted%'", "DELETE FROM MLG005T WHERE Bkgtext LIKE 'J13 posted%'")
                Try
                    Click(r, "btn_Click", r.btn18)
                    Assert.Equal({"04/30/2026 00:00:00|1213||100", "04/30/2026 00:00:00|1913||200", "04/30/2026 00:00:00|3113|300|"},
                                 Rows("SELECT Bkgentrydate, Bkgacctnum, BkgamountDebit, BkgamountCredit FROM MLG005T WHERE Bkgtext = 'RB J13 posted 1913' ORDER BY Bkgacctnum"))
                Finally
                    Execute("DELETE FROM MLG005 WHERE Bkgtext LIKE 'J13 posted%'")
                End Try
            End Sub,
            "frmTranscientBooking", New Action(Of Form)(
                Sub(f)
                    Dim d = CType(f, frmTranscientBooking)
                    For Each rw As DataGridViewRow In d.grd0.Rows
                        If Not CStr(rw.Cells("BkgText").Value).Contains("J13 posted") Then Tick(rw.Cells("Include"))
                    Next
                    d.msk2.Text = "04/30/2026"
                    Click(d, "cmd_Click", d.cmd2)
                End Sub))
    End Sub

    ' Filter and sort lists (toolbar 9 and 10) define a filter on the debit account and a sort by
    ' amount, descending; chosen in frmApplyFilter (from the ledger dialog) they narrow and order
    ' the journal's search.
    <Fact>
    Public Sub FilterAndSortLists()
        Dim sSort As String = ""
        Journal(
            Sub(r)
                Accounts("", "1013", "2013", "3013")
                For Each c In {"1013|100", "2013|200", "1013|300"}
                    Enter(r, c.Split("|"c)(0), "3013", c.Split("|"c)(1), "J13 F" & c.Split("|"c)(1))
                    Save(r)
                Next
                Click(r, "btn_Click", r.btn10)
                Dim nSort As String = Rows("SELECT SRTNum FROM SortDef WHERE SRTName = 'J13 by amount'").Single()
                Click(r, "btn_Click", r.btn9)
                Assert.Equal({"BkgAmountDebit;|Descending;"}, Rows("SELECT SRTFields, SRTOrder FROM SortDef WHERE SRTNum = " & nSort))
                Assert.Equal({"BkgAcctNum;|=;|1013;|" & nSort}, Rows("SELECT FLTFields, FLTOperators, FLTParameters, FLTSortNum FROM FilterDef WHERE FLTName = 'J13 cash'"))
                Click(r, "btn_Click", r.btn5)
                Assert.Equal("J13 by amount", sSort)
                r.chk11.Checked = True
                Click(r, "cmdS_Click", r.cmd2)
                Assert.Equal({"1013|J13 F300|300.00", "1013|J13 F100|100.00"}, Grid(r.grd0, 1, 6, 7))
                r.chk11.Checked = False
                Click(r, "btn_Click", r.btn11)
                Execute("DELETE FROM FilterDef WHERE FLTName = 'J13 cash'", "DELETE FROM SortDef WHERE SRTName = 'J13 by amount'")
            End Sub,
            "frmSortlist", New Action(Of Form)(
                Sub(f)
                    CType(f, frmSortlist).cmd1.PerformClick()
                    f.Close()
                End Sub),
            "frmSortDef", New Action(Of Form)(
                Sub(f)
                    Dim d = CType(f, frmSortDef)
                    d.txt0.Text = "J13 by amount" : d.lst.SelectedIndex = 7 : d.opt1.Checked = True
                    Click(d, "lst_DoubleClick", d.lst)
                    d.cmd1.PerformClick()
                End Sub),
            "frmFilterlist", New Action(Of Form)(
                Sub(f)
                    CType(f, frmFilterlist).cmd1.PerformClick()
                    f.Close()
                End Sub),
            "frmFilterDef", New Action(Of Form)(
                Sub(f)
                    Dim d = CType(f, frmFilterDef)
                    d.txt0.Text = "J13 cash" : d.txt1.Text = Rows("SELECT SRTNum FROM SortDef WHERE SRTName = 'J13 by amount'").Single()
                    d.cbo0.SelectedIndex = 4 : d.cbo1.SelectedIndex = 1 : d.txt2.Text = "1013"
                    d.cmd2.PerformClick()
                    d.cmd1.PerformClick()
                End Sub),
            "frmPrintBox4GL", New Action(Of Form)(
                Sub(f)
                    CType(f, frmPrintBox4GL).chk0.Checked = True
                    Click(f, "cmd_Click", CType(f, frmPrintBox4GL).cmd3)
                    Click(f, "cmd_Click", CType(f, frmPrintBox4GL).cmd2)
                End Sub),
            "frmApplyFilter", New Action(Of Form)(
                Sub(f)
                    Dim d = CType(f, frmApplyFilter)
                    d.lst1.SelectedIndex = d.lst1.Items.Cast(Of Object).ToList().FindIndex(Function(o) o.ToString().EndsWith("J13 cash"))
                    Click(d, "cmd_Click", d.cmd2)
                    sSort = d.cbo0.Text
                    Click(d, "cmd_Click", d.cmd0)
                End Sub))
    End Sub

    ' Export of the journal grid (toolbar 21, shown) to a workbook in the temp folder; import of
    ' bookings from a workbook (toolbar 14, frmExcelImport) whose columns are linked to the fields.
    <Fact>
    Public Sub ExcelExportAndImport()
        Dim sFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "import13.xls")
        IO.File.WriteAllLines(sFile, {"Date,Debit,Credit,Text,Amount", "03/10/2026,1013,3013,J13 import A,120.50", "03/11/2026,3013,1013,J13 import B,20"})
        Journal(
            Sub(r)
                Accounts("", "1013", "3013")
                Enter(r, "1013", "3013", "100", "J13 export")
                Save(r)
                Assert.True(r.btn21.Available)
                Click(r, "btn_Click", r.btn21)
                Dim sOut As String() = IO.File.ReadAllLines(IO.Path.Combine(IO.Path.GetTempPath(), "ExportCymerix.xls"))
                Assert.StartsWith("Book-Date,Debit Acct.,Credit Acct.,Voucher,", sOut(0))
                Assert.Contains(sOut, Function(s) s.StartsWith("03/15/2026,1013,3013,") AndAlso s.Contains(",J13 export,100.00,"))
                Click(r, "btn_Click", r.btn14)
                Assert.Equal({"1|03/10/2026 00:00:00|1013|3013|120.5|0|", "2|03/10/2026 00:00:00|3013|1013|0|120.5|"}, Lines("J13 import A"))
                Assert.Equal({"1|03/11/2026 00:00:00|3013|1013|20|0|", "2|03/11/2026 00:00:00|1013|3013|0|20|"}, Lines("J13 import B"))
                Assert.Contains("J13 import A|120.50", Grid(r.grd0, 6, 7))
            End Sub,
            "frmExcelImport", New Action(Of Form)(
                Sub(f)
                    Dim d = CType(f, frmExcelImport)
                    Boxes(Sub() d.lkp0.PerformClick(), "", sFile)
                    For Each pair In {"BkgEntryDate=Date", "BkgAcctNum=Debit", "BkgAcctNumOpp=Credit", "BkgText=Text", "BkgAmount=Amount"}
                        d.grd0.CurrentCell = Row(d.grd0, 0, pair.Split("="c)(0)).Cells(0)
                        d.grd1.CurrentCell = Row(d.grd1, 0, pair.Split("="c)(1)).Cells(0)
                        d.lkpOut1.PerformClick()
                    Next
                    Boxes(Sub() d.cmd1.PerformClick(), "Yes")
                End Sub))
    End Sub

    ' A workbook whose first row lies outside the year and a later one inside: the later row is
    ' booked and the skipped one is still reported (message 323).
    <Fact>
    Public Sub ExcelImportReportsARowOutsideTheYear()
        Dim sFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "import13b.xls")
        IO.File.WriteAllLines(sFile, {"Date,Debit,Credit,Text,Amount", "03/10/2025,1013,3013,J13 import C,10", "03/11/2026,1013,3013,J13 import D,20"})
        Dim m As New List(Of String)
        Journal(
            Sub(r)
                Accounts("", "1013", "3013")
                Click(r, "btn_Click", r.btn14)
                Assert.Empty(Lines("J13 import C"))
                Assert.Equal(2, Lines("J13 import D").Length)
                Assert.Contains(modDeclares.g_Messages.ShowMessage(323), m)
            End Sub,
            "frmExcelImport", New Action(Of Form)(
                Sub(f)
                    Dim d = CType(f, frmExcelImport)
                    Boxes(Sub() d.lkp0.PerformClick(), "", sFile)
                    For Each pair In {"BkgEntryDate=Date", "BkgAcctNum=Debit", "BkgAcctNumOpp=Credit", "BkgText=Text", "BkgAmount=Amount"}
                        d.grd0.CurrentCell = Row(d.grd0, 0, pair.Split("="c)(0)).Cells(0)
                        d.grd1.CurrentCell = Row(d.grd1, 0, pair.Split("="c)(1)).Cells(0)
                        d.lkpOut1.PerformClick()
                    Next
                    m = Boxes(Sub() d.cmd1.PerformClick(), "Yes")
                End Sub))
    End Sub

    ' Import from the linked company (toolbar 17, frmImportData): the link is typed in Tools >
    ' Options (CTF dblNr), then the linked company's bookings of the period are copied here
    ' (slot 3) and shown in the journal.
    <Fact>
    Public Sub LinkedCompanyImport()
        Dim m As New List(Of String)
        Journal(
            Sub(r)
                Accounts("", "1013", "3013")
                Enter(r, "1013", "3013", "75", "J13 linked")
                Save(r)
                Dim sLinked As String = IO.Path.Combine(StartFixture.Folder, "data", "Linked13.MDB")
                IO.File.Copy(modDeclares.globalvars.g_sCompanyCatalog, sLinked, True)
                Execute("DELETE FROM MLG005T WHERE Bkgtext = 'J13 linked'")
                modDeclares.BLLDF.ExecuteSQL(0, "INSERT INTO MLB001 (Cpynum, Cpyname, Cpymdb) VALUES (1313, 'Linked 13', '" & sLinked & "')")
                Try
                    Global.cymerix.My.MyProject.Forms.frmMain.mnu2_5.PerformClick()
                    Assert.Equal({"1313", "Linked 13"}, {modDeclares.g_DataFunctionsDB.GetCTF("dblNr", ""), modDeclares.g_DataFunctionsDB.GetCTF("dblNa", "")})
                    Click(r, "btn_Click", r.btn17)
                Finally
                    modDeclares.BLLDF.ExecuteSQL(0, "DELETE FROM MLB001 WHERE Cpynum = 1313")
                    modDeclares.g_DataFunctionsDB.SaveCTF("dblNr", "0")
                End Try
                Assert.Equal({"Import process was successful."}, m)
                Assert.Equal({"1|1013|75|0|insidebook", "2|3013|0|75|insidebook"}, Rows("SELECT Bkgvouchseq, Bkgacctnum, BkgamountDebit, BkgamountCredit, [Entered By] FROM MLG005T WHERE Bkgtext = 'J13 linked' ORDER BY Bkgvouchseq"))
                Assert.Contains("J13 linked|75.00", Grid(r.grd0, 6, 7))
            End Sub,
            "frmFinancialOptions", New Action(Of Form)(
                Sub(f)
                    Dim o = CType(f, frmFinancialOptions)
                    o.txt106.Text = "1313" : Click(o, "txt106_LostFocus", o.txt106)
                    o.cmd0.PerformClick()
                    If o.Visible Then o.Close()
                End Sub),
            "frmImportData", New Action(Of Form)(Sub(f) m = Boxes(Sub() CType(f, frmImportData).cmd1.PerformClick())))
    End Sub

    ' A linked company's booking saved with the voucher date left empty can't be copied: the import
    ' stops and says so (message 386) instead of ending without a word.
    <Fact>
    Public Sub LinkedCompanyImportOfABookingWithoutVoucherDate()
        Dim m As New List(Of String)
        Journal(
            Sub(r)
                Accounts("", "1013", "3013")
                Enter(r, "1013", "3013", "75", "J13 linked undated")
                r.msk1.Text = r.lblBlankMask.Text
                Save(r)
                Assert.Equal({"|1013"}, Rows("SELECT Bkgvoudate, Bkgacctnum FROM MLG005T WHERE Bkgtext = 'J13 linked undated' AND Bkgvouchseq = 1"))
                Dim sLinked As String = IO.Path.Combine(StartFixture.Folder, "data", "Linked13b.MDB")
                IO.File.Copy(modDeclares.globalvars.g_sCompanyCatalog, sLinked, True)
                Execute("DELETE FROM MLG005T WHERE Bkgtext = 'J13 linked undated'")
                modDeclares.BLLDF.ExecuteSQL(0, "INSERT INTO MLB001 (Cpynum, Cpyname, Cpymdb) VALUES (1314, 'Linked 13b', '" & sLinked & "')")
                modDeclares.g_DataFunctionsDB.SaveCTF("dblNr", "1314")
                Try
                    Click(r, "btn_Click", r.btn17)
                Finally
                    modDeclares.BLLDF.ExecuteSQL(0, "DELETE FROM MLB001 WHERE Cpynum = 1314")
                    modDeclares.g_DataFunctionsDB.SaveCTF("dblNr", "0")
                End Try
                Assert.Equal({modDeclares.g_Messages.ShowMessage(386)}, m)
            End Sub,
            "frmImportData", New Action(Of Form)(
                Sub(f)
                    m = Boxes(Sub() CType(f, frmImportData).cmd1.PerformClick())
                    If f.Visible Then CType(f, frmImportData).cmd0.PerformClick()
                End Sub))
    End Sub

    ' Ledger of the account picked in the journal (toolbar 5, frmPrintBox4GL) handed to the preview.
    <Fact>
    Public Sub LedgerFromTheJournal()
        Dim sAccounts As String = "", sPreview As String = ""
        Journal(
            Sub(r)
                Accounts("", "1013", "3013")
                Enter(r, "1013", "3013", "100", "J13 ledger")
                Save(r)
                Pick(r, "J13 ledger")
                Click(r, "txt_GotFocus", r.txt0)
                Click(r, "btn_Click", r.btn5)
                Assert.Equal("1013-1013 01/01/2026-12/31/2026", sAccounts)
                Dim sLedger As String = sPreview.Substring(sPreview.IndexOf("[TempLedger]"))
                Assert.Contains(vbLf & "1013" & vbTab & #3/15/2026#.ToString() & vbTab, sLedger)
                Assert.Contains(vbTab & "100" & vbTab & "0" & vbTab & r.txt2.Text & vbTab & vbTab & "3013" & vbTab & "J13 ledger" & vbTab, sLedger)
            End Sub,
            "frmPrintBox4GL", New Action(Of Form)(
                Sub(f)
                    Dim d = CType(f, frmPrintBox4GL)
                    sAccounts = d.txt0.Text & "-" & d.txt1.Text & " " & d.msk0.Text & "-" & d.msk1.Text
                    Click(d, "cmd_Click", d.cmd0)
                    Click(d, "cmd_Click", d.cmd2)
                End Sub),
            "frmPreview", New Action(Of Form)(
                Sub(f)
                    sPreview = CType(f, frmPreview).crview.Text
                    f.Close()
                End Sub))
    End Sub

    ' Split lines on an EUR account and then a USD one, both allowing foreign currency, on the
    ' split page, in the dialog frmSingleBooking and in a booking template's frmSingleBookingTemp:
    ' the second is refused with message 367 in each.
    <Fact>
    Public Sub SplitLinesInTwoCurrencies()
        Dim m As New List(Of String)
        Dim d As Action(Of Form) =
            Sub(f)
                Dim c = Function(s As String) f.Controls.Find(s, True)(0)
                For Each a In {"1113", "3113"}
                    c("txt0").Text = a : m.AddRange(Boxes(Sub() StartFixture.Raise(c("txt0"), "OnLostFocus")))
                    c("txt1").Text = "J13 fc" : c("txt2").Text = "100"
                    If a = "1113" Then Boxes(Sub() CType(c("cmd2"), Button).PerformClick())
                Next
                Boxes(Sub() CType(c("cmd0"), Button).PerformClick(), "Yes")
            End Sub
        Journal(
            Sub(r)
                Accounts("", "1113", "3113")
                Execute("UPDATE MLG001 SET ChaAllowFC = True, ChaFCCode = 'EUR' WHERE Chanum = '1113'", "UPDATE MLG001 SET ChaAllowFC = True, ChaFCCode = 'USD' WHERE Chanum = '3113'")
                For Each c In {"EUR", "USD"}
                    modDeclares.BLLDF.ExecuteSQL(0, "INSERT INTO Currencies (Currency, Unit, [Text]) VALUES ('" & c & "', 1, 'J13')")
                Next
                Enter(r, "", "3113", "100", "J13 fc split")
                Click(r, "txt_GotFocus", r.txt0)
                Click(r, "LookUpDate_Click", r.lkp14)
                r.txtSB0.Text = "1113" : Boxes(Sub() Click(r, "txtSB_LostFocus", r.txtSB0))
                r.txtSB1.Text = "J13 fc line" : r.txtSB2.Text = "100"
                Boxes(Sub() Click(r, "cmdSB_Click", r.cmd4))
                r.txtSB0.Text = "3113"
                m.AddRange(Boxes(Sub() Click(r, "txtSB_LostFocus", r.txtSB0)))
                Boxes(Sub() Click(r, "cmdSB_Click", r.cmd11), "Yes")
                Click(r, "txt_GotFocus", r.txt0)
                Click(r, "btn_Click", r.btn16)
                modCCGL.GLNavigationButtons("cmd720")
                Global.cymerix.My.MyProject.Forms.frmTablesList.AddNewLine()
                Global.cymerix.My.MyProject.Forms.frmTablesList.Close()
                modDeclares.BLLDF.ExecuteSQL(0, "DELETE FROM Currencies WHERE [Text] = 'J13'")
                Assert.Equal(Enumerable.Repeat(modDeclares.g_Messages.ShowMessage(367), 3), m)
            End Sub,
            "frmSingleBooking", d, "frmSingleBookingTemp", d,
            "frmBookingTemplates", New Action(Of Form)(
                Sub(f)
                    CType(f, frmBookingTemplates).txt0.Text = "DIV" : StartFixture.Raise(CType(f, frmBookingTemplates).txt0, "OnLostFocus")
                    CType(f, frmBookingTemplates).cmd5.PerformClick()
                End Sub))
    End Sub

    ' In a year from July to June, March on the recurring page lists the order due in March of
    ' the second calendar year.
    <Fact>
    Public Sub RecurringMonthInTheYearsSecondCalendarYear()
        Journal(
            Sub(r)
                Accounts("", "4013", "2013")
                r.tabc1.SelectedIndex = 2
                r.txtR0.Text = "4013" : Click(r, "txtR_LostFocus", r.txtR0)
                r.txtR1.Text = "2013" : Click(r, "txtR_LostFocus", r.txtR1)
                r.txtR3.Text = "J13 march" : r.txtR5.Text = "100" : r.msk2.Text = "03/01/2026"
                r.cbo3.SelectedIndex = 1 : r.opt0.Checked = True : r.txtR6.Text = "1"
                Assert.Empty(Boxes(Sub() Click(r, "cmdR_Click", r.cmd6)))
                Dim sListed() As String, d() As Date = {modGLDeclares.globalVarsGL.g_dActCalStart, modGLDeclares.globalVarsGL.g_dActCalEnd}
                modGLDeclares.globalVarsGL.g_dActCalStart = #7/1/2025# : modGLDeclares.globalVarsGL.g_dActCalEnd = #6/30/2026#
                r.cbo6.SelectedIndex = -1 : r.cbo6.SelectedIndex = 2
                sListed = Grid(r.grd0, 0, 3)
                modGLDeclares.globalVarsGL.g_dActCalStart = d(0) : modGLDeclares.globalVarsGL.g_dActCalEnd = d(1)
                Execute("DELETE FROM RecurBookStanding WHERE BkgText LIKE 'J13 %'", "DELETE FROM RecurBooking WHERE RecText LIKE 'J13 %'", "DELETE FROM RecurForBooking")
                r.tabc1.SelectedIndex = 0
                Assert.Equal({"03/01/2026|J13 march"}, sListed)
            End Sub)
    End Sub
End Class
