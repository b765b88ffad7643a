Option Strict Off
Option Explicit On

''' <summary>
''' Installs twenty SQL Server stored procedures for the general ledger. Each one is built as a
''' complete T-SQL string and sent to the database through BLLDF.ExecuteSQL.
''' CreateStoredProceduresGL runs the twenty private builders in a fixed order and stops at the
''' first one that reports False. Every builder first calls ProcExists to see whether a procedure of
''' that name is already in sys.objects, and starts its text with ALTER if so and CREATE if not, so
''' running the module again replaces procedure bodies instead of failing on duplicates. At run time
''' the installed procedures call one another by name (counters, MLG010 updates, field-name lists)
''' and share the ledger tables MLG005, MLG005T, MLG001, MLG003 and MLG010. Every builder swallows
''' its exceptions and reports only True or False.
''' </summary>
Module modGLCreateStoredProcedure

    ''' <summary>
    ''' Returns True only when all twenty builders return True. The result stays at the Boolean
    ''' default False when a builder fails, which takes the Exit Function below, or when an
    ''' exception escapes the loop, which the empty Catch absorbs. Procedures installed before the
    ''' failing step are already in the database and are not undone, and the caller cannot tell
    ''' which step failed.
    ''' </summary>
    Public Function CreateStoredProceduresGL() As Boolean
        ' Loop counter 0 to 19. Each value selects exactly one builder in the Select Case below.
        Dim i As Short

        Try
            ' Overwritten by every builder call, so after each pass it holds only that step's
            ' result.
            Dim lngRetVal As Boolean = True
            ' Index i runs builder number i+1; for example, i=7 runs CreateSP8. This mapping fixes
            ' the installation order. To reorder, add or remove a procedure, both the Case list
            ' and the loop bound of 19 must change together.
            For i = 0 To 19
                Select Case i
                    Case 0
                        lngRetVal = CreateSP1()
                    Case 1
                        lngRetVal = CreateSP2()
                    Case 2
                        lngRetVal = CreateSP3()
                    Case 3
                        lngRetVal = CreateSP4()
                    Case 4
                        lngRetVal = CreateSP5()
                    Case 5
                        lngRetVal = CreateSP6()
                    Case 6
                        lngRetVal = CreateSP7()
                    Case 7
                        lngRetVal = CreateSP8()
                    Case 8
                        lngRetVal = CreateSP9()
                    Case 9
                        lngRetVal = CreateSP10()
                    Case 10
                        lngRetVal = CreateSP11()
                    Case 11
                        lngRetVal = CreateSP12()
                    Case 12
                        lngRetVal = CreateSP13()
                    Case 13
                        lngRetVal = CreateSP14()
                    Case 14
                        lngRetVal = CreateSP15()
                    Case 15
                        lngRetVal = CreateSP16()
                    Case 16
                        lngRetVal = CreateSP17()
                    Case 17
                        lngRetVal = CreateSP18()
                    Case 18
                        lngRetVal = CreateSP19()
                    Case 19
                        lngRetVal = CreateSP20()
                End Select

                ' Stops at the first failure. If CreateSP3 returns False, for example, CreateSP4
                ' through CreateSP20 are never attempted and the function returns False.
                If lngRetVal = False Then
                    Exit Function
                End If
            Next i 'for stored procedures

            ' Reached only after all twenty steps returned True.
            CreateStoredProceduresGL = True

        Catch excep As Exception

        End Try

    End Function

    Private Function CreateSP20() As Boolean

        Try
            ' ProcExists returns False both when the procedure is missing and when its own query
            ' fails. In the second case this builder sends CREATE, and the server rejects it if
            ' the procedure already exists. The builder then reports False, which stops
            ' CreateStoredProceduresGL. The same applies to every builder below.
            Dim bAlreadyExists As Boolean = ProcExists("inn_All_ReturnCurrencyUnit")
            Dim sSQL As String
            If bAlreadyExists = True Then
                sSQL = "ALTER Procedure dbo.inn_All_ReturnCurrencyUnit " & vbNewLine
            Else
                sSQL = "CREATE Procedure dbo.inn_All_ReturnCurrencyUnit " & vbNewLine
            End If

            ' @A_Inntact_VC is placed directly into the cursor text as a database name, and
            ' '..Currencies' then selects that database's Currencies table under the default
            ' schema. @A_Unit_FL is the only value handed back besides the return status.
            sSQL = sSQL & "    @A_Inntact_VC varchar(999), " & vbNewLine & _
                "    @A_Currency_VC varchar(3), " & vbNewLine & _
                "    @A_Unit_FL float OUTPUT " & vbNewLine & _
                "AS " & vbNewLine

            ' This header block is part of the procedure text, so it is stored with the procedure
            ' and shows up in its definition on the server.
            sSQL = sSQL & "-- ****************************************************** " & vbNewLine & _
                "-- dbo.inn_All_ReturnCurrencyUnit" & vbNewLine & _
                "-- 11 Nov 2004, jdoe, initial keyin " & vbNewLine & _
                "-- Retrieves Currency " & vbNewLine & _
                "-- Accepts: " & vbNewLine & _
                "--  @A_Inntact_VC: inntact main catalog " & vbNewLine & _
                "--  @A_Currency_VC: Currency Code to look for " & vbNewLine & _
                "--  @A_Unit_FL: Output Unit " & vbNewLine & _
                "-- Returns: " & vbNewLine & _
                "--  0: Successful " & vbNewLine & _
                "--  -1: Error occurred " & vbNewLine & _
                "-- ****************************************************** " & vbNewLine

            ' The output is set to 1 before any lookup, so a caller receives 1 when the currency
            ' is not found, and also when the procedure returns -1 because the cursor could not be
            ' created.
            sSQL = sSQL & "-- Don't show counts " & vbNewLine & _
                "SET NOCOUNT ON " & vbNewLine & vbNewLine & _
                "-- Set default return " & vbNewLine & _
                "SET @A_Unit_FL = 1 " & vbNewLine & vbNewLine & _
                "DECLARE @Cursor_VC varchar(1000) " & vbNewLine & vbNewLine & _
                "-- Dynamically create Cursor statement " & vbNewLine

            ' The table lives in a database chosen at run time, so the cursor declaration is built
            ' as a string and run with EXECUTE. The cursor is declared GLOBAL so it is still
            ' visible to the OPEN and FETCH statements after the dynamic batch ends; a LOCAL
            ' cursor would vanish with that batch. The scan stops at the first row whose Currency
            ' equals the requested code. For example, a matching row with Unit 100 sets the output
            ' to 100.
            sSQL = sSQL & vbNewLine & "SET @Cursor_VC = ' " & vbNewLine & _
                "DECLARE cur_Currencies CURSOR GLOBAL " & vbNewLine & _
                "FOR " & vbNewLine & _
                "SELECT Currency, Unit FROM ' + @A_Inntact_VC + '..Currencies' " & vbNewLine & vbNewLine & _
                "-- Create Cursor " & vbNewLine & _
                "EXECUTE (@Cursor_VC) " & vbNewLine & vbNewLine & _
                "-- Exit if cursor can't be created " & vbNewLine & _
                "If @@ERROR<>0 " & vbNewLine & _
                "     RETURN -1 " & vbNewLine & vbNewLine & _
                "DECLARE @Curr_VC varchar(3) " & vbNewLine & _
                "DEClARE @CurrUnit_FL float " & vbNewLine & vbNewLine & _
                "OPEN cur_Currencies " & vbNewLine & vbNewLine & _
                "FETCH FROM cur_Currencies " & vbNewLine & _
                "     INTO @Curr_VC, @CurrUnit_FL " & vbNewLine & vbNewLine & _
                "WHILE @@FETCH_STATUS=0 " & vbNewLine & _
                "     BEGIN " & vbNewLine & _
                "     IF @Curr_VC=@A_Currency_VC  " & vbNewLine & _
                "         BEGIN " & vbNewLine & _
                "         SET @A_Unit_FL = @CurrUnit_FL " & vbNewLine & _
                "         BREAK " & vbNewLine & _
                "         END " & vbNewLine

            ' The global cursor is closed and deallocated after the loop. While it exists, another
            ' DECLARE of the same global name in the same connection fails. The final check turns
            ' a stored unit of 0 or below into 1, so a matching row with Unit 0 still yields 1 and
            ' the value stays usable as a divisor.
            sSQL = sSQL & "     FETCH NEXT FROM cur_Currencies " & vbNewLine & _
                "         INTO @Curr_VC, @CurrUnit_FL " & vbNewLine & _
                "     END " & vbNewLine & vbNewLine & _
                "CLOSE cur_Currencies " & vbNewLine & _
                "DEALLOCATE cur_Currencies " & vbNewLine & vbNewLine & _
                "-- don't allow to return unit <=0 " & vbNewLine & _
                "IF @A_Unit_FL<=0  " & vbNewLine & _
                "     SET @A_Unit_FL=1 " & vbNewLine

            ' The only failure status is the -1 from the cursor-creation check. Reaching this
            ' point always returns 0. The trailing "save procedure" line is just a comment inside
            ' the text.
            sSQL = sSQL & vbNewLine & "-- return success " & vbNewLine & _
                "RETURN 0 " & vbNewLine & vbNewLine & _
                "-- save procedure " & vbNewLine

            ' Sends the whole ALTER or CREATE text as a single batch. Any rejection by the server
            ' surfaces as an exception, which the Catch below absorbs, leaving the result False.
            BLLDF.ExecuteSQL(1, sSQL)

            CreateSP20 = True

        Catch excep As Exception

        End Try

    End Function

    ''' <summary>
    ''' Installs inn_GL_FCTranslation, which books foreign-currency revaluation differences. For
    ''' each account carrying the given FC code and a settlement account, it compares the ledger
    ''' balance with the FC amount converted at the supplied rate. A nonzero difference is posted as
    ''' a balanced pair of MLG005T lines and logged in TempFCTrans.
    ''' </summary>
    Private Function CreateSP19() As Boolean

        Try
            Dim bAlreadyExists As Boolean = ProcExists("inn_GL_FCTranslation")
            Dim sSQL As String
            If bAlreadyExists = True Then
                sSQL = "ALTER Procedure dbo.inn_GL_FCTranslation " & vbNewLine
            Else
                sSQL = "CREATE Procedure dbo.inn_GL_FCTranslation " & vbNewLine
            End If

            ' @A_ExchangeRate_FL and @A_CurrUnit_FL together set the conversion as rate divided by
            ' unit. Booking date, group, voucher date and text are copied onto every MLG005T line
            ' the procedure writes. @A_IncludeTrial_BT decides whether MLG005T balances are
            ' revalued as well.
            sSQL = sSQL & "    @A_BookingDate_DT datetime, " & vbNewLine & _
                "    @A_BookingGroup_VC varchar(3), " & vbNewLine & _
                "    @A_VoucherDate_DT datetime, " & vbNewLine & _
                "    @A_Text_VC varchar(50), " & vbNewLine & _
                "    @A_FCCode_VC varchar(3), " & vbNewLine & _
                "    @A_ExchangeRate_FL float, " & vbNewLine & _
                "    @A_IncludeTrial_BT bit, " & vbNewLine & _
                "    @A_Inntact_VC varchar(999), " & vbNewLine & _
                "    @A_CurrUnit_FL float " & vbNewLine & vbNewLine & _
                "AS " & vbNewLine

            sSQL = sSQL & "-- ****************************************************** " & vbNewLine & _
                "-- dbo.inn_GL_FCTranslation " & vbNewLine & _
                "-- 07 nov 2008, rroe, initial keyin " & vbNewLine & _
                "-- Create FC Translation records " & vbNewLine & _
                "-- Accepts: " & vbNewLine & _
                "--  @A_BookingDate_DT - Bkgentrydate " & vbNewLine & _
                "--  @A_BookingGroup_VC - Bkgvouchgr " & vbNewLine & _
                "--  @A_VoucherDate_DT - Bkgvoudate " & vbNewLine & _
                "--  @A_Text_VC - Bkgtext " & vbNewLine & _
                "--  @A_FCCode_VC - input param from cbo in the form " & vbNewLine & _
                "--  @A_ExchangeRate_FL - input param from txt in the form " & vbNewLine & _
                "--  @A_IncludeTrial_BT - true if include MLG005T entries " & vbNewLine & _
                "-- Returns: " & vbNewLine & _
                "--  0: Successful " & vbNewLine & _
                "--  -1: Error occurred " & vbNewLine & _
                "-- Uses: " & vbNewLine & _
                "--  inn_GL_NextTransactionNr " & vbNewLine & _
                "--  inn_GL_NextVoucherNr " & vbNewLine & _
                "--  inn_All_ReturnCurrencyUnit " & vbNewLine & _
                "-- ****************************************************** " & vbNewLine & vbNewLine

            sSQL = sSQL & "--IF EXISTS(SELECT Table_Name from INFORMATION_SCHEMA.TABLES " & vbNewLine & _
                "--    WHERE Table_Name = '#tmpSum') " & vbNewLine & _
                "--DROP TABLE #tmpSum " & vbNewLine & vbNewLine

            ' #tmpSum collects per-account debit, credit and FC sums. A # table created inside a
            ' procedure belongs to that execution and is dropped when the procedure ends, so
            ' separate calls do not collide on it.
            sSQL = sSQL & "-- create temporary table " & vbNewLine & _
                "CREATE TABLE #tmpSum " & vbNewLine & _
                "( " & vbNewLine & _
                "    Account varchar(10), " & vbNewLine & _
                "    Debit float, " & vbNewLine & _
                "    Credit float, " & vbNewLine & _
                "    FC Float " & vbNewLine & _
                ") " & vbNewLine & vbNewLine

            ' TempFCTrans is a permanent dbo table that is dropped and recreated at the start of
            ' every run. After a run it holds only that run's postings, and all sessions share
            ' this one table. The drop and create happen before BEGIN TRANSACTION, so a later
            ' rollback removes inserted rows but not the table itself.
            sSQL = sSQL & "--IF EXISTS(SELECT Table_Name from INFORMATION_SCHEMA.TABLES " & vbNewLine & _
                "--    WHERE Table_Name = 'dbo.TempFCTrans') " & vbNewLine & _
                "--    DROP TABLE dbo.TempFCTrans " & vbNewLine & vbNewLine & _
                "If exists (select * from dbo.sysobjects where id = object_id(N'[dbo].[TempFCTrans]') and OBJECTPROPERTY(id, N'IsUserTable') = 1) " & vbNewLine & _
                " drop table [dbo].[TempFCTrans] " & vbNewLine & vbNewLine

            ' One row per posted difference. It records both account numbers, the FC figures, the
            ' computed and effective amounts, the signed difference, and the transaction and
            ' voucher numbers used for the MLG005T pair.
            sSQL = sSQL & "-- create TempFCTrans table " & vbNewLine & _
                "CREATE TABLE dbo.TempFCTrans " & vbNewLine & _
                "( " & vbNewLine & _
                "    AcctNum varchar(10), " & vbNewLine & _
                "    AcctNumOpp varchar(10), " & vbNewLine & _
                "    AcctText varchar(50), " & vbNewLine & _
                "    FCCode varchar(3), " & vbNewLine & _
                "    Amount float, " & vbNewLine & _
                "    FCAmount float, " & vbNewLine & _
                "    ExchRate float, " & vbNewLine & _
                "    CalcAmount Float, " & vbNewLine & _
                "    EffAmount float, " & vbNewLine & _
                "    DiffAmount float, " & vbNewLine & _
                "    Trans int, " & vbNewLine & _
                "    Voucher int, " & vbNewLine & _
                "    FCAcctNum varchar(10), " & vbNewLine & _
                "    DiffAcctNum varchar(10) " & vbNewLine & _
                ") " & vbNewLine & vbNewLine

            ' Sums posted MLG005 entries per account. Only accounts whose MLG001 FC code equals
            ' @A_FCCode_VC and whose settlement account is not empty are included, up to the
            ' booking date. A non-empty booking group also restricts MLG001.Chagroup to that
            ' group. The COLLATE clause makes both join columns compare under
            ' Latin1_General_CI_AS, which avoids a collation conflict when the two columns are
            ' defined differently.
            sSQL = sSQL & "-- Don't show counts " & vbNewLine & _
                "SET NOCOUNT ON " & vbNewLine & vbNewLine & _
                "-- Insert to #tmpSum records from MLG005 " & vbNewLine & _
                "IF @A_BookingGroup_VC <>N''" & vbNewLine & _
                "    BEGIN " & vbNewLine & _
                "    INSERT INTO #tmpSum ( Account, Debit, Credit, FC ) " & vbNewLine & _
                "    SELECT Bkgacctnum, " & vbNewLine & _
                "        SUM(BkgamountDebit) AS SumOfBkgAmountDebit, " & vbNewLine & _
                "        SUM(BkgamountCredit) AS SumOfBkgAmountCredit, " & vbNewLine & _
                "        SUM(BkgFCAmount) As SumOfBkgFCAmount " & vbNewLine & _
                "    FROM MLG005 INNER JOIN MLG001 ON Bkgacctnum = Chanum collate Latin1_General_CI_AS " & vbNewLine & _
                "    WHERE (ChaFCCode= @A_FCCode_VC AND ChaSettAcct<>N'' AND Chagroup= @A_BookingGroup_VC " & vbNewLine & _
                "        AND (Bkgentrydate<=CONVERT(DATETIME,'' + @A_BookingDate_DT + '',101))) " & vbNewLine & _
                "    GROUP BY Bkgacctnum " & vbNewLine & _
                "    END " & vbNewLine

            ' Same aggregate without the group restriction. This branch runs when
            ' @A_BookingGroup_VC is empty.
            sSQL = sSQL & "ELSE " & vbNewLine & _
                "    BEGIN " & vbNewLine & _
                "    INSERT INTO #tmpSum ( Account, Debit, Credit, FC ) " & vbNewLine & _
                "    SELECT Bkgacctnum, " & vbNewLine & _
                "        SUM(BkgamountDebit) AS SumOfBkgAmountDebit, " & vbNewLine & _
                "        SUM(BkgamountCredit) AS SumOfBkgAmountCredit, " & vbNewLine & _
                "        SUM(BkgFCAmount) As SumOfBkgFCAmount " & vbNewLine & _
                "    FROM MLG005 INNER JOIN MLG001 ON Bkgacctnum = Chanum collate Latin1_General_CI_AS " & vbNewLine & _
                "    WHERE (ChaFCCode= @A_FCCode_VC AND ChaSettAcct<>N'' " & vbNewLine & _
                "        AND (Bkgentrydate<=CONVERT(DATETIME,'' + @A_BookingDate_DT + '',101))) " & vbNewLine & _
                "    GROUP BY Bkgacctnum " & vbNewLine & _
                "    END " & vbNewLine & vbNewLine

            ' Trial MLG005T sums are inserted as separate rows, and #tmpSum is not grouped again.
            ' An account with both posted and trial entries therefore reaches the cursor twice,
            ' and each row is revalued against only its own table's sums. For example, MLG005 FC
            ' 1000 and MLG005T FC 200 give two cursor rows with two separate postings.
            sSQL = sSQL & "IF @A_IncludeTrial_BT = 1 " & vbNewLine & _
                "    -- include records from MLG005T if @A_IncludeTrial is True " & vbNewLine & _
                "    BEGIN " & vbNewLine & _
                "    IF @A_BookingGroup_VC <>N''" & vbNewLine & _
                "        BEGIN " & vbNewLine & _
                "        INSERT INTO #tmpSum ( Account, Debit, Credit, FC ) " & vbNewLine & _
                "        SELECT BkgAcctNum, " & vbNewLine & _
                "            Sum(BkgAmountDebit) AS SumOfBkgAmountDebit, " & vbNewLine & _
                "            Sum(BkgAmountCredit) AS SumOfBkgAmountCredit , " & vbNewLine & _
                "            Sum(BkgFCAmount) As SumOfBkgFCAmount " & vbNewLine & _
                "        FROM MLG005T INNER JOIN MLG001 ON BkgAcctnum = MLG001.Chanum collate Latin1_General_CI_AS " & vbNewLine & _
                "        WHERE (ChaFCCode=@A_FCCode_VC AND ChaSettAcct<>N'' AND Chagroup= @A_BookingGroup_VC " & vbNewLine & _
                "        AND (Bkgentrydate<=CONVERT(DATETIME,'' + @A_BookingDate_DT + '',101))) " & vbNewLine & _
                "        GROUP BY BkgAcctNum; " & vbNewLine & _
                "        END " & vbNewLine

            ' Trial rows without the group restriction. The outer END closes the
            ' @A_IncludeTrial_BT block.
            sSQL = sSQL & "    ELSE " & vbNewLine & _
                "        BEGIN " & vbNewLine & _
                "        INSERT INTO #tmpSum ( Account, Debit, Credit, FC ) " & vbNewLine & _
                "        SELECT BkgAcctNum, " & vbNewLine & _
                "            Sum(BkgAmountDebit) AS SumOfBkgAmountDebit, " & vbNewLine & _
                "            Sum(BkgAmountCredit) AS SumOfBkgAmountCredit , " & vbNewLine & _
                "            Sum(BkgFCAmount) As SumOfBkgFCAmount " & vbNewLine & _
                "        FROM MLG005T INNER JOIN MLG001 ON BkgAcctnum = MLG001.Chanum collate Latin1_General_CI_AS " & vbNewLine & _
                "        WHERE (ChaFCCode=@A_FCCode_VC AND ChaSettAcct<>N'' " & vbNewLine & _
                "        AND (Bkgentrydate<=CONVERT(DATETIME,'' + @A_BookingDate_DT + '',101))) " & vbNewLine & _
                "        GROUP BY BkgAcctNum; " & vbNewLine & _
                "        END " & vbNewLine & _
                "    END " & vbNewLine & vbNewLine

            ' Joins #tmpSum back to MLG001 to get the settlement account (used as the opposite
            ' account), the account text and the account type. LOCAL FORWARD_ONLY keeps the cursor
            ' private to this execution and reads it once from front to back.
            sSQL = sSQL & "-- create cursor from #tempSum " & vbNewLine & _
                "DECLARE Records_CUR CURSOR LOCAL " & vbNewLine & _
                "FORWARD_ONLY " & vbNewLine & _
                "FOR " & vbNewLine & _
                "SELECT Account, ChaSettAcct, Chatext, Debit, Credit, FC, ChaType " & vbNewLine & _
                "    FROM #tmpSum, MLG001 " & vbNewLine & _
                "    WHERE #tmpSum.Account = MLG001.Chanum collate Latin1_General_CI_AS " & vbNewLine & vbNewLine

            ' The transaction starts before the cursor opens, so every posting of the run is
            ' committed or rolled back together. inn_GL_NextTransactionNr opens its own nested
            ' transaction, but its COMMIT only decrements @@TRANCOUNT, so a rollback here also
            ' undoes counter advances. The inn_All_ReturnCurrencyUnit call and its check are SQL
            ' comments in this text, so the unit always comes from @A_CurrUnit_FL.
            sSQL = sSQL & "--Declare Variables " & vbNewLine & _
                "DECLARE @Account_VC varchar(10) " & vbNewLine & _
                "DECLARE @AccountOpp_VC varchar(10) " & vbNewLine & _
                "DECLARE @Text_VC varchar(50) " & vbNewLine & _
                "DECLARE @Debit_FL float " & vbNewLine & _
                "DECLARE @Credit_FL float " & vbNewLine & _
                "DECLARE @FC_FL float " & vbNewLine & _
                "DECLARE @ChaType_VC varchar(1) " & vbNewLine & _
                "DECLARE @Unit_FL float " & vbNewLine & _
                "DECLARE @CalcAmount_FL float " & vbNewLine & _
                "DECLARE @EffAmount_FL float " & vbNewLine & _
                "DECLARE @DiffFC_FL float " & vbNewLine & _
                "DECLARE @Amount_FL float " & vbNewLine & _
                "DECLARE @Trans_IN int " & vbNewLine & _
                "DECLARE @Voucher_IN int " & vbNewLine & _
                "DECLARE @ATemp_VC varchar(10) " & vbNewLine & _
                "DECLARE @Return int " & vbNewLine & vbNewLine & _
                "BEGIN TRANSACTION " & vbNewLine & _
                "-- Get Currency Unit " & vbNewLine & _
                "--EXECUTE @Return = inn_All_ReturnCurrencyUnit @A_Inntact_VC, @A_FCCode_VC, @Unit_FL OUTPUT" & _
                " -- 21 nov 2008, rroe, comment for now bcos there is an error: Server user 'sa' is not a valid user in database 'INNTACT'. " & vbNewLine & _
                "-- check returned Currency Unit " & vbNewLine & _
                "--IF @Unit_FL<=0 -- 21 nov 2008, rroe, comment for now bcos there is an error: Server user 'sa' is not a valid user in database 'INNTACT'. " & vbNewLine & _
                "    SET @Unit_FL = @A_CurrUnit_FL " & vbNewLine & _
                "-- open cursor " & vbNewLine

            ' CalcAmount is FC times rate divided by unit, with a NULL FC or rate counting as 0.
            ' For example, FC 1000 at rate 1.35 with unit 1 gives 1350, and rate 135 with unit 100
            ' gives the same 1350.
            sSQL = sSQL & "OPEN Records_CUR " & vbNewLine & vbNewLine & _
                "FETCH FROM Records_CUR INTO @Account_VC, @AccountOpp_VC, @Text_VC, @Debit_FL, @Credit_FL, @FC_FL, @ChaType_VC " & vbNewLine & _
                "IF @@ERROR<>0 " & vbNewLine & _
                "    GOTO ErrorExit  -- exit if error " & vbNewLine & vbNewLine & _
                "WHILE @@FETCH_STATUS = 0 " & vbNewLine & _
                "    BEGIN " & vbNewLine & _
                "    SET @CalcAmount_FL = ISNULL(@FC_FL,0.0)*ISNULL(@A_ExchangeRate_FL,0.0)/@Unit_FL " & vbNewLine

            ' Types '1' and '3' are measured as debit minus credit. With Debit 1600, Credit 300
            ' and CalcAmount 1350, Eff is 1300, Diff is +50 and Amount is 50. Amount is always the
            ' absolute value of the unrounded difference.
            sSQL = sSQL & "    IF @ChaType_VC='1' OR @ChaType_VC='3' " & vbNewLine & _
                "        BEGIN " & vbNewLine & _
                "        SET @EffAmount_FL = ISNULL(@Debit_FL,0.0)-ISNULL(@Credit_FL,0.0) " & vbNewLine & _
                "        SET @DiffFC_FL = ISNULL(@CalcAmount_FL,0.0)-ISNULL(@EffAmount_FL,0.0) " & vbNewLine & _
                "        IF @DiffFC_FL<0 " & vbNewLine & _
                "            SET @Amount_FL = ISNULL(@DiffFC_FL,0.0)*-1 " & vbNewLine & _
                "        ELSE " & vbNewLine & _
                "            SET @Amount_FL = ISNULL(@DiffFC_FL,0.0) " & vbNewLine & _
                "        END " & vbNewLine

            ' The other types are measured as credit minus debit. With Credit 1400, Debit 0 and
            ' CalcAmount 1350, Diff is -50 and Amount is 50. A transaction number and a voucher
            ' number (save flag 1) are drawn for every cursor row before the zero test below, so
            ' rows that end up posting nothing still advance both counters.
            sSQL = sSQL & "    ELSE " & vbNewLine & _
                "        BEGIN " & vbNewLine & _
                "        SET @EffAmount_FL = ISNULL(@Credit_FL,0.0)-ISNULL(@Debit_FL,0.0) " & vbNewLine & _
                "        SET @DiffFC_FL = ISNULL(@CalcAmount_FL,0.0)-ISNULL(@EffAmount_FL,0.0) " & vbNewLine & _
                "        IF @DiffFC_FL<0 " & vbNewLine & _
                "            SET @Amount_FL = ISNULL(@DiffFC_FL,0.0)*-1 " & vbNewLine & _
                "        ELSE " & vbNewLine & _
                "            SET @Amount_FL = ISNULL(@DiffFC_FL,0.0) " & vbNewLine & _
                "        END " & vbNewLine & vbNewLine & _
                "    EXECUTE inn_GL_NextTransactionNr @Trans_IN OUTPUT " & vbNewLine & _
                "    EXECUTE inn_GL_NextVoucherNr 1, @Voucher_IN OUTPUT " & vbNewLine & vbNewLine

            ' Diff is rounded to two decimals before the test, so a raw difference of 0.004
            ' becomes 0 and nothing is written for that row. A positive Diff on type 1/3 or a
            ' negative Diff on type 2/4 keeps the account first; any other nonzero case logs the
            ' settlement account first and then swaps the two locals. For example, type 1 with
            ' Diff -50 swaps, so the debit line goes to the settlement account. FCAcctNum and
            ' DiffAcctNum always hold the unswapped pair, because the swap comes after the insert.
            sSQL = sSQL & "    --26 nov 2008, rroe, add routine to insert in TempFCTrans table " & vbNewLine & _
                "    Set @DiffFC_FL = Round (@DiffFC_FL, 2) " & vbNewLine & _
                "    IF @DiffFC_FL<>0 " & vbNewLine & _
                "        BEGIN " & vbNewLine & _
                "         IF @DiffFC_FL>0 And (@ChaType_VC='1' OR @ChaType_VC='3') " & vbNewLine & _
                "             Or @DiffFC_FL<0 and (@ChaType_VC='2' OR @ChaType_VC='4') " & vbNewLine & _
                "             BEGIN " & vbNewLine & _
                "             INSERT INTO TempFCTrans(AcctNum, AcctNumOpp, AcctText, Amount, FCCode, FCAmount, ExchRate, " & vbNewLine & _
                "                 CalcAmount, EffAmount, DiffAmount, Trans, Voucher, FCAcctNum, DiffAcctNum) " & vbNewLine & _
                "                 VALUES (@Account_VC, @AccountOpp_VC, @Text_VC, @Amount_FL, @A_FCCode_VC, @FC_FL, @A_ExchangeRate_FL, " & vbNewLine & _
                "                 @CalcAmount_FL, @EffAmount_FL, @DiffFC_FL, @Trans_IN, @Voucher_IN, @Account_VC, @AccountOpp_VC) " & vbNewLine & _
                "             END " & vbNewLine & _
                "         ELSE " & vbNewLine & _
                "             BEGIN " & vbNewLine & _
                "             INSERT INTO TempFCTrans(AcctNum, AcctNumOpp, AcctText, Amount, FCCode, FCAmount, ExchRate, " & vbNewLine & _
                "                 CalcAmount, EffAmount, DiffAmount, Trans, Voucher, FCAcctNum, DiffAcctNum) " & vbNewLine & _
                "                 VALUES (@AccountOpp_VC, @Account_VC, @Text_VC, @Amount_FL, @A_FCCode_VC, @FC_FL, @A_ExchangeRate_FL, " & vbNewLine & _
                "                 @CalcAmount_FL, @EffAmount_FL, @DiffFC_FL, @Trans_IN, @Voucher_IN, @Account_VC, @AccountOpp_VC) " & vbNewLine & vbNewLine & _
                "             Set @ATemp_VC = @Account_VC " & vbNewLine & _
                "             Set @Account_VC = @AccountOpp_VC " & vbNewLine & _
                "             Set @AccountOpp_VC = @ATemp_VC " & vbNewLine & _
                "             END " & vbNewLine & vbNewLine

            ' The first line debits Amount to the current @Account_VC, after any swap, with the
            ' other account as opposite and sequence 1. Both lines of the pair share one
            ' transaction and one voucher number.
            sSQL = sSQL & "         -- first record " & vbNewLine & _
                "         INSERT INTO MLG005T(Bkgacctnum, BkgacctnumOpp, BkgamountDebit, BkgamountCredit, " & vbNewLine & _
                "             Bkgvoucher, BkgTranNr, Bkgentrydate, Bkgvouchergr, Bkgvoudate, " & vbNewLine & _
                "             BkgText, [Date Entered], [Entered By], Bkgvouchseq) " & vbNewLine & _
                "             VALUES (@Account_VC, @AccountOpp_VC, @Amount_FL, 0, " & vbNewLine & _
                "             @Voucher_IN, @Trans_IN, @A_BookingDate_DT, @A_BookingGroup_VC, " & vbNewLine & _
                "             @A_VoucherDate_DT, @A_Text_VC, GETDATE(), USER,1) " & vbNewLine & vbNewLine

            ' The second insert lists its columns in swapped order, so the same VALUES tuple
            ' writes the opposite account into Bkgacctnum and the amount into BkgamountCredit,
            ' with sequence 2. A 50 debit on one account is therefore matched by a 50 credit on
            ' the other.
            sSQL = sSQL & "         IF @@ERROR<>0 " & vbNewLine & _
                "             GOTO ErrorExit  -- exit if error " & vbNewLine & vbNewLine & _
                "         -- second record " & vbNewLine & _
                "         INSERT INTO MLG005T(BkgacctnumOpp, Bkgacctnum, BkgamountCredit, BkgamountDebit, " & vbNewLine & _
                "             Bkgvoucher, BkgTranNr, Bkgentrydate, Bkgvouchergr, Bkgvoudate, " & vbNewLine & _
                "             BkgText, [Date Entered], [Entered By], Bkgvouchseq) " & vbNewLine & _
                "             VALUES (@Account_VC, @AccountOpp_VC, @Amount_FL, 0, " & vbNewLine & _
                "             @Voucher_IN, @Trans_IN, @A_BookingDate_DT, @A_BookingGroup_VC, " & vbNewLine & _
                "             @A_VoucherDate_DT, @A_Text_VC, GETDATE(), USER,2) " & vbNewLine & vbNewLine & _
                "        END " & vbNewLine

            ' This error check also runs for rows skipped by the zero test. Any failure jumps to
            ' ErrorExit, which rolls back every posting, TempFCTrans row and counter advance of
            ' the run.
            sSQL = sSQL & "    IF @@ERROR<>0 " & vbNewLine & _
                "        GOTO ErrorExit  -- exit if error " & vbNewLine & vbNewLine & _
                "    FETCH NEXT FROM Records_CUR INTO @Account_VC, @AccountOpp_VC, @Text_VC, @Debit_FL, @Credit_FL, @FC_FL, @ChaType_VC " & vbNewLine & _
                "    END " & vbNewLine & vbNewLine

            ' Success commits and returns 0. ErrorExit is reached only by GOTO and returns -1
            ' after ROLLBACK. On that path the cursor is not closed explicitly; as a LOCAL cursor
            ' it is released when the procedure ends.
            sSQL = sSQL & "-- close cursor " & vbNewLine & _
                "Close Records_CUR " & vbNewLine & vbNewLine & _
                "-- deallocate cursor " & vbNewLine & _
                "DEALLOCATE Records_CUR " & vbNewLine & vbNewLine & _
                "COMMIT TRANSACTION " & vbNewLine & _
                "RETURN 0 " & vbNewLine & vbNewLine & _
                "ErrorExit: " & vbNewLine & _
                "ROLLBACK TRANSACTION " & vbNewLine & _
                "RETURN -1 "

            BLLDF.ExecuteSQL(1, sSQL)

            CreateSP19 = True

        Catch excep As Exception

        End Try

    End Function

    ''' <summary>
    ''' Installs inn_GL_TransferTrial. The procedure moves MLG005T entries within a date range, and
    ''' optionally a voucher-group range, into MLG005, and then adds the moved amounts to the MLG010
    ''' period balances through inn_GL_UpdateMLG010.
    ''' </summary>
    Private Function CreateSP18() As Boolean

        Try
            Dim bAlreadyExists As Boolean = ProcExists("inn_GL_TransferTrial")
            Dim sSQL As String
            If bAlreadyExists = True Then
                sSQL = "ALTER Procedure dbo.inn_GL_TransferTrial " & vbNewLine & vbNewLine
            Else
                sSQL = "CREATE Procedure dbo.inn_GL_TransferTrial " & vbNewLine & vbNewLine
            End If

            ' @A_AcctStart_DT sets both the lower date bound and the month numbering used for
            ' MLG010. @A_AcctYear_VC is the year key passed to every MLG010 update.
            sSQL = sSQL & "    @A_GroupFrom_VC varchar(3), " & vbNewLine & _
                "    @A_GroupTo_VC varchar(3), " & vbNewLine & _
                "    @A_AcctStart_DT datetime, " & vbNewLine & _
                "    @A_DateUntil_DT datetime, " & vbNewLine & _
                "    @A_AcctYear_VC varchar(4) " & vbNewLine & vbNewLine & _
                "AS " & vbNewLine & _
                "-- ****************************************************** " & vbNewLine & _
                "-- dbo.inn_GL_TransferTrial " & vbNewLine & _
                "-- 27 Oct 2004, jdoe, initial keyin " & vbNewLine & _
                "-- 22 July 2005, jdoe, CONVERT(DATETIME,,101)" & vbNewLine & _
                "-- Transfer MLG005T entries to MLG005 " & vbNewLine & _
                "-- Accepts: " & vbNewLine & _
                "--  @A_GroupFrom_VC - Group From " & vbNewLine & _
                "--  @A_GroupTo_VC - Group To " & vbNewLine

            sSQL = sSQL & "--  @A_AcctStart_DT - Accounting Date Start " & vbNewLine & _
                "--  @A_DateUntil_DT - Bkgentrydate Until " & vbNewLine & _
                "--  @A_AcctYear_VC: Accounting Year " & vbNewLine & _
                "-- Returns: " & vbNewLine & _
                "--0: Successful " & vbNewLine & _
                "--  -1: Error occurred " & vbNewLine & _
                "-- Calls: " & vbNewLine & _
                "--  inn_GL_UpdateMLG010 " & vbNewLine & _
                "--  inn_All_ReturnFieldnames " & vbNewLine & _
                "-- ****************************************************** " & vbNewLine & vbNewLine

            ' Removes any dbo.tmpTransfer table that already exists before the run, because the
            ' SELECT INTO below fails when the target table is already there.
            sSQL = sSQL & "--Don't show counts" & vbNewLine & _
                "SET NOCOUNT ON" & vbNewLine & vbNewLine & _
                "-- Erase temporary table" & vbNewLine & _
                "if exists (select * from dbo.sysobjects" & vbNewLine & _
                "    where id = object_id(N'tmpTransfer')" & vbNewLine & _
                "    AND OBJECTPROPERTY(id, N'IsUserTable') = 1)" & vbNewLine & _
                "    DROP TABLE dbo.tmpTransfer" & vbNewLine & vbNewLine & _
                "IF @@ERROR<>0" & vbNewLine & _
                "    -- return error" & vbNewLine & _
                "    RETURN -1" & vbNewLine & vbNewLine

            ' Both dates are turned into mm/dd/yyyy text (style 101) and parsed back with the same
            ' style, which drops any time part. The range runs from midnight of the start date to
            ' midnight of the end date. An entry stamped later in the day on the end date
            ' therefore falls outside it.
            sSQL = sSQL & "--Declare Variables" & vbNewLine & _
                "DECLARE @SQL_VC varchar(3000)" & vbNewLine & _
                "DECLARE @SQL1_VC varchar(3000)" & vbNewLine & _
                "DECLARE @SQL2_VC varchar(3000)" & vbNewLine & _
                "DECLARE @Fieldnames_VC varchar(2000)" & vbNewLine & vbNewLine & _
                "-- Create SQL1 for date" & vbNewLine & _
                "SET @SQL1_VC = '(Bkgentrydate BETWEEN CONVERT(DATETIME,''' + CONVERT(varchar,@A_AcctStart_DT,101) + ''',101) AND CONVERT(DATETIME,'''" & vbNewLine & _
                "     + CONVERT(varchar,@A_DateUntil_DT,101) + ''',101))'" & vbNewLine & vbNewLine

            ' Single quotes in the group codes are doubled by REPLACE so they stay inside the
            ' generated literal. With both codes given the clause is ">= from AND <= to"; with one
            ' code, only that bound is used. With neither code, @SQL2_VC is never assigned and
            ' stays NULL.
            sSQL = sSQL & "IF LEN(@A_GroupFrom_VC)>0" & vbNewLine & _
                "    -- if Group from is found" & vbNewLine & _
                "    BEGIN" & vbNewLine & _
                "    SET @SQL2_VC = '(Bkgvouchergr>=N''' + REPLACE(@A_GroupFrom_VC, '''', '''''') + ''')'" & vbNewLine & _
                "    IF LEN(@A_GroupTo_VC)>0" & vbNewLine & _
                "        -- if Group to is found then append" & vbNewLine & _
                "        SET @SQL2_VC = @SQL2_VC + ' AND (Bkgvouchergr<=N''' + REPLACE(@A_GroupTo_VC, '''', '''''') + ''')'" & vbNewLine & _
                "    End" & vbNewLine & _
                "Else" & vbNewLine & _
                "    IF LEN(@A_GroupTo_VC)>0" & vbNewLine & _
                "        -- if Group To is found in place in SQL" & vbNewLine & _
                "        SET @SQL2_VC = '(Bkgvouchergr<=N''' + REPLACE(@A_GroupTo_VC, '''', '''''') + ''')'" & vbNewLine & vbNewLine

            ' LEN of a NULL @SQL2_VC is NULL, so the test fails and no group clause is added. With
            ' groups 'A' to 'C' the final text reads WHERE ((date BETWEEN ...) AND
            ' (Bkgvouchergr>=N'A') AND (Bkgvouchergr<=N'C')). The copy into tmpTransfer is the
            ' first step inside the transaction.
            sSQL = sSQL & "IF LEN(@SQL2_VC)>0" & vbNewLine & _
                "    -- if Group to/from are/is found then append to @SQL1_VC" & vbNewLine & _
                "    SET @SQL1_VC = @SQL1_VC + ' AND ' + @SQL2_VC" & vbNewLine & vbNewLine & _
                "-- append WHERE" & vbNewLine & _
                "SET @SQL1_VC = 'WHERE (' + @SQL1_VC + ')'" & vbNewLine & vbNewLine & _
                "-- BEGIN TRANSACTION" & vbNewLine & _
                "BEGIN TRANSACTION" & vbNewLine & vbNewLine & _
                "-- #1 transfer from MLG005T to #tmpMLG005T" & vbNewLine & _
                "SET @SQL_VC = 'SELECT * into dbo.tmpTransfer FROM MLG005T ' + @SQL1_VC" & vbNewLine & vbNewLine & _
                "EXECUTE (@SQL_VC)" & vbNewLine

            ' The MLG005 column list is fetched once and used both as the INSERT column list and
            ' as the SELECT list below. Columns therefore match by name, and every MLG005 column
            ' must also exist in tmpTransfer, which carries MLG005T's columns. The delete reuses
            ' the same WHERE text as the copy.
            sSQL = sSQL & "IF @@ERROR<>0" & vbNewLine & _
                "    -- IF an error occurs then rollback" & vbNewLine & _
                "    GoTo ErrorExit" & vbNewLine & vbNewLine & _
                "--#2a get field names from MLG005" & vbNewLine & _
                "EXEC dbo.inn_All_ReturnFieldnames 'MLG005',@Fieldnames_VC OUTPUT" & vbNewLine & vbNewLine & _
                "-- #2 delete from MLG005T" & vbNewLine & _
                "SET @SQL_VC = 'DELETE from MLG005T ' + @SQL1_VC" & vbNewLine & vbNewLine & _
                "EXECUTE (@SQL_VC)" & vbNewLine & _
                "IF @@ERROR<>0" & vbNewLine & _
                "    -- IF an error occurs then rollback" & vbNewLine & _
                "    GoTo ErrorExit" & vbNewLine & vbNewLine

            ' Rows whose debit and credit are both zero are deleted from MLG005T but not carried
            ' into MLG005. The COMMIT ends the transaction before the MLG010 step, so a later
            ' failure there does not undo the transfer.
            sSQL = sSQL & vbNewLine & _
                "-- #3 transfer to MLG005" & vbNewLine & _
                "SET @SQL_VC = 'INSERT into dbo.MLG005 (' + @Fieldnames_VC + ')" & vbNewLine & _
                "    SELECT ' + @Fieldnames_VC + ' FROM dbo.tmpTransfer" & vbNewLine & _
                "    Where (BkgAmountDebit <> 0 Or BkgAmountCredit <> 0) '" & vbNewLine & vbNewLine & _
                "EXECUTE (@SQL_VC)" & vbNewLine & _
                "IF @@ERROR<>0" & vbNewLine & _
                "    -- IF an error occurs then rollback" & vbNewLine & _
                "    GoTo ErrorExit" & vbNewLine & vbNewLine & _
                "-- commit changes to database" & vbNewLine & _
                "COMMIT TRANSACTION" & vbNewLine & vbNewLine

            ' Sums tmpTransfer per account and period, where period is the absolute month distance
            ' from the accounting start plus one. An entry two months after a start month lands in
            ' period 3. Zero-amount rows are included here and add nothing.
            sSQL = sSQL & vbNewLine & _
                "-- #4 Update MLG010" & vbNewLine & _
                "-- Declare Cursor" & vbNewLine & _
                "DECLARE tmpTableRecords_CUR CURSOR" & vbNewLine & _
                "    FOR" & vbNewLine & _
                "    SELECT Bkgacctnum, SUM(BkgamountDebit)" & vbNewLine & _
                "        AS SumOfBkgAmountDebit, SUM(BkgamountCredit)" & vbNewLine & _
                "        AS SumOfBkgAmountCredit, ABS(DATEDIFF(m, Bkgentrydate, @A_AcctStart_DT))" & vbNewLine & _
                "        + 1 AS Period" & vbNewLine & _
                "    From dbo.tmpTransfer" & vbNewLine & _
                "    GROUP BY Bkgacctnum, ABS(DATEDIFF(m, Bkgentrydate, @A_AcctStart_DT)) + 1" & vbNewLine & vbNewLine & _
                "-- Declare Cursor variables" & vbNewLine & _
                "DECLARE @Account_VC varchar(10)" & vbNewLine & _
                "DECLARE @Month_IN int" & vbNewLine & _
                "DECLARE @Debit_FL float" & vbNewLine & _
                "DECLARE @Credit_FL float" & vbNewLine & vbNewLine

            ' Any row that passed the date range gets a period of at least 1. Blank or NULL
            ' accounts are skipped. The return status of inn_GL_UpdateMLG010 is not checked.
            sSQL = sSQL & "-- open cursor" & vbNewLine & _
                "OPEN tmpTableRecords_CUR" & vbNewLine & vbNewLine & _
                "-- read first record" & vbNewLine & _
                "FETCH FROM tmpTableRecords_CUR INTO @Account_VC, @Debit_FL, @Credit_FL, @Month_IN" & vbNewLine & _
                "    WHILE @@FETCH_STATUS = 0" & vbNewLine & _
                "    BEGIN" & vbNewLine & _
                "        IF @Month_IN>0  -- update MLG010" & vbNewLine & _
                "            IF LEN(@Account_VC)>0" & vbNewLine & _
                "                EXECUTE inn_GL_UpdateMLG010 @Account_VC, @Month_IN, @A_AcctYear_VC, @Debit_FL, @Credit_FL" & vbNewLine & vbNewLine & _
                "        -- read next record" & vbNewLine & _
                "        FETCH NEXT FROM tmpTableRecords_CUR INTO @Account_VC, @Debit_FL, @Credit_FL, @Month_IN" & vbNewLine & _
                "    End" & vbNewLine & vbNewLine

            ' tmpTransfer is dropped only on success. On the error path, ROLLBACK also undoes the
            ' SELECT INTO that created the table inside the transaction.
            sSQL = sSQL & vbNewLine & _
                "-- close cursor" & vbNewLine & _
                "Close tmpTableRecords_CUR" & vbNewLine & vbNewLine & _
                "-- deallocate cursor" & vbNewLine & _
                "DEALLOCATE tmpTableRecords_CUR" & vbNewLine & vbNewLine & _
                "-- #5 drop table" & vbNewLine & _
                "DROP TABLE dbo.tmpTransfer" & vbNewLine & vbNewLine & _
                "RETURN 0" & vbNewLine & vbNewLine & _
                "ErrorExit:" & vbNewLine & _
                "-- cancel transaction" & vbNewLine & _
                "ROLLBACK TRANSACTION" & vbNewLine & _
                "RETURN -1" & vbNewLine

            BLLDF.ExecuteSQL(1, sSQL)

            CreateSP18 = True

        Catch excep As Exception

        End Try

    End Function

    ''' <summary>
    ''' Installs inn_GL_UpdateMLG003, which rebuilds MLG003 from [Chart of Accounts] rows with Type
    ''' 1 to 4 and Kind 1 to 3. These are the Kind values that inn_GL_FillChartOfAccounts derives
    ''' from LEN(ChgCode), so group codes one to three characters long survive a round trip between
    ''' the two tables.
    ''' </summary>
    Private Function CreateSP17() As Boolean

        Try
            Dim bAlreadyExists As Boolean = ProcExists("inn_GL_UpdateMLG003")
            Dim sSQL As String
            If bAlreadyExists = True Then
                sSQL = "ALTER Procedure dbo.inn_GL_UpdateMLG003 " & vbNewLine
            Else
                sSQL = "CREATE Procedure dbo.inn_GL_UpdateMLG003 " & vbNewLine
            End If

            sSQL = sSQL & " " & vbNewLine & _
                "AS " & vbNewLine & _
                "-- ****************************************************** " & vbNewLine & _
                "-- dbo.inn_GL_UpdateMLG003 " & vbNewLine & _
                "-- 9 Nov 2004, jdoe, initial keyin " & vbNewLine & _
                "-- Fill-in MLG003 from " & vbNewLine & _
                "--  [Chart of Accounts] " & vbNewLine & _
                "-- Accepts: " & vbNewLine & _
                "-- Returns: " & vbNewLine & _
                "--  0: Successful " & vbNewLine & _
                "--  -1: Error occurred " & vbNewLine & _
                "-- ****************************************************** " & vbNewLine & " " & vbNewLine

            ' MLG003 is cleared with DELETE inside the transaction. On failure, @Return is set to
            ' -1 before the jump, so the error label returns -1.
            sSQL = sSQL & "-- Don't show counts " & vbNewLine & _
                "SET NOCOUNT ON " & vbNewLine & " " & vbNewLine & _
                "-- Declare Variables " & vbNewLine & _
                "DECLARE @Return int " & vbNewLine & " " & vbNewLine & _
                "SET NOCOUNT ON " & vbNewLine & _
                "BEGIN TRANSACTION " & vbNewLine & _
                "-- #truncate MLG003 " & vbNewLine & _
                "DELETE FROM MLG003 " & vbNewLine & " " & vbNewLine & _
                "If @@ERROR<>0 " & vbNewLine & _
                "    BEGIN " & vbNewLine & _
                "    SET @RETURN=-1 " & vbNewLine & _
                "    GoTo ErrorUpdateMLG003 " & vbNewLine & _
                "    End " & vbNewLine & " " & vbNewLine

            ' DISTINCT collapses identical source rows. Type and Kind are the only filters;
            ' everything else is copied column for column.
            sSQL = sSQL & "-- #Append Records from Chart of Accounts " & vbNewLine & _
                "INSERT INTO MLG003 ( ChgCode, Chgtext, ChgType, Chgclass, Chggroup, " & vbNewLine & _
                "            Chgsubgroup, Chgvat, Chgdepr, [Date Entered], [Entered By], " & vbNewLine & _
                "            [Date Updated], [Updated By] ) " & vbNewLine & _
                "SELECT DISTINCT [Chart of Accounts].Code, " & vbNewLine & _
                "    [Chart of Accounts].Description, [Chart of Accounts].Type, " & vbNewLine & _
                "    [Chart of Accounts].Class, [Chart of Accounts].[Group], " & vbNewLine & _
                "    [Chart of Accounts].Subgroup, [Chart of Accounts].[Vat Group Flag], " & vbNewLine & _
                "    [Chart of Accounts].[Depr Group Flag], [Chart of Accounts].[Date Entered], " & vbNewLine & _
                "    [Chart of Accounts].[Entered By], [Chart of Accounts].[Date Updated], " & vbNewLine & _
                "    [Chart of Accounts].[Updated By] " & vbNewLine & _
                "From [Chart of Accounts] " & vbNewLine & _
                "WHERE ((([Chart of Accounts].Type) In (1,2,3,4)) " & vbNewLine & _
                "    AND (([Chart of Accounts].Kind) In (1,2,3))) " & vbNewLine & _
                "ORDER BY [Chart of Accounts].Code " & vbNewLine & " " & vbNewLine

            ' Success commits and returns 0 through the exit label. The error label rolls back
            ' both the delete and the insert, leaving MLG003 as it was before the call.
            sSQL = sSQL & _
              "If @@ERROR<>0 " & vbNewLine & _
              "    BEGIN " & vbNewLine & _
              "    SET @RETURN=-1 " & vbNewLine & _
              "    GoTo ErrorUpdateMLG003 " & vbNewLine & _
              "    End " & vbNewLine & " " & vbNewLine & _
              "COMMIT TRANSACTION " & vbNewLine & " " & vbNewLine & _
              "ExitUpdateMLG003: " & vbNewLine & _
              "RETURN 0 " & vbNewLine & " " & vbNewLine & _
              "ErrorUpdateMLG003: " & vbNewLine & _
              "ROLLBACK TRANSACTION " & vbNewLine & _
              "RETURN @Return "

            BLLDF.ExecuteSQL(1, sSQL)

            CreateSP17 = True

        Catch excep As Exception

        End Try

    End Function

    ''' <summary>
    ''' Installs inn_GL_UpdateMLG001, which rebuilds the account table MLG001 from [Chart of
    ''' Accounts] rows with Type below 5 and Kind 4. Kind 4 is the value inn_GL_FillChartOfAccounts
    ''' writes for accounts.
    ''' </summary>
    Private Function CreateSP16() As Boolean

        Try
            Dim bAlreadyExists As Boolean = ProcExists("inn_GL_UpdateMLG001")
            Dim sSQL As String
            If bAlreadyExists = True Then
                sSQL = "ALTER Procedure dbo.inn_GL_UpdateMLG001 " & vbNewLine
            Else
                sSQL = "CREATE Procedure dbo.inn_GL_UpdateMLG001 " & vbNewLine
            End If

            sSQL = sSQL & " " & vbNewLine & _
                "AS " & vbNewLine & _
                "-- ****************************************************** " & vbNewLine & _
                "-- dbo.inn_GL_UpdateMLG001 " & vbNewLine & _
                "-- 12 Nov 2004, jdoe, initial keyin " & vbNewLine & _
                "-- Fill-in MLG001 from " & vbNewLine & _
                "--  [Chart of Accounts] " & vbNewLine & _
                "-- Accepts: " & vbNewLine & _
                "-- Returns: " & vbNewLine & _
                "--  0: Successful " & vbNewLine & _
                "--  -1: Error occurred " & vbNewLine & _
                "-- ****************************************************** " & vbNewLine & " " & vbNewLine

            ' TRUNCATE TABLE runs inside the explicit transaction and is undone by the ROLLBACK on
            ' the error path.
            sSQL = sSQL & "-- Don't show counts " & vbNewLine & _
                "SET NOCOUNT ON " & vbNewLine & " " & vbNewLine & _
                "-- Declare Variables " & vbNewLine & _
                "DECLARE @Return int " & vbNewLine & " " & vbNewLine & _
                "SET NOCOUNT ON " & vbNewLine & _
                "BEGIN TRANSACTION " & vbNewLine & _
                "-- #truncate MLG001 " & vbNewLine & _
                "TRUNCATE TABLE MLG001 " & vbNewLine & " " & vbNewLine

            sSQL = sSQL & _
                "If @@ERROR<>0 " & vbNewLine & _
                "    BEGIN " & vbNewLine & _
                "    SET @RETURN=-1 " & vbNewLine & _
                "    GoTo ErrorUpdateMLG001 " & vbNewLine & _
                "    End " & vbNewLine & " " & vbNewLine

            ' Chagroup takes the deepest level present: Subgroup, else Group, else Class. For
            ' example, a NULL Subgroup and Group '12' give '12'. Comments are cut to 30 characters
            ' and the default group to 3. Depr Account and Depr flow back into Chanumdep and
            ' Chadeprp, the reverse of the mapping in inn_GL_FillChartOfAccounts.
            sSQL = sSQL & "-- #Append Records from Chart of Accounts " & vbNewLine & _
                "INSERT INTO MLG001 " & vbNewLine & _
                "    ( Chanum, Chatext, Chagroup, ChaType, Chavatcat, Chadeprp, Chanumdep, Chalock, " & vbNewLine & _
                "    Chacomm1, Chacomm2, ChaAllowFC, ChaFCCode, ChaDefaultGrp, ChaSettAcct, [Cost Center], " & vbNewLine & _
                "    [CC Needed], [CC Fixed], [CC Not Allowed], [Cost Object], [CO Needed], [CO Fixed], " & vbNewLine & _
                "    [CO Not Allowed], [Skip Flag], [Date Entered], [Entered By], " & vbNewLine & _
                "    [Date Updated], [Updated By] ) " & vbNewLine & _
                "SELECT DISTINCT Code, Description, COALESCE([Subgroup],[Group],[Class]) AS Expr1, " & vbNewLine & _
                "    Type, VatCat, Depr, [Depr Account], Locked, LEFT([Comment 1],30), " & vbNewLine & _
                "    LEFT([Comment 2],30),[Allow FC], [FC Code], LEFT([Default Group],3), [Sett Account], " & vbNewLine & _
                "    [Cost Center], [CC Needed], [CC Fixed], [CC Not Allowed], [Cost Object], " & vbNewLine & _
                "    [CO Needed], [CO Fixed], [CO Not Allowed], [Skip Flag], " & vbNewLine & _
                "    [Date Entered] , [Entered By], [Date Updated], [Updated By] " & vbNewLine & _
                "From [Chart of Accounts] " & vbNewLine & _
                "WHERE ((Type<5) AND (Kind=4)) " & vbNewLine & _
                "ORDER BY [Chart of Accounts].Code " & vbNewLine & " " & vbNewLine

            ' On success MLG001 holds only the copied rows. On error the truncate is rolled back
            ' and -1 is returned.
            sSQL = sSQL & _
              "If @@ERROR<>0 " & vbNewLine & _
              "    BEGIN " & vbNewLine & _
              "    SET @RETURN=-1 " & vbNewLine & _
              "    GoTo ErrorUpdateMLG001 " & vbNewLine & _
              "    End " & vbNewLine & " " & vbNewLine & _
              "COMMIT TRANSACTION " & vbNewLine & " " & vbNewLine & _
              "ExitUpdateMLG001: " & vbNewLine & _
              "RETURN 0 " & vbNewLine & " " & vbNewLine & _
              "ErrorUpdateMLG001: " & vbNewLine & _
              "ROLLBACK TRANSACTION " & vbNewLine & _
              "RETURN @Return"

            BLLDF.ExecuteSQL(1, sSQL)

            CreateSP16 = True

        Catch excep As Exception

        End Try

    End Function

    ''' <summary>
    ''' Installs inn_GL_UpdateChartCat, which rebuilds [Chart Categories] from [Chart of Accounts]
    ''' rows with Kind 0. It reverses the first step of inn_GL_FillChartOfAccounts, which writes
    ''' categories with Kind 0 and the category number in Category.
    ''' </summary>
    Private Function CreateSP15() As Boolean

        Try
            Dim bAlreadyExists As Boolean = ProcExists("inn_GL_UpdateChartCat")
            Dim sSQL As String
            If bAlreadyExists = True Then
                sSQL = "ALTER Procedure dbo.inn_GL_UpdateChartCat " & vbNewLine
            Else
                sSQL = "CREATE Procedure dbo.inn_GL_UpdateChartCat " & vbNewLine
            End If

            sSQL = sSQL & " " & vbNewLine & _
                "AS " & vbNewLine & _
                "-- ****************************************************** " & vbNewLine & _
                "-- dbo.inn_GL_UpdateChartCat " & vbNewLine & _
                "-- 9 Nov 2004, jdoe, initial keyin " & vbNewLine & _
                "-- Fill-in [Chart Categories] from " & vbNewLine & _
                "--  [Chart of Accounts] " & vbNewLine & _
                "-- Accepts: " & vbNewLine & _
                "-- Returns: " & vbNewLine & _
                "--  0: Successful " & vbNewLine & _
                "--  -1: Error occurred " & vbNewLine & _
                "-- ****************************************************** " & vbNewLine & " " & vbNewLine

            ' The table is truncated inside the transaction, so a failed reload leaves the
            ' previous contents in place.
            sSQL = sSQL & "-- Don't show counts " & vbNewLine & _
                "SET NOCOUNT ON " & vbNewLine & " " & vbNewLine & _
                "-- Declare Variables " & vbNewLine & _
                "DECLARE @Return int " & vbNewLine & " " & vbNewLine & _
                "SET NOCOUNT ON " & vbNewLine & _
                "BEGIN TRANSACTION " & vbNewLine & _
                "-- #truncate [Chart Categories] " & vbNewLine & _
                "TRUNCATE TABLE [Chart Categories] " & vbNewLine & " " & vbNewLine

            sSQL = sSQL & _
                "If @@ERROR<>0 " & vbNewLine & _
                "    BEGIN " & vbNewLine & _
                "    SET @RETURN=-1 " & vbNewLine & _
                "    GoTo ErrorUpdateChartCategories " & vbNewLine & _
                "    End " & vbNewLine & " " & vbNewLine

            ' Category goes back into Nr, and code, description and audit columns are copied
            ' unchanged. There is no DISTINCT, so duplicate Kind-0 rows become duplicate
            ' categories.
            sSQL = sSQL & "-- #Append Records from Chart of Accounts " & vbNewLine & _
                "INSERT INTO [Chart Categories] " & vbNewLine & _
                "    ( Nr, Code, Description, [Date Entered], " & vbNewLine & _
                "    [Entered By], [Date Updated], [Updated By] ) " & vbNewLine & _
                "SELECT [Chart of Accounts].Category, " & vbNewLine & _
                "    [Chart of Accounts].Code, [Chart of Accounts].Description, " & vbNewLine & _
                "    [Chart of Accounts].[Date Entered], [Chart of Accounts].[Entered By], " & vbNewLine & _
                "    [Chart of Accounts].[Date Updated] , [Chart of Accounts].[Updated By] " & vbNewLine & _
                "From [Chart of Accounts] " & vbNewLine & _
                "Where ((([Chart of Accounts].Kind) = 0)) " & vbNewLine & " " & vbNewLine

            sSQL = sSQL & _
              "If @@ERROR<>0 " & vbNewLine & _
              "    BEGIN " & vbNewLine & _
              "    SET @RETURN=-1 " & vbNewLine & _
              "    GoTo ErrorUpdateChartCategories " & vbNewLine & _
              "    End " & vbNewLine & " " & vbNewLine & _
              "COMMIT TRANSACTION " & vbNewLine & " " & vbNewLine & _
              "ExitUpdateChartCategories: " & vbNewLine & _
              "RETURN 0 " & vbNewLine & " " & vbNewLine & _
              "ErrorUpdateChartCategories: " & vbNewLine & _
              "ROLLBACK TRANSACTION " & vbNewLine & _
              "RETURN @Return"

            BLLDF.ExecuteSQL(1, sSQL)

            CreateSP15 = True

        Catch excep As Exception

        End Try

    End Function

    ''' <summary>
    ''' Installs inn_All_Returnfieldnames, which returns the column names of the named user table as
    ''' one bracketed, comma-separated string. inn_GL_TransferTrial uses it to build matching INSERT
    ''' and SELECT lists.
    ''' </summary>
    Private Function CreateSP14() As Boolean
        Try
            Dim bAlreadyExists As Boolean = ProcExists("inn_All_Returnfieldnames")
            Dim sSQL As String
            If bAlreadyExists = True Then
                sSQL = "ALTER Procedure dbo.inn_All_Returnfieldnames " & vbNewLine
            Else
                sSQL = "CREATE Procedure dbo.inn_All_Returnfieldnames " & vbNewLine
            End If

            sSQL = sSQL & "        @A_Tablename_VC varchar(300)," & vbNewLine & _
                "        @A_Fields_VC varchar(8000) OUTPUT" & vbNewLine & _
                "AS" & vbNewLine & _
                "-- ******************************************************" & vbNewLine & _
                "-- dbo.inn_All_Returnfieldnames" & vbNewLine & _
                "-- 1 April 2005, jdoe, initial keyin" & vbNewLine & _
                "-- Return the Fields names of the passed table" & vbNewLine & _
                "-- Accepts:" & vbNewLine & _
                "--  @A_Tablename_VC" & vbNewLine & _
                "--  @A_Fields_VC, return fieldnames" & vbNewLine & _
                "-- Returns:" & vbNewLine & _
                "--  0: Successful" & vbNewLine & _
                "--  -1: Error occurred" & vbNewLine & _
                "-- Uses:" & vbNewLine & _
                "-- ******************************************************" & vbNewLine

            ' Columns come from syscolumns joined to sysobjects. Only user tables (xtype 'U') are
            ' considered, the match is by name alone without a schema, and colorder keeps the list
            ' in table-definition order.
            sSQL = sSQL & "-- declare variables" & vbNewLine & _
                "DECLARE @FieldNames_VC as varchar(8000)" & vbNewLine & _
                "DECLARE @Field_VC as varchar(200)" & vbNewLine & _
                "DECLARE @ViewSQL_VC as varchar(3000)" & vbNewLine & vbNewLine & _
                "SET NOCOUNT ON" & vbNewLine & vbNewLine & _
                "--declare cursor" & vbNewLine & _
                "--use fields found in MLG005" & vbNewLine & _
                "DECLARE Fields_cursor CURSOR FOR" & vbNewLine & _
                "    SELECT dbo.syscolumns.name" & vbNewLine & _
                "    FROM dbo.syscolumns INNER JOIN dbo.sysobjects" & vbNewLine & _
                "    ON dbo.syscolumns.id=dbo.sysobjects.id" & vbNewLine & _
                "    WHERE dbo.sysobjects.xtype='U' and dbo.sysobjects.name=@A_Tablename_VC" & vbNewLine & _
                "    ORDER BY dbo.sysobjects.name, dbo.syscolumns.colorder" & vbNewLine & vbNewLine

            ' The accumulator starts as a single space because concatenating onto NULL yields NULL
            ' under the default setting. LEN ignores trailing blanks, so LEN(' ') is 0 and the
            ' first column gets no comma. Columns A and B build ' [A]' and then ' [A], [B]',
            ' always with one leading space.
            sSQL = sSQL & "-- make sure that the field names variable can be used" & vbNewLine & _
                "SET @FieldNames_VC=' '" & vbNewLine & vbNewLine & _
                "-- open cursor to get field names" & vbNewLine & _
                "OPEN Fields_cursor" & vbNewLine & vbNewLine & _
                "-- get first record" & vbNewLine & _
                "FETCH NEXT FROM Fields_Cursor" & vbNewLine & _
                "    INTO @Field_VC" & vbNewLine & vbNewLine & _
                "WHILE @@FETCH_STATUS=0" & vbNewLine & _
                "BEGIN" & vbNewLine & _
                "    IF LEN(@FieldNames_VC)>0" & vbNewLine & _
                "    BEGIN" & vbNewLine & _
                "        -- place comma as separator" & vbNewLine & _
                "        SET @FieldNames_VC=@FieldNames_VC+', '" & vbNewLine & _
                "    End" & vbNewLine

            ' An unknown table name, or one with no columns, leaves the output as the single
            ' space. A caller that builds an INSERT from it then produces text the server rejects.
            sSQL = sSQL & "    -- append to the field names variable" & vbNewLine & _
                "    SET @FieldNames_VC=@FieldNames_VC+'['+@Field_VC+']'" & vbNewLine & _
                "    -- get next record" & vbNewLine & _
                "    FETCH NEXT FROM Fields_Cursor" & vbNewLine & _
                "        INTO @Field_VC" & vbNewLine & _
                "End" & vbNewLine & vbNewLine & _
                "SELECT @A_Fields_VC = @FieldNames_VC" & vbNewLine & vbNewLine & _
                "-- close the cursor" & vbNewLine & _
                "Close Fields_cursor" & vbNewLine & vbNewLine & _
                "-- be a good citizen and deallocate the memory used by the cursor" & vbNewLine & _
                "DEALLOCATE Fields_cursor" & vbNewLine & vbNewLine

            sSQL = sSQL & "-- exit and return success!" & vbNewLine & _
                        "IF @@ERROR<>0" & vbNewLine & _
                        "    RETURN -1" & vbNewLine & _
                        "Else" & vbNewLine & _
                        "    RETURN 0" & vbNewLine

            BLLDF.ExecuteSQL(1, sSQL)

            CreateSP14 = True

        Catch excep As Exception

        End Try

    End Function

    ''' <summary>
    ''' Installs inn_GL_RecalcMLG010, which rebuilds MLG010 period balances for the current year,
    ''' and the previous year when one is given, from MLG005 entries. For each account it also
    ''' writes a month-0 row with everything booked before the earliest rebuilt year.
    ''' </summary>
    Private Function CreateSP13() As Boolean
        Try
            Dim bAlreadyExists As Boolean = ProcExists("inn_GL_RecalcMLG010")
            Dim sSQL As String
            If bAlreadyExists = True Then
                sSQL = "ALTER Procedure dbo.inn_GL_RecalcMLG010 " & vbNewLine
            Else
                sSQL = "CREATE Procedure dbo.inn_GL_RecalcMLG010 " & vbNewLine
            End If

            ' Dates arrive as text. They are parsed with style 101 (mm/dd/yyyy) in the range tests
            ' and converted implicitly inside DateDiff. Year keys are compared as strings, which
            ' orders correctly when every key is four digits.
            sSQL = sSQL & "    @A_PrevStartDate_DT varchar(999), " & vbNewLine & _
                        "    @A_PrevEndDate_DT varchar(999), " & vbNewLine & _
                        "    @A_PrevYear_VC varchar(4), " & vbNewLine & _
                        "    @A_CurrStartDate_DT varchar(999), " & vbNewLine & _
                        "    @A_CurrEndDate_DT varchar(999), " & vbNewLine & _
                        "    @A_CurrYear_VC varchar(4) " & vbNewLine & vbNewLine & _
                        "AS " & vbNewLine & _
                        "-- ****************************************************** " & vbNewLine & _
                        "-- dbo.inn_GL_RecalcMLG010 " & vbNewLine & _
                        "-- 4 Nov 2004, jdoe, initial keyin " & vbNewLine & _
                        "-- Recalculate MLG010 based on MLG005 entries " & vbNewLine & _
                        "-- Accepts: " & vbNewLine & _
                        "--  @A_PrevStartDate_DT: PY Start " & vbNewLine & _
                        "--  @A_PrevEndDate_DT: PY End " & vbNewLine & _
                        "--  @A_PrevYear_VC: PY year " & vbNewLine

            sSQL = sSQL & "--  @A_CurrStartDate_DT: CY start " & vbNewLine & _
                        "--  @A_CurrEndDate_DT: CY end " & vbNewLine & _
                        "--  @A_CurrYear_VC: CY date " & vbNewLine & _
                        "-- Returns: " & vbNewLine & _
                        "--  0: Successful " & vbNewLine & _
                        "--  -1: Error occurred " & vbNewLine & _
                        "-- Calls: " & vbNewLine & _
                        "--  inn_GL_UpdateMLG010 " & vbNewLine & _
                        "-- ****************************************************** " & vbNewLine & vbNewLine & _
                        "-- Don't show counts " & vbNewLine & _
                        "SET NOCOUNT ON " & vbNewLine & vbNewLine

            ' #tmpMLG005 holds one row per account, year key, month period and entry date, plus
            ' the starting-balance rows, before they are summed by the cursor below.
            sSQL = sSQL & "-- Erase temporary table " & vbNewLine & _
                        "IF EXISTS(SELECT TABLE_NAME FROM INFORMATION_SCHEMA.TABLES " & vbNewLine & _
                        "    where TABLE_NAME ='#tmpMLG005') " & vbNewLine & _
                        "    DROP table #tmpMLG005 " & vbNewLine & vbNewLine & _
                        "--IF EXISTS(select * from dbo.sysobjects " & vbNewLine & _
                        "--    where id = object_id(N'[dbo].[#tmpMLG005]') and OBJECTPROPERTY(id, N'IsUserTable') = 1) " & vbNewLine & _
                        "--   DROP table [dbo].[#tmpMLG005] " & vbNewLine & vbNewLine & _
                        "IF @@ERROR<>0 " & vbNewLine & _
                        "    -- return error " & vbNewLine & _
                        "    RETURN -1 " & vbNewLine & vbNewLine & _
                        "-- create temporary table " & vbNewLine & _
                        "CREATE TABLE #tmpMLG005 " & vbNewLine & _
                        "( " & vbNewLine & _
                        "    Chanum varchar(10) NULL, " & vbNewLine & _
                        "    ChanumYearPeriod varchar(4) NULL, " & vbNewLine & _
                        "    ChanumMonthPeriod int NULL, " & vbNewLine & _
                        "    BkgamountDebit float NULL, " & vbNewLine & _
                        "    BkgamountCredit float NULL, " & vbNewLine & _
                        "    Bkgentrydate DateTime " & vbNewLine & _
                        ") " & vbNewLine & vbNewLine

            ' Previous-year movements (Bkgvoucher not 0) are grouped by account, month period and
            ' entry date. Because entry date is a grouping column, the HAVING test can limit them
            ' to the previous-year range. An entry four months after the start month gets period
            ' 5.
            sSQL = sSQL & "-- Don't show counts " & vbNewLine & _
                        "SET NOCOUNT ON " & vbNewLine & vbNewLine & _
                        "IF @A_PrevYear_VC<>'' " & vbNewLine & _
                        "    BEGIN " & vbNewLine & _
                        "    -- insert PY entries " & vbNewLine & _
                        "    INSERT INTO #tmpMLG005 " & vbNewLine & _
                        "        ( Chanum, ChanumYearPeriod, ChanumMonthPeriod, BkgamountDebit, " & vbNewLine & _
                        "        BkgamountCredit, Bkgentrydate ) " & vbNewLine & _
                        "    SELECT MLG005.Bkgacctnum, @A_PrevYear_VC AS ChanumYearPeriod, " & vbNewLine & _
                        "        Abs(DateDiff(m,@A_PrevStartDate_DT,[Bkgentrydate]))+1 AS ChanumMonthPeriod, " & vbNewLine & _
                        "        Sum(MLG005.BkgamountDebit) AS SumOfBkgamountDebit, " & vbNewLine & _
                        "        Sum(MLG005.BkgamountCredit) AS SumOfBkgamountCredit, " & vbNewLine & _
                        "        MLG005.Bkgentrydate " & vbNewLine & _
                        "    From MLG005 " & vbNewLine & _
                        "    Where (((MLG005.Bkgvoucher) <> 0)) " & vbNewLine & _
                        "    GROUP BY MLG005.Bkgacctnum, " & vbNewLine & _
                        "        Abs(DateDiff(m,@A_PrevStartDate_DT,[Bkgentrydate]))+1, " & vbNewLine & _
                        "        MLG005.Bkgentrydate " & vbNewLine & _
                        "    HAVING (((MLG005.Bkgentrydate) Between Convert(datetime, @A_PrevStartDate_DT, 101) And Convert(datetime, @A_PrevEndDate_DT, 101))) " & vbNewLine & vbNewLine

            ' Previous-year opening rows are the Bkgvoucher 0 entries in range. They go in with
            ' month period '0', which is stored as int 0.
            sSQL = sSQL & "    -- insert PY starting balances (Bkgvoucher=0) " & vbNewLine & _
                        "    INSERT INTO #tmpMLG005 " & vbNewLine & _
                        "        ( Bkgentrydate, Chanum, BkgamountDebit, BkgamountCredit, " & vbNewLine & _
                        "        ChanumYearPeriod, ChanumMonthPeriod ) " & vbNewLine & _
                        "    SELECT MLG005.Bkgentrydate, MLG005.Bkgacctnum, MLG005.BkgamountDebit, " & vbNewLine & _
                        "        MLG005.BkgamountCredit, @A_PrevYear_VC AS ChanumYearPeriod, '0' AS ChanumMonthPeriod " & vbNewLine & _
                        "    From MLG005 " & vbNewLine & _
                        "    WHERE (((MLG005.Bkgvoucher)=0) AND " & vbNewLine & _
                        "        ((MLG005.Bkgentrydate) Between Convert(datetime, @A_PrevStartDate_DT, 101) And Convert(datetime, @A_PrevEndDate_DT, 101))); " & vbNewLine & _
                        "    End " & vbNewLine & vbNewLine

            ' Current-year movements are collected the same way, against the current-year start
            ' and end.
            sSQL = sSQL & "-- insert CY entries " & vbNewLine & _
                        "INSERT INTO #tmpMLG005 " & vbNewLine & _
                        "    ( Chanum, ChanumYearPeriod, ChanumMonthPeriod, BkgamountDebit, " & vbNewLine & _
                        "    BkgamountCredit, Bkgentrydate ) " & vbNewLine & _
                        "SELECT MLG005.Bkgacctnum, @A_CurrYear_VC AS ChanumYearPeriod, " & vbNewLine & _
                        "    Abs(DateDiff(m,@A_CurrStartDate_DT,[Bkgentrydate]))+1 AS ChanumMonthPeriod, " & vbNewLine & _
                        "    Sum(MLG005.BkgamountDebit) AS SumOfBkgamountDebit, " & vbNewLine & _
                        "    Sum(MLG005.BkgamountCredit) AS SumOfBkgamountCredit, " & vbNewLine & _
                        "    MLG005.Bkgentrydate " & vbNewLine & _
                        "From MLG005 " & vbNewLine & _
                        "Where (((MLG005.Bkgvoucher) <> 0)) " & vbNewLine & _
                        "GROUP BY MLG005.Bkgacctnum, " & vbNewLine & _
                        "    Abs(DateDiff(m,@A_CurrStartDate_DT,[Bkgentrydate]))+1, " & vbNewLine & _
                        "    MLG005.Bkgentrydate " & vbNewLine & _
                        "HAVING (((MLG005.Bkgentrydate) Between Convert(datetime, @A_CurrStartDate_DT, 101) And Convert(datetime, @A_CurrEndDate_DT, 101))) " & vbNewLine & vbNewLine

            ' Current-year opening rows use month 0, like the previous-year ones.
            sSQL = sSQL & "-- insert CY starting balances (Bkgvoucher=0) " & vbNewLine & _
                        "INSERT INTO #tmpMLG005 " & vbNewLine & _
                        "    ( Bkgentrydate, Chanum, BkgamountDebit, BkgamountCredit, ChanumYearPeriod, ChanumMonthPeriod ) " & vbNewLine & _
                        "SELECT MLG005.Bkgentrydate, MLG005.Bkgacctnum, MLG005.BkgamountDebit, " & vbNewLine & _
                        "    MLG005.BkgamountCredit, @A_CurrYear_VC AS ChanumYearPeriod, " & vbNewLine & _
                        "    '0' AS ChanumMonthPeriod " & vbNewLine & _
                        "From MLG005 " & vbNewLine & _
                        "WHERE (((MLG005.Bkgvoucher)=0) AND " & vbNewLine & _
                        "    ((MLG005.Bkgentrydate) Between Convert(datetime, @A_CurrStartDate_DT, 101) And Convert(datetime, @A_CurrEndDate_DT, 101))); " & vbNewLine & vbNewLine

            ' With a previous year, rows for both year keys are deleted from MLG010; otherwise
            ' only the current year's rows are. The BEGIN TRANSACTION line is a comment, so these
            ' statements take effect one by one. The cursor sums #tmpMLG005 again by account,
            ' month and year, merging the separate entry-date rows.
            sSQL = sSQL & "-- delete MLG010 entries " & vbNewLine & _
                        "-- BEGIN TRANSACTION " & vbNewLine & _
                        "if @A_PrevYear_VC<>'' " & vbNewLine & _
                        "    BEGIN " & vbNewLine & _
                        "    -- delete CY & PY records " & vbNewLine & _
                        "    DELETE FROM MLG010 WHERE ((MLG010.ChanumYearperiod=@A_PrevYear_VC OR " & vbNewLine & _
                        "    MLG010.ChanumYearperiod=@A_CurrYear_VC)) " & vbNewLine & _
                        "    End " & vbNewLine & _
                        "Else " & vbNewLine & _
                        "    -- delete CY records only " & vbNewLine & _
                        "    DELETE  FROM MLG010 WHERE ((MLG010.ChanumYearperiod=@A_CurrYear_VC)) " & vbNewLine & vbNewLine & _
                        "-- declare cursor of #tmpMLG005 " & vbNewLine & _
                        "DECLARE tmpTableRecords_CUR CURSOR " & vbNewLine & _
                        "    FOR " & vbNewLine & _
                        "    SELECT Chanum, SUM(BkgamountDebit) AS SumOfBkgAmountDebit, " & vbNewLine & _
                        "        SUM(BkgamountCredit) AS SumOfBkgAmountCredit, " & vbNewLine & _
                        "        ChanumMonthPeriod , ChanumYearperiod " & vbNewLine & _
                        "    From #tmpMLG005 " & vbNewLine & _
                        "    GROUP BY Chanum, ChanumMonthPeriod, ChanumYearPeriod " & vbNewLine & vbNewLine

            ' The Month>0 test skips the month-0 groups, so the opening-balance rows gathered
            ' above never reach MLG010 through this loop. Each key appears once after grouping and
            ' its MLG010 rows were just deleted, so each call inserts a new row.
            sSQL = sSQL & "-- Declare Cursor variables " & vbNewLine & _
                        "DECLARE @Account_VC varchar(10) " & vbNewLine & _
                        "DECLARE @Month_IN int " & vbNewLine & _
                        "DECLARE @Debit_FL float " & vbNewLine & _
                        "DECLARE @Credit_FL float " & vbNewLine & _
                        "DECLARE @Year_VC varchar(4) " & vbNewLine & vbNewLine & _
                        "-- open cursor " & vbNewLine & _
                        "OPEN tmpTableRecords_CUR " & vbNewLine & vbNewLine & _
                        "-- read first record " & vbNewLine & _
                        "FETCH FROM tmpTableRecords_CUR INTO @Account_VC, @Debit_FL, @Credit_FL, @Month_IN, @Year_VC " & vbNewLine & _
                        "    WHILE @@FETCH_STATUS = 0 " & vbNewLine & _
                        "    BEGIN " & vbNewLine & _
                        "        IF @Month_IN>0  -- update MLG010 " & vbNewLine & _
                        "            IF LEN(@Account_VC)>0 " & vbNewLine & _
                        "                EXECUTE inn_GL_UpdateMLG010 @Account_VC, @Month_IN, @Year_VC, @Debit_FL, @Credit_FL " & vbNewLine & vbNewLine

            ' After the cursor, MLG010 rows with a year key below the previous year are deleted.
            ' Then one month-0 row per account is inserted under the previous-year key, summing
            ' every MLG005 entry dated before the previous-year start, voucher 0 included. For
            ' example, earlier debits of 5000 and credits of 3200 give one row of 5000/3200.
            sSQL = sSQL & "        -- read next record " & vbNewLine & _
                        "        FETCH NEXT FROM tmpTableRecords_CUR INTO @Account_VC, @Debit_FL, @Credit_FL, @Month_IN, @Year_VC " & vbNewLine & _
                        "    End " & vbNewLine & vbNewLine & _
                        "-- close cursor " & vbNewLine & _
                        "Close tmpTableRecords_CUR " & vbNewLine & vbNewLine & _
                        "-- deallocate cursor " & vbNewLine & _
                        "DEALLOCATE tmpTableRecords_CUR " & vbNewLine & vbNewLine & _
                        "-- drop table " & vbNewLine & _
                        "--DROP TABLE #tmpMLG005 " & vbNewLine & vbNewLine & _
                        "-- delete PPY " & vbNewLine & _
                        "IF @A_PrevYear_VC<>'' " & vbNewLine & _
                        "    BEGIN " & vbNewLine & _
                        "    -- delete PPY entries from MLG010 " & vbNewLine & _
                        "    DELETE From MLG010 " & vbNewLine & _
                        "    WHERE (((MLG010.ChanumYearperiod)<@A_PrevYear_VC)) " & vbNewLine & _
                        "    -- insert PPY entries " & vbNewLine

            ' When no previous year is given, the same carry-forward is built against the
            ' current-year start and stored under the current-year key.
            sSQL = sSQL & "    INSERT INTO MLG010 ( Chanum, CharbalDebit, CharbalCredit, " & vbNewLine & _
                        "        ChanumYearperiod, ChanumMonthperiod, [Date Entered], [Entered By] ) " & vbNewLine & _
                        "    SELECT MLG005.Bkgacctnum, Sum(MLG005.BkgamountDebit) AS SumOfBkgamountDebit, " & vbNewLine & _
                        "        Sum(MLG005.BkgamountCredit) AS SumOfBkgamountCredit, " & vbNewLine & _
                        "        @A_PrevYear_VC AS Expr1, 0 AS Expr2, GetDate() AS Expr3, USER AS Expr4 " & vbNewLine & _
                        "    From MLG005 Where (((MLG005.Bkgentrydate) < Convert(datetime, @A_PrevStartDate_DT, 101))) " & vbNewLine & _
                        "    GROUP BY MLG005.Bkgacctnum " & vbNewLine & _
                        "    ORDER BY MLG005.Bkgacctnum " & vbNewLine & _
                        "    End " & vbNewLine & _
                        "Else " & vbNewLine & _
                        "    BEGIN " & vbNewLine & _
                        "    -- delete PPY entries from MLG010 " & vbNewLine & _
                        "    DELETE From MLG010 " & vbNewLine & _
                        "    WHERE (((MLG010.ChanumYearperiod)<@A_CurrYear_VC)) " & vbNewLine & _
                        "    -- insert PPY entries " & vbNewLine

            sSQL = sSQL & "    INSERT INTO MLG010 ( Chanum, CharbalDebit, CharbalCredit, " & vbNewLine & _
                        "        ChanumYearperiod, ChanumMonthperiod, [Date Entered], [Entered By] ) " & vbNewLine & _
                        "    SELECT MLG005.Bkgacctnum, Sum(MLG005.BkgamountDebit) AS SumOfBkgamountDebit, " & vbNewLine & _
                        "        Sum(MLG005.BkgamountCredit) AS SumOfBkgamountCredit, " & vbNewLine & _
                        "        @A_CurrYear_VC AS Expr1, 0 AS Expr2, GetDate() AS Expr3, USER AS Expr4 " & vbNewLine & _
                        "    From MLG005 Where (((MLG005.Bkgentrydate) < Convert(datetime, @A_CurrStartDate_DT, 101))) " & vbNewLine & _
                        "    GROUP BY MLG005.Bkgacctnum " & vbNewLine & _
                        "    ORDER BY MLG005.Bkgacctnum " & vbNewLine & _
                        "    End " & vbNewLine & _
                        "RETURN 0 " & vbNewLine & vbNewLine & _
                        "ErrorExit: " & vbNewLine & _
                        "-- cancel transaction " & vbNewLine & _
                        "--ROLLBACK TRANSACTION " & vbNewLine & _
                        "RETURN -1"

            BLLDF.ExecuteSQL(1, sSQL)

            CreateSP13 = True

        Catch excep As Exception

        End Try

    End Function

    ''' <summary>
    ''' Installs inn_GL_UpdateMLG010, which adds a debit and credit to the MLG010 row for one
    ''' account, month and year, creating the row when none exists. inn_GL_TransferTrial and
    ''' inn_GL_RecalcMLG010 call it for every period group.
    ''' </summary>
    Private Function CreateSP12() As Boolean
        Try
            Dim bAlreadyExists As Boolean = ProcExists("inn_GL_UpdateMLG010")
            Dim sSQL As String
            If bAlreadyExists = True Then
                sSQL = "ALTER Procedure dbo.inn_GL_UpdateMLG010 " & vbNewLine
            Else
                sSQL = "CREATE Procedure dbo.inn_GL_UpdateMLG010 " & vbNewLine
            End If

            sSQL = sSQL & "    @A_Account_VC varchar(10), " & vbNewLine & _
                        "    @A_Month_IN int, " & vbNewLine & _
                        "    @A_Year_VC varchar(4), " & vbNewLine & _
                        "    @A_Debit_FL float, " & vbNewLine & _
                        "    @A_Credit_FL float " & vbNewLine & vbNewLine & _
                        "AS " & vbNewLine & _
                        "-- ****************************************************** " & vbNewLine & _
                        "-- dbo.inn_GL_UpdateMLG010 " & vbNewLine & _
                        "-- 27 Oct 2004, jdoe, initial keyin " & vbNewLine & _
                        "-- Update MLG010 " & vbNewLine & _
                        "--  Updates MLG010 " & vbNewLine & _
                        "-- Accepts: " & vbNewLine & _
                        "--  @A_Account_VC - Account Nr " & vbNewLine & _
                        "--  @A_Month_IN - Month Period " & vbNewLine & _
                        "--  @A_Year_VC - Accounting Year " & vbNewLine & _
                        "--  @A_Debit_FL - Debit amount to add " & vbNewLine & _
                        "--  @A_Credit_FL - Credit amount to add " & vbNewLine & _
                        "-- Returns: " & vbNewLine & _
                        "--  0: Successful " & vbNewLine & _
                        "--  -1: Error occurred " & vbNewLine & _
                        "-- ****************************************************** " & vbNewLine & vbNewLine

            ' @Temp_VC stays NULL when no row matches the key, and that NULL selects the insert
            ' branch. If several rows share the key, the SELECT keeps one of them and the UPDATE
            ' below changes them all.
            sSQL = sSQL & "-- Don't show counts " & vbNewLine & _
                        "SET NOCOUNT ON " & vbNewLine & vbNewLine & _
                        "-- Declare Variables " & vbNewLine & _
                        "DECLARE @Recs_IN int " & vbNewLine & _
                        "DECLARE @Temp_VC varchar(100) " & vbNewLine & vbNewLine & _
                        "SELECT @Temp_VC = Chanum " & vbNewLine & _
                        "    From MLG010 " & vbNewLine & _
                        "    WHERE Chanum = @A_Account_VC AND " & vbNewLine & _
                        "        ChanumMonthPeriod=@A_Month_IN AND " & vbNewLine & _
                        "        ChanumYearPeriod = @A_Year_VC " & vbNewLine & vbNewLine

            ' A new row starts at the passed amounts. An existing row accumulates them: stored
            ' 100/40 plus a call of 25/10 gives 125/50. The update also stamps the updated-date
            ' and updated-by columns.
            sSQL = sSQL & "IF @Temp_VC IS NULL " & vbNewLine & _
                        "    -- if 0 then add " & vbNewLine & _
                        "    BEGIN " & vbNewLine & _
                        "    INSERT MLG010 (Chanum, ChanumMonthPeriod, ChanumYearPeriod, " & vbNewLine & _
                        "        CharbalDebit, CharbalCredit,[Date Entered], [Entered By]) " & vbNewLine & _
                        "    VALUES (@A_Account_VC, @A_Month_IN, @A_Year_VC, @A_Debit_FL, @A_Credit_FL, GetDate(),USER) " & vbNewLine & _
                        "    End " & vbNewLine & _
                        "Else " & vbNewLine & _
                        "    -- if found then update " & vbNewLine & _
                        "    BEGIN " & vbNewLine & _
                        "    Update MLG010 " & vbNewLine & _
                        "    SET CharbalDebit = CharbalDebit + @A_Debit_FL, " & vbNewLine & _
                        "        CharbalCredit = CharbalCredit + @A_Credit_FL, " & vbNewLine & _
                        "        [Date Updated] = GetDate(), [Updated By] = User " & vbNewLine & _
                        "    WHERE Chanum = @A_Account_VC AND ChanumMonthPeriod = @A_Month_IN AND " & vbNewLine & _
                        "        ChanumYearPeriod = @A_Year_VC " & vbNewLine & _
                        "    End " & vbNewLine & vbNewLine

            ' @@ERROR here reflects the insert or update that just ran.
            sSQL = sSQL & "If @@ERROR<>0 " & vbNewLine & _
                        "    RETURN  -1 -- ERROR " & vbNewLine & _
                        "Else " & vbNewLine & _
                        "    RETURN 0"

            BLLDF.ExecuteSQL(1, sSQL)

            CreateSP12 = True

        Catch excep As Exception

        End Try

    End Function
    ''' <summary>
    ''' Installs inn_GL_ReturnUnbal. It returns every line from vw_GL_MLG005wT belonging to a
    ''' voucher and transaction pair whose debits and credits differ by at least 0.01, tagged with
    ''' the table where the imbalance was found.
    ''' </summary>
    Private Function CreateSP11() As Boolean
        Try
            Dim bAlreadyExists As Boolean = ProcExists("inn_GL_ReturnUnbal")
            Dim sSQL As String
            If bAlreadyExists = True Then
                sSQL = "ALTER Procedure dbo.inn_GL_ReturnUnbal " & vbNewLine
            Else
                sSQL = "CREATE Procedure dbo.inn_GL_ReturnUnbal " & vbNewLine
            End If

            sSQL = sSQL & "AS " & vbNewLine & _
                "-- ****************************************************** " & vbNewLine & _
                "-- dbo.inn_GL_ReturnUnbal " & vbNewLine & _
                "-- 21 March 2005, jdoe, initial keyin " & vbNewLine & _
                "-- Returns Unbalanced Records " & vbNewLine & _
                "-- Accepts: " & vbNewLine & _
                "-- Returns: " & vbNewLine & _
                "--  Unbalanced records " & vbNewLine & _
                "-- Uses: " & vbNewLine & _
                "--  vw_GL_MLG005wT " & vbNewLine & _
                "-- ****************************************************** " & vbNewLine & vbNewLine

            ' #Unbal1 is created by SELECT INTO from the MLG005T totals per voucher and
            ' transaction number, with Source 0. HAVING removes voucher 0.
            sSQL = sSQL & "-- don't show count " & vbNewLine & _
                "SET NOCOUNT ON " & vbNewLine & vbNewLine & _
                "-- drop temporary tables " & vbNewLine & _
                "--DROP TABLE #Unbal1 " & vbNewLine & _
                "--DROP TABLE #Unbal2 " & vbNewLine & vbNewLine & _
                "-- Populate #Unbal1 from MLG005T " & vbNewLine & _
                "SELECT Bkgvoucher, Sum(BkgamountDebit) AS SumOfBkgamountDebit, " & vbNewLine & _
                "    Sum(BkgamountCredit) AS SumOfBkgamountCredit, BkgTranNr, 0 As Source " & vbNewLine & _
                "INTO #Unbal1 " & vbNewLine & _
                "From MLG005T " & vbNewLine & _
                "GROUP BY Bkgvoucher, BkgTranNr " & vbNewLine & _
                "Having (((Bkgvoucher) <> 0)) " & vbNewLine & _
                "ORDER BY Bkgvoucher, BkgTranNr; " & vbNewLine & vbNewLine

            ' On an error the procedure ends with a bare RETURN, which gives status 0 and no
            ' result set. Posted MLG005 totals are then appended with Source 1, so the same pair
            ' can appear once from each table.
            sSQL = sSQL & "-- exit if an error is encountered " & vbNewLine & _
                "-- or there is no record found in vw_GL_MLG005wT " & vbNewLine & _
                "IF @@ERROR<>0 " & vbNewLine & _
                "    Return " & vbNewLine & vbNewLine & _
                "-- Populate #Unbal1 from MLG005 " & vbNewLine & _
                "INSERT INTO #Unbal1 (Bkgvoucher, SumOfBkgamountDebit, SumOfBkgamountCredit, BkgTranNr, [Source]) " & vbNewLine & _
                "SELECT Bkgvoucher, Sum(BkgamountDebit) AS SumOfBkgamountDebit, " & vbNewLine & _
                "    Sum(BkgamountCredit) AS SumOfBkgamountCredit, BkgTranNr, 1 " & vbNewLine & _
                "From MLG005 " & vbNewLine & _
                "GROUP BY Bkgvoucher, BkgTranNr " & vbNewLine & _
                "Having (((Bkgvoucher) <> 0)) " & vbNewLine & _
                "ORDER BY Bkgvoucher, BkgTranNr; " & vbNewLine & vbNewLine

            ' Only pairs with an absolute difference of at least 0.01 are kept. Debit 100 against
            ' credit 99.995 is dropped, while debit 100 against credit 99.98 stays.
            sSQL = sSQL & "-- exit if an error is encountered " & vbNewLine & _
                "-- or there is no record found in vw_GL_MLG005wT " & vbNewLine & _
                "IF @@ERROR<>0 " & vbNewLine & _
                "    Return " & vbNewLine & "" & vbNewLine & _
                "-- Populate #Unbal2 from #Unbal1 " & vbNewLine & _
                "-- where SumOfBkgamountDebit<>SumOfBkgamountCredit " & vbNewLine & _
                "SELECT * " & vbNewLine & _
                "INTO #Unbal2 " & vbNewLine & _
                "FROM #Unbal1 " & vbNewLine & _
                "Where (((Abs(([SumOfBkgamountDebit] - [SumOfBkgamountCredit]))) >= 0.01)) " & vbNewLine & _
                "ORDER BY Bkgvoucher " & vbNewLine & vbNewLine

            ' When nothing is unbalanced, @@ROWCOUNT is 0 and the caller gets no result set.
            ' Otherwise the join to the view, which covers both tables, returns every line in
            ' either table that has a flagged transaction and voucher, each with the Source of its
            ' unbalanced group.
            sSQL = sSQL & "-- exit if an error is encountered " & vbNewLine & _
                "-- or there is no record found in vw_GL_MLG005wT " & vbNewLine & _
                "IF @@ROWCOUNT=0 OR @@ERROR<>0 " & vbNewLine & _
                "    Return " & vbNewLine & vbNewLine & _
                "-- return recordset " & vbNewLine & _
                "SELECT vw_GL_MLG005wT.*, Source " & vbNewLine & _
                "FROM #Unbal2 INNER JOIN vw_GL_MLG005wT ON " & vbNewLine & _
                "(#Unbal2.BkgTranNr = vw_GL_MLG005wT.BkgTranNr) " & vbNewLine & _
                "AND " & vbNewLine & _
                "(#Unbal2.Bkgvoucher = vw_GL_MLG005wT.Bkgvoucher);"

            BLLDF.ExecuteSQL(1, sSQL)

            CreateSP11 = True

        Catch excep As Exception

        End Try

    End Function

    ''' <summary>
    ''' Installs inn_GL_NextVoucherNr, which hands out the voucher counter kept as text under code
    ''' 'CNTR10' in MLCTF. With the save flag set it also stores the next value.
    ''' inn_GL_FCTranslation and inn_GL_AutoDepreciation call it with save flag 1.
    ''' </summary>
    Private Function CreateSP10() As Boolean
        Try
            Dim bAlreadyExists As Boolean = ProcExists("inn_GL_NextVoucherNr")
            Dim sSQL As String
            If bAlreadyExists = True Then
                sSQL = "ALTER Procedure dbo.inn_GL_NextVoucherNr " & vbNewLine
            Else
                sSQL = "CREATE Procedure dbo.inn_GL_NextVoucherNr " & vbNewLine
            End If

            sSQL = sSQL & "    @A_Save_BT bit, " & vbNewLine & _
                "    @A_Output_IN int OUTPUT " & vbNewLine & vbNewLine & _
                "AS " & vbNewLine & _
                "-- ****************************************************** " & vbNewLine & _
                "-- inn_GL_NextVoucherNr " & vbNewLine & _
                "-- 29 Oct 2004, jdoe, initial keyin " & vbNewLine & _
                "-- Get Next Voucher Nr for G/L CNTR10 " & vbNewLine & _
                "-- Accepts: " & vbNewLine & _
                "--  @A_Save_BT - check if save the new value " & vbNewLine & _
                "--  @A_Output_IN - Next Transaction Nr " & vbNewLine & _
                "-- Returns: " & vbNewLine & _
                "--  0: Successful " & vbNewLine & _
                "--  -1: Error occurred " & vbNewLine & _
                "-- ****************************************************** " & vbNewLine & vbNewLine

            sSQL = sSQL & "-- Don't show counts " & vbNewLine & _
                        "SET NOCOUNT ON " & vbNewLine & vbNewLine & _
                        "-- Declare variables " & vbNewLine & _
                        "DECLARE @TranNr_IN int " & vbNewLine & _
                        "DECLARE @Text_VC varchar(999) " & vbNewLine & _
                        "DECLARE @TranGL_IN int " & vbNewLine & _
                        "DECLARE @Counter_VC varchar(6) " & vbNewLine & vbNewLine & _
                        "-- Set Counter " & vbNewLine & _
                        "SET @Counter_VC = 'CNTR10' " & vbNewLine & vbNewLine

            ' A missing counter row is created holding '1', so the first caller receives 1.
            sSQL = sSQL & "-- Get MLCTF Entry " & vbNewLine & _
                        "SELECT @Text_VC = [TEXT] " & vbNewLine & _
                        "    From MLCTF " & vbNewLine & _
                        "    WHERE [CODE]=@Counter_VC " & vbNewLine & vbNewLine & _
                        "IF @Text_VC IS NULL " & vbNewLine & _
                        "    -- If no entry then create 1, default to 1 " & vbNewLine & _
                        "    BEGIN " & vbNewLine & _
                        "    SET @TranNr_IN=1 " & vbNewLine & _
                        "    INSERT INTO MLCTF(Code, Text) " & vbNewLine & _
                        "    VALUES (@Counter_VC,CONVERT(varchar(10),@TranNr_IN)) " & vbNewLine & _
                        "    End " & vbNewLine

            ' The output is the stored value before any advance. For example, stored '57' with
            ' save flag 1 returns 57 and stores '58', while save flag 0 returns 57 and leaves
            ' '57'. On first use with save flag 1 the row is created as '1' and then updated to
            ' '2'.
            sSQL = sSQL & "Else " & vbNewLine & _
                        "    -- convert result to integer " & vbNewLine & _
                        "    SET @TranNr_IN=CONVERT(int, @Text_VC) " & vbNewLine & vbNewLine & _
                        "IF @A_Save_BT = 1 " & vbNewLine & _
                        "    BEGIN " & vbNewLine & _
                        "    -- Update MLCTF.CNTR09 " & vbNewLine & _
                        "    UPDATE MLCTF SET [Text] = CONVERT(varchar(10),@TranNr_IN+1) " & vbNewLine & _
                        "        WHERE [Code] = @Counter_VC " & vbNewLine & _
                        "    End " & vbNewLine & vbNewLine & _
                        "-- set the output parameter " & vbNewLine & _
                        "SET @A_Output_IN = @TranNr_IN " & vbNewLine & vbNewLine & _
                        "-- return successful " & vbNewLine & _
                        "RETURN 0"

            BLLDF.ExecuteSQL(1, sSQL)

            CreateSP10 = True

        Catch excep As Exception

        End Try

    End Function

    ''' <summary>
    ''' Installs inn_GL_NextVoucher with the same body as inn_GL_NextVoucherNr and the same 'CNTR10'
    ''' counter code. Both procedures therefore draw from one sequence, and a change to one body
    ''' would have to be copied to the other to keep them in step.
    ''' </summary>
    Private Function CreateSP9() As Boolean
        Try
            Dim bAlreadyExists As Boolean = ProcExists("inn_GL_NextVoucher")
            Dim sSQL As String
            If bAlreadyExists = True Then
                sSQL = "ALTER Procedure dbo.inn_GL_NextVoucher " & vbNewLine
            Else
                sSQL = "CREATE Procedure dbo.inn_GL_NextVoucher " & vbNewLine
            End If

            sSQL = sSQL & "    @A_Save_BT bit, " & vbNewLine & _
                "    @A_Output_IN int OUTPUT " & vbNewLine & vbNewLine & _
                "AS " & vbNewLine & _
                "-- ****************************************************** " & vbNewLine & _
                "-- dbo.inn_GL_NextVoucher " & vbNewLine & _
                "-- 29 Oct 2004, jdoe, initial keyin " & vbNewLine & _
                "-- Get Next Voucher Nr for G/L CNTR10 " & vbNewLine & _
                "-- Accepts: " & vbNewLine & _
                "--  @A_Save_BT - check if save the new value " & vbNewLine & _
                "--  @A_Output_IN - Next Transaction Nr " & vbNewLine & _
                "-- Returns: " & vbNewLine & _
                "--  0: Successful " & vbNewLine & _
                "--  -1: Error occurred " & vbNewLine & _
                "-- ****************************************************** " & vbNewLine & vbNewLine

            ' Same declarations and counter code as inn_GL_NextVoucherNr.
            sSQL = sSQL & "-- Don't show counts " & vbNewLine & _
                        "SET NOCOUNT ON " & vbNewLine & vbNewLine & _
                        "-- Declare variables " & vbNewLine & _
                        "DECLARE @TranNr_IN int " & vbNewLine & _
                        "DECLARE @Text_VC varchar(999) " & vbNewLine & _
                        "DECLARE @TranGL_IN int " & vbNewLine & _
                        "DECLARE @Counter_VC varchar(6) " & vbNewLine & vbNewLine & _
                        "-- Set Counter " & vbNewLine & _
                        "SET @Counter_VC = 'CNTR10' " & vbNewLine & vbNewLine

            sSQL = sSQL & "-- Get MLCTF Entry " & vbNewLine & _
                        "SELECT @Text_VC = [TEXT] " & vbNewLine & _
                        "    From MLCTF " & vbNewLine & _
                        "    WHERE [CODE]=@Counter_VC " & vbNewLine & vbNewLine & _
                        "IF @Text_VC IS NULL " & vbNewLine & _
                        "    -- If no entry then create 1, default to 1 " & vbNewLine & _
                        "    BEGIN " & vbNewLine & _
                        "    SET @TranNr_IN=1 " & vbNewLine & _
                        "    INSERT INTO MLCTF(Code, Text) " & vbNewLine & _
                        "    VALUES (@Counter_VC,CONVERT(varchar(10),@TranNr_IN)) " & vbNewLine & _
                        "    End " & vbNewLine & _
                        "Else " & vbNewLine & _
                        "    -- convert result to integer " & vbNewLine & _
                        "    SET @TranNr_IN=CONVERT(int, @Text_VC) " & vbNewLine & vbNewLine

            ' Same save-flag handling: the stored value is returned, and advanced by one only when
            ' @A_Save_BT is 1.
            sSQL = sSQL & "IF @A_Save_BT = 1 " & vbNewLine & _
                        "    BEGIN " & vbNewLine & _
                        "    -- Update MLCTF.CNTR09 " & vbNewLine & _
                        "    UPDATE MLCTF SET [Text] = CONVERT(varchar(10),@TranNr_IN+1) " & vbNewLine & _
                        "        WHERE [Code] = @Counter_VC " & vbNewLine & _
                        "    End " & vbNewLine & vbNewLine & _
                        "-- set the output parameter " & vbNewLine & _
                        "SET @A_Output_IN = @TranNr_IN " & vbNewLine & vbNewLine & _
                        "-- return successful " & vbNewLine & _
                        "RETURN 0"

            BLLDF.ExecuteSQL(1, sSQL)

            CreateSP9 = True

        Catch excep As Exception

        End Try

    End Function

    ''' <summary>
    ''' Installs inn_GL_NextTransactionNr, which hands out the next transaction number from counter
    ''' 'CNTR09' in MLCTF. It skips past numbers already used in MLG005T and always stores the
    ''' following value.
    ''' </summary>
    Private Function CreateSP8() As Boolean
        Try
            Dim bAlreadyExists As Boolean = ProcExists("inn_GL_NextTransactionNr")
            Dim sSQL As String
            If bAlreadyExists = True Then
                sSQL = "ALTER Procedure dbo.inn_GL_NextTransactionNr " & vbNewLine
            Else
                sSQL = "CREATE Procedure dbo.inn_GL_NextTransactionNr " & vbNewLine
            End If

            sSQL = sSQL & "@A_Output_IN int OUTPUT " & vbNewLine & _
                "AS " & vbNewLine & _
                "-- ****************************************************** " & vbNewLine & _
                "-- dbo.inn_GL_NextTransactionNr " & vbNewLine & _
                "-- 29 Oct 2004, jdoe, initial keyin " & vbNewLine & _
                "-- Get Next Transaction Nr for G/L CNTR09 " & vbNewLine & _
                "-- Accepts: " & vbNewLine & _
                "--  @A_Output_IN - Next Transaction Nr " & vbNewLine & _
                "-- Returns: " & vbNewLine & _
                "--  0: Successful " & vbNewLine & _
                "--  -1: Error occurred " & vbNewLine & _
                "-- ****************************************************** " & vbNewLine & vbNewLine & _
                "-- Don't show counts " & vbNewLine & _
                "SET NOCOUNT ON " & vbNewLine

            ' The UPDLOCK and HOLDLOCK hints inside the explicit transaction hold the counter row
            ' until COMMIT. A second caller blocks at this SELECT until the first has stored its
            ' advance, so two callers cannot read the same value.
            sSQL = sSQL & "-- Declare variables " & vbNewLine & _
                "DECLARE @TranNr_IN int " & vbNewLine & _
                "DECLARE @Text_VC varchar(999) " & vbNewLine & _
                "DECLARE @TranGL_IN int " & vbNewLine & _
                "DECLARE @Counter_VC varchar(6) " & vbNewLine & vbNewLine & _
                "SET @Counter_VC = 'CNTR09' " & vbNewLine & vbNewLine & _
                "BEGIN TRANSACTION " & vbNewLine & _
                "-- Get MLCTF Entry " & vbNewLine & _
                "SELECT @Text_VC = [TEXT] " & vbNewLine & _
                "    From MLCTF WITH (UPDLOCK, HOLDLOCK) " & vbNewLine & _
                "    WHERE [CODE]=@Counter_VC " & vbNewLine & vbNewLine

            ' A missing counter row is created holding '1', and 1 becomes the candidate number.
            sSQL = sSQL & "IF @Text_VC IS NULL " & vbNewLine & _
                "    -- If no entry then create 1, default to 1 " & vbNewLine & _
                "    BEGIN " & vbNewLine & _
                "    SET @TranNr_IN=1 " & vbNewLine & _
                "    INSERT INTO MLCTF(Code, Text) " & vbNewLine & _
                "    VALUES (@Counter_VC,CONVERT(varchar(10),@TranNr_IN)) " & vbNewLine & _
                "    End " & vbNewLine & _
                "Else " & vbNewLine & _
                "    -- convert result to integer " & vbNewLine & _
                "    SET @TranNr_IN=CONVERT(int, @Text_VC) " & vbNewLine & vbNewLine

            ' If the candidate already appears as a BkgTranNr in MLG005T, the candidate moves to
            ' the highest number used there plus one. Only MLG005T is checked.
            sSQL = sSQL & "-- Check if already used in MLG005T " & vbNewLine & _
                "SELECT @TranGL_IN = BkgTranNr " & vbNewLine & _
                "    From MLG005T " & vbNewLine & _
                "    WHERE BkgTranNr=@TranNr_IN " & vbNewLine & vbNewLine & _
                "-- if used then process " & vbNewLine & _
                "IF NOT @TranGL_IN IS NULL " & vbNewLine & _
                "    BEGIN " & vbNewLine & _
                "    -- get highest TranNr " & vbNewLine & _
                "    SELECT @TranGL_IN = Max(MLG005T.BkgTranNr) " & vbNewLine & _
                "    From MLG005T " & vbNewLine & vbNewLine

            ' For example, stored '120' with 120 present in MLG005T and a maximum of 135 returns
            ' 136 and stores '137'. If 120 is unused, it returns 120 and stores '121'.
            sSQL = sSQL & "    IF NOT @TranGL_IN IS NULL " & vbNewLine & _
                "        -- add 1 to it " & vbNewLine & _
                "        SET @TranNr_IN = @TranGL_IN +1 " & vbNewLine & _
                "    End " & vbNewLine & vbNewLine & _
                "-- Update MLCTF.CNTR09 " & vbNewLine & _
                "UPDATE MLCTF SET [Text] = CONVERT(varchar(10),@TranNr_IN+1) " & vbNewLine & _
                "    WHERE [Code] = @Counter_VC " & vbNewLine & _
                "COMMIT TRANSACTION " & vbNewLine & vbNewLine & _
                "-- set the output parameter " & vbNewLine & _
                "SET @A_Output_IN = @TranNr_IN " & vbNewLine & vbNewLine & _
                "-- return successful " & vbNewLine & _
                "RETURN 0"

            BLLDF.ExecuteSQL(1, sSQL)

            CreateSP8 = True

        Catch excep As Exception

        End Try

    End Function

    ''' <summary>
    ''' Installs inn_GL_FillChartOfAccounts, a one-time seed of [Chart of Accounts] from [Chart
    ''' Categories], the groups in MLG003 and the accounts in MLG001. It does nothing once the
    ''' target table holds any row.
    ''' </summary>
    Private Function CreateSP7() As Boolean
        Try
            Dim bAlreadyExists As Boolean = ProcExists("inn_GL_FillChartOfAccounts")
            Dim sSQL As String
            If bAlreadyExists = True Then
                sSQL = "ALTER Procedure dbo.inn_GL_FillChartOfAccounts " & vbNewLine
            Else
                sSQL = "CREATE Procedure dbo.inn_GL_FillChartOfAccounts " & vbNewLine
            End If

            sSQL = sSQL & "AS " & vbNewLine & _
                "-- ****************************************************** " & vbNewLine & _
                "-- dbo.inn_GL_FillChartOfAccounts " & vbNewLine & _
                "-- 3 Nov 2004, jdoe, initial keyin " & vbNewLine & _
                "-- Fill-in [Chart of Accounts] from " & vbNewLine & _
                "--  [Chart Categories], MLG001, MLG003 " & vbNewLine & _
                "-- Accepts: " & vbNewLine & _
                "-- Returns: " & vbNewLine & _
                "--  0: Successful " & vbNewLine & _
                "--  -1: Error occurred " & vbNewLine & _
                "-- ****************************************************** " & vbNewLine & vbNewLine

            ' @Return is preset to -1 for the error path. If Count(Nr) finds any row, the
            ' procedure jumps to the exit label and returns 0 without changes, so it never merges
            ' into existing data.
            sSQL = sSQL & "-- Don't show counts " & vbNewLine & _
                "SET NOCOUNT ON " & vbNewLine & vbNewLine & _
                "-- Declare Variables " & vbNewLine & _
                "DECLARE @Recs_IN int " & vbNewLine & _
                "DECLARE @Return int " & vbNewLine & vbNewLine & _
                "SET NOCOUNT ON " & vbNewLine & _
                "SET @Return = -1 " & vbNewLine & vbNewLine & _
                "SELECT @Recs_IN = Count(Nr) " & vbNewLine & _
                "    From [Chart of Accounts] " & vbNewLine & vbNewLine & _
                "IF @Recs_IN>0 " & vbNewLine & _
                "    GoTo ExitFillInChartOfAccounts " & vbNewLine & vbNewLine

            ' Step 1 copies the categories with Kind 0, storing the category number in Category.
            sSQL = sSQL & "BEGIN TRANSACTION " & vbNewLine & _
                "-- #1 Add Records from [Chart Categories] " & vbNewLine & _
                "INSERT INTO [Chart of Accounts] " & vbNewLine & _
                "    ( Code, Description, Kind, Category, " & vbNewLine & _
                "    [Date Entered], [Entered By], " & vbNewLine & _
                "        [Date Updated], [Updated By] ) " & vbNewLine & _
                "SELECT [Chart Categories].Code, " & vbNewLine & _
                "        [Chart Categories].Description, " & vbNewLine & _
                "    0 AS Expr1, [Chart Categories].Nr, " & vbNewLine & _
                "        [Chart Categories].[Date Entered], " & vbNewLine & _
                "    [Chart Categories].[Entered By], " & vbNewLine & _
                "        [Chart Categories].[Date Updated], " & vbNewLine & _
                "        [Chart Categories].[Updated By] " & vbNewLine & _
                "From [Chart Categories] " & vbNewLine & vbNewLine

            ' Step 2 adds the MLG003 groups. Each INSERT is followed by its own error test, so the
            ' first failure rolls back every step.
            sSQL = sSQL & "If @@ERROR<>0 " & vbNewLine & _
                "    BEGIN " & vbNewLine & _
                "    SET @RETURN=-1 " & vbNewLine & _
                "    GoTo ErrorFillInChartOfAccounts " & vbNewLine & _
                "    End " & vbNewLine & vbNewLine & _
                "-- #2 Add records from MLG003 " & vbNewLine & _
                "INSERT INTO [Chart of Accounts] " & vbNewLine & _
                "    ( Code, Description, Category, Kind, " & vbNewLine & _
                "    Class, [Group], Subgroup, [Vat Group Flag], " & vbNewLine & _
                "    [Depr Group Flag], type, [Date Entered], " & vbNewLine & _
                "    [Entered By], [Date Updated], [Updated By] ) " & vbNewLine

            ' Category is picked by position from '112234' using the group type: types 1 and 2
            ' give '1', 3 and 4 give '2', 5 gives '3' and 6 gives '4'. A type beyond 6 gives an
            ' empty string. Kind is the length of the group code, so a two-character code gets
            ' Kind 2.
            sSQL = sSQL & "SELECT DISTINCT MLG003.ChgCode, MLG003.Chgtext, " & vbNewLine & _
                "    SUBSTRING('112234',CONVERT( int, chgtype),1) AS Category, " & vbNewLine & _
                "    LEN(ChgCode) AS Kind, " & vbNewLine & _
                "    MLG003.Chgclass, MLG003.Chggroup, " & vbNewLine & _
                "    MLG003.Chgsubgroup, MLG003.Chgvat, " & vbNewLine & _
                "    MLG003.Chgdepr, CONVERT(int, [Chgtype]) AS Type, " & vbNewLine & _
                "    MLG003.[Date Entered], MLG003.[Entered By], " & vbNewLine & _
                "    MLG003.[Date Updated] , MLG003.[Updated By] " & vbNewLine & _
                "From MLG003 " & vbNewLine & _
                "ORDER BY LEN(ChgCode), ChgCode " & vbNewLine & vbNewLine

            sSQL = sSQL & "If @@ERROR<>0 " & vbNewLine & _
                "    BEGIN " & vbNewLine & _
                "    SET @RETURN=-1 " & vbNewLine & _
                "    GoTo ErrorFillInChartOfAccounts " & vbNewLine & _
                "    End " & vbNewLine & vbNewLine

            ' Step 3 adds the accounts, taking class, group and subgroup from their MLG003 group.
            sSQL = sSQL & "-- #3 Add records from MLG001/3 " & vbNewLine & _
                "INSERT INTO [Chart of Accounts] " & vbNewLine & _
                "        ( Code, Description, Category, Kind, " & vbNewLine & _
                "        Class, [Group], Subgroup, Type, VatCat, " & vbNewLine & _
                "        Locked, [Depr Account], Depr, [Comment 1], " & vbNewLine & _
                "        [Comment 2], [Allow FC], [FC Code], " & vbNewLine & _
                "        [Default Group], [Sett Account], " & vbNewLine & _
                "        [Date Entered], [Entered By], " & vbNewLine & _
                "        [Date Updated], [Updated By] ) " & vbNewLine

            ' Category comes from '11222222': account types 1 and 2 give '1', and types 3 to 8
            ' give '2'. Kind is fixed at 4. The INNER JOIN drops any account whose Chagroup has no
            ' matching MLG003 code.
            sSQL = sSQL & "SELECT DISTINCT MLG001.Chanum, MLG001.Chatext, " & vbNewLine & _
                "    SUBSTRING('11222222',CONVERT(int, Chatype),1) AS Expr1, " & vbNewLine & _
                "        4 AS Expr2, MLG003.Chgclass, " & vbNewLine & _
                "        MLG003.Chggroup, MLG003.Chgsubgroup, " & vbNewLine & _
                "        MLG001.ChaType, MLG001.Chavatcat, " & vbNewLine & _
                "        MLG001.Chalock, MLG001.Chanumdep, " & vbNewLine & _
                "        MLG001.Chadeprp, MLG001.Chacomm1, " & vbNewLine & _
                "        MLG001.Chacomm2, MLG001.ChaAllowFC, " & vbNewLine & _
                "        MLG001.ChaFCCode, MLG001.ChaDefaultGrp, " & vbNewLine & _
                "        MLG001.ChaSettAcct, MLG001.[Date Entered], " & vbNewLine & _
                "        MLG001.[Entered By], MLG001.[Date Updated], " & vbNewLine & _
                "        MLG001.[Updated By] " & vbNewLine & _
                "FROM MLG001 INNER JOIN MLG003 ON " & vbNewLine & _
                "        MLG001.Chagroup = MLG003.ChgCode collate Latin1_General_CI_AS " & vbNewLine & _
                "ORDER BY MLG001.Chanum " & vbNewLine & vbNewLine

            ' A successful run commits all three steps together and falls into the exit label,
            ' returning 0. The error label sits after it and is reached only by GOTO.
            sSQL = sSQL & "If @@ERROR<>0 " & vbNewLine & _
                "    BEGIN " & vbNewLine & _
                "    SET @RETURN=-1 " & vbNewLine & _
                "    GoTo ErrorFillInChartOfAccounts " & vbNewLine & _
                "    End " & vbNewLine & vbNewLine & _
                "COMMIT TRANSACTION " & vbNewLine & vbNewLine & _
                "ExitFillInChartOfAccounts: " & vbNewLine & _
                "    RETURN 0 " & vbNewLine & vbNewLine & _
                "ErrorFillInChartOfAccounts: " & vbNewLine & _
                "    ROLLBACK TRANSACTION " & vbNewLine & _
                "    RETURN @Return"

            BLLDF.ExecuteSQL(1, sSQL)

            CreateSP7 = True

        Catch excep As Exception

        End Try

    End Function

    ''' <summary>
    ''' Installs inn_GL_CreatetblTemp, which returns the per-account rows behind balance-sheet and
    ''' income-statement reports. It collects current-year sums, optionally previous-year sums and
    ''' budget sums into #tblTemp, each source adding its own rows. It can then remove accounts
    ''' whose current-year debits equal their credits.
    ''' </summary>
    Private Function CreateSP6() As Boolean

        Try
            Dim bAlreadyExists As Boolean = ProcExists("inn_GL_CreatetblTemp")
            Dim sSQL As String
            If bAlreadyExists = True Then
                sSQL = "ALTER Procedure dbo.inn_GL_CreatetblTemp " & vbNewLine
            Else
                sSQL = "CREATE Procedure dbo.inn_GL_CreatetblTemp " & vbNewLine
            End If

            ' @A_ShowAll_BT is the only parameter with a default (0), so callers may omit it.
            ' @A_Filter_VC is pasted into the dynamic SQL as it stands.
            sSQL = sSQL & "    @A_DateFrom_DT datetime, " & vbNewLine & _
                "    @A_DateTo_DT datetime, " & vbNewLine & _
                "    @A_DateFromPY_DT datetime, " & vbNewLine & _
                "    @A_DateToPY_DT datetime, " & vbNewLine & _
                "    @A_AcctStart_DT datetime, " & vbNewLine & _
                "    @A_AcctEnd_DT datetime, " & vbNewLine & _
                "    @A_AcctYear_VC varchar(4), " & vbNewLine & _
                "    @A_AcctStartPY_DT datetime, " & vbNewLine & _
                "    @A_AcctEndPY_DT datetime, " & vbNewLine & _
                "    @A_PrevYear_VC varchar(4), " & vbNewLine & _
                "    @A_IsPrevYear_BT bit, " & vbNewLine & _
                "    @A_IsIncome_BT bit, " & vbNewLine & _
                "    @A_ShowTrial_BT bit, " & vbNewLine & _
                "    @A_ShowBudget_BT bit, " & vbNewLine & _
                "    @A_ShowPrevYear_BT bit, " & vbNewLine & _
                "    @A_ShowAll_BT bit=0, " & vbNewLine & _
                "    @A_Filter_VC varchar(3000) " & vbNewLine & vbNewLine

            sSQL = sSQL & "AS " & vbNewLine & vbNewLine & _
                "-- ****************************************************** " & vbNewLine & _
                "-- dbo.inn_GL_CreatetblTemp" & vbNewLine & _
                "-- 29 March 2005, jdoe, initial keyin" & vbNewLine & _
                "-- Return tblTempxx for Balance Sheet & Income Statement" & vbNewLine & _
                "--  reports" & vbNewLine & _
                "-- 8 August 2005, jdoe, don't use MLG010 entries" & vbNewLine & _
                "-- Accepts:" & vbNewLine & _
                "--  @A_DateFrom_DT: Date From" & vbNewLine & _
                "--  @A_DateTo_DT: Date To" & vbNewLine & _
                "--  @A_DateFromPY_DT: Date From PY" & vbNewLine & _
                "--  @A_DateToPY_DT: Date To PY" & vbNewLine & _
                "--  @A_AcctStart_DT: CY Accounting Year Start" & vbNewLine & _
                "--  @A_AcctEnd_DT: CY Accounting Year End" & vbNewLine & _
                "--  @A_AcctYear_VC: CY Accounting Year" & vbNewLine & _
                "--  @A_AcctStartPY_DT: PY Accounting Year Start" & vbNewLine & _
                "--  @A_AcctEndPY_DT: PY Accounting Year End" & vbNewLine & _
                "--  @A_PrevYear_VC: PY Accounting Year" & vbNewLine & _
                "--  @A_IsPrevYear_BT: 1 if PY is working year" & vbNewLine & _
                "--  @A_IsIncome_BT: 1 if for Income Statement" & vbNewLine & _
                "--  @A_ShowTrial_BT: 1 if Trial Bookings are to be included" & vbNewLine & _
                "--  @A_ShowBudget_BT: 1 if Budget is included" & vbNewLine & _
                "--  @A_ShowPrevYear_BT: 1 if compared to PY" & vbNewLine

            ' Each INSERT fills only its own amount columns and leaves the others NULL. An account
            ' can therefore have separate rows for current year, previous year and budget in the
            ' returned set. The EXEC'd statements can write to #tblTemp because a temp table
            ' created in a procedure is visible to dynamic SQL it runs.
            sSQL = sSQL & "--  @A_Filter_VC: Filter" & vbNewLine & _
                "-- Returns:" & vbNewLine & _
                "--  0: Successful" & vbNewLine & _
                "--  -1: Error occurred" & vbNewLine & _
                "-- Uses:" & vbNewLine & _
                "--  inn_GL_MLG005wT" & vbNewLine & _
                "-- ******************************************************" & vbNewLine & vbNewLine & _
                "-- Don't show counts" & vbNewLine & _
                "SET NOCOUNT ON" & vbNewLine & vbNewLine & _
                "-- Create temporary table" & vbNewLine & _
                "CREATE TABLE #tblTemp" & vbNewLine & _
                "(" & vbNewLine & _
                "    SumOfPrevAmountDebit FLOAT NULL," & vbNewLine & _
                "    SumOfPrevAmountCredit FLOAT NULL," & vbNewLine & _
                "    Chanum varchar(10) NULL," & vbNewLine & _
                "    SumOfBkgAmountDebit FLOAT NULL," & vbNewLine & _
                "    SumOfBkgAmountCredit FLOAT NULL," & vbNewLine & _
                "    Chatext varchar(30) NULL," & vbNewLine & _
                "    Chatype varchar(1) NULL," & vbNewLine & _
                "    SumOfBudgetAmount FLOAT NULL," & vbNewLine & _
                ")" & vbNewLine & vbNewLine

            sSQL = sSQL & "--Declare Variables" & vbNewLine & _
                "DECLARE @SQL_VC varchar(8000)" & vbNewLine & _
                "DECLARE @Date1_VC varchar(20)" & vbNewLine & _
                "DECLARE @Date2_VC varchar(20)" & vbNewLine & _
                "DECLARE @PPStart_DT datetime" & vbNewLine & _
                "DECLARE @PPEnd_DT datetime" & vbNewLine & _
                "DECLARE @AcctPeriods_INT int" & vbNewLine & _
                "DECLARE @DateTemp_DT datetime" & vbNewLine & _
                "DECLARE @PeriodTemp_INT int" & vbNewLine & _
                "DECLARE @PeriodTemp1_INT int" & vbNewLine & _
                "DECLARE @TableName_VC varchar(25)" & vbNewLine & vbNewLine

            ' The balance sheet is cumulative and uses only an upper date bound; the income
            ' statement uses the DateFrom to DateTo range. With trial bookings shown, the source
            ' becomes the view that unions MLG005T and MLG005.
            sSQL = sSQL & "-- Show CY" & vbNewLine & _
                "SET @PeriodTemp_INT=ABS(DateDiff(m,@A_DateTo_DT,@A_AcctStart_DT)) + 1" & vbNewLine & _
                "SET @PeriodTemp1_INT=ABS(DateDiff(m,@A_DateFrom_DT,@A_AcctStart_DT)) + 1" & vbNewLine & _
                "IF @A_IsIncome_BT<>0" & vbNewLine & _
                "    SET @Date1_VC=CONVERT(varchar(12),@A_DateFrom_DT,101)" & vbNewLine & _
                "Else" & vbNewLine & _
                "    SET @Date1_VC=CONVERT(varchar(12),@A_AcctStart_DT,101)" & vbNewLine & _
                "SET @Date2_VC=CONVERT(varchar(12),@A_DateTo_DT,101)" & vbNewLine & vbNewLine & _
                "-- ## Calculate sum from MLG005 and/or MLG005T" & vbNewLine & _
                "-- get name" & vbNewLine & _
                "IF @A_ShowTrial_BT=0" & vbNewLine & _
                "    SET @TableName_VC='dbo.MLG005'" & vbNewLine & _
                "Else" & vbNewLine & _
                "    SET @TableName_VC='dbo.vw_GL_MLG005wT'" & vbNewLine & vbNewLine & _
                "-- show records" & vbNewLine & _
                "SET @SQL_VC = 'INSERT INTO #tblTemp '" & vbNewLine & _
                "    + '( Chanum, SumOfBkgamountDebit, SumOfBkgamountCredit, Chatext, ChaType ) '" & vbNewLine & _
                "    + 'SELECT DISTINCT Bkgacctnum, Sum(BkgamountDebit) AS SumOfPrevamountDebit, '" & vbNewLine & _
                "    + 'Sum(BkgamountCredit) AS SumOfPrevamountCredit, dbo.MLG001.Chatext, dbo.MLG001.ChaType '" & vbNewLine & _
                "    + 'FROM ' + @TableName_VC + ' INNER JOIN dbo.MLG001 ON '" & vbNewLine & _
                "    + @TableName_VC + '.Bkgacctnum = dbo.MLG001.Chanum '" & vbNewLine & _
                "IF @A_Filter_VC<>''" & vbNewLine & _
                "    SET @SQL_VC = @SQL_VC + @A_Filter_VC + ' AND ' " & vbNewLine

            ' After the join, a non-empty filter is followed by ' AND ', otherwise ' WHERE' is
            ' added. The filter text must therefore carry its own WHERE keyword. With no filter,
            ' an income run reads WHERE ((Bkgentrydate>=from) AND (Bkgentrydate<=to)), and a
            ' balance-sheet run keeps only the <= test.
            sSQL = sSQL & "Else" & vbNewLine & _
                "    SET @SQL_VC = @SQL_VC + ' WHERE'" & vbNewLine & vbNewLine & _
                "IF @A_IsIncome_BT=0" & vbNewLine & _
                "    SET @SQL_VC = @SQL_VC + ' ((Bkgentrydate<=CONVERT(DATETIME,''' + @Date2_VC + ''',101))) '" & vbNewLine & _
                "Else" & vbNewLine & _
                "    SET @SQL_VC = @SQL_VC + ' ((Bkgentrydate>=CONVERT(DATETIME,''' +  @Date1_VC + ''',101)) '" & vbNewLine & _
                "        + 'AND (Bkgentrydate<=CONVERT(DATETIME,''' + @Date2_VC + ''',101))) '" & vbNewLine & vbNewLine & _
                "SET @SQL_VC = @SQL_VC + ' GROUP BY ' +  @TableName_VC + '.Bkgacctnum, dbo.MLG001.Chatext, dbo.MLG001.ChaType'" & vbNewLine & _
                "EXEC (@SQL_VC)" & vbNewLine & vbNewLine & _
                "-- ## Show PY" & vbNewLine & _
                "IF @A_ShowPrevYear_BT<>0" & vbNewLine & _
                "    IF @A_IsPrevYear_BT<>0" & vbNewLine & _
                "        -- Show PrevPrevYear" & vbNewLine & _
                "        BEGIN" & vbNewLine & _
                "        SET @AcctPeriods_INT = DateDiff(m,@A_AcctStart_DT,@A_AcctEnd_DT)+1" & vbNewLine & _
                "        SET @PPEnd_DT=DateAdd(d,-1,@A_AcctStart_DT)" & vbNewLine & _
                "        SET @PPStart_DT=DateAdd(m,-1*@AcctPeriods_INT,@PPEnd_DT)+1" & vbNewLine

            ' When the previous year is the working year, the comparison year is the one before
            ' the accounting start. The period count is the month span plus one, 12 for a start in
            ' month 1 and an end in month 12. PPEnd is the day before the start. PPStart steps
            ' back that many months from PPEnd and adds one day, so a first-of-month start yields
            ' the same first-of-month one year earlier.
            sSQL = sSQL & "        IF @A_IsIncome_BT<>0" & vbNewLine & _
                "            BEGIN" & vbNewLine & _
                "            SET @PeriodTemp_INT=ABS(DateDiff(m,@A_DateFromPY_DT,@A_AcctStart_DT))" & vbNewLine & _
                "            SET @DateTemp_DT = DateAdd(m,@PeriodTemp_INT,@PPStart_DT)" & vbNewLine & _
                "            SET @Date1_VC=CONVERT(varchar(12),@DateTemp_DT,101)" & vbNewLine & _
                "            End" & vbNewLine & _
                "        SET @PeriodTemp_INT=ABS(DateDiff(m,@A_DateToPY_DT,@A_AcctStart_DT))+1" & vbNewLine & _
                "        SET @DateTemp_DT = DateAdd(m,@PeriodTemp_INT,@PPStart_DT)-1" & vbNewLine & _
                "        SET @Date2_VC=CONVERT(varchar(12),@DateTemp_DT,101)" & vbNewLine & _
                "        SET @SQL_VC = 'INSERT INTO #tblTemp ( Chanum, SumOfPrevamountDebit, '" & vbNewLine & _
                "                + 'SumOfPrevamountCredit, Chatext, ChaType ) '" & vbNewLine & _
                "                + 'SELECT DISTINCT Bkgacctnum, Sum(BkgamountDebit) AS '" & vbNewLine & _
                "                + 'SumOfPrevamountDebit, Sum(BkgamountCredit) AS SumOfPrevamountCredit, '" & vbNewLine & _
                "                + 'dbo.MLG001.Chatext, dbo.MLG001.ChaType '" & vbNewLine & _
                "                + 'FROM dbo.MLG005 INNER JOIN MLG001 ON '" & vbNewLine

            ' In this branch the upper bound is PPStart plus the month span from the accounting
            ' start to DateToPY, plus one month, minus one day. DateToPY two months after the
            ' start gives the end of PPStart's third month. This query always reads MLG005 and
            ' ignores both the trial flag and the filter.
            sSQL = sSQL & "                + 'dbo.MLG005.Bkgacctnum = MLG001.Chanum '" & vbNewLine & _
                "        IF @A_IsIncome_BT<>0" & vbNewLine & _
                "            SET @SQL_VC = @SQL_VC + 'WHERE ((Bkgentrydate>=CONVERT(DATETIME,''' + @Date1_VC + ''',101)) '" & vbNewLine & _
                "                + 'AND (Bkgentrydate<=CONVERT(DATETIME,''' + @Date2_VC + ''',101)))'" & vbNewLine & _
                "        Else" & vbNewLine & _
                "            SET @SQL_VC = @SQL_VC + 'WHERE ((Bkgentrydate<=CONVERT(DATETIME,''' + @Date2_VC + ''',101))) '" & vbNewLine & _
                "        SET @SQL_VC = @SQL_VC + 'GROUP BY Bkgacctnum, MLG001.Chatext, MLG001.ChaType;'" & vbNewLine & _
                "        EXEC (@SQL_VC)" & vbNewLine & _
                "        End" & vbNewLine & _
                "    Else" & vbNewLine & _
                "        -- Not Previous Year" & vbNewLine & _
                "        BEGIN" & vbNewLine & _
                "        SET @PeriodTemp_INT=ABS(DateDiff(m,@A_DateToPY_DT,@A_AcctStartPY_DT)) + 1" & vbNewLine & _
                "        IF @A_IsIncome_BT<>0" & vbNewLine & _
                "            BEGIN" & vbNewLine & _
                "            SET @PeriodTemp1_INT=ABS(DateDiff(m,@A_DateFromPY_DT,@A_AcctStartPY_DT)) + 1" & vbNewLine

            ' Otherwise the comparison year runs from @A_AcctStartPY_DT. The upper bound is the
            ' last day of the month that contains DateToPY's offset from that start. For example,
            ' an offset of two months gives start plus three months minus one day.
            sSQL = sSQL & "            SET @Date1_VC=CONVERT(varchar(12),@A_DateFromPY_DT,101)" & vbNewLine & _
                "            End" & vbNewLine & _
                "        Else" & vbNewLine & _
                "            SET @Date1_VC=CONVERT(varchar(12),@A_AcctStartPY_DT,101)" & vbNewLine & vbNewLine & _
                "        SET @DateTemp_DT = DateAdd(m,@PeriodTemp_INT,@A_AcctStartPY_DT)-1" & vbNewLine & _
                "        SET @Date2_VC=CONVERT(varchar(12),@DateTemp_DT,101)" & vbNewLine & _
                "        IF @A_ShowTrial_BT=0" & vbNewLine & _
                "            SET @TableName_VC='dbo.MLG005'" & vbNewLine & _
                "        Else" & vbNewLine & _
                "            SET @TableName_VC='dbo.vw_GL_MLG005wT'" & vbNewLine & vbNewLine & _
                "        -- show records" & vbNewLine & _
                "        SET @SQL_VC = 'INSERT INTO #tblTemp '" & vbNewLine & _
                "            + '( Chanum, SumOfPrevamountDebit, SumOfPrevamountCredit, Chatext, ChaType ) '" & vbNewLine & _
                "            + 'SELECT DISTINCT Bkgacctnum, Sum(BkgamountDebit) AS SumOfPrevamountDebit, '" & vbNewLine & _
                "            + 'Sum(BkgamountCredit) AS SumOfPrevamountCredit, dbo.MLG001.Chatext, dbo.MLG001.ChaType '" & vbNewLine

            ' Like the current-year query, this branch honours the trial flag and the filter text.
            sSQL = sSQL & "            + 'FROM ' + @TableName_VC + ' INNER JOIN dbo.MLG001 ON '" & vbNewLine & _
                "            + @TableName_VC + '.Bkgacctnum = dbo.MLG001.Chanum '" & vbNewLine & _
                "        IF @A_Filter_VC<>''" & vbNewLine & _
                "            SET @SQL_VC = @SQL_VC + @A_Filter_VC + ' AND '" & vbNewLine & _
                "        Else" & vbNewLine & _
                "            SET @SQL_VC = @SQL_VC + ' WHERE'" & vbNewLine & _
                "        IF @A_IsIncome_BT<>0" & vbNewLine & _
                "            SET @SQL_VC = @SQL_VC + ' ((Bkgentrydate>=CONVERT(DATETIME,''' +  @Date1_VC + ''',101)) '" & vbNewLine & _
                "                + 'AND (Bkgentrydate<=CONVERT(DATETIME,''' + @Date2_VC + ''',101))) '" & vbNewLine & _
                "        Else" & vbNewLine & _
                "            SET @SQL_VC = @SQL_VC + ' ((Bkgentrydate<=CONVERT(DATETIME,''' + @Date2_VC + ''',101))) '" & vbNewLine & _
                "        SET @SQL_VC = @SQL_VC + 'GROUP BY ' +  @TableName_VC + '.Bkgacctnum, dbo.MLG001.Chatext, dbo.MLG001.ChaType'" & vbNewLine & _
                "        EXEC (@SQL_VC)" & vbNewLine & _
                "        End" & vbNewLine & vbNewLine
            ' Budget bounds are rebuilt as 'M/1/YYYY' strings, the first day of the month, and
            ' parsed with style 101. A BudgetPeriod on the first day of DateTo's month is
            ' therefore included.
            sSQL = sSQL & _
                "-- ##Show Budget" & vbNewLine & _
                "IF @A_ShowBudget_BT<>0" & vbNewLine & _
                "    BEGIN" & vbNewLine & _
                "    IF @A_IsIncome_BT<>0" & vbNewLine & _
                "        SET @Date1_VC = CAST(MONTH(@A_DateFrom_DT) AS VARCHAR(2)) + '/1/'" & vbNewLine & _
                "            + CAST(YEAR(@A_DateFrom_DT) AS VARCHAR(4))" & vbNewLine & _
                "    Else" & vbNewLine & _
                "        SET @Date1_VC = CAST(MONTH(@A_AcctStart_DT) AS VARCHAR(2)) + '/1/'" & vbNewLine & _
                "            + CAST(YEAR(@A_AcctStart_DT) AS VARCHAR(4))" & vbNewLine & _
                "    SET @Date2_VC = CAST(MONTH(@A_DateTo_DT) AS VARCHAR(2)) + '/1/'" & vbNewLine & _
                "        + CAST(YEAR(@A_DateTo_DT) AS VARCHAR(4))" & vbNewLine & _
                "    SET @SQL_VC ='INSERT INTO #tblTemp (Chanum, SumOfBudgetAmount, Chatext, Chatype)" & vbNewLine & _
                "        SELECT DISTINCT Budget.BudgetAcctNum, Sum(Budget.BudgetAmount) AS" & vbNewLine & _
                "        SumOfBudgetAmount , MLG001.Chatext, MLG001.Chatype" & vbNewLine

            ' Income runs take budgets between the two month starts; balance-sheet runs take every
            ' budget up to DateTo's month. The filter text is not applied to budgets.
            sSQL = sSQL & _
                "        FROM Budget INNER JOIN MLG001 ON Budget.BudgetAcctnum = MLG001.Chanum '" & vbNewLine & _
                "    IF @A_ISIncome_BT<>0" & vbNewLine & _
                "        BEGIN" & vbNewLine & _
                "        SET @Date1_VC = CAST(MONTH(@A_DateFrom_DT) AS VARCHAR(2)) + '/1/'" & vbNewLine & _
                "            + CAST(YEAR(@A_DateFrom_DT) AS VARCHAR(4))" & vbNewLine & _
                "        SET @SQL_VC = @SQL_VC + 'WHERE ((Budget.BudgetPeriod >=CONVERT(DATETIME,''' + @Date1_VC + ''',101)) AND" & vbNewLine & _
                "            (Budget.BudgetPeriod <=CONVERT(DATETIME,''' + @Date2_VC + ''',101))) '" & vbNewLine & _
                "        End" & vbNewLine & _
                "    Else" & vbNewLine & _
                "        SET @SQL_VC = @SQL_VC + 'WHERE ((Budget.BudgetPeriod<=CONVERT(DATETIME,''' + @Date2_VC + ''',101))) '" & vbNewLine & vbNewLine & _
                "    SET @SQL_VC = @SQL_VC + 'GROUP BY Budget.BudgetAcctNum, MLG001.Chatext, MLG001.ChaType'" & vbNewLine & _
                "    EXEC (@SQL_VC)" & vbNewLine & _
                "    End" & vbNewLine & vbNewLine
            ' Accounts whose total current-year debits equal their credits are deleted together
            ' with all their rows, previous-year and budget rows included. For example, debit 500
            ' and credit 500 with a budget of 300 removes the account entirely.
            sSQL = sSQL & _
                "-- delete records of zero-valued accounts if @A_ShowAll_BT=0" & vbNewLine & _
                "IF @A_ShowAll_BT=0" & vbNewLine & _
                "    BEGIN" & vbNewLine & _
                "    DELETE FROM #tblTemp" & vbNewLine & _
                "    FROM #tblTemp" & vbNewLine & _
                "    WHERE Chanum IN" & vbNewLine & _
                "        (SELECT Chanum  FROM #tblTemp" & vbNewLine & _
                "        GROUP BY Chanum" & vbNewLine & _
                "        HAVING sum(Isnull(SumOfBkgamountDebit,0))=sum(Isnull(SumOfBkgamountcredit,0)))" & vbNewLine & _
                "    End" & vbNewLine & vbNewLine & vbNewLine
            ' The returned set is one unaggregated list of the rows collected, ordered by account.
            sSQL = sSQL & _
                "-- return records" & vbNewLine & _
                "SELECT *" & vbNewLine & _
                "FROM #tblTemp" & vbNewLine & _
                "ORDER BY Chanum"

            BLLDF.ExecuteSQL(1, sSQL)

            CreateSP6 = True

        Catch excep As Exception

        End Try

    End Function

    ''' <summary>
    ''' Installs inn_GL_CreateMLGTree, which rebuilds MLGTree with one row per MLG001 account. Each
    ''' row carries the codes and texts of the account's class, group and subgroup, taken from the
    ''' account's MLG003 group.
    ''' </summary>
    Private Function CreateSP5() As Boolean
        Try
            Dim bAlreadyExists As Boolean = ProcExists("inn_GL_CreateMLGTree")
            Dim sSQL As String
            If bAlreadyExists = True Then
                sSQL = "ALTER Procedure dbo.inn_GL_CreateMLGTree " & vbNewLine
            Else
                sSQL = "CREATE Procedure dbo.inn_GL_CreateMLGTree " & vbNewLine
            End If

            sSQL = sSQL & "AS " & vbNewLine & _
                "-- ****************************************************** " & vbNewLine & _
                "-- dbo.inn_GL_CreateMLGTree " & vbNewLine & _
                "-- 3 Nov 2004, jdoe, initial keyin " & vbNewLine & _
                "-- Create MLGTree " & vbNewLine & _
                "-- Accepts: " & vbNewLine & _
                "-- Returns: " & vbNewLine & _
                "--  0: Successful " & vbNewLine & _
                "--  -1: Error occurred " & vbNewLine & _
                "-- ****************************************************** " & vbNewLine & vbNewLine

            ' The truncate and the insert share one transaction, so a failed insert restores the
            ' previous tree.
            sSQL = sSQL & "-- Don't show counts " & vbNewLine & _
                "SET NOCOUNT ON " & vbNewLine & vbNewLine & _
                "BEGIN TRANSACTION " & vbNewLine & vbNewLine & _
                "-- #1 Make sure that there is no record on the table " & vbNewLine & _
                "TRUNCATE TABLE MLGTree " & vbNewLine & vbNewLine & _
                "IF @@ERROR<>0 " & vbNewLine & _
                "    GoTo ErrorExit " & vbNewLine & vbNewLine

            ' MLG003 is joined four times: once for the account's own group row, then three times
            ' to resolve its class, group and subgroup codes into texts. LEFT JOINs keep accounts
            ' with no matching group, leaving those columns NULL. Every join compares under
            ' Latin1_General_CI_AS to avoid collation conflicts.
            sSQL = sSQL & "-- #2 Insert to MLGTree " & vbNewLine & _
                "INSERT INTO MLGTREE " & vbNewLine & _
                "    (Chanum, Class, [Class Text], " & vbNewLine & _
                "    [Group], [Group Text], Subgroup, [Subgroup Text], " & vbNewLine & _
                "    ChCType, ChGType, [Date Entered], [Entered By]) " & vbNewLine & _
                "SELECT MLG001.Chanum, MLG003_1.ChgCode AS Class, " & vbNewLine & _
                "    MLG003_1.Chgtext AS [Class Text], MLG003_2.ChgCode AS [Group], " & vbNewLine & _
                "    MLG003_2.Chgtext AS [Group Text], MLG003_3.ChgCode AS Subgroup, " & vbNewLine & _
                "    MLG003_3.Chgtext AS [Subgroup Text], MLG003_1.Chgtype AS ChCType, " & vbNewLine & _
                "    MLG003_2.Chgtype AS ChGType, GetDate() As Expr1, USER as Expr2 " & vbNewLine & _
                "FROM (((MLG001 LEFT JOIN MLG003 ON MLG001.Chagroup = MLG003.ChgCode collate Latin1_General_CI_AS ) " & vbNewLine & _
                "    LEFT JOIN MLG003 AS MLG003_1 ON MLG003.Chgclass = MLG003_1.ChgCode collate Latin1_General_CI_AS ) " & vbNewLine & _
                "    LEFT JOIN MLG003 AS MLG003_2 ON MLG003.Chggroup = MLG003_2.ChgCode collate Latin1_General_CI_AS ) " & vbNewLine & _
                "    LEFT JOIN MLG003 AS MLG003_3 ON MLG003.Chgsubgroup = MLG003_3.ChgCode collate Latin1_General_CI_AS " & vbNewLine & _
                "ORDER BY MLG001.Chanum;" & vbNewLine

            sSQL = sSQL & "IF @@ERROR <>0 " & vbNewLine & _
                "    GoTo ErrorExit " & vbNewLine & vbNewLine & _
                "COMMIT TRANSACTION " & vbNewLine & vbNewLine & _
                "RETURN 0 " & vbNewLine & vbNewLine & _
                "ErrorExit: " & vbNewLine & _
                "    ROLLBACK TRANSACTION " & vbNewLine & _
                "    RETURN -1"

            BLLDF.ExecuteSQL(1, sSQL)

            CreateSP5 = True

        Catch excep As Exception

        End Try

    End Function
    ''' <summary>
    ''' Installs inn_GL_CreateMLG005wT, which recreates the view vw_GL_MLG005wT as MLG005T UNION ALL
    ''' MLG005 using MLG005's current column list. The view's columns are fixed when this procedure
    ''' runs, so it has to run again after MLG005's columns change.
    ''' </summary>
    Private Function CreateSP4() As Boolean
        Try
            Dim bAlreadyExists As Boolean = ProcExists("inn_GL_CreateMLG005wT")
            Dim sSQL As String
            If bAlreadyExists = True Then
                sSQL = "ALTER Procedure dbo.inn_GL_CreateMLG005wT " & vbNewLine
            Else
                sSQL = "CREATE Procedure dbo.inn_GL_CreateMLG005wT " & vbNewLine
            End If

            sSQL = sSQL & "AS " & vbNewLine & _
                "-- ****************************************************** " & vbNewLine & _
                "-- dbo.inn_GL_CreateMLG005wT " & vbNewLine & _
                "-- 8 Dec 2004, jdoe, initial keyin " & vbNewLine & _
                "-- Create the view vw_GL_MLG005wT " & vbNewLine & _
                "-- Accepts: " & vbNewLine & _
                "-- Returns: " & vbNewLine & _
                "--   Error code" & vbNewLine & _
                "-- Uses: " & vbNewLine & _
                "-- ****************************************************** " & vbNewLine & vbNewLine

            ' The old view is dropped first because CREATE VIEW fails when the name already
            ' exists.
            sSQL = sSQL & "-- Delete view If it exists " & vbNewLine & _
                        "IF EXISTS(SELECT name FROM sysobjects " & vbNewLine & _
                        "    WHERE name = 'vw_GL_MLG005wT') " & vbNewLine & _
                        "    DROP VIEW dbo.vw_GL_MLG005wT " & vbNewLine & vbNewLine & _
                        "-- declare variables " & vbNewLine & _
                        "DECLARE @FieldNames_VC as nvarchar(2000) " & vbNewLine & _
                        "DECLARE @Field_VC as nvarchar(200) " & vbNewLine & _
                        "DECLARE @ViewSQL_VC as nvarchar(3000) " & vbNewLine & vbNewLine & _
                        "SET NOCOUNT ON " & vbNewLine & vbNewLine

            ' The column list is built the same way as in inn_All_Returnfieldnames, but from
            ' MLG005 only. The same list is used for both halves of the union, so MLG005T must
            ' have every MLG005 column.
            sSQL = sSQL & "--declare cursor " & vbNewLine & _
                        "--use fields found in MLG005 " & vbNewLine & _
                        "DECLARE Fields_cursor CURSOR FOR " & vbNewLine & _
                        "    SELECT dbo.syscolumns.name " & vbNewLine & _
                        "    FROM dbo.syscolumns INNER JOIN dbo.sysobjects " & vbNewLine & _
                        "    ON dbo.syscolumns.id=dbo.sysobjects.id " & vbNewLine & _
                        "    WHERE dbo.sysobjects.xtype='U' and dbo.sysobjects.name='MLG005' " & vbNewLine & _
                        "    ORDER BY dbo.sysobjects.name, dbo.syscolumns.colorder " & vbNewLine & vbNewLine

            ' Starting from a single space lets the first column skip the comma, since LEN ignores
            ' trailing blanks. The list grows to ' [c1], [c2], ...'.
            sSQL = sSQL & "-- make sure that the field names variable can be used " & vbNewLine & _
                        "SET @FieldNames_VC=' ' " & vbNewLine & vbNewLine & _
                        "-- open cursor to get field names " & vbNewLine & _
                        "OPEN Fields_cursor " & vbNewLine & vbNewLine & _
                        "-- get first record " & vbNewLine & _
                        "FETCH NEXT FROM Fields_Cursor " & vbNewLine & _
                        "    INTO @Field_VC " & vbNewLine & vbNewLine & _
                        "WHILE @@FETCH_STATUS=0 " & vbNewLine & _
                        "BEGIN " & vbNewLine & _
                        "    IF LEN(@FieldNames_VC)>0 " & vbNewLine & _
                        "    BEGIN " & vbNewLine

            sSQL = sSQL & "        -- place comma as separator " & vbNewLine & _
                        "        SET @FieldNames_VC=@FieldNames_VC+', ' " & vbNewLine & _
                        "    End " & vbNewLine & _
                        "    -- append to the field names variable " & vbNewLine & _
                        "    SET @FieldNames_VC=@FieldNames_VC+'['+@Field_VC+']' " & vbNewLine & _
                        "    -- get next record " & vbNewLine & _
                        "    FETCH NEXT FROM Fields_Cursor " & vbNewLine & _
                        "        INTO @Field_VC " & vbNewLine & _
                        "End " & vbNewLine & vbNewLine

            ' The view text is run through EXECUTE because CREATE VIEW has to be the only
            ' statement in its batch. UNION ALL keeps duplicate rows, so a line present in both
            ' tables appears twice.
            sSQL = sSQL & "-- close the cursor " & vbNewLine & _
                        "Close Fields_cursor " & vbNewLine & vbNewLine & _
                        "-- be a good citizen and deallocate the memory used by the cursor " & vbNewLine & _
                        "DEALLOCATE Fields_cursor " & vbNewLine & vbNewLine & _
                        "-- create the view SQL " & vbNewLine & _
                        "SET @ViewSQL_VC = 'CREATE View dbo.vw_GL_MLG005wT AS " & vbNewLine & _
                        "    SELECT ' + @FieldNames_VC + ' FROM MLG005T " & vbNewLine & _
                        "    Union All " & vbNewLine & _
                        "    SELECT ' + @FieldNames_VC + ' FROM MLG005'  " & vbNewLine & vbNewLine

            ' @@ERROR reflects the EXECUTE just before it, so a rejected view definition returns
            ' -1.
            sSQL = sSQL & _
                        "-- create view! " & vbNewLine & _
                        "EXECUTE (@ViewSQL_VC) " & vbNewLine & vbNewLine & _
                        "-- exit and return success! " & vbNewLine & _
                        "IF @@ERROR<>0 " & vbNewLine & _
                        " RETURN -1 " & vbNewLine & _
                        "ELSE " & vbNewLine & _
                        " RETURN 0 " & vbNewLine & _
                        "-- exit and return success! "
            BLLDF.ExecuteSQL(1, sSQL)

            CreateSP4 = True

        Catch excep As Exception

        End Try

    End Function
    ''' <summary>
    ''' Installs inn_GL_AutoDepreciation. For every account with a depreciation account set, it
    ''' posts a balanced pair of MLG005T lines for the account's absolute balance times its
    ''' depreciation rate, using fresh transaction and voucher numbers.
    ''' </summary>
    Private Function CreateSP3() As Boolean
        Try
            Dim bAlreadyExists As Boolean = ProcExists("inn_GL_AutoDepreciation")
            Dim sSQL As String
            If bAlreadyExists = True Then
                sSQL = "ALTER Procedure dbo.inn_GL_AutoDepreciation " & vbNewLine
            Else
                sSQL = "CREATE Procedure dbo.inn_GL_AutoDepreciation " & vbNewLine
            End If

            ' Booking date, group, voucher date and text are only stamped onto the created lines.
            ' None of them limits which balances are used.
            sSQL = sSQL & "    @A_BookingDate_DT datetime, " & vbNewLine & _
                "    @A_BookingGroup_VC varchar(3), " & vbNewLine & _
                "    @A_VoucherDate_DT datetime, " & vbNewLine & _
                "    @A_Text_VC varchar(50), " & vbNewLine & _
                "    @A_IncludeTrial_BT bit " & vbNewLine & vbNewLine & _
                "AS " & vbNewLine
            sSQL = sSQL & "-- ****************************************************** " & vbNewLine & _
                "-- dbo.inn_GL_AutoDepreciation " & vbNewLine & _
                "-- 29 Oct 2004, jdoe, initial keyin " & vbNewLine & _
                "-- Create Autodepreciation records " & vbNewLine & _
                "-- Accepts: " & vbNewLine & _
                "--  @A_BookingDate_DT - Bkgentrydate " & vbNewLine & _
                "--  @A_BookingGroup_VC - Bkgvouchgr " & vbNewLine & _
                "--  @A_VoucherDate_DT - Bkgvoudate " & vbNewLine & _
                "--  @A_Text_VC - Bkgtext " & vbNewLine & _
                "--  @A_IncludeTrial_BT - true if include MLG005T entries " & vbNewLine & _
                "-- Returns: " & vbNewLine & _
                "--  0: Successful " & vbNewLine & _
                "--  -1: Error occurred " & vbNewLine & _
                "-- Uses: " & vbNewLine & _
                "--  inn_GL_NextTransactionNr " & vbNewLine & _
                "--  inn_GL_NextVoucherNr " & vbNewLine & _
                "-- ****************************************************** " & vbNewLine & vbNewLine
            ' This existence test looks for '#tmpSum' by name in INFORMATION_SCHEMA.TABLES before
            ' the CREATE TABLE below.
            sSQL = sSQL & "IF EXISTS(SELECT Table_Name from INFORMATION_SCHEMA.TABLES " & vbNewLine & _
                "    WHERE Table_Name = '#tmpSum') " & vbNewLine & _
                "    DROP TABLE #tmpSum " & vbNewLine & vbNewLine
            sSQL = sSQL & "-- create temporary table " & vbNewLine & _
                "CREATE TABLE #tmpSum " & vbNewLine & _
                "( " & vbNewLine & _
                "    Account varchar(10), " & vbNewLine & _
                "    Debit float, " & vbNewLine & _
                "    Credit float, " & vbNewLine & _
                "    FC Float " & vbNewLine & _
                ") " & vbNewLine & vbNewLine
            ' Sums every posted MLG005 entry of accounts whose Chanumdep is not empty, with no
            ' date limit, one row per account.
            sSQL = sSQL & "-- Don't show counts " & vbNewLine & _
                "SET NOCOUNT ON " & vbNewLine & vbNewLine & _
                "-- Insert to #tmpSum records from MLG005 " & vbNewLine & _
                "INSERT INTO #tmpSum ( Account, Debit, Credit, FC ) " & vbNewLine & _
                "SELECT Bkgacctnum, " & vbNewLine & _
                "        SUM(BkgamountDebit) AS SumOfBkgAmountDebit, " & vbNewLine & _
                "    SUM(BkgamountCredit) AS SumOfBkgAmountCredit, " & vbNewLine & _
                "    SUM(BkgFCAmount) As SumOfBkgFCAmount " & vbNewLine & _
                "FROM MLG005 INNER JOIN MLG001 ON Bkgacctnum = Chanum collate Latin1_General_CI_AS " & vbNewLine & _
                "WHERE (Chanumdep<>N'') " & vbNewLine & _
                "GROUP BY Bkgacctnum " & vbNewLine & vbNewLine
            ' With trial bookings included, MLG005T sums are added as separate rows. An account
            ' with both kinds of entries then gets two depreciation postings, one per source.
            sSQL = sSQL & "IF @A_IncludeTrial_BT = 1 " & vbNewLine & _
                "    -- include records from MLG005T if @A_IncludeTrial is True " & vbNewLine & _
                "    BEGIN " & vbNewLine & _
                "    INSERT INTO #tmpSum ( Account, Debit, Credit, FC ) " & vbNewLine & _
                "    SELECT BkgAcctNum, " & vbNewLine & _
                "        Sum(BkgAmountDebit) AS SumOfBkgAmountDebit, " & vbNewLine & _
                "        Sum(BkgAmountCredit) AS SumOfBkgAmountCredit , " & vbNewLine & _
                "        Sum(BkgFCAmount) As SumOfBkgFCAmount " & vbNewLine & _
                "    FROM MLG005T INNER JOIN MLG001 ON BkgAcctnum = MLG001.Chanum collate Latin1_General_CI_AS " & vbNewLine & _
                "    WHERE (Chanumdep<>N'') " & vbNewLine & _
                "    GROUP BY BkgAcctNum; " & vbNewLine & _
                "    End " & vbNewLine & vbNewLine

            ' The base is the absolute difference of debit and credit, so a credit-heavy balance
            ' depreciates the same way as a debit-heavy one. Chadeprp is fetched as the rate and
            ' Chanumdep as the opposite account.
            sSQL = sSQL & "-- create cursor from #tempSum " & vbNewLine & _
                "DECLARE Records_CUR CURSOR LOCAL " & vbNewLine & _
                "FORWARD_ONLY " & vbNewLine & _
                "FOR " & vbNewLine & _
                "SELECT Account, Chanumdep, Chatext, abs(Debit-Credit) as AmtBase, " & vbNewLine & _
                "    Chadeprp " & vbNewLine & _
                "    FROM #tmpSum, MLG001 " & vbNewLine & _
                "    WHERE #tmpSum.Account = MLG001.Chanum collate Latin1_General_CI_AS " & vbNewLine & vbNewLine

            ' The transaction covers every posting and the nested counter calls, so any failure
            ' rolls back both the lines and the counter advances.
            sSQL = sSQL & "--Declare Variables " & vbNewLine & _
                        "DECLARE @Account_VC varchar(10) " & vbNewLine & _
                        "DECLARE @AccountOpp_VC varchar(10) " & vbNewLine & _
                        "DECLARE @Text_VC varchar(50) " & vbNewLine & _
                        "DECLARE @AmountBase_FL float " & vbNewLine & _
                        "DECLARE @Amount_FL float " & vbNewLine & _
                        "DECLARE @Percent_FL float " & vbNewLine & _
                        "DECLARE @Trans_IN int " & vbNewLine & _
                        "DECLARE @Voucher_IN int " & vbNewLine & vbNewLine & _
                        "BEGIN TRANSACTION " & vbNewLine & _
                        "-- open cursor " & vbNewLine & _
                        "OPEN Records_CUR " & vbNewLine & vbNewLine

            ' Amount is base times rate as stored, with NULLs counted as 0 and no division by 100.
            ' Debit 10000 and credit 2000 give a base of 8000, and a rate of 0.1 gives 800. The
            ' first line debits the account with the depreciation account as opposite, sequence 1.
            sSQL = sSQL & "FETCH FROM Records_CUR INTO @Account_VC, @AccountOpp_VC, @Text_VC, @AmountBase_FL, @Percent_FL " & vbNewLine & _
                "IF @@ERROR<>0 " & vbNewLine & _
                "    GOTO ErrorExit  -- exit if error " & vbNewLine & vbNewLine & _
                "WHILE @@FETCH_STATUS = 0 " & vbNewLine & _
                "    BEGIN " & vbNewLine & _
                "    SET @Amount_FL = ISNULL(@AmountBase_FL,0.0)*ISNULL(@Percent_FL,0.0) " & vbNewLine & _
                "    EXECUTE inn_GL_NextTransactionNr @Trans_IN OUTPUT " & vbNewLine & _
                "    EXECUTE inn_GL_NextVoucherNr 1, @Voucher_IN OUTPUT " & vbNewLine & vbNewLine & _
                "    -- first record " & vbNewLine & _
                "    INSERT INTO MLG005T(Bkgacctnum, BkgacctnumOpp, BkgamountDebit, BkgamountCredit, " & vbNewLine & _
                "        Bkgvoucher, BkgTranNr, Bkgentrydate, Bkgvouchergr, Bkgvoudate, " & vbNewLine & _
                "        BkgText, [Date Entered], [Entered By], Bkgvouchseq) " & vbNewLine & _
                "        VALUES (@Account_VC, @AccountOpp_VC, @Amount_FL, 0, " & vbNewLine & _
                "        @Voucher_IN, @Trans_IN, @A_BookingDate_DT, @A_BookingGroup_VC, " & vbNewLine & _
                "        @A_VoucherDate_DT, @A_Text_VC, GETDATE(), USER,1) " & vbNewLine & vbNewLine

            ' The second line mirrors the first: it credits the depreciation account with the
            ' original account as opposite, sequence 2. Both lines share the transaction and
            ' voucher numbers.
            sSQL = sSQL & "    IF @@ERROR<>0 " & vbNewLine & _
                "        GOTO ErrorExit  -- exit if error " & vbNewLine & vbNewLine & _
                "    -- second record " & vbNewLine & _
                "    INSERT INTO MLG005T(Bkgacctnum, BkgacctnumOpp, BkgamountDebit, BkgamountCredit, " & vbNewLine & _
                "        Bkgvoucher, BkgTranNr, Bkgentrydate, Bkgvouchergr, Bkgvoudate, " & vbNewLine & _
                "        BkgText, [Date Entered], [Entered By], Bkgvouchseq) " & vbNewLine & _
                "        VALUES (@AccountOpp_VC, @Account_VC, 0, @Amount_FL, " & vbNewLine & _
                "        @Voucher_IN, @Trans_IN, @A_BookingDate_DT, @A_BookingGroup_VC, " & vbNewLine & _
                "        @A_VoucherDate_DT, @A_Text_VC, GETDATE(), USER,2) " & vbNewLine & vbNewLine

            sSQL = sSQL & "    IF @@ERROR<>0 " & vbNewLine & _
                "        GOTO ErrorExit  -- exit if error " & vbNewLine & vbNewLine & _
                "    FETCH NEXT FROM Records_CUR INTO @Account_VC, @AccountOpp_VC, @Text_VC, @AmountBase_FL, @Percent_FL " & vbNewLine & _
                "    End " & vbNewLine & vbNewLine

            ' Success commits and returns 0. ErrorExit rolls back and returns -1.
            sSQL = sSQL & "-- close cursor " & vbNewLine & _
                "Close Records_CUR " & vbNewLine & vbNewLine & _
                "-- deallocate cursor " & vbNewLine & _
                "DEALLOCATE Records_CUR " & vbNewLine & vbNewLine & _
                "COMMIT TRANSACTION " & vbNewLine & _
                "RETURN 0 " & vbNewLine & vbNewLine & _
                "ErrorExit: " & vbNewLine & _
                "ROLLBACK TRANSACTION " & vbNewLine & _
                "RETURN -1 "

            BLLDF.ExecuteSQL(1, sSQL)

            CreateSP3 = True

        Catch excep As Exception

        End Try

    End Function
    ''' <summary>
    ''' Installs inn_GL_AutoBalance, which repairs small imbalances in MLG005T transactions that
    ''' have exactly one line on one side and several on the other. It does this by adjusting the
    ''' largest line on the side with more lines, and updating the matching VAT base.
    ''' </summary>
    Private Function CreateSP2() As Boolean
        Try
            Dim bAlreadyExists As Boolean = ProcExists("inn_GL_Autobalance")
            Dim sSQL As String
            If bAlreadyExists = True Then
                sSQL = "ALTER Procedure dbo.inn_GL_AutoBalance " & vbNewLine
            Else
                sSQL = "CREATE Procedure dbo.inn_GL_AutoBalance " & vbNewLine
            End If

            sSQL = sSQL & "AS " & vbNewLine & _
                "-- ****************************************************** " & vbNewLine & _
                "-- dbo.inn_GL_AutoBalance " & vbNewLine & _
                "-- 22 Nov 2004, jdoe, initial keyin " & vbNewLine & _
                "-- Autobalance " & vbNewLine & _
                "-- Accepts: " & vbNewLine & _
                "-- Returns: " & vbNewLine & _
                "--  0: Successful " & vbNewLine & _
                "--  -1: Error occurred " & vbNewLine & _
                "-- Uses: " & vbNewLine & _
                "-- ****************************************************** " & vbNewLine
            ' Running totals, counts and the largest-line details are kept separately for debit
            ' and credit, and then copied into the Biggest variables for whichever side gets
            ' adjusted.
            sSQL = sSQL & _
                "DECLARE @TranNr_IN int " & vbNewLine & _
                "DECLARE @Diff_FL float " & vbNewLine & _
                "DECLARE @BkgVoucher_VC nvarchar(10) " & vbNewLine & _
                "DECLARE @BkgAmountDebit_FL float " & vbNewLine & _
                "DECLARE @BkgAmountCredit_FL float " & vbNewLine & _
                "DECLARE @DebitSum_FL float " & vbNewLine & _
                "DECLARE @CreditSum_FL float " & vbNewLine & _
                "DECLARE @DebitBiggest_FL float " & vbNewLine & _
                "DECLARE @CreditBiggest_FL float " & vbNewLine & _
                "DECLARE @DebitBiggestSeq_IN int " & vbNewLine & _
                "DECLARE @CreditBiggestSeq_IN int " & vbNewLine
            sSQL = sSQL & _
                "DECLARE @Diff1_FL float " & vbNewLine & _
                "DECLARE @DebitCount_IN int " & vbNewLine & _
                "DECLARE @CreditCount_IN int " & vbNewLine & _
                "DECLARE @BkgVouSeq_IN int " & vbNewLine & _
                "DECLARE @Side_IN int " & vbNewLine & _
                "DECLARE @BkgVouSeqVat_IN int " & vbNewLine & _
                "DECLARE @BkgVATBase_FL float " & vbNewLine & _
                "DECLARE @DebitBiggestVATBase_FL float " & vbNewLine & _
                "DECLARE @CreditBiggestVATBase_FL float " & vbNewLine
            sSQL = sSQL & _
                "DECLARE @DebitVatSeq_IN int " & vbNewLine & _
                "DECLARE @CreditVatSeq_IN int " & vbNewLine & _
                "DECLARE @BiggestAmount_FL float " & vbNewLine & _
                "DECLARE @BiggestSeq_IN int " & vbNewLine & _
                "DECLARE @BiggestVatBase_FL float " & vbNewLine & _
                "DECLARE @BiggestVatSeq int " & vbNewLine
            ' With ANSI_WARNINGS OFF, aggregates over NULL amounts run without null-elimination
            ' warnings. The outer cursor lists transaction numbers whose debit-minus-credit sum is
            ' not zero.
            sSQL = sSQL & _
                "SET NOCOUNT ON " & vbNewLine & _
                "SET ANSI_WARNINGS OFF " & vbNewLine & vbNewLine & _
                "DECLARE Unbal1_CUR CURSOR " & vbNewLine & _
                "FOR " & vbNewLine & _
                "SELECT DISTINCT MLG005T.BkgTranNr, " & vbNewLine & _
                "    Sum((COALESCE([BkgAmountDebit], 0) - COALESCE([BkgAmountCredit], 0))) As Diff" & vbNewLine & _
                "From MLG005T" & vbNewLine
            ' Inside the loop only differences larger than 0.000009 in absolute size are
            ' processed. Smaller ones go straight to the next fetch.
            sSQL = sSQL & _
                "GROUP BY MLG005T.BkgTranNr " & vbNewLine & _
                "Having (((Sum(([BkgAmountDebit] - [BkgAmountCredit]))) <> 0)) " & vbNewLine & _
                "ORDER BY MLG005T.BkgTranNr; " & vbNewLine & _
                "" & vbNewLine & _
                "OPEN Unbal1_CUR " & vbNewLine & _
                "FETCH NEXT FROM Unbal1_CUR " & vbNewLine & _
                "    INTO @TranNr_IN, @Diff_FL " & vbNewLine & _
                "WHILE @@FETCH_STATUS=0 " & vbNewLine & _
                "    BEGIN " & vbNewLine & _
                "    IF ABS(@Diff_FL)>0.000009 " & vbNewLine & _
                "        BEGIN" & vbNewLine

            ' PRINT sends the transaction number and difference as a message, not as a result set.
            ' The inner cursor reads that transaction's lines in voucher-sequence order.
            sSQL = sSQL & _
                        "        PRINT CONVERT(nvarchar(10), @TranNr_IN) + ' ' + CONVERT(nvarchar(15), @Diff_FL) " & vbNewLine & _
                        "" & vbNewLine & _
                        "    DECLARE Unbal2_CUR CURSOR " & vbNewLine & _
                        "        FOR " & vbNewLine & _
                        "        SELECT Bkgvoucher, Bkgvouchseq, COALESCE(BkgamountDebit,0), " & vbNewLine & _
                        "            COALESCE(BkgamountCredit,0), Bkgvouseqvat, BkgVATBase " & vbNewLine & _
                        "        From MLG005T " & vbNewLine & _
                        "        WHERE BkgTranNr=@TranNr_IN " & vbNewLine
            ' All accumulators are reset for each transaction, because they are shared across the
            ' loop over transactions.
            sSQL = sSQL & _
                "        ORDER BY Bkgvouchseq; " & vbNewLine & _
                vbNewLine & _
                "SET @BkgVoucher_VC='' " & vbNewLine & _
                        "        SET @BkgAmountDebit_FL=0 " & vbNewLine & _
                        "        SET @BkgAmountCredit_FL=0 " & vbNewLine & _
                        "        SET @DebitSum_FL=0 " & vbNewLine & _
                        "        SET @CreditSum_FL=0 " & vbNewLine & _
                        "        SET @DebitBiggest_FL=0 " & vbNewLine & _
                        "        SET @CreditBiggest_FL=0 " & vbNewLine & _
                        ""
            sSQL = sSQL & _
                "        SET @Diff1_FL=0 " & vbNewLine & _
                        "        SET @DebitCount_IN=0 " & vbNewLine & _
                        "        SET @CreditCount_IN=0 " & vbNewLine & _
                        "        SET @Side_IN=0 " & vbNewLine & _
                        "        SET @BkgVouSeq_IN=0 " & vbNewLine & _
                        "        SET @BkgVouSeqVat_IN=0 " & vbNewLine & _
                        "        SET @DebitBiggest_FL=0 " & vbNewLine & _
                        "        SET @CreditBiggest_FL=0 " & vbNewLine
            sSQL = sSQL & _
                "        SET @DebitBiggestSeq_IN=0 " & vbNewLine & _
                        "        SET @CreditBiggestSeq_IN=0 " & vbNewLine & _
                        "        SET @DebitBiggestVATBase_FL=0 " & vbNewLine & _
                        "        SET @CreditBiggestVATBase_FL=0 " & vbNewLine & _
                        "        SET @DebitVatSeq_IN=0 " & vbNewLine & _
                        "        SET @CreditVatSeq_IN=0 " & vbNewLine
            ' The inner cursor is opened for this transaction only. It is declared again on every
            ' outer pass, so it has to be deallocated before the next pass.
            sSQL = sSQL & _
                "        OPEN Unbal2_CUR " & vbNewLine & _
                        "        FETCH NEXT FROM Unbal2_CUR " & vbNewLine & _
                        "            INTO @BkgVoucher_VC, @BkgVouSeq_IN, " & vbNewLine & _
                        "                @BkgAmountDebit_FL, @BkgAmountCredit_FL, " & vbNewLine & _
                        "                @BkgVouSeqVat_IN, @BkgVATBase_FL " & vbNewLine
            ' A line with a nonzero debit counts as a debit line. Every other line counts as a
            ' credit line, including one where both amounts are zero. The first line with the
            ' strictly largest amount wins ties.
            sSQL = sSQL & _
                "        WHILE @@FETCH_STATUS=0 " & vbNewLine & _
                        "            BEGIN " & vbNewLine & _
                        "            IF @BkgAmountDebit_FL<>0 " & vbNewLine & _
                        "                BEGIN " & vbNewLine & _
                        "                SET @DebitSum_FL = @DebitSum_FL+@BkgAmountDebit_FL " & vbNewLine & _
                        "                SET @DebitCount_IN=@DebitCount_IN+1 " & vbNewLine & _
                        "                IF @BkgAmountDebit_FL>@DebitBiggest_FL" & vbNewLine
            sSQL = sSQL & _
                "                    BEGIN " & vbNewLine & _
                        "                    SET @DebitBiggest_FL = @BkgAmountDebit_FL " & vbNewLine & _
                        "                    SET @DebitBiggestSeq_IN = @BkgVouSeq_IN " & vbNewLine & _
                        "                    SET @DebitBiggestVatBase_FL = @BkgVATBase_FL " & vbNewLine & _
                        "                    SET @DebitVatSeq_IN = @BkgVouSeqVat_IN " & vbNewLine & _
                        "                    End " & vbNewLine & _
                        "                End " & vbNewLine
            sSQL = sSQL & _
                "            Else " & vbNewLine & _
                        "                BEGIN " & vbNewLine & _
                        "                SET @CreditSum_FL = @CreditSum_FL+@BkgAmountCredit_FL " & vbNewLine & _
                        "                SET @CreditCount_IN=@CreditCount_IN+1 " & vbNewLine & _
                        "                IF @BkgAmountCredit_FL>@CreditBiggest_FL " & vbNewLine & _
                        "                    BEGIN " & vbNewLine
            sSQL = sSQL & _
                "                    SET @CreditBiggest_FL = @BkgAmountCredit_FL " & vbNewLine & _
                        "                    SET @CreditBiggestSeq_IN = @BkgVouSeq_IN " & vbNewLine & _
                        "                    SET @CreditBiggestVatBase_FL = @BkgVatBase_FL " & vbNewLine & _
                        "                    SET @CreditVatSeq_IN = @BkgVouSeqVat_IN " & vbNewLine & _
                        "                    End " & vbNewLine & _
                        "                End " & vbNewLine
            ' The voucher variable keeps the value from the last line read, and the updates below
            ' use it. The inner cursor is deallocated before any GOTO, so the next outer pass can
            ' declare it again.
            sSQL = sSQL & vbNewLine & _
                "            FETCH NEXT FROM Unbal2_CUR " & vbNewLine & _
                        "                INTO @Bkgvoucher_VC, @Bkgvouseq_IN, " & vbNewLine & _
                        "                    @BkgamountDebit_FL, @Bkgamountcredit_FL, " & vbNewLine & _
                        "                    @BkgVouSeqVat_IN, @BkgVATBase_FL " & vbNewLine & vbNewLine & _
                        "     End " & vbNewLine & vbNewLine & _
                        "        Close Unbal2_CUR " & vbNewLine & vbNewLine & _
                        "        DEALLOCATE Unbal2_CUR " & vbNewLine & vbNewLine & _
                        "        IF @DebitCount_IN=0 or @CreditCount_IN=0 " & vbNewLine
            ' Transactions are skipped when either side has no lines, when both sides have the
            ' same number of lines, or when neither side has exactly one line. Only a
            ' one-against-many transaction reaches the adjustment.
            sSQL = sSQL & _
                "            GOTO NextUnbal1 " & vbNewLine & vbNewLine & _
                        "        IF @DebitCount_IN=@CreditCount_IN " & vbNewLine & _
                        "            GOTO NextUnbal1 " & vbNewLine & vbNewLine & _
                        "        IF @DebitCount_IN<>1 AND @CreditCount_IN<>1 " & vbNewLine & _
                        "            GOTO NextUnbal1 " & vbNewLine & vbNewLine & _
                        "        IF @DebitCount_IN>@CreditCount_IN " & vbNewLine & _
                        "            BEGIN " & vbNewLine & _
                        "            SET @Side_IN=2 " & vbNewLine & _
                        "            SET @BiggestAmount_FL=@DebitBiggest_FL " & vbNewLine & _
                        "            SET @BiggestSeq_IN=@DebitBiggestSeq_IN " & vbNewLine
            sSQL = sSQL & _
                "            SET @BiggestVatBase_FL=@DebitBiggestVatBase_FL " & vbNewLine & _
                        "            SET @BiggestVatSeq=@DebitVatSeq_IN " & vbNewLine & _
                        "            End " & vbNewLine & _
                        "        Else " & vbNewLine & _
                        "            BEGIN " & vbNewLine
            sSQL = sSQL & _
                "            SET @Side_IN=1 " & vbNewLine & _
                        "            SET @BiggestAmount_FL=@CreditBiggest_FL " & vbNewLine & _
                        "            SET @BiggestSeq_IN=@CreditBiggestSeq_IN " & vbNewLine & _
                        "            SET @BiggestVatBase_FL=@CreditBiggestVatBase_FL " & vbNewLine & _
                        "            SET @BiggestVatSeq=@CreditVatSeq_IN " & vbNewLine & _
                        "            End " & vbNewLine & vbNewLine
            ' Diff1 is the amount to add to the largest line on the many side. For three debits of
            ' 50, 30 and 19.99 against one credit of 100, Diff1 is -0.01 and is flipped to 0.01,
            ' so the 50 becomes 50.01. For one debit of 100 against credits of 60 and 39.99, Diff1
            ' is 0.01 and the 60 becomes 60.01.
            sSQL = sSQL & _
                "        SET @Diff1_FL= @DebitSum_FL-@CreditSum_FL " & vbNewLine & vbNewLine & _
                        "        IF @Side_IN=2 " & vbNewLine & _
                        "            SET @Diff1_FL=@Diff1_FL*-1 " & vbNewLine & vbNewLine & _
                        "        IF @Diff1_FL<>0 " & vbNewLine & _
                        "            BEGIN " & vbNewLine & _
                        "            SET @BiggestAmount_FL=@BiggestAmount_FL+@Diff1_FL " & vbNewLine
            sSQL = sSQL & _
                "            IF @Side_IN=1 " & vbNewLine & _
                        "                Update MLG005T " & vbNewLine & _
                        "                    SET BkgAmountCredit=@BiggestAmount_FL " & vbNewLine & _
                        "                    WHERE Bkgtrannr = @TranNr_IN AND Bkgvoucher=@Bkgvoucher_VC " & vbNewLine & _
                        "                    AND Bkgvouchseq = @BiggestSeq_IN " & vbNewLine & _
                        "            Else " & vbNewLine & _
                        "                Update MLG005T " & vbNewLine & _
                        "                    SET BkgAmountDebit=@BiggestAmount_FL " & vbNewLine
            ' When the largest line has its own VAT sequence, the line carrying that sequence gets
            ' a VAT base of the new amount plus the largest line's old VAT base.
            sSQL = sSQL & _
                "                    WHERE Bkgtrannr = @TranNr_IN AND Bkgvoucher=@Bkgvoucher_VC " & vbNewLine & _
                        "                    AND Bkgvouchseq = @BiggestSeq_IN " & vbNewLine & vbNewLine & _
                        "            IF @BiggestVatseq<>0 " & vbNewLine & _
                        "                BEGIN " & vbNewLine & _
                        "                Update MLG005T " & vbNewLine & _
                        "                    SET BkgVatbase=@BiggestAmount_FL+@BiggestVatBase_FL " & vbNewLine & _
                        "                    WHERE Bkgtrannr = @TranNr_IN AND Bkgvoucher=@Bkgvoucher_VC " & vbNewLine & _
                        "                    AND Bkgvouchseq = @BiggestVatSeq " & vbNewLine & _
                        "                End" & vbNewLine
            ' Otherwise, lines whose Bkgvouseqvat points at the largest line's sequence get a VAT
            ' base of the new amount plus their own amount on the same side.
            sSQL = sSQL & _
                        "            Else " & vbNewLine & _
                        "                BEGIN " & vbNewLine & _
                        "                IF @Side_IN=1 " & vbNewLine & _
                        "                    Update MLG005T " & vbNewLine & _
                        "                        SET BkgVatBase=@BiggestAmount_FL+BkgAmountCredit " & vbNewLine & _
                        "                        WHERE Bkgtrannr = @TranNr_IN AND Bkgvoucher=@Bkgvoucher_VC " & vbNewLine & _
                        "                        AND Bkgvouseqvat = @BiggestSeq_IN " & vbNewLine
            sSQL = sSQL & _
                "                Else " & vbNewLine & _
                        "                    Update MLG005T " & vbNewLine & _
                        "                        SET BkgVatBase=@BiggestAmount_FL+BkgAmountDebit " & vbNewLine & _
                        "                        WHERE Bkgtrannr = @TranNr_IN AND Bkgvoucher=@Bkgvoucher_VC " & vbNewLine & _
                        "                        AND Bkgvouseqvat = @BiggestSeq_IN " & vbNewLine & _
                        "                End " & vbNewLine & vbNewLine & _
                        "            End " & vbNewLine & vbNewLine & _
                        "        End " & vbNewLine
            ' The label sits before the fetch, so skipped transactions still advance the outer
            ' cursor.
            sSQL = sSQL & _
                "    NextUnbal1: " & vbNewLine & _
                        "    FETCH NEXT FROM Unbal1_CUR " & vbNewLine & _
                        "        INTO @TranNr_IN, @Diff_FL " & vbNewLine & _
                        "    End " & vbNewLine & vbNewLine & _
                        "Close Unbal1_CUR " & vbNewLine & _
                        "DEALLOCATE Unbal1_CUR " & vbNewLine & vbNewLine
            sSQL = sSQL & _
                "-- return success " & vbNewLine & _
                        "RETURN 0"

            BLLDF.ExecuteSQL(1, sSQL)

            CreateSP2 = True

        Catch excep As Exception

        End Try

    End Function

    Private Function CreateSP1() As Boolean
        Try
            Dim bAlreadyExists As Boolean = ProcExists("inn_All_IsItOKayToEnter")
            Dim sSQL As String
            If bAlreadyExists = True Then
                sSQL = "ALTER Procedure dbo.inn_All_IsItOKayToEnter " & vbNewLine
            Else
                sSQL = "CREATE Procedure dbo.inn_All_IsItOKayToEnter " & vbNewLine
            End If

            sSQL = sSQL & "    @A_IDNr_VC varchar(25), " & vbNewLine & _
                "    @A_RecordNr_VC varchar(25), " & vbNewLine & _
                "    @A_Output_IN int OUTPUT " & vbNewLine & "AS " & vbNewLine

            sSQL = sSQL & "-- ****************************************************** " & vbNewLine & _
                        "-- dbo.inn_All_IsItOKayToEnter " & vbNewLine & _
                        "-- 27 Oct 2004, jdoe, initial keyin " & vbNewLine & _
                        "-- Called by all inntact modules " & vbNewLine & _
                        "--  Reads from/Writes to [Open Forms] table " & vbNewLine & _
                        "--  Checks IF form/table/proc can be locked by the user " & vbNewLine & _
                        "-- Accepts: " & vbNewLine & _
                        "--  @A_IDNr_VC - ID Nr " & vbNewLine & _
                        "--  @A_RecordNr_VC - Record " & vbNewLine & _
                        "--  @A_Output_IN - Ouput value " & vbNewLine & _
                        "-- Returns: " & vbNewLine & _
                        "--  0: Successful " & vbNewLine & _
                        "--  >0: Can't enter, see value definitions below " & vbNewLine & _
                        "-- ****************************************************** " & vbNewLine
            sSQL = sSQL & _
                "-- Don't show counts " & vbNewLine & _
                        "SET NOCOUNT ON " & vbNewLine & vbNewLine & _
                        "-- Declare variables " & vbNewLine & _
                        "DECLARE @ID_VC varchar(25) " & vbNewLine & _
                        "DECLARE @Record_VC varchar(25) " & vbNewLine & _
                        "DECLARE @Return_IN int " & vbNewLine & _
                        "DECLARE @RecordNr_IN int " & vbNewLine
            ' XACT_ABORT ON makes any run-time error roll back the whole transaction. The
            ' TABLOCKX, HOLDLOCK count takes an exclusive table lock held until COMMIT, so
            ' concurrent callers check and insert one at a time and cannot both grant the same
            ' lock.
            sSQL = sSQL & _
                "-- SET Default Return Value " & vbNewLine & _
                        "SET @Return_IN = 0 " & vbNewLine & vbNewLine & _
                        "-- Hold [Open Forms] until the entry is written " & vbNewLine & _
                        "SET XACT_ABORT ON " & vbNewLine & _
                        "BEGIN TRAN " & vbNewLine & _
                        "SELECT @RecordNr_IN=COUNT(*) FROM [Open Forms] WITH (TABLOCKX, HOLDLOCK) " & vbNewLine & vbNewLine & _
                        "-- Declare Cursor from [Open Forms] " & vbNewLine & _
                        "DECLARE Records_CUR CURSOR LOCAL " & vbNewLine & _
                        "SCROLL KEYSET OPTIMISTIC " & vbNewLine & _
                        "FOR " & vbNewLine & _
                        "    SELECT [ID Nr], [Record Nr] " & vbNewLine & _
                        "    From [Open Forms] " & vbNewLine & _
                        "    ORDER BY [ID Nr], [Record Nr] " & vbNewLine & vbNewLine & _
                        "-- Open Cursor " & vbNewLine & _
                        "OPEN Records_CUR " & vbNewLine & vbNewLine & _
                        "-- Fetch first " & vbNewLine & _
                        "FETCH FIRST FROM Records_CUR INTO @ID_VC, @Record_VC " & vbNewLine & _
                        "WHILE @@FETCH_STATUS = 0 " & vbNewLine & _
                        "    -- Process " & vbNewLine & _
                        "    BEGIN " & vbNewLine & _
                        "    IF @ID_VC=@A_IDNr_VC " & vbNewLine & _
                        "        -- IF ID_VC read is equal to argument " & vbNewLine & _
                        "        BEGIN " & vbNewLine & _
                        "        SET @RecordNr_IN=CONVERT(int, @A_RecordNr_VC) " & vbNewLine & _
                        "        IF @RecordNr_IN>=0  -- Lock record " & vbNewLine & _
                        "            BEGIN " & vbNewLine & _
                        "            SELECT @Return_IN = " & vbNewLine
            ' For a record request (0 or more): an existing '-1' row gives 1, and an existing row
            ' equal to the requested text gives 2. The comparison is on text, so '07' and '7' do
            ' not match. The conversion runs only when a row for the ID exists, and non-numeric
            ' text then aborts the call. With rows '-1' and '7' for a request of '7', the later
            ' row overwrites the code and 2 is returned.
            sSQL = sSQL & _
                "                CASE @Record_VC " & vbNewLine & _
                        "                    WHEN '-1' THEN 1    -- table locked " & vbNewLine & _
                        "                    WHEN @A_RecordNr_VC THEN 2  -- same record already locked " & vbNewLine & _
                        "                    ELSE @Return_IN " & vbNewLine & _
                        "                END " & vbNewLine & _
                        "            END " & vbNewLine & _
                        "        IF @RecordNr_IN=-1  -- Lock table " & vbNewLine & _
                        "            SET @Return_IN=1    -- could not lock table " & vbNewLine
            ' A request of -1 (table lock) is refused with 1 when any row exists for the ID. A
            ' request of -2 (add with lock) gives 1 against an existing '-1', and 2 against an
            ' existing '-2' or '-3'.
            sSQL = sSQL & _
                "        IF @RecordNr_IN=-2  -- Add record with Lock " & vbNewLine & _
                        "            SELECT @Return_IN= " & vbNewLine & _
                        "                CASE @Record_VC " & vbNewLine & _
                        "                    WHEN '-1' THEN 1    -- table locked " & vbNewLine & _
                        "                    WHEN '-2' THEN 2    -- another user is adding a record with lock " & vbNewLine & _
                        "                    WHEN '-3' THEN 2    -- another user is adding a record " & vbNewLine & _
                        "                    ELSE @Return_IN " & vbNewLine & _
                        "                END " & vbNewLine
            ' A request of -3 (plain add) gives 1 against an existing '-1' and 2 against an
            ' existing '-2'. Other '-3' rows do not block it.
            sSQL = sSQL & _
                "        IF @RecordNr_IN=-3  -- Add record " & vbNewLine & _
                        "            SELECT @Return_IN = " & vbNewLine & _
                        "                CASE @Record_VC " & vbNewLine & _
                        "                    WHEN '-1' THEN 1    -- table locked " & vbNewLine & _
                        "                    WHEN '-2' THEN 2    -- another user is adding a record with lock " & vbNewLine & _
                        "                    ELSE @Return_IN " & vbNewLine & _
                        "                END " & vbNewLine & _
                        "        END " & vbNewLine
            ' Rows are sorted by ID, so the first ID greater than the request ends the scan. The
            ' scan is correct only while the ORDER BY and this comparison use the same collation.
            sSQL = sSQL & _
                "    IF @ID_VC>@A_IDNr_VC " & vbNewLine & _
                        "        BREAK " & vbNewLine & _
                        "    -- read next " & vbNewLine & _
                        "    FETCH NEXT FROM Records_CUR into @ID_VC, @Record_VC " & vbNewLine & _
                        "    END " & vbNewLine
            ' A row is inserted only when the result is 0. The insert runs inside the same locked
            ' transaction as the check, so the lock is recorded before another caller can test it.
            sSQL = sSQL & _
                "Close Records_CUR " & vbNewLine & _
                        "DEALLOCATE Records_CUR " & vbNewLine & vbNewLine & _
                        "SET @A_Output_IN = @Return_IN " & vbNewLine & vbNewLine & _
                        "IF @Return_IN=0 " & vbNewLine & _
                        "    BEGIN " & vbNewLine & _
                        "    INSERT INTO [Open Forms] ([ID Nr], [Record Nr]) " & vbNewLine & _
                        "    VALUES  (@A_IDNr_VC, @A_RecordNr_VC) " & vbNewLine & _
                        "    END " & vbNewLine & _
                        "COMMIT TRAN " & vbNewLine

            BLLDF.ExecuteSQL(1, sSQL)

            CreateSP1 = True

        Catch excep As Exception

        End Try

    End Function

    ''' <summary>
    ''' Reports whether a stored procedure with exactly this name exists in the current database.
    ''' The builders use it to choose between ALTER and CREATE. Any failure, such as a query error,
    ''' ends in the empty Catch and returns the default False.
    ''' </summary>
    Public Function ProcExists(ByVal sWhatProc As String) As Boolean

        Try
            Dim td As DataView
            Dim sSQL As String

            ' Single quotes in the name are doubled so the name stays inside the SQL string
            ' literal. type_desc restricts the match to SQL stored procedures, so a table or view
            ' with the same name does not count.
            sSQL = "SELECT * FROM sys.objects " & _
                "WHERE type_desc ='SQL_STORED_PROCEDURE' AND name = '" & Replace(sWhatProc, "'", "''") & "'"

            td = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            ' True when the query returned one or more rows. A Nothing view is treated as not
            ' found.
            ProcExists = Not td Is Nothing AndAlso td.Count > 0

        Catch excep As Exception

        End Try

    End Function

End Module
