''' <summary>
''' Dialog that asks for the starting voucher number. Its controls are set up in the designer.
''' </summary>
Public Class frmCounter

    Private Sub frmCounter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        txt0.Text = g_DataFunctionsDB.GetCTF("CNTR10", "1")
    End Sub

    ''' <summary>
    ''' OK stores the start number in counter CNTR10, which the recording takes its next voucher
    ''' number from.
    ''' </summary>
    Private Sub cmd1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd1.Click
        g_DataFunctionsDB.SaveCTF("CNTR10", Trim(txt0.Text))
    End Sub
End Class
