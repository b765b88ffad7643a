''' <summary>
''' Edits the captions of the report variables in table Reports: Label 0 is the original text,
''' Label 1 to 3 the texts per language that GetReportVarsLang reads. The title bar has no close
''' box.
''' </summary>
Public Class frmReports
    Private dv As DataView

    Private Sub frmReports_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        dv = BLLDF.ExecuteDataTable(1, "SELECT * FROM Reports ORDER BY Variable").DefaultView
        For Each r As DataRowView In dv
            lst.Items.Add(r("Variable").ToString)
        Next
        lblCount.Text = lst.Items.Count
        Panel1.Enabled = False
    End Sub

    ''' <summary>
    ''' cmd0 closes; cmd1 (or a double-click) edits the selected variable, cmd3 saves its texts and
    ''' cmd2 cancels the edit; these keep the dialog open.
    ''' </summary>
    Private Sub cmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd1.Click, cmd2.Click, cmd3.Click, lst.DoubleClick
        Dim nSelected As Integer = lst.SelectedIndex
        If nSelected < 0 Then Exit Sub
        If sender Is cmd3 Then
            Dim fld As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
            fld.SetSQLFields("Label 1", txt0.Text, 1)
            fld.SetSQLFields("Label 2", txt1.Text, 1)
            fld.SetSQLFields("Label 3", txt3.Text, 1)
            ReDim arrWhere(0)
            arrWhere(0).Name = "Nr"
            arrWhere(0).Value = " = " & dv(nSelected)("Nr").ToString
            BLLDF.UpdateData(1, fld.GetSQLFields(), "Reports", arrWhere)
            dv = BLLDF.ExecuteDataTable(1, "SELECT * FROM Reports ORDER BY Variable").DefaultView
        End If
        Panel1.Enabled = (sender Is cmd1 Or sender Is lst)
        lbl1.Text = Split(lbl1.Text, ":")(0) & ": " & dv(nSelected)("Variable").ToString
        lbl2.Text = Split(lbl2.Text, ":")(0) & ": " & dv(nSelected)("Label 0").ToString
        txt0.Text = dv(nSelected)("Label 1").ToString
        txt1.Text = dv(nSelected)("Label 2").ToString
        txt3.Text = dv(nSelected)("Label 3").ToString
    End Sub
End Class
