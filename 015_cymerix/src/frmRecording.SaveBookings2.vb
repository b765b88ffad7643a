' Rewrites the two ledger rows of one booking in table MLG005T after the recording form is edited,
' and keeps the booking's separate VAT row in step with them. SaveBookings2 first turns the form's
' amount boxes into a net amount, a VAT amount and a total, parking values in the Tag and Text of
' lblAmounts and lblVAT3. It then reads the stored rows under the voucher number shown in
' lblVoucher. Up to two rows are rebuilt through a CreateutField field list and updated by
' transaction, old voucher and sequence: row 1 carries the debit on txt0 and row 2 the credit on
' txt1. When a VAT code is entered, each pass also inserts or updates the VAT row, and at the end
' lblVoucher takes the new number from txt2. Option Compare Text makes every string comparison
' here case-insensitive, including the test of lblVAT1.Tag against the text of True.
Option Compare Text
Option Strict Off
Option Explicit On

Imports DevComponents.DotNetBar
Imports DevComponents.Editors
Imports quanoNex
Imports inntact.Functions
Imports inntact.Variables
Imports inntact.Declares
Imports inntact.BusinessLogic
Imports inntact.DataFunctions
Imports inntact.BudgetControl
Imports inntact.AccountReceivables
Imports inntact.GL
Imports inntact.Reporting.DataDefinitions
Partial Public Class frmRecording
    Inherits System.Windows.Forms.Form

    '+++ VISTA OP
    Private Function SaveBookings2() As Boolean
        '+++ VISTA ED
        '+++ VERSION 6 UP
        Dim dblNetto, dblVAT, dblAmount, dblAmountFC, dblAmountVAT, dblTotal As Double
        Dim dvBookings As DataView
        Dim lTransNumStart As Integer
        Dim lTransNum As String
        Dim sSql As String
        ' j drives the loop over the fetched rows, while i is the sequence number of the row being
        ' written, 1 for the debit row and 2 for the credit row, and is also the index used to
        ' read the next row.
        Dim j, i As Short
        Dim sBkgType As Short
        Dim sVoucher As String
        Dim sTran As String
        Dim sVoucherKeys As String
        Try


            ' lTNr is not declared in this method; the transaction number read from lblTNr is kept
            ' in it and used in every query and WHERE list below.
            lTNr = F.GVal(lblTNr.Text)
            ' The Tag of lblTNr gives the base sequence; the booking's VAT row sits at this value
            ' plus 2.
            lTransNumStart = F.GVal(lblTNr.Tag)
            ' lblVoucher still shows the number the rows are stored under, while txt2 holds the
            ' number they are saved with, so the two differ when the user renumbers the voucher.
            sVoucher = Trim(Me.Controls("lblVoucher").Text)
            ' Both numbers are spliced unquoted into SQL text and WHERE values below, so any text
            ' Long.TryParse rejects, such as an empty box or 12a, ends the method at once with the
            ' default result False and nothing written.
            If Not IsVoucherNumber(sVoucher) OrElse Not IsVoucherNumber(Trim(Me.txt2.Text)) Then Exit Function

            If bVATFlag Then
                dblTotal = g_DataFunctions.GetValue(lblAmounts.Tag, False)
                dblNetto = g_DataFunctions.GetValue(txt6.Text, False)
                ' The txt6 amount is parked in lblAmounts.Tag and read back into dblAmountVAT
                ' below; from that point on dblNetto holds txt4 and dblAmountVAT holds txt6.
                lblAmounts.Tag = dblNetto
                dblVAT = g_DataFunctions.GetValue(txt4.Text, False)
                ' VAT counts as included when lblVAT1.Tag converts to a nonzero number or equals
                ' the text True; the same test recurs wherever inclusion is checked below.
                If Not (F.GVal(lblVAT1.Tag) Or lblVAT1.Tag = Format(True)) Then
                    ' VAT excluded: the total becomes the sum of both amounts, and lblVAT3.Tag
                    ' gets their ratio, the txt6 VAT amount over the txt4 amount. With 100 and 21
                    ' the total is 121 and the ratio 21 / 100 is 0.21. This ratio is stored as
                    ' BkgVATPercent.
                    lblAmounts.Text = dblVAT + dblNetto
                    If dblVAT <> 0 Then
                        lblVAT3.Tag = dblNetto / dblVAT
                    Else
                        ' A zero txt4 amount stores a ratio of 0 instead of dividing by zero.
                        lblVAT3.Tag = 0
                    End If
                End If
            Else
                ' Without VAT the total is the txt4 amount and the Tag is cleared, so dblAmountVAT
                ' below becomes 0.
                lblAmounts.Text = g_DataFunctions.GetValue(txt4.Text, False)
                lblAmounts.Tag = 0
            End If
            ' From here dblNetto is the txt4 amount in both modes. With VAT excluded, txt4 100 and
            ' txt6 21, this block ends with dblNetto 100, dblTotal 121 and dblAmountVAT 21.
            dblNetto = g_DataFunctions.GetValue(txt4.Text, False)
            dblTotal = g_DataFunctions.GetValue(lblAmounts.Text, False)
            ' With VAT included this method does not set lblAmounts.Text, so its earlier content
            ' is taken as the total; if that reads as zero, the net amount is used as the total.
            If dblTotal = 0 Then
                lblAmounts.Text = dblNetto
                dblTotal = dblNetto
            End If
            dblAmountVAT = g_DataFunctions.GetValue(lblAmounts.Tag, False)
            i = 0

            ' Reads the stored rows under the old voucher number in sequence order; the first
            ' becomes the debit row and the second the credit row.
            sTran = "SELECT * FROM MLG005T Where BkgTranNr= " & lTNr & " AND Bkgvoucher = " & sVoucher & " Order By BkgVouchseq;"
            dvBookings = BLLDF.ExecuteDataTable(1, sTran).DefaultView
            ' With no stored rows nothing is written and the method returns False.
            If Not dvBookings.Count = 0 Then
                For j = 0 To dvBookings.Count - 1
                    ' The row is read by i, not j: i still holds the previous pass's j + 1, which
                    ' equals the current j, so pass 0 reads row 0 and pass 1 reads row 1.
                    Dim dr As DataRowView = dvBookings.Item(i)

                    ' A fresh field list is built on every pass, so no value set for the debit row
                    ' carries over into the credit row.
                    Dim ufSaveBooking2 As New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                    If F.GVal(Format(CStr(dr("BkgTranNr").ToString), "{0}")) = lTNr Then
                        Try
                            ' A BkgOrigin that fails to convert is swallowed, and sBkgType keeps
                            ' the value from the previous pass, or 0 on the first.
                            sBkgType = F.GVal(Format(CStr(dr("BkgOrigin").ToString), "{0}"))
                        Catch ex1 As Exception
                        End Try
                        '++ Voucher entry 
                        i = j + 1
                        ' At most two rows are rewritten; a third row under the voucher ends the
                        ' loop before any field is set for it.
                        If i > 2 Then Exit For

                        ' These calls pair the third argument 1 with text, 0 with numbers, 2 with
                        ' dates and 3 with booleans. Bkgvoucher takes txt2, so the update
                        ' renumbers the row while the WHERE list below still finds it by the old
                        ' number.
                        ufSaveBooking2.SetSQLFields("Bkgvouchergr", Trim(Format(Me.cbo0.Text.ToString, "{0}")), 1)
                        ufSaveBooking2.SetSQLFields("Bkgvoucher", Trim(Format(Me.txt2.Text.ToString, "{0}")), 0)
                        ufSaveBooking2.SetSQLFields("Bkgentrydate", CDate(Format(Me.msk0.Text.ToString, "{0}")), 2)
                        If Me.msk1.Visible Then
                            ' When msk1 is shown but holds no valid date, Bkgvoudate is left out
                            ' of the field list for this update.
                            If IsDate(Me.msk1.Text) Then ufSaveBooking2.SetSQLFields("Bkgvoudate", CDate(Format(Me.msk1.Text.ToString, "{0}")), 2)
                        Else
                            ufSaveBooking2.SetSQLFields("Bkgvoudate", CDate(Format(Me.msk0.Text.ToString, "{0}")), 2)
                        End If
                        ufSaveBooking2.SetSQLFields("Bkgtext", Trim(Format(Me.txt3.Text.ToString, "{0}")), 1)

                        '+++ VERSION 6 UP
                        If bVATFlag Then
                            '++ VAT VALUES
                            ufSaveBooking2.SetSQLFields("BkgVATCode", Trim(Format(Me.txt5.Text.ToString, "{0}")), 1)
                            ' Both booking rows get the same VAT percent, base and inclusion flag;
                            ' the base is the txt6 amount.
                            ufSaveBooking2.SetSQLFields("BkgVATPercent", g_DataFunctions.GetValue(lblVAT3.Tag, False), 0)
                            ufSaveBooking2.SetSQLFields("BkgVATBase", dblAmountVAT, 0)
                            ufSaveBooking2.SetSQLFields("BkgVATIncl", F.GVal(lblVAT1.Tag) Or lblVAT1.Tag = Format(True), 3)
                            '+++ VERSION 4.0.1.0 / 4.0.2.1
                            '+++ VERSION 5.0 UP
                            ufSaveBooking2.SetSQLFields("BkgVATPaid", True, 3)
                            '------------------------------
                            Try
                                ' Rows with origin 2 always get the msk0 date, the same one
                                ' written to Bkgentrydate; other rows get it only when their
                                ' stored paid date is empty, so an existing date is kept. Any
                                ' error while reading the stored date falls back to setting it.
                                Select Case sBkgType
                                    Case 2 '++ System is updated automatically, "Paid date" is filled in with "Voucher date"
                                        ufSaveBooking2.SetSQLFields("BkgVATPaidDate", CDate(Format(Me.msk0.Text.ToString, "{0}")), 2)
                                    Case Else
                                        If F.Length(dr("BkgVATPaidDate").ToString) = 0 Then
                                            ufSaveBooking2.SetSQLFields("BkgVATPaidDate", CDate(Format(Me.msk0.Text.ToString, "{0}")), 2)
                                        End If
                                End Select
                            Catch ex As Exception                          '+++ VERSION 2003.01 UP
                                '++ System is updated automatically, "Paid date" is filled in with "Voucher date"
                                ufSaveBooking2.SetSQLFields("BkgVATPaidDate", CDate(Format(Me.msk0.Text.ToString, "{0}")), 2)
                            End Try

                            ' On row 1 Bkgvouseqvat is 2 only when account 1 has a VAT code. On
                            ' row 2 it is 2 when account 2 has one or neither does; when only
                            ' account 1 has one, row 2 gets no Bkgvouseqvat field at all.
                            Select Case i
                                Case 1
                                    If F.Length(sAcctVATCode1) > 0 Then
                                        ufSaveBooking2.SetSQLFields("Bkgvouseqvat", 2, 0)
                                    Else
                                        ufSaveBooking2.SetSQLFields("Bkgvouseqvat", "NULL", 0)
                                    End If
                                Case 2
                                    If F.Length(sAcctVATCode2) > 0 Then
                                        ufSaveBooking2.SetSQLFields("Bkgvouseqvat", 2, 0)
                                    ElseIf F.Length(sAcctVATCode1) = 0 And F.Length(sAcctVATCode2) = 0 Then
                                        ufSaveBooking2.SetSQLFields("Bkgvouseqvat", 2, 0)
                                    End If
                            End Select
                            '------------------------------
                        Else
                            ' Without VAT every VAT column is cleared and the row is marked unpaid
                            ' with no paid date.
                            ufSaveBooking2.SetSQLFields("Bkgvouseqvat", "NULL", 0)
                            ufSaveBooking2.SetSQLFields("BkgVATCode", "", 1)
                            ufSaveBooking2.SetSQLFields("BkgVATPercent", "", 0)
                            ufSaveBooking2.SetSQLFields("BkgVATBase", "", 0)
                            ufSaveBooking2.SetSQLFields("BkgVATIncl", False, 3)
                            '+++ VERSION 4.0.1.0 / 4.0.2.1
                            '+++ VERSION 5.0 UP
                            ufSaveBooking2.SetSQLFields("BkgVATPaid", False, 3)
                            ufSaveBooking2.SetSQLFields("BkgVATPaidDate", Nothing, 2)
                            '------------------------------
                        End If
                        '------------------------------
                        '++ Debet
                        If i = 1 Then
                            '++ Account1 
                            '------------------------------
                            ufSaveBooking2.SetSQLFields("Bkgacctnum", Trim(Format(Me.txt0.Text.ToString, "{0}")), 1)
                            ' Row 1 books account txt0 against txt1; row 2 below books the reverse
                            ' pair.
                            ufSaveBooking2.SetSQLFields("BkgacctnumOpp", Trim(Format(Me.txt1.Text.ToString, "{0}")), 1)

                            If bVATFlag Then
                                ' The debit starts as the txt4 amount. With VAT included and a VAT
                                ' code on account 1 it becomes txt4 minus the VAT amount, so 121
                                ' and 21 give 100, unless txt4 is 0 while VAT is not, which leaves
                                ' 0.
                                dblAmount = dblNetto
                                'Case: VATInc = NO has TWO vatcodes
                                If F.Length(sAcctVATCode1) > 0 And (F.GVal(lblVAT1.Tag) Or lblVAT1.Tag = Format(True)) Then
                                    If F.Length(sAcctVATCode2) > 0 And Not (F.GVal(lblVAT1.Tag) Or lblVAT1.Tag = Format(True)) Then
                                        dblAmount = dblTotal
                                        ufSaveBooking2.SetSQLFields("BkgAmountDebit", dblAmount, 0)
                                    ElseIf dblAmount = 0 And dblAmountVAT <> 0 Then
                                        ufSaveBooking2.SetSQLFields("BkgAmountDebit", dblAmount, 0)
                                    Else
                                        dblAmount = dblNetto - dblAmountVAT
                                        ufSaveBooking2.SetSQLFields("BkgAmountDebit", dblAmount, 0)
                                    End If
                                Else
                                    ' Otherwise the full total is debited when VAT is excluded and
                                    ' either no account or account 2 has a VAT code, so 100 and 21
                                    ' give 121; every other case debits the txt4 amount.
                                    If F.Length(sAcctVATCode1) = 0 And F.Length(sAcctVATCode2) = 0 Then
                                        If Not (F.GVal(lblVAT1.Tag) Or lblVAT1.Tag = Format(True)) Then
                                            dblAmount = dblTotal
                                            ufSaveBooking2.SetSQLFields("BkgAmountDebit", dblAmount, 0)
                                        Else
                                            ufSaveBooking2.SetSQLFields("BkgAmountDebit", dblAmount, 0)
                                        End If
                                    ElseIf F.Length(sAcctVATCode2) > 0 And Not (F.GVal(lblVAT1.Tag) Or lblVAT1.Tag = Format(True)) Then
                                        dblAmount = dblTotal
                                        ufSaveBooking2.SetSQLFields("BkgAmountDebit", dblAmount, 0)
                                    Else
                                        ufSaveBooking2.SetSQLFields("BkgAmountDebit", dblAmount, 0)
                                    End If
                                End If
                            Else
                                dblAmount = dblNetto
                                ufSaveBooking2.SetSQLFields("BkgAmountDebit", dblAmount, 0)
                            End If
                            ' Each row carries its amount on one side only, and the other side is
                            ' written as 0.
                            ufSaveBooking2.SetSQLFields("BkgAmountCredit", 0, 0)
                            '------------------------------
                        Else
                            '++ Account2 
                            '------------------------------
                            ufSaveBooking2.SetSQLFields("Bkgacctnum", Trim(Format(Me.txt1.Text.ToString, "{0}")), 1)
                            ufSaveBooking2.SetSQLFields("BkgacctnumOpp", Trim(Format(Me.txt0.Text.ToString, "{0}")), 1)
                            '++ VAT VALUES
                            If bVATFlag Then
                                dblAmount = dblNetto
                                ' The credit starts as the txt4 amount. With VAT excluded and a
                                ' VAT code on account 1, a code on account 2 as well gives total
                                ' minus VAT, 121 - 21 = 100; otherwise the full total 121 is
                                ' credited, or only the VAT amount when txt4 is 0 and VAT is not.
                                If F.Length(sAcctVATCode1) > 0 And Not (F.GVal(lblVAT1.Tag) Or lblVAT1.Tag = Format(True)) Then
                                    If F.Length(sAcctVATCode2) > 0 Then
                                        dblAmount = dblTotal - dblAmountVAT
                                        ufSaveBooking2.SetSQLFields("BkgAmountCredit", dblAmount, 0)
                                    ElseIf dblAmount = 0 And dblAmountVAT <> 0 Then
                                        ufSaveBooking2.SetSQLFields("BkgAmountCredit", dblAmountVAT, 0)
                                    Else
                                        dblAmount = dblTotal
                                        ufSaveBooking2.SetSQLFields("BkgAmountCredit", dblAmount, 0)
                                    End If
                                Else
                                    ' In the remaining cases the credit is total minus VAT when
                                    ' neither account or account 2 has a VAT code, and the txt4
                                    ' amount when VAT is included and only account 1 has a code.
                                    If F.Length(sAcctVATCode1) = 0 And F.Length(sAcctVATCode2) = 0 Then
                                        If Not (F.GVal(lblVAT1.Tag) Or lblVAT1.Tag = Format(True)) Then
                                            dblAmount = dblTotal - dblAmountVAT
                                            ufSaveBooking2.SetSQLFields("BkgAmountCredit", dblAmount, 0)
                                        Else
                                            dblAmount = dblTotal - dblAmountVAT
                                            ufSaveBooking2.SetSQLFields("BkgAmountCredit", dblAmount, 0)
                                        End If
                                    ElseIf F.Length(sAcctVATCode2) > 0 Then
                                        dblAmount = dblTotal - dblAmountVAT
                                        ufSaveBooking2.SetSQLFields("BkgAmountCredit", dblAmount, 0)
                                    Else
                                        ufSaveBooking2.SetSQLFields("BkgAmountCredit", dblAmount, 0)
                                    End If
                                End If
                            Else
                                ' Without VAT the credit is the total, which here equals the txt4
                                ' amount.
                                dblAmount = dblTotal
                                ufSaveBooking2.SetSQLFields("BkgAmountCredit", dblAmount, 0)
                            End If
                            ufSaveBooking2.SetSQLFields("BkgAmountDebit", 0, 0)
                            '------------------------------
                        End If
                        If globalVarsGL.bFCFlag Then
                            '++ Foreign currency
                            ufSaveBooking2.SetSQLFields("BkgFCCode", Trim(Format(Me.cbo1.Text.ToString, "{0}")), 1)
                            ufSaveBooking2.SetSQLFields("BkgExchRate", g_DataFunctions.GetValue(txt7.Text, False), 0)
                            dblAmountFC = g_DataFunctions.GetValue(txt8.Text, False)
                            ' The foreign amount takes the sign opposite to the booked amount when
                            ' account 1 has type 2 or 4 on the debit row, or account 2 has type 1
                            ' or 3 on the credit row. An amount of 121 with txt8 50 stores -50, a
                            ' negative amount stores 50, and 0 counts as positive; other account
                            ' types keep txt8 as typed.
                            Dim lSign As Short = Math.Sign(dblAmount)
                            If i = 1 Then
                                '++ U:SALDI / U:RENTEINK 
                                If sAcctType1 = "2" Or sAcctType1 = "4" Then
                                    Select Case lSign
                                        Case 0, 1
                                            dblAmountFC = Math.Abs(dblAmountFC) * -1
                                        Case -1
                                            dblAmountFC = Math.Abs(dblAmountFC)
                                    End Select
                                End If
                            Else
                                '++ U:SALDI / U:RENTEINK 
                                If sAcctType2 = "1" Or sAcctType2 = "3" Then
                                    Select Case lSign
                                        Case 0, 1
                                            dblAmountFC = Math.Abs(dblAmountFC) * -1
                                        Case -1
                                            dblAmountFC = Math.Abs(dblAmountFC)
                                    End Select
                                End If
                            End If
                            ufSaveBooking2.SetSQLFields("BkgFCAmount", dblAmountFC, 0)
                        Else
                            ' Without foreign currency the FC columns are cleared, and dblAmountFC
                            ' is not assigned, so it keeps 0 for the VAT row below.
                            ufSaveBooking2.SetSQLFields("BkgFCCode", "", 1)
                            ufSaveBooking2.SetSQLFields("BkgExchRate", Nothing, 0)
                            ufSaveBooking2.SetSQLFields("BkgFCAmount", Nothing, 0)
                        End If
                        '++ CC and CO
                        Dim sCode1, sCode2 As String
                        ' Row 1 takes its cost codes from txt9 and txt10 and row 2 from txt11 and
                        ' txt12; blank boxes write empty text to BkgCC and BkgCo.
                        If i = 1 Then
                            sCode1 = Trim(txt9.Text)
                            sCode2 = Trim(txt10.Text)
                        Else
                            sCode1 = Trim(txt11.Text)
                            sCode2 = Trim(txt12.Text)
                        End If
                        If F.Length(sCode1) > 0 Then
                            ufSaveBooking2.SetSQLFields("BkgCC", sCode1, 1)
                        Else
                            ufSaveBooking2.SetSQLFields("BkgCC", "", 1)
                        End If
                        If F.Length(sCode2) > 0 Then
                            ufSaveBooking2.SetSQLFields("BkgCo", sCode2, 1)
                        Else
                            ufSaveBooking2.SetSQLFields("BkgCo", "", 1)
                        End If
                        ' Audit columns are set on every update, and the user part is appended
                        ' only when a temporary database user is set.
                        ufSaveBooking2.SetSQLFields("Date Updated", Now.ToShortDateString, 2)
                        If Not globalvars.g_sTempDBUser = "" Then
                            ufSaveBooking2.SetSQLFields("Updated By", globalVarsGL.APP_SIGN & " / " & globalvars.g_sTempDBUser, 1)
                        Else
                            ufSaveBooking2.SetSQLFields("Updated By", globalVarsGL.APP_SIGN, 1)
                        End If

                        arrField = Nothing
                        ' arrField is shared with the VAT update below, so it is cleared and
                        ' refilled before each use.
                        arrField = ufSaveBooking2.GetSQLFields()

                        ' ReDim Preserve to 0, then 1, then 2 leaves arrWhere with exactly three
                        ' conditions, whatever size it had from an earlier call.
                        ReDim Preserve arrWhere(0)
                        arrWhere(0).Name = "BkgTranNr" : arrWhere(0).Value = " = " & lTNr
                        ReDim Preserve arrWhere(1)
                        arrWhere(1).Name = "Bkgvoucher" : arrWhere(1).Value = " = " & sVoucher
                        ReDim Preserve arrWhere(2)
                        ' Bkgvouchseq is i, so pass 1 updates sequence 1 and pass 2 sequence 2.
                        arrWhere(2).Name = "Bkgvouchseq" : arrWhere(2).Value = " = " & CStr(i)

                        sSql = "SELECT * FROM MLG005T Where BkgTranNr= " & lTNr & " AND Bkgvoucher = " & sVoucher & " AND Bkgvouchseq = " & i & " Order By BkgVouchseq;"
                        ' The Boolean result is not checked, so the method carries on whatever the
                        ' update returns.
                        If BLLDF.UpdateDataWithValidation(1, arrField, m_sTable, arrWhere, sSql) Then
                        End If
                        '++ VAT
                        If Not F.Length(Format(Me.txt5.Text.ToString, "{0}")) = 0 Then

                            ' The VAT row is handled on every pass when txt5 holds a VAT code, so
                            ' with two booking rows it is written twice and ends with the values
                            ' of the second pass.
                            Dim ufSaveBooking As New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                            ' lTransNum is the VAT row's sequence, the base from lblTNr.Tag plus
                            ' 2, kept as text.
                            lTransNum = lTransNumStart + 2
                            ' On the second pass with a changed voucher number, the VAT row is
                            ' looked up and updated under the new number from txt2.
                            Dim sVatVoucher As String = If(Not sVoucher = Trim(Me.txt2.Text) And i > 1, Trim(Me.txt2.Text), sVoucher)
                            ' The key string carries transaction, voucher and sequence in the
                            ' order of sVoucherKeys, each after a 1.
                            sSql = "1;" & lTNr & ";1;" & sVatVoucher & ";1;" & lTransNum

                            sVoucherKeys = "BkgTranNr;Bkgvoucher;Bkgvouchseq"
                            ' FindADORecord fills dvShow, a view held outside this method, with
                            ' the matching VAT row.
                            bFlag = FindADORecord(0, 1, dvShow, "MLG005T", sVoucherKeys, sSql, "", False)
                            ' A missing VAT row is inserted with only its keys, origin 2 and the
                            ' entry audit fields; amounts and VAT values reach it only when a
                            ' later pass finds and updates it, so with a single booking row it
                            ' stays without them.
                            If dvShow.Count = 0 Then
                                ufSaveBooking.SetSQLFields("BkgTranNr", lTNr, 0)
                                ufSaveBooking.SetSQLFields("Bkgvoucher", Trim(Me.txt2.Text), 0)
                                ufSaveBooking.SetSQLFields("Bkgvouchseq", lTransNumStart + 2, 0)
                                '+++ VERSION 6.0.0.0
                                ufSaveBooking.SetSQLFields("BkgOrigin", 2, 0)
                                ' Bkgvouseqvat is 2 only when account 2 alone has a VAT code.
                                If Not (F.Length(sAcctVATCode1) > 0) And F.Length(sAcctVATCode2) > 0 Then
                                    ufSaveBooking.SetSQLFields("Bkgvouseqvat", 2, 0)
                                Else
                                    ufSaveBooking.SetSQLFields("Bkgvouseqvat", "NULL", 0)
                                End If

                                ufSaveBooking.SetSQLFields("Date Entered", Now.ToShortDateString, 2)
                                If Not globalvars.g_sTempDBUser = "" Then
                                    ufSaveBooking.SetSQLFields("Entered By", globalVarsGL.APP_SIGN & " / " & globalvars.g_sTempDBUser, 1)
                                Else
                                    ufSaveBooking.SetSQLFields("Entered By", globalVarsGL.APP_SIGN, 1)
                                End If

                                arrField = Nothing
                                arrField = ufSaveBooking.GetSQLFields
                                BLLDF.AddData(1, arrField, "MLG005T")
                            Else

                                ' An existing VAT row gets the same header fields as the booking
                                ' rows and is booked on txt1 against txt0, always as a credit.
                                ufSaveBooking.SetSQLFields("Bkgvouchergr", Trim(Format(Me.cbo0.Text.ToString, "{0}")), 1)
                                ufSaveBooking.SetSQLFields("Bkgvoucher", Trim(Format(Me.txt2.Text.ToString, "{0}")), 0)
                                ufSaveBooking.SetSQLFields("Bkgentrydate", CDate(Format(Me.msk0.Text.ToString, "{0}")), 2)
                                If Me.msk1.Visible Then
                                    If IsDate(Me.msk1.Text) Then ufSaveBooking.SetSQLFields("Bkgvoudate", CDate(Format(Me.msk1.Text.ToString, "{0}")), 2)
                                Else
                                    ufSaveBooking.SetSQLFields("Bkgvoudate", CDate(Format(Me.msk0.Text.ToString, "{0}")), 2)
                                End If
                                ufSaveBooking.SetSQLFields("Bkgtext", Trim(Format(Me.txt3.Text.ToString, "{0}")), 1)

                                ufSaveBooking.SetSQLFields("Bkgacctnum", Trim(Format(Me.txt1.Text.ToString, "{0}")), 1)
                                ufSaveBooking.SetSQLFields("BkgacctnumOpp", Trim(Format(Me.txt0.Text.ToString, "{0}")), 1)
                                ' The credit is the amount of the current pass, the debit amount
                                ' on pass 1 and the credit amount on pass 2, or the VAT amount
                                ' when that amount is 0 and VAT is not.
                                If dblAmount = 0 And dblAmountVAT <> 0 Then
                                    ufSaveBooking.SetSQLFields("BkgAmountCredit", dblAmountVAT, 0)
                                Else
                                    ufSaveBooking.SetSQLFields("BkgAmountCredit", dblAmount, 0)
                                End If
                                ' Bkgvouseqvat is 2 when account 2 alone has a VAT code, or in VAT
                                ' mode when neither account has one; otherwise it gets the text
                                ' NULL.
                                If Not (F.Length(sAcctVATCode1) > 0) And F.Length(sAcctVATCode2) > 0 Then
                                    ufSaveBooking.SetSQLFields("Bkgvouseqvat", 2, 0)
                                Else
                                    If bVATFlag Then
                                        If F.Length(sAcctVATCode1) = 0 And F.Length(sAcctVATCode2) = 0 Then
                                            ufSaveBooking.SetSQLFields("Bkgvouseqvat", 2, 0)
                                        Else
                                            ufSaveBooking.SetSQLFields("Bkgvouseqvat", "NULL", 0)
                                        End If
                                    Else
                                        ufSaveBooking.SetSQLFields("Bkgvouseqvat", "NULL", 0)
                                    End If
                                End If
                                ufSaveBooking.SetSQLFields("BkgAmountDebit", 0, 0)
                                ufSaveBooking.SetSQLFields("BkgVATCode", Trim(Format(Me.txt5.Text.ToString, "{0}")), 1)
                                ufSaveBooking.SetSQLFields("BkgVATPercent", g_DataFunctions.GetValue(lblVAT3.Tag, False), 0)
                                ufSaveBooking.SetSQLFields("BkgVATIncl", F.GVal(lblVAT1.Tag) Or lblVAT1.Tag = Format(True), 3)
                                ' dblAmountFC is the sign-adjusted foreign amount of the current
                                ' pass.
                                ufSaveBooking.SetSQLFields("BkgFCAmount", dblAmountFC, 0)
                                ufSaveBooking.SetSQLFields("BkgVATBase", dblAmountVAT, 0)
                                ufSaveBooking.SetSQLFields("Date Updated", Now.ToShortDateString, 2)
                                If Not globalvars.g_sTempDBUser = "" Then
                                    ufSaveBooking.SetSQLFields("Updated By", globalVarsGL.APP_SIGN & " / " & globalvars.g_sTempDBUser, 1)
                                Else
                                    ufSaveBooking.SetSQLFields("Updated By", globalVarsGL.APP_SIGN, 1)
                                End If

                                '**VERSION 2.2.0.1 UP
                                ReDim Preserve arrWhere(0)
                                ' The VAT row is located by sVatVoucher and its own sequence, not
                                ' by i.
                                arrWhere(0).Name = "BkgTranNr" : arrWhere(0).Value = " = " & lTNr

                                ReDim Preserve arrWhere(1)
                                arrWhere(1).Name = "Bkgvoucher" : arrWhere(1).Value = " = " & sVatVoucher

                                ReDim Preserve arrWhere(2)
                                arrWhere(2).Name = "Bkgvouchseq" : arrWhere(2).Value = " = " & lTransNum

                                arrField = Nothing
                                arrField = ufSaveBooking.GetSQLFields()

                                sSql = "SELECT * FROM MLG005T Where BkgTranNr= " & lTNr & " AND Bkgvoucher = " & sVatVoucher & " AND Bkgvouchseq = " & lTransNum & " "
                                If BLLDF.UpdateDataWithValidation(1, arrField, "MLG005T", arrWhere, sSql) Then
                                End If
                            End If
                        End If
                    End If
                    dr = Nothing
                Next
                ' After the loop lblVoucher shows txt2, so the next save reads the rows under the
                ' number they were just given.
                Me.Controls("lblVoucher").Text = Trim(Format(Me.txt2.Text.ToString, "{0}"))

                sVoucher = Controls("lblVoucher").Text
                ' True only when at least one booking row was found. Returns False when no row
                ' exists, and after message 442 when any exception ends the function.
                SaveBookings2 = True
            End If
        Catch ex As Exception
            ' Any exception lands here, for example CDate rejecting the msk0 text.
            MsgBox(g_Messages.ShowMessage(442), MsgBoxStyle.Exclamation, "")
        End Try
    End Function

    ''' <summary>
    ''' Accepts only whole numbers that fit a Long, with an optional sign and surrounding spaces,
    ''' under the invariant culture; empty text, decimals and group separators fail.
    ''' </summary>
    Private Shared Function IsVoucherNumber(ByVal sValue As String) As Boolean
        Dim lValue As Long
        Return Long.TryParse(sValue, System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture, lValue)
    End Function
End Class
