Imports vallaTro
Imports Xunit

' The order library: the check digits and VESR number of the payment slip, and the customer name lookup on a Jet file.
Public Class DrareRioTests
    Private ReadOnly ODF As New drareRio.OrderDataFunctions

    <Fact>
    Public Sub CheckDigitMod10SkipsNonDigits()
        Assert.Equal(7S, ODF.ReturnCheckDigit("21000000000313947143000901"))
        ' Dashes are passed over rather than rejected, and the next case shows that an empty
        ' string yields 0 instead of throwing.
        Assert.Equal(9S, ODF.ReturnCheckDigit("01-12345-"))
        Assert.Equal(0S, ODF.ReturnCheckDigit(""))
    End Sub

    <Fact>
    Public Sub CheckDigitMod11()
        ' The expected 6 is what a mod 11 sum with weights 2, 3, 4 from the right gives: 3*2 + 2*3
        ' + 1*4 = 16, 16 mod 11 = 5, and 11 - 5 = 6.
        Assert.Equal(6S, ODF.ReturnCheckDigit11("123"))
        ' Dashes and spaces are skipped, so "1-2 3" weighs exactly like "123".
        Assert.Equal(6S, ODF.ReturnCheckDigit11("1-2 3"))
        Assert.Equal(5S, ODF.ReturnCheckDigit11("12345678"))
        Assert.Equal(0S, ODF.ReturnCheckDigit11("0"))
    End Sub

    <Fact>
    Public Sub PrepareVESRNrPadsGroups()
        ' The groups are padded: the first to 2 digits and the middle to 6 digits with leading
        ' zeros, and the last digit is kept; "1-234-5" becomes 01 + 000234 + 5.
        Assert.Equal("010123456", ODF.PrepareVESRNr("01-12345-6"))
        Assert.Equal("010002345", ODF.PrepareVESRNr("1-234-5"))
        ' An empty last group becomes 0, so "30-98765-" gives 30 + 098765 + 0.
        Assert.Equal("300987650", ODF.PrepareVESRNr("30-98765-"))
    End Sub

    <Fact>
    Public Sub CustomerNameFollowsAddress()
        Dim db = OrderDB("CREATE TABLE MLC001 (Cusnum LONG, Cusadnum LONG)", "CREATE TABLE MLA001 (Adrnum LONG, Adrname TEXT(50))",
                         "INSERT INTO MLC001 VALUES (7, 70)", "INSERT INTO MLC001 VALUES (8, 80)", "INSERT INTO MLA001 VALUES (70, 'Meier AG')")
        ' Customer 7 points to address 70, whose name is returned. Customer 8 points to address
        ' 80, which has no MLA001 row, and customer 9 has no MLC001 row; both give an empty string
        ' rather than an exception.
        Assert.Equal("Meier AG", db.GetCustomerName(7))
        Assert.Equal("", db.GetCustomerName(8))
        Assert.Equal("", db.GetCustomerName(9))
    End Sub

    Private Function OrderDB(ParamArray sSQL As String()) As drareRio.OrderDataFunctionsDB
        Dim BL As New DatabaseFunctionBL(0)
        ' Each call makes its own .mdb in the temp folder under a GUID name, so no fact sees
        ' another fact's tables.
        BL.InitDB(1, 2, "", IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".mdb"), "", "", False)
        ' Statements run in the given order, so each CREATE TABLE must come before the INSERTs
        ' into its table.
        For Each s As String In sSQL
            BL.ExecuteSQL(1, s)
        Next
        Return New drareRio.OrderDataFunctionsDB(BL)
    End Function

    <Fact>
    Public Sub SingleDeliveryOfAnInvoiceIsReturned()
        Dim db = OrderDB("CREATE TABLE Deliveries (Nr LONG, Invoice LONG)", "INSERT INTO Deliveries VALUES (5, 100)",
                         "INSERT INTO Deliveries VALUES (6, 200)", "INSERT INTO Deliveries VALUES (7, 200)")
        ' An invoice with one delivery gives that delivery's Nr, one with several deliveries gives
        ' -1, and one with none gives 0.
        Assert.Equal(5, db.CheckDelNotes1(100))
        Assert.Equal(-1, db.CheckDelNotes1(200))
        Assert.Equal(0, db.CheckDelNotes1(300))
    End Sub

    <Fact>
    Public Sub GroupLineWithoutMemoClearsTheGroupText()
        Dim db = OrderDB("CREATE TABLE MLO003 (Ordnum LONG, Ordkey LONG, Ordgroup BIT, OrdEndOfGroup BIT, Ordartmemo MEMO)",
                         "INSERT INTO MLO003 VALUES (5, 2, True, False, NULL)")
        Dim sGroup As String = "old"
        ' The row is a group start with a NULL memo; the call returns True and overwrites the
        ' ByRef text with an empty string.
        Assert.True(db.CheckIfEndGFroup(5, 2, False, sGroup))
        Assert.Equal("", sGroup)
    End Sub

    <Fact>
    Public Sub DeleteMLO003ReportsSuccess()
        Dim db = OrderDB("CREATE TABLE MLO003 (Ordnum LONG, Ordkey LONG)", "INSERT INTO MLO003 VALUES (5, 2)")
        Assert.True(db.DeleteMLO003("5", "2"))
        ' Reading Ordkey for Ordnum 5 after the delete gives an empty string, which shows the row
        ' is gone.
        Assert.Equal("", db.FindADORecordString(1, "MLO003", "Ordkey", "Ordnum", "5", "", True))
    End Sub
End Class
