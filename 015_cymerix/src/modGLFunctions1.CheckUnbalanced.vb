' Checks whether the vouchers posted in a date range balance, and builds the insert SQL used for
' year-end temp tables. CheckUnbalanced picks a path from g_nDatabaseType: the value 1 takes the
' SQL Server path with session "#" temp tables and CONVERT style 101, and any other value takes
' the Access path with named temp tables and #mm/dd/yyyy# literals. Both paths sum debit and
' credit per voucher and transaction number from MLG005T (Source 0) and MLG005 (Source 1). Groups
' whose totals differ by 0.01 or more make the result False, and a checkbox on frmYearEndBalance
' decides whether a Crystal report of their ledger lines is shown.
Option Compare Text
Option Strict Off
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine

Partial Module modGLFunctions1

	''' <summary>
	''' Returns an INSERT that fills sTempCusSupName with one row per account, summing debit, credit
	''' and foreign-currency amounts. Only accounts whose MLG001 ChaType is '1' or '2' count, and
	''' only entries strictly before dToDate. The SQL is returned, not run, and an exception returns
	''' whatever was built so far, at first an empty string.
	''' </summary>
	Private Function GetTempBalance1SQL_YearEnd(ByVal sTempCusSupName As String, ByVal dToDate As Date) As String

		Dim sSQL As String = String.Empty
		Dim sDateUS As String

		Try
			' The escaped slash keeps "/" whatever the culture's date separator is, so 5 March
			' formats as 03/05 followed by the four-digit year, which suits both CONVERT style 101
			' and Access # literals.
			sDateUS = Format(dToDate, "MM\/dd\/yyyy")

			Dim sSource As String
			Dim sDateExpr As String
			If g_nDatabaseType = 1 Then
				sSource = "dbo.MLG005"
				sDateExpr = "CONVERT(DATETIME,'" & sDateUS & "',101)"
			Else
				sSource = "MLG005"
				sDateExpr = "#" & sDateUS & "#"
			End If

			'Balance for 1 cus/sup
			sSQL = "INSERT INTO " & sTempCusSupName & " ( Bkgacctnum, " & _
				"SumOfSumOfBkgamountDebit, " & _
				"SumOfSumOfBkgamountCredit, " & _
				"SumOfSumOfBkgFCAmount) " & _
				"SELECT DISTINCT Bkgacctnum, " & _
				"Sum(BkgamountDebit)AS SumOfSumOfBkgamountDebit, " & _
				"Sum(BkgamountCredit) AS SumOfSumOfBkgamountCredit," & _
				"Sum(BkgFCAmount) AS SumOfSumOfBkgFCAmount " & _
				"FROM " & sSource & " INNER JOIN MLG001 " & _
				"ON Bkgacctnum = MLG001.Chanum " & _
				"WHERE ((MLG001.ChaType = '1' Or MLG001.ChaType = '2') " & _
				"And (Bkgentrydate <" & sDateExpr & ")) " & _
				"GROUP BY Bkgacctnum;"
		Catch ex As Exception
		Finally
			GetTempBalance1SQL_YearEnd = sSQL
		End Try

	End Function

	''' <summary>
	''' Returns an INSERT that copies every MLG005 ledger line with an entry date from sDate1 to
	''' sDate2 into sTempCusSupName, ordered by entry date and voucher. The dates are put in as
	''' given, so callers must pass mm/dd/yyyy text. Between includes both ends.
	''' </summary>
	Private Function CreateTempLedgerSQL_YearEnd(ByVal sTempCusSupName As String, ByVal sDate1 As String, ByVal sDate2 As String) As String

		Dim sSQL As String = String.Empty

		Try
			Dim sSource As String

			If g_nDatabaseType = 1 Then
				sSource = "dbo.MLG005"
			Else
				sSource = "MLG005"
			End If

			' The column list here and the SELECT list below are matched by position, so a column
			' added to one must be added to the other in the same place.
			sSQL = "INSERT INTO " & sTempCusSupName & " ( Bkgacctnum, " & "Bkgentrydate, Bkgvoudate, " & "BkgamountDebit, BkgamountCredit, " & "Bkgvoucher, Bkgvouchergr, "

			sSQL = sSQL & "BkgacctnumOpp, Bkgtext, BkgFCCode, BkgFCAmount, "

			sSQL = sSQL & "BkgExchRate, BkgVATCode, BkgTranNr, Bkgtext1 ) " & _
				"SELECT Bkgacctnum, " & _
				sSource & ".Bkgentrydate, Bkgvoudate, " & _
				sSource & ".BkgamountDebit, BkgamountCredit, " & _
				sSource & ".Bkgvoucher, Bkgvouchergr, " & _
				sSource & ".BkgacctnumOpp, Bkgtext, " & _
				sSource & ".BkgFCCode, BkgFCAmount, " & _
				sSource & ".BkgExchRate, BkgVATCode, " & _
				sSource & ".BkgTranNr, " & _
				sSource & ".Bkgtext1 "

			sSQL = sSQL & "FROM " & sSource & " "

			If g_nDatabaseType = 1 Then

				sSQL = sSQL & "WHERE (Bkgentrydate Between CONVERT(DATETIME,'" & _
				sDate1 & "',101) AND CONVERT(DATETIME,'" & _
				sDate2 & "',101)) ORDER BY Bkgentrydate, Bkgvoucher"

			Else
				sSQL = sSQL & "WHERE (Bkgentrydate Between #" & _
				sDate1 & "# AND #" & _
				sDate2 & "#) ORDER BY Bkgentrydate, Bkgvoucher"
			End If

			sSQL = sSQL & ";"
		Catch ex As Exception
		Finally
			CreateTempLedgerSQL_YearEnd = sSQL
		End Try

	End Function

	''' <summary>
	''' Returns True when no unbalanced voucher is found. An exception from either path is swallowed
	''' and leaves the result at its default, False.
	''' </summary>
	Private Function CheckUnbalanced(ByVal dWhatDate1 As System.DateTime, ByVal dWhatDate2 As Date) As Boolean

		Dim bBalanced As Boolean

		Try
			Select Case g_nDatabaseType
				Case 1
					bBalanced = CheckUnbalanced_SQL(dWhatDate1, dWhatDate2)
				Case Else
					bBalanced = CheckUnbalanced_Access(dWhatDate1, dWhatDate2)
			End Select

			CheckUnbalanced = bBalanced
		Catch ex As Exception
		End Try

	End Function

	''' <summary>
	''' Access version. It builds three named temp tables in turn: voucher sums, unbalanced sums and
	''' ledger lines. It returns False as soon as any unbalanced group exists, whether or not the
	''' report is shown.
	''' </summary>
	Private Function CheckUnbalanced_Access(ByVal dWhatDate1 As System.DateTime, ByVal dWhatDate2 As Date) As Boolean

		Dim sTableName11 As String = "Unbal1"


		Dim sTableName12 As String = "Unbal2"

		Dim sTableName31 As String = "Unbal3" 'name for Temp
		Const iReportNo As Short = 1
		Dim sReportFile As String
		Dim VBCrystal As New ReportDocument

		Dim sTempStr As String
		Dim sSQL As String

		Dim tempCrystalTable As New DataTable
		Dim GLdsXSD As New GLXSD

		Dim roTempCrystal As FormulaFieldDefinition

		Dim rs As New DataView
		Dim rs2 As New DataView

		Dim sFormula As String
		Dim sIDCode As String
		Dim sHeading As String
		Dim bFound As Boolean

		Try
			Dim bPrintFlg As Boolean = True
			Dim bBalanced As Boolean = True

			' CreateTemporaryTable returns the name actually used, so every later statement must
			' use these returned names, not the literals above.
			sTableName11 = CreateTemporaryTable(sTableName11, 7, "")
			sTableName12 = CreateTemporaryTable(sTableName12, 7, "")
			sTableName31 = CreateTemporaryTable(sTableName31, 7, "")

			' SELECT INTO creates the first table from MLG005T. Rows are tagged Source 0, and
			' voucher 0 is dropped by HAVING.
			sSQL = "SELECT DISTINCTROW MLG005T.Bkgvoucher," & _
			" Sum(MLG005T.BkgamountDebit) AS SumOfBkgamountDebit," & _
			" Sum(MLG005T.BkgamountCredit) AS SumOfBkgamountCredit," & _
			" MLG005T.BkgTranNr, 0 AS Source" & _
			" INTO [" & sTableName11 & "]" & _
			" From MLG005T" & _
			" WHERE (((MLG005T.Bkgentrydate) Between #" & _
			Format(dWhatDate1, "MM\/dd\/yyyy") & "# And #" & _
			Format(dWhatDate2, "MM\/dd\/yyyy") & "#))" & _
			" GROUP BY MLG005T.Bkgvoucher, MLG005T.BkgTranNr, 0" & _
			" Having (((MLG005T.Bkgvoucher) <> 0))" & _
			" ORDER BY MLG005T.Bkgvoucher, MLG005T.BkgTranNr;"
			BLLDF.ExecuteSQL(1, sSQL)

			'Append Workedon year data
			sSQL = "INSERT INTO [" & sTableName11 & "] ( " & _
			"Bkgvoucher, SumOfBkgamountDebit, SumOfBkgamountCredit, BkgTranNr, Source ) " & _
			"SELECT DISTINCTROW MLG005.Bkgvoucher," & _
			" Sum(MLG005.BkgamountDebit) AS SumOfBkgamountDebit," & _
			" Sum(MLG005.BkgamountCredit) AS SumOfBkgamountCredit," & _
			" MLG005.BkgTranNr, 1 AS Source" & _
			" From MLG005" & _
			" WHERE (((MLG005.Bkgentrydate) Between #" & _
			Format(dWhatDate1, "MM\/dd\/yyyy") & "# And #" & _
			Format(dWhatDate2, "MM\/dd\/yyyy") & "#))" & _
			" GROUP BY MLG005.Bkgvoucher, MLG005.BkgTranNr, 1" & _
			" Having (((MLG005.Bkgvoucher) <> 0))" & _
			"ORDER BY MLG005.Bkgvoucher, MLG005.BkgTranNr;"
			BLLDF.ExecuteSQL(1, sSQL)

			' Keeps groups whose debit and credit differ by at least 0.01. Debit 100.00 and credit
			' 99.98 is kept, while a gap of 0.005 is treated as balanced.
			sSQL = "SELECT DISTINCTROW [" & sTableName11 & "].Bkgvoucher," & _
						 " [" & sTableName11 & "].BkgTranNr," & _
						 " [" & sTableName11 & "].SumOfBkgamountDebit," & _
						 " [" & sTableName11 & "].SumOfBkgamountCredit," & _
						 " [" & sTableName11 & "].Source" & _
				" INTO [" & sTableName12 & "]" & _
				" From [" & sTableName11 & "]" & _
				" WHERE (((Abs(([SumOfBkgamountDebit]-[SumOfBkgamountCredit])))>=0.01));"
			BLLDF.ExecuteSQL(1, sSQL)

			' Any row read back from the second table means at least one voucher does not balance.
			bFound = FindADORecord(0, 1, rs, sTableName12, "", "", "", False)

			If rs.Count > 0 Then

				bBalanced = False

				If frmYearEndBalance.chk4.Checked Then

					' Add ledger info to temp tables

					sSQL = "SELECT MLG005.*, [" & sTableName12 & "].Source" & _
						" INTO [" & sTableName31 & "]" & _
						" FROM [" & sTableName12 & "]" & _
						" INNER JOIN MLG005" & _
						" ON ([" & sTableName12 & "].BkgTranNr = MLG005.BkgTranNr)" & _
						" AND ([" & sTableName12 & "].Bkgvoucher = MLG005.Bkgvoucher);"
					BLLDF.ExecuteSQL(1, sSQL)

					' The INSERT has no column list, so MLG005T.* plus Source must line up by
					' position with the MLG005.* plus Source layout created just above.
					sSQL = "INSERT INTO [" & sTableName31 & "]" & _
					  " SELECT MLG005T.*, [" & sTableName12 & "].Source" & _
					  " FROM [" & sTableName12 & "]" & _
					  " INNER JOIN MLG005T" & _
					  " ON ([" & sTableName12 & "].BkgTranNr = MLG005T.BkgTranNr)" & _
					  " AND ([" & sTableName12 & "].Bkgvoucher= MLG005T.Bkgvoucher);"

					BLLDF.ExecuteSQL(1, sSQL)

					sReportFile = GetReportFilename(42, "GLR")

					VBCrystal.FileName = sReportFile

					' zero report title vars
					Try
						LoadReportArraysUB(0)
						' Formula names starting "Doc" get label text, and names starting "Co" get
						' company values from SendValues. A name shorter than three characters
						' makes Mid throw, and that reaches the message below and exits.
						For Each roTempCrystal In VBCrystal.DataDefinition.FormulaFields


							sFormula = roTempCrystal.Name

							sTempStr = Mid(sFormula, 3, Len(sFormula) - 3)
							sIDCode = Left(sFormula, 14)

							If Left(sFormula, 3) = "Doc" Then
								sHeading = String.Empty
								Select Case sFormula
									Case "Doc_Label_Title"
										sHeading = sReportVars(nReportPtrs(iReportNo), 2)
									Case Else
										Try
											sHeading = ShowReportLabels(sFormula, iReportNo, 3)
											If sHeading Is Nothing Then sHeading = String.Empty
										Catch ex As Exception
											sHeading = vbNullString
										End Try
								End Select

								' An empty heading leaves the report's own formula text unchanged.
								' Non-empty text is passed through CheckForQuote and wrapped in
								' single quotes as a string literal.
								If sHeading.Length > 0 Then roTempCrystal.Text = "'" & F.CheckForQuote(sHeading) & "'"
							ElseIf Left(sFormula, 2) = "Co" Then
								' default company info
								SendValues(roTempCrystal, 3)
							End If
						Next roTempCrystal
					Catch ex As Exception
						MsgBox(g_Messages.ShowMessage(327), MsgBoxStyle.Information, globalvars.g_sAppTitle) 'report error and kill it
						' Leaving here returns False, because the result is only assigned at the
						' end. The Finally block below still closes the report.
						Exit Function
					End Try

					Try

						tempCrystalTable = New DataTable

						sSQL = "SELECT * FROM " & sTableName31 & ""

						tempCrystalTable = BLLDF.ExecuteDataTable(1, sSQL)
						' The name Unbal_3 lets Merge map the rows into the matching table of the
						' GLXSD dataset. MissingSchemaAction.Ignore drops columns that schema
						' lacks.
						tempCrystalTable.TableName = "Unbal_3"
						GLdsXSD.Merge(tempCrystalTable, True, System.Data.MissingSchemaAction.Ignore)
					Catch ex As Exception
					Finally
						tempCrystalTable = Nothing
					End Try

					Try
						VBCrystal.SetDataSource(GLdsXSD)

					Catch ex As Exception
					End Try

					Try
						' bPrintFlg is set True above, so the preview dialog is used.
						If bPrintFlg = True Then
							frmPreview.crview.ReportSource = VBCrystal
							frmPreview.ShowDialog()
							frmPreview.Dispose()
						Else
							VBCrystal.PrintToPrinter(1, False, 0, 0)
						End If
					Catch ex As Exception
						MsgBox(g_Messages.ShowMessage(339), MsgBoxStyle.Information, globalvars.APP_NET_TITLE)
						Exit Function
					Finally
						' Runs whether the preview succeeds or fails.
						g_DataFunctionsDB.DeleteTempTables(globalvars.g_lCompanyNr.ToString & "7")
					End Try

					VBCrystal.Close()
					VBCrystal.Dispose()
					VBCrystal = Nothing

				End If

			End If

			CheckUnbalanced_Access = bBalanced
		Catch ex As Exception
		Finally
			' After the normal report path VBCrystal is already Nothing, so this closes it only
			' when the code left early or skipped the report.
			If VBCrystal IsNot Nothing Then
				VBCrystal.Close()
				VBCrystal.Dispose()
			End If
		End Try

	End Function

	''' <summary>
	''' SQL Server version of the same check, using session temp tables #Unbal1 and #Unbal2. The
	''' result is assigned in Finally, so an Exit Function after the unbalanced test still returns
	''' False.
	''' </summary>
	Private Function CheckUnbalanced_SQL(ByVal dWhatDate1 As System.DateTime, ByVal dWhatDate2 As Date) As Boolean

		Const iReportNo As Short = 1
		Dim bBalanced As Boolean
		Dim sReportFile As String
		Dim VBCrystal As New ReportDocument

		Dim sTempStr As String
		Dim sSQL As String = String.Empty

		Dim rsQuery As New DataView

		Dim tempCrystalTable As New DataTable
		Dim GLdsXSD As New GLXSD

		Dim roTempCrystal As FormulaFieldDefinition

		Dim sFormula As String
		Dim sIDCode As String
		Dim sHeading As String

		Try
			Dim bPrintFlg As Boolean = True
			bBalanced = True

			Select Case g_nDatabaseType
				Case 1
					' Drops tables left by an earlier run on the same session, so SELECT INTO can
					' create them again.
					sSQL = "DROP TABLE #Unbal1 "
					BLLDF.ExecuteSQL(1, sSQL)
					sSQL = "DROP TABLE #Unbal2 "
					BLLDF.ExecuteSQL(1, sSQL)
			End Select
			Dim sDateUS1 As String = String.Empty
			Dim sDateUS2 As String = String.Empty

			Try
				sDateUS1 = Format(dWhatDate1, "MM\/dd\/yyyy")
				sDateUS2 = Format(dWhatDate2, "MM\/dd\/yyyy")
			Catch ex As Exception

			End Try


			sSQL = "SELECT DISTINCT MLG005T.Bkgvoucher, Sum(MLG005T.BkgamountDebit) AS " & _
				"SumOfBkgamountDebit, Sum(MLG005T.BkgamountCredit) AS SumOfBkgamountCredit, " & _
				"MLG005T.BkgTranNr, 0 AS Source INTO #Unbal1 From MLG005T WHERE " & _
				"(Bkgentrydate Between CONVERT(DATETIME,'" & _
				sDateUS1 & "',101) AND CONVERT(DATETIME,'" & _
				sDateUS2 & "',101)) GROUP BY MLG005T.Bkgvoucher, MLG005T.BkgTranNr Having (((MLG005T.Bkgvoucher) " & _
				"<> 0)) " & _
				"ORDER BY MLG005T.Bkgvoucher, MLG005T.BkgTranNr;"
			BLLDF.ExecuteSQL(1, sSQL)

			' Appends MLG005 groups with Source 1. Source is bracketed in the column list.
			sSQL = "INSERT INTO #Unbal1 ( Bkgvoucher, SumOfBkgamountDebit, " & _
				"SumOfBkgamountCredit, " & _
				"BkgTranNr, [Source] ) " & _
				"SELECT DISTINCT Bkgvoucher, Sum(BkgamountDebit) AS " & _
				"SumOfBkgamountDebit, Sum(BkgamountCredit) AS SumOfBkgamountCredit, BkgTranNr, 1 From " & _
				"MLG005 WHERE (Bkgentrydate Between CONVERT(DATETIME,'" & _
				sDateUS1 & "',101) AND CONVERT(DATETIME,'" & _
				sDateUS2 & "',101)) " & _
				"GROUP BY Bkgvoucher, BkgTranNr Having (((Bkgvoucher) <> 0))" & _
				"ORDER BY Bkgvoucher, BkgTranNr;"
			BLLDF.ExecuteSQL(1, sSQL)

			' Uses the same 0.01 threshold as the Access path.
			sSQL = "SELECT * INTO #Unbal2 FROM #Unbal1 Where(((Abs(([SumOfBkgamountDebit] -" & _
				" [SumOfBkgamountCredit]))) >= 0.01)) ORDER BY Bkgvoucher "
			BLLDF.ExecuteSQL(1, sSQL)

			' Joins each unbalanced group to its ledger lines in vw_GL_MLG005wT. The count below
			' is of ledger lines, so a group with no matching line in the view does not make the
			' result False.
			sSQL = "SELECT vw_GL_MLG005wT.*, Source FROM #Unbal2 INNER JOIN vw_GL_MLG005wT" & _
				" ON (#Unbal2.BkgTranNr = vw_GL_MLG005wT.BkgTranNr)" & _
				" AND (#Unbal2.Bkgvoucher = vw_GL_MLG005wT.Bkgvoucher);"

			rsQuery = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

			If rsQuery.Count > 0 Then

				bBalanced = False

				If frmYearEndBalance.chk0.Checked Then
					sReportFile = GetReportFilename(42, "GLR")

					VBCrystal.FileName = sReportFile

					' zero report title vars

					Try

						' Select Case does not fall through, so French, Spanish, German and
						' Estonian run nothing here. English loads the UB arrays, and Swedish
						' clears nReportPtrs before reloading.
						Select Case globalvars.g_nLangNr
							Case eLanguage.ENGLISH_INTL
								LoadReportArraysUB(0)
							Case eLanguage.FRENCH
							Case eLanguage.SPANISH
							Case eLanguage.SWEDISH
								Erase nReportPtrs
								LoadReportArrays1()
							Case eLanguage.GERMAN
							Case eLanguage.ESTONIAN
						End Select

						For Each roTempCrystal In VBCrystal.DataDefinition.FormulaFields

							sFormula = roTempCrystal.Name

							sTempStr = Mid(sFormula, 3, Len(sFormula) - 3)
							sIDCode = Left(sFormula, 14)

							If Left(sFormula, 3) = "Doc" Then
								sHeading = String.Empty
								Select Case sFormula
									Case "Doc_Label_Title"
										' The title comes from the year-end balance slot of
										' sReportVars, indexed directly rather than through
										' nReportPtrs.
										sHeading = sReportVars(eGLVarsMonthly.YEBalance_rep, 2)
									Case Else
										Try
											sHeading = ShowReportLabels(sFormula, iReportNo, 3)
											If sHeading Is Nothing Then sHeading = String.Empty
										Catch ex As Exception
											sHeading = vbNullString
										End Try
								End Select

								If sHeading.Length > 0 Then roTempCrystal.Text = "'" & F.CheckForQuote(sHeading) & "'"
							ElseIf Left(sFormula, 2) = "Co" Then
								' default company info
								SendValues(roTempCrystal, 3)
							End If
						Next roTempCrystal
					Catch ex As Exception
						MsgBox(g_Messages.ShowMessage(327), MsgBoxStyle.Information, globalvars.g_sAppTitle) 'report error and kill it
						Exit Function
					End Try

					Try

						tempCrystalTable = New DataTable


						' sSQL still holds the join text built above when it is passed here.
						tempCrystalTable = BLLDF.ExecuteStoredProcedureData(1, sSQL, Nothing)
						tempCrystalTable.TableName = "Unbal_3"
						GLdsXSD.Merge(tempCrystalTable, True, System.Data.MissingSchemaAction.Ignore)
					Catch ex As Exception
					Finally
						tempCrystalTable = Nothing
					End Try

					Try
						VBCrystal.SetDataSource(GLdsXSD)

					Catch ex As Exception
					End Try

					Try
						If bPrintFlg = True Then
							frmPreview.crview.ReportSource = VBCrystal
							frmPreview.ShowDialog()
							frmPreview.Dispose()
						Else
							VBCrystal.PrintToPrinter(1, False, 0, 0)
						End If
					Catch ex As Exception
						MsgBox(g_Messages.ShowMessage(339), MsgBoxStyle.Information, globalvars.APP_NET_TITLE)
						Exit Function
					Finally
						g_DataFunctionsDB.DeleteTempTables(globalvars.g_lCompanyNr.ToString & "7")
					End Try

					VBCrystal.Close()
					VBCrystal.Dispose()
					VBCrystal = Nothing

				End If

			End If

		Catch ex As Exception
		Finally
			' bBalanced is False here whenever the unbalanced branch was entered, including when
			' it exits early after an error message.
			CheckUnbalanced_SQL = bBalanced
			If VBCrystal IsNot Nothing Then
				VBCrystal.Close()
				VBCrystal.Dispose()
			End If
		End Try

	End Function
End Module
