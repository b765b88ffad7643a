' Writes the lines of a single booking from the grid grd2 into table MLG005T. Each grid row
' becomes one record, and a row with a VAT code gets a second VAT record right after it.
' SB_SaveData2 first settles the transaction number: with ChkSingleOpen cleared it only runs
' SQLUpdate and refreshes the grid; in Edit mode it reuses the shown number and deletes the old
' records after keeping their entry audit data; otherwise it draws a new number. Each record is
' built field by field in a CreateutField and passed as an array to BLLDF.AddData. Option Compare
' Text makes string tests such as Side = "S" or account "TOTAL" case-insensitive.
Option Compare Text

Imports System.Math
Imports quanoNex


Partial Public Class frmRecording
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True after every grid row is written, or after the ChkSingleOpen-cleared path
    ''' finishes. Returns False with message 442 when SQLUpdate fails or an exception is raised, and
    ''' returns False without a message when DeleteTrans fails.
    ''' </summary>
    Private Function SB_SaveData2() As Boolean


        Dim lTemp As Double

        Dim bVatInclu As Boolean

        Dim sAccount As String = String.Empty
        Dim sEnteredBy As String = String.Empty
        Dim dDateEntered As Date
        Dim nDirection As Double
        Dim nYear As Short
        Dim bVatFlag As Boolean
        Dim bCOCC As Boolean
        Dim dVatAmount As Double
        Dim dAmount As Double
        Dim dFCAmount As Double
        Dim T As String
        Dim dvGL004 As DataView
        Dim dvGL001 As DataView
        Dim nAccountDirection As Short
        Dim nVoucherseq As Short
        Dim lWithVAT As Boolean
        Dim sAcctField As String
        Dim sCurrency As String
        Dim sValue As String
        Dim ofield As CreateutField
        Dim bCheck As Boolean
        Dim ex As Exception
        Dim sValueCheck() As String
        Dim row0 As Short
        Dim row2 As Short




        dvGL004 = New DataView
        dvGL001 = New DataView
        bCOCC = False

        Try

            ' bInitGrid stays True while rows are written and is reset only when the loop
            ' completes, not on the early-return or failure paths.
            bInitGrid = True

            If ChkSingleOpen.Checked = False Then
                If SQLUpdate() = False Then
                    Beep()
                    MsgBox(g_Messages.ShowMessage(442), MsgBoxStyle.Exclamation, "")
                    Exit Try
                End If


                ' lblVoucher takes the voucher number from txt2 before it is used as a lookup key
                ' below.
                Controls("lblVoucher").Text = Trim(Format(txt2.Text, "{0}"))

                sValueCheck = New String(5) {}
                sValueCheck(0) = "1;"
                sValueCheck(1) = F.GVal(lblTNr.Text)
                sValueCheck(2) = ";1;"
                sValueCheck(3) = F.GVal(Controls("lblVoucher").Text)
                sValueCheck(4) = ";1;"
                sValueCheck(5) = F.GVal(lblTNr.Tag)
                ' Builds a semicolon-separated value list that pairs with the three key fields in
                ' sAcctField. For example, TNr 57, voucher 12 and Tag 1 give "1;57;1;12;1;1".
                sCurrency = String.Concat(sValueCheck)

                sAcctField = "BkgTranNr;Bkgvoucher;Bkgvouchseq"

                ' Loads the matching records of m_sTable into dvShowUpdate; the grid is refreshed
                ' only when at least one is found, and the entry form is cleared in either case.
                bFlag = FindADORecord(0, 1, dvShowUpdate, m_sTable, sAcctField, sCurrency, "", False)

                If dvShowUpdate.Count > 0 Then
                    UpdateGrid(2)
                End If

                ClearEntryForm()
                Return True

            ElseIf lblMode.Text = "Edit" Then
                lTNr = CInt(F.GVal(lblTNr.Text))

                sCurrency = "1;" & lTNr & ";" & "1;" & F.GVal(Controls("lblVoucher").Text)
                sAcctField = "BkgTranNr;Bkgvoucher"

                ' Reads the existing records of this transaction and voucher so their Date Entered
                ' and Entered By can be written again after DeleteTrans removes them.
                bFlag = FindADORecord(0, 1, dvGL004, m_sTable, sAcctField, sCurrency, "BkgVouchseq", False)
                If dvGL004.Count > 0 Then
                    dDateEntered = dvGL004.Item(0).Item("Date Entered")
                    sEnteredBy = dvGL004.Item(0).Item("Entered By")
                End If

                ' A failed delete leaves through Exit Try, so the function returns False without
                ' writing any row or showing a message.
                If Not DeleteTrans(lTNr, F.GVal(Controls("lblVoucher").Text)) Then Exit Try
            Else
                ' New bookings take a fresh number, which is also kept in nTranNrNext and shown in
                ' lblTNr.
                lTNr = GetTransactionNr()
                nTranNrNext = lTNr
                lblTNr.Text = lTNr
            End If

            lblTNr.Tag = 1

            grd2.Rows(0).Selected = True
            ' nVoucherseq numbers the records written, row0 counts grid rows finished, and row2 is
            ' the row being read. A row with a VAT code is read twice. For example, a VAT row
            ' followed by a plain row writes sequences 1, 2 and 3, leaving nVoucherseq at 4 and
            ' row0 at 2.
            nVoucherseq = 1
            row0 = 0
            For row2 = 0 To grd2.RowCount - 1
                ' Side is tested against "S" in the debit branch and "H" in the credit branch
                ' below.
                sValue = Trim(grd2.Item("Side", row2).Value)


                ofield = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                ofield.SetSQLFields("BkgTranNr", lTNr, 0)
                ofield.SetSQLFields("Bkgvouchseq", nVoucherseq, 0)
                ' The sr fields keep form-level copies of the values set on the current record.
                srVouchseq = nVoucherseq
                srTranNr = lTNr

                ' A bVatFlag left True by the previous pass means this pass is the VAT record of
                ' the same row. Clearing the flag keeps that record from starting yet another
                ' pass.
                If bVatFlag Then
                    lWithVAT = True
                    bVatFlag = False
                Else
                    lWithVAT = False
                End If

                ' On the main pass of a row with a VAT code, the Vatinclu flag is read from MLG004
                ' by Vatcat, and the VAT amount is read from BkgVATBase. If no category is found,
                ' bVatInclu stays False and dVatAmount stays 0, but the VAT record is still
                ' written.
                If Not lWithVAT And F.Length(grd2.Item("BkgVATCode", row2).Value) > 0 Then
                    bVatFlag = True
                    bVatInclu = False
                    dVatAmount = 0
                    bCheck = FindADORecord(0, 1, dvGL001, "MLG004", "Vatcat", "::" & Format(grd2.Item("BkgVATCode", row2).Value.ToString, "{0}"), "", False)
                    If dvGL001.Count > 0 Then
                        bVatInclu = dvGL001(0).Item("Vatinclu")
                        dVatAmount = g_DataFunctionsDB.GetValue3(Format(grd2.Item("BkgVATBase", row2).Value.ToString, "{0}"), globalvars.g_sCompanyCurrency)
                    End If
                End If

                ' The VAT record posts to the row's BkgVATAccount; the main record posts to
                ' Account.
                If lWithVAT Then
                    sAccount = Trim(grd2.Item("BkgVATAccount", row2).Value)
                Else
                    sAccount = Trim(grd2.Item("Account", row2).Value)
                End If

                Try
                    If sAccount = "TOTAL" Then sAccount = "TOTAL"
                Catch ex
                End Try

                ofield.SetSQLFields("Bkgacctnum", sAccount, 1)
                ofield.SetSQLFields("BkgacctnumOpp", "", 1)


                srText = Trim(grd2.Item("BkgText", row2).Value.ToString)
                ofield.SetSQLFields("Bkgtext", srText, 1)

                srAcctNum = sAccount
                srAcctnumopp = ""


                dAmount = g_DataFunctionsDB.GetValue3(grd2.Item("BkgDebit", row2).Value, globalvars.g_sCompanyCurrency)

                ' A nonzero debit, or Side "S", selects the debit column; every other row is
                ' written as a credit from BkgCredit.
                If dAmount <> 0 Or sValue = "S" Then

                    nDirection = -1

                    If lWithVAT Then
                        ' On the VAT record the amount is taken from BkgVATBase instead of the
                        ' debit column.
                        dAmount = g_DataFunctionsDB.GetValue3(grd2.Item("BkgVATBase", row2).Value, globalvars.g_sCompanyCurrency)
                    End If

                    ' For an inclusive VAT category, the main record is stored net. For example,
                    ' debit 119 with BkgVATBase 19 stores 100 here, and the VAT record then stores
                    ' 19.
                    If bVatFlag And bVatInclu Then
                        lTemp = dAmount - dVatAmount
                    Else
                        lTemp = dAmount
                    End If

                    ' A Side "S" row stores a zero debit on its main record; only its VAT record
                    ' carries an amount.
                    If sValue = "S" Then
                        If Not lWithVAT Then
                            lTemp = 0
                        End If
                    End If

                    ofield.SetSQLFields("BkgamountDebit", lTemp, 0)
                    srAmountDebit = lTemp
                    ' nAccountDirection remembers the chosen side for the VAT base lookup further
                    ' down.
                    nAccountDirection = -1
                Else

                    nDirection = 0

                    dAmount = g_DataFunctionsDB.GetValue3(grd2.Item("BkgCredit", row2).Value, globalvars.g_sCompanyCurrency)

                    If lWithVAT Then
                        dAmount = g_DataFunctionsDB.GetValue3(grd2.Item("BkgVATBase", row2).Value, globalvars.g_sCompanyCurrency)
                    End If

                    If bVatFlag And bVatInclu Then
                        lTemp = dAmount - dVatAmount
                    Else
                        lTemp = dAmount
                    End If

                    ' Mirrors the Side "S" rule: a Side "H" row stores a zero credit on its main
                    ' record.
                    If sValue = "H" Then
                        If Not lWithVAT Then
                            lTemp = 0
                        End If
                    End If


                    ofield.SetSQLFields("BkgAmountCredit", lTemp, 0)
                    srAmountCredit = lTemp
                    nAccountDirection = 0
                End If

                ' Voucher group, voucher number and entry date come from the header controls and
                ' are the same on every record.
                ofield.SetSQLFields("Bkgvouchergr", Trim(Format(cbo0.Text.ToString, "{0}")), 1)
                ofield.SetSQLFields("Bkgvoucher", Trim(Format(txt2.Text.ToString, "{0}")), 0)
                ofield.SetSQLFields("Bkgentrydate", CDate(Format(msk4.Text.ToString, "{0}")), 2)
                srVouchergr = Trim(Format(cbo0.Text.ToString, "{0}"))
                srVoucher = Trim(Format(txt2.Text.ToString, "{0}"))
                srEntryDate = CDate(Format(msk4.Text.ToString, "{0}"))

                ' When msk1 is visible but msk5 does not hold a valid date, Bkgvoudate is left unset.
                ' Without msk1, the entry date is also used as the voucher date.
                If msk1.Visible = True Then
                    If IsDate(msk5.Text) = True Then
                        ofield.SetSQLFields("Bkgvoudate", CDate(Format(msk5.Text.ToString, "{0}")), 2)
                        srVoudate = CDate(Format(msk5.Text.ToString, "{0}"))
                    End If
                Else
                    ofield.SetSQLFields("Bkgvoudate", CDate(Format(msk4.Text.ToString, "{0}")), 2)
                    srVoudate = CDate(Format(msk4.Text.ToString, "{0}"))
                End If


                ' Foreign currency
                If globalVarsGL.bFCFlag Then
                    ' In foreign-currency mode the FC code, rate and amount come from the grid
                    ' row.
                    sCurrency = Trim(Format(grd2.Item("BkgFCCode", row2).Value.ToString, "{0}"))

                    ofield.SetSQLFields("BkgFCCode", sCurrency, 1)

                    ' The rate is formatted to four decimals with digit grouping turned off.
                    ofield.SetSQLFields("BkgExchRate", FormatNumber(g_DataFunctions.GetValue(grd2.Item("BkgExchRate", row2).Value, False), 4, , , TriState.False), 0)
                    srFCCode = sCurrency
                    srExchRate = FormatNumber(g_DataFunctions.GetValue(grd2.Item("BkgExchRate", row2).Value, False), 4, , , TriState.False)
                    ' nYear holds Sign(lTemp): -1, 0 or 1 from the local amount just stored.
                    nYear = CShort(Sign(lTemp))

                    ' Chatype of the posted account, read from MLG001, decides below whether the
                    ' FC amount's sign is forced; T is empty when the account is not found.
                    bCheck = FindADORecord(0, 1, dvGL001, "MLG001", "Chanum", "::" & sAccount, "", False)
                    If dvGL001.Count > 0 Then
                        T = Format(dvGL001(0).Item("Chatype").ToString, "{0}")
                    Else
                        T = ""
                    End If

                    If lWithVAT Then
                        ' The VAT record takes its FC amount from FCVAT, and the main record takes
                        ' it from BkgFCAmount.
                        dFCAmount = g_DataFunctionsDB.GetValue3(CStr(grd2.Item("FCVAT", row2).Value).ToString, sCurrency)
                    Else
                        dFCAmount = g_DataFunctionsDB.GetValue3(CStr(grd2.Item("BkgFCAmount", row2).Value).ToString, sCurrency)
                    End If

                    ' On debits to Chatype 2 or 4, and on credits to Chatype 1 or 3, the FC amount
                    ' is negated when lTemp is zero or positive and made positive when lTemp is
                    ' negative. For example, a debit of 100 with FC 80 on a type 2 account stores
                    ' -80. Other types keep the sign as entered.
                    If nDirection <> 0 Then
                        If T = "2" Or T = "4" Then
                            Select Case nYear
                                Case 0, 1
                                    dFCAmount = Abs(dFCAmount) * -1
                                Case -1
                                    dFCAmount = Abs(dFCAmount)
                            End Select
                        End If
                    Else
                        If T = "1" Or T = "3" Then
                            Select Case nYear
                                Case 0, 1
                                    dFCAmount = Abs(dFCAmount) * -1
                                Case -1
                                    dFCAmount = Abs(dFCAmount)
                            End Select
                        End If
                    End If

                    ofield.SetSQLFields("BkgFCAmount", dFCAmount, 0)
                    srFCAmount = dFCAmount

                Else
                    ' Without foreign currency, the FC columns are written empty or Nothing and
                    ' the copies are zeroed.
                    ofield.SetSQLFields("BkgFCCode", "", 1)
                    ofield.SetSQLFields("BkgExchRate", Nothing, 0)
                    ofield.SetSQLFields("BkgFCAmount", Nothing, 0)
                    srFCCode = ""
                    srExchRate = 0
                    srFCAmount = 0
                End If

                ' VAT
                If lWithVAT Then
                    ' The VAT record's base comes from BkgVATBase for Side "S" or "H" rows.
                    ' Otherwise it comes from the debit or credit column, depending on
                    ' nAccountDirection.
                    If sValue = "S" Or sValue = "H" Then
                        ofield.SetSQLFields("BkgVATBase", g_DataFunctionsDB.GetValue3(CStr(grd2.Item("BkgVATBase", row2).Value).ToString, globalvars.g_sCompanyCurrency), 0)
                        srVatBase = g_DataFunctionsDB.GetValue3(CStr(grd2.Item("BkgVATBase", row2).Value).ToString, globalvars.g_sCompanyCurrency)
                    Else
                        If nAccountDirection <> 0 Then
                            ofield.SetSQLFields("BkgVATBase", g_DataFunctionsDB.GetValue3(CStr(grd2.Item("BkgDebit", row2).Value).ToString, globalvars.g_sCompanyCurrency), 0)
                            srVatBase = g_DataFunctionsDB.GetValue3(CStr(grd2.Item("BkgDebit", row2).Value).ToString, globalvars.g_sCompanyCurrency)
                        Else
                            ofield.SetSQLFields("BkgVATBase", g_DataFunctionsDB.GetValue3(CStr(grd2.Item("BkgCredit", row2).Value).ToString, globalvars.g_sCompanyCurrency), 0)
                            srVatBase = g_DataFunctionsDB.GetValue3(CStr(grd2.Item("BkgCredit", row2).Value).ToString, globalvars.g_sCompanyCurrency)
                        End If
                    End If

                    ofield.SetSQLFields("BkgVATCode", Trim(Format(grd2.Item("BkgVATCode", row2).Value.ToString, "{0}")), 1)
                    srVatCode = Trim(Format(grd2.Item("BkgVATCode", row2).Value.ToString, "{0}"))

                    Try
                        ' The VAT paid date is the entry date. The catch repeats the identical
                        ' call, so a second failure reaches the outer handler.
                        ofield.SetSQLFields("BkgVATPaidDate", CDate(Format(msk4.Text.ToString, "{0}")), 2)
                    Catch ex
                        ofield.SetSQLFields("BkgVATPaidDate", CDate(Format(msk4.Text.ToString, "{0}")), 2)
                    End Try

                Else
                    If bVatFlag Then

                        ' The main record of a VAT row carries the VAT code, base, percent and
                        ' inclusive flag, and is marked as paid.
                        ofield.SetSQLFields("BkgVATCode", Trim(Format(grd2.Item("BkgVATCode", row2).Value.ToString, "{0}")), 1)
                        ofield.SetSQLFields("BkgVATBase", g_DataFunctionsDB.GetValue3(CStr(grd2.Item("BkgVATBase", row2).Value).ToString, globalvars.g_sCompanyCurrency), 0)
                        ofield.SetSQLFields("BkgVATPercent", g_DataFunctions.GetValue(grd2.Item("BkgVATPercent", row2).Value, False), 0)
                        ofield.SetSQLFields("BkgVATIncl", bVatInclu, 3)
                        ' Bkgvouseqvat points at the sequence number the following VAT record will
                        ' receive.
                        ofield.SetSQLFields("Bkgvouseqvat", nVoucherseq + 1, 0)
                        ofield.SetSQLFields("BkgVATPaid", True, 3)

                        Try
                            ofield.SetSQLFields("BkgVATPaidDate", CDate(Format(msk4.Text.ToString, "{0}")), 2)
                        Catch ex
                            ofield.SetSQLFields("BkgVATPaidDate", CDate(Format(msk4.Text.ToString, "{0}")), 2)
                        End Try

                        srVatCode = Trim(Format(grd2.Item("BkgVATCode", row2).Value.ToString, "{0}"))
                        srVatBase = g_DataFunctionsDB.GetValue3(CStr(grd2.Item("BkgVATBase", row2).Value).ToString, globalvars.g_sCompanyCurrency)
                        srVatIncl = bVatInclu
                        srVouseqVat = nVoucherseq + 1
                    End If

                End If

                If lblMode.Text = "Edit" Then
                    ' Edit keeps the original entry date and user read before deletion and stamps
                    ' today's date as Date Updated. A temporary database user is appended to
                    ' APP_SIGN after " / ".
                    ofield.SetSQLFields("Date Entered", dDateEntered, 2)
                    ofield.SetSQLFields("Entered By", sEnteredBy, 1)
                    ofield.SetSQLFields("Date Updated", Now.ToShortDateString, 2)
                    If globalvars.g_sTempDBUser <> "" Then
                        ofield.SetSQLFields("Updated By", globalVarsGL.APP_SIGN & " / " & globalvars.g_sTempDBUser, 1)
                        srUpdatedBy = globalVarsGL.APP_SIGN & " / " & globalvars.g_sTempDBUser
                    Else
                        ofield.SetSQLFields("Updated By", globalVarsGL.APP_SIGN, 1)
                        srUpdatedBy = globalVarsGL.APP_SIGN
                    End If
                    srDateEntered = dDateEntered
                    srEnteredBy = sEnteredBy
                    srDateUpdated = Now.ToShortDateString
                Else
                    ' New bookings stamp today and the signing user as the entry data and leave
                    ' the update copies empty.
                    ofield.SetSQLFields("Date Entered", Now.ToShortDateString, 2)
                    If globalvars.g_sTempDBUser <> "" Then
                        ofield.SetSQLFields("Entered By", globalVarsGL.APP_SIGN & " / " & globalvars.g_sTempDBUser, 1)
                        srEnteredBy = globalVarsGL.APP_SIGN & " / " & globalvars.g_sTempDBUser
                    Else
                        ofield.SetSQLFields("Entered By", globalVarsGL.APP_SIGN, 1)
                        srEnteredBy = globalVarsGL.APP_SIGN
                    End If
                    srDateEntered = Now.ToShortDateString
                    srDateUpdated = Nothing
                    srUpdatedBy = Nothing
                End If

                ' The voucher is saved and the grid refreshed once, on the first record only, with
                ' g_bFCRecord raised just for that UpdateGrid call.
                If nVoucherseq = 1 Then
                    SaveNewVoucher()
                    g_bFCRecord = True
                    UpdateGrid(2)
                    g_bFCRecord = False
                End If
                ofield.SetSQLFields("BkgOrigin", 2, 0)

                ' bCOCC is True only on a VAT record's pass, so BkgCC and BkgCo are written on
                ' main records only.
                If Not bCOCC Then
                    sValue = Format(grd2.Item("BkgCC", row2).Value.ToString, "{0}")
                    If F.Length(sValue) > 0 Then
                        ofield.SetSQLFields("BkgCC", sValue, 1)
                    Else
                        ofield.SetSQLFields("BkgCC", "", 1)
                    End If

                    sValue = Format(grd2.Item("BkgCO", row2).Value.ToString, "{0}")
                    If F.Length(sValue) > 0 Then
                        ofield.SetSQLFields("BkgCo", sValue, 1)
                    Else
                        ofield.SetSQLFields("BkgCo", "", 1)
                    End If

                End If


                arrField = Nothing
                arrField = ofield.GetSQLFields
                Try
                    ' A TOTAL row is not inserted, yet nVoucherseq still advances, so the next
                    ' record's sequence skips one. On an exception the insert is attempted once
                    ' more.
                    If sAccount <> "TOTAL" Then
                        BLLDF.AddData(1, arrField, "MLG005T")
                    End If
                Catch ex
                    BLLDF.AddData(1, arrField, "MLG005T")
                End Try

                ' Stops after the last grid row once no VAT record is pending for it.
                If row0 = grd2.RowCount - 1 And bVatFlag = False Then
                    Exit For
                End If

                ' Stepping row2 back makes the For loop read the same row again for its VAT
                ' record; row0 advances only when a row is finished.
                If bVatFlag Then
                    row2 = row2 - 1
                    bCOCC = True
                Else
                    If grd2.CurrentRow.Index <> -1 Then
                    End If
                    row0 = row0 + 1
                    bCOCC = False
                End If

                nVoucherseq = nVoucherseq + 1
            Next

            bInitGrid = False

            Return True
        Catch ex
            ' Any exception from the lookups, date conversions or inserts ends the save with
            ' message 442 and a False result.
            MsgBox(g_Messages.ShowMessage(442), MsgBoxStyle.Exclamation, "")
        End Try

    End Function

End Class
