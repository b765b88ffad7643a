' Turns one posting row of a DataView into a sixteen-column row of grd2, converting amounts,
' foreign-currency values and VAT details to display strings. In VAT mode (3) it first looks up
' the matching posting by transaction number, voucher and sequence, to fill in the side and
' original amount for lines that carry only a VAT base. Each call also writes the row's dates into
' msk4 and msk5. Outside the VAT-inclusive case it adds the row's VAT base to the running DebitVAT
' or CreditVAT totals on m_uvSBook and refreshes SB_Label18 or SB_Label19. Repeated calls
' therefore keep adding to those totals, so each row should be shown once per refill of the grid.
Option Compare Text

Imports inntact.Deklarationen.modDeclares
Imports inntact.Deklarationen.modGLDeclares

Partial Public Class frmRecording
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds one row of dvTempShow, at index nCount, to grd2. Mode 3 is the VAT view and the only
    ''' mode that reads the matching posting. Any exception restores the date fields and running
    ''' VAT totals, shows the error message and adds no row.
    ''' </summary>
    Private Sub SB_ShowRecord(ByVal dvTempShow As DataView, ByVal nCount As Short, ByVal nWhatMode As Short, ByVal bUpdate As Boolean)

        'UPGRADE_INFO (#0208): Scripting-Variable konvertiert auf .NET-Collection
        Dim uSItem As New SortedList
        ' bDebit is set only in mode 3, for a line with no debit or credit amount but a VAT base.
        ' It is true when the matching posting has a debit, and then forces the debit branch
        ' below.
        Dim bDebit As Boolean
        Dim nTranNr, nVoucher, nSeq As Integer
        Dim dAmount, dOrigAmount, dFCAmount As Double
        Dim dCRAmount, dDRAmount, dVATAmount As Double
        Dim nReturn As Short
        Dim sFCCode As String = ""
        Dim sDC As String
        Dim sCondition As String
        Dim sFields As String
        Dim dvSBook As DataView = Nothing, dvBooking As DataView = Nothing
        Dim bReturn, bReturn1 As Boolean
        Dim sFindCriteria As String
        Dim sRowValues() As String
        ' These values are captured before the Try so the Catch block can undo the date fields,
        ' VAT totals and labels that an earlier step may already have changed.
        Dim sOldEntryDate As String = msk4.Text
        Dim sOldVouDate As String = msk5.Text
        Dim dOldDebitVAT As Double = m_uvSBook.DebitVAT
        Dim dOldCreditVAT As Double = m_uvSBook.CreditVAT
        Dim sOldLabel18 As String = SB_Label18.Text
        Dim sOldLabel19 As String = SB_Label19.Text

        Try

            ' sDC stays empty except for a VAT-only line in mode 3, where it becomes "S" (debit)
            ' or "H". A non-empty sDC zeroes the displayed VAT-inclusive amount below.
            sDC = ""
            dOrigAmount = 0
            bDebit = False

            With dvTempShow.Item(nCount)

                If nWhatMode = 3 Then

                    dDRAmount = g_DataFunctions.GetValue(.Item("BkgAmountDebit").ToString, False)
                    dCRAmount = g_DataFunctions.GetValue(.Item("BkgAmountCredit").ToString, False)
                    dVATAmount = g_DataFunctions.GetValue(.Item("BkgVATBase").ToString, False)

                    ' The transaction number and voucher come from labels on the form, and the
                    ' sequence comes from the current row. They are matched in the same order as
                    ' the field names in sFields, so nTranNr 12, nVoucher 3 and nSeq 2 give
                    ' "1;12;1;3;1;2".
                    nTranNr = CInt(F.GVal(Me.lblTNr.Text)) ' Transaction number
                    nSeq = CInt(F.GVal(Format(.Item("Bkgvouseqvat").ToString, "{0}")))

                    ' The control is looked up by name; if no control with that name exists,
                    ' reading Text throws and the Catch path runs.
                    nVoucher = CInt(F.GVal(Me.Controls.Item("lblVoucher").Text))

                    ' Fault 4780
                    If g_nDatabaseType = 1 Then
                        ' Both database-type branches build identical criteria and fill dvBooking
                        ' the same way. If dvBooking is still Nothing when it is read below, the
                        ' Count access throws and the Catch block restores the state.
                        sFindCriteria = "1;" & nTranNr & ";1;" & nVoucher & ";1;" & nSeq
                        sFields = "BkgTranNr;Bkgvoucher;Bkgvouchseq"
                        bReturn = modSFunctions.FindADORecord(0, 1, dvBooking, m_sTable, sFields, sFindCriteria, "", False)
                    Else
                        sFindCriteria = "1;" & nTranNr & ";1;" & nVoucher & ";1;" & nSeq
                        sFields = "BkgTranNr;Bkgvoucher;Bkgvouchseq"
                        bReturn1 = modSFunctions.FindADORecord(0, 1, dvBooking, m_sTable, sFields, sFindCriteria, "", False)
                    End If


                    ' VAT-only line: the side is taken from the matching posting's debit amount,
                    ' and the original amount from its BkgFCAmount. With no matching posting,
                    ' bDebit stays False and sDC becomes "H".
                    If dDRAmount = 0 And dCRAmount = 0 And dVATAmount <> 0 Then
                        If dvBooking.Count > 0 Then
                            dDRAmount = g_DataFunctions.GetValue(dvBooking.Item(0).Item("BkgAmountDebit").ToString, False)
                            bDebit = (dDRAmount <> 0)
                            dOrigAmount = g_DataFunctions.GetValue(dvBooking.Item(0).Item("BkgFCAmount").ToString, False)
                        End If
                        If bDebit Then
                            sDC = "S"
                        Else
                            sDC = "H"
                        End If
                    ElseIf dVATAmount <> 0 Then
                        ' A line that has an amount as well as a VAT base takes only the original
                        ' amount from the matching posting; sDC stays empty.
                        If dvBooking.Count > 0 Then dOrigAmount = g_DataFunctions.GetValue(dvBooking.Item(0).Item("BkgFCAmount").ToString, False)
                    End If

                End If

                ' The dates of the last row shown stay in these fields.
                msk4.Text = Format(.Item("Bkgentrydate"), globalvars.g_sDateFormat)
                msk5.Text = Format(.Item("Bkgvoudate"), globalvars.g_sDateFormat)

                ' Keys 0 to 15 become the grid columns in key order. SortedList.Add throws on a
                ' duplicate key, so each key is added exactly once per branch.
                uSItem.Add(0, Format(.Item("BkgAcctNum").ToString, "{0}"))
                uSItem.Add(1, Format(.Item("BkgText").ToString, "{0}"))

                If g_DataFunctions.GetValue(.Item("BkgAmountDebit").ToString, False) <> 0 Or bDebit Then
                    ' VAT-inclusive in mode 3: the shown amount is debit plus VAT base (debit 100
                    ' and base 19 give 119), or 0 for a VAT-only line. The running totals are not
                    ' touched here.
                    If nWhatMode = 3 And .Item("BkgVATIncl") = True Then
                        If F.Length(sDC) = 0 Then
                            dAmount = g_DataFunctions.GetValue(.Item("BkgAmountDebit").ToString, False) + g_DataFunctions.GetValue(.Item("BkgVATBase").ToString, False)
                        Else
                            dAmount = 0
                        End If
                    Else
                        ' Every other debit case adds the VAT base to the running debit VAT and
                        ' reformats the label in company currency.
                        m_uvSBook.DebitVAT = m_uvSBook.DebitVAT + g_DataFunctions.GetValue(.Item("BkgVATBase").ToString, False)
                        SB_Label18.Text = g_DataFunctionsDB.ReturnFormattedNum4(m_uvSBook.DebitVAT, globalvars.g_sCompanyCurrency)
                        dAmount = g_DataFunctions.GetValue(.Item("BkgAmountDebit").ToString, False)
                    End If
                    uSItem.Add(2, g_DataFunctionsDB.ReturnFormattedNum4(dAmount, globalvars.g_sCompanyCurrency))
                    uSItem.Add(3, g_DataFunctionsDB.ReturnFormattedNum4(0, globalvars.g_sCompanyCurrency))
                Else
                    ' This mirrors the debit side: a VAT-only line shows 0, otherwise credit plus
                    ' VAT base is shown.
                    If nWhatMode = 3 And .Item("BkgVATIncl") = True Then
                        If F.Length(sDC) <> 0 Then
                            dAmount = 0
                        Else
                            dAmount = g_DataFunctions.GetValue(.Item("BkgAmountCredit").ToString, False) + g_DataFunctions.GetValue(.Item("BkgVATBase").ToString, False)
                        End If
                    Else
                        ' The credit VAT base is added to the running CreditVAT, which SB_Label19
                        ' shows.
                        m_uvSBook.CreditVAT = m_uvSBook.CreditVAT + g_DataFunctions.GetValue(.Item("BkgVATBase").ToString, False)
                        SB_Label19.Text = g_DataFunctionsDB.ReturnFormattedNum4(m_uvSBook.CreditVAT, globalvars.g_sCompanyCurrency)
                        dAmount = g_DataFunctions.GetValue(.Item("BkgAmountCredit").ToString, False)
                    End If
                    uSItem.Add(2, g_DataFunctionsDB.ReturnFormattedNum4(0, globalvars.g_sCompanyCurrency))
                    uSItem.Add(3, g_DataFunctionsDB.ReturnFormattedNum4(dAmount, globalvars.g_sCompanyCurrency))
                End If

                ' Foreign-currency columns are filled only when the row has a currency code. The
                ' exchange rate is shown with four decimals and no grouping.
                If F.Length(Format(.Item("BkgFCCode").ToString, "{0}")) > 0 Then
                    uSItem.Add(4, Format(.Item("BkgFCCode").ToString, "{0}"))
                    sFCCode = Format(.Item("BkgFCCode").ToString, "{0}")
                    uSItem.Add(5, FormatNumber(.Item("BkgExchRate"), 4, TriState.UseDefault, TriState.UseDefault, TriState.False))
                    If g_DataFunctions.GetValue(.Item("BkgAmountDebit").ToString, False) <> 0 Or bDebit Then
                        ' In mode 3, and on the credit side, a negative BkgFCAmount is shown
                        ' positive (-50 becomes 50). A debit row outside mode 3 keeps its sign.
                        If nWhatMode = 3 Then
                            'Handling if a credit entry produces a negative BkgFCAmt
                            If g_DataFunctions.GetValue(CStr(.Item("BkgFCAmount")), False) < 0 Then
                                uSItem.Add(6, g_DataFunctionsDB.ReturnFormattedNum4(CDbl(.Item("BkgFCAmount") * -1), sFCCode))
                                ' dFCAmount is parsed back from the formatted string, so it holds
                                ' the value after currency rounding.
                                dFCAmount = g_DataFunctions.GetValue1(g_DataFunctionsDB.ReturnFormattedNum4(CDbl(.Item("BkgFCAmount") * -1), sFCCode))
                            Else
                                uSItem.Add(6, g_DataFunctionsDB.ReturnFormattedNum4(CDbl(.Item("BkgFCAmount")), sFCCode))
                                dFCAmount = g_DataFunctions.GetValue1(g_DataFunctionsDB.ReturnFormattedNum4(CDbl(.Item("BkgFCAmount")), sFCCode))
                            End If
                        Else
                            uSItem.Add(6, g_DataFunctionsDB.ReturnFormattedNum4(CDbl(.Item("BkgFCAmount")), sFCCode))
                            dFCAmount = g_DataFunctions.GetValue1(g_DataFunctionsDB.ReturnFormattedNum4(CDbl(.Item("BkgFCAmount")), sFCCode))
                        End If
                    Else
                        'Handling if a debit entry produces a negative BkgFCAmt
                        If g_DataFunctions.GetValue(CStr(.Item("BkgFCAmount")), False) < 0 Then
                            uSItem.Add(6, g_DataFunctionsDB.ReturnFormattedNum4(CDbl(.Item("BkgFCAmount") * -1), sFCCode))
                            dFCAmount = g_DataFunctions.GetValue1(g_DataFunctionsDB.ReturnFormattedNum4(CDbl(.Item("BkgFCAmount") * -1), sFCCode))
                        Else
                            uSItem.Add(6, g_DataFunctionsDB.ReturnFormattedNum4(CDbl(.Item("BkgFCAmount")), sFCCode))
                            dFCAmount = g_DataFunctions.GetValue1(g_DataFunctionsDB.ReturnFormattedNum4(CDbl(.Item("BkgFCAmount")), sFCCode))
                        End If
                    End If
                Else
                    uSItem.Add(4, "")
                    uSItem.Add(5, "")
                    uSItem.Add(6, "")
                End If

                ' sCondition joins the BkgCC and BkgCo values with a tab.
                sCondition = Format(.Item("BkgCC").ToString, "{0}")
                sCondition = sCondition & vbTab & Format(.Item("BkgCo").ToString, "{0}")

                ' VAT code, VAT base, VAT account (via GetVATAcct) and percent are filled only in
                ' mode 3. Columns 9 and 10 are filled in every mode.
                If nWhatMode = 3 Then
                    uSItem.Add(7, Format(.Item("BkgVATCode").ToString, "{0}"))
                    uSItem.Add(8, g_DataFunctionsDB.ReturnFormattedNum4(g_DataFunctions.GetValue(Format(.Item("BkgVATBase").ToString, "{0}"), False), globalvars.g_sCompanyCurrency))
                    uSItem.Add(9, Format(.Item("BkgCC").ToString, "{0}"))
                    uSItem.Add(10, Format(.Item("BkgCo").ToString, "{0}"))
                    uSItem.Add(11, modGLFunctions.GetVATAcct(Format(.Item("BkgVATCode").ToString, "{0}")))
                    uSItem.Add(12, Format(.Item("BkgVATPercent").ToString, "{0}"))
                Else
                    uSItem.Add(7, "")
                    uSItem.Add(8, "")
                    uSItem.Add(9, Format(.Item("BkgCC").ToString, "{0}"))
                    uSItem.Add(10, Format(.Item("BkgCo").ToString, "{0}"))
                    uSItem.Add(11, "")
                    uSItem.Add(12, "")
                End If

                ' Column 13 carries the "S"/"H" side flag of a VAT-only line, and column 14 the
                ' original amount, formatted in company currency.
                uSItem.Add(13, sDC)

                uSItem.Add(14, g_DataFunctionsDB.ReturnFormattedNum4(dOrigAmount, globalvars.g_sCompanyCurrency))
                uSItem.Add(15, F.GVal(Format(.Item("BkgVouchseq").ToString, "{0}")))

                ' All sixteen keys are added on every path. A missing key would return Nothing
                ' here, and the ToString call would throw.
                sRowValues = New String() {uSItem.Item(0).ToString, uSItem.Item(1).ToString, uSItem.Item(2).ToString, uSItem.Item(3).ToString, uSItem.Item(4).ToString, uSItem.Item(5).ToString, uSItem.Item(6).ToString, uSItem.Item(7).ToString, uSItem.Item(8).ToString, uSItem.Item(9).ToString, uSItem.Item(10).ToString, uSItem.Item(11).ToString, uSItem.Item(12).ToString, uSItem.Item(13).ToString, uSItem.Item(14).ToString, uSItem.Item(15).ToString}
                nReturn = CShort(grd2.Rows.Add(sRowValues))

                ' The list is cleared so the same keys can be added again. The flag records that
                ' the grid now holds a real row instead of a blank one.
                uSItem.Clear()
                bBlankRowPresent = False

            End With

        Catch ex As Exception
            ' This restores the state captured before the Try, so a failed row leaves the dates
            ' and VAT totals as they were; no grid row is added.
            msk4.Text = sOldEntryDate
            msk5.Text = sOldVouDate
            m_uvSBook.DebitVAT = dOldDebitVAT
            m_uvSBook.CreditVAT = dOldCreditVAT
            SB_Label18.Text = sOldLabel18
            SB_Label19.Text = sOldLabel19
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try

    End Sub

End Class
