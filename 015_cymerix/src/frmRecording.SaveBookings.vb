' Writes the booking rows of a voucher in table MLG005T back from the recording form, and inserts
' or updates a separate VAT line when a VAT code is entered. SaveBookings first derives the total,
' the VAT base and a VAT ratio from the amount boxes, keeping them in the lblAmounts and lblVAT3
' text and tags. It then loads the stored rows for the transaction number and the old voucher
' number and rewrites the first two in sequence order: row 1 on the debit side of account txt0,
' row 2 on the credit side of account txt1. Each row's values are gathered in a CreateutField and
' passed to BLLDF with a where list keyed on transaction, old voucher and position, so the voucher
' number itself can change. The class-level arrField, arrWhere and dvShow are reused from call to
' call. Option Compare Text makes the string tests here case-insensitive, such as a tag compared
' with "True".
Option Compare Text

#Region "Imports"

Imports VB = Microsoft.VisualBasic
Imports bradeZo
Imports fennoNex
Imports vallaTro
Imports quanoNex
Imports calsaVel

#End Region

Partial Public Class frmRecording
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when stored rows were found and the loop finished without an exception. It
    ''' returns False when the voucher label is not a number, when no rows exist (the function
    ''' result is never assigned then), or after an error.
    ''' </summary>
    Private Function SaveBookings() As Boolean

        Dim dBasis As Double
        Dim dAmount As Double
        Dim dEntryAmount As Double
        Dim dVATAmount As Double
        Dim dSum As Double
        Dim dFCAmount As Double
        Dim iSign As Short
        Dim sCC As String
        Dim sCo As String
        Dim sFieldList As String
        Dim sUtValue As String
        Dim iOrigin As Short
        Dim lVoucher As String
        Dim dvOrigin As DataView
        Dim lvouchSeq As Integer

        ' Any exception lands in the Catch at the end, which shows message 442, and the function
        ' returns False.
        Try
            ' lTNr is not declared in this method, so the transaction number read here stays set
            ' after the call.
            lTNr = F.GVal(lblTNr.Text)
            lvouchSeq = F.GVal(CStr(lblTNr.Tag))    'lvouchseq = highest number for current lTNr
            lVoucher = VB.Trim(CType(Me.Controls("lblVoucher"), System.Windows.Forms.Label).Text)
            Dim dVoucherNum As Decimal
            ' The voucher text is concatenated unquoted into every SQL string below, so it must
            ' parse as a plain decimal number (optional sign and point, invariant culture) before
            ' any query. On failure the method returns False without showing a message.
            If Not Decimal.TryParse(lVoucher, System.Globalization.NumberStyles.AllowLeadingSign Or System.Globalization.NumberStyles.AllowDecimalPoint, System.Globalization.CultureInfo.InvariantCulture, dVoucherNum) Then
                Return False
            End If

            ' Worked example with VAT: txt4 = 100, txt6 = 19 and lblVAT1.Tag not true give
            ' lblAmounts.Tag = 19, lblAmounts.Text = 119 and lblVAT3.Tag = 0.19.
            If bVATFlag Then
                ' This value of dBasis does not last: it is replaced below by a re-read of
                ' lblAmounts.Tag, which by then holds the txt6 amount.
                dBasis = g_DataFunctions.GetValue(CStr(lblAmounts.Tag), False)
                dEntryAmount = g_DataFunctions.GetValue(txt6.Text, False)               'Amount
                lblAmounts.Tag = dEntryAmount
                dVATAmount = g_DataFunctions.GetValue(txt4.Text, False)             'Amount incl. VAT

                '115604 If VAT amount entered = incl and not paid store full amount incl. as AmountDebit or Credit
                If Not (F.GVal(lblVAT1.Tag) Or lblVAT1.Tag = Format(True)) Then
                    ' lblVAT1.Tag counts as true when GVal of it is nonzero or it reads "True".
                    ' Only when it is not true are the two amounts added into lblAmounts.Text;
                    ' otherwise lblAmounts.Text keeps whatever it already held.
                    lblAmounts.Text = dVATAmount + dEntryAmount
                    ' A Double compared with Nothing is compared with 0, so a zero txt4 amount
                    ' yields a ratio of 0 instead of a division by zero.
                    If dVATAmount <> Nothing Then
                        lblVAT3.Tag = dEntryAmount / dVATAmount          ' 2nd amount field / amount incl. VAT
                    Else
                        lblVAT3.Tag = 0
                    End If
                End If
            Else
                ' Without VAT the total is simply the txt4 amount, and the tag that later becomes
                ' dBasis is 0.
                lblAmounts.Text = g_DataFunctions.GetValue(txt4.Text, False)
                lblAmounts.Tag = 0
            End If

            ' dEntryAmount is re-read from txt4 here, so in the VAT case the txt6 value read above
            ' survives only in lblAmounts.Tag and hence in dBasis.
            dEntryAmount = g_DataFunctions.GetValue(txt4.Text, False)
            '115604 store balance in lblAmounts
            dSum = g_DataFunctions.GetValue(lblAmounts.Text, False)
            ' A zero total falls back to the txt4 amount, for example when the amount is
            ' VAT-inclusive and lblAmounts.Text was empty. This keeps dSum nonzero unless txt4 is
            ' also 0.
            If dSum = 0 Then
                lblAmounts.Text = dEntryAmount
                dSum = dEntryAmount
            End If
            ' dBasis is the txt6 amount when VAT applies (19 in the example) and 0 otherwise. It
            ' is stored as the VAT base on each row and is subtracted in several of the amount
            ' branches.
            dBasis = g_DataFunctions.GetValue(CStr(lblAmounts.Tag), False)

            Dim dr As DataRowView
            Dim cCount As Short = 0
            Dim upper As Short
            'first, get origin of original record


            Dim sTempSQL As String = "SELECT * FROM MLG005T Where BkgTranNr= " & lTNr & " AND Bkgvoucher = " & lVoucher & " Order By BkgVouchseq;"
            dvOrigin = BLLDF.ExecuteDataTable(1, sTempSQL).DefaultView

            ' When no stored rows exist, nothing is written and the function result stays False.
            If dvOrigin.Count <> 0 Then
                upper = dvOrigin.Count - 1
                For i As Short = 0 To upper
                    dr = dvOrigin(i)
                    ' A fresh collector for each row keeps fields set for row 1 out of row 2. In
                    ' every call here, the last argument of SetSQLFields is 2 for dates, 3 for
                    ' booleans, 1 for text and 0 for numeric columns.
                    Dim resultsUt As New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                    If F.GVal(Format(CStr(dr("BkgTranNr").ToString), "{0}")) = lTNr Then
                        Try
                            ' A missing or unreadable BkgOrigin is ignored, which leaves iOrigin
                            ' at the value from an earlier row (0 on the first row).
                            iOrigin = F.GVal(Format(CStr(dr("BkgOrigin").ToString), "{0}"))
                        Catch e As Exception
                        End Try

                        ' cCount is the row's position in sequence order, not its stored
                        ' BkgVouchseq. It decides the debit or credit side, which text boxes are
                        ' read, and the sequence used in the update's where list.
                        cCount = i + 1
                        ' The loop stops at the third row, so at most two rows are rewritten from
                        ' the booking fields.
                        If cCount > 2 Then Exit For
                        resultsUt.SetSQLFields("Bkgvouchergr", VB.Trim(Format(cbo0.Text.ToString, "{0}")), 1)
                        ' Bkgvoucher takes the new number from txt2, while the where list below
                        ' still matches the old lVoucher; that is how a voucher gets renumbered.
                        resultsUt.SetSQLFields("Bkgvoucher", VB.Trim(Format(txt2.Text.ToString, "{0}")), 0)
                        resultsUt.SetSQLFields("Bkgentrydate", CDate(Format(CStr(msk0.Text.ToString), "{0}")), 2)
                        ' If msk1 is visible but does not hold a valid date, Bkgvoudate is left
                        ' out of the field list entirely.
                        If msk1.Visible Then
                            If IsDate(msk1.Text) Then resultsUt.SetSQLFields("Bkgvoudate", CDate(Format(CStr(msk1.Text.ToString), "{0}")), 2)
                        Else
                            resultsUt.SetSQLFields("Bkgvoudate", CDate(Format(CStr(msk0.Text.ToString), "{0}")), 2)
                        End If
                        resultsUt.SetSQLFields("Bkgtext", VB.Trim(Format(txt3.Text.ToString, "{0}")), 1)

                        If bVATFlag Then
                            resultsUt.SetSQLFields("BkgVATCode", VB.Trim(Format(txt5.Text.ToString, "{0}")), 1)
                            ' This is the ratio computed at the top (0.19 in the example). When
                            ' the amount is VAT-inclusive, lblVAT3.Tag is not recomputed and keeps
                            ' its earlier value.
                            resultsUt.SetSQLFields("BkgVATPercent", g_DataFunctions.GetValue(lblVAT3.Tag, False), 0)
                            resultsUt.SetSQLFields("BkgVATBase", CStr(dBasis), 0)
                            resultsUt.SetSQLFields("BkgVATIncl", F.GVal(lblVAT1.Tag) Or lblVAT1.Tag = Format(True), 3)
                            ' A row written with VAT is always marked paid; only the paid date
                            ' varies from case to case.
                            resultsUt.SetSQLFields("BkgVATPaid", CStr(True), 3)
                            Try
                                ' A row of origin 2, the origin given to inserted VAT lines below,
                                ' always takes the entry date. Other rows keep an existing paid
                                ' date and take the entry date only when it is empty or cannot be
                                ' read.
                                If iOrigin = 2 Then
                                    resultsUt.SetSQLFields("BkgVATPaidDate", CDate(Format(CStr(msk0.Text.ToString), "{0}")), 2)
                                Else
                                    If F.Length(dr("BkgVATPaidDate").ToString) = 0 Then
                                        resultsUt.SetSQLFields("BkgVATPaidDate", CDate(Format(CStr(msk0.Text.ToString), "{0}")), 2)
                                    End If
                                End If
                            Catch ew As Exception
                                resultsUt.SetSQLFields("BkgVATPaidDate", CDate(Format(CStr(msk0.Text.ToString), "{0}")), 2)
                            End Try
                            ' Bkgvouseqvat rules: row 1 gets 2 when sAcctVATCode1 is set, else
                            ' NULL. Row 2 gets 2 when sAcctVATCode2 is set or both codes are
                            ' empty, and is not set at all when only sAcctVATCode1 is set.
                            Select Case cCount
                                Case 1
                                    If F.Length(sAcctVATCode1) > 0 Then
                                        resultsUt.SetSQLFields("Bkgvouseqvat", CStr(2), 0)

                                    Else
                                        resultsUt.SetSQLFields("Bkgvouseqvat", "NULL", 0)
                                    End If
                                Case 2
                                    If F.Length(sAcctVATCode2) > 0 Then
                                        resultsUt.SetSQLFields("Bkgvouseqvat", CStr(2), 0)
                                    Else
                                        If F.Length(sAcctVATCode1) = 0 And F.Length(sAcctVATCode2) = 0 Then
                                            resultsUt.SetSQLFields("Bkgvouseqvat", CStr(2), 0)
                                        End If
                                    End If
                            End Select

                        Else
                            ' Without VAT, every VAT column is cleared and the row is marked
                            ' neither inclusive nor paid.
                            resultsUt.SetSQLFields("Bkgvouseqvat", "NULL", 0)
                            resultsUt.SetSQLFields("BkgVATCode", "", 1)
                            resultsUt.SetSQLFields("BkgVATPercent", "", 0)
                            resultsUt.SetSQLFields("BkgVATBase", "", 0)
                            resultsUt.SetSQLFields("BkgVATIncl", CStr(False), 3)
                            resultsUt.SetSQLFields("BkgVATPaid", CStr(False), 3)
                            resultsUt.SetSQLFields("BkgVATPaidDate", Nothing, 2)
                        End If

                        ' Row 1 books account txt0 against txt1 as a debit with credit 0. Row 2
                        ' swaps the two accounts and books the credit side with debit 0.
                        If cCount = 1 Then
                            resultsUt.SetSQLFields("Bkgacctnum", VB.Trim(Format(txt0.Text.ToString, "{0}")), 1)
                            resultsUt.SetSQLFields("BkgacctnumOpp", VB.Trim(Format(txt1.Text.ToString, "{0}")), 1)
                            If bVATFlag Then
                                ' Row 1 debit with VAT: if sAcctVATCode1 is set and the amount is
                                ' VAT-inclusive, the debit is txt4 minus dBasis (119 - 19 = 100).
                                ' If the amount is not inclusive and either sAcctVATCode2 is set
                                ' or no code is set, the debit is dSum (100 + 19 = 119). Every
                                ' other case keeps the txt4 amount.
                                dAmount = dEntryAmount
                                If F.Length(sAcctVATCode1) > 0 And (F.GVal(lblVAT1.Tag) Or lblVAT1.Tag = Format(True)) Then
                                    If F.Length(sAcctVATCode2) > 0 And Not (F.GVal(lblVAT1.Tag) Or lblVAT1.Tag = Format(True)) Then
                                        dAmount = dSum
                                        resultsUt.SetSQLFields("BkgAmountDebit", CStr(dAmount), 0)
                                    Else
                                        dAmount = dEntryAmount - dBasis
                                        resultsUt.SetSQLFields("BkgAmountDebit", CStr(dAmount), 0)
                                    End If
                                Else
                                    If F.Length(sAcctVATCode1) = 0 And F.Length(sAcctVATCode2) = 0 Then
                                        If Not (F.GVal(lblVAT1.Tag) Or lblVAT1.Tag = Format(True)) Then
                                            dAmount = dSum
                                            resultsUt.SetSQLFields("BkgAmountDebit", CStr(dAmount), 0)
                                        Else
                                            resultsUt.SetSQLFields("BkgAmountDebit", CStr(dAmount), 0)
                                        End If
                                    Else
                                        If F.Length(sAcctVATCode2) > 0 And Not (F.GVal(lblVAT1.Tag) Or lblVAT1.Tag = Format(True)) Then
                                            dAmount = dSum
                                            resultsUt.SetSQLFields("BkgAmountDebit", CStr(dAmount), 0)
                                        Else
                                            resultsUt.SetSQLFields("BkgAmountDebit", CStr(dAmount), 0)
                                        End If
                                    End If
                                End If

                            Else
                                ' Without VAT both rows carry the same amount. For example, txt4 =
                                ' 250 gives a debit of 250 here and a credit of 250 on row 2
                                ' through dSum.
                                dAmount = dEntryAmount
                                resultsUt.SetSQLFields("BkgAmountDebit", CStr(dAmount), 0)
                            End If
                            resultsUt.SetSQLFields("BkgAmountCredit", CStr(0), 0)
                        Else
                            resultsUt.SetSQLFields("Bkgacctnum", VB.Trim(Format(txt1.Text.ToString, "{0}")), 1)
                            resultsUt.SetSQLFields("BkgacctnumOpp", VB.Trim(Format(txt0.Text.ToString, "{0}")), 1)
                            resultsUt.SetSQLFields("BkgAmountDebit", CStr(0), 0)
                            If bVATFlag Then
                                dAmount = dEntryAmount
                                If F.Length(sAcctVATCode1) > 0 And Not F.GVal(lblVAT1.Tag Or lblVAT1.Tag = Format(True)) Then
                                    If F.Length(sAcctVATCode2) > 0 Then
                                        dAmount = dSum - dBasis
                                        resultsUt.SetSQLFields("BkgAmountCredit", CStr(dAmount), 0)
                                    Else
                                        dAmount = dSum
                                        resultsUt.SetSQLFields("BkgAmountCredit", CStr(dAmount), 0)
                                    End If
                                Else
                                    ' When neither VAT account code is set, the credit is dSum
                                    ' minus dBasis whatever the inclusive flag is, e.g. 119 - 19 =
                                    ' 100 in the non-inclusive example.
                                    If F.Length(sAcctVATCode1) = 0 And F.Length(sAcctVATCode2) = 0 Then
                                        If Not (F.GVal(lblVAT1.Tag) Or lblVAT1.Tag = Format(True)) Then
                                            dAmount = dSum - dBasis
                                            resultsUt.SetSQLFields("BkgAmountCredit", CStr(dAmount), 0)
                                        Else
                                            dAmount = dSum - dBasis
                                            resultsUt.SetSQLFields("BkgAmountCredit", CStr(dAmount), 0)
                                        End If
                                    Else
                                        ' In this branch, a set sAcctVATCode2 gives dSum minus
                                        ' dBasis; with only sAcctVATCode1 set, the credit stays
                                        ' the txt4 amount.
                                        If F.Length(sAcctVATCode2) > 0 Then
                                            dAmount = dSum - dBasis
                                            resultsUt.SetSQLFields("BkgAmountCredit", CStr(dAmount), 0)
                                        Else
                                            resultsUt.SetSQLFields("BkgAmountCredit", CStr(dAmount), 0)
                                        End If
                                    End If
                                End If
                            Else
                                ' The credit without VAT is dSum, which equals the txt4 amount set
                                ' at the top, so it matches the debit on row 1.
                                dAmount = dSum
                                resultsUt.SetSQLFields("BkgAmountCredit", CStr(dAmount), 0)
                            End If
                        End If

                        ' The foreign-currency values come from cbo1, txt7 and txt8. dFCAmount
                        ' keeps its last value after each pass and is also written to the VAT line
                        ' below.
                        If globalVarsGL.bFCFlag Then
                            resultsUt.SetSQLFields("BkgFCCode", VB.Trim(Format(cbo1.Text.ToString, "{0}")), 1)
                            resultsUt.SetSQLFields("BkgExchRate", g_DataFunctions.GetValue(txt7.Text, False), 0)
                            dFCAmount = g_DataFunctions.GetValue(txt8.Text, False)
                            ' For row 1 with account type "2" or "4", and for row 2 with type "1"
                            ' or "3", the sign of dAmount fixes the sign of the foreign amount. A
                            ' zero or positive dAmount stores it negative and a negative dAmount
                            ' stores it positive; e.g. dAmount 100 with txt8 = 90 gives -90. Other
                            ' account types keep txt8 as entered.
                            iSign = Math.Sign(dAmount)
                            If cCount = 1 Then
                                If sAcctType1 = "2" Or sAcctType1 = "4" Then
                                    Select Case iSign
                                        Case 0, 1
                                            dFCAmount = (Math.Abs(dFCAmount) * -1)
                                        Case -1
                                            dFCAmount = Math.Abs(dFCAmount)
                                    End Select
                                End If
                            Else
                                If sAcctType2 = "1" Or sAcctType2 = "3" Then
                                    Select Case iSign
                                        Case 0, 1
                                            dFCAmount = (Math.Abs(dFCAmount) * -1)
                                        Case -1
                                            dFCAmount = Math.Abs(dFCAmount)
                                    End Select
                                End If
                            End If
                            resultsUt.SetSQLFields("BkgFCAmount", CStr(dFCAmount), 0)
                        Else
                            resultsUt.SetSQLFields("BkgFCCode", "", 1)
                            resultsUt.SetSQLFields("BkgExchRate", Nothing, 0)
                            resultsUt.SetSQLFields("BkgFCAmount", Nothing, 0)
                        End If

                        ' Row 1 takes its two cost fields from txt9 and txt10, row 2 from txt11
                        ' and txt12; empty values are written as empty strings.
                        If cCount = 1 Then
                            sCC = VB.Trim(txt9.Text)
                            sCo = VB.Trim(txt10.Text)
                        Else
                            sCC = VB.Trim(txt11.Text)
                            sCo = VB.Trim(txt12.Text)
                        End If

                        If F.Length(sCC) > 0 Then resultsUt.SetSQLFields("BkgCC", CStr(sCC), 1) Else resultsUt.SetSQLFields("BkgCC", "", 1)
                        If F.Length(sCo) > 0 Then resultsUt.SetSQLFields("BkgCo", CStr(sCo), 1) Else resultsUt.SetSQLFields("BkgCo", "", 1)

                        resultsUt.SetSQLFields("Date Updated", Now.ToShortDateString, 2)
                        ' The audit value is APP_SIGN, with the temporary database user appended
                        ' after " / " when one is set.
                        If globalvars.g_sTempDBUser <> "" Then
                            resultsUt.SetSQLFields("Updated By", globalVarsGL.APP_SIGN & " / " & globalvars.g_sTempDBUser, 1)
                        Else
                            resultsUt.SetSQLFields("Updated By", globalVarsGL.APP_SIGN, 1)
                        End If

                        'changes for UTables
                        arrField = Nothing
                        arrField = resultsUt.GetSQLFields()
                        ' ReDim Preserve to index 0 first cuts the class-level arrWhere back to
                        ' one element before growing it to three. Each value carries its own " = "
                        ' operator, and the voucher part uses the old number.
                        ReDim Preserve arrWhere(0) : arrWhere(0).Name = "BkgTranNr" : arrWhere(0).Value = " = " & lTNr
                        ReDim Preserve arrWhere(1) : arrWhere(1).Name = "Bkgvoucher" : arrWhere(1).Value = " = " & lVoucher
                        ReDim Preserve arrWhere(2) : arrWhere(2).Name = "Bkgvouchseq" : arrWhere(2).Value = " = " & CStr(cCount)
                        sTempSQL = "SELECT * FROM MLG005T Where BkgTranNr= " & lTNr & " AND Bkgvoucher = " & lVoucher & " AND Bkgvouchseq = " & CStr(cCount) & " Order By BkgVouchseq;"
                        ' The select text addresses the same single row as arrWhere. The boolean
                        ' result is not acted on, so a failed update neither stops the loop nor
                        ' changes the return value.
                        If BLLDF.UpdateDataWithValidation(1, arrField, m_sTable, arrWhere, sTempSQL) Then
                        End If
                        'load insert the voucher for vat (vat amountes only)
                        'is there any vatcode
                        If F.Length(Format(CStr(txt5.Text.ToString), "{0}")) <> 0 Then
                            ' this is for vat line, which we introduce
                            Dim results1 As New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                            ' The VAT line sits at sequence lvouchSeq + 2, where lvouchSeq comes
                            ' from lblTNr.Tag. This block runs once for each rewritten row that
                            ' has a VAT code in txt5, so up to twice per save.
                            Dim seq As String = CStr(lvouchSeq + 2)

                            'find out if we have to update or insert the record
                            If Not (lVoucher = VB.Trim(txt2.Text)) And cCount > 1 Then
                                ' After a renumbering, the first pass has already inserted or
                                ' updated the VAT line under txt2's number, so the second pass
                                ' searches there; the first pass searches under the old number.
                                sUtValue = "1;" & lTNr & ";1;" & VB.Trim(txt2.Text) & ";1;" & seq
                            Else
                                sUtValue = "1;" & lTNr & ";1;" & lVoucher & ";1;" & seq
                            End If
                            ' sUtValue puts a "1;" before each key value, in the order of
                            ' sFieldList. FindADORecord fills the class-level dvShow with the
                            ' matching rows, and that view decides between insert and update.
                            sFieldList = "BkgTranNr;Bkgvoucher;Bkgvouchseq"
                            bFlag = FindADORecord(0, 1, dvShow, "MLG005T", sFieldList, sUtValue, "", False)
                            'Note:
                            'The record might already exist if you recall this record and move from one row to another.
                            'The tbm comes as ADD and insert will be called even though the record already exists. 
                            'Hence you get the duplicate row exception. Thats why you have to change the tbm to change and 
                            'call LoadBuffer, PostBuffer.
                            If dvShow.Count = 0 Then
                                ' The insert writes only the keys, BkgOrigin 2, Bkgvouseqvat and
                                ' the entry audit fields. Amounts, accounts and VAT data reach
                                ' this row only through the update branch, on a later pass that
                                ' finds it.
                                results1.SetSQLFields("BkgTranNr", CStr(lTNr), 0)
                                results1.SetSQLFields("Bkgvoucher", VB.Trim(txt2.Text), 0)
                                results1.SetSQLFields("Bkgvouchseq", CStr(lvouchSeq + 2), 0)
                                results1.SetSQLFields("BkgOrigin", CStr(2), 0)

                                ' Bkgvouseqvat is 2 only when sAcctVATCode2 is set and
                                ' sAcctVATCode1 is not. The update branch below applies the same
                                ' rule.
                                If F.Length(sAcctVATCode1) <= 0 And F.Length(sAcctVATCode2) > 0 Then
                                    results1.SetSQLFields("Bkgvouseqvat", CStr(2), 0)
                                Else
                                    results1.SetSQLFields("Bkgvouseqvat", "NULL", 0)
                                End If
                                results1.SetSQLFields("Date Entered", Now.ToShortDateString, 2)
                                If globalvars.g_sTempDBUser <> "" Then
                                    results1.SetSQLFields("Entered By", globalVarsGL.APP_SIGN & " / " & globalvars.g_sTempDBUser, 1)
                                Else
                                    results1.SetSQLFields("Entered By", globalVarsGL.APP_SIGN, 1)
                                End If

                                arrField = Nothing
                                arrField = results1.GetSQLFields()
                                BLLDF.AddData(1, arrField, "MLG005T")
                            Else
                                ' The update mirrors row 2: account txt1 against txt0, credit
                                ' dAmount, debit 0, plus the VAT code, ratio, inclusive flag, base
                                ' and dFCAmount.
                                results1.SetSQLFields("Bkgvouchergr", VB.Trim(Format(cbo0.Text.ToString, "{0}")), 1)
                                results1.SetSQLFields("Bkgvoucher", VB.Trim(Format(txt2.Text.ToString, "{0}")), 0)
                                results1.SetSQLFields("Bkgentrydate", CDate(Format(CStr(msk0.Text.ToString), "{0}")), 2)
                                If msk1.Visible Then
                                    If IsDate(msk1.Text) Then results1.SetSQLFields("Bkgvoudate", CDate(Format(CStr(msk1.Text.ToString), "{0}")), 2)
                                Else
                                    results1.SetSQLFields("Bkgvoudate", CDate(Format(CStr(msk0.Text.ToString), "{0}")), 2)
                                End If
                                results1.SetSQLFields("Bkgtext", VB.Trim(Format(txt3.Text.ToString, "{0}")), 1)
                                results1.SetSQLFields("Bkgacctnum", VB.Trim(Format(txt1.Text.ToString, "{0}")), 1)
                                results1.SetSQLFields("BkgacctnumOpp", VB.Trim(Format(txt0.Text.ToString, "{0}")), 1)
                                ' dAmount is whatever the current pass computed, so on a two-row
                                ' voucher the row 2 credit is what remains here after the second
                                ' pass.
                                results1.SetSQLFields("BkgAmountCredit", dAmount, 0)
                                If F.Length(sAcctVATCode1) <= 0 And F.Length(sAcctVATCode2) > 0 Then
                                    results1.SetSQLFields("Bkgvouseqvat", CStr(2), 0)
                                Else
                                    results1.SetSQLFields("Bkgvouseqvat", "NULL", 0)
                                End If
                                results1.SetSQLFields("BkgAmountDebit", CStr(0), 0)
                                results1.SetSQLFields("BkgVATCode", VB.Trim(Format(txt5.Text.ToString, "{0}")), 1)
                                results1.SetSQLFields("BkgVATPercent", g_DataFunctions.GetValue(lblVAT3.Tag, False), 0)
                                results1.SetSQLFields("BkgVATIncl", F.GVal(lblVAT1.Tag) Or lblVAT1.Tag = Format(True), 3)
                                results1.SetSQLFields("BkgFCAmount", dFCAmount, 0)
                                results1.SetSQLFields("BkgVATBase", CStr(dBasis), 0)
                                results1.SetSQLFields("Date Updated", Now.ToShortDateString, 2)

                                If globalvars.g_sTempDBUser <> "" Then
                                    results1.SetSQLFields("Updated By", globalVarsGL.APP_SIGN & " / " & globalvars.g_sTempDBUser, 1)
                                Else
                                    results1.SetSQLFields("Updated By", globalVarsGL.APP_SIGN, 1)
                                End If

                                'change arrWhere again
                                ReDim Preserve arrWhere(0) : arrWhere(0).Name = "BkgTranNr" : arrWhere(0).Value = " = " & lTNr
                                ' The where list uses the voucher number of the row actually
                                ' found, which may be the old or the new one, together with the
                                ' VAT sequence.
                                ReDim Preserve arrWhere(1) : arrWhere(1).Name = "Bkgvoucher" : arrWhere(1).Value = " = " & dvShow(0).Item("Bkgvoucher").ToString
                                ReDim Preserve arrWhere(2) : arrWhere(2).Name = "Bkgvouchseq" : arrWhere(2).Value = " = " & seq
                                sUtValue = "SELECT * FROM MLG005T Where BkgTranNr= " & lTNr & " AND Bkgvoucher = " & dvShow(0).Item("Bkgvoucher").ToString & " AND Bkgvouchseq = " & seq & " "
                                arrField = Nothing
                                arrField = results1.GetSQLFields()
                                If BLLDF.UpdateDataWithValidation(1, arrField, "MLG005T", arrWhere, sUtValue) Then
                                End If
                            End If
                        End If

                    End If
                    dr = Nothing
                Next i
                ' After the loop, the label takes the new voucher number so that the next save
                ' selects the rows under it.
                Me.Controls("lblVoucher").Text = VB.Trim(Format(txt2.Text.ToString, "{0}"))
                lVoucher = CType(Me.Controls("lblVoucher"), System.Windows.Forms.Label).Text
                SaveBookings = True

            End If

        Catch ex As Exception
            MsgBox(g_Messages.ShowMessage(442), MsgBoxStyle.Exclamation, "")
        End Try

    End Function

End Class
