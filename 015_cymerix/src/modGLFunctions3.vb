' Enables and disables screen controls by screen state, seeds the MLCTF and [Chart of Accounts]
' tables, and builds the per-report temporary balance tables that the ledger reports read. A
' report run starts with CreatetblTemp (Access) or CreatetblTemp_SQL (SQL Server). Each creates
' the table and stores its name in globalVarsGL.g_sTempName. The previous-year,
' prior-previous-year and budget builders only insert into that stored name, so they must run
' afterwards. Queries are built as text with dates written month/day/year, inside # marks for
' Access or CONVERT style 101 for SQL Server. Most failures are swallowed by empty Catch blocks,
' so callers get empty, zero or False results. Option Compare Text makes Select Case, = and Like
' on strings here ignore letter case.
Option Compare Text

Friend Module modGLFunctions3

    ''' <summary>
    ''' Each named state sets btn2 to btn5 and mnu1_0 to mnu1_3 in matching pairs (btn2 with mnu1_0,
    ''' btn3 with mnu1_1, btn4 with mnu1_2, btn5 with mnu1_3), so a toolbar button and its menu item
    ''' agree in every state; keep that pairing when adding a state. A name that matches no case
    ''' leaves all eight unchanged. DEMOfunction runs last and can switch the same buttons off
    ''' again, so its decision wins over the state chosen here.
    ''' </summary>
    Public Sub ClickFunction(sFunction As String)
        'ACTIVATE only those menu and buttons that can be used at the current screen.
        Select Case sFunction
            ' With a table open, only btn3 and mnu1_1 stay usable.
            Case "OpenTable"
                frmMain.btn2.Enabled = False
                frmMain.btn3.Enabled = True
                frmMain.btn4.Enabled = False
                frmMain.btn5.Enabled = False
                frmMain.mnu1_0.Enabled = False
                frmMain.mnu1_1.Enabled = True
                frmMain.mnu1_2.Enabled = False
                frmMain.mnu1_3.Enabled = False
            ' Cancelling re-enables everything except btn4 and mnu1_2.
            Case "CancelTable"
                frmMain.btn2.Enabled = True
                frmMain.btn3.Enabled = True
                frmMain.btn4.Enabled = False
                frmMain.btn5.Enabled = True
                frmMain.mnu1_0.Enabled = True
                frmMain.mnu1_1.Enabled = True
                frmMain.mnu1_2.Enabled = False
                frmMain.mnu1_3.Enabled = True
            ' A new table allows only btn2 and mnu1_0.
            Case "NewTable"
                frmMain.btn2.Enabled = True
                frmMain.btn3.Enabled = False
                frmMain.btn4.Enabled = False
                frmMain.btn5.Enabled = False
                frmMain.mnu1_0.Enabled = True
                frmMain.mnu1_1.Enabled = False
                frmMain.mnu1_2.Enabled = False
                frmMain.mnu1_3.Enabled = False
            ' While recording, btn3/mnu1_1 and btn5/mnu1_3 are usable.
            Case "Recording"
                frmMain.btn2.Enabled = False
                frmMain.btn3.Enabled = True
                frmMain.btn4.Enabled = False
                frmMain.btn5.Enabled = True
                frmMain.mnu1_0.Enabled = False
                frmMain.mnu1_1.Enabled = True
                frmMain.mnu1_2.Enabled = False
                frmMain.mnu1_3.Enabled = True
            ' RecordingSave is the only state that enables btn4 and mnu1_2; every other state
            ' turns them off.
            Case "RecordingSave"
                frmMain.btn2.Enabled = False
                frmMain.btn3.Enabled = False
                frmMain.btn4.Enabled = True
                frmMain.btn5.Enabled = False
                frmMain.mnu1_0.Enabled = False
                frmMain.mnu1_1.Enabled = False
                frmMain.mnu1_2.Enabled = True
                frmMain.mnu1_3.Enabled = False
            ' The chart-of-accounts start allows btn2/mnu1_0 and btn3/mnu1_1.
            Case "ChartAccountStart"
                frmMain.btn2.Enabled = True
                frmMain.btn3.Enabled = True
                frmMain.btn4.Enabled = False
                frmMain.btn5.Enabled = False
                frmMain.mnu1_0.Enabled = True
                frmMain.mnu1_1.Enabled = True
                frmMain.mnu1_2.Enabled = False
                frmMain.mnu1_3.Enabled = False
            ' AllFalse disables all eight. DEMOfunction may still re-enable btn0 and the parent
            ' menus, but it never switches these buttons on.
            Case "AllFalse"
                frmMain.btn2.Enabled = False
                frmMain.btn3.Enabled = False
                frmMain.btn4.Enabled = False
                frmMain.btn5.Enabled = False
                frmMain.mnu1_0.Enabled = False
                frmMain.mnu1_1.Enabled = False
                frmMain.mnu1_2.Enabled = False
                frmMain.mnu1_3.Enabled = False
            ' Deleting a table leaves only btn5 and mnu1_3 enabled.
            Case "DeleteTable"
                frmMain.btn2.Enabled = False
                frmMain.btn3.Enabled = False
                frmMain.btn4.Enabled = False
                frmMain.btn5.Enabled = True
                frmMain.mnu1_0.Enabled = False
                frmMain.mnu1_1.Enabled = False
                frmMain.mnu1_2.Enabled = False
                frmMain.mnu1_3.Enabled = True
        End Select

        ' Runs after every state, including an unknown one, so the demo limit and the period lock
        ' are re-applied each time the screen state changes.
        DEMOfunction()
    End Sub

    ''' <summary>
    ''' Applies two overriding locks on top of ClickFunction. In demo mode, more than 100 counted
    ''' rows in MLG005 or in MLG005T (101 or more in either) disable recording and most main
    ''' commands. Otherwise, when every period of both the actual and the previous year is locked,
    ''' data entry is disabled while a few commands stay reachable. In all other cases the recording
    ''' screen and menus are re-enabled. Only the limit and lock branches touch btn2 to btn5, so the
    ''' open branch keeps ClickFunction's choice for them.
    ''' </summary>
    Public Sub DEMOfunction()
        Dim nActRecordNr As Integer, nPrevRecordNr As Integer, bReachedLimit As Boolean
        If globalvars.bDemoFlag Then
            ' Argument 0 counts MLG005 and any other value counts MLG005T. A failed count returns
            ' 0, which keeps the limit from being reached.
            nActRecordNr = ReturnMLG005Count(0)
            nPrevRecordNr = ReturnMLG005Count(1)
            ' Either table alone can trip the limit: counts of 40 and 101 give True, while 100 and
            ' 100 give False.
            bReachedLimit = (nActRecordNr > 100 Or nPrevRecordNr > 100)
        Else
            bReachedLimit = False
        End If

        ' The limit branch forces off only the controls listed here. exp0, Exp7, Exp8, the cmd
        ' buttons and the mnu2 items keep whatever state they had before.
        If bReachedLimit Then
            frmRecording.pnl.Enabled = False
            frmRecording.tlbr.Enabled = False
            frmRecording.grd0.Enabled = False

            frmMain.mnu1.Enabled = False
            frmMain.mnu2.Enabled = False
            frmMain.mnu0_2.Enabled = False
            frmMain.btn0.Enabled = False
            frmMain.btn2.Enabled = False
            frmMain.btn3.Enabled = False
            frmMain.btn4.Enabled = False
            frmMain.btn5.Enabled = False
        Else
            'unlock the tx screen
            If (globalVarsGL.g_nActPeriods = globalVarsGL.g_nActLocked) And (globalVarsGL.g_nPrevPeriods = globalVarsGL.g_nPrevLocked) Then
                frmRecording.pnl.Enabled = False
                frmRecording.tlbr.Enabled = False
                frmRecording.grd0.Enabled = False
                frmRecording.exp0.Enabled = False
                frmMain.btn2.Enabled = False
                frmMain.btn3.Enabled = False
                frmMain.btn4.Enabled = False
                frmMain.btn5.Enabled = False

                ' Disabling mnu1 as a whole also blocks the table items ClickFunction may have
                ' enabled. mnu2 itself is left as it was; only its items 0 to 6 are turned off,
                ' while mnu2_13 and cmd713 are turned on.
                frmMain.mnu1.Enabled = False
                frmMain.Exp7.Enabled = False
                frmMain.cmd70.Enabled = False
                frmMain.cmd71.Enabled = False
                frmMain.cmd721.Enabled = True
                frmMain.cmd730.Enabled = False
                frmMain.cmd731.Enabled = False
                frmMain.btn0.Enabled = True
                frmMain.mnu0_2.Enabled = True
                frmMain.mnu2_0.Enabled = False
                frmMain.mnu2_1.Enabled = False
                frmMain.mnu2_2.Enabled = False
                frmMain.mnu2_3.Enabled = False
                frmMain.mnu2_4.Enabled = False
                frmMain.mnu2_5.Enabled = False
                frmMain.mnu2_6.Enabled = False
                frmMain.mnu2_13.Enabled = True
                frmMain.cmd713.Enabled = True
                frmMain.cmd727.Enabled = False
                frmMain.cmd728.Enabled = False
            Else
                ' The open layout re-enables the parent menus, the recording screen and the cmd
                ' and mnu2 items. It sets none of btn2 to btn5 or the mnu1 items, so
                ' ClickFunction's per-state choice for those survives.
                frmRecording.pnl.Enabled = True
                frmRecording.tlbr.Enabled = True
                frmRecording.grd0.Enabled = True
                frmRecording.exp0.Enabled = True
                frmMain.mnu1.Enabled = True
                frmMain.mnu2.Enabled = True
                frmMain.mnu0_2.Enabled = True
                frmMain.btn0.Enabled = True
                frmMain.Exp7.Enabled = True
                frmMain.Exp8.Enabled = True
                frmMain.cmd70.Enabled = True
                frmMain.cmd71.Enabled = True
                frmMain.cmd721.Enabled = True
                frmMain.cmd730.Enabled = True
                frmMain.cmd731.Enabled = True
                frmMain.mnu2_0.Enabled = True
                frmMain.mnu2_1.Enabled = True
                frmMain.mnu2_2.Enabled = True
                frmMain.mnu2_3.Enabled = True
                frmMain.mnu2_4.Enabled = True
                frmMain.mnu2_5.Enabled = True
                frmMain.mnu2_6.Enabled = True
                frmMain.cmd727.Enabled = True
                frmMain.cmd728.Enabled = True
            End If
        End If

    End Sub
    '---------------------------------------------------------------------------------------
    Private Function ReturnMLG005Count(nWhat As Integer) As Long
        ' Counts rows with a non-null Bkgvouchseq in MLG005 (nWhat = 0) or MLG005T (any other
        ' nWhat). If the query or the conversion throws, the empty Catch lets the function end
        ' without a Return, so the caller gets 0.
        Dim sSQL As String, sField As String, dv As DataView, nTmp As Integer
        Try
            If nWhat = 0 Then sField = "MLG005" Else sField = "MLG005T"
            ' The table name is also the column qualifier. The count comes back in the single
            ' column CountOfBkgvouchseq, which is then read from the first row.
            sSQL = "SELECT Count(" & sField & ".Bkgvouchseq)AS CountOfBkgvouchseq FROM " & sField & ";"
            dv = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            nTmp = F.GVal(Format(dv(0).Item("CountOfBkgvouchseq").ToString(), "{0}"))
            Return nTmp
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Makes sure MLCTF holds the GLDT, GLVR and GLOK rows, then registers the report list through
    ''' SetupLists. Each row is inserted only when its lookup finds nothing, so existing values are
    ''' never overwritten and repeated calls add no duplicates. An exception in any step skips every
    ''' later step, including SetupLists.
    ''' </summary>
    Public Sub SetCTFGLData()
        Dim bFound As Boolean
        Dim dv As DataView, CF As quanoNex.CreateutField = Nothing
        Try
            dv = New DataView
            ' The search value is written as "::GLDT" while the inserted Code is "GLDT". Keep the
            ' same form as the other lookups in this module so the existence check and the insert
            ' stay in step.
            bFound = FindADORecord(0, 1, dv, "MLCTF", "Code", "::GLDT", "", False)
            CF = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
            If bFound = False Then
                CF.SetSQLFields("Code", "GLDT", 1)
                ' Text receives the date of the run that first creates the row; later runs leave
                ' it alone because the row is then found.
                CF.SetSQLFields("Text", Today, 1)
                ' arrField is not declared in this method. It is cleared and refilled right before
                ' AddData so the insert carries the fields just set for this row.
                arrField = Nothing
                arrField = CF.GetSQLFields()
                BLLDF.AddData(1, arrField, "MLCTF")
            End If

            dv = New DataView
            bFound = FindADORecord(0, 1, dv, "MLCTF", "Code", "::GLVR", "", False)
            CF = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
            If bFound = False Then
                CF.SetSQLFields("Code", "GLVR", 1)
                ' GLVR records the application title at the time the row is first written.
                CF.SetSQLFields("Text", globalvars.g_sAppTitle, 1)
                arrField = Nothing
                arrField = CF.GetSQLFields()
                BLLDF.AddData(1, arrField, "MLCTF")
            End If

            dv = New DataView
            bFound = FindADORecord(0, 1, dv, "MLCTF", "Code", "::GLOK", "", False)
            CF = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
            If bFound = False Then
                CF.SetSQLFields("Code", "GLOK", 1)
                ' CStr(True) stores the text "True".
                CF.SetSQLFields("Text", CStr(True), 1)
                arrField = Nothing
                arrField = CF.GetSQLFields()
                BLLDF.AddData(1, arrField, "MLCTF")
            End If

            ' Reached only if none of the three checks above threw.
            SetupLists()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Registers report file names in MLCTF under codes GLR01 to GLR72, inserting only the codes
    ''' not yet present. The array has upper bound 72 and leaves slot 0 empty, so the loop from 1 to
    ''' UBound visits every name. A new report goes into the next slot, with the declared bound
    ''' raised to match.
    ''' </summary>
    Public Sub SetupLists()
        Dim sCode As String
        Dim bFound As Boolean, nCnt As Integer
        Dim dv As DataView, CF As quanoNex.CreateutField = Nothing
        Dim arrReports(72) As String
        Try
            arrReports(1) = "BALANCE.RPT" 'Bilanz
            arrReports(2) = "INCOME.RPT" 'Erfolgsrechnung
            arrReports(3) = "GL.RPT" 'Hauptbuch
            arrReports(4) = "LEDGER.RPT" 'Journal
            arrReports(5) = "VAT1.RPT" 'Mwst Abrechnung
            arrReports(6) = "TBBALANC.RPT" 'Testbilanz
            arrReports(7) = "TBINCOME.RPT" 'Testerfolgsrechung
            arrReports(8) = "BALANCPY.RPT" 'Bilanz vorjahr
            arrReports(9) = "INCOMEPY.RPT" 'Erfolgsrechung vorjahr
            arrReports(10) = "CHRTACCT.RPT" 'Kontenplan
            arrReports(11) = "TRIALBKG.RPT" '1Trial Booking
            arrReports(12) = "VAT2.RPT" '2VAT Abrechnung Rekapitulation
            arrReports(13) = "BALBDG.RPT" 'Bilanz Budget   extra   vor 892
            arrReports(14) = "INCBDG.RPT" 'Erfolgsrechnung Budget extra vor 893
            arrReports(15) = "TBBALPY.RPT" 'Testbilanz Vorjahr 894
            arrReports(16) = "TBBALBDG.RPT" 'Testbilanz Budget
            arrReports(17) = "TBBALEXT.RPT" 'Testbilanz Delta involvierten
            arrReports(18) = "TBINCPY.RPT" 'Testerfolgsrechnung Vorjahr
            arrReports(19) = "TBINCBDG.RPT" 'Testerfolg Budget
            arrReports(20) = "TBINCEXT.RPT" 'Testerfolgsrechnung Delta inovl.
            arrReports(21) = "Depr.rpt" 'Abschreibungen Report Januar
            arrReports(22) = "Transl.rpt" ' GL_MultiCcyTRANSL
            arrReports(23) = "VAT.rpt" 'GL_VATCombined
            arrReports(24) = "Ledgerh.rpt" 'Ledgerh
            arrReports(25) = "unbal.rpt" 'unbal
            arrReports(26) = "CCSTATE.RPT" '8.Kostenstellenbericht
            arrReports(27) = "CCBDG.RPT" '9.Kostenstellenbericht Budget
            arrReports(28) = "COSTATE.RPT" '10Kostentr.
            arrReports(29) = "COBDG.RPT" '11Kostentr. Budget
            arrReports(30) = "VAT2K.RPT" '5VAT Abrechnung Kontrolle
            arrReports(31) = "GL_L.RPT" 'GL_Liquidity
            arrReports(32) = "Budget1p.rpt"
            arrReports(33) = "Budget1Ap.rpt"
            arrReports(34) = "Budget2p.rpt"
            arrReports(35) = "Budget3p.rpt"
            arrReports(36) = "IncomePercent.RPT"
            arrReports(37) = "SingleBooking.RPT"
            arrReports(38) = "VATComp1.RPT" ' VAT Composition 1
            arrReports(39) = "CHRTACCTNET.RPT"
            arrReports(40) = "VAT2NET.RPT"
            arrReports(41) = "VAT2KNET.RPT"
            arrReports(42) = "unbalNet.RPT"
            arrReports(43) = "CCStateNet.RPT"
            arrReports(44) = "CCbdgNet.rpt"
            arrReports(45) = "COStateNet.rpt"
            arrReports(46) = "CobdgNet.rpt"
            arrReports(47) = "VATComp2.RPT" 'VAT Composition 2
            arrReports(48) = "ledgerhCS.RPT"
            arrReports(49) = "ledgerhCCCO.RPT"
            arrReports(50) = "CCCOStateNet.RPT"
            arrReports(51) = "PreCCStateNet.RPT"
            arrReports(52) = "CSMatrix.RPT"
            arrReports(53) = "CCCOMatrix.RPT"
            arrReports(54) = "SCM_CCCO_Matrix.RPT"
            arrReports(55) = "Balance1.rpt" 'Bilanz
            arrReports(56) = "Income1.rpt" 'Erfolgsrechnung
            arrReports(57) = "CCCO_Matrix.RPT"
            arrReports(58) = "BalanceFC.RPT"
            arrReports(59) = "IncomeFC.RPT"
            arrReports(60) = "Balance3Year.RPT"
            arrReports(61) = "Income3Year.RPT"
            arrReports(62) = "GLPH1601C.RPT"
            arrReports(63) = "GLPH1601E.RPT"
            arrReports(64) = "Balance2.RPT"
            arrReports(65) = "Income2.RPT"
            arrReports(66) = "Balancpy2.RPT"
            arrReports(67) = "Balbdg2.RPT"
            arrReports(68) = "Balance3year2.RPT"
            arrReports(69) = "Incomepy2.rpt"
            arrReports(70) = "Incbdg2.rpt"
            arrReports(71) = "Income3Year2.RPT"
            arrReports(72) = "GLCostAcct.RPT" 'Kostenstelleneinheit
            For nCnt = 1 To UBound(arrReports)
                ' Right keeps the last two characters. 5 gives "005", then "05", so GLR05; 72
                ' gives "0072", so GLR72. Past 99 the code wraps (100 gives GLR00), so this scheme
                ' holds at most 99 reports.
                sCode = "GLR" & Right("00" & Format(nCnt, ""), 2)
                dv = New DataView
                ' Each code is looked up on its own. Rows already present keep their stored file
                ' name even if the array entry changes later.
                bFound = FindADORecord(0, 1, dv, "MLCTF", "Code", "::" & sCode, "", False)
                CF = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                If bFound = False Then
                    CF.SetSQLFields("Code", sCode, 1)
                    CF.SetSQLFields("Text", arrReports(nCnt), 1)
                    arrField = Nothing
                    arrField = CF.GetSQLFields()
                    BLLDF.AddData(1, arrField, "MLCTF")
                End If
            Next

            Erase arrReports

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Create TempTable in vbMin
    ''' </summary>
    ''' <param name="dFromDate"></param>
    ''' <param name="dToDate"></param>
    ''' <param name="bIncome"></param>
    ''' <param name="bTrial"></param>
    ''' <param name="nReportNr"></param>
    ''' <remarks></remarks>
    Public Sub CreatetblTemp(dFromDate As Date, dToDate As Date, bIncome As Boolean, bTrial As Boolean, nReportNr As Short)
        ' Builds the Access per-report table for one period. It works out month numbers and
        ' month/day/year texts, creates the table through CreateTemporaryTable and publishes its
        ' name in g_sTempName, then fills it by account from one or more sources. It can also add
        ' foreign-currency totals, and it finally indexes Chanum. Balance reports (bIncome False)
        ' take everything up to dToDate; income reports take dFromDate to dToDate.
        Dim sSQL As String, sTempName As String, dt As Date
        Dim sThisTable As String = String.Empty, bCreateTemp As Boolean = False, dEndOfPrevYear As Date
        Dim nStartMonth As Integer, nLastMonth As Integer, sLastYear As String, sFromDate As String, sToDate As String

        Try
            sTempName = "tblTemp" & Format(nReportNr, "")
            ' A to-date before the previous calendar start lies outside both loaded years, so a
            ' 12-month window ending at dToDate replaces the stored calendar.
            If dToDate < globalVarsGL.g_dPrevCalStart Then
                dEndOfPrevYear = dToDate.AddMonths(-12)
                ' Going back 12 months and forward one day gives the day after the same date a
                ' year earlier. A to-date at the end of month 6 yields the first day of month 7 in
                ' the year before.
                dEndOfPrevYear = dEndOfPrevYear.AddDays(1)
                ' DateDiff counts month boundaries, so adding 1 gives the month's position in the
                ' window. From month 7 to month 6 of the next year there are 11 boundaries, so
                ' nStartMonth is 12; Math.Abs keeps the count positive whatever the order.
                nStartMonth = Math.Abs(DateDiff(DateInterval.Month, dEndOfPrevYear, dToDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)) + 1
                nLastMonth = Math.Abs(DateDiff(DateInterval.Month, dEndOfPrevYear, dFromDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)) + 1
                ' sLastYear, the window's start year, is later compared with
                ' MLG010.Chanumyearperiod.
                sLastYear = Year(dEndOfPrevYear)
                If bIncome Then
                    sFromDate = Format(dFromDate, "MM\/dd\/yyyy")
                Else
                    sFromDate = Format(dEndOfPrevYear, "MM\/dd\/yyyy")
                End If
            Else
                ' g_nActYearCurrent decides whether month positions count from the actual or the
                ' previous calendar start. With a start in month 1 and a to-date in month 3,
                ' nStartMonth is 3; a from-date in month 2 gives nLastMonth 2.
                If globalVarsGL.g_nActYearCurrent Then
                    nStartMonth = Math.Abs(DateDiff(DateInterval.Month, globalVarsGL.g_dActCalStart, dToDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)) + 1
                    nLastMonth = Math.Abs(DateDiff(DateInterval.Month, globalVarsGL.g_dActCalStart, dFromDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)) + 1
                    sLastYear = globalVarsGL.g_sActYear
                Else
                    nStartMonth = Math.Abs(DateDiff(DateInterval.Month, globalVarsGL.g_dPrevCalStart, dToDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)) + 1
                    nLastMonth = Math.Abs(DateDiff(DateInterval.Month, globalVarsGL.g_dPrevCalStart, dFromDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)) + 1
                    sLastYear = globalVarsGL.g_sPrevYear
                End If
                ' Income reports start at dFromDate. Balance reports start at the calendar start
                ' because a balance accumulates from there.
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

            ' The backslash makes the slash literal, so the text is month/day/year whatever the
            ' culture's date separator. That is the order Access reads inside # marks.
            sToDate = Format(dToDate, "MM\/dd\/yyyy")
            ' The returned name is used from here on, and later builders insert into whatever name
            ' is stored in g_sTempName, so this assignment must come before any of them run.
            sTempName = CreateTemporaryTable(sTempName, 7, "")
            globalVarsGL.g_sTempName = sTempName

            ' Without a user filter, totals come from prepared sources here. With a filter, this
            ' block is skipped and the filtered insert further down supplies everything (mode 2).
            If globalVarsGL.g_bFilterFlag = False Then
                Try
                    ' If the calendar start cannot be converted, dt keeps its default value, whose
                    ' month is 1, and the month-1 path below is taken.
                    dt = Format$(globalVarsGL.g_dActCalStart, globalvars.g_sDateFormat)
                Catch ex As Exception
                End Try
                ' When the calendar does not start in month 1, the sums come straight from the
                ' QMLG005wT view that CreateTableMLG005wT prepares. Otherwise they come from
                ' MLG010 month balances plus the to-date's month of bookings.
                If dt.Month <> 1 Then
                    CreateTableMLG005wT()
                    sThisTable = "QMLG005wT"
                    ' Values in INSERT ... SELECT are matched by position, so the SELECT must list
                    ' account, debit, credit, text and type in this order.
                    sSQL = "INSERT INTO " & sTempName & _
                        " ( Chanum, SumOfBkgamountDebit, SumOfBkgamountCredit, Chatext, ChaType ) "
                    sSQL = sSQL & "SELECT DISTINCTROW " & sThisTable & ".Bkgacctnum, Sum(" & sThisTable & ".BkgamountDebit) AS "
                    sSQL = sSQL & "SumOfBkgamountDebit, Sum(" & sThisTable & ".BkgamountCredit) AS SumOfBkgamountCredit, "
                    sSQL = sSQL & "MLG001.Chatext, MLG001.ChaType FROM " & sThisTable
                    sSQL = sSQL & " INNER JOIN MLG001 ON "
                    sSQL = sSQL & sThisTable & ".Bkgacctnum = MLG001.Chanum "
                    If globalVarsGL.g_bFilterFlag = True Then
                        sSQL = sSQL & globalVarsGL.g_sSQLFilter & " AND"
                    Else
                        sSQL = sSQL & " WHERE"
                    End If

                    If bIncome = False Then
                        sSQL = sSQL & " ((" & sThisTable & ".Bkgentrydate<=#" & sToDate & "#)) "
                    Else
                        sSQL = sSQL & " ((" & sThisTable & ".Bkgentrydate>=#" & sFromDate & "#) "
                        sSQL = sSQL & "AND (" & sThisTable & ".Bkgentrydate<=#" & sToDate & "#)) "
                    End If
                    ' Grouping by account, text and type gives one row per account from this
                    ' insert.
                    sSQL = sSQL & "GROUP BY " & sThisTable & ".Bkgacctnum, MLG001.Chatext, MLG001.ChaType;"

                    BLLDF.ExecuteSQL(1, sSQL)
                    ' bCreateTemp records that QMLG005wT has already been summed. The trial insert
                    ' further down is then skipped, so the same bookings are not added twice.
                    bCreateTemp = True
                Else 'When Calendary For Year starts in January, then no QMLG005wT is necessary, just take journal
                    sSQL = "INSERT INTO " & sTempName & _
                        " ( Chanum, SumOfBkgamountDebit, SumOfBkgamountCredit, Chatext, Chatype ) "

                    sSQL = sSQL & "SELECT DISTINCTROW MLG010.Chanum, Sum(MLG010.CharbalDebit) AS SumOfBkgamountDebit, " & _
                                    "Sum(MLG010.CharbalCredit) AS SumOfBkgamountCredit, MLG001.Chatext, " & _
                                    "MLG001.ChaType FROM MLG001 INNER JOIN MLG010 ON "
                    If bIncome Then
                        ' Income takes the stored month balances from nLastMonth up to the month
                        ' before nStartMonth. A from-date in month 2 and a to-date in month 5 read
                        ' periods 2, 3 and 4; month 5 itself comes from the journal insert below.
                        sSQL = sSQL & "MLG001.Chanum = MLG010.Chanum WHERE ((MLG010.ChanumMonthperiod>=" & Format(nLastMonth, "") & ") "
                        sSQL = sSQL & "and (MLG010.ChanumMonthperiod<" & Format(nStartMonth, "") & ") "
                    Else
                        ' A balance takes every earlier period of sLastYear.
                        sSQL = sSQL & "MLG001.Chanum = MLG010.Chanum WHERE ((MLG010.ChanumMonthperiod<" & Format(nStartMonth, "") & ") "
                    End If
                    sSQL = sSQL & "and (MLG010.Chanumyearperiod='" & sLastYear & "')) "
                    ' The OR sits outside the parenthesised year test, so a balance also takes
                    ' every row of an earlier year. Four-digit year strings compare in numeric
                    ' order.
                    If bIncome = False Then sSQL = sSQL & "OR (MLG010.Chanumyearperiod<'" & sLastYear & "') "
                    sSQL = sSQL & "GROUP BY MLG010.Chanum, MLG001.Chatext, MLG001.ChaType;"
                    BLLDF.ExecuteSQL(1, sSQL)

                    ' The to-date's own month comes from MLG005. "MM\/1\/yyyy" writes the first
                    ' day of that month, so the range runs from day 1 to the to-date. Rows with
                    ' Bkgvoucher 0 are left out.
                    sSQL = "INSERT INTO " & sTempName & _
                        " ( Chanum, SumOfBkgamountDebit, SumOfBkgamountCredit, Chatext, Chatype) " & _
                        "SELECT MLG005.Bkgacctnum, Sum(MLG005.BkgamountDebit) AS SumOfBkgamountDebit, " & _
                        "Sum(MLG005.BkgamountCredit) AS SumOfBkgamountCredit, MLG001.Chatext, MLG001.ChaType " & _
                        "FROM MLG005 INNER JOIN MLG001 ON MLG005.Bkgacctnum = MLG001.Chanum " & _
                        "WHERE (((MLG005.Bkgentrydate) Between #" & _
                        Format(dToDate, "MM\/1\/yyyy") & "# And #" & sToDate & "#) " & _
                        "AND (MLG005.Bkgvoucher<>0)) " & _
                        "GROUP BY MLG005.Bkgacctnum, MLG001.Chatext, MLG001.ChaType;"
                    BLLDF.ExecuteSQL(1, sSQL)
                    ' In this path the trial insert below must still run, so the flag stays False.
                    bCreateTemp = False
                End If

                ' g_nFilterMode is global, so this choice stays visible after the method returns.
                ' The Select below turns it into a table name; this method only ever sets 0 or 2.
                globalVarsGL.g_nFilterMode = 0 'use QMLG005T as table
            Else
                globalVarsGL.g_nFilterMode = 2
            End If
            Select Case globalVarsGL.g_nFilterMode
                Case 0
                    sThisTable = "MLG005T"
                Case 1
                    sThisTable = "MLG005"
                Case 2
                    CreateTableMLG005wT()
                    sThisTable = "QMLG005wT"
            End Select

            ' Trial reports add the summed MLG005T rows on top of the totals above. Filtered
            ' reports take all their totals from QMLG005wT here. The temp table has no key, so one
            ' account can end up in several rows, one per insert.
            If bTrial Or globalVarsGL.g_bFilterFlag Then
                sSQL = "INSERT INTO " & sTempName & _
                    " ( Chanum, SumOfBkgamountDebit, SumOfBkgamountCredit, Chatext, ChaType ) "
                sSQL = sSQL & "SELECT DISTINCTROW " & sThisTable & ".Bkgacctnum, Sum(" & sThisTable & ".BkgamountDebit) AS "
                sSQL = sSQL & "SumOfBkgamountDebit, Sum(" & sThisTable & ".BkgamountCredit) AS SumOfBkgamountCredit, "
                sSQL = sSQL & "MLG001.Chatext, MLG001.ChaType FROM " & sThisTable
                sSQL = sSQL & " INNER JOIN MLG001 ON "
                sSQL = sSQL & sThisTable & ".Bkgacctnum = MLG001.Chanum "
                ' g_sSQLFilter is placed right after the join and followed by " AND", so it must
                ' be a complete WHERE clause that ends with a condition.
                If globalVarsGL.g_bFilterFlag = True Then
                    sSQL = sSQL & globalVarsGL.g_sSQLFilter & " AND"
                Else
                    sSQL = sSQL & " WHERE"
                End If
                If bIncome = False Then
                    sSQL = sSQL & " ((" & sThisTable & ".Bkgentrydate<=#" & sToDate & "#)) "
                Else
                    sSQL = sSQL & " ((" & sThisTable & ".Bkgentrydate>=#" & sFromDate & "#) "
                    sSQL = sSQL & "AND (" & sThisTable & ".Bkgentrydate<=#" & sToDate & "#)) "
                End If
                sSQL = sSQL & "GROUP BY " & sThisTable & ".Bkgacctnum, MLG001.Chatext, MLG001.ChaType;"
                If Not bCreateTemp Then
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If

            ' The foreign-currency pass has its own Try, so a failure there still lets the Chanum
            ' index be created.
            Try
                ' Runs only when chk9 on frmPrintBox2GL is checked. For each MLG001 account with
                ' bookings in range, one extra row is added that holds only Chanum and a signed
                ' total in SumOfFCAmount.
                If frmPrintBox2GL.chk9.Checked Then
                    Dim nSign As Double, sCHANUM As String, dAMOUNT As Double, nREVERSE As Short
                    Dim drAmount As DataRow(), nCount As Integer, nCountFC As Integer, dFCamount As Double, dAmountUsed As Double
                    sCHANUM = String.Empty

                    ' Trial reports read the QMLG005wT view; other reports read MLG005.
                    If bTrial = True Then
                        CreateTableMLG005wT()
                        sThisTable = "QMLG005wT"
                    Else
                        sThisTable = "MLG005"
                    End If

                    sSQL = "SELECT * from " & sThisTable & " "
                    If globalVarsGL.g_bFilterFlag = True Then
                        sSQL = sSQL & globalVarsGL.g_sSQLFilter & " AND"
                    Else
                        sSQL = sSQL & " WHERE"
                    End If
                    If bIncome = False Then
                        sSQL = sSQL & " ((" & sThisTable & ".Bkgentrydate<=#" & sToDate & "#)) "
                    Else
                        sSQL = sSQL & " ((" & sThisTable & ".Bkgentrydate>=#" & sFromDate & "#) "
                        sSQL = sSQL & "AND (" & sThisTable & ".Bkgentrydate<=#" & sToDate & "#)) "
                    End If
                    ' All bookings in range are loaded once. Each account's rows are then picked
                    ' in memory with DataTable.Select instead of one query per account.
                    Dim dvMLG005 As DataTable = BLLDF.ExecuteDataTable(1, sSQL)

                    Dim sChanumFC As String = String.Empty
                    sSQL = "SELECT * from MLG001 where ChaFCCode <> '" & sChanumFC & "'"
                    Dim dv As DataView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                    nSign = 0
                    dAMOUNT = 0
                    nCount = 0
                    If dv.Count <> 0 Then
                        For nCount = 0 To dv.Count - 1
                            dAmountUsed = 0
                            With dv.Item(nCount)
                                sCHANUM = .Item("Chanum").ToString()
                                Try
                                    nREVERSE = Val(Format(.Item("ChaType").ToString(), "{0}"))
                                Catch ex As Exception
                                End Try
                                ' Single quotes in the account number are doubled so the filter
                                ' expression stays valid.
                                drAmount = dvMLG005.Select("Bkgacctnum = '" & Replace(sCHANUM, "'", "''") & "'")
                                If drAmount.Length > 0 Then
                                    For nCountFC = 0 To drAmount.Length - 1
                                        Try
                                            dFCamount = g_DataFunctions.GetValue(drAmount(nCountFC).Item("BkgFCAmount").ToString(), False)
                                        Catch ex As Exception
                                            dFCamount = 0
                                        End Try

                                        ' The FC amount is first made positive, then given the
                                        ' sign of the local amount. A positive debit adds it, a
                                        ' negative debit subtracts it, a positive credit subtracts
                                        ' it and a negative credit adds it. For example, debit 100
                                        ' with FC -80 adds 80; credit 50 with FC 40 subtracts 40;
                                        ' credit -50 with FC 40 adds 40.
                                        If dFCamount < 0 Then dFCamount *= -1
                                        If g_DataFunctions.GetValue(drAmount(nCountFC).Item("BkgamountDebit").ToString(), False) <> 0 Then
                                            If g_DataFunctions.GetValue(drAmount(nCountFC).Item("BkgamountDebit").ToString(), False) > 0 Then
                                                If dFCamount > 0 Then
                                                    dFCamount = dFCamount
                                                Else
                                                    dFCamount *= -1
                                                End If
                                            Else
                                                If dFCamount > 0 Then
                                                    dFCamount *= -1
                                                Else
                                                    dFCamount = dFCamount
                                                End If
                                            End If
                                            dAmountUsed += dFCamount
                                        ElseIf g_DataFunctions.GetValue(drAmount(nCountFC).Item("BkgamountDebit").ToString(), False) = 0 And _
                                            g_DataFunctions.GetValue(drAmount(nCountFC).Item("BkgamountCredit").ToString(), False) = 0 Then
                                            ' A row with neither debit nor credit adds the
                                            ' positive FC amount.
                                            dAmountUsed += dFCamount
                                        ElseIf g_DataFunctions.GetValue(drAmount(nCountFC).Item("BkgamountCredit").ToString(), False) > 0 Then
                                            If dFCamount > 0 Then
                                                dFCamount = dFCamount
                                            Else
                                                dFCamount *= -1
                                            End If
                                            dAmountUsed -= dFCamount
                                        Else
                                            If dFCamount > 0 Then
                                                dFCamount *= -1
                                            Else
                                                dFCamount = dFCamount
                                            End If
                                            dAmountUsed -= dFCamount
                                        End If
                                    Next
                                    ' Accounts without bookings in range get no FC row. The
                                    ' account number has its quotes doubled because it is placed
                                    ' inside a text literal.
                                    sSQL = "INSERT INTO [" & sTempName & "] (Chanum, SumOfFCAmount) VALUES ('" & Replace(sCHANUM, "'", "''") & "', " & dAmountUsed & ")"
                                    BLLDF.ExecuteSQL(1, sSQL)
                                End If
                            End With
                        Next
                    End If
                End If
            Catch ex As Exception
            End Try

            ' The index is not unique because an account can appear in several rows, one per
            ' insert above.
            sSQL = "CREATE INDEX ChanumKey ON " & sTempName & " (Chanum);"
            BLLDF.ExecuteSQL(1, sSQL)

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' SQL Server counterpart of CreatetblTemp. The ## prefix makes a global temporary table,
    ''' visible to other connections; an existing table of the same name is dropped first so each
    ''' run starts empty. Unlike the Access path, all current totals come from a single insert over
    ''' MLG005 or the trial view. The foreign-currency column there is a plain sum of BkgFCAmount
    ''' rather than the signed per-row total.
    ''' </summary>
    Public Sub CreatetblTemp_SQL(dFromDate As Date, dToDate As Date, bIncome As Boolean, bTrial As Boolean, nReportNr As Short)
        Dim sSQL As String, sTempName As String
        Dim sThisTable As String = String.Empty, dEndOfPrevYear As Date
        Dim nStartMonth As Integer, nLastMonth As Integer, sLastYear As String, sFromDate As String, sToDate As String
        Try
            sTempName = "##tblTemp" & Format(nReportNr, "")
            If dToDate < globalVarsGL.g_dPrevCalStart Then
                dEndOfPrevYear = dToDate.AddMonths(-12)
                dEndOfPrevYear = dEndOfPrevYear.AddDays(1)
                nStartMonth = Math.Abs(DateDiff(DateInterval.Month, dEndOfPrevYear, dToDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)) + 1
                nLastMonth = Math.Abs(DateDiff(DateInterval.Month, dEndOfPrevYear, dFromDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)) + 1
                ' For the 12-month window, income uses the window's start year and a balance uses
                ' the to-date's year.
                If bIncome Then
                    sLastYear = Year(dEndOfPrevYear)
                Else
                    sLastYear = Year(dToDate)
                End If
                If bIncome Then
                    sFromDate = Format(dFromDate, "MM\/dd\/yyyy")
                Else
                    sFromDate = Format(dEndOfPrevYear, "MM\/dd\/yyyy")
                End If
            Else
                If globalVarsGL.g_nActYearCurrent Then
                    nStartMonth = Math.Abs(DateDiff(DateInterval.Month, globalVarsGL.g_dActCalStart, dToDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)) + 1
                    nLastMonth = Math.Abs(DateDiff(DateInterval.Month, globalVarsGL.g_dActCalStart, dFromDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)) + 1
                    sLastYear = globalVarsGL.g_sActYear
                Else
                    nStartMonth = Math.Abs(DateDiff(DateInterval.Month, globalVarsGL.g_dPrevCalStart, dToDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)) + 1
                    nLastMonth = Math.Abs(DateDiff(DateInterval.Month, globalVarsGL.g_dPrevCalStart, dFromDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)) + 1
                    sLastYear = globalVarsGL.g_sPrevYear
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

            sToDate = Format(dToDate, "MM\/dd\/yyyy")
            ' Dropping first lets the CREATE below succeed when the same report number runs again.
            If BLLDF.TableExists(1, sTempName) Then
                BLLDF.DeleteTable(1, sTempName)
            End If
            ' All eleven columns are created here, including the previous, prior-previous, budget
            ' and FC ones. The later builders only insert into this table and never add columns.
            sSQL = "CREATE TABLE  dbo.[" & sTempName & "] (SumOfPrevamountCredit FLOAT, SumOfPrevamountDebit FLOAT, "
            sSQL = sSQL & "Chanum nvarchar(10), SumOfBkgamountDebit FLOAT, SumOfBkgamountCredit FLOAT, "
            sSQL = sSQL & "Chatext nvarchar(50), Chatype nvarchar(1), SumOfBudgetAmount FLOAT, SumOfFCAmount FLOAT, SumOfPrevPrevamountCredit FLOAT, SumOfPrevPrevamountDebit FLOAT);"

            BLLDF.ExecuteSQL(1, sSQL)
            ' Published before filling so the later builders insert into this same table.
            globalVarsGL.g_sTempName = sTempName
            If bTrial Then
                ' The trial view includes the trial bookings; otherwise only MLG005 is read.
                sThisTable = "dbo.vw_GL_MLG005wT"
            Else
                sThisTable = "MLG005"
            End If
            sSQL = "INSERT INTO dbo.[" & sTempName & "] ( Chanum, SumOfBkgamountDebit, SumOfBkgamountCredit, Chatext, ChaType, SumOfFCAmount ) "
            sSQL = sSQL & "SELECT DISTINCT " & sThisTable & ".Bkgacctnum, Sum(" & sThisTable & ".BkgamountDebit) AS "
            sSQL = sSQL & "SumOfBkgamountDebit, Sum(" & sThisTable & ".BkgamountCredit) AS SumOfBkgamountCredit, "
            sSQL = sSQL & "MLG001.Chatext, MLG001.ChaType, Sum(" & sThisTable & ".BkgFCAmount) AS SumOfFCAmount FROM " & sThisTable
            sSQL = sSQL & " INNER JOIN MLG001 ON "
            sSQL = sSQL & sThisTable & ".Bkgacctnum = MLG001.Chanum "
            If globalVarsGL.g_bFilterFlag = True Then
                sSQL = sSQL & globalVarsGL.g_sSQLFilter & " AND"
            Else
                sSQL = sSQL & " WHERE"
            End If

            If bIncome = False Then
                ' CONVERT style 101 reads the text as mm/dd/yyyy, matching the Format pattern used
                ' for sToDate.
                sSQL = sSQL & " ((" & sThisTable & ".Bkgentrydate<=CONVERT(DATETIME,'" & sToDate & "',101))) "
            Else
                sSQL = sSQL & " ((" & sThisTable & ".Bkgentrydate>=CONVERT(DATETIME,'" & sFromDate & "',101)) "
                sSQL = sSQL & "AND (" & sThisTable & ".Bkgentrydate<=CONVERT(DATETIME,'" & sToDate & "',101))) "
            End If
            sSQL = sSQL & "GROUP BY " & sThisTable & ".Bkgacctnum, MLG001.Chatext, MLG001.ChaType;"
            BLLDF.ExecuteSQL(1, sSQL)

            sSQL = "CREATE INDEX ChanumKey ON " & sTempName & " (Chanum);"
            BLLDF.ExecuteSQL(1, sSQL)

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Create Table for Cash Flow for PY
    ''' </summary>
    ''' <param name="dtWhatFromDate">FromDate to be used for PY</param>
    ''' <param name="dtWhatToDate">ToDare to be used for PY</param>
    ''' <param name="bWhatIncome">Income</param>
    ''' <param name="bWhatTrial">Include Trial</param>
    ''' <param name="nWhatReportNr">Nr of current report</param>
    ''' <remarks></remarks>
    Public Sub CreatetblTempPY(dtWhatFromDate As Date, dtWhatToDate As Date, bWhatIncome As Boolean, bWhatTrial As Boolean, nWhatReportNr As Short)

        ' Inserts previous-year totals into the SumOfPrev columns of the table named in
        ' g_sTempName, so CreatetblTemp must have run first. When the previous year is the current
        ' one (g_nActYearCurrent False), it only hands over to CreatetblTempPPY, and only if a
        ' prior-previous year is named. Otherwise it mirrors CreatetblTemp: MLG010 balances plus
        ' the to-date's month of MLG005 without a filter, then the trial or filtered insert.
        Dim sSQL As String, sTempName As String
        Dim sFField As String = String.Empty
        Dim nStartMonth As Short, nLastMonth As Short
        Dim sFromDate As String, sToDate As String, sTempPY As String
        Dim dtWhatFromDatePY As Date, dtWhatToDatePY As Date

        Try
            If Not globalVarsGL.g_nActYearCurrent Then
                If Len(globalVarsGL.g_sPrevPrevYear) > 0 Then
                    If Not bWhatIncome Then
                        ' For a balance, the to-date is widened to the last day of the year after
                        ' the to-date's year before handing over.
                        dtWhatToDate = DateSerial(Year(dtWhatToDate) + 1, 12, 31)
                    End If
                    CreatetblTempPPY(dtWhatFromDate, dtWhatToDate, bWhatIncome, bWhatTrial, nWhatReportNr)
                End If
                Exit Sub
            End If

            sTempName = globalVarsGL.g_sTempName
            sTempPY = globalVarsGL.g_sPrevYear
            ' Month positions count from the previous calendar start, so the caller's dates must
            ' already lie in that year. A start in month 1 and a to-date in month 4 give
            ' nStartMonth 4.
            nStartMonth = Math.Abs(DateDiff(DateInterval.Month, globalVarsGL.g_dPrevCalStart, dtWhatToDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)) + 1
            If bWhatIncome Then
                ' The from-date is the first DateDiff argument here, but Math.Abs removes the
                ' sign, so a from-date in month 3 of a calendar starting in month 1 still gives
                ' nLastMonth 3.
                nLastMonth = Math.Abs(DateDiff(DateInterval.Month, dtWhatFromDate, globalVarsGL.g_dPrevCalStart, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)) + 1
                sFromDate = Format(dtWhatFromDate, "MM\/dd\/yyyy")
            Else
                sFromDate = Format(globalVarsGL.g_dPrevCalStart, "MM\/dd\/yyyy")
            End If
            dtWhatFromDatePY = DateAdd(DateInterval.Month, nStartMonth, globalVarsGL.g_dPrevCalStart)
            dtWhatToDatePY = Date.FromOADate(dtWhatFromDatePY.ToOADate - 1)
            sToDate = Format(dtWhatToDate, "MM\/dd\/yyyy")

            If globalVarsGL.g_bFilterFlag = False Then

                ' Uses the same two-part source as CreatetblTemp's month-1 path, but for the year
                ' in g_sPrevYear, and it applies whatever month the calendar starts in.
                sSQL = "INSERT INTO " & sTempName & " (Chanum,SumofPrevamountDebit, SumofPrevamountCredit, Chatext, Chatype) "
                sSQL = sSQL & "SELECT DISTINCTROW MLG010.Chanum, Sum(MLG010.CharbalDebit) AS SumOfPrevamountDebit, " & _
                                "Sum(MLG010.CharbalCredit) AS SumOfPrevamountCredit, MLG001.Chatext, " & _
                                "MLG001.ChaType FROM MLG001 INNER JOIN MLG010 ON "
                If bWhatIncome Then
                    sSQL = sSQL & "MLG001.Chanum = MLG010.Chanum WHERE ((MLG010.ChanumMonthperiod>=" & Format(nLastMonth, "") & ") "
                    sSQL = sSQL & "and (MLG010.ChanumMonthperiod<" & Format(nStartMonth, "") & ") "
                Else
                    sSQL = sSQL & "MLG001.Chanum = MLG010.Chanum WHERE ((MLG010.ChanumMonthperiod<" & Format(nStartMonth, "") & ") "
                End If
                sSQL = sSQL & "and (MLG010.Chanumyearperiod='" & sTempPY & "')) "
                If Not bWhatIncome Then sSQL = sSQL & "OR (MLG010.Chanumyearperiod<'" & sTempPY & "') "
                sSQL = sSQL & "GROUP BY MLG010.Chanum, MLG001.Chatext, MLG001.ChaType;"
                BLLDF.ExecuteSQL(1, sSQL)

                ' The aliases still read SumOfBkgamount, but INSERT ... SELECT matches by
                ' position, so the sums land in SumofPrevamountDebit and SumofPrevamountCredit.
                sSQL = "INSERT INTO " & sTempName & _
                    " ( Chanum, SumofPrevamountDebit, SumofPrevamountCredit, Chatext, Chatype ) " & _
                    "SELECT MLG005.Bkgacctnum, Sum(MLG005.BkgamountDebit) AS SumOfBkgamountDebit, " & _
                    "Sum(MLG005.BkgamountCredit) AS SumOfBkgamountCredit, MLG001.Chatext, MLG001.ChaType " & _
                    "FROM MLG005 INNER JOIN MLG001 ON MLG005.Bkgacctnum = MLG001.Chanum " & _
                    "WHERE  (((MLG005.Bkgentrydate) Between #" & _
                    Format(dtWhatToDate, "MM\/1\/yyyy") & "# And #" & sToDate & "#)) " & _
                    "GROUP BY MLG005.Bkgacctnum, MLG001.Chatext, MLG001.ChaType;"
                BLLDF.ExecuteSQL(1, sSQL)
                globalVarsGL.g_nFilterMode = 0 'use QMLG005T as table
            Else
                globalVarsGL.g_nFilterMode = 2
            End If
            Select Case globalVarsGL.g_nFilterMode
                Case 0
                    sFField = "MLG005T"
                Case 1
                    sFField = "MLG005"
                Case 2
                    CreateTableMLG005wT()
                    sFField = "QMLG005wT"
            End Select

            ' The trial insert runs even after the MLG010 and journal inserts, because this method
            ' has no flag that skips it.
            If bWhatTrial Or globalVarsGL.g_bFilterFlag Then
                sSQL = "INSERT INTO " & sTempName & _
                    " ( Chanum, SumOfPrevamountDebit, SumOfPrevamountCredit, Chatext, ChaType ) "
                sSQL = sSQL & "SELECT DISTINCTROW " & sFField & ".Bkgacctnum, Sum(" & sFField & ".BkgamountDebit) AS "
                sSQL = sSQL & "SumOfPrevamountDebit, Sum(" & sFField & ".BkgamountCredit) AS SumOfPrevamountCredit, "
                sSQL = sSQL & "MLG001.Chatext, MLG001.ChaType FROM " & sFField
                sSQL = sSQL & " INNER JOIN MLG001 ON "
                sSQL = sSQL & sFField & ".Bkgacctnum = MLG001.Chanum "
                If globalVarsGL.g_bFilterFlag = True Then
                    sSQL = sSQL & globalVarsGL.g_sSQLFilter & " AND"
                Else
                    sSQL = sSQL & " WHERE"
                End If
                If bWhatIncome = False Then
                    sSQL = sSQL & " ((" & sFField & ".Bkgentrydate<=#" & sToDate & "#)) "
                Else

                    sSQL = sSQL & " ((" & sFField & ".Bkgentrydate>=#" & sFromDate & "#) "
                    sSQL = sSQL & "AND (" & sFField & ".Bkgentrydate<=#" & sToDate & "#)) "
                End If
                sSQL = sSQL & "GROUP BY " & sFField & ".Bkgacctnum, MLG001.Chatext, MLG001.ChaType;"
                BLLDF.ExecuteSQL(1, sSQL)
            End If

        Catch ex As Exception
        End Try
    End Sub
    Public Sub CreatetblTempPY_SQL(dtWhatFromDate As Date, dtWhatToDate As Date, bWhatIncome As Boolean, bWhatTrial As Boolean, nWhatReportNr As Short)


        ' SQL Server counterpart that derives the year from the to-date: sTempPY is the to-date's
        ' year. Months count from the previous calendar start, or from one year before it when the
        ' to-date lies in an earlier year. If the to-date's year is later than the previous
        ' calendar start's year, neither case applies: nStartMonth and nLastMonth stay 0, and a
        ' balance leaves sFromDate empty.
        Dim sSQL As String, sTempName As String
        Dim sFField As String = String.Empty
        Dim nStartMonth As Short, nLastMonth As Short
        Dim sFromDate As String = String.Empty, sToDate As String, sTempPY As String
        Dim dtWhatFromDatePY As Date, dtWhatToDatePY As Date

        Try
            sTempName = globalVarsGL.g_sTempName
            sTempPY = CStr(dtWhatToDate.Year)

            If globalVarsGL.g_dPrevCalStart.Year = dtWhatToDate.Year Then
                nStartMonth = Math.Abs(DateDiff(DateInterval.Month, globalVarsGL.g_dPrevCalStart, dtWhatToDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)) + 1
            ElseIf globalVarsGL.g_dPrevCalStart.Year > dtWhatToDate.Year Then
                ' Example: a previous calendar start in month 1 and a to-date in month 5 of the
                ' year before count from month 1 of that earlier year, so nStartMonth is 5.
                nStartMonth = Math.Abs(DateDiff(DateInterval.Month, globalVarsGL.g_dPrevCalStart.AddYears(-1), dtWhatToDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)) + 1
            End If
            If bWhatIncome Then
                If globalVarsGL.g_dPrevCalStart.Year = dtWhatToDate.Year Then
                    nLastMonth = Math.Abs(DateDiff(DateInterval.Month, dtWhatFromDate, globalVarsGL.g_dPrevCalStart, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)) + 1
                ElseIf globalVarsGL.g_dPrevCalStart.Year > dtWhatToDate.Year Then
                    nLastMonth = Math.Abs(DateDiff(DateInterval.Month, dtWhatFromDate, globalVarsGL.g_dPrevCalStart.AddYears(-1), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)) + 1
                End If
                sFromDate = Format(dtWhatFromDate, "MM\/dd\/yyyy")
            Else
                If globalVarsGL.g_dPrevCalStart.Year = dtWhatToDate.Year Then
                    sFromDate = Format(globalVarsGL.g_dPrevCalStart, "MM\/dd\/yyyy")
                ElseIf globalVarsGL.g_dPrevCalStart.Year > dtWhatToDate.Year Then
                    sFromDate = Format(globalVarsGL.g_dPrevCalStart.AddYears(-1), "MM\/dd\/yyyy")
                End If
            End If
            If globalVarsGL.g_dPrevCalStart.Year = dtWhatToDate.Year Then
                dtWhatFromDatePY = DateAdd(DateInterval.Month, nStartMonth, globalVarsGL.g_dPrevCalStart)
                dtWhatToDatePY = Date.FromOADate(dtWhatFromDatePY.ToOADate - 1)
            ElseIf globalVarsGL.g_dPrevCalStart.Year > dtWhatToDate.Year Then
                dtWhatFromDatePY = DateAdd(DateInterval.Month, nStartMonth, globalVarsGL.g_dPrevCalStart.AddYears(-1))
                dtWhatToDatePY = Date.FromOADate(dtWhatFromDatePY.ToOADate - 1)
            End If
            sToDate = Format(dtWhatToDate, "MM\/dd\/yyyy")

            If globalVarsGL.g_bFilterFlag = False Then
                ' Same MLG010 plus to-date-month journal source as CreatetblTempPY, written with a
                ' bracketed dbo name and CONVERT dates for SQL Server.
                sSQL = "INSERT INTO  dbo.[" & sTempName & "] (Chanum,SumofPrevamountDebit, SumofPrevamountCredit, Chatext, Chatype) "
                sSQL = sSQL & "SELECT DISTINCT MLG010.Chanum, Sum(MLG010.CharbalDebit) AS SumOfPrevamountDebit, " & _
                                "Sum(MLG010.CharbalCredit) AS SumOfPrevamountCredit, MLG001.Chatext, " & _
                                "MLG001.ChaType FROM MLG001 INNER JOIN MLG010 ON "
                If bWhatIncome Then
                    sSQL = sSQL & "MLG001.Chanum = MLG010.Chanum WHERE ((MLG010.ChanumMonthperiod>=" & Format(nLastMonth, "") & ") "
                    sSQL = sSQL & "and (MLG010.ChanumMonthperiod<" & Format(nStartMonth, "") & ") "
                Else
                    sSQL = sSQL & "MLG001.Chanum = MLG010.Chanum WHERE ((MLG010.ChanumMonthperiod<" & Format(nStartMonth, "") & ") "
                End If
                sSQL = sSQL & "and (MLG010.Chanumyearperiod='" & sTempPY & "')) "
                If Not bWhatIncome Then sSQL = sSQL & "OR (MLG010.Chanumyearperiod<'" & sTempPY & "') "
                sSQL = sSQL & "GROUP BY MLG010.Chanum, MLG001.Chatext, MLG001.ChaType;"
                BLLDF.ExecuteSQL(1, sSQL)

                sSQL = "INSERT INTO dbo.[" & sTempName & _
                    "] ( Chanum, SumofPrevamountDebit, SumofPrevamountCredit, Chatext, Chatype ) " & _
                    "SELECT MLG005.Bkgacctnum, Sum(MLG005.BkgamountDebit) AS SumOfBkgamountDebit, " & _
                    "Sum(MLG005.BkgamountCredit) AS SumOfBkgamountCredit, MLG001.Chatext, MLG001.ChaType " & _
                    "FROM MLG005 INNER JOIN MLG001 ON MLG005.Bkgacctnum = MLG001.Chanum " & _
                    "WHERE  (((MLG005.Bkgentrydate) Between CONVERT(DATETIME,'" & _
                    Format(dtWhatToDate, "MM\/1\/yyyy") & "',101) And CONVERT(DATETIME,'" & sToDate & "',101))) " & _
                    "GROUP BY MLG005.Bkgacctnum, MLG001.Chatext, MLG001.ChaType;"
                BLLDF.ExecuteSQL(1, sSQL)
                globalVarsGL.g_nFilterMode = 0 'use QMLG005T as table
            Else
                globalVarsGL.g_nFilterMode = 2
            End If
            Select Case globalVarsGL.g_nFilterMode
                Case 0
                    sFField = "MLG005T"
                Case 1
                    sFField = "MLG005"
                Case 2
                    CreateTableMLG005wT()
                    ' Mode 2 reads the SQL Server view; CreateTableMLG005wT is still called first,
                    ' as in the Access path.
                    sFField = "dbo.vw_GL_MLG005wT"
            End Select
            If bWhatTrial Or globalVarsGL.g_bFilterFlag Then
                sSQL = "INSERT INTO dbo.[" & sTempName & _
                    "] ( Chanum, SumOfPrevamountDebit, SumOfPrevamountCredit, Chatext, ChaType ) "
                sSQL = sSQL & "SELECT DISTINCT " & sFField & ".Bkgacctnum, Sum(" & sFField & ".BkgamountDebit) AS "
                sSQL = sSQL & "SumOfPrevamountDebit, Sum(" & sFField & ".BkgamountCredit) AS SumOfPrevamountCredit, "
                sSQL = sSQL & "MLG001.Chatext, MLG001.ChaType FROM " & sFField
                sSQL = sSQL & " INNER JOIN MLG001 ON "
                sSQL = sSQL & sFField & ".Bkgacctnum = MLG001.Chanum "
                If globalVarsGL.g_bFilterFlag = True Then
                    sSQL = sSQL & globalVarsGL.g_sSQLFilter & " AND"
                Else
                    sSQL = sSQL & " WHERE"
                End If
                If bWhatIncome = False Then
                    sSQL = sSQL & " ((" & sFField & ".Bkgentrydate<=CONVERT(DATETIME,'" & sToDate & "',101))) "
                Else

                    sSQL = sSQL & " ((" & sFField & ".Bkgentrydate>=CONVERT(DATETIME,'" & sFromDate & "',101)) "
                    sSQL = sSQL & "AND (" & sFField & ".Bkgentrydate<=CONVERT(DATETIME,'" & sToDate & "',101))) "
                End If
                sSQL = sSQL & "GROUP BY " & sFField & ".Bkgacctnum, MLG001.Chatext, MLG001.ChaType;"
                BLLDF.ExecuteSQL(1, sSQL)
            End If

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Create Table for Cash Flow for PPY
    ''' </summary>
    ''' <param name="dWhatFromDate">FromDate to be used for PY</param>
    ''' <param name="dWhatToDate">ToDare to be used for PY</param>
    ''' <param name="bWhatIncome">Income</param>
    ''' <param name="bWhatTrial">Include Trial</param>
    ''' <param name="nWhatReportNr">Nr of current report</param>
    ''' <remarks></remarks>
    Public Sub CreatetblTempPPY(dWhatFromDate As Date, dWhatToDate As Date, bWhatIncome As Boolean, _
                                bWhatTrial As Boolean, nWhatReportNr As Short)
        ' Inserts totals from QMLG005wT into the SumOfPrev columns of the table named in
        ' g_sTempName; CreatetblTempPY takes this route when the previous year is current. It
        ' applies no user filter and reads the view whatever bWhatTrial says. Income keeps the
        ' caller's range. A balance takes every booking up to the day before the previous calendar
        ' start.
        Dim sTempName As String, dFromDate As Date, dToDate As Date, dCutOffPPY As Date
        Dim sSQL As String, dtNew As Date
        Dim nStartMonth As Short, nLastMonth As Short, sThisTable As String, sFPPYField As String
        Dim sToDate As String, sFromDate As String = String.Empty
        Try
            sTempName = "tblTemp" & Format(nWhatReportNr, "")

            ' The table name always comes from g_sTempName, so the table built by CreatetblTemp
            ' receives the rows.
            sTempName = globalVarsGL.g_sTempName
            sFPPYField = globalVarsGL.g_sPrevPrevYear

            If bWhatIncome Then
                dToDate = dWhatToDate
                dFromDate = dWhatFromDate

                nLastMonth = Math.Abs(DateDiff(DateInterval.Month, globalVarsGL.g_dPrevCalStart, dWhatFromDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1))
                dCutOffPPY = dFromDate
                sFromDate = Format(dCutOffPPY, "MM\/dd\/yyyy")
            Else
                ' The day before the previous calendar start closes the year before it. Going back
                ' g_nPrevPeriods months and forward one day gives that year's first day: with 12
                ' periods and a start in month 1, the span is month 1 to month 12 of that earlier
                ' year.
                dToDate = DateAdd(DateInterval.Day, -1, globalVarsGL.g_dPrevCalStart)
                dFromDate = DateAdd(DateInterval.Month, globalVarsGL.g_nPrevPeriods * -1, dToDate)
                dFromDate = Date.FromOADate(dFromDate.ToOADate + 1)
            End If
            nStartMonth = Math.Abs(DateDiff(DateInterval.Month, dWhatToDate, globalVarsGL.g_dPrevCalStart, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)) + 1
            Try
                dtNew = DateAdd(DateInterval.Month, nStartMonth, dFromDate)
                dCutOffPPY = Date.FromOADate(dtNew.ToOADate - 1)
            Catch ex As Exception
            End Try

            sToDate = Format(dToDate, "MM\/dd\/yyyy")
            sThisTable = "QMLG005wT"
            sSQL = "INSERT INTO " & sTempName & _
                " ( Chanum, SumOfPrevamountDebit, SumOfPrevamountCredit, Chatext, ChaType ) "
            sSQL = sSQL & "SELECT DISTINCTROW " & sThisTable & ".Bkgacctnum, Sum(" & sThisTable & ".BkgamountDebit) AS "
            sSQL = sSQL & "SumOfPrevamountDebit, Sum(" & sThisTable & ".BkgamountCredit) AS SumOfPrevamountCredit, "
            sSQL = sSQL & "MLG001.Chatext, MLG001.ChaType FROM " & sThisTable
            sSQL = sSQL & " INNER JOIN MLG001 ON "
            sSQL = sSQL & sThisTable & ".Bkgacctnum = MLG001.Chanum "
            If bWhatIncome = False Then
                sSQL = sSQL & "WHERE ((" & sThisTable & ".Bkgentrydate<=#" & sToDate & "#)) "
            Else
                ' For income, the upper bound switches to the caller's to-date and the lower bound
                ' is the caller's from-date set above.
                sToDate = Format(dWhatToDate, "MM\/dd\/yyyy")
                sSQL = sSQL & "WHERE ((" & sThisTable & ".Bkgentrydate>=#" & sFromDate & "#) "
                sSQL = sSQL & "AND (" & sThisTable & ".Bkgentrydate<=#" & sToDate & "#)) "
            End If

            sSQL = sSQL & "GROUP BY " & sThisTable & ".Bkgacctnum, MLG001.Chatext, MLG001.ChaType;"

            BLLDF.ExecuteSQL(1, sSQL)

        Catch ex As Exception
        End Try
    End Sub
    Public Sub CreatetblTempPPY3(dWhatFromDate As Date, dWhatToDate As Date, bWhatIncome As Boolean, _
                                bWhatTrial As Boolean, nWhatReportNr As Short)
        ' Same as CreatetblTempPPY, but the sums go into the SumOfPrevPrev columns. For income,
        ' both ends of the caller's range are moved back one year. A balance still takes QMLG005wT
        ' up to the day before the previous calendar start.
        Dim sTempName As String, dFromDate As Date, dToDate As Date, dCutOffPPY As Date
        Dim sSQL As String, dtNew As Date
        Dim nStartMonth As Short, nLastMonth As Short, sThisTable As String, sFPPYField As String
        Dim sToDate As String, sFromDate As String = String.Empty
        Try
            sTempName = "tblTemp" & Format(nWhatReportNr, "")

            sTempName = globalVarsGL.g_sTempName

            sFPPYField = globalVarsGL.g_sPrevPrevYear

            If bWhatIncome Then
                ' AddYears keeps month and day, except that day 29 of month 2 becomes day 28 in a
                ' non-leap year.
                dToDate = dWhatToDate.AddYears(-1)
                dFromDate = dWhatFromDate.AddYears(-1)

                nLastMonth = Math.Abs(DateDiff(DateInterval.Month, dFromDate, dWhatFromDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1))
                dCutOffPPY = dFromDate
                sFromDate = Format(dCutOffPPY, "MM\/dd\/yyyy")
            Else
                dToDate = DateAdd(DateInterval.Day, -1, globalVarsGL.g_dPrevCalStart)
                dFromDate = DateAdd(DateInterval.Month, globalVarsGL.g_nPrevPeriods * -1, dToDate)
                dFromDate = Date.FromOADate(dFromDate.ToOADate + 1)
            End If
            nStartMonth = Math.Abs(DateDiff(DateInterval.Month, dWhatToDate, globalVarsGL.g_dPrevCalStart, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)) + 1
            Try
                dtNew = DateAdd(DateInterval.Month, nStartMonth, dFromDate)
                dCutOffPPY = Date.FromOADate(dtNew.ToOADate - 1)
            Catch ex As Exception
            End Try

            sToDate = Format(dToDate, "MM\/dd\/yyyy")
            sThisTable = "QMLG005wT"
            sSQL = "INSERT INTO " & sTempName & _
                " ( Chanum, SumOfPrevPrevamountDebit, SumOfPrevPrevamountCredit, Chatext, ChaType ) "
            sSQL = sSQL & "SELECT DISTINCTROW " & sThisTable & ".Bkgacctnum, Sum(" & sThisTable & ".BkgamountDebit) AS "
            ' The aliases name the Prev columns, but INSERT ... SELECT matches by position, so the
            ' sums land in SumOfPrevPrevamountDebit and SumOfPrevPrevamountCredit.
            sSQL = sSQL & "SumOfPrevamountDebit, Sum(" & sThisTable & ".BkgamountCredit) AS SumOfPrevamountCredit, "
            sSQL = sSQL & "MLG001.Chatext, MLG001.ChaType FROM " & sThisTable
            sSQL = sSQL & " INNER JOIN MLG001 ON "
            sSQL = sSQL & sThisTable & ".Bkgacctnum = MLG001.Chanum "
            If bWhatIncome = False Then
                sSQL = sSQL & "WHERE ((" & sThisTable & ".Bkgentrydate<=#" & sToDate & "#)) "
            Else
                sSQL = sSQL & "WHERE ((" & sThisTable & ".Bkgentrydate>=#" & sFromDate & "#) "
                sSQL = sSQL & "AND (" & sThisTable & ".Bkgentrydate<=#" & sToDate & "#)) "
            End If

            sSQL = sSQL & "GROUP BY " & sThisTable & ".Bkgacctnum, MLG001.Chatext, MLG001.ChaType;"

            BLLDF.ExecuteSQL(1, sSQL)

        Catch ex As Exception
        End Try
    End Sub
    Public Sub CreatetblTempPPY2_SQL(dWhatFromDate As Date, dWhatToDate As Date, bWhatIncome As Boolean, bWhatTrial As Boolean, nWhatReportNr As Short)
        ' Inserts totals for the caller's range into the SumOfPrev columns of the table in
        ' g_sTempName. g_nDatabaseType chooses Access or SQL Server syntax, and bWhatTrial chooses
        ' the trial view or MLG005. Income uses the range as given; a balance is bounded only by
        ' dWhatToDate.
        Dim sTempName As String, dFromDate As Date, dToDate As Date
        Dim nStartMonth As Short
        Dim sThisTable As String, sSQL As String
        Dim dtWhatFromDatePY As Date, dtWhatToDatePY As Date
        Dim sToDate As String, sFromDate As String = String.Empty, sCurrentYear As String

        Try
            sTempName = globalVarsGL.g_sTempName
            sCurrentYear = dWhatToDate.Year

            If bWhatIncome Then
                dToDate = dWhatToDate
                dFromDate = dWhatFromDate
                dtWhatToDatePY = dWhatFromDate
                sFromDate = Format(dtWhatToDatePY, "MM\/dd\/yyyy")
            Else
                dToDate = dWhatToDate
                ' For a balance, dFromDate is the to-date moved back g_nPrevPeriods months and
                ' forward one day; with 12 periods that is a 12-month span ending at the to-date.
                dFromDate = DateAdd(DateInterval.Month, globalVarsGL.g_nPrevPeriods * -1, dToDate)
                dFromDate = Date.FromOADate(dFromDate.ToOADate + 1)
                sFromDate = Format(dFromDate, "MM\/dd\/yyyy")
            End If
            nStartMonth = Math.Abs(DateDiff(DateInterval.Month, dWhatToDate, dFromDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)) + 1
            Try
                dtWhatFromDatePY = DateAdd(DateInterval.Month, nStartMonth, dFromDate)
                dtWhatToDatePY = Date.FromOADate(dtWhatFromDatePY.ToOADate - 1)
            Catch ex As Exception
            End Try
            sToDate = Format(dToDate, "MM\/dd\/yyyy")
            ' 0 selects Access syntax with # dates; any other value selects SQL Server syntax with
            ' dbo-qualified names and CONVERT.
            If g_nDatabaseType = 0 Then
                If bWhatTrial Then sThisTable = "QMLG005wT" Else sThisTable = "MLG005"
                sSQL = "INSERT INTO  " & sTempName & " ( Chanum, SumOfPrevamountDebit, SumOfPrevamountCredit, Chatext, ChaType ) "
                sSQL = sSQL & "SELECT DISTINCTROW " & sThisTable & ".Bkgacctnum, Sum(" & sThisTable & ".BkgamountDebit) AS "
                sSQL = sSQL & "SumOfPrevamountDebit, Sum(" & sThisTable & ".BkgamountCredit) AS SumOfPrevamountCredit, "
                sSQL = sSQL & "MLG001.Chatext, MLG001.ChaType FROM " & sThisTable
                sSQL = sSQL & " INNER JOIN MLG001 ON "
                sSQL = sSQL & sThisTable & ".Bkgacctnum = MLG001.Chanum "
                If bWhatIncome = False Then
                    sSQL = sSQL & "WHERE ((" & sThisTable & ".Bkgentrydate<=#" & sToDate & "#)) "
                Else
                    sSQL = sSQL & "WHERE ((" & sThisTable & ".Bkgentrydate>=#" & sFromDate & "#) "
                    sSQL = sSQL & "AND (" & sThisTable & ".Bkgentrydate<=#" & sToDate & "#))"
                End If

            Else
                If bWhatTrial Then sThisTable = "dbo.vw_GL_MLG005wT" Else sThisTable = "dbo.MLG005"
                sSQL = "INSERT INTO  dbo.[" & sTempName & "] ( Chanum, SumOfPrevamountDebit, SumOfPrevamountCredit, Chatext, ChaType ) "
                sSQL = sSQL & "SELECT DISTINCT " & sThisTable & ".Bkgacctnum, Sum(" & sThisTable & ".BkgamountDebit) AS "
                sSQL = sSQL & "SumOfPrevamountDebit, Sum(" & sThisTable & ".BkgamountCredit) AS SumOfPrevamountCredit, "
                sSQL = sSQL & "MLG001.Chatext, MLG001.ChaType FROM " & sThisTable
                sSQL = sSQL & " INNER JOIN MLG001 ON "
                sSQL = sSQL & sThisTable & ".Bkgacctnum = MLG001.Chanum "
                If bWhatIncome = False Then
                    sSQL = sSQL & "WHERE ((" & sThisTable & ".Bkgentrydate<=CONVERT(DATETIME,'" & sToDate & "',101))) "
                Else
                    sSQL = sSQL & "WHERE ((" & sThisTable & ".Bkgentrydate>=CONVERT(DATETIME,'" & sFromDate & "',101)) "
                    sSQL = sSQL & "AND (" & sThisTable & ".Bkgentrydate<=CONVERT(DATETIME,'" & sToDate & "',101))) "
                End If
            End If
            ' The GROUP BY is shared by both syntaxes, so sThisTable must hold exactly the name
            ' used in the FROM clause of either branch.
            sSQL = sSQL & "GROUP BY " & sThisTable & ".Bkgacctnum, MLG001.Chatext, MLG001.ChaType;"
            BLLDF.ExecuteSQL(1, sSQL)
        Catch ex As Exception
        End Try
    End Sub
    Public Sub CreatetblTempPPY3_SQL(dWhatFromDate As Date, dWhatToDate As Date, bWhatIncome As Boolean, bWhatTrial As Boolean, nWhatReportNr As Short)
        ' Same as CreatetblTempPPY2_SQL, except that the sums go into the SumOfPrevPrev columns,
        ' matched by position in the INSERT column list.
        Dim sTempName As String, dFromDate As Date, dToDate As Date
        Dim nStartMonth As Short
        Dim sThisTable As String, sSQL As String
        Dim dtWhatFromDatePY As Date, dtWhatToDatePY As Date
        Dim sToDate As String, sFromDate As String = String.Empty, sCurrentYear As String

        Try
            If g_nDatabaseType = 0 Then
                sTempName = "tblTemp" & Format(nWhatReportNr, "")
            End If
            sTempName = globalVarsGL.g_sTempName
            sCurrentYear = dWhatToDate.Year

            If bWhatIncome Then
                dToDate = dWhatToDate
                dFromDate = dWhatFromDate
                dtWhatToDatePY = dWhatFromDate
                sFromDate = Format(dtWhatToDatePY, "MM\/dd\/yyyy")
            Else
                dToDate = dWhatToDate
                dFromDate = DateAdd(DateInterval.Month, globalVarsGL.g_nPrevPeriods * -1, dToDate)
                dFromDate = Date.FromOADate(dFromDate.ToOADate + 1)
                sFromDate = Format(dFromDate, "MM\/dd\/yyyy")
            End If
            nStartMonth = Math.Abs(DateDiff(DateInterval.Month, dWhatToDate, dFromDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)) + 1
            Try
                dtWhatFromDatePY = DateAdd(DateInterval.Month, nStartMonth, dFromDate)
                dtWhatToDatePY = Date.FromOADate(dtWhatFromDatePY.ToOADate - 1)
            Catch ex As Exception
            End Try
            sToDate = Format(dToDate, "MM\/dd\/yyyy")


            If g_nDatabaseType = 0 Then
                If bWhatTrial Then sThisTable = "QMLG005wT" Else sThisTable = "MLG005"
                sSQL = "INSERT INTO  " & sTempName & " ( Chanum, SumOfPrevPrevamountDebit, SumOfPrevPrevamountCredit, Chatext, ChaType ) "
                sSQL = sSQL & "SELECT DISTINCTROW " & sThisTable & ".Bkgacctnum, Sum(" & sThisTable & ".BkgamountDebit) AS "
                sSQL = sSQL & "SumOfPrevamountDebit, Sum(" & sThisTable & ".BkgamountCredit) AS SumOfPrevamountCredit, "
                sSQL = sSQL & "MLG001.Chatext, MLG001.ChaType FROM " & sThisTable
                sSQL = sSQL & " INNER JOIN MLG001 ON "
                sSQL = sSQL & sThisTable & ".Bkgacctnum = MLG001.Chanum "
                If bWhatIncome = False Then
                    sSQL = sSQL & "WHERE ((" & sThisTable & ".Bkgentrydate<=#" & sToDate & "#)) "
                Else
                    sSQL = sSQL & "WHERE ((" & sThisTable & ".Bkgentrydate>=#" & sFromDate & "#) "
                    sSQL = sSQL & "AND (" & sThisTable & ".Bkgentrydate<=#" & sToDate & "#))"
                End If

            Else
                If bWhatTrial Then sThisTable = "dbo.vw_GL_MLG005wT" Else sThisTable = "dbo.MLG005"
                sSQL = "INSERT INTO  dbo.[" & sTempName & "] ( Chanum, SumOfPrevPrevamountDebit, SumOfPrevPrevamountCredit, Chatext, ChaType ) "
                sSQL = sSQL & "SELECT DISTINCT " & sThisTable & ".Bkgacctnum, Sum(" & sThisTable & ".BkgamountDebit) AS "
                sSQL = sSQL & "SumOfPrevamountDebit, Sum(" & sThisTable & ".BkgamountCredit) AS SumOfPrevamountCredit, "
                sSQL = sSQL & "MLG001.Chatext, MLG001.ChaType FROM " & sThisTable
                sSQL = sSQL & " INNER JOIN MLG001 ON "
                sSQL = sSQL & sThisTable & ".Bkgacctnum = MLG001.Chanum "
                If bWhatIncome = False Then
                    sSQL = sSQL & "WHERE ((" & sThisTable & ".Bkgentrydate<=CONVERT(DATETIME,'" & sToDate & "',101))) "
                Else
                    sSQL = sSQL & "WHERE ((" & sThisTable & ".Bkgentrydate>=CONVERT(DATETIME,'" & sFromDate & "',101)) "
                    sSQL = sSQL & "AND (" & sThisTable & ".Bkgentrydate<=CONVERT(DATETIME,'" & sToDate & "',101))) "
                End If
            End If
            sSQL = sSQL & "GROUP BY " & sThisTable & ".Bkgacctnum, MLG001.Chatext, MLG001.ChaType;"

            BLLDF.ExecuteSQL(1, sSQL)
        Catch ex As Exception
        End Try
    End Sub
    Public Sub CreatetblTempBudget_SQL(dFromDate As Date, dToDate As Date, bIncome As Boolean, nReportNr As Integer)
        ' Inserts budget totals from Budget into SumOfBudgetAmount of the SQL Server table in
        ' g_sTempName. For a calendar not starting in month 1, it picks one calendar year and
        ' takes its budget periods from the first of month 1 to the first of month 12. For a
        ' calendar starting in month 1, the range comes from the report dates, each moved to the
        ' first day of its month. A balance uses only the upper bound.
        Dim sSQL As String, sFieldFrom As String, sFieldTo As String, sTempName As String, dStart As Date, dEnd As Date, sYear As String
        Try
            ' The calendar dates pass through text in g_sDateFormat and back, so that format must
            ' be one the current culture reads back as a Date.
            dStart = Format(globalVarsGL.g_dActCalStart, globalvars.g_sDateFormat)
            dEnd = Format(globalVarsGL.g_dActCalEnd, globalvars.g_sDateFormat)

            sYear = globalVarsGL.g_sActYear
            sTempName = globalVarsGL.g_sTempName

            If dStart.Month <> 1 Then
                If bIncome Then
                    ' For income, the year is the to-date's when the actual year string differs
                    ' from the calendar start's year, and the from-date's otherwise. For a
                    ' balance, it is the year before the to-date's when they are equal, and the
                    ' to-date's otherwise.
                    If sYear <> dStart.Year Then
                        sYear = dToDate.Year
                    Else
                        sYear = dFromDate.Year
                    End If
                Else
                    If sYear = dStart.Year Then
                        sYear = Year(dToDate.AddYears(-1))
                    Else
                        sYear = dToDate.Year
                    End If
                End If

                ' The fixed texts are month/day/year, matching CONVERT style 101 below.
                sFieldFrom = "01/01/" & sYear
                sFieldTo = "12/01/" & sYear
            Else
                If bIncome Then
                    ' ReturnBudgetPeriodFromDate moves a date to the first of its month; day 15 of
                    ' month 9 becomes "09/01/" plus the year. That way a mid-month from-date still
                    ' includes that month's budget.
                    sFieldFrom = ReturnBudgetPeriodFromDate(dFromDate)
                Else
                    If globalVarsGL.g_nActYearCurrent Then
                        sFieldFrom = ReturnBudgetPeriodFromDate(globalVarsGL.g_dActCalStart)
                    Else
                        sFieldFrom = ReturnBudgetPeriodFromDate(globalVarsGL.g_dPrevCalStart)
                    End If
                End If
                ' The to-date's month is included because its first-of-month value is compared
                ' with <=.
                sFieldTo = ReturnBudgetPeriodFromDate(dToDate)
            End If
            sSQL = "INSERT INTO  dbo.[" & sTempName & "] (Chanum, SumOfBudgetAmount, Chatext, Chatype) "
            sSQL = sSQL & "SELECT DISTINCT Budget.BudgetAcctNum, Sum(Budget.BudgetAmount) AS "
            sSQL = sSQL & "SumOfBudgetAmount, MLG001.Chatext, MLG001.ChaType "
            sSQL = sSQL & "FROM Budget INNER JOIN MLG001 ON Budget.BudgetAcctnum = MLG001.Chanum "
            If bIncome Then
                sSQL = sSQL & "WHERE ((Budget.BudgetPeriod >=CONVERT(DATETIME,'" & sFieldFrom & "',101)) "
                sSQL = sSQL & "AND (Budget.BudgetPeriod <=CONVERT(DATETIME,'" & sFieldTo & "',101))) "
            Else
                sSQL = sSQL & "WHERE ((Budget.BudgetPeriod<=CONVERT(DATETIME,'" & sFieldTo & "',101))) "
            End If
            sSQL = sSQL & "GROUP BY Budget.BudgetAcctNum, MLG001.Chatext, MLG001.ChaType;"
            BLLDF.ExecuteSQL(1, sSQL)

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Access counterpart of CreatetblTempBudget_SQL with the same year and period choices, written
    ''' with # date literals and DISTINCTROW.
    ''' </summary>
    Public Sub CreatetblTempBudget(dFromDate As Date, dToDate As Date, bIncome As Boolean, nReportNr As Integer)
        Dim sSQL As String, sFieldFrom As String, sFieldTo As String, sTempName As String, dStart As Date, dEnd As Date, sYear As String
        Try
            dStart = Format(globalVarsGL.g_dActCalStart, globalvars.g_sDateFormat)
            dEnd = Format(globalVarsGL.g_dActCalEnd, globalvars.g_sDateFormat)

            sYear = globalVarsGL.g_sActYear
            sTempName = globalVarsGL.g_sTempName

            If dStart.Month <> 1 Then
                If bIncome Then
                    If sYear <> dStart.Year Then
                        sYear = dToDate.Year
                    Else
                        sYear = dFromDate.Year
                    End If
                Else
                    If sYear = dStart.Year Then
                        sYear = Year(dToDate.AddYears(-1))
                    Else
                        sYear = dToDate.Year
                    End If
                End If

                sFieldFrom = "01/01/" & sYear
                sFieldTo = "12/01/" & sYear
            Else
                If bIncome Then
                    sFieldFrom = ReturnBudgetPeriodFromDate(dFromDate)
                Else
                    If globalVarsGL.g_nActYearCurrent Then
                        sFieldFrom = ReturnBudgetPeriodFromDate(globalVarsGL.g_dActCalStart)
                    Else
                        sFieldFrom = ReturnBudgetPeriodFromDate(globalVarsGL.g_dPrevCalStart)
                    End If
                End If
                sFieldTo = ReturnBudgetPeriodFromDate(dToDate)
            End If
            sSQL = "INSERT INTO " & sTempName & " (Chanum, SumOfBudgetAmount, Chatext, Chatype) "
            sSQL = sSQL & "SELECT DISTINCTROW Budget.BudgetAcctNum, Sum(Budget.BudgetAmount) AS "
            sSQL = sSQL & "SumOfBudgetAmount, MLG001.Chatext, MLG001.ChaType "
            sSQL = sSQL & "FROM Budget INNER JOIN MLG001 ON Budget.BudgetAcctnum = MLG001.Chanum "
            If bIncome Then
                sSQL = sSQL & "WHERE ((Budget.BudgetPeriod >=#" & sFieldFrom & "#) "
                sSQL = sSQL & "AND (Budget.BudgetPeriod <=#" & sFieldTo & "#)) "
            Else
                sSQL = sSQL & "WHERE ((Budget.BudgetPeriod<=#" & sFieldTo & "#)) "
            End If
            sSQL = sSQL & "GROUP BY Budget.BudgetAcctNum, MLG001.Chatext, MLG001.ChaType;"

            BLLDF.ExecuteSQL(1, sSQL)

        Catch ex As Exception
        End Try
    End Sub



    Public Function ReturnBudgetPeriodFromDate(dWhatDate As Date) As String
        ' Returns the month/day/year text of the first day of dWhatDate's month. It writes only
        ' year and month, then lets ReturnBudgetPeriodFromPeriod parse that back. The Finally
        ' passes the text on even after an error, so a failure yields whatever
        ' ReturnBudgetPeriodFromPeriod returns for it.
        Dim sFieldTo As String = String.Empty
        Try
            sFieldTo = Format(dWhatDate, "yyyy\/MM")
        Catch ex As Exception
        Finally
            ReturnBudgetPeriodFromDate = ReturnBudgetPeriodFromPeriod(sFieldTo)
        End Try
    End Function
    Public Function ReturnBudgetPeriodFromPeriod(sWhat As String) As String
        ' CDate reads a year/month text as day 1 of that month, which is then written as
        ' month/day/year. Text CDate cannot read makes the Finally return the empty initial value.
        Dim D1 As Date, sPeriod As String = String.Empty
        Try
            D1 = CDate(sWhat)
            sPeriod = Format(D1, "MM\/dd\/yyyy")
        Catch ex As Exception
        Finally
            ReturnBudgetPeriodFromPeriod = sPeriod
        End Try
    End Function
    Public Function ChartOfAccountInsert(sWhat As String) As String
        ' Only builds the text of an INSERT ... SELECT that copies the listed [Chart of Accounts]
        ' columns into the table named by sWhat; the caller runs it. Closing brackets in the name
        ' are doubled so the bracket-quoted name cannot end early. The column list and the SELECT
        ' list must keep the same order, because values are matched by position.
        Dim sSQL As String = String.Empty
        Try
            sSQL = "INSERT INTO [" & Replace(sWhat, "]", "]]") & "] ( Code, Description, Category, Kind, Class, [Group], "
            sSQL = sSQL & "Subgroup, [Vat Group Flag], [Depr Group Flag], Type, VatCat, Locked, [Depr Account], "
            sSQL = sSQL & "Depr, [Comment 1], [Comment 2], [Allow FC], [FC Code], [Default Group], [Sett Account], "
            sSQL = sSQL & "[Cost Center], [CC Needed], [CC Fixed], [CC Not Allowed], [Cost Object], [CO Needed], [CO Fixed], "
            sSQL = sSQL & "[CO Not Allowed], [Skip Flag], Productive, [BAB Code], [Date Entered], [Entered By], [Date Updated], "
            sSQL = sSQL & "[Updated By], preCC ) "
            sSQL = sSQL & "SELECT [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].Category, [Chart of Accounts].Kind, [Chart of Accounts].Class, [Chart of Accounts].[Group], "
            sSQL = sSQL & "[Chart of Accounts].Subgroup, [Chart of Accounts].[Vat Group Flag], [Chart of Accounts].[Depr Group Flag], [Chart of Accounts].Type, [Chart of Accounts].VatCat, [Chart of Accounts].Locked, [Chart of Accounts].[Depr Account], "
            sSQL = sSQL & "[Chart of Accounts].Depr, [Chart of Accounts].[Comment 1], [Chart of Accounts].[Comment 2], [Chart of Accounts].[Allow FC], [Chart of Accounts].[FC Code], [Chart of Accounts].[Default Group], [Chart of Accounts].[Sett Account], "
            sSQL = sSQL & "[Chart of Accounts].[Cost Center], [Chart of Accounts].[CC Needed], [Chart of Accounts].[CC Fixed], [Chart of Accounts].[CC Not Allowed], [Chart of Accounts].[Cost Object], [Chart of Accounts].[CO Needed], [Chart of Accounts].[CO Fixed], "
            sSQL = sSQL & "[Chart of Accounts].[CO Not Allowed], [Chart of Accounts].[Skip Flag], [Chart of Accounts].Productive, [Chart of Accounts].[BAB Code], [Chart of Accounts].[Date Entered], [Chart of Accounts].[Entered By], [Chart of Accounts].[Date Updated], "
            sSQL = sSQL & "[Chart of Accounts].[Updated By], [Chart of Accounts].preCC "
            sSQL = sSQL & "FROM [Chart of Accounts]; "
        Catch ex As Exception
        Finally
            ChartOfAccountInsert = sSQL
        End Try
    End Function
    Public Sub DeleteImportDB()
        ' Deletes the rows that ImportLinkDB wrote, recognised by Entered By 'insidebook', within
        ' the date range typed on frmImportData: first from MLG005T, then from MLG005.
        ' ImportLinkDB only inserts, so deleting the same range before re-importing it avoids
        ' duplicate rows. Text in msk0 or msk1 that CDate cannot read throws before any delete,
        ' and the empty Catch hides the error.
        Dim sSQL As String = String.Empty, sToDate As String, sFromDate As String

        Try
            sFromDate = Format(CDate(frmImportData.msk0.Text), "MM\/dd\/yyyy")
            sToDate = Format(CDate(frmImportData.msk1.Text), "MM\/dd\/yyyy")
            If g_nDatabaseType = 0 Then
                ' Access uses the table.* form of DELETE; SQL Server takes a plain DELETE FROM
                ' with CONVERT style 101 dates.
                sSQL = "DELETE MLG005T.* FROM MLG005T "
                sSQL = sSQL & "WHERE ((MLG005T.[Entered By]='insidebook')) "
                sSQL = sSQL & "AND ((MLG005T.Bkgentrydate >= #" & sFromDate & "#)) "
                sSQL = sSQL & "AND ((MLG005T.Bkgentrydate <= #" & sToDate & "#));"
            ElseIf g_nDatabaseType = 1 Then
                sSQL = "DELETE FROM MLG005T "
                sSQL = sSQL & "WHERE ((MLG005T.[Entered By]='insidebook')) "
                sSQL = sSQL & "AND ((MLG005T.Bkgentrydate >=CONVERT(DATETIME,'" & sFromDate & "',101))) "
                sSQL = sSQL & "AND ((MLG005T.Bkgentrydate <=CONVERT(DATETIME,'" & sToDate & "',101)));"
            End If
            BLLDF.ExecuteSQL(1, sSQL)

            If g_nDatabaseType = 0 Then
                sSQL = "DELETE MLG005.* FROM MLG005 "
                sSQL = sSQL & "WHERE ((MLG005.[Entered By]='insidebook')) "
                sSQL = sSQL & "AND ((MLG005.Bkgentrydate >= #" & sFromDate & "#)) "
                sSQL = sSQL & "AND ((MLG005.Bkgentrydate <= #" & sToDate & "#));"
            ElseIf g_nDatabaseType = 1 Then
                sSQL = "DELETE FROM MLG005 "
                sSQL = sSQL & "WHERE ((MLG005.[Entered By]='insidebook')) "
                sSQL = sSQL & "AND ((MLG005.Bkgentrydate >=CONVERT(DATETIME,'" & sFromDate & "',101))) "
                sSQL = sSQL & "AND ((MLG005.Bkgentrydate <=CONVERT(DATETIME,'" & sToDate & "',101)));"
            End If
            BLLDF.ExecuteSQL(1, sSQL)
        Catch ex As Exception
        End Try
    End Sub
    Public Sub ImportLinkDB()
        ' Copies bookings from another company database into this one. The company number comes
        ' from the CTF key dblNr, and OpenMLMDBTemp_SQL1 opens that company as connection 3 in
        ' BLLDF1. Rows of MLG005T, then of MLG005, in the range typed on frmImportData, are read
        ' through BLLDF1 and added one at a time to the same tables here through BLLDF. Every
        ' copied row is stamped Entered By 'insidebook', which is how DeleteImportDB finds them
        ' again.
        Dim sSQL As String, sToDate As String, sFromDate As String
        Dim bResult As Boolean
        Dim dvTrans As DataView, dvEarn As DataView, lEarn As Long, lTrans As Long, dr As DataRowView
        Dim CF As quanoNex.CreateutField, CFL As quanoNex.CreateutField
        Try

            sFromDate = Format(CDate(frmImportData.msk0.Text), "MM\/dd\/yyyy")
            sToDate = Format(CDate(frmImportData.msk1.Text), "MM\/dd\/yyyy")

            'open DB from CTF
            lTrans = g_DataFunctionsDB.GetCTF("dblNr", "0")
            ' A company number of 0 or less shows message 568 and imports nothing.
            If lTrans > 0 Then
                Select Case g_nDatabaseType
                    Case 1 'SQL
                        bResult = OpenMLMDBTemp_SQL1(CLng(lTrans))
                    Case Else
                        bResult = OpenMLMDBTemp_SQL1(CLng(lTrans))
                End Select

                If bResult Then
                    sSQL = "SELECT * FROM MLG005T "
                    ' The explicit Is Null test is needed because a null Bkgvouchergr makes <>
                    ' 'INT' unknown in SQL, which would drop the row. Only rows in group INT are
                    ' left out.
                    sSQL = sSQL & "WHERE (((MLG005T.Bkgvouchergr)<>'INT') OR ((MLG005T.Bkgvouchergr) Is Null)) "

                    If g_nDatabaseType = 0 Then
                        sSQL = sSQL & "AND ((MLG005T.Bkgentrydate >= #" & sFromDate & "#)) "
                        sSQL = sSQL & "AND ((MLG005T.Bkgentrydate <= #" & sToDate & "#)) "

                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = sSQL & "AND ((MLG005T.Bkgentrydate >=CONVERT(DATETIME,'" & sFromDate & "',101))) "
                        sSQL = sSQL & "AND ((MLG005T.Bkgentrydate <=CONVERT(DATETIME,'" & sToDate & "',101))) "
                    End If
                    ' Ordering by voucher and sequence adds the lines of each voucher together and
                    ' in their source order.
                    sSQL = sSQL & "ORDER By MLG005T.Bkgvoucher, MLG005T.Bkgvouchseq;"
                    ' Connection 3 is the one OpenMLMDBTemp_SQL1 opened on BLLDF1, so this reads
                    ' the linked company.
                    dvEarn = BLLDF1.ExecuteDataTable(3, sSQL).DefaultView

                    If dvEarn.Count <> 0 Then
                        For lEarn = 0 To dvEarn.Count - 1
                            dr = dvEarn.Item(lEarn)
                            CF = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                            ' Each column is read as text and trimmed before being set. The third
                            ' argument differs per column and matches the same column in the
                            ' MLG005 loop below; keep the two loops in step when adding a column.
                            CF.SetSQLFields("Bkgvouchergr", Trim(Format(dr.Item("Bkgvouchergr").ToString(), "{0}")), 1)
                            CF.SetSQLFields("Bkgvoucher", Trim(Format(dr.Item("Bkgvoucher").ToString(), "{0}")), 0)
                            CF.SetSQLFields("Bkgvouchseq", Trim(Format(dr.Item("Bkgvouchseq").ToString(), "{0}")), 0)
                            ' These two dates are converted without an IsDate check. A row with an
                            ' unreadable date throws, and because the Catch sits outside the loop,
                            ' the import stops with the earlier rows already written and message
                            ' 386 is shown.
                            CF.SetSQLFields("Bkgentrydate", CDate(Format(dr.Item("Bkgentrydate").ToString(), "{0}")), 2)
                            CF.SetSQLFields("Bkgvoudate", CDate(Format(dr.Item("Bkgvoudate").ToString(), "{0}")), 2)
                            CF.SetSQLFields("Bkgacctnum", Trim(Format(dr.Item("Bkgacctnum").ToString(), "{0}")), 1)
                            CF.SetSQLFields("BkgacctnumOpp", Trim(Format(dr.Item("BkgacctnumOpp").ToString(), "{0}")), 1)
                            CF.SetSQLFields("Bkgtext", Trim(Format(dr.Item("Bkgtext").ToString(), "{0}")), 1)
                            CF.SetSQLFields("BkgAmountDebit", Trim(Format(dr.Item("BkgAmountDebit").ToString(), "{0}")), 0)
                            CF.SetSQLFields("BkgAmountcredit", Trim(Format(dr.Item("BkgAmountcredit").ToString(), "{0}")), 0)
                            CF.SetSQLFields("Bkgvouseqvat", Trim(Format(dr.Item("Bkgvouseqvat").ToString(), "{0}")), 0)
                            CF.SetSQLFields("BkgTranNr", Trim(Format(dr.Item("BkgTranNr").ToString(), "{0}")), 0)
                            CF.SetSQLFields("BkgFCCode", Trim(Format(dr.Item("BkgFCCode").ToString(), "{0}")), 1)
                            CF.SetSQLFields("BkgFCAmount", Trim(Format(dr.Item("BkgFCAmount").ToString(), "{0}")), 0)
                            CF.SetSQLFields("BkgExchRate", Trim(Format(dr.Item("BkgExchRate").ToString(), "{0}")), 0)
                            CF.SetSQLFields("BkgVATBase", Trim(Format(dr.Item("BkgVATBase").ToString(), "{0}")), 0)
                            CF.SetSQLFields("BkgVATCode", Trim(Format(dr.Item("BkgVATCode").ToString(), "{0}")), 1)
                            CF.SetSQLFields("BkgVATPercent", Trim(Format(dr.Item("BkgVATPercent").ToString(), "{0}")), 0)
                            CF.SetSQLFields("BkgVATIncl", Trim(Format(dr.Item("BkgVATIncl").ToString(), "{0}")), 3)
                            CF.SetSQLFields("BkgVATFixed", Trim(Format(dr.Item("BkgVATFixed").ToString(), "{0}")), 3)
                            CF.SetSQLFields("BkgOrigin", Trim(Format(dr.Item("BkgOrigin").ToString(), "{0}")), 0)
                            CF.SetSQLFields("BkgVATPaid", Trim(Format(dr.Item("BkgVATPaid").ToString(), "{0}")), 3)
                            ' Optional dates are set only when IsDate accepts them, so an empty or
                            ' unreadable value is skipped instead of throwing.
                            If IsDate(Format(dr.Item("BkgVATPaidDate").ToString(), "{0}")) Then CF.SetSQLFields("BkgVATPaidDate", CDate(Format(dr.Item("BkgVATPaidDate").ToString(), "{0}")), 2)
                            CF.SetSQLFields("BkgCC", Trim(Format(dr.Item("BkgCC").ToString(), "{0}")), 1)
                            CF.SetSQLFields("Bkgvoucher1", Trim(Format(dr.Item("Bkgvoucher1").ToString(), "{0}")), 1)
                            CF.SetSQLFields("Bkgtext1", Trim(Format(dr.Item("Bkgtext1").ToString(), "{0}")), 1)
                            If IsDate(Format(dr.Item("Date Entered").ToString(), "{0}")) Then CF.SetSQLFields("Date Entered", CDate(Format(dr.Item("Date Entered").ToString(), "{0}")), 2)
                            ' Entered By is set to the import marker instead of being copied from
                            ' the source row.
                            CF.SetSQLFields("Entered By", "insidebook", 1)
                            If IsDate(Format(dr.Item("Date Updated").ToString(), "{0}")) Then CF.SetSQLFields("Date Updated", CDate(Format(dr.Item("Date Updated").ToString(), "{0}")), 2)
                            CF.SetSQLFields("Updated By", Trim(Format(dr.Item("Updated By").ToString(), "{0}")), 1)
                            CF.SetSQLFields("BkgVATpUsed", Trim(Format(dr.Item("BkgVATpUsed").ToString(), "{0}")), 0)
                            CF.SetSQLFields("ICCode", Trim(Format(dr.Item("ICCode").ToString(), "{0}")), 1)
                            arrField = Nothing
                            arrField = CF.GetSQLFields()
                            ' AddData writes into connection 1, the current company, so source and
                            ' target tables have the same name but sit in different databases.
                            BLLDF.AddData(1, arrField, "MLG005T")
                            dr = Nothing
                        Next
                    End If

                    sSQL = "SELECT * FROM MLG005 "
                    sSQL = sSQL & "WHERE (((MLG005.Bkgvouchergr)<>'INT') OR ((MLG005.Bkgvouchergr) Is Null)) "
                    If g_nDatabaseType = 0 Then
                        sSQL = sSQL & "AND ((MLG005.Bkgentrydate >= #" & sFromDate & "#)) "
                        sSQL = sSQL & "AND ((MLG005.Bkgentrydate <= #" & sToDate & "#)) "

                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = sSQL & "AND ((MLG005.Bkgentrydate >=CONVERT(DATETIME,'" & sFromDate & "',101))) "
                        sSQL = sSQL & "AND ((MLG005.Bkgentrydate <=CONVERT(DATETIME,'" & sToDate & "',101))) "
                    End If
                    sSQL = sSQL & "ORDER By MLG005.Bkgvoucher, MLG005.Bkgvouchseq;"
                    ' Read through connection 3 like the first query, so both sets come from the
                    ' linked company.
                    dvTrans = BLLDF1.ExecuteDataTable(3, sSQL).DefaultView
                    lEarn = 0
                    If dvTrans.Count <> 0 Then
                        For lEarn = 0 To dvTrans.Count - 1
                            CFL = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                            dr = dvTrans.Item(lEarn)
                            CFL.SetSQLFields("Bkgvouchergr", Trim(Format(dr.Item("Bkgvouchergr").ToString(), "{0}")), 1)
                            CFL.SetSQLFields("Bkgvoucher", Trim(Format(dr.Item("Bkgvoucher").ToString(), "{0}")), 0)
                            CFL.SetSQLFields("Bkgvouchseq", Trim(Format(dr.Item("Bkgvouchseq").ToString(), "{0}")), 0)
                            CFL.SetSQLFields("Bkgentrydate", CDate(Format(dr.Item("Bkgentrydate").ToString(), "{0}")), 2)
                            CFL.SetSQLFields("Bkgvoudate", CDate(Format(dr.Item("Bkgvoudate").ToString(), "{0}")), 2)
                            CFL.SetSQLFields("Bkgacctnum", Trim(Format(dr.Item("Bkgacctnum").ToString(), "{0}")), 1)
                            CFL.SetSQLFields("BkgacctnumOpp", Trim(Format(dr.Item("BkgacctnumOpp").ToString(), "{0}")), 1)
                            CFL.SetSQLFields("Bkgtext", Trim(Format(dr.Item("Bkgtext").ToString(), "{0}")), 1)
                            CFL.SetSQLFields("BkgAmountDebit", Trim(Format(dr.Item("BkgAmountDebit").ToString(), "{0}")), 0)
                            CFL.SetSQLFields("BkgAmountcredit", Trim(Format(dr.Item("BkgAmountcredit").ToString(), "{0}")), 0)
                            CFL.SetSQLFields("Bkgvouseqvat", Trim(Format(dr.Item("Bkgvouseqvat").ToString(), "{0}")), 0)
                            CFL.SetSQLFields("BkgTranNr", Trim(Format(dr.Item("BkgTranNr").ToString(), "{0}")), 0)
                            CFL.SetSQLFields("BkgFCCode", Trim(Format(dr.Item("BkgFCCode").ToString(), "{0}")), 1)
                            CFL.SetSQLFields("BkgFCAmount", Trim(Format(dr.Item("BkgFCAmount").ToString(), "{0}")), 0)
                            CFL.SetSQLFields("BkgExchRate", Trim(Format(dr.Item("BkgExchRate").ToString(), "{0}")), 0)
                            CFL.SetSQLFields("BkgVATBase", Trim(Format(dr.Item("BkgVATBase").ToString(), "{0}")), 0)
                            CFL.SetSQLFields("BkgVATCode", Trim(Format(dr.Item("BkgVATCode").ToString(), "{0}")), 1)
                            CFL.SetSQLFields("BkgVATPercent", Trim(Format(dr.Item("BkgVATPercent").ToString(), "{0}")), 0)
                            CFL.SetSQLFields("BkgVATIncl", Trim(Format(dr.Item("BkgVATIncl").ToString(), "{0}")), 3)
                            CFL.SetSQLFields("BkgVATFixed", Trim(Format(dr.Item("BkgVATFixed").ToString(), "{0}")), 3)
                            CFL.SetSQLFields("BkgOrigin", Trim(Format(dr.Item("BkgOrigin").ToString(), "{0}")), 0)
                            CFL.SetSQLFields("BkgVATPaid", Trim(Format(dr.Item("BkgVATPaid").ToString(), "{0}")), 3)
                            If IsDate(Format(dr.Item("BkgVATPaidDate").ToString(), "{0}")) Then CFL.SetSQLFields("BkgVATPaidDate", CDate(Format(dr.Item("BkgVATPaidDate").ToString(), "{0}")), 2)
                            CFL.SetSQLFields("BkgCC", Trim(Format(dr.Item("BkgCC").ToString(), "{0}")), 1)
                            CFL.SetSQLFields("Bkgvoucher1", Trim(Format(dr.Item("Bkgvoucher1").ToString(), "{0}")), 1)
                            CFL.SetSQLFields("Bkgtext1", Trim(Format(dr.Item("Bkgtext1").ToString(), "{0}")), 1)
                            If IsDate(Format(dr.Item("Date Entered").ToString(), "{0}")) Then CFL.SetSQLFields("Date Entered", CDate(Format(dr.Item("Date Entered").ToString(), "{0}")), 2)
                            CFL.SetSQLFields("Entered By", "insidebook", 1)
                            If IsDate(Format(dr.Item("Date Updated").ToString(), "{0}")) Then CFL.SetSQLFields("Date Updated", CDate(Format(dr.Item("Date Updated").ToString(), "{0}")), 2)
                            CFL.SetSQLFields("Updated By", Trim(Format(dr.Item("Updated By").ToString(), "{0}")), 1)
                            CFL.SetSQLFields("BkgVATpUsed", Trim(Format(dr.Item("BkgVATpUsed").ToString(), "{0}")), 0)
                            CFL.SetSQLFields("ICCode", Trim(Format(dr.Item("ICCode").ToString(), "{0}")), 1)
                            arrField = Nothing
                            arrField = CFL.GetSQLFields()
                            BLLDF.AddData(1, arrField, "MLG005")
                            dr = Nothing
                        Next
                    End If
                    ' Reached only after both copies have finished; the import form then closes.
                    MsgBox(g_Messages.ShowMessage(384), MsgBoxStyle.Information, globalvars.g_sAppTitle)
                    frmImportData.Close()
                End If
                ' BLLDF1 is released whenever a company number was found, even if opening failed,
                ' so it must be opened again before its next use.
                BLLDF1 = Nothing
            Else
                MsgBox(g_Messages.ShowMessage(568), MsgBoxStyle.Information, globalvars.g_sAppTitle)
            End If

        Catch ex As Exception
            ' An exception, such as unreadable text in a date field of the form or a row that
            ' cannot be converted, stops the import at that point. Rows already added stay in the
            ' tables.
            MsgBox(g_Messages.ShowMessage(386), MsgBoxStyle.Exclamation, globalvars.g_sAppTitle)
        End Try
    End Sub
    Public Function OpenMLMDBTemp_SQL1(lWhatCompany As Long) As Boolean
        ' Opens company lWhatCompany, as listed in MLB001, as a second database in BLLDF1 and
        ' checks that its ledger tables exist. It returns True only when the connection opens and
        ' the table check succeeds. A missing company, an empty file name or a failed open shows a
        ' message and returns False. A failed table check returns False without a message.
        Dim dv As DataView = Nothing, bOK As Boolean
        Dim sMsg As String = String.Empty, sFile As String
        Dim db As SQLDMO.Database, nDatabase As Short
        Dim sTempFile As String, sName As String
        Try
            bOK = FindADORecord(0, 0, dv, "MLB001", "Cpynum", CStr(lWhatCompany), "", False)
            If dv.Count <> 0 Then
                ' sName only feeds the messages that report a failure.
                sName = dv.Item(0).Item("Cpyname").ToString
                sFile = dv.Item(0).Item("Cpymdb").ToString
                If g_nDatabaseType = 0 Then
                    sTempFile = F.GetPath(globalvars.g_sInntactCatalog)
                    ' For Access, a relative file name is placed under the catalog path. Names
                    ' with a drive colon, a leading \\ or a leading / are kept as they are.
                    If (sFile <> "") And (InStr(sFile, ":") = 0) And (F.Left(sFile, 2) <> "\\") And (F.Left(sFile, 1) <> "/") Then
                        sFile = sTempFile & sFile
                    End If
                Else
                    ' On SQL Server only the file name is kept and its last four characters are
                    ' cut, so a stored name such as "abc.mdb" gives the database name "abc".
                    sFile = F.GetFilename(sFile)
                    sFile = F.Left(sFile, Len(sFile) - 4)
                End If
                BLLDF1 = New vallaTro.DatabaseFunctionBL(g_nDatabaseType)
                If Len(sFile) > 0 Then
                    nDatabase = g_nDatabaseType
                    If nDatabase = 1 Then
                        ' A remaining .MDB ending is removed as well; Option Compare Text makes
                        ' the match case-insensitive.
                        If F.Right(sFile, 4) = ".MDB" Then sFile = F.Left(sFile, Len(sFile) - 4)
                    End If

                    ' Err.Number is cleared so that only an error raised by InitDB below is
                    ' reported.
                    Err.Number = 0
                    bOK = Err.Number = 0
                    If bOK Then
                        Try
                            nDatabase = g_nDatabaseType
                            If nDatabase = 1 Then
                                If globalVarsGL.g_bStandardLogin Then
                                    ' Connection slot 3 is the one ImportLinkDB and
                                    ' CheckCompanyTables1 later use through BLLDF1.
                                    bOK = BLLDF1.InitDB(3, Factory, globalvars.g_sServer, sFile, globalvars.g_sLoginName, globalvars.g_sPassword, globalvars.g_bWindowsAuthentication)
                                Else
                                    bOK = BLLDF1.InitDB(3, Factory, globalvars.g_sServer, sFile, globalvars.g_sLoginName, globalvars.g_sPassword, globalvars.g_bWindowsAuthentication)
                                End If

                            Else
                                If globalVarsGL.g_bStandardLogin Then
                                    bOK = BLLDF1.InitDB(3, Factory, globalvars.g_sServer, sFile, globalvars.g_sLoginName, globalvars.g_sPassword, globalvars.g_bWindowsAuthentication)
                                Else
                                    bOK = BLLDF1.InitDB(3, Factory, globalvars.g_sServer, sFile, globalvars.g_sLoginName, globalvars.g_sPassword, globalvars.g_bWindowsAuthentication)
                                End If
                            End If
                            ' Reached only when InitDB returns. If it throws, the VB Catch fills
                            ' the Err object and this line is skipped, so the check below reports
                            ' the error number and text through message 404.
                            Err.Number = 0
                        Catch ex As Exception
                        End Try

                        If Err.Number <> 0 Then
                            sMsg = g_Messages.ShowMessage(404, CStr(Err.Number), Err.Description, sFile)
                        Else
                            ' The object is late-bound (As Object), so GetTableNames and
                            ' CreateCompanyTable are resolved at run time; that requires Option
                            ' Strict Off.
                            Dim gl As Object = New bradeZo.ctGL(g_nDatabaseType, BLLDF1)
                            Dim nTables As Short
                            Dim bTablesOK As Boolean
                            nTables = globalVarsGL.NUM_TABLES_ML
                            bTablesOK = CheckCompanyTables1(nTables, gl)
                            If Not bTablesOK Then
                                ' Leaves with the default return value False and shows no message.
                                Exit Function
                            End If

                            If bOK Then
                                sMsg = ""
                                OpenMLMDBTemp_SQL1 = True
                                globalVarsGL.g_sCpyNameTemp = Format(dv.Item(0).Item("Cpyname").ToString, "{0}")
                            Else
                                sMsg = g_Messages.ShowMessage(53)
                            End If
                        End If
                    Else
                        sMsg = g_Messages.ShowMessage(403, sName)
                    End If
                    db = Nothing
                Else
                    sMsg = g_Messages.ShowMessage(403, sName)
                End If
            Else
                sMsg = g_Messages.ShowMessage(403, CStr(lWhatCompany))
            End If
            ' Any message means failure: it is shown with a beep and the function returns False.
            If Len(sMsg) > 0 Then
                Beep()
                MsgBox(sMsg, MsgBoxStyle.Exclamation, globalvars.g_sAppTitle)
                Exit Function
            End If
            ' Only the success path reaches this line, because that is where sMsg was set empty.
            OpenMLMDBTemp_SQL1 = True
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Check all tables if they exist. If some of them don't exist, then add them automatically        
    ''' </summary>
    ''' <param name="nTables">Number of tables</param>
    ''' <param name="ct">BL Reference</param>
    ''' <returns>Boolean</returns>
    ''' <remarks>Notice Only for Ledger and Bookings</remarks>
    Private Function CheckCompanyTables1(ByVal nTables As Integer, ByVal ct As Object) As Boolean
        ' Asks ct for table names 1 to nTables, skips empty names, and creates each name that does
        ' not yet exist in connection 3 of BLLDF1. It stops at the first creation that returns
        ' False. An exception keeps the result reached so far, which is True unless a creation had
        ' already failed.
        Dim bResult As Boolean, nCnt As Integer = 0, sUpdate As String = String.Empty
        Try
            bResult = True
            For nCnt = 1 To nTables
                sUpdate = ct.GetTableNames(1, nCnt)
                If sUpdate <> "" Then
                    If Not BLLDF1.TableExists(3, sUpdate) Then bResult = ct.CreateCompanyTable(sUpdate)
                End If
                ' An existing table leaves bResult unchanged, so only a failed creation ends the
                ' loop early.
                If Not bResult Then Exit For

            Next
        Catch ex As Exception
        End Try
        Return bResult

    End Function
    Public Function CheckIfDate1_GL(sWhatString As String) As String

        ' Completes a short date typed as day and month by adding the date separator and a year.
        ' The year is the actual year, or the previous year when that one is current. For a fiscal
        ' year spanning two calendar years with start and end months 7/6, 9/8 or 10/9, the typed
        ' month picks the start or the end year. The year is appended only when bAutoYear is set;
        ' input that fits neither pattern is returned unchanged.
        Dim sReturnString As String = String.Empty, sYear As String, sSeparator As String
        Dim sToReplace As String, nMonth As Integer
        Dim dtNew As Date
        Try
            If globalVarsGL.g_nActYearCurrent Then
                sYear = globalVarsGL.g_sActYear
                '!ENG0015
                Try
                    If Year(globalVarsGL.g_dActCalEnd) <> Year(globalVarsGL.g_dActCalStart) Then
                        Try
                            ' A missing trailing separator is added for this parse, so "15.03"
                            ' reads as "15.03.". If it fails, dtNew keeps its default date, whose month
                            ' is 1, and the end year is chosen.
                            dtNew = CDate(sWhatString & If(sWhatString Like "##" & iniVars.GetDateChar & "##", iniVars.GetDateChar, "") & sYear)
                        Catch ex As Exception
                        End Try
                        ' Example: a start in month 7 and an end in month 6. A typed month 3 takes
                        ' the end year and a typed month 11 the start year. Other spanning
                        ' calendars keep g_sActYear as set above.
                        If Month(globalVarsGL.g_dActCalEnd) = 6 And Month(globalVarsGL.g_dActCalStart) = 7 Then
                            nMonth = Month(dtNew)
                            Select Case nMonth
                                Case 1, 2, 3, 4, 5, 6
                                    sYear = Year(globalVarsGL.g_dActCalEnd)
                                Case 7, 8, 9, 10, 11, 12
                                    sYear = Year(globalVarsGL.g_dActCalStart)
                            End Select
                        ElseIf Month(globalVarsGL.g_dActCalEnd) = 9 And Month(globalVarsGL.g_dActCalStart) = 10 Then
                            nMonth = Month(dtNew)
                            Select Case nMonth
                                Case 1, 2, 3, 4, 5, 6, 7, 8, 9
                                    sYear = Year(globalVarsGL.g_dActCalEnd)
                                Case 10, 11, 12
                                    sYear = Year(globalVarsGL.g_dActCalStart)
                            End Select
                        ElseIf Month(globalVarsGL.g_dActCalEnd) = 8 And Month(globalVarsGL.g_dActCalStart) = 9 Then
                            nMonth = Month(dtNew)
                            Select Case nMonth
                                Case 1, 2, 3, 4, 5, 6, 7, 8
                                    sYear = Year(globalVarsGL.g_dActCalEnd)
                                Case 9, 10, 11, 12
                                    sYear = Year(globalVarsGL.g_dActCalStart)
                            End Select
                        End If
                    Else
                        sYear = globalVarsGL.g_sActYear
                    End If
                Catch ex As Exception
                End Try
            Else
                sYear = globalVarsGL.g_sPrevYear
            End If

            ' Like treats # as one digit. sToReplace matches two digits, the separator and two
            ' digits; sSeparator matches the same followed by a trailing separator. With "." as
            ' separator, "15.03" becomes "15.03." and then gets the year. A one-digit month such
            ' as "15.3" matches neither pattern and is returned as typed.
            sSeparator = "##" & iniVars.GetDateChar
            sToReplace = sSeparator & "##"
            sSeparator = sSeparator & sSeparator
            sReturnString = sWhatString
            If sReturnString Like sToReplace Then
                sReturnString = sReturnString & iniVars.GetDateChar
            End If
            If sReturnString Like sSeparator Then
                If bAutoYear Then
                    sReturnString = sReturnString & sYear
                End If
            End If
        Catch ex As Exception
        Finally
            CheckIfDate1_GL = sReturnString
        End Try
    End Function
    ''' <summary>
    ''' Evaluate if input is date; if yes, then return date with year depending 
    ''' on voucher date setup: E 15.9. -> 15.9.2012 oder 2011-12
    ''' </summary>
    ''' <param name="sWhatString"></param>
    ''' <param name="nMskIndex"></param>
    ''' <param name="bTABvoucher"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CheckVoucherDate(ByVal sWhatString As String, ByVal nMskIndex As Integer, ByVal bTABvoucher As Boolean) As String

        ' Fills in a partly typed voucher date from defaults. When bTABvoucher is True, the
        ' defaults are today's day, month and year. Otherwise they are the E keys (mask 0 or 4) or
        ' V keys (mask 1 or 5) of profile section GL_VouchDate; any other index leaves them empty.
        ' Day and month are padded to two digits. Input that fits neither pattern is returned as
        ' typed.
        Dim sReturnString As String = String.Empty, sSeparator As String, sDates As String
        Dim sMonth As String = String.Empty, sYear As String = String.Empty, sDay As String = String.Empty
        Try
            If bTABvoucher = True Then
                sMonth = CStr(Today.Month)
                sYear = CStr(Today.Year)
                sDay = CStr(Today.Day)
            Else
                Select Case nMskIndex
                    Case 0, 4
                        sMonth = profile.ReadProfileString("GL_VouchDate", "EMonth", "")
                        sYear = profile.ReadProfileString("GL_VouchDate", "EYear", "")
                        sDay = profile.ReadProfileString("GL_VouchDate", "EDay", "")
                    Case 1, 5
                        sMonth = profile.ReadProfileString("GL_VouchDate", "VMonth", "")
                        sYear = profile.ReadProfileString("GL_VouchDate", "VYear", "")
                        sDay = profile.ReadProfileString("GL_VouchDate", "VDay", "")
                End Select
            End If

            If sMonth.Length = 1 Then sMonth = "0" & sMonth
            If sDay.Length = 1 Then sDay = "0" & sDay
            sSeparator = "##" & iniVars.GetDateChar
            ' sDates matches two digits, the separator, two blanks and the separator, that is, a
            ' date whose middle field was left empty in the mask.
            sDates = sSeparator & "  " & iniVars.GetDateChar
            sSeparator = sSeparator & sSeparator
            sReturnString = sWhatString
            If sReturnString Like sDates Then
                ' With "." the order is day.month, so the blank middle field is the month; with
                ' any other separator it is filled with the day. For example, "15.  ." with month
                ' 7 from the defaults becomes "15.07." and then gets the year.
                If iniVars.GetDateChar = "." Then
                    sReturnString = Replace(sReturnString, "  ", sMonth)
                Else
                    sReturnString = Replace(sReturnString, "  ", sDay)
                End If
            End If
            ' The default year is appended once the text is two two-digit fields each followed by
            ' the separator.
            If sReturnString Like sSeparator Then sReturnString = sReturnString & sYear
        Catch ex As Exception
        Finally
            CheckVoucherDate = sReturnString
        End Try
    End Function
    Public Function ReturnCode(nNr As Short, nCat As Short) As String
        ' Returns one column of the [Chart of Accounts] row whose Nr equals nNr, chosen by nCat 0
        ' to 5. No row, another nCat or an error returns an empty string, because the Finally
        ' always returns sRet.
        Dim dv As DataView = New DataView, sSQL As String, sRet As String = String.Empty
        Try
            sSQL = "select [Chart of Accounts].* from [Chart of Accounts] where Nr = " & nNr & ""
            dv = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If dv.Count <> 0 Then
                Select Case nCat
                    Case 0 ' Code
                        sRet = dv(0).Item("Code").ToString()
                    Case 1 ' Description
                        sRet = dv(0).Item("Description").ToString()
                    Case 2 ' Category
                        sRet = dv(0).Item("Category").ToString()
                    Case 3 ' CalcMethod
                        sRet = dv(0).Item("CalcMethod").ToString()
                    Case 4 ' preCC
                        sRet = dv(0).Item("preCC").ToString()
                    Case 5 'ReportDesc
                        sRet = dv(0).Item("ReportDesc").ToString()
                End Select
            End If
        Catch ex As Exception
        Finally
            ReturnCode = sRet
        End Try

    End Function
    Public Function ReturnNr_ChartOfAccounts(sCode As String, nCat As Short) As String
        ' Same as ReturnCode but looks up by Code, with single quotes doubled so the text literal
        ' stays closed. Here nCat 0 returns Nr instead of Code, and nCat 6 returns VatCat.
        Dim dv As DataView = New DataView, sSQL As String, sRet As String = String.Empty
        Try
            sSQL = "select [Chart of Accounts].* from [Chart of Accounts] where Code = '" & Replace(sCode, "'", "''") & "'"
            dv = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If dv.Count <> 0 Then
                Select Case nCat
                    Case 0 ' Nr
                        sRet = dv(0).Item("Nr").ToString()
                    Case 1 ' Description
                        sRet = dv(0).Item("Description").ToString()
                    Case 2 ' Category
                        sRet = dv(0).Item("Category").ToString()
                    Case 3 ' CalcMethod
                        sRet = dv(0).Item("CalcMethod").ToString()
                    Case 4 ' preCC
                        sRet = dv(0).Item("preCC").ToString()
                    Case 5 ' ReportDesc
                        sRet = dv(0).Item("ReportDesc").ToString()
                    Case 6 ' vatCat
                        sRet = dv(0).Item("VatCat").ToString()
                End Select
            End If
        Catch ex As Exception
        Finally
            ReturnNr_ChartOfAccounts = sRet
        End Try
    End Function
    Public Function ReturnCodePreCC(nNr As Short, nCat As Short) As Boolean
        ' Returns preCC of the account with Nr nNr as a Boolean; nCat 0 is the only category. The
        ' column text goes through implicit conversion, so "True", "False" or a number work. No
        ' row, another nCat, or text that cannot be converted gives False.
        Dim dv As DataView = New DataView, sSQL As String, bRet As Boolean = Nothing

        Try
            sSQL = "select [Chart of Accounts].* from [Chart of Accounts] where Nr = " & nNr & ""
            dv = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If dv.Count <> 0 Then
                Select Case nCat
                    Case 0 'prcc
                        bRet = dv(0).Item("preCC").ToString
                End Select
            End If

        Catch ex As Exception
        Finally
            ReturnCodePreCC = bRet
        End Try
    End Function

    Public Function ReturnCSPercent(nCodeNr As Integer, nCodeNrLink As Integer, nCat As Short) As String
        ' Returns Percent of the CostSharing row linking nCodeNr to nCodeNrLink as text, for nCat
        ' 0 only. Another nCat or no row returns an empty string.
        Dim dv As DataView = New DataView, sSQL As String, sRet As String = String.Empty
        Try
            sSQL = "select [CostSharing].* from [CostSharing] where CodeNr = " & nCodeNr & " and CodeNrLink = " _
                & nCodeNrLink & ""
            dv = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If dv.Count <> 0 Then
                Select Case nCat
                    Case 0 'prcc
                        sRet = dv(0).Item("Percent").ToString
                End Select
            End If
        Catch ex As Exception
        Finally
            ReturnCSPercent = sRet
        End Try
    End Function
    Public Function CheckCostSharing(nCodeNr As Integer) As Boolean
        ' True when at least one CostSharing row has CodeNrLink equal to nCodeNr. A failed query
        ' returns the function's default, False.
        Dim dv As DataView = New DataView, sSQL As String, sRet As String = String.Empty
        Try
            sSQL = "select [CostSharing].* from [CostSharing] where CodeNrLink = " & nCodeNr & ""
            dv = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If dv.Count <> 0 Then
                CheckCostSharing = True
            Else
                CheckCostSharing = False
            End If
        Catch ex As Exception
        Finally
            CheckCostSharing = CheckCostSharing
        End Try
    End Function

    Public Sub SetTypeOfCost()
        ' Seeds [Chart of Accounts] with Category 5 rows when none exist: a heading row KA with
        ' Kind 0, then KA1, KA2 and KA3 with Kind 1 and Type 0. Once any Category 5 row is found
        ' the whole insert is skipped, so repeated calls add nothing. GetOverAllTOC, GetTotalCO
        ' and GetTotalCOTotal later read the Kind 1 rows of this category, ordered by Code.
        Dim dv As New DataView, bResult As Boolean, nType2 As Integer, nType1 As Integer, sCode As String
        Dim sDescr As String
        Dim CF As quanoNex.CreateutField
        Try
            nType2 = CInt("5")
            bResult = FindADORecord(0, 1, dv, "Chart of Accounts", "Category", nType2, "", False)
            If dv.Count = 0 Then
                For nType1 = 0 To 3
                    CF = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                    sCode = "KA"
                    Select Case nType1
                        Case 0
                            sDescr = "Kostenarten"
                            CF.SetSQLFields("Code", sCode, 1)
                            CF.SetSQLFields("Description", sDescr, 1)
                            CF.SetSQLFields("Kind", 0, 0)
                        Case 1
                            sDescr = "Warenaufwand"
                            CF.SetSQLFields("Description", sDescr, 1)
                        Case 2
                            sDescr = "Betriebsaufwand"
                            CF.SetSQLFields("Description", sDescr, 1)
                        Case 3
                            sDescr = "Ertrag"
                            CF.SetSQLFields("Description", sDescr, 1)
                    End Select

                    If nType1 <> 0 Then
                        ' Appending the loop number gives the codes KA1 to KA3.
                        sCode = sCode & nType1
                        CF.SetSQLFields("Code", sCode, 1)
                        CF.SetSQLFields("Kind", 1, 0)
                        CF.SetSQLFields("Type", 0, 0)
                        sCode = ""
                    End If
                    CF.SetSQLFields("Category", nType2, 0)
                    ' Date Entered is passed as the short date text of the current moment, and
                    ' Entered By as APP_SIGN.
                    CF.SetSQLFields("Date Entered", Now.ToShortDateString, 2)
                    CF.SetSQLFields("Entered By", globalVarsGL.APP_SIGN, 1)
                    arrField = Nothing
                    arrField = CF.GetSQLFields()
                    BLLDF.AddData(1, arrField, "Chart of Accounts")
                Next
            End If

        Catch ex As Exception
        End Try
    End Sub
    Public Function CreateSQL1(dtCalStart As Date, dtCalEnd As Date, sCCCO As String, bIncludeTrial As Boolean) As Double
        ' SQL Server version of CreateSQL. It returns total debit minus total credit over Kind 4
        ' accounts, for bookings whose BkgCC or BkgCO equals sCCCO between the two dates, reading
        ' the trial view when bIncludeTrial is set. Per-account sums go first into a global
        ' temporary table, which the Finally drops. For example, debits of 500 and credits of 200
        ' across the accounts give 300.
        Dim sSQL As String, sTempTable As String = String.Empty, sCC As String, dvFound As DataView = New DataView, dAmount As Double, sAmount As String
        Dim sThisTable As String, sCode As String, sField1 As String
        Try
            sTempTable = "##TempCCCOCode1"
            ' Appends "A" until the name is free, so runs on other connections do not share one
            ' global temporary table.
            While (BLLDF.TableExists(1, sTempTable))
                sTempTable = sTempTable & "A"
            End While

            sSQL = "DROP TABLE dbo.[" & sTempTable & "]"
            BLLDF.ExecuteSQL(1, sSQL)
            sSQL = "CREATE TABLE dbo.[" & sTempTable & "] (Bkgacctnum nvarchar(10), SumOfSumOfBkgamountDebit FLOAT, SumOfSumOfBkgamountCredit FLOAT, SumOfSumOfBkgFCAmount FLOAT);"
            BLLDF.ExecuteSQL(1, sSQL)
            '-----------------------------------------------------------
            sCode = Format(dtCalStart, "MM\/dd\/yyyy")
            sCC = Format(dtCalEnd, "MM\/dd\/yyyy")

            If bIncludeTrial Then
                sThisTable = "dbo.vw_GL_MLG005wT"
            Else
                sThisTable = "dbo.MLG005"
            End If
            sSQL = "INSERT INTO dbo.[" & sTempTable & "] "
            sSQL = sSQL & "SELECT DISTINCT Bkgacctnum, Sum(BkgamountDebit)AS SumOfSumOfBkgamountDebit, "
            sSQL = sSQL & "Sum(BkgamountCredit) AS SumOfSumOfBkgamountCredit,Sum(BkgFCAmount) AS SumOfSumOfBkgFCAmount "
            sSQL = sSQL & "FROM " & sThisTable & " INNER JOIN [Chart of Accounts] ON Bkgacctnum = [Chart of Accounts].Code "
            ' Single quotes in the cost code are doubled, and the same code is matched against
            ' both BkgCC and BkgCO.
            sSQL = sSQL & "WHERE ((BkgCC ='" & Replace(sCCCO, "'", "''") & "' Or BkgCO='" & Replace(sCCCO, "'", "''") & "') And "
            sSQL = sSQL & "([Chart of Accounts].Kind = 4) And "
            sSQL = sSQL & "Bkgentrydate >=CONVERT(DATETIME,'" & sCode & "',101) AND Bkgentrydate <=CONVERT(DATETIME,'" & sCC & "',101)) "
            sSQL = sSQL & "GROUP BY Bkgacctnum;"
            BLLDF.ExecuteSQL(1, sSQL)
            If g_nDatabaseType = 0 Then
                sField1 = "IIF([" & sTempTable & "].SumOfSumOfBkgamountCredit <> 0, [" & sTempTable & "].SumOfSumOfBkgamountCredit, 0)"
            Else
                ' A null credit sum fails the <> 0 test and counts as 0.
                sField1 = "CASE WHEN [" & sTempTable & "].SumOfSumOfBkgamountCredit <> 0 THEN [" & sTempTable & "].SumOfSumOfBkgamountCredit ELSE 0 END"
            End If
            sSQL = "SELECT (SUM([" & sTempTable & "].SumOfSumOfBkgamountDebit) - SUM(" & sField1 & ")) AS Amount FROM [" & sTempTable & "] "
            dvFound = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            sAmount = g_DataFunctions.GetValue(dvFound.Item(0).Item("Amount").ToString(), False)
            dAmount = CDbl(sAmount)
            Return dAmount

        Catch ex As Exception
        Finally
            sSQL = "DROP TABLE dbo.[" & sTempTable & "]"
            BLLDF.ExecuteSQL(1, sSQL)
        End Try
    End Function
    Public Function CreateSQL(dtCalStart As Date, dtCalEnd As Date, sCCCO As String, bIncludeTrial As Boolean) As Double
        ' Access version. It builds TempCCCOCode with per-account sums for Kind 4 accounts whose
        ' bookings carry sCCCO as BkgCC or BkgCO within the dates, groups it again into
        ' TempCCCOCode1, and returns total debit minus total credit. Both work tables are deleted
        ' before use and dropped in the Finally, so they exist only for the length of one call.
        Dim sSQL As String, sTableForCCCO As String, dvFound As DataView = New DataView, sAmount As String, dAmount As Double

        'Create Table with SumOfBkgamountDebit/SumOfBkgamountCredit/SumOfBkgFCAmount grouped by Bkgacctnum, 
        'Bkgentrydate>= or <= dtCalStart or - End and [Chart of Accounts] Kind = 4
        'So we can be sure that the table has one entry for each difference Bkgacctnum
        Try
            If (BLLDF.TableExists(1, "TempCCCOCode")) Then BLLDF.DeleteTable(1, "TempCCCOCode")
            If (BLLDF.TableExists(1, "TempCCCOCode1")) Then BLLDF.DeleteTable(1, "TempCCCOCode1")

            If bIncludeTrial Then
                sTableForCCCO = "QMLG005wT"
            Else
                sTableForCCCO = "MLG005"
            End If
            ' SELECT ... INTO creates TempCCCOCode itself, which is why any old copy is deleted
            ' first. The dates are turned into text, parsed back, and written as month/day/year
            ' for the # literals.
            sSQL = "SELECT DISTINCTROW " & sTableForCCCO & ".Bkgacctnum, Sum(" & sTableForCCCO & ".BkgamountDebit)AS SumOfBkgamountDebit, Sum(" & _
                       sTableForCCCO & ".BkgamountCredit) AS SumOfBkgamountCredit,Sum(" & _
                       sTableForCCCO & ".BkgFCAmount) AS SumOfBkgFCAmount INTO TempCCCOCode FROM " & _
                        sTableForCCCO & " INNER JOIN [Chart of Accounts] ON " & sTableForCCCO & ".Bkgacctnum = [Chart of Accounts].Code " & _
                        "WHERE (([Chart of Accounts].Kind = 4) And (" & sTableForCCCO & ".BkgCC ='" & _
                        Replace(sCCCO, "'", "''") & "' Or " & sTableForCCCO & ".BkgCO ='" & Replace(sCCCO, "'", "''") & "') And (" & _
                        sTableForCCCO & ".Bkgentrydate >=#" & Format(System.DateTime.Parse(dtCalStart), "MM\/dd\/yyyy") & "#) And (" & _
                         sTableForCCCO & ".Bkgentrydate <=#" & _
                         Format(System.DateTime.Parse(dtCalEnd), "MM\/dd\/yyyy") & "#)) GROUP BY " & sTableForCCCO & ".Bkgacctnum;"

            BLLDF.ExecuteSQL(1, sSQL)
            ' Reduces it to single Entries regarding Bkgacctnum
            sSQL = "SELECT DISTINCTROW TempCCCOCode.Bkgacctnum, Sum(TempCCCOCode.SumOfBkgamountDebit)AS SumOfSumOfBkgamountDebit, " & _
                "Sum(TempCCCOCode.SumOfBkgamountCredit) AS SumOfSumOfBkgamountCredit,Sum(TempCCCOCode.SumOfBkgFCAmount) " & _
                "AS SumOfSumOfBkgFCAmount INTO TempCCCOCode1 FROM TempCCCOCode " & _
                "GROUP BY TempCCCOCode.Bkgacctnum;"
            BLLDF.ExecuteSQL(1, sSQL)
            ' WITH PRIMARY is Access syntax and makes Bkgacctnum the primary key. That holds
            ' because the previous query grouped by it.
            sSQL = "CREATE INDEX PrimaryKey ON TempCCCOCode1 (Bkgacctnum) WITH PRIMARY;"
            BLLDF.ExecuteSQL(1, sSQL)
            Dim sIfCode As String = String.Empty, sIfCode1 As String = String.Empty
            If g_nDatabaseType = 0 Then
                ' Nulls fail the <> 0 test, so both sums treat a missing amount as 0.
                sIfCode = "IIF(TempCCCOCode1.SumOfSumOfBkgamountCredit <> 0, TempCCCOCode1.SumOfSumOfBkgamountCredit, 0)"
                sIfCode1 = "IIF(TempCCCOCode1.SumOfSumOfBkgamountDebit <> 0, TempCCCOCode1.SumOfSumOfBkgamountDebit, 0)"
            Else
                sIfCode = "CASE WHEN [TempCCCOCode1].SumOfSumOfBkgamountCredit <> 0 THEN [TempCCCOCode1].SumOfSumOfBkgamountCredit ELSE 0 END"
                sIfCode1 = "CASE WHEN [TempCCCOCode1].SumOfSumOfBkgamountDebit <> 0 THEN [TempCCCOCode1].SumOfSumOfBkgamountDebit ELSE 0 END"
            End If
            sSQL = "SELECT (SUM(" & sIfCode1 & ") - SUM(" & sIfCode & ")) AS Amount FROM TempCCCOCode1 "
            dvFound = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            sAmount = g_DataFunctions.GetValue(dvFound.Item(0).Item("Amount").ToString(), False)
            dAmount = CDbl(sAmount)
            Return dAmount
        Catch ex As Exception
        Finally
            sSQL = "DROP TABLE TempCCCOCode1"
            BLLDF.ExecuteSQL(1, sSQL)
            sSQL = "DROP TABLE TempCCCOCode"
            BLLDF.ExecuteSQL(1, sSQL)
        End Try
    End Function

    Public Function GetTurnOver1(nCheck As Integer) As Double
        ' Returns the cost total for the chart account with Nr nCheck over the working calendar
        ' year, trial bookings included. It calls CreateSQL1 on SQL Server and CreateSQL
        ' otherwise; errors give 0.
        Dim dCalStart As Date, dCalEnd As Date, dAmount As Double
        Dim dv As DataView = New DataView, dvFound As New DataView, sAmount As String = String.Empty
        Dim sCode As String, dvLink As New DataView, sCodeKT As String = String.Empty
        Try
            If globalVarsGL.g_nActYearCurrent Then
                ' The calendar dates pass through g_sDateFormat text and back, as in the budget
                ' builders.
                dCalStart = Format(globalVarsGL.g_dActCalStart, globalvars.g_sDateFormat)
                dCalEnd = Format(globalVarsGL.g_dActCalEnd, globalvars.g_sDateFormat)
            Else
                dCalStart = Format(globalVarsGL.g_dPrevCalStart, globalvars.g_sDateFormat)
                dCalEnd = Format(globalVarsGL.g_dPrevCalEnd, globalvars.g_sDateFormat)
            End If
            ' ReturnCode with 0 returns the Code column, which CreateSQL matches against BkgCC and
            ' BkgCO.
            sCode = ReturnCode(nCheck, 0)
            If g_nDatabaseType = 1 Then
                dAmount = g_DataFunctions.GetValue(CreateSQL1(dCalStart, dCalEnd, sCode, True), False)
            Else
                dAmount = g_DataFunctions.GetValue(CreateSQL(dCalStart, dCalEnd, sCode, True), False)
            End If
            Return dAmount

        Catch ex As Exception
        End Try
    End Function
    Public Function GetOverAllTOC(nTNr As Integer, sCOACode As String) As Double
        ' Sums GetTurnOverTOC over every account whose LinkKA points to the third Category 5, Kind
        ' 1 account (index 2 after ordering by Code). The Code of account nTNr is passed as the
        ' second argument. When the only such accounts are KA1 to KA3 from SetTypeOfCost, the
        ' third one is KA3.
        Dim dAmount As Double

        Dim nCategorie2 As Integer = 5
        Dim nTypeOfKosten2 As Integer

        Dim dv1 As DataView = New DataView, dv As DataView = New DataView

        Dim sSQL As String, sCode As String
        Dim nTOC1 As Short, nTOC2 As Short
        Dim sTmp As String, bResult As Boolean
        Try
            sCode = ReturnCode(nTNr, 0)
            If g_nDatabaseType = 1 Then
                ' Access stores a Yes value as -1, so <> -1 keeps accounts without the flag; the
                ' SQL Server branch keeps rows with preCC = 0.
                sSQL = "SELECT * FROM dbo.[Chart of Accounts] Where (((Category) = " & nCategorie2 & ") AND ((Kind) = 1) And ((preCC) = 0)) ORDER BY Code"
            Else
                sSQL = "SELECT * FROM [Chart of Accounts] Where (((Category) = " & nCategorie2 & ") AND ((Kind) = 1) And ((preCC) <> -1)) ORDER BY Code"

            End If
            dv = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If dv.Count > 0 Then
                For nTOC1 = 0 To dv.Count - 1 Step 1
                    ' Only the row at index 2 is used, so fewer than three matching accounts give
                    ' a total of 0.
                    If nTOC1 = 2 Then  'kas(2) - capture statement`
                        nTypeOfKosten2 = Trim(Format(dv.Item(nTOC1).Item("Nr").ToString, "{0}"))
                        bResult = FindADORecord(0, 1, dv1, "Chart of Accounts", "LinkKA", nTypeOfKosten2, "", False)
                        If dv1.Count > 0 Then
                            For nTOC2 = 0 To dv1.Count - 1
                                sTmp = Trim(Format(dv1.Item(nTOC2).Item("Code").ToString, "{0}"))
                                dAmount += GetTurnOverTOC(sTmp, sCode)
                            Next
                        End If
                    End If

                Next
            End If
            Return dAmount

        Catch ex As Exception
        End Try
    End Function
    Public Function GetTotalCO(sCOACode As String) As Double
        ' Computes the same sum as GetOverAllTOC, but takes the cost code directly. The Finally
        ' returns the amount reached so far, even if a later lookup throws.
        Dim dAmount As Double
        Dim nCategorie2 As Integer = 5, nTypeOfKosten2 As Integer
        Dim dv1 As DataView = New DataView, dv As DataView = New DataView
        Dim sSQL As String, sTmp As String, bResult As Boolean
        Dim nTOC1 As Short, nTOC2 As Short

        Try
            If g_nDatabaseType = 1 Then
                sSQL = "SELECT * FROM dbo.[Chart of Accounts] Where (((Category) = " & nCategorie2 & ") AND ((Kind) = 1) And ((preCC) = 0)) ORDER BY Code"
            Else
                sSQL = "SELECT * FROM [Chart of Accounts] Where (((Category) = " & nCategorie2 & ") AND ((Kind) = 1) And ((preCC) <> -1)) ORDER BY Code"
            End If
            dv = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If dv.Count > 0 Then
                For nTOC1 = 0 To dv.Count - 1 Step 1
                    If nTOC1 = 2 Then  'kas(2) - capture statement`
                        nTypeOfKosten2 = Trim(Format(dv.Item(nTOC1).Item("Nr").ToString, "{0}"))
                        bResult = FindADORecord(0, 1, dv1, "Chart of Accounts", "LinkKA", nTypeOfKosten2, "", False)
                        If dv1.Count > 0 Then
                            For nTOC2 = 0 To dv1.Count - 1
                                sTmp = Trim(Format(dv1.Item(nTOC2).Item("Code").ToString, "{0}"))
                                dAmount += GetTurnOverTOC(sTmp, sCOACode)
                            Next
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
        Finally
            GetTotalCO = dAmount
        End Try

    End Function
    Public Function GetTotalCOTotal(bForm As Boolean) As Double
        ' For every Category 4, Kind 4 account with Locked not 0, adds the linked-account
        ' turnovers that GetTotalCO computes for one code. bForm True uses this module's
        ' GetTurnOverTOC; False uses the one on frmCostStatementMatrix. The Finally returns the
        ' running total even after an error.
        Dim dv1 As DataView = New DataView, dv As DataView = New DataView, bResult As Boolean
        Dim nCategorie1 As Integer = 5, nTypeOfKosten2 As Integer, nCategorie2 As Integer = 4, dvFound As DataView = New DataView
        Dim nTOC1 As Short, sTmp1 As String, nTOC2 As Short, sTmp2 As String, sSQL As String
        Dim nTOC3 As Short, dAmount As Double

        Try

            If g_nDatabaseType = 1 Then
                ' Locked <> 0 holds for both -1 and 1, so it selects accounts with the flag set in
                ' either database.
                sSQL = "SELECT Nr, Code, Description, preCC, ReportDesc, CalcMethod FROM dbo.[Chart of Accounts] Where (((Category) = " & nCategorie2 & ") AND ((Kind) = 4) And ((Locked) <> 0) ) ORDER BY Code"
            Else
                sSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].preCC, [Chart of Accounts].ReportDesc, [Chart of Accounts].CalcMethod From [Chart of Accounts] Where ((([Chart of Accounts].Category) = " & Format(nCategorie2, "") & ") And (([Chart of Accounts].Kind) = 4) And (([Chart of Accounts].Locked) <>0)) ORDER BY [Chart of Accounts].Code;"
            End If
            dvFound = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If dvFound.Count > 0 Then
                For nTOC1 = 0 To dvFound.Count - 1
                    sTmp1 = Trim(Format(dvFound.Item(nTOC1).Item("Code").ToString, "{0}"))

                    If g_nDatabaseType = 1 Then
                        sSQL = "SELECT * FROM dbo.[Chart of Accounts] Where (((Category) = " & nCategorie1 & ") AND ((Kind) = 1) And ((preCC) = 0)) ORDER BY Code"
                    Else
                        sSQL = "SELECT * FROM [Chart of Accounts] Where (((Category) = " & nCategorie1 & ") AND ((Kind) = 1) And ((preCC) <> -1)) ORDER BY Code"
                    End If
                    dv = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                    If dv.Count > 0 Then
                        For nTOC2 = 0 To dv.Count - 1
                            ' As in GetTotalCO, only the Category 5 account at index 2 supplies
                            ' the linked accounts.
                            If nTOC2 = 2 Then  'kas(2) - capture statement`
                                nTypeOfKosten2 = Trim(Format(dv.Item(nTOC2).Item("Nr").ToString, "{0}"))
                                bResult = FindADORecord(0, 1, dv1, "Chart of Accounts", "LinkKA", nTypeOfKosten2, "", False)
                                If dv1.Count > 0 Then
                                    For nTOC3 = 0 To dv1.Count - 1
                                        sTmp2 = Trim(Format(dv1.Item(nTOC3).Item("Code").ToString, "{0}"))
                                        If bForm Then
                                            dAmount = dAmount + GetTurnOverTOC(sTmp2, sTmp1)
                                        Else
                                            dAmount = dAmount + frmCostStatementMatrix.GetTurnOverTOC(sTmp2, sTmp1)
                                        End If
                                    Next
                                End If
                            End If
                        Next
                    End If
                Next
            End If

        Catch ex As Exception

        Finally
            GetTotalCOTotal = dAmount

        End Try
    End Function
    Public Function GetTurnOverTOC(sCode As String, sCodeKT As String) As Double
        ' Returns the turnover for account sCode and cost code sCodeKT over the working calendar
        ' year by calling the matching builder on frmPrintBox9GL; sCodeKT is passed before sCode.
        ' It uses CreateSQL1_9 on SQL Server and CreateSQL_9 otherwise; errors give 0.
        Dim dCalStart As Date, dCalEnd As Date, dAmount As Double
        Dim dv As DataView = New DataView, dvFound As New DataView, sAmount As String = String.Empty
        Dim sCodeCO As String = String.Empty, dvLink As New DataView, sCodeKA As String = String.Empty
        Dim sKTField As String = String.Empty
        Try
            If globalVarsGL.g_nActYearCurrent Then
                dCalStart = Format(globalVarsGL.g_dActCalStart, globalvars.g_sDateFormat)
                dCalEnd = Format(globalVarsGL.g_dActCalEnd, globalvars.g_sDateFormat)
            Else
                dCalStart = Format(globalVarsGL.g_dPrevCalStart, globalvars.g_sDateFormat)
                dCalEnd = Format(globalVarsGL.g_dPrevCalEnd, globalvars.g_sDateFormat)
            End If
            If g_nDatabaseType = 1 Then
                dAmount = g_DataFunctions.GetValue(frmPrintBox9GL.CreateSQL1_9(dCalStart, dCalEnd, sCodeKT, True, sCode, "", False, 0), False)
            Else
                dAmount = g_DataFunctions.GetValue(frmPrintBox9GL.CreateSQL_9(dCalStart, dCalEnd, sCodeKT, True, sCode, "", False, 0), False)
            End If
            Return dAmount

        Catch ex As Exception
        End Try
    End Function
    Public Function ReturnMLK005(sVoucher As String, nCat As Short) As String
        ' Looks up MLK005 by Krevoucher and returns Kresupnum (nCat 0), Krevouchersup (1) or
        ' Kretext (2) of the first row, or otherwise an empty string. Only these three columns are
        ' selected, so a new nCat needs its column added to the SELECT.
        Dim dv As DataView = New DataView, sSQL As String, sRet As String = String.Empty
        Try
            sSQL = "select [MLK005].Kresupnum, [MLK005].Krevouchersup, [MLK005].Kretext from [MLK005] where Krevoucher = '" & Replace(sVoucher, "'", "''") & "'"
            dv = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If dv.Count <> 0 Then
                Select Case nCat
                    Case 0 ' Code
                        sRet = dv(0).Item("Kresupnum").ToString()
                    Case 1 ' Description
                        sRet = dv(0).Item("Krevouchersup").ToString()
                    Case 2 ' Kretext
                        sRet = dv(0).Item("Kretext").ToString()
                End Select
            End If
        Catch ex As Exception
        Finally
            ReturnMLK005 = sRet
        End Try
    End Function
End Module
