' Repairs general-ledger lines in MLG005T and converts an older chart of accounts. Auto-balancing
' runs in a fixed order. ABStep1 totals debits and credits per voucher and transaction into one
' temporary table. ABStep2 keeps the groups that are out of balance by more than a
' currency-dependent threshold in a second table, and each surviving voucher passes through
' ValidateAB to ABStep3, which changes one amount and the linked VAT base. The split correction
' needs Step1_CorrectSplit to fill the table named by sSplitErrors before Step2_CorrectSplit reads
' it, and the class-level arrays arrField and arrWhere are rebuilt before each update.
#If CONFIG = "Debug" Then
Imports vallaTro
Imports melraNo
Imports melraNo.innGlobal
Imports fenmeTia
Imports quanoNex
Imports calsaVel
Imports mivelorDatabaseType
Imports ixleNia
Imports clsDMGlobal
Imports System.IO.File
#Else
Imports vallaTro
Imports melraNo
Imports melraNo.innGlobal
Imports fenmeTia
Imports quanoNex
Imports calsaVel
Imports mivelorDatabaseType
Imports ixleNia
Imports clsDMGlobal
Imports System.IO.File
#End If

Partial Public Class ctsGL
    ''' <summary>
    ''' Reads each transaction, voucher and sequence key in the table named by sSplitErrors, which
    ''' Step1_CorrectSplit must fill first. For each key it takes VAT inclusion and percent from the
    ''' MLG004 VAT category and writes them to that line, then writes account, inclusion and percent
    ''' to the row the line links to. Returns True once the loop ends, and False when either table
    ''' is missing or any step raises, because the handler leaves the default.
    ''' </summary>
    Private Function Step2_CorrectSplit() As Boolean
        'PARAMETERS:   None
        'RETURNS:      Boolean
        '              TRUE  - Action Completed
        '              FALSE - Action Did Not Complete

        Dim sSQL As String
        Dim oDataView1 As DataView
        Dim oDataView2 As DataView
        Dim oDataView3 As DataView
        Dim objField As CreateutField
        Dim objField2 As CreateutField
        Dim lLoop As Long

        Dim nTranNr As Integer
        Dim nVoucherSeq As Integer
        Dim nVoucherVatSeq As Integer
        Dim sVoucher As String
        Dim sAccountNr As String
        Dim bVATInclusive As Boolean
        Dim nVatPercent As Double
        Dim sVATCode As String

        Try

            ' And does not short-circuit, so both existence checks always run; the loop is reached
            ' only when MLG004 and the split table both exist.
            If BLLDF.TableExists(innEnums.Databases.Company, "MLG004") And BLLDF.TableExists(innEnums.Databases.Company,
            sSplitErrors) = True Then
                sSQL = "SELECT * from " & sSplitErrors & "; "
                oDataView1 = BLLDF.ExecuteDataTable(innEnums.Databases.Company, sSQL).DefaultView
                If oDataView1.Count <> 0 Then
                    For lLoop = 0 To oDataView1.Count - 1
                        ' A fresh CreateutField is made for each row, so fields set for an earlier
                        ' row are not carried into this update.
                        objField = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                        ' These three values together locate a single MLG005T row, and every later
                        ' query and where entry for this row uses them.
                        nTranNr = oDataView1(lLoop).Item("BkgTranNr")
                        sVoucher = F.GetFieldContents(oDataView1(lLoop).Item("Bkgvoucher").ToString)
                        nVoucherSeq = oDataView1(lLoop).Item("Bkgvouchseq")

                        sSQL = "SELECT * FROM MLG005T Where BkgTranNr= " & nTranNr & " AND Bkgvoucher = " & sVoucher & " AND " &
                        "Bkgvouchseq = " & nVoucherSeq & " Order By BkgVouchseq;"
                        oDataView2 = BLLDF.ExecuteDataTable(innEnums.Databases.Company, sSQL).DefaultView
                        If oDataView2.Count <> 0 Then
                            ' Bkgvouseqvat holds a Bkgvouchseq of another row in the same
                            ' transaction and voucher; it is kept as a number for the second
                            ' update below.
                            nVoucherVatSeq = F.GVal(F.GetFieldContents(oDataView2(0).Item("Bkgvouseqvat").ToString))
                            sVATCode = F.GetFieldContents(oDataView2(0).Item("BkgVATCode").ToString)
                            ' Apostrophes are doubled so a code containing one stays inside the
                            ' quoted literal.
                            sSQL = "SELECT * from MLG004 Where Vatcat= '" & sVATCode.Replace("'", "''") & "';"
                            oDataView3 = BLLDF.ExecuteDataTable(innEnums.Databases.Company, sSQL).DefaultView

                            ' When the category exists, its VAT account, percent and inclusive
                            ' flag are used; otherwise the line's own Bkgvatp supplies the
                            ' account, percent is 0 and inclusion is off. Example: a found
                            ' category with VATPercent 15 gives nVatPercent 15, and a missing
                            ' category gives 0.
                            If oDataView3.Count <> 0 Then
                                sAccountNr = F.GetFieldContents(oDataView3(0).Item("Vatnumvat").ToString)
                                nVatPercent = g_DataFunctions.GetValue(F.GetFieldContents( _
                                    oDataView3(0).Item("VATPercent").ToString), False)
                                bVATInclusive = oDataView3(0).Item("VatInclu")

                            Else
                                sAccountNr = F.GetFieldContents(oDataView2(0).Item("Bkgvatp").ToString)
                                nVatPercent = 0
                                bVATInclusive = False
                            End If
                            objField.SetSQLFields("BkgVATIncl", CStr(bVATInclusive), innEnums.enuDataTypes.dtcheck)
                            objField.SetSQLFields("BkgVATPercent", CStr(nVatPercent), innEnums.enuDataTypes.dtnumeric)
                            ' arrField and arrWhere are class-level arrays that ABStep3 also uses,
                            ' so they are cleared before rebuilding to keep entries from an
                            ' earlier row out of this update.
                            arrField = Nothing
                            arrWhere = Nothing
                            arrField = objField.GetSQLFields()

                            ' The three where entries and the SELECT passed alongside both
                            ' identify the same single MLG005T row.
                            ReDim Preserve arrWhere(0)
                            arrWhere(0).Name = "BkgTranNr"
                            arrWhere(0).Value = " = " & nTranNr

                            ReDim Preserve arrWhere(1)
                            arrWhere(1).Name = "Bkgvoucher"
                            arrWhere(1).Value = " = " & sVoucher

                            ReDim Preserve arrWhere(2)
                            arrWhere(2).Name = "Bkgvouchseq"
                            arrWhere(2).Value = " = " & nVoucherSeq

                            sSQL = "SELECT * FROM MLG005T Where BkgTranNr= " & nTranNr & " AND Bkgvoucher = " & sVoucher & " AND " &
                                "Bkgvouchseq = " & nVoucherSeq & " Order By BkgVouchseq;"
                            BLLDF.UpdateDataWithValidation(innEnums.Databases.Company, arrField, "MLG005T",
                                arrWhere, sSQL)

                            ' The second lookup targets the linked row, with the same transaction
                            ' and voucher but sequence nVoucherVatSeq; when it does not exist,
                            ' only the first update is made.
                            sSQL = "SELECT * FROM MLG005T Where BkgTranNr= " & nTranNr & " AND Bkgvoucher = " & sVoucher & " AND " &
                            "Bkgvouchseq = " & nVoucherVatSeq & " Order By BkgVouchseq;"
                            oDataView3 = BLLDF.ExecuteDataTable(innEnums.Databases.Company, sSQL).DefaultView
                            If oDataView3.Count <> 0 Then
                                objField2 = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                                ' Unlike the first row, the linked row also receives the account
                                ' number chosen above.
                                objField2.SetSQLFields("Bkgacctnum", sAccountNr, innEnums.enuDataTypes.dttext)
                                objField2.SetSQLFields("BkgVATIncl", CStr(bVATInclusive), innEnums.enuDataTypes.dtcheck)
                                objField2.SetSQLFields("BkgVATPercent", CStr(nVatPercent), innEnums.enuDataTypes.dtnumeric)
                                arrField = Nothing
                                arrWhere = Nothing
                                arrField = objField2.GetSQLFields()

                                ReDim Preserve arrWhere(0)
                                arrWhere(0).Name = "BkgTranNr"
                                arrWhere(0).Value = " = " & nTranNr

                                ReDim Preserve arrWhere(1)
                                arrWhere(1).Name = "Bkgvoucher"
                                arrWhere(1).Value = " = " & sVoucher

                                ReDim Preserve arrWhere(2)
                                arrWhere(2).Name = "Bkgvouchseq"
                                arrWhere(2).Value = " = " & nVoucherVatSeq

                                sSQL = "SELECT * FROM MLG005T Where BkgTranNr= " & nTranNr & " AND Bkgvoucher = " & sVoucher & " AND " &
                                    "Bkgvouchseq = " & nVoucherVatSeq & " Order By BkgVouchseq;"
                                BLLDF.UpdateDataWithValidation(innEnums.Databases.Company, arrField, "MLG005T",
                                    arrWhere, sSQL)
                            End If
                        End If
                    Next lLoop
                End If
            Else
                ' Leaves the Try without reaching Return True, so the function yields False.
                Exit Try
            End If


            Return True
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Fills the split-error list with SELECT INTO: every MLG005T row that links to another
    ''' sequence (Bkgvouseqvat &gt; 0) and whose BkgVATPercent exceeds 1, ordered by its key. SELECT
    ''' INTO creates the target table, so the name held in sSplitErrors must not already exist.
    ''' Returns -1 after the statement, or 0 if it raises.
    ''' </summary>
    Private Function Step1_CorrectSplit() As Integer

        Dim sSQL As String

        Try

            sSQL = "SELECT MLG005T.BkgTranNr, MLG005T.Bkgvoucher, MLG005T.Bkgvouchseq " &
                   "INTO " & sSplitErrors & " From MLG005T Where (((MLG005T.Bkgvouseqvat) > 0) And " &
            "((MLG005T.BkgVATPercent) > 1)) ORDER BY MLG005T.BkgTranNr, MLG005T.Bkgvoucher, MLG005T.Bkgvouchseq;"
            BLLDF.ExecuteSQL(innEnums.Databases.Company, sSQL)


            Return -1
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Entry point for auto-balancing. It creates two temporary tables named in sUnbal1A and
    ''' sUnbal2A, fills them through ABStep1 and then ABStep2, and passes each unbalanced voucher
    ''' through ValidateAB to ABStep3. Returns True and drops the temporary tables only when both
    ''' fill steps succeed; on an early exit the tables are left in place and the result is False.
    ''' </summary>
    Public Function AutoBalance() As Boolean

        Dim bCreate As Boolean
        Dim oDataView1 As DataView
        Dim lTranNr As Integer
        Dim nLoop1 As Short
        Dim nAddDebit1 As Short
        Dim sSQL As String

        Try

            ' Both names must be set before ABStep1 and ABStep2 run, since both steps build their
            ' SQL from these fields.
            sUnbal1A = CreateTemporaryTable("Unbal_1A", (7), "")
            sUnbal2A = CreateTemporaryTable("Unbal_2A", (7), "")
            ' ABStep2 reads the totals table that ABStep1 wrote, so it runs only when ABStep1
            ' reported success.
            bCreate = ABStep1
            If bCreate = True Then
                bCreate = ABStep2
            Else
                Exit Try
            End If

            If bCreate = True Then

                sSQL = "SELECT * from  " & sUnbal2A & "; "
                oDataView1 = BLLDF.ExecuteDataTable(innEnums.Databases.Company, sSQL).DefaultView
                If oDataView1.Count <> 0 Then

                    For nLoop1 = 0 To oDataView1.Count - 1
                        ' ValidateAB returns 0 for vouchers whose line counts rule them out; only
                        ' a positive result calls ABStep3, with that result as nSide.
                        nAddDebit1 = ValidateAB(oDataView1, nLoop1)
                        If nAddDebit1 > 0 Then
                            ' Unbal_2A has one row per voucher and transaction, while ABStep3
                            ' loads every row of the transaction, so a transaction spanning
                            ' several vouchers can reach ABStep3 more than once.
                            lTranNr = CInt(Val(Format(oDataView1(nLoop1).Item("BkgTranNr").ToString, "{0}")))
                            bCreate = ABStep3(lTranNr, nAddDebit1)
                        End If
                        ' Stops processing the remaining vouchers once the VB Err object reports
                        ' an error.
                        If Err.Number <> 0 Then Exit For
                    Next nLoop1

                End If
            Else
                Exit Try
            End If


            AutoBalance = True
            ' The result is assigned before cleanup, so a failure while deleting the temporary
            ' tables is caught and the function still returns True.
            Call g_DatafunctionsDB.DeleteTempTables(globalvars.g_lCompanyNr.ToString() & "7")

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Balances one transaction by changing a single amount. With nSide 1 only credits are
    ''' candidates, with 2 only debits, and any other value lets both compete. The largest candidate
    ''' gets the rounded imbalance added to it, written to the credit column for side 1 and the
    ''' debit column otherwise. A linked BkgVATBase is then raised by the new amount. Returns True
    ''' unless something raises.
    ''' </summary>
    Private Function ABStep3(ByVal lTranNr As Long, ByVal nSide As Integer) As Boolean

        Dim sSQL As String
        Dim oLocalDataView As DataView
        Dim lLoop1 As Short
        Dim nSeq As Long
        Dim nAmount1 As Double
        Dim nAmount2 As Double
        Dim nDifference As Double
        Dim nVatAmount As Double
        Dim nVatPercent As Double
        Dim nVatSeqNr As Long
        Dim oField As CreateutField
        Dim sWhereSQL As String
        Dim nFormatNr As Long
        Dim nDecimal As Integer
        Dim sNestedWhereSQL As String
        Dim sFind As String


        Try

            sSQL = ABStep3Q(lTranNr)

            oLocalDataView = BLLDF.ExecuteDataTable(innEnums.Databases.Company, sSQL).DefaultView
            If oLocalDataView.Count <> 0 Then

                For lLoop1 = 0 To oLocalDataView.Count - 1
                    ' Each row contributes its debit, or its credit only when the debit is zero,
                    ' so a row with both columns filled counts only its debit.
                    nAmount1 = g_DataFunctions.GetValue(Format(oLocalDataView(lLoop1).Item("BkgAmountDebit").ToString(), "{0}"), False)

                    If nAmount1 = 0 Then
                        nAmount2 = g_DataFunctions.GetValue(Format(oLocalDataView(lLoop1).Item("BkgAmountcredit").ToString(), "{0}"), False)
                    Else
                        nAmount2 = 0
                    End If

                    ' nDifference collects the debit total and nVatAmount the credit total.
                    ' nVatPercent tracks the largest candidate amount and nSeq its Bkgvouchseq;
                    ' because the test is strictly greater, a tie keeps the earlier row.
                    nDifference += nAmount1
                    nVatAmount += nAmount2

                    If nAmount1 > 0 Then
                        If nSide <> 1 Then
                            If nAmount1 > nVatPercent Then
                                nVatPercent = nAmount1
                                nSeq = Val(Format(oLocalDataView(lLoop1).Item("Bkgvouchseq").ToString(), "{0}"))
                            End If
                        End If
                    Else

                        If nSide <> 2 Then
                            If nAmount2 > nVatPercent Then
                                nVatPercent = nAmount2
                                nSeq = Val(Format(oLocalDataView(lLoop1).Item("Bkgvouchseq").ToString(), "{0}"))
                            End If
                        End If
                    End If

                Next lLoop1
                ' Example with nSide 1: debits 100.00, credits 60.00 at seq 2 and 39.99 at seq 3.
                ' The largest credit is 60.00 at seq 2, and the difference is 100.00 − 99.99 =
                ' 0.01, not negated, so seq 2's credit becomes 60.01. For other sides the sign
                ' flips, giving credits minus debits.
                nDifference = nDifference - nVatAmount

                If nSide <> 1 Then
                    nDifference = nDifference * -1
                End If

                ' The difference is rounded using the decimal count of the company currency
                ' format, so remainders below that precision round to zero and leave the
                ' transaction untouched.
                nFormatNr = g_DatafunctionsDB.ReturnFormat(globalvars.g_sCompanyCurrency)
                nDecimal = g_DatafunctionsDB.ReturnFormatInfo(nFormatNr, 3)

                nDifference = g_DatafunctionsDB.ReturnRoundVal1(nDifference, 4, nDecimal)

                If nDifference <> 0 Then

                    nVatPercent = nVatPercent + nDifference

                    ' Find on a view sorted by Bkgvouchseq returns the index of the row with key
                    ' nSeq, or -1. If no amount was positive, nSeq stays 0 and nothing is written
                    ' unless some row has sequence 0.
                    oLocalDataView.Sort = "Bkgvouchseq"
                    lLoop1 = oLocalDataView.Find(nSeq)

                    If lLoop1 >= 0 Then
                        oField = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                        ' A nonzero Bkgvouseqvat means this row links to another sequence; the
                        ' row's BkgVATBase is kept in nAmount1 for the base update below.
                        nVatSeqNr = Val(Format(oLocalDataView(lLoop1).Item("Bkgvouseqvat").ToString(), "{0}"))
                        If nVatSeqNr <> 0 Then
                            nAmount1 = g_DataFunctions.GetValue(Format(oLocalDataView(lLoop1).Item("BkgVATBase").ToString(), "{0}"), False)
                        End If

                        ' nVatPercent now holds the corrected amount, that is the largest
                        ' candidate plus the difference.
                        If nSide = 1 Then
                            oField.SetSQLFields("BkgAmountcredit", CStr(nVatPercent), innEnums.enuDataTypes.dtnumeric)
                        Else
                            oField.SetSQLFields("BkgAmountDebit", CStr(nVatPercent), innEnums.enuDataTypes.dtnumeric)
                        End If

                        Err.Number = 0

                        ' Linked case: the amount field and a BkgVATBase equal to the saved base
                        ' plus the new amount go together in one update of the row at sequence
                        ' nVatSeqNr, matched by transaction and sequence only. Example: a base of
                        ' 50.00 and a new amount of 60.01 give 110.01.
                        If nVatSeqNr <> 0 Then
                            sFind = "Bkgvouchseq=" & nVatSeqNr
                            oLocalDataView.Find(sFind)
                            If oLocalDataView.Count <> 0 Then
                                oField.SetSQLFields("BkgVATBase", CStr(nAmount1 + nVatPercent), innEnums.enuDataTypes.dtnumeric)

                                arrField = Nothing
                                arrField = oField.GetSQLFields()

                                ReDim Preserve arrWhere(0)
                                arrWhere(0).Name = "BkgTranNr"
                                arrWhere(0).Value = " = " & lTranNr

                                ReDim Preserve arrWhere(1)
                                arrWhere(1).Name = "Bkgvouchseq"
                                arrWhere(1).Value = " = " & nVatSeqNr


                                sNestedWhereSQL = "SELECT * FROM MLG005T Where BkgTranNr= " & lTranNr & "  AND Bkgvouchseq = " & nVatSeqNr & " "
                                BLLDF.UpdateDataWithValidation(innEnums.Databases.Company, arrField, "MLG005T", arrWhere,
                                    sNestedWhereSQL)
                            End If
                        Else
                            ' Unlinked case: the view is re-sorted by Bkgvouseqvat to find a row
                            ' that links to nSeq. That row's amount on the chosen side, plus the
                            ' corrected amount, becomes BkgVATBase, and the update is applied to
                            ' the row at nSeq.
                            oLocalDataView.Sort = "Bkgvouseqvat"
                            lLoop1 = oLocalDataView.Find(nSeq)
                            If lLoop1 >= 0 Then
                                If nSide = 1 Then
                                    nAmount1 = g_DataFunctions.GetValue(Format(oLocalDataView(lLoop1).Item("BkgAmountcredit").ToString(), "{0}"), False)
                                Else
                                    nAmount1 = g_DataFunctions.GetValue(Format(oLocalDataView(lLoop1).Item("BkgAmountDebit").ToString(), "{0}"), False)
                                End If
                                nAmount1 = nVatPercent + nAmount1
                                oField.SetSQLFields("BkgVATBase", CStr(nAmount1), innEnums.enuDataTypes.dtnumeric)

                                arrField = Nothing
                                arrField = oField.GetSQLFields()

                                ReDim Preserve arrWhere(0)
                                arrWhere(0).Name = "BkgTranNr"
                                arrWhere(0).Value = " = " & lTranNr

                                ReDim Preserve arrWhere(1)
                                arrWhere(1).Name = "Bkgvouchseq"
                                arrWhere(1).Value = " = " & nSeq

                                sNestedWhereSQL = "SELECT * FROM MLG005T Where BkgTranNr= " & lTranNr & "  AND Bkgvouchseq = " & nSeq & " "
                                BLLDF.UpdateDataWithValidation(innEnums.Databases.Company, arrField, "MLG005T", arrWhere,
                                    sNestedWhereSQL)
                            End If
                        End If
                    End If
                End If
            End If

            ABStep3 = True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Builds the query for every MLG005T row of one transaction, ordered by Bkgvouchseq so ABStep3
    ''' reads the lines in sequence; DISTINCTROW is Access SQL. If building raises, the text built
    ''' so far is returned.
    ''' </summary>
    Private Function ABStep3Q(ByVal lTranNr As Long) As String

        Dim sWorkSQL As String = String.Empty
        Try

            sWorkSQL = "SELECT DISTINCTROW MLG005T.* "
            sWorkSQL = sWorkSQL & "FROM MLG005T "
            sWorkSQL = sWorkSQL & "WHERE ((MLG005T.BkgTranNr = " & lTranNr & ")) "
            sWorkSQL = sWorkSQL & "ORDER BY MLG005T.Bkgvouchseq;"


        Catch ex As Exception

        End Try

        ABStep3Q = sWorkSQL

    End Function

    ''' <summary>
    ''' Decides whether a voucher row from Unbal_2A goes on to ABStep3. It returns the default 0
    ''' when either count is zero, when the counts are equal, or when neither count is 1. Only
    ''' one-against-many vouchers continue, for example 1 debit with 3 credits, or 4 debits with 1
    ''' credit, and for those both branches set bSuccess True.
    ''' </summary>
    Private Function ValidateAB(ByVal dvTemp As DataView, ByVal nCount As Short) As Integer

        Dim nDebitCount As Short
        Dim nCreditCount As Short
        Dim bSuccess As Boolean

        Try

            ' The counts come from ABStep1's Count columns, which count only non-null amounts.
            nDebitCount = Val(Format(dvTemp(nCount).Item("CountofBkgamountDebit").ToString(), "{0}"))
            nCreditCount = Val(Format(dvTemp(nCount).Item("CountofBkgamountCredit").ToString(), "{0}"))
            If nDebitCount = 0 Or nCreditCount = 0 Then
                Exit Try
            End If
            If nDebitCount = nCreditCount Then
                Exit Try
            End If

            If nDebitCount <> 1 And nCreditCount <> 1 Then
                Exit Try
            End If

            If nDebitCount > nCreditCount Then
                bSuccess = True
            Else
                bSuccess = True
            End If

            Return CInt(bSuccess)

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Copies from Unbal_1A into Unbal_2A only the voucher and transaction groups whose debit and
    ''' credit sums differ by at least a threshold tied to the currency's decimal count. Returns
    ''' True when Err.Number is zero afterwards.
    ''' </summary>
    Private Function ABStep2() As Boolean

        Dim sSQL As String
        Dim nFormat As Long
        Dim nDecimal As Integer
        Dim sSignificant As String


        Try
            sSQL = String.Empty

            nFormat = g_DatafunctionsDB.ReturnFormat(globalvars.g_sCompanyCurrency)
            nDecimal = g_DatafunctionsDB.ReturnFormatInfo(nFormat, 3)

            ' For nonzero decimals the threshold is "0.", then nDecimal+3 zeros, then 9: 2
            ' decimals give 0.000009 and 3 decimals give 0.0000009. With 0 decimals the formula
            ' would give 0.0009, and the fixed 0.000009 is used instead.
            If nDecimal = 0 Then
                sSignificant = "0.000009"
            Else
                sSignificant = "0." & New String("0"c, nDecimal + 3) & "9"
            End If

            sSQL = sSQL & "SELECT DISTINCTROW " & sUnbal1A & ".Bkgvoucher, "
            sSQL = sSQL & "" & sUnbal1A & ".BkgTranNr, "
            sSQL = sSQL & "" & sUnbal1A & ".CountOfBkgamountDebit, "
            sSQL = sSQL & "" & sUnbal1A & ".CountOfBkgamountCredit INTO " & sUnbal2A & " "
            sSQL = sSQL & "FROM " & sUnbal1A & " "
            ' Abs needs both sums to be non-null, which ABStep1's null-to-zero updates ensure.
            sSQL = sSQL & "WHERE (((Abs([SumOfBkgamountDebit]-[SumOfBkgamountCredit]))>="
            sSQL = sSQL & sSignificant & "));"
            BLLDF.ExecuteSQL(innEnums.Databases.Company, sSQL)
            ' If the first statement left an error in Err, it is retried with the fixed 0.000009
            ' threshold.
            If Err.Number <> 0 Then
                sSQL = "SELECT DISTINCTROW " & sUnbal1A & ".Bkgvoucher, " & sUnbal1A & ".BkgTranNr, " &
                       sUnbal1A & ".CountOfBkgamountDebit, " & sUnbal1A &
                       ".CountOfBkgamountCredit INTO " & sUnbal2A &
                       " FROM " & sUnbal1A &
                       " WHERE (((Abs([SumOfBkgamountDebit]-[SumOfBkgamountCredit]))>=0.000009));"
                BLLDF.ExecuteSQL(innEnums.Databases.Company, sSQL)
            End If

            ABStep2 = (Err.Number = 0)

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Builds Unbal_1A with one row per voucher and transaction in MLG005T, holding the sum and
    ''' count of debit and credit amounts. SELECT INTO creates the table named in sUnbal1A, which
    ''' AutoBalance sets first.
    ''' </summary>
    Private Function ABStep1() As Boolean
        'DESCRIPTION:   Select Unbalanced Transactions
        'PARAMETERS:    None
        'RETURNS:       Boolean
        '               TRUE  - Action Completed
        '               False - Action Did Not Complete

        Dim sSQL As String

        Try

            sSQL = "SELECT DISTINCTROW MLG005T.Bkgvoucher, MLG005T.BkgTranNr, "
            sSQL = sSQL & "Sum(MLG005T.BkgamountDebit) AS SumOfBkgamountDebit, "
            sSQL = sSQL & "Sum(MLG005T.BkgamountCredit) AS SumOfBkgamountCredit, "
            sSQL = sSQL & "Count(MLG005T.BkgamountDebit) AS CountOfBkgamountDebit, "
            sSQL = sSQL & "Count(MLG005T.BkgamountCredit) AS CountOfBkgamountCredit "
            sSQL = sSQL & "INTO " & sUnbal1A & " "
            sSQL = sSQL & "FROM MLG005T "
            sSQL = sSQL & "GROUP BY MLG005T.Bkgvoucher, MLG005T.BkgTranNr "
            sSQL = sSQL & "ORDER BY MLG005T.Bkgvoucher, MLG005T.BkgTranNr;"
            BLLDF.ExecuteSQL(innEnums.Databases.Company, sSQL)

            ' SQL Sum returns Null when every amount in a group is Null. Setting those sums to 0
            ' lets ABStep2's Abs(debit − credit) compare as a number instead of yielding Null and
            ' dropping the group.
            sSQL = "UPDATE " & sUnbal1A & " SET " & sUnbal1A & ".SumOfBkgamountDebit = 0 " &
                   "WHERE (((" & sUnbal1A & ".SumOfBkgamountDebit) Is Null));"
            BLLDF.ExecuteSQL(innEnums.Databases.Company, sSQL)

            sSQL = "UPDATE " & sUnbal1A & " SET " & sUnbal1A & ".SumOfBkgamountCredit = 0 " &
                   "WHERE (((" & sUnbal1A & ".SumOfBkgamountCredit) Is Null));"
            BLLDF.ExecuteSQL(innEnums.Databases.Company, sSQL)


            ABStep1 = (Err.Number = 0)

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds the BkgTranNr index to MLG005T once. SchemaTable is searched for the index by name and
    ''' table, and only when there is no match is the index created: with Access syntax on Access,
    ''' otherwise as a nonclustered index on the PRIMARY filegroup. Returns True after the check,
    ''' whether or not an index was created.
    ''' </summary>
    Private Function Check9() As Boolean
        'DESCRIPTION:   BkgTranNr index added to MLG005T table.
        'PARAMETERS:    none
        'RETURNS:       TRUE/FALSE
        '               TRUE  - Action Completed
        '               FALSE - Action Did Not Complete
        Dim bIsUpgraded As Boolean
        Dim arrTables() As DataRow
        Dim sCheck As String
        Dim sTable As String
        Dim ssType As String
        Dim sSQL As String
        Dim sIndex As String = ""

        Try

            sCheck = ""
            sTable = ""
            ssType = ""
            sSQL = ""
            arrTables = Nothing
            ssType = "9"
            sTable = "MLG005T"
            ssType = "Adding Index"
            sCheck = "BkgTranNrKey"

            Try
                ' A failure here is swallowed and leaves arrTables as Nothing, so the Length test
                ' below raises and the outer handler leaves the result False.
                arrTables = Me.SchemaTable.Select("INDEX_NAME = '" & sCheck & "' AND TABLE_NAME ='" & sTable & "'")
            Catch ex As Exception
            End Try

            bIsUpgraded = False
            If arrTables.Length > 0 Then bIsUpgraded = True

            If Not bIsUpgraded Then
                'add index
                If g_nDatabaseType = CurrType.dtUSERTYPEAccess Then

                    sSQL = "CREATE INDEX BkgTranNrKey on MLG005T (BkgTranNr)"

                Else

                    sSQL = "CREATE NONCLUSTERED INDEX BkgTranNrKey ON " &
                           "MLG005T (BkgTranNr) ON [PRIMARY]"

                End If

                Call Me.BLLDF.ExecuteSQL(innEnums.Databases.Company, sSQL)
            End If
            Check9 = True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Removes every MLCTF row whose Code starts with "GLR"; Left([Code],3) is Access SQL. Returns
    ''' True once the delete completes.
    ''' </summary>
    Private Function Check3() As Boolean
        'DESCRIPTION:  Delete The Definition For The Report Name
        '              GLReport (Cash Receipt) From MLCTF
        'PARAMETERS:   None
        'RETURNS:      True/False
        '              TRUE  - Action Completed
        '              FALSE - Action Did Not Complete

        Dim ssType As String
        Dim sCheck As String
        Dim sTable As String
        Dim sSQL As String

        ssType = "3"
        sCheck = "Code"
        sTable = "MLCTF"

        Try

            sSQL = "DELETE MLCTF.* From MLCTF WHERE (((Left([Code],3))='GLR'));"
            Call Me.BLLDF.ExecuteSQL(innEnums.Databases.Company, sSQL)

            Check3 = True

        Catch ex As Exception

        End Try

    End Function

#Region "S129 conversion"
    ''' <summary>
    ''' Fills the chart of accounts for an upgraded database. Stored-procedure databases run
    ''' SQL_Step1; others run Step1, Step2, Step3 and Step4 in order, each only when the previous
    ''' one returned True, so a chart that is already filled (Step1 False) stops the chain. The
    ''' chained result is held in S129Routines, but Return True is what the caller receives whenever
    ''' nothing raises.
    ''' </summary>
    Public Function S129Routines() As Boolean
        'DESCRIPTION:  IMPORT VERSION 129 CHART OF ACCOUNTS INTO VERSION 130 DATABASE
        'PARAMETERS:   None
        'RETURNS:      Boolean
        '              TRUE  - Action Completed
        '              FALSE - Action Did Not Complete

        'Routine:

        '       S129Routine   -   Fills The New Tables Added In S130
        '                         With Data From Version 129


        Try
            Select Case Me.g_nDatabaseType
                Case innEnums.databaseType.cPROCEDUREDSQL
                    S129Routines = Me.SQL_Step1()

                Case Else
                    S129Routines = Me.Step1
                    If S129Routines = True Then S129Routines = Me.Step2
                    If S129Routines = True Then S129Routines = Me.Step3
                    If S129Routines = True Then S129Routines = Me.Step4

            End Select

            Return True
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Runs GL_FillChartOfAccounts with no parameters. Returns True only when the procedure yields
    ''' no rows, and False when it returns rows or raises.
    ''' </summary>
    Private Function SQL_Step1() As Boolean

        Dim bData As Boolean
        Dim ods As DataView
        Dim sProcedureName As String = String.Empty


        Try

            ods = New DataView()

            sProcedureName = "GL_FillChartOfAccounts"

            ods = Me.BLLDF.ExecuteStoredProcedureData(innEnums.Databases.Company, sProcedureName, Nothing).DefaultView

            bData = ods.Count = 0
            SQL_Step1 = bData

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Returns True when [Chart of Accounts] holds no rows, which lets S129Routines continue; a
    ''' non-empty table returns False and stops the chain. If the count query returns no row,
    ''' lResult stays 0 and the result is True.
    ''' </summary>
    Private Function Step1() As Boolean
        'DESCRIPTION:  CHECK TO SEE IF THE NEW TABLES HAVE BEEN FILLED
        'PARAMETERS:   None
        'RETURNS:      Boolean
        '              TRUE  - Action Completed
        '              FALSE - Action Did Not Complete

        Dim oDataView As DataView = Nothing
        Dim lResult As Long
        Dim sSQL As String
        Dim bResult As Boolean

        Try

            sSQL = "SELECT Count([Chart of Accounts].Nr) AS CountOfNr FROM [Chart of Accounts];"
            oDataView = Me.BLLDF.ExecuteDataTable(innEnums.Databases.Company, sSQL).DefaultView
            If oDataView.Count <> 0 Then
                lResult = Val(Format(oDataView(0).Item("CountOfNr").ToString(), "{0}"))
            End If

            bResult = (lResult = 0)
            Step1 = bResult

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Appends every [Chart Categories] row to [Chart of Accounts] as an account with Kind 0.
    ''' Category is set to the category Nr, and the entered and updated audit columns are copied
    ''' across. Returns True once the insert completes.
    ''' </summary>
    Private Function Step2() As Boolean
        'DESCRIPTION:  WRITE THE CATEGORIES DATA TO THE CHART OF ACCOUNTS
        '              TABLE ONLY, FOR A COMBINED CHART.  ADD THE APPROPRIATE
        '              CATEGORY CODES FOR ORIGINALLY SEPARATE CHARTS.
        'PARAMETERS:   None
        'RETURNS:      Boolean
        '              TRUE   - IF THE DATA IS SUCCESSFULLY WRITTEN TO THE
        '                       CORRECT RECORD(s)
        '              FALSE  - OTHERWISE

        Dim sSQL As String

        Try

            sSQL = "INSERT INTO [Chart of Accounts] ( Code, Description, Kind, Category, [Date Entered], " &
                   "[Entered By], [Date Updated], [Updated By] ) " &
                   "SELECT [Chart Categories].Code, [Chart Categories].Description, 0 AS Expr1, " &
                   "[Chart Categories].Nr, [Chart Categories].[Date Entered], " &
                   "[Chart Categories].[Entered By], [Chart Categories].[Date Updated], " &
                   "[Chart Categories].[Updated By] " &
                   "FROM [Chart Categories];"

            Me.BLLDF.ExecuteSQL(innEnums.Databases.Company, sSQL)

            Step2 = True

        Catch ex As Exception

        End Try

    End Function

#End Region

End Class
