' Saves a booking entry from the single-booking grid into table MLG005T. When the single-open box
' is unchecked, the save is handed to SQLUpdate. Otherwise the whole transaction is rebuilt: in
' edit mode DeleteTrans first removes the stored rows, keeping their original entry date and user,
' and a new entry draws a fresh transaction number. Each grid row becomes one record, but a row
' with a VAT code becomes two: the main line, then a VAT line from the same row with the next
' voucher sequence. Each record's fields are gathered in a CreateutField builder and copied into
' the form's sr fields.
Option Compare Text

Imports System.Math

Partial Public Class frmRecording
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Returns True once every record is written and the entry form is cleared. It returns False
    ''' when SQLUpdate or DeleteTrans fails, or when an exception is caught, which shows message
    ''' 442. It stays False after GoTo CleanUp because the function value is never set on those
    ''' paths.
    ''' </summary>
    Private Function SaveData2() As Boolean
        Dim dOldVatIn As Double
        Dim dDateEntered As Date
        Dim tmpEntered As String = String.Empty
        Dim dsVatCode As New DataView
        Dim dsVat As New DataView
        Try

            bInitGrid = True
            Dim bVATFound As Boolean
            Dim bVatInclU As Boolean
            Dim nVouchseq As Short
            Dim nDRCR As Short
            Dim nLine As Short
            Dim nLineD As Short
            Dim dAmount As Double
            Dim dec As Double
            Dim dAmount2 As Double
            Dim strDrCr As String
            Dim sAcc, sCo, sCc As String
            Dim BFlagAc As Boolean
            Dim dVatFactor As Double
            Dim sb As quanoNex.CreateutField

            ' Unchecked single-open box: SQLUpdate does the save. This method then re-reads the
            ' saved row by transaction, voucher and the sequence held in lblTNr.Tag, and refreshes
            ' the grid.
            If ChkSingleOpen.Checked = False Then

                If Not SQLUpdate() Then
                    Beep()
                    MsgBox(g_Messages.ShowMessage(442), MsgBoxStyle.Exclamation, "")
                    GoTo CleanUp
                End If
                Me.Controls.Item("lblVoucher").Text = Trim(Format(txt2.Text.ToString, "{0}"))




                Dim sKeySortField As String = "BkgTranNr;Bkgvoucher;Bkgvouchseq"
                ' The find string pairs "1;" with each value, in the same order as the three key
                ' fields above.
                Dim sfindstring As String = "1;" & F.GVal(lblTNr.Text) & ";1;" & F.GVal(Me.Controls.Item("lblVoucher").Text) & ";1;" & F.GVal(CStr(lblTNr.Tag))

                bFlag = FindADORecord(0, 1, dvShowUpdate, m_sTable, sKeySortField, sfindstring, "", False)
                If dvShowUpdate.Count > 0 Then
                    UpdateGrid(2)
                End If


                ClearEntryForm()
                SaveData2 = True
                Exit Function
            End If


            ' In edit mode the old rows are read before they are deleted so their creation date
            ' and user can be written back onto every rebuilt record. If no row is found, both
            ' keep their defaults.
            If lblMode.Text = "Edit" Then
                lTNr = CInt(F.GVal(lblTNr.Text))
                Dim sfindstring As String = "1;" & lTNr & ";1;" & F.GVal(Me.Controls.Item("lblVoucher").Text)
                Dim sKeySortField As String = "BkgTranNr;Bkgvoucher"
                bFlag = FindADORecord(0, 1, dsVatCode, m_sTable, sKeySortField, sfindstring, "BkgVouchseq", False)
                If dsVatCode.Count > 0 Then
                    dDateEntered = CDate(dsVatCode(0)("Date Entered"))
                    tmpEntered = CStr(dsVatCode(0)("Entered By"))
                End If
                ' All rows of this transaction and voucher are removed and then inserted again
                ' below. A failed delete stops the save before anything is written.
                If Not DeleteTrans(lTNr, F.GVal(Me.Controls.Item("lblVoucher").Text)) Then
                    GoTo CleanUp
                End If


            Else
                lTNr = GetTransactionNr()
                nTranNrNext = lTNr
                lblTNr.Text = CStr(lTNr)
            End If
            ' Tag 1 names voucher sequence 1, the first record written below, for later lookups.
            lblTNr.Tag = 1


            ' An empty grid makes this throw; the catch below then reports message 442.
            frmSingleBooking.grd.Rows(0).Selected = True

            nVouchseq = 1
            nLineD = 0
            ' nLine is moved back inside the loop, so one grid row can be handled twice. nLineD
            ' counts grid rows that are fully written, and nVouchseq numbers every record.
            For nLine = 0 To frmSingleBooking.grd.RowCount - 1

                strDrCr = Trim(CStr(frmSingleBooking.grd.Item("Side", nLine).Value))

                sb = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                sb.SetSQLFields("BkgTranNr", lTNr, 0)
                sb.SetSQLFields("Bkgvouchseq", nVouchseq, 0)
                srVouchseq = nVouchseq
                srTranNr = lTNr
                ' bVATFound carries over from the previous pass. If it is set, this pass is the
                ' VAT line for the same grid row, and the flag is cleared so the row after it
                ' starts fresh.
                If bVATFound Then
                    BFlagAc = True
                    bVATFound = False
                Else
                    BFlagAc = False
                End If
                If Not BFlagAc And F.Length(frmSingleBooking.grd.Item("BkgVATCode", nLine).Value) > 0 Then

                    bVATFound = True

                    ' The VAT code is looked up in MLG004 to find whether its amounts include VAT.
                    ' dOldVatIn keeps the row's BkgVATBase for the net calculation of the main
                    ' line.
                    FindADORecord(0, 1, dsVat, "MLG004", "Vatcat", "::" & Format(frmSingleBooking.grd.Item("BkgVATCode", nLine).Value.ToString, "{0}"), "", False)
                    If dsVat.Count > 0 Then
                        bVatInclU = CBool(dsVat(0)("Vatinclu"))
                        dOldVatIn = g_DataFunctionsDB.GetValue3(Format(frmSingleBooking.grd.Item("BkgVATBase", nLine).Value.ToString, "{0}"), globalvars.g_sCompanyCurrency)
                    End If
                End If

                If BFlagAc Then
                    sAcc = Trim(CStr(frmSingleBooking.grd.Item("BkgVATAccount", nLine).Value))
                Else
                    sAcc = Trim(CStr(frmSingleBooking.grd.Item("Account", nLine).Value))
                End If

                sb.SetSQLFields("Bkgacctnum", sAcc, 1)
                sb.SetSQLFields("BkgacctnumOpp", "", 1)
                srText = Trim(frmSingleBooking.grd.Item("BkgText", nLine).Value.ToString)
                sb.SetSQLFields("Bkgtext", srText, 1)
                srAcctNum = sAcc
                srAcctnumopp = ""
                dAmount = g_DataFunctionsDB.GetValue3(CStr(frmSingleBooking.grd.Item("BkgDebit", nLine).Value), globalvars.g_sCompanyCurrency)
                ' A nonzero debit, or side "S", selects the debit branch. dec = -1 marks the debit
                ' side for the foreign-currency sign rules, and nDRCR marks it for the VAT base
                ' choice below.
                If dAmount <> 0 Or strDrCr = "S" Then
                    dec = -1
                    If BFlagAc Then
                        dAmount = g_DataFunctionsDB.GetValue3(CStr(frmSingleBooking.grd.Item("BkgVATBase", nLine).Value), globalvars.g_sCompanyCurrency)
                    End If
                    ' Only the main line of an inclusive VAT row reaches this subtraction, because
                    ' bVATFound is already cleared on the VAT line. Example: debit 119 and
                    ' BkgVATBase 19 give a main line of 100 and a VAT line of 19.
                    If bVATFound And bVatInclU Then
                        dAmount2 = dAmount - dOldVatIn
                    Else
                        dAmount2 = dAmount
                    End If
                    ' On side "S" the main line is written with a debit of 0; only the VAT line
                    ' keeps an amount.
                    If strDrCr = "S" Then
                        If Not BFlagAc Then
                            dAmount2 = 0
                        End If
                    End If
                    sb.SetSQLFields("BkgamountDebit", dAmount2, 0)
                    srAmountDebit = dAmount2
                    nDRCR = -1
                Else
                    dec = 0
                    dAmount = g_DataFunctionsDB.GetValue3(CStr(frmSingleBooking.grd.Item("BkgCredit", nLine).Value), globalvars.g_sCompanyCurrency)
                    If BFlagAc Then
                        dAmount = g_DataFunctionsDB.GetValue3(CStr(frmSingleBooking.grd.Item("BkgVATBase", nLine).Value), globalvars.g_sCompanyCurrency)
                    End If
                    If bVATFound And bVatInclU Then
                        dAmount2 = dAmount - dOldVatIn
                    Else
                        dAmount2 = dAmount
                    End If

                    ' Mirrors the debit rule: on side "H" the main line gets a credit of 0.
                    If strDrCr = "H" Then
                        If Not BFlagAc Then
                            dAmount2 = 0
                        End If

                    End If

                    sb.SetSQLFields("BkgAmountCredit", dAmount2, 0)
                    srAmountCredit = dAmount2
                    nDRCR = 0



                End If
                sb.SetSQLFields("Bkgvouchergr", Trim(Format(cbo0.Text.ToString, "{0}")), 1)
                sb.SetSQLFields("Bkgvoucher", Trim(Format(txt2.Text.ToString, "{0}")), 0)
                sb.SetSQLFields("Bkgentrydate", CDate(Format(msk0.Text.ToString, "{0}")), 2)
                srVouchergr = Trim(Format(cbo0.Text.ToString, "{0}"))
                srVoucher = Trim(Format(txt2.Text.ToString, "{0}"))
                srEntryDate = CDate(Format(msk0.Text.ToString, "{0}"))

                ' If msk1 is shown but holds no valid date, Bkgvoudate is not set and srVoudate
                ' keeps its earlier value.
                If msk1.Visible Then
                    If IsDate(msk1.Text) Then
                        sb.SetSQLFields("Bkgvoudate", CDate(Format(msk1.Text.ToString, "{0}")), 2)
                        srVoudate = CDate(Format(msk1.Text.ToString, "{0}"))
                    End If
                Else
                    sb.SetSQLFields("Bkgvoudate", CDate(Format(msk0.Text.ToString, "{0}")), 2)
                    srVoudate = CDate(Format(msk0.Text.ToString, "{0}"))

                End If


                If globalVarsGL.bFCFlag Then
                    Dim sfieldFC As String
                    sfieldFC = Trim(Format(frmSingleBooking.grd.Item("BkgFCCode", nLine).Value.ToString, "{0}"))
                    sb.SetSQLFields("BkgFCCode", sfieldFC, 1)
                    ' The exchange rate is formatted to four decimals, without grouping, before it
                    ' is stored.
                    sb.SetSQLFields("BkgExchRate", FormatNumber(g_DataFunctions.GetValue(CStr(frmSingleBooking.grd.Item("BkgExchRate", nLine).Value), False), 4, TriState.UseDefault, TriState.UseDefault, TriState.False), 0)
                    srFCCode = sfieldFC
                    srExchRate = FormatNumber(g_DataFunctions.GetValue(CStr(frmSingleBooking.grd.Item("BkgExchRate", nLine).Value), False), 4, TriState.UseDefault, TriState.UseDefault, TriState.False)

                    Dim nSign As Short
                    ' A zero amount gives sign 0, which the Select below treats like a positive
                    ' amount.
                    nSign = CShort(Sign(dAmount2))
                    Dim sType As String
                    ' dsVat is reused here for the account lookup in MLG001. The VAT lookup above
                    ' fills it again before its next use.
                    FindADORecord(0, 1, dsVat, "MLG001", "Chanum", "::" & sAcc, "", False)
                    If dsVat.Count > 0 Then
                        sType = Format(dsVat(0)("Chatype").ToString, "{0}")
                    Else
                        sType = ""
                    End If

                    If BFlagAc Then
                        dVatFactor = g_DataFunctionsDB.GetValue3(CStr(frmSingleBooking.grd.Item("FCVAT", nLine).Value).ToString, sfieldFC)
                    Else

                        dVatFactor = g_DataFunctionsDB.GetValue3(CStr(frmSingleBooking.grd.Item("BkgFCAmount", nLine).Value).ToString, sfieldFC)
                    End If

                    ' The sign of the foreign amount follows the booking amount for some account
                    ' types. On the debit side, types "2" and "4" get a negative foreign amount
                    ' when the amount is zero or positive, and a positive one when it is negative.
                    ' On the credit side, types "1" and "3" follow the same rule. Example: a debit
                    ' of 100 on a type "2" account with a foreign amount of 80 stores -80. Other
                    ' types keep the sign that was entered.
                    If dec <> 0 Then
                        If sType = "2" Or sType = "4" Then
                            Select Case nSign
                                Case 0, 1
                                    dVatFactor = Abs(dVatFactor) * (-1)
                                Case -1
                                    dVatFactor = Abs(dVatFactor)
                            End Select
                        End If
                    Else
                        If sType = "1" Or sType = "3" Then
                            Select Case nSign
                                Case 0, 1
                                    dVatFactor = Abs(dVatFactor) * (-1)
                                Case -1
                                    dVatFactor = Abs(dVatFactor)
                            End Select

                        End If

                    End If
                    sb.SetSQLFields("BkgFCAmount", dVatFactor, 0)
                    srFCAmount = dVatFactor
                Else
                    ' Without foreign-currency mode, the foreign-currency fields are written blank
                    ' and their mirrors are set to zero.
                    sb.SetSQLFields("BkgFCCode", "", 1)
                    sb.SetSQLFields("BkgExchRate", vbNullString, 0)
                    sb.SetSQLFields("BkgFCAmount", vbNullString, 0)
                    srFCCode = ""
                    srExchRate = 0
                    srFCAmount = 0

                End If


                ' On the VAT line, with side "S" or "H", the VAT base is taken from BkgVATBase.
                ' With any other side it is taken from the debit or credit column, as chosen by
                ' nDRCR.
                If BFlagAc Then
                    'Vat part
                    If strDrCr = "S" Or strDrCr = "H" Then
                        sb.SetSQLFields("BkgVATBase", g_DataFunctionsDB.GetValue3(CStr(frmSingleBooking.grd.Item("BkgVATBase", nLine).Value).ToString, globalvars.g_sCompanyCurrency), 0)
                        srVatBase = g_DataFunctionsDB.GetValue3(CStr(frmSingleBooking.grd.Item("BkgVATBase", nLine).Value).ToString, globalvars.g_sCompanyCurrency)
                    Else
                        If nDRCR <> 0 Then
                            sb.SetSQLFields("BkgVATBase", g_DataFunctionsDB.GetValue3(CStr(frmSingleBooking.grd.Item("BkgDebit", nLine).Value).ToString, globalvars.g_sCompanyCurrency), 0)
                            srVatBase = g_DataFunctionsDB.GetValue3(CStr(frmSingleBooking.grd.Item("BkgDebit", nLine).Value).ToString, globalvars.g_sCompanyCurrency)
                        Else
                            sb.SetSQLFields("BkgVATBase", g_DataFunctionsDB.GetValue3(CStr(frmSingleBooking.grd.Item("BkgCredit", nLine).Value).ToString, globalvars.g_sCompanyCurrency), 0)
                            srVatBase = g_DataFunctionsDB.GetValue3(CStr(frmSingleBooking.grd.Item("BkgCredit", nLine).Value).ToString, globalvars.g_sCompanyCurrency)
                        End If
                    End If
                    sb.SetSQLFields("BkgVATCode", Trim(Format(frmSingleBooking.grd.Item("BkgVATCode", nLine).Value.ToString, "{0}")), 1)

                    srVatCode = Trim(Format(frmSingleBooking.grd.Item("BkgVATCode", nLine).Value.ToString, "{0}"))
                Else
                    ' The main line of a VAT row holds the full VAT details. Bkgvouseqvat points
                    ' at nVouchseq + 1, the sequence the VAT line will receive on the next pass.
                    ' VAT paid is set true, dated with the entry date.
                    If bVATFound Then
                        sb.SetSQLFields("BkgVATCode", Trim(Format(frmSingleBooking.grd.Item("BkgVATCode", nLine).Value.ToString, "{0}")), 1)

                        sb.SetSQLFields("BkgVATBase", g_DataFunctionsDB.GetValue3(CStr(frmSingleBooking.grd.Item("BkgVATBase", nLine).Value).ToString, globalvars.g_sCompanyCurrency), 0)
                        sb.SetSQLFields("BkgVATPercent", g_DataFunctions.GetValue(CStr(frmSingleBooking.grd.Item("BkgVATPercent", nLine).Value), False), 0)
                        sb.SetSQLFields("BkgVATIncl", CStr(bVatInclU), 3)
                        sb.SetSQLFields("Bkgvouseqvat", nVouchseq + 1, 0)
                        sb.SetSQLFields("BkgVATPaid", CStr(True), 3)
                        sb.SetSQLFields("BkgVATPaidDate", CDate(Format(msk0.Text.ToString, "{0}")), 2)
                        srVatCode = Trim(Format(frmSingleBooking.grd.Item("BkgVATCode", nLine).Value.ToString, "{0}"))
                        srVatBase = g_DataFunctionsDB.GetValue3(CStr(frmSingleBooking.grd.Item("BkgVATBase", nLine).Value).ToString, globalvars.g_sCompanyCurrency)
                        srVatIncl = bVatInclU
                        srVouseqVat = nVouchseq + 1
                    End If

                End If
                ' Edited records keep their first creation stamp and gain an update stamp. The
                ' user is APP_SIGN, with the temporary database user added when one is set.
                If lblMode.Text = "Edit" Then
                    sb.SetSQLFields("Date Entered", dDateEntered, 2)
                    sb.SetSQLFields("Entered By", tmpEntered, 1)
                    sb.SetSQLFields("Date Updated", Now.ToShortDateString, 2)
                    If globalvars.g_sTempDBUser <> "" Then
                        sb.SetSQLFields("Updated By", globalVarsGL.APP_SIGN & " / " & globalvars.g_sTempDBUser, 1)
                        srUpdatedBy = globalVarsGL.APP_SIGN & " / " & globalvars.g_sTempDBUser
                    Else
                        sb.SetSQLFields("Updated By", globalVarsGL.APP_SIGN, 1)
                        srUpdatedBy = globalVarsGL.APP_SIGN
                    End If
                    srDateEntered = dDateEntered
                    srEnteredBy = tmpEntered
                    srDateUpdated = Now.ToShortDateString
                Else
                    sb.SetSQLFields("Date Entered", Now.ToShortDateString, 2)

                    If globalvars.g_sTempDBUser <> "" Then
                        sb.SetSQLFields("Entered By", globalVarsGL.APP_SIGN & " / " & globalvars.g_sTempDBUser, 1)
                        srEnteredBy = globalVarsGL.APP_SIGN & " / " & globalvars.g_sTempDBUser
                    Else
                        sb.SetSQLFields("Entered By", globalVarsGL.APP_SIGN, 1)
                        srEnteredBy = globalVarsGL.APP_SIGN
                    End If
                    srDateEntered = Now.ToShortDateString
                    srDateUpdated = Nothing
                    srUpdatedBy = vbNullString
                End If

                ' SaveNewVoucher runs only once, on the first record, before that record is
                ' inserted. g_bFCRecord is raised only for the UpdateGrid call that follows it.
                If nVouchseq = 1 Then
                    SaveNewVoucher()

                    g_bFCRecord = True
                    UpdateGrid(2)
                    g_bFCRecord = False

                End If
                sb.SetSQLFields("BkgOrigin", CStr(2), 0)

                sCc = Format(frmSingleBooking.grd.Item("BkgCC", nLine).Value.ToString, "{0}")
                If F.Length(sCc) > 0 Then
                    sb.SetSQLFields("BkgCC", sCc, 1)
                Else
                    sb.SetSQLFields("BkgCC", "", 1)
                End If

                sCo = Format(frmSingleBooking.grd.Item("BkgCO", nLine).Value.ToString, "{0}")
                If F.Length(sCo) > 0 Then
                    sb.SetSQLFields("BkgCo", sCo, 1)
                Else
                    sb.SetSQLFields("BkgCo", "", 1)
                End If

                ' arrField is cleared and refilled from the builder for each record before the
                ' insert into MLG005T.
                arrField = Nothing
                arrField = sb.GetSQLFields()

                BLLDF.AddData(1, arrField, "MLG005T")


                ' Leaves once the last grid row is written and no VAT line is still pending.
                ' Example: with two rows where only row 0 has VAT, the records get sequences 1 and
                ' 2 for row 0 and 3 for row 1, and the loop exits after sequence 3.
                If nLineD = frmSingleBooking.grd.RowCount - 1 And Not bVATFound Then GoTo Leave


                ' Moving nLine back makes Next revisit the same grid row, this time as its VAT
                ' line. nLineD advances only after a row's last record is written.
                If bVATFound Then
                    nLine = nLine - 1
                Else
                    If Not frmSingleBooking.grd.CurrentRow.Index = -1 Then

                    End If
                    nLineD = nLineD + 1
                End If

                nVouchseq = nVouchseq + 1
            Next
