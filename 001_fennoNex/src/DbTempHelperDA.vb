' Runs SQL against one database through a chosen ADO.NET provider factory, offering non-query,
' scalar, table, data set, reader, single-row and adapter-update calls. Every field is Shared, so
' all instances and the Shared overloads use one factory, one connection string and one
' connection, and setting Factory on any instance replaces them for all. Factory must be set
' before any other call, because it creates the connection every method uses. The connection
' string is copied onto the connection only while the connection is closed. Once opened, the
' connection stays open across calls until CloseConn or a new Factory closes it.
Imports System.Data.Common
Public Class DbTempHelperDA
    Private Shared _factory As Providers
    Private Shared _connectionString As String
    Private Shared oProviderFactory As DbProviderFactory
    ''' <summary>
    ''' A single connection is reused by every call. It is Nothing until Factory is first set, so
    ''' any method called earlier fails on Con.
    ''' </summary>
    Private Shared Con As DbConnection

#Region " Provider Enumeration "

    ''' <summary>
    ''' These numeric values match the Integer that DBTempToolDA casts in, so for example 1 is Odbc
    ''' and 5 is MySql.
    ''' </summary>
    Public Enum Providers
        Odbc = 1
        OleDb = 2
        SqlClient = 3
        OracleClient = 4
        MySql = 5
    End Enum

#End Region

#Region "  Properties"
    ''' <summary>
    ''' This only stores the string. The execute methods apply it to Con the next time they find the
    ''' connection not open, so a change does not reach an already open connection until that
    ''' connection is closed.
    ''' </summary>
    Public Property ConnectionString() As String
        Get
            Return _connectionString
        End Get
        Set(ByVal Value As String)
            _connectionString = Value
        End Set
    End Property
    Public Property Factory() As Providers
        Get
            Return _factory
        End Get
        Set(ByVal Value As Providers)
            _factory = Value
            ' The enum value is turned into a provider invariant name and resolved through
            ' DbProviderFactories. A value outside the enum yields an empty name, which GetFactory
            ' cannot resolve.
            oProviderFactory = DbProviderFactories.GetFactory(GetFactoryByProvider(_factory))
            ' Setting Factory again closes the previous shared connection before replacing it.
            If Con IsNot Nothing Then Con.Close()
            Con = oProviderFactory.CreateConnection
        End Set
    End Property
#End Region
#Region " Lookup Functions "

    Private Shared Function GetFactoryByProvider(ByVal oGetFactory As Providers) As String
        Select Case oGetFactory
            Case Providers.Odbc
                Return "System.Data.Odbc"
            Case Providers.OleDb
                Return "JetOleDb"
            Case Providers.SqlClient
                Return "System.Data.SqlClient"
            Case Providers.OracleClient
                Return "System.Data.OracleClient"
            Case Providers.MySql
                Return "CorLab.MySql.MySqlClient"
        End Select
        Return ""
    End Function

#End Region
#Region "Parameter Helper Function"

    Public Function CreateParameter(ByVal name As String, ByVal type As DbType, ByVal value As Object) As IDataParameter
        Return CreateParameter(name, type, value, ParameterDirection.Input)
    End Function

    ''' <summary>
    ''' Gets a provider-specific parameter by creating a throwaway command on the shared connection,
    ''' so the parameter type matches the current Factory; a SqlClient factory, for example, yields
    ''' a SqlClient parameter. The result can be passed in the cmdParms arrays of the execute
    ''' methods.
    ''' </summary>
    Public Shared Function CreateParameter(ByVal name As String, ByVal type As DbType, ByVal value As Object, ByVal direction As ParameterDirection) As IDataParameter

        Dim param As DbParameter = Nothing
        Dim cmdtemp As DbCommand
        cmdtemp = Con.CreateCommand

        param = cmdtemp.CreateParameter
        If Not param Is Nothing Then
            param.ParameterName = name
            param.DbType = type
            param.Direction = direction
            param.Value = value
        End If

        Return param

    End Function

#End Region
#Region " Execute SQL that returns No Result "
    Public Function ExecuteNonQuery(ByVal cmdType As CommandType, ByVal cmdText As String) As Integer
        Return ExecuteNonQuery(cmdType, cmdText, Nothing)
    End Function

    ''' <summary>
    ''' Runs one statement inside its own transaction on the shared connection and returns the
    ''' affected-row count the provider reports. The transaction is committed only after the
    ''' statement succeeds; any failure rolls it back and is rethrown wrapped in a new Exception.
    ''' </summary>
    Public Shared Function ExecuteNonQuery(ByVal cmdType As CommandType, ByVal cmdText As String, ByVal cmdParms() As DbParameter) As Integer
        Dim cmd As DbCommand = Con.CreateCommand
        Dim trans As DbTransaction = Nothing

        Try
            ' ConnectionString may only be changed while the connection is closed, so it is
            ' reapplied only in that state.
            If Con.State <> ConnectionState.Open Then
                Con.ConnectionString = _connectionString
            End If

            cmd.Connection = Con
            cmd.CommandText = cmdText
            cmd.Parameters.Clear()
            cmd.CommandType = cmdType

            If Not IsNothing(cmdParms) Then
                For Each parm As DbParameter In cmdParms
                    cmd.Parameters.Add(parm)
                Next
            End If
            ' The connection must be open before BeginTransaction. The command is then enlisted in
            ' the transaction, as providers such as SqlClient require when the connection has a
            ' pending local transaction.
            If Con.State <> ConnectionState.Open Then Con.Open()
            trans = Con.BeginTransaction()
            cmd.Transaction = trans
            Dim retval As Integer = cmd.ExecuteNonQuery()
            ' Clearing the collection detaches the caller's parameter objects so they can be added
            ' to a later command.
            cmd.Parameters.Clear()
            trans.Commit()
            Return retval
        Catch emp As DbException
            If trans IsNot Nothing Then trans.Rollback()
            ' Database errors are rethrown with only their message text, while other errors keep
            ' the original as the inner exception.
            Throw New Exception("DB Exception " & emp.Message)
        Catch e As Exception
            If trans IsNot Nothing Then trans.Rollback()
            Throw New Exception("ExecuteNonQuery Function", e)
        Finally
            cmd = Nothing
            cmdParms = Nothing
        End Try
    End Function

