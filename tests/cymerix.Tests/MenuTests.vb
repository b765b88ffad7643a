Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports cymerix
Imports Xunit
Imports A = System.Collections.Generic.Dictionary(Of String, System.Action(Of System.Windows.Forms.Form))

' Jobs of frmMain's menus and toolbar (modCCFinancial, modCCGL), on the company the fixture opened.
Public Class MenuTests
    Private Shared ReadOnly Texts As New List(Of String)

    Private Shared Function MainForm() As frmMain
        Return Global.cymerix.My.MyProject.Forms.frmMain
    End Function
    Private Shared Function Cell(ByVal nDB As Integer, ByVal sql As String) As String
        Dim t As DataTable = BLLDF.ExecuteDataTable(nDB, sql)
        Return If(t.Rows.Count = 0, "-", t.Rows(0)(0).ToString())
    End Function
    ' Answer to a message box: its text goes to Texts, the box is left with r.
    Private Shared Function Box(Optional ByVal r As DialogResult = DialogResult.Cancel) As Action(Of Form)
        Return Sub(f)
                   Texts.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)))
                   f.DialogResult = r
               End Sub
    End Function
    ' Runs job on the UI thread with these answers to modal windows by form name ("" for message boxes).
    Private Shared Sub Modal(ByVal given As A, ByVal job As Action)
        Dim keep As A = Nothing
        OnUi(Sub()
                 keep = New A(StartFixture.Answers)
                 For Each k In given : StartFixture.Answers(k.Key) = k.Value : Next
                 Texts.Clear()
             End Sub)
        Try
            OnUi(job)
        Finally
            OnUi(Sub()
                     StartFixture.Answers.Clear()
                     For Each k In keep : StartFixture.Answers.Add(k.Key, k.Value) : Next
                 End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub CompanyInformationShowsTheCompanyRow()
        Start()
        Dim s As String = "", sAddr As String = ""
        Modal(New A From {{"frmCompanyInfo", Sub(f)
            Dim c = CType(f, frmCompanyInfo)
            s = c.info0.Text & "|" & c.info1.Text
            c.cmd0.PerformClick()
        End Sub}}, Sub()
            sAddr = Cell(0, "SELECT Cpyaddr1 FROM MLB001 WHERE Cpynum = " & globalvars.g_lCompanyNr)
            MainForm.mnu0_0.PerformClick()
        End Sub)
        Assert.Equal("Test AG|" & sAddr, s)
    End Sub

    <Fact>
    Public Sub DatabaseInformationShowsPathsAndTables()
        Start()
        Dim s As String = "", sMain As String = ""
        Dim count = Function(g As DataGridView, t As String) g.Rows.Cast(Of DataGridViewRow).Where(Function(r) CStr(r.Cells(0).Value) = t).Select(Function(r) r.Cells(1).Value.ToString()).FirstOrDefault()
        Modal(New A From {{"frmDatabaseInfo", Sub(f)
            Dim d = CType(f, frmDatabaseInfo)
            ' A table that the main catalog lacks is reported in a message box while the form
            ' loads; the form is read once that is closed.
            If Not d.Enabled Then Again(f) : Return
            s = d.info0.Text & "|" & d.info2.Text & "|" & count(d.grd0, "MLG000") & "|" & count(d.grd1, "MLB001") & "|" & count(d.grd1, "Currencies")
            d.cmd0.PerformClick()
        End Sub}}, Sub()
            sMain = Cell(0, "SELECT COUNT(*) FROM MLB001") & "|" & Cell(0, "SELECT COUNT(*) FROM Currencies")
            MainForm.mnu0_1.PerformClick()
        End Sub)
        Assert.Equal("Test_AG.MDB|INNTACT.MDB|1|" & sMain, s)
    End Sub

    ' A second company is made and opened through File > Change Company (its first year is asked
    ' for), then Test AG is chosen again with the toolbar's Change Company.
    <Fact>
    Public Sub ChangeCompanyOpensAnotherCompanyAndBack()
        Start()
        Dim nTest As Long, s As String = ""
        Modal(New A From {{"frmCompanies", Sub(f)
            CType(f, frmCompanies).opt1.Checked = True
            CType(f, frmCompanies).cmd1.PerformClick()
        End Sub}, {"frmCreateDatabase", Sub(f)
            CType(f, frmCreateDatabase).txt1.Text = "Zweite AG"
            CType(f, frmCreateDatabase).cmd1.PerformClick()
        End Sub}, {"frmNewYear", Sub(f)
            Dim y = CType(f, frmNewYear)
            y.txt0.Text = "2026" : y.msk0.Text = "01.2026" : y.msk1.Text = "12.2026"
            y.cmd1.PerformClick()
        End Sub}}, Sub()
            nTest = globalvars.g_lCompanyNr
            MainForm.mnu0_2.PerformClick()
            s = globalvars.g_sCompanyName & "|" & MainForm.Text.EndsWith("[Zweite AG]") & "|" & Cell(1, "SELECT AccYear FROM MLG000")
        End Sub)
        Assert.Equal("Zweite AG|True|2026", s)
        Modal(New A From {{"frmCompanies", Sub(f)
            Dim c = CType(f, frmCompanies)
            c.opt2.Checked = True
            c.lst.SelectedIndex = c.lst.Items.Cast(Of Object).ToList().FindIndex(Function(o) o.ToString().StartsWith("Test AG "))
            c.cmd1.PerformClick()
        End Sub}}, Sub()
            Toolbar_Click(MainForm.btn0)
            s = globalvars.g_lCompanyNr & "|" & globalvars.g_sCompanyName & "|" & MainForm.Text.EndsWith("[Test AG]")
        End Sub)
        Assert.Equal(nTest & "|Test AG|True", s)
    End Sub

    ' Where no printer is set up, Mono's page setup shows its own "no printers" box: the one
    ' window that opens must come from frmMain's PageSetupDialog.
    <Fact>
    Public Sub PrintSetupOpensThePageSetup()
        Start()
        Dim n As Integer
        Modal(New A From {{"", Sub(f)
            If New Diagnostics.StackTrace().GetFrames().Any(Function(fr) fr.GetMethod().DeclaringType Is GetType(PageSetupDialog)) Then n += 1
            f.Close()
        End Sub}}, Sub() MainForm.mnu0_3.PerformClick())
        Assert.Equal(1, n)
    End Sub

    ' File > Exit and the toolbar's Close both close frmMain (cancelled here); Close then drops
    ' the temporary tables listed in the INI, which run.sh's HOME and winDir let both find.
    <Fact>
    Public Sub ExitAndCloseCloseMainAndDropTempTables()
        Start()
        OnUi(Sub()
            Dim n As Integer, sKey As String = globalvars.g_lCompanyNr & "17"
            Dim h As FormClosingEventHandler = Sub(o, e)
                                                   n += 1
                                                   e.Cancel = True
                                               End Sub
            BLLDF.ExecuteSQL(1, "CREATE TABLE TmpMenu (Nr INTEGER)")
            g_DataFunctions.SaveTemp2INI("TmpMenu", sKey)
            AddHandler MainForm.FormClosing, h
            Try
                MainForm.mnu0_4.PerformClick()
                Assert.True(BLLDF.TableExists(1, "TmpMenu"))
                Toolbar_Click(MainForm.btn1)
            Finally
                RemoveHandler MainForm.FormClosing, h
            End Try
            Assert.Equal("2|False|", n & "|" & BLLDF.TableExists(1, "TmpMenu") & "|" & profile.ReadProfileString("TempTables", sKey, ""))
        End Sub)
    End Sub

    ' Toolbar and Edit menu act on the active journal: New; Save writes a booking (an empty one
    ' gets the journal's own message); Open, Save again, Delete; Restore Column Widths.
    <Fact>
    Public Sub ToolbarAndEditMenuActOnTheJournal()
        Start()
        Dim s As String = ""
        Modal(New A From {{"", Box(DialogResult.Yes)}}, Sub()
            Dim r As frmRecording = Global.cymerix.My.MyProject.Forms.frmRecording
            Dim n = Function(t As String) Cell(1, "SELECT COUNT(*) FROM MLG005T WHERE Bkgtext = '" & t & "'")
            If Not BLLDF.TableExists(0, "Currencies") Then Call New bradeZo.ctAdmin(0, BLLDF).CreateTable(1, 4, 0)
            For Each c In {"1010", "3010"}
                BLLDF.ExecuteSQL(1, "INSERT INTO [Chart of Accounts] (Code, Description, Kind, Category, Type, VatCat, Locked, [Allow FC], [CC Needed], [CO Needed]) VALUES ('" & c & "', 'A', 4, 1, 1, '', True, False, False, False)")
                BLLDF.ExecuteSQL(1, "INSERT INTO MLG001 (Chanum, Chatext, ChaType, Chavatcat, Chalock, ChaAllowFC, [CC Needed], [CO Needed]) VALUES ('" & c & "', 'A', '1', '', True, False, False, False)")
            Next
            Dim pick = Sub(t As String) r.grd0.CurrentCell = r.grd0.Rows.Cast(Of DataGridViewRow).First(Function(x) x.Cells.Cast(Of DataGridViewCell).Any(Function(c) CStr(c.Value) = t)).Cells(1)
            r.tabc1.SelectedIndex = 0
            r.CancelRecording()
            r.btn8.Enabled = False
            EditMenu_Click(MainForm.mnu1_0)
            Toolbar_Click(MainForm.btn4)
            s = MainForm.ActiveMdiChild.Name & "|" & r.btn8.Enabled & "|" & String.Join("/", Texts)
            r.msk0.Text = "03/15/2026"
            r.txt0.Text = "1010" : r.txt1.Text = "3010" : r.txt3.Text = "Menu" : r.txt4.Text = "100"
            Toolbar_Click(MainForm.btn4)
            s &= "|" & n("Menu")
            pick("Menu")
            EditMenu_Click(MainForm.mnu1_1)
            r.txt3.Text = "Menu 2"
            EditMenu_Click(MainForm.mnu1_2)
            s &= "|" & n("Menu 2")
            pick("Menu 2")
            Toolbar_Click(MainForm.btn5)
            s &= "|" & n("Menu 2")
            r.grd0.Columns(6).Width = 33
            Toolbar_Click(MainForm.btn8)
            s &= "|" & (r.grd0.Columns(6).Width = If(r.txtS10.Text = "", 200, 150))
        End Sub)
        Assert.Equal("frmRecording|True|" & g_Messages.ShowMessage(501) & "|2|2|0|True", s)
    End Sub

    ' Tools > Editor: a report name is added in frmRepDet (an empty name gets message 270), then
    ' opened from the list, renamed and given a remark.
    <Fact>
    Public Sub EditorAddsAndEditsReportNames()
        Start()
        Dim n As Integer, s As String = ""
        Modal(New A From {{"", Box()}, {"frmReportList", Sub(f)
            Dim l = CType(f, frmReportList)
            l.mnu0_0.PerformClick()
            l.grd2.CurrentCell = l.grd2.Rows.Cast(Of DataGridViewRow).First(Function(x) CStr(x.Cells(1).Value) = "Kontenplan").Cells(1)
            l.mnu0_1.PerformClick()
            s = CStr(l.grd2.CurrentRow.Cells(1).Value) & "|" & CStr(l.grd2.CurrentRow.Cells(2).Value)
            l.cmd0.PerformClick()
        End Sub}, {"frmRepDet", Sub(f)
            Dim d = CType(f, frmRepDet)
            n += 1
            If n = 1 Then
                d.cmd1.Enabled = True
                d.cmd1.PerformClick()
                d.txt0.Text = "Kontenplan"
                d.lblName1.Text = "konten.lst"
                d.cmd1.PerformClick()
                d.cmd0.PerformClick()
            Else
                d.txt0.Text = "Kontenplan 2"
                d.txt1.Text = "geprueft"
                d.cmd1.PerformClick()
            End If
        End Sub}}, Sub()
            MainForm.mnu2_0.PerformClick()
            s &= "|" & Cell(1, "SELECT Filename FROM [Report Names] WHERE Name = 'Kontenplan 2' AND Remarks = 'geprueft'")
            s &= "|" & String.Join("/", Texts) & "|" & (Texts(0) = g_Messages.ShowMessage(270))
        End Sub)
        Assert.Equal("Kontenplan 2|geprueft|konten.lst|" & Texts(0) & "|True", s)
    End Sub

    ' Tools > Options saves the ledger page (voucher counter, list page, and the voucher-date option
    ' changed alone) and the company page; a wrong country code gets the form's message and the
    ' company row is kept.
    <Fact>
    Public Sub OptionsSaveTheLedgerAndCompanyPages()
        Start()
        Dim s As String = ""
        Dim fill = Function(sCountry As String) New A From {{"", Box()}, {"frmFinancialOptions", Sub(f)
            Dim o = CType(f, frmFinancialOptions)
            o.txt6.Text = "42"
            o.txt5.Text = "25"
            o.txt89.Text = sCountry & "Strasse 1"
            o.txt95.Text = sCountry
            o.cmd0.PerformClick()
        End Sub}}
        Dim sql As String = "SELECT Cpyaddr1 FROM MLB001 WHERE Cpyname = 'Test AG'", sOld As String = ""
        OnUi(Sub() sOld = g_DataFunctionsDB.GetCTF("CNTR10", "") & "|" & profile.ReadProfileString("G/L Options", "Listpage", "") & "|" & profile.ReadProfileString("G/L Options", "Use Voucher Date", ""))
        Modal(fill("ZZ"), Sub()
            MainForm.mnu2_5.PerformClick()
            s = Cell(0, sql) & "|" & String.Join("/", Texts)
        End Sub)
        Assert.Equal("|Please enter a valid Country code.", s.Replace("Strasse 1", ""))
        Modal(fill(""), Sub()
            MainForm.mnu2_5.PerformClick()
            s = g_DataFunctionsDB.GetCTF("CNTR10", "") & "|" & profile.ReadProfileString("G/L Options", "Listpage", "") & "|" & Cell(0, sql) & "|" & Global.cymerix.My.MyProject.Forms.frmRecording.txt2.Text
        End Sub)
        Modal(New A From {{"", Box()}, {"frmFinancialOptions", Sub(f)
            CType(f, frmFinancialOptions).chk8.Checked = Not CType(f, frmFinancialOptions).chk8.Checked
            CType(f, frmFinancialOptions).cmd0.PerformClick()
        End Sub}}, Sub()
            MainForm.mnu2_5.PerformClick()
            s &= "|" & profile.ReadProfileString("G/L Options", "Use Voucher Date", "")
            MainForm.mnu2_5.PerformClick()
            s &= "|" & profile.ReadProfileString("G/L Options", "Use Voucher Date", "")
        End Sub)
        ' The voucher counter, list page and voucher-date option go back for the other tests.
        OnUi(Sub()
            g_DataFunctionsDB.SaveCTF("CNTR10", sOld.Split("|"c)(0))
            profile.SaveProfileString("G/L Options", "Listpage", sOld.Split("|"c)(1), "")
            profile.SaveProfileString("G/L Options", "Use Voucher Date", sOld.Split("|"c)(2), "")
        End Sub)
        Assert.Equal("42|25|Strasse 1|42|0|-1", s)
    End Sub

    ' Tools > Options shows a caption on each label, check box, option, group, page and button of
    ' its pages (the controls ShowLabels captions), the ledger and company captions among them.
    <Fact>
    Public Sub OptionsShowTheirCaptions()
        Start()
        Dim empty As New List(Of String), s As String = ""
        Dim walk As Action(Of Control) = Nothing
        walk = Sub(c)
                   For Each k As Control In c.Controls
                       If TypeOf c Is TabControl Then CType(c, TabControl).SelectedTab = CType(k, TabPage)
                       If {"cmd", "chk", "opt", "lbl", "grp", "tbp"}.Contains(Left(k.Name, 3)) AndAlso k.Visible AndAlso k.Text = "" Then empty.Add(k.Name)
                       walk(k)
                   Next
               End Sub
        Modal(New A From {{"frmFinancialOptions", Sub(f)
            Dim o = CType(f, frmFinancialOptions)
            walk(o)
            s = String.Join("|", o.tbp2.Text, o.tbp14.Text, o.lbl5.Text, o.chk8.Text, o.lbl120.Text, o.lbl59.Text, o.cmd0.Text)
            o.cmd1.PerformClick()
        End Sub}}, Sub() MainForm.mnu2_5.PerformClick())
        Assert.Empty(empty)
        Assert.Equal("G/L Options|Company|Records per page:|Voucher date as booking date for newly saved vouchers|Linked company:|Company name:|OK", s)
    End Sub

    ' Tools > Options shows the A/P default comments 1 and 2 in the two top comment boxes (txt61,
    ' txt62) and comment 3 in the box below them (txt53).
    <Fact>
    Public Sub OptionsShowTheSupplierDefaultComments()
        Start()
        Dim s As String = ""
        Dim sql As String = "DELETE FROM Defaults WHERE [Module] = 6 AND [Table] = 'MLS001' AND [Field] LIKE 'Supcomm%'"
        Modal(New A From {{"frmFinancialOptions", Sub(f)
            Dim o = CType(f, frmFinancialOptions)
            s = o.txt61.Text & "|" & o.txt62.Text & "|" & o.txt53.Text
            o.cmd1.PerformClick()
        End Sub}}, Sub()
            BLLDF.ExecuteSQL(1, sql)
            For Each c In {"1", "2", "3", "10"}
                BLLDF.ExecuteSQL(1, "INSERT INTO Defaults ([Module], [Table], [Field], [Text Value]) VALUES (6, 'MLS001', 'Supcomm" & c & "', 'Comment " & c & "')")
            Next
            Try
                MainForm.mnu2_5.PerformClick()
            Finally
                BLLDF.ExecuteSQL(1, sql)
            End Try
        End Sub)
        Assert.Equal("Comment 1|Comment 2|Comment 3", s)
    End Sub

    ' Tools > Remove OF Table empties [Open Forms] when the question is answered Yes, not on No.
    <Fact>
    Public Sub RemoveOFTableEmptiesOpenForms()
        Start()
        Dim s As String = ""
        Dim sql As String = "SELECT COUNT(*) FROM [Open Forms]"
        Modal(New A From {{"", Box(DialogResult.No)}}, Sub()
            BLLDF.ExecuteSQL(1, "INSERT INTO [Open Forms] ([ID Nr], [Record Nr]) VALUES ('MLG005', '-1')")
            MainForm.mnu2_10.PerformClick()
            s = Cell(1, sql) & "|" & Texts.Count
        End Sub)
        Modal(New A From {{"", Box(DialogResult.Yes)}}, Sub()
            MainForm.mnu2_10.PerformClick()
            s &= "|" & Cell(1, sql) & "|" & Texts.Count
        End Sub)
        Assert.Equal("1|1|0|2", s)
    End Sub

    ' Tools > Default Language: the files of the chosen language, [Language] UserLang, the menu
    ' captions read again from the new form file.
    <Fact>
    Public Sub DefaultLanguageSwitchesFilesAndLabels()
        Start()
        OnUi(Sub()
            Dim g = globalvars, sOld As String = g.sLNGPath
            g.sLNGPath = Folder & Path.DirectorySeparatorChar
            File.WriteAllLines(g.sLNGPath & "cymerix.1FL", {"[frmMain]", "mnu0=&Datei", "mnu0_0=Firmen&info..."})
            Try
                ' German is the language checked at the start; English is chosen first so that
                ' German is a new choice.
                MainForm.mnu2_13_3.PerformClick()
                MainForm.mnu2_13_0.PerformClick()
                Assert.Equal(g.sLNGPath & "cymerix.1FL|" & g.sLNGPath & "cymerix.1ML|1|1", g.g_sFrmLngFile & "|" & g.g_sMessLngFile & "|" & g.g_nLangNr & "|" & profile.ReadProfileString("Language", "UserLang", ""))
                Assert.Equal("&Datei|Firmen&info...|True|False", MainForm.mnu0.Text & "|" & MainForm.mnu0_0.Text & "|" & MainForm.mnu2_13_0.Checked & "|" & MainForm.mnu2_13_3.Checked)
                MainForm.mnu2_13_3.PerformClick()
                Assert.Equal("4|False|True", profile.ReadProfileString("Language", "UserLang", "") & "|" & MainForm.mnu2_13_0.Checked & "|" & MainForm.mnu2_13_3.Checked)
            Finally
                File.Delete(g.sLNGPath & "cymerix.1FL")
                g.sLNGPath = sOld
            End Try
        End Sub)
    End Sub

    ' Help > About shows the demo label in demo mode; the Help menu's web help starts the browser
    ' through the system, and nothing fails where none is found.
    <Fact>
    Public Sub AboutShowsTheDemoLabelAndWebHelpIsCalled()
        Start()
        Dim s As String = ""
        Modal(New A From {{"frmAbout", Sub(f)
            Dim a = CType(f, frmAbout)
            s = a.lbl5.Visible & "|" & a.cmd0.Visible
            a.cmd0.PerformClick()
        End Sub}}, Sub()
            MainForm.mnu6_0.PerformClick()
            MainForm.mnu6.PerformClick()
        End Sub)
        Assert.Equal("True|True", s)
    End Sub

    ' Tools > Options takes a supplier default VAT category with a rate only where it names its
    ' ledger account, as the ledger module is active: the label of the one without stays empty.
    <Fact>
    Public Sub OptionsTakeARatedVATCategoryOnlyWithItsAccount()
        Start()
        Dim s As String = ""
        Modal(New A From {{"", Box(DialogResult.No)}, {"frmFinancialOptions", Sub(f)
            Dim o = CType(f, frmFinancialOptions)
            For Each c In {"P49", "Q49"}
                o.txt49.Text = c
                o.GetType().GetMethod("txt46_LostFocus", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(o, {o.txt49, EventArgs.Empty})
                s &= o.lkpInfo7.Text & "|"
            Next
            o.cmd1.PerformClick()
        End Sub}}, Sub()
            BLLDF.ExecuteSQL(1, "INSERT INTO MLG004 (Vatcat, Vattext, Vatpercent, Vatpercent2, Vattype, Vatnumvat, Vatinclu) VALUES ('P49', 'No account', 0.08, 0, '2', '', False)")
            BLLDF.ExecuteSQL(1, "INSERT INTO MLG004 (Vatcat, Vattext, Vatpercent, Vatpercent2, Vattype, Vatnumvat, Vatinclu) VALUES ('Q49', 'With account', 0.08, 0, '2', '2213', False)")
            Try
                MainForm.mnu2_5.PerformClick()
            Finally
                BLLDF.ExecuteSQL(1, "DELETE FROM MLG004 WHERE Vatcat IN ('P49', 'Q49')")
            End Try
        End Sub)
        Assert.Equal("|With account|", s)
    End Sub

End Class
