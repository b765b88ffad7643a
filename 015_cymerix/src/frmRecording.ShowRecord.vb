' Builds one 24-cell text row for the booking grid grd0 from a bookkeeping entry, inserts it and,
' after an edit, selects it. The cells come from one of three sources: a stored DataView row
' (bUpdateRecord zero), the same row combined with the edit text boxes (bUpdateRecord nonzero), or
' the form's sr* fields when g_bFCRecord is set. Each branch fills a SortedList keyed by column
' position, and the keys are then read back in order into a string array, so each branch must add
' every key exactly once. Option Compare Text makes the "DIV" text checks ignore case. An
' exception anywhere is caught and discarded; if it happens before the insert, no row is added.
Option Compare Text
#Region "Imports"
Imports System
Imports Microsoft.VisualBasic
Imports System.Data
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic
#End Region 'Imports

Partial Public Class frmRecording
    Inherits Form

    ''' <summary>
    ''' nCount indexes dvTemp and must lie between 0 and dvTemp.Count - 1; an index outside that
    ''' range raises an exception that the outer handler swallows, so no row appears. In the regular
    ''' branch, dAmountDebit and dAmountCredit supply the totals shown for a divided side (nDebitDiv
    ''' or nCreditDiv above 1). In the other two branches dAmountDebit is overwritten from txt4.
    ''' nWhatMode is written as text into column 14.
    ''' </summary>
    Private Sub ShowRecord(ByVal dvTemp As DataView, _
                                ByVal nCount As Integer, _
                                    ByVal nWhatMove As Integer, _
                                        ByVal nWhatMode As Integer, _
                                            ByVal bUpdateRecord As Integer, _
                                                ByVal dAmountDebit As Double, _
                                                    ByVal dAmountCredit As Double)
        Dim strGridCol() As String
        Dim gridrow As Integer
        Dim dAmount As Double
        Dim bIsDiv As Boolean = False
        Dim sUser As String
        Dim sCUser As String
        Dim dDebits As Double
        Dim dCredits As Double
        Dim oRow As DataRowView

        Dim sCurr As String
        ' Keys are column positions. SortedList.Add throws on a repeated key, and its indexer
        ' returns Nothing for a missing one. So each call has to add every key from 0 to 23 once,
        ' with NUM_GRID_COLS taking the slot between 17 and 19.
        Dim idxArray As New SortedList

        Try

            ' gridrow starts as the current row. It is kept only when bUpdate is set, so an update
            ' inserts the rebuilt row at that position. Under Mono a grid filled in code may have no
            ' current row (.NET makes its first cell current); gridrow then stays 0.
            If grd0.CurrentRow IsNot Nothing Then
                gridrow = grd0.CurrentRow.Index
            End If

            ' When g_bFCRecord is set, the values come from the sr* fields in the Else branch
            ' instead of from dvTemp.
            If Not g_bFCRecord Then
                ' With an empty view nothing is added to idxArray. Reading key 0 when building
                ' strGridCol then fails, and the handler ends the call without adding a row.
                If dvTemp.Count <> 0 Then
                    oRow = dvTemp.Item(nCount)

                    ' When bUpdateRecord is zero, the stored row is shown as it is. When it is
                    ' nonzero, the row is rebuilt after an edit, and a divided entry takes its
                    ' accounts and amount from the text boxes.
                    If bUpdateRecord = 0 Then
                        'REgular recording
                        bIsDiv = False
                        idxArray.Add(0, Format(oRow("Bkgentrydate"), globalvars.g_sDateFormat))
                        ' A debit side divided over more than one line shows DIV instead of an
                        ' account, together with the caller's total dAmountDebit. Magnitudes under
                        ' 0.000001 are snapped to 0, so floating-point residue such as 1E-9 is
                        ' shown as zero.
                        If nDebitDiv > 1 Then
                            bIsDiv = True
                            idxArray.Add(1, "DIV")
                            dDebits = dAmountDebit
                            If Math.Abs(dAmountDebit) < 0.000001 Then
                                dDebits = 0
                            End If
                        Else
                            ' For an undivided debit, the account comes from BkgAcctNum and the
                            ' amount from BkgAmountDebit, read through g_DataFunctions.GetValue.
                            idxArray.Add(1, Format(oRow("BkgAcctNum").ToString, "{0}"))
                            dDebits = g_DataFunctions.GetValue(oRow("BkgAmountDebit").ToString)

                            ' A nonzero amount with a VAT code is adjusted by the VAT base. The
                            ' base is added when VAT is included and BkgVouSeqVAT is above 0, and
                            ' subtracted when VAT is not included and BkgVouSeqVAT is 0 or less;
                            ' the two mixed cases leave the amount unchanged. Example: a debit of
                            ' 100 with base 21, included, sequence 5, gives 121; not included with
                            ' sequence 0, it gives 79. Not binds more loosely than >, so it
                            ' negates the whole > 0 test.
                            If dDebits <> 0 And F.Length(Format(oRow("BkgVATCode").ToString, "{0}")) > 0 Then
                                If oRow("BkgVATIncl") And F.GVal(Format(oRow("BkgVouSeqVAT").ToString, "{0}")) > 0 Then
                                    dDebits = dDebits + g_DataFunctions.GetValue(oRow("BkgVATBase").ToString)
                                End If
                                If Not oRow("BkgVATIncl") And Not F.GVal(Format(oRow("BkgVouSeqVAT").ToString, "{0}")) > 0 Then
                                    dDebits = dDebits - g_DataFunctions.GetValue(oRow("BkgVATBase").ToString)
                                End If
                            End If
                        End If
                        If nCreditDiv > 1 Then
                            bIsDiv = True
                            idxArray.Add(2, "DIV")
                            dCredits = dAmountCredit
                            If Math.Abs(dAmountCredit) < 0.000001 Then
                                dCredits = 0
                            End If
                        Else
                            ' When only the debit side is divided, the credit column shows the
                            ' row's own account BkgAcctNum rather than the opposite account.
                            If nDebitDiv > 1 Then
                                idxArray.Add(2, Format(oRow("BkgAcctNum").ToString, "{0}"))
                            Else
                                idxArray.Add(2, Format(oRow("BkgAcctNumOpp").ToString, "{0}"))
                            End If
                            ' The credit amount follows the same VAT adjustment rule as the debit
                            ' above.
                            dCredits = g_DataFunctions.GetValue(oRow("BkgAmountCredit").ToString)
                            If dCredits <> 0 And F.Length(Format(oRow("BkgVATCode").ToString, "{0}")) > 0 Then
                                If oRow("BkgVATIncl") And F.GVal(Format(oRow("BkgVouSeqVAT").ToString, "{0}")) > 0 Then
                                    dCredits = dCredits + g_DataFunctions.GetValue(oRow("BkgVATBase").ToString)
                                End If

                                If Not oRow("BkgVATIncl") And Not F.GVal(Format(oRow("BkgVouSeqVAT").ToString, "{0}")) > 0 Then
                                    dCredits = dCredits - g_DataFunctions.GetValue(oRow("BkgVATBase").ToString)
                                End If
                            End If
                        End If
                        ' Voucher number and voucher group fill columns 3 and 4 directly from the
                        ' row.
                        idxArray.Add(3, Format(oRow("BkgVoucher").ToString, "{0}"))
                        idxArray.Add(4, Format(oRow("BkgVouchergr").ToString, "{0}"))
                        ' If formatting the voucher date throws, column 5 is left blank rather
                        ' than losing the whole row.
                        Try
                            idxArray.Add(5, Format(oRow("BkgVouDate"), globalvars.g_sDateFormat))
                        Catch ex As Exception
                            idxArray.Add(5, "")
                        End Try
                        idxArray.Add(6, Format(oRow("BkgText").ToString, "{0}"))

                        ' Column 7 shows a single amount: the adjusted credit when it is nonzero,
                        ' otherwise the adjusted debit.
                        If dCredits <> 0 Then
                            idxArray.Add(7, g_DataFunctionsDB.ReturnFormattedNum4(dCredits, globalvars.g_sCompanyCurrency))
                        Else
                            idxArray.Add(7, g_DataFunctionsDB.ReturnFormattedNum4(dDebits, globalvars.g_sCompanyCurrency))
                        End If

                        ' Column 8 holds the gross amount. With VAT included it equals column 7;
                        ' otherwise the VAT base is added back. Example: a credit of 100 with base
                        ' 21, not included, sequence 0, shows 79 in column 7 after the earlier
                        ' subtraction, and 79 + 21 = 100 in column 8.
                        If oRow("BkgVATIncl") Then
                            If dCredits <> 0 Then
                                dAmount = dCredits
                                idxArray.Add(8, g_DataFunctionsDB.ReturnFormattedNum4(dAmount, globalvars.g_sCompanyCurrency))
                            Else
                                dAmount = dDebits
                                idxArray.Add(8, g_DataFunctionsDB.ReturnFormattedNum4(dAmount, globalvars.g_sCompanyCurrency))
                            End If
                        Else
                            If dCredits <> 0 Then
                                dAmount = dCredits + g_DataFunctions.GetValue(oRow("BkgVATBase").ToString)
                                idxArray.Add(8, g_DataFunctionsDB.ReturnFormattedNum4(dAmount, globalvars.g_sCompanyCurrency))
                            Else
                                dAmount = dDebits + g_DataFunctions.GetValue(oRow("BkgVATBase").ToString)
                                idxArray.Add(8, g_DataFunctionsDB.ReturnFormattedNum4(dAmount, globalvars.g_sCompanyCurrency))
                            End If
                        End If

                        ' Foreign-currency columns 9 to 11 are filled only when the row has a
                        ' currency code. The rate is shown with four decimals and no digit
                        ' grouping (TriState.False), and the amount is formatted for that currency
                        ' rather than the company currency.
                        sCurr = Format(oRow("BkgFCCode").ToString, "{0}")
                        If F.Length(sCurr) > 0 Then
                            idxArray.Add(9, Format(oRow("BkgFCCode").ToString, "{0}"))
                            idxArray.Add(10, FormatNumber(oRow("BkgExchRate"), 4, TriState.UseDefault, TriState.UseDefault, TriState.False))
                            idxArray.Add(11, g_DataFunctionsDB.ReturnFormattedNum4(g_DataFunctions.GetValue(oRow("BkgFCAmount").ToString), sCurr))
                        Else
                            idxArray.Add(9, "")
                            idxArray.Add(10, "")
                            idxArray.Add(11, "")
                        End If

                        ' VAT code and base are shown only for undivided entries; a DIV row leaves
                        ' columns 12 and 13 blank.
                        If F.Length(Format(oRow("BkgVATCode").ToString, "{0}")) > 0 And bIsDiv = False Then
                            idxArray.Add(12, Format(oRow("BkgVATCode").ToString, "{0}"))
                            idxArray.Add(13, g_DataFunctionsDB.ReturnFormattedNum4(F.GVal(Format(oRow("BkgVATBase").ToString, "{0}")), globalvars.g_sCompanyCurrency))
                        Else
                            idxArray.Add(12, "")
                            idxArray.Add(13, "")
                        End If

                        ' The mode number is stored as text in column 14.
                        idxArray.Add(14, Format(nWhatMode, ""))

                        ' Voucher sequence and transaction number are stored as values; the
                        ' ToString calls when strGridCol is built turn them into cell text.
                        idxArray.Add(15, F.GVal(Format(oRow("BkgVouchseq").ToString, "{0}")))

                        idxArray.Add(16, F.GVal(Format(oRow("BkgTranNr").ToString, "{0}")))

                        ' A null entry date blanks both column 17 and the entered-by column keyed
                        ' NUM_GRID_COLS. Otherwise the user text passes through ColumnOrigin with
                        ' selector 0; the updating user below uses selector 1.
                        If Not IsDBNull(oRow("Date Entered")) Then
                            sUser = ColumnOrigin(0, Format(oRow("Entered By").ToString, "{0}"))
                            idxArray.Add(17, Format(oRow("Date Entered"), globalvars.g_sDateFormat))
                            idxArray.Add(NUM_GRID_COLS, sUser)
                        Else
                            idxArray.Add(17, "")
                            idxArray.Add(NUM_GRID_COLS, "")
                        End If

                        If Not IsDBNull(oRow("Date Updated")) Then
                            sCUser = ColumnOrigin(1, Format(oRow("Updated By").ToString, "{0}"))
                            idxArray.Add(19, Format(oRow("Date Updated"), globalvars.g_sDateFormat))
                            idxArray.Add(20, sCUser)
                        Else
                            idxArray.Add(19, "")
                            idxArray.Add(20, "")
                        End If

                        ' Columns 21 and 22 copy the form-level strings sCCView and sCOView as
                        ' they stand at the time of the call.
                        If sCCView.Length > 0 Then
                            idxArray.Add(21, sCCView)
                        Else
                            idxArray.Add(21, "")
                        End If

                        If sCOView.Length > 0 Then
                            idxArray.Add(22, sCOView)
                        Else
                            idxArray.Add(22, "")
                        End If

                        ' Reading BkgSupVoucherNr can throw, for example when the view lacks that
                        ' column. The fallback fills column 23 from ReturnMLK005 with the voucher
                        ' number for rows whose BkgOrigin is 3, and leaves it blank for all
                        ' others.
                        Try
                            idxArray.Add(23, Format(oRow("BkgSupVoucherNr").ToString, "{0}"))
                        Catch ex As Exception
                            If Format(oRow("BkgOrigin").ToString, "{0}") <> 3 Then
                                idxArray.Add(23, "")
                            Else
                                idxArray.Add(23, ReturnMLK005(Format(oRow("BkgVoucher").ToString, "{0}"), 1))
                            End If
                        End Try
                    Else
                        'Update record by text boxes (original values)
                        idxArray.Add(0, Format(oRow("Bkgentrydate"), globalvars.g_sDateFormat))

                        ' Here dAmountDebit is replaced by the edited amount in txt4, so the
                        ' caller's value is not used in this branch. The parameter is ByVal, so
                        ' the caller does not see the change.
                        dAmountDebit = g_DataFunctions.GetValue(txt4.Text.ToString)

                        ' A divided entry is recognised by DIV in either account text box; under
                        ' Option Compare Text a lowercase "div" matches too.
                        If txt0.Text = "DIV" Or txt1.Text = "DIV" Then
                            bIsDiv = True
                        Else
                            bIsDiv = False
                        End If

                        ' For an undivided entry, accounts and amounts come from the stored row
                        ' with the same VAT rule as the regular branch. Here, though, the credit
                        ' account is always BkgAcctNumOpp.
                        If Not bIsDiv Then

                            idxArray.Add(1, Format(oRow("BkgAcctNum").ToString, "{0}"))
                            dDebits = g_DataFunctions.GetValue(oRow("BkgAmountDebit").ToString)

                            If dDebits <> 0 And F.Length(Format(oRow("BkgVATCode").ToString, "{0}")) > 0 Then
                                If oRow("BkgVATIncl") And F.GVal(Format(oRow("BkgVouSeqVAT").ToString, "{0}")) > 0 Then
                                    dDebits = dDebits + g_DataFunctions.GetValue(oRow("BkgVATBase").ToString)
                                End If
                                If Not oRow("BkgVATIncl") And Not F.GVal(Format(oRow("BkgVouSeqVAT").ToString, "{0}")) > 0 Then
                                    dDebits = dDebits - g_DataFunctions.GetValue(oRow("BkgVATBase").ToString)
                                End If
                            End If

                            idxArray.Add(2, Format(oRow("BkgAcctNumOpp").ToString, "{0}"))
                            dCredits = g_DataFunctions.GetValue(oRow("BkgAmountCredit").ToString)
                            If dCredits <> 0 And F.Length(Format(oRow("BkgVATCode").ToString, "{0}")) > 0 Then
                                If oRow("BkgVATIncl") And F.GVal(Format(oRow("BkgVouSeqVAT").ToString, "{0}")) > 0 Then
                                    dCredits = dCredits + g_DataFunctions.GetValue(oRow("BkgVATBase").ToString)
                                End If

                                If Not oRow("BkgVATIncl") And Not F.GVal(Format(oRow("BkgVouSeqVAT").ToString, "{0}")) > 0 Then
                                    dCredits = dCredits - g_DataFunctions.GetValue(oRow("BkgVATBase").ToString)
                                End If
                            End If
                            idxArray.Add(3, Format(oRow("BkgVoucher").ToString, "{0}"))
                        Else
                            ' For a divided entry, the account columns 1 and 2 and the voucher
                            ' column 3 take the edited text of txt0, txt1 and txt2.
                            idxArray.Add(1, Format(txt0.Text.ToString, "{0}"))
                            idxArray.Add(2, Format(txt1.Text.ToString, "{0}"))
                            idxArray.Add(3, Format(txt2.Text.ToString, "{0}"))
                        End If

                        idxArray.Add(4, Format(oRow("BkgVouchergr").ToString, "{0}"))
                        Try
                            idxArray.Add(5, Format(oRow("BkgVouDate"), globalvars.g_sDateFormat))
                        Catch ex As Exception
                            idxArray.Add(5, "")
                        End Try
                        idxArray.Add(6, Format(oRow("BkgText").ToString, "{0}"))

                        ' A divided entry shows the txt4 amount in column 7. Through dAmountDebit,
                        ' which was set from txt4 above, the same amount also appears in column 8.
                        If Not bIsDiv Then
                            If dCredits <> 0 Then
                                idxArray.Add(7, g_DataFunctionsDB.ReturnFormattedNum4(dCredits, globalvars.g_sCompanyCurrency))
                            Else
                                idxArray.Add(7, g_DataFunctionsDB.ReturnFormattedNum4(dDebits, globalvars.g_sCompanyCurrency))
                            End If
                        Else
                            idxArray.Add(7, g_DataFunctionsDB.ReturnFormattedNum4(g_DataFunctions.GetValue(txt4.Text.ToString), globalvars.g_sCompanyCurrency))
                        End If

                        If Not bIsDiv Then
                            If oRow("BkgVATIncl") Then
                                If dCredits <> 0 Then
                                    dAmount = dCredits
                                    idxArray.Add(8, g_DataFunctionsDB.ReturnFormattedNum4(dAmount, globalvars.g_sCompanyCurrency))
                                Else
                                    dAmount = dDebits
                                    idxArray.Add(8, g_DataFunctionsDB.ReturnFormattedNum4(dAmount, globalvars.g_sCompanyCurrency))
                                End If
                            Else
                                If dCredits <> 0 Then
                                    dAmount = dCredits + g_DataFunctions.GetValue(oRow("BkgVATBase").ToString)
                                    idxArray.Add(8, g_DataFunctionsDB.ReturnFormattedNum4(dAmount, globalvars.g_sCompanyCurrency))
                                Else
                                    dAmount = dDebits + g_DataFunctions.GetValue(oRow("BkgVATBase").ToString)
                                    idxArray.Add(8, g_DataFunctionsDB.ReturnFormattedNum4(dAmount, globalvars.g_sCompanyCurrency))
                                End If
                            End If
                        Else
                            idxArray.Add(8, g_DataFunctionsDB.ReturnFormattedNum4(dAmountDebit, globalvars.g_sCompanyCurrency))
                        End If


                        ' The foreign-currency columns follow the same rule as the regular branch:
                        ' filled only when BkgFCCode is non-empty.
                        sCurr = Format(oRow("BkgFCCode").ToString, "{0}")
                        If F.Length(sCurr) > 0 Then
                            idxArray.Add(9, Format(oRow("BkgFCCode").ToString, "{0}"))
                            idxArray.Add(10, FormatNumber(oRow("BkgExchRate"), 4, TriState.UseDefault, TriState.UseDefault, TriState.False))
                            idxArray.Add(11, g_DataFunctionsDB.ReturnFormattedNum4(F.GVal(Format(oRow("BkgFCAmount").ToString, "{0}")), sCurr))
                        Else
                            idxArray.Add(9, "")
                            idxArray.Add(10, "")
                            idxArray.Add(11, "")
                        End If

                        If F.Length(Format(oRow("BkgVATCode").ToString, "{0}")) > 0 And bIsDiv = False Then
                            idxArray.Add(12, Format(oRow("BkgVATCode").ToString, "{0}"))
                            idxArray.Add(13, g_DataFunctionsDB.ReturnFormattedNum4(F.GVal(Format(oRow("BkgVATBase").ToString, "{0}")), globalvars.g_sCompanyCurrency))
                        Else
                            idxArray.Add(12, "")
                            idxArray.Add(13, "")
                        End If

                        idxArray.Add(14, Format(nWhatMode, ""))

                        idxArray.Add(15, F.GVal(Format(oRow("BkgVouchseq").ToString, "{0}")))

                        idxArray.Add(16, F.GVal(Format(oRow("BkgTranNr").ToString, "{0}")))

                        idxArray.Add(17, Format(oRow("Date Entered"), globalvars.g_sDateFormat))

                        sUser = ColumnOrigin(0, Format(oRow("Entered By").ToString, "{0}"))
                        idxArray.Add(NUM_GRID_COLS, sUser)

                        ' A null update date blanks columns 19 and 20. Otherwise the updating user
                        ' passes through ColumnOrigin with selector 1.
                        If IsDBNull(oRow("Date Updated")) Then
                            idxArray.Add(19, "")
                            idxArray.Add(20, "")
                        Else
                            idxArray.Add(19, Format(oRow("Date Updated"), globalvars.g_sDateFormat))

                            sCUser = ColumnOrigin(1, Format(oRow("Updated By").ToString, "{0}"))
                            idxArray.Add(20, sCUser)
                        End If

                        If sCCView.Length > 0 Then
                            idxArray.Add(21, sCCView)
                        Else
                            idxArray.Add(21, "")
                        End If

                        If sCOView.Length > 0 Then
                            idxArray.Add(22, sCOView)
                        Else
                            idxArray.Add(22, "")
                        End If

                        ' This uses the same column 23 fallback as the regular branch when
                        ' BkgSupVoucherNr cannot be read.
                        Try
                            idxArray.Add(23, Format(oRow("BkgSupVoucherNr").ToString, "{0}"))
                        Catch ex As Exception
                            If Format(oRow("BkgOrigin").ToString, "{0}") <> 3 Then
                                idxArray.Add(23, "")
                            Else
                                idxArray.Add(23, ReturnMLK005(Format(oRow("BkgVoucher").ToString, "{0}"), 1))
                            End If
                        End Try
                    End If
                    oRow = Nothing
                End If
            Else
                ' In this branch every value comes from the form's sr* fields. As in the update
                ' branch, txt0, txt1 and txt4 decide whether the entry is divided and supply its
                ' values.
                idxArray.Add(0, Format(srEntryDate, globalvars.g_sDateFormat))
                dAmountDebit = g_DataFunctions.GetValue(txt4.Text.ToString)
                If txt0.Text = "DIV" Or txt1.Text = "DIV" Then
                    bIsDiv = True
                Else
                    bIsDiv = False
                End If

                ' For an undivided entry, the same VAT adjustment applies, using srVatIncl,
                ' srVouseqVat and srVatBase.
                If Not bIsDiv Then
                    idxArray.Add(1, Format(srAcctNum.ToString, "{0}"))
                    dDebits = g_DataFunctions.GetValue(srAmountDebit.ToString)

                    If dDebits <> 0 And F.Length(Format(srVatCode.ToString, "{0}")) > 0 Then
                        If srVatIncl And F.GVal(Format(srVouseqVat.ToString, "{0}")) > 0 Then
                            dDebits = dDebits + g_DataFunctions.GetValue(srVatBase.ToString)
                        End If
                        If Not srVatIncl And Not F.GVal(Format(srVouseqVat.ToString, "{0}")) > 0 Then
                            dDebits = dDebits - g_DataFunctions.GetValue(srVatBase.ToString)
                        End If
                    End If

                    idxArray.Add(2, Format(srAcctnumopp.ToString, "{0}"))
                    dCredits = g_DataFunctions.GetValue(srAmountCredit.ToString)
                    If dCredits <> 0 And F.Length(Format(srVatCode.ToString, "{0}")) > 0 Then
                        If srVatIncl And F.GVal(Format(srVouseqVat.ToString, "{0}")) > 0 Then
                            dCredits = dCredits + g_DataFunctions.GetValue(srVatBase.ToString)
                        End If

                        If Not srVatIncl And Not F.GVal(Format(srVouseqVat.ToString, "{0}")) > 0 Then
                            dCredits = dCredits - g_DataFunctions.GetValue(srVatBase.ToString)
                        End If
                    End If

                Else
                    ' For a divided entry only the account columns come from txt0 and txt1; the
                    ' voucher column 3 below still uses srVoucher.
                    idxArray.Add(1, Format(txt0.Text.ToString, "{0}"))
                    idxArray.Add(2, Format(txt1.Text.ToString, "{0}"))
                End If

                idxArray.Add(3, Format(srVoucher.ToString, "{0}"))
                idxArray.Add(4, Format(srVouchergr.ToString, "{0}"))
                Try
                    idxArray.Add(5, Format(srVoudate, globalvars.g_sDateFormat))
                Catch ex As Exception
                    idxArray.Add(5, "")
                End Try
                idxArray.Add(6, Format(srText.ToString, "{0}"))

                ' Column 7 follows the same rule as the update branch: the adjusted credit or
                ' debit, or the txt4 amount for a divided entry.
                If Not bIsDiv Then
                    If dCredits <> 0 Then
                        idxArray.Add(7, g_DataFunctionsDB.ReturnFormattedNum4(dCredits, globalvars.g_sCompanyCurrency))
                    Else
                        idxArray.Add(7, g_DataFunctionsDB.ReturnFormattedNum4(dDebits, globalvars.g_sCompanyCurrency))
                    End If
                Else
                    idxArray.Add(7, g_DataFunctionsDB.ReturnFormattedNum4(g_DataFunctions.GetValue(txt4.Text.ToString), globalvars.g_sCompanyCurrency))
                End If

                ' The gross amount in column 8 follows the same rule as above, driven by
                ' srVatIncl.
                If Not bIsDiv Then
                    If srVatIncl Then
                        If dCredits <> 0 Then
                            dAmount = dCredits
                            idxArray.Add(8, g_DataFunctionsDB.ReturnFormattedNum4(dAmount, globalvars.g_sCompanyCurrency))
                        Else
                            dAmount = dDebits
                            idxArray.Add(8, g_DataFunctionsDB.ReturnFormattedNum4(dAmount, globalvars.g_sCompanyCurrency))
                        End If
                    Else
                        If dCredits <> 0 Then
                            dAmount = dCredits + g_DataFunctions.GetValue(srVatBase.ToString)
                            idxArray.Add(8, g_DataFunctionsDB.ReturnFormattedNum4(dAmount, globalvars.g_sCompanyCurrency))
                        Else
                            dAmount = dDebits + g_DataFunctions.GetValue(srVatBase.ToString)
                            idxArray.Add(8, g_DataFunctionsDB.ReturnFormattedNum4(dAmount, globalvars.g_sCompanyCurrency))
                        End If
                    End If
                Else
                    idxArray.Add(8, g_DataFunctionsDB.ReturnFormattedNum4(dAmountDebit, globalvars.g_sCompanyCurrency))
                End If

                ' Len returns 0 for an empty string or Nothing, so a record without a currency
                ' code blanks columns 9 to 11.
                sCurr = srFCCode
                If Len(sCurr) > 0 Then
                    idxArray.Add(9, Format(srFCCode.ToString, "{0}"))
                    idxArray.Add(10, FormatNumber(srExchRate, 4, TriState.UseDefault, TriState.UseDefault, TriState.False))
                    idxArray.Add(11, g_DataFunctionsDB.ReturnFormattedNum4(F.GVal(Format(srFCAmount.ToString, "{0}")), sCurr))
                Else
                    idxArray.Add(9, "")
                    idxArray.Add(10, "")
                    idxArray.Add(11, "")
                End If

                If Len(srVatCode) > 0 And bIsDiv = False Then
                    idxArray.Add(12, Format(srVatCode.ToString, "{0}"))
                    idxArray.Add(13, g_DataFunctionsDB.ReturnFormattedNum4(F.GVal(Format(srVatBase.ToString, "{0}")), globalvars.g_sCompanyCurrency))
                Else
                    idxArray.Add(12, "")
                    idxArray.Add(13, "")
                End If

                idxArray.Add(14, Format(nWhatMode, ""))

                idxArray.Add(15, F.GVal(Format(srVouchseq.ToString, "{0}")))

                idxArray.Add(16, F.GVal(Format(srTranNr.ToString, "{0}")))
                ' The entry date and entered-by user are written for every record from this
                ' source.
                idxArray.Add(17, Format(srDateEntered, globalvars.g_sDateFormat))
                'Set EnteredBy as grid column
                sUser = ColumnOrigin(0, srEnteredBy)
                idxArray.Add(NUM_GRID_COLS, sUser)
                ' Date.MinValue in srDateUpdated marks a record with no update and blanks columns
                ' 19 and 20.
                If srDateUpdated = Date.MinValue Then
                    idxArray.Add(19, "")
                    idxArray.Add(20, "")
                Else
                    idxArray.Add(19, Format(srDateUpdated, globalvars.g_sDateFormat))
                    sCUser = ColumnOrigin(1, srUpdatedBy)
                    idxArray.Add(20, sCUser)
                End If

                If sCCView.Length > 0 Then
                    idxArray.Add(21, sCCView)
                Else
                    idxArray.Add(21, "")
                End If

                If sCOView.Length > 0 Then
                    idxArray.Add(22, sCOView)
                Else
                    idxArray.Add(22, "")
                End If

                ' Column 23 is always blank for this source.
                idxArray.Add(23, "")
            End If

            ' The keys are read back in column order into the 24-cell array passed to the grid.
            ' NUM_GRID_COLS fills the slot between keys 17 and 19, where every branch stored the
            ' entered-by user. A key that was never added yields Nothing here, and its ToString
            ' throws into the handler.
            strGridCol = New String() {idxArray(0).ToString, _
                                        idxArray(1).ToString, _
                                        idxArray(2).ToString, _
                                        idxArray(3).ToString, _
                                        idxArray(4).ToString, _
                                        idxArray(5).ToString, _
                                        idxArray(6).ToString, _
                                        idxArray(7).ToString, _
                                        idxArray(8).ToString, _
                                        idxArray(9).ToString, _
                                        idxArray(10).ToString, _
                                        idxArray(11).ToString, _
                                        idxArray(12).ToString, _
                                        idxArray(13).ToString, _
                                        idxArray(14).ToString, _
                                        idxArray(15).ToString, _
                                        idxArray(16).ToString, _
                                        idxArray(17).ToString, _
                                        idxArray(NUM_GRID_COLS).ToString, _
                                        idxArray(19).ToString, _
                                        idxArray(20).ToString, _
                                        idxArray(21).ToString, _
                                        idxArray(22).ToString, _
                                        idxArray(23).ToString _
                                    }

            ' On an empty grid, Rows.Add returns the new row's index, which becomes gridrow for
            ' the selection below.
            If grd0.Rows.Count <= 0 Then
                gridrow = grd0.Rows.Add(strGridCol)
            Else
                ' For a new row (bUpdate false) the position is recomputed. If the last row's
                ' first cell holds the message text for nBase3 + 98, the row goes just before it
                ' so that row stays last; otherwise it is appended. Example: with 5 rows and that
                ' text in the last one, the index is 4; without it, the index is 5. With bUpdate
                ' set, gridrow keeps the current-row index taken at the start.
                If Not bUpdate Then
                    If grd0.Rows(grd0.Rows.Count - 1).Cells(0).Value.ToString = g_Messages.ShowMessage(globalvars.nBase3 + 98) Then
                        gridrow = grd0.Rows.Count - 1
                    Else
                        gridrow = grd0.Rows.Count
                    End If
                End If
                grd0.Rows.Insert(gridrow, strGridCol)
            End If

            ' A nonzero bUpdateRecord counts as True. The rebuilt row and its first cell are
            ' selected so the edited entry is highlighted where it was inserted.
            If bUpdateRecord Then
                grd0.Rows.Item(gridrow).Selected = True
                grd0.Rows.Item(gridrow).Cells(0).Selected = True
            End If
            idxArray.Clear()
        Catch myException As Exception

        End Try
    End Sub
End Class 'frmRecording
