' Edits one sort definition: a name plus an ordered list of fields, each sorted ascending or
' descending, shown as rows of a four-column grid. On load the form fills the field list, builds
' the grid columns and, unless a new record is being added, reads the record whose number is in
' lblSortNum and splits its semicolon-separated SRTFields and SRTOrder strings into rows. Users
' add rows from the list and option buttons, remove the current row, and save, which joins grid
' columns 2 and 3 back into those two strings. Saving inserts or updates depending on
' globalVarsGL.g_bAddRecord2, then appends the entry to frmSortlist's list and closes the form.
' Option Compare Text makes the string comparisons here ignore case.
Option Compare Text
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports DevComponents.DotNetBar
Imports System.Collections.Generic
Imports System.Data
Imports System.Data.SqlClient

Public Class frmSortDef
    ''' <summary>
    ''' bBusy is set while cmd_Click runs, so a second click arriving before it finishes returns at
    ''' once.
    ''' </summary>
    Private bBusy, bInitList As Boolean
    Private nTabStops() As Long
    Dim nWhatRow As Integer ' Which row is selected to be removed
    ''' <summary>
    ''' Set by RemoveLine and cleared by the next AddLine; in the shown code both branches that test
    ''' it add the same row.
    ''' </summary>
    Dim bUpdate As Boolean
    Dim sGridNames() As String
    Dim nGridWidth() As Integer
    Dim nGridAlign() As Integer

    ''' <summary>
    ''' Zero makes ShowData rebuild the grid columns; any other value only clears the rows. ShowData
    ''' resets it to zero in its Finally block.
    ''' </summary>
    Private m_nSort As Short

    ''' <summary>
    ''' Table used by SaveRecord and CreateSoftDef; ShowRecord and cmd_Click declare local constants
    ''' of the same value that hide this field.
    ''' </summary>
    Dim dv_sTable As String = "SortDef"

    Private Sub frmSortDef_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try
            Me.Cursor = Cursors.Default
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmSortDef_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' cmd_Click picks its branch from the sender's name, so passing cmd0 runs the close
        ' branch.
        If e.KeyCode = Keys.Escape Then cmd_Click(cmd0, e)
    End Sub

    Private Sub frmSortDef_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Order matters: field names must exist before InitFields fills the list, and the list
            ' must have items before SelectedIndex is set to 0. The Remove button starts enabled
            ' only if loading produced rows.
            bUpdate = False
            GetFieldNames()
            If globalvars.g_bLngFileOK = True Then ShowLabelsGL(Me)
            InitFields()
            ShowData()
            lst.SelectedIndex = 0
            If grd.RowCount > 0 Then
                cmd3.Enabled = True
            Else
                cmd3.Enabled = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Sub ShowData()
        Dim nIndex As Short
        Dim SRTColumn As DataGridViewTextBoxColumn = Nothing
        Dim sTempHeader As String = String.Empty
        Try
            Me.Cursor = Cursors.WaitCursor

            If m_nSort = 0 Then

                ' Clear grd rows and columns
                If grd.Columns.Count > 0 Then grd.Columns.Clear()
                If grd.Rows.Count > 0 Then grd.Rows.Clear()
                LoadGridNames()

                For nIndex = 0 To UBound(arrGrdCol)

                    ' Grid Column Name
                    SRTColumn = New DataGridViewTextBoxColumn

                    With SRTColumn
                        ' The header comes from the language profile under the form name and
                        ' "grd_col" plus the index, falling back to the built-in column name when
                        ' the entry is empty.
                        sTempHeader = profile.ReadProfileString(Me.Name, "grd_col" & nIndex, globalVarsGL.g_sGLFrmLngFile)
                        If sTempHeader = "" Then sTempHeader = arrGrdCol(nIndex).ColumnName
                        ' Columns are named Fields, Sort, Fieldnames and Sortnames; SaveRecord
                        ' reads them by position, so columns 2 and 3 must stay the stored field
                        ' and order names.
                        .Name = arrGrdCol(nIndex).ColumnDatafield
                        .HeaderText = sTempHeader
                        .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        .DefaultCellStyle.Format = arrGrdCol(nIndex).ColumnFormat
                        .DefaultCellStyle.Alignment = arrGrdCol(nIndex).ColumnAlignment
                        .Width = arrGrdCol(nIndex).ColumnWidth
                        Select Case nIndex
                            Case 3
                        End Select
                    End With

                    grd.Columns.Add(SRTColumn)
                Next nIndex
            Else
                If grd.Rows.Count > 0 Then grd.Rows.Clear()
            End If

            ' Stored rows are read only when editing an existing record; a new record starts with
            ' an empty grid.
            If Not globalVarsGL.g_bAddRecord2 Then ShowRecord(0, 2)

        Catch ex As Exception
        Finally
            m_nSort = 0
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds arrGrdCol with four columns in a fixed order: field description, displayed order
    ''' caption, stored field name and stored order name, with widths 100, 100, 100 and 80.
    ''' </summary>
    Private Sub LoadGridNames()
        Try
            arrGrdCol = Nothing
            Dim nIndex As Integer = 0
            ReDim Preserve arrGrdCol(nIndex)
            arrGrdCol(nIndex).ColumnName = "Fields"
            arrGrdCol(nIndex).ColumnDatafield = "Fields"
            arrGrdCol(nIndex).ColumnWidth = 100
            arrGrdCol(nIndex).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
            nIndex += 1
            ReDim Preserve arrGrdCol(nIndex)
            arrGrdCol(nIndex).ColumnName = "Sort"
            arrGrdCol(nIndex).ColumnDatafield = "Sort"
            arrGrdCol(nIndex).ColumnWidth = 100
            arrGrdCol(nIndex).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
            nIndex += 1
            ReDim Preserve arrGrdCol(nIndex)
            arrGrdCol(nIndex).ColumnName = "Fieldnames"
            arrGrdCol(nIndex).ColumnDatafield = "Fieldnames"
            arrGrdCol(nIndex).ColumnWidth = 100
            arrGrdCol(nIndex).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
            nIndex += 1
            ReDim Preserve arrGrdCol(nIndex)
            arrGrdCol(nIndex).ColumnName = "Sortnames"
            arrGrdCol(nIndex).ColumnDatafield = "Sortnames"
            arrGrdCol(nIndex).ColumnWidth = 80
            arrGrdCol(nIndex).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

        Catch ex As Exception
        End Try
    End Sub


    Private Sub ShowRecord(ByVal nWhatMove As Short, ByVal nWhatMode As Short)

        Const dv_sTable As String = "SortDef"
        Dim dv As DataView = Nothing
        Dim nRow As Short
        Dim nCurItemPos As Short
        Dim nCurOrderPos As Short

        Dim nLastItemPos As Short
        Dim nLastOrderPos As Short

        Dim sTempList As String
        Dim sTempList2 As String
        Dim sTempList3 As String

        ' Keys 0 to 3 map to grid columns. The list is cleared after each row, because
        ' SortedList.Add throws on a key that is already present.
        Dim hTempList As SortedList = New SortedList

        Dim bReturn As Boolean

        Try
            ' If no row comes back, reading dv(0) throws and the catch ends loading with whatever
            ' rows were already added.
            bReturn = FindADORecord(0, 1, dv, dv_sTable, "SRTNum", lblSortNum.Text, "", False)
            sTempList = Format(dv(0).Item("SRTFields").ToString(), "{0}")
            sTempList2 = Format(dv(0).Item("SRTOrder").ToString(), "{0}")

            nCurItemPos = 1
            nCurOrderPos = 1
            nLastItemPos = 1
            nLastOrderPos = 1

            ' Each field and order string must end in a semicolon, with one order per field. For
            ' SRTFields "A;B;": positions 1 then 3 give tokens "A" and "B", the position moves to
            ' 5, and 5 < 4 ends the loop.
            Do While nLastItemPos < CType(F.Length(sTempList), Double)
                nCurItemPos = InStr(nLastItemPos, sTempList, ";", CompareMethod.Text)
                nCurOrderPos = InStr(nLastOrderPos, sTempList2, ";", CompareMethod.Text)
                sTempList3 = Mid(sTempList, nLastItemPos, nCurItemPos - nLastItemPos)
                ' Column 0 shows the description found by looking the stored field name's index up
                ' in sFieldNames.
                hTempList.Add(0, sFieldNames(g_GLDataFunctions.GetFieldIndex(sTempList3)))

                sTempList3 = Mid(sTempList2, nLastOrderPos, nCurOrderPos - nLastOrderPos)
                ' Column 1 shows the caption of opt0 or opt1, chosen by mapping the stored order
                ' name through GetSortorderIndex.
                hTempList.Add(1, F.StripULine(CType(Me.Controls("opt" & GetSortorderIndex(sTempList3)), RadioButton).Text))

                ' Columns 2 and 3 keep the raw stored tokens so that SaveRecord can write them
                ' back unchanged.
                hTempList.Add(2, Mid(sTempList, nLastItemPos, nCurItemPos - nLastItemPos))
                hTempList.Add(3, Mid(sTempList2, nLastOrderPos, nCurOrderPos - nLastOrderPos))
                nLastItemPos = nCurItemPos + 1
                nLastOrderPos = nCurOrderPos + 1
                If bUpdate Then
                    Dim strarray4 As String() = {hTempList.Item(0).ToString(), hTempList.Item(1).ToString(), hTempList.Item(2).ToString(), hTempList.Item(3).ToString()}
                    nRow = grd.Rows.Add(strarray4)
                    hTempList.Clear()
                Else
                    Dim strarray5 As String() = {hTempList.Item(0).ToString(), hTempList.Item(1).ToString(), hTempList.Item(2).ToString(), hTempList.Item(3).ToString()}
                    nRow = grd.Rows.Add(strarray5)
                    hTempList.Clear()
                End If
            Loop
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Maps a stored order name to an option button number, ignoring case. Any other string leaves
    ''' the Select without a Return, so the function yields 0 and opt0 is used.
    ''' </summary>
    Private Function GetSortorderIndex(ByVal sTemp1 As String) As Short
        Try

            Select Case sTemp1
                Case "Ascending"
                    Return 0
                Case "Descending"
                    Return 1
            End Select
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Fills the list so that list position n holds sFieldNames(n); AddLine relies on this when it
    ''' passes lst.SelectedIndex to GetFieldName.
    ''' </summary>
    Private Sub InitFields()
        Dim nIndex As Short
        Dim sTemp As String

        Try
            For nIndex = 0 To globalVarsGL.NUM_FIELDS - 1
                sTemp = sFieldNames(nIndex)
                lst.Items.Add(sTemp)
            Next nIndex
        Catch ex As Exception
        End Try
    End Sub

    Private Sub lst_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst.DoubleClick
        Try
            AddLine()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Appends one row built from the selected field and the checked option button, without
    ''' checking for duplicates. It then enables Save and Remove and makes Save the Enter-key
    ''' button.
    ''' </summary>
    Private Sub AddLine()
        Dim nWhatRow As Short
        Dim hTempList As SortedList = New SortedList
        Try

            hTempList.Add(0, lst.Text) ' The field's description
            ' Add the order of sort
            If opt0.Checked Then
                hTempList.Add(1, F.StripULine(opt0.Text))
            Else
                hTempList.Add(1, F.StripULine(opt1.Text))
            End If
            ' The stored field name is looked up by list position, while the description in column
            ' 0 is the list text itself.
            hTempList.Add(2, g_GLDataFunctions.GetFieldName(lst.SelectedIndex))
            ' Column 3 gets "Ascending" or "Descending", which GetSortorderIndex turns back into
            ' an option number when the record is reloaded.
            hTempList.Add(3, GetSortName())

            If bUpdate Then
                Dim strarray As String() = {hTempList.Item(0).ToString(), hTempList.Item(1).ToString(), hTempList.Item(2).ToString(), hTempList.Item(3).ToString()}
                nWhatRow = grd.Rows.Add(strarray)
                hTempList.Clear()
                bUpdate = False
            Else
                Dim strarray2 As String() = {hTempList.Item(0).ToString(), hTempList.Item(1).ToString(), hTempList.Item(2).ToString(), hTempList.Item(3).ToString()}
                nWhatRow = grd.Rows.Add(strarray2)
                hTempList.Clear()
            End If

            cmd1.Enabled = True
            cmd3.Enabled = True

            Me.AcceptButton = cmd1
        Catch ex As Exception
        End Try
    End Sub

    Private Function GetSortName() As String

        Dim sTempHold As String
        sTempHold = String.Empty

        Try
            If opt0.Checked Then
                sTempHold = "Ascending"
            Else
                sTempHold = "Descending"
            End If

        Catch ex As Exception
        End Try

        Return sTempHold

    End Function

    ''' <summary>
    ''' Dispatches on the number F.GVal yields from the sending button's name: 0 closes, 1 saves, 2
    ''' adds a row, 3 removes a row.
    ''' </summary>
    Private Sub cmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd0.Click, cmd1.Click, cmd2.Click, cmd3.Click

        Const dv_sTable As String = "SortDef"
        Dim dv As DataView = Nothing

        Dim sFunctionId As String
        Dim nRow As Short
        Dim bReturn As Boolean

        Try
            If bBusy Then Exit Sub
            ' The flag and cursor are reset on both the normal path and the catch path, so a
            ' failure does not leave later clicks ignored.
            bBusy = True
            Me.Cursor = Cursors.WaitCursor

            Select Case CShort(F.GVal(sender.name))
                Case 0
                    ' When closing an existing record, the stored name is read back into txt0
                    ' before the list entry is added, so frmSortlist shows the saved name rather
                    ' than an unsaved edit.
                    If Not globalVarsGL.g_bAddRecord2 Then

                        If F.Length(lblSortNum.Text) > 0 Then

                            bReturn = FindADORecord(0, 1, dv, dv_sTable, "SRTNum", lblSortNum.Text, "", False)

                            txt0.Text = dv(0).Item("SRTName")

                            AddTofrmSortList()

                        End If

                    End If
                    Me.Close()

                Case 1
                    sFunctionId = "7.16.01.000"
                    ' Saving runs only if the current user holds the access right for this
                    ' function id, and only if ValidateData passes.
                    If g_DataEx.AccessRight(CType(F.GVal(globalvars.g_lUserNr.ToString), Int64), sFunctionId, 0, 0) Then

                        ' Check To see if there is anything in the sort list
                        If ValidateData() Then
                            SaveRecord()
                        End If

                    End If
                Case 2
                    AddLine()

                Case 3
                    RemoveLine()
                    ' After a removal, the Remove button stays enabled only while rows remain.
                    If grd.RowCount > 0 Then
                        cmd3.Enabled = True
                    Else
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

    Private Sub RemoveLine()
        Try
            ' When no row is current, CurrentRow is Nothing and reading Index throws; the catch
            ' then leaves the grid and buttons as they were.
            nWhatRow = grd.CurrentRow.Index
            If grd.RowCount > 0 Then
                grd.Rows().RemoveAt(nWhatRow)
            Else
                cmd0.Enabled = True
            End If
            bUpdate = True
            cmd1.Enabled = True
            Me.AcceptButton = cmd1

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Joins columns 2 and 3 of every row into semicolon-terminated strings. For example, rows
    ''' (Name, Ascending) and (Date, Descending) give "Name;Date;" and "Ascending;Descending;", the
    ''' form ShowRecord parses.
    ''' </summary>
    Private Sub SaveRecord()
        Dim dv As DataView

        Dim sFieldList As String = String.Empty
        Dim nIndex As Short
        Dim sFieldOrder As String = String.Empty

        Dim sf As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

        Dim sSQL As String

        dv = Nothing
        sSQL = String.Empty

        Try
            nIndex = 0
            Do While nIndex < grd.RowCount
                sFieldList = sFieldList & grd.Item(2, nIndex).Value.ToString & ";"
                sFieldOrder = sFieldOrder & grd.Item(3, nIndex).Value.ToString & ";"
                If nIndex = grd.RowCount - 1 Then Exit Do
                nIndex += 1
            Loop

            sf.SetSQLFields("SRTName", Trim(txt0.Text), 1)
            sf.SetSQLFields("SRTFields", sFieldList, 1)
            sf.SetSQLFields("SRTOrder", sFieldOrder, 1)
            sf.SetSQLFields("SRTCode", "5", 1)
            ' A new record is inserted, then the table is read back newest number first; the
            ' SRTNum of row 0 goes into lblSortNum, which AddTofrmSortList then shows.
            If globalVarsGL.g_bAddRecord2 Then

                arrField = sf.GetSQLFields
                BLLDF.AddData(1, arrField, dv_sTable)
                sSQL = CreateSoftDef()
                dv = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                lblSortNum.Text = dv(0).Item("SRTNum").ToString()

            Else

                arrField = sf.GetSQLFields
                arrWhere = Nothing

                Dim nLen As Short = 0

                ' The update is limited to the row whose SRTNum equals the label text, passed as a
                ' quoted comparison string.
                ReDim Preserve arrWhere(nLen)
                arrWhere(nLen).Name = "SRTNum"
                arrWhere(nLen).Value = "='" & lblSortNum.Text & "'"
                BLLDF.UpdateData(1, arrField, dv_sTable, arrWhere)

            End If
            ' Both the insert path and the update path end by adding the entry to frmSortlist and
            ' closing this form.
            AddTofrmSortList()
            Me.Close()

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Builds a query returning every sort definition with the highest SRTNum first; SaveRecord
    ''' takes row 0 of the result as the record it just inserted.
    ''' </summary>
    Private Function CreateSoftDef() As String
        Dim sTempSQL As String = Nothing
        Try
            sTempSQL = "SELECT * "
            sTempSQL = sTempSQL & "FROM [" & dv_sTable & "] "
            sTempSQL = sTempSQL & "ORDER BY [" & dv_sTable & "].[SRTNum] DESC"
        Catch ex As Exception
        End Try
        Return sTempSQL
    End Function


    Private Function ValidateData() As Boolean
        Try
            ' An early Exit Function returns the Boolean default False, and so does the catch, so
            ' only passing both checks gives True.
            If Not Me.ValidateText Then Exit Function
            If Not Me.ValidateSort Then Exit Function
            Return True
        Catch ex As Exception
        End Try
    End Function

    Private Function ValidateSort() As Boolean
        Try
            Try
                ' With no selected cell, SelectedCells(0) throws; the inner catch leaves
                ' ValidateSort False, so the warning is shown.
                ValidateSort = (grd.SelectedCells(0).Value.ToString <> "")
            Catch ex As Exception
            End Try
            If Not ValidateSort Then
                Beep()
                MsgBox(g_Messages.ShowMessage(354), MsgBoxStyle.Exclamation, "")
                lst.Focus()
            End If
            Return ValidateSort
        Catch ex As Exception
        End Try
    End Function

    Private Function ValidateText() As Boolean
        Try
            ' A name of only spaces counts as empty.
            ValidateText = Not Trim(txt0.Text) = ""
            If Not ValidateText Then
                Beep()
                MsgBox(g_Messages.ShowMessage(308), MsgBoxStyle.Exclamation, "")
                txt0.Focus()
            End If
            Return ValidateText
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Adds a "number&lt;Tab&gt;name" line to frmSortlist, selects that new last item and enables
    ''' its three buttons.
    ''' </summary>
    Private Sub AddTofrmSortList()
        Try
            Dim sTDataToAdd As String
            Dim nIndex As Short
            sTDataToAdd = lblSortNum.Text & vbTab & Format(txt0.Text.ToString(), "{0}")
            frmSortlist.lst.Items.Add(sTDataToAdd)
            nIndex = frmSortlist.lst.Items.Count - 1
            If lblSortNum.Text <> "" Then
                frmSortlist.lst.ValueMember = lblSortNum.Text
            End If
            frmSortlist.lst.SelectedIndex = nIndex
            frmSortlist.cmd1.Enabled = True
            frmSortlist.cmd2.Enabled = True
            frmSortlist.cmd3.Enabled = True
        Catch ex As Exception
        End Try
    End Sub

#Region "Textbox Settings"


    Private Sub txt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.Click
        Dim txtTmp As System.Windows.Forms.TextBox = sender
        Dim sTempValue As String
        Try
            ' bSelect makes only the first click after entering the box select all text, and only
            ' when nothing is already selected; txt_Leave clears it again.
            If Not bSelect Then
                sTempValue = txtTmp.SelectedText
                If sTempValue.Trim().Length = 0 Then
                    txtTmp.SelectAll()
                    bSelect = True
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.GotFocus
        Try
            CType(sender, TextBox).SelectAll()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.Leave
        Try
            bSelect = False
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txt_TextChanged(eventSender As Object, eventArgs As EventArgs) Handles txt0.TextChanged
        Try
            ' Save is enabled only while a name is present and becomes the Enter-key button once
            ' text is typed.
            If txt0.Text <> "" Then
                cmd1.Enabled = True
                Me.AcceptButton = cmd1
            Else
                cmd1.Enabled = False
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region


End Class
