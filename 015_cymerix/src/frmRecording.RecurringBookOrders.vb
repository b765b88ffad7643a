' Posts pending recurring bookings through this form's entry fields, deletes standing orders
' chosen in grd0, and builds and fills the recurring-order grid grd1. For posting,
' R_ShowBookOrders copies each RecurForBooking row into the form controls and looks up both
' accounts in MLG001. It then settles currency and VAT and calls R_SaveDataRecurB, which reads the
' same controls and the form-level bVATFlag. After each successful save the standing order is
' reactivated, and after the loop R_DeleteForBooking and ShowData run. R_LoadTable builds grd1's
' columns when m_nSort is 0 and then calls R_ShowData1 to add one page of rows. Option Compare
' Text makes every string comparison here case-insensitive, so "div" matches "DIV" and "eur"
' equals "EUR".
Option Compare Text

Imports System.Data
Imports DevComponents.DotNetBar2
Imports System.Data.SqlClient

Imports mainLCR

Imports System.Math

Partial Public Class frmRecording


    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Fields ending in 1 describe the debit account and those ending in 2 the credit account. They
    ''' are form-level; validity, currency and VAT fields are reset at the start of each row.
    ''' </summary>
    Private bFlag As Boolean : Dim bAcctValid1, bAcctValid2 As Boolean
    ''' <summary>
    ''' bVATFlag is set for each row by R_ShowBookOrders and read by R_SaveDataRecurB, which saves
    ''' VAT entries when it is True and deletes the transaction's VAT lines when it is False.
    ''' </summary>
    Dim bAcctAllowFC1, bAcctAllowFC2 As Boolean : Dim bVATFlag As Boolean

