Imports System.Globalization
Imports System.Threading
Imports System.Windows.Forms
Imports quanoNex
Imports vallaTro
Imports Xunit

' Jobs of the data layer on Jet files (engine 0, OLE DB factory 2, so the JetOleDb stand-in).
Public Class DatabaseTests
    Private ReadOnly BL As New DatabaseFunctionBL(0)
    Private ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"))

    Public Sub New()
        IO.Directory.CreateDirectory(Folder)
        BL.InitDB(0, 2, "", IO.Path.Combine(Folder, "main.mdb"), "", "", False)
        BL.InitDB(1, 2, "", IO.Path.Combine(Folder, "co.mdb"), "", "", False)
        Execute(0, "CREATE TABLE Currencies ([Currency] TEXT(3), [Format] LONG, [Unit] LONG)",
          "CREATE TABLE [Currency Formats] ([Nr] LONG, [Rounding] LONG, [Decimal Digits] LONG, [Show Thousands] BIT, [Thousands Separator] TEXT(1), [Show Decimals] BIT, [Decimal Separator] TEXT(1))",
          "CREATE TABLE MLB010 (CurExchCode TEXT(3), CurExchDate DATETIME, CurExchRate DOUBLE, CurExchActive BIT)",
          "INSERT INTO Currencies VALUES ('CHF', 1, 1)", "INSERT INTO Currencies VALUES ('JPY', 1, 100)",
          "INSERT INTO [Currency Formats] VALUES (1, 0, 2, True, '''', True, '.')")
    End Sub

    ' The code formats numbers and dates by the culture, so each test fixes it (decimal ".", M/d/yyyy).
    Friend Shared Sub EnUs()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
    End Sub

    Private Sub Execute(ByVal nDB As Integer, ParamArray sql() As String)
        For Each s As String In sql
            BL.ExecuteSQL(nDB, s)
        Next
    End Sub

    ' Runs a job while closing every message box it shows; returns the boxes' captions.
    Private Shared Function Boxes(ByVal job As Action) As List(Of String)
        Dim l As New List(Of String)
        Dim t As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   l.Add(f.Text)
                                   f.Close()
                               Next
                           End Sub
        t.Start()
        job()
        t.Dispose()
        Return l
    End Function

    <Fact>
    Public Sub CTFRoundTripAndCurrencyFormatting()
        EnUs()
        Execute(1, "CREATE TABLE MLCTF ([Code] TEXT(20), [Text] MEMO, [Text1] MEMO)")
        Dim db As New DataFunctionsDB(False, "", 0, BL)
        Assert.True(db.SaveCTF("SALCTR", "it's"))
        Assert.Equal("it's", db.GetCTF("SALCTR", "none"))
        db.SaveCTF("SALCTR", "v2")
        Assert.Equal("v2", db.GetCTF("SALCTR", "none"))
        Assert.Equal(1, BL.ExecuteDataTable(1, "SELECT * FROM MLCTF").Rows.Count)
        Assert.Equal("none", db.GetCTF("OTHER", "none"))
        ' The format's own separators replace the culture's; rounding is always to the digits.
        Assert.Equal("1'234.57", db.ReturnFormattedNum4(1234.567, "CHF"))
        Assert.Equal("-1,234.57", db.ReturnFormattedNum4(-1234.567, "XXX"))
        ' GetRoundVal takes the company currency's Rounding (0: steps of 0.05).
        Dim d As New DataFunctions(False, "", 0, BL) With {.SetCompanyCurrency = "CHF"}
        Assert.Equal(12.35, d.GetRoundVal(12.37))
        Assert.Equal(-13.0, d.GetRoundVal(-12.99))
    End Sub

    <Fact>
    Public Sub ExchangeRates()
        EnUs()
        Execute(0, "INSERT INTO MLB010 VALUES ('EUR', #01/01/2024#, 1.26, True)", "INSERT INTO MLB010 VALUES ('EUR', #02/01/2024#, 9, False)",
          "INSERT INTO MLB010 VALUES ('EUR', #06/01/2024#, 7, True)", "INSERT INTO MLB010 VALUES ('CHF', #01/01/2024#, 0.84, True)")
        Dim db As New DataFunctionsDB(False, "", 0, BL)
        Assert.Equal(1.0, db.ReturnExchRate("", "CHF", #3/1/2024#, "CHF"))
        Assert.Equal(1.5, db.ReturnExchRate("", "EUR", #3/1/2024#, "CHF"))
        ' A group rate of the day in MLF010 comes first, per currency unit.
        Execute(1, "CREATE TABLE MLF010 (CurExchGrp TEXT(5), CurExchCode TEXT(3), CurExchDate DATETIME, CurExchRate DOUBLE, CurExchActive BIT)",
          "INSERT INTO MLF010 VALUES ('G', 'JPY', #03/01/2024#, 7.45, True)")
        Assert.Equal(0.0745, db.ReturnExchRate("G", "JPY", #3/1/2024#, "CHF"), 10)
        Assert.Equal(1.5, db.ReturnExchRate("G", "EUR", #3/1/2024#, "CHF"))
    End Sub

    <Fact>
    Public Sub AccessRight()
        EnUs()
        Execute(1, "CREATE TABLE MLB006 (AcrUserNr LONG, AcrFormNr TEXT(20))", "INSERT INTO MLB006 VALUES (5, '1.2')")
        Dim de As New DataExclussion(False, "", BL) With {.SetAppTitle = "T"}
        Dim b As Boolean
        Assert.Empty(Boxes(Sub() b = de.AccessRight(0, "1.2", 1, 1)))
        Assert.True(b)
        Assert.Empty(Boxes(Sub() b = de.AccessRight(6, "1.2", 1, 1)))
        Assert.True(b)
        ' The user's exclusion row denies the function and tells the user so.
        Assert.Equal({"T"}, Boxes(Sub() b = de.AccessRight(5, "1.2", 1, 1)))
        Assert.False(b)
    End Sub

    <Fact>
    Public Sub OpenFormsLocking()
        EnUs()
        Execute(1, "CREATE TABLE [Open Forms] ([ID Nr] TEXT(50), [Record Nr] TEXT(50), [UserName] TEXT(50), [DateEntered] DATETIME)")
        Dim de As New DataExclussion(False, "", BL) With {.SetAppTitle = "T"}
        Dim b As Boolean
        Assert.Empty(Boxes(Sub() b = de.IsItOkayToEnter("frmX", "5")))
        Assert.True(b)
        Assert.Equal(1, BL.ExecuteDataTable(1, "SELECT * FROM [Open Forms] WHERE [ID Nr] = 'frmX' AND [Record Nr] = '5'").Rows.Count)
        ' The same record again: the user is asked, and cancelling keeps the form closed.
        Assert.Equal({"T"}, Boxes(Sub() b = de.IsItOkayToEnter("frmX", "5")))
        Assert.False(b)
        Assert.True(de.ExitOpenForms("frmX", "5"))
        Assert.Equal(0, BL.ExecuteDataTable(1, "SELECT * FROM [Open Forms]").Rows.Count)
        Assert.Empty(Boxes(Sub() b = de.IsItOkayToEnter("frmX", "5")))
        Assert.True(b)
    End Sub

    ' Without an Open Forms table the lock can be neither checked nor recorded: entry is refused.
    <Fact>
    Public Sub OpenFormsLockingWithoutTable()
        EnUs()
        Dim de As New DataExclussion(False, "", BL) With {.SetAppTitle = "T"}
        Dim b As Boolean = True
        Assert.Empty(Boxes(Sub() b = de.IsItOkayToEnter("frmX", "5")))
        Assert.False(b)
    End Sub

End Class
