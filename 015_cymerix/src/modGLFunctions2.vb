' Posts general-ledger bookings for depreciation and for currency translation, and rebuilds helper
' tables from the chart of accounts. CreateAppendBookings first has SQLSum total debit and credit
' per account into TempSum. DeprSQLCalc or FCSQLCalc then turns TempSum rows into rows of TempDepr
' or TempFCTrans, advancing the CNTR10 counter through SaveNewVoucher, and every temp row is
' finally copied into MLG005T as a mirrored pair. The translation path reads its filters, rate and
' currency from the controls of frmFCTranslation, so that form must be loaded. CreateMLGTree,
' UpdateMLG001 and UpdateChartCat each empty and refill a table, while RestoreColumnsGL and
' ShowColumnsGL set grid column layouts.
Option Compare Text

Imports quanoNex

Module modGLFunctions2
#Region "GL additions"
    ''' <summary>
    ''' nOption 0 and 1 take the depreciation path, 2 and 3 the translation path. Options 1 and 3
    ''' only rebuild the temp tables and return before anything is booked, while 0 and 2 also write
    ''' to MLG005T. bTrial adds the sums from MLG005T to those from MLG005 in TempSum. sBkgDate and
    ''' sVoucherDate are pasted into the SQL as they are, so the caller must pass complete date
    ''' literals; only sGroup and sText are quoted here.
    ''' </summary>
    Sub CreateAppendBookings(ByVal nOption As Integer, ByVal sBkgDate As String, ByVal sGroup As String, _
                             ByVal sVoucherDate As String, ByVal sText As String, ByVal bTrial As Boolean)
        Dim Errs As ErrorStruct
        Dim madoBookingsView As DataView = Nothing
        Dim nRowCount, i As Short
        Dim sToday, sSqlString As String
        Dim sBkgTable As String = String.Empty
        Dim sBkgDate2, sVoucherDate2, sMsg As String
        Dim blnUpdate, blnDone As Boolean

        Try
            sToday = "#" & Format(Now(), "MM-dd-yyyy") & "#"
            globalVarsGL.g_sTempTable0 = ""
            globalVarsGL.g_sTempTable1 = ""
            globalVarsGL.g_sTempTable2 = ""
            ' Written into every new booking as BkgOrigin; the error handler later reuses the same
            ' variable for the result of ShowErrors.
            nRowCount = 2

            Select Case nOption
                Case 0, 1 ' recording depreciation
                    SQLSum(2)
                    If bTrial Then SQLSum(3)
                    ' TempSum was just built by SQLSum; an empty view means no account qualified,
                    ' so message 375 is shown and neither the calculation nor the booking runs.
                    blnUpdate = FindADORecord(0, 1, madoBookingsView, "TempSum", "", "", "", False)
                    If madoBookingsView.Count <> 0 Then
                        DeprSQLCalc()
                    Else
                        sMsg = modDeclares.g_Messages.ShowMessage(375)
                        MsgBox(sMsg, MsgBoxStyle.Information, "")
                        Exit Sub
                    End If
                    ' With option 1, TempDepr is left filled and the method returns without
                    ' writing any booking.
                    If nOption = 0 Then
                        sBkgTable = "MLG005T"
                    Else
                        Exit Sub
                    End If
                Case 2, 3 ' recording FCTranslation
                    SQLSum(0)
                    If bTrial Then SQLSum(1)
                    ' Same empty check as for depreciation, but here the temp rows come from
                    ' FCSQLCalc, which also reads the exchange rate from the form.
                    blnDone = FindADORecord(0, 1, madoBookingsView, "TempSum", "", "", "", False)
                    If madoBookingsView.Count > 0 Then
                        FCSQLCalc()
                    Else
                        sMsg = modDeclares.g_Messages.ShowMessage(375)
                        MsgBox(sMsg, MsgBoxStyle.Information, "")
                        Exit Sub
                    End If

                    If nOption = 2 Then
                        sBkgTable = "MLG005T"
                    Else
                        Exit Sub
                    End If
            End Select

            ' insert into bookings 
            sBkgDate2 = String.Empty
            Try
                ' Today's date as a #MM/dd/yyyy# literal for the Date Entered column; the escaped
                ' slashes keep real slashes whatever the culture's date separator is.
                sBkgDate2 = "#" & Format(CDate(Now.ToShortDateString), "MM\/dd\/yyyy") & "#"
            Catch ex As Exception

            End Try

            ' Each temp row becomes a pair of bookings. Example: AcctNum A, AcctNumOpp B, Amount
            ' 50 gives on pass 1 Bkgacctnum A, BkgacctnumOpp B, debit 50, credit 0, and on pass 2
            ' Bkgacctnum B, BkgacctnumOpp A, credit 50, debit 0.
            For i = 1 To 2

                ' switch debit and credit amounts for 2. step
                If i = 1 Then
                    sSqlString = "INSERT INTO " & sBkgTable & _
                             "(Bkgacctnum, BkgacctnumOpp, BkgAmountDebit, BkgAmountCredit, "
                Else
                    sSqlString = "INSERT INTO " & sBkgTable & _
                             "(BkgacctnumOpp, Bkgacctnum, BkgAmountCredit, BkgAmountDebit, "
                End If
                ' INSERT ... SELECT matches values by position, not by alias, so the SELECT below
                ' must keep this order: account, opposite, amount, 0, voucher, transaction number,
                ' then the eight values built from the parameters.
                sSqlString = sSqlString & _
                             "Bkgvoucher, BkgTranNr, Bkgentrydate, Bkgvouchergr, " & _
                             "Bkgvoudate, Bkgtext, Bkgvouchseq, BkgOrigin, " & _
                             "[Date Entered], [Entered By] ) "

                ' The literal 0 fills the credit column on pass 1 and the debit column on pass 2,
                ' because only the target list swaps while this SELECT stays the same.
                If nOption = 0 Then
                    sSqlString = sSqlString & _
                        "SELECT DISTINCTROW TempDepr.AcctNum, TempDepr.AcctNumOpp, " & _
                        "TempDepr.Amount, 0, TempDepr.Voucher, " & _
                        "TempDepr.Trans , "
                Else
                    sSqlString = sSqlString & _
                        "SELECT DISTINCTROW TempFCTrans.AcctNum, TempFCTrans.AcctNumOpp, " & _
                        "TempFCTrans.Amount, 0, TempFCTrans.Voucher, " & _
                        "TempFCTrans.Trans, "
                End If
                ' Quotes in sGroup and sText are doubled so they stay inside their SQL string
                ' literals. BkgVouchSeq is the pass number, 1 or 2, which tells the two halves of
                ' a pair apart.
                sSqlString = sSqlString & sBkgDate & " as [BkgEntryDate], '" & _
                    Replace(sGroup, "'", "''") & "' as [BkgVouchergr], " & _
                    sVoucherDate & " as [BkgVouDate], '" & _
                    Replace(sText, "'", "''") & "' as [BkgText], " & _
                    i & " as [BkgVouchSeq], " & _
                    nRowCount & " as [BkgOrigin], " & _
                    sBkgDate2 & " as DateEntered, '" & CType(globalVarsGL, zalnoRex.GLGlobalConstants).APP_SIGN & "' as EnteredBy "
                If nOption = 0 Then
                    sSqlString = sSqlString & _
                        "FROM TempDepr; "
                Else
                    sSqlString = sSqlString & _
                        "FROM TempFCTrans; "
                End If

                ' Each pass runs as its own ExecuteSQL call; the Catch below reports an error but
                ' removes nothing that was already inserted.
                BLLDF.ExecuteSQL(1, sSqlString)
            Next i
            Exit Sub
        Catch exErr As Exception
            Errs.nErrorCode = Err.Number
            Errs.sErrorMess = Err.Description
            ' The result of ShowErrors decides whether the general message 366 follows; a result
            ' of 1 suppresses it.
            nRowCount = ShowErrors(Errs)
            If nRowCount <> 1 Then
                sMsg = modDeclares.g_Messages.ShowMessage(366)
                MsgBox(sMsg, MsgBoxStyle.Information, "")
            End If
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Turns each TempSum row into at most one TempFCTrans row holding the gap between the currency
    ''' amount at the entered rate and the account's current balance. A row whose difference is zero
    ''' writes nothing. Example: currency sum 1000, rate 1.1, unit 1 gives 1100; a type 1 account
    ''' with debit 1200 and credit 200 has balance 1000, so DiffAmount and Amount are both 100.
    ''' </summary>
    Private Sub FCSQLCalc()
        Dim rsTempSum As DataView = Nothing
        Dim rsMLG001 As DataView = Nothing
        Dim nCW, nDeprPerCent As Integer
        Dim AmtBase, AcctText, sNumerator As String
        Dim AcctNum, sFCCode, AcctNumOpp, sDefaultGrp, sChaType As String
        Dim dblAmountDebit, dblAmountCredit, dblAmount, dblFCAmount, dblExchRate As Double
        Dim dblTransAmount, dblEffAmount, dblDiffAmount, dblFactor, dblCurrUnit As Double
        Dim i, sSqlString, sVoucher As String
        Dim blnUpdate, blnFound, blnDone As Boolean
        Dim rsSettlement As Object

        On Error GoTo ShowErr
        blnFound = FindADORecord(0, 1, rsTempSum, "TempSum", "", "", "", False)

        If rsTempSum.Count > 0 Then
            nCW = 0
            For nCW = 0 To rsTempSum.Count - 1
                ' Each TempSum row gets a fresh transaction number and the current CNTR10 voucher,
                ' read before SaveNewVoucher advances the counter.
                nDeprPerCent = GetTransactionNr() ' calculating transaction numbers
                sVoucher = g_DataFunctionsDB.GetCTF("CNTR10", 1)
                AcctNum = rsTempSum(nCW).Item("BkgAcctNum")
                blnUpdate = FindADORecord(0, 1, rsMLG001, "MLG001", "Chanum", "::" & AcctNum, "", False)

                If rsMLG001.Count > 0 Then
                    AcctText = Format(rsMLG001(0)("Chatext").ToString, "{0}")
                    ' The settlement account becomes the opposite side of the translation booking.
                    AcctNumOpp = Format(rsMLG001(0)("ChaSettAcct").ToString, "{0}")
                    sFCCode = Format(rsMLG001(0)("ChaFCCode").ToString, "{0}")
                    sDefaultGrp = Format(rsMLG001(0)("ChaDefaultGrp").ToString, "{0}")
                    sChaType = Format(rsMLG001(0)("ChaType").ToString, "{0}")

                    dblCurrUnit = g_DataFunctionsDB.ReturnCurrencyUnit(sFCCode)
                End If

                ' accumulate amounts on MLG001 account level
                dblAmountDebit = g_DataFunctions.GetValue(rsTempSum(nCW).Item("SumOfBkgAmountDebit").ToString, False)
                dblAmountCredit = g_DataFunctions.GetValue(rsTempSum(nCW).Item("SumOfBkgAmountCredit").ToString, False)

                ' A sum over only null currency amounts comes back as DBNull; it counts as 0,
                ' which makes the translated amount 0 as well.
                If Not IsDBNull(rsTempSum(nCW).Item("SumOfBkgFCAmount")) Then
                    dblFCAmount = g_DataFunctions.GetValue(rsTempSum(nCW).Item("SumOfBkgFCAmount").ToString, False)
                Else
                    dblFCAmount = 0
                End If

                dblExchRate = g_DataFunctions.GetValue(frmFCTranslation.txt2.Text, False)

                ' make sure that we have set up the correct currency data from cbo1
                If F.Length(frmFCTranslation.cbo1.Text) <> 0 Then
                    sFCCode = Format(frmFCTranslation.cbo1.Text.ToString, "{0}")
                    dblCurrUnit = g_DataFunctionsDB.ReturnCurrencyUnit(sFCCode)

                End If

                ' The rate is divided by the currency unit. Example: 500 at rate 120 with unit 100
                ' gives 500 * 120 / 100 = 600.
                dblTransAmount = dblFCAmount * dblExchRate / dblCurrUnit

                ' Types 1 and 3 carry their balance as debit minus credit, all other types as
                ' credit minus debit; Amount is the absolute difference, and the sign only chooses
                ' the direction below.
                If sChaType = "1" Or sChaType = "3" Then
                    dblEffAmount = g_DataFunctions.GetValue(dblAmountDebit - dblAmountCredit, False)
                    dblDiffAmount = g_DataFunctions.GetValue(dblTransAmount - dblEffAmount, False)
                    If g_DataFunctions.GetValue(dblDiffAmount, False) < 0 Then
                        dblAmount = dblDiffAmount * -1
                    Else
                        dblAmount = dblDiffAmount
                    End If
                Else
                    dblEffAmount = g_DataFunctions.GetValue(dblAmountCredit - dblAmountDebit, False)
                    dblDiffAmount = g_DataFunctions.GetValue(dblTransAmount - dblEffAmount, False)
                    If g_DataFunctions.GetValue(dblDiffAmount, False) < 0 Then
                        dblAmount = dblDiffAmount * -1
                    Else
                        dblAmount = dblDiffAmount
                    End If
                End If

                If g_DataFunctions.GetValue(dblDiffAmount, False) <> 0 Then
                    ' Only the first row with a difference creates TempFCTrans with SELECT ... INTO.
                    ' Later rows use INSERT INTO the table it created.
                    If blnDone Then
                        sSqlString = "INSERT INTO TempFCTrans SELECT DISTINCTROW '"
                    Else
                        sSqlString = "SELECT DISTINCTROW '"
                    End If

                    ' A positive difference on type 1 or 3, or a negative one on type 2 or 4,
                    ' debits the account itself against the settlement account; every other case,
                    ' including types outside 1 to 4, swaps the two. Example: type 1 with
                    ' difference +100 writes AcctNum = account, AcctNumOpp = settlement, Amount
                    ' 100.
                    If ((g_DataFunctions.GetValue(dblDiffAmount, False) > 0) And (sChaType = "1" Or sChaType = "3")) _
                        Or ((g_DataFunctions.GetValue(dblDiffAmount, False) < 0) And (sChaType = "2" Or sChaType = "4")) _
                        Then
                        sSqlString = sSqlString & Replace(AcctNum, "'", "''") & _
                        "' as AcctNum, '" & Replace(AcctNumOpp, "'", "''") & _
                        "' as AcctNumOpp, '" & Replace(AcctText, "'", "''") & _
                        "' as AcctText, " & Str(dblAmount) & " as Amount, '"
                    Else
                        sSqlString = sSqlString & Replace(AcctNumOpp, "'", "''") & _
                        "' as AcctNum, '" & Replace(AcctNum, "'", "''") & _
                        "' as AcctNumOpp, '" & Replace(AcctText, "'", "''") & _
                        "' as AcctText, " & Str(dblAmount) & " as Amount, '"
                    End If

                    ' Str always writes a period as decimal separator, so the numbers stay valid
                    ' SQL under any regional setting. FCAcctNum and DiffAcctNum keep account and
                    ' settlement account in their original order, whichever way Amount is booked.
                    sSqlString = sSqlString & Replace(sFCCode, "'", "''") & _
                        "' as FCCode, " & Str(dblFCAmount) & " as FCAmount, " & _
                        Str(dblExchRate) & " as ExchRate, " & _
                        Str(dblTransAmount) & " as CalcAmount, " & _
                        Str(dblEffAmount) & " as EffAmount, " & _
                        Str(dblDiffAmount) & " as DiffAmount, '" & _
                        nDeprPerCent & "' as Trans, '" & _
                        Replace(sVoucher, "'", "''") & "' as Voucher, '" & _
                        Replace(AcctNum, "'", "''") & "' as FCAcctNum, '" & _
                        Replace(AcctNumOpp, "'", "''") & "' as DiffAcctNum "
                    If Not blnDone Then
                        blnDone = True
                        sSqlString = sSqlString & "INTO TempFCTrans;"
                        ' The old table is dropped right before the first SELECT ... INTO, because
                        ' SELECT ... INTO creates a new table and cannot write into an existing
                        ' one.
                        If BLLDF.TableExists(1, "TempFCTrans") Then
                            BLLDF.DeleteTable(1, "TempFCTrans")
                        End If
                    Else
                        sSqlString = sSqlString & ";"
                    End If
                    ' The counter is advanced only when a row is written, so accounts with no
                    ' difference do not use up a voucher number.
                    SaveNewVoucher()
                    BLLDF.ExecuteSQL(1, sSqlString)
                End If
            Next nCW
        End If

        Exit Sub
' Any error ends the loop and is passed on to the caller. Rows already written to TempFCTrans stay.
ShowErr:
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Sub


#Region "Depreciation"

    ''' <summary>
    ''' Writes one TempDepr row for every TempSum row, even when the amount is zero: the account
    ''' balance taken as a positive value, times the MLG001 factor Chadeprp. Example: debit 5000 and
    ''' credit 1000 give AmtBase 4000; a factor of 0.2 gives Amount 800. The first row (nCW = 0)
    ''' recreates TempDepr with SELECT ... INTO and every later row appends to it.
    ''' </summary>
    Private Sub DeprSQLCalc()

        Dim rsTempSum As DataView = Nothing
        Dim rsMLG001 As DataView = Nothing
        Dim nCW, nDeprPerCent As Integer
        Dim AmtBase, AcctText, sNumerator As String
        Dim AcctNum, AcctNumOpp, sDefaultGrp, sChaType As String
        Dim dblAmountDebit, dblAmountCredit, dblAmount As Double
        Dim dblTransAmount, dblEffAmount, dblDiffAmount, dblFactor As Double
        Dim i, sSqlString, sVoucher As String
        Dim blnUpdate, blnFound, blnDone As Boolean
        Dim rsSettlement As Object


        On Error GoTo ShowErr
        blnFound = FindADORecord(0, 1, rsTempSum, "TempSum", "", "", "", False)

        If rsTempSum.Count > 0 Then
            nCW = 0
            For nCW = 0 To rsTempSum.Count - 1
                nDeprPerCent = GetTransactionNr() ' calculating transaction numbers
                sVoucher = g_DataFunctionsDB.GetCTF("CNTR10", 1)
                AcctNum = rsTempSum(nCW).Item("BkgAcctNum")
                blnUpdate = FindADORecord(0, 1, rsMLG001, "MLG001", "Chanum", "::" & AcctNum, "", False)

                If rsMLG001.Count > 0 Then
                    AcctText = Format(rsMLG001(0)("Chatext").ToString, "{0}")
                    AcctNumOpp = Format(rsMLG001(0)("Chanumdep").ToString, "{0}")
                    ' Chadeprp is assigned to a Double without a null check, so a null value
                    ' raises an error that the handler passes on.
                    dblFactor = rsMLG001(0)("Chadeprp")
                    sChaType = Format(rsMLG001(0)("ChaType").ToString, "{0}")
                End If

                ' accumulate amounts on MLG001 account level
                dblAmountDebit = g_DataFunctions.GetValue(rsTempSum(nCW).Item("SumOfBkgAmountDebit").ToString, False)
                dblAmountCredit = g_DataFunctions.GetValue(rsTempSum(nCW).Item("SumOfBkgAmountCredit").ToString, False)

                ' depreciation amount is always inverted!
                If dblAmountDebit > dblAmountCredit Then
                    dblEffAmount = dblAmountDebit - dblAmountCredit
                Else
                    dblEffAmount = dblAmountCredit - dblAmountDebit
                End If
                dblAmount = dblEffAmount * dblFactor

                If nCW > 0 Then
                    sSqlString = "INSERT INTO TempDepr SELECT DISTINCTROW '"
                Else
                    sSqlString = "SELECT DISTINCTROW '"
                End If
                ' AcctNum takes the Chanumdep account and AcctNumOpp the summed account, so pass 1
                ' in CreateAppendBookings debits the Chanumdep account; AmtBase and DeprPercent
                ' keep the inputs of the calculation.
                sSqlString = sSqlString & Replace(AcctNumOpp, "'", "''") & _
                        "' as AcctNum, '" & Replace(AcctNum, "'", "''") & _
                        "' as AcctNumOpp, '" & Replace(AcctText, "'", "''") & _
                        "' as AcctText, " & Str(dblAmount) & " as Amount, '" & _
                        nDeprPerCent & "' as Trans, '" & _
                        Replace(sVoucher, "'", "''") & "' as Voucher, " & _
                    Str(dblEffAmount) & " as AmtBase, " & _
                        Str(dblFactor) & " as DeprPercent "
                If nCW = 0 Then
                    sSqlString = sSqlString & "INTO TempDepr;"
                    If BLLDF.TableExists(1, "TempDepr") Then
                        BLLDF.DeleteTable(1, "TempDepr")
                    End If
                Else
                    sSqlString = sSqlString & ";"
                End If
                ' Unlike the translation path, every row here advances the CNTR10 counter.
                SaveNewVoucher()
                BLLDF.ExecuteSQL(1, sSqlString)

            Next nCW
        End If

        Exit Sub
ShowErr:
        ' Errors end the loop and are passed on to the caller. Rows already written to TempDepr stay.
        Err.Raise(Err.Number, Err.Source, Err.Description)
        Exit Sub
    End Sub

#End Region

    ''' <summary>
    ''' Adds one to the number stored in the Text column of the MLCTF row with Code CNTR10 and saves
    ''' it back through SaveCTF. If that row is missing nothing changes, and any error jumps to the
    ''' label at the end, so the method returns silently in both cases.
    ''' </summary>
    Sub SaveNewVoucher()
        Dim madoCtf As DataView = Nothing
        Dim blnFound As Boolean
        Dim sNextCTF As String = String.Empty

        On Error GoTo UpdateErr
        blnFound = FindADORecord(0, 1, madoCtf, "MLCTF", "Code", "CNTR10", "", False)
        Dim dt As New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
        sNextCTF = "CNTR10"
        If madoCtf.Count > 0 Then
            g_DataFunctionsDB.SaveCTF("CNTR10", F.GVal(Format(madoCtf(0).Item("Text").ToString, "{0}")) + 1)
        End If
