Option Strict Off
Option Explicit On

''' <summary>
''' Program-wide values. All are fixed except Records_Per_Page, which each instance holds
''' separately.
''' </summary>
Public Class CRMGlobalConstants

    ''' <summary>
    ''' These are exposed through Short properties. With Option Strict Off the narrowing happens at
    ''' run time, so a value above 32767 would throw OverflowException in the getter.
    ''' </summary>
    Private Const NUM_TABLES_MAIN1 As Integer = 2
    Private Const NUM_TABLES_ML1 As Integer = 42
    Private Const NUM_MODULE1 As Integer = 2
    Private Const NUM_REPORT_VARS1 As Integer = 212

    Private Const CRM_LNGName1 As String = "mivelorCRM"

    Private Const APP_SIGN1 As String = "NTCRM"

    ''' <summary>
    ''' Starts at 0 in every new instance until it is set.
    ''' </summary>
    Private Records_Per_Page1 As Short

    Public ReadOnly Property APP_SIGN() As String
        Get
            APP_SIGN = APP_SIGN1
        End Get
    End Property

    ' language/user ini file
    Public ReadOnly Property CRM_LNGName() As String
        Get
            CRM_LNGName = CRM_LNGName1
        End Get
    End Property

    'number of columns of the employee address view (+ ML tables)
    Public ReadOnly Property CRM_NUM_REPORT_VARS() As Integer
        Get
            CRM_NUM_REPORT_VARS = NUM_REPORT_VARS1
        End Get
    End Property

    Public ReadOnly Property CRM_NUM_MODULE() As Short
        Get
            CRM_NUM_MODULE = NUM_MODULE1
        End Get
    End Property

    'number of tables having a link to the main table (not the main table!) and containing multi-language data
    Public ReadOnly Property CRM_NUM_TABLES_ML() As Short
        Get
            CRM_NUM_TABLES_ML = NUM_TABLES_ML1
        End Get
    End Property

    'number of tables containing multi-language data (MLxxx001)
    Public ReadOnly Property CRM_NUM_TABLES_MAIN() As Short
        Get
            CRM_NUM_TABLES_MAIN = NUM_TABLES_MAIN1
        End Get
    End Property

    'Manage paging in the list screens
    Public Property Records_Per_Page() As Short
        Get
            Return Records_Per_Page1
        End Get
        Set(ByVal Value As Short)
            ' No range check: zero or a negative value is stored as given.
            Records_Per_Page1 = Value
        End Set
    End Property
End Class
