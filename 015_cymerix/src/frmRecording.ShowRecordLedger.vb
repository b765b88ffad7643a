' Builds the general-ledger grid for the account code in txtS10, and the SQL that feeds it.
' ApplyFilterLedger looks up the account's category and the database type to pick a query builder,
' and the builders turn chk1, the two date boxes, bDesc and the global sort setting into SQL text.
' ShowFirstLine adds an opening-balance row. ShowRecordLedger then turns one DataView row at a
' time into a 15-cell grid row, carrying a running balance in the fields m_dBalance, m_dAmtDebit
' and m_dAmtCredit, so rows must be fed in display order. ShowBalance and the bUpdateRecord path
' seed that balance from an existing grid row through the lblFirst* labels and the
' lblFirstBalance.Tag flag, and Option Compare Text makes every string comparison here
' case-insensitive.
Option Compare Text

Partial Public Class frmRecording
    Inherits Form

#Region " Windows Form Designer generated code "

#End Region

#Region "Variable Declaration"

#End Region

#Region "Procedure to Add a row in the list"

    ''' <summary>
    ''' Formats row nCount of dvTemp into one grid row and inserts it. With bGoMore True, this row's
    ''' debit minus credit is added to the running balance. With False, the previous call's debit is
    ''' subtracted and its credit added back, undoing the row shown before. For example, a balance
    ''' of 100 and a row with debit 30, credit 0 gives 130 going forward; stepping back with 30/0 as
    ''' the previous amounts returns 100.
    ''' </summary>
    Private Sub ShowRecordLedger(ByVal dvTemp As DataView, ByVal nCount As Integer, ByVal bGoMore As Boolean, ByVal bUpdateRecord As Boolean)
        Dim sAcctNum As String
        Dim sComments As String
        Dim nRow As Integer
        Dim sCode As String
        Dim nAmtDebit As Double
        Dim nAmtCredit As Double
        Dim arrList As New SortedList()
        Dim mRow As DataRowView
        Dim rw As String()

        Try
            If grd0.Rows.Count > 0 Then
                ' nRow starts at the selected row; it becomes the insert position when bUpdate is
                ' set, and the row above it seeds the balance when bUpdateRecord is set.
                nRow = grd0.CurrentRow.Index
            End If
            If bUpdateRecord Then
                ' Takes balance, credit and debit (cells 9, 8, 7) from the row just above the
                ' current one, so the recalculated row continues from that row's figures; the Tag
                ' flag tells the code below to use them.
                lblFirstBalance.Text = g_DataFunctionsDB.GetValue3(Format(grd0.Rows(nRow - 1).Cells(9).Value, "{0}"), globalvars.g_sCompanyCurrency)
                lblFirstCredit.Text = g_DataFunctionsDB.GetValue3(Format(grd0.Rows(nRow - 1).Cells(8).Value, "{0}"), globalvars.g_sCompanyCurrency)
                lblFirstDebit.Text = g_DataFunctionsDB.GetValue3(Format(grd0.Rows(nRow - 1).Cells(7).Value, "{0}"), globalvars.g_sCompanyCurrency)
                lblFirstBalance.Tag = "1"

            End If
            mRow = dvTemp(nCount)

            ' The previous call's amounts are kept before the fields are overwritten, because the
            ' backward branch needs them.
            nAmtDebit = m_dAmtDebit
            nAmtCredit = m_dAmtCredit
            m_dAmtDebit = g_DataFunctions.GetValue(mRow("BkgAmountDebit").ToString, False)
            m_dAmtCredit = g_DataFunctions.GetValue(mRow("BkgAmountCredit").ToString, False)

            ' Tag "1", set here or by ShowBalance, replaces the carried balance and previous
            ' amounts with the label values once and is then cleared, so later calls accumulate
            ' normally.
            If lblFirstBalance.Tag = "1" Then
                m_dBalance = g_DataFunctions.GetValue(lblFirstBalance.Text, False)
                nAmtDebit = g_DataFunctions.GetValue(lblFirstDebit.Text, False)
                nAmtCredit = g_DataFunctions.GetValue(lblFirstCredit.Text, False)
                lblFirstBalance.Tag = 0
            End If

            If bGoMore Then
                m_dBalance = m_dBalance + m_dAmtDebit - m_dAmtCredit
            Else
                m_dBalance = m_dBalance - nAmtDebit + nAmtCredit
            End If
            sCode = Format(mRow("BkgAcctNumOpp").ToString, "{0}")

            ' Column 0 shows the counter account, or "DIV" when none is stored. When the counter
            ' account equals the ledger account itself, BkgAcctNum is shown instead, so the column
            ' does not repeat the account being viewed.
            If Len(sCode) = 0 Then
                arrList.Add(0, "DIV")
            Else
                If sCode = txtS10.Text Then
                    arrList.Add(0, Format(mRow("BkgAcctNum").ToString, "{0}"))
                Else
                    arrList.Add(0, sCode)
                End If
            End If

            sAcctNum = Format(mRow("BkgCC").ToString, "{0}")
            sComments = Format(mRow("BkgCO").ToString, "{0}")

            ' Column 1 joins BkgCC and BkgCO as "CC/CO" when both exist, shows whichever one
            ' exists otherwise, and is blank when neither does; for example, "100" and "7" give
            ' "100/7".
            If Len(sAcctNum) = 0 And Len(sComments) = 0 Then
                sCode = ""
                arrList.Add(1, "")
            ElseIf Len(sAcctNum) <> 0 And Len(sComments) <> 0 Then
                sCode = sAcctNum & "/" & sComments
                arrList.Add(1, sCode)
            ElseIf Len(sAcctNum) <> 0 And Len(sComments) = 0 Then
                arrList.Add(1, Format(mRow("BkgCC").ToString, "{0}"))
            ElseIf Len(sAcctNum) = 0 And Len(sComments) <> 0 Then
                arrList.Add(1, Format(mRow("BkgCO").ToString, "{0}"))
            End If

            sAcctNum = ""
            sComments = ""

            arrList.Add(2, Format(mRow("BkgEntryDate"), globalvars.g_sDateFormat))
            arrList.Add(3, Format(mRow("BkgVoucher").ToString, "{0}"))
            arrList.Add(4, Format(mRow("BkgVouchergr").ToString, "{0}"))
            arrList.Add(5, Format(mRow("BkgVouDate"), globalvars.g_sDateFormat))
            arrList.Add(6, Format(mRow("BkgText").ToString, "{0}"))
            arrList.Add(7, g_DataFunctionsDB.ReturnFormattedNum4(m_dAmtDebit, globalvars.g_sCompanyCurrency))
            arrList.Add(8, g_DataFunctionsDB.ReturnFormattedNum4(m_dAmtCredit, globalvars.g_sCompanyCurrency))
            arrList.Add(9, g_DataFunctionsDB.ReturnFormattedNum4(m_dBalance, globalvars.g_sCompanyCurrency))
            ' Columns 10-12 are filled only when the row has a currency code. The amount is
            ' formatted in that currency rather than the company currency, and the rate always
            ' shows four decimals.
            sCode = Format(mRow("BkgFCCode").ToString, "{0}")
            If Len(sCode) > 0 Then
                arrList.Add(10, Format(mRow("BkgFCCode").ToString, "{0}"))
                arrList.Add(11, FormatNumber(mRow("BkgExchRate"), 4, , , TriState.False))
                arrList.Add(12, g_DataFunctionsDB.ReturnFormattedNum4(F.GVal(mRow("BkgFCAmount").ToString), sCode))
            Else
                arrList.Add(10, "")
                arrList.Add(11, "")
                arrList.Add(12, "")
            End If
            arrList.Add(13, F.GVal(Format(mRow("BkgVouchseq").ToString, "{0}")))
            arrList.Add(14, F.GVal(Format(mRow("BkgTranNr").ToString, "{0}")))

            ' Keys 0 to 14 map one-to-one to the 15 grid columns (New String(14) has indices 0
            ' through 14), so each key must be added above, or its lookup returns Nothing and
            ' ToString fails.
            rw = New String(14) {arrList(0).ToString, arrList(1).ToString, arrList(2).ToString, arrList(3).ToString, arrList(4).ToString, _
                arrList(5).ToString, arrList(6).ToString, arrList(7).ToString, arrList(8).ToString, arrList(9).ToString, _
                arrList(10).ToString, arrList(11).ToString, arrList(12).ToString, arrList(13).ToString, arrList(14).ToString}

            ' An empty grid gets the row appended. Otherwise, with bUpdate set, the row goes in at
            ' the selected position. Without it, the row is appended at the end, or placed just
            ' before the last row when that row's first cell holds message nBase3 + 98, so that
            ' row stays last.
            If grd0.Rows.Count <= 0 Then
                nRow = grd0.Rows.Add(rw)
            Else
                If Not bUpdate Then
                    If Not (grd0.Rows(grd0.Rows.Count - 1).Cells(0).Value.ToString = g_Messages.ShowMessage(globalvars.nBase3 + 98)) Then
                        nRow = grd0.Rows.Count
                    Else
                        nRow = grd0.Rows.Count - 1
                    End If
                End If
                grd0.Rows.Insert(nRow, rw)
            End If

            'Highlight update 
            If bUpdateRecord = True Then
                grd0.Rows(nRow).Selected = True
                grd0.Rows(nRow).Cells(0).Selected = True
            End If
            arrList.Clear()
            bBlankRowPresent = False 'ONLY ONE BLANK ROW IS ALLOWED TO APPEAR AT A TIME
            mRow = Nothing
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Copies the last grid row's balance, credit and debit into the lblFirst* labels and raises
    ''' the Tag flag, so the next ShowRecordLedger call continues from the bottom of the grid. Does
    ''' nothing when bGoMore is False.
    ''' </summary>
    Private Sub ShowBalance(ByVal bGoMore As Boolean)
        Try
            If bGoMore Then
                lblFirstBalance.Text = g_DataFunctionsDB.GetValue3(Format(grd0.Rows(grd0.Rows.Count - 1).Cells(9).Value, "{0}"), globalvars.g_sCompanyCurrency)
                lblFirstCredit.Text = g_DataFunctionsDB.GetValue3(Format(grd0.Rows(grd0.Rows.Count - 1).Cells(8).Value, "{0}"), globalvars.g_sCompanyCurrency)
                lblFirstDebit.Text = g_DataFunctionsDB.GetValue3(Format(grd0.Rows(grd0.Rows.Count - 1).Cells(7).Value, "{0}"), globalvars.g_sCompanyCurrency)
                lblFirstBalance.Tag = "1"
            Else
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Appends the opening-balance row: message 365 labels it in column 5, and the given balance
    ''' fills column 6 and balance column 9. The parameter hides the field of the same name, so the
    ''' field is left unchanged.
    ''' </summary>
    Private Sub ShowFirstLine(ByVal m_dBalance As Double)

        Dim nRow As Short
        Dim arrList As New SortedList()
        Dim rw As String()

        Try
            arrList.Add(0, "")
            arrList.Add(1, "")
            arrList.Add(2, "")
            arrList.Add(3, "")
            arrList.Add(4, "")
            arrList.Add(5, g_Messages.ShowMessage(365))
            arrList.Add(6, g_DataFunctionsDB.ReturnFormattedNum4(m_dBalance, globalvars.g_sCompanyCurrency))

            If m_dBalance > 0 Then
                arrList.Add(7, "") 'debit
                arrList.Add(8, "")
            Else
                arrList.Add(7, "") 'debit
                arrList.Add(8, "") 'credit
            End If

            arrList.Add(9, g_DataFunctionsDB.ReturnFormattedNum4(m_dBalance, globalvars.g_sCompanyCurrency))
            arrList.Add(10, "")
            arrList.Add(11, "")
            arrList.Add(12, "")
            arrList.Add(13, "")
            arrList.Add(14, "")

            rw = New String(14) {arrList(0).ToString, arrList(1).ToString, arrList(2).ToString, arrList(3).ToString, arrList(4).ToString, _
                arrList(5).ToString, arrList(6).ToString, arrList(7).ToString, arrList(8).ToString, arrList(9).ToString, _
                arrList(10).ToString, arrList(11).ToString, arrList(12).ToString, arrList(13).ToString, arrList(14).ToString}
            nRow = grd0.Rows.Add(rw)
            arrList.Clear()

        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Returns ReturnCategory Value"
    ''' <summary>
    ''' Returns True when the account's Category is above 2, that is 3 or higher, and False
    ''' otherwise. An unknown code leaves the default False. Single quotes are doubled so the code
    ''' stays inside the SQL literal.
    ''' </summary>
    Public Function ReturnedCat(ByVal sCode As String) As Boolean
        Dim strSQL As String
        Dim dvTemp As New DataView

        Try
            strSQL = "select [Chart of Accounts].* from [Chart of Accounts] where Code = '" & Replace(sCode, "'", "''") & "'"
            dvTemp = BLLDF.ExecuteDataTable(1, strSQL).DefaultView
            If dvTemp.Count = 0 Then Exit Function

            If CInt(dvTemp(0)("Category").ToString) > 2 Then
                ReturnedCat = True
            Else
                ReturnedCat = False
            End If
        Catch ex As Exception
        End Try
    End Function

