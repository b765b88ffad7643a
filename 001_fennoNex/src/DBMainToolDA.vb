''' <summary>
''' Thin wrapper that configures a DbMainHelperDA with a provider number and connection string, then
''' passes raw SQL text to it for execution, for a forward-only reader, or to fill a DataSet.
''' </summary>
Public Class DBMainToolDA
	Private DB As New DbMainHelperDA
	Public Sub ExecuteSQL(ByVal sSQL As String)
			DB.ExecuteNonQuery(CommandType.Text, sSQL)
	End Sub
	Public Function ReadData(ByVal sSQL As String) As System.Data.Common.DbDataReader
		ReadData = DB.ExecuteReader(CommandType.Text, sSQL)
	End Function
	Public Sub New(ByVal Factory As Integer, ByVal sConn As String)
		DB.ConnectionString = sConn
		DB.Factory = Factory
	End Sub
	Public Function FindADORecord(ByVal sSQL As String) As System.Data.Common.DbDataReader
		Return ReadData(sSQL)
	End Function


	Public Function ExecuteDataSet(ByVal sSQL As String) As System.Data.DataSet
		Return DB.ExecuteDataSet(CommandType.Text, sSQL)
	End Function
End Class
