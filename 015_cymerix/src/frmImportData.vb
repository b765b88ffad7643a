' Form that shows a start and end date in two masked text boxes and can clear and then reimport
' data. cmd0 and cmd1 share one click handler, which branches on the value F.GVal returns for the
' sender's name. On load the masks are set first and then filled with the current or previous
' calendar range from global settings. The date boxes share handlers that select all text on
' entry, open a date lookup on F4, and normalize text through CheckIfDate1_GL. The bBackKey and
' bSelect flags carry state from one event to the next.
Imports DevComponents.DotNetBar
Public Class frmImportData

#Region " Declarations "

    ''' <summary>
    ''' Set by msk_KeyDown on Backspace or Delete and cleared by the next msk_TextChanged, so that
    ''' one edit is not reformatted.
    ''' </summary>
    Private bBackKey As Boolean
#End Region

#Region "Control Events"

    ''' <summary>
    ''' The wait cursor is reset both after a normal finish and in the Catch, so a failed import
    ''' does not leave it spinning.
    ''' </summary>
    Private Sub cmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd1.Click, cmd0.Click
        ' The value F.GVal gives for the sender's name picks the branch below: 0 closes the form
        ' and 1 runs the import.
        Dim nIndex As Short = F.GVal(CType(sender, Object).name)
        Dim Ex As Exception

        Try

            Me.Cursor = Cursors.WaitCursor

            Select Case nIndex

                Case 0 'Close
                    Me.Close()
                    '-----------------------------------------
                Case 1 ' Import Data

                    'Delete then Import Data
                    DeleteImportDB()
                    ' DeleteImportDB runs first so the import starts from an empty database. If
                    ' either step throws, the Catch resets the cursor and reports the error.
                    ImportLinkDB()

                    '-----------------------------------------
            End Select
            Me.Cursor = Cursors.Default
            Exit Sub

        Catch Ex
            Me.Cursor = Cursors.Default
            MessageBox.Show(Ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Puts the cursor back to normal whenever the form regains activation.
    ''' </summary>
    Private Sub frmImportData_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Escape closes the form, and any exception here is silently ignored.
    ''' </summary>
    Private Sub frmImportData_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim Ex As Exception
        Try

            If e.KeyCode = Keys.Escape Then
                Me.Close()
            End If
            Exit Sub
        Catch Ex

        End Try
    End Sub

    ''' <summary>
    ''' Masks are applied before dates, so the formatted dates are entered under the final mask.
    ''' </summary>
    Private Sub frmImportData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Ex As Exception

        Try

            If globalvars.g_bLngFileOK Then
                ShowLabelsGL(Me)
            End If

            InitMasks()
            InitDates()

            Exit Sub
        Catch Ex

        End Try

    End Sub

    ''' <summary>
    ''' Takes the current calendar range when g_nActYearCurrent is True and otherwise the previous
    ''' one, and formats both dates with g_sDateFormat.
    ''' </summary>
    Private Sub InitDates()
        Dim dtStart As Date
        Dim dtEnd As Date
        Dim Ex As Exception

        Try

            If globalVarsGL.g_nActYearCurrent = True Then
                dtStart = globalVarsGL.g_dActCalStart
                dtEnd = globalVarsGL.g_dActCalEnd
            Else
                dtStart = globalVarsGL.g_dPrevCalStart
                dtEnd = globalVarsGL.g_dPrevCalEnd
            End If

            msk0.Text = Format(dtStart, globalvars.g_sDateFormat)
            msk1.Text = Format(dtEnd, globalvars.g_sDateFormat)
            Exit Sub
        Catch Ex

        End Try

    End Sub

    ''' <summary>
    ''' Both boxes get the same mask. lblBlankMask captures msk0's text while it is still empty,
    ''' before InitDates fills it.
    ''' </summary>
    Private Sub InitMasks()
        Dim Ex As Exception

        Try
            msk0.Mask = GetDateMask()
            msk1.Mask = msk0.Mask
            lblBlankMask.Text = msk0.Text

            Exit Sub
        Catch Ex

        End Try

    End Sub
    ''' <summary>
    ''' Lookup buttons are matched by their exact names, so any other name does nothing.
    ''' </summary>
    Private Sub lkp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lkp0.Click, lkp1.Click
        Dim sName As String
        Dim Ex As Exception

        Try
            sName = CType(sender, Button).Name
            If sName = "lkp0" Then
                DateLookup(msk0)
            ElseIf sName = "lkp1" Then
                DateLookup(msk1)
            End If
        Catch Ex

        End Try

    End Sub
    ''' <summary>
    ''' Selects everything on the first click only when the current selection is blank. bSelect then
    ''' stays True until Leave, so later clicks in the same visit place the caret normally.
    ''' </summary>
    Private Sub msk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.Click, msk1.Click
        Dim oMsk As MaskedTextBox = CType(sender, MaskedTextBox)
        Dim sTemp As String
        Dim Ex As Exception

        Try

            If Not bSelect Then
                sTemp = oMsk.SelectedText
                If sTemp.Trim.Length = 0 Then
                    oMsk.SelectAll()
                    bSelect = True
                End If
            End If

        Catch Ex
        End Try

    End Sub

    Private Sub msk_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.GotFocus, msk1.GotFocus
        Dim Ex As Exception

        Try
            CType(sender, MaskedTextBox).SelectAll()
        Catch Ex
        End Try

    End Sub

    ''' <summary>
    ''' F4 opens the lookup for the matching box and returns focus to it. Backspace and Delete only
    ''' set bBackKey, which msk_TextChanged reads next.
    ''' </summary>
    Private Sub msk_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles msk0.KeyDown, msk1.KeyDown
        Dim sTemp As String
        Dim Ex As Exception

        Try

            If e.KeyCode = Keys.F4 Then
                sTemp = F.GVal(CType(sender, Object).name)
                If sTemp = "0" Then
                    DateLookup(msk0)
                    msk0.Focus()
                ElseIf sTemp = "1" Then
                    DateLookup(msk1)
                    msk1.Focus()
                End If

            ElseIf e.KeyCode = Keys.Back Then
                bBackKey = True

            ElseIf e.KeyCode = Keys.Delete Then
                bBackKey = True

            End If
            Exit Sub

        Catch Ex

        End Try
    End Sub
    Private Sub msk_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.Leave, msk1.Leave
        Dim Ex As Exception

        Try
            bSelect = False
            Exit Sub

        Catch Ex
        End Try
    End Sub

    ''' <summary>
    ''' Non-empty text is run through CheckIfDate1_GL. It is replaced only when the result passes
    ''' CheckIfDate and differs, so an invalid entry stays as typed.
    ''' </summary>
    Private Sub msk_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.LostFocus, msk1.LostFocus
        Dim sRet, sTemp As String
        Dim nIndex As Short = F.GVal(CType(sender, Object).name)
        Dim Ex As Exception

        Try

            Select Case nIndex
                Case 0,
                    1

                    sRet = Trim(Me.Controls("msk" & nIndex).Text)
                    If F.Length(sRet) <> 0 Then
                        sTemp = CheckIfDate1_GL(sRet)
                        If g_DateFunctions.CheckIfDate(sTemp) Then
                            If sRet <> sTemp Then Me.Controls("msk" & nIndex).Text = sTemp
                        End If
                    End If

            End Select

            Exit Sub

        Catch Ex
        End Try

    End Sub
    ''' <summary>
    ''' After Backspace or Delete the text is reassigned unchanged and the flag is cleared, so only
    ''' that one change skips CheckIfDate1_GL. Any edit also makes cmd1 the Enter-key button, so
    ''' Enter starts the import.
    ''' </summary>
    Private Sub msk_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.TextChanged, msk1.TextChanged
        Dim Ex As Exception

        Try

            If bBackKey Then
                CType(sender, MaskedTextBox).Text = CType(sender, Object).text
                bBackKey = False
            Else
                CType(sender, MaskedTextBox).Text = CheckIfDate1_GL(CType(sender, Object).text)
            End If

            Me.AcceptButton = Me.cmd1

        Catch Ex
        End Try
    End Sub

#End Region

End Class
