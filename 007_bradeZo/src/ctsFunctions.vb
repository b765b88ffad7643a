' Answers schema questions about an OLE DB database through one connection that is opened in the
' constructor and kept open until CloseConnection. Each check filters a GetSchema collection and
' treats any returned row as a match. Exceptions are swallowed, so False or 0 can mean absent or
' failed.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient

Public Class ctsFunctions
    Dim con As System.Data.Common.DbConnection = Nothing

    Public Sub New(connString As String)
        MyBase.New()
        ' The connection opens at once, and errors here are not caught, so they throw out of the
        ' constructor.
        con = System.Data.Common.DbProviderFactories.GetFactory("JetOleDb").CreateConnection()
        con.ConnectionString = connString
        con.Open()
    End Sub

    Public Function CheckTable(sTable As String) As Boolean
        Dim dT As DataTable
        Try
            dT = con.GetSchema("Tables", New [String]() {Nothing, Nothing, sTable, Nothing})
            Return dT.Rows.Count > 0
        Catch ex As Exception
        End Try

        Return False
    End Function

    Public Function CheckColumn(sTable As String, sColumn As String) As Boolean
        Dim dT As DataTable
        Try
            dT = con.GetSchema("Columns", New [String]() {Nothing, Nothing, sTable, sColumn})
            Return dT.Rows.Count > 0
        Catch ex As Exception
        End Try

        Return False
    End Function

    Public Function CharacterMaximumLength(sTable As String, sColumn As String) As Integer
        Dim dT As DataTable
        Dim iLength As Integer
        Try
            dT = con.GetSchema("Columns", New [String]() {Nothing, Nothing, sTable, sColumn})
            If dT.Rows.Count > 0 Then
                ' A null length, as for a non-character column, gives an empty string, and Val
                ' returns 0 for it. A missing row also returns 0, so VARCHAR(30) gives 30.
                iLength = Val(dT.Rows(0)("CHARACTER_MAXIMUM_LENGTH").ToString())
            End If

        Catch ex As Exception
        End Try

        Return iLength
    End Function

    Public Function CheckIndex(sTable As String, sName As String) As Boolean
        Dim dT As DataTable
        Try
            ' In the OLE DB Indexes collection, the index name is the third restriction and the
            ' table name the fifth.
            dT = con.GetSchema("Indexes", New [String]() {Nothing, Nothing, sName, Nothing, sTable})
            Return dT.Rows.Count > 0
        Catch ex As Exception
        End Try

        Return False
    End Function

    Public Sub CloseConnection()
        Try
            con.Close()
        Catch ex As Exception

        End Try
    End Sub
End Class
