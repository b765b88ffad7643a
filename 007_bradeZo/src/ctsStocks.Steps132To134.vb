' These functions bring the Units and MLI001 tables up to a newer column layout. Each one looks up
' columns in the cached SchemaTableT, decides which changes are needed, and then issues ALTER
' TABLE statements through BLLDF.ExecuteSQL. The value of g_nDatabaseType picks the SQL form: 0
' gives TEXT/Double with ADD COLUMN, and other values give bracketed nvarchar/float types.
' SchemaTableT must already be filled before any check runs, because none of them refresh it after
' altering. Each function returns True only when its whole Try block completes; any exception is
' swallowed and the default False is returned.
Option Strict Off
Option Explicit On

Imports vallaTro

Partial Public Class ctsStocks
	
	''' <summary>
	''' Adds XMLISOCode (5 characters) to Units if it is absent. Adds PackQty and PackDesc as a
	''' pair, decided only by whether PackQty is absent.
	''' </summary>
	Private Function Check132() As Boolean
		
		Dim bAddXmlIsoCode As Boolean
		Dim bAddPackQty As Boolean
		
		Try
			Dim Rows() As DataRow = SchemaTableT.Select("TABLE_NAME = 'Units' AND COLUMN_NAME = 'XMLISOCode'")
			
			' Select returns an empty array when no schema row matches, so a length of 0 means the
			' column does not exist yet.
			If Rows.Length <= 0 Then
				
				bAddXmlIsoCode = True
			End If
			
			'v1.3.2
			
			Rows = SchemaTableT.Select("TABLE_NAME = 'Units' AND COLUMN_NAME = 'PackQty'")
			
			If Rows.Length <= 0 Then
				
				bAddPackQty = True
			End If
			'end
			
			Dim l_sSQL As String
			
			If bAddXmlIsoCode Then
				
				' A value of 0 selects the TEXT/ADD COLUMN form; any other value selects the
				' bracketed nvarchar form without COLUMN.
				If g_nDatabaseType = 0 Then
					l_sSQL = "ALTER TABLE Units ADD COLUMN XMLISOCode  TEXT(5);"
				Else
					l_sSQL = "ALTER TABLE Units ADD XMLISOCode  [nvarchar](5);"
				End If
				
				Call BLLDF.ExecuteSQL(1, l_sSQL)
				
			End If
			
			'v1.3.2
			If bAddPackQty Then
				
				If g_nDatabaseType = 0 Then
					l_sSQL = "ALTER TABLE Units ADD COLUMN PackQty Double;"
				Else
					l_sSQL = "ALTER TABLE Units ADD PackQty [float];"
				End If
				
				Call BLLDF.ExecuteSQL(1, l_sSQL)
				
				' PackDesc has no check of its own; it is created only in the same pass that
				' creates PackQty.
				If g_nDatabaseType = 0 Then
					l_sSQL = "ALTER TABLE Units ADD COLUMN PackDesc TEXT(50);"
				Else
					l_sSQL = "ALTER TABLE Units ADD PackDesc [nvarchar](50);"
				End If
				
				Call BLLDF.ExecuteSQL(1, l_sSQL)
				
				
			End If
			
			
			' Reached only when every executed statement succeeded. Statements that ran before a
			' failure stay applied, and a later run skips them only once SchemaTableT shows them.
			Check132 = True
		Catch excep As Exception
			
			
		End Try
		
	End Function
	
	''' <summary>
	''' The presence of Artcomm13 alone decides whether all eight columns Artcomm13 through
	''' Artcomm20 are added, each as 50 characters.
	''' </summary>
	Private Function Check133() As Boolean
		
		Dim bAddArtcomm13 As Boolean
		
		Try
			Dim Rows() As DataRow = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artcomm13'")
			
			If Rows.Length <= 0 Then
				
				bAddArtcomm13 = True
			End If
			
			Dim l_sSQL As String
			
			If bAddArtcomm13 Then
				
				If g_nDatabaseType = 0 Then
					l_sSQL = "ALTER TABLE MLI001 ADD COLUMN Artcomm13  TEXT(50);"
				Else
					l_sSQL = "ALTER TABLE MLI001 ADD Artcomm13  [nvarchar](50);"
				End If
				
				' The statements run one after another. If one throws, the remaining columns are
				' not added and the function returns False.
				Call BLLDF.ExecuteSQL(1, l_sSQL)
				
				If g_nDatabaseType = 0 Then
					l_sSQL = "ALTER TABLE MLI001 ADD COLUMN Artcomm14  TEXT(50);"
				Else
					l_sSQL = "ALTER TABLE MLI001 ADD Artcomm14  [nvarchar](50);"
				End If
				
				Call BLLDF.ExecuteSQL(1, l_sSQL)
				
				If g_nDatabaseType = 0 Then
					l_sSQL = "ALTER TABLE MLI001 ADD COLUMN Artcomm15  TEXT(50);"
				Else
					l_sSQL = "ALTER TABLE MLI001 ADD Artcomm15  [nvarchar](50);"
				End If
				
				Call BLLDF.ExecuteSQL(1, l_sSQL)
				
				If g_nDatabaseType = 0 Then
					l_sSQL = "ALTER TABLE MLI001 ADD COLUMN Artcomm16  TEXT(50);"
				Else
					l_sSQL = "ALTER TABLE MLI001 ADD Artcomm16  [nvarchar](50);"
				End If
				
				Call BLLDF.ExecuteSQL(1, l_sSQL)
				
				If g_nDatabaseType = 0 Then
					l_sSQL = "ALTER TABLE MLI001 ADD COLUMN Artcomm17  TEXT(50);"
				Else
					l_sSQL = "ALTER TABLE MLI001 ADD Artcomm17  [nvarchar](50);"
				End If
				
				Call BLLDF.ExecuteSQL(1, l_sSQL)
				
				If g_nDatabaseType = 0 Then
					l_sSQL = "ALTER TABLE MLI001 ADD COLUMN Artcomm18  TEXT(50);"
				Else
					l_sSQL = "ALTER TABLE MLI001 ADD Artcomm18  [nvarchar](50);"
				End If
				
				Call BLLDF.ExecuteSQL(1, l_sSQL)
				
				If g_nDatabaseType = 0 Then
					l_sSQL = "ALTER TABLE MLI001 ADD COLUMN Artcomm19  TEXT(50);"
				Else
					l_sSQL = "ALTER TABLE MLI001 ADD Artcomm19  [nvarchar](50);"
				End If
				
				Call BLLDF.ExecuteSQL(1, l_sSQL)
				
				If g_nDatabaseType = 0 Then
					l_sSQL = "ALTER TABLE MLI001 ADD COLUMN Artcomm20  TEXT(50);"
				Else
					l_sSQL = "ALTER TABLE MLI001 ADD Artcomm20  [nvarchar](50);"
				End If
				
				Call BLLDF.ExecuteSQL(1, l_sSQL)
				
			End If
			
			Check133 = True
		Catch excep As Exception
			
			
		End Try
		
	End Function
	
	''' <summary>
	''' Resizes Artcomm1 through Artcomm11 and Artcategory to 50 characters when Artcomm1's length
	''' differs from 50. Also adds the 10-character Artacctexpense column when it is missing.
	''' </summary>
	Private Function Check134() As Boolean
		
		Dim bResizeArtcomm As Boolean
		Dim bAddExpenseAccount As Boolean
		
		Try
			Dim Rows() As DataRow = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artcomm1'")
			
			' This stays 0 when Artcomm1 is not found, which also makes bResizeArtcomm True. If
			' CHARACTER_MAXIMUM_LENGTH holds DBNull, CInt throws and the function returns False.
			Dim nMaxLength As Integer
			If Rows.Length > 0 Then
				nMaxLength = CInt(Rows(0).Item("CHARACTER_MAXIMUM_LENGTH"))
			End If
			
			' For example, a stored length of 30 gives 30 <> 50, so the resize runs; a length of
			' 50 skips it. Only Artcomm1 is inspected to decide the resize for all the other
			' columns.
			bResizeArtcomm = (nMaxLength <> 50)
			
			Rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artacctexpense'")
			
			If Rows.Length <= 0 Then
				
				bAddExpenseAccount = True
				
			End If
			
			
			Dim l_sSQL As String
			
			If bResizeArtcomm Then
				
				If g_nDatabaseType = 0 Then
					l_sSQL = "ALTER TABLE MLI001 ALTER COLUMN [Artcomm1] TEXT(50);"
				Else
					l_sSQL = "ALTER TABLE MLI001 ALTER COLUMN [Artcomm1] [NVARCHAR](50)"
				End If
				
				Call BLLDF.ExecuteSQL(1, l_sSQL)
				
				' From here on, the nvarchar form is chosen only when g_nDatabaseType is exactly
				' 1, not for any non-zero value as in the Artcomm1 branch. For any other value,
				' l_sSQL keeps the previous statement.
				If g_nDatabaseType = 0 Then
					l_sSQL = "ALTER TABLE MLI001 ALTER COLUMN [Artcomm2] TEXT(50);"
				ElseIf g_nDatabaseType = 1 Then 
					l_sSQL = "ALTER TABLE MLI001 ALTER COLUMN [Artcomm2] [NVARCHAR](50)"
				End If
				
				Call BLLDF.ExecuteSQL(1, l_sSQL)
				
				If g_nDatabaseType = 0 Then
					l_sSQL = "ALTER TABLE MLI001 ALTER COLUMN [Artcomm3] TEXT(50);"
				ElseIf g_nDatabaseType = 1 Then 
					l_sSQL = "ALTER TABLE MLI001 ALTER COLUMN [Artcomm3] [NVARCHAR](50)"
				End If
				
				Call BLLDF.ExecuteSQL(1, l_sSQL)
				
				If g_nDatabaseType = 0 Then
					l_sSQL = "ALTER TABLE MLI001 ALTER COLUMN [Artcomm4] TEXT(50);"
				ElseIf g_nDatabaseType = 1 Then 
					l_sSQL = "ALTER TABLE MLI001 ALTER COLUMN [Artcomm4] [NVARCHAR](50)"
				End If
				
				Call BLLDF.ExecuteSQL(1, l_sSQL)
				
				If g_nDatabaseType = 0 Then
					l_sSQL = "ALTER TABLE MLI001 ALTER COLUMN [Artcomm5] TEXT(50);"
				ElseIf g_nDatabaseType = 1 Then 
					l_sSQL = "ALTER TABLE MLI001 ALTER COLUMN [Artcomm5] [NVARCHAR](50)"
				End If
				
				Call BLLDF.ExecuteSQL(1, l_sSQL)
				
				If g_nDatabaseType = 0 Then
					l_sSQL = "ALTER TABLE MLI001 ALTER COLUMN [Artcomm6] TEXT(50);"
				ElseIf g_nDatabaseType = 1 Then 
					l_sSQL = "ALTER TABLE MLI001 ALTER COLUMN [Artcomm6] [NVARCHAR](50)"
				End If
				
				Call BLLDF.ExecuteSQL(1, l_sSQL)
				
				If g_nDatabaseType = 0 Then
					l_sSQL = "ALTER TABLE MLI001 ALTER COLUMN [Artcomm7] TEXT(50);"
				ElseIf g_nDatabaseType = 1 Then 
					l_sSQL = "ALTER TABLE MLI001 ALTER COLUMN [Artcomm7] [NVARCHAR](50)"
				End If
				
				Call BLLDF.ExecuteSQL(1, l_sSQL)
				
				If g_nDatabaseType = 0 Then
					l_sSQL = "ALTER TABLE MLI001 ALTER COLUMN [Artcomm8] TEXT(50);"
				ElseIf g_nDatabaseType = 1 Then 
					l_sSQL = "ALTER TABLE MLI001 ALTER COLUMN [Artcomm8] [NVARCHAR](50)"
				End If
				
				Call BLLDF.ExecuteSQL(1, l_sSQL)
				
				If g_nDatabaseType = 0 Then
					l_sSQL = "ALTER TABLE MLI001 ALTER COLUMN [Artcomm9] TEXT(50);"
				ElseIf g_nDatabaseType = 1 Then 
					l_sSQL = "ALTER TABLE MLI001 ALTER COLUMN [Artcomm9] [NVARCHAR](50)"
				End If
				
				Call BLLDF.ExecuteSQL(1, l_sSQL)
				
				If g_nDatabaseType = 0 Then
					l_sSQL = "ALTER TABLE MLI001 ALTER COLUMN [Artcomm10] TEXT(50);"
				ElseIf g_nDatabaseType = 1 Then 
					l_sSQL = "ALTER TABLE MLI001 ALTER COLUMN [Artcomm10] [NVARCHAR](50)"
				End If
				
				Call BLLDF.ExecuteSQL(1, l_sSQL)
				
				If g_nDatabaseType = 0 Then
					l_sSQL = "ALTER TABLE MLI001 ALTER COLUMN [Artcomm11] TEXT(50);"
				ElseIf g_nDatabaseType = 1 Then 
					l_sSQL = "ALTER TABLE MLI001 ALTER COLUMN [Artcomm11] [NVARCHAR](50)"
				End If
				
				Call BLLDF.ExecuteSQL(1, l_sSQL)
				
				If g_nDatabaseType = 0 Then
					l_sSQL = "ALTER TABLE MLI001 ALTER COLUMN [Artcategory] TEXT(50);"
				ElseIf g_nDatabaseType = 1 Then 
					l_sSQL = "ALTER TABLE MLI001 ALTER COLUMN [Artcategory] [NVARCHAR](50)"
				End If
				
				Call BLLDF.ExecuteSQL(1, l_sSQL)
				
			End If
			
			' This runs independently of the resize. A failure during the resize block skips it
			' because control jumps straight to the Catch.
			If bAddExpenseAccount Then
				
				If g_nDatabaseType = 0 Then
					l_sSQL = "ALTER TABLE MLI001 ADD COLUMN [Artacctexpense] TEXT(10);"
				Else
					l_sSQL = "ALTER TABLE MLI001 ADD [Artacctexpense] [NVARCHAR](10)"
				End If
				
				Call BLLDF.ExecuteSQL(1, l_sSQL)
				
			End If
			
			' As in the other checks, this is reached only when the resize and the add both
			' finished without an exception.
			Check134 = True
		Catch excep As Exception
			
		End Try
		
	End Function
	
End Class
