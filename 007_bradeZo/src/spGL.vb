Imports vallaTro


Public Class spGL
    ''' <summary>
    ''' Database helper used for every existence check and every script run. It is set only by the
    ''' constructor, and it is Nothing if the constructor received Nothing; in that case each
    ''' CreateSPn call throws inside its own Try and reports False.
    ''' </summary>
    Private BLLDF As vallaTro.DatabaseFunctionBL = Nothing
    Private g_nDatabaseType As Short

    ''' <summary>
    ''' Stores the database type and the helper. No database work happens until
    ''' CreateStoredProcs_SQL or ProcExists is called.
    ''' </summary>
    Public Sub New(ByVal nDatabaseType As Short, ByVal blldf1 As DatabaseFunctionBL)
        Try
            g_nDatabaseType = nDatabaseType
            BLLDF = blldf1
        Catch Exception As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Installs procedures 1 to 20 in order and returns True only if every CreateSPn call returned
    ''' True. The first False stops the run with the function result still at its default False, so
    ''' later procedures are not attempted; for example, a failure in CreateSP3 leaves SP4 to SP20
    ''' untouched. A CreateSPn reports False only when an exception escapes its own code, because
    ''' each one sets its result True right after ExecuteSQL returns.
    ''' </summary>
    Public Function CreateStoredProcs_SQL() As Boolean
        Dim Successful As Boolean
        ' A Short starts at 0, so the first pass of the loop raises it to 1 and runs CreateSP1.
        Dim nWhichProc As Short

        Try
            Successful = True
            ' Counter-driven loop: each pass moves to the next procedure number. The 21st pass
            ' reaches Case Else and leaves the loop.
            Do While True
                nWhichProc = nWhichProc + 1
                Select Case nWhichProc
                    Case 1
                        Successful = CreateSP1()
                    Case 2
                        Successful = CreateSP2()
                    Case 3
                        Successful = CreateSP3()
                    Case 4
                        Successful = CreateSP4()
                    Case 5
                        Successful = CreateSP5()
                    Case 6
                        Successful = CreateSP6()
                    Case 7
                        Successful = CreateSP7()
                    Case 8
                        Successful = CreateSP8()
                    Case 9
                        Successful = CreateSP9()
                    Case 10
                        Successful = CreateSP10()
                    Case 11
                        Successful = CreateSP11()
                    Case 12
                        Successful = CreateSP12()
                    Case 13
                        Successful = CreateSP13()
                    Case 14
                        Successful = CreateSP14()
                    Case 15
                        Successful = CreateSP15()
                    Case 16
                        Successful = CreateSP16()
                    Case 17
                        Successful = CreateSP17()
                    Case 18
                        Successful = CreateSP18()
                    Case 19
                        Successful = CreateSP19()
                    Case 20
                        Successful = CreateSP20()
                    ' Number 21 is reached only after all twenty branches returned True, which
                    ' ends the loop normally. A new procedure needs its own Case placed before
                    ' this one.
                    Case Else
                        Exit Do
                End Select
                ' Exit Function, not Exit Do, so the assignment of True below is skipped and the
                ' result stays False.
                If Not Successful Then Exit Function
            Loop
            ' Reached only after all twenty Case branches returned True.
            CreateStoredProcs_SQL = True

        Catch Exception As Exception

        End Try
    End Function

    Private Function CreateSP20() As Boolean
        Dim SQL As String
        Dim ProcExist As Boolean

        Try
            ' ProcExists chooses ALTER for an existing procedure and CREATE otherwise, so
            ' rerunning the installer replaces the body in place. The same pattern opens every
            ' CreateSPn.
            ProcExist = ProcExists("inn_All_ReturnCurrencyUnit")
            If ProcExist Then
                SQL = "ALTER Procedure dbo.inn_All_ReturnCurrencyUnit " & vbNewLine
            Else
                SQL = "CREATE Procedure dbo.inn_All_ReturnCurrencyUnit " & vbNewLine
            End If

            ' The parameter block follows the procedure name directly. Each fragment ends in
            ' vbNewLine so that the generated script keeps one T-SQL line per fragment.
            SQL = SQL & "    @A_Mivelor_VC varchar(999), " & vbNewLine
            SQL = SQL & "    @A_Currency_VC varchar(3), " & vbNewLine
            SQL = SQL & "    @A_Unit_FL float OUTPUT " & vbNewLine
            SQL = SQL & "AS " & vbNewLine

            ' Header lines start with "--", which comments out the rest of the line in T-SQL. The
            ' trailing vbNewLine on each fragment ends that comment so the next statement is
            ' compiled. The header block is stored as part of the procedure body.
            SQL = SQL & "-- ****************************************************** " & vbNewLine
            SQL = SQL & "-- dbo.inn_All_ReturnCurrencyUnit" & vbNewLine
            SQL = SQL & "-- 23 Feb 2011, jsmith 6.0, initial keyin " & vbNewLine
            SQL = SQL & "-- Retrieves Currency " & vbNewLine
            SQL = SQL & "-- Accepts: " & vbNewLine
            SQL = SQL & "--  @A_Mivelor_VC: mivelor main catalog " & vbNewLine
            SQL = SQL & "--  @A_Currency_VC: Currency Code to look for " & vbNewLine
            SQL = SQL & "--  @A_Unit_FL: Output Unit " & vbNewLine
            SQL = SQL & "-- Returns: " & vbNewLine
            SQL = SQL & "--  0: Successful " & vbNewLine
            SQL = SQL & "--  -1: Error occurred " & vbNewLine
            SQL = SQL & "-- ****************************************************** " & vbNewLine
            SQL = SQL & "-- Don't show counts " & vbNewLine
            ' SET NOCOUNT ON stops the 'rows affected' messages, so callers see only the return
            ' code and the output parameter.
            SQL = SQL & "SET NOCOUNT ON " & vbNewLine & vbNewLine
            SQL = SQL & "-- Set default return " & vbNewLine
            ' The default of 1 covers a currency that is not found and a cursor that returns no
            ' rows.
            SQL = SQL & "SET @A_Unit_FL = 1 " & vbNewLine & vbNewLine
            SQL = SQL & "DECLARE @Cursor_VC varchar(1000) " & vbNewLine & vbNewLine
            SQL = SQL & "-- Dynamically create Cursor statement " & vbNewLine
            SQL = SQL & "" & vbNewLine
            ' The table lives in a database whose name is known only at run time, so the cursor
            ' declaration is built as text and run with EXECUTE.
            SQL = SQL & "SET @Cursor_VC = ' " & vbNewLine
            ' GLOBAL is needed because a LOCAL cursor declared inside EXECUTE disappears when that
            ' dynamic batch ends. A global cursor stays visible to the OPEN and FETCH statements
            ' below on the same connection.
            SQL = SQL & "DECLARE cur_Currencies CURSOR GLOBAL " & vbNewLine
            SQL = SQL & "FOR " & vbNewLine
            ' QUOTENAME wraps the database name in brackets, so a name with spaces still forms a
            ' valid name such as [name]..Currencies. The empty middle part means the user's
            ' default schema.
            SQL = SQL & "SELECT Currency, Unit FROM ' + QUOTENAME(@A_Mivelor_VC) + '..Currencies' " & vbNewLine & vbNewLine
            SQL = SQL & "-- Create Cursor " & vbNewLine
            SQL = SQL & "EXECUTE (@Cursor_VC) " & vbNewLine & vbNewLine
            SQL = SQL & "-- Exit if cursor can't be created " & vbNewLine
            ' @@ERROR reflects the EXECUTE, so a missing database or table returns -1 before the
            ' cursor is opened.
            SQL = SQL & "If @@ERROR<>0 " & vbNewLine
            SQL = SQL & "     RETURN -1 " & vbNewLine & vbNewLine
            SQL = SQL & "DECLARE @Curr_VC varchar(3) " & vbNewLine
            SQL = SQL & "DEClARE @CurrUnit_FL float " & vbNewLine & vbNewLine
            SQL = SQL & "OPEN cur_Currencies " & vbNewLine & vbNewLine
            SQL = SQL & "FETCH FROM cur_Currencies " & vbNewLine
            SQL = SQL & "     INTO @Curr_VC, @CurrUnit_FL " & vbNewLine & vbNewLine
            ' Linear scan of the Currencies rows. BREAK stops at the first row whose code equals
            ' @A_Currency_VC, so with duplicate codes the first fetched unit wins.
            SQL = SQL & "WHILE @@FETCH_STATUS=0 " & vbNewLine
            SQL = SQL & "     BEGIN " & vbNewLine
            SQL = SQL & "     IF @Curr_VC=@A_Currency_VC  " & vbNewLine
            SQL = SQL & "         BEGIN " & vbNewLine
            SQL = SQL & "         SET @A_Unit_FL = @CurrUnit_FL " & vbNewLine
            SQL = SQL & "         BREAK " & vbNewLine
            SQL = SQL & "         END " & vbNewLine
            SQL = SQL & "     FETCH NEXT FROM cur_Currencies " & vbNewLine
            SQL = SQL & "         INTO @Curr_VC, @CurrUnit_FL " & vbNewLine
            SQL = SQL & "     END " & vbNewLine & vbNewLine
            ' DEALLOCATE frees the global cursor name. The next call on the same connection
            ' declares cur_Currencies again, which fails while that name is still in use.
            SQL = SQL & "CLOSE cur_Currencies " & vbNewLine
            SQL = SQL & "DEALLOCATE cur_Currencies " & vbNewLine & vbNewLine
            SQL = SQL & "-- don't allow to return unit <=0 " & vbNewLine
            ' A zero or negative stored unit is replaced by 1; for example, a row ('XYZ', 0) still
            ' yields 1.
            SQL = SQL & "IF @A_Unit_FL<=0  " & vbNewLine
            SQL = SQL & "     SET @A_Unit_FL=1 " & vbNewLine & vbNewLine
            SQL = SQL & "-- return success " & vbNewLine
            SQL = SQL & "RETURN 0 " & vbNewLine & vbNewLine
            SQL = SQL & "-- save procedure " & vbNewLine

            ' The first argument 1 is passed unchanged to ExecuteSQL in every CreateSPn. The value
            ' ExecuteSQL returns is not examined, so True below means only that no exception was
            ' thrown.
            BLLDF.ExecuteSQL(1, SQL)
            CreateSP20 = True

        Catch Exception As Exception

        End Try

    End Function

    Private Function CreateSP19() As Boolean
        Dim SQL As String
        Dim ProcExist As Boolean

        Try

            ' The procedure name checked here must match the one in the CREATE/ALTER text below.
            ProcExist = ProcExists("inn_GL_FCTranslation")
            If ProcExist Then
                SQL = "ALTER Procedure dbo.inn_GL_FCTranslation " & vbNewLine
            Else
                SQL = "CREATE Procedure dbo.inn_GL_FCTranslation " & vbNewLine
            End If

            ' @A_BookingDate_DT is both the cut-off for the sums and the entry date of the new
            ' bookings. @A_BookingGroup_VC, @A_VoucherDate_DT and @A_Text_VC are copied into each
            ' new MLG005T line.
            SQL = SQL & "    @A_BookingDate_DT datetime, " & vbNewLine
            SQL = SQL & "    @A_BookingGroup_VC varchar(3), " & vbNewLine
            SQL = SQL & "    @A_VoucherDate_DT datetime, " & vbNewLine
            SQL = SQL & "    @A_Text_VC varchar(50), " & vbNewLine
            SQL = SQL & "    @A_FCCode_VC varchar(3), " & vbNewLine
            SQL = SQL & "    @A_ExchangeRate_FL float, " & vbNewLine
            SQL = SQL & "    @A_IncludeTrial_BT bit, " & vbNewLine
            SQL = SQL & "    @A_Mivelor_VC varchar(999), " & vbNewLine
            ' @A_CurrUnit_FL divides foreign amount times rate, so a value of 100 means the rate
            ' is quoted per 100 foreign units. A value of 0 makes that division raise an error.
            SQL = SQL & "    @A_CurrUnit_FL float " & vbNewLine & vbNewLine
            SQL = SQL & "AS " & vbNewLine
            SQL = SQL & "-- ****************************************************** " & vbNewLine
            SQL = SQL & "-- dbo.inn_GL_FCTranslation " & vbNewLine
            SQL = SQL & "-- 23 Feb 2011, jsmith 6.0, initial keyin " & vbNewLine
            SQL = SQL & "-- Create FC Translation records " & vbNewLine
            SQL = SQL & "-- Accepts: " & vbNewLine
            SQL = SQL & "--  @A_BookingDate_DT - Bkgentrydate " & vbNewLine
            SQL = SQL & "--  @A_BookingGroup_VC - Bkgvouchgr " & vbNewLine
            SQL = SQL & "--  @A_VoucherDate_DT - Bkgvoudate " & vbNewLine
            SQL = SQL & "--  @A_Text_VC - Bkgtext " & vbNewLine
            SQL = SQL & "--  @A_FCCode_VC - input param from cbo in the form " & vbNewLine
            SQL = SQL & "--  @A_ExchangeRate_FL - input param from txt in the form " & vbNewLine
            SQL = SQL & "--  @A_IncludeTrial_BT - true if include MLG005T entries " & vbNewLine
            SQL = SQL & "-- Returns: " & vbNewLine
            SQL = SQL & "--  0: Successful " & vbNewLine
            SQL = SQL & "--  -1: Error occurred " & vbNewLine
            SQL = SQL & "-- Uses: " & vbNewLine
            SQL = SQL & "--  inn_GL_NextTransactionNr " & vbNewLine
            SQL = SQL & "--  inn_GL_NextVoucherNr " & vbNewLine
            SQL = SQL & "--  inn_All_ReturnCurrencyUnit " & vbNewLine
            SQL = SQL & "-- ****************************************************** " & vbNewLine & vbNewLine

            SQL = SQL & "--IF EXISTS(SELECT Table_Name from INFORMATION_SCHEMA.TABLES " & vbNewLine
            SQL = SQL & "--    WHERE Table_Name = '#tmpSum') " & vbNewLine
            SQL = SQL & "--DROP TABLE #tmpSum " & vbNewLine & vbNewLine
            SQL = SQL & "-- create temporary table " & vbNewLine
            ' #tmpSum receives one row per account and source table. An account booked in both
            ' MLG005 and MLG005T gets two rows and is therefore processed twice by the cursor
            ' below.
            SQL = SQL & "CREATE TABLE #tmpSum " & vbNewLine
            SQL = SQL & "( " & vbNewLine
            SQL = SQL & "    Account varchar(10), " & vbNewLine
            SQL = SQL & "    Debit float, " & vbNewLine
            SQL = SQL & "    Credit float, " & vbNewLine
            SQL = SQL & "    FC Float " & vbNewLine
            SQL = SQL & ") " & vbNewLine & vbNewLine
            SQL = SQL & "--IF EXISTS(SELECT Table_Name from INFORMATION_SCHEMA.TABLES " & vbNewLine
            SQL = SQL & "--    WHERE Table_Name = 'dbo.TempFCTrans') " & vbNewLine
            SQL = SQL & "--    DROP TABLE dbo.TempFCTrans " & vbNewLine & vbNewLine
            ' dbo.TempFCTrans is a permanent table rebuilt on each run, so it holds only the rows
            ' of the most recent call. The drop and create happen before BEGIN TRANSACTION and are
            ' not undone by a rollback.
            SQL = SQL & "If exists (select * from dbo.sysobjects where id = object_id(N'[dbo].[TempFCTrans]') and OBJECTPROPERTY(id, N'IsUserTable') = 1) " & vbNewLine
            SQL = SQL & " drop table [dbo].[TempFCTrans] " & vbNewLine & vbNewLine
            SQL = SQL & "-- create TempFCTrans table " & vbNewLine
            ' Log of each booked difference: the computed, effective and difference amounts plus
            ' the transaction and voucher numbers used. FCAcctNum and DiffAcctNum keep the
            ' original account and settlement account even when the booking sides are swapped.
            SQL = SQL & "CREATE TABLE dbo.TempFCTrans " & vbNewLine
            SQL = SQL & "( " & vbNewLine
            SQL = SQL & "    AcctNum varchar(10), " & vbNewLine
            SQL = SQL & "    AcctNumOpp varchar(10), " & vbNewLine
            SQL = SQL & "    AcctText varchar(50), " & vbNewLine
            SQL = SQL & "    FCCode varchar(3), " & vbNewLine
            SQL = SQL & "    Amount float, " & vbNewLine
            SQL = SQL & "    FCAmount float, " & vbNewLine
            SQL = SQL & "    ExchRate float, " & vbNewLine
            SQL = SQL & "    CalcAmount Float, " & vbNewLine
            SQL = SQL & "    EffAmount float, " & vbNewLine
            SQL = SQL & "    DiffAmount float, " & vbNewLine
            SQL = SQL & "    Trans int, " & vbNewLine
            SQL = SQL & "    Voucher int, " & vbNewLine
            SQL = SQL & "    FCAcctNum varchar(10), " & vbNewLine
            SQL = SQL & "    DiffAcctNum varchar(10) " & vbNewLine
            SQL = SQL & ") " & vbNewLine & vbNewLine
            SQL = SQL & "-- Don't show counts " & vbNewLine
            SQL = SQL & "SET NOCOUNT ON " & vbNewLine & vbNewLine
            SQL = SQL & "-- Insert to #tmpSum records from MLG005 " & vbNewLine
            ' With a booking group given, only accounts whose Chagroup equals it are summed; an
            ' empty group sums every matching account. The two branches differ only in that
            ' condition.
            SQL = SQL & "IF @A_BookingGroup_VC <>N''" & vbNewLine
            SQL = SQL & "    BEGIN " & vbNewLine
            SQL = SQL & "    INSERT INTO #tmpSum ( Account, Debit, Credit, FC ) " & vbNewLine
            SQL = SQL & "    SELECT Bkgacctnum, " & vbNewLine
            SQL = SQL & "        SUM(BkgamountDebit) AS SumOfBkgAmountDebit, " & vbNewLine
            SQL = SQL & "        SUM(BkgamountCredit) AS SumOfBkgAmountCredit, " & vbNewLine
            SQL = SQL & "        SUM(BkgFCAmount) As SumOfBkgFCAmount " & vbNewLine
            ' The explicit collation on one side sets the collation for the comparison, so the
            ' join works even when Bkgacctnum and Chanum are defined with different collations.
            SQL = SQL & "    FROM MLG005 INNER JOIN MLG001 ON Bkgacctnum = Chanum collate Latin1_General_CI_AS " & vbNewLine
            SQL = SQL & "    WHERE (ChaFCCode= @A_FCCode_VC AND ChaSettAcct<>N'' AND Chagroup= @A_BookingGroup_VC " & vbNewLine
            ' The cut-off is inclusive: entries dated on or before the booking date are summed.
            SQL = SQL & "        AND (Bkgentrydate<=CONVERT(DATETIME,'' + @A_BookingDate_DT + '',101))) " & vbNewLine
            SQL = SQL & "    GROUP BY Bkgacctnum " & vbNewLine
            SQL = SQL & "    END " & vbNewLine
            SQL = SQL & "ELSE " & vbNewLine
            SQL = SQL & "    BEGIN " & vbNewLine
            SQL = SQL & "    INSERT INTO #tmpSum ( Account, Debit, Credit, FC ) " & vbNewLine
            SQL = SQL & "    SELECT Bkgacctnum, " & vbNewLine
            SQL = SQL & "        SUM(BkgamountDebit) AS SumOfBkgAmountDebit, " & vbNewLine
            SQL = SQL & "        SUM(BkgamountCredit) AS SumOfBkgAmountCredit, " & vbNewLine
            SQL = SQL & "        SUM(BkgFCAmount) As SumOfBkgFCAmount " & vbNewLine
            SQL = SQL & "    FROM MLG005 INNER JOIN MLG001 ON Bkgacctnum = Chanum collate Latin1_General_CI_AS " & vbNewLine
            SQL = SQL & "    WHERE (ChaFCCode= @A_FCCode_VC AND ChaSettAcct<>N'' " & vbNewLine
            SQL = SQL & "        AND (Bkgentrydate<=CONVERT(DATETIME,'' + @A_BookingDate_DT + '',101))) " & vbNewLine
            SQL = SQL & "    GROUP BY Bkgacctnum " & vbNewLine
            SQL = SQL & "    END " & vbNewLine & vbNewLine

            ' When @A_IncludeTrial_BT is 1, MLG005T sums are added as separate #tmpSum rows under
            ' the same account, group and date rules.
            SQL = SQL & "IF @A_IncludeTrial_BT = 1 " & vbNewLine
            SQL = SQL & "    -- include records from MLG005T if @A_IncludeTrial is True " & vbNewLine
            SQL = SQL & "    BEGIN " & vbNewLine
            SQL = SQL & "    IF @A_BookingGroup_VC <>N''" & vbNewLine
            SQL = SQL & "        BEGIN " & vbNewLine
            SQL = SQL & "        INSERT INTO #tmpSum ( Account, Debit, Credit, FC ) " & vbNewLine
            SQL = SQL & "        SELECT BkgAcctNum, " & vbNewLine
            SQL = SQL & "            Sum(BkgAmountDebit) AS SumOfBkgAmountDebit, " & vbNewLine
            SQL = SQL & "            Sum(BkgAmountCredit) AS SumOfBkgAmountCredit , " & vbNewLine
            SQL = SQL & "            Sum(BkgFCAmount) As SumOfBkgFCAmount " & vbNewLine
            SQL = SQL & "        FROM MLG005T INNER JOIN MLG001 ON BkgAcctnum = MLG001.Chanum collate Latin1_General_CI_AS " & vbNewLine
            SQL = SQL & "        WHERE (ChaFCCode=@A_FCCode_VC AND ChaSettAcct<>N'' AND Chagroup= @A_BookingGroup_VC " & vbNewLine
            SQL = SQL & "        AND (Bkgentrydate<=CONVERT(DATETIME,'' + @A_BookingDate_DT + '',101))) " & vbNewLine
            SQL = SQL & "        GROUP BY BkgAcctNum; " & vbNewLine
            SQL = SQL & "        END " & vbNewLine
            SQL = SQL & "    ELSE " & vbNewLine
            SQL = SQL & "        BEGIN " & vbNewLine
            SQL = SQL & "        INSERT INTO #tmpSum ( Account, Debit, Credit, FC ) " & vbNewLine
            SQL = SQL & "        SELECT BkgAcctNum, " & vbNewLine
            SQL = SQL & "            Sum(BkgAmountDebit) AS SumOfBkgAmountDebit, " & vbNewLine
            SQL = SQL & "            Sum(BkgAmountCredit) AS SumOfBkgAmountCredit , " & vbNewLine
            SQL = SQL & "            Sum(BkgFCAmount) As SumOfBkgFCAmount " & vbNewLine
            SQL = SQL & "        FROM MLG005T INNER JOIN MLG001 ON BkgAcctnum = MLG001.Chanum collate Latin1_General_CI_AS " & vbNewLine
            SQL = SQL & "        WHERE (ChaFCCode=@A_FCCode_VC AND ChaSettAcct<>N'' " & vbNewLine
            SQL = SQL & "        AND (Bkgentrydate<=CONVERT(DATETIME,'' + @A_BookingDate_DT + '',101))) " & vbNewLine
            SQL = SQL & "        GROUP BY BkgAcctNum; " & vbNewLine
            SQL = SQL & "        END " & vbNewLine
            SQL = SQL & "    END " & vbNewLine & vbNewLine

            SQL = SQL & "-- create cursor from #tempSum " & vbNewLine
            ' LOCAL keeps the cursor name private to this call. The join to MLG001 supplies the
            ' settlement account (ChaSettAcct) as the opposite account, the account text, and
            ' ChaType, which selects the sign rule below.
            SQL = SQL & "DECLARE Records_CUR CURSOR LOCAL " & vbNewLine
            SQL = SQL & "FORWARD_ONLY " & vbNewLine
            SQL = SQL & "FOR " & vbNewLine
            SQL = SQL & "SELECT Account, ChaSettAcct, Chatext, Debit, Credit, FC, ChaType " & vbNewLine
            SQL = SQL & "    FROM #tmpSum, MLG001 " & vbNewLine
            SQL = SQL & "    WHERE #tmpSum.Account = MLG001.Chanum collate Latin1_General_CI_AS " & vbNewLine & vbNewLine

            SQL = SQL & "--Declare Variables " & vbNewLine
            SQL = SQL & "DECLARE @Account_VC varchar(10) " & vbNewLine
            SQL = SQL & "DECLARE @AccountOpp_VC varchar(10) " & vbNewLine
            SQL = SQL & "DECLARE @Text_VC varchar(50) " & vbNewLine
            SQL = SQL & "DECLARE @Debit_FL float " & vbNewLine
            SQL = SQL & "DECLARE @Credit_FL float " & vbNewLine
            SQL = SQL & "DECLARE @FC_FL float " & vbNewLine
            SQL = SQL & "DECLARE @ChaType_VC varchar(1) " & vbNewLine
            SQL = SQL & "DECLARE @Unit_FL float " & vbNewLine
            SQL = SQL & "DECLARE @CalcAmount_FL float " & vbNewLine
            SQL = SQL & "DECLARE @EffAmount_FL float " & vbNewLine
            SQL = SQL & "DECLARE @DiffFC_FL float " & vbNewLine
            SQL = SQL & "DECLARE @Amount_FL float " & vbNewLine
            SQL = SQL & "DECLARE @Trans_IN int " & vbNewLine
            SQL = SQL & "DECLARE @Voucher_IN int " & vbNewLine
            SQL = SQL & "DECLARE @ATemp_VC varchar(10) " & vbNewLine
            SQL = SQL & "DECLARE @Return int " & vbNewLine & vbNewLine

            ' The transaction covers every MLG005T, TempFCTrans and counter write made in the
            ' loop, including those made inside the called numbering procedures, so ErrorExit can
            ' undo the whole run.
            SQL = SQL & "BEGIN TRANSACTION " & vbNewLine
            SQL = SQL & "-- Get Currency Unit " & vbNewLine
            SQL = SQL & "--EXECUTE @Return = inn_All_ReturnCurrencyUnit @A_Mivelor_VC, @A_FCCode_VC, @Unit_FL OUTPUT -- 21 nov 2008, kdoe, comment for now bcos there is an error: Server user 'sa' is not a valid user in database 'MIVELOR'. " & vbNewLine
            SQL = SQL & "-- check returned Currency Unit " & vbNewLine
            SQL = SQL & "--IF @Unit_FL<=0 -- 21 nov 2008, kdoe, comment for now bcos there is an error: Server user 'sa' is not a valid user in database 'MIVELOR'. " & vbNewLine
            ' The IF line above is itself a T-SQL comment, so this SET runs unconditionally and
            ' the unit comes only from @A_CurrUnit_FL.
            SQL = SQL & "    SET @Unit_FL = @A_CurrUnit_FL " & vbNewLine
            SQL = SQL & "-- open cursor " & vbNewLine
            SQL = SQL & "OPEN Records_CUR " & vbNewLine & vbNewLine
            ' An error on the first fetch jumps to ErrorExit, which rolls back and returns -1.
            SQL = SQL & "FETCH FROM Records_CUR INTO @Account_VC, @AccountOpp_VC, @Text_VC, @Debit_FL, @Credit_FL, @FC_FL, @ChaType_VC " & vbNewLine
            SQL = SQL & "IF @@ERROR<>0 " & vbNewLine
            SQL = SQL & "    GOTO ErrorExit  -- exit if error " & vbNewLine & vbNewLine
            SQL = SQL & "WHILE @@FETCH_STATUS = 0 " & vbNewLine
            SQL = SQL & "    BEGIN " & vbNewLine
            ' Converts the foreign amount to local as FC × rate ÷ unit. Example: FC 1,000, rate
            ' 125 and unit 100 give 1,250. A NULL FC amount or rate counts as 0.
            SQL = SQL & "    SET @CalcAmount_FL = ISNULL(@FC_FL,0.0)*ISNULL(@A_ExchangeRate_FL,0.0)/@Unit_FL " & vbNewLine
            ' ChaType '1' or '3' measures the balance as debit minus credit. Every other type uses
            ' credit minus debit.
            SQL = SQL & "    IF @ChaType_VC='1' OR @ChaType_VC='3' " & vbNewLine
            SQL = SQL & "        BEGIN " & vbNewLine
            SQL = SQL & "        SET @EffAmount_FL = ISNULL(@Debit_FL,0.0)-ISNULL(@Credit_FL,0.0) " & vbNewLine
            ' DiffFC is the converted amount minus the booked balance. Example for type '1': debit
            ' 1,300 and credit 100 give 1,200; against a converted 1,250 the difference is +50.
            SQL = SQL & "        SET @DiffFC_FL = ISNULL(@CalcAmount_FL,0.0)-ISNULL(@EffAmount_FL,0.0) " & vbNewLine
            SQL = SQL & "        IF @DiffFC_FL<0 " & vbNewLine
            ' @Amount_FL is the absolute difference. The sign is expressed instead by which
            ' account ends up on the debit line.
            SQL = SQL & "            SET @Amount_FL = ISNULL(@DiffFC_FL,0.0)*-1 " & vbNewLine
            SQL = SQL & "        ELSE " & vbNewLine
            SQL = SQL & "            SET @Amount_FL = ISNULL(@DiffFC_FL,0.0) " & vbNewLine
            SQL = SQL & "        END " & vbNewLine
            SQL = SQL & "    ELSE " & vbNewLine
            SQL = SQL & "        BEGIN " & vbNewLine
            SQL = SQL & "        SET @EffAmount_FL = ISNULL(@Credit_FL,0.0)-ISNULL(@Debit_FL,0.0) " & vbNewLine
            SQL = SQL & "        SET @DiffFC_FL = ISNULL(@CalcAmount_FL,0.0)-ISNULL(@EffAmount_FL,0.0) " & vbNewLine
            SQL = SQL & "        IF @DiffFC_FL<0 " & vbNewLine
            SQL = SQL & "            SET @Amount_FL = ISNULL(@DiffFC_FL,0.0)*-1 " & vbNewLine
            SQL = SQL & "        ELSE " & vbNewLine
            SQL = SQL & "            SET @Amount_FL = ISNULL(@DiffFC_FL,0.0) " & vbNewLine
            SQL = SQL & "        END " & vbNewLine & vbNewLine
            ' The numbers are drawn before the zero check below, so each cursor row advances both
            ' counters whether or not it is booked. The voucher call passes 1, which makes
            ' inn_GL_NextVoucherNr save the incremented counter.
            SQL = SQL & "    EXECUTE inn_GL_NextTransactionNr @Trans_IN OUTPUT " & vbNewLine
            SQL = SQL & "    EXECUTE inn_GL_NextVoucherNr 1, @Voucher_IN OUTPUT " & vbNewLine & vbNewLine
            SQL = SQL & "    --26 nov 2008, kdoe, add routine to insert in TempFCTrans table " & vbNewLine
            ' Rounding to two decimals makes differences below half a cent count as zero and skips
            ' the booking. @Amount_FL keeps the unrounded absolute value.
            SQL = SQL & "    Set @DiffFC_FL = Round (@DiffFC_FL, 2) " & vbNewLine
            SQL = SQL & "    IF @DiffFC_FL<>0 " & vbNewLine
            SQL = SQL & "        BEGIN " & vbNewLine
            ' AND binds tighter than OR, so this reads (positive difference on type 1 or 3) or
            ' (negative difference on type 2 or 4). In those cases the account itself is logged as
            ' AcctNum. All other cases, including types outside 1–4, take the ELSE branch.
            SQL = SQL & "         IF @DiffFC_FL>0 And (@ChaType_VC='1' OR @ChaType_VC='3') " & vbNewLine
            SQL = SQL & "             Or @DiffFC_FL<0 and (@ChaType_VC='2' OR @ChaType_VC='4') " & vbNewLine
            SQL = SQL & "             BEGIN " & vbNewLine
            ' Log row with the account first. DiffAmount stores the rounded signed difference.
            SQL = SQL & "             INSERT INTO TempFCTrans(AcctNum, AcctNumOpp, AcctText, Amount, FCCode, FCAmount, ExchRate, " & vbNewLine
            SQL = SQL & "                 CalcAmount, EffAmount, DiffAmount, Trans, Voucher, FCAcctNum, DiffAcctNum) " & vbNewLine
            SQL = SQL & "                 VALUES (@Account_VC, @AccountOpp_VC, @Text_VC, @Amount_FL, @A_FCCode_VC, @FC_FL, @A_ExchangeRate_FL, " & vbNewLine
            SQL = SQL & "                 @CalcAmount_FL, @EffAmount_FL, @DiffFC_FL, @Trans_IN, @Voucher_IN, @Account_VC, @AccountOpp_VC) " & vbNewLine
            SQL = SQL & "             END " & vbNewLine
            SQL = SQL & "         ELSE " & vbNewLine
            SQL = SQL & "             BEGIN " & vbNewLine
            ' Same log row, but with AcctNum and AcctNumOpp exchanged.
            SQL = SQL & "             INSERT INTO TempFCTrans(AcctNum, AcctNumOpp, AcctText, Amount, FCCode, FCAmount, ExchRate, " & vbNewLine
            SQL = SQL & "                 CalcAmount, EffAmount, DiffAmount, Trans, Voucher, FCAcctNum, DiffAcctNum) " & vbNewLine
            SQL = SQL & "                 VALUES (@AccountOpp_VC, @Account_VC, @Text_VC, @Amount_FL, @A_FCCode_VC, @FC_FL, @A_ExchangeRate_FL, " & vbNewLine
            SQL = SQL & "                 @CalcAmount_FL, @EffAmount_FL, @DiffFC_FL, @Trans_IN, @Voucher_IN, @Account_VC, @AccountOpp_VC) " & vbNewLine & vbNewLine
            ' The swap makes the bookings below debit the settlement account and credit the
            ' account. In the +50 example on a type '1' account no swap happens, so the account is
            ' debited 50 and the settlement account credited 50.
            SQL = SQL & "             Set @ATemp_VC = @Account_VC " & vbNewLine
            SQL = SQL & "             Set @Account_VC = @AccountOpp_VC " & vbNewLine
            SQL = SQL & "             Set @AccountOpp_VC = @ATemp_VC " & vbNewLine
            SQL = SQL & "             END " & vbNewLine & vbNewLine

            SQL = SQL & "         -- first record " & vbNewLine
            ' First line: @Account_VC on the debit side with @AccountOpp_VC as its opposite,
            ' voucher sequence 1 and BkgOrigin 2.
            SQL = SQL & "         INSERT INTO MLG005T(Bkgacctnum, BkgacctnumOpp, BkgamountDebit, BkgamountCredit, " & vbNewLine
            SQL = SQL & "             Bkgvoucher, BkgTranNr, Bkgentrydate, Bkgvouchergr, Bkgvoudate, " & vbNewLine
            SQL = SQL & "             BkgText, [Date Entered], [Entered By], Bkgvouchseq, BkgOrigin) " & vbNewLine
            SQL = SQL & "             VALUES (@Account_VC, @AccountOpp_VC, @Amount_FL, 0, " & vbNewLine
            SQL = SQL & "             @Voucher_IN, @Trans_IN, @A_BookingDate_DT, @A_BookingGroup_VC, " & vbNewLine
            SQL = SQL & "             @A_VoucherDate_DT, @A_Text_VC, GETDATE(), USER,1, 2) " & vbNewLine & vbNewLine
            SQL = SQL & "         IF @@ERROR<>0 " & vbNewLine
            SQL = SQL & "             GOTO ErrorExit  -- exit if error " & vbNewLine & vbNewLine
            SQL = SQL & "         -- second record " & vbNewLine
            ' The column list is in swapped order while the VALUES match the first insert. This
            ' line therefore books @AccountOpp_VC as the account with @Account_VC opposite and
            ' puts @Amount_FL into the credit column. Sequence 2 balances the pair under the same
            ' voucher and transaction.
            SQL = SQL & "         INSERT INTO MLG005T(BkgacctnumOpp, Bkgacctnum, BkgamountCredit, BkgamountDebit, " & vbNewLine
            SQL = SQL & "             Bkgvoucher, BkgTranNr, Bkgentrydate, Bkgvouchergr, Bkgvoudate, " & vbNewLine
            SQL = SQL & "             BkgText, [Date Entered], [Entered By], Bkgvouchseq, BkgOrigin) " & vbNewLine
            SQL = SQL & "             VALUES (@Account_VC, @AccountOpp_VC, @Amount_FL, 0, " & vbNewLine
            SQL = SQL & "             @Voucher_IN, @Trans_IN, @A_BookingDate_DT, @A_BookingGroup_VC, " & vbNewLine
            SQL = SQL & "             @A_VoucherDate_DT, @A_Text_VC, GETDATE(), USER,2, 2) " & vbNewLine & vbNewLine
            SQL = SQL & "        END " & vbNewLine
            SQL = SQL & "    IF @@ERROR<>0 " & vbNewLine
            SQL = SQL & "        GOTO ErrorExit  -- exit if error " & vbNewLine & vbNewLine
            SQL = SQL & "    FETCH NEXT FROM Records_CUR INTO @Account_VC, @AccountOpp_VC, @Text_VC, @Debit_FL, @Credit_FL, @FC_FL, @ChaType_VC " & vbNewLine
            SQL = SQL & "    END " & vbNewLine & vbNewLine
            SQL = SQL & "-- close cursor " & vbNewLine
            SQL = SQL & "Close Records_CUR " & vbNewLine & vbNewLine
            SQL = SQL & "-- deallocate cursor " & vbNewLine
            SQL = SQL & "DEALLOCATE Records_CUR " & vbNewLine & vbNewLine
            ' Cursor cleanup happens before COMMIT. On the error path the LOCAL cursor is released
            ' when the procedure ends.
            SQL = SQL & "COMMIT TRANSACTION " & vbNewLine
            SQL = SQL & "RETURN 0 " & vbNewLine & vbNewLine
            ' Reached only by GOTO. The RETURN 0 above keeps the success path from falling into
            ' the rollback.
            SQL = SQL & "ErrorExit: " & vbNewLine
            SQL = SQL & "ROLLBACK TRANSACTION " & vbNewLine
            SQL = SQL & "RETURN -1 "

            ' As in CreateSP20, the result is True whenever ExecuteSQL does not throw.
            BLLDF.ExecuteSQL(1, SQL)
            CreateSP19 = True

        Catch Exception As Exception

        End Try

    End Function

    Private Function CreateSP18() As Boolean
        Dim SQL As String
        Dim ProcExist As Boolean

        Try
            ProcExist = ProcExists("inn_GL_TransferTrial")
            If ProcExist Then
                SQL = "ALTER Procedure dbo.inn_GL_TransferTrial " & vbNewLine & vbNewLine
            Else
                SQL = "CREATE Procedure dbo.inn_GL_TransferTrial " & vbNewLine & vbNewLine
            End If

            ' An empty @A_GroupFrom_VC or @A_GroupTo_VC leaves that end of the group range open.
            SQL = SQL & "    @A_GroupFrom_VC varchar(3), " & vbNewLine
            SQL = SQL & "    @A_GroupTo_VC varchar(3), " & vbNewLine
            SQL = SQL & "    @A_AcctStart_DT datetime, " & vbNewLine
            SQL = SQL & "    @A_DateUntil_DT datetime, " & vbNewLine
            SQL = SQL & "    @A_AcctYear_VC varchar(4) " & vbNewLine & vbNewLine
            SQL = SQL & "AS " & vbNewLine
            SQL = SQL & "-- ****************************************************** " & vbNewLine
            SQL = SQL & "-- dbo.inn_GL_TransferTrial " & vbNewLine
            SQL = SQL & "-- 23 Feb 2011, jsmith 6.0, initial keyin " & vbNewLine
            SQL = SQL & "-- 23 Feb 2011, jsmith 6.0, CONVERT(DATETIME,,101)" & vbNewLine
            SQL = SQL & "-- Transfer MLG005T entries to MLG005 " & vbNewLine
            SQL = SQL & "-- Accepts: " & vbNewLine
            SQL = SQL & "--  @A_GroupFrom_VC - Group From " & vbNewLine
            SQL = SQL & "--  @A_GroupTo_VC - Group To " & vbNewLine
            SQL = SQL & "--  @A_AcctStart_DT - Accounting Date Start " & vbNewLine
            SQL = SQL & "--  @A_DateUntil_DT - Bkgentrydate Until " & vbNewLine
            SQL = SQL & "--  @A_AcctYear_VC: Accounting Year " & vbNewLine
            SQL = SQL & "-- Returns: " & vbNewLine
            SQL = SQL & "--0: Successful " & vbNewLine
            SQL = SQL & "--  -1: Error occurred " & vbNewLine
            SQL = SQL & "-- Calls: " & vbNewLine
            SQL = SQL & "--  inn_GL_UpdateMLG010 " & vbNewLine
            SQL = SQL & "--  inn_All_ReturnFieldnames " & vbNewLine
            SQL = SQL & "-- ****************************************************** " & vbNewLine & vbNewLine
            SQL = SQL & "--Don't show counts" & vbNewLine
            SQL = SQL & "SET NOCOUNT ON" & vbNewLine & vbNewLine
            SQL = SQL & "-- Erase temporary table" & vbNewLine
            ' dbo.tmpTransfer is an ordinary table, so a copy left from an earlier run is dropped
            ' before SELECT INTO recreates it.
            SQL = SQL & "if exists (select * from dbo.sysobjects" & vbNewLine
            SQL = SQL & "    where id = object_id(N'tmpTransfer')" & vbNewLine
            SQL = SQL & "    AND OBJECTPROPERTY(id, N'IsUserTable') = 1)" & vbNewLine
            SQL = SQL & "    DROP TABLE dbo.tmpTransfer" & vbNewLine & vbNewLine
            SQL = SQL & "IF @@ERROR<>0" & vbNewLine
            SQL = SQL & "    -- return error" & vbNewLine
            SQL = SQL & "    RETURN -1" & vbNewLine & vbNewLine

            SQL = SQL & "--Declare Variables" & vbNewLine
            ' The filter is assembled as text because it is reused by both the copy and the
            ' delete, which must select the same rows.
            SQL = SQL & "DECLARE @SQL_VC varchar(3000)" & vbNewLine
            SQL = SQL & "DECLARE @SQL1_VC varchar(3000)" & vbNewLine
            SQL = SQL & "DECLARE @SQL2_VC varchar(3000)" & vbNewLine
            SQL = SQL & "DECLARE @Fieldnames_VC varchar(2000)" & vbNewLine & vbNewLine
            SQL = SQL & "-- Create SQL1 for date" & vbNewLine
            ' Dates go through CONVERT style 101 (mm/dd/yyyy) in both directions, so the generated
            ' literal is read the same way whatever the session's date format. BETWEEN includes
            ' both ends.
            SQL = SQL & "SET @SQL1_VC = '(Bkgentrydate BETWEEN CONVERT(DATETIME,''' + CONVERT(varchar,@A_AcctStart_DT,101) + ''',101) AND CONVERT(DATETIME,'''" & vbNewLine
            SQL = SQL & "     + CONVERT(varchar,@A_DateUntil_DT,101) + ''',101))'" & vbNewLine & vbNewLine
            ' @SQL2_VC starts as NULL. When neither group is given it stays NULL, LEN(NULL)>0 is
            ' not true, and no group condition is added.
            SQL = SQL & "IF LEN(@A_GroupFrom_VC)>0" & vbNewLine
            SQL = SQL & "    -- if Group from is found" & vbNewLine
            SQL = SQL & "    BEGIN" & vbNewLine
            ' Group values are placed in N'...' literals as given. The >= and <= tests compare
            ' voucher-group codes as strings.
            SQL = SQL & "    SET @SQL2_VC = '(Bkgvouchergr>=N''' + @A_GroupFrom_VC + ''')'" & vbNewLine
            SQL = SQL & "    IF LEN(@A_GroupTo_VC)>0" & vbNewLine
            SQL = SQL & "        -- if Group to is found then append" & vbNewLine
            SQL = SQL & "        SET @SQL2_VC = @SQL2_VC + ' AND (Bkgvouchergr<=N''' + @A_GroupTo_VC + ''')'" & vbNewLine
            SQL = SQL & "    End" & vbNewLine
            SQL = SQL & "Else" & vbNewLine
            SQL = SQL & "    IF LEN(@A_GroupTo_VC)>0" & vbNewLine
            SQL = SQL & "        -- if Group To is found in place in SQL" & vbNewLine
            SQL = SQL & "        SET @SQL2_VC = '(Bkgvouchergr<=N''' + @A_GroupTo_VC + ''')'" & vbNewLine & vbNewLine
            SQL = SQL & "IF LEN(@SQL2_VC)>0" & vbNewLine
            SQL = SQL & "    -- if Group to/from are/is found then append to @SQL1_VC" & vbNewLine
            SQL = SQL & "    SET @SQL1_VC = @SQL1_VC + ' AND ' + @SQL2_VC" & vbNewLine & vbNewLine
            SQL = SQL & "-- append WHERE" & vbNewLine
            ' Worked result with both groups given: WHERE ((Bkgentrydate BETWEEN
            ' CONVERT(DATETIME,'start',101) AND CONVERT(DATETIME,'end',101)) AND
            ' (Bkgvouchergr>=N'A') AND (Bkgvouchergr<=N'C')).
            SQL = SQL & "SET @SQL1_VC = 'WHERE (' + @SQL1_VC + ')'" & vbNewLine & vbNewLine
            SQL = SQL & "-- BEGIN TRANSACTION" & vbNewLine
            ' Steps #1 to #3 share this transaction, so a failed delete or insert also undoes the
            ' copy into tmpTransfer.
            SQL = SQL & "BEGIN TRANSACTION" & vbNewLine & vbNewLine
            SQL = SQL & "-- #1 transfer from MLG005T to #tmpMLG005T" & vbNewLine
            ' SELECT INTO creates tmpTransfer with MLG005T's columns. It holds exactly the rows
            ' that the DELETE below removes.
            SQL = SQL & "SET @SQL_VC = 'SELECT * into dbo.tmpTransfer FROM MLG005T ' + @SQL1_VC" & vbNewLine & vbNewLine
            SQL = SQL & "EXECUTE (@SQL_VC)" & vbNewLine
            SQL = SQL & "IF @@ERROR<>0" & vbNewLine
            SQL = SQL & "    -- IF an error occurs then rollback" & vbNewLine
            SQL = SQL & "    GoTo ErrorExit" & vbNewLine & vbNewLine
            SQL = SQL & "--#2a get field names from MLG005" & vbNewLine
            ' Gets MLG005's column list as " [col1], [col2], ..." from inn_All_ReturnFieldnames,
            ' which CreateSP14 installs.
            SQL = SQL & "EXEC dbo.inn_All_ReturnFieldnames 'MLG005',@Fieldnames_VC OUTPUT" & vbNewLine & vbNewLine
            SQL = SQL & "-- #2 delete from MLG005T" & vbNewLine
            SQL = SQL & "SET @SQL_VC = 'DELETE from MLG005T ' + @SQL1_VC" & vbNewLine & vbNewLine
            SQL = SQL & "EXECUTE (@SQL_VC)" & vbNewLine
            SQL = SQL & "IF @@ERROR<>0" & vbNewLine
            SQL = SQL & "    -- IF an error occurs then rollback" & vbNewLine
            SQL = SQL & "    GoTo ErrorExit" & vbNewLine & vbNewLine

            SQL = SQL & "" & vbNewLine
            SQL = SQL & "-- #3 transfer to MLG005" & vbNewLine
            ' The same list is used for the target and the SELECT, so columns are matched by name.
            ' Every MLG005 column must also exist in MLG005T for this statement to run.
            SQL = SQL & "SET @SQL_VC = 'INSERT into dbo.MLG005 (' + @Fieldnames_VC + ')" & vbNewLine
            SQL = SQL & "    SELECT ' + @Fieldnames_VC + ' FROM dbo.tmpTransfer" & vbNewLine
            ' Only rows with a non-zero debit or credit reach MLG005. The all-zero rows were
            ' already deleted from MLG005T in step #2 and are discarded.
            SQL = SQL & "    Where (BkgAmountDebit <> 0 Or BkgAmountCredit <> 0) '" & vbNewLine & vbNewLine
            SQL = SQL & "EXECUTE (@SQL_VC)" & vbNewLine
            SQL = SQL & "IF @@ERROR<>0" & vbNewLine
            SQL = SQL & "    -- IF an error occurs then rollback" & vbNewLine
            SQL = SQL & "    GoTo ErrorExit" & vbNewLine & vbNewLine
            SQL = SQL & "-- commit changes to database" & vbNewLine
            SQL = SQL & "COMMIT TRANSACTION" & vbNewLine & vbNewLine
            SQL = SQL & "" & vbNewLine
            SQL = SQL & "-- #4 Update MLG010" & vbNewLine
            SQL = SQL & "-- Declare Cursor" & vbNewLine
            ' Cursor over the moved rows, including zero-amount ones, summed per account and
            ' period.
            SQL = SQL & "DECLARE tmpTableRecords_CUR CURSOR" & vbNewLine
            SQL = SQL & "    FOR" & vbNewLine
            SQL = SQL & "    SELECT Bkgacctnum, SUM(BkgamountDebit)" & vbNewLine
            SQL = SQL & "        AS SumOfBkgAmountDebit, SUM(BkgamountCredit)" & vbNewLine
            ' Period is the month count from @A_AcctStart_DT plus 1. An entry in the same calendar
            ' month as the start is period 1; one three months later is period 4. ABS makes
            ' entries dated before the start count forward as well.
            SQL = SQL & "        AS SumOfBkgAmountCredit, ABS(DATEDIFF(m, Bkgentrydate, @A_AcctStart_DT))" & vbNewLine
            SQL = SQL & "        + 1 AS Period" & vbNewLine
            SQL = SQL & "    From dbo.tmpTransfer" & vbNewLine
            SQL = SQL & "    GROUP BY Bkgacctnum, ABS(DATEDIFF(m, Bkgentrydate, @A_AcctStart_DT)) + 1" & vbNewLine & vbNewLine
            SQL = SQL & "-- Declare Cursor variables" & vbNewLine
            SQL = SQL & "DECLARE @Account_VC varchar(10)" & vbNewLine
            SQL = SQL & "DECLARE @Month_IN int" & vbNewLine
            SQL = SQL & "DECLARE @Debit_FL float" & vbNewLine
            SQL = SQL & "DECLARE @Credit_FL float" & vbNewLine & vbNewLine
            SQL = SQL & "-- open cursor" & vbNewLine
            SQL = SQL & "OPEN tmpTableRecords_CUR" & vbNewLine & vbNewLine
            SQL = SQL & "-- read first record" & vbNewLine
            SQL = SQL & "FETCH FROM tmpTableRecords_CUR INTO @Account_VC, @Debit_FL, @Credit_FL, @Month_IN" & vbNewLine
            SQL = SQL & "    WHILE @@FETCH_STATUS = 0" & vbNewLine
            SQL = SQL & "    BEGIN" & vbNewLine
            ' Period is at least 1 unless the entry date is NULL, so this test excludes only NULL
            ' periods. Rows without an account are skipped, and each remaining sum is added into
            ' MLG010 by inn_GL_UpdateMLG010.
            SQL = SQL & "        IF @Month_IN>0  -- update MLG010" & vbNewLine
            SQL = SQL & "            IF LEN(@Account_VC)>0" & vbNewLine
            SQL = SQL & "                EXECUTE inn_GL_UpdateMLG010 @Account_VC, @Month_IN, @A_AcctYear_VC, @Debit_FL, @Credit_FL" & vbNewLine & vbNewLine
            SQL = SQL & "        -- read next record" & vbNewLine
            SQL = SQL & "        FETCH NEXT FROM tmpTableRecords_CUR INTO @Account_VC, @Debit_FL, @Credit_FL, @Month_IN" & vbNewLine
            SQL = SQL & "    End" & vbNewLine & vbNewLine
            SQL = SQL & "" & vbNewLine
            SQL = SQL & "-- close cursor" & vbNewLine
            SQL = SQL & "Close tmpTableRecords_CUR" & vbNewLine & vbNewLine
            SQL = SQL & "-- deallocate cursor" & vbNewLine
            SQL = SQL & "DEALLOCATE tmpTableRecords_CUR" & vbNewLine & vbNewLine
            SQL = SQL & "-- #5 drop table" & vbNewLine
            ' Dropped on the success path after the MLG010 update has read it.
            SQL = SQL & "DROP TABLE dbo.tmpTransfer" & vbNewLine & vbNewLine
            SQL = SQL & "RETURN 0" & vbNewLine & vbNewLine
            ' Reached by GOTO from steps #1 to #3 only, while the transaction is still open.
            SQL = SQL & "ErrorExit:" & vbNewLine
            SQL = SQL & "-- cancel transaction" & vbNewLine
            SQL = SQL & "ROLLBACK TRANSACTION" & vbNewLine
            SQL = SQL & "RETURN -1" & vbNewLine

            BLLDF.ExecuteSQL(1, SQL)
            CreateSP18 = True

        Catch Exception As Exception

        End Try

    End Function

    ''' <summary>
    ''' Installs inn_GL_UpdateMLG003, which rebuilds MLG003 from the [Chart of Accounts] rows of
    ''' Type 1–4 and Kind 1–3. It reverses the MLG003 step of inn_GL_FillChartOfAccounts, which
    ''' stores LEN(ChgCode) as Kind, so codes of one to three characters come back here. It returns
    ''' 0 on success and -1 after a rollback.
    ''' </summary>
    Private Function CreateSP17() As Boolean
        Dim SQL As String
        Dim ProcExist As Boolean

        Try
            ProcExist = ProcExists("inn_GL_UpdateMLG003")
            If ProcExist Then
                SQL = "ALTER Procedure dbo.inn_GL_UpdateMLG003 " & vbNewLine
            Else
                SQL = "CREATE Procedure dbo.inn_GL_UpdateMLG003 " & vbNewLine
            End If

            SQL = SQL & " " & vbNewLine
            SQL = SQL & "AS " & vbNewLine
            SQL = SQL & "-- ****************************************************** " & vbNewLine
            SQL = SQL & "-- dbo.inn_GL_UpdateMLG003 " & vbNewLine
            SQL = SQL & "-- 23 Feb 2011, jsmith 6.0, initial keyin " & vbNewLine
            SQL = SQL & "-- Fill-in MLG003 from " & vbNewLine
            SQL = SQL & "--  [Chart of Accounts] " & vbNewLine
            SQL = SQL & "-- Accepts: " & vbNewLine
            SQL = SQL & "-- Returns: " & vbNewLine
            SQL = SQL & "--  0: Successful " & vbNewLine
            SQL = SQL & "--  -1: Error occurred " & vbNewLine
            SQL = SQL & "-- ****************************************************** " & vbNewLine
            SQL = SQL & " " & vbNewLine
            SQL = SQL & "-- Don't show counts " & vbNewLine
            SQL = SQL & "SET NOCOUNT ON " & vbNewLine
            SQL = SQL & " " & vbNewLine
            SQL = SQL & "-- Declare Variables " & vbNewLine
            SQL = SQL & "DECLARE @Return int " & vbNewLine
            SQL = SQL & " " & vbNewLine
            SQL = SQL & "SET NOCOUNT ON " & vbNewLine
            ' The delete and the insert share one transaction, so a failed insert restores the
            ' previous MLG003 rows.
            SQL = SQL & "BEGIN TRANSACTION " & vbNewLine
            SQL = SQL & "-- #truncate MLG003 " & vbNewLine
            ' The DELETE has no WHERE and removes every row. The error path sets @Return to -1
            ' before jumping.
            SQL = SQL & "DELETE FROM MLG003 " & vbNewLine
            SQL = SQL & " " & vbNewLine
            SQL = SQL & "If @@ERROR<>0 " & vbNewLine
            SQL = SQL & "    BEGIN " & vbNewLine
            SQL = SQL & "    SET @RETURN=-1 " & vbNewLine
            SQL = SQL & "    GoTo ErrorUpdateMLG003 " & vbNewLine
            SQL = SQL & "    End " & vbNewLine
            SQL = SQL & " " & vbNewLine
            SQL = SQL & "-- #Append Records from Chart of Accounts " & vbNewLine
            SQL = SQL & "INSERT INTO MLG003 ( ChgCode, Chgtext, ChgType, Chgclass, Chggroup, " & vbNewLine
            SQL = SQL & "            Chgsubgroup, Chgvat, Chgdepr, [Date Entered], [Entered By], " & vbNewLine
            SQL = SQL & "            [Date Updated], [Updated By] ) " & vbNewLine
            ' DISTINCT drops rows that are identical in all selected columns, not rows that merely
            ' share a Code.
            SQL = SQL & "SELECT DISTINCT [Chart of Accounts].Code, " & vbNewLine
            SQL = SQL & "    [Chart of Accounts].Description, [Chart of Accounts].Type, " & vbNewLine
            SQL = SQL & "    [Chart of Accounts].Class, [Chart of Accounts].[Group], " & vbNewLine
            SQL = SQL & "    [Chart of Accounts].Subgroup, [Chart of Accounts].[Vat Group Flag], " & vbNewLine
            SQL = SQL & "    [Chart of Accounts].[Depr Group Flag], [Chart of Accounts].[Date Entered], " & vbNewLine
            SQL = SQL & "    [Chart of Accounts].[Entered By], [Chart of Accounts].[Date Updated], " & vbNewLine
            SQL = SQL & "    [Chart of Accounts].[Updated By] " & vbNewLine
            SQL = SQL & "From [Chart of Accounts] " & vbNewLine
            ' Kind 0 rows feed [Chart Categories] and Kind 4 rows feed MLG001 in the sibling
            ' procedures, so this filter gives MLG003 the remaining kinds.
            SQL = SQL & "WHERE ((([Chart of Accounts].Type) In (1,2,3,4)) " & vbNewLine
            SQL = SQL & "    AND (([Chart of Accounts].Kind) In (1,2,3))) " & vbNewLine
            SQL = SQL & "ORDER BY [Chart of Accounts].Code " & vbNewLine
            SQL = SQL & " " & vbNewLine
            SQL = SQL & "If @@ERROR<>0 " & vbNewLine
            SQL = SQL & "    BEGIN " & vbNewLine
            SQL = SQL & "    SET @RETURN=-1 " & vbNewLine
            SQL = SQL & "    GoTo ErrorUpdateMLG003 " & vbNewLine
            SQL = SQL & "    End " & vbNewLine
            SQL = SQL & " " & vbNewLine
            SQL = SQL & "COMMIT TRANSACTION " & vbNewLine
            SQL = SQL & " " & vbNewLine
            SQL = SQL & "ExitUpdateMLG003: " & vbNewLine
            SQL = SQL & "RETURN 0 " & vbNewLine
            SQL = SQL & " " & vbNewLine
            ' Reached only by GOTO, with @Return set to -1.
            SQL = SQL & "ErrorUpdateMLG003: " & vbNewLine
            SQL = SQL & "ROLLBACK TRANSACTION " & vbNewLine
            SQL = SQL & "RETURN @Return "

            BLLDF.ExecuteSQL(1, SQL)
            CreateSP17 = True

        Catch Exception As Exception

        End Try

    End Function

    ''' <summary>
    ''' Installs inn_GL_UpdateMLG001, which rebuilds MLG001 from the Kind 4 rows of [Chart of
    ''' Accounts] with Type below 5. It mirrors step #3 of inn_GL_FillChartOfAccounts, which writes
    ''' MLG001 accounts back with Kind 4.
    ''' </summary>
    Private Function CreateSP16() As Boolean
        Dim SQL As String
        Dim ProcExist As Boolean

        Try
            ProcExist = ProcExists("inn_GL_UpdateMLG001")
            If ProcExist Then
                SQL = "ALTER Procedure dbo.inn_GL_UpdateMLG001 " & vbNewLine
            Else
                SQL = "CREATE Procedure dbo.inn_GL_UpdateMLG001 " & vbNewLine
            End If

            SQL = SQL & " " & vbNewLine
            SQL = SQL & "AS " & vbNewLine
            SQL = SQL & "-- ****************************************************** " & vbNewLine
            SQL = SQL & "-- dbo.inn_GL_UpdateMLG001 " & vbNewLine
            SQL = SQL & "-- 23 Feb 2011, jsmith 6.0, initial keyin " & vbNewLine
            SQL = SQL & "-- Fill-in MLG001 from " & vbNewLine
            SQL = SQL & "--  [Chart of Accounts] " & vbNewLine
            SQL = SQL & "-- Accepts: " & vbNewLine
            SQL = SQL & "-- Returns: " & vbNewLine
            SQL = SQL & "--  0: Successful " & vbNewLine
            SQL = SQL & "--  -1: Error occurred " & vbNewLine
            SQL = SQL & "-- ****************************************************** " & vbNewLine
            SQL = SQL & " " & vbNewLine
            SQL = SQL & "-- Don't show counts " & vbNewLine
            SQL = SQL & "SET NOCOUNT ON " & vbNewLine
            SQL = SQL & " " & vbNewLine
            SQL = SQL & "-- Declare Variables " & vbNewLine
            SQL = SQL & "DECLARE @Return int " & vbNewLine
            SQL = SQL & " " & vbNewLine
            SQL = SQL & "SET NOCOUNT ON " & vbNewLine
            SQL = SQL & "BEGIN TRANSACTION " & vbNewLine
            SQL = SQL & "-- #truncate MLG001 " & vbNewLine
            ' A TRUNCATE inside BEGIN TRANSACTION is rolled back with it in SQL Server, so a
            ' failed insert leaves the old accounts in place.
            SQL = SQL & "TRUNCATE TABLE MLG001 " & vbNewLine
            SQL = SQL & " " & vbNewLine
            SQL = SQL & "If @@ERROR<>0 " & vbNewLine
            SQL = SQL & "    BEGIN " & vbNewLine
            SQL = SQL & "    SET @RETURN=-1 " & vbNewLine
            SQL = SQL & "    GoTo ErrorUpdateMLG001 " & vbNewLine
            SQL = SQL & "    End " & vbNewLine
            SQL = SQL & " " & vbNewLine
            SQL = SQL & "-- #Append Records from Chart of Accounts " & vbNewLine
            SQL = SQL & "INSERT INTO MLG001 " & vbNewLine
            SQL = SQL & "    ( Chanum, Chatext, Chagroup, ChaType, Chavatcat, Chadeprp, Chanumdep, Chalock, " & vbNewLine
            SQL = SQL & "    Chacomm1, Chacomm2, ChaAllowFC, ChaFCCode, ChaDefaultGrp, ChaSettAcct, [Cost Center], " & vbNewLine
            SQL = SQL & "    [CC Needed], [CC Fixed], [CC Not Allowed], [Cost Object], [CO Needed], [CO Fixed], " & vbNewLine
            SQL = SQL & "    [CO Not Allowed], [Skip Flag], [Date Entered], [Entered By], " & vbNewLine
            SQL = SQL & "    [Date Updated], [Updated By] ) " & vbNewLine
            ' Chagroup takes the most specific level that is filled: Subgroup if not NULL, else
            ' Group, else Class. Example: Subgroup NULL, Group '12' and Class '1' give '12'.
            SQL = SQL & "SELECT DISTINCT Code, Description, COALESCE([Subgroup],[Group],[Class]) AS Expr1, " & vbNewLine
            ' Both comments are cut to 30 characters and the default group to 3 characters before
            ' the insert.
            SQL = SQL & "    Type, VatCat, Depr, [Depr Account], Locked, LEFT([Comment 1],30), " & vbNewLine
            SQL = SQL & "    LEFT([Comment 2],30),[Allow FC], [FC Code], LEFT([Default Group],3), [Sett Account], " & vbNewLine
            SQL = SQL & "    [Cost Center], [CC Needed], [CC Fixed], [CC Not Allowed], [Cost Object], " & vbNewLine
            SQL = SQL & "    [CO Needed], [CO Fixed], [CO Not Allowed], [Skip Flag], " & vbNewLine
            SQL = SQL & "    [Date Entered] , [Entered By], [Date Updated], [Updated By] " & vbNewLine
            SQL = SQL & "From [Chart of Accounts] " & vbNewLine
            ' Type below 5 and Kind 4 select the account-level rows that
            ' inn_GL_FillChartOfAccounts writes with Kind 4.
            SQL = SQL & "WHERE ((Type<5) AND (Kind=4)) " & vbNewLine
            SQL = SQL & "ORDER BY [Chart of Accounts].Code " & vbNewLine
            SQL = SQL & " " & vbNewLine
            SQL = SQL & "If @@ERROR<>0 " & vbNewLine
            SQL = SQL & "    BEGIN " & vbNewLine
            SQL = SQL & "    SET @RETURN=-1 " & vbNewLine
            SQL = SQL & "    GoTo ErrorUpdateMLG001 " & vbNewLine
            SQL = SQL & "    End " & vbNewLine
            SQL = SQL & " " & vbNewLine
            SQL = SQL & "COMMIT TRANSACTION " & vbNewLine
            SQL = SQL & " " & vbNewLine
            SQL = SQL & "ExitUpdateMLG001: " & vbNewLine
            SQL = SQL & "RETURN 0 " & vbNewLine
            SQL = SQL & " " & vbNewLine
            ' Reached only by GOTO after a failed statement, with @Return set to -1.
            SQL = SQL & "ErrorUpdateMLG001: " & vbNewLine
            SQL = SQL & "ROLLBACK TRANSACTION " & vbNewLine
            SQL = SQL & "RETURN @Return"

            BLLDF.ExecuteSQL(1, SQL)
            CreateSP16 = True

        Catch Exception As Exception

        End Try

    End Function

    ''' <summary>
    ''' Installs inn_GL_UpdateChartCat, which replaces [Chart Categories] with the Kind 0 rows of
    ''' [Chart of Accounts], taking Category as Nr. It is the inverse of step #1 of
    ''' inn_GL_FillChartOfAccounts, which writes categories with Kind 0 and Nr as Category.
    ''' </summary>
    Private Function CreateSP15() As Boolean
        Dim SQL As String
        Dim ProcExist As Boolean

        Try
            ProcExist = ProcExists("inn_GL_UpdateChartCat")
            If ProcExist Then
                SQL = "ALTER Procedure dbo.inn_GL_UpdateChartCat " & vbNewLine
            Else
                SQL = "CREATE Procedure dbo.inn_GL_UpdateChartCat " & vbNewLine
            End If

            SQL = SQL & " " & vbNewLine
            SQL = SQL & "AS " & vbNewLine
            SQL = SQL & "-- ****************************************************** " & vbNewLine
            SQL = SQL & "-- dbo.inn_GL_UpdateChartCat " & vbNewLine
            SQL = SQL & "-- 23 Feb 2011, jsmith 6.0, initial keyin " & vbNewLine
            SQL = SQL & "-- Fill-in [Chart Categories] from " & vbNewLine
            SQL = SQL & "--  [Chart of Accounts] " & vbNewLine
            SQL = SQL & "-- Accepts: " & vbNewLine
            SQL = SQL & "-- Returns: " & vbNewLine
            SQL = SQL & "--  0: Successful " & vbNewLine
            SQL = SQL & "--  -1: Error occurred " & vbNewLine
            SQL = SQL & "-- ****************************************************** " & vbNewLine
            SQL = SQL & " " & vbNewLine
            SQL = SQL & "-- Don't show counts " & vbNewLine
            SQL = SQL & "SET NOCOUNT ON " & vbNewLine
            SQL = SQL & " " & vbNewLine
            SQL = SQL & "-- Declare Variables " & vbNewLine
            SQL = SQL & "DECLARE @Return int " & vbNewLine
            SQL = SQL & " " & vbNewLine
            SQL = SQL & "SET NOCOUNT ON " & vbNewLine
            SQL = SQL & "BEGIN TRANSACTION " & vbNewLine
            SQL = SQL & "-- #truncate [Chart Categories] " & vbNewLine
            ' The truncate and the insert share the transaction; on error both are rolled back and
            ' -1 is returned.
            SQL = SQL & "TRUNCATE TABLE [Chart Categories] " & vbNewLine
            SQL = SQL & " " & vbNewLine
            SQL = SQL & "If @@ERROR<>0 " & vbNewLine
            SQL = SQL & "    BEGIN " & vbNewLine
            SQL = SQL & "    SET @RETURN=-1 " & vbNewLine
            SQL = SQL & "    GoTo ErrorUpdateChartCategories " & vbNewLine
            SQL = SQL & "    End " & vbNewLine
            SQL = SQL & " " & vbNewLine
            SQL = SQL & "-- #Append Records from Chart of Accounts " & vbNewLine
            SQL = SQL & "INSERT INTO [Chart Categories] " & vbNewLine
            SQL = SQL & "    ( Nr, Code, Description, [Date Entered], " & vbNewLine
            SQL = SQL & "    [Entered By], [Date Updated], [Updated By] ) " & vbNewLine
            SQL = SQL & "SELECT [Chart of Accounts].Category, " & vbNewLine
            SQL = SQL & "    [Chart of Accounts].Code, [Chart of Accounts].Description, " & vbNewLine
            SQL = SQL & "    [Chart of Accounts].[Date Entered], [Chart of Accounts].[Entered By], " & vbNewLine
            SQL = SQL & "    [Chart of Accounts].[Date Updated] , [Chart of Accounts].[Updated By] " & vbNewLine
            SQL = SQL & "From [Chart of Accounts] " & vbNewLine
            SQL = SQL & "Where ((([Chart of Accounts].Kind) = 0)) " & vbNewLine
            SQL = SQL & " " & vbNewLine
            SQL = SQL & "If @@ERROR<>0 " & vbNewLine
            SQL = SQL & "    BEGIN " & vbNewLine
            SQL = SQL & "    SET @RETURN=-1 " & vbNewLine
            SQL = SQL & "    GoTo ErrorUpdateChartCategories " & vbNewLine
            SQL = SQL & "    End " & vbNewLine
            SQL = SQL & " " & vbNewLine
            SQL = SQL & "COMMIT TRANSACTION " & vbNewLine
            SQL = SQL & " " & vbNewLine
            SQL = SQL & "ExitUpdateChartCategories: " & vbNewLine
            SQL = SQL & "RETURN 0 " & vbNewLine
            SQL = SQL & " " & vbNewLine
            SQL = SQL & "ErrorUpdateChartCategories: " & vbNewLine
            SQL = SQL & "ROLLBACK TRANSACTION " & vbNewLine
            SQL = SQL & "RETURN @Return"

            BLLDF.ExecuteSQL(1, SQL)
            CreateSP15 = True

        Catch Exception As Exception

        End Try

    End Function

    ''' <summary>
    ''' Installs inn_All_Returnfieldnames, which returns the columns of a user table as one
    ''' comma-separated, bracketed list in column order, for use in dynamic INSERT and SELECT
    ''' statements. inn_GL_TransferTrial uses it for MLG005. Example: a table with columns A, B and
    ''' C yields " [A], [B], [C]", with a leading space.
    ''' </summary>
    Private Function CreateSP14() As Boolean
        Dim SQL As String
        Dim ProcExist As Boolean

        Try
            ProcExist = ProcExists("inn_All_Returnfieldnames")
            If ProcExist Then
                SQL = "ALTER Procedure dbo.inn_All_Returnfieldnames " & vbNewLine
            Else
                SQL = "CREATE Procedure dbo.inn_All_Returnfieldnames " & vbNewLine
            End If

            ' The output holds at most 8000 characters; concatenation into varchar(8000) cuts a
            ' longer list at that length.
            SQL = SQL & "        @A_Tablename_VC varchar(300)," & vbNewLine
            SQL = SQL & "        @A_Fields_VC varchar(8000) OUTPUT" & vbNewLine & "AS" & vbNewLine
            SQL = SQL & "-- ******************************************************" & vbNewLine
            SQL = SQL & "-- dbo.inn_All_Returnfieldnames" & vbNewLine
            SQL = SQL & "-- 23 Feb 2011, jsmith 6.0, initial keyin" & vbNewLine
            SQL = SQL & "-- Return the Fields names of the passed table" & vbNewLine
            SQL = SQL & "-- Accepts:" & vbNewLine
            SQL = SQL & "--  @A_Tablename_VC" & vbNewLine
            SQL = SQL & "--  @A_Fields_VC, return fieldnames" & vbNewLine
            SQL = SQL & "-- Returns:" & vbNewLine
            SQL = SQL & "--  0: Successful" & vbNewLine
            SQL = SQL & "--  -1: Error occurred" & vbNewLine
            SQL = SQL & "-- Uses:" & vbNewLine
            SQL = SQL & "-- ******************************************************" & vbNewLine
            SQL = SQL & "-- declare variables" & vbNewLine
            SQL = SQL & "DECLARE @FieldNames_VC as varchar(8000)" & vbNewLine
            SQL = SQL & "DECLARE @Field_VC as varchar(200)" & vbNewLine
            SQL = SQL & "DECLARE @ViewSQL_VC as varchar(3000)" & vbNewLine & vbNewLine
            SQL = SQL & "SET NOCOUNT ON" & vbNewLine & vbNewLine
            SQL = SQL & "--declare cursor" & vbNewLine
            SQL = SQL & "--use fields found in MLG005" & vbNewLine
            ' Reads the system catalog. xtype 'U' limits the match to user tables, and colorder
            ' keeps the table's own column order.
            SQL = SQL & "DECLARE Fields_cursor CURSOR FOR" & vbNewLine
            SQL = SQL & "    SELECT dbo.syscolumns.name" & vbNewLine
            SQL = SQL & "    FROM dbo.syscolumns INNER JOIN dbo.sysobjects" & vbNewLine
            SQL = SQL & "    ON dbo.syscolumns.id=dbo.sysobjects.id" & vbNewLine
            SQL = SQL & "    WHERE dbo.sysobjects.xtype='U' and dbo.sysobjects.name=@A_Tablename_VC" & vbNewLine
            SQL = SQL & "    ORDER BY dbo.sysobjects.name, dbo.syscolumns.colorder" & vbNewLine & vbNewLine
            SQL = SQL & "-- make sure that the field names variable can be used" & vbNewLine
            ' Starting with a space rather than NULL keeps the concatenation from yielding NULL.
            ' LEN ignores trailing spaces and returns 0 for it, which keeps a comma off the first
            ' column.
            SQL = SQL & "SET @FieldNames_VC=' '" & vbNewLine & vbNewLine
            SQL = SQL & "-- open cursor to get field names" & vbNewLine
            SQL = SQL & "OPEN Fields_cursor" & vbNewLine & vbNewLine
            SQL = SQL & "-- get first record" & vbNewLine
            SQL = SQL & "FETCH NEXT FROM Fields_Cursor" & vbNewLine
            SQL = SQL & "    INTO @Field_VC" & vbNewLine & vbNewLine
            SQL = SQL & "WHILE @@FETCH_STATUS=0" & vbNewLine
            SQL = SQL & "BEGIN" & vbNewLine
            SQL = SQL & "    IF LEN(@FieldNames_VC)>0" & vbNewLine
            SQL = SQL & "    BEGIN" & vbNewLine
            SQL = SQL & "        -- place comma as separator" & vbNewLine
            SQL = SQL & "        SET @FieldNames_VC=@FieldNames_VC+', '" & vbNewLine
            SQL = SQL & "    End" & vbNewLine
            SQL = SQL & "    -- append to the field names variable" & vbNewLine
            ' Brackets let column names containing spaces, such as [Date Entered], be used in the
            ' generated SQL.
            SQL = SQL & "    SET @FieldNames_VC=@FieldNames_VC+'['+@Field_VC+']'" & vbNewLine
            SQL = SQL & "    -- get next record" & vbNewLine
            SQL = SQL & "    FETCH NEXT FROM Fields_Cursor" & vbNewLine
            SQL = SQL & "        INTO @Field_VC" & vbNewLine
            SQL = SQL & "End" & vbNewLine & vbNewLine
            ' With no matching user table the cursor returns nothing, and the output is the single
            ' space.
            SQL = SQL & "SELECT @A_Fields_VC = @FieldNames_VC" & vbNewLine & vbNewLine
            SQL = SQL & "-- close the cursor" & vbNewLine
            SQL = SQL & "Close Fields_cursor" & vbNewLine & vbNewLine
            SQL = SQL & "-- be a good citizen and deallocate the memory used by the cursor" & vbNewLine
            SQL = SQL & "DEALLOCATE Fields_cursor" & vbNewLine & vbNewLine
            SQL = SQL & "-- exit and return success!" & vbNewLine
            SQL = SQL & "IF @@ERROR<>0" & vbNewLine
            SQL = SQL & "    RETURN -1" & vbNewLine
            SQL = SQL & "Else" & vbNewLine
            SQL = SQL & "    RETURN 0" & vbNewLine

            BLLDF.ExecuteSQL(1, SQL)
            CreateSP14 = True

        Catch Exception As Exception

        End Try

    End Function

    Private Function CreateSP13() As Boolean
        Dim SQL As String
        Dim ProcExist As Boolean

        Try
            ProcExist = ProcExists("inn_GL_RecalcMLG010")
            If ProcExist Then
                SQL = "ALTER Procedure dbo.inn_GL_RecalcMLG010 " & vbNewLine
            Else
                SQL = "CREATE Procedure dbo.inn_GL_RecalcMLG010 " & vbNewLine
            End If

            ' Dates arrive as text and are parsed with style 101 (mm/dd/yyyy) in the range
            ' filters. Years are four-character text.
            SQL = SQL & "    @A_PrevStartDate_DT varchar(999), " & vbNewLine
            SQL = SQL & "    @A_PrevEndDate_DT varchar(999), " & vbNewLine
            SQL = SQL & "    @A_PrevYear_VC varchar(4), " & vbNewLine
            SQL = SQL & "    @A_CurrStartDate_DT varchar(999), " & vbNewLine
            SQL = SQL & "    @A_CurrEndDate_DT varchar(999), " & vbNewLine
            SQL = SQL & "    @A_CurrYear_VC varchar(4) " & vbNewLine & vbNewLine
            SQL = SQL & "AS " & vbNewLine
            SQL = SQL & "-- ****************************************************** " & vbNewLine
            SQL = SQL & "-- dbo.inn_GL_RecalcMLG010 " & vbNewLine
            SQL = SQL & "-- 23 Feb 2011, jsmith 6.0, initial keyin " & vbNewLine
            SQL = SQL & "-- Recalculate MLG010 based on MLG005 entries " & vbNewLine
            SQL = SQL & "-- Accepts: " & vbNewLine
            SQL = SQL & "--  @A_PrevStartDate_DT: PY Start " & vbNewLine
            SQL = SQL & "--  @A_PrevEndDate_DT: PY End " & vbNewLine
            SQL = SQL & "--  @A_PrevYear_VC: PY year " & vbNewLine
            SQL = SQL & "--  @A_CurrStartDate_DT: CY start " & vbNewLine
            SQL = SQL & "--  @A_CurrEndDate_DT: CY end " & vbNewLine
            SQL = SQL & "--  @A_CurrYear_VC: CY date " & vbNewLine
            SQL = SQL & "-- Returns: " & vbNewLine
            SQL = SQL & "--  0: Successful " & vbNewLine
            SQL = SQL & "--  -1: Error occurred " & vbNewLine
            SQL = SQL & "-- Calls: " & vbNewLine
            SQL = SQL & "--  inn_GL_UpdateMLG010 " & vbNewLine
            SQL = SQL & "-- ****************************************************** " & vbNewLine & vbNewLine
            SQL = SQL & "-- Don't show counts " & vbNewLine
            SQL = SQL & "SET NOCOUNT ON " & vbNewLine & vbNewLine
            SQL = SQL & "-- Erase temporary table " & vbNewLine
            SQL = SQL & "IF EXISTS(SELECT TABLE_NAME FROM INFORMATION_SCHEMA.TABLES " & vbNewLine
            SQL = SQL & "    where TABLE_NAME ='#tmpMLG005') " & vbNewLine
            SQL = SQL & "    DROP table #tmpMLG005 " & vbNewLine & vbNewLine

            SQL = SQL & "--IF EXISTS(select * from dbo.sysobjects " & vbNewLine
            SQL = SQL & "--    where id = object_id(N'[dbo].[#tmpMLG005]') and OBJECTPROPERTY(id, N'IsUserTable') = 1) " & vbNewLine
            SQL = SQL & "--   DROP table [dbo].[#tmpMLG005] " & vbNewLine & vbNewLine
            SQL = SQL & "IF @@ERROR<>0 " & vbNewLine
            SQL = SQL & "    -- return error " & vbNewLine
            SQL = SQL & "    RETURN -1 " & vbNewLine & vbNewLine
            SQL = SQL & "-- create temporary table " & vbNewLine
            ' #tmpMLG005 belongs to this call and is discarded when the procedure ends.
            SQL = SQL & "CREATE TABLE #tmpMLG005 " & vbNewLine
            SQL = SQL & "( " & vbNewLine
            SQL = SQL & "    Chanum varchar(10) NULL, " & vbNewLine
            SQL = SQL & "    ChanumYearPeriod varchar(4) NULL, " & vbNewLine
            SQL = SQL & "    ChanumMonthPeriod int NULL, " & vbNewLine
            SQL = SQL & "    BkgamountDebit float NULL, " & vbNewLine
            SQL = SQL & "    BkgamountCredit float NULL, " & vbNewLine
            SQL = SQL & "    Bkgentrydate DateTime " & vbNewLine
            SQL = SQL & ") " & vbNewLine & vbNewLine

            SQL = SQL & "-- Don't show counts " & vbNewLine
            SQL = SQL & "SET NOCOUNT ON " & vbNewLine & vbNewLine
            ' Previous-year rows are collected only when a previous year is given; an empty string
            ' skips both previous-year inserts.
            SQL = SQL & "IF @A_PrevYear_VC<>'' " & vbNewLine
            SQL = SQL & "    BEGIN " & vbNewLine
            SQL = SQL & "    -- insert PY entries " & vbNewLine
            SQL = SQL & "    INSERT INTO #tmpMLG005 " & vbNewLine
            SQL = SQL & "        ( Chanum, ChanumYearPeriod, ChanumMonthPeriod, BkgamountDebit, " & vbNewLine
            SQL = SQL & "        BkgamountCredit, Bkgentrydate ) " & vbNewLine
            SQL = SQL & "    SELECT MLG005.Bkgacctnum, @A_PrevYear_VC AS ChanumYearPeriod, " & vbNewLine
            ' Same period rule as elsewhere: months from the year start to the entry date, plus 1.
            SQL = SQL & "        Abs(DateDiff(m,@A_PrevStartDate_DT,[Bkgentrydate]))+1 AS ChanumMonthPeriod, " & vbNewLine
            SQL = SQL & "        Sum(MLG005.BkgamountDebit) AS SumOfBkgamountDebit, " & vbNewLine
            SQL = SQL & "        Sum(MLG005.BkgamountCredit) AS SumOfBkgamountCredit, " & vbNewLine
            SQL = SQL & "        MLG005.Bkgentrydate " & vbNewLine
            SQL = SQL & "    From MLG005 " & vbNewLine
            ' Voucher 0 rows are excluded here and handled by the starting-balance insert below.
            SQL = SQL & "    Where (((MLG005.Bkgvoucher) <> 0)) " & vbNewLine
            SQL = SQL & "    GROUP BY MLG005.Bkgacctnum, " & vbNewLine
            SQL = SQL & "        Abs(DateDiff(m,@A_PrevStartDate_DT,[Bkgentrydate]))+1, " & vbNewLine
            SQL = SQL & "        MLG005.Bkgentrydate " & vbNewLine
            ' Grouping includes the entry date, giving one row per account, period and day. HAVING
            ' then keeps only days inside the year, and the cursor below regroups by period.
            SQL = SQL & "    HAVING (((MLG005.Bkgentrydate) Between Convert(datetime, @A_PrevStartDate_DT, 101) And Convert(datetime, @A_PrevEndDate_DT, 101))) " & vbNewLine & vbNewLine
            SQL = SQL & "    -- insert PY starting balances (Bkgvoucher=0) " & vbNewLine
            SQL = SQL & "    INSERT INTO #tmpMLG005 " & vbNewLine
            SQL = SQL & "        ( Bkgentrydate, Chanum, BkgamountDebit, BkgamountCredit, " & vbNewLine
            SQL = SQL & "        ChanumYearPeriod, ChanumMonthPeriod ) " & vbNewLine
            ' Voucher 0 rows are copied one by one with period 0. The cursor below skips period 0,
            ' so these rows do not reach MLG010 through it.
            SQL = SQL & "    SELECT MLG005.Bkgentrydate, MLG005.Bkgacctnum, MLG005.BkgamountDebit, " & vbNewLine
            SQL = SQL & "        MLG005.BkgamountCredit, @A_PrevYear_VC AS ChanumYearPeriod, '0' AS ChanumMonthPeriod " & vbNewLine
            SQL = SQL & "    From MLG005 " & vbNewLine
            SQL = SQL & "    WHERE (((MLG005.Bkgvoucher)=0) AND " & vbNewLine
            SQL = SQL & "        ((MLG005.Bkgentrydate) Between Convert(datetime, @A_PrevStartDate_DT, 101) And Convert(datetime, @A_PrevEndDate_DT, 101))); " & vbNewLine
            SQL = SQL & "    End " & vbNewLine & vbNewLine
            SQL = SQL & "-- insert CY entries " & vbNewLine
            ' The current year is collected unconditionally, with the same rules as the previous
            ' year.
            SQL = SQL & "INSERT INTO #tmpMLG005 " & vbNewLine
            SQL = SQL & "    ( Chanum, ChanumYearPeriod, ChanumMonthPeriod, BkgamountDebit, " & vbNewLine
            SQL = SQL & "    BkgamountCredit, Bkgentrydate ) " & vbNewLine
            SQL = SQL & "SELECT MLG005.Bkgacctnum, @A_CurrYear_VC AS ChanumYearPeriod, " & vbNewLine
            SQL = SQL & "    Abs(DateDiff(m,@A_CurrStartDate_DT,[Bkgentrydate]))+1 AS ChanumMonthPeriod, " & vbNewLine
            SQL = SQL & "    Sum(MLG005.BkgamountDebit) AS SumOfBkgamountDebit, " & vbNewLine
            SQL = SQL & "    Sum(MLG005.BkgamountCredit) AS SumOfBkgamountCredit, " & vbNewLine
            SQL = SQL & "    MLG005.Bkgentrydate " & vbNewLine
            SQL = SQL & "From MLG005 " & vbNewLine
            SQL = SQL & "Where (((MLG005.Bkgvoucher) <> 0)) " & vbNewLine
            SQL = SQL & "GROUP BY MLG005.Bkgacctnum, " & vbNewLine
            SQL = SQL & "    Abs(DateDiff(m,@A_CurrStartDate_DT,[Bkgentrydate]))+1, " & vbNewLine
            SQL = SQL & "    MLG005.Bkgentrydate " & vbNewLine
            SQL = SQL & "HAVING (((MLG005.Bkgentrydate) Between Convert(datetime, @A_CurrStartDate_DT, 101) And Convert(datetime, @A_CurrEndDate_DT, 101))) " & vbNewLine & vbNewLine
            SQL = SQL & "-- insert CY starting balances (Bkgvoucher=0) " & vbNewLine
            SQL = SQL & "INSERT INTO #tmpMLG005 " & vbNewLine
            SQL = SQL & "    ( Bkgentrydate, Chanum, BkgamountDebit, BkgamountCredit, ChanumYearPeriod, ChanumMonthPeriod ) " & vbNewLine
            SQL = SQL & "SELECT MLG005.Bkgentrydate, MLG005.Bkgacctnum, MLG005.BkgamountDebit, " & vbNewLine
            SQL = SQL & "    MLG005.BkgamountCredit, @A_CurrYear_VC AS ChanumYearPeriod, " & vbNewLine
            SQL = SQL & "    '0' AS ChanumMonthPeriod " & vbNewLine
            SQL = SQL & "From MLG005 " & vbNewLine
            SQL = SQL & "WHERE (((MLG005.Bkgvoucher)=0) AND " & vbNewLine
            SQL = SQL & "    ((MLG005.Bkgentrydate) Between Convert(datetime, @A_CurrStartDate_DT, 101) And Convert(datetime, @A_CurrEndDate_DT, 101))); " & vbNewLine & vbNewLine

            SQL = SQL & "-- delete MLG010 entries " & vbNewLine
            SQL = SQL & "-- BEGIN TRANSACTION " & vbNewLine
            ' Clears the MLG010 rows of the years about to be rebuilt, so the additive updates
            ' below start from nothing.
            SQL = SQL & "if @A_PrevYear_VC<>'' " & vbNewLine
            SQL = SQL & "    BEGIN " & vbNewLine
            SQL = SQL & "    -- delete CY & PY records " & vbNewLine
            SQL = SQL & "    DELETE FROM MLG010 WHERE ((MLG010.ChanumYearperiod=@A_PrevYear_VC OR " & vbNewLine
            SQL = SQL & "    MLG010.ChanumYearperiod=@A_CurrYear_VC)) " & vbNewLine
            SQL = SQL & "    End " & vbNewLine
            SQL = SQL & "Else " & vbNewLine
            SQL = SQL & "    -- delete CY records only " & vbNewLine
            SQL = SQL & "    DELETE  FROM MLG010 WHERE ((MLG010.ChanumYearperiod=@A_CurrYear_VC)) " & vbNewLine & vbNewLine
            SQL = SQL & "-- declare cursor of #tmpMLG005 " & vbNewLine
            ' Sums #tmpMLG005 per account, period and year. The year column lets one pass serve
            ' both years.
            SQL = SQL & "DECLARE tmpTableRecords_CUR CURSOR " & vbNewLine
            SQL = SQL & "    FOR " & vbNewLine
            SQL = SQL & "    SELECT Chanum, SUM(BkgamountDebit) AS SumOfBkgAmountDebit, " & vbNewLine
            SQL = SQL & "        SUM(BkgamountCredit) AS SumOfBkgAmountCredit, " & vbNewLine
            SQL = SQL & "        ChanumMonthPeriod , ChanumYearperiod " & vbNewLine
            SQL = SQL & "    From #tmpMLG005 " & vbNewLine
            SQL = SQL & "    GROUP BY Chanum, ChanumMonthPeriod, ChanumYearPeriod " & vbNewLine & vbNewLine
            SQL = SQL & "-- Declare Cursor variables " & vbNewLine
            SQL = SQL & "DECLARE @Account_VC varchar(10) " & vbNewLine
            SQL = SQL & "DECLARE @Month_IN int " & vbNewLine
            SQL = SQL & "DECLARE @Debit_FL float " & vbNewLine
            SQL = SQL & "DECLARE @Credit_FL float " & vbNewLine
            SQL = SQL & "DECLARE @Year_VC varchar(4) " & vbNewLine & vbNewLine
            SQL = SQL & "-- open cursor " & vbNewLine
            SQL = SQL & "OPEN tmpTableRecords_CUR " & vbNewLine & vbNewLine
            SQL = SQL & "-- read first record " & vbNewLine
            SQL = SQL & "FETCH FROM tmpTableRecords_CUR INTO @Account_VC, @Debit_FL, @Credit_FL, @Month_IN, @Year_VC " & vbNewLine
            SQL = SQL & "    WHILE @@FETCH_STATUS = 0 " & vbNewLine
            SQL = SQL & "    BEGIN " & vbNewLine
            ' Period 0 rows and rows with an empty account are skipped. Every other row is added
            ' into MLG010 by inn_GL_UpdateMLG010.
            SQL = SQL & "        IF @Month_IN>0  -- update MLG010 " & vbNewLine
            SQL = SQL & "            IF LEN(@Account_VC)>0 " & vbNewLine
            SQL = SQL & "                EXECUTE inn_GL_UpdateMLG010 @Account_VC, @Month_IN, @Year_VC, @Debit_FL, @Credit_FL " & vbNewLine & vbNewLine
            SQL = SQL & "        -- read next record " & vbNewLine
            SQL = SQL & "        FETCH NEXT FROM tmpTableRecords_CUR INTO @Account_VC, @Debit_FL, @Credit_FL, @Month_IN, @Year_VC " & vbNewLine
            SQL = SQL & "    End " & vbNewLine & vbNewLine
            SQL = SQL & "-- close cursor " & vbNewLine
            SQL = SQL & "Close tmpTableRecords_CUR " & vbNewLine & vbNewLine
            SQL = SQL & "-- deallocate cursor " & vbNewLine
            SQL = SQL & "DEALLOCATE tmpTableRecords_CUR " & vbNewLine & vbNewLine
            SQL = SQL & "-- drop table " & vbNewLine
            SQL = SQL & "--DROP TABLE #tmpMLG005 " & vbNewLine & vbNewLine

            SQL = SQL & "-- delete PPY " & vbNewLine
            ' Carry-forward step: MLG010 rows of older years are deleted and replaced by one
            ' period-0 row per account. That row holds the sums of all MLG005 entries dated before
            ' the first rebuilt year's start. Years are compared as text, which orders four-digit
            ' years correctly.
            SQL = SQL & "IF @A_PrevYear_VC<>'' " & vbNewLine
            SQL = SQL & "    BEGIN " & vbNewLine
            SQL = SQL & "    -- delete PPY entries from MLG010 " & vbNewLine
            SQL = SQL & "    DELETE From MLG010 " & vbNewLine
            SQL = SQL & "    WHERE (((MLG010.ChanumYearperiod)<@A_PrevYear_VC)) " & vbNewLine
            SQL = SQL & "    -- insert PPY entries " & vbNewLine
            SQL = SQL & "    INSERT INTO MLG010 ( Chanum, CharbalDebit, CharbalCredit, " & vbNewLine
            SQL = SQL & "        ChanumYearperiod, ChanumMonthperiod, [Date Entered], [Entered By] ) " & vbNewLine
            ' Example: entries before the previous year's start totalling debit 500 and credit 200
            ' on one account give one row with those totals, year @A_PrevYear_VC and period 0.
            SQL = SQL & "    SELECT MLG005.Bkgacctnum, Sum(MLG005.BkgamountDebit) AS SumOfBkgamountDebit, " & vbNewLine
            SQL = SQL & "        Sum(MLG005.BkgamountCredit) AS SumOfBkgamountCredit, " & vbNewLine
            SQL = SQL & "        @A_PrevYear_VC AS Expr1, 0 AS Expr2, GetDate() AS Expr3, USER AS Expr4 " & vbNewLine
            SQL = SQL & "    From MLG005 Where (((MLG005.Bkgentrydate) < Convert(datetime, @A_PrevStartDate_DT, 101))) " & vbNewLine
            SQL = SQL & "    GROUP BY MLG005.Bkgacctnum " & vbNewLine
            SQL = SQL & "    ORDER BY MLG005.Bkgacctnum " & vbNewLine
            SQL = SQL & "    End " & vbNewLine
            ' Without a previous year, the carry-forward is built for the current year from
            ' entries dated before @A_CurrStartDate_DT.
            SQL = SQL & "Else " & vbNewLine
            SQL = SQL & "    BEGIN " & vbNewLine
            SQL = SQL & "    -- delete PPY entries from MLG010 " & vbNewLine
            SQL = SQL & "    DELETE From MLG010 " & vbNewLine
            SQL = SQL & "    WHERE (((MLG010.ChanumYearperiod)<@A_CurrYear_VC)) " & vbNewLine
            SQL = SQL & "    -- insert PPY entries " & vbNewLine
            SQL = SQL & "    INSERT INTO MLG010 ( Chanum, CharbalDebit, CharbalCredit, " & vbNewLine
            SQL = SQL & "        ChanumYearperiod, ChanumMonthperiod, [Date Entered], [Entered By] ) " & vbNewLine
            SQL = SQL & "    SELECT MLG005.Bkgacctnum, Sum(MLG005.BkgamountDebit) AS SumOfBkgamountDebit, " & vbNewLine
            SQL = SQL & "        Sum(MLG005.BkgamountCredit) AS SumOfBkgamountCredit, " & vbNewLine
            SQL = SQL & "        @A_CurrYear_VC AS Expr1, 0 AS Expr2, GetDate() AS Expr3, USER AS Expr4 " & vbNewLine
            SQL = SQL & "    From MLG005 Where (((MLG005.Bkgentrydate) < Convert(datetime, @A_CurrStartDate_DT, 101))) " & vbNewLine
            SQL = SQL & "    GROUP BY MLG005.Bkgacctnum " & vbNewLine
            SQL = SQL & "    ORDER BY MLG005.Bkgacctnum " & vbNewLine
            SQL = SQL & "    End " & vbNewLine

            SQL = SQL & "RETURN 0 " & vbNewLine & vbNewLine
            SQL = SQL & "ErrorExit: " & vbNewLine
            SQL = SQL & "-- cancel transaction " & vbNewLine
            SQL = SQL & "--ROLLBACK TRANSACTION " & vbNewLine
            SQL = SQL & "RETURN -1"

            BLLDF.ExecuteSQL(1, SQL)
            CreateSP13 = True

        Catch Exception As Exception

        End Try

    End Function

    ''' <summary>
    ''' Installs inn_GL_UpdateMLG010, which adds a debit and a credit amount to the MLG010 row of an
    ''' account, period and year, creating the row if it is missing. Example: an existing row with
    ''' debit 100 and credit 40, called with 25 and 10, becomes 125 and 50. With no row, a new one
    ''' holds 25 and 10.
    ''' </summary>
    Private Function CreateSP12() As Boolean
        Dim SQL As String
        Dim ProcExist As Boolean

        Try
            ProcExist = ProcExists("inn_GL_UpdateMLG010")
            If ProcExist Then
                SQL = "ALTER Procedure dbo.inn_GL_UpdateMLG010 " & vbNewLine
            Else
                SQL = "CREATE Procedure dbo.inn_GL_UpdateMLG010 " & vbNewLine
            End If

            ' The three key parameters identify the row; the two amounts are added, not stored
            ' over the existing values.
            SQL = SQL & "    @A_Account_VC varchar(10), " & vbNewLine
            SQL = SQL & "    @A_Month_IN int, " & vbNewLine
            SQL = SQL & "    @A_Year_VC varchar(4), " & vbNewLine
            SQL = SQL & "    @A_Debit_FL float, " & vbNewLine
            SQL = SQL & "    @A_Credit_FL float " & vbNewLine & vbNewLine
            SQL = SQL & "AS " & vbNewLine
            SQL = SQL & "-- ****************************************************** " & vbNewLine
            SQL = SQL & "-- dbo.inn_GL_UpdateMLG010 " & vbNewLine
            SQL = SQL & "-- 23 Feb 2011, jsmith 6.0, initial keyin " & vbNewLine
            SQL = SQL & "-- Update MLG010 " & vbNewLine
            SQL = SQL & "--  Updates MLG010 " & vbNewLine
            SQL = SQL & "-- Accepts: " & vbNewLine
            SQL = SQL & "--  @A_Account_VC - Account Nr " & vbNewLine
            SQL = SQL & "--  @A_Month_IN - Month Period " & vbNewLine
            SQL = SQL & "--  @A_Year_VC - Accounting Year " & vbNewLine
            SQL = SQL & "--  @A_Debit_FL - Debit amount to add " & vbNewLine
            SQL = SQL & "--  @A_Credit_FL - Credit amount to add " & vbNewLine
            SQL = SQL & "-- Returns: " & vbNewLine
            SQL = SQL & "--  0: Successful " & vbNewLine
            SQL = SQL & "--  -1: Error occurred " & vbNewLine
            SQL = SQL & "-- ****************************************************** " & vbNewLine & vbNewLine
            SQL = SQL & "-- Don't show counts " & vbNewLine
            SQL = SQL & "SET NOCOUNT ON " & vbNewLine & vbNewLine
            SQL = SQL & "-- Declare Variables " & vbNewLine
            SQL = SQL & "DECLARE @Recs_IN int " & vbNewLine
            SQL = SQL & "DECLARE @Temp_VC varchar(100) " & vbNewLine & vbNewLine
            ' @Temp_VC stays NULL when no row matches, which is the test for insert versus update.
            SQL = SQL & "SELECT @Temp_VC = Chanum " & vbNewLine
            SQL = SQL & "    From MLG010 " & vbNewLine
            SQL = SQL & "    WHERE Chanum = @A_Account_VC AND " & vbNewLine
            SQL = SQL & "        ChanumMonthPeriod=@A_Month_IN AND " & vbNewLine
            SQL = SQL & "        ChanumYearPeriod = @A_Year_VC " & vbNewLine & vbNewLine
            SQL = SQL & "IF @Temp_VC IS NULL " & vbNewLine
            SQL = SQL & "    -- if 0 then add " & vbNewLine
            SQL = SQL & "    BEGIN " & vbNewLine
            SQL = SQL & "    INSERT MLG010 (Chanum, ChanumMonthPeriod, ChanumYearPeriod, " & vbNewLine
            SQL = SQL & "        CharbalDebit, CharbalCredit,[Date Entered], [Entered By]) " & vbNewLine
            SQL = SQL & "    VALUES (@A_Account_VC, @A_Month_IN, @A_Year_VC, @A_Debit_FL, @A_Credit_FL, GetDate(),USER) " & vbNewLine
            SQL = SQL & "    End " & vbNewLine
            SQL = SQL & "Else " & vbNewLine
            SQL = SQL & "    -- if found then update " & vbNewLine
            SQL = SQL & "    BEGIN " & vbNewLine
            SQL = SQL & "    Update MLG010 " & vbNewLine
            ' Arithmetic with a NULL argument, or with a NULL stored balance, gives NULL for that
            ' column.
            SQL = SQL & "    SET CharbalDebit = CharbalDebit + @A_Debit_FL, " & vbNewLine
            SQL = SQL & "        CharbalCredit = CharbalCredit + @A_Credit_FL, " & vbNewLine
            SQL = SQL & "        [Date Updated] = GetDate(), [Updated By] = User " & vbNewLine
            SQL = SQL & "    WHERE Chanum = @A_Account_VC AND ChanumMonthPeriod = @A_Month_IN AND " & vbNewLine
            SQL = SQL & "        ChanumYearPeriod = @A_Year_VC " & vbNewLine
            SQL = SQL & "    End " & vbNewLine & vbNewLine
            ' @@ERROR here reflects the INSERT or UPDATE just run.
            SQL = SQL & "If @@ERROR<>0 " & vbNewLine
            SQL = SQL & "    RETURN  -1 -- ERROR " & vbNewLine
            SQL = SQL & "Else " & vbNewLine
            SQL = SQL & "    RETURN 0"

            BLLDF.ExecuteSQL(1, SQL)
            CreateSP12 = True

        Catch Exception As Exception

        End Try

    End Function

    ''' <summary>
    ''' Installs inn_GL_ReturnUnbal, which returns every line of each voucher/transaction pair whose
    ''' debit and credit totals differ by 0.01 or more. Pairs are checked in MLG005T (Source 0) and
    ''' MLG005 (Source 1). The lines come from vw_GL_MLG005wT, which inn_GL_CreateMLG005wT builds,
    ''' so that view must exist. No result set is returned when nothing is unbalanced.
    ''' </summary>
    Private Function CreateSP11() As Boolean
        Dim SQL As String
        Dim ProcExist As Boolean

        Try
            ProcExist = ProcExists("inn_GL_ReturnUnbal")
            If ProcExist Then
                SQL = "ALTER Procedure dbo.inn_GL_ReturnUnbal " & vbNewLine
            Else
                SQL = "CREATE Procedure dbo.inn_GL_ReturnUnbal " & vbNewLine
            End If

            SQL = SQL & "AS " & vbNewLine
            SQL = SQL & "-- ****************************************************** " & vbNewLine
            SQL = SQL & "-- dbo.inn_GL_ReturnUnbal " & vbNewLine
            SQL = SQL & "-- 23 Feb 2011, jsmith 6.0, initial keyin " & vbNewLine
            SQL = SQL & "-- Returns Unbalanced Records " & vbNewLine
            SQL = SQL & "-- Accepts: " & vbNewLine
            SQL = SQL & "-- Returns: " & vbNewLine
            SQL = SQL & "--  Unbalanced records " & vbNewLine
            SQL = SQL & "-- Uses: " & vbNewLine
            SQL = SQL & "--  vw_GL_MLG005wT " & vbNewLine
            SQL = SQL & "-- ****************************************************** " & vbNewLine & vbNewLine
            SQL = SQL & "-- don't show count " & vbNewLine
            SQL = SQL & "SET NOCOUNT ON " & vbNewLine & vbNewLine
            SQL = SQL & "-- drop temporary tables " & vbNewLine
            SQL = SQL & "--DROP TABLE ##Unbal1 " & vbNewLine
            SQL = SQL & "--DROP TABLE ##Unbal2 " & vbNewLine & vbNewLine
            SQL = SQL & "-- Populate #Unbal1 from MLG005T " & vbNewLine
            SQL = SQL & "SELECT Bkgvoucher, Sum(BkgamountDebit) AS SumOfBkgamountDebit, " & vbNewLine
            SQL = SQL & "    Sum(BkgamountCredit) AS SumOfBkgamountCredit, BkgTranNr, 0 As Source " & vbNewLine
            ' SELECT INTO creates #Unbal1 with the column types of this query. The MLG005 groups
            ' are appended to it below.
            SQL = SQL & "INTO #Unbal1 " & vbNewLine
            SQL = SQL & "From MLG005T " & vbNewLine
            SQL = SQL & "GROUP BY Bkgvoucher, BkgTranNr " & vbNewLine
            ' Voucher 0 groups are excluded from the check.
            SQL = SQL & "Having (((Bkgvoucher) <> 0)) " & vbNewLine
            SQL = SQL & "ORDER BY Bkgvoucher, BkgTranNr; " & vbNewLine & vbNewLine
            SQL = SQL & "-- exit if an error is encountered " & vbNewLine
            SQL = SQL & "-- or there is no record found in vw_GL_MLG005wT " & vbNewLine
            SQL = SQL & "IF @@ERROR<>0 " & vbNewLine
            SQL = SQL & "    Return " & vbNewLine & vbNewLine
            SQL = SQL & "-- Populate #Unbal1 from MLG005 " & vbNewLine
            ' Same grouping for MLG005, tagged with Source 1.
            SQL = SQL & "INSERT INTO #Unbal1 (Bkgvoucher, SumOfBkgamountDebit, SumOfBkgamountCredit, BkgTranNr, [Source]) " & vbNewLine
            SQL = SQL & "SELECT Bkgvoucher, Sum(BkgamountDebit) AS SumOfBkgamountDebit, " & vbNewLine
            SQL = SQL & "    Sum(BkgamountCredit) AS SumOfBkgamountCredit, BkgTranNr, 1 " & vbNewLine
            SQL = SQL & "From MLG005 " & vbNewLine
            SQL = SQL & "GROUP BY Bkgvoucher, BkgTranNr " & vbNewLine
            SQL = SQL & "Having (((Bkgvoucher) <> 0)) " & vbNewLine
            SQL = SQL & "ORDER BY Bkgvoucher, BkgTranNr; " & vbNewLine & vbNewLine
            SQL = SQL & "-- exit if an error is encountered " & vbNewLine
            SQL = SQL & "-- or there is no record found in vw_GL_MLG005wT " & vbNewLine
            SQL = SQL & "IF @@ERROR<>0 " & vbNewLine
            SQL = SQL & "    Return " & vbNewLine & vbNewLine
            SQL = SQL & "-- Populate #Unbal2 from #Unbal1 " & vbNewLine
            SQL = SQL & "-- where SumOfBkgamountDebit<>SumOfBkgamountCredit " & vbNewLine
            SQL = SQL & "SELECT * " & vbNewLine
            SQL = SQL & "INTO #Unbal2 " & vbNewLine
            SQL = SQL & "FROM #Unbal1 " & vbNewLine
            ' The CASE expressions turn NULL sums into 0, because NULL <> 0 is not true and falls
            ' to ELSE. Example: debit 100.00 against credit 99.98 differs by 0.02 and is listed;
            ' 100.00 against 99.995 differs by 0.005 and is not.
            SQL = SQL & "Where (((Abs((CASE WHEN [SumOfBkgamountDebit] <> 0 THEN [SumOfBkgamountDebit] ELSE 0 END - CASE WHEN [SumOfBkgamountCredit] <> 0 THEN [SumOfBkgamountCredit] ELSE 0 END))) >= 0.01)) " & vbNewLine
            SQL = SQL & "ORDER BY Bkgvoucher " & vbNewLine & vbNewLine

            SQL = SQL & "-- exit if an error is encountered " & vbNewLine
            SQL = SQL & "-- or there is no record found in vw_GL_MLG005wT " & vbNewLine
            ' Ends without a result set when no pair is unbalanced.
            SQL = SQL & "IF @@ROWCOUNT=0 OR @@ERROR<>0 " & vbNewLine
            SQL = SQL & "    Return " & vbNewLine & vbNewLine
            SQL = SQL & "-- return recordset " & vbNewLine
            ' The join uses transaction and voucher numbers only, and the view unions both tables.
            ' Lines with those numbers are therefore returned from MLG005T and MLG005 alike, each
            ' tagged with the Source of the unbalanced pair.
            SQL = SQL & "SELECT vw_GL_MLG005wT.*, Source " & vbNewLine
            SQL = SQL & "FROM #Unbal2 INNER JOIN vw_GL_MLG005wT ON " & vbNewLine
            SQL = SQL & "(#Unbal2.BkgTranNr = vw_GL_MLG005wT.BkgTranNr) " & vbNewLine
            SQL = SQL & "AND " & vbNewLine
            SQL = SQL & "(#Unbal2.Bkgvoucher = vw_GL_MLG005wT.Bkgvoucher);"

            BLLDF.ExecuteSQL(1, SQL)
            CreateSP11 = True

        Catch Exception As Exception

        End Try
    End Function

    Private Function CreateSP10() As Boolean
        Dim SQL As String
        Dim ProcExist As Boolean

        Try
            ProcExist = ProcExists("inn_GL_NextVoucherNr")
            If ProcExist Then
                SQL = "ALTER Procedure dbo.inn_GL_NextVoucherNr " & vbNewLine
            Else
                SQL = "CREATE Procedure dbo.inn_GL_NextVoucherNr " & vbNewLine
            End If

            ' Callers that book lines pass 1, as inn_GL_FCTranslation and inn_GL_AutoDepreciation
            ' do; passing 0 reads the number without consuming it.
            SQL = SQL & "    @A_Save_BT bit, " & vbNewLine
            SQL = SQL & "    @A_Output_IN int OUTPUT " & vbNewLine & vbNewLine
            SQL = SQL & "AS " & vbNewLine
            SQL = SQL & "-- ****************************************************** " & vbNewLine
            SQL = SQL & "-- inn_GL_NextVoucherNr " & vbNewLine
            SQL = SQL & "-- 23 Feb 2011, jsmith 6.0, initial keyin " & vbNewLine
            SQL = SQL & "-- Get Next Voucher Nr for G/L CNTR10 " & vbNewLine
            SQL = SQL & "-- Accepts: " & vbNewLine
            SQL = SQL & "--  @A_Save_BT - check if save the new value " & vbNewLine
            SQL = SQL & "--  @A_Output_IN - Next Transaction Nr " & vbNewLine
            SQL = SQL & "-- Returns: " & vbNewLine
            SQL = SQL & "--  0: Successful " & vbNewLine
            SQL = SQL & "--  -1: Error occurred " & vbNewLine
            SQL = SQL & "-- ****************************************************** " & vbNewLine & vbNewLine
            SQL = SQL & "-- Don't show counts " & vbNewLine
            SQL = SQL & "SET NOCOUNT ON " & vbNewLine & vbNewLine
            SQL = SQL & "-- Declare variables " & vbNewLine
            SQL = SQL & "DECLARE @TranNr_IN int " & vbNewLine
            SQL = SQL & "DECLARE @Text_VC varchar(999) " & vbNewLine
            SQL = SQL & "DECLARE @TranGL_IN int " & vbNewLine
            SQL = SQL & "DECLARE @Counter_VC varchar(6) " & vbNewLine & vbNewLine
            SQL = SQL & "-- Set Counter " & vbNewLine
            SQL = SQL & "SET @Counter_VC = 'CNTR10' " & vbNewLine & vbNewLine
            SQL = SQL & "-- Get MLCTF Entry " & vbNewLine
            SQL = SQL & "SELECT @Text_VC = [TEXT] " & vbNewLine
            SQL = SQL & "    From MLCTF " & vbNewLine
            SQL = SQL & "    WHERE [CODE]=@Counter_VC " & vbNewLine & vbNewLine
            ' A missing counter row is created holding '1', and 1 is returned. The save step then
            ' stores '2' if @A_Save_BT is 1.
            SQL = SQL & "IF @Text_VC IS NULL " & vbNewLine
            SQL = SQL & "    -- If no entry then create 1, default to 1 " & vbNewLine
            SQL = SQL & "    BEGIN " & vbNewLine
            SQL = SQL & "    SET @TranNr_IN=1 " & vbNewLine
            SQL = SQL & "    INSERT INTO MLCTF(Code, Text) " & vbNewLine
            SQL = SQL & "    VALUES (@Counter_VC,CONVERT(varchar(10),@TranNr_IN)) " & vbNewLine
            SQL = SQL & "    End " & vbNewLine
            SQL = SQL & "Else " & vbNewLine
            SQL = SQL & "    -- convert result to integer " & vbNewLine
            ' A stored value that is not an integer makes this conversion raise an error.
            SQL = SQL & "    SET @TranNr_IN=CONVERT(int, @Text_VC) " & vbNewLine & vbNewLine
            SQL = SQL & "IF @A_Save_BT = 1 " & vbNewLine
            SQL = SQL & "    BEGIN " & vbNewLine
            SQL = SQL & "    -- Update MLCTF.CNTR09 " & vbNewLine
            SQL = SQL & "    UPDATE MLCTF SET [Text] = CONVERT(varchar(10),@TranNr_IN+1) " & vbNewLine
            SQL = SQL & "        WHERE [Code] = @Counter_VC " & vbNewLine
            SQL = SQL & "    End " & vbNewLine & vbNewLine
            SQL = SQL & "-- set the output parameter " & vbNewLine
            ' The output is the number before the increment, so the stored text is the next number
            ' to hand out.
            SQL = SQL & "SET @A_Output_IN = @TranNr_IN " & vbNewLine & vbNewLine
            SQL = SQL & "-- return successful " & vbNewLine
            SQL = SQL & "RETURN 0"

            BLLDF.ExecuteSQL(1, SQL)
            CreateSP10 = True

        Catch Exception As Exception

        End Try
    End Function
    ''' <summary>
    ''' Installs inn_GL_NextVoucher. Its body matches inn_GL_NextVoucherNr and uses the same CNTR10
    ''' counter row, so numbers taken through either procedure come from one sequence.
    ''' </summary>
    Private Function CreateSP9() As Boolean
        Dim SQL As String
        Dim ProcExist As Boolean

        Try
            ProcExist = ProcExists("inn_GL_NextVoucher")
            If ProcExist Then
                SQL = "ALTER Procedure dbo.inn_GL_NextVoucher " & vbNewLine
            Else
                SQL = "CREATE Procedure dbo.inn_GL_NextVoucher " & vbNewLine
            End If

            SQL = SQL & "    @A_Save_BT bit, " & vbNewLine
            SQL = SQL & "    @A_Output_IN int OUTPUT " & vbNewLine & vbNewLine
            SQL = SQL & "AS " & vbNewLine
            SQL = SQL & "-- ****************************************************** " & vbNewLine
            SQL = SQL & "-- dbo.inn_GL_NextVoucher " & vbNewLine
            SQL = SQL & "-- 23 Feb 2011, jsmith 6.0, initial keyin " & vbNewLine
            SQL = SQL & "-- Get Next Voucher Nr for G/L CNTR10 " & vbNewLine
            SQL = SQL & "-- Accepts: " & vbNewLine
            SQL = SQL & "--  @A_Save_BT - check if save the new value " & vbNewLine
            SQL = SQL & "--  @A_Output_IN - Next Transaction Nr " & vbNewLine
            SQL = SQL & "-- Returns: " & vbNewLine
            SQL = SQL & "--  0: Successful " & vbNewLine
            SQL = SQL & "--  -1: Error occurred " & vbNewLine
            SQL = SQL & "-- ****************************************************** " & vbNewLine & vbNewLine
            SQL = SQL & "-- Don't show counts " & vbNewLine
            SQL = SQL & "SET NOCOUNT ON " & vbNewLine & vbNewLine
            SQL = SQL & "-- Declare variables " & vbNewLine
            SQL = SQL & "DECLARE @TranNr_IN int " & vbNewLine
            SQL = SQL & "DECLARE @Text_VC varchar(999) " & vbNewLine
            SQL = SQL & "DECLARE @TranGL_IN int " & vbNewLine
            SQL = SQL & "DECLARE @Counter_VC varchar(6) " & vbNewLine & vbNewLine
            SQL = SQL & "-- Set Counter " & vbNewLine
            ' Same counter code as inn_GL_NextVoucherNr.
            SQL = SQL & "SET @Counter_VC = 'CNTR10' " & vbNewLine & vbNewLine
            SQL = SQL & "-- Get MLCTF Entry " & vbNewLine
            SQL = SQL & "SELECT @Text_VC = [TEXT] " & vbNewLine
            SQL = SQL & "    From MLCTF " & vbNewLine
            SQL = SQL & "    WHERE [CODE]=@Counter_VC " & vbNewLine & vbNewLine
            SQL = SQL & "IF @Text_VC IS NULL " & vbNewLine
            SQL = SQL & "    -- If no entry then create 1, default to 1 " & vbNewLine
            SQL = SQL & "    BEGIN " & vbNewLine
            SQL = SQL & "    SET @TranNr_IN=1 " & vbNewLine
            SQL = SQL & "    INSERT INTO MLCTF(Code, Text) " & vbNewLine
            SQL = SQL & "    VALUES (@Counter_VC,CONVERT(varchar(10),@TranNr_IN)) " & vbNewLine
            SQL = SQL & "    End " & vbNewLine
            SQL = SQL & "Else " & vbNewLine
            SQL = SQL & "    -- convert result to integer " & vbNewLine
            SQL = SQL & "    SET @TranNr_IN=CONVERT(int, @Text_VC) " & vbNewLine & vbNewLine
            SQL = SQL & "IF @A_Save_BT = 1 " & vbNewLine
            SQL = SQL & "    BEGIN " & vbNewLine
            SQL = SQL & "    -- Update MLCTF.CNTR09 " & vbNewLine
            SQL = SQL & "    UPDATE MLCTF SET [Text] = CONVERT(varchar(10),@TranNr_IN+1) " & vbNewLine
            SQL = SQL & "        WHERE [Code] = @Counter_VC " & vbNewLine
            SQL = SQL & "    End " & vbNewLine & vbNewLine
            SQL = SQL & "-- set the output parameter " & vbNewLine
            SQL = SQL & "SET @A_Output_IN = @TranNr_IN " & vbNewLine & vbNewLine
            SQL = SQL & "-- return successful " & vbNewLine
            SQL = SQL & "RETURN 0"

            BLLDF.ExecuteSQL(1, SQL)
            CreateSP9 = True

        Catch Exception As Exception

        End Try
    End Function
    ''' <summary>
    ''' Installs inn_GL_NextTransactionNr, which returns the next transaction number from the CNTR09
    ''' row of MLCTF and advances the counter on every call. If the stored number is already used as
    ''' a BkgTranNr in MLG005T, it moves past the highest number there. Example: a stored '40' with
    ''' 40 in use and a maximum of 55 returns 56 and stores '57'. If 40 is unused, it returns 40 and
    ''' stores '41'.
    ''' </summary>
    Private Function CreateSP8() As Boolean
        Dim SQL As String
        Dim ProcExist As Boolean

        Try
            ProcExist = ProcExists("inn_GL_NextTransactionNr")
            If ProcExist Then
                SQL = "ALTER Procedure dbo.inn_GL_NextTransactionNr " & vbNewLine
            Else
                SQL = "CREATE Procedure dbo.inn_GL_NextTransactionNr " & vbNewLine
            End If

            SQL = SQL & "@A_Output_IN int OUTPUT " & vbNewLine
            SQL = SQL & "AS " & vbNewLine
            SQL = SQL & "-- ****************************************************** " & vbNewLine
            SQL = SQL & "-- dbo.inn_GL_NextTransactionNr " & vbNewLine
            SQL = SQL & "-- 23 Feb 2011, jsmith 6.0, initial keyin " & vbNewLine
            SQL = SQL & "-- Get Next Transaction Nr for G/L CNTR09 " & vbNewLine
            SQL = SQL & "-- Accepts: " & vbNewLine
            SQL = SQL & "--  @A_Output_IN - Next Transaction Nr " & vbNewLine
            SQL = SQL & "-- Returns: " & vbNewLine
            SQL = SQL & "--  0: Successful " & vbNewLine
            SQL = SQL & "--  -1: Error occurred " & vbNewLine
            SQL = SQL & "-- ****************************************************** " & vbNewLine & vbNewLine
            SQL = SQL & "-- Don't show counts " & vbNewLine
            SQL = SQL & "SET NOCOUNT ON " & vbNewLine
            SQL = SQL & "-- Declare variables " & vbNewLine
            SQL = SQL & "DECLARE @TranNr_IN int " & vbNewLine
            SQL = SQL & "DECLARE @Text_VC varchar(999) " & vbNewLine
            SQL = SQL & "DECLARE @TranGL_IN int " & vbNewLine
            SQL = SQL & "DECLARE @Counter_VC varchar(6) " & vbNewLine & vbNewLine
            ' CNTR09 is the transaction counter; vouchers use CNTR10.
            SQL = SQL & "SET @Counter_VC = 'CNTR09' " & vbNewLine & vbNewLine
            SQL = SQL & "-- Get MLCTF Entry " & vbNewLine
            SQL = SQL & "SELECT @Text_VC = [TEXT] " & vbNewLine
            SQL = SQL & "    From MLCTF " & vbNewLine
            SQL = SQL & "    WHERE [CODE]=@Counter_VC " & vbNewLine & vbNewLine
            SQL = SQL & "IF @Text_VC IS NULL " & vbNewLine
            SQL = SQL & "    -- If no entry then create 1, default to 1 " & vbNewLine
            SQL = SQL & "    BEGIN " & vbNewLine
            SQL = SQL & "    SET @TranNr_IN=1 " & vbNewLine
            SQL = SQL & "    INSERT INTO MLCTF(Code, Text) " & vbNewLine
            SQL = SQL & "    VALUES (@Counter_VC,CONVERT(varchar(10),@TranNr_IN)) " & vbNewLine
            SQL = SQL & "    End " & vbNewLine
            SQL = SQL & "Else " & vbNewLine
            SQL = SQL & "    -- convert result to integer " & vbNewLine
            SQL = SQL & "    SET @TranNr_IN=CONVERT(int, @Text_VC) " & vbNewLine & vbNewLine
            SQL = SQL & "-- Check if already used in MLG005T " & vbNewLine
            ' @TranGL_IN stays NULL unless a line with this number exists. Only MLG005T is
            ' checked; MLG005 is not consulted.
            SQL = SQL & "SELECT @TranGL_IN = BkgTranNr " & vbNewLine
            SQL = SQL & "    From MLG005T " & vbNewLine
            SQL = SQL & "    WHERE BkgTranNr=@TranNr_IN " & vbNewLine & vbNewLine
            SQL = SQL & "-- if used then process " & vbNewLine
            SQL = SQL & "IF NOT @TranGL_IN IS NULL " & vbNewLine
            SQL = SQL & "    BEGIN " & vbNewLine
            SQL = SQL & "    -- get highest TranNr " & vbNewLine
            ' MAX over an empty table gives NULL, and the number from the counter is then kept.
            SQL = SQL & "    SELECT @TranGL_IN = Max(MLG005T.BkgTranNr) " & vbNewLine
            SQL = SQL & "    From MLG005T " & vbNewLine & vbNewLine
            SQL = SQL & "    IF NOT @TranGL_IN IS NULL " & vbNewLine
            SQL = SQL & "        -- add 1 to it " & vbNewLine
            SQL = SQL & "        SET @TranNr_IN = @TranGL_IN +1 " & vbNewLine
            SQL = SQL & "    End " & vbNewLine & vbNewLine
            SQL = SQL & "-- Update MLCTF.CNTR09 " & vbNewLine
            ' There is no save flag here, unlike the voucher counter; the counter moves on every
            ' call.
            SQL = SQL & "UPDATE MLCTF SET [Text] = CONVERT(varchar(10),@TranNr_IN+1) " & vbNewLine
            SQL = SQL & "    WHERE [Code] = @Counter_VC " & vbNewLine & vbNewLine
            SQL = SQL & "-- set the output parameter " & vbNewLine
            SQL = SQL & "SET @A_Output_IN = @TranNr_IN " & vbNewLine & vbNewLine
            SQL = SQL & "-- return successful " & vbNewLine
            SQL = SQL & "RETURN 0"

            BLLDF.ExecuteSQL(1, SQL)
            CreateSP8 = True

        Catch Exception As Exception

        End Try
    End Function

    ''' <summary>
    ''' Installs inn_GL_FillChartOfAccounts, which fills an empty [Chart of Accounts] from three
    ''' sources in one transaction: categories (Kind 0), MLG003 codes (Kind = code length) and
    ''' MLG001 accounts (Kind 4). If the table already has rows, it returns 0 without changes.
    ''' </summary>
    Private Function CreateSP7() As Boolean
        Dim SQL As String
        Dim ProcExist As Boolean

        Try
            ProcExist = ProcExists("inn_GL_FillChartOfAccounts")
            If ProcExist Then
                SQL = "ALTER Procedure dbo.inn_GL_FillChartOfAccounts " & vbNewLine
            Else
                SQL = "CREATE Procedure dbo.inn_GL_FillChartOfAccounts " & vbNewLine
            End If

            SQL = SQL & "AS " & vbNewLine
            SQL = SQL & "-- ****************************************************** " & vbNewLine
            SQL = SQL & "-- dbo.inn_GL_FillChartOfAccounts " & vbNewLine
            SQL = SQL & "-- 23 Feb 2011, jsmith 6.0, initial keyin " & vbNewLine
            SQL = SQL & "-- Fill-in [Chart of Accounts] from " & vbNewLine
            SQL = SQL & "--  [Chart Categories], MLG001, MLG003 " & vbNewLine
            SQL = SQL & "-- Accepts: " & vbNewLine
            SQL = SQL & "-- Returns: " & vbNewLine
            SQL = SQL & "--  0: Successful " & vbNewLine
            SQL = SQL & "--  -1: Error occurred " & vbNewLine
            SQL = SQL & "-- ****************************************************** " & vbNewLine & vbNewLine
            SQL = SQL & "-- Don't show counts " & vbNewLine
            SQL = SQL & "SET NOCOUNT ON " & vbNewLine & vbNewLine
            SQL = SQL & "-- Declare Variables " & vbNewLine
            SQL = SQL & "DECLARE @Recs_IN int " & vbNewLine
            SQL = SQL & "DECLARE @Return int " & vbNewLine & vbNewLine
            SQL = SQL & "SET NOCOUNT ON " & vbNewLine
            SQL = SQL & "SET @Return = -1 " & vbNewLine & vbNewLine
            ' Count(Nr) counts non-NULL Nr values.
            SQL = SQL & "SELECT @Recs_IN = Count(Nr) " & vbNewLine
            SQL = SQL & "    From [Chart of Accounts] " & vbNewLine & vbNewLine
            ' The early exit jumps past BEGIN TRANSACTION to RETURN 0, so no transaction is left
            ' open.
            SQL = SQL & "IF @Recs_IN>0 " & vbNewLine
            SQL = SQL & "    GoTo ExitFillInChartOfAccounts " & vbNewLine & vbNewLine

            SQL = SQL & "BEGIN TRANSACTION " & vbNewLine
            SQL = SQL & "-- #1 Add Records from [Chart Categories] " & vbNewLine
            ' Step #1 copies categories with Kind 0 and their Nr as Category;
            ' inn_GL_UpdateChartCat reverses this.
            SQL = SQL & "INSERT INTO [Chart of Accounts] " & vbNewLine
            SQL = SQL & "    ( Code, Description, Kind, Category, " & vbNewLine
            SQL = SQL & "    [Date Entered], [Entered By], " & vbNewLine
            SQL = SQL & "        [Date Updated], [Updated By] ) " & vbNewLine
            SQL = SQL & "SELECT [Chart Categories].Code, " & vbNewLine
            SQL = SQL & "        [Chart Categories].Description, " & vbNewLine
            SQL = SQL & "    0 AS Expr1, [Chart Categories].Nr, " & vbNewLine
            SQL = SQL & "        [Chart Categories].[Date Entered], " & vbNewLine
            SQL = SQL & "    [Chart Categories].[Entered By], " & vbNewLine
            SQL = SQL & "        [Chart Categories].[Date Updated], " & vbNewLine
            SQL = SQL & "        [Chart Categories].[Updated By] " & vbNewLine
            SQL = SQL & "From [Chart Categories] " & vbNewLine & vbNewLine
            SQL = SQL & "If @@ERROR<>0 " & vbNewLine
            SQL = SQL & "    BEGIN " & vbNewLine
            SQL = SQL & "    SET @RETURN=-1 " & vbNewLine
            SQL = SQL & "    GoTo ErrorFillInChartOfAccounts " & vbNewLine
            SQL = SQL & "    End " & vbNewLine & vbNewLine
            SQL = SQL & "-- #2 Add records from MLG003 " & vbNewLine
            SQL = SQL & "INSERT INTO [Chart of Accounts] " & vbNewLine
            SQL = SQL & "    ( Code, Description, Category, Kind, " & vbNewLine
            SQL = SQL & "    Class, [Group], Subgroup, [Vat Group Flag], " & vbNewLine
            SQL = SQL & "    [Depr Group Flag], type, [Date Entered], " & vbNewLine
            SQL = SQL & "    [Entered By], [Date Updated], [Updated By] ) " & vbNewLine
            SQL = SQL & "SELECT DISTINCT MLG003.ChgCode, MLG003.Chgtext, " & vbNewLine
            ' Category is the character at position ChgType in '112234': types 1 and 2 give '1', 3
            ' and 4 give '2', 5 gives '3' and 6 gives '4'. A type beyond 6 gives an empty string.
            SQL = SQL & "    SUBSTRING('112234',CONVERT( int, chgtype),1) AS Category, " & vbNewLine
            ' Kind is the code length, so a two-character ChgCode gets Kind 2.
            SQL = SQL & "    LEN(ChgCode) AS Kind, " & vbNewLine
            SQL = SQL & "    MLG003.Chgclass, MLG003.Chggroup, " & vbNewLine
            SQL = SQL & "    MLG003.Chgsubgroup, MLG003.Chgvat, " & vbNewLine
            SQL = SQL & "    MLG003.Chgdepr, CONVERT(int, [Chgtype]) AS Type, " & vbNewLine
            SQL = SQL & "    MLG003.[Date Entered], MLG003.[Entered By], " & vbNewLine
            SQL = SQL & "    MLG003.[Date Updated] , MLG003.[Updated By] " & vbNewLine
            SQL = SQL & "From MLG003 " & vbNewLine
            SQL = SQL & "ORDER BY LEN(ChgCode), ChgCode " & vbNewLine & vbNewLine
            SQL = SQL & "If @@ERROR<>0 " & vbNewLine
            SQL = SQL & "    BEGIN " & vbNewLine
            SQL = SQL & "    SET @RETURN=-1 " & vbNewLine
            SQL = SQL & "    GoTo ErrorFillInChartOfAccounts " & vbNewLine
            SQL = SQL & "    End " & vbNewLine & vbNewLine
            SQL = SQL & "-- #3 Add records from MLG001/3 " & vbNewLine
            SQL = SQL & "INSERT INTO [Chart of Accounts] " & vbNewLine
            SQL = SQL & "        ( Code, Description, Category, Kind, " & vbNewLine
            SQL = SQL & "        Class, [Group], Subgroup, Type, VatCat, " & vbNewLine
            SQL = SQL & "        Locked, [Depr Account], Depr, [Comment 1], " & vbNewLine
            SQL = SQL & "        [Comment 2], [Allow FC], [FC Code], " & vbNewLine
            SQL = SQL & "        [Default Group], [Sett Account], " & vbNewLine
            SQL = SQL & "        [Date Entered], [Entered By], " & vbNewLine
            SQL = SQL & "        [Date Updated], [Updated By] ) " & vbNewLine
            SQL = SQL & "SELECT DISTINCT MLG001.Chanum, MLG001.Chatext, " & vbNewLine
            ' Same lookup with '11222222': account types 1 and 2 map to category '1', types 3 to 8
            ' to '2'.
            SQL = SQL & "    SUBSTRING('11222222',CONVERT(int, Chatype),1) AS Expr1, " & vbNewLine
            SQL = SQL & "        4 AS Expr2, MLG003.Chgclass, " & vbNewLine
            SQL = SQL & "        MLG003.Chggroup, MLG003.Chgsubgroup, " & vbNewLine
            SQL = SQL & "        MLG001.ChaType, MLG001.Chavatcat, " & vbNewLine
            SQL = SQL & "        MLG001.Chalock, MLG001.Chanumdep, " & vbNewLine
            SQL = SQL & "        MLG001.Chadeprp, MLG001.Chacomm1, " & vbNewLine
            SQL = SQL & "        MLG001.Chacomm2, MLG001.ChaAllowFC, " & vbNewLine
            SQL = SQL & "        MLG001.ChaFCCode, MLG001.ChaDefaultGrp, " & vbNewLine
            SQL = SQL & "        MLG001.ChaSettAcct, MLG001.[Date Entered], " & vbNewLine
            SQL = SQL & "        MLG001.[Entered By], MLG001.[Date Updated], " & vbNewLine
            SQL = SQL & "        MLG001.[Updated By] " & vbNewLine
            ' Inner join: MLG001 accounts whose Chagroup has no MLG003 code are not copied. Class,
            ' group and subgroup come from that MLG003 row.
            SQL = SQL & "FROM MLG001 INNER JOIN MLG003 ON " & vbNewLine
            SQL = SQL & "        MLG001.Chagroup = MLG003.ChgCode collate Latin1_General_CI_AS " & vbNewLine
            SQL = SQL & "ORDER BY MLG001.Chanum " & vbNewLine & vbNewLine
            SQL = SQL & "If @@ERROR<>0 " & vbNewLine
            SQL = SQL & "    BEGIN " & vbNewLine
            SQL = SQL & "    SET @RETURN=-1 " & vbNewLine
            SQL = SQL & "    GoTo ErrorFillInChartOfAccounts " & vbNewLine
            SQL = SQL & "    End " & vbNewLine & vbNewLine
            SQL = SQL & "COMMIT TRANSACTION " & vbNewLine & vbNewLine
            SQL = SQL & "ExitFillInChartOfAccounts: " & vbNewLine
            SQL = SQL & "    RETURN 0 " & vbNewLine & vbNewLine
            ' Reached by GOTO after a failed insert. It rolls back all three inserts and returns
            ' -1.
            SQL = SQL & "ErrorFillInChartOfAccounts: " & vbNewLine
            SQL = SQL & "    ROLLBACK TRANSACTION " & vbNewLine
            SQL = SQL & "    RETURN @Return"

            BLLDF.ExecuteSQL(1, SQL)
            CreateSP7 = True

        Catch Exception As Exception

        End Try

    End Function

    Private Function CreateSP6() As Boolean
        Dim SQL As String
        Dim ProcExist As Boolean

        Try
            ProcExist = ProcExists("inn_GL_CreatetblTemp")
            If ProcExist Then
                SQL = "ALTER Procedure dbo.inn_GL_CreatetblTemp " & vbNewLine
            Else
                SQL = "CREATE Procedure dbo.inn_GL_CreatetblTemp " & vbNewLine
            End If

            ' With @A_IsIncome_BT set, a period range (from–to dates) is summed; otherwise the
            ' totals run cumulatively up to the to date.
            SQL = SQL & "    @A_DateFrom_DT datetime, " & vbNewLine
            SQL = SQL & "    @A_DateTo_DT datetime, " & vbNewLine
            SQL = SQL & "    @A_DateFromPY_DT datetime, " & vbNewLine
            SQL = SQL & "    @A_DateToPY_DT datetime, " & vbNewLine
            SQL = SQL & "    @A_AcctStart_DT datetime, " & vbNewLine
            SQL = SQL & "    @A_AcctEnd_DT datetime, " & vbNewLine
            SQL = SQL & "    @A_AcctYear_VC varchar(4), " & vbNewLine
            SQL = SQL & "    @A_AcctStartPY_DT datetime, " & vbNewLine
            SQL = SQL & "    @A_AcctEndPY_DT datetime, " & vbNewLine
            SQL = SQL & "    @A_PrevYear_VC varchar(4), " & vbNewLine
            SQL = SQL & "    @A_IsPrevYear_BT bit, " & vbNewLine
            SQL = SQL & "    @A_IsIncome_BT bit, " & vbNewLine
            SQL = SQL & "    @A_ShowTrial_BT bit, " & vbNewLine
            SQL = SQL & "    @A_ShowBudget_BT bit, " & vbNewLine
            SQL = SQL & "    @A_ShowPrevYear_BT bit, " & vbNewLine
            ' The only parameter with a default, so callers may omit it.
            SQL = SQL & "    @A_ShowAll_BT bit=0, " & vbNewLine
            ' The filter is inserted as raw SQL directly after the join and followed by ' AND '. A
            ' non-empty filter must therefore begin with its own WHERE and form a complete
            ' condition, e.g. "WHERE dbo.MLG001.Chagroup='12'".
            SQL = SQL & "    @A_Filter_VC varchar(3000) " & vbNewLine & vbNewLine

            SQL = SQL & "AS " & vbNewLine & vbNewLine
            SQL = SQL & "-- ****************************************************** " & vbNewLine
            SQL = SQL & "-- dbo.inn_GL_CreatetblTemp" & vbNewLine
            SQL = SQL & "-- 23 Feb 2011, jsmith 6.0, initial keyin" & vbNewLine
            SQL = SQL & "-- Return tblTempxx for Balance Sheet & Income Statement" & vbNewLine
            SQL = SQL & "--  reports" & vbNewLine
            SQL = SQL & "-- 23 Feb 2011, jsmith 6.0, don't use MLG010 entries" & vbNewLine
            SQL = SQL & "-- Accepts:" & vbNewLine
            SQL = SQL & "--  @A_DateFrom_DT: Date From" & vbNewLine
            SQL = SQL & "--  @A_DateTo_DT: Date To" & vbNewLine
            SQL = SQL & "--  @A_DateFromPY_DT: Date From PY" & vbNewLine
            SQL = SQL & "--  @A_DateToPY_DT: Date To PY" & vbNewLine
            SQL = SQL & "--  @A_AcctStart_DT: CY Accounting Year Start" & vbNewLine
            SQL = SQL & "--  @A_AcctEnd_DT: CY Accounting Year End" & vbNewLine
            SQL = SQL & "--  @A_AcctYear_VC: CY Accounting Year" & vbNewLine
            SQL = SQL & "--  @A_AcctStartPY_DT: PY Accounting Year Start" & vbNewLine
            SQL = SQL & "--  @A_AcctEndPY_DT: PY Accounting Year End" & vbNewLine
            SQL = SQL & "--  @A_PrevYear_VC: PY Accounting Year" & vbNewLine
            SQL = SQL & "--  @A_IsPrevYear_BT: 1 if PY is working year" & vbNewLine
            SQL = SQL & "--  @A_IsIncome_BT: 1 if for Income Statement" & vbNewLine
            SQL = SQL & "--  @A_ShowTrial_BT: 1 if Trial Bookings are to be included" & vbNewLine
            SQL = SQL & "--  @A_ShowBudget_BT: 1 if Budget is included" & vbNewLine
            SQL = SQL & "--  @A_ShowPrevYear_BT: 1 if compared to PY" & vbNewLine
            SQL = SQL & "--  @A_Filter_VC: Filter" & vbNewLine
            SQL = SQL & "-- Returns:" & vbNewLine
            SQL = SQL & "--  0: Successful" & vbNewLine
            SQL = SQL & "--  -1: Error occurred" & vbNewLine
            SQL = SQL & "-- Uses:" & vbNewLine
            SQL = SQL & "--  inn_GL_MLG005wT" & vbNewLine
            SQL = SQL & "-- ******************************************************" & vbNewLine & vbNewLine
            SQL = SQL & "-- Don't show counts" & vbNewLine
            SQL = SQL & "SET NOCOUNT ON" & vbNewLine & vbNewLine
            SQL = SQL & "-- Create temporary table" & vbNewLine
            ' Temporary table owned by this call; the final SELECT returns it to the caller.
            SQL = SQL & "CREATE TABLE #tblTemp" & vbNewLine
            SQL = SQL & "(" & vbNewLine
            SQL = SQL & "    SumOfPrevAmountDebit FLOAT NULL," & vbNewLine
            SQL = SQL & "    SumOfPrevAmountCredit FLOAT NULL," & vbNewLine
            SQL = SQL & "    Chanum varchar(10) NULL," & vbNewLine
            SQL = SQL & "    SumOfBkgAmountDebit FLOAT NULL," & vbNewLine
            SQL = SQL & "    SumOfBkgAmountCredit FLOAT NULL," & vbNewLine
            SQL = SQL & "    Chatext varchar(50) NULL," & vbNewLine
            SQL = SQL & "    Chatype varchar(1) NULL," & vbNewLine
            SQL = SQL & "    SumOfBudgetAmount FLOAT NULL," & vbNewLine
            SQL = SQL & "    SumOfFCAmount FLOAT NULL," & vbNewLine
            SQL = SQL & "    SumOfPrevPrevamountCredit FLOAT NULL," & vbNewLine
            SQL = SQL & "    SumOfPrevPrevamountDebit FLOAT NULL," & vbNewLine
            SQL = SQL & ")" & vbNewLine & vbNewLine
            SQL = SQL & "--Declare Variables" & vbNewLine
            SQL = SQL & "DECLARE @SQL_VC varchar(8000)" & vbNewLine
            SQL = SQL & "DECLARE @Date1_VC varchar(20)" & vbNewLine
            SQL = SQL & "DECLARE @Date2_VC varchar(20)" & vbNewLine
            SQL = SQL & "DECLARE @PPStart_DT datetime" & vbNewLine
            SQL = SQL & "DECLARE @PPEnd_DT datetime" & vbNewLine
            SQL = SQL & "DECLARE @AcctPeriods_INT int" & vbNewLine
            SQL = SQL & "DECLARE @DateTemp_DT datetime" & vbNewLine
            SQL = SQL & "DECLARE @PeriodTemp_INT int" & vbNewLine
            SQL = SQL & "DECLARE @PeriodTemp1_INT int" & vbNewLine
            SQL = SQL & "DECLARE @TableName_VC varchar(25)" & vbNewLine & vbNewLine
            SQL = SQL & "-- Show CY" & vbNewLine
            SQL = SQL & "SET @PeriodTemp_INT=ABS(DateDiff(m,@A_DateTo_DT,@A_AcctStart_DT)) + 1" & vbNewLine
            SQL = SQL & "SET @PeriodTemp1_INT=ABS(DateDiff(m,@A_DateFrom_DT,@A_AcctStart_DT)) + 1" & vbNewLine
            ' Income statements start at @A_DateFrom_DT; otherwise the start is the year start.
            ' The balance-sheet branch below uses only the end date.
            SQL = SQL & "IF @A_IsIncome_BT<>0" & vbNewLine
            SQL = SQL & "    SET @Date1_VC=CONVERT(varchar(12),@A_DateFrom_DT,101)" & vbNewLine
            SQL = SQL & "Else" & vbNewLine
            SQL = SQL & "    SET @Date1_VC=CONVERT(varchar(12),@A_AcctStart_DT,101)" & vbNewLine
            SQL = SQL & "SET @Date2_VC=CONVERT(varchar(12),@A_DateTo_DT,101)" & vbNewLine & vbNewLine
            SQL = SQL & "-- ## Calculate sum from MLG005 and/or MLG005T" & vbNewLine
            SQL = SQL & "-- get name" & vbNewLine
            ' Trial bookings are included by reading vw_GL_MLG005wT, which unions MLG005T and
            ' MLG005, in place of MLG005.
            SQL = SQL & "IF @A_ShowTrial_BT=0" & vbNewLine
            SQL = SQL & "    SET @TableName_VC='dbo.MLG005'" & vbNewLine
            SQL = SQL & "Else" & vbNewLine
            SQL = SQL & "    SET @TableName_VC='dbo.vw_GL_MLG005wT'" & vbNewLine & vbNewLine
            SQL = SQL & "-- show records" & vbNewLine
            SQL = SQL & "SET @SQL_VC = 'INSERT INTO #tblTemp '" & vbNewLine
            SQL = SQL & "    + '( Chanum, SumOfBkgamountDebit, SumOfBkgamountCredit, Chatext, ChaType, SumOfFCAmount  ) '" & vbNewLine
            SQL = SQL & "    + 'SELECT DISTINCT Bkgacctnum, Sum(BkgamountDebit) AS SumOfPrevamountDebit, '" & vbNewLine
            ' The FC sum gives each foreign amount the sign of its line. A positive debit gives
            ' +|FC| and a negative debit gives −|FC|. With no debit, a positive FC on a line with
            ' a positive credit becomes negative. Example: debit 0, credit 200 and FC 150 count as
            ' −150; debit 200 and FC −150 count as +150.
            SQL = SQL & "    + 'Sum(BkgamountCredit) AS SumOfPrevamountCredit, dbo.MLG001.Chatext, dbo.MLG001.ChaType, Sum(CASE WHEN BkgamountDebit <> 0 THEN CASE WHEN BkgamountDebit > 0 THEN CASE WHEN BkgFCAmount < 0 THEN BkgFCAmount * -1 ELSE BkgFCAmount END ELSE CASE WHEN BkgFCAmount > 0 THEN BkgFCAmount * -1 ELSE BkgFCAmount END END ELSE CASE WHEN BkgFCAmount > 0 THEN CASE WHEN BkgamountCredit > 0 THEN BkgFCAmount * -1 ELSE BkgFCAmount END ELSE BkgFCAmount END END) AS SumOfFCAmount '" & vbNewLine
            SQL = SQL & "    + 'FROM ' + @TableName_VC + ' INNER JOIN dbo.MLG001 ON '" & vbNewLine
            SQL = SQL & "    + @TableName_VC + '.Bkgacctnum = dbo.MLG001.Chanum '" & vbNewLine
            SQL = SQL & "IF @A_Filter_VC<>''" & vbNewLine
            SQL = SQL & "    SET @SQL_VC = @SQL_VC + @A_Filter_VC + ' AND ' " & vbNewLine
            SQL = SQL & "Else" & vbNewLine
            SQL = SQL & "    SET @SQL_VC = @SQL_VC + ' WHERE'" & vbNewLine & vbNewLine
            ' Balance sheet: everything up to the to date. Income statement: between the from and
            ' to dates, inclusive.
            SQL = SQL & "IF @A_IsIncome_BT=0" & vbNewLine
            SQL = SQL & "    SET @SQL_VC = @SQL_VC + ' ((Bkgentrydate<=CONVERT(DATETIME,''' + @Date2_VC + ''',101))) '" & vbNewLine
            SQL = SQL & "Else" & vbNewLine
            SQL = SQL & "    SET @SQL_VC = @SQL_VC + ' ((Bkgentrydate>=CONVERT(DATETIME,''' +  @Date1_VC + ''',101)) '" & vbNewLine
            SQL = SQL & "        + 'AND (Bkgentrydate<=CONVERT(DATETIME,''' + @Date2_VC + ''',101))) '" & vbNewLine & vbNewLine
            SQL = SQL & "SET @SQL_VC = @SQL_VC + ' GROUP BY ' +  @TableName_VC + '.Bkgacctnum, dbo.MLG001.Chatext, dbo.MLG001.ChaType'" & vbNewLine
            ' The dynamic SQL runs in a child scope that can still see #tblTemp, because this
            ' procedure created it.
            SQL = SQL & "EXEC (@SQL_VC)" & vbNewLine & vbNewLine
            SQL = SQL & "-- ## Show PY" & vbNewLine
            ' Comparison-year pass, run only when @A_ShowPrevYear_BT is set. With @A_IsPrevYear_BT
            ' set, the comparison covers the year before the current accounting year, with its
            ' dates derived from the current year's start.
            SQL = SQL & "IF @A_ShowPrevYear_BT<>0" & vbNewLine
            SQL = SQL & "    IF @A_IsPrevYear_BT<>0" & vbNewLine
            SQL = SQL & "        -- Show PrevPrevYear" & vbNewLine
            SQL = SQL & "        BEGIN" & vbNewLine
            ' Months in the accounting year: a year from the first of one month to the end of the
            ' eleventh month after it gives 11 + 1 = 12.
            SQL = SQL & "        SET @AcctPeriods_INT = DateDiff(m,@A_AcctStart_DT,@A_AcctEnd_DT)+1" & vbNewLine
            SQL = SQL & "        SET @PPEnd_DT=DateAdd(d,-1,@A_AcctStart_DT)" & vbNewLine
            ' @PPEnd_DT is the day before the year start. Going back @AcctPeriods_INT months and
            ' adding one day gives the start of the year before. For a twelve-month year starting
            ' on the first of a month, this lands on the first of the same month a year earlier.
            SQL = SQL & "        SET @PPStart_DT=DateAdd(m,-1*@AcctPeriods_INT,@PPEnd_DT)+1" & vbNewLine
            SQL = SQL & "        IF @A_IsIncome_BT<>0" & vbNewLine
            SQL = SQL & "            BEGIN" & vbNewLine
            ' The from date is shifted into that earlier year by adding its month distance from
            ' the current year start to @PPStart_DT.
            SQL = SQL & "            SET @PeriodTemp_INT=ABS(DateDiff(m,@A_DateFromPY_DT,@A_AcctStart_DT))" & vbNewLine
            SQL = SQL & "            SET @DateTemp_DT = DateAdd(m,@PeriodTemp_INT,@PPStart_DT)" & vbNewLine
            SQL = SQL & "            SET @Date1_VC=CONVERT(varchar(12),@DateTemp_DT,101)" & vbNewLine
            SQL = SQL & "            End" & vbNewLine
            ' The to date becomes the day before the month offset plus one, counted from
            ' @PPStart_DT, i.e. the last day of the matching month.
            SQL = SQL & "        SET @PeriodTemp_INT=ABS(DateDiff(m,@A_DateToPY_DT,@A_AcctStart_DT))+1" & vbNewLine
            SQL = SQL & "        SET @DateTemp_DT = DateAdd(m,@PeriodTemp_INT,@PPStart_DT)-1" & vbNewLine
            SQL = SQL & "        SET @Date2_VC=CONVERT(varchar(12),@DateTemp_DT,101)" & vbNewLine
            ' This pass reads MLG005 only and does not apply @A_Filter_VC, whatever the trial
            ' setting.
            SQL = SQL & "        SET @SQL_VC = 'INSERT INTO #tblTemp ( Chanum, SumOfPrevamountDebit, '" & vbNewLine
            SQL = SQL & "                + 'SumOfPrevamountCredit, Chatext, ChaType ) '" & vbNewLine
            SQL = SQL & "                + 'SELECT DISTINCT Bkgacctnum, Sum(BkgamountDebit) AS '" & vbNewLine
            SQL = SQL & "                + 'SumOfPrevamountDebit, Sum(BkgamountCredit) AS SumOfPrevamountCredit, '" & vbNewLine
            SQL = SQL & "                + 'dbo.MLG001.Chatext, dbo.MLG001.ChaType '" & vbNewLine
            SQL = SQL & "                + 'FROM dbo.MLG005 INNER JOIN MLG001 ON '" & vbNewLine
            SQL = SQL & "                + 'dbo.MLG005.Bkgacctnum = MLG001.Chanum '" & vbNewLine
            SQL = SQL & "        IF @A_IsIncome_BT<>0" & vbNewLine
            SQL = SQL & "            SET @SQL_VC = @SQL_VC + 'WHERE ((Bkgentrydate>=CONVERT(DATETIME,''' + @Date1_VC + ''',101)) '" & vbNewLine
            SQL = SQL & "                + 'AND (Bkgentrydate<=CONVERT(DATETIME,''' + @Date2_VC + ''',101)))'" & vbNewLine
            SQL = SQL & "        Else" & vbNewLine
            SQL = SQL & "            SET @SQL_VC = @SQL_VC + 'WHERE ((Bkgentrydate<=CONVERT(DATETIME,''' + @Date2_VC + ''',101))) '" & vbNewLine
            SQL = SQL & "        SET @SQL_VC = @SQL_VC + 'GROUP BY Bkgacctnum, MLG001.Chatext, MLG001.ChaType;'" & vbNewLine
            SQL = SQL & "        EXEC (@SQL_VC)" & vbNewLine
            SQL = SQL & "        End" & vbNewLine
            SQL = SQL & "    Else" & vbNewLine
            SQL = SQL & "        -- Not Previous Year" & vbNewLine
            SQL = SQL & "        BEGIN" & vbNewLine
            ' Otherwise the comparison uses the previous-year parameters. @Date2_VC becomes the
            ' end of the month holding @A_DateToPY_DT. Example: with the year start on the first
            ' of month 1 and a to date in month 3, 3 months are added and one day is taken off,
            ' giving the last day of month 3.
            SQL = SQL & "        SET @PeriodTemp_INT=ABS(DateDiff(m,@A_DateToPY_DT,@A_AcctStartPY_DT)) + 1" & vbNewLine
            SQL = SQL & "        IF @A_IsIncome_BT<>0" & vbNewLine
            SQL = SQL & "            BEGIN" & vbNewLine
            SQL = SQL & "            SET @PeriodTemp1_INT=ABS(DateDiff(m,@A_DateFromPY_DT,@A_AcctStartPY_DT)) + 1" & vbNewLine
            SQL = SQL & "            SET @Date1_VC=CONVERT(varchar(12),@A_DateFromPY_DT,101)" & vbNewLine
            SQL = SQL & "            End" & vbNewLine
            SQL = SQL & "        Else" & vbNewLine
            SQL = SQL & "            SET @Date1_VC=CONVERT(varchar(12),@A_AcctStartPY_DT,101)" & vbNewLine & vbNewLine
            SQL = SQL & "        SET @DateTemp_DT = DateAdd(m,@PeriodTemp_INT,@A_AcctStartPY_DT)-1" & vbNewLine
            SQL = SQL & "        SET @Date2_VC=CONVERT(varchar(12),@DateTemp_DT,101)" & vbNewLine
            ' This pass honours trial inclusion and the filter, like the current-year pass, and
            ' writes into the SumOfPrev columns.
            SQL = SQL & "        IF @A_ShowTrial_BT=0" & vbNewLine
            SQL = SQL & "            SET @TableName_VC='dbo.MLG005'" & vbNewLine
            SQL = SQL & "        Else" & vbNewLine
            SQL = SQL & "            SET @TableName_VC='dbo.vw_GL_MLG005wT'" & vbNewLine & vbNewLine
            SQL = SQL & "        -- show records" & vbNewLine
            SQL = SQL & "        SET @SQL_VC = 'INSERT INTO #tblTemp '" & vbNewLine
            SQL = SQL & "            + '( Chanum, SumOfPrevamountDebit, SumOfPrevamountCredit, Chatext, ChaType ) '" & vbNewLine
            SQL = SQL & "            + 'SELECT DISTINCT Bkgacctnum, Sum(BkgamountDebit) AS SumOfPrevamountDebit, '" & vbNewLine
            SQL = SQL & "            + 'Sum(BkgamountCredit) AS SumOfPrevamountCredit, dbo.MLG001.Chatext, dbo.MLG001.ChaType '" & vbNewLine
            SQL = SQL & "            + 'FROM ' + @TableName_VC + ' INNER JOIN dbo.MLG001 ON '" & vbNewLine
            SQL = SQL & "            + @TableName_VC + '.Bkgacctnum = dbo.MLG001.Chanum '" & vbNewLine
            SQL = SQL & "        IF @A_Filter_VC<>''" & vbNewLine
            SQL = SQL & "            SET @SQL_VC = @SQL_VC + @A_Filter_VC + ' AND '" & vbNewLine
            SQL = SQL & "        Else" & vbNewLine
            SQL = SQL & "            SET @SQL_VC = @SQL_VC + ' WHERE'" & vbNewLine
            SQL = SQL & "        IF @A_IsIncome_BT<>0" & vbNewLine
            SQL = SQL & "            SET @SQL_VC = @SQL_VC + ' ((Bkgentrydate>=CONVERT(DATETIME,''' +  @Date1_VC + ''',101)) '" & vbNewLine
            SQL = SQL & "                + 'AND (Bkgentrydate<=CONVERT(DATETIME,''' + @Date2_VC + ''',101))) '" & vbNewLine
            SQL = SQL & "        Else" & vbNewLine
            SQL = SQL & "            SET @SQL_VC = @SQL_VC + ' ((Bkgentrydate<=CONVERT(DATETIME,''' + @Date2_VC + ''',101))) '" & vbNewLine
            SQL = SQL & "        SET @SQL_VC = @SQL_VC + 'GROUP BY ' +  @TableName_VC + '.Bkgacctnum, dbo.MLG001.Chatext, dbo.MLG001.ChaType'" & vbNewLine
            SQL = SQL & "        EXEC (@SQL_VC)" & vbNewLine
            SQL = SQL & "        End" & vbNewLine & vbNewLine
            SQL = SQL & "-- ##Show Budget" & vbNewLine
            ' Budget pass: budget periods are compared against the first day of a month, built as
            ' 'M/1/YYYY' text and parsed with style 101.
            SQL = SQL & "IF @A_ShowBudget_BT<>0" & vbNewLine
            SQL = SQL & "    BEGIN" & vbNewLine
            SQL = SQL & "    IF @A_IsIncome_BT<>0" & vbNewLine
            ' Example: a from date in month 5 gives '5/1/YYYY', so that whole month's budget is
            ' included.
            SQL = SQL & "        SET @Date1_VC = CAST(MONTH(@A_DateFrom_DT) AS VARCHAR(2)) + '/1/'" & vbNewLine
            SQL = SQL & "            + CAST(YEAR(@A_DateFrom_DT) AS VARCHAR(4))" & vbNewLine
            SQL = SQL & "    Else" & vbNewLine
            SQL = SQL & "        SET @Date1_VC = CAST(MONTH(@A_AcctStart_DT) AS VARCHAR(2)) + '/1/'" & vbNewLine
            SQL = SQL & "            + CAST(YEAR(@A_AcctStart_DT) AS VARCHAR(4))" & vbNewLine
            SQL = SQL & "    SET @Date2_VC = CAST(MONTH(@A_DateTo_DT) AS VARCHAR(2)) + '/1/'" & vbNewLine
            SQL = SQL & "        + CAST(YEAR(@A_DateTo_DT) AS VARCHAR(4))" & vbNewLine
            SQL = SQL & "    SET @SQL_VC ='INSERT INTO #tblTemp (Chanum, SumOfBudgetAmount, Chatext, Chatype)" & vbNewLine
            SQL = SQL & "        SELECT DISTINCT Budget.BudgetAcctNum, Sum(Budget.BudgetAmount) AS" & vbNewLine
            SQL = SQL & "        SumOfBudgetAmount , MLG001.Chatext, MLG001.Chatype" & vbNewLine
            SQL = SQL & "        FROM Budget INNER JOIN MLG001 ON Budget.BudgetAcctnum = MLG001.Chanum '" & vbNewLine
            SQL = SQL & "    IF @A_ISIncome_BT<>0" & vbNewLine
            SQL = SQL & "        BEGIN" & vbNewLine
            SQL = SQL & "        SET @Date1_VC = CAST(MONTH(@A_DateFrom_DT) AS VARCHAR(2)) + '/1/'" & vbNewLine
            SQL = SQL & "            + CAST(YEAR(@A_DateFrom_DT) AS VARCHAR(4))" & vbNewLine
            ' Income statement: budget periods from the first of the from month through the first
            ' of the to month. Otherwise, all periods up to the first of the to month.
            SQL = SQL & "        SET @SQL_VC = @SQL_VC + 'WHERE ((Budget.BudgetPeriod >=CONVERT(DATETIME,''' + @Date1_VC + ''',101)) AND" & vbNewLine
            SQL = SQL & "            (Budget.BudgetPeriod <=CONVERT(DATETIME,''' + @Date2_VC + ''',101))) '" & vbNewLine
            SQL = SQL & "        End" & vbNewLine
            SQL = SQL & "    Else" & vbNewLine
            SQL = SQL & "        SET @SQL_VC = @SQL_VC + 'WHERE ((Budget.BudgetPeriod<=CONVERT(DATETIME,''' + @Date2_VC + ''',101))) '" & vbNewLine & vbNewLine
            SQL = SQL & "    SET @SQL_VC = @SQL_VC + 'GROUP BY Budget.BudgetAcctNum, MLG001.Chatext, MLG001.ChaType'" & vbNewLine
            SQL = SQL & "    EXEC (@SQL_VC)" & vbNewLine
            SQL = SQL & "    End" & vbNewLine & vbNewLine
            SQL = SQL & "-- delete records of zero-valued accounts if @A_ShowAll_BT=0" & vbNewLine
            ' An account is removed when its current debit and credit totals are equal across all
            ' its rows and its budget totals zero. Previous-year columns are not considered, so an
            ' account with only comparison-year activity is removed as well.
            SQL = SQL & "IF @A_ShowAll_BT=0" & vbNewLine
            SQL = SQL & "    BEGIN" & vbNewLine
            SQL = SQL & "    DELETE FROM #tblTemp" & vbNewLine
            SQL = SQL & "    FROM #tblTemp" & vbNewLine
            SQL = SQL & "    WHERE Chanum IN" & vbNewLine
            SQL = SQL & "        (SELECT Chanum  FROM #tblTemp" & vbNewLine
            SQL = SQL & "        GROUP BY Chanum" & vbNewLine
            SQL = SQL & "        HAVING sum(Isnull(SumOfBkgamountDebit,0))=sum(Isnull(SumOfBkgamountcredit,0)) AND sum(Isnull(SumOfBudgetAmount,0))=0)" & vbNewLine
            SQL = SQL & "    End" & vbNewLine & vbNewLine
            SQL = SQL & "" & vbNewLine
            SQL = SQL & "-- return records" & vbNewLine
            SQL = SQL & "SELECT *" & vbNewLine
            SQL = SQL & "FROM #tblTemp" & vbNewLine
            SQL = SQL & "ORDER BY Chanum"

            BLLDF.ExecuteSQL(1, SQL)
            CreateSP6 = True

        Catch Exception As Exception

        End Try

    End Function

    ''' <summary>
    ''' Installs inn_GL_CreateMLGTree, which rebuilds MLGTree with one row per MLG001 account
    ''' holding the class, group and subgroup codes and texts of its group. The account's Chagroup
    ''' is looked up in MLG003. That row's class, group and subgroup codes are each looked up again
    ''' in MLG003 for their text and type.
    ''' </summary>
    Private Function CreateSP5() As Boolean
        Dim SQL As String
        Dim ProcExist As Boolean

        Try
            ProcExist = ProcExists("inn_GL_CreateMLGTree")
            If ProcExist Then
                SQL = "ALTER Procedure dbo.inn_GL_CreateMLGTree " & vbNewLine
            Else
                SQL = "CREATE Procedure dbo.inn_GL_CreateMLGTree " & vbNewLine
            End If

            SQL = SQL & "AS " & vbNewLine
            SQL = SQL & "-- ****************************************************** " & vbNewLine
            SQL = SQL & "-- dbo.inn_GL_CreateMLGTree " & vbNewLine
            SQL = SQL & "-- 23 Feb 2011, jsmith 6.0, initial keyin " & vbNewLine
            SQL = SQL & "-- Create MLGTree " & vbNewLine
            SQL = SQL & "-- Accepts: " & vbNewLine
            SQL = SQL & "-- Returns: " & vbNewLine
            SQL = SQL & "--  0: Successful " & vbNewLine
            SQL = SQL & "--  -1: Error occurred " & vbNewLine
            SQL = SQL & "-- ****************************************************** " & vbNewLine & vbNewLine
            SQL = SQL & "-- Don't show counts " & vbNewLine
            SQL = SQL & "SET NOCOUNT ON " & vbNewLine
            SQL = SQL & "" & vbNewLine
            SQL = SQL & "BEGIN TRANSACTION " & vbNewLine
            SQL = SQL & "" & vbNewLine
            SQL = SQL & "-- #1 Make sure that there is no record on the table " & vbNewLine
            ' The truncate and the insert share the transaction; on error both are rolled back and
            ' -1 is returned.
            SQL = SQL & "TRUNCATE TABLE MLGTree " & vbNewLine
            SQL = SQL & "" & vbNewLine
            SQL = SQL & "IF @@ERROR<>0 " & vbNewLine
            SQL = SQL & "    GoTo ErrorExit " & vbNewLine
            SQL = SQL & "" & vbNewLine
            SQL = SQL & "-- #2 Insert to MLGTree " & vbNewLine
            SQL = SQL & "INSERT INTO MLGTREE " & vbNewLine
            SQL = SQL & "    (Chanum, Class, [Class Text], " & vbNewLine
            SQL = SQL & "    [Group], [Group Text], Subgroup, [Subgroup Text], " & vbNewLine
            SQL = SQL & "    ChCType, ChGType, [Date Entered], [Entered By]) " & vbNewLine
            ' ChCType comes from the class row and ChGType from the group row.
            SQL = SQL & "SELECT MLG001.Chanum, MLG003_1.ChgCode AS Class, " & vbNewLine
            SQL = SQL & "    MLG003_1.Chgtext AS [Class Text], MLG003_2.ChgCode AS [Group], " & vbNewLine
            SQL = SQL & "    MLG003_2.Chgtext AS [Group Text], MLG003_3.ChgCode AS Subgroup, " & vbNewLine
            SQL = SQL & "    MLG003_3.Chgtext AS [Subgroup Text], MLG003_1.Chgtype AS ChCType, " & vbNewLine
            SQL = SQL & "    MLG003_2.Chgtype AS ChGType, GetDate() As Expr1, USER as Expr2 " & vbNewLine
            ' LEFT JOINs keep accounts whose group or levels are missing from MLG003; those
            ' columns are NULL.
            SQL = SQL & "FROM (((MLG001 LEFT JOIN MLG003 ON MLG001.Chagroup = MLG003.ChgCode collate Latin1_General_CI_AS ) " & vbNewLine
            SQL = SQL & "    LEFT JOIN MLG003 AS MLG003_1 ON MLG003.Chgclass = MLG003_1.ChgCode collate Latin1_General_CI_AS ) " & vbNewLine
            SQL = SQL & "    LEFT JOIN MLG003 AS MLG003_2 ON MLG003.Chggroup = MLG003_2.ChgCode collate Latin1_General_CI_AS ) " & vbNewLine
            SQL = SQL & "    LEFT JOIN MLG003 AS MLG003_3 ON MLG003.Chgsubgroup = MLG003_3.ChgCode collate Latin1_General_CI_AS " & vbNewLine
            SQL = SQL & "ORDER BY MLG001.Chanum;" & vbNewLine
            SQL = SQL & "IF @@ERROR <>0 " & vbNewLine
            SQL = SQL & "    GoTo ErrorExit " & vbNewLine
            SQL = SQL & "" & vbNewLine
            SQL = SQL & "COMMIT TRANSACTION " & vbNewLine
            SQL = SQL & "" & vbNewLine
            SQL = SQL & "RETURN 0 " & vbNewLine
            SQL = SQL & "" & vbNewLine
            SQL = SQL & "ErrorExit: " & vbNewLine
            SQL = SQL & "    ROLLBACK TRANSACTION " & vbNewLine
            SQL = SQL & "    RETURN -1"

            BLLDF.ExecuteSQL(1, SQL)
            CreateSP5 = True
        Catch Exception As Exception

        End Try

    End Function

    Private Function CreateSP4() As Boolean
        Dim SQL As String
        Dim ProcExist As Boolean

        Try
            ProcExist = ProcExists("inn_GL_CreateMLG005wT")
            If ProcExist Then
                SQL = "ALTER Procedure dbo.inn_GL_CreateMLG005wT " & vbNewLine
            Else
                SQL = "CREATE Procedure dbo.inn_GL_CreateMLG005wT " & vbNewLine
            End If

            ' The column list is inserted verbatim into both SELECTs, in the format returned by
            ' inn_All_Returnfieldnames. Both tables must have every listed column.
            SQL = SQL & "    @FieldNames_VC varchar(2000) " & vbNewLine

            SQL = SQL & "AS " & vbNewLine
            SQL = SQL & "-- ****************************************************** " & vbNewLine
            SQL = SQL & "-- dbo.inn_GL_CreateMLG005wT " & vbNewLine
            SQL = SQL & "-- 23 Feb 2011, jsmith 6.0, initial keyin " & vbNewLine
            SQL = SQL & "-- Create the view vw_GL_MLG005wT " & vbNewLine
            SQL = SQL & "-- Accepts: " & vbNewLine
            SQL = SQL & "-- Returns: " & vbNewLine
            SQL = SQL & "--   Error code" & vbNewLine
            SQL = SQL & "-- Uses: " & vbNewLine
            SQL = SQL & "-- ****************************************************** " & vbNewLine & vbNewLine
            SQL = SQL & "-- Delete view If it exists " & vbNewLine
            SQL = SQL & "DECLARE @ViewSQL_VC varchar(2000)" & vbNewLine
            ' The existing view is dropped because CREATE VIEW fails on a name already in use.
            SQL = SQL & "IF EXISTS(SELECT name FROM sysobjects " & vbNewLine
            SQL = SQL & "    WHERE name = 'vw_GL_MLG005wT') " & vbNewLine
            SQL = SQL & "    DROP VIEW dbo.vw_GL_MLG005wT " & vbNewLine & vbNewLine
            SQL = SQL & "-- create the view SQL " & vbNewLine
            ' CREATE VIEW must be the only statement in its batch, so it is built as text and run
            ' through EXECUTE, which starts a separate batch.
            SQL = SQL & "SET @ViewSQL_VC = 'CREATE View dbo.vw_GL_MLG005wT AS " & vbNewLine
            SQL = SQL & "    SELECT ' + @FieldNames_VC + ' FROM MLG005T " & vbNewLine
            SQL = SQL & "    Union All " & vbNewLine
            ' UNION ALL keeps duplicates, so identical lines in the two tables both appear.
            SQL = SQL & "    SELECT ' + @FieldNames_VC + ' FROM MLG005'  " & vbNewLine & vbNewLine
            SQL = SQL & "-- create view! " & vbNewLine
            SQL = SQL & "EXECUTE (@ViewSQL_VC) " & vbNewLine & vbNewLine
            SQL = SQL & "-- exit and return success! " & vbNewLine
            SQL = SQL & "IF @@ERROR<>0 " & vbNewLine
            SQL = SQL & " RETURN -1 " & vbNewLine
            SQL = SQL & "ELSE " & vbNewLine
            SQL = SQL & " RETURN 0 " & vbNewLine
            SQL = SQL & "-- exit and return success! "

            BLLDF.ExecuteSQL(1, SQL)
            CreateSP4 = True

        Catch Exception As Exception

        End Try

    End Function

    Private Function CreateSP3() As Boolean
        Dim SQL As String
        Dim ProcExist As Boolean

        Try
            ProcExist = ProcExists("inn_GL_AutoDepreciation")
            If ProcExist Then
                SQL = "ALTER Procedure dbo.inn_GL_AutoDepreciation " & vbNewLine
            Else
                SQL = "CREATE Procedure dbo.inn_GL_AutoDepreciation " & vbNewLine
            End If

            ' The booking date, group, voucher date and text are copied into each new line.
            SQL = SQL & "    @A_BookingDate_DT datetime, " & vbNewLine
            SQL = SQL & "    @A_BookingGroup_VC varchar(3), " & vbNewLine
            SQL = SQL & "    @A_VoucherDate_DT datetime, " & vbNewLine
            SQL = SQL & "    @A_Text_VC varchar(50), " & vbNewLine
            SQL = SQL & "    @A_IncludeTrial_BT bit " & vbNewLine & vbNewLine
            SQL = SQL & "AS " & vbNewLine
            SQL = SQL & "-- ****************************************************** " & vbNewLine
            SQL = SQL & "-- dbo.inn_GL_AutoDepreciation " & vbNewLine
            SQL = SQL & "-- 23 Feb 2011, jsmith 6.0, initial keyin " & vbNewLine
            SQL = SQL & "-- Create Autodepreciation records " & vbNewLine
            SQL = SQL & "-- Accepts: " & vbNewLine
            SQL = SQL & "--  @A_BookingDate_DT - Bkgentrydate " & vbNewLine
            SQL = SQL & "--  @A_BookingGroup_VC - Bkgvouchgr " & vbNewLine
            SQL = SQL & "--  @A_VoucherDate_DT - Bkgvoudate " & vbNewLine
            SQL = SQL & "--  @A_Text_VC - Bkgtext " & vbNewLine
            SQL = SQL & "--  @A_IncludeTrial_BT - true if include MLG005T entries " & vbNewLine
            SQL = SQL & "-- Returns: " & vbNewLine
            SQL = SQL & "--  0: Successful " & vbNewLine
            SQL = SQL & "--  -1: Error occurred " & vbNewLine
            SQL = SQL & "-- Uses: " & vbNewLine
            SQL = SQL & "--  inn_GL_NextTransactionNr " & vbNewLine
            SQL = SQL & "--  inn_GL_NextVoucherNr " & vbNewLine
            SQL = SQL & "-- ****************************************************** " & vbNewLine & vbNewLine
            SQL = SQL & "IF EXISTS(SELECT Table_Name from INFORMATION_SCHEMA.TABLES " & vbNewLine
            SQL = SQL & "    WHERE Table_Name = '#tmpSum') " & vbNewLine
            SQL = SQL & "    DROP TABLE #tmpSum " & vbNewLine & vbNewLine
            SQL = SQL & "-- create temporary table " & vbNewLine
            SQL = SQL & "CREATE TABLE #tmpSum " & vbNewLine
            SQL = SQL & "( " & vbNewLine
            SQL = SQL & "    Account varchar(10), " & vbNewLine
            SQL = SQL & "    Debit float, " & vbNewLine
            SQL = SQL & "    Credit float, " & vbNewLine
            SQL = SQL & "    FC Float " & vbNewLine
            SQL = SQL & ") " & vbNewLine & vbNewLine
            SQL = SQL & "-- Don't show counts " & vbNewLine
            SQL = SQL & "SET NOCOUNT ON " & vbNewLine & vbNewLine
            SQL = SQL & "-- Insert to #tmpSum records from MLG005 " & vbNewLine
            ' Sums per account over all dates; there is no date filter.
            SQL = SQL & "INSERT INTO #tmpSum ( Account, Debit, Credit, FC ) " & vbNewLine
            SQL = SQL & "SELECT Bkgacctnum, " & vbNewLine
            SQL = SQL & "        SUM(BkgamountDebit) AS SumOfBkgAmountDebit, " & vbNewLine
            SQL = SQL & "    SUM(BkgamountCredit) AS SumOfBkgAmountCredit, " & vbNewLine
            SQL = SQL & "    SUM(BkgFCAmount) As SumOfBkgFCAmount " & vbNewLine
            SQL = SQL & "FROM MLG005 INNER JOIN MLG001 ON Bkgacctnum = Chanum collate Latin1_General_CI_AS " & vbNewLine
            ' Only accounts with a non-empty depreciation account are summed.
            SQL = SQL & "WHERE (Chanumdep<>N'') " & vbNewLine
            SQL = SQL & "GROUP BY Bkgacctnum " & vbNewLine & vbNewLine
            ' Trial sums become separate rows, so an account booked in both tables gets two
            ' depreciation bookings, one per row.
            SQL = SQL & "IF @A_IncludeTrial_BT = 1 " & vbNewLine
            SQL = SQL & "    -- include records from MLG005T if @A_IncludeTrial is True " & vbNewLine
            SQL = SQL & "    BEGIN " & vbNewLine
            SQL = SQL & "    INSERT INTO #tmpSum ( Account, Debit, Credit, FC ) " & vbNewLine
            SQL = SQL & "    SELECT BkgAcctNum, " & vbNewLine
            SQL = SQL & "        Sum(BkgAmountDebit) AS SumOfBkgAmountDebit, " & vbNewLine
            SQL = SQL & "        Sum(BkgAmountCredit) AS SumOfBkgAmountCredit , " & vbNewLine
            SQL = SQL & "        Sum(BkgFCAmount) As SumOfBkgFCAmount " & vbNewLine
            SQL = SQL & "    FROM MLG005T INNER JOIN MLG001 ON BkgAcctnum = MLG001.Chanum collate Latin1_General_CI_AS " & vbNewLine
            SQL = SQL & "    WHERE (Chanumdep<>N'') " & vbNewLine
            SQL = SQL & "    GROUP BY BkgAcctNum; " & vbNewLine
            SQL = SQL & "    End " & vbNewLine & vbNewLine
            SQL = SQL & "-- create cursor from #tempSum " & vbNewLine
            SQL = SQL & "DECLARE Records_CUR CURSOR LOCAL " & vbNewLine
            SQL = SQL & "FORWARD_ONLY " & vbNewLine
            SQL = SQL & "FOR " & vbNewLine
            ' The base is the absolute balance: debit 10,000 and credit 2,000 give 8,000.
            SQL = SQL & "SELECT Account, Chanumdep, Chatext, abs(Debit-Credit) as AmtBase, " & vbNewLine
            SQL = SQL & "    Chadeprp " & vbNewLine
            SQL = SQL & "    FROM #tmpSum, MLG001 " & vbNewLine
            SQL = SQL & "    WHERE #tmpSum.Account = MLG001.Chanum collate Latin1_General_CI_AS " & vbNewLine & vbNewLine
            SQL = SQL & "--Declare Variables " & vbNewLine
            SQL = SQL & "DECLARE @Account_VC varchar(10) " & vbNewLine
            SQL = SQL & "DECLARE @AccountOpp_VC varchar(10) " & vbNewLine
            SQL = SQL & "DECLARE @Text_VC varchar(50) " & vbNewLine
            SQL = SQL & "DECLARE @AmountBase_FL float " & vbNewLine
            SQL = SQL & "DECLARE @Amount_FL float " & vbNewLine
            SQL = SQL & "DECLARE @Percent_FL float " & vbNewLine
            SQL = SQL & "DECLARE @Trans_IN int " & vbNewLine
            SQL = SQL & "DECLARE @Voucher_IN int " & vbNewLine & vbNewLine
            ' The transaction covers the bookings and the counter updates made by the numbering
            ' procedures, so ErrorExit undoes both.
            SQL = SQL & "BEGIN TRANSACTION " & vbNewLine
            SQL = SQL & "-- open cursor " & vbNewLine
            SQL = SQL & "OPEN Records_CUR " & vbNewLine & vbNewLine
            SQL = SQL & "FETCH FROM Records_CUR INTO @Account_VC, @AccountOpp_VC, @Text_VC, @AmountBase_FL, @Percent_FL " & vbNewLine
            SQL = SQL & "IF @@ERROR<>0 " & vbNewLine
            SQL = SQL & "    GOTO ErrorExit  -- exit if error " & vbNewLine & vbNewLine
            SQL = SQL & "WHILE @@FETCH_STATUS = 0 " & vbNewLine
            SQL = SQL & "    BEGIN " & vbNewLine
            ' The amount is base times Chadeprp: 8,000 × 0.1 gives 800. A NULL rate gives 0, and
            ' the booking is still written.
            SQL = SQL & "    SET @Amount_FL = ISNULL(@AmountBase_FL,0.0)*ISNULL(@Percent_FL,0.0) " & vbNewLine
            ' Each row draws its own transaction and voucher number; passing 1 saves the voucher
            ' counter.
            SQL = SQL & "    EXECUTE inn_GL_NextTransactionNr @Trans_IN OUTPUT " & vbNewLine
            SQL = SQL & "    EXECUTE inn_GL_NextVoucherNr 1, @Voucher_IN OUTPUT " & vbNewLine & vbNewLine
            SQL = SQL & "    -- first record " & vbNewLine
            ' The first line debits the summed account, with the depreciation account opposite and
            ' sequence 1.
            SQL = SQL & "    INSERT INTO MLG005T(Bkgacctnum, BkgacctnumOpp, BkgamountDebit, BkgamountCredit, " & vbNewLine
            SQL = SQL & "        Bkgvoucher, BkgTranNr, Bkgentrydate, Bkgvouchergr, Bkgvoudate, " & vbNewLine
            SQL = SQL & "        BkgText, [Date Entered], [Entered By], Bkgvouchseq) " & vbNewLine
            SQL = SQL & "        VALUES (@Account_VC, @AccountOpp_VC, @Amount_FL, 0, " & vbNewLine
            SQL = SQL & "        @Voucher_IN, @Trans_IN, @A_BookingDate_DT, @A_BookingGroup_VC, " & vbNewLine
            SQL = SQL & "        @A_VoucherDate_DT, @A_Text_VC, GETDATE(), USER,1) " & vbNewLine & vbNewLine
            SQL = SQL & "    IF @@ERROR<>0 " & vbNewLine
            SQL = SQL & "        GOTO ErrorExit  -- exit if error " & vbNewLine & vbNewLine
            SQL = SQL & "    -- second record " & vbNewLine
            ' The second line books the depreciation account, with the summed account opposite,
            ' and credits the same amount with sequence 2, so each pair balances.
            SQL = SQL & "    INSERT INTO MLG005T(Bkgacctnum, BkgacctnumOpp, BkgamountDebit, BkgamountCredit, " & vbNewLine
            SQL = SQL & "        Bkgvoucher, BkgTranNr, Bkgentrydate, Bkgvouchergr, Bkgvoudate, " & vbNewLine
            SQL = SQL & "        BkgText, [Date Entered], [Entered By], Bkgvouchseq) " & vbNewLine
            SQL = SQL & "        VALUES (@AccountOpp_VC, @Account_VC, 0, @Amount_FL, " & vbNewLine
            SQL = SQL & "        @Voucher_IN, @Trans_IN, @A_BookingDate_DT, @A_BookingGroup_VC, " & vbNewLine
            SQL = SQL & "        @A_VoucherDate_DT, @A_Text_VC, GETDATE(), USER,2) " & vbNewLine & vbNewLine
            SQL = SQL & "    IF @@ERROR<>0 " & vbNewLine
            SQL = SQL & "        GOTO ErrorExit  -- exit if error " & vbNewLine & vbNewLine
            SQL = SQL & "    FETCH NEXT FROM Records_CUR INTO @Account_VC, @AccountOpp_VC, @Text_VC, @AmountBase_FL, @Percent_FL " & vbNewLine
            SQL = SQL & "    End " & vbNewLine & vbNewLine
            SQL = SQL & "-- close cursor " & vbNewLine
            SQL = SQL & "Close Records_CUR " & vbNewLine & vbNewLine
            SQL = SQL & "-- deallocate cursor " & vbNewLine
            SQL = SQL & "DEALLOCATE Records_CUR " & vbNewLine & vbNewLine
            SQL = SQL & "COMMIT TRANSACTION " & vbNewLine
            SQL = SQL & "RETURN 0 " & vbNewLine & vbNewLine
            SQL = SQL & "ErrorExit: " & vbNewLine
            SQL = SQL & "ROLLBACK TRANSACTION " & vbNewLine
            SQL = SQL & "RETURN -1 "

            BLLDF.ExecuteSQL(1, SQL)
            CreateSP3 = True
        Catch Exception As Exception

        End Try

    End Function

    ''' <summary>
    ''' Installs inn_GL_AutoBalance, which corrects imbalances in MLG005T transactions. For each
    ''' unbalanced transaction it totals debit and credit lines. If both sides have lines, their
    ''' counts differ and one side has exactly one line, it adds the whole difference to the largest
    ''' line of the side with more lines and adjusts the related VAT base. Other unbalanced
    ''' transactions are left unchanged. The changes are not wrapped in a transaction, and the
    ''' procedure returns 0.
    ''' </summary>
    Private Function CreateSP2() As Boolean
        Dim SQL As String
        Dim ProcExist As Boolean

        Try
            ProcExist = ProcExists("inn_GL_Autobalance")
            If ProcExist Then
                SQL = "ALTER Procedure dbo.inn_GL_AutoBalance " & vbNewLine
            Else
                SQL = "CREATE Procedure dbo.inn_GL_AutoBalance " & vbNewLine
            End If

            SQL = SQL & "AS " & vbNewLine
            SQL = SQL & "-- ****************************************************** " & vbNewLine
            SQL = SQL & "-- dbo.inn_GL_AutoBalance " & vbNewLine
            SQL = SQL & "-- 23 Feb 2011, jsmith 6.0, initial keyin " & vbNewLine
            SQL = SQL & "-- Autobalance " & vbNewLine
            SQL = SQL & "-- Accepts: " & vbNewLine
            SQL = SQL & "-- Returns: " & vbNewLine
            SQL = SQL & "--  0: Successful " & vbNewLine
            SQL = SQL & "--  -1: Error occurred " & vbNewLine
            SQL = SQL & "-- Uses: " & vbNewLine
            SQL = SQL & "-- ****************************************************** " & vbNewLine
            SQL = SQL & "DECLARE @TranNr_IN int " & vbNewLine
            SQL = SQL & "DECLARE @Diff_FL float " & vbNewLine
            SQL = SQL & "DECLARE @BkgVoucher_VC nvarchar(10) " & vbNewLine
            SQL = SQL & "DECLARE @BkgAmountDebit_FL float " & vbNewLine
            SQL = SQL & "DECLARE @BkgAmountCredit_FL float " & vbNewLine
            SQL = SQL & "DECLARE @DebitSum_FL float " & vbNewLine
            SQL = SQL & "DECLARE @CreditSum_FL float " & vbNewLine
            SQL = SQL & "DECLARE @DebitBiggest_FL float " & vbNewLine
            SQL = SQL & "DECLARE @CreditBiggest_FL float " & vbNewLine
            SQL = SQL & "DECLARE @DebitBiggestSeq_IN int " & vbNewLine
            SQL = SQL & "DECLARE @CreditBiggestSeq_IN int " & vbNewLine
            SQL = SQL & "DECLARE @Diff1_FL float " & vbNewLine
            SQL = SQL & "DECLARE @DebitCount_IN int " & vbNewLine
            SQL = SQL & "DECLARE @CreditCount_IN int " & vbNewLine
            SQL = SQL & "DECLARE @BkgVouSeq_IN int " & vbNewLine
            SQL = SQL & "DECLARE @Side_IN int " & vbNewLine
            SQL = SQL & "DECLARE @BkgVouSeqVat_IN int " & vbNewLine
            SQL = SQL & "DECLARE @BkgVATBase_FL float " & vbNewLine
            SQL = SQL & "DECLARE @DebitBiggestVATBase_FL float " & vbNewLine
            SQL = SQL & "DECLARE @CreditBiggestVATBase_FL float " & vbNewLine
            SQL = SQL & "DECLARE @DebitVatSeq_IN int " & vbNewLine
            SQL = SQL & "DECLARE @CreditVatSeq_IN int " & vbNewLine
            SQL = SQL & "DECLARE @BiggestAmount_FL float " & vbNewLine
            SQL = SQL & "DECLARE @BiggestSeq_IN int " & vbNewLine
            SQL = SQL & "DECLARE @BiggestVatBase_FL float " & vbNewLine
            SQL = SQL & "DECLARE @BiggestVatSeq int " & vbNewLine
            SQL = SQL & "SET NOCOUNT ON " & vbNewLine
            ' With ANSI_WARNINGS OFF, the aggregates below over NULL amounts do not send the 'Null
            ' value is eliminated' warning to the caller.
            SQL = SQL & "SET ANSI_WARNINGS OFF " & vbNewLine & vbNewLine
            ' Lists each transaction whose line amounts do not net to zero. Diff treats NULL
            ' amounts as 0. The HAVING test subtracts directly, so a line with one NULL amount
            ' drops out of that sum.
            SQL = SQL & "DECLARE Unbal1_CUR CURSOR " & vbNewLine
            SQL = SQL & "FOR " & vbNewLine
            SQL = SQL & "SELECT DISTINCT MLG005T.BkgTranNr, " & vbNewLine
            SQL = SQL & "    Sum((COALESCE([BkgAmountDebit], 0) - COALESCE([BkgAmountCredit], 0))) As Diff" & vbNewLine
            SQL = SQL & "From MLG005T" & vbNewLine
            SQL = SQL & "GROUP BY MLG005T.BkgTranNr " & vbNewLine
            SQL = SQL & "Having (((Sum(([BkgAmountDebit] - [BkgAmountCredit]))) <> 0)) " & vbNewLine
            SQL = SQL & "ORDER BY MLG005T.BkgTranNr; " & vbNewLine & vbNewLine
            SQL = SQL & "OPEN Unbal1_CUR " & vbNewLine
            SQL = SQL & "FETCH NEXT FROM Unbal1_CUR " & vbNewLine
            SQL = SQL & "    INTO @TranNr_IN, @Diff_FL " & vbNewLine
            SQL = SQL & "WHILE @@FETCH_STATUS=0 " & vbNewLine
            SQL = SQL & "    BEGIN " & vbNewLine
            ' Differences up to 0.000009 are treated as balanced and skipped.
            SQL = SQL & "    IF ABS(@Diff_FL)>0.000009 " & vbNewLine
            SQL = SQL & "        BEGIN"
            SQL = SQL & vbNewLine
            ' PRINT sends the transaction number and its difference as an informational message.
            SQL = SQL & "        PRINT CONVERT(nvarchar(10), @TranNr_IN) + ' ' + CONVERT(nvarchar(15), @Diff_FL) " & vbNewLine & vbNewLine
            ' The inner cursor is declared for each unbalanced transaction and deallocated before
            ' the next one, so its name can be reused on the following pass.
            SQL = SQL & "    DECLARE Unbal2_CUR CURSOR " & vbNewLine
            SQL = SQL & "        FOR " & vbNewLine
            SQL = SQL & "        SELECT Bkgvoucher, Bkgvouchseq, COALESCE(BkgamountDebit,0), " & vbNewLine
            SQL = SQL & "            COALESCE(BkgamountCredit,0), Bkgvouseqvat, BkgVATBase " & vbNewLine
            SQL = SQL & "        From MLG005T " & vbNewLine
            SQL = SQL & "        WHERE BkgTranNr=@TranNr_IN " & vbNewLine
            SQL = SQL & "        ORDER BY Bkgvouchseq; " & vbNewLine & vbNewLine
            ' All accumulators are reset per transaction, so totals from the previous transaction
            ' do not carry over.
            SQL = SQL & "SET @BkgVoucher_VC='' " & vbNewLine
            SQL = SQL & "        SET @BkgAmountDebit_FL=0 " & vbNewLine
            SQL = SQL & "        SET @BkgAmountCredit_FL=0 " & vbNewLine
            SQL = SQL & "        SET @DebitSum_FL=0 " & vbNewLine
            SQL = SQL & "        SET @CreditSum_FL=0 " & vbNewLine
            SQL = SQL & "        SET @DebitBiggest_FL=0 " & vbNewLine
            SQL = SQL & "        SET @CreditBiggest_FL=0 " & vbNewLine
            SQL = SQL & "        SET @Diff1_FL=0 " & vbNewLine
            SQL = SQL & "        SET @DebitCount_IN=0 " & vbNewLine
            SQL = SQL & "        SET @CreditCount_IN=0 " & vbNewLine
            SQL = SQL & "        SET @Side_IN=0 " & vbNewLine
            SQL = SQL & "        SET @BkgVouSeq_IN=0 " & vbNewLine
            SQL = SQL & "        SET @BkgVouSeqVat_IN=0 " & vbNewLine
            SQL = SQL & "        SET @DebitBiggest_FL=0 " & vbNewLine
            SQL = SQL & "        SET @CreditBiggest_FL=0 " & vbNewLine
            SQL = SQL & "        SET @DebitBiggestSeq_IN=0 " & vbNewLine
            SQL = SQL & "        SET @CreditBiggestSeq_IN=0 " & vbNewLine
            SQL = SQL & "        SET @DebitBiggestVATBase_FL=0 " & vbNewLine
            SQL = SQL & "        SET @CreditBiggestVATBase_FL=0 " & vbNewLine
            SQL = SQL & "        SET @DebitVatSeq_IN=0 " & vbNewLine
            SQL = SQL & "        SET @CreditVatSeq_IN=0 " & vbNewLine
            SQL = SQL & "        OPEN Unbal2_CUR " & vbNewLine
            SQL = SQL & "        FETCH NEXT FROM Unbal2_CUR " & vbNewLine
            SQL = SQL & "            INTO @BkgVoucher_VC, @BkgVouSeq_IN, " & vbNewLine
            SQL = SQL & "                @BkgAmountDebit_FL, @BkgAmountCredit_FL, " & vbNewLine
            SQL = SQL & "                @BkgVouSeqVat_IN, @BkgVATBase_FL " & vbNewLine
            SQL = SQL & "        WHILE @@FETCH_STATUS=0 " & vbNewLine
            SQL = SQL & "            BEGIN " & vbNewLine
            ' A line with a non-zero debit counts as a debit line. Any other line, including one
            ' with both amounts zero, counts as a credit line.
            SQL = SQL & "            IF @BkgAmountDebit_FL<>0 " & vbNewLine
            SQL = SQL & "                BEGIN " & vbNewLine
            SQL = SQL & "                SET @DebitSum_FL = @DebitSum_FL+@BkgAmountDebit_FL " & vbNewLine
            SQL = SQL & "                SET @DebitCount_IN=@DebitCount_IN+1 " & vbNewLine
            ' The test is strictly greater, so among equal amounts the first line in sequence
            ' order is kept as the largest.
            SQL = SQL & "                IF @BkgAmountDebit_FL>@DebitBiggest_FL"
            SQL = SQL & vbNewLine
            SQL = SQL & "                    BEGIN " & vbNewLine
            SQL = SQL & "                    SET @DebitBiggest_FL = @BkgAmountDebit_FL " & vbNewLine
            SQL = SQL & "                    SET @DebitBiggestSeq_IN = @BkgVouSeq_IN " & vbNewLine
            SQL = SQL & "                    SET @DebitBiggestVatBase_FL = @BkgVATBase_FL " & vbNewLine
            SQL = SQL & "                    SET @DebitVatSeq_IN = @BkgVouSeqVat_IN " & vbNewLine
            SQL = SQL & "                    End " & vbNewLine
            SQL = SQL & "                End " & vbNewLine
            SQL = SQL & "            Else " & vbNewLine
            SQL = SQL & "                BEGIN " & vbNewLine
            SQL = SQL & "                SET @CreditSum_FL = @CreditSum_FL+@BkgAmountCredit_FL " & vbNewLine
            SQL = SQL & "                SET @CreditCount_IN=@CreditCount_IN+1 " & vbNewLine
            SQL = SQL & "                IF @BkgAmountCredit_FL>@CreditBiggest_FL " & vbNewLine
            SQL = SQL & "                    BEGIN " & vbNewLine
            SQL = SQL & "                    SET @CreditBiggest_FL = @BkgAmountCredit_FL " & vbNewLine
            SQL = SQL & "                    SET @CreditBiggestSeq_IN = @BkgVouSeq_IN " & vbNewLine
            SQL = SQL & "                    SET @CreditBiggestVatBase_FL = @BkgVatBase_FL " & vbNewLine
            SQL = SQL & "                    SET @CreditVatSeq_IN = @BkgVouSeqVat_IN " & vbNewLine
            SQL = SQL & "                    End " & vbNewLine
            SQL = SQL & "                End " & vbNewLine
            SQL = SQL & "" & vbNewLine
            SQL = SQL & "            FETCH NEXT FROM Unbal2_CUR " & vbNewLine
            SQL = SQL & "                INTO @Bkgvoucher_VC, @Bkgvouseq_IN, " & vbNewLine
            SQL = SQL & "                    @BkgamountDebit_FL, @Bkgamountcredit_FL, " & vbNewLine
            SQL = SQL & "                    @BkgVouSeqVat_IN, @BkgVATBase_FL " & vbNewLine & vbNewLine
            SQL = SQL & "     End " & vbNewLine & vbNewLine
            SQL = SQL & "        Close Unbal2_CUR " & vbNewLine & vbNewLine
            SQL = SQL & "        DEALLOCATE Unbal2_CUR " & vbNewLine & vbNewLine
            ' Skip rules: one side has no lines, both sides have equal counts, or neither side has
            ' exactly one line.
            SQL = SQL & "        IF @DebitCount_IN=0 or @CreditCount_IN=0 " & vbNewLine
            SQL = SQL & "            GOTO NextUnbal1 " & vbNewLine & vbNewLine
            SQL = SQL & "        IF @DebitCount_IN=@CreditCount_IN " & vbNewLine
            SQL = SQL & "            GOTO NextUnbal1 " & vbNewLine & vbNewLine
            SQL = SQL & "        IF @DebitCount_IN<>1 AND @CreditCount_IN<>1 " & vbNewLine
            SQL = SQL & "            GOTO NextUnbal1 " & vbNewLine & vbNewLine
            ' More debit lines means the debit side is adjusted (side 2); otherwise the credit
            ' side is adjusted (side 1).
            SQL = SQL & "        IF @DebitCount_IN>@CreditCount_IN " & vbNewLine
            SQL = SQL & "            BEGIN " & vbNewLine
            SQL = SQL & "            SET @Side_IN=2 " & vbNewLine
            SQL = SQL & "            SET @BiggestAmount_FL=@DebitBiggest_FL " & vbNewLine
            SQL = SQL & "            SET @BiggestSeq_IN=@DebitBiggestSeq_IN " & vbNewLine
            SQL = SQL & "            SET @BiggestVatBase_FL=@DebitBiggestVatBase_FL " & vbNewLine
            SQL = SQL & "            SET @BiggestVatSeq=@DebitVatSeq_IN " & vbNewLine
            SQL = SQL & "            End " & vbNewLine
            SQL = SQL & "        Else " & vbNewLine
            SQL = SQL & "            BEGIN " & vbNewLine
            SQL = SQL & "            SET @Side_IN=1 " & vbNewLine
            SQL = SQL & "            SET @BiggestAmount_FL=@CreditBiggest_FL " & vbNewLine
            SQL = SQL & "            SET @BiggestSeq_IN=@CreditBiggestSeq_IN " & vbNewLine
            SQL = SQL & "            SET @BiggestVatBase_FL=@CreditBiggestVatBase_FL " & vbNewLine
            SQL = SQL & "            SET @BiggestVatSeq=@CreditVatSeq_IN " & vbNewLine
            SQL = SQL & "            End " & vbNewLine & vbNewLine
            ' The difference is made positive for the side that must grow: debits minus credits
            ' for side 1, credits minus debits for side 2. Example: one debit of 100.00 against
            ' credits of 33.33, 33.33 and 33.33 gives side 1 and a difference of 0.01, so the
            ' first 33.33 becomes 33.34.
            SQL = SQL & "        SET @Diff1_FL= @DebitSum_FL-@CreditSum_FL " & vbNewLine & vbNewLine
            SQL = SQL & "        IF @Side_IN=2 " & vbNewLine
            SQL = SQL & "            SET @Diff1_FL=@Diff1_FL*-1 " & vbNewLine & vbNewLine
            SQL = SQL & "        IF @Diff1_FL<>0 " & vbNewLine
            SQL = SQL & "            BEGIN " & vbNewLine
            ' The new amount replaces the stored amount of the largest line; the other lines are
            ' unchanged.
            SQL = SQL & "            SET @BiggestAmount_FL=@BiggestAmount_FL+@Diff1_FL " & vbNewLine
            SQL = SQL & "            IF @Side_IN=1 " & vbNewLine
            SQL = SQL & "                Update MLG005T " & vbNewLine
            SQL = SQL & "                    SET BkgAmountCredit=@BiggestAmount_FL " & vbNewLine
            ' @Bkgvoucher_VC holds the voucher of the last line the inner cursor fetched.
            SQL = SQL & "                    WHERE Bkgtrannr = @TranNr_IN AND Bkgvoucher=@Bkgvoucher_VC " & vbNewLine
            SQL = SQL & "                    AND Bkgvouchseq = @BiggestSeq_IN " & vbNewLine
            SQL = SQL & "            Else " & vbNewLine
            SQL = SQL & "                Update MLG005T " & vbNewLine
            SQL = SQL & "                    SET BkgAmountDebit=@BiggestAmount_FL " & vbNewLine
            SQL = SQL & "                    WHERE Bkgtrannr = @TranNr_IN AND Bkgvoucher=@Bkgvoucher_VC " & vbNewLine
            SQL = SQL & "                    AND Bkgvouchseq = @BiggestSeq_IN " & vbNewLine & vbNewLine
            ' When the adjusted line has a VAT sequence, the line with that sequence gets its VAT
            ' base set to the new amount plus the adjusted line's stored BkgVATBase.
            SQL = SQL & "            IF @BiggestVatseq<>0 " & vbNewLine
            SQL = SQL & "                BEGIN " & vbNewLine
            SQL = SQL & "                Update MLG005T " & vbNewLine
            SQL = SQL & "                    SET BkgVatbase=@BiggestAmount_FL+@BiggestVatBase_FL " & vbNewLine
            SQL = SQL & "                    WHERE Bkgtrannr = @TranNr_IN AND Bkgvoucher=@Bkgvoucher_VC " & vbNewLine
            SQL = SQL & "                    AND Bkgvouchseq = @BiggestVatSeq " & vbNewLine
            SQL = SQL & "                End"
            SQL = SQL & vbNewLine
            ' Otherwise, lines whose Bkgvouseqvat points to the adjusted line get the new amount
            ' plus their own credit (side 1) or debit (side 2) as their VAT base.
            SQL = SQL & "            Else " & vbNewLine
            SQL = SQL & "                BEGIN " & vbNewLine
            SQL = SQL & "                IF @Side_IN=1 " & vbNewLine
            SQL = SQL & "                    Update MLG005T " & vbNewLine
            SQL = SQL & "                        SET BkgVatBase=@BiggestAmount_FL+BkgAmountCredit " & vbNewLine
            SQL = SQL & "                        WHERE Bkgtrannr = @TranNr_IN AND Bkgvoucher=@Bkgvoucher_VC " & vbNewLine
            SQL = SQL & "                        AND Bkgvouseqvat = @BiggestSeq_IN " & vbNewLine
            SQL = SQL & "                Else " & vbNewLine
            SQL = SQL & "                    Update MLG005T " & vbNewLine
            SQL = SQL & "                        SET BkgVatBase=@BiggestAmount_FL+BkgAmountDebit " & vbNewLine
            SQL = SQL & "                        WHERE Bkgtrannr = @TranNr_IN AND Bkgvoucher=@Bkgvoucher_VC " & vbNewLine
            SQL = SQL & "                        AND Bkgvouseqvat = @BiggestSeq_IN " & vbNewLine
            SQL = SQL & "                End " & vbNewLine & vbNewLine
            SQL = SQL & "            End " & vbNewLine & vbNewLine
            SQL = SQL & "        End " & vbNewLine
            ' Jump target for the skip rules: fetches the next unbalanced transaction.
            SQL = SQL & "    NextUnbal1: " & vbNewLine
            SQL = SQL & "    FETCH NEXT FROM Unbal1_CUR " & vbNewLine
            SQL = SQL & "        INTO @TranNr_IN, @Diff_FL " & vbNewLine
            SQL = SQL & "    End " & vbNewLine & vbNewLine
            SQL = SQL & "Close Unbal1_CUR " & vbNewLine
            SQL = SQL & "DEALLOCATE Unbal1_CUR " & vbNewLine & vbNewLine
            SQL = SQL & "-- return success " & vbNewLine
            SQL = SQL & "RETURN 0"

            BLLDF.ExecuteSQL(1, SQL)
            CreateSP2 = True
        Catch Exception As Exception

        End Try

    End Function

    Private Function CreateSP1() As Boolean
        Dim SQL As String
        Dim ProcExist As Boolean
        Try
            ProcExist = ProcExists("inn_All_IsItOKayToEnter")
            If ProcExist Then
                SQL = "ALTER Procedure dbo.inn_All_IsItOKayToEnter " & vbNewLine
            Else
                SQL = "CREATE Procedure dbo.inn_All_IsItOKayToEnter " & vbNewLine
            End If
            ' @A_RecordNr_VC holds either a record number (0 or more) or a mode: -1 lock the
            ' table, -2 add a record with a lock, -3 add a record. It must convert to int.
            SQL = SQL & "    @A_IDNr_VC varchar(25), " & vbNewLine
            SQL = SQL & "    @A_RecordNr_VC varchar(25), " & vbNewLine
            SQL = SQL & "    @A_Output_IN int OUTPUT " & vbNewLine
            SQL = SQL & "AS " & vbNewLine
            SQL = SQL & "-- ****************************************************** " & vbNewLine
            SQL = SQL & "-- dbo.inn_All_IsItOKayToEnter " & vbNewLine
            SQL = SQL & "-- 23 Feb 2011, jsmith 6.0, initial keyin " & vbNewLine
            SQL = SQL & "-- Called by all mivelor modules " & vbNewLine
            SQL = SQL & "--  Reads from/Writes to [Open Forms] table " & vbNewLine
            SQL = SQL & "--  Checks IF form/table/proc can be locked by the user " & vbNewLine
            SQL = SQL & "-- Accepts: " & vbNewLine
            SQL = SQL & "--  @A_IDNr_VC - ID Nr " & vbNewLine
            SQL = SQL & "--  @A_RecordNr_VC - Record " & vbNewLine
            SQL = SQL & "--  @A_Output_IN - Ouput value " & vbNewLine
            SQL = SQL & "-- Returns: " & vbNewLine
            SQL = SQL & "--  0: Successful " & vbNewLine
            SQL = SQL & "--  >0: Can't enter, see value definitions below " & vbNewLine
            SQL = SQL & "-- ****************************************************** " & vbNewLine
            SQL = SQL & "-- Don't show counts " & vbNewLine
            SQL = SQL & "SET NOCOUNT ON " & vbNewLine & vbNewLine
            SQL = SQL & "-- Declare variables " & vbNewLine
            SQL = SQL & "DECLARE @ID_VC varchar(25) " & vbNewLine
            SQL = SQL & "DECLARE @Record_VC varchar(25) " & vbNewLine
            SQL = SQL & "DECLARE @Return_IN int " & vbNewLine
            SQL = SQL & "DECLARE @RecordNr_IN int " & vbNewLine
            SQL = SQL & "-- SET Default Return Value " & vbNewLine
            ' 0 stays the result unless a matching entry conflicts.
            SQL = SQL & "SET @Return_IN = 0 " & vbNewLine & vbNewLine
            SQL = SQL & "-- Hold [Open Forms] until the entry is written " & vbNewLine
            ' With XACT_ABORT ON, any run-time error, such as a non-numeric record number, rolls
            ' back the whole transaction and ends the call.
            SQL = SQL & "SET XACT_ABORT ON " & vbNewLine
            SQL = SQL & "BEGIN TRAN " & vbNewLine
            ' The count itself is discarded. The statement takes an exclusive table lock that is
            ' held until COMMIT, so concurrent callers wait and cannot both pass the check and
            ' register the same entry.
            SQL = SQL & "SELECT @RecordNr_IN=COUNT(*) FROM [Open Forms] WITH (TABLOCKX, HOLDLOCK) " & vbNewLine & vbNewLine
            SQL = SQL & "-- Declare Cursor from [Open Forms] " & vbNewLine
            ' The cursor covers every entry sorted by ID and record, which lets the loop stop
            ' after the requested ID.
            SQL = SQL & "DECLARE Records_CUR CURSOR LOCAL " & vbNewLine
            SQL = SQL & "SCROLL KEYSET OPTIMISTIC " & vbNewLine
            SQL = SQL & "FOR " & vbNewLine
            SQL = SQL & "    SELECT [ID Nr], [Record Nr] " & vbNewLine
            SQL = SQL & "    From [Open Forms] " & vbNewLine
            SQL = SQL & "    ORDER BY [ID Nr], [Record Nr] " & vbNewLine & vbNewLine
            SQL = SQL & "-- Open Cursor " & vbNewLine
            SQL = SQL & "OPEN Records_CUR " & vbNewLine & vbNewLine
            SQL = SQL & "-- Fetch first " & vbNewLine
            SQL = SQL & "FETCH FIRST FROM Records_CUR INTO @ID_VC, @Record_VC " & vbNewLine
            SQL = SQL & "WHILE @@FETCH_STATUS = 0 " & vbNewLine
            SQL = SQL & "    -- Process " & vbNewLine
            SQL = SQL & "    BEGIN " & vbNewLine
            ' Only entries with the same ID matter. Each matching entry can set @Return_IN; a CASE
            ' that finds no conflict keeps the previous value, so a later conflict overwrites an
            ' earlier one.
            SQL = SQL & "    IF @ID_VC=@A_IDNr_VC " & vbNewLine
            SQL = SQL & "        -- IF ID_VC read is equal to argument " & vbNewLine
            SQL = SQL & "        BEGIN " & vbNewLine
            SQL = SQL & "        SET @RecordNr_IN=CONVERT(int, @A_RecordNr_VC) " & vbNewLine
            ' A record request conflicts with a table lock (1) or with the same record (2).
            ' Example: for a request of '15', an existing entry '-1' gives 1, '15' gives 2, and
            ' '16' leaves 0.
            SQL = SQL & "        IF @RecordNr_IN>=0  -- Lock record " & vbNewLine
            SQL = SQL & "            BEGIN " & vbNewLine
            SQL = SQL & "            SELECT @Return_IN = " & vbNewLine
            SQL = SQL & "                CASE @Record_VC " & vbNewLine
            SQL = SQL & "                    WHEN '-1' THEN 1    -- table locked " & vbNewLine
            SQL = SQL & "                    WHEN @A_RecordNr_VC THEN 2  -- same record already locked " & vbNewLine
            SQL = SQL & "                    ELSE @Return_IN " & vbNewLine
            SQL = SQL & "                END " & vbNewLine
            SQL = SQL & "            END " & vbNewLine
            ' A table-lock request is refused when any entry for this ID exists.
            SQL = SQL & "        IF @RecordNr_IN=-1  -- Lock table " & vbNewLine
            SQL = SQL & "            SET @Return_IN=1    -- could not lock table " & vbNewLine
            ' An add with a lock conflicts with a table lock and with any add in progress, locked
            ' or not.
            SQL = SQL & "        IF @RecordNr_IN=-2  -- Add record with Lock " & vbNewLine
            SQL = SQL & "            SELECT @Return_IN= " & vbNewLine
            SQL = SQL & "                CASE @Record_VC " & vbNewLine
            SQL = SQL & "                    WHEN '-1' THEN 1    -- table locked " & vbNewLine
            SQL = SQL & "                    WHEN '-2' THEN 2    -- another user is adding a record with lock " & vbNewLine
            SQL = SQL & "                    WHEN '-3' THEN 2    -- another user is adding a record " & vbNewLine
            SQL = SQL & "                    ELSE @Return_IN " & vbNewLine
            SQL = SQL & "                END " & vbNewLine
            ' A plain add conflicts with a table lock and with a locked add, but not with other
            ' plain adds.
            SQL = SQL & "        IF @RecordNr_IN=-3  -- Add record " & vbNewLine
            SQL = SQL & "            SELECT @Return_IN = " & vbNewLine
            SQL = SQL & "                CASE @Record_VC " & vbNewLine
            SQL = SQL & "                    WHEN '-1' THEN 1    -- table locked " & vbNewLine
            SQL = SQL & "                    WHEN '-2' THEN 2    -- another user is adding a record with lock " & vbNewLine
            SQL = SQL & "                    ELSE @Return_IN " & vbNewLine
            SQL = SQL & "                END " & vbNewLine
            SQL = SQL & "        END " & vbNewLine
            ' Entries are ordered by ID, so once a larger ID appears no further matches can
            ' follow.
            SQL = SQL & "    IF @ID_VC>@A_IDNr_VC " & vbNewLine
            SQL = SQL & "        BREAK " & vbNewLine
            SQL = SQL & "    -- read next " & vbNewLine
            SQL = SQL & "    FETCH NEXT FROM Records_CUR into @ID_VC, @Record_VC " & vbNewLine
            SQL = SQL & "    END " & vbNewLine
            SQL = SQL & "Close Records_CUR " & vbNewLine
            SQL = SQL & "DEALLOCATE Records_CUR " & vbNewLine & vbNewLine
            ' The result travels in the output parameter; the procedure body has no RETURN
            ' statement.
            SQL = SQL & "SET @A_Output_IN = @Return_IN " & vbNewLine & vbNewLine
            ' Only an allowed request is registered, and the insert happens under the same lock as
            ' the check.
            SQL = SQL & "IF @Return_IN=0 " & vbNewLine
            SQL = SQL & "    BEGIN " & vbNewLine
            SQL = SQL & "    INSERT INTO [Open Forms] ([ID Nr], [Record Nr]) " & vbNewLine
            SQL = SQL & "    VALUES  (@A_IDNr_VC, @A_RecordNr_VC) " & vbNewLine
            SQL = SQL & "    END " & vbNewLine
            SQL = SQL & "COMMIT TRAN " & vbNewLine

            ' As in the other CreateSPn methods, True is set once ExecuteSQL returns without an
            ' exception.
            BLLDF.ExecuteSQL(1, SQL)

            CreateSP1 = True

        Catch Exception As Exception

        End Try

    End Function

    ''' <summary>
    ''' Asks the helper whether a stored procedure with the given name exists. Any exception,
    ''' including one from an unset helper, leaves the result False, which makes the callers
    ''' generate CREATE.
    ''' </summary>
    Public Function ProcExists(ByVal sWhatProc As String) As Boolean
        Try

            ' The first argument 1 is passed here as in the ExecuteSQL calls.
            If BLLDF.StoredProExists(1, sWhatProc) Then
                ProcExists = True
                Exit Function
            End If
            ' Reached when the helper reports the procedure missing.
            ProcExists = False

        Catch Exception As Exception
        End Try
    End Function

End Class
