' Drives the search and filter fields of the recording form, where the txtS text boxes and the
' mskS date boxes work as from/to pairs. Leaving a from-field copies its text into its to-field,
' and entering a to-field repeats that copy. Focusing or typing in certain txtS fields shows and
' refreshes one of the lookup lists through ShowInlistBox, with the field's number kept in the
' list's Tag. The shared bSelect flag lets a click select a whole field once until the field is
' left, and bBackKey lets a Back or Delete key skip date completion in the next TextChanged.
' cmdS_Click sets the filter mode, runs MainFilters and then ClickFunction and SetRecordButtonsA;
' most handlers swallow exceptions silently, and Option Compare Text makes string comparisons in
' the file ignore case.
Option Compare Text

Imports System.Windows.Forms
Imports DevComponents.DotNetBar
Imports System.Drawing.Color
Imports System.Data.SqlClient
Imports System.Management

Partial Public Class frmRecording
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Delete branches on m_index: 0 runs btn2's click handler, 1 does nothing, and 2 deletes
    ''' through R_DelData only after an access right check and a confirmation. Enter calls EditLine
    ''' and then moves the current cell.
    ''' </summary>
    Private Sub grd0_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grd0.KeyDown
        Dim s As String, nResult As Short
        Dim nStyle As Short
        Try
            ' The Finally block restores the cursor on every path, including the Exit Sub taken
            ' when the user answers No.
            Cursor = Cursors.WaitCursor
            If e.KeyCode = Keys.Delete Then
                If m_index = 0 Then
                    ' Delete with m_index 0 does the same as clicking btn2, but with Nothing as
                    ' the event arguments.
                    btn_Click(btn2, Nothing)
                ElseIf m_index = 1 Then
                ElseIf m_index = 2 Then
                    ' Users without this access right get no prompt and no message, and nothing is
                    ' deleted.
                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr), "7.80.10.000", 0, 0) Then
                        ' No is the default button, so pressing Enter on the prompt does not
                        ' confirm the deletion.
                        nStyle = MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2
                        Beep()
                        nResult = MsgBox(g_Messages.ShowMessage(6), nStyle, globalvars.g_sAppTitle)
                        ' 6 is the Yes result of MsgBox; any other answer leaves the data as it
                        ' is.
                        If nResult = 6 Then
                            R_DelData()
                        Else
                            Exit Sub
                        End If
                    End If
                End If
            ElseIf e.KeyCode = Keys.Enter Then
                EditLine()
                ' Runs only when the current row is not the last one, and then moves to column 0
                ' of the row above. On the first row the index is -1, and the resulting exception
                ' ends in the empty Catch.
                If grd0.CurrentRow.Index < (grd0.RowCount - 1) Then
                    grd0.CurrentCell = grd0.Item(0, grd0.CurrentRow.Index - 1)
                End If
            End If
        Catch ex As Exception
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub grd0_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grd0.MouseDown
        ' A right click hides mnu5 and disables mnu6, mnu8 and mnu9; nothing in this file turns
        ' them back on.
        If e.Button = MouseButtons.Right Then
            mnu5.Visible = False
            mnu6.Enabled = False
            mnu8.Enabled = False
            mnu9.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The first click after entering a field selects all of its text if nothing is selected yet.
    ''' bSelect then stops later clicks from selecting again, so the user can place the caret, until
    ''' txtS0_Leave clears the flag.
    ''' </summary>
    Private Sub txtS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtS0.Click, txtS1.Click, txtS2.Click, txtS3.Click, txtS4.Click, txtS5.Click, _
                                                                                        txtS6.Click, txtS7.Click, txtS8.Click, txtS9.Click, txtS10.Click, txtS11.Click, txtS12.Click, txtS13.Click, txtS14.Click
        Dim oText As System.Windows.Forms.TextBox
        Dim s As String

        oText = sender
        Try
            If Not bSelect Then
                s = oText.SelectedText
                If s.Trim.Length = 0 Then
                    oText.SelectAll()
                    bSelect = True
                End If
            End If
        Catch ex As Exception
        End Try


    End Sub

    Private Sub txtS0_GotFocus(sender As Object, e As EventArgs) Handles txtS0.GotFocus, txtS1.GotFocus, txtS2.GotFocus, txtS3.GotFocus, txtS4.GotFocus, txtS5.GotFocus, _
                                                                        txtS6.GotFocus, txtS7.GotFocus, txtS8.GotFocus, txtS9.GotFocus, txtS10.GotFocus, txtS11.GotFocus, txtS12.GotFocus, txtS13.GotFocus, txtS14.GotFocus
        Dim nIndex As Short
        ' The Select Case branches below treat nIndex as the number in the sender's name, such as
        ' 12 for txtS12.
        nIndex = F.GVal(sender.name)
        Try
            ' Entering a to-field copies its from-field, in the pairs 0→1, 2→3, 4→5, 6→7, 8→9,
            ' 11→12 and 13→14. Field 10 has no partner.
            Select Case nIndex
                Case 1
                    txtS1.Text = txtS0.Text
                Case 3
                    txtS3.Text = txtS2.Text
                Case 5
                    txtS5.Text = txtS4.Text
                Case 7
                    txtS7.Text = txtS6.Text
                Case 9
                    txtS9.Text = txtS8.Text
                Case 12
                    txtS12.Text = txtS11.Text
                Case 14
                    txtS14.Text = txtS13.Text
            End Select
            Select Case nIndex
                ' Fields 2 to 5 and 10 use lst0; the overlapping ranges add no field beyond 2 to
                ' 5. Fields 0, 1, 6 and 7 change no list visibility.
                Case 2 To 3, 4, 4 To 5, 10
                    ' The Tag records which field the list is serving at the moment.
                    lst0.Tag = nIndex
                    lst0.Visible = True
                    tabc0.SelectedIndex = 0
                    lst1.Visible = False
                    lst3.Visible = False
                    lst4.Visible = False
                    lst5.Visible = False

                Case 8 To 9
                    lst1.Tag = nIndex
                    lst0.Visible = False
                    lst4.Visible = False
                    lst1.Visible = True
                    tabc0.SelectedIndex = 0
                    lst3.Visible = False
                    lst4.Visible = False
                    lst5.Visible = False

                Case 11 To 12
                    lst4.Tag = nIndex
                    lst0.Visible = False
                    lst1.Visible = False
                    tabc0.SelectedIndex = 0
                    lst3.Visible = False
                    lst4.Visible = True
                    lst5.Visible = False
                Case 13 To 14
                    lst5.Tag = nIndex
                    lst0.Visible = False
                    lst1.Visible = False
                    tabc0.SelectedIndex = 0
                    lst3.Visible = False
                    lst4.Visible = False
                    lst5.Visible = True
            End Select
            ' ShowInlistBox is called for every field, including those that match no list case
            ' above.
            ShowInlistBox(nIndex, True)

            ' The column widths are saved with (False, False) only while txtS10 is empty.
            If txtS10.Text = "" Then
                SaveColumnSizeWidth(False, False)
            End If
            ' Selects the field's text from position 0, so typing replaces the whole value.
            CType(sender, System.Windows.Forms.TextBox).Select(0, F.Length(CType(sender, System.Windows.Forms.TextBox).Text))

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' While lst0 is visible and not empty, Down and Up move its selection within its bounds, and
    ''' the code part of the selected line is written into txtS10. Only txtS10 is wired to this
    ''' handler.
    ''' </summary>
    Private Sub txtS10_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtS10.KeyDown
        Dim s As String, sValue As String
        Dim nIndex As Short
        Try
            If e.KeyCode = System.Windows.Forms.Keys.Down Or e.KeyCode = System.Windows.Forms.Keys.Up Then
                Select Case sender.name
                    Case "txtS10"
                        If lst0.Visible And lst0.Items.Count > 0 Then
                            Select Case e.KeyCode
                                Case Keys.Down
                                    ' Down stops at the last item; with nothing selected (index
                                    ' -1) it moves to the first item.
                                    If lst0.SelectedIndex <> lst0.Items.Count - 1 Then
                                        lst0.SelectedIndex = lst0.SelectedIndex + 1
                                    End If
                                Case Keys.Up
                                    ' Up stops at the first item and does nothing when no item is
                                    ' selected.
                                    If lst0.SelectedIndex > 0 Then
                                        lst0.SelectedIndex = lst0.SelectedIndex - 1
                                    End If
                            End Select
                            s = lst0.Text
                            ' InStr gives the 1-based position of the first tab, or 0 if there is
                            ' none. With a tab at position 5, F.Left gets length 4, the characters
                            ' before the tab. With no tab, or a tab as the first character, length
                            ' 2 is used.
                            nIndex = InStr(s, Chr(9))
                            If nIndex > 1 Then
                                sValue = F.Left(s, nIndex - 1)
                            Else
                                sValue = F.Left(s, 2)
                            End If
                            ' Setting the text raises txtS0_TextChanged for field 10, which fills
                            ' the date masks and disables btn8 to btn15.
                            txtS10.Text = sValue

                        End If

                End Select
            Else

            End If
        Catch ex As Exception
            ' Unlike most handlers in the file, this one shows the error to the user.
            Beep()
            MsgBox(ex.ToString)
        End Try


    End Sub

    Private Sub txtS_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtS0.KeyPress, txtS1.KeyPress, txtS2.KeyPress, txtS3.KeyPress, txtS4.KeyPress, txtS5.KeyPress, _
                                        txtS6.KeyPress, txtS7.KeyPress, txtS8.KeyPress, txtS9.KeyPress, txtS10.KeyPress, txtS11.KeyPress, txtS12.KeyPress, txtS13.KeyPress, txtS14.KeyPress
        Dim nIndex As Short
        Try
            nIndex = F.GVal(sender.name)

            ' Only when F.Length of the field's Tag is above zero and the key is a character with
            ' code 32 or more is it replaced by the result of F.EditKeyPressControl. Control keys
            ' such as Backspace pass through unchanged. The field is found by name inside exp0, so
            ' a txtS box outside that container makes the lookup fail into the empty Catch.
            If F.Length(Controls("exp0").Controls("txtS" & nIndex).Tag) > 0 And Asc(e.KeyChar) >= 32 Then
                e.KeyChar = F.EditKeyPressControl(sender, e.KeyChar)
            Else
                Return
            End If
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Typing refreshes the lookup list for fields 2 to 5 and 8 to 14. Fields 0, 1, 6 and 7 are not
    ''' wired to it, so the Select Case repeats the same filter.
    ''' </summary>
    Private Sub txtS1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtS2.KeyUp, txtS3.KeyUp, txtS4.KeyUp, txtS5.KeyUp, _
                                                                                                            txtS8.KeyUp, txtS9.KeyUp, txtS10.KeyUp, txtS11.KeyUp, txtS12.KeyUp, txtS13.KeyUp, txtS14.KeyUp
        Dim nIndex As Short
        Try
            nIndex = F.GVal(sender.name)
            Select Case nIndex
                Case 2 To 5, 8 To 14
                    ShowInlistBox(nIndex, True)
            End Select
        Catch ex As Exception
        End Try

    End Sub

    Private Sub txtS0_Leave(sender As Object, e As EventArgs) Handles txtS0.Leave, txtS1.Leave, txtS2.Leave, txtS3.Leave, txtS4.Leave, txtS5.Leave, _
                                                   txtS6.Leave, txtS7.Leave, txtS8.Leave, txtS9.Leave, txtS10.Leave, txtS11.Leave, txtS12.Leave, txtS13.Leave, txtS14.Leave
        Try
            ' Clearing the flag here lets the next click on any search field select all of its
            ' text again.
            bSelect = False

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Leaving a from-field overwrites its to-field with the from-field's text, whatever the
    ''' to-field held. The pairs are the same as in txtS0_GotFocus.
    ''' </summary>
    Private Sub txtS0_LostFocus(sender As Object, e As EventArgs) Handles txtS0.LostFocus, txtS1.LostFocus, txtS2.LostFocus, txtS3.LostFocus, txtS4.LostFocus, txtS5.LostFocus, _
                                                        txtS6.LostFocus, txtS7.LostFocus, txtS8.LostFocus, txtS9.LostFocus, txtS10.LostFocus, txtS11.LostFocus, txtS12.LostFocus, txtS13.LostFocus, txtS14.LostFocus
        Dim nIndex As Short
        nIndex = F.GVal(sender.name)

        Try
            Select Case nIndex
                Case 0
                    txtS1.Text = txtS0.Text
                Case 2
                    txtS3.Text = txtS2.Text
                Case 4
                    txtS5.Text = txtS4.Text
                Case 6
                    txtS7.Text = txtS6.Text
                Case 8
                    txtS9.Text = txtS8.Text
                Case 11
                    txtS12.Text = txtS11.Text
                Case 13
                    txtS14.Text = txtS13.Text

            End Select

        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtS0_TextChanged(sender As Object, e As EventArgs) Handles txtS0.TextChanged, txtS1.TextChanged, txtS2.TextChanged, txtS3.TextChanged, txtS4.TextChanged, txtS5.TextChanged, _
                                                    txtS6.TextChanged, txtS7.TextChanged, txtS8.TextChanged, txtS9.TextChanged, txtS10.TextChanged, txtS11.TextChanged, txtS12.TextChanged, txtS13.TextChanged, txtS14.TextChanged
        Dim dDate As Date, dStart As Date, dEnd As Date, nIndex As Short

        nIndex = F.GVal(sender.name)

        Try
            ' Any edit marks the filter as pending and makes cmd3 the Enter button of the form, so
            ' pressing Enter runs the search.
            bApplyFilter = True
                AcceptButton = cmd3
                Select Case nIndex
                    Case 10
                        ' The date range comes from the current calendar year when
                        ' g_nActYearCurrent is true, and from the previous one otherwise.
                        If globalVarsGL.g_nActYearCurrent Then
                            dEnd = globalVarsGL.g_dActCalEnd
                            dStart = globalVarsGL.g_dActCalStart
                        Else
                            dEnd = globalVarsGL.g_dPrevCalEnd
                            dStart = globalVarsGL.g_dPrevCalStart
                        End If
                        If dDate > dEnd Then
                            dEnd = dEnd
                        End If
                        If dDate < dStart Then
                            dStart = dStart
                        End If
                        Select Case txtS10.Text
                            ' A non-empty txtS10 fills only those date masks that are still blank
                            ' with the year's start and end in g_sDateFormat. It then disables
                            ' btn8 to btn15 and sets Sort to 2.
                            Case Is <> ""
                                If mskS0.Text = lblBlankMask.Text Then mskS0.Text = Format$(dStart, globalvars.g_sDateFormat)
                                If mskS1.Text = lblBlankMask.Text Then mskS1.Text = Format$(dEnd, globalvars.g_sDateFormat)

                                btn8.Enabled = False
                                btn9.Enabled = False
                                btn10.Enabled = False
                                btn11.Enabled = False
                                btn12.Enabled = False
                                btn13.Enabled = False
                                btn14.Enabled = False
                                btn15.Enabled = False
                                g_GLDataFunctions.Sort = 2

                            Case Else
                                ' Clearing txtS10 drops the filter at once. It blanks both dates,
                                ' re-enables the buttons (including btn19), resets the filter
                                ' flags and Sort, saves the column widths and reloads the grid
                                ' through ShowData.
                                mskS0.Text = lblBlankMask.Text
                                mskS1.Text = lblBlankMask.Text
                                lblValS0.Text = ""
                                btn8.Enabled = True
                                btn9.Enabled = True
                                btn10.Enabled = True
                                btn11.Enabled = True
                                btn12.Enabled = True
                                btn13.Enabled = True
                                btn14.Enabled = True
                                btn15.Enabled = True
                                btn19.Enabled = True
                                ' This overrides the True set at the start of the handler, so an
                                ' empty txtS10 leaves no pending filter.
                                bApplyFilter = False
                                globalVarsGL.g_nFilterMode = 0
                                globalVarsGL.g_bFilterFlag = False
                                g_GLDataFunctions.Sort = 0
                                SaveColumnSizeWidth(True, False)
                                ShowData()
                        End Select


                End Select
        Catch ex As Exception
        End Try

    End Sub


    Private Sub cmdS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd2.Click, cmd3.Click
        Dim nButton As Short
        Try
            Cursor = Cursors.WaitCursor
            ' The button number is the last character of its name: cmd2 gives 2 and cmd3 gives 3.
            ' Only the last digit is read.
            nButton = CShort(F.Right(CType(sender, System.Windows.Forms.Button).Name.ToString, 1))
            ' The filter mode is set before validation, so it stays set even when validation
            ' fails.
            If chk11.Checked Then
                globalVarsGL.g_nFilterMode = 2
            Else
                globalVarsGL.g_nFilterMode = 0
            End If

        ' cmd3 clears bApplyFilterMore and bApplySearch, and cmd2 sets bApplyFilterMore and resets
        ' nApplyMode. Both then call MainFilters with their number.
        If ValidateSearch() Then
            Select Case nButton
                Case 3
                    bApplyFilterMore = False
                    bApplySearch = False
                Case 2
                    bApplyFilterMore = True
                    globalVarsGL.nApplyMode = 0
            End Select
            bApplyFilter = True
            MainFilters(nButton)
        Else
            bApplyFilter = False
        End If
        ' After filtering, the row count of the grid chooses between the "Recording" and
        ' "NewTable" calls of ClickFunction.
        If grd0.RowCount <> 0 Then
            Call ClickFunction("Recording")
        Else
            Call ClickFunction("NewTable")
        End If
        SetRecordButtonsA()
        Catch ex As Exception
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

    Private Function ValidateSearch() As Boolean
        Try
            ' Returns True on every path; nothing is checked.
            ValidateSearch = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Checks the mskS2/mskS3 date pair. If the to-date is earlier, for example from 10.05 and to
    ''' 01.05, it shows message 502, focuses the to-date and returns False, the default value of the
    ''' function. Equal dates pass.
    ''' </summary>
    Private Function ValidateVD() As Boolean
        Dim dFrom As Date, dTo As Date, bSwap As Boolean
        Try
            ' The order of the dates is checked only when both the from-date and the to-date are
            ' valid dates.
            If mskS2.Text <> lblBlankMask.Text And IsDate(mskS2.Text) And IsDate(mskS3.Text) Then
                dFrom = CDate(mskS2.Text)
                dTo = CDate(mskS3.Text)
                bSwap = (dTo < dFrom)
            End If

            If bSwap Then
                Beep()
                MsgBox(g_Messages.ShowMessage(502), MsgBoxStyle.Information, Me.Text)
                mskS3.Focus()
                Exit Function
            End If
            ValidateVD = True
        Catch ex As Exception
        End Try
    End Function

    Private Function ValidateBD() As Boolean
        Dim dFrom As Date, dTo As Date, bSwap As Boolean
        Try
            ' Because of Or, CDate runs whenever the from-mask is not blank, even if its text is
            ' not a date. If either CDate throws, for example with a blank to-date, the Catch is
            ' reached before ValidateBD is set, so the function returns False with no message.
            If mskS0.Text <> lblBlankMask.Text Or IsDate(mskS0.Text) Then
                dFrom = CDate(mskS0.Text)
                dTo = CDate(mskS1.Text)
                bSwap = (dTo < dFrom)
            End If

            If bSwap Then
                Beep()
                MsgBox(g_Messages.ShowMessage(502), MsgBoxStyle.Information, Me.Text)
                mskS1.Focus()
                Exit Function
            End If
            ValidateBD = True
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Checks that the txtS6 number is not above txtS7. From 20 and to 10 shows message 503,
    ''' focuses txtS7 and returns False. An empty from-field skips the check. A non-numeric or empty
    ''' to-field makes CInt throw, which returns False with no message.
    ''' </summary>
    Private Function ValidateTN() As Boolean
        Dim bSwap As Boolean
        Try
            If txtS6.Text <> "" Then
                bSwap = (CInt(txtS6.Text) > CInt(txtS7.Text))
            End If
            If bSwap Then
                Beep()
                MsgBox(g_Messages.ShowMessage(503), MsgBoxStyle.Exclamation, "")
                txtS7.Focus()
                Exit Function
            End If
            ValidateTN = True
        Catch ex As Exception
        End Try
    End Function

    Private Function ValidateVN() As Boolean
        Dim bSwap As Boolean
        Try
            ' Works like ValidateTN, but for the txtS0/txtS1 pair.
            If txtS0.Text <> "" Then
                bSwap = (CInt(txtS0.Text) > CInt(txtS1.Text))
            End If
            If bSwap Then
                Beep()
                MsgBox(g_Messages.ShowMessage(503), MsgBoxStyle.Exclamation, "")
                txtS1.Focus()
                Exit Function
            End If
            ValidateVN = True
        Catch ex As Exception
        End Try
    End Function


    ''' <summary>
    ''' Selects a date box's text once on the first click, sharing the bSelect flag with the txtS
    ''' fields.
    ''' </summary>
    Private Sub mskS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mskS0.Click, mskS1.Click, mskS2.Click, mskS3.Click
        Dim oText As System.Windows.Forms.MaskedTextBox
        Dim s As String

        oText = sender
        Try
            If Not bSelect Then
                s = oText.SelectedText
                If s.Trim.Length = 0 Then
                    oText.SelectAll()
                    bSelect = True
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub


    Private Sub mskS_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mskS0.GotFocus, mskS1.GotFocus, mskS2.GotFocus, mskS3.GotFocus
        Dim nIndex As Short

        nIndex = F.GVal(sender.name)

        Try
            ' Unlike the txtS pairs, a to-date is filled from its from-date only while it still
            ' shows the blank mask, so a date the user typed is kept.
            Select Case nIndex
                Case 1
                    If mskS1.Text = lblBlankMask.Text Then
                        mskS1.Text = mskS0.Text
                    End If
                Case 3
                    If mskS3.Text = lblBlankMask.Text Then
                        mskS3.Text = mskS2.Text
                    End If
            End Select
           ' A failing SelectAll is caught here, apart from the outer Try.
           Try
                CType(sender, System.Windows.Forms.MaskedTextBox).SelectAll()
            Catch ex As Exception
            End Try

        Catch ex As Exception
        End Try

    End Sub

    Private Sub mskS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles mskS0.KeyDown, mskS1.KeyDown, mskS2.KeyDown, mskS3.KeyDown
        Dim sIndex As String
        Try
            ' F4 opens DateLookup for the matching date box and then returns focus to it. sIndex
            ' is a String, so the cases compare against the text "0" to "3".
            If e.KeyCode = Keys.F4 Then
                sIndex = F.GVal(sender.name)
                Select Case sIndex
                    Case "0"
                        DateLookup(mskS0)
                        mskS0.Focus()
                    Case "1"
                        DateLookup(mskS1)
                        mskS1.Focus()
                    Case "2"
                        DateLookup(mskS2)
                        mskS2.Focus()
                    Case "3"
                        DateLookup(mskS3)
                        mskS3.Focus()
                End Select
            Else
                If e.KeyCode = Keys.Back Then
                    ' Back and Delete both set bBackKey, so the next TextChanged keeps the text as
                    ' it is instead of completing it as a date.
                    bBackKey = True
                ElseIf e.KeyCode = Keys.Delete Then
                    bBackKey = True
                End If

            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub mskS_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mskS0.Leave, mskS1.Leave, mskS2.Leave, mskS3.Leave
        Try
            bSelect = False
        Catch ex As Exception
        End Try
    End Sub


    Private Sub mskS_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mskS0.LostFocus, mskS1.LostFocus, mskS2.LostFocus, mskS3.LostFocus
        Dim nIndex As Short, s1 As String, s2 As String

        nIndex = F.GVal(sender.name)

        Try
            ' An empty box is left as it is. Otherwise the text is passed through CheckIfDate1_GL,
            ' and the result is written back only when g_DateFunctions.CheckIfDate accepts it and
            ' it differs from what was typed.
            s1 = Trim(Controls("exp0").Controls("mskS" & nIndex).Text)
            If Len(s1) <> 0 Then
                s2 = CheckIfDate1_GL(s1)
                If g_DateFunctions.CheckIfDate(CStr(s2)) Then
                    If s1 <> s2 Then
                        Controls("exp0").Controls("mskS" & nIndex).Text = s2
                    End If
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub mskS_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mskS0.TextChanged, mskS1.TextChanged, mskS2.TextChanged, mskS3.TextChanged
        Try


            ' After Back or Delete the text is assigned unchanged and the flag is cleared, so a
            ' character just removed is not put back by completion. Every other change is passed
            ' through CheckIfDate1_GL.
            If bBackKey Then
                CType(sender, System.Windows.Forms.MaskedTextBox).Text = sender.text
                bBackKey = False
            Else
                CType(sender, System.Windows.Forms.MaskedTextBox).Text = CheckIfDate1_GL(sender.text)
            End If
            ' Editing a date also makes cmd3 the Enter button, as with the txtS fields.
            AcceptButton = cmd3

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Selects a msk box's text once on the first click, using the same bSelect flag as the search
    ''' fields.
    ''' </summary>
    Private Sub msk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk5.Click, msk4.Click, msk2.Click, msk3.Click, msk1.Click, msk0.Click
        Dim oText As System.Windows.Forms.MaskedTextBox
        Dim s As String

        oText = sender
        Try
            If Not bSelect Then
                s = oText.SelectedText
                If s.Trim.Length = 0 Then
                    oText.SelectAll()
                    bSelect = True
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub msk_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msk5.GotFocus, msk4.GotFocus, msk2.GotFocus, msk3.GotFocus, msk1.GotFocus, msk0.GotFocus
        Dim sIndex As String

        Try
            ' Entering msk2 enables cmd6 and sets txt6 to 0. Entering msk3 enables cmd6 and checks
            ' opt1. The other msk boxes only select their text.
            CType(sender, System.Windows.Forms.MaskedTextBox).SelectAll()
            sIndex = F.GVal(sender.name)
            Select Case sIndex
                Case 2
                    Me.cmd6.Enabled = True
                    txt6.Text = 0
                Case 3
                    Me.cmd6.Enabled = True
                    opt1.Checked = True
            End Select
        Catch ex As Exception
        End Try

    End Sub


End Class
