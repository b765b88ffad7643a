' Loads a booking picked in the recording grid into the entry fields so it can be copied or
' exchanged, and saves the entry through the single-line or split save routines. CopyExchange
' reads the voucher, transaction numbers and accounts from the selected grid cells and looks up
' the matching rows in m_sTable. It then either fills a single booking with its amount, VAT,
' foreign currency and cost centre data, or hands a split booking to SB_LoadMultiRec. SaveData
' validates first, picks a save routine from ChkSingleBooking and bCopyAndExhange, and after a new
' split save moves the CNTR10 voucher counter on. Option Compare Text makes the string comparisons
' here, such as the "DIV" checks and the counter match, case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports Microsoft.Win32
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Imports Microsoft

Partial Public Class frmRecording
    Inherits System.Windows.Forms.Form

#Region "Copy and exhange"
    ''' <summary>
    ''' Copies the current grid row into the entry form. Any exception anywhere ends the routine
    ''' silently through the outer handler, leaving whatever fields were already filled.
    ''' </summary>
    Private Sub CopyExchange()
        Dim sVouch As String = String.Empty
        Dim sAcct0 As String = String.Empty
        Dim sAcct1 As String = String.Empty
        Dim sCC, sCo As String
        Dim dvShow As New DataView
        Dim nTranNr As Integer
        ' Column count captured at entry; the trailing cells are addressed relative to it
        ' (ColumnCount - 8 and - 9).
        Dim nColumn As Int16 = grd0.ColumnCount
        Try
            ' Remembered row index, used at the end to decide whether a row exists below the
            ' current one.
            nWhatRow = grd0.CurrentRow.Index
            bInitGrid = True
            If F.Length(grd0.SelectedCells.Item(3).Value.ToString) > 0 Then
                sVouch = grd0.SelectedCells.Item(3).Value.ToString
                Me.Controls.Item("lblVoucher").Text = sVouch
            End If
            If F.Length(grd0.SelectedCells.Item(grd0.ColumnCount - 9).Value.ToString) > 0 Then
                Me.lblOption.Tag = grd0.SelectedCells.Item(grd0.ColumnCount - 9).Value.ToString
            End If
            If F.Length(grd0.SelectedCells.Item(grd0.ColumnCount - 8).Value.ToString) > 0 Then
                lTNr = F.GVal(grd0.SelectedCells.Item(grd0.ColumnCount - 8).Value.ToString)
            End If
            ' The cell at ColumnCount - 9 feeds both lblOption.Tag and nTranNr; when it is empty,
            ' nTranNr stays 0 and the second lookup searches for sequence 0.
            If F.Length(grd0.SelectedCells.Item(grd0.ColumnCount - 9).Value.ToString) > 0 Then
                nTranNr = F.GVal(grd0.SelectedCells.Item(grd0.ColumnCount - 9).Value.ToString)
            Else
                grd0.ColumnCount = nColumn
            End If
            ' The second account is read only when the first one is present.
            If F.Length(grd0.SelectedCells.Item(1).Value.ToString) > 0 Then
                sAcct0 = grd0.SelectedCells.Item(1).Value.ToString
                If F.Length(grd0.SelectedCells.Item(2).Value.ToString) > 0 Then
                    sAcct1 = grd0.SelectedCells.Item(2).Value.ToString
                End If
            End If
            bInitGrid = False
            ' The lock check runs on the transaction number. If it refuses, nothing below runs and
            ' the form stays unchanged.
            sRecord = lTNr
            If g_DataEx.IsItOkayToEnter("MLG005T", sRecord, bMango) Then
                ' The find string gives each field in fields a "1" followed by its value, so two
                ' fields give four parts; dvShow receives every row of this transaction and
                ' voucher.
                Dim sFind1 As String = "1" & ";" & lTNr & ";" & "1" & ";" & sVouch
                Dim fields As String = "BkgTranNr;Bkgvoucher"
                bFlag = FindADORecord(0, 1, dvShow, m_sTable, fields, sFind1, "", False)
                ' Same pattern with a third field, the voucher sequence, so dvShowUpdate narrows
                ' to the single line under the cursor; only its first row is used.
                Dim sFind2 As String = "1" & ";" & lTNr & ";" & "1" & ";" & sVouch & ";" & "1" & ";" & nTranNr
                Dim fields2 As String = "BkgTranNr;Bkgvoucher;Bkgvouchseq"
                Dim bFound As Boolean = FindADORecord(0, 1, dvShowUpdate, m_sTable, fields2, sFind2, "", False)

                Dim rvShowUpdate As DataRowView = Nothing

                If dvShowUpdate.Count > 0 Then
                    rvShowUpdate = dvShowUpdate(0)
                    Dim dAmount1 As Double = g_DataFunctions.GetValue(rvShowUpdate.Item("BkgAmountDebit").ToString, False)
                    Dim dAmount2 As Double = g_DataFunctions.GetValue(rvShowUpdate.Item("BkgAmountCredit").ToString, False)
                    Dim dAmount3 As Double
                    ' lblAmounts shows the raw stored debit, or the credit when the debit is zero,
                    ' before any VAT adjustment below.
                    If dAmount1 <> 0 Then
                        Me.lblAmounts.Text = dAmount1
                    Else
                        Me.lblAmounts.Text = dAmount2
                    End If
                    If F.Length(Format(rvShowUpdate.Item("BkgVATCode").ToString, "{0}")) > 0 Then
                        ' With VAT included and a VAT sequence above zero, the VAT base is added
                        ' to whichever side carries the amount. Example: debit 100, VAT base 21
                        ' gives 121 in txt4.
                        If rvShowUpdate.Item("BkgVATIncl") And F.GVal(Format(rvShowUpdate.Item("BkgVouSeqVAT").ToString, "{0}")) > 0 Then
                            If dAmount1 <> 0 Then
                                dAmount1 = dAmount1 + g_DataFunctions.GetValue(Format(rvShowUpdate.Item("BkgVATBase").ToString, "{0}"), False)
                            Else
                                dAmount2 = dAmount2 + g_DataFunctions.GetValue(Format(rvShowUpdate.Item("BkgVATBase").ToString, "{0}"), False)
                            End If
                        End If
                        ' With VAT excluded and no VAT sequence, the VAT base is subtracted
                        ' instead. Example: credit 121, VAT base 21 gives 100.
                        If Not rvShowUpdate.Item("BkgVATIncl") And Not F.GVal(Format(rvShowUpdate.Item("BkgVouSeqVAT").ToString, "{0}")) > 0 Then
                            If dAmount1 <> 0 Then
                                dAmount1 = dAmount1 - g_DataFunctions.GetValue(rvShowUpdate.Item("BkgVATBase"), False)
                            Else
                                dAmount2 = dAmount2 - g_DataFunctions.GetValue(rvShowUpdate.Item("BkgVATBase"), False)
                            End If
                        End If
                    End If
                    ' Edit mode is entered when either amount is non-zero or a VAT code exists. A
                    ' zero line without VAT skips field filling but still reaches picEnable and
                    ' the grid handling.
                    If dAmount1 <> 0 Or dAmount2 <> 0 Or F.Length(Format(rvShowUpdate.Item("BkgVATCode").ToString, "{0}")) > 0 Then
                        Me.lblMode.Text = "Edit"
                        Me.lblTNr.Text = lTNr
                        Me.Controls.Item("lblVoucher").Text = sVouch
                        Me.lblTNr.Tag = nTranNr
                        If dAmount1 <> 0 Then
                            txt4.Text = Format(dAmount1, "Standard")
                        Else
                            txt4.Text = Format(dAmount2, "Standard")
                        End If
                        txt0.Text = sAcct0
                        txt1.Text = sAcct1
                        ' Errors from setting the VAT code or reading both accounts are swallowed,
                        ' so the remaining fields are still filled.
                        Try
                            txt5.Text = Format(rvShowUpdate.Item("BkgVATCode").ToString, "{0}")
                            ReadAccountBoth_Copy()
                        Catch ex As Exception
                        End Try
                        ' LoadTable receives the first account's foreign-currency permission and
                        ' code, which ReadAccountBoth_Copy may have just refreshed.
                        LoadTable(bAcctAllowFC1, sAcctFCCode1)
                        txt2.Text = Format(rvShowUpdate.Item("BkgVoucher").ToString, "{0}")
                        cbo0.Text = Format(rvShowUpdate.Item("BkgVouchergr").ToString, "{0}")
                        txt3.Text = Format(rvShowUpdate.Item("BkgText").ToString, "{0}")
                        If F.Length(Format(rvShowUpdate.Item("BkgFCCode").ToString, "{0}")) > 0 Then
                            cbo1.Text = Format(rvShowUpdate.Item("BkgFCCode").ToString, "{0}")
                            ' The exchange rate is shown with four decimals and no leading zero
                            ' forced. The amounts use "Standard" format (thousands separators, two
                            ' decimals), so 1234.5 shows as 1,234.50.
                            txt7.Text = FormatNumber(g_DataFunctions.GetValue(rvShowUpdate.Item("BkgExchRate"), False), 4, , , TriState.False)
                            txt8.Text = Format(g_DataFunctions.GetValue(rvShowUpdate.Item("BkgFCAmount"), False), "Standard")
                            globalVarsGL.bFCFlag = True
                            Call ChangeFormat(0)
                        End If
                        ' VAT fields are filled only for a plain two-account booking (neither
                        ' account "DIV" nor empty) that has a VAT code, and then only when btn15_1
                        ' is checked. Otherwise the else branch disables them.
                        If Not (txt0.Text = "DIV" Or txt1.Text = "DIV" Or txt0.Text = "" Or txt1.Text = "") And F.Length(Format(rvShowUpdate.Item("BkgVATCode").ToString, "{0}")) > 0 Then
                            If btn15_1.Checked = True Then
                                bVATFlag = True
                                Call EnableVATFields(True)
                                txt5.Text = Format(rvShowUpdate.Item("BkgVATCode").ToString, "{0}")
                                Dim nDate As Date = Now
                                ' The VAT date defaults to today, and msk0 overrides it when it
                                ' holds a valid date.
                                Dim nVATdate As Date = Format(DateTime.Parse(nDate.ToShortDateString), globalvars.g_sDateFormat)     'vat date 
                                If IsDate(msk0.Text) Then nVATdate = CDate(msk0.Text)
                                bFlag = CheckAccountVAT2(txt5.Text, 0, nVATdate)
                                dAmount3 = g_DataFunctions.GetValue(rvShowUpdate.Item("BkgVATBase"), False)
                                txt6.Text = Format(dAmount3, "Standard")
                                ' lblAmounts.Tag keeps the raw VAT base, while lblAmounts.Text
                                ' keeps the unadjusted line amount.
                                lblAmounts.Tag = dAmount3
                                If cboVAT.Items.Count > 1 Then
                                    '+ SatelliteVAT
                                    dAmount3 = g_DataFunctions.GetValue(rvShowUpdate.Item("BkgVATPercent"), False)
                                    ' The stored percent is a fraction scaled by 100 and formatted
                                    ' "0.0#". For example, 0.21 becomes "21.0" and must equal the
                                    ' first or second list item text exactly; if neither matches,
                                    ' the selection is left as it was.
                                    If cboVAT.Items(0) = Format(dAmount3 * 100, "0.0#") Then
                                        cboVAT.SelectedIndex = 0
                                    ElseIf cboVAT.Items(1) = Format(dAmount3 * 100, "0.0#") Then
                                        cboVAT.SelectedIndex = 1
                                    End If
                                End If
                            End If
                        Else
                            Call EnableVATFields(False)
                            bVATFlag = False
                        End If
                    End If
                    Call picEnable(True)
                    ' A plain two-account booking keeps its cost centre and company on both sides.
                    ' Otherwise the row is treated as a split and is reloaded through
                    ' SB_LoadMultiRec.
                    If Not (txt0.Text = "DIV" Or txt1.Text = "DIV" Or txt0.Text = "" Or txt1.Text = "") Then
                        cmd0.Enabled = False
                        frmMain.btn4.Enabled = False
                        frmMain.mnu1_2.Enabled = False
                        btn2.Enabled = True
                        'CC///CO
                        sCC = Format(rvShowUpdate.Item("BkgCC").ToString, "{0}")
                        txt9.Text = sCC
                        sCo = Format(rvShowUpdate.Item("BkgCo").ToString, "{0}")
                        txt10.Text = sCo
                        ' Only dvShow row 1 is examined: row 0 is skipped, and any index above 1
                        ' exits. If row 1 has no cost centre, the index moves to row 2 when it
                        ' exists. The counter side's cost centre and company are then taken from
                        ' that row when its transaction number matches.
                        For nFor1 As Int16 = 0 To dvShow.Count - 1
                            If nFor1 = 1 Then
                                If F.GVal(Format(dvShow.Item(nFor1).Item("BkgTranNr").ToString, "{0}")) = lTNr Then
                                    If dvShow.Item(nFor1).Item("BkgCC").ToString = Nothing Or dvShow.Item(nFor1).Item("BkgCC").ToString = "" Then
                                        For nFor2 As Int16 = 0 To dvShow.Count - 1
                                            If nFor2 > nFor1 Then
                                                nFor1 = nFor2 : Exit For
                                            End If
                                        Next
                                    End If
                                    If F.GVal(Format(dvShow.Item(nFor1).Item("BkgTranNr").ToString, "{0}")) = lTNr Then
                                        sCC = Format(dvShow.Item(nFor1).Item("BkgCC").ToString, "{0}")
                                        txt11.Text = sCC
                                        sCo = Format(dvShow.Item(nFor1).Item("BkgCo").ToString, "{0}")
                                        txt12.Text = sCo
                                    End If
                                End If
                                ' Both cost centre sides are checked and btn7 is enabled once row
                                ' 1 is reached, whether or not its transaction number matched.
                                CheckCCCO(False, 0)
                                CheckCCCO(False, 1)
                                btn7.Enabled = True
                            ElseIf nFor1 > 1 Then
                                Exit For
                            End If
                        Next nFor1
                    Else
                        cmd1.Enabled = True
                        btn2.Enabled = False
                        If txt0.Text = "DIV" Or txt0.Text = "" Then
                            ' When the first account is the split ("DIV") or empty side, the
                            ' second account's validity and foreign-currency settings move to the
                            ' first slot before the second slot is reset.
                            bAcctValid1 = bAcctValid2 : bAcctAllowFC1 = bAcctAllowFC2
                            sAcctFCCode1 = sAcctFCCode2
                        End If
                        bAcctValid2 = False : bAcctAllowFC2 = False : sAcctFCCode2 = ""
                        ' The amount for the split comes from grid cell 7, passed to GetValue3
                        ' with the company currency.
                        txt4.Text = Format(g_DataFunctionsDB.GetValue3(grd0.SelectedCells.Item(7).Value.ToString, globalvars.g_sCompanyCurrency), "Standard")
                        ChkSingleBooking.Checked = True : chkEditSplit.Checked = True
                        bStatus = True : bStats = False
                        SB_LoadMultiRec()
                    End If
                    bInitGrid = False
                    ' After loading, the selection moves to the row below when one exists,
                    ' otherwise to the row above. bInitGrid is false during the move and is set
                    ' again afterwards.
                    If grd0.RowCount - 1 >= nWhatRow + 1 Then
                        grd0.Rows(grd0.CurrentRow.Index + 1).Selected = True
                        grd0.SelectedCells.Item(1).Selected = True
                    ElseIf grd0.CurrentRow.Index > 0 Then
                        grd0.Rows(grd0.CurrentRow.Index - 1).Selected = True
                        grd0.SelectedCells.Item(1).Selected = True
                    End If
                    bInitGrid = True
                End If
                rvShowUpdate = Nothing
            End If
        Catch ex As Exception
            ' On failure, the VAT calculation box is unchecked and bInitGrid is cleared.
            chkVATCalc.Checked = False : bInitGrid = False
        End Try
    End Sub
