' Closes one accounting year of the general ledger and records it as closed. Before any printing,
' it checks that the previous year is locked and that the ledger balances, clears and recalculates
' the trial-balance rows in MLG010, and compares debit and credit sums. It then prints up to four
' Crystal reports, chosen by chk1 to chk4 on frmYearEndBalance, and writes the closed-until period
' count to MLG000. Each report gets its data from the typed dataset GLXSD: tables are merged in
' under fixed names and bound with SetDataSource. Control runs through one long function; GoTo
' jumps to DisplayCancel or DisplayCancel1 abandon the run, and a Finally block deletes rows
' joined to sTblNameO. Option Compare Text makes every string comparison here ignore case,
' including the Select Case on report formula names.
Option Compare Text

Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine

Imports DevComponents.DotNetBar2
Imports fennoNex
Imports ixleNia
Imports System.Data.Common

Partial Module modGLFunctions1

        '************************************************************************************************
        '
        ' Function Name: BookYearEnd_SQL
        '
        ' Purpose : Book year end balance
        '
        '************************************************************************************************
        Public Function BookYearEnd_SQL() As Boolean
            ' Runs the year close step by step and ticks a progress box on frmYearEndBalance after
            ' each one. It returns True only when control reaches the final message; every GoTo
            ' and every swallowed exception leaves the default False. A bCancel set by a failed
            ' label fill or a failed print does not stop the run. The periods are still locked and
            ' True is still returned; bCancel is cleared before the lock so the cleanup keeps MLG005.
            Dim bCancel As Boolean

            Dim cmdOther As CrystalDecisions.CrystalReports.Engine.ReportDocument = New CrystalDecisions.CrystalReports.Engine.ReportDocument
            Dim dtTable As DataTable = (New DataTable)
            Dim dsDs As DataSet = (New DataSet("My Dataset"))

            ' Used only to build the DbParameter objects passed to the GL_CreatetblTemp stored
            ' procedure by the third and fourth report blocks.
            Dim DataAccess As fennoNex.DbCompanyHelperDA
            ' Typed dataset that every report block merges its tables into and then binds with
            ' SetDataSource. It is never cleared, so tables merged for an earlier report are still
            ' present when a later report is bound.
            Dim dscoX As GLXSD

            Dim sReportPath As String
            Dim dStartDate, dEndDate As Date
            Dim nReportIndex As Short
            Dim sSql As String = String.Empty
            DataAccess = New fennoNex.DbCompanyHelperDA()
            dscoX = New GLXSD()

            Dim sISQLString As String
            ' sTbl5 stays empty until the date bounds are built. While it is empty, the Finally
            ' block skips all row deletion. That covers the exit at the previous-year lock check
            ' and a failed date conversion.
            Dim sTbl4 As String = String.Empty
            Dim sTbl5 As String = String.Empty
            ' Holds the result of CheckUnbalanced, where False is the failure case.
            Dim bError As Boolean
            Dim nCnt As Short
            Dim sTemp As String
            Dim sFormula As String
            Dim field As CrystalDecisions.CrystalReports.Engine.FormulaFieldDefinition
            Dim sDtDate1, sDtDate2 As String
            Dim sDtStartDateHead As String
            Dim sDtStartBal As String
            Dim sDtEndDateHead As String
            Dim dDebitSum As Double
            Dim dCreditSum As Double
            Dim dv As DataView
            Dim sTitle As String
            Dim sField1, sField2 As String
            ' These names are filled only when the ledger report block runs. Otherwise the DROP
            ' TABLE statements after DisplayCancel name an empty table, and the exception they
            ' raise is caught and ignored.
            Dim sTempLedger As String = String.Empty
            Dim sTempBalance1 As String = String.Empty

            ' Index of the only entry written to arrWhere before the MLG000 update; it stays 0.
            Dim nKeyNum As Short

            'Parameters for the stored procedure
            Dim arrParameter As DbParameter() = Nothing

            ' Collects the field and value pairs for the MLG000 update. It is created only after
            ' every chosen report has been attempted.
            Dim utFieldReturn As quanoNex.CreateutField
            Dim strYear As String
            Dim sWord1 As String

            ' An exception that no inner Try catches reaches the outer Catch, which shows its
            ' message and leaves the result False. The Finally cleanup and the temp-table drops
            ' after DisplayCancel still run after it.
            Try
                'You's like to balance actual year
                If globalVarsGL.g_nActYearCurrent Then
                    ' When closing the active year, every period of the previous year must already
                    ' be locked. Example: g_nPrevPeriods 12 with g_nPrevLocked 10 shows message
                    ' 302 and exits, while g_nPrevPeriods 0 skips the check. The exit happens
                    ' before sTbl5 exists, so nothing is deleted or dropped.
                    If globalVarsGL.g_nPrevPeriods <> globalVarsGL.g_nPrevLocked And Not globalVarsGL.g_nPrevPeriods = 0 Then
                        sTitle = g_Messages.ShowMessage(302)
                        Beep()
                        MsgBox(sTitle, MsgBoxStyle.Exclamation, "")
                        GoTo DisplayCancel1
                    End If
                End If

                ' The year being closed decides every date used below: the active calendar when
                ' g_nActYearCurrent is set, otherwise the previous one. strYear is later matched
                ' against MLG010.ChanumYearperiod and shown in the final message.
                If globalVarsGL.g_nActYearCurrent Then
                    strYear = globalVarsGL.g_sActYear
                    dStartDate = globalVarsGL.g_dActCalStart
                    dEndDate = globalVarsGL.g_dActCalEnd
                Else
                    strYear = globalVarsGL.g_sPrevYear
                    dStartDate = globalVarsGL.g_dPrevCalStart
                    dEndDate = globalVarsGL.g_dPrevCalEnd
                End If
                ' The backslash escapes force a literal slash whatever the culture's date
                ' separator is. This gives month/day/year text that matches SQL Server CONVERT
                ' style 101, which the journal query and the date bounds use.
                sDtDate1 = Format(dStartDate, "MM\/dd\/yyyy")
                sDtDate2 = Format(dEndDate, "MM\/dd\/yyyy")

                ' If either conversion throws, sTbl5 is never assigned and stays empty, and the
                ' Finally block then deletes nothing.
                Try
                    sTbl4 = "(CONVERT(DATETIME,'" & _
                            Format(DateTime.Parse(dStartDate.ToString), "MM\/dd\/yyyy") & _
                            "',101))"
                    ' sTbl5 is the SQL end-date expression appended to both DELETE statements in
                    ' the Finally block. Only rows whose BkgEntryDate is on or before it are
                    ' removed there.
                    sTbl5 = "(CONVERT(DATETIME,'" & _
                                Format(DateTime.Parse(dEndDate.ToString), "MM\/dd\/yyyy") & _
                            "',101))"
                Catch ex As Exception
                End Try

                ' Both strings are parsed back with CDate for RecalcMLG010, so g_sDateFormat must
                ' produce text that CDate reads under the current culture. sDtStartBal holds the
                ' end date; the fourth report prints it as Doc_End_Date.
                sDtStartDateHead = Format(dStartDate, globalvars.g_sDateFormat)
                sDtStartBal = Format(dEndDate, globalvars.g_sDateFormat)

                ' nCnt drives the progress controls in grp1. chk & nCnt is the tick box and Label1
                ' & (nCnt - 5) is the hint label, because & binds looser than subtraction.
                ' Example: nCnt 5 addresses chk5 and Label10, and nCnt 8 addresses chk8 and
                ' Label13.
                nCnt = 5
                frmYearEndBalance.Controls("grp1").Controls("Label1" & nCnt - 5).Visible = True
                ' If CheckUnbalanced returns False, message 394 is shown, Label10 is hidden and
                ' the run leaves through DisplayCancel1. The date bounds exist by now and bCancel
                ' is still False, so the Finally block takes the MLG005T deletion path.
                bError = CheckUnbalanced(dStartDate, dEndDate)
                If Not bError Then
                    'Error message here
                    sTitle = g_Messages.ShowMessage(394)
                    Beep()
                    MsgBox(sTitle, MsgBoxStyle.Exclamation, "")
                    CType(frmYearEndBalance.Controls("grp1").Controls("Label1" & nCnt - 5), Label).Visible = False
                    GoTo DisplayCancel1
                Else
                    'But it may not ok before all...
                    CType(frmYearEndBalance.Controls("grp1").Controls("chk" & nCnt), CheckBox).Checked = True
                    CType(frmYearEndBalance.Controls("grp1").Controls("Label1" & nCnt - 5), Label).Visible = False
                    nCnt += 1
                    ' Message 303 asks for a final OK. Cancel leaves through DisplayCancel1 with
                    ' bCancel False, so the MLG005T cleanup runs but the temp-table drops are
                    ' skipped, since no temp table has been created yet.
                    sTitle = g_Messages.ShowMessage(303)
                    'Last comfirm from the user
                    If MsgBox(sTitle, MsgBoxStyle.Question Or _
                    MsgBoxStyle.OKCancel, "") = MsgBoxResult.Cancel Then GoTo DisplayCancel1
                    ' Label11 now shows while TransferTrial and RecalcMLG010 run.
                    CType(frmYearEndBalance.Controls("grp1").Controls("Label1" & nCnt - 5), Label).Visible = True
                End If

                'delete all previous entries in MLG010 for ChanumYearperiod = 'blank'
                TransferTrial("", "", DateTime.MinValue, False)
                ' bFlagCancel is read right after TransferTrial. When it is True, the run stops
                ' with message 350 and bCancel set, so the Finally block deletes the matching
                ' MLG005 rows instead of MLG005T.
                If bFlagCancel = True Then
                    sTitle = g_Messages.ShowMessage(350)
                    MsgBox(sTitle, MsgBoxStyle.Information, "")
                    bCancel = True
                    GoTo DisplayCancel
                End If

                ' Recalculates MLG010 for the closing year from the two header strings turned back
                ' into dates. The balance query below reads MLG010 after this call.
                RecalcMLG010(CDate(sDtStartDateHead), CDate(sDtStartBal), False)
                bCancel = False
                ' Step six is done: chk6 is ticked, Label11 is hidden, and nCnt moves to 7 so that
                ' Label12 shows while the balance is checked.
                CType(frmYearEndBalance.Controls("grp1").Controls("chk" & nCnt), CheckBox).Checked = True
                CType(frmYearEndBalance.Controls("grp1").Controls("Label1" & nCnt - 5), Label).Visible = False
                nCnt += 1
                CType(frmYearEndBalance.Controls("grp1").Controls("Label1" & nCnt - 5), Label).Visible = True


                '===========================================================
                'Check MLG010 if unbalanced...
                'if yes, stop further processing!!
                'For each year!
                '===========================================================
                sSql = "SELECT DISTINCT Sum(MLG010.CharbalDebit) AS SumOfCharbalDebit, Sum(MLG010.CharbalCredit) AS SumOfCharbalCredit" & _
                " FROM MLG001 INNER JOIN MLG010 ON MLG001.Chanum = MLG010.Chanum" & _
                " WHERE ((MLG001.ChaType='1' Or MLG001.ChaType='2') AND" & _
                " (MLG010.ChanumYearperiod='" & Replace(strYear, "'", "''") & "'));"

                ' The query sums debits and credits in MLG010 over accounts of ChaType 1 or 2, for
                ' the closing year only. Single quotes in strYear are doubled so the literal stays
                ' intact. Only row 0 of the result is read.
                dv = BLLDF.ExecuteDataTable(fenmeTia.eDatabaseType.MLG, sSql).DefaultView
                ' The sums are compared only when the query returned a row. The other two branches
                ' show messages 305 and 306 and abort the same way, with bCancel set.
                If Not dv.Count = 0 Then
                    If dv.Count > 0 Then
                        ' Both sums pass through ReturnRoundedNum with the company currency before
                        ' the comparison, so the check compares those results rather than the raw
                        ' FLOAT sums.
                        dDebitSum = g_DataFunctionsDB.ReturnRoundedNum(g_DataFunctions.GetValue(dv(0)("SumOfCharbalDebit").ToString(), False), CType(Globalvars, innDatabase).g_sCompanyCurrency)
                        dCreditSum = g_DataFunctionsDB.ReturnRoundedNum(g_DataFunctions.GetValue(dv(0)("SumOfCharbalCredit").ToString(), False), CType(Globalvars, innDatabase).g_sCompanyCurrency)
                        ' Any difference stops the run with message 304. bCancel is set, which
                        ' sends the Finally block down the MLG005 deletion path, and then control
                        ' reaches the temp-table drops.
                        If dDebitSum <> dCreditSum Then
                            sTitle = g_Messages.ShowMessage(304)
                            Beep()
                            MsgBox(sTitle, MsgBoxStyle.Exclamation, "")
                            CType(frmYearEndBalance.Controls("grp1").Controls("Label1" & nCnt - 5), Label).Visible = False
                            bCancel = True
                            GoTo DisplayCancel
                        End If
                    Else
                        sTitle = g_Messages.ShowMessage(305)
                        Beep()
                        MsgBox(sTitle, MsgBoxStyle.Exclamation, "")
                        CType(frmYearEndBalance.Controls("grp1").Controls("Label1" & nCnt - 5), Label).Visible = False
                        bCancel = True
                        GoTo DisplayCancel
                    End If
                Else
                    sTitle = g_Messages.ShowMessage(306)
                    Beep()
                    MsgBox(sTitle, MsgBoxStyle.Exclamation, "")
                    CType(frmYearEndBalance.Controls("grp1").Controls("Label1" & nCnt - 5), Label).Visible = False
                    bCancel = True
                    GoTo DisplayCancel
                End If
                '===========================================================

                CType(frmYearEndBalance.Controls("grp1").Controls("chk" & nCnt), CheckBox).Checked = True
                ' Step seven is done; nCnt becomes 8, so the ledger report below uses Label13 and
                ' chk8.
                CType(frmYearEndBalance.Controls("grp1").Controls("Label1" & nCnt - 5), Label).Visible = False
                nCnt += 1
                ' chk1 selects the first optional report. If it is off, chk8 and Label13 are never
                ' touched and no temp table is created, so sTempLedger and sTempBalance1 stay
                ' empty.
                If frmYearEndBalance.chk1.Checked Then
                    CType(frmYearEndBalance.Controls("grp1").Controls("Label1" & nCnt - 5), Label).Visible = True
                    ' what report text shuld be printed?
                    sReportPath = GetReportFilename(eReportPath.rptRLedger, "GLR")

                    ' verify that we have something in sReportPath
                    If Not sReportPath = "" Then

                        ' Setting FileName loads the report definition, and that must happen
                        ' before its FormulaFields can be walked.
                        cmdOther = New CrystalDecisions.CrystalReports.Engine.ReportDocument

                        ' define the crystalreport
                        cmdOther.FileName = sReportPath

                        ' fill the text array as we now are going to change the texts in the report
                        ' depende what language we have
                        Try
                            ' Loads the label tables that sReportVars, nReportPtrs and
                            ' ShowReportLabels read while the formula fields are filled. An
                            ' exception here or in the loop shows message 327, sets bCancel and
                            ' skips the remaining fields, but printing still goes ahead.
                            LoadReportArraysC(4, 0)

                            ' loop trough each Formulafield in the report 
                            For Each field In cmdOther.DataDefinition.FormulaFields

                                ' get the fieldname
                                sFormula = field.Name
                                ' lets place it in sField1 without the 'Doc' or "Co"
                                sField1 = Mid(sFormula, 3, Len(sFormula) - 3)
                                sField2 = Left(sFormula, 14)

                                'Is it a crystalreport field?
                                If Left(sFormula, 3) = "Doc" Then
                                    'Load luts specific for this report
                                    sTemp = String.Empty

                                    ' Fields whose names start with Doc receive text, and the name
                                    ' match ignores case. A non-empty sTemp is written between
                                    ' single quotes so Crystal reads it as a string literal. An
                                    ' empty sTemp leaves the text designed into the report. Names
                                    ' starting with Co go to SendValues, and all other fields are
                                    ' left alone.
                                    Select Case sFormula
                                        Case "Doc_Label_Title"
                                            'Get orig title in order we can add sRepHead to it.
                                            sTemp = sReportVars(nReportPtrs(1), 2)
                                        Case "Doc_Label_FCCode", "Doc_Label_ExchRate", "Doc_Label_FCAmount"
                                            sTemp = ""
                                        Case "Doc_Acc_Start_Date"
                                            sTemp = sDtDate1
                                        Case "Doc_Acc_End_Date"
                                            sTemp = sDtDate2
                                        Case "Doc_Date_Time"
                                            sTemp = Format(Now, "Short Date") & " / " & Format(Now, "Long Time")
                                        Case "Doc_bShowWhat"
                                            ' nReportIndex is never assigned in this method and
                                            ' stays 0, so this field receives 1.
                                            If nReportIndex = 0 Then
                                                'Trial
                                                sTemp = CStr(1)
                                            Else
                                                '>= Accounts
                                                sTemp = CStr(3)
                                            End If
                                        ' Every other Doc field asks ShowReportLabels for text by
                                        ' its full name. A Nothing result or an exception both
                                        ' become an empty string, which keeps the field's own
                                        ' text.
                                        Case Else
                                            'No visible values
                                            Try
                                                sTemp = ShowReportLabels(sFormula, 1, 3)

                                                If sTemp Is Nothing Then
                                                    sTemp = String.Empty
                                                End If
                                            Catch ex As Exception
                                                sTemp = ""
                                            End Try
                                    End Select

                                    'Verify text for Formulafield
                                    If sTemp.Length > 0 Then field.Text = "'" & F.CheckForQuote(sTemp) & "'"
                                ElseIf Left(sFormula, 2) = "Co" Then

                                    'Load config labels imn report
                                    SendValues(field, 3)

                                End If
                            Next field
                        Catch e As Exception
                            MsgBox(g_Messages.ShowMessage(327), MsgBoxStyle.Information, globalvars.g_sAppTitle)
                            bCancel = True
                        End Try

                        'Temp table
                        Try
                            ' MLG001 is read whole for the ledger report. A failure in this block
                            ' or in the three table blocks after it is swallowed, and the report
                            ' prints with whatever tables were merged.
                            sSql = "Select * From MLG001"

                            dtTable = BLLDF.ExecuteDataTable(fenmeTia.eDatabaseType.MLG, sSql)
                            ' The dataset copy is named MLG001 so that Merge finds the GLXSD table
                            ' of that name.
                            dtTable.TableName = "MLG001"

                            ' With MissingSchemaAction.Ignore, any table or column that GLXSD does
                            ' not define is dropped during Merge. That is why each block sets
                            ' TableName just before merging.
                            dscoX.Merge(dtTable, True, System.Data.MissingSchemaAction.Ignore)
                        Catch ex As Exception
                        Finally
                            dtTable = Nothing
                        End Try


                        ' Builds the ledger rows for the closing year in a physical table under a
                        ' free name, then reads them back into dscoX.
                        Try

                            dtTable = New DataTable

                            ' Appends A until TableExists reports False. If TempLedger and
                            ' TempLedgerA exist, the table becomes TempLedgerAA. The chosen name
                            ' stays in sTempLedger, so the join below and the drop after
                            ' DisplayCancel address the same table.
                            sTempLedger = "TempLedger"
                            Do While BLLDF.TableExists(fenmeTia.eDatabaseType.MLG, sTempLedger)
                                sTempLedger = String.Concat(sTempLedger, "A")
                            Loop

                            ' The table is created first. The statement from
                            ' CreateTempLedgerSQL_YearEnd runs after it, receiving the chosen name
                            ' and the month/day/year date strings.
                            sSql = "CREATE TABLE dbo." & sTempLedger & " (Bkgacctnum VARCHAR(10), Bkgentrydate DATETIME, "

                            sSql = String.Concat(sSql, "Bkgvoudate DATETIME, BkgamountDebit FLOAT, BkgamountCredit FLOAT, Bkgvoucher INT, ")
                            sSql = String.Concat(sSql, "Bkgvouchergr VARCHAR(3), BkgacctnumOpp VARCHAR(10), Bkgtext VARCHAR(50), BkgFCCode VARCHAR(3), BkgFCAmount FLOAT, ")
                            sSql = String.Concat(sSql, "BkgExchRate VARCHAR(50), BkgVATCode VARCHAR(4), BkgTranNr INT, Bkgtext1 VARCHAR(50))")

                            BLLDF.ExecuteSQL(fenmeTia.eDatabaseType.MLG, sSql)

                            sSql = CreateTempLedgerSQL_YearEnd(sTempLedger, sDtDate1, sDtDate2)
                            BLLDF.ExecuteSQL(fenmeTia.eDatabaseType.MLG, sSql)

                            sSql = String.Concat("Select * from ", sTempLedger, "")
                            dtTable = BLLDF.ExecuteDataTable(fenmeTia.eDatabaseType.MLG, sSql)
                            ' Whatever name the SQL table got, the dataset copy is always called
                            ' TempLedger, the name matched against GLXSD during Merge.
                            dtTable.TableName = "TempLedger"

                            dscoX.Merge(dtTable, True, System.Data.MissingSchemaAction.Ignore)
                        Catch ex As Exception
                        Finally
                            dtTable = Nothing
                        End Try

                        'First Temp table
                        Try
                            dtTable = New DataTable

                            ' Same free-name search as for the ledger table: TempStartBalance1,
                            ' then TempStartBalance1A, and so on.
                            sTempBalance1 = "TempStartBalance1"

                            Do While BLLDF.TableExists(fenmeTia.eDatabaseType.MLG, sTempBalance1)
                                sTempBalance1 = String.Concat(sTempBalance1, "A")
                            Loop

                            sSql = "CREATE TABLE dbo." & sTempBalance1 & " (Bkgacctnum VARCHAR(10), Bkgentrydate DATETIME, "
                            sSql = String.Concat(sSql, "SumOfSumOfBkgamountDebit FLOAT, SumOfSumOfBkgamountCredit FLOAT, SumOfSumOfBkgFCAmount FLOAT)")

                            BLLDF.ExecuteSQL(fenmeTia.eDatabaseType.MLG, sSql)

                            ' GetTempBalance1SQL_YearEnd receives the start date only, while the
                            ' ledger SQL received both date strings.
                            sSql = GetTempBalance1SQL_YearEnd(sTempBalance1, dStartDate)
                            BLLDF.ExecuteSQL(fenmeTia.eDatabaseType.MLG, sSql)

                            sSql = String.Concat("Select * from ", sTempBalance1, "")
                            dtTable = BLLDF.ExecuteDataTable(fenmeTia.eDatabaseType.MLG, sSql)
                            ' The dataset copy is named TempStartBalance1 even when the SQL table
                            ' got a suffix, such as TempStartBalance1A.
                            dtTable.TableName = "TempStartBalance1"

                            dscoX.Merge(dtTable, True, System.Data.MissingSchemaAction.Ignore)
                        Catch ex As Exception
                        Finally
                            dtTable = Nothing
                        End Try

                        'Second Temp table
                        Try
                            dtTable = New DataTable

                            ' Lists each MLG001 account whose start-balance row has debit minus
                            ' credit other than zero. The nested RIGHT JOINs keep every MLG001
                            ' account, and the WHERE then drops accounts with no balance row,
                            ' since a NULL difference never tests as unequal to zero. COLLATE
                            ' DATABASE_DEFAULT lets the new tables' text columns compare with
                            ' MLG001.Chanum when their collations differ.
                            sSql = "SELECT DISTINCT MLG001.Chanum " & _
                            "FROM " & sTempLedger & _
                            " RIGHT JOIN " & sTempBalance1 & " RIGHT JOIN MLG001 ON " & sTempBalance1 & ".Bkgacctnum COLLATE DATABASE_DEFAULT = MLG001.Chanum COLLATE DATABASE_DEFAULT ON " & sTempLedger & ".Bkgacctnum COLLATE DATABASE_DEFAULT = MLG001.Chanum COLLATE DATABASE_DEFAULT " & _
                            "where (" & sTempBalance1 & ".SumOfSumOfBkgamountDebit - " & sTempBalance1 & ".SumOfSumOfBkgamountCredit) <> 0 ;"

                            dtTable = BLLDF.ExecuteDataTable(fenmeTia.eDatabaseType.MLG, sSql)
                            ' Stored in the dataset as TempLedger1.
                            dtTable.TableName = "TempLedger1"

                            dscoX.Merge(dtTable, True, System.Data.MissingSchemaAction.Ignore)
                        Catch ex As Exception
                        Finally
                            dtTable = Nothing
                        End Try

                        Try
                            ' A failed binding is ignored, and PrintToPrinter below still runs on
                            ' the report as it stands.
                            cmdOther.SetDataSource(dscoX)
                        Catch ex As Exception
                        End Try

                        ' PrintToPrinter(1, False, 0, 0) sends one uncollated copy, and start and
                        ' end page 0 print every page. A print failure shows message 339 and sets
                        ' bCancel but does not stop the run.
                        Try
                            ' print the report
                            cmdOther.PrintToPrinter(1, False, 0, 0)
                        Catch ex As Exception
                            MsgBox(g_Messages.ShowMessage(339), MsgBoxStyle.Information, globalvars.APP_NET_TITLE)
                            bCancel = True
                        Finally
                        End Try

                        ' release resources used by reportdocument
                        cmdOther.Dispose()
                        ' Disposing after each print releases the loaded report before the next
                        ' block creates its own document.
                        cmdOther = Nothing

                        ' for each time we send a report to the printer, 
                        ' lets check the boxes..
                        CType(frmYearEndBalance.Controls("grp1").Controls("chk" & nCnt), CheckBox).Checked = True
                        ' chk8 is ticked and Label13 hidden only on this path, after printing was
                        ' attempted, whether or not it succeeded.
                        CType(frmYearEndBalance.Controls("grp1").Controls("Label1" & nCnt - 5), Label).Visible = False
                    Else
                        ' A missing report file for a ticked option aborts the whole close.
                        ' bCancel is set, and the jump to DisplayCancel passes through Finally,
                        ' which deletes the MLG005 rows; no period is locked.
                        bCancel = True
                        GoTo DisplayCancel

                    End If
                End If

                ' nCnt is set outright rather than incremented, so the journal step always uses
                ' chk9 and Label14, whether or not the ledger report ran.
                nCnt = 9
                If frmYearEndBalance.chk2.Checked Then

                    'Give the user an hint of interrupt time
                    CType(frmYearEndBalance.Controls("grp1").Controls("Label1" & nCnt - 5), Label).Visible = True

                    ' Selects the MLG005 rows whose Bkgentrydate lies between the two
                    ' month/day/year dates, both bounds included, using style 101. With no rows,
                    ' the report is skipped, Label14 stays visible and chk9 stays unticked.
                    sISQLString = "SELECT DISTINCT * FROM dbo.MLG005" & _
                      " WHERE (Bkgentrydate BETWEEN CONVERT(DATETIME,'" & _
                      sDtDate1 & "',101) AND CONVERT(DATETIME,'" & _
                      sDtDate2 & "',101)); "
                    dv = BLLDF.ExecuteDataTable(fenmeTia.eDatabaseType.MLG, sISQLString).DefaultView
                    If Not dv.Count = 0 Then
                        'Get fields for report from def file
                        'Name on report!!
                        sReportPath = GetReportFilename(eReportPath.rptGLJournal, "GLR")
                        'Fill the text array as we now are going to change the
                        'texts in the report depende what language
                        If Not sReportPath = "" Then
                            cmdOther = New CrystalDecisions.CrystalReports.Engine.ReportDocument

                            'Define the crystal report
                            cmdOther.FileName = sReportPath

                            Try
                                ' Loads the label tables for the journal report before its formula
                                ' fields are filled. Failures follow the same message-327 path as
                                ' in the ledger block.
                                LoadReportArraysC(eReportPath.rptGLJournal, 0)

                                'Loop through each FormulaField in the report        
                                For Each field In cmdOther.DataDefinition.FormulaFields

                                    'Get the fieldname...
                                    sFormula = field.Name

                                    'Let's place it in sField1 without the "Doc"
                                    sField1 = Mid(sFormula, 3, Len(sFormula) - 3)
                                    sField2 = Left(sFormula, 14)

                                    'Is it a crystalReport field?
                                    If Left(sFormula, 3) = "Doc" Then
                                        'Load luts specific for this report
                                        sTemp = String.Empty

                                        Select Case sFormula
                                            Case "Doc_Label_Title"
                                                'Get orig title in order we can add sRepHead to it.
                                                sTemp = sReportVars(nReportPtrs(1), 2)
                                            Case "Doc_Label_FCCode", "Doc_Label_ExchRate", "Doc_Label_FCAmount"
                                                sTemp = ""
                                            Case "Doc_Acc_Start_Date"
                                                sTemp = sDtDate1
                                            Case "Doc_Acc_End_Date"
                                                sTemp = sDtDate2
                                            Case "Doc_Date_Time"
                                                sTemp = Format(Now, "Short Date") & " / " & Format(Now, "Long Time")
                                            Case "Doc_bShowWhat"
                                                ' The journal always receives 1 for Doc_bShowWhat.
                                                sTemp = CStr(1)
                                            Case Else
                                                'No visible values
                                                Try
                                                    sTemp = ShowReportLabels(sFormula, 1, 3)
                                                    If sTemp Is Nothing Then
                                                        sTemp = String.Empty
                                                    End If
                                                Catch ex As Exception
                                                    sTemp = ""
                                                End Try
                                        End Select
                                        'Verify text for Formulafield
                                        If sTemp.Length > 0 Then field.Text = "'" & F.CheckForQuote(sTemp) & "'"
                                    ElseIf Left(sFormula, 2) = "Co" Then
                                        'Load config labels in report
                                        SendValues(field, 3)
                                    End If
                                Next field
                            Catch e As Exception
                                MsgBox(g_Messages.ShowMessage(327), MsgBoxStyle.Information, globalvars.g_sAppTitle)
                                bCancel = True
                            End Try
                            'Temp table
                            Try
                                ' The same query runs a second time to fill TempGLJournal. A
                                ' failure there is swallowed, and the report prints without that
                                ' table.
                                sSql = sISQLString

                                dtTable = BLLDF.ExecuteDataTable(fenmeTia.eDatabaseType.MLG, sSql)
                                dtTable.TableName = "TempGLJournal"

                                dscoX.Merge(dtTable, True, System.Data.MissingSchemaAction.Ignore)
                            Catch ex As Exception
                            Finally
                                dtTable = Nothing
                            End Try

                            Try
                                ' Binding and printing follow the ledger block's rules: a failed
                                ' bind is ignored, and a failed print shows message 339 and sets
                                ' bCancel.
                                cmdOther.SetDataSource(dscoX)
                            Catch ex As Exception
                            End Try

                            Try
                                ' print the report
                                cmdOther.PrintToPrinter(1, False, 0, 0)
                            Catch ex As Exception
                                MsgBox(g_Messages.ShowMessage(339), MsgBoxStyle.Information, globalvars.APP_NET_TITLE)
                                bCancel = True
                            Finally
                            End Try

                            ' release resources used by reportdocument
                            cmdOther.Dispose()
                            cmdOther = Nothing

                            ' for each time we send a report to the printer, 
                            ' lets check the boxes..
                            CType(frmYearEndBalance.Controls("grp1").Controls("chk" & nCnt), CheckBox).Checked = True
                            CType(frmYearEndBalance.Controls("grp1").Controls("Label1" & nCnt - 5), Label).Visible = False
                        Else
                            ' As in the ledger block, a missing report file sets bCancel and
                            ' aborts. This branch is reached only when the journal query returned
                            ' rows.
                            bCancel = True
                            GoTo DisplayCancel
                        End If
                    End If
                End If

                ' Step ten uses chk10 and Label15.
                nCnt = 10
                If frmYearEndBalance.chk3.Checked Then
                    ' what report text shuld be printed?
                    ' we need the path
                    sReportPath = GetReportFilename(eReportPath.rptYearend1, "GLR")

                    ' verify that we have something in sReportPath
                    If Not sReportPath = "" Then
                        ' Here Label15 is shown only after the report file is found. A missing
                        ' file still aborts through DisplayCancel with bCancel set.
                        sISQLString = ""
                        CType(frmYearEndBalance.Controls("grp1").Controls("Label1" & nCnt - 5), Label).Visible = True
                        ' lets place enddate in this string
                        sDtEndDateHead = Format(dEndDate, globalvars.g_sDateFormat)

                        cmdOther = New CrystalDecisions.CrystalReports.Engine.ReportDocument

                        ' define the crystalreport
                        cmdOther.FileName = sReportPath

                        Try
                            ' Label tables are loaded only for g_nLangNr 1 and 4: language 1 calls
                            ' LoadReportArraysA, and language 4 clears nReportPtrs and calls
                            ' LoadReportArrays1. For any other language nothing is loaded, so
                            ' lookups use whatever the label tables already held.
                            Select Case globalvars.g_nLangNr
                                Case 1
                                    LoadReportArraysA(eReportPath.rptYearend1, 0)
                                Case 2
                                Case 3
                                Case 4
                                    nReportPtrs = Nothing
                                    LoadReportArrays1()
                                Case 5
                                Case 6
                            End Select

                            ' loop trough each Formulafield in the report 
                            For Each field In cmdOther.DataDefinition.FormulaFields

                                ' get the fieldname
                                sFormula = field.Name
                                ' lets place it in sField1 without the 'Doc' or "Co" 
                                sField1 = Mid(sFormula, 3, Len(sFormula) - 3)
                                sField2 = Left(sFormula, 14)

                                'Is it a crystalreport field?
                                If Left(sFormula, 3) = "Doc" Then
                                    'Load luts specific for this report
                                    sTemp = String.Empty

                                    Select Case sFormula
                                        Case "Doc_Label_Title"
                                            'Get orig title in order we can add sRepHead to it.
                                            Select Case globalvars.g_nLangNr
                                                ' For language 1, the inner Select always matches
                                                ' because sFormula is already Doc_Label_Title, so
                                                ' the ShowReportLabels text is replaced by
                                                ' sReportVars(nReportPtrs(1), 2). Language 4 keeps
                                                ' the Doc_Label_Title_71 text. Other languages leave
                                                ' sTemp empty, so the report's own title stays.
                                                Case 1
                                                    sTemp = ShowReportLabels("Doc_Label_Title_71", 1, 3)

                                                    Select Case sFormula
                                                        Case "Doc_Label_Title"
                                                            'Get orig title in order we can add sRepHead to it.
                                                            sTemp = sReportVars(nReportPtrs(1), 2)
                                                    End Select
                                                Case 2
                                                Case 3
                                                Case 4
                                                    sTemp = ShowReportLabels("Doc_Label_Title_71", 1, 3)
                                                Case 5
                                                Case 6
                                            End Select
                                        Case "Doc_Label_FCCode", "Doc_Label_ExchRate", "Doc_Label_FCAmount"
                                            sTemp = ""
                                        Case "Doc_Acc_Start_Date"
                                            sTemp = sDtDate1
                                        Case "Doc_Acc_End_Date"
                                            sTemp = sDtDate2
                                        Case "Doc_Date_Time"
                                            sTemp = Format(Now, "Short Date") & " / " & Format(Now, "Long Time")
                                        ' Doc_End_Date carries the end date in g_sDateFormat,
                                        ' while Doc_Acc_End_Date carries it as month/day/year.
                                        Case "Doc_End_Date"
                                            sTemp = sDtEndDateHead
                                        Case Else
                                            'No visible values
                                            Try
                                                sTemp = ShowReportLabels(sFormula, 1, 3)

                                                If sTemp Is Nothing Then
                                                    sTemp = String.Empty
                                                End If
                                            Catch ex As Exception
                                                sTemp = ""
                                            End Try
                                    End Select

                                    'Verify text for Formulafield
                                    If sTemp.Length > 0 Then field.Text = "'" & F.CheckForQuote(sTemp) & "'"
                                ElseIf Left(sFormula, 2) = "Co" Then

                                    'Load config labels imn report
                                    SendValues(field, 3)

                                End If
                            Next field

                        Catch e As Exception
                            MsgBox(g_Messages.ShowMessage(327), MsgBoxStyle.Information, globalvars.g_sAppTitle)
                            bCancel = True
                        End Try

                        'Temp table
                        Try
                            ' MLGTree and MLG001 are merged again for this report. Because dscoX
                            ' is never cleared, tables merged by earlier blocks are still in it.
                            sSql = "Select * from MLGTree"

                            dtTable = BLLDF.ExecuteDataTable(fenmeTia.eDatabaseType.MLG, sSql)
                            dtTable.TableName = "MLGTree"

                            dscoX.Merge(dtTable, True, MissingSchemaAction.Ignore)
                        Catch ex As Exception
                        Finally
                            dtTable = Nothing
                        End Try

                        'Temp table
                        Try
                            dtTable = New DataTable
                            sSql = "Select * From MLG001"

                            dtTable = BLLDF.ExecuteDataTable(fenmeTia.eDatabaseType.MLG, sSql)
                            dtTable.TableName = "MLG001"

                            dscoX.Merge(dtTable, True, MissingSchemaAction.Ignore)
                        Catch ex As Exception
                        Finally
                            dtTable = Nothing
                        End Try

                        Try
                            dtTable = New DataTable

                            ' GL_CreatetblTemp is called with seventeen parameters, indices 0 to
                            ' 16, and the array grows one slot at a time with ReDim Preserve.
                            sISQLString = "GL_CreatetblTemp"
                            ReDim Preserve arrParameter(0)

                            ' Dates are passed as CStr of the Date value under DbType.DateTime;
                            ' the String.Concat calls with empty strings add nothing to that text.
                            arrParameter(0) = DataAccess.CreateParameter("@A_DateFrom_DT", DbType.DateTime, _
                                                String.Concat("", CStr(dStartDate), ""))

                            ReDim Preserve arrParameter(1)
                            arrParameter(1) = DataAccess.CreateParameter("@A_DateTo_DT", DbType.DateTime, _
                                                String.Concat("", CStr(dEndDate), ""))

                            ReDim Preserve arrParameter(2)
                            ' The two PY date parameters are always DBNull in this call.
                            arrParameter(2) = DataAccess.CreateParameter("@A_DateFromPY_DT", DbType.DateTime, DBNull.Value)

                            ReDim Preserve arrParameter(3)
                            arrParameter(3) = DataAccess.CreateParameter("@A_DateToPY_DT", DbType.DateTime, DBNull.Value)

                            ' Closing the active year: the account range is the active calendar.
                            ' The previous-year range is sent when F.Length of each value is above
                            ' 0, and DBNull otherwise. PrevYear is g_sPrevYear.
                            If globalVarsGL.g_nActYearCurrent Then
                                ReDim Preserve arrParameter(4)
                                arrParameter(4) = DataAccess.CreateParameter("@A_AcctStart_DT", DbType.DateTime, _
                                                    String.Concat("", CStr(globalVarsGL.g_dActCalStart), ""))

                                ReDim Preserve arrParameter(5)
                                arrParameter(5) = DataAccess.CreateParameter("@A_AcctEnd_DT", DbType.DateTime, _
                                                    String.Concat("", CStr(globalVarsGL.g_dActCalEnd), ""))

                                ReDim Preserve arrParameter(6)
                                ' Year texts are sent with two single-quote characters added on
                                ' each side, exactly as built here.
                                arrParameter(6) = DataAccess.CreateParameter("@A_AcctYear_VC", DbType.String, String.Concat("''", globalVarsGL.g_sActYear, "''"))

                                ReDim Preserve arrParameter(7)
                                If F.Length(globalVarsGL.g_dPrevCalStart) > 0 Then
                                    arrParameter(7) = DataAccess.CreateParameter("@A_AcctStartPY_DT", DbType.DateTime, _
                                                                                String.Concat("", CStr(globalVarsGL.g_dPrevCalStart), ""))
                                Else
                                    arrParameter(7) = DataAccess.CreateParameter("@A_AcctStartPY_DT", DbType.DateTime, DBNull.Value)
                                End If

                                ReDim Preserve arrParameter(8)
                                If F.Length(globalVarsGL.g_dPrevCalEnd) > 0 Then
                                    arrParameter(8) = DataAccess.CreateParameter("@A_AcctEndPY_DT", DbType.DateTime, _
                                                            String.Concat("", CStr(globalVarsGL.g_dPrevCalEnd), ""))
                                Else
                                    arrParameter(8) = DataAccess.CreateParameter("@A_AcctEndPY_DT", DbType.DateTime, DBNull.Value)
                                End If

                                ReDim Preserve arrParameter(9)
                                arrParameter(9) = DataAccess.CreateParameter("@A_PrevYear_VC", DbType.String, String.Concat("''", globalVarsGL.g_sPrevYear, "''"))

                                ReDim Preserve arrParameter(10)
                                ' IsPrevYear is False for the active year; the other branch sends
                                ' True.
                                arrParameter(10) = DataAccess.CreateParameter("@A_IsPrevYear_BT", DbType.Boolean, False)
                            Else
                                ' Closing the previous year: the account range becomes the
                                ' previous calendar, and its own prior range is DBNull. PrevYear
                                ' is g_sPrevPrevYear, or DBNull when that is empty.
                                ReDim Preserve arrParameter(4)
                                arrParameter(4) = DataAccess.CreateParameter("@A_AcctStart_DT", DbType.DateTime, _
                                                    String.Concat("", CStr(globalVarsGL.g_dPrevCalStart), ""))

                                ReDim Preserve arrParameter(5)
                                arrParameter(5) = DataAccess.CreateParameter("@A_AcctEnd_DT", DbType.DateTime, _
                                                    String.Concat("", CStr(globalVarsGL.g_dPrevCalEnd), ""))

                                ReDim Preserve arrParameter(6)
                                arrParameter(6) = DataAccess.CreateParameter("@A_AcctYear_VC", DbType.String, String.Concat("''", globalVarsGL.g_sPrevYear, "''"))

                                ReDim Preserve arrParameter(7)
                                arrParameter(7) = DataAccess.CreateParameter("@A_AcctStartPY_DT", DbType.DateTime, DBNull.Value)

                                ReDim Preserve arrParameter(8)
                                arrParameter(8) = DataAccess.CreateParameter("@A_AcctEndPY_DT", DbType.DateTime, DBNull.Value)

                                If globalVarsGL.g_sPrevPrevYear <> "" Then
                                    ReDim Preserve arrParameter(9)
                                    arrParameter(9) = DataAccess.CreateParameter("@A_PrevYear_VC", DbType.String, _
                                                                                String.Concat("''", globalVarsGL.g_sPrevPrevYear, "''"))
                                Else
                                    ReDim Preserve arrParameter(9)
                                    arrParameter(9) = DataAccess.CreateParameter("@A_PrevYear_VC", DbType.String, DBNull.Value)
                                End If

                                ReDim Preserve arrParameter(10)
                                arrParameter(10) = DataAccess.CreateParameter("@A_IsPrevYear_BT", DbType.Boolean, True)
                            End If

                            ReDim Preserve arrParameter(11)
                            ' IsIncome is False for this call, which fills tblTemp1. The next
                            ' block sends True for tblTemp2, and that is the only parameter that
                            ' differs between the two calls.
                            arrParameter(11) = DataAccess.CreateParameter("@A_IsIncome_BT", DbType.Boolean, False)

                            ReDim Preserve arrParameter(12)
                            arrParameter(12) = DataAccess.CreateParameter("@A_ShowTrial_BT", DbType.Boolean, False)

                            ReDim Preserve arrParameter(13)
                            arrParameter(13) = DataAccess.CreateParameter("@A_ShowBudget_BT", DbType.Boolean, False)

                            ReDim Preserve arrParameter(14)
                            arrParameter(14) = DataAccess.CreateParameter("@A_ShowPrevYear_BT", DbType.Boolean, False)

                            ReDim Preserve arrParameter(15)
                            ' ShowAll is read from chk4 on frmPrintBox2GL, not from
                            ' frmYearEndBalance.
                            arrParameter(15) = DataAccess.CreateParameter("@A_ShowAll_BT", DbType.Boolean, CBool(frmPrintBox2GL.chk4.Checked))

                            ReDim Preserve arrParameter(16)
                            ' Filter is sent as an empty string, not DBNull.
                            arrParameter(16) = DataAccess.CreateParameter("@A_Filter_VC", DbType.String, "")

                            dtTable = BLLDF.ExecuteStoredProcedureData(fenmeTia.eDatabaseType.MLG, sISQLString, arrParameter)
                            ' The result is renamed tblTemp1 before merging so that it lands in
                            ' the matching GLXSD table.
                            dtTable.TableName = "tblTemp1"

                            dscoX.Merge(dtTable, True, MissingSchemaAction.Ignore)
                        Catch ex As Exception
                        Finally
                            dtTable = Nothing
                        End Try

                        Try
                            cmdOther.SetDataSource(dscoX)
                        Catch ex As Exception
                        End Try

                        Try
                            ' print the report
                            cmdOther.PrintToPrinter(1, False, 0, 0)
                        Catch ex As Exception
                            MsgBox(g_Messages.ShowMessage(339), MsgBoxStyle.Information, globalvars.APP_NET_TITLE)
                            bCancel = True
                        Finally
                        End Try

                        ' release resources used by reportdocument
                        cmdOther.Dispose()
                        cmdOther = Nothing

                        ' for each time we send a report to the printer, 
                        ' lets check the boxes..
                        CType(frmYearEndBalance.Controls("grp1").Controls("chk" & nCnt), CheckBox).Checked = True
                        ' chk10 is ticked and Label15 hidden after the print attempt, whatever its
                        ' outcome.
                        CType(frmYearEndBalance.Controls("grp1").Controls("Label1" & nCnt - 5), Label).Visible = False
                    Else
                        bCancel = True
                        GoTo DisplayCancel
                    End If
                End If

                ' Step eleven uses chk11 and Label16. Unlike the previous report, Label16 is shown
                ' before the report file is looked up.
                nCnt = 11
                If frmYearEndBalance.chk4.Checked Then
                    CType(frmYearEndBalance.Controls("grp1").Controls("Label1" & nCnt - 5), Label).Visible = True
                    ' what report text shuld be printed?
                    ' we need the path

                    sReportPath = GetReportFilename(eReportPath.rptYearend2, "GLR")

                    ' verify that we have something in sReportPath
                    If Not sReportPath = "" Then

                        cmdOther = New CrystalDecisions.CrystalReports.Engine.ReportDocument

                        ' define the crystalreport
                        cmdOther.FileName = sReportPath

                        Try
                            ' Same language gate as the previous report, with LoadReportArraysB
                            ' for language 1.
                            Select Case globalvars.g_nLangNr
                                Case 1
                                    LoadReportArraysB(eReportPath.rptYearend2, 0)
                                Case 2
                                Case 3
                                Case 4
                                    nReportPtrs = Nothing
                                    LoadReportArrays1()
                                Case 5
                                Case 6
                            End Select

                            ' loop trough each Formulafield in the report 
                            For Each field In cmdOther.DataDefinition.FormulaFields

                                ' get the fieldname
                                sFormula = field.Name
                                ' lets place it in sField1 without the 'Doc' or "Co" 
                                sField1 = Mid(sFormula, 3, Len(sFormula) - 3)
                                sField2 = Left(sFormula, 14)

                                'Is it a crystalreport field?
                                If Left(sFormula, 3) = "Doc" Then
                                    'Load luts specific for this report
                                    sTemp = String.Empty

                                    Select Case sFormula
                                        Case "Doc_Label_Title"
                                            'Get orig title in order we can add sRepHead to it.

                                            Select Case globalvars.g_nLangNr
                                                Case 1
                                                    ' For language 1, the inner Select again replaces
                                                    ' the ShowReportLabels text with
                                                    ' sReportVars(nReportPtrs(1), 2). Language 4 keeps
                                                    ' the looked-up label.
                                                    sTemp = ShowReportLabels("Doc_Label_Titel_72", 1, 3)

                                                    Select Case sFormula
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
                                        Case "Doc_Label_FCCode", "Doc_Label_ExchRate", "Doc_Label_FCAmount"
                                            sTemp = ""
                                        Case "Doc_Acc_Start_Date"
                                            sTemp = sDtDate1
                                        Case "Doc_Acc_End_Date"
                                            sTemp = sDtDate2
                                        Case "Doc_Date_Time"
                                            sTemp = Format(Now, "Short Date") & " / " & Format(Now, "Long Time")
                                        ' This report prints the closing year's bounds in
                                        ' g_sDateFormat: Doc_Start_Date from sDtStartDateHead, and
                                        ' Doc_End_Date from sDtStartBal, which holds the end date.
                                        Case "Doc_Start_Date"
                                            sTemp = sDtStartDateHead
                                        Case "Doc_End_Date"
                                            sTemp = sDtStartBal
                                        Case Else
                                            'No visible values
                                            Try
                                                sTemp = ShowReportLabels(sFormula, 1, 3)

                                                If sTemp Is Nothing Then
                                                    sTemp = String.Empty
                                                End If
                                            Catch ex As Exception
                                                sTemp = ""
                                            End Try
                                    End Select

                                    'Verify text for Formulafield
                                    If sTemp.Length > 0 Then field.Text = "'" & F.CheckForQuote(sTemp) & "'"
                                ElseIf Left(sFormula, 2) = "Co" Then

                                    'Load config labels imn report
                                    SendValues(field, 3)

                                End If
                            Next field
                        Catch e As Exception
                            MsgBox(g_Messages.ShowMessage(327), MsgBoxStyle.Information, globalvars.g_sAppTitle)
                            bCancel = True
                        End Try

                        'Temp table
                        Try
                            ' Same three sources as the previous report: MLGTree, MLG001 and the
                            ' stored procedure result.
                            sSql = "Select * from MLGTree"

                            dtTable = BLLDF.ExecuteDataTable(fenmeTia.eDatabaseType.MLG, sSql)
                            dtTable.TableName = "MLGTree"

                            dscoX.Merge(dtTable, True, MissingSchemaAction.Ignore)
                        Catch ex As Exception
                        Finally
                            dtTable = Nothing
                        End Try

                        'Temp table
                        Try
                            dtTable = New DataTable

                            sSql = "Select * From MLG001"

                            dtTable = BLLDF.ExecuteDataTable(fenmeTia.eDatabaseType.MLG, sSql)
                            dtTable.TableName = "MLG001"

                            dscoX.Merge(dtTable, True, MissingSchemaAction.Ignore)
                        Catch ex As Exception
                        Finally
                            dtTable = Nothing
                        End Try

                        Try
                            dtTable = New DataTable()

                            sISQLString = "GL_CreatetblTemp"

                            ' ReDim Preserve arrParameter(0) cuts the array left by the previous
                            ' call down to one slot. Every slot up to 16 is then rebuilt, so no
                            ' parameter object from the tblTemp1 call is reused.
                            ReDim Preserve arrParameter(0)
                            arrParameter(0) = DataAccess.CreateParameter("@A_DateFrom_DT", DbType.DateTime, _
                                                String.Concat("", CStr(dStartDate), ""))

                            ReDim Preserve arrParameter(1)
                            arrParameter(1) = DataAccess.CreateParameter("@A_DateTo_DT", DbType.DateTime, _
                                                String.Concat("", CStr(dEndDate), ""))

                            ReDim Preserve arrParameter(2)
                            arrParameter(2) = DataAccess.CreateParameter("@A_DateFromPY_DT", DbType.DateTime, DBNull.Value)

                            ReDim Preserve arrParameter(3)
                            arrParameter(3) = DataAccess.CreateParameter("@A_DateToPY_DT", DbType.DateTime, DBNull.Value)

                            If globalVarsGL.g_nActYearCurrent Then
                                ReDim Preserve arrParameter(4)
                                arrParameter(4) = DataAccess.CreateParameter("@A_AcctStart_DT", DbType.DateTime, _
                                                    String.Concat("", CStr(globalVarsGL.g_dActCalStart), ""))

                                ReDim Preserve arrParameter(5)
                                arrParameter(5) = DataAccess.CreateParameter("@A_AcctEnd_DT", DbType.DateTime, _
                                                    String.Concat("", CStr(globalVarsGL.g_dActCalEnd), ""))

                                ReDim Preserve arrParameter(6)
                                arrParameter(6) = DataAccess.CreateParameter("@A_AcctYear_VC", DbType.String, String.Concat("''", globalVarsGL.g_sActYear, "''"))

                                ReDim Preserve arrParameter(7)
                                If F.Length(globalVarsGL.g_dPrevCalStart) > 0 Then
                                    arrParameter(7) = DataAccess.CreateParameter("@A_AcctStartPY_DT", DbType.DateTime, _
                                                                                String.Concat("", CStr(globalVarsGL.g_dPrevCalStart), ""))
                                Else
                                    arrParameter(7) = DataAccess.CreateParameter("@A_AcctStartPY_DT", DbType.DateTime, DBNull.Value)
                                End If

                                ReDim Preserve arrParameter(8)
                                If F.Length(globalVarsGL.g_dPrevCalEnd) > 0 Then
                                    arrParameter(8) = DataAccess.CreateParameter("@A_AcctEndPY_DT", DbType.DateTime, _
                                                            String.Concat("", CStr(globalVarsGL.g_dPrevCalEnd), ""))
                                Else
                                    arrParameter(8) = DataAccess.CreateParameter("@A_AcctEndPY_DT", DbType.DateTime, DBNull.Value)
                                End If

                                ReDim Preserve arrParameter(9)
                                arrParameter(9) = DataAccess.CreateParameter("@A_PrevYear_VC", DbType.String, String.Concat("''", globalVarsGL.g_sPrevYear, "''"))

                                ReDim Preserve arrParameter(10)
                                arrParameter(10) = DataAccess.CreateParameter("@A_IsPrevYear_BT", DbType.Boolean, False)
                            Else
                                ReDim Preserve arrParameter(4)
                                arrParameter(4) = DataAccess.CreateParameter("@A_AcctStart_DT", DbType.DateTime, _
                                                    String.Concat("", CStr(globalVarsGL.g_dPrevCalStart), ""))

                                ReDim Preserve arrParameter(5)
                                arrParameter(5) = DataAccess.CreateParameter("@A_AcctEnd_DT", DbType.DateTime, _
                                                    String.Concat("", CStr(globalVarsGL.g_dPrevCalEnd), ""))

                                ReDim Preserve arrParameter(6)
                                arrParameter(6) = DataAccess.CreateParameter("@A_AcctYear_VC", DbType.String, String.Concat("''", globalVarsGL.g_sPrevYear, "''"))

                                ReDim Preserve arrParameter(7)
                                arrParameter(7) = DataAccess.CreateParameter("@A_AcctStartPY_DT", DbType.DateTime, DBNull.Value)

                                ReDim Preserve arrParameter(8)
                                arrParameter(8) = DataAccess.CreateParameter("@A_AcctEndPY_DT", DbType.DateTime, DBNull.Value)

                                If globalVarsGL.g_sPrevPrevYear <> "" Then
                                    ReDim Preserve arrParameter(9)
                                    arrParameter(9) = DataAccess.CreateParameter("@A_PrevYear_VC", DbType.String, _
                                                                                String.Concat("''", globalVarsGL.g_sPrevPrevYear, "''"))
                                Else
                                    ReDim Preserve arrParameter(9)
                                    arrParameter(9) = DataAccess.CreateParameter("@A_PrevYear_VC", DbType.String, DBNull.Value)
                                End If

                                ReDim Preserve arrParameter(10)
                                arrParameter(10) = DataAccess.CreateParameter("@A_IsPrevYear_BT", DbType.Boolean, True)
                            End If

                            ReDim Preserve arrParameter(11)
                            arrParameter(11) = DataAccess.CreateParameter("@A_IsIncome_BT", DbType.Boolean, True)

                            ReDim Preserve arrParameter(12)
                            arrParameter(12) = DataAccess.CreateParameter("@A_ShowTrial_BT", DbType.Boolean, False)

                            ReDim Preserve arrParameter(13)
                            arrParameter(13) = DataAccess.CreateParameter("@A_ShowBudget_BT", DbType.Boolean, False)

                            ReDim Preserve arrParameter(14)
                            arrParameter(14) = DataAccess.CreateParameter("@A_ShowPrevYear_BT", DbType.Boolean, False)

                            ReDim Preserve arrParameter(15)
                            arrParameter(15) = DataAccess.CreateParameter("@A_ShowAll_BT", DbType.Boolean, CBool(frmPrintBox2GL.chk4.Checked))

                            ReDim Preserve arrParameter(16)
                            arrParameter(16) = DataAccess.CreateParameter("@A_Filter_VC", DbType.String, "")

                            dtTable = BLLDF.ExecuteStoredProcedureData(fenmeTia.eDatabaseType.MLG, sISQLString, arrParameter)
                            ' Stored as tblTemp2 for the second year-end report.
                            dtTable.TableName = "tblTemp2"

                            dscoX.Merge(dtTable, True, MissingSchemaAction.Ignore)
                        Catch ex As Exception
                        Finally
                            dtTable = Nothing
                        End Try

                        Try
                            cmdOther.SetDataSource(dscoX)
                        Catch ex As Exception

                        End Try

                        Try
                            ' print the report
                            cmdOther.PrintToPrinter(1, False, 0, 0)
                        Catch ex As Exception
                            MsgBox(g_Messages.ShowMessage(339), MsgBoxStyle.Information, globalvars.APP_NET_TITLE)

                            bCancel = True
                        Finally
                        End Try

                        ' release resources used by reportdocument
                        cmdOther.Dispose()
                        cmdOther = Nothing

                        ' for each time we send a report to the printer, 
                        ' lets check the boxes..
                        CType(frmYearEndBalance.Controls("grp1").Controls("chk" & nCnt), CheckBox).Checked = True
                        CType(frmYearEndBalance.Controls("grp1").Controls("Label1" & nCnt - 5), Label).Visible = False
                    Else
                        ' A missing file for this last report still aborts before the lock, even
                        ' though earlier reports may already have printed.
                        bCancel = True
                        GoTo DisplayCancel
                    End If
                End If

                bCancel = False
                ' Clear lists of CodeFields
                utFieldReturn = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                ' update MLG000 (booked great)
                If globalVarsGL.g_nActYearCurrent Then
                    ' Writes the period count as the closed-until value and mirrors it into the
                    ' global, so later checks in this session see the year as fully locked.
                    ' Example: with 12 active periods, AccClosedUntil and g_nActLocked both become
                    ' 12.
                    utFieldReturn.SetSQLFields("AccClosedUntil", globalVarsGL.g_nActPeriods, 0)
                    globalVarsGL.g_nActLocked = globalVarsGL.g_nActPeriods
                    globalVarsGL.g_nActLocked = globalVarsGL.g_nActPeriods
                Else
                    ' Closing the previous year also clears AccWorkOnPrevious and sets
                    ' g_nActYearCurrent, which returns the session to the active year. Example:
                    ' g_nPrevPeriods 12 sets g_nPrevLocked to 12, so the lock check at the top
                    ' passes on the next active-year close.
                    utFieldReturn.SetSQLFields("AccClosedUntilP", globalVarsGL.g_nPrevPeriods, 0)
                    utFieldReturn.SetSQLFields("AccWorkOnPrevious", False, 3)
                    globalVarsGL.g_nPrevLocked = globalVarsGL.g_nPrevPeriods
                    globalVarsGL.g_nPrevLocked = globalVarsGL.g_nPrevPeriods
                    globalVarsGL.g_nActYearCurrent = True
                End If

                ' arrField and arrWhere are module-level arrays. arrWhere is erased first so that
                ' no condition left by another caller joins this update.
                arrField = utFieldReturn.GetSQLFields()
                Erase arrWhere
                nKeyNum = 0

                'Set the where statement
                ReDim Preserve arrWhere(nKeyNum)
                arrWhere(nKeyNum).Name = "Entered By"
                ' The Value string carries its own equals sign and quotes around APP_SIGN, and
                ' UpdateData receives it exactly as built.
                arrWhere(nKeyNum).Value = "='" & globalVarsGL.APP_SIGN & "'"
                ' This MLG000 update records the lock in the database. It runs only after every
                ' chosen report has been attempted.
                BLLDF.UpdateData(fenmeTia.eDatabaseType.MLG, arrField, "MLG000", arrWhere)

                ' tell the user that's all done    
                sWord1 = g_Messages.ShowMessage(581) & " " & strYear & " " & g_Messages.ShowMessage(582)
                Beep()
                MsgBox(sWord1, MsgBoxStyle.Information, "")
                BookYearEnd_SQL = True
            Catch ex As Exception
                ' The message is shown and the result stays False. Execution then continues
                ' through Finally and on to DisplayCancel, so the temp tables are still dropped.
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, globalvars.g_sAppTitle)
            Finally
                ' The cleanup runs on every exit from the Try once the end date bound is built,
                ' including exceptions and GoTo
                ' exits. A set bCancel deletes the matching MLG005 rows. Otherwise the MLG005T
                ' rows are deleted. In both cases, rows must match sTblNameO on BkgTranNr,
                ' Bkgvouchseq and Bkgvoucher and lie on or before the end date.
                If sTbl5 = String.Empty Then
                ElseIf bCancel Then
                    ' g_nDatabaseType 0 uses the DELETE DISTINCTROW form; any other value uses the
                    ' DELETE ... FROM join form. sTblNameO is not assigned in this function.
                    If g_nDatabaseType = 0 Then
                        sSql = "DELETE DISTINCTROW MLG005.* FROM MLG005 INNER JOIN " & sTblNameO & " ON (MLG005.BkgTranNr = "
                    Else
                        sSql = "DELETE MLG005 FROM MLG005 INNER JOIN " & sTblNameO & " ON (MLG005.BkgTranNr = "
                    End If

                    sSql = String.Concat(sSql, "", sTblNameO, ".BkgTranNr) AND (MLG005.Bkgvouchseq = ", sTblNameO, ".Bkgvouchseq) AND ")
                    sSql = sSql & "(MLG005.Bkgvoucher = " & sTblNameO & ".Bkgvoucher)"

                    sSql = sSql & " WHERE MLG005.BkgEntryDate <= " & sTbl5
                    sSql = sSql & ";"
                    BLLDF.ExecuteSQL(fenmeTia.eDatabaseType.MLG, sSql)
                Else
                    If g_nDatabaseType = 0 Then
                        sSql = "DELETE DISTINCTROW MLG005T.* FROM MLG005T INNER JOIN " & sTblNameO & " ON (MLG005T.BkgTranNr = "
                    Else
                        sSql = "DELETE MLG005T FROM MLG005T INNER JOIN " & sTblNameO & " ON (MLG005T.BkgTranNr = "
                    End If

                    sSql = String.Concat(sSql, "", sTblNameO, ".BkgTranNr) AND (MLG005T.Bkgvouchseq = ", sTblNameO, ".Bkgvouchseq) AND ")
                    sSql = sSql & "(MLG005T.Bkgvoucher = " & sTblNameO & ".Bkgvoucher)"

                    sSql = sSql & " WHERE MLG005T.BkgEntryDate <= " & sTbl5
                    sSql = sSql & ";"
                    BLLDF.ExecuteSQL(fenmeTia.eDatabaseType.MLG, sSql)
                End If
            End Try
' Reached by falling through after the Try, after the outer Catch, and by every GoTo
' DisplayCancel. Only g_nDatabaseType 1 drops the temp tables. Each DROP has its own Try, so a
' failure on the first does not stop the second.
DisplayCancel:
            If g_nDatabaseType = 1 Then
                Try
                    sSql = "DROP TABLE [" & sTempLedger & "]"

                    BLLDF.ExecuteSQL(fenmeTia.eDatabaseType.MLG, sSql)
                Catch ex As Exception
                End Try

                Try
                    sSql = "DROP TABLE [" & sTempBalance1 & "]"

                    BLLDF.ExecuteSQL(fenmeTia.eDatabaseType.MLG, sSql)
                Catch ex As Exception

                End Try

            End If

' All jumps to DisplayCancel1 happen before any temp table is created, so bypassing the drops
' leaves nothing behind; those paths return False.
DisplayCancel1:

        End Function

    End Module
