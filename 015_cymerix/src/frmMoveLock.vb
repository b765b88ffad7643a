''' <summary>
''' Lets the user move the lock period of the current or previous ledger year forward, after showing
''' that year's start, end, period count and current lock. DisplayPassed fills the labels from the
''' globalVarsGL year values when chkOption is ticked. Typing in txt0 clears Label17 and marks it
''' stale, and ShowDate then turns the period number into that period's end date. The save button
''' runs ValidatePeriod, then ValidateEntries, against those labels. It then writes the new lock to
''' MLG000, updates the matching global lock count and signals frmGLData to refresh.
''' </summary>
Public Class frmMoveLock
    '************************************************************************
    ' Purpose        : Move Period Lock 
    ' Module         : Clients General Ledger (CLGL)
    ' Date           : 10/09/04
    ' Version        : 7.1
    '************************************************************************
    Dim bBusy As Boolean

    Private Sub frmMoveLock_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try

            Cursor = Cursors.Default
            ' txt0 is hidden by DisplayPassed when no period can be moved, so focus is only set
            ' when it is visible.
            If txt0.Visible Then txt0.Focus()


        Catch exc As Exception

        End Try
    End Sub

    Private Sub frmMoveLock_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape Then Me.Close()

    End Sub
    Private Sub frmMoveLock_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            If globalvars.g_bLngFileOK Then ShowLabelsGL(Me)

        Catch exc As Exception

        End Try
    End Sub

    Private Sub chkOption_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkOption.CheckedChanged
        Try
            ' The box works as a trigger: unchecking it at once lets a later Checked = True raise
            ' this event again. The unchecking itself raises the event too, but with Checked False
            ' it does nothing.
            If chkOption.Checked Then
                chkOption.Checked = False
                DisplayPassed()
            End If
        Catch exc As Exception

        End Try
    End Sub
    Private Sub DisplayPassed()
        Dim dDate As Date
        Dim nPeriods, nLocked As Integer

        Try
            'Show Current or PreviousYear
            If globalVarsGL.g_nActYearCurrent Then
                Label10.Text = globalVarsGL.g_sActYear
                Label11.Text = 1
                Label12.Text = Format(globalVarsGL.g_dActCalStart, globalvars.g_sDateFormat)
                Label13.Text = globalVarsGL.g_nActPeriods
                Label14.Text = Format(globalVarsGL.g_dActCalEnd, globalvars.g_sDateFormat)
                If globalVarsGL.g_nActLocked > 0 Then
                    Label15.Text = globalVarsGL.g_nActLocked
                    ' The lock end date is the last day of the last locked period: add the locked
                    ' count in months, then subtract a day. A year starting on the 1st of month
                    ' one with 3 locked periods gives the 1st of month four, then the last day of
                    ' month three.
                    dDate = DateAdd("m", globalVarsGL.g_nActLocked, globalVarsGL.g_dActCalStart)
                    dDate = DateAdd("d", -1, dDate)
                    Label16.Text = Format(dDate, globalvars.g_sDateFormat)
                End If
            Else
                Label10.Text = globalVarsGL.g_sPrevYear
                Label11.Text = 1
                Label12.Text = Format(globalVarsGL.g_dPrevCalStart, globalvars.g_sDateFormat)
                Label13.Text = globalVarsGL.g_nPrevPeriods
                Label14.Text = Format(globalVarsGL.g_dPrevCalEnd, globalvars.g_sDateFormat)
                If globalVarsGL.g_nPrevLocked > 0 Then
                    Label15.Text = globalVarsGL.g_nPrevLocked
                    dDate = DateAdd("m", globalVarsGL.g_nPrevLocked, globalVarsGL.g_dPrevCalStart)
                    dDate = DateAdd("d", -1, dDate)
                    Label16.Text = Format(dDate, globalvars.g_sDateFormat)
                End If
            End If

            ' Label13 and Label15 hold the period count and lock, and ValidatePeriod reads them
            ' back from there.
            nPeriods = F.GVal(Label13.Text)
            nLocked = F.GVal(Label15.Text)
            'Prevent Mo&ve Period#
            If nPeriods = 1 Or nPeriods - nLocked = 1 Then
                cmd1.Visible = False
                lbl4.Visible = False
                txt0.Visible = False
                Label17.Visible = False
            End If

        Catch exc As Exception

        End Try
    End Sub

    Private Sub cmd0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd0.Click, cmd1.Click
        ' Both buttons share this handler, and the number in the control name picks the action:
        ' cmd0 closes the form, cmd1 saves.
        Dim nBtn As Short = F.GVal(sender.name)
        Dim sAccess As String

        Try
            ' bBusy drops repeat clicks while a save is running. The catch clears it so an error
            ' does not block the form.
            If bBusy Then Exit Sub
            bBusy = True
            Cursor = Cursors.WaitCursor
            Select Case nBtn
                Case 0
                    Me.Close()
                Case 1
                    sAccess = "7.10.02.000"
                    ' Saving only proceeds if the user holds this access code.
                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sAccess, 0, 0) = True Then SaveData()
            End Select
            Cursor = Cursors.Default
            bBusy = False
        Catch exc As Exception
            Cursor = Cursors.Default
            bBusy = False
        End Try
    End Sub
    Private Sub SaveData()
        Try
            ' This refreshes Label17 from txt0 first, because both validations read the closing
            ' date from Label17.
            Call ShowDate()

            If ValidateData() Then
                ' If SaveData1 fails, it rethrows into this catch, so the grid signal and the
                ' close below are skipped.
                Call SaveData1()
                'Following tells frmGLData to Update Grid
                frmGLData.chkOption.Checked = True

                Me.Close()
            End If
        Catch exc As Exception

        End Try
    End Sub

    Private Sub SaveData1()
        Try
            Dim lCount As Short
            Dim CrutField As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

            With CrutField
                If globalVarsGL.g_nActYearCurrent Then
                    ' The current and previous year keep their lock in different columns. Only the
                    ' period number is stored, not the date.
                    .SetSQLFields("AccClosedUntil", F.GVal(txt0.Text), 0)
                Else
                    .SetSQLFields("AccCLosedUntilP", F.GVal(txt0.Text), 0)
                End If

                arrField = .GetSQLFields
                arrWhere = Nothing
                lCount = 0
                ReDim Preserve arrWhere(lCount)
                arrWhere(lCount).Name = "Entered By"
                arrWhere(lCount).Value = "='" & globalVarsGL.APP_SIGN & "'"
                ' The update applies to MLG000 rows where "Entered By" equals APP_SIGN.
                BLLDF.UpdateData(1, arrField, "MLG000", arrWhere)
                If globalVarsGL.g_nActYearCurrent Then
                    ' Updating the global lock keeps later displays in step with the stored value
                    ' without reloading.
                    globalVarsGL.g_nActLocked = F.GVal(txt0.Text)
                Else
                    globalVarsGL.g_nPrevLocked = F.GVal(txt0.Text)
                End If
            End With

        Catch exc As Exception
            MsgBox(exc.Message, MsgBoxStyle.Exclamation, "")
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns False, the function default, if either check fails or throws. The period range is
    ''' checked first so that the entry query only runs for an allowed period.
    ''' </summary>
    Private Function ValidateData() As Boolean
        Try
            If ValidatePeriod() = False Then Exit Function
            If ValidateEntries() = False Then Exit Function

            ValidateData = True
        Catch exc As Exception

        End Try
    End Function
    Private Function ValidateEntries() As Boolean
        Dim dtDate As Date
        Dim dvView As New DataView
        Dim sString As String
        Dim sSqlString As String

        Try
            ' Any MLG005T entry dated on or before the new closing date blocks the move.
            dtDate = CDate(Label17.Text)

            ' Database type 1 takes a CONVERT with style 101. Other types take a #-delimited
            ' literal. The escaped slashes in the format keep "/" as the separator whatever the
            ' culture's date separator is.
            Select Case g_nDatabaseType
                Case 1
                    sSqlString = "SELECT Bkgvoucher, Bkgentrydate " & _
                                 "From MLG005T WHERE Bkgentrydate <=" & _
                                 "CONVERT(DATETIME,'" & Format(dtDate, "MM\/dd\/yyyy") & "',101)"
                Case Else
                    sSqlString = "SELECT Bkgvoucher FROM MLG005T WHERE Bkgentrydate <=#" & _
                                Format(dtDate, "MM\/dd\/yyyy") & "#;"
            End Select

            dvView = BLLDF.ExecuteDataTable(1, sSqlString).DefaultView

            If dvView.Count <> 0 Then
                sString = g_Messages.ShowMessage(326)
                Beep()
                MsgBox(sString, MsgBoxStyle.Exclamation, "")
                txt0.Focus()
                Exit Function
            End If

            ValidateEntries = True
        Catch exc As Exception

        End Try
    End Function

    Private Function ValidatePeriod() As Boolean
        Dim dDate As Date
        Dim dCheck As Double
        Dim Locked, Moved As Short
        Dim sString As String = Nothing
        Try

            Locked = F.GVal(Label15.Text)
            Moved = F.GVal(txt0.Text)
            ' The new lock must be above the current lock and below the period count. With 12
            ' periods and 3 locked, only 4 to 11 are accepted, and the message shows "4 - 11".
            If Moved <= Locked Or Moved >= F.GVal(Label13.Text) Then
                sString = g_Messages.ShowMessage(329) & Format(Locked + 1, "") & " - " & Format(F.GVal(Label13.Text) - 1, "")
                Beep()
                MsgBox(sString, MsgBoxStyle.Exclamation, "")

                txt0.Focus()
                Exit Function
            End If

            dDate = CDate(Label17.Text)
            dCheck = dDate.ToOADate
            ' A closing date later than now is rejected, compared as OLE automation date numbers.
            If dCheck > Now.ToOADate Then
                sString = g_Messages.ShowMessage(327)
                Beep()
                MsgBox(sString, MsgBoxStyle.Exclamation, "")
                txt0.Focus()
                Exit Function
            End If


            ValidatePeriod = True
        Catch exc As Exception

        End Try
    End Function
    Private Sub ShowDate()
        Dim dDate As Date
        Dim nPeriod As Short
        Try

            ' The date is only recalculated after txt0 has changed, which sets the Tag to True.
            ' Otherwise the label keeps its text.
            If Not g_DataFunctions.GetValue(Label17.Tag, False) Then Exit Sub

            nPeriod = F.GVal(txt0.Text)
            ' A zero or empty period leaves Label17 blank, so the CDate in the validations fails
            ' and they return False.
            If nPeriod > 0 Then
                If globalVarsGL.g_nActYearCurrent Then
                    dDate = DateAdd("m", nPeriod, globalVarsGL.g_dActCalStart)
                    dDate = DateAdd("d", -1, dDate)
                Else
                    dDate = DateAdd("m", nPeriod, globalVarsGL.g_dPrevCalStart)
                    dDate = DateAdd("d", -1, dDate)
                End If
                Label17.Text = Format(dDate, globalvars.g_sDateFormat)
            End If

        Catch exc As Exception

        End Try
    End Sub

    Private Sub txt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.Click
        Dim sbText As String
        Dim txt As TextBox = CType(sender, TextBox)

        Try

            ' On the first click into the box with nothing selected, the whole text is selected.
            ' The flag stops later clicks from reselecting until the box is left.
            If bSelect = False Then
                sbText = txt.SelectedText
                If sbText.Trim.Length = 0 Then
                    txt.SelectAll()
                    bSelect = True
                End If
            End If

        Catch exc As Exception

        End Try
    End Sub
    Private Sub txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.GotFocus
        Try

            CType(sender, TextBox).SelectAll()

        Catch exc As Exception

        End Try
    End Sub
    Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt0.KeyPress
        Try
            ' Control keys, and any key when the box has no Tag, pass through unchanged. Other
            ' keys are replaced by what F.EditKeyPressControl returns.
            If F.Length(sender.Tag) <= 0 Or Asc(e.KeyChar) < Keys.Space Then Exit Sub
            e.KeyChar = F.EditKeyPressControl(sender, e.KeyChar)

        Catch exc As Exception

        End Try
    End Sub
    Private Sub txt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.Leave
        Try

            bSelect = False

        Catch exc As Exception

        End Try
    End Sub
    Private Sub txt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.LostFocus
        Try
            ' Leaving the box turns the typed period into its end date, so the user sees the new
            ' closing date before saving.
            ShowDate()
        Catch exc As Exception

        End Try
    End Sub
    Private Sub txt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.TextChanged
        Dim nIndex As Short = F.GVal(sender.name)
        Try
            Select Case nIndex
                Case 0
                    ' Saving is only possible while txt0 holds text. Any edit marks the shown
                    ' closing date as out of date.
                    cmd1.Enabled = F.Length(txt0.Text) > 0
                    Label17.Text = ""
                    Label17.Tag = True
            End Select
        Catch exc As Exception

        End Try
    End Sub

End Class
