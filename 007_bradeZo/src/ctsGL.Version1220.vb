' Upgrade steps for a general-ledger database: each private Boolean function runs fixed SQL
' through BLLDF.ExecuteSQL on connection 1 and returns True only if it reaches its last line. Any
' exception is caught and dropped, so the function is left at its default False. Column checks
' look up rows in SchemaTableT by TABLE_NAME, COLUMN_NAME and CHARACTER_MAXIMUM_LENGTH, then pick
' Access or SQL Server DDL from g_nDatabaseType. Some steps rely on columns that others create.
' check13 writes BkgOrigin, which check8 or check5 adds, and Step4 reads the ChaAllowFC group of
' columns, which check6 adds, so those adders must run first.
#Region "Imports"
Imports vallaTro
Imports melraNo.innGlobal
Imports System.Data.SqlClient
Imports System.Data.OleDb
#End Region


Partial Public Class ctsGL


#Region "Version 1220"


	''' <summary>
	''' Fills Chart of Accounts with one row per MLG003 group record. It returns True only when the
	''' insert does not throw.
	''' </summary>
	Private Function Step3() As Boolean

		Dim strSQL As String

		Try
			' Category is derived from Chgtype: '1' or '2' gives 1, '3' or '4' gives 2, 5 gives 3,
			' anything else 4. Kind is 1 when the code equals its class, 2 when it equals its
			' group, else 3. For example, ChgCode 'A10' with Chgclass 'X' and Chggroup 'A10' gives
			' Kind 2, and Chgtype '4' gives Category 2 and Type 4 through Val.
			strSQL = "INSERT INTO [Chart of Accounts] ( Code, Description, Category, Kind, Class, [Group], Subgroup, [Vat Group Flag], [Depr Group Flag], type, [Date Entered], [Entered By], [Date Updated], [Updated By] ) " & "SELECT MLG003.ChgCode, MLG003.Chgtext, IIf([Chgtype] In ('1','2'),1,IIf([Chgtype] In ('3','4'),2,IIf([Chgtype]=5,3,4))) AS Expr1, " & "IIf([ChgCode]=[ChgClass],1,IIf([ChgCode]=[Chggroup],2,3)) AS Expr2, MLG003.Chgclass, MLG003.Chggroup, MLG003.Chgsubgroup, " & "MLG003.Chgvat, MLG003.Chgdepr, Val(format([Chgtype],'@')) AS Expr3, MLG003.[Date Entered], MLG003.[Entered By], MLG003.[Date Updated], MLG003.[Updated By] " & "FROM MLG003;"


			Call BLLDF.ExecuteSQL(1, strSQL)
			Step3 = True
		Catch ex As Exception

		End Try

	End Function

	''' <summary>
	''' Adds the individual accounts from MLG001 to Chart of Accounts after the group rows. Each
	''' account takes class, group and subgroup from the MLG003 row its Chagroup points to.
	''' </summary>
	Private Function Step4() As Boolean

		Dim strSQL As String

		Try

			' Category here has only two values: 1 for Chatype '1' or '2', 2 otherwise. Kind is
			' fixed at 4, which keeps account rows apart from the group rows with Kind 1 to 3 from
			' Step3. Because of the inner join, an account whose Chagroup matches no ChgCode is
			' not copied. It also reads ChaAllowFC, ChaFCCode, ChaDefaultGrp and ChaSettAcct, so
			' the insert fails unless those columns exist.
			strSQL = "INSERT INTO [Chart of Accounts] ( Code, Description, Category, Kind, Class, [Group], Subgroup, Type, VatCat, Locked, [Depr Account], Depr, [Comment 1], [Comment 2], [Allow FC], [FC Code], [Default Group], [Sett Account], [Date Entered], [Entered By], [Date Updated], [Updated By] ) " & "SELECT MLG001.Chanum, MLG001.Chatext, IIf([Chatype] In ('1','2'),1,2) AS Expr1, 4 AS Expr2, MLG003.Chgclass, MLG003.Chggroup, MLG003.Chgsubgroup, " & "MLG001.ChaType, MLG001.Chavatcat, MLG001.Chalock, MLG001.Chanumdep, MLG001.Chadeprp, MLG001.Chacomm1, MLG001.Chacomm2, " & "MLG001.ChaAllowFC, MLG001.ChaFCCode, MLG001.ChaDefaultGrp, MLG001.ChaSettAcct, " & "MLG001.[Date Entered], MLG001.[Entered By], MLG001.[Date Updated], MLG001.[Updated By] " & "FROM MLG001 INNER JOIN MLG003 ON MLG001.Chagroup = MLG003.ChgCode; "

			Call BLLDF.ExecuteSQL(1, strSQL)
			Step4 = True
		Catch ex As Exception

		End Try

	End Function

	''' <summary>
	''' Removes Chart of Accounts rows that have no code. It still returns True when the table is
	''' absent and nothing runs.
	''' </summary>
	Private Function Check23() As Boolean

		Dim strSQL As String
		Dim dvData As DataView = Nothing
		Dim nNummer As Integer
		Dim strTablename As String

		Try

			strTablename = "23"
			' Grouping by Code with the HAVING filter leaves at most one group for null and one
			' for the empty string. Only the first group's count is read, which is enough to tell
			' whether any blank-code row exists.
			strSQL = "SELECT Count([Chart of Accounts].Nr) AS CountOfNr From [Chart of Accounts] GROUP BY [Chart of Accounts].Code HAVING ((([Chart of Accounts].Code) Is Null Or ([Chart of Accounts].Code)=''));"
			If BLLDF.TableExists(1, "Chart of Accounts") Then
				dvData = BLLDF.ExecuteDataTable(1, strSQL).DefaultView
				' With no matching group the view is empty and nNummer stays 0, so the delete is
				' skipped.
				If dvData.Count Then
					nNummer = Val(Format(dvData(0).Item("CountOfNr").ToString, "{0}"))
				End If
				If nNummer > 0 Then
					' The delete uses the same null-or-empty test as the count, so exactly the
					' counted rows are removed.
					strSQL = "DELETE [Chart of Accounts].* From [Chart of Accounts] WHERE((([Chart of Accounts].Code) Is Null Or ([Chart of Accounts].Code)=''));"
					BLLDF.ExecuteSQL(1, strSQL)
				End If
			End If
			Check23 = True
		Catch ex As Exception
		End Try

	End Function

	''' <summary>
	''' Adds two 2-character text columns to VAT_ID_swiss, each only if it is missing. Nothing
	''' happens when the table is absent from SchemaTableT.
	''' </summary>
	Private Function Check43() As Boolean
		Dim dvData As DataView = Nothing
		Dim strSQL As String
		Dim bExecute As Boolean

		Check43 = False
		Try


			Dim FoundRows() As DataRow
			FoundRows = SchemaTableT.Select("TABLE_NAME = 'VAT_ID_swiss'")
			If FoundRows.Length > 0 Then
				FoundRows = SchemaTableT.Select("TABLE_NAME = 'VAT_ID_swiss' AND COLUMN_NAME = 'VAT_BaseNew'")
				' A column counts as missing when the table and column name pair has no schema
				' row. Because of that, running the step again does not add the column twice.
				bExecute = (FoundRows.Length <= 0)

				strSQL = ""
				If bExecute Then

					If g_nDatabaseType = DatabaseType.Access Then
						strSQL = "ALTER TABLE VAT_ID_swiss ADD COLUMN VAT_BaseNew TEXT(2);"
					ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
						strSQL = "ALTER TABLE dbo.VAT_ID_swiss ADD VAT_BaseNew [NVARCHAR](2)"
					End If

					BLLDF.ExecuteSQL(1, strSQL)

				End If

				' The second column is checked separately, so one can be added when the other
				' already exists.
				FoundRows = SchemaTableT.Select("TABLE_NAME = 'VAT_ID_swiss' AND COLUMN_NAME = 'VAT_Amount_Bezug'")
				bExecute = (FoundRows.Length <= 0)

				strSQL = ""
				If bExecute Then

					If g_nDatabaseType = DatabaseType.Access Then
						strSQL = "ALTER TABLE VAT_ID_swiss ADD COLUMN VAT_Amount_Bezug TEXT(2);"
					ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
						strSQL = "ALTER TABLE dbo.VAT_ID_swiss ADD VAT_Amount_Bezug [NVARCHAR](2)"
					End If

					BLLDF.ExecuteSQL(1, strSQL)

				End If
			End If

			Check43 = True
		Catch ex As Exception
		End Try

	End Function

	''' <summary>
	''' Widens MLG005T.BkgVatCode to 4 characters when its stored maximum length is smaller.
	''' </summary>
	Private Function check21() As Boolean

		Dim strSQL As String
		Dim dvData As DataView = Nothing
		Dim nFldLenBefore As Short
		Dim bExecute As Boolean

		strSQL = String.Empty
		check21 = False
		Try

			Dim FoundRows() As DataRow
			FoundRows = SchemaTableT.Select("TABLE_NAME = 'MLG005T'")
			If FoundRows.Length > 0 Then
				FoundRows = SchemaTableT.Select("TABLE_NAME = 'MLG005T' AND COLUMN_NAME = 'BkgVatCode'")
				If FoundRows.Length > 0 Then
					' The schema length is converted to Short. A null length cannot be converted,
					' and then the function ends in the Catch with False.
					nFldLenBefore = FoundRows(0)("CHARACTER_MAXIMUM_LENGTH")
				End If
				' Both conditions are needed, because a missing column leaves nFldLenBefore at 0.
				' For example, a length of 2 gives 2 < 4 and alters the column, while a length of
				' 4 or more leaves it as is.
				bExecute = (FoundRows.Length > 0 AndAlso nFldLenBefore < 4)

				If bExecute Then
					If g_nDatabaseType = DatabaseType.Access Then
						strSQL = "ALTER TABLE MLG005T ALTER COLUMN BkgVatCode TEXT(4);"
					ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
						strSQL = "ALTER TABLE dbo.MLG005T ALTER COLUMN BkgVatCode [NVARCHAR](4)"
					End If
					BLLDF.ExecuteSQL(1, strSQL)
				End If
			End If

			check21 = True
		Catch ex As Exception
		End Try

	End Function


	''' <summary>
	''' Same widening rule as check21, applied to MLG005.BkgVatCode: the column is altered only when
	''' it exists and is shorter than 4.
	''' </summary>
	Private Function check20() As Boolean

		Dim dvData As DataView = Nothing
		Dim strSQL As String
		Dim nFldLenBefore As Short
		Dim bExecute As Boolean

		strSQL = String.Empty
		check20 = False

		Try

			Dim FoundRows() As DataRow
			FoundRows = SchemaTableT.Select("TABLE_NAME = 'MLG005'")
			If FoundRows.Length > 0 Then
				FoundRows = SchemaTableT.Select("TABLE_NAME = 'MLG005' AND COLUMN_NAME = 'BkgVatCode'")
				If FoundRows.Length > 0 Then
					nFldLenBefore = FoundRows(0)("CHARACTER_MAXIMUM_LENGTH")
				End If
				bExecute = (FoundRows.Length > 0 AndAlso nFldLenBefore < 4)

				If bExecute Then

					If g_nDatabaseType = DatabaseType.Access Then
						strSQL = "ALTER TABLE MLG005 ALTER COLUMN BkgVatCode TEXT(4);"
					ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
						strSQL = "ALTER TABLE dbo.MLG005 ALTER COLUMN BkgVatCode [NVARCHAR](4)"
					End If

					BLLDF.ExecuteSQL(1, strSQL)

				End If
			End If

			check20 = True
		Catch ex As Exception
		End Try

	End Function

	''' <summary>
	''' Widens Chart of Accounts.Vatcat to 4 characters when it exists and is shorter. The bracketed
	''' table name is needed because the name contains spaces.
	''' </summary>
	Private Function Check31() As Boolean

		Dim strSQL As String
		Dim dvData As DataView = Nothing
		Dim nFldLenBefore As Short
		Dim bExecute As Boolean

		strSQL = String.Empty
		Check31 = False
		Try

			Dim FoundRows() As DataRow
			FoundRows = SchemaTableT.Select("TABLE_NAME = 'Chart of Accounts'")
			If FoundRows.Length > 0 Then
				FoundRows = SchemaTableT.Select("TABLE_NAME = 'Chart of Accounts' AND COLUMN_NAME = 'Vatcat'")
				If FoundRows.Length > 0 Then
					nFldLenBefore = FoundRows(0)("CHARACTER_MAXIMUM_LENGTH")
				End If
				bExecute = (FoundRows.Length > 0 AndAlso nFldLenBefore < 4)

				If bExecute Then

					If g_nDatabaseType = DatabaseType.Access Then
						strSQL = "ALTER TABLE [Chart of Accounts] ALTER COLUMN Vatcat TEXT(4);"
					ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
						strSQL = "ALTER TABLE dbo.[Chart of Accounts] ALTER COLUMN Vatcat [NVARCHAR](4)"
					End If

					BLLDF.ExecuteSQL(1, strSQL)

				End If
			End If

			Check31 = True
		Catch ex As Exception
		End Try

	End Function


	''' <summary>
	''' Widens MLG001.Chavatcat to 4 characters under the same exists-and-shorter-than-4 rule.
	''' </summary>
	Private Function Check30() As Boolean

		Dim strSQL As String
		Dim dvData As DataView = Nothing
		Dim nFldLenBefore As Short
		Dim bExecute As Boolean

		strSQL = String.Empty
		Check30 = False
		Try

			Dim FoundRows() As DataRow
			FoundRows = SchemaTableT.Select("TABLE_NAME = 'MLG001'")
			If FoundRows.Length > 0 Then
				FoundRows = SchemaTableT.Select("TABLE_NAME = 'MLG001' AND COLUMN_NAME = 'Chavatcat'")
				If FoundRows.Length > 0 Then
					nFldLenBefore = FoundRows(0)("CHARACTER_MAXIMUM_LENGTH")
				End If
				bExecute = (FoundRows.Length > 0 AndAlso nFldLenBefore < 4)

				If bExecute Then

					If g_nDatabaseType = DatabaseType.Access Then
						strSQL = "ALTER TABLE MLG001 ALTER COLUMN Chavatcat TEXT(4);"
					ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
						strSQL = "ALTER TABLE dbo.MLG001 ALTER COLUMN Chavatcat [NVARCHAR](4)"
					End If

					BLLDF.ExecuteSQL(1, strSQL)

				End If
			End If

			Check30 = True
		Catch ex As Exception
		End Try

	End Function

	''' <summary>
	''' Widens MLG004.Vatcat to 4 characters under the same exists-and-shorter-than-4 rule.
	''' </summary>
	Private Function Check29() As Boolean

		Dim strSQL As String
		Dim dvData As DataView = Nothing
		Dim nFldLenBefore As Short
		Dim bExecute As Boolean

		strSQL = String.Empty
		Check29 = False
		Try

			Dim FoundRows() As DataRow
			FoundRows = SchemaTableT.Select("TABLE_NAME = 'MLG004'")
			If FoundRows.Length > 0 Then
				FoundRows = SchemaTableT.Select("TABLE_NAME = 'MLG004' AND COLUMN_NAME = 'Vatcat'")
				If FoundRows.Length > 0 Then
					nFldLenBefore = FoundRows(0)("CHARACTER_MAXIMUM_LENGTH")
				End If
				bExecute = (FoundRows.Length > 0 AndAlso nFldLenBefore < 4)

				If bExecute Then

					If g_nDatabaseType = DatabaseType.Access Then
						strSQL = "ALTER TABLE MLG004 ALTER COLUMN Vatcat TEXT(4);"
					ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
						strSQL = "ALTER TABLE dbo.MLG004 ALTER COLUMN Vatcat [NVARCHAR](4)"
					End If

					BLLDF.ExecuteSQL(1, strSQL)

				End If
			End If

			Check29 = True
		Catch ex As Exception
		End Try

	End Function
	''' <summary>
	''' Marks the origin of postings by who entered them: 'nt A/P' rows get BkgOrigin 3 and 'nt A/R'
	''' rows get 0. Rows with any other Entered By value are left alone.
	''' </summary>
	Private Function check13() As Boolean

		Dim strSQL As String


		Try

			' Each table is checked on its own, so a database that has only one of MLG005T and
			' MLG005 is still updated. BkgOrigin must already exist, or the update throws and the
			' function returns False.
			If BLLDF.TableExists(1, "MLG005T") Then
				strSQL = "UPDATE MLG005T  SET MLG005T.BkgOrigin = 3 WHERE (((MLG005T.[Entered By])='nt A/P'));"
				BLLDF.ExecuteSQL(1, strSQL)
				strSQL = "UPDATE MLG005T  SET MLG005T.BkgOrigin = 0 WHERE (((MLG005T.[Entered By])='nt A/R'));"
				BLLDF.ExecuteSQL(1, strSQL)
			End If


			If BLLDF.TableExists(1, "MLG005") Then

				strSQL = "UPDATE MLG005  SET MLG005.BkgOrigin = 3 WHERE (((MLG005.[Entered By])='nt A/P'));"
				BLLDF.ExecuteSQL(1, strSQL)
				strSQL = "UPDATE MLG005  SET MLG005.BkgOrigin = 0 WHERE (((MLG005.[Entered By])='nt A/R'));"
				BLLDF.ExecuteSQL(1, strSQL)

			End If

			check13 = True
		Catch ex As Exception
		End Try

	End Function


	''' <summary>
	''' Replaces null CurExchGrp values in MLF010 with an empty string, so the column holds no nulls
	''' after this step.
	''' </summary>
	Private Function check11() As Boolean


		Dim strSQL As String


		Try

			If BLLDF.TableExists(1, "MLF010") Then

				strSQL = "UPDATE MLF010 SET MLF010.CurExchGrp = '' WHERE (([MLF010].[CurExchGrp] Is Null));"

				BLLDF.ExecuteSQL(1, strSQL)
			End If

			check11 = True
		Catch ex As Exception
		End Try

	End Function


	''' <summary>
	''' Adds the integer column BkgOrigin to MLG005T and MLG005, each only if that table exists and
	''' lacks the column. It uses LONG on Access and INT on SQL Server.
	''' </summary>
	Private Function check8() As Boolean

		Dim strSQL As String
		Dim bExecute As Boolean

		strSQL = String.Empty
		check8 = False

		Try

			Dim FoundRows() As DataRow
			FoundRows = SchemaTableT.Select("TABLE_NAME = 'MLG005T'")
			If FoundRows.Length > 0 Then
				FoundRows = SchemaTableT.Select("TABLE_NAME = 'MLG005T' AND COLUMN_NAME = 'BkgOrigin'")
				bExecute = (FoundRows.Length <= 0)

				strSQL = ""
				If bExecute Then
					If g_nDatabaseType = DatabaseType.Access Then
						strSQL = "ALTER TABLE MLG005T ADD COLUMN BkgOrigin LONG;"
					ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
						strSQL = "ALTER TABLE dbo.MLG005T ADD BkgOrigin INT"
					End If
					BLLDF.ExecuteSQL(1, strSQL)
				End If
			End If

			' The second table is checked independently of the first, so a database with only
			' MLG005 still gets the column.
			FoundRows = SchemaTableT.Select("TABLE_NAME = 'MLG005'")
			If FoundRows.Length > 0 Then
				FoundRows = SchemaTableT.Select("TABLE_NAME = 'MLG005' AND COLUMN_NAME = 'BkgOrigin'")
				bExecute = (FoundRows.Length <= 0)

				strSQL = ""
				If bExecute Then

					If g_nDatabaseType = DatabaseType.Access Then
						strSQL = "ALTER TABLE MLG005 ADD COLUMN BkgOrigin LONG;"
					ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
						strSQL = "ALTER TABLE dbo.MLG005 ADD BkgOrigin INT"
					End If

					BLLDF.ExecuteSQL(1, strSQL)

				End If
			End If

			check8 = True
		Catch ex As Exception
		End Try

	End Function

	''' <summary>
	''' Adds the 3-character column VATKZ to MLG004 when the table exists and the column does not.
	''' </summary>
	Private Function check7() As Boolean

		Dim strSQL As String
		Dim dvData As DataView = Nothing
		Dim bExecute As Boolean

		strSQL = String.Empty
		check7 = False
		Try

			Dim FoundRows() As DataRow
			FoundRows = SchemaTableT.Select("TABLE_NAME = 'MLG004'")
			If FoundRows.Length > 0 Then
				FoundRows = SchemaTableT.Select("TABLE_NAME = 'MLG004' AND COLUMN_NAME = 'VATKZ'")
				bExecute = (FoundRows.Length <= 0)

				strSQL = ""
				' Err.Clear resets the legacy Err object only. Exceptions from ExecuteSQL still go
				' to the Catch.
				Err.Clear()
				If bExecute Then

					If g_nDatabaseType = DatabaseType.Access Then
						strSQL = "ALTER TABLE MLG004 ADD COLUMN VATKZ TEXT(3);"
					ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
						strSQL = "ALTER TABLE dbo.MLG004 ADD VATKZ [NVARCHAR](3)"
					End If

					BLLDF.ExecuteSQL(1, strSQL)
					Err.Clear()

				End If
			End If
			check7 = True
		Catch ex As Exception
		End Try

	End Function

	''' <summary>
	''' Adds four foreign-currency account columns to MLG001: a flag, a currency code, a default
	''' group and a settlement account.
	''' </summary>
	Private Function check6() As Boolean

		Dim strSQL As String
		Dim dvData As DataView = Nothing
		Dim bExecute As Boolean

		strSQL = String.Empty
		check6 = False
		Try

			Dim FoundRows() As DataRow
			FoundRows = SchemaTableT.Select("TABLE_NAME = 'MLG001'")
			If FoundRows.Length > 0 Then
				FoundRows = SchemaTableT.Select("TABLE_NAME = 'MLG001' AND COLUMN_NAME = 'ChaAllowFC'")
				' Only ChaAllowFC is tested. When it exists, none of the four columns is added,
				' even if one of the other three is missing.
				bExecute = (FoundRows.Length <= 0)


				If bExecute Then

					If g_nDatabaseType = DatabaseType.Access Then
						strSQL = "ALTER TABLE MLG001 ADD COLUMN ChaAllowFC BOOLEAN;"
					ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
						strSQL = "ALTER TABLE dbo.MLG001 ADD ChaAllowFC BIT"
					End If

					' The four ALTERs run in a fixed order. If one throws, the later ones are
					' skipped, and those columns stay missing until the step runs again with
					' ChaAllowFC absent.
					BLLDF.ExecuteSQL(1, strSQL)
					Err.Clear()

					If g_nDatabaseType = DatabaseType.Access Then
						strSQL = "ALTER TABLE MLG001 ADD COLUMN ChaFCCode TEXT(3);"
					ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
						strSQL = "ALTER TABLE dbo.MLG001 ADD ChaFCCode [NVARCHAR](3)"
					End If

					BLLDF.ExecuteSQL(1, strSQL)
					Err.Clear()

					If g_nDatabaseType = DatabaseType.Access Then
						strSQL = "ALTER TABLE MLG001 ADD COLUMN ChaDefaultGrp TEXT(3);"
					ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
						strSQL = "ALTER TABLE dbo.MLG001 ADD ChaDefaultGrp [NVARCHAR](3)"
					End If

					BLLDF.ExecuteSQL(1, strSQL)
					Err.Clear()

					If g_nDatabaseType = DatabaseType.Access Then
						strSQL = "ALTER TABLE MLG001 ADD COLUMN ChaSettAcct TEXT(10);"
					ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
						strSQL = "ALTER TABLE dbo.MLG001 ADD ChaSettAcct [NVARCHAR](10)"
					End If

					BLLDF.ExecuteSQL(1, strSQL)
					Err.Clear()

				End If
			End If
			check6 = True
		Catch ex As Exception
		End Try

	End Function

	''' <summary>
	''' Adds ten posting columns to MLG005T and then to MLG005. These cover foreign currency amount
	''' and rate, VAT base, code, percent and flags, origin, and paid status.
	''' </summary>
	Private Function check5() As Boolean

		Dim strSQL As String
		Dim bExecute As Boolean

		strSQL = String.Empty
		check5 = False
		Try

			Dim FoundRows() As DataRow
			FoundRows = SchemaTableT.Select("TABLE_NAME = 'MLG005T'")
			If FoundRows.Length > 0 Then
				FoundRows = SchemaTableT.Select("TABLE_NAME = 'MLG005T' AND COLUMN_NAME = 'BkgFCCode'")
				' BkgFCCode alone gates the whole block of ten, so a table that already has it
				' gets none of them.
				bExecute = (FoundRows.Length <= 0)

				If bExecute Then
					If g_nDatabaseType = DatabaseType.Access Then
						strSQL = "ALTER TABLE MLG005T ADD COLUMN BkgFCCode TEXT(3);"
					ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
						strSQL = "ALTER TABLE dbo.MLG005T ADD BkgFCCode [NVARCHAR](3)"
					End If

					BLLDF.ExecuteSQL(1, strSQL)
					Err.Clear()

					If g_nDatabaseType = DatabaseType.Access Then
						strSQL = "ALTER TABLE MLG005T ADD COLUMN BkgFCAmount DOUBLE;"
					ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
						strSQL = "ALTER TABLE dbo.MLG005T ADD BkgFCAmount FLOAT"
					End If

					BLLDF.ExecuteSQL(1, strSQL)
					Err.Clear()

					If g_nDatabaseType = DatabaseType.Access Then
						strSQL = "ALTER TABLE MLG005T ADD COLUMN BkgExchRate DOUBLE;"
					ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
						strSQL = "ALTER TABLE dbo.MLG005T ADD BkgExchRate FLOAT"
					End If

					BLLDF.ExecuteSQL(1, strSQL)
					Err.Clear()

					If g_nDatabaseType = DatabaseType.Access Then
						strSQL = "ALTER TABLE MLG005T ADD COLUMN BkgVATBase DOUBLE;"
					ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
						strSQL = "ALTER TABLE dbo.MLG005T ADD BkgVATBase FLOAT"
					End If

					BLLDF.ExecuteSQL(1, strSQL)
					Err.Clear()

					If g_nDatabaseType = DatabaseType.Access Then
						strSQL = "ALTER TABLE MLG005T ADD COLUMN BkgVATCode TEXT(4);"
					ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
						strSQL = "ALTER TABLE dbo.MLG005T ADD BkgVATCode [NVARCHAR](4)"
					End If

					BLLDF.ExecuteSQL(1, strSQL)
					Err.Clear()

					If g_nDatabaseType = DatabaseType.Access Then
						strSQL = "ALTER TABLE MLG005T ADD COLUMN BkgVATPercent DOUBLE;"
					ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
						strSQL = "ALTER TABLE dbo.MLG005T ADD BkgVATPercent FLOAT"
					End If

					BLLDF.ExecuteSQL(1, strSQL)
					Err.Clear()

					If g_nDatabaseType = DatabaseType.Access Then
						strSQL = "ALTER TABLE MLG005T ADD COLUMN BkgVATIncl BOOLEAN;"
					ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
						strSQL = "ALTER TABLE dbo.MLG005T ADD BkgVATIncl BIT"
					End If

					BLLDF.ExecuteSQL(1, strSQL)
					Err.Clear()

					If g_nDatabaseType = DatabaseType.Access Then
						strSQL = "ALTER TABLE MLG005T ADD COLUMN BkgVATFixed BOOLEAN;"
					ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
						strSQL = "ALTER TABLE dbo.MLG005T ADD BkgVATFixed BIT"
					End If

					BLLDF.ExecuteSQL(1, strSQL)
					Err.Clear()

					' BkgOrigin is in this list as well as in check8, so both steps can try to add
					' it to the same table.
					If g_nDatabaseType = DatabaseType.Access Then
						strSQL = "ALTER TABLE MLG005T ADD COLUMN BkgOrigin LONG;"
					ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
						strSQL = "ALTER TABLE dbo.MLG005T ADD BkgOrigin INT"
					End If

					BLLDF.ExecuteSQL(1, strSQL)
					Err.Clear()

					If g_nDatabaseType = DatabaseType.Access Then
						strSQL = "ALTER TABLE MLG005T ADD COLUMN BkgVATPaid BOOLEAN;"
					ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
						strSQL = "ALTER TABLE dbo.MLG005T ADD BkgVATPaid BIT"
					End If

					BLLDF.ExecuteSQL(1, strSQL)
					Err.Clear()
				End If
			End If

			' MLG005 gets the same ten columns as MLG005T, checked against its own BkgFCCode, so
			' the two posting tables keep matching columns.
			FoundRows = SchemaTableT.Select("TABLE_NAME = 'MLG005'")
			If FoundRows.Length > 0 Then
				FoundRows = SchemaTableT.Select("TABLE_NAME = 'MLG005' AND COLUMN_NAME = 'BkgFCCode'")
				bExecute = (FoundRows.Length <= 0)

				If bExecute Then
					If g_nDatabaseType = DatabaseType.Access Then
						strSQL = "ALTER TABLE MLG005 ADD COLUMN BkgFCCode TEXT(3);"
					ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
						strSQL = "ALTER TABLE dbo.MLG005 ADD BkgFCCode [NVARCHAR](3)"
					End If

					BLLDF.ExecuteSQL(1, strSQL)
					Err.Clear()

					If g_nDatabaseType = DatabaseType.Access Then
						strSQL = "ALTER TABLE MLG005 ADD COLUMN BkgFCAmount DOUBLE;"
					ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
						strSQL = "ALTER TABLE dbo.MLG005 ADD BkgFCAmount FLOAT"
					End If

					BLLDF.ExecuteSQL(1, strSQL)
					Err.Clear()

					If g_nDatabaseType = DatabaseType.Access Then
						strSQL = "ALTER TABLE MLG005 ADD COLUMN BkgExchRate DOUBLE;"
					ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
						strSQL = "ALTER TABLE dbo.MLG005 ADD BkgExchRate FLOAT"
					End If

					BLLDF.ExecuteSQL(1, strSQL)
					Err.Clear()

					If g_nDatabaseType = DatabaseType.Access Then
						strSQL = "ALTER TABLE MLG005 ADD COLUMN BkgVATBase DOUBLE;"
					ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
						strSQL = "ALTER TABLE dbo.MLG005 ADD BkgVATBase FLOAT"
					End If

					BLLDF.ExecuteSQL(1, strSQL)
					Err.Clear()

					If g_nDatabaseType = DatabaseType.Access Then
						strSQL = "ALTER TABLE MLG005 ADD COLUMN BkgVATCode TEXT(4);"
					ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
						strSQL = "ALTER TABLE dbo.MLG005 ADD BkgVATCode [NVARCHAR](4)"
					End If

					BLLDF.ExecuteSQL(1, strSQL)
					Err.Clear()

					If g_nDatabaseType = DatabaseType.Access Then
						strSQL = "ALTER TABLE MLG005 ADD COLUMN BkgVATPercent DOUBLE;"
					ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
						strSQL = "ALTER TABLE dbo.MLG005 ADD BkgVATPercent FLOAT"
					End If

					BLLDF.ExecuteSQL(1, strSQL)
					Err.Clear()

					If g_nDatabaseType = DatabaseType.Access Then
						strSQL = "ALTER TABLE MLG005 ADD COLUMN BkgVATIncl BOOLEAN;"
					ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
						strSQL = "ALTER TABLE dbo.MLG005 ADD BkgVATIncl BIT"
					End If

					BLLDF.ExecuteSQL(1, strSQL)
					Err.Clear()

					If g_nDatabaseType = DatabaseType.Access Then
						strSQL = "ALTER TABLE MLG005 ADD COLUMN BkgVATFixed BOOLEAN;"
					ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
						strSQL = "ALTER TABLE dbo.MLG005 ADD BkgVATFixed BIT"
					End If

					BLLDF.ExecuteSQL(1, strSQL)
					Err.Clear()

					If g_nDatabaseType = DatabaseType.Access Then
						strSQL = "ALTER TABLE MLG005 ADD COLUMN BkgOrigin LONG;"
					ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
						strSQL = "ALTER TABLE dbo.MLG005 ADD BkgOrigin INT"
					End If

					BLLDF.ExecuteSQL(1, strSQL)
					Err.Clear()

					If g_nDatabaseType = DatabaseType.Access Then
						strSQL = "ALTER TABLE MLG005 ADD COLUMN BkgVATPaid BOOLEAN;"
					ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
						strSQL = "ALTER TABLE dbo.MLG005 ADD BkgVATPaid BIT"
					End If

					BLLDF.ExecuteSQL(1, strSQL)
					Err.Clear()

				End If
			End If

			check5 = True
		Catch ex As Exception
		End Try

	End Function

	''' <summary>
	''' Copies postings from the staging table Temp MLG005T into MLG005, keeping only rows with a
	''' nonzero debit or credit.
	''' </summary>
	Private Function check4() As Boolean

		Dim strSQL As String
		Try
			If BLLDF.TableExists(1, "Temp MLG005T") Then

				' The insert has no column list, so the columns of Temp MLG005T must match MLG005
				' in number and order. A row with debit 0 and credit 50 is copied, and one with
				' both 0 is not. DISTINCTROW is Access SQL.
				strSQL = "INSERT INTO MLG005 SELECT DISTINCTROW [Temp MLG005T].* FROM [Temp MLG005T] WHERE (([Temp MLG005T].BkgamountDebit<>0)) OR (([Temp MLG005T].BkgamountCredit<>0));"
				BLLDF.ExecuteSQL(1, strSQL)

			End If

			check4 = True
		Catch ex As Exception
		End Try

	End Function

	''' <summary>
	''' Moves the placeholder account 'DIV' from Bkgacctnum to BkgacctnumOpp in both posting tables.
	''' For example, 'DIV' and '1020' become '1020' and 'DIV'.
	''' </summary>
	Private Function Check2() As Boolean
		Dim strSQL As String


		Try


			strSQL = "UPDATE MLG005T SET MLG005T.Bkgacctnum = [BkgacctnumOpp], MLG005T.BkgacctnumOpp = 'DIV' WHERE (((MLG005T.Bkgacctnum)='DIV'));"
			' There is no table-existence check here. If MLG005T is missing, the first statement
			' throws, MLG005 is not updated, and the function returns False.
			BLLDF.ExecuteSQL(1, strSQL)
			strSQL = "UPDATE MLG005 SET MLG005.Bkgacctnum = [BkgacctnumOpp], MLG005.BkgacctnumOpp = 'DIV' WHERE (((MLG005.Bkgacctnum)='DIV'));"
			BLLDF.ExecuteSQL(1, strSQL)

			Check2 = True
		Catch ex As Exception
		End Try

	End Function


#End Region

End Class
