' Repairs the Bkgvouseqvat column of MLG005T voucher lines, which points at another line of the
' same voucher and transaction by its Bkgvouchseq. CorrectVATSeq runs a chain of step functions on
' Access databases only. Each step starts only if the previous one returned True, then the final
' clean-up step always runs and the company's temporary tables are dropped. The steps share
' class-level state: temporary-table names such as sBad_Vouchers and sBad_VouchersA, and the
' arrField and arrWhere arrays that each row update fills before calling
' BLLDF.UpdateDataWithValidation. Every step swallows its exceptions and reports failure only
' through a False return.
Option Strict Off
Option Explicit On

Imports mivelor.Extensions
Imports vallaTro.Extensions
Imports fennoNex.Extensions
Imports quanoNex.Extensions
Imports melraNo.innGlobal
Imports ixleNia.innFormats
Imports bradeZo.ctsGL

Partial Public Class ctsGL
	Inherits Object

    Private Function ProcessNonSplit_Step3(ByVal dvMLG005T As DataView, ByVal lTranNr As Integer, ByVal lVoucher As Integer) As Boolean

        Dim bSplit As Boolean
        Dim lVatAcctVoucherSeq As long
        Dim iDebitCredit As Integer
        Dim dDebit As Double, dCredit As Double, dVatBase As Double
        Dim j As Integer
        Dim i As Integer
        Dim sSql As String

        ProcessNonSplit_Step3 = False

        Try

            dim oUtility = new quanonex.createutfield(g_ndatabasetype,globalvars.g_sDateFormat)
            If dvMLG005T.Count = 2 Then ' PRVO UPDATE drugi dio 
                j = 1
                oUtility.SetSQLFields("Bkgvouseqvat",Nothing,0)
                ReDim arrField(0)
                arrField = oUtility.GetSQLFields()

                ReDim Preserve arrWhere(0)
                arrWhere(0).Name = "BkgTranNr"
                ' The where values carry their own " = " operator; arrWhere is shared class state,
                ' so all three slots are rewritten before every update.
                arrWhere(0).Value = " = " & lTranNR

                ReDim Preserve arrWhere(1)
                arrWhere(1).Name = "Bkgvoucher"
                arrWhere(1).Value = " = " & lVoucher

                ReDim Preserve arrWhere(2)
                arrWhere(2).Name = "Bkgvouchseq"
                arrWhere(2).Value = " = " & j


                sSQL = "SELECT * FROM MLG005T Where BkgTranNr= " & lTranNr & " AND Bkgvoucher = " & lVoucher & " AND Bkgvouchseq = " & j & " Order By BkgVouchseq;"

                BLLDF.UpdateDataWithValidation(1,arrField, "MLG005T", arrWhere, sSQL)
                ProcessNonSplit_Step3 = True
                Exit Function
            End If

            ' Only counts other than 2 get here; a voucher with fewer than two lines throws on
            ' these indexes and the function returns False, so at least three lines exist when row
            ' 2 is read below.
            dVatBase = g_DataFunctions.GetValue(Format(dvMLG005T(0).Item("BkgVATBase").ToString(), "{0}"), False)
            dDebit = g_DataFunctions.GetValue(Format(dvMLG005T(1).Item("BkgAmountDebit").ToString(), "{0}"), False)
            dCredit = g_DataFunctions.GetValue(Format(dvMLG005T(1).Item("BkgAmountcredit").ToString(), "{0}"), False)

            ' Exact Double equality picks the side. Example: base 100 with row 1 debit 100 and
            ' credit 0 gives iDebitCredit 1 (debit); credit 100 and debit 0 gives 2; debit 100
            ' with credit 5 matches neither, so row 2 is tried.
            If (dDebit = dVatBase And dCredit = 0) Then
                iDebitCredit = 1
                bSplit = True
            ElseIf (dCredit = dVatBase And dDebit = 0) Then
                iDebitCredit = 2
                bSplit = True
            End If

            If bSplit Then
                ' The pointer kept is the VAT line's own Bkgvouchseq value, not its index in the
                ' view.
                lVatAcctVoucherSeq = g_DataFunctions.GetValue(Format(dvMLG005T(1).Item("Bkgvouchseq").ToString(), "{0}"), False)
            Else
                dDebit = g_DataFunctions.GetValue(Format(dvMLG005T(2).Item("BkgAmountDebit").ToString(), "{0}"), False)
                dCredit = g_DataFunctions.GetValue(Format(dvMLG005T(2).Item("BkgAmountcredit").ToString(), "{0}"), False)

                If (dDebit = dVatBase And dCredit = 0) Then
                    iDebitCredit = 1
                    bSplit = True
                ElseIf (dCredit = dVatBase And dDebit = 0) Then
                    iDebitCredit = 2
                    bSplit = True
                End If

                If bSplit Then
                    lVatAcctVoucherSeq = g_DataFunctions.GetValue(Format(dvMLG005T(2).Item("Bkgvouchseq").ToString(), "{0}"), False)
                End If
            End If

            i = 0
            ' j = i + 1 is used as the Bkgvouchseq in every update, so the lines are expected to
            ' be numbered 1, 2, 3… in view order.
            For i = 0 To dvMLG005T.Count - 1
                j = i + 1

                dim oUtilityRow = new quanonex.createutfield(g_ndatabasetype,globalvars.g_sDateFormat)
                ' Example: base 100 on the debit side with the VAT line at sequence 2. A line with
                ' debit 500 gets Bkgvouseqvat 2, while the VAT line itself (debit 100) and a
                ' zero-debit line are cleared.
                If bSplit Then
                    If iDebitCredit = 1 Then
                        ' dDebit is reused to hold the current line's amount on the side found
                        ' earlier: debit for 1, credit for 2.
                        dDebit = g_DataFunctions.GetValue(Format(dvMLG005T(i).Item("BkgAmountDebit").ToString(), "{0}"), False)
                    Else
                        dDebit = g_DataFunctions.GetValue(Format(dvMLG005T(i).Item("BkgAmountcredit").ToString(), "{0}"), False)
                    End If
                    ' The test uses the current row's amount on the side found above.
                    If dDebit <> 0 And dDebit <> dVatBase Then
                        ' If the VAT line's Bkgvouchseq reads as 0, the line's pointer is left as
                        ' it was rather than set to 0.
                        If lVatAcctVoucherSeq <> 0 Then
                            oUtility.SetSQLFields("Bkgvouseqvat", lVatAcctVoucherSeq,0)
                            ReDim arrField(0)
                            arrField = oUtility.GetSQLFields()

                            ReDim Preserve arrWhere(0)
                            arrWhere(0).Name = "BkgTranNr"
                            arrWhere(0).Value = " = " & lTranNr

                            ReDim Preserve arrWhere(1)
                            arrWhere(1).Name = "Bkgvoucher"
                            arrWhere(1).Value = " = " & lVoucher

                            ReDim Preserve arrWhere(2)
                            arrWhere(2).Name = "Bkgvouchseq"
                            arrWhere(2).Value = " = " & j

                            sSQL = "SELECT * FROM MLG005T Where BkgTranNr= " & lTranNr & " AND Bkgvoucher = " & lVoucher & " AND Bkgvouchseq = " & j & " Order By BkgVouchseq;"

                            BLLDF.UpdateDataWithValidation(1,arrField, "MLG005T", arrWhere, sSQL)
                        End If
                    Else
                        ' A zero amount on that side, or one equal to the base (the VAT line
                        ' itself), clears the pointer.
                        oUtility.SetSQLFields("Bkgvouseqvat",Nothing,0)
                        ReDim arrField(0)
                        arrField = oUtility.GetSQLFields()

                        ReDim Preserve arrWhere(0)
                        arrWhere(0).Name = "BkgTranNr"
                        arrWhere(0).Value = " = " & lTranNr

                        ReDim Preserve arrWhere(1)
                        arrWhere(1).Name = "Bkgvoucher"
                        arrWhere(1).Value = " = " & lVoucher

                        ReDim Preserve arrWhere(2)
                        arrWhere(2).Name = "Bkgvouchseq"
                        arrWhere(2).Value = " = " & j


                        sSQL = "SELECT * FROM MLG005T Where BkgTranNr= " & lTranNr & " AND Bkgvoucher = " & lVoucher & " AND Bkgvouchseq = " & j & " Order By BkgVouchseq;"

                        BLLDF.UpdateDataWithValidation(1,arrField, "MLG005T", arrWhere, sSQL)
                    End If
                Else
                    ' No VAT line was found among rows 1 and 2, so the pointer on every line is
                    ' cleared.
                    oUtility.SetSQLFields("Bkgvouseqvat",Nothing,0)
                    ReDim arrField(0)
                    arrField = oUtility.GetSQLFields()

                    ReDim Preserve arrWhere(0)
                    arrWhere(0).Name = "BkgTranNr"
                    arrWhere(0).Value = " = " & lTranNr

                    ReDim Preserve arrWhere(1)
                    arrWhere(1).Name = "Bkgvoucher"
                    arrWhere(1).Value = " = " & lVoucher

                    ReDim Preserve arrWhere(2)
                    arrWhere(2).Name = "Bkgvouchseq"
                    arrWhere(2).Value = " = " & j

                    sSQL = "SELECT * FROM MLG005T Where BkgTranNr= " & lTranNr & " AND Bkgvoucher = " & lVoucher & " AND Bkgvouchseq = " & j & " Order By BkgVouchseq;"

                    BLLDF.UpdateDataWithValidation(1,arrField, "MLG005T", arrWhere, sSQL)
                End If
            Next i

            ProcessNonSplit_Step3 = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Fills sBad_VouchersA with each voucher/transaction pair whose highest Bkgvouchseq is 3,
    ''' whose lines include at least two with a non-null Bkgvouseqvat (COUNT of a column skips
    ''' nulls), and whose largest Bkgacctnumopp is not empty. Step1_CorrectVATSeqA must have named
    ''' and created the table first.
    ''' </summary>
    Private Function Step2_CorrectVATSeqA() As Boolean
        Dim sSQL as string

        Step2_CorrectVATSeqA = False
        Try

            sSQL = "INSERT INTO " & sBad_VouchersA & " ( Bkgvoucher, BkgTranNr ) " & _
                    "SELECT MLG005T.Bkgvoucher, MLG005T.BkgTranNr From MLG005T " & _
                      "GROUP BY MLG005T.Bkgvoucher, MLG005T.BkgTranNr  " & _
                      "Having (((Max(MLG005T.Bkgvouchseq)) = 3) And ((Count(MLG005T.Bkgvouseqvat)) >= 2) AND ((MAX(MLG005T.Bkgacctnumopp))<>'')) " & _
                      "ORDER BY MLG005T.Bkgvoucher, MLG005T.BkgTranNr;"
            BLLDF.ExecuteSQL(1,sSQL)

            Step2_CorrectVATSeqA = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Gets a temporary table name and creates the table with two Access LONG columns;
    ''' sBad_VouchersA must be set here before Step2_CorrectVATSeqA builds its INSERT. The 7 passed
    ''' here is also the suffix of the key CorrectVATSeq uses to delete temporary tables.
    ''' </summary>
    Private Function Step1_CorrectVATSeqA() As Boolean
        Dim sSQL as string

        Step1_CorrectVATSeqA = False
        Try
            sBad_VouchersA = CreateTemporaryTable("Bad_VouchersA", 7, "")
            sSQL = "CREATE TABLE " & sBad_VouchersA & " (BkgVoucher LONG, BkgTranNr LONG); "
            BLLDF.ExecuteSQL(1,sSQL)

            Step1_CorrectVATSeqA = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Returns True even when a step fails, since a failure only stops the later steps of the
    ''' chain. On other database types no step runs, but the temporary tables are still deleted.
    ''' </summary>
    Public Function CorrectVATSeq() As Boolean
        Dim bReturn As Boolean, bDummy As Boolean

        Try
            If g_nDatabaseType = DatabaseType.Access Then
                bReturn = Step1_CorrectVATSeq()
                If bReturn Then
                    bReturn = Step2_CorrectVATSeq()
                End If
                If bReturn Then
                    bReturn = Step3_CorrectVATSeq()
                End If
                If bReturn Then
                    bReturn = Step4_CorrectVATSeq()
                End If
                ' The clean-up step runs whether or not the chain succeeded, and its result is
                ' ignored.
                bDummy = Step5_CorrectVATSeq()
            End If

            CorrectVATSeq = True
            ' The key is the company number followed by "7"; for company 12 it is "127". The
            ' result is already True, so a failure here is swallowed without changing it.
            g_DatafunctionsDB.DeleteTempTables(CType(globalvars, ixleNia.innDatabase).g_lCompanyNr.ToString() & "7")
        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Clears leftover pointers with two bulk updates in Access's UPDATE … INNER JOIN syntax;
    ''' returns False only if a statement throws.
    ''' </summary>
    Private Function Step5_CorrectVATSeq() As Boolean
        Dim sSQL as string

        Try

            ' Set all duplicate BkgVarBase lines to zero - works for split vouchers
            sSQL = "UPDATE MLG005T INNER JOIN MLG005T AS MLG005T_1 " & _
                    "ON (MLG005T.Bkgvoucher = MLG005T_1.Bkgvoucher) AND (MLG005T.BkgTranNr = MLG005T_1.BkgTranNr) AND (MLG005T.Bkgvouseqvat = MLG005T_1.Bkgvouchseq) " & _
                    "SET MLG005T.Bkgvouseqvat = 0 " & _
                    "WHERE (((MLG005T.BkgacctnumOpp) Is Null) AND ((MLG005T.BkgVATPercent)=0) AND ((MLG005T_1.BkgVATBase)=0));"
            ' The self-join pairs a line with the line its Bkgvouseqvat names in the same voucher
            ' and transaction. It clears the pointer only for a null opposite account and 0% VAT,
            ' and only when that target line has a zero VAT base.
            BLLDF.ExecuteSQL(1,sSQL)

            ' Also catches empty as well as null opposite accounts, and tests a nonzero VAT base
            ' on the line itself, not on its target; the pointer must be set and nonzero.
            sSQL = "UPDATE MLG005T " & _
                    "SET MLG005T.Bkgvouseqvat = 0 " & _
                    "WHERE (((MLG005T.BkgacctnumOpp) Is Null Or (MLG005T.BkgacctnumOpp)='') AND ((MLG005T.BkgVATPercent)=0) AND ((MLG005T.Bkgvouseqvat)<>0 And Not (MLG005T.Bkgvouseqvat) Is Null) AND ((MLG005T.BkgVATBase)<>0));"
            BLLDF.ExecuteSQL(1,sSQL)

            Step5_CorrectVATSeq = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' For each voucher/transaction pair in the sBad_Vouchers temporary table, loads all its
    ''' MLG005T lines and passes them to the split or non-split handler. Handler results are not
    ''' checked, so one failing voucher does not stop the rest; the step returns False only if a
    ''' query throws.
    ''' </summary>
    Private Function Step4_CorrectVATSeq() As Boolean
        Dim bReturn As Boolean
        Dim dvBad_Vouchers As DataView
        Dim dvMLG005T As DataView
        Dim lVoucher As long
        Dim lTranNr As long
        Dim i As Integer
        Dim sSQL as string

        Step4_CorrectVATSeq = False
        Try

            sSQL = "SELECT * from " & sBad_Vouchers & "; "	' Temporary table

            dvBad_Vouchers = BLLDF.ExecuteDataTable(1,sSQL).DefaultView

            If dvBad_Vouchers.Count <> 0 Then
                For i = 0 To dvBad_Vouchers.Count - 1
                    lVoucher = F.GVal(F.GetFieldContents(dvBad_Vouchers(i).Item("Bkgvoucher").ToString()))
                    lTranNr = F.GVal(F.GetFieldContents(dvBad_Vouchers(i).Item("BkgTranNr").ToString()))
                    ' Ordering by Bkgvouchseq makes view position follow line order, which
                    ' positional reads such as those in ProcessNonSplit_Step3 depend on.
                    sSQL = "SELECT MLG005T.* From MLG005T Where (((MLG005T.BkgTranNr) = " & Format(lTranNr) & " And ((MLG005T.Bkgvoucher) = " & Format(lVoucher) & "))) ORDER BY MLG005T.Bkgvouchseq;"

                    dvMLG005T = BLLDF.ExecuteDataTable(1,sSQL).DefaultView

                    If dvMLG005T.Count <> 0 Then
                        ' Only the first line's opposite account decides: an empty value selects
                        ' split handling. A voucher with no lines is skipped.
                        If Len(F.GetFieldContents(dvMLG005T(0).Item("BkgacctnumOpp").ToString())) = 0 Then
                            bReturn = ProcessSplit(dvMLG005T,lTranNr, lVoucher)
                        Else
                            bReturn = ProcessNonSplit(dvMLG005T,lTranNr, lVoucher)
                        End If
                    End If
                Next
            End If
            Step4_CorrectVATSeq = True
        Catch ex As Exception
        End Try
    End Function

End Class
