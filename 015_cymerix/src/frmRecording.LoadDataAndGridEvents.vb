' Saves or cancels the current entry on the recording form, filters the list as search text
' changes, and loads the main grid (grd0) and the secondary grid (grd1) one page at a time. Paging
' runs through the shared fields nStart and nEnd, which each load moves forward by
' globalvars.g_PageCounterGL. A styled trailing row holding message nBase3+98 marks that more rows
' exist, and clicking it in grd0 calls LoadData for the next page. Column header clicks switch the
' sort direction in g_GLDataFunctions and reload through ShowData. Option Compare Text makes
' string comparisons in this file case-insensitive, including lblMode checks and load-more text
' matches.
Option Compare Text

Imports System.Data.SqlClient
Imports mivelor.fennoNex
Imports cymerix.frmRecording
Imports Microsoft.Office.Interop
Imports DevComponents.DotNetBar
Imports mivelor.fenmeTia
Imports mivelor.zalnoRex
Imports mivelor.quanoNex
Imports mivelor.ixleNia


Partial Public Class frmRecording
    Inherits System.Windows.Forms.Form

#Region "  Public Functions  "

    ''' <summary>
    ''' Saves the entry form through the same steps as the save branch of cmd_Click, but without the
    ''' demo row limit, then returns the form to Add mode. Any exception ends the method with its
    ''' message.
    ''' </summary>
    Sub SaveLine()

            ' Any exception ends the method with its message.
            Try

                sLastText = txt3.Text
                ' When bChangedIndex is set, the lost-focus handling for the last edited field
                ' (nLastIndex) runs first, so its value is processed before SaveData reads the
                ' form.
                If bChangedIndex = True Then txt_LostFoc(nLastIndex)
                Dim sSubKey As String

                sSubKey = "7.11.00.000"
                If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sSubKey, 0, 0) = True Then

                    bFlag = SaveData()
                    If bFlag = True Then
                        bOption = True
                        ' bOption is True only while btn15_0 is clicked from code, and is reset
                        ' right after.
                        If btn15_0.Checked = True Then tsbMenu_Click(btn15_0, Nothing)
                        bOption = False
                        lblMode.Text = "Add"
                    End If
                    ' ExitOpenForms is called after every permitted save attempt, whether SaveData
                    ' returned True or False.
                    bFlag = g_DataEx.ExitOpenForms("MLG005T", sRecord, "")
                End If

                grd0.Refresh()
                ' With exactly one row, the selection is rebuilt on that row. Boolean.TrueString
                ' is the string "True", which VB converts to True on assignment.
                If grd0.RowCount = 1 Then
                    grd0.ClearSelection()
                    grd0.Rows(0).Selected = Boolean.TrueString
                    grd0.SelectedCells.Item(0).Selected = Boolean.TrueString
                End If

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try


    End Sub
    ''' <summary>
    ''' Discards the current entry. In Edit mode the grid row is first restored with
    ''' UpdateGrid(lblOption.Tag). The form is then cleared, set to Add mode, and row nWhatRow is
    ''' reselected. Exceptions are swallowed with no message.
    ''' </summary>
    Sub CancelRecording()

        Try
            Cursor = Cursors.WaitCursor

            If lblMode.Text = "Edit" Then
                UpdateGrid(lblOption.Tag)
            End If
            ClearEntryForm()

            bOption = True
            If btn15_0.Checked = True Then tsbMenu_Click(btn15_0, Nothing)
            bOption = False
            lblMode.Text = "Add"
            If grd0.RowCount > 0 Then
                ' If nWhatRow or the second selected cell is out of range, the exception jumps to
                ' the empty Catch, and the ClickFunction call and button states below are skipped.
                grd0.Rows(nWhatRow).Selected = 1
                grd0.SelectedCells.Item(1).Selected = 1
            End If

            bFlag = g_DataEx.ExitOpenForms("MLG005T", sRecord, "")
            Cursor = Cursors.Default
            ' ClickFunction gets "Recording" when the grid has rows and "NewTable" when it is
            ' empty.
            If grd0.RowCount <> 0 Then
                ClickFunction("Recording")
            Else
                ClickFunction("NewTable")

            End If
            SetRecordButtonsA()
            btn5.Enabled = False
            btn8.Enabled = True
            btn12.Enabled = True
            btn19.Enabled = True

        Catch ex As Exception

        End Try

    End Sub

