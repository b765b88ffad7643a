' Shows a pick list of cost centers and hands the chosen code back to whoever opened the form,
' through the form's Tag. The list comes from Chart of Accounts rows filtered on Kind 4, Type 5
' and Locked, ordered by Code. LoadTable runs only when chkLoad becomes checked. It rebuilds the
' two grid columns through InitializeGrid and LoadGridNames, fills the rows from CreateSQL's
' query, and makes current the row whose code equals lblOption.Tag. Selecting by button, double
' click or Enter sets Tag to the current row's code. Escape or the other button sets Tag to an
' empty string, and in both cases the form closes.
Option Strict Off
Option Explicit On

Public Class frmCostCenters

    '#####################################################################################
    '#
    '# frmCostCenters 
    '# A list of Cost Centers to select from
    '# To be used to select a cost center based on the restriction of the selected code
    '# or just to select a cost center from a list
    '# 
    '#####################################################################################

    Private bBusy As Boolean
    Private lUser As Long

    Const NUM_COMMAND As Integer = 2
    Const NUM_FRAMES As Integer = 1
    Const NUM_CHECKS As Integer = 4

    Private Sub frmCostCenters_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        '********************************************************************************************************
        'Set the focus on the grid or the Select button
        '********************************************************************************************************

        Try
            ' An empty grid cannot take a useful focus, so focus goes to the Select button
            ' instead.
            If grd0.Rows.Count > 0 Then
                grd0.Focus()
            Else
                cmd1.Focus()
            End If
            Me.Cursor = Cursors.Default
        Catch ex As Exception
        End Try

    End Sub

    Private Sub frmCostCentersAR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        '********************************************************************************************************
        'Close form
        '********************************************************************************************************
        Try
            If e.KeyCode = Keys.Escape Then CloseForm()
        Catch ex As Exception
        End Try

    End Sub

    Private Sub frmCostCenters_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '********************************************************************************************************
        'Show the labels from the language file
        '**********************************************************************************************************

        Try
            ' The current row is restored on every load because the caller presets the wanted code
            ' in lblOption.Tag. Column 0 holds the code and column 1 the description, the order
            ' set by LoadGridNames.
            If globalvars.g_bLngFileOK Then ShowLabelsGL(Me)
            ' Under Mono the grid's current cell goes back to the first row when the window is
            ' created, so the row of the preset code is made current again here.
            For Each r As DataGridViewRow In grd0.Rows
                If lblOption.Tag = r.Cells(0).Value Then grd0.CurrentCell = r.Cells(1)
            Next

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' One handler serves both buttons and branches on the sender's name, which Option Strict Off
    ''' allows to be read late bound.
    ''' </summary>
    Private Sub cmd1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd0.Click, cmd1.Click

        Dim Err As Exception ' Error

        Try

            ' The bBusy flag drops a second click that arrives while the first is still running.
            ' It is cleared on both the normal and the error path so that the buttons keep
            ' working.
            If bBusy Then Exit Sub
            bBusy = True

            'UPGRADE_WARNING: Screen property Cursor has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
            Me.Cursor = Cursors.WaitCursor

            Select Case sender.name

                Case "cmd0"
                    CloseForm()

                Case "cmd1"
                    SelectData()

            End Select

            bBusy = False

        Catch Err
            bBusy = False
        Finally
            'UPGRADE_WARNING: Screen property Cursor has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
            Me.Cursor = Cursors.Default

        End Try

    End Sub

    Private Sub CloseForm()
        '***************************************************************************************************
        'Close the current form
        '***************************************************************************************************

        Try

            ' An empty Tag is how the caller tells a cancel apart from a chosen code.
            Me.Tag = ""
            Me.Close()

        Catch ex As Exception
        End Try

    End Sub

    Private Sub SelectData()
        '*************************************************************************************************
        'Close the current form and return selected item's code
        '*************************************************************************************************

        Try

            Dim lX As Integer
            Dim sCode As String

            ' The code is read from column 0 of the current row, not from the selected cells. If
            ' an exception is raised here, the empty Catch skips the Close call, so the form stays
            ' open.
            lX = grd0.CurrentRow.Index
            If lX >= 0 Then
                sCode = grd0.Item(0, lX).Value
                Me.Tag = sCode
            Else
                Me.Tag = ""
            End If
            Me.Close()

        Catch ex As Exception
        End Try

    End Sub

    Private Sub chkLoad_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLoad.CheckedChanged
        '*************************************************************************************************
        'Load the GL Accounts recordset
        '*************************************************************************************************

        Try
            ' LoadTable runs first, and then the box is cleared. Clearing it raises CheckedChanged
            ' again with Checked false, which loads nothing, so the box can be set again later to
            ' trigger a reload.
            If chkLoad.Checked Then
                LoadTable()
                chkLoad.Checked = False
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub chkLoad_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLoad.Click
        '*************************************************************************************************
        'Load the GL Accounts recordset
        '*************************************************************************************************

        Try
            If chkLoad.Checked Then
                ' Here the box is cleared before loading. The CheckedChanged event this raises
                ' sees Checked false and does not load, so the table is filled once, by the
                ' following call.
                chkLoad.Checked = False ' to make sure the CheckedChanged event fires
                LoadTable()
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub LoadTable()
        '*************************************************************************************************
        'Fill in the grid
        '*************************************************************************************************

        Dim Err As Exception

        Try

            ' Nothing is loaded unless the global GL module flag is set. In that case the grid
            ' keeps whatever it held before.
            If globalvars.g_bGL1ModOK = False Then Exit Sub

            Dim sSQL As String = CreateSQL()
            Dim dt As DataTable
            Dim dv As DataView
            Dim dr As DataRowView
            Dim i As Integer
            Dim sData As String
            Dim sSearch As String
            Dim bFound As Boolean
            Dim sFth As String
            Dim sDescFth As String
            Dim iPosition As Short

            ' The grid is cleared and its columns are rebuilt before the query runs, so a reload
            ' never appends to old rows.
            InitializeGrid()

            dt = BLLDF.ExecuteDataTable(1, sSQL)
            dv = dt.DefaultView

            sSearch = Trim(lblOption.Tag)
            ' Select stays disabled until the rows are positioned. If the query returns no rows,
            ' indexing row 0 below throws into the empty Catch, so the button remains disabled.
            cmd1.Enabled = False
            For i = 0 To dv.Count - 1
                dr = dv.Item(i)

                ' A null Code or Description becomes an empty string before it passes through
                ' F.GetFieldContents, so every grid cell receives a string.
                sData = IIf(Not IsDBNull(dr.Item("Code")), dr.Item("Code"), "")
                sFth = F.GetFieldContents(sData)

                bFound = (sFth = sSearch) And (sSearch <> "")
                sData = IIf(Not IsDBNull(dr.Item("Description")), dr.Item("Description"), "")
                sDescFth = F.GetFieldContents(sData)

                Dim sRow() As String
                ReDim sRow(1)

                sRow(0) = sFth
                sRow(1) = sDescFth

                grd0.Rows.Add(sRow)
                ' This match uses the untrimmed lblOption.Tag, and the last matching row wins. For
                ' example, a Tag equal to the code in row 3 gives iPosition 3. With no match,
                ' iPosition stays 0 and the first row becomes current.
                If lblOption.Tag = grd0.Item("Code", i).Value Then iPosition = i
                If bFound Then bFound = False

                dr = Nothing
            Next i

            ' The description cell of the chosen row becomes current and selected, so the
            ' highlight appears on the visible text and SelectData's CurrentRow points at that
            ' row.
            grd0.CurrentCell = grd0.Rows.Item(iPosition).Cells.Item(1)
            grd0.Rows.Item(iPosition).Selected = True
            grd0.Rows.Item(iPosition).Cells.Item(1).Selected = True

            If grd0.RowCount > 0 Then cmd1.Enabled = True

        Catch Err

        End Try

    End Sub

    Private Sub InitializeGrid()
        '************************************************************************************************
        'Allow the user to modify the properties of the columns
        '************************************************************************************************

        Dim sCol As String = String.Empty
        Dim Grid_Column As DataGridViewTextBoxColumn = Nothing

        Dim iCol As Short
        Dim Err As Exception

        Try

            ' Columns and rows are both cleared, so the column loop below always starts from an
            ' empty grid.
            If grd0.Columns.Count > 0 Then grd0.Columns.Clear()
            If grd0.Rows.Count > 0 Then grd0.Rows.Clear()

            LoadGridNames()

            For iCol = 0 To UBound(arrGrdCol)
                Grid_Column = New DataGridViewTextBoxColumn

                With Grid_Column
                    ' Each header text is read from the language file under this form's name with
                    ' keys grd0_col0 and grd0_col1. The built-in name is used when no entry is
                    ' found.
                    sCol = profile.ReadProfileString(Me.Name, "grd0_col" & iCol, globalVarsGL.g_sGLFrmLngFile)
                    If sCol = "" Then sCol = arrGrdCol(iCol).ColumnName
                    ' The column Name is the data field, so LoadTable can look up the cell as
                    ' grd0.Item("Code", i).
                    .Name = arrGrdCol(iCol).ColumnDatafield
                    .HeaderText = sCol
                    .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    .DefaultCellStyle.Format = arrGrdCol(iCol).ColumnFormat
                    .DefaultCellStyle.Alignment = arrGrdCol(iCol).ColumnAlignment
                    .Width = arrGrdCol(iCol).ColumnWidth
                End With
                grd0.Columns.Add(Grid_Column)
            Next iCol

        Catch Err

        Finally
            ' The cursor is reset whether or not building the columns succeeded.
            Me.Cursor = Cursors.Default

        End Try

    End Sub

    Private Sub LoadGridNames()
        '***********************************************************************************************
        'Load the arrays with the grid column name information
        '***********************************************************************************************

        Try

            ' Clear Array
            ' ***************************************************************************************
            Erase arrGrdCol

            Dim lIndex As Integer

            lIndex = 0
            ReDim Preserve arrGrdCol(lIndex)
            arrGrdCol(lIndex).ColumnName = "Code"
            arrGrdCol(lIndex).ColumnDatafield = "Code"
            arrGrdCol(lIndex).ColumnWidth = 100
            arrGrdCol(lIndex).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

            lIndex = lIndex + 1
            ReDim Preserve arrGrdCol(lIndex)
            arrGrdCol(lIndex).ColumnName = "Description"
            arrGrdCol(lIndex).ColumnDatafield = "Description"
            arrGrdCol(lIndex).ColumnWidth = 100
            arrGrdCol(lIndex).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

        Catch ex As Exception
        End Try

    End Sub

    Private Function CreateSQL() As String

        Dim sSQL As String = String.Empty

        Try

            ' Both branches select the same rows. They differ only in how the Locked test is
            ' written: database type 0 compares with the literal True, and any other type compares
            ' with nonzero.
            If g_nDatabaseType = 0 Then
                sSQL = "SELECT [Chart of Accounts].Code, [Chart of Accounts].Description " & _
                       "From [Chart of Accounts] " & _
                       "Where ((([Chart of Accounts].Kind) = 4) And (([Chart of Accounts].Type) = 5) And (([Chart of Accounts].Locked) = True)) " & _
                       "ORDER BY [Chart of Accounts].Code;"
            Else
                sSQL = "SELECT [Chart of Accounts].Code, [Chart of Accounts].Description " & _
                       "From [Chart of Accounts] " & _
                       "Where ((([Chart of Accounts].Kind) = 4) And (([Chart of Accounts].Type) = 5) And (([Chart of Accounts].Locked) <> 0)) " & _
                       "ORDER BY [Chart of Accounts].Code;"
            End If

            Return sSQL

        Catch ex As Exception
            ' On an exception the function returns whatever string was built so far, possibly
            ' empty.
            Return sSQL
        End Try

    End Function

    Private Sub grd0_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd0.CellContentClick

    End Sub

    ''' <summary>
    ''' A double click selects the current row directly. It does not check whether the Select button
    ''' is enabled.
    ''' </summary>
    Private Sub grd0_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grd0.CellMouseDoubleClick
        '********************************************************************************************************
        'Allow selection with double click
        '********************************************************************************************************

        Try
            SelectData()
        Catch ex As Exception
        End Try

    End Sub

    Private Sub grd0_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grd0.CellMouseDown
        '********************************************************************************************************
        'Enable Select button
        '********************************************************************************************************

        Try
            ' Clicking any cell enables Select, even if the load left it disabled.
            cmd1.Enabled = True
        Catch ex As Exception
        End Try

    End Sub

    Private Sub grd0_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grd0.KeyDown
        '********************************************************************************************************
        'Allow selection with an Enter key
        '********************************************************************************************************

        Try
            If e.KeyCode = Keys.Enter Then
                ' Enter selects only when rows exist and Select is enabled. The key is marked
                ' handled in every case, so the grid's own handling of Enter is suppressed.
                If grd0.Rows.Count > 0 Then If cmd1.Enabled Then SelectData()
                e.Handled = True
            End If
        Catch ex As Exception
        End Try

    End Sub


End Class
