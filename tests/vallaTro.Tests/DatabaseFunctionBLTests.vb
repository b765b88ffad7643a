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
        ' Each test gets a new folder, and slot 1 is opened with a password while slot 0 has none.
        BL.InitDB(1, 2, "", IO.Path.Combine(Folder, "co.mdb"), "", "pw", False)
    End Sub

    ''' <summary>
    ''' The array holds one element per name and value pair, and integer division drops an odd last
    ''' item.
    ''' </summary>
    Private Shared Function Fields(ParamArray nv() As String) As innGlobal.utField()
        Dim a(nv.Length \ 2 - 1) As innGlobal.utField
        For i As Integer = 0 To a.Length - 1
            a(i).Name = nv(2 * i) : a(i).Value = nv(2 * i + 1)
        Next
        Return a
    End Function

    Private Shared Function Field(ByVal name As String, ByVal type As Integer, Optional ByVal autoInc As Boolean = False) As innGlobal.FieldType
        ' Every field is given length 20, and the type numbers are passed on as they stand.
        Field.Name = name : Field.Type = type : Field.Len = 20 : Field.AuotoInc = autoInc
    End Function

    Private Function Rows(ByVal sql As String, Optional ByVal slot As Integer = 1) As Object()
        ' The rows' items are joined into one flat array in row order.
        Return BL.ExecuteDataTable(slot, sql).Rows.Cast(Of DataRow).SelectMany(Function(r) r.ItemArray).ToArray()
    End Function

    <Fact>
    Public Sub TablesAndRowsInSlotsZeroAndOne()
        Dim tt As innGlobal.TableType
        tt.Name = "Open Items"
        tt.Fields = {Field("Nr", 3, True), Field("Name", 130), Field("Due", 7), Field("Paid", 11), Field("Amount", 5)}
        ReDim tt.Indexes(1)
        ' The primary key is on Name, not on the autoincrement Nr.
        tt.Indexes(0).Name = "PrimaryKey" : tt.Indexes(0).PrimaryKey = True : tt.Indexes(0).Fields = {tt.Fields(1)}
        tt.Indexes(1).Name = "DueKey" : tt.Indexes(1).Fields = {tt.Fields(2)}
        Assert.True(BL.CreateTable(1, tt) And BL.CreateTable(0, tt))
        ' A table that is there already can't be made again: CreateTable says so.
        Assert.False(BL.CreateTable(1, tt))
        Assert.True(BL.TableExists(1, "Open Items"))
        Assert.False(BL.TableExists(1, "Missing"))
        BL.CheckOpenFormsTable(0)
        Assert.True(BL.TableExists(1, "Open Forms"))
        ' Values are passed as ready-made SQL literals, quotes and # signs included.
        BL.AddData(1, Fields("Name", "'Smith'", "Due", "#01/31/2024#", "Paid", "0", "Amount", "12.5"), "Open Items")
        BL.AddData(1, Fields("Name", "'Jones'", "Due", "#02/15/2024#", "Paid", "-1", "Amount", "3"), "Open Items")
        BL.AddData(1, Fields("Name", "'SMITH'", "Amount", "1"), "Open Items")
        BL.AddData(0, Fields("Name", "'Main'"), "Open Items")
        ' The condition value carries its own operator, and lowercase 'smith' still finds the
        ' "Smith" row.
        BL.UpdateData(1, Fields("Paid", "-1", "Amount", "20"), "Open Items", Fields("Name", "= 'smith'"))
        ' Removes Jones, whose due date lies after 02/01/2024.
        BL.DeleteData(1, "Open Items", Fields("Due", "> #02/01/2024#"))
        ' Empty values name the columns to read, the third array is the filter and the last is the
        ' sort.
        Dim dt As DataTable = BL.SelectDataTable(1, Fields("Nr", "", "Name", "", "Due", "", "Paid", "", "Amount", ""), "Open Items", Fields("Paid", "= -1"), Fields("Name", ""))
        ' Nr starts at 1, the BIT column reads back as True, and Amount comes back as the Double
        ' 20.0.
        Assert.Equal(New Object() {1, "Smith", #1/31/2024#, True, 20.0}, dt.Rows.Cast(Of DataRow).Single().ItemArray)
        Assert.Equal(New Object() {"Main"}, Rows("SELECT Name FROM [Open Items]", 0))
        BL.ExecuteSQL(0, "DROP TABLE [Open Items]")
        Assert.False(BL.TableExists(0, "Open Items"))
        ' DeleteTable takes the name already in brackets.
        Assert.True(BL.DeleteTable(1, "[Open Items]"))
        Assert.False(BL.TableExists(1, "Open Items"))
    End Sub

    <Fact>
    Public Sub FailedQueriesAreNotHidden()
        ' A failed existence check fails the record, and a failed read throws its own error.
        Dim f = Fields("Name", "'Smith'")
        Assert.False(BL.ValidData(1, True, "SELECT * FROM [Missing]", f))
        Assert.False(BL.AddDataWithValidation(1, f, "Missing", "SELECT * FROM [Missing]"))
        Dim ex = Record.Exception(Sub() BL.ExecuteDataTable(1, "SELECT * FROM [Missing]"))
        ' The error from the failed read must reach the caller itself, not an
        ' IndexOutOfRangeException in its place.
        Assert.NotNull(ex) : Assert.IsNotType(Of IndexOutOfRangeException)(ex)
    End Sub
End Class
