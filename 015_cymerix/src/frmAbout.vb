''' <summary>
''' Runs the about dialog: on load it passes itself to ShowLabels, and each time it is shown it
''' makes lbl5 visible only when globalvars.bDemoFlag is set. cmd0 closes the form, while cmd1 shows
''' frmSysInfo modally and disposes it once that dialog returns. The link label opens a web address
''' through the shell. Any exception in the load, shown or link handlers is caught and ignored.
''' </summary>
Public Class frmAbout
    Public lTemp As Long
    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ShowLabels(Me)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click
        Me.Close()
    End Sub

    Private Sub cmd1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1.Click
        frmSysInfo.ShowDialog()
        frmSysInfo.Dispose()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Try
            System.Diagnostics.Process.Start("www.vendor.example")
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmAbout_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try
            If globalvars.bDemoFlag Then
                lbl5.Visible = True
            Else
                lbl5.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
