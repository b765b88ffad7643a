' Collects an account range (txt0/txt1), a date range (msk0/msk1) and check-box options for a
' general-ledger report, and turns them into SQL that copies matching booking rows into temporary
' tables. On load it fills its boxes from frmRecording when m_nMode is 0, reads the start
' account's foreign-currency settings and installs the date masks. The command buttons check the
' dates and pass a mode to ShowLedger, close the form, or open the filter dialog. The global
' filter flag, filter mode and stored filter text decide whether a saved WHERE clause replaces the
' one built here. The foreign-currency pass has to run CreateMakeSQLFC, then FCcalculation, then
' CreateTempFC, because they hand sBkgacctnum and dTotalFCAmount to each other through fields.
Option Compare Text

Imports quanoNex

''' <summary>
''' Option Compare Text makes the string comparisons in this class case-insensitive. That covers =,
''' &lt;&gt;, &lt;= and &gt;= and the Select Case on button names, so the account-range tests
''' compare text without regard to case.
''' </summary>
Public Class frmPrintBox4GL

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set while a report or an F4 lookup runs. While it is set, cmd_Click returns at once and
    ''' chk_Click skips SelectFC, so a second click cannot start overlapping work.
    ''' </summary>
    Private bBusy As Boolean
    Private bStartBalance As Boolean

    ''' <summary>
    ''' Holds the ChaFCCode of the start account. GetCurrency fills it only when that account's
    ''' ChaAllowFC is true; in every other case it is left empty.
    ''' </summary>
    Public sCurrency4GL As String
    ''' <summary>
    ''' Holds the ChaAllowFC value of the start account. GetCurrency assigns it only when the lookup
    ''' returns a row, so after a failed lookup it keeps its earlier value.
    ''' </summary>
    Public bShowAll4GL As Boolean

    ''' <summary>
    ''' Counts double-clicks on the form. At five or more the hidden chk4 becomes visible, and
    ''' FormClosed puts the count back to zero.
    ''' </summary>
    Private nClicks As Short
    ''' <summary>
    ''' When this is 0, Load copies the dates and the account from frmRecording. Callers set it
    ''' through SetMode before the form loads.
    ''' </summary>
    Public m_nMode As Short

    ''' <summary>
    ''' Holds "text" or "mask", the kind of box that last had focus; check boxes and buttons clear
    ''' it. The GotFocus handlers copy a value only when focus moves straight from box 0 to box 1 of
    ''' the same kind.
    ''' </summary>
    Private sLastObject As String
    ''' <summary>
    ''' The number of the box that last had focus. It is compared with the current box so that only
    ''' a move from index 0 to index 1 triggers the copy.
    ''' </summary>
    Private nLastIndex As Short
    ''' <summary>
    ''' Holds the account that CreateMakeSQLFC is working on. CreateTempFC reads it to limit TempFC
    ''' to that one account, so it must be set before FCcalculation is called.
    ''' </summary>
    Private sBkgacctnum As String
    ''' <summary>
    ''' Output of FCcalculation, which CreateMakeSQLFC reads straight after the call and writes back
    ''' to the summary table.
    ''' </summary>
    Private dTotalFCAmount As Double

    ''' <summary>
    ''' The fallback table that Load searches by Code when the account is not found in MLG001.
    ''' </summary>
    Private dv_sTable As String = "Chart of Accounts"
    ''' <summary>
    ''' Set by Backspace or Delete in a date box. The next TextChanged then keeps the text as typed
    ''' instead of reformatting it, and clears the flag.
    ''' </summary>
    Private bBackKey As Boolean

    ''' <summary>
    ''' Wraps m_nMode. It must be set before the form loads, because Load reads the value once.
    ''' </summary>
    Public Property SetMode() As Short
        Get
            Return m_nMode
        End Get
        Set(ByVal value As Short)
            m_nMode = value
        End Set
    End Property

    ''' <summary>
    ''' Runs on every activation, including after the filter dialog closes. chk2, which means use
    ''' the stored filter, is enabled and checked only while a filter is active with a non-zero
    ''' mode, and chk0 is enabled only when chk2 is not. Because &lt;&gt; binds tighter than And,
    ''' the test reads as flag And (mode &lt;&gt; 0).
    ''' </summary>
    Private Sub frmPrintBox4_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try
            If globalVarsGL.g_bFilterFlag And globalVarsGL.g_nFilterMode <> 0 Then
                chk2.Enabled = True
                chk0.Enabled = False
                chk2.Checked = True
            Else
                chk2.Enabled = False
                chk0.Enabled = True
                chk2.Checked = False
            End If

            Me.Cursor = Cursors.Default
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Five or more double-clicks reveal chk4. The SQL builders read chk4 only while it is visible,
    ''' so the detail option has no effect until it is revealed.
    ''' </summary>
    Private Sub frmPrintBox4_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.DoubleClick
        Try
            nClicks = nClicks + 1
            If nClicks >= 5 Then
                chk4.Visible = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Restores the hidden state for the next opening. chk4 is left checked, so detail mode is
    ''' already on when it is revealed again.
    ''' </summary>
    Private Sub frmPrintBox4_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            nClicks = 0
            chk4.Visible = False
            chk4.Checked = True
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Key code 27 is Escape. It clears the filter flag before closing, the same as the close
    ''' button, so a stored filter does not carry over to the next report.
    ''' </summary>
    Private Sub frmPrintBox4GL_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = 27 Then
            globalVarsGL.g_bFilterFlag = False
            Me.Close()
        End If

    End Sub


    ''' <summary>
    ''' The order of steps matters. The account boxes are filled first because GetCurrency reads
    ''' txt0. InitMasks runs after the dates are copied and puts them back once the mask is applied.
    ''' </summary>
    Private Sub frmPrintBox4_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim dv1 As DataView = Nothing
        Dim dv2 As DataView = Nothing
        Dim bFindRecord As Boolean
        Dim bFound2 As Boolean
        Try
            If globalvars.g_bLngFileOK Then
                ShowLabelsGL(Me)
            End If

            If m_nMode = 0 Then

                msk0.Text = frmRecording.mskS0.Text
                msk1.Text = frmRecording.mskS1.Text

                ' The account in txtS2 is looked up first in MLG001 by Chanum and then in the
                ' chart table by Code. Either hit puts txtS2 into both boxes, or txtS4 when txtS2
                ' is empty. If neither lookup finds a row, the boxes stay empty.
                bFindRecord = modSFunctions.FindADORecord(0, 1, dv1, "MLG001", "Chanum", Trim(frmRecording.txtS2.Text), "", False)
                If dv1.Count > 0 Then
                    If frmRecording.txtS2.Text <> "" Then
                        txt0.Text = frmRecording.txtS2.Text
                        txt1.Text = frmRecording.txtS2.Text
                    Else
                        txt0.Text = frmRecording.txtS4.Text
                        txt1.Text = frmRecording.txtS4.Text
                    End If
                Else
                    bFound2 = modSFunctions.FindADORecord(0, 1, dv2, dv_sTable, "Code", Trim(frmRecording.txtS2.Text), "", False)
                    If dv2.Count > 0 Then
                        If frmRecording.txtS2.Text <> "" Then
                            txt0.Text = frmRecording.txtS2.Text
                            txt1.Text = frmRecording.txtS2.Text
                        Else
                            txt0.Text = frmRecording.txtS4.Text
                            txt1.Text = frmRecording.txtS4.Text
                        End If
                    End If
                End If
            End If
            GetCurrency()
            InitMasks()
            GetTemplate()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The label shows, in lower case, the name GetReportFilename returns for the arguments 4 and
    ''' "GLR". An exception leaves the label as it was.
    ''' </summary>
    Public Sub GetTemplate()
        Try
            lblTemplate.Text = LCase(GetReportFilename(4, "GLR"))
        Catch ex As Exception
        End Try
    End Sub
    Private Sub InitMasks()
        ' The dates the caller set are kept: under Mono setting Mask clears the text.
        Dim s0 As String = msk0.Text, s1 As String = msk1.Text
        Try
            msk0.Mask = GetDateMask()
            msk1.Mask = msk0.Mask
            msk0.Text = s0 : msk1.Text = s1
            ' mskBlank's text becomes the reference value that msk_GotFocus, msk_LostFocus and
            ' ValidateDates compare a date box against to tell that it is empty.
            mskBlank.Text = msk0.Mask
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reads the foreign-currency settings of the account in txt0, with the key prefixed by "::".
    ''' The currency code is reset first, so a missing row or a disabled currency leaves it empty.
    ''' cmd_Click calls this again before each report, so edits to txt0 made after loading are used.
    ''' </summary>
    Private Sub GetCurrency()
        Dim dv1 As DataView = Nothing
        Dim bFindRecord As Boolean

        Try
            bFindRecord = modSFunctions.FindADORecord(0, 1, dv1, "MLG001", "Chanum", "::" & Trim(txt0.Text), "", False)
            sCurrency4GL = ""
            If dv1.Count > 0 Then
                bShowAll4GL = dv1(0)("ChaAllowFC")
                If bShowAll4GL Then
                    sCurrency4GL = Format((dv1(0)("ChaFCCode")).ToString, "{0}")
                    If F.Length(sCurrency4GL) > 0 Then
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The button's name picks the action. lkp0 and lkp1 open the date picker for their date box.
    ''' lkp2 and lkp3 start an account lookup seeded with the current text. For a string, VB treats
    ''' Nothing as equal to "", so an empty lookup result also skips ShowAccountNr and leaves the
    ''' box unchanged.
    ''' </summary>
    Private Sub LookUpDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lkp0.Click, lkp1.Click, lkp2.Click, lkp3.Click
        Dim bRetCode As Boolean
        Dim sAcctNr As String = String.Empty

        Dim sName As String = CType(sender, Button).Name
        Select Case sName
            Case "lkp0"
                Call modSFunctions.DateLookup(msk0)
            Case "lkp1"
                Call modSFunctions.DateLookup(msk1)
            Case "lkp2"
                sAcctNr = modSFunctions.LookUpAccounts(txt0.Text, "1234", "", 0)
                If sAcctNr <> Nothing Then
                    bRetCode = modSFunctions.ShowAccountNr(txt0, "", sAcctNr, True, "", "", 3)
                End If
            Case "lkp3"
                sAcctNr = modSFunctions.LookUpAccounts(txt1.Text, "1234", "", 0)
                If sAcctNr <> Nothing Then
                    bRetCode = modSFunctions.ShowAccountNr(txt1, "", sAcctNr, True, "", "", 3)
                End If
        End Select

    End Sub
    ''' <summary>
    ''' The first click after entering a box selects all of its text, but only when nothing is
    ''' selected yet. It then sets the shared bSelect flag, so later clicks place the caret normally
    ''' until txt_Leave clears the flag.
    ''' </summary>
    Private Sub txt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt0.Click, txt1.Click, txt2.Click
        Dim sSelText As String
        Dim localTextBox As TextBox = CType(sender, TextBox)
        Try
            If Not bSelect Then
                sSelText = localTextBox.SelectedText
                If sSelText.Trim.Length = 0 Then
                    localTextBox.SelectAll()
                    bSelect = True
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The control lookups below build names as "txt" &amp; nIndex, so nIndex is used as the number
    ''' in the box's name.
    ''' </summary>
    Private Sub txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.GotFocus, txt1.GotFocus, txt2.GotFocus
        Dim nIndex As Short
        Dim sText As String
        Try
            nIndex = CShort(F.GVal(CStr(sender.name)))

            'select the content of the boxes for copying.
            If sLastObject = "text" Then
                Select Case nIndex
                    Case 1
                        ' Only a move straight from txt0 to txt1 copies the value, and only when
                        ' txt0 is not empty. The copy overwrites txt1 even if it already has text;
                        ' for example, tabbing from txt0 holding 4000 puts 4000 into txt1.
                        If nIndex = nLastIndex + 1 Then
                            sText = CType(Me.Controls("txt" & nLastIndex.ToString), TextBox).Text

                            If F.Length(sText) > 0 Then
                                CType(Me.Controls("txt" & nIndex.ToString), TextBox).Text = sText
                            End If
                        End If
                End Select
            End If
            ' SelectAll has its own Try, so a failure there does not stop sLastObject and
            ' nLastIndex from being recorded below.
            Try
                CType(sender, TextBox).SelectAll()
            Catch ex As Exception

            End Try

            sLastObject = "text"
            nLastIndex = nIndex

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Works the same way as txt_Click for the date boxes. The shared bSelect flag is cleared again
    ''' in msk_Leave.
    ''' </summary>
    Private Sub msk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msk0.Click, msk1.Click
        Dim sSelText As String
        Dim localMaskedTextBox As MaskedTextBox = CType(sender, MaskedTextBox)
        Try


            If Not bSelect Then
                sSelText = localMaskedTextBox.SelectedText
                If sSelText.Trim.Length = 0 Then
                    localMaskedTextBox.SelectAll()
                    bSelect = True
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Moving straight from msk0 to msk1 copies the start date into msk1, but unlike the text boxes
    ''' only while msk1 still equals the blank mask text. An end date that is already entered is
    ''' kept.
    ''' </summary>
    Private Sub msk_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.GotFocus, msk1.GotFocus
        Dim nIndex As Short
        Dim sText As String
        Try


            nIndex = CShort(F.GVal(CStr(sender.name)))

            'select the content of the boxes for copying.
            If sLastObject = "mask" Then
                Select Case nIndex
                    Case 1
                        If nIndex = nLastIndex + 1 Then
                            If CType(Me.Controls("msk" & nIndex.ToString), MaskedTextBox).Text = mskBlank.Text Then
                                sText = CType(Me.Controls("msk" & nLastIndex.ToString), MaskedTextBox).Text

                                If F.Length(sText) > 0 Then
                                    CType(Me.Controls("msk" & nIndex.ToString), MaskedTextBox).Text = sText
                                End If
                            End If
                        End If
                End Select
            End If

            Try
                CType(sender, MaskedTextBox).SelectAll()
            Catch ex As Exception

            End Try

            sLastObject = "mask"
            nLastIndex = nIndex
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Key code 115 is F4. It opens the date picker for this box and then gives focus back to the
    ''' box. Backspace and Delete only set bBackKey, so the next TextChanged keeps the edit without
    ''' reformatting.
    ''' </summary>
    Private Sub msk_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles msk0.KeyDown, msk1.KeyDown
        Dim nIndex As Short
        Try


            nIndex = CShort(F.GVal(CStr(sender.name)))

            If e.KeyCode = 115 Then 'F4
                Select Case nIndex
                    Case 0
                        Call modSFunctions.DateLookup(msk0)
                    Case 1
                        Call modSFunctions.DateLookup(msk1)
                End Select
                CType(Me.Controls("msk" & nIndex.ToString), MaskedTextBox).Focus()
            ElseIf e.KeyCode = Keys.Back Then
                bBackKey = True
            ElseIf e.KeyCode = Keys.Delete Then
                bBackKey = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Clears bSelect so the next click into a date box selects all of its text again.
    ''' </summary>
    Private Sub msk_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk1.Leave, msk0.Leave
        Try


            bSelect = False
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' When the box has text, it is normalised with CheckIfDate1_GL. If the result is a date and
    ''' differs from what was typed, the normalised form is written back. If the text was already
    ''' normalised and msk1 is still blank, the date is copied into msk1 as the end date. Leaving
    ''' msk1 never changes msk1 through this branch, because msk1 is not blank there.
    ''' </summary>
    Private Sub msk_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.LostFocus, msk1.LostFocus
        Dim nIndex As Short = CShort(F.GVal(CStr(sender.name)))

        Dim sText As String
        Dim sDate As String

        Try
            Select Case nIndex
                Case 0 To 1
                    sText = Trim(Me.Controls("msk" & CStr(nIndex)).Text)
                    If F.Length(sText) <> 0 Then
                        sDate = CheckIfDate1_GL(sText)
                        If g_DateFunctions.CheckIfDate(sDate) Then
                            If sText <> sDate Then
                                Me.Controls("msk" & CStr(nIndex)).Text = sDate
                            Else
                                If Me.msk1.Text = mskBlank.Text Then
                                    Me.msk1.Text = sText
                                End If
                            End If
                        End If
                    End If
            End Select
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' chk1 and chk3 act as a pair that cannot both be checked; SelectFC applies that rule. Clicks
    ''' are ignored while bBusy is set.
    ''' </summary>
    Private Sub chk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk1.Click, chk3.Click
        Dim nIndex As Short = CShort(F.GVal(CStr(sender.name)))

        Try
            If Not bBusy Then
                Select Case nIndex
                    Case 1, 3
                        SelectFC(nIndex)
                End Select
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Click fires after Checked has toggled, so the box that was just clicked keeps its state and
    ''' the other one is cleared. The test reads as chk1.Checked Or (chk3.Checked = True). For
    ''' example, checking chk3 while chk1 is checked leaves only chk3 checked, and unchecking the
    ''' only checked box leaves both clear.
    ''' </summary>
    Private Sub SelectFC(ByVal nIndex)

        Try

            If chk1.Checked Or chk3.Checked = True Then
                If nIndex = 1 Then
                    chk3.Checked = False
                Else
                    chk1.Checked = False
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Focus on any check box clears sLastObject, so moving from box 0 to box 1 through a check box
    ''' does not copy values.
    ''' </summary>
    Private Sub chk_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk1.GotFocus, chk3.GotFocus, chk6.GotFocus, chk5.GotFocus, chk0.GotFocus, chk4.GotFocus, chk8.GotFocus, chk7.GotFocus, chk9.GotFocus, chk2.GotFocus
        Try
            sLastObject = ""
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Buttons 0, 1, 4, 5 and 6 run a report, button 2 closes the form and button 3 opens the
    ''' filter dialog. bBusy blocks re-entry until the work ends, and the Catch below clears it too,
    ''' so an error does not leave the buttons blocked.
    ''' </summary>
    Private Sub cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles cmd0.Click, cmd1.Click, cmd2.Click, cmd3.Click, cmd4.Click, cmd5.Click, cmd6.Click

        Dim nIndex As Short = CShort(F.GVal(CStr(sender.name)))
        Dim nExcel As Short = 0
        Dim nMode As Short
        Dim sLedgerPath As String = String.Empty
        Dim sFormNumber As String


        Try
            If bBusy Then
                Exit Sub
            Else
                bBusy = True
            End If
            Me.Cursor = Cursors.WaitCursor
            Select Case nIndex
                Case 0, 1, 4, 5, 6
                    ' The dates are checked before any report work. When ValidateDates fails it
                    ' has already shown the message and moved focus, so nothing else happens.
                    If ValidateDates() Then
                        If chk0.Checked Then
                            sFormNumber = "07.20.00.000C1"
                        Else
                            sFormNumber = "07.20.00.000C0"
                        End If

                        ' cmd0 gives mode 1, cmd1 mode 2 and cmd4 mode 4. cmd5 and cmd6 both give
                        ' mode 3 and differ only in nExcel, which is 1 for cmd5 and 0 for cmd6.
                        Select Case nIndex
                            Case 0
                                '5.74.01.001
                                nMode = 1 'Show Ledger
                            Case 1
                                '5.74.01.001
                                nMode = 2 'Show Ledger
                            Case 4
                                '5.74.02.001
                                nMode = 4 'Show Ledger Setup
                            Case 5
                                '5.74.03.002
                                nMode = 3 'Spreadsheet output
                                nExcel = 1
                                ' The output path is the LLTempPath setting from the "Path
                                ' Settings" section, or empty if it is not set, with the form
                                ' caption added straight after it. It is stored in the shared
                                ' sExcelFilesGL.
                                sExcelFilesGL = Trim(profile.ReadProfileString("Path Settings", "LLTempPath", ""))
                                sLedgerPath = sExcelFilesGL & Me.Text
                            Case 6
                                '5:74:03:003 Including PDF output
                                nMode = 3
                                nExcel = 0
                                sExcelFilesGL = Trim(profile.ReadProfileString("Path Settings", "LLTempPath", ""))
                                sLedgerPath = sExcelFilesGL & Me.Text
                        End Select
                        ' Re-reads the currency of the current start account, so ShowLedger sees
                        ' sCurrency4GL and bShowAll4GL for the account in the box now rather than
                        ' the one there at load time.
                        GetCurrency()
                        ShowLedger(nMode, nExcel, sLedgerPath)
                    End If
                Case 2
                    globalVarsGL.g_bFilterFlag = False
                    Me.Close()
                ' The filter mode is 2 when chk0 is checked and 1 otherwise; that mode later
                ' selects the table in the SQL builders. The dialog is modal and disposed
                ' afterwards. When this form is activated again, its Activated handler reads the
                ' new filter flag into chk2.
                Case 3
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
            Me.Cursor = Cursors.Default
            bBusy = False
        End Try
    End Sub
    ''' <summary>
    ''' Checks msk0 and then msk1. A box equal to the blank mask text counts as empty and passes, so
    ''' two empty boxes return True. The first box that is not a date stops the loop, shows message
    ''' 5 and gets focus, and the function then returns False. For example, msk0 blank and msk1 not
    ''' a date sends focus to msk1. An exception also returns False.
    ''' </summary>
    Private Function ValidateDates() As Boolean
        Dim bError As Boolean
        Dim i As Integer
        Dim nPos As Integer

        Try


            'Make sure that dates are valid
            For i = 0 To 1
                nPos = i
                If Me.Controls("msk" & i.ToString).Text <> mskBlank.Text Then
                    bError = Not IsDate(Me.Controls("msk" & i.ToString).Text)
                End If

                If bError Then Exit For

            Next

            If bError Then
                Beep()
                MsgBox(g_Messages.ShowMessage(5), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "")
                Me.Controls("msk" & nPos.ToString).Focus()
                Exit Function
            Else
                Return True
            End If
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Focus on a button clears sLastObject, just as it does for check boxes.
    ''' </summary>
    Private Sub cmd_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd0.GotFocus, cmd1.GotFocus, cmd2.GotFocus, cmd3.GotFocus, cmd4.GotFocus, cmd5.GotFocus
        Try
            sLastObject = ""
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns True when the Category of the chart account with this code is greater than 2. It
    ''' returns False when there is no such row or when Category cannot be converted to a number.
    ''' </summary>
    Public Function ReturnedCat(ByVal sCode As String) As Boolean

        Dim dvCat As New DataView
        Dim sSQL As String

        Try

            sSQL = "select [Chart of Accounts].* from [Chart of Accounts] where Code = '" & SqlText(sCode) & "'"
            dvCat = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            If dvCat.Count = 0 Then
                Exit Function
            End If

            If CInt(dvCat.Item(0).Item("Category").ToString()) > 2 Then
                ReturnedCat = True
            Else
                ReturnedCat = False
            End If
        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Builds one SQL Server INSERT … SELECT that copies booking rows into the given table. chk7
    ''' adds BkgCC and BkgCO to both the column list and the select list, so their counts stay
    ''' equal. Dates are sent as text with CONVERT style 101, which reads mm/dd/yyyy. The Finally
    ''' returns whatever text was built when an exception occurred.
    ''' </summary>
    Public Function CreateTempLedgerSQL(ByVal sTempCusSupName As String) As String
        Dim sSQL As String = String.Empty
        Dim bDetail As Boolean
        Dim bStartBalance As Boolean

        Try


            If chk4.Visible = True Then
                bDetail = chk4.Checked
            End If

            '7.30.03.002
            Dim sTblName As String
            ' The view is used when chk0 is checked, or when chk2 is checked with filter mode 2.
            ' In every other case the query reads MLG005 alone.
            If chk0.Checked Or (chk2.Checked And globalVarsGL.g_nFilterMode = 2) Then
                sTblName = "dbo.vw_GL_MLG005wT"
            Else
                sTblName = "dbo.MLG005"
            End If


            sSQL = "INSERT INTO " & sTempCusSupName & " ( Bkgacctnum, Bkgentrydate, Bkgvoudate, BkgamountDebit, BkgamountCredit, Bkgvoucher, Bkgvouchergr, "
            sSQL &= "BkgacctnumOpp, Bkgtext, BkgFCCode, BkgFCAmount, "
            If chk7.Checked Then sSQL = sSQL & "BkgCC, BkgCO, "
            sSQL &= "BkgExchRate, BkgVATCode, BkgTranNr, Bkgtext1, Bkgvouchseq ) "
            sSQL &= "SELECT Bkgacctnum, "
            sSQL = sSQL & sTblName & ".Bkgentrydate, Bkgvoudate, "
            sSQL = sSQL & sTblName & ".BkgamountDebit, BkgamountCredit, "
            sSQL = sSQL & sTblName & ".Bkgvoucher, Bkgvouchergr, "
            sSQL = sSQL & sTblName & ".BkgacctnumOpp, Bkgtext, "
            sSQL = sSQL & sTblName & ".BkgFCCode, BkgFCAmount, "
            If chk7.Checked Then sSQL = sSQL & sTblName & ".BkgCC, BkgCO, "
            sSQL = sSQL & sTblName & ".BkgExchRate, BkgVATCode, "
            sSQL = sSQL & sTblName & ".BkgTranNr, "
            sSQL = sSQL & sTblName & ".Bkgtext1, "
            sSQL = sSQL & sTblName & ".Bkgvouchseq "
            sSQL = sSQL & "FROM " & sTblName & " "


            ' In detail mode, which needs chk4 visible and checked, only rows with BkgVatpaid=0
            ' and Bkgorigin=0 are taken. The stored filter is appended right after FROM, so it
            ' must supply its own WHERE. The bracket opened with this method's own WHERE is closed
            ' below only when chk2 is not checked.
            If bDetail Then
                If chk2.Checked Then
                    sSQL = sSQL & globalVarsGL.g_sSQLFilter & " AND BkgVatpaid=0 AND Bkgorigin=0 "
                Else
                    sSQL = sSQL & " WHERE " & "(BkgVatpaid=0  AND Bkgorigin=0 "
                End If

                bStartBalance = True
                If Len(txt0.Text) > 0 Then sSQL = sSQL & " AND ((Bkgacctnum>='" & SqlText(txt0.Text) & "')) "
                If Len(txt1.Text) > 0 Then sSQL = sSQL & " AND ((Bkgacctnum<='" & SqlText(txt1.Text) & "')) "
                ' The backslash in "MM\/dd\/yyyy" makes the slash literal, so the date text is
                ' mm/dd/yyyy whatever the culture's date separator is, matching style 101.
                If IsDate(msk0.Text) Then sSQL = sSQL & " AND ((BkgEntryDate >=CONVERT(DATETIME,'" & Format(CDate(msk0.Text), "MM\/dd\/yyyy") & "',101))) "
                If IsDate(msk1.Text) Then sSQL = sSQL & " AND ((BkgEntryDate <=CONVERT(DATETIME,'" & Format(CDate(msk1.Text), "MM\/dd\/yyyy") & "',101))) "
                If chk11.Checked Then
                    sSQL &= "AND ((BkgCC)='' OR (BkgCC) IS NULL)"

                End If
                If chk2.Checked <> True Then
                    sSQL &= ") "
                End If
            Else
                ' Without detail mode, AND appears only between conditions that are present. For
                ' example, txt0 holding 1000, txt1 blank and a valid msk0 give WHERE
                ' ((Bkgacctnum>='1000')) AND ((BkgEntryDate >=CONVERT(DATETIME,'<msk0 as
                ' mm/dd/yyyy>',101))).
                If Len(txt0.Text) > 0 Or Len(txt1.Text) > 0 Or IsDate(msk0.Text) Or IsDate(msk1.Text) Or chk2.Checked = True Then
                    If chk2.Checked Then
                        sSQL = sSQL & globalVarsGL.g_sSQLFilter
                        If Len(txt0.Text) > 0 Or Len(txt1.Text) > 0 Or IsDate(msk0.Text) Or IsDate(msk1.Text) Then sSQL = sSQL & " AND "
                    Else
                        sSQL = sSQL & " WHERE "
                    End If

                    If Len(txt0.Text) > 0 Then
                        sSQL = sSQL & "((Bkgacctnum>='" & SqlText(txt0.Text) & "')) "
                        If Len(txt1.Text) > 0 Then sSQL = sSQL & "AND "
                    End If
                    If Len(txt1.Text) > 0 Then sSQL = sSQL & "((Bkgacctnum<='" & SqlText(txt1.Text) & "')) "

                    If (Len(txt0.Text) > 0 Or Len(txt1.Text) > 0) And (IsDate(msk0.Text) Or IsDate(msk1.Text)) Then sSQL = sSQL & "AND "

                    If IsDate(msk0.Text) Then
                        sSQL = sSQL & "((BkgEntryDate >=CONVERT(DATETIME,'" & Format(CDate(msk0.Text), "MM\/dd\/yyyy") & "',101))) "
                        If IsDate(msk1.Text) Then sSQL = sSQL & "AND "
                    End If
                    If IsDate(msk1.Text) Then
                        sSQL = sSQL & "((BkgEntryDate <=CONVERT(DATETIME,'" & Format(CDate(msk1.Text), "MM\/dd\/yyyy") & "',101))) "
                    End If
                    If chk11.Checked Then
                        sSQL &= " AND "

                        sSQL &= "((BkgCC)='' OR (BkgCC) IS NULL)"

                    End If
                Else
                    ' With no bounds and no stored filter, chk11 alone starts the WHERE and keeps
                    ' only rows whose BkgCC is empty or NULL.
                    If chk11.Checked Then
                        sSQL &= " WHERE ((BkgCC)='' OR (BkgCC) IS NULL)"
                    End If
                End If
            End If
            sSQL = sSQL & ";"
        Catch ex As Exception

        Finally
            CreateTempLedgerSQL = sSQL
        End Try
    End Function
    ''' <summary>
    ''' Lists the MLG001 account numbers between the trimmed bounds, in order. Len used as a
    ''' condition is True for any non-zero length. For example, 1000 and 1999 give WHERE
    ''' (((Chanum)&gt;='1000') AND ((Chanum)&lt;='1999')) ORDER BY Chanum;.
    ''' </summary>
    Public Function CreateTempLedger1SQL() As String
        Dim sSQL As String = String.Empty
        Try

            sSQL = "SELECT Chanum FROM MLG001 "


            If Len(txt0.Text) > 0 Or Len(txt1.Text) > 0 Then
                sSQL = sSQL & "WHERE ("
                If Len(txt0.Text) Then
                    sSQL = sSQL & "((Chanum)>='" & SqlText(Trim(txt0.Text)) & "')"
                    If Len(txt1.Text) > 0 Then
                        sSQL = sSQL & " AND ((Chanum)<='" & SqlText(Trim(txt1.Text)) & "')"
                    End If
                Else
                    If Len(txt1.Text) Then
                        sSQL = sSQL & "((Chanum)<='" & SqlText(Trim(txt1.Text)) & "')"
                    End If
                End If
                sSQL = sSQL & ") "
            End If

            sSQL = sSQL & "ORDER BY Chanum;"

        Catch ex As Exception
        Finally
            CreateTempLedger1SQL = sSQL
        End Try
    End Function

    ''' <summary>
    ''' Jet version of the ledger copy. The first pass creates TempLedger with SELECT … INTO from
    ''' MLG005, or from QMLG005wT under a mode-2 stored filter. The second pass appends MLG005T rows
    ''' with INSERT INTO, but only when chk0 is checked and chk2 is not. Then Bkgacctnum is indexed
    ''' and TempLedger1 is built with the accounts in range. Dates use Jet #…# literals.
    ''' </summary>
    Public Sub CreateMakeSQL()
        Dim bDetail As Boolean
        Dim bStartBalance As Boolean
        Dim ErrorInfo As ErrorStruct
        Dim nOpenLedger As Short
        Dim nError As Short
        Dim sSQL As String
        Dim sMsg As String 'String that holds the message returned by ShowMessage 
        Dim sTblName As String
        Dim i As Short
        Try


            If BLLDF.TableExists(1, "TempLedger1") Then
                BLLDF.DeleteTable(1, "TempLedger1")
            End If


            If chk4.Visible = True Then
                bDetail = chk4.Checked
            Else
                bDetail = False
            End If
            If chk0.Checked Then
                nOpenLedger = 1
            Else
                nOpenLedger = 0
            End If
            ' A stored filter turns off the second pass, so filtered reports never append MLG005T
            ' rows here.
            If chk2.Checked Then
                nOpenLedger = 0
            End If

            For i = 0 To 1
                If i = 0 Then
                    '7.30.03.001
                    If chk2.Checked And globalVarsGL.g_nFilterMode = 2 Then
                        sTblName = "QMLG005wT"
                    Else
                        sTblName = "MLG005"
                    End If
                Else
                    If nOpenLedger = 0 Then Exit For
                    sTblName = "MLG005T"
                End If

                If i = 0 Then
                    sSQL = "SELECT DISTINCTROW " & sTblName & ".Bkgacctnum, "
                Else
                    sSQL = "INSERT INTO TempLedger SELECT DISTINCTROW " & sTblName & ".Bkgacctnum, "
                End If

                sSQL = sSQL & sTblName & ".Bkgentrydate, "
                sSQL = sSQL & sTblName & ".Bkgvoudate, "
                sSQL = sSQL & sTblName & ".BkgamountDebit, "
                sSQL = sSQL & sTblName & ".BkgamountCredit, "
                sSQL = sSQL & sTblName & ".Bkgvoucher, "
                sSQL = sSQL & sTblName & ".Bkgvouchergr, "
                sSQL = sSQL & sTblName & ".BkgacctnumOpp, "
                sSQL = sSQL & sTblName & ".Bkgtext, "
                sSQL = sSQL & sTblName & ".BkgFCCode, "
                sSQL = sSQL & sTblName & ".BkgFCAmount, "
                If chk7.Checked Then
                    sSQL = sSQL & sTblName & ".BkgCC, "
                    sSQL = sSQL & sTblName & ".BkgCO, "
                End If
                sSQL = sSQL & sTblName & ".BkgExchRate, "
                sSQL = sSQL & sTblName & ".BkgVATCode, "
                sSQL = sSQL & sTblName & ".BkgTranNr, "
                sSQL = sSQL & sTblName & ".Bkgtext1, "
                sSQL = sSQL & sTblName & ".Bkgvouchseq "

                If i = 0 Then
                    sSQL = sSQL & "INTO TempLedger "
                End If
                sSQL = sSQL & "FROM " & sTblName
                ' Column names carry the table name here. chk11 also requires BkgCO to be empty or
                ' NULL, which is stricter than the test in CreateTempLedgerSQL, where only BkgCC
                ' is checked.
                If bDetail Then
                    If chk2.Checked Then
                        sSQL = sSQL & globalVarsGL.g_sSQLFilter & " AND " & sTblName & ".BkgVatpaid=0 AND " & sTblName & ".Bkgorigin=0 "
                    Else
                        sSQL = sSQL & " WHERE (" & sTblName & ".BkgVatpaid=0  AND " & sTblName & ".Bkgorigin=0 "
                    End If

                    bStartBalance = True
                    If Len(txt0.Text) > 0 Then sSQL = sSQL & " AND ((" & sTblName & ".Bkgacctnum>='" & SqlText(txt0.Text) & "')) "
                    If Len(txt1.Text) > 0 Then sSQL = sSQL & " AND ((" & sTblName & ".Bkgacctnum<='" & SqlText(txt1.Text) & "')) "
                    If IsDate(msk0.Text) Then sSQL = sSQL & " AND ((" & sTblName & ".BkgEntryDate >=#" & Format(CDate(msk0.Text), "MM\/dd\/yyyy") & "#)) "
                    If IsDate(msk1.Text) Then sSQL = sSQL & " AND ((" & sTblName & ".BkgEntryDate <=#" & Format(CDate(msk1.Text), "MM\/dd\/yyyy") & "#)) "
                    If chk11.Checked Then
                        sSQL &= "AND ((BkgCC)='' OR (BkgCC) IS NULL)  AND ((BkgCO)='' OR (BkgCO) IS NULL)"

                    End If
                    If chk2.Checked <> True Then
                        sSQL &= ") "
                    End If
                Else
                    If Len(txt0.Text) > 0 Or Len(txt1.Text) > 0 Or IsDate(msk0.Text) Or IsDate(msk1.Text) Or chk2.Checked Then
                        If chk2.Checked Then
                            sSQL = sSQL & globalVarsGL.g_sSQLFilter
                            If Len(txt0.Text) > 0 Or Len(txt1.Text) > 0 Or IsDate(msk0.Text) Or IsDate(msk1.Text) Then sSQL = sSQL & " AND "
                        Else
                            sSQL = sSQL & " WHERE "
                        End If

                        If Len(txt0.Text) > 0 Then
                            sSQL = sSQL & "((" & sTblName & ".Bkgacctnum>='" & SqlText(txt0.Text) & "')) "
                            If Len(txt1.Text) > 0 Then sSQL = sSQL & "AND "
                        End If
                        If Len(txt1.Text) > 0 Then sSQL = sSQL & "((" & sTblName & ".Bkgacctnum<='" & SqlText(txt1.Text) & "')) "

                        If (Len(txt0.Text) > 0 Or Len(txt1.Text) > 0) And (IsDate(msk0.Text) Or IsDate(msk1.Text)) Then sSQL = sSQL & "AND "

                        If IsDate(msk0.Text) Then
                            sSQL = sSQL & "((" & sTblName & ".BkgEntryDate >=#" & Format(CDate(msk0.Text), "MM\/dd\/yyyy") & "#)) "
                            If IsDate(msk1.Text) Then sSQL = sSQL & "AND "
                        End If
                        If IsDate(msk1.Text) Then
                            sSQL = sSQL & "((" & sTblName & ".BkgEntryDate <=#" & Format(CDate(msk1.Text), "MM\/dd\/yyyy") & "#)) "
                        End If
                        If chk11.Checked Then

                            sSQL &= " AND "

                            sSQL &= "((BkgCC)='' OR (BkgCC) IS NULL)  AND ((BkgCO)='' OR (BkgCO) IS NULL)"

                        End If
                    Else
                        If chk11.Checked Then
                            sSQL &= " WHERE ((BkgCC)='' OR (BkgCC) IS NULL)  AND ((BkgCO)='' OR (BkgCO) IS NULL)"
                        End If
                    End If
                End If
                sSQL = sSQL & ";"


                ' TempLedger is dropped just before the first pass, so SELECT … INTO can create it
                ' again. The second pass needs the table from the first.
                If i = 0 Then
                    If BLLDF.TableExists(1, "TempLedger") Then
                        BLLDF.DeleteTable(1, "TempLedger")
                    End If
                End If

                BLLDF.ExecuteSQL(1, sSQL)
            Next i

            '7.30.03.004
            sSQL = "CREATE INDEX BkgacctnumKey ON TempLedger (Bkgacctnum);"
            BLLDF.ExecuteSQL(1, sSQL)

            'Get Accounts that want to see on the ledger
            sSQL = "SELECT MLG001.Chanum INTO TempLedger1 From MLG001 "

            If Len(txt0.Text) > 0 Or Len(txt1.Text) > 0 Then
                sSQL = sSQL & "WHERE ("
                If Len(txt0.Text) Then
                    sSQL = sSQL & "((MLG001.Chanum)>='" & SqlText(Trim(txt0.Text)) & "')"
                    If Len(txt1.Text) > 0 Then
                        sSQL = sSQL & " AND ((MLG001.Chanum)<='" & SqlText(Trim(txt1.Text)) & "')"
                    End If
                Else
                    If Len(txt1.Text) Then
                        sSQL = sSQL & "((MLG001.Chanum)<='" & SqlText(Trim(txt1.Text)) & "')"
                    End If
                End If
                sSQL = sSQL & ") "
            End If

            sSQL = sSQL & "ORDER BY MLG001.Chanum;"

            BLLDF.ExecuteSQL(1, sSQL)

        Catch ex As Exception

            ' ShowErrors gets the error code and text. Either branch ends the sub; only a result
            ' other than 1 also shows message 343.
            ErrorInfo.nErrorCode = Err.Number
            ErrorInfo.sErrorMess = Err.Description

            nError = ShowErrors(ErrorInfo)

            If nError = 1 Then '1 if "Retry" was chosen
            Else
                'There was an error in the Jet database so we want to alert the user
                'but still move on.

                'Display message 1 to the user
                sMsg = g_Messages.ShowMessage(343)
                Beep()
                MsgBox(sMsg, MsgBoxStyle.Information, "")
                Exit Sub
            End If
        End Try
    End Sub
    ''' <summary>
    ''' For each row of the temporary ledger, finds the customer or supplier name for its
    ''' transaction and writes it into Bkgtext1. The rows are read from TempLedger when
    ''' g_nDatabaseType is 0 and from the named table otherwise. A voucher that CInt cannot convert
    ''' raises into the outer Catch, which ends the whole pass.
    ''' </summary>
    Public Sub ShowCustomerSupplier(ByVal sTempCusSupName As String, ByVal sSQL As String)
        ' -5.73.00.008 
        Dim nBkgOrigin As Integer
        Dim nCusSupNum As Integer
        Dim n As Short
        Dim nBkgVoucher As Integer
        Dim sName As String = String.Empty
        Dim sBkgTranNumber As String

        Dim objField As CreateutField
        Dim dvTempLedger As New DataView
        Dim dvMLG005 As New DataView
        Dim dvMLG005T As New DataView
        Dim dvMLC001 As New DataView
        Dim dvMLD005 As New DataView
        Dim dvMLK005 As New DataView
        Dim i As Integer
        Dim nStep As Integer
        Dim bFindRecord As Boolean


        Try


            '5.71.01.001
            If g_nDatabaseType = 0 Then
                bFindRecord = modSFunctions.FindADORecord(0, 1, dvTempLedger, "TempLedger", "", "", "", False)
            Else
                bFindRecord = modSFunctions.FindADORecord(0, 1, dvTempLedger, sTempCusSupName, "", "", "", False)
            End If

            If dvTempLedger.Count <> 0 Then
                For nStep = 0 To dvTempLedger.Count - 1
                    objField = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                    nBkgVoucher = CInt(Format(dvTempLedger(nStep).Item("BkgVoucher").ToString, "{0}"))
                    sBkgTranNumber = Format((dvTempLedger(nStep).Item("BkgTranNr").ToString), "{0}")
                    ' All MLG005 lines with the same transaction number are searched, and MLG005T
                    ' is searched only when MLG005 has none. The first line whose account lies
                    ' between txt0 and txt1 decides the origin.
                    bFindRecord = modSFunctions.FindADORecord(0, 1, dvMLG005, "MLG005", "BkgTranNr", sBkgTranNumber, "", False)
                    If dvMLG005.Count <> 0 Then
                        For i = 0 To dvMLG005.Count - 1

                            If txt0.Text <= dvMLG005(i).Item("Bkgacctnum").ToString() _
                            And txt1.Text >= dvMLG005(i).Item("Bkgacctnum").ToString() Then

                                nBkgOrigin = (Format((dvMLG005(i).Item("BkgOrigin").ToString), "{0}"))
                                ' Origin 0 follows the voucher through MLD005 to the customer name
                                ' in MLC001. Origin 3 follows it through MLK005 to the supplier
                                ' name in MLS001. Exit For stops at the first name found.
                                If nBkgOrigin = 0 Then
                                    bFindRecord = modSFunctions.FindADORecord(0, 1, dvMLD005, "MLD005", "Debvoucher", "::" & CStr(nBkgVoucher), "", False)
                                    If dvMLD005.Count <> 0 Then
                                        nCusSupNum = CInt(Format((dvMLD005(0).Item("Debcusnum").ToString), "{0}"))
                                        bFindRecord = modSFunctions.FindADORecord(0, 1, dvMLC001, "MLC001", "Cusnum", CStr(nCusSupNum), "", False)
                                        If dvMLC001.Count <> 0 Then
                                            sName = CType(Format((dvMLC001(0).Item("Cusname").ToString), "{0}"), String)
                                            Exit For
                                        End If
                                    End If
                                Else
                                    If nBkgOrigin = 3 Then
                                        bFindRecord = modSFunctions.FindADORecord(0, 1, dvMLK005, "MLK005", "Krevoucher", "::" & CStr(nBkgVoucher), "", False)
                                        If dvMLK005.Count <> 0 Then
                                            nCusSupNum = CInt(Format((dvMLK005(0).Item("Kresupnum").ToString), "{0}"))
                                            bFindRecord = modSFunctions.FindADORecord(0, 1, dvMLC001, "MLS001", "Supnum", CStr(nCusSupNum), "", False)
                                            If dvMLC001.Count <> 0 Then
                                                sName = (CType(Format((dvMLC001(0).Item("Supname").ToString), "{0}"), String))
                                                Exit For
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        Next i
                    Else
                        bFindRecord = modSFunctions.FindADORecord(0, 1, dvMLG005T, "MLG005T", "BkgTranNr", sBkgTranNumber, "", False)
                        If dvMLG005T.Count <> 0 Then
                            For i = 0 To dvMLG005T.Count - 1
                                If txt0.Text <= dvMLG005T(i).Item("Bkgacctnum").ToString() _
                                And txt1.Text >= dvMLG005T(i).Item("Bkgacctnum").ToString() Then

                                    nBkgOrigin = (Format((dvMLG005T(i).Item("BkgOrigin").ToString), "{0}"))
                                    If nBkgOrigin = 0 Then
                                        bFindRecord = modSFunctions.FindADORecord(0, 1, dvMLD005, "MLD005", "Debvoucher", "::" & CStr(nBkgVoucher), "", False)
                                        If dvMLD005.Count <> 0 Then
                                            nCusSupNum = CInt(Format((dvMLD005(0).Item("Debcusnum").ToString), "{0}"))
                                            bFindRecord = modSFunctions.FindADORecord(0, 1, dvMLC001, "MLC001", "Cusnum", CStr(nCusSupNum), "", False)
                                            If dvMLC001.Count <> 0 Then
                                                sName = (CType(Format((dvMLC001(0).Item("Cusname").ToString), "{0}"), String))
                                                Exit For
                                            End If
                                        End If
                                    Else
                                        If nBkgOrigin = 3 Then
                                            bFindRecord = modSFunctions.FindADORecord(0, 1, dvMLK005, "MLK005", "Krevoucher", "::" & CStr(nBkgVoucher), "", False)
                                            If dvMLK005.Count <> 0 Then
                                                nCusSupNum = CInt(Format((dvMLK005(0).Item("Kresupnum").ToString), "{0}"))
                                                bFindRecord = modSFunctions.FindADORecord(0, 1, dvMLC001, "MLS001", "Supnum", CStr(nCusSupNum), "", False)
                                                If dvMLC001.Count <> 0 Then
                                                    sName = (CType(Format((dvMLC001(0).Item("Supname").ToString), "{0}"), String))
                                                    Exit For
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            Next
                        End If
                    End If

                    ' The update runs only for origins 0 and 3. The shared arrWhere is reset to
                    ' one element, and the transaction number goes in unquoted, so it is compared
                    ' as a number. sName and nCusSupNum are cleared after each row.
                    If nBkgOrigin = 0 Or nBkgOrigin = 3 Then
                        objField.SetSQLFields("Bkgtext1", sName, 1)
                        arrField = objField.GetSQLFields()
                        arrWhere = Nothing
                        n = 0
                        ReDim Preserve arrWhere(n)
                        arrWhere(n).Name = "BkgTranNr"
                        arrWhere(n).Value = " = " & sBkgTranNumber

                        If g_nDatabaseType = 0 Then
                            BLLDF.UpdateData(1, arrField, "TempLedger", arrWhere)
                        Else
                            BLLDF.UpdateData(1, arrField, sTempCusSupName, arrWhere)
                        End If
                    End If
                    sName = ""
                    nCusSupNum = 0
                Next nStep
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Recalculates the foreign-currency total of each ChaType 2 account in the given summary
    ''' table. Each row with a non-empty SumOfSumOfBkgFCAmount sets sBkgacctnum, calls FCcalculation
    ''' and writes dTotalFCAmount back with UpdateDataWithValidation. The loop counter is a Short,
    ''' so more than 32,768 rows raise an overflow that the Catch ends.
    ''' </summary>
    Public Sub CreateMakeSQLFC(ByVal sTblName1 As String)
        Dim sSQL As String
        Dim dv1 As New DataView
        Dim dv2 As New DataView
        Dim bFindRecord As Boolean
        Dim n As Short = 0
        Dim sCode As String
        Dim sFC As String
        Dim sFCCode As String
        Dim objField As CreateutField
        Dim bUpdate As Boolean
        Try


            If g_nDatabaseType = 1 Then
                sSQL = "Select " & sTblName1 & ".* From " & sTblName1 & ""
                sSQL = sSQL & " Order By Bkgacctnum "
                dv1 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            Else
                sSQL = "Select * From " & sTblName1 & ""
                sSQL = sSQL & " Order By Bkgacctnum "
                dv1 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            End If

            If dv1.Count <> 0 Then
                For n = 0 To CType(dv1.Count - 1, Short)
                    objField = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                    sFC = CType(Format(dv1(n).Item("SumOfSumOfBkgFCAmount").ToString, "{0}"), String)
                    If F.Length(sFC) > 0 Then
                        sBkgacctnum = Format(dv1(n).Item("Bkgacctnum").ToString, "{0}")
                        bFindRecord = FindADORecord(0, 1, dv2, "MLG001", "Chanum", "::" & sBkgacctnum, "", False)

                        If dv2.Count <> 0 Then
                            sFCCode = CType(Format((dv2(0).Item("ChaFCCode").ToString), "{0}"), String)
                            sCode = CType(Format((dv2(0).Item("ChaType").ToString), "{0}"), String)
                            If CInt(sCode) = 2 Then
                                ' And binds tighter than Or. A report for one account means equal
                                ' non-empty bounds or only one bound given, and then only the matching
                                ' account is updated. Otherwise every ChaType 2 account in the
                                ' table is recalculated.
                                If ((txt0.Text = txt1.Text And txt0.Text <> "") Or (txt0.Text <> "" And txt1.Text = "" Or txt0.Text = "" And txt1.Text <> "")) Then
                                    ' In single-account mode only the row that matches a bound
                                    ' exactly is updated. For example, txt0 holding 2100 and txt1
                                    ' blank recalculate account 2100 only.
                                    If sBkgacctnum = txt0.Text Or sBkgacctnum = txt1.Text Then
                                        FCcalculation()
                                        objField.SetSQLFields("SumOfSumOfBkgFCAmount", CType(dTotalFCAmount, String), 0)
                                        arrField = Nothing
                                        arrField = objField.GetSQLFields()

                                        ReDim Preserve arrWhere(0)
                                        arrWhere(0).Name = "Bkgacctnum"
                                        arrWhere(0).Value = " = '" & SqlText(sBkgacctnum) & "'"
                                        sSQL = "SELECT * FROM " & sTblName1 & " Where Bkgacctnum= '" & SqlText(sBkgacctnum) & "' Order By Bkgacctnum;"

                                        bUpdate = BLLDF.UpdateDataWithValidation(1, arrField, sTblName1, arrWhere, sSQL)
                                        If bUpdate Then
                                        End If
                                    End If
                                Else

                                    ' In range mode every ChaType 2 row with a currency amount is
                                    ' recalculated, one FCcalculation each, and each call rebuilds
                                    ' TempFC for that account.
                                    FCcalculation()
                                    objField.SetSQLFields("SumOfSumOfBkgFCAmount", CType(dTotalFCAmount, String), 0)
                                    arrField = Nothing
                                    arrField = objField.GetSQLFields()

                                    ReDim Preserve arrWhere(0)
                                    arrWhere(0).Name = "Bkgacctnum"
                                    arrWhere(0).Value = " = '" & SqlText(sBkgacctnum) & "'"
                                    sSQL = "SELECT * FROM " & sTblName1 & " Where Bkgacctnum= '" & SqlText(sBkgacctnum) & "' Order By Bkgacctnum;"
                                    bUpdate = BLLDF.UpdateDataWithValidation(1, arrField, sTblName1, arrWhere, sSQL)

                                    If bUpdate Then
                                    End If

                                End If
                            End If
                        End If
                    End If
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds TempFC for sBkgacctnum and walks it by entry date and voucher. The first row adds
    ''' its amount with the sign flipped if it is positive, or as it is if it is zero or negative;
    ''' each later row is subtracted. For example, 10, -4, 6 give -10, then -6, then -12, while -3,
    ''' 5 give -3, then -8. An empty table gives 0. An amount that cannot be converted leaves
    ''' dTotalFCAmount at 0, because the reset comes before the loop.
    ''' </summary>
    Private Sub FCcalculation()
        Dim sSQL As String
        Dim dv1 As New DataView
        Dim n As Short = 0
        Dim bValue As Boolean
        Dim dTemp As Double
        Dim dAmount As Double

        Try


            If BLLDF.TableExists(1, "TempFC") Then
                BLLDF.DeleteTable(1, "TempFC")
            End If

            CreateTempFC()

            If g_nDatabaseType = 1 Then
                sSQL = "Select TempFC.* From TempFC"
                sSQL = sSQL & " Order By Bkgentrydate, Bkgvoucher "
                dv1 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            Else
                sSQL = "Select * From TempFC"
                sSQL = sSQL & " Order By Bkgentrydate, Bkgvoucher "
                dv1 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            End If

            bValue = True

            dTemp = 0
            dAmount = 0
            dTotalFCAmount = 0
            If dv1.Count <> 0 Then
                For n = 0 To CType(dv1.Count - 1, Short)
                    dTemp = CDbl(Format(dv1(n).Item("BkgFCAmount").ToString, "{0}"))
                    If dTemp > 0 Then
                        If bValue Then
                            dAmount = dTemp * (-1)
                            bValue = False
                        Else
                            dAmount = dAmount - dTemp
                        End If
                    Else
                        If bValue Then
                            dAmount = 0 + dTemp
                            bValue = False
                        Else
                            dTemp = dTemp * (-1)
                            dAmount = dAmount + dTemp
                        End If
                    End If
                Next
            End If
            dTotalFCAmount = dAmount
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same two passes as CreateMakeSQL, but for one account only (sBkgacctnum), five columns, and
    ''' entries strictly before the msk0 date. The detail branch converts msk0 without an IsDate
    ''' test, so it needs a valid start date. Errors are reported the same way, with message 343
    ''' unless ShowErrors returns 1.
    ''' </summary>
    Private Sub CreateTempFC()
        Dim sSQL As String
        Dim bDetail As Boolean
        Dim bStartBalance As Boolean
        Dim ErrorInfo As ErrorStruct
        Dim nOpenLedger As Short
        Dim nError As Short
        Dim sMsg As String 'String that holds the message returned by ShowMessage 
        Dim sTblName As String
        Dim i As Short

        Try


            If chk4.Visible = True Then
                bDetail = chk4.Checked
            Else
                bDetail = False
            End If
            If chk0.Checked Then
                nOpenLedger = 1
            Else
                nOpenLedger = 0
            End If
            If chk2.Checked Then
                nOpenLedger = 0
            End If

            For i = 0 To 1

                If i = 0 Then

                    '7.30.03.001
                    If chk2.Checked And globalVarsGL.g_nFilterMode = 2 Then
                        sTblName = "QMLG005wT"
                    Else
                        sTblName = "MLG005"
                    End If
                Else
                    If nOpenLedger = 0 Then Exit For
                    sTblName = "MLG005T"
                End If

                If i = 0 Then
                    sSQL = "SELECT DISTINCTROW " & sTblName & ".Bkgacctnum, "
                Else
                    sSQL = "INSERT INTO TempFC SELECT DISTINCTROW " & sTblName & ".Bkgacctnum, "
                End If
                sSQL = sSQL & sTblName & ".Bkgentrydate, "
                sSQL = sSQL & sTblName & ".Bkgvoucher, "
                sSQL = sSQL & sTblName & ".BkgFCCode, "
                sSQL = sSQL & sTblName & ".BkgFCAmount "
                If i = 0 Then
                    sSQL = sSQL & "INTO TempFC "
                End If
                sSQL = sSQL & "FROM " & sTblName

                If bDetail Then
                    If chk2.Checked Then
                        sSQL = sSQL & globalVarsGL.g_sSQLFilter & " AND " & sTblName & ".BkgVatpaid=0 AND " & sTblName & ".Bkgorigin=0 "
                    Else
                        sSQL = sSQL & " WHERE " & "(" & sTblName & ".BkgVatpaid=0  AND " & sTblName & ".Bkgorigin=0 "
                    End If

                    bStartBalance = True
                    sSQL = sSQL & " AND ((" & sTblName & ".Bkgacctnum='" & SqlText(sBkgacctnum) & "')) "
                    sSQL = sSQL & " AND ((" & sTblName & ".BkgEntryDate <#" & Format(CDate(msk0.Text), "MM\/dd\/yyyy") & "#)) "
                    If chk2.Checked <> True Then
                        sSQL &= ") "
                    End If
                Else
                    If Len(sBkgacctnum) > 0 Or IsDate(msk0.Text) Or chk2.Checked Then
                        If chk2.Checked Then
                            sSQL = sSQL & globalVarsGL.g_sSQLFilter
                            If Len(sBkgacctnum) > 0 Or IsDate(msk0.Text) Then sSQL = sSQL & " AND "
                        Else
                            sSQL = sSQL & " WHERE "
                        End If

                        If Len(sBkgacctnum) > 0 Then
                            sSQL = sSQL & "((" & sTblName & ".Bkgacctnum='" & SqlText(sBkgacctnum) & "')) "
                        End If

                        If Len(sBkgacctnum) > 0 And IsDate(msk0.Text) Then sSQL = sSQL & "AND "

                        If IsDate(msk0.Text) Then sSQL = sSQL & "((" & sTblName & ".BkgEntryDate <#" & Format(CDate(msk0.Text), "MM\/dd\/yyyy") & "#)) "

                    End If
                End If
                sSQL = sSQL & ";"

                If i = 0 Then
                    If BLLDF.TableExists(1, "TempFC") Then
                        BLLDF.DeleteTable(1, "TempFC")
                    End If
                End If

                BLLDF.ExecuteSQL(1, sSQL)
            Next i

        Catch ex As Exception

            ErrorInfo.nErrorCode = Err.Number
            ErrorInfo.sErrorMess = Err.Description

            nError = ShowErrors(ErrorInfo)

            If nError = 1 Then '1 if "Retry" was chosen
            Else
                'There was an error in the Jet database so we want to alert the user
                'but still move on.

                'Display message 1 to the user
                sMsg = g_Messages.ShowMessage(343)
                Beep()
                MsgBox(sMsg, MsgBoxStyle.Information, "")
                Exit Sub
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Recreates the named table with Code, Description and Depr columns. The brackets let the name
    ''' hold spaces or characters such as #. Errors are caught and not reported.
    ''' </summary>
    Public Sub CreateTempCostSharingSQL(ByVal sTempName As String)
        Try

            Dim sSQL As String = "DROP TABLE [" & sTempName & "]"
            BLLDF.ExecuteSQL(1, sSQL)

            sSQL = "CREATE TABLE [" & sTempName & "] (Code nvarchar(10), Description nvarchar(60), Depr FLOAT);"
            BLLDF.ExecuteSQL(1, sSQL)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Copies the Code, Description and Depr of the chart accounts between the trimmed bounds into
    ''' a new table, using the same WHERE pattern as CreateTempLedger1SQL.
    ''' </summary>
    Public Sub CreateTempCostSharing(ByVal sTblName As String)
        Dim sSQL As String
        Try


            'Get Accounts 
            sSQL = "SELECT [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].Depr "
            sSQL = sSQL & "INTO " & sTblName & " "
            sSQL = sSQL & "From [Chart of Accounts] "

            If Len(txt0.Text) > 0 Or Len(txt1.Text) > 0 Then
                sSQL = sSQL & "WHERE ("
                If Len(txt0.Text) Then
                    sSQL = sSQL & "(([Chart of Accounts].Code)>='" & SqlText(Trim(txt0.Text)) & "')"
                    If Len(txt1.Text) > 0 Then
                        sSQL = sSQL & " AND (([Chart of Accounts].Code)<='" & SqlText(Trim(txt1.Text)) & "')"
                    End If
                Else
                    If Len(txt1.Text) Then
                        sSQL = sSQL & "(([Chart of Accounts].Code)<='" & SqlText(Trim(txt1.Text)) & "')"
                    End If
                End If
                sSQL = sSQL & ") "
            End If

            sSQL = sSQL & "ORDER BY [Chart of Accounts].Code;"
            BLLDF.ExecuteSQL(1, sSQL)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Returns the Nr of the chart account with this code, or 0 when there is no such row. There is
    ''' no Try, so a database error reaches the caller.
    ''' </summary>
    Public Function ReturnNr(ByVal sCode As String) As Short
        Dim dvCat As New DataView
        Dim sSQL As String
        sSQL = "select [Chart of Accounts].* from [Chart of Accounts] where Code ='" & SqlText(sCode) & "'"
        dvCat = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

        If dvCat.Count = 0 Then
            Exit Function
        End If
        ReturnNr = CShort(dvCat.Item(0).Item("Nr"))
    End Function
    ''' <summary>
    ''' Returns the preCC flag of the chart account. When no row matches, the indexer raises and the
    ''' Catch leaves the result False.
    ''' </summary>
    Public Function CheckIfPreCC(ByVal sCode As String) As Boolean
        Dim dv As New DataView
        Dim sSQL As String
        Try

            sSQL = "select [Chart of Accounts].* from [Chart of Accounts] where Code ='" & SqlText(sCode) & "'"
            dv = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            CheckIfPreCC = dv.Item(0).Item("preCC")
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' SQL Server version of the cost-centre balance. It sums debit, credit and foreign-currency
    ''' amounts per account, for Kind 4 accounts whose BkgCC or BkgCO equals sCCCO, with entry dates
    ''' inside both bounds. It then returns total debit minus total credit. For example, one account
    ''' with debit 500 and credit 200 and one with credit 100 give 200.
    ''' </summary>
    Public Function CreateSQL1(ByVal dtCalStart As Date, ByVal dtCalEnd As Date, ByVal sCCCO As String, ByVal bIncludeTrial As Boolean) As Double
        Dim dv As New DataView
        Dim sSQL As String
        Dim sToday1 As String
        Dim sToday2 As String
        Dim sAmount As String
        Dim dAmount As Double
        Dim sTblName As String
        Dim sTempTitle As String
        Try


            sTempTitle = "##TempCCCOCode1"
            ' A ## name is a SQL Server global temporary table. "A" is added until the name is
            ' free, so calls that overlap get separate tables.
            Do While BLLDF.TableExists(1, sTempTitle)
                sTempTitle &= "A"
            Loop

            sSQL = "DROP TABLE [" & sTempTitle & "]"
            BLLDF.ExecuteSQL(1, sSQL)

            sSQL = "CREATE TABLE [" & sTempTitle & "] (Bkgacctnum nvarchar(10), SumOfSumOfBkgamountDebit FLOAT, SumOfSumOfBkgamountCredit FLOAT, SumOfSumOfBkgFCAmount FLOAT);"
            BLLDF.ExecuteSQL(1, sSQL)

            sToday1 = Format(dtCalStart, "MM\/dd\/yyyy")
            sToday2 = Format(dtCalEnd, "MM\/dd\/yyyy")

            '7.30.03.001
            If bIncludeTrial Then
                sTblName = "dbo.vw_GL_MLG005wT"
            Else
                sTblName = "dbo.MLG005"
            End If

            sSQL = "INSERT INTO dbo." & "[" & sTempTitle & "] "
            sSQL = sSQL & "SELECT DISTINCT Bkgacctnum, Sum(BkgamountDebit)AS SumOfSumOfBkgamountDebit, "
            sSQL = sSQL & "Sum(BkgamountCredit) AS SumOfSumOfBkgamountCredit,Sum(BkgFCAmount) AS SumOfSumOfBkgFCAmount "
            sSQL = sSQL & "FROM " & sTblName & " INNER JOIN [Chart of Accounts] ON Bkgacctnum = [Chart of Accounts].Code "
            sSQL = sSQL & "WHERE ((BkgCC ='" & SqlText(sCCCO) & "' Or BkgCO='" & SqlText(sCCCO) & "') And "
            sSQL = sSQL & "([Chart of Accounts].Kind = 4) And "
            sSQL = sSQL & "Bkgentrydate >=CONVERT(DATETIME,'" & sToday1 & "',101) AND Bkgentrydate <=CONVERT(DATETIME,'" & sToday2 & "',101)) "
            sSQL = sSQL & "GROUP BY Bkgacctnum;"

            BLLDF.ExecuteSQL(1, sSQL)
            sSQL = "SELECT (SUM([" & sTempTitle & "].SumOfSumOfBkgamountDebit) - SUM([" & sTempTitle & "].SumOfSumOfBkgamountCredit)) AS Amount"
            sSQL = sSQL & " FROM [" & sTempTitle & "] "
            dv = (BLLDF.ExecuteDataTable(1, sSQL)).DefaultView
            sAmount = CType(g_DataFunctions.GetValue(dv(0).Item("Amount").ToString, False), String)
            dAmount = CDbl(sAmount)
            CreateSQL1 = dAmount
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Jet version of the cost-centre balance. It reads only MLG005T rows. The first query already
    ''' groups by account, so the second grouping keeps the same sums but gives the column names the
    ''' final query uses. Both work tables are dropped first, so SELECT … INTO can create them
    ''' again.
    ''' </summary>
    Public Function CreateSQL(ByVal dtCalStart As Date, ByVal dtCalEnd As Date, ByVal sCCCO As String) As Double
        Dim dv As New DataView
        Dim sSQL As String
        Dim sAmount As String
        Dim dAmount As Double
        Dim sValue1, sValue2, sValue As String
        Try

            If BLLDF.TableExists(1, "TempCCCOCode") Then
                BLLDF.DeleteTable(1, "TempCCCOCode")
            End If
            If BLLDF.TableExists(1, "TempCCCOCode1") Then
                BLLDF.DeleteTable(1, "TempCCCOCode1")
            End If

            sSQL = "SELECT DISTINCTROW MLG005T.Bkgacctnum, Sum(MLG005T.BkgamountDebit)AS SumOfBkgamountDebit, "
            sSQL = sSQL & "Sum(MLG005T.BkgamountCredit) AS SumOfBkgamountCredit,Sum(MLG005T.BkgFCAmount) AS SumOfBkgFCAmount "
            sSQL = sSQL & "INTO TempCCCOCode "
            sSQL = sSQL & "FROM MLG005T INNER JOIN [Chart of Accounts] ON MLG005T.Bkgacctnum = [Chart of Accounts].Code "
            sSQL = sSQL & "WHERE (([Chart of Accounts].Kind = 4) And (MLG005T.BkgCC ='" & SqlText(sCCCO) & "' Or MLG005T.BkgCO ='" & SqlText(sCCCO) & "') And (MLG005T.Bkgentrydate >=#" & Format(System.DateTime.Parse(dtCalStart), "MM\/dd\/yyyy") & "#) And (MLG005T.Bkgentrydate <=#" & Format(System.DateTime.Parse(dtCalEnd), "MM\/dd\/yyyy") & "#)) "
            sSQL = sSQL & "GROUP BY MLG005T.Bkgacctnum;"
            BLLDF.ExecuteSQL(1, sSQL)

            sSQL = "SELECT DISTINCTROW TempCCCOCode.Bkgacctnum, Sum(TempCCCOCode.SumOfBkgamountDebit)AS SumOfSumOfBkgamountDebit, "
            sSQL = sSQL & "Sum(TempCCCOCode.SumOfBkgamountCredit) AS SumOfSumOfBkgamountCredit,Sum(TempCCCOCode.SumOfBkgFCAmount) AS SumOfSumOfBkgFCAmount "
            sSQL = sSQL & "INTO TempCCCOCode1 "
            sSQL = sSQL & "FROM TempCCCOCode "
            sSQL = sSQL & "GROUP BY TempCCCOCode.Bkgacctnum;"
            BLLDF.ExecuteSQL(1, sSQL)

            sSQL = "CREATE INDEX PrimaryKey ON TempCCCOCode1 (Bkgacctnum) WITH PRIMARY;"
            BLLDF.ExecuteSQL(1, sSQL)
            sValue = String.Empty
            ' For g_nDatabaseType 0, IIF counts a Null sum as 0, because Null <> 0 is not True.
            ' Debit minus credit is then taken over all accounts.
            If g_nDatabaseType = 0 Then
                sValue1 = "IIF(TempCCCOCode1.SumOfSumOfBkgamountCredit <> 0, TempCCCOCode1.SumOfSumOfBkgamountCredit, 0)"
                sValue2 = "IIF(TempCCCOCode1.SumOfSumOfBkgamountDebit <> 0, TempCCCOCode1.SumOfSumOfBkgamountDebit, 0)"
                sSQL = "SELECT (SUM(" & sValue2 & ") - SUM(" & sValue1 & ")) AS Amount FROM TempCCCOCode1 "
            Else
                sSQL = "SELECT (SUM(TempCCCOCode1.SumOfSumOfBkgamountDebit) - SUM(TempCCCOCode1.SumOfSumOfBkgamountCredit)) AS Amount FROM TempCCCOCode1 "
            End If


            dv = (BLLDF.ExecuteDataTable(1, sSQL)).DefaultView
            sAmount = CType(g_DataFunctions.GetValue(dv(0).Item("Amount").ToString, False), String)
            dAmount = CDbl(sAmount)
            CreateSQL = dAmount
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' F4 in txt0 or txt1 opens the account lookup, and a non-empty result is written into the same
    ''' box. bBusy is set while the lookup runs, so the command buttons ignore clicks.
    ''' </summary>
    Private Sub txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt0.KeyDown, txt1.KeyDown
        Dim nIndex As Short = CShort(F.GVal(CStr(sender.name)))
        Dim bRetCode As Boolean
        Dim sAcctNr As String = String.Empty

        If e.KeyCode = 115 Then 'F4
            Me.Cursor = Cursors.WaitCursor
            bBusy = True
            Select Case nIndex
                Case 0, 1

                    sAcctNr = modSFunctions.LookUpAccounts(Me.Controls("txt" & CStr(nIndex)).Text, "1234", "", 0)
                    If sAcctNr <> Nothing Then
                        bRetCode = modSFunctions.ShowAccountNr(Me.Controls("txt" & CStr(nIndex)), "", sAcctNr, True, "", "", 3)
                    End If

            End Select
            bBusy = False
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Clears bSelect so the next click into a text box selects all of its text again.
    ''' </summary>
    Private Sub txt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.Leave, txt1.Leave, txt2.Leave
        Try
            bSelect = False
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The test is always true, so every showing hides chk7 and chk11 and moves chk9, chk10 and
    ''' chk5 up into the freed space. The group box is shortened to 183 to match.
    ''' </summary>
    Private Sub frmPrintBox4GL_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try
            If "M" = "M" Then
                chk7.Visible = False
                chk11.Visible = False
                chk9.Top = 103
                chk10.Top = 123
                chk5.Top = 143
                grp0.Height = 183
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' After Backspace or Delete the text is kept as typed and the flag is cleared. Any other
    ''' change is reformatted through CheckIfDate1_GL. Each change also makes cmd0 the accept
    ''' button, so Enter runs that report button.
    ''' </summary>
    Private Sub msk_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.TextChanged, msk1.TextChanged

        Try


            If bBackKey Then
                CType(sender, MaskedTextBox).Text = sender.text
                bBackKey = False
            Else
                CType(sender, MaskedTextBox).Text = CheckIfDate1_GL(sender.text)
            End If
            AcceptButton = cmd0
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Leaving txt0 always copies its text into txt1 and overwrites it. For example, typing 4000
    ''' and tabbing away gives a one-account range 4000 to 4000.
    ''' </summary>
    Private Sub txt0_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.LostFocus
        Dim nIndex As Short

        nIndex = CShort(F.GVal(CStr(sender.name)))
        Try

            Select Case nIndex
                Case 0
                    Me.Controls("txt" & CStr(nIndex + 1)).Text = Me.Controls("txt" & CStr(nIndex)).Text
            End Select
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Doubles each single quote so a value can sit inside a '…' SQL literal; for example, a'b
    ''' becomes a''b.
    ''' </summary>
    Private Function SqlText(ByVal sValue As String) As String
        Return Replace(sValue, "'", "''")
    End Function
End Class