#End Region

#Region ""

    ''' <summary>
    ''' Picks the ledger query by Category (below 3, exactly 3 or exactly 4), with one builder for
    ''' g_nDatabaseType 1 and another for any other type. An unknown account, another category or an
    ''' exception yields an empty string, because the result is assigned in Finally.
    ''' </summary>
    Private Function ApplyFilterLedger() As String
        Dim sSQL As String
        Dim dvTemp As New DataView
        Dim IsFound As Boolean

        sSQL = String.Empty

        Try

            IsFound = FindADORecord(0, 1, dvTemp, "Chart of Accounts", _
                        "Code", "::" & Trim(txtS10.Text), "", False)

            If dvTemp.Count > 0 Then
                If dvTemp(0)("Category") < 3 Then

                    If g_nDatabaseType = 1 Then
                        sSQL = CreateSQLLedger1()
                    Else
                        sSQL = CreateSQLLedgerA1()
                    End If
                ElseIf dvTemp(0)("Category") = 3 Then

                    If g_nDatabaseType = 1 Then
                        sSQL = CreateSQLLedger3()
                    Else
                        sSQL = CreateSQLLedgerA3()
                    End If

                ElseIf dvTemp(0)("Category") = 4 Then

                    If g_nDatabaseType = 1 Then
                        sSQL = CreateSQLLedger4()
                    Else
                        sSQL = CreateSQLLedgerA4()
                    End If

                End If
            End If
        Catch ex As Exception
        Finally
            ApplyFilterLedger = sSQL
        End Try

    End Function
#End Region

#Region "ACCESS"
    ''' <summary>
    ''' Builds the Access query for category-4 accounts: rows whose BkgCO equals the account code,
    ''' optionally limited by entry date. With chk1 checked, CreateTableMLG005wT runs first and
    ''' QMLG005wT is read instead of MLG005.
    ''' </summary>
    Private Function CreateSQLLedgerA4() As String
        Dim strSQL As String = String.Empty
        Dim sSort As String


        Try
            If chk1.Checked = False Then
                strSQL = "Select * From MLG005"

                ' Set the WHERE Clause
                strSQL = strSQL & " where ((MLG005.BkgCO ='" & Replace(txtS10.Text, "'", "''") & "')) "

                ' Date bounds are inclusive and either may be missing: two valid dates give a
                ' range, mskS1 alone gives an upper bound and mskS0 alone a lower bound. Text that
                ' is not a date counts as no bound. The escaped slashes keep literal slashes
                ' whatever the culture's separator, matching Access #month/day/year# literals.
                If IsDate(mskS0.Text) Or IsDate(mskS1.Text) Then

                    If IsDate(mskS0.Text) And IsDate(mskS1.Text) Then
                        strSQL = strSQL & "And ((MLG005.BkgEntryDate>=#" & Format(CDate(mskS0.Text), "MM\/dd\/yyyy") & "#) And (MLG005.BkgEntryDate<=#" & Format(CDate(mskS1.Text), "MM\/dd\/yyyy") & "#))"

                    ElseIf IsDate(mskS1.Text) Then
                        strSQL = strSQL & "And ((MLG005.BkgEntryDate <=#" & Format(CDate(mskS1.Text), "MM\/dd\/yyyy") & "#))"

                    Else
                        strSQL = strSQL & "And ((MLG005.BkgEntryDate >=#" & Format(CDate(mskS0.Text), "MM\/dd\/yyyy") & "#))"
                    End If
                End If
            Else
                CreateTableMLG005wT()

                strSQL = "SELECT QMLG005wT.* FROM QMLG005wT "
                ' Set the WHERE Clause
                strSQL = strSQL & "WHERE ((QMLG005wT.BkgCO='" & Replace(txtS10.Text, "'", "''") & "')) "

                If IsDate(mskS0.Text) Or IsDate(mskS1.Text) Then

                    If IsDate(mskS0.Text) And IsDate(mskS1.Text) Then
                        strSQL = strSQL & "And ((QMLG005wT.BkgEntryDate>=#" & Format(CDate(mskS0.Text), "MM\/dd\/yyyy") & "#) And (QMLG005wT.BkgEntryDate<=#" & Format(CDate(mskS1.Text), "MM\/dd\/yyyy") & "#))"

                    ElseIf IsDate(mskS1.Text) Then
                        strSQL = strSQL & "And ((QMLG005wT.BkgEntryDate <=#" & Format(CDate(mskS1.Text), "MM\/dd\/yyyy") & "#))"

                    Else
                        strSQL = strSQL & "And ((QMLG005wT.BkgEntryDate >=#" & Format(CDate(mskS0.Text), "MM\/dd\/yyyy") & "#))"
                    End If

                End If
            End If

            ' Add the ORDER BY clause to the SQL statement.
            strSQL = strSQL & " ORDER BY "

            ' bDesc sets the direction of the primary sort column only; the BkgVoucher and
            ' BkgTranNr tie-breakers stay ascending.
            If bDesc Then
                sSort = "DESC"
            Else
                sSort = "ASC"
            End If

            ' Sort holds the enum value as text, so each case compares against CStr of the member;
            ' any unmatched value sorts by entry date.
            Select Case g_GLDataFunctions.Sort
                Case CStr(e_GLFilterSort.stLedgerAcctNumOpp)
                    strSQL = strSQL & "BkgAcctnumOpp " & sSort & ", BkgVoucher, BkgTranNr;"
                Case CStr(e_GLFilterSort.stLedgerDocNum)
                    strSQL = strSQL & "BkgVoucher " & sSort & ", BkgTranNr;"
                Case CStr(e_GLFilterSort.stLedgerGroup)
                    strSQL = strSQL & "BkgVouchergr " & sSort & ", Bkgvoucher, BkgTranNr;"
                Case CStr(e_GLFilterSort.stLedgerDocdate)
                    strSQL = strSQL & "Bkgvoudate " & sSort & ", BkgVoucher, BkgTranNr;"
                Case CStr(e_GLFilterSort.stLedgerDesc)
                    strSQL = strSQL & "Bkgtext " & sSort & ", BkgVoucher, BkgTranNr;"
                Case CStr(e_GLFilterSort.stLedgerAmtD)
                    strSQL = strSQL & "Bkgamountdebit " & sSort & ", BkgVoucher, BkgTranNr;"
                Case CStr(e_GLFilterSort.stLedgerAmtC)
                    strSQL = strSQL & "Bkgamountcredit " & sSort & ", BkgVoucher, BkgTranNr;"
                Case CStr(e_GLFilterSort.stLedgerFCC)
                    strSQL = strSQL & "BkgFCCode " & sSort & ", BkgVoucher, BkgTranNr;"
                Case CStr(e_GLFilterSort.stLedgerFCER)
                    strSQL = strSQL & "BkgExchRate " & sSort & ", BkgVoucher, BkgTranNr;"
                Case CStr(e_GLFilterSort.stLedgerAmtFC)
                    strSQL = strSQL & "BkgFCAmount " & sSort & ", BkgVoucher, BkgTranNr;"
                Case Else
                    strSQL = strSQL & "BkgEntryDate " & sSort & ", BkgVoucher, BkgTranNr;"
            End Select

        Catch ex As Exception
            Throw
        Finally
            CreateSQLLedgerA4 = strSQL
        End Try
    End Function

