' Loads one stored booking line into the recording form for editing, and offers access-checked
' entry points for editing or adding a line. CopyExchangeTranscient finds the line by transaction
' number, voucher and voucher sequence, first in m_sTable and then in m_sTable3. It adjusts the
' debit or credit by the VAT base and copies account, currency, VAT and cost-centre data into the
' form's controls. If both accounts are real, the line is edited on its own. If an account is DIV
' or empty, the form switches to split editing through SB_LoadMultiRec.
Option Compare Text

Imports System.ComponentModel
Imports System.Windows.Forms.Form
Imports System.Windows.Forms.ToolStripItem
Imports System.Data

Partial Public Class frmRecording
    Inherits System.Windows.Forms.Form

    'global variables - Do not change!

    'Copy exchange (Transcient)
    Private Sub CopyExchangeTranscient(sText As String, lTNrT As Integer, lKey As Integer, sBookingText As String)

        Dim bFlagT As Boolean
        Dim dDebit, dCredit, dValue As Double
        Dim dVATBase As Date
        Dim dvRecordselect As DataRowView
        Dim sSelect As String
        Dim sSelect2 As String
        Dim sFields As String
        Dim sFields2 As String
        Dim sCode As String = String.Empty
        Dim sName As String = String.Empty
        Dim dvRecords As DataView

        ' Holds every line of the voucher; only its row at index 1 is read later, to fill the
        ' second cost-centre pair.
        dvRecords = New DataView()

        Try

            ' If the grid has no current row this throws, and the Catch block resets bInitGrid.
            nWhatRow = grd0.CurrentRow.Index
            bInitGrid = True

            Controls("lblVoucher").Text = sText
            lblOption.Tag = "1"

            bInitGrid = False
            sRecord = lTNrT

            ' When entry is refused, only the voucher label, lblOption.Tag and sRecord have
            ' changed.
            If g_DataEx.IsItOkayToEnter("MLG005T", sRecord, bMango) Then 'check that record can be entered.

                ' Each value in the select string is preceded by a 1, matching the fields in
                ' sFields. For example, lTNrT 512 and sText "R-7" give "1;512;1;R-7".
                sSelect = "1;" & lTNrT & ";" & "1" & ";" & sText
                sFields = "BkgTranNr;Bkgvoucher"

                bFlag = FindADORecord(0, 1, dvRecords, m_sTable, sFields, sSelect, "", False)

                sSelect2 = "1;" & lTNrT & ";" & "1" & ";" & sText & ";" & "1" & ";" & lKey
                sFields2 = "BkgTranNr;Bkgvoucher;Bkgvouchseq"

                ' Narrows to the single line whose sequence is lKey, kept in the shared
                ' dvShowUpdate view.
                bFlagT = FindADORecord(0, 1, dvShowUpdate, m_sTable, sFields2, sSelect2, "", False)

                ' Falls back to m_sTable3 and re-queries both views there, so dvRecords and
                ' dvShowUpdate always come from the same table.
                If dvShowUpdate.Count = 0 Then
                    sSelect = "1;" & lTNrT & ";" & "1" & ";" & sText
                    sFields = "BkgTranNr;Bkgvoucher"

                    bFlag = FindADORecord(0, 1, dvRecords, m_sTable3, sFields, sSelect, "", False)

                    sSelect2 = "1;" & lTNrT & ";" & "1" & ";" & sText & ";" & "1" & ";" & lKey
                    sFields2 = "BkgTranNr;Bkgvoucher;Bkgvouchseq"

                    bFlagT = FindADORecord(0, 1, dvShowUpdate, m_sTable3, sFields2, sSelect2, "", False)
                End If

                If dvShowUpdate.Count > 0 Then
                    dvRecordselect = dvShowUpdate.Item(0)

                    dDebit = g_DataFunctions.GetValue(dvRecordselect.Item("BkgAmountDebit").ToString, False)
                    dCredit = g_DataFunctions.GetValue(dvRecordselect.Item("BkgAmountCredit").ToString, False)


                    ' The label takes the raw amount before any VAT adjustment: debit if non-zero,
                    ' otherwise credit.
                    If dDebit <> 0.0 Then
                        lblAmounts.Text = dDebit
                    Else
                        lblAmounts.Text = dCredit
                    End If


                    'If there is a VAT Code then the line amount has to be deducted, as the VAT will be added by the BL
                    'Add all the numbers if there is a VAT Code
                    If F.Length(Format(dvRecordselect.Item("BkgVATCode").ToString, "{0}")) > 0 Then
                        ' For example, with VAT included, a VAT sequence of 3, credit 100 and base
                        ' 92, the credit becomes 192. The base goes to the credit only when the
                        ' credit is non-zero, otherwise to the debit.
                        If dvRecordselect.Item("BkgVATIncl") And F.GVal(Format(dvRecordselect.Item("BkgVouSeqVAT").ToString, "{0}")) > 0 Then
                            If dCredit <> 0 Then
                                dCredit += g_DataFunctions.GetValue(Format(dvRecordselect.Item("BkgVATBase").ToString, "{0}"), False)
                            Else
                                dDebit += g_DataFunctions.GetValue(Format(dvRecordselect.Item("BkgVATBase").ToString, "{0}"), False)
                            End If
                        End If
                        ' For example, with VAT not included, no VAT sequence, debit 108 and base
                        ' 100, the debit drops to 8.
                        If Not dvRecordselect.Item("BkgVATIncl") And Not F.GVal(Format(dvRecordselect.Item("BkgVouSeqVAT").ToString, "{0}")) > 0 Then
                            If dCredit <> 0 Then
                                dCredit -= g_DataFunctions.GetValue(dvRecordselect.Item("BkgVATBase"), False)
                            Else
                                dDebit -= g_DataFunctions.GetValue(dvRecordselect.Item("BkgVATBase"), False)
                            End If
                        End If

                    End If

                    'If the line has an amount OR a VAT-Code, then it will have to be recorded.
                    If dDebit <> 0.0 Or dCredit <> 0.0 Or F.Length(Format(dvRecordselect.Item("BkgVATCode").ToString, "{0}")) > 0 Then
                        'If there is data in the line, then it will have to be entered.
                        lblMode.Text = "Edit"

                        lblTNr.Text = lTNrT
                        Controls("lblVoucher").Text = sText
                        lblTNr.Tag = lKey

                        ' The edit box shows the VAT-adjusted amount, unlike lblAmounts.
                        If dDebit <> 0.0 Then

                            txt4.Text = Format(dDebit, "Standard")
                        Else

                            txt4.Text = Format(dCredit, "Standard")
                        End If

                        txt0.Text = Format(dvRecordselect.Item("Bkgacctnum").ToString, "{0}")
                        txt1.Text = Format(dvRecordselect.Item("BkgacctnumOpp").ToString, "{0}")

                        ' bShowVATCode is True only while both accounts are read. LoadTable then
                        ' uses the first account's currency settings.
                        bShowVATCode = True
                        ReadAccountBoth()
                        bShowVATCode = False
                        LoadTable(bAcctAllowFC1, sAcctFCCode1)

                        txt2.Text = Format(dvRecordselect.Item("BkgVoucher").ToString, "{0}")        'Invoice Number
                        cbo0.Text = Format(dvRecordselect.Item("BkgVouchergr").ToString, "{0}")      'Voucher

                        txt3.Text = sBookingText   'Description

                        ' Currency fields are filled only when the line has a currency code. The
                        ' rate gets four decimals without digit grouping, so 1.08 shows as
                        ' "1.0800".
                        If F.Length(Format(dvRecordselect.Item("BkgFCCode").ToString, "{0}")) > 0 Then
                            cbo1.Text = Format(dvRecordselect.Item("BkgFCCode").ToString, "{0}")       'Currency code
                            txt7.Text = FormatNumber(g_DataFunctions.GetValue(dvRecordselect.Item("BkgExchRate"), False), 4, TriState.UseDefault, TriState.UseDefault, TriState.False)  'Exchange rate
                            txt8.Text = Format(g_DataFunctions.GetValue(dvRecordselect.Item("BkgFCAmount"), False), "Standard")    'Currency amount
                            globalVarsGL.bFCFlag = True
                            ChangeFormat(0)
                        End If

                        'All the AR, AP and GL lines have a VAT-Field
                        If (Not (txt0.Text = "DIV" Or txt1.Text = "DIV" Or txt0.Text = "" Or txt1.Text = "") And F.Length(Format(dvRecordselect.Item("BkgVATCode").ToString, "{0}")) > 0) Then

                            If Me.btn15_1.Checked Then
                                bVATFlag = True
                                EnableVATFields(True)
                                txt5.Text = Format(dvRecordselect.Item("BkgVATCode").ToString, "{0}")  'VAT Code

                                ' The VAT check date is msk0 when it holds a valid date. Otherwise
                                ' it is today, passed through g_sDateFormat and back to a Date.
                                Dim dDate As Date = Now()

                                dVATBase = CDate(Format(Date.Parse(dDate.ToShortDateString), globalvars.g_sDateFormat))
                                If IsDate(Me.msk0.Text) Then
                                    dVATBase = CDate(Me.msk0.Text)
                                End If

                                bFlag = CheckAccountVAT2(txt5.Text, 0, dVATBase)
                                dValue = g_DataFunctions.GetValue(dvRecordselect.Item("BkgVATBase"), False)
                                txt6.Text = Format(dValue, "Standard")    'Base amount
                                ' The base amount is kept on lblAmounts.Tag as well as shown in
                                ' txt6.
                                lblAmounts.Tag = dValue

                                ' Only the first two items are compared, after formatting the
                                ' stored rate times 100 with "0.0#". For example, 0.081 gives
                                ' "8.1" and 0.08 gives "8.0". If neither matches, the selection is
                                ' unchanged.
                                If cboVAT.Items.Count > 1 Then
                                    dValue = g_DataFunctions.GetValue(dvRecordselect.Item("BkgVATPercent"), False)
                                    If cboVAT.Items(0) = Format(dValue * 100, "0.0#") Then
                                        cboVAT.SelectedIndex = 0
                                    ElseIf cboVAT.Items(1) = Format(dValue * 100, "0.0#") Then
                                        cboVAT.SelectedIndex = 1
                                    End If
                                End If

                            End If
                        Else
                            EnableVATFields(False)
                            bVATFlag = False
                        End If
                    End If
                    ' Runs for every line found, even one with no amounts and no VAT code.
                    picEnable(True)

                    'All the AR, AP and GL lines have a VAT-Field
                    If (Not (txt0.Text = "DIV" Or txt1.Text = "DIV" Or txt0.Text = "" Or txt1.Text = "")) Then

                        cmd0.Enabled = False
                        frmMain.btn4.Enabled = False
                        frmMain.mnu1_2.Enabled = False
                        btn2.Enabled = True

                        ' The first cost-centre pair comes from the selected line itself.
                        sCode = Format(dvRecordselect.Item("BkgCC").ToString, "{0}")
                        txt9.Text = sCode
                        sName = Format(dvRecordselect.Item("BkgCo").ToString, "{0}")
                        txt10.Text = sName

                        ' Only index 1 is processed: index 0 is skipped and any index above 1 ends
                        ' the loop.
                        For i As Short = 0 To dvRecords.Count - 1

                            If i = 1 Then

                                If F.GVal(Format(dvRecords.Item(i).Item("BkgTranNr").ToString, "{0}")) = lTNrT Then
                                    ' If row 1 belongs to the transaction but has no cost centre,
                                    ' i moves to the next row when one exists. For example, with 4
                                    ' rows, row 2 is then used and the loop exits on the following
                                    ' pass. With only 2 rows, i stays 1.
                                    If dvRecords.Item(i).Item("BkgCC").ToString = Nothing Or dvRecords.Item(i).Item("BkgCC").ToString = "" Then
                                        For j As Short = 0 To dvRecords.Count - 1
                                            If j > i Then
                                                i = j
                                                Exit For
                                            End If
                                        Next j
                                    End If
                                    If F.GVal(Format(dvRecords.Item(i).Item("BkgTranNr").ToString, "{0}")) = lTNrT Then

                                        sCode = Format(dvRecords.Item(i).Item("BkgCC").ToString, "{0}")

                                        txt11.Text = sCode
                                        sName = Format(dvRecords.Item(i).Item("BkgCo").ToString, "{0}")
                                        txt12.Text = sName
                                    End If
                                End If
                                ' Both cost-centre pairs are checked and btn7 enabled whenever a
                                ' row at index 1 exists, even if its transaction number differs.
                                CheckCCCO(False, 0)
                                CheckCCCO(False, 1)
                                btn7.Enabled = True
                            ElseIf i > 1 Then
                                Exit For
                            End If

                        Next
                    Else
                        cmd1.Enabled = True

                        btn2.Enabled = False
                        ' Whatever happens here, the second account's state is cleared below.
                        If txt0.Text = "DIV" Or txt0.Text = "" Then 'These lines set the account valid flag for the second account, all accounts are set invalid if second is invalid
                            bAcctValid1 = (bAcctValid2)
                            bAcctAllowFC1 = (bAcctAllowFC2)
                            sAcctFCCode1 = sAcctFCCode2
                        End If
                        bAcctValid2 = False
                        bAcctAllowFC2 = False
                        sAcctFCCode2 = ""
                        ' The amount is replaced by grid column 7 of the selected row, read with
                        ' the company currency.
                        txt4.Text = Format(g_DataFunctionsDB.GetValue3(grd0.SelectedCells(7).Value.ToString, globalvars.g_sCompanyCurrency), "Standard")
                        'txt4 = Current balance of that line

                        ChkSingleBooking.Checked = True
                        ' Split-edit flags are set before SB_LoadMultiRec loads the voucher's
                        ' lines.
                        chkEditSplit.Checked = True
                        bStatus = True
                        bStats = False
                        SB_LoadMultiRec()

                    End If
                    ' On normal completion bInitGrid ends True. Only the error path leaves it
                    ' False.
                    bInitGrid = False

                    bInitGrid = True

                End If
                dvRecordselect = Nothing

            End If

        Catch ex As Exception
            ' Any error ends silently, with VAT calculation unchecked and bInitGrid False.
            chkVATCalc.Checked = False
            bInitGrid = False
        End Try


    End Sub

    Sub EditLine()

        Dim _sLetter As String

        Try

            _sLetter = "7.11.00.000"
            If g_DataEx.AccessRight(CLng(F.GVal(globalvars.g_lUserNr.ToString)), _sLetter, -1, 0) Then
                grd0_CellDoubleClick(grd0, Nothing)
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Checks the same right with 0 as the third argument. The buttons are set after
    ''' SetRecordButtonsA, so these four states override anything it set for them. Errors are
    ''' swallowed.
    ''' </summary>
    Sub AddLine()

        Dim _sLetter As String

        Try

            _sLetter = "7.11.00.000"
            If g_DataEx.AccessRight(CLng(F.GVal(globalvars.g_lUserNr.ToString)), _sLetter, 0, 0) Then
                Call SetRecordButtonsA()
                btn5.Enabled = False
                btn8.Enabled = True
                btn12.Enabled = True
                btn19.Enabled = True
            End If
        Catch ex As Exception

        End Try

    End Sub

End Class
