' Turns Kind 4 Chart of Accounts rows of one category into rows of the cost-statement matrix
' tables, and splits each pre-cost-center account's turnover over the accounts it shares costs
' with. LoadGridTablePreCC_2 reads the accounts and writes per-account rows through BLLDF.AddData.
' It then fills share texts and column totals through BLLDF.UpdateData, and the share updates rely
' on the sDBMatrixCalc row added earlier for the same account. GetValue and GetValuePercent read
' numbers back out of grid cell texts, and IsPreCC reports an account's preCC flag. The methods
' share the form fields nStart, nEnd, nRecordEndCount, arrField and arrWhere, and failures end in
' empty Catch blocks.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic
Imports VB = Microsoft.VisualBasic
Imports inntact
Imports System.Data
Imports System.Data.OleDb
Imports Microsoft.Office
Partial Public Class frmCostStatementMatrix
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads one list of accounts of category nWhatType. nWhatList 1 takes accounts with PreCC 0
    ''' and processes only rows nStartCount to nEndCount - 1. Any other value takes accounts with
    ''' PreCC set, processes all of them, and keeps the caller's range for the closing sum step,
    ''' which runs only when nWhatList is 0. With the default range of 0 to 0 and nWhatList 1, no
    ''' row is processed.
    ''' </summary>
    Private Sub LoadGridTablePreCC_2(ByVal nWhatList As Short, ByVal nWhatType As Short, Optional ByVal nStartCount As Integer = 0, Optional ByVal nEndCount As Integer = 0, Optional ByVal nPageCount As Integer = 0)
        Dim uField As quanoNex.CreateutField
        Dim DataView_Temp As DataView = New DataView
        Dim DataView_CostShares As DataView = New DataView
        Dim nCount As Short
        Dim vItem(5) As String
        Dim sSQL As String
        Dim cCostShares As DataGridViewCellStyle = New DataGridViewCellStyle
        Dim bCalcMethod As Boolean = False
        Dim sPrevCodeLevel0 As String
        Dim sCode As String
        Dim sNewLine As String
        Dim sNewLineDesc As String
        Dim Data_2 As Double
        Dim Data_percent As Double
        Dim Data_Amount As Double
        Dim Data_Share As Double
        Dim Data_PercentageKorr As Double
        ' Running total of the shares sent to targets whose level code is "4"; it is reset for
        ' each account.
        Dim Data_Level4 As Double
        Dim Data_Total As Double
        ' The current account's own turnover, rounded to two decimals; this is the amount split
        ' over its sharing targets.
        Dim Data_Basis_Total As Double
        ' Under the calculation method, the sum of the eligible targets' turnovers, used as the
        ' denominator of every share.
        Dim Data_Basis As Double
        Dim DataView_SubShares As DataView = New DataView
        Dim nSubShare As Integer
        Dim n As Short
        Dim d As Short
        Dim sCodeNr As String
        Dim sCodeNrLevel As String
        Dim uFieldCalc As quanoNex.CreateutField
        Dim uFieldAmount As quanoNex.CreateutField
        Dim uFieldShare As quanoNex.CreateutField
        Dim nSub As Integer
        Dim sDescription As String
        Dim sCostSharePercent As String
        Dim sMatrixDesc As String
        Dim dPercent As Double
        Dim dTurnover As Double
        Dim dAmount As Double
        Dim dShareCC As Double
        Dim DataView_SumMatrix As DataView
        Dim sTKZ As String
        Dim nSumLine As Integer
        Dim i As Integer
        Dim sCCCode As String
        Dim uFieldSum As quanoNex.CreateutField
        Dim sSum As String
        Dim sCurrentColumn As String
        Dim nSubColumn As Integer
        Dim ex As Exception
        Dim exCostShares As Exception
        Dim exCalc As Exception
        Dim exLoad As Exception
        Dim sSort As Short
        Dim nWhere As Short
        ' The caller's page range, saved before nStartCount and nEndCount are widened to the whole
        ' list; the sum step indexes the category 3 accounts with it. Both stay 0 when the first
        ' query returns no rows, so the sum loop then runs zero times.
        Dim nSaveStart As Short
        Dim nSaveEnd As Short

        Try

            ' The two SQL texts in each case select the same columns with the same filter.
            ' g_nDatabaseType 1 gets dbo-qualified names, and any other value gets the fully
            ' bracketed form with a trailing semicolon. nWhatType is concatenated into the text as
            ' a number.
            If nWhatList = 1 Then
                If g_nDatabaseType = 1 Then
                    sSQL = "SELECT Nr, Code, Description, preCC, ReportDesc, CalcMethod FROM dbo.[Chart of Accounts] Where (((Category) = " & nWhatType & ") AND ((Kind) = 4) And ((PreCC) = 0)) ORDER BY Code"
                Else
                    sSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].preCC, [Chart of Accounts].ReportDesc, [Chart of Accounts].CalcMethod From [Chart of Accounts] Where ((([Chart of Accounts].Category) = " & Format(nWhatType) & ") And (([Chart of Accounts].Kind) = 4) And (([Chart of Accounts].PreCC) = 0)) ORDER BY [Chart of Accounts].Code;"
                End If
            Else
                If g_nDatabaseType = 1 Then
                    sSQL = "SELECT Nr, Code, Description, preCC, ReportDesc, CalcMethod FROM dbo.[Chart of Accounts] Where (((Category) = " & nWhatType & ") AND ((Kind) = 4) And ((PreCC) <> 0)) ORDER BY Code"
                Else
                    sSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].preCC, [Chart of Accounts].ReportDesc, [Chart of Accounts].CalcMethod From [Chart of Accounts] Where ((([Chart of Accounts].Category) = " & Format(nWhatType) & ") And (([Chart of Accounts].Kind) = 4) And (([Chart of Accounts].PreCC) <>0)) ORDER BY [Chart of Accounts].Code;"
                End If
            End If
            DataView_Temp = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If DataView_Temp.Count > 0 Then
                sSort = 1
                nCount = 0
                ' nEnd becomes the smaller of the row count and the larger of nRowCountGrid and
                ' nCountVariable. For example, 50 rows with nRowCountGrid 30 and nCountVariable 20
                ' give nEnd 30.
                nStart = 0
                If nRowCountGrid > nCountVariable Then
                    If DataView_Temp.Count > nRowCountGrid Then
                        nEnd = nRowCountGrid
                    Else
                        nEnd = DataView_Temp.Count
                    End If
                Else
                    If DataView_Temp.Count > nCountVariable Then
                        nEnd = nCountVariable
                    Else
                        nEnd = DataView_Temp.Count
                    End If
                End If
                If nWhatList = 1 Then
                Else
                    ' CShort raises an OverflowException above 32767, and the outer Catch then
                    ' ends the method without writing anything further.
                    nSaveStart = CShort(nStartCount)
                    nSaveEnd = CShort(nEndCount)
                    nStartCount = 0
                    nEndCount = DataView_Temp.Count
                End If
                Data_Total = 0
                ' For list 1 the loop indexes the view directly, so an nEndCount beyond its row
                ' count raises on the first missing row and the outer Catch stops the rest of the
                ' page.
                For nCount = CShort(nStartCount) To nEndCount - 1
                    ' Both branches yield the same text: ReportDesc when it is not empty,
                    ' otherwise Description.
                    If CBool(DataView_Temp.Item(nCount).Item("preCC")) Then
                        If DataView_Temp.Item(nCount).Item("ReportDesc").ToString <> "" Then
                            vItem(1) = Format(DataView_Temp.Item(nCount).Item("ReportDesc").ToString, "{0}")
                            sDescription = Format(DataView_Temp.Item(nCount).Item("ReportDesc").ToString, "{0}")
                        Else
                            vItem(1) = Format(DataView_Temp.Item(nCount).Item("Description").ToString, "{0}")
                            sDescription = Format(DataView_Temp.Item(nCount).Item("Description").ToString, "{0}")
                        End If
                    Else
                        If DataView_Temp.Item(nCount).Item("ReportDesc").ToString <> "" Then
                            vItem(1) = Format(DataView_Temp.Item(nCount).Item("ReportDesc").ToString, "{0}")
                        Else
                            vItem(1) = Format(DataView_Temp.Item(nCount).Item("Description").ToString, "{0}")
                        End If
                        sDescription = vItem(1).ToString
                    End If

                    sCodeNr = Format(DataView_Temp.Item(nCount).Item("Nr").ToString, "{0}")
                    vItem(0) = Format(DataView_Temp.Item(nCount).Item("Code").ToString, "{0}")
                    sPrevCodeLevel0 = Format(DataView_Temp.Item(nCount).Item("Code").ToString, "{0}")
                    ' Under Option Strict Off the field is converted implicitly; a DBNull here
                    ' raises and ends the method through the outer Catch.
                    bCalcMethod = DataView_Temp.Item(nCount).Item("CalcMethod")
                    Data_Basis_Total = GetTurnOver(vItem(0).ToString)
                    ' Formatting with "Standard" and assigning the result back to a Double rounds
                    ' the turnover to two decimals, e.g. 1234.567 becomes 1234.57.
                    Data_Basis_Total = Format(Data_Basis_Total, "Standard")
                    ' List 1 writes one sDBMatrixSub row per account, and nRecordEndCount
                    ' remembers where this page ended.
                    If nWhatList = 1 Then
                        sNewLine = vItem(0).ToString & " - " & vItem(1).ToString & " / " & Data_Basis_Total
                        sNewLineDesc = vItem(0).ToString & " - " & vItem(1).ToString & " /"
                        uField = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                        sMatrixDesc = F.Left(sDescription, 10)
                        uField.SetSQLFields("MatrixCode", vItem(0).ToString, 1)
                        uField.SetSQLFields("MatrixDesc", sMatrixDesc, 1)
                        uField.SetSQLFields("MatrixAmount", Data_Basis_Total, 0)
                        arrField = uField.GetSQLFields
                        BLLDF.AddData(1, arrField, sDBMatrixSub)

                        nRecordEndCount = nEndCount
                    Else
                        arrField = Nothing
                        ' Seeds one sDBMatrixCalc row per account, keyed by its code in CCShares,
                        ' with all twelve CalcValue fields empty. The share updates below find
                        ' this row through that key, so it must be added before them.
                        uFieldCalc = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                        uFieldCalc.SetSQLFields("CCShares", sPrevCodeLevel0, 1)
                        uFieldCalc.SetSQLFields("CalcValue1", "", 1)
                        uFieldCalc.SetSQLFields("CalcValue2", "", 1)
                        uFieldCalc.SetSQLFields("CalcValue3", "", 1)
                        uFieldCalc.SetSQLFields("CalcValue4", "", 1)
                        uFieldCalc.SetSQLFields("CalcValue5", "", 1)
                        uFieldCalc.SetSQLFields("CalcValue6", "", 1)
                        uFieldCalc.SetSQLFields("CalcValue7", "", 1)
                        uFieldCalc.SetSQLFields("CalcValue8", "", 1)
                        uFieldCalc.SetSQLFields("CalcValue9", "", 1)
                        uFieldCalc.SetSQLFields("CalcValue10", "", 1)
                        uFieldCalc.SetSQLFields("CalcValue11", "", 1)
                        uFieldCalc.SetSQLFields("CalcValue12", "", 1)
                        arrField = uFieldCalc.GetSQLFields
                        BLLDF.AddData(1, arrField, sDBMatrixCalc)

                        sNewLine = vItem(0).ToString & " - " & vItem(1).ToString
                        ' Failures while splitting this account's costs are swallowed here, so the
                        ' loop goes on with the next account.
                        Try
                            Data_Total = Data_Total + Data_Basis_Total
                            Data_Level4 = 0
                            arrField = Nothing
                            uFieldAmount = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                            uFieldAmount.SetSQLFields("COCode", vItem(0).ToString, 1)
                            uFieldAmount.SetSQLFields("CODesc", sDescription, 1)
                            uFieldAmount.SetSQLFields("AmountPerCO", Data_Basis_Total, 0)
                            arrField = uFieldAmount.GetSQLFields
                            ' One sDBMatrixAmount row carries the account's code, its description
                            ' and its unsplit turnover.
                            BLLDF.AddData(1, arrField, sDBMatrixAmount)

                            ' CostSharing rows whose CodeNrLink is this account's Nr are the
                            ' targets its turnover is split over. An account without such rows
                            ' gets only the seeded calc row and the amount row.
                            sSQL = "SELECT * FROM CostSharing WHERE ((CodeNrLink) = " & Val(sCodeNr) & ") ORDER BY CodeNr;"
                            DataView_CostShares = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                            If Not DataView_CostShares.Count = 0 Then
                                ' First pass for the calculation method: adds up the turnovers of
                                ' targets whose level code is not "4" and that are not
                                ' pre-cost-center accounts. The second loop applies the same two
                                ' tests before writing a share.
                                If bCalcMethod = True Then
                                    Data_Basis = 0
                                    For n = 0 To DataView_CostShares.Count - 1
                                        nSubShare = Format(DataView_CostShares.Item(n).Item("CodeNr").ToString, "{0}")
                                        ' ReturnCode is called with 2 to get the target's level
                                        ' code and with 0 to get its account code, whose turnover
                                        ' feeds the sum.
                                        sCodeNrLevel = ReturnCode(nSubShare, 2)
                                        If sCodeNrLevel <> "4" Then
                                            If ReturnCodePreCC(nSubShare, 0) = False Then
                                                sCode = ReturnCode(nSubShare, 0)
                                                Data_Basis = Data_Basis + GetTurnOver(sCode)
                                            End If
                                        End If
                                    Next n
                                End If
                                ' Second pass over the same targets; it computes each eligible
                                ' target's share and writes it into the account's calc row.
                                For d = 0 To DataView_CostShares.Count - 1
                                    nSubShare = Format(DataView_CostShares.Item(d).Item("CodeNr").ToString, "{0}")
                                    ' Targets flagged as pre-cost-center are skipped entirely in
                                    ' this loop.
                                    If ReturnCodePreCC(nSubShare, 0) = False Then
                                        sCodeNrLevel = ReturnCode(nSubShare, 2)
                                        If sCodeNrLevel <> "4" Then
                                            If bCalcMethod = True Then
                                                nSub = CInt(sCodeNr)
                                                sCode = ReturnCode(nSubShare, 0)

                                                Data_2 = GetTurnOver(sCode)

                                                ' Guards the division: when either turnover is zero,
                                                ' the share and the percentage are 0. For example,
                                                ' an account turnover of 1000 with targets of 300
                                                ' and 700 gives Data_Basis 1000, so the first target
                                                ' gets 30 percent and an amount of 300.
                                                If Data_2 <> 0 And Data_Basis <> 0 Then
                                                    Data_PercentageKorr = Data_2 / Data_Basis * 100
                                                    Data_Amount = Data_2 / Data_Basis * Data_Basis_Total
                                                Else
                                                    Data_Amount = 0
                                                    Data_PercentageKorr = 0
                                                End If
                                                Data_Share = Format(Data_Amount, "Standard")
                                                Data_PercentageKorr = Format(Data_PercentageKorr, "Standard")

                                                ' Only the second assignment reaches the update. The
                                                ' stored text is an asterisk, the amount, a space,
                                                ' the percentage and a percent sign, with the
                                                ' Doubles concatenated as plain numbers, e.g. "*300
                                                ' 30%".
                                                sNewLine = "*" & Data_Share & " (" & Data_PercentageKorr & "%)"

                                                sCostSharePercent = nSubShare.ToString

                                                sNewLine = "*" & Data_Share & " " & Data_PercentageKorr & "%"

                                            Else
                                                ' Fixed-percentage method: the amount is the
                                                ' account's turnover times whatever
                                                ' g_DataFunctions.GetValue returns for the text of
                                                ' the stored percentage divided by 100. If that is
                                                ' 0.25 and the turnover is 1000, the text becomes
                                                ' "250 25%" without an asterisk.
                                                sCode = ReturnCode(nSubShare, 0)
                                                Data_Basis = GetTurnOver(sCode)
                                                nSub = CInt(sCodeNr)
                                                ' nSub is this account's Nr, so ReturnCSPercent
                                                ' receives both the target and the source account.
                                                Data_percent = ReturnCSPercent(nSubShare, nSub, 0)
                                                Data_2 = g_DataFunctions.GetValue(CStr(Data_percent / 100), False)
                                                Data_Amount = Data_Basis_Total * Data_2
                                                Data_Share = Format(Data_Amount, "Standard")
                                                sNewLine = Data_Share & " (" & Data_percent & "%)"
                                                sCostSharePercent = nSubShare.ToString

                                                sNewLine = Data_Share & " " & Data_percent & "%"
                                            End If
                                            ' The calc row is updated only when this target also
                                            ' has CostSharing rows of its own under CodeNr.
                                            sSQL = "SELECT * FROM CostSharing WHERE ((CodeNr) = " & nSubShare & ") ORDER BY CodeNr;"
                                            DataView_SubShares = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                                            If Not DataView_SubShares.Count = 0 Then
                                                arrField = Nothing
                                                uFieldShare = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                                ' ReturnSub of the target's code picks the column: 0
                                                ' to 10 map to CalcValue1 to CalcValue11. Any other
                                                ' value leaves the field list empty, and no case
                                                ' writes CalcValue12.
                                                nSubColumn = ReturnSub(sCode)
                                                Select Case nSubColumn
                                                    Case 0
                                                        uFieldShare.SetSQLFields("CalcValue1", sNewLine, 1)
                                                    Case 1
                                                        uFieldShare.SetSQLFields("CalcValue2", sNewLine, 1)
                                                    Case 2
                                                        uFieldShare.SetSQLFields("CalcValue3", sNewLine, 1)
                                                    Case 3
                                                        uFieldShare.SetSQLFields("CalcValue4", sNewLine, 1)
                                                    Case 4
                                                        uFieldShare.SetSQLFields("CalcValue5", sNewLine, 1)
                                                    Case 5
                                                        uFieldShare.SetSQLFields("CalcValue6", sNewLine, 1)
                                                    Case 6
                                                        uFieldShare.SetSQLFields("CalcValue7", sNewLine, 1)
                                                    Case 7
                                                        uFieldShare.SetSQLFields("CalcValue8", sNewLine, 1)
                                                    Case 8
                                                        uFieldShare.SetSQLFields("CalcValue9", sNewLine, 1)
                                                    Case 9
                                                        uFieldShare.SetSQLFields("CalcValue10", sNewLine, 1)
                                                    Case 10
                                                        uFieldShare.SetSQLFields("CalcValue11", sNewLine, 1)
                                                End Select
                                                arrField = uFieldShare.GetSQLFields
                                                ' arrWhere is rebuilt with a single condition each
                                                ' time. Doubling single quotes keeps the code valid
                                                ' inside the SQL string literal.
                                                arrWhere = Nothing
                                                sSort = 0
                                                ReDim Preserve arrWhere(sSort)
                                                arrWhere(sSort).Name = "CCShares"
                                                arrWhere(sSort).Value = " = '" & Replace(sPrevCodeLevel0, "'", "''") & "'"
                                                BLLDF.UpdateData(1, arrField, sDBMatrixCalc, arrWhere)
                                            End If
                                        Else
                                            ' Targets with level code "4" are not written; their
                                            ' amounts, computed the same two ways, only add to
                                            ' Data_Level4. Under the calculation method their
                                            ' share is taken against the first-pass Data_Basis,
                                            ' which left them out. An error here skips just that
                                            ' target.
                                            Try
                                                If bCalcMethod = True Then
                                                    nSub = CInt(sCodeNr)
                                                    sCode = ReturnCode(nSubShare, 0)
                                                    Data_2 = GetTurnOver(sCode)
                                                    If Data_2 <> 0 And Data_Basis <> 0 Then
                                                        Data_PercentageKorr = Data_2 / Data_Basis * 100
                                                        Data_Amount = Data_2 / Data_Basis * Data_Basis_Total
                                                    Else
                                                        Data_Amount = 0
                                                        Data_PercentageKorr = 0
                                                    End If
                                                    Data_Level4 = Data_Level4 + CDbl(Format(Data_Amount, "Standard"))
                                                    Data_PercentageKorr = Format(Data_PercentageKorr, "Standard")
                                                Else
                                                    sCode = ReturnCode(nSubShare, 0)
                                                    Data_Basis = GetTurnOver(sCode)
                                                    nSub = CInt(sCodeNr)
                                                    Data_percent = ReturnCSPercent(nSubShare, nSub, 0)
                                                    Data_2 = g_DataFunctions.GetValue(CStr(Data_percent / 100), False)
                                                    Data_Amount = Data_Basis_Total * Data_2
                                                    Data_Level4 = Data_Level4 + CDbl(Format(Data_Amount, "Standard"))
                                                End If
                                            Catch exCalc
                                            End Try
                                        End If
                                    Else

                                    End If
                                Next d
                            Else
                            End If
                        Catch exCostShares
                        End Try
                    End If
                Next nCount
            End If

            ' Sum step, only for list 0: it reuses nWhatType to select category 3 accounts with
            ' PreCC 0 and walks them over the saved page range.
            If nWhatList = 0 Then
                DataView_SumMatrix = New DataView
                nWhatType = 3

                If g_nDatabaseType = 1 Then
                    sSQL = "SELECT Nr, Code, Description, preCC, ReportDesc, CalcMethod FROM dbo.[Chart of Accounts] Where (((Category) = " & nWhatType & ") AND ((Kind) = 4) And ((PreCC) = 0)) ORDER BY Code"
                Else
                    sSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].preCC, [Chart of Accounts].ReportDesc, [Chart of Accounts].CalcMethod From [Chart of Accounts] Where ((([Chart of Accounts].Category) = " & Format(nWhatType) & ") And (([Chart of Accounts].Kind) = 4) And (([Chart of Accounts].PreCC) = 0)) ORDER BY [Chart of Accounts].Code;"
                End If
                DataView_SumMatrix = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                If DataView_SumMatrix.Count > 0 Then
                    ' The saved range indexes the view directly, so a range beyond the category 3
                    ' rows raises and the outer Catch ends the step.
                    For i = nSaveStart To nSaveEnd - 1
                        sCCCode = Format(DataView_SumMatrix.Item(i).Item("Nr").ToString, "{0}")
                        sTKZ = Format(DataView_SumMatrix.Item(i).Item("Code").ToString, "{0}")
                        dTurnover = GetTurnOver(sTKZ)
                        dTurnover = Format(dTurnover, "Standard")
                        dAmount = 0
                        dPercent = 0
                        ' Adds up the parsed amounts in the grid column named by the account's Nr
                        ' over every row but the last. A missing column raises outside the inner
                        ' Try, so the outer Catch ends the whole sum step.
                        For nSumLine = 0 To grd1.RowCount - 2
                            dShareCC = GetValue(grd1.Item(sCCCode, nSumLine).Value)
                            dAmount = dAmount + dShareCC
                            dPercent = dPercent + GetValuePercent(grd1.Item(sCCCode, nSumLine).Value)
                        Next nSumLine
                        ' The account's own turnover is added to the shares it received, which
                        ' gives the total written to the matrix.
                        dAmount = dAmount + dTurnover
                        sNewLine = Format(dAmount, "Standard")
                        Try
                            ' Every total goes to the sDBMatrix row whose CCCode is '30'.
                            ' ReturnSub of the account's code picks which of PercentAmount1 to
                            ' PercentAmount12 receives it, and a value outside 0 to 11 leaves the
                            ' field list empty. An update failure is swallowed and the loop moves
                            ' on to the next account.
                            sCurrentColumn = "30"
                            arrField = Nothing
                            uFieldSum = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                            sSum = Format(dAmount, "Standard")
                            nSubColumn = 0
                            nSubColumn = ReturnSub(sTKZ)
                            Select Case nSubColumn
                                Case 0
                                    uFieldSum.SetSQLFields("PercentAmount1", sSum, 1)
                                Case 1
                                    uFieldSum.SetSQLFields("PercentAmount2", sSum, 1)
                                Case 2
                                    uFieldSum.SetSQLFields("PercentAmount3", sSum, 1)
                                Case 3
                                    uFieldSum.SetSQLFields("PercentAmount4", sSum, 1)
                                Case 4
                                    uFieldSum.SetSQLFields("PercentAmount5", sSum, 1)
                                Case 5
                                    uFieldSum.SetSQLFields("PercentAmount6", sSum, 1)
                                Case 6
                                    uFieldSum.SetSQLFields("PercentAmount7", sSum, 1)
                                Case 7
                                    uFieldSum.SetSQLFields("PercentAmount8", sSum, 1)
                                Case 8
                                    uFieldSum.SetSQLFields("PercentAmount9", sSum, 1)
                                Case 9
                                    uFieldSum.SetSQLFields("PercentAmount10", sSum, 1)
                                Case 10
                                    uFieldSum.SetSQLFields("PercentAmount11", sSum, 1)
                                Case 11
                                    uFieldSum.SetSQLFields("PercentAmount12", sSum, 1)
                            End Select
                            arrField = uFieldSum.GetSQLFields
                            arrWhere = Nothing
                            nWhere = 0
                            ReDim Preserve arrWhere(nWhere)
                            arrWhere(nWhere).Name = "CCCode"
                            arrWhere(nWhere).Value = " = '" & sCurrentColumn & "'"
                            BLLDF.UpdateData(1, arrField, sDBMatrix, arrWhere)
                        Catch ex
                        End Try
                    Next i
                End If
            End If
        Catch exLoad
        End Try
    End Sub
    ''' <summary>
    ''' Reads the leading amount from a share text. The loop builds sValue with F.Left and stops
    ''' once its last character is "(" or i passes F.Length of the input. Mid then trims the ends,
    ''' and F.GVal converts what is left. Any exception, such as Mid receiving a negative length,
    ''' makes the function return 0.
    ''' </summary>
    Private Function GetValue(ByVal sWhat As String) As Double
        Dim dValue As Double
        Dim i As Short
        Dim sValue As String
        Dim sChar As String
        Dim sFirstChar As String

        Try
            i = 1
            Do
                sValue = F.Left(sWhat, i)
                sChar = F.Right(sValue, 1)
                If sChar = "(" Then
                    Exit Do
                End If
                i = i + 1
                If i > F.Length(sWhat) Then
                    Exit Do
                End If
            Loop
            sValue = Trim(sValue)
            sFirstChar = F.Left(sValue, 1)
            ' With a leading asterisk, start 2 and a length two shorter skip the asterisk and the
            ' last character; otherwise only the last character is cut.
            If sFirstChar = "*" Then
                sValue = Mid(sValue, 2, F.Length(sValue) - 2)
            Else
                sValue = Mid(sValue, 1, F.Length(sValue) - 1)
            End If
            sValue = Trim(sValue)
            dValue = F.GVal(sValue)

            GetValue = dValue
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Reads the percentage from a share text. The loop builds sValue with F.Right and stops once
    ''' its first character is "(" or i passes F.Length of the input. Mid then skips the first
    ''' character and cuts the last two, and F.GVal converts the rest. Any exception makes it return
    ''' 0.
    ''' </summary>
    Private Function GetValuePercent(ByVal sWhat As String) As Double
        Dim dValue As Double
        Dim i As Short
        Dim sValue As String
        Dim sChar As String

        Try
            i = 1
            Do
                sValue = F.Right(sWhat, i)
                sChar = F.Left(sValue, 1)
                If sChar = "(" Then
                    Exit Do
                End If
                i = i + 1
                If i > F.Length(sWhat) Then
                    Exit Do
                End If
            Loop
            sValue = Trim(sValue)
            sValue = Mid(sValue, 2, F.Length(sValue) - 3)
            sValue = Trim(sValue)
            dValue = F.GVal(sValue)

            GetValuePercent = dValue
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Looks up the preCC flag of the account whose Nr is the numeric value of sWhatNr; Val gives 0
    ''' for text that is not a number. The result is False unless the first returned row's flag is
    ''' True, so a missing account, a failed query or a DBNull flag all give False.
    ''' </summary>
    Private Function IsPreCC(ByVal sWhatNr As String) As Boolean
        Dim DataView_Temp As DataView = New DataView
        Dim sSQL As String

        Try
            If g_nDatabaseType = 1 Then
                sSQL = "SELECT preCC FROM dbo.[Chart of Accounts] Where ((Nr) = " & Val(sWhatNr) & ")ORDER BY Code"
            Else
                sSQL = "SELECT [Chart of Accounts].preCC From [Chart of Accounts] Where (([Chart of Accounts].Nr) = " & Format(Val(sWhatNr)) & ") ORDER BY [Chart of Accounts].Code;"
            End If
            DataView_Temp = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            IsPreCC = False
            If Not DataView_Temp.Count = 0 Then
                If DataView_Temp.Item(0).Item("preCC") = True Then
                    IsPreCC = True
                End If
            End If
        Catch ex As Exception
        End Try
    End Function

End Class
