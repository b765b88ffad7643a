' Lets the user enter an opening debit or credit balance for each chart account and book them all
' under voucher number 0. Loading builds the grid from the five-column layout in LoadGridNames and
' adds one row per MLG001 account of type 1 (debit) or 2 (credit). A change to a grid cell runs
' EditBalance and then the store-button path through cmd_Click. That path writes the rounded
' amount back into the row, updates the debit, credit and difference labels, and leaves edit mode.
' Booking is allowed only when debit minus credit is zero; it inserts one MLG005 line per non-zero
' row and then recalculates MLG010 for the year.
Option Compare Text

Public Class frmBeginBalances
    ''' <summary>
    ''' Zero makes ShowData rebuild the grid columns; any other value makes it only clear the rows.
    ''' ShowData resets it to zero after every call.
    ''' </summary>
    Private m_nSort As Int16
    ''' <summary>
    ''' Set while cmd_Click runs a command. A nested call, such as the one raised when AddBalance
    ''' writes a grid cell and CellValueChanged fires again, returns at once without acting.
    ''' </summary>
    Private bBusy As Boolean
    Private bInitGrid As Boolean

    Private Sub frmBeginBalances_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try
            ' Restores the normal cursor whenever the form regains focus, in case a wait cursor
            ' was left set.
            Me.Cursor = Cursors.Default
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmBeginBalances_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Close()
    End Sub

    Private Sub frmBeginBalances_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' The grid is filled before the language labels are applied. Errors here are
            ' swallowed, so the form still opens with whatever was built.
            ShowData()
            If globalvars.g_bLngFileOK Then
                ShowLabelsGL(Me)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub LoadTable()
        Dim rsMLG001 As New DataView
        Dim nCount As Int16
        Dim nType As Int16
        Dim arrRowContents As New SortedList
        Dim Ok As Boolean
        Dim arrData() As String
        Dim ex As Exception
        Dim intRow As Int16

        Try
            ClearForm()

            ' Reads the MLG001 account records into rsMLG001. Only the view's row count, not Ok,
            ' decides whether any rows are added.
            Ok = FindADORecord(0, 1, rsMLG001, "MLG001", "", "", "Chanum", False)
            If rsMLG001.Count <> 0 Then
                For nCount = 0 To rsMLG001.Count - 1
                    nType = F.GVal(Format(rsMLG001(nCount).Item("Chatype").ToString, "{0}"))
                    ' Keys 0 to 4 match the grid columns Chanum, Debit, Credit, Chatext and
                    ' Chatype, so the array built below lines up with them by position.
                    arrRowContents.Add(0, rsMLG001(nCount).Item("Chanum").ToString)
                    ' A type 1 account starts with 0.00 in Debit and an empty Credit cell, and a
                    ' type 2 account the reverse. Any other type gets no amount keys and is not
                    ' added to the grid.
                    Select Case nType
                        Case 1
                            arrRowContents.Add(1, "0.00")
                            arrRowContents.Add(2, "")
                        Case 2
                            arrRowContents.Add(1, "")
                            arrRowContents.Add(2, "0.00")
                    End Select
                    If nType = 1 Or nType = 2 Then
                        arrRowContents.Add(3, Format(rsMLG001(nCount).Item("Chatext").ToString, "{0}"))
                        arrRowContents.Add(4, Format(rsMLG001(nCount).Item("Chatype").ToString, "{0}"))
                        arrData = New String() {arrRowContents(0).ToString, arrRowContents(1).ToString, arrRowContents(2).ToString, arrRowContents(3).ToString, arrRowContents(4).ToString}
                        intRow = grd0.Rows.Add(arrData)
                    End If
                    ' Cleared on every pass, skipped types included, because SortedList.Add throws
                    ' on a key that already exists.
                    arrRowContents.Clear()
                Next nCount

            End If
            ' BookFinal and EditBalance read this label as the number of grid rows.
            lblCount.Text = grd0.RowCount

        Catch ex
        End Try
    End Sub

    Sub ShowData()
        Dim ex As Exception
        Dim intRow As Int16
        Dim sCol As String = String.Empty

        Dim txtCol As DataGridViewTextBoxColumn = Nothing

        Try
            Me.Cursor = Cursors.WaitCursor

            ' A zero sort flag means the columns are rebuilt from scratch; otherwise the existing
            ' columns are kept and only their rows are reloaded.
            If m_nSort = 0 Then
                If grd0.Columns.Count > 0 Then grd0.Columns.Clear()
                If grd0.Rows.Count > 0 Then grd0.Rows.Clear()
                LoadGridNames()
                For intRow = 0 To UBound(arrGrdCol)
                    txtCol = New DataGridViewTextBoxColumn()
                    With txtCol
                        ' The header text comes from key grd0_col0 to grd0_col4 in the form
                        ' language file. An empty value falls back to the default name from
                        ' LoadGridNames.
                        sCol = profile.ReadProfileString(Me.Name, "grd0_col" & intRow, globalVarsGL.g_sGLFrmLngFile)
                        If sCol = "" Then
                            sCol = arrGrdCol(intRow).ColumnName
                        End If
                        ' Naming each column after its data field lets other code address cells as
                        ' "Chanum", "Debit", "Credit" or "Chatype".
                        .Name = arrGrdCol(intRow).ColumnDatafield
                        .HeaderText = sCol
                        .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        .DefaultCellStyle.Format = arrGrdCol(intRow).ColumnFormat
                        .DefaultCellStyle.Alignment = arrGrdCol(intRow).ColumnAlignment
                        .Width = arrGrdCol(intRow).ColumnWidth
                    End With
                    grd0.Columns.Add(txtCol)
                Next
            Else
                If grd0.Rows.Count > 0 Then grd0.Rows.Clear()
            End If
            LoadTable()
        Catch ex
        Finally
            ' Runs even after an error, so the next call rebuilds the columns again.
            m_nSort = 0
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub LoadGridNames()
        Dim ex As Exception = Nothing

        Try
            ' The array is discarded and regrown with ReDim Preserve to exactly five entries.
            ' Their order fixes column indices 0 to 4, which LoadTable, AddBalance, EditBalance
            ' and BookFinal use by number.
            arrGrdCol = Nothing
            'Chanum
            Dim nRows As Int32 = 0
            ReDim Preserve arrGrdCol(nRows)
            arrGrdCol(nRows).ColumnName = "Chanum"
            arrGrdCol(nRows).ColumnDatafield = "Chanum"
            arrGrdCol(nRows).ColumnWidth = 70
            arrGrdCol(nRows).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

            'Debit
            nRows = nRows + 1
            ReDim Preserve arrGrdCol(nRows)
            arrGrdCol(nRows).ColumnName = "Debit"
            arrGrdCol(nRows).ColumnDatafield = "Debit"
            arrGrdCol(nRows).ColumnWidth = 100
            arrGrdCol(nRows).ColumnAlignment = DataGridViewContentAlignment.MiddleRight

            'Credit
            nRows = nRows + 1
            ReDim Preserve arrGrdCol(nRows)
            arrGrdCol(nRows).ColumnName = "Credit"
            arrGrdCol(nRows).ColumnDatafield = "Credit"
            arrGrdCol(nRows).ColumnWidth = 100
            arrGrdCol(nRows).ColumnAlignment = DataGridViewContentAlignment.MiddleRight

            'Chatext
            nRows = nRows + 1
            ReDim Preserve arrGrdCol(nRows)
            arrGrdCol(nRows).ColumnName = "Chatext"
            arrGrdCol(nRows).ColumnDatafield = "Chatext"
            arrGrdCol(nRows).ColumnWidth = 200
            arrGrdCol(nRows).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

            'Chatype
            nRows = nRows + 1
            ReDim Preserve arrGrdCol(nRows)
            arrGrdCol(nRows).ColumnName = "Chatype"
            arrGrdCol(nRows).ColumnDatafield = "Chatype"
            arrGrdCol(nRows).ColumnWidth = 50
            arrGrdCol(nRows).ColumnAlignment = DataGridViewContentAlignment.MiddleCenter

        Catch ex
        End Try
    End Sub

    Private Sub ClearForm()
        Dim nCount As Int16
        Dim ex As Exception

        Try

            txt0.Text = "" : msk0.Text = "" : msk1.Text = ""
            ' Resets the three total labels lblVal0 (debit), lblVal1 (credit) and lblVal2
            ' (difference). Tag holds the number used in the sums and Text holds its
            ' Standard-formatted copy.
            For nCount = 0 To 2

                CType(Me.Controls("lblVal" & nCount), Control).Tag = 0
                CType(Me.Controls("lblVal" & nCount), Control).Text = Format(0, "Standard")
            Next nCount

        Catch ex
        End Try
    End Sub

    Private Sub txt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.Click, txt1.Click
        Dim stxtMessage As String
        Dim txtTemp As TextBox = sender
        Dim ex As Exception
        Try
            ' The first click into an empty selection selects all text and sets bSelect, so later
            ' clicks place the caret normally until Leave clears the flag.
            If Not bSelect Then
                stxtMessage = txtTemp.SelectedText
                If stxtMessage.Trim.Length = 0 Then
                    txtTemp.SelectAll()
                    bSelect = True
                End If
            End If
        Catch ex
        End Try
    End Sub

    Private Sub txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt1.GotFocus, txt0.GotFocus
        Try
            CType(sender, TextBox).SelectAll()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt0.KeyPress, txt1.KeyPress
        Dim nIndex As Int16 = F.GVal(sender.name)

        Try
            'limit text length
            If F.Length(CType(Me.Controls("txt" & nIndex), TextBox).Tag) <= 0 Or Asc(e.KeyChar) < 32 Then Return
            ' Reached only for printable keys on a text box with a non-empty Tag; backspace and
            ' other codes below 32 pass through untouched.
            e.KeyChar = F.EditKeyPressControl(CType(Me.Controls("txt" & nIndex), TextBox), e.KeyChar)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub msk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.Click, msk1.Click
        Dim mskTemp As MaskedTextBox = sender
        Dim stxtMessage As String
        Dim ex As Exception
        Try
            If Not bSelect Then
                stxtMessage = mskTemp.SelectedText
                If stxtMessage.Trim.Length = 0 Then
                    mskTemp.SelectAll()
                    bSelect = True
                End If
            End If
        Catch ex
        End Try
    End Sub

    Private Sub msk_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.GotFocus, msk1.GotFocus
        Try
            CType(sender, MaskedTextBox).SelectAll()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub msk_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles msk0.KeyPress, msk1.KeyPress

        Try
            'limit text length
            If F.Length(sender.Tag) <= 0 Or Asc(e.KeyChar) < 32 Then Return
            ' As in txt_KeyPress, only printable keys on a box with a non-empty Tag are passed on.
            e.KeyChar = F.EditKeyPressControl(sender, e.KeyChar)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub msk_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.Leave, msk1.Leave

        Try
            ' Clearing the flag lets the next first click on any box select all again.
            bSelect = False
        Catch ex As Exception
        End Try
    End Sub

    Private Sub msk_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.LostFocus, msk1.LostFocus
        Dim nIndex As Int16 = F.GVal(sender.name)

        Try
            ' Only the enabled amount box is rounded, so the disabled side keeps the empty text
            ' set by CancelEditBalance.
            If Me.Controls("msk" & nIndex).Enabled Then _
                Me.Controls("msk" & nIndex).Text = g_DataFunctions.GetRoundValA(Me.Controls("msk" & nIndex).Text)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd0.Click, cmd1.Click, cmd2.Click, cmd3.Click
        Dim nIndex As Int16 = F.GVal(sender.name)
        Dim sFunction As String
        Dim ex As Exception

        Try
            ' The flag is cleared on both the normal and the error path, so one failure does not
            ' lock every button.
            If bBusy Then Exit Sub
            bBusy = True
            Me.Cursor = Cursors.WaitCursor
            Select Case nIndex
                Case 0
                    CancelEditBalance()
                    grd0.Focus()
                Case 1
                    ' Storing one amount (index 1) and booking the whole set (index 3) both check
                    ' the same access right for the current user.
                    sFunction = "7.10.03.000"
                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sFunction, 0, 0) Then _
                            AddBalance()
                Case 2
                    Me.Close()
                Case 3
                    sFunction = "7.10.03.000"
                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sFunction, 0, 0) Then _
                            BookFinal()
            End Select
            Me.Cursor = Cursors.Default
            bBusy = False
        Catch ex
            Me.Cursor = Cursors.Default
            bBusy = False
        End Try
    End Sub

    Private Sub BookFinal()
        Dim nEntries As Int16
        Dim stError As ErrorStruct
        Dim dAmnt As Double
        Dim dToday As Date
        Dim rsMLG005 As New DataView
        Dim nCount As Int16
        Dim nType As Int16
        Dim stAcctNum As String
        Dim stNumber As String
        Dim dDateTo As String
        Dim dTransDate As String
        Dim sMessage As String
        Dim sCommand As String
        Dim Ok As Boolean
        Dim oCreate As quanoNex.CreateutField
        Dim ex As Exception
        Dim nDBType As Int16
        Dim nError As Int16

        Try

            ' Booking needs at least one account row.
            If F.GVal(lblCount.Text) <= 0 Then
                Beep()
                MsgBox(g_Messages.ShowMessage(324), MsgBoxStyle.Exclamation, "")     'No data to store!
                Exit Sub
            End If

            ' Booking also needs debits and credits to net to zero.
            If g_DataFunctions.GetValue(lblVal2.Tag, False) <> 0 Then
                Beep()
                MsgBox(g_Messages.ShowMessage(325), MsgBoxStyle.Exclamation, "")     'The balance is not 0!
                Exit Sub
            End If

            bInitGrid = True

            ' Both the voucher date and the recalculation period come from the current or the
            ' previous year, whichever is active.
            If globalVarsGL.g_nActYearCurrent Then
                dToday = globalVarsGL.g_dActCalStart
                dTransDate = globalVarsGL.g_dActCalStart
                dDateTo = globalVarsGL.g_dActCalEnd
            Else
                dToday = globalVarsGL.g_dPrevCalStart
                dTransDate = globalVarsGL.g_dPrevCalStart
                dDateTo = globalVarsGL.g_dPrevCalEnd
            End If

            ' txt1 supplies the text stored in BkgText on every booked line.
            stNumber = Trim(txt1.Text)

            nDBType = g_nDatabaseType
            ' On SQL Server only MLG005 rows with a negative Bkgvouchseq are fetched; other
            ' databases read the table through FindADORecord.
            If nDBType = eDatabaseType.SQLServer Then
                sCommand = "SELECT * " & _
                          "FROM dbo.MLG005 " & _
                          "Where Bkgvouchseq<0"
                rsMLG005 = BLLDF.ExecuteDataTable(1, sCommand).DefaultView
            Else
                Ok = FindADORecord(0, 1, rsMLG005, "MLG005", "", "", "", False)
            End If
            grd0.Rows(0).Selected = True
            For nCount = 0 To F.GVal(lblCount.Text) - 1
                oCreate = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                ' The account type doubles as the column index of its amount. Type 1 reads column
                ' 1 (Debit) and type 2 reads column 2 (Credit).
                nType = F.GVal(Me.grd0.Item("Chatype", nCount).Value)
                stAcctNum = grd0.Item("Chanum", nCount).Value.ToString
                dAmnt = g_DataFunctions.GetValue(grd0.Item(nType, nCount).Value, False)
                ' Zero amounts write nothing and do not advance the sequence.
                If dAmnt = 0 Then
                Else
                    ' The sequence counts only the written lines. Amounts 0, 200, 0 and 200 get
                    ' sequence numbers 1 and 2.
                    nEntries += 1
                    oCreate.SetSQLFields("Bkgvoucher", CStr(0), 0)
                    oCreate.SetSQLFields("Bkgvouchseq", CStr(nEntries), 0)
                    oCreate.SetSQLFields("Bkgvoudate", CStr(dToday), 2)
                    oCreate.SetSQLFields("Bkgentrydate", CStr(dToday), 2)
                    oCreate.SetSQLFields("Bkgacctnum", stAcctNum, 1)
                    If nType = 1 Then
                        oCreate.SetSQLFields("Bkgamountdebit", CStr(dAmnt), 0)
                    Else
                        oCreate.SetSQLFields("Bkgamountcredit", CStr(dAmnt), 0)
                    End If
                    oCreate.SetSQLFields("BkgTranNr", CStr(GetTransactionNr), 0)
                    oCreate.SetSQLFields("BkgText", stNumber, 1)
                    ' Date Entered is today's date, while the voucher and entry dates use the
                    ' period start.
                    oCreate.SetSQLFields("Date Entered", Now.ToShortDateString, 2)
                    oCreate.SetSQLFields("Entered By", globalVarsGL.APP_SIGN, 1)
                    arrField = oCreate.GetSQLFields
                    BLLDF.AddData(1, arrField, "MLG005")

                End If

            Next

            ' Totals in MLG010 are recalculated over the whole active period after all lines are
            ' inserted, and the form closes only if that succeeds.
            RecalcMLG010(CDate(dTransDate), CDate(dDateTo), True)
            Me.Close()
        Catch ex
            ' Any failure while booking, including after some lines were already added, ends here.
            ' Either ShowErrors handles it, or the write-error message is shown before leaving.
            stError.nErrorCode = Err.Number
            stError.sErrorMess = Err.Description
            nError = ShowErrors(stError)
            If nError = 1 Then

            Else
                sMessage = g_Messages.ShowMessage(345)    'Cannot write to this Drive or Directory.!
                MsgBox(sMessage, MsgBoxStyle.Information, "")
                Exit Sub
            End If

            GoTo leave

        End Try
        Exit Sub
