' Builds a cost-sharing matrix in two side-by-side grids. grdKSTCC lists cost accounts row by row,
' each with its code, name and turnover. grd1 shows, in columns named by account Nr, the part of
' each row's turnover that goes to that column's account. LoadData strips the previous Total and
' income rows, appends the next page of chart-of-accounts rows, fills grd1 from CostSharing, then
' re-adds a Total row (also saved to sDBMatrix) and an income row with each sales account's share
' of dCOGrandTotal. Row indexes in both grids stay in lockstep, which the scroll and selection
' handlers rely on; nStart, nEnd and nCountVariable carry the paging state between calls, and
' nCountGrid marks the row that may hold the "more records" message. The date boxes msk0 and msk1
' share handlers that coordinate through bSelect, bBackKey, sLastObject and nLastIndex to select
' text on entry, normalise dates and prefill msk1.
Option Strict Off
Option Explicit On

Imports mivelor.DataAccess
Imports mivelor.BusinessLogic.Financial


Partial Public Class frmCostStatementMatrix
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each call appends the next page of up to nCountVariable accounts to both grids, so the Total
    ''' and income rows left at the bottom by the previous call are removed first and rebuilt at the
    ''' end. nWhatType filters the page query by Category and is later overwritten with 4 for the
    ''' totals. Any error is swallowed by the outer Try, leaving the grids as far as they were
    ''' built.
    ''' </summary>
    Private Sub LoadData(ByVal nWhatType As Short)
        Dim Code As Object
        Dim bFound, bCS As Boolean
        Dim dStandard, dCoTotal, dCOTurnOver, dCSPercent, dCoCentralPercent, dCOLinePercent, dPrecc As Double
        Dim i As Integer 'counter for variables
        Dim nRow As Integer
        Dim nMaxCount As Integer
        Dim rsCS As DataView

        Dim nCodeNr, nMainCodeNr, nCodeNrLink, nWhichRow As Integer
        Dim nPreCC As Integer

        Dim rsData3 As DataView

        Dim sCode, sCodeNr, sDescription As String
        Dim sPreCCCode As String
        Dim sSQL As String

        Dim nWhichCol As Short

        ' Only the "more records" message row gets this style, so it looks like a link; the mouse
        ' handlers switch the cursor over that row.
        Dim cCST As DataGridViewCellStyle = New DataGridViewCellStyle

        Dim nCOTurnOver As Double


        Dim rsData As New DataView
        Dim rsCOCols As New DataView

        Dim dPercent As Double

        Dim nNumberOfCol As Short
        Dim sRowName, sColName As String
        Dim asRowName(5) As String

        Dim Increase As Boolean

        Dim sColumn As String
        Dim nCoTotal As Double


        Dim nSum As Double
        Dim nSum1 As Double

        Dim nGrid, nCol As Integer


        Dim utFields As quanoNex.CreateutField
        Dim utWhere() As quanoNex.CreateutField

        Dim sValue As String
        Dim y, x As Short

        Try


            'use color
            cCST.Font = New System.Drawing.Font("Arial", 8, FontStyle.Underline)
            cCST.ForeColor = Color.Blue
            'change cursor to waitcursor
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            ' Index Count - 2 is the Total row and Count - 1 the income row, so the Total row must
            ' go first; this assumes each grid already ends with those two rows, as LoadData
            ' itself leaves them.
            If opt0.Checked Then
                'remove the total row
                grdKSTCC.Rows.RemoveAt(grdKSTCC.Rows.Count - 2)
                'remove the total row
                grd1.Rows.RemoveAt(grd1.Rows.Count - 2)


                'remove the grand total row
                grdKSTCC.Rows.RemoveAt(grdKSTCC.Rows.Count - 1)

                'remove the grand total row
                grd1.Rows.RemoveAt(grd1.Rows.Count - 1)

                'read all the cost of sales - without precc - chart of account
                If g_nDatabaseType = 1 Then
                    ' With opt0 checked only accounts of the given Category, Kind 4 and PreCC = 0
                    ' are read; the other branch takes PreCC <> 0. The g_nDatabaseType = 1 form
                    ' uses the dbo prefix, the other qualifies each column with the table name;
                    ' both return the same six columns sorted by Code.
                    sSQL = "SELECT Nr, Code, Description, preCC, ReportDesc, CalcMethod " & " FROM dbo.[Chart of Accounts] " & "Where (((Category) = " & nWhatType & ") " & "AND ((Kind) = 4) " & "And ((PreCC) = 0)) ORDER BY Code"
                Else
                    sSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code," _
                        & " [Chart of Accounts].Description, [Chart of Accounts].preCC," _
                        & " [Chart of Accounts].ReportDesc, [Chart of Accounts].CalcMethod " _
                        & "From [Chart of Accounts] " _
                        & "Where ((([Chart of Accounts].Category) = " & Format(nWhatType) & ")" _
                        & " And (([Chart of Accounts].Kind) = 4) " _
                        & "And (([Chart of Accounts].PreCC) = 0)) ORDER BY [Chart of Accounts].Code;"
                End If
            Else

                'remove the total row - from grid1
                grdKSTCC.Rows.RemoveAt(grdKSTCC.Rows.Count - 2)
                grd1.Rows.RemoveAt(grd1.Rows.Count - 2)
                grdKSTCC.Rows.RemoveAt(grdKSTCC.Rows.Count - 1)
                grd1.Rows.RemoveAt(grd1.Rows.Count - 1)

                'read all the cost of sales - with precc - chart of account
                If g_nDatabaseType = 1 Then
                    sSQL = "SELECT Nr, Code, Description, preCC, ReportDesc, CalcMethod FROM dbo.[Chart of Accounts]" &
                        " Where (((Category) = " & nWhatType & ") AND ((Kind) = 4) And ((PreCC) <> 0)) ORDER BY Code"
                Else
                    sSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code," _
                        & " [Chart of Accounts].Description, [Chart of Accounts].preCC," _
                        & " [Chart of Accounts].ReportDesc, [Chart of Accounts].CalcMethod " _
                        & "From [Chart of Accounts] " _
                        & "Where ((([Chart of Accounts].Category) = " & Format(nWhatType) & ")" _
                        & " And (([Chart of Accounts].Kind) = 4) " _
                        & "And (([Chart of Accounts].PreCC) <>0)) " _
                        & "ORDER BY [Chart of Accounts].Code;"
                End If
            End If

            ' The whole filtered list is fetched on every call, but only records nStart to nEnd -
            ' 1 are used below.
            rsData3 = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_COMPANY, sSQL).DefaultView
            ' The page starts where the last one ended and stops at nCountVariable more records or
            ' at the end of the list. Example: nEnd 20, nCountVariable 20, 55 records gives
            ' records 20 to 39 and nEnd 40; with 30 records nEnd becomes 30.
            nMaxCount = nEnd + nCountVariable
            'set the nEnd value to either to nMaxCount or the total variable found wich is less
            If rsData3.Count > nMaxCount Then
                nStart = nEnd
                nEnd = nMaxCount
            Else
                nStart = nEnd
                nEnd = rsData3.Count
            End If
            ' Rows are addressed by i right after Rows.Add, so each grid must hold exactly nStart
            ' rows when the loop starts for row index and record index to match.
            For i = nStart To nEnd - 1
                ' Both branches pick the same text: ReportDesc when it is not empty, otherwise
                ' Description.
                If rsData3(i)("preCC") Then
                    If rsData3(i)("ReportDesc").ToString <> "" Then
                        asRowName(1) = Format(rsData3(i)("ReportDesc").ToString, "{0}")
                    Else
                        asRowName(1) = Format(rsData3(i)("Description").ToString, "{0}")
                    End If
                Else
                    If rsData3(i)("ReportDesc").ToString <> "" Then
                        asRowName(1) = Format(rsData3(i)("ReportDesc").ToString, "{0}")
                    Else
                        asRowName(1) = Format(rsData3(i)("Description").ToString, "{0}")
                    End If
                End If
                sCodeNr = Format(rsData3(i)("Nr").ToString, "{0}")

                asRowName(0) = Format(rsData3(i)("Code").ToString, "{0}")
                Code = Format(rsData3(i)("Code").ToString, "{0}")

                ' A true CalcMethod selects the central-share calculation below; false uses the
                ' stored CostSharing percent.
                Increase = rsData3(i)("CalcMethod")

                dCOTurnOver = GetTurnOver(asRowName(0).ToString)

                ' Formatting with "Standard" and assigning back to a Double, allowed under Option
                ' Strict Off, rounds the turnover to two decimals.
                dCOTurnOver = Format(dCOTurnOver, "Standard")


                ' The caption shows the turnover before chk0 adds the PreCC amount, while the
                ' amounts in grd1 use the total with it.
                sColName = asRowName(0).ToString & " - " & asRowName(1).ToString & " - " & dCOTurnOver

                If chk0.Checked = True Then
                    'get also the precc
                    dCOTurnOver = dCOTurnOver + GetIncludePreCC(asRowName(0).ToString)
                End If

                Try

                    'create the number of rows needed and the cells will take the date caption name of Cost Object
                    grdKSTCC.Rows.Add(sColName)
                    grdKSTCC.Rows(i).Cells(0).Value = sColName
                    ' Cell 2 keeps the account Nr of the row beside the caption in cell 0.
                    grdKSTCC.Rows(i).Cells(2).Value = sCodeNr
                    grdKSTCC.Rows(i).Height = 21

                    'case the CostSharing table contains the cost
                    sSQL = "SELECT * FROM CostSharing WHERE ((CodeNrLink) = " & sCodeNr & ")" & " ORDER BY CodeNr;"
                    ' CostSharing rows whose CodeNrLink is this account's Nr name the accounts
                    ' receiving part of its cost; each receiver's CodeNr is also the name of its
                    ' grd1 column.
                    rsData = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_COMPANY, sSQL).DefaultView
                    'If there is a cost
                    If rsData.Count <> 0 Then
                        grd1.Rows.Add("")
                        For x = 0 To rsData.Count - 1
                            nPreCC = CInt(Format(rsData(x)("CodeNr").ToString, "{0}"))
                            sCode = ReturnCode(nPreCC, enumCodeBox.CostObject) 'get the code

                            ' Only receivers whose cost-object code is "4" get an amount; the
                            ' others leave their cell empty and only set the row height.
                            If sCode = "4" Then 'cost of sales
                                nMainCodeNr = CInt(sCodeNr)
                                'does the preCC come from the IS table:
                                sPreCCCode = ReturnCode(nPreCC, enumCodeBox.MainAccount)
                                If Increase Then
                                    'get turnover for this CO
                                    dStandard = 0
                                    ' The receiver's GetTotalCO divided by dCOGrandTotal is
                                    ' applied to this row's turnover. Example: 2000 of 8000 with
                                    ' turnover 10000 gives share 0.25, amount 2500, shown as
                                    ' "*2500 (25%)"; the leading * marks this method. If either
                                    ' total is zero, amount and percent stay 0 and no division
                                    ' happens.
                                    nCoTotal = GetTotalCO(sPreCCCode)
                                    If nCoTotal <> 0 And dCOGrandTotal <> 0 Then
                                        dCoCentralPercent = nCoTotal / dCOGrandTotal
                                        dStandard = dCOTurnOver * dCoCentralPercent
                                        dCoCentralPercent = g_DataFunctions.GetValue(dCoCentralPercent * 100, False)
                                    Else
                                        dCoCentralPercent = 0
                                    End If

                                    dCoCentralPercent = Format(dCoCentralPercent, "Standard")
                                    dStandard = Format(dStandard, "Standard")
                                    'put in the grid


                                    sColName = "*" & dStandard & " (" & dCoCentralPercent & "%)"
                                    sColumn = nPreCC.ToString
                                    grd1(sColumn, i).Value = sColName
                                    grd1.Rows(i).Height = 21


                                Else
                                    'get cost percent from the pre_cento
                                    dCsPercent = ReturnCSPercent(nPreCC, nMainCodeNr, 0)

                                    ' ReturnCSPercent gives the stored percent for this receiver
                                    ' and account. Example: 25 becomes 0.25, so a turnover of
                                    ' 10000 gives 2500, shown as "2500 (25%)".
                                    dPercent = g_DataFunctions.GetValue(dCsPercent / 100, False)

                                    'get the LCO
                                    dStandard = dCOTurnOver * dPercent

                                    dStandard = Format(dStandard, "Standard")
                                    sColName = dStandard & " (" & dCsPercent & "%)"

                                    sColumn = nPreCC.ToString
                                    grd1(sColumn, i).Value = sColName
                                    grd1.Rows(i).Height = 21


                                End If
                            Else

                                grd1.Rows(i).Height = 21
                            End If
                            sCode = ""
                        Next
                    Else
                        ' With no cost sharing an empty row is still added, so grd1 keeps the same
                        ' row count as grdKSTCC.
                        grd1.Rows.Add(sColName)
                        grd1.Rows(i).Cells(0).Value = ""
                        grd1.Rows(i).Height = 21
                    End If
                Catch ex As Exception

                End Try

            Next
            ' Equal header heights keep both grids' rows at the same vertical positions, which the
            ' scroll sync depends on.
            grdKSTCC.ColumnHeadersHeight = grd1.ColumnHeadersHeight

            'case more then allowed
            If rsData3.Count > nMaxCount Then
                ' When more records remain than this page holds, a message row is added to both
                ' grids; the mouse handlers compare against the same message text.
                Dim asMessage As String() = {g_Messages.ShowMessage(globalvars.nBase3 + 98), ""}
                i = grdKSTCC.Rows.Add(asMessage)
                grdKSTCC.Rows(i).DefaultCellStyle = cCST
                grdKSTCC.Rows(i).Height = 21
                grd1.Rows.Add(asMessage)
                grd1.Rows(i).Cells(0).Value = ""
                grd1.Rows(i).Height = 21
            End If

            ' Taken after the optional message row, so nCountGrid - 1 is the message row's index
            ' whenever it exists; the CellMouseEnter and CellMouseLeave handlers rely on this.
            nCountGrid = grdKSTCC.RowCount

            Dim rsNew As New DataView
            Dim nDesc As String

            'get the total row's value - cost of sales percent
            nDesc = "Total"
            ' i now indexes the Total row in both grids, and the loop below writes column totals
            ' into row i of grd1.
            i = grdKSTCC.Rows.Add(nDesc)
            grdKSTCC.Rows(i).Height = 21
            grdKSTCC.Rows(i).DefaultCellStyle.BackColor = Color.LightGray

            sRowName = ""
            grd1.Rows.Add(sRowName)
            grd1.Rows(i).Cells(0).Value = ""
            grd1.Rows(i).Height = 21
            grd1.Rows(i).DefaultCellStyle.BackColor = Color.LightGray


            'SUM OF ALL THE CODE FOR A SPECIFIC MAIN ROW AND FOR EACH COLUMN - CC


            'exclude sales from this total
            nWhatType = 4  'sales
            If g_nDatabaseType = 1 Then
                ' Reads every Category 4, Kind 4 account regardless of PreCC, so each such
                ' account's column gets a total whatever filter built the page.
                sSQL = "SELECT Nr, Code, Description, preCC, ReportDesc, CalcMethod FROM dbo.[Chart of Accounts] Where (((Category) = " & nWhatType & ") AND ((Kind) = 4)) ORDER BY Code"
            Else
                sSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code," _
                    & " [Chart of Accounts].Description, [Chart of Accounts].preCC," _
                    & " [Chart of Accounts].ReportDesc, [Chart of Accounts].CalcMethod " _
                    & "From [Chart of Accounts] " _
                    & "Where ((([Chart of Accounts].Category) = " & Format(nWhatType) & ")" _
                    & " And (([Chart of Accounts].Kind) = 4) ) ORDER BY [Chart of Accounts].Code;"
            End If


            ' rsNew drives both the grd1 Total cells and the PercentAmount fields saved below, in
            ' Code order.
            rsNew = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_COMPANY, sSQL).DefaultView

            If rsNew.Count > 0 Then
                For nRow = 0 To rsNew.Count - 1
                    dCOTurnOver = 0
                    sCodeNr = Format(rsNew(nRow)("Nr").ToString, "{0}")
                    'get the turnover of the respective department, depending if its precc and check box is checked
                    dCOTurnOver = GetTurnOver(Format((rsNew(nRow)("Code").ToString), "{0}"))

                    nSum = 0
                    nSum1 = 0
                    'lets get to every column of each row for this code
                    Try

                        ' Adds up the value in column sCodeNr over every grd1 row, then adds the
                        ' column account's own turnover. Example: cells of 2500 and 1000 plus a
                        ' turnover of 5000 give a Total of 8500. If sCodeNr is not a grd1 column
                        ' the exception leaves that Total cell empty, but the save below still
                        ' runs with nSum as far as it got.
                        For nCol = 0 To grd1.RowCount - 1
                            dCOLinePercent = GetValue(grd1(sCodeNr, nCol).Value)
                            nSum = nSum + dCOLinePercent

                            nSum1 = nSum1 + GetValuePercent(grd1(sCodeNr, nCol).Value)

                        Next
                        nSum = nSum + dCOTurnOver
                        sColName = Format(nSum, "Standard")
                        grd1(sCodeNr, i).Value = sColName
                        grd1.Rows(i).Height = 21

                    Catch ex As Exception

                    End Try


                    Try
                        sValue = "30"
                        arrField = Nothing

                        utFields = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                        Dim sVariable As String
                        sVariable = Format(nSum, "Standard") 'percent value

                        ' Only the first 12 accounts are saved: account nRow goes to field
                        ' PercentAmount(nRow + 1) of the sDBMatrix row whose CCCode is 30, with
                        ' one UpdateData call per account.
                        If nRow < 12 Then
                            Select Case nRow
                                Case 0
                                    utFields.SetSQLFields("PercentAmount1", sVariable, eFType.NumberFieldType)
                                Case 1
                                    utFields.SetSQLFields("PercentAmount2", sVariable, eFType.NumberFieldType)
                                Case 2
                                    utFields.SetSQLFields("PercentAmount3", sVariable, eFType.NumberFieldType)
                                Case 3
                                    utFields.SetSQLFields("PercentAmount4", sVariable, eFType.NumberFieldType)
                                Case 4
                                    utFields.SetSQLFields("PercentAmount5", sVariable, eFType.NumberFieldType)
                                Case 5
                                    utFields.SetSQLFields("PercentAmount6", sVariable, eFType.NumberFieldType)
                                Case 6
                                    utFields.SetSQLFields("PercentAmount7", sVariable, eFType.NumberFieldType)
                                Case 7
                                    utFields.SetSQLFields("PercentAmount8", sVariable, eFType.NumberFieldType)
                                Case 8
                                    utFields.SetSQLFields("PercentAmount9", sVariable, eFType.NumberFieldType)
                                Case 9
                                    utFields.SetSQLFields("PercentAmount10", sVariable, eFType.NumberFieldType)
                                Case 10
                                    utFields.SetSQLFields("PercentAmount11", sVariable, eFType.NumberFieldType)
                                Case 11
                                    utFields.SetSQLFields("PercentAmount12", sVariable, eFType.NumberFieldType)
                            End Select

                            arrField = utFields.GetSQLFields
                            arrWhere = Nothing
                            y = 0
                            ReDim Preserve arrWhere(y)

                            arrWhere(y).Name = "CCCode"
                            arrWhere(y).Value = " = " & sValue 'this code
                            ' The quoted form is the value that reaches the filter, comparing
                            ' CCCode with sValue as text.
                            arrWhere(y).Value = " = '" & sValue & "'"

                            BLLDF.UpdateData(DatabaseFunctionBL.DB_COMPANY, arrField, sDBMatrix, arrWhere) 'the Chart of Account table
                        End If
                    Catch ex As Exception

                    End Try
                Next

            End If

            'the total
            dCoTotal = Format(dCOGrandTotal, "Standard")
            ' The income row shows dCOGrandTotal rounded by "Standard"; it uses the same code 30
            ' as the saved totals.
            sRowName = "30 - " & "Ertrag/Income" & " (" & dCoTotal & ")" 'This is the name of the last row
            i = grdKSTCC.Rows.Add(sRowName)
            grdKSTCC.Rows(i).Height = 21
            grdKSTCC.Rows(i).DefaultCellStyle.BackColor = Color.Yellow

            sRowName = ""
            grd1.Rows.Add(sRowName)
            grd1.Rows(i).Cells(0).Value = ""
            grd1.Rows(i).Height = 21
            grd1.Rows(i).DefaultCellStyle.BackColor = Color.Yellow


            'starting sales with code 30120
            nWhatType = 4  'sales
            If g_nDatabaseType = 1 Then
                sSQL = "SELECT Nr, Code, Description, preCC, ReportDesc, CalcMethod FROM dbo.[Chart of Accounts] Where (((Category) = " & nWhatType & ") AND ((Kind) = 4) ) ORDER BY Code"
            Else
                sSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code," _
                    & " [Chart of Accounts].Description, [Chart of Accounts].preCC," _
                    & " [Chart of Accounts].ReportDesc, [Chart of Accounts].CalcMethod " _
                    & "From [Chart of Accounts] " _
                    & "Where ((([Chart of Accounts].Category) = " & Format(nWhatType) & ")" _
                    & " And (([Chart of Accounts].Kind) = 4) ) ORDER BY [Chart of Accounts].Code;"
            End If

            rsNew = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_COMPANY, sSQL).DefaultView

            If rsNew.Count > 0 Then
                For nCol = 0 To rsNew.Count - 1
                    dCoTotal = 0
                    sCode = Format(rsNew(nCol)("Code").ToString, "{0}")
                    sCodeNr = Format(rsNew(nCol)("Nr").ToString, "{0}")

                    ' Each sales account's GetTotalCO is shown on the income row with its share of
                    ' dCOGrandTotal. Example: 2000 of 8000 gives "2,000.00 (25.00%)"; a zero on
                    ' either side gives 0%.
                    dCoTotal = GetTotalCO(sCode)

                    If dCoTotal <> 0 And dCOGrandTotal <> 0 Then
                        dCoCentralPercent = (dCoTotal / dCOGrandTotal) * 100
                    Else
                        dCoCentralPercent = 0
                    End If
                    sColName = Format(dCoTotal, "Standard") & " (" & Format(dCoCentralPercent, "Standard") & "%)"
                    grd1(sCodeNr, i).Value = sColName
                    grd1.Rows(i).Height = 21
                Next
            End If


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The hand cursor appears only over column 0 of row nCountGrid - 1, and only when that cell
    ''' holds the "more records" message, so the last data row gets no hand cursor when no message
    ''' row was added.
    ''' </summary>
    Private Sub grdKSTCC_CellMouseEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdKSTCC.CellMouseEnter
        Try
            If e.RowIndex <> -1 And e.ColumnIndex <> -1 Then
                '----- If the mouse is entered the Grid Name , then the cursor is changed to the hand cursor...
                If e.ColumnIndex = 0 And e.RowIndex = nCountGrid - 1 Then
                    If grdKSTCC(0, nCountGrid - 1).Value.ToString = g_Messages.ShowMessage(globalvars.nBase3 + 98) Then
                        Me.Cursor = Cursors.Hand
                    End If
                Else

                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Restores the default cursor under the same row, column and message test that CellMouseEnter
    ''' used to set the hand cursor.
    ''' </summary>
    Private Sub grdKSTCC_CellMouseLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdKSTCC.CellMouseLeave


        If e.RowIndex <> -1 And e.ColumnIndex <> -1 Then
            '----- If the mouse is entered the Grid Name , then the cursor is changed to the hand cursor...
            If e.ColumnIndex = 0 And e.RowIndex = nCountGrid - 1 Then
                If grdKSTCC(0, nCountGrid - 1).Value.ToString = g_Messages.ShowMessage(globalvars.nBase3 + 98) Then
                    Me.Cursor = Cursors.Default
                End If
            Else

            End If
        End If
    End Sub

    Private Sub grdKSTCC_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles grdKSTCC.Scroll


        ' Keeps grd1 scrolled to the same first row as grdKSTCC, which works because both grids
        ' hold the same rows at the same indexes.
        grd1.FirstDisplayedScrollingRowIndex = grdKSTCC.FirstDisplayedScrollingRowIndex

        Try

        Catch ex As Exception

        End Try
    End Sub

    Private Sub grdKSTCC_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdKSTCC.SelectionChanged
        Try

            ' Mirrors the current row into grd1 by selecting its first cell; errors, such as a
            ' missing current row, are swallowed.
            grd1.Rows(grdKSTCC.CurrentRow.Index).Cells(0).Selected = True
        Catch ex As Exception

        End Try
    End Sub


    Private Sub grd1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd1.SelectionChanged
        Try

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The first click into a box with nothing selected selects all its text; bSelect blocks
    ''' re-selecting on later clicks until msk_Leave clears it, so the user can still place the
    ''' caret.
    ''' </summary>
    Private Sub msk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk1.Click, msk0.Click
        Dim msk As System.Windows.Forms.MaskedTextBox
        Dim sSelText As String

        msk = CType(sender, System.Windows.Forms.MaskedTextBox)
        Try
            If Not (bSelect) Then
                sSelText = msk.SelectedText
                If sSelText.Trim.Length = 0 Then
                    msk.SelectAll()
                    bSelect = True
                End If
            End If
        Catch ex As Exception
            'end of the function
        End Try
    End Sub

    Private Sub msk_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk1.GotFocus, msk0.GotFocus
        Dim nIndex As Short
        Dim sLastMonth As String

        ' The value F.GVal returns for the control name selects the case below and is stored in
        ' nLastIndex for the next focus change.
        nIndex = F.GVal(sender.name)
        Try


            If sLastObject = "mask" Then
                Select Case nIndex
                    Case 1  'msk1
                        '1.check if the current msk is blank or contains the Last Year
                        '2.if so fill it up with the last month.
                        If nIndex = nLastIndex + 1 Then
                            ' Equality with mskBlank's text means nothing has been typed yet, so
                            ' msk1 is filled from the previously focused box (index nLastIndex).
                            If grp0.Controls("msk" & CStr(nIndex)).Text = mskBlank.Text Then
                                sLastMonth = Me.Controls("msk" & CStr(nLastIndex)).Text
                                If F.Length(sLastMonth) > 0 Then
                                    grp0.Controls("msk" & CStr(nIndex)).Text = sLastMonth
                                End If
                            End If
                        End If

                End Select
            End If
            Try
                CType(sender, System.Windows.Forms.MaskedTextBox).SelectAll()
            Catch ex As Exception
                'end of the function
            End Try
            ' Updated after the prefill check, so that check always sees the previously focused
            ' box, not this one.
            sLastObject = "mask"
            nLastIndex = nIndex
        Catch ex As Exception
            'end of the function
        End Try
    End Sub

    Private Sub msk_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles msk1.KeyDown, msk0.KeyDown
        Try
            ' F4 opens DateLookup for the box that got the key and returns focus to it. Back and
            ' Delete set bBackKey so the next TextChanged keeps the edited text instead of
            ' reformatting it.
            If e.KeyCode = Keys.F4 Then
                Select Case F.GVal(sender.name)
                    Case "0"
                        DateLookup(msk0)
                        msk0.Focus()
                    Case "1"
                        DateLookup(msk1)
                        msk1.Focus()
                End Select
            ElseIf e.KeyCode = Keys.Back Then
                bBackKey = True
            ElseIf e.KeyCode = Keys.Delete Then
                bBackKey = True
            End If
        Catch ex As Exception
            'end of the function
        End Try
    End Sub

    Private Sub msk_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk1.Leave, msk0.Leave
        Try
            ' Clearing bSelect lets the next click after re-entry select all text again.
            bSelect = False
        Catch ex As Exception
            'end of the function
        End Try
    End Sub

    ''' <summary>
    ''' Non-empty text is normalised by CheckIfDate1_GL and replaces the text when it is a valid
    ''' date that differs from it. When it already equals the text and msk1 still shows the blank
    ''' mask, the date is copied into msk1, so leaving msk0 with a valid date prefills msk1.
    ''' </summary>
    Private Sub msk_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk1.LostFocus, msk0.LostFocus
        Dim sFirstDate, sSecondDate As String
        Dim nIndex As Short

        nIndex = F.GVal(sender.name)
        Try

            Select Case nIndex
                Case 0, 1 'begin date
                    sFirstDate = Trim(Me.Controls("msk" & CStr(nIndex)).Text)
                    If F.Length(sFirstDate) <> 0 Then
                        sSecondDate = CheckIfDate1_GL(sFirstDate)
                        If g_DateFunctions.CheckIfDate(sSecondDate) Then
                            If sFirstDate <> sSecondDate Then
                                Me.Controls("msk" & CStr(nIndex)).Text = sSecondDate
                            Else
                                If msk1.Text = mskBlank.Text Then
                                    msk1.Text = sFirstDate
                                End If
                            End If
                        End If
                    End If
            End Select


        Catch Exceive As Exception
            'end of the function
        End Try


    End Sub


    ''' <summary>
    ''' Each text change except the one right after Back or Delete is passed through CheckIfDate1_GL
    ''' and written back; bBackKey is cleared after one change, so only a single edit skips
    ''' reformatting. Setting bDateChange and making cmd1 the AcceptButton lets Enter trigger cmd1
    ''' once a date has changed.
    ''' </summary>
    Private Sub msk_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk1.TextChanged, msk0.TextChanged

        Try
            If bBackKey Then
                CType(sender, System.Windows.Forms.MaskedTextBox).Text = sender.text
                bBackKey = False
            Else
                CType(sender, System.Windows.Forms.MaskedTextBox).Text = CheckIfDate1_GL(sender.text) 'returns the date
            End If
            bDateChange = True   'changed
            Me.AcceptButton = Me.cmd1
        Catch ex As Exception
            'end of the function
        End Try

    End Sub


End Class