#End Region

#Region "Save Data"
    ''' <summary>
    ''' Returns False when validation fails or when any exception escapes, because the result is
    ''' assigned only on the last step of the Try block.
    ''' </summary>
    Private Function SaveData() As Boolean
        Dim bReturn As Boolean
        Dim dvEntry As DataView = Nothing
        Dim lret As Long
        Dim sFound As String
        Try
            If ValidateData() Then
                If Me.ChkSingleBooking.Checked = False Then
                    bReturn = SaveData1()
                    Try
                        If bReturn Then
                            ' Only new entries store their dates: msk0 goes to the E keys and msk1
                            ' to the V keys of the GL_VouchDate section, as separate day, month
                            ' and year strings. An unparsable date is swallowed by the inner
                            ' handler and does not change the result.
                            If Me.lblMode.Text <> "Edit" Then
                                Dim dVou As Date = New Date()
                                Dim dText As Date = New Date()
                                dVou = CDate(Me.msk0.Text)
                                dText = CDate(Me.msk1.Text)
                                profile.SaveProfileString("GL_VouchDate", "EMonth", dVou.Month.ToString, "")
                                profile.SaveProfileString("GL_VouchDate", "EYear", dVou.Year.ToString, "")
                                profile.SaveProfileString("GL_VouchDate", "EDay", dVou.Day.ToString, "")
                                profile.SaveProfileString("GL_VouchDate", "VMonth", dText.Month.ToString, "")
                                profile.SaveProfileString("GL_VouchDate", "VYear", dText.Year.ToString, "")
                                profile.SaveProfileString("GL_VouchDate", "VDay", dText.Day.ToString, "")
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                Else '== multi
                    ' bCopyAndExhange decides which split save routine runs; lines entered in the
                    ' dialog frmSingleBooking (toolbar Single Booking) are written by SaveData2.
                    If bCopyAndExhange Then
                        bReturn = SB_SaveData2_CopyExchange()
                    ElseIf My.Forms.m_frmSingleBooking IsNot Nothing Then
                        bReturn = SaveData2()
                        My.Forms.frmSingleBooking = Nothing
                    Else
                        bReturn = SB_SaveData2()
                    End If
                    If bReturn Then
                        If Me.lblMode.Text <> "Edit" Then
                            ' For new split entries, the stored CNTR10 counter is read from MLCTF.
                            ' Both branches store one more than the voucher number. Example:
                            ' stored 500 and txt2 "503" saves 504; stored 500 and txt2 "500" saves
                            ' 501.
                            Dim bResult As Boolean = FindADORecord(0, 1, dvEntry, "MLCTF", "Code", "CNTR10", "", False)
                            If dvEntry.Count > 0 Then
                                sFound = F.GVal(dvEntry(0).Item("Text"))
                                If sFound <> txt2.Text Then   'not equal
                                    lret = g_DataFunctionsDB.SaveCTF("CNTR10", F.GVal(txt2.Text) + 1)
                                ElseIf Format(txt2.Text.ToString, "{0}") = Format(dvEntry(0).Item("Text").ToString, "{0}") Then
                                    lret = g_DataFunctionsDB.SaveCTF("CNTR10", F.GVal(dvEntry(0).Item("Text")) + 1)
                                End If
                            End If
                            ' txt2 is then refilled from the counter, ready for the next voucher.
                            txt2.Text = g_DataFunctionsDB.GetCTF("CNTR10", 1)
                        End If
                    End If
                    ' In the split branch the form is cleared whether the save succeeded or not.
                    Call ClearEntryForm()
                End If
            Else
                bReturn = False
            End If
            SaveData = bReturn
        Catch ex As Exception
        End Try
    End Function
#End Region

End Class