UpdateErr:
    End Sub
    ''' <summary>
    ''' Options 0 and 1 serve translation, 2 and 3 depreciation. Even options read MLG005 and
    ''' recreate TempSum with SELECT ... INTO, while odd options read MLG005T and append their own
    ''' grouped rows to the existing TempSum. An odd option therefore has to follow the even one,
    ''' and an account present in both tables then has two TempSum rows, each turned into its own
    ''' temp row by the calc methods.
    ''' </summary>
    Public Sub SQLSum(ByVal nOption As Short)
        Dim frmFCTranslate As System.Windows.Forms.Form = Nothing
        Dim SQLString, sBkgTable As String

        On Error GoTo GetGLBookingsErr

        If nOption < 2 Then
            frmFCTranslate = frmFCTranslation
        End If

        ' make sure that we suppress sums for recording translation
        If nOption = 0 Or nOption = 2 Then
            sBkgTable = "MLG005"
            SQLString = ""
        Else
            sBkgTable = "MLG005T"
            ' INSERT INTO without a column list fills TempSum by position, so the appended SELECT
            ' must yield the same columns in the same order as the query that created it.
            SQLString = "INSERT INTO TempSum "
        End If
        ' create SQL for the booking amounts
        SQLString = SQLString & _
                    "SELECT " & sBkgTable & ".BkgAcctNum, " & _
                    "Sum(" & sBkgTable & ".BkgAmountDebit) AS SumOfBkgAmountDebit, " & _
                    "Sum(" & sBkgTable & ".BkgAmountCredit) AS SumOfBkgAmountCredit "

        ' make sure that we suppress FCAmount for recording translation
        If nOption < 2 Then
            SQLString = SQLString & _
                    ", Sum(" & sBkgTable & ".BkgFCAmount) AS SumOfBkgFCAmount "
        End If

        ' make sure that we suppress into for recording translation
        If nOption = 0 Or nOption = 2 Then
            ' In SELECT ... INTO the INTO clause sits between the column list and FROM, which is
            ' why it is added here and not at the start.
            SQLString = SQLString & _
                "INTO TempSum "
        End If

        ' The inner join drops bookings whose account has no row in MLG001.
        SQLString = SQLString & _
                    "FROM " & sBkgTable & " INNER JOIN MLG001 ON " & _
                        sBkgTable & ".BkgAcctnum = MLG001.Chanum "
        ' Translation sums only cover accounts in the cbo1 currency that have a settlement
        ' account, with entries up to the msk0 date. The controls are looked up by the names grp0,
        ' cbo1, msk0 and cbo0; a failed lookup or an unparsable msk0 date jumps to the
        ' handler, which passes the error on.
        If nOption < 2 Then ' create WHERE clause for translation because difference is corrected via IC
            SQLString = SQLString & _
                        "WHERE ((MLG001.ChaFCCode='" & Replace(DirectCast(frmFCTranslate.Controls("grp0").Controls("cbo1"), ComboBox).Text, "'", "''") & _
                    "') and (MLG001.ChaSettAcct<>'') "
            SQLString = SQLString & " and (" & sBkgTable & ".Bkgentrydate<=#" & Format(CDate(DirectCast(frmFCTranslate.Controls("grp0").Controls("msk0"), MaskedTextBox).Text), "MM\/dd\/yyyy") & "#) "
            ' A filled cbo0 narrows the sums to one account group; both branches close the outer
            ' parenthesis opened after WHERE, so the brackets balance either way.
            If F.Length(DirectCast(frmFCTranslate.Controls("grp0").Controls("cbo0"), ComboBox).Text) > 0 Then
                SQLString = SQLString & " and (MLG001.Chagroup='" & Replace(DirectCast(frmFCTranslate.Controls("grp0").Controls("cbo0"), ComboBox).Text, "'", "''") & "')) "
            Else
                SQLString = SQLString & ") "
            End If
        Else ' create WHERE clause for depreciation
            ' Depreciation sums cover all bookings, with no date limit, on accounts that have a
            ' Chanumdep account.
            SQLString = SQLString & _
                        "WHERE ((MLG001.Chanumdep <> '')) "
        End If
        SQLString = SQLString & _
                    "GROUP BY " & sBkgTable & ".BkgAcctNum;"

        ' Only the creating options drop TempSum; the appending options need the table that the
        ' earlier call left.
        If nOption = 0 Or nOption = 2 Then
            ' create table with unbooked financial assets
            If BLLDF.TableExists(1, "TempSum") Then
                BLLDF.DeleteTable(1, "TempSum")
            End If
        End If
        BLLDF.ExecuteSQL(1, SQLString)

        Exit Sub

GetGLBookingsErr:
        ' The error is raised again so that the Catch in CreateAppendBookings reports it.
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Sub
    ''' <summary>
    ''' Rebuilds MLGTree with one row per MLG001 account, resolving the account's Chagroup through
    ''' MLG003 into class, group and subgroup codes, then each of those codes through MLG003 again
    ''' into its text, plus a type for class and group. An account whose group is not found still
    ''' gets a row with only Chanum filled. The GLTREE setting is saved as 0 only after the loop
    ''' ends; any error exits silently before that.
    ''' </summary>
    Public Sub CreateMLGTree()
        Dim bTableCheck, blnRes As Boolean
        Dim madoMLG001, madoMLG003, madoMLG003Class, madoMLG003Group, madoMLG003SubGroup As New DataView
        Dim i As Integer
        Dim sChartCo, sChartDesc, sChartClass As String
        Dim sClassText, sChartGr, sChartGrText, sSql As String
        Dim sChartType As String = String.Empty
        Dim sChartSubGr, sChartSubGrText, sGroupType As String
        Dim blnFound, blnUpdate, blnMake As Boolean
        Dim dt As CreateutField
        On Error GoTo FillTreeErr

        If Not BLLDF.TableExists(1, "MLGTree") Then
            blnRes = g_DBManageGL.CreateTableMake("MLGTree")
        End If

        ' Database type 0 takes the DELETE table.* form; every other type takes plain DELETE FROM.
        If g_nDatabaseType = 0 Then
            sSql = "DELETE MLGTree.* FROM MLGTree;"
        Else
            sSql = "DELETE FROM MLGTree "
        End If
        BLLDF.ExecuteSQL(1, sSql)


        ' read MLG001 table
        blnFound = FindADORecord(0, 1, madoMLG001, "MLG001", "", "", "", False)
        If madoMLG001.Count <> 0 Then
            For i = 0 To (madoMLG001.Count - 1)
                dt = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                sChartCo = Format(madoMLG001(i).Item("Chanum").ToString, "{0}")
                sChartGr = Format(madoMLG001(i).Item("Chagroup").ToString, "{0}")
                ' All fields are reset for each account, so a failed lookup leaves blanks instead
                ' of the previous account's values.
                sChartClass = ""
                sClassText = ""
                sChartGrText = ""
                sChartDesc = ""
                sChartSubGr = ""
                sChartSubGrText = ""
                sChartType = ""
                sGroupType = ""

                ' find first level
                blnMake = FindADORecord(0, 1, madoMLG003, "MLG003", "ChgCode", "::" & sChartGr, "", False)
                If madoMLG003.Count <> 0 Then
                    sChartClass = Format(madoMLG003(0).Item("Chgclass").ToString, "{0}")
                    sChartGrText = Format(madoMLG003(0).Item("Chggroup").ToString, "{0}")
                    sChartSubGrText = Format(madoMLG003(0).Item("Chgsubgroup").ToString, "{0}")

                    ' find second level
                    If F.Length(sChartClass) > 0 Then
                        blnUpdate = FindADORecord(0, 1, madoMLG003Class, "MLG003", "ChgCode", "::" & sChartClass, "", False)
                        If madoMLG003Class.Count <> 0 Then
                            sClassText = Format(madoMLG003Class(0).Item("chgtext").ToString, "{0}")
                            sChartType = Format(madoMLG003Class(0).Item("Chgtype").ToString, "{0}")
                        End If
                    End If
                    If F.Length(sChartGrText) > 0 Then
                        blnUpdate = FindADORecord(0, 1, madoMLG003Group, "MLG003", "ChgCode", "::" & sChartGrText, "", False)
                        If madoMLG003Group.Count <> 0 Then
                            sChartDesc = Format(madoMLG003Group(0).Item("chgtext").ToString, "{0}")
                            sGroupType = Format(madoMLG003Group(0).Item("Chgtype").ToString, "{0}")
                        End If
                    End If

                    ' find third level
                    If F.Length(sChartSubGrText) > 0 Then
                        blnUpdate = FindADORecord(0, 1, madoMLG003SubGroup, "MLG003", "ChgCode", "::" & sChartSubGrText, "", False)
                        If madoMLG003SubGroup.Count <> 0 Then
                            sChartSubGr = Format(madoMLG003SubGroup(0).Item("chgtext").ToString, "{0}")
                        End If
                    End If

                End If
                ' Each code is stored next to the text it resolved to; every column here is passed
                ' with kind 1.
                dt.SetSQLFields("Chanum", sChartCo, 1)
                dt.SetSQLFields("Class", sChartClass, 1)
                dt.SetSQLFields("Class Text", sClassText, 1)
                dt.SetSQLFields("Group", sChartGrText, 1)
                dt.SetSQLFields("Group Text", sChartDesc, 1)
                dt.SetSQLFields("Subgroup", sChartSubGrText, 1)
                dt.SetSQLFields("Subgroup Text", sChartSubGr, 1)
                dt.SetSQLFields("ChCType", sChartType, 1)
                dt.SetSQLFields("ChGType", sGroupType, 1)
                arrField = Nothing
                arrField = dt.GetSQLFields
                BLLDF.AddData(1, arrField, "MLGTree")
            Next i
        End If
        g_DataFunctionsDB.SaveCTF("GLTREE", "0")



        Exit Sub

