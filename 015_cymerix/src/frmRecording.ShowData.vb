' Fills the form's main grid grd0 with booking rows and builds its columns to match the current
' mode. ShowData rebuilds the column set unless m_nSort is nonzero, picking a column list and
' localized headers by m_index and by whether txtS10 holds an account, then calls Showdata1 and
' reapplies any stored column layout. Showdata1 chooses the SQL builder from the mode and filter
' flags, runs the query, and hands each row of the first page to a row-painting routine, appending
' a styled marker row when more rows exist. R_CreateRecur builds the recurring-booking query, and
' R_ShowRecordRecur places one recurring record into grd1 while keeping a marker row last.
Option Compare Text

Imports DevComponents.DotNetBar
Imports Microsoft.Win32
Imports System.Globalization
Imports System.Resources
Imports System.Math

Partial Public Class frmRecording
    Inherits System.Windows.Forms.Form

#Region " Enums "


#End Region

#Region "Private Constants "

#End Region

    ''' <summary>
    ''' m_index selects one of three column sets (0, 1 or 2), and in mode 0 a non-empty txtS10
    ''' switches to the ledger set. The Finally block restores the cursor and clears m_nSort even if
    ''' a step throws.
    ''' </summary>
    Public Sub ShowData()

        Dim dtaGrdColAMD As DataGridViewCheckBoxColumn
        Dim dtaGrdColText As DataGridViewTextBoxColumn
        Dim I As Short
        Dim sProfile As String = String.Empty
        Dim sWidth As String = String.Empty
        dtaGrdColText = Nothing
        dtaGrdColAMD = New DataGridViewCheckBoxColumn()

        Try
            Me.Cursor = Cursors.WaitCursor

            ' A nonzero m_nSort means only the rows are reloaded and the existing columns are
            ' kept; Finally resets it to 0, so a sort request affects exactly one call.
            If m_nSort = 0 Then
                If grd0.Columns.Count > 0 Then
                    grd0.Columns.Clear()
                End If

                If grd0.Rows.Count > 0 Then
                    grd0.Rows.Clear()
                End If

                ' Each loader is paired with the nSColumn value for its mode; mode 2 leaves
                ' nSColumn as it was.
                If m_index = 0 Then
                    If txtS10.Text <> "" Then
                        LoadGridNamesLedger()
                        nSColumn = 15
                    Else

                        LoadGridNames()
                        nSColumn = 24
                    End If
                ElseIf m_index = 1 Then
                    SB_LoadGridNames()
                    nSColumn = 15
                ElseIf m_index = 2 Then
                    R_LoadGridNames()

                End If

                ' One grid column is built per entry of arrGrdCol, from 0 to its upper bound. Mode
                ' 2 takes the Else branch, where entry 6 becomes a check box column and every
                ' other entry a text column.
                For I = 0 To UBound(arrGrdCol)
                    If m_index <> 2 Then
                        dtaGrdColText = New DataGridViewTextBoxColumn()
                        With dtaGrdColText
                            If m_index = 0 Then

                                ' Header text is read from the language file under keys grd0_colN,
                                ' with N shifted per mode so the modes share one key space; ledger
                                ' columns use I + 20, so I = 3 reads grd0_col23.
                                If txtS10.Text <> "" Then
                                    sProfile = profile.ReadProfileString(Name, "grd0_col" & I + 20, globalVarsGL.g_sGLFrmLngFile)
                                ElseIf I = 8 Then
                                    sProfile = profile.ReadProfileString(Name, "grd0_col" & 41, globalVarsGL.g_sGLFrmLngFile)
                                ElseIf I = 21 Or I = 22 Or I = 23 Then
                                    sProfile = profile.ReadProfileString(Name, "grd0_col" & I + 22, globalVarsGL.g_sGLFrmLngFile)

                                ElseIf I > 8 Then
                                    sProfile = profile.ReadProfileString(Name, "grd0_col" & I - 1, globalVarsGL.g_sGLFrmLngFile)
                                Else
                                    sProfile = profile.ReadProfileString(Name, "grd0_col" & I, globalVarsGL.g_sGLFrmLngFile)
                                End If
                            ElseIf m_index = 1 Then
                                ' Mode 1 headers start at grd0_col39, so I = 2 reads grd0_col41.
                                sProfile = profile.ReadProfileString(Name, "grd0_col" & I + 39, globalVarsGL.g_sGLFrmLngFile)

                            ElseIf m_index = 2 Then
                                sProfile = profile.ReadProfileString(Name, "grd0_col" & I + 35, globalVarsGL.g_sGLFrmLngFile)

                            End If

                            ' An empty language entry falls back to the entry's built-in column
                            ' name; the data field name becomes the column Name, so cells can be
                            ' addressed by field.
                            If sProfile = "" Then sProfile = arrGrdCol(I).ColumnName
                            .Name = arrGrdCol(I).ColumnDatafield
                            .HeaderText = sProfile
                            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                            .DefaultCellStyle.Format = arrGrdCol(I).ColumnFormat
                            .DefaultCellStyle.Alignment = arrGrdCol(I).ColumnAlignment
                            .Width = arrGrdCol(I).ColumnWidth

                            If m_index = 0 Then
                                If txtS10.Text = "" Then
                                    ' Without an account, columns 14, 15 and 16 are hidden, since
                                    ' I - 14 maps them to cases 0 to 2.
                                    Select Case I - 14
                                        Case 0, 1, 2
                                            .Visible = False
                                    End Select

                                    ' Columns 21 and 22 are hidden as well; the literal comparison
                                    ' makes this test true whatever g_bCCCOFlag holds.
                                    If "M" = "M" Or globalvars.g_bCCCOFlag = False Then
                                        Select Case I - 21
                                            Case 0, 1
                                                .Visible = False
                                        End Select

                                    End If
                                Else
                                    ' In the ledger set column 1 is hidden, and the Select below
                                    ' hides columns 13 and 14.
                                    If "M" = "M" Then
                                        If I = 1 Then
                                            .Visible = False
                                        End If
                                    End If
                                    Select Case I - 13
                                        Case 0, 1
                                            .Visible = False
                                    End Select

                                End If
                            ElseIf m_index = 1 Then
                                ' Mode 1 hides columns 11 to 15, matched as cases 0 to 4 of I -
                                ' 11.
                                Select Case I - 11
                                    Case 0, 1, 2, 3, 4
                                        .Visible = False
                                End Select

                            ElseIf m_index = 2 Then
                                If I = 5 Then
                                    .Visible = False
                                End If

                            End If

                        End With
                        grd0.Columns.Add(dtaGrdColText)
                    Else
                        ' Mode 2 path: every entry except 6 becomes a text column with its header
                        ' under grd0_col(I + 35), so I = 2 reads grd0_col37, and column 5 is
                        ' hidden.
                        If I <> 6 Then

                            dtaGrdColText = New DataGridViewTextBoxColumn()
                            With dtaGrdColText
                                If m_index = 0 Then
                                    If I = 8 Then
                                        sProfile = profile.ReadProfileString(Name, "grd0_col" & 41, globalVarsGL.g_sGLFrmLngFile)
                                    ElseIf txtS10.Text <> "" Then
                                        sProfile = profile.ReadProfileString(Name, "grd0_col" & I + 20, globalVarsGL.g_sGLFrmLngFile)
                                    ElseIf I > 8 Then
                                        sProfile = profile.ReadProfileString(Name, "grd0_col" & I - 1, globalVarsGL.g_sGLFrmLngFile)
                                    Else
                                        sProfile = profile.ReadProfileString(Name, "grd0_col" & I, globalVarsGL.g_sGLFrmLngFile)
                                    End If
                                ElseIf m_index = 1 Then
                                    sProfile = profile.ReadProfileString(Name, "grd0_col" & I + 39, globalVarsGL.g_sGLFrmLngFile)

                                ElseIf m_index = 2 Then
                                    sProfile = profile.ReadProfileString(Name, "grd0_col" & I + 35, globalVarsGL.g_sGLFrmLngFile)

                                End If
                                If sProfile = "" Then sProfile = arrGrdCol(I).ColumnName
                                .Name = arrGrdCol(I).ColumnDatafield
                                .HeaderText = sProfile
                                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                                .DefaultCellStyle.Format = arrGrdCol(I).ColumnFormat
                                .DefaultCellStyle.Alignment = arrGrdCol(I).ColumnAlignment
                                .Width = arrGrdCol(I).ColumnWidth
                                If m_index = 0 Then
                                    If txtS10.Text = "" Then
                                        Select Case I - 14
                                            Case 0, 1, 2
                                                .Visible = False
                                        End Select
                                    Else
                                        Select Case I - 13
                                            Case 0, 1
                                                .Visible = False
                                        End Select
                                    End If
                                ElseIf m_index = 1 Then
                                    Select Case I - 11
                                        Case 0, 1, 2, 3, 4
                                            .Visible = False
                                    End Select

                                ElseIf m_index = 2 Then
                                    If I = 5 Then
                                        .Visible = False
                                    End If

                                End If
                            End With
                            grd0.Columns.Add(dtaGrdColText)

                        Else


                            ' Entry 6 is shown as a check box column with its header under
                            ' grd0_col42, and its cells are always centered instead of taking the
                            ' entry's own alignment.
                            dtaGrdColAMD = New DataGridViewCheckBoxColumn()
                            With dtaGrdColAMD
                                sProfile = profile.ReadProfileString(Name, "grd0_col" & 42, globalVarsGL.g_sGLFrmLngFile)
                                If sProfile = "" Then sProfile = arrGrdCol(I).ColumnName
                                .Name = arrGrdCol(I).ColumnDatafield
                                .HeaderText = sProfile
                                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                                .DefaultCellStyle.Format = arrGrdCol(I).ColumnFormat
                                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                .Width = arrGrdCol(I).ColumnWidth

                            End With
                            Select Case I
                                Case 6
                                    grd0.Columns.Add(dtaGrdColAMD)

                            End Select
                        End If

                    End If
                Next I
            Else
                ' Sort-only refresh: rows are dropped, but the columns, headers and widths built
                ' on an earlier call stay.
                If grd0.Rows.Count > 0 Then
                    grd0.Rows.Clear()
                End If
            End If

            ' Showdata1 paints rows into the columns prepared above, so it must run after the
            ' column setup.
            Showdata1()

            ' Mode 0 allows one selected row and mode 2 several; mode 1 keeps whatever MultiSelect
            ' was set before.
            If m_index = 0 Then
                grd0.MultiSelect = False
            ElseIf m_index = 2 Then
                grd0.MultiSelect = True
            End If

            sProfile = String.Empty
            ' Saved column order and widths exist only for mode 0, under separate keys for the
            ' ledger set and the other set. g_bGridSettings chooses between the database store
            ' read through SaveCTF and the GL Columns section of the profile.
            If m_index = 0 Then

                If txtS10.Text <> "" Then
                    If globalvars.g_bGridSettings Then
                        sProfile = g_DataFunctionsDB.SaveCTF("GLCN1", "")
                        sWidth = g_DataFunctionsDB.SaveCTF("GLCW1", "")
                    Else
                        sProfile = profile.ReadProfileString("GL Columns", "ColumnsLed", "")
                        sWidth = profile.ReadProfileString("GL Columns", "ColWidthLed", "")
                    End If
                Else
                    If globalvars.g_bGridSettings Then
                        sProfile = g_DataFunctionsDB.SaveCTF("GLCN2", "")
                        sWidth = g_DataFunctionsDB.SaveCTF("GLCW2", "")
                    Else
                        sProfile = profile.ReadProfileString("GL Columns", "ColumnsRec", "")
                        sWidth = profile.ReadProfileString("GL Columns", "ColWidthRec", "")
                    End If
                End If

            End If

            ' Modes 1 and 2 keep the empty string assigned above, so ShowColumns runs only when a
            ' saved layout string has a positive length as reported by F.Length.
            If F.Length(sProfile) <= 0 Then

            Else
                ShowColumns(sProfile, sWidth)

            End If

        Catch excT As Exception

        Finally
            ' Runs on success and on error, so the next call builds columns again and the wait
            ' cursor does not remain.
            m_nSort = 0
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Builds the SQL for the current mode, runs it and paints the first page of rows into grd0.
    ''' The page end nEnd is the smaller of the row count and the larger of nRowCountGrid and
    ''' g_PageCounterGL: with a page size of 100, nRowCountGrid 250 and 400 rows it paints 250 rows,
    ''' and with nRowCountGrid 0 it paints 100.
    ''' </summary>
    Private Sub Showdata1()

        Dim bCurrentCat As Boolean
        Dim bFinish As Boolean
        Dim nPosRecord As Integer

        Dim dvTemp As New DataView
        Dim dvTemp2 As New DataView

        Dim I As Short
        Dim sSql As String = String.Empty

        nPosRecord = 0
        Dim RowID As Integer = 0

        Dim slUnsorted As New SortedList

        Dim dtaGrdCellStyle As New DataGridViewCellStyle

        Try

            ' Style for the marker row appended when the result holds more rows than one page: the
            ' grid font underlined, in blue.
            dtaGrdCellStyle.Font = New Font(Me.grd0.Font, FontStyle.Underline)
            dtaGrdCellStyle.ForeColor = Color.Blue

            bListShown = False

            If m_index = 0 Then

                ' bApplyMore records whether a filter was active for this call, before the
                ' unfiltered branch clears bApplyFilter.
                bApplyMore = bApplyFilter

                ' Query choice in mode 0: the extended filter first, then the ledger filter when
                ' txtS10 holds an account, then the search filter, then the plain filter; with no
                ' filter active, CreateJournalR supplies the query.
                If bApplyFilter Then

                    If bApplyFilterMore Then
                        Dim dvTempTemp As New DataView

                        sSql = ApplyFilterMore2()

                        bCurrentCat = False
                    Else
                        If txtS10.Text <> "" Then
                            ' The opening balance is computed only when mskS0 holds a valid date
                            ' and the account is found in MLG001 by its Chanum; otherwise it is 0,
                            ' which later suppresses the balance line. g_nDatabaseType 1 picks the
                            ' SQL variant of the balance routine.
                            If IsDate(mskS0.Text) Then

                                bFinish = FindADORecord(0, 1, dvTemp2, "MLG001", "Chanum", "::" & txtS10.Text, "", False)
                                If dvTemp2.Count <> 0 Then
                                    If g_nDatabaseType = 1 Then
                                        m_dBalance = GetStartBalanceSQL(txtS10.Text, True, True)
                                    Else
                                        m_dBalance = GetStartBalance(txtS10.Text, True, True)
                                    End If
                                Else
                                    m_dBalance = 0
                                End If
                            Else
                                m_dBalance = 0
                            End If


                            ' bCurrentCat first holds the ReturnedCat result, choosing GetBalance
                            ' or GetBalanceA for the label shown in the Standard number format,
                            ' and is then set True for the ledger path.
                            bCurrentCat = ReturnedCat(txtS10.Text)

                            If bCurrentCat Then
                                lblValS0.Text = Format(GetBalance(txtS10.Text), "Standard")
                            Else
                                lblValS0.Text = Format(GetBalanceA(txtS10.Text), "Standard")
                            End If

                            sSql = ApplyFilterLedger()

                            bCurrentCat = True
                        Else
                            If bApplySearch Then
                                sSql = ApplyFilterSearch()
                                bCurrentCat = False
                            Else
                                sSql = ApplyFilter()
                                bCurrentCat = False
                            End If

                        End If
                    End If
                Else

                    sSql = CreateJournalR()
                    bApplyFilter = False
                End If
            Else
                ' Every mode other than 0 uses the recurring-booking query.
                sSql = R_CreateRecur()

            End If

            ' The query runs twice: dvTemp feeds the rows painted now, while m_dvMore keeps its
            ' own view of the same result in a form field.
            dvTemp = BLLDF.ExecuteDataTable(1, sSql).DefaultView
            m_dvMore = BLLDF.ExecuteDataTable(1, sSql).DefaultView

            ' With no rows, grd0 keeps only its columns, and the page counters below keep their
            ' earlier values.
            If dvTemp.Count = 0 Then
                'Do nothing
            Else

                If m_index = 0 Then
                    If txtS10.Text = "" Then
                        ' Journal view: the transaction tracking fields restart at 0, and
                        ' lStartVoucher takes the voucher number of the first result row before
                        ' any row is painted.
                        nStart = 0

                        lOldTranNr = 0
                        lCurrTranNr = 0

                        lStartVoucher = g_DataFunctions.GetValue(dvTemp(0)("BkgVoucher").ToString, False)

                        If nRowCountGrid > globalvars.g_PageCounterGL Then
                            If dvTemp.Count > nRowCountGrid Then
                                nEnd = nRowCountGrid
                            Else
                                nEnd = dvTemp.Count
                            End If
                        Else
                            If dvTemp.Count > globalvars.g_PageCounterGL Then
                                nEnd = globalvars.g_PageCounterGL
                            Else
                                nEnd = dvTemp.Count
                            End If
                        End If

                        ' Each index from 0 to nEnd - 1 is painted by ShowGLRecording; bCurrentCat
                        ' is False here, since only the ledger path sets it True.
                        For I = nStart To nEnd - 1
                            ShowGLRecording(dvTemp, I, bCurrentCat)
                        Next I

                        ' Whether the marker row is added depends only on the total exceeding
                        ' g_PageCounterGL, not on nEnd; its first cell holds message nBase3 + 98
                        ' and cells 1 to 17 hold empty strings.
                        If dvTemp.Count > globalvars.g_PageCounterGL Then
                            Dim psArray(NUM_GRID_COLS - 1) As String

                            psArray(0) = g_Messages.ShowMessage(globalvars.nBase3 + 98)
                            psArray(1) = ""
                            psArray(2) = ""
                            psArray(3) = ""
                            psArray(4) = ""
                            psArray(5) = ""
                            psArray(6) = ""
                            psArray(7) = ""
                            psArray(8) = ""
                            psArray(9) = ""
                            psArray(10) = ""
                            psArray(11) = ""
                            psArray(12) = ""
                            psArray(13) = ""
                            psArray(14) = ""
                            psArray(15) = ""
                            psArray(16) = ""
                            psArray(17) = ""


                            RowID = grd0.Rows.Add(psArray)
                            grd0.Rows(RowID).DefaultCellStyle = dtaGrdCellStyle
                        End If
                        ' nCountGrid records the painted rows, the marker row included.
                        nCountGrid = grd0.RowCount
                    Else
                        ' Ledger view: the debit and credit totals restart at 0, so
                        ' ShowRecordLedger accumulates only this result.
                        m_dAmtDebit = 0
                        m_dAmtCredit = 0

                        nStart = 0

                        ' The opening balance line goes first, ahead of the ledger rows, and only
                        ' when the balance is nonzero.
                        If m_dBalance <> 0 Then
                            ShowFirstLine(m_dBalance)
                        End If

                        If nRowCountGrid > globalvars.g_PageCounterGL Then
                            If dvTemp.Count > nRowCountGrid Then
                                nEnd = nRowCountGrid
                            Else
                                nEnd = dvTemp.Count
                            End If
                        Else
                            If dvTemp.Count > globalvars.g_PageCounterGL Then
                                nEnd = globalvars.g_PageCounterGL
                            Else
                                nEnd = dvTemp.Count
                            End If
                        End If

                        For I = nStart To nEnd - 1
                            ShowRecordLedger(dvTemp, I, True, False)
                        Next I

                        If dvTemp.Count > globalvars.g_PageCounterGL Then
                            Dim psArray(NUM_GRID_COLS - 1) As String

                            psArray(0) = g_Messages.ShowMessage(globalvars.nBase3 + 98)
                            psArray(1) = ""
                            psArray(2) = ""
                            psArray(3) = ""
                            psArray(4) = ""
                            psArray(5) = ""
                            psArray(6) = ""
                            psArray(7) = ""
                            psArray(8) = ""
                            psArray(9) = ""
                            psArray(10) = ""
                            psArray(11) = ""
                            psArray(12) = ""
                            psArray(13) = ""
                            psArray(14) = ""
                            psArray(15) = ""
                            psArray(16) = ""
                            psArray(17) = ""

                            RowID = grd0.Rows.Add(psArray)
                            grd0.Rows(RowID).DefaultCellStyle = dtaGrdCellStyle
                        End If

                        nCountGrid = grd0.RowCount
                    End If
                Else
                    nStart = 0

                    If nRowCountGrid > globalvars.g_PageCounterGL Then
                        If dvTemp.Count > nRowCountGrid Then
                            nEnd = nRowCountGrid
                        Else
                            nEnd = dvTemp.Count
                        End If
                    Else
                        If dvTemp.Count > globalvars.g_PageCounterGL Then
                            nEnd = globalvars.g_PageCounterGL
                        Else
                            nEnd = dvTemp.Count
                        End If
                    End If

                    ' Recurring view: R_DeleteForBooking runs once before any row is painted.
                    R_DeleteForBooking()

                    For I = nStart To nEnd - 1
                        R_ShowRecord(dvTemp, I)
                    Next I

                    If dvTemp.Count > globalvars.g_PageCounterGL Then
                        ' The recurring grid has six cells, so its marker row is six wide.
                        Dim psArray(5) As String

                        psArray(0) = g_Messages.ShowMessage(globalvars.nBase3 + 98)
                        psArray(1) = ""
                        psArray(2) = ""
                        psArray(3) = ""
                        psArray(4) = ""
                        psArray(5) = ""

                        RowID = grd0.Rows.Add(psArray)
                        grd0.Rows(RowID).DefaultCellStyle = dtaGrdCellStyle
                    End If
                    nCountGrid = grd0.RowCount
                    ' The click handler is called with grd1 and no event arguments after the grid
                    ' is filled; any exception it raises is caught here and not passed on.
                    Try
                        grd_Click(grd1, Nothing)
                    Catch exSel As Exception
                    End Try
                End If
            End If


        Catch excT As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Builds the query for active recurring bookings in the active or previous calendar year,
    ''' ordered by entry date. If a step throws, the part built so far is returned.
    ''' </summary>
    Private Function R_CreateRecur() As String

        Dim sDateHigh As String
        Dim sDateLow As String
        Dim sDateTemp As String
        Dim sOrder As String = String.Empty
        Dim sSqlStatement As String = String.Empty

        Dim sSqlString As String
        Dim SortKey As String

        Try

            ' The bounds come from the current-year or previous-year calendar dates, formatted
            ' with the user date format and parsed back with CDate below, so that format must
            ' parse in the current culture.
            If globalVarsGL.g_nActYearCurrent Then
                sDateLow = Format(Date.Parse(globalVarsGL.g_dActCalStart), globalvars.g_sDateFormat)
                sDateHigh = Format(Date.Parse(globalVarsGL.g_dActCalEnd), globalvars.g_sDateFormat)
            Else
                sDateLow = Format(Date.Parse(globalVarsGL.g_dPrevCalStart), globalvars.g_sDateFormat)
                sDateHigh = Format(Date.Parse(globalVarsGL.g_dPrevCalEnd), globalvars.g_sDateFormat)
            End If

            ' bDesc sets the direction of the entry date key only; the debit, credit and text keys
            ' stay ascending.
            If bDesc Then

                sSqlString = "DESC"
            Else
                sSqlString = "ASC"

            End If

            If g_GLDataFunctions.Sort = "" Then
                g_GLDataFunctions.Sort = 0
            End If

            ' The sort key is set to 0 on every call, so the entry date order is the one applied.
            g_GLDataFunctions.Sort = 0
            SortKey = g_GLDataFunctions.Sort

            If SortKey = CStr(0) Then
                sOrder = "RecurBookStanding.BkgEntryDate " & sSqlString & ", RecurBookStanding.BkgDebit, RecurBookStanding.BkgCredit, RecurBookStanding.BkgText;"

            End If


            ' g_nDatabaseType 1 uses SQL Server syntax, where CONVERT with style 101 reads the
            ' MM/dd/yyyy text; the other branch uses #...# date literals.
            If g_nDatabaseType = 1 Then
                sSqlStatement = "Select RecurBookStanding.* From dbo.RecurBookStanding"

                sSqlStatement = sSqlStatement & " where ((RecurBookStanding.BkgInactive <> 0)) "
                ' Val reads the leading number of sNr, so "12a" gives 12, and the invariant
                ' culture keeps a dot as the decimal separator in the SQL text.
                If sNr <> "" Then
                    sSqlStatement = sSqlStatement & " AND ((RecurBookStanding.RecurNr = " & Val(sNr).ToString(CultureInfo.InvariantCulture) & ")) "
                End If
                ' The backslash escapes the slash, so it is written literally instead of being
                ' replaced by the culture's date separator.
                sSqlStatement = sSqlStatement & " AND ((RecurBookStanding.BkgEntryDate >=CONVERT(DATETIME,'" & Format(CDate(sDateLow), "MM\/dd\/yyyy") & "',101))) "

                sSqlStatement = sSqlStatement & " AND ((RecurBookStanding.BkgEntryDate <=CONVERT(DATETIME,'" & Format(CDate(sDateHigh), "MM\/dd\/yyyy") & "',101))) "

            Else
                sSqlStatement = "Select RecurBookStanding.* From RecurBookStanding"
                ' Here an active row has BkgInactive = -1, the VB value of True, while the SQL
                ' Server branch accepts any nonzero value. The extra opening parenthesis is closed
                ' at the end of the upper date bound.
                sSqlStatement = sSqlStatement & " where (((RecurBookStanding.BkgInactive = -1)) "
                If sNr <> "" Then
                    sSqlStatement = sSqlStatement & " AND ((RecurBookStanding.RecurNr = " & Val(sNr).ToString(CultureInfo.InvariantCulture) & ")) "
                End If
                sSqlStatement = sSqlStatement & " AND ((RecurBookStanding.BkgEntryDate >=#" & Format(CDate(sDateLow), "MM\/dd\/yyyy") & "#)) "

                sSqlStatement = sSqlStatement & " AND ((RecurBookStanding.BkgEntryDate <=#" & Format(CDate(sDateHigh), "MM\/dd\/yyyy") & "#))) "

            End If

            ' The order clause ends with a semicolon, so nothing may be appended after it.
            sSqlStatement = sSqlStatement & " ORDER BY " & sOrder


            sDateTemp = sSqlStatement

        Catch excT As Exception

        End Try

        Return sSqlStatement

    End Function

    ''' <summary>
    ''' Adds or inserts into grd1 the recurring record at index nCount of dvTemp, with its number,
    ''' debit, credit, combined text and a checked Include cell.
    ''' </summary>
    Private Sub R_ShowRecordRecur(ByVal dvTemp As DataView, ByVal nCount As Integer)

        Dim bAttention As Boolean

        Dim nPos As Integer
        Dim sOutput As String

        Dim slUnsorted As New SortedList

        Try

            Dim drvReturn As DataRowView

            ' nPos starts at the current row; during an update, when the current row is the last
            ' one, the remembered nRowIndex is used instead.
            If grd1.Rows.Count > 0 Then
                nPos = grd1.CurrentRow.Index
            End If

            Try
                If bUpdate Then
                    If grd1.Rows.Count - nPos = 1 Then
                        nPos = nRowIndex
                    End If
                End If

            Catch exSel As Exception

            End Try

            If dvTemp.Count > 0 Then
                drvReturn = dvTemp(nCount)

                ' The text cell joins RecText and RecPeriodText with one space.
                sOutput = Format(drvReturn("RecText").ToString, "{0}") & " " & Format(drvReturn("RecPeriodText").ToString, "{0}")

                slUnsorted.Add(0, Format(drvReturn("Nr").ToString, "{0}"))

                slUnsorted.Add(1, Format(drvReturn("RecDebit").ToString, "{0}"))

                slUnsorted.Add(2, Format(drvReturn("RecCredit").ToString, "{0}"))

                slUnsorted.Add(3, sOutput)

                bAttention = True


                ' The fifth cell, the Include check box, holds bAttention as a Boolean.
                Dim asRecArray As Object() = {slUnsorted.Item(0).ToString, _
                                            slUnsorted.Item(1).ToString, _
                                            slUnsorted.Item(2).ToString, _
                                            slUnsorted.Item(3).ToString, _
                                            bAttention}


                ' With an empty grid the row is appended. Otherwise a new row goes before a last
                ' row whose first cell holds the marker message, or at the end, and an update
                ' inserts at the nPos found above.
                If grd1.Rows.Count <= 0 Then
                    nPos = grd1.Rows.Add(asRecArray)

                Else

                    If Not bUpdate Then
                        If grd1.Rows(grd1.Rows.Count - 1).Cells(0).Value.ToString = g_Messages.ShowMessage(globalvars.nBase3 + 98) Then
                            nPos = grd1.Rows.Count - 1
                        Else
                            nPos = grd1.Rows.Count
                        End If
                    End If

                    grd1.Rows.Insert(nPos, asRecArray)

                End If

                ' slUnsorted is emptied once its values have been copied into the row array.
                slUnsorted.Clear()

                bBlankRowPresent = False

                drvReturn = Nothing
            End If

            ' nRowIndex is cleared after every call, so a remembered position applies to one
            ' update only.
            nRowIndex = 0

        Catch excT As Exception

        End Try

    End Sub

End Class
