''' <summary>
''' The G/L options of frmFinancialOptions' G/L page under the same keys: list page size, voucher
''' counter CNTR10, voucher date as booking date and the report paths.
''' </summary>
Public Class frmOptionsGL

    Private Sub frmOptionsGL_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        txt0.Text = globalvars.g_PageCounterGL
        txt1.Text = g_DataFunctionsDB.GetCTF("CNTR10", "1")
        txt2.Text = globalvars.sRPTPath
        txt3.Text = profile.ReadProfileString("Path Settings", "GLRPTFiles", "")
        chk0.Checked = (profile.ReadProfileString("G/L Options", "Use Voucher Date", "") <> "0")
    End Sub

    ''' <summary>
    ''' cmd0 saves (cmd1 cancels through its DialogResult); cmd2 and cmd3 browse for the main and
    ''' the modified report folder and keep the dialog open.
    ''' </summary>
    Private Sub cmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd0.Click, cmd2.Click, cmd3.Click
        If sender Is cmd0 Then
            globalvars.g_PageCounterGL = Math.Min(Math.Max(F.GVal(txt0.Text), 10), 1000)
            profile.SaveProfileString("G/L Options", "Listpage", Format(globalvars.g_PageCounterGL, "00"), "")
            g_DataFunctionsDB.SaveCTF("CNTR10", Trim(txt1.Text))
            profile.SaveProfileString("G/L Options", "Use Voucher Date", If(chk0.Checked, "-1", "0"), "")
            If Trim(txt2.Text) <> globalvars.g_sAppPath Then profile.SaveProfileString("Path Settings", "RPTFiles", Trim(txt2.Text), "")
            globalvars.sRPTPath = If(Len(Trim(txt2.Text)) = 0, globalvars.g_sAppPath, Trim(txt2.Text))
            If F.Right(globalvars.sRPTPath, 1) <> "\" Then globalvars.sRPTPath = globalvars.sRPTPath & "\"
            globalvars.sAltRPTPath = Trim(txt3.Text)
            profile.SaveProfileString("Path Settings", "GLRPTFiles", globalvars.sAltRPTPath, "")
        Else
            Dim dlg As New FolderBrowserDialog
            If dlg.ShowDialog() = DialogResult.OK Then CType(If(sender Is cmd2, txt2, txt3), TextBox).Text = dlg.SelectedPath
            Me.DialogResult = DialogResult.None
        End If
    End Sub
End Class
