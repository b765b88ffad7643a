' Holds the selection criteria for a list of AP documents: a supplier number, issue-date and
' number ranges, document-type and status flags, shortname, zip and place search values, sort
' choices, and references to display objects. Each public property reads or writes one private
' field directly, with no validation, conversion or side effects. One instance therefore acts as
' shared state that callers fill in and read back later. ClearValues resets the filter fields
' only, so sorting, name, currency, list state, display objects and selected data keep their
' values across a clear.
Option Strict Off
Option Explicit On

''' <summary>
''' No constructor is declared, so a new instance starts with numbers at 0, Booleans False and
''' strings Nothing. ClearValues leaves a different state, with strings set to "" and both indexes
''' set to -1.
''' </summary>
Public Class APFilters

    Private lSupnum As Long 'The selected supplier number
    Private sFromDate As String 'Filter on issuing date
    Private sToDate As String 'Filter on issuing date
    Private lFromNr As Long 'Filter on AP number
    Private lToNr As Long 'Filter on AP number
    Private lIntFromNr As Long 'Filter on internal number
    Private lIntToNr As Long 'Filter on internla number
    Private bBookedOption As Boolean 'Documents going through the books
    Private bClosedOption As Boolean 'Ignore completed documents
    Private bInvoice As Boolean 'Filter on invoices
    Private bNote As Boolean 'Filter on notes
    Private bPayment As Boolean 'Filter on payments
    Private bAdvance As Boolean 'Fiter on advance payments
    Private bPartial As Boolean 'Filter on partial payments
    ''' <summary>
    ''' sSort1 backs the Sort property and sSort backs SortBy, so the two sort values are separate
    ''' fields and ClearValues resets neither of them.
    ''' </summary>
    Private sSort1 As String
    Private sSorting As String
    Private bShortname As Boolean 'Filter on shortname
    Private bZip As Boolean 'Filter on zipcode
    Private bPlace As Boolean 'Filter on place
    Private sShortname As String
    Private sName As String
    Private sCurrency As String
    Private sSort As String
    Private sZip As String
    Private sPlace As String
    ''' <summary>
    ''' The append flag, its two strings and the two indexes are reached only through their
    ''' properties here; ClearValues resets them together with the filter fields.
    ''' </summary>
    Private bAppend As Boolean
    Private sAppend1 As String
    Private sAppend2 As String
    ''' <summary>
    ''' lIndex1 and lIndex2 are -1 after ClearValues but 0 on a fresh instance, so a test for -1
    ''' matches only an instance that has been cleared.
    ''' </summary>
    Private lIndex1 As Long
    Private lIndex2 As Long
    ''' <summary>
    ''' ClearValues does not touch bListShown, so the list-shown state outlasts a reset of the
    ''' filter.
    ''' </summary>
    Private bListShown As Boolean
    ''' <summary>
    ''' These fields are typed as Object. With Option Strict Off, callers can use their members
    ''' late-bound without a cast, and any mismatch surfaces only at run time.
    ''' </summary>
    Private txt1 As Object
    Private lbl0 As Object
    Private lbl1 As Object
    Private lbl2 As Object
    Private lbl3 As Object
    Private lbl4 As Object
    ''' <summary>
    ''' sSelectedData is not reset by ClearValues and keeps its last value until SelectedData is
    ''' assigned again.
    ''' </summary>
    Private sSelectedData As String

    ''' <summary>
    ''' Each getter returns its value by assigning to the property name, which in VB sets the return
    ''' value of the Get block.
    ''' </summary>
    Public Property Sorting() As String
        Get
            Sorting = sSorting
        End Get
        Set(ByVal Value As String)
            sSorting = Value
        End Set
    End Property

    Public Property Name() As String
        Get
            Name = sName
        End Get
        Set(ByVal Value As String)
            sName = Value
        End Set
    End Property
    Public Property Currency() As String
        Get
            Currency = sCurrency
        End Get
        Set(ByVal Value As String)
            sCurrency = Value
        End Set
    End Property
    ''' <summary>
    ''' Sort reads and writes sSort1, while SortBy below reads and writes sSort. Setting one leaves
    ''' the other unchanged, so callers must use the matching property for both write and read.
    ''' </summary>
    Public Property Sort() As String
        Get
            Sort = sSort1
        End Get
        Set(ByVal Value As String)
            sSort1 = Value
        End Set
    End Property

    Public Property SortBy() As String
        Get
            SortBy = sSort
        End Get
        Set(ByVal Value As String)
            sSort = Value
        End Set
    End Property


    Public Property ListShown() As Boolean
        Get
            ListShown = bListShown
        End Get
        Set(ByVal Value As Boolean)
            bListShown = Value
        End Set
    End Property

    ''' <summary>
    ''' Any Long is accepted, including -1, and there is no range check against the size of any
    ''' list.
    ''' </summary>
    Public Property lIndex11() As Long
        Get
            lIndex11 = lIndex1
        End Get
        Set(ByVal Value As Long)
            lIndex1 = Value
        End Set
    End Property
    Public Property lIndex21() As Long
        Get
            lIndex21 = lIndex2
        End Get
        Set(ByVal Value As Long)
            lIndex2 = Value
        End Set
    End Property
    Public Property bAppend1() As Boolean
        Get
            bAppend1 = bAppend
        End Get
        Set(ByVal Value As Boolean)
            bAppend = Value
        End Set
    End Property
    Public Property sAppend11() As String
        Get

            sAppend11 = sAppend1

        End Get
        Set(ByVal Value As String)

            sAppend1 = Value

        End Set
    End Property
    Public Property sAppend21() As String
        Get

            sAppend21 = sAppend2

        End Get
        Set(ByVal Value As String)

            sAppend2 = Value

        End Set
    End Property

    Public Property sShortname1() As String
        Get

            sShortname1 = sShortname

        End Get
        Set(ByVal Value As String)

            sShortname = Value

        End Set
    End Property
    Public Property sZip1() As String
        Get

            sZip1 = sZip

        End Get
        Set(ByVal Value As String)

            sZip = Value

        End Set
    End Property
    Public Property sPlace1() As String
        Get

            sPlace1 = sPlace

        End Get
        Set(ByVal Value As String)

            sPlace = Value

        End Set
    End Property
    ''' <summary>
    ''' bShorname1 exposes the bShortname flag that pairs with the sShortname1 text.
    ''' </summary>
    Public Property bShorname1() As Boolean
        Get

            bShorname1 = bShortname

        End Get
        Set(ByVal Value As Boolean)

            bShortname = Value

        End Set
    End Property
    Public Property bZip1() As Boolean
        Get

            bZip1 = bZip

        End Get
        Set(ByVal Value As Boolean)

            bZip = Value

        End Set
    End Property
    Public Property bPlace1() As Boolean
        Get

            bPlace1 = bPlace

        End Get
        Set(ByVal Value As Boolean)

            bPlace = Value

        End Set
    End Property


    Public Property lSupnum1() As Long
        Get

            lSupnum1 = lSupnum

        End Get
        Set(ByVal Value As Long)

            lSupnum = Value

        End Set
    End Property


    ''' <summary>
    ''' Dates are kept as strings exactly as given, with no parsing and no check that sFromDate1
    ''' comes before sToDate1. ClearValues sets both to "".
    ''' </summary>
    Public Property sFromDate1() As String
        Get

            sFromDate1 = sFromDate

        End Get
        Set(ByVal Value As String)

            sFromDate = Value

        End Set
    End Property
    Public Property sToDate1() As String
        Get

            sToDate1 = sToDate

        End Get
        Set(ByVal Value As String)

            sToDate = Value

        End Set
    End Property
    ''' <summary>
    ''' Both ends of the number range are stored independently, so nothing ensures lFromNr1 &lt;=
    ''' lToNr1. For example, setting 500 then 100 is kept as is. The cleared value of each is 0.
    ''' </summary>
    Public Property lFromNr1() As Long
        Get

            lFromNr1 = lFromNr

        End Get
        Set(ByVal Value As Long)

            lFromNr = Value

        End Set
    End Property
    Public Property lToNr1() As Long
        Get

            lToNr1 = lToNr

        End Get
        Set(ByVal Value As Long)

            lToNr = Value

        End Set
    End Property
    Public Property lIntFromNr1() As Long
        Get

            lIntFromNr1 = lIntFromNr

        End Get
        Set(ByVal Value As Long)

            lIntFromNr = Value

        End Set
    End Property
    Public Property lIntToNr1() As Long
        Get

            lIntToNr1 = lIntToNr

        End Get
        Set(ByVal Value As Long)

            lIntToNr = Value

        End Set
    End Property


    ''' <summary>
    ''' The booked and closed options are plain flags with no link between them. ClearValues sets
    ''' both to False.
    ''' </summary>
    Public Property bBookedOption1() As Boolean
        Get

            bBookedOption1 = bBookedOption

        End Get
        Set(ByVal Value As Boolean)

            bBookedOption = Value

        End Set
    End Property
    Public Property bClosedOption1() As Boolean
        Get

            bClosedOption1 = bClosedOption

        End Get
        Set(ByVal Value As Boolean)

            bClosedOption = Value

        End Set
    End Property

    ''' <summary>
    ''' Each of the five document-type flags is independent, so any combination, including all
    ''' False, can be stored.
    ''' </summary>
    Public Property bInvoice1() As Boolean
        Get

            bInvoice1 = bInvoice

        End Get
        Set(ByVal Value As Boolean)

            bInvoice = Value

        End Set
    End Property
    Public Property bNote1() As Boolean
        Get

            bNote1 = bNote

        End Get
        Set(ByVal Value As Boolean)

            bNote = Value

        End Set
    End Property
    Public Property bPayment1() As Boolean
        Get

            bPayment1 = bPayment

        End Get
        Set(ByVal Value As Boolean)

            bPayment = Value

        End Set
    End Property
    Public Property bAdvance1() As Boolean
        Get

            bAdvance1 = bAdvance

        End Get
        Set(ByVal Value As Boolean)

            bAdvance = Value

        End Set
    End Property
    Public Property bPartial1() As Boolean
        Get

            bPartial1 = bPartial

        End Get
        Set(ByVal Value As Boolean)

            bPartial = Value

        End Set
    End Property


    ''' <summary>
    ''' ClearValues resets every filter field: numbers to 0, flags to False, strings to "" and the
    ''' two indexes to -1. It leaves Sorting, Name, Currency, Sort, SortBy, ListShown, the txt and
    ''' lbl objects, and SelectedData unchanged.
    ''' </summary>
    Public Sub ClearValues()

        lSupnum = 0
        sFromDate = ""
        sToDate = ""
        lFromNr = 0
        lToNr = 0
        lIntFromNr = 0
        lIntToNr = 0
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
        sShortname = ""
        sZip = ""
        sPlace = ""
        bAppend = False
        sAppend1 = ""
        sAppend2 = ""
        ' The indexes use -1 rather than 0, so after a clear they cannot be mistaken for a
        ' selection of the first entry at index 0.
        lIndex1 = -1
        lIndex2 = -1

    End Sub


    ''' <summary>
    ''' Whatever object is assigned is stored without any type check, and the getter hands back the
    ''' same stored value.
    ''' </summary>
    Public Property txt() As Object
        Get
            txt = txt1
        End Get
        Set(ByVal Value As Object)
            txt1 = Value
        End Set
    End Property

    Public Property lbl_0() As Object
        Get
            lbl_0 = lbl0
        End Get
        Set(ByVal Value As Object)
            lbl0 = Value
        End Set
    End Property


    Public Property lbl_1() As Object
        Get
            lbl_1 = lbl1
        End Get
        Set(ByVal Value As Object)
            lbl1 = Value
        End Set
    End Property


    Public Property lbl_2() As Object
        Get
            lbl_2 = lbl2
        End Get
        Set(ByVal Value As Object)
            lbl2 = Value
        End Set
    End Property

    Public Property lbl_3() As Object
        Get
            lbl_3 = lbl3
        End Get
        Set(ByVal Value As Object)
            lbl3 = Value
        End Set
    End Property

    Public Property lbl_4() As Object
        Get
            lbl_4 = lbl4
        End Get
        Set(ByVal Value As Object)
            lbl4 = Value
        End Set
    End Property


    ''' <summary>
    ''' SelectedData is a free string that no other member of this class reads or sets.
    ''' </summary>
    Public Property SelectedData() As String
        Get
            SelectedData = sSelectedData
        End Get
        Set(ByVal Value As String)
            sSelectedData = Value
        End Set
    End Property
End Class
