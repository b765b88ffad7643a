' Brings an existing database schema forward by adding columns, and one index, that are missing
' from order-related tables, and seeds default report rows when none exist for module 4. Each
' schema step looks in the shared column catalogue dtColumn, filtered by TABLE_NAME and
' COLUMN_NAME, to decide whether its change is still needed. It then builds an Access or SQL
' Server ALTER statement according to g_nDatabaseType and runs it through BLLDF.ExecuteSQL on
' DBConnection.Current. The decision rests on dtColumn rather than on a fresh query, so that table
' must already describe the current schema when a step runs. Every step catches and discards
' exceptions. Schema steps report success only by reaching their final assignment, while the
' report seeding step returns True either way.
Option Strict Off
Option Explicit On

Imports quanoNex
Imports melraNo.innGlobal

Partial Public Class ctsOrder

	''' <summary>
	''' Adds Subset (bit, default 0) and Level (integer) to MLI022, but only if MLI022 is listed in
	''' dtColumn and lacks Subset. Level has no lookup of its own, so its presence is inferred from
	''' Subset. Returns True after a normal run, including when nothing was needed, and False if any
	''' statement throws.
	''' </summary>
	Private Function Check141() As Boolean
		Dim nTest As Boolean
		Dim adoData As DataView
		Dim foundRows() As System.Data.DataRow
		Dim sProcedureName As String
		Dim sTask As String = String.Empty
		Dim sCount As String = String.Empty
		Dim sTable As String = String.Empty
		Dim sColumnName As String = String.Empty
		
		Dim sSQL As String
		sProcedureName = ""
		adoData = Nothing
		
		Try
			sProcedureName = "141"
			
			' The table-level lookup keeps the step from altering a table that the catalogue does
			' not list at all.
			foundRows = dtColumn.Select("TABLE_NAME = 'MLI022'")
			
			If foundRows.Length > 0 Then
				foundRows = dtColumn.Select("TABLE_NAME = 'MLI022' AND COLUMN_NAME = 'Subset'")
				If foundRows.Length <= 0 Then
					nTest = True
				End If
				
				If nTest = True Then
					sTask = "Adding Field"
					sTable = "MLI022"
					
					sColumnName = "Subset"
					
					' Access and SQL Server need different syntax: Access uses ADD COLUMN, while
					' SQL Server uses ADD with a dbo schema prefix and bracketed type names.
					If g_nDatabaseType = DatabaseTypes.Access Then
						sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sColumnName & "] BIT DEFAULT 0 NULL;"
					ElseIf g_nDatabaseType = DatabaseTypes.SQLServer Then 
						' On SQL Server a NOT NULL column can be added to a table that already has
						' rows because DEFAULT 0 fills those rows; the Access form instead allows
						' NULL and gives new rows 0.
						sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sColumnName & "] [bit] NOT NULL DEFAULT 0;"
					End If
					
					' If this statement throws, Level is not added and the function returns False;
					' a later run against an updated catalogue would see Subset present and skip
					' Level.
					BLLDF.ExecuteSQL(DBConnection.Current, sSQL)
					
					sColumnName = "Level"
					
					If g_nDatabaseType = DatabaseTypes.Access Then
						sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sColumnName & "] INTEGER;"
					ElseIf g_nDatabaseType = DatabaseTypes.SQLServer Then 
						sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sColumnName & "] [int];"
					End If
					
					BLLDF.ExecuteSQL(DBConnection.Current, sSQL)
				End If
			End If
			
			Check141 = True
		Catch ex As Exception
		End Try
	End Function
	
	''' <summary>
	''' Adds a four-character text column WW to OrderBacklog when the catalogue lacks it. Unlike
	''' Check141 there is no table-level lookup, so if OrderBacklog does not exist the ALTER fails
	''' and the function returns False.
	''' </summary>
	Private Function Check142() As Boolean
		Dim nTest As Boolean
		Dim foundRows() As System.Data.DataRow
		Dim sProcedureName As String
		Dim sCount As String = String.Empty
		Dim sTable As String
		Dim sColumnName As String = String.Empty
		
		Dim sSQL As String
		
		Try
			sProcedureName = "142"
			sTable = "OrderBacklog"
			foundRows = dtColumn.Select("TABLE_NAME = 'OrderBacklog' AND COLUMN_NAME = 'WW'")
			
			If foundRows.Length <= 0 Then
				nTest = True
			End If
			
			If nTest = True Then
				sColumnName = "WW"
				
				If g_nDatabaseType = DatabaseTypes.Access Then
					sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sColumnName & "] TEXT(4);"
				ElseIf g_nDatabaseType = DatabaseTypes.SQLServer Then 
					' The SQL Server length matches the Access TEXT(4), so on either database the
					' column holds at most four characters.
					sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sColumnName & "] [NVARCHAR](4)"
				End If
				
				BLLDF.ExecuteSQL(DBConnection.Current, sSQL)
			End If
			
			Check142 = True
		Catch ex As Exception
		End Try
	End Function
	
	''' <summary>
	''' Adds ten date columns (OrhZusatzDate1 to 10) and five bit columns (OrhZusatzCheck1 to 5) to
	''' MLO002 and to MLO002A, deciding for each table separately. For each table only
	''' OrhZusatzDate1 is looked up, so the fifteen columns are treated as all present or all
	''' absent.
	''' </summary>
	Private Function Check143() As Boolean
		Dim adoData As DataView
		Dim foundRows() As System.Data.DataRow
		Dim sProcedureName As String
		Dim sTask As String = String.Empty
		Dim sCount As String = String.Empty
		Dim sTable As String = String.Empty
		Dim sColumnName As String = String.Empty
		
		Dim nCount As Integer
		Dim sSQL As String
		Dim bTest As Boolean
		Dim b2Test As Boolean
		
		sProcedureName = ""
		adoData = Nothing
		
		Try
			sProcedureName = "143"
			
			' MLO002A is examined only inside this block, so if MLO002 is not in the catalogue
			' neither table is touched.
			foundRows = dtColumn.Select("TABLE_NAME = 'MLO002'")
			If foundRows.Length > 0 Then
				foundRows = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'OrhZusatzDate1'")
				
				If foundRows.Length <= 0 Then
					bTest = True
				End If
				
				foundRows = dtColumn.Select("TABLE_NAME = 'MLO002A' AND COLUMN_NAME = 'OrhZusatzDate1'")
				
				If foundRows.Length <= 0 Then
					b2Test = True
				End If
				
				If bTest = True Then
					sTable = "MLO002"
					
					' Names are built from the counter; for example, nCount = 7 gives
					' OrhZusatzDate7. Each column is its own statement, so a failure part-way
					' leaves the earlier columns in place and skips the rest.
					For nCount = 1 To 10
						sColumnName = "OrhZusatzDate" & CStr(nCount)
						If g_nDatabaseType = DatabaseTypes.Access Then
							sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sColumnName & "] DATE;"
						ElseIf g_nDatabaseType = DatabaseTypes.SQLServer Then 
							sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sColumnName & "] [datetime];"
						End If
						BLLDF.ExecuteSQL(DBConnection.Current, sSQL)
					Next 
					
					For nCount = 1 To 5
						sColumnName = "OrhZusatzCheck" & CStr(nCount)
						If g_nDatabaseType = DatabaseTypes.Access Then
							sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sColumnName & "] BIT DEFAULT 0 NULL;"
						ElseIf g_nDatabaseType = DatabaseTypes.SQLServer Then 
							sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sColumnName & "] [bit] NOT NULL DEFAULT 0;"
						End If
						BLLDF.ExecuteSQL(DBConnection.Current, sSQL)
					Next 
				End If
				
				' The same fifteen columns are applied to MLO002A under its own flag, so either
				' table can be upgraded without the other.
				If b2Test = True Then
					sTable = "MLO002A"
					For nCount = 1 To 10
						sColumnName = "OrhZusatzDate" & CStr(nCount)
						If g_nDatabaseType = DatabaseTypes.Access Then
							sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sColumnName & "] DATE;"
						ElseIf g_nDatabaseType = DatabaseTypes.SQLServer Then 
							sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sColumnName & "] [datetime];"
						End If
						BLLDF.ExecuteSQL(DBConnection.Current, sSQL)
					Next 
					
					For nCount = 1 To 5
						sColumnName = "OrhZusatzCheck" & CStr(nCount)
						If g_nDatabaseType = DatabaseTypes.Access Then
							sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sColumnName & "] BIT DEFAULT 0 NULL;"
						ElseIf g_nDatabaseType = DatabaseTypes.SQLServer Then 
							sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sColumnName & "] [bit] NOT NULL DEFAULT 0;"
						End If
						BLLDF.ExecuteSQL(DBConnection.Current, sSQL)
					Next 
				End If
			End If
			
			Check143 = True
		Catch ex As Exception
		End Try
	End Function
	
	''' <summary>
	''' Adds a batch of unrelated columns to MLO002, MLO002A and MLO003, each guarded by its own
	''' flag so that any mix of them can be missing. All lookups run first and all changes follow in
	''' a different order. A thrown statement leaves the Try, so it skips every change after it and
	''' the result stays False.
	''' </summary>
	Private Function Check144() As Boolean
		Dim nTest As Boolean
		Dim foundRows() As System.Data.DataRow
		Dim sProcedureName As String
		Dim sTable As String
		Dim sColumnName As String
		
		Dim sSQL As String
		Dim bTest As Boolean
		Dim cTest As Boolean
		Dim dTest As Boolean
		Dim eTest As Boolean
		Dim fTest As Boolean
		Dim gTest As Boolean
		Dim hTest As Boolean
		Dim iTest As Boolean
		Dim jTest As Boolean
		Dim kTest As Boolean
		
		sProcedureName = ""
		
		Try
			' Flags map to columns as follows: nTest LinkedBO, dTest Created By, eTest
			' Orhnumagrmnt, fTest and gTest Objekt on MLO002 and MLO003, hTest ProForma, iTest
			' ProFormaST, jTest Orhabc, kTest and cTest Orhbranch on MLO002 and MLO002A, and bTest
			' LinkedOP on MLO003.
			foundRows = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'LinkedBO'")
			
			If foundRows.Length <= 0 Then
				nTest = True
			End If
			
			'If the field doesn't exist, set onTest to True so we will create in below
			foundRows = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Created By'")
			
			If foundRows.Length <= 0 Then
				dTest = True
			End If
			
			'If the field doesn't exist, set onTest to True so we will create in below
			foundRows = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Orhnumagrmnt'")
			
			If foundRows.Length <= 0 Then
				eTest = True
			End If
			
			'If the field doesn't exist, set onTest to True so we will create in below
			foundRows = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Objekt'")
			
			If foundRows.Length <= 0 Then
				fTest = True
			End If
			'If the field doesn't exist, set onTest to True so we will create in below
			foundRows = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'ProForma'")
			
			If foundRows.Length <= 0 Then
				hTest = True
			End If
			
			'If the field doesn't exist, set onTest to True so we will create in below
			foundRows = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'ProFormaST'")
			
			If foundRows.Length <= 0 Then
				iTest = True
			End If
			
			'If the field doesn't exist, set onTest to True so we will create in below
			foundRows = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Orhabc'")
			
			If foundRows.Length <= 0 Then
				jTest = True
			End If
			
			'If the field doesn't exist, set onTest to True so we will create in below
			foundRows = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Orhbranch'")
			
			If foundRows.Length <= 0 Then
				kTest = True
			End If
			
			foundRows = dtColumn.Select("TABLE_NAME = 'MLO002A' AND COLUMN_NAME = 'Orhbranch'")
			
			If foundRows.Length <= 0 Then
				cTest = True
			End If
			
			foundRows = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'LinkedOP'")
			
			If foundRows.Length <= 0 Then
				bTest = True
			End If
			'If the field doesn't exist, set onTest to True so we will create in below
			foundRows = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'Objekt'")
			
			If foundRows.Length <= 0 Then
				gTest = True
			End If
			
			sProcedureName = "144"
			sTable = "MLO002"
			
			If hTest = True Then 
				sTable = "MLO002"
				sColumnName = "ProForma"
				
				If g_nDatabaseType = DatabaseTypes.Access Then
					sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sColumnName & "] BIT DEFAULT 0 NULL;"
				ElseIf g_nDatabaseType = DatabaseTypes.SQLServer Then 
					sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sColumnName & "] [bit] NOT NULL DEFAULT 0;"
				End If
				
				BLLDF.ExecuteSQL(DBConnection.Current, sSQL)
			End If
			
			If iTest = True Then 
				sTable = "MLO002"
				sColumnName = "ProFormaST"
				
				If g_nDatabaseType = DatabaseTypes.Access Then
					sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sColumnName & "] BIT DEFAULT 0 NULL;"
				ElseIf g_nDatabaseType = DatabaseTypes.SQLServer Then 
					sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sColumnName & "] [bit] NOT NULL DEFAULT 0;"
				End If
				
				BLLDF.ExecuteSQL(DBConnection.Current, sSQL)
			End If
			
			' The LinkedBO flag also adds bBO, so the existence of bBO is never checked
			' separately.
			If nTest = True Then 
				sTable = "MLO002"
				sColumnName = "LinkedBO"
				
				If g_nDatabaseType = DatabaseTypes.Access Then
					sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sColumnName & "] LONG;"
				ElseIf g_nDatabaseType = DatabaseTypes.SQLServer Then 
					sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sColumnName & "] [INT]"
				End If
				
				BLLDF.ExecuteSQL(DBConnection.Current, sSQL)
				
				sColumnName = "bBO"
				
				If g_nDatabaseType = DatabaseTypes.Access Then
					sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sColumnName & "] BIT DEFAULT 0 NULL;"
				ElseIf g_nDatabaseType = DatabaseTypes.SQLServer Then 
					sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sColumnName & "] [bit] NOT NULL DEFAULT 0;"
				End If
				
				BLLDF.ExecuteSQL(DBConnection.Current, sSQL)
			End If
			
			' Modified By rides on the Created By lookup in the same way. Both names contain a
			' space, which is why the brackets around the column name are required.
			If dTest = True Then 
				sTable = "MLO002"
				sColumnName = "Created By"
				
				If g_nDatabaseType = DatabaseTypes.Access Then
					sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sColumnName & "] TEXT(20);"
				ElseIf g_nDatabaseType = DatabaseTypes.SQLServer Then 
					sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sColumnName & "] [nvarchar](20);"
				End If
				
				BLLDF.ExecuteSQL(DBConnection.Current, sSQL)
				
				sColumnName = "Modified By"
				
				If g_nDatabaseType = DatabaseTypes.Access Then
					sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sColumnName & "] TEXT(20);"
				ElseIf g_nDatabaseType = DatabaseTypes.SQLServer Then 
					sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sColumnName & "] [nvarchar](20);"
				End If
				
				BLLDF.ExecuteSQL(DBConnection.Current, sSQL)
			End If
			
			If eTest = True Then 
				sTable = "MLO002"
				sColumnName = "Orhnumagrmnt"
				
				If g_nDatabaseType = DatabaseTypes.Access Then
					sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sColumnName & "] LONG;"
				ElseIf g_nDatabaseType = DatabaseTypes.SQLServer Then 
					sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sColumnName & "] [int];"
				End If
				
				BLLDF.ExecuteSQL(DBConnection.Current, sSQL)
				
				' The index is created right after the column it covers. Access uses plain CREATE
				' INDEX, while SQL Server names a nonclustered index on the PRIMARY filegroup.
				If g_nDatabaseType = DatabaseTypes.Access Then
					sSQL = "CREATE INDEX OrhnumagrmntKey ON MLO002 (Orhnumagrmnt) "
				ElseIf g_nDatabaseType = DatabaseTypes.SQLServer Then 
					sSQL = "CREATE NONCLUSTERED INDEX OrhnumagrmntKey ON MLO002 (Orhnumagrmnt) ON [PRIMARY]"
				End If
				
				BLLDF.ExecuteSQL(DBConnection.Current, sSQL)
			End If
			
			' Each block below sets sTable itself, so this assignment and the one before the first
			' block do not decide which table is altered.
			sTable = "MLO003"
			If bTest = True Then 
				sTable = "MLO003"
				sColumnName = "LinkedOP"
				If g_nDatabaseType = DatabaseTypes.Access Then
					sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sColumnName & "] LONG;"
				ElseIf g_nDatabaseType = DatabaseTypes.SQLServer Then 
					sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sColumnName & "] [INT]"
				End If
				BLLDF.ExecuteSQL(DBConnection.Current, sSQL)
			End If
			
			If fTest = True Then 
				sTable = "MLO002"
				sColumnName = "Objekt"
				If g_nDatabaseType = DatabaseTypes.Access Then
					sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sColumnName & "] LONG;"
				ElseIf g_nDatabaseType = DatabaseTypes.SQLServer Then 
					sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sColumnName & "] [INT]"
				End If
				BLLDF.ExecuteSQL(DBConnection.Current, sSQL)
			End If
			
			If gTest = True Then 
				sTable = "MLO003"
				sColumnName = "Objekt"
				If g_nDatabaseType = DatabaseTypes.Access Then
					sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sColumnName & "] LONG;"
				ElseIf g_nDatabaseType = DatabaseTypes.SQLServer Then 
					sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sColumnName & "] [INT]"
				End If
				BLLDF.ExecuteSQL(DBConnection.Current, sSQL)
			End If
			
			If jTest = True Then 
				sTable = "MLO002"
				sColumnName = "Orhabc"
				If g_nDatabaseType = DatabaseTypes.Access Then
					sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sColumnName & "] TEXT(2);"
				ElseIf g_nDatabaseType = DatabaseTypes.SQLServer Then 
					sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sColumnName & "] [nvarchar](2);"
				End If
				BLLDF.ExecuteSQL(DBConnection.Current, sSQL)
			End If
			
			If kTest = True Then 
				sTable = "MLO002"
				sColumnName = "Orhbranch"
				If g_nDatabaseType = DatabaseTypes.Access Then
					sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sColumnName & "] SMALLINT;"
				ElseIf g_nDatabaseType = DatabaseTypes.SQLServer Then 
					sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sColumnName & "] [smallint]"
				End If
				BLLDF.ExecuteSQL(DBConnection.Current, sSQL)
			End If
			
			If cTest = True Then 
				sTable = "MLO002A"
				sColumnName = "Orhbranch"
				If g_nDatabaseType = DatabaseTypes.Access Then
					sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sColumnName & "] SMALLINT;"
				ElseIf g_nDatabaseType = DatabaseTypes.SQLServer Then 
					sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sColumnName & "] [smallint]"
				End If
				BLLDF.ExecuteSQL(DBConnection.Current, sSQL)
			End If
			
			' Reached only if every flagged change succeeded; with no flags set it is reached
			' directly.
			Check144 = True
		Catch ex As Exception
		End Try
	End Function
	
	''' <summary>
	''' Adds bit columns OrhzusatzCheck6 to 10 to MLO002 and then to MLO002A, with each table
	''' decided only by whether its column 6 is listed. Check143 creates checks 1 to 5.
	''' </summary>
	Private Function Check194() As Boolean
		Dim nTest As Boolean
		Dim nCount As Integer
		Dim foundRows() As System.Data.DataRow
		Dim sProcedureName As String
		Dim sFieldName As String = String.Empty
		
		Dim sSQL As String
		Dim sTask As String
		Dim sTable As String
		
		Try
			sProcedureName = "194"
			sTable = "MLO002"
			
			foundRows = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'OrhzusatzCheck6'")
			
			If foundRows.Length <= 0 Then
				nTest = True
			End If
			
			If nTest = True Then
				For nCount = 6 To 10
					sTask = "Adding Field"
					sFieldName = "OrhzusatzCheck" & CStr(nCount)
					
					' Here any database type other than Access gets the SQL Server statement.
					If g_nDatabaseType = DatabaseTypes.Access Then
						sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sFieldName & "] BIT DEFAULT 0 NULL;"
					Else
						sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sFieldName & "] [BIT] NOT NULL DEFAULT 0"
					End If
					
					BLLDF.ExecuteSQL(DBConnection.Current, sSQL)
				Next 
			End If
			
			sTable = "MLO002A"
			
			' The flag is reset before reuse. Without the reset, a missing column on MLO002 would
			' force the MLO002A additions even when those columns exist, and the ALTER would fail
			' on the duplicates.
			nTest = False
			foundRows = dtColumn.Select("TABLE_NAME = 'MLO002A' AND COLUMN_NAME = 'OrhzusatzCheck6'")
			
			If foundRows.Length <= 0 Then
				nTest = True
			End If
			
			If nTest = True Then
				For nCount = 6 To 10
					sTask = "Adding Field"
					sFieldName = "OrhzusatzCheck" & CStr(nCount)
					
					If g_nDatabaseType = DatabaseTypes.Access Then
						sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sFieldName & "] BIT DEFAULT 0 NULL;"
					Else
						sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sFieldName & "] [BIT] NOT NULL DEFAULT 0"
					End If
					
					BLLDF.ExecuteSQL(DBConnection.Current, sSQL)
				Next 
			End If
			
			Check194 = True
		Catch ex As Exception
		End Try
	End Function
	
	''' <summary>
	''' Adds ten integer columns OrhzusatzNum1 to 10 to MLO002 and MLO002A, each table guarded only
	''' by whether its OrhzusatzNum1 is listed. Access LONG and SQL Server INT are both 32-bit
	''' integers.
	''' </summary>
	Private Function Check195() As Boolean
		Dim nTest As Boolean
		Dim nCount As Integer
		Dim foundRows() As System.Data.DataRow
		Dim sProcedureName As String
		Dim sFieldName As String = String.Empty
		
		Dim sSQL As String
		Dim sTask As String
		Dim sTable As String
		
		Try
			sProcedureName = "195"
			sTable = "MLO002"
			
			foundRows = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'OrhzusatzNum1'")
			If foundRows.Length <= 0 Then
				nTest = True
			End If
			
			'If the field doesn't exist, set onTest to True so we will create in below
			If nTest = True Then
				For nCount = 1 To 10
					sTask = "Adding Field"
					sFieldName = "OrhzusatzNum" & CStr(nCount)
					
					If g_nDatabaseType = DatabaseTypes.Access Then
						sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sFieldName & "] LONG;"
					Else
						sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sFieldName & "] INT"
					End If
					
					BLLDF.ExecuteSQL(DBConnection.Current, sSQL)
				Next 
			End If
			
			sTable = "MLO002A"
			
			' Reset for the same reason as in Check194, so that the MLO002A decision rests only on
			' its own lookup.
			nTest = False
			foundRows = dtColumn.Select("TABLE_NAME = 'MLO002A' AND COLUMN_NAME = 'OrhzusatzNum1'")
			If foundRows.Length <= 0 Then
				nTest = True
			End If
			
			'If the field doesn't exist, set onTest to True so we will create in below
			If nTest = True Then
				For nCount = 1 To 10
					sTask = "Adding Field"
					sFieldName = "OrhzusatzNum" & CStr(nCount)
					
					If g_nDatabaseType = DatabaseTypes.Access Then
						sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sFieldName & "] LONG;"
					Else
						sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sFieldName & "] INT"
					End If
					
					BLLDF.ExecuteSQL(DBConnection.Current, sSQL)
				Next 
			End If
			
			Check195 = True
		Catch ex As Exception
		End Try
	End Function
	
	''' <summary>
	''' Adds floating-point columns Ordnumfield1 to 7 to MLO003 in two stages: 1 to 5 are guarded by
	''' Ordnumfield1, and 6 and 7 are guarded by Ordnumfield6. A database that already has the first
	''' five therefore gains only the last two.
	''' </summary>
	Private Function Check196() As Boolean
		Dim nTest As Boolean
		Dim nCount As Integer
		Dim foundRows() As System.Data.DataRow
		Dim sProcedureName As String
		Dim sTask As String
		Dim sTable As String
		Dim sFieldName As String = String.Empty
		
		Dim sSQL As String
		
		Try
			sProcedureName = "196"
			sTable = "MLO003"
			
			foundRows = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'Ordnumfield1'")
			
			If foundRows.Length <= 0 Then
				nTest = True
			End If
			
			'If the field doesn't exist, set onTest to True so we will create in below
			If nTest = True Then
				For nCount = 1 To 5
					sTask = "Adding Field"
					sFieldName = "Ordnumfield" & CStr(nCount)
					
					' DOUBLE in Access and float in SQL Server both hold 8-byte floating-point
					' values.
					If g_nDatabaseType = DatabaseTypes.Access Then
						sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sFieldName & "] DOUBLE;"
					Else
						sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sFieldName & "] [float]"
					End If
					
					BLLDF.ExecuteSQL(DBConnection.Current, sSQL)
				Next 
			End If
			
			sTable = "MLO003"
			
			nTest = False
			foundRows = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'Ordnumfield6'")
			
			If foundRows.Length <= 0 Then
				nTest = True
			End If
			
			'If the field doesn't exist, set onTest to True so we will create in below
			If nTest = True Then
				' The two later columns are written out rather than looped, and Ordnumfield7 has
				' no lookup of its own.
				sTask = "Adding Field"
				sFieldName = "Ordnumfield6"
				
				If g_nDatabaseType = DatabaseTypes.Access Then
					sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sFieldName & "] DOUBLE;"
				Else
					sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sFieldName & "] [float]"
				End If
				
				BLLDF.ExecuteSQL(DBConnection.Current, sSQL)
				
				sFieldName = "Ordnumfield7"
				
				If g_nDatabaseType = DatabaseTypes.Access Then
					sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sFieldName & "] DOUBLE;"
				Else
					sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sFieldName & "] [float]"
				End If
				
				BLLDF.ExecuteSQL(DBConnection.Current, sSQL)
			End If
			
			Check196 = True
		Catch ex As Exception
		End Try
	End Function
	
	''' <summary>
	''' Seeds ten rows into Report Names for module 4 when the table holds no module-4 rows at all.
	''' If even one such row exists, nothing is inserted, so a partial set is never completed. The
	''' result is True even when an exception occurred, because the assignment comes after the Try
	''' block.
	''' </summary>
	Private Function Check1() As Boolean
		Dim bTest As Boolean
		Dim adoData As DataView
		Dim sProcedureName As String
		Dim nCount As Integer
		Dim sSQL As String
		Dim sField As quanoNex.CreateutField = Nothing
		Dim sName As String
		Dim sTable As String
		Dim Reports() As String
		
		Try
			sProcedureName = "1"
			sTable = "Report Names"
			
			' Only the number of matching rows is used from this query.
			sSQL = "SELECT * FROM [Report Names] WHERE [Report Names].[Module] = 4"
			adoData = BLLDF.ExecuteDataTable(DBConnection.Current, sSQL).DefaultView
			
			If adoData.Count > 0 Then
				bTest = False
			Else
				bTest = True
			End If
			
			If bTest = True Then
				' ReDim Reports(9) creates ten slots, indices 0 to 9, and the loop reaches all of
				' them through UBound.
				ReDim Reports(9)
				Reports(0) = "QUOTE.LST"
				Reports(1) = "CONFIRM.LST"
				Reports(2) = "DELIVERY.LST"
				Reports(3) = "INVOICE.LST"
				Reports(4) = "CREDITN.LST"
				Reports(5) = "INVREP.LST"
				Reports(6) = "BESR.LST"
				Reports(7) = "SINVOICE.LST"
				Reports(8) = "INV2REP.LST"
				Reports(9) = "ADDRESS.LBL"
				
				For nCount = 0 To UBound(Reports)
					' GetReportName is passed the array index, not the report number stored below.
					sName = GetReportName(nCount)
					' A new field builder is created for each row, so values from the previous
					' report do not carry over; it takes the database type and the global date
					' format.
					sField = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
					
					sField.SetSQLFields("Module", CStr(4), 0)
					
					' Indices 0 to 6 map to report numbers 1 to 7; for example, index 3,
					' INVOICE.LST, becomes report 4. Indices 7, 8 and 9 map to 12, 17 and 35.
					Select Case nCount
						Case 0, 1, 2, 3, 4, 5, 6
							sField.SetSQLFields("Report", CStr(nCount + 1), 0)
						Case 7
							sField.SetSQLFields("Report", CStr(12), 0)
						Case 8
							sField.SetSQLFields("Report", CStr(17), 0)
						Case 9
							sField.SetSQLFields("Report", CStr(35), 0)
					End Select
					sField.SetSQLFields("Name", sName, 1)
					sField.SetSQLFields("Filename", Reports(nCount), 1)
					sField.SetSQLFields("Default", "True", 3)
					
					sField.SetSQLFields("Entered By", "NTORDPRO", 1)
					' The date is passed as text from Today.ToString(), so its form follows the
					' current culture settings.
					sField.SetSQLFields("Date Entered", Today.ToString(), 2)
					
					' arrField is a class-level array shared with the rest of ctsOrder. It is
					' cleared and then replaced with this row's field list before AddData reads
					' it.
					Erase arrField
					arrField = sField.GetSQLFields()
					
					' There is one insert per report, so a failure part-way leaves the earlier
					' reports inserted and ends the loop. The next run then finds module-4 rows
					' and inserts nothing.
					BLLDF.AddData(DBConnection.Current, arrField, "Report Names")
				Next 
			End If
			
			Erase Reports
		Catch ex As Exception
		End Try
		
		Check1 = True
	End Function
	
End Class
