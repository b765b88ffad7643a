' Brings a database schema up to date by adding columns that some tables lack. The caller passes a
' database type and a vallaTro.DatabaseFunctionBL to the constructor. It then hands over a table
' of existing columns, with TABLE_NAME and COLUMN_NAME fields, through dtColumn, and that table
' must be set before any check runs. GetStructureName turns 1 to 3 into the step names that
' RunTableStructure accepts, and RunTableStructure routes each name to one of three private
' checks. Each check looks up a column in that table and, when no row matches, builds an ALTER
' TABLE statement in the dialect chosen by the database type and runs it through ExecuteSQL.
Imports System.Data.OleDb

Public Class ctsMain
	''' <summary>
	''' Runs every generated ALTER TABLE statement; it is set only by the constructor.
	''' </summary>
	Private BLLDF As vallaTro.DatabaseFunctionBL = Nothing
	Private dtIndex1 As System.Data.DataTable
	''' <summary>
	''' Snapshot of existing columns that every check queries; nothing here refreshes it after a
	''' column is added, so it reflects the schema as it was when handed in.
	''' </summary>
	Private dtColumn1 As System.Data.DataTable
	''' <summary>
	''' Picks the SQL text: 0 builds the bracketed ADD COLUMN form with TEXT and BIT, while other
	''' values build statements on the dbo schema using nvarchar and [BIT].
	''' </summary>
	Private g_nDatabaseType As Int16
	
	Public WriteOnly Property dtIndex() As System.Data.DataTable
		Set(ByVal Value As System.Data.DataTable)
			dtIndex1 = Value
		End Set
	End Property
	
	''' <summary>
	''' Must be assigned before RunTableStructure; if it is Nothing, the check's Select call throws,
	''' the check's empty Catch swallows it and the check returns False.
	''' </summary>
	Public WriteOnly Property dtColumn() As System.Data.DataTable
		Set(ByVal Value As System.Data.DataTable)
			dtColumn1 = Value
		End Set
	End Property
	
	''' <summary>
	''' Maps 1, 2 and 3 to the exact names RunTableStructure recognises, so a caller can walk the
	''' steps by index; any other index, including 0 and negatives, returns an empty string.
	''' </summary>
	Public Function GetStructureName(ByVal nIndex As Int16) As String
		
		Dim sReturnValue As String = ""
		
		Try
			Select Case nIndex
				Case 1
					sReturnValue = "Check1"
				Case 2
					sReturnValue = "Check2"
				Case 3
					sReturnValue = "Check3"
			End Select
			
		Catch ex As Exception
			
		End Try
		
		Return sReturnValue
		
	End Function
	
	''' <summary>
	''' Starts from True, so a name that matches no case, an empty string included, reports success
	''' without doing anything. Matching is case-insensitive, so "check2" and "CHECK2" both run
	''' Check2. If sName is Nothing, ToUpper throws, the Catch swallows it and the result stays
	''' True; otherwise the result is whatever the chosen check returns.
	''' </summary>
	Public Function RunTableStructure(ByVal sName As String) As Boolean
		
		RunTableStructure = True
		
		Try
			Select Case sName.ToUpper
				Case "Check1".ToUpper
					RunTableStructure = Check1()
				Case "Check2".ToUpper
					RunTableStructure = Check2()
				Case "Check3".ToUpper
					RunTableStructure = Check3()
			End Select
			
		Catch ex As Exception
			
		End Try
		
	End Function
	
	''' <summary>
	''' Adds a User text column of length 50 to FinancialHandle when the schema table has no row for
	''' it. Returns True when the lookup and any ALTER succeed; an exception falls through the empty
	''' Catch, leaving the function's default of False.
	''' </summary>
	Private Function Check1() As Boolean
		
		Dim bExits As Boolean
		Dim drRows() As System.Data.DataRow
		Dim nScript As String
		Dim sFieldName As String = String.Empty
		Dim sAction As String
		Dim sQuery As String
		Dim sTable As String
		
		Try
			
			nScript = "1"
			sTable = "FinancialHandle"
			
			' An empty result means the column is missing, and bExits then becomes True, so
			' despite its name it marks the column as absent.
			drRows = dtColumn1.Select("TABLE_NAME = 'FinancialHandle' AND COLUMN_NAME = 'User'")
			If drRows.Length <= 0 Then
				bExits = True
			End If
			
			If bExits Then
				sAction = "Modify Field"
				sFieldName = "User"
				
				' With type 0 the statement is ALTER TABLE [FinancialHandle] ADD COLUMN [User]
				' TEXT(50); with type 1 it is ALTER TABLE [dbo].[FinancialHandle] ADD [User]
				' [nvarchar](50);.
				If g_nDatabaseType = 0 Then
					sQuery = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sFieldName & "] TEXT(50);"
				Else
					sQuery = "ALTER TABLE [dbo].[" & sTable & "] ADD [" & sFieldName & "] [nvarchar](50);"
				End If
				
				BLLDF.ExecuteSQL(0, sQuery)
			End If
			
			
			Return True
			
		Catch ex As Exception
			
		End Try
		
	End Function
	
	''' <summary>
	''' Follows the Check1 pattern for SalesHandle.User, then adds a Cpyinactive bit column to
	''' MLB001. A failure in the first ALTER skips the second, but a column already added stays
	''' added, and later runs only add what the supplied snapshot still lacks.
	''' </summary>
	Private Function Check2() As Boolean
		
		Dim bExits As Boolean
		Dim drRows() As System.Data.DataRow
		Dim nScript As String
		Dim sFieldName As String = String.Empty
		Dim sAction As String
		Dim sQuery As String
		Dim sTable As String
		
		Try
			
			nScript = "2"
			sTable = "SalesHandle"
			
			drRows = dtColumn1.Select("TABLE_NAME = 'SalesHandle' AND COLUMN_NAME = 'User'")
			If drRows.Length <= 0 Then
				bExits = True
			End If
			
			If bExits Then
				sAction = "Modify Field"
				sFieldName = "User"
				
				If g_nDatabaseType = 0 Then
					sQuery = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sFieldName & "] TEXT(50);"
				Else
					sQuery = "ALTER TABLE [dbo].[" & sTable & "] ADD [" & sFieldName & "] [nvarchar](50);"
				End If
				
				BLLDF.ExecuteSQL(0, sQuery)
			End If
			
			sFieldName = "Cpyinactive"
			sTable = "MLB001"
			
			' Reset before the next lookup, because the lookup only ever sets it to True; without
			' this, a missing User column would carry True over and the Cpyinactive ALTER would
			' run even when that column exists.
			bExits = False
			drRows = dtColumn1.Select("TABLE_NAME = 'MLB001' AND COLUMN_NAME = '" & sFieldName & "'")
			If drRows.Length <= 0 Then
				bExits = True
			End If
			
			If bExits Then
				If g_nDatabaseType = 0 Then
					' The two forms differ in nullability: type 0 allows NULL with default 0,
					' while the other is NOT NULL DEFAULT 0, which on SQL Server fills existing
					' rows with 0.
					sQuery = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sFieldName & "] BIT DEFAULT 0 NULL;"
				Else
					sQuery = "ALTER TABLE [dbo].[" & sTable & "] ADD [" & sFieldName & "] [BIT] NOT NULL DEFAULT 0;"
				End If
				
				BLLDF.ExecuteSQL(0, sQuery)
			End If
			
			
			Return True
			
		Catch ex As Exception
			
		End Try
		
	End Function
	
	''' <summary>
	''' Checks eleven columns on MLB001 and then three on ESRInfo, adding each missing one in turn.
	''' The steps run in order, so an exception from any ExecuteSQL skips every later column and the
	''' function returns False, while earlier additions remain in place.
	''' </summary>
	Private Function Check3() As Boolean
		
		Dim bExits As Boolean
		Dim drRows() As System.Data.DataRow
		Dim nScript As String
		Dim sFieldName As String
		Dim sAction As String
		Dim sQuery As String = String.Empty
		Dim sTable As String
		
		Try
			
			nScript = "3"
			sTable = "MLB001"
			
			sFieldName = "HDMF"
			
			' Table and column names are concatenated into the filter expression, so each lookup
			' uses whatever sTable and sFieldName hold at that moment.
			drRows = dtColumn1.Select("TABLE_NAME = '" & sTable & "' AND COLUMN_NAME = '" & sFieldName & "'")
			If drRows.Length <= 0 Then
				bExits = True
			End If
			
			If bExits Then
				sAction = "Modify Field"
				
				If g_nDatabaseType = 0 Then
					sQuery = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sFieldName & "] TEXT(50);"
				Else
					sQuery = "ALTER TABLE [dbo].[" & sTable & "] ADD [" & sFieldName & "] [nvarchar](50);"
				End If
				
				BLLDF.ExecuteSQL(0, sQuery)
			End If
			
			
			sFieldName = "PHIC"
			
			' Each block clears bExits first; otherwise a missing HDMF would make PHIC look
			' missing too.
			bExits = False
			drRows = dtColumn1.Select("TABLE_NAME = '" & sTable & "' AND COLUMN_NAME = '" & sFieldName & "'")
			If drRows.Length <= 0 Then
				bExits = True
			End If
			
			If bExits Then
				sAction = "Modify Field"
				
				If g_nDatabaseType = 0 Then
					sQuery = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sFieldName & "] TEXT(50);"
				Else
					sQuery = "ALTER TABLE [dbo].[" & sTable & "] ADD [" & sFieldName & "] [nvarchar](50);"
				End If
				
				BLLDF.ExecuteSQL(0, sQuery)
			End If
			
			
			sFieldName = "SSS"
			
			bExits = False
			drRows = dtColumn1.Select("TABLE_NAME = '" & sTable & "' AND COLUMN_NAME = '" & sFieldName & "'")
			If drRows.Length <= 0 Then
				bExits = True
			End If
			
			If bExits Then
				sAction = "Modify Field"
				
				If g_nDatabaseType = 0 Then
					sQuery = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sFieldName & "] TEXT(50);"
				Else
					sQuery = "ALTER TABLE [dbo].[" & sTable & "] ADD [" & sFieldName & "] [nvarchar](50);"
				End If
				
				BLLDF.ExecuteSQL(0, sQuery)
			End If
			
			
			sFieldName = "TIN"
			
			bExits = False
			drRows = dtColumn1.Select("TABLE_NAME = '" & sTable & "' AND COLUMN_NAME = '" & sFieldName & "'")
			If drRows.Length <= 0 Then
				bExits = True
			End If
			
			If bExits Then
				sAction = "Modify Field"
				
				If g_nDatabaseType = 0 Then
					sQuery = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sFieldName & "] TEXT(50);"
				Else
					sQuery = "ALTER TABLE [dbo].[" & sTable & "] ADD [" & sFieldName & "] [nvarchar](50);"
				End If
				
				BLLDF.ExecuteSQL(0, sQuery)
			End If
			
			
			sFieldName = "AmendedReturn"
			
			bExits = False
			drRows = dtColumn1.Select("TABLE_NAME = '" & sTable & "' AND COLUMN_NAME = '" & sFieldName & "'")
			If drRows.Length <= 0 Then
				bExits = True
			End If
			
			If bExits Then
				' For these bit columns the test is type 0 versus type 1, while the text columns
				' treat every non-zero type alike.
				If g_nDatabaseType = 0 Then
					sQuery = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sFieldName & "] BIT DEFAULT 0 NULL;"
				ElseIf g_nDatabaseType = 1 Then
					sQuery = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sFieldName & "] BIT NOT NULL DEFAULT 0;"
				End If
				
				BLLDF.ExecuteSQL(0, sQuery)
			End If
			
			
			sFieldName = "TaxWithHeld"
			
			bExits = False
			drRows = dtColumn1.Select("TABLE_NAME = '" & sTable & "' AND COLUMN_NAME = '" & sFieldName & "'")
			If drRows.Length <= 0 Then
				bExits = True
			End If
			
			If bExits Then
				If g_nDatabaseType = 0 Then
					sQuery = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sFieldName & "] BIT DEFAULT 0 NULL;"
				ElseIf g_nDatabaseType = 1 Then
					sQuery = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sFieldName & "] BIT NOT NULL DEFAULT 0;"
				End If
				
				BLLDF.ExecuteSQL(0, sQuery)
			End If
			
			
			sFieldName = "WithHoldingAgent"
			
			bExits = False
			drRows = dtColumn1.Select("TABLE_NAME = '" & sTable & "' AND COLUMN_NAME = '" & sFieldName & "'")
			If drRows.Length <= 0 Then
				bExits = True
			End If
			
			If bExits Then
				If g_nDatabaseType = 0 Then
					sQuery = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sFieldName & "] BIT DEFAULT 0 NULL;"
				ElseIf g_nDatabaseType = 1 Then
					sQuery = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sFieldName & "] BIT NOT NULL DEFAULT 0;"
				End If
				
				BLLDF.ExecuteSQL(0, sQuery)
			End If
			
			
			sFieldName = "TaxTreaty"
			
			bExits = False
			drRows = dtColumn1.Select("TABLE_NAME = '" & sTable & "' AND COLUMN_NAME = '" & sFieldName & "'")
			If drRows.Length <= 0 Then
				bExits = True
			End If
			
			If bExits Then
				If g_nDatabaseType = 0 Then
					sQuery = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sFieldName & "] BIT DEFAULT 0 NULL;"
				ElseIf g_nDatabaseType = 1 Then
					sQuery = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sFieldName & "] BIT NOT NULL DEFAULT 0;"
				End If
				
				BLLDF.ExecuteSQL(0, sQuery)
			End If
			
			
			sFieldName = "TaxTreatyYes"
			
			bExits = False
			drRows = dtColumn1.Select("TABLE_NAME = '" & sTable & "' AND COLUMN_NAME = '" & sFieldName & "'")
			If drRows.Length <= 0 Then
				bExits = True
			End If
			
			If bExits Then
				If g_nDatabaseType = 0 Then
					sQuery = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sFieldName & "] TEXT(50);"
				Else
					sQuery = "ALTER TABLE [dbo].[" & sTable & "] ADD [" & sFieldName & "] [nvarchar](50);"
				End If
				
				BLLDF.ExecuteSQL(0, sQuery)
			End If
			
			
			sFieldName = "LineBusiness"
			
			bExits = False
			drRows = dtColumn1.Select("TABLE_NAME = '" & sTable & "' AND COLUMN_NAME = '" & sFieldName & "'")
			If drRows.Length <= 0 Then
				bExits = True
			End If
			
			If bExits Then
				If g_nDatabaseType = 0 Then
					sQuery = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sFieldName & "] TEXT(50);"
				Else
					sQuery = "ALTER TABLE [dbo].[" & sTable & "] ADD [" & sFieldName & "] [nvarchar](50);"
				End If
				
				BLLDF.ExecuteSQL(0, sQuery)
			End If
			
			
			sFieldName = "RDOCode"
			
			bExits = False
			drRows = dtColumn1.Select("TABLE_NAME = '" & sTable & "' AND COLUMN_NAME = '" & sFieldName & "'")
			If drRows.Length <= 0 Then
				bExits = True
			End If
			
			If bExits Then
				If g_nDatabaseType = 0 Then
					' RDOCode and the three ESRInfo account columns are sized 10 rather than 50.
					sQuery = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sFieldName & "] TEXT(10);"
				Else
					sQuery = "ALTER TABLE [dbo].[" & sTable & "] ADD [" & sFieldName & "] [nvarchar](10);"
				End If
				
				BLLDF.ExecuteSQL(0, sQuery)
			End If
			
			' Switches the table for the remaining three lookups; from here only sFieldName
			' changes between blocks.
			sTable = "ESRInfo"
			
			sFieldName = "ESRAcct"
			
			bExits = False
			drRows = dtColumn1.Select("TABLE_NAME = '" & sTable & "' AND COLUMN_NAME = '" & sFieldName & "'")
			If drRows.Length <= 0 Then
				bExits = True
			End If
			
			If bExits Then
				If g_nDatabaseType = 0 Then
					sQuery = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sFieldName & "] TEXT(10);"
				Else
					sQuery = "ALTER TABLE [dbo].[" & sTable & "] ADD [" & sFieldName & "] [nvarchar](10);"
				End If
				
				BLLDF.ExecuteSQL(0, sQuery)
			End If
			
			
			sFieldName = "DiscAcct"
			
			bExits = False
			drRows = dtColumn1.Select("TABLE_NAME = '" & sTable & "' AND COLUMN_NAME = '" & sFieldName & "'")
			If drRows.Length <= 0 Then
				bExits = True
			End If
			
			If bExits Then
				If g_nDatabaseType = 0 Then
					sQuery = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sFieldName & "] TEXT(10);"
				Else
					sQuery = "ALTER TABLE [dbo].[" & sTable & "] ADD [" & sFieldName & "] [nvarchar](10);"
				End If
				
				BLLDF.ExecuteSQL(0, sQuery)
			End If
			
			
			sFieldName = "ARAcct"
			
			bExits = False
			drRows = dtColumn1.Select("TABLE_NAME = '" & sTable & "' AND COLUMN_NAME = '" & sFieldName & "'")
			If drRows.Length <= 0 Then
				bExits = True
			End If
			
			If bExits Then
				If g_nDatabaseType = 0 Then
					sQuery = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sFieldName & "] TEXT(10);"
				Else
					sQuery = "ALTER TABLE [dbo].[" & sTable & "] ADD [" & sFieldName & "] [nvarchar](10);"
				End If
				
				BLLDF.ExecuteSQL(0, sQuery)
			End If
			
			' Reached only when every lookup and ALTER finished without an exception.
			Return True
			
		Catch ex As Exception
			
		End Try
		
	End Function
	
	''' <summary>
	''' Both arguments are stored and never replaced: every check uses the DatabaseFunctionBL to run
	''' its statements, and the type selects the SQL text.
	''' </summary>
	Public Sub New(ByVal nDatabaseType As Int16, ByVal blldf1 As vallaTro.DatabaseFunctionBL)
		MyBase.New()
		
		g_nDatabaseType = nDatabaseType
		BLLDF = blldf1
	End Sub
End Class
