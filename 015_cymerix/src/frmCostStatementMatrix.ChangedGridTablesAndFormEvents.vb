' Builds the cost-statement matrix from the chart of accounts and the CostSharing table, and
' handles the form's load, close and key events. The two Changed loaders read the kind-4 accounts
' of one category, split by whether PreCC is zero. For each account they compute a turnover and
' write, under each linked cost-center column of grd1, an amount with its percentage share. A
' share comes from a fixed percent, or from a ratio of turnovers when the account's CalcMethod is
' set. The loaders share nStart, nEnd, nRowCountGrid, nCountVariable and nCountGrid with the rest
' of the class. Load clears the grids, creates the report temp table and calls LoadGridTable or
' LoadGridTablePreCC. Closing saves column widths and deletes that temp table.
Partial Public Class frmCostStatementMatrix
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds grd1 rows for accounts whose PreCC is 0, using nWhatType as the Category filter.
    ''' nWhatList then chooses the tail step. With 1, grdKTCO's horizontal scroll is synced to grd1.
    ''' Otherwise grdKSTCC takes grd1's header height and may get an extra message row. Any
    ''' exception ends the whole method silently through the outer Catch.
    ''' </summary>
    Private Sub LoadGridTable_Changed(ByVal nWhatList As Short, ByVal nWhatType As Short)
        Dim dPercent, dDivision, dSubCCCalculate As Double
        Dim bCalcMethod As Boolean
        ' nRow keeps its value after the account loop ends, and the extra-row code at the end
        ' reuses it as a grd1 row index.
        Dim nRow As Short = 0
        Dim gridViewKonto As New DataView
        Dim datViewLink, datView As DataView
        Dim datView1 As DataView
        Dim sSstr, sNr, sText, sCC, sKontoText, sTransaction, sTransaction1, sSngl As String
        Dim lNrLink, lSubNr, lCC As Integer
        Dim nWhereNext, nImbNr As Short
        Dim nCountLink, nCount, nCount1 As Short
        Dim dSumCC1, dSumTotal1, dAccountTurnOver As Double
        Dim arrToPrint(5) As String
        Dim dataStyle As New DataGridViewCellStyle

        datViewLink = New DataView
        ' Fixed Category value used below to find the kind-1 accounts that feed the CalcMethod
        ' share sums.
        nImbNr = 5
        datView1 = New DataView
        datView = New DataView
        Try
            ' This underlined blue style is only applied to the extra message row appended to
            ' grdKSTCC at the end.
            dataStyle.Font = New Font(grd0.Font, FontStyle.Underline)
            dataStyle.ForeColor = Color.Blue
            ' Both dialects select the same columns and the same filter. The SQL Server form uses
            ' the dbo schema, and the other form qualifies every column and ends with a semicolon.
            If g_nDatabaseType = eDatabaseType.SQLServer Then

                sSstr = "SELECT Nr, Code, Description, preCC, ReportDesc, CalcMethod  " & _
                        "FROM dbo.[Chart of Accounts] " & _
                        "Where (((Category) = " & nWhatType & ") AND ((Kind) = 4) And ((PreCC) = 0)) " & _
                        "ORDER BY Code"
            Else

                sSstr = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, " & _
                        "[Chart of Accounts].preCC, [Chart of Accounts].ReportDesc, [Chart of Accounts].CalcMethod From " & _
                        "[Chart of Accounts] Where ((([Chart of Accounts].Category) = " & Format(nWhatType, "") & _
                        ") And (([Chart of Accounts].Kind) = 4) And (([Chart of Accounts].PreCC) = 0)) ORDER BY [Chart of Accounts].Code;"
            End If
            ' Rows arrive ordered by Code, so grid rows follow account code order.
            gridViewKonto = BLLDF.ExecuteDataTable(1, sSstr).DefaultView

            If gridViewKonto.Count > 0 Then
                nWhereNext = 1
                nRow = 0
                nStart = 0

                ' nEnd is the smaller of the row count and the larger of nRowCountGrid and
                ' nCountVariable. Example: nRowCountGrid 10, nCountVariable 20 and 25 accounts
                ' give nEnd 20. With nRowCountGrid 30, the same accounts give nEnd 25.
                If nRowCountGrid > nCountVariable Then
                    If gridViewKonto.Count > nRowCountGrid Then
                        nEnd = nRowCountGrid
                    Else
                        nEnd = gridViewKonto.Count
                    End If
                Else
                    If gridViewKonto.Count > nCountVariable Then
                        nEnd = nCountVariable
                    Else
                        nEnd = gridViewKonto.Count
                    End If
                End If
                ' nStart was just set to 0, so this walks the first nEnd accounts.
                For nRow = nStart To nEnd - 1
                    ' Both branches take ReportDesc when it is non-empty and fall back to
                    ' Description otherwise.
                    If CBool(gridViewKonto(nRow).Item("preCC")) Then
                        If gridViewKonto(nRow)("ReportDesc").ToString <> "" Then
                            arrToPrint(1) = Format(gridViewKonto(nRow)("ReportDesc").ToString, "{0}")
                        Else
                            arrToPrint(1) = Format(gridViewKonto(nRow)("Description").ToString, "{0}")
                        End If
                    Else
                        If gridViewKonto(nRow)("ReportDesc").ToString <> "" Then
                            arrToPrint(1) = Format(gridViewKonto(nRow)("ReportDesc").ToString, "{0}")
                        Else
                            arrToPrint(1) = Format(gridViewKonto(nRow)("Description").ToString, "{0}")
                        End If
                    End If
                    sNr = Format(gridViewKonto(nRow)("Nr").ToString, "{0}")
                    arrToPrint(0) = Format(gridViewKonto(nRow)("Code").ToString, "{0}")

                    sKontoText = Format(gridViewKonto(nRow)("Code").ToString, "{0}")

                    bCalcMethod = CBool(gridViewKonto(nRow)("CalcMethod"))

                    ' Format "Standard" rounds to two decimals with group separators, and CDbl
                    ' parses that back under the current culture. Example: 1234.567 becomes
                    ' "1,234.57" and then 1234.57.
                    dAccountTurnOver = GetTurnOver(arrToPrint(0).ToString)
                    dAccountTurnOver = CDbl(Format(dAccountTurnOver, "Standard"))
                    ' Row caption in the form "Code - label - turnover". Here it is only used when
                    ' the account has no CostSharing links.
                    sText = arrToPrint(0).ToString & " - " & arrToPrint(1).ToString & " - " & dAccountTurnOver

                    ' An exception for one account drops the rest of that account's work and the
                    ' loop moves on to the next account.
                    Try
                        ''''''''''''''''''''''''''''' Kostensatz
                        sSstr = "SELECT * FROM CostSharing " & _
                                "WHERE ((CodeNrLink) = " & sNr & ") " & _
                                "ORDER BY CodeNr;"
                        ' Each CostSharing row whose CodeNrLink equals this account's Nr names one
                        ' cost center in CodeNr, ordered by CodeNr.
                        datViewLink = BLLDF.ExecuteDataTable(1, sSstr).DefaultView
                        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

                        If datViewLink.Count <> 0 Then
                            With grd1
                                ' One grd1 row per linked account. Cells are then addressed by a
                                ' column name equal to the cost-center number, so grd1 must
                                ' already have a column with that name or the indexer throws.
                                .Rows.Add(New Object() {""})
                                For nCountLink = 0 To datViewLink.Count - 1
                                    lCC = CInt(Format(datViewLink(nCountLink)("CodeNr").ToString, "{0}"))
                                    sTransaction = ReturnCode(lCC, 2)

                                    ' Only cost centers for which ReturnCode(lCC, 2) yields "4"
                                    ' get a value written. Others only get their row height set.
                                    If sTransaction = "4" Then
                                        lNrLink = CInt(sNr)
                                        ' The CalcMethod share is a ratio of two GetTurnOverTOC
                                        ' sums over the same set of codes. The numerator uses the
                                        ' cost center's code from ReturnCode(lCC, 0), and the
                                        ' denominator uses this account's code.
                                        If bCalcMethod = True Then
                                            sTransaction1 = ReturnCode(lCC, 0)
                                            If g_nDatabaseType = eDatabaseType.SQLServer Then
                                                sSstr = "SELECT * FROM dbo.[Chart of Accounts] " & _
                                                        "Where (((Category) = " & nImbNr & ") AND ((Kind) = 1) And ((preCC) = 0)) " & _
                                                        "ORDER BY Code"
                                            Else
                                                sSstr = "SELECT * FROM [Chart of Accounts] " & _
                                                        "Where (((Category) = " & nImbNr & ") AND ((Kind) = 1) And ((preCC) <> -1)) " & _
                                                        "ORDER BY Code"
                                            End If
                                            ' Sums restart for every cost center, so each cell's
                                            ' ratio stands on its own.
                                            dSumCC1 = 0
                                            dSumTotal1 = 0
                                            datView1 = BLLDF.ExecuteDataTable(1, sSstr).DefaultView
                                            If datView1.Count > 0 Then
                                                For nCount = 0 To datView1.Count - 1
                                                    'Sammeln von Summen pro Konto (summen auf der Innenseite der Tabelle)

                                                    lSubNr = CInt(Trim(Format(datView1(nCount)("Nr").ToString, "{0}")))

                                                    ' FindADORecord is called with the LinkKA column and
                                                    ' this Nr, and datView's rows are read right after.
                                                    ' Each row's Code adds to both sums.
                                                    FindADORecord(0, 1, datView, "Chart of Accounts", "LinkKA", lSubNr, "", False)
                                                    If datView.Count > 0 Then
                                                        For nCount1 = 0 To datView.Count - 1
                                                            sSngl = Trim(Format(datView(nCount1)("Code").ToString, "{0}"))
                                                            dSumCC1 = dSumCC1 + GetTurnOverTOC(sSngl, sTransaction1)
                                                            dSumTotal1 = dSumTotal1 + GetTurnOverTOC(sSngl, sKontoText)
                                                        Next
                                                    End If
                                                Next
                                            End If
                                            'Berechnung
                                            If Not (dSumCC1 = 0) And Not (dSumTotal1 = 0) Then
                                                dDivision = dSumCC1 / dSumTotal1 * 100
                                                dPercent = dSumCC1 / dSumTotal1
                                                dSubCCCalculate = dAccountTurnOver * dPercent
                                            Else
                                                dDivision = 0
                                            End If
                                            dDivision = CDbl(Format(dDivision, "Standard"))
                                            dSubCCCalculate = CDbl(Format(dSubCCCalculate, "Standard"))
                                            ' A leading "*" marks a cell computed by the
                                            ' CalcMethod ratio, as opposed to a fixed percent.
                                            sSngl = "*" & dSubCCCalculate & " (" & dDivision & "%)"
                                            sCC = lCC.ToString

                                            grd1(sCC, nRow).Value = sSngl
                                            .Rows(nRow).Height = 21

                                        Else
                                            ' Fixed-percent path: ReturnCSPercent gives a percent
                                            ' for this cost center and account, scaled to a
                                            ' fraction before use. Example: 15 with turnover 2000
                                            ' yields 300, shown as "300 (15%)".
                                            dDivision = ReturnCSPercent(lCC, lNrLink, 0)
                                            dPercent = g_DataFunctions.GetValue(dDivision / 100, False)
                                            dSubCCCalculate = dAccountTurnOver * dPercent
                                            dSubCCCalculate = CDbl(Format(dSubCCCalculate, "Standard"))

                                            sSngl = dSubCCCalculate & " (" & dDivision & "%)"
                                            sCC = lCC.ToString
                                            grd1(sCC, nRow).Value = sSngl
                                            .Rows(nRow).Height = 21
                                        End If
                                    Else
                                        .Rows(nRow).Height = 21
                                    End If
                                    ' Cleared so the next cost center starts without the previous
                                    ' code.
                                    sTransaction = ""
                                Next
                            End With
                        Else
                            ' Unlinked accounts still get a grd1 row with a blank first cell. This
                            ' keeps one grd1 row per account, so row indexes stay aligned with
                            ' nRow.
                            With grd1
                                .Rows.Add(New Object() {sText})
                                .Rows(nRow).Cells(0).Value = ""
                                .Rows(nRow).Height = 21
                            End With
                        End If
                    Catch ex As Exception
                    End Try
                Next
            End If
            If nWhatList = 1 Then
                grdKTCO.HorizontalScrollingOffset = grd1.HorizontalScrollingOffset
            Else
                grdKSTCC.ColumnHeadersHeight = grd1.ColumnHeadersHeight
                If gridViewKonto.Count > nCountVariable Then
                    ' The message text comes from a base constant plus an offset. grdKSTCC and
                    ' grd1 each get a matching row, so both grids keep the same row count.
                    Dim arrString() As String = {g_Messages.ShowMessage(CType(globalvars, ixleNia.innConstants).nBase3 + 98), ""}
                    nWhereNext = grdKSTCC.Rows.Add(arrString)
                    grdKSTCC.Rows(nWhereNext).DefaultCellStyle = dataStyle
                    grdKSTCC.Rows(nWhereNext).Height = 21

                    grd1.Rows.Add(arrString)
                    grd1.Rows(nRow).Cells(0).Value = ""
                    grd1.Rows(nRow).Height = 21
                End If
                ' Stores grdKSTCC's row count for other code in the class.
                nCountGrid = grdKSTCC.RowCount
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Loads accounts with nonzero PreCC. Unlike LoadGridTable_Changed, it also writes each
    ''' account's caption and Nr into grdKSTCC. In CalcMethod mode, shares are computed against the
    ''' summed turnover of all linked cost centers. nEnd is computed as in LoadGridTable_Changed,
    ''' but the loop walks every returned account.
    ''' </summary>
    Private Sub LoadGridTablePreCC_Changed(ByVal nWhatList As Short, ByVal nWhatType As Short)
        Dim dPercent, dSubCC, dSubCCCalculate, dAmountPercent As Double
        Dim dSubCCGross, dSumPre, dAccountTurnOver As Double
        Dim bCalcMethod As Boolean = False
        Dim gridViewKonto As New DataView
        Dim datViewLink As New DataView
        Dim lNrLink As Integer
        Dim nWhereNext As Short
        Dim sSstr, sNr, sText, sKontoText As String
        Dim arrToPrint(5) As String
        Dim dataStyle As New DataGridViewCellStyle
        Dim nRow, lSubNr As Short
        Dim lCC As Integer
        Dim sSngl As String
        Try
            dataStyle.Font = New Font(grd0.Font, FontStyle.Underline)
            dataStyle.ForeColor = Color.Blue
            If g_nDatabaseType = eDatabaseType.SQLServer Then
                sSstr = "SELECT Nr, Code, Description, preCC, ReportDesc, CalcMethod FROM dbo.[Chart of Accounts] " & _
                      "Where (((Category) = " & nWhatType & ") AND ((Kind) = 4) And ((PreCC) <> 0)) " & _
                      "ORDER BY Code"
            Else
                sSstr = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, " & _
                      "[Chart of Accounts].preCC, [Chart of Accounts].ReportDesc, [Chart of Accounts].CalcMethod From " & _
                      "[Chart of Accounts] Where ((([Chart of Accounts].Category) = " & Format(nWhatType, "") & _
                      ") And (([Chart of Accounts].Kind) = 4) And (([Chart of Accounts].PreCC) <>0)) ORDER BY [Chart of Accounts].Code;"
            End If
            gridViewKonto = BLLDF.ExecuteDataTable(1, sSstr).DefaultView
            If gridViewKonto.Count > 0 Then
                nWhereNext = 1
                nRow = 0
                nStart = 0

                If nRowCountGrid > nCountVariable Then
                    If gridViewKonto.Count > nRowCountGrid Then
                        nEnd = nRowCountGrid
                    Else
                        nEnd = gridViewKonto.Count
                    End If
                Else
                    If gridViewKonto.Count > nCountVariable Then
                        nEnd = nCountVariable
                    Else
                        nEnd = gridViewKonto.Count
                    End If
                End If

                ' Every returned account is processed here, regardless of nStart and nEnd.
                For nRow = 0 To gridViewKonto.Count - 1
                    If CBool(gridViewKonto(nRow)("preCC")) Then
                        If gridViewKonto(nRow)("ReportDesc").ToString <> "" Then
                            arrToPrint(1) = Format(gridViewKonto(nRow)("ReportDesc").ToString, "{0}")
                        Else
                            arrToPrint(1) = Format(gridViewKonto(nRow)("Description").ToString, "{0}")
                        End If
                    Else
                        If gridViewKonto(nRow)("ReportDesc").ToString <> "" Then
                            arrToPrint(1) = Format(gridViewKonto(nRow)("ReportDesc").ToString, "{0}")
                        Else
                            arrToPrint(1) = Format(gridViewKonto(nRow)("Description").ToString, "{0}")
                        End If
                    End If
                    sNr = Format(gridViewKonto(nRow)("Nr").ToString, "{0}")
                    arrToPrint(0) = Format(gridViewKonto(nRow)("Code").ToString, "{0}")
                    bCalcMethod = CBool(gridViewKonto(nRow)("CalcMethod"))

                    dAccountTurnOver = GetTurnOver(arrToPrint(0).ToString)
                    dAccountTurnOver = CDbl(Format(dAccountTurnOver, "Standard"))
                    sText = arrToPrint(0).ToString & " - " & arrToPrint(1).ToString & " - " & dAccountTurnOver

                    Try
                        ' grdKSTCC and grd1 are written by index nRow. Rows line up with accounts
                        ' only when both grids held no rows before this loop.
                        With grdKSTCC
                            .Rows.Add(New Object() {sText})
                            .Rows(nRow).Cells(0).Value = sText
                            .Rows(nRow).Cells(1).Value = sNr
                            .Rows(nRow).Height = 21
                            'CostSharing effective
                            sSstr = "SELECT * FROM CostSharing " & _
                                    "WHERE ((CodeNrLink) = " & sNr & ") " & _
                                    "ORDER BY CodeNr;"

                            datViewLink = BLLDF.ExecuteDataTable(1, sSstr).DefaultView
                            If datViewLink.Count <> 0 Then
                                grd1.Rows.Add(New Object() {""})
                                ' dSumPre is the denominator for CalcMethod shares: the total
                                ' GetTurnOver over the codes of all cost centers linked to this
                                ' account.
                                If bCalcMethod = True Then
                                    dSumPre = 0
                                    For lSubNr = 0 To datViewLink.Count - 1
                                        lCC = CInt(Format(datViewLink(lSubNr)("CodeNr").ToString, "{0}"))
                                        sSngl = ReturnCode(lCC, 0)

                                        dSumPre = dSumPre + GetTurnOver(sSngl)
                                    Next
                                End If

                                For lSubNr = 0 To datViewLink.Count - 1
                                    'CostSharing full
                                    lCC = CInt(Format(datViewLink(lSubNr)("CodeNr").ToString, "{0}"))

                                    If bCalcMethod = True Then
                                        '--------------------------------------------------
                                        '-----------bei Budgetberechnung ------------------------
                                        '--------------------------------------------------
                                        lNrLink = CInt(sNr)

                                        'Calculation costcenterspecific (bCalcMethod = 1)
                                        sSngl = ReturnCode(lCC, 0)
                                        dSubCCCalculate = GetTurnOver(sSngl)
                                        ' Prozent berechnen
                                        If Not (dSubCCCalculate = 0) And Not (dSumPre = 0) Then
                                            dPercent = dSubCCCalculate / dSumPre * 100
                                            dAmountPercent = dSubCCCalculate / dSumPre * dAccountTurnOver
                                        Else
                                            dAmountPercent = 0
                                            dPercent = 0
                                        End If

                                        dSubCCGross = CDbl(Format(dAmountPercent, "Standard"))
                                        dPercent = CDbl(Format(dPercent, "Standard"))

                                        sSngl = "*" & dSubCCGross & " (" & dPercent & "%)"
                                        sText = sSngl
                                        sKontoText = lCC.ToString
                                        grd1(sKontoText, nRow).Value = sSngl
                                        grd1.Rows(nRow).Height = 21
                                    Else
                                        '--------------------------------------------------
                                        '-----------bei globalem Prozent berechnen-----------
                                        '--------------------------------------------------

                                        sSngl = ReturnCode(lCC, 0)
                                        dSumPre = GetTurnOver(sSngl)
                                        lNrLink = CInt(sNr)

                                        ' Example: a percent of 20 with turnover 3000 gives a
                                        ' fraction of 0.2 and an amount of 600, shown as "600
                                        ' (20%)".
                                        dPercent = ReturnCSPercent(lCC, lNrLink, 0)
                                        dSubCC = g_DataFunctions.GetValue(dPercent / 100, False)
                                        dSubCCGross = dAccountTurnOver * dSubCC
                                        dSubCCCalculate = CDbl(Format(dSubCCGross, "Standard"))

                                        sText = dSubCCCalculate & " (" & dPercent & "%)"
                                        sKontoText = lCC.ToString
                                        grd1(sKontoText, nRow).Value = sText
                                        grd1.Rows(nRow).Height = 21
                                    End If
                                Next
                            Else
                                ' No links: a placeholder grd1 row with a blank first cell keeps
                                ' grd1 aligned with grdKSTCC.
                                grd1.Rows.Add(New Object() {sText})
                                grd1.Rows(nRow).Cells(0).Value = ""

                                grd1.Rows(nRow).Height = 21
                            End If
                        End With

                    Catch ex As Exception
                    End Try
                Next

            End If

            ' Same tail as LoadGridTable_Changed: a scroll sync for list 1, otherwise a
            ' header-height sync, a possible extra message row and a row-count update.
            If nWhatList = 1 Then
                grdKTCO.HorizontalScrollingOffset = grd1.HorizontalScrollingOffset
            Else
                grdKSTCC.ColumnHeadersHeight = grd1.ColumnHeadersHeight
                If gridViewKonto.Count > nCountVariable Then
                    Dim arrString() As String = {g_Messages.ShowMessage(CType(globalvars, ixleNia.innConstants).nBase3 + 98), ""}
                    nWhereNext = grdKSTCC.Rows.Add(arrString)
                    grdKSTCC.Rows(nWhereNext).DefaultCellStyle = dataStyle
                    grdKSTCC.Rows(nWhereNext).Height = 21

                    grd1.Rows.Add(arrString)
                    grd1.Rows(nRow).Cells(0).Value = ""
                    grd1.Rows(nRow).Height = 21
                End If
                nCountGrid = grdKSTCC.RowCount
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when msk0 and msk1 both differ from mskBlank's text, both parse as dates,
    ''' and msk0 is not after msk1. Checks stop at the first failure, which beeps, shows its message
    ''' and focuses the offending field. Values 2 and 3 of nControl match no case and leave the
    ''' previous result in place. If CDate throws, the Catch leaves the function's default False.
    ''' </summary>
    Private Function ValidateDate() As Boolean
        Dim bNotOK As Boolean
        Dim nControl, nFocus As Short
        Dim sMessage As String = String.Empty
        Try
            For nControl = 0 To 4
                Select Case nControl
                    Case 0, 1
                        ' A field whose text equals the blank mask is treated as empty and fails.
                        bNotOK = (Me.grp0.Controls.Item("msk" & nControl).Text <> mskBlank.Text)
                        If bNotOK Then bNotOK = IsDate(Me.grp0.Controls.Item("msk" & nControl).Text)
                        sMessage = g_Messages.ShowMessage(5)
                        nFocus = nControl
                    Case 4
                        sMessage = g_Messages.ShowMessage(321)
                        ' Example: msk0 later than msk1 fails this check, shows message 321 and
                        ' moves focus to msk0.
                        bNotOK = CDate(msk0.Text) <= CDate(msk1.Text)
                        nFocus = 0
                End Select
                If Not bNotOK Then Exit For
            Next

            If Not bNotOK Then
                Beep()
                MsgBox(CType(sMessage, String), MsgBoxStyle.ApplicationModal + MsgBoxStyle.Exclamation, "")
                Me.grp0.Controls.Item("msk" & nFocus).Focus()
            End If

            ValidateDate = bNotOK
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Deletes the temp tables under the same company-based key that FormClosing uses, so the
    ''' delete runs again after the form has closed.
    ''' </summary>
    Private Sub frmCostStatementMatrix_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            g_DataFunctionsDB.DeleteTempTables(CType(globalvars, ixleNia.innDatabase).g_lCompanyNr.ToString & "7")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Saves grd0 column widths under the GLMatrix section. Column 0 goes to "grd", column 2 to
    ''' "grd1" and column 1 to "grd2". The inner Try lets the temp-table delete run even when saving
    ''' fails.
    ''' </summary>
    Private Sub frmCostStatementMatrix_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim nWidth As Integer
        Try
            Try
                nWidth = Me.grd0.Columns.Item(0).Width
                profile.SaveProfileString("GLMatrix", "grd", nWidth.ToString, "")
                nWidth = Me.grd0.Columns.Item(2).Width
                profile.SaveProfileString("GLMatrix", "grd1", nWidth.ToString, "")
                nWidth = Me.grd0.Columns.Item(1).Width
                profile.SaveProfileString("GLMatrix", "grd2", nWidth.ToString, "")
                Call SaveColumnSizeWidth()
            Catch ex As Exception
            End Try
            g_DataFunctionsDB.DeleteTempTables(CType(globalvars, ixleNia.innDatabase).g_lCompanyNr.ToString & "7")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmCostStatementMatrix_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            ' Escape hides the form instead of closing it, so the FormClosing and FormClosed
            ' handlers do not run.
            If e.KeyCode = Keys.Escape Then Me.Hide()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Prepares the matrix on load. Labels are applied only when the language file loaded, then
    ''' masks and dates are set up, and the grids are emptied before being rebuilt.
    ''' </summary>
    Private Sub frmCostStatementMatrix_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If globalvars.g_bLngFileOK Then ShowLabelsGL(Me)

            Call InitMasks()
            Call InitDates()
            ' g_dgrd records grdKTCO's width at load time.
            g_dgrd = Me.grdKTCO.Width
            ' Columns and rows are cleared so the loaders below start from empty grids.
            If Me.grd1.Columns.Count > 0 Then
                Try
                    Me.grd1.Columns.Clear()
                Catch ex As Exception
                End Try
            End If
            If Me.grd1.Rows.Count > 0 Then
                Try
                    Me.grd1.Rows.Clear()
                Catch ex As Exception
                End Try
            End If
            If Me.grdKTCO.Columns.Count > 0 Then
                Try
                    Me.grdKTCO.Columns.Clear()
                Catch ex As Exception
                End Try
            End If
            If Me.grdKTCO.Rows.Count > 0 Then
                Me.grdKTCO.Rows.Clear()
            End If

            ' The report temp table is created before either loader runs.
            Call CreateReportTempTable()

            ' opt0 selects the plain loaders, and otherwise the PreCC loaders run. bOptionChange
            ' records which path ran, and bDateChange is reset after either.
            If Me.opt0.Checked = True Then
                bChangedPace = True
                LoadGridTable(1, 4)
                LoadGridTable(0, 3)
                bOptionChange = False
            Else
                LoadGridTablePreCC(1, 3, 0, 10)
                LoadGridTablePreCC(0, 3, 0, 10)
                bOptionChange = True
            End If
            bDateChange = False

        Catch ex As Exception
        End Try
    End Sub
End Class
