Option Explicit On
Public Class innGlobal
    ''' <summary>
    ''' Members start at 1, so a Providers variable left at its default of 0 matches no provider.
    ''' </summary>
    Public Enum Providers
        Odbc = 1
        OleDb = 2
        SqlClient = 3
        OracleClient = 4
        MySql = 5
    End Enum

    ''' <summary>
    ''' Codes start at 1, so a value of 0 matches no error code.
    ''' </summary>
    Public Enum ErrorCode
        RecordAlreadyExists = 1
        RecordHasBeenDeleted = 2 ' Record Has Been Deleted by another user 
        EntryRequired = 3 ' Field Value Entry required
    End Enum

    ''' <summary>
    ''' Assignment copies the structure, but the copies still share the same Fields, Indexes and
    ''' BitDefault arrays.
    ''' </summary>
    Public Structure TableType
        ' Structure to Hold a Table
        ' Data
        Dim Name As String
        ''' <summary>
        ''' Nothing until sized with ReDim.
        ''' </summary>
        Dim Fields() As FieldType
        Dim Indexes() As IndexType
        Dim SetDefault As Boolean
        Dim BitDefault() As String
    End Structure

    Public Structure FieldType
        ' Structure to hold a field
        Dim Name As String
        Dim Type As Int32
        Dim Len As Long
        Dim AuotoInc As Boolean
    End Structure

    Public Structure IndexType
        ' Structure to hold an Index
        Dim Name As String
        Dim Fields() As FieldType
        Dim IndexNulls As Boolean
        Dim PrimaryKey As Boolean
    End Structure

    Public Structure GridColumns
        Dim ColumnDatafield As String
        Dim ColumnName As String
        Dim ColumnWidth As Double
        Dim ColumnFormat As String
        Dim ColumnAlignment As Int32
    End Structure

    Public Structure utField
        Dim Name As String
        Dim Value As String
        Dim bNum As Boolean
        Dim AutoInc As Boolean
        Dim Validate As Boolean
        Dim Err As Int32
        Dim Label As Object
        Dim Textbox As Object
    End Structure

    Public Structure ReportVarType
        Dim Variable As String
        Dim Field As String
    End Structure

End Class
