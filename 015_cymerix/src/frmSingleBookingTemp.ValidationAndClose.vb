' Builds and checks the lines of a single-booking template dialog. GridAddLine turns the entry
' controls into a sixteen-column row of grd. ValidateData runs the account, amount, VAT-side,
' cost-centre/object and foreign-currency checks in turn, and each check warns and moves focus on
' failure. CloseForm copies the first grid row and the m_uvSBook totals into either
' frmBookingTemplates or frmRecurringDetails, then ends the dialog with OK. The routines share
' form state such as m_sSide, bBlankRowPresent, bAcctAllowFC1/2 and sAcctFCCode1/2. Every routine
' swallows exceptions in an empty Catch, so a function that throws returns False. Option Compare
' Text makes string comparisons case-insensitive.
Option Compare Text

Imports ADOX
Imports System.Windows.Forms

Imports Newtonsoft
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Partial Public Class frmSingleBookingTemp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Collects the values into a SortedList keyed 0 to 15, then copies them to an array in key
    ''' order as the row's cells. Columns 0–3 are the account, the txt1 text, and debit and credit
    ''' in company-currency format. Currency columns 4–6 are filled only when cbo1 has text. VAT
    ''' columns 7, 8, 11 and 12 are filled only when txt7 has text. Columns 9 and 10 (txt8, txt9)
    ''' are always carried. Columns 13–15 hold the VAT side, the foreign VAT amount and lKey.
    ''' </summary>
    Private Sub GridAddLine(ByVal dAmtDebit As Double, ByVal dAmtCredit As Double, ByVal sAcct As String)
        Dim nInsertRow As Short
        Dim slItems As New SortedList
        Try
            ' The insert position starts at the current row. In update mode this index is used
            ' unchanged.
            If grd.Rows.Count > 0 Then nInsertRow = grd.CurrentRow.Index
            slItems.Add(0, sAcct)
            slItems.Add(1, Trim(txt1.Text))
            slItems.Add(2, g_DataFunctionsDB.ReturnFormattedNum4(dAmtDebit, globalvars.g_sCompanyCurrency))
            slItems.Add(3, g_DataFunctionsDB.ReturnFormattedNum4(dAmtCredit, globalvars.g_sCompanyCurrency))
            If F.Length(Format(cbo1.Text.ToString, "{0}")) > 0 Then
                slItems.Add(4, Format(cbo1.Text.ToString, "{0}"))
                slItems.Add(5, FormatNumber(txt4.Text, 4, , , TriState.False))
                slItems.Add(6, g_DataFunctionsDB.ReturnFormattedNum4(g_DataFunctions.GetValue1(txt5.Text), cbo1.Text))
            Else
                slItems.Add(4, "")
                slItems.Add(5, "")
                slItems.Add(6, "")
            End If
            If F.Length(Format(txt7.Text.ToString, "{0}")) > 0 Then
                slItems.Add(7, Format(txt7.Text.ToString, "{0}"))
                slItems.Add(8, g_DataFunctionsDB.ReturnFormattedNum4(g_DataFunctions.GetValue(txt6.Text, False), globalvars.g_sCompanyCurrency))
                slItems.Add(9, Format(txt8.Text.ToString, "{0}"))
                slItems.Add(10, Format(txt9.Text.ToString, "{0}"))
                slItems.Add(11, Format(lblVAT0.Tag.ToString, "{0}"))
                slItems.Add(12, g_DataFunctions.GetValue(lblVAT3.Tag.ToString, False))
            Else
                slItems.Add(7, "")
                slItems.Add(8, "")
                slItems.Add(9, Format(txt8.Text.ToString, "{0}"))
                slItems.Add(10, Format(txt9.Text.ToString, "{0}"))
                slItems.Add(11, "")
                slItems.Add(12, "")
            End If
            slItems.Add(13, m_sSide)
            slItems.Add(14, g_DataFunctionsDB.ReturnFormattedNum4(m_dVATFC, globalvars.g_sCompanyCurrency))
            slItems.Add(15, lKey)
            Dim strRowDetail() As String = {slItems.Item(0).ToString, slItems.Item(1).ToString, slItems.Item(2).ToString, _
                                slItems.Item(3).ToString, slItems.Item(4).ToString, slItems.Item(5).ToString, _
                                slItems.Item(6).ToString, slItems.Item(7).ToString, slItems.Item(8).ToString, _
                                slItems.Item(9).ToString, slItems.Item(10).ToString, slItems.Item(11).ToString, _
                                slItems.Item(12).ToString, slItems.Item(13).ToString, slItems.Item(14).ToString, _
                                slItems.Item(15).ToString}
            ' Rows.Add returns the index of the new row, so the first row's position is known for
            ' the selection below.
            If grd.Rows.Count <= 0 Then
                nInsertRow = grd.Rows.Add(strRowDetail)
            Else
                If bUpdate = False Then
                    ' In add mode, a last row whose first cell equals message nBase3+98 is kept at
                    ' the bottom by inserting above it. For example, with three rows and that
                    ' marker last, the new row goes to index 2; without the marker it is appended
                    ' at index 3.
                    If grd.Rows(grd.Rows.Count - 1).Cells(0).Value.ToString = g_Messages.ShowMessage(globalvars.nBase3 + 98) Then nInsertRow = grd.Rows.Count - 1 Else nInsertRow = grd.Rows.Count
                End If
                grd.Rows.Insert(nInsertRow, strRowDetail)
            End If
            ' Update mode selects the row just inserted; add mode selects the last row, which is
            ' the marker row when one is present.
            If bUpdate = True Then
                grd.Rows(nInsertRow).Selected = True
                grd.Rows(nInsertRow).Cells(0).Selected = True
            Else
                grd.Rows(grd.Rows.Count - 1).Selected = True
                grd.Rows(grd.Rows.Count - 1).Cells(0).Selected = True
            End If
            slItems.Clear()
            ' ValidateData reads this flag to decide whether the foreign-currency check runs.
            bBlankRowPresent = False
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Returns True only after every check passes, in this order; the first failing check exits the
    ''' Try and leaves the default False. The check routines show their own messages and focus the
    ''' faulty field.
    ''' </summary>
    Private Function ValidateData() As Boolean
        Try
            ' The automatic VAT calculation runs before the checks, so ValidateAmount and
            ' ValidateVATSide see the computed VAT. The box is then unchecked, so the calculation
            ' runs only once.
            If chkVATCalc.Checked = True Then
                GetVATAmount(0)
                chkVATCalc.Checked = False
            End If
            If Not ValidateAccount() Then Exit Try
            If Not ValidateAmount() Then Exit Try
            If Not ValidateVATSide() Then Exit Try
            ' Cost centre and cost object are checked only when the global g_bCCCOFlag is set,
            ' each with an empty code counting as an error when its list Tag is "-1".
            If globalvars.g_bCCCOFlag Then
                If Not ValidateCC(True) Then Exit Try
                If Not ValidateCO(True) Then Exit Try
            End If
            If bBlankRowPresent = False Then
                If Not CheckFCAccount() Then Exit Try
            End If
            Return True
        Catch ex As Exception

        End Try
    End Function


    ''' <summary>
    ''' Checks the two account codes in grp0's txt0 and txt1 against their LockedUntil date in
    ''' MLG001. Today must be strictly later than that date, so a date equal to today is rejected. A
    ''' rejection warns with the account number, text and date and returns False at once. An account
    ''' whose date is absent counts as passing. If neither code is found, the result stays False.
    ''' </summary>
    Private Function ValidateLockedUntil() As Boolean
        Dim sChaNum As String
        Dim sChaText As String
        Dim sConcatText As String
        Dim sConcatTextHead As String
        Dim sConcatTextFoot As String
        Dim sLockedUntil As String
        Dim nDays As Double
        Dim nLockedUntil As Double
        Dim dv As New DataView
        Dim bFound As Boolean

        Try
            Dim i As Integer = 0
            ' Dates are compared as OLE Automation day numbers, so a later day gives a larger
            ' value.
            nDays = Date.Today.ToOADate
            Do
                bFound = FindADORecord(0, 1, dv, "MLG001", "Chanum", "::" + grp0.Controls("txt" + CStr(i)).Text, "", False)
                If dv.Count > 0 Then
                    If IsDate(dv(0).Item("LockedUntil")) Then
                        sLockedUntil = Format(dv(0).Item("LockedUntil"), globalvars.g_sDateFormat)
                        sChaNum = Trim(dv(0).Item("Chanum").ToString)
                        sChaText = Trim(dv(0).Item("Chatext").ToString)
                        nLockedUntil = CDate(sLockedUntil).ToOADate
                        If nDays > nLockedUntil Then
                            ValidateLockedUntil = True
                        Else
                            Beep()
                            sConcatTextHead = g_Messages.ShowMessage(647)
                            sConcatTextFoot = g_Messages.ShowMessage(648)
                            sConcatText = sConcatTextHead + " [" + sChaNum + "-" + sChaText + "] " + sConcatTextFoot + " " + sLockedUntil
                            MsgBox(sConcatText, MsgBoxStyle.Exclamation, "")
                            ValidateLockedUntil = False
                            Return ValidateLockedUntil
                        End If
                    Else
                        ValidateLockedUntil = True
                    End If
                End If
                i = i + 1
            Loop Until i > 1 '2 accounts on Single Booking
            Return ValidateLockedUntil
        Catch ex As Exception

        End Try
    End Function


    ''' <summary>
    ''' When both accounts allow foreign currency, their currency codes must agree if both are set.
    ''' When they agree, the exchange rate is refreshed if cbo1 differs from the first account's
    ''' code. When either account does not allow foreign currency, any code on either account is an
    ''' error. For example, codes "USD" and "EUR" on two FC accounts give message 367. A failure
    ''' clears sAcctNum2 and selects all of txt0.
    ''' </summary>
    Private Function CheckFCAccount() As Boolean
        Try
            Dim bValid As Boolean = True
            If bAcctAllowFC1 And bAcctAllowFC2 Then
                If F.Length(sAcctFCCode1) > 0 And F.Length(sAcctFCCode2) > 0 And sAcctFCCode1 <> sAcctFCCode2 Then
                    Beep()
                    MsgBox(g_Messages.ShowMessage(367), MsgBoxStyle.Exclamation, "")
                    ' A SelectionLength of 65000 covers the whole account text so the user can
                    ' retype it.
                    txt0.Focus() : txt0.SelectionStart = 0 : txt0.SelectionLength = 65000
                    sAcctNum2 = ""
                    bValid = False
                    Exit Try
                End If
                If cbo1.Text <> sAcctFCCode1 Then GetExchRate()
            Else
                If F.Length(sAcctFCCode1) > 0 Or F.Length(sAcctFCCode2) > 0 Then
                    Beep()
                    txt0.Focus() : txt0.SelectionStart = 0 : txt0.SelectionLength = 65000
                    MsgBox(g_Messages.ShowMessage(368), MsgBoxStyle.Exclamation, "")
                    sAcctNum2 = ""
                    bValid = False
                    Exit Try
                End If
            End If
            Return bValid
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Looks up the txt9 code in dv_sTable. A found record passes only when Category is 4, Kind is
    ''' 4 and Locked is true; any other combination shows message 393. A code that is not found also
    ''' shows message 393. An empty code fails only when bWhat is True and lst5.Tag is "-1".
    ''' </summary>
    Private Function ValidateCO(ByVal bWhat As Boolean) As Boolean
        Dim dv As DataView = Nothing
        Dim sFind As String
        Dim sMessage As String
        Dim bLocked, bValid As Boolean
        Dim nCategory, nKind As Short
        Dim stype As String
        Dim bFound As Boolean
        Try
            stype = lst5.Tag
            If bWhat Then bLocked = (stype = "-1") Else bLocked = False
            sFind = Trim(txt9.Text)
            If F.Length(sFind) > 0 Then
                bFound = FindADORecord(0, 1, dv, dv_sTable, "Code", "::" + sFind, "", False)
                If dv.Count > 0 Then
                    nCategory = F.GVal(Format(dv(0).Item("Category").ToString, "{0}"))
                    nKind = F.GVal(Format(dv(0).Item("Kind").ToString, "{0}"))
                    ' The record's own Locked flag replaces the value derived from lst5.Tag.
                    bLocked = CBool(dv(0).Item("Locked"))
                    bValid = (nCategory <> 4) Or (nKind <> 4) Or Not bLocked
                    If bValid Then
                        sMessage = g_Messages.ShowMessage(393)
                        Beep()
                        MsgBox(sMessage, MsgBoxStyle.OkOnly, Me.Text)
                        ' ReadOnly is cleared so the user can correct the code in the box that
                        ' receives focus.
                        If txt9.ReadOnly Then txt9.ReadOnly = False
                        txt9.Focus()
                        Exit Try
                    End If
                Else
                    sMessage = g_Messages.ShowMessage(393)
                    Beep()
                    MsgBox(sMessage, MsgBoxStyle.OkOnly, Me.Text)
                    If txt9.ReadOnly Then txt9.ReadOnly = False
                    txt9.Focus()
                    Exit Try
                End If
            Else
                If bLocked Then
                    sMessage = g_Messages.ShowMessage(393)
                    Beep()
                    MsgBox(sMessage, MsgBoxStyle.OkOnly, Me.Text)
                    If txt9.ReadOnly Then txt9.ReadOnly = False
                    txt9.Focus()
                    Exit Try
                End If
            End If
            Return True
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Same rules as ValidateCO, applied to the txt8 code with lst4.Tag. A found record passes only
    ''' with Category 3, Kind 4 and Locked true; every failure shows message 392.
    ''' </summary>
    Private Function ValidateCC(ByVal bWhat As Boolean) As Boolean
        Dim dv As DataView = Nothing
        Dim sFind As String
        Dim sMessage As String
        Dim bLocked, bValid As Boolean
        Dim nCategory, nKind As Short
        Dim stype As String
        Dim bFound As Boolean

        Try
            stype = lst4.Tag
            If bWhat Then bLocked = (stype = "-1") Else bLocked = False
            sFind = Trim(txt8.Text)
            If F.Length(sFind) > 0 Then
                bFound = FindADORecord(0, 1, dv, dv_sTable, "Code", "::" + sFind, "", False)
                If dv.Count > 0 Then
                    nCategory = F.GVal(Format(dv(0).Item("Category").ToString, "{0}"))
                    nKind = F.GVal(Format(dv(0).Item("Kind").ToString, "{0}"))
                    bLocked = CBool(dv(0).Item("Locked"))
                    bValid = (nCategory <> 3) Or (nKind <> 4) Or Not bLocked
                    If bValid Then
                        sMessage = g_Messages.ShowMessage(392)
                        Beep()
                        MsgBox(sMessage, MsgBoxStyle.OkOnly, Me.Text)
                        If txt8.ReadOnly Then txt8.ReadOnly = False
                        txt8.Focus()
                        Exit Try
                    End If
                Else
                    sMessage = g_Messages.ShowMessage(392)
                    Beep()
                    MsgBox(sMessage, MsgBoxStyle.OkOnly, Me.Text)
                    If txt8.ReadOnly Then txt8.ReadOnly = False
                    txt8.Focus()
                    Exit Try
                End If
            Else
                If bLocked Then
                    sMessage = g_Messages.ShowMessage(392)
                    Beep()
                    MsgBox(sMessage, MsgBoxStyle.OkOnly, Me.Text)
                    If txt8.ReadOnly Then txt8.ReadOnly = False
                    txt8.Focus()
                    Exit Try
                End If
            End If
            Return True
        Catch ex As Exception

        End Try
    End Function


    ''' <summary>
    ''' When debit and credit are both zero but VAT is not, a frmVATSide dialog seeded with the
    ''' current m_sSide lets the user choose the side. The result is stored back in m_sSide, which
    ''' GridAddLine writes to column 13. A non-zero amount clears m_sSide. Returns True unless an
    ''' exception occurs.
    ''' </summary>
    Private Function ValidateVATSide() As Boolean
        Dim dDebit As Double
        Dim dCredit As Double
        Dim dVAT As Double
        Try
            dDebit = g_DataFunctions.GetValue(txt2.Text, False)
            dCredit = g_DataFunctions.GetValue(txt3.Text, False)
            dVAT = g_DataFunctions.GetValue(txt6.Text, False)
            If dDebit = 0 And dCredit = 0 Then
                If dVAT <> 0 Then
                    My.Forms.frmVATSide.BookingSide = m_sSide
                    My.Forms.frmVATSide.ShowDialog()
                    m_sSide = My.Forms.frmVATSide.BookingSide
                    ' Disposing the default instance makes the next My.Forms access create a fresh
                    ' dialog.
                    My.Forms.frmVATSide.Dispose()
                End If
            Else
                m_sSide = ""
            End If
            ValidateVATSide = True
        Catch ex As Exception

        End Try
    End Function


    ''' <summary>
    ''' Rejects only a line where debit plus credit is zero and VAT is also zero. It beeps without a
    ''' message and focuses debit if enabled, otherwise credit. Because the two amounts are summed,
    ''' a debit of 100 with a credit of -100 also reaches the VAT test.
    ''' </summary>
    Private Function ValidateAmount() As Boolean
        Dim bValid As Boolean
        Dim dVAT As Double
        Try
            bValid = g_DataFunctions.GetValue(txt2.Text, False) + g_DataFunctions.GetValue(txt3.Text, False) = 0
            If bValid Then
                dVAT = g_DataFunctions.GetValue(txt6.Text, False)
                If dVAT = 0 Then
                    Beep()
                    If txt2.Enabled Then txt2.Focus() Else txt3.Focus()
                    Exit Try
                End If
            End If
            ValidateAmount = True
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Passes when txt0's trimmed text matches a Chanum in MLG001; otherwise shows message 296 and
    ''' focuses txt0.
    ''' </summary>
    Private Function ValidateAccount() As Boolean
        Dim dv As DataView = Nothing
        Dim bFound As Boolean
        Try
            bFound = FindADORecord(0, 1, dv, "MLG001", "Chanum", "::" & Trim(txt0.Text), "", False)
            ValidateAccount = dv.Count <> 0
            If Not ValidateAccount Then
                Beep()
                MsgBox(g_Messages.ShowMessage(296), MsgBoxStyle.Exclamation, "")
                txt0.Focus()
            End If
        Catch ex As Exception

        End Try
    End Function


    ''' <summary>
    ''' Selects the first grid row and reads SelectedCells by position. Cell 0 is read as the
    ''' account, 1 as the text, 4 as the currency, 5 as the rate and 6 as the foreign amount.
    ''' Nothing is copied when the grid is empty or the first cell is blank, but the dialog still
    ''' returns OK.
    ''' </summary>
    Private Sub CloseForm()
        Dim sAcct1 As String
        Try

            If grd.RowCount > 0 Then
                grd.Rows(0).Selected = True
                grd.Rows(0).Cells(0).Selected = True

            End If
            ' Get 1st record
            If grd.SelectedCells.Count > 0 AndAlso F.Length(grd.SelectedCells.Item(0).Value.ToString) > 0 Then
                ' nFormNo 0 fills frmBookingTemplates; any other value fills frmRecurringDetails.
                ' The templates branch copies the foreign-currency fields when either account
                ' allows them; the recurring branch copies them only when the first account does.
                If nFormNo = 0 Then
                    My.Forms.frmBookingTemplates.ChkSingleBooking.Checked = True
                    ' A side with more than one line gets "DIV". Otherwise the debit side takes
                    ' GetDebitAccount and the credit side takes the selected row's account. With
                    ' one line on each side, the row's account goes to txt0 and txt1 is left
                    ' empty.
                    If m_uvSBook.DebitN > 1 Or m_uvSBook.CreditN > 1 Then

                        If m_uvSBook.DebitN > 1 Then My.Forms.frmBookingTemplates.txt0.Text = "DIV" Else My.Forms.frmBookingTemplates.txt0.Text = GetDebitAccount()
                        If m_uvSBook.CreditN > 1 Then My.Forms.frmBookingTemplates.txt1.Text = "DIV" Else My.Forms.frmBookingTemplates.txt1.Text = grd.SelectedCells.Item(0).Value.ToString
                    Else
                        My.Forms.frmBookingTemplates.txt0.Text = grd.SelectedCells.Item(0).Value.ToString
                        My.Forms.frmBookingTemplates.txt1.Text = ""
                    End If
                    ' The "Standard" format gives grouped thousands and two decimals, e.g. 1234.5
                    ' becomes 1,234.50 under an en-US culture.
                    My.Forms.frmBookingTemplates.txt5.Text = Format(m_uvSBook.Debit, "Standard")
                    My.Forms.frmBookingTemplates.txt3.Text = Format(grd.SelectedCells.Item(1).Value.ToString, "{0}")
                    My.Forms.frmBookingTemplates.cbo0.Text = Format(cbo0.Text.ToString, "{0}")
                    If bAcctAllowFC1 Or bAcctAllowFC2 Then
                        globalVarsGL.bFCFlag = True
                        My.Forms.frmBookingTemplates.cbo0.Text = Format(grd.SelectedCells.Item(4).Value.ToString, "{0}")
                        My.Forms.frmBookingTemplates.txt8.Text = grd.SelectedCells.Item(5).Value.ToString
                        sAcct1 = grd.SelectedCells.Item(4).Value.ToString
                        My.Forms.frmBookingTemplates.txt13.Text = Format(grd.SelectedCells.Item(6).Value.ToString, "Standard")
                    End If

                    My.Forms.frmBookingTemplates.cmd6.Enabled = True
                Else
                    My.Forms.frmRecurringDetails.ChkSingleBooking.Checked = True
                    If m_uvSBook.DebitN > 1 Or m_uvSBook.CreditN > 1 Then

                        If m_uvSBook.DebitN > 1 Then My.Forms.frmRecurringDetails.txt0.Text = "DIV" Else My.Forms.frmRecurringDetails.txt0.Text = GetDebitAccount()
                        If m_uvSBook.CreditN > 1 Then My.Forms.frmRecurringDetails.txt1.Text = "DIV" Else My.Forms.frmRecurringDetails.txt1.Text = grd.SelectedCells.Item(0).Value.ToString
                    Else
                        My.Forms.frmRecurringDetails.txt0.Text = grd.SelectedCells.Item(0).Value.ToString
                        My.Forms.frmRecurringDetails.txt1.Text = ""
                    End If
                    My.Forms.frmRecurringDetails.txt5.Text = Format(m_uvSBook.Debit, "Standard")
                    My.Forms.frmRecurringDetails.txt3.Text = Format(grd.SelectedCells.Item(1).Value.ToString, "{0}")
                    My.Forms.frmRecurringDetails.cbo0.Text = Format(cbo0.Text.ToString, "{0}")
                    If bAcctAllowFC1 Then
                        globalVarsGL.bFCFlag = True
                        My.Forms.frmRecurringDetails.cbo0.Text = Format(grd.SelectedCells.Item(4).Value.ToString, "{0}")
                        My.Forms.frmRecurringDetails.txt8.Text = grd.SelectedCells.Item(5).Value.ToString
                        sAcct1 = grd.SelectedCells.Item(4).Value.ToString
                        My.Forms.frmRecurringDetails.txt13.Text = Format(grd.SelectedCells.Item(6).Value.ToString, "Standard")
                    End If
                    My.Forms.frmRecurringDetails.cmd6.Enabled = True
                End If

            End If

            ' Ends the dialog without disposing it, so its instance and grid stay as they are for
            ' the next time it is shown; under Mono a hidden dialog would leave its caller disabled.
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns the account of the first row whose debit cell (column 2) parses to a non-zero
    ''' company-currency amount. For example, rows with debits "" and "50.00" return the second
    ''' row's account. With no such row, it falls back to the selected cell's value.
    ''' </summary>
    Private Function GetDebitAccount() As String
        For Each r As DataGridViewRow In grd.Rows
            If r.Cells(2).Value IsNot Nothing AndAlso F.Length(r.Cells(2).Value.ToString) > 0 AndAlso g_DataFunctionsDB.GetValue3(r.Cells(2).Value.ToString, globalvars.g_sCompanyCurrency) <> 0 Then Return r.Cells(0).Value.ToString
        Next
        Return grd.SelectedCells.Item(0).Value.ToString
    End Function

    ''' <summary>
    ''' Compares the totals in Label10 and Label11 after parsing both in company currency. Unequal
    ''' totals show message 298 and focus the debit box.
    ''' </summary>
    Private Function ValidateBalance() As Boolean
        Try
            ValidateBalance = g_DataFunctionsDB.GetValue3(Label10.Text, globalvars.g_sCompanyCurrency) = g_DataFunctionsDB.GetValue3(Label11.Text, globalvars.g_sCompanyCurrency)
            If Not ValidateBalance Then
                Beep()
                MsgBox(g_Messages.ShowMessage(298), MsgBoxStyle.Exclamation, "")
                txt2.Focus()
            End If
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Focus on either combo stores cbo1's current text in cbo1.Tag; cbo1_KeyPress edits keys only
    ''' while that Tag is non-empty.
    ''' </summary>
    Private Sub cbo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo1.GotFocus, cbo0.GotFocus
        Try
            cbo1.Tag = cbo1.Text

        Catch ex As Exception

        End Try
    End Sub

    Private Sub cbo1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cbo1.KeyPress
        Dim [cType] As Short
        [cType] = F.GVal(CStr(sender.name))

        Try
            ' Keys are forced to upper case before any further handling.
            If Char.IsUpper(e.KeyChar) = False Then e.KeyChar = UCase(e.KeyChar)
            ' Control characters below code 32, such as backspace, and an empty Tag pass through
            ' without F.EditKeyPressControl.
            If F.Length(CStr(sender.Tag)) <= 0 Or Asc(e.KeyChar) < 32 Then Exit Try
            e.KeyChar = F.EditKeyPressControl(sender, e.KeyChar)
        Catch ex As System.Exception

        End Try
    End Sub

End Class
