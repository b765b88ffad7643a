''' <summary>
''' Holds session-wide settings as read/write properties and inherits the constants of
''' APGlobalConstants. Each property is backed by a private field with the same name plus a trailing
''' 1, for example g_sUserName over g_sUserName1. No property validates or converts: a Get returns
''' exactly what the last Set stored, or the type default (False, 0 or Nothing) if it was never set.
''' The values cover module and database flags, user, login and SQL credentials, paths, language
''' file names, calendar bounds and screen state. Several pairs of similar names are backed by
''' separate fields and never kept in step.
''' </summary>
Public Class APGlobalVars
    Inherits APGlobalConstants

    Private g_bGLModOK1 As Boolean
    ''' <summary>
    ''' Separate from g_bGLModOK1 above; g_bGLModOK and g_GL1ModOK store independent values.
    ''' </summary>
    Private g_GL1ModOK1 As Boolean
    Private bMainMDBOK1 As Boolean
    Private bMLMDBOK1 As Boolean
    Private sProfileName1 As String
    Private g_sUserName1 As String
    Private g_sLoginName1 As String
    Private g_sTempFilename1 As String
    Private g_lCompanyFormat1 As Long
    Private sCompanyCountry1 As String
    Private g_sSQLName1 As String
    Private g_sSQLLoginName1 As String
    Private g_sSQLPassword1 As String
    Private g_nMivelorUserPass1 As Integer
    ''' <summary>
    ''' Calendar start and end are kept as String, so any date parsing or comparison is left to the
    ''' code that reads them.
    ''' </summary>
    Private g_AccCalendarStart1 As String
    Private g_AccCalendarEnd1 As String
    Private bWarnMessShown1 As Boolean
    Private g_sShowDate1 As String
    Private g_bNetFlag1 As Boolean
    Private bLinkShown1 As Boolean
    Private sWindowsDirectory1 As String
    Private g_sWindowsTempDirectory1 As String
    Private g_bEtienne1 As Boolean
    Private g_bSinglePaymentBooking1 As Boolean
    Private g_sTempPath1 As String
    Private g_nRet1 As Short
    ''' <summary>
    ''' Separate from sCompanyCountry1, and g_sProfileName1 below is separate from sProfileName1;
    ''' setting one property of either pair leaves the other unchanged.
    ''' </summary>
    Private g_sCompanyCountry1 As String
    Private g_sProfileName1 As String
    Private g_sRepLngFile1 As String
    Private g_sForSortSQL1 As String
    Private bErase1 As Boolean
    Private g_bErrFileOK1 As Boolean
    Private BCNr1 As String
    Private nActiveBox1 As Short
    Private bDiscount21 As Boolean

    ''' <summary>
    ''' The AP form and report language file names are stored apart from g_sRepLngFile1, and each
    ''' keeps its own value.
    ''' </summary>
    Private g_sAPFrmLngFile1 As String
    Private g_sAPRepLngFile1 As String

    Private g_bInitranForm1 As Boolean

    Private g_bDemoMax1 As Boolean

    Public Property g_bDemoMax() As Boolean
        Get
            g_bDemoMax = g_bDemoMax1
        End Get
        Set(ByVal Value As Boolean)
            g_bDemoMax1 = Value
        End Set
    End Property

    Public Property g_bInitranForm() As Boolean
        Get
            g_bInitranForm = g_bInitranForm1
        End Get
        Set(ByVal Value As Boolean)
            g_bInitranForm1 = Value
        End Set
    End Property

    Public Property g_sAPRepLngFile() As String
        Get
            g_sAPRepLngFile = g_sAPRepLngFile1
        End Get
        Set(ByVal Value As String)
            g_sAPRepLngFile1 = Value
        End Set
    End Property
    Public Property g_sAPFrmLngFile() As String
        Get
            g_sAPFrmLngFile = g_sAPFrmLngFile1
        End Get
        Set(ByVal Value As String)
            g_sAPFrmLngFile1 = Value
        End Set
    End Property

    'Use to save the alternative discount activated or not status
    Public Property bDiscount2() As Boolean
        Get
            bDiscount2 = bDiscount21
        End Get
        Set(ByVal Value As Boolean)
            bDiscount21 = Value
        End Set
    End Property

    '*  Barrierwidth settings
    '*  user settings saved at disconnect
    Public Property nActiveBox() As Short
        Get
            nActiveBox = nActiveBox1
        End Get
        Set(ByVal Value As Short)
            nActiveBox1 = Value
        End Set
    End Property

    '*  Save user's BC number
    Public Property BCNr() As String
        Get
            BCNr = BCNr1
        End Get
        Set(ByVal Value As String)
            BCNr1 = Value
        End Set
    End Property

    Public Property g_bErrFileOK() As Boolean
        Get
            g_bErrFileOK = g_bErrFileOK1
        End Get
        Set(ByVal Value As Boolean)
            g_bErrFileOK1 = Value
        End Set
    End Property


    Public Property g_sForSortSQL() As String
        Get
            g_sForSortSQL = g_sForSortSQL1
        End Get
        Set(ByVal Value As String)
            g_sForSortSQL1 = Value
        End Set
    End Property
    ''' <summary>
    ''' Independent of g_sAPRepLngFile; assigning one does not update the other.
    ''' </summary>
    Public Property g_sRepLngFile() As String
        Get
            g_sRepLngFile = g_sRepLngFile1
        End Get
        Set(ByVal Value As String)
            g_sRepLngFile1 = Value
        End Set
    End Property

    Public Property bErase() As Boolean
        Get
            bErase = bErase1
        End Get
        Set(ByVal Value As Boolean)
            bErase1 = Value
        End Set
    End Property

    Public Property g_sProfileName() As String
        Get
            g_sProfileName = g_sProfileName1
        End Get
        Set(ByVal Value As String)
            g_sProfileName1 = Value
        End Set
    End Property

    Public Property g_sCompanyCountry() As String
        Get
            g_sCompanyCountry = g_sCompanyCountry1
        End Get
        Set(ByVal Value As String)
            g_sCompanyCountry1 = Value
        End Set
    End Property

    Public Property g_nRet() As Short
        Get
            g_nRet = g_nRet1
        End Get
        Set(ByVal Value As Short)
            g_nRet1 = Value
        End Set
    End Property

    Public Property g_sTempPath() As String
        Get
            g_sTempPath = g_sTempPath1
        End Get
        Set(ByVal Value As String)
            g_sTempPath1 = Value
        End Set
    End Property

    Public Property g_bSinglePaymentBooking() As Boolean
        Get
            g_bSinglePaymentBooking = g_bSinglePaymentBooking1
        End Get
        Set(ByVal Value As Boolean)
            g_bSinglePaymentBooking1 = Value
        End Set
    End Property

    Public Property g_bEtienne() As Boolean
        Get
            g_bEtienne = g_bEtienne1
        End Get
        Set(ByVal Value As Boolean)
            g_bEtienne1 = Value
        End Set
    End Property

    Public Property g_sWindowsTempDirectory() As String
        Get
            g_sWindowsTempDirectory = g_sWindowsTempDirectory1
        End Get
        Set(ByVal Value As String)
            g_sWindowsTempDirectory1 = Value
        End Set
    End Property

    Public Property sWindowsDirectory() As String
        Get
            sWindowsDirectory = sWindowsDirectory1
        End Get
        Set(ByVal Value As String)
            sWindowsDirectory1 = Value
        End Set
    End Property

    Public Property bLinkShown() As Boolean
        Get
            bLinkShown = bLinkShown1
        End Get
        Set(ByVal Value As Boolean)
            bLinkShown1 = Value
        End Set
    End Property

    Public Property g_bNetFlag() As Boolean
        Get
            g_bNetFlag = g_bNetFlag1
        End Get
        Set(ByVal Value As Boolean)
            g_bNetFlag1 = Value
        End Set
    End Property

    ''' <summary>
    ''' Backed by sProfileName1, not by the field behind g_sProfileName, so both may hold different
    ''' profile names at once.
    ''' </summary>
    Public Property sProfileName() As String
        Get
            sProfileName = sProfileName1
        End Get
        Set(ByVal Value As String)
            sProfileName1 = Value
        End Set
    End Property

    Public Property g_sUserName() As String
        Get
            g_sUserName = g_sUserName1
        End Get
        Set(ByVal Value As String)
            g_sUserName1 = Value
        End Set
    End Property

    Public Property g_sLoginName() As String
        Get
            g_sLoginName = g_sLoginName1
        End Get
        Set(ByVal Value As String)
            g_sLoginName1 = Value
        End Set
    End Property

    Public Property g_sTempFilename() As String
        Get
            g_sTempFilename = g_sTempFilename1
        End Get
        Set(ByVal Value As String)
            g_sTempFilename1 = Value
        End Set
    End Property

    ''' <summary>
    ''' Backed by a 64-bit Long; no range check is made on Set.
    ''' </summary>
    Public Property g_lCompanyFormat() As Long
        Get
            g_lCompanyFormat = g_lCompanyFormat1
        End Get
        Set(ByVal Value As Long)
            g_lCompanyFormat1 = Value
        End Set
    End Property

    ''' <summary>
    ''' Backed by sCompanyCountry1, distinct from g_sCompanyCountry, so callers must use the same
    ''' property for writing and reading.
    ''' </summary>
    Public Property sCompanyCountry() As String
        Get
            sCompanyCountry = sCompanyCountry1
        End Get
        Set(ByVal Value As String)
            sCompanyCountry1 = Value
        End Set
    End Property

    Public Property g_sSQLLoginName() As String
        Get
            g_sSQLLoginName = g_sSQLLoginName1
        End Get
        Set(ByVal Value As String)
            g_sSQLLoginName1 = Value
        End Set
    End Property

    Public Property g_sSQLPassword() As String
        Get
            g_sSQLPassword = g_sSQLPassword1
        End Get
        Set(ByVal Value As String)
            g_sSQLPassword1 = Value
        End Set
    End Property

    Public Property g_nMivelorUserPass() As Integer
        Get
            g_nMivelorUserPass = g_nMivelorUserPass1
        End Get
        Set(ByVal Value As Integer)
            g_nMivelorUserPass1 = Value
        End Set
    End Property

    Public Property g_AccCalendarEnd() As String
        Get
            g_AccCalendarEnd = g_AccCalendarEnd1
        End Get
        Set(ByVal Value As String)
            g_AccCalendarEnd1 = Value
        End Set
    End Property
    Public Property g_AccCalendarStart() As String
        Get
            g_AccCalendarStart = g_AccCalendarStart1
        End Get
        Set(ByVal Value As String)
            g_AccCalendarStart1 = Value
        End Set
    End Property

    Public Property bWarnMessShown() As Boolean
        Get
            bWarnMessShown = bWarnMessShown1
        End Get
        Set(ByVal Value As Boolean)
            bWarnMessShown1 = Value
        End Set
    End Property

    Public Property g_sShowDate() As String
        Get
            g_sShowDate = g_sShowDate1
        End Get
        Set(ByVal Value As String)
            g_sShowDate1 = Value
        End Set
    End Property

    Public Property bMainMDBOK() As Boolean
        Get
            bMainMDBOK = bMainMDBOK1
        End Get
        Set(ByVal Value As Boolean)
            bMainMDBOK1 = Value
        End Set
    End Property

    Public Property bMLMDBOK() As Boolean
        Get
            bMLMDBOK = bMLMDBOK1
        End Get
        Set(ByVal Value As Boolean)
            bMLMDBOK1 = Value
        End Set
    End Property

    Public Property g_bGLModOK() As Boolean
        Get
            g_bGLModOK = g_bGLModOK1
        End Get
        Set(ByVal Value As Boolean)
            g_bGLModOK1 = Value
        End Set
    End Property

    ''' <summary>
    ''' APFunctionsDB keeps its own flag under its write-only g_bGL1ModOK property, and nothing here
    ''' links the two. A value set on g_GL1ModOK reaches ReturnAccountType only if it is also
    ''' assigned there.
    ''' </summary>
    Public Property g_GL1ModOK() As Boolean
        Get
            g_GL1ModOK = g_GL1ModOK1
        End Get
        Set(ByVal Value As Boolean)
            g_GL1ModOK1 = Value
        End Set
    End Property

End Class
