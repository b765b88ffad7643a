' Thin front end that runs SQL text and stored procedures by forwarding each call to a
' DbResHelperDA instance configured in the constructor. That helper keeps its provider and
' connection in shared fields, so each new instance resets the connection that all others use.
Imports System.Data
Imports melraNo


Public Class DBResToolDA

#Region "Declare"
    Dim DB As DbResHelperDA
#End Region

    Public Sub ExecuteSQL(ByVal sSQL As String)
        DB.ExecuteNonQuery(CommandType.Text, sSQL)
    End Sub

    Public Function ReadData(ByVal sSQL As String) As Data.Common.DbDataReader
        Return DB.ExecuteReader(CommandType.Text, sSQL)
    End Function

    ''' <summary>
    ''' Factory is one of the DbResHelperDA.Providers values 1 to 5. The Factory setter replaces the
    ''' shared connection before the connection string is stored.
    ''' </summary>
    Public Sub New(ByVal Factory As Integer, ByVal sConn As String)
        DB = New DbResHelperDA
        DB.Factory = Factory
        DB.ConnectionString = sConn 
    End Sub

    Public Function FindADORecord(ByVal sSQL As String) As Data.Common.DbDataReader
        Return ReadData(sSQL)
    End Function

    Public Function ExecuteDataSet(ByVal sSQL As String) As DataSet
        Return DB.ExecuteDataSet(CommandType.Text, sSQL)
    End Function

    Public Function ExecuteDataSetSP(ByVal sSQL As String, ByVal cmdParms() As Data.Common.DbParameter) As DataSet
        Return DB.ExecuteDataSetSP(CommandType.StoredProcedure, sSQL, cmdParms)
    End Function

    Public Function ExecuteSP(ByVal sSQL As String, ByVal cmdParms() As Data.Common.DbParameter) As Integer
        Return DB.ExecuteNonQuerySP(CommandType.StoredProcedure, sSQL, cmdParms)
    End Function


End Class
