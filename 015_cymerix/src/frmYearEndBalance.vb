' Drives a year-end booking screen where options are ticked in grp0, confirmed, and then
' BookYearEnd runs. Load resets every checkbox and status label through InitForm and keeps grp1
' disabled until a run starts. The shared bBusy flag makes a second click return while one is
' being handled. SetForm runs before BookYearEnd so grp1's checkboxes follow the chosen options.
Option Compare Text
Public Class frmYearEndBalance
    ''' <summary>
    ''' Set while a button click is being handled; a click arriving while it is set returns at once.
    ''' </summary>
    Private bBusy As Boolean

    Private Sub frmYearEndBalance_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try
            Me.Cursor = System.Windows.Forms.Cursors.Default
        Catch ex As Exception


        End Try
    End Sub

    Private Sub frmYearEndBalance_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmYearEndBalance_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Call InitForm()                                        'Initiate the Form before it is made visible
            'Displays the labels in GL Window in the selected language.
            If globalvars.g_bLngFileOK = True Then
                Call ShowLabelsGL(Me)
            End If
            grp1.Enabled = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Clears chk0..chk4 in grp0 and chk5..chk11 in grp1, marking the grp1 boxes with Tag -1. It
    ''' also sets Label10..Label16 in grp1 to "...", so KK 6 gives chk6 and Label16.
    ''' </summary>
    Private Sub InitForm()
        Try
            Dim KK As Short
            For KK = 0 To 11
                If KK > 4 Then
                    CType(Me.Controls("grp1").Controls("chk" & KK), System.Windows.Forms.CheckBox).Tag = -1
                    CType(Me.Controls("grp1").Controls("chk" & KK), System.Windows.Forms.CheckBox).Checked = False
                Else
                    CType(Me.Controls("grp0").Controls("chk" & KK), System.Windows.Forms.CheckBox).Checked = False
                End If
                If KK < 7 Then
                    CType(Me.Controls("grp1").Controls("Label1" & KK), System.Windows.Forms.Label).Text = "..."
                End If
            Next KK
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click, cmd1.Click
        Dim bRet As Boolean
        Dim sMsg As String

        Try

        Catch ex As Exception
            Me.Cursor = System.Windows.Forms.Cursors.Default
            bBusy = False
        End Try
        If bBusy Then Exit Sub
        bBusy = True
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        ' Case 0 books only after a Yes to message 646, and No closes the form. After a run only
        ' cmd1 is re-enabled, since SetForm disabled cmd0.
        Select Case F.GVal(sender.name)
            Case 0
                sMsg = g_Messages.ShowMessage(646)
                If MsgBox(sMsg, MsgBoxStyle.YesNo + MsgBoxStyle.Question, "") = vbYes Then
                    grp1.Enabled = True
                    Call SetForm()
                    bRet = BookYearEnd()
                    grp0.Enabled = True
                    cmd1.Enabled = True
                    grp0.Enabled = True
                    grp1.Enabled = False
                Else
                    Me.Close()
                End If
            Case 1
                Me.Close()
        End Select

        Me.Cursor = System.Windows.Forms.Cursors.Default
        bBusy = False
    End Sub

    ''' <summary>
    ''' Each grp0 option chk1..chk4 enables the grp1 box seven numbers higher, so a ticked chk2
    ''' enables chk9. The inputs and both buttons are then locked.
    ''' </summary>
    Private Sub SetForm()
        Try
            Dim K As Short
            For K = 1 To 4
                CType(Me.Controls("grp1").Controls("chk" & (K + 7)), System.Windows.Forms.CheckBox).Enabled = CType(Me.Controls("grp0").Controls("chk" & K), System.Windows.Forms.CheckBox).Checked
            Next K
            grp0.Enabled = False
            cmd0.Enabled = False
            cmd1.Enabled = False
        Catch ex As Exception


        End Try
    End Sub
End Class
