Imports System.Reflection
Imports System.Windows.Forms
Imports cymerix
Imports Xunit
Imports A = System.Collections.Generic.Dictionary(Of String, System.Action(Of System.Windows.Forms.Form))

' General-ledger processing from frmMain's Features buttons (modCCGL.GLNavigationButtons), on trial
' bookings written as frmRecording writes them, in the year 2026 the fixture opened.
Public Class GLProcessingTests
    ' Texts of the message boxes met in the last Modal.
    Private Shared ReadOnly Texts As New List(Of String)

    Private Shared Function Main() As frmMain
        Return Global.cymerix.My.MyProject.Forms.frmMain
    End Function
    Private Shared Function Msg(ByVal n As Integer) As String
        Return modDeclares.g_Messages.ShowMessage(n)
    End Function
    Private Shared Sub Execute(ByVal sql As String)
        modDeclares.BLLDF.ExecuteSQL(1, sql)
    End Sub
    ' The rows of sql as "a b|c d" (numbers as numbers, dates as MM/dd/yyyy).
    Private Shared Function Cells(ByVal sql As String) As String
        Return String.Join("|", modDeclares.BLLDF.ExecuteDataTable(1, sql).Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r.ItemArray.Select(
            Function(v) If(TypeOf v Is Date, CDate(v).ToString("MM\/dd\/yyyy"), If(IsNumeric(v) OrElse IsDBNull(v), CStr(Val(v.ToString())), v.ToString()))))))
    End Function
    ' Answer to message boxes: the text goes to Texts, the n-th box is left with r(n) (the last for the rest).
    Private Shared Function Box(ParamArray r() As DialogResult) As Action(Of Form)
        Return Sub(f)
                   Texts.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)))
                   f.DialogResult = r(Math.Min(Texts.Count, r.Length) - 1)
               End Sub
    End Function

    ' Runs job on the UI thread with these answers to modal windows by form name (message boxes: Yes)
    ' and the accounts below, on an empty ledger; afterwards accounts, bookings and MLG000 are as before.
    Private Shared Sub Modal(ByVal answers As A, ByVal job As Action)
        Start()
        Dim keep As A = Nothing, year As DataTable = Nothing
        OnUi(Sub()
                 keep = New A(StartFixture.Answers)
                 For Each k In answers : StartFixture.Answers(k.Key) = k.Value : Next
                 If Not answers.ContainsKey("") Then StartFixture.Answers("") = Box(DialogResult.Yes)
                 Texts.Clear()
                 year = modDeclares.BLLDF.ExecuteDataTable(1, "SELECT * FROM MLG000")
                 For Each t In {"MLG005", "MLG005T", "MLG010"} ' other tests' bookings are set aside
                     Execute("SELECT * INTO T14" & t & " FROM " & t)
                     Execute("DELETE FROM " & t)
                 Next
                 ' number;type;depreciation account;rate;currency;settlement account
                 For Each s In {"1014;1", "2014;2", "6814;3"}
                     Dim v() As String = (s & ";;0;;").Split(";"c)
                     Execute("INSERT INTO MLG001 (Chanum, Chatext, Chatype, Chanumdep, Chadeprp, ChaFCCode, ChaSettAcct, Chagroup) VALUES ('" & v(0) & "', 'T14', '" & v(1) & "', '" & v(2) & "', " & v(3) & ", '" & v(4) & "', '" & v(5) & "', 'T14')")
                 Next
             End Sub)
        Try
            OnUi(job)
        Finally
            OnUi(Sub()
                     StartFixture.Answers.Clear()
                     For Each k In keep : StartFixture.Answers.Add(k.Key, k.Value) : Next
                     For Each t In {"MLG005", "MLG005T", "MLG010"}
                         Execute("DELETE FROM " & t)
                         Execute("INSERT INTO " & t & " SELECT * FROM T14" & t)
                         Execute("DROP TABLE T14" & t)
                     Next
                     Execute("DELETE FROM MLG001 WHERE Chagroup = 'T14'")
                     Execute("DELETE FROM [Chart of Accounts] WHERE Class = 'T14'")
                     Dim r As DataRow = year.Rows(0)
                     Dim c = year.Columns.Cast(Of DataColumn).Where(Function(k) Not IsDBNull(r(k)))
                     Execute("DELETE FROM MLG000")
                     Execute("INSERT INTO MLG000 ([" & String.Join("], [", c.Select(Function(k) k.ColumnName)) & "]) VALUES (" & String.Join(", ", c.Select(
                         Function(k) If(TypeOf r(k) Is Date, CDate(r(k)).ToString("#MM\/dd\/yyyy#"), If(TypeOf r(k) Is String, "'" & r(k).ToString() & "'", CStr(If(TypeOf r(k) Is Boolean, CInt(r(k)), r(k))))))) & ")")
                     modGLFunctions.InitAcctInfo()
                 End Sub)
        End Try
    End Sub

    ' Accounts made in the chart of accounts (cmd713) with frmChartAccount, under a class T14 of type
    ' 1, each as code;currency;allow FC;settlement account;depreciation %;depreciation account.
    Private Shared Sub Accounts(ParamArray accounts() As String)
        Execute("INSERT INTO [Chart of Accounts] (Code, Description, Kind, Category, Class, Type) VALUES ('T14', 'T14', 1, 1, 'T14', 1)")
        Dim nr As String = Cells("SELECT Nr FROM [Chart of Accounts] WHERE Code = 'T14'")
        Main.cmd713.PerformClick()
        Dim c As frmChartOfAcct = Global.cymerix.My.MyProject.Forms.frmChartOfAcct
        For Each s As String In accounts
            Dim v() As String = (s & ";;;;;").Split(";"c)
            StartFixture.Answers("frmChartAccount") = Sub(f)
                With CType(f, frmChartAccount)
                    .txt0.Text = v(0) : .txt1.Text = "T14" : .cbo0.Text = v(1) : .chk2.Checked = (v(2) = "1")
                    .txt5.Text = v(3) : .txt6.Text = v(4) : .txt7.Text = v(5) : .cmd1.PerformClick()
                End With
            End Sub
            c.sstv.SelectedNode = c.sstv.Nodes.Find(nr, True)(0)
            c.tsm1.PerformClick()
        Next
        c.btn0.PerformClick()
    End Sub

    ' A booking of group sGroup from account sDr to sCr as frmRecording saves it (SaveMotherBookings):
    ' a debit line (sequence 1) and a credit line (sequence 2) in MLG005T under a new transaction.
    Private Shared Sub Book(ByVal sGroup As String, ByVal nVoucher As Integer, ByVal d As Date, ByVal sDr As String, ByVal sCr As String, ByVal dAmount As Double, Optional ByVal dFC As Double = 0, Optional ByVal bVATFixed As Boolean = False)
        Dim nTrans As Integer = modGLFunctions.GetTransactionNr()
        For i As Integer = 1 To 2
            Dim f As New quanoNex.CreateutField(modDeclares.g_nDatabaseType, modDeclares.globalvars.g_sDateFormat)
            ' Without a foreign currency the rate and amount stay empty (frmRecording passes Nothing).
            For Each s In {"BkgTranNr;" & nTrans, "Bkgvouchseq;" & i, "Bkgvoucher;" & nVoucher, "BkgAmountDebit;" & If(i = 1, dAmount, 0), "BkgAmountCredit;" & If(i = 1, 0, dAmount), "BkgOrigin;2",
                           If(dFC = 0, "", "BkgExchRate;" & dAmount / dFC), If(dFC = 0, "", "BkgFCAmount;" & dFC)}.Where(Function(x) x <> "")
                f.SetSQLFields(s.Split(";"c)(0), s.Split(";"c)(1), 0)
            Next
            For Each s In {"Bkgvouchergr;" & sGroup, "Bkgtext;T14", "Bkgacctnum;" & If(i = 1, sDr, sCr), "BkgacctnumOpp;" & If(i = 1, sCr, sDr), "BkgFCCode;" & If(dFC = 0, "", "EUR"), "Entered By;" & modGLDeclares.globalVarsGL.APP_SIGN}
                f.SetSQLFields(s.Split(";"c)(0), s.Split(";"c)(1), 1)
            Next
            For Each s In {"Bkgentrydate", "Bkgvoudate"}
                f.SetSQLFields(s, CStr(d), 2)
            Next
            f.SetSQLFields("Date Entered", Now.ToShortDateString, 2)
            f.SetSQLFields("BkgVATIncl", False, 3)
            f.SetSQLFields("BkgVATPaid", CStr(False), 3)
            f.SetSQLFields("BkgVATFixed", CStr(bVATFixed), 3)
            modDeclares.BLLDF.AddData(1, f.GetSQLFields(), "MLG005T")
        Next
    End Sub

    ' Book to GL (cmd71, frmFilterGrp): the group's trial bookings up to the date move to MLG005 and
    ' the monthly balances are rebuilt; later ones and other groups stay in MLG005T.
    <Fact>
    Public Sub BookToGLTransfersTheGroupsTrialBookings()
        Modal(New A From {{"frmFilterGrp", Sub(f)
            With CType(f, frmFilterGrp)
                .txt0.Text = "A14" : .txt1.Text = "A14" : .msk0.Text = "03/31/2026"
                .cmd0.PerformClick()
                If .Visible Then .Close()
            End With
        End Sub}}, Sub()
            Book("A14", 1, #3/10/2026#, "1014", "2014", 100)
            Book("A14", 2, #4/2/2026#, "1014", "2014", 7)
            Book("B14", 3, #3/11/2026#, "1014", "2014", 50)
            Main.cmd71.PerformClick()
            Assert.Equal({Msg(295), Msg(295)}, Texts)
            Assert.Equal("1014 100 0|2014 0 100", Cells("SELECT Bkgacctnum, BkgamountDebit, BkgamountCredit FROM MLG005 WHERE Bkgvouchergr = 'A14' ORDER BY Bkgvouchseq"))
            Assert.Equal("2 1|2 2|3 1|3 2", Cells("SELECT Bkgvoucher, Bkgvouchseq FROM MLG005T ORDER BY Bkgvoucher, Bkgvouchseq"))
            Assert.Equal("3 100 0", Cells("SELECT ChanumMonthperiod, CharbalDebit, CharbalCredit FROM MLG010 WHERE Chanum = '1014' AND ChanumYearperiod = '2026'"))
        End Sub)
    End Sub

    ' Delete Trial Booking (cmd732, frmFilterGrp with chkWhatRoutine): the MLG005T rows of the date in
    ' the voucher range go. Checked first: no date, a date outside the open year, from-group > to-group.
    <Fact>
    Public Sub DeleteTrialBookingAndTheFilterChecks()
        Modal(New A From {{"frmFilterGrp", Sub(f)
            With CType(f, frmFilterGrp)
                For Each s In {"|A|A", "01/05/2027|A|A", "05/05/2026|B|A", "05/05/2026|6|6"}
                    Dim v() As String = s.Split("|"c)
                    .msk0.Text = If(v(0) = "", .lblBlankMask.Text, v(0)) : .txt0.Text = v(1) : .txt1.Text = v(2)
                    .cmd0.PerformClick()
                Next
                .cmd1.PerformClick()
            End With
        End Sub}}, Sub()
            For Each n In {5, 6, 7}
                Book("A14", n, #5/5/2026#, "1014", "2014", n)
            Next
            Book("A14", 6, #5/6/2026#, "1014", "2014", 8)
            Assert.True(Main.cmd732.Available)
            Main.cmd732.PerformClick()
            Assert.Equal({Msg(295), Msg(5), Msg(295), Msg(323), Msg(295), Msg(346), Msg(295), Msg(294)}, Texts)
            Assert.Equal("5|7|8", Cells("SELECT BkgamountDebit FROM MLG005T WHERE Bkgacctnum = '1014' ORDER BY Bkgentrydate, Bkgvoucher"))
        End Sub)
    End Sub

    ' A voucher range of 9 to 10 is compared as numbers: the trial bookings of the date in it go.
    <Fact>
    Public Sub DeleteTrialBookingTakesANumericVoucherRange()
        Modal(New A From {{"frmFilterGrp", Sub(f)
            With CType(f, frmFilterGrp)
                .msk0.Text = "05/05/2026" : .txt0.Text = "9" : .txt1.Text = "10"
                .cmd0.PerformClick()
                .cmd1.PerformClick()
            End With
        End Sub}}, Sub()
            For Each n In {8, 9, 10}
                Book("A14", n, #5/5/2026#, "1014", "2014", n)
            Next
            Main.cmd732.PerformClick()
            Assert.Equal({Msg(295), Msg(294)}, Texts)
            Assert.Equal("8", Cells("SELECT BkgamountDebit FROM MLG005T WHERE Bkgacctnum = '1014'"))
        End Sub)
    End Sub

    ' GL Data (cmd721, frmGLData) shows the year; its Move Lock (frmMoveLock) locks the first periods,
    ' its Open New Year (frmNewYear) makes the next year current and the old one previous.
    <Fact>
    Public Sub GLDataMovesTheLockAndOpensTheNextYear()
        Dim s As String = ""
        Modal(New A From {{"frmGLData", Sub(f)
            With CType(f, frmGLData)
                s = .Label13.Text & " " & .Label16.Text & " " & .Label17.Text
                .cmd3.PerformClick()
                s &= " " & .Label18.Text & " " & .Label19.Text
                .cmd1.PerformClick()
                s &= " " & .Label13.Text & " " & .Label110.Text & " " & .Label115.Text
                .cmd0.PerformClick()
            End With
        End Sub}, {"frmMoveLock", Sub(f)
            CType(f, frmMoveLock).txt0.Text = "3"
            CType(f, frmMoveLock).cmd1.PerformClick()
        End Sub}, {"frmNewYear", Sub(f)
            s &= " " & CType(f, frmNewYear).txt0.Text & " " & CType(f, frmNewYear).msk0.Text
            CType(f, frmNewYear).msk1.Text = "12.2027"
            CType(f, frmNewYear).cmd1.PerformClick()
        End Sub}}, Sub()
            Main.cmd721.PerformClick()
            Assert.Equal("2026 12 12/31/2026 3 03/31/2026 2027 01.2027 2027 2026 3", s)
            Assert.Equal("2027 2026 3 0", Cells("SELECT AccYear, AccYearP, AccClosedUntilP, AccClosedUntil FROM MLG000"))
            Assert.Equal("2027", modGLDeclares.globalVarsGL.g_sActYear)
        End Sub)
    End Sub

    ' The lock moves only forward, within the year, not over trial bookings; a new year lies in its
    ' own calendar span.
    <Fact>
    Public Sub LockAndNewYearChecks()
        Modal(New A From {{"frmMoveLock", Sub(f)
            With CType(f, frmMoveLock)
                .chkOption.Checked = True
                For Each p In {"0", "12", "3"}
                    .txt0.Text = p : .cmd1.PerformClick()
                Next
                .cmd0.PerformClick()
            End With
        End Sub}, {"frmNewYear", Sub(f)
            With CType(f, frmNewYear)
                .chkOption.Checked = True
                .txt0.Text = "2030" : .msk1.Text = "12.2027" : .cmd1.PerformClick()
                .cmd0.PerformClick()
            End With
        End Sub}}, Sub()
            Book("A14", 1, #2/10/2026#, "1014", "2014", 5)
            With Global.cymerix.My.MyProject.Forms
                .frmMoveLock.ShowDialog() : .frmMoveLock.Dispose()
                .frmNewYear.ShowDialog() : .frmNewYear.Dispose()
            End With
            Assert.Equal({Msg(329) & "1 - 11", Msg(329) & "1 - 11", Msg(326), Msg(328)}, Texts)
            Assert.Equal("2026 0", Cells("SELECT AccYear, AccClosedUntil FROM MLG000"))
        End Sub)
    End Sub

    ' A period count typed into Open New Year sets the end month from the start month when the box
    ' is left.
    <Fact>
    Public Sub NewYearPeriodCountSetsTheEndMonth()
        Dim s As String = ""
        Modal(New A From {{"frmNewYear", Sub(f)
            With CType(f, frmNewYear)
                .msk0.Text = "04.2027" : .txt1.Text = "6"
                Raise(.txt1, "OnLostFocus")
                s = .msk1.Text
                .cmd0.PerformClick()
            End With
        End Sub}}, Sub()
            Global.cymerix.My.MyProject.Forms.frmNewYear.ShowDialog() : Global.cymerix.My.MyProject.Forms.frmNewYear.Dispose()
            Assert.Equal("09.2027", s)
        End Sub)
    End Sub

    ' Beginning Balances (frmGLData > frmBeginBalances), offered while nothing is booked: amounts typed
    ' into the grid are booked, once debit equals credit, as voucher 0 at the year start.
    <Fact>
    Public Sub BeginBalancesBookTheOpeningEntries()
        Dim bSave As Boolean = True
        Modal(New A From {{"frmGLData", Sub(f)
            CType(f, frmGLData).cmd5.PerformClick()
            CType(f, frmGLData).cmd0.PerformClick()
        End Sub}, {"frmBeginBalances", Sub(f)
            With CType(f, frmBeginBalances)
                For Each s In {"1014", "2014"}
                    Dim r As DataGridViewRow = .grd0.Rows.Cast(Of DataGridViewRow).First(Function(x) CStr(x.Cells(0).Value) = s)
                    .grd0.CurrentCell = r.Cells(CInt(r.Cells(4).Value))
                    .grd0.CurrentCell.Value = "500"
                    bSave = bSave And .cmd3.Enabled
                Next
                .txt1.Text = "T14"
                .cmd3.PerformClick()
            End With
        End Sub}}, Sub()
            Main.cmd721.PerformClick()
            Assert.False(bSave)
            Assert.Equal("1014 0 500 0 01/01/2026|2014 0 0 500 01/01/2026", Cells("SELECT Bkgacctnum, Bkgvoucher, BkgamountDebit, BkgamountCredit, Bkgentrydate FROM MLG005 WHERE Bkgtext = 'T14' ORDER BY Bkgacctnum"))
            Assert.Equal("0 500", Cells("SELECT CharbalDebit, CharbalCredit FROM MLG010 WHERE Chanum = '2014' AND ChanumYearperiod = '2026' AND ChanumMonthperiod = 1"))
        End Sub)
    End Sub

    ' Yearend Statement (cmd730, frmYearEndBalance): trial bookings are posted, balances rebuilt and
    ' checked, the year locked through its last period. An unbalanced voucher stops it first. Closing
    ' the previous year, worked on after the next one was opened, makes the next one the working year.
    <Fact>
    Public Sub YearEndClosesTheYear()
        Modal(New A From {{"frmYearEndBalance", Sub(f)
            CType(f, frmYearEndBalance).cmd0.PerformClick()
            If f.Visible Then f.Close()
        End Sub}}, Sub()
            Book("A14", 1, #6/1/2026#, "1014", "2014", 80)
            Execute("UPDATE MLG005T SET BkgamountCredit = 79 WHERE Bkgacctnum = '2014'")
            Main.cmd730.PerformClick()
            Assert.Equal({Msg(646), Msg(394)}, Texts)
            Assert.Equal("2", Cells("SELECT Count(*) FROM MLG005T"))
            Execute("UPDATE MLG005T SET BkgamountCredit = 80 WHERE Bkgacctnum = '2014'")
            Texts.Clear()
            Main.cmd730.PerformClick()
            Assert.Equal({Msg(646), Msg(303), Msg(581) & " 2026 " & Msg(582)}, Texts)
            Assert.Equal("0", Cells("SELECT Count(*) FROM MLG005T"))
            Assert.Equal("6 80 0", Cells("SELECT ChanumMonthperiod, CharbalDebit, CharbalCredit FROM MLG010 WHERE Chanum = '1014' AND ChanumYearperiod = '2026'"))
            Assert.Equal("12", Cells("SELECT AccClosedUntil FROM MLG000"))
            Execute("UPDATE MLG000 SET AccyearP = Accyear, AccPeriodsP = AccPeriods, AccCalendarStartP = AccCalendarStart, AccCalendarEndP = AccCalendarEnd, AccClosedUntilP = 0, " &
              "Accyear = '2027', AccCalendarStart = #01/01/2027#, AccCalendarEnd = #12/31/2027#, AccClosedUntil = 0, AccWorkOnPrevious = True")
            modGLFunctions.InitAcctInfo()
            Main.cmd730.PerformClick()
            Assert.Equal("2027 12 0", Cells("SELECT Accyear, AccClosedUntilP, AccWorkOnPrevious FROM MLG000"))
            Assert.True(modGLDeclares.globalVarsGL.g_nActYearCurrent)
        End Sub)
    End Sub

    ' FC Translation (cmd733, frmFCTranslation): a foreign-currency account is valued at the rate given
    ' and the difference booked against its settlement account, both made in the account dialog.
    <Fact>
    Public Sub FCTranslationBooksTheDifference()
        Modal(New A From {{"frmFCTranslation", Sub(f)
            With CType(f, frmFCTranslation)
                .cbo1.Text = "EUR" : .msk0.Text = "06/30/2026" : .msk1.Text = "06/30/2026"
                .txt2.Text = "1.2000" : .txt1.Text = "T14 FC" : .chk0.Checked = True
                .cmd1.PerformClick()
                .cmd0.PerformClick()
            End With
        End Sub}}, Sub()
            Dim db = modDeclares.BLLDF
            If Not db.TableExists(0, "Currencies") Then Call New bradeZo.ctAdmin(0, db).CreateTable(1, 4, 0)
            db.ExecuteSQL(0, "INSERT INTO Currencies (Currency, Unit, [Text]) VALUES ('EUR', 1, 'T14')")
            Try
                Accounts("6914;;1", "1114;EUR;0;6914")
                Book("A14", 1, #6/10/2026#, "1114", "2014", 110, 100)
                Main.cmd733.PerformClick()
            Finally
                db.ExecuteSQL(0, "DELETE FROM Currencies WHERE [Text] = 'T14'")
            End Try
            Assert.Equal("1114 6914 10 0|6914 1114 0 10", Cells("SELECT Bkgacctnum, BkgacctnumOpp, BkgamountDebit, BkgamountCredit FROM MLG005T WHERE Bkgtext = 'T14 FC' ORDER BY Bkgvouchseq"))
        End Sub)
    End Sub

    ' A voucher date left empty is refused with message 5 (a valid date), not dropped silently.
    <Fact>
    Public Sub FCTranslationRefusesAnEmptyVoucherDate()
        Modal(New A From {{"frmFCTranslation", Sub(f)
            With CType(f, frmFCTranslation)
                .msk0.Text = "06/30/2026" : .msk1.Text = .lblBlankMask.Text
                .txt2.Text = "1.2000" : .txt1.Text = "T14 FC"
                .cmd1.PerformClick()
                .cmd0.PerformClick()
            End With
        End Sub}}, Sub()
            Main.cmd733.PerformClick()
            Assert.Equal({Msg(5)}, Texts)
        End Sub)
    End Sub

    ' Autom. Depreciation (cmd736, frmAutoDepreciation): each asset with a depreciation account is
    ' written down by its rate (both given in the account dialog); text and group are required.
    <Fact>
    Public Sub AutoDepreciationBooksTheRate()
        Modal(New A From {{"frmAutoDepreciation", Sub(f)
            With CType(f, frmAutoDepreciation)
                .msk0.Text = "06/30/2026" : .msk1.Text = "06/30/2026" : .chk0.Checked = True
                For Each s In {"|D14", "T14 depr|", "T14 depr|D14"}
                    .txt1.Text = s.Split("|"c)(0) : .cbo0.Text = s.Split("|"c)(1)
                    .cmd1.Enabled = True ' as leaving the group box does
                    .cmd1.PerformClick()
                Next
                .cmd0.PerformClick()
            End With
        End Sub}}, Sub()
            Accounts("1514;;0;;20;6814")
            Book("A14", 1, #2/1/2026#, "1514", "2014", 1000)
            Assert.True(Main.cmd736.Available)
            Main.cmd736.PerformClick()
            Assert.Equal({Msg(3), Msg(314)}, Texts)
            Assert.Equal("6814 1514 200 0 D14|1514 6814 0 200 D14", Cells("SELECT Bkgacctnum, BkgacctnumOpp, BkgamountDebit, BkgamountCredit, Bkgvouchergr FROM MLG005T WHERE Bkgtext = 'T14 depr' ORDER BY Bkgvouchseq"))
        End Sub)
    End Sub

    ' Account Ledger (cmd746, frmLedger): Search lists the picked account's bookings in the date range
    ' with Balance and Count and leaves the dialog open (no DialogResult); Incl. Trial Bookings adds
    ' the trial ones.
    <Fact>
    Public Sub AccountLedgerListsTheAccountsBookings()
        Dim s As New List(Of String)
        Modal(New A From {{"frmLedger", Sub(f)
            With CType(f, frmLedger)
                .lst0.SelectedIndex = .lst0.FindString("1014 ")
                .msk0.Text = "03/01/2026" : .msk1.Text = "03/31/2026"
                For Each b In {False, True}
                    .chk0.Checked = b : .cmd1.PerformClick()
                    s.Add(String.Join("|", .grd.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join(" ", {0, 2, 6, 7}.Select(Function(i) r.Cells(i).Value)))) &
                          " " & .lblBalance.Text & " " & .lblCount.Text & " " & .DialogResult.ToString)
                Next
                .cmd0.PerformClick()
            End With
        End Sub}}, Sub()
            Book("A14", 1, #3/10/2026#, "1014", "2014", 100)
            Book("A14", 2, #3/12/2026#, "2014", "1014", 30)
            Book("A14", 3, #4/2/2026#, "1014", "2014", 7)
            modGLFunctions1.TransferTrial("", "", #4/30/2026#, True)
            Book("A14", 4, #3/20/2026#, "1014", "2014", 5)
            Main.cmd746.PerformClick()
            Assert.Equal({"2014 1 100 0|2014 2 0 30 70.00 2 None", "2014 1 100 0|2014 2 0 30|2014 4 5 0 75.00 3 None"}, s)
        End Sub)
    End Sub

    ' Its pages hold the G/L list page size (Tools > Options, Records per page, held to 10..1000: "3"
    ' and an empty box give 10) of bookings (here trial ones, ticked as it opens); Next and Previous
    ' Page stop at the last and the first page.
    <Fact>
    Public Sub AccountLedgerPagesByTheListPageSize()
        Dim s As New List(Of String), n As New List(Of Integer), sPage As String = "", nOld As Integer
        Modal(New A From {{"frmFinancialOptions", Sub(f)
            CType(f, frmFinancialOptions).txt5.Text = sPage
            CType(f, frmFinancialOptions).cmd0.PerformClick()
        End Sub}, {"frmLedger", Sub(f)
            With CType(f, frmLedger)
                .txt0.Text = "1014"
                For Each c In {.cmd1, .cnd3, .cnd3, .cmd2}
                    c.PerformClick()
                    s.Add(.grd.Rows.Count & " " & .lblPage.Text & " " & .DialogResult.ToString)
                Next
                .cmd0.PerformClick()
            End With
        End Sub}}, Sub()
            nOld = modDeclares.globalvars.g_PageCounterGL
            Try
                For Each sPage In {"3", ""}
                    Main.mnu2_5.PerformClick()
                    n.Add(modDeclares.globalvars.g_PageCounterGL)
                Next
                For i As Integer = 1 To 11
                    Book("A14", i, #5/5/2026#, "1014", "2014", i)
                Next
                Main.cmd746.PerformClick()
            Finally
                modDeclares.globalvars.g_PageCounterGL = nOld
                modDeclares.profile.SaveProfileString("G/L Options", "Listpage", Format(nOld, "00"), "")
            End Try
            Assert.Equal({10, 10}, n)
            Assert.Equal({"10 1 / 2 None", "1 2 / 2 None", "1 2 / 2 None", "10 1 / 2 None"}, s)
        End Sub)
    End Sub

    ' Recalculate monthly balances (cmd734, frmRecalculate) rebuilds MLG010 from the ledger; Remove fixed
    ' VAT records (cmd735) clears BkgVATFixed in ledger and trial bookings, after a Yes only.
    <Fact>
    Public Sub RecalculateAndRemoveFixedVAT()
        Modal(New A From {{"frmRecalculate", Sub(f)
            CType(f, frmRecalculate).cmd1.PerformClick()
            CType(f, frmRecalculate).cmd0.PerformClick()
        End Sub}, {"", Box(DialogResult.OK, DialogResult.No, DialogResult.Yes)}}, Sub()
            Book("A14", 1, #7/3/2026#, "1014", "2014", 30, bVATFixed:=True)
            modGLFunctions1.TransferTrial("", "", #7/31/2026#, True)
            Book("A14", 2, #7/4/2026#, "1014", "2014", 4, bVATFixed:=True)
            Execute("DELETE FROM MLG010 WHERE Chanum = '1014'")
            Main.cmd734.PerformClick()
            Assert.Equal("7 30 0", Cells("SELECT ChanumMonthperiod, CharbalDebit, CharbalCredit FROM MLG010 WHERE Chanum = '1014' AND ChanumYearperiod = '2026'"))
            Main.cmd735.PerformClick()
            Assert.Equal("2 2", Cells("SELECT Count(*) FROM MLG005 WHERE BkgVATFixed <> 0") & " " & Cells("SELECT Count(*) FROM MLG005T WHERE BkgVATFixed <> 0"))
            Main.cmd735.PerformClick()
            Assert.Equal({Msg(2415), Msg(374), Msg(374), Msg(580)}, Texts)
            Assert.Equal("0 0", Cells("SELECT Count(*) FROM MLG005 WHERE BkgVATFixed <> 0") & " " & Cells("SELECT Count(*) FROM MLG005T WHERE BkgVATFixed <> 0"))
        End Sub)
    End Sub
End Class
