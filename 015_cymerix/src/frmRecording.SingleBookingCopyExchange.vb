' Saves the voucher in grid grd2 as booking records in table MLG005T, and handles two grd2 events.
' When ChkSingleOpen is unchecked, the save goes to SQLUpdate and the grid is refreshed. Otherwise
' an edited transaction is deleted and rewritten under its old number, or a new voucher gets a new
' number. Each grid row becomes one CreateutField record, and a row with a VAT code is written
' twice: first the main line, then a VAT line. Each written value is also copied into a form-level
' sr* field. Writing the first record calls SaveNewVoucher, which may advance the CNTR10 counter.
Option Compare Text
Option Explicit On
Imports DevComponents.DotNetBar
Imports quanoNex
Imports ixleNia
Imports zalnoRex
Imports Microsoft.Office.Interop
Imports CrystalDecisions.Shared

Partial Public Class frmRecording
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns True once all records are written, or after the SQLUpdate path finishes. It returns
    ''' False, the default, when SQLUpdate fails, DeleteTrans fails or any exception is caught. Form
    ''' state is read directly: lblMode, lblTNr, txt0, txt1, txt2, cbo0, the msk date boxes and the
    ''' grd2 cells. The DataView dvShowUpdate is shared with the rest of the form.
    ''' </summary>
    Private Function SB_SaveData2_CopyExchange() As Boolean

        Dim sType, sVouchType, sMsg, sValue, sAcctNum As String
        Dim dTmpCur, MCreditKA, MDebitKA As Double
        Dim dDateEntered As Date
        ' Set to -1 when the row takes the debit branch and 0 for the credit branch. The
        ' foreign-currency sign rule uses it further down.
        Dim nDebitFlag As Double
        ' Set to -1 on the debit branch and 0 on the credit branch. Used as a truth value to pick
        ' the grid column that feeds BkgVATBase.
        Dim ilNeg As Short
        Dim dvAccount, dvVat As DataView
        ' bVatIncl marks a pending VAT line for the current row, bVat marks the pass that writes
        ' that VAT line, and bKA makes that pass skip the cost-centre fields.
        Dim bFound, bKA, bVat, bVatIncl As Boolean
        ' nVouchSeqInc numbers every written record, VAT lines included. nVouchSeq counts grid
        ' rows only.
        Dim nType, nVouchSeqInc As Short
        Dim sJournal As String
        Dim dVatIncl As Boolean
        Dim dTmpNum, dPercent As Double
        Dim nVouchSeq, nVersioncount As Short
        Dim oFields As CreateutField

        Dim sText As String = String.Empty
        Dim i As Short
        dvAccount = New DataView
        dvVat = New DataView
        bKA = False
        Try
            ' Stays True for the whole save and is set back to False only after the loop ends
            ' normally.
            bInitGrid = True

            ' Unchecked: the voucher is saved through SQLUpdate. The record just saved is looked
            ' up by transaction number, voucher and the sequence held in lblTNr.Tag, then the form
            ' is cleared.
            If ChkSingleOpen.Checked = False Then
                If SQLUpdate() = False Then
                    Beep()
                    MsgBox(g_Messages.ShowMessage(442), 48, "")
                    Exit Function
                End If
                Controls("lblVoucher").Text = Trim(Format(txt2.Text.ToString, "{0}"))

                sValue = "1;" & F.GVal(lblTNr.Text) _
                    & ";1;" & F.GVal(Controls("lblVoucher").Text) _
                    & ";1;" & F.GVal(lblTNr.Tag)
                sType = "BkgTranNr;Bkgvoucher;Bkgvouchseq"
                bFlag = FindADORecord(0, 1, dvShowUpdate, m_sTable, sType, sValue, "")

                If dvShowUpdate.Count > 0 Then
                    UpdateGrid(2)
                End If

                ClearEntryForm()
                SB_SaveData2_CopyExchange = True
                Exit Function
            End If

            If lblMode.Text = "Edit" Then

                ' Edit keeps the transaction number shown on the form, so the rewritten records
                ' replace the old ones under the same number.
                lTNr = CInt(F.GVal(lblTNr.Text))

                sValue = "1" & ";" & lTNr & ";1;" & F.GVal(Controls("lblVoucher").Text)
                sType = "BkgTranNr;Bkgvoucher"
                bFlag = FindADORecord(0, 1, dvAccount, m_sTable, sType, sValue, "BkgVouchseq", False)

                If dvAccount.Count > 0 Then
                    ' The original entry date and user are read from the first row of dvShowUpdate
                    ' and written again to every record under Date Entered and Entered By.
                    dDateEntered = CDate(dvShowUpdate(0)("Date Entered"))
                    sText = CStr(dvShowUpdate(0)("Entered By"))
                End If

                ' The old records go before any new ones are added. If the delete fails, the
                ' function leaves with False and nothing is written.
                If Not DeleteTrans(lTNr, CInt(F.GVal(Controls("lblVoucher").Text))) Then Exit Function
            Else
                ' A new voucher gets a fresh number, which is also kept in nTranNrNext and shown
                ' in lblTNr.
                lTNr = GetTransactionNr()
                nTranNrNext = lTNr
                lblTNr.Text = lTNr
            End If

            lblTNr.Tag = 1
            grd2.Rows(0).Selected = True
            nVouchSeqInc = 1
            nVouchSeq = 0

            ' i is a Short. The loop body can lower it by one so that Next visits the same row
            ' again for its VAT line.
            For i = 0 To grd2.RowCount - 1
                sVouchType = Trim(grd2("Side", i).Value)
                oFields = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                oFields.SetSQLFields("BkgTranNr", lTNr, 0)
                oFields.SetSQLFields("Bkgvouchseq", nVouchSeqInc, 0)
                srVouchseq = nVouchSeqInc
                srTranNr = lTNr

                ' Two-pass toggle: a pass that leaves bVatIncl True makes the next pass over the
                ' same row the VAT pass. That VAT pass clears bVatIncl so the row is not repeated
                ' a third time.
                If bVatIncl Then
                    bVat = True
                    bVatIncl = False
                Else
                    bVat = False
                End If

                ' Only a main-line pass with a VAT code looks up the code in MLG004. dVatIncl
                ' records whether the amount includes VAT, and dPercent holds the row's BkgVATBase
                ' amount, not a rate.
                If bVat = False And F.Length(grd2("BkgVATCode", i).Value) > 0 Then
                    bVatIncl = True
                    bFound = FindADORecord(0, 1, dvVat, "MLG004", "Vatcat", "::" & Format(grd2("BkgVATCode", i).Value.ToString, "{0}"))
                    If dvVat.Count > 0 Then
                        dVatIncl = dvVat(0)("Vatinclu")
                        dPercent = g_DataFunctionsDB.GetValue3(Format(grd2("BkgVATBase", i).Value.ToString, "{0}"), CType(globalvars, innDatabase).g_sCompanyCurrency)
                    End If
                End If

                ' The VAT pass books to the row's VAT account; the main pass books to the row's
                ' own account.
                If bVat Then
                    sAcctNum = Trim(grd2("BkgVATAccount", i).Value)
                Else
                    sAcctNum = Trim(grd2("Account", i).Value)
                End If

                oFields.SetSQLFields("Bkgacctnum", sAcctNum, 1)
                oFields.SetSQLFields("BkgacctnumOpp", "", 1)
                srText = Trim(grd2("BkgText", i).Value.ToString)
                oFields.SetSQLFields("Bkgtext", srText, 1)
                srAcctNum = sAcctNum
                srAcctnumopp = ""
                MDebitKA = g_DataFunctionsDB.GetValue3(grd2("BkgDebit", i).Value, CType(globalvars, innDatabase).g_sCompanyCurrency)

                ' Debit branch, also taken for side "S" rows. The grid's debit amount is stored in
                ' BkgAmountCredit, and the credit branch stores the credit amount in
                ' BkgamountDebit.
                If MDebitKA <> 0 Or (sVouchType = "S") Then
                    nDebitFlag = -1
                    If bVat Then MDebitKA = g_DataFunctionsDB.GetValue3(grd2("BkgVATBase", i).Value, CType(globalvars, innDatabase).g_sCompanyCurrency)
                    ' Example: debit 125 with a VAT-inclusive code and BkgVATBase 25. The main
                    ' line stores 125 - 25 = 100. The VAT pass replaces the amount with
                    ' BkgVATBase, so the VAT line stores 25.
                    If bVatIncl And dVatIncl Then
                        dTmpNum = MDebitKA - dPercent
                    Else
                        dTmpNum = MDebitKA
                    End If
                    ' A side "S" row stores zero on its main line, so only its VAT pass carries an
                    ' amount.
                    If sVouchType = "S" Then
                        If Not bVat Then dTmpNum = 0
                    End If
                    oFields.SetSQLFields("BkgAmountCredit", dTmpNum, 0)
                    srAmountDebit = dTmpNum
                    ilNeg = -1
                Else
                    nDebitFlag = 0
                    ' Credit branch, the mirror of the debit branch. Here side "H" zeroes the main
                    ' line.
                    MCreditKA = g_DataFunctionsDB.GetValue3(grd2("BkgCredit", i).Value, CType(globalvars, innDatabase).g_sCompanyCurrency)
                    If bVat Then MCreditKA = g_DataFunctionsDB.GetValue3(grd2("BkgVATBase", i).Value, CType(globalvars, innDatabase).g_sCompanyCurrency)
                    If bVatIncl And dVatIncl Then
                        dTmpNum = MCreditKA - dPercent
                    Else
                        dTmpNum = MCreditKA
                    End If
                    If sVouchType = "H" Then
                        If Not bVat Then dTmpNum = 0
                    End If
                    oFields.SetSQLFields("BkgamountDebit", dTmpNum, 0)
                    srAmountCredit = dTmpNum
                    ilNeg = 0
                End If


                ' Voucher group, number and entry date are copied into every record, so all lines
                ' of the voucher share them.
                oFields.SetSQLFields("Bkgvouchergr", Trim(Format(cbo0.Text.ToString, "{0}")), 1)
                oFields.SetSQLFields("Bkgvoucher", Trim(Format(txt2.Text.ToString, "{0}")), 0)
                oFields.SetSQLFields("Bkgentrydate", CDate(Format(msk4.Text.ToString, "{0}")), 2)

                srVouchergr = Trim(Format(cbo0.Text.ToString, "{0}"))
                srVoucher = Trim(Format(txt2.Text.ToString, "{0}"))
                srEntryDate = Format(msk4.Text.ToString, "{0}")

                ' The date itself comes from msk5. When msk1 is shown but msk5 holds no date,
                ' Bkgvoudate is not written and srVoudate keeps its earlier value.
                If msk1.Visible Then
                    If IsDate(msk5.Text) Then
                        oFields.SetSQLFields("Bkgvoudate", CDate(Format(msk5.Text.ToString, "{0}")), 2)
                        srVoudate = Format(msk5.Text.ToString, "{0}")
                    End If
                Else
                    oFields.SetSQLFields("Bkgvoudate", CDate(Format(msk4.Text.ToString, "{0}")), 2)
                    srVoudate = Format(msk4.Text.ToString, "{0}")
                End If

                ' With foreign currency on, the rate is kept to four decimals. nVersioncount is
                ' the sign (-1, 0 or 1) of the local amount just stored.
                If globalVarsGL.bFCFlag Then
                    sValue = Trim(Format(grd2("BkgFCCode", i).Value.ToString, "{0}"))
                    oFields.SetSQLFields("BkgFCCode", sValue, 1)
                    oFields.SetSQLFields("BkgExchRate", FormatNumber(g_DataFunctions.GetValue(grd2("BkgExchRate", i).Value), 4, , , TriState.False), 0)
                    srFCCode = sValue
                    srExchRate = FormatNumber(g_DataFunctions.GetValue(grd2("BkgExchRate", i).Value), 4, , , TriState.False)
                    nVersioncount = Math.Sign(dTmpNum)
                    ' dvVat is reused for the account lookup in MLG001. Chatype decides the sign
                    ' rule below; an unknown account gives an empty type, and the FC amount is
                    ' kept as entered.
                    bFound = FindADORecord(0, 1, dvVat, "MLG001", "Chanum", "::" & sAcctNum)
                    If dvVat.Count > 0 Then sJournal = Format(dvVat(0)("Chatype").ToString, "{0}") Else sJournal = ""

                    If bVat Then
                        ' The VAT pass takes its foreign amount from FCVAT, the main pass from
                        ' BkgFCAmount, both read in the row's own currency.
                        dTmpCur = g_DataFunctionsDB.GetValue3(CStr(grd2("FCVAT", i).Value).ToString, sValue)
                    Else
                        dTmpCur = g_DataFunctionsDB.GetValue3(CStr(grd2("BkgFCAmount", i).Value).ToString, sValue)
                    End If

                    'Debit or credit?
                    If nDebitFlag <> 0 Then
                        ' Debit branch with account type 2 or 4: a local amount of zero or more
                        ' makes the FC amount negative, a negative one makes it positive. Example:
                        ' local 100 and FC 80 store -80.
                        If sJournal = "2" Or sJournal = "4" Then
                            Select Case nVersioncount
                                Case 0, 1
                                    dTmpCur = Math.Abs(dTmpCur) * -1
                                Case -1
                                    dTmpCur = Math.Abs(dTmpCur)
                            End Select
                        End If

                    Else
                        ' Credit branch uses the same rule for account types 1 and 3.
                        If sJournal = "1" Or sJournal = "3" Then
                            Select Case nVersioncount
                                Case 0, 1
                                    dTmpCur = Math.Abs(dTmpCur) * -1
                                Case -1
                                    dTmpCur = Math.Abs(dTmpCur)
                            End Select
                        End If
                    End If


                    oFields.SetSQLFields("BkgFCAmount", dTmpCur, 0)
                    srFCAmount = dTmpCur

                Else
                    ' Without foreign currency, the FC fields are written empty and the sr* copies
                    ' reset to zero.
                    oFields.SetSQLFields("BkgFCCode", "", 1)
                    oFields.SetSQLFields("BkgExchRate", Nothing, 0)
                    oFields.SetSQLFields("BkgFCAmount", Nothing, 0)
                    srFCCode = ""
                    srExchRate = 0
                    srFCAmount = 0
                End If


                ' VAT line base: sides "S" and "H" use BkgVATBase. Otherwise ilNeg picks the row's
                ' debit amount on the debit branch and its credit amount on the credit branch.
                If bVat Then
                    If sVouchType = "S" Or sVouchType = "H" Then
                        oFields.SetSQLFields("BkgVATBase", g_DataFunctionsDB.GetValue3(CStr(grd2("BkgVATBase", i).Value).ToString, CType(globalvars, innDatabase).g_sCompanyCurrency), 0)
                        srVatBase = g_DataFunctionsDB.GetValue3(CStr(grd2("BkgVATBase", i).Value).ToString, CType(globalvars, innDatabase).g_sCompanyCurrency)
                    ElseIf ilNeg Then
                        oFields.SetSQLFields("BkgVATBase", g_DataFunctionsDB.GetValue3(CStr(grd2("BkgDebit", i).Value).ToString, CType(globalvars, innDatabase).g_sCompanyCurrency), 0)
                        srVatBase = g_DataFunctionsDB.GetValue3(CStr(grd2("BkgDebit", i).Value).ToString, CType(globalvars, innDatabase).g_sCompanyCurrency)
                    Else
                        oFields.SetSQLFields("BkgVATBase", g_DataFunctionsDB.GetValue3(CStr(grd2("BkgCredit", i).Value).ToString, CType(globalvars, innDatabase).g_sCompanyCurrency), 0)
                        srVatBase = g_DataFunctionsDB.GetValue3(CStr(grd2("BkgCredit", i).Value).ToString, CType(globalvars, innDatabase).g_sCompanyCurrency)
                    End If
                    oFields.SetSQLFields("BkgVATCode", Trim(Format(grd2("BkgVATCode", i).Value.ToString, "{0}")), 1)
                    srVatCode = Trim(Format(grd2("BkgVATCode", i).Value.ToString, "{0}"))
                Else
                    ' Main line of a VAT row: stores the code, base, percent and inclusive flag,
                    ' and points Bkgvouseqvat at the next sequence number, which the VAT pass is
                    ' about to use.
                    If bVatIncl Then
                        oFields.SetSQLFields("BkgVATCode", Trim(Format(grd2("BkgVATCode", i).Value.ToString, "{0}")), 1)
                        oFields.SetSQLFields("BkgVATBase", g_DataFunctionsDB.GetValue3(CStr(grd2("BkgVATBase", i).Value).ToString, CType(globalvars, innDatabase).g_sCompanyCurrency), 0)
                        oFields.SetSQLFields("BkgVATPercent", g_DataFunctions.GetValue(grd2("BkgVATPercent", i).Value), 0)
                        oFields.SetSQLFields("BkgVATIncl", dVatIncl, 3)
                        oFields.SetSQLFields("Bkgvouseqvat", nVouchSeqInc + 1, 0)
                        oFields.SetSQLFields("BkgVATPaid", CStr(True), 3)
                        ' BkgVATPaidDate is set from msk0 when dvShowUpdate's first row has no
                        ' paid date, or when reading that row throws (for example, no rows). An
                        ' existing paid date leaves the field unwritten.
                        Try
                            If String.IsNullOrEmpty(Format(dvShowUpdate(0)("BkgVATPaidDate").ToString, "{0}")) Then oFields.SetSQLFields("BkgVATPaidDate", CDate(Format(msk0.Text.ToString, "{0}")), 2)
                        Catch ex As Exception
                            oFields.SetSQLFields("BkgVATPaidDate", CDate(Format(msk0.Text.ToString, "{0}")), 2)
                        End Try

                        srVatCode = Trim(Format(grd2("BkgVATCode", i).Value.ToString, "{0}"))
                        srVatBase = g_DataFunctionsDB.GetValue3(CStr(grd2("BkgVATBase", i).Value).ToString, CType(globalvars, innDatabase).g_sCompanyCurrency)
                        srVatIncl = dVatIncl
                        srVouseqVat = nVouchSeqInc + 1

                    End If
                End If

                ' Edit keeps the original entry stamp and adds an update stamp. The user part is
                ' the application sign, plus " / " and the temporary database user when one is
                ' set.
                If lblMode.Text = "Edit" Then
                    oFields.SetSQLFields("Date Entered", dDateEntered, 2)
                    oFields.SetSQLFields("Entered By", sText, 1)
                    oFields.SetSQLFields("Date Updated", Now.ToShortDateString, 2)

                    If CType(globalvars, innDatabase).g_sTempDBUser <> "" Then
                        oFields.SetSQLFields("Updated By", CType(globalVarsGL, GLGlobalConstants).APP_SIGN & " / " & CType(globalvars, innDatabase).g_sTempDBUser, 1)
                        srUpdatedBy = CType(globalVarsGL, GLGlobalConstants).APP_SIGN & " / " & CType(globalvars, innDatabase).g_sTempDBUser
                    Else
                        oFields.SetSQLFields("Updated By", CType(globalVarsGL, GLGlobalConstants).APP_SIGN, 1)
                        srUpdatedBy = CType(globalVarsGL, GLGlobalConstants).APP_SIGN
                    End If

                    srDateEntered = dDateEntered
                    srEnteredBy = sText
                    srDateUpdated = Now.ToShortDateString
                Else
                    ' A new voucher is stamped with today's date and the current sign, and the
                    ' update fields stay empty.
                    oFields.SetSQLFields("Date Entered", Now.ToShortDateString, 2)
                    If CType(globalvars, innDatabase).g_sTempDBUser <> "" Then
                        oFields.SetSQLFields("Entered By", CType(globalVarsGL, GLGlobalConstants).APP_SIGN & " / " & CType(globalvars, innDatabase).g_sTempDBUser, 1)
                        srEnteredBy = CType(globalVarsGL, GLGlobalConstants).APP_SIGN & " / " & CType(globalvars, innDatabase).g_sTempDBUser
                    Else
                        oFields.SetSQLFields("Entered By", CType(globalVarsGL, GLGlobalConstants).APP_SIGN, 1)
                        srEnteredBy = CType(globalVarsGL, GLGlobalConstants).APP_SIGN
                    End If
                    srDateEntered = Now.ToShortDateString

                    srDateUpdated = Nothing
                    srUpdatedBy = Nothing

                End If

                ' Runs once per save, before the first record is added. It also refreshes the grid
                ' with g_bFCRecord raised only for that call.
                If nVouchSeqInc = 1 Then

                    'Ny record .. den første !
                    SaveNewVoucher()

                    g_bFCRecord = True
                    ' Swaps the texts of txt0 and txt1; any error is ignored.
                    Try
                        sValue = Trim(txt0.Text)
                        sMsg = Trim(txt1.Text)

                        txt0.Text = sMsg
                        txt1.Text = sValue
                    Catch ex As Exception

                    End Try

                    UpdateGrid(2)
                    g_bFCRecord = False
                End If

                ' Every record from this save gets origin 2.
                oFields.SetSQLFields("BkgOrigin", CStr(2), 0)

                ' The VAT pass, where bKA is True, writes no cost-centre fields. The main pass
                ' always writes both, empty when the grid cell is empty.
                If bKA = False Then
                    sMsg = Format(grd2("BkgCC", i).Value.ToString, "{0}")
                    If F.Length(sMsg) > 0 Then
                        oFields.SetSQLFields("BkgCC", sMsg, 1)
                    Else
                        oFields.SetSQLFields("BkgCC", "", 1)
                    End If
                    sMsg = Format(grd2("BkgCO", i).Value.ToString, "{0}")
                    If F.Length(sMsg) > 0 Then
                        oFields.SetSQLFields("BkgCo", sMsg, 1)
                    Else
                        oFields.SetSQLFields("BkgCo", "", 1)
                    End If
                End If

                arrField = Nothing
                arrField = oFields.GetSQLFields

                Try
                    ' Rows whose account is "TOTAL" are not stored. If the comparison throws, the
                    ' record is added anyway.
                    If sAcctNum <> "TOTAL" Then BLLDF.AddData(1, arrField, "MLG005T")
                Catch ex As Exception
                    BLLDF.AddData(1, arrField, "MLG005T")
                End Try

                ' Exits after the last grid row once no VAT line is pending.
                If nVouchSeq = grd2.RowCount - 1 And bVatIncl = False Then
                    Exit For
                ElseIf bVatIncl Then
                    ' Stepping i back makes Next return to this row for its VAT pass.
                    i = i - 1
                    bKA = True
                Else
                    If grd2.CurrentRow.Index <> -1 Then
                    End If
                    nVouchSeq = nVouchSeq + 1
                    bKA = False
                End If
                nVouchSeqInc = nVouchSeqInc + 1
            Next

            ' Reached only when every row has been handled without an exception.
            bInitGrid = False
            SB_SaveData2_CopyExchange = True

        Catch ex As Exception
            ' Any failure inside the save shows message 442. Records already added before the
            ' failure are not removed here.
            MsgBox(g_Messages.ShowMessage(442), 48, "")
        End Try


    End Function

    ''' <summary>
    ''' Any mouse press on a grid cell hides mnu5, mnu9 and their separator, and errors are ignored.
    ''' </summary>
    Private Sub grd2_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grd2.CellMouseDown
        Try
            mnu5.Visible = False
            mnu9.Visible = False
            ToolStripSeparator8.Visible = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Saves column widths after a column is moved. It then blanks the grid's last row and puts
    ''' message 600 into whichever column is now displayed first, so the label stays at the left
    ''' edge.
    ''' </summary>
    Private Sub grd2_ColumnDisplayIndexChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles grd2.ColumnDisplayIndexChanged
        Dim i As Integer
        Dim iCount As Integer

        Try
            SB_SaveColumnSizeWidth(False)

            iCount = grd2.Columns.GetFirstColumn(DataGridViewElementStates.Displayed).Index
            For i = 0 To grd2.ColumnCount - 1
                ' With no rows, RowCount - 1 is -1 and the indexer throws. The Catch ends the
                ' handler silently.
                grd2.Item(i, grd2.RowCount - 1).Value = ""
            Next i
            grd2.Item(iCount, grd2.RowCount - 1).Value = g_Messages.ShowMessage(600)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Advances the CNTR10 counter in MLCTF by one, but only for a voucher not saved before
    ''' (lblVoucher empty). The voucher number in txt2 must also equal the counter's current value.
    ''' Errors are ignored.
    ''' </summary>
    Private Sub SaveNewVoucher()
        Dim dvCode As DataView = Nothing
        Dim bFound As Boolean
        Dim oFields As CreateutField
        Try
            If Len(Controls("lblVoucher").Text) <= 0 Then
                bFound = FindADORecord(0, 1, dvCode, "MLCTF", "Code", "CNTR10")
                oFields = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                If dvCode.Count > 0 Then
                    'Hvis hovednummeret ikke er aktivt skal det ikke oppdateres.
                    If F.GVal(Trim(Format(txt2.Text.ToString, "{0}"))) = F.GVal(Format(dvCode(0)("Text").ToString, "{0}")) Then
                        ' Example: counter text 1045 and txt2 holding 1045 store 1046. If txt2
                        ' holds 1050, the counter stays at 1045.
                        g_DataFunctionsDB.SaveCTF("CNTR10", F.GVal(Format(dvCode(0)("Text").ToString, "{0}")) + 1)
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
