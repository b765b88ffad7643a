' Shows a pick list of chart-of-accounts codes and texts from the MLG001 table and returns the
' chosen Chanum in sSelectedCode. ShowData builds the query from four type checkboxes and the
' currency mode in m_nCurrencyTag and m_sCurrency, binds the result to grd, preselects the row
' that matches the current sSelectedCode, and styles the columns from arrGrdCol and the language
' file. Enter, double-click or cmd1 run SelectData, which stores the chosen code and closes the
' form. cmd0 clears sSelectedCode instead. Any checkbox change reruns ShowData unless m_bInit is
' True.
Imports System.ComponentModel
Public Class frmMLG001
    Public sSelectedCode As String

    Public m_sCurrency As String
    Public m_nCurrencyTag As Int32

    Public m_bOption As Boolean

    Public m_sMode As String
    Public m_nModeTag As Int32
    Public m_bInit As Boolean

    Private m_dvTemp As DataView
    ''' <summary>
    ''' Spliced into every table and column reference in the query, so the query and this name must
    ''' change together.
    ''' </summary>
    Private m_sTable As String = "MLG001"

    Private sRecord As String
    Private m_sTemp As String
    'Format Grid Columns
    Private Sub LoadGridNames()
        Try
            ' arrGrdCol is rebuilt on each call; ShowData maps grid column n to arrGrdCol(n), so
            ' entries must follow the SELECT list order (Chanum, then Chatext).
            arrGrdCol = Nothing

            Dim m_nIndex As Int32 = 0

            ReDim Preserve arrGrdCol(m_nIndex)
            arrGrdCol(m_nIndex).ColumnName = "Chanum"
            arrGrdCol(m_nIndex).ColumnDatafield = "Chanum"
            arrGrdCol(m_nIndex).ColumnWidth = 100
            arrGrdCol(m_nIndex).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

            m_nIndex = m_nIndex + 1
            ReDim Preserve arrGrdCol(m_nIndex)
            arrGrdCol(m_nIndex).ColumnName = "Chatext"
            arrGrdCol(m_nIndex).ColumnDatafield = "Chatext"
            arrGrdCol(m_nIndex).ColumnWidth = 250
            arrGrdCol(m_nIndex).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

        Catch ex As Exception

        End Try
    End Sub

    Public Sub ShowData()
        Dim bSearch As Boolean = False
        Dim nCols As Int32
        Dim nMaxCol As Int16
        Dim nIndex As Int32
        Dim sColHeaderTxt, sSQLCmd As String
        Try
            ' While m_bInit is True no query runs, so checkbox changes made in that state do not
            ' reload the grid.
            If m_bInit = True Then Exit Sub
            LoadGridNames()
            'create the select command
            sSQLCmd = "SELECT "
            sSQLCmd = sSQLCmd + "[" + m_sTable + "].[Chanum], "
            sSQLCmd = sSQLCmd + "[" + m_sTable + "].[Chatext] "
            sSQLCmd = sSQLCmd + "FROM [" + m_sTable + "] "

            'To get the selected chart of accounts
            sSQLCmd = sSQLCmd + "WHERE  ("
            ' Each checked box adds one Chatype test, and bSearch puts OR before every test after
            ' the first; chk0 plus chk2 gives WHERE ((Chatype='1')) OR ((Chatype='3')).
            If chk0.Checked Then
                If bSearch Then sSQLCmd = sSQLCmd + "OR "
                sSQLCmd = sSQLCmd + "(([" + m_sTable + "].[Chatype]='1')) "
                bSearch = True
            End If
            If chk1.Checked Then
                If bSearch Then sSQLCmd = sSQLCmd + "OR "
                sSQLCmd = sSQLCmd + "(([" + m_sTable + "].[Chatype]='2')) "
                bSearch = True
            End If
            If chk2.Checked Then
                If bSearch Then sSQLCmd = sSQLCmd + "OR "
                sSQLCmd = sSQLCmd + "(([" + m_sTable + "].[Chatype]='3')) "
                bSearch = True
            End If
            If chk3.Checked Then
                If bSearch Then sSQLCmd = sSQLCmd + "OR "
                sSQLCmd = sSQLCmd + "(([" + m_sTable + "].[Chatype]='4')) "
                bSearch = True
            End If
            ' With no box checked, a Chatype='' test is added so the parenthesised WHERE clause is
            ' still complete.
            If bSearch = False Then
                sSQLCmd = sSQLCmd + "(([" + m_sTable + "].[Chatype]='')) "
            End If
            sSQLCmd = sSQLCmd + ") "

            ' Values other than 1, 2 or 3 add no currency filter. In cases 1 and 2 the result is
            ' types AND ((FC allowed AND code empty, null or listed) OR FC not allowed or null).
            Select Case m_nCurrencyTag
                Case 1
                    'Display Company Currency and Foreign Currencies
                    If g_nDatabaseType = 0 Then
                        sSQLCmd = sSQLCmd + "AND ( ( (([" + m_sTable + "].[ChaAllowFC]<>0)) "
                    Else
                        sSQLCmd = sSQLCmd + "AND ( ( (([" + m_sTable + "].[ChaAllowFC]=1)) "
                    End If
                    ' Single quotes in the currency code are doubled so the SQL string literal
                    ' stays closed.
                    sSQLCmd = sSQLCmd + "AND ( (([" + m_sTable + "].[ChaFCCode]='')) OR (([" + m_sTable + "].[ChaFCCode] Is Null)) OR (([" + m_sTable + "].[ChaFCCode]='" + Replace(CType(globalvars, ixleNia.innDatabase).g_sCompanyCurrency, "'", "''") + "')) ) )"
                    sSQLCmd = sSQLCmd + "OR ( (([" + m_sTable + "].[ChaAllowFC]=0)) OR (([" + m_sTable + "].[ChaAllowFC] Is Null)) ) )"
                Case 2
                    'Display Selected Currency
                    If g_nDatabaseType = 0 Then
                        sSQLCmd = sSQLCmd + "AND ( ( (([" + m_sTable + "].[ChaAllowFC]<>0)) "
                    Else
                        sSQLCmd = sSQLCmd + "AND ( ( (([" + m_sTable + "].[ChaAllowFC]=1)) "
                    End If
                    ' Same as case 1, but FC accounts coded with m_sCurrency are also listed.
                    sSQLCmd = sSQLCmd + "AND ( (([" + m_sTable + "].[ChaFCCode]='')) OR (([" + m_sTable + "].[ChaFCCode] Is Null)) OR (([" + m_sTable + "].[ChaFCCode]='" + Replace(m_sCurrency, "'", "''") + "')) OR (([" + m_sTable + "].[ChaFCCode]='" + Replace(CType(globalvars, ixleNia.innDatabase).g_sCompanyCurrency, "'", "''") + "')) ) )"
                    sSQLCmd = sSQLCmd + "OR ( (([" + m_sTable + "].[ChaAllowFC]=0)) OR (([" + m_sTable + "].[ChaAllowFC] Is Null)) ) )"
                Case 3
                    'Display Company Currency
                    If m_sCurrency = CType(globalvars, ixleNia.innDatabase).g_sCompanyCurrency Then
                        sSQLCmd = sSQLCmd + "AND ( (([" + m_sTable + "].[ChaFCCode]='')) OR (([" + m_sTable + "].[ChaFCCode] Is Null)) ) "
                    Else
                        'Display Selected Currency
                        If g_nDatabaseType = 0 Then
                            sSQLCmd = sSQLCmd + "AND ( (([" + m_sTable + "].[ChaAllowFC]<>0)) "
                        Else
                            sSQLCmd = sSQLCmd + "AND ( (([" + m_sTable + "].[ChaAllowFC]=1)) "
                        End If
                        sSQLCmd = sSQLCmd + "AND ( (([" + m_sTable + "].[ChaFCCode]='')) OR (([" + m_sTable + "].[ChaFCCode] Is Null)) OR (([" + m_sTable + "].[ChaFCCode]='" + Replace(m_sCurrency, "'", "''") + "')) ) ) "
                    End If
            End Select
            sSQLCmd = sSQLCmd + "ORDER BY [" + m_sTable + "].[Chanum] "
            m_dvTemp = BLLDF.ExecuteDataTable(CommandType.Text, sSQLCmd).DefaultView
            grd.DataSource = Nothing
            grd.DataSource = m_dvTemp
            ' DataView.Find searches on the Sort key, so this must be set before Find. When
            ' sSelectedCode is absent, Find returns -1, Rows(-1) throws, the inner Try swallows it
            ' and no row is preselected.
            m_dvTemp.Sort = "Chanum"
            Try
                grd.Rows(m_dvTemp.Find(sSelectedCode)).Selected = True
                grd.Rows(m_dvTemp.Find(sSelectedCode)).Cells(0).Selected = True
            Catch ex As Exception

            End Try

            'display column names

            nCols = grd.Columns.Count
            nMaxCol = UBound(arrGrdCol)
            If nCols = 0 Then nCols = 0
            ' Grid columns beyond the last arrGrdCol entry are hidden.
            For nIndex = 0 To nCols - 1
                If nIndex <= nMaxCol = True Then
                    grd.Columns(nIndex).DataPropertyName = arrGrdCol(nIndex).ColumnDatafield
                    grd.Columns(nIndex).HeaderText = arrGrdCol(nIndex).ColumnName

                    ' The header text is read from the language file under the form name and
                    ' grd_colN, falling back to ColumnName when that entry is empty.
                    sColHeaderTxt = profile.ReadProfileString(Me.Name, "grd_col" & CStr(nIndex), globalvars.g_sFrmLngFile)
                    If sColHeaderTxt = "" Then sColHeaderTxt = arrGrdCol(nIndex).ColumnName
                    grd.Columns(nIndex).HeaderText = sColHeaderTxt

                    grd.Columns(nIndex).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    grd.Columns(nIndex).DefaultCellStyle.Format = arrGrdCol(nIndex).ColumnFormat
                    grd.Columns(nIndex).DefaultCellStyle.Alignment = arrGrdCol(nIndex).ColumnAlignment
                    grd.Columns(nIndex).Width = arrGrdCol(nIndex).ColumnWidth
                Else
                    grd.Columns(nIndex).Visible = False
                End If
            Next
            grd.Sort(grd.Columns(0), System.ComponentModel.ListSortDirection.Ascending)
            ' Select is usable only when the query returned rows.
            cmd1.Enabled = (m_dvTemp.Count > 0)
            If m_dvTemp.Count > 0 Then grd.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmMLG001_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ShowLabels(Me)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub SelectData()
        Dim nRow As Integer
        Dim sTmpCode As String
        Try
            ' The selected grid index is used directly as a row index into m_dvTemp, since the
            ' grid is bound to that view. With no selected row, SelectedRows(0) throws, the error
            ' is swallowed and the form stays open.
            nRow = grd.SelectedRows(0).Index
            sTmpCode = m_dvTemp.Item(nRow)("Chanum").ToString
            sSelectedCode = sTmpCode
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Select_Click(sender As Object, e As EventArgs) Handles cmd1.Click
        Try
            SelectData()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub grd_KeyDown(sender As Object, e As KeyEventArgs) Handles grd.KeyDown
        Try
            If e.KeyCode = Keys.Return Then
                ' Suppressing the key keeps the grid from also handling Enter as a move to the
                ' next row before the form closes.
                e.SuppressKeyPress = True
                SelectData()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' One handler serves all four type checkboxes, so any toggle requeries with the full current
    ''' set.
    ''' </summary>
    Private Sub chk0_CheckedChanged(sender As Object, e As EventArgs) Handles chk0.CheckedChanged, chk1.CheckedChanged, chk2.CheckedChanged, chk3.CheckedChanged
        Try
            ShowData()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub grd_DoubleClick(sender As Object, e As EventArgs) Handles grd.DoubleClick
        Try
            ' An empty list ignores double-clicks rather than attempting a selection.
            If m_dvTemp.Count > 0 Then SelectData()
        Catch ex As Exception

        End Try
    End Sub


    Private Sub cmd0_Click(sender As Object, e As EventArgs) Handles cmd0.Click
        ' An empty sSelectedCode tells the opener that nothing was chosen.
        sSelectedCode = ""
        Me.Close()
    End Sub

    Private Sub grd_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles grd.CellContentClick

    End Sub

    Private Sub grd_KeyPress(sender As Object, e As KeyPressEventArgs) Handles grd.KeyPress
        Try
            ' Each typed character jumps to the first code starting with it.
            GridFocus(e.KeyChar.ToString)
        Catch ex As Exception

        End Try
    End Sub


    Public Sub GridFocus(sData As String)
        Dim i, nIndex As Int32
        Try
            If sData = "" Then Exit Sub
            ' Scans column 0 for the first value whose first character equals sData. With no
            ' match, nIndex stays 0 and the first row is selected; typing 4 over 1000, 4000, 4100
            ' selects row 1.
            For i = 0 To grd.Rows.Count - 1
                If Mid(grd.Item(0, i).Value.ToString, 1, 1) = sData Then
                    nIndex = i
                    Exit For
                End If
            Next i
            grd.Rows(nIndex).Selected = True
            ' Column 1 (Chatext) becomes the current cell of the matched row.
            grd.Rows(nIndex).Cells(1).Selected = True
        Catch ex As Exception

        End Try
    End Sub
End Class
