Imports System.IO
Imports System.Windows.Forms
Imports cymerix
Imports Xunit

' Jobs of the Reports group in frmMain's navigation, on bookings made here in the company the
' fixture opened. The reports go to the stand-in renderers, whose preview shows them as text.
Public Class ReportTests
    Private Shared sRpt, sApp, sPreview As String
    Private Shared ReadOnly Msgs As New List(Of String)

    Private Shared Sub Execute(ByVal sql As String)
        modDeclares.BLLDF.ExecuteSQL(1, sql)
    End Sub

    ' Account as frmChartAccount saves it: [Chart of Accounts] and, for ledger accounts, MLG001.
    Private Shared Sub Acct(ByVal sCode As String, ByVal sText As String, ByVal nCat As Integer, ByVal nType As Integer, Optional ByVal sVAT As String = "")
        Execute("INSERT INTO [Chart of Accounts] (Code, Description, Category, Kind, Type, VatCat) VALUES ('" & sCode & "', '" & sText & "', " & nCat & ", 4, " & nType & ", '" & sVAT & "')")
        If nCat = 1 Then Execute("INSERT INTO MLG001 (Chanum, Chatext, ChaType, Chavatcat, Chalock) VALUES ('" & sCode & "', '" & sText & "', '" & nType & "', '" & sVAT & "', False)")
    End Sub

    ' A booking line as frmRecording's SaveMotherBookings and SaveVATEntries write it to MLG005T
    ' (posted lines: MLG005). sVAT is "code;VAT base;Bkgvouseqvat" on the lines of a VAT booking.
    Private Shared Sub Line(ByVal sTable As String, ByVal nTr As Integer, ByVal nSeq As Integer, ByVal sDate As String, ByVal sAcct As String, ByVal sOpp As String,
                            ByVal dDebit As Double, ByVal dCredit As Double, Optional ByVal sCC As String = "NULL", Optional ByVal sVAT As String = ";NULL;NULL")
        Dim v() As String = sVAT.Split(";"c)
        Execute("INSERT INTO " & sTable & " (BkgTranNr, Bkgvouchseq, Bkgvouchergr, Bkgvoucher, Bkgentrydate, Bkgvoudate, Bkgacctnum, BkgacctnumOpp, Bkgtext, BkgamountDebit, BkgamountCredit, " &
          "BkgCC, BkgCO, BkgVATCode, BkgVATPercent, BkgVATBase, Bkgvouseqvat, BkgVATIncl, BkgVATFixed, BkgVATPaid, BkgVATPaidDate, BkgOrigin, [Entered By]) VALUES (" & nTr & ", " & nSeq &
          ", 'RT', " & nTr & ", #" & sDate & "#, #" & sDate & "#, '" & sAcct & "', '" & sOpp & "', 'T" & nTr & "', " & dDebit & ", " & dCredit & ", " & sCC & ", " & sCC.Replace("CC", "CO") &
          ", '" & v(0) & "', " & If(v(0) = "", "NULL", "0.08") & ", " & v(1) & ", " & v(2) & ", False, False, " & (v(0) <> "") & ", " & If(v(0) = "", "NULL", "#" & sDate & "#") & ", 2, 'NTGL')")
    End Sub

    ' The shipped layouts in the program's folder; the List & Label project and the export folder
    ' sRpt; accounts, cost centre CC1 and object CO1, VAT code U8 (8%); a posted sale of
    ' 1000 (9101, March), a trial purchase of 300 on CC1/CO1 (9102, May) and a trial sale of 500
    ' plus 40 VAT (9103, June) in 2026; a budget of 100 a month on sales.
    Private Shared Sub Prepare()
        StartFixture.Start()
        If sRpt IsNot Nothing Then Return
        OnUi(Sub()
                 sRpt = Path.Combine(StartFixture.Folder, "rpt")
                 sApp = modDeclares.globalvars.g_sAppPath
                 Directory.CreateDirectory(sRpt)
                 File.WriteAllText(Path.Combine(sRpt, "MWSt_Abrechnung_2011.crd"), "")
                 modDeclares.profile.SaveProfileString("Path Settings", "LLTempPath", sRpt & "/")
                 Execute("UPDATE [Report Names] SET [Path] = '" & sRpt & "' WHERE [Module] = 77")
                 Acct("1091", "Bank", 1, 1) : Acct("2291", "VAT due", 1, 2) : Acct("3491", "Sales", 1, 4, "U8") : Acct("4491", "Purchases", 1, 3)
                 Acct("CC1", "Workshop", 3, 0) : Acct("CO1", "Project", 4, 0)
                 Execute("INSERT INTO MLG004 (Vatcat, Vattext, Vatpercent, VatPercent2, Vattype, Vatnumvat, VATKZ, Vattext2, Vattext3, Vatinclu, Vatinvest, Vatdeduct, Vatdeductp, VatUrproduktion) " &
                   "VALUES ('U8', 'Sales 8%', 0.08, 0, '1', '2291', '200', '', '', False, False, False, 0, False)")
                 Line("MLG005", 9101, 1, "03/10/2026", "1091", "3491", 1000, 0)
                 Line("MLG005", 9101, 2, "03/10/2026", "3491", "1091", 0, 1000)
                 modGLFunctions.RecalcMLG010(#1/1/2026#, #12/31/2026#)
                 Line("MLG005T", 9102, 1, "05/20/2026", "4491", "1091", 300, 0, "'CC1'")
                 Line("MLG005T", 9102, 2, "05/20/2026", "1091", "4491", 0, 300)
                 Line("MLG005T", 9103, 1, "06/15/2026", "1091", "3491", 540, 0, , "U8;40;NULL")
                 Line("MLG005T", 9103, 3, "06/15/2026", "3491", "1091", 0, 500, , "U8;40;2")
                 Line("MLG005T", 9103, 2, "06/15/2026", "2291", "3491", 0, 40, , "U8;540;NULL")
                 For m As Integer = 1 To 12
                     Execute("INSERT INTO Budget (BudgetAcctNum, BudgetPeriod, BudgetAmount, BudgetOption) VALUES ('3491', #" & m & "/01/2026#, 100, 1)")
                 Next
                 ' Box 200 (turnover) takes the base of U8, as frmVATIDDetails saves it; the PH
                 ' ATC WC100.
                 Execute("DELETE FROM VAT_ID_swiss WHERE VAT_ID = '200'")
                 Execute("INSERT INTO VAT_ID_swiss (VAT_ID, VAT_Code, VAT_Base, VAT_BaseNew, [Entered By]) VALUES ('200', 'U8', True, 0, 'NTGL')")
                 Execute("INSERT INTO MLGATC (ATC, ATCnature, TaxTypeCode, ATCTaxRate, ATCAccount) VALUES ('WC100', 'Professional fees', 'WE', 10, '4491')")
             End Sub)
    End Sub

    ' Fills a dialog as a user does: "name=value" sets a text, a check or option box, the list
    ' entry or grid row; "name!" clicks.
    Private Shared Sub Fill(ByVal f As Form, ByVal input() As String)
        For Each s As String In input
            Dim c As Control = f.Controls.Find(s.Split("="c, "!"c)(0), True)(0)
            Dim v As String = s.Substring(s.IndexOfAny({"="c, "!"c}) + 1)
            If s.EndsWith("!") Then
                CallByName(c, "PerformClick", CallType.Method)
            ElseIf TypeOf c Is CheckBox Or TypeOf c Is RadioButton Then
                CallByName(c, "Checked", CallType.Let, CBool(v))
            ElseIf TypeOf c Is ListBox Then
                CType(c, ListBox).SelectedIndex = CType(c, ListBox).FindString(v)
            ElseIf TypeOf c Is DataGridView Then
                CType(c, DataGridView).Rows(CInt(v)).Selected = True
            Else
                c.Text = v
            End If
        Next
    End Sub
    Private Shared Sub Answer(ByVal sForm As String, ParamArray input() As String)
        Answers(sForm) = Sub(f) Fill(f, input)
    End Sub

    ' Clicks the navigation button sCmd as a user does (frmMain.cmd30_Click). Its dialog sForm is
    ' filled, its button sButton pressed, then it is closed. Returns the preview's text; the
    ' message boxes' texts go to Msgs.
    Private Shared Function Run(ByVal sCmd As String, ByVal sForm As String, ByVal sButton As String, ParamArray input() As String) As String
        Dim keys As New List(Of String)(Answers.Keys)
        sPreview = Nothing
        Msgs.Clear()
        Answers("frmPreview") = Sub(f)
                                    sPreview = CType(f, frmPreview).crview.Text
                                    f.Close()
                                End Sub
        ' Message boxes and the List & Label preview window have no name.
        Answers("") = Sub(f)
                          Dim fi = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                          If fi IsNot Nothing Then Msgs.Add(CStr(fi.GetValue(f))) Else sPreview = f.Controls(0).Text
                          f.Close()
                      End Sub
        If sForm <> "" Then Answers(sForm) = Sub(f)
                                                 Fill(f, input.Concat({sButton & "!"}).ToArray())
                                                 f.BeginInvoke(New Action(AddressOf f.Close))
                                             End Sub
        Try
            OnUi(Sub() CType(GetType(frmMain).GetProperty(sCmd, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Global.cymerix.My.MyProject.Forms.frmMain), ToolStripItem).PerformClick())
        Finally
            For Each k As String In Answers.Keys.Except(keys).ToList()
                Answers.Remove(k)
            Next
        End Try
        Return sPreview
    End Function

    ' The rows of table sTable in a report text as the values of cols joined by spaces; with
    ' bSum, rows of the same first value added up column by column.
    Private Shared Function Rows(ByVal sText As String, ByVal sTable As String, ByVal bSum As Boolean, ParamArray cols() As String) As String()
        Dim a() As String = sText.Replace(vbCr, "").Split(CChar(vbLf))
        Dim i As Integer = Array.IndexOf(a, "[" & sTable & "]")
        Dim names As List(Of String) = a(i + 1).Split(CChar(vbTab)).ToList()
        Dim l As New List(Of String())
        For j As Integer = i + 2 To a.Length - 1
            If a(j) = "" Then Exit For
            Dim v() As String = a(j).Split(CChar(vbTab))
            l.Add(cols.Select(Function(c) v(names.IndexOf(c))).ToArray())
        Next
        If bSum Then l = l.GroupBy(Function(r) r(0)).OrderBy(Function(g) g.Key).Select(Function(g) (New String() {g.Key}).Concat(
            Enumerable.Range(1, cols.Length - 1).Select(Function(k) CStr(g.Sum(Function(r) Val(r(k)))))).ToArray()).ToList()
        Return l.Select(Function(r) String.Join(" ", r)).ToArray()
    End Function
    Private Shared Function Mine(ByVal a() As String) As String()
        Return a.Where(Function(r) r.Contains("91 ")).ToArray()
    End Function

    ' Points GLRPTFiles at the folder sFolder of the report folder, which gets a layout of the GL
    ' report sCode (also under its name in lower case) holding the given formula names. Returns
    ' the old setting.
    Private Shared Function UseLayout(ByVal sCode As String, ByVal sFolder As String, ParamArray formulas() As String) As String
        Dim sDir As String = Directory.CreateDirectory(Path.Combine(sRpt, sFolder)).FullName, sOld As String = Nothing
        OnUi(Sub()
                 sOld = modDeclares.profile.ReadProfileString("Path Settings", "GLRPTFiles", "")
                 Dim sFile As String = Path.GetFileName(modDeclares.BLLDF.ExecuteDataTable(1, "SELECT [Text] FROM MLCTF WHERE Code = '" & sCode & "'").Rows(0)(0).ToString().Replace("\", "/"))
                 For Each sName As String In {sFile, LCase(sFile)}
                     File.WriteAllText(Path.Combine(sDir, sName), String.Join(vbLf, formulas) & vbLf)
                 Next
                 modDeclares.profile.SaveProfileString("Path Settings", "GLRPTFiles", sDir)
             End Sub)
        Return sOld
    End Function

    ' Balance sheet and income sheet (cmd74/cmd75 → frmPrintBox2GL → ShowBalance): the sums per
    ' account up to the date, without and with the trial bookings.
    <Fact>
    Public Sub BalanceAndIncomeSheet()
        Prepare()
        Dim s As String = Run("cmd74", "frmPrintBox2GL", "cmd1", "msk1=12/31/2026", "chk0=False")
        Assert.StartsWith("Report: " & sApp & "BALANCE.RPT", s)
        Assert.Equal({"1091 1000 0", "3491 0 1000"}, Mine(Rows(s, "tblTemp1", True, "Chanum", "SumOfBkgamountDebit", "SumOfBkgamountCredit")))
        s = Run("cmd75", "frmPrintBox2GL", "cmd1", "msk0=01/01/2026", "msk1=12/31/2026", "chk0=True")
        Assert.StartsWith("Report: " & sApp & "INCOME.RPT", s)
        Assert.Equal({"1091 1540 300", "2291 0 40", "3491 0 1500", "4491 300 0"}, Mine(Rows(s, "tblTemp2", True, "Chanum", "SumOfBkgamountDebit", "SumOfBkgamountCredit")))
    End Sub

    ' The balance sheet of a chart without ledger accounts (MLG001 empty, no Kind 4 account below
    ' Type 5) is shown; the account tree is not rebuilt without end.
    <Fact>
    Public Sub BalanceSheetWithoutLedgerAccounts()
        Prepare()
        OnUi(Sub()
                 Execute("SELECT * INTO MLG001Keep FROM MLG001") : Execute("DELETE FROM MLG001")
                 Execute("UPDATE [Chart of Accounts] SET Kind = 40 WHERE Kind = 4")
             End Sub)
        Try
            Assert.StartsWith("Report: " & sApp & "BALANCE.RPT", Run("cmd74", "frmPrintBox2GL", "cmd1", "msk1=12/31/2026"))
        Finally
            OnUi(Sub()
                     Execute("UPDATE [Chart of Accounts] SET Kind = 4 WHERE Kind = 40")
                     Execute("INSERT INTO MLG001 SELECT * FROM MLG001Keep") : Execute("DROP TABLE MLG001Keep")
                 End Sub)
        End Try
    End Sub

    ' The filter set in frmApplyFilter (voucher 9103), an empty date.
    <Fact>
    Public Sub BalanceSheetFilterAndMessages()
        Prepare()
        Answer("frmApplyFilter", "txt8=9103", "txt9=9103", "cmd0!")
        Dim s As String = Run("cmd74", "frmPrintBox2GL", "cmd1", "msk1=12/31/2026", "chk0=True", "cmd3!", "chk3=True")
        Answers.Remove("frmApplyFilter")
        Assert.Equal({"1091 540 0", "2291 0 40", "3491 0 500"}, Rows(s, "tblTemp1", True, "Chanum", "SumOfBkgamountDebit", "SumOfBkgamountCredit"))
        Assert.Null(Run("cmd74", "frmPrintBox2GL", "cmd1", "msk1="))
        Assert.Equal({"Please enter a valid date."}, Msgs)
    End Sub

    ' A balance sheet to a date outside the year is refused with message 323.
    <Fact>
    Public Sub BalanceSheetToDateOutsideTheYear()
        Prepare()
        Answers("frmPrintBox2GL") = Sub(f)
                                        Raise(f, "OnActivated")
                                        Fill(f, {"msk1=12/31/2030", "cmd1!"})
                                        f.BeginInvoke(New Action(AddressOf f.Close))
                                    End Sub
        Try
            Assert.Null(Run("cmd74", "", ""))
        Finally
            Answers.Remove("frmPrintBox2GL")
        End Try
        Assert.Equal({modDeclares.g_Messages.ShowMessage(323)}, Msgs)
    End Sub

    ' Income statement with the previous year (chk1), then as balance list (chk6): the balance list
    ' with the previous year (report 18).
    <Fact>
    Public Sub IncomeBalanceListKeepsThePreviousYear()
        Prepare()
        Answers("frmPrintBox2GL") = Sub(f)
                                        Raise(f, "OnActivated")
                                        For Each c In {"chk1", "chk6"}
                                            Raise(f.Controls.Find(c, True)(0), "OnClick")
                                        Next
                                        Fill(f, {"msk0=01/01/2026", "msk1=12/31/2026", "cmd1!"})
                                        f.BeginInvoke(New Action(AddressOf f.Close))
                                    End Sub
        Try
            Assert.StartsWith("Report: " & sApp & "TBINCPY.RPT", Run("cmd75", "", ""))
        Finally
            Answers.Remove("frmPrintBox2GL")
        End Try
    End Sub

    ' A report folder chosen in Others > Options (cmd744 → frmOptionsGL) or Tools > Options
    ' (mnu2_5 → frmFinancialOptions) without a trailing separator: without the layout there,
    ' message 330; with it, the balance sheet takes it.
    <Fact>
    Public Sub ReportFolderChosenInOptions()
        Prepare()
        Dim sDir As String = Directory.CreateDirectory(Path.Combine(sRpt, "options")).FullName
        Try
            Run("cmd744", "frmOptions", "cmd0", "txt2=" & sDir, "txt3=")
            Assert.Equal(sDir, modDeclares.profile.ReadProfileString("Path Settings", "RPTFiles", ""))
            Assert.Null(Run("cmd74", "frmPrintBox2GL", "cmd1", "msk1=12/31/2026"))
            Assert.Equal({"Error reading Report file.  Please check Report settings."}, Msgs.Distinct())
            File.Copy(sApp & "BALANCE.RPT", Path.Combine(sDir, "BALANCE.RPT"))
            Assert.StartsWith("Report: " & sDir & "\BALANCE.RPT", Run("cmd74", "frmPrintBox2GL", "cmd1", "msk1=12/31/2026"))
            Run("cmd744", "frmOptions", "cmd0", "txt2=")
            Run("mnu2_5", "frmFinancialOptions", "cmd0", "txt1=" & sDir)
            Assert.StartsWith("Report: " & sDir & "\BALANCE.RPT", Run("cmd74", "frmPrintBox2GL", "cmd1", "msk1=12/31/2026"))
        Finally
            Run("cmd744", "frmOptions", "cmd0", "txt2=")
        End Try
    End Sub

    ' Ledger (cmd722 → frmPrintBox4GL → ShowLedger) of the bank account over the year, whose
    ' dates the dialog takes from the accounting year.
    <Fact>
    Public Sub Ledger()
        Prepare()
        Dim s As String = Run("cmd722", "frmPrintBox4GL", "cmd0", "txt0=1091", "txt1=1091", "chk0=True")
        Assert.Equal({"1091"}, Rows(s, "TempLedger1", False, "Chanum"))
        Assert.Equal({"9101 3491 1000 0", "9102 4491 0 300", "9103 3491 540 0"}, Rows(s, "TempLedger", False, "Bkgvoucher", "BkgacctnumOpp", "BkgamountDebit", "BkgamountCredit"))
        ' A period without bookings gives an empty report, as the code has it.
        s = Run("cmd722", "frmPrintBox4GL", "cmd0", "msk0=01/01/2026", "msk1=02/28/2026", "txt0=1091", "txt1=1091", "chk0=True")
        Assert.Empty(Rows(s, "TempLedger", False, "Bkgvoucher"))
        Assert.Empty(Msgs)
    End Sub

    ' The ledger's opening balance (GetStartBalance) at 1 July with trial bookings and FC shown
    ' (chk0, chk3): the bank, without currency, up to the date; purchases (type 3) from the year start.
    <Fact>
    Public Sub LedgerStartBalanceBeforeThePeriod()
        Prepare()
        Dim d As New List(Of Double)
        OnUi(Sub()
                 Dim f As frmPrintBox4GL = Global.cymerix.My.MyProject.Forms.frmPrintBox4GL
                 f.msk0.Text = "07/01/2026" : f.msk1.Text = "12/31/2026" : f.chk0.Checked = True : f.chk3.Checked = True
                 Try
                     d.Add(modGLReportsFunctions1.GetStartBalance("1091", True, False))
                     d.Add(modGLReportsFunctions1.GetStartBalance("4491", True, False))
                 Finally
                     f.Dispose()
                 End Try
             End Sub)
        Assert.Equal(New Double() {1240, 300}, d)
    End Sub

    ' G/L journal (cmd723 → frmGLJournal → ShowGLJournal) of vouchers 9101 to 9103, exported
    ' as PDF into the LLTempPath folder.
    <Fact>
    Public Sub GLJournalExport()
        Prepare()
        Dim sFile As String = Path.Combine(sRpt, "GL Journal.pdf")
        File.Delete(sFile)
        Run("cmd723", "frmGLJournal", "cmd6", "txt0=9101", "txt1=9103", "chk0=True")
        Assert.Equal({"9101 1 1091 1000 0", "9101 2 3491 0 1000", "9102 1 4491 300 0", "9102 2 1091 0 300", "9103 1 1091 540 0", "9103 2 2291 0 40", "9103 3 3491 0 500"},
                     Rows(File.ReadAllText(sFile), "TempGLJournal", False, "Bkgvoucher", "Bkgvouchseq", "Bkgacctnum", "BkgamountDebit", "BkgamountCredit").OrderBy(Function(r) r))
    End Sub

    ' Budget (cmd73 → frmPrintBox7GL → ShowBudget) of the year, previewed and printed.
    <Fact>
    Public Sub BudgetPreviewAndPrint()
        Prepare()
        Dim s As String = Run("cmd73", "frmPrintBox7GL", "cmd0", "cbo0=2026")
        Assert.StartsWith("Report: " & sApp & "Budget1p.rpt", s)
        Assert.Equal({"3491 1200 0"}, Rows(s, "TempBudget1", False, "BkgAcctnum", "Current", "Previous"))
        ' Print goes to the stand-in's printer: no preview, no message.
        Assert.Null(Run("cmd73", "frmPrintBox7GL", "cmd1"))
        Assert.Empty(Msgs)
    End Sub

    ' Cost centre and cost object statements (cmd711/cmd712 → frmPrintBox6GL → ShowCCCOStatement).
    <Fact>
    Public Sub CostCentreAndObjectStatements()
        Prepare()
        For Each c As String In {"cmd711", "cmd712"}
            Dim s As String = Run(c, "frmPrintBox6GL", "cmd0", "msk0=01/01/2026", "msk1=12/31/2026", "chk3=True")
            Assert.Equal({"9102 4491 300 CC1 CO1"}, Rows(s, "tblTemp26", False, "Bkgvoucher", "Bkgacctnum", "BkgamountDebit", "BkgCC", "BkgCO"))
        Next
    End Sub

    ' The cost centre statement's additional title, typed with an apostrophe, reaches the layout's
    ' C_Add_Title formula escaped once; the layout is taken from the GL report folder.
    <Fact>
    Public Sub CostCentreStatementTitleWithAnApostrophe()
        Prepare()
        Dim sOld As String = UseLayout("GLR43", "glr", "C_Add_Title")
        Try
            Dim s As String = Run("cmd711", "frmPrintBox6GL", "cmd0", "msk0=01/01/2026", "msk1=12/31/2026", "txt0=O'Brien")
            Assert.Contains("C_Add_Title = 'O''Brien'", s)
        Finally
            OnUi(Sub() modDeclares.profile.SaveProfileString("Path Settings", "GLRPTFiles", sOld))
        End Try
    End Sub

    ' Cost centre matrix, Direct (cmd737 → frmPrintBox9GL → ShowCCCOStatementMatrixDirect): a cost
    ' centre shared by calculation method gives its object the object's part of all objects'
    ' turnover (via the third cost type, KA473), here the whole 600.
    <Fact>
    Public Sub CostMatrixDirectSharesByCalculationMethod()
        Prepare()
        OnUi(Sub()
                 For Each v As String In {"KA471', 5, 1", "KA472', 5, 1", "KA473', 5, 1", "CC47', 3, 4", "CO47', 4, 4", "K47', 5, 4"}
                     Execute("INSERT INTO [Chart of Accounts] (Code, Category, Kind, preCC, Locked, CalcMethod) VALUES ('" & v & ", False, True, True)")
                 Next
                 Execute("UPDATE [Chart of Accounts] SET LinkKA = (SELECT Nr FROM [Chart of Accounts] WHERE Code = 'KA473') WHERE Code = 'K47'")
                 Execute("INSERT INTO [Chart of Accounts] (Code, Category, Kind, Class) VALUES ('4747', 1, 4, 'K47')")
                 Execute("INSERT INTO CostSharing (CodeNr, CodeNrLink, [Percent]) SELECT o.Nr, c.Nr, 0 FROM [Chart of Accounts] o, [Chart of Accounts] c WHERE o.Code = 'CO47' AND c.Code = 'CC47'")
                 Line("MLG005", 9147, 1, "04/10/2026", "4747", "1091", 600, 0, "'CC47'")
             End Sub)
        Try
            Dim s As String = Run("cmd737", "frmPrintBox9GL", "cmd0", "opt2=True", "msk0=01/01/2026", "msk1=12/31/2026")
            Assert.Contains("CC47 600 -600", Rows(s, "MLGMatrix3", False, "CCCode", "CCAmount", "PercentAmount1"))
        Finally
            OnUi(Sub()
                     Execute("DELETE FROM CostSharing WHERE CodeNrLink IN (SELECT Nr FROM [Chart of Accounts] WHERE Code = 'CC47')")
                     Execute("DELETE FROM [Chart of Accounts] WHERE Code IN ('KA471', 'KA472', 'KA473', 'CC47', 'CO47', 'K47', '4747')")
                     Execute("DELETE FROM MLG005 WHERE BkgTranNr = 9147")
                 End Sub)
        End Try
    End Sub

    ' Unbalanced transactions (cmd710 → frmPrintBox5GL → ShowUnbalanced): a voucher with one
    ' line only is listed; the balanced ones are not.
    <Fact>
    Public Sub UnbalancedTransactions()
        Prepare()
        OnUi(Sub() Line("MLG005T", 9104, 1, "07/01/2026", "4491", "1091", 70, 0))
        Try
            Dim s As String = Run("cmd710", "frmPrintBox5GL", "cmd0")
            Assert.Equal({"9104 4491 70 0"}, Rows(s, "Unbal 3", False, "Bkgvoucher", "Bkgacctnum", "BkgamountDebit", "BkgamountCredit").Where(Function(r) r.StartsWith("910")))
        Finally
            OnUi(Sub() Execute("DELETE FROM MLG005T WHERE BkgTranNr = 9104"))
        End Try
    End Sub

    ' VAT statement (cmd78 → frmPrintBox3GL) of the second quarter: the Crystal report, then the
    ' Swiss card through List & Label.
    <Fact>
    Public Sub VATStatement()
        Prepare()
        Dim s As String = Run("cmd78", "frmPrintBox3GL", "cmd0", "msk0=04/01/2026", "msk1=06/30/2026", "chk0=True")
        Assert.Equal({"9103 3491 0 500 U8 Sales 8%"}, Rows(s, "Temp_tblVAT3", False, "Bkgvoucher", "Bkgacctnum", "BkgamountDebit", "BkgamountCredit", "BkgVATCode", "Vattext"))
        s = Run("cmd78", "frmPrintBox3GL", "cmd0", "msk0=04/01/2026", "msk1=06/30/2026", "chk0=True", "opt1=True", "opt1!")
        Assert.StartsWith("Project: " & sRpt & "\MWSt_Abrechnung_2011.crd", s)
        Assert.Contains("VAT_ID_200 = 500.00", s)
        Assert.Contains("VAT_ID_299 = 500.00", s)
    End Sub

    ' VAT statement of the second quarter with VAT on payment, set to fixed (chk2): a sale entered
    ' in May but paid in July is neither reported nor fixed; the sale paid in June is fixed.
    <Fact>
    Public Sub VATStatementOnPaymentFixesThePaidBookings()
        Prepare()
        OnUi(Sub()
                 modGLDeclares.globalVarsGL.g_bVATonPaymentFlag = True
                 Line("MLG005T", 9106, 1, "05/05/2026", "3491", "1091", 0, 200, , "U8;200;2")
                 Execute("UPDATE MLG005T SET BkgVATPaidDate = #07/10/2026# WHERE BkgTranNr = 9106")
             End Sub)
        Try
            Dim s As String = Run("cmd78", "frmPrintBox3GL", "cmd0", "msk0=04/01/2026", "msk1=06/30/2026", "chk0=True", "chk2=True")
            Assert.Equal({"9103 3491 0 500 U8 Sales 8%"}, Rows(s, "Temp_tblVAT3", False, "Bkgvoucher", "Bkgacctnum", "BkgamountDebit", "BkgamountCredit", "BkgVATCode", "Vattext"))
            Dim dv As DataView = Nothing
            OnUi(Sub() dv = modDeclares.BLLDF.ExecuteDataTable(1, "SELECT BkgTranNr, BkgVATFixed FROM MLG005T WHERE Bkgvouseqvat > 0 ORDER BY BkgTranNr").DefaultView)
            Assert.Equal({"9103 True", "9106 False"}, dv.Cast(Of DataRowView).Select(Function(r) r(0).ToString() & " " & CBool(r(1)).ToString()))
        Finally
            OnUi(Sub()
                     Execute("DELETE FROM MLG005T WHERE BkgTranNr = 9106")
                     Execute("UPDATE MLG005T SET BkgVATFixed = False, BkgVATFixedDateF = NULL, BkgVATFixedDateT = NULL")
                     modGLDeclares.globalVarsGL.g_bVATonPaymentFlag = False
                 End Sub)
        End Try
    End Sub

    ' VAT statement comparison (cmd724 → frmPrintBox8GL) of the second quarter for the sales
    ' account picked in frmVATAccounts.
    <Fact>
    Public Sub VATStatementComparison()
        Prepare()
        Answer("frmVATAccounts", "lst1=3491", "cmd2!", "cmd1!")
        Dim s As String = Run("cmd724", "frmPrintBox8GL", "cmd0", "chk1=False", "lkp2!", "txt0=2", "msk0=04/01/2026", "msk1=06/30/2026", "chk0=True")
        Answers.Remove("frmVATAccounts")
        Assert.Equal({"3491 Sales"}, Rows(s, "MLGAccounts", False, "Chanum", "Chatext"))
        Assert.Equal({"9103 3491 0 500 U8"}, Rows(s, "MLGTemp_tblVAT3", False, "Bkgvoucher", "Bkgacctnum", "BkgamountDebit", "BkgamountCredit", "BkgVATCode"))
    End Sub

    ' VAT statement comparison whose layout has a formula of a two-letter name before C_Add_Title:
    ' the additional title, typed with an apostrophe, is still filled, escaped once. The saved
    ' account and code selections are left as they are.
    <Fact>
    Public Sub VATStatementComparisonTitleWithAnApostrophe()
        Prepare()
        Dim sOld As String = UseLayout("GLR38", "glr8", "ID", "C_Add_Title")
        Try
            Dim s As String = Run("cmd724", "frmPrintBox8GL", "cmd0", "chk1=False", "chk3=False", "msk0=04/01/2026", "msk1=06/30/2026", "txt1=O'Brien")
            Assert.EndsWith(" - O''Brien'", s.Replace(vbCr, "").Split(CChar(vbLf)).First(Function(l) l.StartsWith("C_Add_Title = ")))
        Finally
            OnUi(Sub() modDeclares.profile.SaveProfileString("Path Settings", "GLRPTFiles", sOld))
        End Try
    End Sub

    ' VAT codes (cmd79 → ShowVATReport) and chart of accounts (cmd72 → ShowChartAcct).
    <Fact>
    Public Sub VATCodesAndChartOfAccounts()
        Prepare()
        Dim s As String = Run("cmd79", "", "")
        Assert.Equal({"U8 Sales 8% 0.08 2291"}, Rows(s, "MLG004", False, "Vatcat", "Vattext", "Vatpercent", "Vatnumvat"))
        s = Run("cmd72", "", "")
        Assert.Contains("Selection: {Chart_of_Accounts.Category}<=2", s)
        Assert.Equal({"1091 Bank 1", "2291 VAT due 1", "3491 Sales 1", "4491 Purchases 1", "CC1 Workshop 3", "CO1 Project 4"},
                     Rows(s, "Chart of Accounts", False, "Code", "Description", "Category").Where(Function(r) r.Contains("91 ") OrElse r.StartsWith("CC1") OrElse r.StartsWith("CO1")))
    End Sub

    ' Monthly remittance return (cmd739 → frmPrintBox1PH → ShowMRR) of a Philippine company for
    ' May: 1601-E with the ATC picked through frmDefaultATC and frmLookUpATC, whose tax base is
    ' taken from the bookings; 1601-C, whose figures the blank shipped layout does not name.
    <Fact>
    Public Sub MonthlyRemittanceReturn()
        Prepare()
        OnUi(Sub() modDeclares.globalvars.g_bPH = True)
        Answer("frmLookUpATC", "grd0=0", "cmd1!")
        Answer("frmDefaultATC", "lkp0!", "cmd1!")
        Try
            Dim s As String = Run("cmd739", "frmPrintBox1PH", "cmd1", "opt1=True", "msk0=05.2026", "lkp1!")
            Assert.Equal({"WC100 Professional fees 300 10"}, Rows(s, "MLGATCe", False, "ATC", "ATCnature", "ATCTaxBase", "ATCTaxRate"))
            s = Run("cmd739", "frmPrintBox1PH", "cmd1", "opt0=True", "msk0=05.2026", "lkp1!")
            Assert.StartsWith("Report: " & sApp & "GLPH1601C.RPT", s)
        Finally
            Answers.Remove("frmLookUpATC") : Answers.Remove("frmDefaultATC")
            OnUi(Sub() modDeclares.globalvars.g_bPH = False)
        End Try
    End Sub

    ' 1601-E tax credits 15A/15B (txt2/txt3) left empty count as 0 and the report is shown; an
    ' amount that is not a number gives a message and no report.
    <Fact>
    Public Sub MonthlyRemittanceReturnTaxCredits()
        Prepare()
        Dim sOld As String = UseLayout("GLR63", "glr", "val_AOF15A", "val_AOF15B")
        OnUi(Sub() modDeclares.globalvars.g_bPH = True)
        Try
            Dim s As String = Run("cmd739", "frmPrintBox1PH", "cmd1", "opt1=True", "msk0=05.2026")
            Assert.Contains("val_AOF15A = 0", s)
            Assert.Contains("val_AOF15B = 0", s)
            Assert.Null(Run("cmd739", "frmPrintBox1PH", "cmd1", "opt1=True", "msk0=05.2026", "txt2=1x"))
            Assert.Single(Msgs)
        Finally
            OnUi(Sub()
                     modDeclares.profile.SaveProfileString("Path Settings", "GLRPTFiles", sOld)
                     modDeclares.globalvars.g_bPH = False
                 End Sub)
        End Try
    End Sub

    ' The tax base of a 30-day month (April) ends on its last day, whatever today's month: a
    ' booking on 1 May is not in it.
    <Fact>
    Public Sub MonthlyRemittanceReturnTaxBaseEndsWithTheMonth()
        Prepare()
        OnUi(Sub()
                 modDeclares.globalvars.g_bPH = True
                 Execute("DELETE FROM MLGATCe")
                 Line("MLG005T", 9105, 1, "05/01/2026", "4491", "1091", 70, 0)
             End Sub)
        Answer("frmLookUpATC", "grd0=0", "cmd1!")
        Answer("frmDefaultATC", "lkp0!", "cmd1!")
        Try
            Dim s As String = Run("cmd739", "frmPrintBox1PH", "cmd1", "opt1=True", "msk0=04.2026", "lkp1!")
            Assert.Equal({"WC100 Professional fees 0 10"}, Rows(s, "MLGATCe", False, "ATC", "ATCnature", "ATCTaxBase", "ATCTaxRate"))
        Finally
            Answers.Remove("frmLookUpATC") : Answers.Remove("frmDefaultATC")
            OnUi(Sub()
                     Execute("DELETE FROM MLG005T WHERE BkgTranNr = 9105")
                     Execute("DELETE FROM MLGATCe")
                     modDeclares.globalvars.g_bPH = False
                 End Sub)
        End Try
    End Sub
End Class
