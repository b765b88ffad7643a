' Holds shared state for the GL code: structures for errors, field/value pairs and booking totals,
' plus module-level matrix strings, report-variable arrays and data-access objects. Any caller in
' the program can read and write them. Array fields declared without bounds stay Nothing until
' something sizes them.
Option Strict Off
Option Explicit On

Imports zalnoRex
Imports melraNo
Imports DevComponents.DotNetBar

Module modGLDeclares
	
	Public Structure ErrorStruct ' Error type message
		Dim nErrorCode As Integer ' Error Code
		Dim nTimes As Short ' Retries of same error
		Dim nErrorCode1 As Integer ' Error Code
		Dim sErrorMess As String ' Message to be printed
		Dim nResponse As Short ' State of Response    (0 if pending, 1 if Retry, 2 if Cancel)
		Dim nType As Short
	End Structure

	Public sDBMatrix As String
	Public sDBMatrixAmount As String
	Public sDBMatrixErtrag As String
	Public sDBMatrixCalc As String
	Public sDBMatrixSub As String
	Public nGrdCols As Short
	Public bSelect As Boolean
    Public sDBMatrixHeader As String

    'Global Variables
	Public globalVarsGL As GLGlobalVars = New GLGlobalVars
	''' <summary>
	''' This starts as Nothing, unlike the objects on either side of it, so every use must come
	''' after it is assigned.
	''' </summary>
	Public g_GLDataFunctions As GLDataFunctions = Nothing
    ''' <summary>
    ''' This is built when the module is first accessed, so g_nDatabaseType and BLLDF are read at
    ''' that moment; changing them later does not rebuild this instance.
    ''' </summary>
    Public g_DBManageGL As bradeZo.ctGL = New bradeZo.ctGL(g_nDatabaseType, BLLDF)
    Public webVar As WebVariables = Nothing
    Public sFieldNames() As String

	Public Structure utLiLa2
		Dim Field As String
		Dim Value As String
	End Structure
	
	''' <summary>
	''' The amounts are Double, while DebitN and CreditN are Short.
	''' </summary>
	Public Structure utSBook
		Dim Debit As Double
		Dim Credit As Double
		Dim DebitFC As Double
		Dim CreditFC As Double
		Dim DebitVAT As Double
		Dim CreditVAT As Double
		Dim DebitN As Short
		Dim CreditN As Short
		Dim DebitDf As Double
		Dim CreditDf As Double
		Dim FCDf As Double
    End Structure

    Public CompanyVarsGL As innGlobal.ReportVarType()
    Public AddrVars As innGlobal.ReportVarType()
    Public PlanVars As innGlobal.ReportVarType()
    Public DetailsVars As innGlobal.ReportVarType()
    Public sReportVars1 As innGlobal.ReportVarType()
    Public PlanDocVars As innGlobal.ReportVarType()
    Public ObjectFields As innGlobal.ReportVarType()

    Public CompanyVarsGL1(,) As String
    Public sReportOrigVarsGL() As String

    Public vVATStatement() As utLiLa2
    Public sExcelFilesGL As String
    Public bMango As Boolean
    Public bAutoYear As Boolean



    Public g_bGLAddPageBreakInReport As Boolean

  
End Module
