''' <summary>
''' Maintains the Currencies table through a grid of currency rows and an edit panel, and can also
''' act as a lookup that hands a chosen code back through sSelectedCode. ShowData builds the grid
''' columns from arrGrdCol, loads rows with the SQL from CreateSQL, and selects the row whose code
''' matches sSelectedCode. Add and Edit go through AddEditCurr, which locks the list, fills the text
''' boxes in edit mode and grows the form to HEIGHT_2; Save runs ValidRecord, SaveData and AfterSave
''' in that order, while Cancel or Escape shrink the form back to HEIGHT_1. These steps share the
''' mode flag bMode, the original code kept in lbl0.Tag, the bNoNeed switch that mutes TextChanged,
''' and the bBusy flag that blocks re-entrant commands and F4 lookups. Every cmd button click
''' funnels through cmd0_Click, which dispatches on the value F.GVal gives for the button's name.
''' </summary>
Public Class frmCurrencies
    ''' <summary>
    ''' Two-way handoff: on entry ShowData selects the grid row whose code equals this value; on
    ''' exit SelectData sets it to the chosen row's code and CloseForm empties it.
    ''' </summary>
    Public sSelectedCode As String
    ''' <summary>
    ''' View over the rows last loaded by ShowData; ShowRecord reads each grid row from it by index.
    ''' </summary>
    Private m_dvTemp As DataView
    ''' <summary>
    ''' Table name consulted by CreateSQL and LoadGridNames; the Load handler sets it to Currencies.
    ''' </summary>
    Public m_sTable As String
    ''' <summary>
    ''' Database selector passed to ExecuteDataTable; ShowData resets it to 0 before each load.
    ''' </summary>
    Public m_nDB As Int16
    Public m_sWhat As String '(Optional) Send only a list of Tag= Types
    ''' <summary>
    ''' 0 while adding a record and 1 while editing one, as set by AddEditCurr; SaveData, AfterSave
    ''' and SaveProc treat any nonzero value as edit mode.
    ''' </summary>
    Private bMode As Integer
    ''' <summary>
    ''' While True, txt0_TextChanged returns early, so text boxes filled or cleared by code do not
    ''' enable the Save button.
    ''' </summary>
    Private bNoNeed As Boolean
    ''' <summary>
    ''' Code from the first grid column of the row being edited or deleted.
    ''' </summary>
    Private sRecord As String
    Private bIniform As Boolean
    Private bFlag As Boolean
    ''' <summary>
    ''' Re-entrancy guard set while a button command or a lookup dialog runs, so cmd0_Click and F4
    ''' in txt0_KeyDown ignore new input until it clears.
    ''' </summary>
    Private bBusy As Boolean
    ''' <summary>
    ''' Collapsed form height that shows only the grid; the Load handler and CancelAddEdit set it.
    ''' </summary>
    Private Const HEIGHT_1 As Integer = 300
    ''' <summary>
    ''' Expanded height that reveals the edit panel; the Escape handler treats this height as the
    ''' sign that an add or edit is in progress.
    ''' </summary>
    Private Const HEIGHT_2 As Integer = 419
 
    ''' <summary>
    ''' Rebuilds the shared arrGrdCol with five entries, Currency, Description, ISO, Unit and
    ''' Format, in the same order ShowRecord and AfterSave fill each row's values, so value index i
    ''' lands in column i. Resetting to Nothing and then growing one slot at a time with ReDim
    ''' Preserve leaves UBound at 4, which bounds ShowData's column loop.
    ''' </summary>
    Public Sub LoadGridNames1(ByVal sWhat As String)
        ' Load the grid field names.
        Try
            ' Clear the array.
            arrGrdCol = Nothing
            Dim nInd As Integer = 0
            ReDim Preserve arrGrdCol(nInd)
            arrGrdCol(nInd).ColumnName = "Currency"
            arrGrdCol(nInd).ColumnDatafield = "Currency"
            arrGrdCol(nInd).ColumnWidth = 75
            arrGrdCol(nInd).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
            ' Cumulate.
            nInd = nInd + 1
            ReDim Preserve arrGrdCol(nInd)
            arrGrdCol(nInd).ColumnName = "Description"
            ' The header reads Description while the data field is Text, the SQL column name;
            ' ShowData uses the data field as the grid column's Name.
            arrGrdCol(nInd).ColumnDatafield = "Text"
            arrGrdCol(nInd).ColumnWidth = 250
            arrGrdCol(nInd).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
            ' Cumulate.
            nInd = nInd + 1
            ReDim Preserve arrGrdCol(nInd)
            arrGrdCol(nInd).ColumnName = "ISO"
            arrGrdCol(nInd).ColumnDatafield = "ISO"
            arrGrdCol(nInd).ColumnWidth = 75
            arrGrdCol(nInd).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
            ' Cumulate.
            nInd = nInd + 1
            ReDim Preserve arrGrdCol(nInd)
            arrGrdCol(nInd).ColumnName = "Unit"
            arrGrdCol(nInd).ColumnDatafield = "Unit"
            arrGrdCol(nInd).ColumnWidth = 75
            arrGrdCol(nInd).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
            ' Cumulate.
            nInd = nInd + 1
            ReDim Preserve arrGrdCol(nInd)
            arrGrdCol(nInd).ColumnName = "Format"
            arrGrdCol(nInd).ColumnDatafield = "Format"
            arrGrdCol(nInd).ColumnWidth = 75
            arrGrdCol(nInd).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Alternative layout keyed on m_sTable: each Case rebuilds arrGrdCol from index 0 with that
    ''' table's headers, data fields and widths, and a table name matching no Case leaves the array
    ''' Nothing after the reset.
    ''' </summary>
    Private Sub LoadGridNames()
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        ' Purpose  : Load the grid field names.
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        Dim nInd As Integer 'Range index variable.

        Try
            arrGrdCol = Nothing 'Clear the array.

            Select Case m_sTable
                Case "MLOBJ01"
                    nInd = 0
                    ReDim Preserve arrGrdCol(nInd)
                    arrGrdCol(nInd).ColumnName = "Nr"
                    arrGrdCol(nInd).ColumnDatafield = "Nr"
                    arrGrdCol(nInd).ColumnWidth = 75
                    arrGrdCol(nInd).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
                    ' Cumulate.
                    nInd = nInd + 1
                    ReDim Preserve arrGrdCol(nInd)
                    arrGrdCol(nInd).ColumnName = "Name"
                    arrGrdCol(nInd).ColumnDatafield = "Objname"
                    arrGrdCol(nInd).ColumnWidth = 200
                    arrGrdCol(nInd).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
                    ' Cumulate.
                    nInd = nInd + 1
                    ReDim Preserve arrGrdCol(nInd)
                    arrGrdCol(nInd).ColumnName = "Description"
                    arrGrdCol(nInd).ColumnDatafield = "Objdescription"
                    arrGrdCol(nInd).ColumnWidth = 200
                    arrGrdCol(nInd).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
                    ' Cumulate.
                    nInd = nInd + 1
                    ReDim Preserve arrGrdCol(nInd)
                    arrGrdCol(nInd).ColumnName = "Text 1"
                    arrGrdCol(nInd).ColumnDatafield = "Objtext1"
                    arrGrdCol(nInd).ColumnWidth = 200
                    arrGrdCol(nInd).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
                    ' Cumulate.
                    nInd = nInd + 1
                    ReDim Preserve arrGrdCol(nInd)
                    arrGrdCol(nInd).ColumnName = "Text 2"
                    arrGrdCol(nInd).ColumnDatafield = "Objtext2"
                    arrGrdCol(nInd).ColumnWidth = 200
                    arrGrdCol(nInd).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
                    ' Cumulate.
                    nInd = nInd + 1
                    ReDim Preserve arrGrdCol(nInd)
                    arrGrdCol(nInd).ColumnName = "Text 3"
                    arrGrdCol(nInd).ColumnDatafield = "Objtext3"
                    arrGrdCol(nInd).ColumnWidth = 200
                    arrGrdCol(nInd).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

                Case "TechnicalPersonS"
                    nInd = 0
                    ReDim Preserve arrGrdCol(nInd)
                    arrGrdCol(nInd).ColumnName = "Code"
                    arrGrdCol(nInd).ColumnDatafield = "Code"
                    arrGrdCol(nInd).ColumnWidth = 120
                    arrGrdCol(nInd).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
                    ' Cumulate.
                    nInd = nInd + 1
                    ReDim Preserve arrGrdCol(nInd)
                    arrGrdCol(nInd).ColumnName = "Name"
                    arrGrdCol(nInd).ColumnDatafield = "Name"
                    arrGrdCol(nInd).ColumnWidth = 320
                    arrGrdCol(nInd).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

                Case "Performance TypeS"
                    nInd = 0
                    ReDim Preserve arrGrdCol(nInd)
                    arrGrdCol(nInd).ColumnName = "Code"
                    arrGrdCol(nInd).ColumnDatafield = "Code"
                    arrGrdCol(nInd).ColumnWidth = 120
                    arrGrdCol(nInd).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
                    ' Cumulate.
                    nInd = nInd + 1
                    ReDim Preserve arrGrdCol(nInd)
                    arrGrdCol(nInd).ColumnName = "Description"
                    arrGrdCol(nInd).ColumnDatafield = "Description"
                    arrGrdCol(nInd).ColumnWidth = 320
                    arrGrdCol(nInd).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

                ' A single wide column: the order number alone fills the grid.
                Case "MLO002"
                    nInd = 0
                    ReDim Preserve arrGrdCol(nInd)
                    arrGrdCol(nInd).ColumnName = "OrderNr"
                    arrGrdCol(nInd).ColumnDatafield = "Orhnum"
                    arrGrdCol(nInd).ColumnWidth = 440
                    arrGrdCol(nInd).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

                ' Several table names share one layout by being listed in the same Case.
                Case "CRM_Employee", "FilterDef"
                    nInd = 0
                    ReDim Preserve arrGrdCol(nInd)
                    arrGrdCol(nInd).ColumnName = "Code"
                    arrGrdCol(nInd).ColumnDatafield = "Code"
                    arrGrdCol(nInd).ColumnWidth = 120
                    arrGrdCol(nInd).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
                    ' Cumulate.
                    nInd = nInd + 1
                    ReDim Preserve arrGrdCol(nInd)
                    arrGrdCol(nInd).ColumnName = "Name"
                    arrGrdCol(nInd).ColumnDatafield = "Name"
                    arrGrdCol(nInd).ColumnWidth = 320
                    arrGrdCol(nInd).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

                Case "Activity Codes"
                    nInd = 0
                    ReDim Preserve arrGrdCol(nInd)
                    arrGrdCol(nInd).ColumnName = "Code"
                    arrGrdCol(nInd).ColumnDatafield = "Nr"
                    arrGrdCol(nInd).ColumnWidth = 120
                    arrGrdCol(nInd).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
                    ' Cumulate.
                    nInd = nInd + 1
                    ReDim Preserve arrGrdCol(nInd)
                    arrGrdCol(nInd).ColumnName = "Description"
                    arrGrdCol(nInd).ColumnDatafield = "Description"
                    arrGrdCol(nInd).ColumnWidth = 320
                    arrGrdCol(nInd).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

                Case "CRM_Activity", "CRM_TableA", "CRM_TableB", _
                        "CRM_TableC", "CRM_TableD", "CRM_TableE", "CRM_TableF"
                    nInd = 0
                    ReDim Preserve arrGrdCol(nInd)
                    arrGrdCol(nInd).ColumnName = "Code"
                    arrGrdCol(nInd).ColumnDatafield = "Code"
                    arrGrdCol(nInd).ColumnWidth = 120
                    arrGrdCol(nInd).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
                    ' Cumulate.
                    nInd = nInd + 1
                    ReDim Preserve arrGrdCol(nInd)
                    arrGrdCol(nInd).ColumnName = "Text"
                    arrGrdCol(nInd).ColumnDatafield = "Text"
                    arrGrdCol(nInd).ColumnWidth = 320
                    arrGrdCol(nInd).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

                Case "MLA003"
                    nInd = 0
                    ReDim Preserve arrGrdCol(nInd)
                    arrGrdCol(nInd).ColumnName = "Nr"
                    arrGrdCol(nInd).ColumnDatafield = "Agrnum"
                    arrGrdCol(nInd).ColumnWidth = 120
                    arrGrdCol(nInd).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
                    ' Cumulate.
                    nInd = nInd + 1
                    ReDim Preserve arrGrdCol(nInd)
                    arrGrdCol(nInd).ColumnName = "Group Name"
                    arrGrdCol(nInd).ColumnDatafield = "Agrname"
                    arrGrdCol(nInd).ColumnWidth = 320
                    arrGrdCol(nInd).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

            End Select

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Builds a SELECT statement by concatenating bracketed table and column names; the brackets
    ''' let names containing spaces, such as ABC Codes 2 or Description 1, pass as single
    ''' identifiers.
    ''' </summary>
    Private Function CreateSQL() As String
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        ' Date     : 20.12.06
        ' Purpose  : Create the SQL statement.
        ' Parameters: Nothing
        ' Returns  : The SQL statement.
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        Dim sSQL As String = String.Empty

        Try
            sSQL = "SELECT "
            ' With the table fixed here, the Currencies branch is the one taken, giving SELECT
            ' [Currencies].[Currency], [Currencies].[Text], [Currencies].[ISO],
            ' [Currencies].[Unit], [Currencies].[Format] FROM [Currencies].
            m_sTable = "Currencies"

            Select Case m_sTable
                Case "MLG004"
                    sSQL = sSQL & "[" & m_sTable & "].[Vatcat], "
                    sSQL = sSQL & "[" & m_sTable & "].[Vattext] "
                    sSQL = sSQL & "FROM [" & m_sTable & "] "
                    sSQL = sSQL & "WHERE [" & m_sTable & "].[Vattype] = '2'"

                Case "Conditions"
                    sSQL = sSQL & "[" & m_sTable & "].[Code], "
                    sSQL = sSQL & "[" & m_sTable & "].[Description 1] "
                    sSQL = sSQL & "FROM [" & m_sTable & "]"

                Case "Currencies"
                    sSQL = sSQL & "[" & m_sTable & "].[Currency], "
                    sSQL = sSQL & "[" & m_sTable & "].[Text], "
                    sSQL = sSQL & "[" & m_sTable & "].[ISO], "
                    sSQL = sSQL & "[" & m_sTable & "].[Unit], "
                    sSQL = sSQL & "[" & m_sTable & "].[Format] "
                    sSQL = sSQL & "FROM [" & m_sTable & "]"

                    ' The form caption is set to the table name as a side effect of building the
                    ' SQL.
                    Me.Text = m_sTable

                Case "Salesmen"
                    sSQL = sSQL & "[" & m_sTable & "].[Nr], "
                    sSQL = sSQL & "[" & m_sTable & "].[Name] "
                    sSQL = sSQL & "FROM [" & m_sTable & "]"

                Case "Boni"
                    sSQL = sSQL & "[" & m_sTable & "].[Code], "
                    sSQL = sSQL & "[" & m_sTable & "].[Description] "
                    sSQL = sSQL & "FROM [" & m_sTable & "]"

                Case "ABC Codes 2"
                    sSQL = sSQL & "[" & m_sTable & "].[Code], "
                    sSQL = sSQL & "[" & m_sTable & "].[Description] "
                    sSQL = sSQL & "FROM [" & m_sTable & "]"


                ' Tables without a listed column set fall back to selecting every column.
                Case Else
                    sSQL = sSQL & "* FROM [" & m_sTable & "]"
            End Select

        Catch ex As Exception
        End Try

        Return sSQL
    End Function
    Private Sub PrepareTable()
       
    End Sub
    ''' <summary>
    ''' Rebuilds the grid from scratch: columns from arrGrdCol, then one row per record from the
    ''' Currencies query, marking any row whose code equals sSelectedCode. Errors surface in a
    ''' critical message box instead of propagating.
    ''' </summary>
    Public Sub ShowData()
        '***************************************************
        'Purpose:  Show the data in the grid.
        'Returns:  Nothing
        'Changes:  20010725, if there is a selected code then set for the cursor
        '               on that row.
        '***************************************************
        Dim col1 As DataGridViewTextBoxColumn = Nothing
        Dim nInd As Integer
        Dim nCount As Integer
        Dim sText As String = String.Empty
        Dim sSQL As String

        Try
            ' Clearing columns and rows first lets the method run again without stacking a second
            ' set of columns or rows.
            If grd.Columns.Count > 0 Then grd.Columns.Clear()
            If grd.Rows.Count > 0 Then grd.Rows.Clear()
           
            m_nDB = 0
            LoadGridNames1(1)
            For nInd = 0 To UBound(arrGrdCol)
                col1 = New DataGridViewTextBoxColumn

                With col1
                    ' Header captions come from the language file under keys grd0_col0, grd0_col1
                    ' and so on; an empty read falls back to the built-in name, so with no entry
                    ' for grd0_col1 the header shows Description.
                    sText = profile.ReadProfileString(Me.Name, "grd0_col" & nInd, globalvars.g_sFrmLngFile)
                    If sText = "" Then sText = arrGrdCol(nInd).ColumnName
                    ' The column Name is the data field, not the caption, so columns keep the same
                    ' name whatever language the headers use.
                    .Name = arrGrdCol(nInd).ColumnDatafield
                    .HeaderText = sText
                    .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    .DefaultCellStyle.Format = arrGrdCol(nInd).ColumnFormat
                    .DefaultCellStyle.Alignment = arrGrdCol(nInd).ColumnAlignment

                    .Width = arrGrdCol(nInd).ColumnWidth
                End With
                Me.grd.Columns.Add(col1)
            Next

            'SQL statement.
            sSQL = CreateSQL()
            ' The DefaultView of the query result becomes m_dvTemp; no sort is applied here, so
            ' rows keep the order the query returns.
            m_dvTemp = BLLDF.ExecuteDataTable(m_nDB, sSQL).DefaultView
            If m_dvTemp.Count > 0 Then
                ' Rows are appended in view order, so grid row nCount is exactly the row
                ' ShowRecord just added for view row nCount, which is why the same index selects
                ' it.
                For nCount = 0 To m_dvTemp.Count - 1
                    If ShowRecord(nCount, m_dvTemp) = sSelectedCode Then
                        grd.Rows(nCount).Selected = True
                        ' Marks both the row and its first cell for the matching code; if several
                        ' rows carry that code, each of them is marked.
                        grd.Rows(nCount).Cells(0).Selected = True
                    End If
                Next
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, globalvars.g_sAppTitle)
        End Try
    End Sub
    ''' <summary>
    ''' Appends one grid row built from view row nCount and returns its Currency value, letting
    ''' ShowData compare each added row with sSelectedCode. Values are read by column name, so the
    ''' query's column order does not matter, but the array order must match the grid column order
    ''' set up in LoadGridNames1.
    ''' </summary>
    Private Function ShowRecord(ByVal nCount As Int16, ByVal dv As DataView) As String
        Dim nRowCount As Int16
        Dim sField As String
        Dim sValues As New SortedList
        Dim arrValues() As String

        Try
            With dv(nCount)
                'Same order as in grid array.
                sField = Format(.Item("Currency").ToString, "")
                sValues.Add(0, sField)
                sField = Format(.Item("Text").ToString, "")
                sValues.Add(1, sField)
                sField = Format(.Item("ISO").ToString, "")
                sValues.Add(2, sField)
                sField = Format(.Item("Unit").ToString, "")
                sValues.Add(3, sField)
                sField = Format(.Item("Format").ToString, "")
                sValues.Add(4, sField)

                'Add the values in the array.
                ReDim arrValues(4)
                arrValues(0) = sValues(0).ToString
                arrValues(1) = sValues(1).ToString
                arrValues(2) = sValues(2).ToString
                arrValues(3) = sValues(3).ToString
                arrValues(4) = sValues(4).ToString
                ' Rows.Add with a string array fills the cells left to right and returns the new
                ' row's index.
                nRowCount = grd.Rows.Add(arrValues)
            End With

        Catch ex As Exception
        End Try

        Return sValues(0).ToString
    End Function
    Private Sub SelectData()
        ' If the form s used as a lookup then returns to the calling
        ' form the selected code.
        Try
            ' With an empty grid the code is left untouched, so whatever sSelectedCode held on
            ' entry is what remains.
            If grd.RowCount > 0 Then
                'First column always holds the selected code.
                sSelectedCode = grd.Item(0, grd.CurrentRow.Index).Value.ToString
            End If
            ' The form closes whether or not a code was taken.
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Double-click follows the same path as the buttons through cmd0_Click, so the bBusy guard and
    ''' wait cursor apply: lblSource of 0 (Val of an empty label is also 0) opens Edit, any other
    ''' value picks the row as a lookup result.
    ''' </summary>
    Private Sub grd_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grd.CellMouseDoubleClick
        Try
            If Val(lblSource.Text) = 0 Then
                cmd0_Click(cmd3, Nothing)
            Else
                cmd0_Click(cmd1, Nothing)
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub grd_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.DoubleClick
    End Sub
    ''' <summary>
    ''' Enter picks the row in lookup mode (cmd1 visible), otherwise edits the current row, or
    ''' starts a new record when the grid has no rows; Delete asks before removing the current
    ''' currency.
    ''' </summary>
    Private Sub grd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grd.KeyDown
        Dim sRecord As String

        Try
            e.Handled = False
            Select Case e.KeyCode
                Case Keys.Enter
                    If cmd1.Visible Then
                        SelectData()
                    Else
                        If grd.RowCount > 0 Then
                            sRecord = grd.Item(0, grd.CurrentRow.Index).Value.ToString
                            ' An empty code in the first cell is ignored instead of being opened
                            ' for editing.
                            If Len(sRecord) > 0 Then
                                Me.sRecord = sRecord
                                AddEditCurr(1)
                            End If
                        Else
                            AddEditCurr(0)
                        End If
                    End If
                    ' Marking Enter handled keeps the grid from also moving the current cell down
                    ' a row.
                    e.Handled = True
                Case Keys.Delete
                    DelCurr()
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Escape backs out one level: with the edit panel open it cancels the add or edit, otherwise
    ''' it closes the form with no selection.
    ''' </summary>
    Private Sub frmCurrencies_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Escape
                    If Me.Height = HEIGHT_2 Then
                        CancelAddEdit()
                    Else
                        CloseForm()
                    End If
            End Select

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Sets the table name and starts collapsed at HEIGHT_1 before the form is first shown.
    ''' </summary>
    Private Sub frmLookupAP_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            m_sTable = "Currencies"
            Me.Height = HEIGHT_1
            ShowLabels(Me)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Once visible, focus goes to the grid and Enter defaults to the Select button; SetButtons and
    ''' txt0_TextChanged later reassign AcceptButton.
    ''' </summary>
    Private Sub frmLookupAP_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Try
            grd.Focus()

            'Set acce Button for the screen.
            Me.AcceptButton = cmd1
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Opens the edit panel in mode nMode; bNoNeed is held True while fields are cleared and filled
    ''' so those changes do not enable Save, then released once the panel is ready.
    ''' </summary>
    Private Sub AddEditCurr(ByVal nMode As Integer)
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        ' Date     : 20060522
        ' Purpose  : To Enter into editing.
        ' Parameters: nMode - 0 -> new record, 1 -> edit record.
        ' Returns  : Nothing.
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        Try
            bMode = nMode
            bNoNeed = True
            ClearForm() 'Clear the fields.
            ' In edit mode the record is reloaded from the database; if it is gone or the load
            ' fails, the form backs out through CancelAddEdit and stays collapsed.
            If bMode = 1 Then
                If Not ShowData1() Then
                    CancelAddEdit()
                    Exit Sub
                End If
            End If

            ' Cancel is the one command button ClearForm leaves alone; it is enabled here so the
            ' user can leave the panel.
            cmd4.Enabled = True
            Me.Height = HEIGHT_2
            txt0.Focus()
            bNoNeed = False
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Reloads the current grid row's currency from the database into txt0 to txt4 and returns
    ''' True; it returns False, the Boolean default, when the record is missing or any step throws.
    ''' </summary>
    Private Function ShowData1() As Boolean
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        ' Date     : 20060522
        ' Purpose  : Show info about the record on the screen.
        ' Parameters: Nothing
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        Dim sMessage As String 'Error message.
        Dim sValue As String
        Dim nInd As Integer 'Row index.
        Dim dv As DataView
        Dim bPresent As Boolean

        Try
            sValue = grd.Item(0, grd.CurrentRow.Index).Value 'First col holds the code.
            sRecord = sValue      'Set the module variable to first column value.

            'Find the record.
            dv = New DataView
            bPresent = FindADORecord(0, 0, dv, "Currencies", "Currency", "::" & sValue, "", False)
            If bPresent Then
                txt0.Text = Format(dv.Item(0).Item("Currency").ToString, "")
                lbl0.Tag = txt0.Text 'Applied as a flag and for validations.
                txt1.Text = Format(dv.Item(0).Item("Text").ToString, "")
                txt2.Text = Format(dv.Item(0).Item("ISO").ToString, "")
                txt3.Text = Format(dv.Item(0).Item("Unit").ToString, "")
                txt4.Text = Format(dv.Item(0).Item("Format").ToString, "")

                pan0.Enabled = True
            Else
                ' A code no longer found in the table is reported and its grid row removed, so the
                ' grid matches the table again.
                sMessage = "Record no longer exists."
                Beep()
                MsgBox(sMessage, MsgBoxStyle.Information, globalvars.g_sAppTitle)
                nInd = grd.CurrentRow.Index
                grd.Rows.RemoveAt(nInd)
                Exit Function
            End If

            ShowData1 = True

        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Empties the five text boxes, found by the names txt0 to txt4, forgets the original code in
    ''' lbl0.Tag, and locks the grid and every command button except cmd4, so only Cancel, or user
    ''' edits that re-enable Save, lead out of the panel.
    ''' </summary>
    Private Sub ClearForm()
        Dim nInd As Integer
        Try
            For nInd = 0 To 4
                Me.Controls.Item("txt" & nInd).Text = ""
            Next

            ' Clearing the tag keeps a previous edit's original code from reaching ValidRecord or
            ' SaveData.
            lbl0.Tag = ""
            grd.Enabled = False
            cmd0.Enabled = False
            cmd1.Enabled = False
            cmd2.Enabled = False
            cmd3.Enabled = False
            cmd6.Enabled = False
            cmd5.Enabled = False
            pan0.Enabled = True

            txt0.Focus()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Deletes the current row's currency after a Yes/No prompt. It re-checks that the code still
    ''' exists, deletes by code with embedded quotes doubled, so O'X becomes = 'O''X', then drops
    ''' the grid row; a code already gone from the table leaves its grid row in place. SetButtons
    ''' runs afterwards on every path past the prompt to refresh Edit and Delete for the new row
    ''' count.
    ''' </summary>
    Private Sub DelCurr()
        Dim sMessage As String
        Dim nButton As Integer
        Dim nStyle As Integer
        Dim nInd As Integer
        Dim sValue As String
        Dim dv As DataView
        Dim bPresent As Boolean

        Try
            sMessage = "Do you really want to delete the current record?"
            ' Combined style flags: Yes/No buttons, a question icon, and the second button, No, as
            ' the default, so pressing Enter at the prompt keeps the record.
            nStyle = MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2  ' Define buttons.
            nButton = MsgBox(g_Messages.ShowMessage(6), nStyle, globalvars.g_sAppTitle)
            Beep()
            If nButton = MsgBoxResult.No Then Exit Sub

            nInd = grd.CurrentRow.Index
            If nInd >= 0 Then
                sValue = grd.Item(0, grd.CurrentRow.Index).Value 'First col holds the code.
                sRecord = sValue      'Set the module variable to first column value.

                'Check if such record, still exists.
                dv = New DataView
                bPresent = FindADORecord(0, 0, dv, "Currencies", "Currency", "::" & sValue, "", False)
                If bPresent Then
                    '==================================================
                    '1. Remove the record from database.
                    '==================================================
                    arrWhere = Nothing 'Clear the array.
                    Dim nInd1 As Integer = 0
                    ReDim Preserve arrWhere(nInd1)
                    arrWhere(nInd1).Name = "Currency"
                    arrWhere(nInd1).Value = " = '" & Replace(sValue, "'", "''") & "'"
                    'Delete from.
                    BLLDF.DeleteData(0, "Currencies", arrWhere)

                    '==================================================
                    '2. Remove the record from the grid view.
                    '==================================================
                    grd.Rows.RemoveAt(nInd)
                End If
            End If

            SetButtons()

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Refreshes the command buttons and the default Enter button for the current row count and
    ''' mode. With lblSource above 0 (lookup) the Select button is shown and becomes AcceptButton;
    ''' otherwise Edit and Delete are enabled only when rows exist, and Edit becomes AcceptButton.
    ''' With an empty grid Add is made the default first, and the mode branch below can override it.
    ''' </summary>
    Private Sub SetButtons()
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        ' Date     : 20070619
        ' Purpose  : Set the buttons when screen is NOT used as a lookup screen.
        ' Parameters: Nothing
        ' Returns  : Nothing.
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

        Try
            If grd.RowCount > 0 Then
                If IsNothing(grd.CurrentRow.Index) Then
                    grd.Rows(0).Selected = True
                    grd.Rows(0).Cells(1).Selected = True
                End If
            Else
                If cmd2.Enabled = True Then AcceptButton = cmd2
            End If

            If Val(lblSource.Text) > 0 Then 'Lookup from another screen.
                cmd1.Visible = True
                cmd1.Enabled = True
                If cmd1.Enabled = True Then AcceptButton = cmd1
            Else
                cmd3.Enabled = (grd.RowCount > 0)
                If cmd3.Enabled = True Then AcceptButton = cmd3
                cmd6.Enabled = (grd.RowCount > 0)
            End If

            grd.Focus()

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Leaves the panel and returns to the list: ClearForm runs first because it disables
    ''' everything, and only then are Close, Add, the grid and, when rows exist, Edit and Delete
    ''' switched back on. bMode returns to 0 and the form shrinks to HEIGHT_1 last.
    ''' </summary>
    Private Sub CancelAddEdit()
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        ' Date     : 20060522
        ' Purpose  : To Cancel from editing and remain on the screen.
        ' Parameters: Nothing
        ' Returns  : Nothing.
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        Try
            bNoNeed = True
            ClearForm() 'Clear.

            cmd0.Enabled = True
            cmd2.Enabled = True
            cmd3.Enabled = (grd.RowCount > 0)
            cmd4.Enabled = False
            cmd6.Enabled = (grd.RowCount > 0)
            grd.Enabled = True

            bNoNeed = False
            bMode = 0

            'Set buttons.
            SetButtons()

            Me.Height = HEIGHT_1

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Checks the fields in screen order and stops at the first failure with a message and focus on
    ''' that box, returning False; it returns True only when all checks pass. The code must be
    ''' non-blank and unique, Text and Unit non-blank, ISO present in the ISO Currencies table, and
    ''' Format present in Currency Formats by its Nr.
    ''' </summary>
    Private Function ValidRecord() As Boolean
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        ' Date     : 20060522
        ' Purpose  : Validate the screen's data.
        ' Parameters: Nothing
        ' Returns  : True if the data is valid.
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        Dim sMessage As String 'Error message.
        Dim sCode As String
        Dim dv As DataView
        Dim bPresent As Boolean
        Dim sCode1 As String

        Try
            '==============================================================
            '1. Code.
            '==================================
            If Trim(txt0.Text) = "" Then
                sMessage = "Please enter a valid Currency code."
                Beep()
                MsgBox(sMessage, vbInformation, globalvars.g_sAppTitle)
                txt0.Focus()

                Exit Function
            End If

            'If the code entered is different that originally displayed then
            'check for duplication.
            'If code displayed empty this is a new coder, then check for duplication.
            sCode = Trim(txt0.Text)
            sCode1 = Trim(lbl0.Tag)
            ' The duplicate check runs for every new record, and for an edit only when the code
            ' differs from the original in lbl0.Tag: the comparison yields -1 or 0, so bMode 1 And
            ' -1 is 1 (check) and 1 And 0 is 0 (skip). Editing EUR and saving EUR skips the
            ' lookup; changing it to EU2 checks EU2.
            If (bMode And (sCode <> sCode1)) Or (bMode <> 1) Then
                'Check if such code does not exists.
                dv = New DataView
                bPresent = FindADORecord(0, 0, dv, "Currencies", "Currency", "::" & sCode, "", False)
                If bPresent Then
                    sMessage = "Given Currency code already exists."
                    Beep()
                    MsgBox(sMessage, vbInformation, globalvars.g_sAppTitle)
                    txt0.Focus()
                    Exit Function
                End If
            End If

            '==============================================================
            '2. Text.
            '==================================
            If Trim(txt1.Text) = "" Then
                sMessage = "Please enter a valid Text."
                Beep()
                MsgBox(sMessage, vbInformation, globalvars.g_sAppTitle)
                txt1.Focus()

                Exit Function
            End If

            '==============================================================
            '3. ISO.
            '==================================
            sCode = Trim(txt2.Text)
            If sCode = "" Then
                sMessage = "Please enter a valid ISO Currency code."
                Beep()
                MsgBox(sMessage, vbInformation, globalvars.g_sAppTitle)
                txt2.Focus()

                Exit Function
            End If

            If sCode <> "" Then
                dv = New DataView
                ' The ISO code must already exist in ISO Currencies, the same table the F4 lookup
                ' in TextDown offers.
                bPresent = FindADORecord(0, 0, dv, "ISO Currencies", "ISO", "::" & sCode, "", False)
                If Not bPresent Then
                    sMessage = "Please enter a valid ISO Currency code."
                    Beep()
                    MsgBox(sMessage, vbInformation, globalvars.g_sAppTitle)
                    txt2.Focus()

                    Exit Function
                End If
            End If

            '==============================================================
            '4. Unit.
            '==================================
            If Trim(txt3.Text) = "" Then
                sMessage = "Please enter a valid Unit."
                Beep()
                MsgBox(sMessage, vbInformation, globalvars.g_sAppTitle)
                txt3.Focus()

                Exit Function
            End If

            '==============================================================
            '5. Format.
            '==================================
            sCode = Trim(txt4.Text)
            If sCode = "" Then
                sMessage = "Please enter a valid Currency Format."
                Beep()
                MsgBox(sMessage, vbInformation, globalvars.g_sAppTitle)
                txt4.Focus()

                Exit Function
            End If

            dv = New DataView
            ' The format is matched on the Nr column of Currency Formats, with the text first
            ' passed through F.GVal.
            bPresent = FindADORecord(0, 0, dv, "Currency Formats", "Nr", F.GVal(sCode), "", False)
            If Not bPresent Then
                sMessage = "Please enter a valid Currency Format."
                Beep()
                MsgBox(sMessage, vbInformation, globalvars.g_sAppTitle)
                txt4.Focus()

                Exit Function
            End If

            ValidRecord = True
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Writes the panel to Currencies as an update when the lookup code exists and as an insert
    ''' otherwise, with the audit fields chosen to match; returns True on success, and on an
    ''' exception shows its message and returns False.
    ''' </summary>
    Private Function SaveData() As Boolean
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        ' Date     : 20060522
        ' Purpose  : Save the data.
        ' Parameters: Nothing
        ' Returns  : True if the data was saved.
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        Dim dv As DataView
        Dim bPresent As Boolean
        Dim sCode As String
        Dim fld As quanoNex.CreateutField = Nothing

        Try
            'Check if such record, still exists.
            If bMode Then
                sCode = Trim(lbl0.Tag) 'Get the code as a flag.
            Else
                sCode = Trim(txt0.Text)
            End If
            dv = New DataView
            bPresent = FindADORecord(0, 0, dv, "Currencies", "Currency", "::" & sCode, "", False)

            'Fields meanings.
            '1 - required,
            '2 - integer,
            '4 - date,
            '8 - float,
            '16 - time,
            '32 - check if current master value exists
            fld = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
           
            '==================================================
            'Set fields with which do you work.
            '==================================================
            arrWhere = Nothing 'Clear the array.
            Dim nInd1 As Integer = 0
            ReDim Preserve arrWhere(nInd1)
            arrWhere(nInd1).Name = "Currency"
            ' Single quotes in the code are doubled before it goes into the WHERE text.
            arrWhere(nInd1).Value = " = '" & Replace(sCode, "'", "''") & "'"

            If Not bPresent Then
                ' Inserts are stamped with Entered By and Date Entered, updates with Updated By
                ' and Date Updated; neither path sets the other pair.
                fld.SetSQLFields("Entered By", globalvarsAdm.APP_SIGN, 1)
                fld.SetSQLFields("Date Entered", Today, 2)
            Else
                fld.SetSQLFields("Updated By", globalvarsAdm.APP_SIGN, 1)
                fld.SetSQLFields("Date Updated", Today, 2)
            End If

            '==================================================
            ' Fields to set.
            '==================================================

            'Main data.
            fld.SetSQLFields("Currency", Trim(txt0.Text), 1)   'Code
            ' Code, Text and ISO go in trimmed; Unit and Format go through F.GVal and are passed
            ' with a different flag value.
            fld.SetSQLFields("Text", Trim(txt1.Text), 1)   'Text
            fld.SetSQLFields("ISO", Trim(txt2.Text), 1)   'ISO
            fld.SetSQLFields("Unit", F.GVal(txt3.Text), 0)   'Unit
            fld.SetSQLFields("Format", F.GVal(txt4.Text), 0)   'Format

            arrField = Nothing
            ' arrField is shared; it is replaced with the builder's list just before the data
            ' layer call.
            arrField = fld.GetSQLFields()

            If bPresent Then
                BLLDF.UpdateData(0, arrField, "Currencies", arrWhere)
            Else
                BLLDF.AddData(0, arrField, "Currencies")
            End If
            SaveData = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, globalvars.g_sAppTitle)
        End Try
    End Function
    ''' <summary>
    ''' Brings the grid in line with the saved record by reading it back by the code in txt0 (the
    ''' new code after a rename) and writing its five values into a row. In edit mode the current
    ''' row is replaced in place; for a new record a row is appended and selected. If the read-back
    ''' finds nothing, sValues stays empty, filling the array throws, the exception is swallowed,
    ''' and the grid is left unchanged.
    ''' </summary>
    Private Sub AfterSave() 
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        ' Date     : 20060522
        ' Purpose  : Do the remaing modifications after Save procedure.
        ' Parameters: Nothing
        ' Returns  : Nothing.
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        Dim nInd As Integer
        Dim sCode As String
        Dim dv As DataView
        Dim bPresent As Boolean
        Dim sField As String
        Dim sValues As New SortedList
        Dim arrValues() As String
        Dim nRowCount As Integer

        Try
            ' The current index is captured before any grid change; with no current row it stays
            ' 0.
            If grd.CurrentRow IsNot Nothing Then nInd = grd.CurrentRow.Index

            'Check if such record, still exists.
            sCode = Trim(txt0.Text) 'Get the code as a flag.
            dv = New DataView
            bPresent = FindADORecord(0, 0, dv, "Currencies", "Currency", "::" & sCode, "", False)
            If bPresent Then

                sField = Format(dv(0).Item("Currency").ToString, "")
                sValues.Add(0, sField)
                sField = Format(dv(0).Item("Text").ToString, "")
                sValues.Add(1, sField)
                sField = Format(dv(0).Item("ISO").ToString, "")
                sValues.Add(2, sField)
                sField = Format(dv(0).Item("Unit").ToString, "")
                sValues.Add(3, sField)
                sField = Format(dv(0).Item("Format").ToString, "")
                sValues.Add(4, sField)
            End If

            'Add new values.
            ReDim arrValues(4)
            arrValues(0) = sValues(0).ToString
            arrValues(1) = sValues(1).ToString
            arrValues(2) = sValues(2).ToString
            arrValues(3) = sValues(3).ToString
            arrValues(4) = sValues(4).ToString

            If bMode Then
                ' Removing and then inserting at the same index keeps the row's position, so a
                ' renamed currency stays where it was instead of moving to the bottom.
                grd.Rows.RemoveAt(nInd)
                grd.Rows.Insert(nInd, arrValues)

                'Activate row.
                grd.Rows(nInd).Selected = True
                grd.Rows(nInd).Cells(1).Selected = True
            Else
                nRowCount = grd.Rows.Add(arrValues)

                'Activate row.
                grd.Rows(grd.Rows.Count - 1).Selected = True
                grd.Rows(grd.Rows.Count - 1).Cells(1).Selected = True
            End If

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Runs validation, save and grid refresh in that order, each step only if the one before
    ''' succeeded. After an edit the panel closes through CancelAddEdit; after an add it stays open
    ''' and is cleared for the next new record, with bMode still 0.
    ''' </summary>
    Private Sub SaveProc()
        Try
            cmd5.Focus()
            If ValidRecord() Then
                If SaveData() Then

                    AfterSave()

                    cmd5.Enabled = False 'Not active till next modif.
                    If bMode Then
                        CancelAddEdit()
                    Else
                        ClearForm()
                    End If
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Checking the box copies its Tag into sResult and unchecks it straight away; that uncheck
    ''' raises CheckedChanged again, which takes the Exit branch, so the box never stays checked.
    ''' </summary>
    Private Sub chkOption_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkOption.CheckedChanged
        Dim sResult As String

        Try
            If chkOption.Checked Then
                sResult = chkOption.Tag
                chkOption.Checked = False
            Else
                Exit Sub
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Opens the lookup for text box nIndex, 2 for ISO and 4 for Format, and copies the chosen code
    ''' back into that box; other values do nothing. bBusy is held while the modal dialog is open,
    ''' so F4 and button clicks are ignored meanwhile, and the wait cursor is reset in Finally even
    ''' on error.
    ''' </summary>
    Private Sub TextDown(ByVal nIndex As Integer)
        Try
            Cursor = Cursors.WaitCursor
            bBusy = True

            Select Case nIndex

                Case 2
                    'Open ISO Currencies.
                    frmSelect.sTable = "ISO Currencies"
                    frmSelect.sSort = "ISO"
                    frmSelect.nCol = 0
                    frmSelect.nDBType = 0
                    frmSelect.sSelectedCode = txt2.Text
                    frmSelect.ShowData()
                    frmSelect.ShowDialog()
                    ' The returned code is copied unconditionally, so whatever frmSelect leaves in
                    ' sSelectedCode replaces the box's text.
                    txt2.Text = frmSelect.sSelectedCode
                    frmSelect.Dispose()
                Case 4
                    'Open Currency Formats.
                    frmCurrFormats.lblSource.Text = "1"
                    frmCurrFormats.lblLocation.Text = "4"
                    frmCurrFormats.cmd1.Visible = True
                    frmCurrFormats.cmd1.Enabled = True
                    frmCurrFormats.cmd2.Visible = False
                    frmCurrFormats.cmd3.Visible = False
                    frmCurrFormats.cmd5.Visible = False
                    frmCurrFormats.chkOption.Tag = Trim(txt4.Text)
                    frmCurrFormats.chkOption.Checked = True
                    frmCurrFormats.sSelectedCode = txt4.Text
                    frmCurrFormats.ShowData()
                    frmCurrFormats.ShowDialog()
                    ' Only a non-empty result replaces txt4, so an empty result keeps the current
                    ' format.
                    If Len(frmCurrFormats.sSelectedCode) > 0 Then txt4.Text = frmCurrFormats.sSelectedCode
                    frmCurrFormats.Dispose()
            End Select

            bBusy = False
        Catch ex As Exception
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' KeyDown for txt2 and txt4 is also handled by txt0_KeyDown below, so F4 in these boxes
    ''' reaches both handlers.
    ''' </summary>
    Private Sub txt2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt2.KeyDown, txt4.KeyDown
        Try
            If e.KeyCode = Keys.F4 Then
                Select Case sender.name
                    Case "txt2"
                        TextDown("txt2")
                    Case "txt4"
                        TextDown("txt4")
                End Select
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Index 0 maps to txt2 (ISO) and index 1 to txt4 (Format); after the dialog closes, focus
    ''' returns to that box, which selects its text through txt0_GotFocus. Any other index leaves
    ''' nText at 0, so TextDown does nothing and focus goes to txt0.
    ''' </summary>
    Private Sub lkp0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lkp0.Click, lkp1.Click
        Dim nIndex As Short = F.GVal(sender.name)
        Dim nText As Integer

        Try
            Select Case nIndex
                Case 0 '
                    nText = 2
                Case 1 '
                    nText = 4
            End Select

            TextDown(nText)

            Me.Controls.Item("txt" & nText).Focus()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txt0_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt2.GotFocus, txt4.GotFocus, txt0.GotFocus, txt1.GotFocus, txt3.GotFocus
        Try
            ' Selects the box's text from the start on focus, so typing overwrites the old value.
            CType(sender, TextBox).Select(0, F.Length(CType(sender, TextBox).Text))
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' F4 in any of the five boxes calls TextDown with the index taken from the box's name; only 2
    ''' and 4 open a lookup. The bBusy check stops a second dialog from opening while one is already
    ''' up.
    ''' </summary>
    Private Sub txt0_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt2.KeyDown, txt4.KeyDown, txt0.KeyDown, txt1.KeyDown, txt3.KeyDown
        Dim nIndex As Short = F.GVal(sender.name)

        Try
            If bBusy Then Exit Sub

            Select Case e.KeyCode
                Case Keys.F4
                    TextDown(nIndex)
            End Select
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txt0_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt2.KeyPress, txt4.KeyPress, txt0.KeyPress, txt1.KeyPress, txt3.KeyPress
        Try
            ' Control characters (codes below 32, such as Backspace 8 or Enter 13) and boxes for
            ' which F.Length of the Tag is 0 or less pass through untouched; any other key is
            ' replaced by what F.EditKeyPressControl returns for this box.
            If F.Length(sender.Tag) <= 0 Or Asc(e.KeyChar) < 32 Then Exit Sub
            e.KeyChar = F.EditKeyPressControl(sender, e.KeyChar)
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txt0_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt2.TextChanged, txt4.TextChanged, txt0.TextChanged, txt1.TextChanged, txt3.TextChanged
        Try
            ' Any user edit enables Save and makes it the Enter default; bNoNeed mutes this while
            ' code fills or clears the boxes.
            If bNoNeed Then Exit Sub
            cmd5.Enabled = True
            AcceptButton = cmd5
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' One handler for all seven command buttons, with the action chosen from the button's name.
    ''' bBusy blocks a second command while one runs, for example a double-click arriving during a
    ''' save, and is cleared on both the normal and the error path.
    ''' </summary>
    Private Sub cmd0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd0.Click, cmd1.Click, cmd2.Click, cmd3.Click, cmd4.Click, cmd5.Click, cmd6.Click
        Dim nCommand As Short = F.GVal(sender.name)
        Dim sGridValue As String

        Try
            If bBusy Then Exit Sub
            bBusy = True
            Cursor = Cursors.WaitCursor

            Select Case nCommand
                Case 0
                    'Button: Close.
                    CloseForm()
                Case 1
                    'Button: Select & Close.
                    SelectData()
                Case 2
                    'Button: Add.
                    AddEditCurr(0)
                Case 3
                    'Button: Edit.
                    sGridValue = grd.Item(0, grd.CurrentRow.Index).Value.ToString
                    If Len(sGridValue) > 0 Then
                        Me.sRecord = sGridValue
                        AddEditCurr(1)
                    End If
                Case 4
                    'Button: Cancel Add/Edit.
                    CancelAddEdit()
                Case 5
                    'Button: Save.
                    SaveProc()
                Case 6
                    'Button: Delete.
                    DelCurr()
            End Select
            bBusy = False

        Catch ex As Exception
            bBusy = False
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Closes without a choice: sSelectedCode is emptied first, unlike in SelectData, so after the
    ''' dialog it holds an empty string.
    ''' </summary>
    Private Sub CloseForm()
        Try
            sSelectedCode = ""
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub grd_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.CellContentClick

    End Sub
End Class
