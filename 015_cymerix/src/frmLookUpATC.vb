''' <summary>
''' A lookup form that lets the user pick a code from one of two table layouts, chosen by m_sTable:
''' the value "MLGATCtype" shows tax type code, ATC and type of tax, and any other value shows ATC,
''' nature, tax rate and account. Each keystroke in either filter box reruns ShowData, which builds
''' a prefix-match query, binds the result and lays out the columns from arrGrdCol, filled
''' beforehand by LoadGridNames or LoadGridNames0. m_sTable must be set before ShowData runs,
''' because both the query and the layout depend on it. Choosing a row by button or double-click
''' stores its key in sSelectedCode and closes the form for the caller to read.
''' </summary>
Public Class frmLookUpATC
    ''' <summary>
    ''' Spliced in brackets into every query and compared to "MLGATCtype" to pick the layout.
    ''' </summary>
    Public m_sTable As String
    ''' <summary>
    ''' Serves as both input and output: ShowData tries to highlight the row holding this key, and
    ''' SelectData overwrites it. Closing with cmd0 leaves it unchanged.
    ''' </summary>
    Public sSelectedCode As String
    ''' <summary>
    ''' SelectData indexes into this view by the grid's row index.
    ''' </summary>
    Private m_dvTemp As New DataView

    Private Sub frmLookUpATC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            If globalvars.g_bLngFileOK Then Call ShowLabelsGL(Me)

            ' In the ATC layout txt0 filters ATC and txt1 filters ATCNature, so the labels shift
            ' to match.
            If m_sTable <> "MLGATCtype" Then
                lbl0.Text = lbl1.Text
                lbl1.Text = "ATC Nature"
            End If

        Catch ex As Exception

        End Try
    End Sub

    Public Sub ShowData()
        Dim sSQL As String = String.Empty
        Dim lngTempCols As Integer
        Dim lngColsAvail As Integer
        Dim lngColCounter As Integer
        Dim strColName As String = String.Empty

        Try

            ' Cleared so that columns from the other layout do not survive the rebind.
            If grd0.Columns.Count > 0 Then grd0.Columns.Clear()
            If grd0.Rows.Count > 0 Then grd0.Rows.Clear()

            If m_sTable = "MLGATCtype" Then

                ' Must run before the column loop below, which reads arrGrdCol by position.
                Call LoadGridNames()

                sSQL = "SELECT "
                sSQL = sSQL & "[" & m_sTable & "].[TaxTypeCode], "
                sSQL = sSQL & "[" & m_sTable & "].[ATC], "
                sSQL = sSQL & "[" & m_sTable & "].[TypeOfTax] "
                sSQL = sSQL & "FROM [" & m_sTable & "] "

                ' Each non-empty box adds a trimmed prefix LIKE. For example, txt0 "W" with txt1
                ' empty gives WHERE TaxTypeCode LIKE 'W%'. When both boxes are empty there is no
                ' WHERE clause, so all rows are returned.
                If txt0.Text <> "" And txt1.Text = "" Then
                    sSQL = sSQL & "WHERE (([" & m_sTable & "].[TaxTypeCode] LIKE '" & F.CheckForQuote(Trim(txt0.Text)) & "%')) "
                ElseIf txt0.Text <> "" And txt1.Text <> "" Then
                    sSQL = sSQL & "WHERE (([" & m_sTable & "].[TaxTypeCode] LIKE '" & F.CheckForQuote(Trim(txt0.Text)) & "%')) "
                    sSQL = sSQL & "AND (([" & m_sTable & "].[ATC] LIKE '" & F.CheckForQuote(Trim(txt1.Text)) & "%')) "
                ElseIf txt1.Text <> "" And txt0.Text = "" Then
                    sSQL = sSQL & "WHERE (([" & m_sTable & "].[ATC] LIKE '" & F.CheckForQuote(Trim(txt1.Text)) & "%')) "
                End If

                sSQL = sSQL & "ORDER BY [" & m_sTable & "].[TaxTypeCode] "

            Else

                Call LoadGridNames0()

                sSQL = "SELECT "
                sSQL = sSQL & "[" & m_sTable & "].[ATC], "
                sSQL = sSQL & "[" & m_sTable & "].[ATCNature], "
                sSQL = sSQL & "[" & m_sTable & "].[ATCTaxRate], "
                sSQL = sSQL & "[" & m_sTable & "].[ATCAccount] "
                sSQL = sSQL & "FROM [" & m_sTable & "] "

                ' Same three cases as above, but on ATC and ATCNature.
                If txt0.Text <> "" And txt1.Text = "" Then
                    sSQL = sSQL & "WHERE (([" & m_sTable & "].[ATC] LIKE '" & F.CheckForQuote(Trim(txt0.Text)) & "%')) "
                ElseIf txt0.Text <> "" And txt1.Text <> "" Then
                    sSQL = sSQL & "WHERE (([" & m_sTable & "].[ATC] LIKE '" & F.CheckForQuote(Trim(txt0.Text)) & "%')) "
                    sSQL = sSQL & "AND (([" & m_sTable & "].[ATCNature] LIKE '" & F.CheckForQuote(Trim(txt1.Text)) & "%')) "
                ElseIf txt1.Text <> "" And txt0.Text = "" Then
                    sSQL = sSQL & "WHERE (([" & m_sTable & "].[ATCNature] LIKE '" & F.CheckForQuote(Trim(txt1.Text)) & "%')) "
                End If

                sSQL = sSQL & "ORDER BY [" & m_sTable & "].[ATC] "

            End If

            m_dvTemp = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            ' Clearing the source first makes the grid regenerate its columns from the new view.
            grd0.DataSource = Nothing
            grd0.DataSource = m_dvTemp

            lngTempCols = grd0.Columns.Count
            ' UBound returns the last index: 2 for the three-column layout and 3 for the
            ' four-column one.
            lngColsAvail = UBound(arrGrdCol)

            If lngTempCols = 0 Then lngTempCols = 0

            For lngColCounter = 0 To lngTempCols - 1

                If lngColCounter <= lngColsAvail Then

                    ' The header text comes from the language profile under a key such as
                    ' "grd0_col1". If that entry is blank, it falls back to ColumnName, for
                    ' example "Nature".
                    strColName = profile.ReadProfileString(Me.Name, "grd0_col" & lngColCounter, globalVarsGL.g_sGLFrmLngFile)

                    If strColName = "" Then
                        strColName = arrGrdCol(lngColCounter).ColumnName
                    End If

                    ' The column is matched to arrGrdCol by position, so the SELECT column order
                    ' must stay the same as the arrGrdCol order.
                    grd0.Columns(lngColCounter).Name = arrGrdCol(lngColCounter).ColumnName
                    grd0.Columns(lngColCounter).DataPropertyName = arrGrdCol(lngColCounter).ColumnDatafield
                    grd0.Columns(lngColCounter).HeaderText = strColName
                    grd0.Columns(lngColCounter).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    grd0.Columns(lngColCounter).DefaultCellStyle.Format = arrGrdCol(lngColCounter).ColumnFormat
                    grd0.Columns(lngColCounter).DefaultCellStyle.Alignment = arrGrdCol(lngColCounter).ColumnAlignment
                    grd0.Columns(lngColCounter).Width = arrGrdCol(lngColCounter).ColumnWidth
                Else
                    ' Any grid column beyond arrGrdCol's range is hidden rather than styled.
                    grd0.Columns(lngColCounter).Visible = False
                End If

            Next lngColCounter

            ' Sorting the bound grid also sets the view's sort on column 0, which DataView.Find
            ' needs. When sSelectedCode is not found, Find returns -1, the row access throws, and
            ' the inner Catch leaves nothing preselected.
            grd0.Sort(grd0.Columns(0), System.ComponentModel.ListSortDirection.Ascending)
            Try
                grd0.Rows(m_dvTemp.Find(sSelectedCode)).Selected = True
                grd0.Rows(m_dvTemp.Find(sSelectedCode)).Cells(0).Selected = True
            Catch ex As Exception
            End Try

            ' Selecting is only possible when the query returned rows.
            If m_dvTemp.Count > 0 Then
                cmd1.Enabled = True
            Else
                cmd1.Enabled = False
            End If

        Catch ex As Exception
            ' On any failure the grid is unbound and selection is disabled.
            grd0.DataSource = Nothing
            cmd1.Enabled = False
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Private Sub LoadGridNames()
        Try

            ' arrGrdCol is reset and then grown one slot at a time, ending at indices 0 to 2 in
            ' the same order as the MLGATCtype SELECT.
            arrGrdCol = Nothing
            Dim lngArrPos As Integer = 0

            ReDim Preserve arrGrdCol(lngArrPos)

            arrGrdCol(lngArrPos).ColumnName = "Type Code"
            arrGrdCol(lngArrPos).ColumnDatafield = "TaxTypeCode"
            arrGrdCol(lngArrPos).ColumnWidth = 80
            arrGrdCol(lngArrPos).ColumnAlignment = 16
            lngArrPos = lngArrPos + 1

            ReDim Preserve arrGrdCol(lngArrPos)

            arrGrdCol(lngArrPos).ColumnName = "ATC"
            arrGrdCol(lngArrPos).ColumnDatafield = "ATC"
            arrGrdCol(lngArrPos).ColumnWidth = 80
            arrGrdCol(lngArrPos).ColumnAlignment = 16
            lngArrPos = lngArrPos + 1

            ReDim Preserve arrGrdCol(lngArrPos)

            arrGrdCol(lngArrPos).ColumnName = "Type Of Tax"
            arrGrdCol(lngArrPos).ColumnDatafield = "TypeOfTax"
            arrGrdCol(lngArrPos).ColumnWidth = 150
            arrGrdCol(lngArrPos).ColumnAlignment = 16

        Catch ex As Exception

        End Try
    End Sub

    Private Sub LoadGridNames0()
        Try

            ' Ends at indices 0 to 3, matching the ATC, ATCNature, ATCTaxRate, ATCAccount order of
            ' the SELECT.
            arrGrdCol = Nothing
            Dim lngArrPos As Integer = 0

            ReDim Preserve arrGrdCol(lngArrPos)

            arrGrdCol(lngArrPos).ColumnName = "ATC"
            arrGrdCol(lngArrPos).ColumnDatafield = "ATC"
            arrGrdCol(lngArrPos).ColumnWidth = 80
            arrGrdCol(lngArrPos).ColumnAlignment = 16
            lngArrPos = lngArrPos + 1

            ReDim Preserve arrGrdCol(lngArrPos)

            arrGrdCol(lngArrPos).ColumnName = "Nature"
            arrGrdCol(lngArrPos).ColumnDatafield = "ATCnature"
            arrGrdCol(lngArrPos).ColumnWidth = 150
            arrGrdCol(lngArrPos).ColumnAlignment = 16
            lngArrPos = lngArrPos + 1

            ReDim Preserve arrGrdCol(lngArrPos)

            arrGrdCol(lngArrPos).ColumnName = "Tax Rate"
            arrGrdCol(lngArrPos).ColumnDatafield = "ATCTaxRate"
            arrGrdCol(lngArrPos).ColumnWidth = 80
            arrGrdCol(lngArrPos).ColumnAlignment = 16
            lngArrPos = lngArrPos + 1

            ReDim Preserve arrGrdCol(lngArrPos)

            arrGrdCol(lngArrPos).ColumnName = "Account"
            arrGrdCol(lngArrPos).ColumnDatafield = "ATCAccount"
            arrGrdCol(lngArrPos).ColumnWidth = 80
            arrGrdCol(lngArrPos).ColumnAlignment = 16

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' A single handler serves both boxes. F.GVal applied to the sender's name picks the case, and
    ''' cmd2's state follows only the box that raised the event.
    ''' </summary>
    Private Sub txt0_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt0.TextChanged, txt1.TextChanged
        Dim lngTextBox As String
        Try

            lngTextBox = F.GVal(sender.name)
            Select Case lngTextBox
                Case 0
                    If txt0.Text = "" Then cmd2.Enabled = False Else cmd2.Enabled = True
                Case 1
                    If txt1.Text = "" Then cmd2.Enabled = False Else cmd2.Enabled = True
            End Select

            ' The query reruns on every text change.
            ShowData()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click, cmd1.Click
        Dim lngButton As String
        Try

            ' cmd0 closes without touching sSelectedCode, while cmd1 takes the selected row.
            lngButton = F.GVal(sender.name)
            Select Case lngButton
                Case 0 : Me.Close()
                Case 1 : Call SelectData()
            End Select

        Catch ex As Exception

        End Try
    End Sub

    Private Sub SelectData()
        Dim iSelectedRecord As Integer

        Try

            ' With no selected row, SelectedRows(0) throws and the Catch keeps the form open. The
            ' row index maps straight into m_dvTemp because the grid is bound to that view in the
            ' same order.
            iSelectedRecord = grd0.SelectedRows(0).Index
            ' The key read here is the first column of the active layout.
            If m_sTable = "MLGATCtype" Then
                sSelectedCode = m_dvTemp.Item(iSelectedRecord).Item("TaxTypeCode").ToString
            Else
                sSelectedCode = m_dvTemp.Item(iSelectedRecord).Item("ATC").ToString
            End If

            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub grd0_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grd0.CellMouseDoubleClick
        Try
            ' Works from the grid's current selection, not from the double-clicked cell's
            ' position.
            SelectData()
        Catch ex As Exception

        End Try
    End Sub

End Class
