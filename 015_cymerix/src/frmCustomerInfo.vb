''' <summary>
''' Checks four text boxes in order and, once all are non-empty, joins their text into the public
''' gCustomerInfo field and closes the form. Checking stops at the first empty box, which gets focus
''' while its label turns red.
''' </summary>
Public Class frmCustomerInfo
    ''' <summary>
    ''' Left unchanged when the form closes without passing every check.
    ''' </summary>
    Public gCustomerInfo As String
    Private Sub cmd0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click
        Try
            ' Resetting all four labels first means only the field failing on this click stays
            ' red.
            lbl0.ForeColor = Color.Black
            lbl1.ForeColor = Color.Black
            lbl2.ForeColor = Color.Black
            lbl3.ForeColor = Color.Black

            If txt0.Text = "" Then
                MsgBox("Please fill up all the fields.", MsgBoxStyle.OkOnly, "Field is Empty")
                txt0.Focus()
                lbl0.ForeColor = Color.Red
                Exit Sub
            End If
            If txt1.Text = "" Then
                MsgBox("Please fill up all the fields.", MsgBoxStyle.OkOnly, "Field is Empty")
                txt1.Focus()
                lbl1.ForeColor = Color.Red
                Exit Sub
            End If
            If txt2.Text = "" Then
                MsgBox("Please fill up all the fields.", MsgBoxStyle.OkOnly, "Field is Empty")
                txt2.Focus()
                lbl2.ForeColor = Color.Red
                Exit Sub
            End If
            If txt3.Text = "" Then
                MsgBox("Please fill up all the fields.", MsgBoxStyle.OkOnly, "Field is Empty")
                txt3.Focus()
                lbl3.ForeColor = Color.Red
                Exit Sub
            End If

            ' Entries "A", "B", "C", "D" give "A;B;C;D".
            gCustomerInfo = txt0.Text & ";" & txt1.Text & ";" & txt2.Text & ";" & txt3.Text

            Me.Close()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub frmCustomerInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ShowLabels(Me)
        Catch ex As Exception

        End Try

    End Sub
End Class
