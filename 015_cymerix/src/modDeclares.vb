Imports melraNo.innGlobal
Imports fennoNex
Imports vallaTro
Imports ixleNia
Imports fenmeTia
Imports quanoNex
Imports CCCOClass
Imports calsaVel
Imports zenraRo
Imports priveNor
Imports landeTia


''' <summary>
''' Holds process-wide state shared by the whole program as module-level fields. Format, INI and
''' global-variable objects are built when the module loads, while the database, data-helper, CCCO
''' and message objects start as Nothing. The field, report and grid arrays have no bounds until
''' ReDim.
''' </summary>
Module modDeclares
    ''' <summary>
    ''' Created at module load. BLLDF, g_Messages and the other members set to Nothing must be
    ''' assigned before the login dialog runs.
    ''' </summary>
    Public globalvars As innFormats = New innFormats()
    Public g_nDatabaseType As Short
    Public F As New fenmeTia.Formats
    Public iniVars As New fenmeTia.InitVars
    Public profile As New fenmeTia.INIManager

    ''' <summary>
    ''' Both fields start as Nothing, so any member call through either throws
    ''' NullReferenceException until it is assigned.
    ''' </summary>
    Public BLLDF1 As vallaTro.DatabaseFunctionBL = Nothing
    Public BLLDF As vallaTro.DatabaseFunctionBL = Nothing

    Public g_DataEx As quanoNex.DataExclussion = Nothing
    Public g_DateFunctions As quanoNex.DateFunctions = Nothing
    Public g_DataFunctions As quanoNex.DataFunctions = Nothing
    Public g_DataFunctionsDB As quanoNex.DataFunctionsDB = Nothing
    Public g_CCCO As CCCOClass.mivelorCCCO = Nothing
    Public g_Messages As calsaVel.Messages = Nothing
    Public Factory As Short
    Public globalvarsAR As New zenraRo.ARGlobalVars
    Public globalVarsAP As New priveNor.APGlobalVars
    Public g_GlobalVarsSAL As New landeTia.SALGlobalVars
    ''' <summary>
    ''' These arrays are Nothing until ReDim, so check before calling UBound.
    ''' </summary>
    Public arrField() As utField
    Public arrWhere() As utField
    Public arrOrder() As utField
    Public g_ListLabel As combit.ListLabel17.ListLabel
    ''' <summary>
    ''' This array is two-dimensional, so ReDim Preserve can only resize its last dimension.
    ''' </summary>
    Public sReportVars(,) As String
    Public sReportOrigVars() As String
    Public nReportPtrs() As Short
    Public CompanyVars(,) As String
    Public arrGrdCol() As GridColumns
    Public g_nWhatNr As Integer
    Public g_oSQLServer As SQLDMO.SQLServer
    Public g_oSQLApplication As SQLDMO.Application
    Public Const CHECK_MODULES As System.String = "7"
    Public g_bAccountInfo As Boolean
    Public g_nNo_allowed As Integer
    Public g_sHostURL As String
    Public Const inntactAccess As String = "M"

    ''' <summary>
    ''' Passing a window handle stops that window from repainting, and passing IntPtr.Zero lets it
    ''' repaint again.
    ''' </summary>
    Public Declare Function LockWindowUpdate Lib "user32" (ByVal hwndLock As IntPtr) As Integer
End Module
