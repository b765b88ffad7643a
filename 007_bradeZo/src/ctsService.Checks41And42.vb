' Brings database schemas up to versions 42 and 41 by adding missing columns and widening short
' text columns. Each check reads the SchemaTableT snapshot, which must be filled before the call,
' to decide which steps are needed. It then builds Access or SQL Server DDL from g_nDatabaseType
' and sends it through BLLDF.ExecuteSQL. Each decision rests on the snapshot, not on the live
' database, so the steps are independent of one another. Both functions return True when they
' finish and False when an exception reaches their Catch.
Option Strict Off
Option Explicit On

Imports melraNo.innGlobal
Imports melraNo.innDBGlobal

Imports System.Data.SqlClient


Partial Public Class ctsService
#Region "Class Variables"

#End Region

#Region "Check for Version 42.00.00.00"
	''' <summary>
	''' Brings the PlanSchedule and TechnicalPersonS tables up to version 42. It returns True when
	''' every step runs and False when any step throws, since the Catch only traces and leaves the default
	''' return value. Every column step is skipped when the snapshot has no PlanSchedule table,
	''' including the TechnicalPersonS steps.
	''' </summary>
	Private Function Check42() As Boolean
		' Goes into the trace text with sTable, so a logged failure shows which check raised it.
		Const csMODULE As String = "Check42"
		Dim SQLStr As String = String.Empty
		Dim CheckDV As DataView = Nothing
		' Holds CHARACTER_MAXIMUM_LENGTH as a Short, so a stored length above 32767 makes the
		' CType conversion throw, and that ends in the Catch with a False result.
		Dim nCount As Short
		Dim bCheckNeeded As Boolean = False
		Dim strVersion As String = String.Empty
		' Set once to PlanSchedule and never changed, so the trace names PlanSchedule even when a
		' TechnicalPersonS step fails.
		Dim sTable As String = String.Empty
		Dim sField As String = String.Empty
		Dim datarow() As DataRow
		Try

			strVersion = "42"
			sTable = "PlanSchedule"
			' DataTable.Select returns an empty array when no row matches the filter, so Length >
			' 0 tests whether the snapshot lists the table at all.
			datarow = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule'")
			If datarow.Length > 0 Then
				datarow = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'PhoneIns'")
				If datarow.Length > 0 Then
					' For example, a PhoneIns length of 100 gives nCount = 100, which is below
					' 250, so the column is widened; a length of 250 skips the ALTER.
					nCount = CType(datarow(0).Item("CHARACTER_MAXIMUM_LENGTH"), Short)
				End If
				' nCount starts at 0, so the check also requires that PhoneIns was found before
				' the ALTER runs.
				bCheckNeeded = (datarow.Length > 0 AndAlso nCount < 250)
				If bCheckNeeded = True Then
					If g_nDatabaseType = workstationType.ACCESS Then
						SQLStr = "ALTER TABLE PlanSchedule ALTER COLUMN PhoneIns TEXT(250);"
					ElseIf g_nDatabaseType = workstationType.SQLSERVER Then
						SQLStr = "ALTER TABLE dbo.PlanSchedule ALTER COLUMN PhoneIns [NVARCHAR](250)"
					End If
					' Every statement goes through the MIVELOR connection whatever the dialect.
					' Only the SQL text depends on g_nDatabaseType.
					BLLDF.ExecuteSQL(workstationType.MIVELOR, SQLStr)
				End If

				' nCount is not reset and may still hold the PhoneIns length, but the Length > 0
				' test on the next check keeps that stale value from mattering when PhoneNr is
				' absent.
				datarow = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'PhoneNr'")
				If datarow.Length > 0 Then
					nCount = CType(datarow(0).Item("CHARACTER_MAXIMUM_LENGTH"), Short)
				End If
				bCheckNeeded = (datarow.Length > 0 AndAlso nCount < 250)
				If bCheckNeeded = True Then
					If g_nDatabaseType = workstationType.ACCESS Then
						SQLStr = "ALTER TABLE PlanSchedule ALTER COLUMN PhoneNr TEXT(250);"
					ElseIf g_nDatabaseType = workstationType.SQLSERVER Then
						SQLStr = "ALTER TABLE dbo.PlanSchedule ALTER COLUMN PhoneNr [NVARCHAR](250)"
					End If
					BLLDF.ExecuteSQL(workstationType.MIVELOR, SQLStr)
				End If

				datarow = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'SynchOutlook'")
				' An empty result means the column is missing, and only then is it added, so
				' running the check again on a snapshot that already lists it does nothing.
				bCheckNeeded = (datarow.Length <= 0)
				If bCheckNeeded = True Then
					If g_nDatabaseType = workstationType.ACCESS Then
						SQLStr = "ALTER TABLE [PlanSchedule] ADD COLUMN SynchOutlook BIT DEFAULT 0 NULL;"
					Else
						' In SQL Server, adding a NOT NULL column with a DEFAULT fills existing
						' rows with that default, so no Update step is needed on this path.
						SQLStr = "ALTER TABLE dbo.[PlanSchedule] ADD SynchOutlook [BIT] NOT NULL DEFAULT 0;"
					End If
					BLLDF.ExecuteSQL(workstationType.MIVELOR, SQLStr)
				End If

				datarow = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'OutlookID'")
				bCheckNeeded = (datarow.Length <= 0)
				If bCheckNeeded = True Then
					If g_nDatabaseType = workstationType.ACCESS Then
						SQLStr = "ALTER TABLE [PlanSchedule] ADD COLUMN OutlookID TEXT(150);"
					Else
						SQLStr = "ALTER TABLE dbo.[PlanSchedule] ADD OutlookID [NVARCHAR](150)"
					End If
					BLLDF.ExecuteSQL(workstationType.MIVELOR, SQLStr)
				End If

				' DateUpdated and UpdatedDate are checked separately and can both be added, one as
				' a date and one as 50-character text.
				datarow = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'DateUpdated'")
				bCheckNeeded = (datarow.Length <= 0)
				If bCheckNeeded = True Then
					If g_nDatabaseType = workstationType.ACCESS Then
						SQLStr = "ALTER TABLE PlanSchedule ADD COLUMN [DateUpdated] DATE;"
					ElseIf g_nDatabaseType = workstationType.SQLSERVER Then
						SQLStr = "ALTER TABLE dbo.PlanSchedule ADD [DateUpdated] DATETIME;"
					End If
					BLLDF.ExecuteSQL(workstationType.MIVELOR, SQLStr)
				End If


				datarow = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'UpdatedDate'")
				bCheckNeeded = (datarow.Length <= 0)
				If bCheckNeeded = True Then
					If g_nDatabaseType = workstationType.ACCESS Then
						SQLStr = "ALTER TABLE PlanSchedule ADD COLUMN [UpdatedDate] TEXT(50);"
					ElseIf g_nDatabaseType = workstationType.SQLSERVER Then
						SQLStr = "ALTER TABLE dbo.PlanSchedule ADD [UpdatedDate] [NVARCHAR](50);"
					End If
					BLLDF.ExecuteSQL(workstationType.MIVELOR, SQLStr)
				End If

				datarow = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'PlanLink'")
				bCheckNeeded = (datarow.Length <= 0)
				If bCheckNeeded = True Then
					If g_nDatabaseType = workstationType.ACCESS Then
						' Access LONG is a 32-bit integer, the same width as the SQL Server INT
						' used in the other branch.
						SQLStr = "ALTER TABLE [PlanSchedule] ADD COLUMN [PlanLink] LONG;"
					Else
						SQLStr = "ALTER TABLE dbo.[PlanSchedule] ADD [PlanLink] INT"
					End If
					BLLDF.ExecuteSQL(workstationType.MIVELOR, SQLStr)
				End If


				datarow = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'AllDayEvent'")
				bCheckNeeded = (datarow.Length <= 0)
				If bCheckNeeded = True Then
					If g_nDatabaseType = workstationType.ACCESS Then
						SQLStr = "ALTER TABLE [PlanSchedule] ADD COLUMN AllDayEvent BIT DEFAULT 0 NULL;"
					Else
						SQLStr = "ALTER TABLE dbo.[PlanSchedule] ADD AllDayEvent [BIT] NOT NULL DEFAULT 0;"
					End If
					BLLDF.ExecuteSQL(workstationType.MIVELOR, SQLStr)
				End If

				datarow = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'NOTSurePlan'")
				bCheckNeeded = (datarow.Length <= 0)
				If bCheckNeeded = True Then
					If g_nDatabaseType = workstationType.ACCESS Then
						SQLStr = "ALTER TABLE [PlanSchedule] ADD COLUMN NOTSurePlan BIT DEFAULT 0 NULL;"
					Else
						SQLStr = "ALTER TABLE dbo.[PlanSchedule] ADD NOTSurePlan [BIT] NOT NULL DEFAULT 0;"
					End If
					BLLDF.ExecuteSQL(workstationType.MIVELOR, SQLStr)
				End If

				datarow = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'StartTime'")
				bCheckNeeded = (datarow.Length <= 0)
				If bCheckNeeded = True Then
					If g_nDatabaseType = workstationType.ACCESS Then
						SQLStr = "ALTER TABLE [PlanSchedule] ADD COLUMN StartTime TEXT(10);"
					Else
						SQLStr = "ALTER TABLE dbo.[PlanSchedule] ADD StartTime [NVARCHAR](10);"
					End If
					BLLDF.ExecuteSQL(workstationType.MIVELOR, SQLStr)
				End If

				datarow = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'EndTime'")
				bCheckNeeded = (datarow.Length <= 0)
				If bCheckNeeded = True Then
					If g_nDatabaseType = workstationType.ACCESS Then
						SQLStr = "ALTER TABLE [PlanSchedule] ADD COLUMN EndTime TEXT(10);"
					Else
						SQLStr = "ALTER TABLE dbo.[PlanSchedule] ADD EndTime [NVARCHAR](10);"
					End If
					BLLDF.ExecuteSQL(workstationType.MIVELOR, SQLStr)
				End If


				datarow = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'PlanOutlook'")
				bCheckNeeded = (datarow.Length <= 0)
				If bCheckNeeded = True Then
					If g_nDatabaseType = workstationType.ACCESS Then
						SQLStr = "ALTER TABLE [PlanSchedule] ADD COLUMN PlanOutlook LONG;"
					Else
						SQLStr = "ALTER TABLE dbo.[PlanSchedule] ADD PlanOutlook INT"
					End If
					BLLDF.ExecuteSQL(workstationType.MIVELOR, SQLStr)
				End If

				' The filter does not check whether TechnicalPersonS exists. If the snapshot lacks
				' it, the ALTER is attempted, and its failure goes to the Catch, which skips all
				' later steps.
				datarow = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS' AND COLUMN_NAME = 'ActivityReport'")
				bCheckNeeded = (datarow.Length <= 0)
				If bCheckNeeded = True Then
					If g_nDatabaseType = workstationType.ACCESS Then
						SQLStr = "ALTER TABLE [TechnicalPersonS] ADD COLUMN ActivityReport BIT DEFAULT 1 NULL;"
					Else
						' SQL Server converts any nonzero value assigned to a BIT to 1, so DEFAULT
						' -1 stores 1 in every existing and new row.
						SQLStr = "ALTER TABLE dbo.[TechnicalPersonS] ADD ActivityReport [BIT] NOT NULL DEFAULT -1;"
					End If
					BLLDF.ExecuteSQL(workstationType.MIVELOR, SQLStr)
					' Only the Access path runs this Update. The Access column is nullable, and
					' setting -1 gives existing rows the same value that the default gives new
					' rows.
					If g_nDatabaseType = workstationType.ACCESS Then
						SQLStr = "Update [TechnicalPersonS] SET ActivityReport = -1"
						BLLDF.ExecuteSQL(workstationType.MIVELOR, SQLStr)
					End If

				End If

				datarow = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS' AND COLUMN_NAME = 'Planning'")
				bCheckNeeded = (datarow.Length <= 0)
				If bCheckNeeded = True Then
					If g_nDatabaseType = workstationType.ACCESS Then
						SQLStr = "ALTER TABLE [TechnicalPersonS] ADD COLUMN Planning BIT DEFAULT 1 NULL;"
					Else
						SQLStr = "ALTER TABLE dbo.[TechnicalPersonS] ADD Planning [BIT] NOT NULL DEFAULT -1;"
					End If
					BLLDF.ExecuteSQL(workstationType.MIVELOR, SQLStr)
					If g_nDatabaseType = workstationType.ACCESS Then
						SQLStr = "Update [TechnicalPersonS] SET Planning = -1"
						BLLDF.ExecuteSQL(workstationType.MIVELOR, SQLStr)
					End If
				End If

				datarow = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS' AND COLUMN_NAME = 'Ticketing'")
				bCheckNeeded = (datarow.Length <= 0)
				If bCheckNeeded = True Then
					If g_nDatabaseType = workstationType.ACCESS Then
						SQLStr = "ALTER TABLE [TechnicalPersonS] ADD COLUMN Ticketing BIT DEFAULT 1 NULL;"
					Else
						SQLStr = "ALTER TABLE dbo.[TechnicalPersonS] ADD Ticketing [BIT] NOT NULL DEFAULT -1;"
					End If
					BLLDF.ExecuteSQL(workstationType.MIVELOR, SQLStr)
					If g_nDatabaseType = workstationType.ACCESS Then
						SQLStr = "Update [TechnicalPersonS] SET Ticketing = -1"
						BLLDF.ExecuteSQL(workstationType.MIVELOR, SQLStr)
					End If
				End If

				datarow = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS' AND COLUMN_NAME = 'TechOutLook'")
				bCheckNeeded = (datarow.Length <= 0)
				If bCheckNeeded = True Then
					If g_nDatabaseType = workstationType.ACCESS Then
						SQLStr = "ALTER TABLE [TechnicalPersonS] ADD COLUMN TechOutLook BIT DEFAULT 1 NULL;"
					Else
						SQLStr = "ALTER TABLE dbo.[TechnicalPersonS] ADD TechOutLook [BIT] NOT NULL DEFAULT -1;"
					End If
					BLLDF.ExecuteSQL(workstationType.MIVELOR, SQLStr)
					If g_nDatabaseType = workstationType.ACCESS Then
						SQLStr = "Update [TechnicalPersonS] SET TechOutLook = -1"
						BLLDF.ExecuteSQL(workstationType.MIVELOR, SQLStr)
					End If
				End If

				datarow = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS' AND COLUMN_NAME = 'UserLink'")
				bCheckNeeded = (datarow.Length <= 0)
				If bCheckNeeded = True Then
					If g_nDatabaseType = workstationType.ACCESS Then
						SQLStr = "ALTER TABLE [TechnicalPersonS] ADD COLUMN UserLink LONG;"
					Else
						SQLStr = "ALTER TABLE dbo.[TechnicalPersonS] ADD UserLink INT"
					End If
					BLLDF.ExecuteSQL(workstationType.MIVELOR, SQLStr)
				End If

				datarow = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS' AND COLUMN_NAME = 'HoursPerWeek'")
				bCheckNeeded = (datarow.Length <= 0)
				If bCheckNeeded = True Then
					If g_nDatabaseType = workstationType.ACCESS Then
						' Access DOUBLE and SQL Server FLOAT are both 8-byte floating-point types,
						' so the column holds the same range in either dialect.
						SQLStr = "ALTER TABLE [TechnicalPersonS] ADD COLUMN HoursPerWeek DOUBLE;"
					Else
						SQLStr = "ALTER TABLE dbo.[TechnicalPersonS] ADD HoursPerWeek FLOAT"
					End If
					BLLDF.ExecuteSQL(workstationType.MIVELOR, SQLStr)
				End If

			End If

			' Reached only after every needed statement has run without throwing, including when
			' the PlanSchedule table is absent and no step runs.
			Return True

		Catch ex As Exception
			' Only logs to the trace listeners. After this the function reaches End Function and
			' returns the Boolean default, False.
			System.Diagnostics.Trace.TraceError(csMODULE & " (" & sTable & "): " & ex.ToString())
		End Try

	End Function
