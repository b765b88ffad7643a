' Shows the accounting-year setup held in MLG000 as two blocks, the plain columns and the
' P-suffixed columns, plus company details from MLB001, and runs year actions from numbered
' buttons. DisplayPassed fills the labels and also stores state in them: lblPresent and lblOpen
' hold -1 or empty in Text (plain block) and Tag (P block), and lblWorkIn.Tag holds 0 or 1 for the
' block being worked in. SetButtons sets cmd1 to cmd5 from those labels, the period labels and
' MLG005EntriesFound, so it must run after the labels are filled. cmd_Click checks an access
' right, then opens a dialog or calls ChangeWorkingYear or DeleteCurrentYear, which write MLG000
' and update labels or reload the display. Checking chkOption triggers the reload.
Option Compare Text
Imports quanoNex
Imports zalnoRex
Imports ixleNia
Imports CCCOClass
Partial Public Class frmGLData
    ''' <summary>
    ''' Set while cmd_Click runs an action so re-entrant clicks are ignored; it is cleared on both
    ''' the normal and the exception exit.
    ''' </summary>
    Private bBusy As Boolean
    ''' <summary>
    ''' Working-year flag captured at Load; the Close branch of cmd_Click compares g_nActYearCurrent
    ''' against it to decide whether GLNavigationButtons is called.
    ''' </summary>
    Private bValueCurrent As Boolean

    ''' <summary>
    ''' Button states are recomputed whenever the form is activated again, so they follow the
    ''' current label values.
    ''' </summary>
    Private Sub frmGLData_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        Try
            SetButtons()
            Me.Cursor = Cursors.Default
        Catch ex As Exception

        End Try

    End Sub

    Private Sub SetButtons()

        Try
            ' cmd1 is disabled only when the P block is present, the plain block is present and
            ' the P block still has open periods, all at once.
            cmd1.Enabled = Not g_DataFunctions.GetValue(lblPresent.Tag, False) Or Not g_DataFunctions.GetValue(lblPresent.Text, False) Or Not g_DataFunctions.GetValue(lblOpen.Tag, False)
            ' cmd2 needs the plain block absent, and either no P block or a P block with open
            ' periods.
            cmd2.Enabled = Not g_DataFunctions.GetValue(lblPresent.Text, False) And (Not g_DataFunctions.GetValue(lblPresent.Tag, False) Or g_DataFunctions.GetValue(lblOpen.Tag, False))
            ' lblWorkIn.Tag picks which block cmd3 follows. It is visible only with at least two
            ' unclosed periods: 12 periods closed until 10 gives 2 and shows it, closed until 11
            ' gives 1 and hides it.
            If F.GVal(lblWorkIn.Tag) = 0 Then
                cmd3.Enabled = Not g_DataFunctions.GetValue(lblOpen.Tag, False) And g_DataFunctions.GetValue(lblPresent.Text, False)
                cmd3.Visible = F.GVal(Label16.Text) - F.GVal(Label18.Text) > 1
            Else
                cmd3.Enabled = Not (g_DataFunctions.GetValue(lblOpen.Tag, False) = 0)
                cmd3.Visible = F.GVal(Label113.Text) - F.GVal(Label115.Text) > 1
            End If
            ' cmd4 needs the P block present and still open.
            cmd4.Enabled = g_DataFunctions.GetValue(lblPresent.Tag, False) And g_DataFunctions.GetValue(lblOpen.Tag, False)
            ' cmd5 appears only with the plain block present, no P block and no rows in either
            ' MLG005 table. Because And does not short-circuit, the count queries run on every
            ' SetButtons call.
            cmd5.Visible = Not MLG005EntriesFound() And g_DataFunctions.GetValue(lblPresent.Text, False) And Not g_DataFunctions.GetValue(lblPresent.Tag, False)
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Counts rows in MLG005 and, only when that count is zero, in MLG005T; database type 1
    ''' prefixes the dbo schema. Any exception returns False.
    ''' </summary>
    Private Function MLG005EntriesFound() As Boolean
        Dim sSQL As String
        Dim dvMLG005 As DataView
        Dim lDBVersion As Short
        Dim bMLG005ExistData As Boolean

        Try

            lDBVersion = g_nDatabaseType
            If lDBVersion = 1 Then
                sSQL = "SELECT Count(*) AS Total FROM dbo.MLG005 "
                dvMLG005 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                bMLG005ExistData = F.GVal(Format(dvMLG005(0)("Total").ToString, "{0}")) > 0

                If Not bMLG005ExistData Then
                    sSQL = "SELECT Count(*) AS Total FROM dbo.MLG005T "
                    dvMLG005 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                    bMLG005ExistData = F.GVal(Format(dvMLG005(0)("Total").ToString, "{0}")) > 0
                End If

            Else
                sSQL = "SELECT Count(*) AS Total FROM MLG005 "
                dvMLG005 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                bMLG005ExistData = F.GVal(Format(dvMLG005(0)("Total").ToString, "{0}")) > 0

                If Not bMLG005ExistData Then
                    sSQL = "SELECT Count(*) AS Total FROM MLG005T "
                    dvMLG005 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                    bMLG005ExistData = F.GVal(Format(dvMLG005(0)("Total").ToString, "{0}")) > 0
                End If

            End If

            Return bMLG005ExistData

        Catch ex As Exception

        End Try

        Return False

    End Function

    Private Sub frmGLData_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Label captions are replaced by ShowLabelsGL only when g_bLngFileOK is set.
    ''' </summary>
    Private Sub frmGLData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            If globalvars.g_bLngFileOK Then ShowLabelsGL(Me)
            bValueCurrent = globalVarsGL.g_nActYearCurrent
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' The checkbox is a one-shot trigger. It is reset to False at once, so the nested
    ''' CheckedChanged sees False and does nothing, and then the display is rebuilt.
    ''' </summary>
    Private Sub chkOption_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOption.CheckedChanged
        Try
            If chkOption.Checked Then
                chkOption.Checked = False
                DisplayPassed()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DisplayPassed()
        Dim dvMLG000 As New DataView
        Dim bCheck As Boolean
        Dim bCheckAll As Boolean
        Dim dLastDayOfPeriod As Date
        Dim dLastDayCalendar As Date
        Dim dCalendarForPeriod As Date
        Dim I As Integer
        Dim bValue As Boolean
        Dim bValue1 As Boolean
        Dim clsField As CreateutField

        Try
            ' Every label and marker is emptied first, so a block missing from the row leaves its
            ' labels and markers empty.
            ClearForm()

            bCheck = FindADORecord(0, 1, dvMLG000, "MLG000", "", "", "", False)

            clsField = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
            ' With no MLG000 row, one is inserted with only Date Entered and Entered By =
            ' APP_SIGN, the value every update in this form filters on. bValue then skips the
            ' label filling, and dvMLG000 is not re-read, so it still has no rows.
            If dvMLG000.Count = 0 Then
                clsField.SetSQLFields("Date Entered", Now.ToShortDateString, 2)
                clsField.SetSQLFields("Entered By", CType(globalVarsGL, GLGlobalConstants).APP_SIGN, 1)
                arrField = clsField.GetSQLFields()
                BLLDF.AddData(1, arrField, "MLG000")

                bValue = True

            End If

            If Not bValue Then
                ' A block with zero or fewer periods counts as absent, so lblPresent.Text stays
                ' empty; the P block is still examined.
                bValue = (F.GVal(Format(dvMLG000(0)("AccPeriods").ToString, "{0}"))) <= 0

                If Not bValue Then
                    Label13.Text = Format(dvMLG000(0)("AccYear").ToString, "{0}")
                    Label14.Text = "1"
                    Label15.Text = Format(dvMLG000(0)("AccCalendarStart"), globalvars.g_sDateFormat)
                    dCalendarForPeriod = CDate(Label15.Text)
                    Label16.Text = Format(dvMLG000(0)("AccPeriods").ToString, "{0}")
                    Label17.Text = Format(dvMLG000(0)("AccCalendarEnd"), globalvars.g_sDateFormat)
                    ' AccClosedUntil is a count of closed periods. The last closed day is the
                    ' start plus that many months, minus one OA day: a start on the 1st with I = 3
                    ' gives the last day of the third month.
                    I = F.GVal(Format(dvMLG000(0)("AccClosedUntil").ToString, "{0}"))
                    If I > 0 Then
                        Label18.Text = CStr(I)
                        dLastDayCalendar = DateAdd("m", I, dCalendarForPeriod)
                        dLastDayOfPeriod = Date.FromOADate(dLastDayCalendar.ToOADate - 1)
                        dCalendarForPeriod = Date.FromOADate(dLastDayOfPeriod.ToOADate)
                        Label19.Text = Format(dCalendarForPeriod, globalvars.g_sDateFormat)
                    End If
                    ' When every period is closed, lbl16 shows and lblOpen.Text stays empty;
                    ' otherwise -1 marks the plain block as open.
                    bValue1 = (F.GVal(Label16.Text) = I)
                    lbl16.Visible = bValue1
                    If Not bValue1 Then
                        lblOpen.Text = CStr(-1)
                    Else
                        lblOpen.Text = ""
                    End If
                    lblPresent.Text = CStr(-1)
                End If

                ' The same derivation for the P columns writes Label110 to Label116 and lbl17, and
                ' uses the Tag of lblOpen and lblPresent instead of Text. Label117 also shows
                ' AccYearPP.
                bCheckAll = Val(Format(dvMLG000(0)("AccPeriodsP").ToString, "{0}")) > 0
                If bCheckAll Then
                    Label110.Text = Format(dvMLG000(0)("AccYearP").ToString, "{0}")
                    Label111.Text = "1"
                    Label112.Text = Format(dvMLG000(0)("AccCalendarStartP"), globalvars.g_sDateFormat)
                    dCalendarForPeriod = CDate(Label112.Text)
                    Label113.Text = Format(dvMLG000(0)("AccPeriodsP").ToString, "{0}")
                    Label114.Text = Format(dvMLG000(0)("AccCalendarEndP"), globalvars.g_sDateFormat)
                    I = Val(Format(dvMLG000(0)("AccClosedUntilP").ToString, "{0}"))
                    If I > 0 Then
                        Label115.Text = CStr(I)
                        dLastDayCalendar = DateAdd("m", I, dCalendarForPeriod)
                        dLastDayOfPeriod = Date.FromOADate(dLastDayCalendar.ToOADate - 1)
                        dCalendarForPeriod = Date.FromOADate(dLastDayOfPeriod.ToOADate)
                        Label116.Text = Format(dCalendarForPeriod, globalvars.g_sDateFormat)
                    End If
                    bValue1 = (F.GVal(Label113.Text) = I)
                    lbl17.Visible = bValue1
                    If Not bValue1 Then
                        lblOpen.Tag = -1
                    Else
                        lblOpen.Tag = ""
                    End If
                    lblPresent.Tag = -1
                    Label117.Text = Format(dvMLG000(0)("AccYearPP").ToString, "{0}")
                End If
            End If

            ' AccWorkOnPrevious picks the highlighted block and lblWorkIn.Tag (1 for P, 0 for
            ' plain). With the flag set but the P block closed, it falls back to the plain block
            ' if that one is open. If neither block is open, the tag stays empty. The Count check
            ' stops the just-inserted case from indexing an empty view.
            bCheck = dvMLG000.Count > 0 AndAlso dvMLG000(0)("AccWorkOnPrevious")
            If bCheck Then
                If Not g_DataFunctions.GetValue(lblOpen.Tag, False) = 0 Then
                    grp1.ForeColor = Color.Red
                    pnl1.ForeColor = Color.Black
                    lblWorkIn.Tag = 1
                ElseIf Not g_DataFunctions.GetValue(lblOpen.Text, False) = 0 Then
                    grp0.ForeColor = Color.Red
                    pnl0.ForeColor = Color.Black
                    lblWorkIn.Tag = 0
                End If
            Else
                If Not g_DataFunctions.GetValue(lblOpen.Text, False) = 0 Then
                    grp0.ForeColor = Color.Red
                    pnl0.ForeColor = Color.Black
                    lblWorkIn.Tag = 0
                End If
            End If

            SetButtons()

            DisplayCoInfo()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Reads the MLB001 row for the current company number; with no row, the three labels stay as
    ''' ClearForm left them.
    ''' </summary>
    Private Sub DisplayCoInfo()
        Dim dvMLB001 As New DataView
        Dim bCheck As Boolean
        Try
            bCheck = FindADORecord(0, 0, dvMLB001, "MLB001", "Cpynum", CStr(CType(globalvars, innDatabase).g_lCompanyNr), "", False)
            If dvMLB001.Count = 0 Then
                Return
            End If
            Label10.Text = Format(dvMLB001(0)("Cpybirreg").ToString, "{0}")
            Label11.Text = Format(dvMLB001(0)("Cpyvatnum").ToString, "{0}")
            Label12.Text = Format(Format(dvMLB001(0)("Cpyvatrefund").ToString, "{0}"), "Percent")
        Catch ex As Exception

        End Try

    End Sub


    Private Sub ClearForm()
        Dim I As Short
        Try
            ' Names are built by concatenation: I = 0 to 9 gives Label10 to Label19 and I = 10 to
            ' 17 gives Label110 to Label117, covering both blocks. I < 2 also resets grp0 and grp1
            ' and hides lblClosed0 and lblClosed1.
            For I = 0 To 17
                Me.Controls.Item("Label1" & CStr(I)).Text = ""
                Me.Controls.Item("Label1" & CStr(I)).Tag = ""
                If I < 2 Then
                    Me.Controls.Item("grp" & CStr(I)).ForeColor = Color.Black
                    Me.Controls.Item("lblClosed" & CStr(I)).Visible = False
                End If
            Next
            ' Emptying these removes the -1 markers that SetButtons and ChangeWorkingYear test
            ' until DisplayPassed sets them again.
            lblPresent.Text = ""
            lblPresent.Tag = ""
            lblOpen.Text = ""
            lblOpen.Tag = ""
            lblWorkIn.Tag = ""
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' One handler serves cmd0 to cmd6; sortID, taken from the sender's name, selects the Case.
    ''' </summary>
    Private Sub cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click, cmd2.Click, cmd1.Click, cmd5.Click, cmd4.Click, cmd3.Click, cmd6.Click
        Dim sortID As Short
        Dim sSetAccRight As String
        sortID = F.GVal(sender.name)
        Try
            ' The busy check is inside the Try, and an early exit here leaves bBusy set by the
            ' click already running.
            If bBusy Then Exit Sub
            bBusy = True
            Me.Cursor = Cursors.WaitCursor
            Select Case sortID
                Case 0 ' Close
                    Me.Close()
                    ' InitAcctInfo runs after Close. GLNavigationButtons is called only if
                    ' g_nActYearCurrent now differs from the value captured at Load.
                    InitAcctInfo()

                    If "M" <> "M" Then DEMOfunction()
                    If globalVarsGL.g_nActYearCurrent <> bValueCurrent Then GLNavigationButtons("cmd70", False)
                Case 1 ' Open New Year
                    sSetAccRight = "7.10.01.000"
                    ' Each action first checks an access-right code for the current user; a
                    ' refusal skips the action quietly.
                    If g_DataEx.AccessRight(F.GVal(CType(globalvars, innDatabase).g_lUserNr.ToString), sSetAccRight, -1, 0) Then
                        ' frmNewYear receives lblNr and a checked chkOption before it is shown
                        ' modally and then disposed.
                        frmNewYear.lblNr.Text = lblNr.Text
                        frmNewYear.chkOption.Checked = True
                        frmNewYear.ShowDialog()
                        frmNewYear.Dispose()
                    End If
                Case 3 ' Move Lock
                    sSetAccRight = "7.10.02.000"
                    If g_DataEx.AccessRight(F.GVal(CType(globalvars, innDatabase).g_lUserNr.ToString), sSetAccRight, -1, 0) Then
                        frmMoveLock.chkOption.Checked = True
                        frmMoveLock.ShowDialog()
                        frmMoveLock.Dispose()
                    End If
                Case 4 ' Working Year
                    sSetAccRight = "7.10.00.000"
                    If g_DataEx.AccessRight(F.GVal(CType(globalvars, innDatabase).g_lUserNr.ToString), sSetAccRight, 0, 0) Then
                        ChangeWorkingYear()
                    End If
                Case 5 ' Beginning Balances
                    sSetAccRight = "7.10.03.000"
                    If g_DataEx.AccessRight(F.GVal(CType(globalvars, innDatabase).g_lUserNr.ToString), sSetAccRight, -1, 0) Then
                        frmBeginBalances.ShowDialog()
                        frmBeginBalances.Dispose()
                    End If
                Case 6 ' Delete Current Year
                    sSetAccRight = "7.10.00.000"
                    If g_DataEx.AccessRight(F.GVal(CType(globalvars, innDatabase).g_lUserNr.ToString), sSetAccRight, 0, 0) Then
                        DeleteCurrentYear()
                    End If
            End Select

            ' Buttons are recomputed from the labels as they stand after the action.
            SetButtons()
            Me.Cursor = Cursors.Default
            bBusy = False

        Catch ex As Exception
            ' The exception path restores the cursor and clears bBusy but does not call
            ' SetButtons.
            Me.Cursor = Cursors.Default
            bBusy = False

        End Try

    End Sub


    ''' <summary>
    ''' Removes the plain-column year from the MLG000 row and then reloads the display.
    ''' </summary>
    Private Sub DeleteCurrentYear()

        Dim dvMLG000 As New DataView
        Dim bValue As Boolean
        Dim clsField As CreateutField
        Dim bValue1 As Boolean
        Dim I As Short
        Dim T3 As ErrorStruct
        Dim lErrKey As Short

        Try

            clsField = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

            bValue = FindADORecord(0, 1, dvMLG000, "MLG000", "", "", "", False)
            ' Only Yes proceeds. If the P block has periods, its values move into the plain
            ' columns, the P columns are emptied and AccWorkOnPrevious becomes False. Otherwise
            ' the plain columns are emptied and the flag becomes True.
            If MsgBox(g_Messages.ShowMessage(333), MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel, "") = MsgBoxResult.Yes Then
                bValue1 = F.GVal(Format(dvMLG000(0)("AccPeriodsP"), "")) > 0
                If bValue1 Then
                    clsField.SetSQLFields("AccYear", dvMLG000(0)("AccyearP"), 1)

                    clsField.SetSQLFields("AccCalendarStart", dvMLG000(0)("AccCalendarStartP"), 2)
                    clsField.SetSQLFields("AccCalendarEnd", dvMLG000(0)("AccCalendarEndP"), 2)
                    clsField.SetSQLFields("AccPeriods", dvMLG000(0)("AccPeriodsP"), 0)
                    clsField.SetSQLFields("AccClosedUntil", dvMLG000(0)("AccClosedUntilP"), 0)
                    clsField.SetSQLFields("AccYearP", "", 1)
                    clsField.SetSQLFields("AccCalendarStartP", Nothing, 2)
                    clsField.SetSQLFields("AccCalendarEndP", Nothing, 2)
                    clsField.SetSQLFields("AccPeriodsP", Nothing, 1)
                    clsField.SetSQLFields("AccWorkOnPrevious", False, 3)
                Else
                    clsField.SetSQLFields("AccYear", Nothing, 1)
                    clsField.SetSQLFields("AccCalendarStart", Nothing, 2)
                    clsField.SetSQLFields("AccCalendarEnd", Nothing, 2)
                    clsField.SetSQLFields("AccPeriods", Nothing, 0)
                    clsField.SetSQLFields("AccWorkOnPrevious", True, 3)
                End If
                arrField = clsField.GetSQLFields()
                arrWhere = Nothing
                I = 0
                ' A one-element filter on Entered By = APP_SIGN targets the row that DisplayPassed
                ' inserts.
                ReDim Preserve arrWhere(I)
                arrWhere(I).Name = "Entered By"
                arrWhere(I).Value = "='" & CType(globalVarsGL, GLGlobalConstants).APP_SIGN & "'"
                BLLDF.UpdateData(1, arrField, "MLG000", arrWhere)
                ' Account info and every label are reloaded so the buttons match the new row.
                InitAcctInfo()
                DisplayPassed()
            End If
        Catch ex As Exception
            ' ShowErrors returns a key: any key other than 1 reloads the display, while key 1
            ' leaves it unchanged. An empty MLG000 view also ends up here after Yes, when
            ' dvMLG000(0) fails.
            T3.nErrorCode = Err.Number
            T3.sErrorMess = Err.Description
            lErrKey = ShowErrors(T3)
            If lErrKey <> 1 Then
                InitAcctInfo()
                DisplayPassed()
                Exit Sub
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Switches AccWorkOnPrevious between the blocks and keeps the database flag,
    ''' g_nActYearCurrent, lblWorkIn.Tag and the group highlights in step.
    ''' </summary>
    Private Sub ChangeWorkingYear()

        Dim dvMLG000 As New DataView
        Dim bValue As Boolean
        Dim T3 As ErrorStruct
        Dim lErrKey As Short
        Dim clsField As CreateutField
        Dim I As Short

        Try

            bValue = FindADORecord(0, 1, dvMLG000, "MLG000", "", "", "", False)
            clsField = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

            ' Working in the plain block (tag 0), a switch needs a P block (otherwise a beep and
            ' message 316), a Yes to message 317 and an open P block; if the P block is closed, it
            ' exits with no message.
            If F.GVal(lblWorkIn.Tag) = 0 Then
                ' Check if Present Year is opened. If not return error!
                If Not g_DataFunctions.GetValue(lblPresent.Tag, False) Then
                    Beep()
                    MsgBox(g_Messages.ShowMessage(316), MsgBoxStyle.Exclamation, "")
                    Exit Sub
                End If
                ' Confirm if you work for the past.
                If MsgBox(g_Messages.ShowMessage(317), MsgBoxStyle.YesNo + MsgBoxStyle.Question, "") = MsgBoxResult.No Then
                    Exit Sub
                End If
                ' Check if the Previous year exists
                If Not g_DataFunctions.GetValue(lblOpen.Tag, False) Then
                    Exit Sub
                End If
                clsField.SetSQLFields("AccWorkOnPrevious", True, 3)
                arrField = clsField.GetSQLFields()
                arrWhere = Nothing
                I = 0
                ReDim Preserve arrWhere(I)
                arrWhere(I).Name = "Entered By"
                arrWhere(I).Value = "='" & CType(globalVarsGL, GLGlobalConstants).APP_SIGN & "'"
                BLLDF.UpdateData(1, arrField, "MLG000", arrWhere)
                ' Setting this global to False is what the Close branch of cmd_Click later
                ' compares with the value captured at Load.
                globalVarsGL.g_nActYearCurrent = False
                lblWorkIn.Tag = 1
                grp0.ForeColor = Color.Black
                grp1.ForeColor = Color.Red
                pnl1.ForeColor = Color.Black
            Else
                ' Working in the P block, only a Yes to message 318 is needed to switch back.
                If MsgBox(g_Messages.ShowMessage(318), MsgBoxStyle.YesNo + MsgBoxStyle.Question, "") = MsgBoxResult.No Then
                    Exit Sub
                End If
                clsField.SetSQLFields("AccWorkOnPrevious", False, 3)
                arrField = clsField.GetSQLFields()
                arrWhere = Nothing
                I = 0
                ReDim Preserve arrWhere(I)
                arrWhere(I).Name = "Entered By"
                arrWhere(I).Value = "='" & CType(globalVarsGL, GLGlobalConstants).APP_SIGN & "'"
                BLLDF.UpdateData(1, arrField, "MLG000", arrWhere)
                globalVarsGL.g_nActYearCurrent = True
                lblWorkIn.Tag = 0
                grp0.ForeColor = Color.Red
                grp1.ForeColor = Color.Black
                pnl0.ForeColor = Color.Black
            End If
            ' The buttons are refreshed because lblWorkIn.Tag changed and cmd3 depends on it.
            SetButtons()
        Catch ex As Exception
            ' With ShowErrors key 1 nothing more happens; any other key refreshes the buttons.
            T3.nErrorCode = Err.Number
            T3.sErrorMess = Err.Description
            lErrKey = ShowErrors(T3)
            If lErrKey <> 1 Then
                SetButtons()
                Exit Sub
            End If
        End Try
    End Sub

End Class