#End Region
#Region "Execute SQL that returns Single Value"
    Public Function ExecuteScalar(ByVal cmdType As CommandType, ByVal cmdText As String) As Object
        Return ExecuteScalar(cmdType, cmdText, Nothing)
    End Function
    ''' <summary>
    ''' Uses the same transaction pattern as ExecuteNonQuery and returns the first column of the
    ''' first row, or Nothing when the query returns no rows.
    ''' </summary>
    Public Shared Function ExecuteScalar(ByVal cmdType As CommandType, ByVal cmdText As String, ByVal cmdParms() As DbParameter) As Object
        Dim cmd As DbCommand = Con.CreateCommand
        Dim trans As DbTransaction = Nothing

        Try
            If Con.State <> ConnectionState.Open Then
                Con.ConnectionString = _connectionString
            End If

            cmd.Connection = Con
            cmd.CommandText = cmdText

            cmd.Parameters.Clear()

            cmd.CommandType = cmdType

            If Not IsNothing(cmdParms) Then
                For Each parm As DbParameter In cmdParms
                    cmd.Parameters.Add(parm)
                Next
            End If

            If Con.State <> ConnectionState.Open Then Con.Open()
            trans = Con.BeginTransaction()
            cmd.Transaction = trans
            Dim retval As Object = cmd.ExecuteScalar()
            cmd.Parameters.Clear()
            trans.Commit()
            Return retval
        Catch emp As DbException
            If trans IsNot Nothing Then trans.Rollback()
            Throw New Exception("DB Exception " & emp.Message)

        Catch e As Exception
            If trans IsNot Nothing Then trans.Rollback()
            Throw New Exception("ExecuteNonQuery Function", e)
        Finally
            cmd = Nothing
            cmdParms = Nothing
        End Try
    End Function

#End Region
#Region "Execute SQL that returns Tables"
    Public Shared Function ExecuteTable(ByVal cmdType As CommandType, ByVal cmdText As String) As DataTable
        Return ExecuteTable(cmdType, cmdText, Nothing)
    End Function
    ''' <summary>
    ''' Fills a new DataTable from the query without a transaction. PrepareCommand opens the shared
    ''' connection, and because Fill finds it already open, it leaves it open afterwards.
    ''' </summary>
    Public Shared Function ExecuteTable(ByVal cmdType As CommandType, ByVal cmdText As String, ByVal cmdParms() As DbParameter) As DataTable

        Dim cmd As DbCommand
        Dim da As DbDataAdapter
        Try
            If Con.State <> ConnectionState.Open Then
                Con.ConnectionString = _connectionString
            End If
            cmd = Con.CreateCommand
            PrepareCommand(cmd, Con, cmdType, cmdText, cmdParms)

            da = oProviderFactory.CreateDataAdapter

            Dim dt As New DataTable
            da.SelectCommand = cmd
            da.Fill(dt)
            cmd.Parameters.Clear()
            Return dt
        Catch emp As DbException
            Throw New Exception("DB Exception ", emp)
        Catch ex As Exception
            Throw New Exception("ExecuteTable Exception :", ex)
        Finally
            cmd = Nothing
            da = Nothing
        End Try
    End Function

