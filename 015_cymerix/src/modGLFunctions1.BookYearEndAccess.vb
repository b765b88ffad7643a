' Runs the general-ledger year-end close using Access SQL syntax such as # date literals and
' DISTINCTROW. It checks that the year may be closed, verifies vouchers and account balances,
' optionally prints ledger, journal, trial-balance and income-statement reports, and then writes
' the closed-until period into MLG000. Progress shows on frmYearEndBalance, where the step number
' yepTask selects both a busy label and a done checkbox. Each report follows one order: build
' temporary tables, load a Crystal report file, fill its Doc and Co formula fields, merge query
' results into the shared typed dataset GLDBDataSet, print, then dispose. Doc_Flag_Cancel and
' sData1 steer the Finally block, which deletes rows joined to sTblNameO and drops the temporary
' tables. Option Compare Text makes every string comparison here case-insensitive, including the
' formula-name prefix tests and Select Case labels.
Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine

Partial Module modGLFunctions1

	''' <summary>
	''' Returns True only after the year is locked and MLG000 is updated. Every Exit Function path
	''' and every caught exception returns the Boolean default False, so a caller can treat False as
	''' not closed.
	''' </summary>
	Function BookYearEnd_Access() As Boolean

		' oReport starts as an unused document, so the Finally block has something to close on an
		' early exit. That document is disposed at step 8, and each report then builds its own.
		Dim oReport As CrystalDecisions.CrystalReports.Engine.ReportDocument = New CrystalDecisions.CrystalReports.Engine.ReportDocument
		Dim thisTable As DataTable = New DataTable
		Dim dsGLLocal As DataSet = New DataSet("My Dataset")
		Dim Doc_Title As String
		Dim Doc_Continue As Boolean
		Dim Doc_Flag_Cancel As Boolean
		Dim Doc_Account_Start_Date As Date
		Dim Doc_Account_End_Date As Date
		Dim Doc_Window_Start_Text As String
		Dim Doc_Window_End_Text As String
		Dim Doc_End_Date1_3 As String
		Dim sTemp As String
		Dim yepTask As Short
		Dim iChoice As Short

		Dim mySql As String = String.Empty
		Dim Doc_Start_Date As String = String.Empty
		Dim Doc_End_Date As String = String.Empty

		Dim ModsDLedger As String
		Dim ModsDLedger1 As String
		Dim ModsDStartBalance As String
		Dim ModsDStartBalance1 As String

		Dim Doc_SData_Name As String
		Dim Doc_SData_Temp_Name As String
		Dim Doc_SData_Graph_Titel As String

		Dim MyDataView1 As DataView = New DataView
		Dim MyDataView2 As DataView = New DataView
		Dim MyDataView3 As DataView = New DataView
		' One typed dataset is shared by all four reports. Tables merged for an earlier report
		' stay in it when later reports bind to it.
		Dim GLDBDataSet As GLXSD = New GLXSD
		' Starts False, so an exit before any step sets the flag, such as Cancel at the
		' confirmation prompt, takes the MLG005T branch of the cleanup.
		Doc_Flag_Cancel = False

		' sData1 is still empty when the previous-year check exits, so that exit runs no delete at
		' all, only the temp-table drop.
		Dim sData As String = String.Empty
		Dim sData1 As String = String.Empty

		Dim MLG000_Entered_By As String

		Dim Cls_MLG000_Util As quanoNex.CreateutField

		Dim Mlg000_Ret As Boolean

		Try

			' Closing the actual year is refused while the previous year still has unlocked
			' periods. Example: g_nPrevPeriods 12 with g_nPrevLocked 10 stops here; g_nPrevPeriods
			' 0, or 12 locked out of 12, lets it go on.
			If globalVarsGL.g_nActYearCurrent Then
				If globalVarsGL.g_nPrevPeriods <> globalVarsGL.g_nPrevLocked And _
					globalVarsGL.g_nPrevPeriods <> 0 Then
					Doc_Title = g_Messages.ShowMessage(302)
					Beep()
					MsgBox(Doc_Title, MsgBoxStyle.Exclamation)
					DirectCast(frmYearEndBalance.Controls("grp1").Controls("Label1" & CStr(CShort(yepTask) - 5)), Label).Visible = False
					Exit Function
				End If
			End If

			' The year label and date range are copied from the actual or the previous year, and
			' everything after reads only these copies. The same flag later decides which
			' closed-until field is written.
			If globalVarsGL.g_nActYearCurrent Then
				MLG000_Entered_By = globalVarsGL.g_sActYear
				Doc_Account_Start_Date = globalVarsGL.g_dActCalStart
				Doc_Account_End_Date = globalVarsGL.g_dActCalEnd
			Else
				MLG000_Entered_By = globalVarsGL.g_sPrevYear
				Doc_Account_Start_Date = globalVarsGL.g_dPrevCalStart
				Doc_Account_End_Date = globalVarsGL.g_dPrevCalEnd
			End If

			'' Set the dates for the daily report
			Doc_Start_Date = Format(Doc_Account_Start_Date, "MM\/dd\/yyyy")
			Doc_End_Date = Format(Doc_Account_End_Date, "MM\/dd\/yyyy")
			Try
				' The escaped slashes keep a literal / whatever the culture's date separator, and
				' the # delimiters make an Access date literal that is read month first. A
				' day-first culture therefore still yields month/day/year text here.
				sData = "#" & Format(Doc_Account_Start_Date, "MM\/dd\/yyyy") & "#"
				sData1 = "#" & Format(Doc_Account_End_Date, "MM\/dd\/yyyy") & "#"
			Catch ex As Exception

			End Try

			' The window texts use the user's display format and feed report labels and
			' RecalcMLG010. SQL uses the fixed MM/dd/yyyy strings instead.
			Doc_Window_Start_Text = Format(Doc_Account_Start_Date, globalvars.g_sDateFormat)
			Doc_Window_End_Text = Format(Doc_Account_End_Date, globalvars.g_sDateFormat)

			' Step N ticks checkbox chkN and toggles the label named Label1 followed by N-5. So
			' step 5 uses chk5 and Label10, and step 11 uses chk11 and Label16.
			yepTask = 5
			DirectCast(frmYearEndBalance.Controls("grp1").Controls("Label1" & CStr(CShort(yepTask) - 5)), Label).Visible = True

			' A False result from CheckUnbalanced stops the close with only the busy label hidden,
			' leaving Doc_Flag_Cancel False.
			Doc_Continue = CheckUnbalanced(Doc_Account_Start_Date, Doc_Account_End_Date)

			If Doc_Continue = False Then
				Doc_Title = "Unbalanced Vouchers exist.  Please check the report for details. "
				Doc_Title = g_Messages.ShowMessage(394)
				Beep()
				MsgBox(Doc_Title, MsgBoxStyle.Exclamation)
				DirectCast(frmYearEndBalance.Controls("grp1").Controls("Label1" & CStr(CShort(yepTask) - 5)), Label).Visible = False

				Exit Function
			Else
				' On success the step's done checkbox is ticked and its busy label hidden; every
				' later step ends the same way.
				DirectCast(frmYearEndBalance.Controls("grp1").Controls("chk" & CStr(yepTask)), CheckBox).Checked = True
				DirectCast(frmYearEndBalance.Controls("grp1").Controls("Label1" & CStr(CShort(yepTask) - 5)), Label).Visible = False
			End If

			' script7 - Calculation

			yepTask = 6


			Doc_Title = g_Messages.ShowMessage(303)
			' Cancel here returns False without touching the progress controls, and because the
			' flag is still False the cleanup takes the MLG005T branch.
			If MsgBox(Doc_Title, MsgBoxStyle.OkCancel Or MsgBoxStyle.Question) = MsgBoxResult.Cancel Then
				Exit Function
			Else
				DirectCast(frmYearEndBalance.Controls("grp1").Controls("Label1" & CStr(CShort(yepTask) - 5)), Label).Visible = True
			End If

			' bFlagCancel is read straight after TransferTrial. When it is set, the close stops
			' with Doc_Flag_Cancel True, so the cleanup deletes from MLG005.
			TransferTrial("", "", Date.MinValue, False)
			If bFlagCancel Then
				Doc_Title = g_Messages.ShowMessage(350)
				MsgBox(Doc_Title, MsgBoxStyle.Information)
				Doc_Flag_Cancel = True
				Exit Function
			End If

			' The window dates are parsed back from their display text with CDate, so the parse
			' follows the current culture.
			RecalcMLG010(
									CDate(Doc_Window_Start_Text),
										CDate(Doc_Window_End_Text), False)

			Doc_Flag_Cancel = False

			' Step 7 reads MLG010 right after this RecalcMLG010 call, so the two must stay in this
			' order.
			DirectCast(frmYearEndBalance.Controls("grp1").Controls("chk" & CStr(yepTask)), CheckBox).Checked = True
			DirectCast(frmYearEndBalance.Controls("grp1").Controls("Label1" & CStr(CShort(yepTask) - 5)), Label).Visible = False

			yepTask = 7
			DirectCast(frmYearEndBalance.Controls("grp1").Controls("Label1" & CStr(CShort(yepTask) - 5)), Label).Visible = True

			' Sums the MLG010 debit and credit balances of accounts of type 1 or 2 for this year
			' period. Doubled apostrophes keep a ' in the year label from ending the SQL literal.
			mySql = "SELECT DISTINCTROW Sum(MLG010.CharbalDebit) AS SumOfCharbalDebit, "
			mySql = mySql & "Sum(MLG010.CharbalCredit) AS SumOfCharbalCredit "
			mySql = mySql & "FROM MLG001 INNER JOIN MLG010 ON MLG001.Chanum = MLG010.Chanum "
			mySql = mySql & "WHERE ((MLG001.ChaType='1' Or MLG001.ChaType='2') "
			mySql = mySql & " AND (MLG010.ChanumYearperiod='" & Replace(MLG000_Entered_By, "'", "''") & "'));"
			MyDataView1 = BLLDF.ExecuteDataTable(1, mySql).DefaultView

			' An empty result stops the close with message 306 and the cancel flag set.
			If Not (MyDataView1.Count = 0) Then
				If MyDataView1.Count > 0 Then
					Dim Old1 As Double
					Dim Old2 As Double
					' Both sums pass through ReturnRoundedNum with the company currency before
					' they are compared. Any difference left after that stops the close with
					' message 304 and Doc_Flag_Cancel True, which routes the cleanup to MLG005.
					Old1 = g_DataFunctionsDB.ReturnRoundedNum(g_DataFunctions.GetValue(MyDataView1(0)("SumOfCharbalDebit").ToString, False), globalvars.g_sCompanyCurrency)
					Old2 = g_DataFunctionsDB.ReturnRoundedNum(g_DataFunctions.GetValue(MyDataView1(0)("SumOfCharbalCredit").ToString, False), globalvars.g_sCompanyCurrency)

					If Old1 <> Old2 Then
						Doc_Title = g_Messages.ShowMessage(304)
						Beep()
						MsgBox(Doc_Title, MsgBoxStyle.Exclamation)
						DirectCast(frmYearEndBalance.Controls("grp1").Controls("Label1" & CStr(CShort(yepTask) - 5)), Label).Visible = False
						Doc_Flag_Cancel = True
						Exit Function
					End If
				Else
					Doc_Title = g_Messages.ShowMessage(305)
					Beep()
					MsgBox(Doc_Title, MsgBoxStyle.Exclamation)
					DirectCast(frmYearEndBalance.Controls("grp1").Controls("Label1" & CStr(CShort(yepTask) - 5)), Label).Visible = False
					Doc_Flag_Cancel = True
					Exit Function
				End If
			Else
				Doc_Title = g_Messages.ShowMessage(306)
				Beep()
				MsgBox(Doc_Title, MsgBoxStyle.Exclamation)
				DirectCast(frmYearEndBalance.Controls("grp1").Controls("Label1" & CStr(CShort(yepTask) - 5)), Label).Visible = False
				Doc_Flag_Cancel = True
				Exit Function
			End If


			DirectCast(frmYearEndBalance.Controls("grp1").Controls("chk" & CStr(yepTask)), CheckBox).Checked = True
			DirectCast(frmYearEndBalance.Controls("grp1").Controls("Label1" & CStr(CShort(yepTask) - 5)), Label).Visible = False

			yepTask = 8
			' The placeholder document is released here. From now on oReport is Nothing between
			' reports, so the Finally block only closes a report left open when an exception
			' breaks out mid-report.
			oReport.Dispose()
			oReport = Nothing

			' Step 8, the ledger report, runs only when chk1 is ticked; chk2, chk3 and chk4 gate
			' steps 9 to 11 the same way. An unticked box skips its step without ticking the
			' step's done checkbox.
			If frmYearEndBalance.chk1.Checked Then

				DirectCast(frmYearEndBalance.Controls("grp1").Controls("Label1" & CStr(CShort(yepTask) - 5)), Label).Visible = True

				' CreateTemporaryTable returns the table name to use, and the SELECT INTO creates
				' and fills that table with the year's MLG005 postings. The index is on
				' Bkgacctnum, the column the TempLedger1 query joins on.
				ModsDLedger = CreateTemporaryTable("TempLedger", 7, "")
				mySql = "SELECT DISTINCTROW MLG005.Bkgacctnum, MLG005.Bkgentrydate, MLG005.Bkgvoudate, "
				mySql = mySql & "MLG005.BkgamountDebit, MLG005.BkgamountCredit, MLG005.Bkgvoucher, MLG005.Bkgvouchergr, "
				mySql = mySql & "MLG005.BkgacctnumOpp, MLG005.Bkgtext, MLG005.BkgFCCode, "
				mySql = mySql & "MLG005.BkgFCAmount, MLG005.BkgExchRate INTO " & ModsDLedger & " "
				mySql = mySql & "FROM MLG005 WHERE (MLG005.Bkgentrydate Between #" & Doc_Start_Date & _
												"# AND #" & Doc_End_Date & "#) "
				mySql = mySql & "ORDER BY MLG005.Bkgentrydate, MLG005.Bkgvoucher;"
				BLLDF.ExecuteSQL(1, mySql)
				mySql = "CREATE INDEX BkgacctnumKey ON " & ModsDLedger & " (Bkgacctnum);"
				BLLDF.ExecuteSQL(1, mySql)


				ModsDLedger1 = CreateTemporaryTable("TempLedger1", 7, "")

				' Case 0 copies every account number, and Case 1 copies only accounts with a
				' non-empty foreign currency code.
				Select Case iChoice
					Case 0
						mySql = "SELECT MLG001.Chanum INTO " & ModsDLedger1 & " From MLG001 ORDER BY MLG001.Chanum;"
					Case 1
						mySql = "SELECT MLG001.Chanum INTO " & ModsDLedger1 & " From MLG001 where (MLG001.[ChaFCCode] <> '') ORDER BY MLG001.Chanum;"
				End Select
				BLLDF.ExecuteSQL(1, mySql)

				ModsDStartBalance = CreateTemporaryTable("TempStartBalance", 7, "")
				ModsDStartBalance1 = CreateTemporaryTable("TempStartBalance1", 7, "")


				' Both start-balance tables must exist before this call. ModsDStartBalance1 is
				' read afterwards for its SumOfSumOfBkgamountDebit and SumOfSumOfBkgamountCredit
				' columns.
				Doc_Continue = GetTempBalance(
					Doc_Account_Start_Date,
					False, _
					ModsDStartBalance,
					ModsDStartBalance1)

				' An empty report file name ends the close with Doc_Flag_Cancel True, which routes
				' the cleanup to MLG005.
				sTemp = GetReportFilename(24, "GLR")
				If sTemp <> "" Then
					' Instantiate a new report
					oReport = New CrystalDecisions.CrystalReports.Engine.ReportDocument
					oReport.FileName = sTemp
					Try
						' LoadReportArraysC runs before the formula loop, which reads sReportVars
						' and nReportPtrs for the title.
						LoadReportArraysC(4, 0)
						' Formula fields whose names start with Doc get a quoted string literal,
						' and names starting with Co are handed to SendValues. All other formulas
						' keep their text from the report file.
						For Each oFormula As FormulaFieldDefinition In oReport.DataDefinition.FormulaFields

							Doc_SData_Name = oFormula.Name
							Doc_SData_Temp_Name = Mid(Doc_SData_Name, 3, Len(Doc_SData_Name) - 3)
							Doc_SData_Graph_Titel = Left(Doc_SData_Name, 14)

							If Left(Doc_SData_Name, 3) = "Doc" Then

								sTemp = String.Empty
								Select Case Doc_SData_Name
									Case "Doc_Label_Title"
										sTemp = sReportVars(nReportPtrs(1), 2)
									Case "Doc_Label_FCCode", "Doc_Label_ExchRate"
										' Do not display
										sTemp = ""

									Case "Doc_Label_FCAmount"
										' Do not display
										sTemp = ""
									Case "Doc_Acc_Start_Date"
										sTemp = Doc_Start_Date
									Case "Doc_Acc_End_Date"
										sTemp = Doc_End_Date
									Case "Doc_Date_Time"
										sTemp = Format(Now, "Short Date") & " / " & Format(Now, "Long Time")

									' Passes 1 for the all-accounts choice and 3 for the
									' foreign-currency choice.
									Case "Doc_bShowWhat"
										If iChoice = 0 Then
											sTemp = CStr(1)
										Else
											sTemp = CStr(3)
										End If

									Case Else
										Try
											sTemp = ShowReportLabels(Doc_SData_Name, 1, 3)
											If sTemp Is Nothing Then
												sTemp = String.Empty
											End If
										Catch ex As Exception
											sTemp = ""
										End Try
								End Select

								' force non-null strings so they are visible on report (those prefixed with "Doc")
								If sTemp.Length > 0 Then
									' The formula is overwritten only when the value is non-empty,
									' so an empty value leaves the text from the report file
									' unchanged. The value goes through F.CheckForQuote and is
									' then wrapped in single quotes as a Crystal string literal.
									oFormula.Text = "'" & F.CheckForQuote(sTemp) & "'"
								End If

							ElseIf Left(Doc_SData_Name, 2) = "Co" Then
								SendValues(oFormula, 3)
							End If
						Next
					Catch exCO As Exception
						' A failure while filling formulas shows message 327 and sets the cancel
						' flag, yet the step goes on to load data and print.
						MsgBox(g_Messages.ShowMessage(327), MsgBoxStyle.Information, globalvars.g_sAppTitle)
						Doc_Flag_Cancel = True
					End Try

					' fill DS with MLG001 data rows
					Try
						thisTable = New DataTable

						mySql = "Select * From MLG001"
						thisTable = BLLDF.ExecuteDataTable(1, mySql)
						thisTable.TableName = "MLG001"

						' Each table is given the name the typed dataset uses before merging. With
						' MissingSchemaAction.Ignore, tables or columns the GLXSD schema lacks are
						' dropped rather than added. A failing query is swallowed, so the report
						' prints without that table.
						GLDBDataSet.Merge(thisTable, True, MissingSchemaAction.Ignore)
					Catch e1 As Exception
					Finally
						thisTable = Nothing
					End Try

					' fill DS with tblTemp name data rows
					Try
						thisTable = New DataTable

						mySql = "Select * from " & ModsDLedger & ""

						thisTable = BLLDF.ExecuteDataTable(1, mySql)

						thisTable.TableName = "TempLedger"
						GLDBDataSet.Merge(thisTable, True, MissingSchemaAction.Ignore)
					Catch e1 As Exception
					Finally
						thisTable = Nothing
					End Try

					Try
						thisTable = New DataTable

						mySql = "Select * from " & ModsDStartBalance1 & ""

						thisTable = BLLDF.ExecuteDataTable(1, mySql)

						thisTable.TableName = "TempStartBalance1"
						GLDBDataSet.Merge(thisTable, True, MissingSchemaAction.Ignore)
					Catch e1 As Exception
					Finally
						thisTable = Nothing
					End Try

					Try
						thisTable = New DataTable


						' Returns the account numbers whose opening balance is not zero. The WHERE
						' tests columns of the right-joined start-balance table, so an account
						' with no start-balance row gives a null difference and drops out.
						' Example: debit 500 and credit 300 keep the account, while 500 and 500
						' remove it. The dataset's TempLedger1 table is filled from this query,
						' not from the ModsDLedger1 table.
						mySql = "SELECT DISTINCTROW MLG001.Chanum FROM " & ModsDLedger & _
								" RIGHT JOIN (" & ModsDStartBalance1 & _
								" RIGHT JOIN MLG001 ON " & ModsDStartBalance1 & ".Bkgacctnum = MLG001.Chanum) ON " & _
								ModsDLedger & ".Bkgacctnum = MLG001.Chanum where (" & _
										ModsDStartBalance1 & ".SumOfSumOfBkgamountDebit - " & ModsDStartBalance1 & ".SumOfSumOfBkgamountCredit) <> 0;"

						thisTable = BLLDF.ExecuteDataTable(1, mySql)

						thisTable.TableName = "TempLedger1"

						GLDBDataSet.Merge(thisTable, True, MissingSchemaAction.Ignore)
					Catch e1 As Exception
					Finally
						thisTable = Nothing
					End Try

					Try
						' A failed SetDataSource is ignored, and printing is still attempted.
						oReport.SetDataSource(GLDBDataSet)
					Catch eDS As Exception
					End Try

					Try
						' Prints one uncollated copy; start and end page 0 print every page.
						oReport.PrintToPrinter(1, False, 0, 0)
					Catch ePR As Exception
						MsgBox(g_Messages.ShowMessage(339), MsgBoxStyle.Information, globalvars.APP_NET_TITLE)
						' Setting the flag does not stop the remaining steps. It is cleared
						' before the year is locked, so the cleanup keeps MLG005.
						Doc_Flag_Cancel = True
					Finally
					End Try

					' Each report is closed, disposed and set to Nothing, so the next step builds
					' its own and the Finally block finds none left.
					oReport.Close()
					oReport.Dispose()
					oReport = Nothing

					DirectCast(frmYearEndBalance.Controls("grp1").Controls("chk" & CStr(yepTask)), CheckBox).Checked = True
					DirectCast(frmYearEndBalance.Controls("grp1").Controls("Label1" & CStr(CShort(yepTask) - 5)), Label).Visible = False

					' Only the local names are cleared here; no table is dropped.
					ModsDLedger = ""
					ModsDLedger1 = ""

				Else
					Doc_Flag_Cancel = True
					Exit Function
				End If

			End If

			yepTask = 9
			If frmYearEndBalance.chk2.Checked Then

				DirectCast(frmYearEndBalance.Controls("grp1").Controls("Label1" & CStr(CShort(yepTask) - 5)), Label).Visible = True


				' Step 9 copies every MLG005 column for the year into TempGLJournal.
				ModsDLedger = CreateTemporaryTable("TempGLJournal", 7, "")
				mySql = "SELECT DISTINCTROW MLG005.* INTO " & ModsDLedger & " "
				mySql = mySql & "FROM MLG005 WHERE (MLG005.Bkgentrydate Between #" & Doc_Start_Date & _
								"# AND #" & Doc_End_Date & "#); "
				BLLDF.ExecuteSQL(1, mySql)

				' FindADORecord loads the journal table into MyDataView2. When it has no rows, the
				' whole journal step is skipped without a message, chk9 stays unticked and the
				' close goes on.
				Dim FindRecResult As Boolean = FindADORecord(0, 1, MyDataView2, ModsDLedger, "", "", "", False)
				If Not MyDataView2.Count = 0 Then


					sTemp = GetReportFilename(3, "GLR")
					If sTemp <> "" Then

						' Instantiate a new report
						oReport = New CrystalDecisions.CrystalReports.Engine.ReportDocument
						oReport.FileName = sTemp

						Try
							LoadReportArraysC(3, 0)

							For Each oFormula As FormulaFieldDefinition In oReport.DataDefinition.FormulaFields
								Doc_SData_Name = oFormula.Name
								Doc_SData_Temp_Name = Mid(Doc_SData_Name, 3, Len(Doc_SData_Name) - 3)
								Doc_SData_Graph_Titel = Left(Doc_SData_Name, 14)

								If Left(Doc_SData_Name, 3) = "Doc" Then

									sTemp = String.Empty
									Select Case Doc_SData_Name
										Case "Doc_Label_Title"
											sTemp = sReportVars(nReportPtrs(1), 2)
										Case "Doc_Label_FCCode", "Doc_Label_ExchRate"
											' Do not display
											sTemp = ""

										Case "Doc_Label_FCAmount"
											' Do not display
											sTemp = ""
										Case "Doc_Acc_Start_Date"
											sTemp = Doc_Start_Date
										Case "Doc_Acc_End_Date"
											sTemp = Doc_End_Date
										Case "Doc_Date_Time"
											sTemp = Format(Now, "Short Date") & " / " & Format(Now, "Long Time")
										Case "Doc_bShowWhat"
											' The journal always passes 1 for Doc_bShowWhat.
											sTemp = CStr(1)
										Case Else
											Try
												sTemp = ShowReportLabels(Doc_SData_Name, 1, 3)
												If sTemp Is Nothing Then
													sTemp = String.Empty
												End If
											Catch ex As Exception
												sTemp = ""
											End Try
									End Select
									' force non-null strings so they are visible on report (those prefixed with "Doc")
									If sTemp.Length > 0 Then
										oFormula.Text = "'" & F.CheckForQuote(sTemp) & "'"
									End If
								ElseIf Left(Doc_SData_Name, 2) = "Co" Then
									SendValues(oFormula, 3)
								End If
							Next
						Catch exCO As Exception
							MsgBox(g_Messages.ShowMessage(327), MsgBoxStyle.Information, globalvars.g_sAppTitle)
							Doc_Flag_Cancel = True
						End Try

						' fill DS with tblTemp name data rows
						Try
							thisTable = New DataTable

							mySql = "Select * from " & ModsDLedger & ""

							thisTable = BLLDF.ExecuteDataTable(1, mySql)

							' Only TempGLJournal is merged for the journal. Tables merged at step
							' 8, if it ran, are still in GLDBDataSet.
							thisTable.TableName = "TempGLJournal"
							GLDBDataSet.Merge(thisTable, True, MissingSchemaAction.Ignore)
						Catch e1 As Exception
						Finally
							thisTable = Nothing
						End Try

						Try
							oReport.SetDataSource(GLDBDataSet)
						Catch eDS As Exception

						End Try

						' PRINT REPORT.
						Try
							oReport.PrintToPrinter(1, False, 0, 0)
						Catch ePR As Exception
							MsgBox(g_Messages.ShowMessage(339), MsgBoxStyle.Information, globalvars.APP_NET_TITLE)
							Doc_Flag_Cancel = True

						Finally
						End Try

						oReport.Close()
						oReport.Dispose()
						oReport = Nothing

						DirectCast(frmYearEndBalance.Controls("grp1").Controls("chk" & CStr(yepTask)), CheckBox).Checked = True
						DirectCast(frmYearEndBalance.Controls("grp1").Controls("Label1" & CStr(CShort(yepTask) - 5)), Label).Visible = False

						ModsDLedger = ""
						ModsDLedger1 = ""

					Else
						Doc_Flag_Cancel = True
						Exit Function
					End If
				End If
			End If

			'' Trial Balance
			yepTask = 10
			' The trial balance looks up its report file before building anything, so a missing
			' file ends the close before CreatetblTemp_ClosingY runs. The income statement at step
			' 11 builds its data first.
			If frmYearEndBalance.chk3.Checked Then
				sTemp = GetReportFilename(1, "GLR")
				If sTemp <> "" Then

					DirectCast(frmYearEndBalance.Controls("grp1").Controls("Label1" & CStr(CShort(yepTask) - 5)), Label).Visible = True


					CreatetblTemp_ClosingY(Doc_Account_Start_Date, _
					Doc_Account_End_Date, False, False, 1)

					Doc_End_Date1_3 = Format(Doc_Account_End_Date, globalvars.g_sDateFormat)

					' Instantiate a new report
					oReport = New CrystalDecisions.CrystalReports.Engine.ReportDocument
					oReport.FileName = sTemp
					Try

						' Only languages 1 and 4 load label arrays here: language 1 through
						' LoadReportArraysA, and language 4 by clearing nReportPtrs and calling
						' LoadReportArrays1. Other languages keep the arrays the earlier steps
						' left.
						Select Case globalvars.g_nLangNr
							Case 1
								LoadReportArraysA(1, 0)
							Case 2
							Case 3
							Case 4
								nReportPtrs = Nothing
								LoadReportArrays1()
							Case 5
							Case 6
						End Select

						For Each oFormula As FormulaFieldDefinition In oReport.DataDefinition.FormulaFields
							Doc_SData_Name = oFormula.Name
							Doc_SData_Temp_Name = Mid(Doc_SData_Name, 3, Len(Doc_SData_Name) - 3)
							Doc_SData_Graph_Titel = Left(Doc_SData_Name, 14)

							If Left(Doc_SData_Name, 3) = "Doc" Then

								sTemp = String.Empty
								Select Case Doc_SData_Name
									Case "Doc_Label_Title"
										' For language 1 the title ends up as
										' sReportVars(nReportPtrs(1), 2), because the inner Select
										' always matches. Language 4 uses the Doc_Label_Title_71
										' label. Other languages leave the value empty, which
										' keeps the title from the report file.
										Select Case globalvars.g_nLangNr
											Case 1
												sTemp = ShowReportLabels("Doc_Label_Title_71", 1, 3)
												Select Case Doc_SData_Name
													Case "Doc_Label_Title"
														sTemp = sReportVars(nReportPtrs(1), 2)
												End Select
											Case 2
											Case 3
											Case 4
												sTemp = ShowReportLabels("Doc_Label_Title_71", 1, 3)
											Case 5
											Case 6
										End Select
									Case "Doc_Label_FCCode", "Doc_Label_ExchRate"
										' Do not display
										sTemp = ""

									Case "Doc_Label_FCAmount"
										' Do not display
										sTemp = ""
									Case "Doc_Acc_Start_Date"
										sTemp = Doc_Start_Date
									Case "Doc_Acc_End_Date"
										sTemp = Doc_End_Date
									Case "Doc_Date_Time"
										sTemp = Format(Now, "Short Date") & " / " & Format(Now, "Long Time")
									' Doc_End_Date takes the end date in the user's display
									' format, while Doc_Acc_End_Date keeps MM/dd/yyyy.
									Case "Doc_End_Date"
										sTemp = Doc_End_Date1_3

									Case Else
										Try
											sTemp = ShowReportLabels(Doc_SData_Name, 1, 3)
											If sTemp Is Nothing Then
												sTemp = String.Empty
											End If
										Catch ex As Exception
											sTemp = ""
										End Try
								End Select
								' force non-null strings so they are visible on report (those prefixed with "Doc")
								If sTemp.Length > 0 Then
									oFormula.Text = "'" & F.CheckForQuote(sTemp) & "'"
								End If
							ElseIf Left(Doc_SData_Name, 2) = "Co" Then
								SendValues(oFormula, 3)
							End If
						Next
					Catch exCO As Exception
						MsgBox(g_Messages.ShowMessage(327), MsgBoxStyle.Information, globalvars.g_sAppTitle)
						Doc_Flag_Cancel = True
					End Try

					' fill DS with MLGTree data rows
					Try
						thisTable = New DataTable
						mySql = "Select * from MLGTree"
						thisTable = BLLDF.ExecuteDataTable(1, mySql)
						thisTable.TableName = "MLGTree"
						GLDBDataSet.Merge(thisTable, True, MissingSchemaAction.Ignore)
					Catch e1 As Exception
					Finally
						thisTable = Nothing
					End Try

					' fill DS with MLG001 data rows
					Try
						thisTable = New DataTable

						mySql = "Select * From MLG001"
						thisTable = BLLDF.ExecuteDataTable(1, mySql)
						thisTable.TableName = "MLG001"
						GLDBDataSet.Merge(thisTable, True, MissingSchemaAction.Ignore)
					Catch e1 As Exception
					Finally
						thisTable = Nothing
					End Try

					' fill DS with g_sTempName name data rows
					Try
						thisTable = New DataTable
						' The table named by globalVarsGL.g_sTempName is read right after
						' CreatetblTemp_ClosingY. It is merged as tblTemp1 here and as tblTemp2 at
						' step 11, so each report reads the table prepared just before it.
						mySql = "SELECT * FROM " & globalVarsGL.g_sTempName & ""
						thisTable = BLLDF.ExecuteDataTable(1, mySql)
						thisTable.TableName = "tblTemp1"
						GLDBDataSet.Merge(thisTable, True, MissingSchemaAction.Ignore)
					Catch e1 As Exception
					Finally
						thisTable = Nothing
					End Try
					Try
						oReport.SetDataSource(GLDBDataSet)
					Catch eDS As Exception
					End Try

					Try
						oReport.PrintToPrinter(1, False, 0, 0)
					Catch ePR As Exception
						MsgBox(g_Messages.ShowMessage(339), MsgBoxStyle.Information, globalvars.APP_NET_TITLE)
						Doc_Flag_Cancel = True
					Finally
					End Try

					oReport.Close()
					oReport.Dispose()
					oReport = Nothing

					DirectCast(frmYearEndBalance.Controls("grp1").Controls("chk" & CStr(yepTask)), CheckBox).Checked = True
					DirectCast(frmYearEndBalance.Controls("grp1").Controls("Label1" & CStr(CShort(yepTask) - 5)), Label).Visible = False

					ModsDLedger = ""
					ModsDLedger1 = ""
				Else
					Doc_Flag_Cancel = True
					Exit Function
				End If
			End If

			'' Income Statement
			yepTask = 11
			If frmYearEndBalance.chk4.Checked Then
				DirectCast(frmYearEndBalance.Controls("grp1").Controls("Label1" & CStr(CShort(yepTask) - 5)), Label).Visible = True
				' Called with True and 2, where the trial balance passes False and 1.
				CreatetblTemp_ClosingY(Doc_Account_Start_Date, _
				Doc_Account_End_Date, True, False, 2)
				sTemp = GetReportFilename(2, "GLR")
				If sTemp <> "" Then
					oReport = New CrystalDecisions.CrystalReports.Engine.ReportDocument
					oReport.FileName = sTemp
					Try

						Select Case globalvars.g_nLangNr
							Case 1
								LoadReportArraysB(2, 0)
							Case 2
							Case 3
							Case 4
								nReportPtrs = Nothing
								LoadReportArrays1()

							Case 5
							Case 6
						End Select

						For Each oFormula As FormulaFieldDefinition In oReport.DataDefinition.FormulaFields
							Doc_SData_Name = oFormula.Name
							Doc_SData_Temp_Name = Mid(Doc_SData_Name, 3, Len(Doc_SData_Name) - 3)
							Doc_SData_Graph_Titel = Left(Doc_SData_Name, 14)

							If Left(Doc_SData_Name, 3) = "Doc" Then

								sTemp = String.Empty
								Select Case Doc_SData_Name
									Case "Doc_Label_Title"

										Select Case globalvars.g_nLangNr
											Case 1
												' Follows the trial-balance title logic, using the
												' Doc_Label_Titel_72 label instead.
												sTemp = ShowReportLabels("Doc_Label_Titel_72", 1, 3)
												Select Case Doc_SData_Name
													Case "Doc_Label_Title"
														sTemp = sReportVars(nReportPtrs(1), 2)
												End Select
											Case 2
											Case 3
											Case 4
												sTemp = ShowReportLabels("Doc_Label_Titel_72", 1, 3)
											Case 5
											Case 6
										End Select

									Case "Doc_Label_FCCode", "Doc_Label_ExchRate"
										' Do not display
										sTemp = ""

									Case "Doc_Label_FCAmount"
										' Do not display
										sTemp = ""
									Case "Doc_Acc_Start_Date"
										sTemp = Doc_Start_Date
									Case "Doc_Acc_End_Date"
										sTemp = Doc_End_Date
									Case "Doc_Date_Time"
										sTemp = Format(Now, "Short Date") & " / " & Format(Now, "Long Time")
									' Doc_Start_Date and Doc_End_Date take the display-format
									' window texts here.
									Case "Doc_Start_Date"
										sTemp = Doc_Window_Start_Text
									Case "Doc_End_Date"
										sTemp = Doc_Window_End_Text
									Case Else
										Try
											sTemp = ShowReportLabels(Doc_SData_Name, 1, 3)
											If sTemp Is Nothing Then
												sTemp = String.Empty
											End If
										Catch ex As Exception
											sTemp = ""
										End Try
								End Select
								' force non-null strings so they are visible on report (those prefixed with "Doc")
								If sTemp.Length > 0 Then
									oFormula.Text = "'" & F.CheckForQuote(sTemp) & "'"
								End If
							ElseIf Left(Doc_SData_Name, 2) = "Co" Then
								SendValues(oFormula, 3)
							End If
						Next
					Catch exCO As Exception
						MsgBox(g_Messages.ShowMessage(327), MsgBoxStyle.Information, globalvars.g_sAppTitle)
						Doc_Flag_Cancel = True

					End Try

					' fill DS with MLGTree data rows
					Try
						thisTable = New DataTable
						mySql = "Select * from MLGTree"
						thisTable = BLLDF.ExecuteDataTable(1, mySql)
						thisTable.TableName = "MLGTree"
						GLDBDataSet.Merge(thisTable, True, MissingSchemaAction.Ignore)
					Catch e1 As Exception
					Finally
						thisTable = Nothing
					End Try

					' fill DS with MLG001 data rows
					Try
						thisTable = New DataTable

						mySql = "Select * From MLG001"
						thisTable = BLLDF.ExecuteDataTable(1, mySql)
						thisTable.TableName = "MLG001"
						GLDBDataSet.Merge(thisTable, True, MissingSchemaAction.Ignore)
					Catch e1 As Exception
					Finally
						thisTable = Nothing
					End Try

					' fill DS with g_sTempName name data rows
					Try

						thisTable = New DataTable
						mySql = "SELECT * FROM " & globalVarsGL.g_sTempName & ""
						thisTable = BLLDF.ExecuteDataTable(1, mySql)
						thisTable.TableName = "tblTemp2"
						GLDBDataSet.Merge(thisTable, True, MissingSchemaAction.Ignore)
					Catch e1 As Exception
					Finally
						thisTable = Nothing
					End Try
					Try
						oReport.SetDataSource(GLDBDataSet)
					Catch eDS As Exception
					End Try

					Try
						oReport.PrintToPrinter(1, False, 0, 0)
					Catch ePR As Exception
						MsgBox(g_Messages.ShowMessage(339), MsgBoxStyle.Information, globalvars.APP_NET_TITLE)
						Doc_Flag_Cancel = True
					Finally
					End Try

					oReport.Close()
					oReport.Dispose()
					oReport = Nothing

					DirectCast(frmYearEndBalance.Controls("grp1").Controls("chk" & CStr(yepTask)), CheckBox).Checked = True
					DirectCast(frmYearEndBalance.Controls("grp1").Controls("Label1" & CStr(CShort(yepTask) - 5)), Label).Visible = False

					ModsDLedger = ""
					ModsDLedger1 = ""

				Else
					Doc_Flag_Cancel = True
					Exit Function
				End If

			End If


			' Cleared after all chosen steps have run, so a completed close always deletes from
			' MLG005T, whatever formula or print errors set the flag earlier.
			Doc_Flag_Cancel = False
			Cls_MLG000_Util = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

			Mlg000_Ret = FindADORecord(0, 1, MyDataView3, "MLG000", "", "", "", False)

			' The locked count is set to the full number of periods both in memory and in MLG000:
			' AccClosedUntil for the actual year and AccClosedUntilP for the previous one.
			If globalVarsGL.g_nActYearCurrent Then
				globalVarsGL.g_nActLocked = globalVarsGL.g_nActPeriods
				Cls_MLG000_Util.SetSQLFields("AccClosedUntil", CStr(globalVarsGL.g_nActPeriods), 0)

			Else
				globalVarsGL.g_nPrevLocked = globalVarsGL.g_nPrevPeriods
				Cls_MLG000_Util.SetSQLFields("AccClosedUntilP", CStr(globalVarsGL.g_nPrevPeriods), 0)
				' Closing the previous year also clears the flag for working on the previous year,
				' and the actual year is the working year again.
				Cls_MLG000_Util.SetSQLFields("AccWorkOnPrevious", CStr(False), 3)
				globalVarsGL.g_nActYearCurrent = True
			End If

			' arrField takes the fields collected by SetSQLFields. arrWhere is rebuilt as a
			' one-element array, so the update only touches MLG000 rows whose Entered By equals
			' APP_SIGN.
			arrField = Cls_MLG000_Util.GetSQLFields
			arrWhere = Nothing

			Dim iCnt As Short = 0

			ReDim Preserve arrWhere(iCnt)
			arrWhere(iCnt).Name = "Entered By"
			arrWhere(iCnt).Value = "='" & globalVarsGL.APP_SIGN & "'"

			BLLDF.UpdateData(1, arrField, "MLG000", arrWhere)


			' Fiscal year has been successfully closed and a new fiscal year opened.
			' Reports can be found in the messages tab in the daily update.
			Doc_Title = g_Messages.ShowMessage(581) & " " & MLG000_Entered_By & " " & g_Messages.ShowMessage(582)

			' The message places the closed year's label between two message texts.
			Beep()
			MsgBox(Doc_Title, MsgBoxStyle.Information)

			Return True

		Catch exYCL As Exception
			' Any unexpected error is shown, and the function returns False. The Finally block
			' still runs with whatever cancel flag was set at that point.
			MsgBox(exYCL.Message, MsgBoxStyle.Exclamation, globalvars.g_sAppTitle)
		Finally
			If oReport IsNot Nothing Then
				oReport.Close()
				oReport.Dispose()
			End If
			' This cleanup runs on every exit once the end date bound is built, including an
			' early Exit Function and a caught exception. A True cancel flag deletes the MLG005
			' rows that match sTblNameO on transaction number, voucher sequence and voucher, up
			' to the year's end date.
			' Otherwise the same delete runs against MLG005T.
			If sData1 = String.Empty Then
			ElseIf Doc_Flag_Cancel Then
				' Database type 0 uses the Access form DELETE DISTINCTROW table.* with a join.
				' Other types use the DELETE table FROM ... JOIN form; both compare entry dates
				' with the # literal in sData1.
				If g_nDatabaseType = 0 Then
					mySql = "DELETE DISTINCTROW MLG005.* FROM MLG005 INNER JOIN " & sTblNameO & " ON (MLG005.BkgTranNr = "
				Else
					mySql = "DELETE MLG005 FROM MLG005 INNER JOIN " & sTblNameO & " ON (MLG005.BkgTranNr = "
				End If
				mySql = mySql & "" & sTblNameO & ".BkgTranNr) AND (MLG005.Bkgvouchseq = " & sTblNameO & ".Bkgvouchseq) AND "
				mySql = mySql & "(MLG005.Bkgvoucher = " & sTblNameO & ".Bkgvoucher)"
				mySql = mySql & " WHERE MLG005.BkgEntryDate <= " & sData1
				mySql = mySql & ";"
				BLLDF.ExecuteSQL(1, mySql)
			Else
				If g_nDatabaseType = 0 Then
					mySql = "DELETE DISTINCTROW MLG005T.* FROM MLG005T INNER JOIN " & sTblNameO & " ON (MLG005T.BkgTranNr = "
				Else
					mySql = "DELETE MLG005T FROM MLG005T INNER JOIN " & sTblNameO & " ON (MLG005T.BkgTranNr = "
				End If
				mySql = mySql & "" & sTblNameO & ".BkgTranNr) AND (MLG005T.Bkgvouchseq = " & sTblNameO & ".Bkgvouchseq) AND "
				mySql = mySql & "(MLG005T.Bkgvoucher = " & sTblNameO & ".Bkgvoucher)"
				mySql = mySql & " WHERE MLG005T.BkgEntryDate <= " & sData1
				mySql = mySql & ";"
				BLLDF.ExecuteSQL(1, mySql)
			End If
			' The "7" suffix matches the 7 passed to every CreateTemporaryTable call in this
			' function.
			g_DataFunctionsDB.DeleteTempTables(globalvars.g_lCompanyNr.ToString & "7")
		End Try
	End Function

End Module
