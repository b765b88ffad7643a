' Keeps the module's fixed counts, names and customer-listing modes as private constants. Each is
' returned through a read-only instance property, so callers can read them but never change them
' at run time.
Option Strict Off
Option Explicit On
'****************************************
'--- Public Constants
'***************************************
''' <summary>
''' Constants are exposed through instance properties, so ARGlobalVars inherits them and one object
''' serves both constants and session values.
''' </summary>
Public Class ARGlobalConstants
    ''' <summary>
    ''' The AR_NUM_* properties return these counts as Short; each fits well within that range, so
    ''' the conversion cannot overflow.
    ''' </summary>
    Private Const NUM_TABLES_MAIN1 As Integer = 6
    Private Const NUM_TABLES_ML1 As Integer = 18
    Private Const NUM_MODULE1 As Integer = 5
    Private Const NUM_REPORT_VARS1 As Integer = 113
    Private Const AR_LNGName1 As String = "mivelorAR"
    Private Const APP_SIGN1 As String = "ARPRO"
    '--- Listing of customers
    Private Const SHOW_CUST_ALL1 As Integer = 1       '= List all customer 
    Private Const SHOW_CUST_BLANKS1 As Integer = 2    '= List only customer with missing receivable account
    Private Const SHOW_CUST_ONLY1 As Integer = 3      '= List only customer with active customer type
    '-------------------------------------------------------------------------------
    '****************************************
    '--- Public Properties
    '***************************************
    Public ReadOnly Property NUM_MODULE() As String
        Get
            ' The property is declared As String, so Option Strict Off turns the integer into
            ' text: NUM_MODULE gives "5" while AR_NUM_MODULE gives the number 5.
            NUM_MODULE = NUM_MODULE1
        End Get
    End Property
    Public ReadOnly Property SHOW_CUST_ALL() As String
        Get
            ' The three listing modes also come back as text: "1", "2" and "3" rather than
            ' integers.
            SHOW_CUST_ALL = SHOW_CUST_ALL1
        End Get
    End Property
    Public ReadOnly Property SHOW_CUST_BLANKS() As String
        Get
            SHOW_CUST_BLANKS = SHOW_CUST_BLANKS1
        End Get
    End Property
    Public ReadOnly Property SHOW_CUST_ONLY() As String
        Get
            SHOW_CUST_ONLY = SHOW_CUST_ONLY1
        End Get
    End Property
    Public ReadOnly Property APP_SIGN() As String
        Get
            APP_SIGN = APP_SIGN1
        End Get
    End Property
    Public ReadOnly Property AR_LNGName() As String
        Get
            AR_LNGName = AR_LNGName1
        End Get
    End Property
    Public ReadOnly Property AR_NUM_REPORT_VARS() As Short
        Get
            AR_NUM_REPORT_VARS = NUM_REPORT_VARS1
        End Get
    End Property

    Public ReadOnly Property AR_NUM_MODULE() As Short
        Get
            ' Same module count as NUM_MODULE, but as a number, for arithmetic or numeric
            ' comparison.
            AR_NUM_MODULE = NUM_MODULE1
        End Get
    End Property

    Public ReadOnly Property AR_NUM_TABLES_ML() As Short
        Get
            AR_NUM_TABLES_ML = NUM_TABLES_ML1
        End Get
    End Property

    Public ReadOnly Property AR_NUM_TABLES_MAIN() As Short
        Get
            AR_NUM_TABLES_MAIN = NUM_TABLES_MAIN1
        End Get
    End Property

End Class
