' Lays out the single-booking form for foreign-currency (FC) use, derives the VAT amount shown for
' the entered debit or credit amount, and fills the booking grid one row at a time. LoadGridNames
' defines sixteen column descriptors in arrGrdCol, and ShowRecord builds each grid row as sixteen
' cells in that same order from one DataView row. ShowRecord adds VAT bases into
' m_uvSBook.DebitVAT or CreditVAT and clears bBlankRowPresent. ClearGrid zeroes the seven total
' labels and sets that flag again. Option Compare Text makes string comparisons in this file
' case-insensitive.
Option Compare Text

Partial Public Class frmSingleBooking
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Chooses between two layouts from bAcctAllowFC1. The FC layout is 41 pixels taller in the
    ''' group box, the tab control and the list boxes (186/145, 161/120, 123/82), and the grid moves
    ''' down and shrinks by the same 41. The grid bottom stays at 424 in both layouts: 256+168 and
    ''' 215+209.
    ''' </summary>
    Private Sub FormatForCurr()
        Dim nCount As Integer
        Try
            Dim bCurr As Boolean

            ' An exception here, such as a missing control name, is swallowed by the empty Catch,
            ' so the layout can be left half applied.
            If bAcctAllowFC1 = True Then
                bCurr = True

                cmd2.Top = 152
                grp0.Height = 186
                tabc0.Height = 161
                grd.Top = 256
                grd.Height = 168

                cbo1.Visible = True
                ' Focus goes to the currency combo only when it is made visible for FC accounts.
                cbo1.Focus()

                ' lst0 to lst5 live on tab page tbp0 and lst6 on tbp1, so the lookup path differs
                ' for index 6. Every list box gets the same height and top.
                For nCount = 0 To 6
                    If nCount = 6 Then
                        CType(Me.Controls("tabc0").Controls("tbp1").Controls("lst" & nCount), ListBox).Height = 123
                        CType(Me.Controls("tabc0").Controls("tbp1").Controls("lst" & nCount), ListBox).Top = 4
                    Else
                        CType(Me.Controls("tabc0").Controls("tbp0").Controls("lst" & nCount), ListBox).Height = 123
                        CType(Me.Controls("tabc0").Controls("tbp0").Controls("lst" & nCount), ListBox).Top = 4
                    End If
                Next
            Else
                bCurr = False

                cmd2.Top = 117
                grp0.Height = 145
                tabc0.Height = 120
                grd.Top = 215
                grd.Height = 209

                ' Same loop as the FC branch, but with the shorter height of 82 to match the
                ' 120-pixel tab control.
                For nCount = 0 To 6
                    If nCount = 6 Then
                        CType(Me.Controls("tabc0").Controls("tbp1").Controls("lst" & nCount), ListBox).Height = 82
                        CType(Me.Controls("tabc0").Controls("tbp1").Controls("lst" & nCount), ListBox).Top = 4
                    Else
                        CType(Me.Controls("tabc0").Controls("tbp0").Controls("lst" & nCount), ListBox).Height = 82
                        CType(Me.Controls("tabc0").Controls("tbp0").Controls("lst" & nCount), ListBox).Top = 4
                    End If
                Next

                ' Leaving FC mode resets the FCDf field of m_uvSBook to 0 before the currency
                ' combo is hidden.
                m_uvSBook.FCDf = 0
                cbo1.Visible = False
            End If

            ' All six FC-related controls follow bCurr, so they always end up with the same
            ' visibility whichever branch ran.
            lbl4.Visible = bCurr
            lbl5.Visible = bCurr
            Label17.Visible = bCurr
            txt4.Visible = bCurr
            txt5.Visible = bCurr
            cbo1.Visible = bCurr
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Mode 0 looks up VAT through CheckAccountVAT2 using the text in txt7. Mode 1 uses account 1
    ''' when it has a VAT code and account 2 otherwise. Any other mode does no lookup.
    ''' </summary>
    Private Sub GetVATAmount(ByVal nWhatMode As Short)
        Dim nVATAmount As Short
        Try
            Select Case nWhatMode
                Case 0
                    nVATAmount = CheckAccountVAT2(txt7.Text, 1, m_dtEntry)
                Case 1
                    If F.Length(sAcctVATCode1) > 0 Then
                        nVATAmount = CheckAccountVAT(sAcctNum1, 1, m_dtEntry)
                    Else
                        nVATAmount = CheckAccountVAT(sAcctNum2, 1, m_dtEntry)
                    End If
            End Select

            'If NOT a credit transaction
            'get base amount from Debit box.
            lblAmounts.Text = g_DataFunctions.GetValue(txt2.Text, False)
            'if Debit box value is 0 then get from Credit box
            If F.GVal(lblAmounts.Text) = 0 Then lblAmounts.Text = g_DataFunctions.GetValue(txt3.Text, False)

            ' The Tag is reset to 0 before CalculateVATEntries(1) runs, so txt6 shows whatever
            ' that call leaves in the Tag, not a value left from an earlier call.
            lblAmounts.Tag = 0

            Call CalculateVATEntries(1)
            ' The Tag is turned into a string and then formatted with the "Standard" named format
            ' for display in txt6.
            txt6.Text = Format(CStr(lblAmounts.Tag), "Standard")

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Adds row nCount of dvTempShow to grd. The bUpdate parameter hides the field of the same name
    ''' inside this method. Any exception is shown in a message box and the row is then not added.
    ''' </summary>
    Private Sub ShowRecord(ByVal dvTempShow As DataView, ByVal nCount As Short, ByVal nWhatMode As Short, ByVal bUpdate As Boolean)
        ' Holds the sixteen cell strings passed to grd.Rows.Add; the order must match the column
        ' order built by LoadGridNames.
        Dim sText() As String
        Dim dblAmount As Double
        Dim dv2 As DataView, RdoHash As DataView
        Dim nRow As Short
        Dim nLineNotFound As Integer
        Dim sCostObject As String, nAmount As Double, nAmount2 As Double, nAmount3 As Double
        'For Save Into Database
        Dim sFCCode As String
        ' nFCSum becomes cell 14 and bIsDebit forces the debit branch for VAT-only lines found in
        ' mode 3.
        Dim nFCSum As Double, bIsDebit As Boolean
        Dim nKey As Integer
        Dim sKeyValue As String, sIndexName As String, sSide As String
        Dim bFindRecordHash As Boolean, bFindRecordADO As Boolean
        ' Keyed 0 to 15 by column index; each key is added exactly once per call, because Add
        ' rejects a duplicate key.
        Dim aHashIn As New System.Collections.SortedList
        dv2 = Nothing
        RdoHash = Nothing
        Try
            sSide = ""
            nFCSum = 0
            bIsDebit = False
            Dim drvTemp As DataRowView
            ' An nCount outside the view raises an exception, which reaches the message box, and
            ' no row is added.
            drvTemp = dvTempShow(nCount)

            ' In mode 3 the matching stored voucher line is looked up by transaction number,
            ' voucher number and the row's Bkgvouseqvat sequence.
            If nWhatMode = 3 Then
                nAmount = g_DataFunctions.GetValue(drvTemp("BkgAmountDebit").ToString, False)
                nAmount2 = g_DataFunctions.GetValue(drvTemp("BkgAmountcredit").ToString, False)
                nAmount3 = g_DataFunctions.GetValue(drvTemp("BkgVATBase").ToString, False)
                'Find Record in Vouchers
                nKey = CInt(F.GVal(frmRecording.lblTNr.Text))
                nLineNotFound = F.GVal(Format(drvTemp("Bkgvouseqvat").ToString, "{0}"))
                Dim nVouchNr = CInt(F.GVal(frmRecording.Controls("lblVoucher").Text))

                ' Both database branches build the same key and index; only the flag that receives
                ' the result differs.
                If g_nDatabaseType = 1 Then
                    ' Three index fields take three value triples. For example, transaction 12,
                    ' voucher 5 and sequence 3 give "1;12;1;5;1;3".
                    sKeyValue = "1;" & nKey & ";1;" & nVouchNr & ";1;" & nLineNotFound
                    sIndexName = "BkgTranNr;Bkgvoucher;Bkgvouchseq"
                    bFindRecordHash = FindADORecord(0, 1, RdoHash, m_sTable, sIndexName, sKeyValue, "", False)
                Else
                    sKeyValue = "1;" & nKey & ";1;" & nVouchNr & ";1;" & nLineNotFound
                    sIndexName = "BkgTranNr;Bkgvoucher;Bkgvouchseq"
                    bFindRecordADO = FindADORecord(0, 1, RdoHash, m_sTable, sIndexName, sKeyValue, "", False)
                End If

                ' A row with no debit and no credit but a nonzero VAT base is treated as a
                ' VAT-only line. Its side comes from the stored record: a nonzero stored debit
                ' gives "S", anything else gives "H".
                If nAmount = 0 And nAmount2 = 0 And nAmount3 <> 0 Then

                    If RdoHash.Count > 0 Then
                        nAmount = g_DataFunctions.GetValue(RdoHash.Item(0).Item("BkgAmountDebit").ToString, False)
                        bIsDebit = nAmount <> 0
                        nFCSum = g_DataFunctions.GetValue(RdoHash.Item(0).Item("BkgFCAmount").ToString, False)
                    End If

                    If bIsDebit = True Then
                        sSide = "S"
                    Else
                        sSide = "H"
                    End If
                Else
                    ' For ordinary rows in mode 3, only the stored FC amount is fetched, and only
                    ' when the row carries a VAT base.
                    If nAmount3 <> 0 Then
                        If RdoHash.Count > 0 Then
                            nFCSum = g_DataFunctions.GetValue(RdoHash.Item(0).Item("BkgFCAmount").ToString, False)
                        End If
                    End If
                End If
            End If

            ' Cells 0 and 1 hold the account number and booking text, as the first two
            ' LoadGridNames columns expect.
            aHashIn.Add(0, Format(drvTemp("BkgAcctNum").ToString, "{0}"))
            aHashIn.Add(1, Format(drvTemp("BkgText").ToString, "{0}"))

            ' The debit branch is taken when the row has a debit amount or the stored record
            ' marked a VAT-only line as debit.
            If g_DataFunctions.GetValue(drvTemp("BkgAmountDebit").ToString, False) <> 0 Or bIsDebit = True Then
                ' In mode 3 with VAT included, the debit cell shows the gross amount, so a debit
                ' of 100 with a VAT base of 19 shows 119. A VAT-only line (side set) shows 0. This
                ' path does not add to the DebitVAT total.
                If nWhatMode = 3 And drvTemp("BkgVATIncl") = True Then
                    If F.Length(sSide) = 0 Then
                        dblAmount = g_DataFunctions.GetValue(drvTemp("BkgAmountDebit").ToString, False) + g_DataFunctions.GetValue(drvTemp("BkgVATBase").ToString, False)
                    Else
                        dblAmount = 0
                    End If
                Else
                    ' Every call adds this row's VAT base to the running DebitVAT, so showing the
                    ' same row twice counts its VAT twice. Label18 shows the new total.
                    m_uvSBook.DebitVAT = m_uvSBook.DebitVAT + g_DataFunctions.GetValue(drvTemp("BkgVATBase").ToString, False)
                    Label18.Text = g_DataFunctionsDB.ReturnFormattedNum4(m_uvSBook.DebitVAT, globalvars.g_sCompanyCurrency)
                    dblAmount = g_DataFunctions.GetValue(drvTemp("BkgAmountDebit").ToString, False)
                End If

                ' The credit cell is a formatted zero, so exactly one amount column is filled.
                aHashIn.Add(2, g_DataFunctionsDB.ReturnFormattedNum4(dblAmount, globalvars.g_sCompanyCurrency))
                aHashIn.Add(3, g_DataFunctionsDB.ReturnFormattedNum4(0, globalvars.g_sCompanyCurrency))

            Else
                ' Mirrors the debit branch: a VAT-only line shows 0, and otherwise the credit plus
                ' VAT base is shown when VAT is included.
                If nWhatMode = 3 And drvTemp("BkgVATIncl") = True Then
                    If F.Length(sSide) <> 0 Then
                        dblAmount = 0
                    Else
                        dblAmount = g_DataFunctions.GetValue(drvTemp("BkgAmountCredit").ToString, False) + g_DataFunctions.GetValue(drvTemp("BkgVATBase").ToString, False)
                    End If
                Else
                    ' Each call adds this row's VAT base to CreditVAT, shown in Label19.
                    m_uvSBook.CreditVAT = m_uvSBook.CreditVAT + g_DataFunctions.GetValue(drvTemp("BkgVATBase").ToString, False)
                    Label19.Text = g_DataFunctionsDB.ReturnFormattedNum4(m_uvSBook.CreditVAT, globalvars.g_sCompanyCurrency)
                    dblAmount = g_DataFunctions.GetValue(drvTemp("BkgAmountCredit").ToString, False)
                End If

                aHashIn.Add(2, g_DataFunctionsDB.ReturnFormattedNum4(0, globalvars.g_sCompanyCurrency))
                aHashIn.Add(3, g_DataFunctionsDB.ReturnFormattedNum4(dblAmount, globalvars.g_sCompanyCurrency))

            End If

            ' FC cells are filled only when the row has an FC code; otherwise cells 4 to 6 are
            ' empty strings.
            If F.Length(Format(drvTemp("BkgFCCode").ToString, "{0}")) > 0 Then
                aHashIn.Add(4, Format(drvTemp("BkgFCCode").ToString, "{0}"))
                sFCCode = Format(drvTemp("BkgFCCode").ToString, "{0}")
                ' The exchange rate is shown with four decimals and no digit grouping, so 1234.5
                ' becomes "1234.5000".
                aHashIn.Add(5, FormatNumber(drvTemp("BkgExchRate"), 4, , , TriState.False))

                If g_DataFunctions.GetValue(drvTemp("BkgAmountDebit").ToString, False) <> 0 Or bIsDebit = True Then

                    ' On the debit side, only mode 3 turns a negative FC amount positive. Other
                    ' modes show the stored sign, formatted in the row's own FC currency.
                    If nWhatMode = 3 Then
                        If g_DataFunctions.GetValue(CStr(drvTemp("BkgFCAmount")), False) < 0 Then
                            aHashIn.Add(6, g_DataFunctionsDB.ReturnFormattedNum4(drvTemp("BkgFCAmount") * -1, sFCCode))
                        Else
                            aHashIn.Add(6, g_DataFunctionsDB.ReturnFormattedNum4(drvTemp("BkgFCAmount"), sFCCode))
                        End If
                    Else
                        aHashIn.Add(6, g_DataFunctionsDB.ReturnFormattedNum4(drvTemp("BkgFCAmount"), sFCCode))
                    End If

                Else
                    ' On the credit side the FC amount is always shown positive, whatever the
                    ' mode. A stored -50 shows as 50.
                    If g_DataFunctions.GetValue(CStr(drvTemp("BkgFCAmount")), False) < 0 Then
                        aHashIn.Add(6, g_DataFunctionsDB.ReturnFormattedNum4(drvTemp("BkgFCAmount") * -1, sFCCode))
                    Else
                        aHashIn.Add(6, g_DataFunctionsDB.ReturnFormattedNum4(drvTemp("BkgFCAmount"), sFCCode))
                    End If
                End If

            Else
                aHashIn.Add(4, "")
                aHashIn.Add(5, "")
                aHashIn.Add(6, "")
            End If

            sCostObject = Format(drvTemp("BkgCC").ToString, "{0}")
            sCostObject = sCostObject & vbTab & Format(drvTemp("BkgCo").ToString, "{0}")

            ' VAT code, VAT base, VAT account and percent are shown only in mode 3. Cost center
            ' and cost object are shown in every mode.
            If nWhatMode = 3 Then
                aHashIn.Add(7, Format(drvTemp("BkgVATCode").ToString, "{0}"))
                aHashIn.Add(8, g_DataFunctionsDB.ReturnFormattedNum4(g_DataFunctions.GetValue(Format(drvTemp("BkgVATBase").ToString, "{0}"), False), globalvars.g_sCompanyCurrency))
                aHashIn.Add(9, Format(drvTemp("BkgCC").ToString, "{0}"))
                aHashIn.Add(10, Format(drvTemp("BkgCo").ToString, "{0}"))
                ' The VAT account is not read from the row; GetVATAcct derives it from the row's
                ' VAT code.
                aHashIn.Add(11, GetVATAcct(Format(drvTemp("BkgVATCode").ToString, "{0}")))
                aHashIn.Add(12, Format(drvTemp("BkgVATPercent").ToString, "{0}"))
            Else
                aHashIn.Add(7, "")
                aHashIn.Add(8, "")
                aHashIn.Add(9, Format(drvTemp("BkgCC").ToString, "{0}"))
                aHashIn.Add(10, Format(drvTemp("BkgCo").ToString, "{0}"))
                aHashIn.Add(11, "")
                aHashIn.Add(12, "")

            End If

            aHashIn.Add(13, sSide)
            ' The FC VAT sum is formatted with the company currency, not the row's FC code.
            aHashIn.Add(14, g_DataFunctionsDB.ReturnFormattedNum4(nFCSum, globalvars.g_sCompanyCurrency))
            ' The key cell holds the numeric voucher sequence of the row.
            aHashIn.Add(15, F.GVal(Format(drvTemp("BkgVouchseq").ToString, "{0}")))

            sText = New String() {aHashIn(0).ToString, aHashIn(1).ToString, aHashIn(2).ToString, aHashIn(3).ToString, _
                                  aHashIn(4).ToString, aHashIn(5).ToString, aHashIn(6).ToString, aHashIn(7).ToString, _
                                  aHashIn(8).ToString, aHashIn(9).ToString, aHashIn(10).ToString, aHashIn(11).ToString, _
                                  aHashIn(12).ToString, aHashIn(13).ToString, aHashIn(14).ToString, aHashIn(15).ToString}

            ' The grid takes the cells positionally, so the array index order is the column order.
            nRow = grd.Rows.Add(sText)
            aHashIn.Clear()

            ' A real row now exists, so the blank-row flag that ClearGrid sets is cleared.
            bBlankRowPresent = False
            drvTemp = Nothing

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Text)
        End Try
    End Sub

    ''' <summary>
    ''' Resets Label10 to Label16: each Tag becomes "0" and each Text becomes zero formatted in the
    ''' company currency. It changes only these labels and bBlankRowPresent; the rows of grd are
    ''' left as they are.
    ''' </summary>
    Sub ClearGrid()
        Dim nCount As Short
        Try

            For nCount = 0 To 6
                CType(Me.Controls("Label1" & nCount), Label).Tag = "0"

                ' The text is built from the Tag just set, so label text and Tag stay consistent
                ' at zero.
                CType(Me.Controls("Label1" & nCount), Label).Text = g_DataFunctionsDB.ReturnFormattedNum4(CDbl(CType(Me.Controls("Label1" & nCount), Label).Tag), globalvars.g_sCompanyCurrency)
            Next

            ' Marks that the grid is back to a blank state; ShowRecord clears this flag when it
            ' adds a row.
            bBlankRowPresent = True

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds arrGrdCol from empty, growing it one entry at a time with ReDim Preserve, to
    ''' sixteen entries, indices 0 to 15. The order must match the cell indices that ShowRecord
    ''' writes.
    ''' </summary>
    Private Sub LoadGridNames()
        Dim intCols As Short = 0
        Try
            ' Setting the array to Nothing first keeps entries from an earlier call from surviving
            ' the Preserve redims.
            arrGrdCol = Nothing
            ReDim Preserve arrGrdCol(intCols)
            arrGrdCol(intCols).ColumnName = "Account"
            arrGrdCol(intCols).ColumnDatafield = "Account"
            arrGrdCol(intCols).ColumnWidth = 80
            arrGrdCol(intCols).ColumnAlignment = 16

            intCols = intCols + 1
            ReDim Preserve arrGrdCol(intCols)
            ' Display names and data fields can differ, as here and in the amount columns; the
            ' data field is the name that is bound.
            arrGrdCol(intCols).ColumnName = "Bookingtext"
            arrGrdCol(intCols).ColumnDatafield = "BkgText"
            arrGrdCol(intCols).ColumnWidth = 150
            arrGrdCol(intCols).ColumnAlignment = 16

            intCols = intCols + 1
            ReDim Preserve arrGrdCol(intCols)
            arrGrdCol(intCols).ColumnName = "Debit Amt."
            arrGrdCol(intCols).ColumnDatafield = "BkgDebit"
            arrGrdCol(intCols).ColumnWidth = 100
            arrGrdCol(intCols).ColumnAlignment = 16

            intCols = intCols + 1
            ReDim Preserve arrGrdCol(intCols)
            arrGrdCol(intCols).ColumnName = "Credit Amt."
            arrGrdCol(intCols).ColumnDatafield = "BkgCredit"
            arrGrdCol(intCols).ColumnWidth = 100
            arrGrdCol(intCols).ColumnAlignment = 16

            intCols = intCols + 1
            ReDim Preserve arrGrdCol(intCols)
            arrGrdCol(intCols).ColumnName = "FC-Code"
            arrGrdCol(intCols).ColumnDatafield = "BkgFCCode"
            arrGrdCol(intCols).ColumnWidth = 50
            arrGrdCol(intCols).ColumnAlignment = 16

            intCols = intCols + 1
            ReDim Preserve arrGrdCol(intCols)
            arrGrdCol(intCols).ColumnName = "Exch. Rate"
            arrGrdCol(intCols).ColumnDatafield = "BkgExchRate"
            arrGrdCol(intCols).ColumnWidth = 100
            arrGrdCol(intCols).ColumnAlignment = 16

            intCols = intCols + 1
            ReDim Preserve arrGrdCol(intCols)
            arrGrdCol(intCols).ColumnName = "FC-Amount"
            arrGrdCol(intCols).ColumnDatafield = "BkgFCAmount"
            arrGrdCol(intCols).ColumnWidth = 80
            arrGrdCol(intCols).ColumnAlignment = 16

            intCols = intCols + 1
            ReDim Preserve arrGrdCol(intCols)
            arrGrdCol(intCols).ColumnName = "VAT-Code"
            arrGrdCol(intCols).ColumnDatafield = "BkgVATCode"
            arrGrdCol(intCols).ColumnWidth = 50
            arrGrdCol(intCols).ColumnAlignment = 16

            intCols = intCols + 1
            ReDim Preserve arrGrdCol(intCols)
            arrGrdCol(intCols).ColumnName = "VAT-Amount"
            arrGrdCol(intCols).ColumnDatafield = "BkgVATBase"
            arrGrdCol(intCols).ColumnWidth = 80
            arrGrdCol(intCols).ColumnAlignment = 16

            intCols = intCols + 1
            ReDim Preserve arrGrdCol(intCols)
            arrGrdCol(intCols).ColumnName = "Cost Center"
            arrGrdCol(intCols).ColumnDatafield = "BkgCC"
            arrGrdCol(intCols).ColumnWidth = 100
            arrGrdCol(intCols).ColumnAlignment = 16

            intCols = intCols + 1
            ReDim Preserve arrGrdCol(intCols)
            arrGrdCol(intCols).ColumnName = "Cost Object"
            arrGrdCol(intCols).ColumnDatafield = "BkgCO"
            arrGrdCol(intCols).ColumnWidth = 100
            arrGrdCol(intCols).ColumnAlignment = 16

            intCols = intCols + 1
            ReDim Preserve arrGrdCol(intCols)
            arrGrdCol(intCols).ColumnName = "VAT-Account"
            arrGrdCol(intCols).ColumnDatafield = "BkgVATAccount"
            arrGrdCol(intCols).ColumnWidth = 80
            arrGrdCol(intCols).ColumnAlignment = 16

            intCols = intCols + 1
            ReDim Preserve arrGrdCol(intCols)
            arrGrdCol(intCols).ColumnName = "VAT-Percent"
            arrGrdCol(intCols).ColumnDatafield = "BkgVATPercent"
            arrGrdCol(intCols).ColumnWidth = 80
            arrGrdCol(intCols).ColumnAlignment = 16

            ' Side, FC VAT and Key are the last three columns and hold cells 13 to 15 from
            ' ShowRecord.
            intCols = intCols + 1
            ReDim Preserve arrGrdCol(intCols)
            arrGrdCol(intCols).ColumnName = "Side"
            arrGrdCol(intCols).ColumnDatafield = "Side"
            arrGrdCol(intCols).ColumnWidth = 80
            arrGrdCol(intCols).ColumnAlignment = 16

            intCols = intCols + 1
            ReDim Preserve arrGrdCol(intCols)
            arrGrdCol(intCols).ColumnName = "FC VAT"
            arrGrdCol(intCols).ColumnDatafield = "FCVAT"
            arrGrdCol(intCols).ColumnWidth = 80
            arrGrdCol(intCols).ColumnAlignment = 16

            intCols = intCols + 1
            ReDim Preserve arrGrdCol(intCols)
            arrGrdCol(intCols).ColumnName = "Key"
            arrGrdCol(intCols).ColumnDatafield = "Key"
            arrGrdCol(intCols).ColumnWidth = 80
            arrGrdCol(intCols).ColumnAlignment = 16
        Catch ex As Exception

        End Try
    End Sub

End Class
