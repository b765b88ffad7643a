' Repairs the VAT-paid flag and date on GL booking rows whose MLK005 entry points at another
' MLK005 entry. A row A matches when its Kreopcode equals the Krevoucher of a row B with the same
' Kresupnum. The booking joined to A by voucher and transaction number is then marked as VAT paid
' and given the Bkgentrydate of the booking joined to B. Step1 updates MLG005T from MLG005T, Step2
' updates MLG005 from MLG005, and Step3 fills the MLG005 rows still undated from MLG005T. The
' steps run in that order and stop after the first failure, so Step3 keeps the dates Step2 set.
' Each step runs one statement per Entered By spelling, 'AP PRO' and 'APPRO'.
Option Compare Text
Option Explicit On


Module modGLPaidAP

    Public Function AutoCorrectPaidDateAP() As Boolean
        Dim bWhat As Boolean
        Try
            ' Without MLG005T nothing runs and the result is False, because Step1 and Step3 both
            ' join that table.
            If Not BLLDF.TableExists(1, "MLG005T") Then Exit Function
            bWhat = Step1()
            If bWhat Then bWhat = Step2()
            If bWhat Then bWhat = Step3()
            AutoCorrectPaidDateAP = bWhat
        Catch ex As Exception

        End Try
    End Function

    Private Function Step1() As Boolean
        Dim sSQL As String
        Try
            ' Database type 1 gets the T-SQL form, UPDATE … SET … FROM with joins, and sets the
            ' flag to 1. Every other type gets the Access-style form, with the joins ahead of SET
            ' and the flag set to True. When editing, keep both strings logically equal.
            If g_nDatabaseType = 1 Then
                ' Example: A has voucher 500, Kreopcode 420 and Kresupnum 77, and B has voucher
                ' 420 and Kresupnum 77. The booking for voucher 500 then gets VAT paid, dated with
                ' the entry date of the booking for voucher 420.
                sSQL = "UPDATE MLG005T SET MLG005T.BkgVATPaid = 1, MLG005T.BkgVATPaidDate = [MLG005T_1].[Bkgentrydate] FROM  ((MLK005 INNER JOIN MLG005T ON (MLK005.Krevoucher = MLG005T.Bkgvoucher1) AND (MLK005.KreTranNr = MLG005T.BkgTranNr)) INNER JOIN MLK005 AS MLK005_1 ON (MLK005.Kresupnum = MLK005_1.Kresupnum) AND (MLK005.Kreopcode = MLK005_1.Krevoucher)) INNER JOIN MLG005T AS MLG005T_1 ON (MLK005_1.Krevoucher = MLG005T_1.Bkgvoucher1) AND (MLK005_1.KreTranNr = MLG005T_1.BkgTranNr) WHERE (((MLK005.Kreopcode) Is Not Null Or (MLK005.Kreopcode)>'') AND ((MLG005T.[Entered By])='AP PRO') AND ((MLG005T_1.[Entered By])='AP PRO'));"
            Else
                sSQL = "UPDATE ((MLK005 INNER JOIN MLG005T ON (MLK005.Krevoucher = MLG005T.Bkgvoucher1) AND (MLK005.KreTranNr = MLG005T.BkgTranNr)) INNER JOIN MLK005 AS MLK005_1 ON (MLK005.Kresupnum = MLK005_1.Kresupnum) AND (MLK005.Kreopcode = MLK005_1.Krevoucher)) INNER JOIN MLG005T AS MLG005T_1 ON (MLK005_1.Krevoucher = MLG005T_1.Bkgvoucher1) AND (MLK005_1.KreTranNr = MLG005T_1.BkgTranNr) SET MLG005T.BkgVATPaid = True, MLG005T.BkgVATPaidDate = [MLG005T_1].[Bkgentrydate] WHERE (((MLK005.Kreopcode) Is Not Null Or (MLK005.Kreopcode)>'') AND ((MLG005T.[Entered By])='AP PRO') AND ((MLG005T_1.[Entered By])='AP PRO'));"
            End If
            BLLDF.ExecuteSQL(1, sSQL)

            ' The same update again for 'APPRO'. Both joined bookings must carry the same
            ' spelling, so a pair with one 'AP PRO' and one 'APPRO' is updated by neither pass.
            If g_nDatabaseType = 1 Then
                sSQL = "UPDATE MLG005T SET MLG005T.BkgVATPaid = 1, MLG005T.BkgVATPaidDate = [MLG005T_1].[Bkgentrydate] FROM  ((MLK005 INNER JOIN MLG005T ON (MLK005.Krevoucher = MLG005T.Bkgvoucher1) AND (MLK005.KreTranNr = MLG005T.BkgTranNr)) INNER JOIN MLK005 AS MLK005_1 ON (MLK005.Kresupnum = MLK005_1.Kresupnum) AND (MLK005.Kreopcode = MLK005_1.Krevoucher)) INNER JOIN MLG005T AS MLG005T_1 ON (MLK005_1.Krevoucher = MLG005T_1.Bkgvoucher1) AND (MLK005_1.KreTranNr = MLG005T_1.BkgTranNr) WHERE (((MLK005.Kreopcode) Is Not Null Or (MLK005.Kreopcode)>'') AND ((MLG005T.[Entered By])='APPRO') AND ((MLG005T_1.[Entered By])='APPRO'));"
            Else
                sSQL = "UPDATE ((MLK005 INNER JOIN MLG005T ON (MLK005.Krevoucher = MLG005T.Bkgvoucher1) AND (MLK005.KreTranNr = MLG005T.BkgTranNr)) INNER JOIN MLK005 AS MLK005_1 ON (MLK005.Kresupnum = MLK005_1.Kresupnum) AND (MLK005.Kreopcode = MLK005_1.Krevoucher)) INNER JOIN MLG005T AS MLG005T_1 ON (MLK005_1.Krevoucher = MLG005T_1.Bkgvoucher1) AND (MLK005_1.KreTranNr = MLG005T_1.BkgTranNr) SET MLG005T.BkgVATPaid = True, MLG005T.BkgVATPaidDate = [MLG005T_1].[Bkgentrydate] WHERE (((MLK005.Kreopcode) Is Not Null Or (MLK005.Kreopcode)>'') AND ((MLG005T.[Entered By])='APPRO') AND ((MLG005T_1.[Entered By])='APPRO'));"
            End If
            BLLDF.ExecuteSQL(1, sSQL)
            ' The step succeeds only if Err.Number is 0 after both statements. An exception skips
            ' this assignment and returns False.
            Step1 = (Err.Number = 0)
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Same join and passes as Step1, but against MLG005, which is self-joined as MLG005_1 to
    ''' supply the entry date.
    ''' </summary>
    Private Function Step2() As Boolean
        Dim sSQL As String
        Try
            If g_nDatabaseType = 1 Then
                sSQL = "UPDATE  MLG005 SET MLG005.BkgVATPaid = 1, MLG005.BkgVATPaidDate = [MLG005_1].[Bkgentrydate] FROM ((MLK005 INNER JOIN MLG005 ON (MLK005.Krevoucher = MLG005.Bkgvoucher1) AND (MLK005.KreTranNr = MLG005.BkgTranNr)) INNER JOIN MLK005 AS MLK005_1 ON (MLK005.Kresupnum = MLK005_1.Kresupnum) AND (MLK005.Kreopcode = MLK005_1.Krevoucher)) INNER JOIN MLG005 AS MLG005_1 ON (MLK005_1.Krevoucher = MLG005_1.Bkgvoucher1) AND (MLK005_1.KreTranNr = MLG005_1.BkgTranNr) WHERE (((MLK005.Kreopcode) Is Not Null Or (MLK005.Kreopcode)>'') AND ((MLG005.[Entered By])='AP PRO') AND ((MLG005_1.[Entered By])='AP PRO'));"
            Else
                sSQL = "UPDATE ((MLK005 INNER JOIN MLG005 ON (MLK005.Krevoucher = MLG005.Bkgvoucher1) AND (MLK005.KreTranNr = MLG005.BkgTranNr)) INNER JOIN MLK005 AS MLK005_1 ON (MLK005.Kresupnum = MLK005_1.Kresupnum) AND (MLK005.Kreopcode = MLK005_1.Krevoucher)) INNER JOIN MLG005 AS MLG005_1 ON (MLK005_1.Krevoucher = MLG005_1.Bkgvoucher1) AND (MLK005_1.KreTranNr = MLG005_1.BkgTranNr) SET MLG005.BkgVATPaid = True, MLG005.BkgVATPaidDate = [MLG005_1].[Bkgentrydate] WHERE (((MLK005.Kreopcode) Is Not Null Or (MLK005.Kreopcode)>'') AND ((MLG005.[Entered By])='AP PRO') AND ((MLG005_1.[Entered By])='AP PRO'));"
            End If
            BLLDF.ExecuteSQL(1, sSQL)

            If g_nDatabaseType = 1 Then
                sSQL = "UPDATE  MLG005 SET MLG005.BkgVATPaid = 1, MLG005.BkgVATPaidDate = [MLG005_1].[Bkgentrydate] FROM ((MLK005 INNER JOIN MLG005 ON (MLK005.Krevoucher = MLG005.Bkgvoucher1) AND (MLK005.KreTranNr = MLG005.BkgTranNr)) INNER JOIN MLK005 AS MLK005_1 ON (MLK005.Kresupnum = MLK005_1.Kresupnum) AND (MLK005.Kreopcode = MLK005_1.Krevoucher)) INNER JOIN MLG005 AS MLG005_1 ON (MLK005_1.Krevoucher = MLG005_1.Bkgvoucher1) AND (MLK005_1.KreTranNr = MLG005_1.BkgTranNr) WHERE (((MLK005.Kreopcode) Is Not Null Or (MLK005.Kreopcode)>'') AND ((MLG005.[Entered By])='APPRO') AND ((MLG005_1.[Entered By])='APPRO'));"
            Else
                sSQL = "UPDATE ((MLK005 INNER JOIN MLG005 ON (MLK005.Krevoucher = MLG005.Bkgvoucher1) AND (MLK005.KreTranNr = MLG005.BkgTranNr)) INNER JOIN MLK005 AS MLK005_1 ON (MLK005.Kresupnum = MLK005_1.Kresupnum) AND (MLK005.Kreopcode = MLK005_1.Krevoucher)) INNER JOIN MLG005 AS MLG005_1 ON (MLK005_1.Krevoucher = MLG005_1.Bkgvoucher1) AND (MLK005_1.KreTranNr = MLG005_1.BkgTranNr) SET MLG005.BkgVATPaid = True, MLG005.BkgVATPaidDate = [MLG005_1].[Bkgentrydate] WHERE (((MLK005.Kreopcode) Is Not Null Or (MLK005.Kreopcode)>'') AND ((MLG005.[Entered By])='APPRO') AND ((MLG005_1.[Entered By])='APPRO'));"
            End If
            BLLDF.ExecuteSQL(1, sSQL)
            Step2 = (Err.Number = 0)
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Crosses the tables: A's booking in MLG005 takes the date of B's booking in MLG005T. This
    ''' covers pairs whose second booking exists only in MLG005T.
    ''' </summary>
    Private Function Step3() As Boolean
        Dim sSQL As String
        Try
            If g_nDatabaseType = 1 Then
                ' The BkgVATPaidDate Is Null filter limits this step to MLG005 rows that Step2
                ' left without a date, so earlier dates are never overwritten.
                sSQL = "UPDATE  MLG005 SET MLG005.BkgVATPaid = 1, MLG005.BkgVATPaidDate = [MLG005T].[Bkgentrydate] FROM ((MLK005 INNER JOIN MLG005 ON (MLK005.Krevoucher = MLG005.Bkgvoucher1) AND (MLK005.KreTranNr = MLG005.BkgTranNr)) INNER JOIN MLK005 AS MLK005_1 ON (MLK005.Kresupnum = MLK005_1.Kresupnum) AND (MLK005.Kreopcode = MLK005_1.Krevoucher)) INNER JOIN MLG005T ON (MLK005_1.Krevoucher = MLG005T.Bkgvoucher1) AND (MLK005_1.KreTranNr = MLG005T.BkgTranNr) WHERE (((MLG005.BkgVATPaidDate) Is Null) AND ((MLK005.Kreopcode) Is Not Null Or (MLK005.Kreopcode)>'') AND ((MLG005.[Entered By])='AP PRO') AND ((MLG005T.[Entered By])='AP PRO'));"
            Else
                sSQL = "UPDATE ((MLK005 INNER JOIN MLG005 ON (MLK005.Krevoucher = MLG005.Bkgvoucher1) AND (MLK005.KreTranNr = MLG005.BkgTranNr)) INNER JOIN MLK005 AS MLK005_1 ON (MLK005.Kresupnum = MLK005_1.Kresupnum) AND (MLK005.Kreopcode = MLK005_1.Krevoucher)) INNER JOIN MLG005T ON (MLK005_1.Krevoucher = MLG005T.Bkgvoucher1) AND (MLK005_1.KreTranNr = MLG005T.BkgTranNr) SET MLG005.BkgVATPaid = True, MLG005.BkgVATPaidDate = [MLG005T].[Bkgentrydate] WHERE (((MLG005.BkgVATPaidDate) Is Null) AND ((MLK005.Kreopcode) Is Not Null Or (MLK005.Kreopcode)>'') AND ((MLG005.[Entered By])='AP PRO') AND ((MLG005T.[Entered By])='AP PRO'));"
            End If
            BLLDF.ExecuteSQL(1, sSQL)

            If g_nDatabaseType = 1 Then
                ' Second pass for the 'APPRO' spelling with the same null-date filter, so running
                ' it again changes nothing already dated.
                sSQL = "UPDATE  MLG005 SET MLG005.BkgVATPaid = 1, MLG005.BkgVATPaidDate = [MLG005T].[Bkgentrydate] FROM ((MLK005 INNER JOIN MLG005 ON (MLK005.Krevoucher = MLG005.Bkgvoucher1) AND (MLK005.KreTranNr = MLG005.BkgTranNr)) INNER JOIN MLK005 AS MLK005_1 ON (MLK005.Kresupnum = MLK005_1.Kresupnum) AND (MLK005.Kreopcode = MLK005_1.Krevoucher)) INNER JOIN MLG005T ON (MLK005_1.Krevoucher = MLG005T.Bkgvoucher1) AND (MLK005_1.KreTranNr = MLG005T.BkgTranNr) WHERE (((MLG005.BkgVATPaidDate) Is Null) AND ((MLK005.Kreopcode) Is Not Null Or (MLK005.Kreopcode)>'') AND ((MLG005.[Entered By])='APPRO') AND ((MLG005T.[Entered By])='APPRO'));"
            Else
                sSQL = "UPDATE ((MLK005 INNER JOIN MLG005 ON (MLK005.Krevoucher = MLG005.Bkgvoucher1) AND (MLK005.KreTranNr = MLG005.BkgTranNr)) INNER JOIN MLK005 AS MLK005_1 ON (MLK005.Kresupnum = MLK005_1.Kresupnum) AND (MLK005.Kreopcode = MLK005_1.Krevoucher)) INNER JOIN MLG005T ON (MLK005_1.Krevoucher = MLG005T.Bkgvoucher1) AND (MLK005_1.KreTranNr = MLG005T.BkgTranNr) SET MLG005.BkgVATPaid = True, MLG005.BkgVATPaidDate = [MLG005T].[Bkgentrydate] WHERE (((MLG005.BkgVATPaidDate) Is Null) AND ((MLK005.Kreopcode) Is Not Null Or (MLK005.Kreopcode)>'') AND ((MLG005.[Entered By])='APPRO') AND ((MLG005T.[Entered By])='APPRO'));"
            End If
            BLLDF.ExecuteSQL(1, sSQL)
            ' Success again depends only on Err.Number being 0 after both statements; any
            ' exception returns False.
            Step3 = (Err.Number = 0)
        Catch ex As Exception

        End Try
    End Function

End Module
