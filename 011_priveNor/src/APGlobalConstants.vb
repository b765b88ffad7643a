''' <summary>
''' Holds fixed product values behind read-only properties: table counts, a module count, a report
''' variable count, a language name, an application sign and three customer display modes. Each
''' Private Const is exposed through a Short or String property. APGlobalVars inherits this class,
''' so its instances expose the same values.
''' </summary>
Public Class APGlobalConstants

#Region "Constant Definitions"

    Private Const NUM_TABLES_MAIN1 As Integer = 9
    Private Const NUM_TABLES_ML1 As Integer = 20
    Private Const NUM_MODULE1 As Integer = 6
    Private Const NUM_REPORT_VARS1 As Integer = 130
    Private Const AP_LNGName1 As String = "mivelorAP"
    'constants for checking application sign
    Private Const APP_SIGN1 As String = "APPRO"

    'Display Customers
    Private Const SHOW_CUST_ALL1 As Integer = 1
    ''' <summary>
    ''' Customer display modes are numbered 1 all, 2 blanks, 3 only; declaration order differs from
    ''' numeric order, so compare against the properties rather than by position.
    ''' </summary>
    Private Const SHOW_CUST_ONLY1 As Integer = 3
    Private Const SHOW_CUST_BLANKS1 As Integer = 2

#End Region
#Region "Public Consts for Product"
    Public ReadOnly Property AP_SHOW_CUST_BLANKS() As Short
        Get
            AP_SHOW_CUST_BLANKS = SHOW_CUST_BLANKS1
        End Get
    End Property

    Public ReadOnly Property AP_SHOW_CUST_ONLY() As Short
        Get
            AP_SHOW_CUST_ONLY = SHOW_CUST_ONLY1
        End Get
    End Property


    Public ReadOnly Property AP_SHOW_CUST_ALL() As Short
        Get
            AP_SHOW_CUST_ALL = SHOW_CUST_ALL1
        End Get
    End Property


    ''' <summary>
    ''' Each Integer constant here, the largest being 130, fits in Short, so the implicit narrowing
    ''' in these getters cannot overflow.
    ''' </summary>
    Public ReadOnly Property AP_NUM_REPORT_VARS() As Short
        Get
            AP_NUM_REPORT_VARS = NUM_REPORT_VARS1
        End Get
    End Property

    Public ReadOnly Property AP_APP_SIGN() As String
        Get
            AP_APP_SIGN = APP_SIGN1
        End Get
    End Property

    Public ReadOnly Property AP_LNGName() As String
        Get
            AP_LNGName = AP_LNGName1
        End Get
    End Property

    Public ReadOnly Property AP_NUM_MODULE() As Short
        Get
            AP_NUM_MODULE = NUM_MODULE1
        End Get
    End Property


    Public ReadOnly Property AP_NUM_TABLES_ML() As Short
        Get
            AP_NUM_TABLES_ML = NUM_TABLES_ML1
        End Get
    End Property


    Public ReadOnly Property AP_NUM_TABLES_MAIN() As Short
        Get
            AP_NUM_TABLES_MAIN = NUM_TABLES_MAIN1
        End Get
    End Property

#End Region
End Class
