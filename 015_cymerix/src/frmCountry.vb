' Runs a Windows Forms screen for maintaining and picking records in the Country table, whose
' records carry Nr, Code, Name, Access code and Currency. On load, LoadTable reads every row
' through BLLDF.ExecuteDataTable and appends each one to the grid through ShowRecord. AddProc,
' EditProc, SaveProc, DelProc and the cancel routines move the form between a browse state at
' HEIGHT_1 and an edit state at HEIGHT_2 that shows the text boxes. lblMode.Text holds the current
' mode ("Add", "Edit" or empty) and lbl0.Tag holds the Nr being edited; the editing routines set
' both, and ValidRecord and SaveProc read them later. bBusy stops the button dispatcher and the
' currency lookups from running twice at once, and bNoNeed silences the TextChanged and
' SelectionChanged handlers while the code itself fills boxes or rows. When lblSource holds a
' positive number the form acts as a picker: SelectData stores the chosen Code in sSelectedCode
' and closes the form.
Imports quanoNex

Public Class frmCountry
    ''' <summary>
    ''' Works both ways: LoadTable compares it with each row's Nr to preselect a row, and SelectData
    ''' overwrites it with the chosen row's Code column. Because it is public, it can still be read
    ''' after the form closes.
    ''' </summary>
    Public sSelectedCode As String                  'Selected code
    ''' <summary>
    ''' Holds the rows loaded by LoadTable; grd_DoubleClick checks its Count before selecting, so it
    ''' stays Nothing until LoadTable has run.
    ''' </summary>
    Private m_dvTemp As DataView

    ''' <summary>
    ''' Selects the column layout in LoadGridNames; SelectData forces it to "Country" before
    ''' branching on it.
    ''' </summary>
    Public m_sTable As String
    Public m_nDB As Short
    Public m_sWhat As String
    Private bIniform As Boolean
    ''' <summary>
    ''' Set to 1 by ShowData1 when a record is found.
    ''' </summary>
    Private nMode As Integer
    ''' <summary>
    ''' While True, txt0_TextChanged and grd_SelectionChanged return at once, so rows and text that
    ''' the code fills itself do not enable Save, Edit, Delete or Select.
    ''' </summary>
    Private bNoNeed As Boolean
    Private bFlag As Boolean
    ''' <summary>
    ''' Guards against re-entry: cmd0_Click, TextDown and lkp0_Click return at once while it is set,
    ''' and each clears it when its work completes.
    ''' </summary>
    Private bBusy As Boolean
    Private nTabVals() As Long                      'Tab Values
    ''' <summary>
    ''' Receives the Nr text of the record opened by EditProc.
    ''' </summary>
    Private sRecord As String

    Private Const HEIGHT_1 As Integer = 390         'Height of Form 1
    ''' <summary>
    ''' The Escape handler compares Me.Height with this value to tell edit mode from browse mode, so
    ''' the two heights must stay different.
    ''' </summary>
    Private Const HEIGHT_2 As Integer = 487         'Height for Form 2 (With Other Controls)

    ''' <summary>
    ''' Fills arrGrdCol with caption, data field, width and alignment for the table named in
    ''' m_sTable, adding one element at a time with ReDim Preserve. If m_sTable matches none of the
    ''' literal names, arrGrdCol is left as Nothing. Names must match exactly, including spaces and
    ''' letter case such as "Performance TypeS".
    ''' </summary>
    Private Sub LoadGridNames()
        Dim nCol As Integer
        Try
            ' Clearing first means each case builds its layout from index 0 and no columns from an
            ' earlier call are kept.
            arrGrdCol = Nothing

            Select Case m_sTable
                Case "MLOBJ01"                      'Object codes
                    nCol = 0
                    ReDim Preserve arrGrdCol(nCol)
                    arrGrdCol(nCol).ColumnName = "Nr"
                    arrGrdCol(nCol).ColumnDatafield = "Nr"
                    arrGrdCol(nCol).ColumnWidth = 75
                    arrGrdCol(nCol).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
                    nCol = nCol + 1
                    ReDim Preserve arrGrdCol(nCol)
                    arrGrdCol(nCol).ColumnName = "Name"
                    arrGrdCol(nCol).ColumnDatafield = "Objname"
                    arrGrdCol(nCol).ColumnWidth = 200
                    arrGrdCol(nCol).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
                    nCol = nCol + 1
                    ReDim Preserve arrGrdCol(nCol)
                    arrGrdCol(nCol).ColumnName = "Description"
                    arrGrdCol(nCol).ColumnDatafield = "Objdescription"
                    arrGrdCol(nCol).ColumnWidth = 200
                    arrGrdCol(nCol).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
                    nCol = nCol + 1
                    ReDim Preserve arrGrdCol(nCol)
                    arrGrdCol(nCol).ColumnName = "Text 1"
                    arrGrdCol(nCol).ColumnDatafield = "Objtext1"
                    arrGrdCol(nCol).ColumnWidth = 200
                    arrGrdCol(nCol).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
                    nCol = nCol + 1
                    ReDim Preserve arrGrdCol(nCol)
                    arrGrdCol(nCol).ColumnName = "Text 2"
                    arrGrdCol(nCol).ColumnDatafield = "Objtext2"
                    arrGrdCol(nCol).ColumnWidth = 200
                    arrGrdCol(nCol).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
                    nCol = nCol + 1
                    ReDim Preserve arrGrdCol(nCol)
                    arrGrdCol(nCol).ColumnName = "Text 3"
                    arrGrdCol(nCol).ColumnDatafield = "Objtext3"
                    arrGrdCol(nCol).ColumnWidth = 200
                    arrGrdCol(nCol).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

                Case "TechnicalPersonS"             'Technical Person
                    nCol = 0
                    ReDim Preserve arrGrdCol(nCol)
                    arrGrdCol(nCol).ColumnName = "Code"
                    arrGrdCol(nCol).ColumnDatafield = "Code"
                    arrGrdCol(nCol).ColumnWidth = 120
                    arrGrdCol(nCol).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
                    nCol = nCol + 1
                    ReDim Preserve arrGrdCol(nCol)
                    arrGrdCol(nCol).ColumnName = "Name"
                    arrGrdCol(nCol).ColumnDatafield = "Name"
                    arrGrdCol(nCol).ColumnWidth = 320
                    arrGrdCol(nCol).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

                Case "Performance TypeS"             'Performance Types
                    nCol = 0
                    ReDim Preserve arrGrdCol(nCol)
                    arrGrdCol(nCol).ColumnName = "Code"
                    arrGrdCol(nCol).ColumnDatafield = "Code"
                    arrGrdCol(nCol).ColumnWidth = 120
                    arrGrdCol(nCol).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
                    nCol = nCol + 1
                    ReDim Preserve arrGrdCol(nCol)
                    arrGrdCol(nCol).ColumnName = "Description"
                    arrGrdCol(nCol).ColumnDatafield = "Description"
                    arrGrdCol(nCol).ColumnWidth = 320
                    arrGrdCol(nCol).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

                Case "MLO002"                       'Order File Codes
                    nCol = 0
                    ReDim Preserve arrGrdCol(nCol)
                    arrGrdCol(nCol).ColumnName = "OrderNr"
                    arrGrdCol(nCol).ColumnDatafield = "Orhnum"
                    arrGrdCol(nCol).ColumnWidth = 440
                    arrGrdCol(nCol).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

                ' Employee and filter-definition tables share one two-column Code/Name layout.
                Case "CRM_Employee", "FilterDef" 'Employee / Filter definition
                    nCol = 0
                    ReDim Preserve arrGrdCol(nCol)
                    arrGrdCol(nCol).ColumnName = "Code"
                    arrGrdCol(nCol).ColumnDatafield = "Code"
                    arrGrdCol(nCol).ColumnWidth = 120
                    arrGrdCol(nCol).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
                    nCol = nCol + 1
                    ReDim Preserve arrGrdCol(nCol)
                    arrGrdCol(nCol).ColumnName = "Name"
                    arrGrdCol(nCol).ColumnDatafield = "Name"
                    arrGrdCol(nCol).ColumnWidth = 320
                    arrGrdCol(nCol).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

                Case "Activity Codes"             'Activity Codes
                    nCol = 0
                    ReDim Preserve arrGrdCol(nCol)
                    arrGrdCol(nCol).ColumnName = "Code"
                    arrGrdCol(nCol).ColumnDatafield = "Nr"
                    arrGrdCol(nCol).ColumnWidth = 120
                    arrGrdCol(nCol).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
                    nCol = nCol + 1
                    ReDim Preserve arrGrdCol(nCol)
                    arrGrdCol(nCol).ColumnName = "Description"
                    arrGrdCol(nCol).ColumnDatafield = "Description"
                    arrGrdCol(nCol).ColumnWidth = 320
                    arrGrdCol(nCol).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

                ' Every table in this list gets the same Code/Text layout.
                Case "CRM_Activity", "CRM_TableA", "CRM_TableB", "CRM_TableC", "CRM_TableD", "CRM_TableE", "CRM_TableF" 'CRM User defined tables
                    nCol = 0
                    ReDim Preserve arrGrdCol(nCol)
                    arrGrdCol(nCol).ColumnName = "Code"
                    arrGrdCol(nCol).ColumnDatafield = "Code"
                    arrGrdCol(nCol).ColumnWidth = 120
                    arrGrdCol(nCol).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
                    nCol = nCol + 1
                    ReDim Preserve arrGrdCol(nCol)
                    arrGrdCol(nCol).ColumnName = "Text"
                    arrGrdCol(nCol).ColumnDatafield = "Text"
                    arrGrdCol(nCol).ColumnWidth = 320
                    arrGrdCol(nCol).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

                Case "MLA003"                       'Salesorders File Codes
                    nCol = 0
                    ReDim Preserve arrGrdCol(nCol)
                    arrGrdCol(nCol).ColumnName = "Nr"
                    arrGrdCol(nCol).ColumnDatafield = "Agrnum"
                    arrGrdCol(nCol).ColumnWidth = 120
                    arrGrdCol(nCol).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
                    nCol = nCol + 1
                    ReDim Preserve arrGrdCol(nCol)
                    arrGrdCol(nCol).ColumnName = "Group Name"
                    arrGrdCol(nCol).ColumnDatafield = "Agrname"
                    arrGrdCol(nCol).ColumnWidth = 320
                    arrGrdCol(nCol).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
            End Select

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds the five-column Country layout used by ShowData. The order Nr, Code, Name, Access
    ''' code, Currency must match the positional string arrays that ShowRecord, ShowRecord1 and
    ''' SaveProc add as rows. It must also match the column indexes the rest of the form reads: 0
    ''' for Nr, 1 for Code.
    ''' </summary>
    Private Sub LoadGridNames1()
        Try
            arrGrdCol = Nothing
            Dim nCol As Integer
            nCol = 0
            ReDim Preserve arrGrdCol(nCol)
            arrGrdCol(nCol).ColumnName = "Nr"
            arrGrdCol(nCol).ColumnDatafield = "Nr"
            arrGrdCol(nCol).ColumnWidth = 75
            arrGrdCol(nCol).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
            nCol = nCol + 1
            ReDim Preserve arrGrdCol(nCol)
            arrGrdCol(nCol).ColumnName = "Code"
            arrGrdCol(nCol).ColumnDatafield = "Code"
            arrGrdCol(nCol).ColumnWidth = 75
            arrGrdCol(nCol).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
            nCol = nCol + 1
            ReDim Preserve arrGrdCol(nCol)
            arrGrdCol(nCol).ColumnName = "Name"
            arrGrdCol(nCol).ColumnDatafield = "Name"
            arrGrdCol(nCol).ColumnWidth = 200
            arrGrdCol(nCol).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
            nCol = nCol + 1
            ReDim Preserve arrGrdCol(nCol)
            arrGrdCol(nCol).ColumnName = "Access Code"
            arrGrdCol(nCol).ColumnDatafield = "Access code"
            arrGrdCol(nCol).ColumnWidth = 75
            arrGrdCol(nCol).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
            nCol = nCol + 1
            ReDim Preserve arrGrdCol(nCol)
            arrGrdCol(nCol).ColumnName = "Currency"
            arrGrdCol(nCol).ColumnDatafield = "Currency"
            arrGrdCol(nCol).ColumnWidth = 75
            arrGrdCol(nCol).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns the query for the full Country list, sorted by Code, so grid rows appear in Code
    ''' order. If an exception occurs, the empty string is returned.
    ''' </summary>
    Private Function CreateSQL() As String
        Dim sSQL As String = String.Empty

        Try
            ' The two branches differ only in how the column list is written; the result set is
            ' the same.
            If g_nDatabaseType = 0 Then
                sSQL = "SELECT [Country].* FROM [Country] "
            Else
                sSQL = "SELECT * FROM [Country] "
            End If
            sSQL = sSQL & "ORDER BY [Code]"

        Catch ex As Exception

        End Try

        Return sSQL

    End Function

    ''' <summary>
    ''' Ends picker mode. It reads the Code cell (column 1) of the current row into sSelectedCode
    ''' and closes the form. Forcing m_sTable to "Country" means only that branch runs; the other
    ''' listed names take no action.
    ''' </summary>
    Private Sub SelectData()
        Dim nRecord As Integer

        Try
            ' If there is no current row, CurrentRow is Nothing; the exception is swallowed and
            ' the form stays open.
            nRecord = grd.CurrentRow.Index

            m_sTable = "Country"
            Select Case m_sTable
                Case "Country"
                    sSelectedCode = grd.Item(1, nRecord).Value.ToString
                Case "MLG004", "Conditions", "Currencies", "Salesmen", "Boni", "ABC Codes 2"
            End Select

            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' In picker mode (lblSource above zero) a double click acts like the Select button; otherwise
    ''' it acts like Edit. Both go through cmd0_Click, so the bBusy guard and cursor handling apply.
    ''' </summary>
    Private Sub grd_CellMouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grd.CellMouseDoubleClick
        Try
            If Val(lblSource.Text) > 0 Then         'If called from another form to select a record
                cmd0_Click(cmd6, Nothing)
            Else
                cmd0_Click(cmd2, Nothing)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub grd_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.DoubleClick
        Try
            ' And evaluates both sides, so if m_dvTemp was never loaded the exception goes to the
            ' empty Catch and nothing happens.
            If (m_dvTemp.Count > 0 And cmd6.Visible = True) Then
                SelectData()
            Else
                Exit Try
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Enter selects in picker mode. Otherwise it edits the current row, or starts an add when the
    ''' grid is empty. Delete asks for confirmation through DelProc.
    ''' </summary>
    Private Sub grd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grd.KeyDown
        Dim sCode As String

        Try
            e.Handled = False

            Select Case e.KeyCode
                Case Keys.Enter
                    If cmd6.Visible = True Then
                        Call SelectData()
                    Else
                        If grd.RowCount > 0 Then
                            Call EditProc()
                        Else
                            Call AddProc()
                        End If
                    End If
                    ' Marking Enter as handled stops the DataGridView from moving to the next row
                    ' after the action.
                    e.Handled = True
                Case Keys.Delete
                    Call DelProc()
            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Appends one grid row built from row nWhat of dvWhat and returns that row's Nr text, which
    ''' LoadTable compares with sSelectedCode. The five values are added to the SortedList under
    ''' keys 0–4 and read back in the same order, so the cell order matches the LoadGridNames1
    ''' layout. The grid must already have its five columns before this runs.
    ''' </summary>
    Private Function ShowRecord(ByVal dvWhat As DataView, ByVal nWhat As Integer) As String
        Dim arrList As System.Collections.SortedList = New System.Collections.SortedList
        Dim arrString() As String
        Dim sWhat As String
        Dim nRow As Integer

        Try
            sWhat = Format(dvWhat.Item(nWhat).Item("Nr").ToString, "")
            arrList.Add(0, sWhat.ToString)
            sWhat = Format(dvWhat.Item(nWhat).Item("Code").ToString, "")
            arrList.Add(1, sWhat.ToString)
            sWhat = Format(dvWhat.Item(nWhat).Item("Name").ToString, "")
            arrList.Add(2, sWhat.ToString)
            sWhat = Format(dvWhat.Item(nWhat).Item("Access code").ToString, "")
            arrList.Add(3, sWhat.ToString)
            sWhat = Format(dvWhat.Item(nWhat).Item("Currency").ToString, "")
            arrList.Add(4, sWhat.ToString)
            arrString = New String() {CStr(arrList.Item(0).ToString), CStr(arrList.Item(1).ToString), CStr(arrList.Item(2).ToString), CStr(arrList.Item(3).ToString), CStr(arrList.Item(4).ToString)}
            nRow = grd.Rows.Add(arrString)
        Catch ex As Exception

        End Try
        ' The return value is key 0, the Nr, not the Code.
        Return arrList.Item(0).ToString

    End Function

    ''' <summary>
    ''' Loads all Country rows into m_dvTemp and appends them to the grid in query order, selecting
    ''' any row whose Nr equals sSelectedCode. Grid row nR is matched to view row nR, so the grid
    ''' must be empty when this starts. Example: if sSelectedCode is "5" and the third row has Nr 5,
    ''' grid row 2 and its Code cell are selected.
    ''' </summary>
    Private Sub LoadTable()
        Dim sSQL As String                          'Sql sting
        Dim dvTemp As DataView
        Dim nR As Integer

        Try
            sSQL = CreateSQL()

            m_dvTemp = BLLDF.ExecuteDataTable(0, sSQL).DefaultView
            If m_dvTemp.Count > 0 Then
                For nR = 0 To m_dvTemp.Count - 1
                    If ShowRecord(m_dvTemp, nR) = sSelectedCode Then
                        grd.Rows(nR).Selected = True
                        grd.Rows(nR).Cells(1).Selected = True
                    End If
                Next
            End If

        Catch ex As Exception
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Returns the buttons to browse state. Edit and Delete are enabled only when the grid has
    ''' rows, Close and Add are always enabled, Cancel and Save are disabled, and the text boxes are
    ''' locked. Load calls it after LoadTable because it reads grd.RowCount.
    ''' </summary>
    Private Sub cmdEnable()
        Try
            cmd2.Enabled = (grd.RowCount > 0)
            cmd3.Enabled = (grd.RowCount > 0)
            cmd0.Enabled = True
            cmd1.Enabled = True
            cmd4.Enabled = False
            cmd5.Enabled = False

            grd.Enabled = True
            Call EnabledControl(False)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the grid's columns from the LoadGridNames1 layout. Each header caption is read from
    ''' the language file under the key "grd0_colN", where N is the column index. When nothing is
    ''' found the caption falls back to ColumnName; for example, column 2 with no entry shows
    ''' "Name". Each column's Name is set to its data field.
    ''' </summary>
    Public Sub ShowData()
        Dim i As Integer
        Dim bRet As Boolean
        Dim sText As String = String.Empty
        Dim cmdCol As DataGridViewTextBoxColumn = Nothing
        Dim nUBound As Integer                  'Return From ubound

        Try
            ' Columns and rows are cleared so repeated calls do not stack duplicate columns.
            If grd.Columns.Count > 0 Then grd.Columns.Clear()
            If grd.Rows.Count > 0 Then grd.Rows.Clear()
            m_nDB = 0
            Call LoadGridNames1()

            For i = 0 To UBound(arrGrdCol)
                cmdCol = New DataGridViewTextBoxColumn
                With cmdCol
                    sText = profile.ReadProfileString(Me.Name, "grd0_col" & i, globalvars.g_sFrmLngFile)
                    If sText = "" Then
                        sText = arrGrdCol(i).ColumnName
                    Else
                    End If
                    .Name = arrGrdCol(i).ColumnDatafield
                    .HeaderText = sText
                    .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    .DefaultCellStyle.Format = arrGrdCol(i).ColumnFormat
                    .DefaultCellStyle.Alignment = arrGrdCol(i).ColumnAlignment
                    .Width = CInt(arrGrdCol(i).ColumnWidth)
                End With
                grd.Columns().Add(cmdCol)
                ' Nr (index 0) and Access code (index 3) stay in the grid as hidden cells. Code
                ' elsewhere still reads Nr from cell 0.
                If i = 0 Or i = 3 Then
                    grd.Columns(i).Visible = False
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Escape in edit mode (height HEIGHT_2) discards the entry and returns to browse state; in
    ''' browse mode it closes the form.
    ''' </summary>
    Private Sub frmCountryADM_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Escape
                    If Me.Height = HEIGHT_2 Then
                        CancelEditAdd()
                    Else
                        Me.Close()
                    End If
            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Makes the check box act as a momentary button. Checking it reads its Tag and immediately
    ''' unchecks it. The unchecking fires this handler again, which exits on the Checked = False
    ''' test.
    ''' </summary>
    Private Sub chkOption_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOption.CheckedChanged
        Dim sText As String                     'Field tag value

        Try
            If chkOption.Checked = False Then Exit Try
            sText = Trim(chkOption.Tag)

            chkOption.Checked = False

        Catch ex As Exception
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when every check passes. Each failure shows a message, puts focus on the
    ''' faulty box and leaves with Exit Try, so the function's default of False is returned. The
    ''' checks run in order: Code present, Name present, Currency (if given) found in the Currencies
    ''' table, and Code not already in use.
    ''' </summary>
    Private Function ValidRecord() As Boolean
        Dim sMsg As String                      'Message
        Dim nValid As Integer                   'Set to -1 if record exists
        Dim sText As String                     'Code
        Dim bRet As Boolean                     'Return from find ADO record
        Dim dvTemp As DataView

        Try
            If Trim(txt0.Text) = "" Then
                sMsg = "Please enter a valid Country Code."
                Beep()
                MsgBox(sMsg, MsgBoxStyle.Information, globalvars.g_sAppTitle)
                txt0.Focus()
                Exit Try
            ElseIf Trim(txt1.Text) = "" Then
                sMsg = "Please enter a valid Country Name."
                Beep()
                MsgBox(sMsg, MsgBoxStyle.Information, globalvars.g_sAppTitle)
                txt1.Focus()
                Exit Try
            ElseIf Trim(txt3.Text) <> "" Then
                sText = Trim(txt3.Text)
                'Check for exit currency code
                dvTemp = New DataView
                bRet = FindADORecord(0, 0, dvTemp, "Currencies", "Currency", "::" & sText, "", False)
                If bRet = False Then
                    sMsg = "Currency code does not exist"
                    Beep()
                    MsgBox(sMsg, MsgBoxStyle.Information, globalvars.g_sAppTitle)
                    txt3.Focus()
                    Exit Try
                End If
            End If
            sText = Trim(txt0.Text)

            dvTemp = New DataView
            ' Looks up the entered Code among existing Country rows to catch duplicates.
            bRet = FindADORecord(0, 0, dvTemp, "Country", "Code", "::" & sText, "", False)
            If bRet = True Then
                ' In Add mode any match is a duplicate. In Edit mode a match is allowed only if it
                ' is the record being edited: its Nr must equal lbl0.Tag, set by EditProc.
                ' Example: editing Nr 7 with Code "DE" passes if the match has Nr 7 and fails if
                ' it has Nr 12.
                If lblMode.Text = "Add" Then
                    nValid = -1
                Else
                    ' Only the first matching row is compared.
                    If (F.GVal(dvTemp.Item(0).Item("Nr").ToString) <> F.GVal(lbl0.Tag)) Then
                        nValid = -1
                    End If
                End If
                If nValid <> 0 Then
                    ValidRecord = False
                    sMsg = "This code has already been used.  Please enter another."
                    Beep()
                    MsgBox(sMsg, MsgBoxStyle.Information, globalvars.g_sAppTitle)
                    txt0.Focus()
                    Exit Try
                End If
            End If
            ValidRecord = True
            Exit Function
        Catch ex As Exception
        Finally
        End Try
    End Function

    'Function To Save Information In Data Table
    Private Function SaveData() As Boolean
        ' Writes the text boxes to the Country table and returns True; any exception leaves the
        ' default False. In Edit mode it reads the hidden Nr from cell 0 of the current row. If
        ' that record no longer exists, the values are inserted as a new row instead of updated.
        ' The local m_dvTemp hides the form-level field, which stays untouched.
        Dim sSql As String = String.Empty                      'SQL sentence
        Dim nCode As Long               'Reference number
        Dim m_dvTemp As DataView                       'Temp dataview
        Dim bRet As Boolean                     'Return from find ADO record
        Dim bAdd As Boolean                     'True if add

        Dim nCount As Integer
        Dim arrFields As CreateutField = Nothing

        Try
            If lblMode.Text = "Add" Then
                bAdd = True
            ElseIf lblMode.Text = "Edit" Then
                nCode = F.GVal(grd.Item(0, grd.CurrentRow.Index).Value)
                m_dvTemp = New DataView
                bRet = FindADORecord(0, 0, m_dvTemp, "Country", "Nr", nCode.ToString, "", False)

                If bRet = True Then
                    bAdd = False
                Else
                    bAdd = True
                End If
            Else
                bAdd = True
            End If

            arrFields = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

            'Create Where Condition
            arrWhere = Nothing
            ' The WHERE list holds a single condition, Nr = nCode. It is used only by UpdateData;
            ' in Add mode nCode stays 0.
            nCount = 0
            ReDim Preserve arrWhere(nCount)
            arrWhere(nCount).Name = "Nr"
            arrWhere(nCount).Value = (" = " & nCode.ToString & "")
            ' Every field is passed with type code 1, which the existing comments mark as text,
            ' and with its spaces trimmed.
            arrFields.SetSQLFields(CStr("Code"), Trim(txt0.Text), CShort(1)) 'Text
            arrFields.SetSQLFields(CStr("Name"), Trim(txt1.Text), CShort(1)) 'Text
            arrFields.SetSQLFields(CStr("Access code"), Trim(txt2.Text), CShort(1)) 'Text
            arrFields.SetSQLFields(CStr("Currency"), Trim(txt3.Text), CShort(1)) 'Text
            'Updating table fields.
            arrField = Nothing
            ' GetSQLFields produces the field list that AddData and UpdateData take.
            arrField = arrFields.GetSQLFields()
            'Find data
            If bAdd = True Then
                'If Add button clicked, then adds data
                BLLDF.AddData(0, arrField, "Country")
            Else
                'If Update button clicked, then updates data
                BLLDF.UpdateData(0, arrField, "Country", arrWhere)
            End If

            SaveData = True

        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Puts one record into the grid. In Add mode it appends the record and selects the last row.
    ''' Otherwise it replaces the row at nWhatRow by removing it and inserting the new values at the
    ''' same index, so nWhatRow must be a valid row index there. It returns sWhat, which after the
    ''' last assignment holds the Currency value.
    ''' </summary>
    Private Function ShowRecord1(ByVal dvWhat As DataView, _
                                 ByVal nWhat As Integer, _
                                 ByVal bMode As Boolean, _
                                 Optional ByVal nWhatRow As Integer = -1) As String
        Dim sWhat As String = String.Empty
        Dim arrList As System.Collections.SortedList = New System.Collections.SortedList
        Dim arrString() As String
        Dim nRow As Integer

        Try
            sWhat = Format(dvWhat.Item(nWhat).Item("Nr").ToString, "")
            arrList.Add(0, sWhat.ToString)
            sWhat = Format(dvWhat.Item(nWhat).Item("Code").ToString, "")
            arrList.Add(1, sWhat.ToString)
            sWhat = Format(dvWhat.Item(nWhat).Item("Name").ToString, "")
            arrList.Add(2, sWhat.ToString)
            sWhat = Format(dvWhat.Item(nWhat).Item("Access code").ToString, "")
            arrList.Add(3, sWhat.ToString)
            sWhat = Format(dvWhat.Item(nWhat).Item("Currency").ToString, "")
            arrList.Add(4, sWhat.ToString)
            arrString = New String() {CStr(arrList.Item(0).ToString), CStr(arrList.Item(1).ToString), CStr(arrList.Item(2).ToString), CStr(arrList.Item(3).ToString), CStr(arrList.Item(4).ToString)}
            If lblMode.Text = "Add" Then
                nRow = grd.Rows.Add(arrString)
                grd.Rows(grd.Rows.Count - 1).Selected = True
                grd.Rows(grd.Rows.Count - 1).Cells(1).Selected = True
            Else
                grd.Rows.RemoveAt(nWhatRow)
                'Insert row back into list.
                If nWhatRow >= 0 Then
                    grd.Rows.Insert(nWhatRow, arrString)
                Else
                    grd.Rows.Insert(nWhatRow, arrString)
                End If
                grd.Rows(nWhatRow).Selected = True
                grd.Rows(nWhatRow).Cells(1).Selected = True
            End If
        Catch ex As Exception

        End Try

        Return sWhat

    End Function

    'Function to take up the changes.
    Private Sub AfterSave()
        ' Refreshes the grid after a save. In Add mode it reloads the table ordered by Nr and
        ' passes the last row, the one with the highest Nr, to ShowRecord1. In Edit mode it
        ' reloads the current row's record by Nr and writes it back at the same grid position.
        Dim sSQL As String                  'SQL sentence
        Dim dvTable As DataView             'Data view
        Dim bRet As Boolean                 'Return from find ADO record
        Dim sWhat As String                 'String to hold information
        Dim nNwCode As Long                 'Reference number
        Dim nRowIdx As Integer              'Row index.
        Dim arrList As System.Collections.SortedList = New System.Collections.SortedList

        Try
            ' Needs a current row; if there is none, the exception goes to the Catch and the
            ' method exits.
            nRowIdx = grd.CurrentRow.Index

            nNwCode = grd.Item(0, nRowIdx).Value
            If lblMode.Text = "Add" Then    'Add
                If g_nDatabaseType = 0 Then
                    sSQL = "SELECT [Country].* FROM [Country] "
                Else
                    sSQL = "SELECT * FROM [Country] "
                End If
                sSQL = sSQL & "ORDER BY [Nr]"

                dvTable = BLLDF.ExecuteDataTable(0, sSQL).DefaultView
                If dvTable.Count > 0 Then                           'Show records in grid.
                    nNwCode = F.GVal(dvTable.Item(dvTable.Count - 1).Item("Nr").ToString)
                    nRowIdx = grd.Rows.Count
                    sWhat = ShowRecord1(dvTable, dvTable.Count - 1, False, nRowIdx)
                End If
            ElseIf lblMode.Text = "Edit" Then
                dvTable = New DataView
                bRet = FindADORecord(0, 0, dvTable, "Country", "Nr", nNwCode.ToString, "", False)   'Check User Record
                If bRet = True Then                                 'If record exists
                    sWhat = ShowRecord1(dvTable, 0, False, nRowIdx)
                End If
            End If

        Catch ex As Exception
            Exit Sub
        Finally
        End Try
    End Sub


    'Saves data, redraws table grid and sets mode to nothing.
    Private Sub SaveProc()
        ' Validates, saves, and then patches the grid from the database instead of reloading every
        ' row. AndAlso means SaveData never runs on invalid input. After an edit, the old grid row
        ' is removed and the fresh copy is inserted at the same index. After an add, the
        ' Nr-ordered query's last row (the highest Nr) is appended.
        Dim bAdd As Boolean                     'Set to true if adding record.
        Dim dvTable As DataView                 'Data view
        Dim nRecord As Integer                  'Record number
        Dim sSQL As String                      'SQL sentence
        Dim nRow As Integer                     'Row number
        Dim Drv As DataRowView                  'Data row view

        Try
            If ValidRecord() AndAlso SaveData() = True Then

                'If sort change then show all records in new order
                If grd.RowCount > 0 Then
                    ' The current row index is taken before any change so an edited record can go
                    ' back into the same position.
                    nRecord = grd.CurrentRow.Index
                Else
                    nRecord = 0
                End If

                ' Clearing the boxes fires TextChanged, which enables cmd5. The next lines disable
                ' it again, so this order matters.
                txt0.Text = ""
                txt1.Text = ""
                txt2.Text = ""
                txt3.Text = ""
                cmd4.Enabled = True
                cmd5.Enabled = False
                sSQL = "SELECT [Country].* FROM [Country] "
                If lblMode.Text = "Edit" Then       'If edit procedure was called then change record value on table
                    ' Clearing lblMode here means the final test sends an edit to CancelEditAdd,
                    ' while an add keeps the panel open.
                    cmdEnable()
                    lblMode.Text = ""

                    ' For an edit the query is narrowed to the record's own Nr. Example: lbl0.Tag
                    ' "42" gives "... WHERE Nr = 42 ORDER BY Nr ".
                    sSQL = sSQL & " WHERE Nr = " & lbl0.Tag & " "
                    grd.Rows.RemoveAt(nRecord)
                    bAdd = False
                Else                                'Else if add procedure was called then add a new record to table
                    bAdd = True
                    nRecord = grd.RowCount - 1
                End If
                sSQL = sSQL & "ORDER BY Nr "
                dvTable = BLLDF.ExecuteDataTable(0, sSQL).DefaultView

                ' Set around the row changes so the selection they cause does not re-enable
                ' buttons through grd_SelectionChanged.
                bNoNeed = True
                'Add or update table
                If bAdd = True Then
                    Drv = dvTable.Item(dvTable.Count - 1)

                    nRow = grd.Rows.Add(New String() {CStr(Drv.Item("Nr").ToString), CStr(Drv.Item("Code").ToString), CStr(Drv.Item("Name").ToString), CStr(Drv.Item("Access code").ToString), CStr(Drv.Item("Currency").ToString)})

                    Drv = Nothing

                    grd.Rows(nRow).Selected = True
                    grd.Rows(nRow).Cells(1).Selected = True
                Else
                    Drv = dvTable.Item(0)

                    grd.Rows.Insert(nRecord, New String() {CStr(Drv.Item("Nr").ToString), CStr(Drv.Item("Code").ToString), CStr(Drv.Item("Name").ToString), CStr(Drv.Item("Access code").ToString), CStr(Drv.Item("Currency").ToString)})

                    Drv = Nothing

                    grd.Rows(nRecord).Selected = True
                    grd.Rows(nRecord).Cells(1).Selected = True

                End If
                bNoNeed = False

                ' After an add, the form stays in add mode with empty boxes for the next entry.
                ' Exit Try skips SetButtonDefaults.
                If lblMode.Text = "Add" Then
                    txt0.Focus()
                    Exit Try
                Else
                    Call CancelEditAdd()
                End If
            End If
            SetButtonDefaults()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Leaves edit or add mode. It clears the mode and the stored Nr, enables the browse buttons
    ''' (Edit and Delete based on the current row), disables the edit panel and shrinks the form to
    ''' HEIGHT_1.
    ''' </summary>
    Private Sub CancelAddEdit()
        Try
            lblMode.Text = ""
            lbl0.Tag = ""

            cmd0.Enabled = True
            If cmd6.Visible = True Then cmd6.Enabled = True
            cmd1.Enabled = True
            cmd2.Enabled = (grd.CurrentRow.Index >= 0)
            cmd4.Enabled = True
            cmd3.Enabled = (grd.CurrentRow.Index >= 0)
            grd.Enabled = True
            pan0.Enabled = False
            SetButtonDefaults()
            Me.Height = HEIGHT_1

        Catch ex As Exception

        End Try
    End Sub

    'Deletes record
    Private Sub DelProc()
        ' Deletes the current row's record after a Yes/No prompt. It checks again by Nr that the
        ' record still exists before calling DeleteData. Only then is the grid row removed; if the
        ' record is gone, the row stays.
        Dim nRecord As Integer                  'Record
        Dim bRet As Boolean                     'Return from find ADO record
        Dim dvExist As DataView
        Dim sMsg As String                      'Message to user        
        Dim sCode As String                     'Code of category
        Dim nLngCode As Integer                 'Message code
        Dim nAns As Integer                     'Answer yes or no to deleteION
        Dim nCount As Integer
        Try
            sMsg = "Do you really want to delete the current record?"
            nLngCode = 292                              'MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question
            nAns = MsgBox(g_Messages.ShowMessage(6), nLngCode, globalvars.g_sAppTitle)
            Beep()
            ' Answering No leaves through Exit Try, so the button state is not refreshed.
            If nAns = MsgBoxResult.No Then Exit Try


            nRecord = grd.CurrentRow.Index
            If nRecord >= 0 Then                        'If valid table and there is a record to be deleted.
                ' Cell 0 is the hidden Nr column, which is the key used for the delete.
                sCode = grd.Item(0, grd.CurrentRow.Index).Value
                dvExist = New DataView
                bRet = FindADORecord(0, 0, dvExist, "Country", "Nr", F.GVal(sCode), "", False)
                If bRet = True Then

                    arrWhere = Nothing
                    nCount = 0
                    ReDim Preserve arrWhere(nCount)
                    arrWhere(nCount).Name = "Nr"
                    arrWhere(nCount).Value = (" = " & F.GVal(sCode) & "")
                    BLLDF.DeleteData(0, "Country", arrWhere)
                    grd.Rows.RemoveAt(nRecord)
                End If
            End If

            Call cmdEnable()

            SetButtonDefaults()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sets the Enter key's default button and the button states for the current mode. An empty
    ''' grid makes Add the default. Picker mode makes Select the default and disables Add, Edit and
    ''' Delete. Otherwise Edit and Delete are enabled only when rows exist and txt0 is disabled,
    ''' meaning no edit is in progress.
    ''' </summary>
    Private Sub SetButtonDefaults()
        Try
            If grd.RowCount > 0 Then            'If there are records then

                ' Makes sure a row is selected whenever the grid is not empty.
                If grd.CurrentRow.Index < 0 Then    'If no row is selected then select first row
                    grd.Rows(0).Selected = True
                    grd.Rows(0).Cells(1).Selected = True
                End If
            Else
                If cmd1.Enabled = True Then         'If add button enabled, then
                    AcceptButton = cmd1             'Default button is cmd1
                Else
                End If
            End If

            If Val(lblSource.Text) > 0 Then         'Set for select mode if coming from another form
                cmd6.Enabled = (grd.RowCount > 0)
                If cmd6.Enabled = True Then
                    AcceptButton = cmd6
                Else
                End If
                cmd1.Enabled = False                'and other buttons for editing are disabled
                cmd2.Enabled = False
                cmd3.Enabled = False
            Else
                cmd2.Enabled = (grd.RowCount > 0 And txt0.Enabled = False)
                If cmd2.Enabled = True Then
                    AcceptButton = cmd2
                End If
                cmd3.Enabled = (grd.RowCount > 0 And txt0.Enabled = False)
            End If
            ' Focus goes to the grid only when it is enabled, so during add or edit focus stays in
            ' the text boxes.
            If grd.Enabled = True Then grd.Focus()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Clears txt0–txt3 by finding them by name among pan0's controls, so those boxes must stay
    ''' children of pan0. It then locks the grid and every button except Cancel and enables the edit
    ''' panel.
    ''' </summary>
    Private Sub ClearForm()
        Dim nN As Integer
        Try

            For nN = 0 To 3
                pan0.Controls("txt" & nN).Text = ""
            Next

            lbl0.Tag = ""
            grd.Enabled = False
            cmd0.Enabled = False
            If cmd6.Visible = True Then cmd6.Enabled = False
            cmd1.Enabled = False
            cmd2.Enabled = False
            cmd3.Enabled = False
            cmd4.Enabled = True
            cmd5.Enabled = False
            pan0.Enabled = True

            txt0.Focus()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Loads the current row's record into the text boxes by its hidden Nr. If the record has been
    ''' deleted elsewhere, it says so and removes the grid row. It returns True in both cases; only
    ''' an exception gives False.
    ''' </summary>
    Private Function ShowData1() As Boolean
        Dim sCode As String                     'User code
        Dim dvUsers As DataView
        Dim bRet As Boolean                     'Return from find ADO record

        Try
            'Get record information
            sCode = grd.Item(0, grd.CurrentRow.Index).Value
            dvUsers = New DataView
            bRet = FindADORecord(0, 0, dvUsers, "Country", "Nr", F.GVal(sCode), "", False)

            If bRet = True Then
                nMode = 1
                txt0.Text = Format(dvUsers.Item(0).Item("Code").ToString, "")
                txt1.Text = Format(dvUsers.Item(0).Item("Name").ToString, "")
                txt2.Text = Format(dvUsers.Item(0).Item("Access code").ToString, "")
                txt3.Text = Format(dvUsers.Item(0).Item("Currency").ToString, "")
                pan0.Enabled = True

            Else                                    'If record no longer exists
                Dim sMsg As String
                sMsg = "Record no longer exists."
                Beep()
                MsgBox(sMsg, MsgBoxStyle.Information, globalvars.g_sAppTitle)
                Dim nRecord As Integer
                nRecord = grd.CurrentRow.Index
                grd.Rows.RemoveAt(nRecord)
            End If
            ShowData1 = True
        Catch ex As Exception
            Exit Function
        End Try

    End Function

    ''' <summary>
    ''' Shared by all four text boxes: on focus, a selection is made from position 0 over the
    ''' focused box's text.
    ''' </summary>
    Private Sub txt0_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.GotFocus, txt1.GotFocus, txt2.GotFocus, txt3.GotFocus
        Try
            DirectCast(sender, TextBox).Select(0, F.Length(DirectCast(sender, TextBox).Text))
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    Private Sub txt0_HandleCreated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.HandleCreated

    End Sub

    ''' <summary>
    ''' F4 in the Currency box opens the currency lookup through TextDown.
    ''' </summary>
    Private Sub txt3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt3.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.F4
                    TextDown()
            End Select
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Opens the currency lookup with the trimmed Currency text and puts the returned code in txt3.
    ''' An empty result leaves the box unchanged. Exit Sub inside the Try still runs the Finally
    ''' block, so the cursor is reset even when bBusy blocks the call.
    ''' </summary>
    Private Sub TextDown()
        Dim sCode As String
        Try
            Me.Cursor = Cursors.WaitCursor
            If bBusy = True Then
                Exit Sub
            Else
                bBusy = True
            End If
            sCode = OpenCurrencies(3, Trim(txt3.Text))
            ' Only a non-empty result replaces the text; this fires TextChanged and so enables
            ' Save.
            If Len(sCode) > 0 Then
                txt3.Text = sCode
            End If
            If cmd5.Enabled = True Then
                AcceptButton = cmd5
            Else
            End If
            txt3.Focus()
            bBusy = False
        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub txt2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt2.KeyDown

    End Sub

    ''' <summary>
    ''' Shared KeyPress handler for the four boxes. It does nothing when F.Length of the box's Tag
    ''' is not above zero or the key is a control character below 32, such as Backspace or Enter.
    ''' Other characters are replaced by the result of F.EditKeyPressControl.
    ''' </summary>
    Private Sub txt3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt3.KeyPress, txt2.KeyPress, txt1.KeyPress, txt0.KeyPress
        Try
            If F.Length(sender.Tag) <= 0 Or Asc(e.KeyChar) < 32 Then Exit Try
            e.KeyChar = F.EditKeyPressControl(sender, e.KeyChar)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' When Code (box 0) or Currency (box 3) loses focus, its text is upper-cased. The box number
    ''' comes from F.GVal applied to the control's name.
    ''' </summary>
    Private Sub txt0_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.LostFocus, txt1.LostFocus, txt2.LostFocus, txt3.LostFocus
        Dim nIdx As Short

        nIdx = F.GVal(sender.name)
        Try
            If nIdx = 0 Or nIdx = 3 Then
                Me.Controls("txt" & CStr(nIdx)).Text = UCase(Me.Controls("txt" & CStr(nIdx)).Text)
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Any change in the four boxes enables Save and makes it the Enter default, unless bNoNeed is
    ''' set while the code fills the boxes itself.
    ''' </summary>
    Private Sub txt0_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt3.TextChanged, txt2.TextChanged, txt1.TextChanged, txt0.TextChanged

        Try
            If bNoNeed = True Then Exit Try
            cmd5.Enabled = True
            AcceptButton = cmd5
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same lookup as TextDown. After a code is chosen, lkpInfo0 shows the result of
    ''' FindADORecordString on the Currencies table's Text column, matched on ISO.
    ''' </summary>
    Private Sub lkp0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lkp0.Click
        Dim sCode As String
        Try
            If bBusy = True Then Exit Try
            bBusy = True
            Me.Cursor = Cursors.WaitCursor

            sCode = OpenCurrencies(3, txt3.Text)
            If Len(sCode) > 0 Then
                txt3.Text = sCode
                lkpInfo0.Text = FindADORecordString(0, "Currencies", "Text", "ISO", sCode, "", False)
            Else
            End If
            If cmd5.Enabled = True Then
                AcceptButton = cmd5
            Else
            End If
            txt3.Focus()
            bBusy = False
        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Single Click handler for all seven buttons. The case number is F.GVal applied to the
    ''' sender's name, and it maps 0–6 to close, add, edit, delete, cancel, save and select. bBusy
    ''' blocks a second click while an action runs, and the cursor is reset in Finally even on an
    ''' early exit.
    ''' </summary>
    Private Sub cmd0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd0.Click, cmd1.Click, cmd2.Click, cmd3.Click, cmd4.Click, cmd5.Click, cmd6.Click
        Dim nCase As Short                           'Button number

        nCase = F.GVal(sender.name)
        Try
            Me.Cursor = Cursors.WaitCursor
            If bBusy = True Then Exit Try
            bBusy = True

            Select Case nCase
                Case 0                          'Close form
                    Call Close()
                Case 1                          'Add Record
                    Call AddProc()
                Case 2                          'Edit record
                    Call EditProc()
                Case 3                          'Delete record
                    Call DelProc()
                Case 4                          'Cancel
                    Call CancelEditAdd()
                Case 5                          'Save record
                    Call SaveProc()
                Case 6                          'Select
                    Call SelectData()
            End Select
            bBusy = False
        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The parameter bFlag hides the form-level field of the same name; only the four text boxes
    ''' are changed.
    ''' </summary>
    Private Sub EnabledControl(ByVal bFlag As Boolean)
        Try
            txt0.Enabled = bFlag
            txt1.Enabled = bFlag
            txt2.Enabled = bFlag
            txt3.Enabled = bFlag
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Drops the current entry and returns to browse state at HEIGHT_1. Clearing the boxes fires
    ''' TextChanged, which enables Save. cmdEnable, which runs afterwards, disables it again.
    ''' </summary>
    Private Sub CancelEditAdd()
        Try
            lblMode.Text = ""
            txt0.Text = ""
            txt1.Text = ""
            txt2.Text = ""
            txt3.Text = ""
            Call cmdEnable()
            SetButtonDefaults()
            Me.Height = HEIGHT_1
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens the current row for editing. It reads the hidden Nr, stores it in lbl0.Tag and sRecord
    ''' for ValidRecord and SaveProc, and loads the record straight from the database. bNoNeed stays
    ''' set while the boxes are filled, so Save remains disabled until the user types. If the grid
    ''' is empty, nCode stays 0.
    ''' </summary>
    Private Sub EditProc()
        Dim dvUsers As DataView                 'Data view
        Dim nCode As Long                       'User code
        Dim nRecord As Integer
        Dim sSQL As String

        Try
            bNoNeed = True
            If grd.RowCount > 0 Then               'Get the record information            
                nRecord = grd.CurrentRow.Index
                nCode = Val(grd.Item(0, nRecord).Value.ToString)
            End If
            lbl0.Tag = nCode.ToString
            sRecord = nCode.ToString

            ' Example: Nr 42 gives "SELECT * FROM Country WHERE Nr = 42".
            sSQL = "SELECT * FROM Country" & " " & "WHERE Nr = " & nCode
            dvUsers = BLLDF.ExecuteDataTable(0, sSQL).DefaultView
            If dvUsers.Count > 0 Then
                lblMode.Text = "Edit"
                txt0.Text = dvUsers.Item(0).Item("Code").ToString
                txt1.Text = dvUsers.Item(0).Item("Name").ToString
                ' Access code is read only if the result has that column.
                If dvUsers.ToTable().Columns.Contains("Access code") Then
                    txt2.Text = dvUsers.Item(0).Item("Access code").ToString
                End If
                txt3.Text = dvUsers.Item(0).Item("Currency").ToString
                grd.Enabled = False
                cmd0.Enabled = False
                cmd1.Enabled = False
                cmd2.Enabled = False
                cmd3.Enabled = False
                cmd4.Enabled = True
                Call EnabledControl(True)
            End If
            ' The form grows to HEIGHT_2 even when no record was found, but lblMode is set to
            ' "Edit" only when one was.
            Me.Height = HEIGHT_2
            cmd5.Enabled = False
            SetButtonDefaults()
            txt0.Focus()
            bNoNeed = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Starts a new entry. It sets the mode to "Add", unlocks and clears the boxes, locks the grid
    ''' and every button except Cancel, and grows the form to HEIGHT_2. Clearing the boxes enables
    ''' Save through TextChanged; the following lines disable it until the user types.
    ''' </summary>
    Private Sub AddProc()
        Try
            lblMode.Text = "Add"
            Call EnabledControl(True)
            txt0.Text = ""
            txt1.Text = ""
            txt2.Text = ""
            txt3.Text = ""
            grd.Enabled = False
            cmd0.Enabled = False
            cmd1.Enabled = False
            cmd2.Enabled = False
            cmd3.Enabled = False
            cmd4.Enabled = True
            cmd5.Enabled = False
            Me.Height = HEIGHT_2
            SetButtonDefaults()

            txt0.Focus()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub grd_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.CellContentClick

    End Sub

    ''' <summary>
    ''' Any user change of selection enables Edit, Delete and Select; changes made while bNoNeed is
    ''' set are ignored.
    ''' </summary>
    Private Sub grd_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grd.SelectionChanged
        Try
            If bNoNeed = True Then Exit Try
            cmd2.Enabled = True
            cmd3.Enabled = True
            cmd6.Enabled = True
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    Private Sub frmCountryADM_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try
            grd.Focus()
            ' Select is the Enter default on first display; SetButtonDefaults changes this as
            ' state changes.
            AcceptButton = cmd6
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs ShowLabels on the form, sets browse height and loads the Country rows. cmdEnable runs
    ''' last because it bases the Edit and Delete states on the number of loaded rows.
    ''' </summary>
    Private Sub frmCountryADM_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ShowLabels(Me)
            Me.Height = HEIGHT_1
            Call LoadTable()
            Call cmdEnable()
        Catch ex As Exception

        End Try
    End Sub

End Class
