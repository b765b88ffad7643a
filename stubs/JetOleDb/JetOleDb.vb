' Stands in for the Microsoft Jet 4.0 OLE DB provider (System.Data.OleDb with
' PROVIDER=Microsoft.Jet.OLEDB.4.0), which Mono does not have. Registered with DbProviderFactories
' under the invariant name "JetOleDb". The connection opens the Jet file named by the connection
' string as a SQLite database through Mono.Data.Sqlite; the command hands its Jet SQL to JetSql for
' translation and then lets Mono.Data.Sqlite run it.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Public NotInheritable Class JetOleDbFactory
    Inherits DbProviderFactory

    Public Shared ReadOnly Instance As New JetOleDbFactory

    Public Overrides Function CreateConnection() As DbConnection
        Return New JetConnection
    End Function

    Public Overrides Function CreateCommand() As DbCommand
        Return New JetCommand
    End Function

    ''' <summary>
    ''' Parameters come back as SqliteParameter objects, not OleDbParameter, so OleDbType is not
    ''' available on them.
    ''' </summary>
    Public Overrides Function CreateParameter() As DbParameter
        Return New SqliteParameter
    End Function

    Public Overrides Function CreateDataAdapter() As DbDataAdapter
        Return New JetDataAdapter
    End Function
End Class

