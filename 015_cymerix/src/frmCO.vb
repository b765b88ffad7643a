Option Compare Text
Option Strict Off
Option Explicit On

Public Class frmCO

    Dim bBusy As Boolean

    Private Sub frmCO_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' ****************************************************************************************
        ' Routine:   frmCO_Activated
        ' Description:
        ' This routine is called when the form gets focus.
        '
        ' Parameters:
        '
        ' ****************************************************************************************

        Try
            ' With the designer default Tag "0", Select stays hidden and SelectData does nothing.
            cmd1.Visible = F.GVal(lblMode.Tag) > 0
            If lst.Items.Count > 0 And lst.Enabled Then
                lst.Focus()
                ' Selecting the first item raises SelectedIndexChanged, which enables Select, so
                ' Enter (the AcceptButton) has an item to act on.
                If lst.SelectedIndex < 0 Then
                    lst.SelectedIndex = 0
                End If
            End If
            Me.Cursor = Cursors.Default
        Catch ex As Exception

        End Try

    End Sub

    Private Sub frmCO_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' ****************************************************************************************
        ' Routine:   frmCO_Load
        ' Description:
        ' This routine is called to setup the form.
        '
        ' Parameters:
        '
        ' ****************************************************************************************

        Try
            LoadTable()
            lblCount.Text = CStr(lst.Items.Count)
            If globalvars.g_bLngFileOK Then ShowLabelsGL(Me)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub LoadTable()
        ' ***********************************************************************************************
        ' Routine:   LoadTable
        ' Description:
        ' This routine is called by Form_Load to setup the list.
        ' ***********************************************************************************************
        Dim sSQL As String
        ' As a Short counter, the loop holds only while there are fewer than 32768 rows.
        Dim lCntr As Short
        Dim sTmp As String
        Dim dv As DataView = Nothing

        Try

            ' load all cost objects
            lst.Items.Clear()

            lblCount.Text = ""
            ' Select stays disabled until SetEditDelButtons sees a selected item.
            cmd1.Enabled = False
            sSQL = "SELECT [Chart of Accounts].Nr, " &
                   "[Chart of Accounts].Code, " &
                   "[Chart of Accounts].Description " &
                   "From [Chart of Accounts] " &
                   "WHERE ((([Chart of Accounts].Category)=4) AND (([Chart of Accounts].Kind)=4));"


            dv = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            ' Zero rows leave the list empty, and Load then shows a count of 0.
            If dv.Count Then
                For lCntr = 0 To dv.Count - 1
                    ' List item
                    sTmp = Format(dv(lCntr)("Code").ToString, "{0}")
                    ' SelectData splits the item at its first tab, so the code must come first and
                    ' be followed by a tab.
                    sTmp = sTmp & vbTab & Format(dv(lCntr)("Description").ToString, "{0}")

                    lst.Items.Add(sTmp)
                Next
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try


    End Sub

    Private Sub cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click, cmd1.Click
        ' ****************************************************************************************
        ' Routine:   cmd_Click
        ' Description:
        ' This routine is called any buttons are clicked.
        '
        ' Parameters:
        '
        ' ****************************************************************************************

        Dim sCmd As String

        Try
            ' This blocks a second run while one is in progress, such as a double-click arriving
            ' during a button click.
            If bBusy Then
                Exit Sub
            End If
            bBusy = True

            Me.Cursor = Cursors.WaitCursor

            ' Get a copy of the command button clicked
            sCmd = F.GVal(sender.name)

            ' The case values follow the button names, cmd0 for Close and cmd1 for Select.
            Select Case sCmd
                Case 0
                    Close()
                Case 1
                    SelectData()
            End Select

            Me.Cursor = Cursors.Default

            bBusy = False
        Catch ex As Exception

        End Try
    End Sub

    Private Sub SelectData()

        Dim i As Short
        Dim lCallerRow As Short
        Dim lCallerCol As Short
        Dim Code As String
        Dim Desc As String
        Dim wrk As String
        Dim Pointer As Short

        Try
            ' if we are showing the select button
            If F.GVal(lblMode.Tag) > 0 Then

                ' get the caller's row and column
                lCallerRow = CShort(F.GVal(lblLocation.Tag))
                ' The row comes from the Tag and the column from the Text. Modes "2" and "3" use
                ' only the column.
                lCallerCol = CShort(F.GVal(lblLocation.Text))

                ' See if a list item is selected
                i = lst.SelectedIndex

                If i >= 0 Then

                    wrk = lst.Text
                    ' InStr is 1-based. For "4100" & vbTab & "Rent" the tab is at 5, so Code is
                    ' Left 4 = "4100" and Desc is Mid from 6, at most 30 characters = "Rent".
                    Pointer = CShort(InStr(wrk, vbTab))
                    Code = F.Left(wrk, Pointer - 1)
                    Desc = Mid(wrk, Pointer + 1, 30)

                    ' The cases compare against the Tag strings "1" to "3". Any other positive
                    ' mode writes nothing but still closes the dialog.
                    Select Case lblMode.Tag
                        Case "1"
                            ' MAIN book
                            My.Forms.frmChartAccount.Controls("txt" & CStr(lCallerCol)).Text = Code
                            ' Only mode "1" writes the description, and it names the label by the
                            ' caller's row. Row 2 gives "Label12" and column 5 gives "txt5".
                            My.Forms.frmChartAccount.Controls("Label1" & CStr(lCallerRow)).Text = Desc
                        Case "2"
                            ' Recurring Books
                            My.Forms.frmRecurringDetails.Controls("pnl").Controls("txt" & CStr(lCallerCol)).Text = Code
                        Case "3"
                            ' Booking Templates
                            My.Forms.frmBookingTemplates.Controls("pnl").Controls("txt" & CStr(lCallerCol)).Text = Code
                    End Select

                    ' The dialog closes only when an item was selected. Otherwise it stays open.
                    Close()
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub lst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lst.Click
        ' ****************************************************************************************
        ' Routine:   lst_Click
        ' Description:
        ' This routine is called when the user clicks in the list.
        ' Parameters:
        '
        ' ****************************************************************************************

        Try
            SetEditDelButtons()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub SetEditDelButtons()
        '
        ' Decide whether the select button should be enabled
        '

        Dim nBoth As Short


        Try
            ' With Option Strict Off, True converts to -1, and CBool(-1) gives True again.
            nBoth = CShort((lst.SelectedIndex >= 0 And lst.Enabled))
            cmd1.Enabled = CBool(nBoth)

        Catch ex As Exception

        End Try


    End Sub

    Private Sub lst_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lst.DoubleClick
        ' ****************************************************************************************
        ' Routine:   lst_DoubleClick
        ' Description:
        ' This routine is called when the user double-clicks in the list.
        ' ****************************************************************************************

        Try
            ' Routing through cmd_Click with cmd1 as sender keeps the busy guard and the mode
            ' check in force.
            cmd_Click(cmd1, e)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub lst_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lst.SelectedIndexChanged
        ' ****************************************************************************************
        ' Routine:   lst_SelectedIndexChanged
        ' Description:
        ' This routine is called when the user changes the highlighted entry within the control.
        ' Previously this code was contained within the list_click etc. routines, but certain
        ' mouse/keyboard combinations don't seem to fire the right events to enable/disable the buttons.
        ' In particular, if the user holds down a key on the keyboard to scroll up/down the list items.
        '
        ' The list click/keypress/mouse events are still active for other stuff we might want to do.
        '
        ' Parameters:
        '
        ' ****************************************************************************************

        Try
            SetEditDelButtons()
        Catch ex As Exception

        End Try

    End Sub
End Class
