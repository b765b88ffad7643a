' Turns the account combo boxes cbo7 to cbo11 on the recording form into type-ahead lookups, and
' steps a reporting period with the vsBookText scroller. Each combo forwards its focus and key
' events to a paired box (txt0, txt1, txtSB0, txtR0 or txtR1), so the pair behaves as one input.
' Keys set g_bSearch. TextChanged then filters that combo's own copy of the MLG001 table, which
' PopulateToolMLG001 must have loaded, and opens the drop-down. Leaving a combo copies the chosen
' account number into the paired box. Option Compare Text makes text comparisons in this file
' ignore case.
Option Compare Text
Imports DevComponents.DotNetBar
Imports mango.AdmF
Imports mango.BLLCd
Imports combit.ListLabel17
Imports System.Data.OleDb
Partial Public Class frmRecording
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Moves dDateTemp by one period per scroller event and shows a label for the new period in
    ''' txtR14. The period kind comes from cbo3: index 0 is a week, 1 a month, 2 a quarter and 3 a
    ''' half-year. Only the direction of the change counts, so a jump of several scroller steps
    ''' still moves just one period.
    ''' </summary>
    Private Sub vsBookText_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles vsBookText.ValueChanged

        Try
            ' A lower scroller value moves the date forward and a higher one moves it back. An
            ' unchanged value touches nothing except previousValue.
            If previousValue > vsBookText.Value Then

                Select Case cbo3.SelectedIndex
                    Case 0
                        '*** Week
                        dDateTemp = DateAdd("ww", 1, dDateTemp)
                        ' The week case labels the new date with whatever
                        ' g_DateFunctions.GetWorkWeek returns for it.
                        txtR14.Text = g_DateFunctions.GetWorkWeek(dDateTemp)
                    Case 1
                        '*** Monat

                        dDateTemp = DateAdd("m", 1, dDateTemp)

                        ' The message number is 242 plus the month of the new date, so a date in
                        ' March shows message 245.
                        Select Case dDateTemp.Month
                            Case 1
                                txtR14.Text = g_Messages.ShowMessage(243)
                            Case 2
                                txtR14.Text = g_Messages.ShowMessage(244)
                            Case 3
                                txtR14.Text = g_Messages.ShowMessage(245)
                            Case 4
                                txtR14.Text = g_Messages.ShowMessage(246)
                            Case 5
                                txtR14.Text = g_Messages.ShowMessage(247)
                            Case 6
                                txtR14.Text = g_Messages.ShowMessage(248)
                            Case 7
                                txtR14.Text = g_Messages.ShowMessage(249)
                            Case 8
                                txtR14.Text = g_Messages.ShowMessage(250)
                            Case 9
                                txtR14.Text = g_Messages.ShowMessage(251)
                            Case 10
                                txtR14.Text = g_Messages.ShowMessage(252)
                            Case 11
                                txtR14.Text = g_Messages.ShowMessage(253)
                            Case 12
                                txtR14.Text = g_Messages.ShowMessage(254)
                        End Select
                    ' The label depends only on the month after adding three months: 15 Nov
                    ' becomes 15 Feb, which gives "Q1".
                    Case 2
                        '*** Quartal
                        Try
                            dDateTemp = DateAdd("m", 3, dDateTemp)
                            Select Case dDateTemp.Month
                                Case 1, 2, 3
                                    txtR14.Text = "Q1"
                                Case 4, 5, 6
                                    txtR14.Text = "Q2"
                                Case 7, 8, 9
                                    txtR14.Text = "Q3"
                                Case 10, 11, 12
                                    txtR14.Text = "Q4"
                            End Select

                        Catch ex As Exception

                        End Try

                    ' DateAdd clamps the day to the end of the target month, so 31 Aug plus six
                    ' months is 28 or 29 Feb, which gives "1.Semester".
                    Case 3
                        '*** Halbjahr
                        Try
                            dDateTemp = DateAdd("m", 6, dDateTemp)
                            Select Case dDateTemp.Month
                                Case 1, 2, 3, 4, 5, 6
                                    txtR14.Text = "1.Semester"
                                Case 7, 8, 9, 10, 11, 12
                                    txtR14.Text = "2.Semester"
                            End Select
                        Catch ex As Exception

                        End Try


                End Select
            ElseIf previousValue < vsBookText.Value Then

                ' This branch mirrors the forward branch with negative offsets, and each period
                ' kind picks its label the same way.
                Select Case cbo3.SelectedIndex
                    Case 0
                        '*** Week
                        dDateTemp = DateAdd("ww", -1, dDateTemp)
                        txtR14.Text = g_DateFunctions.GetWorkWeek(dDateTemp)
                    Case 1
                        '*** Monat

                        dDateTemp = DateAdd("m", -1, dDateTemp)

                        Select Case dDateTemp.Month
                            Case 1
                                txtR14.Text = g_Messages.ShowMessage(243)
                            Case 2
                                txtR14.Text = g_Messages.ShowMessage(244)
                            Case 3
                                txtR14.Text = g_Messages.ShowMessage(245)
                            Case 4
                                txtR14.Text = g_Messages.ShowMessage(246)
                            Case 5
                                txtR14.Text = g_Messages.ShowMessage(247)
                            Case 6
                                txtR14.Text = g_Messages.ShowMessage(248)
                            Case 7
                                txtR14.Text = g_Messages.ShowMessage(249)
                            Case 8
                                txtR14.Text = g_Messages.ShowMessage(250)
                            Case 9
                                txtR14.Text = g_Messages.ShowMessage(251)
                            Case 10
                                txtR14.Text = g_Messages.ShowMessage(252)
                            Case 11
                                txtR14.Text = g_Messages.ShowMessage(253)
                            Case 12
                                txtR14.Text = g_Messages.ShowMessage(254)
                        End Select
                    Case 2
                        '*** Quartal
                        Try
                            dDateTemp = DateAdd("m", -3, dDateTemp)
                            Select Case dDateTemp.Month
                                Case 1, 2, 3
                                    txtR14.Text = "Q1"
                                Case 4, 5, 6
                                    txtR14.Text = "Q2"
                                Case 7, 8, 9
                                    txtR14.Text = "Q3"
                                Case 10, 11, 12
                                    txtR14.Text = "Q4"
                            End Select

                        Catch ex As Exception

                        End Try

                    Case 3
                        '*** Halbjahr
                        Try
                            dDateTemp = DateAdd("m", -6, dDateTemp)
                            Select Case dDateTemp.Month
                                Case 1, 2, 3, 4, 5, 6
                                    txtR14.Text = "1.Semester"
                                Case 7, 8, 9, 10, 11, 12
                                    txtR14.Text = "2.Semester"

                            End Select
                        Catch ex As Exception

                        End Try


                End Select
            End If

            ' Stored last so the next event compares against this value. An exception in the week
            ' or month case skips this line, so the old reference stays.
            previousValue = vsBookText.Value

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Adjusts the grid's context menu items before a right-click menu appears. Other mouse buttons
    ''' leave the menu alone.
    ''' </summary>
    Private Sub grd1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grd1.MouseDown


        Dim nIndex As Integer = F.GVal(sender.name)

        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then

                ' Only an index of 0 hides mnu5 and disables mnu6 and mnu8. mnu9 is disabled on
                ' every right click.
                Select Case nIndex
                    Case 0
                        mnu5.Visible = False
                        mnu6.Enabled = False
                        mnu8.Enabled = False

                End Select
                mnu9.Enabled = False

            End If


        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Clearing the form's default button while a list has focus stops Enter from clicking cmd0, so
    ''' lst0_KeyDown receives the Enter key instead.
    ''' </summary>
    Private Sub lst_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles lst0.GotFocus, lst1.GotFocus, lst2.GotFocus, lst3.GotFocus, lst4.GotFocus, lst5.GotFocus, lst6.GotFocus
        Try
            Me.AcceptButton = Nothing

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Enter in any of the seven lists acts like a double click on that list. The handler receives
    ''' Nothing as its event argument, so lst_DoubleClick must not read it.
    ''' </summary>
    Private Sub lst0_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lst0.KeyDown, lst1.KeyDown, lst2.KeyDown, lst3.KeyDown, lst4.KeyDown, lst5.KeyDown, lst6.KeyDown

        Dim nIndex As Integer
        Try
            nIndex = F.GVal(sender.name)
            If e.KeyCode = Keys.Enter Then

                Select Case nIndex
                    Case 0
                        lst_DoubleClick(lst0, Nothing)
                    Case 1
                        lst_DoubleClick(lst1, Nothing)
                    Case 2
                        lst_DoubleClick(lst2, Nothing)
                    Case 3
                        lst_DoubleClick(lst3, Nothing)
                    Case 4
                        lst_DoubleClick(lst4, Nothing)
                    Case 5
                        lst_DoubleClick(lst5, Nothing)
                    Case 6
                        lst_DoubleClick(lst6, Nothing)

                End Select

            End If
            ' cmd0 becomes the default button again after any key in a list, including after the
            ' Enter action above.
            Me.AcceptButton = cmd0

        Catch ex As Exception

        End Try


    End Sub


    ''' <summary>
    ''' Handles the keys that are not text for the account combos. Up, Down and Return do nothing
    ''' and leave g_bSearch unset, so moving through the open list does not refilter it.
    ''' </summary>
    Private Sub cbo7_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbo10.KeyDown, cbo11.KeyDown, cbo7.KeyDown, cbo8.KeyDown, cbo9.KeyDown

        Dim nIndex As Integer = F.GVal(sender.name)
        Dim sTemp As String = String.Empty
        Dim bOK As Boolean

        Try
            If (e.KeyCode = Keys.Down) Or (e.KeyCode = Keys.Up) Then
            ElseIf e.KeyCode = Keys.Return Then

            ElseIf e.KeyCode = Keys.F4 Then

                ' F4 opens the account lookup only for cbo10 and cbo11; in cbo7, cbo8 and cbo9 it
                ' does nothing.
                Select Case nIndex
                    Case 10
                        sTemp = LookUpAccounts(cbo10.Text, "234156", cbo2.Text, 0) '<- personal cri. bizim, firmalara göre çoğaltılabilir.
                        ' An empty lookup result leaves the combo as it is, but the filter below
                        ' still runs on its current text.
                        If sTemp <> Nothing Then
                            bOK = ShowAccountNr(cbo10, "", sTemp, True, "", "", 3)
                        End If
                        ' The flag is set before the direct call because cbo7_TextChanged exits at
                        ' once while g_bSearch is False.
                        g_bSearch = True
                        cbo7_TextChanged(cbo10, Nothing)
                    Case 11
                        sTemp = LookUpAccounts(cbo11.Text, "234156", cbo2.Text, 0) '<- personal cri. bizim, firmalara göre çoğaltılabilir.
                        If sTemp <> Nothing Then
                            bOK = ShowAccountNr(cbo11, "", sTemp, True, "", "", 3)
                        End If
                        g_bSearch = True
                        cbo7_TextChanged(cbo11, Nothing)

                End Select

            ElseIf e.KeyCode = Keys.Escape Then
                ' Escape in any of these combos acts as a click on cmd1.
                cmd_Click(cmd1, Nothing)

            Else
                ' Any other key arms the search, so the TextChanged that the key causes filters
                ' the list.
                g_bSearch = True
            End If

        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' When a combo loses focus, only the account number is kept in it and its paired box, and then
    ''' the paired box's own LostFocus handling runs.
    ''' </summary>
    Private Sub cbo7_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles cbo10.LostFocus, cbo11.LostFocus, cbo7.LostFocus, cbo8.LostFocus, cbo9.LostFocus
        Dim s() As String
        Dim sToolTip As String = ""
        Dim nIndex As Integer = F.GVal(sender.name)
        Dim nIndexTool As Integer
        Try

            Select Case nIndex

                Case 7
                    If cbo7.SelectedIndex >= 0 Then
                        ' Column 1 of the bound row is Chanum, following the column order of the
                        ' query in PopulateToolMLG001. The combo then shows the bare number
                        ' instead of the "number,  text" display value.
                        sToolTip = CType(CType(sender, System.Windows.Forms.ComboBox).SelectedItem, System.Data.DataRowView).Row(1).ToString
                        nIndexTool = F.GVal(sToolTip)
                        txt0.Text = sToolTip
                        cbo7.Text = sToolTip
                    Else
                        ' With nothing selected and the combo emptied, the paired box is cleared
                        ' as well.
                        If (txt0.Text <> "") And cbo7.Text = "" Then
                            txt0.Text = ""
                        End If
                        '*** Frage was gesucht ist
                        If cbo7.Text <> "" Then
                            Try
                                ' Free text is cut at the first comma, matching the Name format:
                                ' "4400,  Sales" leaves "4400", and text without a comma is kept
                                ' whole after trimming.
                                s = Split(cbo7.Text.Trim, ",")
                                txt0.Text = s(0).ToString.Trim
                                cbo7.Text = txt0.Text.Trim

                            Catch ex As Exception

                            End Try

                        End If

                    End If
                    ' Validation and follow-up for the account continue in the paired box's
                    ' handler.
                    txt_LostFocus(txt0, Nothing)

                Case 8
                    ' cbo8, cbo9, cbo10 and cbo11 follow the same steps as cbo7, each with its own
                    ' paired box and LostFocus handler.
                    If cbo8.SelectedIndex >= 0 Then
                        sToolTip = CType(CType(sender, System.Windows.Forms.ComboBox).SelectedItem, System.Data.DataRowView).Row(1).ToString
                        nIndexTool = F.GVal(sToolTip)
                        txt1.Text = sToolTip
                        cbo8.Text = sToolTip
                    Else
                        If (txt1.Text <> "") And cbo8.Text = "" Then
                            txt1.Text = ""
                        End If
                        '*** Frage was gesucht ist
                        If cbo8.Text <> "" Then
                            Try
                                s = Split(cbo8.Text.Trim, ",")
                                txt1.Text = s(0).ToString.Trim
                                cbo8.Text = txt1.Text.Trim

                            Catch ex As Exception

                            End Try

                        End If

                    End If
                    txt_LostFocus(txt1, Nothing)


                Case 9
                    If cbo9.SelectedIndex >= 0 Then
                        sToolTip = CType(CType(sender, System.Windows.Forms.ComboBox).SelectedItem, System.Data.DataRowView).Row(1).ToString
                        nIndexTool = F.GVal(sToolTip)
                        txtSB0.Text = sToolTip
                        cbo9.Text = sToolTip
                    Else
                        If (txtSB0.Text <> "") And cbo9.Text = "" Then
                            txtSB0.Text = ""
                        End If
                        '*** Frage was gesucht ist
                        If cbo9.Text <> "" Then
                            Try
                                s = Split(cbo9.Text.Trim, ",")
                                txtSB0.Text = s(0).ToString.Trim
                                cbo9.Text = txtSB0.Text.Trim

                            Catch ex As Exception

                            End Try

                        End If

                    End If
                    txtSB_LostFocus(txtSB0, Nothing)

                Case 10
                    If cbo10.SelectedIndex >= 0 Then
                        sToolTip = CType(CType(sender, System.Windows.Forms.ComboBox).SelectedItem, System.Data.DataRowView).Row(1).ToString
                        nIndexTool = F.GVal(sToolTip)
                        txtR0.Text = sToolTip
                        cbo10.Text = sToolTip
                    Else
                        If (txtR0.Text <> "") And cbo10.Text = "" Then
                            txtR0.Text = ""
                        End If
                        '*** Frage was gesucht ist
                        If cbo10.Text <> "" Then
                            Try
                                s = Split(cbo10.Text.Trim, ",")
                                txtR0.Text = s(0).ToString.Trim
                                cbo10.Text = txtR0.Text.Trim

                            Catch ex As Exception

                            End Try

                        End If

                    End If
                    txtR_LostFocus(txtR0, Nothing)

                Case 11
                    If cbo11.SelectedIndex >= 0 Then
                        sToolTip = CType(CType(sender, System.Windows.Forms.ComboBox).SelectedItem, System.Data.DataRowView).Row(1).ToString
                        nIndexTool = F.GVal(sToolTip)
                        txtR1.Text = sToolTip
                        cbo11.Text = sToolTip
                    Else
                        If (txtR1.Text <> "") And cbo11.Text = "" Then
                            txtR1.Text = ""
                        End If
                        '*** Frage was gesucht ist
                        If cbo11.Text <> "" Then
                            Try
                                s = Split(cbo11.Text.Trim, ",")
                                txtR1.Text = s(0).ToString.Trim
                                cbo11.Text = txtR1.Text.Trim

                            Catch ex As Exception

                            End Try

                        End If

                    End If
                    txtR_LostFocus(txtR1, Nothing)


            End Select


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs the filter only while g_bSearch is True. Populatecbo resets the flag first, so the Text
    ''' and DataSource changes it makes re-enter here and return at once instead of recursing.
    ''' </summary>
    Private Sub cbo7_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbo7.TextChanged, cbo8.TextChanged, cbo10.TextChanged, cbo9.TextChanged, cbo11.TextChanged
        Dim nIndex As Integer = F.GVal(sender.name)
        Try
            If g_bSearch = False Then Exit Sub
            Populatecbo(sender, nIndex)

            ' After filtering, the paired box's TextChanged handling runs on the box's current
            ' value.
            Select Case nIndex
                Case 7
                    txt_TextChanged(txt0, Nothing)

                Case 8
                    txt_TextChanged(txt1, Nothing)

                Case 9
                    txtSB_TextChanged(txtSB0, Nothing)
                Case 10
                    txtR_TextChanged(txtR0, Nothing)
                Case 11
                    txtR_TextChanged(txtR1, Nothing)

            End Select
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Runs the same query once for each of the five combos. Each combo gets its own table, so one
    ''' combo's RowFilter never narrows another's list.
    ''' </summary>
    Private Sub PopulateToolMLG001()

        Try

            ' The Name column joins number and text with a comma and two spaces, for example
            ' "4400,  Sales". cbo7_LostFocus relies on that comma to recover the number. Only rows
            ' with Deactivate = 0 are loaded, ordered by number.
            Dim sSql As String = "SELECT Chanum + ',  ' + Chatext AS Name, [Chanum],[Chatext] "
            sSql += "FROM [MLG001] WHERE Deactivate = 0 "
            sSql += "ORDER BY [Chanum], [Chatext] "

            dvMLG001_7 = Nothing
            dvMLG001_7 = BLLDF.ExecuteDataTable(1, sSql)

            dvMLG001_8 = Nothing
            dvMLG001_8 = BLLDF.ExecuteDataTable(1, sSql)

            dvMLG001_9 = Nothing
            dvMLG001_9 = BLLDF.ExecuteDataTable(1, sSql)

            dvMLG001_10 = Nothing
            dvMLG001_10 = BLLDF.ExecuteDataTable(1, sSql)

            dvMLG001_11 = Nothing
            dvMLG001_11 = BLLDF.ExecuteDataTable(1, sSql)

        Catch ex As Exception
            ' A failed load is reported in a message box. The affected table fields stay Nothing,
            ' so later filtering on them fails inside Populatecbo's handler.
            System.Windows.Forms.MessageBox.Show(ex.Message, Me.Text, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Filters the combo's own table by what has been typed and rebinds the combo to the matching
    ''' rows. Blank text unbinds the combo and closes its list.
    ''' </summary>
    Private Sub Populatecbo(ByVal cbo As System.Windows.Forms.ComboBox, ByVal nIndex As Integer)
        '*** ComboBo
        Dim dvTemp As DataView = New DataView
        Dim sLike As String

        Dim sSearchString As String

        Dim cboTmp As ComboBox

        Try

            ' Cleared before any property change below, because those changes raise TextChanged
            ' again.
            g_bSearch = False
            sSearchString = cbo.Text.ToString

            If Trim(sSearchString) <> "" Then
                With cbo
                    .DroppedDown = False
                    ' Unbinding before the filter changes avoids list updates while the combo is
                    ' still bound to the old view.
                    .DataSource = Nothing
                End With

                '*** DataView setzen
                Select Case nIndex
                    Case 7
                        dvTemp = dvMLG001_7.DefaultView
                    Case 8
                        dvTemp = dvMLG001_8.DefaultView
                    Case 9
                        dvTemp = dvMLG001_9.DefaultView
                    Case 10
                        dvTemp = dvMLG001_10.DefaultView
                    Case 11
                        dvTemp = dvMLG001_11.DefaultView

                End Select

                ' Single quotes are doubled for the filter expression, so "O'Neil" becomes
                ' "O''Neil" and cannot end the literal early.
                Dim sFilterValue As String = sSearchString.Replace("'", "''")
                ' Numeric input matches rows whose number or text starts with it, so "44" finds
                ' account 4400 and texts beginning with "44". Other input matches text prefixes
                ' only.
                If IsNumeric(sSearchString) Then
                    sLike = "Chanum LIKE '" & sFilterValue & "*' OR "
                    sLike += "Chatext LIKE '" & sFilterValue & "%' "
                Else
                    sLike = "Chatext LIKE '" & sFilterValue & "%'"
                End If

                dvTemp.RowFilter = sLike
                ' With no match the combo stays unbound and its list stays closed, but the typed
                ' text is still restored below.
                If dvTemp.Count > 0 Then
                    With cbo
                        cboTmp = cbo
                        cboTmp.DataSource = dvTemp
                        cboTmp.DisplayMember = "Name"
                        cboTmp.ValueMember = "Chanum"
                        cboTmp.DropDownWidth = 400
                        ' Binding selects the first row on its own. With exactly one match, the
                        ' paired box takes that row's number. With several, the selection is
                        ' removed and the paired box emptied so that nothing is chosen for the
                        ' user.
                        If cbo.Items.Count > 0 Then
                            Select Case nIndex
                                Case 7
                                    If cbo.Items.Count = 1 Then
                                        txt0.Text = F.GVal(CType(cbo.SelectedItem, System.Data.DataRowView).Row(1).ToString)
                                    Else
                                        cboTmp.SelectedIndex = -1
                                        txt0.Text = ""
                                    End If
                                Case 8
                                    If cbo.Items.Count = 1 Then
                                        txt1.Text = F.GVal(CType(cbo.SelectedItem, System.Data.DataRowView).Row(1).ToString)
                                    Else
                                        cboTmp.SelectedIndex = -1
                                        txt1.Text = ""
                                    End If
                                Case 9
                                    If cbo.Items.Count = 1 Then
                                        txtSB0.Text = F.GVal(CType(cbo.SelectedItem, System.Data.DataRowView).Row(1).ToString)
                                    Else
                                        cboTmp.SelectedIndex = -1
                                        txtSB0.Text = ""
                                    End If
                                Case 10
                                    If cbo.Items.Count = 1 Then
                                        txtR0.Text = F.GVal(CType(cbo.SelectedItem, System.Data.DataRowView).Row(1).ToString)
                                    Else
                                        cboTmp.SelectedIndex = -1
                                        txtR0.Text = ""
                                    End If
                                Case 11
                                    If cbo.Items.Count = 1 Then
                                        txtR1.Text = F.GVal(CType(cbo.SelectedItem, System.Data.DataRowView).Row(1).ToString)
                                    Else
                                        cboTmp.SelectedIndex = -1
                                        txtR1.Text = ""
                                    End If

                            End Select

                        Else
                            cboTmp.SelectedIndex = -1
                        End If
                        ' Opens the list so the user can pick from the matches right away.
                        cboTmp.DroppedDown = True
                        cboTmp = Nothing
                    End With

                End If

                ' Binding replaces Text with the first item, so the typed search text is put back.
                ' The caret then goes to the end of the text so typing continues.
                cbo.Text = sSearchString
                cbo.Select(cbo.Text.Length, 1)
                Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Arrow
            Else
                ' Blank or spaces-only text closes the list and removes the binding. The paired
                ' boxes are left as they are.
                With cbo
                    cboTmp = cbo
                    cboTmp.DroppedDown = False
                    cboTmp.DataSource = Nothing
                    cboTmp = Nothing
                End With

            End If

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Focus on a combo runs the GotFocus handling of its paired box.
    ''' </summary>
    Private Sub cbo7_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo7.GotFocus, cbo9.GotFocus, cbo10.GotFocus, cbo11.GotFocus, cbo8.GotFocus
        Dim nIndex As Integer = F.GVal(sender.name)

        Try

            Select Case nIndex
                Case 7
                    txt_GotFocus(txt0, Nothing)
                Case 8
                    txt_GotFocus(txt1, Nothing)

                Case 9
                    txtSB_GotFocus(txtSB0, Nothing)

                Case 10
                    txtR_GotFocus(txtR0, Nothing)
                Case 11
                    txtR_GotFocus(txtR1, Nothing)
            End Select
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Key presses are forwarded with Nothing as the event argument, so the paired handlers receive
    ''' no key character from this path.
    ''' </summary>
    Private Sub cbo7_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cbo7.KeyPress, cbo8.KeyPress, cbo9.KeyPress, cbo10.KeyPress, cbo11.KeyPress
        Dim nIndex As Integer = F.GVal(sender.name)

        Try

            Select Case nIndex
                Case 7
                    txt_KeyPress(txt0, Nothing)
                Case 8
                    txt_KeyPress(txt1, Nothing)
                Case 9
                    txtSB_KeyPress(txtSB0, Nothing)
                Case 10
                    txtR_KeyPress(txtR0, Nothing)
                Case 11
                    txtR_KeyPress(txtR1, Nothing)
            End Select
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The combo's text is copied into the paired box first, so the paired KeyUp handling sees what
    ''' has just been typed.
    ''' </summary>
    Private Sub cbo7_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbo7.KeyUp, cbo8.KeyUp, cbo9.KeyUp, cbo10.KeyUp, cbo11.KeyUp
        Dim nIndex As Integer = F.GVal(sender.name)

        Try

            Select Case nIndex
                Case 7
                    txt0.Text = cbo7.Text
                    txt_KeyUp(txt0, Nothing)
                Case 8
                    txt1.Text = cbo8.Text
                    txt_KeyUp(txt1, Nothing)
                Case 9
                    txtSB0.Text = cbo9.Text
                    txtSB_KeyUp(txtSB0, Nothing)
                Case 10
                    txtR0.Text = cbo10.Text
                    txtR_KeyUp(txtR0, Nothing)

                Case 11
                    txtR1.Text = cbo11.Text
                    txtR_KeyUp(txtR1, Nothing)

            End Select
        Catch ex As Exception

        End Try

    End Sub
End Class
