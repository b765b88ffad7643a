' Brings an existing database schema up to date by adding columns it lacks to the PlanSchedule and
' TechnicalPersonS tables. Each Check function looks up the table and then the column in the
' in-memory schema table SchemaTableT. Only when the table is present and the column is absent
' does it build an ALTER TABLE statement and pass it to BLLDF.ExecuteSQL. The shared
' g_nDatabaseType picks the dialect: 0 gives Access syntax (ADD COLUMN, Long, TEXT, MEMO), and 1,
' or in some branches any non-zero value, gives SQL Server syntax on the dbo schema. SchemaTableT
' must be filled before any check runs and is not updated here, so each decision reflects the
' schema as it was loaded, while CheckPlanScheduleTable probes the live table with a query
' instead.
#Region "Imports"
Imports Microsoft.Win32
Imports mivelor
Imports mivelor.MyEnums
Imports melraNo
Imports fenmeTia
Imports vallaTro
Imports fennoNex
#End Region 'Imports

Partial Public Class ctsService

#Region "Declares"
#Region "Class Global Variables"

	'class handlers

#End Region 'Class Global Variables

#End Region 'Declares

#Region "Functions"

	'***********************************************************************
	'Function: Check25 (Access and SQL-Server)
	'Purpose:  Insert OrderNr Fields to the Table PlanSchedule
	'
	'***********************************************************************
	Private Function Check25() As Boolean

		Dim strSQLCmd As String = String.Empty
		Dim objTable As DataView = Nothing
		Dim bTabCreated As Boolean = False
		Dim strStepNr As String = String.Empty
		Dim strTable As String = String.Empty
		Dim strField As String = String.Empty
		' rowsFound holds the result of each DataTable.Select on SchemaTableT and is overwritten
		' by every lookup, so only the most recent filter's rows are ever in it.
		Dim rowsFound() As DataRow

		' The result starts False and is set True only after all steps finish; any exception jumps
		' to the empty Catch, so the caller gets False and later steps in the function are not
		' attempted.
		Check25 = False

		Try
			strStepNr = "25"
			strTable = "PlanSchedule"
			' A filter on TABLE_NAME alone; an empty result means the database has no PlanSchedule
			' table, in which case nothing is added and the function still returns True.
			rowsFound = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule'")
			If rowsFound.Length > 0 Then
				rowsFound = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'OrderNr'")
				' True here means the column is missing and must be added; one or more matching
				' rows means OrderNr already exists, so a repeated run against an up-to-date
				' schema issues no statement.
				bTabCreated = (rowsFound.Length <= 0)
				If bTabCreated = True Then
					strField = "OrderNr"
					' Type 0 gets the Access form with ADD COLUMN and Long, type 1 gets the SQL
					' Server form on dbo with INT, and any other value issues no statement while
					' the step still returns True.
					If (g_nDatabaseType = 0) Then
						strSQLCmd = "ALTER TABLE PlanSchedule ADD COLUMN OrderNr Long;"
						BLLDF.ExecuteSQL(1, strSQLCmd)
						' Resets the VB Err object after the call so that no error state left by
						' ExecuteSQL carries over to later code that inspects Err.
						Err.Clear()
					ElseIf (g_nDatabaseType = 1) Then
						strSQLCmd = "ALTER TABLE dbo.PlanSchedule ADD OrderNr INT"
						BLLDF.ExecuteSQL(1, strSQLCmd)
						Err.Clear()
					End If
				End If
			End If

			' Reached only when no exception escaped the steps above, including when nothing
			' needed to be added.
			Check25 = True
		Catch ex As Exception
		End Try

	End Function
	'***********************************************************************
	'Function: Check26 (Access and SQL-Server)
	'Purpose:  Insert LinkRec Fields to the Table PlanSchedule
	'
	'***********************************************************************
	Private Function Check26() As Boolean

		Dim strSQLCmd As String = String.Empty
		Dim objTable As DataView = Nothing
		Dim bTabCreated As Boolean = False
		Dim strStepNr As String = String.Empty
		Dim strTable As String = String.Empty
		Dim strField As String = String.Empty
		Dim rowsFound() As DataRow

		Check26 = False

		Try
			strStepNr = "26"
			strTable = "PlanSchedule"
			rowsFound = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule'")
			If rowsFound.Length > 0 Then
				' LinkNr and LinkRec are looked up separately in the same snapshot, so a table
				' that already has one of them receives only the other.
				rowsFound = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'LinkNr'")
				bTabCreated = (rowsFound.Length <= 0)
				If bTabCreated = True Then
					strField = "LinkNr"
					If (g_nDatabaseType = 0) Then
						strSQLCmd = "ALTER TABLE PlanSchedule ADD COLUMN LinkNr Long;"
						BLLDF.ExecuteSQL(1, strSQLCmd)
						Err.Clear()
					ElseIf (g_nDatabaseType = 1) Then
						strSQLCmd = "ALTER TABLE dbo.PlanSchedule ADD LinkNr INT"
						BLLDF.ExecuteSQL(1, strSQLCmd)
						Err.Clear()
					End If
				End If
				rowsFound = Nothing
				rowsFound = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'LinkRec'")
				' bTabCreated is recomputed from the LinkRec lookup alone, so whether LinkNr was
				' added has no influence on this decision.
				bTabCreated = (rowsFound.Length <= 0)
				If bTabCreated = True Then
					If (g_nDatabaseType = 0) Then
						strSQLCmd = "ALTER TABLE PlanSchedule ADD COLUMN LinkRec Long;"
						BLLDF.ExecuteSQL(1, strSQLCmd)
						Err.Clear()
					ElseIf (g_nDatabaseType = 1) Then
						strSQLCmd = "ALTER TABLE dbo.PlanSchedule ADD LinkRec INT"
						BLLDF.ExecuteSQL(1, strSQLCmd)
						Err.Clear()
					End If
				End If
			End If

			Check26 = True
		Catch ex As Exception
		End Try

	End Function

	'***********************************************************************
	'Function: Check27 (Access and SQL-Server)
	'Purpose:  Insert Booked Fields to the Table PlanSchedule
	'
	'***********************************************************************
	Private Function Check27() As Boolean

		Dim strSQLCmd As String = String.Empty
		Dim objTable As DataView = Nothing
		Dim bTabCreated As Boolean = False
		Dim strStepNr As String = String.Empty
		Dim strTable As String = String.Empty
		Dim strField As String = String.Empty
		Dim rowsFound() As DataRow

		Check27 = False

		Try
			strStepNr = "27"
			strTable = "PlanSchedule"
			rowsFound = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule'")
			If rowsFound.Length > 0 Then
				' Same pattern as Check25 with the Booked column; a missing PlanSchedule table or
				' an existing Booked column leaves the database unchanged.
				rowsFound = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'Booked'")
				bTabCreated = (rowsFound.Length <= 0)
				If bTabCreated = True Then
					strField = "Booked"
					If (g_nDatabaseType = 0) Then
						strSQLCmd = "ALTER TABLE PlanSchedule ADD COLUMN Booked Long;"
						BLLDF.ExecuteSQL(1, strSQLCmd)
						Err.Clear()
					ElseIf (g_nDatabaseType = 1) Then
						strSQLCmd = "ALTER TABLE dbo.PlanSchedule ADD Booked INT"
						BLLDF.ExecuteSQL(1, strSQLCmd)
						Err.Clear()
					End If
				End If
			End If

			Check27 = True
		Catch ex As Exception
		End Try
	End Function

	'***********************************************************************
	'Function: Check28 (Access and SQL-Server)
	'Purpose:  Insert SortCode, Saldo, Hours and Flag Fields to the Table TechnicalPersonS
	'
	'***********************************************************************
	Private Function Check28() As Boolean

		Dim strSQLCmd As String = String.Empty
		Dim objTable As DataView = Nothing
		Dim bTabCreated As Boolean = False
		Dim strStepNr As String = String.Empty
		Dim strTable As String = String.Empty
		Dim strField As String = String.Empty
		Dim rowsFound() As DataRow

		Check28 = False

		Try
			strStepNr = "28"
			strTable = "TechnicalPersonS"
			' Every column below is added only inside this table-exists guard, and each is looked
			' up on its own, so a partly upgraded table receives just the columns it lacks, one
			' ALTER statement per column.
			rowsFound = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS'")
			If rowsFound.Length > 0 Then
				rowsFound = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS' AND COLUMN_NAME = 'SortCode'")
				bTabCreated = (rowsFound.Length <= 0)
				If bTabCreated = True Then
					strField = "SortCode"
					If (g_nDatabaseType = 0) Then
						' The table name is bracketed in both dialects; SortCode becomes Long in
						' Access and INT in SQL Server, and Err is cleared after each call as in
						' the PlanSchedule checks.
						strSQLCmd = "ALTER TABLE [TechnicalPersonS] ADD COLUMN SortCode Long;"
						BLLDF.ExecuteSQL(1, strSQLCmd)
						Err.Clear()
					ElseIf (g_nDatabaseType = 1) Then
						strSQLCmd = "ALTER TABLE dbo.[TechnicalPersonS] ADD SortCode INT"
						BLLDF.ExecuteSQL(1, strSQLCmd)
						Err.Clear()
					End If
				End If
					' From here on the statement is chosen first and ExecuteSQL is called once
					' after the If, without the Err.Clear used for SortCode.
					rowsFound = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS' AND COLUMN_NAME = 'Saldo'")
					bTabCreated = (rowsFound.Length <= 0)
					If bTabCreated = True Then
						strField = "Saldo"
						If (g_nDatabaseType = 0) Then
							' Saldo is text of up to 10 characters: TEXT(10) in Access,
							' NVARCHAR(10) in SQL Server.
							strSQLCmd = "ALTER TABLE [TechnicalPersonS] ADD COLUMN Saldo TEXT(10);"
						ElseIf (g_nDatabaseType = 1) Then
							strSQLCmd = "ALTER TABLE dbo.[TechnicalPersonS] ADD Saldo [NVARCHAR](10)"
						End If
						BLLDF.ExecuteSQL(1, strSQLCmd)
					End If

					' RFIDCode follows the same shape with room for 50 characters, and only type 1
					' takes the SQL Server branch.
					rowsFound = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS' AND COLUMN_NAME = 'RFIDCode'")
					bTabCreated = (rowsFound.Length <= 0)
					If bTabCreated = True Then
						strField = "RFIDCode"
						If (g_nDatabaseType = 0) Then
							strSQLCmd = "ALTER TABLE [TechnicalPersonS] ADD COLUMN RFIDCode TEXT(50);"
						ElseIf (g_nDatabaseType = 1) Then
							strSQLCmd = "ALTER TABLE dbo.[TechnicalPersonS] ADD RFIDCode [NVARCHAR](50)"
						End If
						BLLDF.ExecuteSQL(1, strSQLCmd)
					End If

					' The seven TechShours columns, Mo through Su, hold floating-point values,
					' DOUBLE in Access and FLOAT in SQL Server; these branches use Else, so any
					' g_nDatabaseType other than 0 gets the SQL Server form.
					rowsFound = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS' AND COLUMN_NAME = 'TechShoursMo'")
					bTabCreated = (rowsFound.Length <= 0)
					If bTabCreated = True Then
						If (g_nDatabaseType = 0) Then
							strSQLCmd = "ALTER TABLE [TechnicalPersonS] ADD COLUMN [TechShoursMo] DOUBLE; "
						Else
							strSQLCmd = "ALTER TABLE dbo.[TechnicalPersonS] ADD [TechShoursMo] FLOAT "
						End If
						BLLDF.ExecuteSQL(1, strSQLCmd)
					End If

					' The order among these columns does not matter to the code: each ALTER stands
					' alone, and only an exception changes what runs next, by ending the function
					' with False.
					rowsFound = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS' AND COLUMN_NAME = 'TechShoursTue'")
					bTabCreated = (rowsFound.Length <= 0)
					If bTabCreated = True Then
						If (g_nDatabaseType = 0) Then
							strSQLCmd = "ALTER TABLE [TechnicalPersonS] ADD COLUMN [TechShoursTue] DOUBLE; "
						Else
							strSQLCmd = "ALTER TABLE dbo.[TechnicalPersonS] ADD [TechShoursTue] FLOAT "
						End If
						BLLDF.ExecuteSQL(1, strSQLCmd)
					End If

					rowsFound = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS' AND COLUMN_NAME = 'TechShoursWed'")
					bTabCreated = (rowsFound.Length <= 0)
					If bTabCreated = True Then
						If (g_nDatabaseType = 0) Then
							strSQLCmd = "ALTER TABLE [TechnicalPersonS] ADD COLUMN [TechShoursWed] DOUBLE; "
						Else
							strSQLCmd = "ALTER TABLE dbo.[TechnicalPersonS] ADD [TechShoursWed] FLOAT "
						End If
						BLLDF.ExecuteSQL(1, strSQLCmd)
					End If

					rowsFound = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS' AND COLUMN_NAME = 'TechShoursThu'")
					bTabCreated = (rowsFound.Length <= 0)
					If bTabCreated = True Then
						If (g_nDatabaseType = 0) Then
							strSQLCmd = "ALTER TABLE [TechnicalPersonS] ADD COLUMN [TechShoursThu] DOUBLE; "
						Else
							strSQLCmd = "ALTER TABLE dbo.[TechnicalPersonS] ADD [TechShoursThu] FLOAT "
						End If
						BLLDF.ExecuteSQL(1, strSQLCmd)
					End If

					rowsFound = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS' AND COLUMN_NAME = 'TechShoursFr'")
					bTabCreated = (rowsFound.Length <= 0)
					If bTabCreated = True Then
						If (g_nDatabaseType = 0) Then
							strSQLCmd = "ALTER TABLE [TechnicalPersonS] ADD COLUMN [TechShoursFr] DOUBLE; "
						Else
							strSQLCmd = "ALTER TABLE dbo.[TechnicalPersonS] ADD [TechShoursFr] FLOAT "
						End If
						BLLDF.ExecuteSQL(1, strSQLCmd)
					End If

					rowsFound = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS' AND COLUMN_NAME = 'TechShoursSa'")
					bTabCreated = (rowsFound.Length <= 0)
					If bTabCreated = True Then
						If (g_nDatabaseType = 0) Then
							strSQLCmd = "ALTER TABLE [TechnicalPersonS] ADD COLUMN [TechShoursSa] DOUBLE; "
						Else
							strSQLCmd = "ALTER TABLE dbo.[TechnicalPersonS] ADD [TechShoursSa] FLOAT "
						End If
						BLLDF.ExecuteSQL(1, strSQLCmd)
					End If

					rowsFound = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS' AND COLUMN_NAME = 'TechShoursSu'")
					bTabCreated = (rowsFound.Length <= 0)
					If bTabCreated = True Then
						If (g_nDatabaseType = 0) Then
							strSQLCmd = "ALTER TABLE [TechnicalPersonS] ADD COLUMN [TechShoursSu] DOUBLE; "
						Else
							strSQLCmd = "ALTER TABLE dbo.[TechnicalPersonS] ADD [TechShoursSu] FLOAT "
						End If
						BLLDF.ExecuteSQL(1, strSQLCmd)
					End If

					' LastSaldoDate is DATE in Access and DATETIME in SQL Server, again with Else,
					' so every non-zero type takes the second form.
					rowsFound = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS' AND COLUMN_NAME = 'LastSaldoDate'")
					bTabCreated = (rowsFound.Length <= 0)
					If bTabCreated = True Then
						If (g_nDatabaseType = 0) Then
							strSQLCmd = "ALTER TABLE [TechnicalPersonS] ADD COLUMN LastSaldoDate DATE;"
						Else
							strSQLCmd = "ALTER TABLE dbo.[TechnicalPersonS] ADD LastSaldoDate DATETIME;"
						End If
						BLLDF.ExecuteSQL(1, strSQLCmd)
					End If

					' PerfType goes back to the ElseIf form, so only type 1 produces the
					' NVARCHAR(10) statement.
					rowsFound = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS' AND COLUMN_NAME = 'PerfType'")
					bTabCreated = (rowsFound.Length <= 0)
					If bTabCreated = True Then
						If (g_nDatabaseType = 0) Then
							strSQLCmd = "ALTER TABLE [TechnicalPersonS] ADD COLUMN PerfType TEXT(10);"
						ElseIf (g_nDatabaseType = 1) Then
							strSQLCmd = "ALTER TABLE dbo.[TechnicalPersonS] ADD PerfType [NVARCHAR](10)"
						End If
						BLLDF.ExecuteSQL(1, strSQLCmd)
					End If

					' The four flag columns from here on are BIT with default 0; the SQL Server
					' form is NOT NULL DEFAULT 0, which makes SQL Server fill existing rows with 0
					' when the column is added, while the Access form allows NULL.
					rowsFound = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS' AND COLUMN_NAME = 'SendReminder'")
					bTabCreated = (rowsFound.Length <= 0)
					If bTabCreated = True Then
						If (g_nDatabaseType = 0) Then
							strSQLCmd = "ALTER TABLE [TechnicalPersonS] ADD COLUMN [SendReminder] BIT DEFAULT 0 NULL;"
						Else
							strSQLCmd = "ALTER TABLE dbo.[TechnicalPersonS] ADD [SendReminder] [BIT] NOT NULL DEFAULT 0;"
						End If
						BLLDF.ExecuteSQL(1, strSQLCmd)
					End If

					rowsFound = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS' AND COLUMN_NAME = 'InclEmail'")
					bTabCreated = (rowsFound.Length <= 0)
					If bTabCreated = True Then
						If (g_nDatabaseType = 0) Then
							strSQLCmd = "ALTER TABLE [TechnicalPersonS] ADD COLUMN [InclEmail] BIT DEFAULT 0 NULL;"
						Else
							strSQLCmd = "ALTER TABLE dbo.[TechnicalPersonS] ADD [InclEmail] [BIT] NOT NULL DEFAULT 0;"
						End If
						BLLDF.ExecuteSQL(1, strSQLCmd)
					End If

					rowsFound = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS' AND COLUMN_NAME = 'TPCloseOI'")
					bTabCreated = (rowsFound.Length <= 0)
					If bTabCreated = True Then
						If (g_nDatabaseType = 0) Then
							strSQLCmd = "ALTER TABLE [TechnicalPersonS] ADD COLUMN [TPCloseOI] BIT DEFAULT 0 NULL;"
						Else
							strSQLCmd = "ALTER TABLE dbo.[TechnicalPersonS] ADD [TPCloseOI] [BIT] NOT NULL DEFAULT 0;"
						End If
						BLLDF.ExecuteSQL(1, strSQLCmd)
					End If

					rowsFound = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS' AND COLUMN_NAME = 'InclVLSL'")
					bTabCreated = (rowsFound.Length <= 0)
					If bTabCreated = True Then
						If (g_nDatabaseType = 0) Then
							strSQLCmd = "ALTER TABLE [TechnicalPersonS] ADD COLUMN [InclVLSL] BIT DEFAULT 0 NULL;"
						Else
							strSQLCmd = "ALTER TABLE dbo.[TechnicalPersonS] ADD [InclVLSL] [BIT] NOT NULL DEFAULT 0;"
						End If
						BLLDF.ExecuteSQL(1, strSQLCmd)
					End If

			End If

			' Returns True whether none, some or all of the TechnicalPersonS columns were added.
			Check28 = True
		Catch ex As Exception
		End Try
	End Function
	'***********************************************************************
	'Function: Check29 (Access and SQL-Server)
	'Purpose:  Insert DateEntered Fields to the Table PlanSchedule
	'
	'***********************************************************************
	Private Function Check29() As Boolean

		Dim strSQLCmd As String = String.Empty
		Dim objTable As DataView = Nothing
		Dim bTabCreated As Boolean = False
		Dim strStepNr As String = String.Empty
		Dim strTable As String = String.Empty
		Dim strField As String = String.Empty
		Dim rowsFound() As DataRow

		Check29 = False

		Try
			strStepNr = "29"
			strTable = "PlanSchedule"
			rowsFound = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule'")
			If rowsFound.Length > 0 Then
				' DateEntered uses DATETIME in both dialects; only the dbo prefix and the ADD
				' COLUMN keyword differ between the two statements.
				rowsFound = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'DateEntered'")
				bTabCreated = (rowsFound.Length <= 0)
				If bTabCreated = True Then
					strField = "DateEntered"
					If (g_nDatabaseType = 0) Then
						strSQLCmd = "ALTER TABLE PlanSchedule ADD COLUMN DateEntered DATETIME;"
						BLLDF.ExecuteSQL(1, strSQLCmd)
						Err.Clear()
					ElseIf (g_nDatabaseType = 1) Then
						strSQLCmd = "ALTER TABLE dbo.PlanSchedule ADD DateEntered DATETIME"
						BLLDF.ExecuteSQL(1, strSQLCmd)
						Err.Clear()
					End If
				End If
			End If

			Check29 = True
		Catch ex As Exception
		End Try

	End Function
	'***********************************************************************
	'Function: Check30 (Access and SQL-Server)
	'Purpose:  Insert AddressNr Field to the Table TechnicalPersonS
	'
	'***********************************************************************
	Private Function Check30() As Boolean

		Dim strSQLCmd As String = String.Empty
		Dim objTable As DataView = Nothing
		Dim bTabCreated As Boolean = False
		Dim strStepNr As String = String.Empty
		Dim strTable As String = String.Empty
		Dim strField As String = String.Empty
		Dim rowsFound() As DataRow

		Check30 = False

		Try
			strStepNr = "30"
			strTable = "TechnicalPersonS"
			rowsFound = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS'")
			If rowsFound.Length > 0 Then
				' AddressNr, Pword and ModuleLink are checked independently below, each against
				' the same snapshot, so any subset of them can be added in one run.
				rowsFound = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS' AND COLUMN_NAME = 'AddressNr'")
				bTabCreated = (rowsFound.Length <= 0)
				If bTabCreated = True Then
					strField = "AddressNr"
					If (g_nDatabaseType = 0) Then
						strSQLCmd = "ALTER TABLE [TechnicalPersonS] ADD COLUMN AddressNr Long;"
						BLLDF.ExecuteSQL(1, strSQLCmd)
						Err.Clear()
					ElseIf (g_nDatabaseType = 1) Then
						strSQLCmd = "ALTER TABLE dbo.[TechnicalPersonS] ADD AddressNr INT"
						BLLDF.ExecuteSQL(1, strSQLCmd)
						Err.Clear()
					End If
				End If

				' Pword is text of up to 20 characters; its SQL Server form uses VARCHAR rather
				' than the NVARCHAR used for most other text columns in this file.
				rowsFound = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS' AND COLUMN_NAME = 'Pword'")
				bTabCreated = (rowsFound.Length <= 0)
				If bTabCreated = True Then
					If (g_nDatabaseType = 0) Then
						strSQLCmd = "ALTER TABLE [TechnicalPersonS] ADD COLUMN Pword TEXT (20);"
					ElseIf (g_nDatabaseType = 1) Then
						strSQLCmd = "ALTER TABLE dbo.[TechnicalPersonS] ADD Pword VARCHAR(20)"
					End If
					BLLDF.ExecuteSQL(1, strSQLCmd)
				End If

				' ModuleLink uses Else, so any non-zero type gets the SQL Server INT form.
				rowsFound = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS' AND COLUMN_NAME = 'ModuleLink'")
				bTabCreated = (rowsFound.Length <= 0)
				If bTabCreated = True Then
					If (g_nDatabaseType = 0) Then
						strSQLCmd = "ALTER TABLE [TechnicalPersonS] ADD COLUMN ModuleLink LONG;"
					Else
						strSQLCmd = "ALTER TABLE dbo.[TechnicalPersonS] ADD ModuleLink INT"
					End If
					BLLDF.ExecuteSQL(1, strSQLCmd)
				End If


			End If

			Check30 = True
		Catch ex As Exception
		End Try

	End Function

	''' <summary>
	''' Adds the eight BIT columns Check1 through Check8 to PlanSchedule with Check1 as the only
	''' marker: if Check1 exists, the other seven are not looked up and nothing is added.
	''' </summary>
	Private Function Check15() As Boolean

		Dim strSQLCmd As String
		Dim strStep As String = String.Empty
		Dim strStorTable As String = String.Empty
		Dim strStorField As String = String.Empty
		Dim rowsFound() As DataRow
		Dim bTabCreated As Boolean


		Check15 = False

		Try

			strStep = "15"
			strStorTable = "PlanSchedule"

			rowsFound = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule'")
			If rowsFound.Length > 0 Then
				rowsFound = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'Check1'")
				bTabCreated = (rowsFound.Length <= 0)
				' Gives the command a defined starting value, since it is declared without one and
				' the If/ElseIf below assigns it only for types 0 and 1.
				strSQLCmd = String.Empty
				If bTabCreated = True Then
					strStorField = "Check1"
					If (g_nDatabaseType = 0) Then
						' The Access form allows NULL with default 0; the SQL Server form is NOT
						' NULL DEFAULT 0, so existing rows get 0.
						strSQLCmd = "ALTER TABLE PlanSchedule ADD Check1 BIT DEFAULT 0 NULL;"
					ElseIf (g_nDatabaseType = 1) Then
						strSQLCmd = "ALTER TABLE dbo.PlanSchedule ADD Check1 BIT NOT NULL DEFAULT 0;"
					End If
					BLLDF.ExecuteSQL(1, strSQLCmd)

					' The seven further statements run in turn; an exception at, say, Check4 ends
					' the function with False, and Check1 to Check3 remain, so a later run that
					' sees Check1 in the schema adds nothing.
					If (g_nDatabaseType = 0) Then
						strSQLCmd = "ALTER TABLE PlanSchedule ADD Check2 BIT DEFAULT 0 NULL;"
					ElseIf (g_nDatabaseType = 1) Then
						strSQLCmd = "ALTER TABLE dbo.PlanSchedule ADD Check2 BIT NOT NULL DEFAULT 0;"
					End If
					BLLDF.ExecuteSQL(1, strSQLCmd)

					If (g_nDatabaseType = 0) Then
						strSQLCmd = "ALTER TABLE PlanSchedule ADD Check3 BIT DEFAULT 0 NULL;"
					ElseIf (g_nDatabaseType = 1) Then
						strSQLCmd = "ALTER TABLE dbo.PlanSchedule ADD Check3 BIT NOT NULL DEFAULT 0;"
					End If
					BLLDF.ExecuteSQL(1, strSQLCmd)

					If (g_nDatabaseType = 0) Then
						strSQLCmd = "ALTER TABLE PlanSchedule ADD Check4 BIT DEFAULT 0 NULL;"
					ElseIf (g_nDatabaseType = 1) Then
						strSQLCmd = "ALTER TABLE dbo.PlanSchedule ADD Check4 BIT NOT NULL DEFAULT 0;"
					End If
					BLLDF.ExecuteSQL(1, strSQLCmd)

					If (g_nDatabaseType = 0) Then
						strSQLCmd = "ALTER TABLE PlanSchedule ADD Check5 BIT DEFAULT 0 NULL;"
					ElseIf (g_nDatabaseType = 1) Then
						strSQLCmd = "ALTER TABLE dbo.PlanSchedule ADD Check5 BIT NOT NULL DEFAULT 0;"
					End If
					BLLDF.ExecuteSQL(1, strSQLCmd)

					If (g_nDatabaseType = 0) Then
						strSQLCmd = "ALTER TABLE PlanSchedule ADD Check6 BIT DEFAULT 0 NULL;"
					ElseIf (g_nDatabaseType = 1) Then
						strSQLCmd = "ALTER TABLE dbo.PlanSchedule ADD Check6 BIT NOT NULL DEFAULT 0;"
					End If
					BLLDF.ExecuteSQL(1, strSQLCmd)

					If (g_nDatabaseType = 0) Then
						strSQLCmd = "ALTER TABLE PlanSchedule ADD Check7 BIT DEFAULT 0 NULL;"
					ElseIf (g_nDatabaseType = 1) Then
						strSQLCmd = "ALTER TABLE dbo.PlanSchedule ADD Check7 BIT NOT NULL DEFAULT 0;"
					End If
					BLLDF.ExecuteSQL(1, strSQLCmd)

					If (g_nDatabaseType = 0) Then
						strSQLCmd = "ALTER TABLE PlanSchedule ADD Check8 BIT DEFAULT 0 NULL;"
					ElseIf (g_nDatabaseType = 1) Then
						strSQLCmd = "ALTER TABLE dbo.PlanSchedule ADD Check8 BIT NOT NULL DEFAULT 0;"
					End If
					BLLDF.ExecuteSQL(1, strSQLCmd)

				End If
			End If

			Check15 = True
		Catch ex As Exception
		End Try

	End Function

	''' <summary>
	''' Makes sure CommentG and CommentH exist in PlanSchedule by trying to read them instead of
	''' consulting SchemaTableT.
	''' </summary>
	Private Sub CheckPlanScheduleTable()
		' Errors do not stop this routine: a failing statement is skipped and execution goes on
		' with the next one, which is how a missing column is detected below.
		On Error Resume Next

		Dim AddProcedureFlg As Boolean
		Dim strSQLCmd As String
		Dim objView1 As DataView
		Dim dtTable As DataTable

		' TOP 1 limits the probe to at most one row; the query fails when the table or either
		' column is missing.
		strSQLCmd = "SELECT TOP 1 "
		strSQLCmd = strSQLCmd & "[PlanSchedule].[CommentG],[PlanSchedule].[CommentH] FROM [PlanSchedule]"
		dtTable = BLLDF.ExecuteDataTable(1, strSQLCmd)
		' If ExecuteDataTable failed or returned Nothing, reading DefaultView raises an error that
		' is skipped, so the assignment does not happen and objView1 keeps its initial Nothing.
		objView1 = dtTable.DefaultView
		If objView1 Is Nothing Then
			AddProcedureFlg = True
		End If

		' AddProcedureFlg starts False, so the ALTER runs only when the probe yielded no view; a
		' query that succeeds with zero rows still yields a view and adds nothing.
		If AddProcedureFlg = True Then
			If (g_nDatabaseType = 0) Then
				' Both columns are added in one statement as VARCHAR(30); any non-zero type takes
				' the SQL Server form.
				strSQLCmd = "ALTER TABLE [PlanSchedule] ADD COLUMN [CommentG] VARCHAR(30),[CommentH] VARCHAR(30); "
			Else
				strSQLCmd = "ALTER TABLE dbo.[PlanSchedule] ADD [CommentG] VARCHAR(30),[CommentH] VARCHAR(30) "
			End If
			' An error from this call is skipped as well under On Error Resume Next, and the Sub
			' has no return value to report it to the caller.
			BLLDF.ExecuteSQL(1, strSQLCmd)
		End If
	End Sub 'CheckPlanScheduleTable

	''' <summary>
	''' Adds Comment5 through Comment8 to PlanSchedule in one ALTER statement, with Comment5
	''' standing as the marker for all four.
	''' </summary>
	Private Function Check17() As Boolean

		Dim strSQLCmd As String
		Dim strStep As String = String.Empty
		Dim strStorTable As String = String.Empty
		Dim strStorField As String = String.Empty
		Dim rowsFound() As DataRow
		Dim bTabCreated As Boolean


		Check17 = False

		Try

			strStep = "17"
			strStorTable = "PlanSchedule"

			rowsFound = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule'")
			If rowsFound.Length > 0 Then
				rowsFound = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'Comment5'")
				bTabCreated = (rowsFound.Length <= 0)
				If bTabCreated = True Then
					strStorField = "Comment5"
					If (g_nDatabaseType = 0) Then
						' Access uses Varchar(30) and SQL Server NVARCHAR(30); any non-zero type
						' gets the SQL Server form.
						strSQLCmd = "ALTER TABLE [PlanSchedule] ADD COLUMN [Comment5] Varchar(30), [Comment6] Varchar(30), "
						strSQLCmd = strSQLCmd & "[Comment7] Varchar(30), [Comment8] Varchar(30);"
					Else
						strSQLCmd = "ALTER TABLE dbo.[PlanSchedule] ADD [Comment5] NVARCHAR(30), [Comment6] NVARCHAR(30), "
						strSQLCmd = strSQLCmd & "[Comment7] NVARCHAR(30), [Comment8] NVARCHAR(30)"
					End If
					BLLDF.ExecuteSQL(1, strSQLCmd)

				End If
			End If

			Check17 = True
		Catch ex As Exception
		End Try

	End Function

	''' <summary>
	''' Same shape as Check17 for Comment1 through Comment4, with Comment1 as the marker; the two
	''' steps read separate markers, so each decides on its own whether to add its columns.
	''' </summary>
	Private Function Check16() As Boolean

		Dim strSQLCmd As String
		Dim strStep As String = String.Empty
		Dim strStorTable As String = String.Empty
		Dim strStorField As String = String.Empty
		Dim rowsFound() As DataRow
		Dim bTabCreated As Boolean


		Check16 = False

		Try

			strStep = "16"
			strStorTable = "PlanSchedule"

			rowsFound = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule'")
			If rowsFound.Length > 0 Then
				rowsFound = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'Comment1'")
				bTabCreated = (rowsFound.Length <= 0)
				If bTabCreated = True Then
					strStorField = "Comment1"
					If (g_nDatabaseType = 0) Then
						strSQLCmd = "ALTER TABLE [PlanSchedule] ADD COLUMN [Comment1] Varchar(30), [Comment2] Varchar(30), "
						strSQLCmd = strSQLCmd & "[Comment3] Varchar(30), [Comment4] Varchar(30);"
					Else
						strSQLCmd = "ALTER TABLE dbo.[PlanSchedule] ADD [Comment1] NVARCHAR(30), [Comment2] NVARCHAR(30), "
						strSQLCmd = strSQLCmd & "[Comment3] NVARCHAR(30), [Comment4] NVARCHAR(30)"
					End If
					BLLDF.ExecuteSQL(1, strSQLCmd)

				End If
			End If

			Check16 = True
		Catch ex As Exception
		End Try

	End Function

	''' <summary>
	''' Adds 17 PlanSchedule columns in a single ALTER statement, using Activity1 as the marker for
	''' all of them.
	''' </summary>
	Private Function Check11() As Boolean

		Dim strSQLCmd As String
		Dim strStep As String = String.Empty
		Dim strStorTable As String = String.Empty
		Dim strStorField As String = String.Empty
		Dim rowsFound() As DataRow
		Dim bTabCreated As Boolean


		Check11 = False

		Try

			strStep = "11"
			strStorTable = "PlanSchedule"

			rowsFound = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule'")
			If rowsFound.Length > 0 Then
				rowsFound = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'Activity1'")
				bTabCreated = (rowsFound.Length <= 0)
				If bTabCreated = True Then
					strStorField = "Activity1"
					If (g_nDatabaseType = 0) Then
						' 4 Activity, 6 Table, 3 Date, 3 Document and 1 Memo column make 4 + 6 + 3
						' + 3 + 1 = 17; the text columns hold 20 characters except the Document
						' columns at 250.
						strSQLCmd = "ALTER TABLE [PlanSchedule] ADD COLUMN [Activity1] Varchar(20), [Activity2] Varchar(20), "
						strSQLCmd = strSQLCmd & "[Activity3] Varchar(20), [Activity4] Varchar(20), [TableA] Varchar(20), "
						strSQLCmd = strSQLCmd & "[TableB] Varchar(20), [TableC] Varchar(20), [TableD] Varchar(20), "
						strSQLCmd = strSQLCmd & "[TableE] Varchar(20), [TableF] Varchar(20), [Date2] DATETIME, "
						strSQLCmd = strSQLCmd & "[Date3] DATETIME, [Date4] DATETIME, [Document1] Varchar(250), "
						strSQLCmd = strSQLCmd & "[Document2] Varchar(250), [Document3] Varchar(250), "
						' The long-text Memo column is MEMO in Access and nText in SQL Server.
						strSQLCmd = strSQLCmd & "[Memo] MEMO;"
					Else
						strSQLCmd = "ALTER TABLE dbo.[PlanSchedule] ADD [Activity1] NVARCHAR(20), [Activity2] NVARCHAR(20), "
						strSQLCmd = strSQLCmd & "[Activity3] NVARCHAR(20), [Activity4] NVARCHAR(20), [TableA] NVARCHAR(20), "
						strSQLCmd = strSQLCmd & "[TableB] NVARCHAR(20), [TableC] NVARCHAR(20), [TableD] NVARCHAR(20), "
						strSQLCmd = strSQLCmd & "[TableE] NVARCHAR(20), [TableF] NVARCHAR(20), [Date2] DATETIME, "
						strSQLCmd = strSQLCmd & "[Date3] DATETIME, [Date4] DATETIME, [Document1] NVARCHAR(250), "
						strSQLCmd = strSQLCmd & "[Document2] NVARCHAR(250), [Document3] NVARCHAR(250), "
						strSQLCmd = strSQLCmd & "[Memo] nText"
					End If
					' An exception from this call makes Check11 return False.
					BLLDF.ExecuteSQL(1, strSQLCmd)

				End If
			End If

			Check11 = True
		Catch ex As Exception
		End Try

	End Function
	'***********************************************************************
	'Function: Check13 (Access and SQL-Server)
	'Purpose:  Insert PlanNr Field to the Table PlanSchedule
	'
	'***********************************************************************
	Private Function Check13() As Boolean

		Dim strSQLCmd As String
		Dim strStep As String = String.Empty
		Dim strStorTable As String = String.Empty
		Dim strStorField As String = String.Empty
		Dim rowsFound() As DataRow
		Dim bTabCreated As Boolean

		Check13 = False

		Try
			strStep = "13"
			strStorTable = "PlanSchedule"
			rowsFound = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule'")
			If rowsFound.Length > 0 Then
				' PlanNr is an integer column, INT in Access and Integer in SQL Server, and the
				' SQL Server form is chosen for any non-zero type.
				rowsFound = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'PlanNr'")
				bTabCreated = (rowsFound.Length <= 0)
				If bTabCreated = True Then
					strStorField = "PlanNr"
					If (g_nDatabaseType = 0) Then
						strSQLCmd = "ALTER TABLE [PlanSchedule] ADD COLUMN [PlanNr] INT; "
					Else
						strSQLCmd = "ALTER TABLE dbo.[PlanSchedule] ADD [PlanNr] Integer "
					End If
					BLLDF.ExecuteSQL(1, strSQLCmd)
				End If
			End If

			' As with the other checks, True also covers the case where the table is absent or
			' PlanNr already exists.
			Check13 = True
		Catch ex As Exception
		End Try
	End Function

#End Region 'Functions

End Class 'ctsService
