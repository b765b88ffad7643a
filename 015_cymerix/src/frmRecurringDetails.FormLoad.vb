Option Compare Text

Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports System.ComponentModel
Imports inntact.functions
Imports inntact.declares
Imports inntact.variables
Imports cymerix.Common

Partial Public Class frmRecurringDetails
    Inherits System.Windows.Forms.Form

#Region "ENTWICKLER: Nicht mit dem Code-Editor ändern."
#End Region

    ''' <summary>
    ''' cmd1 shows only while lblMode.Tag parses above zero. If the list has entries and is enabled,
    ''' it gets focus and, with no selection, its first entry is selected before the Enter button is
    ''' chosen.
    ''' </summary>
    Private Sub frmRecurringDetails_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try

            cmd1.Visible = CDbl(F.GVal(lblMode.Tag)) > 0

            If lst.Items.Count > 0 And lst.Enabled Then
                lst.Focus()

                If lst.SelectedIndex < 0 Then
                    lst.SelectedIndex = 0
                End If
            End If

            SetButtonDefaults()

            Me.Cursor = Cursors.Default
        Catch ex As Exception
            ' error
        End Try
    End Sub


    ''' <summary>
    ''' The first matching test picks the button that Enter triggers: cmd6 while cmd5 is enabled,
    ''' else cmd1 in a positive mode, else cmd3 when the list has entries, else cmd2.
    ''' </summary>
    Private Sub SetButtonDefaults()
        Try

        If cmd5.Enabled Then
            Me.AcceptButton = cmd6
        ElseIf CDbl(F.GVal(lblMode.Tag)) > 0 Then
            Me.AcceptButton = cmd1
        Else
            If lst.Items.Count > 0 Then
                Me.AcceptButton = cmd3
            Else
                Me.AcceptButton = cmd2
            End If
        End If


        Catch ex As Exception
            ' error
        End Try
    End Sub

    Private Sub frmRecurringDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ' InitMasks must run before SetEnables, because it fills lblBlankMask, which
            ' SetEnables compares msk0 against.
            LoadcboTable1()
            LoadTable()

            InitMasks()
            InitDates()
            SetEnables()

            ' LoadTable empties lst and lblCount, so the count is taken after the reload.
            lblCount.Text = lst.Items.Count

            If globalvars.g_bLngFileOK = True Then
                Call ShowLabelsGL(Me)
            End If

            cmd6.Enabled = False


            'Default
            If cmd_shClick = 0 Then
                ' Runs through the shared handler, with its busy guard and access check: zero
                ' opens a new record (cmd2), and any other value opens editing (cmd3).
                cmd_Click(cmd2, e)
            Else
                cmd_Click(cmd3, e)
            End If

            globalVarsGL.bFCFlag = False


        Catch ex As Exception
            ' error
        End Try
    End Sub

    Private Sub SetEnables()
        Dim bx As Boolean
        Dim dx As Double

        Try

            ' A non-zero txt6 with msk0 still showing the blank mask gives msk0 today's date.
            dx = CDbl(F.GVal(txt6.Text))
            bx = dx <> 0
            If bx Then
                bx = msk0.Text = lblBlankMask.Text
                If bx Then
                    msk0.Text = Format$(Now(), globalvars.g_sDateFormat)
                End If
            End If


            cbo1.Items.Clear()
            ' A non-empty message 504 selects messages 504 to 507 as the period names; otherwise
            ' built-in names are used, and index 0 is selected either way.
            bx = g_Messages.ShowMessage(504) <> ""

            If bx Then
                cbo1.Items.Add(g_Messages.ShowMessage(504))

                cbo1.Items.Add(g_Messages.ShowMessage(505))
                cbo1.Items.Add(g_Messages.ShowMessage(506))
                cbo1.Items.Add(g_Messages.ShowMessage(507))
            Else
                cbo1.Items.Add("Week")
                cbo1.Items.Add("Month")
                cbo1.Items.Add("Quarterly")
                cbo1.Items.Add("Semester")
            End If

            cbo1.SelectedIndex = 0

        Catch ex As Exception
            ' error
        End Try
    End Sub

End Class
