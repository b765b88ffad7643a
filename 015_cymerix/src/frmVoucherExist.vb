' Stores a yes or no answer in the shared field cymerix.frmRecording.bVoucherAnswer and then
' closes, so the recording code reads that field once this form is gone.
Option Strict Off
Option Explicit On

Public Class frmVoucherExist

    Private Sub cmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd0.Click, cmd1.Click

        Dim idx As Short
        idx = F.GVal(sender.name)

        Try
            ' Index 0 sets True and 1 sets False. Any other index leaves the earlier answer
            ' unchanged, yet the form still closes.
            Select Case idx
                Case 0
                    cymerix.frmRecording.bVoucherAnswer = True
                Case 1
                    cymerix.frmRecording.bVoucherAnswer = False
            End Select

            Me.Close()

        Catch ex As Exception

        End Try

    End Sub

    Private Sub chk0_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk0.CheckedChanged
        Try
            Dim sWarning As String

            ' Checked stores "0" and unchecked stores "-1". The profile is written on every
            ' toggle, not when the form closes.
            If chk0.Checked Then
                sWarning = "0"
            Else
                sWarning = "-1"
            End If

            Call profile.SaveProfileString("G/L Options", "Warning Voucher", sWarning, "")

        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmVoucherExist_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            If globalvars.g_bLngFileOK Then
                Call ShowLabelsGL(Me)
            End If

            Me.Text = globalvars.g_sAppTitle

        Catch exc As Exception

        End Try
    End Sub

End Class
