' Builds the cost-statement matrix for one category of kind-4 accounts. It reads those accounts
' from the Chart of Accounts, fills the on-screen grids, and writes matching rows to the tables
' named by sDBMatrixSub, sDBMatrixCalc, sDBMatrixAmount and sDBMatrix. With nWhatList = 1 each
' account becomes a column of grdKTCO and grd1. Otherwise each account becomes a row of grdKSTCC
' and grd1, whose cells show how its turnover is shared over the accounts linked to it in
' CostSharing. The row path writes and reads grd1 cells by account-number column, so those columns
' must already exist from a column-path call. The method also sets the form fields nStart, nEnd,
' nRecordCount, nRecordEndCount and nCountGrid.
Partial Public Class frmCostStatementMatrix
	Inherits System.Windows.Forms.Form

	Private Sub LoadGridTablePreCC(ByVal nWhatList As Short, ByVal nWhatType As Short, Optional ByVal nStartCount As Integer = 0, Optional ByVal nEndCount As Integer = 10)

		'   was tut die sub?
		'   -> Subroutine loads statistic Matrix
		'	-> only for categories with no CC
		'   ByVal ==> nWhatList   :      0 = load the grid with the preCC-Accounts
		'                                1 = load the grid with the postCC-Accounts
		'   ByVal ==> nWhatType   :      For which category should the Matrix be loaded?
		'   ByVal ==> nStartCount :      optional - Start of the count
		'   ByVal ==> nEndCount   :      optional - End of the count

		'--  initialize needed variables
		Dim adoRS As DataView = New DataView
		Dim adoRS1 As DataView
		Dim arrStrings() As String
		Dim bDoTheCalc As Boolean
		Dim adoRS2 As DataView
		Dim dblPaceWidth As Double
		Dim dblTurnOverWidth As Double
		Dim dblSharingWidth As Double
		Dim dblCostPercent As Double
		Dim dblTurnOver As Double
		Dim dblTurnOverPercent As Double
		Dim dblSharingPercent As Double
		Dim dblSharingValue As Double
		Dim dblCOSum As Double
		Dim dblSUM As Double
		Dim dblPercentage As Double
		Dim nccAccount As Integer
		Dim grdCount As Short
		Dim nRow As Short
		Dim sOutput As String
		Dim sCOCode As String
		Dim sCOCode22 As String
		Dim sCOCode2 As String
		Dim sCOCode3 As String
		Dim sCOCode4 As String
		Dim sCOCode5 As String
		Dim sCOCodeNr As String
		Dim sColName As String
		Dim sColNameGrd As String
		Dim sColNameGrdKSTCC As String
		Dim sColExctReportColName As String
		Dim i As Integer
		Dim ii As Short
		Dim j As Integer
		' Only slots 0 (the account code) and 1 (the report label) of this array are filled below.
		Dim aCalcColumn(5) As String
		Dim styGrid As DataGridViewCellStyle = New DataGridViewCellStyle
		adoRS1 = New DataView
		bDoTheCalc = False
		adoRS2 = New DataView
		Dim strWidthgrd As String = String.Empty
		Dim strWidthgrd1 As String = String.Empty
		Dim strWidthgrd2 As String = String.Empty
		Dim strWidthCC As String = String.Empty
		sColNameGrdKSTCC = String.Empty

		Dim sSQL As String

		Dim ubnFields As quanoNex.CreateutField
		Dim ubnFields1 As quanoNex.CreateutField
		Dim ubnFields2 As quanoNex.CreateutField
		Dim dblTotalCalcAmount As Double
		Dim dblTotalAmount As Double
		Dim dblTotalAmountPercent As Double
		Dim nPercentSub As Integer
		Dim sCOCodeNr2 As String
		Dim nSubVar As Integer
		Dim nSubVar2 As Integer
		Dim sCOCodeLink As String
		Dim ubnField As quanoNex.CreateutField
		Dim dblSumAmount As Double
		Dim nStart3 As Short
		Dim dblWidthRest As Double

		' Any uncaught error ends the load and is passed on to the caller, and rows already written to the tables stay.
		Try

			styGrid.Font = New Font(grd0.Font, FontStyle.Underline)
			styGrid.ForeColor = Color.Blue

			'-- read the column-width from the profile.ini
			'-- only if the length > 0 then take the property from the iniFile - else
			'-- set the default values
			strWidthCC = modDeclares.profile.ReadProfileString("GLMatrix", "grdKTCO", modDeclares.globalvars.g_sProfileName)

			'-- clear both grids
			If nWhatList = 0 Then
				'-- read the column-width from the profile.ini
				'-- only if the length > 0 then take the property from the iniFile - else
				'-- set the default values
				strWidthgrd = modDeclares.profile.ReadProfileString("GLMatrix", "grd", modDeclares.globalvars.g_sProfileName)
				strWidthgrd1 = modDeclares.profile.ReadProfileString("GLMatrix", "grd1", modDeclares.globalvars.g_sProfileName)
				strWidthgrd2 = modDeclares.profile.ReadProfileString("GLMatrix", "grd2", modDeclares.globalvars.g_sProfileName)

				' An empty profile entry falls back to the built-in widths: 130 for the label
				' column, 60 for the turnover column and 70 for the sharing column. A non-numeric
				' entry makes CDbl throw, which ends the load.
				If Not strWidthgrd = "" Then
					dblPaceWidth = CDbl(strWidthgrd)
				Else
					dblPaceWidth = 130
				End If

				If Not strWidthgrd1 = "" Then
					dblTurnOverWidth = CDbl(strWidthgrd1)
				Else
					dblTurnOverWidth = 60
				End If

				If Not strWidthgrd2 = "" Then
					dblSharingWidth = CDbl(strWidthgrd2)
				Else
					dblSharingWidth = 70
				End If

				' grdKSTCC is emptied first because the row path addresses its rows by the loop
				' index, and that index only matches the new row when the grid starts with no
				' rows.
				If grdKSTCC.Columns.Count > 0 Then
					Try
						grdKSTCC.Columns.Clear()
					Catch Err As Exception
						'--  do nothing
					End Try
				End If
				If grdKSTCC.Rows.Count > 0 Then
					grdKSTCC.Rows.Clear()
				End If

				'-- set the grid-properties
				sColName = ""
				' Column layout: 0 is the label with an empty header, 1 is "Total", 2 has the
				' header from message 655, and 3 is the hidden "Nr" holding the account number.
				' The row path writes these cells by position.
				grdKSTCC.Columns.Add(sColName, sColName)
				sColNameGrd = "Total"
				grdKSTCC.Columns.Add(sColNameGrd, sColNameGrd)
				sColNameGrdKSTCC = modDeclares.g_Messages.ShowMessage(655)
				grdKSTCC.Columns.Add(sColNameGrdKSTCC, sColNameGrdKSTCC)
				grdKSTCC.Columns.Add("Nr", "Nr")

				' Widths are assigned crosswise: the "Total" column takes the sharing width and
				' the message-655 column takes the turnover width.
				grdKSTCC.Columns(sColName).Width = dblPaceWidth
				grdKSTCC.Columns(sColNameGrd).Width = dblSharingWidth
				grdKSTCC.Columns(sColNameGrdKSTCC).Width = dblTurnOverWidth

				grdKSTCC.Columns("Nr").Visible = False

				If grd0.Columns.Count > 0 Then
					Try
						grd0.Columns.Clear()
					Catch Err As Exception
						'--  do nothing
					End Try
				End If

				If Not strWidthgrd = "" Then
					dblPaceWidth = CDbl(strWidthgrd)
				Else
					dblPaceWidth = 130
				End If

				If Not strWidthgrd1 = "" Then
					dblTurnOverWidth = CDbl(strWidthgrd1)
				Else
					dblTurnOverWidth = 60
				End If

				If Not strWidthgrd2 = "" Then
					dblSharingWidth = CDbl(strWidthgrd2)
				Else
					dblSharingWidth = 70
				End If

				'-- set the grid-properties
				sColName = modDeclares.g_Messages.ShowMessage(598)
				grd0.Columns.Add(sColName, sColName)
				' bLoading is held True only while each grd0 width is assigned and is reset to
				' False straight after.
				modDeclares.globalvars.bLoading = True
				grd0.Columns(sColName).Width = dblPaceWidth
				modDeclares.globalvars.bLoading = False
				grd0.Columns.Add(sColNameGrd, sColNameGrd)
				modDeclares.globalvars.bLoading = True
				grd0.Columns(sColNameGrd).Width = dblSharingWidth
				modDeclares.globalvars.bLoading = False

				sColName = modDeclares.g_Messages.ShowMessage(655)
				grd0.Columns.Add(sColName, sColName)
				modDeclares.globalvars.bLoading = True
				grd0.Columns(sColName).Width = dblTurnOverWidth
				modDeclares.globalvars.bLoading = False
			End If

			'-- get the Categories
			If nWhatList = 1 Then
				' The column path (nWhatList = 1) takes accounts with PreCC = 0, and any other
				' value takes accounts with PreCC <> 0. Both SQL forms select the same six fields
				' ordered by Code; g_nDatabaseType = 1 uses the dbo-qualified form.
				If g_nDatabaseType = 1 Then
					sSQL = "SELECT Nr, Code, Description, preCC, ReportDesc, CalcMethod FROM dbo.[Chart of Accounts] " & _
						"Where (((Category) = " & nWhatType & ") AND ((Kind) = 4) And ((PreCC) = 0)) ORDER BY Code"
				Else
					sSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, " & _
						"[Chart of Accounts].preCC, [Chart of Accounts].ReportDesc, [Chart of Accounts].CalcMethod " & _
						"From [Chart of Accounts] Where ((([Chart of Accounts].Category) = " & Format(nWhatType, "") & ") " & _
						"And (([Chart of Accounts].Kind) = 4) And (([Chart of Accounts].PreCC) = 0)) ORDER BY [Chart of Accounts].Code;"
				End If
			Else
				If g_nDatabaseType = 1 Then
					sSQL = "SELECT Nr, Code, Description, preCC, ReportDesc, CalcMethod FROM dbo.[Chart of Accounts] " & _
						"Where (((Category) = " & nWhatType & ") AND ((Kind) = 4) And ((PreCC) <> 0)) ORDER BY Code"
				Else
					sSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, " & _
						"[Chart of Accounts].preCC, [Chart of Accounts].ReportDesc, [Chart of Accounts].CalcMethod " & _
						"From [Chart of Accounts] Where ((([Chart of Accounts].Category) = " & Format(nWhatType, "") & ") " & _
						"And (([Chart of Accounts].Kind) = 4) And (([Chart of Accounts].PreCC) <>0)) ORDER BY [Chart of Accounts].Code;"
				End If
			End If

			'-- read the data
			adoRS = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

			' With no accounts nothing is added per account, but the total row and the width steps
			' below still run.
			If adoRS.Count > 0 Then
				nRow = 1
				grdCount = 0
				nStart = 0
				'-- get the count of CC
				If nRowCountGrid > nCountVariable Then
					If adoRS.Count > nRowCountGrid Then
						nEnd = nRowCountGrid
					Else
						nEnd = adoRS.Count
					End If
				Else
					If adoRS.Count > nCountVariable Then
						nEnd = nCountVariable
					Else
						nEnd = adoRS.Count
					End If
				End If

				dblTotalCalcAmount = 0
				' Accounts are handled in Code order. grdCount is both the account index and, in
				' the row path, the index of its row in grdKSTCC and grd1.
				For grdCount = 0 To CShort(adoRS.Count - 1)
					' Both branches use ReportDesc when it is filled and Description otherwise,
					' for aCalcColumn(1) and sCOCode5 alike.
					If adoRS(grdCount).Item("preCC") Then
						If Not adoRS(grdCount).Item("ReportDesc").ToString = "" Then
							aCalcColumn(1) = Format(adoRS(grdCount).Item("ReportDesc").ToString, "{0}")
							sCOCode5 = Format(adoRS(grdCount).Item("ReportDesc").ToString, "{0}")
						Else
							aCalcColumn(1) = Format(adoRS(grdCount).Item("Description").ToString, "{0}")
							sCOCode5 = Format(adoRS(grdCount).Item("Description").ToString, "{0}")
						End If
					Else
						If Not adoRS(grdCount).Item("ReportDesc").ToString = "" Then
							aCalcColumn(1) = Format(adoRS(grdCount).Item("ReportDesc").ToString, "{0}")
						Else
							aCalcColumn(1) = Format(adoRS(grdCount).Item("Description").ToString, "{0}")
						End If
						sCOCode5 = aCalcColumn(1).ToString
					End If

					sCOCodeNr = Format(adoRS(grdCount).Item("Nr").ToString, "{0}")

					aCalcColumn(0) = Format(adoRS(grdCount).Item("Code").ToString, "{0}")
					sCOCode2 = Format(adoRS(grdCount).Item("Code").ToString, "{0}")

					' CalcMethod picks the sharing rule for this account: True splits by the
					' turnover of the linked accounts, False by the percent stored for each link.
					bDoTheCalc = adoRS(grdCount).Item("CalcMethod")
					dblTurnOver = GetTurnOver(aCalcColumn(0).ToString)
					' Formatting with "Standard" and converting back to Double rounds to two
					' decimals, so 1234.567 becomes 1234.57.
					dblTurnOver = Format(dblTurnOver, "Standard")
					If nWhatList = 1 Then
						' The column header joins code, label and turnover, for example "4100 -
						' Rent / 1234.57".
						sCOCode = aCalcColumn(0).ToString & " - " & aCalcColumn(1).ToString & " / " & dblTurnOver
						sCOCode22 = aCalcColumn(0).ToString & " - " & aCalcColumn(1).ToString & " /"

						Try
							' The grdKTCO profile entry holds ';'-separated widths, one per
							' account position. A missing, empty or non-numeric entry makes the
							' conversion throw, and the column then gets 200; for example
							' "150;180" gives the third account 200.
							arrStrings = Split(strWidthCC, ";")
							nccAccount = arrStrings(grdCount).ToString
						Catch Err As Exception
							nccAccount = 200
						End Try

						'-- is the variable nWhatList is 1 then the first (left) grid should be loaded
						'-- set the grid-properties
						grdKTCO.Columns.Add(sCOCodeNr, sCOCode)
						grdKTCO.Columns(sCOCodeNr).Width = nccAccount

						'-- set the grid-properties
						grd1.Columns.Add(sCOCodeNr, sCOCode)
						grd1.Columns(sCOCodeNr).MinimumWidth = 2
						grd1.Columns(sCOCodeNr).Width = nccAccount

						' Only accounts whose index lies from nStartCount to nEndCount - 1 are
						' written to sDBMatrixSub, which is the first ten with the defaults. The
						' stored label is cut to its first 10 characters.
						If grdCount >= nStartCount And grdCount < nEndCount Then
							ubnFields = New quanoNex.CreateutField(g_nDatabaseType, modDeclares.globalvars.g_sDateFormat)

							sOutput = modDeclares.F.Left(sCOCode5, 10)

							ubnFields.SetSQLFields("MatrixCode", aCalcColumn(0).ToString(), 1)
							ubnFields.SetSQLFields("MatrixDesc", sOutput, 1)
							ubnFields.SetSQLFields("MatrixAmount", CStr(dblTurnOver), 0)

							arrField = ubnFields.GetSQLFields()
							Call BLLDF.AddData(1, arrField, sDBMatrixSub)
						End If

						'-- set the record-count
						nRecordCount = adoRS.Count - 1
						nRecordEndCount = nEndCount
					Else
						'-- is the variable nWhatList is NOT 1 then the 3 (right) grids should be loaded
						'-- set the grid-properties
						arrField = Nothing

						'-- set the updatestring
						ubnFields1 = New quanoNex.CreateutField(g_nDatabaseType, modDeclares.globalvars.g_sDateFormat)

						Call ubnFields1.SetSQLFields("CCShares", sCOCode2, 1)

						ubnFields1.SetSQLFields("CalcValue1", "", 1)
						ubnFields1.SetSQLFields("CalcValue2", "", 1)
						ubnFields1.SetSQLFields("CalcValue3", "", 1)
						ubnFields1.SetSQLFields("CalcValue4", "", 1)
						ubnFields1.SetSQLFields("CalcValue5", "", 1)
						ubnFields1.SetSQLFields("CalcValue6", "", 1)
						ubnFields1.SetSQLFields("CalcValue7", "", 1)
						ubnFields1.SetSQLFields("CalcValue8", "", 1)
						ubnFields1.SetSQLFields("CalcValue9", "", 1)
						ubnFields1.SetSQLFields("CalcValue10", "", 1)
						ubnFields1.SetSQLFields("CalcValue11", "", 1)
						ubnFields1.SetSQLFields("CalcValue12", "", 1)

						'-- set the arrays
						arrField = ubnFields1.GetSQLFields()

						Call BLLDF.AddData(1, arrField, sDBMatrixCalc)

						sCOCode = aCalcColumn(0).ToString & " - " & aCalcColumn(1).ToString

						Try
							' The account's rounded turnover is added to the figure shown in the
							' closing Total row.
							dblTotalCalcAmount = dblTotalCalcAmount + dblTurnOver

							'-- set the grid-properties
							grdKSTCC.Rows.Add(sCOCode)

							'-- write the CO-code to the column of the new grid - sCOCodeNr
							grdKSTCC.Rows(grdCount).Cells(0).Value = sCOCode
							' Row cells: 0 holds "Code - label", 1 the rounded turnover and 3 the
							' account number. Cell 2 receives dblSUM once all linked accounts are
							' processed.
							grdKSTCC.Rows(grdCount).Cells(1).Value = dblTurnOver

							grdKSTCC.Rows(grdCount).Cells(3).Value = sCOCodeNr

							grdKSTCC.Rows(grdCount).Height = 21

							' dblSUM collects only the shares of linked accounts whose
							' ReturnCode(..., 2) is "4".
							dblSUM = 0

							arrField = Nothing

							ubnFields = New quanoNex.CreateutField(g_nDatabaseType, modDeclares.globalvars.g_sDateFormat)

							ubnFields.SetSQLFields("COCode", aCalcColumn(0).ToString(), 1)
							ubnFields.SetSQLFields("CODesc", sCOCode5, 1)
							ubnFields.SetSQLFields("AmountPerCO", CStr(dblTurnOver), 0)

							arrField = ubnFields.GetSQLFields()

							' sDBMatrixAmount gets one row per account with its code, label and
							' turnover.
							Call BLLDF.AddData(1, arrField, sDBMatrixAmount)

							'-- get all records from CostSharing linked to the actual code
							sSQL = "SELECT * FROM CostSharing WHERE ((CodeNrLink) = " & sCOCodeNr & ") ORDER BY CodeNr;"

							'-- read the data
							adoRS1 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
							' Only accounts that have CostSharing links get sharing text in grd1;
							' the others get a blank row.
							If adoRS1.Count <> 0 Then
								grd1.Rows.Add("")

								' First pass: dblCOSum totals the turnover of the linked accounts
								' that pass the same two filters as the second pass. This makes
								' the turnover-based shares add up to the account's own turnover.
								If bDoTheCalc = True Then
									dblCOSum = 0

									For ii = 0 To CShort(adoRS1.Count - 1)
										'-- get the Nr of the CC in the actual sub
										nccAccount = CInt(Format(adoRS1(ii).Item("CodeNr").ToString, "{0}"))
										sCOCodeNr2 = ReturnCode(nccAccount, 2)

										If Not sCOCodeNr2 = "4" Then
											If ReturnCodePreCC(nccAccount, 0) = False Then
												'-- now get the turnover of the code in the sub
												sCOCode4 = ReturnCode(nccAccount, 0)
												'-- now add the turnover to dblCOSum
												dblCOSum = dblCOSum + GetTurnOver(sCOCode4)
											End If
										End If
									Next ii
								End If

								' Second pass: linked accounts with ReturnCodePreCC True only
								' blank cell 0. The rest are split by whether ReturnCode(..., 2)
								' is "4".
								For ii = 0 To CShort(adoRS1.Count - 1)
									'-- get the Nr of the CC in the actual sub
									nccAccount = CInt(Format(adoRS1(ii).Item("CodeNr").ToString, "{0}"))

									If ReturnCodePreCC(nccAccount, 0) = False Then
										sCOCodeNr2 = ReturnCode(nccAccount, 2)

										If Not sCOCodeNr2 = "4" Then
											If bDoTheCalc = True Then
												nSubVar = CInt(sCOCodeNr)

												'-- now get the turnover of the code in the sub
												sCOCode3 = ReturnCode(nccAccount, 0)
												dblSharingValue = GetTurnOver(sCOCode3)

												'-- divide the turnover from the actual sub with the COSum of the
												'-- actual Account
												If Not dblSharingValue = 0 And Not dblCOSum = 0 Then
													' For example, a turnover of 1000 shared over linked
													' turnovers of 300 and 700 gives the first account
													' 300 (30%). A zero linked turnover or a zero
													' dblCOSum yields 0 instead of a division.
													dblCostPercent = dblSharingValue / dblCOSum * 100
													dblSharingValue = dblSharingValue / dblCOSum * dblTurnOver
												Else
													dblSharingValue = 0
													dblCostPercent = 0
												End If

												dblSharingValue = Format(dblSharingValue, "Standard")
												dblCostPercent = Format(dblCostPercent, "Standard")
												' A leading "*" marks shares computed from turnover.
												' The grid text puts the percent in parentheses; the
												' text later stored in sDBMatrixCalc does not.
												sCOCode = "*" & dblSharingValue & " (" & dblCostPercent & "%)"
												sColExctReportColName = nccAccount.ToString

												'-- write the percentage to the expanded column
												grd1(sColExctReportColName, grdCount).Value = sCOCode
												grd1.Rows(grdCount).Height = 21

												sCOCode = "*" & dblSharingValue & " " & dblCostPercent & "%"
											Else
												sCOCode3 = ReturnCode(nccAccount, 0)
												dblCOSum = GetTurnOver(sCOCode3)
												nSubVar = CInt(sCOCodeNr)

												' Fixed-percent rule: a ReturnCSPercent of 25 and a
												' turnover of 1000 give 250, shown as "250 (25%)".
												dblSharingPercent = CDbl(ReturnCSPercent(nccAccount, nSubVar, 0))
												dblTurnOverPercent = g_DataFunctions.GetValue(CStr(dblSharingPercent / 100), False)
												dblSharingValue = dblTurnOver * dblTurnOverPercent

												dblSharingValue = Format(dblSharingValue, "Standard")
												sCOCode = dblSharingValue & " (" & dblSharingPercent & "%)"

												sColExctReportColName = nccAccount.ToString

												'-- write the percentage to the expanded column
												grd1(sColExctReportColName, grdCount).Value = sCOCode
												grd1.Rows(grdCount).Height = 21

												sCOCode = dblSharingValue & " " & dblSharingPercent & "%"
											End If

											' Only linked accounts that themselves have
											' CostSharing rows get their share text stored in
											' sDBMatrixCalc.
											sSQL = "SELECT * FROM CostSharing WHERE ((CodeNr) = " & nccAccount & ") ORDER BY CodeNr;"
											adoRS2 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

											If adoRS2.Count <> 0 Then
												arrField = Nothing

												ubnField = New quanoNex.CreateutField(g_nDatabaseType, modDeclares.globalvars.g_sDateFormat)

												nSubVar2 = ReturnSub(sCOCode3)

												' ReturnSub chooses the CalcValue slot. A result
												' outside 0 to 11 sets no field.
												Select Case nSubVar2
													Case Is = 0
														ubnField.SetSQLFields("CalcValue1", sCOCode, 1)
													Case Is = 1
														ubnField.SetSQLFields("CalcValue2", sCOCode, 1)
													Case Is = 2
														ubnField.SetSQLFields("CalcValue3", sCOCode, 1)
													Case Is = 3
														ubnField.SetSQLFields("CalcValue4", sCOCode, 1)
													Case Is = 4
														ubnField.SetSQLFields("CalcValue5", sCOCode, 1)
													Case Is = 5
														ubnField.SetSQLFields("CalcValue6", sCOCode, 1)
													Case Is = 6
														ubnField.SetSQLFields("CalcValue7", sCOCode, 1)
													Case Is = 7
														ubnField.SetSQLFields("CalcValue8", sCOCode, 1)
													Case Is = 8
														ubnField.SetSQLFields("CalcValue9", sCOCode, 1)
													Case Is = 9
														ubnField.SetSQLFields("CalcValue10", sCOCode, 1)
													Case Is = 10
														ubnField.SetSQLFields("CalcValue11", sCOCode, 1)
													Case Is = 11
														ubnField.SetSQLFields("CalcValue12", sCOCode, 1)
												End Select

												'-- Array for the actual codenumber
												'-- set the arrays
												arrField = ubnField.GetSQLFields()
												arrWhere = Nothing

												nRow = 0

												ReDim Preserve arrWhere(nRow)
												arrWhere(nRow).Name = "CCShares"
												' The where clause matches the row inserted above
												' through the account's code, so each update changes
												' one CalcValue slot of that row.
												arrWhere(nRow).Value = " = '" & sCOCode2 & "'"

												Call BLLDF.UpdateData(1, arrField, sDBMatrixCalc, arrWhere)
											End If
										Else
											' Linked accounts with code "4" get no grd1 text;
											' their rounded shares are summed by the same two
											' rules into dblSUM. Any error here is ignored and the
											' loop moves on.
											grd1.Rows(grdCount).Height = 21
											Try
												If bDoTheCalc = True Then
													nSubVar = CInt(sCOCodeNr)

													'-- now get the turnover of the code in the sub and calculate the percentage
													'-- and sharing value
													sCOCode3 = ReturnCode(nccAccount, 0)
													dblSharingValue = GetTurnOver(sCOCode3)

													'-- divide the turnover from the actual sub with the COSum of the
													'-- actual Account
													If Not dblSharingValue = 0 And Not dblCOSum = 0 Then
														dblCostPercent = dblSharingValue / dblCOSum * 100
														dblSharingValue = dblSharingValue / dblCOSum * dblTurnOver
													Else
														dblSharingValue = 0
														dblCostPercent = 0
													End If
													dblSUM = dblSUM + Format(dblSharingValue, "Standard")
													dblCostPercent = Format(dblCostPercent, "Standard")
												Else
													sCOCode3 = ReturnCode(nccAccount, 0)
													dblCOSum = GetTurnOver(sCOCode3)

													nSubVar = CInt(sCOCodeNr)
													dblSharingPercent = CDbl(ReturnCSPercent(nccAccount, nSubVar, 0))
													dblTurnOverPercent = g_DataFunctions.GetValue(CStr(dblSharingPercent / 100), False)
													dblSharingValue = dblTurnOver * dblTurnOverPercent

													dblSUM = dblSUM + Format(dblSharingValue, "Standard")
												End If
											Catch Err As Exception
												'--  do nothing
											End Try
										End If
									Else
										' Linked accounts marked PreCC only clear the label cell
										' of the row.
										grd1.Rows(grdCount).Cells(0).Value = ""
										grd1.Rows(grdCount).Height = 21
									End If
								Next ii
							Else
								' The row is added with the code text, but cell 0 is set blank
								' right after.
								grd1.Rows.Add(sCOCode)
								'-- write the percentage to the expanded column
								grd1.Rows(grdCount).Cells(0).Value = ""
								grd1.Rows(grdCount).Height = 21
							End If

							' Cell 2 is written only when the whole account went through without
							' an error.
							grdKSTCC.Rows(grdCount).Cells(2).Value = Format(dblSUM, "Standard")
						Catch Err As Exception
							'--  do nothing
						End Try
					End If

				Next grdCount
			End If

			If nWhatList = 1 Then
				' Keeps the header grid grdKTCO scrolled in step with grd1.
				grdKTCO.HorizontalScrollingOffset = grd1.HorizontalScrollingOffset
			Else
				grdKSTCC.ColumnHeadersHeight = grd1.ColumnHeadersHeight
				' nCountGrid counts the account rows only, taken before the Total row is added.
				nCountGrid = grdKSTCC.RowCount

				Dim adoRS4 As DataView = New DataView
				sColExctReportColName = "Total"
				' nRow now holds the Total row index. grd1's matching gray row is addressed with
				' the same index, so both grids must have the same number of rows at this point.
				nRow = grdKSTCC.Rows.Add(sColExctReportColName)
				grdKSTCC.Rows(nRow).Height = 21
				grdKSTCC.Rows(nRow).DefaultCellStyle.BackColor = Color.LightGray

				grdKSTCC.Rows(nRow).Cells(1).Value = dblTotalCalcAmount

				sColExctReportColName = ""
				grd1.Rows.Add(sColExctReportColName)

				grd1.Rows(nRow).Cells(0).Value = ""
				grd1.Rows(nRow).Height = 21
				grd1.Rows(nRow).DefaultCellStyle.BackColor = Color.LightGray

				' The totals always use category 3, whatever category was loaded. nWhatType is
				' ByVal, so the caller's value is unchanged.
				nWhatType = 3

				If g_nDatabaseType = 1 Then
					sSQL = "SELECT Nr, Code, Description, preCC, ReportDesc, CalcMethod FROM dbo.[Chart of Accounts] " & _
						"Where (((Category) = " & nWhatType & ") AND ((Kind) = 4) And ((PreCC) = 0)) ORDER BY Code"
				Else
					sSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, " & _
						"[Chart of Accounts].preCC, [Chart of Accounts].ReportDesc, [Chart of Accounts].CalcMethod " & _
						"From [Chart of Accounts] Where ((([Chart of Accounts].Category) = " & Format(nWhatType, "") & ") " & _
						"And (([Chart of Accounts].Kind) = 4) And (([Chart of Accounts].PreCC) = 0)) ORDER BY [Chart of Accounts].Code;"
				End If

				adoRS4 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

				If adoRS4.Count > 0 Then
					For j = 0 To adoRS4.Count - 1
						sCOCodeNr = Format(adoRS4(j).Item("Nr").ToString, "{0}")
						sCOCodeLink = Format(adoRS4(j).Item("Code").ToString, "{0}")
						dblTotalAmount = GetTurnOver(sCOCodeLink)

						dblTotalAmount = Format(dblTotalAmount, "Standard")
						dblSumAmount = 0
						dblTotalAmountPercent = 0
						' Sums GetValue over every grd1 row in this account's column, including
						' the new Total row, which has no value in that column yet, then adds the
						' account's own turnover. For example, shares of 300 and 250 plus an own
						' turnover of 1000 give 1550. If grd1 has no column for the account, the
						' lookup throws outside the inner handler and ends the load.
						For i = 0 To grd1.RowCount - 1
							dblPercentage = GetValue(grd1(sCOCodeNr, i).Value)

							dblSumAmount += dblPercentage
							dblTotalAmountPercent += GetValuePercent(grd1(sCOCodeNr, i).Value)
						Next i

						dblSumAmount += dblTotalAmount

						sCOCode = Format(dblSumAmount, "Standard")
						grd1(sCOCodeNr, nRow).Value = sCOCode
						grd1.Rows(nRow).Height = 21

						'-- Insert the Percentage in the table
						Try
							' The sum is stored in the sDBMatrix row whose CCCode is '30', in the
							' PercentAmount slot that ReturnSub chooses for the account code. A
							' result outside 0 to 11 sets no field.
							sCOCode3 = "30"

							arrField = Nothing

							ubnFields2 = New quanoNex.CreateutField(g_nDatabaseType, modDeclares.globalvars.g_sDateFormat)

							' sCOCodeNr is reused here to hold the formatted sum.
							sCOCodeNr = Format(dblSumAmount, "Standard")

							nPercentSub = 0
							nPercentSub = ReturnSub(sCOCodeLink)

							Select Case nPercentSub
								Case Is = 0
									ubnFields2.SetSQLFields("PercentAmount1", sCOCodeNr, 1)
								Case Is = 1
									ubnFields2.SetSQLFields("PercentAmount2", sCOCodeNr, 1)
								Case Is = 2
									ubnFields2.SetSQLFields("PercentAmount3", sCOCodeNr, 1)
								Case Is = 3
									ubnFields2.SetSQLFields("PercentAmount4", sCOCodeNr, 1)
								Case Is = 4
									ubnFields2.SetSQLFields("PercentAmount5", sCOCodeNr, 1)
								Case Is = 5
									ubnFields2.SetSQLFields("PercentAmount6", sCOCodeNr, 1)
								Case Is = 6
									ubnFields2.SetSQLFields("PercentAmount7", sCOCodeNr, 1)
								Case Is = 7
									ubnFields2.SetSQLFields("PercentAmount8", sCOCodeNr, 1)
								Case Is = 8
									ubnFields2.SetSQLFields("PercentAmount9", sCOCodeNr, 1)
								Case Is = 9
									ubnFields2.SetSQLFields("PercentAmount10", sCOCodeNr, 1)
								Case Is = 10
									ubnFields2.SetSQLFields("PercentAmount11", sCOCodeNr, 1)
								Case Is = 11
									ubnFields2.SetSQLFields("PercentAmount12", sCOCodeNr, 1)
							End Select

							'-- set the arrays
							arrField = ubnFields2.GetSQLFields()
							arrWhere = Nothing

							nStart3 = 0

							ReDim Preserve arrWhere(nStart3)

							arrWhere(nStart3).Name = "CCCode"
							arrWhere(nStart3).Value = " = '" & sCOCode3 & "'"
							Call BLLDF.UpdateData(1, arrField, sDBMatrix, arrWhere)

						Catch Err2 As Exception
							'--  do nothing
						End Try
					Next j
				End If
			End If

			'--   adjust the width of the grid if changed
			If Not strWidthgrd = "" And bChangedPace = True Then
				'-- calculate the Rest width
				dblWidthRest = grd0.Width
				' This runs only when strWidthgrd was read, which happens only when nWhatList = 0,
				' and bChangedPace is set. The space left in grd0 after its three columns, minus
				' 1, widens grd1 and grdKTCO and moves them left by the same amount. For example,
				' grd0 300 wide with widths 130 + 60 + 70 gives 39, so Left becomes 223.
				dblWidthRest = dblWidthRest - (dblPaceWidth + dblTurnOverWidth + dblSharingWidth)
				dblWidthRest = dblWidthRest - 1

				'-- set the Width of the grid
				grd1.Width = g_dgrd + dblWidthRest
				grdKTCO.Width = g_dgrd + dblWidthRest
				'-- set the Left of the grid
				grd1.Left = 262 - dblWidthRest
				grdKTCO.Left = 262 - dblWidthRest
				'-- set the height of the grid
				grd1.Height = Me.Height - (grp0.Height + grdKTCO.Height + 37)

			End If
			' grdKSTCC always takes grd1's height, so both row views end at the same line.
			grdKSTCC.Height = grd1.Height
		Catch Err4 As Exception
			Throw
		End Try

	End Sub
End Class
