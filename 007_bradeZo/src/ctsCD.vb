' Upgrades the schema of an existing Access or SQL Server database by reading column metadata from
' a DataTable and issuing ALTER TABLE statements where a column is missing or has another type.
' GetStructureName maps an index to a check name, and RunTableStructure runs the private routine
' with that name. Each check filters dtColumns by TABLE_NAME and COLUMN_NAME, picks SQL syntax
' from g_nDatabaseType, and sends it through the DatabaseFunctionBL given to the constructor. The
' caller must set dtColumn1 before running a check. Exceptions are caught inside each check, so a
' failure returns False instead of throwing.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports melraNo.innGlobal
Imports quanoNex
Imports ixleNia.innGlobal
Imports fenmeTia.innGlobal
Imports vallaTro
Imports calsaVel.innGlobal
Imports bradeZo.ctCD

Public Class ctsCD

    Dim BLLDF As DatabaseFunctionBL = Nothing
    Private g_nDatabaseType As Int16
    Private g_DatafunctionsDB As DataFunctionsDB = Nothing
    Private g_Datafunctions As DataFunctions = Nothing

    Dim ct As ctCD = Nothing
    Dim OLEDBConn1 As System.Data.OleDb.OleDbConnection
    Private dtIndex As DataTable
    Private dtColumns As DataTable
    Dim bCreate As Boolean
    Private Const APP_DVR As Double = 120
    Private arrField() As utField
    Private arrWhere() As utField

    Public WriteOnly Property dtIndex1() As DataTable
        Set(ByVal Value As DataTable)
            dtIndex = Value
        End Set
    End Property
    ''' <summary>
    ''' If this is never set, dtColumns stays Nothing, the first Select throws, and the check
    ''' returns False.
    ''' </summary>
    Public WriteOnly Property dtColumn1() As DataTable
        Set(ByVal Value As DataTable)
            dtColumns = Value
        End Set
    End Property

    Public WriteOnly Property g_DatafunctionsDB1() As DataFunctionsDB
        Set(ByVal Value As DataFunctionsDB)
            g_DatafunctionsDB = Value
        End Set
    End Property
    Public WriteOnly Property g_Datafunctions1() As DataFunctions
        Set(ByVal Value As DataFunctions)
            g_Datafunctions = Value
        End Set
    End Property
    ''' <summary>
    ''' A database type of 0 selects Access syntax. Check1 also has a branch for 1, while Check2
    ''' treats every non-zero value as SQL Server.
    ''' </summary>
    Public Sub New(ByVal nDatabaseType As Short, ByVal blldf1 As DatabaseFunctionBL)
        g_nDatabaseType = nDatabaseType
        BLLDF = blldf1
    End Sub
    ''' <summary>
    ''' Only indexes 0 and 1 return a name; any other index returns an empty string.
    ''' </summary>
    Public Function GetStructureName(ByVal nIndex As Int16) As System.String
        GetStructureName = String.Empty
        Try
            Select Case nIndex
                Case 0 : GetStructureName = "Check1"
                Case 1 : GetStructureName = "Check2"
            End Select
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' An unrecognised name leaves the result True, so it counts as success with nothing run.
    ''' </summary>
    Public Function RunTableStructure(ByVal sName As String) As Boolean
        Try
            RunTableStructure = True
            Select Case sName
                Case "Check1" : RunTableStructure = Check1()
                Case "Check2" : RunTableStructure = Check2()
            End Select
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Changes LicFile.Option3 to a double-precision type when the table lists that column with
    ''' another type.
    ''' </summary>
    Private Function Check1() As Boolean
        Dim bCreate As Boolean
        Dim dvTableList As DataView
        Dim i As Integer
        Dim r As DataRow()
        Dim sDeclarations As String = String.Empty
        Dim sIndexName As String = String.Empty
        Dim sTableName As String = String.Empty
        Dim sColumnName As String = String.Empty
        Dim sSQL As String = ""
        dvTableList = Nothing
        Try
            sTableName = "LicFile"
            r = dtColumns.Select("TABLE_NAME = 'LicFile'")
            ' If LicFile is not listed at all, nothing runs and the check still returns True.
            If r.Length > 0 Then
                r = dtColumns.Select("TABLE_NAME = 'LicFile' AND COLUMN_NAME = 'Option3'")
                If r.Length > 0 Then
                    i = CInt(r(0).Item("DATA_TYPE"))
                End If
                ' i keeps its default of 0 when Option3 is absent, but r must also be non-empty,
                ' so only an existing column whose DATA_TYPE is not 5 is altered.
                bCreate = r.Length > 0 AndAlso Not i = 5
                If bCreate Then
                    If g_nDatabaseType = 0 Then 'Access
                        sSQL = "ALTER TABLE LicFile ALTER COLUMN [Option3]  DOUBLE;"
                    ElseIf g_nDatabaseType = 1 Then 'Sql Server
                        sSQL = "ALTER TABLE dbo.LicFile ALTER COLUMN [Option3] [float];"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If
            Check1 = True
        Catch ex As Exception
        End Try

    End Function
    ''' <summary>
    ''' Adds ItemNo to Address Documents and LicFile, and LicMemo to ItemLicLink, each only when its
    ''' metadata row is missing. An exception skips the remaining steps and returns False.
    ''' </summary>
    Public Function Check2() As Boolean
        Dim bCreate As Boolean
        Dim r As DataRow()
        Dim sSQL As String
        Dim strVersion As String
        Dim sTableName As String

        Try
            ' An empty result means the column is not listed, either because it is absent or
            ' because the table itself is not listed. In both cases the ALTER runs.
            r = dtColumns.Select("TABLE_NAME = 'Address Documents' AND COLUMN_NAME = 'ItemNo'")
            If r.Length <= 0 Then
                bCreate = True
            End If
            strVersion = "2"

            If bCreate Then
                sTableName = "Address Documents"
                If (g_nDatabaseType = 0) Then 'ACCESS
                    sSQL = "ALTER TABLE [" & sTableName & "] ADD COLUMN ItemNo TEXT(30);"
                Else
                    sSQL = "ALTER TABLE [" & sTableName & "] ADD ItemNo [NVARCHAR](30);"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' The reset is needed because a True left over from the previous step would force this
            ' ALTER even when the column exists.
            bCreate = False
            r = dtColumns.Select("TABLE_NAME = 'LicFile' AND COLUMN_NAME = 'ItemNo'")
            If r.Length <= 0 Then
                bCreate = True
            End If
            strVersion = "2"

            If bCreate Then
                sTableName = "LicFile"
                If (g_nDatabaseType = 0) Then 'ACCESS
                    sSQL = "ALTER TABLE [" & sTableName & "] ADD COLUMN ItemNo TEXT(30);"
                Else
                    sSQL = "ALTER TABLE [" & sTableName & "] ADD ItemNo [NVARCHAR](30);"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' LicMemo MEMO
            bCreate = False
            ' dtColumns is not reloaded after earlier ALTERs, so each step depends only on the
            ' metadata supplied before the call.
            r = dtColumns.Select("TABLE_NAME = 'ItemLicLink' AND COLUMN_NAME = 'LicMemo'")
            If r.Length <= 0 Then
                bCreate = True
            End If
            strVersion = "2"

            If bCreate Then
                sTableName = "ItemLicLink"
                If (g_nDatabaseType = 0) Then 'ACCESS
                    sSQL = "ALTER TABLE [" & sTableName & "] ADD COLUMN LicMemo MEMO;"
                Else
                    ' ntext is SQL Server's large Unicode text type and mirrors the Access MEMO
                    ' column above.
                    sSQL = "ALTER TABLE [" & sTableName & "] ADD LicMemo [ntext];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            Check2 = True
        Catch ex As Exception
        End Try
    End Function

End Class
