' Shows one of several lookup tables in a grid and opens detail forms to add, edit or delete its
' records. A caller sets m_sWhat (a "cmdNNN" string) and m_nWhat (a number) before the form loads.
' On Load, SetInfo turns m_sWhat into a table, key column and database number. When m_nWhat is
' 714, ShowData1 builds text columns and LoadTable fills rows record by record; every other value
' binds the grid to a DataView that ShowData reads through CreateSQL. The context menu,
' double-click and Enter/Delete keys all route to cAdd_Click, EditMenu and DeleteMenu, which check
' an access right before acting. Both selectors must name the same table, because menus switch on
' the string while queries, titles and hidden columns switch on the number.
Imports fenmeTia
Imports ixleNia
Imports melraNo
Imports vallaTro
Imports quanoNex
Imports calsaVel
Imports zenraRo
Imports priveNor
Imports zalnoRex
Imports landeTias

''' <summary>
''' Most methods here catch and discard every exception, so a failure part way through leaves the
''' grid, menu or selection as far as it got, with no message.
''' </summary>
Public Class frmTablesList

#Region "Variables Declaration"
    ''' <summary>
    ''' Filled by SetInfo and used as the FROM target, the delete target and the record key scope
    ''' for IsItOkayToEnter and ExitOpenForms. It stays empty if m_sWhat matches no case, and
    ''' CreateSQL then produces "FROM []".
    ''' </summary>
    Private m_sTable As String = String.Empty
    ''' <summary>
    ''' Numeric selector set by the caller. It picks the column list and ORDER BY in CreateSQL, the
    ''' language-file key offset for headers, and which columns are hidden. Values not listed get
    ''' "SELECT *" with no ordering, and 0 additionally hides every column from index 5 on.
    ''' </summary>
    Public m_nWhat As Short
    ''' <summary>
    ''' String selector such as "cmd716", used by SetInfo, LoadGridNamesTables and all menu
    ''' handlers. For the query and the menus to address the same table, it has to carry the same
    ''' number as m_nWhat, for example "cmd716" with 716.
    ''' </summary>
    Public m_sWhat As String
    Private m_nMode As Short = 0
    ''' <summary>
    ''' Name of the column whose text decides whether Edit and Delete are enabled on right-click.
    ''' DeleteMenu also reads it as the key column for the 741 and 742 lists. It is Nothing if
    ''' SetInfo matched no case.
    ''' </summary>
    Private m_sKey As String
    ''' <summary>
    ''' Default view of the table read by ShowData. The grid is bound to it, so its column order is
    ''' the column order of CreateSQL's SELECT list.
    ''' </summary>
    Private m_dvTemp As DataView
    ''' <summary>
    ''' Database number passed to ExecuteDataTable and DeleteData. SetInfo sets 1 in every case, so
    ''' it stays 0 only when m_sWhat is not recognised.
    ''' </summary>
    Private m_nDB As Short
    ''' <summary>
    ''' When nonzero, ShowData1 keeps the existing columns and only clears rows before reloading.
    ''' The Finally in ShowData1 sets it back to 0, so any such setting lasts for one refresh.
    ''' </summary>
    Private m_nSort As Short

