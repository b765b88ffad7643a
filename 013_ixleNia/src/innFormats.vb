''' <summary>
''' Regional formats, paths, language files and application settings of the session. Every member
''' is an auto-implemented property; strings start as Nothing and numbers as 0.
''' </summary>
Public Class innFormats
    Inherits innVersions
    Property g_sDateFormat As String

    Property g_sYearFormat As String

    Property g_sDateChar As String

    Property g_sDecimalChar As String

    Property g_sThousandChar As String

    Property g_nDecimalDigits As Short

    Property g_lCurrencyFormat As Long

    Property g_nRoundingFlag As Integer

    Property g_nLangNr As Short

    Property g_sAppPath As String

    Property g_sAppRootName As String

    Property sLNGPath As String

    Property sLLPath As String

    Property sRPTPath As String

    Property sAltRPTPath As String

    Property sHLPPath As String

    Property g_sMessLngFile As String

    Property g_sFrmLngFile As String

    Property g_sRepLngFile As String

    Property g_bLngFileOK As Boolean

    Property g_sLICName As String

    Property g_sProfileName As String

    Property g_sErrFileName As String

    Property g_PageCounterGL As Integer

    Property g_bGridSettings As Boolean

    Property bLoading As Boolean

    Property g_bInitFlag As Boolean

    Property g_sDateFromTool As String

    Property g_sRemarksValue As String

End Class
