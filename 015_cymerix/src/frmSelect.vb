''' <summary>
''' Shows rows from one table in a grid and passes the chosen code back to the caller through
''' sSelectedCode. The caller sets sTable, sSort, nDBType and sSelectedCode, then calls ShowData.
''' ShowData fills arrGrdCol with column layouts, runs the query from CreateSQL, binds the result
''' view to grd and preselects the row whose sort key matches sSelectedCode. Enter, a double-click
''' or cmd0 copies the first grid column into sSelectedCode and closes the form, while Escape or
''' cmd1 restores the value captured at load. Only "ISO Currencies" has a query and column layout
''' defined.
''' </summary>
Public Class frmSelect

    Public sTable As String
    Public sSort As String
    Public nCol As Short
    Public nDBType As Short
    Public sSelectedCode As String
    Private m_dvTemp As DataView
    ''' <summary>
    ''' Holds sSelectedCode as it was when the form loaded, so the caller must set sSelectedCode
    ''' before the form loads for a cancel to restore it.
    ''' </summary>
    Private sOrigCode

    Private Sub frmSelect_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Try
            ' Escape cancels and Enter selects, sharing the same paths as cmd1 and cmd0.
            Select Case e.KeyCode
                Case Keys.Escape : CloseForm()
                Case Keys.Enter : SelectData()
            End Select
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            sOrigCode = ""
            sOrigCode = sSelectedCode
            ShowLabels(Me)
        Catch ex As Exception
        End Try
    End Sub

    Public Sub ShowData()
        Try
            Dim X As Short
            Dim nPos As Integer
            Dim nGrdColVisCnt As Short
            Dim nGrdColLast As Short
            Dim s1, sTitle As String

            Cursor = Cursors.WaitCursor

            If grd.Columns.Count > 0 Then grd.Columns.Clear()
            If grd.Rows.Count > 0 Then grd.Rows.Clear()

            ' Column layouts must be in arrGrdCol before the styling loop below reads them.
            LoadGridNames()

            'Create the SQL
            s1 = CreateSQL()

            ' Keeps the query result's default view so that sorting and Find work on the same view
            ' the grid displays.
            m_dvTemp = BLLDF.ExecuteDataTable(nDBType, s1).DefaultView
            grd.DataSource = Nothing
            grd.DataSource = m_dvTemp
            ' Sort must be set before Find, which searches the sort key column. Because grd is
            ' bound to this view, the index Find returns also addresses the grid row. A code that
            ' is not in the table gives -1, and then no row is preselected.
            m_dvTemp.Sort = sSort

            nPos = m_dvTemp.Find(sSelectedCode)
            If nPos >= 0 Then
                grd.Rows(nPos).Selected = True
                grd.CurrentCell = grd.Rows(nPos).Cells(0)
            End If

            'Set the column names
            nGrdColVisCnt = CShort(grd.Columns.Count)
            ' Grid columns past the last arrGrdCol entry are hidden. For "ISO Currencies" UBound
            ' is 1, so columns X=0 and X=1 are both shown and styled.
            nGrdColLast = CShort(UBound(arrGrdCol))
            If nGrdColVisCnt = 0 Then nGrdColVisCnt = 0
            For X = 0 To nGrdColVisCnt - 1
                If X <= nGrdColLast Then
                    grd.Columns(X).DataPropertyName = arrGrdCol(X).ColumnDatafield
                    grd.Columns(X).HeaderText = arrGrdCol(X).ColumnName
                    ' A header read from the language profile, keyed by the form name and
                    ' "grd_col" plus the index, replaces ColumnName; an empty read falls back to
                    ' ColumnName.
                    sTitle = profile.ReadProfileString(Me.Name, "grd_col" & X, globalvars.g_sFrmLngFile)
                    If sTitle = "" Then sTitle = arrGrdCol(X).ColumnName
                    grd.Columns(X).HeaderText = sTitle
                    grd.Columns(X).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    grd.Columns(X).DefaultCellStyle.Format = arrGrdCol(X).ColumnFormat
                    ' The stored value 16 converts to DataGridViewContentAlignment.MiddleLeft.
                    grd.Columns(X).DefaultCellStyle.Alignment = CType(arrGrdCol(X).ColumnAlignment, DataGridViewContentAlignment)
                    grd.Columns(X).Width = CInt(arrGrdCol(X).ColumnWidth)
                Else
                    grd.Columns(X).Visible = False
                End If
            Next X

            ' Select stays disabled for an empty result; grd_SelectionChanged enables it again
            ' once a row is selected.
            cmd0.Enabled = m_dvTemp.Count > 0
            If m_dvTemp.Count > 0 Then grd.Focus()

            'at the end restore the current cursor
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' Runs in Finally so the cursor returns to normal even when the query or binding
            ' throws.
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Function CreateSQL() As String
        Dim sSQLString As String = ""
        Try
            Select Case sTable
                Case "ISO Currencies"
                    ' The brackets are needed because the table name contains a space. Any other
                    ' sTable leaves the SQL string empty.
                    sSQLString = "SELECT [" & sTable & "].ISO, "
                    sSQLString = sSQLString & "[" & sTable & "].Currency "
                    sSQLString = sSQLString & "FROM [" & sTable & "]"
            End Select
        Catch ex As Exception
        End Try

        Return sSQLString
    End Function

    Private Sub LoadGridNames()
        Dim nCol As Integer

        Try
            Select Case sTable
                Case "ISO Currencies"
                    nCol = 0

                    ' Because nCol starts at 0, this first ReDim Preserve trims arrGrdCol to one
                    ' slot, so entries from a longer earlier layout are dropped.
                    ReDim Preserve arrGrdCol(nCol)
                    arrGrdCol(nCol).ColumnName = "ISO"
                    arrGrdCol(nCol).ColumnDatafield = "ISO"
                    arrGrdCol(nCol).ColumnWidth = 75
                    arrGrdCol(nCol).ColumnAlignment = 16
                    nCol = nCol + 1

                    ReDim Preserve arrGrdCol(nCol)
                    arrGrdCol(nCol).ColumnName = "Currency"
                    arrGrdCol(nCol).ColumnDatafield = "Currency"
                    arrGrdCol(nCol).ColumnWidth = 200
                    arrGrdCol(nCol).ColumnAlignment = 16
            End Select

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cmd0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
     Handles cmd0.Click, cmd1.Click
        ' cmd0 and cmd1 share this handler. F.GVal applied to the sender's name gives the index,
        ' where 0 selects and 1 cancels.
        Dim nIndex As Short = F.GVal(sender.name)

        Try
            Select Case nIndex
                Case 0 : SelectData()

                Case 1 : CloseForm()
            End Select

        Catch ex As Exception
        End Try
    End Sub

    Private Sub CloseForm()
        Try
            ' Writing back the load-time value means a cancel leaves the caller's original code
            ' unchanged.
            sSelectedCode = CStr(sOrigCode)
            Me.Close()

        Catch ex As Exception
        End Try
    End Sub

    Private Sub SelectData()
        Try
            ' Takes column 0 of the current row, which is the ISO code for "ISO Currencies". If
            ' there is no current row, the exception is swallowed and the form stays open.
            sSelectedCode = grd(0, grd.CurrentRow.Index).Value.ToString()
            Me.Close()

        Catch ex As Exception
        End Try
    End Sub

    Private Sub grd_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grd.CellMouseDoubleClick
        Try
            SelectData()

        Catch ex As Exception
        End Try
    End Sub

    Private Sub grd_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.CellContentClick
    End Sub

    Private Sub grd_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.SelectionChanged
        Try
            cmd0.Enabled = True

        Catch ex As Exception
        End Try
    End Sub

    Private Sub grd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grd.KeyDown
        Try
            e.Handled = False

            Select Case e.KeyCode
                Case Keys.Enter
                    SelectData()
                    ' Marking the key as handled stops the grid's own Enter handling, which would
                    ' move the current cell down a row.
                    e.Handled = True
            End Select
        Catch ex As Exception
        End Try
    End Sub

End Class
