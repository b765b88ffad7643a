''' <summary>
''' cmd0 and cmd1 close the dialog through their DialogResult, Cancel and OK.
''' </summary>
Public Class frmListPage

    Private Sub frmListPage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        txt.Text = globalvars.g_PageCounterGL
    End Sub

    ''' <summary>
    ''' Stores the G/L list page size, held to 10 to 1000, as frmFinancialOptions does.
    ''' </summary>
    Private Sub cmd1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1.Click
        globalvars.g_PageCounterGL = Math.Min(Math.Max(F.GVal(txt.Text), 10), 1000)
        profile.SaveProfileString("G/L Options", "Listpage", Format(globalvars.g_PageCounterGL, "00"), "")
    End Sub
End Class
