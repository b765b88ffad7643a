''' <summary>
''' Connection, catalog, company and user settings of the session. Every member is an
''' auto-implemented property; strings start as Nothing and numbers as 0.
''' </summary>
Public Class innDatabase
    Inherits innConstants
    Property g_sServer As String

    Property g_sLoginName As String

    Property g_sPassword As String

    Property g_sUserName As String

    Property g_bWindowsAuthentication As Boolean

    Property g_bSQLReady As Boolean

    Property g_sInntactCatalog As String

    ''' <summary>
    ''' The main catalog under the name its readers use; it shares the value of g_sInntactCatalog.
    ''' </summary>
    Property g_sMivelorCatalog As String
        Get
            Return g_sInntactCatalog
        End Get
        Set(value As String)
            g_sInntactCatalog = value
        End Set
    End Property

    Property g_sCompanyCatalog As String

    Property g_sTempDB As String

    Property g_sCompanyString As String

    Property g_lCompanyNr As Long

    Property g_lSelectedCompanyNr As Long

    Property g_sCompanyName As String

    Property g_sCompanyCurrency As String

    Property g_lUserNr As Long

    Property g_lUserNrAR As Long

    Property g_lUserNrAP As Long

    Property g_lUserNrGL As Long

    Property g_lTempUserNr As Long

    Property g_sDBUser As String

    Property g_sDBUserAR As String

    Property g_sDBUserAP As String

    Property g_sDBUserGL As String

    Property g_sTempDBUser As String

End Class
