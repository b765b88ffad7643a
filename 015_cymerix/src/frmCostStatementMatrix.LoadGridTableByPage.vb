' Builds the matrix tables for a cost statement from the Kind 4 accounts of the chart of accounts,
' one page of accounts at a time. With nWhatList 1, LoadGridTable_2 inserts each account's rounded
' turnover into the sDBMatrixSub table and writes the account's CO total into one of twelve paged
' ErtragCO columns. Otherwise it splits each account's turnover over its CostSharing links, and
' with nWhatList 0 it then totals grid columns into paged PercentAmount columns. ReturnSub reads
' back the positions of the codes in that same sDBMatrixSub table. GetTurnOverChild weights a
' linked account's turnover by its cost-sharing percentage.
Imports ADOX
Imports Excel = Microsoft.Office.Interop.Excel
Imports AdminFunctions
Imports Microsoft.VisualBasic.DateAndTime
Imports mivelor.DataAccess
Imports System.Runtime.InteropServices

Partial Public Class frmCostStatementMatrix
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Loads one page of accounts of category nWhatType, and nStartCount to nEndCount give the
    ''' index range for the paged paths. nPageCount (2 to 4) moves each index back to a column slot.
    ''' It also sets the form-level nStart, nEnd, nRecordEndCount, arrField and arrWhere. Any
    ''' failure that the inner Try blocks do not catch ends the method with a message box.
    ''' </summary>
    Private Sub LoadGridTable_2(nWhatList As Short, nWhatType As Short, Optional nStartCount As Integer = 0, Optional nEndCount As Integer = 0, Optional nPageCount As Integer = 0)
        Dim oRecord1 As New DataView
        Dim sSQL As String
        Dim j, t, ds As Short
        Dim arrCCGrd(5) As String
        Dim oStyle As New DataGridViewCellStyle
        Dim oRecordC1 As New DataView
        Dim nRecordEnd As Short = 5
        Dim oRecordC2, oRecordC3 As New DataView
        Dim oRecord2, oRecordTemp As New DataView
        Dim dTurnOver, dColTotal, dTempPercent, dTotalPercent, dTotalValue, dValue, dValuePercent As Double
        Dim bCalcMethod As Boolean
        Dim sCCNr As String
        Dim sPrevCC As String
        Dim nCC1 As Integer
        Dim s1 As String = String.Empty
        Dim s2 As String = String.Empty
        Dim s3 As String = String.Empty
        Dim srt1 As String = String.Empty
        Dim sSortOrder As String = String.Empty
        Dim nPageNr As Integer = 0
        Dim nCC As Short
        Dim nNr As Integer
        Dim sCode, sDesc, sTemp1 As String
        Try
            ' Every ErtragCode update in the nWhatList 1 loop filters on this one key, so each
            ' account on a page fills a different column of the same row.
            Dim nCheck As String = "30"
            ' nWhatList 1 lists every Kind 4 account of the category, and any other value keeps
            ' only those with PreCC = 0. The g_nDatabaseType 1 branch uses dbo-qualified names,
            ' while the other uses table-qualified bracketed names ending with a semicolon.
            If (nWhatList = 1) Then
                If g_nDatabaseType = 1 Then
                    sSQL = "SELECT Nr, Code, Description, preCC, ReportDesc, CalcMethod FROM dbo.[Chart of Accounts] Where (((Category) = " & nWhatType & ") AND ((Kind) = 4) ) " & _
                    "ORDER BY Code"
                Else
                    sSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].preCC, [Chart of Accounts].ReportDesc, [Chart of Accounts].CalcMethod " & _
  "From [Chart of Accounts] Where ((([Chart of Accounts].Category) = " & Format(nWhatType) & ") And (([Chart of Accounts].Kind) = 4) ) " & _
  "ORDER BY [Chart of Accounts].Code;"
                End If
            Else
                If g_nDatabaseType = 1 Then
                    sSQL = "SELECT Nr, Code, Description, preCC, ReportDesc, CalcMethod  FROM dbo.[Chart of Accounts] Where (((Category) = " & nWhatType & ") AND ((Kind) = 4) And ((PreCC) = 0)) " & _
                    "ORDER BY Code"
                Else
                    sSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].preCC, [Chart of Accounts].ReportDesc, [Chart of Accounts].CalcMethod " & _
  "From [Chart of Accounts] Where ((([Chart of Accounts].Category) = " & Format(nWhatType) & ") And (([Chart of Accounts].Kind) = 4) And (([Chart of Accounts].PreCC) = 0)) " & _
  "ORDER BY [Chart of Accounts].Code;"
                End If
            End If

            ' Rows are later read by position, so ORDER BY Code decides which account lands at
            ' which index and therefore on which page and column.
            oRecord1 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            If oRecord1.Count > 0 Then
                j = 1
                nCC = 0
                nStart = 0

                ' nEnd is the smaller of the account count and the larger of nRowCountGrid and
                ' nCountVariable. For example, nRowCountGrid 15, nCountVariable 10 and 40 accounts
                ' give 15, while only 8 accounts give 8.
                If (nRowCountGrid > nCountVariable) Then
                    If oRecord1.Count > nRowCountGrid Then
                        nEnd = nRowCountGrid
                    Else
                        nEnd = oRecord1.Count
                    End If
                ElseIf (oRecord1.Count > nCountVariable) Then
                    nEnd = nCountVariable
                Else
                    nEnd = oRecord1.Count
                End If
                ' t and ds keep the requested range for the nWhatList 0 totals further down. When
                ' no account is found they stay 0, and that later loop runs zero times.
                If nWhatList = 0 Then
                    t = nStartCount
                    ds = nEndCount
                End If
                If nWhatList = 1 Then
                    Dim tC As Short = nStartCount
                    ' Math.Min keeps the loop inside the view. For example, nStartCount 10 and
                    ' nEndCount 20 with 14 accounts visit indexes 10 to 13.
                    Dim mC As Short = Math.Min(nEndCount, oRecord1.Count) - 1

                    For nCC = tC To mC
                        ' Both branches pick ReportDesc when it is non-empty and Description
                        ' otherwise, whatever preCC holds.
                        If CBool(oRecord1(nCC)("preCC")) Then
                            If oRecord1(nCC)("ReportDesc").ToString <> "" Then
                                arrCCGrd(1) = Format(oRecord1(nCC)("ReportDesc").ToString, "{0}")
                            Else
                                arrCCGrd(1) = Format(oRecord1(nCC)("Description").ToString, "{0}")

                            End If
                        Else
                            If oRecord1(nCC)("ReportDesc").ToString <> "" Then
                                arrCCGrd(1) = Format(oRecord1(nCC)("ReportDesc").ToString, "{0}")
                            Else
                                arrCCGrd(1) = Format(oRecord1(nCC)("Description").ToString, "{0}")
                            End If

                        End If
                        sCode = Format(oRecord1(nCC)("Nr").ToString, "{0}")
                        arrCCGrd(0) = Format(oRecord1(nCC)("Code").ToString, "{0}")
                        sCCNr = Format(oRecord1(nCC)("Code").ToString, "{0}")
                        bCalcMethod = CBool(oRecord1(nCC)("CalcMethod"))

                        dTurnOver = GetTurnOver(arrCCGrd(0).ToString)
                        ' Format with "Standard" gives two-decimal text, and assigning it back to
                        ' the Double rounds the turnover. For example, 1234.567 becomes 1234.57.
                        dTurnOver = Format(dTurnOver, "Standard")
                        sDesc = arrCCGrd(0).ToString & " - " & arrCCGrd(1).ToString & " / " & dTurnOver

                        Dim cField As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                        Dim code As String = F.Left(arrCCGrd(1).ToString, 10)

                        cField.SetSQLFields("MatrixCode", arrCCGrd(0).ToString, 1)
                        cField.SetSQLFields("MatrixDesc", code, 1)
                        cField.SetSQLFields("MatrixAmount", dTurnOver, 0)
                        arrField = cField.GetSQLFields()
                        ' Adds one sDBMatrixSub row per account, carrying its code, a shortened
                        ' label and the rounded turnover. ReturnSub later searches these rows by
                        ' MatrixCode.
                        BLLDF.AddData(1, arrField, sDBMatrixSub)
                        arrField = Nothing


                        ' Each page after the first moves the index back by 10. For example,
                        ' nPageCount 2 and nCC 13 give nPageNr 3, which fills ErtragCO4. With
                        ' nPageCount 1 or any other value, the index is used unchanged.
                        nPageNr = nCC
                        If nPageCount = 2 Then
                            nPageNr = nCC - 10
                        ElseIf nPageCount = 3 Then
                            nPageNr = nCC - 20
                        ElseIf nPageCount = 4 Then
                            nPageNr = nCC - 30
                        End If


                        dTotalValue = 0.0
                        arrField = Nothing
                        Dim WeField As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                        dTotalValue = GetTotalCO(arrCCGrd(0).ToString)
                        sDesc = Format(dTotalValue, "Standard")

                        ' Only slots 0 to 11 name a column. Any other nPageNr sets no field before
                        ' the update runs.
                        Select Case nPageNr
                            Case 0 : WeField.SetSQLFields("ErtragCO1", sDesc, 1)
                            Case 1 : WeField.SetSQLFields("ErtragCO2", sDesc, 1)
                            Case 2 : WeField.SetSQLFields("ErtragCO3", sDesc, 1)
                            Case 3 : WeField.SetSQLFields("ErtragCO4", sDesc, 1)
                            Case 4 : WeField.SetSQLFields("ErtragCO5", sDesc, 1)
                            Case 5 : WeField.SetSQLFields("ErtragCO6", sDesc, 1)
                            Case 6 : WeField.SetSQLFields("ErtragCO7", sDesc, 1)
                            Case 7 : WeField.SetSQLFields("ErtragCO8", sDesc, 1)
                            Case 8 : WeField.SetSQLFields("ErtragCO9", sDesc, 1)
                            Case 9 : WeField.SetSQLFields("ErtragCO10", sDesc, 1)
                            Case 10 : WeField.SetSQLFields("ErtragCO11", sDesc, 1)
                            Case 11 : WeField.SetSQLFields("ErtragCO12", sDesc, 1)
                        End Select


                        arrField = WeField.GetSQLFields()

                        ' Rebuilds a one-element where list. j is reset to 0 here, so its earlier
                        ' value has no effect on the index.
                        arrWhere = Nothing
                        j = 0
                        ReDim Preserve arrWhere(j)
                        arrWhere(j).Name = "ErtragCode"
                        arrWhere(j).Value = " = '" & nCheck & "'"
                        BLLDF.UpdateData(1, arrField, sDBMatrixErtrag, arrWhere)

                        arrField = Nothing

                        ' Stores the requested end index in the form-level nRecordEndCount. The
                        ' value is the same on every pass.
                        nRecordEndCount = nEndCount

                    Next
                Else


                    ' Walks the first nEnd accounts from index 0, whatever range nStartCount and
                    ' nEndCount give.
                    Dim tC1 As Short = nStart
                    Dim mC1 As Short = nEnd - 1
                    dTotalValue = 0.0
                    For nCC = tC1 To mC1
                        If CBool(oRecord1(nCC)("preCC")) Then
                            If oRecord1(nCC)("ReportDesc").ToString <> "" Then
                                arrCCGrd(1) = Format(oRecord1(nCC)("ReportDesc").ToString, "{0}")
                            Else
                                arrCCGrd(1) = Format(oRecord1(nCC)("Description").ToString, "{0}")

                            End If
                        Else
                            If oRecord1(nCC)("ReportDesc").ToString <> "" Then
                                arrCCGrd(1) = Format(oRecord1(nCC)("ReportDesc").ToString, "{0}")
                            Else
                                arrCCGrd(1) = Format(oRecord1(nCC)("Description").ToString, "{0}")
                            End If

                        End If
                        sCode = Format(oRecord1(nCC)("Nr").ToString, "{0}")
                        arrCCGrd(0) = Format(oRecord1(nCC)("Code").ToString, "{0}")
                        sCCNr = Format(oRecord1(nCC)("Code").ToString, "{0}")
                        bCalcMethod = CBool(oRecord1(nCC)("CalcMethod"))
                        dTurnOver = GetTurnOver(arrCCGrd(0).ToString)
                        dTurnOver = Format(dTurnOver, "Standard")
                        If chk0.Checked Then
                            ' The chk0 amount is added after rounding, so the turnover may again
                            ' carry more than two decimals.
                            dTurnOver = dTurnOver + GetIncludePreCC(arrCCGrd(0).ToString)
                        End If
                        sDesc = arrCCGrd(0).ToString & " - " & arrCCGrd(1).ToString

                        ' A failure for one account is swallowed, so the loop moves on to the next
                        ' account. Its turnover has already been added to dTotalValue by then.
                        Try

                            dTotalValue = dTotalValue + dTurnOver
                            dColTotal = 0.0

                            ' Finds the cost-sharing links whose CodeNrLink is this account's Nr.
                            ' The Nr is inserted unquoted, so it is compared as a number.
                            sSQL = "SELECT * FROM CostSharing WHERE ((CodeNrLink) = " & sCode & ") ORDER BY CodeNr;"
                            oRecordC1 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

                            If Not oRecordC1.Count = 0 Then
                                For nItem As Short = 0 To (oRecordC1.Count - 1)
                                    nNr = Format(oRecordC1(nItem)("CodeNr").ToString, "{0}")

                                    ' A ReturnCode(nNr, 2) result of "4" selects the branch that
                                    ' builds a display string in sDesc. Any other result adds the
                                    ' split into dColTotal instead.
                                    sCCNr = ReturnCode(nNr, 2)

                                    If sCCNr = "4" Then
                                        ' Assigning the Nr text to an Integer converts it, so a Nr
                                        ' that is not numeric throws here and is caught by the
                                        ' per-account Try.
                                        nCC1 = sCode
                                        sPrevCC = ReturnCode(nNr, 0)

                                        ' With CalcMethod set, the share is the linked account's
                                        ' CO total over dCOGrandTotal. For example, 250 of 1000
                                        ' gives 0.25, so a turnover of 400 yields 100 at 25
                                        ' percent.
                                        If bCalcMethod Then

                                            dValuePercent = 0.0
                                            dValue = GetTotalCO(sPrevCC)

                                            ' If either value is zero, the percent and the split
                                            ' both stay 0 and no division takes place.
                                            If dValue <> 0.0 And dCOGrandTotal <> 0.0 Then
                                                dTotalPercent = dValue / dCOGrandTotal
                                                dValuePercent = dTurnOver * dTotalPercent
                                                dTotalPercent = g_DataFunctions.GetValue((dTotalPercent * 100).ToString, False)
                                            Else
                                                dTotalPercent = 0.0
                                            End If

                                            dTotalPercent = Format(dTotalPercent, "Standard")
                                            dValuePercent = Format(dValuePercent, "Standard")
                                            ' Both numbers are Doubles, so they print without
                                            ' padding. The example above gives "*100 (25%)", and
                                            ' the asterisk sets it apart from the
                                            ' stored-percentage form below.
                                            sDesc = "*" & dValuePercent & " (" & dTotalPercent & "%)"
                                            sTemp1 = nNr.ToString


                                        Else

                                            ' Without CalcMethod, the split uses the percentage
                                            ' stored for this link. For example, 40 applied to a
                                            ' turnover of 400 gives 160 and the text "160 (40%)".
                                            dTempPercent = ReturnCSPercent(nNr, nCC1, 0)

                                            dTotalPercent = g_DataFunctions.GetValue((dTempPercent / 100).ToString, False)

                                            dValuePercent = dTurnOver * dTotalPercent
                                            dValuePercent = Format(dValuePercent, "Standard")
                                            sDesc = "" & dValuePercent & " (" & dTempPercent & "%)"
                                            sTemp1 = nNr.ToString
                                        End If
                                    Else
                                        nCC1 = sCode
                                        sPrevCC = ReturnCode(nNr, 0)

                                        If bCalcMethod Then

                                            dValuePercent = 0.0
                                            dValue = GetTotalCO(sPrevCC)
                                            If dValue <> 0.0 And dCOGrandTotal <> 0.0 Then
                                                dTotalPercent = dValue / dCOGrandTotal
                                                dValuePercent = dTurnOver * dTotalPercent
                                                dTotalPercent = g_DataFunctions.GetValue((dTotalPercent * 100).ToString, False)
                                            Else
                                                dTotalPercent = 0.0
                                            End If

                                            dTotalPercent = Format(dTotalPercent, "Standard")

                                            ' dColTotal was reset to 0 for this account before its
                                            ' links were read, so it sums only this account's
                                            ' non-"4" splits.
                                            dColTotal = dColTotal + dValuePercent

                                        Else

                                            dTempPercent = ReturnCSPercent(nNr, nCC1, 0)
                                            dTotalPercent = g_DataFunctions.GetValue((dTempPercent / 100).ToString, False)

                                            dValuePercent = dTurnOver * dTotalPercent

                                            dColTotal = dColTotal + dValuePercent
                                        End If

                                    End If

                                    ' sCCNr is cleared so that the next link starts from its own
                                    ' ReturnCode result.
                                    sCCNr = ""
                                Next
                            Else

                            End If


                        Catch ex As Exception
                        End Try

                    Next
                End If
            End If 'End of If oRecord1.Count>0 Then

            ' This second phase runs only for nWhatList 0. It reuses the range held in t and ds
            ' and forces the category to 4 whatever nWhatType was passed.
            If nWhatList = 0 Then
                Dim oRecord3 As New DataView
                Dim dCOTotal As Double
                Dim sNr, sTemp, sCheck As String
                Dim nWhere As Short
                nWhatType = 4
                If g_nDatabaseType = 1 Then
                    sSQL = "SELECT Nr, Code, Description, preCC, ReportDesc, CalcMethod FROM dbo.[Chart of Accounts] Where (((Category) = " & nWhatType & ") AND ((Kind) = 4) ) " & _
                    "ORDER BY Code"
                Else
                    sSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].preCC, [Chart of Accounts].ReportDesc, [Chart of Accounts].CalcMethod " & _
  "From [Chart of Accounts] Where ((([Chart of Accounts].Category) = " & Format(nWhatType) & ") And (([Chart of Accounts].Kind) = 4) ) " & _
  "ORDER BY [Chart of Accounts].Code;"
                End If
                oRecord3 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                If oRecord3.Count > 0 Then
                    ' Covers indexes t to the smaller of ds and the account count, minus one. For
                    ' example, t 10, ds 20 and 15 accounts give 10 to 14.
                    For i As Integer = t To (Math.Min(ds, oRecord3.Count) - 1)
                        dCOTotal = 0.0
                        sNr = Format(oRecord3(i)("Nr").ToString, "{0}")
                        dCOTotal = GetTurnOver(Format(oRecord3(i)("Code").ToString, "{0}"))
                        dTotalValue = 0.0
                        dValuePercent = 0.0
                        Try
                            ' The grid column is looked up by the account's Nr, and RowCount - 2
                            ' leaves out the last grid row. If the column is missing, the indexer
                            ' throws and Continue For skips the account, so none of its
                            ' PercentAmount fields are written.
                            For nRow As Integer = 0 To (grd1.RowCount - 2)
                                dValue = GetValue(grd1(sNr, nRow).Value)
                                dTotalValue = dTotalValue + dValue
                                dValuePercent = dValuePercent + GetValuePercent(grd1(sNr, nRow).Value)
                            Next
                            ' The stored total is the sum of the grid column plus the account's
                            ' own turnover from GetTurnOver.
                            dTotalValue = dTotalValue + dCOTotal
                            sDesc = Format(dTotalValue, "Standard")
                        Catch ex As Exception
                            Continue For
                        End Try

                        Try
                            sCheck = "30"
                            arrField = Nothing
                            Dim WeField As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                            sTemp = Format(dTotalValue, "Standard")

                            ' Uses the same page mapping as the ErtragCO columns, so index i on
                            ' page nPageCount fills PercentAmount (i - 10 × (nPageCount - 1)) + 1.
                            nPageNr = i
                            If nPageCount = 2 Then
                                nPageNr = i - 10
                            ElseIf nPageCount = 3 Then
                                nPageNr = i - 20
                            ElseIf nPageCount = 4 Then
                                nPageNr = i - 30
                            End If

                            Select Case nPageNr
                                Case 0 : WeField.SetSQLFields("PercentAmount1", sTemp, 1)
                                Case 1 : WeField.SetSQLFields("PercentAmount2", sTemp, 1)
                                Case 2 : WeField.SetSQLFields("PercentAmount3", sTemp, 1)
                                Case 3 : WeField.SetSQLFields("PercentAmount4", sTemp, 1)
                                Case 4 : WeField.SetSQLFields("PercentAmount5", sTemp, 1)
                                Case 5 : WeField.SetSQLFields("PercentAmount6", sTemp, 1)
                                Case 6 : WeField.SetSQLFields("PercentAmount7", sTemp, 1)
                                Case 7 : WeField.SetSQLFields("PercentAmount8", sTemp, 1)
                                Case 8 : WeField.SetSQLFields("PercentAmount9", sTemp, 1)
                                Case 9 : WeField.SetSQLFields("PercentAmount10", sTemp, 1)
                                Case 10 : WeField.SetSQLFields("PercentAmount11", sTemp, 1)
                                Case 11 : WeField.SetSQLFields("PercentAmount12", sTemp, 1)
                            End Select


                            arrField = WeField.GetSQLFields()

                            arrWhere = Nothing
                            nWhere = 0
                            ReDim Preserve arrWhere(nWhere)
                            arrWhere(nWhere).Name = "CCCode"
                            arrWhere(nWhere).Value = " = " & sCheck
                            ' This assignment replaces the one just above it, so the condition
                            ' compares CCCode with the quoted text '30'.
                            arrWhere(nWhere).Value = " = '" & sCheck & "'"
                            BLLDF.UpdateData(1, arrField, sDBMatrix, arrWhere)

                        Catch ex As Exception
                        End Try

                    Next
                End If
            End If


        Catch ex As Exception
            ' Rows already inserted or updated before the failure stay in place.
            MsgBox(ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' Returns the zero-based position of sCode among MatrixCode values in sorted order. For
    ''' example, with codes 100, 200 and 300, "200" gives 1. It returns 100 when the code is absent
    ''' or the table is empty. On an error it also returns 100.
    ''' </summary>
    Function ReturnSub(ByVal sCode As String) As Integer
        Dim oReccc13 As DataView
        Dim sSQL As String
        Dim i As Integer
        Dim nCount As Integer = 4
        Dim sTemp As String
        Dim nRet As Integer = 100
        Try

            ' The table name comes from sDBMatrixSub, the same table that LoadGridTable_2 fills
            ' with nWhatList 1.
            If g_nDatabaseType = 1 Then
                sSQL = "SELECT MatrixCode FROM dbo.[" & sDBMatrixSub & "] ORDER by MatrixCode"
            Else
                sSQL = "SELECT [" & sDBMatrixSub & "].MatrixCode From [" & sDBMatrixSub & "] ORDER BY [" & sDBMatrixSub & "].MatrixCode;"
            End If

            oReccc13 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            If oReccc13.Count > 0 Then
                ' Exit For stops at the first match, so when a code appears twice the earlier
                ' position is returned.
                For i = 0 To (oReccc13.Count - 1)

                    sTemp = Format(oReccc13(i)("MatrixCode").ToString, "{0}")
                    If sCode = sTemp Then
                        nRet = i
                        Exit For
                    End If
                Next
            End If
            Return nRet


        Catch ex As Exception
            Return nRet
        End Try

    End Function

    ''' <summary>
    ''' Returns the turnover of the account whose code is sCCCO, weighted by the percentage on the
    ''' CostSharing row that links it to nCheck. It returns 0 when no row matches.
    ''' </summary>
    Private Function GetTurnOverChild(ByVal nCheck As Integer, ByVal dAmount As Double, ByVal sCCCO As String) As Double
        Dim oRecord1 As New DataView
        Dim dStart, dEnd As Date
        Dim sTotals2, sCode As String
        Dim dTemp2, dTemp3, dPercent As Double
        Dim sCC As String = String.Empty
        Dim olrecord1 As New DataView
        Dim nCC As String
        Dim oRecord2 As New DataView
        Dim sString As String = String.Empty
        Try

            ' An empty or invalid start date falls back to the current or previous calendar year
            ' start, depending on g_nActYearCurrent. The end date below follows the same rule.
            If Not IsDate(msk0.Text) Then
                If globalVarsGL.g_nActYearCurrent Then
                    ' The global date is formatted with g_sDateFormat, and the text is then
                    ' converted back to a Date on assignment.
                    dStart = Format(globalVarsGL.g_dActCalStart, globalvars.g_sDateFormat)
                Else
                    dStart = Format(globalVarsGL.g_dPrevCalStart, globalvars.g_sDateFormat)
                End If
            Else
                dStart = CDate(msk0.Text)
            End If

            If Not IsDate(msk1.Text) Then
                If globalVarsGL.g_nActYearCurrent Then
                    dEnd = Format(globalVarsGL.g_dActCalEnd, globalvars.g_sDateFormat)
                Else
                    dEnd = Format(globalVarsGL.g_dPrevCalEnd, globalvars.g_sDateFormat)
                End If
            Else
                dEnd = CDate(msk1.Text)
            End If


            sCode = ReturnCode(nCheck, 0)


            ' Reads every CostSharing row whose CodeNr is nCheck. Each row's CodeNrLink is then
            ' turned into a code by ReturnCode and compared with sCCCO.
            sTotals2 = "select [CostSharing].* from [CostSharing] where CodeNr = " & nCheck & ""

            oRecord1 = BLLDF.ExecuteDataTable(1, sTotals2).DefaultView
            dTemp2 = 0.0
            dTemp3 = 0.0

            If oRecord1.Count <> 0 Then
                For i As Integer = 0 To (oRecord1.Count - 1)

                    nCC = ReturnCode(CInt(oRecord1(i)("CodeNrLink").ToString), 0)
                    If sCCCO = nCC Then
                        If g_nDatabaseType = 1 Then
                            ' The g_nDatabaseType 1 path builds the turnover query with
                            ' CreateSQL1, and the other path uses CreateSQL. Both get the same
                            ' date range and code.
                            dTemp3 = g_DataFunctions.GetValue(CreateSQL1(dStart, dEnd, nCC, True), False)
                        Else
                            dTemp3 = g_DataFunctions.GetValue(CreateSQL(dStart, dEnd, nCC, True), False)
                        End If
                        ' The stored Percent is divided by 100 and multiplied by the turnover. For
                        ' example, a turnover of 2000 at 15 percent adds 300.
                        dPercent = g_DataFunctions.GetValue((oRecord1(i)("Percent") / 100), False)
                        dTemp2 = dTemp2 + (dTemp3 * dPercent)
                        ' Only the first matching link is used, so a second row for the same code
                        ' is never added.
                        Exit For
                    End If

                Next

            End If

            ' If an exception occurs, the Catch falls through to the end of the function, which
            ' returns the Double default of 0.
            Return dTemp2

        Catch ex As Exception
        End Try
    End Function


End Class
