''' <summary>
''' Shows two VAT codes taken from the info3 and info4 labels and asks the user to choose between
''' two answers. On load, each code is looked up in MLG004 and its label is rewritten as the code
''' plus Incl./Excl. and a percentage. The two buttons store the choice in
''' frmRecording.bVATCodeAnswer, which frmRecording then reads. The caller must therefore fill info3
''' and info4 with codes before the form loads.
''' </summary>
Public Class frmMessVATcodes

#Region "Event Procedures"

    ''' <summary>
    ''' Any exception during loading is swallowed, so the form still opens with the raw label text.
    ''' </summary>
    Private Sub frmMessVATcodes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If globalvars.g_bLngFileOK = True Then ShowLabelsGL(Me)
            ShowVATCodeInfo()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click, cmd1.Click
        Dim itag As Short

        ' The Select below relies on this giving 0 for cmd0 and 1 for cmd1.
        itag = F.GVal(sender.name)

        Try
            Select Case itag
                Case 0
                    frmRecording.bVATCodeAnswer = True
                Case 1
                    frmRecording.bVATCodeAnswer = False
            End Select
            ' The form closes even when itag matches neither case, which leaves the earlier answer
            ' unchanged.
            Me.Close()
        Catch ex As Exception
        End Try

    End Sub

#End Region

#Region "Other"

    Private Sub ShowVATCodeInfo()
        Dim dv As New DataView
        Dim suf As String = String.Empty
        Dim bDivision As Boolean
        Dim dRate As Double

        Try
            ' The "::" prefix goes with the code into the MLG004 search, and only the first
            ' matching row is used.
            Dim bResult As Boolean = FindADORecord(0, 1, dv, "MLG004", "Vatcat", "::" + info3.Text, "", False)
            If dv.Count > 0 Then
                Dim drv As DataRowView = dv(0)
                ' ----------------------------------------------------------------------
                ' INCL vat or EXCL vat field relates to the Vatpercent2 field (dRate)
                ' ----------------------------------------------------------------------
                dRate = g_DataFunctions.GetValue(dv(0)("Vatpercent2").ToString, False)
                Try
                    bDivision = CBool(dv(0)("Vatinclu"))
                    If bDivision Then suf = "Incl. " Else suf = "Excl. "
                Catch ex As Exception
                End Try
                ' The rate is stored as a fraction: Vatpercent2 0.21 gives "(Incl. 21%)", while
                ' Vatpercent2 0 falls back to Vatpercent, so 0.06 gives "(Excl. 6%)".
                If dRate <> 0 Then
                    info3.Text = drv.Item("Vatcat").ToString + " (" + suf + CStr(g_DataFunctions.GetValue(dv(0)("Vatpercent2").ToString, False) * 100) + "%)"
                Else
                    info3.Text = drv.Item("Vatcat").ToString + " (" + suf + CStr(g_DataFunctions.GetValue(dv(0)("Vatpercent").ToString, False) * 100) + "%)"
                End If
                drv = Nothing
            End If
            ' The same view is reused, so this second lookup replaces the rows from info3's
            ' search.
            bResult = FindADORecord(0, 1, dv, "MLG004", "Vatcat", "::" + info4.Text, "", False)

            If dv.Count > 0 Then
                Dim drv As DataRowView = dv(0)
                ' ----------------------------------------------------------------------
                ' INCL vat or EXCL vat field relates to the Vatpercent2 field (dRate)
                ' ----------------------------------------------------------------------
                dRate = g_DataFunctions.GetValue(dv(0)("Vatpercent2").ToString, False)
                ' If Vatinclu does not convert, suf stays empty.
                suf = String.Empty
                Try
                    bDivision = CBool(dv(0)("Vatinclu"))
                    If bDivision Then suf = "Incl. " Else suf = "Excl. "
                Catch ex As Exception
                End Try
                If dRate <> 0 Then
                    info4.Text = drv.Item("Vatcat").ToString + " (" + suf + CStr(g_DataFunctions.GetValue(dv(0)("Vatpercent2").ToString, False) * 100) + "%)"
                Else
                    info4.Text = drv.Item("Vatcat").ToString + " (" + suf + CStr(g_DataFunctions.GetValue(dv(0)("Vatpercent").ToString, False) * 100) + "%)"
                End If
                drv = Nothing
            End If
        Catch ex As Exception
        End Try

    End Sub

#End Region

End Class
