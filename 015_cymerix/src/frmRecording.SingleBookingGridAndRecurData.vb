' Drives the single-booking grid grd2 and the recurring-booking grids grd1 and grd0 of the
' recording form. In grd2, header clicks, width changes, double-clicks and key presses save the
' column layout, remove the row holding message 600 or the last row, and call SB_TotalGrid again.
' A chosen grd2 line is copied into the txtSB edit fields and taken out of the grid. Picking a
' month in cbo6 or ticking Include in grd1 column 4 calls R_ComboFunction, which loads into grd0
' the RecurBookStanding rows with BkgInactive set, dated inside that month, for each included
' template number. The steps share form fields: m_index = 2 turns off the numeric-aware sorting in
' both SortCompare handlers, bFlagCbo6 makes the reload clear grd0 and use bDesc, and sNr filters
' the query.
Option Compare Text
Option Explicit On

Imports DevComponents.DotNetBar
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing
Imports System.Windows.Forms
Imports inntact
Imports CrystalDecisions.Shared.SharedConstants
Imports System.Math
Imports System.Data
Imports DevComponents.AdvTree

Partial Public Class frmRecording
    Inherits System.Windows.Forms.Form


#Region "Dialer Grid"

    ''' <summary>
    ''' Removes the first row whose first cell holds message 600, then saves the layout and
    ''' re-totals. A row whose first cell is Nothing makes ToString throw, and the empty Catch then
    ''' skips the rest, SB_TotalGrid included.
    ''' </summary>
    Private Sub grd2_ColumnHeaderMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grd2.ColumnHeaderMouseClick

        Dim i As Integer
        Dim style As New DataGridViewCellStyle

        Try
            style.Font = New Font(grd2.Font, FontStyle.Underline)
            style.ForeColor = Color.Blue
            For i = 0 To grd2.RowCount - 1 Step 1
                If grd2.Rows(i).Cells(0).Value.ToString = g_Messages.ShowMessage(600) Then
                    grd2.Rows.RemoveAt(i)
                    Exit For
                End If
            Next i

            ' Clicks on headers 11 to 15 save nothing. SB_SaveColumnSizeWidth sets nSColumn back
            ' to 15 itself, so the 16 assigned here does not reach the saved arrays.
            Select Case e.ColumnIndex
                Case 11, 12, 13, 14, 15
                Case Else
                    nSColumn = 16
                    SB_SaveColumnSizeWidth(False)
            End Select

            SB_TotalGrid()

        Catch ex As Exception

        End Try

        Exit Sub


    End Sub


    ''' <summary>
    ''' Applies only while m_index is not 2. R_ComboFunction sets it to 2, so after any recurring
    ''' reload these columns fall back to the grid's default text ordering.
    ''' </summary>
    Private Sub grd2_SortCompare(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewSortCompareEventArgs) Handles grd2.SortCompare

        Try
            If m_index <> 2 Then
                Select Case e.Column.Index
                    Case 2, 3, 6, 8
                        e.SortResult = Me.CompareEx(e.CellValue1.ToString, e.CellValue2.ToString)
                        e.Handled = True
                End Select
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Writes the visible columns as two ";"-joined lists in display order: column indexes and
    ''' widths. For example, columns 0, 1 and 2 shown in display positions 0, 2 and 1 with widths
    ''' 80, 100 and 60 give "0;2;1" and "80;60;100".
    ''' </summary>
    Public Sub SB_SaveColumnSizeWidth(Optional ByVal bFlag As Boolean = False)

        Dim sColSequence, sColWidth As String
        Dim nIndex As Short

        sColSequence = String.Empty
        sColWidth = String.Empty

        Try
            nSColumn = 15
            nIndex = nSColumn
            ' Both arrays hold display positions 0 to 14. A visible column with DisplayIndex 15 or
            ' more throws IndexOutOfRange, the empty Catch takes it, and nothing is saved.
            Dim colIndex(0 To nIndex - 1) As String
            Dim ColWidth(0 To nIndex - 1) As String

            For Each column As DataGridViewColumn In grd2.Columns
                If column.Visible Then
                    nIndex = column.DisplayIndex
                    colIndex(nIndex) = column.Index
                    ColWidth(nIndex) = column.Width
                End If

            Next

            ' Positions left by hidden columns stay Nothing and are skipped, so no empty entries
            ' appear between separators.
            For nIndex = 0 To colIndex.Length - 1
                If IsNothing(colIndex(nIndex)) = False Then
                    If Trim(colIndex(nIndex).ToString) <> "" Then
                        If Trim(sColSequence) <> "" Then
                            sColSequence = sColSequence & ";"
                            sColWidth = sColWidth & ";"
                        End If
                        sColSequence = sColSequence & colIndex(nIndex).ToString
                        sColWidth = sColWidth & ColWidth(nIndex).ToString
                    End If
                End If
            Next
            ' With grid settings enabled, values are stored only when bFlag is True. Every call in
            ' this region passes False, so in that mode these calls build the strings but store
            ' nothing.
            If globalvars.g_bGridSettings Then
                If bFlag = True Then
                    g_DataFunctionsDB.SaveCTF("GLCN3", sColSequence)
                    g_DataFunctionsDB.SaveCTF("GLCW3", sColWidth)
                End If

            Else
                profile.SaveProfileString("GL Columns", "ColumnsSingle", sColSequence, "")
                profile.SaveProfileString("GL Columns", "ColWidthSingle", sColWidth, "")
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs on every width change, including changes made by code, so each resize rewrites the
    ''' saved layout.
    ''' </summary>
    Private Sub grd2_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles grd2.ColumnWidthChanged
        Try
            SB_SaveColumnSizeWidth(False)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Ignores the message-600 row and rows with an empty first cell. An entry already under way in
    ''' txtSB0 gives a beep instead of a new load, but the last grid row is still removed
    ''' afterwards.
    ''' </summary>
    Private Sub grd2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd2.DoubleClick
        Try
            If grd2.SelectedCells(0).Value.ToString = "" Or grd2.SelectedCells(0).Value.ToString = g_Messages.ShowMessage(600) Then
                Exit Sub
            End If


            Cursor = Cursors.WaitCursor
            If Len(txtSB0.Text) > 0 Then
                Beep()
            Else
                txtSB0.Enabled = True
                txtSB0.Focus()
                cbo9.Focus() ' SS-144668
                SB_EditSingleRecording()
            End If

            btn1.Enabled = False
            btn2.Enabled = False

            If grd2.RowCount > 0 Then
                grd2.Rows.RemoveAt(grd2.Rows.Count - 1)
            End If
            SB_TotalGrid()

            Cursor = Cursors.Default
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reads SelectedCells(n) as if it were column n of the current row, so a whole row must be
    ''' selected. Only one of columns 2 and 3 is loaded, column 2 whenever its value is not zero.
    ''' </summary>
    Private Sub SB_EditSingleRecording()
        Dim nNr, nLastSeq As Integer
        Dim sVoucher As String
        Dim dVAT As Double
        Try
            m_sSide = ""
            m_dVATFC = 0
            ' The edited row's index is kept in nWhatRowSB and bUpdate is set before any field is
            ' filled.
            sVoucher = Me.Controls("lblVoucher").Text

            nWhatRowSB = grd2.CurrentRow.Index
            bUpdate = True

            nNr = F.GVal(lblTNr.Text)
            nLastSeq = F.GVal(grd2.SelectedCells(15).Value.ToString)
            txtSB0.Text = Trim(grd2.SelectedCells(0).Value.ToString)
            Try
                cbo9.Text = txtSB0.Text ' SS-144668
            Catch ex As Exception

            End Try
            If Not globalvars.g_bCCCOFlag Then
                Try
                    lbl61.Text = GetAccountText(txtSB0.Text)
                Catch ex As Exception

                End Try
            End If
            txtSB1.Text = Trim(grd2.SelectedCells(1).Value.ToString)
            If g_DataFunctionsDB.GetValue3(grd2.SelectedCells(2).Value.ToString, globalvars.g_sCompanyCurrency) <> 0 Then
                txtSB2.Text = Format(g_DataFunctionsDB.GetValue3(grd2.SelectedCells(2).Value.ToString, globalvars.g_sCompanyCurrency), "Standard")
            Else
                txtSB3.Text = Format(g_DataFunctionsDB.GetValue3(grd2.SelectedCells(3).Value.ToString, globalvars.g_sCompanyCurrency), "Standard")
            End If
            cbo5.Text = Format(grd2.SelectedCells(4).Value.ToString, "{0}")
            sAcctFCCode1 = cbo5.Text

            If sAcctFCCode1 <> "" Then
                SB_FormatForCurr()
            End If
            If F.Length(grd2.SelectedCells(7).Value.ToString) > 0 Then
                SB_EnableVATFields(True)
                btn15_1.Checked = True
                bVATFlag = True
                txtSB7.Text = Trim(grd2.SelectedCells(7).Value.ToString)
                ' The VAT rate in column 12 is a fraction. Multiplied by 100 and formatted "0.0#",
                ' a value of 0.19 gives "19.0", which must match cboSBVAT item 0 or 1 exactly.
                ' Otherwise the combo is left with no selection.
                Dim nPay As Short = CheckAccountVAT2(txtSB7.Text, 7, m_dtEntry)
                dVAT = g_DataFunctions.GetValue(grd2.SelectedCells(12).Value.ToString, False)
                lblVAT3.Tag = dVAT
                If cboSBVAT.Items.Count > 1 Then
                    cboSBVAT.SelectedIndex = -1
                    If cboSBVAT.Items(0) = Format(dVAT * 100, "0.0#") Then
                        cboSBVAT.SelectedIndex = 0
                    ElseIf cboSBVAT.Items(1) = Format(dVAT * 100, "0.0#") Then
                        cboSBVAT.SelectedIndex = 1
                    End If
                End If

                txtSB6.Text = Format(g_DataFunctionsDB.GetValue3(grd2.SelectedCells(8).Value.ToString, globalvars.g_sCompanyCurrency), "Standard")
            Else
                bVATFlag = False
            End If
            If grd2.SelectedCells(5).Value <> "" Then
                txtSB4.Text = FormatNumber(grd2.SelectedCells(5).Value, 4, , , TriState.False)
            Else
                txtSB4.Text = grd2.SelectedCells(5).Value
            End If
            ' Column 6 is formatted with the row's own currency from cbo5, while the other amounts
            ' use the company currency.
            txtSB5.Text = Format(g_DataFunctionsDB.GetValue3(grd2.SelectedCells(6).Value.ToString, cbo5.Text), "Standard")
            txtSB8.Text = Format(grd2.SelectedCells(9).Value.ToString, "{0}")
            txtSB9.Text = Format(grd2.SelectedCells(10).Value.ToString, "{0}")

            m_sSide = Trim(grd2.SelectedCells(13).Value.ToString)
            m_dVATFC = g_DataFunctionsDB.GetValue3(grd2.SelectedCells(14).Value.ToString, globalvars.g_sCompanyCurrency)
            lblSequence.Text = grd2.SelectedCells(15).Value.ToString

            SB_CalcTotalLabel(0, 0, 0)

            ' Moves the selection away from the row about to be removed, using the previous row
            ' only when the stored index is past the end.
            If grd2.RowCount >= nWhatRowSB + 1 Then
                grd2.Rows(grd2.CurrentRow.Index).Selected = True
                grd2.SelectedCells(1).Selected = True
            ElseIf grd2.RowCount <= nWhatRowSB + 1 Then
                grd2.Rows(grd2.CurrentRow.Index - 1).Selected = True
                grd2.SelectedCells(1).Selected = True
            End If


            ' The line being edited is removed from grd2 while its values sit in the edit fields.
            ' SB_ClearGrid runs only when the grid has no rows.
            If grd2.RowCount > 0 Then
                grd2.Rows.RemoveAt(nWhatRowSB)
            Else
                SB_ClearGrid()
            End If

            cmd10.Enabled = False
            bUpdateVAT = False
            chkVATCalc.Checked = False

            SB_CheckCCCO(False)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Commits a change to the Include checkbox at once so its new value can be read.
    ''' R_ComboFunction then also runs for every other dirty cell, and a committed Include change
    ''' rebuilds grd0 twice.
    ''' </summary>
    Private Sub grd1_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd1.CurrentCellDirtyStateChanged
        Dim chkcell As DataGridViewCheckBoxCell
        Dim nCellIndex As Integer
        Try
            If grd1.CurrentCellAddress.X = 4 Then
                chkcell = CType(Me.grd1.CurrentRow.Cells(4), DataGridViewCheckBoxCell)
                If grd1.IsCurrentCellDirty Then
                    grd1.CommitEdit(DataGridViewDataErrorContexts.Commit)
                    nCellIndex = 2
                    grd1.Rows(nIndex1).Cells(nCellIndex).Selected = True
                    grd1.Rows(nIndex1).Cells(4).Selected = True
                    R_ComboFunction()
                End If
            End If
            R_ComboFunction()
        Catch ex As Exception

        End Try
    End Sub

    ' Mono raises no dirty state for a click on an Include box; the click's content event then
    ' still finds the new state uncommitted and takes it, rebuilding the overview as cbo6 does.
    Private Sub grd1_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd1.CellContentClick
        ' EditedFormattedValue differs from Value only while the change is uncommitted, so this
        ' does nothing once the dirty-state handler has already committed it. Setting bFlagCbo6
        ' makes the reload clear grd0 first.
        If e.ColumnIndex = 4 AndAlso Not grd1.CurrentCell.EditedFormattedValue.Equals(grd1.CurrentCell.Value) Then
            grd1.CommitEdit(DataGridViewDataErrorContexts.Commit)
            bFlagCbo6 = True
            R_ComboFunction()
        End If
    End Sub

    Private Sub grd1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grd1.KeyDown

        Try
            Me.Cursor = Cursors.WaitCursor

            If e.KeyCode = Keys.Delete Then
                R_DeleteMenu()
            ElseIf e.KeyCode = Keys.Enter Then
                ' Passes Nothing as the event arguments, so grd1_CellDoubleClick must not read e.
                grd1_CellDoubleClick(grd1, Nothing)
            End If
        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Delete and Enter act only when the user holds right 7.11.01.000. Delete checks the right a
    ''' second time before calling SB_DelData.
    ''' </summary>
    Private Sub grd2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grd2.KeyDown
        Try
            Dim glAccess As String

            Me.Cursor = Cursors.WaitCursor
            glAccess = "7.11.01.000"
            If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), glAccess, 0, 0) Then
                If e.KeyCode = Keys.Delete Then
                    glAccess = "7.11.01.000"
                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), glAccess, 0, 0) Then
                        SB_DelData()
                        If Not bBlankRowPresent Then
                            txtR0.Focus()
                        End If
                    End If

                    ' btn1 and btn2 stay enabled only while grd2 still has rows.
                    btn1.Enabled = grd2.RowCount > 0
                    btn2.Enabled = grd2.RowCount > 0

                ElseIf e.KeyCode = Keys.Enter Then
                    grd2_DoubleClick(grd2, e)

                    ' On the first row, CurrentRow.Index - 1 is -1. grd2.Item then throws, and the
                    ' outer Catch skips the row removal below.
                    If grd2.CurrentRow.Index < grd2.RowCount - 1 Then
                        grd2.CurrentCell = grd2.Item(0, grd2.CurrentRow.Index - 1)
                    End If

                End If
            End If

            ' Runs for every key, with or without the access right, removing the last row and
            ' re-totalling.
            Try
                If grd2.RowCount > 0 Then
                    grd2.Rows.RemoveAt(grd2.Rows.Count - 1)
                End If
                SB_TotalGrid()
            Catch ex As Exception

            End Try

        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub


    ''' <summary>
    ''' Columns 7, 8 and 13 use CompareEx, with the same m_index gate as the grd2 handler.
    ''' </summary>
    Private Sub grd0_SortCompare(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewSortCompareEventArgs) Handles grd0.SortCompare
        Try
            If m_index <> 2 Then
                If e.Column.Index = 7 Or e.Column.Index = 8 Or e.Column.Index = 13 Then
                    e.SortResult = Me.CompareEx(e.CellValue1.ToString, e.CellValue2.ToString)
                    e.Handled = True
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Compares with numbers before text. Two numeric strings compare by value, so "9" sorts before
    ''' "10" where a text compare would not. "5" against "abc" returns -1. Because Option Compare
    ''' Text is on, strings differing only in case count as equal. If Double.Parse rejects something
    ''' IsNumeric accepted, the Catch returns 0.
    ''' </summary>
    Private Function CompareEx(ByVal s1 As Object, ByVal s2 As Object) As Integer
        Dim s1_low, s2_low As String
        Dim ns1, ns2 As Boolean

        Try
            s1_low = CStr(s1)
            s2_low = CStr(s2)

            If s1 = s2 Then Return 0
            ns1 = IsNumeric(s1_low)
            ns2 = IsNumeric(s2_low)

            If (ns1 And ns2) Then
                If Double.Parse(s1) > Double.Parse(s2) Then
                    Return 1
                ElseIf Double.Parse(s1) < Double.Parse(s2) Then
                    Return -1
                Else
                    Return 0
                End If
            ElseIf (ns1 And Not ns2) Then
                Return -1
            ElseIf (Not ns1 And ns2) Then
                Return 1
            Else
                Return String.Compare(CStr(s1), CStr(s2))
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Setting bFlagCbo6 makes the reload clear grd0 and lets bDesc choose the sort direction.
    ''' </summary>
    Private Sub cboRecur_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo6.SelectedIndexChanged
        Try
            bFlagCbo6 = True

            R_ComboFunction()
            Show_cmd8()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Clears sNr first, so ShowData and both R_DeleteForBooking calls run without a template
    ''' filter. Then one query runs for each grd1 row whose Include is true. An exception here skips
    ''' the reset of bFlagCbo6, which leaves it True for the next call.
    ''' </summary>
    Private Sub R_ComboFunction()
        Dim nRow As Integer
        Dim sCheck As String

        Try
            sNr = ""
            m_index = 2
            R_DeleteForBooking()
            ShowData()
            R_DeleteForBooking()

            If bFlagCbo6 Then
                If grd0.Rows.Count > 0 Then
                    grd0.Rows.Clear()
                End If
            End If

            For nRow = 0 To grd1.RowCount - 1
                ' CBool needs "True" or "False". An empty cell makes ToString or CBool throw,
                ' which stops the loop at that row.
                sCheck = grd1.Item("Include", nRow).Value.ToString
                If CBool(sCheck) Then
                    sNr = grd1.Item("Nr", nRow).Value.ToString
                    R_ShowLoadData()
                End If
            Next nRow

            sNr = ""

            bFlagCbo6 = False
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Adds each returned row to grd0 with R_ShowRecord, then calls R_CheckBOOKbutton. If the query
    ''' call raises an exception, the button check is skipped.
    ''' </summary>
    Private Sub R_ShowLoadData()
        Dim sSQL As String = String.Empty
        Dim CurrSel As DataView
        Dim cstRow As Integer
        Dim rowstyle As New DataGridViewCellStyle

        Try
            Me.Cursor = Cursors.WaitCursor

            sSQL = R_ShowCreateRecur()

            CurrSel = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If CurrSel.Count <> 0 Then
                For cstRow = 0 To CurrSel.Count - 1
                    R_ShowRecord(CurrSel, cstRow)
                Next cstRow
            End If

            R_CheckBOOKbutton()

        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' Builds the query for the month in cbo6 within the current or previous fiscal period. It
    ''' returns "" when any day of that month falls outside the period.
    ''' </summary>
    Private Function R_ShowCreateRecur() As String
        Dim sDateFrom, sDateTo, sYearFromTo As String
        Dim sSQL As String = String.Empty
        Dim sSort As String = String.Empty
        Dim PostToRevenue, sTo As String
        Dim mdate As DateTime
        Dim SortOrder As String


        Try
            If globalVarsGL.g_nActYearCurrent = True Then
                sDateFrom = Format(DateTime.Parse(globalVarsGL.g_dActCalStart), globalvars.g_sDateFormat)
                sDateTo = Format(DateTime.Parse(globalVarsGL.g_dActCalEnd), globalvars.g_sDateFormat)
                mdate = globalVarsGL.g_dActCalStart
                ' Month number is cbo6.SelectedIndex + 1, so item 0 is January. The year is the
                ' period start's, or the next one for a month before the start month. With no
                ' selection the index is -1, month 0, and DateSerial rolls back to December of
                ' the start year; DaysInMonth below then throws, so "" is returned.
                sYearFromTo = DateSerial(mdate.Year + If(cbo6.SelectedIndex + 1 < mdate.Month, 1, 0), cbo6.SelectedIndex + 1, "01")
            Else
                sDateFrom = Format(DateTime.Parse(globalVarsGL.g_dPrevCalStart), globalvars.g_sDateFormat)
                sDateTo = Format(DateTime.Parse(globalVarsGL.g_dPrevCalEnd), globalvars.g_sDateFormat)
                mdate = globalVarsGL.g_dPrevCalStart
                sYearFromTo = DateSerial(mdate.Year + If(cbo6.SelectedIndex + 1 < mdate.Month, 1, 0), cbo6.SelectedIndex + 1, "01")
            End If

            ' Both the first and last day of the chosen month must lie inside the period,
            ' otherwise "" is returned. For a period starting in month 7, choosing month 3 gives
            ' day 1 of month 3 of the year after the start year.
            If CDate(sDateFrom) > CDate(sYearFromTo) Or CDate(sYearFromTo) > CDate(sDateTo) Then
                Return ""
            End If

            If globalVarsGL.g_nActYearCurrent = True Then
                mdate = globalVarsGL.g_dActCalStart
                ' Last day of the chosen month. For month index 1 in 2024 this is 29, giving
                ' February 29 as the upper bound.
                sTo = Date.DaysInMonth(CDate(sYearFromTo).Year, cbo6.SelectedIndex + 1)
                mdate = globalVarsGL.g_dActCalStart
                PostToRevenue = DateSerial(CDate(sYearFromTo).Year, cbo6.SelectedIndex + 1, CInt(sTo))
            Else
                mdate = globalVarsGL.g_dPrevCalStart
                sTo = Date.DaysInMonth(CDate(sYearFromTo).Year, cbo6.SelectedIndex + 1)
                mdate = globalVarsGL.g_dPrevCalStart
                PostToRevenue = DateSerial(CDate(sYearFromTo).Year, cbo6.SelectedIndex + 1, CInt(sTo))
            End If

            If CDate(sDateFrom) > CDate(PostToRevenue) Or CDate(PostToRevenue) > CDate(sDateTo) Then
                Return ""
            End If

            ' The order is descending only on a cbo6 or Include reload with bDesc set; otherwise
            ' it is ascending.
            If bFlagCbo6 = True Then
                If bDesc Then
                    SortOrder = " DESC"
                Else
                    SortOrder = " ASC"
                End If
            Else
                SortOrder = " ASC"
            End If

            ' Sort is forced to 0 just before the Select, so the Case 0 ordering always applies:
            ' entry date, then debit, credit and text.
            g_GLDataFunctions.Sort = 0

            Select Case g_GLDataFunctions.Sort
                Case 0
                    sSort = "RecurBookStanding.BkgEntryDate" & SortOrder & ", RecurBookStanding.BkgDebit, RecurBookStanding.BkgCredit, RecurBookStanding.BkgText;"

            End Select

            ' Type 1 uses the dbo schema with CONVERT style 101, which reads mm/dd/yyyy and
            ' matches the escaped "MM\/dd\/yyyy" format. The backslashes keep "/" instead of the
            ' culture's date separator. The other branch uses #...# date literals and tests the
            ' flag against -1.
            If g_nDatabaseType = 1 Then
                    sSQL = "Select RecurBookStanding.* From dbo.RecurBookStanding"
                    sSQL = sSQL & " where ((RecurBookStanding.BkgInactive <> 0)) "
                If sNr <> "" Then
                    ' CLng(Val(sNr)) keeps only a leading number: "12" gives 12, and text with no
                    ' leading digits gives 0.
                    sSQL = sSQL & " AND ((RecurBookStanding.RecurNr = " & CLng(Val(sNr)) & ")) "
                End If
                    sSQL = sSQL & " AND ((RecurBookStanding.BkgEntryDate >=CONVERT(DATETIME,'" & Format(CDate(sYearFromTo), "MM\/dd\/yyyy") & "',101))) "
                    sSQL = sSQL & " AND ((RecurBookStanding.BkgEntryDate <=CONVERT(DATETIME,'" & Format(CDate(PostToRevenue), "MM\/dd\/yyyy") & "',101))) "
                Else
                    sSQL = "Select RecurBookStanding.* From RecurBookStanding"
                    sSQL = sSQL & " where (((RecurBookStanding.BkgInactive = -1)) "
                If sNr <> "" Then
                    sSQL = sSQL & " AND ((RecurBookStanding.RecurNr = " & CLng(Val(sNr)) & ")) "
                End If
                    sSQL = sSQL & " AND ((RecurBookStanding.BkgEntryDate >=#" & Format(CDate(sYearFromTo), "MM\/dd\/yyyy") & "#)) "
                    sSQL = sSQL & " AND ((RecurBookStanding.BkgEntryDate <=#" & Format(CDate(PostToRevenue), "MM\/dd\/yyyy") & "#))) "
                End If

            sSQL = sSQL & " ORDER BY " & sSort
            Return sSQL

        Catch ex As Exception

        End Try
        ' Reached only after an exception, returning sSQL as built so far. That is "" when the
        ' failure came before the query text was started.
        Return sSQL
    End Function

#End Region

    Private Sub vsBookText_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles vsBookText.Scroll

    End Sub
End Class