''' <summary>Fills through JetCommand, so the select text is translated and the values typed as Jet gives them.</summary>
Public Class JetDataAdapter
    Inherits DbDataAdapter
End Class

Public Class JetException
    Inherits DbException

    Public Sub New(ByVal message As String, Optional ByVal inner As Exception = Nothing)
        MyBase.New(message, inner)
    End Sub
End Class

Public Class JetConnection
    Inherits DbConnection

    Friend ReadOnly Inner As New SqliteConnection
    Private _connectionString As String = ""

    Shared Sub New()
        ' The Jet functions that SQLite lacks (JetSql.vb) are bound to every connection opened afterwards.
        For Each t As Type In GetType(JetConnection).Assembly.GetTypes()
            If t.IsDefined(GetType(SqliteFunctionAttribute), False) Then SqliteFunction.RegisterFunction(t)
        Next
    End Sub

    ''' <summary>Takes PROVIDER=Microsoft.Jet.OLEDB.4.0; Data Source=file; a database password is ignored.</summary>
    Public Overrides Property ConnectionString As String
        Get
            Return _connectionString
        End Get
        Set(ByVal value As String)
            _connectionString = value
            Dim b As New DbConnectionStringBuilder With {.ConnectionString = value}
            ' Any other provider name is refused here, whereas OleDbConnection takes any installed
            ' OLE DB provider. A string with no Provider key is accepted here, although
            ' OleDbConnection requires one.
            If b.ContainsKey("Provider") AndAlso Not b("Provider").ToString.StartsWith("Microsoft.Jet.OLEDB", StringComparison.OrdinalIgnoreCase) Then
                Throw New NotSupportedException("Not a Jet connection string: " & value)
            End If
            ' Only Data Source reaches SQLite, with backslashes turned into slashes, so
            ' C:\db\x.mdb opens C:/db/x.mdb; every other key is dropped. Without a Data Source
            ' key, the previous SQLite connection string stays in force.
            If b.ContainsKey("Data Source") Then Inner.ConnectionString = "Data Source=" & b("Data Source").ToString.Replace("\"c, "/"c)
        End Set
    End Property

    Public Overrides ReadOnly Property Database As String
        Get
            Return ""
        End Get
    End Property

    Public Overrides ReadOnly Property DataSource As String
        Get
            Return Inner.DataSource
        End Get
    End Property

    Public Overrides ReadOnly Property ServerVersion As String
        Get
            Return Inner.ServerVersion
        End Get
    End Property

    Public Overrides ReadOnly Property State As ConnectionState
        Get
            Return Inner.State
        End Get
    End Property

    Public Overrides Sub ChangeDatabase(ByVal databaseName As String)
        Inner.ChangeDatabase(databaseName)
    End Sub

    Public Overrides Sub Close()
        Inner.Close()
    End Sub

    Public Overrides Sub Open()
        Inner.Open()
    End Sub

    Protected Overrides Function BeginDbTransaction(ByVal isolationLevel As IsolationLevel) As DbTransaction
        Return Inner.BeginTransaction(isolationLevel)
    End Function

    Protected Overrides Function CreateDbCommand() As DbCommand
        Return New JetCommand With {.Connection = Me}
    End Function

    ''' <summary>"Tables", "Columns" and "Indexes" with the OLE DB rowset columns and restrictions.</summary>
    Public Overrides Function GetSchema(ByVal collectionName As String, ByVal restrictionValues() As String) As DataTable
        Return JetSql.Schema(Inner, collectionName, restrictionValues)
    End Function

    Public Overrides Function GetSchema(ByVal collectionName As String) As DataTable
        Return GetSchema(collectionName, Nothing)
    End Function
End Class

Public Class JetCommand
    Inherits DbCommand

    Private ReadOnly Cmd As New SqliteCommand
    Private _connection As JetConnection

    Public Overrides Property CommandText As String = ""
    ''' <summary>
    ''' CommandType is stored but never read, because Run always sends CommandText as SQL text.
    ''' OleDbCommand instead runs StoredProcedure text as a procedure name and TableDirect text as a
    ''' table name.
    ''' </summary>
    Public Overrides Property CommandType As CommandType = CommandType.Text
    Public Overrides Property DesignTimeVisible As Boolean
    Public Overrides Property UpdatedRowSource As UpdateRowSource

    Public Overrides Property CommandTimeout As Integer
        Get
            Return Cmd.CommandTimeout
        End Get
        Set(ByVal value As Integer)
            Cmd.CommandTimeout = value
        End Set
    End Property

    Protected Overrides Property DbConnection As DbConnection
        Get
            Return _connection
        End Get
        Set(ByVal value As DbConnection)
            _connection = CType(value, JetConnection)
        End Set
    End Property

    Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
        Get
            Return Cmd.Parameters
        End Get
    End Property

    Protected Overrides Property DbTransaction As DbTransaction
        Get
            Return Cmd.Transaction
        End Get
        Set(ByVal value As DbTransaction)
            Cmd.Transaction = CType(value, SqliteTransaction)
        End Set
    End Property

    Public Overrides Sub Cancel()
        Cmd.Cancel()
    End Sub

    ''' <summary>
    ''' Prepare does nothing here, unlike OleDbCommand, which prepares the command on the provider.
    ''' </summary>
    Public Overrides Sub Prepare()
    End Sub

    Protected Overrides Function CreateDbParameter() As DbParameter
        Return Cmd.CreateParameter()
    End Function

    ''' <summary>Translates the Jet text and runs it; any failure comes back as a DbException naming the Jet statement.</summary>
    Private Function Run(Of T)(ByVal work As Func(Of SqliteCommand, T)) As T
        Try
            Cmd.Connection = _connection.Inner
            Cmd.CommandText = JetSql.Translate(CommandText, _connection.Inner)
            Return work(Cmd)
        Catch ex As Exception
            Throw New JetException(ex.Message & " - Jet statement: " & CommandText, ex)
        End Try
    End Function

    Public Overrides Function ExecuteNonQuery() As Integer
        Return Run(Function(c) c.ExecuteNonQuery())
    End Function

    Protected Overrides Function ExecuteDbDataReader(ByVal behavior As CommandBehavior) As DbDataReader
        Return New JetDataReader(Run(Function(c) c.ExecuteReader(behavior)))
    End Function

    Public Overrides Function ExecuteScalar() As Object
        Using r As DbDataReader = ExecuteReader()
            Return If(r.Read(), r.GetValue(0), Nothing)
        End Using
    End Function
End Class

''' <summary>
''' Mono.Data.Sqlite's reader, except that integers come back as Integer: Jet has no 64-bit
''' integer, while SQLite gives Long for counters and counts.
''' </summary>
Public Class JetDataReader
    Inherits DbDataReader

    Private ReadOnly R As DbDataReader

    Public Sub New(ByVal reader As DbDataReader)
        R = reader
    End Sub

    Public Overrides Function GetValue(ByVal i As Integer) As Object
        Dim v As Object = R.GetValue(i)
        If TypeOf v Is Long AndAlso CLng(v) >= Integer.MinValue AndAlso CLng(v) <= Integer.MaxValue Then Return CInt(v)
        Return v
    End Function

    Public Overrides Function GetFieldType(ByVal i As Integer) As Type
        Dim t As Type = R.GetFieldType(i)
        Return If(t Is GetType(Long), GetType(Integer), t)
    End Function

    Public Overrides Function GetValues(ByVal values() As Object) As Integer
        Dim n As Integer = Math.Min(values.Length, FieldCount)
        For i As Integer = 0 To n - 1
            values(i) = GetValue(i)
        Next
        Return n
    End Function

    Public Overrides Function GetInt32(ByVal i As Integer) As Integer
        Return Convert.ToInt32(R.GetValue(i))
    End Function

    Public Overrides Function GetInt64(ByVal i As Integer) As Long
        Return Convert.ToInt64(R.GetValue(i))
    End Function

    Default Public Overrides ReadOnly Property Item(ByVal i As Integer) As Object
        Get
            Return GetValue(i)
        End Get
    End Property

    Default Public Overrides ReadOnly Property Item(ByVal name As String) As Object
        Get
            Return GetValue(R.GetOrdinal(name))
        End Get
    End Property

    Public Overrides ReadOnly Property Depth As Integer
        Get
            Return R.Depth
        End Get
    End Property

    Public Overrides ReadOnly Property FieldCount As Integer
        Get
            Return R.FieldCount
        End Get
    End Property

    Public Overrides ReadOnly Property HasRows As Boolean
        Get
            Return R.HasRows
        End Get
    End Property

    Public Overrides ReadOnly Property IsClosed As Boolean
        Get
            Return R.IsClosed
        End Get
    End Property

    Public Overrides ReadOnly Property RecordsAffected As Integer
        Get
            Return R.RecordsAffected
        End Get
    End Property

    Public Overrides Function GetBoolean(ByVal i As Integer) As Boolean
        Return R.GetBoolean(i)
    End Function

    Public Overrides Function GetByte(ByVal i As Integer) As Byte
        Return R.GetByte(i)
    End Function

    Public Overrides Function GetBytes(ByVal i As Integer, ByVal fieldOffset As Long, ByVal buffer() As Byte, ByVal bufferoffset As Integer, ByVal length As Integer) As Long
        Return R.GetBytes(i, fieldOffset, buffer, bufferoffset, length)
    End Function

    Public Overrides Function GetChar(ByVal i As Integer) As Char
        Return R.GetChar(i)
    End Function

    Public Overrides Function GetChars(ByVal i As Integer, ByVal fieldoffset As Long, ByVal buffer() As Char, ByVal bufferoffset As Integer, ByVal length As Integer) As Long
        Return R.GetChars(i, fieldoffset, buffer, bufferoffset, length)
    End Function

    Public Overrides Function GetDataTypeName(ByVal i As Integer) As String
        Return R.GetDataTypeName(i)
    End Function

    Public Overrides Function GetDateTime(ByVal i As Integer) As Date
        Return R.GetDateTime(i)
    End Function

    Public Overrides Function GetDecimal(ByVal i As Integer) As Decimal
        Return R.GetDecimal(i)
    End Function

    Public Overrides Function GetDouble(ByVal i As Integer) As Double
        Return R.GetDouble(i)
    End Function

    Public Overrides Function GetFloat(ByVal i As Integer) As Single
        Return R.GetFloat(i)
    End Function

    Public Overrides Function GetGuid(ByVal i As Integer) As Guid
        Return R.GetGuid(i)
    End Function

    Public Overrides Function GetInt16(ByVal i As Integer) As Short
        Return R.GetInt16(i)
    End Function

    Public Overrides Function GetName(ByVal i As Integer) As String
        Return R.GetName(i)
    End Function

    Public Overrides Function GetOrdinal(ByVal name As String) As Integer
        Return R.GetOrdinal(name)
    End Function

    Public Overrides Function GetString(ByVal i As Integer) As String
        Return R.GetString(i)
    End Function

    Public Overrides Function IsDBNull(ByVal i As Integer) As Boolean
        Return R.IsDBNull(i)
    End Function

    Public Overrides Function NextResult() As Boolean
        Return R.NextResult()
    End Function

    Public Overrides Function Read() As Boolean
        Return R.Read()
    End Function

    Public Overrides Function GetSchemaTable() As DataTable
        Return R.GetSchemaTable()
    End Function

    Public Overrides Sub Close()
        R.Close()
    End Sub

    Public Overrides Function GetEnumerator() As IEnumerator
        Return New DbEnumerator(Me)
    End Function
End Class
