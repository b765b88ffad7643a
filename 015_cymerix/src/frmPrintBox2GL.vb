' Collects a date range, report options and an optional prior-year comparison range for a
' general-ledger balance report, turns the checked options into a report number and template name,
' and hands the result to ShowBalance for print, preview, Excel or PDF output. Load sets the masks
' and default dates. While Tag is empty, Activated runs InitOption to pick nOption, which decides
' whether cmd_Click validates with ValidateDate (from and to date) or ValidateDate2 (to date plus
' optional prior-year date). The checkbox handlers share lblReportType, lblReportNr and the
' page-break flag. SelectReportNr and GetTemplate run in that order so the template follows the
' final report number. The bBusy flag blocks re-entry while a report runs and while option boxes
' are changed in code.
Option Compare Text


Public Class frmPrintBox2GL
    ''' <summary>
    ''' Validation mode set by InitOption: 1 for report types 0 and 2 (single to-date), 0 for types
    ''' 1 and 3 (from and to date); cmd_Click branches on it.
    ''' </summary>
    Private nOption As Short
    ''' <summary>
    ''' Filter flag saved by cmd_Click before a run, so the global g_bFilterFlag can be cleared for
    ''' that run and restored afterwards.
    ''' </summary>
    Private m_bFilter As Boolean
    ''' <summary>
    ''' Re-entry guard: set while a report button is handled and while SelectReportNr changes check
    ''' boxes in code, so chk_Click and the chk9 handler do nothing while it is set.
    ''' </summary>
    Private bBusy As Boolean
    ''' <summary>
    ''' Set to "mask" by each date box on focus and cleared by the lookup buttons and check boxes,
    ''' so msk_GotFocus copies a date only when focus moves straight from one date box to the next.
    ''' </summary>
    Private sLastObject As String
    ''' <summary>
    ''' Number of the date box that last got focus, compared with the new one in msk_GotFocus.
    ''' </summary>
    Private nLastIndex As Short
    ''' <summary>
    ''' Selects the balance-sheet variant of report types and numbers (types 0/2, numbers 1 or 55)
    ''' over the other one (types 1/3, numbers 2 or 56) in chk_Click and chk6_Click.
    ''' </summary>
    Public bSheet As Boolean
    ''' <summary>
    ''' When set, InitDates may move the prior-year range back one more year and ShowPYObjects skips
    ''' its prior-period check.
    ''' </summary>
    Public bIncomeV As Boolean
    ''' <summary>
    ''' Set by Backspace or Delete in a date box, so the next TextChanged keeps the text as typed
    ''' instead of passing it through CheckIfDate1_GL.
    ''' </summary>
    Private bBackKey As Boolean
    ''' <summary>
    ''' Page-break option taken from chk8; when True, plain layouts use report numbers 55 or 56
    ''' instead of 1 or 2.
    ''' </summary>
    Private m_bGLAddPageBreakInReport As Boolean

    'DataLayer   
    Public Sub cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1.Click, cmd0.Click, cmd4.Click, cmd2.Click, cmd3.Click, cmd5.Click, cmd6.Click
        ' Index is the output mode passed to ShowBalance: 2, 1 or 4 for cmd0, cmd1 and cmd4, and 3
        ' for both Excel and PDF, which nWhatButton (1 or 0) tells apart.
        Dim Index As Short
        Dim nWhatButton As Short = 0
        Dim sFilename As String = String.Empty
        Try
            ' A second click while a report is being built is dropped; bBusy is reset on both the
            ' normal and the exception path.
            If bBusy = True Then Exit Sub
            bBusy = True
            Me.Cursor = Cursors.WaitCursor

            Select Case F.GVal(sender.name)
                Case 0, 1, 4, 5, 6  'cmd(0)=Print, cmd(1)=Preview  (immer, denn es werden Summen (-138670!) berechnet, i.g. auch Salden)
                    ' The global filter flag is saved first because an enabled but unchecked chk3
                    ' means the applied filter is ignored for this run only; the flag is put back
                    ' after the run and also in the Catch block.
                    m_bFilter = globalVarsGL.g_bFilterFlag
                    If chk3.Enabled Then If Not chk3.Checked Then globalVarsGL.g_bFilterFlag = False
                    Select Case F.GVal(sender.name)
                        Case 0
                            Index = 2 'Print
                        Case 1
                            Index = 1 'Preview
                        Case 4
                            Index = 4
                        Case 5 ' Excel
                            Index = 3
                            nWhatButton = 1
                            ' The output file name is the LLTemp setting with the form caption
                            ' appended directly; no separator or extension is added here.
                            sExcelFilesGL = g_DataFunctionsDB.GetCTF("LLTemp", "")
                            sFilename = sExcelFilesGL & Me.Text
                        Case 6 ' PDF
                            Index = 3
                            nWhatButton = 0
                            sExcelFilesGL = g_DataFunctionsDB.GetCTF("LLTemp", "")
                            sFilename = sExcelFilesGL & Me.Text
                    End Select
                    ' Each validator shows its own message and focuses the bad box, so ShowBalance
                    ' runs only when validation returns True.
                    If nOption = 0 Then 'Ohne Vorjahr (SQL113388)
                        If ValidateDate() = True Then ShowBalance(Index, nOption, nWhatButton, sFilename)
                    Else
                        If ValidateDate2() = True Then ShowBalance(Index, nOption, nWhatButton, sFilename)
                    End If
                    globalVarsGL.g_bFilterFlag = m_bFilter
                Case 2
                    CloseForm()
                Case 3
                    ' A checked chk0 opens the filter dialog in filter mode 2, otherwise in mode
                    ' 1; nApplyMode is set to 1 first, and the dialog is shown modally and
                    ' disposed once it closes.
                    If chk0.Checked Then
                        globalVarsGL.g_nFilterMode = 2
                    Else
                        globalVarsGL.g_nFilterMode = 1
                    End If
                    globalVarsGL.nApplyMode = 1
                    frmApplyFilter.ShowDialog()
                    frmApplyFilter.Dispose()
            End Select
            Me.Cursor = Cursors.Default
            bBusy = False
        Catch ex As Exception
            ' Only the report buttons changed the filter flag, so only they restore it here.
            Select Case F.GVal(sender.name)
                Case 0, 1, 4, 5, 6
                    globalVarsGL.g_bFilterFlag = m_bFilter
            End Select
            Me.Cursor = Cursors.Default
            bBusy = False
        End Try
    End Sub

    ''' <summary>
    ''' Checks the single to-date in msk1 for the one-date layouts. It must differ from the empty
    ''' mask, parse as a date, and fall inside the current calendar year when g_nActYearCurrent is
    ''' set, otherwise inside the previous one. Only then is the prior-year date checked by
    ''' ValidateDate2PY. Dates are compared as OLE Automation day numbers. Any early exit or
    ''' exception leaves the result False.
    ''' </summary>
    Private Function ValidateDate2() As Boolean
        Dim blnDateOK As Boolean
        Dim dFrom As Double
        Dim dTo As Double
        Dim dCheck As Double
        Dim sMessage As String
        Try
            ' mskBlank holds the text of an empty mask, so equality means nothing was typed.
            If msk1.Text = mskBlank.Text Then
                Beep()
                MsgBox(g_Messages.ShowMessage(5)) '=> Das Feld darf nicht leer sein!
                msk1.Focus()
                Exit Function
            ElseIf Not IsDate(msk1.Text) Then
                Beep()
                MsgBox(g_Messages.ShowMessage(5)) '=> Das Feld darf nicht leer sein!
                msk1.Focus()
                Exit Function
            End If
            ' Both earlier tests passed, so CDate parses the same text IsDate accepted.
            dCheck = CDate(msk1.Text).ToOADate
            If globalVarsGL.g_nActYearCurrent Then
                dFrom = globalVarsGL.g_dActCalStart.ToOADate
                dTo = globalVarsGL.g_dActCalEnd.ToOADate
            Else
                dFrom = globalVarsGL.g_dPrevCalStart.ToOADate
                dTo = globalVarsGL.g_dPrevCalEnd.ToOADate
            End If
            sMessage = g_Messages.ShowMessage(323)
            ' Worked case: with dFrom 100 and dTo 464, a dCheck of 300 passes and goes on to the
            ' prior-year test, while 465 fails with message 323.
            blnDateOK = dCheck >= dFrom And dCheck <= dTo
            If Not blnDateOK Then
                Beep()
                MsgBox(sMessage, MsgBoxStyle.Exclamation, "")
                msk1.Focus()
            Else
                blnDateOK = ValidateDate2PY()
            End If
            ValidateDate2 = blnDateOK
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Validates the prior-year to-date in msk3 only when chk1 is enabled and checked; otherwise it
    ''' passes at once. Blank or non-date text reports message 5, and a date outside
    ''' g_dPrevCalStart..g_dPrevCalEnd reports 408; either way focus goes back to msk3.
    ''' </summary>
    Private Function ValidateDate2PY() As Boolean
        Dim blnDateOK As Boolean
        Dim dSelFrom As Date
        Dim dFrom As Date
        Dim dUpTo As Date
        Dim dCheck As Date
        Dim sMessage As String
        Try
            If chk1.Enabled = False Or chk1.Checked = False Then
                ValidateDate2PY = True
                Exit Function
            End If
            blnDateOK = True
            ' sMessage starts as the empty-field text and is replaced by the range text only after
            ' the input has parsed, so the message shown always matches the first test that
            ' failed.
            sMessage = g_Messages.ShowMessage(5)
            If msk3.Text = mskBlank.Text Then blnDateOK = False
            If blnDateOK Then
                If Not IsDate(msk3.Text) Then blnDateOK = False
            End If
            If blnDateOK Then
                dCheck = CDate(msk3.Text)
                dFrom = globalVarsGL.g_dPrevCalStart
                dUpTo = globalVarsGL.g_dPrevCalEnd
                sMessage = g_Messages.ShowMessage(408) '=> Nur Daten im selektierten Zeitraum erlaubt!
                blnDateOK = (dCheck >= dFrom) And (dCheck <= dUpTo)
            End If
            If blnDateOK = False Then 'bei nicht zulässigem Wert
                Beep()
                MsgBox(sMessage, MsgBoxStyle.Exclamation, Me.Text)
                msk3.Focus()
            End If
            ValidateDate2PY = blnDateOK
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Checks the from/to pair msk0 and msk1 for the two-date layouts. The loop steps i from 0 to
    ''' 4: steps 0 and 1 require each box to be filled and to parse, steps 2 and 3 change nothing,
    ''' and step 4 requires from not after to. The first failure stops the loop; nIndex then picks
    ''' the message from vMessage and nWhatMask picks the box to focus.
    ''' </summary>
    Private Function ValidateDate() As Boolean
        Dim sMessage As String
        Dim blnDateOK As Boolean
        Dim dFrom As Double
        Dim dTo As Double
        Dim nWhatMask As Short
        Dim nIndex As Short
        Dim i As Short
        Dim vMessage() As Short
        Try
            ReDim vMessage(2)
            vMessage(0) = 5  '=> Das Feld darf nicht leer sein!
            vMessage(1) = 323 '=> Nur Datum im selektierten (aktuellen) Zeitraum erlaubt!
            vMessage(2) = 321    'date a to date b

            dFrom = globalVarsGL.g_dPrevCalStart.ToOADate
            dTo = globalVarsGL.g_dActCalEnd.ToOADate
            blnDateOK = True
            i = 0
            Do
                nIndex = i
                nWhatMask = 0
                Select Case i
                    Case 0, 1
                        ' Boxes are found by name, so the controls must keep the names msk0 and
                        ' msk1 for this lookup to work.
                        If Me.Controls("msk" & i).Text <> mskBlank.Text Then
                            blnDateOK = IsDate(Me.Controls("msk" & i).Text)
                        Else
                            blnDateOK = False
                        End If
                        nIndex = 0
                        nWhatMask = i
                    ' Reached only after both boxes parsed, so CDate cannot fail here. Example:
                    ' from day number 200 and to day number 150 give False, message 321, and focus
                    ' on msk0.
                    Case 4
                        dFrom = CDate(msk0.Text).ToOADate
                        dTo = CDate(msk1.Text).ToOADate
                        blnDateOK = (dFrom <= dTo)
                        nIndex = 2
                End Select
                If blnDateOK = False Then Exit Do
                i = i + 1
            Loop While i <= 4
            If blnDateOK = False Then 'bei nicht zulässigem Wert
                Beep()
                MsgBox(g_Messages.ShowMessage(vMessage(nIndex)), MsgBoxStyle.Exclamation, "")
                Me.Controls("msk" & CStr(nWhatMask)).Focus()
            End If
            'Fehlermeldung anzeigen
            Erase vMessage
            ValidateDate = blnDateOK
        Catch ex As Exception
        End Try
    End Function
    Private Function ValidateDatePY() As Boolean
        Dim nWhatMask As Integer
        Dim nIndex As Integer
        Dim sMessage As String
        Dim blnDateOK As Boolean
        Dim dSelFrom As Date
        Dim dFrom As Date
        Dim dUpTo As Date
        Dim dCheck As Date
        Dim i As Integer
        Dim vMessage() As Short
        Try
            If chk1.Enabled = False Or chk1.Checked = False Then
                ValidateDatePY = True
                Exit Function
            End If
            ReDim vMessage(2)
            vMessage(0) = 5  '=> Das Feld darf nicht leer sein!
            vMessage(1) = 408 '=> Nur Datum im selektierten (PvJ) Zeitraum erlaubt!
            vMessage(2) = 321    'date a to date b
            dFrom = globalVarsGL.g_dPrevCalStart
            dUpTo = globalVarsGL.g_dPrevCalEnd
            blnDateOK = True
            For i = 0 To 4
                Select Case i
                    Case 0, 1
                        nWhatMask = i + 2
                        If Me.Controls("msk" & nWhatMask).Text <> mskBlank.Text Then
                            blnDateOK = IsDate(Me.Controls("msk" & nWhatMask).Text)
                        End If
                        nIndex = 0
                    Case 2
                        dCheck = CDate(msk2.Text)
                        blnDateOK = ((dCheck >= dFrom) And (dCheck <= dUpTo))
                        nIndex = 1
                        nWhatMask = 2
                    Case 3
                        dCheck = CDate(msk3.Text)
                        blnDateOK = ((dCheck >= dFrom) And (dCheck <= dUpTo))
                        nIndex = 1
                        nWhatMask = 3
                    Case 4
                        dFrom = CDate(msk2.Text)
                        dUpTo = CDate(msk3.Text)
                        blnDateOK = (dFrom <= dUpTo)
                        nIndex = 2
                        nWhatMask = 2
                End Select
                If blnDateOK = False Then Exit For
            Next
            If blnDateOK = False Then 'bei nicht zulässigem Wert
                Beep()
                MsgBox(g_Messages.ShowMessage(vMessage(nIndex)), MsgBoxStyle.Exclamation, Me.Text)
                Me.Controls("msk" & nWhatMask).Focus()
                msk_GotFocus(Me.Controls("msk" & nWhatMask), Nothing)
            End If
            'Fehlermeldung anzeigen
            Erase vMessage
            ValidateDatePY = blnDateOK
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Clears the global SQL filter and filter flag so later reports start unfiltered, and
    ''' re-enables chk0 before closing; cmd2 and Escape both end here.
    ''' </summary>
    Private Sub CloseForm()
        Try
            globalVarsGL.g_sSQLFilter = ""
            globalVarsGL.g_bFilterFlag = False
            chk0.Enabled = True
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Reads the report type from lblReportType. Types 0 and 2 use one to-date (nOption 1) and hide
    ''' the from-date controls, moving msk1 and its lookup button left into their place; types 1 and
    ''' 3 use a from-to range (nOption 0) with the from-date controls shown.
    ''' </summary>
    Private Sub InitOption()
        Try
            Select Case CShort(F.GVal(lblReportType.Text))
                Case 0, 2
                    nOption = 1
                    lbl1.Visible = False 'mit Datum bis zu Vergleich Vorjahr
                    msk0.Visible = False
                    lkp0.Visible = False
                    chk7.Visible = False
                    msk1.Left = 85
                    lkp1.Left = 157
                Case 1, 3
                    nOption = 0
                    lbl1.Visible = True 'von Datum bis zu laufendem Jahr ohne Vergleich Vorjahr
                    msk0.Visible = True
                    lkp0.Visible = True
                    chk7.Visible = False
            End Select
        Catch ex As Exception
        End Try
    End Sub
    'GUI
    Private Sub frmPrintBox2GL_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Runs only while Tag is empty. chk1 is disabled when the active year is not current and
        ' no year before the previous one exists. chk3 and chk0 follow the global filter flag:
        ' with a filter applied, chk3 is offered and checked and chk0 is locked.
        Try
            Me.Cursor = Cursors.Default
            If Me.Tag = "" Then
                If msk0.Visible = True Then
                    msk0.Focus()
                Else
                    msk1.Focus()
                End If
                InitOption()
                chk1.Enabled = True
                If globalVarsGL.g_nActYearCurrent = False Then
                    If Len(globalVarsGL.g_sPrevPrevYear) = 0 Then chk1.Enabled = False
                End If
                If globalVarsGL.g_bFilterFlag = True Then
                    chk3.Enabled = True
                    chk0.Enabled = False  'if filter applied disable trial bookings
                    chk3.Checked = True
                Else
                    chk3.Enabled = False
                    chk0.Enabled = True   'if filter not applied enable trial bookings
                    chk3.Checked = False
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmPrintBox2GL_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            m_bFilter = False
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Escape closes through CloseForm, so the filter globals are cleared the same way as with
    ''' cmd2.
    ''' </summary>
    Private Sub frmPrintBox2GL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then CloseForm()
    End Sub

    ''' <summary>
    ''' Order matters: InitMasks records the empty-mask text in mskBlank before InitDates fills the
    ''' boxes. The global filter flag is cleared on every load, and the filter button cmd3 and chk2
    ''' are disabled when globalvars.bFinancialLite is set.
    ''' </summary>
    Private Sub frmPrintBox2GL_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            cmd3.Enabled = Not globalvars.bFinancialLite
            chk2.Enabled = Not globalvars.bFinancialLite
            globalVarsGL.g_bFilterFlag = False
            If globalvars.g_bLngFileOK Then ShowLabelsGL(Me)
            InitMasks()
            InitDates()

            'set checkbox
            chk8.Checked = g_bGLAddPageBreakInReport
            ' chk_Click does its work here because bBusy is still False. It copies chk8 into
            ' m_bGLAddPageBreakInReport and rebuilds the report number, the template and the
            ' prior-year controls from the stored page-break setting.
            Call chk_Click(chk8, Nothing)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Fills msk0/msk1 with the current calendar year when g_nActYearCurrent is set, else with the
    ''' previous year, and fills msk2/msk3 with the previous year, all in g_sDateFormat. For the
    ''' income view, when the active year is not current and a year before the previous one exists,
    ''' msk2/msk3 move back one more year through DateAdd, so the comparison uses the year before
    ''' the one shown.
    ''' </summary>
    Private Sub InitDates()
        Dim dFrom As Date
        Dim dTo As Date
        Try
            If globalVarsGL.g_nActYearCurrent Then
                dFrom = globalVarsGL.g_dActCalStart
                dTo = globalVarsGL.g_dActCalEnd
            Else
                dFrom = globalVarsGL.g_dPrevCalStart
                dTo = globalVarsGL.g_dPrevCalEnd
            End If
            msk0.Text = Format(dFrom, globalvars.g_sDateFormat)
            msk1.Text = Format(dTo, globalvars.g_sDateFormat)
            msk2.Text = Format(globalVarsGL.g_dPrevCalStart, globalvars.g_sDateFormat)
            msk3.Text = Format(globalVarsGL.g_dPrevCalEnd, globalvars.g_sDateFormat)

            If bIncomeV Then
                If globalVarsGL.g_nActYearCurrent = False Then
                    If Len(globalVarsGL.g_sPrevPrevYear) = 0 Then chk1.Enabled = False
                End If
                If globalVarsGL.g_nActYearCurrent = False Then
                    If Len(globalVarsGL.g_sPrevPrevYear) <> 0 Then
                        'a2008: Vorjahresdaten von Vorjahr aufrufen
                        msk2.Text = Format(DateAdd("yyyy", -1, globalVarsGL.g_dPrevCalStart), globalvars.g_sDateFormat)
                        msk3.Text = Format(DateAdd("yyyy", -1, globalVarsGL.g_dPrevCalEnd), globalvars.g_sDateFormat)
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' All four boxes share the mask from GetDateMask. mskBlank.Text, taken right after masking, is
    ''' the empty pattern the validators compare against to detect a blank field.
    ''' </summary>
    Private Sub InitMasks()
        Try
            msk0.Mask = GetDateMask()
            msk1.Mask = msk0.Mask
            msk2.Mask = msk0.Mask
            msk3.Mask = msk0.Mask
            mskBlank.Text = msk0.Text
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The first click into a date box selects all its text when nothing is selected, so typing
    ''' replaces the date. bSelect then stays True until msk_Leave, so later clicks place the caret
    ''' normally.
    ''' </summary>
    Private Sub msk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msk2.Click, msk3.Click, msk1.Click, msk0.Click
        Dim myMask As System.Windows.Forms.MaskedTextBox
        Dim sText As String
        myMask = CType(sender, System.Windows.Forms.MaskedTextBox)
        Try
            If bSelect = False Then
                sText = myMask.SelectedText
                If sText.Trim.Length = 0 Then
                    myMask.SelectAll()
                    bSelect = True
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Moving straight from msk0 to msk1, or from msk2 to msk3, copies the earlier date into the
    ''' later box when the later one is blank, which gives a range whose from and to dates are
    ''' equal. nIndex - 1 being 0 or 2 limits this to boxes 1 and 3, and the nLastIndex test
    ''' requires the box just before it.
    ''' </summary>
    Private Sub msk_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk2.GotFocus, msk3.GotFocus, msk1.GotFocus, msk0.GotFocus
        Dim sText As String
        Dim nIndex As Short = F.GVal(sender.name)
        Try
            If sLastObject = "mask" Then
                Select Case nIndex - 1
                    Case 0, 2
                        If nIndex = nLastIndex + 1 Then
                            If Me.Controls("msk" & nIndex).Text = mskBlank.Text Then
                                sText = Me.Controls("msk" & nLastIndex).Text
                                If F.Length(sText) > 0 Then Me.Controls("msk" & nIndex).Text = sText
                            End If
                        End If
                End Select
            End If
            ' The inner Try keeps a failed select-all from skipping the updates of sLastObject and
            ' nLastIndex below.
            Try
                CType(sender, System.Windows.Forms.MaskedTextBox).SelectAll()
            Catch ex As Exception
            End Try
            sLastObject = "mask"
            nLastIndex = nIndex
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' F4 opens DateLookup for the box that has the key and returns focus to it. Backspace and
    ''' Delete set bBackKey so msk_TextChanged leaves the edited text alone.
    ''' </summary>
    Private Sub msk_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles msk2.KeyDown, msk3.KeyDown, msk1.KeyDown, msk0.KeyDown
        Try
            Dim nIndex As String
            If e.KeyCode = Windows.Forms.Keys.F4 Then
                nIndex = F.GVal(sender.name)
                If nIndex = "0" Then
                    DateLookup(msk0)
                    msk0.Focus()
                ElseIf nIndex = "1" Then
                    DateLookup(msk1)
                    msk1.Focus()
                ElseIf nIndex = "2" Then
                    DateLookup(msk2)
                    msk2.Focus()
                ElseIf nIndex = "3" Then
                    DateLookup(msk3)
                    msk3.Focus()
                End If
            ElseIf e.KeyCode = Windows.Forms.Keys.Back Then
                bBackKey = True
            ElseIf e.KeyCode = Windows.Forms.Keys.Delete Then
                bBackKey = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub msk_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msk2.Leave, msk3.Leave, msk1.Leave, msk0.Leave
        Try
            bSelect = False
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Only the current-range boxes msk0 and msk1 are normalised on leave. A filled box is passed
    ''' through CheckIfDate1_GL; if g_DateFunctions.CheckIfDate accepts the result, a changed value
    ''' is written back, and an unchanged one is also copied into msk1 when msk1 is still blank.
    ''' </summary>
    Private Sub msk_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk2.LostFocus, msk3.LostFocus, msk1.LostFocus, msk0.LostFocus
        Dim nIndex As Short = F.GVal(sender.name)
        Dim sDate As String
        Dim sReturn As String
        Try
            Select Case nIndex
                Case 0, 1
                    sDate = Trim(Me.Controls("msk" & nIndex).Text)
                    If F.Length(sDate) <> 0 Then 'Feld ausgefüllt
                        sReturn = CheckIfDate1_GL(sDate)
                        If g_DateFunctions.CheckIfDate(sReturn) = True Then
                            If sDate <> sReturn Then
                                'Wert geändert
                                Me.Controls("msk" & nIndex).Text = sReturn
                            Else
                                If msk1.Text = mskBlank.Text Then msk1.Text = sDate
                            End If
                        End If
                    End If
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Each lookup button opens DateLookup on the date box with the same number.
    ''' </summary>
    Private Sub lkp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lkp0.Click, lkp1.Click, lkp2.Click, lkp3.Click
        Dim sName As String
        Dim nIndex As Short
        Try
            sName = CType(sender, System.Windows.Forms.Button).Name
            If sName = "lkp0" Then
                DateLookup(msk0)
            ElseIf sName = "lkp1" Then
                DateLookup(msk1)
            ElseIf sName = "lkp2" Then
                DateLookup(msk2)
            ElseIf sName = "lkp3" Then
                DateLookup(msk3)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Clearing sLastObject stops msk_GotFocus from copying a date when focus returns from a lookup
    ''' button.
    ''' </summary>
    Private Sub lkp_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lkp0.GotFocus, lkp1.GotFocus, lkp2.GotFocus, lkp3.GotFocus
        Try
            sLastObject = ""
        Catch ex As Exception
        End Try
    End Sub

    Private Sub chk0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk1.CheckedChanged, chk2.CheckedChanged, chk10.CheckedChanged, chk6.CheckedChanged, chk8.CheckedChanged
        Dim nIndex As Short = F.GVal(sender.name)
        Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Handles chk9. When it is checked, the template comes straight from report 58 if nOption is
    ''' 1, else from report 59. When it is cleared, SelectReportNr recomputes the report number and
    ''' GetTemplate reloads the template. The bBusy check stops this handler when SelectReportNr
    ''' itself clears chk9.
    ''' </summary>
    Private Sub chk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk9.CheckedChanged
        Dim nIndex As Short = F.GVal(sender.name)
        Dim msk As DevComponents.Editors.DoubleInput
        Dim lkp As Button

        Try
            If bBusy = True Then Exit Sub
            Select Case nIndex
                Case 9
                    If chk9.Checked Then
                        If nOption = 1 Then
                            'with cumulated columns
                            lblTemplate.Text = LCase(GetReportFilename(58, "GLR"))
                        Else
                            'without cumulated columns
                            lblTemplate.Text = LCase(GetReportFilename(59, "GLR"))
                        End If
                    Else
                        'Without cummulated columns
                        SelectReportNr(nIndex)
                        GetTemplate()
                    End If
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the report number and template after a click on any listed option box, though only
    ''' indexes 1, 2, 8, 10 and 12 act. Budget (chk10) first resets the report type and number from
    ''' bSheet and the page-break flag, and clears chk6, chk1 and chk2. SelectReportNr then sets the
    ''' base number and chk12 may override it. GetTemplate and ShowPYObjects follow, so the template
    ''' and the prior-year controls match the final number.
    ''' </summary>
    Private Sub chk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk8.Click, chk5.Click, chk4.Click, chk3.Click, chk2.Click, chk10.Click, chk1.Click, chk0.Click, chk12.Click
        Dim nIndex As Short = F.GVal(sender.name)
        Dim sCols As String
        Dim bCol As Boolean
        Dim sColumns As String
        Dim dFrom As Date
        Dim dTo As Date
        Try
            If Not bBusy Then
                Select Case nIndex
                    Case 1, 2, 8, 10, 12
                        If nIndex = 8 Then
                            m_bGLAddPageBreakInReport = chk8.Checked
                        End If
                        If nIndex = 10 Then 'Budget analysis
                            If bSheet = True Then
                                lblReportType.Text = 0
                                If m_bGLAddPageBreakInReport = True Then
                                    lblReportNr.Text = 55
                                Else
                                    lblReportNr.Text = 1
                                End If

                            Else
                                lblReportType.Text = 1
                                If m_bGLAddPageBreakInReport = True Then
                                    lblReportNr.Text = 56
                                Else
                                    lblReportNr.Text = 2
                                End If
                            End If
                            'Disable comparison with previous year
                            chk6.Checked = False
                            chk1.Checked = False
                            chk2.Checked = False
                        End If
                        SelectReportNr(nIndex)
                        ' With chk12, numbers 64 to 71 replace the base number. For example, type
                        ' 0 with chk12 and chk2 checked and chk8 clear gives 67, and type 1 with
                        ' only chk12 gives 65. A checked chk8 overrides all of these with 55 or
                        ' 56.
                        If chk12.Checked Then
                            'changes in report no
                            sCols = lblReportType.Text
                            Select Case sCols
                                Case 0
                                    If chk12.Checked Then
                                        'no column for offset
                                        If chk1.Checked Then
                                            lblReportNr.Text = 66   'comparison with previous beginning/current year/offset/budget
                                        ElseIf chk2.Checked Then
                                            lblReportNr.Text = 67   'comparison with current year/offset budget
                                        ElseIf chk10.Checked Then
                                            lblReportNr.Text = 68   'comparison with budget and budget-1
                                        End If
                                        If Not chk1.Checked And Not chk2.Checked And Not chk10.Checked Then lblReportNr.Text = 64
                                    End If
                                    If chk8.Checked Then lblReportNr.Text = 55
                                Case 1
                                    If chk12.Checked Then
                                        'no column for offset
                                        If chk1.Checked Then
                                            lblReportNr.Text = 69   'comparison with previous beginning/current year/offset/budget
                                        ElseIf chk2.Checked Then
                                            lblReportNr.Text = 70   'comparison with current year/offset budget
                                        ElseIf chk10.Checked Then
                                            lblReportNr.Text = 71   'comparison with current and budget
                                        End If
                                        If Not chk1.Checked And Not chk2.Checked And Not chk10.Checked Then lblReportNr.Text = 65
                                    End If
                                    If chk8.Checked Then lblReportNr.Text = 56
                            End Select
                        End If
                        GetTemplate()
                        ShowPYObjects() 'follow SQL-1367
                End Select
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Shows the prior-year date controls only when chk1 is checked. Types 0 and 2 show only the
    ''' prior-year to-date (msk3, lkp3); types 1 and 3 also show the from-date (msk2, lkp2) and
    ''' lbl5. Outside the income view, everything is hidden when there are no previous periods or
    ''' the active year is not current. lbl4 is visible whenever either box is.
    ''' </summary>
    Private Sub ShowPYObjects()
        Dim bPYDate As Boolean
        Dim BPyYear As Boolean
        Dim bCurrentY As Boolean

        Try
            bCurrentY = chk1.Checked   '24664
            If bCurrentY = True Then
                bPYDate = True
                Select Case CShort(Val(lblReportType.Text))
                    Case 0, 2
                        'without cumulated columns
                        BPyYear = False
                    Case 1, 3
                        'with cumulated columns
                        BPyYear = True
                End Select
            Else
                BPyYear = False
                bPYDate = False
            End If
            '31.01.2012
            If bIncomeV = False Then
                If (globalVarsGL.g_nPrevPeriods <= 0) Or (globalVarsGL.g_nActYearCurrent = False) Then
                    BPyYear = False
                    bPYDate = False
                End If
            End If
            lbl4.Visible = BPyYear Or bPYDate
            msk2.Visible = BPyYear
            lkp2.Visible = BPyYear
            lbl5.Visible = BPyYear And bPYDate
            msk3.Visible = bPYDate
            lkp3.Visible = bPYDate
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Turns the number in lblReportNr into a template name through GetReportFilename with the GLR
    ''' group and puts it, lower-cased, into lblTemplate; callers must set lblReportNr first.
    ''' </summary>
    Private Sub GetTemplate()
        Dim nIndex As Integer
        Try
            nIndex = F.GVal(lblReportNr.Text)
            lblTemplate.Text = LCase(GetReportFilename(nIndex, "GLR"))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Derives lblReportNr from lblReportType and the comparison boxes chk1, chk2 and chk10, which
    ''' it keeps mutually exclusive for types 0 and 1. bBusy is held during these changes so the
    ''' chk9 handler stays idle when chk9 is cleared here.
    ''' </summary>
    Private Sub SelectReportNr(ByVal nIndex As Object)
        Try
            chk9.Enabled = True
            bBusy = True
            Select Case lblReportType.Text
                Case 0, 1
                    ' Only the box matching nIndex survives: 1 keeps chk1, 2 keeps chk2, and any
                    ' other index keeps chk10. Any comparison also disables and clears chk9.
                    If chk1.Checked Or chk2.Checked Or chk10.Checked Then
                        If nIndex = 1 Then
                            chk2.Checked = False
                            chk10.Checked = False
                        ElseIf nIndex = 2 Then
                            chk1.Checked = False
                            chk10.Checked = False
                        Else
                            chk1.Checked = False
                            chk2.Checked = False
                        End If
                        chk9.Enabled = False
                        chk9.Checked = False
                    End If
                    ' Base numbers are 8 for chk1, 13 for chk2, 60 for chk10, and 55 or 1 (by page
                    ' break) for none. Type 1 adds one after converting the label text to a
                    ' number, so type 1 with chk2 gives 14, and with no comparison and no page
                    ' break gives 2.
                    If chk1.Checked Or chk2.Checked Or chk10.Checked Then
                        If chk1.Checked Then
                            lblReportNr.Text = 8
                        ElseIf chk2.Checked Then
                            lblReportNr.Text = 13
                        Else
                            lblReportNr.Text = 60
                        End If
                    Else
                        If m_bGLAddPageBreakInReport = True Then
                            lblReportNr.Text = 55
                        Else
                            lblReportNr.Text = 1
                        End If
                    End If
                    If lblReportType.Text = 1 Then lblReportNr.Text = lblReportNr.Text + 1
                Case 2, 3
                    ' Types 2 and 3: chk1 with chk2 gives 17, chk1 alone 15, otherwise 16, and
                    ' type 3 adds 3 (20, 18, 19). Without a comparison the number is 6, or 7 for
                    ' type 3.
                    If chk1.Checked Or chk2.Checked Or chk10.Checked Then
                        If chk1.Checked And chk2.Checked Then
                            lblReportNr.Text = 17 'preview comparison with previous year and current year
                        Else
                            If chk1.Checked Then
                                lblReportNr.Text = 15
                            Else
                                lblReportNr.Text = 16
                            End If
                        End If
                        If lblReportType.Text = 3 Then lblReportNr.Text = lblReportNr.Text + 3

                        'disable cumulated column if selected
                        chk9.Enabled = False
                        chk9.Checked = False
                    Else
                        lblReportNr.Text = 6
                        If lblReportType.Text = 3 Then lblReportNr.Text = lblReportNr.Text + 1
                    End If
            End Select
            bBusy = False
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' As with the lookup buttons, focus on an option box breaks the date-to-date copy in
    ''' msk_GotFocus.
    ''' </summary>
    Private Sub chk_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk4.GotFocus, chk3.GotFocus, chk2.GotFocus, chk10.GotFocus, chk5.GotFocus, chk1.GotFocus, chk0.GotFocus
        Try
            sLastObject = ""
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Toggles cumulated columns by switching the report type. When checked, it gives type 2
    ''' (bSheet) or 3, picks the number from chk1/chk2 with the same values as SelectReportNr, and
    ''' clears chk10. When unchecked, it returns to type 0 or 1, picks 55/56 or 1/2 from the
    ''' page-break flag, and clears chk1 and chk2. GetTemplate then reloads the template.
    ''' </summary>
    Private Sub chk6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk6.Click
        Dim dFrom As Date
        Dim dTo As Date
        Dim dCheck As Date
        Dim i As Short
        Dim k As Object
        Try
            If bSheet = True Then
                If chk6.Checked Then
                    'with cumulated columns
                    lblReportType.Text = 2
                    If chk1.Checked Or chk2.Checked Then
                        If chk1.Checked And chk2.Checked Then
                            lblReportNr.Text = 17 'preview comparison with previous year and current year
                        Else
                            If chk1.Checked Then
                                lblReportNr.Text = 15
                            Else
                                lblReportNr.Text = 16
                            End If
                        End If
                        If lblReportType.Text = 3 Then lblReportNr.Text = lblReportNr.Text + 3  'preview cumulated
                    Else
                        lblReportNr.Text = 6 'with print preview
                        If lblReportType.Text = 3 Then lblReportNr.Text = lblReportNr.Text + 1
                    End If

                    'Disable budget
                    chk10.Checked = False
                Else
                    'without cumulated columns
                    lblReportType.Text = 0
                    If m_bGLAddPageBreakInReport = True Then
                        lblReportNr.Text = 55
                    Else
                        lblReportNr.Text = 1
                    End If
                    chk1.Checked = False
                    chk2.Checked = False
                End If
            Else
                If chk6.Checked Then
                    'with cumulated columns
                    lblReportType.Text = 3
                    If chk1.Checked Or chk2.Checked Then
                        If chk1.Checked And chk2.Checked Then
                            lblReportNr.Text = 20
                        ElseIf chk1.Checked Then
                            lblReportNr.Text = 18
                        Else
                            lblReportNr.Text = 19
                        End If
                    Else
                        lblReportNr.Text = 7
                    End If
                    'Disable budget
                    chk10.Checked = False
                Else
                    'without cumulated columns
                    lblReportType.Text = 1
                    If m_bGLAddPageBreakInReport = True Then
                        lblReportNr.Text = 56
                    Else
                        lblReportNr.Text = 2
                    End If
                    chk1.Checked = False
                    chk2.Checked = False
                End If
            End If
            GetTemplate()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same first-click select-all as msk_Click, for txt0, sharing the bSelect flag.
    ''' </summary>
    Private Sub txt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt0.Click
        Dim myText As System.Windows.Forms.TextBox
        Dim sText As String
        myText = CType(sender, System.Windows.Forms.TextBox)
        Try
            If bSelect = False Then
                sText = myText.SelectedText
                If sText.Trim.Length = 0 Then
                    myText.SelectAll()
                    bSelect = True
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.GotFocus
        Try
            CType(sender, System.Windows.Forms.TextBox).SelectAll()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txt_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt0.Leave
        Try
            bSelect = False
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Each change to a date box is normally passed through CheckIfDate1_GL and written back. Right
    ''' after Backspace or Delete, the text is left as is once and bBackKey is cleared, so the
    ''' deletion is kept. cmd1 then becomes the AcceptButton, so Enter triggers it.
    ''' </summary>
    Private Sub msk_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.TextChanged, msk1.TextChanged, msk2.TextChanged, msk3.TextChanged
        Try
            If bBackKey Then
                CType(sender, System.Windows.Forms.MaskedTextBox).Text = sender.text
                bBackKey = False
            Else
                CType(sender, System.Windows.Forms.MaskedTextBox).Text = CheckIfDate1_GL(sender.text)
            End If
            Me.AcceptButton = cmd1
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Runs three consistency queries through BLLDF.ExecuteDataTable and shows each non-empty
    ''' result in a message box. It first lists transaction and voucher numbers of sequence-1 rows
    ''' in MLG005 that have a matching MLG005T row on sequence, transaction, entry date and voucher.
    ''' It then lists the transactions in MLG005T, and the transaction/entry-date pairs in MLG005,
    ''' whose summed credit and debit differ after Format with Standard. The header line is shown
    ''' even when no row differs, and any error is shown as its message.
    ''' </summary>
    Private Sub cmdSupVouch_Click(sender As Object, e As EventArgs) Handles cmdSupVouch.Click
        Dim dtCustAxe As DataView = New DataView()
        Dim i As Integer
        Dim sWhat As String, sSQL As String
        Dim sMsg As String = String.Empty
        Dim sMsg2 As String = String.Empty
        Try
            Dim sWhere As String = String.Empty
            sSQL = "SELECT MLG005.*, MLG005.Bkgvouchseq "
            sSQL &= "FROM MLG005 INNER JOIN MLG005T ON (MLG005.Bkgvouchseq = MLG005T.Bkgvouchseq) AND (MLG005.BkgTranNr = MLG005T.BkgTranNr) AND (MLG005.Bkgentrydate = MLG005T.Bkgentrydate) AND (MLG005.Bkgvoucher = MLG005T.Bkgvoucher) "
            sSQL &= "WHERE (((MLG005.Bkgvouchseq)=1)) ORDER BY MLG005.Bkgvoucher;"
            dtCustAxe = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If dtCustAxe.Count > 0 Then
                sWhere = "FROM: MLG005T -"

                ' Each matching row appends " - " plus transaction;voucher, so the whole list ends
                ' up on one line.
                For i = 0 To dtCustAxe.Count - 1
                    sWhere = sWhere & " - " & dtCustAxe.Item(i)("BkgTranNr").ToString & ";" & dtCustAxe.Item(i)("Bkgvoucher").ToString
                Next
                MsgBox(sWhere, MsgBoxStyle.Critical, Nothing)
            End If
            sSQL = "Select DISTINCT BkgTranNr,  Sum(BkgamountCredit) as sumofBKGamountCredit, Sum(BkgamountDebit) as sumofBKGamountDebit from MLG005T GROUP BY BkgTranNr"
            dtCustAxe = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If dtCustAxe.Count > 0 Then
                sWhere = "FROM: MLG005T -"

                For i = 0 To dtCustAxe.Count - 1
                    If Format(dtCustAxe.Item(i)("sumofBKGamountCredit").ToString, "Standard") <> Format(dtCustAxe.Item(i)("sumofBKGamountDebit").ToString, "Standard") Then sWhere = sWhere & ";" & dtCustAxe.Item(i)("BkgTranNr").ToString
                Next
                MsgBox(sWhere, MsgBoxStyle.Critical, Nothing)
            End If
            sSQL = "Select DISTINCT BkgTranNr, Bkgentrydate,  Sum(BkgamountCredit) as sumofBKGamountCredit, Sum(BkgamountDebit) as sumofBKGamountDebit from MLG005 GROUP BY BkgTranNr, Bkgentrydate"
            dtCustAxe = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If dtCustAxe.Count > 0 Then
                sWhere = "FROM: MLG005 -"

                For i = 0 To dtCustAxe.Count - 1
                    If dtCustAxe.Item(i)("BkgTranNr").ToString = "100003012" Then Beep()
                    If Format(dtCustAxe.Item(i)("sumofBKGamountCredit").ToString, "Standard") <> Format(dtCustAxe.Item(i)("sumofBKGamountDebit").ToString, "Standard") Then
                        sWhere = sWhere & ";" & dtCustAxe.Item(i)("BkgTranNr").ToString & ";" & dtCustAxe.Item(i)("Bkgentrydate").ToString
                    End If
                Next
                MsgBox(sWhere, MsgBoxStyle.Critical, Nothing)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Nothing)
        End Try
    End Sub

End Class
