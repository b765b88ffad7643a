' Runs SQL against a database whose ADO.NET provider is chosen at run time through
' DbProviderFactories. DbCompanyHelperDA keeps one connection, its factory and its connection
' string in Shared fields. Setting Factory builds that connection. Each query method then copies
' the stored string onto the connection while it is closed, opens it, runs the command and leaves
' it open until CloseConn. Write methods wrap their command in a transaction and roll back on
' error, while read methods fill a DataTable, DataSet or row, or hand back a live reader.
' DBCompanyToolDA is a thin front end that sets provider and string in its constructor and passes
' SQL text or procedure names through.
Imports System.Data.Common
Imports melraNo

''' <summary>
''' All state lives in Shared fields while the accessors are instance members, so every instance,
''' including each DBCompanyToolDA, reads and replaces the same connection. Two instances given
''' different providers or strings both end up using whichever was set last.
''' </summary>
Public Class DbCompanyHelperDA
    ''' <summary>
    ''' Implementation of helper functions to deal with ADO.net
    '''  objects in a generic manner
    ''' </summary>

    Private Shared _factory As Providers
    Private Shared _connectionString As String
    ''' <summary>
    ''' Factory resolved from the chosen provider; it creates the connection, the data adapters and
    ''' the command builder.
    ''' </summary>
    Private Shared oProviderFactory As DbProviderFactory
    ''' <summary>
    ''' The single connection every command in the class runs on; it is Nothing until Factory is
    ''' first set.
    ''' </summary>
    Private Shared Con As DbConnection

    ''' <summary>
    ''' Only stores the string. It reaches Con the next time a query method finds the connection not
    ''' open, so a change made while Con is open waits until CloseConn closes it.
    ''' </summary>
    Public Property ConnectionString() As String
        Get
            Return _connectionString
        End Get
        Set(value As String)
            _connectionString = value
        End Set
    End Property

    ''' <summary>
    ''' Exposes the shared connection object itself, so closing or disposing it through this
    ''' property affects every caller.
    ''' </summary>
    Public ReadOnly Property ReturnCon As DbConnection
        Get
            Return Con
        End Get
    End Property


    ''' <summary>
    ''' Must be set before any other member is used, because it creates the shared connection.
    ''' Setting it again disposes that connection and replaces it for every caller, so a reader still
    ''' open on the old one ends.
    ''' </summary>
    Public Property Factory() As Providers
        Get
            Return _factory
        End Get
        Set(ByVal value As Providers)
            _factory = value
            ' If GetFactory throws for an unregistered name, this happens before the old
            ' connection is touched, though _factory already holds the new value.
            oProviderFactory = DbProviderFactories.GetFactory(GetFactoryByProvider(_factory))
            If Con IsNot Nothing Then
                Con.Dispose()
            End If
            ' The new connection has no connection string yet; the query methods supply it from
            ' _connectionString just before opening.
            Con = oProviderFactory.CreateConnection()
        End Set
    End Property

    ''' <summary>
    ''' Turns the enum into the invariant name passed to GetFactory, e.g. Providers.SqlClient (3)
    ''' gives "System.Data.SqlClient". Any value outside 1 to 5 falls to Case Else.
    ''' </summary>
    Private Shared Function GetFactoryByProvider(ByVal oGetFactory As DbCompanyHelperDA.Providers) As String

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
            Case Else
                Return ""
        End Select

    End Function

    Public Function CreateParameter(ByVal name As String, ByVal type As DbType, ByVal value As Object) As IDataParameter
        Return CreateParameter(name, type, value, ParameterDirection.Input)
    End Function

    ''' <summary>
    ''' Gets the parameter from a command on the shared connection, so it is the provider's own
    ''' parameter type and Factory must already be set. With direction Output or ReturnValue, the
    ''' caller reads the result from this same object after execution.
    ''' </summary>
    Public Shared Function CreateParameter(ByVal name As String, ByVal type As DbType, ByVal value As Object, ByVal direction As ParameterDirection) As IDataParameter

        Dim oCmd As DbCommand
        Dim parameter As DbParameter = Nothing
        oCmd = Con.CreateCommand

        parameter = oCmd.CreateParameter
        If parameter IsNot Nothing Then
            parameter.ParameterName = name

            parameter.DbType = type
            parameter.Direction = direction
            parameter.Value = value
        End If

        Return parameter
    End Function

    ''' <summary>
    ''' These three overloads differ only in name and pass the caller's command type through
    ''' unchanged, so ExecuteNonQuerySP runs plain text if given CommandType.Text.
    ''' </summary>
    Public Function ExecuteNonQuery(ByVal cmdType As CommandType, ByVal cmdText As String) As Integer
        Return ExecuteNonQuery(cmdType, cmdText, Nothing)
    End Function
    Public Function ExecuteNonQueryParam(ByVal cmdType As CommandType, ByVal cmdText As String, ByVal cmdParms() As DbParameter) As Integer
        Return ExecuteNonQuery(cmdType, cmdText, cmdParms)
    End Function

    Public Function ExecuteNonQuerySP(ByVal cmdType As CommandType, ByVal cmdText As String, ByVal cmdParms() As DbParameter) As Integer
        Return ExecuteNonQuery(cmdType, cmdText, cmdParms)
    End Function

    ''' <summary>
    ''' Runs one command in its own transaction and returns the provider's affected-row count. The
    ''' order is: copy the string if closed, attach parameters, open, begin, execute, commit. The
    ''' connection stays open afterwards.
    ''' </summary>
    Public Shared Function ExecuteNonQuery(ByVal cmdType As CommandType, ByVal cmdText As String, ByVal cmdParms() As DbParameter) As Integer

        Dim cmd As DbCommand = Con.CreateCommand
        Dim transaction As DbTransaction = Nothing

        Try
            Dim val As Integer
            ' The string is assigned only while closed, so an open connection keeps the string it
            ' was opened with; the same guard starts every query method below.
            If Con.State <> ConnectionState.Open Then
                Con.ConnectionString = _connectionString
            End If
            cmd.Connection = Con
            cmd.CommandText = cmdText
            cmd.Parameters.Clear()
            cmd.CommandType = cmdType
            If Not IsNothing(cmdParms) Then

                For Each oParm As DbParameter In cmdParms

                    cmd.Parameters.Add(oParm)

                Next

            End If
            If Con.State <> ConnectionState.Open Then
                Con.Open()
            End If
            ' transaction is assigned only here, so a failure before this point skips the rollback
            ' in both Catch blocks.
            transaction = Con.BeginTransaction()
            cmd.Transaction = transaction
            val = cmd.ExecuteNonQuery
            ' Clearing detaches the caller's parameter objects from this command, so the same
            ' array can be passed to a later call; providers such as SqlClient refuse a parameter
            ' already held by another command's collection.
            cmd.Parameters.Clear()


            transaction.Commit()

            Return val

        Catch ex As DbException
            If transaction IsNot Nothing Then
                transaction.Rollback()
            End If
            Throw New Exception("DB Exception " & ex.Message)
        Catch ex As Exception
            If transaction IsNot Nothing Then
                transaction.Rollback()
            End If
            Throw New Exception("ExecuteNonQuery Function", ex)
        Finally
            cmd = Nothing
            cmdParms = Nothing
        End Try

    End Function

    Public Function ExecuteScalar(ByVal cmdType As CommandType, ByVal cmdText As String) As Object
        Return ExecuteScalar(cmdType, cmdText, Nothing)
    End Function

    ''' <summary>
    ''' Same transaction pattern as ExecuteNonQuery, returning the first column of the first row:
    ''' Nothing when the result has no rows, DBNull.Value when that cell is NULL.
    ''' </summary>
    Public Shared Function ExecuteScalar(ByVal cmdType As CommandType, ByVal cmdText As String, ByVal cmdParms() As DbParameter) As Object

        Dim cmd As DbCommand = Con.CreateCommand
        Dim transaction As DbTransaction = Nothing
        Try

            If Con.State <> ConnectionState.Open Then
                Con.ConnectionString = _connectionString
            End If
            cmd.Connection = Con
            cmd.CommandText = cmdText
            cmd.Parameters.Clear()
            cmd.CommandType = cmdType

            If Not IsNothing(cmdParms) Then

                For Each oParm As DbParameter In cmdParms

                    cmd.Parameters.Add(oParm)

                Next

            End If
            If Con.State <> ConnectionState.Open Then
                Con.Open()
            End If
            transaction = Con.BeginTransaction()
            cmd.Transaction = transaction
            Dim val As Object = cmd.ExecuteScalar
            cmd.Parameters.Clear()


            transaction.Commit()


            Return val


        Catch ex As DbException
            If transaction IsNot Nothing Then
                transaction.Rollback()
            End If
            Throw New Exception("DB Exception " & ex.Message)
        Catch ex As Exception
            If transaction IsNot Nothing Then
                transaction.Rollback()
            End If
            Throw New Exception("ExecuteNonQuery Function", ex)
        Finally
            cmd = Nothing
            cmdParms = Nothing
        End Try

    End Function

    Public Shared Function ExecuteTable(ByVal cmdType As CommandType, ByVal cmdText As String) As DataTable
        Return ExecuteTable(cmdType, cmdText, Nothing)
    End Function

    ''' <summary>
    ''' Reads without a transaction. PrepareCommand opens the connection and binds the command, then
    ''' the factory's adapter fills a new table from the first result set; because the connection is
    ''' already open, Fill leaves it open.
    ''' </summary>
    Public Shared Function ExecuteTable(ByVal cmdType As CommandType, ByVal cmdText As String, ByVal cmdParms() As DbParameter) As DataTable

        Dim cmd As DbCommand
        Dim adapter As DbDataAdapter

        Try

            If Con.State <> ConnectionState.Open Then
                Con.ConnectionString = _connectionString
            End If

            cmd = Con.CreateCommand
            PrepareCommand(cmd, Con, cmdType, cmdText, cmdParms)
            adapter = oProviderFactory.CreateDataAdapter

            Dim dTable As New DataTable
            adapter.SelectCommand = cmd
            adapter.Fill(dTable)
            cmd.Parameters.Clear()
            ExecuteTable = dTable


        Catch ex As DbException

            Throw New Exception("DB Exception ", ex)
        Catch ex As Exception

            Throw New Exception("ExecuteTable Exception :", ex)

        Finally
            cmd = Nothing
            adapter = Nothing
        End Try


    End Function

    Public Function ExecuteDataSet(ByVal cmdType As CommandType, ByVal cmdText As String) As DataSet
        Return ExecuteDataSet(cmdType, cmdText, Nothing)
    End Function

    Public Function ExecuteDataSetSP(ByVal cmdType As CommandType, ByVal cmdText As String, ByVal cmdParms() As DbParameter) As DataSet
        Return ExecuteDataSet(cmdType, cmdText, cmdParms)
    End Function

    ''' <summary>
    ''' Works like ExecuteTable, but Fill(DataSet) adds one table per result set, named Table,
    ''' Table1 and so on, so a batch of two SELECTs gives two tables.
    ''' </summary>
    Public Shared Function ExecuteDataSet(ByVal cmdType As CommandType, ByVal cmdText As String, ByVal cmdParms() As DbParameter) As DataSet


        Dim adapter As DbDataAdapter = oProviderFactory.CreateDataAdapter
        Dim cmd As DbCommand = Con.CreateCommand

        Try

            If Con.State <> ConnectionState.Open Then
                Con.ConnectionString = _connectionString
            End If

            cmd = Con.CreateCommand
            PrepareCommand(cmd, Con, cmdType, cmdText, cmdParms)
            adapter = oProviderFactory.CreateDataAdapter

            Dim dset As New DataSet
            adapter.SelectCommand = cmd
            adapter.Fill(dset)
            cmd.Parameters.Clear()
            ExecuteDataSet = dset

        Catch ex As DbException

            Throw New Exception("SQL Exception ", ex)
        Catch ex As Exception

            Throw New Exception("Execute DataSet", ex)

        Finally
            cmd = Nothing
            adapter = Nothing
        End Try


    End Function

    Public Function ExecuteReader(ByVal cmdType As CommandType, ByVal cmdText As String) As DbDataReader
        Return ExecuteReader(cmdType, cmdText, Nothing)
    End Function

    ''' <summary>
    ''' Returns a reader that still reads from the shared connection and is not closed here, so the
    ''' caller must close it. Providers without multiple active result sets can run no other command
    ''' on the connection until then.
    ''' </summary>
    Public Shared Function ExecuteReader(ByVal cmdType As CommandType, ByVal cmdText As String, ByVal cmdParms() As DbParameter) As DbDataReader


        Dim adapter As DbDataAdapter = oProviderFactory.CreateDataAdapter
        Dim cmd As DbCommand


        Try
            If Con.State <> ConnectionState.Open Then
                Con.ConnectionString = _connectionString
            End If

            cmd = Con.CreateCommand
            PrepareCommand(cmd, Con, cmdType, cmdText, cmdParms)
            Dim drData As DbDataReader = cmd.ExecuteReader
            cmd.Parameters.Clear()

            ExecuteReader = drData

        Catch ex As DbException

            Throw New Exception("SQL Exception ", ex)
        Catch ex As Exception

            Throw New Exception("ExecuteReader", ex)

        Finally
            cmd = Nothing
        End Try
    End Function

    Public Function ExecuteRow(ByVal cmdType As CommandType, ByVal cmdText As String) As DataRow
        Return ExecuteRow(cmdType, cmdText, Nothing)
    End Function

    ''' <summary>
    ''' Fills a table and returns its first row, dropping any others, or Nothing when no rows come
    ''' back. The row keeps its Table property, so its columns stay readable after Finally clears
    ''' the local reference.
    ''' </summary>
    Public Shared Function ExecuteRow(ByVal cmdType As CommandType, ByVal cmdText As String, ByVal cmdParms() As DbParameter) As DataRow

        If Con.State <> ConnectionState.Open Then
            Con.ConnectionString = _connectionString
        End If

        Dim cmd As DbCommand = Con.CreateCommand
        Dim adapter As DbDataAdapter = oProviderFactory.CreateDataAdapter
        Dim dRow As DataRow = Nothing
        Dim dTable As New DataTable

        Try
            PrepareCommand(cmd, Con, cmdType, cmdText, cmdParms)
            adapter.SelectCommand = cmd
            adapter.Fill(dTable)
            cmd.Parameters.Clear()

            If dTable.Rows.Count = 0 Then Return Nothing
            Return dTable.Rows(0)


        Catch ex As DbException

            Throw New Exception("DB Exception ", ex)
        Catch ex As Exception

            Throw New Exception("ExecuteRow", ex)

        Finally
            dTable = Nothing
            cmd = Nothing
            adapter = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Saves pending changes in oTable. cmdText is a SELECT over the target table; the command
    ''' builder derives INSERT, UPDATE and DELETE from it, and adapter.Update runs them for each
    ''' Added, Modified or Deleted row. Returns True on success; a failure throws after rollback
    ''' instead of returning False.
    ''' </summary>
    Public Shared Function ExcuteAdapter(ByVal oTable As DataTable, ByVal cmdText As String, Optional ByRef lngMaxID As Long = 0) As Boolean

        If Con.State <> ConnectionState.Open Then
            Con.ConnectionString = _connectionString
        End If

        Dim adapter As DbDataAdapter
        Dim cmd As DbCommand = Con.CreateCommand
        adapter = oProviderFactory.CreateDataAdapter
        Dim cb As DbCommandBuilder = oProviderFactory.CreateCommandBuilder
        Dim transaction As DbTransaction = Nothing
        Try
            If Con.State <> ConnectionState.Open Then
                Con.Open()
            End If

            transaction = Con.BeginTransaction()
            cmd.Transaction = transaction
            cmd.Connection = Con
            cmd.CommandText = cmdText
            cmd.CommandType = CommandType.Text

            adapter.SelectCommand = cmd
            cb.DataAdapter = adapter

            ' The builder works from the SELECT's schema. UPDATE and DELETE need that SELECT to
            ' return a primary key or unique column, otherwise these calls throw and the
            ' transaction rolls back.
            cb.GetUpdateCommand()
            cb.GetInsertCommand()
            cb.GetDeleteCommand()

            adapter.Update((oTable))
            ' Reuses the select command, on the same connection and transaction, to read the last
            ' identity value the connection generated; e.g. after inserting a row given identity
            ' 42, lngMaxID becomes 42. A database that rejects this statement rolls back the
            ' update as well.
            adapter.SelectCommand.CommandText = "SELECT @@IDENTITY"
            Dim oID As Object = adapter.SelectCommand.ExecuteScalar()
            ' Nothing or DBNull leaves lngMaxID at the caller's value, 0 by default.
            If oID IsNot Nothing AndAlso Not IsDBNull(oID) Then
                lngMaxID = CLng(oID)
            End If
            transaction.Commit()

            ExcuteAdapter = True
            Exit Function

        Catch ex As DbException
            If transaction IsNot Nothing Then
                transaction.Rollback()
            End If
            Throw New Exception("DB Exception ", ex)
        Catch ex As Exception
            If transaction IsNot Nothing Then
                transaction.Rollback()
            End If
            Throw New Exception("ExeculateAdapter", ex)
        Finally
            cmd = Nothing
            adapter = Nothing
            cb = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Binds cmd to the shared Con rather than to the conn argument, opening Con first when needed.
    ''' Parameters are added in array order, which matters for providers that bind by position, such
    ''' as ODBC and OLE DB.
    ''' </summary>
    Public Shared Function PrepareCommand(ByRef cmd As DbCommand, ByRef conn As DbConnection, ByRef cmdType As CommandType, ByRef cmdText As String, ByRef cmdParms() As DbParameter) As Boolean

        Try
            If Con.State <> ConnectionState.Open Then
                Con.Open()
            End If

            cmd.Connection = Con
            cmd.CommandText = cmdText
            cmd.Parameters.Clear()

            cmd.CommandType = cmdType

            If Not IsNothing(cmdParms) Then

                For Each oParm As DbParameter In cmdParms

                    cmd.Parameters.Add(oParm)

                Next

            End If

        Catch ex As DbException

            Throw New Exception("DB Exception ", ex)
        Catch ex As Exception

            Throw New Exception("PrepareCommand : ", ex)
        End Try


    End Function
    ''' <summary>
    ''' Close sits in Finally, so it runs even if the earlier steps throw, and closing an already
    ''' closed connection is allowed. After the close, the next query method copies in the current
    ''' ConnectionString before reopening.
    ''' </summary>
    Public Sub CloseConn()
        Dim cmd As DbCommand
        Dim adapter As DbDataAdapter = oProviderFactory.CreateDataAdapter


        cmd = Con.CreateCommand

        Try

            If Con.State <> ConnectionState.Open Then
                Con.ConnectionString = _connectionString
            End If

            cmd = Con.CreateCommand

        Catch ex As DbException

            Throw New Exception("SQL Exception ", ex)
        Catch ex As Exception

            Throw New Exception("Execute DataSet", ex)

        Finally
            Con.Close()
            cmd = Nothing
            adapter = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' The numeric values are the integers DBCompanyToolDA's constructor accepts, e.g. 3 for
    ''' SqlClient.
    ''' </summary>
    Public Enum Providers As Integer
        Odbc = 1
        OleDb = 2
        SqlClient = 3
        OracleClient = 4
        MySql = 5
    End Enum

End Class

''' <summary>
''' Passes SQL straight to a DbCompanyHelperDA, whose Shared fields mean this instance's DB shares
''' its connection with every other instance.
''' </summary>
Public Class DBCompanyToolDA
    Dim DB As New DbCompanyHelperDA
    ''' <summary>
    ''' Discards the affected-row count.
    ''' </summary>
    Public Sub ExecuteSQL(ByVal sSQL As String)
        DB.ExecuteNonQuery(CommandType.Text, sSQL)
    End Sub
    Public Sub ExecuteSQLParam(ByVal sSQL As String, ByVal cmdParms() As DbParameter)
        DB.ExecuteNonQueryParam(CommandType.Text, sSQL, cmdParms)
    End Sub
    ''' <summary>
    ''' The returned reader holds the shared connection open for reading until the caller closes it.
    ''' </summary>
    Public Function ReadData(ByVal sSQL As String) As DbDataReader
        Return DB.ExecuteReader(CommandType.Text, sSQL)
    End Function

    ''' <summary>
    ''' Setting Factory replaces the shared connection, so constructing any instance switches all
    ''' existing instances to this provider and, on the next call, to this string; e.g. New(3, s)
    ''' selects SqlClient.
    ''' </summary>
    Sub New(ByVal Factory As Integer, ByVal sConn As String)
        DB.Factory = CType(Factory, DbCompanyHelperDA.Providers)
        DB.ConnectionString = sConn
    End Sub
    Public Function FindADORecord(ByVal sSQL As String) As DbDataReader
        Return ReadData(sSQL)
    End Function

    Public Function ExecuteDataSet(ByVal sSQL As String) As DataSet
        Return DB.ExecuteDataSet(CommandType.Text, sSQL)
    End Function

    Public Function ExecuteDataSetSP(ByVal sSQL As String, ByVal cmdParms() As DbParameter) As DataSet
        Return DB.ExecuteDataSetSP(CommandType.StoredProcedure, sSQL, cmdParms)
    End Function

    ''' <summary>
    ''' sSQL is the procedure name; the result is whatever affected-row count the provider reports.
    ''' </summary>
    Public Function ExecuteSP(ByVal sSQL As String, ByVal cmdParms() As DbParameter) As Integer
        Return DB.ExecuteNonQuerySP(CommandType.StoredProcedure, sSQL, cmdParms)
    End Function

    ''' <summary>
    ''' True when a query on the table runs; any error, such as a missing table, gives False.
    ''' </summary>
    Public Function TableExists(ByVal sTable As String) As Boolean
        Try
            ' TOP 1 and bracket quoting follow SQL Server and Access syntax; where a provider
            ' rejects them, the resulting error also yields False. The empty Catch falls through
            ' to the end, returning Boolean's default False.
            DB.ExecuteDataSet(CommandType.Text, "SELECT TOP 1 * FROM [" & sTable & "]")
            Return True
        Catch ex As Exception
        End Try
    End Function

End Class
