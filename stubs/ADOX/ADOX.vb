' Stand-in for ADOX (Microsoft ADO Extensions for DDL and Security) over the Jet OLE DB
' replacement in stubs/JetOleDb: Create makes a new, empty database file and Views lists the
' saved queries (SQLite views) of that file.
Imports System.Collections.Generic
Imports System.Data
Imports JetOleDb

Namespace ADOX

    Public Class Catalog
        Public Property ActiveConnection As Object

        Public ReadOnly Property Views As Views

        Public Sub New()
            Views = New Views(Me)
        End Sub

        Public Function Create(ByVal connectString As String) As Object
            Using con As New JetConnection With {.ConnectionString = connectString}
                con.Open()
            End Using
            ActiveConnection = connectString
            Return ActiveConnection
        End Function
    End Class

    Public Class Views
        Inherits List(Of View)

        Private ReadOnly m_Catalog As Catalog

        Friend Sub New(ByVal catalog As Catalog)
            m_Catalog = catalog
        End Sub

        Public Sub Refresh()
            Clear()
            Using con As New JetConnection With {.ConnectionString = CStr(m_Catalog.ActiveConnection)}
                con.Open()
                For Each row As DataRow In con.GetSchema("Tables", {Nothing, Nothing, Nothing, "VIEW"}).Rows
                    Add(New View With {.Name = row("TABLE_NAME").ToString()})
                Next
            End Using
        End Sub
    End Class

    Public Class View
        Public Property Name As String
    End Class

End Namespace
