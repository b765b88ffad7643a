' Saves one accounting entry from the recording form into the MLG005T bookings table and then
' shows the saved row again. SaveData1 drives the flow. In Edit mode it hands the main lines to
' SaveBookings2 or SaveBookings. In Add mode it draws a new transaction number, saves the mother
' bookings and may advance the CNTR10 voucher counter. It then either writes the VAT row (sequence
' 2) through ReadAccountBoth and SaveVATEntries, or deletes the sequence-3 row; after that it
' reloads the shown row into dvShowUpdate for UpdateGrid. The steps share form state (lTNr,
' lblMode, the entry controls, g_nDatabaseType), so lTNr must hold the transaction before the VAT,
' delete and reload steps run. SQLUpdate separately rewrites the header fields of a whole
' transaction.
Option Compare Text

Imports System.Drawing.Printing
Imports quanoNex
Imports combit.ListLabel17
Imports System.Data.OleDb
Imports System.Math

Partial Public Class frmRecording
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a single UPDATE that sets entry date, voucher number, voucher group and voucher date
    ''' on every MLG005T row of the transaction shown in lblTNr. It returns True when Err is clear
    ''' after execution. If anything throws, the empty Catch lets the function end with its default
    ''' False.
    ''' </summary>
    Private Function SQLUpdate() As Boolean

        Dim e As Exception
        Dim bError As Boolean
        Dim sSQL As String
        Dim sMessage As String
        Dim nTranNr As Integer

        Try
            ' The transaction number is the only filter in the WHERE clause, so all booking lines
            ' of that transaction receive the same header values.
            nTranNr = F.GVal(lblTNr.Text)

            Select Case g_nDatabaseType
                Case 1
                    ' CDate parses the mask text with the current culture, and the result is
                    ' written as MM/dd/yyyy. The escaped slash stays a literal "/" even where the
                    ' culture separator differs. 4 March 2024 becomes '03/04/2024', which CONVERT
                    ' style 101 reads back as month/day/year.
                    sSQL = "UPDATE dbo.MLG005T SET Bkgentrydate =CONVERT(DATETIME,'" & Format(CDate(Format(msk0.Text.ToString, "{0}")), "MM\/dd\/yyyy") & "',101), "
                    ' A non-numeric voucher makes CInt throw, so no SQL runs and the function
                    ' returns False.
                    sSQL = sSQL & "Bkgvoucher = " & CInt(Format(txt2.Text.ToString, "{0}")) & ", "
                    ' An empty group is stored as a single space, not as an empty string.
                    If F.Length(Format(cbo0.Text.ToString, "{0}")) > 0 Then
                        ' Single quotes are doubled so the text stays inside its literal; a group
                        ' A'B is written as 'A''B'.
                        sSQL = sSQL & "Bkgvouchergr = '" & Replace(Format(cbo0.Text.ToString, "{0}"), "'", "''") & "', "
                    Else
                        sSQL = sSQL & "Bkgvouchergr = ' ', "
                    End If
                    ' The voucher date comes from msk1 only while that field is visible; otherwise
                    ' the voucher date equals the entry date.
                    If msk1.Visible = True Then
                        sSQL = sSQL & "Bkgvoudate=CONVERT(DATETIME,'" & Format(CDate(Format(msk1.Text.ToString, "{0}")), "MM\/dd\/yyyy") & "',101) "
                    Else
                        sSQL = sSQL & "Bkgvoudate =CONVERT(DATETIME,'" & Format(CDate(Format(msk0.Text.ToString, "{0}")), "MM\/dd\/yyyy") & "',101) "
                    End If
                    sSQL = sSQL & "WHERE ((BkgTranNr= " & nTranNr & "));"
                Case Else
                    ' Any other database type gets #-delimited date literals and table-qualified
                    ' column names, with the same MM/dd/yyyy order.
                    sSQL = "UPDATE MLG005T SET MLG005T.Bkgentrydate = #" & Format(CDate(Format(msk0.Text.ToString, "{0}")), "MM\/dd\/yyyy") & "#, "
                    sSQL = sSQL & "MLG005T.Bkgvoucher = " & CInt(Format(txt2.Text.ToString, "{0}")) & ", "
                    If F.Length(Format(cbo0.Text.ToString, "{0}")) > 0 Then
                        sSQL = sSQL & "MLG005T.Bkgvouchergr = '" & Replace(Format(cbo0.Text.ToString, "{0}"), "'", "''") & "', "
                    Else
                        sSQL = sSQL & "MLG005T.Bkgvouchergr = ' ', "
                    End If
                    If msk1.Visible = True Then
                        sSQL = sSQL & "MLG005T.Bkgvoudate = #" & Format(CDate(Format(msk1.Text.ToString, "{0}")), "MM\/dd\/yyyy") & "# "
                    Else
                        sSQL = sSQL & "MLG005T.Bkgvoudate = #" & Format(CDate(Format(msk0.Text.ToString, "{0}")), "MM\/dd\/yyyy") & "# "
                    End If
                    sSQL = sSQL & "WHERE ((MLG005T.BkgTranNr= " & nTranNr & "));"
            End Select

            bError = False

            BLLDF.ExecuteSQL(1, sSQL)

            ' The report appears only when the call leaves Err set without throwing. It shows the
            ' hex error number, the description and the full SQL text.
            If Err.Number <> 0 Then
                sMessage = Hex(Err)
                sMessage = sMessage & " - " & Err.Description
                sMessage = sMessage & vbNewLine & sSQL

                MsgBox(sMessage)

                bError = True

            End If

            Return Not bError

        Catch e
        End Try

    End Function

    ''' <summary>
    ''' Returns True only on reaching the end. Every Exit Function path and the Catch leave it
    ''' False; the Edit-mode failures show no message here.
    ''' </summary>
    Private Function SaveData1() As Boolean

        Dim dvAcct As New DataView
        Dim nVoucher As Integer
        Dim nVoucherSave As String
        Dim sCurSeparator As String
        Dim sSQL As String
        Dim sWhere As String
        Dim nVouchSeq As Integer
        Dim nVouchSeqNext As Integer
        Dim bFound As Boolean
        Dim e As Exception
        Dim e1 As Exception

        Try
            nVoucherSave = Trim(Me.Controls.Item("lblVoucher").Text)
            If lblMode.Text = "Edit" Then
                If g_nDatabaseType = 0 Then
                    If Not (SaveBookings2()) Then
                        Exit Function
                    End If
                Else
                    If Not (SaveBookings()) Then
                        Exit Function
                    End If
                End If

            Else
                ' The new transaction number goes to lTNr, which the VAT save, the delete, the
                ' CreateSQL scan and the reload below all use.
                lTNr = GetTransactionNr()
                nTranNrNext = lTNr
                If Not (SaveMotherBookings()) Then
                    'Actions to be done if transaction is valid but saving fails
                    MsgBox(g_Messages.ShowMessage(442), MsgBoxStyle.Exclamation, "")
                    Exit Function
                Else
                    ' Reads the CNTR10 row of MLCTF. If the typed voucher equals its Text, the
                    ' counter is saved as Text+1. Example: stored "17" with txt2 "17" saves 18;
                    ' txt2 "20" leaves it unchanged.
                    bFound = FindADORecord(0, 1, dvAcct, "MLCTF", "Code", "CNTR10", "", False)
                    sCurSeparator = "CNTR10"
                    If dvAcct.Count > 0 Then
                        If Format(txt2.Text.ToString, "{0}") = Format(dvAcct(0).Item("Text").ToString, "{0}") Then nVoucher = g_DataFunctionsDB.SaveCTF("CNTR10", F.GVal(dvAcct(0).Item("Text")) + 1)

                    End If

                End If

            End If
            ' From here sCurSeparator holds the trimmed voucher number used for the delete, the
            ' reload and the VAT row.
            sCurSeparator = Trim(txt2.Text)


            ' lblTNr.Tag supplies the voucher sequence of the row to redisplay; a zero result
            ' falls back to sequence 1.
            nVouchSeqNext = F.GVal(CDbl(lblTNr.Tag))
            If nVouchSeqNext = 0 Then nVouchSeqNext = 1

            ' bShowVATCode is True only while ReadAccountBoth runs. A failed VAT save shows
            ' message 442 and leaves the form uncleared.
            If bVATFlag Then
                bShowVATCode = True
                ReadAccountBoth()
                bShowVATCode = False

                If Not (SaveVATEntries(sCurSeparator)) Then
                    'Actions to be done if transaction is valid but saving fails
                    MsgBox(g_Messages.ShowMessage(442), MsgBoxStyle.Exclamation, "")
                    Exit Function
                End If
            Else

                ' Without VAT, any sequence-3 row of this transaction and voucher is removed. The
                ' "DELETE *" form is used only for database type 0.
                nVouchSeq = 3

                If g_nDatabaseType = 0 Then
                    sSQL = "DELETE * FROM MLG005T WHERE "
                Else
                    sSQL = "DELETE FROM MLG005T WHERE "
                End If

                sSQL = sSQL & "((BkgTranNr = " & lTNr & "))"
                ' CInt throws on a non-numeric voucher, which ends in the outer Catch with message
                ' 442.
                sSQL = sSQL & "AND ((Bkgvoucher = " & CInt(sCurSeparator) & "))"
                sSQL = sSQL & "AND ((Bkgvouchseq = " & CInt(nVouchSeq) & "))"

                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' The criteria string pairs with the semicolon list of field names in sSQL, one entry
            ' per field. Transaction 500, voucher 12 and sequence 1 give "1;500;1;12;1;1".
            sWhere = "1;" & lTNr & ";1;" & sCurSeparator & ";1;" & nVouchSeqNext
            sSQL = "BkgTranNr;Bkgvoucher;Bkgvouchseq"

            bFlag = FindADORecord(0, 1, dvShowUpdate, m_sTable, sSQL, sWhere, "", False)


            ' With txtS10 empty, all rows of the transaction are scanned. sCCView and sCOView stay
            ' empty if no row has a value and take the first non-empty value found. They become
            ' "DIV" as soon as another non-empty value appears, even an equal one: "", "A", "A"
            ' ends as "DIV".
            If txtS10.Text = "" Then
                ' Show if only one account !!!!!!!!!!
                sCOView = ""
                sCCView = ""
                Dim dv3 = New DataView()
                sSQL = CreateSQL(lTNr)
                dv3 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                For i As Integer = 0 To dv3.Count - 1
                    ' An exception in one row is caught here, so the remaining rows are still
                    ' scanned.
                    Try
                        If dv3(i)("BkgCC").ToString.Length > 0 Then
                            If sCCView.Length > 0 Then
                                sCCView = "DIV"
                            Else
                                sCCView = dv3(i)("BkgCC").ToString
                            End If
                        End If
                        If dv3(i)("BkgCO").ToString.Length > 0 Then
                            If sCOView.Length > 0 Then
                                sCOView = "DIV"
                            Else
                                sCOView = dv3(i)("BkgCO").ToString
                            End If
                        End If
                    Catch e1

                    End Try
                Next
            End If
            ' The grid is refreshed only when the reload found the row. Mode 3 is passed for VAT
            ' entries and 1 otherwise, and ShowRecord receives it.
            If dvShowUpdate.Count > 0 Then

                If bVATFlag Then
                    UpdateGrid(3)
                Else

                    UpdateGrid(1)
                End If

            End If

            bInitGrid = False

            ClearEntryForm()
            SaveData1 = True

        Catch e
            MsgBox(g_Messages.ShowMessage(442), MsgBoxStyle.Exclamation, "")
        End Try

    End Function

    ''' <summary>
    ''' bUpdate comes from lblMode. m_index picks the display: 0 uses ShowRecord, or
    ''' ShowRecordLedger when txtS10 has text (last argument True in edit); 1 does nothing; 2 uses
    ''' R_ShowRecordRecur. A grid with at least two rows then selects the last row after an add, or
    ''' row nRowR after an edit.
    ''' </summary>
    Private Sub UpdateGrid(ByVal nWhatMode As Short)

        Dim e As Exception

        Try
            ' Option Compare Text makes this and every other lblMode string comparison
            ' case-insensitive.
            If lblMode.Text = "Add" Then
                bUpdate = False
            Else
                bUpdate = True
            End If

            If m_index = 0 Then
                If txtS10.Text = "" Then
                    ShowRecord(dvShowUpdate, 0, 0, nWhatMode, -1, 0, 0)
                Else
                    If lblMode.Text = "Add" Then
                        ShowRecordLedger(dvShowUpdate, 0, True, False)
                    Else
                        ShowRecordLedger(dvShowUpdate, 0, True, True)
                    End If

                End If
            ElseIf m_index = 1 Then
            ElseIf m_index = 2 Then
                R_ShowRecordRecur(dvShowUpdate, 0)
            End If

            If bUpdate = False Then

                If grd1.Rows.Count >= 2 Then
                    grd1.Rows(grd1.Rows.Count - 1).Selected = True
                    ' SelectedCells(1) needs at least two selected cells; otherwise the exception
                    ' is caught and the display stays as it is.
                    grd1.SelectedCells(1).Selected = True
                End If
            Else
                If grd1.Rows.Count >= 2 Then
                    grd1.Rows(nRowR).Selected = True
                    grd1.SelectedCells(1).Selected = True
                End If
            End If
        Catch e
        End Try

    End Sub
    ''' <summary>
    ''' Collects the VAT row's column values in a CreateutField. In Add mode they are inserted as a
    ''' new row with sequence 2. In Edit mode the key fields are set only when no sequence-2 row
    ''' exists, and the values are always written through UpdateDataWithValidation, filtered on
    ''' transaction, voucher and sequence 2.
    ''' </summary>
    Private Function SaveVATEntries(ByVal sVoucher As String) As Boolean

        Dim dv As New DataView
        Dim sSQL As String
        Dim sWhere As String = vbNullString
        Dim cUFD1 As CreateutField

        Dim nVouchSeq As Integer
        Dim e As Exception
        Dim sVATCode As String
        Dim nAmount As Double


        Try
            cUFD1 = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

            ' The Tag of lblAmounts gives the posted amount, while its Text is stored below as
            ' BkgVATBase.
            nAmount = g_DataFunctions.GetValue(lblAmounts.Tag, False)
            sVATCode = lblVAT0.Tag ' Code of Tax Account

            ' ---------- now update all neccessary values
            If lblMode.Text = "Add" Then
                cUFD1.SetSQLFields("BkgTranNr", lTNr, 0)
                cUFD1.SetSQLFields("Bkgvouchseq", 2, 0)
                ' With bExchange, the origin comes from nBkgOriginChange; if setting it throws,
                ' origin 2 is used as in the normal case.
                If bExchange Then
                    Try
                        cUFD1.SetSQLFields("BkgOrigin", nBkgOriginChange, 0)
                    Catch e
                        cUFD1.SetSQLFields("BkgOrigin", 2, 0)
                    End Try
                Else
                    cUFD1.SetSQLFields("BkgOrigin", 2, 0)
                End If
            Else
                ' Determine wether it's a new, what about seq#
                nVouchSeq = 2
                sWhere = "1;" & lTNr & ";1;" & sVoucher & ";1;" & nVouchSeq
                sSQL = "BkgTranNr;Bkgvoucher;Bkgvouchseq"

                bFlag = FindADORecord(0, 1, dv, "MLG005T", sSQL, sWhere, "", False)
                If dv.Count > 0 Then
                Else
                    cUFD1.SetSQLFields("BkgTranNr", lTNr, 0)
                    cUFD1.SetSQLFields("Bkgvouchseq", 2, 0)

                    cUFD1.SetSQLFields("BkgOrigin", 2, 0)
                End If
            End If

            cUFD1.SetSQLFields("Bkgvouchergr", Trim(Format(cbo0.Text.ToString, "{0}")), 1)
            cUFD1.SetSQLFields("Bkgvoucher", Trim(Format(txt2.Text.ToString, "{0}")), 0)
            cUFD1.SetSQLFields("Bkgentrydate", CDate(Format(msk0.Text.ToString, "{0}")), 2)
            ' When msk1 is visible but holds no valid date, Bkgvoudate is not set at all.
            If msk1.Visible Then
                If IsDate(msk1.Text) Then
                    cUFD1.SetSQLFields("Bkgvoudate", CDate(Format(msk1.Text.ToString, "{0}")), 2)
                End If
            Else
                cUFD1.SetSQLFields("Bkgvoudate", CDate(Format(msk0.Text.ToString, "{0}")), 2)
            End If

            cUFD1.SetSQLFields("Bkgtext", Trim(Format(txt3.Text.ToString, "{0}")), 1)

            cUFD1.SetSQLFields("BkgVATBase", g_DataFunctions.GetValue(lblAmounts.Text, False), 0)

            cUFD1.SetSQLFields("Bkgvouseqvat", "NULL", 0)


            ' The VAT account sVATCode takes the amount on the debit side against sAcctNum1 when
            ' sAcctVATCode1 has a length, and on the credit side against sAcctNum2 otherwise. With
            ' an amount of 19 and sAcctVATCode1 set, the result is Debit 19, Credit 0.
            If lblMode.Text = "Add" Then

                If F.Length(sAcctVATCode1) Then
                    cUFD1.SetSQLFields("Bkgacctnum", sVATCode, 1)
                    cUFD1.SetSQLFields("BkgacctnumOpp", sAcctNum1, 1)


                    cUFD1.SetSQLFields("BkgAmountDebit", nAmount, 0)
                    cUFD1.SetSQLFields("BkgAmountCredit", 0, 0)

                Else
                    cUFD1.SetSQLFields("Bkgacctnum", sVATCode, 1)
                    cUFD1.SetSQLFields("BkgacctnumOpp", sAcctNum2, 1)

                    cUFD1.SetSQLFields("BkgAmountDebit", 0, 0)
                    cUFD1.SetSQLFields("BkgAmountCredit", nAmount, 0)

                End If
            Else
                If F.Length(sAcctVATCode1) Then
                    cUFD1.SetSQLFields("Bkgacctnum", sVATCode, 1)
                    cUFD1.SetSQLFields("BkgacctnumOpp", sAcctNum1, 1)


                    cUFD1.SetSQLFields("BkgAmountDebit", nAmount, 0)
                    cUFD1.SetSQLFields("BkgAmountCredit", 0, 0)

                Else
                    ' Both inner branches set identical fields, so in edit mode only sAcctVATCode1
                    ' decides the side.
                    If F.Length(sAcctVATCode1) = 0 And F.Length(sAcctVATCode2) = 0 Then
                        cUFD1.SetSQLFields("Bkgacctnum", sVATCode, 1)
                        cUFD1.SetSQLFields("BkgacctnumOpp", sAcctNum2, 1)

                        cUFD1.SetSQLFields("BkgAmountDebit", 0, 0)
                        cUFD1.SetSQLFields("BkgAmountCredit", nAmount, 0)

                    Else
                        cUFD1.SetSQLFields("Bkgacctnum", sVATCode, 1)
                        cUFD1.SetSQLFields("BkgacctnumOpp", sAcctNum2, 1)

                        cUFD1.SetSQLFields("BkgAmountDebit", 0, 0)
                        cUFD1.SetSQLFields("BkgAmountCredit", nAmount, 0)

                    End If


                End If

            End If

            ' The foreign currency code and rate come from cbo1 and txt7 only while bFCFlag is
            ' set; otherwise the code is empty and the rate is Nothing.
            If globalVarsGL.bFCFlag Then
                cUFD1.SetSQLFields("BkgFCCode", Trim(Format(cbo1.Text.ToString, "{0}")), 1)
                cUFD1.SetSQLFields("BkgExchRate", g_DataFunctions.GetValue(txt7.Text, False), 1)
            Else
                cUFD1.SetSQLFields("BkgFCCode", "", 1)
                cUFD1.SetSQLFields("BkgExchRate", Nothing, 0)
            End If
            cUFD1.SetSQLFields("BkgFCAmount", "NULL", 0)


            cUFD1.SetSQLFields("BkgVATCode", Trim(Format(txt5.Text.ToString, "{0}")), 1)
            cUFD1.SetSQLFields("BkgVATPercent", g_DataFunctions.GetValue(lblVAT3.Tag, False), 0)
            ' BkgVATIncl is true when the Tag value is non-zero or its text equals Format(True);
            ' thanks to Option Compare Text, "TRUE" also matches.
            cUFD1.SetSQLFields("BkgVATIncl", F.GVal(lblVAT1.Tag) Or lblVAT1.Tag = Format(True), 3)
            If lblMode.Text = "Add" Then
                ' Date Entered and Entered By are set only on add, and the Updated pair only on
                ' edit. Entered By uses sEnteredByChange under bExchange and falls back to
                ' APP_SIGN, plus the temporary user when one is set.
                cUFD1.SetSQLFields("Date Entered", Now.ToShortDateString, 2)
                If bExchange Then
                    Try
                        cUFD1.SetSQLFields("Entered By", sEnteredByChange, 1)
                    Catch e
                        If globalvars.g_sTempDBUser <> "" Then
                            cUFD1.SetSQLFields("Entered By", globalVarsGL.APP_SIGN & " / " & globalvars.g_sTempDBUser, 1)
                        Else
                            cUFD1.SetSQLFields("Entered By", globalVarsGL.APP_SIGN, 1)
                        End If
                    End Try
                Else
                    If globalvars.g_sTempDBUser <> "" Then
                        cUFD1.SetSQLFields("Entered By", globalVarsGL.APP_SIGN & " / " & globalvars.g_sTempDBUser, 1)
                    Else
                        cUFD1.SetSQLFields("Entered By", globalVarsGL.APP_SIGN, 1)
                    End If
                End If
            Else
                cUFD1.SetSQLFields("Date Updated", Now.ToShortDateString, 2)
                If globalvars.g_sTempDBUser <> "" Then
                    cUFD1.SetSQLFields("Updated By", globalVarsGL.APP_SIGN & " / " & globalvars.g_sTempDBUser, 1)
                Else
                    cUFD1.SetSQLFields("Updated By", globalVarsGL.APP_SIGN, 1)
                End If
            End If


            arrField = Nothing
            If lblMode.Text <> "Add" Then
                arrField = cUFD1.GetSQLFields
                ' Each arrWhere entry holds a column name and its operator with the operand, such
                ' as " = 500". The SELECT passed with them addresses the same row.
                ReDim Preserve arrWhere(0)
                arrWhere(0).Name = "BkgTranNr"
                arrWhere(0).Value = " = " & lTNr

                ReDim Preserve arrWhere(1)
                arrWhere(1).Name = "Bkgvoucher"
                arrWhere(1).Value = " = " & CInt(sVoucher)

                ReDim Preserve arrWhere(2)
                arrWhere(2).Name = "Bkgvouchseq"
                arrWhere(2).Value = " = " & nVouchSeq

                sSQL = "SELECT * FROM MLG005T Where " & "BkgTranNr= " & lTNr & " AND " &
                    "Bkgvoucher = " & CInt(sVoucher) & " AND " & "Bkgvouchseq = " & nVouchSeq & " Order By BkgVouchseq;"
                If BLLDF.UpdateDataWithValidation(1, arrField, m_sTable, arrWhere, sSQL) Then
                End If
            Else
                arrField = cUFD1.GetSQLFields
                BLLDF.AddData(1, arrField, "MLG005T")
            End If

            SaveVATEntries = True

        Catch e
            MsgBox(g_Messages.ShowMessage(442), MsgBoxStyle.Exclamation, "")
        End Try

    End Function

    ''' <summary>
    ''' For indexes 0 and 1, reads the account number from txt0/txt1 in pnl1 on tab 0, or from
    ''' txtR0/txtR1 in pnl3 on tab 2. It looks the number up in MLG001 by Chanum with a "::" prefix
    ''' and calls the tab's read routine only when a record is found.
    ''' </summary>
    Private Sub ReadAccountBoth()
        Dim dv As New DataView

        ' ----------------------------------------------------------------
        ' Comments  : Reads the acct + ACCT VAT Number into the form
        ' ----------------------------------------------------------------
        Dim e As Exception
        Dim nIndex As Short
        Dim sAcct As String = String.Empty

        Try
            For nIndex = 0 To 1
                Select Case m_index
                    Case 0
                        sAcct = grp3.Controls("pnl1").Controls("txt" & nIndex).Text
                    Case 2
                        sAcct = pnl3.Controls("txtR" & nIndex).Text
                End Select
                bFlag = FindADORecord(0, 1, dv, "MLG001", "Chanum", "::" & sAcct, "", False)
                If dv.Count > 0 Then

                    Select Case m_index
                        Case 0
                            ReadAccount(nIndex)
                        Case 2
                            R_ReadAccount(nIndex)

                    End Select


                End If
            Next
        Catch e
        End Try

    End Sub
    ''' <summary>
    ''' Works on tab 0 only. ReadAccount_Copy runs for an index only when the found account's
    ''' ChaVATCat equals the txt5 text, compared case-insensitively. On any other tab sAcct stays
    ''' empty, so the lookup uses "::" alone.
    ''' </summary>
    Private Sub ReadAccountBoth_Copy()
        Dim dv As New DataView

        ' ----------------------------------------------------------------
        ' Comments  : Reads the acct + ACCT VAT Number into the form
        ' ----------------------------------------------------------------
        Dim e As Exception
        Dim nIndex As Short
        Dim sAcct As String = String.Empty

        Try

            For nIndex = 0 To 1
                Select Case m_index
                    Case 0
                        sAcct = grp3.Controls("pnl1").Controls("txt" & nIndex).Text
                End Select
                bFlag = FindADORecord(0, 1, dv, "MLG001", "Chanum", "::" & sAcct, "", False)
                If dv.Count > 0 Then
                    If txt5.Text = Format(dv(0).Item("ChaVATCat").ToString, "{0}") Then
                        ReadAccount_Copy(nIndex)
                    End If
                End If
            Next
        Catch e
        End Try
    End Sub
End Class
