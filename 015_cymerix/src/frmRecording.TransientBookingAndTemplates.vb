' Holds voucher-level actions of the recording form: re-flagging a transaction's stored lines,
' passing the current entry to the exchange routines, saving the selected grd0 booking as a
' template, and enabling or disabling the transient-booking button. SaveBookingTemplates is the
' main path. It reads the selected grd0 row and loads that voucher's lines. It then inserts a
' BookingTemplates header, takes the highest Nr as that header's number and, for DIV or one-sided
' bookings, adds BookingTempSingle rows carrying that number before reloading the template list.
' UpdateTranscient and SaveBookingTemplates both fill the form-level arrField before each write,
' and SaveBookingTemplates also sets the form-level lTNr and lKey. Option Compare Text makes every
' string comparison here case-insensitive, so "div" counts as DIV.
Option Compare Text

Imports quanoNex

Partial Class frmRecording
    Inherits System.Windows.Forms.Form

#Region "Declarations"

#End Region



#Region "Transcient Booking"

    ' ##ModelId=4CC1910D00B6
    Private Sub UpdateTranscient(ByVal sVoucher As String, ByVal lTNrT As Integer, ByVal lTNrTNext As Integer)
        ' --------------------------------------------------------------------------------------------
        ' procedure:    UpdateTranscient
        ' --------------------------------------------------------------------------------------------
        Dim Viewhelp As DataView
        ' Writes lTNrTNext into TFlag on each stored line of one voucher in transaction lTNrT. It
        ' looks in m_sTable first and falls back to m_sTable3 only when m_sTable has no line for
        ' that voucher.
        Dim sWhere As String
        Dim intCount As Integer
        Dim sHelp As String
        Dim k As Integer
        Dim lTseq As Integer
        Dim sOldTableT As String = String.Empty
        Dim bExist As Boolean

        Viewhelp = New DataView
        ' bExist selects the table every update below writes to: False keeps m_sTable, True
        ' switches to m_sTable3.
        bExist = False

        ' Any exception ends the method silently, and lines already updated stay updated.
        Try
            arrField = Nothing
            intCount = 1

            ' The criteria pair with the field names in sHelp in order, so transaction 7 and
            ' voucher A100 give "1;7;1;A100" against "BkgTranNr;Bkgvoucher".
            sWhere = "1;" & CStr(lTNrT) & ";1;" & sVoucher
            sHelp = "BkgTranNr;Bkgvoucher"
            bFlag = FindADORecord(False, 1, Viewhelp, m_sTable, sHelp, sWhere)
            ' The second lookup runs only when m_sTable returned nothing. bExist becomes True even
            ' if m_sTable3 also returns nothing, and in that case the loop below does not run.
            If (Viewhelp.Count = 0) Then
                bFlag = FindADORecord(False, 1, Viewhelp, m_sTable3, sHelp, sWhere)
                bExist = True
            End If

            If (Viewhelp.Count > 0) Then
                ' Each pass addresses sequence k+1 rather than the row's own stored Bkgvouchseq,
                ' so three found lines update sequences 1, 2 and 3. The lines are reached only
                ' when their sequences run contiguously from 1.
                For k = 0 To (Viewhelp.Count - 1)
                    lTseq = k + 1
                    Dim ADF As New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                    ' TFlag is added only while the form-level bTranscientFLag is on; otherwise
                    ' ADF holds no field for this pass.
                    If bTranscientFLag = True Then
                        ADF.SetSQLFields("TFlag", lTNrTNext, 0)
                    End If
                    arrField = ADF.GetSQLFields()
                    ' The form-level arrWhere is rebuilt on every pass, with transaction, voucher
                    ' and sequence conditions, so each update targets one voucher line.
                    ReDim Preserve arrWhere(0)
                    arrWhere(0).Name = "BkgTranNr"
                    arrWhere(0).Value = " = " & lTNrT
                    ReDim Preserve arrWhere(1)
                    arrWhere(1).Name = "Bkgvoucher"
                    arrWhere(1).Value = " = " & sVoucher
                    ReDim Preserve arrWhere(2)
                    arrWhere(2).Name = "Bkgvouchseq"
                    arrWhere(2).Value = " = " & lTseq

                    If bExist = True Then
                        BLLDF.UpdateData(1, arrField, m_sTable3, arrWhere)
                    Else
                        BLLDF.UpdateData(1, arrField, m_sTable, arrWhere)
                    End If

                    arrField = Nothing
                Next k
            End If

        Catch ex As Exception


        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Carries the current entry into the exchange flow once access and balance checks pass. It
    ''' copies msk4 and msk5 into msk0 and msk1, closes the exchange view, reloads multi-record
    ''' data, runs cmd0's click handler and clears both account read slots.
    ''' </summary>
    Private Sub CopyAndExchange_DIV()

        Dim sFunctionCode As String
        Dim ln As Integer

        ' Any exception is swallowed, so a failure partway leaves the earlier steps in effect.
        Try
            sFunctionCode = "7.11.01.000"
            If g_DataEx.AccessRight(CLng(F.GVal(globalvars.g_lUserNr.ToString)), sFunctionCode, 0, 0) = False Then Exit Sub
            If Not SB_ValidateBalance() Then Exit Sub
            ' grd2 loses its last row, if it has any, before the reload.
            If grd2.RowCount > 0 Then grd2.Rows.RemoveAt(grd2.Rows.Count - 1)
            bStatus = False
            bStats = True
            ' The mask values are copied before the reload and the cmd0 click, so both run with
            ' them already in place.
            msk0.Text = msk4.Text
            msk1.Text = msk5.Text

            SB_CloseForm_Exchange()
            SB_LoadMultiRecExt()
            ' Passing cmd0 and Nothing calls the click handler directly, as if the button were
            ' pressed.
            cmd_Click(cmd0, Nothing)
            For ln = 0 To 1
                R_ClearReadAccount(ln)
            Next ln
        Catch ex As Exception


        End Try

    End Sub

    ''' <summary>
    ''' Saves the booking line selected in grd0 as a template. It writes one BookingTemplates header
    ''' with the sides, cost centres, text, currency and VAT data. When either side is DIV or empty,
    ''' it also writes one BookingTempSingle row per qualifying voucher line, linked by the header's
    ''' Nr. It then reloads the template list.
    ''' </summary>
    Private Sub SaveBookingTemplates()
        Dim strSideDebit As String
        Dim strSideCredit As String
        Dim dblAmount As Double
        Dim dblFCAmount As Double
        Dim dblCreditAmount As Double
        Dim dblDebitAmount As Double
        Dim dblBase As Double
        Dim dblHAmount As Double
        Dim dblPercenVAt As Double
        Dim bFlagV As Boolean
        Dim bFlagV1 As Boolean
        Dim DebitV1 As Boolean
        Dim i As Short
        Dim SelectedTNr As String
        Dim SelectedTNr1 As String
        Dim strExternBooking As String
        Dim viewAccounts As DataView
        Dim ViewAccountsBT As DataView
        Dim ViewAccounts1 As DataView
        Dim strDebitCC As String
        Dim strDebitCo As String
        Dim strCreditCC As String
        Dim strCreditCo As String
        Dim strhelp As String
        Dim StrTextHelp As String
        Dim StrFieldsHelp1 As String
        Dim strText As String
        Dim strCurrency As String
        Dim strExchangeRate As String
        Dim strVATCode As String
        Dim ViewBookTempHelp As DataView
        Dim j As Short
        Dim j1 As Short
        Dim sSQL As String
        Dim sWhere As String
        Dim iBooknR As Integer


        Try
            SelectedTNr = String.Empty
            SelectedTNr1 = String.Empty
            strExternBooking = String.Empty
            viewAccounts = New DataView
            ViewBookTempHelp = New DataView
            ViewAccounts1 = New DataView
            strSideDebit = String.Empty
            strSideCredit = String.Empty
            strDebitCC = String.Empty
            strCreditCC = String.Empty
            strDebitCo = String.Empty
            strCreditCo = String.Empty
            strText = String.Empty
            strVATCode = String.Empty
            strExchangeRate = String.Empty
            strCurrency = String.Empty
            ViewAccountsBT = New DataView
            StrFieldsHelp1 = String.Empty

            ' With no current row in grd0 this line throws, and the catch resets the cursor and
            ' shows the message.
            If F.GVal(grd0.CurrentRow.Index) >= 0 Then
                Dim ADF As New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                ' Values are read by position in SelectedCells: position 3 gives the voucher,
                ' ColumnCount-8 gives lTNr and ColumnCount-9 gives lKey. lTNr and lKey are
                ' form-level, so an empty cell leaves the value from an earlier call.
                If F.Length(grd0.SelectedCells(3).Value.ToString) > 0 Then
                    SelectedTNr = grd0.SelectedCells(3).Value.ToString
                End If

                If F.Length(grd0.SelectedCells(grd0.ColumnCount - 8).Value.ToString) > 0 Then
                    lTNr = F.GVal(grd0.SelectedCells(grd0.ColumnCount - 8).Value.ToString)
                End If

                If F.Length(grd0.SelectedCells(grd0.ColumnCount - 9).Value.ToString) > 0 Then
                    lKey = F.GVal(grd0.SelectedCells(grd0.ColumnCount - 9).Value.ToString)
                End If

                ' Position 2 is taken as the credit side only when position 1 holds a debit side.
                ' Otherwise both stay empty, which later routes the save into the DIV/empty
                ' branch.
                If F.Length(grd0.SelectedCells(1).Value.ToString) > 0 Then
                    SelectedTNr1 = grd0.SelectedCells(1).Value.ToString

                    If F.Length(grd0.SelectedCells(2).Value.ToString) > 0 Then
                        strExternBooking = grd0.SelectedCells(2).Value.ToString
                    End If
                End If

                sSQL = "1;" & lTNr & ";1;" & SelectedTNr
                sWhere = "BkgTranNr;Bkgvoucher"
                ' viewAccounts receives every line of this voucher in the transaction, while
                ' ViewBookTempHelp narrows to the one line whose Bkgvouchseq equals lKey.
                bFlagV = FindADORecord(False, 1, viewAccounts, m_sTable, sWhere, sSQL)

                strhelp = "1;" & CStr(lTNr) & ";1;" & SelectedTNr & ";1;" & CStr(lKey)
                StrTextHelp = "BkgTranNr;Bkgvoucher;Bkgvouchseq"
                bFlagV1 = FindADORecord(False, 1, ViewBookTempHelp, m_sTable, StrTextHelp, strhelp)

                ' If the selected line is not found, every header value keeps its initial empty or
                ' zero value and the header is still inserted.
                If ViewBookTempHelp.Count > 0 Then
                    With ViewBookTempHelp.Item(0)
                        dblDebitAmount = g_DataFunctions.GetValue(.Item("BkgAmountDebit").ToString, False)
                        dblCreditAmount = g_DataFunctions.GetValue(.Item("BkgAmountCredit").ToString, False)

                        ' With VAT included and a linked VAT line (BkgVouSeqVAT > 0), the VAT base
                        ' is added, so debit 100 with base 19 gives 119. With neither, the base is
                        ' subtracted, so 100 becomes 81. Mixed cases leave the amount as stored.
                        ' Credit is adjusted when it is non-zero, otherwise debit.
                        If F.Length(Format(CStr(.Item("BkgVATCode").ToString), "{0}")) > 0 Then
                            If .Item("BkgVATIncl") And (F.GVal(Format(.Item("BkgVouSeqVAT").ToString, "{0}")) > 0) Then
                                If dblCreditAmount <> 0 Then
                                    dblCreditAmount = dblCreditAmount + g_DataFunctions.GetValue(Format(.Item("BkgVATBase").ToString, "{0}"), False)
                                Else
                                    dblDebitAmount = dblDebitAmount + g_DataFunctions.GetValue(Format(.Item("BkgVATBase").ToString, "{0}"), False)
                                End If
                            End If
                            If Not .Item("BkgVATIncl") And Not (F.GVal(Format(.Item("BkgVouSeqVAT").ToString, "{0}")) > 0) Then
                                If dblCreditAmount <> 0 Then
                                    dblCreditAmount = dblCreditAmount - g_DataFunctions.GetValue(CStr(.Item("BkgVATBase")), False)
                                Else
                                    dblDebitAmount = dblDebitAmount - g_DataFunctions.GetValue(CStr(.Item("BkgVATBase")), False)
                                End If
                            End If
                        End If

                        ' Debit is preferred whenever it is non-zero. Format$ with "Standard"
                        ' renders two decimals before the value returns to a Double, so 1234.567
                        ' is saved as 1234.57.
                        If dblDebitAmount <> 0 Or dblCreditAmount <> 0 Or (F.Length(Format(CStr(.Item("BkgVATCode").ToString), "{0}")) > 0) Then

                            If Not dblDebitAmount = 0 Then
                                dblAmount = Format$(dblDebitAmount, "Standard")
                            Else
                                dblAmount = Format$(dblCreditAmount, "Standard")
                            End If

                            ' The sides come from grid positions 1 and 2, not from the stored
                            ' line.
                            strSideDebit = SelectedTNr1
                            strSideCredit = strExternBooking
                            strText = Format(CStr(.Item("BkgText").ToString), "{0}")
                            ' Currency, rate and foreign amount are filled only when the line has
                            ' a foreign-currency code; otherwise they are saved empty or 0.
                            If F.Length(Format(CStr(.Item("BkgFCCode").ToString), "{0}")) > 0 Then
                                strCurrency = Format(CStr(.Item("BkgFCCode").ToString), "{0}")
                                strExchangeRate = CStr(g_DataFunctions.GetValue(CStr(.Item("BkgExchRate").ToString), False))
                                dblFCAmount = g_DataFunctions.GetValue(CStr(.Item("BkgFCAmount").ToString), False)
                            End If

                            ' VAT is copied only for a two-sided booking with a VAT code and
                            ' btn15_1 checked. The percentage is copied only when cboVAT holds
                            ' more than one item; otherwise base and percent are saved as 0.
                            If Not (strSideDebit = "DIV" Or strSideCredit = "DIV" Or strSideDebit = "" Or strSideCredit = "") And F.Length(Format(CStr(.Item("BkgVATCode").ToString), "{0}")) > 0 Then

                                If Me.btn15_1.Checked = True Then

                                    strVATCode = Format(CStr(.Item("BkgVATCode").ToString), "{0}")
                                    dblBase = g_DataFunctions.GetValue(CStr(.Item("BkgVATBase")), False)

                                    If Me.cboVAT.Items.Count > 1 Then
                                        dblPercenVAt = g_DataFunctions.GetValue(CStr(.Item("BkgVATPercent")), False)
                                    End If

                                End If
                            End If
                        End If

                        ' The debit cost centre and Co come from the selected line, and the credit
                        ' ones from the voucher's second stored line.
                        If Not (strSideDebit = "DIV" Or strSideCredit = "DIV" Or strSideDebit = "" Or strSideCredit = "") Then

                            strDebitCC = Format((.Item("BkgCC").ToString), "{0}")
                            strDebitCo = Format((.Item("BkgCo").ToString), "{0}")

                            j = 0
                            j1 = 0
                            ' Only index 1 is examined. If its BkgCC is empty, j moves to index 2
                            ' when a third line exists, and the credit values come from the row j
                            ' then points to if that row belongs to lTNr. Any later index hits
                            ' Exit For, so a four-line voucher uses row 1 or row 2 only.
                            For j = 0 To viewAccounts.Count - 1
                                If j = 1 Then
                                    If F.GVal(Format((viewAccounts(j).Item("BkgTranNr").ToString), "{0}")) = lTNr Then
                                        If (CStr(viewAccounts(j).Item("BkgCC").ToString) = Nothing) Or (CStr(viewAccounts(j).Item("BkgCC").ToString) = "") Then
                                            For j1 = 0 To viewAccounts.Count - 1
                                                If j1 > j Then
                                                    j = j1
                                                    Exit For
                                                End If
                                            Next
                                        End If

                                        If F.GVal(Format((viewAccounts(j).Item("BkgTranNr").ToString), "{0}")) = lTNr Then
                                            strCreditCC = Format((viewAccounts(j).Item("BkgCC").ToString), "{0}")
                                            strCreditCo = Format((viewAccounts(j).Item("BkgCo").ToString), "{0}")
                                        End If
                                    End If
                                ElseIf j > 1 Then
                                    Exit For

                                End If
                            Next
                        End If
                    End With
                End If

                ADF.SetSQLFields("BkgDebit", strSideDebit, 1)
                ADF.SetSQLFields("BkgCredit", strSideCredit, 1)

                ADF.SetSQLFields("BkgCCDebit", strDebitCC, 1)
                ADF.SetSQLFields("BkgCCCredit", strCreditCC, 1)

                ADF.SetSQLFields("BkgCODebit", strDebitCo, 1)
                ADF.SetSQLFields("BkgCOCredit", strCreditCo, 1)

                ADF.SetSQLFields("BkgText", strText, 1)

                ADF.SetSQLFields("BkgVatBase", CStr(dblBase), 0)
                ADF.SetSQLFields("BkgVatCode", strVATCode, 1)
                ADF.SetSQLFields("BkgExchRate", strExchangeRate, 0)
                ADF.SetSQLFields("BkgFCAmount", CStr(dblFCAmount), 0)
                ADF.SetSQLFields("BkgFCCode", strCurrency, 1)

                ADF.SetSQLFields("BkgVatPercent", CStr(dblPercenVAt), 0)
                ADF.SetSQLFields("BkgAmount", CStr(dblAmount), 0)

                ' The entry date is today's short date string, and the signer is APP_SIGN.
                ADF.SetSQLFields("Date Entered", Now.ToShortDateString, 2)
                ADF.SetSQLFields("Entered By", globalVarsGL.APP_SIGN, 1)

                arrField = ADF.GetSQLFields
                BLLDF.AddData(1, arrField, "BookingTemplates")

                Dim ssql3 As String
                ' The header's number is taken as the highest Nr in BookingTemplates right after
                ' the insert. It stays 0 if the query returns no row, and every BookingTempSingle
                ' row below stores it as BookNr.
                If g_nDatabaseType = 1 Then
                    ssql3 = "SELECT TOP 1 Nr FROM BookingTemplates ORDER By Nr desc;"
                Else
                    ssql3 = "SELECT TOP 1 Nr " & _
                            " FROM BookingTemplates ORDER By Nr desc "
                End If
                ViewAccountsBT = BLLDF.ExecuteDataTable(1, ssql3).DefaultView
                If ViewAccountsBT.Count > 0 Then
                    iBooknR = Format(ViewAccountsBT(0).Item("Nr").ToString, "{0}")
                End If
                ' Per-line rows are written only for split bookings with a DIV or empty side,
                ' which includes the case where the selected line was not found.
                If strSideDebit = "DIV" Or strSideCredit = "DIV" Or strSideDebit = "" Or strSideCredit = "" Then
                    j = 0
                    If viewAccounts.Count > 0 Then
                        For j = 0 To viewAccounts.Count - 1
                            With viewAccounts(j)
                                Try
                                    ' A sequence that fails to convert is ignored, leaving i at
                                    ' the previous line's value, or 0 for the first line.
                                    i = F.GVal(Format(.Item("BkgVouchseq").ToString, "{0}"))

                                Catch ex As Exception
                                End Try

                                ' A line is skipped when another line of the voucher names its
                                ' sequence in Bkgvouseqvat. Only lines that no line points to get
                                ' a BookingTempSingle row.
                                strhelp = "1;" & CStr(lTNr) & ";1;" & SelectedTNr & ";1;" & i
                                StrTextHelp = "BkgTranNr;Bkgvoucher;Bkgvouseqvat"
                                bFlagV1 = FindADORecord(False, 1, ViewAccounts1, m_sTable, StrTextHelp, strhelp)
                                If ViewAccounts1.Count = 0 Then

                                    Dim ADF1 As New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                    dblDebitAmount = g_DataFunctions.GetValue(.Item("BkgAmountDebit").ToString, False)
                                    dblCreditAmount = g_DataFunctions.GetValue(.Item("BkgAmountCredit").ToString, False)
                                    dblBase = g_DataFunctions.GetValue(.Item("BkgVATBase").ToString, False)

                                    ' When both amounts are zero but a VAT base exists, the side
                                    ' comes from the re-read debit. Since this branch requires a
                                    ' zero debit, Side becomes H. StrFieldsHelp1 and dblHAmount
                                    ' are not reset per line, so a line matching neither branch
                                    ' reuses the previous line's values.
                                    If dblDebitAmount = 0 And dblCreditAmount = 0 And Not dblBase = 0 Then
                                        dblDebitAmount = g_DataFunctions.GetValue(.Item("BkgAmountDebit").ToString, False)

                                        DebitV1 = Not dblDebitAmount = 0
                                        dblHAmount = g_DataFunctions.GetValue(.Item("BkgFCAmount").ToString, False)
                                        If DebitV1 = True Then
                                            StrFieldsHelp1 = "S"
                                        Else
                                            StrFieldsHelp1 = "H"
                                        End If
                                    ElseIf Not dblBase = 0 Then
                                        If viewAccounts.Count > 0 Then
                                            dblHAmount = g_DataFunctions.GetValue(.Item("BkgFCAmount").ToString, False)
                                        End If
                                    End If

                                    ' The VAT base is added to the debit when the debit is
                                    ' non-zero, otherwise to the credit. Debit 0, credit 0 and
                                    ' base 19 give credit 19, while debit 100 and base 19 give
                                    ' debit 119.
                                    If Not dblDebitAmount = 0 Then
                                        dblDebitAmount = dblDebitAmount + dblBase
                                    Else
                                        dblCreditAmount = dblCreditAmount + dblBase
                                    End If

                                    ' BookNr links the row to the header inserted above, and Key
                                    ' keeps the stored line's Bkgvouchseq.
                                    ADF1.SetSQLFields("BookNr", CStr(iBooknR), 0)
                                    ADF1.SetSQLFields("FormNo", CStr(0), 0)
                                    ADF1.SetSQLFields("BkgAccount", Trim(.Item("Bkgacctnum").ToString), 1)
                                    ADF1.SetSQLFields("BkgText", Trim(.Item("Bkgtext").ToString), 1)
                                    ADF1.SetSQLFields("BkgAmountCredit", CStr(dblCreditAmount), 0)
                                    ADF1.SetSQLFields("BkgAmountDebit", CStr(dblDebitAmount), 0)
                                    ADF1.SetSQLFields("BkgExchRate", Trim(.Item("BkgExchRate").ToString), 0)
                                    ' Currency and VAT columns are written only when the line has
                                    ' the respective code.
                                    If Trim(.Item("BkgFCCode").ToString).Length > 0 Then
                                        ADF1.SetSQLFields("BkgFCCode", Trim(.Item("BkgFCCode").ToString), 1)
                                        ADF1.SetSQLFields("BkgFCAmount", Trim(.Item("BkgFCAmount").ToString), 0)

                                    End If
                                    ADF1.SetSQLFields("BkgCC", Trim(.Item("BkgCC").ToString), 1)
                                    ADF1.SetSQLFields("BkgCO", Trim(.Item("BkgCO").ToString), 1)
                                    If Trim(.Item("BkgVatCode").ToString).Length > 0 Then
                                        ADF1.SetSQLFields("BkgVatCode", Trim(.Item("BkgVatCode").ToString), 1)
                                        ADF1.SetSQLFields("BkgVatBase", Trim(.Item("BkgVatBase").ToString), 0)
                                        ADF1.SetSQLFields("BkgVatPercent", Trim(.Item("BkgVatPercent").ToString), 0)
                                    End If
                                    ADF1.SetSQLFields("Side", StrFieldsHelp1, 1)
                                    ADF1.SetSQLFields("FCVAT", dblHAmount, 1)
                                    ADF1.SetSQLFields("Key", F.GVal(Format(.Item("BkgVouchseq").ToString, "{0}")), 1)

                                    arrField = ADF1.GetSQLFields
                                    BLLDF.AddData(1, arrField, "BookingTempSingle")
                                    arrField = Nothing

                                End If

                            End With
                        Next
                    End If
                End If

                ' The list is reloaded so the new template appears. The cursor is reset here and
                ' in the catch, which also reports any error in a message box.
                LoadBookingTemplates()
                Me.Cursor = System.Windows.Forms.Cursors.Default
            End If
        Catch ex As Exception
            Me.Cursor = System.Windows.Forms.Cursors.Default
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

#Region "Transcient Booking"

    ' ##ModelId=4CC1EA9F037E
    Private Sub TransientBooking()
        ' Enables btn18 only while the bTrans setting (default "0") is below the number shown in
        ' tslbl0. A setting of 5 with label 3 disables it, and a setting of 2 with label 3 enables
        ' it. An exception leaves the button as it was.
        Dim i As String
        Try
            i = g_DataFunctionsDB.GetCTF("bTrans", "0")
            If Val(F.GVal(i)) >= Val(F.GVal(Trim(tslbl0.Text))) Then
                btn18.Enabled = False
            Else
                btn18.Enabled = True
            End If
        Catch ex As Exception

        End Try
    End Sub

#End Region

End Class
