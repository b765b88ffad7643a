' Opens a new accounting year: the user gives a start month, an end month (both "MM.yyyy"), a
' period count and a year, and the form writes them to the MLG000 record. On load, DisplayPassed
' reads MLG000, shows the current year (or the previous one) and prefills the next year's year and
' start month. Editing a month or the period count sets chkCalc, and leaving that field runs
' CalculatePeriods, which completes the missing value and clears chkCalc. ShowDate turns each
' month into a full date in Label10 (first day) or Label11 (last day), and the other methods read
' those labels back with CDate. Saving checks the access right, validates, shifts the current year
' into the "P" columns and writes the new year.
Option Compare Text
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Public Class frmNewYear
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Re-entry guard for cmd0_Click, so a second click while a save is running is ignored.
    ''' </summary>
    Dim bBusy As Boolean

    Private Sub frmNewYear_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        Try
            With Me
                Me.Cursor = System.Windows.Forms.Cursors.Default
            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Escape closes the form without saving.
    ''' </summary>
    Private Sub frmNewYear_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Escape Then Me.Close()
    End Sub

    Private Sub frmNewYear_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            With Me
                ' Both fields take two digits, a separator and four digits, which TestMask and
                ' ShowDate split apart again.
                msk0.Mask = "##.####"
                msk1.Mask = "##.####"
                ' Under Mono a new Mask drops the text, so the years the caller had shown are
                ' shown again in the new masks.
                chkOption.Checked = True
                If globalvars.g_bLngFileOK Then ShowLabelsGL(Me)
                ' DisplayPassed fills only msk0, so msk1 still holds its empty-mask text here.
                ' CalculatePeriods copies this text back into a field to blank it.
                lblBlankMask.Text = msk1.Text
            End With
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' The first click in a field whose selection is empty selects its whole text. bSelect then
    ''' lets later clicks place the caret normally, until msk_Leave clears it.
    ''' </summary>
    Private Sub msk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles msk1.Click, msk0.Click

        Dim ctrl As System.Windows.Forms.MaskedTextBox = eventSender
        Dim sMSG As String

        Try
            If Not bSelect Then
                sMSG = ctrl.SelectedText
                If sMSG.Trim.Length = 0 Then
                    With ctrl
                        .SelectAll()
                    End With
                    bSelect = True
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub msk_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles msk1.GotFocus, msk0.GotFocus
        Try
            CType(eventSender, System.Windows.Forms.MaskedTextBox).SelectAll()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub msk_Leave(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles msk1.Leave, msk0.Leave
        Try
            bSelect = False
        Catch ex As Exception
        End Try
    End Sub
    Private Sub msk0_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles msk0.LostFocus, msk1.LostFocus

        ' The number taken from the control's name (msk0 or msk1) picks mode 0 or 1 in
        ' CalculatePeriods.
        Dim Index As Short = F.GVal(eventSender.name)
        Try
            CalculatePeriods(Index)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Fills in whichever of start month, end month and period count is missing. Mode 0 is used
    ''' after the start month was edited, 1 after the end month, and 2 after the period count. It
    ''' runs only while chkCalc is set, and clears it again at the end.
    ''' </summary>
    Private Sub CalculatePeriods(ByVal nWhatMode As Short)
        Dim dStartPer As Date
        Dim dEndPer As Date
        Dim nPeriods As Short
        Try
            ' chkCalc is set by the TextChanged handlers, so a field that was left unchanged does
            ' not recompute anything.
            If Not chkCalc.Checked Then Exit Sub

            Select Case nWhatMode
                Case 0
                    If TestMask(0) Then
                        ' msk_TextChanged blanks only the label of the field that changed. The
                        ' label is rebuilt here only when blank, and the other field's label is
                        ' reused as it stands.
                        If Label10.Text = "" Then ShowDate(msk0.Text, 0)
                        dStartPer = CDate(Label10.Text)
                        If TestMask(1) Then
                            If Label11.Text = "" Then ShowDate(msk1.Text, 1, -1)
                            dEndPer = CDate(Label11.Text)
                            ' An end that is not after the start is rejected. The start is blanked
                            ' and focused, and chkCalc is cleared so the blanking does not trigger
                            ' another calculation.
                            If dEndPer <= dStartPer Then
                                Beep()
                                MsgBox(g_Messages.ShowMessage(320))
                                chkCalc.Checked = False
                                msk0.Text = lblBlankMask.Text
                                msk0.Focus()
                                Exit Sub
                            Else
                                ' The count includes both end months. For example, 1 Jan 2024 to
                                ' 31 Dec 2024 gives a DateDiff of 11, plus 1, so 12 periods.
                                nPeriods = Math.Abs(DateDiff("m", dStartPer, dEndPer)) + 1
                                txt1.Text = CStr(nPeriods)
                            End If
                        Else
                            nPeriods = F.GVal(txt1.Text)
                            If nPeriods > 0 Then
                                Dim dTemp As Date
                                ' With no valid end, the end is derived from the count: start plus
                                ' n months, minus one day. For example, 1 Jan 2024 with 12 periods
                                ' gives 1 Jan 2025 minus 1 day, 31 Dec 2024, so msk1 is set to
                                ' "12.2024".
                                dTemp = DateAdd("m", nPeriods, dStartPer)
                                dEndPer = Date.FromOADate(dTemp.ToOADate - 1)
                                msk1.Text = Format(dEndPer, "MM.yyyy")
                                ShowDate(msk1.Text, 1, -1)
                            End If
                        End If
                    Else
                        If TestMask(1) Then
                            If Label11.Text = "" Then ShowDate(msk1.Text, 1, -1)
                            dEndPer = CDate(Label11.Text)
                            nPeriods = F.GVal(txt1.Text)
                            If nPeriods > 0 Then
                                Dim dTemp As Date
                                ' With no valid start, the start is derived backwards: end minus n
                                ' months, plus one day. For example, 31 Dec 2024 with 12 periods
                                ' gives 31 Dec 2023 plus 1 day, 1 Jan 2024.
                                dTemp = DateAdd("m", nPeriods * -1, dEndPer)
                                dStartPer = Date.FromOADate(dTemp.ToOADate + 1)
                                msk0.Text = Format(dStartPer, "MM.yyyy")
                                ShowDate(msk0.Text, 0)
                            End If
                        End If
                    End If
                ' Mirror of mode 0, with the end month as the field just edited.
                Case 1
                    If TestMask(1) Then
                        If Label11.Text = "" Then ShowDate(msk1.Text, 1, -1)
                        dEndPer = CDate(Label11.Text)
                        If TestMask(0) Then
                            If Label10.Text = "" Then ShowDate(msk0.Text, 0)
                            dStartPer = CDate(Label10.Text)
                            If dEndPer <= dStartPer Then
                                Beep()
                                MsgBox(g_Messages.ShowMessage(320))
                                chkCalc.Checked = False
                                msk1.Text = lblBlankMask.Text
                                msk1.Focus()
                                Exit Sub
                            Else
                                nPeriods = Math.Abs(DateDiff("m", dStartPer, dEndPer)) + 1
                                txt1.Text = CStr(nPeriods)
                            End If
                        Else
                            nPeriods = F.GVal(txt1.Text)
                            If nPeriods > 0 Then
                                Dim dTemp As Date
                                dTemp = DateAdd("m", nPeriods * -1, dEndPer)
                                dStartPer = Date.FromOADate(dTemp.ToOADate + 1)
                                msk0.Text = Format(dStartPer, "MM.yyyy")
                                ShowDate(msk0.Text, 0)
                            End If
                        End If
                    Else
                        If TestMask(0) Then
                            If Label10.Text = "" Then ShowDate(msk0.Text, 0)
                            dStartPer = CDate(Label10.Text)
                            nPeriods = F.GVal(txt1.Text)
                            If nPeriods > 0 Then
                                Dim dTemp As Date
                                dTemp = DateAdd("m", nPeriods, dStartPer)
                                dEndPer = Date.FromOADate(dTemp.ToOADate - 1)
                                msk1.Text = Format(dEndPer, "MM.yyyy")
                                ShowDate(msk1.Text, 1, -1)
                            End If
                        End If
                    End If
                ' The period count was edited. A positive count recomputes the end from the start,
                ' or the start from the end if only the end is valid. A count of zero or less is
                ' instead recomputed from the two months.
                Case 2
                    nPeriods = F.GVal(txt1.Text)
                    If nPeriods > 0 Then
                        If TestMask(0) Then
                            ' Unlike modes 0 and 1, this mode always rebuilds the labels, because
                            ' editing txt1 never blanks them.
                            ShowDate(msk0.Text, 0)
                            dStartPer = CDate(Label10.Text)
                            Dim dTemp As Date
                            dTemp = DateAdd("m", nPeriods, dStartPer)
                            dEndPer = Date.FromOADate(dTemp.ToOADate - 1)
                            msk1.Text = Format(dEndPer, "MM.yyyy")
                            ShowDate(msk1.Text, 1, -1)
                        Else
                            If TestMask(1) Then
                                ShowDate(msk1.Text, 1, -1)
                                dEndPer = CDate(Label11.Text)
                                Dim dTemp As Date
                                dTemp = DateAdd("m", nPeriods * -1, dEndPer)
                                dStartPer = Date.FromOADate(dTemp.ToOADate + 1)
                                msk0.Text = Format(dStartPer, "MM.yyyy")
                                ShowDate(msk0.Text, 0)
                            End If
                        End If
                    Else
                        If TestMask(0) Then
                            ShowDate(msk0.Text, 0)
                            dStartPer = CDate(Label10.Text)
                            If TestMask(1) Then
                                ShowDate(msk1.Text, 1, -1)
                                dEndPer = CDate(Label11.Text)
                                nPeriods = Math.Abs(DateDiff("m", dStartPer, dEndPer)) + 1
                                txt1.Text = CStr(nPeriods)
                            End If
                        End If
                    End If
            End Select
            ' Setting txt1.Text above raises txt_TextChanged, which sets chkCalc again, so this
            ' reset has to come last. An exception skips it and leaves chkCalc set.
            chkCalc.Checked = False
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Writes the date for a "MM.yyyy" text into Label10 (index 0) or Label11 (index 1) inside
    ''' grp0. It uses the first day of the month, or the last day when bEndFlag is non-zero (callers
    ''' pass -1).
    ''' </summary>
    Private Sub ShowDate(ByVal sTemp As String, ByVal nWhatIndex As Short, Optional ByVal bEndFlag As Short = 0)
        Dim dTemp As Date
        Dim nMonth As Short
        Dim nYear As Short
        Dim nComma As Short
        Try
            ' Either "." or "," is accepted as the separator, and its position splits the month
            ' from the year.
            If sTemp Like "*.*" Then nComma = InStr(sTemp, ".") Else If sTemp Like "*,*" Then nComma = InStr(sTemp, ",")

            ' The month slice includes the separator character itself, and the year is the next
            ' four characters.
            nMonth = F.GVal(Mid(sTemp, 1, nComma))
            nYear = F.GVal(Mid(sTemp, nComma + 1, 4))
            dTemp = DateSerial(nYear, nMonth, 1)
            If bEndFlag Then
                Dim dTemp2 As Date
                ' Last day of the month: first of the next month, minus one day. For example,
                ' "02.2024" gives 1 Mar 2024 minus 1, which is 29 Feb 2024.
                dTemp2 = DateAdd("m", 1, dTemp)
                dTemp = Date.FromOADate(dTemp2.ToOADate - 1)
            End If
            Me.Controls.Item("grp0").Controls("Label1" & nWhatIndex).Text = Format(dTemp, globalvars.g_sDateFormat)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' True only when msk0 or msk1 (found inside grp0) contains a separator and its first two
    ''' characters give a month from 1 to 12. The year is not checked, and any exception returns
    ''' False.
    ''' </summary>
    Private Function TestMask(ByVal nWhatMask As Short) As Boolean
        Dim nTemp As Short
        Dim sTemp As String
        Try
            sTemp = CType(Me.Controls.Item("grp0").Controls("msk" & nWhatMask), System.Windows.Forms.MaskedTextBox).Text

            If (sTemp Like "*.*") Or (sTemp Like "*,*") Then
                nTemp = F.GVal(F.Left(sTemp, 2))
                If (nTemp >= 1) And (nTemp <= 12) Then TestMask = True
            End If
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' The first text change marks a recalculation as pending and blanks this field's date label.
    ''' While chkCalc is already set, changes made by CalculatePeriods or DisplayPassed leave the
    ''' label alone, so their ShowDate call can refill it.
    ''' </summary>
    Private Sub msk_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles msk1.TextChanged, msk0.TextChanged

        Dim Index As Short = F.GVal(eventSender.name)
        Try
            If chkCalc.Checked Then Exit Sub
            chkCalc.Checked = True
            Me.Controls.Item("grp0").Controls("Label1" & Index).Text = ""
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' cmd0 closes the form. cmd1 saves, but only when the user has the access right for the module
    ''' code below.
    ''' </summary>
    Private Sub cmd0_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd1.Click, cmd0.Click

        Dim Index As Short = F.GVal(eventSender.name)
        Dim sModule As String
        Try
            With Me
                If bBusy Then Exit Sub
                bBusy = True
                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

                Select Case Index
                    Case 0
                        Me.Close()
                    Case 1
                        sModule = "7.10.01.000"
                        If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sModule, 0, 0) Then
                            SaveData()
                        End If
                End Select
                Me.Cursor = System.Windows.Forms.Cursors.Default
                bBusy = False
            End With
        Catch ex As Exception
            ' Resets the busy state on failure, so the buttons keep working after an error.
            Me.Cursor = System.Windows.Forms.Cursors.Default
            bBusy = False
        End Try
    End Sub
    ''' <summary>
    ''' The form closes only after validation and SaveData1 both succeed. An error rethrown by
    ''' SaveData1 is swallowed here and leaves the form open.
    ''' </summary>
    Private Sub SaveData()
        Try
            If ValidateData() Then
                SaveData1()
                ' Checks the option box on frmGLData once the new year is stored.
                frmGLData.chkOption.Checked = True
                Me.Close()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Writes the new year into MLG000, using the markers DisplayPassed left on lblPresent. Text
    ''' "-1" means a current year exists, and Tag -1 means the previous year is fully closed or
    ''' absent.
    ''' </summary>
    Private Sub SaveData1()
        Dim ErrorInfo As ErrorStruct
        Dim oMLG000 As New System.Data.DataView
        Dim nRec As Short
        Dim sMess As String
        Dim bResult As Boolean
        Dim g_SQLFields As CreateutField
        Try
            bResult = FindADORecord(0, 1, oMLG000, "MLG000", "", "", "", False)
            g_SQLFields = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

            ' When both markers are set, the previous year is first pushed into AccYearPP, before
            ' AccYearP is overwritten below.
            If g_DataFunctions.GetValue(CStr(lblPresent.Tag), False) And g_DataFunctions.GetValue(lblPresent.Text, False) Then
                g_SQLFields.SetSQLFields("AccYearPP", oMLG000(0).Item("AccYearP").ToString, 1)
            End If

            ' An existing current year moves into the "P" columns, so after the save it becomes
            ' the previous year.
            If g_DataFunctions.GetValue(lblPresent.Text, False) <> 0 Then
                g_SQLFields.SetSQLFields("AccYearP", oMLG000(0).Item("AccYear").ToString, 1)
                g_SQLFields.SetSQLFields("AccCalendarStartP", oMLG000(0).Item("AccCalendarStart").ToString, 2)
                g_SQLFields.SetSQLFields("AccCalendarEndP", oMLG000(0).Item("AccCalendarEnd").ToString, 2)
                g_SQLFields.SetSQLFields("AccPeriodsP", oMLG000(0).Item("AccPeriods").ToString, 0)
                g_SQLFields.SetSQLFields("AccClosedUntilP", oMLG000(0).Item("AccClosedUntil").ToString, 0)
            End If

            g_SQLFields.SetSQLFields("AccYear", txt0.Text, 1)
            g_SQLFields.SetSQLFields("AccCalendarStart", CDate(Label10.Text), 2)
            g_SQLFields.SetSQLFields("AccCalendarEnd", CDate(Label11.Text), 2)
            ' A new year starts with nothing closed and work on the previous year switched off.
            g_SQLFields.SetSQLFields("AccClosedUntil", 0, 0)
            g_SQLFields.SetSQLFields("AccPeriods", F.GVal(txt1.Text), 0)
            g_SQLFields.SetSQLFields("AccWorkOnPrevious", False, 3)
            g_SQLFields.SetSQLFields("Accautonum", 0, 3)

            ' With no row, the data is inserted with entry stamps. Otherwise the row whose
            ' "Entered By" equals APP_SIGN is updated.
            If oMLG000.Count = 0 Then
                g_SQLFields.SetSQLFields("Date Entered", Now.ToShortDateString, 2)
                g_SQLFields.SetSQLFields("Entered By", globalVarsGL.APP_SIGN, 1)
                arrField = g_SQLFields.GetSQLFields
                BLLDF.AddData(1, arrField, "MLG000")
            Else
                g_SQLFields.SetSQLFields("Date Updated", Now.ToShortDateString, 2)
                g_SQLFields.SetSQLFields("Updated By", globalVarsGL.APP_SIGN, 1)
                arrField = g_SQLFields.GetSQLFields
                'Update MLG000
                Erase arrWhere
                nRec = 0
                ReDim Preserve arrWhere(nRec)
                arrWhere(nRec).Name = "Entered By"
                arrWhere(nRec).Value = "='" & globalVarsGL.APP_SIGN & "'"
                BLLDF.UpdateData(1, arrField, "MLG000", arrWhere)
            End If

            'Always initialize acctinfo
            InitAcctInfo()
        Catch ex As Exception
            ErrorInfo.nErrorCode = Err.Number
            ErrorInfo.sErrorMess = Err.Description
            ' ShowErrors returning 1 ends the handling silently. Any other result shows message
            ' 346 and rethrows to SaveData, so the form stays open.
            Select Case ShowErrors(ErrorInfo)
                Case 1
                Case Else
                    sMess = g_Messages.ShowMessage(346)
                    MsgBox(sMess, MsgBoxStyle.Information, "")
                    Throw
            End Select
        End Try
    End Sub
    Private Function ValidateData() As Boolean
        Try
            If Not ValidateDates() Then Exit Function

            ValidateData = True
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Checks the entries before saving and stops at the first failure, focusing the field at
    ''' fault. An exception also returns False.
    ''' </summary>
    Private Function ValidateDates() As Boolean
        Dim dStartPer As Double
        Dim dEndPer As Double
        Dim dTempS As Date
        Dim dTempE As Date
        Dim nPeriods As Short
        Dim sSearch As String
        Try
            sSearch = msk0.Text
            If Not TestMask(0) Then
                Beep()
                MsgBox(g_Messages.ShowMessage(5), MsgBoxStyle.Exclamation, "")
                ' DisplayPassed may have disabled msk0 after prefilling it, so it is re-enabled
                ' here to let the user correct it.
                msk0.Enabled = True
                msk0.Focus()
                Exit Function
            End If
            ShowDate(sSearch, 0)
            dStartPer = CDate(Label10.Text).ToOADate
            dTempS = CDate(Label10.Text)

            sSearch = msk1.Text
            If Not TestMask(1) Then
                Beep()
                MsgBox(g_Messages.ShowMessage(5), MsgBoxStyle.Exclamation, "")
                msk1.Focus()
                Exit Function
            End If
            ShowDate(sSearch, 1, -1)
            dEndPer = CDate(Label11.Text).ToOADate
            dTempE = CDate(Label11.Text)

            ' Here an end equal to the start passes, whereas CalculatePeriods rejects it.
            If dEndPer < dStartPer Then
                Beep()
                MsgBox(g_Messages.ShowMessage(320), MsgBoxStyle.Exclamation, "")
                msk1.Focus()
                Exit Function
            Else
                ' The period count is recomputed from the labels and overwrites whatever the user
                ' typed in txt1.
                nPeriods = Math.Abs(DateDiff("m", Label10.Text, Label11.Text)) + 1
                txt1.Text = CStr(nPeriods)
            End If

            sSearch = txt0.Text
            ' The year must lie between the start year and the end year. The comparison is on
            ' text, which matches numeric order for four-digit years. For example, 07.2024 to
            ' 06.2025 accepts 2024 or 2025.
            If (sSearch >= Format(dTempS, "yyyy")) And (sSearch <= Format(dTempE, "yyyy")) Then
            Else
                Beep()
                MsgBox(g_Messages.ShowMessage(328), MsgBoxStyle.Exclamation, "")
                txt0.Focus()
                Exit Function
            End If

            ValidateDates = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Acts as a trigger. Any check is reset at once (that second change does nothing) and the
    ''' record is displayed again.
    ''' </summary>
    Private Sub chkOption_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles chkOption.CheckedChanged
        Try
            If chkOption.Checked Then
                chkOption.Checked = False
                DisplayPassed()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Reads the first MLG000 row and shows the current year, or else the previous year, in Label12
    ''' to Label17. It prefills the next year from it, decides whether cmd1 may save, and leaves
    ''' markers on lblPresent for SaveData1.
    ''' </summary>
    Private Sub DisplayPassed()
        Dim bOpenPassed As Boolean
        Dim bPresent As Boolean
        Dim bClosedPassed As Boolean
        Dim oMLG001 As New System.Data.DataView
        Dim nClosed As Short
        Dim bResult As Boolean
        Dim g_SQLFields As CreateutField
        Try
            bResult = FindADORecord(0, 1, oMLG001, "MLG000", "", "", "", False)
            g_SQLFields = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

            ' Creates an empty record when none exists, so later reads and the save's update have
            ' a row to work on. This case counts as having no open year.
            If oMLG001.Count = 0 Then
                g_SQLFields.SetSQLFields("Date Entered", Now.ToShortDateString, 2)
                g_SQLFields.SetSQLFields("Entered By", globalVarsGL.APP_SIGN, 1)
                arrField = g_SQLFields.GetSQLFields
                BLLDF.AddData(1, arrField, "MLG000")
                bOpenPassed = True
            End If

            If Not bOpenPassed Then
                ' A current year exists only when AccPeriods is positive.
                bOpenPassed = (F.GVal(Format(oMLG001(0).Item("AccPeriods").ToString, "{0}")) <= 0)

                nClosed = F.GVal(Format(oMLG001(0).Item("AccPeriodsP").ToString, "{0}"))
                bPresent = (nClosed > 0)
                If nClosed > 0 Then
                    ' A previous year counts as not fully closed when its period count differs
                    ' from AccClosedUntilP.
                    bClosedPassed = (nClosed <> F.GVal(Format(oMLG001(0).Item("AccClosedUntilP").ToString, "{0}")))
                End If

                If Not bOpenPassed Then
                    Label12.Text = Format(oMLG001(0).Item("AccYear").ToString, "{0}")
                    Label14.Text = Format(CDate(oMLG001(0).Item("AccCalendarStart")), globalvars.g_sDateFormat)
                    Label13.Text = Format(CDate(Label14.Text), "MM.yyyy")
                    Label16.Text = Format(CDate(oMLG001(0).Item("AccCalendarEnd")), globalvars.g_sDateFormat)
                    Label15.Text = Format(CDate(Label16.Text), "MM.yyyy")
                    Label17.Text = Format(oMLG001(0).Item("AccPeriods").ToString, "{0}")

                    txt0.Text = (F.GVal(Label12.Text) + 1)
                    ' The next start is the month after the current end: end plus one month, minus
                    ' one day. For example, 31 Dec 2024 gives 30 Jan 2025, so "01.2025". msk0 is
                    ' then locked so the new year follows on directly.
                    msk0.Text = Format(Date.FromOADate(DateAdd("m", 1, CDate(Label16.Text)).ToOADate - 1), "MM.yyyy")
                    ShowDate(msk0.Text, 0)
                    chkCalc.Checked = False
                    msk0.Enabled = False
                Else
                    ' With no current year, the previous year is shown and continued instead, if
                    ' there is one.
                    If bPresent Then
                        Label12.Text = Format(oMLG001(0).Item("AccYearP").ToString, "{0}")
                        Label14.Text = Format(oMLG001(0).Item("AccCalendarStartP"), globalvars.g_sDateFormat)
                        Label13.Text = Format(CDate(Label14.Text), "MM.yyyy")
                        Label16.Text = Format(oMLG001(0).Item("AccCalendarEndP"), globalvars.g_sDateFormat)
                        Label15.Text = Format(CDate(Label16.Text), "MM.yyyy")
                        Label17.Text = Format(oMLG001(0).Item("AccPeriodsP").ToString, "{0}")

                        txt0.Text = (F.GVal(Label12.Text) + 1)
                        msk0.Text = Format(Date.FromOADate(DateAdd("m", 1, CDate(Label16.Text)).ToOADate - 1), "MM.yyyy")
                        ShowDate(msk0.Text, 0)
                        chkCalc.Checked = False
                        msk0.Enabled = False
                    End If
                End If
            End If

            ' Saving is allowed when no year is open, or when the previous year is closed out.
            cmd1.Enabled = bOpenPassed Or (Not bOpenPassed And Not bClosedPassed)

            If Not bOpenPassed Then
                lblPresent.Text = CStr(-1)
            Else
                lblPresent.Text = ""
            End If
            ' Tag is 0 only when the previous year is not closed, and then cmd1 is disabled unless
            ' no year is open.
            If bClosedPassed Then lblPresent.Tag = 0 Else lblPresent.Tag = -1
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same first-click select-all behaviour as msk_Click, sharing the bSelect flag.
    ''' </summary>
    Private Sub txt0_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt1.Click, txt0.Click
        Dim sMSG As String
        Dim ctrl As System.Windows.Forms.TextBox = eventSender
        Try
            If Not bSelect Then
                sMSG = ctrl.SelectedText
                If sMSG.Trim.Length = 0 Then
                    With ctrl
                        .SelectAll()
                    End With
                    bSelect = True
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txt_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt1.GotFocus, txt0.GotFocus
        Try
            CType(eventSender, System.Windows.Forms.TextBox).SelectAll()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txt_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt1.KeyPress, txt0.KeyPress
        Try
            ' Control characters (codes below 32), and boxes whose Tag is empty, bypass
            ' F.EditKeyPressControl.
            If (F.Length(eventSender.Tag) <= 0) Or (Asc(eventArgs.KeyChar) < 32) Then
                Exit Sub
            Else
                eventArgs.KeyChar = F.EditKeyPressControl(eventSender, eventArgs.KeyChar)
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txt_Leave(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txt1.Leave, txt0.Leave
        Try
            bSelect = False
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txt_LostFocus(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txt1.LostFocus, txt0.LostFocus
        Dim Index As Short = F.GVal(eventSender.name)
        Try
            ' Only the period box txt1 triggers a recalculation, in mode 2.
            If Index = 1 Then CalculatePeriods(2)
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txt_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt1.TextChanged, txt0.TextChanged

        Dim Index As Short = F.GVal(eventSender.name)
        Try
            ' Only txt1 marks a recalculation as pending, and the year box txt0 is ignored.
            If Index <> 1 Then Exit Sub
            chkCalc.Checked = True
        Catch ex As Exception
        End Try
    End Sub
End Class
