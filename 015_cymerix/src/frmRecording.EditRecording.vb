' Loads one ledger line, picked from the grid grd0, into the form's edit controls, and handles
' double-clicks on the grid and the exchange-rate recalculation button. A double-click calls
' EditRecording, which reads key columns from the selected row and checks access through
' g_DataEx.IsItOkayToEnter. It then queries the voucher's lines into dvLedger and the chosen line
' into dvShowUpdate, fills amount, account, date, currency, VAT and centre fields, and removes the
' row from the grid. Accounts that are "DIV" or empty switch the form to split-booking mode
' through SB_LoadMultiRec instead of the single-booking centre lookup. Option Compare Text makes
' every string comparison here case-insensitive, including the "DIV" checks and the VAT rate
' match.
Option Compare Text

Imports System.Math

Partial Public Class frmRecording
    Inherits System.Windows.Forms.Form

#Region "Main Functions"
    ''' <summary>
    ''' Puts the grid row under the cursor into edit mode. Column positions depend on txtS10: when
    ''' it is empty, keys come from fixed offsets near the grid's end (ColumnCount-9 and -8);
    ''' otherwise they come from the last two columns. Any exception unchecks chkVATCalc and clears
    ''' bInitGrid, leaving whatever fields were already filled.
    ''' </summary>
    Private Sub EditRecording()

        Dim lTRecord As String = String.Empty
        Dim CCRecord As String = String.Empty
        Dim lsRecord As String = String.Empty

        ' dvLedger holds every line of the voucher, ordered by Bkgvouchseq. dvLedger3 only tests
        ' whether the transaction already exists in MLG005.
        Dim dvLedger As New DataView
        Dim dvLedger2 As New DataView
        Dim dvLedger3 As New DataView

        Dim nIndex As Short

        Dim nCounter As Short
        Dim nCounter2 As Short
        Dim sCostCentre As String
        Dim sCompany As String

        ' Voucher sequence used for the dvShowUpdate lookup; lTNr, without the underscore, is the
        ' transaction number kept on the form.
        Dim _lTNr As Integer
        Dim nVouchSeq2 As Integer

        Dim sSlct As String
        Dim sSlct2 As String
        Dim sFlds As String
        Dim sFlds2 As String

        Dim bFound2 As Boolean

        Dim dAmount As Double
        Dim dAmount2 As Double
        Dim dVATAmount As Double

        Dim dVATBase As Double

        Dim dtDateConv As Date

        Try

            ' Remembered before any selection change, because the edited row is removed by this
            ' index near the end.
            nWhatRow = grd0.CurrentRow.Index
            ' bInitGrid stays set while cells are read, presumably so grid selection handlers can
            ' ignore these reads.
            bInitGrid = True

            ' Column 3 holds the voucher number, which is shown at once in lblVoucher.
            If F.Length(grd0.SelectedCells(3).Value.ToString) > 0 Then
                lTRecord = grd0.SelectedCells(3).Value.ToString
                Me.Controls("lblVoucher").Text = lTRecord
            End If

            ' An empty txtS10 means the grid uses the layout with account columns 1 and 2 and view
            ' columns near the end.
            If txtS10.Text = "" Then

                If F.Length(grd0.SelectedCells(grd0.ColumnCount - 9).Value.ToString) > 0 Then
                    lblOption.Tag = grd0.SelectedCells(grd0.ColumnCount - 9).Value.ToString
                End If
                If F.Length(grd0.SelectedCells(grd0.ColumnCount - 8).Value.ToString) > 0 Then
                    lTNr = F.GVal(grd0.SelectedCells(grd0.ColumnCount - 8).Value.ToString)
                End If

                ' When the sequence column is blank, _lTNr falls back to nIndex, which is still
                ' its default 0 here.
                If F.Length(grd0.SelectedCells(grd0.ColumnCount - 9).Value.ToString) > 0 Then
                    _lTNr = F.GVal(grd0.SelectedCells(grd0.ColumnCount - 9).Value.ToString)
                Else
                    _lTNr = nIndex
                End If

                ' The second account (column 2) is read only if the first account (column 1) is
                ' present.
                If F.Length(grd0.SelectedCells(1).Value.ToString) > 0 Then
                    CCRecord = grd0.SelectedCells(1).Value.ToString
                    If F.Length(grd0.SelectedCells(2).Value.ToString) > 0 Then
                        lsRecord = grd0.SelectedCells(2).Value.ToString
                    End If
                End If

                sCOView = ""
                If F.Length(grd0.SelectedCells(grd0.ColumnCount - 2).Value.ToString) > 0 Then
                    sCOView = grd0.SelectedCells(grd0.ColumnCount - 2).Value.ToString
                End If

                sCCView = ""
                If F.Length(grd0.SelectedCells(grd0.ColumnCount - 3).Value.ToString) > 0 Then
                    sCCView = grd0.SelectedCells(grd0.ColumnCount - 3).Value.ToString
                End If
            Else

                ' In this layout the column ColumnCount-2 serves three uses: it is the option tag,
                ' the voucher sequence nVouchSeq2 for the later reload, and it fixes _lTNr at 1.
                If F.Length(grd0.SelectedCells(grd0.ColumnCount - 2).Value.ToString) > 0 Then
                    lblOption.Tag = grd0.SelectedCells(grd0.ColumnCount - 2).Value.ToString
                End If
                If F.Length(grd0.SelectedCells(grd0.ColumnCount - 1).Value.ToString) > 0 Then
                    lTNr = F.GVal(grd0.SelectedCells(grd0.ColumnCount - 1).Value.ToString)
                End If

                If F.Length(grd0.SelectedCells(grd0.ColumnCount - 2).Value.ToString) > 0 Then
                    nVouchSeq2 = F.GVal(grd0.SelectedCells(grd0.ColumnCount - 2).Value.ToString)
                    _lTNr = 1
                Else
                    _lTNr = nIndex
                End If

            End If

            ' Cleared once the key cells have been read; it is set again before the row is
            ' removed.
            bInitGrid = False

            sRecord = lTNr
            ' Editing goes ahead only if the transaction number can be entered under the "MLG005T"
            ' key; otherwise nothing is loaded.
            If g_DataEx.IsItOkayToEnter("MLG005T", sRecord, bMango) Then

                ' Selection strings pair a "1" with each value, in the order of the field list.
                ' With lTNr 42 and voucher V7 this gives "1;42;1;V7" against
                ' "BkgTranNr;Bkgvoucher".
                sSlct = "1;" & lTNr & ";1;" & lTRecord
                sFlds = "BkgTranNr;Bkgvoucher"
                ' Same as sSlct with the sequence added, so dvShowUpdate narrows to the single
                ' line being edited.
                sSlct2 = "1;" & lTNr & ";1;" & lTRecord & ";1;" & _lTNr
                sFlds2 = "BkgTranNr;Bkgvoucher;Bkgvouchseq"

                If txtS10.Text = "" Then
                    bFlag = FindADORecord(0, 1, dvLedger, m_sTable, sFlds, sSlct, "Bkgvouchseq", False)
                    bFound2 = FindADORecord(0, 1, dvShowUpdate, m_sTable, sFlds2, sSlct2, "Bkgvouchseq", False)
                Else
                    ' If the transaction is already in MLG005, message 509 is shown, the "MLG005T"
                    ' entry is released through ExitOpenForms and the edit is abandoned.
                    bFlag = FindADORecord(0, 1, dvLedger3, "MLG005", sFlds, sSlct, "", False)
                    If dvLedger3.Count > 0 Then
                        Beep()
                        MsgBox(g_Messages.ShowMessage(509), vbInformation, CType(globalVarsGL, zalnoRex.GLGlobalConstants).APP_SIGN)
                        bFlag = g_DataEx.ExitOpenForms("MLG005T", sRecord, "")
                        Exit Sub
                    End If
                    bFlag = FindADORecord(0, 1, dvLedger, m_sTable, sFlds, sSlct, "Bkgvouchseq", False)
                    bFound2 = FindADORecord(0, 1, dvShowUpdate, m_sTable, sFlds2, sSlct2, "Bkgvouchseq", False)
                End If

                ' Everything below reads only the first matching line; with no match, the grid row
                ' stays and no fields change.
                If dvShowUpdate.Count > 0 Then
                    With dvShowUpdate.Item(0)

                        ' Debit goes into dAmount2 and credit into dAmount; most later choices
                        ' take the debit side when it is non-zero.
                        dAmount2 = g_DataFunctions.GetValue(.Item("BkgAmountDebit").ToString, False)
                        dAmount = g_DataFunctions.GetValue(.Item("BkgAmountCredit").ToString, False)

                        If dAmount2 <> 0 Then
                            lblAmounts.Text = dAmount2
                        Else
                            lblAmounts.Text = dAmount
                        End If
                        '******************************************************************************************
                        '**  Check if VAT is included in both debtor and VAT amount for when VAT is present
                        '******************************************************************************************

                        If F.Length(Format(.Item("BkgVATCode").ToString(), "{0}")) > 0 Then

                            ' Comparing a Double with False converts False to 0, so this branch is
                            ' taken when both sides are zero, and then no VAT adjustment is made.
                            If dAmount2 = False And dAmount = False Then

                            Else
                                ' The figure of the row's own side is adjusted. With debit 100
                                ' and VAT base 19, a VAT-inclusive row with a VAT sequence gives
                                ' 119. A row with neither gives 81. Mixed cases are left unchanged.
                                If .Item("BkgVATIncl") And F.GVal(Format(.Item("BkgVouSeqVAT").ToString(), "{0}")) > 0 Then
                                    If dAmount <> 0 Then
                                        dAmount += g_DataFunctions.GetValue(Format(.Item("BkgVATBase").ToString(), "{0}"), False)
                                    Else
                                        dAmount2 += g_DataFunctions.GetValue(Format(.Item("BkgVATBase").ToString(), "{0}"), False)
                                    End If
                                End If
                                If Not .Item("BkgVATIncl") And Not F.GVal(Format(.Item("BkgVouSeqVAT").ToString(), "{0}")) > 0 Then
                                    If dAmount <> 0 Then
                                        dAmount -= g_DataFunctions.GetValue(CStr(.Item("BkgVATBase")), False)
                                    Else
                                        dAmount2 -= g_DataFunctions.GetValue(CStr(.Item("BkgVATBase")), False)
                                    End If
                                End If

                            End If
                        End If

                        ' Fields are filled if either amount is non-zero or the line carries a VAT
                        ' or currency code; an all-empty line only gets the enabling and grid
                        ' steps that follow.
                        If dAmount2 <> False Or dAmount <> False Or F.Length(Format(.Item("BkgVATCode").ToString(), "{0}")) > 0 Or F.Length(Format(.Item("BkgFCCode").ToString(), "{0}")) > 0 Then

                            lblMode.Text = "Edit"
                            lblTNr.Text = lTNr
                            Me.Controls("lblVoucher").Text = lTRecord
                            ' A non-empty lblTNr.Tag makes grd0_CellDoubleClick skip
                            ' EditRecording, so this marks a line as loaded.
                            lblTNr.Tag = _lTNr

                            msk0.Text = Format(.Item("BkgEntryDate"), globalvars.g_sDateFormat)

                            If dAmount2 <> False Then
                                txt4.Text = Format(dAmount2, "Standard")
                            Else
                                txt4.Text = Format(dAmount, "Standard")
                            End If

                            ' In grid mode the accounts come from the grid cells. Otherwise a
                            ' debit line shows Bkgacctnum first and a credit line shows the
                            ' opposite account first; if both amounts are zero, txt0 and txt1 keep
                            ' their earlier text.
                            If txtS10.Text = "" Then
                                txt0.Text = CCRecord
                                txt1.Text = lsRecord
                            Else

                                If dAmount2 <> False Then
                                    txt0.Text = Format(.Item("Bkgacctnum").ToString, "{0}")
                                    txt1.Text = Format(.Item("BkgacctnumOpp").ToString, "{0}")
                                ElseIf dAmount <> False Then
                                    txt0.Text = Format(.Item("BkgacctnumOpp").ToString, "{0}")
                                    txt1.Text = Format(.Item("Bkgacctnum").ToString, "{0}")
                                End If
                            End If

                            ' Account descriptions are filled only when g_bCCCOFlag is off; lookup
                            ' errors are swallowed and leave the labels as they were.
                            If Not CType(globalvars, ixleNia.innVersions).g_bCCCOFlag Then
                                Try
                                    lbl59.Text = GetAccountText(txt0.Text)
                                    lbl60.Text = GetAccountText(txt1.Text)
                                Catch ex As Exception

                                End Try
                            End If

                            '******************************************************************************************
                            '**  Call VAT function to display Description
                            '**  Set the search double click flag
                            '******************************************************************************************
                            bShowVATCode = True
                            ' bShowVATCode is true only for the duration of this call, so it
                            ' affects nothing else.
                            ReadAccountBoth()
                            bShowVATCode = False
                            '******************************************************************************************
                            '**  Call Extended FC Function to fill Sales Tax cbos
                            '******************************************************************************************
                            LoadTable(bAcctAllowFC1, sAcctFCCode1)

                            ' Voucher, voucher group and text are copied as plain strings from the
                            ' ledger line.
                            txt2.Text = Format(.Item("BkgVoucher").ToString, "{0}")

                            cbo0.Text = Format(.Item("BkgVouchergr").ToString, "{0}")

                            ' A visible msk1 is overwritten with the stored voucher date only if
                            ' it already holds a valid date; a hidden msk1 just mirrors the entry
                            ' date.
                            If msk1.Visible Then
                                If IsDate(msk1.Text) Then
                                    msk1.Text = Format(.Item("BkgVoudate"), globalvars.g_sDateFormat)
                                End If
                            Else
                                msk1.Text = msk0.Text
                            End If

                            txt3.Text = Format(.Item("BkgText").ToString, "{0}")

                            ' Foreign-currency lines load the code, the rate with 4 decimals and
                            ' no digit grouping, and the absolute currency amount, so a credit
                            ' shows as positive. Setting bFCFlag here is what later enables
                            ' cmd12_Click.
                            If F.Length(Format(.Item("BkgFCCode").ToString, "{0}")) > 0 Then
                                cbo1.Text = Format(.Item("BkgFCCode").ToString, "{0}")
                                txt7.Text = FormatNumber(g_DataFunctions.GetValue(CStr(.Item("BkgExchRate")), False), 4, TriState.UseDefault, TriState.UseDefault, TriState.False)
                                txt8.Text = Format(Abs(g_DataFunctions.GetValue(.Item("BkgFCAmount").ToString, False)), "Standard")
                                globalVarsGL.bFCFlag = True
                                ChangeFormat(0)
                            End If

                            ' VAT applies only when both accounts are real (not "DIV" and not
                            ' blank) and the line has a VAT code. Otherwise the VAT fields are
                            ' disabled and bVATFlag is cleared.
                            If Not (txt0.Text = "DIV" Or txt1.Text = "DIV" Or txt0.Text = "" Or txt1.Text = "") And F.Length(Format(.Item("BkgVATCode").ToString, "{0}")) > 0 Then

                                ' With btn15_1 unchecked, the VAT fields are neither enabled nor
                                ' disabled and keep their previous state.
                                If btn15_1.Checked Then
                                    bVATFlag = True
                                    EnableVATFields(True)
                                    txt5.Text = Format(.Item("BkgVATCode").ToString, "{0}")

                                    ' The VAT code is checked against the entry date when msk0
                                    ' parses as a date, and against today otherwise.
                                    dtDateConv = Date.Today
                                    If IsDate(msk0.Text) Then
                                        dtDateConv = CDate(msk0.Text)
                                    End If

                                    bFlag = CheckAccountVAT2(txt5.Text, 0, dtDateConv)

                                    dVATBase = g_DataFunctions.GetValue(CStr(.Item("BkgVATBase")), False)
                                    txt6.Text = Format(dVATBase, "Standard")


                                    ' Holds the VAT base. cmd12_Click resets it to 0 after a rate
                                    ' recalculation.
                                    lblAmounts.Tag = dVATBase

                                    ' The stored fraction is scaled to a percent and formatted
                                    ' with "0.0#", so 0.19 gives "19.0" and 0.075 gives "7.5".
                                    ' Only the first two list items are compared, and with no
                                    ' match the selection stays as it was.
                                    If cboVAT.Items.Count > 1 Then
                                        dVATAmount = g_DataFunctions.GetValue(CStr(.Item("BkgVATPercent")), False)
                                        If cboVAT.Items(0) = Format(dVATAmount * 100, "0.0#") Then
                                            cboVAT.SelectedIndex = 0
                                        ElseIf cboVAT.Items(1) = Format(dVATAmount * 100, "0.0#") Then
                                            cboVAT.SelectedIndex = 1
                                        End If
                                    End If
                                End If
                            Else
                                EnableVATFields(False)
                                bVATFlag = False
                            End If

                        End If

                        ' Runs whether or not the fields above were filled, enabling the amount
                        ' and currency inputs.
                        picEnable(True)

                        ' Single-booking path: the edited line's centre and company go to
                        ' txt9/txt10, and the counter line's go to txt11/txt12.
                        If Not (txt0.Text = "DIV" Or txt1.Text = "DIV" Or txt0.Text = "" Or txt1.Text = "") Then
                            cmd0.Enabled = False

                            ' Disables actions on the main form while this line is being edited.
                            frmMain.btn4.Enabled = False
                            frmMain.mnu1_2.Enabled = False

                            '******************************************************************************************
                            '  Load Centres
                            '******************************************************************************************
                            sCostCentre = Format(.Item("BkgCC").ToString, "{0}")
                            txt9.Text = sCostCentre

                            sCompany = Format(.Item("BkgCo").ToString, "{0}")
                            txt10.Text = sCompany

                            ' Only the voucher's second line (index 1) is used. Index 0 is passed
                            ' over, and the loop exits at the first index above 1. If the voucher
                            ' has fewer than two lines, CheckCCCO is not called and btn7 stays as
                            ' it was.
                            For nCounter = 0 To dvLedger.Count - 1
                                If nCounter = 1 Then
                                    If F.GVal(Format(dvLedger.Item(nCounter).Item("BkgTranNr").ToString, "{0}")) = lTNr Then
                                        ' If the second line has no cost centre, nCounter moves to
                                        ' the third line (index 2) when it exists. With only two
                                        ' lines the inner loop finds nothing and index 1 is kept.
                                        If dvLedger.Item(nCounter).Item("BkgCC").ToString = Nothing Or dvLedger.Item(nCounter).Item("BkgCC").ToString = "" Then
                                            For nCounter2 = 0 To dvLedger.Count - 1
                                                If nCounter2 > nCounter Then
                                                    nCounter = nCounter2
                                                    GoTo Skip
                                                End If
                                            Next
                                        End If