#End Region

#Region "Check for Version 41.00.00.00"
	''' <summary>
	''' Adds a Description column to Category when the snapshot has the table but not the column. It
	''' returns True on success, and on an exception it returns False with nothing logged, because
	''' its Catch is empty.
	''' </summary>
	Private Function Check41() As Boolean
		Const csMODULE As String = "Check41"
		Dim SQLStr As String = String.Empty
		Dim CheckDV As DataView = Nothing
		Dim bCheckNeeded As Boolean = False
		Dim strVersion As String = String.Empty
		Dim sTable As String = String.Empty
		Dim datarow() As DataRow
		Dim strfield As String = String.Empty
		Try


			strVersion = "34"
			sTable = "Category"
			datarow = SchemaTableT.Select("TABLE_NAME = 'Category'")
			If datarow.Length > 0 Then
				datarow = SchemaTableT.Select("TABLE_NAME = 'Category' AND COLUMN_NAME = 'Description'")
				' If the table is present but the column is already listed, no statement runs and
				' the function still returns True.
				bCheckNeeded = (datarow.Length <= 0)
				If bCheckNeeded = True Then
					strfield = "Description"
					' A database type other than ACCESS or SQLSERVER matches neither branch, so
					' nothing runs and the function still returns True.
					If g_nDatabaseType = workstationType.ACCESS Then
						SQLStr = "ALTER TABLE [Category] ADD COLUMN Description VARCHAR(100);"
						BLLDF.ExecuteSQL(workstationType.MIVELOR, SQLStr)
						' Err.Clear resets the VB Err object. An exception from ExecuteSQL jumps
						' straight to the Catch, so this line runs only after a successful call.
						Err.Clear()
					ElseIf g_nDatabaseType = workstationType.SQLSERVER Then
						SQLStr = "ALTER TABLE dbo.[Category] ADD Description VARCHAR(100)"
						BLLDF.ExecuteSQL(workstationType.MIVELOR, SQLStr)
						Err.Clear()
					End If
				End If
			End If
			Return True

		Catch ex As Exception

		End Try
	End Function
#End Region

End Class
