''' <summary>
''' Edits a remarks text shared through modDeclares.globalvars.g_sRemarksValue: ShowData loads it
''' into rtb0, cmd2 stores the edited text back into that field and into sSelectedCode and then
''' closes, and cmd1 closes without saving.
''' </summary>
Public Class frmText
    Public sSelectedCode As String

    Private Sub cmd1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1.Click
        Me.Close()
    End Sub

    Private Sub cmd2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd2.Click
        Try
            sSelectedCode = rtb0.Text
            modDeclares.globalvars.g_sRemarksValue = sSelectedCode
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub rtb0_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rtb0.TextChanged
        ' Emptying rtb0 disables cmd2, so empty text cannot be saved over the remarks.
        If rtb0.Text = "" Then
            cmd2.Enabled = False
        Else
            cmd2.Enabled = True
        End If
    End Sub
    Public Sub ShowData()
        Try
            ' Assigning Text raises TextChanged, which sets cmd2's enabled state.
            rtb0.Text = modDeclares.globalvars.g_sRemarksValue
        Catch ex As Exception

        End Try
    End Sub
    Private Sub frmText_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ShowLabels(Me)
        Catch ex As Exception

        End Try
    End Sub
End Class