#End Region

#Region "SQL"
    ''' <summary>
    ''' SQL Server counterpart of CreateSQLLedgerA4, with the same date and sort rules. It reads
    ''' vw_GL_MLG005wT after CreateTableMLG005wT when chk1 is checked, and MLG005 otherwise; both
    ''' sources use the same column names, so one WHERE clause serves both.
    ''' </summary>
    Private Function CreateSQLLedger4() As String
        Dim strSQL As String = String.Empty
        Dim sSort As String

        Try

            If chk1.Checked = True Then
                CreateTableMLG005wT()

                strSQL = "SELECT * FROM vw_GL_MLG005wT "

            Else
                strSQL = "SELECT * From MLG005 "
            End If

            ' Set the WHERE Clause
            strSQL = strSQL & "WHERE ((BkgCO ='" & Replace(txtS10.Text, "'", "''") & "')) "

            If IsDate(mskS0.Text) Or IsDate(mskS1.Text) Then

                If IsDate(mskS0.Text) And IsDate(mskS1.Text) Then
                    ' CONVERT style 101 parses the text as mm/dd/yyyy, matching the format string,
                    ' so the server's language setting does not change how the date is read.
                    strSQL = strSQL & "AND ((BkgEntryDate>=CONVERT(DATETIME,'" & Format(CDate(mskS0.Text), "MM\/dd\/yyyy") & "',101)) AND (BkgEntryDate<=CONVERT(DATETIME,'" & Format(CDate(mskS1.Text), "MM\/dd\/yyyy") & "',101))) "

                ElseIf IsDate(mskS1.Text) Then
                    strSQL = strSQL & "AND ((BkgEntryDate <=CONVERT(DATETIME,'" & Format(CDate(mskS1.Text), "MM\/dd\/yyyy") & "',101))) "

                Else
                    strSQL = strSQL & "AND ((BkgEntryDate >=CONVERT(DATETIME,'" & Format(CDate(mskS0.Text), "MM\/dd\/yyyy") & "',101))) "
                End If
            End If

            ' Add the ORDER BY clause to the SQL statement.
            strSQL = strSQL & " ORDER BY "

            If bDesc Then
                sSort = "DESC"
            Else
                sSort = "ASC"
            End If

            Select Case g_GLDataFunctions.Sort
                Case CStr(e_GLFilterSort.stLedgerAcctNumOpp)
                    strSQL = strSQL & "BkgAcctnumOpp " & sSort & ", BkgVoucher, BkgTranNr;"
                Case CStr(e_GLFilterSort.stLedgerDocNum)
                    strSQL = strSQL & "BkgVoucher " & sSort & ", BkgTranNr;"
                Case CStr(e_GLFilterSort.stLedgerGroup)
                    strSQL = strSQL & "BkgVouchergr " & sSort & ", Bkgvoucher, BkgTranNr;"
                Case CStr(e_GLFilterSort.stLedgerDocdate)
                    strSQL = strSQL & "Bkgvoudate " & sSort & ", BkgVoucher, BkgTranNr;"
                Case CStr(e_GLFilterSort.stLedgerDesc)
                    strSQL = strSQL & "Bkgtext " & sSort & ", BkgVoucher, BkgTranNr;"
                Case CStr(e_GLFilterSort.stLedgerAmtD)
                    strSQL = strSQL & "Bkgamountdebit " & sSort & ", BkgVoucher, BkgTranNr;"
                Case CStr(e_GLFilterSort.stLedgerAmtC)
                    strSQL = strSQL & "Bkgamountcredit " & sSort & ", BkgVoucher, BkgTranNr;"
                Case CStr(e_GLFilterSort.stLedgerFCC)
                    strSQL = strSQL & "BkgFCCode " & sSort & ", BkgVoucher, BkgTranNr;"
                Case CStr(e_GLFilterSort.stLedgerFCER)
                    strSQL = strSQL & "BkgExchRate " & sSort & ", BkgVoucher, BkgTranNr;"
                Case CStr(e_GLFilterSort.stLedgerAmtFC)
                    strSQL = strSQL & "BkgFCAmount " & sSort & ", BkgVoucher, BkgTranNr;"
                Case Else
                    strSQL = strSQL & "BkgEntryDate " & sSort & ", BkgVoucher, BkgTranNr;"
            End Select
        Catch ex As Exception
            Throw
        Finally
            CreateSQLLedger4 = strSQL
        End Try
    End Function
#End Region

End Class
