' Runs one named schema check against a database, but only when the stored old version is lower
' than the current one. Callers first supply a connection, which fills the index and column schema
' tables, then the old and current version strings, and optionally replacement schema tables. All
' of these sit in private fields that the check methods of this partial class share.
' GetStructureName turns a zero-based index into a check name, so a caller can loop indexes 0 to
' 45 and pass each name to RunTableStructure. RunTableStructure then dispatches to the matching
' CheckN method and returns its Boolean, swallowing any error instead of raising it.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports melraNo

Partial Public Class ctsService
	
	Private BLLDF As vallaTro.DatabaseFunctionBL = Nothing
	
	Private g_nDatabaseType As Short
	Private g_Messages As calsaVel.Messages = Nothing
	
	Private globalvars As New ixleNia.innFormats
	
	
	Private CTF As innGlobal.TableType
	Private MLB001 As innGlobal.TableType
	
	
	
	Private TechnicalPersonS As innGlobal.TableType
	Private PerformanceTypeS As innGlobal.TableType
	
	Private PlanSchedule As innGlobal.TableType
	
	Private ServiceRecurrence As innGlobal.TableType
	
	Private LinkTechPerson As innGlobal.TableType
    Private ServiceReporting As innGlobal.TableType
    'Table Schemas----------------
    Private ProjectsInternal As innGlobal.TableType
    '---------------------
    Private CRM_TableG As innGlobal.TableType
    Private CRM_TableH As innGlobal.TableType

    Private OLEDBConn1 As System.Data.Common.DbConnection
    ''' <summary>
    ''' Index metadata for the connected database, taken from GetSchema("Indexes") or from dtIndex1,
    ''' whichever was set last.
    ''' </summary>
    Private SchemaTable As DataTable
    ''' <summary>
    ''' Column metadata for the connected database, taken from GetSchema("Columns") or from
    ''' dtColumn1, whichever was set last.
    ''' </summary>
    Private SchemaTableT As DataTable
    Private arrField() As innGlobal.utField
    Private arrWhere() As innGlobal.utField
    ''' <summary>
    ''' Filled only by the OldVersion and CurVersion properties. Both stay Nothing until set, and
    ''' RunTableStructure compares them again on every call, so changing either between calls
    ''' changes which calls run a check.
    ''' </summary>
    Private CurVer1, OldVer1 As String
	''' <summary>
	''' Lets a caller supply the index schema table without querying the connection. A later
	''' OLEDBConn assignment overwrites it, so the order of the two assignments decides which table
	''' the checks see.
	''' </summary>
	Public WriteOnly Property dtIndex1() As DataTable
        Set(ByVal Value As DataTable)
            SchemaTable = Value
        End Set
    End Property
	''' <summary>
	''' Column counterpart of dtIndex1. It fills SchemaTableT and is likewise overwritten by any
	''' later OLEDBConn assignment.
	''' </summary>
	Public WriteOnly Property dtColumn1() As DataTable
        Set(ByVal Value As DataTable)
            SchemaTableT = Value
        End Set
    End Property
	''' <summary>
	''' Set this before RunTableStructure. Its first three dot-separated parts are compared with CurVersion.
	''' </summary>
	Public WriteOnly Property OldVersion() As String
		Set(ByVal Value As String)
			OldVer1 = Value
		End Set
	End Property
	''' <summary>
	''' Set together with OldVersion before RunTableStructure. A check only runs when OldVersion
	''' compares lower than this value.
	''' </summary>
	Public WriteOnly Property CurVersion() As String
		Set(ByVal Value As String)
			CurVer1 = Value
		End Set
	End Property
	Public WriteOnly Property OLEDBConn() As Object
		Set(ByVal Value As Object)
			' With Option Strict Off the Object is converted at run time, so a value that is not
			' a DbConnection fails here.
			OLEDBConn1 = Value
            ' Setting the connection reloads both schema tables from it and replaces any tables
            ' given through dtIndex1 or dtColumn1. Set those properties afterwards to override.
            ' GetSchema needs an open connection.
            SchemaTable = OLEDBConn1.GetSchema("Indexes")
            SchemaTableT = OLEDBConn1.GetSchema("Columns")
		End Set
	End Property
	
	''' <summary>
	''' Stores only the database type and the business-layer object. The connection, schema tables
	''' and both versions arrive later through the write-only properties, so the versions must be
	''' set before RunTableStructure is called.
	''' </summary>
	Public Sub New(ByVal nDatabaseType As Short, ByVal blldf1 As vallaTro.DatabaseFunctionBL)
		
		g_nDatabaseType = nDatabaseType
		BLLDF = blldf1
		
	End Sub
	
	''' <summary>
	''' sName must match one of "Check1" to "Check46" exactly; these are the names GetStructureName
	''' produces for indexes 0 to 45.
	''' </summary>
	Public Function RunTableStructure(ByVal sName As String) As Boolean
		' will perform alterations regardless of version changes
		Dim sLogString As String
        Dim EditMode1 As String = String.Empty
        sLogString = String.Empty
        Dim sRecpFirstName As String = String.Empty
		
		Try
			
			' True is the default result and is kept in several cases: when the versions are equal
			' or the old one is higher, when sName matches no case, and when an exception is
			' thrown. That includes an exception from inside a Check method, because the
			' assignment happens only after the call returns.
			RunTableStructure = True
			
			' "5.2.17" against an old "5.2.9" gives 17 > 9, and "6.0.3" against "5.9.8" gives
			' 6 > 5, so the check runs. Equal versions skip the check.
			If OldVersionIsLower(OldVer1, CurVer1) Then
				' Each case passes the selected check's Boolean straight through as the result. A
				' False can therefore only come from a check that actually ran and returned False.
				Select Case sName
					Case "Check1"
						RunTableStructure = Check1
					Case "Check2"
						RunTableStructure = Check2
					Case "Check3"
						RunTableStructure = Check3
					Case "Check4"
						RunTableStructure = Check4
					Case "Check5"
						RunTableStructure = Check5
					Case "Check6"
						RunTableStructure = Check6
					Case "Check7"
						RunTableStructure = Check7
					Case "Check8"
						RunTableStructure = Check8
					Case "Check9"
						RunTableStructure = Check9
					Case "Check10"
						RunTableStructure = Check10
                        'Project module
                    Case "Check11"
                        ' Check11 onward are grouped under the project module comment, but they
                        ' are dispatched exactly like the earlier checks.
                        RunTableStructure = Check11
                    Case "Check12"
                        RunTableStructure = Check12
                    Case "Check13"
                        RunTableStructure = Check13
                    Case "Check14"
                        RunTableStructure = Check14
                    Case "Check15"
                        RunTableStructure = Check15
                    Case "Check16"
                        RunTableStructure = Check16
                    Case "Check17"
                        RunTableStructure = Check17
                    Case "Check18"
                        RunTableStructure = Check18
                    Case "Check19"
                        RunTableStructure = Check19
                    Case "Check20"
                        RunTableStructure = Check20
                    Case "Check21"
                        RunTableStructure = Check21
                    Case "Check22"
                        RunTableStructure = Check22
                    Case "Check23"
                        RunTableStructure = Check23
                    Case "Check24"
                        RunTableStructure = Check24
                    Case "Check25"
                        RunTableStructure = Check25
                    Case "Check26"
                        RunTableStructure = Check26
                    Case "Check27"
                        RunTableStructure = Check27
                    Case "Check28"
                        RunTableStructure = Check28
                    Case "Check29"
                        RunTableStructure = Check29
                    Case "Check30"
                        RunTableStructure = Check30
                    Case "Check31"
                        RunTableStructure = Check31
                    Case "Check32"
                        RunTableStructure = Check32
                    Case "Check33"
                        RunTableStructure = Check33
                    Case "Check34"
                        RunTableStructure = Check34
                    Case "Check35"
                        RunTableStructure = Check35
                    Case "Check36"
                        RunTableStructure = Check36
                    Case "Check37"
                        RunTableStructure = Check37
                    Case "Check38"
                        RunTableStructure = Check38
                    Case "Check39"
                        RunTableStructure = Check39
                    Case "Check40"
                        RunTableStructure = Check40
                    Case "Check41"
                        RunTableStructure = Check41
                    Case "Check42"
                        RunTableStructure = Check42
                    Case "Check43"
                        RunTableStructure = Check43
                    Case "Check44"
                        RunTableStructure = Check44
                    Case "Check45"
                        RunTableStructure = Check45
                    Case "Check46"
                        RunTableStructure = Check46
                End Select

            End If
		Catch excep As Exception
			' will fail for Prime db
		End Try
		
	End Function
	Public Sub RunTableStructureAlways()
		' allows the alterations with no version control

        Try
            Dim bResult As Boolean = True
		Catch excep As Exception
			' will fail for Prime db
		End Try
		
	End Sub
	
	''' <summary>
	''' Maps a zero-based index n to "Check" followed by n + 1. For example, 0 gives "Check1", 10
	''' gives "Check11" and 45 gives "Check46", which are the names RunTableStructure accepts.
	''' </summary>
	Public Function GetStructureName(ByVal nIndex As Short) As String
		' An index outside 0 to 45, including a negative one, matches no case and leaves this
		' initial value as the result. RunTableStructure matches no check for that result and
		' returns True.
		GetStructureName = ""
		
		' Nothing in the Select Case is expected to throw for any Short index. The Catch only
		' keeps the initial result if something does.
		Try
			Select Case nIndex
				Case 0
					GetStructureName = "Check1"
				Case 1
					GetStructureName = "Check2"
				Case 2
					GetStructureName = "Check3"
				Case 3
					GetStructureName = "Check4"
				Case 4
					GetStructureName = "Check5"
				Case 5
					GetStructureName = "Check6"
				Case 6
					GetStructureName = "Check7"
				Case 7
					GetStructureName = "Check8"
				Case 8
					GetStructureName = "Check9"
				Case 9
					GetStructureName = "Check10"
                    'Project Module
                Case 10
                    GetStructureName = "Check11"
                Case 11
                    GetStructureName = "Check12"
                Case 12
                    GetStructureName = "Check13"
                Case 13
                    GetStructureName = "Check14"
                Case 14
                    GetStructureName = "Check15"
                Case 15
                    GetStructureName = "Check16"
                Case 16
                    GetStructureName = "Check17"
                Case 17
                    GetStructureName = "Check18"
                Case 18
                    GetStructureName = "Check19"
                Case 19
                    GetStructureName = "Check20"
                Case 20
                    GetStructureName = "Check21"
                Case 21
                    GetStructureName = "Check22"
                Case 22
                    GetStructureName = "Check23"
                Case 23
                    GetStructureName = "Check24"
                Case 24
                    GetStructureName = "Check25"
                Case 25
                    GetStructureName = "Check26"
                Case 26
                    GetStructureName = "Check27"
                Case 27
                    GetStructureName = "Check28"
                Case 28
                    GetStructureName = "Check29"
                Case 29
                    GetStructureName = "Check30"
                Case 30
                    GetStructureName = "Check31"
                Case 31
                    GetStructureName = "Check32"
                Case 32
                    GetStructureName = "Check33"
                Case 33
                    GetStructureName = "Check34"
                Case 34
                    GetStructureName = "Check35"
                Case 35
                    GetStructureName = "Check36"
                Case 36
                    GetStructureName = "Check37"
                Case 37
                    GetStructureName = "Check38"
                Case 38
                    GetStructureName = "Check39"
                Case 39
                    GetStructureName = "Check40"
                Case 40
                    GetStructureName = "Check41"
                Case 41
                    GetStructureName = "Check42"
                Case 42
                    GetStructureName = "Check43"
                Case 43
                    GetStructureName = "Check44"
                Case 44
                    GetStructureName = "Check45"
                Case 45
                    GetStructureName = "Check46"
            End Select
            
		Catch excep As Exception
			
		End Try
	End Function


End Class
