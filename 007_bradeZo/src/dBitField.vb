' Adds a default of 0 to columns that have none, working from the schema rows (TABLE_NAME,
' COLUMN_NAME, DATA_TYPE, COLUMN_HASDEFAULT) that the caller hands in through dtColumn. The
' constructor sets the SQL dialect, the DatabaseFunctionBL that runs each statement, and which
' fixed table list InitTableName builds. CheckBitDefault works only on that list,
' AlternativeCheckBitDefault on every row with DATA_TYPE 11, and AlternativeCheckBitDefault2 on
' every row, adding the company catalog and number to SQL Server names. One ALTER TABLE statement
' is built and run for each column found, and all exceptions are discarded.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Imports melraNo
Imports vallaTro
Public Class dBitField
	
	'this class will be used to check the default values
	'of all bit fields in all tables and add a default value of 0
	'anywhere it is not defined, this is done for stand-alone tables
	
	Private BLLDF As DatabaseFunctionBL = Nothing
	Private OLEDBConn1 As OleDbConnection
	''' <summary>
	''' Schema rows read by all three check methods. It must be set through dtColumn before any of
	''' them is called.
	''' </summary>
	Private dtTable As DataTable
	
	'Task ID:   2800
	'Purpose:   To get the database type
	Private g_nDatabaseType As Short
	'End Task 2800
	
	Private sTableName() As String
	''' <summary>
	''' Chooses the list in InitTableName: 0 gives the first list and any other value gives the
	''' second.
	''' </summary>
	Private nType As Short
	''' <summary>
	''' Used only by the SQL Server branch of AlternativeCheckBitDefault2, together with
	''' m_sCompanyNr.
	''' </summary>
	Private m_sCompanyCatalog As String
	Private m_sCompanyNr As String
	
	Public WriteOnly Property dtColumn() As DataTable
		Set(ByVal Value As DataTable)
			dtTable = Value
		End Set
	End Property
	
	Public WriteOnly Property CompanyCatalog() As String
		Set(ByVal value As String)
			m_sCompanyCatalog = value
		End Set
	End Property
	
	Public WriteOnly Property CompanyNr() As String
		Set(ByVal value As String)
			m_sCompanyNr = value
		End Set
	End Property
	
	''' <summary>
	''' Each name is appended by growing the array one slot with ReDim Preserve, which gives 22
	''' names for type 0 and 9 otherwise. A repeat call truncates the array and refills the same
	''' entries.
	''' </summary>
	Private Sub InitTableName()
		
		Dim nIndex As Integer
		
		Try
			
			If nType = 0 Then
				nIndex = 0
				
				ReDim Preserve sTableName(nIndex)
				sTableName(nIndex) = "MLD005"
				nIndex = nIndex + 1
				
				ReDim Preserve sTableName(nIndex)
				sTableName(nIndex) = "MLC001"
				nIndex = nIndex + 1
				ReDim Preserve sTableName(nIndex)
				sTableName(nIndex) = "Conditions"
				nIndex = nIndex + 1
				
				ReDim Preserve sTableName(nIndex)
				sTableName(nIndex) = "MLK005"
				nIndex = nIndex + 1
				
				ReDim Preserve sTableName(nIndex)
				sTableName(nIndex) = "MLS001"
				nIndex = nIndex + 1
				
				ReDim Preserve sTableName(nIndex)
				sTableName(nIndex) = "Employee"
				nIndex = nIndex + 1
				
				ReDim Preserve sTableName(nIndex)
				sTableName(nIndex) = "H Transaction Details"
				nIndex = nIndex + 1
				
				ReDim Preserve sTableName(nIndex)
				sTableName(nIndex) = "H Transaction Header"
				nIndex = nIndex + 1
				
				ReDim Preserve sTableName(nIndex)
				sTableName(nIndex) = "Salary Types"
				nIndex = nIndex + 1
				
				ReDim Preserve sTableName(nIndex)
				sTableName(nIndex) = "Transaction Header"
				nIndex = nIndex + 1
				
				ReDim Preserve sTableName(nIndex)
				sTableName(nIndex) = "Transaction Details"
				nIndex = nIndex + 1
				
				ReDim Preserve sTableName(nIndex)
				sTableName(nIndex) = "MLG000"
				nIndex = nIndex + 1
				
				ReDim Preserve sTableName(nIndex)
				sTableName(nIndex) = "Chart of Accounts"
				nIndex = nIndex + 1
				
				ReDim Preserve sTableName(nIndex)
				sTableName(nIndex) = "RecurBookStanding"
				nIndex = nIndex + 1
				
				ReDim Preserve sTableName(nIndex)
				sTableName(nIndex) = "Vat_ID_swiss"
				nIndex = nIndex + 1
				
				ReDim Preserve sTableName(nIndex)
				sTableName(nIndex) = "MLF010"
				nIndex = nIndex + 1
				
				ReDim Preserve sTableName(nIndex)
				sTableName(nIndex) = "BookingGroups"
				nIndex = nIndex + 1
				
				ReDim Preserve sTableName(nIndex)
				sTableName(nIndex) = "MLG005T"
				nIndex = nIndex + 1
				
				ReDim Preserve sTableName(nIndex)
				sTableName(nIndex) = "MLG005"
				nIndex = nIndex + 1
				
				ReDim Preserve sTableName(nIndex)
				sTableName(nIndex) = "MLG004"
				nIndex = nIndex + 1
				ReDim Preserve sTableName(nIndex)
				sTableName(nIndex) = "MLG003"
				nIndex = nIndex + 1
				ReDim Preserve sTableName(nIndex)
				sTableName(nIndex) = "MLG001"
				
			Else
				nIndex = 0
				
				ReDim Preserve sTableName(nIndex)
				sTableName(nIndex) = "MLO002"
				nIndex = nIndex + 1
				
				ReDim Preserve sTableName(nIndex)
				sTableName(nIndex) = "MLO003"
				nIndex = nIndex + 1
				
				ReDim Preserve sTableName(nIndex)
				sTableName(nIndex) = "MLG004"
				nIndex = nIndex + 1
				
				ReDim Preserve sTableName(nIndex)
				sTableName(nIndex) = "MLA001"
				nIndex = nIndex + 1
				
				ReDim Preserve sTableName(nIndex)
				sTableName(nIndex) = "MLA002"
				nIndex = nIndex + 1
				
				ReDim Preserve sTableName(nIndex)
				sTableName(nIndex) = "MLI002"
				nIndex = nIndex + 1
				
				ReDim Preserve sTableName(nIndex)
				sTableName(nIndex) = "MLI001"
				nIndex = nIndex + 1
				
				ReDim Preserve sTableName(nIndex)
				sTableName(nIndex) = "MLI003"
				nIndex = nIndex + 1
				
				ReDim Preserve sTableName(nIndex)
				sTableName(nIndex) = "MLI004"
				
			End If
			
		Catch excp As Exception
		End Try
		
	End Sub
	
	Public Sub CheckBitDefault()
		
		Dim aheaderRows() As DataRow
		Dim sSql As String
		Dim i As Integer
		Dim j As Integer
		
		Try
			
			InitTableName()
			
			For i = 0 To UBound(sTableName)
				
				' The filter keeps the rows of one table whose DATA_TYPE is the string 11, so a
				' table that is missing from dtTable simply yields no rows.
				aheaderRows = dtTable.Select("TABLE_NAME = '" & sTableName(i) & "' AND DATA_TYPE = '11'")
				
				For j = 0 To aheaderRows.Length - 1
					
					' Option Strict Off converts the column's value to Boolean at run time, and
					' only columns without a default are altered.
					If Not aheaderRows(j).Item("COLUMN_HASDEFAULT") Then
						
						If g_nDatabaseType = 0 Then
							sSql = "ALTER TABLE [" & QuoteName(sTableName(i)) & "] ALTER COLUMN [" & QuoteName(aheaderRows(j).Item("COLUMN_NAME")) & "] SET DEFAULT 0"
						Else
							' For table Employee and column Active this builds ALTER TABLE
							' [dbo].[Employee] WITH NOCHECK ADD CONSTRAINT [DF_Employee_Active]
							' DEFAULT (0) FOR [Active].
							sSql = "ALTER TABLE [dbo].[" & QuoteName(sTableName(i)) & "] WITH NOCHECK ADD CONSTRAINT [DF_" & QuoteName(sTableName(i)) & "_" & QuoteName(aheaderRows(j).Item("COLUMN_NAME")) & "] DEFAULT (0) FOR [" & QuoteName(aheaderRows(j).Item("COLUMN_NAME")) & "]"
						End If
						' A failure here jumps to the empty Catch, so the remaining columns and
						' tables are left unaltered.
						BLLDF.ExecuteSQL(1, sSql)
						
					End If
					
				Next j
				
			Next i
			
		Catch excp As Exception
		End Try
		
	End Sub
	
	''' <summary>
	''' Works like CheckBitDefault, but takes every table in dtTable instead of a fixed list.
	''' </summary>
	Public Sub AlternativeCheckBitDefault()
		
		Dim drSelect() As DataRow
		Dim job As Integer
		Dim strSql As String
		
		Try
			
			' For SQL Server only rows in schema dbo are taken, which matches the [dbo] prefix in
			' the statement below. For Access the schema is ignored.
			If g_nDatabaseType <> 0 Then
				'Task=2785
				drSelect = dtTable.Select("DATA_TYPE = '11' AND TABLE_SCHEMA = 'dbo'")
				'End task=2785
			Else
				drSelect = dtTable.Select("DATA_TYPE = '11'")
			End If
			
			For job = 0 To drSelect.Length - 1
				
				If Not drSelect(job).Item("COLUMN_HASDEFAULT") Then
					
					If g_nDatabaseType = 0 Then
						strSql = "ALTER TABLE [" & QuoteName(drSelect(job).Item("TABLE_NAME")) & "] ALTER COLUMN [" & QuoteName(drSelect(job).Item("COLUMN_NAME")) & "] SET DEFAULT 0"
					Else
						strSql = "ALTER TABLE [dbo].[" & QuoteName(drSelect(job).Item("TABLE_NAME")) & "] WITH NOCHECK ADD CONSTRAINT [DF_" & QuoteName(drSelect(job).Item("TABLE_NAME")) & "_" & QuoteName(drSelect(job).Item("COLUMN_NAME")) & "] DEFAULT (0) FOR [" & QuoteName(drSelect(job).Item("COLUMN_NAME")) & "]"
					End If
					BLLDF.ExecuteSQL(1, strSql)
					
				End If
				
			Next job
			
		Catch excp As Exception
		End Try
		
	End Sub
	
	Public Sub AlternativeCheckBitDefault2()
		
		Dim drSelect() As DataRow
		Dim job As Integer
		Dim strSql As String
		Dim nDatabase As Short
		
		Try
			' Select with no filter returns every row, so DATA_TYPE and schema are not checked
			' here.
			drSelect = dtTable.Select
			For job = 0 To drSelect.Length - 1
				If Not drSelect(job).Item("COLUMN_HASDEFAULT") Then
					If g_nDatabaseType = 0 Then
						strSql = "ALTER TABLE [" & QuoteName(drSelect(job).Item("TABLE_NAME")) & "] ALTER COLUMN [" & QuoteName(drSelect(job).Item("COLUMN_NAME")) & "] SET DEFAULT 0"
					Else
						' The constraint name carries the company number and catalog. For company
						' 7, catalog C1, table T and column F it becomes DF_7_C1_T_F, which
						' differs between companies that share a table and column name.
						strSql = "ALTER TABLE [" & QuoteName(m_sCompanyCatalog) & "].[dbo].[" & QuoteName(drSelect(job).Item("TABLE_NAME")) & "] WITH NOCHECK ADD CONSTRAINT [DF_" & QuoteName(m_sCompanyNr) & "_" & QuoteName(m_sCompanyCatalog) & "_" & QuoteName(drSelect(job).Item("TABLE_NAME")) & "_" & QuoteName(drSelect(job).Item("COLUMN_NAME")) & "] DEFAULT (0) FOR [" & QuoteName(drSelect(job).Item("COLUMN_NAME")) & "]"
					End If
					' The comparison ignores case, so table MLB001 is passed 0 and every other
					' table 1 as ExecuteSQL's first argument.
					If drSelect(job).Item("TABLE_NAME").ToString().ToUpper = "MLB001".ToUpper Then
						nDatabase = 0
					Else
						nDatabase = 1
					End If
					BLLDF.ExecuteSQL(nDatabase, strSql)
				End If
			Next job
			
		Catch excp As Exception
		End Try
		
	End Sub
	
	'doubles closing brackets so that a name stays inside its [ ] delimiters
	Private Function QuoteName(ByVal value As Object) As String
		' For example, a]b becomes a]]b. Convert.ToString turns Nothing into an empty string.
		Return Convert.ToString(value).Replace("]", "]]")
	End Function
	
	''' <summary>
	''' nDatabaseType 0 selects Access syntax and any other value selects SQL Server. nTypeOfMivelor
	''' 0 selects the first table list.
	''' </summary>
	Public Sub New(ByVal nDatabaseType As Short, ByVal blldf1 As DatabaseFunctionBL, ByVal nTypeOfMivelor As Short)
		g_nDatabaseType = nDatabaseType
		BLLDF = blldf1
		nType = nTypeOfMivelor
	End Sub
	
End Class
