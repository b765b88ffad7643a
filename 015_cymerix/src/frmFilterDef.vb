' Edits one filter definition in the FilterDef table: a name, a sort-order number, and a grid of
' condition lines, each holding a field display name, an operator, a parameter value and a hidden
' internal field name. On load the form fills the field and operator combo boxes, sets up the date
' mask and builds four grid columns. For an existing record it also splits the stored
' semicolon-delimited strings back into grid rows. The entry controls cbo0, cbo1 and one of txt2,
' msk0 or msk1 (chosen by InitParameterFormat from the selected field) feed AddLine, and
' RemoveLine moves a grid row back into them. Save validates, joins the grid columns into
' semicolon strings, inserts or updates depending on globalVarsGL.g_bAddRecord, and posts the
' number and name to frmFilterlist. Option Compare Text makes the string comparisons here
' case-insensitive.
Option Compare Text
Imports System.Math
Imports inntact
Imports inntact.quanoNex.Messages
Imports System.Windows.Forms
Imports inntact.quanoNex
Imports inntact.quanoNex.modDeclares

Public Class frmFilterDef
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Re-entry guard shared by cmd_Click, txt_KeyDown and lkp_Click; each sets it while working
    ''' and clears it on normal exit and in its Catch.
    ''' </summary>
    Dim bBusy As Boolean
    Dim nTabStops() As Short
    ''' <summary>
    ''' Grid row index that RemoveLine lifts into the entry fields and then deletes.
    ''' </summary>
    Dim m_nWhatRow As Short
    ''' <summary>
    ''' True after RemoveLine has loaded a row into the entry fields; AddLine then skips selecting
    ''' the last row, and ClearEntryFields resets it.
    ''' </summary>
    Dim bUpdate As Boolean
    ''' <summary>
    ''' ShowData rebuilds the grid columns only while this is 0; Load and ShowData's Finally both
    ''' reset it to 0.
    ''' </summary>
    Dim m_nSort As Short
    ''' <summary>
    ''' Table name that CreateFilterDef puts in its FROM and ORDER BY clauses.
    ''' </summary>
    Dim dv_sTable As String = "FilterDef" '~Table for the Filter menu selection

