''' <summary>
''' Form that closes itself when the Escape key reaches its KeyDown handler.
''' </summary>
Public Class frmPreview


  Private Sub frmPreview_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
    If e.KeyCode = Windows.Forms.Keys.Escape Then
      Me.Close()
    End If
  End Sub

End Class