Leave:
            bInitGrid = False

            ClearEntryForm()
            SaveData2 = True
        Catch ex As Exception
            MsgBox(g_Messages.ShowMessage(442), MsgBoxStyle.Exclamation, "")
            Exit Function
        End Try
CleanUp:

    End Function


    ''' <summary>
    ''' Deletes every row of the booking table that matches both the transaction number and the
    ''' voucher. The result is True when the statement runs without a raised error, and False if an
    ''' exception is caught.
    ''' </summary>
    Private Function DeleteTrans(ByVal lWhatTrans As Integer, ByVal lVoucher As Integer) As Boolean
        Dim sqlstring As String
        Try
            ' Database type 0 gets the "DELETE *" form of the statement; all other types get the
            ' standard "DELETE FROM".
            If g_nDatabaseType = 0 Then
                sqlstring = "DELETE * FROM " & m_sTable & " WHERE "
            Else
                sqlstring = "DELETE FROM " & m_sTable & " WHERE "
            End If
            sqlstring = sqlstring & "((BkgTranNr = " & lWhatTrans & "))"
            sqlstring = sqlstring & "AND ((Bkgvoucher = " & lVoucher & "))"
            BLLDF.ExecuteSQL(1, sqlstring)
            DeleteTrans = (Err.Number = 0)
        Catch ex As Exception
            Exit Function
        End Try
    End Function


End Class