#Region "Recurring Bookings"

    ''' <summary>
    ''' Posts every pending RecurForBooking row: fills the entry fields, resolves accounts, currency
    ''' and VAT, saves the booking and reactivates its standing order. Any exception is reported
    ''' through ShowErrors.
    ''' </summary>
    Private Sub R_ShowBookOrders()

        Dim bRecBookVAT As Boolean
        Dim bShowOK, bSaved As Boolean
        Dim xBook As Boolean
        Dim bAOK9, bUpdate0, bUpdate1, bAOK10 As Boolean
        Dim g_rsDataADOF As New DataView
        Dim g_rsDataADOF1 As New DataView
        Dim g_rsDataADO As New DataView
        Dim g_rsData, gData1 As New DataView
        Dim xBkkNr As Short
        Dim xMlgBknr As Short
        Dim xRecurNr As Short
        Dim xCount As Short
        Dim strCount As String
        Dim sAcctDebit, sAcctCredit As String
        Dim lSegmentValidated, lSegmentValidated1 As Boolean

        Dim Field As quanoNex.CreateutField

        Try


            'Do loop while orders are pending
            bAOK9 = FindADORecord(0, 1, g_rsDataADOF, "RecurForBooking", "", "", "", False)

            strCount = g_rsDataADOF.Count
            If Not g_rsDataADOF.Count = 0 Then
                For xCount = 0 To g_rsDataADOF.Count - 1
                    Dim RecurForBooking As DataRowView = g_rsDataADOF.Item(xCount)

                    ' CShort throws for booking numbers above 32767. The Catch then stops the
                    ' loop and reports the error.
                    xBkkNr = CShort(Format(CStr(RecurForBooking.Item("BookingNr").ToString), "{0}"))
                    ' The amount label is reset to 0 for each row, so a total shown for the
                    ' previous booking does not carry over.
                    lblAmounts.Text = CStr(0)
                    sAcctDebit = Format(CStr(RecurForBooking.Item("BkgDebit").ToString), "{0}")
                    sAcctCredit = Format(CStr(RecurForBooking.Item("BkgCredit").ToString), "{0}")
                    ' Debit or credit "DIV" ends this method at once without posting the row here
                    ' and without the clean-up and refresh at the end; what becomes of this row
                    ' and later ones is left to R_ShowBookOrdersDIV.
                    If sAcctDebit = "DIV" Then
                        R_ShowBookOrdersDIV()
                        Exit Sub
                    End If
                    If sAcctCredit = "DIV" Then
                        R_ShowBookOrdersDIV()
                        Exit Sub
                    End If
                    ' The stored booking is copied into the same controls a manual entry uses,
                    ' because R_SaveDataRecurB and the VAT routines read their values from these
                    ' controls.
                    txt4.Text = Format(CStr(RecurForBooking.Item("BkgAmount").ToString), "{0}")

                    ' Both date boxes get the entry date, formatted with the global date format.
                    msk1.Text = Format(RecurForBooking.Item("BkgEntryDate"), globalvars.g_sDateFormat)
                    msk0.Text = Format(RecurForBooking.Item("BkgEntryDate"), globalvars.g_sDateFormat)
                    ' Each row takes the current voucher counter CNTR10. If the counter is 120,
                    ' txt2 becomes "120", R_SaveDataRecurB then stores 121, and the next row gets
                    ' 121.
                    txt2.Text = g_DataFunctionsDB.GetCTF("CNTR10", 1)
                    txt3.Text = Format(CStr(RecurForBooking.Item("BkgText").ToString), "{0}")
                    txt0.Text = Format(CStr(RecurForBooking.Item("BkgDebit").ToString), "{0}")
                    txt1.Text = Format(CStr(RecurForBooking.Item("BkgCredit").ToString), "{0}")
                    txt9.Text = Format(CStr(RecurForBooking.Item("BkgCCDebit").ToString), "{0}")
                    txt10.Text = Format(CStr(RecurForBooking.Item("BkgCODebit").ToString), "{0}")
                    txt11.Text = Format(CStr(RecurForBooking.Item("BkgCCCredit").ToString), "{0}")
                    txt12.Text = Format(CStr(RecurForBooking.Item("BkgCOCredit").ToString), "{0}")
                    txt5.Text = Format(CStr(RecurForBooking.Item("BkgVatCode").ToString), "{0}")
                    txt7.Text = Format(CStr(RecurForBooking.Item("BkgExchRate").ToString), "{0}")
                    txt8.Text = Format(CStr(RecurForBooking.Item("BkgFCAmount").ToString), "{0}")
                    lblVAT1.Text = Format(CStr(RecurForBooking.Item("BkgVatPercent").ToString), "{0}")

                    bAcctValid1 = False : bAcctAllowFC1 = False : sAcctFCCode1 = "" : sAcctVATCode1 = ""
                    bAcctValid2 = False : bAcctAllowFC2 = False : sAcctFCCode2 = "" : sAcctVATCode2 = ""
                    If Not sAcctDebit = "" Then
                        ' The debit account is looked up by number; if it is not found,
                        ' bAcctValid1 stays False and its currency and VAT codes stay blank from
                        ' the reset above.
                        lSegmentValidated = FindADORecord(0, 1, g_rsDataADO, "MLG001", "Chanum", "::" & sAcctDebit, "", False)
                        If g_rsDataADO.Count > 0 Then
                            sAcctNum1 = g_rsDataADO(0).Item("ChaNum")
                            bAcctValid1 = True
                            ' ChaAllowFC decides whether this account may carry a foreign
                            ' currency; the currency choice below needs both sides to allow it.
                            bAcctAllowFC1 = g_rsDataADO(0).Item("ChaAllowFC")
                            sAcctFCCode1 = Trim(Format(CStr(g_rsDataADO(0).Item("ChaFCCode").ToString), "{0}"))
                            sAcctVATCode1 = Trim(Format(CStr(g_rsDataADO(0).Item("ChaVATCat").ToString), "{0}"))
                            sAcctType1 = Format(CStr(g_rsDataADO(0).Item("ChaType").ToString), "{0}")

                        End If
                    End If
                    If Not sAcctCredit = "" Then
                        ' The credit lookup reuses g_rsDataADO, replacing the debit result already
                        ' copied into the fields above.
                        lSegmentValidated1 = FindADORecord(0, 1, g_rsDataADO, "MLG001", "Chanum", "::" & sAcctCredit, "", False)
                        If g_rsDataADO.Count > 0 Then
                            sAcctNum2 = g_rsDataADO(0).Item("ChaNum")
                            bAcctValid2 = True
                            bAcctAllowFC2 = g_rsDataADO(0).Item("ChaAllowFC")
                            ' When both accounts allow foreign currency and the credit account
                            ' has no code of its own, it takes over the debit currency.
                            sAcctFCCode2 = Trim(Format(CStr(g_rsDataADO(0).Item("ChaFCCode").ToString), "{0}"))
                            If bAcctAllowFC1 And bAcctAllowFC2 And Len(sAcctFCCode2) = 0 And Len(sAcctFCCode1) > 0 Then
                                sAcctFCCode2 = sAcctFCCode1
                            End If


                            ' The credit VAT category is used only when the debit account has
                            ' none, so at most one side carries a VAT code. A debit "A" with
                            ' credit "B" leaves sAcctVATCode2 blank, and a blank debit code lets
                            ' the credit "B" through.
                            If Len(sAcctVATCode1) = 0 Then
                                sAcctVATCode2 = Format(CStr(g_rsDataADO(0).Item("ChaVATCat").ToString), "{0}")
                            Else
                                sAcctVATCode2 = ""
                            End If


                            sAcctType2 = Format(CStr(g_rsDataADO(0).Item("ChaType").ToString), "{0}")


                        End If
                    End If
                    ' Currency is settled only when both accounts allow foreign currency;
                    ' otherwise cbo1 is left as it was.
                    If bAcctAllowFC1 And bAcctAllowFC2 Then
                        If Len(sAcctFCCode1) > 0 Or Len(sAcctFCCode2) > 0 Then

                            ' And binds tighter than Or, so this reads (debit code set and credit
                            ' blank) or (codes equal). With the fill-in above, debit "EUR" and
                            ' credit blank both end as "EUR" and pick the first branch; debit
                            ' "USD" and credit "EUR" reach the Else.
                            If Len(sAcctFCCode1) > 0 And Len(sAcctFCCode2) = 0 Or sAcctFCCode1 = sAcctFCCode2 Then
                                cbo1.Text = sAcctFCCode1

                            ElseIf Len(sAcctFCCode2) > 0 And Len(sAcctFCCode1) = 0 Then
                                cbo1.Text = sAcctFCCode2

                            Else
                                ' Conflicting currencies end the loop. Later rows are not
                                ' posted, but the clean-up below still runs, so the rows saved
                                ' before are not posted again.
                                Beep()
                                MsgBox(g_Messages.ShowMessage(367), MsgBoxStyle.Exclamation, "")
                                bShowOK = False
                                Exit For
                            End If
                            ' A currency taken from the accounts locks the combo box; when neither
                            ' account names one, it stays open for a choice.
                            cbo1.Enabled = False
                        Else
                            cbo1.Enabled = True
                        End If
                        bShowOK = True
                    End If
                    bRecBookVAT = False
                    ' The template is found in two steps: RecurBookStanding whose Nr is the
                    ' booking number gives RecurNr, and RecurBooking with that Nr gives
                    ' RecBookVAT.
                    bAOK10 = FindADORecord(0, 1, g_rsData, "RecurBookStanding", "Nr", xBkkNr, "", False)
                    If g_rsData.Count > 0 Then
                        xRecurNr = g_rsData(0)("RecurNr")
                        xBook = FindADORecord(0, 1, gData1, "RecurBooking", "Nr", xRecurNr, "", False)
                        If gData1.Count > 0 Then
                            bRecBookVAT = gData1(0)("RecBookVAT")
                        End If
                    End If
                    ' bRecBookVAT comes from the RecurBooking template of the standing order; True
                    ' suppresses VAT entries. It is reset per row, so a missing template leaves
                    ' VAT entries enabled.
                    If bRecBookVAT = True Then
                        bVATFlag = False
                    Else
                        ' VAT entries are needed when either account has a VAT category; because
                        ' of the rule above, at most one of these two codes can be filled.
                        If Len(sAcctVATCode1) > 0 Or Len(sAcctVATCode2) > 0 Then
                            bVATFlag = True
                        Else
                            bVATFlag = False
                        End If
                    End If
                    If bVATFlag = True Then
                        ' EnableVATFields switches the VAT controls on or off to match bVATFlag
                        ' before the save reads them.
                        EnableVATFields(True)
                        If Len(sAcctVATCode1) > 0 Then
                            GetVATAmount(1)
                        Else
                            GetVATAmount(1)
                        End If
                    Else
                        EnableVATFields(False)
                    End If
                    ' A failed save leaves the standing order untouched, and the loop carries on
                    ' with the next row.
                    bSaved = R_SaveDataRecurB()
                    If bSaved = True Then
                        bUpdate0 = FindADORecord(0, 1, g_rsDataADOF1, "RecurBookStanding", "Nr", xBkkNr, "", False)

                        ' The update sets BkgInactive to not inactive. Database type 1 takes the
                        ' numeric 0 and the other type a Boolean False, matching the True and <> 0
                        ' tests in R_DelData.
                        Field = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                        bUpdate1 = False
                        If g_nDatabaseType = 1 Then
                            Field.SetSQLFields("BkgInactive", 0, 3)
                        Else
                            Field.SetSQLFields("BkgInactive", False, 3)
                        End If

                        arrField = Field.GetSQLFields()

                        ' Erase followed by ReDim Preserve at index 0 leaves exactly one WHERE
                        ' clause, Nr = booking number. For booking 17 the value is " = 17".
                        Erase arrWhere
                        xMlgBknr = 0
                        ReDim Preserve arrWhere(xMlgBknr)
                        arrWhere(xMlgBknr).Name = "Nr"
                        arrWhere(xMlgBknr).Value = " = " & xBkkNr

                        BLLDF.UpdateData(1, arrField, "RecurBookStanding", arrWhere)

                    End If
                    RecurForBooking = Nothing
                Next
            End If
            ' Reached after the last row or a currency conflict; the DIV hand-over skips it.
            R_DeleteForBooking()
            ' ShowData reloads the form's display after the pending rows have been removed.
            ShowData()
        Catch ex As Exception
            ' Err.Number and Err.Description are filled from the caught exception and passed to
            ' the shared error dialog.
            Dim ErrorHandlerLocal As New ErrorStruct
            ErrorHandlerLocal.nErrorCode = Err.Number
            ErrorHandlerLocal.sErrorMess = Err.Description
            ShowErrors(ErrorHandlerLocal)
        End Try

    End Sub

    ''' <summary>
    ''' Returns True only when every step finishes; a failed mother booking, a failed VAT save or an
    ''' exception leaves the default False.
    ''' </summary>
    Function R_SaveDataRecurB() As Boolean
        Dim ErrorHandlerLocal As New ErrorStruct
        Dim xTNr As Integer
        Dim xValue As String
        Dim sValue As String = String.Empty
        Dim g_rsDataADOF As New DataView
        Dim Field As quanoNex.CreateutField
        Dim avReturn As Boolean
        Try
            ' The new transaction number is stored in both lTNr and nTranNrNext before
            ' SaveMotherBookings runs, and the VAT delete below filters on lTNr.
            lTNr = GetTransactionNr()
            nTranNrNext = lTNr
            'add motherbookings for new batch
            If Not SaveMotherBookings() Then
                MsgBox(g_Messages.ShowMessage(442), MsgBoxStyle.Exclamation, "")  'DATA SAVE FAILED - 442
                GoTo FunExit
            End If

            'get voucher
            avReturn = FindADORecord(0, 1, g_rsDataADOF, "MLCTF", "Code", "CNTR10", "", False)

            Field = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

            If g_rsDataADOF.Count > 0 Then
                ' The counter moves on only when txt2 still equals the stored CNTR10 text, so a
                ' voucher typed by hand does not advance it. Stored "120" with txt2 "120" saves
                ' 121; txt2 "500" leaves it at 120.
                If Format(txt2.Text.ToString, "{0}") = Format(g_rsDataADOF(0).Item("Text").ToString, "{0}") Then
                    Call g_DataFunctionsDB.SaveCTF("CNTR10", F.GVal(g_rsDataADOF(0).Item("Text")) + 1)
                End If


            End If


            sValue = Trim(txt2.Text)
            ' A zero transaction number from the label's tag is raised to 1.
            xTNr = F.GVal(CDbl(lblTNr.Tag))
            If xTNr = 0 Then
                xTNr = 1
            End If

            If bVATFlag = True Then

                ' SaveVATEntries receives the trimmed voucher text; a failure shows message 442
                ' and returns False.
                If Not SaveVATEntries(sValue) Then
                    MsgBox(g_Messages.ShowMessage(442), MsgBoxStyle.Exclamation, "")  ''DATA SAVE FAILED - 442
                    GoTo FunExit
                End If
            Else
                ' Without VAT, VAT lines of this transaction and voucher with sequence 3 are
                ' removed from MLG005T. Val turns "120" into 120, and text with no leading digits
                ' into 0. The dbo. prefix is added only for database type 1.
                xValue = "DELETE  From " & IIf(g_nDatabaseType = 1, "dbo.", "") & "MLG005T WHERE ((BkgTranNr=" & lTNr & ") AND (Bkgvoucher=" & Val(sValue) & ") AND (Bkgvouchseq=3));"
                BLLDF.DeleteTable(1, xValue)

            End If
            R_SaveDataRecurB = True
        Catch ex As Exception
            ErrorHandlerLocal.nErrorCode = Err.Number
            ErrorHandlerLocal.sErrorMess = Err.Description
            Dim ShowError As Short
            ' Whether or not the user answers OK, the result stays False: OK falls through to
            ' FunExit and any other answer shows message 442 first.
            ShowError = ShowErrors(ErrorHandlerLocal)
            If ShowError = vbOK Then
                'DO NOTHING
            Else
                MsgBox(g_Messages.ShowMessage(442), MsgBoxStyle.Exclamation, "")  ''DATA SAVE FAILED - 442
                Exit Function
            End If
        End Try
FunExit:


    End Function

    ''' <summary>
    ''' Deletes the selected standing orders in grd0 and their pending bookings, then updates the
    ''' grid, either by a full reload or by removing one row.
    ''' </summary>
    Private Sub R_DelData()
        Dim intX As Short
        Dim ErrorHandlerLocal As New ErrorStruct
        Dim MyRow As DataGridViewRow
        Dim sSQL As String
        Dim answer As String
        Dim strNr As String

        Dim g_rsDataADO As New DataView
        Dim bRemoved As Boolean

        Try
            If grd0.SelectedRows.Count > 0 Then
                ' intX keeps the index of the last row visited, and the single-row handling after
                ' the loop relies on it.
                For Each MyRow In grd0.SelectedRows
                    intX = MyRow.Index
                    ' A row whose first cell shows message nBase3+98 is not deleted from the
                    ' database; instead the grid's last row is removed.
                    If Not grd0.Item(0, intX).Value.ToString = g_Messages.ShowMessage(globalvars.nBase3 + 98) Then
                        If intX >= 0 Then

                            ' Column 5 holds the order number; F.GVal turns the cell text into the
                            ' number used in both DELETE statements.
                            strNr = F.GVal(grd0.Item(5, intX).Value.ToString)
                            answer = strNr
                            ' The deletes run only when IsItOkayToEnter accepts this number under
                            ' the RECBOOKING key; ExitOpenForms is then called with the same key.
                            If g_DataEx.IsItOkayToEnter("RECBOOKING", answer, bMango) Then
                                ' Database type 0 uses the "DELETE table.* FROM" form with a True
                                ' literal, and the other type plain DELETE FROM with <> 0. In
                                ' both, only an inactive standing order is removed.
                                If g_nDatabaseType = 0 Then
                                    sSQL = "DELETE RecurBookStanding.* FROM RecurBookStanding "
                                    sSQL = sSQL & "WHERE ((RecurBookStanding.Nr) = " & strNr & ")"
                                    sSQL = sSQL & " AND ((RecurBookStanding.BkgInactive = True)) "
                                Else
                                    sSQL = "DELETE FROM RecurBookStanding "
                                    sSQL = sSQL & "WHERE ((RecurBookStanding.Nr) = " & strNr & ")"
                                    sSQL = sSQL & " AND ((RecurBookStanding.BkgInactive <> 0)) "
                                End If
                                BLLDF.ExecuteSQL(1, sSQL)

                                If g_nDatabaseType = 0 Then
                                    ' Pending RecurForBooking rows for the number are deleted
                                    ' whether or not the standing order itself was removed.
                                    sSQL = "DELETE RecurForBooking.* FROM RecurForBooking "
                                    sSQL = sSQL & "WHERE ((RecurForBooking.BookingNr) = " & strNr & ")"
                                Else
                                    sSQL = "DELETE FROM RecurForBooking "
                                    sSQL = sSQL & "WHERE ((RecurForBooking.BookingNr) = " & strNr & ")"
                                End If
                                BLLDF.ExecuteSQL(1, sSQL)

                                bFlag = g_DataEx.ExitOpenForms("RECBOOKING", answer, "")
                                FindADORecord(0, 1, g_rsDataADO, "RecurBookStanding", "Nr", strNr, "", False)
                                ' bRemoved is True only when the standing order is no longer
                                ' found, which happens when it was inactive. An active order
                                ' remains, and the single-row path below keeps its grid row.
                                bRemoved = (g_rsDataADO.Count = 0)
                            End If
                        End If
                    Else
                        grd0.Rows.RemoveAt(grd0.Rows.Count - 1)
                    End If
                Next
            End If
            ' With more than one row selected the grid is rebuilt through ShowData with m_index
            ' set to 2, and cmd8 is disabled when no rows remain.
            If grd0.SelectedRows.Count > 1 Then
                m_index = 2
                ShowData()
                If grd0.RowCount = 0 Then
                    cmd8.Enabled = False
                End If
                R_CheckBOOKbutton()
            ElseIf grd0.SelectedRows.Count = 1 Then
                ' With one row selected, the selection moves to the next row, or to the previous
                ' one at the end, before intX is removed locally once its order is gone from the
                ' database, so no reload is needed.
                If grd0.RowCount - 1 >= intX + 1 Then

                    grd0.Rows(grd0.CurrentRow.Index + 1).Selected = True
                    grd0.SelectedCells(1).Selected = True

                Else
                    If grd0.RowCount - 1 <= intX + 1 Then
                        If Not grd0.CurrentRow.Index = 0 Then
                            grd0.Rows(grd0.CurrentRow.Index - 1).Selected = True
                            grd0.SelectedCells(1).Selected = True
                        End If
                    End If
                End If
                ' Removing the row only when bRemoved is set keeps the grid in step with the
                ' database.
                If grd0.RowCount > 0 AndAlso bRemoved Then
                    grd0.Rows.RemoveAt(intX)
                    If grd0.RowCount = 0 Then cmd8.Enabled = False
                Else
                End If
            End If

            Exit Sub

        Catch ex As Exception
            ErrorHandlerLocal.nErrorCode = Err.Number
            ErrorHandlerLocal.sErrorMess = Err.Description
            Dim ShowError As Short
            ShowError = ShowErrors(ErrorHandlerLocal)
            If ShowError = vbOK Then
                'DO NOTHING
            Else
                Dim sText As String
                sText = g_Messages.ShowMessage(342)
                MsgBox(sText, MsgBoxStyle.Information)
                Exit Sub
            End If
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds grd1's columns from the RecurGrid layout when m_nSort is 0, otherwise only clears
    ''' its rows, and then fills it through R_ShowData1.
    ''' </summary>
    Private Sub R_LoadTable()

        Dim lCol As Short
        Dim strTitle As String = String.Empty
        Dim grdCol As DataGridViewTextBoxColumn = Nothing
        Dim grdChkCol As New DataGridViewCheckBoxColumn

        Try
            Me.Cursor = Cursors.WaitCursor

            If m_nSort = 0 Then
                If grd1.Columns.Count > 0 Then
                    grd1.Columns.Clear()
                End If

                If grd1.Rows.Count > 0 Then
                    grd1.Rows.Clear()
                End If




                ' LoadGridNamesTables fills arrGrdCol, whose entries give each column's name, data
                ' field, format, alignment and width.
                Call LoadGridNamesTables("RecurGrid")


                For lCol = 0 To UBound(arrGrdCol)
                    ' Column 4 is built as a check box column and every other column as a
                    ' read-only text column.
                    If Not lCol = 4 Then
                        grdCol = New DataGridViewTextBoxColumn
                        With grdCol
                            ' Header text comes from the form's language file under the key
                            ' grd1_colN, falling back to the layout's ColumnName when the entry is
                            ' empty.
                            strTitle = profile.ReadProfileString(Me.Name, "grd1_col" & CStr(lCol), globalVarsGL.g_sGLFrmLngFile)
                            If strTitle = "" Then strTitle = arrGrdCol(lCol).ColumnName


                            .Name = arrGrdCol(lCol).ColumnDatafield
                            .HeaderText = strTitle
                            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                            .DefaultCellStyle.Format = arrGrdCol(lCol).ColumnFormat
                            .DefaultCellStyle.Alignment = arrGrdCol(lCol).ColumnAlignment
                            ' Mono refuses a width under MinimumWidth (the hidden Nr column has 0).
                            .Width = Math.Max(arrGrdCol(lCol).ColumnWidth, .MinimumWidth)
                            .ReadOnly = True

                            Select Case lCol
                                Case 0
                                    ' Column 0 is kept but hidden, so its value stays readable
                                    ' from code.
                                    .Visible = False

                            End Select
                        End With

                        grd1.Columns.Add(grdCol)

                    Else
                        grdChkCol = New DataGridViewCheckBoxColumn
                        With grdChkCol
                            strTitle = profile.ReadProfileString(Me.Name, "grd1_col" & CStr(lCol), globalVarsGL.g_sGLFrmLngFile)
                            If strTitle = "" Then strTitle = arrGrdCol(lCol).ColumnName


                            .Name = arrGrdCol(lCol).ColumnDatafield
                            .HeaderText = strTitle
                            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                            .DefaultCellStyle.Format = arrGrdCol(lCol).ColumnFormat
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                            ' Unlike the text columns, the check box column takes its layout width
                            ' without the MinimumWidth floor.
                            .Width = arrGrdCol(lCol).ColumnWidth
                        End With

                        Select Case lCol
                            Case 4
                                grd1.Columns.Add(grdChkCol)
                        End Select
                    End If
                Next
            Else
                ' With m_nSort other than 0 the existing columns are kept and only the rows are
                ' cleared before refilling.
                If grd1.Rows.Count > 0 Then
                    grd1.Rows.Clear()
                End If
            End If

            R_ShowData1()

        Catch ex As Exception
            Dim ErrorHandlerLocal As New ErrorStruct
            ErrorHandlerLocal.nErrorCode = Err.Number
            ErrorHandlerLocal.sErrorMess = Err.Description
            ShowErrors(ErrorHandlerLocal)
        Finally
            ' Resetting m_nSort in Finally means the next call rebuilds the columns unless a
            ' caller sets it again, even after an error.
            m_nSort = 0
            Me.Cursor = Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' Loads the rows from R_CreateSQL into grd1 one page at a time and adds a link row when more
    ''' rows exist than one page holds.
    ''' </summary>
    Private Sub R_ShowData1()
        Dim lRet As Integer
        Dim nPtr As Short
        Dim strValue As String = String.Empty
        lRet = 0 : nPtr = 0
        Dim rsAgedBal As New DataView

        Try
            Dim record As SortedList = New SortedList
            Dim cs As DataGridViewCellStyle = New DataGridViewCellStyle

            ' This underlined blue style marks the extra row added below the page.
            cs.Font = New Font(grd1.Font, FontStyle.Underline)
            cs.ForeColor = Color.Blue

            strValue = R_CreateSQL()
            rsAgedBal = BLLDF.ExecuteDataTable(1, strValue).DefaultView

            If Not rsAgedBal.Count = 0 Then

                nStart = 0

                ' The row count is the smaller of the result count and the page size, where the
                ' page is nRowCountGrid when it exceeds g_PageCounterGL and g_PageCounterGL
                ' otherwise. With a page counter of 50, nRowCountGrid 0 and 120 rows, nEnd is 50;
                ' with nRowCountGrid 100 it is 100.
                If nRowCountGrid > globalvars.g_PageCounterGL Then
                    If rsAgedBal.Count > nRowCountGrid Then
                        nEnd = nRowCountGrid
                    Else
                        nEnd = rsAgedBal.Count
                    End If
                Else
                    If rsAgedBal.Count > globalvars.g_PageCounterGL Then
                        nEnd = globalvars.g_PageCounterGL
                    Else
                        nEnd = rsAgedBal.Count
                    End If
                End If


                For nPtr = nStart To nEnd - 1
                    ' R_ShowRecordRecur adds the row at position nPtr of the result to the grid.
                    R_ShowRecordRecur(rsAgedBal, nPtr)
                Next

                ' The link row is added whenever the result holds more rows than g_PageCounterGL,
                ' even when a larger nRowCountGrid already shows them all. Its second cell holds
                ' message nBase3+98.
                If rsAgedBal.Count > globalvars.g_PageCounterGL Then
                    Dim strArr() As String = {"", g_Messages.ShowMessage(globalvars.nBase3 + 98), "", ""}
                    lRet = grd1.Rows.Add(strArr)
                    grd1.Rows(lRet).DefaultCellStyle = cs

                End If
                ' nCountGrid takes the grid's full row count, which includes the link row when one
                ' was added.
                nCountGrid = grd1.RowCount
            End If
        Catch ex As Exception
            Dim ErrorHandlerLocal As New ErrorStruct
            ErrorHandlerLocal.nErrorCode = Err.Number
            ErrorHandlerLocal.sErrorMess = Err.Description
            ShowErrors(ErrorHandlerLocal)
        End Try

    End Sub
#End Region

End Class