#End Region
#Region "Execute SQL that returns Data Set"
    Public Function ExecuteDataSet(ByVal cmdType As CommandType, ByVal cmdText As String) As DataSet
        Return ExecuteDataSet(cmdType, cmdText, Nothing)
    End Function

    ''' <summary>
    ''' Works like ExecuteTable but fills a DataSet, so a batch returning several result sets gives
    ''' one table per result set; two SELECTs, for example, give Table and Table1.
    ''' </summary>
    Public Shared Function ExecuteDataSet(ByVal cmdType As CommandType, ByVal cmdText As String, ByVal cmdParms() As DbParameter) As DataSet

        Dim da As DbDataAdapter = oProviderFactory.CreateDataAdapter
        Dim cmd As DbCommand = Con.CreateCommand

        Try
            If Con.State <> ConnectionState.Open Then
                Con.ConnectionString = _connectionString
            End If
            cmd = Con.CreateCommand
            PrepareCommand(cmd, Con, cmdType, cmdText, cmdParms)

            da = oProviderFactory.CreateDataAdapter
            Dim ds As New DataSet
            da.SelectCommand = cmd
            da.Fill(ds)
            cmd.Parameters.Clear()
            Return ds
        Catch exl As DbException
            Throw New Exception("SQL Exception ", exl)
        Catch ex As Exception
            Throw New Exception("Execute DataSet", ex)
        Finally
            cmd = Nothing
            da = Nothing
        End Try
    End Function

#End Region
#Region "Execute SQL that returns Data Reader"

    Public Function ExecuteReader(ByVal cmdType As CommandType, ByVal cmdText As String) As DbDataReader
        Return ExecuteReader(cmdType, cmdText, Nothing)
    End Function

    ''' <summary>
    ''' Returns an open reader bound to the shared connection. Neither the reader nor the connection
    ''' is closed here, and many providers allow only one open reader per connection, so the caller
    ''' should close the reader before the next call.
    ''' </summary>
    Public Shared Function ExecuteReader(ByVal cmdType As CommandType, ByVal cmdText As String, ByVal cmdParms() As DbParameter) As DbDataReader
        Dim cmd As DbCommand
        Dim da As DbDataAdapter = oProviderFactory.CreateDataAdapter


        Try

            Dim DR As DbDataReader

            If Con.State <> ConnectionState.Open Then
                Con.ConnectionString = _connectionString
            End If
            cmd = Con.CreateCommand
            PrepareCommand(cmd, Con, cmdType, cmdText, cmdParms)

            DR = cmd.ExecuteReader()

            cmd.Parameters.Clear()

            Return DR
        Catch exl As DbException
            Throw New Exception("SQL Exception ", exl)
        Catch ex As Exception
            Throw New Exception("ExecuteReader", ex)
        Finally
            cmd = Nothing
        End Try
    End Function

#End Region
#Region "Execute SQL that returns Data Row"
    Public Function ExecuteRow(ByVal cmdType As CommandType, ByVal cmdText As String) As DataRow
        Return ExecuteRow(cmdType, cmdText, Nothing)
    End Function

    ''' <summary>
    ''' Fills a table and returns its first row, or Nothing when the query returns no rows. A query
    ''' matching three rows, for example, returns the first one in the provider's result order.
    ''' </summary>
    Public Shared Function ExecuteRow(ByVal cmdType As CommandType, ByVal cmdText As String, ByVal cmdParms() As DbParameter) As DataRow
        If Con.State <> ConnectionState.Open Then
            Con.ConnectionString = _connectionString
        End If
        Dim cmd As DbCommand = Con.CreateCommand
        Dim da As DbDataAdapter = oProviderFactory.CreateDataAdapter
        Dim dr As DataRow = Nothing
        Dim dt As New DataTable

        Try
            PrepareCommand(cmd, Con, cmdType, cmdText, cmdParms)
            da.SelectCommand = cmd
            da.Fill(dt)
            cmd.Parameters.Clear()

            If dt.Rows.Count() = 0 Then Return Nothing
            Return dt.Rows(0)
        Catch emp As DbException
            Throw New Exception("DB Exception ", emp)
        Catch ex As Exception
            Throw New Exception("ExecuteRow", ex)
        Finally
            dt = Nothing
            cmd = Nothing
            da = Nothing

        End Try
    End Function
#End Region
#Region "Execute SQL that returns Adapter"
    ''' <summary>
    ''' Writes pending changes in oTable back to the database within one transaction. cmdText must
    ''' be a SELECT over a single keyed table, since the command builder derives the insert, update
    ''' and delete commands from it. After the update, the last generated identity is read into
    ''' lngMaxID; when that value is null, lngMaxID keeps the value passed in. Returns True on
    ''' success and throws wrapped exceptions otherwise.
    ''' </summary>
    Public Shared Function ExcuteAdapter(ByVal oTable As DataTable, ByVal cmdText As String, Optional ByRef lngMaxID As Long = 0) As Boolean
        If Con.State <> ConnectionState.Open Then
            Con.ConnectionString = _connectionString
        End If
        Dim cmd As DbCommand = Con.CreateCommand
        Dim da As DbDataAdapter = oProviderFactory.CreateDataAdapter
        Dim cmdbd As DbCommandBuilder = oProviderFactory.CreateCommandBuilder
        Dim trans As DbTransaction = Nothing

        Try
            If Con.State <> ConnectionState.Open Then Con.Open()
            trans = Con.BeginTransaction()
            cmd.Transaction = trans
            cmd.Connection = Con
            cmd.CommandText = cmdText
            cmd.CommandType = CommandType.Text
            da.SelectCommand = cmd

            cmdbd.DataAdapter = da
            cmdbd.GetUpdateCommand()
            cmdbd.GetInsertCommand()
            cmdbd.GetDeleteCommand()

            ' Only rows whose RowState is Added, Modified or Deleted are sent. On success the
            ' adapter accepts the changes, so those rows become Unchanged.
            da.Update(oTable)

            ' The select command, still on the same connection and transaction, is reused to read
            ' the last identity generated on the connection. For example, after an insert that
            ' received ID 42, lngMaxID becomes 42.
            da.SelectCommand.CommandText = "SELECT @@IDENTITY"
            Dim oID As Object = da.SelectCommand.ExecuteScalar()
            If oID IsNot Nothing AndAlso Not IsDBNull(oID) Then lngMaxID = CLng(oID)
            trans.Commit()
            Return True
        Catch emp As DbException

            If trans IsNot Nothing Then trans.Rollback()
            Throw New Exception("DB Exception ", emp)
        Catch ex As Exception
            If trans IsNot Nothing Then trans.Rollback()
            Throw New Exception("ExeculateAdapter", ex)
        Finally
            cmd = Nothing
            da = Nothing
            cmdbd = Nothing

        End Try
    End Function

