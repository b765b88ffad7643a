''' <summary>
''' Lists the records of the "Currency Formats" table in a two-column grid, each row showing the
''' record's Nr beside a sample number such as 1,000.00 built from that record's separators, digit
''' count and show flags. An editor panel below the grid appears when the form grows from HEIGHT_1
''' to HEIGHT_2, and the user adds, edits or deletes records there. ShowData, which Load does not
''' call, builds the columns and fills the rows through LoadTable and FormatData. The buttons, grid
''' keys and double-clicks dispatch to AddEditCurr, SaveProc, CancelAddEdit, DelCurr, SelectData or
''' CloseForm, and SaveProc runs ValidRecord, SaveData and AfterSave in that order. The fields bMode
''' and bNoNeed and the Tags of lbl0 and lbl1 carry editor state between these steps, and a
''' lblSource value above zero turns the form into a pick list with editing switched off.
''' </summary>
Public Class frmCurrFormats

    ''' <summary>
    ''' Nr of the record to highlight when FormatData appends rows; SelectData overwrites it with
    ''' the picked row's Nr before passing it to frmCurrencies.
    ''' </summary>
    Public sSelectedCode As String   'Currency Code
    Dim m_dvTemp As DataView
    Public m_sTable As String
    Public m_nDB As Short
    Public m_sWhat As String
    '-- Variables for Loading and Saving records 
    Dim bNoNeed As Boolean
    ''' <summary>
    ''' Editor mode set by AddEditCurr, 0 for add and 1 for edit. Elsewhere it is tested as a
    ''' Boolean, so any nonzero value counts as edit. Inside FormatData a parameter with the same
    ''' name hides this field.
    ''' </summary>
    Dim bMode As Integer
    ''' <summary>
    ''' Key of the record last chosen for edit or delete, taken as text from the grid's first
    ''' column.
    ''' </summary>
    Dim sRecord As String
    Dim bIniform As Boolean
    Dim bFlag As Boolean
    ''' <summary>
    ''' Re-entrancy guard for cmd0_Click: while one button action runs, further clicks are ignored.
    ''' </summary>
    Dim bBusy As Boolean
    '-- Variables for Form (Screen) size
    Const HEIGHT_1 As Integer = 327 'Without the 2nd group
    ''' <summary>
    ''' Expanded height that AddEditCurr sets to show the editor panel below the grid.
    ''' </summary>
    Const HEIGHT_2 As Integer = 475

    ''' <summary>
    ''' Rebuilds the shared arrGrdCol array with the two columns ShowData creates: the record number
    ''' bound to Nr and the sample text under CurrencyFormat. Erase empties the array first, and
    ''' each ReDim Preserve grows it by one slot while keeping earlier entries, so the final upper
    ''' bound is 1.
    ''' </summary>
    Private Sub LoadGridNames1()
        '----------------------------------------------------------------------------
        ' Proc: LoadGridNames1
        ' Reason: Load the grid headings and column data to arrays
        ' Used for the Currency Formats
        '----------------------------------------------------------------------------
        Try
            Erase arrGrdCol
            Dim nCol As Integer

            nCol = 0
            ReDim Preserve arrGrdCol(nCol)
            arrGrdCol(nCol).ColumnName = "Currency Nr"
            arrGrdCol(nCol).ColumnDatafield = "Nr"
            arrGrdCol(nCol).ColumnWidth = 100
            arrGrdCol(nCol).ColumnAlignment = 16

            nCol = nCol + 1
            ReDim Preserve arrGrdCol(nCol)
            arrGrdCol(nCol).ColumnName = "Currency Format"
            arrGrdCol(nCol).ColumnDatafield = "CurrencyFormat"
            arrGrdCol(nCol).ColumnWidth = 220
            arrGrdCol(nCol).ColumnAlignment = 16

        Catch exc As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills arrGrdCol with a column layout chosen by m_sTable, using the same grow-by-one pattern
    ''' as LoadGridNames1. A table name that matches no Case leaves the array erased, and "Currency
    ''' Formats" is not among the cases.
    ''' </summary>
    Private Sub LoadGridNames()
        '----------------------------------------------------------------------------
        ' Proc: LoadGridNames
        ' Reason: Load the grid headings and column data to arrays
        '----------------------------------------------------------------------------
        Try
            Erase arrGrdCol

            Dim nCol As Integer
            ' Each Case builds its columns from index 0 upward. Names listed together share one
            ' layout; for example, CRM_Employee and FilterDef both get Code and Name.
            Select Case m_sTable
                Case "MLOBJ01"
                    nCol = 0
                    ReDim Preserve arrGrdCol(nCol)
                    arrGrdCol(nCol).ColumnName = "Nr"
                    arrGrdCol(nCol).ColumnDatafield = "Nr"
                    arrGrdCol(nCol).ColumnWidth = 75
                    arrGrdCol(nCol).ColumnAlignment = 16
                    nCol = nCol + 1
                    ReDim Preserve arrGrdCol(nCol)
                    arrGrdCol(nCol).ColumnName = "Name"
                    arrGrdCol(nCol).ColumnDatafield = "Objname"
                    arrGrdCol(nCol).ColumnWidth = 200
                    arrGrdCol(nCol).ColumnAlignment = 16
                    nCol = nCol + 1
                    ReDim Preserve arrGrdCol(nCol)
                    arrGrdCol(nCol).ColumnName = "Description"
                    arrGrdCol(nCol).ColumnDatafield = "Objdescription"
                    arrGrdCol(nCol).ColumnWidth = 200
                    arrGrdCol(nCol).ColumnAlignment = 16
                    nCol = nCol + 1
                    ReDim Preserve arrGrdCol(nCol)
                    arrGrdCol(nCol).ColumnName = "Text 1"
                    arrGrdCol(nCol).ColumnDatafield = "Objtext1"
                    arrGrdCol(nCol).ColumnWidth = 200
                    arrGrdCol(nCol).ColumnAlignment = 16
                    nCol = nCol + 1
                    ReDim Preserve arrGrdCol(nCol)
                    arrGrdCol(nCol).ColumnName = "Text 2"
                    arrGrdCol(nCol).ColumnDatafield = "Objtext2"
                    arrGrdCol(nCol).ColumnWidth = 200
                    arrGrdCol(nCol).ColumnAlignment = 16
                    nCol = nCol + 1
                    ReDim Preserve arrGrdCol(nCol)
                    arrGrdCol(nCol).ColumnName = "Text 3"
                    arrGrdCol(nCol).ColumnDatafield = "Objtext3"
                    arrGrdCol(nCol).ColumnWidth = 200
                    arrGrdCol(nCol).ColumnAlignment = 16

                Case "TechnicalPersonS"
                    nCol = 0
                    ReDim Preserve arrGrdCol(nCol)
                    arrGrdCol(nCol).ColumnName = "Code"
                    arrGrdCol(nCol).ColumnDatafield = "Code"
                    arrGrdCol(nCol).ColumnWidth = 120
                    arrGrdCol(nCol).ColumnAlignment = 16
                    nCol = nCol + 1
                    ReDim Preserve arrGrdCol(nCol)
                    arrGrdCol(nCol).ColumnName = "Name"
                    arrGrdCol(nCol).ColumnDatafield = "Name"
                    arrGrdCol(nCol).ColumnWidth = 320
                    arrGrdCol(nCol).ColumnAlignment = 16

                Case "Performance TypeS"
                    nCol = 0
                    ReDim Preserve arrGrdCol(nCol)
                    arrGrdCol(nCol).ColumnName = "Code"
                    arrGrdCol(nCol).ColumnDatafield = "Code"
                    arrGrdCol(nCol).ColumnWidth = 120
                    arrGrdCol(nCol).ColumnAlignment = 16
                    nCol = nCol + 1
                    ReDim Preserve arrGrdCol(nCol)
                    arrGrdCol(nCol).ColumnName = "Description"
                    arrGrdCol(nCol).ColumnDatafield = "Description"
                    arrGrdCol(nCol).ColumnWidth = 320
                    arrGrdCol(nCol).ColumnAlignment = 16

                Case "MLO002"
                    nCol = 0
                    ReDim Preserve arrGrdCol(nCol)
                    arrGrdCol(nCol).ColumnName = "OrderNr"
                    arrGrdCol(nCol).ColumnDatafield = "Orhnum"
                    arrGrdCol(nCol).ColumnWidth = 440
                    arrGrdCol(nCol).ColumnAlignment = 16

                Case "CRM_Employee", "FilterDef"
                    nCol = 0
                    ReDim Preserve arrGrdCol(nCol)
                    arrGrdCol(nCol).ColumnName = "Code"
                    arrGrdCol(nCol).ColumnDatafield = "Code"
                    arrGrdCol(nCol).ColumnWidth = 120
                    arrGrdCol(nCol).ColumnAlignment = 16
                    nCol = nCol + 1
                    ReDim Preserve arrGrdCol(nCol)
                    arrGrdCol(nCol).ColumnName = "Name"
                    arrGrdCol(nCol).ColumnDatafield = "Name"
                    arrGrdCol(nCol).ColumnWidth = 320
                    arrGrdCol(nCol).ColumnAlignment = 16

                Case "Activity Codes"
                    nCol = 0
                    ReDim Preserve arrGrdCol(nCol)
                    arrGrdCol(nCol).ColumnName = "Code"
                    arrGrdCol(nCol).ColumnDatafield = "Nr"
                    arrGrdCol(nCol).ColumnWidth = 120
                    arrGrdCol(nCol).ColumnAlignment = 16
                    nCol = nCol + 1
                    ReDim Preserve arrGrdCol(nCol)
                    arrGrdCol(nCol).ColumnName = "Description"
                    arrGrdCol(nCol).ColumnDatafield = "Description"
                    arrGrdCol(nCol).ColumnWidth = 320
                    arrGrdCol(nCol).ColumnAlignment = 16

                Case "CRM_Activity", "CRM_TableA", "CRM_TableB", "CRM_TableC", "CRM_TableD", "CRM_TableE", "CRM_TableF"
                    nCol = 0
                    ReDim Preserve arrGrdCol(nCol)
                    arrGrdCol(nCol).ColumnName = "Code"
                    arrGrdCol(nCol).ColumnDatafield = "Code"
                    arrGrdCol(nCol).ColumnWidth = 120
                    arrGrdCol(nCol).ColumnAlignment = 16
                    nCol = nCol + 1
                    ReDim Preserve arrGrdCol(nCol)
                    arrGrdCol(nCol).ColumnName = "Text"
                    arrGrdCol(nCol).ColumnDatafield = "Text"
                    arrGrdCol(nCol).ColumnWidth = 320
                    arrGrdCol(nCol).ColumnAlignment = 16

                Case "MLA003"
                    nCol = 0
                    ReDim Preserve arrGrdCol(nCol)
                    arrGrdCol(nCol).ColumnName = "Nr"
                    arrGrdCol(nCol).ColumnDatafield = "Agrnum"
                    arrGrdCol(nCol).ColumnWidth = 120
                    arrGrdCol(nCol).ColumnAlignment = 16
                    nCol = nCol + 1
                    ReDim Preserve arrGrdCol(nCol)
                    arrGrdCol(nCol).ColumnName = "Group Name"
                    arrGrdCol(nCol).ColumnDatafield = "Agrname"
                    arrGrdCol(nCol).ColumnWidth = 320
                    arrGrdCol(nCol).ColumnAlignment = 16
            End Select

        Catch exc As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Builds a select of the Currency and Text columns. For the fixed table it yields SELECT
    ''' [Currency Formats].[Currency], [Currency Formats].[Text] FROM [Currency Formats].
    ''' </summary>
    Private Function CreateSQL() As String
        '----------------------------------------------------------------------------
        ' Funct: CreateSQL
        ' Reason: Produce the SQL Statement to load the grid
        ' Inputs: none
        ' Returns: The SQL String
        '----------------------------------------------------------------------------
        Dim sSQL As String = String.Empty

        Try
            sSQL = "SELECT "
            Dim nCol As Integer, nMax As Integer
            ' Sets the form-wide m_sTable as a side effect, so any later branch on m_sTable sees
            ' "Currency Formats".
            m_sTable = "Currency Formats"

            sSQL += "[" & m_sTable & "].[Currency], "
            sSQL += "[" & m_sTable & "].[Text] "

            sSQL += "FROM [" & m_sTable & "]"

        Catch exc As Exception

        End Try

        Return sSQL
    End Function

    ''' <summary>
    ''' Reads every Currency Formats record ordered by Nr and appends one grid row per record
    ''' through FormatData, so the grid rows follow ascending Nr. An empty table leaves the grid
    ''' without rows, and so does a query failure, because the Catch swallows it.
    ''' </summary>
    Private Sub LoadTable()
        '-----------------------------------------------------------------------------
        ' Proc: LoadTable
        ' Reason: Load the grid with record data
        '-----------------------------------------------------------------------------
        Try
            Dim dv As DataView
            Dim nID As Long, nIDs As Long
            Dim nRow As Integer
            Dim sSQL As String, sData As String

            dv = New DataView

            ' Database type 0 gets the table-qualified star and other types get a plain SELECT *;
            ' both are sorted by Nr.
            If g_nDatabaseType = 0 Then
                sSQL = "SELECT [Currency Formats].* FROM [Currency Formats] "
            Else
                sSQL = "SELECT * FROM [Currency Formats] "
            End If
            sSQL = sSQL & "ORDER BY [Nr]"


            dv = BLLDF.ExecuteDataTable(0, sSQL).DefaultView

            If dv.Count > 0 Then
                For nRow = 0 To dv.Count - 1
                    nID = F.GVal(dv.Item(nRow).Item("Nr").ToString)
                    ' Append mode (False): FormatData adds the row and highlights it if its Nr
                    ' equals sSelectedCode.
                    sData = FormatData(dv, nRow, False)
                Next
            End If

        Catch exc As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Turns one DataView row into a two-cell grid row, the record's Nr and the number 1000 written
    ''' with that record's own separators, and returns the sample text. With bMode False the row is
    ''' appended; with bMode True the row at nWhatRow is replaced in place, which AfterSave uses
    ''' after an edit. A missing field or a flag that cannot convert raises inside the Try, so the
    ''' grid is left untouched and sID keeps its initial value.
    ''' </summary>
    Private Function FormatData(ByVal dvWhat As DataView, ByVal nWhat As Integer, ByVal bMode As Boolean, Optional ByVal nWhatRow As Integer = -1) As String
        '----------------------------------------------------------------------------
        '-- Funct: FormatData
        '-- Reason: Go through a recordset that holds all required fields for the grid
        '--         and format these fields (if necessary) to the user format definitions.
        '--         Then add to the grid
        '-- Inputs:
        '--         According to MODE value format data to a grid row record
        '--           data to the grid.
        '----------------------------------------------------------------------------
        Dim sData As String = String.Empty
        Dim sSep As String
        Dim sTh As String
        Dim sSeparators() As String
        Dim sPres As String = String.Empty
        Dim sTemp As String = String.Empty
        Dim nLen As Integer
        Dim bThous As Boolean
        Dim bDecimals As Boolean
        Dim cValue As Double
        Dim nField As Integer
        Dim nRow As Integer
        Dim nStartPos As Integer
        Dim sResult As String
        Dim sID As String = String.Empty
        Dim sTh_Sep As String
        Dim sDec_Sep As String
        Dim dPres As Integer
        Dim arrSepList As SortedList = New SortedList()

        Try
            ' The separators, digit count and both show flags are all read before any grid change,
            ' so CBool failing on a DBNull flag ends the method with the grid unchanged.
            sTh_Sep = Format((dvWhat.Item(nWhat).Item("Thousands Separator").ToString), "")
            sDec_Sep = Format((dvWhat.Item(nWhat).Item("Decimal Separator").ToString), "")
            dPres = Val(Format((dvWhat.Item(nWhat).Item("Decimal Digits").ToString), ""))
            bThous = CBool(dvWhat.Item(nWhat).Item("Show Thousands"))
            bDecimals = CBool(dvWhat.Item(nWhat).Item("Show Decimals"))
            sID = Format((dvWhat.Item(nWhat).Item("Nr").ToString), "")

            ' Key 0 holds the Nr for the first cell. sID is then reused for the sample text, which
            ' becomes key 1.
            arrSepList.Add(0, sID)
            ' Example: with Show Thousands on and separator "," the sample starts as "1,000". With
            ' the flag off or an empty separator it starts as "1000".
            If bThous And (sTh_Sep <> "") Then
                sID = "1" + sTh_Sep + "000"
            Else
                sID = "1000"
            End If

            ' Decimals are added only when the digit count is positive, Show Decimals is on and a
            ' decimal separator exists. With "." and 2 digits, "1,000" becomes "1,000.00"; a count
            ' of zero or less adds nothing.
            If (dPres > 0) Then
                If bDecimals And (sDec_Sep <> "") Then
                    For idx As Integer = 1 To dPres
                        sTemp = sTemp + "0"
                    Next
                    sID = sID + sDec_Sep + sTemp
                End If
            End If

            arrSepList.Add(1, sID)
            ' Items are fetched by the keys 0 and 1, which gives the cell order Nr, then sample.
            sSeparators = {arrSepList.Item(0).ToString, arrSepList.Item(1).ToString}
            ' Replace mode: the old row is removed, the new values are inserted at the same index,
            ' and the sample cell is selected so the edited row stays highlighted.
            If bMode Then
                grd.Rows.RemoveAt(nWhatRow)
                If nWhatRow >= 0 Then
                    grd.Rows.Insert(nWhatRow, sSeparators)
                Else
                    grd.Rows.Insert(nWhatRow, sSeparators)
                End If
                grd.Rows(nWhatRow).Selected = True
                grd.Rows(nWhatRow).Cells(1).Selected = True
            Else
                ' Append mode: Rows.Add returns the new row's index, which is used to preselect
                ' the row whose Nr matches sSelectedCode.
                nRow = grd.Rows.Add(sSeparators)
                If (dvWhat.Item(nWhat).Item("Nr").ToString) = sSelectedCode Then
                    grd.Rows(nRow).Selected = True
                    grd.Rows(nRow).Cells(1).Selected = True
                End If
            End If

        Catch exc As Exception
        End Try

        ' Returns the sample text, for example 1,000.00, not the Nr.
        FormatData = sID
    End Function

    ''' <summary>
    ''' Public entry that rebuilds the grid from scratch. It clears the columns and rows, takes the
    ''' two-column layout from LoadGridNames1, creates one text column per entry and then fills the
    ''' rows through LoadTable. Calling it again discards the earlier rows, so it also works as a
    ''' full refresh.
    ''' </summary>
    Public Sub ShowData()
        '----------------------------------------------------------------------------
        ' Proc: ShowData
        ' Reason: Set grid and load the data
        ' Inputs: none
        '----------------------------------------------------------------------------
        Dim sLabel As String = String.Empty
        Dim tmpColumn As DataGridViewTextBoxColumn = Nothing

        Try
            '-- Clear the grid's contents
            If grd.Columns.Count > 0 Then grd.Columns.Clear()
            If grd.Rows.Count > 0 Then grd.Rows.Clear()

            '-- Find the grid's columns and rows
            '-- NOTE: arrGrdCol holds the grid's columns datas.
            LoadGridNames1()

            ' nMax equals nMaxObj - 1, so every pass of the loop takes the branch that creates a
            ' column.
            Dim nMaxObj As Integer = UBound(arrGrdCol) + 1
            Dim nMax As Short = UBound(arrGrdCol)
            Dim nCol As Integer

            For nCol = 0 To nMaxObj - 1
                '-- Dynamically create grid's columns
                If nCol <= nMax Then
                    sLabel = ""
                    ' An empty m_sTable falls back to "Currency Formats". That Case reads no
                    ' label, so the headers come from arrGrdCol's ColumnName. The other cases read
                    ' a header through profile.ReadProfileString from globalvars.g_sFrmLngFile,
                    ' under the form's name and a key such as grd1_col0, and an empty result falls
                    ' back to ColumnName.
                    If m_sTable = "" Then m_sTable = "Currency Formats"
                    Select Case m_sTable
                        Case "Currency Formats"
                        Case "MLG004"
                            sLabel = profile.ReadProfileString(Me.Name, "grd0_col" & nCol, globalvars.g_sFrmLngFile)
                        Case "Conditions"
                            sLabel = profile.ReadProfileString(Me.Name, "grd1_col" & nCol, globalvars.g_sFrmLngFile)
                        Case "Currencies"
                            sLabel = profile.ReadProfileString(Me.Name, "grd2_col" & nCol, globalvars.g_sFrmLngFile)
                        Case "Salesmen", "Boni", "ABC Codes 2"
                    End Select
                    If sLabel = "" Then sLabel = arrGrdCol(nCol).ColumnName

                    tmpColumn = New DataGridViewTextBoxColumn()

                    With tmpColumn
                        ' The column Name is the data field (Nr or CurrencyFormat).
                        ' ColumnAlignment 16 converts to DataGridViewContentAlignment.MiddleLeft.
                        .Name = arrGrdCol(nCol).ColumnDatafield
                        .HeaderText = sLabel
                        .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        .DefaultCellStyle.Format = arrGrdCol(nCol).ColumnFormat
                        .DefaultCellStyle.Alignment = arrGrdCol(nCol).ColumnAlignment
                        .Width = arrGrdCol(nCol).ColumnWidth
                    End With

                    grd.Columns.Add(tmpColumn)
                Else
                    grd.Columns(nCol).Visible = False
                End If
            Next

            '-- Load grid with data
            LoadTable()

        Catch exc As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Closes the form the same way in lookup mode and in maintenance mode.
    ''' </summary>
    Private Sub CloseForm()
        Try
            If F.GVal(lblSource.Text) = 0 Then
                Me.Close()

            Else
                Me.Close()
            End If

        Catch exc As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Pick-list action. It takes the Nr from the first cell of the current row, stores it in
    ''' sSelectedCode, writes it to frmCurrencies.txt4 when lblSource is 1 and closes the form;
    ''' other lblSource values close the form without writing. It acts only while m_sTable is
    ''' "Currency Formats". With no selected row, SelectedRows(0) throws and the Catch leaves the
    ''' form open with nothing chosen.
    ''' </summary>
    Private Sub SelectData()
        '---------------------------------------------------------------------------
        ' Proc: SelectData
        ' Reason: Make a selection from the form
        '---------------------------------------------------------------------------
        Dim nIDCol As Integer
        Dim sFieldCode As String
        Dim nLookupid As Long
        Try
            nIDCol = grd.SelectedRows(0).Index

            Select Case m_sTable
                Case "Currency Formats"
                    sSelectedCode = CStr(grd.Item(0, grd.CurrentRow.Index).Value)
                    sFieldCode = F.GVal(lblSource.Text)
                    Select Case sFieldCode
                        Case 1
                            frmCurrencies.txt4.Text = sSelectedCode
                    End Select
                    Call CloseForm()

            End Select
        Catch exc As Exception

        End Try
    End Sub

    ''' <summary>
    ''' A double-click on a cell goes through cmd0_Click, so the bBusy guard applies. In maintenance
    ''' mode (lblSource 0) it acts like cmd3, which edits; in lookup mode it acts like cmd1, which
    ''' selects.
    ''' </summary>
    Private Sub grd_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grd.CellMouseDoubleClick
        Try
            If Val(lblSource.Text) = 0 Then
                Call cmd0_Click(cmd3, Nothing)

            Else
                Call cmd0_Click(cmd1, Nothing)
            End If

        Catch exc As Exception

        End Try
    End Sub

    Private Sub grd_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.DoubleClick
        Try

        Catch exc As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Enter picks the row when cmd1 is visible. Otherwise it opens the editor, on the current
    ''' row's Nr if the grid has rows or blank for an add. Setting e.Handled stops the grid's own
    ''' Enter handling, which would move to the next row. Delete works only when lblSource is not
    ''' above zero. These calls bypass cmd0_Click, so bBusy is not checked here.
    ''' </summary>
    Private Sub grd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grd.KeyDown
        Dim nValue As Integer
        Dim nLocLocation As Integer

        Try
            '-- Set the default state of KeyDown processing when unhandled
            e.Handled = False

            '-- Perform action for key pressed accordingly
            Select Case (e.KeyCode)
                Case Keys.Enter
                    If cmd1.Visible = True Then
                        Call SelectData()

                    Else
                        If grd.RowCount > 0 Then
                            ' Val of a non-numeric first cell gives 0, and that 0 is what goes
                            ' into sRecord.
                            nValue = Val(grd.Item(0, grd.CurrentRow.Index).Value.ToString)
                            sRecord = nValue
                            Call AddEditCurr(1)

                        Else
                            Call AddEditCurr(0)
                        End If

                    End If
                    e.Handled = True

                Case (Keys.Delete)
                    If Not (Val(lblSource.Text) > 0) Then Call DelCurr()

            End Select

        Catch exc As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Escape cancels the open editor when the form is at HEIGHT_2 and otherwise closes the form,
    ''' so two presses back out of an edit and then out of the form.
    ''' </summary>
    Private Sub frmCurrFormats_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        '----------------------------------------------------------------------------
        ' Proc: frmCurrFormats_KeyDown
        ' Reason: Summarised handling of the form's keyboard interface
        '----------------------------------------------------------------------------
        Try
            Select Case e.KeyCode
                Case Keys.Escape
                    If Me.Height = HEIGHT_2 Then
                        Call CancelAddEdit()

                    Else
                        Call CloseForm()
                    End If
            End Select

        Catch exc As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sets the table name and the collapsed height, then applies the static captions with
    ''' ShowLabels. The grid is not filled here; rows appear only once ShowData is called.
    ''' </summary>
    Private Sub frmLookupAP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            bIniform = True
            m_sTable = "Currency Formats"

            Me.Height = HEIGHT_1
            bIniform = False

            Call ShowLabels(Me)   'Static

        Catch exc As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Puts focus on the grid so arrow keys and Enter work at once, and makes cmd1 the default
    ''' button. SetButtons later reassigns AcceptButton as the rows and the mode change.
    ''' </summary>
    Private Sub frmLookupAP_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try
            grd.Focus()
            Me.AcceptButton = cmd1

        Catch exc As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Checks the editor fields in order and returns True only if all of them pass. Each failure
    ''' beeps, shows a message, moves focus to the offending box and exits with the Boolean default
    ''' False; a caught exception also gives False. Decimal digits are checked only for being
    ''' non-blank, not for range.
    ''' </summary>
    Private Function ValidRecord() As Boolean
        '----------------------------------------------------------------------------
        ' Funct: ValidRecord
        ' Reason: Check for entry validation
        '----------------------------------------------------------------------------
        Dim sMessage As String
        Dim nModule As Integer

        Try
            If Trim(txt1.Text) = "" Then
                sMessage = "Please enter a valid Decimal separator."
                Beep()
                MsgBox(sMessage, MsgBoxStyle.Information, DirectCast(globalvars, ixleNia.innVersions).g_sAppTitle)
                txt1.Focus()
                Exit Function
            End If

            ' The comparison uses trimmed text, so "." in both boxes fails. lbl1.Tag, set by
            ' txt0_TextChanged, tells which separator box was typed in last, and focus returns
            ' there: Tag 1 means txt0, anything else means txt1.
            If Trim(txt0.Text) = Trim(txt1.Text) Then
                sMessage = "The Decimal separator cannot be the same as the Thousands separator."
                Beep()
                MsgBox(sMessage, MsgBoxStyle.Information, DirectCast(globalvars, ixleNia.innVersions).g_sAppTitle)
                If F.GVal(lbl1.Tag) = 1 Or F.GVal(lbl1.Tag) = "1" Then
                    nModule = 0
                Else
                    nModule = 1
                End If
                Select Case nModule
                    Case 0
                        txt0.Focus()
                    Case 1
                        txt1.Focus()
                End Select
                Exit Function
            End If

            If Trim(txt2.Text) = "" Then
                sMessage = "Please enter a valid number of Decimal digits."
                Beep()
                MsgBox(sMessage, MsgBoxStyle.Information, DirectCast(globalvars, ixleNia.innVersions).g_sAppTitle)
                txt2.Focus()
                Exit Function
            End If

            '------------------------------------------------------------------------
            ValidRecord = True

        Catch exc As Exception

        End Try
    End Function

    ''' <summary>
    ''' Writes the editor fields to Currency Formats and returns True once the add or update call
    ''' returns. In edit mode the key comes from lbl0.Tag and the record is looked up first; if it
    ''' has vanished, the data is inserted instead of updated. Add mode always inserts. A caught
    ''' exception gives False, so SaveProc skips the grid refresh.
    ''' </summary>
    Private Function SaveData() As Boolean
        '-- Funct: SaveData
        '-- Reason: Performs validation against new record(ON add),also saves data forreal 
        Dim bAdd As Boolean, bUpdate As Boolean
        Dim dvTemp As DataView, bFound As Boolean
        Dim n As Integer
        Dim nRound As Integer, cValue As Boolean
        Dim bCheck1 As Boolean
        Dim cVal As Boolean
        Dim sSQL As String = String.Empty
        Dim utfWhere As CreateutField = Nothing

        Try

            ' Rounding is the index of the checked option button, 0 to 3. If none is checked,
            ' nRound stays 0.
            If opt0.Checked = True Then
                nRound = 0
            ElseIf opt1.Checked = True Then
                nRound = 1
            ElseIf opt2.Checked = True Then
                nRound = 2
            ElseIf opt3.Checked = True Then
                nRound = 3
            End If

            ' In this method sSQL holds the edited record's Nr, not a statement.
            If bMode Then
                sSQL = Trim(lbl0.Tag)

                dvTemp = New DataView
                bFound = FindADORecord(0, 0, dvTemp, "Currency Formats", "Nr", F.GVal(lbl0.Tag), "", False)

                If Not bFound Then bAdd = True Else bUpdate = True

            Else
                bAdd = True

            End If

            ' arrWhere is built even when adding, where only UpdateData would read it. It targets
            ' the single record whose Nr equals the key; for key 12 the entry is Name "Nr" with
            ' Value " = 12".
            utfWhere = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
            Erase arrWhere
            n = 0
            ReDim Preserve arrWhere(n)
            arrWhere(n).Name = "Nr"
            arrWhere(n).Value = " = " & F.GVal(sSQL) & ""

            ' Insert stamps only the Entered fields and update stamps only the Updated fields,
            ' each with APP_SIGN and today's date. Nr is not set, so on insert its value comes
            ' from the database, and AfterSave reads it back as the highest Nr.
            If bAdd Then
                utfWhere.SetSQLFields("Entered By", DirectCast(globalvarsAdm, AdmFunctions.AdmGlobalConstants).APP_SIGN, 1)
                utfWhere.SetSQLFields("Date Entered", CStr(Today), 2)
            End If
            If bUpdate Then
                utfWhere.SetSQLFields("Updated By", DirectCast(globalvarsAdm, AdmFunctions.AdmGlobalConstants).APP_SIGN, 1)
                utfWhere.SetSQLFields("Date Updated", CStr(Today), 2)
            End If

            ' The trailing number passed to SetSQLFields is 1 for the separators and signatures, 2
            ' for the dates, 0 for the digit count and rounding, and 3 for the two show flags.
            utfWhere.SetSQLFields("Thousands Separator", Trim(txt0.Text), 1)
            utfWhere.SetSQLFields("Decimal Separator", Trim(txt1.Text), 1)
            utfWhere.SetSQLFields("Decimal Digits", F.GVal(txt2.Text), 0)
            utfWhere.SetSQLFields("Rounding", CStr(nRound), 0)
            ' Checkbox states are stored as the text of a Boolean; FormatData and ShowData1 read
            ' them back as flags.
            cValue = chk0.Checked
            utfWhere.SetSQLFields("Show Thousands", CStr(cValue), 3)
            cVal = chk1.Checked
            utfWhere.SetSQLFields("Show Decimals", CStr(cVal), 3)

            Erase arrField
            arrField = utfWhere.GetSQLFields
            If bAdd Then
                BLLDF.AddData(0, arrField, "Currency Formats")
            Else
                BLLDF.UpdateData(0, arrField, "Currency Formats", arrWhere)
            End If

            SaveData = True
            Exit Function

        Catch exc As Exception

        End Try
    End Function

    ''' <summary>
    ''' Brings the grid in line with the database after SaveData. In edit mode it re-reads the
    ''' record behind the current row and redraws that row in place through FormatData's replace
    ''' mode. In add mode it re-reads the whole table ordered by Nr and appends only the last row,
    ''' relying on the new record having the highest Nr. If the edited record is missing, the grid
    ''' is left as it was.
    ''' </summary>
    Private Sub AfterSave()
        Dim dvTemp As DataView
        Dim bFound As Boolean
        Dim lID As Long
        Dim nCounter As Integer
        Dim sSQL As String, sData As String
        Dim arrSepList As SortedList = New SortedList

        Try
            ' The current row's Nr is the edit key; with an empty grid lID stays 0.
            If grd.RowCount > 0 Then
                nCounter = grd.CurrentRow.Index
                lID = CLng(grd.Item(0, nCounter).Value)
            End If

            If bMode Then
                dvTemp = New DataView
                bFound = FindADORecord(0, 0, dvTemp, "Currency Formats", "Nr", CStr(lID), "", False)
                If bFound Then
                    lID = F.GVal(dvTemp.Item(0).Item("Nr").ToString)
                    sData = FormatData(dvTemp, 0, True, nCounter)
                End If

            Else
                '-- Get the last record from database and add it to the grid as last row
                If g_nDatabaseType = 0 Then
                    sSQL = "SELECT [Currency Formats].* FROM [Currency Formats] "
                Else
                    sSQL = "SELECT * FROM [Currency Formats] "
                End If
                sSQL = sSQL & "ORDER BY [Nr]"
                dvTemp = BLLDF.ExecuteDataTable(0, sSQL).DefaultView

                If dvTemp.Count > 0 Then
                    lID = F.GVal(dvTemp.Item(dvTemp.Count - 1).Item("Nr").ToString)
                    ' nCounter is passed but FormatData ignores it in append mode, so the row goes
                    ' to the end of the grid.
                    nCounter = grd.Rows.Count
                    sData = FormatData(dvTemp, dvTemp.Count - 1, False, nCounter)
                End If
            End If

        Catch exc As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs validation, save and grid refresh in that order and stops at the first failure, leaving
    ''' the editor open with the user's input. Focus first moves to cmd5, out of the entry boxes,
    ''' before their values are read. After a save, edit mode closes the editor, while add mode
    ''' clears it for another entry and keeps it open.
    ''' </summary>
    Private Sub SaveProc()
        Try
            cmd5.Focus()

            If ValidRecord() Then
                If SaveData() Then
                    Call AfterSave()
                    cmd5.Enabled = False
                    If bMode Then
                        Call CancelAddEdit()
                    Else
                        Call ClearForm()
                    End If

                End If
            End If

        Catch exc As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Closes the editor. It clears the fields with bNoNeed raised so the change handlers do not
    ''' re-enable Save, restores the grid and the buttons ClearForm disabled, collapses the form to
    ''' HEIGHT_1, and lets SetButtons choose the mode-specific buttons and default.
    ''' </summary>
    Private Sub CancelAddEdit()
        Try
            bNoNeed = True
            ClearForm()
            cmd0.Enabled = True
            cmd2.Enabled = True
            ' Edit and delete need a row to act on, so they follow the row count.
            cmd3.Enabled = (grd.RowCount > 0)
            cmd4.Enabled = False
            cmd6.Enabled = (grd.RowCount > 0)
            grd.Enabled = True
            Me.Height = HEIGHT_1

            bNoNeed = False
            Call SetButtons()
        Catch exc As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Asks for confirmation with message 6, with No as the default button, then deletes the
    ''' current row's record by Nr. The record is looked up first, and the grid row is removed only
    ''' after a found record is deleted, so a record that is already gone leaves its row in place.
    ''' SetButtons then updates the buttons for the new row count.
    ''' </summary>
    Private Sub DelCurr()
        '-- Delete Procedure
        Dim sMessage As String
        Dim dvTemp As DataView
        Dim bFound As Boolean
        Dim n As Integer
        Dim nButton As Integer
        Dim nLocLocation As Integer
        Dim sLocLocation As String

        Try
            sMessage = "Do you really want to delete the current record?"
            nButton = vbYesNo + vbQuestion + vbDefaultButton2
            nButton = MsgBox(g_Messages.ShowMessage(6), nButton, DirectCast(globalvars, ixleNia.innVersions).g_sAppTitle)  'Ask from User

            Beep()
            If nButton = vbNo Then Exit Sub

            ' On an empty grid CurrentRow is Nothing, so this line throws and the Catch ends the
            ' method without deleting.
            nLocLocation = grd.CurrentRow.Index
            If nLocLocation >= 0 Then
                sLocLocation = CStr(grd.Item(0, grd.CurrentRow.Index).Value)
                sRecord = sLocLocation

                dvTemp = New DataView
                bFound = FindADORecord(0, 0, dvTemp, "Currency Formats", "Nr", F.GVal(sLocLocation), "", False)
                If bFound Then
                    Erase arrWhere
                    n = 0
                    ReDim Preserve arrWhere(n)
                    arrWhere(n).Name = "Nr"
                    arrWhere(n).Value = " = " & F.GVal(sLocLocation) & ""

                    BLLDF.DeleteData(0, "Currency Formats", arrWhere)
                    grd.Rows.RemoveAt(nLocLocation)
                End If
            End If

            Call SetButtons()
        Catch exc As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Decides which buttons work and which one is the Enter default, from the row count and the
    ''' mode. An empty grid makes cmd2 (add) the default if it is enabled. Lookup mode (lblSource
    ''' above 0) then enables only cmd1 (select), and only when rows exist; maintenance mode enables
    ''' cmd3 (edit) and cmd6 (delete) when rows exist. A later assignment overrides an earlier
    ''' default.
    ''' </summary>
    Private Sub SetButtons()
        Try
            'IF THERE IS NO RECORD SET THE ADD BUTTON AS DEFAULT
            If grd.RowCount > 0 Then
            Else
                If cmd2.Enabled Then Me.AcceptButton = cmd2
            End If

            If Val(lblSource.Text) > 0 Then
                cmd1.Enabled = (grd.RowCount > 0)
                If cmd1.Enabled Then Me.AcceptButton = cmd1
                cmd2.Enabled = False
                cmd3.Enabled = False
                cmd6.Enabled = False
            Else
                cmd3.Enabled = (grd.RowCount > 0)
                If cmd3.Enabled Then Me.AcceptButton = cmd3
                cmd6.Enabled = (grd.RowCount > 0)
            End If

        Catch exc As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Empties the three entry boxes and both Tags, locks the grid and the close, select, add, edit
    ''' and delete buttons, and enables Save while the editor is in use. Callers that must not mark
    ''' the record as changed raise bNoNeed first, because clearing the text fires txt0_TextChanged.
    ''' </summary>
    Private Sub ClearForm()
        Dim nCtr As Integer
        Try
            For nCtr = 0 To 2
                ' txt0 to txt2 are looked up by name in the form's own Controls collection.
                Me.Controls("txt" & nCtr).Text = ""
            Next

            lbl0.Tag = ""
            lbl1.Tag = ""

            grd.Enabled = False
            cmd0.Enabled = False
            cmd1.Enabled = False
            cmd2.Enabled = False
            cmd3.Enabled = False
            cmd6.Enabled = False
            cmd5.Enabled = True
            pan0.Enabled = True
            txt0.Focus()

        Catch exc As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Loads the record behind the current row into the editor and returns whether it was found;
    ''' its Nr goes to lbl0.Tag, where SaveData reads the update key. If the record is gone, the
    ''' user is told, the stale grid row is removed, and the False result makes AddEditCurr cancel
    ''' the edit. An exception also gives False.
    ''' </summary>
    Private Function ShowData1() As Boolean
        '------------------------------------------------------------------------------
        '-- Funct: ShowData1
        '-- Reason: Show the selected record's data on screen
        '-- Returns: True/False on showing data.
        '------------------------------------------------------------------------------
        Dim dvTemp As DataView
        Dim bFound As Boolean, nIdx As Integer
        Dim sMessage As String, sRec As String
        Dim nRound As Integer

        Try
            sRec = CStr(grd.Item(0, grd.CurrentRow.Index).Value)
            sRecord = sRec

            dvTemp = New DataView
            bFound = FindADORecord(0, 0, dvTemp, "Currency Formats", "Nr", F.GVal(sRec), "", False)
            If bFound Then
                lbl0.Tag = Format((dvTemp.Item(0).Item("Nr").ToString), "")
                txt0.Text = Format((dvTemp.Item(0).Item("Thousands Separator").ToString), "")
                txt1.Text = Format((dvTemp.Item(0).Item("Decimal Separator").ToString), "")
                txt2.Text = Format((dvTemp.Item(0).Item("Decimal Digits").ToString), "")
                nRound = Val(Format((dvTemp.Item(0).Item("Rounding").ToString), ""))

                ' The show flags are used directly as conditions, so a DBNull value throws and
                ' aborts the load.
                If dvTemp.Item(0).Item("Show Thousands") Then
                    chk0.Checked = True
                Else
                    chk0.Checked = False
                End If

                If dvTemp.Item(0).Item("Show Decimals") Then
                    chk1.Checked = True
                Else
                    chk1.Checked = False
                End If

                ' Rounding above 3 falls back to 0, so opt0 is checked. A negative value matches
                ' no Case and leaves the options as they were.
                If nRound > 3 Then nRound = 0
                Select Case nRound
                    Case 0
                        opt0.Checked = True
                    Case 1
                        opt1.Checked = True
                    Case 2
                        opt2.Checked = True
                    Case 3
                        opt3.Checked = True
                End Select

                pan0.Enabled = True

            Else
                sMessage = "Record no longer exists."
                Beep()
                MsgBox(sMessage, MsgBoxStyle.Information, DirectCast(globalvars, ixleNia.innVersions).g_sAppTitle)
                nIdx = grd.CurrentRow.Index
                grd.Rows.RemoveAt(nIdx)
            End If

            ShowData1 = bFound

        Catch exc As Exception

        End Try
        '------------------------------------------------------------------------------
    End Function

    ''' <summary>
    ''' Opens the editor in add mode (0) or edit mode (1). It clears the editor, fills it from the
    ''' current row in edit mode, grows the form to HEIGHT_2 and enables Cancel (cmd4). bNoNeed
    ''' stays raised while the fields are filled, so loading a record does not run the change
    ''' handlers.
    ''' </summary>
    Private Sub AddEditCurr(ByVal nMode As Integer)
        '----------------------------------------------------------------------------
        ' Proc: AddEditCurr
        ' Reason: Do Add/Edit with screen showing
        ' Inputs: nMode - 0, 1 = Add, Edit
        '----------------------------------------------------------------------------
        Try
            bMode = nMode
            bNoNeed = True
            Call ClearForm()

            If bMode = 1 Then         'EDIT MODE
                If Not ShowData1() Then
                    Call CancelAddEdit()
                    bNoNeed = False
                    Exit Sub
                End If
            End If

            Me.Height = HEIGHT_2
            cmd4.Enabled = True
            txt0.Focus()
            bNoNeed = False

        Catch exc As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Undoes any check at once, so the box always reads unchecked. The second CheckedChanged
    ''' caused by the reset takes the Else branch and exits.
    ''' </summary>
    Private Sub chkOption_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkOption.CheckedChanged
        Try
            If chkOption.Checked Then
                Dim sTemp As String = CStr(chkOption.Tag)
                chkOption.Checked = False

            Else
                Exit Sub
            End If

        Catch exc As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Selects the box's text from its start when it gains focus; this handler serves all three
    ''' entry boxes.
    ''' </summary>
    Private Sub txt0_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.GotFocus, txt1.GotFocus, txt2.GotFocus
        Try
            DirectCast(sender, TextBox).Select(start:=0, length:=F.Length(DirectCast(sender, TextBox).Text))

        Catch exc As Exception

        End Try
    End Sub

    ''' <summary>
    ''' nIdx, derived from the sender's name, picks the box, and the separator boxes txt0 and txt1
    ''' reject letters and digits by marking the key as handled. A key reaches F.EditKeyPressControl
    ''' only when the box has a non-empty Tag and the character code is 32 or above, so Backspace
    ''' and other control keys pass unchanged.
    ''' </summary>
    Private Sub txt0_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt0.KeyPress, txt1.KeyPress, txt2.KeyPress
        Dim nIdx As Short = F.GVal(sender.name)

        Try
            If nIdx = 0 Or nIdx = 1 Then
                Select Case e.KeyChar
                    Case "A"c To "Z"c, "a"c To "z"c, "0"c To "9"c
                        e.Handled = True
                        Exit Sub
                End Select
            End If

            If F.Length(CStr(sender.Tag)) > 0 And Asc(e.KeyChar) >= 32 Then
            Else
                Exit Sub
            End If

            e.KeyChar = F.EditKeyPressControl(sender, e.KeyChar)

        Catch exc As Exception

        End Try

    End Sub

    ''' <summary>
    ''' A user edit marks the record as changed by enabling Save and making it the Enter default.
    ''' lbl1.Tag records whether txt0 ("1") or txt1 ("2") changed last, for ValidRecord's focus
    ''' choice. The handler does nothing while bNoNeed is raised.
    ''' </summary>
    Private Sub txt0_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.TextChanged, txt1.TextChanged, txt2.TextChanged
        Dim nIdx As Short = F.GVal(sender.name)

        Try
            If bNoNeed Then Exit Sub

            If nIdx = 0 Then
                lbl1.Tag = "1"
            ElseIf nIdx = 1 Then
                lbl1.Tag = "2"
            End If

            cmd5.Enabled = True
            Me.AcceptButton = cmd5

        Catch exc As Exception

        End Try
    End Sub

    ''' <summary>
    ''' A checkbox change enables Save the same way, except while bNoNeed is raised during filling.
    ''' </summary>
    Private Sub chk0_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk0.CheckedChanged, chk1.CheckedChanged
        Try
            If bNoNeed Then Exit Sub

            cmd5.Enabled = True
            Me.AcceptButton = cmd5

        Catch exc As Exception

        End Try
    End Sub

    ''' <summary>
    ''' A rounding option change enables Save. Switching options fires this handler for both the
    ''' cleared and the newly checked button, with the same effect.
    ''' </summary>
    Private Sub opt0_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opt0.CheckedChanged, opt1.CheckedChanged, opt2.CheckedChanged, opt3.CheckedChanged
        Try
            If bNoNeed Then Exit Sub

            cmd5.Enabled = True
            Me.AcceptButton = cmd5

        Catch exc As Exception

        End Try
    End Sub

    ''' <summary>
    ''' One handler serves all seven buttons. nIndex, derived from the sender's name, picks the
    ''' action: 0 close, 1 select, 2 add, 3 edit, 4 cancel, 5 save, 6 delete. bBusy rejects a second
    ''' action while one runs, and the Finally restores the cursor even after the early exit.
    ''' </summary>
    Private Sub cmd0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd0.Click, cmd1.Click, cmd2.Click, cmd3.Click, cmd4.Click, cmd5.Click, cmd6.Click
        Dim nIndex As Short = F.GVal(sender.name)
        Dim nRecord As Long

        Try
            Cursor = Cursors.WaitCursor
            If bBusy Then Exit Sub

            bBusy = True
            Select Case nIndex
                Case 0
                    Call CloseForm()
                Case 1
                    Call SelectData()
                Case 2
                    Call AddEditCurr(0)

                Case 3
                    ' The edit key is the first cell of the current row. On an empty grid this
                    ' throws, and the Catch clears bBusy.
                    nRecord = CLng(grd.Item(0, grd.CurrentRow.Index).Value.ToString)
                    sRecord = nRecord
                    Call AddEditCurr(1)

                Case 4
                    Call CancelAddEdit()

                Case 5
                    Call SaveProc()

                Case 6
                    Call DelCurr()
            End Select
            bBusy = False

        Catch exc As Exception
            ' Clearing bBusy here stops a failed action from blocking every later click.
            bBusy = False

        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub grd_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.CellContentClick
    End Sub

    ''' <summary>
    ''' Keeps the button states and the default button in step with the selected row.
    ''' </summary>
    Private Sub grd_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.SelectionChanged
        Try
            Call SetButtons()

        Catch exc As Exception

        End Try
    End Sub

End Class
