' Holds the line-entry side of the single-booking dialog: each entry is checked, placed in the
' grid, and the grid's first row is written back to frmRecording when the dialog closes.
' ValidateData runs the account, amount and VAT-side checks in turn, then the cost-centre and
' cost-object checks only when the global flag is set. GridAddLine then writes a 16-column row
' whose column order CloseForm and GetDebitAccount read back by index. The combo focus handlers
' share cbo1.Tag as the value seen on entry, so that a change can be detected on leaving. Option
' Compare Text makes every string comparison here case-insensitive.
Option Compare Text

Imports System.Math
Imports DevComponents.DotNetBar
Imports inntact.Classes.BusinessObjects
Imports inntact.Classes.BusinessLogic
Imports inntact.Classes.DataAccess
Imports inntact.Classes.DataObjects.DatabaseStructure
Imports inntact.Classes.Standard

Partial Public Class frmSingleBooking
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the grid row from the entry fields, putting empty strings in the currency and VAT
    ''' columns when their source field is empty. The array order is the column order: 0 account, 1
    ''' text, 2 debit, 3 credit, 4 currency, 5 rate, 6 foreign VAT, 7 VAT system, 8 VAT base, 9 CC,
    ''' 10 CO, 11 and 12 from the VAT label tags, 13 side, 14 VAT foreign amount, 15 key.
    ''' </summary>
    Private Sub GridAddLine(ByVal dAmtDebit As Double, ByVal dAmtCredit As Double, ByVal sAcct As String)
        Try
            Dim sFilter As String() = Nothing
            Dim listData As New SortedList()
            Dim i As Short

            ' In update mode the new row is inserted at this index, which is the current row's
            ' position; in the other modes i is overwritten below.
            If grd.Rows.Count > 0 Then i = grd.CurrentRow.Index

            listData.Add(0, sAcct) 'ACCT
            listData.Add(1, Trim(txt1.Text)) 'TEXT
            listData.Add(2, g_DataFunctionsDB.ReturnFormattedNum4(dAmtDebit, globalvars.g_sCompanyCurrency)) 'DEBIT1
            listData.Add(3, g_DataFunctionsDB.ReturnFormattedNum4(dAmtCredit, globalvars.g_sCompanyCurrency)) 'CREDIT1
            If F.Length(Format(cbo1.Text.ToString, "{0}")) > 0 Then 'REVAL
                listData.Add(4, Format(cbo1.Text.ToString, "{0}")) 'REVAL
                ' The rate keeps four decimals and has no digit grouping, because the last
                ' FormatNumber argument is TriState.False.
                listData.Add(5, FormatNumber(txt4.Text, 4, TriState.UseDefault, TriState.UseDefault, TriState.False)) 'VAT-CURRATE
                listData.Add(6, g_DataFunctionsDB.ReturnFormattedNum4(g_DataFunctions.GetValue1(txt5.Text), cbo1.Text)) 'VAT-CURFVAT
            Else
                listData.Add(4, "") 'REVAL
                listData.Add(5, "") 'VAT-CURRATE
                listData.Add(6, "") 'VAT-CURFVAT
            End If

            ' The VAT columns are filled only when a VAT system code is present, but the CC and CO
            ' columns 9 and 10 are filled in both branches.
            If F.Length(Format(txt7.Text.ToString, "{0}")) > 0 Then
                listData.Add(7, Format(txt7.Text.ToString, "{0}")) 'VATSYS
                listData.Add(8, g_DataFunctionsDB.ReturnFormattedNum4(g_DataFunctions.GetValue(txt6.Text, False), globalvars.g_sCompanyCurrency)) 'VATBASE
                listData.Add(9, Format(txt8.Text.ToString, "{0}")) 'CC
                listData.Add(10, Format(txt9.Text.ToString, "{0}")) 'CO
                listData.Add(11, Format(lblVAT0.Tag.ToString, "{0}"))
                listData.Add(12, g_DataFunctions.GetValue(lblVAT3.Tag.ToString, False))
            Else
                listData.Add(7, "") 'VATSYS
                listData.Add(8, "") 'VATBASE
                listData.Add(9, Format(txt8.Text.ToString, "{0}")) 'CC
                listData.Add(10, Format(txt9.Text.ToString, "{0}")) 'CO
                listData.Add(11, "")
                listData.Add(12, "")
            End If
            ' m_sSide is whatever ValidateVATSide left there: a chosen side when only a VAT base
            ' was entered, otherwise an empty string.
            listData.Add(13, m_sSide) 'Side
            listData.Add(14, g_DataFunctionsDB.ReturnFormattedNum4(m_dVATFC, globalvars.g_sCompanyCurrency)) 'VATFCAMNT
            listData.Add(15, lKey) 'KEY
            sFilter = New String() {listData(0).ToString, _
                                    listData(1).ToString, _
                                    listData(2).ToString, _
                                    listData(3).ToString, _
                                    listData(4).ToString, _
                                    listData(5).ToString, _
                                    listData(6).ToString, _
                                    listData(7).ToString, _
                                    listData(8).ToString, _
                                    listData(9).ToString, _
                                    listData(10).ToString, _
                                    listData(11).ToString, _
                                    listData(12).ToString, _
                                    listData(13).ToString, _
                                    listData(14).ToString, _
                                    listData(15).ToString}

            'Add Row into grid
            If grd.Rows.Count <= 0 Then
                i = grd.Rows.Add(sFilter)
            Else
                If bUpdate <> True Then
                    ' When the last row's first cell holds message nBase3+98, the new row goes in
                    ' front of it. Example: with 3 rows and that text in row 2, i becomes 2 and
                    ' that row moves to index 3; without that text, i becomes 3 and the row is
                    ' appended.
                    If grd.Rows(grd.Rows.Count - 1).Cells(0).Value.ToString = g_Messages.ShowMessage((globalvars.nBase3 + 98)) Then
                        i = grd.Rows.Count - 1
                    Else
                        i = grd.Rows.Count
                    End If
                End If
                grd.Rows.Insert(i, sFilter)
            End If

            'get the cell selected from grid
            If bUpdate Then
                grd.Rows(i).Selected = True
                grd.Rows(i).Cells(0).Selected = True
            Else
                grd.Rows(grd.Rows.Count - 1).Selected = True
                grd.Rows(grd.Rows.Count - 1).Cells(0).Selected = True
            End If
            listData.Clear()
            ' Clears the flag so that other code sees the grid no longer has a blank row waiting.
            bBlankRowPresent = False
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Text)
        End Try
    End Sub
    ''' <summary>
    ''' The checks stop at the first one that fails, which has already set focus and shown its
    ''' warning. Because the result stays False unless the last line is reached, an exception inside
    ''' any check also gives False.
    ''' </summary>
    Private Function ValidateData() As Boolean
        Try
            ' Any pending VAT calculation runs before the amounts are read, and clearing the box
            ' keeps it from running a second time.
            If chkVATCalc.Checked Then
                GetVATAmount(0)
                chkVATCalc.Checked = False
            End If
            If Not ValidateAccount() Then Exit Function 'Acctnumber
            If Not ValidateAmount() Then Exit Function 'Ammount Error Validate
            If Not ValidateVATSide() Then Exit Function 'Validate VAT Ammnt

            If globalvars.g_bCCCOFlag Then
                If Not Me.ValidateCC(True) Then Exit Function
                If Not Me.ValidateCO(True) Then Exit Function
            End If

            ValidateData = True
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' With bWhat True and lst5.Tag equal to "-1", an empty CO code is rejected. A code that is
    ''' entered passes only if its record in dv_sTable has Category 4, Kind 4 and Locked True.
    ''' Example: Category 4, Kind 4 and Locked False give bStopCO True, so the code is rejected.
    ''' </summary>
    Private Function ValidateCO(ByVal bWhat As Boolean) As Boolean
        Try
            Dim sCOAllowed As String
            Dim bStopCO, sCOFreeze As Boolean
            Dim sMessage, sCOCode As String
            Dim nAcctCatCode, nAcctKindCode As Short
            Dim dvWrkView As DataView = Nothing

            sCOAllowed = CStr(lst5.Tag)

            If bWhat Then
                bStopCO = (sCOAllowed = "-1")
            Else
                bStopCO = False
            End If
            sCOCode = Trim(txt9.Text)

            If F.Length(sCOCode) > 0 Then
                'Check if Code exist in the system
                modSFunctions.FindADORecord(0, 1, dvWrkView, dv_sTable, "Code", "::" + sCOCode, "", False)

                If dvWrkView.Count > 0 Then
                    nAcctCatCode = F.GVal(Format(dvWrkView.Item(0).Item("Category").ToString, "{0}"))
                    nAcctKindCode = F.GVal(Format(dvWrkView.Item(0).Item("Kind").ToString, "{0}"))
                    ' CBool throws on a value it cannot convert. The empty Catch then leaves the
                    ' result False, which counts as a failed check.
                    sCOFreeze = CBool(dvWrkView.Item(0).Item("Locked"))

                    bStopCO = (Not nAcctCatCode = 4) Or Not nAcctKindCode = 4 Or Not sCOFreeze
                    If bStopCO Then
                        sMessage = g_Messages.ShowMessage(393)
                        Beep()
                        MsgBox(sMessage, MsgBoxStyle.OkOnly, Text)
                        ' The field is made editable again before it gets focus, so the user can
                        ' correct the code.
                        If txt9.ReadOnly Then txt9.ReadOnly = False
                        txt9.Focus()
                        Exit Function
                    End If
                Else
                    sMessage = g_Messages.ShowMessage(393)
                    Beep()
                    MsgBox(sMessage, MsgBoxStyle.OkOnly, Text)
                    If txt9.ReadOnly Then txt9.ReadOnly = False
                    txt9.Focus()
                    Exit Function
                End If
            Else
                If bStopCO Then
                    sMessage = g_Messages.ShowMessage(393)
                    Beep()
                    MsgBox(sMessage, MsgBoxStyle.OkOnly, Text)
                    If txt9.ReadOnly Then txt9.ReadOnly = False
                    txt9.Focus()
                    Exit Function
                End If
            End If

            ValidateCO = True
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Works like ValidateCO, but for the CC field txt8 and the Tag of lst4, and it needs Category
    ''' 3 instead of 4. Every failure shows message 392.
    ''' </summary>
    Private Function ValidateCC(ByVal bWhat As Boolean) As Boolean
        Try
            Dim sCCAllowed As String
            Dim bStopCC, sCCFreeze As Boolean
            Dim sMessage, sCCCode As String
            Dim nAcctCatCode, nAcctKindCode As Short
            Dim dvWrkView As DataView = Nothing

            sCCAllowed = CStr(lst4.Tag)

            If bWhat Then
                bStopCC = (sCCAllowed = "-1")
            Else
                bStopCC = False
            End If
            sCCCode = Trim(txt8.Text)

            If F.Length(sCCCode) > 0 Then
                'Check if Code exist in the system
                modSFunctions.FindADORecord(0, 1, dvWrkView, dv_sTable, "Code", "::" + sCCCode, "", False)

                If dvWrkView.Count > 0 Then
                    nAcctCatCode = F.GVal(Format(dvWrkView.Item(0).Item("Category").ToString, "{0}"))
                    nAcctKindCode = F.GVal(Format(dvWrkView.Item(0).Item("Kind").ToString, "{0}"))
                    sCCFreeze = CBool(dvWrkView.Item(0).Item("Locked"))

                    bStopCC = (Not nAcctCatCode = 3) Or Not nAcctKindCode = 4 Or Not sCCFreeze
                    If bStopCC Then
                        sMessage = g_Messages.ShowMessage(392)
                        Beep()
                        MsgBox(sMessage, MsgBoxStyle.OkOnly, Text)
                        If txt8.ReadOnly Then txt8.ReadOnly = False
                        txt8.Focus()
                        Exit Function
                    End If
                Else
                    sMessage = g_Messages.ShowMessage(392)
                    Beep()
                    MsgBox(sMessage, MsgBoxStyle.OkOnly, Text)
                    If txt8.ReadOnly Then txt8.ReadOnly = False
                    txt8.Focus()
                    Exit Function
                End If
            Else
                If bStopCC Then
                    sMessage = g_Messages.ShowMessage(392)
                    Beep()
                    MsgBox(sMessage, MsgBoxStyle.OkOnly, Text)
                    If txt8.ReadOnly Then txt8.ReadOnly = False
                    txt8.Focus()
                    Exit Function
                End If
            End If

            ValidateCC = True
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Opens the side-choice dialog only when debit and credit are both zero and a VAT base is
    ''' entered, and stores the answer in m_sSide for GridAddLine. Any non-zero amount clears the
    ''' side. The function returns True on every path that does not throw.
    ''' </summary>
    Private Function ValidateVATSide() As Boolean
        Try
            Dim dVATAmntDebit As Double
            Dim dVATAmntCredit As Double
            Dim dVatBaseAmnt As Double

            dVATAmntDebit = g_DataFunctions.GetValue(txt2.Text, False)
            dVATAmntCredit = g_DataFunctions.GetValue(txt3.Text, False)
            dVatBaseAmnt = g_DataFunctions.GetValue(txt6.Text, False)

            If dVATAmntDebit = 0 And dVATAmntCredit = 0 Then
                If dVatBaseAmnt <> 0 Then
                    'Ask User On Which Side
                    frmVATSide.BookingSide = m_sSide
                    frmVATSide.ShowDialog()
                    m_sSide = frmVATSide.BookingSide
                    frmVATSide.Dispose()
                End If
            Else
                m_sSide = ""
            End If
            ValidateVATSide = True

        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Fails only when debit plus credit is zero and the VAT base is also zero. Example: debit 5
    ''' and credit -5 add up to 0, so the line passes only if txt6 holds a non-zero base. No message
    ''' is shown; the method beeps and moves focus to whichever amount field is enabled.
    ''' </summary>
    Private Function ValidateAmount() As Boolean
        Try
            Dim dVATAmntDebit As Double
            Dim dVATAmntCredit As Double
            Dim boo As Boolean

            dVATAmntDebit = g_DataFunctions.GetValue(txt2.Text, False)
            dVATAmntCredit = g_DataFunctions.GetValue(txt3.Text, False)
            ' The comparison binds more tightly than the assignment, so boo holds the result of
            ' the test that the sum equals zero.
            boo = dVATAmntDebit + dVATAmntCredit = 0
            If boo Then
                dVATAmntCredit = g_DataFunctions.GetValue(txt6.Text, False)
                If dVATAmntCredit = 0 Then
                    Beep()
                    If txt2.Enabled Then
                        txt2.Focus()
                    Else
                        txt3.Focus()
                    End If
                    Exit Function
                End If
            End If

            ValidateAmount = True
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' The trimmed account number must match at least one Chanum in MLG001. If none matches,
    ''' message 296 is shown and the account field gets focus.
    ''' </summary>
    Private Function ValidateAccount() As Boolean
        Try
            Dim dvWrkView As DataView = Nothing
            Dim boo As Boolean

            Call modSFunctions.FindADORecord(0, 1, dvWrkView, "MLG001", "Chanum", "::" + Trim(txt0.Text), "", False)
            boo = dvWrkView.Count <> 0
            If Not boo Then
                Beep()
                MsgBox(g_Messages.ShowMessage(296), MsgBoxStyle.Exclamation, "")
                txt0.Focus()
            End If

            ValidateAccount = boo
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Copies the booking into frmRecording and ends the dialog with OK, even when the grid is
    ''' empty or nothing is copied. The grid columns are read by the indexes that GridAddLine uses.
    ''' </summary>
    Private Sub CloseForm()
        Try
            Dim sAcctNorm As String

            ' The values read through SelectedCells below come from this selection of the first
            ' row and its first cell.
            If grd.RowCount() > 0 Then
                grd.Rows(0).Selected = True
                grd.Rows(0).Cells(0).Selected = True
            End If

            If grd.RowCount() > 0 AndAlso F.Length(grd.SelectedCells(0).Value.ToString) > 0 Then
                frmRecording.ChkSingleBooking.Checked = True

                ' When either side holds more than one entry, that side is shown as "DIV". A side
                ' with a single entry shows an actual account: the first non-zero debit row on the
                ' debit side, or the selected row's account on the credit side.
                If m_uvSBook.DebitN > 1 Or m_uvSBook.CreditN > 1 Then
                    'Compound Booking
                    If m_uvSBook.DebitN > 1 Then
                        frmRecording.txt0.Text = "DIV"
                    Else
                        frmRecording.txt0.Text = GetDebitAccount()
                    End If

                    If m_uvSBook.CreditN > 1 Then
                        frmRecording.txt1.Text = "DIV"
                    Else
                        frmRecording.txt1.Text = grd.SelectedCells(0).Value.ToString
                    End If
                Else
                    'Single Booking
                    frmRecording.txt0.Text = grd.SelectedCells(0).Value.ToString
                    frmRecording.txt1.Text = ""
                End If
                frmRecording.txt4.Text = Format(m_uvSBook.Debit, "Standard")
                frmRecording.txt3.Text = Format(grd.SelectedCells(1).Value.ToString, "{0}") 'Text
                frmRecording.cbo0.Text = Format(cbo0.Text.ToString, "{0}")
                ' The currency, rate and foreign VAT are copied from columns 4 to 6 only when the
                ' account allows a foreign currency, and the global FC flag is raised at the same
                ' time.
                If bAcctAllowFC1 Then
                    modGLDeclares.globalVarsGL.bFCFlag = True
                    frmRecording.cbo1.Text = Format(grd.SelectedCells(4).Value.ToString, "{0}") 'ForCurCode
                    frmRecording.txt7.Text = grd.SelectedCells(5).Value.ToString   'Currate
                    sAcctNorm = grd.SelectedCells(4).Value.ToString
                    frmRecording.txt8.Text = Format(grd.SelectedCells(6).Value.ToString, "Standard")
                End If

                frmRecording.picEnable(False)
                frmRecording.cmd0.Enabled = True
            End If
            ' Ends the dialog without disposing it, so SaveData2 still reads its grid; under Mono a
            ' hidden dialog would leave its caller disabled.
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Returns the account in column 0 of the first row whose debit column parses to a non-zero
    ''' value. Example: rows with debits "" and "0.00" are skipped, and a row with "120.00" supplies
    ''' the account. If no row qualifies, the selected cell's value is returned.
    ''' </summary>
    Private Function GetDebitAccount() As String
        For Each r As DataGridViewRow In grd.Rows
            If r.Cells(2).Value IsNot Nothing AndAlso F.Length(r.Cells(2).Value.ToString) > 0 AndAlso g_DataFunctionsDB.GetValue3(r.Cells(2).Value.ToString, globalvars.g_sCompanyCurrency) <> 0 Then Return r.Cells(0).Value.ToString
        Next
        Return grd.SelectedCells(0).Value.ToString
    End Function

    ''' <summary>
    ''' Compares the two label totals after parsing them in the company currency. The equality is
    ''' exact, so any difference, however small, fails with message 298 and puts focus on the debit
    ''' field.
    ''' </summary>
    Private Function ValidateBalance() As Boolean
        Try
            Dim dLiabAmnt As Double
            Dim dAssetsAmnt As Double

            dLiabAmnt = g_DataFunctionsDB.GetValue3(Label10.Text, globalvars.g_sCompanyCurrency)
            dAssetsAmnt = g_DataFunctionsDB.GetValue3(Label11.Text, globalvars.g_sCompanyCurrency)

            ValidateBalance = dLiabAmnt = dAssetsAmnt
            If Not ValidateBalance Then
                Beep()
                MsgBox(g_Messages.ShowMessage(298), MsgBoxStyle.Exclamation, "")
                txt2.Focus()
            End If

        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' The same handler runs for both combos, and in both cases it stores cbo1's text.
    ''' cbo_LostFocus compares against this stored value to detect a change of currency.
    ''' </summary>
    Private Sub cbo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo1.GotFocus, cbo0.GotFocus
        Try
            cbo1.Tag = cbo1.Text
        Catch ex As Exception
        End Try
    End Sub
    Private Sub cbo1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cbo1.KeyPress
        Dim i As Short = F.GVal(sender.name)

        Try
            ' Every typed character is turned to upper case. It is passed on for further handling
            ' only when the Tag is not empty and the character is not a control character (code
            ' below 32).
            If Not Char.IsUpper(e.KeyChar) Then e.KeyChar = UCase(e.KeyChar)
            If F.Length(CStr(sender.Tag)) <= 0 Or Asc(e.KeyChar) < 32 Then
                Exit Sub
            End If
            e.KeyChar = F.EditKeyPressControl(sender, e.KeyChar)
        Catch ex As Exception
        End Try
    End Sub
    Private Sub cbo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo1.LostFocus, cbo0.LostFocus
        Dim i As Short

        Try
            i = F.GVal(sender.name)
            ' Case 0 runs any pending VAT calculation. Case 1 reacts only when the currency
            ' differs from the value stored at focus: it reloads the exchange groups and remembers
            ' the new code, or clears the code when the field was emptied.
            Select Case i
                Case 0
                    If chkVATCalc.Checked Then
                        GetVATAmount(0)
                        chkVATCalc.Checked = False
                    End If
                Case 1
                    If cbo1.Text <> Format(cbo1.Tag.ToString, "{0}") Then
                        If F.Length(cbo1.Text) > 0 Then
                            CheckFCCode()
                            ReloadcboTable0()
                            sAcctFCCode1 = Trim(cbo1.Text)
                        Else
                            sAcctFCCode1 = ""
                        End If
                        LoadcboTable0()
                    End If
            End Select
            'Get Exchange Rates
            If F.Length(cbo1.Text) > 0 And UCase(Trim(cbo1.Text) <> UCase(cbo1.Tag)) Then GetExchRate()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds cbo0 with a blank first entry, followed by every non-empty CurExchGrp in MLF010.
    ''' The groups are added only while cbo0 still has text, and there is no duplicate check.
    ''' Afterwards the text is restored from the Tag, or the blank entry is selected.
    ''' </summary>
    Private Sub ReloadcboTable0()
        Dim sCurExchGrp As String = Nothing
        Dim dvWrkView As New DataView
        Dim i As Short

        Try
            cbo0.Items.Clear()
            cbo0.Items.Add("")
            modSFunctions.FindADORecord(0, 1, dvWrkView, "MLF010", "", "", "", False)
            If dvWrkView.Count > 0 And Len(cbo0.Text) > 0 Then
                For i = 0 To dvWrkView.Count - 1
                    sCurExchGrp = Format(dvWrkView.Item(i).Item("CurExchGrp").ToString, "{0}")
                    If F.Length(sCurExchGrp) > 0 Then cbo0.Items.Add(sCurExchGrp)
                Next
            End If
            If Len(cbo0.Tag) > 0 Then
                cbo0.Text = cbo0.Tag
            Else
                cbo0.SelectedIndex = 0
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Returns a query for the MLF010 rows of one exchange code, with the trimmed code placed
    ''' between single quotes and the rows grouped by CurExchGrp. When an exception occurs, the
    ''' function returns whatever text had been built up to that point.
    ''' </summary>
    Private Function CreateMLF010_CurExchCode(ByVal sCurExchCode As String) As String
        Try
            CreateMLF010_CurExchCode = "SELECT [MLF010].* "
            CreateMLF010_CurExchCode = CreateMLF010_CurExchCode & "FROM [MLF010] "
            CreateMLF010_CurExchCode = CreateMLF010_CurExchCode & "WHERE (([CurExchCode]='" & F.CheckForQuote((Trim(sCurExchCode))) & "')) "
            CreateMLF010_CurExchCode = CreateMLF010_CurExchCode & "GROUP BY CurExchGrp"
        Catch ex As Exception
        End Try
    End Function
    Private Sub mnu0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu0_0.Click, mnu0_1.Click
        Dim i As Short = F.GVal(sender.name)
        Dim sSecurity As String

        Try
            ' bBusy stops re-entry while a menu action is running.
            If bBusy Then
                Exit Sub
            End If
            bBusy = True
            Cursor = System.Windows.Forms.Cursors.WaitCursor

            Select Case i
                Case 0
                    sSecurity = "7.11.01.000"
                    ' Both menu items check the same right code but pass different extra
                    ' arguments: item 0 opens the edit path through the double-click handler, and
                    ' item 1 runs the cmd3 button action.
                    If g_DataEx.AccessRight(F.GVal(CStr(globalvars.g_lUserNr)), sSecurity, -1, -1) Then grd_DoubleClick(grd, Nothing)
                Case 1
                    sSecurity = "7.11.01.000"
                    If g_DataEx.AccessRight(F.GVal(CStr(globalvars.g_lUserNr)), sSecurity, 0, 0) Then
                        ' bBusy is False while cmd_Click runs and is set back to True afterwards,
                        ' before the common reset below.
                        bBusy = False
                        cmd_Click(cmd3, e)
                        bBusy = True
                    End If
            End Select

            Cursor = System.Windows.Forms.Cursors.Default
            bBusy = False
        Catch ex As Exception
        End Try
    End Sub

    Private Sub grd_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grd.ColumnHeaderMouseClick
        Try
            ' Clicks on the headers of columns 11 to 15 do nothing. Any other header click sets
            ' nSColumn to 16 and saves the column widths.
            Select Case e.ColumnIndex
                Case 11 To 15
                Case Else
                    nSColumn = 16
                    Call SaveColumnSizeWidth()
            End Select
        Catch ex As Exception
        Finally
        End Try
    End Sub
    Private Sub grd_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.DoubleClick
        Try
            Cursor = System.Windows.Forms.Cursors.WaitCursor

            ' Editing starts only when the account field is empty; otherwise the double-click just
            ' beeps. In both cases btn0 and btn1 end up disabled.
            If Len(txt0.Text) > 0 Then
                Beep()
            Else
                txt0.Enabled = True
                txt0.Focus()
                EditSingleRecording()
            End If
            btn0.Enabled = False
            btn1.Enabled = False

            Cursor = System.Windows.Forms.Cursors.Default
        Catch ex As Exception
        End Try
    End Sub
End Class
