' A print dialog for a report. The shared button handler sends the numbered command buttons either
' to ShowMRR, with a print mode, an Excel/PDF flag and an output path, or to closing the form or
' opening the filter dialog, and a busy flag blocks re-entry. Two masked boxes hold dates: msk0
' holds a month and year, and msk1 holds a full date picked by lookup, whose month and year are
' copied back into msk0. Leaving a box rewrites a typed date into its checked form. Two option
' buttons choose the report template and decide whether the code box or grp1 is usable.
Imports System.Environment
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient

Public Class frmPrintBox1PH
    'Variable Dimensions
    Private bBusy As Boolean
    Private bBackKey As Boolean

    Public Sub cmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd1.Click, cmd0.Click, cmd5.Click, cmd6.Click, cmd2.Click, cmd4.Click
        'Variable Declarations
        Dim iOption As Short, iPrev As Short
        Dim sExcelFile As String = String.Empty
        Dim sButton As String, sGSOption As String

        Try

            If bBusy = True Then Exit Sub
            bBusy = True
            Me.Cursor = Cursors.WaitCursor

            ' The value obtained from the button's name is compared with the digit strings below
            ' to pick the action.
            sButton = F.GVal(sender.name)

            Select Case sButton
                Case CStr(0), CStr(1), CStr(4), CStr(5), CStr(6)
                    ' This is taken the same way as sButton, so it holds the same value. The inner
                    ' Select maps buttons to ShowMRR modes: 0 gives 2, 1 gives 1, 4 gives 4, and
                    ' both 5 and 6 give 3.
                    sGSOption = F.GVal(sender.name)
                    Select Case sGSOption

                        Case CStr(0)
                            iOption = 2

                        Case CStr(1)
                            iOption = 1

                        Case CStr(4)
                            iOption = 4

                        Case CStr(5) 'Excel
                            iOption = 3
                            ' Within mode 3, iPrev separates Excel (1) from PDF (0). For other
                            ' buttons it keeps its default of 0 and sExcelFile stays empty.
                            iPrev = 1
                            modGLDeclares.sExcelFilesGL = g_DataFunctionsDB.GetCTF("LLTemp", "")
                            ' The output name is the value read for "LLTemp" with the form caption
                            ' appended, so it follows the window title.
                            sExcelFile = sExcelFilesGL & Me.Text

                        Case CStr(6) 'PDF
                            iOption = 3
                            iPrev = 0
                            modGLDeclares.sExcelFilesGL = g_DataFunctionsDB.GetCTF("LLTemp", "")
                            sExcelFile = sExcelFilesGL & Me.Text

                    End Select
                    ShowMRR(iOption, iPrev, sExcelFile)

                Case CStr(2)
                    Me.Close()

                Case CStr(3)
                    ' The filter dialog is disposed after it closes, so the next click that opens
                    ' it works with a new default instance.
                    globalVarsGL.nApplyMode = 1
                    frmApplyFilter.ShowDialog()
                    frmApplyFilter.Dispose()

            End Select

            ' Reached for every button, including Close, so the cursor and busy flag are restored
            ' after each click.
            Me.Cursor = Cursors.Default
            bBusy = False

        Catch ex As Exception
            ' Any error is swallowed with no message, but resetting the flag keeps the buttons
            ' usable.
            Me.Cursor = Cursors.Default
            bBusy = False
        End Try


    End Sub

    Private Sub frmPrintBox1PH_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape Then Me.Close()

    End Sub

    Private Sub frmPrintBox1PH_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            ' Captions are replaced only when the language file loaded correctly.
            If globalvars.g_bLngFileOK = True Then Call ShowLabelsGL(Me)

            ' The mask is a two-digit month, a dot and a four-digit year, which matches the
            ' "MM.yyyy" text written below.
            msk0.Mask = "##.####"
            ' This records how the box looks with no value, before any date is set. msk_LostFocus
            ' compares msk1 against it to tell whether msk1 is still unfilled.
            mskBlank.Text = msk0.Text
            msk0.Text = VB.Format(Today, "MM.yyyy")
            txt1.Text = 0

        Catch ex As Exception
        End Try

    End Sub

    Private Sub InitMasks()

        Try

            msk0.Mask = GetDateMask()
            msk1.Mask = msk0.Mask
            ' The blank text is taken again after the mask changes, because the placeholder layout
            ' depends on the mask.
            mskBlank.Text = msk0.Text

        Catch ex As Exception
        End Try

    End Sub

    Private Sub InitDates()

        'Variable Dimensions
        Dim dStart As Date
        Dim dEnd As Date

        Try

            ' The global flag decides whether the active or the previous calendar year supplies
            ' the bounds.
            If globalVarsGL.g_nActYearCurrent = True Then
                dStart = globalVarsGL.g_dActCalStart
                dEnd = globalVarsGL.g_dActCalEnd
            Else
                dStart = globalVarsGL.g_dPrevCalStart
                dEnd = globalVarsGL.g_dPrevCalEnd
            End If

            ' Only the year of each bound is kept, and both dates get the current month and the
            ' day returned by SetDates_PH. DateSerial rolls an out-of-range day into the next
            ' month.
            dStart = DateSerial(dStart.Year, Now.Month, SetDates_PH(Now))
            dEnd = DateSerial(dEnd.Year, Now.Month, SetDates_PH(Now))

            msk0.Text = VB.Format(dStart, globalvars.g_sDateFormat)
            msk1.Text = VB.Format(dEnd, globalvars.g_sDateFormat)

        Catch ex As Exception
        End Try

    End Sub

    Private Sub lkp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lkp0.Click, lkp1.Click

        Dim sButton As String, sCode As String = String.Empty

        Try

            sButton = CType(sender, Button).Name

            Select Case sButton
                Case "lkp0"
                    ' The date chosen into msk1 is cut down to MM.yyyy for msk0. If msk1 is not a
                    ' date, CDate throws, the error is swallowed and msk0 keeps its value.
                    DateLookup(msk1)
                    msk0.Text = Format(CDate(msk1.Text), "MM.yyyy")
                Case "lkp1"
                    If opt0.Checked = True Then
                        ' The previous code is kept so that a lookup closed without a choice,
                        ' leaving the box empty, does not wipe it.
                        sCode = txt0.Text
                        frmLookUpATC.m_sTable = "MLGATC"
                        frmLookUpATC.sSelectedCode = txt0.Text
                        frmLookUpATC.ShowData()
                        frmLookUpATC.ShowDialog()

                        txt0.Text = frmLookUpATC.sSelectedCode

                        If sCode <> "" And txt0.Text = "" Then txt0.Text = sCode

                        frmLookUpATC.Dispose()
                    Else
                        frmDefaultATC.dDateFilter = CDate(msk0.Text)
                        frmDefaultATC.ShowDialog()
                        frmDefaultATC.Dispose()
                    End If

            End Select

        Catch ex As Exception
        End Try

    End Sub

    Private Sub msk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.Click, msk1.Click

        Dim msk As MaskedTextBox = CType(sender, MaskedTextBox)

        Try

            ' Text is selected on the first click only, and only when nothing is selected yet.
            ' bSelect stays True until the box is left, so later clicks place the caret normally.
            If bSelect = False Then
                Dim sTemp As String = msk.SelectedText

                If sTemp.Trim.Length = 0 Then
                    msk.SelectAll()
                    bSelect = True
                End If
            End If

        Catch ex As Exception
        End Try

    End Sub

    Private Sub msk_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.GotFocus, msk1.GotFocus

    End Sub

    Private Sub msk_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles msk0.KeyDown, msk1.KeyDown

        'Variable Dimensions
        Dim sButton As String

        Try

            ' F4 in either box opens the lookup into msk1. From msk0 it also copies the month and
            ' year back and returns focus there.
            If e.KeyCode = Keys.F4 Then 'Date Lookup
                sButton = F.GVal(sender.name)

                Select Case sButton
                    Case "0"
                        DateLookup(msk1)
                        msk0.Text = Format(CDate(msk1.Text), "MM.yyyy")
                        msk0.Focus()
                    Case "1"
                        DateLookup(msk1)
                        msk1.Focus()
                End Select

            ElseIf e.KeyCode = Keys.Back Then
                bBackKey = True
            ElseIf e.KeyCode = Keys.Delete Then
                bBackKey = True
            End If

        Catch ex As Exception
        End Try

    End Sub

    Private Sub msk_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.Leave, msk1.Leave

        Try

            ' Clearing the flag lets the next entry into a box select all its text on the first
            ' click again.
            bSelect = False

        Catch ex As Exception
        End Try

    End Sub

    Private Sub msk_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.LostFocus, msk1.LostFocus

        Dim nIndex As Short = F.GVal(sender.name)
        Dim sDate As String, sTemp As String

        Try

            Select Case nIndex
                Case 0, 1
                    sDate = Trim(Me.Controls.Item("msk" & CStr(nIndex)).Text)
                    If F.Length(sDate) <> 0 Then

                        ' When the rewritten text is a valid date and differs from the typed text,
                        ' it replaces the typed text. When the two already match, the typed date
                        ' also fills msk1 if msk1 still shows its blank form.
                        sTemp = CheckIfDate1_GL(sDate)
                        If g_DateFunctions.CheckIfDate(sTemp) Then
                            If sDate <> sTemp Then
                                Me.Controls.Item("msk" & CStr(nIndex)).Text = sTemp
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
    ''' Both option buttons share this handler. opt0 selects template 62 and code entry, while opt1
    ''' selects template 63, clears and disables the code box and enables grp1.
    ''' </summary>
    Private Sub opt0_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opt0.CheckedChanged, opt1.CheckedChanged

        Try

            If opt0.Checked = True Then
                lblTemplate.Text = LCase(GetReportFilename(62, "GLR"))
                txt0.Enabled = True
                grp1.Enabled = False
            Else
                lblTemplate.Text = LCase(GetReportFilename(63, "GLR"))
                txt0.Text = ""
                txt0.Enabled = False
                grp1.Enabled = True
            End If

        Catch ex As Exception
        End Try

    End Sub


End Class
