' Keeps running debit, credit, VAT and foreign-currency totals for a single-booking entry grid and
' handles the form's command buttons. CalcTotalLabel adjusts the shared m_uvSBook accumulator,
' either from the entry text boxes or, in change mode, from the selected grid row. It then writes
' the formatted totals and differences to labels. Adding a line runs the exchange-rate update,
' CalcForCurr and ValidateData, then GridAddData, which adds the line to the totals before
' GridAddText writes the row and the entry form is cleared. DelData subtracts the selected row's
' values before it removes the row, and bBusy keeps a second button click from running while one
' is in progress.
Option Compare Text
Option Strict Off
Option Explicit On

Partial Public Class frmSingleBookingTemp
    Inherits System.Windows.Forms.Form

#Region "Variables"


#End Region

    ''' <summary>
    ''' nMode chooses the adjustment; only mode 3 uses dAmtDebit and dAmtCredit, and the other modes
    ''' take amounts from the controls or the grid. Example for mode 1 with VAT charged on side "S":
    ''' txt2 = 100 and txt6 = 19 give dAmountBase = 119, so Debit grows by 119 and DebitN by 1.
    ''' </summary>
    Private Sub CalcTotalLabel(ByVal nMode As Integer, ByVal dAmtDebit As Double, ByVal dAmtCredit As Double)
        'calulate/recalculate the totals
        'Parameters: 0-delete a transaction
        '            1-add a transaction
        '            2-change a transaction
        '            3-add a total transaction by the using the function
        Dim bVATCharge As Boolean
        Dim dAmtCredits, dAmtDebits, dAmountBase As Double
        Dim sCurrent As String = String.Empty
        Dim dNetAmt As Double
        Dim ex As Exception
        Try
            ' With Option Compare Text, the Tag matches the text of Format(True) regardless of
            ' case; any nonzero numeric Tag also counts as charged.
            bVATCharge = CBool(lblVAT1.Tag = Format(True) Or Val(lblVAT1.Tag) <> 0)
            ' txt2, txt3, txt5 and txt6 feed the base, credit, net and VAT-like amounts. The mode
            ' branches below adjust these values before they post.
            dAmountBase = g_DataFunctions.GetValue(txt2.Text, False)
            dAmtCredits = g_DataFunctions.GetValue(txt3.Text, False)
            dNetAmt = g_DataFunctions.GetValue(txt5.Text, False)
            dAmtDebits = g_DataFunctions.GetValue(txt6.Text, False)
            ' When VAT is charged, the txt6 amount is folded into the side's own amount. When it
            ' is not charged, the mode branches post it separately to DebitVAT or CreditVAT and
            ' add it to Debit or Credit.
            If bVATFlag And bVATCharge Then
                If m_sSide = "S" Then 'Debit
                    dAmountBase += dAmtDebits
                ElseIf m_sSide = "H" Then 'Credit
                    dAmtCredits += dAmtDebits
                End If
            End If
            ' The foreign-currency VAT is added to the net amount only when txt6 holds a nonzero
            ' amount. Otherwise m_dVATFC is reset to 0, so a value left from an earlier line does
            ' not carry into the FC totals.
            If dAmtDebits <> 0 Then
                If bVATFlag Then
                    If Not bVATCharge Then
                        dNetAmt += m_dVATFC   'add VAT Amount
                    Else
                        ' Len returns a number used here as a Boolean, so any non-empty side code
                        ' passes.
                        If Len(m_sSide) Then
                            dNetAmt += m_dVATFC   'add VAT Amount
                        End If
                    End If
                End If
            Else
                m_dVATFC = 0 'when VAT amount=0
            End If

            Select Case nMode
                Case 0      'delete
                    ' Delete posts to the debit side when the base is nonzero or the side is "S".
                    ' Every other row is subtracted from the credit side without a further check.
                    If dAmountBase <> 0 Or m_sSide = "S" Then
                        m_uvSBook.Debit = m_uvSBook.Debit - dAmountBase
                        m_uvSBook.DebitFC = m_uvSBook.DebitFC - dNetAmt
                        m_uvSBook.DebitN = m_uvSBook.DebitN - 1
                        If bVATFlag And Not bVATCharge Then
                            m_uvSBook.DebitVAT = m_uvSBook.DebitVAT - dAmtDebits
                            m_uvSBook.Debit = m_uvSBook.Debit - dAmtDebits
                        End If
                    Else
                        m_uvSBook.Credit = m_uvSBook.Credit - dAmtCredits
                        m_uvSBook.CreditFC = m_uvSBook.CreditFC - dNetAmt
                        m_uvSBook.CreditN = m_uvSBook.CreditN - 1
                        If bVATFlag And Not bVATCharge Then
                            m_uvSBook.CreditVAT = m_uvSBook.CreditVAT - dAmtDebits
                            m_uvSBook.Credit = m_uvSBook.Credit - dAmtDebits
                        End If
                    End If
                Case 1      'insert, set new amount
                    ' Insert changes nothing when both base and credit are zero and the side is
                    ' neither "S" nor "H".
                    If dAmountBase <> 0 Or m_sSide = "S" Then
                        m_uvSBook.Debit = m_uvSBook.Debit + dAmountBase
                        m_uvSBook.DebitFC = m_uvSBook.DebitFC + dNetAmt
                        m_uvSBook.DebitN = m_uvSBook.DebitN + 1
                        If bVATFlag And Not bVATCharge Then
                            m_uvSBook.DebitVAT = m_uvSBook.DebitVAT + dAmtDebits
                            m_uvSBook.Debit = m_uvSBook.Debit + dAmtDebits
                        End If
                    ElseIf dAmtCredits <> 0 Or m_sSide = "H" Then
                        m_uvSBook.Credit = m_uvSBook.Credit + dAmtCredits
                        m_uvSBook.CreditFC = m_uvSBook.CreditFC + dNetAmt
                        m_uvSBook.CreditN = m_uvSBook.CreditN + 1
                        If bVATFlag And Not bVATCharge Then
                            m_uvSBook.CreditVAT = m_uvSBook.CreditVAT + dAmtDebits
                            m_uvSBook.Credit = m_uvSBook.Credit + dAmtDebits
                        End If
                    Else
                        'do nothing!!
                    End If
                Case 2      'change, get old/new values
                    ' Change mode ignores the text boxes and rereads the selected row: cell 13
                    ' holds the side, 2 the base, 3 the credit, 4 the currency, 6 the net, 14 the
                    ' FC VAT and 8 the VAT amount. The net amount is parsed with the row's own
                    ' currency, and the other cells with the company currency.
                    m_sSide = Trim(grd.SelectedCells(13).Value.ToString)
                    dAmountBase = g_DataFunctionsDB.GetValue3(grd.SelectedCells(2).Value.ToString, globalvars.g_sCompanyCurrency)
                    dAmtCredits = g_DataFunctionsDB.GetValue3(grd.SelectedCells(3).Value.ToString, globalvars.g_sCompanyCurrency)
                    sCurrent = grd.SelectedCells(4).Value.ToString
                    dNetAmt = g_DataFunctionsDB.GetValue3(grd.SelectedCells(6).Value.ToString, sCurrent)
                    m_dVATFC = g_DataFunctionsDB.GetValue3(grd.SelectedCells(14).Value.ToString, globalvars.g_sCompanyCurrency)
                    If bVATFlag Then
                        If Not bVATCharge Then
                            dNetAmt += m_dVATFC   'add VAT Amount
                        Else
                            If Len(m_sSide) Then
                                dNetAmt += m_dVATFC   'add VAT Amount
                            End If
                        End If
                    End If
                    dAmtDebits = g_DataFunctionsDB.GetValue3(grd.SelectedCells(8).Value.ToString, globalvars.g_sCompanyCurrency)
                    If bVATFlag And bVATCharge Then
                        If m_sSide = "S" Then 'Debit
                            dAmountBase += dAmtDebits
                        ElseIf m_sSide = "H" Then 'Credit
                            dAmtCredits += dAmtDebits
                        End If
                    End If

                    ' Unlike delete, the side is chosen from the base amount alone. This mode only
                    ' subtracts the old row's contribution, so any new values must be added by a
                    ' separate call.
                    If dAmountBase <> 0 Then
                        m_uvSBook.Debit = m_uvSBook.Debit - dAmountBase
                        m_uvSBook.DebitFC = m_uvSBook.DebitFC - dNetAmt
                        m_uvSBook.DebitN = m_uvSBook.DebitN - 1
                        If bVATFlag And Not bVATCharge Then
                            m_uvSBook.DebitVAT = m_uvSBook.DebitVAT - dAmtDebits
                            m_uvSBook.Debit = m_uvSBook.Debit - dAmtDebits
                        End If
                    Else
                        m_uvSBook.Credit = m_uvSBook.Credit - dAmtCredits
                        m_uvSBook.CreditFC = m_uvSBook.CreditFC - dNetAmt
                        m_uvSBook.CreditN = m_uvSBook.CreditN - 1
                        If bVATFlag And Not bVATCharge Then
                            m_uvSBook.CreditVAT = m_uvSBook.CreditVAT - dAmtDebits
                            m_uvSBook.Credit = m_uvSBook.Credit - dAmtDebits
                        End If
                    End If
                Case 3
                    ' Mode 3 changes only local totals and counts; it never touches the FC or VAT
                    ' totals.
                    If dAmtDebit <> 0 Then
                        m_uvSBook.Debit = m_uvSBook.Debit + dAmtDebit
                        m_uvSBook.DebitN = m_uvSBook.DebitN + 1
                    Else
                        m_uvSBook.Credit = m_uvSBook.Credit + dAmtCredit
                        m_uvSBook.CreditN = m_uvSBook.CreditN + 1
                    End If
            End Select
            'show
            Label10.Text = g_DataFunctionsDB.ReturnFormattedNum4(m_uvSBook.Debit, globalvars.g_sCompanyCurrency)
            Label11.Text = g_DataFunctionsDB.ReturnFormattedNum4(m_uvSBook.Credit, globalvars.g_sCompanyCurrency)
            Label18.Text = g_DataFunctionsDB.ReturnFormattedNum4(m_uvSBook.DebitVAT, globalvars.g_sCompanyCurrency)
            Label19.Text = g_DataFunctionsDB.ReturnFormattedNum4(m_uvSBook.CreditVAT, globalvars.g_sCompanyCurrency)
            ' The two differences always have opposite signs. For example, Debit 150 and Credit
            ' 100 give DebitDf = -50 and CreditDf = 50.
            m_uvSBook.DebitDf = Val(m_uvSBook.Credit) - Val(m_uvSBook.Debit)
            m_uvSBook.CreditDf = Val(m_uvSBook.Debit) - Val(m_uvSBook.Credit)
            ' A nonzero DebitDf acts as True. When the totals balance, the else branch runs with
            ' CreditDf also 0, so both labels show zero.
            If m_uvSBook.DebitDf Then
                Label12.Text = g_DataFunctionsDB.ReturnFormattedNum4(m_uvSBook.DebitDf, globalvars.g_sCompanyCurrency)
                Label13.Text = g_DataFunctionsDB.ReturnFormattedNum4(0, globalvars.g_sCompanyCurrency)
            Else
                Label13.Text = g_DataFunctionsDB.ReturnFormattedNum4(m_uvSBook.CreditDf, globalvars.g_sCompanyCurrency)
                Label12.Text = g_DataFunctionsDB.ReturnFormattedNum4(0, globalvars.g_sCompanyCurrency)
            End If
            'FC section
            If bAcctAllowFC1 And (F.Length(cbo1.Text) > 0 Or F.Length(sCurrent) <> 0) Then
                m_uvSBook.DebitFC = g_DataFunctionsDB.ReturnRoundedNum(m_uvSBook.DebitFC, globalvars.g_sCompanyCurrency)
                m_uvSBook.CreditFC = g_DataFunctionsDB.ReturnRoundedNum(m_uvSBook.CreditFC, globalvars.g_sCompanyCurrency)
                m_uvSBook.FCDf = m_uvSBook.DebitFC - m_uvSBook.CreditFC
                Label16.Text = g_DataFunctionsDB.ReturnFormattedNum4(m_uvSBook.FCDf, cbo1.Text)    'FC difference for selected account
                If F.Length(cbo1.Text) > 0 Then CheckFCCode()
            End If
        Catch ex
        End Try
    End Sub
    ''' <summary>
    ''' Looks up the combo text in the Currencies table. If nothing matches, it warns, resets the
    ''' combo to its first item and refocuses it. If a match is found, the code is shown in Label17.
    ''' </summary>
    Private Sub CheckFCCode()
        Dim dvTemp As DataView = Nothing
        Try
            Dim bRet As Boolean
            Dim sFCCode As String
            'find FC code with the text in combo box
            'set find code
            sFCCode = cbo1.Text
            bRet = FindADORecord(0, 0, dvTemp, "Currencies", "Currency", "::" & sFCCode, "", False)
            If dvTemp.Count = 0 Then
                Beep()
                MsgBox(g_Messages.ShowMessage(360), MsgBoxStyle.Exclamation, "")
                cbo1.SelectedIndex = 0
                cbo1.Focus()
            Else
                Label17.Text = cbo1.Text    'currency code
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The button index is parsed from the sender's name. Every exit path, including the early
    ''' return in case 0 and the Catch, must reset bBusy and the cursor, or later clicks are
    ''' ignored.
    ''' </summary>
    Private Sub cmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd1.Click, cmd0.Click, cmd2.Click
        Dim nIndex As Short
        Dim sRole As String
        Dim i As Short
        Try
            If bBusy Then Exit Sub
            bBusy = True
            Cursor = Cursors.WaitCursor
            nIndex = F.GVal(CStr(sender.name))
            Select Case nIndex
                Case 0
                    ' The cancel path asks for confirmation, clears this form, then resets the
                    ' parent form: frmBookingTemplates when nFormNo is 0, otherwise
                    ' frmRecurringDetails.
                    If MsgBox(g_Messages.ShowMessage(381), MsgBoxStyle.Question + MsgBoxStyle.YesNo, "") = MsgBoxResult.No Then
                        Cursor = Cursors.Default
                        bBusy = False
                        Exit Sub
                    End If
                    ClearEntryForm()
                    If nFormNo = 0 Then

                        ' When the parent is editing a split, only its panel and cmd6 are
                        ' disabled. Otherwise the parent's single-booking state is cleared and the
                        ' FC flag is reset.
                        If frmBookingTemplates.chkEditSplit.Checked = True Then
                            frmBookingTemplates.pnl.Enabled = False
                            frmBookingTemplates.cmd6.Enabled = False
                        Else
                            frmBookingTemplates.ChkSingleBooking.Checked = False
                            frmBookingTemplates.ChkClearEntryForm.Checked = True
                            frmBookingTemplates.ClearEntryForm()
                            globalVarsGL.bFCFlag = False
                        End If

                    Else

                        If frmRecurringDetails.chkEditSplit.Checked = True Then
                            frmRecurringDetails.pnl.Enabled = False
                            frmRecurringDetails.cmd6.Enabled = False
                        Else
                            frmRecurringDetails.ChkSingleBooking.Checked = False
                            frmRecurringDetails.ChkClearEntryForm.Checked = True
                            frmRecurringDetails.ClearEntryForm()
                            globalVarsGL.bFCFlag = False
                        End If
                    End If

                    Cursor = Cursors.Default

                    ' With a recurring parent and at most two grid rows, the parent's cmd6 to
                    ' cmd9, pnl1 and grid are disabled. Controls.Item needs these names in the
                    ' parent's top-level Controls collection.
                    If nFormNo <> 0 And grd.RowCount <= 2 Then
                        For i = 6 To 9
                            frmRecurringDetails.Controls.Item("cmd" & i).Enabled = False
                        Next
                        frmRecurringDetails.pnl1.Enabled = False
                        frmRecurringDetails.grd.Enabled = False
                    End If

                    Me.Close()


                Case 1
                    sRole = "7.11.01.000"
                    ' Saving requires the same access role as the other paths. The form closes and
                    ' the parent's panel is disabled only after ValidateBalance succeeds.
                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sRole, 0, 0) = True Then
                        'check validate fields
                        If ValidateBalance() Then
                            CloseForm()
                            If nFormNo = 0 Then
                                frmBookingTemplates.pnl.Enabled = False
                            Else
                                frmRecurringDetails.pnl.Enabled = False
                            End If
                        End If
                    End If
                Case 2
                    sRole = "7.11.01.000"
                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sRole, 0, 0) = True Then
                        If cbo1.Visible And Not (F.Length(cbo1.Text) > 0) And cbo1.Enabled Then
                        End If
                        '-------- insert new FC account----------------
                        'OK, so need to update ex. rate	
                        'check if new account OR if edit then FC acct has changed

                        If globalVarsGL.bFCFlag And cbo1.Text <> sAcctFCCode1 Then
                            ' bUpdate is true during GetExchRate only when sRate is not "Edit",
                            ' and it is cleared right after. This runs only when the FC flag is
                            ' set and the combo currency differs from sAcctFCCode1.
                            If sRate = "Edit" Then
                                bUpdate = False
                            Else
                                bUpdate = True
                            End If
                            GetExchRate()
                            bUpdate = False
                        End If

                        ' CalcForCurr runs before validation and before GridAddData reads the
                        ' entry text boxes.
                        CalcForCurr(0)
                        If ValidateData() Then
                            GridAddData()
                            bUpdate = False
                            sAcctNum1 = "" ' fails on same acct number after account change
                            sAcctNum2 = ""
                            txt0.Focus()
                        End If
                    End If
                Case 3
                    sRole = "7.11.01.000"
                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sRole, 0, 0) = True Then
                        ' When a blank row is present, DelData closes the form through
                        ' DelAllRecords, so focus is set only otherwise.
                        DelData()
                        If bBlankRowPresent = False Then txt0.Focus()
                    End If
            End Select
            Cursor = Cursors.Default
            bBusy = False
        Catch ex As Exception
            Cursor = Cursors.Default
            bBusy = False
        End Try
    End Sub

    ''' <summary>
    ''' Deletion is refused while bUpdate is set or when the grid has a single row. Otherwise the
    ''' user must confirm with OK before anything changes.
    ''' </summary>
    Private Sub DelData()
        Dim dRowNum As Long
        Dim lSocNum As Long
        Dim Ans As Object
        Dim sVoucher As String
        Dim ex As Exception
        Dim utError As modGLDeclares.ErrorStruct
        Dim bVat As Integer
        Try

            'make sure record in update

            If bUpdate Then Beep() : Exit Sub

            If CheckIfDIV() Then
                'blank row only - cannot delete!!
                Beep()
                Exit Sub
            End If

            '** coding added in 6.0.0.0 25/11/2003 **
            Beep()
            Ans = MsgBox(g_Messages.ShowMessage(352), MsgBoxStyle.OkCancel, "")
            If Not (Ans = MsgBoxResult.Ok) Then Exit Sub
            'get social not
            lSocNum = F.GVal(lblTNr.Text)
            dRowNum = F.GVal(grd.SelectedCells(15).Value.ToString)
            sVoucher = frmRecording.Controls.Item("lblVoucher").Text

            ' A non-empty cell 7 sets bVATFlag so that change mode includes the row's VAT amounts
            ' when it subtracts them.
            If F.Length(grd.SelectedCells(7).Value.ToString) > 0 Then
                bVat = CheckAccountVAT2(grd.SelectedCells(7).Value.ToString, 5, m_dtEntry)
                bVATFlag = True
            End If
            'calculate difference for tempFCTable
            CalcTotalLabel(2, 0, 0)
            'get debit amount-credit amount=diff  
            If grd.RowCount > 1 Then
                ' The row is removed only after change mode has subtracted its values, because
                ' that mode reads the selected cells.
                grd.Rows.RemoveAt(grd.CurrentRow.Index)
            Else
                ClearGrid()
            End If

            If bBlankRowPresent Then
                ' clear start mainform
                DelAllRecords()
            End If
            ' Format with "Standard" yields a two-decimal string that Option Strict Off converts
            ' back on assignment. The first button is enabled only when both differences are zero.
            m_uvSBook.DebitDf = Format(m_uvSBook.DebitDf, "Standard")
            m_uvSBook.CreditDf = Format(m_uvSBook.CreditDf, "Standard")
            cmd1.Enabled = CBool(m_uvSBook.DebitDf = 0 And m_uvSBook.CreditDf = 0)
        Catch ex
            ' The error code and text go to ShowErrors. Any answer other than OK adds message 342.
            utError.nErrorCode = Err.Number
            utError.sErrorMess = Err.Description
            Select Case ShowErrors(utError)
                Case MsgBoxResult.Ok
                Case Else
                    MsgBox(g_Messages.ShowMessage(342), MsgBoxStyle.Exclamation, "")
                    Exit Sub
            End Select
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Closes this form and signals frmRecording through its two checkboxes that the single booking
    ''' was fully deleted.
    ''' </summary>
    Private Sub DelAllRecords()

        Try
            CloseForm()
            frmRecording.ChkSingleBooking.Checked = False
            frmRecording.chkSingleAllDel.Checked = True
        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Only the row count is tested; the row's contents are not examined. If an exception occurs,
    ''' the function returns its default of False.
    ''' </summary>
    Private Function CheckIfDIV() As Boolean
        ' determines if there is only 1 record in grid and is blank
        Try
            If grd.RowCount = 1 Then
                CheckIfDIV = True
            Else
                CheckIfDIV = False
            End If

        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' The line's amounts are added to the totals before the row is written, while the entry text
    ''' boxes still hold them.
    ''' </summary>
    Private Sub GridAddData()
        Dim sAcctNum As String
        Dim ex As Exception
        Try
            CalcTotalLabel(1, 0, 0)
            ' The differences are reformatted only when both are nonzero. Because they always have
            ' opposite signs, this happens whenever the books are unbalanced.
            If m_uvSBook.DebitDf <> 0 And m_uvSBook.CreditDf <> 0 Then
                m_uvSBook.DebitDf = CStr(Format(m_uvSBook.DebitDf, "Standard"))
                m_uvSBook.CreditDf = CStr(Format(m_uvSBook.CreditDf, "Standard"))
            End If
            ' The first button needs the local and FC differences all at zero. A balanced local
            ' total with unequal FC totals triggers a warning but does not block the line.
            cmd1.Enabled = CBool(m_uvSBook.DebitDf = 0 And m_uvSBook.CreditDf = 0 And m_uvSBook.FCDf = 0)
            If m_uvSBook.Debit = m_uvSBook.Credit And m_uvSBook.DebitFC <> m_uvSBook.CreditFC Then
                Beep()
                MsgBox(g_Messages.ShowMessage(363), MsgBoxStyle.Exclamation, "")
            End If

            ' An empty currency combo switches FC off for the account and reformats the form.
            ' Otherwise the chosen code is stored for the change test in cmd_Click.
            If F.Length(cbo1.Text) = 0 Then
                If bAcctAllowFC1 Then
                    bAcctAllowFC1 = False
                    FormatForCurr()
                End If
            Else
                sAcctFCCode1 = Trim(cbo1.Text)
            End If

            ' lblAmounts holds the debit amount, or the credit amount when the debit is zero.
            If g_DataFunctions.GetValue(txt2.Text, False) = 0 Then
                lblAmounts.Text = g_DataFunctions.GetValue(txt3.Text, False)
            Else
                lblAmounts.Text = g_DataFunctions.GetValue(txt2.Text, False)
            End If

            lblAmounts.Tag = 0
            sAcctNum = Trim(txt7.Text)
            ' Whether VAT applies is recomputed from txt6's visibility, and it selects GridAddText
            ' mode 3 or 1.
            bVATFlag = CBool(txt6.Visible)
            If bVATFlag Then
                GridAddText(3)
            Else
                GridAddText(1)
            End If

            ' The entry form is cleared only after GridAddText has read txt0, txt2 and txt3.
            ClearEntryForm()

            cbo0.Enabled = False

        Catch ex
        End Try
    End Sub

    ''' <summary>
    ''' A nonzero txt2 value acts as True and is taken as the debit; otherwise the credit comes from
    ''' txt3. For example, txt2 = 0 and txt3 = 50 give the pair (0, 50). Mode 1 advances lKey before
    ''' adding the line, mode 3 does not, and any other mode writes nothing.
    ''' </summary>
    Private Sub GridAddText(ByVal nWhatMode As Short)
        Dim dAmtCredits, dAmtDebits As Double
        Dim sText As String
        Dim ex As Exception
        Try
            If g_DataFunctions.GetValue(txt2.Text, False) Then
                dAmtDebits = g_DataFunctions.GetValue(txt2.Text, False)
                dAmtCredits = 0
            Else
                dAmtDebits = 0
                dAmtCredits = g_DataFunctions.GetValue(txt3.Text, False)
            End If
            Select Case nWhatMode
                Case 1 'already added row :update
                    sText = Trim(txt0.Text)
                    lKey += 1
                    GridAddLine(dAmtDebits, dAmtCredits, sText)
                Case 3   'after vat
                    sText = Trim(txt0.Text)
                    GridAddLine(dAmtDebits, dAmtCredits, sText)

            End Select
        Catch ex
        End Try
    End Sub

End Class
