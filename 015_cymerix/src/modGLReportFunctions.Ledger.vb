' Builds and outputs the general-ledger account report. It picks a Crystal Reports template from
' the print dialog's options, fills temporary ledger, start-balance and cost-sharing tables, and
' merges them into a typed DataSet. It then fills the template's formula fields and previews,
' prints or exports the report. Two storage paths run side by side: when g_nDatabaseType is 1,
' temporary tables get unique names probed at run time and some result sets are re-queried from
' saved SQL text; otherwise fixed-name tables from CreateTemporaryTable are used. Several SQL
' strings assigned early are executed again later as data sources, so the order in which those
' variables are assigned matters. The temporary tables are removed in the final Finally block,
' which runs even when output fails.
Option Strict Off
Option Explicit On
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports fennoNex
Imports quanoNex

Partial Friend Module modGLReportFunctions

#Region "Functions"
    ''' <summary>
    ''' bPreview selects the output: 1 shows the preview window, 2 prints one copy to the default
    ''' printer, 3 exports to sExFile with an extension chosen by nExport, and 4 asks for a printer
    ''' through a PrintDialog. Any other value builds the data but outputs nothing. nExport and
    ''' sExFile are read only when bPreview is 3. All other input comes from frmPrintBox4GL
    ''' controls, so that form must hold the user's choices before this is called.
    ''' </summary>
    Public Sub ShowLedger(ByVal bPreview As Short, Optional ByVal nExport As Short = 0, Optional ByVal sExFile As String = "")
        Dim TempView As DataView
        Dim TempLedger1View As DataView
        Dim TempViewStartBalance1 As DataView
        Dim TempViewStartBalance As DataView = New DataView
        Dim TempViewPreCC As DataView = New DataView
        Dim TempCostSharingView As DataView = New DataView
        Dim bRet As Boolean
        Dim bAcc As Boolean
        Dim bPrint As Boolean
        Dim dAccountBalance As Double
        Dim dTotalViewCC As Double
        Dim dCC, dVal1 As Double
        Dim dPercPrev, dPrc As Double
        Dim dPreTotalViewCC, dPreCC As Double
        Dim dStartDate1, dEndDate1 As Date
        Dim crxReportDocument As ReportDocument = New ReportDocument
        Dim formula As FormulaFieldDefinition
        Dim nExportType As ExportFormatType
        Dim sExportFile As String = String.Empty
        Dim ReportName As String
        Dim StartDate As String = String.Empty
        Dim EndDate As String = String.Empty
        Dim sCode As String
        Dim sCodeDescr As String = String.Empty
        Dim sPreCCCode As String
        Dim sPreCCDesc As String
        Dim sTmpCode As String
        Dim sTemplate As String
        Dim sFieldName As String
        Dim sPref As String
        Dim sTxt As String
        Dim sSQLLY As String
        Dim sqlString As String
        Dim sTotalRows As String
        Dim sAccountCreditBefore As String
        Dim sCurrency As String
        Dim sSqlString As String = String.Empty
        Dim sSQLTmpLedger As String = String.Empty
        Dim sRestSQL As String = String.Empty
        Dim sSqlCostSharing As String = String.Empty
        Dim sTempLedger As String
        Dim sNameTable As String
        Dim sTempStartBalance As String
        Dim sTempStartBalance1 As String = String.Empty
        Dim sTempCostSharing As String = String.Empty
        Dim sTempCCCO As String = String.Empty
        Dim sTempCCCO1 As String = String.Empty
        Dim sFactCurrency As String
        Dim cDFSeq As CreateutField
        Dim nPreCCID As Short
        Dim nPosition As Short
        Dim nSubTypeId As Short
        Dim nTempType As Short = 7 'GL module, as the other GL reports pass to CreateTemporaryTable
        Dim i, j, nIndex8 As Short
        Dim nIndex As Integer
        Dim dTempView As DataTable
        Dim drFactoring As DataRow()
        Dim Dataset1 As DataSet = New DataSet("My Dataset")
        Dim DbCompanyHelperDA As DbCompanyHelperDA
        Dim GenLedgerXSD As GLXSD
        Dim dRptTable As DataTable = New DataTable
        '-------------------------------------------------------------------------
        DbCompanyHelperDA = New DbCompanyHelperDA

        TempView = New DataView
        TempLedger1View = New DataView
        TempViewStartBalance1 = New DataView

        sTempLedger = "MLGTempLedger" 'NETWORK TEMP LEDGER TABLE NAME
        sNameTable = "TempLedger"   'THIS TABLE CAN BE CREATED SEVERAL TIMES - DEPENDS ON NR OF USERS

        ' GenLedgerXSD collects every table the report reads. Tables are merged in by name
        ' (MLG001, TempLedger, TempLedger1, TempStartBalance1, TempCCCO1, TempCostSharing), so
        ' each DataTable's TableName must match the schema.
        GenLedgerXSD = New GLXSD

        'general cost / costs sharing
        sCode = Trim(frmPrintBox4GL.txt0.Text)
        ' ReturnedCat decides whether the code in txt0 is a cost-sharing code. bAcc then switches
        ' the whole method between the cost-sharing report and the plain ledger report, including
        ' which tables are built, which data sources are merged and whether the CostSharing
        ' sub-report is bound.
        bAcc = frmPrintBox4GL.ReturnedCat(sCode)

        If bAcc = True Then 'account is cost sharing
            ' Template choice: a cost-sharing code gives template 48. Otherwise, with chk1
            ' unchecked, chk7 checked gives 49 and chk7 unchecked gives 24; chk1 checked gives 4.
            ' The chosen file name is also shown in lblTemplate.
            ReportName = GetReportFilename(48, "GLR")
            frmPrintBox4GL.lblTemplate.Text = ReportName
        ElseIf frmPrintBox4GL.chk1.Checked = False Then
            If frmPrintBox4GL.chk7.Checked = True Then
                ReportName = GetReportFilename(49, "GLR")
                frmPrintBox4GL.lblTemplate.Text = ReportName
            Else
                ReportName = GetReportFilename(24, "GLR")
                frmPrintBox4GL.lblTemplate.Text = ReportName
            End If
        Else
            ReportName = GetReportFilename(4, "GLR")
            frmPrintBox4GL.lblTemplate.Text = ReportName
        End If

        crxReportDocument.FileName = ReportName

        ' An empty template name skips all work, so no temporary table is created and the cleanup
        ' in the Finally block is never reached.
        If Not ReportName = "" Then

            bRet = modGLReportsFunctions1.CheckVATPaidDate

            'Create scematic ledger table
            If globalVarsGL.g_nActYearCurrent = True Then
                ' g_nActYearCurrent picks the current or the previous calendar bounds, formatted
                ' with the application's date format.
                StartDate = Format(globalVarsGL.g_dActCalStart, globalvars.g_sDateFormat)
                EndDate = Format(globalVarsGL.g_dActCalEnd, globalvars.g_sDateFormat)
            Else
                StartDate = Format(globalVarsGL.g_dPrevCalStart, globalvars.g_sDateFormat)
                EndDate = Format(globalVarsGL.g_dPrevCalEnd, globalvars.g_sDateFormat)
            End If

            ' On database type 1 a free table name is found by appending "A" until TableExists is
            ' false (TempLedger, TempLedgerA, TempLedgerAA, and so on), so concurrent users each
            ' get their own table. Every later query, update and drop uses the name stored in
            ' sNameTable.
            If g_nDatabaseType = 1 Then
                Do While BLLDF.TableExists(1, sNameTable) = True
                    sNameTable &= "A"
                Loop
                sSqlString = "CREATE TABLE dbo." & sNameTable & " (Bkgacctnum VARCHAR(10), Bkgentrydate DATETIME, "
                sSqlString &= "Bkgvoudate DATETIME, BkgamountDebit FLOAT, BkgamountCredit FLOAT, Bkgvoucher INT, "
                sSqlString &= "Bkgvouchergr VARCHAR(3), BkgacctnumOpp VARCHAR(10), Bkgtext VARCHAR(50), BkgFCCode VARCHAR(3), BkgFCAmount FLOAT, "
                ' The BkgCC and BkgCO columns exist only when chk7 is checked, which is the same
                ' option that selects template 49 above.
                If frmPrintBox4GL.chk7.Checked = True Then sSqlString &= "BkgCC VARCHAR(10), BkgCO VARCHAR(10), "
                sSqlString &= "BkgExchRate VARCHAR(50), BkgVATCode VARCHAR(4), BkgTranNr INT, Bkgtext1 VARCHAR(50), Bkgvouchseq INT)"
                BLLDF.ExecuteSQL(1, sSqlString)

                sSQLTmpLedger = frmPrintBox4GL.CreateTempLedgerSQL(sNameTable) 'CREATE AUXILIARRY TABLE 
                BLLDF.ExecuteSQL(1, sSQLTmpLedger)

                If frmPrintBox4GL.chk10.Checked = True Then
                    frmPrintBox4GL.ShowCustomerSupplier(sNameTable, "")
                End If

                'CREATE ANOTHER AUXILIARRY TABLE
                'TempLedger1 AS VIEW 
                sRestSQL = frmPrintBox4GL.CreateTempLedger1SQL()
                ' On this path TempLedger1 is a query result, not a stored table; its SQL text
                ' stays in sRestSQL and is executed again later to supply the TempLedger1 data
                ' source.
                TempLedger1View = BLLDF.ExecuteDataTable(1, sRestSQL).DefaultView
            Else
                ' On the other database CreateMakeSQL fills the fixed-name tables, and
                ' customer/supplier details go to the network table named in sTempLedger rather
                ' than to sNameTable.
                frmPrintBox4GL.CreateMakeSQL()
                If frmPrintBox4GL.chk10.Checked = True Then
                    frmPrintBox4GL.ShowCustomerSupplier(sTempLedger, "")
                End If
            End If

            ' Empty or unparseable From/To dates fall back to 1 January 1900. The report labels
            ' later show "-" for such dates rather than this value.
            If Not IsDate(frmPrintBox4GL.msk0.Text) Then
                dStartDate1 = DateSerial(1900, 1, 1)
            Else
                dStartDate1 = CDate(frmPrintBox4GL.msk0.Text)
            End If
            If Not IsDate(frmPrintBox4GL.msk1.Text) Then
                dEndDate1 = DateSerial(1900, 1, 1)
            Else
                dEndDate1 = CDate(frmPrintBox4GL.msk1.Text)
            End If
            ' nSubTypeId is passed to Doc_bShowWhat. It is 2 when a currency is chosen through
            ' chk1 or when bShowAll4GL is set, otherwise 1, and chk3 overrides either to 3. For
            ' example, chk1 off, bShowAll4GL False and chk3 on gives 1, then 3.
            If frmPrintBox4GL.chk1.Checked = True Then
                nSubTypeId = 2
                sFactCurrency = frmPrintBox4GL.sCurrency4GL
            Else
                sFactCurrency = globalvars.g_sCompanyCurrency
                If frmPrintBox4GL.bShowAll4GL = True Then
                    nSubTypeId = 2 'both with and without
                Else
                    nSubTypeId = 1 'without currency
                End If
            End If

            If frmPrintBox4GL.chk3.Checked = True Then
                nSubTypeId = 3
            End If

            'create temp balance for start balance
            If g_nDatabaseType = 1 Then
                If frmPrintBox4GL.chk1.Checked = False Then
                    If frmPrintBox4GL.chk1.Checked = False Then
                        If frmPrintBox4GL.chk7.Checked = False Then
                            sTempStartBalance1 = "##TempStartBalance1"
                            Do While BLLDF.TableExists(1, sTempStartBalance1) = True
                                sTempStartBalance1 &= "A"
                            Loop
                            bRet = GetTempBalance1SQL_RPT(dStartDate1, (frmPrintBox4GL.chk0.Checked), sTempStartBalance1)
                        Else
                            sSQLTmpLedger = GetTempBalance1SQL(dStartDate1, (frmPrintBox4GL.chk0.Checked))
                            TempViewStartBalance1 = BLLDF.ExecuteDataTable(1, sSQLTmpLedger).DefaultView
                        End If
                    Else
                        sSQLTmpLedger = GetTempBalance1SQL(dStartDate1, (frmPrintBox4GL.chk0.Checked))
                        TempViewStartBalance1 = BLLDF.ExecuteDataTable(1, sSQLTmpLedger).DefaultView
                    End If

                Else
                    sTempStartBalance1 = "##TempStartBalance1"
                    Do While BLLDF.TableExists(1, sTempStartBalance1) = True
                        sTempStartBalance1 &= "A"
                    Loop
                    bRet = GetTempBalance1SQL_RPT(dStartDate1, (frmPrintBox4GL.chk0.Checked), sTempStartBalance1)
                End If

            Else
                ' Both start-balance tables are created under nTempType, the same value later
                ' joined with the company number for DeleteTempTables. GetTempBalance fills them,
                ' and GetTempBalance_RPT then refills TempStartBalance1 when chk3 or chk1 is
                ' checked.
                sTempStartBalance = CreateTemporaryTable("TempStartBalance", nTempType, "")
                sTempStartBalance1 = CreateTemporaryTable("TempStartBalance1", nTempType, "")

                bRet = GetTempBalance(dStartDate1, (frmPrintBox4GL.chk0.Checked), sTempStartBalance, sTempStartBalance1)
                If frmPrintBox4GL.chk3.Checked = True Then
                    ' The last argument is True only when the From and To accounts are the same
                    ' non-empty code. For example, "4000"/"4000" gives True, while "4000"/"4999"
                    ' or ""/"" gives False.
                    If (frmPrintBox4GL.txt0.Text = "" And frmPrintBox4GL.txt1.Text = "") Or frmPrintBox4GL.txt0.Text <> frmPrintBox4GL.txt1.Text Then
                        bRet = GetTempBalance_RPT(dStartDate1, (frmPrintBox4GL.chk0.Checked), sTempStartBalance1, False)
                    Else
                        bRet = GetTempBalance_RPT(dStartDate1, (frmPrintBox4GL.chk0.Checked), sTempStartBalance1, True)
                    End If
                Else
                    If frmPrintBox4GL.chk1.Checked = True Then
                        If (frmPrintBox4GL.txt0.Text = "" And frmPrintBox4GL.txt1.Text = "") Or frmPrintBox4GL.txt0.Text <> frmPrintBox4GL.txt1.Text Then
                            bRet = GetTempBalance_RPT(dStartDate1, (frmPrintBox4GL.chk0.Checked), sTempStartBalance1, False)
                        Else
                            bRet = GetTempBalance_RPT(dStartDate1, (frmPrintBox4GL.chk0.Checked), sTempStartBalance1, True)
                        End If
                    End If
                End If
            End If

            ' Cost-sharing path: details for sCode over the chosen dates are gathered first. On
            ' type 1 the detail rows come from a query whose text stays in sSqlCostSharing for the
            ' TempCCCO1 data source; on the other database they land in the TempCCCO and TempCCCO1
            ' tables.
            If bAcc = True Then
                If g_nDatabaseType = 1 Then
                    sTempCostSharing = "##TempCostSharing"
                    Do While BLLDF.TableExists(1, sTempCostSharing) = True
                        sTempCostSharing &= "A"
                    Loop

                    sSqlCostSharing = GetTempDetailsCCCOSQL(dStartDate1, dEndDate1, sCode, (frmPrintBox4GL.chk0.Checked)) 'temp table sorted by Ldcreditsum
                    TempLedger1View = BLLDF.ExecuteDataTable(1, sSqlCostSharing).DefaultView
                    ' sTotalRows receives the number of detail rows as text.
                    sTotalRows = TempLedger1View.Count

                    frmPrintBox4GL.CreateTempCostSharingSQL(sTempCostSharing)
                Else
                    sTempCostSharing = CreateTemporaryTable("TempCostSharing", nTempType, "")
                    sTempCCCO = CreateTemporaryTable("TempCCCO", nTempType, "")
                    sTempCCCO1 = CreateTemporaryTable("TempCCCO1", nTempType, "")
                    bRet = GetTempDetailsCCCO(dStartDate1, dEndDate1, sCode, (frmPrintBox4GL.chk0.Checked), sTempCCCO, sTempCCCO1)
                    frmPrintBox4GL.CreateTempCostSharing(sTempCostSharing)
                End If
                ' nPosition is the code number used as CodeNr in the CostSharing table. ReturnCode
                ' with 1 gives its description and with 0 its code text, and both forms are used
                ' for the linked codes below.
                nPosition = frmPrintBox4GL.ReturnNr(sCode)
                sCodeDescr = ReturnCode(nPosition, 1)
                If g_nDatabaseType = 1 Then
                    ' sSqlString keeps this select text unchanged up to the data-source step,
                    ' where on type 1 it is executed again to supply TempCostSharing.
                    sSqlString = "Select * From " & sTempCostSharing & ""
                    sSqlString &= " Order By Code;"
                Else
                    sSqlString = "Select * From " & sTempCostSharing & ""
                    sSqlString &= " Order By Code "
                End If
                TempViewStartBalance = BLLDF.ExecuteDataTable(1, sSqlString).DefaultView

                ' With chk8 checked and CheckIfPreCC returning False, one extra row is inserted
                ' for each CostSharing link of this code. Each row carries the share passed on
                ' from that linked code.
                If frmPrintBox4GL.chk8.Checked = True Then
                    If frmPrintBox4GL.CheckIfPreCC(sCode) = False Then
                        sqlString = "select [CostSharing].* from [CostSharing] where CodeNr = " & nPosition & ""
                        TempViewPreCC = BLLDF.ExecuteDataTable(1, sqlString).DefaultView
                        If Not TempViewPreCC.Count = 0 Then
                            For i = 0 To TempViewPreCC.Count - 1
                                cDFSeq = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                ' CodeNrLink is the linked code number. Its code text goes to the
                                ' Code column and its description, followed by the link's percent,
                                ' goes to Description.
                                nPreCCID = CInt(TempViewPreCC(i).Item("CodeNrLink").ToString)
                                sPreCCCode = ReturnCode(CInt(TempViewPreCC(i).Item("CodeNrLink").ToString), 0)
                                sPreCCDesc = ReturnCode(CInt(TempViewPreCC(i).Item("CodeNrLink").ToString), 1)

                                sqlString = "select [CostSharing].* from [CostSharing] where CodeNr = " & nPreCCID & ""
                                TempCostSharingView = BLLDF.ExecuteDataTable(1, sqlString).DefaultView
                                ' dPreCC is reset for each linked code before its own links are
                                ' summed.
                                dPreCC = 0
                                If Not TempCostSharingView.Count = 0 Then
                                    ' dPreCC adds up what the linked code receives from its own
                                    ' links: each of those codes' values for the date range times
                                    ' its Percent/100. The type-1 variant of the value query also
                                    ' takes the chk0 flag.
                                    For j = 0 To TempCostSharingView.Count - 1
                                        sTmpCode = ReturnCode(CInt(TempCostSharingView.Item(j)("CodeNrLink").ToString), 0)
                                        If g_nDatabaseType = 1 Then
                                            dVal1 = g_DataFunctions.GetValue(frmPrintBox4GL.CreateSQL1(dStartDate1, dEndDate1, sTmpCode, (frmPrintBox4GL.chk0.Checked)), False)
                                        Else
                                            dVal1 = g_DataFunctions.GetValue(frmPrintBox4GL.CreateSQL(dStartDate1, dEndDate1, sTmpCode), False)
                                        End If
                                        dPrc = g_DataFunctions.GetValue(TempCostSharingView.Item(j)("Percent") / 100, False)
                                        dPreCC += dVal1 * dPrc
                                    Next
                                End If
                                If g_nDatabaseType = 1 Then
                                    dCC = g_DataFunctions.GetValue(frmPrintBox4GL.CreateSQL1(dStartDate1, dEndDate1, sPreCCCode, (frmPrintBox4GL.chk0.Checked)), False)
                                Else
                                    dCC = g_DataFunctions.GetValue(frmPrintBox4GL.CreateSQL(dStartDate1, dEndDate1, sPreCCCode), False)
                                End If
                                dPercPrev = g_DataFunctions.GetValue(TempViewPreCC(i).Item("Percent") / 100, False)
                                ' Worked example: link Percent 50 and linked-code value dCC 1000,
                                ' with the linked code having one link of value 200 at 25%, so
                                ' dPreCC = 50. Depr = (50 + 1000) * 0.5 = 525, and Description
                                ' reads "<description> / 50%".
                                dPreTotalViewCC = (dPreCC + dCC) * dPercPrev
                                cDFSeq.SetSQLFields("Code", sPreCCCode, 1)
                                cDFSeq.SetSQLFields("Description", sPreCCDesc & " / " & g_DataFunctions.GetValue(TempViewPreCC(i).Item("Percent"), False) & "%", 1)
                                cDFSeq.SetSQLFields("Depr", dPreTotalViewCC, 0)

                                ' The field list built by cDFSeq is inserted as one row into the
                                ' cost-sharing table, ahead of the re-read below.
                                arrField = cDFSeq.GetSQLFields
                                If g_nDatabaseType = 1 Then
                                    Call BLLDF.AddData(1, arrField, sTempCostSharing)
                                Else
                                    Call BLLDF.AddData(1, arrField, sTempCostSharing)
                                End If
                            Next

                        End If
                        ' dTotalViewCC is the sum of Depr over the re-read table, including the
                        ' rows just inserted. It stays 0 when chk8 is off, and Doc_ShowTotalCS
                        ' then receives "Null".
                        dTotalViewCC = 0
                        If g_nDatabaseType = 1 Then
                            sSqlString = "Select * From " & sTempCostSharing & ""
                            sSqlString &= " Order By Code;"
                        Else
                            sSqlString = "Select * From " & sTempCostSharing & ""
                            sSqlString &= " Order By Code "
                        End If
                        TempViewStartBalance = BLLDF.ExecuteDataTable(1, sSqlString).DefaultView
                        For nIndex8 = 0 To TempViewStartBalance.Count - 1
                            dTotalViewCC += CDbl(TempViewStartBalance.Item(nIndex8).Item("Depr"))
                        Next
                    End If
                End If
            End If
            bPrint = True
            ' The start balance stays 0 unless the From account is found in MLG001 with a ChaType
            ' below 3.
            dAccountBalance = 0

            ' Looks up the From account in MLG001 by Chanum, with "::" prepended to the trimmed
            ' code as the search value FindADORecord receives.
            bRet = FindADORecord(0, 1, TempView, "MLG001", "Chanum", "::" & Trim(frmPrintBox4GL.txt0.Text), "", False)
            If TempView.Count <> 0 Then
                If TempView.Item(0).Item("ChaType") < 3 Then
                    If g_nDatabaseType = 1 Then
                        dAccountBalance = GetStartBalanceSQL(frmPrintBox4GL.txt0.Text, bPrint, False)
                    Else
                        dAccountBalance = GetStartBalance(frmPrintBox4GL.txt0.Text, bPrint, False)
                    End If
                    ' Magnitudes under 0.0001 are snapped to 0, so floating-point residue such as
                    ' -0.00000001 prints as a zero balance.
                    If Math.Abs(dAccountBalance) < 0.0001 Then dAccountBalance = 0
                End If
            End If
            ' The whole formula pass sits in one Try with an empty Catch. An exception on one
            ' field skips the remaining fields, but the report is still produced.
            Try
                ' Only languages 1 and 4 load report text arrays here; language 4 clears
                ' nReportPtrs first. Other languages keep whatever is already loaded.
                Select Case globalvars.g_nLangNr
                    Case 1
                        LoadReportArraysC(4, 0)
                    Case 2
                    Case 3
                    Case 4
                        nReportPtrs = Nothing
                        LoadReportArrays1()
                    Case 5
                    Case 6
                End Select

                For Each formula In crxReportDocument.DataDefinition.FormulaFields
                    sFieldName = formula.Name
                    sPref = Mid$(sFieldName, 3, Len(sFieldName) - 3)
                    sTemplate = Left$(sFieldName, 14)
                    ' Only fields whose names start with "Doc" get a value here. sTxt is written
                    ' only when non-empty, so an empty result leaves the template's own formula
                    ' text in place.
                    If Left$(sFieldName, 3) = "Doc" Then
                        sTxt = String.Empty
                        Select Case sFieldName

                            Case "Doc_Label_Title"
                                ' For language 1 the text from ShowReportLabels is replaced by
                                ' column 2 of sReportVars at pointer nReportPtrs(1).
                                sTxt = ShowReportLabels("Doc_Label_Title_74", 1, 3)
                                Select Case globalvars.g_nLangNr
                                    Case 1
                                        sTxt = sReportVars(nReportPtrs(1), 2)
                                    Case 2
                                    Case 3
                                    Case 4
                                    Case 5
                                    Case 6
                                End Select

                            ' Foreign-currency column labels are blanked unless bShowAll4GL is
                            ' set. A lookup that fails or returns Nothing also yields a blank.
                            Case "Doc_Label_FCCode", "Doc_Label_ExchRate", "Doc_Label_FCAmount", "Doc_Label_BalanceCurr1"
                                Try
                                    sTxt = ShowReportLabels(sFieldName, 1, 3)
                                    If sTxt Is Nothing Then sTxt = String.Empty
                                Catch exc As Exception
                                    sTxt = ""
                                End Try
                                If frmPrintBox4GL.bShowAll4GL = False Then sTxt = ""

                            ' The flag text "Show" is passed only when a currency is chosen in
                            ' sCurrency4GL.
                            Case "Doc_Label_ShowFCAmount"
                                Try
                                    sTxt = "Show"
                                Catch exc As Exception
                                    sTxt = ""
                                End Try
                                If frmPrintBox4GL.sCurrency4GL = "" Then sTxt = ""
                            Case "Doc_Label_LedgerCurr"
                                sTxt = globalvars.g_sCompanyCurrency
                            Case "Doc_Acc_Start_Date"
                                If IsDate(frmPrintBox4GL.msk0.Text) Then
                                    sTxt = frmPrintBox4GL.msk0.Text
                                Else
                                    sTxt = "-"
                                End If
                            Case "Doc_Acc_End_Date"
                                If IsDate(frmPrintBox4GL.msk1.Text) Then
                                    sTxt = frmPrintBox4GL.msk1.Text
                                Else
                                    sTxt = "-"
                                End If
                            Case "Doc_Date_Time"
                                ' Print time uses the system's short date and long time formats,
                                ' joined as "<date> / <time>".
                                sTxt = Format$(Now, "Short Date") & " / " & Format$(Now, "Long Time")
                            Case "Doc_bShowWhat"
                                ' Numbers become text through implicit conversion under Option
                                ' Strict Off, so 3 becomes "3".
                                sTxt = nSubTypeId
                            Case "Doc_bShowWhat1"
                                sTxt = 3
                            Case "Doc_StartBalance"
                                ' The start balance computed above is formatted by ReturnCRNumber
                                ' before it reaches the template.
                                sTxt = ReturnCRNumber(dAccountBalance)
                            Case "Doc_bShowCusSup"
                                If frmPrintBox4GL.chk10.Checked = True Then
                                    sTxt = "1"
                                Else
                                    sTxt = "0"
                                End If
                            Case "Doc_bShowGroup"
                                If frmPrintBox4GL.chk6.Checked = True Then
                                    sTxt = "1"
                                Else
                                    sTxt = "0"
                                End If

                            Case "Doc_ShowTempCode"
                                sTxt = sCode
                            Case "Doc_ShowTempDescription"
                                sTxt = sCodeDescr
                            ' A zero total passes the literal text "Null" instead of 0.
                            Case "Doc_ShowTotalCS"
                                If dTotalViewCC = 0 Then
                                    sTxt = "Null"
                                Else
                                    sTxt = dTotalViewCC
                                End If

                            Case Else
                                ' sTemplate holds the first 14 characters of the field name. The
                                ' subtitle reads "<from label> <from date> <to label> <to date>",
                                ' with "-" for a missing date, for example "From <date> To -". It
                                ' is blank when neither date is valid.
                                If sTemplate = "Doc_Subtitle" Then
                                    If IsDate(frmPrintBox4GL.msk0.Text) Or IsDate(frmPrintBox4GL.msk1.Text) Then
                                        sTxt = Trim$(StripULine(frmPrintBox4GL.lbl0.Text)) & " "
                                        If IsDate(frmPrintBox4GL.msk0.Text) Then
                                            sTxt &= frmPrintBox4GL.msk0.Text
                                        Else
                                            sTxt &= "-"
                                        End If
                                        sTxt &= " " & Trim$(StripULine(frmPrintBox4GL.lbl1.Text)) & " "
                                        If IsDate(frmPrintBox4GL.msk1.Text) Then
                                            sTxt &= frmPrintBox4GL.msk1.Text
                                        Else
                                            sTxt &= "-"
                                        End If
                                    Else
                                        sTxt = ""
                                    End If

                                Else
                                    Try
                                        sTxt = ShowReportLabels(sFieldName, 1, 3)
                                        If sTxt Is Nothing Then sTxt = String.Empty
                                    Catch exc As Exception
                                        sTxt = ""
                                    End Try

                                End If
                        End Select
                        ' CheckForQuote is applied before the text is wrapped in single quotes, so
                        ' the value is embedded as a Crystal string literal.
                        If sTxt.Length > 0 Then formula.Text = "'" & F.CheckForQuote(sTxt) & "'"
                    Else
                        ' C_Add_Title is always written from txt2, even when txt2 is empty. Other
                        ' fields starting with "Co" get their values through SendValues with
                        ' report type 3.
                        If sFieldName = "C_Add_Title" Then
                            sTxt = frmPrintBox4GL.txt2.Text
                            formula.Text = "'" & F.CheckForQuote(sTxt) & "'"
                        Else
                            If Left$(sFieldName, 2) = "Co" Then
                                SendValues(formula, 3)
                            End If
                        End If
                    End If
                Next formula
            Catch ex As Exception
            End Try

            Try
                ' Each data-source step sits in its own Try. A failing query leaves that table
                ' absent from the dataset without stopping the other steps, and Finally drops the
                ' local reference.
                sSQLLY = "Select * From MLG001"
                dRptTable = BLLDF.ExecuteDataTable(1, sSQLLY)
                dRptTable.TableName = "MLG001"
                ' Merge with preserveChanges True and MissingSchemaAction.Ignore keeps only the
                ' tables and columns GLXSD already defines. Setting TableName before each merge is
                ' what routes the rows to the right schema table.
                GenLedgerXSD.Merge(dRptTable, True, MissingSchemaAction.Ignore)

            Catch exc As Exception
            Finally
                dRptTable = Nothing
            End Try

            'Set data sources for tables and sub-reports
            If bAcc Then
                Try
                    dRptTable = New DataTable
                    If g_nDatabaseType = 1 Then
                        ' On type 1 the cost-sharing details are re-queried from the SQL text
                        ' saved in sSqlCostSharing, since no stored table holds them.
                        sSQLLY = sSqlCostSharing
                        dRptTable = BLLDF.ExecuteDataTable(1, sSQLLY)
                    Else
                        sSQLLY = "Select * from " & sTempCCCO1 & ""
                        dRptTable = BLLDF.ExecuteDataTable(1, sSQLLY)

                    End If
                    dRptTable.TableName = "TempCCCO1"
                    GenLedgerXSD.Merge(dRptTable, True, MissingSchemaAction.Ignore)

                Catch exc As Exception
                Finally
                    dRptTable = Nothing
                End Try

                Try
                    dRptTable = New DataTable
                    If g_nDatabaseType = 1 Then
                        ' This relies on sSqlString still holding the "Select * From <cost-sharing
                        ' table> Order By Code" text set earlier. Any new assignment to sSqlString
                        ' in between would bind the wrong data.
                        sSQLLY = sSqlString
                        dRptTable = BLLDF.ExecuteDataTable(1, sSQLLY)
                    Else
                        sSQLLY = "Select * from " & sTempCostSharing & ""
                        dRptTable = BLLDF.ExecuteDataTable(1, sSQLLY)

                    End If
                    dRptTable.TableName = "TempCostSharing"
                    GenLedgerXSD.Merge(dRptTable, True, MissingSchemaAction.Ignore)

                Catch exc As Exception
                Finally
                    dRptTable = Nothing
                End Try
            Else

                Try
                    ' With chk3 checked, ledger rows with Bkgvouchseq 1 or 2 that have neither a
                    ' debit nor a credit get BkgamountDebit set to 1. On type 1 this applies to
                    ' every account in the per-user table.
                    If frmPrintBox4GL.chk3.Checked = True Then
                        sSQLLY = "SELECT Chanum, ChaFCCode from MLG001;"
                        dTempView = BLLDF.ExecuteDataTable(1, sSQLLY)

                        If g_nDatabaseType = 1 Then
                            sSQLLY = "UPDATE " & sNameTable & " SET " & sNameTable & ".BkgamountDebit = 1 "
                            sSQLLY &= "WHERE ((" & sNameTable & ".Bkgvouchseq = 1) AND (" & sNameTable & ".BkgamountDebit is NULL OR " & sNameTable & ".BkgamountDebit = 0) "
                            sSQLLY &= "AND (" & sNameTable & ".BkgamountCredit is NULL OR " & sNameTable & ".BkgamountCredit = 0)) "
                            BLLDF.ExecuteSQL(1, sSQLLY)

                            sSQLLY = "UPDATE " & sNameTable & " SET " & sNameTable & ".BkgamountDebit = 1 "
                            sSQLLY &= "WHERE ((" & sNameTable & ".Bkgvouchseq = 2) AND (" & sNameTable & ".BkgamountDebit is NULL OR " & sNameTable & ".BkgamountDebit = 0) "
                            sSQLLY &= "AND (" & sNameTable & ".BkgamountCredit is NULL OR " & sNameTable & ".BkgamountCredit = 0)) "
                            BLLDF.ExecuteSQL(1, sSQLLY)
                        Else

                            ' On the other database the same update is done per account. Each
                            ' account from TempLedger1 is looked up in MLG001 and updated only
                            ' when its ChaFCCode is non-empty. Apostrophes in account numbers are
                            ' doubled for both the DataTable filter and the SQL.
                            sAccountCreditBefore = ""
                            sCurrency = ""

                            Try
                                sSQLTmpLedger = "SELECT * from TempLedger1"
                                TempView = BLLDF.ExecuteDataTable(1, sSQLTmpLedger).DefaultView
                                If TempView.Count <> 0 Then
                                    If TempView.Count <> 0 Then
                                        For nIndex = 0 To TempView.Count - 1
                                            With TempView.Item(nIndex)
                                                sAccountCreditBefore = .Item("Chanum").ToString
                                            End With
                                            drFactoring = dTempView.Select("Chanum = " & "'" & Replace(sAccountCreditBefore, "'", "''") & "'")
                                            If drFactoring.Length > 0 Then
                                                Try
                                                    sCurrency = drFactoring(j).Item("ChaFCCode").ToString
                                                Catch exc As Exception
                                                End Try
                                                If sCurrency.Length > 0 Then
                                                    sSQLTmpLedger = "UPDATE TempLedger SET TempLedger.BkgamountDebit = 1 "
                                                    sSQLTmpLedger &= "WHERE ((TempLedger.Bkgacctnum = " & "'" & Replace(sAccountCreditBefore, "'", "''") & "'" & ") AND (TempLedger.Bkgvouchseq = 1) AND (TempLedger.BkgamountDebit is NULL OR TempLedger.BkgamountDebit = 0) "
                                                    sSQLTmpLedger &= "AND (TempLedger.BkgamountCredit is NULL OR TempLedger.BkgamountCredit = 0))  "
                                                    BLLDF.ExecuteSQL(1, sSQLTmpLedger)

                                                    sSQLTmpLedger = "UPDATE TempLedger SET TempLedger.BkgamountDebit = 1 "
                                                    sSQLTmpLedger &= "WHERE ((TempLedger.Bkgacctnum = " & "'" & Replace(sAccountCreditBefore, "'", "''") & "'" & ") AND (TempLedger.Bkgvouchseq = 2) AND (TempLedger.BkgamountDebit is NULL OR TempLedger.BkgamountDebit = 0) "
                                                    sSQLTmpLedger &= "AND (TempLedger.BkgamountCredit is NULL OR TempLedger.BkgamountCredit = 0))  "
                                                    BLLDF.ExecuteSQL(1, sSQLTmpLedger)
                                                End If
                                            End If
                                        Next
                                    End If
                                End If
                            Catch ex As Exception

                            End Try

                        End If
                    End If
                Catch ex As Exception
                End Try

                Try
                    dRptTable = New DataTable
                    If g_nDatabaseType = 1 Then
                        ' Ledger rows come from the per-user table on type 1 and from the fixed
                        ' TempLedger table otherwise. Both are named TempLedger in the dataset,
                        ' which is the table the sort field below refers to.
                        sSQLLY = "Select * from " & sNameTable & ""
                        dRptTable = BLLDF.ExecuteDataTable(1, sSQLLY)
                    Else
                        sSQLLY = "Select * from TempLedger"
                        dRptTable = BLLDF.ExecuteDataTable(1, sSQLLY)
                    End If
                    dRptTable.TableName = "TempLedger"
                    GenLedgerXSD.Merge(dRptTable, True, MissingSchemaAction.Ignore)

                Catch exc As Exception
                Finally
                    dRptTable = Nothing
                End Try

                Try
                    dRptTable = New DataTable
                    If g_nDatabaseType = 1 Then
                        ' sRestSQL is the TempLedger1 query text kept from the table-creation
                        ' step.
                        sSQLLY = sRestSQL
                        dRptTable = BLLDF.ExecuteDataTable(1, sSQLLY)
                    Else
                        sSQLLY = "Select * from TempLedger1"
                        dRptTable = BLLDF.ExecuteDataTable(1, sSQLLY)
                    End If
                    dRptTable.TableName = "TempLedger1"
                    GenLedgerXSD.Merge(dRptTable, True, MissingSchemaAction.Ignore)

                Catch exc As Exception
                Finally
                    dRptTable = Nothing
                End Try

                Try
                    dRptTable = New DataTable
                    ' This mirrors the start-balance branching above. The chk7 branch re-executes
                    ' sSQLTmpLedger, which on type 1 must still hold the GetTempBalance1SQL text
                    ' from that step.
                    If g_nDatabaseType = 1 Then
                        If frmPrintBox4GL.chk1.Checked = False Then
                            If frmPrintBox4GL.chk1.Checked = False Then
                                If frmPrintBox4GL.chk7.Checked = False Then
                                    sSQLLY = "Select * from " & sTempStartBalance1 & ""
                                    dRptTable = BLLDF.ExecuteDataTable(1, sSQLLY)
                                Else
                                    sSQLLY = sSQLTmpLedger
                                    dRptTable = BLLDF.ExecuteDataTable(1, sSQLLY)
                                End If
                            Else
                                sSQLLY = sSQLTmpLedger
                                dRptTable = BLLDF.ExecuteDataTable(1, sSQLLY)
                            End If
                        Else
                            sSQLLY = "Select * from " & sTempStartBalance1 & ""
                            dRptTable = BLLDF.ExecuteDataTable(1, sSQLLY)
                        End If

                    Else
                        sSQLLY = "Select * from " & sTempStartBalance1 & ""
                        dRptTable = BLLDF.ExecuteDataTable(1, sSQLLY)
                    End If
                    dRptTable.TableName = "TempStartBalance1"
                    GenLedgerXSD.Merge(dRptTable, True, MissingSchemaAction.Ignore)

                Catch exc As Exception
                Finally
                    dRptTable = Nothing
                End Try

            End If

            Try
                ' Binding errors are swallowed. The main report and, for cost sharing, the
                ' CostSharing sub-report share the same dataset.
                crxReportDocument.SetDataSource(GenLedgerXSD)
                If bAcc Then
                    crxReportDocument.Subreports("CostSharing").SetDataSource(GenLedgerXSD)
                End If

            Catch exc As Exception

            End Try

            If Not bAcc Then
                ' For the ledger template, the sort field at index 1 is set to the entry date in
                ' ascending order.
                crxReportDocument.DataDefinition.SortFields(1).Field = crxReportDocument.Database.Tables("TempLedger").Fields("Bkgentrydate")

                crxReportDocument.DataDefinition.SortFields(1).SortDirection = SortDirection.AscendingOrder

                ' With chk5 checked every TempLedger row is shown; otherwise the record selection
                ' formula drops rows whose account number is null.
                If frmPrintBox4GL.chk5.Checked = True Then
                    crxReportDocument.RecordSelectionFormula = ""
                Else
                    crxReportDocument.RecordSelectionFormula = "not isnull({TempLedger.Bkgacctnum})"
                End If
            End If

            Try
                If bPreview = 1 Then
                    ' The preview is modal, and the form is disposed once it is closed.
                    frmPreview.crview.ReportSource = crxReportDocument
                    frmPreview.ShowDialog()
                    frmPreview.Dispose()

                ElseIf bPreview = 2 Then
                    crxReportDocument.PrintToPrinter(1, False, 0, 0)
                ElseIf bPreview = 3 Then 'Export file
                    ' nExport maps 0 to PDF, 1 to .xls, 2 to .doc, 3 to .rtf, 4 to HTML 3.2 and 5
                    ' to HTML 4.0, both HTML formats using ".html". Any other value leaves
                    ' sExportFile empty.
                    Select Case nExport
                        Case 0
                            nExportType = ExportFormatType.PortableDocFormat
                            sExportFile = sExFile & ".pdf"
                        Case 1
                            nExportType = ExportFormatType.Excel
                            sExportFile = sExFile & ".xls"
                        Case 2
                            nExportType = ExportFormatType.WordForWindows
                            sExportFile = sExFile & ".doc"
                        Case 3
                            nExportType = ExportFormatType.RichText
                            sExportFile = sExFile & ".rtf"
                        Case 4
                            nExportType = ExportFormatType.HTML32
                            sExportFile = sExFile & ".html"
                        Case 5
                            nExportType = ExportFormatType.HTML40
                            sExportFile = sExFile & ".html"
                    End Select

                    Try
                        frmPrintBox4GL.lblTemplate.Text = sExportFile
                    Catch ex As Exception

                    End Try

                    crxReportDocument.ExportToDisk(nExportType, sExportFile)
                    ' Opens the exported file with the program associated with its extension.
                    System.Diagnostics.Process.Start(sExportFile)

                ElseIf bPreview = 4 Then
                    Dim printDialog As PrintDialog = New PrintDialog
                    printDialog.Document = New System.Drawing.Printing.PrintDocument
                    ' Printer name, copies, collation and page range are taken from the dialog.
                    ' Cancelling prints nothing, and the dialog is disposed either way.
                    If printDialog.ShowDialog() = DialogResult.OK Then
                        'Set all needed options such as paper size, printer name etc.
                        crxReportDocument.PrintOptions.PrinterName = printDialog.PrinterSettings.PrinterName
                        crxReportDocument.PrintToPrinter(printDialog.PrinterSettings.Copies, printDialog.PrinterSettings.Collate, printDialog.PrinterSettings.FromPage, printDialog.PrinterSettings.ToPage)
                    End If
                    printDialog.Dispose()
                End If
            Catch exc As Exception

                ' Any output failure shows message 339 and leaves the method; the Finally block
                ' below still runs before the exit.
                MsgBox(g_Messages.ShowMessage(339), MsgBoxStyle.Information, globalvars.APP_NET_TITLE)
                Exit Sub
            Finally
                ' Type-1 temporary tables are dropped one by one, each in its own Try, so a
                ' missing table does not stop the rest. This includes the empty cost-sharing name
                ' when bAcc is False.
                If g_nDatabaseType = 1 Then
                    Try
                        sSqlString = "DROP TABLE [" & sTempStartBalance1 & "]"
                        BLLDF.ExecuteSQL(1, sSqlString)
                    Catch exc As Exception

                    End Try
                    Try
                        sSqlString = "DROP TABLE [" & sNameTable & "]"
                        BLLDF.ExecuteSQL(1, sSqlString)
                    Catch exc As Exception

                    End Try
                    Try
                        sSqlString = "DROP TABLE [" & sTempCostSharing & "]"
                        BLLDF.ExecuteSQL(1, sSqlString)
                    Catch exc As Exception

                    End Try
                End If
                ' The report document is closed and disposed here, so it must not be used after
                ' this block.
                crxReportDocument.Close()
                crxReportDocument.Dispose()
                crxReportDocument = Nothing
                ' Removes the temporary tables registered under the company number followed by
                ' nTempType; for example, company 12 gives "127".
                g_DataFunctionsDB.DeleteTempTables(globalvars.g_lCompanyNr.ToString & nTempType)

                ' sNameTable is removed again through DeleteTable; on type 1 it may already have
                ' been dropped above.
                Call BLLDF.DeleteTable(1, sNameTable)

            End Try

            crxReportDocument = Nothing
        End If
    End Sub

#End Region
End Module