Skip:

                                        ' The transaction number is checked again because nCounter
                                        ' may now point at the third line.
                                        If F.GVal(Format(dvLedger.Item(nCounter).Item("BkgTranNr").ToString, "{0}")) = lTNr Then
                                            sCostCentre = Format(dvLedger.Item(nCounter).Item("BkgCC").ToString, "{0}")
                                            txt11.Text = sCostCentre

                                            sCompany = Format(dvLedger.Item(nCounter).Item("BkgCo").ToString, "{0}")
                                            txt12.Text = sCompany
                                        End If
                                    End If

                                    ' Both centre/company pairs are validated once txt11 and txt12
                                    ' are filled, or left unchanged if no line matched.
                                    CheckCCCO(False, 0)
                                    CheckCCCO(False, 1)

                                    btn7.Enabled = True

                                ElseIf nCounter > 1 Then
                                    Exit For
                                End If
                            Next
                        Else
                            ' Split-booking path: at least one side is "DIV" or empty, so the line
                            ' is handled as a multi-line booking.
                            cmd1.Enabled = True
                            btn2.Enabled = False
                            '****************************************************************************************
                            '   Read Accounts
                            '****************************************************************************************
                            If txt0.Text = "DIV" Or txt0.Text = "" Then
                                ' When the first side is the split one, the second account's
                                ' validity and currency settings move into the first slot. The
                                ' second slot is then reset either way.
                                bAcctValid1 = bAcctValid2
                                bAcctAllowFC1 = bAcctAllowFC2
                                sAcctFCCode1 = sAcctFCCode2
                            End If

                            bAcctValid2 = False
                            bAcctAllowFC2 = False
                            sAcctFCCode2 = ""
                            '****************************************************************************************
                            '   Display Currency
                            '****************************************************************************************
                            Try
                                ' In grid mode the amount is re-read from grid column 7 in the
                                ' company currency; a missing or bad cell leaves txt4 as already
                                ' set.
                                If txtS10.Text = "" Then
                                    txt4.Text = Format(g_DataFunctionsDB.GetValue3(grd0.SelectedCells(7).Value.ToString, CType(globalvars, ixleNia.innDatabase).g_sCompanyCurrency), "Standard")
                                End If
                            Catch ex As Exception

                            End Try

                            ' These flags and TabSetControls(False) put the form into split-edit
                            ' state before SB_LoadMultiRec loads the voucher's lines.
                            ChkSingleBooking.Checked = True
                            chkEditSplit.Checked = True
                            bStatus = True
                            bStats = False
                            TabSetControls(False)
                            btn15_5.Visible = True
                            SB_LoadMultiRec()

                        End If

                        bInitGrid = False

                        ' Selection moves to the next row if one exists, otherwise to the last
                        ' row. With 5 rows, editing index 2 selects row 3, and editing index 4
                        ' selects row 4, which is then removed.
                        If grd0.RowCount - 1 >= nWhatRow + 1 Then
                            grd0.Rows(grd0.CurrentRow.Index + 1).Selected = True
                            grd0.SelectedCells(2).Selected = True
                        ElseIf grd0.RowCount - 1 <= nWhatRow + 1 Then
                            grd0.Rows(grd0.RowCount - 1).Selected = True
                            grd0.SelectedCells(2).Selected = True
                        End If


                        ' Set before the removal below and not cleared again on this path.
                        bInitGrid = True

                        ' Removes the edited row by the index saved on entry; with an empty grid,
                        ' the total labels are zeroed instead.
                        If grd0.RowCount > 0 Then
                            grd0.Rows.RemoveAt(nWhatRow)
                        Else
                            ClearGrid()
                        End If

                    End With
                End If

                ' For the txtS10 layout, dvShowUpdate is reloaded by the sequence from the grid
                ' (nVouchSeq2) rather than _lTNr, after the MLG005 check is repeated.
                If txtS10.Text <> "" Then
                    sSlct2 = "1;" & lTNr & ";1;" & lTRecord & ";1;" & nVouchSeq2
                    sFlds2 = "BkgTranNr;Bkgvoucher;Bkgvouchseq"

                    ' The check uses sSlct, the transaction and voucher only, so any existing
                    ' MLG005 line of this transaction stops the edit.
                    bFlag = FindADORecord(0, 1, dvLedger3, "MLG005", sFlds, sSlct, "", False)
                    If dvLedger3.Count > 0 Then
                        Beep()
                        MsgBox(g_Messages.ShowMessage(509), vbInformation, CType(globalVarsGL, zalnoRex.GLGlobalConstants).APP_SIGN)
                        bFlag = g_DataEx.ExitOpenForms("MLG005T", sRecord, "")
                        Exit Sub
                    End If
                    bFound2 = FindADORecord(0, 1, dvShowUpdate, m_sTable, sFlds2, sSlct2, "Bkgvouchseq", False)
                End If
            End If

        Catch ex As Exception
            ' Any failure while loading leaves VAT recalculation unchecked and the grid-init flag
            ' cleared.
            chkVATCalc.Checked = False
            bInitGrid = False
        End Try

    End Sub

    ''' <summary>
    ''' Zeroes the total labels Label10 to Label16 and marks the grid as having a blank row. Each
    ''' Tag is set to "0" first, and the shown text is formatted from that Tag in the company
    ''' currency.
    ''' </summary>
    Public Sub ClearGrid()
        Dim nCounter As Short
        Try
            For nCounter = 0 To 6
                CType(Me.Controls("Label1" & nCounter), Label).Tag = "0"

                CType(Me.Controls("Label1" & nCounter), Label).Text = g_DataFunctionsDB.ReturnFormattedNum4(CDbl(CType(Me.Controls("Label1" & nCounter), Label).Tag), CType(globalvars, ixleNia.innDatabase).g_sCompanyCurrency)
            Next
            bBlankRowPresent = True
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Enables or disables txt3 to txt8 in grp3, plus pnl1 and cbo1. Errors are swallowed, so a
    ''' missing text box ends the loop and leaves pnl1 and cbo1 unchanged.
    ''' </summary>
    Public Sub picEnable(ByVal bEnable As Boolean)
        Dim nCounter As Short
        Try
            nCounter = 0
            For nCounter = 3 To 8
                If nCounter <> 2 Then
                    CType(Me.grp3.Controls("txt" & nCounter), TextBox).Enabled = bEnable
                End If
            Next

            pnl1.Enabled = bEnable
            cbo1.Enabled = bEnable
        Catch ex As Exception

        End Try
    End Sub
#End Region
#Region "General Event Handlers"
    ''' <summary>
    ''' A double-click on a data row starts editing, but only when m_index is 0.
    ''' </summary>
    Private Sub grd0_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd0.CellDoubleClick
        Try
            ' Blank rows, and the row whose first cell equals message nBase3 + 98, cannot be
            ' edited.
            If grd0.SelectedCells(0).Value.ToString = "" Or grd0.SelectedCells(0).Value.ToString = g_Messages.ShowMessage(CType(globalvars, ixleNia.innConstants).nBase3 + 98) Then
                Exit Sub
            End If
            If F.GVal(grd0.RowCount) > 0 Then
                If m_index = 0 Then 'Edit Recording
                    bFlagBusy = True
                    bFlagVoucher = True
                    Cursor = Cursors.WaitCursor

                    btn1.Enabled = False
                    btn2.Enabled = False

                    ' Normalised so the length test below never sees Nothing.
                    If lblTNr.Tag = Nothing Then
                        lblTNr.Tag = ""
                    End If
                    ' A non-empty tag means a line is already loaded, because EditRecording sets
                    ' lblTNr.Tag, so no second line is loaded over it.
                    If F.Length(lblTNr.Tag) > 0 Then
                    Else
                        ' After loading, the account texts are mirrored into the hidden cbo7 and
                        ' cbo8, and the voucher into txtSB10.
                        EditRecording()

                        '*************************************************************
                        '   Load Hidden Cboes and txtBox
                        '*************************************************************
                        Try
                            cbo7.Text = txt0.Text
                            cbo8.Text = txt1.Text
                        Catch ex As Exception

                        End Try

                        txtSB10.Text = txt2.Text
                        bOption = True
                        ' bOption is true only while tsbMenu_Click reapplies btn15_0's menu state,
                        ' then cleared.
                        If btn15_0.Checked Then
                            tsbMenu_Click(btn15_0, Nothing)
                        End If
                        bOption = False
                        btn8.Enabled = False
                        btn12.Enabled = False
                        btn19.Enabled = False
                    End If

                    '*************************************************************
                    '   Set appropriate splitted field on when selected
                    '*************************************************************
                    If chkSingleAllDel.Checked Then
                        ' A pending single-delete switch turns the loaded line into an add and is
                        ' reset, so it applies only once.
                        lblMode.Text = "Add"
                        chkSingleAllDel.Checked = False
                    Else
                        lblMode.Text = "Edit"
                    End If

                    ' The grid stays disabled until another part of the form re-enables it, so
                    ' only one line is edited at a time.
                    Cursor = Cursors.Default
                    msk0.Focus()
                    grd0.Enabled = False
                ElseIf m_index = 1 Then 'Delete Recording
                ElseIf m_index = 2 Then 'Preview Recording
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Recomputes the local amount from the exchange rate and the foreign-currency amount, but only
    ''' for a currency line while cbo0 is enabled.
    ''' </summary>
    Private Sub cmd12_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd12.Click
        Try
            If globalVarsGL.bFCFlag And cbo0.Enabled Then
                bExchRate = True
                GetExchRate()
                Dim dAmount, dAmount2, dAmount3 As Double
                ' Rate and currency amount are read after GetExchRate, so the product uses
                ' whatever rate txt7 shows at that moment.
                dAmount = g_DataFunctions.GetValue(txt7.Text.ToString, False)
                dAmount2 = g_DataFunctions.GetValue(txt8.Text.ToString, False)
                ' Local amount is the currency amount times the rate; 200 at rate 1.2500 shows as
                ' 250.00 in txt4.
                dAmount3 = (dAmount2 * dAmount)
                txt4.Text = Format(dAmount3, "Standard")
                ' lblAmounts takes the parsed value of the formatted txt4, so it carries the same
                ' rounding as the displayed text.
                lblAmounts.Text = g_DataFunctions.GetValue(txt4.Text.ToString, False)
                lblAmounts.Tag = 0
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region
End Class
