''' <summary>
''' Holds a set of web connection settings and status flags as one object: text for the proxy, URL,
''' credentials, port, date format, site, table name and an error message, and flags for loading,
''' table-only, OK and show. Each property reads and writes its own backing field directly, with no
''' checks or conversion. ClearVars puts every field back to an empty string or False.
''' </summary>
Public Class WebVariables
    ''' <summary>
    ''' String fields start as Nothing until ClearVars or a setter assigns them, so a new instance
    ''' and a cleared one differ here.
    ''' </summary>
    Private g_sError1 As String
    Private g_sProxy1 As String
    Private g_sURL1 As String
    Private g_sPass1 As String
    Private g_sUsername1 As String
    Private g_sPassword1 As String
    Private g_sPort1 As String
    Private g_sDateFormat1 As String
    Private g_sSite1 As String
    ''' <summary>
    ''' Boolean fields start as False, so for these flags a new instance already matches what
    ''' ClearVars produces.
    ''' </summary>
    Private g_bLoading1 As Boolean
    Private g_bTableOnly1 As Boolean
    Private bOK1 As Boolean
    Private m_bShow1 As Boolean
    Private sTable1 As String
    ''' <summary>
    ''' Resets all fourteen backing fields, including sTable1. A field added later must also be
    ''' reset here, or its value will survive a reset.
    ''' </summary>
    Public Sub ClearVars()
        g_sError1 = ""
        g_sProxy1 = ""
        g_sURL1 = ""
        g_sPass1 = ""
        g_sUsername1 = ""
        g_sPassword1 = ""
        g_sPort1 = ""
        g_sDateFormat1 = ""
        g_sSite1 = ""
        g_bLoading1 = False
        bOK1 = False
        g_bTableOnly1 = False
        m_bShow1 = False
        sTable1 = ""
    End Sub

    ''' <summary>
    ''' Every property below passes values straight through, so Nothing or any other text is stored
    ''' as given.
    ''' </summary>
    Public Property sTable() As String
        Get
            Return sTable1
        End Get
        Set(ByVal Value As String)
            sTable1 = Value
        End Set
    End Property

    Public Property m_bShow() As Boolean
        Get
            Return m_bShow1
        End Get
        Set(ByVal Value As Boolean)
            m_bShow1 = Value
        End Set
    End Property


    Public Property bOK() As Boolean
        Get
            Return bOK1
        End Get
        Set(ByVal Value As Boolean)
            bOK1 = Value
        End Set
    End Property

    Public Property g_bTableOnly() As Boolean
        Get
            Return g_bTableOnly1
        End Get
        Set(ByVal Value As Boolean)
            g_bTableOnly1 = Value
        End Set
    End Property

    Public Property g_bLoading() As Boolean
        Get
            Return g_bLoading1
        End Get
        Set(ByVal Value As Boolean)
            g_bLoading1 = Value
        End Set
    End Property

    Public Property g_sURL() As String
        Get
            Return g_sURL1
        End Get
        Set(ByVal Value As String)
            g_sURL1 = Value
        End Set
    End Property

    ''' <summary>
    ''' g_sPass and g_sPassword have separate backing fields, so setting one leaves the other
    ''' unchanged.
    ''' </summary>
    Public Property g_sPass() As String
        Get
            Return g_sPass1
        End Get
        Set(ByVal Value As String)
            g_sPass1 = Value
        End Set
    End Property

    Public Property g_sUsername() As String
        Get
            Return g_sUsername1
        End Get
        Set(ByVal Value As String)
            g_sUsername1 = Value
        End Set
    End Property

    Public Property g_sPassword() As String
        Get
            Return g_sPassword1
        End Get
        Set(ByVal Value As String)
            g_sPassword1 = Value
        End Set
    End Property

    ''' <summary>
    ''' The port is kept as text, so nothing here checks that it is numeric or in range; for
    ''' example, "abc" is stored as it is.
    ''' </summary>
    Public Property g_sPort() As String
        Get
            Return g_sPort1
        End Get
        Set(ByVal Value As String)
            g_sPort1 = Value
        End Set
    End Property

    Public Property g_sDateFormat() As String
        Get
            Return g_sDateFormat1
        End Get
        Set(ByVal Value As String)
            g_sDateFormat1 = Value
        End Set
    End Property

    Public Property g_sSite() As String
        Get
            Return g_sSite1
        End Get
        Set(ByVal Value As String)
            g_sSite1 = Value
        End Set
    End Property

    Public Property g_sProxy() As String
        Get
            Return g_sProxy1
        End Get
        Set(ByVal Value As String)
            g_sProxy1 = Value
        End Set
    End Property

    ''' <summary>
    ''' The error text stays until a caller overwrites it or calls ClearVars.
    ''' </summary>
    Public Property g_sError() As String
        Get
            Return g_sError1
        End Get
        Set(ByVal Value As String)
            g_sError1 = Value
        End Set
    End Property

End Class