#Region " Button Controls "

    ''' <summary>
    ''' The Select Case treats the value taken from the sender's name as the button number, 0 to 3
    ''' for cmd0 to cmd3 as the case comments show.
    ''' </summary>
    Private Sub cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click, cmd1.Click, cmd2.Click, cmd3.Click
        Dim _dv As DataView
        Dim nIndex As Short
        Dim cmdInd As String
        Dim bFind As Boolean
        Try
            nIndex = CShort(F.GVal(sender.name))
            ' Returns early while another action is running; the cursor and flag are reset both
            ' after the Select and in the Catch, so a failed action does not leave the form
            ' locked.
            If bBusy Then Exit Sub
            bBusy = True
            Me.Cursor = Cursors.WaitCursor
            Select Case nIndex
                Case 0 ' Cancel
                    ' When cancelling an edit of an existing record, reloads the stored name and
                    ' sort number and posts that entry to the filter list before closing, so the
                    ' list reflects the saved values rather than unsaved typing.
                    If globalVarsGL.g_bAddRecord = False Then
                        If F.Length(lblFilterNum.Text) > 0 Then
                            bFind = FindADORecord(0, 1, _dv, "FilterDef", "FLTNum", lblFilterNum.Text)
                            If _dv.Count > 0 Then
                                txt0.Text = _dv.Item(0)("FLTName").ToString
                                txt1.Text = _dv.Item(0)("FLTSortNum").ToString
                                AddTofrmFilterList()
                            End If
                        End If
                    End If
                    Me.Close()
                Case 1  ' Save
                    cmdInd = "7.15.01.000"
                    If g_DataEx.AccessRight(CLng(F.GVal(CStr(globalvars.g_lUserNr))), cmdInd, 0, 0) Then
                        If ValidateData() Then
                            SaveRecord()
                        End If
                    End If
                Case 2
                    If ValidateAddLine() Then
                        AddLine()
                    End If
                Case 3 ' Remove a Line from the grd
                    RemoveLine()
                    ' After a removal, Save and Remove stay enabled only while rows remain.
                    If grd.RowCount > 0 Then
                        cmd1.Enabled = True
                        cmd3.Enabled = True
                    Else
                        cmd1.Enabled = False
                        cmd3.Enabled = False
                    End If
            End Select
            bBusy = False
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            bBusy = False
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Builds a four-value row from the entry controls. Column 0 is the field's display text, 1 the
    ''' operator, 2 the parameter from whichever of txt2, msk0 or msk1 is visible, and 3 the
    ''' internal field name that SaveRecord stores.
    ''' </summary>
    Private Sub AddLine()
        Dim nNewRow As Short
        Dim arrData As New SortedList
        Dim rowContents() As String
        Try
            arrData.Add(0, Trim(cbo0.Text))
            arrData.Add(1, Trim(cbo1.Text))
            If txt2.Visible Then
                arrData.Add(2, Trim(txt2.Text))
            Else
                If msk0.Visible Then
                    arrData.Add(2, Trim(msk0.Text))
                Else
                    arrData.Add(2, Trim(msk1.Text))
                End If
            End If
            arrData.Add(3, g_GLDataFunctions.GetFieldName(cbo0.SelectedIndex))
            ' F.Length(cbo1.Text) is used directly as a condition, so a nonzero length counts as
            ' true; because InitOperators puts a blank at index 0, a line cannot be added until an
            ' operator is chosen.
            If F.Length(cbo0.Text) > 0 And F.Length(cbo1.Text) Then
                rowContents = New String() {arrData(0).ToString, arrData(1).ToString, arrData(2).ToString, arrData(3).ToString}
                nNewRow = grd.Rows.Add(rowContents)
                arrData.Clear()
                If bUpdate Then ' We add the changed row at the end and delete the one being altered
                Else
                    ' Outside update mode, the last row is selected once the grid holds at least
                    ' two rows.
                    If grd.Rows.Count - 1 > 0 Then
                        grd.Rows(grd.Rows.Count - 1).Selected = True
                        grd.SelectedCells(1).Selected = True
                    End If
                End If
                cmd3.Enabled = True
            End If
            ' The entry fields are cleared even when no row was added.
            ClearEntryFields()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Resets the combos to their first item and msk0 to the blank mask that InitMasks stored in
    ''' lblBlankMask, and ends update mode so the next AddLine treats its line as new.
    ''' </summary>
    Private Sub ClearEntryFields()
        Try
            cbo0.SelectedIndex = 0
            cbo1.SelectedIndex = 0
            msk0.Text = lblBlankMask.Text ' reset the mask
            msk1.Text = ""
            txt2.Text = "" ' clear the text box
            bUpdate = False
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Checks whichever parameter control is visible, with the same precedence as AddLine: txt2,
    ''' then msk0, else msk1. A failing check leaves through Exit Function with the default False.
    ''' </summary>
    Private Function ValidateAddLine() As Boolean
        Try
            If txt2.Visible Then
                If Not ValidateText(2) Then Exit Function
            Else
                If msk0.Visible Then
                    If Not ValidateDate() Then Exit Function
                Else
                    If Not ValidateAmount() Then Exit Function
                End If
            End If
        Catch ex As Exception
        End Try
        ValidateAddLine = True
    End Function

    Private Function ValidateAmount() As Short
        Dim nNotNumeric As Short
        Try
            ' Unary minus binds before =, so this reads (-IsNumeric(x)) = False: numeric text
            ' gives -True = 1, and 1 = False is False, so the result is 0; non-numeric text gives
            ' 0 = False, True, stored as -1, which triggers the message.
            nNotNumeric = -IsNumeric(msk1.Text) = False
            If nNotNumeric Then
                Beep()
                MsgBox(g_Messages.ShowMessage(319), MsgBoxStyle.Exclamation)
                msk1.Focus()
                Exit Function
            End If
            ' True assigned to this Short return is -1, which the caller's Not treats as success.
            ValidateAmount = True
        Catch ex As Exception
        End Try

    End Function

    Private Function ValidateDate() As Boolean
        Dim nIndex As Short
        Try
            ' The check is skipped while msk0 still shows the blank mask, so an empty date passes;
            ' for filled text, -Not IsDate gives 0 for a valid date and 1 for an invalid one.
            If msk0.Text <> lblBlankMask.Text Then nIndex = -Not IsDate(msk0.Text())
            If nIndex Then
                Beep()
                MsgBox(g_Messages.ShowMessage(5), MsgBoxStyle.Exclamation)
                msk0.Focus()
                Exit Function
            End If
            ValidateDate = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Joins the grid into three parallel semicolon-terminated strings and writes them with the
    ''' name and sort number; for example, two rows with operators "=" and "&gt;=" give FLTOperators
    ''' "=;&gt;=;".
    ''' </summary>
    Private Sub SaveRecord()
        Dim sField As String = String.Empty
        Dim sOperators As String = String.Empty
        Dim sParameters As String = String.Empty
        Dim cField As New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
        Dim _dv As DataView = Nothing
        Dim sSQL As String = String.Empty
        Dim nRowCter As Short
        Dim nWhere As Short
        Try
            For nRowCter = 0 To grd.RowCount - 1 ' Has to start with Zero.
                ' Column 3, the hidden internal name, is what gets stored, not the display text in
                ' column 0.
                sField += grd(3, nRowCter).Value.ToString + ";"
                sOperators += grd(1, nRowCter).Value.ToString + ";"
                sParameters += grd(2, nRowCter).Value.ToString + ";"
                If nRowCter = grd.RowCount - 1 Then Exit For
            Next nRowCter

            cField.SetSQLFields("FLTName", Trim(txt0.Text), 1)
            cField.SetSQLFields("FLTFields", sField, 1)
            cField.SetSQLFields("FLTOperators", sOperators, 1)
            cField.SetSQLFields("FLTParameters", sParameters, 1)
            cField.SetSQLFields("FLTSortNum", Trim(txt1.Text), 0)
            ' FLTCode "5" is the same code that ValidateSortOrder and txt_LostFocus require of a
            ' SortDef record's SRTCode.
            cField.SetSQLFields("FLTCode", "5", 1)
            ' In add mode the row is inserted, then all FilterDef rows are read by FLTNum
            ' descending and the first one's FLTNum is taken as the new record's number and shown
            ' in lblFilterNum.
            If globalVarsGL.g_bAddRecord Then
                arrField = cField.GetSQLFields
                BLLDF.AddData(1, arrField, "FilterDef")
                sSQL = CreateFilterDef()
                _dv = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                lblFilterNum.Text = Format(_dv(0)("FLTNum").ToString, "{0}")
            Else
                arrField = cField.GetSQLFields
                arrWhere = Nothing
                nWhere = 0
                ReDim Preserve arrWhere(nWhere)
                arrWhere(nWhere).Name = "FLTNum"
                ' The single WHERE entry carries its comparison operator inside the value, giving
                ' FLTNum = <number>.
                arrWhere(nWhere).Value = " = " & lblFilterNum.Text
                BLLDF.UpdateData(1, arrField, "FilterDef", arrWhere)
            End If
            ' Both paths update the list form and close; an exception instead shows its message
            ' and leaves this form open.
            AddTofrmFilterList()
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

   
    ''' <summary>
    ''' Builds SELECT * FROM [FilterDef] ORDER BY [FilterDef].[FLTNum] DESC, with bracket-quoted
    ''' names.
    ''' </summary>
    Private Function CreateFilterDef() As String
        Dim _sSQL As String = Nothing
        Try
            _sSQL = "SELECT * "
            _sSQL += "FROM " + "[" + dv_sTable + "] "
            _sSQL += "ORDER BY " + "[" + dv_sTable + "]" + "." + "[FLTNum]" + " DESC"

        Catch ex As Exception
        End Try
        Return _sSQL
    End Function

    ''' <summary>
    ''' Checks the name, then the sort order, then that at least one filter line exists; the first
    ''' failure stops, having shown its message and set focus.
    ''' </summary>
    Private Function ValidateData() As Boolean
        Try
            If Not ValidateText(0) Then Exit Function
            If Not ValidateSortOrder() Then Exit Function
            If Not ValidateFilter() Then Exit Function
            ValidateData = True
        Catch ex As Exception
        End Try
    End Function

    Private Function ValidateFilter() As Boolean
        Dim bCheck As Short
        Try
            If grd.Rows.Count > 0 Then
                grd.Rows(0).Selected = True
                ' CShort of the comparison gives -1 when the first selected cell has text and 0
                ' otherwise; Not 0 is -1, so an empty cell or an empty grid (bCheck left at 0)
                ' shows message 353.
                bCheck = CShort((Not grd.SelectedCells(0).Value.ToString = ""))
            End If
            If Not bCheck Then
                Beep()
                MsgBox(g_Messages.ShowMessage(353), MsgBoxStyle.Exclamation)
                cbo0.Focus()
            End If
            Return bCheck
        Catch ex As Exception
        End Try
    End Function

    Private Function ValidateSortOrder() As Boolean
        Dim nIndex As Boolean
        Dim _dv As DataView = Nothing
        Try
            ' Looks up the SortDef record whose SRTNum matches txt1.
            nIndex = FindADORecord(0, 1, _dv, "SortDef", "SRTNum", Trim(txt1.Text))
            Dim bWrongCode As Boolean
            ' The check fails only when a record is found and its SRTCode is not "5"; a number
            ' with no matching record passes.
            If _dv.Count > 0 Then
                bWrongCode = (Format(_dv.Item(0)("SRTCode").ToString, "{0}") <> "5")
            End If
            If bWrongCode Then
                Beep()
                MsgBox(g_Messages.ShowMessage(355), MsgBoxStyle.Exclamation)
                txt1.Focus()
                Exit Function
            End If
            ValidateSortOrder = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Index picks the box by name ("txt" &amp; Index) from the form's Controls; it is called with
    ''' 0 for the filter name and 2 for a text parameter. The result is True only when the trimmed
    ''' text is not empty.
    ''' </summary>
    Private Function ValidateText(ByVal Index) As Boolean
        Try
            ValidateText = (Trim(CType(Me.Controls.Item("txt" & Index), TextBox).Text) <> "")
            If Not ValidateText Then
                Beep()
                MsgBox(g_Messages.ShowMessage(308), MsgBoxStyle.Exclamation)
                CType(Me.Controls.Item("txt" & Index), TextBox).Focus()
            End If
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Adds a "number&lt;Tab&gt;name" entry to frmFilterlist's list, selects it, and enables that
    ''' form's cmd1 to cmd3.
    ''' </summary>
    Private Sub AddTofrmFilterList()
        Dim sFL As String
        Dim nIndex As Short
        Try
            ' Add new item to the Filter List
            sFL = CStr(lblFilterNum.Text + vbTab + Format(txt0.Text.ToString, "{0}"))
            frmFilterlist.lst.Items.Add(sFL)
            ' lst and curser point to last entry
            nIndex = CShort(frmFilterlist.lst.Items.Count - 1)
            ' Set the Value member
            If lblFilterNum.Text <> "" Then frmFilterlist.lst.ValueMember = lblFilterNum.Text
            ' Highlight the newly added item.
            frmFilterlist.lst.SelectedIndex = nIndex
            ' Make sure that Add, Edit and Reports buttons are enabled
            frmFilterlist.cmd1.Enabled = True
            frmFilterlist.cmd2.Enabled = True
            frmFilterlist.cmd3.Enabled = True

        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region " Form Controls "

    Private Sub frmFilterDef_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try

            ' Resets the cursor each time the form is activated.
            Me.Cursor = Cursors.Default

        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmFilterDef_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Escape runs the Cancel path by passing cmd0 as sender, so its name yields button
            ' number 0.
            cmd_Click(cmd0, e)
        End If
    End Sub

    ''' <summary>
    ''' The order matters: GetFieldNames fills sFieldNames before InitFields reads it; InitMasks
    ''' stores the blank mask before InitDates puts today's date into msk0; ShowData then builds the
    ''' grid and, when editing, loads the rows.
    ''' </summary>
    Private Sub frmFilterDef_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            m_nSort = 0
            bUpdate = False
            GetFieldNames()
            If globalvars.g_bLngFileOK Then ShowLabelsGL(Me)
            InitFields()
            InitOperators()
            InitMasks()
            InitDates()
            ShowData()
            If grd.RowCount > 0 Then
                ' Save starts disabled in both branches; the text-changed and combo handlers
                ' enable it later.
                cmd1.Enabled = False
                cmd3.Enabled = True
            Else
                cmd1.Enabled = False
                cmd3.Enabled = False
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region " Grid Controls "

    ''' <summary>
    ''' With m_nSort at 0 it recreates the four columns from LoadGridNames; otherwise it only clears
    ''' the rows. For an existing record it then reloads the rows through ShowRecord.
    ''' </summary>
    Public Sub ShowData()
        Dim nDataRow As Short
        Dim sName As String = String.Empty
        Dim col As System.Windows.Forms.DataGridViewTextBoxColumn = Nothing
        Try
            Me.Cursor = Cursors.WaitCursor

            If m_nSort = 0 Then
                If grd.Columns.Count > 0 Then grd.Columns.Clear()
                If grd.Rows.Count > 0 Then grd.Rows.Clear()
                ' Set the grids column names
                LoadGridNames()
                For nDataRow = 0 To UBound(arrGrdCol, 1)
                    col = New DataGridViewTextBoxColumn
                    With col
                        'Get the names from the ini files
                        sName = profile.ReadProfileString(Me.Name, "grd_col" & nDataRow, globalVarsGL.g_sGLFrmLngFile)
                        If sName = "" Then sName = arrGrdCol(nDataRow).ColumnName
                        .Name = arrGrdCol(nDataRow).ColumnDatafield
                        .HeaderText = sName
                        .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        .DefaultCellStyle.Format = arrGrdCol(nDataRow).ColumnFormat
                        .DefaultCellStyle.Alignment = arrGrdCol(nDataRow).ColumnAlignment
                        .Width = CInt(arrGrdCol(nDataRow).ColumnWidth)
                        Select Case nDataRow
                            ' Column 3 holds the internal field name, which is saved but not
                            ' shown.
                            Case 3
                                .Visible = False
                        End Select
                    End With
                    grd.Columns.Add(col)
                Next
            Else
                If grd.Rows.Count > 0 Then grd.Rows.Clear()
            End If
            If Not globalVarsGL.g_bAddRecord Then ShowRecord(0, 2)
        Catch ex As Exception
        Finally
            m_nSort = 0
            Me.Cursor = Cursors.Default
        End Try
    End Sub


    ''' <summary>
    ''' Reads the record by lblFilterNum and walks the three semicolon-terminated strings in
    ''' parallel, each with its own cursor (j, j2, j1); every pass takes the text up to the next
    ''' semicolon.
    ''' </summary>
    Private Sub ShowRecord(ByVal nWhatMove As Short, ByVal nWhatMode As Short)
        Dim n, n0 As Short
        Dim _dv As DataView = Nothing
        Dim bFind As Boolean
        Dim sFields, sOperators, sParameters As String
        Dim i As Short, i2 As Short, i1 As Short
        Dim j, j2, j1 As Short
        Dim sFieldName As String
        Dim rowContents() As String

        Dim sFL As New SortedList
        Try

            bFind = FindADORecord(0, 1, _dv, "FilterDef", "FLTNum", lblFilterNum.Text)
            If _dv.Count > 0 Then
                For n = 0 To _dv.Count - 1
                    sFields = Format(_dv.Item(0)("FLTFields").ToString, "{0}")
                    sOperators = Format(_dv.Item(0)("FLTOperators").ToString, "{0}")
                    sParameters = Format(_dv.Item(0)("FLTParameters").ToString, "{0}")
                    i = 1
                    i2 = 1
                    i1 = 1
                    j = 1
                    j2 = 1
                    j1 = 1
                    While j < F.Length(sFields)
                        i = InStr(CInt(j), sFields, ";")
                        i2 = InStr(CInt(j2), sOperators, ";")
                        i1 = InStr(CInt(j1), sParameters, ";")
                        ' Example: with sOperators "=;>=;", the first pass finds the semicolon at
                        ' 2 and takes Mid(1, 1) = "=", moving j2 to 3; the next finds 5 and takes
                        ' Mid(3, 2) = ">=".
                        sFieldName = Mid(sFields, j, (i - j))
                        ' Column 0 shows the display name that sFieldNames gives for the stored
                        ' field's index, while column 3 keeps the stored name for saving.
                        sFL.Add(0, sFieldNames(g_GLDataFunctions.GetFieldIndex(sFieldName)))
                        sFL.Add(1, Mid(sOperators, j2, (i2 - j2)))
                        sFL.Add(2, Mid(sParameters, j1, (i1 - j1)))
                        sFL.Add(3, Mid(sFields, j, (i - j)))
                        j = CShort(i + 1)
                        j2 = CShort(i2 + 1)
                        j1 = CShort(i1 + 1)
                        If bUpdate Then ' We add the changed row at the end and delete the one being altered
                        Else
                            rowContents = New String() {sFL(0).ToString, sFL(1).ToString, sFL(2).ToString, sFL(3).ToString}
                            n0 = CShort(grd.Rows.Add(rowContents))
                            ' sFL must be cleared before the next segment, because SortedList.Add
                            ' rejects a key that is already present.
                            sFL.Clear()
                        End If
                    End While
                Next n
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Defines the four columns in the order the rest of the form relies on: 0 display field, 1
    ''' operator, 2 parameter, 3 internal name. The array is reset to Nothing and then grown one
    ''' element at a time with ReDim Preserve.
    ''' </summary>
    Private Sub LoadGridNames()

        Try
            arrGrdCol = Nothing
            Dim n As Integer = 0

            ReDim Preserve arrGrdCol(n)
            arrGrdCol(n).ColumnName = "Fields"
            arrGrdCol(n).ColumnDatafield = "Fields"
            arrGrdCol(n).ColumnWidth = 100
            arrGrdCol(n).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
            n = n + 1

            ReDim Preserve arrGrdCol(n)
            arrGrdCol(n).ColumnName = "Operators"
            arrGrdCol(n).ColumnDatafield = "Operators"
            arrGrdCol(n).ColumnWidth = 100
            arrGrdCol(n).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
            n = n + 1

            ReDim Preserve arrGrdCol(n)
            arrGrdCol(n).ColumnName = "Parameters"
            arrGrdCol(n).ColumnDatafield = "Parameters"
            arrGrdCol(n).ColumnWidth = 100
            arrGrdCol(n).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
            n = n + 1

            ReDim Preserve arrGrdCol(n)
            arrGrdCol(n).ColumnName = "Fieldname"
            arrGrdCol(n).ColumnDatafield = "Fieldname"
            arrGrdCol(n).ColumnWidth = 80
            arrGrdCol(n).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region " Cntrl Inits "

    Private Sub InitDates()
        Try
            ' Shows today's date in msk0, formatted with the global date format.
            msk0.Text = Format(Date.Parse(Now().ToShortDateString), globalvars.g_sDateFormat)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub InitMasks()
        Try
            ' The empty mask text is copied to lblBlankMask so ValidateDate and ClearEntryFields
            ' can tell an untouched date from an entered one.
            msk0.Text = GetDateMask()
            lblBlankMask.Text = msk0.Text
        Catch ex As Exception
        End Try
    End Sub

    Private Sub InitOperators()
        Try
            ' The blank first item makes index 0 mean "no operator", which AddLine refuses; the
            ' other items are the literal strings stored in FLTOperators.
            cbo1.Items.Add("")
            cbo1.Items.Add("=")
            cbo1.Items.Add("<>")
            cbo1.Items.Add("<")
            cbo1.Items.Add("<=")
            cbo1.Items.Add(">")
            cbo1.Items.Add(">=")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub InitFields()
        Dim i As Short
        Dim sName As String
        Try
            ' Fills cbo0 with NUM_FIELDS names, so a combo index matches the index used by
            ' GetFieldName and by InitParameterFormat's cases.
            For i = 0 To CShort(globalVarsGL.NUM_FIELDS - 1)
                sName = sFieldNames(i)
                cbo0.Items.Add(sName)
            Next i
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region " Control Events "

    Private Sub grd_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.CellDoubleClick
        Try
            ' Double-clicking a cell edits that row the same way the Remove button does.
            RemoveLine()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row back into the entry controls and then deletes it from the grid, so
    ''' editing a line means removing it and adding it again.
    ''' </summary>
    Private Sub RemoveLine()
        Dim nIndex As Short
        Dim i As Short
        Dim sText As String
        Try
            If grd.RowCount > 0 Then
                ' Saves the row number that the user has selected in case we cancel out.
                m_nWhatRow = CShort(grd.CurrentRow.Index)
                'Move the the column values into the entry fields
                nIndex = 0
                ' Finds the matching combo item by stepping SelectedIndex up from 0 until the text
                ' equals the selected cell; each step also fires cbo_SelectedIndexChanged,
                ' enabling Save and Add.
                For i = 0 To cbo0.Items.Count
                    cbo0.SelectedIndex = CInt(nIndex)
                    If cbo0.Text = grd.SelectedCells(0).Value.ToString Then
                        Exit For
                    End If
                    nIndex = CShort(nIndex + 1)
                Next i
                nIndex = 0
                For i = 0 To cbo1.Items.Count
                    cbo1.SelectedIndex = CInt(nIndex)
                    If cbo1.Text = grd.SelectedCells(1).Value.ToString Then
                        Exit For
                    End If
                    nIndex = CShort(nIndex + 1)
                Next i
                ' Must run after cbo0 is positioned, so the right parameter control is visible
                ' before the stored text is placed into it.
                InitParameterFormat()
                sText = grd.SelectedCells(2).Value.ToString
                If txt2.Visible Then
                    txt2.Text = sText
                Else
                    If msk0.Visible Then
                        msk0.Text = sText
                    Else
                        msk1.Text = sText
                    End If
                End If
                If grd.RowCount > 0 Then
                    grd.Rows.RemoveAt(m_nWhatRow)
                Else
                    cmd0.Enabled = True
                    cmd3.Enabled = False
                End If
                ' Marks update mode so the next AddLine does not move the selection to the last
                ' row.
                bUpdate = True ' We are altering a line so we can change the order if we want
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Chooses the parameter control from the selected field index: txt2 with a length limit and
    ''' width for text fields, msk0 for date fields (2, 3, 16, 18) and msk1 for numeric fields (7,
    ''' 8, 10, 14). An index with no Case leaves the controls as the previous selection set them.
    ''' </summary>
    Private Sub InitParameterFormat()
        Try
            Select Case cbo0.SelectedIndex
                Case 12 ' Account Group Filters TINYINT
                    msk0.Visible = False
                    msk1.Visible = False
                    txt2.Visible = True
                    txt2.MaxLength = 2
                    txt2.Width = 109
                    txt2.Tag = ""

                Case 0, 9 ' Company, Master Account, GL1, GL2, GL3, GL4, Project filters CHAR(3)
                    msk0.Visible = False
                    msk1.Visible = False
                    txt2.Visible = True
                    txt2.MaxLength = 3
                    txt2.Width = 109
                    txt2.Tag = ""
                Case 4, 5, 17, 19, 20, 21 ' Account, Period, Effective Date, Due Date, Transction Date, DocumentDate filters

                    msk0.Visible = False
                    msk1.Visible = False
                    txt2.Visible = True
                    txt2.MaxLength = 10
                    txt2.Width = 209
                    txt2.Tag = ""

                Case 11 ' Vendor Filters CHAR(20)

                    msk0.Visible = False
                    msk1.Visible = False
                    txt2.Visible = True
                    txt2.MaxLength = 20
                    txt2.Width = 209
                    txt2.Tag = ""

                Case 6 ' Description Filters CHAR(30)
                    msk0.Visible = False
                    msk1.Visible = False
                    txt2.Visible = True
                    txt2.MaxLength = 30
                    txt2.Width = 250
                    txt2.Tag = ""

                Case 1, 15 ' Alphanumeric Filters CHAR(10)
                    msk0.Visible = False
                    msk1.Visible = False
                    txt2.Visible = True
                    txt2.MaxLength = 10
                    ' A non-empty Tag makes txt_KeyPress filter keystrokes for txt2; an empty Tag
                    ' turns that filtering off.
                    txt2.Tag = "5A0"
                    txt2.Width = 209

                Case 2, 3, 16, 18 ' Control, System, HDPayDate, SrvPerDate filters DATETIME
                    msk0.Visible = True
                    msk1.Visible = False
                    txt2.Visible = False
                    txt2.Tag = ""

                Case 7, 8, 10, 14 ' Debit, Credit, Percent, Quantity filters
                    msk0.Visible = False
                    msk1.Visible = True
                    txt2.Visible = False
                    txt2.Tag = 4
            End Select
            ' Cuts any existing txt2 text to the new limit; for example, switching to field 12
            ' keeps only the first two characters.
            txt2.Text = F.Left(txt2.Text, txt2.MaxLength)

        Catch
        End Try
    End Sub

    ' Select text on click ----------------------------------------------------
    Private Sub txt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.Click, txt1.Click, txt2.Click
        Dim txt As TextBox = CType(sender, TextBox)
        Try
            ' Selects all text on the first click into an empty selection; bSelect stops later
            ' clicks from reselecting until txt_Leave or msk_Leave clears it.
            If Not bSelect Then
                Dim sS As String = txt.SelectedText
                If sS.Trim.Length = 0 Then
                    txt.SelectAll()
                    bSelect = True
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ' Select all text on gotFocus ---------------------------------------------
    Private Sub txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.GotFocus, txt1.GotFocus, txt2.GotFocus
        Try
            CType(sender, TextBox).SelectAll()
        Catch ex As Exception
        End Try
    End Sub

    ' Check for keydown events ------------------------------------------------
    Private Sub txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt0.KeyDown, txt1.KeyDown, txt2.KeyDown
        Dim nIndex As Short
        Dim sCmdInit As String
        Try
            nIndex = CShort(F.GVal(sender.name))
            Select Case nIndex
                Case 1
                    ' F4 in txt1 opens the sort-order lookup, exactly as lkp_Click does.
                    If e.KeyCode = Keys.F4 Then
                        sCmdInit = "7.16.00.000"
                        If g_DataEx.AccessRight(CLng(F.GVal(CStr(globalvars.g_lUserNr))), sCmdInit, -1, 0) Then
                            ' If it is already busy then exit sub
                            If bBusy Then Exit Sub
                            ' Lets make sure the cursor is an hourglass
                            Me.Cursor = Cursors.WaitCursor
                            ' Set bBusy to true so we can control the access to the button.
                            bBusy = True
                            ' Tell the sort list form we are calling
                            frmSortlist.lblLocation.Text = CStr(1)
                            frmSortlist.lblLocation.Tag = 0
                            frmSortlist.lblMode.Tag = "1"
                            ' Show the sort list form.
                            Me.Cursor = Cursors.Default
                            ' The sort list is shown modally and disposed when it closes; focus
                            ' then returns to txt1.
                            frmSortlist.ShowDialog()
                            frmSortlist.Dispose()
                            bBusy = False
                            Me.Cursor = Cursors.Default
                            txt1.Focus()
                        End If
                    End If
            End Select

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            bBusy = False
        End Try
    End Sub

    ' Check character in keypress ---------------------------------------------
    Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt0.KeyPress, txt1.KeyPress, txt2.KeyPress
        Try
            Dim nIndex As Short = CShort(F.GVal(sender.name))

            ' Skips filtering when the box's Tag is empty or the key is a control character below
            ' Space, such as Backspace; otherwise the key becomes whatever F.EditKeyPressControl
            ' returns for that box.
            If F.Length(CType(Me.Controls.Item("txt" & nIndex), TextBox).Tag) <= 0 Or Asc(e.KeyChar) < Keys.Space Then Exit Sub
            e.KeyChar = F.EditKeyPressControl(CType(Me.Controls.Item("txt" & nIndex), TextBox), e.KeyChar)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.Leave, txt1.Leave, txt2.Leave
        Try
            bSelect = False
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.LostFocus, txt1.LostFocus, txt2.LostFocus
        Dim nIndex As Short
        Dim bRes As Boolean
        Dim _dv As DataView = Nothing
        Try
            nIndex = CShort(F.GVal(sender.name))
            Select Case nIndex
                Case 1
                    ' lbl10.Tag is set to -1 by txt_TextChanged whenever txt1 changes; on leaving
                    ' txt1, a SortDef record with SRTCode "5" fills lbl10 with its name and clears
                    ' the Tag.
                    If F.GVal(lbl10.Tag) Then
                        bRes = FindADORecord(0, 1, _dv, "SortDef", "SRTNum", F.GVal(txt1.Text))
                        If _dv.Count > 0 Then
                            If Format(_dv.Item(0)("SRTCode").ToString, "{0}") = "5" Then
                                lbl10.Text = Format(_dv.Item(0)("SRTName").ToString, "{0}")
                                lbl10.Tag = ""
                            End If
                        End If
                    End If
            End Select
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.TextChanged, txt1.TextChanged, txt2.TextChanged
        Dim nIndex As Short
        Try
            nIndex = CShort(F.GVal(sender.name))
            Select Case nIndex
                Case 0, 1
                    ' Editing the sort number clears the shown sort name and marks it for lookup
                    ' in txt_LostFocus.
                    If nIndex = 1 Then
                        lbl10.Text = ""
                        lbl10.Tag = -1
                    End If
                    ' In this single-line If, both statements after Else belong to it, so a
                    ' non-empty name or sort number enables Save and makes Enter trigger it.
                    If Controls.Item("txt" & nIndex).Text = "" Then cmd1.Enabled = False Else cmd1.Enabled = True : Me.AcceptButton = cmd1
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Button-driven version of the F4 sort-order lookup in txt_KeyDown, with the same access check
    ''' and sort-list setup.
    ''' </summary>
    Private Sub lkp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lkp0.Click
        Dim nIndex As Short
        Dim sCmdInit As String
        Try
            nIndex = CShort(F.GVal(sender.name))
            Select Case nIndex
                Case 0 ' Sort Orders lookup
                    sCmdInit = "7.16.00.000"
                    If g_DataEx.AccessRight(CLng(F.GVal(CStr(globalvars.g_lUserNr))), sCmdInit, -1, 0) Then
                        ' If it is already busy then exit sub
                        If bBusy Then Exit Sub
                        ' Lets make sure the cursor is an hourglass
                        Me.Cursor = Cursors.WaitCursor
                        ' Set bBusy to true so we can control the access to the button.
                        bBusy = True
                        ' Tell the sort list form we are calling
                        frmSortlist.lblLocation.Text = CStr(1)
                        frmSortlist.lblLocation.Tag = 0
                        frmSortlist.lblMode.Tag = "1"
                        ' Show the sort list form.
                        Me.Cursor = Cursors.Default
                        frmSortlist.ShowDialog()
                        frmSortlist.Dispose()
                        bBusy = False
                        Me.Cursor = Cursors.Default
                        txt1.Focus()
                    End If
            End Select
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            bBusy = False
        End Try
    End Sub

    Private Sub cbo0_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo0.LostFocus
        Dim nIndex As Short
        Try
            ' nIndex is never assigned and stays 0, so the parameter control is reconfigured every
            ' time cbo0 loses focus.
            If nIndex = 0 Then InitParameterFormat()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cbo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo0.SelectedIndexChanged, cbo1.SelectedIndexChanged
        Try
            ' Any change to the field or the operator enables both Save and Add.
            cmd1.Enabled = True
            cmd2.Enabled = True
        Catch ex As Exception
        End Try
    End Sub

    Private Sub msk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.Click, msk1.Click
        Dim masked As MaskedTextBox = CType(sender, MaskedTextBox)
        Try
            ' Applies the same click-to-select rule as the text boxes, sharing the bSelect flag.
            If Not bSelect Then
                Dim sS As String = masked.SelectedText
                If sS.Trim.Length = 0 Then
                    masked.SelectAll()
                    bSelect = True
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub msk_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.GotFocus, msk1.GotFocus
        Try
            CType(sender, MaskedTextBox).SelectAll()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub msk_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.Leave, msk1.Leave
        Try
            ' Clears the shared flag so the next click into a box selects its text again.
            bSelect = False
        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class
