Option Compare Text
Option Strict Off
Option Explicit On

''' <summary>
''' Dialog that edits one category row (Kind 0) of [Chart of Accounts]. frmChartOfAcct sets m_lNr,
''' calls SetFormInfo and shows it; a save sets frmChartOfAcct.bChanged, so [Chart Categories] is
''' refreshed afterwards. The code is read-only, as for an edited group.
''' </summary>
Public Class frmChartCatA

    Private bBusy As Boolean
    Public m_lNr As Integer

    Function SetFormInfo() As Boolean
        Dim rs As New DataView
        Try
            FindADORecord(0, 1, rs, "Chart of Accounts", "Nr", CStr(m_lNr), "", False)
            If rs.Count > 0 Then
                lblNr.Text = Format(m_lNr, "")
                txt0.Text = Format(rs(0)("Code").ToString, "{0}")
                txt1.Text = Format(rs(0)("Description").ToString, "{0}")
                SetFormInfo = True
            End If
            ' Save is enabled only by a real edit.
            cmd1.Enabled = False
        Catch ex As Exception
        End Try
    End Function

    Private Sub frmChartCatA_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Try
            If globalvars.g_bLngFileOK Then ShowLabelsGL(Me)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txt_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txt1.TextChanged
        cmd1.Enabled = True
    End Sub

    ''' <summary>
    ''' cmd0 is Cancel and cmd1 is Save. The index comes from the button name.
    ''' </summary>
    Private Sub cmd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmd0.Click, cmd1.Click
        Try
            If bBusy Then Exit Sub
            bBusy = True
            Select Case F.GVal(sender.name)
                Case 0
                    Me.Close()
                Case 1
                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), "7.80.03.003", 0, 0) Then
                        If SaveData() Then Me.Close()
                    End If
            End Select
            bBusy = False
        Catch ex As Exception
            bBusy = False
        End Try
    End Sub

    Private Function SaveData() As Boolean
        Dim CreateutField As quanoNex.CreateutField
        Dim sText As String
        Try
            CreateutField = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
            CreateutField.SetSQLFields("Description", Trim(txt1.Text), 1)
            CreateutField.SetSQLFields("Date Updated", Now.ToShortDateString, 2)
            CreateutField.SetSQLFields("Updated By", globalVarsGL.APP_SIGN, 1)
            ReDim arrWhere(0)
            arrWhere(0).Name = "Nr"
            arrWhere(0).Value = " = " & m_lNr
            BLLDF.UpdateData(1, CreateutField.GetSQLFields, "Chart of Accounts", arrWhere)

            ' The tree shows "Code - Description", or the code alone without a description.
            sText = Trim(txt0.Text)
            If F.Length(Trim(txt1.Text)) > 0 Then sText = sText & " - " & Trim(txt1.Text)
            frmChartOfAcct.sstv.SelectedNode.Text = sText
            frmChartOfAcct.bChanged = True
            SaveData = True
        Catch ex As Exception
        End Try
    End Function

End Class