#End Region

    ''' <summary>
    ''' Builds the SELECT in three parts: a column list by m_nWhat, then FROM with the bracketed
    ''' table, then filter or ordering by m_nWhat. For example, m_nWhat 716 with m_sTable
    ''' "StandardText" gives "SELECT Nr, Description FROM [StandardText] ORDER BY Nr, Description".
    ''' </summary>
    Private Function CreateSQL() As String
        Dim bResult As Boolean
        Dim sSelect As String = String.Empty
        Dim sOrderBy As String = String.Empty
        Try

            ' ShowData configures grid column i from arrGrdCol(i), so each list here must have the
            ' same order and count as the entries LoadGridNamesTables loads for the matching
            ' m_sWhat.
            If m_nWhat = 714 Then
                sSelect = "SELECT Vatcat, Vattext "
            ElseIf m_nWhat = 715 Then
                sSelect = "SELECT VAT_ID, VATIDCalculatedFix "
            ElseIf m_nWhat = 716 Then
                sSelect = "SELECT Nr, Description "
            ElseIf m_nWhat = 717 Then
                sSelect = "SELECT GroupCode, GroupText "
            ElseIf m_nWhat = 718 Then
                sSelect = "SELECT Nr, CurExchCode, CurExchDate, CurExchGrp, CurExchRate "
            ElseIf m_nWhat = 719 Then
                sSelect = "SELECT Nr, RecDebit, RecCredit, RecText "
            ElseIf m_nWhat = 720 Then
                sSelect = "SELECT Nr, BkgDebit, BkgCredit, BkgText "
            ElseIf m_nWhat = 741 Then
                sSelect = "SELECT ATC, ATCNature, ATCTaxRate, ATCAccount, TaxTypeCode "
            ElseIf m_nWhat = 742 Then
                sSelect = "SELECT TaxTypeCode, TypeOfTax, ATC "
            Else
                sSelect = "SELECT * "
            End If

            ' The square brackets quote the table name, so names with spaces or reserved words
            ' still parse.
            sSelect = sSelect & "FROM [" & m_sTable & "]"

            ' For 715 only rows whose VATIDCalculatedFix is false are read. Database type 1 writes
            ' false as 0 and other types as False, since the two back ends spell boolean literals
            ' differently. GROUP BY over both selected columns collapses repeated VAT_ID values
            ' into one row; for example, three rows with the same VAT_ID and flag 0 show once.
            If m_nWhat = 715 Then
                Select Case g_nDatabaseType
                    Case 1
                        sSelect = sSelect & " WHERE VATIDCalculatedFix=0 group by VAT_ID, VATIDCalculatedFix ORDER BY VAT_ID"
                    Case Else
                        sSelect = sSelect & " WHERE VATIDCalculatedFix=False group by VAT_ID, VATIDCalculatedFix ORDER BY VAT_ID"

                End Select
            ElseIf m_nWhat = 716 Then
                ' The 717 and 718 branches that follow add nothing, so those lists come back in
                ' whatever order the database returns.
                sSelect = sSelect & " ORDER BY Nr, Description"
            ElseIf m_nWhat = 717 Then
            ElseIf m_nWhat = 718 Then
            ElseIf m_nWhat = 719 Then
                sSelect = sSelect & " Order BY Nr"
            ElseIf m_nWhat = 720 Then
                sSelect = sSelect & " Order BY Nr"
            ElseIf m_nWhat = 714 Then
                sSelect = sSelect & " Order BY Vatcat"
            ElseIf m_nWhat = 741 Then
                sSelect = sSelect & " Order BY ATC"
            ElseIf m_nWhat = 742 Then
                sSelect = sSelect & " Order BY TaxTypeCode"
            End If

            bResult = True

        Catch ex As Exception

        End Try

        Return sSelect

    End Function

    Public Sub ShowData()

        Dim sTemp As String = String.Empty
        Dim sSQL As String = String.Empty
        Dim sTitle As String = String.Empty
        Dim column As DataGridViewTextBoxColumn = Nothing
        Dim i As Short
        Dim iCols As Integer

        Try

            Me.Cursor = Cursors.WaitCursor
            ' Under Mono, clearing the grid while a cell that a click made current is still current
            ' throws and leaves it half cleared, and a click on the new-row placeholder leaves a
            ' pending new row that hides the last row read next. So the current cell is left
            ' first, from the placeholder when the current row is one the click added to the view,
            ' which ends the pending row.
            If grd.CurrentRow IsNot Nothing AndAlso TypeOf grd.CurrentRow.DataBoundItem Is DataRowView Then
                If CType(grd.CurrentRow.DataBoundItem, DataRowView).IsNew Then grd.CurrentCell = grd(grd.CurrentCell.ColumnIndex, grd.NewRowIndex)
            End If
            grd.CurrentCell = Nothing
            If grd.Columns.Count > 0 Then
                grd.Columns.Clear()
            End If
            If grd.Rows.Count > 0 Then
                grd.Rows.Clear()
            End If

            ' arrGrdCol has to be filled for m_sWhat before the loop below indexes it by grid
            ' column.
            LoadGridNamesTables(m_sWhat)

            sSQL = CreateSQL()
            m_dvTemp = BLLDF.ExecuteDataTable(m_nDB, sSQL).DefaultView

            ' Clearing the data source before assigning the new view makes the grid drop its old
            ' binding and generate one column per SELECT column, in CreateSQL's order.
            grd.DataSource = Nothing
            grd.DataSource = m_dvTemp

            ' The loop indexes arrGrdCol by grid column. If the view has more columns than
            ' arrGrdCol has entries, arrGrdCol(i) throws and the Catch leaves the remaining
            ' columns as generated.
            iCols = grd.Columns.Count()
            nGrdCols = UBound(arrGrdCol)
            For i = 0 To iCols - 1
                If m_nWhat = 0 And i >= 5 Then
                    grd.Columns(i).Visible = False
                Else
                    ' Each table's titles sit in their own run of "grd_col" keys in this form's
                    ' language-file section. Because + binds tighter than &, 719 with column 2
                    ' reads key "grd_col15", and 742 with column 0 reads "grd_col27".
                    If m_nWhat = 714 Then
                        sTitle = profile.ReadProfileString(Me.Name, "grd_col" & i, globalVarsGL.g_sGLFrmLngFile)
                    ElseIf m_nWhat = 715 Then
                        sTitle = profile.ReadProfileString(Me.Name, "grd_col" & i + 2, globalVarsGL.g_sGLFrmLngFile)
                    ElseIf m_nWhat = 716 Then
                        sTitle = profile.ReadProfileString(Me.Name, "grd_col" & i + 4, globalVarsGL.g_sGLFrmLngFile)
                    ElseIf m_nWhat = 717 Then
                        sTitle = profile.ReadProfileString(Me.Name, "grd_col" & i + 6, globalVarsGL.g_sGLFrmLngFile)
                    ElseIf m_nWhat = 718 Then
                        sTitle = profile.ReadProfileString(Me.Name, "grd_col" & i + 8, globalVarsGL.g_sGLFrmLngFile)
                    ElseIf m_nWhat = 719 Then
                        sTitle = profile.ReadProfileString(Me.Name, "grd_col" & i + 13, globalVarsGL.g_sGLFrmLngFile)
                    ElseIf m_nWhat = 720 Then
                        sTitle = profile.ReadProfileString(Me.Name, "grd_col" & i + 17, globalVarsGL.g_sGLFrmLngFile)
                    ElseIf m_nWhat = 741 Then
                        sTitle = profile.ReadProfileString(Me.Name, "grd_col" & i + 22, globalVarsGL.g_sGLFrmLngFile)
                    ElseIf m_nWhat = 742 Then
                        sTitle = profile.ReadProfileString(Me.Name, "grd_col" & i + 27, globalVarsGL.g_sGLFrmLngFile)
                    End If

                    ' An empty title from the language file falls back to the name stored in
                    ' arrGrdCol.
                    If sTitle = "" Then sTitle = arrGrdCol(i).ColumnName

                    ' Renaming the column to its data field lets later code address cells by field
                    ' name, as in grd("Nr", row) and Cells(m_sKey).
                    grd.Columns(i).Name = arrGrdCol(i).ColumnDatafield
                    grd.Columns(i).HeaderText = sTitle
                    grd.Columns(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    grd.Columns(i).DefaultCellStyle.Format = arrGrdCol(i).ColumnFormat
                    grd.Columns(i).DefaultCellStyle.Alignment = arrGrdCol(i).ColumnAlignment
                    ' Mono refuses a width under MinimumWidth (the hidden Nr column has 0).
                    grd.Columns(i).Width = Math.Max(arrGrdCol(i).ColumnWidth, grd.Columns(i).MinimumWidth)
                End If

                ' These columns are hidden but stay in the row: 715 hides its second column, and
                ' 716 and 718 to 720 hide Nr. DeleteMenu still reads the hidden Nr cell to find
                ' the record to delete.
                If m_nWhat = 715 Then
                    If i = 1 Then
                        grd.Columns(i).Visible = False
                    End If
                ElseIf m_nWhat = 716 Then
                    If i = 0 Then
                        grd.Columns(i).Visible = False
                    End If
                ElseIf m_nWhat = 718 Then
                    If i = 0 Then
                        grd.Columns(i).Visible = False
                    End If
                ElseIf m_nWhat = 719 Then
                    If i = 0 Then
                        grd.Columns(i).Visible = False
                    End If
                ElseIf m_nWhat = 720 Then
                    If i = 0 Then
                        grd.Columns(i).Visible = False
                    End If
                End If

            Next i

        Catch ex As Exception

        Finally
            ' Restored in Finally, so the wait cursor ends even when the read or the column setup
            ' fails.
            Me.Cursor = Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' Used for the 714 list. It builds unbound text columns with titles from keys "grd_col0"
    ''' onward (no offset), then LoadTable adds the rows. DeleteMenu reads the column named
    ''' "Vatcat", so one of these data fields has to carry that name.
    ''' </summary>
    Public Sub ShowData1()

        Dim sTemp As String = String.Empty
        Dim sSQL As String = String.Empty
        Dim sTitle As String = String.Empty
        Dim column As DataGridViewTextBoxColumn = Nothing
        Dim i As Short

        Try

            Me.Cursor = Cursors.WaitCursor
            ' As in ShowData, the current cell is left before the grid is cleared.
            grd.CurrentCell = Nothing

            ' A zero m_nSort rebuilds every column from arrGrdCol; otherwise only the rows are
            ' cleared and the existing columns are reused.
            If m_nSort = 0 Then

                If grd.Columns.Count > 0 Then
                    grd.Columns.Clear()
                End If

                If grd.Rows.Count > 0 Then
                    grd.Rows.Clear()
                End If

                LoadGridNamesTables(m_sWhat)

                ' UBound is inclusive, so one column is added per arrGrdCol entry. Unlike
                ' ShowData, the width is not raised to MinimumWidth here.
                For i = 0 To UBound(arrGrdCol)

                    column = New DataGridViewTextBoxColumn
                    With column
                        sTitle = profile.ReadProfileString(Me.Name, "grd_col" & i, globalVarsGL.g_sGLFrmLngFile)
                        If sTitle = "" Then sTitle = arrGrdCol(i).ColumnName

                        .Name = arrGrdCol(i).ColumnDatafield
                        .HeaderText = sTitle
                        .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        .DefaultCellStyle.Format = arrGrdCol(i).ColumnFormat
                        .DefaultCellStyle.Alignment = arrGrdCol(i).ColumnAlignment
                        .Width = arrGrdCol(i).ColumnWidth
                    End With
                    grd.Columns.Add(column)

                Next i

            Else
                If grd.Rows.Count > 0 Then
                    grd.Rows.Clear()
                End If
            End If

            ' LoadTable adds rows to whatever columns now exist, filling only the first two cells
            ' of each row.
            LoadTable()

        Catch ex As Exception

        Finally
            ' Resetting in Finally means the next call rebuilds columns again, even if this one
            ' failed.
            m_nSort = 0
            Me.Cursor = Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' Builds the 714 rows by hand rather than by binding. It first collects every Vatcat in
    ''' MLG004, sorts that list with NumeroAlphaSort, and then, for each value, reads the matching
    ''' records again. Each record becomes one row holding the category and a text whose choice
    ''' depends on the second rate.
    ''' </summary>
    Private Sub LoadTable()

        Dim dv As New DataView
        Dim dvvat As DataView
        Dim i As Short, j As Short, x As Short
        Dim sTemp As String
        Dim slist As New SortedList()  'Create New Sortedlist 
        Dim sText As String = String.Empty
        Dim bResult As Boolean
        Dim VatList As List(Of String)

        dvvat = New DataView

        Try

            ' This first lookup only supplies the Vatcat values. The texts are read per category
            ' further down.
            bResult = FindADORecord(0, 1, dv, "MLG004", "", "", "Vatcat", False)
            VatList = New List(Of String)()

            ' An empty table adds no rows and leaves the grid with only its columns.
            If dv.Count <> 0 Then
                For j = 0 To dv.Count - 1
                    sTemp = dv(j)("Vatcat").ToString()
                    VatList.Add(sTemp)
                Next

                ' Row order comes from VatList after this call, because the loop below reads the
                ' same list object.
                Call NumeroAlphaSort(VatList)

                ' Each value is looked up again, and every record found is added. For this reason
                ' a Vatcat that occurs twice in MLG004 is queried twice and yields two rows each
                ' time, four in all.
                For Each sTemp In VatList
                    Dim vatRate As Double
                    bResult = FindADORecord(0, 1, dvvat, "MLG004", "Vatcat", "::" & sTemp, "", False)

                    For x = 0 To dvvat.Count - 1
                        ' GetValue turns the Vatpercent2 text into a number. A nonzero second rate
                        ' selects VattextB below, and zero selects Vattext.
                        vatRate = g_DataFunctions.GetValue(dvvat(x)("Vatpercent2").ToString(), False)
                        slist.Add(0, dvvat(x)("Vatcat").ToString())

                        If vatRate <> 0 Then

                            ' A DataRowView item for an existing column is never Nothing, because
                            ' a database null comes back as DBNull. This test therefore passes for
                            ' every record, and VattextB is used whenever the second rate is
                            ' nonzero.
                            If Not dvvat(x)("Vatdate2") Is Nothing Then
                                slist.Add(1, Format(dvvat(x)("VattextB").ToString(), "{0}"))
                            End If
                        Else
                            slist.Add(1, Format(dvvat(x)("Vattext").ToString(), "{0}"))
                        End If

                        ' Keys 0 and 1 of the SortedList act as two slots for the category and the
                        ' text, in the order of the first two grid columns.
                        Dim row As String() = New String() {slist(0).ToString(), slist(1).ToString()}
                        i = CShort(grd.Rows.Add(row))
                        ' SortedList.Add throws on a key that is already present, so the list must
                        ' be emptied before the next record reuses keys 0 and 1.
                        slist.Clear()
                        vatRate = 0
                    Next x

                Next sTemp
            End If

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Ordering used for column 0 of the 714 list. Numbers sort before text, numbers compare by
    ''' value, and texts compare with String.Compare. For example, "9" against "10" returns -1, so 9
    ''' comes first where a plain string compare would put "10" first, and "A" against "5" returns
    ''' 1.
    ''' </summary>
    Private Function CompareEx(ByVal s1 As Object, ByVal s2 As Object) As Integer
        Try
            Dim s1_string As String = CStr(s1)
            Dim s2_string As String = CStr(s2)
            Dim s1_is_numeric As Boolean
            Dim s2_is_numeric As Boolean

            ' Equal values return 0 at once, without the numeric test.
            If s1 = s2 Then Return 0

            s1_is_numeric = IsNumeric(s1_string)
            s2_is_numeric = IsNumeric(s2_string)

            ' IsNumeric accepts some forms that Double.Parse rejects. In that case Parse throws
            ' and the Catch reports the pair as equal.
            If s1_is_numeric And s2_is_numeric Then
                ' Both values are numeric.
                ' Compare them numerically.
                If Double.Parse(s1) > Double.Parse(s2) Then
                    Return 1
                ElseIf Double.Parse(s1) < Double.Parse(s2) Then
                    Return -1
                Else
                    Return 0
                End If

            ElseIf s1_is_numeric And Not s2_is_numeric Then
                ' s1 is numeric but s2 is not. Numeric
                ' values come first in the sort.
                Return -1

            ElseIf Not s1_is_numeric And s2_is_numeric Then
                ' s1 is not numeric but s2 is.
                ' Numeric values come first in the sort.
                Return 1

            Else
                ' Compare them as strings.
                Return String.Compare(s1, s2)
            End If
        Catch ex As Exception
            Return 0
        End Try

    End Function
    ''' <summary>
    ''' Tells GLShown which MDI child is active and whether the clicked row has text in its first
    ''' cell. bEmpty is True when that cell is not empty. On the new-row placeholder the cell value
    ''' is Nothing, ToString throws, and GLShown is not called.
    ''' </summary>
    Private Sub grd_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.CellClick

        Dim sName As String
        Dim bEmpty As Boolean
        Try
            sName = frmMain.ActiveMdiChild.Name
            bEmpty = (grd.Item(0, grd.CurrentRow.Index).Value.ToString() <> String.Empty)

            Call GLShown(sName, bEmpty)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Opens the editor only for a row with text in its first cell. On the placeholder row the
    ''' Nothing value makes ToString throw, and the Catch ignores the double-click.
    ''' </summary>
    Private Sub grd_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.CellDoubleClick

        Try
            If grd.Item(0, grd.CurrentRow.Index).Value.ToString() <> String.Empty Then
                Call EditMenu()
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Prepares the context menu on a right-click over a cell. Add is enabled for every list except
    ''' the one for "cmd715", where Add and Delete are hidden instead. Edit and Delete are enabled
    ''' only when the clicked row's key cell (m_sKey) holds text. This handler has no Try, so a key
    ''' column missing from the grid raises out of it.
    ''' </summary>
    Private Sub grd_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grd.CellMouseDown

        Dim sTable As String
        Dim sFunction As String

        If e.Button = Windows.Forms.MouseButtons.Right Then

            sFunction = m_sWhat

            If sFunction = "cmd715" Then
                mnu0.Visible = False
                mnu2.Visible = False
            Else
                mnu0.Enabled = True
            End If

            mnu1.Enabled = False
            mnu2.Enabled = False

            If grd.RowCount <> 0 Then
                If e.RowIndex <> -1 Then

                    If Not IsNothing(grd.Rows(e.RowIndex).Cells(m_sKey).Value) Then
                        If grd.Rows(e.RowIndex).Cells(m_sKey).Value.ToString() <> String.Empty Then
                            mnu1.Enabled = True
                            mnu2.Enabled = True
                        End If
                    End If

                End If
            End If

            ' Clicks on a header (index -1) leave the selection as it is. A cell click selects the
            ' clicked row and then one of its selected cells, which becomes the cell EditMenu
            ' reads its key from.
            If e.RowIndex <> -1 And e.ColumnIndex <> -1 Then
                grd.Rows.Item(e.RowIndex).Selected = True
                sTable = m_sWhat
                If sTable = "cmd715" Then
                    grd.SelectedCells(0).Selected = True
                Else
                    grd.SelectedCells(1).Selected = True
                End If
            End If

        End If

    End Sub

    Private Sub grd_CellMouseEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.CellMouseEnter
        If e.RowIndex <> -1 And e.ColumnIndex <> -1 Then
        End If
    End Sub

    Private Sub grd_CellMouseLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.CellMouseLeave
        ' Hides the tooltip whenever the pointer leaves a cell.
        superToolTip.HideTooltip()
    End Sub

    Private Sub tmr_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmr.Tick
    End Sub

    ''' <summary>
    ''' Sets the menu for a right-click anywhere on the grid, including empty space below the rows.
    ''' For "cmd715" Edit is enabled and Add and Delete are hidden; for every other list Add is
    ''' enabled and Edit and Delete are disabled until grd_CellMouseDown finds a key.
    ''' </summary>
    Private Sub grd_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grd.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Right Then

            Select Case m_sWhat
                Case "cmd715" 'VATID
                    mnu0.Visible = False
                    mnu2.Visible = False
                    mnu1.Enabled = True
                Case Else
                    mnu0.Enabled = True
                    mnu1.Enabled = False
                    mnu2.Enabled = False
            End Select
        End If
    End Sub

    ''' <summary>
    ''' SetInfo has to run before either loader, since CreateSQL and DeleteMenu depend on m_sTable,
    ''' m_sKey and m_nDB. Labels are applied only when the language file loaded. The 714 list goes
    ''' through ShowData1 so that its unbound rows can use CompareEx for sorting.
    ''' </summary>
    Private Sub frmAddressList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Try

            If globalvars.g_bLngFileOK Then
                Call ShowLabelsGL(Me)
                Call ShowMenuLabels()
                Call ShowContextLabels()

            End If
            Call SetInfo()
            If m_nWhat <> 714 Then
                Call ShowData()
            Else
                Call ShowData1()
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The three context items take message numbers 78, 79 and 80 counted from nBase3.
    ''' </summary>
    Private Sub ShowContextLabels()

        Try
            mnu0.Text = g_Messages.ShowMessage(globalvars.nBase3 + 78)
            mnu1.Text = g_Messages.ShowMessage(globalvars.nBase3 + 79)
            mnu2.Text = g_Messages.ShowMessage(globalvars.nBase3 + 80)

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Each top-level menu item whose name starts with "mnu" gets its caption from the language
    ''' file under its own name, and keeps the designer text when the entry is empty. A name shorter
    ''' than three characters makes Substring throw, and the Catch then skips the remaining items.
    ''' </summary>
    Private Sub ShowMenuLabels()
        'Show menu
        Dim i As Integer
        Dim oControl As Object
        Dim sMnu As String

        Try
            For i = 0 To mnu.Items.Count - 1
                If mnu.Items(i).Name.Substring(0, 3) = "mnu" Then
                    oControl = mnu.Items(i)
                    sMnu = profile.ReadProfileString(Me.Name, oControl.name, globalVarsGL.g_sGLFrmLngFile)
                    If sMnu = "" Then sMnu = oControl.Text
                    oControl.Text = sMnu
                End If
            Next i

        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Maps the string selector to table, key column and database. An unknown m_sWhat changes
    ''' nothing, which leaves the table empty, the key Nothing and the database 0.
    ''' </summary>
    Private Sub SetInfo()
        Select Case m_sWhat
            Case "cmd714" 'VAT
                m_sKey = "Vatcat"
                m_sTable = "MLG004"
                m_nDB = 1
            Case "cmd715" 'VAT_ID
                m_sKey = "VAT_ID"
                m_sTable = "VAT_ID_swiss"
                m_nDB = 1
            Case "cmd716" 'StandarText
                m_sKey = "Nr"
                m_sTable = "StandardText"
                m_nDB = 1
            Case "cmd717" 'Booking Groups
                m_sKey = "GroupCode"
                m_sTable = "BookingGroups"
                m_nDB = 1
            Case "cmd718" 'Currency Rates
                m_sKey = "Nr"
                m_sTable = "MLF010"
                m_nDB = 1
            Case "cmd719" 'Recurrent
                m_sKey = "Nr"
                m_sTable = "RecurBooking"
                m_nDB = 1
            Case "cmd720" 'BookingTempl
                m_sKey = "Nr"
                m_sTable = "BookingTemplates"
                m_nDB = 1
            Case "cmd741" 'ATC
                m_sKey = "ATC"
                m_sTable = "MLGATC"
                m_nDB = 1
            Case "cmd742" 'Type of tax codes
                m_sKey = "TaxTypeCode"
                m_sTable = "MLGATCtype"
                m_nDB = 1
        End Select
    End Sub

    ''' <summary>
    ''' Lets callers outside the form start Add without a menu click.
    ''' </summary>
    Public Sub AddNewLine()
        Try

            Call cAdd_Click(Nothing, Nothing)
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Opens the detail form for a new record, with cmd_shClick 0 where EditMenu uses 1, once
    ''' AccessRight allows the access string of the current list. There is no "cmd715" branch, so
    ''' Add does nothing for that list. Each form is a default instance that is disposed after its
    ''' dialog closes, so its next use starts from a new instance.
    ''' </summary>
    Private Sub cAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu0.Click

        Dim i As Integer
        Dim sAccessString As String
        Dim sTable As String

        Try
            ' Mono gives an empty list no current row (not even the new row), so none is needed here.
            If grd.CurrentRow IsNot Nothing AndAlso grd.CurrentRow.Index > -1 Then
                i = grd.CurrentRow.Index
            End If

            sTable = m_sWhat

            If sTable = "cmd714" Then
                sAccessString = "7.80.10.000"
                If g_DataEx.AccessRight(CLng(F.GVal(globalvars.g_lUserNr.ToString())), sAccessString, -1, 0) Then
                    frmVAT.sVatCat = ""
                    frmVAT.cmd_shClick = 0
                    frmVAT.bChart = False
                    frmVAT.ShowDialog()
                    frmVAT.Dispose()
                End If
            ElseIf sTable = "cmd716" Then
                sAccessString = "7.80.11.000"
                If g_DataEx.AccessRight(CLng(F.GVal(globalvars.g_lUserNr.ToString())), sAccessString, -1, 0) Then
                    frmStandardText.cmd_shClick = 0
                    frmStandardText.ShowDialog()
                    frmStandardText.Dispose()
                End If
            ElseIf sTable = "cmd717" Then
                sAccessString = "7.80.12.000"
                If g_DataEx.AccessRight(CLng(F.GVal(globalvars.g_lUserNr.ToString())), sAccessString, -1, 0) Then
                    frmBookingGroups.cmd_shClick = 0
                    frmBookingGroups.ShowDialog()
                    frmBookingGroups.Dispose()
                End If
            ElseIf sTable = "cmd718" Then
                sAccessString = "7.80.20.000"
                If g_DataEx.AccessRight(CLng(F.GVal(globalvars.g_lUserNr.ToString())), sAccessString, -1, 0) Then
                    frmCurrRate.cmd_shClick = 0
                    frmCurrRate.ShowDialog()
                    frmCurrRate.Dispose()
                End If
            ElseIf sTable = "cmd719" Then
                sAccessString = "7.82.00.000"
                If g_DataEx.AccessRight(CLng(F.GVal(globalvars.g_lUserNr.ToString())), sAccessString, -1, 0) Then
                    frmRecurringDetails.cmd_shClick = 0
                    frmRecurringDetails.ShowDialog()
                    frmRecurringDetails.Dispose()
                End If
            ElseIf sTable = "cmd720" Then
                sAccessString = "7.82.01.000"
                If g_DataEx.AccessRight(CLng(F.GVal(globalvars.g_lUserNr.ToString())), sAccessString, -1, 0) Then
                    frmBookingTemplates.cmd_shClick = 0
                    frmBookingTemplates.ShowDialog()
                    frmBookingTemplates.Dispose()
                End If
            ElseIf sTable = "cmd741" Then
                sAccessString = "7.82.02.000"
                If g_DataEx.AccessRight(CLng(F.GVal(globalvars.g_lUserNr.ToString())), sAccessString, -1, 0) Then
                    ' The 741 and 742 lists share frmATCDetails. sWhatForm and the two panel flags
                    ' tell it which of its panels to show.
                    frmATCDetails.sWhatForm = "cmd741"
                    frmATCDetails.pnl0.Visible = True
                    frmATCDetails.pnl1.Visible = False
                    frmATCDetails.ShowDialog()
                    frmATCDetails.Dispose()
                End If
            ElseIf sTable = "cmd742" Then
                sAccessString = "7.82.02.000"
                If g_DataEx.AccessRight(CLng(F.GVal(globalvars.g_lUserNr.ToString())), sAccessString, -1, 0) Then
                    frmATCDetails.sWhatForm = "cmd742"
                    frmATCDetails.pnl0.Visible = False
                    frmATCDetails.pnl1.Visible = True
                    frmATCDetails.ShowDialog()
                    frmATCDetails.Dispose()
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub cEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu1.Click

        Call EditMenu()

    End Sub
    ''' <summary>
    ''' Opens the detail form for the current record after the access check. The row index is passed
    ''' as nRow, and the key is the value of SelectedCells(0). SelectedCells(0) is the first entry
    ''' of the grid's selected-cells collection, not necessarily column 0, so the key passed depends
    ''' on the selection set by grd_CellMouseDown or DeleteMenu. With no current row,
    ''' CurrentRow.Index throws and nothing opens.
    ''' </summary>
    Public Sub EditMenu()

        Dim i As Integer
        Dim sAccessString As String
        Dim sTable As String

        Try

            If grd.CurrentRow.Index > -1 Then
                i = grd.CurrentRow.Index
            End If

            sTable = m_sWhat

            If sTable = "cmd714" Then
                sAccessString = "7.80.10.000"
                If g_DataEx.AccessRight(CLng(F.GVal(globalvars.g_lUserNr.ToString())), sAccessString, -1, 0) Then
                    frmVAT.nRow = i
                    frmVAT.sVatCat = grd.SelectedCells(0).Value.ToString
                    frmVAT.cmd_shClick = 1
                    frmVAT.bChart = False
                    frmVAT.ShowDialog()
                    frmVAT.Dispose()
                End If
            ElseIf sTable = "cmd715" Then
                sAccessString = "7.80.21.001"
                If g_DataEx.AccessRight(CLng(F.GVal(globalvars.g_lUserNr.ToString())), sAccessString, -1, 0) Then
                    frmVATIDDetails.m_sVATID = grd.SelectedCells(0).Value.ToString
                    frmVATIDDetails.ShowDialog()
                    frmVATIDDetails.Dispose()
                End If
            ElseIf sTable = "cmd716" Then
                sAccessString = "7.80.11.000"
                If g_DataEx.AccessRight(CLng(F.GVal(globalvars.g_lUserNr.ToString())), sAccessString, -1, 0) Then
                    frmStandardText.nRow = i
                    frmStandardText.sDescription = grd.SelectedCells(0).Value.ToString
                    frmStandardText.cmd_shClick = 1
                    frmStandardText.ShowDialog()
                    frmStandardText.Dispose()
                End If
            ElseIf sTable = "cmd717" Then
                sAccessString = "7.80.12.000"
                If g_DataEx.AccessRight(CLng(F.GVal(globalvars.g_lUserNr.ToString())), sAccessString, -1, 0) Then
                    frmBookingGroups.nRow = i
                    frmBookingGroups.sGroupText = grd.SelectedCells(0).Value.ToString
                    frmBookingGroups.cmd_shClick = 1
                    frmBookingGroups.ShowDialog()
                    frmBookingGroups.Dispose()
                End If
            ElseIf sTable = "cmd718" Then
                sAccessString = "7.80.20.000"
                If g_DataEx.AccessRight(CLng(F.GVal(globalvars.g_lUserNr.ToString())), sAccessString, -1, 0) Then
                    frmCurrRate.nRow = i
                    frmCurrRate.sNr = grd.SelectedCells(0).Value.ToString
                    frmCurrRate.cmd_shClick = 1
                    frmCurrRate.ShowDialog()
                    frmCurrRate.Dispose()
                End If
            ElseIf sTable = "cmd719" Then
                sAccessString = "7.82.00.000"
                If g_DataEx.AccessRight(CLng(F.GVal(globalvars.g_lUserNr.ToString())), sAccessString, -1, 0) Then
                    frmRecurringDetails.nRow = i
                    frmRecurringDetails.sNr = grd.SelectedCells(0).Value.ToString
                    frmRecurringDetails.cmd_shClick = 1
                    ' Edit mode for this form is set on frmSingleBookingTemp's default instance
                    ' rather than on the form opened here. The 720 branch does the same.
                    frmSingleBookingTemp.sRate = "Edit"
                    frmRecurringDetails.ShowDialog()
                    frmRecurringDetails.Dispose()
                End If
            ElseIf sTable = "cmd720" Then
                sAccessString = "7.82.01.000"
                If g_DataEx.AccessRight(CLng(F.GVal(globalvars.g_lUserNr.ToString())), sAccessString, -1, 0) Then
                    frmBookingTemplates.nRow = i
                    frmBookingTemplates.sNr = grd.SelectedCells(0).Value.ToString
                    frmBookingTemplates.cmd_shClick = 1
                    frmSingleBookingTemp.sRate = "Edit"
                    frmBookingTemplates.ShowDialog()
                    frmBookingTemplates.Dispose()
                End If
            ElseIf sTable = "cmd741" Then
                sAccessString = "7.82.01.000"
                If g_DataEx.AccessRight(CLng(F.GVal(globalvars.g_lUserNr.ToString())), sAccessString, -1, 0) Then
                    frmATCDetails.sWhatForm = "cmd741"
                    frmATCDetails.nRow = i
                    frmATCDetails.sWhatStatus = "Edit"
                    frmATCDetails.sNr = grd.SelectedCells(0).Value.ToString
                    frmATCDetails.pnl0.Visible = True
                    frmATCDetails.pnl1.Visible = False
                    frmATCDetails.ShowDialog()
                    frmATCDetails.Dispose()
                End If
            ElseIf sTable = "cmd742" Then
                sAccessString = "7.82.01.000"
                If g_DataEx.AccessRight(CLng(F.GVal(globalvars.g_lUserNr.ToString())), sAccessString, -1, 0) Then
                    frmATCDetails.sWhatForm = "cmd742"
                    frmATCDetails.nRow = i
                    frmATCDetails.sWhatStatus = "Edit"
                    frmATCDetails.sNr = grd.SelectedCells(0).Value.ToString
                    frmATCDetails.pnl0.Visible = False
                    frmATCDetails.pnl1.Visible = True
                    frmATCDetails.ShowDialog()
                    frmATCDetails.Dispose()
                End If
            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Sets the toolbar state once the form is visible. Counting the new-row placeholder, a count
    ''' of 1 means no data rows and gives "NewTable". Otherwise the "cmd715" list gets "OpenTable"
    ''' and all others get "CancelTable".
    ''' </summary>
    Private Sub frmTablesList_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try
            If grd.RowCount <> 1 Then
                If m_nWhat = 715 Then
                    Call ClickFunction("OpenTable")
                Else
                    Call ClickFunction("CancelTable")
                End If
            Else
                Call ClickFunction("NewTable")
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub cDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu2.Click

        Call DeleteMenu()

    End Sub
    ''' <summary>
    ''' Deletes the current row's record after confirmation, an access check and IsItOkayToEnter.
    ''' The VAT ID list has no case here, so sNr stays empty and only the toolbar state is
    ''' refreshed.
    ''' </summary>
    Public Sub DeleteMenu()

        Dim i As Integer
        Dim sAccessString As String
        Dim sTable As String
        Dim sWhere As String = String.Empty
        Dim sNr As String = String.Empty
        Dim sWhereColumn As String = String.Empty
        Dim bIsText As Boolean
        Dim bResult As Boolean

        Dim sSQL As String = String.Empty

        Try

            ' The key is read from the current row by column name, even when that column is
            ' hidden. A new-row placeholder has a Nothing value, so ToString throws and the Catch
            ' skips the delete. The 741 and 742 lists leave bIsText False.
            Select Case m_sWhat
                Case "cmd714"
                    sNr = Trim(grd("Vatcat", grd.CurrentRow.Index).Value.ToString)
                    bIsText = False
                    sWhereColumn = "Vatcat"
                Case "cmd716"
                    sNr = Trim(grd("Nr", grd.CurrentRow.Index).Value.ToString)
                    bIsText = True
                    sWhereColumn = "Nr"
                Case "cmd717"
                    sNr = Trim(grd("GroupCode", grd.CurrentRow.Index).Value.ToString)
                    bIsText = False
                    sWhereColumn = "GroupCode"
                Case "cmd718"
                    sNr = Trim(grd("Nr", grd.CurrentRow.Index).Value.ToString)
                    bIsText = True
                    sWhereColumn = "Nr"
                Case "cmd719"
                    sNr = Trim(grd("Nr", grd.CurrentRow.Index).Value.ToString)
                    bIsText = True
                    sWhereColumn = "Nr"
                Case "cmd720"
                    sNr = Trim(grd("Nr", grd.CurrentRow.Index).Value.ToString)
                    bIsText = True
                    sWhereColumn = "Nr"
                Case "cmd741", "cmd742"
                    sNr = Trim(grd(m_sKey, grd.CurrentRow.Index).Value.ToString)
                    sWhereColumn = m_sKey
            End Select

            ' An empty key skips the confirmation and falls through to the toolbar update and the
            ' Finally.
            If sNr <> "" Then


                ' vbDefaultButton2 makes No the default, so pressing Enter does not confirm a
                ' delete.
                If MsgBox(g_Messages.ShowMessage(6), _
                vbDefaultButton2 + vbYesNo, Me.Text) = vbYes Then

                    sTable = m_sWhat

                    If sTable = "cmd714" Then
                        sAccessString = "7.80.10.000"
                        If g_DataEx.AccessRight(CLng(F.GVal(globalvars.g_lUserNr.ToString())), sAccessString, 0, 0) Then
                            bResult = True
                        End If
                    ElseIf sTable = "cmd716" Then
                        sAccessString = "7.80.11.000"
                        If g_DataEx.AccessRight(CLng(F.GVal(globalvars.g_lUserNr.ToString())), sAccessString, 0, 0) Then
                            bResult = True
                        End If
                    ElseIf sTable = "cmd717" Then
                        sAccessString = "7.80.12.000"
                        If g_DataEx.AccessRight(CLng(F.GVal(globalvars.g_lUserNr.ToString())), sAccessString, 0, 0) Then
                            bResult = True
                        End If
                    ElseIf sTable = "cmd718" Then
                        sAccessString = "7.80.20.000"
                        If g_DataEx.AccessRight(CLng(F.GVal(globalvars.g_lUserNr.ToString())), sAccessString, 0, 0) Then
                            bResult = True
                        End If
                    ElseIf sTable = "cmd719" Then
                        sAccessString = "7.82.00.000"
                        If g_DataEx.AccessRight(CLng(F.GVal(globalvars.g_lUserNr.ToString())), sAccessString, 0, 0) Then
                            bResult = True
                        End If
                    ElseIf sTable = "cmd720" Then
                        sAccessString = "7.82.01.000"
                        If g_DataEx.AccessRight(CLng(F.GVal(globalvars.g_lUserNr.ToString())), sAccessString, 0, 0) Then
                            bResult = True
                        End If
                    ElseIf sTable = "cmd741" Or sTable = "cmd742" Then
                        bResult = g_DataEx.AccessRight(CLng(F.GVal(globalvars.g_lUserNr.ToString())), "7.82.02.000", 0, 0)
                    End If
                    ' bResult is True only when the access check for the current list passed. A
                    ' list with no branch above leaves it False and deletes nothing.
                    If bResult Then

                        If g_DataEx.IsItOkayToEnter(m_sTable, sNr, bMango) Then

                            ' arrWhere is reset to a single condition on the key column before
                            ' DeleteData uses it.
                            arrWhere = Nothing
                            i = 0
                            ReDim arrWhere(i)

                            arrWhere(i).Name = sWhereColumn

                            ' When bIsText is True the key goes in unquoted, as a number.
                            ' Otherwise it is quoted with apostrophes doubled, so a key O'Neil
                            ' becomes " = 'O''Neil'".
                            If bIsText Then
                                arrWhere(i).Value = " = " & sNr
                            Else
                                arrWhere(i).Value = " = '" & sNr.Replace("'", "''") & "'"
                            End If

                            BLLDF.DeleteData(m_nDB, m_sTable, arrWhere)

                            ' After removing the row, the selection is restored so that Edit and
                            ' Delete still have a target. Tables 716 and 718 to 720 select cell 1
                            ' because their column 0 is hidden. A bound list is read again, as
                            ' Mono's grid adds rows to the view when a bound row is removed.
                            If m_nWhat = 714 Then grd.Rows.Remove(grd.CurrentRow) Else ShowData()
                            If grd.Rows.Count = 1 Then
                                grd.Rows(0).Selected = True
                                If m_nWhat = 716 Or m_nWhat = 718 Or m_nWhat = 719 Or m_nWhat = 720 Then
                                    grd.SelectedCells(1).Selected = True
                                Else
                                    grd.SelectedCells(0).Selected = True
                                End If
                            Else
                                grd.ClearSelection()
                                grd.Rows(grd.CurrentRow.Index).Selected = True
                                If m_nWhat = 716 Or m_nWhat = 718 Or m_nWhat = 719 Or m_nWhat = 720 Then
                                    grd.SelectedCells(1).Selected = True
                                Else
                                    grd.SelectedCells(0).Selected = True
                                End If
                            End If
                            ' After a row is deleted from the "cmd719" list, its inactive
                            ' RecurBookStanding rows and its BookingTempSingle rows with FormNo 1
                            ' are removed as well. Database type 0 uses the "DELETE table.* FROM"
                            ' form and True, and the other types use plain DELETE FROM and 1. With
                            ' key 12 and type 1, the first statement ends "WHERE
                            ' ((RecurBookStanding.RecurNr) = 12) AND
                            ' ((RecurBookStanding.BkgInactive = 1))".
                            If m_sWhat = "cmd719" Then
                                If g_nDatabaseType = 0 Then
                                    sSQL = "DELETE RecurBookStanding.* FROM RecurBookStanding "
                                    sSQL = sSQL & "WHERE ((RecurBookStanding.RecurNr) = " & sNr & ")"
                                    sSQL = sSQL & " AND ((RecurBookStanding.BkgInactive = True)) "
                                Else
                                    sSQL = "DELETE FROM RecurBookStanding "
                                    sSQL = sSQL & "WHERE ((RecurBookStanding.RecurNr) = " & sNr & ")"
                                    sSQL = sSQL & " AND ((RecurBookStanding.BkgInactive = 1)) "
                                End If
                                BLLDF.ExecuteSQL(1, sSQL)

                                Dim nFormNo As Short = 1
                                If g_nDatabaseType = 0 Then
                                    sSQL = "DELETE BookingTempSingle.* FROM BookingTempSingle "
                                    sSQL = sSQL & "WHERE ((BookingTempSingle.BookNr) = " & sNr & ")"
                                    sSQL = sSQL & " AND ((BookingTempSingle.FormNo = " & nFormNo & ")) "
                                Else
                                    sSQL = "DELETE FROM BookingTempSingle "
                                    sSQL = sSQL & "WHERE ((BookingTempSingle.BookNr) = " & sNr & ")"
                                    sSQL = sSQL & " AND ((BookingTempSingle.FormNo = " & nFormNo & ")) "
                                End If
                                BLLDF.ExecuteSQL(1, sSQL)

                            ElseIf m_sWhat = "cmd720" Then
                                ' Rows deleted from the "cmd720" list remove their
                                ' BookingTempSingle lines with FormNo 0, which keeps them apart
                                ' from the "cmd719" lines that use FormNo 1.
                                Dim nFormNo As Short = 0
                                If g_nDatabaseType = 0 Then
                                    sSQL = "DELETE BookingTempSingle.* FROM BookingTempSingle "
                                    sSQL = sSQL & "WHERE ((BookingTempSingle.BookNr) = " & sNr & ")"
                                    sSQL = sSQL & " AND ((BookingTempSingle.FormNo = " & nFormNo & ")) "
                                Else
                                    sSQL = "DELETE FROM BookingTempSingle "
                                    sSQL = sSQL & "WHERE ((BookingTempSingle.BookNr) = " & sNr & ")"
                                    sSQL = sSQL & " AND ((BookingTempSingle.FormNo = " & nFormNo & ")) "
                                End If
                                BLLDF.ExecuteSQL(1, sSQL)
                            End If

                            bResult = g_DataEx.ExitOpenForms(m_sTable, sNr, "")

                        End If
                    End If
                End If
            End If
            ' The toolbar state follows the row count left after the delete, using the same rule
            ' as frmTablesList_Shown apart from the "cmd715" case.
            If grd.RowCount <> 1 Then
                Call ClickFunction("CancelTable")
            Else
                Call ClickFunction("NewTable")
            End If
        Catch ex As Exception
        Finally
            ' The Finally runs on every path, including a cancelled or refused delete and an empty
            ' key.
            bResult = g_DataEx.ExitOpenForms(m_sTable, sNr, "")
        End Try

    End Sub

    ''' <summary>
    ''' Delete removes the current record. Enter opens the editor when the first cell has text and
    ''' Add otherwise. Convert.ToString turns a Nothing value into an empty string, so on the
    ''' placeholder row Enter reaches Add, where a double-click does nothing. The queued Up
    ''' keystroke is processed after this handler and moves the current cell back up one row.
    ''' </summary>
    Private Sub grd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grd.KeyDown

        If e.KeyCode = Keys.Delete Then
            Call DeleteMenu()
        ElseIf e.KeyCode = Keys.Enter Then
            If Convert.ToString(grd.Item(0, grd.CurrentRow.Index).Value) <> String.Empty Then
                Call EditMenu()
            Else
                Call cAdd_Click(Nothing, Nothing)
            End If
            SendKeys.Send("{UP}")
        End If

    End Sub

    ''' <summary>
    ''' The grid raises SortCompare only while it is unbound, so this handler only affects the 714
    ''' list built by ShowData1. Its first column sorts with CompareEx, and every other column keeps
    ''' the grid's default ordering.
    ''' </summary>
    Private Sub grd_SortCompare(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewSortCompareEventArgs) Handles grd.SortCompare

        Try

            If m_nWhat = 714 Then
                If e.Column.Index = 0 Then
                    e.SortResult = CompareEx(e.CellValue1.ToString, e.CellValue2.ToString)
                    e.Handled = True
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Reapplies header titles to the visible columns, using the same key offsets as ShowData.
    ''' Unlike ShowData, there is no fallback to arrGrdCol names, so an empty language entry gives
    ''' an empty header. Hidden columns keep the headers they already have.
    ''' </summary>
    Public Sub ShowGridLabels()

        Dim colGrd As DataGridViewColumn
        Dim strName As String = String.Empty
        Dim nColIndex As Short

        Try
            For Each colGrd In grd.Columns
                If colGrd.Visible Then
                    nColIndex = colGrd.Index
                    If m_nWhat = 714 Then
                        strName = profile.ReadProfileString(Me.Name, "grd_col" & nColIndex, globalVarsGL.g_sGLFrmLngFile)
                    ElseIf m_nWhat = 715 Then
                        strName = profile.ReadProfileString(Me.Name, "grd_col" & nColIndex + 2, globalVarsGL.g_sGLFrmLngFile)
                    ElseIf m_nWhat = 716 Then
                        strName = profile.ReadProfileString(Me.Name, "grd_col" & nColIndex + 4, globalVarsGL.g_sGLFrmLngFile)
                    ElseIf m_nWhat = 717 Then
                        strName = profile.ReadProfileString(Me.Name, "grd_col" & nColIndex + 6, globalVarsGL.g_sGLFrmLngFile)
                    ElseIf m_nWhat = 718 Then
                        strName = profile.ReadProfileString(Me.Name, "grd_col" & nColIndex + 8, globalVarsGL.g_sGLFrmLngFile)
                    ElseIf m_nWhat = 719 Then
                        strName = profile.ReadProfileString(Me.Name, "grd_col" & nColIndex + 13, globalVarsGL.g_sGLFrmLngFile)
                    ElseIf m_nWhat = 720 Then
                        strName = profile.ReadProfileString(Me.Name, "grd_col" & nColIndex + 17, globalVarsGL.g_sGLFrmLngFile)
                    ElseIf m_nWhat = 741 Then
                        strName = profile.ReadProfileString(Me.Name, "grd_col" & nColIndex + 22, globalVarsGL.g_sGLFrmLngFile)
                    ElseIf m_nWhat = 742 Then
                        strName = profile.ReadProfileString(Me.Name, "grd_col" & nColIndex + 27, globalVarsGL.g_sGLFrmLngFile)
                    End If

                    colGrd.HeaderText = strName
                End If
            Next colGrd

        Catch ex As Exception

        End Try
    End Sub
End Class
