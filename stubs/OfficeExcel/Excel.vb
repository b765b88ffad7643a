' Stand-in for Microsoft Excel through Microsoft.Office.Interop.Excel. No Excel runs: a workbook
' is one sheet, a grid of cell values, read from and saved to CSV text, so imports and exports
' work on real files.
Imports System.Collections.Generic
Imports System.IO
Imports System.Text

Namespace Microsoft.Office.Interop.Excel

    Public Class Application
        Public ReadOnly Property Workbooks As Workbooks = New Workbooks()
        Public Property Visible As Boolean

        ''' <summary>The cells of the active sheet.</summary>
        Public ReadOnly Property Cells As Range
            Get
                Return Workbooks.Active.ActiveSheet.Cells
            End Get
        End Property

        ''' <summary>
        ''' Quit does nothing here; in Excel it closes the application.
        ''' </summary>
        Public Sub Quit()
        End Sub
    End Class

    Public Class ApplicationClass
        Inherits Application
    End Class

    Public Class Workbooks
        Friend Property Active As Workbook

        Public Function Add(ByVal template As Object) As Workbook
            Active = New Workbook()
            Return Active
        End Function

        ''' <summary>Reads the file as CSV text (comma or semicolon separated).</summary>
        Public Function Open(ByVal fileName As String, ParamArray ByVal options() As Object) As Workbook
            ' Only CSV text is read and the options are ignored, while Excel also opens its own
            ' workbook formats.
            Active = New Workbook()
            Active.ActiveSheet.Load(File.ReadAllLines(fileName))
            Return Active
        End Function
    End Class

    Public Class Workbook
        Public ReadOnly Property ActiveSheet As Worksheet = New Worksheet()

        Public ReadOnly Property Worksheets(ByVal index As Object) As Worksheet
            Get
                If If(TypeOf index Is String, String.Equals(CStr(index), ActiveSheet.Name, StringComparison.OrdinalIgnoreCase), CInt(index) = 1) Then Return ActiveSheet
                Throw New ArgumentException("No worksheet " & CStr(index))
            End Get
        End Property

        ''' <summary>Writes the sheet as CSV text.</summary>
        Public Sub SaveAs(ByVal fileName As Object, ParamArray ByVal options() As Object)
            ' The sheet is always written as comma-separated text, whatever file format the
            ' options ask for.
            File.WriteAllLines(CStr(fileName), ActiveSheet.Save())
        End Sub

        Public Sub Close(ParamArray ByVal options() As Object)
        End Sub
    End Class

    Public Class Worksheet
        Friend ReadOnly Values As New Dictionary(Of Long, Object)

        Friend ReadOnly Name As String = "Sheet1"
        Public ReadOnly Property Cells As Range
        Public ReadOnly Property Columns As Range

        Public Sub New()
            Cells = New Range(Me, 0, 0)
            ' Columns is the same range as Cells, not a range of whole columns as in Excel.
            Columns = Cells
        End Sub

        Private Shared Function Key(ByVal row As Integer, ByVal col As Integer) As Long
            Return CLng(row) << 32 Or col
        End Function

        Friend Property Value(ByVal row As Integer, ByVal col As Integer) As Object
            Get
                Dim v As Object = Nothing
                Values.TryGetValue(Key(row, col), v)
                Return v
            End Get
            Set(v As Object)
                Values(Key(row, col)) = v
            End Set
        End Property

        Friend Sub Load(ByVal lines() As String)
            Dim sep As Char = If(lines.Length > 0 AndAlso lines(0).Split(";"c).Length > lines(0).Split(","c).Length, ";"c, ","c)
            For r As Integer = 0 To lines.Length - 1
                Dim c As Integer = 0
                Dim cell As New StringBuilder()
                Dim quoted As Boolean = False
                Dim line As String = lines(r)
                For i As Integer = 0 To line.Length
                    If i = line.Length OrElse (line(i) = sep AndAlso Not quoted) Then
                        c += 1
                        ' Every cell stays a string, while Excel turns numeric CSV fields into
                        ' numbers. Empty fields store no value.
                        If cell.Length > 0 Then Value(r + 1, c) = cell.ToString()
                        cell.Clear()
                    ElseIf line(i) = """"c Then
                        If quoted AndAlso i + 1 < line.Length AndAlso line(i + 1) = """"c Then
                            cell.Append(""""c)
                            i += 1
                        Else
                            quoted = Not quoted
                        End If
                    Else
                        cell.Append(line(i))
                    End If
                Next
            Next
        End Sub

        Friend Function Save() As List(Of String)
            Dim rows As Integer = 0, cols As Integer = 0
            For Each k As Long In Values.Keys
                rows = Math.Max(rows, CInt(k >> 32))
                cols = Math.Max(cols, CInt(k And &HFFFFFFFFL))
            Next
            Dim lines As New List(Of String)
            For r As Integer = 1 To rows
                Dim cells As New List(Of String)
                For c As Integer = 1 To cols
                    Dim s As String = Convert.ToString(Value(r, c))
                    If s.IndexOfAny({","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then s = """" & s.Replace("""", """""") & """"
                    cells.Add(s)
                Next
                lines.Add(String.Join(",", cells))
            Next
            Return lines
        End Function
    End Class

    ''' <summary>The cells of a sheet (row and column 0), or one cell of it.</summary>
    Public Class Range
        Private ReadOnly m_Sheet As Worksheet
        Private ReadOnly m_Row As Integer
        Private ReadOnly m_Col As Integer

        Friend Sub New(ByVal sheet As Worksheet, ByVal row As Integer, ByVal col As Integer)
            m_Sheet = sheet
            m_Row = row
            m_Col = col
        End Sub

        ''' <summary>Reading gives the cell (1-based); writing sets its value.</summary>
        Default Public Property Item(ByVal row As Integer, ByVal col As Integer) As Object
            Get
                Return New Range(m_Sheet, row, col)
            End Get
            Set(value As Object)
                m_Sheet.Value(row, col) = value
            End Set
        End Property

        Public ReadOnly Property Value As Object
            Get
                Return m_Sheet.Value(m_Row, m_Col)
            End Get
        End Property

        ''' <summary>Column widths don't exist in CSV text.</summary>
        Public Function AutoFit() As Object
            ' AutoFit changes nothing here; Excel fits the column widths to their contents.
            Return Nothing
        End Function
    End Class

    Public Enum XlSaveAsAccessMode
        xlNoChange
    End Enum

End Namespace
