Public Class frmLedger

	''' <summary>
	''' Handles Report &gt; Ledger (mnu1_0), whatever the handler name says.
	''' </summary>
	Private Sub mnu0_0_Click(sender As Object, e As EventArgs) Handles mnu1_0.Click
		Try
			Cursor = Cursors.WaitCursor
			frmPrintBox4GL.ShowDialog()
			frmPrintBox4GL.Dispose()
		Catch ex As Exception
		Finally
			' In Finally, so the cursor resets even when the dialog throws.
			Cursor = Cursors.Default
		End Try
	End Sub
End Class
