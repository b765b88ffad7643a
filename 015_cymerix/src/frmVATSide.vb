' Lets the user pick booking side "S" or "H" with two option buttons, read and set through
' BookingSide. The button hides the form instead of closing it, so the caller can still read
' BookingSide afterwards; the wait cursor it sets is reset when the form is activated again.
Option Compare Text
Option Strict Off
Option Explicit On

Public Class frmVATSide

    Public Property BookingSide() As String
        Get
            If opt0.Checked Then
                BookingSide = "S"
            Else
                BookingSide = "H"
            End If
        End Get
        Set(ByVal sSide As String)
            ' Option Compare Text makes this test ignore case, so "s" also selects opt0. An empty
            ' value selects it too, and any other string selects "H".
            If sSide = "S" Or F.Length(sSide) = 0 Then
                opt0.Checked = True
            Else
                opt1.Checked = True
            End If
        End Set
    End Property

    Private Sub cmd0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd0.Click
        Try

            Me.Cursor = Cursors.WaitCursor

            Me.Hide()

        Catch exc As Exception

        End Try
    End Sub

    Private Sub frmVATSide_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try

            Me.Cursor = Cursors.Default

        Catch exc As Exception

        End Try
    End Sub

    Private Sub frmVATSide_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            opt0.Checked = True

            If globalvars.g_bLngFileOK Then
                ShowLabelsGL(Me)
            End If

        Catch exc As Exception

        End Try
    End Sub

End Class
