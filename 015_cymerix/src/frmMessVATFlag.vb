' Dialog that shows a message built from message texts and the dates dDateF to dDateT, then
' records in public fields which button was pressed and, for Yes, the checkbox state.
Option Strict Off
Option Explicit On
Public Class frmMessVATFlag
    ' Selection between Yes and No-- True Yes - False No
    Public bAnswer As Boolean
    Public bCheckVATFlag As Boolean
    ''' <summary>
    ''' Both dates must be set before the form loads, because Load builds the label text from them.
    ''' </summary>
    Public dDateF As Date
    Public dDateT As Date

    Private Sub cmd0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd0.Click, cmd1.Click
        Try
            Select Case F.GVal(sender.name)
                Case 0
                    bAnswer = True
                    ' The checkbox is only copied on Yes; on No, bCheckVATFlag keeps its earlier
                    ' value.
                    bCheckVATFlag = chk0.Checked
                Case 1
                    bAnswer = False
            End Select

        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmMessVATFlag_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try

            ' The info message is built even when the language file is not loaded.
            If globalvars.g_bLngFileOK Then
                Call ShowLabelsGL(Me)
            End If
            Call ShowInfoMessage()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ShowInfoMessage()
        Try

            lbl0.Text = g_Messages.ShowMessage(697) & " " & dDateF & " " & g_Messages.ShowMessage(698) & " " & dDateT & " " & _
            g_Messages.ShowMessage(699)

        Catch ex As Exception
        End Try
    End Sub
End Class
