' Builds the cost-sharing matrix grids from Kind 4 chart-of-accounts records, and writes the
' derived totals back to matrix tables. A call with nWhatList 0 resets the grdKSTCC and grd0
' columns and lists cost centres. A call with nWhatList 1 adds one grdKTCO/grd1 column per cost
' object, keyed by the account Nr. Any other value lists cost centres without touching columns.
' Cost-centre calls fill grdKSTCC rows and look up each centre's CostSharing entries. They write
' the shares into grd1 cells by column key, so the columns from an nWhatList 1 call must already
' exist. Form-level state such as nStart, nEnd, nCountGrid, dCOGrandTotal, arrField and arrWhere
' is read or set on the way.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports inntact.DataAccess.DSFactory
Imports inntact.DataAccess
Imports quanoNex

Partial Public Class frmCostStatementMatrix
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' nWhatList selects the pass (0 resets columns and lists cost centres, 1 adds cost-object
    ''' columns, anything else lists cost centres only). nWhatType is the Category value used in the
    ''' first account query.
    ''' </summary>
    Private Sub LoadGridTable(ByVal nWhatList As Short, ByVal nWhatType As Short)
        Dim arrGridWidth() As String
        Dim bCalcMethod As Boolean
        Dim dTurnOver As Double
        Dim dGridWidth, dGridWidth1, dGridWidth2 As Double
        Dim dPercentVariable As Double
        Dim dPercent As Double
        Dim dPercentValue As Double
        Dim dRunPercentVariableX As Double
        Dim dCCGrandTotal As Double
        Dim dCOTotal As Double
        Dim dCOValue As Double
        Dim dResult As Double
        Dim nColumnCount As Short
        Dim nWhereCount As Short
        Dim rsRecordList As New DataView
        Dim rsRecordSub As DataView
        Dim rsSubLevel As DataView
        Dim rsSubLevel1 As DataView
        Dim rsSubLevelPreCC As DataView
        Dim rsTemp As DataView
        Dim snCO As Integer
        Dim snRecordNr As Short
        Dim snSubRecordNr As Short
        Dim nRecordNr As Integer
        Dim snRecordNr0 As Integer
        Dim s_Temp As Short
        Dim sData As Object
        Dim sKTONr As String
        Dim sCCCode As Short
        Dim sCCNr As Integer
        Dim sCISumLevel As String
        Dim sCINrLevel As String
        Dim sCode As String
        Dim sCodeNr As String
        Dim sKSTLevel As String
        Dim sMonthNr As String
        Dim sSumLevel As String
        Dim sSelect As String
        Dim sTotalLabel As String

        Dim sValue, sPercent, sTotal, sFormat As String
        Dim arrTemp(5) As String
        Dim cellStyle As New System.Windows.Forms.DataGridViewCellStyle

        rsSubLevel = New DataView
        s_Temp = 5
        rsSubLevel1 = New DataView
        rsSubLevelPreCC = New DataView
        rsTemp = New DataView

        'Define some string variables
        Dim sProfileValueA As String = String.Empty
        Dim sProfileValueB As String = String.Empty
        Dim sProfileValueC As String = String.Empty
        Dim sProfileValueD As String = String.Empty

        sSumLevel = String.Empty

        ' The outer catch is empty, so any error stops the load partway and leaves the grids as
        ' far as they got, with no message.
        Try
            'Set Font
            cellStyle.Font = New System.Drawing.Font(grd0.Font, FontStyle.Underline)

            'Set fore colour
            cellStyle.ForeColor = Color.Blue

            'Set Show Destignation
            sCINrLevel = "30"

            'Get Entered Cost Units
            sProfileValueD = profile.ReadProfileString("GLMatrix", "grdKTCO", globalvars.g_sProfileName)

            ' Only this pass reads the three saved width values, so for any other nWhatList
            ' sProfileValueA stays empty and the resize near the end is skipped.
            If nWhatList = 0 Then

                'Get validate grid values
                sProfileValueA = profile.ReadProfileString("GLMatrix", "grd", globalvars.g_sProfileName)
                sProfileValueB = profile.ReadProfileString("GLMatrix", "grd1", globalvars.g_sProfileName)
                sProfileValueC = profile.ReadProfileString("GLMatrix", "grd2", globalvars.g_sProfileName)

                ' An empty profile entry falls back to the built-in width (130 for the description
                ' column, 60 for the percent column, 70 for the total column). A non-numeric entry
                ' makes CDbl throw into the outer catch.
                If sProfileValueA <> "" Then
                    dGridWidth = CDbl(sProfileValueA)
                Else
                    dGridWidth = 130
                End If

                If sProfileValueB <> "" Then
                    dGridWidth1 = CDbl(sProfileValueB)
                Else
                    dGridWidth1 = 60
                End If

                If sProfileValueC <> "" Then
                    dGridWidth2 = CDbl(sProfileValueC)
                Else
                    dGridWidth2 = 70
                End If

                'Create Grid Table
                If grdKSTCC.Columns.Count > 0 Then
                    ' Failures while clearing columns are swallowed so the rebuild continues with
                    ' whatever columns remain.
                    Try
                        grdKSTCC.Columns.Clear()
                    Catch ex As Exception

                    End Try
                End If
                If grdKSTCC.Rows.Count > 0 Then
                    grdKSTCC.Rows.Clear()
                End If

                ' The first column's name and header are the empty string, and later lines look it
                ' up by that same key to set its width.
                sMonthNr = ""
                grdKSTCC.Columns.Add(sMonthNr, sMonthNr) 'Code and Description

                sTotal = "Total"
                grdKSTCC.Columns.Add(sTotal, sTotal)

                sPercent = g_Messages.ShowMessage(656)
                grdKSTCC.Columns.Add(sPercent, sPercent)

                ' The hidden Nr column (index 3) stores each cost centre's account Nr, written per
                ' row in the cost-centre loop.
                grdKSTCC.Columns.Add("Nr", "Nr")

                grdKSTCC.Columns(sMonthNr).Width = dGridWidth
                grdKSTCC.Columns(sTotal).Width = dGridWidth2
                grdKSTCC.Columns(sPercent).Width = dGridWidth1
                grdKSTCC.Columns("Nr").Visible = False

                'Create Grid Table
                If grd0.Columns.Count > 0 Then
                    Try
                        grd0.Columns.Clear()
                    Catch ex As Exception

                    End Try
                End If

                ' This repeats the width parsing above with the same values, so grd0 gets the same
                ' three widths as grdKSTCC.
                If sProfileValueA <> "" Then
                    dGridWidth = CDbl(sProfileValueA)
                Else
                    dGridWidth = 130
                End If

                If sProfileValueB <> "" Then
                    dGridWidth1 = CDbl(sProfileValueB)
                Else
                    dGridWidth1 = 60
                End If

                If sProfileValueC <> "" Then
                    dGridWidth2 = CDbl(sProfileValueC)
                Else
                    dGridWidth2 = 70
                End If

                sMonthNr = g_Messages.ShowMessage(598)
                grd0.Columns.Add(sMonthNr, sMonthNr) 'Code and Description
                ' Each width assignment on grd0 is bracketed by globalvars.bLoading set to True
                ' and then back to False.
                globalvars.bLoading = True
                grd0.Columns(sMonthNr).Width = dGridWidth
                globalvars.bLoading = False

                grd0.Columns.Add(sTotal, sTotal)
                globalvars.bLoading = True
                grd0.Columns(sTotal).Width = dGridWidth2
                globalvars.bLoading = False

                sMonthNr = g_Messages.ShowMessage(656)
                grd0.Columns.Add(sMonthNr, sMonthNr)
                globalvars.bLoading = True
                grd0.Columns(sMonthNr).Width = dGridWidth1
                globalvars.bLoading = False
            End If

            ' Cost-object pass: all Kind 4 accounts of the given Category, ordered by Code.
            ' g_nDatabaseType 1 uses the dbo-qualified form, and other values use the fully
            ' qualified Access-style syntax.
            If nWhatList = 1 Then
                If g_nDatabaseType = 1 Then
                    sSelect = "SELECT Nr, Code, Description, preCC, ReportDesc, CalcMethod FROM dbo.[Chart of Accounts] " _
                        & "Where (((Category) = " & nWhatType & ") AND ((Kind) = 4) ) " _
                        & "ORDER BY Code"
                Else
                    sSelect = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].preCC, " _
                                & "[Chart of Accounts].ReportDesc, [Chart of Accounts].CalcMethod " _
                            & "From [Chart of Accounts] " _
                            & "Where ((([Chart of Accounts].Category) = " & VB.Format(nWhatType) & ") " _
                            & "And (([Chart of Accounts].Kind) = 4) ) " _
                            & "ORDER BY [Chart of Accounts].Code;"
                End If
            Else
                ' Every other pass, nWhatList 0 included, also requires PreCC = 0. Accounts
                ' flagged preCC are therefore left out of the cost-centre list.
                If g_nDatabaseType = 1 Then
                    sSelect = "SELECT Nr, Code, Description, preCC, ReportDesc, CalcMethod  FROM dbo.[Chart of Accounts] " _
                            & "Where (((Category) = " & nWhatType & ") AND ((Kind) = 4) And ((PreCC) = 0)) " _
                            & "ORDER BY Code"
                Else
                    sSelect = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].preCC, " _
                                & "[Chart of Accounts].ReportDesc, [Chart of Accounts].CalcMethod " _
                            & "From [Chart of Accounts] " _
                            & "Where ((([Chart of Accounts].Category) = " & VB.Format(nWhatType) & ") " _
                            & "And (([Chart of Accounts].Kind) = 4) And (([Chart of Accounts].PreCC) = 0)) " _
                            & "ORDER BY [Chart of Accounts].Code;"
                End If
            End If
            ' Column order and row order in the grids follow this Code ordering, and record
            ' positions are used as grid indexes and as field-number suffixes below.
            rsRecordList = BLLDF.ExecuteDataTable(1, sSelect).DefaultView
            If rsRecordList.Count > 0 Then

                'Default to column one
                nColumnCount = 1
                'Default Record one
                snRecordNr = 0

                nStart = 0
                ' nEnd is the record count capped at the larger of nRowCountGrid and
                ' nCountVariable. For example, with nRowCountGrid 8, nCountVariable 15 and 20
                ' records, nEnd is 15.
                If nRowCountGrid > nCountVariable Then
                    If rsRecordList.Count > nRowCountGrid Then
                        nEnd = nRowCountGrid
                    Else
                        nEnd = rsRecordList.Count
                    End If
                Else
                    If rsRecordList.Count > nCountVariable Then
                        nEnd = nCountVariable
                    Else
                        nEnd = rsRecordList.Count
                    End If
                End If

                If nWhatList = 1 Then
                    ' The cost-object pass walks every record and ignores nStart and nEnd.
                    For snRecordNr = 0 To rsRecordList.Count - 1

                        ' Both preCC branches pick the same text: ReportDesc when it is non-empty,
                        ' otherwise Description.
                        If rsRecordList(snRecordNr).Item("preCC") Then
                            If rsRecordList(snRecordNr).Item("ReportDesc").ToString <> "" Then
                                arrTemp(1) = VB.Format(rsRecordList(snRecordNr).Item("ReportDesc").ToString, "{0}")
                            Else
                                arrTemp(1) = VB.Format(rsRecordList(snRecordNr).Item("Description").ToString, "{0}")
                            End If
                        Else
                            If rsRecordList(snRecordNr).Item("ReportDesc").ToString <> "" Then
                                arrTemp(1) = VB.Format(rsRecordList(snRecordNr).Item("ReportDesc").ToString, "{0}")
                            Else
                                arrTemp(1) = VB.Format(rsRecordList(snRecordNr).Item("Description").ToString, "{0}")
                            End If
                        End If
                        sCodeNr = VB.Format(rsRecordList(snRecordNr).Item("Nr").ToString, "{0}")
                        arrTemp(0) = VB.Format(rsRecordList(snRecordNr).Item("Code").ToString, "{0}")
                        sData = VB.Format(rsRecordList(snRecordNr).Item("Code").ToString, "{0}")
                        bCalcMethod = CBool(rsRecordList(snRecordNr).Item("CalcMethod"))
                        dTurnOver = GetTurnOver((arrTemp(0).ToString))
                        ' Assigning the "Standard" formatted string back to a Double rounds the
                        ' turnover to two decimals. For example, 1234.567 becomes 1234.57.
                        dTurnOver = VB.Format(dTurnOver, "Standard")
                        sValue = arrTemp(0).ToString & " - " & arrTemp(1).ToString & " / " & dTurnOver
                        Try
                            ' grdKTCO in the profile holds semicolon-separated widths in record
                            ' order. A missing, short or non-numeric list sends this column to the
                            ' 200 fallback.
                            arrGridWidth = VB.Split(sProfileValueD, ";")
                            dGridWidth = CInt(arrGridWidth(snRecordNr).ToString)
                        Catch ex As Exception
                            dGridWidth = 200
                        End Try
                        ' The column key is the account Nr, which the cost-centre pass uses to
                        ' address grd1 cells for the same cost object. The header reads "Code -
                        ' description / turnover".
                        grdKTCO.Columns.Add(sCodeNr, sValue)
                        grdKTCO.Columns(sCodeNr).Width = dGridWidth

                        grd1.Columns.Add(sCodeNr, sValue)
                        grd1.Columns(sCodeNr).MinimumWidth = 2
                        grd1.Columns(sCodeNr).Width = dGridWidth

                        ' Only the first 11 cost objects (indexes 0 to 10) get a row inserted into
                        ' the sDBMatrixSub table. The description stored there is cut to its first
                        ' 10 characters.
                        If snRecordNr < 11 Then

                            Dim objField As CreateutField = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                            sCode = F.Left(arrTemp(1).ToString, 10)
                            objField.SetSQLFields("MatrixCode", arrTemp(0).ToString, 1)
                            objField.SetSQLFields("MatrixDesc", sCode, 1)
                            objField.SetSQLFields("MatrixAmount", CStr(dTurnOver))
                            arrField = objField.GetSQLFields
                            BLLDF.AddData(1, arrField, sDBMatrixSub)
                            arrField = Nothing
                        End If

                        'Get the total amount 
                        nRecordCount = rsRecordList.Count - 1
                        nRecordEndCount = 10
                        dCOTotal = 0
                        arrField = Nothing
                        Dim objField1 As CreateutField = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                        ' This is the cost object's total from GetTotalCO, formatted with two
                        ' decimals for storage in the Ertrag row.
                        dCOTotal = GetTotalCO(arrTemp(0).ToString)
                        sValue = VB.Format(dCOTotal, "Standard")

                        ' Record index n is written to field ErtragCO(n+1), so index 0 fills
                        ' ErtragCO1 and index 11 fills ErtragCO12. Indexes above 11 set no field
                        ' before the update runs.
                        Select Case snRecordNr
                            Case 0
                                objField1.SetSQLFields("ErtragCO1", sValue, 1)
                            Case 1
                                objField1.SetSQLFields("ErtragCO2", sValue, 1)
                            Case 2
                                objField1.SetSQLFields("ErtragCO3", sValue, 1)
                            Case 3
                                objField1.SetSQLFields("ErtragCO4", sValue, 1)
                            Case 4
                                objField1.SetSQLFields("ErtragCO5", sValue, 1)
                            Case 5
                                objField1.SetSQLFields("ErtragCO6", sValue, 1)
                            Case 6
                                objField1.SetSQLFields("ErtragCO7", sValue, 1)
                            Case 7
                                objField1.SetSQLFields("ErtragCO8", sValue, 1)
                            Case 8
                                objField1.SetSQLFields("ErtragCO9", sValue, 1)
                            Case 9
                                objField1.SetSQLFields("ErtragCO10", sValue, 1)
                            Case 10
                                objField1.SetSQLFields("ErtragCO11", sValue, 1)
                            Case 11
                                objField1.SetSQLFields("ErtragCO12", sValue, 1)
                        End Select
                        arrField = objField1.GetSQLFields
                        ' arrWhere is rebuilt as a single condition each time, so the update hits
                        ' only rows whose ErtragCode is the text '30' (the same value as
                        ' sCINrLevel).
                        arrWhere = Nothing
                        nColumnCount = 0
                        ReDim Preserve arrWhere(nColumnCount)
                        arrWhere(nColumnCount).Name = "ErtragCode"
                        arrWhere(nColumnCount).Value = " = '" & sCINrLevel & "'"
                        BLLDF.UpdateData(1, arrField, sDBMatrixErtrag, arrWhere)
                        arrField = Nothing
                    Next snRecordNr
                Else
                    dCCGrandTotal = 0
                    ' Only records nStart to nEnd - 1 are shown. Because nStart is 0 and rows are
                    ' added in order, the row index in grdKSTCC matches snRecordNr.
                    For snRecordNr = nStart To nEnd - 1
                        If rsRecordList(snRecordNr).Item("preCC") Then
                            If rsRecordList(snRecordNr).Item("ReportDesc").ToString <> "" Then
                                arrTemp(1) = VB.Format(rsRecordList(snRecordNr).Item("ReportDesc").ToString, "{0}")
                            Else
                                arrTemp(1) = VB.Format(rsRecordList(snRecordNr).Item("Description").ToString, "{0}")
                            End If
                        Else
                            If rsRecordList(snRecordNr).Item("ReportDesc").ToString <> "" Then
                                arrTemp(1) = VB.Format(rsRecordList(snRecordNr).Item("ReportDesc").ToString, "{0}")
                            Else
                                arrTemp(1) = VB.Format(rsRecordList(snRecordNr).Item("Description").ToString, "{0}")
                            End If
                        End If
                        sCodeNr = VB.Format(rsRecordList(snRecordNr).Item("Nr").ToString, "{0}")
                        arrTemp(0) = VB.Format(rsRecordList(snRecordNr).Item("Code").ToString, "{0}")
                        sData = VB.Format(rsRecordList(snRecordNr).Item("Code").ToString, "{0}")

                        bCalcMethod = CBool(rsRecordList(snRecordNr).Item("CalcMethod"))
                        dTurnOver = GetTurnOver((arrTemp(0).ToString))
                        dTurnOver = VB.Format(dTurnOver, "Standard")

                        ' With chk0 ticked, GetIncludePreCC's amount for the account is added on
                        ' top of the rounded turnover before it is shown and summed.
                        If chk0.Checked Then
                            dTurnOver = dTurnOver + GetIncludePreCC(arrTemp(0).ToString)
                        End If
                        sValue = arrTemp(0).ToString & " - " & arrTemp(1).ToString
                        Try
                            ' The grand total is updated before any grid work, so a later failure
                            ' in this row still leaves its turnover counted in the Total row.
                            dCCGrandTotal = dCCGrandTotal + dTurnOver
                            grdKSTCC.Rows.Add(sValue)
                            ' These indexed writes assume grdKSTCC started this call with no rows.
                            ' Only the nWhatList 0 pass clears its rows.
                            grdKSTCC.Rows(snRecordNr).Cells(0).Value = sValue
                            grdKSTCC.Rows(snRecordNr).Cells(1).Value = dTurnOver
                            grdKSTCC.Rows(snRecordNr).Cells(3).Value = sCodeNr
                            grdKSTCC.Rows(snRecordNr).Height = 21
                            dRunPercentVariableX = 0
                            ' The CostSharing rows linked to this cost centre through CodeNrLink
                            ' give the cost objects its turnover is split over, in CodeNr order.
                            sSelect = "SELECT * FROM CostSharing WHERE ((CodeNrLink) = " & sCodeNr & ") ORDER BY CodeNr;"
                            rsSubLevelPreCC = BLLDF.ExecuteDataTable(1, sSelect).DefaultView
                            If rsSubLevelPreCC.Count <> 0 Then
                                grd1.Rows.Add("")
                                ' snCO is the linked cost-object number. It also names the grd1
                                ' column created by an earlier cost-object pass.
                                For snSubRecordNr = 0 To rsSubLevelPreCC.Count - 1
                                    snCO = CInt(VB.Format(rsSubLevelPreCC(snSubRecordNr).Item("CodeNr").ToString, "{0}"))
                                    sKSTLevel = ReturnCode(snCO, 2)
                                    ' Entries whose ReturnCode level is "4" get a visible grd1
                                    ' cell. All others only add to the running amount shown in the
                                    ' percent column.
                                    If sKSTLevel = "4" Then
                                        sCCNr = CInt(sCodeNr)
                                        sKTONr = ReturnCode(snCO, 0)
                                        ' With CalcMethod set, the share follows the cost object's
                                        ' total against dCOGrandTotal. For example, 200 of 800
                                        ' gives a ratio of 0.25, so a turnover of 1000 yields 250,
                                        ' and the percent shown comes from GetValue of 25.
                                        If bCalcMethod Then
                                            dPercentVariable = 0
                                            dCOValue = GetTotalCO(sKTONr)
                                            ' A zero cost-object value or a zero grand total gives
                                            ' a share of 0 and a percent of 0 and avoids dividing
                                            ' by zero.
                                            If dCOValue <> 0 And dCOGrandTotal <> 0 Then
                                                dPercent = dCOValue / dCOGrandTotal
                                                dPercentVariable = dTurnOver * dPercent
                                                dPercent = g_DataFunctions.GetValue((dPercent * 100), False)
                                            Else
                                                dPercent = 0
                                            End If
                                            dPercent = VB.Format(dPercent, "Standard")
                                            dPercentVariable = VB.Format(dPercentVariable, "Standard")
                                            ' The leading asterisk marks a share calculated from
                                            ' totals, as opposed to a stored CostSharing percent.
                                            sTotal = "*" & dPercentVariable & " (" & dPercent & "%)"
                                            sKSTLevel = snCO.ToString
                                            grd1.Item(sKSTLevel, snRecordNr).Value = sTotal
                                            grd1.Rows(snRecordNr).Height = 21
                                        Else
                                            ' Without CalcMethod, the stored percent from
                                            ' ReturnCSPercent for this cost object and cost centre
                                            ' is divided by 100 through GetValue and applied to
                                            ' the turnover.
                                            dPercent = CDbl(ReturnCSPercent(snCO, sCCNr, 0))
                                            dPercentValue = g_DataFunctions.GetValue((dPercent / 100), False)
                                            dPercentVariable = dTurnOver * dPercentValue
                                            dPercentVariable = VB.Format(dPercentVariable, "Standard")
                                            sTotal = dPercentVariable & " (" & dPercent & "%)"
                                            sKSTLevel = snCO.ToString
                                            grd1.Item(sKSTLevel, snRecordNr).Value = sTotal
                                            grd1.Rows(snRecordNr).Height = 21
                                        End If
                                    Else
                                        ' Non-level-4 entries produce no grd1 cell. Their shares
                                        ' go into dRunPercentVariableX, which resets for each cost
                                        ' centre.
                                        grd1.Rows(snRecordNr).Height = 21
                                        sCCNr = CInt(sCodeNr)
                                        sKTONr = ReturnCode(snCO, 0)
                                        If bCalcMethod Then
                                            dPercentVariable = 0
                                            dCOValue = GetTotalCO(sKTONr)
                                            If dCOValue <> 0 And dCOGrandTotal <> 0 Then
                                                dPercent = dCOValue / dCOGrandTotal
                                                dPercentVariable = dTurnOver * dPercent
                                                dPercent = g_DataFunctions.GetValue((dPercent * 100), False)
                                            Else
                                                dPercent = 0
                                            End If
                                            dPercent = VB.Format(dPercent, "Standard")
                                            ' In the CalcMethod case the running sum uses the
                                            ' unrounded share, because only dPercent was
                                            ' reformatted above.
                                            dRunPercentVariableX = dRunPercentVariableX + dPercentVariable
                                        Else
                                            dPercent = CDbl(ReturnCSPercent(snCO, sCCNr, 0))
                                            dPercentValue = g_DataFunctions.GetValue((dPercent / 100), False)
                                            dPercentVariable = dTurnOver * dPercentValue
                                            dRunPercentVariableX = dRunPercentVariableX + dPercentVariable
                                        End If
                                    End If
                                    sKSTLevel = ""
                                Next snSubRecordNr
                            Else
                                grd1.Rows.Add(sValue)
                                grd1.Rows(snRecordNr).Cells(0).Value = ""
                                grd1.Rows(snRecordNr).Height = 21
                            End If
                            ' The percent column (index 2) of the cost-centre row shows the sum of
                            ' the non-level-4 shares, formatted with two decimals.
                            grdKSTCC.Rows(snRecordNr).Cells(2).Value = VB.Format(dRunPercentVariableX, "Standard")
                        Catch ex As Exception
                            ' Keep grd1 one row per cost centre so later rows stay aligned.
                            If grd1.RowCount < grdKSTCC.RowCount Then
                                ' After a failure part way through the row, grd1 is padded with
                                ' one blank row so its row indexes keep matching grdKSTCC for the
                                ' next cost centres.
                                grd1.Rows.Add("")
                                grd1.Rows(grd1.RowCount - 1).Height = 21
                            End If

                        End Try
                    Next snRecordNr
                End If
            End If
            ' After the cost-object pass, grdKTCO is scrolled to grd1's horizontal offset so the
            ' headers line up with the data columns.
            If nWhatList = 1 Then
                grdKTCO.HorizontalScrollingOffset = grd1.HorizontalScrollingOffset
            Else

                ' The cost-centre grid copies grd1's header height so the rows of both grids sit
                ' at the same height.
                grdKSTCC.ColumnHeadersHeight = grd1.ColumnHeadersHeight

                ' When there are more cost centres than nCountVariable, an underlined blue message
                ' row is appended to grdKSTCC and mirrored in grd1.
                If rsRecordList.Count > nCountVariable Then
                    Dim arrRow() As String = {g_Messages.ShowMessage(CType(globalvars, ixleNia.innConstants).nBase3 + 98), ""}
                    nColumnCount = grdKSTCC.Rows.Add(arrRow)
                    grdKSTCC.Rows(nColumnCount).DefaultCellStyle = cellStyle
                    grdKSTCC.Rows(nColumnCount).Height = 21
                    grd1.Rows.Add(arrRow)
                    ' After the loop snRecordNr equals nEnd, which is the index of the row just
                    ' added when grd1 holds one row per listed cost centre.
                    grd1.Rows(snRecordNr).Cells(0).Value = ""
                    grd1.Rows(snRecordNr).Height = 21
                End If

                ' nCountGrid records the number of cost-centre rows, including any message row,
                ' before the Total row is added.
                nCountGrid = grdKSTCC.RowCount

                rsRecordSub = New DataView
                sTotalLabel = "Total"
                ' Rows.Add returns the new row's index, which is reused below to address the
                ' matching Total row in grd1.
                nColumnCount = grdKSTCC.Rows.Add(sTotalLabel)
                grdKSTCC.Rows(nColumnCount).Height = 21
                grdKSTCC.Rows(nColumnCount).DefaultCellStyle.BackColor = Color.LightGray
                grdKSTCC.Rows(nColumnCount).Cells(1).Value = dCCGrandTotal

                sCode = ""
                grd1.Rows.Add(sCode)
                grd1.Rows(nColumnCount).Cells(0).Value = ""
                grd1.Rows(nColumnCount).Height = 21
                grd1.Rows(nColumnCount).DefaultCellStyle.BackColor = Color.LightGray

                ' nWhatType is overwritten with 4, so the totals always cover Category 4, Kind 4
                ' accounts, whatever Category was listed.
                nWhatType = 4
                If g_nDatabaseType = 1 Then
                    sSelect = "SELECT Nr, Code, Description, preCC, ReportDesc, CalcMethod FROM dbo.[Chart of Accounts] " _
                        & "Where (((Category) = " & nWhatType & ") AND ((Kind) = 4) ) " _
                        & "ORDER BY Code"
                Else
                    sSelect = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].preCC, " _
                                & "[Chart of Accounts].ReportDesc, [Chart of Accounts].CalcMethod " _
                            & "From [Chart of Accounts] " _
                            & "Where ((([Chart of Accounts].Category) = " & VB.Format(nWhatType) & ") " _
                            & "And (([Chart of Accounts].Kind) = 4) ) " _
                            & "ORDER BY [Chart of Accounts].Code;"
                End If
                ' Each account here is expected to match a grd1 column keyed by its Nr. A missing
                ' column makes that account's total step fail silently.
                rsRecordSub = BLLDF.ExecuteDataTable(1, sSelect).DefaultView
                If rsRecordSub.Count > 0 Then
                    For nRecordNr = 0 To rsRecordSub.Count - 1
                        dTurnOver = 0
                        sCodeNr = VB.Format(rsRecordSub(nRecordNr).Item("Nr").ToString, "{0}")
                        dTurnOver = GetTurnOver(VB.Format(rsRecordSub(nRecordNr).Item("Code").ToString, "{0}"))
                        dPercent = 0
                        dPercentVariable = 0
                        Try
                            ' The loop adds up every grd1 row in this column, Total row included,
                            ' using GetValue on the cell text. The column total is that sum plus
                            ' the account's own turnover.
                            For snRecordNr0 = 0 To grd1.RowCount - 1
                                dPercentValue = GetValue(grd1.Item(sCodeNr, snRecordNr0).Value)
                                dPercent = dPercent + dPercentValue
                                dPercentVariable = dPercentVariable + GetValuePercent(grd1.Item(sCodeNr, snRecordNr0).Value)
                            Next
                            dPercent = dPercent + dTurnOver
                            sTotal = VB.Format(dPercent, "Standard")
                            grd1.Item(sCodeNr, nColumnCount).Value = sTotal
                            grd1.Rows(nColumnCount).Height = 21
                        Catch ex As Exception
                        End Try
                        Try
                            sKTONr = "30"
                            arrField = Nothing
                            Dim objField As CreateutField = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                            sSumLevel = VB.Format(dPercent, "Standard")
                            ' Only the first 12 accounts are stored: index n writes
                            ' PercentAmount(n+1) of the sDBMatrix row whose CCCode is '30'.
                            If nRecordNr < 12 Then
                                Select Case nRecordNr
                                    Case 0
                                        objField.SetSQLFields("PercentAmount1", sSumLevel, 1)
                                    Case 1
                                        objField.SetSQLFields("PercentAmount2", sSumLevel, 1)
                                    Case 2
                                        objField.SetSQLFields("PercentAmount3", sSumLevel, 1)
                                    Case 3
                                        objField.SetSQLFields("PercentAmount4", sSumLevel, 1)
                                    Case 4
                                        objField.SetSQLFields("PercentAmount5", sSumLevel, 1)
                                    Case 5
                                        objField.SetSQLFields("PercentAmount6", sSumLevel, 1)
                                    Case 6
                                        objField.SetSQLFields("PercentAmount7", sSumLevel, 1)
                                    Case 7
                                        objField.SetSQLFields("PercentAmount8", sSumLevel, 1)
                                    Case 8
                                        objField.SetSQLFields("PercentAmount9", sSumLevel, 1)
                                    Case 9
                                        objField.SetSQLFields("PercentAmount10", sSumLevel, 1)
                                    Case 10
                                        objField.SetSQLFields("PercentAmount11", sSumLevel, 1)
                                    Case 11
                                        objField.SetSQLFields("PercentAmount12", sSumLevel, 1)
                                End Select
                                arrField = objField.GetSQLFields
                                arrWhere = Nothing
                                nWhereCount = 0
                                ReDim Preserve arrWhere(nWhereCount)
                                arrWhere(nWhereCount).Name = "CCCode"
                                arrWhere(nWhereCount).Value = " = " & sKTONr
                                ' The quoted condition is the one that takes effect, since it
                                ' replaces the value assigned on the line above.
                                arrWhere(nWhereCount).Value = " = '" & sKTONr & "'"
                                BLLDF.UpdateData(1, arrField, sDBMatrix, arrWhere)
                            End If
                        Catch ex As Exception

                        End Try
                    Next nRecordNr
                End If

                ' The resize runs only when a saved description width exists and bChangedPace is
                ' set. sProfileValueA is filled only in the nWhatList 0 pass.
                If sProfileValueA <> "" And bChangedPace Then
                    'ReSize grid
                    dResult = grd0.Width
                    ' dResult is the space grd0 has beyond its three columns, minus 1. For
                    ' example, a width of 300 with columns 130, 60 and 70 gives 39, so grd1
                    ' becomes g_dgrd + 39 wide and moves to Left 223.
                    dResult = dResult - (dGridWidth + dGridWidth1 + dGridWidth2)
                    dResult = dResult - 1
                    grd1.Width = g_dgrd + dResult
                    grdKTCO.Width = g_dgrd + dResult
                    grd1.Left = 262 - dResult
                    grdKTCO.Left = 262 - dResult
                    ' grd1 takes the form height left after grp0, grdKTCO and a 37-pixel margin.
                    grd1.Height = Me.Height - (grp0.Height + grdKTCO.Height + 37)
                End If
                ' grdKSTCC is given grd1's height so the two side-by-side grids end at the same
                ' place.
                grdKSTCC.Height = grd1.Height

            End If
        Catch ex As Exception

        End Try

    End Sub

End Class
