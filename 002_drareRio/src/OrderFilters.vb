''' <summary>
''' Holds the order list settings in two groups: the Orders filter fields, which ClearFilters
''' resets, and the selection values, which ClearValues resets. Advances, Payments, Disable, Name,
''' Currency, SortBy, ListShown and SelectedData are reset by neither method and keep their values
''' until set again.
''' </summary>
Public Class OrderFilters

    'Orders
    Private dDateFrom1 As String
    ''' <summary>
    ''' The order date range is held as text, not as Date, so nothing in this class parses or checks
    ''' it. The document date range further down is held as Double instead.
    ''' </summary>
    Private dDateTo1 As String
    ''' <summary>
    ''' Each From/To pair is stored exactly as given. Nothing in this class checks that From is not
    ''' above To, or swaps the two.
    ''' </summary>
    Private nOrderNrFrom1 As Integer
    ''' <summary>
    ''' Zero is what ClearFilters writes to every numeric bound in this group, and it is also the
    ''' value a new instance starts with. A zero bound therefore reads the same whether it was
    ''' cleared or never set.
    ''' </summary>
    Private nOrderNrTo1 As Integer
    Private nInvoiceNrFrom1 As Integer
    Private nInvoiceNrTo1 As Integer
    Private nSalesmanFrom1 As Integer
    Private nSalesmanTo1 As Integer
    ''' <summary>
    ''' These hold single values, not From/To pairs, so they have no partner bound to compare
    ''' against. ClearFilters sets both to 0.
    ''' </summary>
    Private nObject1 As Integer
    ''' <summary>
    ''' This customer number is kept apart from lCusnum in the selection group. Setting nCustNr
    ''' leaves lCusnum1 unchanged, and each reset method clears only its own one.
    ''' </summary>
    Private nCustNr1 As Integer
    Private bClosedAkonto1 As Boolean
    ''' <summary>
    ''' The String fields of this group are the two order dates, the status and the text bounds.
    ''' They start as Nothing and hold empty text only after ClearFilters has run.
    ''' </summary>
    Private sStatus1 As String
    Private lOldDelFrom1 As Integer
    Private lOldDelTo1 As Integer
    ''' <summary>
    ''' Any Short value is stored here. Nothing in this class limits it to a fixed set of options,
    ''' and ClearFilters sets it to 0.
    ''' </summary>
    Private nOldDocDateOption1 As Short
    ''' <summary>
    ''' Document dates are Double, unlike the String dates above, and ClearFilters sets them to 0.
    ''' </summary>
    Private dOldDocDateFrom1 As Double
    ''' <summary>
    ''' A cleared bound here is the number 0, not empty text. A test for an unset document date must
    ''' compare with 0, while a test on the order dates compares with text.
    ''' </summary>
    Private dOldDocDateTo1 As Double
    ''' <summary>
    ''' This flag starts as False and ClearFilters sets it back to False, so a cleared instance
    ''' cannot be told apart from a new one by this field.
    ''' </summary>
    Private bOldNotReadyToBook1 As Boolean
    ''' <summary>
    ''' Every lOld numeric field is declared Integer (32-bit), so the l prefix does not mean Long in
    ''' this group.
    ''' </summary>
    Private lOldDeladnum1 As Integer
    Private lOldSalesFrom1 As Integer
    Private lOldSalesTo1 As Integer
    Private lOldQuoteFrom1 As Integer
    Private lOldQuoteTo1 As Integer
    Private lOldConfFrom1 As Integer
    Private lOldConfTo1 As Integer
    Private lOldCRNFrom1 As Integer
    Private lOldCRNTo1 As Integer
    ''' <summary>
    ''' These ranges are text. Compared as text, "9" sorts after "10", so numeric-looking values do
    ''' not order as numbers.
    ''' </summary>
    Private sOldPurFrom1 As String
    Private sOldPurTo1 As String
    Private sOldORFrom1 As String
    Private sOldORTo1 As String
    Private sOldOR2From1 As String
    Private sOldOR2To1 As String
    Private sOldItemNrFrom1 As String
    Private sOldItemNrTo1 As String
    ''' <summary>
    ''' This invoice number pair is separate from nInvoiceNrFrom1 and nInvoiceNrTo1. Setting one
    ''' pair does not change the other, and ClearFilters zeroes both.
    ''' </summary>
    Private lOldInvNumFrom1 As Integer
    Private lOldInvNumTo1 As Integer
    Private sOldSerialnumFrom1 As String
    Private sOldSerialnumTo1 As String
    ''' <summary>
    ''' bDesc1 and nSort1 are read and written only through bDesc and nSort, and ClearFilters resets
    ''' them together at the end of its body.
    ''' </summary>
    Private bDesc1 As Boolean           'sort desc
    Private nSort1 As Short             'sort field

    ''' <summary>
    ''' The selection numbers are Long (64-bit) while the Orders filter numbers are Integer
    ''' (32-bit). Copying a value above 2,147,483,647 from this group into an Integer property
    ''' raises OverflowException under the default overflow checks.
    ''' </summary>
    Private lCusnum As Long
    ''' <summary>
    ''' These selection dates are text, like dDateFrom1 and dDateTo1, but they are separate fields.
    ''' ClearValues empties these two and ClearFilters leaves them alone.
    ''' </summary>
    Private sFromDate As String
    Private sToDate As String
    ''' <summary>
    ''' These two Long pairs are independent. ClearValues sets all four to 0, and nothing in the
    ''' class links lFromNr to lIntFromNr.
    ''' </summary>
    Private lFromNr As Long
    Private lToNr As Long
    Private lIntFromNr As Long
    Private lIntToNr As Long
    ''' <summary>
    ''' Each Boolean in this block is False on a new instance and False again after ClearValues, so
    ''' False never shows whether a reset took place.
    ''' </summary>
    Private bBookedOption As Boolean
    Private bClosedOption As Boolean
    Private bInvoice As Boolean
    Private bNote As Boolean
    Private bPayment As Boolean
    Private bAdvance As Boolean
    Private bPartial As Boolean
    ''' <summary>
    ''' bShortname, bZip and bPlace each sit beside the text field of the same name. ClearValues
    ''' resets each flag and its text together, to False and empty text.
    ''' </summary>
    Private bShortname As Boolean
    Private bZip As Boolean
    Private bPlace As Boolean
    Private sShortname As String
    ''' <summary>
    ''' sName, sCurrency and sSort are declared among the selection fields, but ClearValues does not
    ''' reset them. Name, Currency and SortBy keep their values across that call.
    ''' </summary>
    Private sName As String
    Private sCurrency As String
    Private sSort As String
    Private sZip As String
    Private sPlace As String
    ''' <summary>
    ''' ClearValues writes False here, the same value a new instance starts with.
    ''' </summary>
    Private bAppend As Boolean 'False
    Private sAppend1 As String
    Private sAppend2 As String
    ''' <summary>
    ''' These two indexes are Long and can hold negative values. ClearValues sets them to -1.
    ''' </summary>
    Private lIndex1 As Long
    Private lIndex2 As Long
    ''' <summary>
    ''' Only the ListShown property reads or writes this flag. Neither reset method changes it.
    ''' </summary>
    Private bListShown As Boolean

    ''' <summary>
    ''' Neither ClearFilters nor ClearValues touches these three fields.
    ''' </summary>
    Private Advance1 As String
    Private Payments1 As String
    Private bDisable1 As Boolean

    ''' <summary>
    ''' Within the class, only the SelectedData property reads or writes this field.
    ''' </summary>
    Private sSelectedData As String

    'Orders
    Public Property nSort() As Short
        Get
            ' nSort is a Short, so it holds only -32768 to 32767.
            nSort = nSort1
        End Get
        Set(ByVal Value As Short)
            nSort1 = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting bDesc after ClearFilters overrides the True that ClearFilters writes. The last
    ''' write, whether from ClearFilters or the setter, wins.
    ''' </summary>
    Public Property bDesc() As Boolean
        Get
            bDesc = bDesc1
        End Get
        Set(ByVal Value As Boolean)
            bDesc1 = Value
        End Set
    End Property
    ''' <summary>
    ''' These are text, like the other serial, item, OR and purchase bounds.
    ''' </summary>
    Public Property sOldSerialnumTo() As String
        Get
            sOldSerialnumTo = sOldSerialnumTo1
        End Get
        Set(ByVal Value As String)
            sOldSerialnumTo1 = Value
        End Set
    End Property
    Public Property sOldSerialnumFrom() As String
        Get
            sOldSerialnumFrom = sOldSerialnumFrom1
        End Get
        Set(ByVal Value As String)
            sOldSerialnumFrom1 = Value
        End Set
    End Property
    Public Property lOldInvNumTo() As Integer
        Get
            lOldInvNumTo = lOldInvNumTo1
        End Get
        Set(ByVal Value As Integer)
            lOldInvNumTo1 = Value
        End Set
    End Property
    Public Property lOldInvNumFrom() As Integer
        Get
            lOldInvNumFrom = lOldInvNumFrom1
        End Get
        Set(ByVal Value As Integer)
            lOldInvNumFrom1 = Value
        End Set
    End Property
    Public Property sOldItemNrTo() As String
        Get
            sOldItemNrTo = sOldItemNrTo1
        End Get
        Set(ByVal Value As String)
            sOldItemNrTo1 = Value
        End Set
    End Property
    Public Property sOldItemNrFrom() As String
        Get
            sOldItemNrFrom = sOldItemNrFrom1
        End Get
        Set(ByVal Value As String)
            sOldItemNrFrom1 = Value
        End Set
    End Property
    Public Property sOldOR2To() As String
        Get
            sOldOR2To = sOldOR2To1
        End Get
        Set(ByVal Value As String)
            sOldOR2To1 = Value
        End Set
    End Property
    Public Property sOldOR2From() As String
        Get
            sOldOR2From = sOldOR2From1
        End Get
        Set(ByVal Value As String)
            sOldOR2From1 = Value
        End Set
    End Property
    Public Property sOldORTo() As String
        Get
            sOldORTo = sOldORTo1
        End Get
        Set(ByVal Value As String)
            sOldORTo1 = Value
        End Set
    End Property
    Public Property sOldORFrom() As String
        Get
            sOldORFrom = sOldORFrom1
        End Get
        Set(ByVal Value As String)
            sOldORFrom1 = Value
        End Set
    End Property
    Public Property sOldPurTo() As String
        Get
            sOldPurTo = sOldPurTo1
        End Get
        Set(ByVal Value As String)
            sOldPurTo1 = Value
        End Set
    End Property
    Public Property sOldPurFrom() As String
        Get
            sOldPurFrom = sOldPurFrom1
        End Get
        Set(ByVal Value As String)
            sOldPurFrom1 = Value
        End Set
    End Property
    Public Property lOldCRNTo() As Integer
        Get
            lOldCRNTo = lOldCRNTo1
        End Get
        Set(ByVal Value As Integer)
            lOldCRNTo1 = Value
        End Set
    End Property
    Public Property lOldCRNFrom() As Integer
        Get
            lOldCRNFrom = lOldCRNFrom1
        End Get
        Set(ByVal Value As Integer)
            lOldCRNFrom1 = Value
        End Set
    End Property
    Public Property lOldConfTo() As Integer
        Get
            lOldConfTo = lOldConfTo1
        End Get
        Set(ByVal Value As Integer)
            lOldConfTo1 = Value
        End Set
    End Property
    Public Property lOldConfFrom() As Integer
        Get
            lOldConfFrom = lOldConfFrom1
        End Get
        Set(ByVal Value As Integer)
            lOldConfFrom1 = Value
        End Set
    End Property
    Public Property lOldQuoteTo() As Integer
        Get
            lOldQuoteTo = lOldQuoteTo1
        End Get
        Set(ByVal Value As Integer)
            lOldQuoteTo1 = Value
        End Set
    End Property
    Public Property lOldQuoteFrom() As Integer
        Get
            lOldQuoteFrom = lOldQuoteFrom1
        End Get
        Set(ByVal Value As Integer)
            lOldQuoteFrom1 = Value
        End Set
    End Property
    Public Property lOldSalesTo() As Integer
        Get
            lOldSalesTo = lOldSalesTo1
        End Get
        Set(ByVal Value As Integer)
            lOldSalesTo1 = Value
        End Set
    End Property
    Public Property lOldSalesFrom() As Integer
        Get
            lOldSalesFrom = lOldSalesFrom1
        End Get
        Set(ByVal Value As Integer)
            lOldSalesFrom1 = Value
        End Set
    End Property
    Public Property lOldDeladnum() As Integer
        Get
            lOldDeladnum = lOldDeladnum1
        End Get
        Set(ByVal Value As Integer)
            lOldDeladnum1 = Value
        End Set
    End Property
    Public Property bOldNotReadyToBook() As Boolean
        Get
            bOldNotReadyToBook = bOldNotReadyToBook1
        End Get
        Set(ByVal Value As Boolean)
            bOldNotReadyToBook1 = Value
        End Set
    End Property
    ''' <summary>
    ''' Any Double is accepted, including fractions and negative numbers, and the getter returns it
    ''' unchanged.
    ''' </summary>
    Public Property dOldDocDateTo() As Double
        Get
            dOldDocDateTo = dOldDocDateTo1
        End Get
        Set(ByVal Value As Double)
            dOldDocDateTo1 = Value
        End Set
    End Property
    Public Property dOldDocDateFrom() As Double
        Get
            dOldDocDateFrom = dOldDocDateFrom1
        End Get
        Set(ByVal Value As Double)
            dOldDocDateFrom1 = Value
        End Set
    End Property
    ''' <summary>
    ''' The setter accepts any Short, and the getter returns exactly what was stored, with no
    ''' mapping.
    ''' </summary>
    Public Property nOldDocDateOption() As Short
        Get
            nOldDocDateOption = nOldDocDateOption1
        End Get
        Set(ByVal Value As Short)
            nOldDocDateOption1 = Value
        End Set
    End Property
    Public Property lOldDelTo() As Integer
        Get
            lOldDelTo = lOldDelTo1
        End Get
        Set(ByVal Value As Integer)
            lOldDelTo1 = Value
        End Set
    End Property
    Public Property lOldDelFrom() As Integer
        Get
            lOldDelFrom = lOldDelFrom1
        End Get
        Set(ByVal Value As Integer)
            lOldDelFrom1 = Value
        End Set
    End Property
    ''' <summary>
    ''' The status is kept as text. The status codes in OrderGlobalConstants are also returned as
    ''' text, for example "10".
    ''' </summary>
    Public Property sStatus() As String
        Get
            sStatus = sStatus1
        End Get
        Set(ByVal Value As String)
            sStatus1 = Value
        End Set
    End Property
    Public Property bClosedAkonto() As Boolean
        Get
            bClosedAkonto = bClosedAkonto1
        End Get
        Set(ByVal Value As Boolean)
            bClosedAkonto1 = Value
        End Set
    End Property
    Public Property nCustNr() As Integer
        Get
            nCustNr = nCustNr1
        End Get
        Set(ByVal Value As Integer)
            nCustNr1 = Value
        End Set
    End Property
    Public Property nObject() As Integer
        Get
            nObject = nObject1
        End Get
        Set(ByVal Value As Integer)
            nObject1 = Value
        End Set
    End Property
    Public Property nSalesmanTo() As Integer
        Get
            nSalesmanTo = nSalesmanTo1
        End Get
        Set(ByVal Value As Integer)
            nSalesmanTo1 = Value
        End Set
    End Property
    Public Property nSalesmanFrom() As Integer
        Get
            nSalesmanFrom = nSalesmanFrom1
        End Get
        Set(ByVal Value As Integer)
            nSalesmanFrom1 = Value
        End Set
    End Property
    Public Property nInvoiceNrTo() As Integer
        Get
            nInvoiceNrTo = nInvoiceNrTo1
        End Get
        Set(ByVal Value As Integer)
            nInvoiceNrTo1 = Value
        End Set
    End Property
    Public Property nInvoiceNrFrom() As Integer
        Get
            nInvoiceNrFrom = nInvoiceNrFrom1
        End Get
        Set(ByVal Value As Integer)
            nInvoiceNrFrom1 = Value
        End Set
    End Property
    Public Property nOrderNrTo() As Integer
        Get
            nOrderNrTo = nOrderNrTo1
        End Get
        Set(ByVal Value As Integer)
            nOrderNrTo1 = Value
        End Set
    End Property
    Public Property nOrderNrFrom() As Integer
        Get
            nOrderNrFrom = nOrderNrFrom1
        End Get
        Set(ByVal Value As Integer)
            nOrderNrFrom1 = Value
        End Set
    End Property
    ''' <summary>
    ''' Any text is accepted, including Nothing. The getter returns exactly what was set, with no
    ''' trimming, parsing or format change.
    ''' </summary>
    Public Property dDateTo() As String
        Get
            dDateTo = dDateTo1
        End Get
        Set(ByVal Value As String)
            dDateTo1 = Value
        End Set
    End Property
    Public Property dDateFrom() As String
        Get
            dDateFrom = dDateFrom1
        End Get
        Set(ByVal Value As String)
            dDateFrom1 = Value
        End Set
    End Property
    ''' <summary>
    ''' Resets every Orders filter field to empty text, zero or False, except bDesc1, which becomes
    ''' True. Fields of the second group are left as they are.
    ''' </summary>
    Public Sub ClearFilters()

        ' Each assignment here is independent of the others, so their order has no effect. A field
        ' added to the Orders group is not reset unless a line for it is added to this body.
        dDateFrom1 = ""
        dDateTo1 = ""
        nOrderNrFrom1 = 0
        nOrderNrTo1 = 0
        nInvoiceNrFrom1 = 0
        nInvoiceNrTo1 = 0
        nSalesmanFrom1 = 0
        nSalesmanTo1 = 0
        nObject1 = 0
        nCustNr1 = 0
        bClosedAkonto1 = False
        ' Setting the status to empty text here makes sStatus return empty text, not Nothing,
        ' after a clear.
        sStatus1 = ""
        lOldDelFrom1 = 0
        lOldDelTo1 = 0
        ' The option is reset to 0 together with its two Double bounds just below, so the three
        ' document date fields are cleared as one group.
        nOldDocDateOption1 = 0
        ' These two are cleared to the number 0, not empty text, because the fields are Double.
        dOldDocDateFrom1 = 0
        dOldDocDateTo1 = 0
        bOldNotReadyToBook1 = False
        lOldDeladnum1 = 0
        lOldSalesFrom1 = 0
        lOldSalesTo1 = 0
        lOldQuoteFrom1 = 0
        lOldQuoteTo1 = 0
        lOldConfFrom1 = 0
        lOldConfTo1 = 0
        lOldCRNFrom1 = 0
        lOldCRNTo1 = 0
        ' The purchase, OR, OR2, item and serial bounds all become empty text here, unlike the
        ' numeric bounds around them, which become 0.
        sOldPurFrom1 = ""
        sOldPurTo1 = ""
        sOldORFrom1 = ""
        sOldORTo1 = ""
        sOldOR2From1 = ""
        sOldOR2To1 = ""
        sOldItemNrFrom1 = ""
        sOldItemNrTo1 = ""
        lOldInvNumFrom1 = 0
        lOldInvNumTo1 = 0
        sOldSerialnumFrom1 = ""
        sOldSerialnumTo1 = ""
        ' After a clear the sort is descending. A new instance starts with bDesc1 False, so call
        ' ClearFilters before first use if the two states must match.
        bDesc1 = True
        ' Apart from bDesc1, every non-String field ends with the same value a new instance has.
        ' For example, nSort1 is 0 both before first use and after a clear.
        nSort1 = 0

    End Sub
    ''' <summary>
    ''' String fields hold Nothing on a new instance and empty text after this call. The = operator
    ''' treats the two alike, but calling a member such as Length on a Nothing field throws.
    ''' </summary>
    Public Sub ClearValues()

        ' Only the Long customer number of the selection group is reset here. nCustNr1 in the
        ' Orders group keeps its value.
        lCusnum = 0
        ' After this line sFromDate1 returns empty text, not Nothing.
        sFromDate = ""
        sToDate = ""
        lFromNr = 0
        lToNr = 0
        lIntFromNr = 0
        lIntToNr = 0
        ' All ten selection flags, from bBookedOption through bPlace, end as False. No flag in
        ' this group is set to True by a reset.
        bBookedOption = False
        bClosedOption = False
        bInvoice = False
        bNote = False
        bPayment = False
        bAdvance = False
        bPartial = False
        bShortname = False
        bZip = False
        bPlace = False
        ' sName, sCurrency and sSort are absent from this list, so Name, Currency and SortBy keep
        ' their values after the call.
        sShortname = ""
        sZip = ""
        sPlace = ""
        ' bAppend and its two text values are reset together, so a cleared instance has the flag
        ' False and both texts empty.
        bAppend = False
        sAppend1 = ""
        sAppend2 = ""
        ' The indexes reset to -1, not 0. A new instance holds 0 until ClearValues runs, so 0
        ' cannot be taken to mean a cleared index.
        lIndex1 = -1
        lIndex2 = -1

    End Sub

    ''' <summary>
    ''' The property only stores and returns bDisable1. Nothing in this class reads the flag, and
    ''' neither reset method changes it.
    ''' </summary>
    Public Property Disable() As Boolean
        Get
            Disable = bDisable1
        End Get
        Set(ByVal Value As Boolean)
            bDisable1 = Value
        End Set
    End Property

    ''' <summary>
    ''' The value is stored in Advance1 as given, with no conversion, even though the setter
    ''' parameter is named lAdvance.
    ''' </summary>
    Public Property Advances() As String
        Get
            Advances = Advance1
        End Get
        Set(ByVal lAdvance As String)
            Advance1 = lAdvance
        End Set
    End Property
    Public Property Payments() As String
        Get
            Payments = Payments1
        End Get
        Set(ByVal lPayment As String)
            Payments1 = lPayment
        End Set
    End Property

    ''' <summary>
    ''' Name wraps sName only. It is independent of sShortname1 and bShorname1, and of ClearValues,
    ''' which never writes sName.
    ''' </summary>
    Public Property Name() As String
        Get
            Name = sName
        End Get
        Set(ByVal lName As String)
            sName = lName
        End Set
    End Property

    Public Property Currency() As String
        Get
            Currency = sCurrency
        End Get
        Set(ByVal lCurrency As String)
            sCurrency = lCurrency
        End Set
    End Property
    ''' <summary>
    ''' SortBy is text held in sSort, separate from the Short nSort and the Boolean bDesc of the
    ''' Orders group. Setting one leaves the others as they are, and ClearFilters resets nSort and
    ''' bDesc but not SortBy.
    ''' </summary>
    Public Property SortBy() As String
        Get
            SortBy = sSort
        End Get
        Set(ByVal lSort As String)
            sSort = lSort
        End Set
    End Property


    ''' <summary>
    ''' ListShown keeps whatever was last set, because neither reset method writes bListShown.
    ''' </summary>
    Public Property ListShown() As Boolean
        Get
            ListShown = bListShown
        End Get
        Set(ByVal bList As Boolean)
            bListShown = bList
        End Set
    End Property
    ''' <summary>
    ''' Each selection property name adds a trailing 1 to the field it wraps, so lIndex11 wraps
    ''' lIndex1.
    ''' </summary>
    Public Property lIndex11() As Long
        Get
            lIndex11 = lIndex1
        End Get
        Set(ByVal lIndex As Long)
            lIndex1 = lIndex
        End Set
    End Property
    ''' <summary>
    ''' Any Long is stored as given, including the -1 that ClearValues writes. Nothing here checks
    ''' the index against a list size.
    ''' </summary>
    Public Property lIndex21() As Long
        Get
            lIndex21 = lIndex2
        End Get
        Set(ByVal lIndex As Long)
            lIndex2 = lIndex
        End Set
    End Property
    ''' <summary>
    ''' The flag and the two texts wrapped by sAppend11 and sAppend21 are set independently. Setting
    ''' bAppend1 does not change either text.
    ''' </summary>
    Public Property bAppend1() As Boolean
        Get
            bAppend1 = bAppend
        End Get
        Set(ByVal bApp As Boolean)
            bAppend = bApp
        End Set
    End Property
    Public Property sAppend11() As String
        Get
            sAppend11 = sAppend1
        End Get
        Set(ByVal sApp As String)
            sAppend1 = sApp
        End Set
    End Property
    Public Property sAppend21() As String
        Get
            sAppend21 = sAppend2
        End Get
        Set(ByVal sApp As String)
            sAppend2 = sApp
        End Set
    End Property
    Public Property sShortname1() As String
        Get
            sShortname1 = sShortname
        End Get
        Set(ByVal sShort As String)
            sShortname = sShort
        End Set
    End Property
    ''' <summary>
    ''' The value is stored in sZip unchanged, whatever the setter parameter is called.
    ''' </summary>
    Public Property sZip1() As String
        Get
            sZip1 = sZip
        End Get
        Set(ByVal sCountry As String)
            sZip = sCountry
        End Set
    End Property
    Public Property sPlace1() As String
        Get
            sPlace1 = sPlace
        End Get
        Set(ByVal sPl As String)
            sPlace = sPl
        End Set
    End Property

    ''' <summary>
    ''' The property is spelled bShorname1 and wraps the bShortname field.
    ''' </summary>
    Public Property bShorname1() As Boolean
        Get
            bShorname1 = bShortname
        End Get
        Set(ByVal bShort As Boolean)
            bShortname = bShort
        End Set
    End Property

    ''' <summary>
    ''' bZip1 and sZip1 are independent properties. Setting the flag does not clear or check the
    ''' text, and setting the text does not set the flag.
    ''' </summary>
    Public Property bZip1() As Boolean
        Get
            bZip1 = bZip
        End Get
        Set(ByVal bCountry As Boolean)
            bZip = bCountry
        End Set
    End Property

    Public Property bPlace1() As Boolean
        Get
            bPlace1 = bPlace
        End Get
        Set(ByVal bPl As Boolean)
            bPlace = bPl
        End Set
    End Property

    ''' <summary>
    ''' This property takes a Long, while nCustNr in the Orders group takes an Integer.
    ''' </summary>
    Public Property lCusnum1() As Long
        Get
            ' The full Long range is stored. Copying this value into nCustNr works only while it
            ' fits in an Integer.
            lCusnum1 = lCusnum
        End Get
        Set(ByVal lCus As Long)
            lCusnum = lCus
        End Set
    End Property
    Public Property sFromDate1() As String
        Get
            sFromDate1 = sFromDate
        End Get
        Set(ByVal sDate As String)
            sFromDate = sDate
        End Set
    End Property

    Public Property sToDate1() As String
        Get
            sToDate1 = sToDate
        End Get
        Set(ByVal sDate As String)
            sToDate = sDate
        End Set
    End Property
    Public Property lFromNr1() As Long
        Get
            lFromNr1 = lFromNr
        End Get
        Set(ByVal lFrom As Long)
            lFromNr = lFrom
        End Set
    End Property
    Public Property lToNr1() As Long
        Get
            lToNr1 = lToNr
        End Get
        Set(ByVal lTo As Long)
            lToNr = lTo
        End Set
    End Property
    ''' <summary>
    ''' This pair is separate from lFromNr1 and lToNr1. Setting one pair leaves the other unchanged,
    ''' and ClearValues zeroes both.
    ''' </summary>
    Public Property lIntFromNr1() As Long
        Get
            lIntFromNr1 = lIntFromNr
        End Get
        Set(ByVal lIntFrom As Long)
            lIntFromNr = lIntFrom
        End Set
    End Property
    Public Property lIntToNr1() As Long
        Get
            lIntToNr1 = lIntToNr
        End Get
        Set(ByVal lIntTo As Long)
            lIntToNr = lIntTo
        End Set
    End Property
    Public Property bBookedOption1() As Boolean
        Get
            bBookedOption1 = bBookedOption
        End Get
        Set(ByVal bBook As Boolean)
            bBookedOption = bBook
        End Set
    End Property
    Public Property bClosedOption1() As Boolean
        Get
            bClosedOption1 = bClosedOption
        End Get
        Set(ByVal bClose As Boolean)
            bClosedOption = bClose
        End Set
    End Property
    Public Property bInvoice1() As Boolean
        Get
            bInvoice1 = bInvoice
        End Get
        Set(ByVal bInv As Boolean)
            bInvoice = bInv
        End Set
    End Property
    ''' <summary>
    ''' The setter stores whatever it is given in bNote, and ClearValues resets it to False along
    ''' with bInvoice, bPayment, bAdvance and bPartial.
    ''' </summary>
    Public Property bNote1() As Boolean
        Get
            bNote1 = bNote
        End Get
        Set(ByVal bCfm As Boolean)
            bNote = bCfm
        End Set
    End Property
    ''' <summary>
    ''' The Boolean bPayment is distinct from the String Payments property. ClearValues resets this
    ''' flag but leaves Payments as it was set.
    ''' </summary>
    Public Property bPayment1() As Boolean
        Get
            bPayment1 = bPayment
        End Get
        Set(ByVal bPay As Boolean)
            bPayment = bPay
        End Set
    End Property
    ''' <summary>
    ''' The Boolean bAdvance is distinct from the String Advances property. ClearValues resets this
    ''' flag but leaves Advances as it was set.
    ''' </summary>
    Public Property bAdvance1() As Boolean
        Get
            bAdvance1 = bAdvance
        End Get
        Set(ByVal bAdv As Boolean)
            bAdvance = bAdv
        End Set
    End Property
    Public Property bPartial1() As Boolean
        Get
            bPartial1 = bPartial
        End Get
        Set(ByVal bPart As Boolean)
            bPartial = bPart
        End Set
    End Property
    ''' <summary>
    ''' SelectedData is not cleared by either reset method.
    ''' </summary>
    Public Property SelectedData() As String
        Get
            ' Because no reset clears sSelectedData, the value returned here can come from a
            ' selection made before the last ClearValues or ClearFilters call.
            SelectedData = sSelectedData
        End Get
        Set(ByVal value As String)
            sSelectedData = value
        End Set
    End Property

End Class
