' Runs SQL text or stored procedures through ADO.NET's provider-neutral classes against whichever
' provider the Providers enum selects. The provider factory, the connection string and one
' DbConnection live in shared fields, so Factory must be set first: it picks the DbProviderFactory
' and creates the connection every other method uses. Each Execute method copies the connection
' string in while the connection is closed, then opens it and attaches parameters (through
' PrepareCommand or inline code) and runs the command. The connection is left open between calls.
' ExecuteNonQuery, ExecuteScalar and ExcuteAdapter run their work in a transaction that is
' committed on success and rolled back on failure; the reading methods use none.
Imports System.Data
Imports System.Data.Common
Imports melraNo


Public Class DbResHelperDA

#Region "Constructor"
    ''' <summary>
    ''' These are shared across every instance and every shared method, so one provider and one
    ''' connection serve the whole process. A Factory change made through any instance replaces them
    ''' for all instances.
    ''' </summary>
    Private Shared _factory As fennoNex.DbResHelperDA.Providers
    Private Shared _connectionString As String
    Dim Shared oProviderFactory As DbProviderFactory
    Shared Con As DbConnection

#End Region
#Region "Property"
    ''' <summary>
    ''' The value is only stored here. It reaches the connection the next time an Execute method
    ''' finds the connection not open.
    ''' </summary>
    Public Property ConnectionString() As String
        Get
            Return (_connectionString)
        End Get
        Set(ByVal Value As String)
            _connectionString = Value
        End Set
    End Property


    ''' <summary>
    ''' Returns Nothing until Factory has been set.
    ''' </summary>
    Public ReadOnly Property ReturnCon() As DbConnection
        Get
            Return Con
        End Get
    End Property

    Public Property Factory() As fennoNex.DbResHelperDA.Providers
        Get
            Return _factory
        End Get
        Set(ByVal Value As fennoNex.DbResHelperDA.Providers)
            _factory = Value
            ' GetFactory looks the invariant name up among the registered providers, so the chosen
            ' provider must be registered with DbProviderFactories or this call throws.
            oProviderFactory = DbProviderFactories.GetFactory(GetFactoryByProvider(_factory))
            ' The previous shared connection is disposed before it is replaced. The new connection
            ' starts closed and has no connection string.
            If Con IsNot Nothing Then Con.Dispose()
            Con = oProviderFactory.CreateConnection()

        End Set
    End Property

    ''' <summary>
    ''' Maps each Providers member to the invariant name passed to DbProviderFactories.GetFactory;
    ''' for example, SqlClient (3) gives "System.Data.SqlClient".
    ''' </summary>
    Private Shared Function GetFactoryByProvider(ByVal oGetFactory As Providers) As String
        Select Case oGetFactory
            Case fennoNex.DbResHelperDA.Providers.Odbc
                Return "System.Data.Odbc"

            Case fennoNex.DbResHelperDA.Providers.OleDb
                Return "JetOleDb"

            Case fennoNex.DbResHelperDA.Providers.SqlClient
                Return "System.Data.SqlClient"

            Case fennoNex.DbResHelperDA.Providers.OracleClient
                Return "System.Data.OracleClient"

            Case fennoNex.DbResHelperDA.Providers.MySql
                Return "CorLab.MySql.MySqlClient"

            Case Else
                Return ""
        End Select
    End Function

#End Region

