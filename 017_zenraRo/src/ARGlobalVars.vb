' Holds session-wide AR settings such as printer, paths, language files, fiscal period, flags and
' VESR print selections. Each is kept in a private field behind a read-write property. Inheriting
' ARGlobalConstants lets one instance answer both the fixed values and these settings. Fields
' start at their type defaults, so strings are Nothing, flags False and numbers 0 until assigned.
' No field is Shared, so code must use the same instance to see the same values.
Option Strict Off
Option Explicit On
'--- Purpose:  Globals variables
''' <summary>
''' Holds AR session settings in plain fields. No property validates, converts or persists its
''' value, so whatever is set is read back unchanged until the object is discarded.
''' </summary>
Public Class ARGlobalVars
    Inherits ARGlobalConstants
    '****************************************
    '--- Private Variables
    '***************************************
    Private g_nMivelorUserPass1 As Integer 'User Password
    Private g_sFields1 As String      '= String with data records to keep
    Private g_sValues1 As String      '= String with logon informations

    '--- General application logon informations
    Private g_bGLModOK1 As Boolean       '= General ledger module is installed
    ''' <summary>
    ''' CheckIfBESR in ARFunctionsDB takes its lite flag as a parameter rather than reading this
    ''' field, so the caller has to pass the value on.
    ''' </summary>
    Private g_bLiteFlag1 As Boolean
    '--- Global AccView registry parameters
    Private bLinkShown1 As Boolean      '= A link dialogue box is presented
    '--- Global document output informations
    Private g_lCompanyFormat1 As Long      '= Company's document format (VBDocComp.GetFormat)

    '> AmCalendarStart = date_start_account_of_year
    '    Remark: The date_start_account_of_year can be changed
    Private g_AccCalendarStart1 As String ': Master fiscal period 19??????
    ''' <summary>
    ''' Both period bounds are strings, not dates, so comparing them compares text unless a caller
    ''' converts them first.
    ''' </summary>
    Private g_AccCalendarEnd1 As String   ': Master fiscal period 19??????

    Private bWarnMessShown1 As Boolean      '= Warning message read only is shown
    Private g_sShowDate1 As String        ': Show date statistic
    Private g_bMLMDBOK1 As Boolean       '= ML customer MDB file is accessible and well configured
    Private g_bGermany1 As Boolean       'TRUE if German version is used
    Private g_PageCounter1 As Integer     '= Report global variables
    Private g_nRet1 As Integer         '= Utility variables
    '--- Case leasing amortization utility (AR040)
    Private g_lLeasingNr1 As Long          '= Leasing contract number
    Private bDiscount21 As Boolean      '= Second discount is taken into account
    Private bErase1 As Boolean          '= Option delete values in all fields
    Private g_sPrinterName1 As String     '= Default printer name
    Private g_bErrFileOK1 As Boolean     'TRUE if error file ok
    Private g_sTempPath1 As String        '= Temp path for AR module
    Private bTempTable1 As Boolean      '= Keep temporary table
    ''' <summary>
    ''' Short, so the page box number must stay within the Short range when assigned.
    ''' </summary>
    Private nActiveBox1 As Short          '= Active page box of an invoice
    Private g_sARFrmLngFile1 As String    '= Forms language file
    Private g_sARRepLngFile1 As String    '= Reports language file
    'Variables for VESR Selection before Printing
    Private sTempVESR_1 As String
    ''' <summary>
    ''' Backing fields are not numbered by position. sTempVESR and sTempVESR1 both use the _1
    ''' suffix, sTempVESR2 reads sTempVESR2_2 and sTempVESRDetails reads sTempVESRDetails_3. Check
    ''' the field name before editing any of these properties.
    ''' </summary>
    Private sTempVESR1_1 As String
    Private sTempVESR2_2 As String
    Private sTempVESRDetails_3 As String

    ''' <summary>
    ''' sField0 to sField3 map one-to-one onto these four fields, and this class sets none of them.
    ''' </summary>
    Private sField0_1 As String
    Private sField1_1 As String
    Private sField2_1 As String
    Private sField3_1 As String

    Private bSearch1 As Boolean     'Suche in Tabelle
    Private g_bNoRounding1 As Boolean

    '****************************************
    '--- Public Properties
    '***************************************
    Public Property bSearch() As Boolean
        Get
            ' Every property below just reads or writes its field, whose name differs from the
            ' property only by a suffix.
            Return bSearch1
        End Get
        Set(ByVal value As Boolean)
            bSearch1 = value
        End Set
    End Property
    Public Property sField0() As String
        Get
            Return sField0_1
        End Get
        Set(ByVal value As String)
            sField0_1 = value
        End Set
    End Property
    Public Property sField1() As String
        Get
            Return sField1_1
        End Get
        Set(ByVal value As String)
            sField1_1 = value
        End Set
    End Property
    Public Property sField2() As String
        Get
            Return sField2_1
        End Get
        Set(ByVal value As String)
            sField2_1 = value
        End Set
    End Property
    Public Property sField3() As String
        Get
            Return sField3_1
        End Get
        Set(ByVal value As String)
            sField3_1 = value
        End Set
    End Property
    Public Property sTempVESR() As String
        Get
            Return sTempVESR_1
        End Get
        Set(ByVal value As String)
            ' Setting Nothing stores Nothing; no property here replaces it with an empty string.
            sTempVESR_1 = value
        End Set
    End Property
    Public Property sTempVESRDetails() As String
        Get
            Return sTempVESRDetails_3
        End Get
        Set(ByVal value As String)
            sTempVESRDetails_3 = value
        End Set
    End Property
    Public Property sTempVESR1() As String
        Get
            Return sTempVESR1_1
        End Get
        Set(ByVal value As String)
            sTempVESR1_1 = value
        End Set
    End Property
    Public Property sTempVESR2() As String
        Get
            Return sTempVESR2_2
        End Get
        Set(ByVal value As String)
            sTempVESR2_2 = value
        End Set
    End Property
    Public Property g_sARRepLngFile() As String
        Get
            ' Language file paths are stored as text only; nothing here opens them or checks that
            ' the files exist.
            Return g_sARRepLngFile1
        End Get
        Set(ByVal value As String)
            g_sARRepLngFile1 = value
        End Set
    End Property
    Public Property g_sARFrmLngFile() As String
        Get
            Return g_sARFrmLngFile1
        End Get
        Set(ByVal value As String)
            g_sARFrmLngFile1 = value
        End Set
    End Property
    Public Property nActiveBox() As Short
        Get
            Return nActiveBox1
        End Get
        Set(ByVal value As Short)
            nActiveBox1 = value
        End Set
    End Property
    Public Property bTempTable() As Boolean
        Get
            Return bTempTable1
        End Get
        Set(ByVal value As Boolean)
            bTempTable1 = value
        End Set
    End Property
    Public Property g_sTempPath() As String
        Get
            Return g_sTempPath1
        End Get
        Set(ByVal value As String)
            ' The temp path is read back unchanged, so whether it ends with a separator depends on
            ' the caller that set it.
            g_sTempPath1 = value
        End Set
    End Property
    Public Property g_bErrFileOK() As Boolean
        Get
            Return g_bErrFileOK1
        End Get
        Set(ByVal value As Boolean)
            g_bErrFileOK1 = value
        End Set
    End Property
    Public Property g_sValues() As String
        Get
            Return g_sValues1
        End Get
        Set(ByVal value As String)
            g_sValues1 = value
        End Set
    End Property
    Public Property g_sPrinterName() As String
        Get
            Return g_sPrinterName1
        End Get
        Set(ByVal value As String)
            g_sPrinterName1 = value
        End Set
    End Property
    Public Property bErase() As Boolean
        Get
            Return bErase1
        End Get
        Set(ByVal value As Boolean)
            bErase1 = value
        End Set
    End Property
    Public Property bDiscount2() As Boolean
        Get
            Return bDiscount21
        End Get
        Set(ByVal value As Boolean)
            bDiscount21 = value
        End Set
    End Property
    Public Property g_lLeasingNr() As Long
        Get
            ' Long, the same type GetContractNr in ARFunctionsDB returns, so that result can be
            ' stored here without narrowing.
            Return g_lLeasingNr1
        End Get
        Set(ByVal value As Long)
            g_lLeasingNr1 = value
        End Set
    End Property
    Public Property g_nRet() As Integer
        Get
            ' A shared result slot. A reader sees whatever the last writer left, because nothing
            ' here resets it between uses.
            Return g_nRet1
        End Get
        Set(ByVal value As Integer)
            g_nRet1 = value
        End Set
    End Property
    Public Property g_lCompanyFormat() As Long
        Get
            Return g_lCompanyFormat1
        End Get
        Set(ByVal value As Long)
            g_lCompanyFormat1 = value
        End Set
    End Property
    Public Property g_PageCounter() As Integer
        Get
            ' Nothing here resets the counter between reports, so a report continues from the
            ' previous value unless it sets this first.
            Return g_PageCounter1
        End Get
        Set(ByVal value As Integer)
            g_PageCounter1 = value
        End Set
    End Property
    Public Property g_bGermany() As Boolean
        Get
            Return g_bGermany1
        End Get
        Set(ByVal value As Boolean)
            g_bGermany1 = value
        End Set
    End Property
    Public Property g_bMLMDBOK() As Boolean
        Get
            Return g_bMLMDBOK1
        End Get
        Set(ByVal value As Boolean)
            g_bMLMDBOK1 = value
        End Set
    End Property
    Public Property g_sShowDate() As String
        Get
            Return g_sShowDate1
        End Get
        Set(ByVal value As String)
            g_sShowDate1 = value
        End Set
    End Property
    Public Property bWarnMessShown() As Boolean
        Get
            ' Once set True it stays True for the object's lifetime, because no code in this class
            ' clears it.
            Return bWarnMessShown1
        End Get
        Set(ByVal value As Boolean)
            bWarnMessShown1 = value
        End Set
    End Property
    Public Property g_AccCalendarEnd() As String
        Get
            Return g_AccCalendarEnd1
        End Get
        Set(ByVal value As String)
            g_AccCalendarEnd1 = value
        End Set
    End Property
    Public Property g_AccCalendarStart() As String
        Get
            Return g_AccCalendarStart1
        End Get
        Set(ByVal value As String)
            g_AccCalendarStart1 = value
        End Set
    End Property
    Public Property bLinkShown() As Boolean
        Get
            Return bLinkShown1
        End Get
        Set(ByVal value As Boolean)
            bLinkShown1 = value
        End Set
    End Property
    Public Property g_bLiteFlag() As Boolean
        Get
            Return g_bLiteFlag1
        End Get
        Set(ByVal value As Boolean)
            g_bLiteFlag1 = value
        End Set
    End Property
    Public Property g_bGLModOK() As Boolean
        Get
            ' ARFunctionsDB keeps its own general-ledger flag, set only through its write-only
            ' g_bGL1ModOK property. Changing this one alone does not alter what ReturnAccountType
            ' returns.
            Return g_bGLModOK1
        End Get
        Set(ByVal value As Boolean)
            g_bGLModOK1 = value
        End Set
    End Property
    Public Property g_nMivelorUserPass() As Integer
        Get
            ' Held as a plain Integer in the field, like every other setting here.
            Return g_nMivelorUserPass1
        End Get
        Set(ByVal value As Integer)
            g_nMivelorUserPass1 = value
        End Set
    End Property
    Public Property g_sFields() As String
        Get
            Return g_sFields1
        End Get
        Set(ByVal value As String)
            g_sFields1 = value
        End Set
    End Property
    Public Property g_bNoRounding() As Boolean
        Get
            ' Defaults to False like every Boolean in this class; this class only stores the flag
            ' and applies it nowhere.
            Return g_bNoRounding1
        End Get
        Set(ByVal value As Boolean)
            g_bNoRounding1 = value
        End Set
    End Property

End Class