leave:
    End Sub

    Private Sub AddBalance()

        Dim nIndex As Int16
        Dim dAmount As Double
        Dim ex As Exception

        Try
            ' EditBalance set the tag to 0 for a debit account and 1 for a credit account, which
            ' selects msk0 or msk1.
            nIndex = F.GVal(lblOldVal.Tag)
            dAmount = g_DataFunctions.GetRoundValA(CType(Me.Controls("msk" & nIndex), MaskedTextBox).Text)
            CType(Me.Controls("msk" & nIndex), MaskedTextBox).Text = dAmount
            grd0.Enabled = True
            ' The value is written to column 1 + nIndex: with index 0 that is column 1 (Debit),
            ' with index 1 column 2 (Credit). The grid is briefly enabled for the write.
            grd0.Item(1 + nIndex, grd0.CurrentRow.Index).Value = Format(dAmount, "Standard")
            grd0.Enabled = False
            ' Only the edited side's total is refreshed before Calculate recomputes the difference
            ' from both tags.
            CalDebitCredit(nIndex)
            Calculate()
            CancelEditBalance()
        Catch ex
        End Try
    End Sub

    Private Sub CalDebitCredit(ByVal nTemp As Int16)
        Dim nCredit As Double
        Dim nDebit As Double
        Dim nRow As Int32
        Dim nType As String
        Dim ex As Exception

        Try
            ' Both sides are summed from the cell strings, but only the label for nTemp gets its
            ' total. The other label keeps the total from its own last edit.
            nCredit = 0 : nDebit = 0
            For nRow = 0 To grd0.RowCount - 1
                nType = Trim(grd0.Item("Chatype", nRow).Value)
                If nType = 1 Then
                    nDebit += Trim(grd0.Item("Debit", nRow).Value)
                ElseIf nType = 2 Then
                    nCredit += Trim(grd0.Item("Credit", nRow).Value)
                End If
            Next

            If nTemp = 0 Then
                CType(Me.Controls("lblVal" & nTemp), Control).Tag = nDebit
            ElseIf nTemp = 1 Then
                CType(Me.Controls("lblVal" & nTemp), Control).Tag = nCredit
            End If

        Catch ex
        End Try
    End Sub

    Private Sub Calculate()
        Dim nCount As Int16
        Dim ex As Exception

        Try
            ' Both tags are formatted to two decimals and converted back by the subtraction. Debit
            ' 1500 and credit 1200 give 300, which keeps the Book button disabled.
            lblVal2.Tag = Format(lblVal0.Tag, "Standard") - Format(lblVal1.Tag, "Standard")

            For nCount = 0 To 2
                Me.Controls("lblVal" & nCount).Text = Format(Me.Controls("lblVal" & nCount).Tag, "Standard")
            Next nCount

        Catch ex
        End Try
    End Sub

    Private Sub CancelEditBalance()

        Try
            txt0.Text = "" : msk0.Text = "" : msk1.Text = ""
            lbl0.Enabled = False : lbl1.Enabled = False : lbl2.Enabled = False
            txt0.Enabled = False : msk0.Enabled = False
            msk1.Enabled = False
            ' Returning to browse mode re-enables the grid and Close, and re-checks whether
            ' booking is allowed.
            SetButtons2(False)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub SetButtons2(ByVal bWhat As Boolean)

        Try
            ' True means edit mode: the grid and the Close and Book buttons are locked, and Enter
            ' triggers cmd1 to store the amount. False restores browse mode, with Enter triggering
            ' Book.
            grd0.Enabled = Not bWhat
            If bWhat Then
                cmd2.Enabled = False
                cmd3.Enabled = False
                cmd0.Enabled = True
                cmd1.Enabled = True
                Me.AcceptButton = cmd1
            Else
                cmd2.Enabled = True
                SetSaveButton()
                cmd0.Enabled = False
                cmd1.Enabled = False
                Me.AcceptButton = cmd3
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub SetSaveButton()

        Try
            ' Book is enabled only when the difference tag is exactly zero.
            cmd3.Enabled = (g_DataFunctions.GetValue(lblVal2.Tag, False) = 0)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub grd0_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd0.CellDoubleClick

    End Sub

    Private Sub EditBalance()
        Dim nType As Int16

        Dim ex As Exception

        Try

            ' Without rows there is no current row, so nothing is edited.
            If F.GVal(lblCount.Text) > 0 Then
                lbl0.Enabled = True

                bInitGrid = True
                txt0.Text = grd0.Item(0, grd0.CurrentRow.Index).Value.ToString
                nType = F.GVal(grd0.Item(4, grd0.CurrentRow.Index).Value.ToString)
                ' Column 4 holds the type. Type 1 enables msk0 and stores tag 0, type 2 enables
                ' msk1 and stores tag 1, and AddBalance later uses that tag.
                Select Case nType
                    Case 1
                        lbl1.Enabled = True
                        msk0.Enabled = True
                        lblOldVal.Text = g_DataFunctions.GetValue(grd0.Item(1, grd0.CurrentRow.Index).Value.ToString, False)
                        lblOldVal.Tag = 0
                        msk0.Text = g_DataFunctions.GetValue(lblOldVal.Text, False)

                    Case 2
                        lbl2.Enabled = True
                        msk1.Enabled = True
                        lblOldVal.Text = g_DataFunctions.GetValue(grd0.Item(2, grd0.CurrentRow.Index).Value.ToString, False)
                        msk1.Text = g_DataFunctions.GetValue(lblOldVal.Text, False)
                        lblOldVal.Tag = 1
                End Select
                bInitGrid = False
                SetButtons2(True)
                ' Type 1 focuses msk0 and type 2 focuses msk1. Any other type has no rows in this
                ' grid.
                Me.Controls("msk" & nType - 1).Focus()
            End If
        Catch ex
        End Try
    End Sub

    Private Sub txt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.Leave, txt1.Leave
        Try
            ' Resets the click-selection flag so the next box entered selects all on its first
            ' click.
            bSelect = False
        Catch ex As Exception
        End Try
    End Sub

    Private Sub grd0_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd0.CellValueChanged
        Try
            ' EditBalance loads the changed row into the edit boxes, and cmd_Click with cmd1
            ' stores it at once. The write inside AddBalance fires this event again, but bBusy
            ' makes that nested store return immediately.
            EditBalance()
            cmd_Click(cmd1, Nothing)
        Catch ex As Exception
        End Try
    End Sub
End Class
