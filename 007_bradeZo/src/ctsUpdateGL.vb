' Runs a set of general ledger data maintenance routines against the company database and records
' the entry assembly's version under the "FGL6" code once they pass. RunTableStructure is the only
' caller of the Check and correction routines, and it fixes their order. The work covers report
' codes in MLCTF, rebuilding the Chart of Accounts, budget periods, VAT fields and balances on
' MLG005T postings, and reshaping MLG003. The correction routines run only when g_nDatabaseType is
' 0. They pass intermediate rows through temporary tables, whose generated names sit in module
' fields between steps, so each group's steps must run in order. Every data call goes to BLLDF on
' connection index 1.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports vallaTro
Imports fennoNex
Imports quanoNex
Imports ixleNia
Imports fenmeTia
Imports calsaVel


Public Class ctsUpdateGL
	
	'~ Objects
	Private BLLDF As DatabaseFunctionBL = Nothing
	''' <summary>
	''' Reads and saves version codes with GetCTF and SaveCTF, deletes the temporary tables
	''' registered for a company key, and supplies the currency digit count used by the balancing
	''' steps.
	''' </summary>
	Private g_DatafunctionsDB As DataFunctionsDB = Nothing
	''' <summary>
	''' Holds the date format loaded in the constructor. The same object is cast to innDatabase
	''' wherever the company number or company currency is needed.
	''' </summary>
	Private globalvars As New innFormats
	''' <summary>
	''' Supplies GetValue, which turns field text into numbers, and SaveTemp2INI, which registers
	''' temporary table names.
	''' </summary>
	Private g_DataFunctions As DataFunctions = Nothing

	'~ General variables		
	Private arrField() As melraNo.innGlobal.utField
	''' <summary>
	''' Shared WHERE descriptor for UpdateDataWithValidation. Each user rebuilds it with ReDim
	''' Preserve from index 0, so it ends up exactly as long as the conditions that user sets, two
	''' or three.
	''' </summary>
	Private arrWhere() As melraNo.innGlobal.utField
	''' <summary>
	''' Table descriptor filled by CompanyMLG003 and handed to BLLDF.CreateTable, first for the
	''' temporary table and then for the rebuilt MLG003.
	''' </summary>
	Private MLG003 As melraNo.innGlobal.TableType
	Private MLG005 As melraNo.innGlobal.TableType
	
	'~ DATABASE variables
	Private g_nDatabaseType As Short
	Private innTemporaryConString As New DbTempHelperDA
	''' <summary>
	''' Supplies GVal and GetFieldContents, used to read posting fields as text and numbers.
	''' </summary>
	Private F As New Formats
	Private g_Messages As Messages = Nothing
	
	'~ Temporary Object Connections        
	Private OLEDBConn1 As System.Data.Common.DbConnection
	Private SchemaTable As DataTable
	''' <summary>
	''' Column schema cached when OLEDBConn is set. SetNewMLG003 searches it for MLG003.ChgCode, so
	''' the connection must be assigned before that routine runs.
	''' </summary>
	Private SchemaTableT As DataTable
	
	'~ Module Variables
	Private sBad_Vouchers As String = String.Empty
	Private sBad_VouchersA As String = String.Empty
	''' <summary>
	''' Generated names of the two AutoBalance staging tables. ABStep1 creates and fills the first,
	''' and ABStep2 selects from it into the second.
	''' </summary>
	Private sUnbal1A, sUnbal2A As String
	''' <summary>
	''' Generated name of the table that Step1_CorrectSplit creates and Step2_CorrectSplit reads.
	''' </summary>
	Private sSplitErrors As String
	''' <summary>
	''' Names of the temporary tables used by the Support_8_0 steps and by the MLG003 rebuild,
	''' shared between their step functions.
	''' </summary>
	Private sSupport_8_0, sMLG003Temp As String
	
	'~ ADO constants
	Private Const adWChar As Integer = 130
	Private Const adDate As Integer = 7
	Private Const adBoolean As Integer = 11
	Private Const adDouble As Integer = 5
	Private Const adSmallInt As Integer = 2
	Private Const adInteger As Integer = 3
	Private Const adLongVarWChar As Integer = 203
	
	''' <summary>
	''' Assigning the connection queries it at once for the "Indexes" and "Columns" schema
	''' collections, so it has to be open at the time of assignment.
	''' </summary>
	Public WriteOnly Property OLEDBConn() As Object
		Set(ByVal Value As Object)
			OLEDBConn1 = Value
			SchemaTable = OLEDBConn1.GetSchema("Indexes")
			SchemaTableT = OLEDBConn1.GetSchema("Columns")
		End Set
	End Property
	
	''' <summary>
	''' Stores the collaborators supplied by the caller and loads the date format. Any exception is
	''' swallowed, so the object still constructs and keeps whatever was assigned before the
	''' failure.
	''' </summary>
	Public Sub New(ByVal nDatabaseType As Short, ByVal blldf1 As DatabaseFunctionBL, ByVal g_DatafunctionsDB1 As DataFunctionsDB, ByVal g_Datafunctions1 As DataFunctions)
		
		MyBase.New()
		Try
			g_nDatabaseType = nDatabaseType
			BLLDF = blldf1
			g_DatafunctionsDB = g_DatafunctionsDB1
			g_DataFunctions = g_Datafunctions1
			globalvars.g_sDateFormat = New InitVars().GetDateFormat
			
		Catch ex As Exception
			
		End Try
		
	End Sub
	
	''' <summary>
	''' Finds a free table name, asks the module's class to create the table, and registers the name
	''' under the company number followed by the module number. For company 12 and module 7 the key
	''' is "127", the same key the routines here pass to DeleteTempTables. Returns an empty string
	''' if any step throws.
	''' </summary>
	Public Function CreateTemporaryTable(ByVal sOrigName As String, ByVal nModNumber As Short, Optional ByVal sFields As String = "") As String
		
		Dim sName As String
		
		Dim obClass As Object = Nothing
		
		Try
			
			sName = sOrigName
			Select Case nModNumber
				Case 7
					' Only module 7 gets an object. For any other number obClass stays Nothing,
					' the late-bound CreateTempTable call throws, and the function returns "".
					obClass = New ctGL(g_nDatabaseType, BLLDF)
			End Select
			' Appends "a" until the name is unused. If "Unbal_1A" and "Unbal_1Aa" both exist, the
			' result is "Unbal_1Aaa".
			Do While BLLDF.TableExists(1, sName)
				sName = sName & "a"
			Loop 
			
			If Trim(sFields) <> "" Then
				' Late-bound call, allowed because Option Strict is Off. Both overloads receive
				' the original name along with the unique name.
				Call obClass.CreateTempTable(sOrigName, sName, sFields)
			Else
				Call obClass.CreateTempTable(sOrigName, sName)
			End If
			Call g_DataFunctions.SaveTemp2INI(sName, DirectCast(globalvars, innDatabase).g_lCompanyNr.ToString & nModNumber.ToString)
			
			CreateTemporaryTable = sName
			
		Catch ex As Exception
			CreateTemporaryTable = ""
		End Try
		
	End Function
	
	''' <summary>
	''' ABStep2 and ABStep3 read this currency to look up the number of decimal digits, so it must
	''' be set before AutoBalance runs.
	''' </summary>
	Public WriteOnly Property g_sCompanyCurrency() As Object
		Set(ByVal Value As Object)
			
			DirectCast(globalvars, innDatabase).g_sCompanyCurrency = CStr(Value)
			
		End Set
	End Property
	
	Public Sub InitDB(ByVal nWhat As Short, ByVal Factory As Integer, ByVal g_sServer As String, ByVal g_sCatalog As String, ByVal g_sLoginName As String, ByVal g_sPassword As String, ByVal g_bWindowsAuthentication As Boolean)
		
		BLLDF.InitDB(nWhat, Factory, g_sServer, g_sCatalog, g_sLoginName, g_sPassword, g_bWindowsAuthentication)
		
	End Sub
	
	Public Sub RunTableStructure()
		
		'~ In this sub, any new data definition routines should be placed. Once they have been placed
		'~ here, every time the user starts a new session, the code will scan the needed table for this 
		'~ data definition. So, if a change in a table is required, the preferred way to be used is to 
		'   place this change in a table definition
		
		Dim sCorrect As Boolean
		
		Dim btResult As Boolean
		
		Dim sCurrentCTF As String = String.Empty
		
		Dim sNewCTF As String = String.Empty
		
		Try
			' Builds the version code from the entry assembly as four-digit Major, Minor and
			' Revision parts. Version 8.1 with revision 3 gives "0008.0001.0003". The Build number
			' is not used.
			sNewCTF = Format(System.Reflection.Assembly.GetEntryAssembly().GetName().Version.Major, "0000") & "." & Format(System.Reflection.Assembly.GetEntryAssembly().GetName().Version.Minor, "0000") & "." & Format(System.Reflection.Assembly.GetEntryAssembly().GetName().Version.Revision, "0000")
			sCurrentCTF = g_DatafunctionsDB.GetCTF("FGL6", "")
			' The gate below reads the first four characters of the stored code as a number.
			' Stored "0002.0005.0000" gives 2, so Check3 runs. An empty stored code gives 0 and
			' runs it as well.
			sCorrect = True
			
			'######################################################################################
			'#####                  Any procedure to be run from now on                            ####
			'######################################################################################
			sCorrect = True
			'Procedure for deleting existing data on MLCTF (originally from the CompilerClass.
			'I think the purpose of this routine was for making sure that the table MLCTF will not contain
			'any repeated data for GL reports.
			If Val(Left(sCurrentCTF, 4)) < 3 Then
				'Any routine after this one should be placed after this checkpoint
				sCorrect = sCorrect And Check3()
			End If
			
			' These corrections put their results in btResult, which sCorrect never includes, so
			' they do not decide whether the new version is saved.
			If (g_nDatabaseType = 0) Then						'DBTYPE_MDB
				'Run store procedures missing from FoxPro compiler, StoredProc2.
				btResult = AutoBalance()
				btResult = AutoCorrectSplit()
				btResult = Support_8_0()
				btResult = SetNewMLG003()
			End If
			
			' VB "And" does not short-circuit, so every check runs even after an earlier one has
			' returned False.
			sCorrect = sCorrect And Check15()
			
			' Check23 must come before S129Routines. Check23 can empty the Chart of Accounts, and
			' the empty table is what lets Step1 allow the rebuild.
			sCorrect = sCorrect And Check23()
			
			sCorrect = sCorrect And S129Routines()
			' Check19 This check commonwized
			sCorrect = sCorrect And Check19()
			
			sCorrect = sCorrect And Check32()
			
			If (g_nDatabaseType = 0) Then						'DBTYPE_MDB
				btResult = Check36()
			End If
			
			' Check37 runs on every database type, and its result does not affect sCorrect.
			btResult = Check37()
			
			' When any counted check returns False, the version is not saved. The whole sequence
			' then runs again next session, so each routine has to cope with being repeated on
			' data it has already changed.
			If Not sCorrect Then
				Beep()
				MsgBox(g_Messages.ShowMessage(127), MsgBoxStyle.Critical, "mivelorGL")
				Exit Sub
			Else
				Call g_DatafunctionsDB.SaveCTF("FGL6", sNewCTF)
			End If
			
			
		Catch ex As Exception
			' An exception anywhere also skips SaveCTF, so the stored version stays as it was.
			Exit Sub
		End Try
		
	End Sub
 
	''' <summary>
	''' Makes the MLCTF row with code GLR01 point at BALANCE.RPT. The comparison ignores case.
	''' Nothing is added when the row is absent, and Check3 deletes every GLR row earlier in the
	''' same pass.
	''' </summary>
	Private Function Check37() As Boolean
		
		Try
			
			'GLR01 Balance.rpt
			
			Dim mvarModuleNumber As String = "37"
			Dim mvarFieldName As String = "GLR01"
			Dim mvarTableName As String = "MLCTF"
			Dim sMainLine As String
			Dim dvTemp As DataView
			Dim stemp As String
			
			If BLLDF.TableExists(1, "MLCTF") Then
				sMainLine = "SELECT * FROM [" & "MLCTF" & "] " & "where Code" & " = '" & mvarFieldName & "' "
				dvTemp = BLLDF.ExecuteDataTable(1, sMainLine).DefaultView
				If dvTemp.Count <> 0 Then
					
					stemp = Format(dvTemp(0).Item("Text").ToString, "{0}")
					If UCase(stemp) <> "BALANCE.RPT" Then
						g_DatafunctionsDB.SaveCTF("GLR01", "BALANCE.RPT")
					End If
				End If
			End If
			Check37 = True
			
		Catch ex As Exception
			
		End Try
		
	End Function
	
	''' <summary>
	''' Fills a missing VAT code on postings that have a positive VAT base and an account. The code
	''' is copied from the posting one sequence number earlier in the same voucher. If voucher 100
	''' sequence 4 has no code, it takes the first code found at sequence 3.
	''' </summary>
	Private Function Check36() As Boolean
		
		Try
			
			Dim mvartranNr As Integer
			Dim mvarLineNum As Short
			Dim mvarLineNumVat As Short
			Dim mvarVATCode As String
			Dim dvTemp As DataView
			Dim dvTemp1 As DataView
			
			Dim mvarSQL As String = "SELECT MLG005T.BkgVATBase, MLG005T.BkgVATCode, MLG005T.BkgTranNr, MLG005T.Bkgvoucher, MLG005T.Bkgvouchseq, MLG005T.Bkgacctnum "
			mvarSQL = mvarSQL & "FROM MLG005T "
			mvarSQL = mvarSQL & "WHERE ((MLG005T.[BkgVATBase]>0)) "
			mvarSQL = mvarSQL & "AND (((MLG005T.[BkgVATCode]='')) OR ((MLG005T.[BkgVATCode] Is Null))) "
			mvarSQL = mvarSQL & "AND ((MLG005T.[Bkgacctnum]<>'')) "
			dvTemp = BLLDF.ExecuteDataTable(1, mvarSQL).DefaultView
			If dvTemp.Count <> 0 Then
				For mvarLineNum = 0 To dvTemp.Count - 1
					' Despite its name, mvartranNr holds the Bkgvoucher value. Lookups here match
					' on voucher and sequence only.
					mvartranNr = g_DataFunctions.GetValue(Format(dvTemp(mvarLineNum).Item("Bkgvoucher").ToString, "{0}"), False)
					mvarLineNumVat = g_DataFunctions.GetValue(Format(dvTemp(mvarLineNum).Item("Bkgvouchseq").ToString, "{0}"), False)
					mvarSQL = "SELECT MLG005T.BkgVATCode "
					mvarSQL = mvarSQL & "FROM MLG005T "
					mvarSQL = mvarSQL & "WHERE ((MLG005T.[Bkgvoucher]=" & mvartranNr & ")) "
					' Subtraction binds tighter than "&", so mvarLineNumVat 4 produces
					' "Bkgvouchseq=3".
					mvarSQL = mvarSQL & "AND ((MLG005T.[Bkgvouchseq]=" & mvarLineNumVat - 1 & "))"
					dvTemp1 = BLLDF.ExecuteDataTable(1, mvarSQL).DefaultView
					If dvTemp1.Count <> 0 Then
						mvarVATCode = Format(dvTemp1(0).Item("BkgVATCode").ToString, "{0}")
						' Single quotes in the copied code are doubled so the SQL literal stays
						' closed.
						mvarSQL = "UPDATE MLG005T SET MLG005T.BkgVATCode='" & Replace(mvarVATCode, "'", "''") & "' "
						mvarSQL = mvarSQL & "WHERE ((MLG005T.[Bkgvoucher]=" & mvartranNr & ")) "
						mvarSQL = mvarSQL & "AND ((MLG005T.[Bkgvouchseq]=" & mvarLineNumVat & "))"
						BLLDF.ExecuteSQL(1, mvarSQL)
					End If
				Next mvarLineNum
			End If
			dvTemp = Nothing
			dvTemp1 = Nothing
			
		Catch ex As Exception
			
		End Try
		
	End Function
	
	''' <summary>
	''' Converts numeric budget periods to dates. A period is read as whole-part year plus a
	''' fraction whose hundredths pick the month. Fractions that fall in neither branch are left
	''' alone.
	''' </summary>
	Private Function Check32() As Boolean
		
		Dim mvarAmount As Double
		Dim mvarPeriod, dPeriod As Double
		
		Dim dvTemp, dvtemp1 As DataView
		
		Dim mvarCount As Long
		
		Dim sMainLine As String
		
		Dim mvarModuleNumber As String
		
		Dim mvarTableName As String
		
		Dim sDateString As String
		
		Dim mvarField As CreateutField
		
		Dim stemp As String
		
		Try
			
			mvarTableName = "Budget"
			mvarModuleNumber = "32"
			
			If BLLDF.TableExists(1, "Budget") Then
				sMainLine = "SELECT * FROM [" & "Budget" & "] "
				dvTemp = BLLDF.ExecuteDataTable(1, sMainLine).DefaultView
				If dvTemp.Count <> 0 Then
					For mvarCount = 0 To dvTemp.Count - 1
						' A fresh field builder per row keeps fields set for one row out of the
						' next row's insert or update. The third argument to SetSQLFields follows
						' the pattern used throughout: 0 for numbers, 1 for text, 2 for dates, 3
						' for booleans.
						mvarField = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
						stemp = Format(dvTemp(CInt(mvarCount)).Item("BudgetAcctNum").ToString, "{0}")
						dPeriod = g_DataFunctions.GetValue(Format(dvTemp(CInt(mvarCount)).Item("Budgetperiod").ToString, "{0}"), False)
						mvarAmount = g_DataFunctions.GetValue(Format(dvTemp(CInt(mvarCount)).Item("BudgetAmount").ToString, "{0}"), False)
						' Rounding absorbs binary error. For 2019.2, (2019.2 - 2019) * 100 is
						' about 20.0000000000018, which rounds to 20.
						mvarPeriod = Math.Round((dPeriod - ReturnWhole(dPeriod)) * 100)
						Select Case mvarPeriod
							' A fraction of .10 becomes month 01, so 2019.1 yields "2019/01". A
							' new dated row is inserted with the same account and amount, and the
							' numeric row stays in place.
							Case 10
								sDateString = ReturnWhole(dPeriod) & "/01"
								sMainLine = "SELECT * FROM Budget " _
															& "Where BudgetAcctNum= '" & Replace(stemp, "'", "''") & "' " _
															& " AND BudgetPeriod = " & SqlDateLiteral(CDate(sDateString)) & " "
								dvtemp1 = BLLDF.ExecuteDataTable(1, sMainLine).DefaultView
								' The insert is skipped when a dated row already exists, which
								' keeps repeated runs from adding duplicates.
								If dvtemp1.Count = 0 Then
									mvarField.SetSQLFields("BudgetAcctNum", stemp, 1)
									mvarField.SetSQLFields("Budgetperiod", CDate(sDateString), 2)
									mvarField.SetSQLFields("BudgetAmount", mvarAmount, 0)
									mvarField.SetSQLFields("Date Entered", Now.ToShortDateString, 2)
									mvarField.SetSQLFields("Entered By", "NTGL", 1)
									arrField = mvarField.GetSQLFields()
									Call BLLDF.AddData(1, arrField, "Budget")
								End If
							' Fractions .20 to .90 become months 02 to 09 by integer division, so
							' 2019.3 yields "2019/03". Values such as 11 or 15 match neither
							' branch.
							Case 20 To 90
								sDateString = ReturnWhole(dPeriod) & "/" & Format(mvarPeriod \ 10, "00")
								sMainLine = "SELECT * FROM Budget " _
															& "Where BudgetAcctNum= '" & Replace(stemp, "'", "''") & "' " _
															& " AND BudgetPeriod = " & SqlDateLiteral(CDate(sDateString)) & " "
								dvtemp1 = BLLDF.ExecuteDataTable(1, sMainLine).DefaultView
								If dvtemp1.Count = 0 Then
									' Only Budgetperiod is set, so the existing numeric row is
									' updated in place and its amount is kept.
									mvarField.SetSQLFields("Budgetperiod", CDate(sDateString), 2)
									arrField = Nothing
									arrField = mvarField.GetSQLFields()
									ReDim Preserve arrWhere(0)
									arrWhere(0).Name = "BudgetAcctNum"
									arrWhere(0).Value = " = '" & Replace(stemp, "'", "''") & "'"
									ReDim Preserve arrWhere(1)
									arrWhere(1).Name = "BudgetPeriod"
									' Round-trip formatting in the invariant culture keeps the
									' period text identical to the stored number, for example
									' "2019.3", whatever the machine's decimal separator.
									arrWhere(1).Value = " = " & dPeriod.ToString("R", Globalization.CultureInfo.InvariantCulture)
									sMainLine = "SELECT * FROM Budget " _
																	& "Where BudgetAcctNum= '" & Replace(stemp, "'", "''") & "' " _
																	& " AND BudgetPeriod = " & dPeriod.ToString("R", Globalization.CultureInfo.InvariantCulture) & " "
									BLLDF.UpdateDataWithValidation(1, arrField, "Budget", arrWhere, sMainLine)
								End If
						End Select
					Next mvarCount
				End If
			End If
			
			Check32 = True
			
		Catch ex As Exception
			
		End Try
		
	End Function
	
	''' <summary>
	''' Type 1 gets a quoted compact literal such as '20190301'. All other types get a
	''' hash-delimited literal such as #2019-03-01#.
	''' </summary>
	Private Function SqlDateLiteral(ByVal dWhat As Date) As String
		If g_nDatabaseType = 1 Then Return "'" & Format(dWhat, "yyyyMMdd") & "'"
		Return "#" & Format(dWhat, "yyyy-MM-dd") & "#"
	End Function
	
	''' <summary>
	''' Truncates a positive number by cutting its text at the first period. 2019.25 becomes "2019."
	''' and then 2019. A value with no period is returned unchanged, and zero or a negative value
	''' returns 0. The text comes from the current culture, so only a period separator is
	''' recognised.
	''' </summary>
	Private Function ReturnWhole(ByVal dWhat As Double) As Double
		
		Dim nTemp As Integer
		
		Try
			
			If dWhat > 0 Then
				Dim sTemp As String = dWhat
				nTemp = InStr(sTemp, ".")
				If nTemp > 0 Then
					sTemp = Left(sTemp, nTemp)
					ReturnWhole = CDbl(sTemp)
				Else
					ReturnWhole = dWhat
				End If
			End If
			
			ReturnWhole = ReturnWhole
			
		Catch ex As Exception
			
		End Try
		
	End Function
	
	''' <summary>
	''' Sets BkgOrigin to 0 on postings entered by 'ARPRO', in MLG005T and in MLG005 independently.
	''' Each update runs only if its table exists.
	''' </summary>
	Private Function Check19() As Boolean
		
		Try
			
			Dim mvarModuleNumber As String
			Dim mvarFieldName As String
			Dim mvarTableName As String
			Dim sMainLine As String
			
			If BLLDF.TableExists(1, "MLG005T") Then
				mvarModuleNumber = "19"
				mvarFieldName = "BkgOrigin"
				mvarTableName = "MLG005T"
				sMainLine = "UPDATE MLG005T " & " SET MLG005T.BkgOrigin = 0 WHERE (((MLG005T.[" & "Entered By" & "])='ARPRO'));"
				BLLDF.ExecuteSQL(1, sMainLine)
			End If
			
			If BLLDF.TableExists(1, "MLG005") Then
				mvarModuleNumber = "19"
				mvarFieldName = "BkgOrigin"
				mvarTableName = "MLG005"
				sMainLine = "UPDATE MLG005 " & " SET MLG005.BkgOrigin = 0 WHERE (((MLG005.[" & "Entered By" & "])='ARPRO'));"
				BLLDF.ExecuteSQL(1, sMainLine)
			End If
			
			Check19 = True
			
		Catch ex As Exception
			
		End Try
		
	End Function
	
	''' <summary>
	''' On SQL Server the stored procedure fills the chart. Otherwise Step1 confirms the Chart of
	''' Accounts is empty before Steps 2 to 4 copy categories, groups and accounts into it in that
	''' order.
	''' </summary>
	Public Function S129Routines() As Boolean
		
		Try
			Select Case g_nDatabaseType
				Case 1 'DBTYPE_SQL
					S129Routines = SQL_Step1()
				Case Else
					S129Routines = Step1()
					If S129Routines Then S129Routines = Step2()
					If S129Routines Then S129Routines = Step3()
					If S129Routines Then S129Routines = Step4()
			End Select
			
			' The function reports True whenever no exception escapes, so an already-filled chart
			' does not count as a failure in RunTableStructure.
			S129Routines = True
			
		Catch
			
		End Try
		
	End Function
	
	Private Function SQL_Step1() As Boolean
		
		Dim sMainLine As String = String.Empty
		
		Dim dvTemp2 As New DataView
		
		Try
			sMainLine = "GL_FillChartOfAccounts"
			dvTemp2 = BLLDF.ExecuteStoredProcedureData(1, sMainLine, Nothing).DefaultView
			
			' Success means the procedure returned no result rows.
			SQL_Step1 = dvTemp2.Count = 0
			
		Catch
			
		End Try
		
	End Function
	
	'step 1 - accounts
	Private Function Step1() As Boolean
		
		' Returns True only when the Chart of Accounts has no rows. If the count query returns no
		' row at all, lCount stays 0 and the result is also True.
		Dim dvTemp As DataView = Nothing
		Dim lCount As Long
		Dim sSQL As String
		
		Try
			sSQL = "SELECT Count([Chart of Accounts].Nr) AS CountOfNr FROM [Chart of Accounts];"
			dvTemp = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
			
			If dvTemp.Count <> 0 Then
				lCount = CDbl(Val(Format(dvTemp(0).Item("CountOfNr").ToString, "{0}")))
			End If
			
			Step1 = lCount = 0
			
		Catch
			
		End Try
		
	End Function
	
	Private Function Step2() As Boolean
		
		Dim sSQL As String
		
		Try
			
			' Copies every chart category as an account with Kind 0, storing the category's Nr in
			' Category.
			sSQL = "INSERT INTO [Chart of Accounts] ( Code, Description, Kind, Category, [Date Entered], [Entered By], [Date Updated], [Updated By] ) SELECT [Chart Categories].Code, [Chart Categories].Description, 0 AS Expr1, [Chart Categories].Nr, [Chart Categories].[Date Entered], [Chart Categories].[Entered By], [Chart Categories].[Date Updated], [Chart Categories].[Updated By] FROM [Chart Categories];"
			Call BLLDF.ExecuteSQL(1, sSQL)
			
			Return True
			
		Catch
			
		End Try
		
	End Function
	
	Private Function Step3() As Boolean
		
		Dim sSQL As String
		
		Try
			
			' Copies MLG003 groups. Chgtype '1' or '2' gives Category 1, '3' or '4' gives 2, 5
			' gives 3, and anything else gives 4. Kind is 1 when the code equals its class, 2 when
			' it equals its group, and 3 otherwise, so code "12" with class "1" and group "12"
			' gets Kind 2.
			sSQL = "INSERT INTO [Chart of Accounts] ( Code, Description, Category, Kind, Class, [Group], Subgroup, [Vat Group Flag], [Depr Group Flag], type, [Date Entered], [Entered By], [Date Updated], [Updated By] ) SELECT MLG003.ChgCode, MLG003.Chgtext, IIf([Chgtype] In ('1','2'),1,IIf([Chgtype] In ('3','4'),2,IIf([Chgtype]=5,3,4))) AS Expr1, IIf([ChgCode]=[ChgClass],1,IIf([ChgCode]=[Chggroup],2,3)) AS Expr2, MLG003.Chgclass, MLG003.Chggroup, MLG003.Chgsubgroup, MLG003.Chgvat, MLG003.Chgdepr, Val(format([Chgtype],'@')) AS Expr3, MLG003.[Date Entered], MLG003.[Entered By], MLG003.[Date Updated], MLG003.[Updated By] FROM MLG003;"
			Call BLLDF.ExecuteSQL(1, sSQL)
			
			Step3 = True
			
		Catch
			
		End Try
		
	End Function
	
	Private Function Step4() As Boolean
		
		Dim sSQL As String
		
		Try
			
			' Copies MLG001 accounts with Kind 4 and Category 1 for Chatype '1' or '2', otherwise
			' 2. The inner join drops accounts whose Chagroup has no matching MLG003 ChgCode.
			sSQL = "INSERT INTO [Chart of Accounts] ( Code, Description, Category, Kind, Class, [Group], Subgroup, Type, VatCat, Locked, [Depr Account], Depr, [Comment 1], [Comment 2], [Allow FC], [FC Code], [Default Group], [Sett Account], [Date Entered], [Entered By], [Date Updated], [Updated By] ) SELECT MLG001.Chanum, MLG001.Chatext, IIf([Chatype] In ('1','2'),1,2) AS Expr1, 4 AS Expr2, MLG003.Chgclass, MLG003.Chggroup, MLG003.Chgsubgroup, MLG001.ChaType, MLG001.Chavatcat, MLG001.Chalock, MLG001.Chanumdep, MLG001.Chadeprp, MLG001.Chacomm1, MLG001.Chacomm2, MLG001.ChaAllowFC, MLG001.ChaFCCode, MLG001.ChaDefaultGrp, MLG001.ChaSettAcct, MLG001.[Date Entered], MLG001.[Entered By], MLG001.[Date Updated], MLG001.[Updated By] FROM MLG001 INNER JOIN MLG003 ON MLG001.Chagroup = MLG003.ChgCode; "
			
			Call BLLDF.ExecuteSQL(1, sSQL)
			Return True
			
		Catch
			
		End Try
		
	End Function
	
	
	
	''' <summary>
	''' Empties the whole Chart of Accounts when any account lacks a Code. This leaves it empty for
	''' S129Routines, which runs next.
	''' </summary>
	Private Function Check23() As Boolean
		
		Dim sMainLine As String
		Dim nCount As Integer
		Dim dvTemp As DataView = Nothing
		
		Try
			
			'Procedure for deleting existing data on MLCTF (originally from the CompilerClass.
			'Change 23 - delete results REPORT from the Chart of Accounts.
			Dim mvarModuleNumber As String = "23"
			Dim mvarFieldName As String = "Code"
			Dim mvarTableName As String = "Chart of Accounts"
			
			If BLLDF.TableExists(1, "Chart of Accounts") Then
				' Null and empty codes form separate groups, and only the first group returned is
				' counted. Any non-zero count there triggers the delete.
				sMainLine = "SELECT Count([Chart of Accounts].Nr) AS CountOfNr From [Chart of Accounts] GROUP BY [Chart of Accounts].Code HAVING ((([Chart of Accounts].Code) Is Null Or ([Chart of Accounts].Code)=''));"
				dvTemp = BLLDF.ExecuteDataTable(1, sMainLine).DefaultView
				
				If dvTemp.Count <> 0 Then
					nCount = CDbl(Val(Format(dvTemp(0).Item("CountOfNr").ToString, "{0}")))
				End If
				
				If nCount > 0 Then
					sMainLine = "DELETE [Chart of Accounts].* FROM [Chart of Accounts];"
					BLLDF.ExecuteSQL(1, sMainLine)
				End If
			End If
			
			Check23 = True
			
		Catch
			
		End Try
		
	End Function
	
	''' <summary>
	''' Makes sure MLG002 has rows with Chrtype '5' and '6', inserting a row that carries only
	''' Chrtype for each one missing. Each check queries first, so reruns add nothing.
	''' </summary>
	Private Function Check15() As Boolean
		
		Try
			
			'Change 15 - adding new entries for MLG002 to Insert reports in MLCTF.
			Dim dvTemp As DataView
			Dim mvarField As New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
			Dim mvarFieldName As String
			Dim sMainLine As String
			Dim mvarModuleNumber As String
			Dim mvarTableName As String
			
			If BLLDF.TableExists(1, "MLG002") Then
				mvarModuleNumber = "15"
				mvarFieldName = "Chrtype"
				mvarTableName = "MLG002"
				Dim sTemp As String
				sTemp = CStr(5)
				sMainLine = "SELECT * FROM [" & "MLG002" & "] " & "where Chrtype" & " = '" & sTemp & "'  "
				dvTemp = BLLDF.ExecuteDataTable(1, sMainLine).DefaultView
				If dvTemp.Count = 0 Then
					mvarField.SetSQLFields("Chrtype", CStr(5), 1)
					arrField = mvarField.GetSQLFields()
					Call BLLDF.AddData(1, arrField, "MLG002")
				End If
				sTemp = CStr(6)
				sMainLine = "SELECT * FROM [" & "MLG002" & "] " & "where Chrtype" & " = '" & sTemp & "'  "
				dvTemp = BLLDF.ExecuteDataTable(1, sMainLine).DefaultView
				If dvTemp.Count = 0 Then
					' A new builder is used so the '5' field set earlier is not sent a second
					' time.
					mvarField = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
					mvarField.SetSQLFields("Chrtype", CStr(6), 1)
					arrField = mvarField.GetSQLFields()
					Call BLLDF.AddData(1, arrField, "MLG002")
				End If
			End If
			
			Check15 = True
			
		Catch
			
		End Try
		
	End Function
	
	''' <summary>
	''' Rebuilds MLG003 when its old layout is detected: the ChgCode column is missing, or
	''' CheckConvert finds more filled groups than filled codes. Rows are staged in a temporary
	''' table with the new layout, MLG003 is dropped and recreated, and the rows are copied back.
	''' Message 390 is shown if creation or staging fails.
	''' </summary>
	Public Function SetNewMLG003() As Boolean
		
		Dim objTempField() As DataRow
		
		Dim bResult As Boolean
		
		Try
			
			'Create MLG003Temp Table and fill it wll all the data..
			objTempField = SchemaTableT.Select("TABLE_NAME = 'MLG003' AND COLUMN_NAME = 'ChgCode'")
			' No schema row means the column is absent, which by itself triggers the conversion
			' without calling CheckConvert.
			bResult = objTempField.Length <= 0
			
			If Not bResult Then
				bResult = CheckConvert()
			End If
			
			If bResult Then
				' The name must be stored before CompanyMLG003 runs, because the descriptor takes
				' its table name from sMLG003Temp.
				sMLG003Temp = CreateTemporaryTable("MLG003Temp", 7)
				
				CompanyMLG003()
				
				bResult = BLLDF.CreateTable(1, MLG003)
				
				If bResult Then
					bResult = Step1_MLG003()
				End If
				
				If bResult Then
					bResult = Step2_MLG003()
				End If
				
				
				If Not bResult Then
					Beep()
					MsgBox(g_Messages.ShowMessage(390), , "mivelorFinancial")
				End If
				
			End If
			
			SetNewMLG003 = bResult
			
		Catch
			
		End Try
		
	End Function
	
	''' <summary>
	''' Describes the MLG003 layout: twelve fields, indexes 0 to 11, with ChgCodeKey as the primary
	''' key on ChgCode. The ReDim statements reset the arrays on every call. Name is set to the
	''' temporary table, and Step2_MLG003 overwrites it afterwards.
	''' </summary>
	Private Sub CompanyMLG003()
		
		
		
		Try
			
			ReDim MLG003.Fields(11)
			ReDim MLG003.Indexes(0)
			ReDim MLG003.Indexes(0).Fields(0)
			
			MLG003.Name = sMLG003Temp
			
			MLG003.Fields(0).Name = "ChgCode"
			MLG003.Fields(0).Type = adWChar
			MLG003.Fields(0).Len = 10
			
			MLG003.Fields(1).Name = "Chgtype"
			MLG003.Fields(1).Type = adWChar
			MLG003.Fields(1).Len = 1
			
			MLG003.Fields(2).Name = "Chgclass"
			MLG003.Fields(2).Type = adWChar
			MLG003.Fields(2).Len = 10
			
			MLG003.Fields(3).Name = "Chggroup"
			MLG003.Fields(3).Type = adWChar
			MLG003.Fields(3).Len = 10
			
			MLG003.Fields(4).Name = "Chgsubgroup"
			MLG003.Fields(4).Type = adWChar
			MLG003.Fields(4).Len = 10
			
			MLG003.Fields(5).Name = "Chgtext"
			MLG003.Fields(5).Type = adWChar
			MLG003.Fields(5).Len = 30
			
			MLG003.Fields(6).Name = "Chgvat"
			MLG003.Fields(6).Type = adBoolean
			
			MLG003.Fields(7).Name = "Chgdepr"
			MLG003.Fields(7).Type = adBoolean
			
			MLG003.Fields(8).Name = "Date Entered"
			MLG003.Fields(8).Type = adDate
			
			MLG003.Fields(9).Name = "Entered By"
			MLG003.Fields(9).Type = adWChar
			MLG003.Fields(9).Len = 10
			
			MLG003.Fields(10).Name = "Date Updated"
			MLG003.Fields(10).Type = adDate
			
			MLG003.Fields(11).Name = "Updated By"
			MLG003.Fields(11).Type = adWChar
			MLG003.Fields(11).Len = 10
			
			MLG003.Indexes(0).Name = "ChgCodeKey"
			MLG003.Indexes(0).Fields(0).Name = "ChgCode"
			MLG003.Indexes(0).PrimaryKey = True
			
			MLG003.SetDefault = False
			
			
		Catch
			
		End Try
		
	End Sub
	
	''' <summary>
	''' Returns True when more rows have a non-empty Chggroup than a non-empty ChgCode. For example,
	''' 40 filled groups against 25 filled codes means conversion.
	''' </summary>
	Private Function CheckConvert() As Boolean
		
		Try
			
			Dim dvTemp As DataView
			Dim sMainLine As String
			Dim lChgGroup As Long
			Dim lChgCode As Long
			
			sMainLine = "SELECT Count(MLG003.Chggroup) AS CountOfChggroup "
			sMainLine = sMainLine & "From MLG003 "
			sMainLine = sMainLine & "WHERE (((MLG003.Chggroup) Is Not Null And (MLG003.Chggroup)<>''));"
			dvTemp = BLLDF.ExecuteDataTable(1, sMainLine).DefaultView
			
			If dvTemp.Count <> 0 Then
				lChgGroup = CLng(dvTemp(0)("CountOfChggroup").ToString)
			Else
				lChgGroup = 0
			End If
			
			sMainLine = "SELECT Count(MLG003.ChgCode) AS CountOfChgCode "
			sMainLine = sMainLine & "From MLG003 "
			sMainLine = sMainLine & "WHERE (((MLG003.ChgCode) Is Not Null And (MLG003.ChgCode)<>''));"
			dvTemp = BLLDF.ExecuteDataTable(1, sMainLine).DefaultView
			
			If dvTemp.Count <> 0 Then
				lChgCode = CLng(dvTemp(0)("CountOfChgCode").ToString)
			Else
				lChgCode = 0
			End If
			
			CheckConvert = lChgGroup > lChgCode
			
		Catch
			
		End Try
		
	End Function
	
	''' <summary>
	''' Drops MLG003, recreates it from the same descriptor under its real name, and copies every
	''' staged row back unchanged, ordered by Chggroup. Nothing is copied if the drop or the create
	''' reports False.
	''' </summary>
	Private Function Step2_MLG003() As Boolean
		
		Dim dvTemp As DataView
		Dim nCount As Long
		Dim sMainLine As String
		Dim mvarField As CreateutField
		Dim bCheck As Boolean
		
		Try
			
			bCheck = BLLDF.DeleteTable(1, "MLG003")
			
			If bCheck Then
				CompanyMLG003()
				' Must follow CompanyMLG003, which names the descriptor after the temporary table.
				MLG003.Name = "MLG003"
				bCheck = BLLDF.CreateTable(1, MLG003)
				
				If bCheck Then
					sMainLine = "SELECT * From [" & sMLG003Temp & "] ORDER BY Chggroup;"
					' Rows are read back from the temporary table that Step1_MLG003 filled on
					' connection 1.
					dvTemp = BLLDF.ExecuteDataTable(1, sMainLine).DefaultView
					If dvTemp.Count <> 0 Then
						For nCount = 0 To dvTemp.Count - 1
							
							mvarField = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
							mvarField.SetSQLFields("ChgCode", CStr(dvTemp(CInt(nCount)).Item("ChgCode").ToString), 1)
							mvarField.SetSQLFields("Chgclass", CStr(dvTemp(CInt(nCount)).Item("Chgclass").ToString), 1)
							mvarField.SetSQLFields("Chggroup", CStr(dvTemp(CInt(nCount)).Item("Chggroup").ToString), 1)
							mvarField.SetSQLFields("Chgsubgroup", CStr(dvTemp(CInt(nCount)).Item("Chgsubgroup").ToString), 1)
							mvarField.SetSQLFields("Chgtype", CStr(dvTemp(CInt(nCount)).Item("Chgtype").ToString), 1)
							mvarField.SetSQLFields("chgtext", Format(CStr(dvTemp(CInt(nCount)).Item("chgtext").ToString), "{0}"), 1)
							mvarField.SetSQLFields("chgvat", CStr(dvTemp(CInt(nCount)).Item("chgvat")), 3)
							mvarField.SetSQLFields("chgdepr", CStr(dvTemp(CInt(nCount)).Item("chgdepr")), 3)
							mvarField.SetSQLFields("Entered By", CStr(dvTemp(CInt(nCount)).Item("Entered By").ToString), 1)
							mvarField.SetSQLFields("Date Entered", CStr(dvTemp(CInt(nCount)).Item("Date Entered").ToString), 2)
							mvarField.SetSQLFields("Updated By", CStr(dvTemp(CInt(nCount)).Item("Updated By").ToString), 1)
							mvarField.SetSQLFields("Date Updated", CStr(dvTemp(CInt(nCount)).Item("Date Updated").ToString), 2)
							arrField = Nothing
							arrField = mvarField.GetSQLFields()
							Call BLLDF.AddData(1, arrField, "MLG003")
							
						Next nCount
					End If
				End If
			End If
			
			Step2_MLG003 = True
			
		Catch
			
		End Try
		
	End Function
	
	''' <summary>
	''' Reads the old MLG003 and writes one staged row per record. Each record's Chggroup becomes
	''' ChgCode, and class, group and subgroup are derived from that code's length.
	''' </summary>
	Private Function Step1_MLG003() As Boolean
		
		Dim dvTemp As DataView
		Dim nCount As Long
		Dim sMainLine As String
		Dim mvarField As CreateutField
		Dim sLine As String
		
		Try
			
			sMainLine = "SELECT MLG003.* From MLG003 ORDER BY MLG003.Chggroup;"
			dvTemp = BLLDF.ExecuteDataTable(1, sMainLine).DefaultView
			
			If dvTemp.Count <> 0 Then
				For nCount = 0 To dvTemp.Count - 1
					
					mvarField = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
					
					sLine = Format(dvTemp(CInt(nCount)).Item("Chggroup").ToString, "{0}")
					
					mvarField.SetSQLFields("ChgCode", sLine, 1)
					
					' "4" sets only class "4". "41" sets class "4" and group "41". "412" sets
					' class "4", group "41" and subgroup "412". Any other length sets none of the
					' three.
					Select Case Len(sLine)
						Case 1
							mvarField.SetSQLFields("Chgclass", sLine, 1)
						Case 2
							mvarField.SetSQLFields("Chgclass", Left(sLine, 1), 1)
							mvarField.SetSQLFields("Chggroup", Left(sLine, 2), 1)
						Case 3
							mvarField.SetSQLFields("Chgclass", Left(sLine, 1), 1)
							mvarField.SetSQLFields("Chggroup", Left(sLine, 2), 1)
							mvarField.SetSQLFields("Chgsubgroup", sLine, 1)
					End Select
					
					mvarField.SetSQLFields("Chgtype", CStr(dvTemp(CInt(nCount)).Item("Chgtype").ToString), 1)
					mvarField.SetSQLFields("chgtext", Format(CStr(dvTemp(CInt(nCount)).Item("chgtext").ToString), "{0}"), 1)
					mvarField.SetSQLFields("chgvat", CStr(dvTemp(CInt(nCount)).Item("chgvat")), 3)
					mvarField.SetSQLFields("chgdepr", CStr(dvTemp(CInt(nCount)).Item("chgdepr")), 3)
					mvarField.SetSQLFields("Entered By", CStr(dvTemp(CInt(nCount)).Item("Entered By").ToString), 1)
					mvarField.SetSQLFields("Date Entered", CStr(dvTemp(CInt(nCount)).Item("Date Entered").ToString), 2)
					mvarField.SetSQLFields("Updated By", CStr(dvTemp(CInt(nCount)).Item("Updated By").ToString), 1)
					mvarField.SetSQLFields("Date Updated", CStr(dvTemp(CInt(nCount)).Item("Date Updated").ToString), 2)
					
					arrField = Nothing
					arrField = mvarField.GetSQLFields()
					' Rows go to the temporary table, where ChgCode is the primary key.
					Call BLLDF.AddData(1, arrField, sMLG003Temp)
					
				Next nCount
			End If
			
			Step1_MLG003 = True
			
		Catch
			
		End Try
		
	End Function
	
	''' <summary>
	''' Copies VAT details from each base posting onto the VAT posting it points to. Step1_Support
	''' gates the rest: the temporary table is created, filled and applied only when such postings
	''' exist. Temporary tables registered under the company number and module 7 are deleted
	''' afterwards.
	''' </summary>
	Public Function Support_8_0() As Boolean
		
		Try
			
			Support_8_0 = Step1_Support()
			If Support_8_0 Then Support_8_0 = Step2_Support()
			If Support_8_0 Then Support_8_0 = Step3_Support()
			If Support_8_0 Then Support_8_0 = Step4_Support()
			
			Support_8_0 = True
			
			g_DatafunctionsDB.DeleteTempTables(DirectCast(globalvars, innDatabase).g_lCompanyNr.ToString & "7")
			
		Catch
			
		End Try
		
	End Function
	
	Private Function Step4_Support() As Boolean
		
		Dim mvarTranNr As Long
		Dim mvarVoucher As Long
		Dim mvarLineNumVat As Long
		Dim mvarVat As Double
		
		Dim getIncl As Boolean
		
		Dim sSQL As String
		
		Dim dvTemp1 As DataView
		
		Dim dvTemp As DataView
		
		Dim nCount1 As Long
		
		Dim mvarVatCode As String
		
		Dim mvarField As CreateutField
		
		Try
			
			sSQL = "SELECT * from " & sSupport_8_0 & "; "
			dvTemp1 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
			If dvTemp1.Count <> 0 Then
				
				For nCount1 = 0 To dvTemp1.Count - 1
					
					mvarField = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
					
					mvarVoucher = F.GVal(F.GetFieldContents(dvTemp1(CInt(nCount1)).Item("Bkgvoucher").ToString))
					mvarTranNr = F.GVal(F.GetFieldContents(dvTemp1(CInt(nCount1)).Item("BkgTranNr").ToString))
					mvarLineNumVat = F.GVal(F.GetFieldContents(dvTemp1(CInt(nCount1)).Item("Bkgvouchseq").ToString))
					
					sSQL = "SELECT MLG005T.* From MLG005T " & "Where (((MLG005T.BkgTranNr) = " & Format(mvarTranNr, "") & ") " & "And ((MLG005T.Bkgvoucher) = " & Format(mvarVoucher, "") & ") " & "And ((MLG005T.Bkgvouseqvat) = " & Format(mvarLineNumVat, "") & ")) " & "ORDER BY MLG005T.BkgTranNr, MLG005T.Bkgvoucher, MLG005T.Bkgvouchseq;"
					dvTemp = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
					If dvTemp.Count <> 0 Then
						
						mvarVatCode = F.GetFieldContents(dvTemp(0).Item("BkgVATCode").ToString)
						mvarVat = g_DataFunctions.GetValue(F.GetFieldContents(dvTemp(0).Item("BkgVATPercent").ToString), False)
						getIncl = dvTemp(0).Item("BkgVATIncl")
						
						sSQL = "SELECT MLG005T.* From MLG005T " & "Where (((MLG005T.BkgTranNr) = " & Format(mvarTranNr, "") & ") " & "And ((MLG005T.Bkgvoucher) = " & Format(mvarVoucher, "") & ") " & "And ((MLG005T.Bkgvouseqvat) = " & Format(mvarLineNumVat, "") & ")) " & "ORDER BY MLG005T.BkgTranNr, MLG005T.Bkgvoucher, MLG005T.Bkgvouchseq;"
						dvTemp = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
						If dvTemp.Count <> 0 Then
							mvarField.SetSQLFields("BkgVATCode", mvarVatCode, 1)
							mvarField.SetSQLFields("BkgVATPercent", mvarVat, 0)
							mvarField.SetSQLFields("BkgVATIncl", getIncl, 3)
							
							arrField = Nothing
							arrField = mvarField.GetSQLFields()
							
							' The update matches transaction, voucher and sequence, so only the
							' staged VAT line is changed.
							ReDim Preserve arrWhere(0)
							
							arrWhere(0).Name = "BkgTranNr"
							arrWhere(0).Value = " = " & mvarTranNr
							
							ReDim Preserve arrWhere(1)
							arrWhere(1).Name = "Bkgvoucher"
							arrWhere(1).Value = " = " & mvarVoucher
							
							ReDim Preserve arrWhere(2)
							arrWhere(2).Name = "Bkgvouchseq"
							arrWhere(2).Value = " = " & mvarLineNumVat
							
							sSQL = "SELECT * FROM MLG005T Where BkgTranNr= " & mvarTranNr & " AND Bkgvoucher = " & mvarVoucher & " AND Bkgvouchseq = " & mvarLineNumVat & " Order By BkgVouchseq;"
							Call BLLDF.UpdateDataWithValidation(1, arrField, "MLG005T", arrWhere, sSQL)
						End If
					End If
				Next nCount1
			End If
			
			Step4_Support = True
			
		Catch
			
		End Try
		
	End Function
	
	''' <summary>
	''' Stores transaction, voucher and sequence for each posting that has a VAT base but no VAT
	''' code and that another posting in the same voucher references through Bkgvouseqvat.
	''' </summary>
	Private Function Step3_Support() As Boolean
		
		Try
			Dim sSQL As String
			
			sSQL = "INSERT INTO " & sSupport_8_0 & " ( BkgTranNr, BkgVoucher, BkgVouchseq ) " & "SELECT MLG005T.BkgTranNr, MLG005T.Bkgvoucher, MLG005T.Bkgvouchseq " & "FROM MLG005T INNER JOIN MLG005T AS MLG005T_1 ON (MLG005T_1.BkgTranNr = MLG005T.BkgTranNr) AND (MLG005T.Bkgvouchseq = MLG005T_1.Bkgvouseqvat) AND (MLG005T.Bkgvoucher = MLG005T_1.Bkgvoucher) " & "WHERE (((MLG005T.BkgVATBase) Is Not Null) AND ((MLG005T.BkgVATCode) Is Null Or (MLG005T.BkgVATCode)='')) " & "ORDER BY MLG005T.BkgTranNr, MLG005T.Bkgvoucher, MLG005T.Bkgvouchseq;"
			Call BLLDF.ExecuteSQL(1, sSQL)
			
			Step3_Support = True
			
		Catch
			
		End Try
		
	End Function
	
	Private Function Step2_Support() As Boolean
		
		Try
			
			Dim sSQL As String
			
			' The generated name is used directly in Jet DDL, which declares the three key columns
			' as LONG.
			sSupport_8_0 = CreateTemporaryTable("Support_8_0", 7)
			
			sSQL = "CREATE TABLE " & sSupport_8_0 & " (BkgVoucher LONG, BkgTranNr LONG, BkgVouchseq LONG); "
			Call BLLDF.ExecuteSQL(1, sSQL)
			
			Step2_Support = True
			
		Catch ex As Exception
			
		End Try
		
	End Function
	
	''' <summary>
	''' Returns True only when at least one posting matches the same join that Step3_Support uses.
	''' When the count query returns no row, the result stays False.
	''' </summary>
	Private Function Step1_Support() As Boolean
		
		Dim mvarRowCount As Long
		Dim sSQL As String
		
		Dim dvTemp As DataView
		
		Try
			
			sSQL = "SELECT Count(MLG005T.BkgTranNr) AS CountOfBkgTranNr" & " FROM MLG005T INNER JOIN MLG005T AS MLG005T_1 ON (MLG005T_1.Bkgvouseqvat = MLG005T.Bkgvouchseq) AND (MLG005T.BkgTranNr = MLG005T_1.BkgTranNr) AND (MLG005T.Bkgvoucher = MLG005T_1.Bkgvoucher) " & "WHERE (((MLG005T.BkgVATBase) Is Not Null) AND ((MLG005T.BkgVATCode) Is Null Or (MLG005T.BkgVATCode)='')) " & "ORDER BY Count(MLG005T.BkgTranNr);"
			dvTemp = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
			
			If dvTemp.Count <> 0 Then
				mvarRowCount = F.GVal(F.GetFieldContents(dvTemp(0).Item("CountOfBkgTranNr").ToString))
				
				Step1_Support = mvarRowCount > 0
			End If
			
			
		Catch
			
		End Try
		
	End Function
	
	''' <summary>
	''' Selects split postings into a generated table and then corrects their VAT fields.
	''' Step1_CorrectSplit returns an Integer, and its -1 converts to True. After an exception it
	''' returns 0, which converts to False and skips Step2.
	''' </summary>
	Public Function AutoCorrectSplit() As Boolean
		
		Dim bCheck As Boolean
		
		Try
			
			bCheck = True
			
			If g_nDatabaseType = 0 Then						'DBTYPE_MDB
				' Step1_CorrectSplit creates this table by SELECT INTO using the name stored here.
				sSplitErrors = CreateTemporaryTable("Split_Errors", 7)
				
				bCheck = Step1_CorrectSplit()
				If bCheck Then bCheck = Step2_CorrectSplit()
				
			End If
			
			AutoCorrectSplit = bCheck
			
			g_DatafunctionsDB.DeleteTempTables(DirectCast(globalvars, innDatabase).g_lCompanyNr.ToString & "7")
			
		Catch
			
		End Try
		
	End Function
	
	''' <summary>
	''' Exits with False when MLG004 or the split table is missing.
	''' </summary>
	Private Function Step2_CorrectSplit() As Boolean
		
		'correction algorithm:
		'find data on the SplitErrors temp table
		'for each record, first look for the VAT code of the debit side
		'if found, select the vat number and vat percent. Also, Vatincl from the
		'MLG004 record.
		'update both the debit and the credit record
		
		Dim bCheck As Boolean
		
		Dim mvarLineAcct As String
		
		Dim mvarVat As Double
		
		Dim nRecord As Integer
		
		Dim mvarVoucher As String
		
		Dim nLineNum As Integer
		
		Dim nLineNumVat As Integer
		
		Dim getIncl As Boolean
		
		Dim mvarVATCode As String
		
		Dim mvarTranNr As Integer
		
		Dim sSQL As String
		
		Dim mvarField As CreateutField
		
		Dim dvTemp As DataView
		Dim dvTemp1 As DataView
		Dim dvTemp2 As DataView
		Dim dvTemp3 As DataView
		
		Try
			
			bCheck = BLLDF.TableExists(1, "MLG004") And BLLDF.TableExists(1, sSplitErrors)
			
			If Not bCheck Then Exit Function
			
			sSQL = "SELECT * from " & sSplitErrors & "; "
			dvTemp1 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
			
			If dvTemp1.Count <> 0 Then
				
				For nRecord = 0 To dvTemp1.Count - 1
					mvarField = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
					' The transaction and voucher values are put into the SQL without quotes, so
					' they are compared as numbers.
					mvarTranNr = dvTemp1(nRecord).Item("BkgTranNr")
					mvarVoucher = F.GetFieldContents(dvTemp1(nRecord).Item("Bkgvoucher").ToString)
					nLineNum = dvTemp1(nRecord).Item("Bkgvouchseq")
					sSQL = "SELECT * FROM MLG005T Where BkgTranNr= " & mvarTranNr & " AND Bkgvoucher = " & mvarVoucher & " AND Bkgvouchseq = " & nLineNum & " Order By BkgVouchseq;"
					dvTemp = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
					If dvTemp.Count <> 0 Then
						nLineNumVat = F.GVal(F.GetFieldContents(dvTemp(0).Item("Bkgvouseqvat").ToString))
						mvarVATCode = F.GetFieldContents(dvTemp(0).Item("BkgVATCode").ToString)
						sSQL = "SELECT * from " & "MLG004" & " Where " & "Vatcat" & "= '" & Replace(mvarVATCode, "'", "''") & "';"
						dvTemp2 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
						If dvTemp2.Count <> 0 Then
							mvarLineAcct = F.GetFieldContents(dvTemp2(0).Item("Vatnumvat").ToString)
							mvarVat = g_DataFunctions.GetValue(F.GetFieldContents(dvTemp2(0).Item("VATPercent").ToString), False)
							' VAT category found: use its VAT account, percent and inclusive flag.
							getIncl = dvTemp2(0).Item("VatInclu")
						Else
							' Unknown VAT code: fall back to the line's own Bkgvatp account, 0
							' percent and not inclusive.
							mvarLineAcct = F.GetFieldContents(dvTemp(0).Item("Bkgvatp").ToString)
							mvarVat = 0
							getIncl = False
						End If
						mvarField.SetSQLFields("BkgVATIncl", getIncl, 3)
						mvarField.SetSQLFields("BkgVATPercent", mvarVat, 0)
						
						arrField = Nothing
						' Clearing both arrays first means ReDim Preserve rebuilds them from
						' scratch, so no entries from a previous record remain.
						arrWhere = Nothing
						arrField = mvarField.GetSQLFields()
						
						ReDim Preserve arrWhere(0)
						arrWhere(0).Name = "BkgTranNr"
						arrWhere(0).Value = " = " & mvarTranNr
						
						ReDim Preserve arrWhere(1)
						arrWhere(1).Name = "Bkgvoucher"
						arrWhere(1).Value = " = " & mvarVoucher
						
						ReDim Preserve arrWhere(2)
						arrWhere(2).Name = "Bkgvouchseq"
						arrWhere(2).Value = " = " & nLineNum
						
						sSQL = "SELECT * FROM MLG005T Where BkgTranNr= " & mvarTranNr & " AND Bkgvoucher = " & mvarVoucher & " AND Bkgvouchseq = " & nLineNum & " Order By BkgVouchseq;"
						' First update: percent and inclusive flag on the split line itself.
						Call BLLDF.UpdateDataWithValidation(1, arrField, "MLG005T", arrWhere, sSQL)
						
						' Second update: the VAT line that the split line points to gets the
						' account, inclusive flag and percent, but only if that line exists.
						sSQL = "SELECT * FROM MLG005T Where BkgTranNr= " & mvarTranNr & " AND Bkgvoucher = " & mvarVoucher & " AND Bkgvouchseq = " & nLineNumVat & " Order By BkgVouchseq;"
						dvTemp3 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
						If dvTemp3.Count <> 0 Then
							mvarField = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
							mvarField.SetSQLFields("Bkgacctnum", mvarLineAcct, 1)
							mvarField.SetSQLFields("BkgVATIncl", getIncl, 3)
							mvarField.SetSQLFields("BkgVATPercent", mvarVat, 0)
							
							arrField = Nothing
							arrWhere = Nothing
							arrField = mvarField.GetSQLFields()
							
							ReDim Preserve arrWhere(0)
							arrWhere(0).Name = "BkgTranNr"
							arrWhere(0).Value = " = " & mvarTranNr
							
							ReDim Preserve arrWhere(1)
							arrWhere(1).Name = "Bkgvoucher"
							arrWhere(1).Value = " = " & mvarVoucher
							
							ReDim Preserve arrWhere(2)
							arrWhere(2).Name = "Bkgvouchseq"
							arrWhere(2).Value = " = " & nLineNumVat
							
							sSQL = "SELECT * FROM MLG005T Where BkgTranNr= " & mvarTranNr & " AND Bkgvoucher = " & mvarVoucher & " AND Bkgvouchseq = " & nLineNumVat & " Order By BkgVouchseq;"
							Call BLLDF.UpdateDataWithValidation(1, arrField, "MLG005T", arrWhere, sSQL)
						End If
					End If
					
				Next nRecord
			End If
			
			Step2_CorrectSplit = True
			
		Catch
			
		End Try
		
	End Function
	
	Private Function Step1_CorrectSplit() As Integer
		
		Dim sSQL As String
		
		Try
			
			' Keeps postings that point to a VAT line and carry a VAT percent above 1. The SELECT
			' INTO creates the split table under the generated name.
			sSQL = "SELECT MLG005T.BkgTranNr, MLG005T.Bkgvoucher, MLG005T.Bkgvouchseq INTO " & sSplitErrors & " From MLG005T Where (((MLG005T.Bkgvouseqvat) > 0) And ((MLG005T.BkgVATPercent) > 1)) ORDER BY MLG005T.BkgTranNr, MLG005T.Bkgvoucher, MLG005T.Bkgvouchseq;"
			Call BLLDF.ExecuteSQL(1, sSQL)
			
			Step1_CorrectSplit = -1
			
		Catch
			
		End Try
		
	End Function
	
	
	''' <summary>
	''' Finds vouchers whose debits and credits differ and corrects them line by line. ABStep1 sums
	''' the postings per voucher and transaction, ABStep2 keeps the unbalanced groups, ValidateAB
	''' chooses the side to change, and ABStep3 updates the postings. The temporary tables are
	''' deleted when done.
	''' </summary>
	Public Function AutoBalance() As Boolean
		
		Dim sSQL As String
		
		Dim bProcCheck As Boolean
		
		Dim dvTemp As DataView
		
		Dim nTranNr As Integer
		Dim nLine, nSide As Short
		
		Try
			
			sUnbal1A = CreateTemporaryTable("Unbal_1A", 7)
			sUnbal2A = CreateTemporaryTable("Unbal_2A", 7)
			
			bProcCheck = ABStep1()
			
			
			If bProcCheck Then bProcCheck = ABStep2()
			If Not bProcCheck Then Exit Function
			
			
			sSQL = "SELECT * from  " & sUnbal2A & "; "
			dvTemp = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
			If dvTemp.Count <> 0 Then
				For nLine = 0 To dvTemp.Count - 1
					
					'validate whether the line is valid. If so, the value is actually the side to differentiate.
					'The idea here is not to interfer with the original data... any data not exactly
					'equal will be corrected...
					
					nSide = ValidateAB(dvTemp, nLine)
					' Zero means the group's shape does not allow a correction, and it is skipped.
					If nSide > 0 Then
						nTranNr = Val(Format(dvTemp(nLine).Item("BkgTranNr").ToString, "{0}"))
						bProcCheck = ABStep3(nTranNr, nSide)
					End If
					
					'If there was any error in processing, then exit
					If Err.Number <> 0 Then Exit For
					
				Next nLine
			End If
			
			AutoBalance = True
			
			g_DatafunctionsDB.DeleteTempTables(DirectCast(globalvars, innDatabase).g_lCompanyNr.ToString & "7")
			
		Catch
			
		End Try
		
	End Function
	
	' the correction algorithm here will be the following
	' 1 - find the maximum line, taking out the respective vat line if any.
	' 2a find the respective vat line number, and add its value to itself.
	' 2b if no respective vat line number is found, then add the value to the maximum line.
	Private Function ABStep3(ByVal lTranNr As Long, ByVal nSide As Integer) As Boolean
		
		' dMax tracks the largest amount on the side with several entries, and lMaxLine tracks
		' that amount's Bkgvouchseq.
		Dim dMax As Double
		Dim dDebit, dCredit, dDiff, dValue, dTempValue As Double
		
		Dim dvTemp As DataView
		
		Dim lMaxLine, nLinevat As Long
		
		Dim nLine As Short
		
		Dim sActualFormat As Long
		
		Dim nDigits As Integer
		
		Dim sSQL, sSQL1 As String
		
		Dim mvarField As CreateutField
		
		Try
			
			sSQL = ABStep3Q(lTranNr)
			dvTemp = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
			If dvTemp.Count <> 0 Then
				For nLine = 0 To dvTemp.Count - 1
					
					dTempValue = g_DataFunctions.GetValue(Format(dvTemp(CInt(nLine)).Item("BkgAmountDebit").ToString, "{0}"), False)
					' A line counts as debit when its debit amount is non-zero. Otherwise its
					' credit is read, and a debit line adds nothing to dCredit.
					If dTempValue = 0 Then dValue = g_DataFunctions.GetValue(Format(dvTemp(CInt(nLine)).Item("BkgAmountcredit").ToString, "{0}"), False) Else dValue = 0
					
					dDebit = dDebit + dTempValue
					dCredit = dCredit + dValue
					' nSide 2 searches debit lines for the maximum and nSide 1 searches credit
					' lines, matching the side that ValidateAB found to have several entries.
					If dTempValue > 0 Then
						If nSide <> 1 Then
							If dTempValue > dMax Then
								dMax = dTempValue
								lMaxLine = Val(Format(dvTemp(CInt(nLine)).Item("Bkgvouchseq").ToString, "{0}"))
							End If
						End If
					Else
						If nSide <> 2 Then
							If dValue > dMax Then
								dMax = dValue
								lMaxLine = Val(Format(dvTemp(CInt(nLine)).Item("Bkgvouchseq").ToString, "{0}"))
							End If
						End If
					End If
				Next nLine
				dDiff = dDebit - dCredit
				' Changes the sign so the difference is what the several-entry side needs. With
				' debits 50 and 30 against a credit of 80.01 and nSide 2, dDiff goes from -0.01 to
				' 0.01.
				If nSide <> 1 Then dDiff = dDiff * (-1)
				
				sActualFormat = g_DatafunctionsDB.ReturnFormat(DirectCast(globalvars, innDatabase).g_sCompanyCurrency)
				nDigits = g_DatafunctionsDB.ReturnFormatInfo(sActualFormat, 3)
				' The difference is passed through ReturnRoundVal1 with the currency's digit
				' count, so a residue below the currency's precision can compare equal to 0 and
				' change nothing.
				dDiff = g_DatafunctionsDB.ReturnRoundVal1(dDiff, 4, nDigits)
				
				If dDiff <> 0 Then
					' In the example the 50 debit becomes 50.01, bringing the debits to 80.01.
					dMax = dMax + dDiff
					dvTemp.Sort = "Bkgvouchseq"
					' DataView.Find searches the current Sort key and returns -1 when no row
					' matches, so Sort must be set first.
					nLine = dvTemp.Find(lMaxLine)
					If nLine >= 0 Then
						mvarField = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
						' Non-zero when the maximum line points to a VAT line. dValue then takes
						' the maximum line's VAT base.
						nLinevat = Val(Format(dvTemp(CInt(nLine)).Item("Bkgvouseqvat").ToString, "{0}"))
						
						If nLinevat <> 0 Then
							dValue = g_DataFunctions.GetValue(Format(dvTemp(CInt(nLine)).Item("BkgVATBase").ToString, "{0}"), False)
						End If
						
						If nSide = 1 Then
							mvarField.SetSQLFields("BkgAmountcredit", CStr(dMax), 0)
						Else
							mvarField.SetSQLFields("BkgAmountDebit", CStr(dMax), 0)
						End If
						' Err.Number is reset here because AutoBalance checks it after each call
						' to decide whether to stop the loop.
						Err.Number = 0
						If nLinevat <> 0 Then
							' The update targets the row whose Bkgvouchseq is nLinevat, matching
							' on transaction and sequence only. It writes the amount field set
							' above and the new VAT base.
							If dvTemp.Find(nLinevat) >= 0 Then
								mvarField.SetSQLFields("BkgVATBase", CStr(dValue + dMax), 0)
								arrField = Nothing
								arrField = mvarField.GetSQLFields()
								
								ReDim Preserve arrWhere(0)
								arrWhere(0).Name = "BkgTranNr"
								arrWhere(0).Value = " = " & lTranNr
								
								ReDim Preserve arrWhere(1)
								arrWhere(1).Name = "Bkgvouchseq"
								arrWhere(1).Value = " = " & nLinevat
								
								sSQL1 = "SELECT * FROM MLG005T Where BkgTranNr= " & lTranNr & "  AND Bkgvouchseq = " & nLinevat & " "
								Call BLLDF.UpdateDataWithValidation(1, arrField, "MLG005T", arrWhere, sSQL1)
							End If
						Else
							' With no VAT link, the view is re-sorted to find a line whose
							' Bkgvouseqvat points to the maximum line. That line's amount on the
							' same side is added to dMax to give the VAT base written to the
							' maximum line.
							dvTemp.Sort = "Bkgvouseqvat"
							nLine = dvTemp.Find(lMaxLine)
							' If no such line exists, no update is made for this transaction.
							If nLine >= 0 Then
								If nSide = 1 Then
									dValue = g_DataFunctions.GetValue(Format(dvTemp(CInt(nLine)).Item("BkgAmountcredit").ToString, "{0}"), False)
								Else
									dValue = g_DataFunctions.GetValue(Format(dvTemp(CInt(nLine)).Item("BkgAmountDebit").ToString, "{0}"), False)
								End If
								dValue = dMax + dValue
								mvarField.SetSQLFields("BkgVATBase", CStr(dValue), 0)
								
								arrField = Nothing
								arrField = mvarField.GetSQLFields()
								
								ReDim Preserve arrWhere(0)
								arrWhere(0).Name = "BkgTranNr"
								arrWhere(0).Value = " = " & lTranNr
								
								ReDim Preserve arrWhere(1)
								arrWhere(1).Name = "Bkgvouchseq"
								arrWhere(1).Value = " = " & lMaxLine
								
								sSQL1 = "SELECT * FROM MLG005T Where BkgTranNr= " & lTranNr & "  AND Bkgvouchseq = " & lMaxLine & " "
								Call BLLDF.UpdateDataWithValidation(1, arrField, "MLG005T", arrWhere, sSQL1)
							End If
						End If
					End If
				End If
			End If
			
			ABStep3 = True
			
		Catch
			
		End Try
		
	End Function
	
	Private Function ABStep3Q(ByVal lTranNr As Long) As String
		
		Dim sTemp As String = String.Empty
		
		Try
			' DISTINCTROW is Jet SQL. The ordering by sequence matches the Sort that ABStep3
			' applies before Find.
			sTemp = "SELECT DISTINCTROW MLG005T.* "
			sTemp = sTemp & "FROM MLG005T "
			sTemp = sTemp & "WHERE ((MLG005T.BkgTranNr = " & lTranNr & ")) "
			sTemp = sTemp & "ORDER BY MLG005T.Bkgvouchseq;"
			
		Catch ex As Exception
			
		End Try
		
		ABStep3Q = sTemp
		
	End Function
	
	''' <summary>
	''' Returns 2 when debit entries outnumber credits and 1 when credits outnumber debits. Either
	''' way, one side must have exactly one entry. Counts (2,1) give 2 and (1,3) give 1, while
	''' (2,2), (3,2) and any zero count return the default 0.
	''' </summary>
	Private Function ValidateAB(ByVal dvTemp As DataView, ByVal nCount As Short) As Integer
		Try
			Dim bSide As Boolean
			Dim nDebitCount As Short = Val(Format(dvTemp(nCount).Item("CountofBkgamountDebit").ToString, "{0}"))
			Dim nCreditCount As Short = Val(Format(dvTemp(nCount).Item("CountofBkgamountCredit").ToString, "{0}"))
			
			If nDebitCount = 0 Or nCreditCount = 0 Then Exit Function
			If nDebitCount = nCreditCount Then Exit Function
			If Not (nDebitCount = 1) And Not (nCreditCount = 1) Then Exit Function
			
			If nDebitCount > nCreditCount Then
				bSide = True
			Else
				bSide = False
			End If
			
			ValidateAB = If(bSide, 2, 1)
		Catch
			
		End Try
		
	End Function
	
	Private Function ABStep2() As Boolean

		Dim lActualFormat As Long
		
		Dim nDigits As Integer
		Dim nCheck As String
		Dim sSQL As String = String.Empty
		
		Try
			
			' The threshold is built as text with a period so the SQL literal does not depend on
			' culture. Two digits gives "0.000009" and three gives "0.0000009". Zero digits also
			' gives "0.000009".
			lActualFormat = g_DatafunctionsDB.ReturnFormat(DirectCast(globalvars, innDatabase).g_sCompanyCurrency)
			nDigits = g_DatafunctionsDB.ReturnFormatInfo(lActualFormat, 3)
			If nDigits = 0 Then
				nCheck = "0.000009"
			Else
				nCheck = "0." & New String("0"c, nDigits + 3) & "9"
			End If
			
			sSQL = sSQL & "SELECT DISTINCTROW " & sUnbal1A & ".Bkgvoucher, "
			sSQL = sSQL & "" & sUnbal1A & ".BkgTranNr, "
			sSQL = sSQL & "" & sUnbal1A & ".CountOfBkgamountDebit, "
			sSQL = sSQL & "" & sUnbal1A & ".CountOfBkgamountCredit INTO "
			sSQL = sSQL & sUnbal2A & " "
			sSQL = sSQL & "FROM " & sUnbal1A & " "
			' A group is copied to the second table only when its debit and credit sums differ by
			' at least the threshold.
			sSQL = sSQL & "WHERE (((Abs([SumOfBkgamountDebit]-[SumOfBkgamountCredit]))>="
			sSQL = sSQL & nCheck & "));"
			Call BLLDF.ExecuteSQL(1, sSQL)
			
			If Err.Number <> 0 Then
				' Same selection with the fixed threshold "0.000009".
				sSQL = "SELECT DISTINCTROW " & sUnbal1A & ".Bkgvoucher, " & sUnbal1A & ".BkgTranNr, " & sUnbal1A & ".CountOfBkgamountDebit, " & sUnbal1A & ".CountOfBkgamountCredit INTO " & sUnbal2A & " FROM " & sUnbal1A & " WHERE (((Abs([SumOfBkgamountDebit]-[SumOfBkgamountCredit]))>=0.000009));"
				Call BLLDF.ExecuteSQL(1, sSQL)
			End If
			
			ABStep2 = Err.Number = 0
			
		Catch
			
		End Try
		
	End Function
	
	''' <summary>
	''' Builds the first staging table with debit and credit sums and counts per voucher and
	''' transaction. Count ignores nulls, so the counts tell ValidateAB how many lines carry each
	''' side.
	''' </summary>
	Private Function ABStep1() As Boolean
		
		Dim sSQL As String
		
		Try
			
			'step one - create the unbalanced accounts temp table
			sSQL = "SELECT DISTINCTROW MLG005T.Bkgvoucher, MLG005T.BkgTranNr, "
			sSQL = sSQL & "Sum(MLG005T.BkgamountDebit) AS SumOfBkgamountDebit, "
			sSQL = sSQL & "Sum(MLG005T.BkgamountCredit) AS SumOfBkgamountCredit, "
			sSQL = sSQL & "Count(MLG005T.BkgamountDebit) AS CountOfBkgamountDebit, "
			sSQL = sSQL & "Count(MLG005T.BkgamountCredit) AS CountOfBkgamountCredit "
			sSQL = sSQL & "INTO " & sUnbal1A & " "
			sSQL = sSQL & "FROM MLG005T "
			sSQL = sSQL & "GROUP BY MLG005T.Bkgvoucher, MLG005T.BkgTranNr "
			sSQL = sSQL & "ORDER BY MLG005T.Bkgvoucher, MLG005T.BkgTranNr;"
			Call BLLDF.ExecuteSQL(1, sSQL)
			
			'and correct the nulls
			sSQL = "UPDATE " & sUnbal1A & " SET " & sUnbal1A & ".SumOfBkgamountDebit = 0 WHERE (((" & sUnbal1A & ".SumOfBkgamountDebit) Is Null));"
			' A group with no credit lines has a Null credit sum. Its difference would then be
			' Null and ABStep2's comparison would drop it, so Null sums are set to 0 first.
			Call BLLDF.ExecuteSQL(1, sSQL)
			sSQL = "UPDATE " & sUnbal1A & " SET " & sUnbal1A & ".SumOfBkgamountCredit = 0 WHERE (((" & sUnbal1A & ".SumOfBkgamountCredit) Is Null));"
			Call BLLDF.ExecuteSQL(1, sSQL)
			
			ABStep1 = Err.Number = 0
			
		Catch
			
		End Try
		
	End Function
	
	Private Function Check3() As Boolean
		
		Dim sMainLine As String
		
		Try
			
			'Procedure for deleting existing data on MLCTF (originally from the CompilerClass.
			'I think the purpose of this routine was for making sure that the table MLCTF will not contain
			'any repeated data for GL reports.
			Dim mvarModuleNumber As String = "3"
			Dim mvarFieldName As String = "Code"
			Dim mvarTableName As String = "MLCTF"
			
			' Removes every MLCTF row whose Code starts with "GLR", such as GLR01. It runs only
			' while the stored major version is below 3.
			sMainLine = "DELETE MLCTF.* From MLCTF WHERE (((Left([Code],3))='GLR'));"
			Call BLLDF.ExecuteSQL(1, sMainLine)
			
			Check3 = True
			
		Catch
			
		End Try
		
	End Function
	
End Class
