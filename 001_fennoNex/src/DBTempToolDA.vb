' Wraps a DbTempHelperDA so callers can pass raw SQL text and get back a reader, a data set or
' nothing, with the provider and connection string chosen once at construction.
Imports System.Data.Common

Public Class DBTempToolDA

    Private DB As DbTempHelperDA

    Public Sub ExecuteSQL(ByVal sSQL As String)

        DB.ExecuteNonQuery(CommandType.Text, sSQL)

    End Sub

    Public Function ReadData(ByVal sSQL As String) As DbDataReader

        Return DB.ExecuteReader(CommandType.Text, sSQL)

    End Function


    ''' <summary>
    ''' Factory is cast straight to the Providers enum, so 3 selects SqlClient.
    ''' </summary>
    Public Sub New(ByVal Factory As Integer, ByVal sConn As String)

        DB = New DbTempHelperDA
        DB.Factory = CType(Factory, DbTempHelperDA.Providers)
        DB.ConnectionString = sConn

    End Sub

    Public Function FindADORecord(ByVal sSQL As String) As System.Data.Common.DbDataReader

        Return ReadData(sSQL)

    End Function

    Public Function ExecuteDataSet(ByVal sSQL As String) As DataSet
        Return DB.ExecuteDataSet(CommandType.Text, sSQL)
    End Function

End Class
