Imports vallaTro
Imports Xunit

' The payables library: supplier check digit, date text, field map, and its lookups on a Jet file.
Public Class PriveNorTests
    ''' <summary>
    ''' xUnit creates a new class instance for each fact, so every test gets its own APFunctions.
    ''' </summary>
    Private ReadOnly AP As New priveNor.APFunctions(New ixleNia.innFormats)

    ''' <summary>
    ''' Each call opens a fresh .mdb with a GUID name in the temp folder and runs the statements in
    ''' order before wrapping the file.
    ''' </summary>
    Private Function NewDB(ParamArray sql() As String) As priveNor.APFunctionsDB
        Dim BL As New DatabaseFunctionBL(0)
        BL.InitDB(1, 2, "", IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".mdb"), "", "", False)
        For Each s As String In sql
            BL.ExecuteSQL(1, s)
        Next
        Return New priveNor.APFunctionsDB(0, BL, Nothing, Nothing)
    End Function

    <Fact>
    Public Sub CheckDigitSkipsNonDigits()
        Assert.Equal(7, AP.ReturnCheckDigit("21000000000313947143000901"))
        ' Dashes and spaces are skipped, so this grouped string gives the same 7 as the plain
        ' digits above; an empty string gives 0.
        Assert.Equal(7, AP.ReturnCheckDigit("2100-0000 0003139471430009 01"))
        Assert.Equal(0, AP.ReturnCheckDigit(""))
    End Sub

    <Fact>
    Public Sub Convert2DateReadsYYMMDD()
        ' The two-digit years 24 and 85 map to 2024 and 1985.
        Assert.Equal(#3/15/2024#, AP.Convert2Date("240315"))
        Assert.Equal(#12/1/1985#, AP.Convert2Date("851201"))
        ' Parts out of range roll over: month 13 of 1985 becomes January 1986, and day 32 of
        ' January becomes 1 February 1986.
        Assert.Equal(#2/1/1986#, AP.Convert2Date("851332"))
    End Sub

    <Fact>
    Public Sub SupplierFieldMap()
        ' The number 21 and "Supcurrency" map both ways; an unknown number gives "" and an unknown
        ' name gives 0.
        Assert.Equal("Supcurrency", AP.GetSupFieldName1(21))
        Assert.Equal(21, AP.GetSupFieldName2("Supcurrency"))
        Assert.Equal("", AP.GetSupFieldName1(99))
        Assert.Equal(0, AP.GetSupFieldName2("Unknown"))
    End Sub

    <Fact>
    Public Sub CounterValue()
        Dim db = NewDB("CREATE TABLE MLCTF (Code TEXT(10), [Text] TEXT(50))", "INSERT INTO MLCTF VALUES ('APNR', '42')", "INSERT INTO MLCTF VALUES ('ZERO', '0')")
        Assert.Equal(42L, db.GetCounterValue("APNR", ""))
        ' A stored 0 and a missing code both give 1, while a file with no MLCTF table at all gives
        ' 0.
        Assert.Equal(1L, db.GetCounterValue("ZERO", ""))
        Assert.Equal(1L, db.GetCounterValue("NONE", ""))
        Assert.Equal(0L, NewDB().GetCounterValue("APNR", ""))
    End Sub

    <Fact>
    Public Sub ValidateChartWantsKind4()
        Dim db = NewDB("CREATE TABLE [Chart of Accounts] (Code TEXT(10), Kind INTEGER)", "INSERT INTO [Chart of Accounts] VALUES ('1000', 4)", "INSERT INTO [Chart of Accounts] VALUES ('2000', 1)")
        ' Only a row with Kind 4 passes; Kind 1 and a missing code both fail.
        Assert.True(db.ValidateChart("1000"))
        Assert.False(db.ValidateChart("2000"))
        Assert.False(db.ValidateChart("9999"))
    End Sub

    <Fact>
    Public Sub AccountTypeOfChart()
        Dim db = NewDB("CREATE TABLE MLG001 (Chanum TEXT(10), Chatype TEXT(2))", "INSERT INTO MLG001 VALUES ('1000', '1')")
        db.g_bGL1ModOK = True
        ' The type is the Chatype of the row with the matching Chanum; an unknown account gives an
        ' empty string.
        Assert.Equal("1", db.ReturnAccountType("1000"))
        Assert.Equal("", db.ReturnAccountType("9999"))
    End Sub
End Class