#Region "Function"

    Public Function CreateParameter(ByVal name As String, ByVal type As Data.DbType, ByVal value As Object) As IDataParameter
        Return CreateParameter(name, type, value, ParameterDirection.Input)
    End Function

    Public Shared Function CreateParameter(ByVal name As String, ByVal type As Data.DbType, ByVal value As Object, ByVal direction As Data.ParameterDirection) As IDataParameter

        Dim oParam As DbParameter = Nothing
        Dim oSQLCmd As DbCommand
        ' A throwaway command from the shared connection serves only as a parameter factory, so
        ' Factory must be set first. The returned parameter is not attached to that command.
        oSQLCmd = Con.CreateCommand()
        oParam = oSQLCmd.CreateParameter()
        If Not oParam Is Nothing Then
            oParam.ParameterName = name
            oParam.DbType = type
            oParam.Direction = direction
            oParam.Value = value
        End If

        Return oParam
    End Function


    ''' <summary>
    ''' Overloads without a parameter array pass Nothing, and the shared overload then skips adding
    ''' parameters.
    ''' </summary>
    Public Function ExecuteNonQuery(ByVal cmdType As Data.CommandType, ByVal cmdText As String) As Integer
        Return ExecuteNonQuery(cmdType, cmdText, Nothing)
    End Function

    Public Function ExecuteNonQuerySP(ByVal cmdType As Data.CommandType, ByVal cmdText As String, ByVal cmdParms() As DbParameter) As Integer
        Return ExecuteNonQuery(cmdType, cmdText, cmdParms)
    End Function

    ''' <summary>
    ''' Runs one command in its own transaction on the shared connection and returns the provider's
    ''' count of affected rows.
    ''' </summary>
    Public Shared Function ExecuteNonQuery(ByVal cmdType As Data.CommandType, ByVal cmdText As String, ByVal cmdParms() As DbParameter) As Integer
        Dim cmd As DbCommand = Con.CreateCommand()
        Dim trans As DbTransaction = Nothing
        Try
            'Open Connection.
            If Con.State <> ConnectionState.Open Then
                ' The string is assigned only while the connection is not open, so an already open
                ' connection keeps running under the string it was opened with.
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

            If Con.State <> ConnectionState.Open Then
                Con.Open()
            End If

            'Begin Transaction
            trans = Con.BeginTransaction()
            ' Associate transaction with command
            cmd.Transaction = trans
            ' BeginTransaction needs an open connection, which is why the Open step comes before
            ' it. The command is given the transaction before it executes.
            Dim retval As Integer = cmd.ExecuteNonQuery()
            ' Clearing the collection detaches the caller's DbParameter objects so they can be
            ' added to another command. Output values already written to them stay readable
            ' through the caller's array.
            cmd.Parameters.Clear()

            'Commit your changes 
            trans.Commit()
            Return retval
        Catch ex As Data.Common.DbException 'Handling DataBase Exceptions
            ' Rollback in case of error
            If trans IsNot Nothing Then trans.Rollback()
            ' A DbException is rethrown as a plain Exception that carries only the provider's
            ' message text. Any other exception is wrapped as the InnerException.
            Throw New Exception("DB Exception " & ex.Message)
        Catch e As Exception 'Handling Generall Exceptions
            ' Rollback in case of error
            If trans IsNot Nothing Then trans.Rollback()
            Throw New Exception("ExecuteNonQuery Function", e)
        Finally
            ' Finally only drops local references; the connection stays open for the next call.
            cmd = Nothing
            cmdParms = Nothing
        End Try
    End Function

    Public Function ExecuteScalar(ByVal cmdType As Data.CommandType, ByVal cmdText As String) As Object
        Return ExecuteScalar(cmdType, cmdText, Nothing)
    End Function

    ''' <summary>
    ''' Uses the same transaction pattern as ExecuteNonQuery. It returns the first column of the
    ''' first row, or Nothing when the query yields no rows.
    ''' </summary>
    Public Shared Function ExecuteScalar(ByVal cmdType As Data.CommandType, ByVal cmdText As String, ByVal cmdParms() As DbParameter) As Object
        Dim cmd As DbCommand = Con.CreateCommand()
        Dim trans As DbTransaction = Nothing
        Try
            'Open Connection.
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

            If Con.State <> ConnectionState.Open Then
                Con.Open()
            End If

            'Begin Transaction
            trans = Con.BeginTransaction()
            ' Associate transaction with command
            cmd.Transaction = trans
            Dim retval As Object = cmd.ExecuteScalar()
            cmd.Parameters.Clear()

            'Commit your changes 
            trans.Commit()
            Return retval
        Catch ex As Data.Common.DbException 'Handling DataBase Exceptions
            ' Rollback in case of error
            If trans IsNot Nothing Then trans.Rollback()
            Throw New Exception("DB Exception " & ex.Message)
        Catch e As Exception 'Handling Generall Exceptions
            ' Rollback in case of error
            If trans IsNot Nothing Then trans.Rollback()
            Throw New Exception("ExecuteNonQuery Function", e)
        Finally
            cmd = Nothing
            cmdParms = Nothing
        End Try
    End Function


    Public Shared Function ExecuteTable(ByVal cmdType As Data.CommandType, ByVal cmdText As String) As Data.DataTable
        Return ExecuteTable(cmdType, cmdText, Nothing)
    End Function

    ''' <summary>
    ''' Fills a new DataTable without a transaction. PrepareCommand opens the connection, and Fill
    ''' leaves an already open connection open.
    ''' </summary>
    Public Shared Function ExecuteTable(ByVal cmdType As Data.CommandType, ByVal cmdText As String, ByVal cmdParms() As DbParameter) As Data.DataTable
        Dim cmd As DbCommand
        Dim oDBAdapter As Data.Common.DbDataAdapter
        Try
            'Open Connection.
            If Con.State <> ConnectionState.Open Then
                Con.ConnectionString = _connectionString
            End If
            'create command and parameters
            cmd = Con.CreateCommand()
            PrepareCommand(cmd, Con, cmdType, cmdText, cmdParms)
            oDBAdapter = oProviderFactory.CreateDataAdapter()
            Dim dt As New DataTable
            oDBAdapter.SelectCommand = cmd
            oDBAdapter.Fill(dt)

            cmd.Parameters.Clear()
            Return dt
        Catch ex As Data.Common.DbException 'Hande DB Exceptions
            Throw New Exception("DB Exception ", ex)
        Catch e As Exception 'Handle Generall Exceptions
            Throw New Exception("ExecuteTable Exception :", e)
        Finally
            cmd = Nothing
            oDBAdapter = Nothing
        End Try
    End Function

    Public Function ExecuteDataSet(ByVal cmdType As Data.CommandType, ByVal cmdText As String) As Data.DataSet
        Return ExecuteDataSet(cmdType, cmdText, Nothing)
    End Function

    Public Function ExecuteDataSetSP(ByVal cmdType As Data.CommandType, ByVal cmdText As String, ByVal cmdParms() As DbParameter) As Data.DataSet
        Return ExecuteDataSet(cmdType, cmdText, cmdParms)
    End Function

    ''' <summary>
    ''' Works like ExecuteTable but fills a DataSet, so a batch that returns several result sets
    ''' yields several tables (Table, Table1 and so on).
    ''' </summary>
    Public Shared Function ExecuteDataSet(ByVal cmdType As CommandType, ByVal cmdText As String, ByVal cmdParms() As DbParameter) As DataSet
        Dim oDBAdapter As Data.Common.DbDataAdapter = oProviderFactory.CreateDataAdapter()
        Dim cmd As DbCommand = Con.CreateCommand
        Try
            'Open Connection.
            If Con.State <> ConnectionState.Open Then
                Con.ConnectionString = _connectionString
            End If

            'create command and parameters
            cmd = Con.CreateCommand()
            PrepareCommand(cmd, Con, cmdType, cmdText, cmdParms)

            oDBAdapter = oProviderFactory.CreateDataAdapter()
            Dim ds As New DataSet
            oDBAdapter.SelectCommand = cmd
            oDBAdapter.Fill(ds)

            cmd.Parameters.Clear()
            Return ds
        Catch ex As Data.Common.DbException 'Hande DB Exceptions
            Throw New Exception("SQL Exception ", ex)
        Catch e As Exception
            Throw New Exception("Execute DataSet", e)
        Finally
            cmd = Nothing
            oDBAdapter = Nothing
        End Try
    End Function


    Public Function ExecuteReader(ByVal cmdType As Data.CommandType, ByVal cmdText As String) As Data.Common.DbDataReader
        Return ExecuteReader(cmdType, cmdText, Nothing)
    End Function

    ''' <summary>
    ''' The returned reader keeps the shared connection busy. No CommandBehavior is passed, so
    ''' closing the reader leaves the connection open. The caller should close the reader before
    ''' another command uses the connection.
    ''' </summary>
    Public Shared Function ExecuteReader(ByVal cmdType As Data.CommandType, ByVal cmdText As String, ByVal cmdParms() As DbParameter) As Data.Common.DbDataReader
        Dim reader As DbDataReader
        Dim oDBAdapter As Data.Common.DbDataAdapter = oProviderFactory.CreateDataAdapter()
        Dim cmd As DbCommand
        Try
            'Open Connection.
            If Con.State <> ConnectionState.Open Then
                Con.ConnectionString = _connectionString
            End If
            'create command and parameters
            cmd = Con.CreateCommand()
            PrepareCommand(cmd, Con, cmdType, cmdText, cmdParms)
            reader = cmd.ExecuteReader()

            ' Detach the SqlParameters from the command object, so they can be used again.
            cmd.Parameters.Clear()
            Return reader
        Catch ex As Data.Common.DbException 'Hande DB Exceptions
            Throw New Exception("SQL Exception ", ex)
        Catch e As Exception
            Throw New Exception("ExecuteReader", e)
        Finally
            cmd = Nothing
        End Try
    End Function

    Public Function ExecuteRow(ByVal cmdType As Data.CommandType, ByVal cmdText As String) As Data.DataRow
        Return ExecuteRow(cmdType, cmdText, Nothing)
    End Function

    ''' <summary>
    ''' Returns the first row of the result, or Nothing when there are none. A query matching 3 rows
    ''' returns only the first, and that row stays attached to its DataTable through its Table
    ''' property.
    ''' </summary>
    Public Shared Function ExecuteRow(ByVal cmdType As Data.CommandType, ByVal cmdText As String,  ByVal cmdParms() As DbParameter) As Data.DataRow

        ' This check runs before the Try block, so a missing Factory (Con is Nothing) surfaces as
        ' a raw NullReferenceException rather than a wrapped one.
        If Con.State <> ConnectionState.Open Then
            Con.ConnectionString = _connectionString
        End If

        Dim cmd As DbCommand = Con.CreateCommand()
        Dim oDBAdapter As Data.Common.DbDataAdapter = oProviderFactory.CreateDataAdapter()
        Dim dr As DataRow = Nothing
        Dim dt As New DataTable

        Try
            PrepareCommand(cmd, Con, cmdType, cmdText, cmdParms)
            oDBAdapter.SelectCommand = cmd
            oDBAdapter.Fill(dt)
            cmd.Parameters.Clear()
            If dt.Rows.Count = 0 Then
                Return Nothing
            Else
                Return dt.Rows(0)
            End If

        Catch ex As DbException
            Throw New Exception("DB Exception ", ex)
        Catch e As Exception
            Throw New Exception("ExecuteRow", e)
        Finally
            dt = Nothing
            cmd = Nothing
            oDBAdapter = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Writes the inserted, changed and deleted rows of oTable back to the database through
    ''' commands that a DbCommandBuilder derives from cmdText. cmdText should select from a single
    ''' table and include its key columns so that update and delete commands can be generated.
    ''' Success returns True; every failure rolls back and throws, so False is never returned.
    ''' </summary>
    Public Shared Function ExcuteAdapter(ByVal oTable As DataTable, ByVal cmdText As String, Optional ByRef lngMaxID As Long = 0) As Boolean
        If Con.State <> ConnectionState.Open Then
            Con.ConnectionString = _connectionString
        End If
        Dim oDBAdapter As DbDataAdapter
        Dim cmd As DbCommand = Con.CreateCommand()
        oDBAdapter = oProviderFactory.CreateDataAdapter()
        Dim oBuilder As DbCommandBuilder = oProviderFactory.CreateCommandBuilder()
        Dim trans As DbTransaction = Nothing
        Try
            If Con.State <> ConnectionState.Open Then
                Con.Open()
            End If
            trans = Con.BeginTransaction()

            cmd.Transaction = trans

            cmd.Connection = Con
            cmd.CommandText = cmdText
            cmd.CommandType = Data.CommandType.Text

            oDBAdapter.SelectCommand = cmd
            oBuilder.DataAdapter = oDBAdapter
            ' Forces command generation now, so a SELECT the builder cannot handle fails before
            ' any row is written.
            oBuilder.GetUpdateCommand()
            oBuilder.GetInsertCommand()
            oBuilder.GetDeleteCommand()

            oDBAdapter.Update(oTable)
            ' Reuses the select command, which still carries the connection and transaction, to
            ' read the last identity value generated on this connection. For example, inserting
            ' one row that receives identity 42 sets lngMaxID to 42.
            oDBAdapter.SelectCommand.CommandText = "SELECT @@IDENTITY"
            Dim oID As Object = oDBAdapter.SelectCommand.ExecuteScalar()
            ' When the provider returns Nothing or DBNull because no identity was generated,
            ' lngMaxID keeps the value the caller passed in.
            If oID IsNot Nothing AndAlso Not IsDBNull(oID) Then lngMaxID = CLng(oID)

            trans.Commit()
            Return True
        Catch ex As Data.Common.DbException  'Handling DataBase Exceptions
            If trans IsNot Nothing Then trans.Rollback()
            Throw New Exception("DB Exception ", ex)
        Catch e As Exception 'Handling Generall Exceptions
            If trans IsNot Nothing Then trans.Rollback()
            Throw New Exception("ExeculateAdapter", e)
        Finally
            cmd = Nothing
            oDBAdapter = Nothing
            oBuilder = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Attaches the shared connection to cmd, opening it if needed, and replaces the command's
    ''' parameters with cmdParms. No transaction is attached, so the Execute methods that rely on it
    ''' run outside any transaction.
    ''' </summary>
    Public Shared Function PrepareCommand(ByRef cmd As DbCommand, ByRef conn As DbConnection, ByRef cmdType As Data.CommandType, ByRef cmdText As String, ByRef cmdParms() As DbParameter) As Boolean
        Try
            If Con.State <> ConnectionState.Open Then Con.Open()
            cmd.Connection = Con
            cmd.CommandText = cmdText
            cmd.Parameters.Clear()
            cmd.CommandType = cmdType

            'Assign the provided parameters to the command.
            If Not IsNothing(cmdParms) Then
                For Each parm As DbParameter In cmdParms
                    cmd.Parameters.Add(parm)
                Next
            End If

        Catch ex As DbException
            Throw New Exception("DB Exception ", ex)
        Catch e As Exception
            Throw New Exception("PrepareCommand : ", e)
        Finally
        End Try
    End Function


#End Region

#Region "enum"
    ''' <summary>
    ''' Values 1 to 5 are what the DBResToolDA constructor passes as its Integer Factory argument.
    ''' </summary>
    Public Enum Providers
        Odbc = 1
        OleDb = 2
        SqlClient = 3
        OracleClient = 4
        MySql = 5
    End Enum
#End Region

End Class
