' Posts the ticked standing orders in grid grd0 to ledger table MLG005T, then clears the posting
' queue and reloads the list. R_ShowBookOrdersDIV drives the loop. For each ticked row it puts the
' CNTR10 voucher counter into txt2 and the row's date into msk1, then calls R_SaveData2.
' R_SaveData2 reads those two controls and writes one ledger line per template row, plus an extra
' VAT line for each row with a VAT code. After each order the counter is advanced and, on success,
' the order is reactivated. R_DeleteForBooking runs once after the loop. Option Compare Text makes
' comparisons such as "S", "H" and "Edit" case-insensitive.
Option Compare Text

Imports quanoNex

Partial Public Class frmRecording
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Posts each ticked standing order in turn: it writes the order's ledger lines, advances the
    ''' voucher counter and reactivates the order. When done it clears the posting queue and reloads
    ''' the list. Any exception ends the whole run with message 442 and a reload of the list,
    ''' skipping the queue clearing.
    ''' </summary>
    Private Sub R_ShowBookOrdersDIV()
        ' Despite its name, bError holds R_SaveData2's result, so True means the order's lines
        ' were written.
        Dim bError As Boolean
        Dim dvMLCTF As New DataView
        Dim dvMLG005T As New DataView
        Dim dvRecurBook As New DataView

        Dim nTempNr As Short
        Dim i As Short
        Dim bOK As Boolean
        Dim bOK1 As Boolean
        Dim oFunction As CreateutField
        Dim bOK2 As Boolean
        Dim bOK3 As Boolean
        Dim oFunction1 As CreateutField

        Try
            grd0.Rows(0).Selected = True

            For i = 0 To grd0.RowCount - 1
                ' Unticked rows are skipped.
                If grd0("Include", i).Value <> True Then
                    Continue For
                End If

                ' txt2 and msk1 act as inputs to R_SaveData2, which reads the voucher number and
                ' both dates from them, so they must be set before the call.
                txt2.Text = g_DataFunctionsDB.GetCTF("CNTR10", 1)
                msk1.Text = Format(Date.Parse((grd0("Date", i).Value).ToString), globalvars.g_sDateFormat)
                bOK = FindADORecord(0, 1, dvRecurBook, "RecurBookStanding", "Nr", Format(grd0("Nr", i).Value.ToString, "{0}"), "", False)
                If dvRecurBook.Count > 0 Then
                    ' The order's RecurNr, not the grid's Nr, selects the template rows in
                    ' R_SaveData2.
                    nTempNr = Format(dvRecurBook.Item(0)("RecurNr").ToString, "{0}")
                    bError = R_SaveData2(nTempNr, i)
                End If


                bOK1 = FindADORecord(0, 1, dvMLCTF, "MLCTF", "Code", "CNTR10", "", False)
                oFunction = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                If dvMLCTF.Count > 0 Then
                    ' The counter is raised only while the stored text still equals the value
                    ' copied into txt2 at the top of the loop, so each order uses one number:
                    ' stored 57 puts 57 in txt2, and 58 is saved for the next row. This happens
                    ' whether or not the save succeeded.
                    If Format(txt2.Text.ToString, "{0}") = Format(dvMLCTF.Item(0)("Text").ToString, "{0}") Then
                        g_DataFunctionsDB.SaveCTF("CNTR10", F.GVal(dvMLCTF.Item(0)("Text")) + 1)
                    End If
                End If

                If bError = True Then
                    nTempNr = Format(grd0("Nr", i).Value.ToString, "")
                    bOK2 = FindADORecord(0, 1, dvMLG005T, "RecurBookStanding", "Nr", nTempNr, "", False)

                    oFunction1 = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                    bOK3 = False
                    ' Database type 1 stores the flag as 0, while other types take the literal
                    ' False.
                    If g_nDatabaseType = 1 Then
                        oFunction1.SetSQLFields("BkgInactive", "0", 3)
                    Else
                        oFunction1.SetSQLFields("BkgInactive", "False", 3)
                    End If


                    arrField = oFunction1.GetSQLFields

                    Dim j As Short
                    j = 0
                    arrWhere = Nothing
                    ReDim Preserve arrWhere(j)
                    arrWhere(j).Name = "Nr"
                    ' The where value is a raw SQL fragment, so the clause becomes Nr = followed
                    ' by the number.
                    arrWhere(j).Value = " = " & nTempNr
                    BLLDF.UpdateData(1, arrField, "RecurBookStanding", arrWhere)
                    ' The reset stops this order's True from reactivating a later order whose
                    ' RecurBookStanding lookup finds nothing and so skips R_SaveData2.
                    bError = False
                End If

            Next

            R_DeleteForBooking()

            ShowData()

        Catch ex As Exception
            MsgBox(g_Messages.ShowMessage(442), MsgBoxStyle.Exclamation, "")
            ShowData()
        End Try
    End Sub

    ''' <summary>
    ''' Removes every RecurForBooking row whose BookingNr is not 0, since nBkgNr is a String holding
    ''' "0". Database type 0 gets the DELETE table.* FROM form and other types get plain DELETE
    ''' FROM. Any exception is swallowed, so the caller sees no failure.
    ''' </summary>
    Private Sub R_DeleteForBooking()
        Dim sSQL As String
        Dim nBkgNr As String

        Try
            nBkgNr = 0
            If g_nDatabaseType = 0 Then
                sSQL = "DELETE RecurForBooking.* FROM RecurForBooking "
                sSQL = sSQL & "WHERE ((RecurForBooking.BookingNr) <> " & nBkgNr & ")"
            Else
                sSQL = "DELETE FROM RecurForBooking "
                sSQL = sSQL & "WHERE ((RecurForBooking.BookingNr) <> " & nBkgNr & ")"
            End If
            BLLDF.ExecuteSQL(1, sSQL)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Writes the ledger lines for booking nBookingNr from BookingTempSingle, all under one new
    ''' transaction number. It returns True only when the whole loop finishes, and an exception
    ''' shows message 442 and returns False.
    ''' </summary>
    Private Function R_SaveData2(ByVal nBookingNr As Short, ByVal nCountGrid As Short) As Boolean
        Dim sAcct As String
        Dim i As Short
        Dim nSign As Double
        Dim nHelpAmount As Double
        Dim nAmount As Double
        Dim nInclu As Boolean
        Dim bVAT As Boolean
        Dim mdvCriteria As New DataView
        Dim dvBookings As New DataView
        Dim dvBookings2 As New DataView
        Dim dvTranspcode As New DataView

        Dim sEnteredBy As String = String.Empty
        Dim sSortFields As String = String.Empty
        Dim sWhat As String = String.Empty
        Dim nSeqStart As Short
        Dim nSeq As Short
        Dim nSignFC As Short
        Dim sType As String
        Dim sDesp As String
        Dim bOK As Boolean
        Dim bCredit As Short
        Dim oFunction As CreateutField
        Dim sActType As String
        Dim nFCAmount As Double
        Dim bOK2 As Boolean
        Dim nDate As Date
        Dim bDone, bStopVAT, bCheck As Boolean
        Dim dBase As Double


        Dim sCurr As String


        Try
            ' Every line of this order shares this transaction number, which is also shown in
            ' lblTNr.
            lTNr = GetTransactionNr()

            nTranNrNext = lTNr
            lblTNr.Text = lTNr
            lblTNr.Tag = 1

            nSeqStart = 1

            ' The criteria string becomes "1;1;1;" plus the booking number, for example "1;1;1;12"
            ' for booking 12.
            sWhat = "1;" & nSeqStart & ";1;" & nBookingNr
            sSortFields = "FormNo;BookNr"

            bOK = FindADORecord(0, 1, dvBookings2, "BookingTempSingle", sSortFields, sWhat, "", False)
            nSeq = 1
            Dim j As Short
            j = 0
            ' A template row with a VAT code is visited twice: first it is written as its main
            ' line, then the index is stepped back and the same row is written again as its VAT
            ' line.
            For i = 0 To dvBookings2.Count - 1
                With dvBookings2.Item(i)
                    sType = Format(.Item("Side").ToString, "")

                    oFunction = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                    oFunction.SetSQLFields("BkgTranNr", lTNr, 0)
                    oFunction.SetSQLFields("Bkgvouchseq", nSeq, 0)

                    ' bStopVAT left set by the previous pass means this pass is the VAT line for
                    ' that same row. Clearing it lets the following row be handled normally.
                    If bStopVAT = True Then
                        bVAT = True
                        bStopVAT = False
                    Else
                        bVAT = False
                    End If

                    ' nInclu and dBase are assigned only when MLG004 holds the category, so
                    ' otherwise they keep values from an earlier row.
                    If bVAT = False And F.Length(Format(.Item("BkgVATCode").ToString, "")) > 0 Then
                        bStopVAT = True
                        bCheck = FindADORecord(0, 1, dvTranspcode, "MLG004", "Vatcat", "::" & Format(.Item("BkgVATCode").ToString, "{0}"), "", False)
                        If dvTranspcode.Count > 0 Then
                            nInclu = dvTranspcode.Item(0)("Vatinclu")
                            dBase = g_DataFunctionsDB.GetValue3(Format(.Item("BkgVATBase").ToString, "{0}"), globalvars.g_sCompanyCurrency)
                        End If
                    End If

                    ' The VAT line posts to the account GetVATAcct returns for the code, and the
                    ' main line posts to the row's own account.
                    If bVAT = True Then
                        sAcct = GetVATAcct(Format(.Item("BkgVATCode").ToString, "{0}"))
                    Else
                        sAcct = Format(.Item("BkgAccount").ToString, "{0}")
                    End If

                    oFunction.SetSQLFields("Bkgacctnum", sAcct, 1)
                    oFunction.SetSQLFields("BkgacctnumOpp", "", 1)
                    oFunction.SetSQLFields("Bkgtext", Format(.Item("BkgText").ToString, "{0}"), 1)
                    nHelpAmount = g_DataFunctionsDB.GetValue3((.Item("BkgamountDebit").ToString), globalvars.g_sCompanyCurrency)

                    ' A nonzero debit or side "S" makes this a debit line with bCredit -1.
                    ' Otherwise the credit amount is used and bCredit is 0. On the VAT line the
                    ' amount comes from BkgVATBase instead.
                    If nHelpAmount <> 0 Or sType = "S" Then
                        nSign = -1

                        If bVAT = True Then
                            nHelpAmount = g_DataFunctionsDB.GetValue3((.Item("BkgVATBase").ToString), globalvars.g_sCompanyCurrency)
                        End If
                        ' For a VAT-inclusive category the main line leaves out the VAT part, so a
                        ' debit of 119 with a base value of 19 posts 100.
                        If bStopVAT = True And nInclu = True Then
                            nAmount = nHelpAmount - dBase
                        Else
                            nAmount = nHelpAmount
                        End If

                        ' Side "S" main lines post 0 as debit, so only their VAT line carries an
                        ' amount. Side "H" does the same on the credit side below.
                        If sType = "S" Then
                            If bVAT <> True Then
                                nAmount = 0
                            End If
                        End If

                        oFunction.SetSQLFields("BkgAmountDebit", nAmount, 0)
                        bCredit = -1

                    Else
                        nSign = 0
                        nHelpAmount = g_DataFunctionsDB.GetValue3((.Item("BkgamountCredit").ToString), globalvars.g_sCompanyCurrency)
                        If bVAT = True Then
                            nHelpAmount = g_DataFunctionsDB.GetValue3((.Item("BkgVATBase").ToString), globalvars.g_sCompanyCurrency)
                        End If
                        If bStopVAT = True And nInclu = True Then
                            nAmount = nHelpAmount - dBase
                        Else
                            nAmount = nHelpAmount
                        End If

                        If sType = "H" Then
                            If bVAT <> True Then
                                nAmount = 0
                            End If
                        End If
                        oFunction.SetSQLFields("BkgAmountCredit", nAmount, 0)

                        bCredit = 0
                    End If

                    oFunction.SetSQLFields("Bkgvouchergr", Trim(Format(cbo0.Text.ToString, "{0}")), 1)
                    oFunction.SetSQLFields("Bkgvoucher", Trim(Format(txt2.Text.ToString, "{0}")), 0)

                    oFunction.SetSQLFields("Bkgentrydate", CDate(Format(msk1.Text.ToString, "{0}")), 2)


                    ' The entry date always comes from msk1. The voucher date is skipped only when
                    ' msk1 is visible and its text is not a date.
                    If msk1.Visible Then
                        If IsDate(msk1.Text) Then
                            oFunction.SetSQLFields("Bkgvoudate", CDate(Format(msk1.Text.ToString, "{0}")), 2)
                        End If
                    Else
                        oFunction.SetSQLFields("Bkgvoudate", CDate(Format(msk1.Text.ToString, "{0}")), 2)
                    End If

                    ' bFCFlag is a shared global, so if reading BkgFCCode throws, the flag keeps
                    ' whatever value it had before.
                    Try
                        sCurr = Trim(Format(.Item("BkgFCCode").ToString, "{0}"))
                        If sCurr <> "" Then
                            globalVarsGL.bFCFlag = True
                        Else
                            globalVarsGL.bFCFlag = False
                        End If
                    Catch ex As Exception

                    End Try

                    If globalVarsGL.bFCFlag = True Then
                        sCurr = Trim(Format(.Item("BkgFCCode").ToString, "{0}"))
                        oFunction.SetSQLFields("BkgFCCode", sCurr, 1)
                        oFunction.SetSQLFields("BkgExchRate", FormatNumber(g_DataFunctions.GetValue(.Item("BkgExchRate").ToString, False), 4, , , TriState.False), 1)
                        nSignFC = Math.Sign(nAmount)
                        bOK2 = FindADORecord(0, 1, mdvCriteria, "MLG001", "Chanum", "::" & sAcct, "", False)
                        If mdvCriteria.Count > 0 Then
                            sActType = Format((mdvCriteria.Item(0)("Chatype")).ToString, "{0}")
                        Else
                            sActType = ""
                        End If
                        If bVAT = True Then
                            ' The VAT line takes its foreign amount from FCVAT, and other lines
                            ' use BkgFCAmount.
                            nFCAmount = g_DataFunctionsDB.GetValue3(.Item("FCVAT").ToString, sCurr)
                        Else
                            nFCAmount = g_DataFunctionsDB.GetValue3(.Item("BkgFCAmount").ToString, sCurr)
                        End If
                        ' The FC sign follows the local amount for debit lines to account types 2
                        ' or 4 and for credit lines to types 1 or 3. A local amount of 0 or more
                        ' gives a negative FC amount, and a negative one gives a positive FC
                        ' amount, so a local 100 with a stored FC of 85 stores -85. Other account
                        ' types keep the stored sign.
                        If nSign <> 0 Then
                            If sActType = "2" Or sActType = "4" Then
                                Select Case nSignFC
                                    Case 0, 1
                                        nFCAmount = Math.Abs(nFCAmount) * -1
                                    Case -1
                                        nFCAmount = Math.Abs(nFCAmount)
                                End Select
                            End If
                        Else
                            If sActType = "1" Or sActType = "3" Then
                                Select Case nSignFC
                                    Case 0, 1
                                        nFCAmount = Math.Abs(nFCAmount) * -1
                                    Case -1
                                        nFCAmount = Math.Abs(nFCAmount)
                                End Select
                            End If
                        End If

                        oFunction.SetSQLFields("BkgFCAmount", nFCAmount, 0)

                    Else
                        oFunction.SetSQLFields("BkgFCCode", "", 1)
                        oFunction.SetSQLFields("BkgExchRate", Nothing, 0)
                        oFunction.SetSQLFields("BkgFCAmount", Nothing, 0)
                    End If

                    ' On the VAT line BkgVATBase holds the row's debit or credit amount, matching
                    ' the side chosen above. Sides S and H instead keep the row's own BkgVATBase.
                    If bVAT = True Then
                        If bCredit <> 0 Then
                            oFunction.SetSQLFields("BkgVATBase", g_DataFunctionsDB.GetValue3(.Item("BkgamountDebit").ToString, globalvars.g_sCompanyCurrency), 0)
                        Else
                            oFunction.SetSQLFields("BkgVATBase", g_DataFunctionsDB.GetValue3(.Item("BkgamountCredit").ToString, globalvars.g_sCompanyCurrency), 0)
                        End If
                        If sType = "S" Or sType = "H" Then
                            oFunction.SetSQLFields("BkgVATBase", g_DataFunctionsDB.GetValue3(.Item("BkgVATBase").ToString, globalvars.g_sCompanyCurrency), 0)
                        End If
                        oFunction.SetSQLFields("BkgVATCode", Trim(Format(.Item("BkgVATCode").ToString, "{0}")), 1)

                    Else
                        If bStopVAT = True Then
                            oFunction.SetSQLFields("BkgVATCode", Trim(Format(.Item("BkgVATCode").ToString, "{0}")), 1)
                            oFunction.SetSQLFields("BkgVATBase", g_DataFunctionsDB.GetValue3(.Item("BkgVATBase").ToString, globalvars.g_sCompanyCurrency), 0)
                            oFunction.SetSQLFields("BkgVATPercent", g_DataFunctions.GetValue(.Item("BkgVATPercent").ToString, False), 0)
                            oFunction.SetSQLFields("BkgVATIncl", nInclu, 3)
                            oFunction.SetSQLFields("Bkgvouseqvat", nSeq + 1, 0)

                            oFunction.SetSQLFields("BkgVATPaid", True, 3)
                            oFunction.SetSQLFields("BkgVATPaidDate", CDate(Format(msk0.Text.ToString, "{0}")), 2)
                        End If
                    End If


                    ' Edit mode writes both entered and updated stamps, while other modes write
                    ' only the entered stamp.
                    If lblMode.Text = "Edit" Then
                        oFunction.SetSQLFields("Date Entered", Now.ToShortDateString, 2)
                        oFunction.SetSQLFields("Entered By", globalVarsGL.APP_SIGN & If(globalvars.g_sTempDBUser <> "", " / " & globalvars.g_sTempDBUser, ""), 1)
                        oFunction.SetSQLFields("Date Updated", Now.ToShortDateString, 2)
                        If globalvars.g_sTempDBUser <> "" Then
                            oFunction.SetSQLFields("Updated By", globalVarsGL.APP_SIGN & " / " & globalvars.g_sTempDBUser, 1)
                        Else
                            oFunction.SetSQLFields("Updated By", globalVarsGL.APP_SIGN, 1)
                        End If
                    Else
                        oFunction.SetSQLFields("Date Entered", Now.ToShortDateString, 2)

                        If globalvars.g_sTempDBUser <> "" Then
                            oFunction.SetSQLFields("Entered By", globalVarsGL.APP_SIGN & " / " & globalvars.g_sTempDBUser, 1)
                        Else
                            oFunction.SetSQLFields("Entered By", globalVarsGL.APP_SIGN, 1)
                        End If
                    End If

                    ' Every line written by this routine gets origin 2.
                    oFunction.SetSQLFields("BkgOrigin", 2, 0)

                    sDesp = Format(.Item("BkgCC").ToString, "{0}")
                    If F.Length(sDesp) > 0 Then
                        oFunction.SetSQLFields("BkgCC", sDesp, 1)
                    Else
                        oFunction.SetSQLFields("BkgCC", "", 1)
                    End If

                    sDesp = Format(.Item("BkgCO").ToString, "{0}")
                    If F.Length(sDesp) > 0 Then
                        oFunction.SetSQLFields("BkgCo", sDesp, 1)
                    Else
                        oFunction.SetSQLFields("BkgCo", "", 1)
                    End If

                    arrField = Nothing
                    arrField = oFunction.GetSQLFields

                    BLLDF.AddData(1, arrField, "MLG005T")

                End With

                ' j counts finished template rows and does not advance on a main line whose VAT
                ' line is still due. So the loop ends after the last row's final line, and a
                ' pending VAT line is still written.
                If j = dvBookings2.Count - 1 And bStopVAT = False Then Exit For
                If bStopVAT = True Then
                    i = i - 1
                Else
                    j = j + 1
                End If
                ' nSeq advances once per written line, not per template row, so two rows with VAT
                ' on the first give sequences 1, 2 and 3.
                nSeq = nSeq + 1

            Next

            bDone = True

        Catch ex As Exception
            MsgBox(g_Messages.ShowMessage(442), MsgBoxStyle.Exclamation, "")
        End Try

        ' When an exception stopped the loop this is False, and the caller then leaves the order's
        ' inactive flag unchanged.
        Return bDone
    End Function


End Class
