' Builds a per-report temporary table of account debit and credit totals for the closing-year
' report. It first works out date literals, month-period numbers and a year string from the
' requested range and the global calendar starts. It then fills the table from the entry table,
' the monthly balance table or the filtered query, choosing the path from the filter flag and the
' calendar start month. When the form's foreign-currency box is checked, it adds one
' foreign-amount row per matched account, and finally it indexes Chanum. Shared state is read from
' globalVarsGL, which also receives the table name and the filter mode.
Option Compare Text

#Region "Imports"

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports mangoCE
Imports mangoClasses
Imports mangoSQM
Imports mangoUtility
Imports mangoVariables
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports ADODB
Imports mangoLM

#End Region

Partial Module modGLFunctions1

    ''' <summary>
    ''' dFromDate..dToDate is the report range, bIncome selects a ranged (income) total instead of a
    ''' cumulative (balance) total, bTrial adds the trial-balance insert, and nReportNr names the
    ''' table, e.g. 7 gives "tblTemp7".
    ''' </summary>
    Private Sub CreatetblTemp_ClosingY(ByVal dFromDate As Date, ByVal dToDate As Date, ByVal bIncome As Boolean, ByVal bTrial As Boolean, ByVal nReportNr As Short)
        Dim dFD As Date
        Dim sSQL As String
        Dim W_Data As DataTable
        Dim bDeleteMLG005w As Boolean = False
        Dim dTabDate As Date
        Dim nMonthsToDate As Integer
        Dim nMonthsFromDate As Integer
        Dim sFromDate As String
        Dim sToDate As String
        Dim sTempTable As String
        Dim sMLG005 As String = String.Empty
        Dim sActYear As String

        ' Any error ends the build with a message, and the table keeps the rows inserted so far.
        Try
            '***************************************************************************
            ' Create temp table to store various MLG005 or MLG005T queries for Closing Year Report
            ' ReportNr=7
            ' ReportNr=8
            '***************************************************************************
            sTempTable = "tblTemp" & Format(nReportNr, "")
            'notes:
            'a previous period (not g_dPrevCalStart) is used for the on-line filtering
            'note that if the date range is greater than 1 year, then the YTD at 12/31/YYYY-1 is used
            If dToDate < globalVarsGL.g_dPrevCalStart Then   'AND filtering date range is less than the current period
                ' The window is the twelve months ending on dToDate, e.g. dToDate 03/31/2020 gives
                ' 03/31/2019 plus one day, which is 04/01/2019.
                dTabDate = dToDate.AddMonths(-12) : dTabDate = dTabDate.AddDays(1)
                ' DateDiff counts month boundaries, so 04/01/2019 to 03/31/2020 gives 11, plus 1
                ' makes period 12; with dFromDate 01/01/2020 the from-period is 9+1=10, and
                ' sActYear becomes "2019".
                nMonthsToDate = Math.Abs(DateDiff("m", dTabDate, dToDate)) + 1
                nMonthsFromDate = Math.Abs(DateDiff("m", dTabDate, dFromDate)) + 1
                sActYear = Year(dTabDate)
                ' Income totals start at the requested from date, while balance totals accumulate
                ' from the start of the window.
                If bIncome Then
                    sFromDate = Format(dFromDate, "MM\/dd\/yyyy")
                Else
                    sFromDate = Format(dTabDate, "MM\/dd\/yyyy")
                End If
            Else
                ' A nonzero value makes the active calendar start the base for period numbers;
                ' otherwise the previous one is used.
                If globalVarsGL.g_nActYearCurrent Then
                    ' Example: a start of 01/01/2021 and dToDate 06/30/2021 give 5+1, which is
                    ' period 6.
                    nMonthsToDate = Math.Abs(DateDiff("m", globalVarsGL.g_dActCalStart, dToDate)) + 1
                    nMonthsFromDate = Math.Abs(DateDiff("m", globalVarsGL.g_dActCalStart, dFromDate)) + 1
                    sActYear = globalVarsGL.g_sActYear
                Else
                    nMonthsToDate = Math.Abs(DateDiff("m", globalVarsGL.g_dPrevCalStart, dToDate)) + 1
                    nMonthsFromDate = Math.Abs(DateDiff("m", globalVarsGL.g_dPrevCalStart, dFromDate)) + 1
                    sActYear = globalVarsGL.g_sPrevYear
                End If
                If bIncome Then
                    sFromDate = Format(dFromDate, "MM\/dd\/yyyy")
                Else
                    If globalVarsGL.g_nActYearCurrent Then
                        sFromDate = Format(globalVarsGL.g_dActCalStart, "MM\/dd\/yyyy")
                    Else
                        sFromDate = Format(globalVarsGL.g_dPrevCalStart, "MM\/dd\/yyyy")
                    End If
                End If
            End If
            ' The escaped slashes keep a literal "/" whatever the culture, as needed inside the
            ' #...# date literals below.
            sToDate = Format(dToDate, "MM\/dd\/yyyy")

            ' The name returned here, not the requested one, is used for every later statement and
            ' is published in g_sTempName.
            sTempTable = CreateTemporaryTable(sTempTable, 7, "")
            globalVarsGL.g_sTempName = sTempTable

            If Not globalVarsGL.g_bFilterFlag Then
                Try
                    ' If conversion fails, dFD keeps its default date, whose month is 1, so the
                    ' monthly-balance path is taken.
                    dFD = CDate(Format(globalVarsGL.g_dActCalStart, globalvars.g_sDateFormat))
                Catch ex As Exception
                End Try
                ' A calendar start outside January sums entries directly from MLG005, after the
                ' working query tables are built.
                If Not dFD.Month = 1 Then
                    Call CreateTableMLG005wT()
                    sMLG005 = "MLG005"

                    'Notes:  Updates glb005w Table, Earlier in Process, there are immediate updates made to Mlg010
                    'Income Statement: gets records from Springboard (mlg010) plus records not converted from Springboard that have not be converted to monthend
                    sSQL = "INSERT INTO " & sTempTable & " ( Chanum, SumOfBkgamountDebit, SumOfBkgamountCredit, " & _
                       "Chatext, ChaType ) "
                    sSQL = sSQL & "SELECT DISTINCTROW " & sMLG005 & ".Bkgacctnum, Sum(" & sMLG005 & ".BkgamountDebit) AS "
                    sSQL = sSQL & "SumOfBkgamountDebit, Sum(" & sMLG005 & ".BkgamountCredit) AS SumOfBkgamountCredit, "
                    sSQL = sSQL & "MLG001.Chatext, MLG001.ChaType FROM " & sMLG005 & " INNER JOIN MLG001 ON "
                    sSQL = sSQL & sMLG005 & ".Bkgacctnum = MLG001.Chanum "
                    If globalVarsGL.g_bFilterFlag Then
                        sSQL = sSQL & globalVarsGL.g_sSQLFilter & " AND"
                    Else
                        sSQL = sSQL & " WHERE"
                    End If
                    ' Income restricts entries to the from..to range; otherwise every entry up to
                    ' the to date is summed.
                    If bIncome Then
                        sSQL = sSQL & " ((" & sMLG005 & ".Bkgentrydate>=#" & sFromDate & "#) "
                        sSQL = sSQL & "AND (" & sMLG005 & ".Bkgentrydate<=#" & sToDate & "#)) "
                    Else
                        sSQL = sSQL & " ((" & sMLG005 & ".Bkgentrydate<=#" & sToDate & "#)) "
                    End If
                    sSQL = sSQL & "GROUP BY " & sMLG005 & ".Bkgacctnum, MLG001.Chatext, MLG001.ChaType;"
                    'notes:  only need one on the following codes
                    Call BLLDF.ExecuteSQL(1, sSQL)
                    ' Setting this flag skips the trial-balance insert later, so this path
                    ' contributes only the rows inserted above.
                    bDeleteMLG005w = True
                Else
                    sSQL = "INSERT INTO " & sTempTable & " ( Chanum, SumOfBkgamountDebit, SumOfBkgamountCredit, " & _
                        "Chatext, Chatype ) "
                    ' This path takes the opening figures from monthly balances in MLG010 rather
                    ' than from single entries.
                    sSQL = sSQL & "SELECT DISTINCTROW MLG010.Chanum, Sum(MLG010.CharbalDebit) AS SumOfBkgamountDebit, "
                    sSQL = sSQL & "Sum(MLG010.CharbalCredit) AS SumOfBkgamountCredit, MLG001.Chatext, "
                    sSQL = sSQL & "MLG001.ChaType FROM MLG001 INNER JOIN MLG010 ON "
                    If bIncome Then
                        ' Periods run from nMonthsFromDate up to but excluding nMonthsToDate, e.g.
                        ' 1 to 6 takes periods 1..5; the last month comes from the entries insert
                        ' further down.
                        sSQL = sSQL & "MLG001.Chanum = MLG010.Chanum WHERE ((MLG010.ChanumMonthperiod>=" & Format(nMonthsFromDate, "") & ") "
                        sSQL = sSQL & "and (MLG010.ChanumMonthperiod<" & Format(nMonthsToDate, "") & ") "
                    Else
                        sSQL = sSQL & "MLG001.Chanum = MLG010.Chanum WHERE ((MLG010.ChanumMonthperiod<" & Format(nMonthsToDate, "") & ") "
                    End If
                    ' The first condition group closes here, so for income rows are limited to the
                    ' period range within sActYear.
                    sSQL = sSQL & "and (MLG010.Chanumyearperiod='" & sActYear & "')) "
                    If Not bIncome Then
                        ' For balance totals the OR adds every row of earlier years with no period
                        ' limit; years are compared as strings, which orders correctly for
                        ' four-digit years.
                        sSQL = sSQL & "OR (MLG010.Chanumyearperiod<'" & sActYear & "') "
                    End If
                    sSQL = sSQL & "GROUP BY MLG010.Chanum, MLG001.Chatext, MLG001.ChaType;"
                    Call BLLDF.ExecuteSQL(1, sSQL)

                    'Closing Year (with say month=10) and dToDate after 10/31

                    'Get Records in MLG005
                    sSQL = "INSERT INTO " & sTempTable & " ( Chanum, SumOfBkgamountDebit, " & _
                    "SumOfBkgamountCredit, Chatext, Chatype) SELECT MLG005.Bkgacctnum, " & _
                    "Sum(MLG005.BkgamountDebit) AS SumOfBkgamountDebit, Sum(MLG005.BkgamountCredit) AS " & _
                    "SumOfBkgamountCredit, MLG001.Chatext, MLG001.ChaType FROM MLG005 INNER JOIN MLG001 " & _
                    "ON MLG005.Bkgacctnum = MLG001.Chanum WHERE (((MLG005.Bkgentrydate) Between #" & _
                     Format(dToDate, "MM\/1\/yyyy") & "# And #" & sToDate & "#) AND (MLG005.Bkgvoucher<>0)) " & _
                    "GROUP BY MLG005.Bkgacctnum, MLG001.Chatext, MLG001.ChaType;"
                    ' This adds entries dated from the first of dToDate's month through dToDate
                    ' with a nonzero voucher, e.g. 06/1/2021 to 06/30/2021, covering the month
                    ' excluded from the balance query.
                    Call BLLDF.ExecuteSQL(1, sSQL)
                    ' Leaving the flag false lets the trial-balance insert run for this path.
                    bDeleteMLG005w = False
                End If
                ' Mode 0 makes the trial insert read MLG005T; the filtered case sets mode 2.
                globalVarsGL.g_nFilterMode = 0
            Else
                globalVarsGL.g_nFilterMode = 2
            End If

            ' The mode picks the source table for the trial-balance insert below.
            Select Case globalVarsGL.g_nFilterMode
                Case 0
                    sMLG005 = "MLG005T"
                Case 1
                    sMLG005 = "MLG005"
                Case 2
                    ' The filtered source QMLG005wT is built before it is queried.
                    Call CreateTableMLG005wT()
                    sMLG005 = "QMLG005wT"
            End Select

            ' This runs for trial reports and whenever a filter is active, adding entry totals to
            ' whatever rows are already in the table.
            If bTrial Or globalVarsGL.g_bFilterFlag Then
                'Balance Sheet: For Trial Balance, get the balances for all dates up to the current date
                sSQL = "INSERT INTO " & sTempTable & " ( Chanum, SumOfBkgamountDebit, SumOfBkgamountCredit, " & _
                    "Chatext, ChaType ) "
                sSQL = sSQL & "SELECT DISTINCTROW " & sMLG005 & ".Bkgacctnum, Sum(" & sMLG005 & ".BkgamountDebit) AS "
                sSQL = sSQL & "SumOfBkgamountDebit, Sum(" & sMLG005 & ".BkgamountCredit) AS SumOfBkgamountCredit, "
                sSQL = sSQL & "MLG001.Chatext, MLG001.ChaType FROM " & sMLG005 & " INNER JOIN MLG001 ON "
                sSQL = sSQL & sMLG005 & ".Bkgacctnum = MLG001.Chanum "
                ' g_sSQLFilter is placed straight after the join, so it has to carry its own
                ' WHERE, and " AND" joins the date condition to it.
                If globalVarsGL.g_bFilterFlag Then
                    sSQL = sSQL & globalVarsGL.g_sSQLFilter & " AND"
                Else
                    sSQL = sSQL & " WHERE"
                End If
                ' The parentheses span two Ifs: income opens "((" here and closes it on the second
                ' date test, while balance closes both at once; the two must stay matched.
                If bIncome Then
                    sSQL = sSQL & " ((" & sMLG005 & ".Bkgentrydate>=#" & sFromDate & "#) "
                Else
                    sSQL = sSQL & " ((" & sMLG005 & ".Bkgentrydate<=#" & sToDate & "#)) "
                End If
                If bIncome Then
                    sSQL = sSQL & "AND (" & sMLG005 & ".Bkgentrydate<=#" & sToDate & "#)) "
                End If
                sSQL = sSQL & "GROUP BY " & sMLG005 & ".Bkgacctnum, MLG001.Chatext, MLG001.ChaType;"
                If Not bDeleteMLG005w Then Call BLLDF.ExecuteSQL(1, sSQL)
            End If

            Try
                ' The checkbox is read directly from the print form; this inner Try shows its own
                ' message so that index creation still runs after a failure here.
                If frmPrintBox2GL.chk9.Checked Then   'add Foreign Currency Amount
                    Dim sTemp As String = String.Empty
                    Dim dSumOfFCAmount As Double = 0
                    Dim dSumAmount As Double = 0
                    Dim dAmount As Double = 0
                    Dim sAcctnum As String
                    Dim dFCAmount As Double = 0
                    Dim nAcctType As Short
                    Dim sFCCode = String.Empty

                    ' Trial reports read the filtered query table, other reports read MLG005.
                    If bTrial Then
                        If Not BLLDF.TableExists(1, "QMLG005T") Then
                            Call CreateTableMLG005wT()
                        End If
                        sMLG005 = "QMLG005wT"
                    Else
                        sMLG005 = "MLG005"
                    End If
                    ' The same filter and date condition as the trial insert is used, but raw rows
                    ' are fetched so that each foreign amount can be signed one by one.
                    sSQL = "SELECT * from " & sMLG005 & " "
                    If globalVarsGL.g_bFilterFlag Then
                        sSQL = sSQL & globalVarsGL.g_sSQLFilter & " AND"
                    Else
                        sSQL = sSQL & " WHERE"
                    End If
                    If bIncome Then
                        sSQL = sSQL & " ((" & sMLG005 & ".Bkgentrydate>=#" & sFromDate & "#) "
                    Else
                        sSQL = sSQL & " ((" & sMLG005 & ".Bkgentrydate<=#" & sToDate & "#)) "
                    End If
                    If bIncome Then
                        sSQL = sSQL & "AND (" & sMLG005 & ".Bkgentrydate<=#" & sToDate & "#)) "
                    End If
                    ' W_Data holds every qualifying entry and is searched per account below.
                    W_Data = BLLDF.ExecuteDataTable(1, sSQL)

                    sFCCode = String.Empty
                    sSQL = "SELECT * from MLG001 where ChaFCCode <> '" & sFCCode & "'"
                    ' Each account returned from MLG001 is matched against the fetched entries.
                    With BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                        dSumAmount = 0
                        dAmount = 0
                        If .Count <> 0 Then
                            For nRow = 0 To .Count - 1
                                ' The foreign sum restarts for each account.
                                dSumOfFCAmount = 0
                                With .Item(nRow)
                                    sAcctnum = .Item("Chanum").ToString
                                    Try
                                        nAcctType = CType(Val(Format(.Item("ChaType").ToString, "{0}")), Short)
                                    Catch ex As Exception

                                    End Try
                                    If sAcctnum = "1026" Then
                                        sAcctnum = "1026"
                                    End If
                                    ' The account number is compared as a quoted string in the
                                    ' DataTable filter.
                                    Dim W_Rows As DataRow() = W_Data.Select("Bkgacctnum = '" & sAcctnum & "'")
                                    If W_Rows.Length > 0 Then
                                        For nIndex = 0 To W_Rows.Length - 1
                                            Try
                                                dFCAmount = g_DataFunctions.GetValue(W_Rows(nIndex).Item("BkgFCAmount").ToString, False)
                                            Catch ex As Exception
                                                dFCAmount = 0
                                            End Try
                                            ' The foreign amount is made non-negative first, so
                                            ' its sign comes only from the debit or credit amount.
                                            If dFCAmount < 0 Then dFCAmount *= -1
                                            ' A positive debit adds the amount and a negative
                                            ' debit adds its negative, e.g. debit 100 with foreign
                                            ' -80 adds 80, debit -100 adds -80.
                                            If g_DataFunctions.GetValue(W_Rows(nIndex).Item("BkgamountDebit").ToString, False) <> 0 Then
                                                If g_DataFunctions.GetValue(W_Rows(nIndex).Item("BkgamountDebit").ToString, False) > 0 Then
                                                    If dFCAmount > 0 Then       'regular record
                                                        dFCAmount = dFCAmount
                                                    Else
                                                        dFCAmount *= -1
                                                    End If
                                                Else
                                                    If dFCAmount > 0 Then       'regular record
                                                        dFCAmount *= -1
                                                    Else
                                                        dFCAmount = dFCAmount
                                                    End If
                                                End If
                                                dSumOfFCAmount += dFCAmount
                                            Else
                                                ' An entry with both sides zero still adds its
                                                ' foreign amount as positive.
                                                If g_DataFunctions.GetValue(W_Rows(nIndex).Item("BkgamountDebit").ToString, False) = 0 And g_DataFunctions.GetValue(W_Rows(nIndex).Item("BkgamountCredit").ToString, False) = 0 Then
                                                    dSumOfFCAmount += dFCAmount
                                                Else
                                                    ' A positive credit subtracts the amount, and a
                                                    ' negative credit subtracts its negative, which adds
                                                    ' it, e.g. credit 50 with foreign 40 subtracts 40.
                                                    If g_DataFunctions.GetValue(W_Rows(nIndex).Item("BkgamountCredit").ToString, False) > 0 Then
                                                        If dFCAmount > 0 Then       'regular record
                                                            dFCAmount = dFCAmount
                                                        Else
                                                            dFCAmount *= -1
                                                        End If
                                                    Else
                                                        If dFCAmount > 0 Then       'regular record
                                                            dFCAmount *= -1
                                                        Else
                                                            dFCAmount = dFCAmount
                                                        End If
                                                    End If
                                                    dSumOfFCAmount -= dFCAmount
                                                End If
                                            End If
                                        Next nIndex
                                        ' One extra row per account that had entries carries only
                                        ' Chanum and SumOfFCAmount; InvariantCulture keeps a
                                        ' period as the decimal separator in the SQL text.
                                        sSQL = "INSERT INTO [" & sTempTable & "] (Chanum, SumOfFCAmount) VALUES ('" & sAcctnum & "', " & dSumOfFCAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"
                                        Call BLLDF.ExecuteSQL(1, sSQL)
                                    End If
                                End With
                            Next nRow
                        End If
                    End With
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            End Try

            ' The index is created after all inserts and is reached even when the foreign-currency
            ' step fails.
            sSQL = "CREATE INDEX ChanumKey ON " & sTempTable & " (Chanum);"
            Call BLLDF.ExecuteSQL(1, sSQL)

        Catch ex As Exception
            ' An error before this point skips the index, leaving the table with whatever rows
            ' were inserted.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

End Module