#End Region
#Region "  Control Events  "

    ''' <summary>
    ''' The sender's name is passed through F.GVal, and the result picks the branch: 0 is the save
    ''' path and 1 the cancel path. The Finally block always resets the cursor and btn5/8/12/19,
    ''' even after an error.
    ''' </summary>
    Private Sub cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    cmd0.Click, cmd1.Click
        Dim Style As New DataGridViewCellStyle
        Try

            Dim index As Short = F.GVal(sender.name)
            Cursor = Cursors.WaitCursor

            Select Case index
                Case 0
                    ' The literal comparison always holds, so the demo check depends only on
                    ' bDemoVersion.
                    If "M" = "M" Then
                        ' In the demo version a save is refused once the CreateJournalR query
                        ' returns 50 or more rows. For example, 49 rows lets the save go on, while
                        ' 50 beeps and shows message 583. Exit Select skips the save but still
                        ' runs the shared steps after End Select.
                        If bDemoVersion Then


                            Dim sSQLString As String
                            sSQLString = CreateJournalR()
                            Dim dv As DataView = BLLDF.ExecuteDataTable(1, sSQLString).DefaultView


                            If dv.Count < 50 Then
                            Else
                                Beep()
                                MsgBox(g_Messages.ShowMessage(583), MsgBoxStyle.Information, Me.Text)
                                Exit Select
                            End If
                        End If

                    End If

                    sLastText = txt3.Text
                    If bChangedIndex = True Then txt_LostFoc(nLastIndex)
                    Dim sSubKey As String

                    sSubKey = "7.11.00.000"
                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sSubKey, 0, 0) = True Then

                        bFlag = SaveData()
                        If bFlag = True Then
                            bOption = True
                            If btn15_0.Checked = True Then tsbMenu_Click(btn15_0, Nothing)
                            bOption = False
                            lblMode.Text = "Add"
                        End If
                        bFlag = g_DataEx.ExitOpenForms("MLG005T", sRecord, "")
                    End If

                    grd0.Refresh()
                    ' The condition here is RowCount <= 1. With zero rows, Rows(0) throws, and
                    ' this inner Catch keeps the rest of the handler running.
                    Try
                        If grd0.RowCount <= 1 Then
                            grd0.ClearSelection()
                            grd0.Rows(0).Selected = Boolean.TrueString
                            grd0.SelectedCells.Item(0).Selected = Boolean.TrueString
                        End If
                    Catch ex As Exception

                    End Try
                    ' After a save the grid is enabled again and the bFlagLKP and bFlagBusy flags
                    ' are cleared.
                    grd0.Enabled = True
                    bFlagLKP = False
                    bFlagBusy = False

                Case 1
                    If lblMode.Text = "Edit" Then
                        UpdateGrid(lblOption.Tag)
                    End If
                    ClearEntryForm()

                    bOption = True
                    If btn15_0.Checked = True Then tsbMenu_Click(btn15_0, Nothing)
                    bOption = False
                    lblMode.Text = "Add"
                    If grd0.RowCount > 0 Then
                        grd0.Rows(nWhatRow).Selected = 1
                        ' Unlike CancelRecording, this branch selects SelectedCells item 2. An
                        ' out-of-range index goes to the outer Catch and shows its message.
                        grd0.SelectedCells.Item(2).Selected = 1
                    End If

                    bFlag = g_DataEx.ExitOpenForms("MLG005T", sRecord, "")
                    bFlagLKP = False
                    bFlagBusy = False
            End Select
            Cursor = Cursors.Default
            ' bStats and bStatus are cleared after either branch, and also after a demo refusal.
            bStats = False
            bStatus = False
            If grd0.RowCount <> 0 Then
                ClickFunction("Recording")
            Else
                ClickFunction("NewTable")

            End If
            SetRecordButtonsA()

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Cursor = Cursors.Default
            btn5.Enabled = False
            btn8.Enabled = True
            btn12.Enabled = True
            btn19.Enabled = True
        End Try

    End Sub

    ''' <summary>
    ''' Each change of the search text reapplies the filters through MainFilters(0). bApplySearch
    ''' makes LoadData use ApplyFilterSearch when no ledger account is entered in txtS10.
    ''' </summary>
    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles txtSearch.TextChanged
        Try
            Cursor = Cursors.WaitCursor
            bApplyFilter = True
            bApplySearch = True


            ' The filter mode is 2 when chk11 is checked and 0 otherwise.
            If chk11.Checked = True Then
                globalVarsGL.g_nFilterMode = 2
            Else
                globalVarsGL.g_nFilterMode = 0
            End If


            MainFilters(0)
        Catch ex As Exception

        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

#End Region
#Region "  Grid Events  "

    ''' <summary>
    ''' Only the last grid row is checked. The load happens only when the clicked cell's text equals
    ''' message nBase3+98, so clicking a blank cell of that row does nothing.
    ''' </summary>
    Private Sub grd0_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grd0.CellMouseClick
        Try
            Cursor = Cursors.WaitCursor

            If e.RowIndex = grd0.Rows.Count - 1 Then
                If grd0.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString = g_Messages.ShowMessage(globalvars.nBase3 + 98) Then 'Load More
                    LoadData()
                End If
            End If
        Catch ex As Exception

        Finally
            Cursor = Cursors.Default
        End Try


    End Sub
    ''' <summary>
    ''' Appends the next page to grd0. The trailing load-more row is removed first, the SQL is
    ''' chosen by m_index and the filter flags, the page from nEnd onward is drawn, and a new
    ''' load-more row is added if rows remain. For example, with nEnd=100, page size 50 and 180
    ''' result rows, rows 100 to 149 are added, nEnd becomes 150, and a load-more row follows
    ''' because 180 &gt; 150.
    ''' </summary>
    Private Sub LoadData()

        Try

            Dim sSQLString As String = String.Empty
            Dim Style As New DataGridViewCellStyle

            Style.Font = New Font("Arial", 8, FontStyle.Underline)
            Style.ForeColor = Color.Blue

            Cursor = Cursors.WaitCursor
            ' Precondition: the last grid row is the load-more row. Otherwise this removes a real
            ' data row.
            grd0.Rows.RemoveAt(grd0.Rows.Count - 1)

            bListShown = False
            Dim dv, dv2, dv1 As DataView
            Dim index1, index2, index3, intCount1 As Integer
            Dim bFlg As Boolean
            Dim row() As String
            dv1 = New DataView


            ' m_index 0 is the journal/ledger view and 2 is the recurring view. For any other
            ' value sSQLString stays empty.
            If m_index = 0 Then
                If bApplyMore = True Then
                    ' The filter order is: ApplyFilterMore2 when bApplyFilterMore is set;
                    ' otherwise the ledger query when txtS10 has an account; otherwise the search
                    ' or general filter. bFlg is True only for the ledger query.
                    If bApplyFilterMore = True Then
                        dv2 = New DataView
                        sSQLString = ApplyFilterMore2()
                        bFlg = False
                    Else
                        If txtS10.Text <> "" Then
                            ' A start balance is computed only when mskS0 holds a valid date and
                            ' FindADORecord fills dv1 with rows. g_nDatabaseType 1 picks the SQL
                            ' variant. A non-date in mskS0 sets the balance to 0.
                            If IsDate(mskS0.Text) Then
                                Dim blnFlg As Boolean = FindADORecord(0, 1, dv1, "MLG001", "", "", "", False)
                                If dv1.Count <> 0 Then
                                    If g_nDatabaseType = 1 Then
                                        m_dBalance = GetStartBalanceSQL(txtS10.Text, True, True)
                                    Else
                                        m_dBalance = GetStartBalance(txtS10.Text, True, True)
                                    End If
                                End If
                            Else
                                m_dBalance = 0
                            End If

                            bFlg = ReturnedCat(txtS10.Text)
                            ' ReturnedCat picks GetBalance or GetBalanceA for the label. The
                            ' "Standard" format shows thousands separators and two decimals.
                            If bFlg Then lblValS0.Text = Format(GetBalance(txtS10.Text), "Standard") Else lblValS0.Text = Format(GetBalanceA(txtS10.Text), "Standard")
                            sSQLString = ApplyFilterLedger()
                            bFlg = True
                        Else

                            If bApplySearch = True Then
                                sSQLString = ApplyFilterSearch()
                                bFlg = False
                            Else
                                sSQLString = ApplyFilter()
                                bFlg = False
                            End If
                        End If
                    End If
                Else
                    ' Without bApplyMore the plain journal query is used, and bApplyFilter is
                    ' cleared.
                    sSQLString = CreateJournalR()
                    bApplyFilter = False
                End If
            ElseIf m_index = 2 Then
                sSQLString = R_CreateRecur()
            End If
            ' The query runs twice. m_dvMore keeps its own result so
            ' grd0_ColumnDisplayIndexChanged can later check whether rows remain beyond nEnd.
            dv = BLLDF.ExecuteDataTable(1, sSQLString).DefaultView
            m_dvMore = BLLDF.ExecuteDataTable(1, sSQLString).DefaultView

            If dv.Count <> 0 Then
                If m_index = 0 Then
                    ' Without a ledger account, rows are drawn by ShowGLRecording with bFlg. With
                    ' an account, ShowBalance runs and the debit and credit totals are reset
                    ' before ShowRecordLedger draws the page.
                    If txtS10.Text = "" Then
                        intCount1 = nEnd + globalvars.g_PageCounterGL
                        ' The page end is capped at the result size. For example, with nEnd=100,
                        ' page size 50 and 130 rows, nEnd becomes 130 and no load-more row is
                        ' added.
                        If dv.Count > intCount1 Then
                            nStart = nEnd
                            nEnd = intCount1

                        Else
                            nStart = nEnd
                            nEnd = dv.Count
                        End If
                        For index1 = nStart To nEnd - 1
                            ShowGLRecording(dv, index1, bFlg)
                        Next


                        If dv.Count > intCount1 Then

                            ' The load-more row carries the message text in column 0 and blanks
                            ' elsewhere. The underlined blue Arial 8 style makes it look like a
                            ' link.
                            ReDim row(18) 'array of columns in grd

                            row(0) = g_Messages.ShowMessage(globalvars.nBase3 + 98)
                            row(1) = ""
                            row(2) = ""
                            row(3) = ""
                            row(4) = ""
                            row(5) = ""
                            row(6) = ""
                            row(7) = ""
                            row(8) = ""
                            row(9) = ""
                            row(10) = ""
                            row(11) = ""
                            row(12) = ""
                            row(13) = ""
                            row(14) = ""
                            row(15) = ""
                            row(16) = ""
                            row(17) = ""
                            row(NUM_GRID_COLS) = ""
                            index1 = grd0.Rows.Add(row)
                            grd0.Rows(index1).DefaultCellStyle = Style


                        End If
                    Else
                        ShowBalance(True)
                        m_dAmtDebit = 0
                        m_dAmtCredit = 0
                        intCount1 = nEnd + globalvars.g_PageCounterGL
                        If dv.Count > intCount1 Then
                            nStart = nEnd
                            nEnd = intCount1

                        Else
                            nStart = nEnd
                            nEnd = dv.Count
                        End If
                        For index2 = nStart To nEnd - 1
                            ShowRecordLedger(dv, index2, True, False)

                        Next
                        If dv.Count > intCount1 Then

                            ' The ledger layout sizes the load-more row from NUM_GRID_COLS instead
                            ' of a fixed count.
                            ReDim row(NUM_GRID_COLS - 1) 'array of columns in grd

                            row(0) = g_Messages.ShowMessage(globalvars.nBase3 + 98)
                            row(1) = ""
                            row(2) = ""
                            row(3) = ""
                            row(4) = ""
                            row(5) = ""
                            row(6) = ""
                            row(7) = ""
                            row(8) = ""
                            row(9) = ""
                            row(10) = ""
                            row(11) = ""
                            row(12) = ""
                            row(13) = ""
                            row(14) = ""
                            row(15) = ""
                            row(16) = ""
                            row(17) = ""
                            index1 = grd0.Rows.Add(row)
                            grd0.Rows(index1).DefaultCellStyle = Style


                        End If
                    End If
                ElseIf m_index = 2 Then
                    ' The recurring view pages the same way through R_ShowRecord and uses a
                    ' six-column load-more row.
                    intCount1 = nEnd + globalvars.g_PageCounterGL
                    If dv.Count > intCount1 Then
                        nStart = nEnd
                        nEnd = intCount1

                    Else
                        nStart = nEnd
                        nEnd = dv.Count
                    End If
                    For index3 = nStart To nEnd - 1
                        R_ShowRecord(dv, index3)


                    Next
                    If dv.Count > intCount1 Then

                        ReDim row(5)
                        row(0) = g_Messages.ShowMessage(globalvars.nBase3 + 98)
                        row(1) = ""
                        row(2) = ""
                        row(3) = ""
                        row(4) = ""
                        row(5) = ""
                        index1 = grd0.Rows.Add(row)
                        grd0.Rows(index1).DefaultCellStyle = Style


                    End If

                End If
            End If
            ' nCountGrid records the row count, so the mouse enter and leave handlers find the
            ' load-more row at nCountGrid-1.
            nCountGrid = grd0.RowCount
        Catch ex As Exception
            MsgBox("19")
            MsgBox(ex.Message)
        Finally
            Cursor = Cursors.Default

        End Try

    End Sub
    ''' <summary>
    ''' Pages grd1 the same way, using R_CreateSQL and R_ShowRecordRecur. It shares nStart and nEnd
    ''' with LoadData. Here the load-more text sits in column 1, and the trailing row is removed
    ''' after the query has run.
    ''' </summary>
    Private Sub R_LoadData()


        Dim intCount2 As Integer
        Dim strRowValue As String = String.Empty
        Dim dv1 As DataView
        Dim index1, index2 As Integer
        Dim index3 As Short
        Dim bFlg As Boolean
        Dim row() As String
        dv1 = New DataView
        index1 = 0
        index2 = 0
        Dim Style As New DataGridViewCellStyle
        Dim dict As New SortedList

        Try

            Style.Font = New Font(grd1.Font, FontStyle.Underline)
            Style.ForeColor = Color.Blue


            strRowValue = R_CreateSQL()
            dv1 = BLLDF.ExecuteDataTable(1, strRowValue).DefaultView
            ' Precondition: grd1 has at least one row. RemoveAt(-1) on an empty grid throws, and
            ' the Catch shows its message.
            grd1.Rows.RemoveAt(grd1.Rows.Count - 1)

            If dv1.Count <> 0 Then

                intCount2 = nEnd + globalvars.g_PageCounterGL
                If dv1.Count > intCount2 Then
                    nStart = nEnd
                    nEnd = intCount2

                Else
                    nStart = nEnd
                    nEnd = dv1.Count
                End If

                For index2 = nStart To nEnd - 1
                    R_ShowRecordRecur(dv1, index2)

                Next index2
                If dv1.Count > intCount2 Then

                    ReDim row(3)
                    row(0) = ""
                    row(1) = g_Messages.ShowMessage(globalvars.nBase3 + 98)
                    row(2) = ""
                    row(3) = ""
                    index1 = grd1.Rows.Add(row)
                    grd1.Rows(index1).DefaultCellStyle = Style

                End If


                ' nCountGrid is updated from grd1 only when the query returned rows.
                nCountGrid = grd1.RowCount
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' A right click rebuilds the context menu. mnu5 and mnu10 are hidden, and mnu6 and mnu9 are
    ''' shown but start disabled. mnu6, mnu8 and mnu9 are enabled only in view 0 on a row whose
    ''' BkgVoucher cell is not empty. In view 2 they stay disabled.
    ''' </summary>
    Private Sub grd0_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grd0.CellMouseDown

        If e.Button = Windows.Forms.MouseButtons.Right Then
            mnu5.Visible = False

            mnu6.Enabled = False
            mnu8.Enabled = False
            mnu9.Enabled = False

            mnu6.Visible = True
            mnu9.Visible = True
            mnu10.Visible = False
            ToolStripSeparator8.Visible = True

            If grd0.RowCount <> 0 Then


                If e.RowIndex <> -1 Then
                    Select Case m_index
                        Case 0
                            If IsNothing(grd0.Rows(e.RowIndex).Cells("BkgVoucher").Value) = False Then
                                If grd0.Rows(e.RowIndex).Cells("BkgVoucher").Value.ToString <> "" Then
                                    mnu6.Enabled = True
                                    mnu8.Enabled = True
                                    mnu9.Enabled = True

                                End If
                            End If
                        Case 2


                    End Select


                End If
            End If

            ' The right-clicked row becomes selected. A failing SelectedCells(1) is ignored, and
            ' header clicks (row -1) select nothing.
            If e.RowIndex <> -1 Then
                Try
                    grd0.Rows(e.RowIndex).Selected = 1
                    grd0.SelectedCells.Item(1).Selected = 1
                Catch ex As Exception
                End Try
            End If
        End If

    End Sub
    ''' <summary>
    ''' Shows the hand cursor over column 0 of the row at nCountGrid-1 when it holds the load-more
    ''' text. A Nothing cell value throws in ToString and the Catch ignores it.
    ''' </summary>
    Private Sub grd0_CellMouseEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd0.CellMouseEnter


        Try

            If e.RowIndex <> -1 And e.ColumnIndex <> -1 Then
                If (e.ColumnIndex = 0 And e.RowIndex = nCountGrid - 1) Then

                    If grd0(0, nCountGrid - 1).Value.ToString = g_Messages.ShowMessage(globalvars.nBase3 + 98) Then

                        Me.Cursor = Cursors.Hand
                    End If
                Else

                End If

            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub tmr_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr.Tick



    End Sub

    ''' <summary>
    ''' Hides the tooltip, stops tmr, and restores the default cursor when leaving the load-more
    ''' cell.
    ''' </summary>
    Private Sub grd0_CellMouseLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd0.CellMouseLeave
        superToolTip.HideTooltip()

        tmr.Enabled = False

        If e.RowIndex <> -1 And e.ColumnIndex <> -1 Then
            If (e.ColumnIndex = 0 And e.RowIndex = nCountGrid - 1) Then

                If grd0(0, nCountGrid - 1).Value.ToString = g_Messages.ShowMessage(globalvars.nBase3 + 98) Then

                    Me.Cursor = Cursors.Default
                End If
            Else
            End If

        End If
    End Sub

    ''' <summary>
    ''' Records the row and column of the last cell whose state changed. nCol is read by
    ''' grd0_CurrentCellDirtyStateChanged.
    ''' </summary>
    Private Sub grd0_CellStateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellStateChangedEventArgs) Handles grd0.CellStateChanged

        Try
            nIndex1 = e.Cell.RowIndex
            nCol = e.Cell.ColumnIndex

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' After columns are reordered, the widths are saved, with the ledger flag True when txtS10 has
    ''' an account. If m_dvMore still has rows beyond nEnd, the last row is blanked and the
    ''' load-more text is moved to whichever column is now displayed first.
    ''' </summary>
    Private Sub grd0_ColumnDisplayIndexChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles grd0.ColumnDisplayIndexChanged
        Dim index As Integer
        Dim index2 As Integer
        Try
            If txtS10.Text = "" Then
                SaveColumnSizeWidth(False, False)
            Else
                SaveColumnSizeWidth(True, False)
            End If
            If m_dvMore.Count > nEnd Then

                index = grd0.Columns.GetFirstColumn(DataGridViewElementStates.Displayed).Index
                For index2 = 0 To grd0.ColumnCount - 1
                    grd0.Item(index2, grd0.RowCount - 1).Value = ""
                Next

                grd0(index, grd0.RowCount - 1).Value = g_Messages.ShowMessage(globalvars.nBase3 + 98)

            End If


        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Switches the sort direction and reloads the grid.
    ''' </summary>
    Private Sub grd0_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grd0.ColumnHeaderMouseClick

        Dim Style As New DataGridViewCellStyle
        Dim index1 As Integer = 0

        Try


            Style.Font = New Font(grd0.Font, FontStyle.Underline)
            Style.ForeColor = Color.Blue
            nRowCountGrid = 0

            ' nRowCountGrid holds the index of the last row.
            nRowCountGrid = grd0.RowCount - 1


            If m_index = 0 Then

                If txtS10.Text = "" Then

                    ' When bload is set, columns outside the listed set force bDesc to True, which
                    ' makes the check below choose ASC.
                    Select Case e.ColumnIndex
                        Case 0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 19
                        Case Else
                            If bload = True Then
                                bDesc = True
                            End If
                    End Select
                Else
                    Select Case e.ColumnIndex
                        Case 0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14

                        Case Else
                            If bload = True Then
                                bDesc = True
                            End If

                    End Select
                End If

                ' The sort goes DESC only when the clicked column matches the stored Sort and the
                ' previous click was ascending. For example, clicking column 3 three times gives
                ' ASC, DESC, then ASC.
                If e.ColumnIndex = g_GLDataFunctions.Sort And bDesc = False Then
                    bDesc = True
                    g_GLDataFunctions.Sorting = "DESC"


                Else
                    bDesc = False
                    g_GLDataFunctions.Sorting = "ASC"
                End If

                g_GLDataFunctions.Sort = e.ColumnIndex.ToString
                If txtS10.Text = "" Then
                    ' Journal columns 7, 8, 13, 14 and 15, and ledger columns 13 and 14, update
                    ' the sort state without calling ShowData.
                    Select Case e.ColumnIndex

                        Case 7, 8, 13, 14, 15
                        Case Else
                            SaveColumnSizeWidth(False, False)
                            ShowData()
                    End Select
                Else
                    Select Case e.ColumnIndex

                        Case 13, 14
                        Case Else
                            SaveColumnSizeWidth(True, False)
                            ShowData()
                    End Select
                End If

                ' For columns 7 and 8, a trailing load-more row is removed.
                If e.ColumnIndex = 7 Or e.ColumnIndex = 8 Then
                    If grd0.Rows(grd0.Rows.Count - 1).Cells(0).Value.ToString = g_Messages.ShowMessage(globalvars.nBase3 + 98) Then

                        grd0.Rows.RemoveAt(grd0.Rows.Count - 1) 'remove it from the end of the Grid
                    End If

                End If

            ElseIf m_index = 2 Then
                If e.ColumnIndex = g_GLDataFunctions.Sort And bDesc = False Then
                    bDesc = True
                    g_GLDataFunctions.Sorting = "DESC"

                Else
                    bDesc = False
                    g_GLDataFunctions.Sorting = "ASC"
                End If

                ' In the recurring view Sort is reset to 0 after the check, so only a click on
                ' column 0 can switch to DESC on the next click.
                g_GLDataFunctions.Sort = 0
                ' When txtR2 is filled, its value becomes sNr for ShowData. Otherwise sNr is
                ' cleared and the combo function reloads with bFlagCbo6 set.
                If txtR2.Text <> "" Then
                    sNr = txtR2.Text
                    ShowData()
                Else
                    sNr = ""
                    bFlagCbo6 = True
                    R_ComboFunction()

                End If


            End If

        Catch ex As Exception

        Finally
            ' bload is cleared after every header click, including failed ones.
            bload = False
        End Try

    End Sub

    ''' <summary>
    ''' When the current cell is in column nCol, a pending edit is committed at once, so the new
    ''' value applies without leaving the cell. The CType throws for cells that are not checkbox
    ''' cells, and the Catch then skips the commit.
    ''' </summary>
    Private Sub grd0_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd0.CurrentCellDirtyStateChanged

        Dim chk As DataGridViewCheckBoxCell
        Try

            Dim myPoint As Point = grd0.CurrentCellAddress

            If myPoint.X = nCol Then
                chk = CType(grd0.CurrentRow.Cells(nCol), DataGridViewCheckBoxCell)
                If grd0.IsCurrentCellDirty Then
                    grd0.CommitEdit(DataGridViewDataErrorContexts.Commit)
                End If
            End If

        Catch ex As Exception
        End Try

    End Sub

#End Region
End Class