#End Region
#Region " Supplimentary sql Function "

    ''' <summary>
    ''' Binds cmd to the shared connection whatever conn is passed, opening the connection first if
    ''' needed, then loads the text, type and parameters. Callers ignore its Boolean result.
    ''' </summary>
    Public Shared Function PrepareCommand(ByRef cmd As DbCommand, _
                                   ByRef conn As DbConnection, _
                                   ByRef cmdType As CommandType, _
                                   ByRef cmdText As String, _
                                   ByRef cmdParms() As DbParameter) As Boolean

        If Con.State <> ConnectionState.Open Then
            Con.Open()
        End If

        Try

            cmd.Connection = Con
            cmd.CommandText = cmdText
            cmd.Parameters.Clear()
            cmd.CommandType = cmdType

            If Not IsNothing(cmdParms) Then
                For Each parm As DbParameter In cmdParms
                    cmd.Parameters.Add(parm)
                Next
            End If
        Catch emp As DbException
            Throw New Exception("DB Exception ", emp)
        Catch ex As Exception
            Throw New Exception("PrepareCommand : ", ex)
        End Try
    End Function

    ''' <summary>
    ''' Closes the shared connection for every user of the class. The next execute call reopens it,
    ''' reapplying the stored connection string first.
    ''' </summary>
    Public Sub CloseConn()
        Dim da As DbDataAdapter = oProviderFactory.CreateDataAdapter
        Dim cmd As DbCommand = Con.CreateCommand
        Try
            If Con.State <> ConnectionState.Open Then
                Con.ConnectionString = _connectionString
            End If
            cmd = Con.CreateCommand
        Catch exl As DbException
            Throw New Exception("SQL Exception ", exl)
        Catch ex As Exception
            Throw New Exception("Execute DataSet", ex)
        Finally
            ' The close runs even when the steps above throw, and closing an already closed
            ' connection does nothing.
            Con.Close()
            cmd = Nothing
            da = Nothing
        End Try
    End Sub
#End Region

End Class
