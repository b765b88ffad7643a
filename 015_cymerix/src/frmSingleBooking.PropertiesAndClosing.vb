Option Compare Text

Imports mivelor.AccountAdmin
Imports mivelor.clsAccountSchemes
Imports mivelor.Declares

Partial Public Class frmSingleBooking
    Inherits System.Windows.Forms.Form

    ' ************************************************************
    ' 26.06.2000
    ' Formular für Einzelbuchung
    ' ************************************************************

    Public Property EntryDate() As Date
        Get
            Return m_dtEntry
        End Get
        Set(ByVal value As Date)
            m_dtEntry = value
        End Set
    End Property

    ''' <summary>
    ''' Setting the debit also refreshes Label10, blanks both stored account numbers and zeroes
    ''' DebitFC, even when the value does not change.
    ''' </summary>
    Public Property SetDebit() As Double
        Get
            SetDebit = m_uvSBook.Debit
        End Get
        Set(ByVal Value As Double)

            m_uvSBook.Debit = Value
            ' "Standard" gives thousands separators and two decimals for the current culture, e.g.
            ' 1234.5 shows as "1,234.50" in en-US.
            Label10.Text = Format(m_uvSBook.Debit, "Standard")
            ' 09.06.2012 - Bug #1159 - set these account values to blank so account is reassigned when VAT code changes
            sAcctNum1 = ""
            sAcctNum2 = ""
            m_uvSBook.DebitFC = 0

        End Set
    End Property

    Private Sub LoadBookingTemplates()
        Try
            Dim dvList As DataView = Nothing
            Dim sString As String
            Dim Ret As Boolean
            Dim i As Integer

            ' The list is emptied first and errors below are swallowed, so a failed lookup leaves
            ' lst6 empty or partly filled, never stale.
            Me.lst6.Items.Clear()

            Ret = FindADORecord(0, 1, dvList, "BookingTemplates", "", "", "", False)

            If dvList.Count > 0 Then
                For i = 0 To dvList.Count - 1
                    With dvList.Item(i)
                        ' Option Compare Text makes these comparisons case-insensitive, so "div"
                        ' also matches. Only templates with DIV on either side are listed, so lst6
                        ' shows split templates only.
                        If (Format(.Item("BkgDebit").ToString(), "{0}") = "DIV" Or Format(.Item("BkgCredit").ToString(), "{0}") = "DIV") Then
                            ' Each row is Nr, debit, credit and text joined by tabs, in that
                            ' order.
                            sString = Format(.Item("Nr").ToString(), "{0}")
                            sString = sString & vbTab & Format(.Item("BkgDebit").ToString(), "{0}")
                            sString = sString & vbTab & Format(.Item("BkgCredit").ToString(), "{0}")
                            sString = sString & vbTab & Format(.Item("BkgText").ToString(), "{0}")
                            ' 22.03.2017 - do not display top booking templates - moved to combo box at top of screen 
                            Me.lst6.Items.Add(sString)
                        End If
                    End With
                Next
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Like SetDebit, this refreshes Label11, blanks both account numbers and zeroes CreditFC on
    ''' every set.
    ''' </summary>
    Public Property SetCredit() As Double
        Get
            SetCredit = m_uvSBook.Credit
        End Get
        Set(ByVal Value As Double)

            m_uvSBook.Credit = Value
            Label11.Text = Format(m_uvSBook.Credit, "Standard")
            ' 09.06.2012 - Bug #1159 - set these account values to blank so account is reassigned when VAT code changes
            sAcctNum1 = ""
            sAcctNum2 = ""
            m_uvSBook.CreditFC = 0

        End Set
    End Property

    ''' <summary>
    ''' Unlike SetDebit, this setter has no side effects.
    ''' </summary>
    Public Property SetDebitN() As Integer
        Get
            SetDebitN = m_uvSBook.DebitN
        End Get
        Set(ByVal Value As Integer)

            m_uvSBook.DebitN = Value

        End Set
    End Property

    Public Property SetCreditN() As Integer
        Get
            SetCreditN = m_uvSBook.CreditN
        End Get
        Set(ByVal Value As Integer)

            m_uvSBook.CreditN = Value

        End Set
    End Property

    ''' <summary>
    ''' Activated fires on every return to this window, not just the first show, so focus always
    ''' jumps back to txt0.
    ''' </summary>
    Private Sub frmSingleBooking_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try
            'Focus On Debit Account
            txt0.Focus()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub ClearEntryForm()
        Try

            Dim bClearAccountEntries As Boolean
            Dim indx As Short

            lblSequence.Text = ""

            ' Clear Form
            bClearAccountEntries = Not mnu1_1.Checked
            For indx = 0 To 9
                Select Case indx
                    Case 2, 3, 6
                        ' The txt fields must sit directly in grp0 under exactly these names. A
                        ' missing one throws, and every reset after it in this method is skipped.
                        CType(Me.Controls("grp0").Controls("txt" & indx), TextBox).Text = Format(0, "Standard")
                    Case 4
                        ' txt4 keeps four decimals, e.g. 0 becomes "0.0000", while the other
                        ' amounts use "Standard", e.g. "0.00".
                        txt4.Text = Format(0, "#,##0.0000")
                    Case 5
                        txt5.Text = Format(0, "Standard")
                    Case Else
                        If bClearAccountEntries Then
                            CType(Me.Controls("grp0").Controls("txt" & indx), TextBox).Text = ""
                        End If
                End Select
            Next indx
            lst4.Tag = ""
            lst5.Tag = ""
            txt8.ReadOnly = False
            txt8.Enabled = True
            txt9.ReadOnly = False
            txt9.Enabled = True
            ' This runs after the loop, so txt6 ends blank rather than "0.00", and txt7 is blanked
            ' even when account fields are kept.
            EnableVATFields(False)
            ' 12.02.2020 Bug #2025 - do not disable account field.
            txt0.Enabled = True
            sAcctNum2 = ""
            bAcctValid2 = False
            bAcctAllowFC2 = False
            sAcctFCCode2 = ""
            bUpdate = False
            bUpdateVAT = True
            chkVATCalc.Checked = False
            cbo1.Text = ""
            cbo1.Enabled = True

            m_sSide = ""
            m_dVATFC = 0

        Catch ex As Exception

        End Try

    End Sub
    Private Sub EnableVATFields(ByVal bWhatMode As Boolean)
        Try
            ' disable/enable columns for net/gross/vat amounts
            txt6.Visible = bWhatMode
            txt7.Visible = bWhatMode
            cboVAT.Visible = bWhatMode
            ' Hiding clears the text, but showing again leaves the fields as they are.
            If Not bWhatMode Then
                txt6.Text = ""
                txt7.Text = ""
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' This repeats the FormClosed cleanup step for step, so a change to one should be made in the
    ''' other too.
    ''' </summary>
    Public Sub DisposeCloseForm()
        Try
            ' 03.02.2000 Popup Einstellungen retten
            SetINIOptions()
            frmRecording.ChkSingleOpen.Checked = False
            g_DataFunctions.SaveGridWidths1(Name, 0, 16, grd)
            frmVATSide.Close()
            m_sSide = ""
            m_dVATFC = 0
            ' 25.01.2015 - Bug #1381 - User gets error message when he tries to enter booking on another date after completing an opening balance entry
            '                        - Must clear this variable to get it working again
            ClearutSBook(m_uvSBook)
            bIgnoreKey = False
            ' 20.01.2015 - Bug #1374 - save date properly when entering new booking from booking list after opening balance entry
            m_dtEntry = Nothing

        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmSingleBooking_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Ended by CloseForm (OK), the dialog keeps its lines and state for the journal's save,
            ' as when it was only hidden.
            If Me.DialogResult = DialogResult.OK Then Exit Sub
            ' 03.02.2000 Popup Einstellungen retten
            SetINIOptions()
            frmRecording.ChkSingleOpen.Checked = False
            g_DataFunctions.SaveGridWidths1(Name, 0, 16, grd)
            frmVATSide.Close()
            m_sSide = ""
            m_dVATFC = 0
            ' 25.01.2015 - Bug #1381 - User gets error message when he tries to enter booking on another date after completing an opening balance entry
            '                        - Must clear this variable to get it working again
            ClearutSBook(m_uvSBook)
            bIgnoreKey = False
            ' 20.01.2015 - Bug #1374 - save date properly when entering new booking from booking list after opening balance entry
            m_dtEntry = Nothing

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' This sets every amount, VAT, count and difference field of the passed record to zero, and
    ''' none is left out.
    ''' </summary>
    Private Sub ClearutSBook(ByVal utWhat As utSBook)
        Try
            ' 22.05.2017 - Bug #1945 - cross check issue when changing date - the nCount variable was not being reset
            utWhat.Debit = 0
            utWhat.Credit = 0
            utWhat.DebitFC = 0
            utWhat.CreditFC = 0
            utWhat.DebitVAT = 0
            utWhat.CreditVAT = 0
            utWhat.DebitN = 0
            utWhat.CreditN = 0
            utWhat.DebitDf = 0
            utWhat.CreditDf = 0
            utWhat.FCDf = 0
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' This writes the "Present" marker and two menu states to section "Recording Options1" as the
    ''' literal strings "True" and "False". An exception stops the remaining writes without notice.
    ''' </summary>
    Private Sub SetINIOptions()

        ' 16.04.2013 - Task #20130213018 - remove some of old INI options
        Dim i As Short
        Dim sSection As String
        Dim sKey As String = ""
        Dim sValue As String = ""

        Try
            sSection = "Recording Options1"
            profile.SaveProfileString(sSection, "Present", "True", "")

            ' Both Select blocks switch on the same index. Adding an option needs a Case in each
            ' and a higher upper bound.
            For i = 0 To 1
                Select Case i
                    Case 0
                        sKey = "Show Balance"
                    Case 1
                        sKey = "Don't Cancel"
                End Select

                Select Case i
                    Case 0
                        If mnu1_0.Checked Then
                            sValue = "True"
                        Else
                            sValue = "False"
                        End If
                    Case 1
                        If mnu1_1.Checked Then
                            sValue = "True"
                        Else
                            sValue = "False"
                        End If
                End Select
                profile.SaveProfileString(sSection, sKey, sValue, "")
            Next i
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' FormClosing runs before FormClosed, so column sizes are saved here before the INI options
    ''' and grid widths are written.
    ''' </summary>
    Private Sub frmSingleBooking_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Column displayed?
            nSColumn = 16
            ' Save Visible
            SaveColumnSizeWidth()
            Exit Sub
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmSingleBooking_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Answering No keeps the form open with its entries and only resets the cursor and
            ' bBusy.
            If MsgBox(g_Messages.ShowMessage(381), _
                    MsgBoxStyle.Question + MsgBoxStyle.YesNo, "") = MsgBoxResult.No Then
                Me.Cursor = Cursors.Default
                bBusy = False
                Exit Sub
            Else
                Call ClearEntryForm()
                ' In split editing, the recording window is left in split mode with its controls
                ' locked. Otherwise it is told the single booking has ended and that its entry
                ' form should be cleared.
                If frmRecording.chkEditSplit.Checked Then
                    frmRecording.picEnable(False)
                    frmRecording.cmd0.Enabled = False
                Else
                    frmRecording.ChkSingleBooking.Checked = False
                    frmRecording.ChkClearEntryForm.Checked = True
                End If
                Me.Cursor = Cursors.Default
                Me.Close()
            End If
        End If
    End Sub

End Class
