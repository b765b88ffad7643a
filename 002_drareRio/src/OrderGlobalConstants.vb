''' <summary>
''' Holds fixed order-processing values as private constants and exposes each through a read-only
''' property, so callers read them from an instance of this class. The values fall into order status
''' codes spaced in tens, single-bit document flags, table and module counts, and display option
''' codes. COMPANY_VARS and NUM_REPORT_VARS return Short, and every other property is declared
''' String, so a numeric constant reaches the caller as its decimal text through implicit
''' conversion. Nothing here changes state, so the properties can be read in any order.
''' </summary>
Public Class OrderGlobalConstants
    ''' <summary>
    ''' Order status codes: ten values from 10 to 90 in steps of ten, plus 25 and 55 placed between
    ''' their neighbours, so no two share a value.
    ''' </summary>
    Private Const ORDER_ENTERED1 As Integer = 10
    Private Const ORDER_QTN_PRINTED1 As Integer = 20
    Private Const ORDER_AGRMNT_PRINTED1 As Integer = 25
    Private Const ORDER_CON_PRINTED1 As Integer = 30
    Private Const ORDER_PARTDEL_PRINTED1 As Integer = 40
    Private Const ORDER_ALLDEL_PRINTED1 As Integer = 50
    Private Const ORDER_PARTINV_PRINTED1 As Integer = 60
    Private Const ORDER_ALLINVCRN_PRINTED1 As Integer = 70
    Private Const ORDER_BOOKED1 As Integer = 80
    Private Const ORDER_CLOSE_ORDER1 As Integer = 90
    Private Const ORDER_PROFORMA_PRINTED1 As Integer = 55
    ''' <summary>
    ''' Document flags are powers of two from 1 to 128, so each occupies its own bit and any sum
    ''' splits back uniquely; for example 18 can only be DEL_NEW (2) with INV_PRINTED (16).
    ''' </summary>
    Private Const ORDER_DEL_NEW1 As Integer = 2
    Private Const ORDER_DEL_PRINTED1 As Integer = 4
    Private Const ORDER_INV_READY1 As Integer = 8
    Private Const ORDER_INV_PRINTED1 As Integer = 16
    Private Const ORDER_CRN_PRINTED1 As Integer = 32
    Private Const ORDER_BK_READY1 As Integer = 64
    Private Const ORDER_BK_OK1 As Integer = 128
    Private Const ORDER_DOC_PRINTED1 As Integer = 1
    Private Const MODULE_NUMBER1 As Integer = 4
    ''' <summary>
    ''' UpdateAddressOpenQuotations writes this same text literally into Entered By and does not
    ''' read this constant, so changing one leaves the other as it is.
    ''' </summary>
    Private Const APP_SIGN1 As String = "NTORDPRO"
    ''' <summary>
    ''' Declared Double although the value is whole; APP_DVR hands it back as the text "103".
    ''' </summary>
    Private Const APP_DVR1 As Double = 103
    Private Const NUM_TABLES_MAIN1 As Integer = 5
    Private Const NUM_TABLES_ML1 As Integer = 85
    Private Const RETRY_TIMES1 As Integer = 3
    Private Const LIST_CHAR_WIDTH1 As Integer = 8
    Private Const NUM_ORDERS_MAX1 As Integer = 1000
    Private Const NUM_MODULE1 As Integer = 4
    Private Const COMPANY_VARS1 As Integer = 9
    Private Const CUSTOMER_VARS1 As Integer = 9
    Private Const ORDERDETAILS1 As Integer = 23
    Private Const INVOICEDETAILS1 As Integer = 9
    Private Const INVOICEDETAILSB1 As Integer = 8
    Private Const ADDRESS_VARS1 As Integer = 29
    ''' <summary>
    ''' Three display option codes, 1, 2 and 3, one for each SHOW_CUST_ property, and each is
    ''' returned as text such as "2".
    ''' </summary>
    Private Const SHOW_CUST_ALL1 As Integer = 1
    Private Const SHOW_CUST_BLANKS1 As Integer = 2
    Private Const SHOW_CUST_ONLY1 As Integer = 3
    Private Const Order_LNGName1 As String = "mivelorOrder"
    Private Const NUM_REPORT_VARS1 As Integer = 250

    ''' <summary>
    ''' Returns 9 as a Short; the Integer constant narrows without overflow because 9 lies inside
    ''' the Short range.
    ''' </summary>
    Public ReadOnly Property COMPANY_VARS() As Short
        Get
            COMPANY_VARS = COMPANY_VARS1
        End Get
    End Property
    ''' <summary>
    ''' Also Short, and 250 is well within the Short range of -32768 to 32767.
    ''' </summary>
    Public ReadOnly Property NUM_REPORT_VARS() As Short
        Get
            NUM_REPORT_VARS = NUM_REPORT_VARS1
        End Get
    End Property
    Public ReadOnly Property Order_LNGName() As String
        Get
            Order_LNGName = Order_LNGName1
        End Get
    End Property

    ''' <summary>
    ''' Declared String, so the Integer 9 comes back as "9", and callers that compare it with a
    ''' number rely on conversion back from text.
    ''' </summary>
    Public ReadOnly Property CUSTOMER_VARS() As String
        Get
            CUSTOMER_VARS = CUSTOMER_VARS1
        End Get
    End Property
    Public ReadOnly Property ORDERDETAILS() As String
        Get
            ORDERDETAILS = ORDERDETAILS1
        End Get
    End Property
    Public ReadOnly Property INVOICEDETAILS() As String
        Get
            INVOICEDETAILS = INVOICEDETAILS1
        End Get
    End Property
    Public ReadOnly Property INVOICEDETAILSB() As String
        Get
            INVOICEDETAILSB = INVOICEDETAILSB1
        End Get
    End Property
    Public ReadOnly Property ADDRESS_VARS() As String
        Get
            ADDRESS_VARS = ADDRESS_VARS1
        End Get
    End Property
    Public ReadOnly Property SHOW_CUST_ALL() As String
        Get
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

    ''' <summary>
    ''' Returns "85"; NUM_TABLES_MAIN further down returns "5" the same way.
    ''' </summary>
    Public ReadOnly Property NUM_TABLES_ML() As String
        Get
            NUM_TABLES_ML = NUM_TABLES_ML1
        End Get
    End Property
    Public ReadOnly Property RETRY_TIMES() As String
        Get
            RETRY_TIMES = RETRY_TIMES1
        End Get
    End Property
    Public ReadOnly Property LIST_CHAR_WIDTH() As String
        Get
            LIST_CHAR_WIDTH = LIST_CHAR_WIDTH1
        End Get
    End Property
    ''' <summary>
    ''' Returns "1000", which sorts before "999" when compared as text, so numeric use needs a
    ''' conversion first.
    ''' </summary>
    Public ReadOnly Property NUM_ORDERS_MAX() As String
        Get
            NUM_ORDERS_MAX = NUM_ORDERS_MAX1
        End Get
    End Property
    Public ReadOnly Property NUM_MODULE() As String
        Get
            NUM_MODULE = NUM_MODULE1
        End Get
    End Property
    Public ReadOnly Property NUM_TABLES_MAIN() As String
        Get
            NUM_TABLES_MAIN = NUM_TABLES_MAIN1
        End Get
    End Property
    ''' <summary>
    ''' The Double 103 converts to "103" with no decimal part because the value is whole.
    ''' </summary>
    Public ReadOnly Property APP_DVR() As String
        Get
            APP_DVR = APP_DVR1
        End Get
    End Property
    Public ReadOnly Property APP_SIGN() As String
        Get
            APP_SIGN = APP_SIGN1
        End Get
    End Property
    ''' <summary>
    ''' Returns "2"; as text the flags cannot be combined with bitwise Or until they are converted
    ''' back to Integer.
    ''' </summary>
    Public ReadOnly Property ORDER_DEL_NEW() As String
        Get
            ORDER_DEL_NEW = ORDER_DEL_NEW1 'delivery in MLA001
        End Get
    End Property
    Public ReadOnly Property ORDER_DEL_PRINTED() As String
        Get
            ORDER_DEL_PRINTED = ORDER_DEL_PRINTED1 'delivery in MLA001
        End Get
    End Property
    Public ReadOnly Property ORDER_INV_READY() As String
        Get
            ORDER_INV_READY = ORDER_INV_READY1   'invoice in MLA001
        End Get
    End Property
    Public ReadOnly Property ORDER_INV_PRINTED() As String
        Get
            ORDER_INV_PRINTED = ORDER_INV_PRINTED1  'invoice in MLA001
        End Get
    End Property
    Public ReadOnly Property ORDER_CRN_PRINTED() As String
        Get
            ORDER_CRN_PRINTED = ORDER_CRN_PRINTED1   'cred note in MLA001
        End Get
    End Property
    Public ReadOnly Property ORDER_BK_READY() As String
        Get
            ORDER_BK_READY = ORDER_BK_READY1           'book in MLA001
        End Get
    End Property
    Public ReadOnly Property ORDER_BK_OK() As String
        Get
            ORDER_BK_OK = ORDER_BK_OK1           'book in MLA001
        End Get
    End Property
    Public ReadOnly Property ORDER_DOC_PRINTED() As String
        Get
            ' Value 1 is the lowest bit and the only odd flag, so value Mod 2 isolates it in a
            ' combined Integer.
            ORDER_DOC_PRINTED = ORDER_DOC_PRINTED1		'generated in MLA001
        End Get
    End Property
    Public ReadOnly Property MODULE_NUMBER() As String
        Get
            MODULE_NUMBER = MODULE_NUMBER1
        End Get
    End Property

    ''' <summary>
    ''' Returns "55", which lies numerically between ORDER_ALLDEL_PRINTED at 50 and
    ''' ORDER_PARTINV_PRINTED at 60.
    ''' </summary>
    Public ReadOnly Property ORDER_PROFORMA_PRINTED() As String
        Get
            ORDER_PROFORMA_PRINTED = ORDER_PROFORMA_PRINTED1
        End Get
    End Property
    Public ReadOnly Property ORDER_CLOSE_ORDER() As String
        Get
            ORDER_CLOSE_ORDER = ORDER_CLOSE_ORDER1
        End Get
    End Property
    Public ReadOnly Property ORDER_BOOKED() As String
        Get
            ' Returns "80", one step of ten below ORDER_CLOSE_ORDER at 90.
            ORDER_BOOKED = ORDER_BOOKED1  'order closed
        End Get
    End Property
    Public ReadOnly Property ORDER_ALLINVCRN_PRINTED() As String
        Get
            ORDER_ALLINVCRN_PRINTED = ORDER_ALLINVCRN_PRINTED1
        End Get
    End Property
    Public ReadOnly Property ORDER_PARTINV_PRINTED() As String
        Get
            ORDER_PARTINV_PRINTED = ORDER_PARTINV_PRINTED1
        End Get
    End Property
    Public ReadOnly Property ORDER_ALLDEL_PRINTED() As String
        Get
            ORDER_ALLDEL_PRINTED = ORDER_ALLDEL_PRINTED1
        End Get
    End Property
    Public ReadOnly Property ORDER_PARTDEL_PRINTED() As String
        Get
            ORDER_PARTDEL_PRINTED = ORDER_PARTDEL_PRINTED1
        End Get
    End Property
    Public ReadOnly Property ORDER_CON_PRINTED() As String
        Get
            ORDER_CON_PRINTED = ORDER_CON_PRINTED1
        End Get
    End Property
    Public ReadOnly Property ORDER_AGRMNT_PRINTED() As String
        Get
            ORDER_AGRMNT_PRINTED = ORDER_AGRMNT_PRINTED1
        End Get
    End Property
    Public ReadOnly Property ORDER_QTN_PRINTED() As String
        Get
            ORDER_QTN_PRINTED = ORDER_QTN_PRINTED1 'quotation printed
        End Get
    End Property
    Public ReadOnly Property ORDER_ENTERED() As String
        Get
            ORDER_ENTERED = ORDER_ENTERED1 'order entered
        End Get
    End Property

End Class
