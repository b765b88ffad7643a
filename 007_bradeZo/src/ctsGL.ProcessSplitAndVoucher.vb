' Repairs booking rows in the ledger tables MLG005T and MLG005. Paired VAT rows get linked through
' Bkgvouseqvat, and voucher and transaction pairs with unlinked VAT rows are collected in a
' temporary table. Foreign currency amounts get their sign set from the account type, a missing
' column is added, and tables whose BkgVoucher column is text are rebuilt. Each row update builds
' its field list in the shared arrField and its three-part key in the shared arrWhere before
' calling BLLDF.UpdateDataWithValidation. Every function catches all exceptions and then returns
' its default False.
Imports quanoNex
Imports melraNo
Partial Public Class ctsGL

#Region "Types and Variables"

#Region "Variables"
    'SchemaTable object that will @ start, hold the complete schema for the DB we are working with
    'In our applications there will be at least 2, TB Combo & TB Professional

#End Region
    ''' <summary>
    ''' Compared with the DATA_TYPE value of schema rows in CheckBkgVoucher; a BkgVoucher column
    ''' whose type equals this constant is treated as text and triggers the table rebuild.
    ''' </summary>
    Private Const adWChar As Integer = 130

#End Region

#Region "Corrections"

#Region "Corr VAT Seq "

    ''' <summary>
    ''' Links each VAT-coded row to the row after it in the view by writing the follower's
    ''' Bkgvouchseq into the VAT row's Bkgvouseqvat. The candidate is always the next row in view
    ''' order, so the caller's sort decides which rows pair up. lTranNr and lVoucher only build the
    ''' update key. Returns True after the loop, including after an early Exit For; an exception
    ''' returns False with earlier updates already written.
    ''' </summary>
    Private Function ProcessSplit(ByVal dvMLG005T As DataView, ByVal lTranNr As Integer, ByVal lVoucher As Integer) As Boolean
        Dim dDebit As Double
        Dim dCredit As Double
        Dim dBase As Double
        Dim dDebitBase As Double
        Dim dCreditBase As Double

        Dim lSelectSeq As Long

        Dim iRow As Integer

        Dim iRowOpp As Integer

        Dim sSQL As String
        Dim sCodeVAT As String
        Dim sEnteredBy As String

        Dim oTmpField As quanoNex.CreateutField

        Try

            For iRow = 0 To dvMLG005T.Count - 1
                iRowOpp = iRow + 1
                ' The row's own sequence number, used as the update key for whichever column is
                ' written below.
                Dim lRowSeq As Long = F.GVal(Format(dvMLG005T(iRow)("Bkgvouchseq").ToString, "{0}"))

                Dim bSplitUK As Boolean

                oTmpField = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                sCodeVAT = Format(dvMLG005T(iRow)("BkgVATCode").ToString, "{0}")
                ' Reset for every row so a match found for an earlier row is never written to this
                ' one.
                lSelectSeq = 0
                If Len(sCodeVAT) > 0 Then

                    sEnteredBy = Format(dvMLG005T(iRow)("Entered By").ToString, "{0}")

                    '30/09/2022 AE119236.190

                    bSplitUK = False
                    ' Only rows entered as "AP PRO" can take the stricter path below; for every
                    ' other row bSplitUK stays False. A row qualifies when both its amounts are
                    ' zero but its VAT base is not, e.g. debit 0, credit 0, base 100.
                    If sEnteredBy = "AP PRO" Then
                        dDebitBase = g_DataFunctions.GetValue(Format(dvMLG005T(iRow)("BkgVATBase").ToString, "{0}"), False)
                        dDebit = g_DataFunctions.GetValue(Format(dvMLG005T(iRow)("BkgAmountDebit").ToString, "{0}"), False)
                        dCredit = g_DataFunctions.GetValue(Format(dvMLG005T(iRow)("BkgAmountcredit").ToString, "{0}"), False)
                        bSplitUK = (dDebit = 0) And (dCredit = 0) And Not (dDebitBase = 0)
                    End If

                    If bSplitUK Then
                        ' In this path a stored link of zero counts as missing, so the row is
                        ' linked again; the other path treats only DBNull as missing.
                        If IsDBNull(dvMLG005T(iRow)("Bkgvouseqvat")) = True Or F.GVal(Format(dvMLG005T(iRow)("Bkgvouseqvat").ToString, "{0}")) = 0 Then
                            dBase = g_DataFunctions.GetValue(Format(dvMLG005T(iRow)("BkgVATBase").ToString, "{0}"), False)

                            ' A VAT row at the end of the view has no follower; the loop ends here
                            ' and the method still returns True.
                            If iRowOpp > dvMLG005T.Count - 1 Then
                                Exit For
                            End If
                            ' The follower's amounts and base replace the values read above from
                            ' this row.
                            dDebit = g_DataFunctions.GetValue(Format(dvMLG005T(iRow + 1)("BkgAmountDebit").ToString, "{0}"), False)
                            dCredit = g_DataFunctions.GetValue(Format(dvMLG005T(iRow + 1)("BkgAmountcredit").ToString, "{0}"), False)
                            dDebitBase = g_DataFunctions.GetValue(Format(dvMLG005T(iRow + 1)("BkgVATBase").ToString, "{0}"), False)
                            ' With a zero base, a null amount on the follower must not count as a
                            ' match: a null debit becomes -1, and only when the debit is present
                            ' is a null credit set to -1.
                            If dBase = 0 Then
                                If IsDBNull(dvMLG005T(iRow + 1)("BkgAmountDebit")) Then
                                    dDebit = -1
                                Else
                                    If IsDBNull(dvMLG005T(iRow + 1)("BkgAmountcredit")) Then
                                        dCredit = -1
                                    End If

                                End If

                            End If
                            ' Match rule for this path: one of the follower's amounts and its VAT
                            ' base must both equal this row's base. Example: this row base 100,
                            ' follower debit 100 and base 100 gives lSelectSeq = the follower's
                            ' Bkgvouchseq, say 2; a follower with debit 100 but base 80 is not
                            ' linked.
                            If (dDebit = dBase Or dCredit = dBase) And dBase = dDebitBase Then

                                lSelectSeq = F.GVal(Format(dvMLG005T(iRow + 1)("Bkgvouchseq").ToString, "{0}"))
                            End If
                            If IsDBNull(dvMLG005T(iRow)("Bkgvouseqvat")) = True Or (lSelectSeq <> 0) Then

                                If lSelectSeq <> 0 Then
                                    ' Only Bkgvouseqvat of this row is written; the follower row
                                    ' is not changed.
                                    oTmpField.SetSQLFields("Bkgvouseqvat", lSelectSeq, 0)

                                    arrField = Nothing
                                    arrField = oTmpField.GetSQLFields()

                                    ' ReDim Preserve to size 0 first cuts the shared arrWhere back
                                    ' to one entry, so whatever size an earlier update left, the
                                    ' key ends up as exactly three conditions: transaction,
                                    ' voucher and sequence.
                                    ReDim Preserve arrWhere(0)
                                    arrWhere(0).Name = "BkgTranNr"
                                    arrWhere(0).Value = " = " & lTranNr

                                    ReDim Preserve arrWhere(1)
                                    arrWhere(1).Name = "Bkgvoucher"
                                    arrWhere(1).Value = " = " & lVoucher

                                    ReDim Preserve arrWhere(2)
                                    arrWhere(2).Name = "Bkgvouchseq"
                                    ' The row is selected by its own Bkgvouchseq.
                                    arrWhere(2).Value = " = " & lRowSeq

                                    ' Selects the same single row that arrWhere identifies; it is
                                    ' passed with the field list to the update call.
                                    sSQL = "SELECT * FROM MLG005T" & _
                                        " Where BkgTranNr= " & lTranNr & _
                                        " AND Bkgvoucher = " & lVoucher & _
                                        " AND Bkgvouchseq = " & lRowSeq & _
                                        " Order By BkgVouchseq;"
                                    BLLDF.UpdateDataWithValidation(vallaTro.DatabaseFunctionBL.lta_Ledger,
                                              arrField, "MLG005T", arrWhere, sSQL)


                                End If
                            End If
                        End If

                    Else
                        ' Path for every VAT row not handled as the split case above; only a
                        ' DBNull link is filled, and a stored zero is left as it is.
                        If IsDBNull(dvMLG005T(iRow)("Bkgvouseqvat")) = True Then
                            dBase = g_DataFunctions.GetValue(Format(dvMLG005T(iRow)("BkgVATBase").ToString, "{0}"), False)

                            If iRowOpp > dvMLG005T.Count - 1 Then
                                Exit For
                            End If
                            dDebit = g_DataFunctions.GetValue(Format(dvMLG005T(iRow + 1)("BkgAmountDebit").ToString, "{0}"), False)
                            dCredit = g_DataFunctions.GetValue(Format(dvMLG005T(iRow + 1)("BkgAmountcredit").ToString, "{0}"), False)


                            If dBase = 0 Then
                                'BkgAmountDebit
                                If IsDBNull(dvMLG005T(iRow + 1)("BkgAmountDebit")) Then
                                    dDebit = -1
                                Else
                                    If IsDBNull(dvMLG005T(iRow + 1)("BkgAmountcredit")) Then
                                        dCredit = -1
                                    End If

                                End If

                            End If
                            ' Here the follower matches on amount alone, with no base comparison.
                            ' Example: this row base 50, follower credit 50 with any base gives a
                            ' link to the follower's sequence.
                            If (dDebit = dBase Or dCredit = dBase) Then

                                lSelectSeq = F.GVal(Format(dvMLG005T(iRow + 1)("Bkgvouchseq").ToString, "{0}"))
                            End If
                            If IsDBNull(dvMLG005T(iRow)("Bkgvouseqvat")) = True Or (lSelectSeq <> 0) Then

                                If lSelectSeq <> 0 Then
                                    oTmpField.SetSQLFields("Bkgvouseqvat", lSelectSeq, 0)

                                    arrField = Nothing
                                    arrField = oTmpField.GetSQLFields()

                                    ReDim Preserve arrWhere(0)
                                    arrWhere(0).Name = "BkgTranNr"
                                    arrWhere(0).Value = " = " & lTranNr

                                    ReDim Preserve arrWhere(1)
                                    arrWhere(1).Name = "Bkgvoucher"
                                    arrWhere(1).Value = " = " & lVoucher

                                    ReDim Preserve arrWhere(2)
                                    arrWhere(2).Name = "Bkgvouchseq"
                                    arrWhere(2).Value = " = " & lRowSeq

                                    sSQL = "SELECT * FROM MLG005T" & _
                                        " Where BkgTranNr= " & lTranNr & _
                                        " AND Bkgvoucher = " & lVoucher & _
                                        " AND Bkgvouchseq = " & lRowSeq & _
                                        " Order By BkgVouchseq;"
                                    BLLDF.UpdateDataWithValidation(vallaTro.DatabaseFunctionBL.lta_Ledger,
                                               arrField, "MLG005T", arrWhere, sSQL)


                                End If
                            End If
                        End If
                    End If
                Else
                    ' Reached when the VAT code formats to empty. A column that is not null is
                    ' written back as an empty string under the same three-part key; a null column
                    ' is left alone.
                    If IsDBNull(dvMLG005T(iRow)("BkgVATCode")) = False Then
                        oTmpField.SetSQLFields("BkgVATCode", "", 0)

                        arrField = Nothing
                        arrField = oTmpField.GetSQLFields()

                        ReDim Preserve arrWhere(0)
                        arrWhere(0).Name = "BkgTranNr"
                        arrWhere(0).Value = " = " & lTranNr

                        ReDim Preserve arrWhere(1)
                        arrWhere(1).Name = "Bkgvoucher"
                        arrWhere(1).Value = " = " & lVoucher

                        ReDim Preserve arrWhere(2)
                        arrWhere(2).Name = "Bkgvouchseq"
                        arrWhere(2).Value = " = " & lRowSeq

                        sSQL = "SELECT * FROM MLG005T" & _
                            " Where BkgTranNr= " & lTranNr & _
                            " AND Bkgvoucher = " & lVoucher & _
                            " AND Bkgvouchseq = " & lRowSeq & _
                            " Order By BkgVouchseq;"
                        BLLDF.UpdateDataWithValidation(vallaTro.DatabaseFunctionBL.lta_Ledger,
                                   arrField, "MLG005T", arrWhere, sSQL)


                    End If
                End If
            Next
            ProcessSplit = True

        Catch ex As Exception
            Exit Function
        End Try

    End Function
    ''' <summary>
    ''' Adds each voucher and transaction pair that has at least one row with a VAT code but neither
    ''' an opposite account nor a VAT link. GROUP BY inserts each pair once per call; the table has
    ''' no key, so a pair also found by Step2 is stored twice. Needs Step1 to have set sBad_Vouchers
    ''' first.
    ''' </summary>
    Private Function Step3_CorrectVATSeq() As Boolean
        Dim strSQL As String

        Try
            'Now kill off the child entries 
            strSQL = "INSERT INTO " & sBad_Vouchers & " ( Bkgvoucher, BkgTranNr )" & _
            " SELECT MLG005T.Bkgvoucher, MLG005T.BkgTranNr" & _
            " From MLG005T Where (((MLG005T.BkgacctnumOpp) Is Null) And ((MLG005T.Bkgvouseqvat) Is Null) And ((MLG005T.BkgVATCode) Is Not Null))" & _
            " GROUP BY MLG005T.Bkgvoucher, MLG005T.BkgTranNr ORDER BY MLG005T.Bkgvoucher, MLG005T.BkgTranNr;"
            BLLDF.ExecuteSQL(vallaTro.DatabaseFunctionBL.lta_Ledger, strSQL)

            Step3_CorrectVATSeq = True

        Catch ex As Exception
            Exit Function
        End Try

    End Function
    ''' <summary>
    ''' Adds each voucher and transaction pair that has more than one row carrying a VAT code and an
    ''' opposite account but no VAT link; a pair with only one such row is not recorded.
    ''' </summary>
    Private Function Step2_CorrectVATSeq() As Boolean
        Dim strSQL As String

        Try
            'Now kill off any multiples...
            strSQL = "INSERT INTO " & sBad_Vouchers & " ( Bkgvoucher, BkgTranNr )" & _
            " SELECT MLG005T.Bkgvoucher, MLG005T.BkgTranNr" & _
            " From MLG005T Where (((MLG005T.BkgacctnumOpp) Is Not Null) And ((MLG005T.Bkgvouseqvat) Is Null) And ((MLG005T.BkgVATCode) Is Not Null))" & _
            " GROUP BY MLG005T.Bkgvoucher, MLG005T.BkgTranNr HAVING (((Count(MLG005T.Bkgvouchseq))>1)) ORDER BY MLG005T.Bkgvoucher, MLG005T.BkgTranNr;"

            BLLDF.ExecuteSQL(vallaTro.DatabaseFunctionBL.lta_Ledger, strSQL)

            Step2_CorrectVATSeq = True

        Catch ex As Exception
            Exit Function
        End Try

    End Function

    ''' <summary>
    ''' Creates the table that Step2 and Step3 fill, so it must run before them.
    ''' CreateTemporaryTable supplies the name kept in sBad_Vouchers, then a CREATE TABLE with two
    ''' LONG columns is executed under that name.
    ''' </summary>
    Private Function Step1_CorrectVATSeq() As Boolean
        Dim strSQL As String

        Try

            'Create the temp file
            sBad_Vouchers = CreateTemporaryTable("Bad_Vouchers", innGlobal.TemporaryTables.DR00102, "")

            'Create the temp table
            strSQL = "CREATE TABLE " & sBad_Vouchers & " (BkgVoucher LONG, BkgTranNr LONG); "
            BLLDF.ExecuteSQL(vallaTro.DatabaseFunctionBL.lta_Ledger, strSQL)


            Step1_CorrectVATSeq = True

        Catch ex As Exception
            Exit Function
        End Try

    End Function
    ''' <summary>
    ''' Access only: loads every booking row with a non-empty foreign currency code, ordered by
    ''' voucher, transaction and sequence, and passes each index to ProcessFC. Results of ProcessFC
    ''' are not checked, so a failing row does not stop the others. For other database types nothing
    ''' is done and the result is still True.
    ''' </summary>
    Public Function Corr_FCAmount() As Boolean
        Try
            Dim bResult As Boolean
            Dim strSQL As String
            Dim iCount As Integer
            Dim dvTemp As DataView
            If g_nDatabaseType = vallaTro.DatabaseFunctionBL.DATABASE_ACCESS Then
                strSQL = "SELECT MLG005T.* From MLG005T Where (((MLG005T.BkgFCCode) Is Not Null And (MLG005T.BkgFCCode) <> ''))" & _
                         " ORDER BY MLG005T.Bkgvoucher, MLG005T.BkgTranNr, MLG005T.Bkgvouchseq;"
                dvTemp = BLLDF.ExecuteDataTable(vallaTro.DatabaseFunctionBL.lta_Ledger, strSQL).DefaultView
                If dvTemp.Count > 0 Then

                    For iCount = 0 To dvTemp.Count - 1
                        bResult = ProcessFC(dvTemp, iCount)
                    Next

                End If
            End If

            Corr_FCAmount = True

        Catch ex As Exception
            Exit Function
        End Try

    End Function
    ''' <summary>
    ''' Sets the sign of one row's BkgFCAmount from the account type and from the side and sign of
    ''' the booking amount, writing only when the value changes. The key fields are assigned
    ''' straight from the row, so a null there raises an exception and the result is False.
    ''' </summary>
    Private Function ProcessFC(ByVal dvTemp As DataView, ByVal nCount As Integer) As Boolean
        Try
            Dim bDebit As Boolean
            Dim nDebit As Double
            Dim nCredit As Double
            Dim nAmount As Double
            Dim nFCAmount As Double
            Dim nFCAmount_Old As Double
            Dim dvAcct As DataView
            Dim lSeq As Integer
            Dim lTranNr As Integer
            Dim lVoucher As Integer

            Dim lDebit As Integer

            Dim sSQL As String
            Dim sSelect As String

            Dim sAcctType As String
            Dim sAcctNum As String

            Dim oTmpField As quanoNex.CreateutField

            oTmpField = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

            lSeq = dvTemp(nCount)("Bkgvouchseq")
            lTranNr = dvTemp(nCount)("BkgTranNr")
            lVoucher = dvTemp(nCount)("Bkgvoucher")

            If IsDBNull(dvTemp(nCount)("BkgFCAmount")) = False Then

                ' Rows without an account number are skipped, as are rows whose foreign amount is
                ' null.
                sAcctNum = F.GetFieldContents(dvTemp(nCount)("Bkgacctnum").ToString)
                If Len(sAcctNum) > 0 Then

                    ' Single quotes in the account number are doubled before it goes into the
                    ' literal. An account not found in MLG001 gives an empty type, which matches
                    ' none of the cases below, so the amount stays unchanged.
                    sSelect = "SELECT MLG001.* From MLG001 Where Chanum='" & Replace(sAcctNum, "'", "''") & "'"
                    dvAcct = BLLDF.ExecuteDataTable(vallaTro.DatabaseFunctionBL.lta_Ledger, sSelect).DefaultView
                    If dvAcct.Count = 0 Then
                        sAcctType = ""
                    Else
                        sAcctType = F.GetFieldContents(dvAcct(0)("Chatype").ToString)

                    End If

                    nDebit = g_DataFunctions.GetValue(F.GetFieldContents(dvTemp(nCount)("BkgAmountDebit").ToString), False)

                    nCredit = g_DataFunctions.GetValue(F.GetFieldContents(dvTemp(nCount)("BkgAmountcredit").ToString), False)

                    ' The side comes from the first non-zero amount, debit before credit; when
                    ' both are zero the row is treated as a debit of zero.
                    If nDebit <> 0 Then
                        bDebit = True
                        nAmount = nDebit
                    Else
                        If nCredit <> 0 Then
                            bDebit = False
                            nAmount = nCredit
                        Else
                            bDebit = True
                            nAmount = nDebit


                        End If
                    End If

                    ' lDebit is 1, 0 or -1 from the chosen amount and selects the case below.
                    lDebit = Math.Sign(nAmount)

                    nFCAmount = g_DataFunctions.GetValue(F.GetFieldContents(dvTemp(nCount)("BkgFCAmount").ToString), False)

                    nFCAmount_Old = nFCAmount

                    ' For debit rows on account types "2" or "4", and credit rows on types "1" or
                    ' "3", the foreign amount gets the opposite sign to the booking amount, with
                    ' zero counting as positive. Example: debit 50 on type "2" with FC 40 gives
                    ' -40; credit -30 on type "1" with FC -25 gives 25. Other combinations keep
                    ' their stored value.
                    If bDebit Then
                        If sAcctType = "2" Or sAcctType = "4" Then
                            Select Case lDebit
                                Case 1, 0
                                    nFCAmount = Math.Abs(nFCAmount) * -1
                                Case -1
                                    nFCAmount = Math.Abs(nFCAmount)
                            End Select

                        End If
                    Else
                        If sAcctType = "1" Or sAcctType = "3" Then
                            Select Case lDebit
                                Case 1, 0
                                    nFCAmount = Math.Abs(nFCAmount) * -1
                                Case -1
                                    nFCAmount = Math.Abs(nFCAmount)
                            End Select

                        End If
                    End If
                    ' Only a changed value is written, keyed on this row's transaction, voucher
                    ' and sequence.
                    If Not nFCAmount = nFCAmount_Old Then

                        oTmpField.SetSQLFields("BkgFCAmount", nFCAmount, 0)

                        arrField = Nothing
                        arrField = oTmpField.GetSQLFields()

                        ReDim Preserve arrWhere(0)
                        arrWhere(0).Name = "BkgTranNr"
                        arrWhere(0).Value = " = " & lTranNr


                        ReDim Preserve arrWhere(1)
                        arrWhere(1).Name = "Bkgvoucher"
                        arrWhere(1).Value = " = " & lVoucher


                        ReDim Preserve arrWhere(2)
                        arrWhere(2).Name = "Bkgvouchseq"
                        ' Like ProcessSplit, this uses the row's own sequence number.
                        arrWhere(2).Value = " = " & lSeq

                        sSQL = "SELECT * FROM MLG005T" & _
                            " Where BkgTranNr= " & lTranNr & _
                            " AND Bkgvoucher = " & lVoucher & _
                            " AND Bkgvouchseq = " & lSeq & _
                            " Order By BkgVouchseq;"
                        BLLDF.UpdateDataWithValidation(vallaTro.DatabaseFunctionBL.lta_Ledger,
                                                                  arrField, "MLG005T", arrWhere, sSQL)


                    End If

                End If
            End If

            ProcessFC = True

        Catch ex As Exception
            Exit Function
        End Try

    End Function

#End Region

#Region "44"

    ''' <summary>
    ''' Adds a FormNo column to BookingTempSingle when SchemaTableT lists the table but not the
    ''' column, using Access or SQL Server syntax by g_nDatabaseType. Despite its name, bExists is
    ''' True when the column is missing. Returns True when no exception occurs, including when
    ''' nothing needed adding.
    ''' </summary>
    Private Function Check44() As Boolean

        Dim bExists As Boolean
        Dim s44 As DataView = Nothing
        Dim sSQL As String
        Dim aSchema() As DataRow

        bExists = False
        Try

            ' SchemaTableT rows are filtered with DataTable.Select on TABLE_NAME, then on
            ' TABLE_NAME and COLUMN_NAME together.
            aSchema = SchemaTableT.Select("TABLE_NAME = 'BookingTempSingle'")

            If aSchema.Length > 0 Then
                aSchema = SchemaTableT.Select("TABLE_NAME = 'BookingTempSingle' AND COLUMN_NAME = 'FormNo'")
                bExists = aSchema.Length <= 0


                sSQL = String.Empty
                Err.Clear()
                If (bExists) Then
                    If (g_nDatabaseType = vallaTro.DatabaseFunctionBL.DATABASE_ACCESS) Then
                        sSQL = "ALTER TABLE BookingTempSingle ADD COLUMN FormNo LONG;"
                    Else

                        If (g_nDatabaseType = vallaTro.DatabaseFunctionBL.DATABASE_SQLSERVER) Then
                            sSQL = "ALTER TABLE dbo.BookingTempSingle ADD FormNo INT NULL"
                        End If
                    End If
                    BLLDF.ExecuteSQL(vallaTro.DatabaseFunctionBL.lta_Ledger, sSQL)
                End If
            End If

            Check44 = True

        Catch ex As Exception
            Exit Function
        End Try
    End Function

#End Region

#Region "VAT Lines without VAT code"
    ''' <summary>
    ''' Access only. Rebuilds the booking tables when BkgVoucher is a text column. The result is
    ''' False when an exception occurs or the rebuild fails.
    ''' </summary>
    Public Function CheckBkgVoucher() As Boolean
        Dim bMLG005T As Boolean
        Dim bMLG005 As Boolean
        Dim bCreate As Boolean

        Dim iFieldType As Integer


        Dim sSQL As String = ""

        Dim aSchema() As DataRow

        Dim s44 As DataView = Nothing

        Try


            If g_nDatabaseType = vallaTro.DatabaseFunctionBL.DATABASE_ACCESS Then

                ' The DATA_TYPE of BkgVoucher is read for MLG005T and then MLG005 and compared
                ' with adWChar; a match on either table starts the rebuild.
                aSchema = SchemaTableT.Select("TABLE_NAME = 'MLG005T' AND COLUMN_NAME = 'BkgVoucher'")
                If aSchema.Length > 0 Then

                    iFieldType = aSchema(0)("DATA_TYPE")
                End If
                bMLG005T = (iFieldType = adWChar)

                aSchema = SchemaTableT.Select("TABLE_NAME = 'MLG005' AND COLUMN_NAME = 'BkgVoucher'")
                If aSchema.Length > 0 Then

                    iFieldType = aSchema(0)("DATA_TYPE")
                End If
                bMLG005 = (iFieldType = adWChar)

                If bMLG005T = True Or bMLG005 = True Then

                    ' Step2_Voucher runs only if Step1_Voucher succeeds. Step2_Voucher copies from
                    ' tables named "Old MLG005" and "Old MLG005T", so those must exist when it
                    ' starts. Either step failing makes the result False.
                    bCreate = Step1_Voucher(bMLG005, bMLG005T)

                    If bCreate = True Then
                        bCreate = Step2_Voucher(bMLG005, bMLG005T)
                    End If
                    If bCreate = False Then Exit Function

                End If


            End If
            CheckBkgVoucher = True
        Catch ex As Exception
            Exit Function
        End Try

    End Function

    ''' <summary>
    ''' For each flagged table, drops the current table if it exists, creates it again and copies
    ''' all rows from its "Old " counterpart. Table 1 is MLG005 and table 2 is MLG005T. Returns
    ''' False on a failed create, a non-zero Err number or an exception, and any table handled
    ''' before that point stays rebuilt.
    ''' </summary>
    Private Function Step2_Voucher(ByVal bMLG005 As Boolean, ByVal bMLG005T As Boolean) As Boolean
        Dim lTable As Long
        Dim sTable As String
        Dim sFrom As String
        Dim sSQL As String
        Dim bCreate As Boolean

        Try

            For lTable = 1 To 2
                sFrom = ""
                sTable = ""
                Select Case lTable
                    Case 1   'MLG005
                        ' Exit Select leaves sTable empty, so the Len test below skips this table.
                        If bMLG005 = False Then Exit Select
                        sFrom = "Old MLG005"
                        sTable = "MLG005"

                    Case 2  'MLG005t
                        If bMLG005T = False Then Exit Select
                        sFrom = "Old MLG005T"
                        sTable = "MLG005T"
                End Select

                If Len(sTable) > 0 Then
                    If BLLDF.TableExists(vallaTro.DatabaseFunctionBL.lta_Ledger, sTable) = True Then

                        Err.Number = 0
                        BLLDF.DeleteTable(vallaTro.DatabaseFunctionBL.lta_Ledger, sTable)

                        If Err.Number <> 0 Then
                            Exit Function
                        End If

                    End If

                    Select Case lTable
                        Case 1   'MLG005
                            ' CompanyMLG005 is called with False for MLG005 and True for MLG005T
                            ' before the same MLG005 object is passed to CreateTable, so what that
                            ' call prepares decides which table is created.
                            CompanyMLG005(False)
                            bCreate = BLLDF.CreateTable(vallaTro.DatabaseFunctionBL.lta_Ledger, MLG005)

                        Case 2  'MLG005t
                            CompanyMLG005(True)
                            bCreate = BLLDF.CreateTable(vallaTro.DatabaseFunctionBL.lta_Ledger, MLG005)


                    End Select


                    If bCreate = False Then Exit Function

                    Err.Number = 0
                    ' The source names contain a space, so they are bracketed in the SQL.
                    sSQL = "INSERT INTO " & sTable & " SELECT [" & sFrom & "].* FROM [" & sFrom & "];"
                    BLLDF.ExecuteSQL(vallaTro.DatabaseFunctionBL.lta_Ledger, sSQL)
                    If Err.Number <> 0 Then

                        Exit Function


                    End If

                End If
            Next lTable
            Step2_Voucher = True
        Catch ex As Exception
            Exit Function
        End Try

    End Function

#End Region

#End Region

End Class
