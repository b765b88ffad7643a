' Backs a single-booking entry form whose amounts live in the m_uvSBook record and whose entry
' fields sit in the grp0 group. Load reads saved menu options, fills the lookup tables and lists,
' shows the data and ticks the owner form's ChkSingleOpen box. The Set properties let other code
' push debit and credit totals into the record and the labels. ClearEntryForm resets the fields
' between entries, and DisposeCloseForm saves options and grid widths, unticks the owner's box and
' resets shared state. Most handlers swallow exceptions, so a failed step leaves the form as it
' was.
Partial Public Class frmSingleBookingTemp
    Inherits System.Windows.Forms.Form

    Public Property EntryDate() As Date
        Get
            EntryDate = m_dtEntry
        End Get
        Set(ByVal dtEntry As Date)
            m_dtEntry = dtEntry
        End Set
    End Property
    ''' <summary>
    ''' Setting a debit shows it in Label10 with the "Standard" format, blanks both account numbers
    ''' and zeroes DebitFC, so any foreign-currency amount must be assigned after this.
    ''' </summary>
    Public Property SetDebit() As Double
        Get
            SetDebit = m_uvSBook.Debit
        End Get
        Set(ByVal dData As Double)
            m_uvSBook.Debit = dData
            Label10.Text = Format$(m_uvSBook.Debit, "Standard")
            sAcctNum1 = ""
            sAcctNum2 = ""
            m_uvSBook.DebitFC = 0
        End Set
    End Property
    ''' <summary>
    ''' Mirrors SetDebit for the credit side, using Label11 and zeroing CreditFC.
    ''' </summary>
    Public Property SetCredit() As Double
        Get
            SetCredit = m_uvSBook.Credit
        End Get
        Set(ByVal dData As Double)
            m_uvSBook.Credit = dData
            Label11.Text = Format$(m_uvSBook.Credit, "Standard")
            sAcctNum1 = ""
            sAcctNum2 = ""
            m_uvSBook.CreditFC = 0
        End Set
    End Property
    Public Property SetDebitN() As Integer
        Get
            SetDebitN = m_uvSBook.DebitN
        End Get
        Set(ByVal nData As Integer)
            m_uvSBook.DebitN = nData
        End Set
    End Property
    Public Property SetCreditN() As Integer
        Get
            SetCreditN = m_uvSBook.CreditN
        End Get
        Set(ByVal nData As Integer)
            m_uvSBook.CreditN = nData
        End Set
    End Property
    ''' <summary>
    ''' Puts focus on txt0 on every activation, not just the first.
    ''' </summary>
    Private Sub frmSingleBooking_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try
            txt0.Focus()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ClearEntryForm()
        Dim bBlank As Boolean
        Dim nCtr As Short
        Dim I As Short
        Try
            lblSequence.Text = ""
            ' With the "Don't Cancel" option (mnu1_1) ticked, the free-text fields keep their
            ' contents; otherwise they are emptied.
            bBlank = Not mnu1_1.Checked
            ' Fields 2, 3 and 6 are found by name inside grp0 and reset to zero, txt4 to zero with
            ' four decimals, and txt5 to zero. The other fields (0, 1, 7, 8, 9) are blanked only
            ' when bBlank is set.
            For nCtr = 0 To 9
                Select Case nCtr
                    Case 2, 3, 6
                        CType(Me.Controls.Item("grp0").Controls.Item("txt" & nCtr), TextBox).Text = Format$(0, "Standard")
                    Case 4
                        txt4.Text = Format$(0, "#,##0.0000")
                    Case 5
                        txt5.Text = Format$(0, "Standard")
                    Case Else

                        If bBlank Then
                            CType(Me.Controls.Item("grp0").Controls.Item("txt" & nCtr), TextBox).Text = ""
                        End If
                End Select
            Next
            lst4.Tag = ""
            lst5.Tag = ""
            txt8.ReadOnly = False : txt8.Enabled = True
            txt9.ReadOnly = False : txt9.Enabled = True
            ' This runs after the loop, so txt6, set to zero above, ends up empty and hidden along
            ' with txt7 and cboVAT.
            EnableVATFields(False)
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
    ''' <summary>
    ''' Hiding the VAT fields also clears txt6 and txt7. Showing them leaves their text as it is.
    ''' </summary>
    Private Sub EnableVATFields(ByVal bWhatMode As Boolean)

        Try

            txt6.Visible = bWhatMode
            txt7.Visible = bWhatMode
            cboVAT.Visible = bWhatMode

            If bWhatMode = False Then
                txt6.Text = ""
                txt7.Text = ""
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' FormClosing and FormClosed both call this, so each step here runs twice on a normal close.
    ''' </summary>
    Public Sub DisposeCloseForm()
        Try
            SetINIOptions()
            ' nFormNo picks the owner form, matching the box ticked in Load. 0 means
            ' frmBookingTemplates, and any other value means frmRecurringDetails.
            If nFormNo = 0 Then
                frmBookingTemplates.ChkSingleOpen.Checked = False
            Else
                frmRecurringDetails.ChkSingleOpen.Checked = False
            End If
            g_DataFunctions.SaveGridWidths1(Me.Name, 0, 16, Me.grd)
            frmVATSide.Close()

            m_sSide = ""
            m_dVATFC = 0
            ClearutSBook(m_uvSBook)
            bIgnoreKey = False
            ' MinValue marks the entry date as unset for the next opening.
            m_dtEntry = System.DateTime.MinValue
        Catch ex As Exception

        End Try
    End Sub
    Private Sub frmSingleBooking_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            DisposeCloseForm()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ClearutSBook(ByVal utWhat As utSBook)
        Try
            With utWhat
                .Debit = 0
                .Credit = 0
                .DebitFC = 0
                .CreditFC = 0
                .DebitVAT = 0
                .CreditVAT = 0
                .DebitN = 0
                .CreditN = 0
                .DebitDf = 0
                .CreditDf = 0
                .FCDf = 0
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Writes "Present" = "True" under "Recording Options1", then one key per pass. If mnu1_0 is
    ''' ticked and mnu1_1 is not, the keys become "Show Balance" = "True" and "Don't Cancel" =
    ''' "False".
    ''' </summary>
    Private Sub SetINIOptions()

        Dim I As Short
        Dim s0 As String
        Dim s1 As String = ""
        Dim s2 As String = ""
        Try
            s0 = "Recording Options1"
            Call profile.SaveProfileString(s0, "Present", "True", "")
            For I = 0 To 1
                Select Case I
                    Case 0
                        s1 = "Show Balance"
                    Case 1
                        s1 = "Don't Cancel"
                End Select
                Select Case I
                    Case 0
                        s2 = IIf(mnu1_0.Checked, "True", "False")
                    Case 1
                        s2 = IIf(mnu1_1.Checked, "True", "False")
                End Select
                Call profile.SaveProfileString(s0, s1, s2, "")
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmSingleBooking_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' nSColumn is set before SaveColumnSizeWidth runs. 16 matches the column count given
            ' to SaveGridWidths1.
            nSColumn = 16
            Call SaveColumnSizeWidth()
            DisposeCloseForm()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub frmSingleBooking_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape acts as a click on cmd0.
        If e.KeyCode = System.Windows.Forms.Keys.Escape Then
            Call cmd_Click(cmd0, Nothing)
        End If

    End Sub
    Private Sub frmSingleBooking_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim I As Short
        Try

            ShowMenuLabels()
            ShowTlbrLabels()
            If globalvars.g_bLngFileOK Then
                ShowLabelsGL(Me)
            End If



            ' Options are read before anything else, so the menu ticks are in place before the
            ' tables and data are shown.
            Call GetINIOptions()
            bShownAll = False
            bBlankRowPresent = True
            LoadTable(True, "")
            LoadStandardText()
            LoadVATCode()
            LoadcboTable0()
            LoadcboTable1()
            LoadListTable(4, 3)
            LoadListTable(5, 4)

            ' Only when cbo1 already holds text are both combo boxes reformatted and the exchange
            ' rate fetched.
            If CDbl(F.Length(Format$(cbo1.Text.ToString, "{0}"))) > 0 Then
                cbo1.Text = Format$(cbo1.Text.ToString, "{0}")
                cbo0.Text = Format$(cbo0.Text.ToString, "{0}")
                GetExchRate()
            End If
            ReadAccount()
            m_uvSBook.DebitVAT = 0
            m_uvSBook.CreditVAT = 0
            I = 7
            ' Clears Label17, Label18 and Label19, found by building their names.
            For I = 7 To 9
                CType(Me.Controls.Item("Label1" & I), Label).Text = ""
            Next
            ShowData()
            If nFormNo = 0 Then
                frmBookingTemplates.ChkSingleOpen.Checked = True
            Else
                frmRecurringDetails.ChkSingleOpen.Checked = True
            End If
            btn0.ToolTipText = F.StripULine(mnu0_0.Text)
            btn1.ToolTipText = F.StripULine(mnu0_1.Text)
            txt8.Visible = globalvars.g_bCCCOFlag
            txt9.Visible = globalvars.g_bCCCOFlag
        Catch ex As Exception
            ' Any failure while loading shows the message and closes the form, which still runs
            ' the closing handlers.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            Me.Close()
        End Try
    End Sub

End Class
