' Stand-in for the Crystal Reports engine (CrystalDecisions.CrystalReports.Engine). It renders
' nothing: a report document keeps what the program hands it (report file, data source, formula
' texts, sort fields, record selection, subreports) and gives it back as text, which the viewer
' shows and ExportToDisk writes to the file asked for.
Imports System.Collections.Generic
Imports System.Data
Imports System.IO
Imports System.Text
Imports CrystalDecisions.Shared

Namespace CrystalDecisions.CrystalReports.Engine

    Public Class ReportDocument
        Private m_DataSource As Object
        Private m_FileName As String = ""

        ''' <summary>
        ''' The report file. Setting it loads the layout: here a text file naming one formula field
        ''' a line. A missing file is kept by its name only.
        ''' </summary>
        Public Property FileName As String
            Get
                Return m_FileName
            End Get
            Set(ByVal value As String)
                m_FileName = value
                If File.Exists(value) Then
                    For Each sName As String In File.ReadAllLines(value)
                        If sName.Trim() <> "" Then DataDefinition.FormulaFields.Add(New FormulaFieldDefinition() With {.Name = sName.Trim()})
                    Next
                End If
            End Set
        End Property
        Public Property RecordSelectionFormula As String = ""
        Public ReadOnly Property DataDefinition As DataDefinition = New DataDefinition()
        Public ReadOnly Property Database As Database = New Database()
        Public ReadOnly Property Subreports As Subreports = New Subreports()
        Public ReadOnly Property PrintOptions As PrintOptions = New PrintOptions()

        Public Sub SetDataSource(ByVal dataSource As Object)
            m_DataSource = dataSource
        End Sub

        ''' <summary>No printer is driven here; the job is left as it is.</summary>
        Public Sub PrintToPrinter(ByVal nCopies As Integer, ByVal collated As Boolean, ByVal startPageN As Integer, ByVal endPageN As Integer)
        End Sub

        ''' <summary>Unloads the report: it lets go of its data source.</summary>
        Public Sub Close()
            m_DataSource = Nothing
        End Sub

        Public Sub Dispose()
            Close()
        End Sub

        Public Sub ExportToDisk(ByVal formatType As ExportFormatType, ByVal fileName As String)
            File.WriteAllText(fileName, ToText())
        End Sub

        ''' <summary>The report as text: what it was handed, then the rows of its data source.</summary>
        Public Function ToText() As String
            Dim sb As New StringBuilder()
            sb.AppendLine("Report: " & FileName)
            If RecordSelectionFormula <> "" Then sb.AppendLine("Selection: " & RecordSelectionFormula)
            For Each sf As SortField In DataDefinition.SortFields
                If sf.Field IsNot Nothing Then sb.AppendLine("Sort: " & sf.Field.Name & " " & sf.SortDirection.ToString())
            Next
            For Each ff As FormulaFieldDefinition In DataDefinition.FormulaFields
                sb.AppendLine(ff.Name & " = " & ff.Text)
            Next
            Dim tables As New List(Of DataTable)
            If TypeOf m_DataSource Is DataSet Then
                For Each dt As DataTable In CType(m_DataSource, DataSet).Tables
                    tables.Add(dt)
                Next
            ElseIf TypeOf m_DataSource Is DataTable Then
                tables.Add(CType(m_DataSource, DataTable))
            End If
            For Each dt As DataTable In tables
                sb.AppendLine()
                sb.AppendLine("[" & dt.TableName & "]")
                Dim names As New List(Of String)
                For Each dc As DataColumn In dt.Columns
                    names.Add(dc.ColumnName)
                Next
                sb.AppendLine(String.Join(vbTab, names))
                For Each dr As DataRow In dt.Rows
                    sb.AppendLine(String.Join(vbTab, dr.ItemArray))
                Next
            Next
            For Each name As String In Subreports.Names
                sb.AppendLine()
                sb.AppendLine("Subreport " & name)
                sb.Append(Subreports(name).ToText())
            Next
            Return sb.ToString()
        End Function
    End Class

    Public Class DataDefinition
        Public ReadOnly Property FormulaFields As List(Of FormulaFieldDefinition) = New List(Of FormulaFieldDefinition)()
        Public ReadOnly Property SortFields As SortFields = New SortFields()
    End Class

    Public Class FieldDefinition
        Public Property Name As String = ""
    End Class

    Public Class FormulaFieldDefinition
        Inherits FieldDefinition

        Public Property Text As String = ""
    End Class

    Public Class SortField
        Public Property Field As FieldDefinition
        Public Property SortDirection As SortDirection
    End Class

    ''' <summary>The report's sort fields; asking for one past the end adds it.</summary>
    Public Class SortFields
        Inherits List(Of SortField)

        Default Public Overloads ReadOnly Property Item(ByVal index As Integer) As SortField
            Get
                While Count <= index
                    Add(New SortField())
                End While
                Return MyBase.Item(index)
            End Get
        End Property
    End Class

    Public Class Database
        Public ReadOnly Property Tables As Tables = New Tables()
    End Class

    ''' <summary>The report's tables by name; a table is made when first asked for.</summary>
    Public Class Tables
        Private ReadOnly m_Tables As New Dictionary(Of String, Table)(StringComparer.OrdinalIgnoreCase)

        Default Public ReadOnly Property Item(ByVal name As String) As Table
            Get
                If Not m_Tables.ContainsKey(name) Then m_Tables(name) = New Table(name)
                Return m_Tables(name)
            End Get
        End Property
    End Class

    Public Class Table
        Private ReadOnly m_Name As String

        Public Sub New(ByVal name As String)
            m_Name = name
        End Sub

        Public ReadOnly Property Fields(ByVal name As String) As FieldDefinition
            Get
                Return New FieldDefinition() With {.Name = m_Name & "." & name}
            End Get
        End Property
    End Class

    ''' <summary>The subreports by name; a subreport is made when first asked for.</summary>
    Public Class Subreports
        Private ReadOnly m_Reports As New Dictionary(Of String, ReportDocument)(StringComparer.OrdinalIgnoreCase)

        Default Public ReadOnly Property Item(ByVal name As String) As ReportDocument
            Get
                If Not m_Reports.ContainsKey(name) Then m_Reports(name) = New ReportDocument() With {.FileName = name}
                Return m_Reports(name)
            End Get
        End Property

        Friend ReadOnly Property Names As IEnumerable(Of String)
            Get
                Return m_Reports.Keys
            End Get
        End Property
    End Class

    Public Class PrintOptions
        Public Property PrinterName As String = ""
        Public Property PageMargins As PageMargins = New PageMargins()
    End Class

End Namespace
