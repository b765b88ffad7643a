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

    ''' <summary>
    ''' Connection slot of the data layer: 0 is the main catalog, 1 the company catalog.
    ''' </summary>
    Public Enum MDBType
        MDB_AP = 0
        MDBC_AP = 1
    End Enum

    ''' <summary>
    ''' Table numbers of the payables module, counted per catalog from 1 in the order GetTableNames
    ''' lists them.
    ''' </summary>
    Public Enum TablesAPType
        CTF = 1
        MLB001 = 2
        Labels = 3
        UserInfo = 4
        MLCTF = 1
        MLS001 = 2
        MLG004 = 3
        Conditions = 4
        MLK005 = 5
        Reports = 6
        Pay_Centers = 7
        Supplier_Pay_Centers = 8
        MLK005_Info = 9
        Report_Names = 10
        MLB002 = 11
        MLB003 = 12
        Supplier_Advice = 13
        Defaults = 14
        PWHeader = 15
        PWDetails = 16
        FruttInfo = 17
        FruttInfoSplit = 18
        DTAHistory = 19
        ReservedInvoice = 20
        EZAGHistory = 21
        APDocuments = 22
        PAINHistory = 23
        MLAFTPDocuments = 24
    End Enum

    ''' <summary>
    ''' Connection slot written to: the company catalog.
    ''' </summary>
    Public Enum utConnection
        utWrite = 1
    End Enum

    ''' <summary>
    ''' Stock report numbers, as the index GetReportName reads.
    ''' </summary>
    Public Enum enReports
        PriceList = 0
        ItemList = 1
        StockList = 2
        StockCheck = 3
        Variance = 4
        ToOrderList = 5
        StockTransList = 6
        OrderPriceList = 7
        LabelList = 8
        StockCards = 9
        POEntryList = 10
        Quotation = 11
        ReturnList = 12
    End Enum

    ''' <summary>
    ''' Module number a temporary table is made for; 7 is the booking module.
    ''' </summary>
    Public Enum TemporaryTables
        DR00102 = 7
    End Enum

    ''' <summary>
    ''' Grid column alignment, as DataGridViewContentAlignment values (MiddleLeft is 16).
    ''' </summary>
    Public Enum enmColumnAlignment
        COL_LEFT = 16
    End Enum

    ''' <summary>
    ''' Connection slot of the company catalog, where the ledger's tables are.
    ''' </summary>
    Public Enum ProviderTypes
        inntact = 1
    End Enum

End Class
