''' <summary>
''' Shows a pick list of codes and descriptions read from the Chart of Accounts, and hands the
''' chosen code back through the form's Tag. Ticking chkLoad runs LoadTable. LoadTable rebuilds the
''' grid columns through InitializeGrid and LoadGridNames, runs the query from CreateSQL and adds
''' one grid row per record. The preset code held in lblOption.Tag decides which row starts current,
''' both after a load and again in Load. SelectData can be reached from cmd1, a double-click or a
''' key in the grid; it stores the current row's code in Tag and closes the form. CloseForm is
''' reached from cmd0 or Escape, and it clears Tag before closing.
''' </summary>
Public Class frmCostObjects


    Private Sub frmCostCenters_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated

        Try

            ' When the grid has rows it takes the focus so the keyboard can move through it; when
            ' it is empty, the focus goes to cmd1 instead.
            If grd0.Rows.Count > 0 Then
                grd0.Focus()
            Else
                Me.cmd1.Focus()
            End If

            Me.Cursor = System.Windows.Forms.Cursors.Default

        Catch ex As Exception

        End Try

    End Sub
    Private Sub frmCostObjectsAR_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Try

            If e.KeyCode = Keys.Escape Then
                Me.CloseForm()
            End If

        Catch ex As Exception

        End Try

    End Sub
    Private Sub frmCostCenters_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        Try

            If globalvars.g_bLngFileOK = True Then
                ShowLabelsGL(Me)
            End If
            ' Under Mono the grid's current cell goes back to the first row when the window is
            ' created, so the row of the preset code is made current again here.
            For Each r As DataGridViewRow In grd0.Rows
                If lblOption.Tag = r.Cells(0).Value Then grd0.CurrentCell = r.Cells(1)
            Next

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Set while a button click is being handled, so a second click that arrives meanwhile returns
    ''' at once without acting.
    ''' </summary>
    Private bBusy As Boolean
    Private lUser As Long
    Private Const NUM_COMMAND% = 2
    Private Const NUM_FRAMES% = 1
    Private Const NUM_CHECKS% = 4

    Private Sub cmd1_Click(sender As Object, e As System.EventArgs) Handles cmd1.Click, cmd0.Click

        Try


            If bBusy = True Then
                Exit Sub
            End If

            bBusy = True
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            ' Both buttons share this handler, so the sender's Name picks the action; any other
            ' name does nothing.
            Dim sName As Object = sender.name
            Select Case sName
                Case "cmd0"
                    Me.CloseForm()
                Case "cmd1"
                    Me.SelectData()
            End Select

            bBusy = False
        Catch ex As Exception

        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try

    End Sub
    Private Sub CloseForm()

        Try

            ' Clearing Tag before closing means a cancelled form reports no code, whereas
            ' SelectData leaves the chosen code in Tag.
            Me.Tag = ""
            Me.Close()

        Catch ex As Exception

        End Try

    End Sub
    Private Sub SelectData()

        Try
            Dim row As Integer
            Dim value As String
            ' Column 0 holds the code, because LoadGridNames lists Code first and InitializeGrid
            ' adds the columns in that order.
            row = grd0.CurrentRow.Index

            If row >= 0 Then
                value = grd0.Item(0, row).Value
                Me.Tag = value
            Else
                Me.Tag = ""
            End If

            Me.Close()

        Catch ex As Exception

        End Try

    End Sub
    Private Sub chkLoad_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkLoad.CheckedChanged

        Try

            ' Resetting Checked to False makes chkLoad behave like a button. The reset raises
            ' CheckedChanged again, but the box is then unchecked, so LoadTable runs only once per
            ' tick.
            If chkLoad.Checked Then
                chkLoad.Checked = False
                LoadTable()
            End If

        Catch ex As Exception

        End Try

    End Sub
    Private Sub chkLoad_Click(sender As Object, e As System.EventArgs) Handles chkLoad.Click

        Try

            ' This is the same reset as in CheckedChanged: whichever handler runs first unchecks
            ' the box, so the other one finds it False and does not load a second time.
            If chkLoad.Checked Then
                chkLoad.Checked = False
                LoadTable()
            End If

        Catch ex As Exception

        End Try

    End Sub
    Private Sub LoadTable()

        Try

            ' When globalvars.g_bGL1ModOK is False nothing is loaded, and the grid keeps whatever
            ' it showed before.
            If globalvars.g_bGL1ModOK = False Then
                Exit Sub
            End If

            Dim sSQL As String = CreateSQL()
            Dim dvView As DataView
            Dim nListCount As Integer
            Dim nCount As Integer
            Dim nIndexFound As Short

            ' InitializeGrid clears the old rows and columns first, so a repeated load replaces
            ' the list instead of appending to it.
            InitializeGrid()

            dvView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            Dim Option2 As String = Trim(lblOption.Tag)
            Dim bEqual As Boolean
            cmd1.Enabled = False
            For nCount = 0 To dvView.Count - 1
                Dim drv As DataRowView = dvView.Item(nCount)
                ' DBNull fields are turned into empty strings before they are passed to
                ' F.GetFieldContents, so a null column never reaches that call.
                Dim sCode As String = IIf(IsDBNull(drv("Code")) = False, drv("Code"), "")
                Dim value1 As String = F.GetFieldContents(sCode)
                bEqual = value1 = Option2 And Option2 <> ""

                Dim sDescr As String = IIf(IsDBNull(drv("Description")) = False, drv("Description"), "")
                Dim value2 As String = F.GetFieldContents(sDescr)

                Dim sItemArray() As String

                ReDim sItemArray(1)
                sItemArray(0) = value1
                sItemArray(1) = value2
                grd0.Rows.Add(sItemArray)

                ' Every row whose Code cell equals the preset code overwrites nIndexFound, so with
                ' duplicate codes the last match wins; for example, matches at rows 2 and 5 leave
                ' 5.
                If lblOption.Tag = grd0.Item("Code", nCount).Value Then
                    nIndexFound = nCount
                End If
                If bEqual Then
                    bEqual = False
                End If
            Next nCount
            ' With no rows nothing is selected, so Select stays disabled after an empty load.
            ' With no match, nIndexFound is still 0 and the first row is selected.
            If Me.grd0.RowCount > 0 Then
                grd0.CurrentCell = grd0.Rows(nIndexFound).Cells(1)
                grd0.Rows(nIndexFound).Selected = True
                grd0.Rows(nIndexFound).Cells(1).Selected = True
                cmd1.Enabled = True
            End If

        Catch ex As Exception
            ' Unlike the other methods, LoadTable shows its errors to the user in a message box
            ' instead of ignoring them.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try

    End Sub
    Private Sub InitializeGrid()

        Dim sCol As String
        Dim c As DataGridViewTextBoxColumn = Nothing

        Try
            Dim nCount As Short
            If grd0.Columns.Count > 0 Then
                grd0.Columns.Clear()
            End If
            If grd0.Rows.Count > 0 Then
                grd0.Rows.Clear()
            End If

            LoadGridNames()

            For nCount = 0 To UBound(arrGrdCol)

                c = New DataGridViewTextBoxColumn
                With c
                    sCol = profile.ReadProfileString(Me.Name, "grd0_col" & nCount, globalVarsGL.g_sGLFrmLngFile)
                    If sCol = "" Then sCol = arrGrdCol(nCount).ColumnName
                    ' The column Name comes from ColumnDatafield, which lets LoadTable address
                    ' cells as grd0.Item("Code", n). The header text comes from the language file
                    ' through profile.ReadProfileString, and falls back to ColumnName when that
                    ' call returns an empty string.
                    .Name = arrGrdCol(nCount).ColumnDatafield
                    .HeaderText = sCol

                    .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    .DefaultCellStyle.Format = CType(arrGrdCol(nCount).ColumnFormat, String)
                    .DefaultCellStyle.Alignment = CType(arrGrdCol(nCount).ColumnAlignment, DataGridViewContentAlignment)
                    .Width = arrGrdCol(nCount).ColumnWidth
                End With
                grd0.Columns.Add(c)
            Next nCount

        Catch ex As Exception

        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try

    End Sub
    Private Sub LoadGridNames()
        Try
            ' Setting arrGrdCol to Nothing first means each call rebuilds the array from scratch.
            ' ReDim Preserve then creates it, leaving exactly two entries: Code, then Description.
            arrGrdCol = Nothing
            Dim nCount As Integer = 0

            ReDim Preserve arrGrdCol(nCount)
            With arrGrdCol(nCount)
                .ColumnName = "Code"
                .ColumnDatafield = "Code"
                .ColumnWidth = 100
                .ColumnAlignment = 16
            End With

            nCount = nCount + 1
            ReDim Preserve arrGrdCol(nCount)
            With arrGrdCol(nCount)
                .ColumnName = "Description"
                .ColumnDatafield = "Description"
                .ColumnWidth = 100
                .ColumnAlignment = 16
            End With
        Catch ex As Exception

        End Try

    End Sub
    Private Function CreateSQL() As String

        CreateSQL = String.Empty

        Try

            ' Both branches select the same rows, ordered by Code. Only the test on Locked
            ' differs: the literal True when g_nDatabaseType is 0, and a non-zero test otherwise.
            If g_nDatabaseType = 0 Then
                Dim strI = "SELECT [Chart of Accounts].Code, [Chart of Accounts].Description From [Chart of Accounts] Where ((([Chart of Accounts].Kind) = 4) And (([Chart of Accounts].Type) = 6) And (([Chart of Accounts].Locked) = True)) ORDER BY [Chart of Accounts].Code;"
                CreateSQL = strI
            Else
                CreateSQL = "SELECT [Chart of Accounts].Code, [Chart of Accounts].Description From [Chart of Accounts] Where ((([Chart of Accounts].Kind) = 4) And (([Chart of Accounts].Type) = 6) And (([Chart of Accounts].Locked) <> 0)) ORDER BY [Chart of Accounts].Code;"
            End If

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' A double-click on any cell picks the current row at once, whether or not cmd1 is enabled.
    ''' </summary>
    Private Sub grd0_CellMouseDoubleClick(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grd0.CellMouseDoubleClick

        Try

            Me.SelectData()

        Catch ex As Exception

        End Try

    End Sub

    Private Sub grd0_CellMouseDown(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grd0.CellMouseDown

        Try

            ' Re-enables cmd1, which LoadTable leaves disabled when the query returns no rows.
            Me.cmd1.Enabled = True

        Catch ex As Exception

        End Try

    End Sub

    Private Sub grd0_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grd0.KeyDown

        Try

            ' Key code 13 picks the row only when rows exist and cmd1 is enabled. e.Handled is set
            ' either way, so the grid's own handling of that key is suppressed even when nothing
            ' is selected.
            If e.KeyCode = 13 Then
                If Me.grd0.Rows.Count > 0 Then
                    If Me.cmd1.Enabled Then
                        Me.SelectData()
                    End If
                End If

                e.Handled = True
            End If

        Catch ex As Exception

        End Try

    End Sub
End Class
