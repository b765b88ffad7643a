' Stand-in for SQL-DMO (SQL Server Distributed Management Objects), used only by the SQL Server
' copy in frmCreateDatabase. There is no SQL Server here, so connecting fails and nothing is
' copied.
Imports System.Collections.Generic

Namespace SQLDMO

    Public Class Application
    End Class

    Public Class SQLServer
        Public Property LoginSecure As Boolean
        Public ReadOnly Property Databases As Databases = New Databases()

        Public Sub Connect(ByVal serverName As Object, ByVal login As Object, ByVal password As Object)
            ' Connect always throws here, where SQL-DMO logs on to the named server.
            Throw New NotSupportedException("SQL Server is not available.")
        End Sub

        Public Sub DisConnect()
        End Sub
    End Class

    Public Class SQLServer2
        Inherits SQLServer
    End Class

    Public Class Databases
        Public Function Item(ByVal name As Object) As Database2
            Throw New NotSupportedException("SQL Server is not available.")
        End Function
    End Class

    Public Class Database
        Public ReadOnly Property Tables As Tables = New Tables()

        ''' <summary>
        ''' Transfer copies nothing; SQL-DMO copies the chosen objects to the destination.
        ''' </summary>
        Public Sub Transfer(ByVal transfer As Transfer2)
        End Sub
    End Class

    Public Class Database2
        Inherits Database
    End Class

    Public Class Tables
        Inherits List(Of Table2)

        Default Public Overloads ReadOnly Property Item(ByVal name As String) As Table2
            Get
                Return Find(Function(t) t.Name = name)
            End Get
        End Property
    End Class

    Public Class Table2
        Public Property Name As String

        Public Function Script(ByVal scriptType As SQLDMO_SCRIPT_TYPE) As String
            ' An empty string is returned instead of the table's Transact-SQL script.
            Return ""
        End Function
    End Class

    Public Class Transfer2
        Public Property DestDatabase As String
        Public Property DestServer As String
        Public Property DestLogin As String
        Public Property DestPassword As String
        Public Property DestUseTrustedConnection As Boolean
        Public Property CopySchema As Boolean
        Public Property CopyAllDefaults As Boolean
        Public Property CopyAllFunctions As Boolean
        Public Property CopyAllRules As Boolean
        Public Property CopyAllStoredProcedures As Boolean
        Public Property CopyAllUserDefinedDatatypes As Boolean
        Public Property DropDestObjectsFirst As Boolean
        Public Property ScriptType As SQLDMO_SCRIPT_TYPE
        Public Property Script2Type As SQLDMO_SCRIPT2_TYPE
    End Class

    Public Enum SQLDMO_SCRIPT_TYPE
        SQLDMOScript_Default
        SQLDMOScript_DRI_All
        SQLDMOScript_Indexes
    End Enum

    Public Enum SQLDMO_SCRIPT2_TYPE
        SQLDMOScript2_Default
    End Enum

End Namespace
