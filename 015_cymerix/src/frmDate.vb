''' <summary>
''' Date lookup of DateLookup: shows the date in g_sDateFromTool on a calendar and puts the picked
''' date back there in g_sDateFormat. Escape closes it and leaves g_sDateFromTool as it was.
''' </summary>
Public Class frmDate
    Inherits System.Windows.Forms.Form

    Private WithEvents cal As New MonthCalendar

    Public Sub New()
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        cal.MaxSelectionCount = 1
        Me.Controls.Add(cal)
        Me.ClientSize = cal.Size
        Me.KeyPreview = True
    End Sub

    Private Sub frmDate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If IsDate(globalvars.g_sDateFromTool) Then cal.SetDate(CDate(globalvars.g_sDateFromTool))
    End Sub

    Private Sub cal_DateSelected(ByVal sender As Object, ByVal e As DateRangeEventArgs) Handles cal.DateSelected
        globalvars.g_sDateFromTool = Format(e.Start, globalvars.g_sDateFormat)
        Me.Close()
    End Sub

    Private Sub frmDate_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Return Then
            globalvars.g_sDateFromTool = Format(cal.SelectionStart, globalvars.g_sDateFormat)
            Me.Close()
        ElseIf e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

End Class
