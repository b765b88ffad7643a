' Dialog that collects two text entries, a booking group code picked from a combo box and a set of
' check boxes, which the caller reads back after OK. The caller sets BookGroup before the form
' loads and may call SetFormInfo to clear the inputs. Load fills the combo from the BookingGroups
' records, reads two editable caption labels from the profile INI file and sizes the form. Any
' edit enables OK, and Activated disables it again, so OK starts disabled each time the dialog is
' activated. Double-clicking a caption label, if the access check passes, swaps the labels for
' text boxes, and Save Labels writes their trimmed text back to the INI file.
Option Compare Text

Imports System.Windows.Forms

Public Class frmComments
    ''' <summary>
    ''' Guards cmd_Click against re-entry while a button action runs.
    ''' </summary>
    Private bBusy As Boolean
    Private Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByRef lParam As Integer) As Integer
    ''' <summary>
    ''' Form heights used by Load: H_1 when g_bCCCOFlag is set, otherwise H_2 with chk0 to chk5
    ''' hidden.
    ''' </summary>
    Private Const H_1 As Integer = 232
    Private Const H_2 As Integer = 160
    ''' <summary>
    ''' Group code to preselect in cbo0. LoadcboTable compares it without regard to case under
    ''' Option Compare Text, and because that runs in Load, it must be set before the form loads.
    ''' </summary>
    Public BookGroup As String

    ''' <summary>
    ''' Returns True after clearing the inputs; an exception leaves the default False result.
    ''' </summary>
    Public Function SetFormInfo() As Boolean

        Try
            Dim iX As Short
            For iX = 0 To 6
                DirectCast(Me.Controls("chk" & iX), CheckBox).Checked = False
                If iX < 2 Then
                    Me.Controls("txt" & iX).Text = ""
                End If
                cbo0.Text = ""
            Next iX
            chk7.Checked = False
            ' Disabling OK must come last because clearing txt0, txt1 and cbo0 fires their
            ' TextChanged handlers, which enable it.
            cmd1.Enabled = False

            Return True
        Catch exc As Exception
            Exit Function
        End Try

    End Function

    Private Sub cmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd1.Click, cmd0.Click, cmd2.Click
        Try
            If bBusy Then Exit Sub
            Cursor = Cursors.WaitCursor
            bBusy = True

            ' The value F.GVal returns for the button name picks the action; the F12 handler in
            ' KeyUp reaches case 1 by passing cmd1 as sender.
            Select Case F.GVal(sender.name)

                Case 0 ' Cancel
                    cmd1.Enabled = False
                    Me.Close()

                Case 1 ' OK
                    ' Only this line sets chk7 in code, so chk7 tells OK apart from Cancel. Ending
                    ' the dialog rather than closing it keeps the entered values readable; under
                    ' Mono, Hide would leave the calling form disabled.
                    chk7.Checked = True
                    Me.DialogResult = DialogResult.OK

                Case 2 'Save Labels
                    SaveLabel1()
                    cmd2.Enabled = False

            End Select

            bBusy = False
            Cursor = Cursors.Default
        Catch exc As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' ShowTextBoxes(0) first copies the trimmed edit text into lbl1 and lbl2, so the loop saves
    ''' the edited captions under keys L1 and L2, which GetLabels1 reads on the next load.
    ''' </summary>
    Private Sub SaveLabel1()
        ' Writes the labels for the Extra Fields in the User
        '
        Try
            ' Hide the textboodes again

            Call ShowTextBoxes(0)

            cmd2.Enabled = False

            Dim iX As Short
            For iX = 1 To 2

                Dim sLabel As String = Trim(Me.Controls("lbl" & iX).Text)
                Dim sIniField As String = "L" & Format(iX, "")
                profile.SaveProfileString("Chartofacts Comments", sIniField, sLabel, profile.INIFilename)
            Next iX
            ' Once this flag is set, later loads of the form call ShowLabelsGL.
            globalvars.g_bLngFileOK = True
        Catch exc As Exception
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Pass only 0 (hide, copy edits back to the labels) or -1 (show, copy the labels into the text
    ''' boxes). Not on a Short is bitwise, so 1 would give Not(1) = -2, which still converts to True
    ''' and leaves both the label and the text box visible.
    ''' </summary>
    Private Sub ShowTextBoxes(ByVal bWhat As Short)
        Try
            ' Sets the visibility of the textboxes for the Extra fiels in the User
            '
            Dim iY As Short

            cmd2.Enabled = bWhat

            For iY = 1 To 2
                ' & binds more loosely than -, so "txt1" & iY - 1 names txt10 for iY = 1 and txt11
                ' for iY = 2, paired with lbl1 and lbl2.
                Me.Controls("txt1" & iY - 1).Enabled = bWhat
                Me.Controls("txt1" & iY - 1).Visible = bWhat
                Me.Controls("lbl" & iY).Visible = Not (bWhat)
                If bWhat Then
                    Me.Controls("txt1" & iY - 1).Text = Me.Controls("lbl" & iY).Text
                Else
                    Me.Controls("lbl" & iY).Text = Trim(Me.Controls("txt1" & iY - 1).Text)
                End If
            Next iY
        Catch exc As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Any edit of a caption text box enables Save Labels; copying the labels in when edit mode
    ''' opens fires this as well.
    ''' </summary>
    Private Sub txt1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt11.TextChanged, txt10.TextChanged
        Try
            cmd2.Enabled = True
        Catch exc As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Works with GotFocus and Leave: focusing selects all the text. On the first click after
    ''' entering, if the click left nothing selected, all the text is selected again and bSelect is
    ''' set, so later clicks place the caret normally until Leave clears the flag.
    ''' </summary>
    Private Sub txt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt11.Click,
            txt10.Click, txt1.Click, txt0.Click

        Dim TB As TextBox = CType(sender, TextBox)
        Try
            If Not bSelect Then
                Dim strLineField As String = TB.SelectedText
                If strLineField.Trim.Length = 0 Then
                    TB.SelectAll()
                    bSelect = True
                End If
            End If
            Exit Sub
        Catch exc As Exception
            Exit Sub
        End Try
    End Sub

    Private Sub txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt11.GotFocus,
            txt10.GotFocus, txt1.GotFocus, txt0.GotFocus
        Try
            CType(sender, TextBox).SelectAll()
        Catch exc As Exception
            Exit Sub
        End Try
    End Sub

    Private Sub txt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt11.Leave, txt10.Leave,
        txt1.Leave, txt0.Leave
        Try
            bSelect = False
        Catch exc As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Editing either entry enables OK, as cbo_TextChanged and chk_Click also do.
    ''' </summary>
    Private Sub txt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt1.TextChanged, txt0.TextChanged

        Try
            cmd1.Enabled = True
        Catch exc As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Runs after Load, so it undoes the OK enabling caused by filling the combo, and focus starts
    ''' on Cancel.
    ''' </summary>
    Private Sub frmComments_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try
            cmd1.Enabled = False
            cmd0.Focus()
            Me.Cursor = Cursors.Default
            Exit Sub
        Catch exc As Exception
            Exit Sub
        End Try
    End Sub

    Private Sub frmComments_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
            Select Case e.KeyCode
                Case Keys.F12
                    Me.Cursor = Cursors.WaitCursor
                    cmd_Click(cmd1, e)
                    Me.Cursor = Cursors.Default
            End Select
        Catch exc As Exception
            Exit Sub
        End Try
    End Sub

    Private Sub frmComments_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load


        Try

            If globalvars.g_bLngFileOK Then
                Call ShowLabelsGL(Me)
            End If

            Call LoadcboTable()
            Call Me.GetLabels1()


            If globalvars.g_bCCCOFlag Then
                Me.Height = H_1
            Else
                Me.Height = H_2
                chk0.Visible = False
                chk1.Visible = False
                chk2.Visible = False
                chk3.Visible = False
                chk4.Visible = False
                chk5.Visible = False
            End If

            Dim r As Integer
            ' &H141 is the Win32 CB_LIMITTEXT message; wParam 3 limits the combo's edit field to
            ' three characters. The return value is not used.
            r = SendMessage(cbo0.Handle, &H141, 3, 0)


            Exit Sub
        Catch exc As Exception

            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Only non-empty INI values replace a caption, so a missing key keeps the designer text;
    ''' exceptions are ignored.
    ''' </summary>
    Private Sub GetLabels1()
        ' Reads the label  on form load
        '
        Dim sRetDefault As String
        Dim sIniKey As String
        Dim iY As Integer
        Dim sValue As String
        Try
            For iY = 1 To 2
                sRetDefault = Space(256)
                sIniKey = "L" & Format(iY, "")
                sValue = profile.ReadProfileString("Chartofacts Comments", sIniKey, profile.INIFilename)
                If Len(sValue) > 0 Then
                    Me.Controls("lbl" & iY).Text = sValue
                End If
            Next iY

        Catch exc As Exception

        End Try
    End Sub
    Private Sub LoadcboTable()
        Dim ADORec As New DataView
        Dim iX As Short
        Dim sAccount As String
        Dim idx As Short = -1


        Try
            ' Index 0 is a blank entry, so record iX sits at combo index iX + 1.
            cbo0.Items.Clear()
            cbo0.Items.Add("")


            FindADORecord(0, 1, ADORec, "BookingGroups", "", "", "", False)
            If ADORec.Count Then

                For iX = 0 To ADORec.Count - 1
                    sAccount = Format(ADORec.Item(iX).Item("GroupCode").ToString, "{0}")
                    cbo0.Items.Add(sAccount)
                    ' The comparison ignores case under Option Compare Text, and if the code
                    ' appears more than once, the last match sets idx.
                    If sAccount = BookGroup Then
                        idx = iX
                    End If
                Next iX
                ' Example: BookGroup "b2" with records A1 and B2 gives idx 1 and selects index 2.
                ' An unmatched code leaves idx at -1 and selects the blank at index 0. With no
                ' records, no selection is set.
                If BookGroup <> "" Then
                    cbo0.SelectedIndex = idx + 1
                Else
                    cbo0.SelectedIndex = 0
                End If
            End If
        Catch exc As Exception

        End Try

    End Sub


    Private Sub cbo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo0.TextChanged

        Try
            cmd1.Enabled = True
        Catch exc As Exception
            Exit Sub
        End Try
    End Sub

    Private Sub chk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk0.Click, chk1.Click, chk2.Click, chk3.Click, chk4.Click, chk5.Click, chk6.Click
        Try

            cmd1.Enabled = True

            ' Checking chk0 disables chk1 and chk2, and checking chk3 disables chk4 and chk5;
            ' their checked state is kept, not cleared.
            chk1.Enabled = Not (chk0.Checked)
            chk2.Enabled = Not (chk0.Checked)

            chk4.Enabled = Not (chk3.Checked)
            chk5.Enabled = Not (chk3.Checked)

        Catch exc As Exception
            Exit Sub
        End Try


    End Sub

    ''' <summary>
    ''' Only names for which F.GVal returns 1 or 2 act. After the access check on the form number,
    ''' edit mode opens and focus goes to txt10 or txt11; for example, iName 2 gives "txt11".
    ''' </summary>
    Private Sub Label0_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbl0.DoubleClick, _
        lbl1.DoubleClick
        Dim sFormNum As String
        Dim iName As Short = F.GVal(sender.name)

        Try
            Select Case iName
                Case 1, 2
                    sFormNum = "7.80.03.002"
                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sFormNum, 0, 0) Then
                        Call ShowTextBoxes(-1)
                        Me.Controls("txt1" & iName - 1).Focus()
                    End If
            End Select
        Catch exc As Exception
            Exit Sub
        End Try
    End Sub

End Class
