''' <summary>
''' cmd0 and cmd1 close the dialog through their DialogResult, Cancel and OK.
''' </summary>
Public Class frmListPage

    Private Sub cmd1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1.Click

    End Sub
End Class
