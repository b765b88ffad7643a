' Handles the entry side of a single booking: lines are edited, added or deleted in the grid while
' CalcTotalLabel keeps running debit, credit, VAT and foreign-currency totals in m_uvSBook.
' cmd_Click dispatches the buttons; Add runs CalcForCurr and ValidateData, then GridAddData, which
' books the entry into the totals (mode 1) and writes it to the grid through GridAddText.
' EditSingleRecording copies the selected row back into the entry fields, subtracts it (mode 0)
' and removes it, so adding it again restores the totals. Delete goes through DelData, which
' subtracts the selected row (mode 2) before removing it. Shared flags include bUpdate, bVATFlag,
' m_sSide, m_dVATFC and bBusy; bUpdate, set while a line is out for editing, makes DelData refuse
' until that line is added back.
Option Compare Text

Imports inntact
Imports inntact.modGLDeclares
Imports inntact.modGLFunctions
Imports inntact.modSFunctions
Imports inntact.modDeclares
Imports inntact.inndbManagement

Partial Public Class frmSingleBooking
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reverses a grid row into the entry fields. Column layout used here: 0 date, 1 description, 2
    ''' debit, 3 credit, 4 currency, 5 to txt4, 6 foreign amount, 7 VAT code, 8 VAT amount, 12 VAT
    ''' rate, 13 side, 14 VAT foreign amount, 15 sequence.
    ''' </summary>
    Private Sub EditSingleRecording()
        Try
            Dim dVatAmtMismatch As Short
            Dim nVatCode As Double
            Dim nJournalSeq As Integer
            Dim lTransNr As Integer
            Dim sVoucher As String
            ' Cleared first so a side or VAT foreign amount from an earlier line cannot leak into
            ' CalcTotalLabel; both are reloaded from columns 13 and 14 before the call below.
            m_sSide = ""
            m_dVATFC = 0
            sVoucher = frmRecording.Controls("lblVoucher").Text
            nWhatRow = CShort(grd.CurrentRow.Index)
            ' Marks the line as out for editing; DelData beeps and refuses while this is set, and
            ' the Add path sets it back to False once the line is re-added.
            bUpdate = True
            lTransNr = F.GVal(lblTNr.Text)
            nJournalSeq = F.GVal(grd.SelectedCells.Item(15).Value.ToString)

            'Reverse operation from gridaddline
            txt0.Text = Trim(grd.SelectedCells.Item(0).Value.ToString) 'Date
            txt1.Text = Trim(grd.SelectedCells.Item(1).Value.ToString) 'Description
            ' Only one of txt2 and txt3 is filled: a nonzero debit goes to txt2, otherwise the
            ' credit goes to txt3, matching CalcTotalLabel, which books a line on one side.
            If g_DataFunctionsDB.GetValue3(grd.SelectedCells.Item(2).Value.ToString, globalvars.g_sCompanyCurrency) <> 0 Then
                txt2.Text = Format(g_DataFunctionsDB.GetValue3(grd.SelectedCells.Item(2).Value.ToString, globalvars.g_sCompanyCurrency), "Standard")
            Else
                txt3.Text = Format(g_DataFunctionsDB.GetValue3(grd.SelectedCells.Item(3).Value.ToString, globalvars.g_sCompanyCurrency), "Standard")

            End If

            ' A non-empty VAT code column marks a VAT line; bVATFlag makes CalcTotalLabel include
            ' the VAT amount when the line is subtracted below.
            If F.Length(grd.SelectedCells.Item(7).Value.ToString) > 0 Then
                'VAT amount present
                EnableVATFields(True)
                mnu1_0.Checked = True
                bVATFlag = True
                txt7.Text = Trim(grd.SelectedCells.Item(7).Value.ToString)
                dVatAmtMismatch = CShort(CheckAccountVAT2(txt7.Text, 1, m_dtEntry))
                ' Column 12 holds the rate as a fraction; scaled by 100 and formatted "0.0#" it is
                ' matched against the first two combo items only, e.g. 0.077 gives "7.7" and 0.08
                ' gives "8.0". With no match the selection stays at -1.
                nVatCode = g_DataFunctions.GetValue(grd.SelectedCells.Item(12).Value.ToString, False)

                lblVAT3.Tag = nVatCode
                If cboVAT.Items.Count > 1 Then
                    cboVAT.SelectedIndex = -1
                    If cboVAT.Items(0) = Format(nVatCode * 100, "0.0#") Then
                        cboVAT.SelectedIndex = 0
                    Else
                        If cboVAT.Items(1) = Format(nVatCode * 100, "0.0#") Then
                            cboVAT.SelectedIndex = 1
                        End If
                    End If
                End If
                txt6.Text = Format(g_DataFunctionsDB.GetValue3(grd.SelectedCells.Item(8).Value.ToString, globalvars.g_sCompanyCurrency), "Standard")
            Else
                bVATFlag = False
            End If
            cbo1.Text = Format(grd.SelectedCells(4).Value.ToString, "{0}")
            ' Remembering the row's currency lets the Add path skip fetching an exchange rate
            ' unless the user changes the currency.
            sAcctFCCode1 = cbo1.Text
            ' A blank column 5 stays blank; otherwise it is shown with four decimals and no digit
            ' grouping, e.g. 1.5 becomes "1.5000".
            If grd.SelectedCells.Item(5).Value <> "" Then
                txt4.Text = FormatNumber(grd.SelectedCells.Item(5).Value, 4, , , False)
            Else
                txt4.Text = grd.SelectedCells.Item(5).Value
            End If
            txt5.Text = Format(g_DataFunctionsDB.GetValue3(grd.SelectedCells.Item(6).Value.ToString, cbo1.Text), "Standard")
            txt8.Text = Format(grd.SelectedCells.Item(9).Value.ToString, "{0}")
            txt9.Text = Format(grd.SelectedCells.Item(10).Value.ToString, "{0}")

            m_sSide = Trim(grd.SelectedCells.Item(13).Value.ToString)
            m_dVATFC = g_DataFunctionsDB.GetValue3(grd.SelectedCells.Item(14).Value.ToString, globalvars.g_sCompanyCurrency)
            lblSequence.Text = grd.SelectedCells.Item(15).Value.ToString
            ' Mode 0 subtracts the line now held in the entry fields, so it must run after the
            ' fields, m_sSide and m_dVATFC are loaded.
            CalcTotalLabel(0, 0, 0)
            cbo0.Enabled = False
            If grd.RowCount >= nWhatRow + 1 Then
                grd.Rows.Item(grd.CurrentRow.Index).Selected = True
                grd.SelectedCells.Item(1).Selected = True

            ElseIf grd.RowCount <= nWhatRow + 1 Then
                grd.Rows.Item((grd.CurrentRow.Index) - 1).Selected = True
                grd.SelectedCells.Item(1).Selected = True
            End If
            If grd.RowCount > 0 Then
                ' Removes the row at the index captured earlier; re-adding the line later appends
                ' a new row through GridAddData.
                grd.Rows.RemoveAt(nWhatRow)
            Else
                ClearGrid()
            End If

            ' Close stays disabled while the edited line is out of the grid and the totals are
            ' short by its amount.
            cmd1.Enabled = False
            bUpdateVAT = False
            chkVATCalc.Checked = False
            CheckCCCO(False)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' nMode 0 subtracts the entry fields from m_uvSBook, 1 adds them, 2 subtracts the selected
    ''' grid row, and 3 adds the given amounts without VAT or foreign currency; every mode then
    ''' refreshes the total, VAT and difference labels.
    ''' </summary>
    Private Sub CalcTotalLabel(ByVal nMode As Integer, ByVal dAmtDebit As Double, ByVal dAmtCredit As Double)
        Dim bVATIncl As Boolean
        Dim dCredit As Double
        Dim dDebit As Double
        Dim dFC As Double
        Dim dVAT As Double
        Dim sCurr As String = String.Empty
        Try
            ' VAT counts as included when lblVAT1.Tag holds the text of True or any nonzero
            ' number.
            bVATIncl = CBool(lblVAT1.Tag = Format(True, "") Or Val(lblVAT1.Tag) <> 0)
            dDebit = g_DataFunctions.GetValue(txt2.Text, False)
            dCredit = g_DataFunctions.GetValue(txt3.Text, False)
            dFC = g_DataFunctions.GetValue(txt5.Text, False)
            dVAT = g_DataFunctions.GetValue(txt6.Text, False)

            ' Included VAT is folded into the line amount on the side m_sSide names: "S" for
            ' debit, "H" for credit. Example: debit 100, VAT 8, side "S" gives dDebit 108.
            If bVATFlag And bVATIncl Then
                If m_sSide = "S" Then
                    dDebit += dVAT
                ElseIf m_sSide = "H" Then
                    dCredit += dVAT
                End If
            End If

            ' The VAT foreign amount joins the foreign total only for VAT lines, and in the
            ' included case only when a side is set; a zero VAT amount resets m_dVATFC.
            If dVAT <> 0 Then
                If bVATFlag Then
                    If Not bVATIncl Then
                        dFC += m_dVATFC
                    ElseIf Len(m_sSide) <> 0 Then
                        dFC += m_dVATFC
                    End If
                End If
            Else
                m_dVATFC = 0
            End If

            Select Case nMode
                Case 0 'Remove the line being edited
                    ' A line goes to the debit side when it has a debit amount or side "S"; in
                    ' this subtract mode everything else is taken from the credit side, even a
                    ' zero credit.
                    If dDebit <> 0 Or m_sSide = "S" Then
                        m_uvSBook.Debit = m_uvSBook.Debit - dDebit
                        m_uvSBook.DebitFC = m_uvSBook.DebitFC - dFC
                        m_uvSBook.DebitN = m_uvSBook.DebitN - 1
                        ' Excluded VAT is kept separately and also counted in the side total.
                        ' Example: debit 100, VAT 8 lowers Debit by 108 and DebitVAT by 8.
                        If bVATFlag And Not bVATIncl Then
                            m_uvSBook.DebitVAT = m_uvSBook.DebitVAT - dVAT
                            m_uvSBook.Debit = m_uvSBook.Debit - dVAT
                        End If
                    Else
                        m_uvSBook.Credit = m_uvSBook.Credit - dCredit
                        m_uvSBook.CreditFC = m_uvSBook.CreditFC - dFC
                        m_uvSBook.CreditN = m_uvSBook.CreditN - 1
                        If bVATFlag And Not bVATIncl Then
                            m_uvSBook.CreditVAT = m_uvSBook.CreditVAT - dVAT
                            m_uvSBook.Credit = m_uvSBook.Credit - dVAT
                        End If
                    End If
                Case 1 'Add the entered line
                    If dDebit <> 0 Or m_sSide = "S" Then
                        m_uvSBook.Debit = m_uvSBook.Debit + dDebit
                        m_uvSBook.DebitFC = m_uvSBook.DebitFC + dFC
                        m_uvSBook.DebitN = m_uvSBook.DebitN + 1
                        If bVATFlag And Not bVATIncl Then
                            m_uvSBook.DebitVAT = m_uvSBook.DebitVAT + dVAT
                            m_uvSBook.Debit = m_uvSBook.Debit + dVAT
                        End If
                    Else
                        ' Unlike mode 0, a line with no debit, no credit and no side is not
                        ' counted at all when added.
                        If dCredit <> 0 Or m_sSide = "H" Then
                            m_uvSBook.Credit = m_uvSBook.Credit + dCredit
                            m_uvSBook.CreditFC = m_uvSBook.CreditFC + dFC
                            m_uvSBook.CreditN = m_uvSBook.CreditN + 1
                            If bVATFlag And Not bVATIncl Then
                                m_uvSBook.CreditVAT = m_uvSBook.CreditVAT + dVAT
                                m_uvSBook.Credit = m_uvSBook.Credit + dVAT
                            End If
                        Else
                        End If
                    End If
                Case 2 'Remove the selected grid line
                    ' Mode 2 reads its amounts from the selected row rather than the entry fields,
                    ' converting the foreign amount with the row's own currency from column 4.
                    ' bVATFlag and bVATIncl still come from form state, so DelData sets bVATFlag
                    ' first for rows with a VAT code.
                    m_sSide = Trim(grd.SelectedCells.Item(13).Value.ToString)
                    dDebit = g_DataFunctionsDB.GetValue3(grd.SelectedCells.Item(2).Value.ToString, globalvars.g_sCompanyCurrency)
                    dCredit = g_DataFunctionsDB.GetValue3(grd.SelectedCells.Item(3).Value.ToString, globalvars.g_sCompanyCurrency)
                    sCurr = grd.SelectedCells.Item(4).Value.ToString
                    dFC = g_DataFunctionsDB.GetValue3(grd.SelectedCells.Item(6).Value.ToString, sCurr)
                    m_dVATFC = g_DataFunctionsDB.GetValue3(grd.SelectedCells.Item(14).Value.ToString, globalvars.g_sCompanyCurrency)
                    If bVATFlag Then
                        If Not bVATIncl Then
                            dFC += m_dVATFC
                        ElseIf Len(m_sSide) <> 0 Then
                            dFC += m_dVATFC
                        End If
                    End If
                    dVAT = g_DataFunctionsDB.GetValue3(grd.SelectedCells.Item(8).Value.ToString, globalvars.g_sCompanyCurrency)
                    If bVATFlag And bVATIncl Then
                        If m_sSide = "S" Then
                            dDebit += dVAT
                        ElseIf m_sSide = "H" Then
                            dCredit += dVAT
                        End If
                    End If
                    ' Here the side is chosen by the debit amount alone, after included VAT has
                    ' been folded in.
                    If dDebit <> 0 Then
                        m_uvSBook.Debit = m_uvSBook.Debit - dDebit
                        m_uvSBook.DebitFC = m_uvSBook.DebitFC - dFC
                        m_uvSBook.DebitN = m_uvSBook.DebitN - 1
                        If bVATFlag And Not bVATIncl Then
                            m_uvSBook.DebitVAT = m_uvSBook.DebitVAT - dVAT
                            m_uvSBook.Debit = m_uvSBook.Debit - dVAT
                        End If
                    Else
                        m_uvSBook.Credit = m_uvSBook.Credit - dCredit
                        m_uvSBook.CreditFC = m_uvSBook.CreditFC - dFC
                        m_uvSBook.CreditN = m_uvSBook.CreditN - 1
                        If bVATFlag And Not bVATIncl Then
                            m_uvSBook.CreditVAT = m_uvSBook.CreditVAT - dVAT
                            m_uvSBook.Credit = m_uvSBook.Credit - dVAT
                        End If
                    End If
                Case 3 'Add the given amounts
                    ' Only company-currency totals and line counts change; a zero debit puts the
                    ' credit amount on the credit side.
                    If dAmtDebit <> 0 Then
                        m_uvSBook.Debit = m_uvSBook.Debit + dAmtDebit
                        m_uvSBook.DebitN = m_uvSBook.DebitN + 1
                    Else
                        m_uvSBook.Credit = m_uvSBook.Credit + dAmtCredit
                        m_uvSBook.CreditN = m_uvSBook.CreditN + 1
                    End If
            End Select

            Label10.Text = g_DataFunctionsDB.ReturnFormattedNum4(m_uvSBook.Debit, globalvars.g_sCompanyCurrency)
            Label11.Text = g_DataFunctionsDB.ReturnFormattedNum4(m_uvSBook.Credit, globalvars.g_sCompanyCurrency)
            Label18.Text = g_DataFunctionsDB.ReturnFormattedNum4(m_uvSBook.DebitVAT, globalvars.g_sCompanyCurrency)
            Label19.Text = g_DataFunctionsDB.ReturnFormattedNum4(m_uvSBook.CreditVAT, globalvars.g_sCompanyCurrency)
            ' The two differences mirror each other. Example: Debit 108, Credit 100 gives DebitDf
            ' -8 and CreditDf 8; Label12 then shows -8 and Label13 shows 0.
            m_uvSBook.DebitDf = Val(m_uvSBook.Credit) - Val(m_uvSBook.Debit)
            m_uvSBook.CreditDf = Val(m_uvSBook.Debit) - Val(m_uvSBook.Credit)
            If m_uvSBook.DebitDf <> 0 Then
                Label12.Text = g_DataFunctionsDB.ReturnFormattedNum4(m_uvSBook.DebitDf, globalvars.g_sCompanyCurrency)
                Label13.Text = g_DataFunctionsDB.ReturnFormattedNum4(0, globalvars.g_sCompanyCurrency)
            Else
                Label13.Text = g_DataFunctionsDB.ReturnFormattedNum4(m_uvSBook.CreditDf, globalvars.g_sCompanyCurrency)
                Label12.Text = g_DataFunctionsDB.ReturnFormattedNum4(0, globalvars.g_sCompanyCurrency)
            End If
            ' Foreign totals are rounded and their difference shown only when the account allows
            ' foreign currency and a currency is set in cbo1 or was read from a grid row in mode
            ' 2.
            If bAcctAllowFC1 And (F.Length(cbo1.Text) > 0 Or F.Length(sCurr) <> 0) Then
                m_uvSBook.DebitFC = g_DataFunctionsDB.ReturnRoundedNum(m_uvSBook.DebitFC, globalvars.g_sCompanyCurrency)
                m_uvSBook.CreditFC = g_DataFunctionsDB.ReturnRoundedNum(m_uvSBook.CreditFC, globalvars.g_sCompanyCurrency)
                m_uvSBook.FCDf = m_uvSBook.DebitFC - m_uvSBook.CreditFC
                Label16.Text = g_DataFunctionsDB.ReturnFormattedNum4(m_uvSBook.FCDf, cbo1.Text)
                If F.Length(cbo1.Text) > 0 Then CheckFCCode()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Checks that the currency in cbo1 exists in Currencies. The outcome is judged by the row
    ''' count of dvCurrency as FindADORecord leaves it, not by the returned flag; an unknown code
    ''' resets cbo1 to its first item and returns focus to it.
    ''' </summary>
    Private Sub CheckFCCode()
        Dim dvCurrency As DataView = Nothing
        Try
            Dim sCurr As String = cbo1.Text
            Dim bFound As Boolean = FindADORecord(0, 0, dvCurrency, "Currencies", "Currency", "::" & sCurr, "", False)
            If dvCurrency.Count = 0 Then
                Beep()
                MsgBox(g_Messages.ShowMessage(360), vbExclamation, "")
                cbo1.SelectedIndex = 0
                cbo1.Focus()
            Else
                Label17.Text = cbo1.Text
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' bBusy blocks re-entry while a command runs and is cleared on every exit path, including the
    ''' early Cancel return and the Catch block.
    ''' </summary>
    Private Sub cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        cmd0.Click, cmd1.Click, cmd2.Click

        Dim sSecurity As String

        Try
            If bBusy Then Exit Sub
            bBusy = True
            Cursor = Cursors.WaitCursor


            ' The case is picked from the value F.GVal returns for the clicked control's name.
            Select Case CShort(F.GVal(sender.name))
                Case 0 'Cancel
                    If MsgBox(g_Messages.ShowMessage(381), vbQuestion + vbYesNo, "") = vbNo Then
                        Cursor = Cursors.Default
                        bBusy = False
                        Exit Sub
                    End If
                    ClearEntryForm()

                    ' After a confirmed cancel, frmRecording is told how to continue: in split
                    ' editing its panel and cmd0 are disabled, otherwise single booking is
                    ' switched off and its entry form is flagged for clearing.
                    If frmRecording.chkEditSplit.Checked Then
                        frmRecording.picEnable(False)
                        frmRecording.cmd0.Enabled = False
                    Else
                        frmRecording.ChkSingleBooking.Checked = False
                        frmRecording.ChkClearEntryForm.Checked = True
                    End If

                    Cursor = Cursors.Default
                    Me.Close()

                Case 1 'Close
                    sSecurity = "7.11.01.000"
                    ' Close requires the access right and a balanced booking according to
                    ' ValidateBalance.
                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sSecurity, 0, 0) Then
                        If ValidateBalance() = True Then CloseForm()
                    End If
                Case 2 'Add
                    sSecurity = "7.11.01.000"
                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sSecurity, 0, 0) Then

                        If cbo1.Visible And F.Length(cbo1.Text) <= 0 And cbo1.Enabled = True Then
                        End If
                        If globalVarsGL.bFCFlag = True Then
                            ' An exchange rate is fetched only when the currency differs from
                            ' the one last used. bUpdate is True during GetExchRate unless
                            ' sRate is "Edit". It is left False afterwards, and a successful
                            ' add also lifts the delete block set when editing.
                            If Not cbo1.Text = sAcctFCCode1 Then
                                ' bUpdate is True during GetExchRate unless sRate is "Edit", and
                                ' is set back to False afterwards.
                                If sRate = "Edit" Then
                                    bUpdate = False
                                Else
                                    bUpdate = True
                                End If
                                GetExchRate()
                                bUpdate = False
                            End If
                        End If
                        ' Currency amounts are worked out before validation so ValidateData and
                        ' GridAddData see the converted values.
                        CalcForCurr(0)
                        If ValidateData() = True Then
                            ' After a successful add, bUpdate is cleared, which lifts the delete
                            ' block set by EditSingleRecording.
                            GridAddData()
                            bUpdate = False
                            sAcctNum1 = ""
                            sAcctNum2 = ""
                            txt0.Focus()
                        End If
                        ' Both buttons follow whether the grid has rows, whether or not the add
                        ' succeeded.
                        btn0.Enabled = (grd.RowCount > 0)
                        btn1.Enabled = (grd.RowCount > 0)
                    End If
                Case 3 'Delete
                    sSecurity = "7.11.01.000"      'Already Exsited in left panel delete button
                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sSecurity, 0, 0) Then
                        DelData()
                        ' When the blank-row path has already closed the form, focus is not moved.
                        If Not bBlankRowPresent Then txt0.Focus()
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
    ''' Deletes the selected line after confirmation, refusing while a line is out for editing or
    ''' only one row remains. Totals are corrected through CalcTotalLabel mode 2 before the row is
    ''' removed.
    ''' </summary>
    Private Sub DelData()


        Dim ErrStruc As ErrorStruct
        Dim objAnswer As Object
        Try
            If bUpdate Then
                Beep()
                Exit Sub
            End If

            If CheckIfDIV() Then
                Beep()
                Exit Sub
            End If

            'ask if u wnat to delete
            Beep()
            objAnswer = MsgBox(g_Messages.ShowMessage(352), vbOKCancel, "")
            If Not objAnswer = vbOK Then Exit Sub

            Dim lTransNr As Long
            Dim nJournalSeq As Long
            Dim sVoucher As String
            Dim nVatCode As Integer

            lTransNr = F.GVal(lblTNr.Text)

            nJournalSeq = F.GVal(grd.SelectedCells.Item(15).Value.ToString)
            sVoucher = frmRecording.Controls("lblVoucher").Text
            If F.Length(grd.SelectedCells.Item(7).Value.ToString) > 0 Then
                nVatCode = CInt(CheckAccountVAT2(grd.SelectedCells.Item(7).Value.ToString, 1, m_dtEntry))
                bVATFlag = True
            End If
            ' Must run before the row is removed, because mode 2 reads the selected cells.
            CalcTotalLabel(2, 0, 0)

            If grd.RowCount > 1 Then
                grd.Rows.RemoveAt(grd.CurrentRow.Index)
            Else
                ClearGrid()
            End If
            ' In the blank-row state, DelAllRecords closes the form and tells frmRecording that
            ' everything was deleted.
            If bBlankRowPresent Then    'if its a blankk row
                DelAllRecords()
            End If
            ' Rounding through the "Standard" format to two decimals lets a tiny floating-point
            ' residue compare equal to zero, so Close is enabled once the totals balance.
            m_uvSBook.DebitDf = Format(m_uvSBook.DebitDf, "Standard")
            m_uvSBook.CreditDf = Format(m_uvSBook.CreditDf, "Standard")
            cmd1.Enabled = ((m_uvSBook.DebitDf = 0) And (m_uvSBook.CreditDf = 0))
        Catch ex As Exception
            ErrStruc.nErrorCode = Err.Number
            ErrStruc.sErrorMess = Err.Description
            ' Any result other than OK from ShowErrors adds a further message before leaving.
            If ShowErrors(ErrStruc) = vbOK Then
            Else
                MsgBox(g_Messages.ShowMessage(342), vbExclamation, "")
                Exit Sub
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Closes this form first, then sets frmRecording's flags: single booking off, all-deleted on.
    ''' </summary>
    Private Sub DelAllRecords()
        Try
            'return to screen
            CloseForm()
            frmRecording.ChkSingleBooking.Checked = False
            frmRecording.chkSingleAllDel.Checked = True
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' True when exactly one grid row remains; DelData uses it to refuse deleting the last line.
    ''' </summary>
    Private Function CheckIfDIV() As Boolean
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
    ''' Books the entered line into the totals (mode 1) and decides whether Close is allowed; that
    ''' now also requires a zero foreign difference. It then writes the grid rows and clears the
    ''' entry form.
    ''' </summary>
    Private Sub GridAddData()
        Dim strID As String
        Try
            CalcTotalLabel(1, 0, 0)
            'Cap Debit Df and Credit Df for display
            If m_uvSBook.DebitDf <> 0 And m_uvSBook.CreditDf <> 0 Then
                m_uvSBook.DebitDf = Format(m_uvSBook.DebitDf, "Standard")
                m_uvSBook.CreditDf = Format(m_uvSBook.CreditDf, "Standard")
            End If
            cmd1.Enabled = ((m_uvSBook.DebitDf = 0) And (m_uvSBook.CreditDf = 0) And (m_uvSBook.FCDf = 0))
            ' Warns when company totals balance but the foreign totals do not.
            If m_uvSBook.Debit = m_uvSBook.Credit And m_uvSBook.DebitFC <> m_uvSBook.CreditFC Then
                Beep()
                MsgBox(g_Messages.ShowMessage(363), vbExclamation + vbOKOnly, "")
            End If
            ' With no currency chosen, foreign-currency mode is switched off and the form
            ' reformatted; otherwise the currency is remembered so the next Add can skip fetching
            ' a rate.
            If F.Length(cbo1.Text) = 0 Then
                If bAcctAllowFC1 Then
                    bAcctAllowFC1 = False
                    FormatForCurr()
                End If
            Else
                sAcctFCCode1 = Trim(cbo1.Text)
            End If
            If g_DataFunctions.GetValue(txt2.Text, False) <> 0 Then
                lblAmounts.Text = g_DataFunctions.GetValue(txt2.Text, False)
            Else
                lblAmounts.Text = g_DataFunctions.GetValue(txt3.Text, False)
            End If
            lblAmounts.Tag = CInt(0)
            strID = Trim(txt7.Text)

            'bVATFlag= flag to check whether he enters vat code or not
            bVATFlag = txt6.Visible
            If bVATFlag Then
                GridAddText(3) 'bVat = 2 rows added with amounts
            Else
                GridAddText(1) 'nvat = 1 row added with amounts
            End If
            ClearEntryForm()
            cbo0.Enabled = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Passes the debit, or the credit when the debit is zero, with the trimmed date as the ID to
    ''' GridAddLine. Mode 1 increments lKey before adding; mode 3 does not, and any other mode adds
    ''' nothing.
    ''' </summary>
    Private Sub GridAddText(ByVal nWhatMode As Short)
        Dim strID As String
        Dim dDebit As Double
        Dim dCredit As Double
        Try
            If g_DataFunctions.GetValue(txt2.Text, False) <> 0 Then
                dDebit = g_DataFunctions.GetValue(txt2.Text, False)
                dCredit = 0
            Else
                dDebit = 0
                dCredit = g_DataFunctions.GetValue(txt3.Text, False)
            End If

            Select Case nWhatMode
                Case 1
                    strID = Trim(txt0.Text)
                    lKey += 1
                    GridAddLine(dDebit, dCredit, strID)
                Case 3
                    strID = Trim(txt0.Text)
                    GridAddLine(dDebit, dCredit, strID)
            End Select

        Catch ex As Exception

        End Try

    End Sub

End Class