FillTreeErr:
        Exit Sub

    End Sub
    ''' <summary>
    ''' Chooses the refill of MLG003 by database type: type 1 runs UpdateMLG001_SQL, every other
    ''' type UpdateMLG001_Access. If the call raises, the handler leaves the result at its default
    ''' of False.
    ''' </summary>
    Public Function UpdateMLG001() As Boolean
        Dim blnProcess As Boolean

        On Error GoTo UpdateMLG001Err
        Select Case g_nDatabaseType

            Case 1
                blnProcess = UpdateMLG001_SQL()

            Case Else
                blnProcess = UpdateMLG001_Access()
        End Select
        UpdateMLG001 = blnProcess
        Exit Function

UpdateMLG001Err:
    End Function
#End Region
    ''' <summary>
    ''' Empties MLG003 and copies into it each [Chart of Accounts] row with Type 1 to 4 and Kind 1
    ''' to 3, in Code order, renaming the columns (Code to ChgCode, Description to Chgtext and so
    ''' on). Returns True when every insert completes; any error jumps to the handler, which returns
    ''' False.
    ''' </summary>
    Private Function UpdateMLG001_Access() As Boolean
        Dim madoTempTable As DataView
        Dim nCount As Integer
        Dim sSQLCommand As String
        Dim dt As CreateutField

        On Error GoTo UpdateMLG001Err
        Err.Number = 0
        If g_nDatabaseType = 0 Then
            sSQLCommand = "DELETE MLG003.* FROM MLG003;"
        Else
            sSQLCommand = "DELETE FROM MLG003 "
        End If

        BLLDF.ExecuteSQL(1, sSQLCommand)

        sSQLCommand = _
    "SELECT * From [Chart of Accounts] WHERE ((([Chart of Accounts].Type) In (1,2,3,4)) AND (([Chart of Accounts].Kind) In (1,2,3))) ORDER BY [Chart of Accounts].Code"
        madoTempTable = BLLDF.ExecuteDataTable(1, sSQLCommand).DefaultView
        If madoTempTable.Count > 0 Then
            For nCount = 0 To madoTempTable.Count - 1
                dt = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                ' first check if G/L account already found
                dt.SetSQLFields("ChgCode", madoTempTable(nCount).Item("Code").ToString, 1)
                dt.SetSQLFields("Chgtext", madoTempTable(nCount).Item("Description").ToString, 1)
                dt.SetSQLFields("ChgType", madoTempTable(nCount).Item("Type").ToString, 1)
                dt.SetSQLFields("Chgclass", madoTempTable(nCount).Item("Class").ToString, 1)
                dt.SetSQLFields("Chggroup", madoTempTable(nCount).Item("Group").ToString, 1)
                dt.SetSQLFields("Chgsubgroup", madoTempTable(nCount).Item("Subgroup").ToString, 1)
                ' The two flag columns are passed as raw values with kind 3, the date columns as
                ' text with kind 2, and all other columns as text with kind 1.
                dt.SetSQLFields("Chgvat", madoTempTable(nCount).Item("Vat Group Flag"), 3)
                dt.SetSQLFields("Chgdepr", madoTempTable(nCount).Item("Depr Group Flag"), 3)
                dt.SetSQLFields("Date Entered", madoTempTable(nCount).Item("Date Entered").ToString, 2)
                dt.SetSQLFields("Entered By", madoTempTable(nCount).Item("Entered By").ToString, 1)
                dt.SetSQLFields("Date Updated", madoTempTable(nCount).Item("Date Updated").ToString, 2)
                dt.SetSQLFields("Updated By", madoTempTable(nCount).Item("Updated By").ToString, 1)
                arrField = Nothing
                arrField = dt.GetSQLFields
                BLLDF.AddData(1, arrField, "MLG003")
            Next nCount
        End If

        UpdateMLG001_Access = (Err.Number = 0)

        Exit Function

UpdateMLG001Err:
        Exit Function
    End Function
    ''' <summary>
    ''' Carries out the same statements as UpdateMLG001_Access, step for step; UpdateMLG001 calls it
    ''' when g_nDatabaseType is 1.
    ''' </summary>
    Private Function UpdateMLG001_SQL() As Boolean
        Dim madoTempTable As New DataView
        Dim nCount As Integer
        Dim sSQLCommand As String
        Dim dt As CreateutField

        On Error GoTo UpdateMLG001Err
        Err.Number = 0
        If g_nDatabaseType = 0 Then
            sSQLCommand = "DELETE MLG003.* FROM MLG003;"
        Else
            sSQLCommand = "DELETE FROM MLG003 "
        End If

        BLLDF.ExecuteSQL(1, sSQLCommand)

        sSQLCommand = _
    "SELECT * From [Chart of Accounts] WHERE ((([Chart of Accounts].Type) In (1,2,3,4)) AND (([Chart of Accounts].Kind) In (1,2,3))) ORDER BY [Chart of Accounts].Code"
        madoTempTable = BLLDF.ExecuteDataTable(1, sSQLCommand).DefaultView
        If madoTempTable.Count > 0 Then
            For nCount = 0 To madoTempTable.Count - 1
                dt = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                ' first check if G/L account already found
                dt.SetSQLFields("ChgCode", madoTempTable(nCount).Item("Code").ToString, 1)
                dt.SetSQLFields("Chgtext", madoTempTable(nCount).Item("Description").ToString, 1)
                dt.SetSQLFields("ChgType", madoTempTable(nCount).Item("Type").ToString, 1)
                dt.SetSQLFields("Chgclass", madoTempTable(nCount).Item("Class").ToString, 1)
                dt.SetSQLFields("Chggroup", madoTempTable(nCount).Item("Group").ToString, 1)
                dt.SetSQLFields("Chgsubgroup", madoTempTable(nCount).Item("Subgroup").ToString, 1)
                dt.SetSQLFields("Chgvat", madoTempTable(nCount).Item("Vat Group Flag"), 3)
                dt.SetSQLFields("Chgdepr", madoTempTable(nCount).Item("Depr Group Flag"), 3)
                dt.SetSQLFields("Date Entered", madoTempTable(nCount).Item("Date Entered").ToString, 2)
                dt.SetSQLFields("Entered By", madoTempTable(nCount).Item("Entered By").ToString, 1)
                dt.SetSQLFields("Date Updated", madoTempTable(nCount).Item("Date Updated").ToString, 2)
                dt.SetSQLFields("Updated By", madoTempTable(nCount).Item("Updated By").ToString, 1)
                arrField = Nothing
                arrField = dt.GetSQLFields
                BLLDF.AddData(1, arrField, "MLG003")
            Next nCount
        End If

        UpdateMLG001_SQL = (Err.Number = 0)

        Exit Function

UpdateMLG001Err:
        Exit Function
    End Function

    ''' <summary>
    ''' Rebuilds [Chart Categories] from the [Chart of Accounts] rows with Kind 0, storing Category
    ''' as Nr. The copy runs only after the delete, and the two branches differ only in the DELETE
    ''' syntax for the database type. Any error jumps to ErrReset and leaves the result False.
    ''' </summary>
    Public Function UpdateChartCat() As Boolean
        Dim madoTempTable As DataView = Nothing
        Dim sSQLCommand As String

        On Error GoTo ErrReset

        If g_nDatabaseType = 1 Then
            Err.Number = 0
            sSQLCommand = "DELETE " & " FROM [Chart Categories];"
            BLLDF.ExecuteSQL(1, sSQLCommand)
            If Err.Number = 0 Then
                sSQLCommand = _
                "INSERT INTO [Chart Categories] " & _
                "( Nr, Code, Description, [Date Entered], [Entered By], [Date Updated], [Updated By] ) " & _
                "SELECT [Chart of Accounts].Category, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].[Date Entered], [Chart of Accounts].[Entered By], [Chart of Accounts].[Date Updated], [Chart of Accounts].[Updated By] " & _
                    "From [Chart of Accounts] WHERE ((([Chart of Accounts].Kind)=0));"

                BLLDF.ExecuteSQL(1, sSQLCommand)
            End If
        Else
            Err.Number = 0
            sSQLCommand = "DELETE " & "[Chart Categories].* FROM [Chart Categories];"
            BLLDF.ExecuteSQL(1, sSQLCommand)
            If Err.Number = 0 Then
                sSQLCommand = _
                "INSERT INTO [Chart Categories] " & _
                "( Nr, Code, Description, [Date Entered], [Entered By], [Date Updated], [Updated By] ) " & _
                "SELECT [Chart of Accounts].Category, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].[Date Entered], [Chart of Accounts].[Entered By], [Chart of Accounts].[Date Updated], [Chart of Accounts].[Updated By] " & _
                    "From [Chart of Accounts] WHERE ((([Chart of Accounts].Kind)=0));"

                BLLDF.ExecuteSQL(1, sSQLCommand)
            End If
        End If
        UpdateChartCat = (Err.Number = 0)

        Exit Function

ErrReset:

    End Function


    ''' <summary>
    ''' Hides every column of grd, then shows the layout chosen for the named form. Only
    ''' frmRecording has layouts: m_index 0 uses the long list when txtS10 is empty and the short
    ''' one otherwise, and m_index 1 uses a third list. For any other form or index both lists stay
    ''' empty, the first CInt in ShowColumnsGL fails, and every column stays hidden.
    ''' </summary>
    Sub RestoreColumnsGL(ByVal grd As DataGridView, ByVal sFName As String)
        Dim sColumns As String = ""
        Dim sWidths As String = ""
        Dim Column As DataGridViewColumn

        On Error GoTo ShowErr

        For Each Column In grd.Columns
            Column.Visible = False
        Next
        Select Case sFName.ToUpper
            Case "frmRecording".ToUpper
                If frmRecording.m_index = 0 Then
                    If frmRecording.txtS10.Text = "" Then
                        ' Columns and widths pair up by position, so both lists must have the same
                        ' length; here both hold 18 entries, with columns 14 to 16 left hidden.
                        sColumns = "0;1;2;3;4;5;6;7;8;9;10;11;12;13;17;18;19;20"
                        sWidths = "100;80;80;80;50;100;200;100;100;80;80;100;80;100;100;250;100;250"
                    Else
                        sColumns = "0;1;2;3;4;5;6;7;8;9;10;11;12"
                        sWidths = "90;60;90;60;50;80;150;80;80;80;80;80;80"
                    End If
                Else
                    If frmRecording.m_index = 1 Then
                        sColumns = "0;1;2;3;4;5;6;7;8;9;10"
                        sWidths = "80;150;120;120;50;100;120;100;80;100;100"
                    ElseIf frmRecording.m_index = 2 Then
                    End If
                End If
        End Select
        ShowColumnsGL(grd, sColumns, sWidths)
        Exit Sub
ShowErr:
        Exit Sub
    End Sub
    ''' <summary>
    ''' Shows each column listed in sWhatRow, gives it the width at the same position in sWidth and
    ''' sets its DisplayIndex to that position, so list order becomes display order. Example: "3;0"
    ''' with "50;120" shows column 3 first at width 50 and column 0 second at width 120. A bad
    ''' index, a non-number or a shorter width list raises, and the handler exits, keeping the
    ''' columns already set.
    ''' </summary>
    Sub ShowColumnsGL(ByVal grd As DataGridView, ByVal sWhatRow As String, _
            ByVal sWidth As String)
        Dim arrCols() As String
        Dim arrWidth() As String
        Dim nIndex As Short

        On Error GoTo ShowErr
        arrCols = Split(sWhatRow, ";")
        arrWidth = Split(sWidth, ";")

        If arrCols.Length > 0 Then
            For nIndex = 0 To arrCols.Length - 1
                grd.Columns(CInt(arrCols(nIndex).ToString)).Visible = True
                grd.Columns(CInt(arrCols(nIndex).ToString)).Width = CInt(arrWidth(nIndex).ToString)
                grd.Columns(CInt(arrCols(nIndex).ToString)).DisplayIndex = nIndex
            Next nIndex
        End If

        Exit Sub
ShowErr:
        Exit Sub
    End Sub


End Module
