Imports vallaTro
Imports Xunit

' The receivables library: customer check digit, date text, field map, and its lookups on a Jet file.
Public Class ZenraRoTests
    ''' <summary>
    ''' The lookups below use only the check digit, date and field map members, with no database.
    ''' </summary>
    Private ReadOnly AR As New zenraRo.ARFunctions(New ixleNia.innFormats)

    Private Function NewDB(ParamArray sql() As String) As zenraRo.ARFunctionsDB
        Dim BL As New DatabaseFunctionBL(0)
        ' Only slot 1 is opened, on a new temporary file for each call.
        BL.InitDB(1, 2, "", IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".mdb"), "", "", False)
        For Each s As String In sql
            BL.ExecuteSQL(1, s)
        Next
        ' The DataFunctionsDB shares the same data layer, so both objects see the same file.
        Return New zenraRo.ARFunctionsDB(0, BL, Nothing, New quanoNex.DataFunctionsDB(False, "", 0, BL))
    End Function

    <Fact>
    Public Sub CheckDigitSkipsNonDigits()
        Assert.Equal(7, AR.ReturnCheckDigit("21000000000313947143000901"))
        ' The dashes are skipped, and text with no digits at all gives 0.
        Assert.Equal(9, AR.ReturnCheckDigit("01-12345-"))
        Assert.Equal(0, AR.ReturnCheckDigit("abc"))
    End Sub

    <Fact>
    Public Sub Convert2DateReadsYYMMDD()
        Assert.Equal(#3/15/2024#, AR.Convert2Date("240315"))
        Assert.Equal(#12/1/1985#, AR.Convert2Date("851201"))
        ' Month 13 of 1985 rolls into January 1986, and day 32 of January then gives February 1.
        Assert.Equal(#2/1/1986#, AR.Convert2Date("851332"))
    End Sub

    <Fact>
    Public Sub CustomerFieldMap()
        Assert.Equal("Adraddr1", AR.GetCustFieldName1(8))
        Assert.Equal(22, AR.GetCustFieldName2("Cuscurrency"))
        Assert.Equal("", AR.GetCustFieldName1(24))
        Assert.Equal(0, AR.GetCustFieldName2("Unknown"))
    End Sub

    <Fact>
    Public Sub CounterValue()
        Dim db = NewDB("CREATE TABLE MLCTF (Code TEXT(10), [Text] TEXT(50))", "INSERT INTO MLCTF VALUES ('ARNR', '1250')", "INSERT INTO MLCTF VALUES ('NEG', '-3')")
        Assert.Equal(1250L, db.GetCounterValue("ARNR", ""))
        ' A negative stored counter gives 1, an empty code gives 1, and a file without MLCTF gives
        ' 0.
        Assert.Equal(1L, db.GetCounterValue("NEG", ""))
        Assert.Equal(1L, db.GetCounterValue("", ""))
        Assert.Equal(0L, NewDB().GetCounterValue("ARNR", ""))
    End Sub

    <Fact>
    Public Sub ValidateChartWantsKind4()
        Dim db = NewDB("CREATE TABLE [Chart of Accounts] (Code TEXT(10), Kind INTEGER)", "INSERT INTO [Chart of Accounts] VALUES ('1100', 4)", "INSERT INTO [Chart of Accounts] VALUES ('3000', 2)")
        Assert.True(db.ValidateChart("1100"))
        ' Only an account of kind 4 is valid, so the kind 2 account fails.
        Assert.False(db.ValidateChart("3000"))
        ' A code with an apostrophe gives False instead of an error.
        Assert.False(db.ValidateChart("O'Brien"))
    End Sub

    <Fact>
    Public Sub ContractNrIsReadFromTheReference()
        Dim db = NewDB("CREATE TABLE MLCTF (Code TEXT(10), [Text] TEXT(50))", "CREATE TABLE L ([Key] LONG, [Reference Nr] TEXT(30))", "INSERT INTO L VALUES (1, '000001234500000')")
        ' The reference "000001234500000" gives 12345, the five digits between the two runs of
        ' five zeros.
        Assert.Equal(12345L, db.GetContractNr(1, "L"))
    End Sub
End Class
