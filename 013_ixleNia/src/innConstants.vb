''' <summary>
''' Fixed values of the program, read through the same object as the session settings.
''' </summary>
Public Class innConstants
    ''' <summary>
    ''' Message number bases, as calsaVel.Messages numbers its texts.
    ''' </summary>
    ReadOnly Property nBase As Integer = 1000

    ReadOnly Property nBase2 As Integer = 2000

    ReadOnly Property nBase3 As Integer = 3000

    ''' <summary>
    ''' Number of tables ctMain.GetTableNames lists for the main catalog.
    ''' </summary>
    ReadOnly Property NUM_TABLES_MAIN As Short = 8

    ''' <summary>
    ''' Number of report variables, the size of the G/L report variable list.
    ''' </summary>
    ReadOnly Property NUM_REPORT_VARS As Short = 111

    ReadOnly Property FAPP_SIGN As String = "NTGL"

    ReadOnly Property APP_NET_TITLE As String = "Cymerix"

    ReadOnly Property SAPP_REAL_TITLE As String = "Cymerix"

    ReadOnly Property MESS_LANG_TITLE As String = "mivelor"

    ReadOnly Property NULLDATE1 As Date = #1/1/1900#

    ''' <summary>
    ''' The login name of the supervisor; SupervisorCode is the CTF code in the main catalog that
    ''' holds the supervisor's password.
    ''' </summary>
    ReadOnly Property SupervisorName As String = "SUPERVISOR"

    ReadOnly Property SupervisorCode As String = "SUPERV"

End Class
