' Provides provider-neutral database access over one connection held in Shared fields, so all
' instances and Shared calls use the same provider factory, connection string and connection.
' Setting Factory resolves the DbProviderFactory and creates the connection, so it must happen
' before any execute or parameter call. Each execute method applies the stored connection string
' while the connection is closed, opens it if needed and leaves it open for the next call.
' ExecuteNonQuery, ExecuteScalar and ExcuteAdapter run inside a local transaction, while the read
' methods go through PrepareCommand with no transaction.
Imports System.Data.Common

Public Class DbMainHelperDA

	''' <summary>
	''' DBMainToolDA passes a plain Integer into Factory, and 1 to 5 are the only values
	''' GetFactoryByProvider maps to a provider name.
	''' </summary>
	Public Enum Providers
		Odbc = 1
		OleDb = 2
		SqlClient = 3
		OracleClient = 4
		MySql = 5
	End Enum

	''' <summary>
	''' Shared, so assigning through any instance's properties changes the settings for every
	''' instance and for the Shared methods.
	''' </summary>
	Private Shared _factory As Providers
	Private Shared _connectionString As String

	Private Shared oProviderFactory As DbProviderFactory
	''' <summary>
	''' Created only in the Factory setter, so any call made before Factory is set fails on Con.
	''' </summary>
	Private Shared Con As DbConnection
	''' <summary>
	''' Only stored here; each execute method copies it into Con while Con is not open, so a new
	''' value does not reach a connection that is already open.
	''' </summary>
	Public Property ConnectionString() As String
		Get
			Return _connectionString
		End Get
		Set(ByVal value As String)
			_connectionString = value
		End Set
	End Property

	Public Property Factory() As Providers
		Get
			Return _factory
		End Get
		Set(ByVal value As Providers)
			_factory = value
			oProviderFactory = DbProviderFactories.GetFactory(GetFactoryByProvider(_factory))
			If Con IsNot Nothing Then Con.Dispose()
			Con = oProviderFactory.CreateConnection
		End Set
	End Property

	''' <summary>
	''' Maps a Providers value to an invariant name for DbProviderFactories, for example 3 gives
	''' System.Data.SqlClient; any other value yields an empty name.
	''' </summary>
	Private Shared Function GetFactoryByProvider(ByVal oGetFactory As Providers) As String
		Dim Factory As String
		Select Case oGetFactory
			Case Providers.Odbc
				Factory = "System.Data.Odbc"
			Case Providers.OleDb
				Factory = "JetOleDb"
			Case Providers.SqlClient
				Factory = "System.Data.SqlClient"
			Case Providers.OracleClient
				Factory = "System.Data.OracleClient"
			Case Providers.MySql
				Factory = "CorLab.MySql.MySqlClient"
			Case Else
				Factory = ""
		End Select

		Return Factory
	End Function

	Public Function CreateParameter(ByVal name As String, ByVal type As DbType, ByVal value As Object) As IDataParameter
		Return DbMainHelperDA.CreateParameter(name, type, value, ParameterDirection.Input)
	End Function
	''' <summary>
	''' Uses a command from the shared connection only to obtain a parameter of the configured
	''' provider's type; the command itself is not kept.
	''' </summary>
	Public Shared Function CreateParameter(ByVal name As String, ByVal type As DbType, ByVal value As Object, ByVal direction As ParameterDirection) As IDataParameter
		Dim oCmd As DbCommand
		Dim oParam As DbParameter = Nothing
		oCmd = Con.CreateCommand
		oParam = oCmd.CreateParameter
		If Not IsNothing(oParam) Then
			oParam.ParameterName = name
			oParam.DbType = type
			oParam.Direction = direction
			oParam.Value = value
		End If
		Return oParam
	End Function

	Public Function ExecuteNonQuery(ByVal cmdType As CommandType, ByVal cmdText As String) As Integer
		Return DbMainHelperDA.ExecuteNonQuery(cmdType, cmdText, Nothing)
	End Function

	''' <summary>
	''' Runs a write in its own transaction on the shared connection and returns the provider's
	''' affected-row count; on failure it rolls back if a transaction had started and rethrows.
	''' </summary>
	Public Shared Function ExecuteNonQuery(ByVal cmdType As CommandType, ByVal cmdText As String, _
																							ByVal cmdParms() As DbParameter) As Integer
		Dim oCommand As DbCommand = Con.CreateCommand
		Dim _mTranscation As DbTransaction = Nothing
		Dim status As Integer
		Try
			If Not Con.State = ConnectionState.Open Then
				Con.ConnectionString = _connectionString
			End If
			oCommand.Connection = Con

			oCommand.CommandText = cmdText
			oCommand.Parameters.Clear()

			oCommand.CommandType = cmdType

			If Not IsNothing(cmdParms) Then
				For Each MyDbParameter As DbParameter In cmdParms
					oCommand.Parameters.Add(MyDbParameter)
				Next
			End If
			If Not Con.State = ConnectionState.Open Then
				Con.Open()
			End If
			' BeginTransaction needs an open connection, so the open check above must come first.
			_mTranscation = Con.BeginTransaction
			oCommand.Transaction = _mTranscation
			status = oCommand.ExecuteNonQuery()
			' Clearing detaches the caller's parameter objects from this command, so the same
			' objects can be added to another command.
			oCommand.Parameters.Clear()
			_mTranscation.Commit()
			ExecuteNonQuery = status
		Catch odbcex As DbException
			If Not IsNothing(_mTranscation) Then _mTranscation.Rollback()
			Throw New Exception("DB Exception " & odbcex.Message)
		Catch ex As Exception
			If Not IsNothing(_mTranscation) Then _mTranscation.Rollback()
			Throw New Exception("ExecuteNonQuery Function", ex)
		Finally
			oCommand = Nothing
			cmdParms = Nothing
		End Try

	End Function

	Public Function ExecuteScalar(ByVal cmdType As CommandType, ByVal cmdText As String) As Object
		Return DbMainHelperDA.ExecuteScalar(cmdType, cmdText, Nothing)
	End Function

	''' <summary>
	''' Follows the same transactional flow as ExecuteNonQuery but returns the first column of the
	''' first row, or Nothing when the result is empty.
	''' </summary>
	Public Shared Function ExecuteScalar(ByVal cmdType As CommandType, ByVal cmdText As String, _
																							ByVal cmdParms() As DbParameter) As Object
		Dim oCommand As DbCommand = Con.CreateCommand
		Dim _mTranscation As DbTransaction = Nothing
		Dim status As Object
		Try
			If Not Con.State = ConnectionState.Open Then
				Con.ConnectionString = _connectionString
			End If
			oCommand.Connection = Con

			oCommand.CommandText = cmdText
			oCommand.Parameters.Clear()

			oCommand.CommandType = cmdType

			If Not IsNothing(cmdParms) Then
				For Each MyDbParameter As DbParameter In cmdParms
					oCommand.Parameters.Add(MyDbParameter)
				Next
			End If
			If Not Con.State = ConnectionState.Open Then
				Con.Open()
			End If
			_mTranscation = Con.BeginTransaction
			oCommand.Transaction = _mTranscation
			status = oCommand.ExecuteScalar()
			oCommand.Parameters.Clear()
			_mTranscation.Commit()
			ExecuteScalar = status
		Catch odbcex As DbException
			If Not IsNothing(_mTranscation) Then _mTranscation.Rollback()
			Throw New Exception("DB Exception " & odbcex.Message)
		Catch ex As Exception
			If Not IsNothing(_mTranscation) Then _mTranscation.Rollback()
			Throw New Exception("ExecuteNonQuery Function", ex)
		Finally
			oCommand = Nothing
			cmdParms = Nothing
		End Try

	End Function

	Public Shared Function ExecuteTable(ByVal cmdType As CommandType, ByVal cmdText As String) As DataTable
		Return DbMainHelperDA.ExecuteTable(cmdType, cmdText, Nothing)
	End Function
	''' <summary>
	''' Fills a new DataTable without a transaction. PrepareCommand opens the connection, and Fill
	''' leaves it open because it was already open when Fill started.
	''' </summary>
	Public Shared Function ExecuteTable(ByVal cmdType As CommandType, ByVal cmdText As String, _
												ByVal cmdParms() As DbParameter) As DataTable
		Dim oCommand As DbCommand
		Dim da As DbDataAdapter
		Try
			If Not Con.State = ConnectionState.Open Then
				Con.ConnectionString = _connectionString
			End If

			oCommand = Con.CreateCommand
			Call PrepareCommand(oCommand, Con, cmdType, cmdText, cmdParms)
			da = oProviderFactory.CreateDataAdapter
			Dim dtResult As New DataTable
			da.SelectCommand = oCommand
			da.Fill(dtResult)
			oCommand.Parameters.Clear()

			Return dtResult
		Catch DbEx As DbException
			Throw New Exception("DB Exception ", DbEx)
		Catch ex As Exception
			Throw New Exception("ExecuteTable Exception :", ex)
		Finally
			oCommand = Nothing
			da = Nothing
		End Try

	End Function

	Public Function ExecuteDataSet(ByVal cmdType As CommandType, ByVal cmdText As String) As DataSet
		Return DbMainHelperDA.ExecuteDataSet(cmdType, cmdText, Nothing)
	End Function

	''' <summary>
	''' Like ExecuteTable, but a batch returning several result sets fills one table per result set.
	''' </summary>
	Public Shared Function ExecuteDataSet(ByVal cmdType As CommandType, ByVal cmdText As String, _
																							ByVal cmdParms() As DbParameter) As DataSet
		Dim da As DbDataAdapter = oProviderFactory.CreateDataAdapter
		Dim oCommand As DbCommand = Con.CreateCommand
		Try
			If Not Con.State = ConnectionState.Open Then
				Con.ConnectionString = _connectionString
			End If
			oCommand = Con.CreateCommand
			Call PrepareCommand(oCommand, Con, cmdType, cmdText, cmdParms)
			da = oProviderFactory.CreateDataAdapter
			Dim dtResult As New DataSet
			da.SelectCommand = oCommand
			da.Fill(dtResult)
			oCommand.Parameters.Clear()
			Return dtResult
		Catch dbEx As DbException
			Throw New Exception("SQL Exception ", dbEx)
		Catch ex As Exception
			Throw New Exception("Execute DataSet", ex)
		Finally
			oCommand = Nothing
			da = Nothing
		End Try

	End Function

	Public Function ExecuteReader(ByVal cmdType As CommandType, ByVal cmdText As String) As DbDataReader
		Return DbMainHelperDA.ExecuteReader(cmdType, cmdText, Nothing)
	End Function

	''' <summary>
	''' Returns a live reader on the shared connection; the caller owns the reader and must close
	''' it, and the connection stays open afterwards.
	''' </summary>
	Public Shared Function ExecuteReader(ByVal cmdType As CommandType, ByVal cmdText As String, _
																							ByVal cmdParms() As DbParameter) As DbDataReader
		Dim da As DbDataAdapter = oProviderFactory.CreateDataAdapter
		Dim oCommand As DbCommand
		Try
			If Not Con.State = ConnectionState.Open Then
				Con.ConnectionString = _connectionString
			End If
			oCommand = Con.CreateCommand
			Call PrepareCommand(oCommand, Con, cmdType, cmdText, cmdParms)
			Dim oReader As DbDataReader = oCommand.ExecuteReader()
			oCommand.Parameters.Clear()
			Return oReader
		Catch DbEx As DbException
			Throw New Exception("SQL Exception ", DbEx)
		Catch ex As Exception
			Throw New Exception("ExecuteReader", ex)
		Finally
			oCommand = Nothing
		End Try

	End Function

	Public Function ExecuteRow(ByVal cmdType As CommandType, ByVal cmdText As String) As DataRow
		Return DbMainHelperDA.ExecuteRow(cmdType, cmdText, Nothing)
	End Function
	''' <summary>
	''' Returns the first filled row, or Nothing when the query yields no rows; any further rows are
	''' ignored, and the returned row still belongs to its DataTable.
	''' </summary>
	Public Shared Function ExecuteRow(ByVal cmdType As CommandType, ByVal cmdText As String, _
												ByVal cmdParms() As DbParameter) As DataRow
		If Not Con.State = ConnectionState.Open Then
			Con.ConnectionString = _connectionString
		End If
		Dim oCommand As DbCommand = Con.CreateCommand
		Dim da As DbDataAdapter = oProviderFactory.CreateDataAdapter
		Dim dtResult As New DataTable
		Try
			Call PrepareCommand(oCommand, Con, cmdType, cmdText, cmdParms)
			da.SelectCommand = oCommand
			da.Fill(dtResult)
			oCommand.Parameters.Clear()
			If dtResult.Rows.Count = 0 Then
				Return Nothing
			End If
			Return dtResult.Rows(0)
		Catch odbcDbEx As DbException
			Throw New Exception("DB Exception ", odbcDbEx)
		Catch ex As Exception
			Throw New Exception("ExecuteRow", ex)
		Finally
			dtResult = Nothing
			oCommand = Nothing
			da = Nothing
		End Try
	End Function
	''' <summary>
	''' Saves the pending inserts, updates and deletes in oTable within one transaction, using
	''' commands derived from the select in cmdText, then stores the last identity value in lngMaxID
	''' and returns True.
	''' </summary>
	Public Shared Function ExcuteAdapter(ByVal oTable As DataTable, ByVal cmdText As String, Optional ByRef lngMaxID As Long = 0) As Boolean
		If Not Con.State = ConnectionState.Open Then
			Con.ConnectionString = _connectionString
		End If
		Dim oCMD As DbCommand = Con.CreateCommand
		Dim da As DbDataAdapter = oProviderFactory.CreateDataAdapter
		Dim DbCmdBulider As DbCommandBuilder = oProviderFactory.CreateCommandBuilder
		Dim _mTranscation As DbTransaction = Nothing
		Try
			If Not Con.State = ConnectionState.Open Then
				Con.Open()

			End If
			_mTranscation = Con.BeginTransaction
			oCMD.Transaction = _mTranscation
			oCMD.Connection = Con
			oCMD.CommandText = cmdText
			oCMD.CommandType = CommandType.Text
			da.SelectCommand = oCMD
			DbCmdBulider.DataAdapter = da
			' Requesting each command makes the builder generate it now from the select's schema;
			' update and delete generation needs a key or unique column in the selected table.
			DbCmdBulider.GetUpdateCommand()
			DbCmdBulider.GetInsertCommand()
			DbCmdBulider.GetDeleteCommand()
			' Sends one statement per changed row according to its RowState and accepts the
			' changes on each row that succeeds.
			da.Update(oTable)
			' Reusing the select command keeps the identity query on the same connection and
			' transaction; lngMaxID stays unchanged when the result is Nothing or DBNull.
			da.SelectCommand.CommandText = "SELECT @@IDENTITY"
			Dim oID As Object = da.SelectCommand.ExecuteScalar()
			If oID IsNot Nothing AndAlso Not IsDBNull(oID) Then lngMaxID = CLng(oID)
			_mTranscation.Commit()
			ExcuteAdapter = True
		Catch odbcDbEx As DbException
			If Not IsNothing(_mTranscation) Then _mTranscation.Rollback()
			Throw New Exception("DB Exception ", odbcDbEx)
		Catch ex As Exception
			If Not IsNothing(_mTranscation) Then _mTranscation.Rollback()
			Throw New Exception("ExeculateAdapter", ex)
		Finally
			oCMD = Nothing
			da = Nothing
			DbCmdBulider = Nothing
		End Try

	End Function

	''' <summary>
	''' Binds cmd to the shared connection and loads the text, type and parameters. The open happens
	''' outside the Try, so a failure to open propagates unwrapped.
	''' </summary>
	Public Shared Function PrepareCommand(ByRef cmd As DbCommand, ByRef conn As DbConnection, _
																					ByRef cmdType As CommandType, ByRef cmdText As String, _
																					ByRef cmdParms() As DbParameter) As Boolean

		If Not Con.State = ConnectionState.Open Then
			Con.Open()
		End If
		Try
			cmd.Connection = Con
			cmd.CommandText = cmdText
			cmd.Parameters.Clear()
			cmd.CommandType = cmdType
			If Not IsNothing(cmdParms) Then
				For Each MyDbParameter As DbParameter In cmdParms
					cmd.Parameters.Add(MyDbParameter)
				Next
			End If
		Catch DbEx As DbException
			Throw New Exception("DB Exception ", DbEx)
		Catch ex As Exception
			Throw New Exception("PrepareCommand : ", ex)
		End Try
	End Function

End Class
