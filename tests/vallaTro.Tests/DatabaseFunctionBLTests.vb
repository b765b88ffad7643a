Imports melraNo
Imports vallaTro
Imports Xunit

' The data layer as the program drives it: DatabaseFunctionBL on Jet files (engine 0, OLE DB factory 2).
Public Class DatabaseFunctionBLTests
    Private ReadOnly BL As New DatabaseFunctionBL(0)
    Private ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"))

    Public Sub New()
        IO.Directory.CreateDirectory(Folder)
        BL.InitDB(0, 2, "", IO.Path.Combine(Folder, "main.mdb"), "", "", False)
        BL.InitDB(1, 2, "", IO.Path.Combine(Folder, "co.mdb"), "", "pw", False)
    End Sub

    Private Shared Function F(ParamArray nv() As String) As innGlobal.utField()
        Dim a(nv.Length \ 2 - 1) As innGlobal.utField
        For i As Integer = 0 To a.Length - 1
            a(i).Name = nv(2 * i) : a(i).Value = nv(2 * i + 1)
        Next
        Return a
    End Function

    Private Shared Function Fd(ByVal name As String, ByVal type As Integer, Optional ByVal autoInc As Boolean = False) As innGlobal.FieldType
        Fd.Name = name : Fd.Type = type : Fd.Len = 20 : Fd.AuotoInc = autoInc
    End Function

    Private Sub X(ParamArray sql() As String)
        For Each s As String In sql
            BL.ExecuteSQL(1, s)
        Next
    End Sub

    Private Function Rows(ByVal sql As String, Optional ByVal slot As Integer = 1) As Object()
        Return BL.ExecuteDataTable(slot, sql).Rows.Cast(Of DataRow).SelectMany(Function(r) r.ItemArray).ToArray()
    End Function

    <Fact>
    Public Sub TablesAndRowsInSlotsZeroAndOne()
        Dim tt As innGlobal.TableType
        tt.Name = "Open Items"
        tt.Fields = {Fd("Nr", 3, True), Fd("Name", 130), Fd("Due", 7), Fd("Paid", 11), Fd("Amount", 5)}
        ReDim tt.Indexes(1)
        tt.Indexes(0).Name = "PrimaryKey" : tt.Indexes(0).PrimaryKey = True : tt.Indexes(0).Fields = {tt.Fields(1)}
        tt.Indexes(1).Name = "DueKey" : tt.Indexes(1).Fields = {tt.Fields(2)}
        Assert.True(BL.CreateTable(1, tt) And BL.CreateTable(0, tt))
        Assert.True(BL.TableExists(1, "Open Items"))
        Assert.False(BL.TableExists(1, "Missing"))
        BL.CheckOpenFormsTable(0)
        Assert.True(BL.TableExists(1, "Open Forms"))
        BL.AddData(1, F("Name", "'Smith'", "Due", "#01/31/2024#", "Paid", "0", "Amount", "12.5"), "Open Items")
        BL.AddData(1, F("Name", "'Jones'", "Due", "#02/15/2024#", "Paid", "-1", "Amount", "3"), "Open Items")
        BL.AddData(1, F("Name", "'SMITH'", "Amount", "1"), "Open Items")
        BL.AddData(0, F("Name", "'Main'"), "Open Items")
        BL.UpdateData(1, F("Paid", "-1", "Amount", "20"), "Open Items", F("Name", "= 'smith'"))
        BL.DeleteData(1, "Open Items", F("Due", "> #02/01/2024#"))
        Dim dt As DataTable = BL.SelectDataTable(1, F("Nr", "", "Name", "", "Due", "", "Paid", "", "Amount", ""), "Open Items", F("Paid", "= -1"), F("Name", ""))
        Assert.Equal(New Object() {1, "Smith", #1/31/2024#, True, 20.0}, dt.Rows.Cast(Of DataRow).Single().ItemArray)
        Assert.Equal(New Object() {"Main"}, Rows("SELECT Name FROM [Open Items]", 0))
        BL.ExecuteSQL(0, "DROP TABLE [Open Items]")
        Assert.False(BL.TableExists(0, "Open Items"))
    End Sub

    <Fact>
    Public Sub MakeTableAndOtherFile()
        X("CREATE TABLE T1 (Code TEXT(5), Amount DOUBLE, Ok BIT, D DATE)", "INSERT INTO T1 VALUES ('a', 2, True, #03/01/2024#)",
          "INSERT INTO T1 VALUES ('b', 5, False, #03/02/2024#)", "SELECT DISTINCTROW TOP 1 Code, Amount, Ok, D INTO [T 2] FROM T1 ORDER BY Amount DESC")
        Assert.Equal(New Object() {"b", 5.0, False, #3/2/2024#}, Rows("SELECT * FROM [T 2]"))
        BL.ExecuteSQL(0, "CREATE TABLE M (Code TEXT(5))")
        BL.ExecuteSQL(0, "INSERT INTO M VALUES ('m')")
        X("INSERT INTO T1 (Code) SELECT Code FROM M IN '" & IO.Path.Combine(Folder, "main.mdb") & "'")
        Assert.Equal(New Object() {"a", "b", "m"}, Rows("SELECT Code FROM T1 ORDER BY Code"))
    End Sub

    <Fact>
    Public Sub UpdateThroughJoin()
        X("CREATE TABLE A (Code TEXT(5), Total DOUBLE, Done BIT)", "CREATE TABLE B (Code TEXT(5), Amount DOUBLE)",
          "INSERT INTO A (Code) VALUES ('x')", "INSERT INTO A (Code) VALUES ('y')", "INSERT INTO B VALUES ('X', 7)", "INSERT INTO B VALUES ('y', 1)",
          "UPDATE DISTINCTROW (A INNER JOIN B ON A.Code = B.Code) SET A.Total = B.Amount * 2, A.Done = True WHERE B.Amount > 1",
          "UPDATE B AS B1 INNER JOIN A ON B1.Code = A.Code SET B1.Amount = 0 WHERE A.Done = -1",
          "UPDATE A SET A.Total = -1 WHERE Total Is Null")
        Assert.Equal(New Object() {"x", 14.0, True, "y", -1.0, False}, Rows("SELECT Code, Total, Done FROM A ORDER BY Code"))
        Assert.Equal(New Object() {0.0, 1.0}, Rows("SELECT Amount FROM B ORDER BY Code"))
    End Sub

    <Fact>
    Public Sub DeleteForms()
        X("CREATE TABLE D1 (ID COUNTER, K TEXT(5))", "CREATE TABLE D2 (K TEXT(5))", "INSERT INTO D2 VALUES ('B')")
        For Each k As String In {"a", "b", "c", "d", "e", "e"}
            X("INSERT INTO D1 (K) VALUES ('" & k & "')")
        Next
        X("DELETE * FROM D1 WHERE K = 'a'", "DELETE DISTINCTROW D1.* FROM D1 INNER JOIN D2 ON D1.K = D2.K",
          "DELETE D1.* FROM D1 WHERE K IN (SELECT K FROM D1 GROUP BY K HAVING Count(*) > 1)")
        BL.DeleteDataParticular(1, "D1", F("K", "<> ''"))
        Assert.Equal(New Object() {4, "d"}, Rows("SELECT * FROM D1"))
    End Sub

    <Fact>
    Public Sub DateLiteralsAndBooleans()
        X("CREATE TABLE E (D DATETIME, B BIT, N LONG)", "INSERT INTO E (D, N) VALUES (#12/31/2023#, 1)",
          "INSERT INTO E VALUES (#01/15/2024 10:30:00#, True, 2)", "INSERT INTO E VALUES (#02/01/2024#, -1, 3)")
        Assert.Equal(New Object() {2, 3}, Rows("SELECT N FROM E WHERE D BETWEEN #01/01/2024# AND #02/01/2024# AND B = True ORDER BY N"))
        Assert.Equal(New Object() {1, #12/31/2023#, False}, Rows("SELECT N, D, B FROM E WHERE B <> -1"))
        Assert.Equal(New Object() {#1/15/2024 10:30:00 AM#}, Rows("SELECT D FROM E WHERE D > #01/01/2024# AND D < #01/16/2024#"))
    End Sub

    <Fact>
    Public Sub Functions()
        X("CREATE TABLE G (S TEXT(10), V TEXT(10), D DATE, N DOUBLE)", "INSERT INTO G VALUES (""Abcdef"", '12.5x', #01/31/2024#, -4)",
          "INSERT INTO G (S, N) VALUES ('zz', 2)")
        Assert.Equal(New Object() {"neg", 0, "Abc", 6, 12.5, 4.0, 2, 2025, "-4"}, Rows("SELECT IIf(N < 0, ""neg"", 'pos'), IsNull(V), Left(S, 3), Len(S), Val(V), Abs(N), " &
            "DateDiff(""m"", D, #03/15/2024#), Year(DateAdd('yyyy', 1, D)), Format(N, '@') FROM G WHERE S LIKE 'a%'"))
        Assert.Equal(New Object() {"zz", 1}, Rows("SELECT First(S), Count(*) FROM G WHERE IsNull(V) = True"))
    End Sub

    <Fact>
    Public Sub DdlAlterAndDropColumn()
        X("CREATE TABLE H (ID AUTOINCREMENT, C TEXT(3), M MEMO, X SHORT, Y CURRENCY, Z INTEGER)", "CREATE UNIQUE INDEX CKey ON H (C) WITH PRIMARY",
          "INSERT INTO H (C, M, X, Y, Z) VALUES ('ab', '007', 1, 2.5, 3)", "ALTER TABLE H ADD COLUMN W TEXT(5) DEFAULT 'w'",
          "ALTER TABLE H ALTER COLUMN C TEXT(30)", "ALTER TABLE H DROP COLUMN Z", "CREATE PROC QH AS SELECT C, W FROM H", "INSERT INTO H (C) VALUES ('AB')")
        Assert.Equal(New Object() {1, "ab", "007", CShort(1), 2.5D, "w"}, Rows("SELECT * FROM H"))
        Assert.Equal(New Object() {"ab", "w"}, Rows("SELECT * FROM QH"))
        Dim ex As Exception = Assert.ThrowsAny(Of Exception)(Sub() fennoNex.DbCompanyHelperDA.ExecuteNonQuery(CommandType.Text, "ALTER TABLE H DROP CONSTRAINT CKey", Nothing))
        Assert.Contains("ALTER TABLE H DROP CONSTRAINT CKey", ex.Message)
    End Sub

    <Fact>
    Public Sub SchemaRowsets()
        X("CREATE TABLE S1 (ID COUNTER, T TEXT(40), B BIT, D DATETIME, N LONG, F DOUBLE, I SMALLINT, M MEMO)", "CREATE INDEX PrimaryKey ON S1 (ID) WITH PRIMARY",
          "CREATE INDEX TKey ON S1 (T, N)", "CREATE TABLE S2 (T TEXT(10))", "CREATE INDEX PrimaryKey ON S2 (T) WITH PRIMARY", "DROP INDEX TKey ON S1",
          "ALTER TABLE S1 ALTER COLUMN T TEXT(50)")
        Dim con As Common.DbConnection = New fennoNex.DbCompanyHelperDA().ReturnCon
        Dim cols As DataRow() = con.GetSchema("Columns", {Nothing, Nothing, "s1", Nothing}).Select()
        Assert.Equal({3, 130, 11, 7, 3, 5, 2, 203}, cols.Select(Function(r) CInt(r("DATA_TYPE"))))
        Assert.Equal(New Object() {"S1", "T", 130, 50L, False, 106L}, cols(1).ItemArray)
        Assert.Equal({90L, True}, {cols(0)("COLUMN_FLAGS"), cols(2)("COLUMN_HASDEFAULT")})
        Assert.Equal(New Object() {"S1", "PrimaryKey", True, "ID"}, con.GetSchema("Indexes", {Nothing, Nothing, Nothing, Nothing, "S1"}).Rows.Cast(Of DataRow).Single().ItemArray)
        Assert.Equal(2, con.GetSchema("Indexes", {Nothing, Nothing, "PrimaryKey", Nothing, Nothing}).Rows.Count)
        Assert.Equal(1, con.GetSchema("Tables", {Nothing, Nothing, "S2", Nothing}).Rows.Count)
        Assert.Equal(0, con.GetSchema("Columns", {Nothing, Nothing, "", Nothing}).Rows.Count)
    End Sub
End Class
