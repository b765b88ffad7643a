Option Explicit On
Option Strict On
Imports quanoNex.Constants.DBCommands

Imports vallaTro.DatabaseFunctionBL

''' <summary>
''' Installs the stored procedures behind the report data sources (open positions, statements of
''' accounts, journals, aged open positions), the currency-rate lookups and the [Open Forms] record
''' locking, in the database reached through BLLDF. Each CreateSPn method builds the full T-SQL text
''' of one procedure as a string. It then asks ProcExists whether a procedure of that name is
''' already in dbo, so the text can start with ALTER or CREATE, and hands the text to
''' BLLDF.ExecuteSQL. CreateStoredProcedures runs the builders in a fixed order and reports whether
''' all of them succeeded.
''' </summary>
Public Class spAR
    ''' <summary>
    ''' Database helper shared by every method. ProcExists reads through ExecuteDataTable and each
    ''' builder writes through ExecuteSQL, both with 1 as the first argument. Only the constructor
    ''' sets it. If Nothing is passed in, the first call raises a NullReferenceException, which
    ''' ProcExists rethrows and each builder's Catch turns into a False result.
    ''' </summary>
    Private BLLDF As vallaTro.DatabaseFunctionBL = Nothing

    ''' <summary>
    ''' Only stores the helper. Nothing is checked or opened here, so the database is first touched
    ''' when CreateStoredProcedures or ProcExists runs.
    ''' </summary>
    Public Sub New(ByVal blldf1 As vallaTro.DatabaseFunctionBL)
        BLLDF = blldf1
    End Sub

    ''' <summary>
    ''' Runs the builders one after another and returns True only when every one of them returned
    ''' True. The first builder that returns False stops the run. Procedures after it are neither
    ''' created nor altered, while those already run stay in the database. An exception that escapes
    ''' here also leaves the default False result, because the Catch block does nothing.
    ''' </summary>
    Public Function CreateStoredProcedures() As Boolean
        ' Bracketed because Continue is a Visual Basic keyword. It holds the result of the most
        ' recent builder and keeps both loops going while it is True.
        Dim [Continue] As Boolean
        Dim iCount As Integer

        Try
            [Continue] = True
            ' iCount starts at 0, as every Integer local does, and is raised before the Select
            ' Case, so the first pass dispatches step 1. Steps 1 to 25 map to builders. Step 26
            ' falls to Case Else and leaves the loop with [Continue] still True.
            Do While [Continue]
                iCount = iCount + 1

                ' Each step number selects exactly one builder per iteration. The order matters at
                ' run time because some procedures call others: inn_All_ReturnExchRate (step 5)
                ' calls the BAC and COC lookups (steps 3 and 4), which both call the unit lookup
                ' (step 2).
                Select Case iCount
                    Case 1
                        [Continue] = CreateSP1()
                    Case 2
                        [Continue] = CreateSP2()
                    Case 3
                        [Continue] = CreateSP3()
                    Case 4
                        [Continue] = CreateSP4()
                    Case 5
                        [Continue] = CreateSP5()
                    Case 6
                        [Continue] = CreateSP6()
                    Case 7
                        [Continue] = CreateSP7()
                    Case 8
                        [Continue] = CreateSP8()
                    Case 9
                        [Continue] = CreateSP9()
                    Case 10
                        [Continue] = CreateSP10()
                    Case 11
                        [Continue] = CreateSP11()
                    Case 12
                        [Continue] = CreateSP12()
                    Case 13
                        [Continue] = CreateSP13()
                    Case 14
                        [Continue] = CreateSP14()
                    Case 15
                        [Continue] = CreateSP15()
                    Case 16
                        [Continue] = CreateSP16()
                    Case 17
                        [Continue] = CreateSP17()
                    Case 18
                        [Continue] = CreateSP18()
                    Case 19
                        [Continue] = CreateSP19()
                    Case 20
                        [Continue] = CreateSP20()
                    Case 21
                        [Continue] = CreateSP21()
                    Case 22
                        [Continue] = CreateSP22()
                    Case 23
                        [Continue] = CreateSP23()
                    Case 24
                        ' Step 24 runs CreateSP25, which builds inn_AR17More, and step 25 runs
                        ' CreateSP26, which builds inn_SQLDefaultDirectory. From here on, the step
                        ' number and the method suffix differ by one.
                        [Continue] = CreateSP25()
                    Case 25
                        [Continue] = CreateSP26()
                    Case Else
                        Exit Do
                End Select
                ' A False from any builder jumps straight to the label at the end. This skips the
                ' second pass and the assignment of True, so the function returns False.
                If Not [Continue] Then
                    GoTo ExitTheFunction
                End If
            Loop

            ' Second pass over the four currency procedures, in dependency order: unit lookup, BAC
            ' rate, COC rate, then the combined exchange rate. The first pass has just created
            ' them, so ProcExists now finds each one and every builder here issues ALTER with the
            ' same body. The counter must be reset because the first loop left it at 26.
            iCount = 0
            Do While [Continue]
                iCount = iCount + 1

                Select Case iCount
                    Case 1
                        [Continue] = CreateSP2()
                    Case 2
                        [Continue] = CreateSP3()
                    Case 3
                        [Continue] = CreateSP4()
                    Case 4
                        [Continue] = CreateSP5()
                    Case Else
                        Exit Do
                End Select
                If Not [Continue] Then
                    GoTo ExitTheFunction
                End If
            Loop


            ' Reached only when both loops ended through Case Else, which means all 29 builder
            ' calls returned True.
            CreateStoredProcedures = True
        Catch ex As Exception

        End Try

' Target of both GoTo statements. It is also reached after the empty Catch. In either case the
' result has not been set, so it stays False.
ExitTheFunction:
    End Function

    Private Function CreateSP24() As Boolean
        Dim SQL As String
        Dim PR As Boolean

        Try
            PR = ProcExists("inn_AR04a1")

            If PR Then
                SQL = "ALTER Procedure dbo.inn_AR04a1 " & vbNewLine
            Else
                SQL = "CREATE Procedure dbo.inn_AR04a1 " & vbNewLine
            End If
            SQL = SQL & "    @A_sField_VC varchar(999), " & vbNewLine & _
                    "    @A_sFilter1_VC varchar(999), " & vbNewLine & _
                    "    @A_sFilter2_VC varchar(999), " & vbNewLine & _
                    "    @A_sFilter3_VC varchar(999), " & vbNewLine & _
                    "    @A_sFilter4_VC varchar(999), " & vbNewLine & _
                    "    @A_sFilter5_VC varchar(999), " & vbNewLine & _
                    "    @A_sFilter6_VC varchar(999), " & vbNewLine & _
                    "    @A_sFilter7_DT varchar(999), " & vbNewLine & _
                    "    @A_bChk_IN int " & vbNewLine & _
                    "AS " & vbNewLine
            SQL = SQL & vbNewLine & "--*********************************************************" & _
                        vbNewLine & "--dbo.inn_AR04a" & _
                        vbNewLine & "--02 Mar 2005, mark, initial keyin" & _
                        vbNewLine & "--Process the Open Positions List to produce a data source" & _
                        vbNewLine & "--Accepts:" & _
                        vbNewLine & "--  @A_sField_VC = Field" & _
                        vbNewLine & "--  @A_sFilter1_VC = Cusnum" & _
                        vbNewLine & "--  @A_sFilter2_VC = Cusshon" & _
                        vbNewLine & "--  @A_sFilter3_VC = Date From" & _
                        vbNewLine & "--  @A_sFilter4_VC = Cuszipc" & _
                        vbNewLine & "--  @A_sFilter5_VC = Cusplace" & _
                        vbNewLine & "--  @A_sFilter6_VC = Cusnum" & _
                        vbNewLine & "--  @A_bChk_BT = Check Box" & _
                        vbNewLine & "--Returns:" & _
                        vbNewLine & "--  Data Source" & _
                        vbNewLine & "--*********************************************************" & vbNewLine
            SQL = SQL & vbNewLine & "Set NOCOUNT ON" & _
                    vbNewLine & "--Local Variables" & _
                    vbNewLine & "DECLARE @SQL_VC varchar(999)" & _
                    vbNewLine & "DECLARE @TranNr_IN int" & _
                    vbNewLine & "DECLARE @Cusnum_IN int" & _
                    vbNewLine & "DECLARE @Voucher_VC varchar(999)" & _
                    vbNewLine & "DECLARE @Seq_IN int" & _
                    vbNewLine & "DECLARE @TCount int" & _
                    vbNewLine & "DECLARE @DDATE datetime" & _
                    vbNewLine & "DECLARE @A_sFilter7_1_DT datetime" & _
                    vbNewLine & "DECLARE @PPay_FL float" & vbNewLine
            SQL = SQL & vbNewLine & "--Make Temporary Table" & _
                    vbNewLine & "CREATE TABLE #tmp_AR04a" & _
                    vbNewLine & "    (" & _
                    vbNewLine & "    DebTranNr1 int," & _
                    vbNewLine & "    Debcusnum int," & _
                    vbNewLine & "    Debvoucher varchar(10)," & _
                    vbNewLine & "    Debvouchseq int," & _
                    vbNewLine & "    DebPartialPayment Float" & _
                    vbNewLine & "    )"
            SQL = SQL & vbNewLine & "CREATE TABLE #tmp_AR04aTemp" & _
                    vbNewLine & "    (" & _
                    vbNewLine & "    DebTranNr1 int," & _
                    vbNewLine & "    Debcusnum int," & _
                    vbNewLine & "    Debvoucher varchar(10)," & _
                    vbNewLine & "    Debvouchseq int," & _
                    vbNewLine & "    DebPartialPayment Float" & _
                    vbNewLine & "    )" & vbNewLine
            SQL = SQL & vbNewLine & "CREATE TABLE #tmp_AR04aPP" & _
                    vbNewLine & "    (" & _
                    vbNewLine & "    Debcusnum int," & _
                    vbNewLine & "    Debvoucher varchar(10)," & _
                    vbNewLine & "    DebTranNr1 int," & _
                    vbNewLine & "    Debvouchseq int" & _
                    vbNewLine & "    )" & _
                    vbNewLine & "CREATE TABLE #tmp_Date" & _
                    vbNewLine & "    (" & _
                    vbNewLine & "    Debvoudate DateTime" & _
                    vbNewLine & "    )" & vbNewLine
            SQL = SQL & vbNewLine & "IF @A_bChk_IN = 1" & _
                    vbNewLine & "    BEGIN" & _
                    vbNewLine & "    Set @SQL_VC='INSERT INTO #tmp_AR04a (Debcusnum, Debvoucher, DebTranNr1, Debvouchseq)" & vbNewLine & _
                        "        SELECT MLD005.Debcusnum, MLD005.Debvoucher, MLD005.DebTranNr1, MLD005.Debvouchseq" & vbNewLine & _
                        "        FROM (MLD005 LEFT JOIN MLD005 AS MLD005_1 ON (MLD005.Debopcode = MLD005_1.Debvoucher)" & vbNewLine & _
                        "        AND (MLD005.DebTranNr2 = MLD005_1.DebTranNr1) AND (MLD005.Debcusnum = MLD005_1.Debcusnum))" & vbNewLine & _
                        "        INNER JOIN MLC001 ON MLD005.Debcusnum = MLC001.Cusnum" & vbNewLine & _
                        "        WHERE (((MLD005.' + @A_sField_VC + ')' + @A_sFilter3_VC + ')  '" & vbNewLine & _
                        "        + 'AND ((MLD005.Debtype) In (''R'',''G'',''A'')) AND ((MLC001.Inactive) = 0 ) AND ((MLD005.Debopcode) Is Null OR (MLD005.Debopcode) = '''') '" & vbNewLine
            SQL = SQL & vbNewLine & "    IF LEN(@A_sFilter1_VC)>0" & _
                    vbNewLine & "        Set @SQL_VC=@SQL_VC + 'AND ((MLC001.Cusnum)' + @A_sFilter1_VC + ') '" & _
                    vbNewLine & "    IF LEN(@A_sFilter6_VC)>0" & _
                    vbNewLine & "        Set @SQL_VC=@SQL_VC + 'AND ((MLC001.Cusnum)' + @A_sFilter6_VC + ') '" & _
                    vbNewLine & "    IF LEN(@A_sFilter2_VC)>0" & _
                    vbNewLine & "        Set @SQL_VC=@SQL_VC + 'AND ((MLC001.Cusshon) ' + @A_sFilter2_VC + ')) '" & _
                    vbNewLine & "    Else" & _
                    vbNewLine & "        Set @SQL_VC=@SQL_VC + ') '" & vbNewLine
            SQL = SQL & vbNewLine & "    Set @SQL_VC=@SQL_VC + 'OR (((MLD005.' + @A_sField_VC + ')' + @A_sFilter3_VC + ') '" & _
                    vbNewLine & "         + 'AND ((MLD005.Debtype) In (''R'',''G'',''A'')) AND ((MLC001.Inactive) = 0 ) AND (NOT (MLD005.Debopcode) Is Null OR NOT (MLD005.Debopcode) = '''') AND ((MLD005_1.' + @A_sField_VC + ')' + @A_sFilter4_VC + ') '" & _
                    vbNewLine & "        + 'AND ((MLD005_1.Debtype)=''Z'') '" & _
                    vbNewLine & vbNewLine & "    IF LEN(@A_sFilter1_VC)>0" & _
                    vbNewLine & "        Set @SQL_VC=@SQL_VC + 'AND ((MLC001.Cusnum)' + @A_sFilter1_VC + ') '" & _
                    vbNewLine & "    IF LEN(@A_sFilter6_VC)>0" & _
                    vbNewLine & "        Set @SQL_VC=@SQL_VC + 'AND ((MLC001.Cusnum)' + @A_sFilter6_VC + ') '" & _
                    vbNewLine & "    IF LEN(@A_sFilter2_VC)>0" & _
                    vbNewLine & "        Set @SQL_VC=@SQL_VC + 'AND ((MLC001.Cusshon) ' + @A_sFilter2_VC + ')) '" & _
                    vbNewLine & "    Else" & _
                    vbNewLine & "        Set @SQL_VC=@SQL_VC + ') '" & vbNewLine
            SQL = SQL & "    End" & vbNewLine & "Else" & _
                    vbNewLine & "    BEGIN" & _
                    vbNewLine & "    Set @SQL_VC='INSERT INTO #tmp_AR04a (Debcusnum, Debvoucher, DebTranNr1, Debvouchseq)" & vbNewLine & _
                        "        SELECT MLD005.Debcusnum, MLD005.Debvoucher, MLD005.DebTranNr1, MLD005.Debvouchseq" & vbNewLine & _
                        "        FROM MLD005 INNER JOIN MLC001 ON MLD005.Debcusnum = MLC001.Cusnum" & vbNewLine & _
                        "        WHERE (((MLD005.' + @A_sField_VC + ')' + @A_sFilter3_VC + ') '" & vbNewLine & _
                        "        + 'AND ((MLD005.Debtype) In (''R'',''G'',''A'')) AND ((MLC001.Inactive) = 0 )" & vbNewLine & _
                        "        AND ((MLD005.Debopcode) Is Null OR (MLD005.Debopcode) = '''') '" & vbNewLine
            SQL = SQL & vbNewLine & "    IF LEN(@A_sFilter1_VC)>0" & _
                    vbNewLine & "        Set @SQL_VC=@SQL_VC + 'AND ((MLC001.Cusnum)' + @A_sFilter1_VC + ') '" & _
                    vbNewLine & "    IF LEN(@A_sFilter6_VC)>0" & _
                    vbNewLine & "        Set @SQL_VC=@SQL_VC + 'AND ((MLC001.Cusnum)' + @A_sFilter6_VC + ') '" & _
                    vbNewLine & "    IF LEN(@A_sFilter2_VC)>0" & _
                    vbNewLine & "        Set @SQL_VC=@SQL_VC + 'AND ((MLC001.Cusshon) ' + @A_sFilter2_VC + ')) '" & _
                    vbNewLine & "    Else" & _
                    vbNewLine & "        Set @SQL_VC=@SQL_VC + ') '" & _
                    vbNewLine & vbNewLine & "    Set @SQL_VC=@SQL_VC + 'ORDER BY MLD005.Debcusnum, MLD005.Debvoucher, MLD005.DebTranNr1, MLD005.Debvouchseq;'" & _
                    vbNewLine & "    End" & vbNewLine & "EXECUTE (@SQL_VC)" & vbNewLine
            SQL = SQL & vbNewLine & "IF @A_bChk_IN = 1" & _
                        vbNewLine & "    BEGIN" & _
                        vbNewLine & "    Set @SQL_VC = 'INSERT INTO #tmp_AR04aPP (Debcusnum, Debvoucher, DebTranNr1, Debvouchseq)" & _
                        vbNewLine & "        SELECT MLD005.Debcusnum, MLD005.Debvoucher, MLD005.DebTranNr1, MLD005.Debvouchseq" & _
                        vbNewLine & "            FROM MLD005 INNER JOIN MLC001 ON MLD005.Debcusnum = MLC001.Cusnum WHERE(((MLD005.Debopcode)=''-1'') AND " & _
                                               "' + '((MLD005.' + @A_sField_VC + ')' + @A_sFilter3_VC + ') '"
            SQL = SQL & vbNewLine & "    IF LEN(@A_sFilter1_VC)>0" & _
                    vbNewLine & "        Set @SQL_VC=@SQL_VC + 'AND ((MLC001.Cusnum)' + @A_sFilter1_VC + ') '" & _
                    vbNewLine & "    IF LEN(@A_sFilter6_VC)>0" & _
                    vbNewLine & "        Set @SQL_VC=@SQL_VC + 'AND ((MLC001.Cusnum)' + @A_sFilter6_VC + ') '" & _
                    vbNewLine & "    IF LEN(@A_sFilter2_VC)>0" & _
                    vbNewLine & "        Set @SQL_VC=@SQL_VC + 'AND ((MLC001.Cusshon) ' + @A_sFilter2_VC + ')) '" & _
                    vbNewLine & "    Else" & _
                    vbNewLine & "        Set @SQL_VC=@SQL_VC + ') '" & _
                    vbNewLine & "    Set @SQL_VC=@SQL_VC + ' ORDER BY MLD005.Debcusnum, MLD005.Debvoucher;'" & _
                    vbNewLine & "    EXECUTE (@SQL_VC)" & vbNewLine
            SQL = SQL & vbNewLine & "    --Make Cursor" & _
                        vbNewLine & "    Declare AR04a_CurPP Cursor Local" & _
                        vbNewLine & "    SCROLL KEYSET READ_ONLY" & _
                        vbNewLine & "    FOR" & _
                        vbNewLine & "        SELECT * FROM [#tmp_AR04aPP]" & _
                        vbNewLine & "    --Open Cursor" & _
                        vbNewLine & "    OPEN AR04a_CurPP" & _
                        vbNewLine & "    IF @@Cursor_Rows>0" & _
                        vbNewLine & "        BEGIN" & _
                        vbNewLine & "        Set @TCount = @@Cursor_Rows" & _
                        vbNewLine & "        Set @TranNr_IN=0" & _
                        vbNewLine & "            Set @Cusnum_IN=0" & _
                        vbNewLine & "            Set @Voucher_VC=0" & _
                        vbNewLine & "            Set @Seq_IN=0" & _
                        vbNewLine & "        FETCH FIRST FROM AR04a_CurPP INTO @Cusnum_IN, @Voucher_VC, @TranNr_IN, @Seq_IN" & _
                        vbNewLine & "        While @TCount > 0" & _
                        vbNewLine & "            BEGIN" & _
                        vbNewLine & "            DELETE FROM #tmp_Date" & vbNewLine
            SQL = SQL & vbNewLine & "            Set @SQL_VC = 'INSERT INTO #tmp_Date (Debvoudate) SELECT MLD005.' + @A_sField_VC" & _
                        vbNewLine & "            Set @SQL_VC = @SQL_VC + ' FROM MLD005 WHERE(MLD005.Debopcode=''' + @Voucher_VC + ''' AND MLD005.Debtype=''P'') ORDER BY MLD005.' + @A_sField_VC + ';'" & _
                        vbNewLine & "            EXECUTE (@SQL_VC)" & _
                        vbNewLine & "            --Make Cursor" & _
                        vbNewLine & "            Declare AR04a_Date Cursor Local" & _
                        vbNewLine & "            SCROLL KEYSET READ_ONLY" & _
                        vbNewLine & "            FOR" & _
                        vbNewLine & "                SELECT * FROM [#tmp_Date]" & _
                        vbNewLine & "            --Open Cursor" & _
                        vbNewLine & "            OPEN AR04a_Date" & _
                        vbNewLine & "            IF @@Cursor_Rows>0" & _
                        vbNewLine & "                BEGIN" & _
                        vbNewLine & "                --Return 3" & _
                        vbNewLine & "                FETCH LAST FROM AR04a_Date INTO @DDATE" & _
                        vbNewLine & "                Set @A_sFilter7_1_DT = Convert(datetime, @A_sFilter7_DT, 101)" & vbNewLine
            SQL = SQL & vbNewLine & "                Set @DDATE = Convert(datetime, @DDATE, 101)" & _
                        vbNewLine & "                IF @A_sFilter7_1_DT < @DDATE" & _
                        vbNewLine & "                    BEGIN" & _
                        vbNewLine & "                    INSERT INTO #tmp_AR04a (Debcusnum, Debvoucher, DebTranNr1, Debvouchseq)" & _
                        vbNewLine & "                        VALUES (@Cusnum_IN, @Voucher_VC, @TranNr_IN, @Seq_IN)" & _
                        vbNewLine & "                    End" & _
                        vbNewLine & "                End" & _
                        vbNewLine & "            Close AR04a_Date" & _
                        vbNewLine & "            DEALLOCATE AR04a_Date" & _
                        vbNewLine & "            FETCH NEXT FROM AR04a_CurPP INTO @Cusnum_IN, @Voucher_VC, @TranNr_IN, @Seq_IN" & _
                        vbNewLine & "            Set @TCount = @TCount - 1" & _
                        vbNewLine & "            End" & _
                        vbNewLine & "        End" & _
                        vbNewLine & "    Close AR04a_CurPP" & _
                        vbNewLine & "    DEALLOCATE AR04a_CurPP" & _
                        vbNewLine & "    End" & vbNewLine
            SQL = SQL & vbNewLine & "IF @A_bChk_IN = 1" & _
                    vbNewLine & "    BEGIN" & _
                    vbNewLine & "    Set @SQL_VC='INSERT INTO #tmp_AR04aTemp (DebTranNr1, Debcusnum, Debvoucher, Debvouchseq, DebPartialPayment)" & _
                        vbNewLine & "        SELECT [#tmp_AR04a].DebTranNr1, [#tmp_AR04a].Debcusnum, [#tmp_AR04a].Debvoucher, [#tmp_AR04a].Debvouchseq," & _
                        vbNewLine & "        SUM(MLD005.Debamount) AS DebPartialAmount FROM [#tmp_AR04a] INNER JOIN MLD005 ON" & _
                        vbNewLine & "        ([#tmp_AR04a].DebTranNr1 = MLD005.DebTranNr2) AND ([#tmp_AR04a].Debvoucher COLLATE DATABASE_DEFAULT = MLD005.Debopcode COLLATE DATABASE_DEFAULT) AND" & _
                        vbNewLine & "        ([#tmp_AR04a].Debcusnum = MLD005.Debcusnum) WHERE (((MLD005.Debtype)=''P'') AND" & _
                        vbNewLine & "        ((MLD005.Debvoudate)' + @A_sFilter5_VC  + '))" & _
                        vbNewLine & "        GROUP BY [#tmp_AR04a].DebTranNr1, [#tmp_AR04a].Debcusnum, [#tmp_AR04a].Debvoucher, [#tmp_AR04a].Debvouchseq;'" & vbNewLine
            SQL = SQL & vbNewLine & "    EXECUTE (@SQL_VC)" & vbNewLine & vbNewLine & "    --Make Cursor" & vbNewLine & "    Declare AR04a_Cur Cursor Local" & vbNewLine & "    SCROLL KEYSET READ_ONLY" & _
                        vbNewLine & "    FOR" & _
                        vbNewLine & "        SELECT * FROM [#tmp_AR04aTemp]" & vbNewLine
            SQL = SQL & vbNewLine & "    --Open Cursor" & _
                        vbNewLine & "    OPEN AR04a_Cur" & _
                        vbNewLine & "    IF @@Cursor_Rows>0" & _
                        vbNewLine & "        Set @TranNr_IN=0" & _
                        vbNewLine & "        Set @Cusnum_IN=0" & _
                        vbNewLine & "        Set @Voucher_VC=0" & _
                        vbNewLine & "       Set @Seq_IN=0" & _
                        vbNewLine & "        Set @PPay_FL=0" & _
                        vbNewLine & "        BEGIN" & _
                        vbNewLine & "        FETCH FIRST FROM AR04a_Cur INTO @TranNr_IN, @Cusnum_IN, @Voucher_VC, @Seq_IN, @PPay_FL" & _
                        vbNewLine & "        While @@FETCH_STATUS = 0" & _
                        vbNewLine & "            BEGIN" & _
                        vbNewLine & "            UPDATE #tmp_AR04a SET #tmp_AR04a.DebPartialPayment = @PPay_FL" & _
                        vbNewLine & "           WHERE (((#tmp_AR04a.Debcusnum)=@Cusnum_IN) AND ((#tmp_AR04a.Debvoucher)=@Voucher_VC)" & _
                        vbNewLine & "            AND ((#tmp_AR04a.DebTranNr1)=@TranNr_IN) AND ((#tmp_AR04a.Debvouchseq)=@Seq_IN))" & vbNewLine
            SQL = SQL & vbNewLine & "            FETCH NEXT FROM AR04a_Cur INTO @TranNr_IN, @Cusnum_IN, @Voucher_VC, @Seq_IN, @PPay_FL" & _
                        vbNewLine & "            End" & vbNewLine & "        End" & vbNewLine & vbNewLine & "    Close AR04a_Cur" & vbNewLine & "    DEALLOCATE AR04a_Cur" & vbNewLine & "    End" & vbNewLine & "Else" & _
                        vbNewLine & "    UPDATE #tmp_AR04a SET [#tmp_AR04a].DebPartialPayment = MLD005.Debpartialamount" & vbNewLine & _
                        "    FROM #tmp_AR04a INNER JOIN MLD005 ON (([#tmp_AR04a].DebTranNr1 = MLD005.DebTranNr1) AND" & vbNewLine & _
                        "    ([#tmp_AR04a].Debvoucher = MLD005.Debvoucher collate latin1_general_cs_as) AND ([#tmp_AR04a].Debcusnum = MLD005.Debcusnum)" & vbNewLine & _
                        "    AND ([#tmp_AR04a].Debvouchseq = MLD005.Debvouchseq))" & vbNewLine
            SQL = SQL & vbNewLine & "--Select all data from temporary table" & _
                        vbNewLine & "SELECT * FROM #tmp_AR04a" & _
                        vbNewLine & vbNewLine & "--Drop the temporary tables" & _
                        vbNewLine & "DROP TABLE #tmp_AR04a" & _
                        vbNewLine & "DROP TABLE #tmp_AR04aTemp" & vbNewLine
            BLLDF.ExecuteSQL(1, SQL)
            CreateSP24 = True
        Catch ex As Exception

        End Try

    End Function

    Private Function CreateSP23() As Boolean
        Dim SQL As String
        Dim PR As Boolean

        Try
            ' ProcExists picks between ALTER and CREATE, so the same text works on a fresh
            ' database and on one that already has the procedure. ALTER also keeps the permissions
            ' already granted on the procedure.
            PR = ProcExists("inn_AR04b")

            If PR Then
                SQL = "ALTER Procedure dbo.inn_AR04b " & vbNewLine
            Else
                SQL = "CREATE Procedure dbo.inn_AR04b " & vbNewLine
            End If
            SQL = SQL & "    @A_sField_VC varchar(999), " & vbNewLine & _
                    "    @A_sFilter1_VC varchar(999), " & vbNewLine & _
                    "    @A_sFilter2_VC varchar(999), " & vbNewLine & _
                    "    @A_sFilter3_VC varchar(999), " & vbNewLine & _
                    "    @A_sFilter4_VC varchar(999), " & vbNewLine & _
                    "    @A_sFilter5_VC varchar(999), " & vbNewLine & _
                    "    @A_sFilter6_VC varchar(999), " & vbNewLine & _
                    "    @A_bChk_IN int, " & vbNewLine & _
                    "    @A_sComCurr_VC varchar(999), " & vbNewLine & _
                    "    @A_sMainCatalog varchar(999) " & vbNewLine & _
                    "AS " & vbNewLine
            SQL = SQL & vbNewLine & "--*********************************************************" & _
                        vbNewLine & "--dbo.inn_AR04b" & _
                        vbNewLine & "--30 May 2008, peter, initial keyin" & _
                        vbNewLine & "--Process the Open Positions List to produce a data source" & _
                        vbNewLine & "--Accepts:" & _
                        vbNewLine & "--  @A_sField_VC = Field" & _
                        vbNewLine & "--  @A_sFilter1_VC = Cusnum From and To" & _
                        vbNewLine & "--  @A_sFilter2_VC = Cusshon" & _
                        vbNewLine & "--  @A_sFilter3_VC = Date From" & _
                        vbNewLine & "--  @A_sFilter4_VC = Cuszipc" & _
                        vbNewLine & "--  @A_sFilter5_VC = Cusplace" & _
                        vbNewLine & "--  @A_sFilter6_VC = Cusnum" & _
                        vbNewLine & "--  @A_bChk_BT = Check Box" & _
                        vbNewLine & "--  @A_sComCurr_VC = Currency" & _
                        vbNewLine & "--  @A_sMainCatalog = Main Mivelor" & _
                        vbNewLine & "--Returns:" & _
                        vbNewLine & "--  Data Source" & _
                        vbNewLine & "--*********************************************************" & vbNewLine
            SQL = SQL & vbNewLine & "Set NOCOUNT ON" & _
                    vbNewLine & "--Local Variables" & _
                    vbNewLine & "DECLARE @SQL_VC varchar(999)" & _
                    vbNewLine & "DECLARE @Currency_VC varchar(999)" & _
                    vbNewLine & "DECLARE @Return_IN int" & _
                    vbNewLine & "DECLARE @Exchange_FL float" & _
                    vbNewLine & "DECLARE @Date_DT datetime" & vbNewLine
            SQL = SQL & vbNewLine & "--Make Temporary Table" & _
                    vbNewLine & "CREATE TABLE #tmp_AR04b" & _
                    vbNewLine & "    (" & _
                    vbNewLine & "    Currency varchar(10)," & _
                    vbNewLine & "    )" & vbNewLine
            ' With @A_bChk_IN = 1 the query also covers items that carry a Debopcode. MLD005 is
            ' left-joined to itself so that each item meets the record whose Debvoucher equals its
            ' Debopcode, for the same customer, where the item's DebTranNr2 equals that record's
            ' DebTranNr1. Without the flag, only items with an empty or NULL Debopcode are read.
            ' Both variants skip customers whose MLC001.Inactive is not 0.
            SQL = SQL & vbNewLine & "IF @A_bChk_IN = 1" & _
                    vbNewLine & "    BEGIN" & _
                    vbNewLine & "    Set @SQL_VC='INSERT INTO #tmp_AR04b (Currency)" & vbNewLine & _
                        "        SELECT MLD005.Debcurrency" & vbNewLine & _
                        "        FROM (MLD005 LEFT JOIN MLD005 AS MLD005_1 ON (MLD005.Debopcode = MLD005_1.Debvoucher)" & vbNewLine & _
                        "        AND (MLD005.DebTranNr2 = MLD005_1.DebTranNr1) AND (MLD005.Debcusnum = MLD005_1.Debcusnum))" & vbNewLine & _
                        "        INNER JOIN MLC001 ON MLD005.Debcusnum = MLC001.Cusnum" & vbNewLine & _
                        "        WHERE (((MLD005.' + @A_sField_VC + ')' + @A_sFilter3_VC + ')  '" & vbNewLine & _
                        "        + 'AND ((MLD005.Debtype) In (''R'',''G'',''A'')) AND ((MLC001.Inactive) = 0 ) AND ((MLD005.Debopcode) Is Null OR (MLD005.Debopcode) = '''') '" & vbNewLine
            ' The WHERE text opens three parentheses and closes two around the field condition,
            ' leaving one open for the whole first group. The optional customer filters add
            ' balanced pieces. Whichever arm of the Cusshon test runs adds the missing closing
            ' parenthesis, either after the Cusshon condition or on its own. Each filter is a
            ' comparison fragment that starts with its operator. For example, @A_sFilter1_VC =
            ' '=1001' appends 'AND ((MLC001.Cusnum)=1001) '.
            SQL = SQL & vbNewLine & "    IF LEN(@A_sFilter1_VC)>0" & _
                    vbNewLine & "        Set @SQL_VC=@SQL_VC + 'AND ((MLC001.Cusnum)' + @A_sFilter1_VC + ') '" & _
                    vbNewLine & "    IF LEN(@A_sFilter6_VC)>0" & _
                    vbNewLine & "        Set @SQL_VC=@SQL_VC + 'AND ((MLC001.Cusnum)' + @A_sFilter6_VC + ') '" & _
                    vbNewLine & "    IF LEN(@A_sFilter2_VC)>0" & _
                    vbNewLine & "        Set @SQL_VC=@SQL_VC + 'AND ((MLC001.Cusshon) ' + @A_sFilter2_VC + ')) '" & _
                    vbNewLine & "    Else" & _
                    vbNewLine & "        Set @SQL_VC=@SQL_VC + ') '" & vbNewLine
            ' Second alternative of the OR: items that do have a Debopcode and pass @A_sFilter3_VC
            ' on the chosen field, whose linked record (alias MLD005_1) has type 'Z' and passes
            ' @A_sFilter4_VC on the same field. The customer filters are repeated because AND
            ' binds tighter than OR, so the filters on the first group would not restrict this
            ' one.
            SQL = SQL & vbNewLine & "    Set @SQL_VC=@SQL_VC + 'OR (((MLD005.' + @A_sField_VC + ')' + @A_sFilter3_VC + ') '" & _
                    vbNewLine & "         + 'AND ((MLD005.Debtype) In (''R'',''G'',''A'')) AND ((MLC001.Inactive) = 0 ) AND (NOT (MLD005.Debopcode) Is Null OR NOT (MLD005.Debopcode) = '''') AND ((MLD005_1.' + @A_sField_VC + ')' + @A_sFilter4_VC + ') '" & _
                    vbNewLine & "        + 'AND ((MLD005_1.Debtype)=''Z'') '" & _
                    vbNewLine & vbNewLine & "    IF LEN(@A_sFilter1_VC)>0" & _
                    vbNewLine & "        Set @SQL_VC=@SQL_VC + 'AND ((MLC001.Cusnum)' + @A_sFilter1_VC + ') '" & _
                    vbNewLine & "    IF LEN(@A_sFilter6_VC)>0" & _
                    vbNewLine & "        Set @SQL_VC=@SQL_VC + 'AND ((MLC001.Cusnum)' + @A_sFilter6_VC + ') '" & _
                    vbNewLine & "    IF LEN(@A_sFilter2_VC)>0" & _
                    vbNewLine & "        Set @SQL_VC=@SQL_VC + 'AND ((MLC001.Cusshon) ' + @A_sFilter2_VC + ')) '" & _
                    vbNewLine & "    Else" & _
                    vbNewLine & "        Set @SQL_VC=@SQL_VC + ') '" & vbNewLine
            ' Grouping on Debcurrency puts each currency into #tmp_AR04b once, however many items
            ' use it. For example, five selected items in two currencies give two rows.
            SQL = SQL & vbNewLine & "    Set @SQL_VC=@SQL_VC + ' GROUP BY MLD005.Debcurrency'" & _
                    vbNewLine & "    End" & _
                    vbNewLine & "Else" & _
                    vbNewLine & "    BEGIN" & _
                    vbNewLine & "    Set @SQL_VC='INSERT INTO #tmp_AR04b (Currency)" & vbNewLine & _
                        "        SELECT MLD005.Debcurrency" & vbNewLine & _
                        "        FROM MLD005 INNER JOIN MLC001 ON MLD005.Debcusnum = MLC001.Cusnum" & vbNewLine & _
                        "        WHERE (((MLD005.' + @A_sField_VC + ')' + @A_sFilter3_VC + ') '" & vbNewLine & _
                        "        + 'AND ((MLD005.Debtype) In (''R'',''G'',''A'')) AND ((MLC001.Inactive) = 0 )" & vbNewLine & _
                        "        AND ((MLD005.Debopcode) Is Null OR (MLD005.Debopcode) = '''') '" & vbNewLine
            SQL = SQL & vbNewLine & "    IF LEN(@A_sFilter1_VC)>0" & _
                    vbNewLine & "        Set @SQL_VC=@SQL_VC + 'AND ((MLC001.Cusnum)' + @A_sFilter1_VC + ') '" & _
                    vbNewLine & "    IF LEN(@A_sFilter6_VC)>0" & _
                    vbNewLine & "        Set @SQL_VC=@SQL_VC + 'AND ((MLC001.Cusnum)' + @A_sFilter6_VC + ') '" & _
                    vbNewLine & "    IF LEN(@A_sFilter2_VC)>0" & _
                    vbNewLine & "        Set @SQL_VC=@SQL_VC + 'AND ((MLC001.Cusshon) ' + @A_sFilter2_VC + ')) '" & _
                    vbNewLine & "    Else" & _
                    vbNewLine & "        Set @SQL_VC=@SQL_VC + ') '" & vbNewLine & vbNewLine & _
                    "    Set @SQL_VC=@SQL_VC + ' GROUP BY MLD005.Debcurrency'" & vbNewLine & _
                    "    End" & vbNewLine
            ' One EXECUTE after the IF/ELSE runs whichever @SQL_VC text was built. The INSERT
            ' fills the temporary table, which is then returned and dropped in the same call.
            SQL = SQL & "EXECUTE (@SQL_VC)" & vbNewLine & vbNewLine & _
                    "--Select all data from temporary table" & vbNewLine & _
                    "SELECT * FROM #tmp_AR04b" & vbNewLine & vbNewLine & _
                    "--Drop the temporary tables" & vbNewLine & _
                    "DROP TABLE #tmp_AR04b" & vbNewLine
            BLLDF.ExecuteSQL(1, SQL)
            CreateSP23 = True
        Catch ex As Exception

        End Try

    End Function

    Private Function CreateSP22() As Boolean
        Dim SQL As String
        Dim PR As Boolean

        Try
            PR = ProcExists("inn_AR_MLD005IJ")

            If PR Then
                SQL = "ALTER Procedure dbo.inn_AR_MLD005IJ " & vbNewLine
            Else
                SQL = "CREATE Procedure dbo.inn_AR_MLD005IJ " & vbNewLine
            End If
            SQL = SQL & "   @A_sFilter1_VC varchar(999) " & vbNewLine & _
                    "AS " & vbNewLine
            SQL = SQL & vbNewLine & "--*********************************************************" & _
                        vbNewLine & "--dbo.inn_AR_MLD005IJ" & _
                        vbNewLine & "--26 Feb 2008, mark, initial keyin" & _
                        vbNewLine & "--Process the Invoice Journal to produce a data source" & _
                        vbNewLine & "--Accepts:" & _
                        vbNewLine & "--  @A_sFilter1_VC = Date From" & _
                        vbNewLine & "--Returns:" & _
                        vbNewLine & "--  Data Source" & _
                        vbNewLine & "--*********************************************************" & vbNewLine
            SQL = SQL & vbNewLine & "Set NOCOUNT ON" & _
                    vbNewLine & "--Local Variables" & _
                    vbNewLine & "DECLARE @SQL_VC varchar(999)" & vbNewLine
            ' The date condition leaves one parenthesis open and the type test is balanced. The
            ' next line closes the outer parenthesis, so the text reads WHERE (((Debvoudate)
            ' condition) AND (type test)) before the ORDER BY is added.
            SQL = SQL & vbNewLine & "Set @SQL_VC=' SELECT * FROM [MLD005] " & _
                    vbNewLine & "    WHERE (((MLD005.Debvoudate) ' + @A_sFilter1_VC + ') '" & _
                    vbNewLine & "    + 'AND ((MLD005.Debtype) In (''R'',''G'')) '"
            SQL = SQL & vbNewLine & "    Set @SQL_VC=@SQL_VC + ') '" & vbNewLine
            SQL = SQL & vbNewLine & "Set @SQL_VC=@SQL_VC + 'ORDER BY MLD005.Debcusnum, MLD005.Debvoucher, MLD005.Debvouchseq;'" & _
                    vbNewLine & "EXECUTE (@SQL_VC)" & vbNewLine
            BLLDF.ExecuteSQL(1, SQL)
            CreateSP22 = True
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Builds inn_All_MLG005T, a procedure without parameters that returns every row and column of
    ''' MLG005T. It is a single statement, so the text needs no line breaks.
    ''' </summary>
    Private Function CreateSP21() As Boolean
        Dim SQL As String
        Dim bExists As Boolean

        Try
            bExists = ProcExists("inn_All_MLG005T")

            If bExists Then
                SQL = "ALTER Procedure dbo.inn_All_MLG005T AS "
            Else
                SQL = "Create Procedure dbo.inn_All_MLG005T AS "
            End If
            SQL = SQL & "Select * FROM [MLG005T]"

            BLLDF.ExecuteSQL(1, SQL)
            CreateSP21 = True
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Builds inn_AR_MLD005AOP. It returns eight key, date, amount and type columns for every
    ''' MLD005 row whose Debopcode is an empty string or NULL, of any Debtype and with no sort. Both
    ''' the empty string and NULL are tested, so either form counts as having no Debopcode.
    ''' </summary>
    Private Function CreateSP20() As Boolean
        Dim SQL As String
        Dim bExists As Boolean

        Try
            bExists = ProcExists("inn_AR_MLD005AOP")

            If bExists Then
                SQL = "ALTER Procedure dbo.inn_AR_MLD005AOP AS "
            Else
                SQL = "Create Procedure dbo.inn_AR_MLD005AOP AS "
            End If
            SQL = SQL & "Select [MLD005].[DebTranNr1], [MLD005].[Debcusnum], [MLD005].[Debvoucher], " & _
                                "[MLD005].[Debvouchseq], [MLD005].[Debvoudate], [MLD005].[Debduedate], " & _
                                "[MLD005].[Debamount], [MLD005].[Debtype] " & _
                                "FROM [MLD005] Where ((([MLD005].[Debopcode])='') or (([MLD005].[Debopcode]) IS NULL))"

            BLLDF.ExecuteSQL(1, SQL)
            CreateSP20 = True
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Builds inn_AR_MLD005PJ, which takes one parameter: a Debvoudate condition written as SQL
    ''' text that includes its operator. It returns customer, voucher, date, account, amount, VAT,
    ''' other amount and Debopcode for items of type A, P or Z in that range, ordered by customer
    ''' and voucher.
    ''' </summary>
    Private Function CreateSP19() As Boolean
        Dim SQL As String
        Dim PR As Boolean

        Try
            PR = ProcExists("inn_AR_MLD005PJ")

            If PR Then
                SQL = "ALTER Procedure dbo.inn_AR_MLD005PJ " & vbNewLine
            Else
                SQL = "CREATE Procedure dbo.inn_AR_MLD005PJ " & vbNewLine
            End If
            SQL = SQL & "   @A_sFilter1_VC varchar(999) " & vbNewLine & _
                    "AS " & vbNewLine
            SQL = SQL & vbNewLine & "--*********************************************************" & _
                        vbNewLine & "--dbo.inn_AR_MLD005PJ" & _
                        vbNewLine & "--04 Jan 2006, mark, initial keyin" & _
                        vbNewLine & "--Process the Statements of Accounts to produce a data source" & _
                        vbNewLine & "--Accepts:" & _
                        vbNewLine & "--  @A_sFilter1_VC = Date From" & _
                        vbNewLine & "--Returns:" & _
                        vbNewLine & "--  Data Source" & _
                        vbNewLine & "--*********************************************************" & vbNewLine
            SQL = SQL & vbNewLine & "Set NOCOUNT ON" & _
                    vbNewLine & "--Local Variables" & _
                    vbNewLine & "DECLARE @SQL_VC varchar(999)" & vbNewLine
            ' Taken together, the three Debopcode tests are true for every row, so any A item
            ' qualifies whatever its Debopcode. P and Z items qualify through the second
            ' alternative. The date condition applies to both alternatives because it sits outside
            ' the parentheses that enclose them.
            SQL = SQL & vbNewLine & "Set @SQL_VC='Select MLD005.Debcusnum, MLD005.Debvoucher, " & _
                    vbNewLine & "    MLD005.Debvoudate, MLD005.Debacctnum1, " & _
                    vbNewLine & "    MLD005.Debamount, MLD005.Debtype, MLD005.Debvatamount, " & _
                    vbNewLine & "    MLD005.Debotheramount, MLD005.Debopcode " & _
                    vbNewLine & "    FROM MLD005 Where ((((((MLD005.Debopcode)='''') OR ((MLD005.Debopcode) IS NULL) OR (NOT (MLD005.Debopcode) IS NULL)) AND (MLD005.Debtype=''A'')) " & _
                    vbNewLine & "    OR (MLD005.Debtype IN (''P'', ''Z''))) AND ((MLD005.Debvoudate)' + @A_sFilter1_VC + '))'" & _
                    vbNewLine & "Set @SQL_VC=@SQL_VC + ' ORDER BY MLD005.Debcusnum, MLD005.Debvoucher;'" & _
                    vbNewLine & "EXECUTE (@SQL_VC)" & vbNewLine
            BLLDF.ExecuteSQL(1, SQL)
            CreateSP19 = True
        Catch ex As Exception

        End Try

    End Function

    Private Function CreateSP18() As Boolean
        Dim SQL As String
        Dim PR As Boolean

        Try
            PR = ProcExists("inn_AR_MLD005SA")

            If PR Then
                SQL = "ALTER Procedure dbo.inn_AR_MLD005SA " & vbNewLine
            Else
                SQL = "CREATE Procedure dbo.inn_AR_MLD005SA " & vbNewLine
            End If
            SQL = SQL & "    @A_sFilter1_VC varchar(999), " & vbNewLine & _
                    "    @A_sFilter2_VC varchar(999), " & vbNewLine & _
                    "    @A_sFilter3_VC varchar(999), " & vbNewLine & _
                    "    @A_sFilter4_VC varchar(999), " & vbNewLine & _
                    "    @A_sFilter5_VC varchar(999), " & vbNewLine & _
                    "    @A_sFilter6_VC varchar(999) " & vbNewLine & _
                    "AS " & vbNewLine
            SQL = SQL & "--*********************************************************" & _
                        vbNewLine & "--dbo.inn_AR_MLD005SA" & _
                        vbNewLine & "--10 Jan 2006, mark, initial keyin" & _
                        vbNewLine & "--Process the Statements of Accounts to produce a data source" & _
                        vbNewLine & "--Accepts:" & _
                        vbNewLine & "--  @A_sFilter1_VC = Cusnum" & _
                        vbNewLine & "--  @A_sFilter2_VC = Cusshon" & _
                        vbNewLine & "--  @A_sFilter3_VC = Date From" & _
                        vbNewLine & "--  @A_sFilter4_VC = Cuszipc" & _
                        vbNewLine & "--  @A_sFilter5_VC = Cusplace" & _
                        vbNewLine & "--  @A_sFilter6_VC = Cusnum" & _
                        vbNewLine & "--Returns:" & _
                        vbNewLine & "--  Data Source" & _
                        vbNewLine & "--*********************************************************" & vbNewLine
            SQL = SQL & vbNewLine & "Set NOCOUNT ON" & _
                    vbNewLine & "--Local Variables" & _
                    vbNewLine & "DECLARE @SQL_VC varchar(999)" & vbNewLine
            ' MLC001 is left-joined, so without MLC001 filters an item is returned even when no
            ' customer record matches it. A Cusshon, Cuszipc or Cusplace filter then drops such
            ' rows, because their MLC001 columns are NULL and the comparison is not true. The
            ' @A_sFilter1_VC test comes last because its two arms also close the parenthesis left
            ' open after the date condition. For example, '=1001' there gives 'AND
            ' ((MLD005.Debcusnum)=1001)) '.
            SQL = SQL & vbNewLine & "Set @SQL_VC=' SELECT MLD005.Debcusnum, MLD005.Debvoucher, MLD005.DebTranNr1, MLD005.Debvouchseq, " & _
                    vbNewLine & "    MLD005.Debvoudate, MLD005.Debduedate, MLD005.Debtext, MLD005.Debamount, MLD005.Debtype" & _
                    vbNewLine & "    FROM MLD005 LEFT JOIN MLC001 ON MLD005.Debcusnum = MLC001.Cusnum " & _
                    vbNewLine & "    WHERE (((MLD005.Debvoudate)' + @A_sFilter3_VC + ') '" & _
                    vbNewLine & "    + 'AND ((MLD005.Debtype) In (''R'',''G'',''A'',''Z'',''O'',''S'',''P'')) '" & vbNewLine & _
                    "IF LEN(@A_sFilter2_VC)>0" & vbNewLine & _
                    "    Set @SQL_VC=@SQL_VC + 'AND ((MLC001.Cusshon)' + @A_sFilter2_VC + ') '" & vbNewLine & _
                    "IF LEN(@A_sFilter4_VC)>0" & vbNewLine & _
                    "    Set @SQL_VC=@SQL_VC + 'AND ((MLC001.Cuszipc)' + @A_sFilter4_VC + ') '" & vbNewLine & _
                    "IF LEN(@A_sFilter5_VC)>0" & vbNewLine & _
                    "    Set @SQL_VC=@SQL_VC + 'AND ((MLC001.Cusplace)' + @A_sFilter5_VC + ') '" & vbNewLine & _
                    "IF LEN(@A_sFilter6_VC)>0" & vbNewLine & _
                    "    Set @SQL_VC=@SQL_VC + 'AND ((MLD005.Debcusnum)' + @A_sFilter6_VC + ') '" & vbNewLine & _
                    "IF LEN(@A_sFilter1_VC)>0" & vbNewLine & _
                    "    Set @SQL_VC=@SQL_VC + 'AND ((MLD005.Debcusnum)' + @A_sFilter1_VC + ')) '" & vbNewLine & _
                    "Else" & vbNewLine & _
                    "    Set @SQL_VC=@SQL_VC + ') '" & vbNewLine
            ' Ordering by customer, voucher, transaction number and sequence keeps all lines of
            ' one voucher next to each other within each customer.
            SQL = SQL & "Set @SQL_VC=@SQL_VC + 'ORDER BY MLD005.Debcusnum, MLD005.Debvoucher, MLD005.DebTranNr1, MLD005.Debvouchseq;'" & _
                    vbNewLine & vbNewLine & "EXECUTE (@SQL_VC)" & vbNewLine
            BLLDF.ExecuteSQL(1, SQL)
            CreateSP18 = True
        Catch ex As Exception

        End Try

    End Function

    Private Function CreateSP17() As Boolean
        Dim SQL As String
        Dim PR As Boolean

        Try
            PR = ProcExists("inn_AR_MLD005VJ")

            If PR Then
                SQL = "ALTER Procedure dbo.inn_AR_MLD005VJ " & vbNewLine
            Else
                SQL = "CREATE Procedure dbo.inn_AR_MLD005VJ " & vbNewLine
            End If
            SQL = SQL & "   @A_sFilter1_VC varchar(999) " & vbNewLine & _
                    "AS " & vbNewLine
            SQL = SQL & vbNewLine & "--*********************************************************" & _
                        vbNewLine & "--dbo.inn_AR_MLD005VJ" & _
                        vbNewLine & "--04 Jan 2006, mark, initial keyin" & _
                        vbNewLine & "--Process the Statements of Accounts to produce a data source" & _
                        vbNewLine & "--Accepts:" & _
                        vbNewLine & "--  @A_sFilter1_VC = Date From" & _
                        vbNewLine & "--Returns:" & _
                        vbNewLine & "--  Data Source" & _
                        vbNewLine & "--*********************************************************" & vbNewLine
            SQL = SQL & vbNewLine & "Set NOCOUNT ON" & _
                    vbNewLine & "--Local Variables" & _
                    vbNewLine & "DECLARE @SQL_VC varchar(999)" & vbNewLine
            ' The Debvatcat <> ' ' test excludes NULL values. Because SQL Server ignores trailing
            ' spaces when comparing strings, it also excludes empty and all-blank categories: ''
            ' and ' ' are both dropped, while 'A' passes. Every single quote inside the text is
            ' doubled because the query is itself a string literal assigned to @SQL_VC.
            SQL = SQL & vbNewLine & "Set @SQL_VC='SELECT MLD005.Debcusnum, MLD005.Debvoucher, " & _
                    vbNewLine & "    MLD005.Debvoudate, MLD005.Debtext, MLD005.Debvatcat, " & _
                    vbNewLine & "    MLD005.Debamount1, MLD005.Debtype, MLD005.Debvatamount1, " & _
                    vbNewLine & "    MLD005.Debgoods1, MLD005.Debvatinclu, MLD005.Debvatp FROM MLD005 " & _
                    vbNewLine & "    WHERE (((MLD005.Debvoudate)' + @A_sFilter1_VC + ') '" & _
                    vbNewLine & "    + 'AND ((MLD005.Debvatcat)<>'' '') AND ((MLD005.Debtype) In (''C'',''I'',''R'',''G'',''S'',''O'')) '"
            SQL = SQL & vbNewLine & "    Set @SQL_VC=@SQL_VC + ') '" & vbNewLine
            SQL = SQL & vbNewLine & "Set @SQL_VC=@SQL_VC + 'ORDER BY MLD005.Debcusnum, MLD005.Debvoucher;'" & _
                    vbNewLine & "EXECUTE (@SQL_VC)" & vbNewLine
            BLLDF.ExecuteSQL(1, SQL)
            CreateSP17 = True
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Builds inn_AR_MLD005CDPrimaryKey, which has no parameters. It returns every MLD005 column
    ''' for items with an empty or NULL Debopcode and type R, G or A, sorted by customer and then by
    ''' voucher date.
    ''' </summary>
    Private Function CreateSP16() As Boolean
        Dim SQL As String
        Dim PR As Boolean

        Try
            PR = ProcExists("inn_AR_MLD005CDPrimaryKey")

            If PR Then
                SQL = "ALTER Procedure dbo.inn_AR_MLD005CDPrimaryKey AS "
            Else
                SQL = "Create Procedure dbo.inn_AR_MLD005CDPrimaryKey AS "
            End If
            SQL = SQL & "Select [MLD005].*  " & _
                    "FROM [MLD005]  " & _
                    "WHERE (((([MLD005].[Debopcode])='') OR (([MLD005].[Debopcode]) IS NULL)) " & _
                    " AND (([MLD005].[Debtype]) In ('R','G','A')))  " & _
                    "ORDER BY [Debcusnum], [Debvoudate]"
            BLLDF.ExecuteSQL(1, SQL)
            CreateSP16 = True
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Builds inn_AR_MLC001, which returns the whole MLC001 table with no filter and no sort.
    ''' </summary>
    Private Function CreateSP15() As Boolean
        Dim SQL As String
        Dim bExists As Boolean

        Try
            bExists = ProcExists("inn_AR_MLC001")

            If bExists Then
                SQL = "ALTER Procedure dbo.inn_AR_MLC001 AS "
            Else
                SQL = "Create Procedure dbo.inn_AR_MLC001 AS "
            End If
            SQL = SQL & "Select * FROM [MLC001]"

            BLLDF.ExecuteSQL(1, SQL)
            CreateSP15 = True
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Builds inn_AR_MLD005, which returns key, date, text, amount, type and partial-payment
    ''' columns for MLD005 rows with an empty or NULL Debopcode and Debtype R, G, A, P or Z. Unlike
    ''' inn_AR_MLD005AOP, it adds Debtext, Debpartial and Debpartialamount and restricts the types.
    ''' </summary>
    Private Function CreateSP14() As Boolean
        Dim SQL As String
        Dim bExists As Boolean

        Try
            bExists = ProcExists("inn_AR_MLD005")

            If bExists Then
                SQL = "ALTER Procedure dbo.inn_AR_MLD005 AS "
            Else
                SQL = "Create Procedure dbo.inn_AR_MLD005 AS "
            End If
            SQL = SQL & "Select [MLD005].[DebTranNr1], [MLD005].[Debcusnum], [MLD005].[Debvoucher],  " & _
                    "[MLD005].[Debvouchseq], [MLD005].[Debvoudate], [MLD005].[Debduedate], " & _
                    "[MLD005].[Debtext],  [MLD005].[Debamount], [MLD005].[Debtype], " & _
                    "[MLD005].[Debpartial], [MLD005].[Debpartialamount]  " & _
                    "FROM [MLD005]  " & _
                    "WHERE (((([MLD005].[Debopcode])='') OR (([MLD005].[Debopcode]) IS NULL)) " & _
                    " AND (([MLD005].[Debtype]) In ('R','G','A','P','Z')))"
            BLLDF.ExecuteSQL(1, SQL)
            CreateSP14 = True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Builds inn_AR_MLD005CKPrimaryKey, which takes a customer number and returns all of that
    ''' customer's MLD005 rows. An unknown number gives an empty result rather than an error.
    ''' </summary>
    Private Function CreateSP13() As Boolean
        Dim SQL As String
        Dim bExists As Boolean

        Try
            bExists = ProcExists("inn_AR_MLD005CKPrimaryKey")

            If bExists Then
                SQL = "ALTER Procedure dbo.inn_AR_MLD005CKPrimaryKey (@Cusnum int) AS "
            Else
                SQL = "Create Procedure dbo.inn_AR_MLD005CKPrimaryKey (@Cusnum int) AS "
            End If
            SQL = SQL & "Select * FROM [MLD005] WHERE ([MLD005].[Debcusnum]=@Cusnum)"

            BLLDF.ExecuteSQL(1, SQL)
            CreateSP13 = True

        Catch ex As Exception

        End Try

    End Function

    Private Function CreateSP12() As Boolean
        Dim SQL As String
        Dim bExists As Boolean

        Try
            bExists = ProcExists("inn_AR_MLC001PrimaryKey")

            If bExists Then
                SQL = "ALTER Procedure dbo.inn_AR_MLC001PrimaryKey (@Cusnum int) AS "
            Else
                SQL = "Create Procedure dbo.inn_AR_MLC001PrimaryKey (@Cusnum int) AS "
            End If
            SQL = SQL & "Select * FROM [MLC001] WHERE ([MLC001].[Cusnum]=@Cusnum)"

            BLLDF.ExecuteSQL(1, SQL)
            CreateSP12 = True

        Catch ex As Exception

        End Try

    End Function

    Private Function CreateSP11() As Boolean
        Dim SQL As String
        Dim bExists As Boolean

        Try
            bExists = ProcExists("inn_AR_MLD005TKPrimaryKey")

            If bExists Then
                SQL = "ALTER Procedure dbo.inn_AR_MLD005TKPrimaryKey (@TranNr int) AS "
            Else
                SQL = "Create Procedure dbo.inn_AR_MLD005TKPrimaryKey (@TranNr int) AS "
            End If
            SQL = SQL & "Select * FROM [MLD005] WHERE ([MLD005].[DebTranNr1]=@TranNr)"

            BLLDF.ExecuteSQL(1, SQL)
            CreateSP11 = True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Builds inn_AR_MLD005PrimaryKey, which matches the four columns the other procedures use
    ''' together to identify one item line: DebTranNr1, Debcusnum, Debvoucher and Debvouchseq. All
    ''' four conditions are ANDed, so a NULL argument matches no row.
    ''' </summary>
    Private Function CreateSP10() As Boolean
        Dim SQL As String
        Dim bExists As Boolean

        Try
            bExists = ProcExists("inn_AR_MLD005PrimaryKey")

            If bExists Then
                SQL = "ALTER Procedure dbo.inn_AR_MLD005PrimaryKey (@TranNr int, " & _
                      "@Cusnum int, @Voucher varchar(50), @Vouchseq int) AS "
            Else
                SQL = "Create Procedure dbo.inn_AR_MLD005PrimaryKey (@TranNr int, " & _
                      "@Cusnum int, @Voucher varchar(50), @Vouchseq int) AS "
            End If
            ' The WHERE text is split over two assignments only to keep the lines short. The
            ' parentheses opened in the first part are closed at the end of the second.
            SQL = SQL & "Select * FROM [MLD005] WHERE " & _
                    "(([MLD005].[DebTranNr1]=@TranNr) AND " & _
                    "([MLD005].[Debcusnum]=@Cusnum) AND "
            SQL = SQL & "([MLD005].[Debvoucher]=@Voucher) AND " & _
                    "([MLD005].[Debvouchseq]=@Vouchseq))"

            BLLDF.ExecuteSQL(1, SQL)
            CreateSP10 = True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Builds inn_AR17, the source for the aged open position list. It selects open R, G and A
    ''' items of active customers into #tmp_AR17a and walks them with a cursor to give each an aging
    ''' level in #tmp_AR17. It then copies every MLD005 record that points at one of those items
    ''' through Debopcode and DebTranNr2 into #tmp_AR17 with the parent's level, and finally returns
    ''' #tmp_AR17.
    ''' </summary>
    Private Function CreateSP9() As Boolean
        Dim SQL As String
        Dim PR As Boolean

        Try
            PR = ProcExists("inn_AR17")

            If PR Then
                SQL = "ALTER Procedure dbo.inn_AR17 " & vbNewLine
            Else
                SQL = "CREATE Procedure dbo.inn_AR17 " & vbNewLine
            End If
            ' @A_nCol1_IN to @A_nCol3_IN are day limits checked in that order, so they must ascend
            ' for levels 2 and 3 to be reachable. @A_nType_IN = 1 adds items linked to type Z
            ' records whose Debvoudate passes @A_sFilter3_VC. @A_sDateToUse_VC is the reference
            ' date as text and is read with convert style 101, mm/dd/yyyy.
            SQL = SQL & "    @A_sFilter1_VC varchar(999), " & vbNewLine & _
                    "    @A_sFilter2_VC varchar(999), " & vbNewLine & _
                    "    @A_sDateToUse_VC varchar(999), " & vbNewLine & _
                    "    @A_nCol1_IN int, " & vbNewLine & _
                    "    @A_nCol2_IN int, " & vbNewLine & _
                    "    @A_nCol3_IN int, " & vbNewLine & _
                    "    @A_nType_IN int, " & vbNewLine & _
                    "    @A_sFilter3_VC varchar(999) " & vbNewLine & _
                    "AS " & vbNewLine
            SQL = SQL & vbNewLine & "--*********************************************************" & _
                        vbNewLine & "--dbo.inn_AR17" & _
                        vbNewLine & "--05 Jan 2005, mark, initial keyin" & _
                        vbNewLine & "--Create a Data Source for Aged Open Position List" & _
                        vbNewLine & "--Accepts:" & _
                        vbNewLine & "--  @A_sFilter1_VC = Cusnum" & _
                        vbNewLine & "--  @A_sFilter2_VC = Cusshon" & _
                        vbNewLine & "--  @A_sDateToUse_VC = Date to use" & _
                        vbNewLine & "--  @A_nCol1_IN = Column Setting" & _
                        vbNewLine & "--  @A_nCol2_IN = Column Setting" & _
                        vbNewLine & "--  @A_nCOl3_IN = Column Setting" & _
                        vbNewLine & "--Returns:" & _
                        vbNewLine & "--  Data Source" & _
                        vbNewLine & "--*********************************************************" & vbNewLine
            SQL = SQL & vbNewLine & "Set NOCOUNT ON" & _
                    vbNewLine & "--Local Variables" & _
                    vbNewLine & "DECLARE @SQL_VC varchar(999)" & _
                    vbNewLine & "DECLARE @Type_VC varchar(1)" & _
                    vbNewLine & "DECLARE @DueDate_DA datetime" & _
                    vbNewLine & "DECLARE @VouDate_DA datetime" & _
                    vbNewLine & "DECLARE @EntryDate_DA datetime" & _
                    vbNewLine & "DECLARE @Voucher_VC varchar(10)" & _
                    vbNewLine & "DECLARE @TranNr_IN int" & _
                    vbNewLine & "DECLARE @Cusnum_IN int" & _
                    vbNewLine & "DECLARE @VouchSeq_IN int" & _
                    vbNewLine & "DECLARE @Voucher1_VC varchar(10)" & _
                    vbNewLine & "DECLARE @dtDueDate_DA datetime" & _
                    vbNewLine & "DECLARE @nDays_IN int" & _
                    vbNewLine & "DECLARE @Level_IN int" & vbNewLine
            ' Three temporary tables are used. #tmp_AR17a holds the raw selection together with
            ' the dates needed for aging. #tmp_AR17 collects the result rows. #tmp_AR17b stages
            ' the linked records before they are copied into #tmp_AR17. The column order of
            ' #tmp_AR17a must match the SELECT list, because that INSERT names no columns.
            SQL = SQL & vbNewLine & "--Make Temporary Table" & _
                    vbNewLine & "CREATE TABLE #tmp_AR17" & _
                    vbNewLine & "    (" & _
                    vbNewLine & "    DebTranNr1 int," & _
                    vbNewLine & "    Debcusnum int," & _
                    vbNewLine & "    Debvoucher varchar(10)," & _
                    vbNewLine & "    Debvouchseq int," & _
                    vbNewLine & "    Level1 int," & _
                    vbNewLine & "    Debvoucher1 VarChar(10)" & _
                    vbNewLine & "    )" & _
                    vbNewLine & "--Make Temporary Table" & _
                    vbNewLine & "CREATE TABLE #tmp_AR17a" & _
                    vbNewLine & "    (" & _
                    vbNewLine & "    Debtype varchar(1)," & _
                    vbNewLine & "    Debduedate datetime," & _
                    vbNewLine & "    Debvoudate datetime," & _
                    vbNewLine & "    Debentrydate datetime," & _
                    vbNewLine & "    Debvoucher varchar(10)," & _
                    vbNewLine & "    DebTranNr1 int," & _
                    vbNewLine & "    Debcusnum int," & _
                    vbNewLine & "    Debvouchseq int" & _
                    vbNewLine & "    )" & vbNewLine
            SQL = SQL & "--Make Temporary Table" & _
                    vbNewLine & "CREATE TABLE #tmp_AR17b" & _
                    vbNewLine & "    (" & _
                    vbNewLine & "    DebTranNr1 int," & _
                    vbNewLine & "    Debcusnum int," & _
                    vbNewLine & "    Debvoucher varchar(10)," & _
                    vbNewLine & "    Debvouchseq int," & _
                    vbNewLine & "    Level1 int," & _
                    vbNewLine & "    Debvoucher1 VarChar(10)" & _
                    vbNewLine & "    )" & vbNewLine
            ' Type 1 variant. The self-join links each item to the record whose Debvoucher equals
            ' its Debopcode, with COLLATE DATABASE_DEFAULT on both sides so that the two text
            ' columns are compared under one collation.
            SQL = SQL & vbNewLine & "--Make Temporary for select statements" & _
                    vbNewLine & "IF @A_nType_IN = 1" & _
                    vbNewLine & "BEGIN" & _
                    vbNewLine & " Set @SQL_VC='INSERT INTO #tmp_AR17a SELECT MLD005.Debtype, MLD005.Debduedate, MLD005.Debvoudate, MLD005.Debentrydate, MLD005.Debvoucher, " & _
                        vbNewLine & "     MLD005.DebTranNr1, MLD005.Debcusnum, MLD005.Debvouchseq " & _
                        vbNewLine & "     FROM (MLD005 LEFT JOIN MLD005 AS MLD005_1 ON (MLD005.Debopcode COLLATE DATABASE_DEFAULT = MLD005_1.Debvoucher COLLATE DATABASE_DEFAULT) " & _
                        vbNewLine & "     AND (MLD005.DebTranNr2 = MLD005_1.DebTranNr1) AND (MLD005.Debcusnum = MLD005_1.Debcusnum)) " & _
                        vbNewLine & "     INNER JOIN MLC001 ON MLD005.Debcusnum = MLC001.Cusnum " & _
                        vbNewLine & "     WHERE ((MLD005.Debtype In (''R'',''G'',''A'')) AND (MLC001.Inactive = 0 ) AND (MLD005.Debopcode Is Null OR MLD005.Debopcode = '''') '"
            SQL = SQL & vbNewLine & " IF LEN(@A_sFilter1_VC)>0" & _
                    vbNewLine & "     Set @SQL_VC=@SQL_VC + 'AND ((MLC001.Cusnum)' + @A_sFilter1_VC + ') '" & _
                    vbNewLine & " IF LEN(@A_sFilter2_VC)>0" & _
                    vbNewLine & "     Set @SQL_VC=@SQL_VC + 'AND ((MLC001.Cusshon)' + @A_sFilter2_VC + ')) '" & _
                    vbNewLine & " Else" & _
                    vbNewLine & "     Set @SQL_VC=@SQL_VC + ') "
            SQL = SQL & vbNewLine & "     OR (MLD005.Debtype In (''R'',''G'',''A'')) AND (MLC001.Inactive = 0 ) AND (NOT MLD005.Debopcode Is Null OR NOT MLD005.Debopcode = '''') AND (MLD005_1.Debvoudate ' + @A_sFilter3_VC + ') " & _
                        vbNewLine & "     AND (MLD005_1.Debtype=''Z'') '" & _
                        vbNewLine & " IF LEN(@A_sFilter1_VC)>0" & _
                        vbNewLine & "     Set @SQL_VC=@SQL_VC + 'AND ((MLC001.Cusnum)' + @A_sFilter1_VC + ') '" & _
                        vbNewLine & " IF LEN(@A_sFilter2_VC)>0" & _
                        vbNewLine & "     Set @SQL_VC=@SQL_VC + 'AND ((MLC001.Cusshon)' + @A_sFilter2_VC + ') '" & _
                        vbNewLine & " --Else" & _
                        vbNewLine & "     --Set @SQL_VC=@SQL_VC + ') '"
            ' Variant for any other @A_nType_IN: only open R, G and A items of active customers.
            ' The customer filters close the outer parenthesis in the same way as in the other
            ' procedures.
            SQL = SQL & vbNewLine & _
                    "END" & _
                    vbNewLine & "ELSE" & _
                    vbNewLine & "BEGIN" & _
                    vbNewLine & " Set @SQL_VC='INSERT INTO #tmp_AR17a SELECT MLD005.Debtype, MLD005.Debduedate, MLD005.Debvoudate, MLD005.Debentrydate, MLD005.Debvoucher," & _
                        vbNewLine & "     MLD005.DebTranNr1, MLD005.Debcusnum, MLD005.Debvouchseq FROM MLD005 INNER JOIN MLC001 ON" & _
                        vbNewLine & "     MLD005.Debcusnum = MLC001.Cusnum WHERE (((MLD005.Debtype) IN (''R'',''G'',''A''))" & _
                        vbNewLine & "     AND ((MLD005.Debopcode) Is Null OR (MLD005.Debopcode) = '''') AND ((MLC001.Inactive) = 0) '" & vbNewLine
            ' The ORDER BY is appended after END, so it applies to whichever @SQL_VC was built,
            ' and rows reach #tmp_AR17a in customer and due-date order.
            SQL = SQL & " IF LEN(@A_sFilter1_VC)>0" & _
                    vbNewLine & "     Set @SQL_VC=@SQL_VC + 'AND ((MLC001.Cusnum)' + @A_sFilter1_VC + ') '" & _
                    vbNewLine & " IF LEN(@A_sFilter2_VC)>0" & _
                    vbNewLine & "     Set @SQL_VC=@SQL_VC + 'AND ((MLC001.Cusshon)' + @A_sFilter2_VC + ')) '" & _
                    vbNewLine & " Else" & _
                    vbNewLine & "     Set @SQL_VC=@SQL_VC + ') '" & _
                    vbNewLine & "END" & _
                    vbNewLine & " Set @SQL_VC=@SQL_VC + 'ORDER BY MLD005.Debcusnum, MLD005.Debduedate;'" & vbNewLine
            ' The cursor reads #tmp_AR17a after EXECUTE has filled it. @@Cursor_Rows is tested
            ' after OPEN, so the whole loop is skipped when the selection is empty.
            SQL = SQL & "EXECUTE (@SQL_VC)" & _
                    vbNewLine & "Declare AR17a_Cur Cursor Local" & _
                    vbNewLine & "SCROLL KEYSET READ_ONLY" & _
                    vbNewLine & "FOR" & _
                    vbNewLine & "    SELECT * FROM [#tmp_AR17a]" & vbNewLine
            ' For an R item, the aging date is the due date, otherwise the voucher date, otherwise
            ' the entry date. IsDate on a NULL datetime returns 0, so a missing due date falls
            ' through to the next candidate.
            SQL = SQL & vbNewLine & "--Open Cursor" & _
                    vbNewLine & "OPEN AR17a_Cur" & _
                    vbNewLine & "IF @@Cursor_Rows>0" & _
                    vbNewLine & "    BEGIN" & _
                    vbNewLine & "    FETCH FIRST FROM AR17a_Cur INTO @Type_VC, @DueDate_DA, @VouDate_DA, @EntryDate_DA," & _
                        vbNewLine & "        @Voucher_VC, @TranNr_IN, @Cusnum_IN, @VouchSeq_IN" & _
                        vbNewLine & "    While @@FETCH_STATUS = 0" & _
                        vbNewLine & "        BEGIN" & _
                        vbNewLine & "        IF @Type_VC='R'" & _
                        vbNewLine & "            BEGIN" & _
                        vbNewLine & "            IF IsDate(@DueDate_DA) = 1" & _
                        vbNewLine & "                Set @dtDueDate_DA = Convert(datetime, @DueDate_DA, 101)" & _
                        vbNewLine & "            ELSE IF IsDate(@VouDate_DA) = 1" & _
                        vbNewLine & "                Set @dtDueDate_DA = Convert(datetime, @VouDate_DA, 101)" & _
                        vbNewLine & "            Else" & _
                        vbNewLine & "                Set @dtDueDate_DA = Convert(datetime, @EntryDate_DA, 101)" & vbNewLine
            ' Days are counted from the aging date to @A_sDateToUse_VC, so overdue items give
            ' positive numbers and items not yet due give negative ones. With limits 30, 60 and
            ' 90: 45 days gives level 2, 90 gives 3, 120 gives 4 and -10 gives 1. G and A items
            ' always get level 2 whatever their dates. Every selected row is R, G or A, so each
            ' one has a level before the INSERT.
            SQL = SQL & "                SET @nDays_IN = DateDiff(day, Convert(datetime, @dtDueDate_DA, 101), Convert(datetime, @A_sDateToUse_VC, 101))" & _
                        vbNewLine & "            IF @nDays_IN <= @A_nCol1_IN" & _
                        vbNewLine & "                Set @Level_IN=1" & _
                        vbNewLine & "            ELSE IF @nDays_IN <= @A_nCol2_IN" & _
                        vbNewLine & "                Set @Level_IN=2" & _
                        vbNewLine & "            ELSE IF @nDays_IN <= @A_nCol3_IN" & _
                        vbNewLine & "                Set @Level_IN=3" & _
                        vbNewLine & "            Else" & _
                        vbNewLine & "                Set @Level_IN=4" & _
                        vbNewLine & "            Set @Voucher1_VC = @Voucher_VC" & _
                        vbNewLine & "            End" & _
                        vbNewLine & "        ELSE IF @Type_VC='G' OR @Type_VC='A'" & _
                        vbNewLine & "            BEGIN" & _
                        vbNewLine & "            Set @Level_IN=2" & _
                        vbNewLine & "            Set @Voucher1_VC = @Voucher_VC" & _
                        vbNewLine & "            End" & vbNewLine
            ' For an item, Debvoucher1 repeats its own voucher. For the linked records copied
            ' later, it holds the voucher of the item they are tied to.
            SQL = SQL & vbNewLine & "        INSERT INTO #tmp_AR17" & _
                        vbNewLine & "            (DebTranNr1, Debcusnum, Debvoucher, Debvouchseq, Level1, Debvoucher1)" & _
                        vbNewLine & "            VALUES(@TranNr_IN, @Cusnum_IN, @Voucher_VC, @VouchSeq_IN, @Level_IN, @Voucher1_VC)" & vbNewLine
            SQL = SQL & vbNewLine & "        FETCH NEXT FROM AR17a_Cur INTO @Type_VC, @DueDate_DA, @VouDate_DA, @EntryDate_DA," & _
                        vbNewLine & "            @Voucher_VC, @TranNr_IN, @Cusnum_IN, @VouchSeq_IN" & _
                        vbNewLine & "        End" & _
                        vbNewLine & "    End" & _
                        vbNewLine & "Close AR17a_Cur" & _
                        vbNewLine & "DEALLOCATE AR17a_Cur" & vbNewLine
            ' A linked record is found by its Debopcode equal to the item's voucher, its
            ' DebTranNr2 equal to the item's DebTranNr1, and the same customer. It inherits Level1
            ' and Debvoucher1 from the item. The link is followed one level deep only: #tmp_AR17b
            ' is filled once from the items, so a record tied to a linked record is not picked up.
            SQL = SQL & vbNewLine & "--Make Temporary for Select Statements" & _
                    vbNewLine & "Set @SQL_VC = 'INSERT INTO #tmp_AR17b SELECT MLD005.DebTranNr1, MLD005.Debcusnum, MLD005.Debvoucher, MLD005.Debvouchseq, #tmp_AR17.Level1," & _
                        vbNewLine & "    #tmp_AR17.Debvoucher1 FROM #tmp_AR17 INNER JOIN MLD005 ON (#tmp_AR17.Debvoucher COLLATE DATABASE_DEFAULT = MLD005.Debopcode COLLATE DATABASE_DEFAULT)" & _
                        vbNewLine & "    AND (#tmp_AR17.DebTranNr1 = MLD005.DebTranNr2) AND (#tmp_AR17.Debcusnum = MLD005.Debcusnum)" & _
                        vbNewLine & "        ORDER BY MLD005.DebTranNr1, MLD005.Debcusnum, MLD005.Debvoucher, MLD005.Debvouchseq;'" & vbNewLine
            ' This cursor moves the staged rows from #tmp_AR17b into #tmp_AR17 one at a time,
            ' using the table's column order. Afterwards #tmp_AR17 holds both the items and their
            ' linked records.
            SQL = SQL & vbNewLine & "EXECUTE (@SQL_VC)" & vbNewLine & _
                        vbNewLine & "Declare AR17b_Cur Cursor Local" & _
                        vbNewLine & "SCROLL KEYSET READ_ONLY" & _
                        vbNewLine & "FOR" & _
                        vbNewLine & "    SELECT * FROM [#tmp_AR17b]" & vbNewLine
            SQL = SQL & vbNewLine & "--Open Cursor" & _
                    vbNewLine & "OPEN AR17b_Cur" & _
                    vbNewLine & "IF @@Cursor_Rows>0" & _
                    vbNewLine & "    BEGIN" & _
                    vbNewLine & "    FETCH FIRST FROM AR17b_Cur INTO @TranNr_IN, @Cusnum_IN, @Voucher_VC, @VouchSeq_IN," & _
                        vbNewLine & "        @Level_IN, @Voucher1_VC" & _
                        vbNewLine & "    While @@FETCH_STATUS = 0" & _
                        vbNewLine & "        BEGIN" & _
                        vbNewLine & "        INSERT INTO #tmp_AR17" & _
                        vbNewLine & "            (DebTranNr1, Debcusnum, Debvoucher, Debvouchseq, Level1, Debvoucher1)" & _
                        vbNewLine & "            VALUES(@TranNr_IN, @Cusnum_IN, @Voucher_VC, @VouchSeq_IN, @Level_IN, @Voucher1_VC)" & vbNewLine
            SQL = SQL & "        FETCH NEXT FROM AR17b_Cur INTO @TranNr_IN, @Cusnum_IN, @Voucher_VC, @VouchSeq_IN," & _
                        vbNewLine & "            @Level_IN, @Voucher1_VC" & _
                        vbNewLine & "        End" & _
                        vbNewLine & "    End" & vbNewLine & _
                        "Close AR17b_Cur" & vbNewLine & _
                        "DEALLOCATE AR17b_Cur" & vbNewLine
            ' The final SELECT is the procedure's result set. All three temporary tables are
            ' dropped after it.
            SQL = SQL & vbNewLine & "--Select all data from temporary table" & _
                        vbNewLine & "SELECT * FROM #tmp_AR17" & _
                        vbNewLine & vbNewLine & "--Drop the temporary tables" & _
                        vbNewLine & "DROP TABLE #tmp_AR17" & _
                        vbNewLine & "DROP TABLE #tmp_AR17a" & _
                        vbNewLine & "DROP TABLE #tmp_AR17b" & vbNewLine
            BLLDF.ExecuteSQL(1, SQL)
            CreateSP9 = True
        Catch ex As Exception

        End Try

    End Function

    Private Function CreateSP8() As Boolean
        Dim SQL As String
        Dim PR As Boolean

        Try
            PR = ProcExists("inn_AR05b")

            If PR Then
                SQL = "ALTER Procedure dbo.inn_AR05b " & vbNewLine
            Else
                SQL = "CREATE Procedure dbo.inn_AR05b " & vbNewLine
            End If
            SQL = SQL & "    @A_sFilter1_VC varchar(999), " & vbNewLine & _
                    "    @A_sFilter2_VC varchar(999), " & vbNewLine & _
                    "    @A_sFilter3_VC varchar(999), " & vbNewLine & _
                    "    @A_sFilter4_VC varchar(999), " & vbNewLine & _
                    "    @A_sFilter5_VC varchar(999), " & vbNewLine & _
                    "    @A_sFilter6_VC varchar(999) " & vbNewLine & _
                    "AS " & vbNewLine
            SQL = SQL & "--*********************************************************" & _
                        vbNewLine & "--dbo.inn_AR05b" & _
                        vbNewLine & "--05 Jan 2005, mark, initial keyin" & _
                        vbNewLine & "--Process the Statements of Accounts to produce a data source" & _
                        vbNewLine & "--Accepts:" & _
                        vbNewLine & "--  @A_sFilter1_VC = Cusnum" & _
                        vbNewLine & "--  @A_sFilter2_VC = Cusshon" & _
                        vbNewLine & "--  @A_sFilter3_VC = Date From" & _
                        vbNewLine & "--  @A_sFilter4_VC = Cuszipc" & _
                        vbNewLine & "--  @A_sFilter5_VC = Cusplace" & _
                        vbNewLine & "--  @A_sFilter6_VC = Cusnum" & _
                        vbNewLine & "--Returns:" & _
                        vbNewLine & "--  Data Source" & _
                        vbNewLine & "--*********************************************************" & vbNewLine
            SQL = SQL & vbNewLine & "Set NOCOUNT ON" & _
                    vbNewLine & "--Local Variables" & _
                    vbNewLine & "DECLARE @SQL_VC varchar(999)" & vbNewLine
            ' The temporary table fixes the result columns. The INSERT names them, so its SELECT
            ' may list them in a different order, customer first.
            SQL = SQL & vbNewLine & "--Make Temporary Table" & _
                    vbNewLine & "CREATE TABLE #tmp_AR05b" & _
                    vbNewLine & "    (" & _
                    vbNewLine & "    DebTranNr1 int," & _
                    vbNewLine & "    Debcusnum int," & _
                    vbNewLine & "    Debvoucher varchar(10)," & _
                    vbNewLine & "    Debvouchseq int" & _
                    vbNewLine & "    )" & vbNewLine
            ' Only active customers and the listed types are taken. The date condition leaves one
            ' parenthesis open for the last customer filter, or its Else, to close.
            SQL = SQL & vbNewLine & "Set @SQL_VC='INSERT INTO #tmp_AR05b (Debcusnum, Debvoucher, DebTranNr1, Debvouchseq)" & vbNewLine & _
                        "    SELECT MLD005.Debcusnum, MLD005.Debvoucher, MLD005.DebTranNr1, MLD005.Debvouchseq" & vbNewLine & _
                        "    FROM MLD005 INNER JOIN MLC001 ON MLD005.Debcusnum = MLC001.Cusnum" & vbNewLine & _
                        "    WHERE (((MLD005.Debvoudate)' + @A_sFilter3_VC + ') '" & vbNewLine & _
                        "    + 'AND ((MLD005.Debtype) In (''R'',''G'',''A'',''Z'',''O'',''S'',''P'')) AND ((MLC001.Inactive) = 0 ) '" & vbNewLine
            ' Each IF adds a condition only when its filter text is non-empty. The last IF, on
            ' @A_sFilter1_VC, also closes the parenthesis left open after the date condition,
            ' which is why its Else adds ') ' on its own. For example, with only @A_sFilter6_VC =
            ' '>=500' the text gains 'AND ((MLD005.Debcusnum)>=500) ' and then ') '.
            SQL = SQL & "IF LEN(@A_sFilter2_VC)>0" & vbNewLine & _
                    "    Set @SQL_VC=@SQL_VC + 'AND ((MLC001.Cusshon)' + @A_sFilter2_VC + ') '" & vbNewLine & _
                    "IF LEN(@A_sFilter4_VC)>0" & vbNewLine & _
                    "    Set @SQL_VC=@SQL_VC + 'AND ((MLC001.Cuszipc)' + @A_sFilter4_VC + ') '" & vbNewLine & _
                    "IF LEN(@A_sFilter5_VC)>0" & vbNewLine & _
                    "    Set @SQL_VC=@SQL_VC + 'AND ((MLC001.Cusplace)' + @A_sFilter5_VC + ') '" & vbNewLine & _
                    "IF LEN(@A_sFilter6_VC)>0" & vbNewLine & _
                    "    Set @SQL_VC=@SQL_VC + 'AND ((MLD005.Debcusnum)' + @A_sFilter6_VC + ') '" & vbNewLine & _
                    "IF LEN(@A_sFilter1_VC)>0" & vbNewLine & _
                    "    Set @SQL_VC=@SQL_VC + 'AND ((MLD005.Debcusnum)' + @A_sFilter1_VC + ')) '" & vbNewLine & _
                    "Else" & vbNewLine & _
                    "    Set @SQL_VC=@SQL_VC + ') '" & vbNewLine
            ' Ordering keeps each voucher's lines together within each customer while the keys are
            ' written into the temporary table.
            SQL = SQL & "Set @SQL_VC=@SQL_VC + 'ORDER BY MLD005.Debcusnum, MLD005.Debvoucher, MLD005.DebTranNr1, MLD005.Debvouchseq;'" & _
                            vbNewLine & vbNewLine & "EXECUTE (@SQL_VC)" & vbNewLine
            ' Returns the key rows and then drops the table. The final SELECT has no ORDER BY of
            ' its own.
            SQL = SQL & vbNewLine & "--Select all data from temporary table" & _
                        vbNewLine & "SELECT * FROM #tmp_AR05b" & _
                        vbNewLine & vbNewLine & "--Drop the temporary tables" & _
                        vbNewLine & "DROP TABLE #tmp_AR05b" & vbNewLine
            BLLDF.ExecuteSQL(1, SQL)
            CreateSP8 = True
        Catch ex As Exception

        End Try

    End Function

    Private Function CreateSP7() As Boolean
        Dim SQL As String
        Dim PR As Boolean

        Try
            PR = ProcExists("inn_AR05a")

            If PR Then
                SQL = "ALTER Procedure dbo.inn_AR05a " & vbNewLine
            Else
                SQL = "CREATE Procedure dbo.inn_AR05a " & vbNewLine
            End If
            ' Here @A_sFilter3_VC is a bare value, not a comparison: the procedure writes the '<'
            ' itself, so the caller passes only the date expression, quotes included.
            ' @A_sFilter1_VC and @A_sFilter4_VC are customer-number comparisons used in HAVING.
            ' @A_sFilter2_VC is a Cusshon comparison used in WHERE.
            SQL = SQL & "    @A_sFilter1_VC varchar(999), " & vbNewLine & _
                    "    @A_sFilter2_VC varchar(999), " & vbNewLine & _
                    "    @A_sFilter3_VC varchar(999), " & vbNewLine & _
                    "    @A_sFilter4_VC varchar(999) " & vbNewLine & _
                    "AS " & vbNewLine
            SQL = SQL & vbNewLine & "--*********************************************************" & _
                        vbNewLine & "--dbo.inn_AR05a" & _
                        vbNewLine & "--05 Jan 2005, mark, initial keyin" & _
                        vbNewLine & "--Called by only Statement of Accounts Report" & _
                        vbNewLine & "--  Process the balance record to produce a data source" & _
                        vbNewLine & "--Accepts:" & _
                        vbNewLine & "--  @A_sFilter1_VC = Cusnum" & _
                        vbNewLine & "--  @A_sFilter2_VC = Cusshon" & _
                        vbNewLine & "--  @A_sFilter3_VC = Date From" & _
                        vbNewLine & "--  @A_sFilter4_VC = Cusnum" & _
                        vbNewLine & "--Returns:" & _
                        vbNewLine & "--  Data Source" & _
                        vbNewLine & "--*********************************************************" & vbNewLine
            SQL = SQL & vbNewLine & "Set NOCOUNT ON" & _
                    vbNewLine & "--Local Variables" & _
                    vbNewLine & "DECLARE @SQL_VC varchar(999)" & _
                    vbNewLine & "DECLARE @Cusnum_IN int" & _
                    vbNewLine & "DECLARE @Type_VC varchar(1)" & _
                    vbNewLine & "DECLARE @Sum_FL float" & _
                    vbNewLine & "DECLARE @Total_FL float" & _
                    vbNewLine & "DECLARE @CTemp_IN int" & vbNewLine
            ' #tmp_AR05a_Rec gets one row per customer and Debtype. #tmp_AR05a_Bal gets one row
            ' per customer holding the folded balance.
            SQL = SQL & vbNewLine & "--Make Temporary Table" & _
                    vbNewLine & "CREATE TABLE #tmp_AR05a_Bal" & _
                    vbNewLine & "    (" & _
                    vbNewLine & "    Debcusnum int," & _
                    vbNewLine & "   Balance Float" & _
                    vbNewLine & "    )" & _
                    vbNewLine & "CREATE TABLE #tmp_AR05a_Rec" & _
                    vbNewLine & "    (" & _
                    vbNewLine & "    Debcusnum int," & _
                    vbNewLine & "    Debtype varchar(1)," & _
                    vbNewLine & "    SumOfDebamount Float" & _
                    vbNewLine & "    )" & vbNewLine
            ' When @A_sFilter3_VC is empty, the whole block is skipped, both tables stay empty and
            ' the procedure returns no rows.
            SQL = SQL & vbNewLine & "IF LEN(@A_sFilter3_VC)>0" & _
                    vbNewLine & "    BEGIN" & _
                    vbNewLine & "    Set @SQL_VC='INSERT INTO #tmp_AR05a_Rec SELECT MLD005.Debcusnum, MLD005.Debtype, Sum(MLD005.Debamount)" & vbNewLine & _
                        "        AS SumDebamount FROM MLD005 INNER JOIN MLC001 ON" & vbNewLine & _
                        "        MLD005.Debcusnum = MLC001.Cusnum WHERE (((MLD005.Debvoudate)<' + @A_sFilter3_VC + ')'" & vbNewLine & _
                        "        + 'AND ((MLC001.Inactive) = 0 ) '"
            ' As in the other procedures, the Cusshon arm and the Else each close the outer WHERE
            ' parenthesis, so the GROUP BY follows a balanced clause.
            SQL = SQL & vbNewLine & "    IF LEN(@A_sFilter2_VC)>0" & _
                    vbNewLine & "        Set @SQL_VC=@SQL_VC + 'AND ((MLC001.Cusshon)' + @A_sFilter2_VC + ')) '" & _
                    vbNewLine & "    Else" & _
                    vbNewLine & "        Set @SQL_VC=@SQL_VC + ') '" & vbNewLine
            ' The customer filters go into HAVING on the grouped Debcusnum. Each is followed by '
            ' AND ', so the type test can always come last and close the clause. For example,
            ' @A_sFilter1_VC = '=1001' gives HAVING (((MLD005.Debcusnum)=1001) AND
            ' ((MLD005.Debtype) In (...))).
            SQL = SQL & "    Set @SQL_VC=@SQL_VC + 'GROUP BY MLD005.Debcusnum, MLD005.Debtype HAVING ('" & _
                        vbNewLine & "    IF LEN(@A_sFilter1_VC)>0" & _
                        vbNewLine & "        Set @SQL_VC=@SQL_VC + '((MLD005.Debcusnum)' + @A_sFilter1_VC + ') AND '" & _
                        vbNewLine & "    IF LEN(@A_sFilter4_VC)>0" & _
                        vbNewLine & "        Set @SQL_VC=@SQL_VC + '((MLD005.Debcusnum)' + @A_sFilter4_VC + ') AND '" & _
                        vbNewLine & "    Set @SQL_VC=@SQL_VC + '((MLD005.Debtype) In (''R'',''G'',''A'',''Z'',''O'',''S'',''P'')))" & _
                        vbNewLine & "        ORDER BY MLD005.Debcusnum;'" & _
                        vbNewLine & "    EXECUTE (@SQL_VC)" & vbNewLine
            ' The cursor runs over the grouped sums, one row per customer and type, after EXECUTE
            ' has filled #tmp_AR05a_Rec.
            SQL = SQL & vbNewLine & "    --Make Cursor" & _
                        vbNewLine & "    Declare AR05a_Cur Cursor Local" & _
                        vbNewLine & "    SCROLL KEYSET READ_ONLY" & _
                        vbNewLine & "    FOR" & _
                        vbNewLine & "        SELECT * FROM [#tmp_AR05a_Rec]" & vbNewLine & _
                        vbNewLine & "    --Open Cursor" & _
                        vbNewLine & "    OPEN AR05a_Cur" & vbNewLine
            ' @Cusnum_IN = 0 means no customer has been read yet. The first row therefore starts a
            ' new customer without writing anything. Each later change of customer number writes
            ' the finished total before resetting it.
            SQL = SQL & vbNewLine & "    IF @@Cursor_Rows>0" & _
                        vbNewLine & "        BEGIN" & _
                        vbNewLine & "        Set @Cusnum_IN=0" & _
                        vbNewLine & "        Set @Total_FL=0" & _
                        vbNewLine & "        FETCH FIRST FROM AR05a_Cur INTO @CTemp_IN, @Type_VC, @Sum_FL" & _
                        vbNewLine & "        While @@FETCH_STATUS = 0" & _
                        vbNewLine & "            BEGIN" & _
                        vbNewLine & "            IF @CTemp_IN<>@Cusnum_IN" & _
                        vbNewLine & "                BEGIN" & _
                        vbNewLine & "                IF @Cusnum_IN<>0" & vbNewLine
            ' Type rows are folded into the running total: R adds its sum, while G, A, Z, O, S and
            ' P subtract theirs. For customer 1001 with sums R 500, P 200 and G 50, the stored
            ' balance is 0 + 500 - 200 - 50 = 250.
            SQL = SQL & "                    BEGIN" & _
                        vbNewLine & "                    INSERT INTO #tmp_AR05a_Bal" & _
                        vbNewLine & "                        (Debcusnum, Balance)" & _
                        vbNewLine & "                        VALUES(@Cusnum_IN, @Total_FL)" & _
                        vbNewLine & "                    End" & _
                        vbNewLine & "                Set @Cusnum_IN=@CTemp_IN" & _
                        vbNewLine & "               Set @Total_FL=0" & _
                        vbNewLine & "                End" & _
                        vbNewLine & "            SELECT @Total_FL =" & _
                        vbNewLine & "                Case @Type_VC" & _
                        vbNewLine & "                    WHEN 'R' THEN @Total_FL + @Sum_FL" & _
                        vbNewLine & "                    WHEN 'G' THEN @Total_FL - @Sum_FL" & _
                        vbNewLine & "                    WHEN 'A' THEN @Total_FL - @Sum_FL" & _
                        vbNewLine & "                    WHEN 'Z' THEN @Total_FL - @Sum_FL" & _
                        vbNewLine & "                   WHEN 'O' THEN @Total_FL - @Sum_FL" & _
                        vbNewLine & "                    WHEN 'S' THEN @Total_FL - @Sum_FL" & _
                        vbNewLine & "                    WHEN 'P' THEN @Total_FL - @Sum_FL" & vbNewLine
            ' After the last fetch, the change test has not yet written the final customer's
            ' total, so it is inserted here. The @Cusnum_IN <> 0 check keeps this from writing a
            ' row when no row was read.
            SQL = SQL & "                End" & _
                        vbNewLine & "            FETCH NEXT FROM AR05a_Cur INTO @CTemp_IN, @Type_VC, @Sum_FL" & _
                        vbNewLine & "            End" & _
                        vbNewLine & "        IF @Cusnum_IN<>0" & _
                        vbNewLine & "            BEGIN" & _
                        vbNewLine & "            INSERT INTO #tmp_AR05a_Bal" & _
                        vbNewLine & "                (Debcusnum, Balance)" & _
                        vbNewLine & "                VALUES(@Cusnum_IN, @Total_FL)" & _
                        vbNewLine & "            End" & _
                        vbNewLine & "        End" & _
                        vbNewLine & "    Close AR05a_Cur" & _
                        vbNewLine & "    DEALLOCATE AR05a_Cur" & _
                        vbNewLine & "    End" & vbNewLine
            ' Returns one balance row per customer that had matching amounts before the date.
            ' Customers without earlier items get no row rather than a zero balance.
            SQL = SQL & "--Select all data from temporary table" & _
                        vbNewLine & "SELECT * FROM #tmp_AR05a_Bal" & vbNewLine
            SQL = SQL & vbNewLine & "--Drop the temporary tables" & _
                        vbNewLine & "DROP TABLE #tmp_AR05a_Bal" & _
                        vbNewLine & "DROP TABLE #tmp_AR05a_Rec" & vbNewLine
            BLLDF.ExecuteSQL(1, SQL)
            CreateSP7 = True
        Catch ex As Exception

        End Try

    End Function

    Private Function CreateSP6() As Boolean
        Dim SQL As String
        Dim PR As Boolean

        Try
            PR = ProcExists("inn_AR04a")

            If PR Then
                SQL = "ALTER Procedure dbo.inn_AR04a " & vbNewLine
            Else
                SQL = "CREATE Procedure dbo.inn_AR04a " & vbNewLine
            End If
            ' @A_sField_VC names the MLD005 date column to filter on and is spliced into the query
            ' text. @A_sFilter3_VC and @A_sFilter4_VC are conditions on that column for the item
            ' and for its linked Z record. @A_sFilter5_VC is a Debvoudate condition on payments.
            ' @A_sFilter7_DT is a date string read with style 101.
            SQL = SQL & "    @A_sField_VC varchar(999), " & vbNewLine & _
                    "    @A_sFilter1_VC varchar(999), " & vbNewLine & _
                    "    @A_sFilter2_VC varchar(999), " & vbNewLine & _
                    "    @A_sFilter3_VC varchar(999), " & vbNewLine & _
                    "    @A_sFilter4_VC varchar(999), " & vbNewLine & _
                    "    @A_sFilter5_VC varchar(999), " & vbNewLine & _
                    "    @A_sFilter6_VC varchar(999), " & vbNewLine & _
                    "    @A_sFilter7_DT varchar(999), " & vbNewLine & _
                    "    @A_bChk_IN int " & vbNewLine & _
                    "AS " & vbNewLine
            SQL = SQL & vbNewLine & "--*********************************************************" & _
                        vbNewLine & "--dbo.inn_AR04a" & _
                        vbNewLine & "--02 Mar 2005, mark, initial keyin" & _
                        vbNewLine & "--Process the Open Positions List to produce a data source" & _
                        vbNewLine & "--Accepts:" & _
                        vbNewLine & "--  @A_sField_VC = Field" & _
                        vbNewLine & "--  @A_sFilter1_VC = Cusnum" & _
                        vbNewLine & "--  @A_sFilter2_VC = Cusshon" & _
                        vbNewLine & "--  @A_sFilter3_VC = Date From" & _
                        vbNewLine & "--  @A_sFilter4_VC = Cuszipc" & _
                        vbNewLine & "--  @A_sFilter5_VC = Cusplace" & _
                        vbNewLine & "--  @A_sFilter6_VC = Cusnum" & _
                        vbNewLine & "--  @A_bChk_BT = Check Box" & _
                        vbNewLine & "--Returns:" & _
                        vbNewLine & "--  Data Source" & _
                        vbNewLine & "--*********************************************************" & vbNewLine
            SQL = SQL & vbNewLine & "Set NOCOUNT ON" & _
                    vbNewLine & "--Local Variables" & _
                    vbNewLine & "DECLARE @SQL_VC varchar(999)" & _
                    vbNewLine & "DECLARE @TranNr_IN int" & _
                    vbNewLine & "DECLARE @Cusnum_IN int" & _
                    vbNewLine & "DECLARE @Voucher_VC varchar(999)" & _
                    vbNewLine & "DECLARE @Seq_IN int" & _
                    vbNewLine & "DECLARE @TCount int" & _
                    vbNewLine & "DECLARE @DDATE datetime" & _
                    vbNewLine & "DECLARE @A_sFilter7_1_DT datetime" & _
                    vbNewLine & "DECLARE @PPay_FL float" & vbNewLine
            ' #tmp_AR04a is the result. #tmp_AR04aTemp holds the summed payments per item,
            ' #tmp_AR04aPP the '-1' candidates, and #tmp_Date the payment dates of one candidate
            ' at a time.
            SQL = SQL & vbNewLine & "--Make Temporary Table" & _
                    vbNewLine & "CREATE TABLE #tmp_AR04a" & _
                    vbNewLine & "    (" & _
                    vbNewLine & "    DebTranNr1 int," & _
                    vbNewLine & "    Debcusnum int," & _
                    vbNewLine & "    Debvoucher varchar(10)," & _
                    vbNewLine & "    Debvouchseq int," & _
                    vbNewLine & "    DebPartialPayment Float" & _
                    vbNewLine & "    )"
            SQL = SQL & vbNewLine & "CREATE TABLE #tmp_AR04aTemp" & _
                    vbNewLine & "    (" & _
                    vbNewLine & "    DebTranNr1 int," & _
                    vbNewLine & "    Debcusnum int," & _
                    vbNewLine & "    Debvoucher varchar(10)," & _
                    vbNewLine & "    Debvouchseq int," & _
                    vbNewLine & "    DebPartialPayment Float" & _
                    vbNewLine & "    )" & vbNewLine
            SQL = SQL & vbNewLine & "CREATE TABLE #tmp_AR04aPP" & _
                    vbNewLine & "    (" & _
                    vbNewLine & "    Debcusnum int," & _
                    vbNewLine & "    Debvoucher varchar(10)," & _
                    vbNewLine & "    DebTranNr1 int," & _
                    vbNewLine & "    Debvouchseq int" & _
                    vbNewLine & "    )" & _
                    vbNewLine & "CREATE TABLE #tmp_Date" & _
                    vbNewLine & "    (" & _
                    vbNewLine & "    Debvoudate DateTime" & _
                    vbNewLine & "    )" & vbNewLine
            ' The flag-1 query uses the aliases D5, D51 and C1 for MLD005, its linked copy and
            ' MLC001. It selects the same open items as the flag-0 query, plus the linked
            ' alternative added below.
            SQL = SQL & vbNewLine & "IF @A_bChk_IN = 1" & _
                    vbNewLine & "    BEGIN" & _
                    vbNewLine & "    Set @SQL_VC='INSERT INTO #tmp_AR04a (Debcusnum, Debvoucher, DebTranNr1, Debvouchseq)" & vbNewLine & _
                                "        SELECT D5.Debcusnum, D5.Debvoucher, D5.DebTranNr1, D5.Debvouchseq" & vbNewLine & _
                                "        FROM (MLD005 as D5 LEFT JOIN MLD005 AS D51 ON (D5.Debopcode=D51.Debvoucher)" & vbNewLine & _
                                "        AND (D5.DebTranNr2=D51.DebTranNr1) AND (D5.Debcusnum=D51.Debcusnum))" & vbNewLine & _
                                "        INNER JOIN MLC001 as C1 ON D5.Debcusnum = C1.Cusnum" & vbNewLine & _
                                "        WHERE ((D5.' + @A_sField_VC + '' + @A_sFilter3_VC + ') '" & vbNewLine & _
                                "        + 'AND (D5.Debtype In (''R'',''G'',''A'')) AND (C1.Inactive = 0) AND (D5.Debopcode Is Null OR D5.Debopcode='''') '" & vbNewLine
            ' Customer filters are ANDed to the open-item alternative, and the Cusshon arm or the
            ' Else closes its outer parenthesis. For example, @A_sFilter1_VC = '=1001' appends
            ' 'AND (C1.Cusnum=1001) '.
            SQL = SQL & vbNewLine & "    IF LEN(@A_sFilter1_VC)>0" & vbNewLine & _
                        "        Set @SQL_VC=@SQL_VC + 'AND (C1.Cusnum' + @A_sFilter1_VC + ') '" & vbNewLine & _
                        "    IF LEN(@A_sFilter6_VC)>0" & vbNewLine & _
                        "        Set @SQL_VC=@SQL_VC + 'AND (C1.Cusnum' + @A_sFilter6_VC + ') '" & vbNewLine & _
                        "    IF LEN(@A_sFilter2_VC)>0" & vbNewLine & _
                        "        Set @SQL_VC=@SQL_VC + 'AND (C1.Cusshon ' + @A_sFilter2_VC + ')) '" & vbNewLine & _
                        "    Else" & vbNewLine & _
                        "        Set @SQL_VC=@SQL_VC + ') '" & vbNewLine
            ' Second alternative: items with a Debopcode whose linked record D51 has type Z and
            ' passes @A_sFilter4_VC on the same date field. The customer filters are repeated
            ' because OR separates the two groups and AND binds tighter.
            SQL = SQL & vbNewLine & "    Set @SQL_VC=@SQL_VC + 'OR ((D5.' + @A_sField_VC + '' + @A_sFilter3_VC + ') '" & _
                        vbNewLine & "         + 'AND (D5.Debtype In (''R'',''G'',''A'')) AND (C1.Inactive=0) AND (NOT D5.Debopcode Is Null OR NOT D5.Debopcode='''') AND (D51.' + @A_sField_VC + '' + @A_sFilter4_VC + ') '" & _
                        vbNewLine & "        + 'AND (D51.Debtype=''Z'') '" & _
                        vbNewLine & vbNewLine & "    IF LEN(@A_sFilter1_VC)>0" & _
                        vbNewLine & "        Set @SQL_VC=@SQL_VC + 'AND (C1.Cusnum' + @A_sFilter1_VC + ') '" & _
                        vbNewLine & "    IF LEN(@A_sFilter6_VC)>0" & _
                        vbNewLine & "        Set @SQL_VC=@SQL_VC + 'AND (C1.Cusnum' + @A_sFilter6_VC + ') '" & _
                        vbNewLine & "    IF LEN(@A_sFilter2_VC)>0" & _
                        vbNewLine & "        Set @SQL_VC=@SQL_VC + 'AND (C1.Cusshon ' + @A_sFilter2_VC + ')) '" & _
                        vbNewLine & "    Else" & _
                        vbNewLine & "        Set @SQL_VC=@SQL_VC + ') '" & vbNewLine
            ' Ends the flag-1 query with an order by customer and voucher only. The text after the
            ' closing quote is a T-SQL comment and does not become part of @SQL_VC.
            SQL = SQL & vbNewLine & "    Set @SQL_VC=@SQL_VC + ' ORDER BY D5.Debcusnum, D5.Debvoucher;'--, MLD005.DebTranNr1;'--, MLD005.Debvouchseq'" & _
                        vbNewLine & "    End" & _
                        vbNewLine & "Else" & _
                        vbNewLine & "    BEGIN" & _
                        vbNewLine & "    Set @SQL_VC='INSERT INTO #tmp_AR04a (Debcusnum, Debvoucher, DebTranNr1, Debvouchseq)" & vbNewLine & _
                                "        SELECT MLD005.Debcusnum, MLD005.Debvoucher, MLD005.DebTranNr1, MLD005.Debvouchseq" & vbNewLine & _
                                "        FROM MLD005 INNER JOIN MLC001 ON MLD005.Debcusnum = MLC001.Cusnum" & vbNewLine & _
                                "        WHERE (((MLD005.' + @A_sField_VC + ')' + @A_sFilter3_VC + ') '" & vbNewLine & _
                                "        + 'AND ((MLD005.Debtype) In (''R'',''G'',''A'')) AND ((MLC001.Inactive) = 0 )" & vbNewLine & _
                                "        AND ((MLD005.Debopcode) Is Null OR (MLD005.Debopcode) = '''') '" & vbNewLine
            ' Customer filters for the flag-0 query, following the same pattern with full table
            ' names.
            SQL = SQL & vbNewLine & "    IF LEN(@A_sFilter1_VC)>0" & vbNewLine & _
                        "        Set @SQL_VC=@SQL_VC + 'AND ((MLC001.Cusnum)' + @A_sFilter1_VC + ') '" & vbNewLine & _
                        "    IF LEN(@A_sFilter6_VC)>0" & vbNewLine & _
                        "        Set @SQL_VC=@SQL_VC + 'AND ((MLC001.Cusnum)' + @A_sFilter6_VC + ') '" & vbNewLine & _
                        "    IF LEN(@A_sFilter2_VC)>0" & vbNewLine & _
                        "        Set @SQL_VC=@SQL_VC + 'AND ((MLC001.Cusshon) ' + @A_sFilter2_VC + ')) '" & vbNewLine & _
                        "    Else" & vbNewLine & _
                        "        Set @SQL_VC=@SQL_VC + ') '" & vbNewLine
            ' A single EXECUTE after END runs whichever query was built and fills #tmp_AR04a with
            ' keys only. DebPartialPayment stays NULL until the last phase.
            SQL = SQL & vbNewLine & "    Set @SQL_VC=@SQL_VC + 'ORDER BY MLD005.Debcusnum, MLD005.Debvoucher, MLD005.DebTranNr1, MLD005.Debvouchseq;'" & _
                        vbNewLine & "    End" & vbNewLine & _
                        "EXECUTE (@SQL_VC)" & vbNewLine
            ' Collects items whose Debopcode is the literal '-1' and that lie in the
            ' @A_sFilter3_VC range, with the same customer filters, into #tmp_AR04aPP. They join
            ' the result only if the payment-date test below accepts them.
            SQL = SQL & vbNewLine & "IF @A_bChk_IN = 1" & _
                     vbNewLine & "    BEGIN" & _
                     vbNewLine & "    Set @SQL_VC = 'INSERT INTO #tmp_AR04aPP (Debcusnum, Debvoucher, DebTranNr1, Debvouchseq)" & _
                        vbNewLine & "        SELECT MLD005.Debcusnum, MLD005.Debvoucher, MLD005.DebTranNr1, MLD005.Debvouchseq" & _
                        vbNewLine & "            FROM MLD005 INNER JOIN MLC001 ON MLD005.Debcusnum = MLC001.Cusnum WHERE(((MLD005.Debopcode)=''-1'') AND " & _
                                               "' + '((MLD005.' + @A_sField_VC + ')' + @A_sFilter3_VC + ') '"
            SQL = SQL & vbNewLine & "    IF LEN(@A_sFilter1_VC)>0" & _
                    vbNewLine & "        Set @SQL_VC=@SQL_VC + 'AND ((MLC001.Cusnum)' + @A_sFilter1_VC + ') '" & _
                    vbNewLine & "    IF LEN(@A_sFilter6_VC)>0" & _
                    vbNewLine & "        Set @SQL_VC=@SQL_VC + 'AND ((MLC001.Cusnum)' + @A_sFilter6_VC + ') '" & _
                    vbNewLine & "    IF LEN(@A_sFilter2_VC)>0" & _
                    vbNewLine & "        Set @SQL_VC=@SQL_VC + 'AND ((MLC001.Cusshon) ' + @A_sFilter2_VC + ')) '" & _
                    vbNewLine & "    Else" & _
                    vbNewLine & "        Set @SQL_VC=@SQL_VC + ') '" & _
                    vbNewLine & "    Set @SQL_VC=@SQL_VC + ' ORDER BY MLD005.Debcusnum, MLD005.Debvoucher;'" & _
                    vbNewLine & "    EXECUTE (@SQL_VC)" & vbNewLine
            ' The outer loop counts down from @@Cursor_Rows instead of testing @@FETCH_STATUS, so
            ' it runs once for each candidate row present at OPEN.
            SQL = SQL & vbNewLine & "    --Make Cursor" & vbNewLine & _
                        "    Declare AR04a_CurPP Cursor Local" & _
                        vbNewLine & "    SCROLL KEYSET READ_ONLY" & _
                        vbNewLine & "    FOR" & _
                        vbNewLine & "        SELECT * FROM [#tmp_AR04aPP]" & _
                        vbNewLine & "    --Open Cursor" & _
                        vbNewLine & "    OPEN AR04a_CurPP" & _
                        vbNewLine & "    IF @@Cursor_Rows>0" & _
                        vbNewLine & "        BEGIN" & _
                        vbNewLine & "        Set @TCount = @@Cursor_Rows" & _
                        vbNewLine & "        Set @TranNr_IN=0" & _
                        vbNewLine & "            Set @Cusnum_IN=0" & _
                        vbNewLine & "            Set @Voucher_VC=0" & _
                        vbNewLine & "            Set @Seq_IN=0" & _
                        vbNewLine & "        FETCH FIRST FROM AR04a_CurPP INTO @Cusnum_IN, @Voucher_VC, @TranNr_IN, @Seq_IN" & _
                        vbNewLine & "        While @TCount > 0" & _
                        vbNewLine & "            BEGIN" & _
                        vbNewLine & "            DELETE FROM #tmp_Date" & vbNewLine
            ' For each candidate, all P records whose Debopcode equals the candidate's voucher are
            ' loaded into #tmp_Date, sorted by the chosen date field. The table is emptied first
            ' so that only this candidate's dates are present. The voucher is wrapped in doubled
            ' quotes, so the dynamic text compares against a string literal.
            SQL = SQL & vbNewLine & "            Set @SQL_VC = 'INSERT INTO #tmp_Date (Debvoudate) SELECT MLD005.' + @A_sField_VC" & _
                        vbNewLine & "            Set @SQL_VC = @SQL_VC + ' FROM MLD005 WHERE(MLD005.Debopcode=''' + @Voucher_VC + ''' AND MLD005.Debtype=''P'') ORDER BY MLD005.' + @A_sField_VC + ';'" & _
                        vbNewLine & "            EXECUTE (@SQL_VC)" & _
                        vbNewLine & "            --Make Cursor" & _
                        vbNewLine & "            Declare AR04a_Date Cursor Local" & _
                        vbNewLine & "            SCROLL KEYSET READ_ONLY" & _
                        vbNewLine & "            FOR" & _
                        vbNewLine & "                SELECT * FROM [#tmp_Date]" & _
                        vbNewLine & "            --Open Cursor" & _
                        vbNewLine & "            OPEN AR04a_Date" & _
                        vbNewLine & "            IF @@Cursor_Rows>0" & _
                        vbNewLine & "                BEGIN" & _
                        vbNewLine & "                --Return 3" & _
                        vbNewLine & "                FETCH LAST FROM AR04a_Date INTO @DDATE" & _
                        vbNewLine & "                Set @A_sFilter7_1_DT = Convert(datetime, @A_sFilter7_DT, 101)" & vbNewLine
            ' FETCH LAST takes the latest payment date. The candidate is added to #tmp_AR04a only
            ' when @A_sFilter7_DT is strictly earlier than that date; an equal date, or no P
            ' records at all, leaves it out. The inner cursor is closed and deallocated on every
            ' pass, so the same name can be declared again for the next candidate.
            SQL = SQL & vbNewLine & "                Set @DDATE = Convert(datetime, @DDATE, 101)" & _
                        vbNewLine & "                IF @A_sFilter7_1_DT < @DDATE" & _
                        vbNewLine & "                    BEGIN" & _
                        vbNewLine & "                    INSERT INTO #tmp_AR04a (Debcusnum, Debvoucher, DebTranNr1, Debvouchseq)" & _
                        vbNewLine & "                        VALUES (@Cusnum_IN, @Voucher_VC, @TranNr_IN, @Seq_IN)" & _
                        vbNewLine & "                    End" & _
                        vbNewLine & "                End" & _
                        vbNewLine & "            Close AR04a_Date" & _
                        vbNewLine & "            DEALLOCATE AR04a_Date" & _
                        vbNewLine & "            FETCH NEXT FROM AR04a_CurPP INTO @Cusnum_IN, @Voucher_VC, @TranNr_IN, @Seq_IN" & _
                        vbNewLine & "            Set @TCount = @TCount - 1" & _
                        vbNewLine & "            End" & _
                        vbNewLine & "        End" & _
                        vbNewLine & "    Close AR04a_CurPP" & _
                        vbNewLine & "    DEALLOCATE AR04a_CurPP" & _
                        vbNewLine & "    End" & vbNewLine
            ' With the flag set, P records are summed per result row. A P record belongs to an
            ' item when its DebTranNr2 equals the item's DebTranNr1, its Debopcode equals the
            ' item's voucher, the customer matches, and its Debvoudate passes @A_sFilter5_VC. For
            ' example, payments of 40 and 60 on one item give 100. COLLATE DATABASE_DEFAULT is
            ' needed because the temporary table's text column takes the tempdb collation.
            SQL = SQL & vbNewLine & "IF @A_bChk_IN = 1" & _
                    vbNewLine & "    BEGIN" & _
                    vbNewLine & "    Set @SQL_VC='INSERT INTO #tmp_AR04aTemp (DebTranNr1, Debcusnum, Debvoucher, Debvouchseq, DebPartialPayment)" & _
                        vbNewLine & "        SELECT [#tmp_AR04a].DebTranNr1, [#tmp_AR04a].Debcusnum, [#tmp_AR04a].Debvoucher, [#tmp_AR04a].Debvouchseq," & _
                        vbNewLine & "        SUM(MLD005.Debamount) AS DebPartialAmount FROM [#tmp_AR04a] INNER JOIN MLD005 ON" & _
                        vbNewLine & "        ([#tmp_AR04a].DebTranNr1 = MLD005.DebTranNr2) AND ([#tmp_AR04a].Debvoucher COLLATE DATABASE_DEFAULT = MLD005.Debopcode COLLATE DATABASE_DEFAULT) AND" & _
                        vbNewLine & "        ([#tmp_AR04a].Debcusnum = MLD005.Debcusnum) WHERE (((MLD005.Debtype)=''P'') AND" & _
                        vbNewLine & "        ((MLD005.Debvoudate)' + @A_sFilter5_VC  + '))" & _
                        vbNewLine & "        GROUP BY [#tmp_AR04a].DebTranNr1, [#tmp_AR04a].Debcusnum, [#tmp_AR04a].Debvoucher, [#tmp_AR04a].Debvouchseq;'" & vbNewLine
            ' Items without matching payments get no row in #tmp_AR04aTemp and keep a NULL
            ' DebPartialPayment.
            SQL = SQL & vbNewLine & "    EXECUTE (@SQL_VC)" & vbNewLine & _
                        vbNewLine & "    --Make Cursor" & _
                        vbNewLine & "    Declare AR04a_Cur Cursor Local" & _
                        vbNewLine & "    SCROLL KEYSET READ_ONLY" & _
                        vbNewLine & "    FOR" & _
                        vbNewLine & "        SELECT * FROM [#tmp_AR04aTemp]" & vbNewLine
            ' Each summed row is written back by matching all four key columns, so key rows that
            ' appear twice in #tmp_AR04a both receive the same sum.
            SQL = SQL & vbNewLine & "    --Open Cursor" & _
                         vbNewLine & "    OPEN AR04a_Cur" & _
                         vbNewLine & "    IF @@Cursor_Rows>0" & _
                         vbNewLine & "        Set @TranNr_IN=0" & _
                         vbNewLine & "        Set @Cusnum_IN=0" & _
                         vbNewLine & "        Set @Voucher_VC=0" & _
                         vbNewLine & "       Set @Seq_IN=0" & _
                         vbNewLine & "        Set @PPay_FL=0" & _
                         vbNewLine & "        BEGIN" & _
                         vbNewLine & "        FETCH FIRST FROM AR04a_Cur INTO @TranNr_IN, @Cusnum_IN, @Voucher_VC, @Seq_IN, @PPay_FL" & _
                         vbNewLine & "        While @@FETCH_STATUS = 0" & _
                         vbNewLine & "            BEGIN" & _
                         vbNewLine & "            UPDATE #tmp_AR04a SET #tmp_AR04a.DebPartialPayment = @PPay_FL" & _
                         vbNewLine & "           WHERE (((#tmp_AR04a.Debcusnum)=@Cusnum_IN) AND ((#tmp_AR04a.Debvoucher)=@Voucher_VC)" & _
                         vbNewLine & "            AND ((#tmp_AR04a.DebTranNr1)=@TranNr_IN) AND ((#tmp_AR04a.Debvouchseq)=@Seq_IN))" & vbNewLine
            ' Without the flag, DebPartialPayment is copied from MLD005.Debpartialamount of the
            ' same item, matched on the four key columns. Rows with no match keep NULL.
            SQL = SQL & vbNewLine & "            FETCH NEXT FROM AR04a_Cur INTO @TranNr_IN, @Cusnum_IN, @Voucher_VC, @Seq_IN, @PPay_FL" & _
                         vbNewLine & "            End" & _
                         vbNewLine & "        End" & _
                         vbNewLine & vbNewLine & "    Close AR04a_Cur" & _
                         vbNewLine & "    DEALLOCATE AR04a_Cur" & _
                         vbNewLine & "    End" & _
                         vbNewLine & "Else" & _
                         vbNewLine & "    UPDATE #tmp_AR04a SET [#tmp_AR04a].DebPartialPayment = MLD005.Debpartialamount" & _
                         vbNewLine & "    FROM #tmp_AR04a INNER JOIN MLD005 ON (([#tmp_AR04a].DebTranNr1 = MLD005.DebTranNr1) AND" & vbNewLine & _
                        "    ([#tmp_AR04a].Debvoucher COLLATE DATABASE_DEFAULT = MLD005.Debvoucher COLLATE DATABASE_DEFAULT) AND ([#tmp_AR04a].Debcusnum = MLD005.Debcusnum)" & vbNewLine & _
                        "    AND ([#tmp_AR04a].Debvouchseq = MLD005.Debvouchseq))" & vbNewLine
            ' Returns the result rows and drops two of the temporary tables. #tmp_AR04aPP and
            ' #tmp_Date are local temporary tables created inside the procedure, which SQL Server
            ' drops when the procedure ends.
            SQL = SQL & vbNewLine & "--Select all data from temporary table" & _
                         vbNewLine & "SELECT * FROM #tmp_AR04a" & _
                         vbNewLine & vbNewLine & "--Drop the temporary tables" & _
                         vbNewLine & "DROP TABLE #tmp_AR04a" & _
                         vbNewLine & "DROP TABLE #tmp_AR04aTemp" & vbNewLine
            BLLDF.ExecuteSQL(1, SQL)
            CreateSP6 = True
        Catch ex As Exception

        End Try

    End Function

    Private Function CreateSP5() As Boolean
        Dim SQL As String
        Dim bExists As Boolean

        Try
            bExists = ProcExists("inn_All_ReturnExchRate")

            If bExists Then
                SQL = "ALTER Procedure dbo.inn_All_ReturnExchRate " & vbNewLine
            Else
                SQL = "CREATE Procedure dbo.inn_All_ReturnExchRate " & vbNewLine
            End If
            ' @A_Mivelor_VC is a database name that is passed on to the lookups. @A_Group_VC is
            ' used only by the COC lookup on MLF010.
            SQL = SQL & "    @A_Mivelor_VC varchar(999), " & vbNewLine & _
                    "    @A_Currency_VC varchar(3), " & vbNewLine & _
                    "    @A_Group_VC varchar(3), " & vbNewLine & _
                    "    @A_Date_DT datetime, " & vbNewLine & _
                    "    @A_CompanyCurrency_VC varchar(3), " & vbNewLine & _
                    "    @A_ExchRate_FL float OUTPUT " & vbNewLine & _
                    "AS " & vbNewLine
            SQL = SQL & "-- ****************************************************** " & vbNewLine & _
                        "-- dbo.inn_All_ReturnExchRate" & vbNewLine & _
                        "-- 11 Nov 2004, jdoe, initial keyin " & vbNewLine & _
                        "-- Retrieves Currency " & vbNewLine & _
                        "-- Accepts: " & vbNewLine & _
                        "--  @A_Mivelor_VC: mivelor main catalog " & vbNewLine & _
                        "--  @A_Currency_VC: Currency Code to look for " & vbNewLine & _
                        "--  @A_Group_VC: Group " & vbNewLine & _
                        "--  @A_CompanyCurrency_VC: Company Currency " & vbNewLine & _
                        "--  @A_Date_DT: Date to check " & vbNewLine & _
                        "--  @A_ExchRate_FL: Output exchange Rate " & vbNewLine & _
                        "-- Returns: " & vbNewLine & _
                        "--  0: Successful " & vbNewLine & _
                        "--  -1: Error occurred " & vbNewLine & _
                        "-- Uses: " & vbNewLine & _
                        "--  inn_All_ReturnCurrencyUnit " & vbNewLine & _
                        "--  inn_All_ReturnBAC " & vbNewLine & _
                        "--  inn_All_ReturnCOC " & vbNewLine & _
                        "-- ****************************************************** " & vbNewLine
            ' When the two currency codes are the same, the procedure returns rate 1 at once,
            ' before any table is read.
            SQL = SQL & vbNewLine & "-- if passed currency is the same as the Company currency " & _
                        vbNewLine & "-- then return 1 as exchange rate. " & _
                        vbNewLine & "IF @A_Currency_VC=@A_CompanyCurrency_VC " & _
                        vbNewLine & "     BEGIN " & _
                        vbNewLine & "     SET @A_ExchRate_FL=1 " & _
                        vbNewLine & "     RETURN 0 " & _
                        vbNewLine & "     END " & vbNewLine
            SQL = SQL & vbNewLine & "DECLARE @Rate_FL float " & _
                        vbNewLine & "DECLARE @Rate1_FL float " & _
                        vbNewLine & "DECLARE @Return_IN int " & vbNewLine
            ' MLF010 is looked up in INFORMATION_SCHEMA.TABLES first because inn_All_ReturnCOC
            ' reads that table directly. When the table is missing, @Rate_FL stays 0 and the BAC
            ' fallback runs. The check matches the table name in any schema.
            SQL = SQL & vbNewLine & "-- set default value " & _
                        vbNewLine & "SET @Rate_FL=0 " & vbNewLine & _
                        vbNewLine & "-- check if MLF010 is found  " & vbNewLine & _
                        "IF EXISTS(SELECT TABLE_NAME FROM INFORMATION_SCHEMA.TABLES " & vbNewLine & _
                        "     WHERE TABLE_NAME ='MLF010') " & vbNewLine & _
                        "     BEGIN" & vbNewLine & _
                        "     -- get COC " & vbNewLine & _
                        "     EXECUTE @Return_IN=inn_All_ReturnCOC @A_Mivelor_VC,  " & vbNewLine & _
                        "         @A_Currency_VC, @A_Group_VC, @A_Date_DT, " & vbNewLine & _
                        "         @Rate_FL OUTPUT " & vbNewLine & _
                        "     END " & vbNewLine
            ' When COC gives nothing usable (0, or -1 when no rate row was found), the rate
            ' becomes the currency's BAC divided by the company currency's BAC; for example, 1.5 /
            ' 0.75 = 2. Both BAC calls give 1 when they find nothing, so a missing side counts as
            ' 1.
            SQL = SQL & vbNewLine & "-- Check if found " & vbNewLine & _
                        "IF @Rate_FL<=0 " & vbNewLine & _
                        "     BEGIN " & vbNewLine & _
                        "     -- use rBAC if dTemp<=0 " & vbNewLine & _
                        "     -- get BAC for CUC " & vbNewLine & _
                        "     EXECUTE @Return_IN=inn_All_ReturnBAC @A_Mivelor_VC, " & vbNewLine & _
                        "         @A_Currency_VC, @A_Date_DT, @Rate_FL OUTPUT " & vbNewLine & _
                        "     -- get BAC for COC " & vbNewLine & _
                        "     EXECUTE @Return_IN=inn_All_ReturnBAC @A_Mivelor_VC,  " & vbNewLine & _
                        "         @A_CompanyCurrency_VC, @A_Date_DT, @Rate1_FL OUTPUT " & vbNewLine & _
                        "     -- calculate " & vbNewLine & _
                        "     SET @Rate_FL = (@Rate_FL/@Rate1_FL) " & vbNewLine & _
                        "     END " & vbNewLine
            ' Final guard: any result of zero or less is replaced by 1. Callers therefore always
            ' receive a positive rate, and every path returns 0.
            SQL = SQL & vbNewLine & "-- make sure that the returned rate is not zero " & _
                        vbNewLine & "-- or lesser  " & vbNewLine & _
                        "IF @Rate_FL<=0 " & vbNewLine & _
                        "     SET @Rate_FL=1 " & vbNewLine & _
                        vbNewLine & "-- return value " & vbNewLine & _
                        "SET @A_ExchRate_FL = @Rate_FL " & vbNewLine
            SQL = SQL & vbNewLine & "-- return success " & vbNewLine & _
                        "RETURN 0 " & vbNewLine
            SQL = SQL & vbNewLine & "-- save procedure " & vbNewLine
            BLLDF.ExecuteSQL(1, SQL)
            CreateSP5 = True
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Builds inn_All_ReturnCOC, which returns the most recent active MLF010 rate for a currency
    ''' and group on or before a date, divided by that currency's unit from
    ''' inn_All_ReturnCurrencyUnit. When no rate is found, the output is -1.
    ''' </summary>
    Private Function CreateSP4() As Boolean
        Dim SQL As String
        Dim bExists As Boolean

        Try
            bExists = ProcExists("inn_All_ReturnCOC")

            If bExists Then
                SQL = "ALTER Procedure dbo.inn_All_ReturnCOC " & vbNewLine
            Else
                SQL = "CREATE Procedure dbo.inn_All_ReturnCOC " & vbNewLine
            End If
            ' @A_Mivelor_VC is only forwarded to the unit lookup. The MLF010 query reads the
            ' database the procedure lives in.
            SQL = SQL & "    @A_Mivelor_VC varchar(999), " & vbNewLine & _
                    "    @A_Currency_VC varchar(3), " & vbNewLine & _
                    "    @A_Group_VC varchar(3), " & vbNewLine & _
                    "    @A_Date_DT datetime, " & vbNewLine & _
                    "    @A_ExchRate_FL float OUTPUT " & vbNewLine & _
                    "AS " & vbNewLine
            SQL = SQL & "-- ****************************************************** " & vbNewLine & _
                        "-- dbo.inn_All_ReturnCOC" & vbNewLine & _
                        "-- 11 Nov 2004, jdoe, initial keyin " & vbNewLine & _
                        "-- Retrieves Currency " & vbNewLine & _
                        "-- Accepts: " & vbNewLine & _
                        "--  @A_Mivelor_VC: mivelor main catalog " & vbNewLine & _
                        "--  @A_Currency_VC: Currency Code to look for " & vbNewLine & _
                        "--  @A_Group_VC: Group " & vbNewLine & _
                        "--  @A_Date_DT: Date to check " & vbNewLine & _
                        "--  @A_ExchRate_FL: Output exchange Rate " & vbNewLine & _
                        "-- Returns: " & vbNewLine & _
                        "--  0: Successful " & vbNewLine & _
                        "--  -1: Error occurred " & vbNewLine & _
                        "-- Uses: " & vbNewLine & _
                        "--  inn_All_ReturnCurrencyUnit " & vbNewLine & _
                        "-- ****************************************************** " & vbNewLine
            ' The currency unit is fetched first, from the database named by @A_Mivelor_VC, and is
            ' used to scale the rate at the end.
            SQL = SQL & vbNewLine & "DECLARE @Cursor_VC varchar(1000) " & vbNewLine & _
                        "DECLARE @CurrUnit_FL float " & vbNewLine & _
                        "DECLARE @Return int " & vbNewLine & vbNewLine & _
                        "-- Get Currency Unit " & vbNewLine & _
                        "EXECUTE @Return = inn_All_ReturnCurrencyUnit @A_Mivelor_VC,@A_Currency_VC, @CurrUnit_FL OUTPUT " & vbNewLine
            ' TOP 1 with ORDER BY CurExchDate DESC picks the newest date not after @A_Date_DT. For
            ' example, a rate row of 150 for a currency with unit 100 gives 1.5.
            SQL = SQL & vbNewLine & "-- check returned Currency Unit ' " & vbNewLine & _
                        "IF @CurrUnit_FL<=0  " & vbNewLine & _
                        "     SET @CurrUnit_FL = 1 " & vbNewLine & vbNewLine & _
                        "-- Get Exchange Rate " & vbNewLine & _
                        "SELECT TOP 1 @A_ExchRate_FL=CurExchRate" & vbNewLine & _
                        "FROM MLF010 " & vbNewLine & _
                        "WHERE CurExchCode=@A_Currency_VC  " & vbNewLine & _
                        "     AND CurExchGrp=@A_Group_VC " & vbNewLine & _
                        "     AND CurExchActive=1 " & vbNewLine & _
                        "     AND CurExchDate<=@A_Date_DT " & vbNewLine & _
                        "ORDER BY CurExchDate DESC " & vbNewLine
            ' When no row matches, the SELECT leaves @A_ExchRate_FL with the value the caller
            ' passed in. inn_All_ReturnExchRate passes 0, which ends as -1 here and triggers its
            ' fallback. A NULL input also fails the > 0 test and becomes -1.
            SQL = SQL & vbNewLine & "-- don't allow Exchange Rate<=0 " & vbNewLine & _
                        "IF @A_ExchRate_FL>0  " & vbNewLine & _
                        "     SET @A_ExchRate_FL=@A_ExchRate_FL/@CurrUnit_FL " & vbNewLine & _
                        "ELSE " & vbNewLine & _
                        "     SET @A_ExchRate_FL=-1 " & vbNewLine
            SQL = SQL & vbNewLine & "-- return success " & vbNewLine & _
                        "RETURN 0 " & vbNewLine
            SQL = SQL & vbNewLine & "-- save procedure " & vbNewLine
            BLLDF.ExecuteSQL(1, SQL)
            CreateSP4 = True
        Catch ex As Exception

        End Try

    End Function

    Private Function CreateSP3() As Boolean
        Dim SQL As String
        Dim bExists As Boolean

        Try
            bExists = ProcExists("inn_All_ReturnBAC")

            If bExists Then
                SQL = "ALTER Procedure dbo.inn_All_ReturnBAC " & vbNewLine
            Else
                SQL = "CREATE Procedure dbo.inn_All_ReturnBAC " & vbNewLine
            End If
            SQL = SQL & "    @A_Mivelor_VC varchar(999), " & vbNewLine & _
                    "    @A_Currency_VC varchar(3), " & vbNewLine & _
                    "    @A_Date_DT datetime, " & vbNewLine & _
                    "    @A_ExchRate_FL float OUTPUT " & vbNewLine & _
                    "AS " & vbNewLine
            SQL = SQL & "-- ****************************************************** " & vbNewLine & _
                        "-- dbo.inn_All_ReturnBAC" & vbNewLine & _
                        "-- 11 Nov 2004, jdoe, initial keyin " & vbNewLine & _
                        "-- Retrieves rate from MLB010 " & vbNewLine & _
                        "-- Accepts: " & vbNewLine & _
                        "--  @A_Mivelor_VC: mivelor main catalog " & vbNewLine & _
                        "--  @A_Currency_VC: Currency Code to look for " & vbNewLine & _
                        "--  @A_Date_DT: Date to check " & vbNewLine & _
                        "--  @A_ExchRate_FL: Output exchange Rate " & vbNewLine & _
                        "-- Returns: " & vbNewLine & _
                        "--  0: Successful " & vbNewLine & _
                        "--  -1: Error occurred " & vbNewLine & _
                        "-- Uses: " & vbNewLine & _
                        "--  inn_All_ReturnCurrencyUnit " & vbNewLine & _
                        "-- ****************************************************** " & vbNewLine
            ' The unit lookup runs before the cursor is declared. It deallocates its own
            ' cur_Currencies first, so the global cursor name declared below is free.
            SQL = SQL & vbNewLine & "DECLARE @Cursor_VC varchar(1000) " & vbNewLine & _
                        "DECLARE @CurrUnit_FL float " & vbNewLine & _
                        "DECLARE @Return int " & vbNewLine & vbNewLine & _
                        "-- Get Currency Unit " & vbNewLine & _
                        "EXECUTE @Return = inn_All_ReturnCurrencyUnit @A_Mivelor_VC,@A_Currency_VC, @CurrUnit_FL OUTPUT " & vbNewLine
            ' The cursor must be GLOBAL, because a LOCAL cursor declared inside EXECUTE would be
            ' deallocated when that dynamic batch ends, before OPEN runs here. The date goes
            ' through convert style 101 in both directions, so the text literal turns back into
            ' the same date.
            SQL = SQL & vbNewLine & "-- check returned Currency Unit ' " & vbNewLine & _
                        "IF @CurrUnit_FL<=0  " & vbNewLine & _
                        "     SET @CurrUnit_FL = 1 " & vbNewLine & vbNewLine & _
                        "-- Dynamically create Cursor statement " & vbNewLine & _
                        "-- Select First only; must be ordered descending " & vbNewLine & _
                        "SET @Cursor_VC = ' " & vbNewLine & _
                        "DECLARE cur_Currencies CURSOR GLOBAL " & vbNewLine & _
                        "FOR " & vbNewLine & _
                        "SELECT TOP 1 CurExchRate " & vbNewLine & _
                        "FROM ' + @A_Mivelor_VC + '..MLB010 " & vbNewLine & _
                        "WHERE CurExchCode=''' + @A_Currency_VC + ''' " & vbNewLine & _
                        "     AND CurExchDate<=convert (datetime, '''" & _
                        "+convert(varchar(100),@A_Date_DT,101) + ''', 101) " & vbNewLine & _
                        "     AND CurExchActive=1 " & vbNewLine & _
                        "ORDER BY CurExchDate DESC' " & vbNewLine
            ' If the dynamic DECLARE reports an error, the procedure returns that error number
            ' with a rate of 1. When the cursor finds no row, FETCH leaves the output at the value
            ' the caller passed in.
            SQL = SQL & vbNewLine & "-- Create Cursor " & vbNewLine & _
                        "EXECUTE (@Cursor_VC) " & vbNewLine & vbNewLine & _
                        "-- Exit if cursor can't be created " & vbNewLine & _
                        "SET @Return=@@ERROR " & vbNewLine & _
                        "If @Return<>0 " & vbNewLine & _
                        "     BEGIN " & vbNewLine & _
                        "     SET @A_ExchRate_FL=1 " & vbNewLine & _
                        "     RETURN @Return " & vbNewLine & _
                        "     END " & vbNewLine & vbNewLine & _
                        "OPEN cur_Currencies  " & vbNewLine & vbNewLine & _
                        "FETCH FROM cur_Currencies " & vbNewLine & _
                        "     INTO @A_ExchRate_FL " & vbNewLine & vbNewLine & _
                        "CLOSE cur_Currencies " & vbNewLine & _
                        "DEALLOCATE cur_Currencies " & vbNewLine
            ' For example, a stored rate of 200 with unit 100 gives 2. A missing or non-positive
            ' rate, including a NULL passed in and left unchanged by an empty fetch, becomes 1.
            SQL = SQL & vbNewLine & "-- don't allow Exchange Rate<=0 " & vbNewLine & _
                        "IF @A_ExchRate_FL>0  " & vbNewLine & _
                        "     SET @A_ExchRate_FL=@A_ExchRate_FL/@CurrUnit_FL " & vbNewLine & _
                        "ELSE " & vbNewLine & _
                        "     SET @A_ExchRate_FL=1 " & vbNewLine
            SQL = SQL & vbNewLine & "-- return success " & vbNewLine & _
                        "RETURN 0 " & vbNewLine
            SQL = SQL & vbNewLine & "-- save procedure " & vbNewLine
            BLLDF.ExecuteSQL(1, SQL)
            CreateSP3 = True
        Catch ex As Exception

        End Try

    End Function

    Private Function CreateSP2() As Boolean
        Dim SQL As String
        Dim bExists As Boolean

        Try
            bExists = ProcExists("inn_All_ReturnCurrencyUnit")

            If bExists Then
                SQL = "ALTER Procedure dbo.inn_All_ReturnCurrencyUnit " & vbNewLine
            Else
                SQL = "CREATE Procedure dbo.inn_All_ReturnCurrencyUnit " & vbNewLine
            End If
            SQL = SQL & "    @A_Mivelor_VC varchar(999), " & vbNewLine & _
                    "    @A_Currency_VC varchar(3), " & vbNewLine & _
                    "    @A_Unit_FL float OUTPUT " & vbNewLine & _
                    "AS " & vbNewLine
            SQL = SQL & "-- ****************************************************** " & vbNewLine & _
                        "-- dbo.inn_All_ReturnCurrencyUnit" & vbNewLine & _
                        "-- 11 Nov 2004, jdoe, initial keyin " & vbNewLine & _
                        "-- Retrieves Currency " & vbNewLine & _
                        "-- Accepts: " & vbNewLine & _
                        "--  @A_Mivelor_VC: mivelor main catalog " & vbNewLine & _
                        "--  @A_Currency_VC: Currency Code to look for " & vbNewLine & _
                        "--  @A_Unit_FL: Output Unit " & vbNewLine & _
                        "-- Returns: " & vbNewLine & _
                        "--  0: Successful " & vbNewLine & _
                        "--  -1: Error occurred " & vbNewLine & _
                        "-- ****************************************************** " & vbNewLine
            ' @A_Unit_FL is set to 1 before anything else, so every exit, including the error
            ' return, reports a unit of 1 unless a matching row replaces it.
            SQL = SQL & "-- Don't show counts " & vbNewLine & _
                        "SET NOCOUNT ON " & vbNewLine & vbNewLine & _
                        "-- Set default return " & vbNewLine & _
                        "SET @A_Unit_FL = 1 " & vbNewLine & vbNewLine & _
                        "DECLARE @Cursor_VC varchar(1000) " & vbNewLine & _
                        "DECLARE @Err_IN int " & vbNewLine & vbNewLine & _
                        "-- Dynamically create Cursor statement " & vbNewLine
            ' The cursor text is dynamic so that the database name can be spliced in, and GLOBAL
            ' so that the cursor survives the EXECUTE batch. If creation fails, @@ERROR becomes
            ' the return code and the unit stays 1.
            SQL = SQL & vbNewLine & "SET @Cursor_VC = ' " & vbNewLine & _
                        "DECLARE cur_Currencies CURSOR GLOBAL " & vbNewLine & _
                        "FOR " & vbNewLine & _
                        "SELECT Currency, Unit FROM ' + @A_Mivelor_VC + '..Currencies' " & vbNewLine & vbNewLine & _
                        "-- Create Cursor " & vbNewLine & _
                        "EXECUTE (@Cursor_VC) " & vbNewLine & vbNewLine & _
                        "-- Exit if cursor can't be created " & vbNewLine & _
                        "SET @Err_IN=@@ERROR " & vbNewLine & _
                        "If @Err_IN<>0 " & vbNewLine & _
                        "     RETURN @Err_IN " & vbNewLine & vbNewLine & _
                        "DECLARE @Curr_VC varchar(3) " & vbNewLine & _
                        "DEClARE @CurrUnit_FL float " & vbNewLine & vbNewLine & _
                        "OPEN cur_Currencies " & vbNewLine & vbNewLine & _
                        "FETCH FROM cur_Currencies " & vbNewLine & _
                        "     INTO @Curr_VC, @CurrUnit_FL " & vbNewLine & vbNewLine & _
                        "WHILE @@FETCH_STATUS=0 " & vbNewLine & _
                        "     BEGIN " & vbNewLine
            ' The first matching row wins and BREAK leaves the loop. CLOSE and DEALLOCATE still
            ' run after the loop, so the global name is free for the next declaration on the
            ' connection.
            SQL = SQL & "     IF @Curr_VC=@A_Currency_VC  " & vbNewLine & _
                        "         BEGIN " & vbNewLine & _
                        "         SET @A_Unit_FL = @CurrUnit_FL " & vbNewLine & _
                        "         BREAK " & vbNewLine & _
                        "         END " & vbNewLine
            SQL = SQL & "     FETCH NEXT FROM cur_Currencies " & vbNewLine & _
                        "         INTO @Curr_VC, @CurrUnit_FL " & vbNewLine & _
                        "     END " & vbNewLine & vbNewLine & _
                        "CLOSE cur_Currencies " & vbNewLine & _
                        "DEALLOCATE cur_Currencies " & vbNewLine
            ' For example, a stored unit of 100 is returned as 100, while a stored 0 or negative
            ' unit becomes 1. Callers that divide by the unit therefore never divide by zero.
            SQL = SQL & vbNewLine & "-- don't allow to return unit <=0 " & vbNewLine & _
                        "IF @A_Unit_FL<=0  " & vbNewLine & _
                        "     SET @A_Unit_FL=1 " & vbNewLine
            SQL = SQL & vbNewLine & "-- return success " & vbNewLine & _
                        "RETURN 0 " & vbNewLine
            SQL = SQL & vbNewLine & "-- save procedure " & vbNewLine
            BLLDF.ExecuteSQL(1, SQL)
            CreateSP2 = True
        Catch ex As Exception

        End Try

    End Function

    Private Function CreateSP1() As Boolean
        Dim SQL As String
        Dim bExists As Boolean

        Try
            bExists = ProcExists("inn_All_IsItOKayToEnter")

            If bExists Then
                SQL = "ALTER Procedure dbo.inn_All_IsItOKayToEnter " & vbNewLine
            Else
                SQL = "CREATE Procedure dbo.inn_All_IsItOKayToEnter " & vbNewLine
            End If
            ' Both arguments are text. The record code must convert to int: the CONVERT runs as
            ' soon as a row with the same ID is found, and with XACT_ABORT on, a conversion
            ' failure rolls back the whole transaction.
            SQL = SQL & "    @A_IDNr_VC varchar(25), " & vbNewLine & _
                    "    @A_RecordNr_VC varchar(25), " & vbNewLine & _
                    "    @A_Output_IN int OUTPUT " & vbNewLine & _
                    "AS " & vbNewLine
            SQL = SQL & "-- ****************************************************** " & _
                        vbNewLine & "-- dbo.inn_All_IsItOKayToEnter " & _
                        vbNewLine & "-- 27 Oct 2004, jdoe, initial keyin " & _
                        vbNewLine & "-- Called by all mivelor modules " & _
                        vbNewLine & "--  Reads from/Writes to [Open Forms] table " & _
                        vbNewLine & "--  Checks IF form/table/proc can be locked by the user " & _
                        vbNewLine & "-- Accepts: " & _
                        vbNewLine & "--  @A_IDNr_VC - ID Nr " & _
                        vbNewLine & "--  @A_RecordNr_VC - Record " & _
                        vbNewLine & "--  @A_Output_IN - Ouput value " & _
                        vbNewLine & "-- Returns: " & _
                        vbNewLine & "--  0: Successful " & _
                        vbNewLine & "--  >0: Can't enter, see value definitions below " & _
                        vbNewLine & "-- ****************************************************** " & vbNewLine
            SQL = SQL & "-- Don't show counts " & _
                        vbNewLine & "SET NOCOUNT ON " & vbNewLine & _
                        vbNewLine & "-- Declare variables " & _
                        vbNewLine & "DECLARE @ID_VC varchar(25) " & _
                        vbNewLine & "DECLARE @Record_VC varchar(25) " & _
                        vbNewLine & "DECLARE @Return_IN int " & _
                        vbNewLine & "DECLARE @RecordNr_IN int " & vbNewLine
            ' XACT_ABORT ON and the COUNT(*) under TABLOCKX, HOLDLOCK take an exclusive lock on
            ' [Open Forms] that is held until COMMIT. Two callers therefore cannot both find a
            ' slot free and both insert. The count itself is never used, because @RecordNr_IN is
            ' overwritten before it is read.
            SQL = SQL & _
                        "-- SET Default Return Value " & _
                        vbNewLine & "SET @Return_IN = 0 " & vbNewLine & _
                        vbNewLine & "-- Hold [Open Forms] until the entry is written " & _
                        vbNewLine & "SET XACT_ABORT ON " & _
                        vbNewLine & "BEGIN TRAN " & _
                        vbNewLine & "SELECT @RecordNr_IN=COUNT(*) FROM [Open Forms] WITH (TABLOCKX, HOLDLOCK) " & vbNewLine & _
                        vbNewLine & "-- Declare Cursor from [Open Forms] " & _
                        vbNewLine & "DECLARE Records_CUR CURSOR LOCAL " & _
                        vbNewLine & "SCROLL KEYSET OPTIMISTIC " & _
                        vbNewLine & "FOR " & _
                        vbNewLine & "    SELECT [ID Nr], [Record Nr] " & _
                        vbNewLine & "    From [Open Forms] " & _
                        vbNewLine & "    ORDER BY [ID Nr], [Record Nr] " & vbNewLine & _
                        vbNewLine & "-- Open Cursor " & _
                        vbNewLine & "OPEN Records_CUR " & vbNewLine & _
                        vbNewLine & "-- Fetch first " & _
                        vbNewLine & "FETCH FIRST FROM Records_CUR INTO @ID_VC, @Record_VC " & _
                        vbNewLine & "WHILE @@FETCH_STATUS = 0 " & _
                        vbNewLine & "    -- Process " & _
                        vbNewLine & "    BEGIN " & _
                        vbNewLine & "    IF @ID_VC=@A_IDNr_VC " & _
                        vbNewLine & "        -- IF ID_VC read is equal to argument " & _
                        vbNewLine & "        BEGIN " & _
                        vbNewLine & "        SET @RecordNr_IN=CONVERT(int, @A_RecordNr_VC) " & _
                        vbNewLine & "        IF @RecordNr_IN>=0  -- Lock record " & _
                        vbNewLine & "            BEGIN " & _
                        vbNewLine & "            SELECT @Return_IN = " & vbNewLine
            ' Rules for a record request (0 or above), checked against each existing row with the
            ' same ID: a '-1' row means the table is locked (1), the same record code means that
            ' record is held (2), and any other row leaves the result unchanged. Codes are
            ' compared as text, so '7' and '07' count as different records. A table request (-1)
            ' gets 1 from any row for that ID. For -2, a '-1' row gives 1, and '-2' or '-3' give
            ' 2.
            SQL = SQL & "                CASE @Record_VC " & _
                        vbNewLine & "                    WHEN '-1' THEN 1    -- table locked " & _
                        vbNewLine & "                    WHEN @A_RecordNr_VC THEN 2  -- same record already locked " & _
                        vbNewLine & "                    ELSE @Return_IN " & _
                        vbNewLine & "                END " & _
                        vbNewLine & "            END " & _
                        vbNewLine & "        IF @RecordNr_IN=-1  -- Lock table " & _
                        vbNewLine & "            SET @Return_IN=1    -- could not lock table " & _
                        vbNewLine & "        IF @RecordNr_IN=-2  -- Add record with Lock " & _
                        vbNewLine & "            SELECT @Return_IN= " & _
                        vbNewLine & "                CASE @Record_VC " & _
                        vbNewLine & "                    WHEN '-1' THEN 1    -- table locked " & _
                        vbNewLine & "                    WHEN '-2' THEN 2    -- another user is adding a record with lock " & _
                        vbNewLine & "                    WHEN '-3' THEN 2    -- another user is adding a record " & _
                        vbNewLine & "                    ELSE @Return_IN " & _
                        vbNewLine & "                END " & vbNewLine
            ' For -3, only table locks (1) and '-2' rows (2) block; another '-3' row does not, so
            ' several plain adds can run side by side. Each blocking row reassigns @Return_IN, so
            ' the last blocking row read decides between 1 and 2.
            SQL = SQL & "        IF @RecordNr_IN=-3  -- Add record " & _
                        vbNewLine & "            SELECT @Return_IN = " & _
                        vbNewLine & "                CASE @Record_VC " & _
                        vbNewLine & "                    WHEN '-1' THEN 1    -- table locked " & _
                        vbNewLine & "                    WHEN '-2' THEN 2    -- another user is adding a record with lock " & _
                        vbNewLine & "                    ELSE @Return_IN " & _
                        vbNewLine & "                END " & _
                        vbNewLine & "        END " & vbNewLine
            ' Rows are read in [ID Nr] order, so once an ID sorts after the requested one, no
            ' later row can match and the scan stops. The comparison is between strings, so the
            ' order follows the column's collation.
            SQL = SQL & "    IF @ID_VC>@A_IDNr_VC " & _
                        vbNewLine & "        BREAK " & _
                        vbNewLine & "    -- read next " & _
                        vbNewLine & "    FETCH NEXT FROM Records_CUR into @ID_VC, @Record_VC " & _
                        vbNewLine & "    END " & vbNewLine
            ' Only a zero result registers the request. The insert and the COMMIT that releases
            ' the table lock run in the same transaction. For example, a request ('F1','8') with
            ' only ('F1','7') registered returns 0 and adds ('F1','8'), while a request ('F1','7')
            ' returns 2 and adds nothing.
            SQL = SQL & "Close Records_CUR " & _
                        vbNewLine & "DEALLOCATE Records_CUR " & vbNewLine & vbNewLine & _
                        "SET @A_Output_IN = @Return_IN " & vbNewLine & vbNewLine & _
                        "IF @Return_IN=0 " & vbNewLine & _
                        "    BEGIN " & vbNewLine & _
                        "    INSERT INTO [Open Forms] ([ID Nr], [Record Nr]) " & vbNewLine & _
                        "    VALUES  (@A_IDNr_VC, @A_RecordNr_VC) " & vbNewLine & _
                        "    END " & vbNewLine & _
                        "COMMIT TRAN " & vbNewLine
            BLLDF.ExecuteSQL(1, SQL)
            CreateSP1 = True
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Returns True when dbo holds a stored procedure with the given name. Every builder calls it
    ''' before composing its text, so it can open with ALTER or CREATE.
    ''' </summary>
    Public Function ProcExists(ByVal sWhatProc As String) As Boolean
        Dim oData As System.Data.DataView = Nothing
        Dim sSQL As String
        Dim iRows As Integer

        Try
            sSQL = "SELECT * FROM dbo.sysobjects "
            ' object_id yields NULL for an unknown name, so no sysobjects row matches and the
            ' result is False. The name is wrapped in square brackets, so it is read as a single
            ' identifier under dbo.
            sSQL = sSQL & "WHERE ((id = object_id(N'[dbo].[" & sWhatProc & "]'))) "
            ' An object of that name that is not a procedure, such as a table, fails this test.
            ' The builder then emits CREATE, which the server rejects because the name is taken,
            ' and the builder returns False.
            sSQL = sSQL & "AND ((OBJECTPROPERTY(id, N'IsProcedure') = 1)) "

            ' The DefaultView of the returned table is used only for its Count; any row means the
            ' procedure exists.
            oData = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            iRows = oData.Count

            ProcExists = iRows > 0
        Catch ex As Exception
            ' Errors are rethrown unchanged. A failed lookup therefore lands in the calling
            ' builder's Catch, which leaves that builder's result False and stops
            ' CreateStoredProcedures.
            Throw
        End Try

    End Function

    Private Function CreateSP25() As Boolean
        Dim SQL As String
        Dim PR As Boolean

        Try
            PR = ProcExists("inn_AR17More")

            If PR Then
                SQL = "ALTER Procedure dbo.inn_AR17More " & vbNewLine
            Else
                SQL = "CREATE Procedure dbo.inn_AR17More " & vbNewLine
            End If
            ' The first eight parameters match inn_AR17 in name and order, and the three extra
            ' limits come last.
            SQL = SQL & "    @A_sFilter1_VC varchar(999), " & vbNewLine & _
                    "    @A_sFilter2_VC varchar(999), " & vbNewLine & _
                    "    @A_sDateToUse_VC varchar(999), " & vbNewLine & _
                    "    @A_nCol1_IN int, " & vbNewLine & _
                    "    @A_nCol2_IN int, " & vbNewLine & _
                    "    @A_nCol3_IN int, " & vbNewLine & _
                    "    @A_nType_IN int, " & vbNewLine & _
                    "    @A_sFilter3_VC varchar(999), " & vbNewLine & _
                    "    @A_nCol5_IN int, " & vbNewLine & _
                    "    @A_nCol6_IN int, " & vbNewLine & _
                    "    @A_nCol7_IN int " & vbNewLine & _
                    "AS " & vbNewLine
            SQL = SQL & vbNewLine & "--*********************************************************" & _
                        vbNewLine & "--dbo.inn_AR17" & _
                        vbNewLine & "--05 Jan 2005, mark, initial keyin" & _
                        vbNewLine & "--Create a Data Source for Aged Open Position List" & _
                        vbNewLine & "--Accepts:" & _
                        vbNewLine & "--  @A_sFilter1_VC = Cusnum" & _
                        vbNewLine & "--  @A_sFilter2_VC = Cusshon" & _
                        vbNewLine & "--  @A_sDateToUse_VC = Date to use" & _
                        vbNewLine & "--  @A_nCol1_IN = Column Setting" & _
                        vbNewLine & "--  @A_nCol2_IN = Column Setting" & _
                        vbNewLine & "--  @A_nCOl3_IN = Column Setting" & _
                        vbNewLine & "--Returns:" & _
                        vbNewLine & "--  Data Source" & _
                        vbNewLine & "--*********************************************************" & vbNewLine
            SQL = SQL & vbNewLine & "Set NOCOUNT ON" & _
                    vbNewLine & "--Local Variables" & _
                    vbNewLine & "DECLARE @SQL_VC varchar(999)" & _
                    vbNewLine & "DECLARE @Type_VC varchar(1)" & _
                    vbNewLine & "DECLARE @DueDate_DA datetime" & _
                    vbNewLine & "DECLARE @VouDate_DA datetime" & _
                    vbNewLine & "DECLARE @EntryDate_DA datetime" & _
                    vbNewLine & "DECLARE @Voucher_VC varchar(10)" & _
                    vbNewLine & "DECLARE @TranNr_IN int" & _
                    vbNewLine & "DECLARE @Cusnum_IN int" & _
                    vbNewLine & "DECLARE @VouchSeq_IN int" & _
                    vbNewLine & "DECLARE @Voucher1_VC varchar(10)" & _
                    vbNewLine & "DECLARE @dtDueDate_DA datetime" & _
                    vbNewLine & "DECLARE @nDays_IN int" & _
                    vbNewLine & "DECLARE @Level_IN int" & vbNewLine
            SQL = SQL & vbNewLine & "--Make Temporary Table" & _
                    vbNewLine & "CREATE TABLE #tmp_AR17" & _
                    vbNewLine & "    (" & _
                    vbNewLine & "    DebTranNr1 int," & _
                    vbNewLine & "    Debcusnum int," & _
                    vbNewLine & "    Debvoucher varchar(10)," & _
                    vbNewLine & "    Debvouchseq int," & _
                    vbNewLine & "    Level1 int," & _
                    vbNewLine & "    Debvoucher1 VarChar(10)" & _
                    vbNewLine & "    )" & _
                    vbNewLine & "--Make Temporary Table" & _
                    vbNewLine & "CREATE TABLE #tmp_AR17a" & _
                    vbNewLine & "    (" & _
                    vbNewLine & "    Debtype varchar(1)," & _
                    vbNewLine & "    Debduedate datetime," & _
                    vbNewLine & "    Debvoudate datetime," & _
                    vbNewLine & "    Debentrydate datetime," & _
                    vbNewLine & "    Debvoucher varchar(10)," & _
                    vbNewLine & "    DebTranNr1 int," & _
                    vbNewLine & "    Debcusnum int," & _
                    vbNewLine & "    Debvouchseq int" & _
                    vbNewLine & "    )" & vbNewLine
            SQL = SQL & "--Make Temporary Table" & _
                    vbNewLine & "CREATE TABLE #tmp_AR17b" & _
                    vbNewLine & "    (" & _
                    vbNewLine & "    DebTranNr1 int," & _
                    vbNewLine & "    Debcusnum int," & _
                    vbNewLine & "    Debvoucher varchar(10)," & _
                    vbNewLine & "    Debvouchseq int," & _
                    vbNewLine & "    Level1 int," & _
                    vbNewLine & "    Debvoucher1 VarChar(10)" & _
                    vbNewLine & "    )" & vbNewLine
            ' Both selection variants, chosen by @A_nType_IN, repeat the inn_AR17 text and fill
            ' #tmp_AR17a in customer and due-date order.
            SQL = SQL & vbNewLine & "--Make Temporary for select statements" & _
                    vbNewLine & "IF @A_nType_IN = 1" & _
                    vbNewLine & "BEGIN" & _
                    vbNewLine & " Set @SQL_VC='INSERT INTO #tmp_AR17a SELECT MLD005.Debtype, MLD005.Debduedate, MLD005.Debvoudate, MLD005.Debentrydate, MLD005.Debvoucher, " & _
                        vbNewLine & "     MLD005.DebTranNr1, MLD005.Debcusnum, MLD005.Debvouchseq " & _
                        vbNewLine & "     FROM (MLD005 LEFT JOIN MLD005 AS MLD005_1 ON (MLD005.Debopcode COLLATE DATABASE_DEFAULT = MLD005_1.Debvoucher COLLATE DATABASE_DEFAULT) " & _
                        vbNewLine & "     AND (MLD005.DebTranNr2 = MLD005_1.DebTranNr1) AND (MLD005.Debcusnum = MLD005_1.Debcusnum)) " & _
                        vbNewLine & "     INNER JOIN MLC001 ON MLD005.Debcusnum = MLC001.Cusnum " & _
                        vbNewLine & "     WHERE ((MLD005.Debtype In (''R'',''G'',''A'')) AND (MLC001.Inactive = 0 ) AND (MLD005.Debopcode Is Null OR MLD005.Debopcode = '''') '"
            SQL = SQL & vbNewLine & " IF LEN(@A_sFilter1_VC)>0" & _
                    vbNewLine & "     Set @SQL_VC=@SQL_VC + 'AND ((MLC001.Cusnum)' + @A_sFilter1_VC + ') '" & _
                    vbNewLine & " IF LEN(@A_sFilter2_VC)>0" & _
                    vbNewLine & "     Set @SQL_VC=@SQL_VC + 'AND ((MLC001.Cusshon)' + @A_sFilter2_VC + ')) '" & _
                    vbNewLine & " Else" & _
                    vbNewLine & "     Set @SQL_VC=@SQL_VC + ') "
            SQL = SQL & vbNewLine & "     OR (MLD005.Debtype In (''R'',''G'',''A'')) AND (MLC001.Inactive = 0 ) AND (NOT MLD005.Debopcode Is Null OR NOT MLD005.Debopcode = '''') AND (MLD005_1.Debvoudate ' + @A_sFilter3_VC + ') " & _
                        vbNewLine & "     AND (MLD005_1.Debtype=''Z'') '" & _
                        vbNewLine & " IF LEN(@A_sFilter1_VC)>0" & _
                        vbNewLine & "     Set @SQL_VC=@SQL_VC + 'AND ((MLC001.Cusnum)' + @A_sFilter1_VC + ') '" & _
                        vbNewLine & " IF LEN(@A_sFilter2_VC)>0" & _
                        vbNewLine & "     Set @SQL_VC=@SQL_VC + 'AND ((MLC001.Cusshon)' + @A_sFilter2_VC + ') '" & _
                        vbNewLine & " --Else" & _
                        vbNewLine & "     --Set @SQL_VC=@SQL_VC + ') '" & _
                        vbNewLine & _
                        "END" & _
                        vbNewLine & "ELSE" & _
                        vbNewLine & "BEGIN" & _
                        vbNewLine & " Set @SQL_VC='INSERT INTO #tmp_AR17a SELECT MLD005.Debtype, MLD005.Debduedate, MLD005.Debvoudate, MLD005.Debentrydate, MLD005.Debvoucher," & _
                        vbNewLine & "     MLD005.DebTranNr1, MLD005.Debcusnum, MLD005.Debvouchseq FROM MLD005 INNER JOIN MLC001 ON" & _
                        vbNewLine & "     MLD005.Debcusnum = MLC001.Cusnum WHERE (((MLD005.Debtype) IN (''R'',''G'',''A''))" & _
                        vbNewLine & "     AND ((MLD005.Debopcode) Is Null OR (MLD005.Debopcode) = '''') AND ((MLC001.Inactive) = 0) '" & vbNewLine
            SQL = SQL & " IF LEN(@A_sFilter1_VC)>0" & _
                    vbNewLine & "     Set @SQL_VC=@SQL_VC + 'AND ((MLC001.Cusnum)' + @A_sFilter1_VC + ') '" & _
                    vbNewLine & " IF LEN(@A_sFilter2_VC)>0" & _
                    vbNewLine & "     Set @SQL_VC=@SQL_VC + 'AND ((MLC001.Cusshon)' + @A_sFilter2_VC + ')) '" & _
                    vbNewLine & " Else" & _
                    vbNewLine & "     Set @SQL_VC=@SQL_VC + ') '" & _
                    vbNewLine & "END" & _
                    vbNewLine & "Set @SQL_VC=@SQL_VC + 'ORDER BY MLD005.Debcusnum, MLD005.Debduedate;'" & vbNewLine
            SQL = SQL & "EXECUTE (@SQL_VC)" & _
                    vbNewLine & "Declare AR17a_Cur Cursor Local" & _
                    vbNewLine & "SCROLL KEYSET READ_ONLY" & _
                    vbNewLine & "FOR" & _
                    vbNewLine & "    SELECT * FROM [#tmp_AR17a]" & vbNewLine
            SQL = SQL & vbNewLine & "--Open Cursor" & _
                    vbNewLine & "OPEN AR17a_Cur" & _
                    vbNewLine & "IF @@Cursor_Rows>0" & _
                    vbNewLine & "    BEGIN" & _
                    vbNewLine & "    FETCH FIRST FROM AR17a_Cur INTO @Type_VC, @DueDate_DA, @VouDate_DA, @EntryDate_DA," & _
                        vbNewLine & "        @Voucher_VC, @TranNr_IN, @Cusnum_IN, @VouchSeq_IN" & _
                        vbNewLine & "    While @@FETCH_STATUS = 0" & _
                        vbNewLine & "        BEGIN" & _
                        vbNewLine & "        IF @Type_VC='R'" & _
                        vbNewLine & "            BEGIN" & _
                        vbNewLine & "            IF IsDate(@DueDate_DA) = 1" & _
                        vbNewLine & "                Set @dtDueDate_DA = Convert(datetime, @DueDate_DA, 101)" & _
                        vbNewLine & "            ELSE IF IsDate(@VouDate_DA) = 1" & _
                        vbNewLine & "                Set @dtDueDate_DA = Convert(datetime, @VouDate_DA, 101)" & _
                        vbNewLine & "            Else" & _
                        vbNewLine & "                Set @dtDueDate_DA = Convert(datetime, @EntryDate_DA, 101)" & vbNewLine
            ' Limits are checked in the order col1, col2, col3, col5, col6, col7, and anything
            ' beyond them is level 4, so in age, levels 5 to 7 fall between level 3 and level 4.
            ' With limits 30, 60, 90, 120, 150 and 180: 100 days gives 5, 170 gives 7 and 200
            ' gives 4. G and A items stay at level 2.
            SQL = SQL & "                SET @nDays_IN = DateDiff(day, Convert(datetime, @dtDueDate_DA, 101), Convert(datetime, @A_sDateToUse_VC, 101))" & _
                        vbNewLine & "            IF @nDays_IN <= @A_nCol1_IN" & _
                        vbNewLine & "                Set @Level_IN=1" & _
                        vbNewLine & "            ELSE IF @nDays_IN <= @A_nCol2_IN" & _
                        vbNewLine & "                Set @Level_IN=2" & _
                        vbNewLine & "            ELSE IF @nDays_IN <= @A_nCol3_IN" & _
                        vbNewLine & "                Set @Level_IN=3" & _
                        vbNewLine & "            ELSE IF @nDays_IN <= @A_nCol5_IN" & _
                        vbNewLine & "                Set @Level_IN=5" & _
                        vbNewLine & "            ELSE IF @nDays_IN <= @A_nCol6_IN" & _
                        vbNewLine & "                Set @Level_IN=6" & _
                        vbNewLine & "            ELSE IF @nDays_IN <= @A_nCol7_IN" & _
                        vbNewLine & "                Set @Level_IN=7" & _
                        vbNewLine & "            Else" & _
                        vbNewLine & "                Set @Level_IN=4" & _
                        vbNewLine & "            Set @Voucher1_VC = @Voucher_VC" & _
                        vbNewLine & "            End" & _
                        vbNewLine & "        ELSE IF @Type_VC='G' OR @Type_VC='A'" & _
                        vbNewLine & "            BEGIN" & _
                        vbNewLine & "            Set @Level_IN=2" & _
                        vbNewLine & "            Set @Voucher1_VC = @Voucher_VC" & _
                        vbNewLine & "            End" & vbNewLine
            SQL = SQL & vbNewLine & "        INSERT INTO #tmp_AR17" & _
                        vbNewLine & "            (DebTranNr1, Debcusnum, Debvoucher, Debvouchseq, Level1, Debvoucher1)" & _
                        vbNewLine & "            VALUES(@TranNr_IN, @Cusnum_IN, @Voucher_VC, @VouchSeq_IN, @Level_IN, @Voucher1_VC)" & vbNewLine
            SQL = SQL & vbNewLine & "        FETCH NEXT FROM AR17a_Cur INTO @Type_VC, @DueDate_DA, @VouDate_DA, @EntryDate_DA," & _
                        vbNewLine & "            @Voucher_VC, @TranNr_IN, @Cusnum_IN, @VouchSeq_IN" & _
                        vbNewLine & "        End" & _
                        vbNewLine & "    End" & _
                        vbNewLine & "Close AR17a_Cur" & _
                        vbNewLine & "DEALLOCATE AR17a_Cur" & vbNewLine
            ' Linked records take their parent's level here as in inn_AR17, so they can also carry
            ' levels 5 to 7.
            SQL = SQL & vbNewLine & "--Make Temporary for Select Statements" & _
                    vbNewLine & "Set @SQL_VC = 'INSERT INTO #tmp_AR17b SELECT MLD005.DebTranNr1, MLD005.Debcusnum, MLD005.Debvoucher, MLD005.Debvouchseq, #tmp_AR17.Level1," & _
                        vbNewLine & "    #tmp_AR17.Debvoucher1 FROM #tmp_AR17 INNER JOIN MLD005 ON (#tmp_AR17.Debvoucher COLLATE DATABASE_DEFAULT = MLD005.Debopcode COLLATE DATABASE_DEFAULT)" & _
                        vbNewLine & "    AND (#tmp_AR17.DebTranNr1 = MLD005.DebTranNr2) AND (#tmp_AR17.Debcusnum = MLD005.Debcusnum)" & _
                        vbNewLine & "        ORDER BY MLD005.DebTranNr1, MLD005.Debcusnum, MLD005.Debvoucher, MLD005.Debvouchseq;'" & vbNewLine
            SQL = SQL & vbNewLine & "EXECUTE (@SQL_VC)" & vbNewLine & _
                        vbNewLine & "Declare AR17b_Cur Cursor Local" & _
                        vbNewLine & "SCROLL KEYSET READ_ONLY" & _
                        vbNewLine & "FOR" & _
                        vbNewLine & "    SELECT * FROM [#tmp_AR17b]" & vbNewLine
            SQL = SQL & vbNewLine & "--Open Cursor" & _
                    vbNewLine & "OPEN AR17b_Cur" & _
                    vbNewLine & "IF @@Cursor_Rows>0" & _
                    vbNewLine & "    BEGIN" & _
                    vbNewLine & "    FETCH FIRST FROM AR17b_Cur INTO @TranNr_IN, @Cusnum_IN, @Voucher_VC, @VouchSeq_IN," & _
                        vbNewLine & "        @Level_IN, @Voucher1_VC" & _
                        vbNewLine & "    While @@FETCH_STATUS = 0" & _
                        vbNewLine & "        BEGIN" & _
                        vbNewLine & "        INSERT INTO #tmp_AR17" & _
                        vbNewLine & "            (DebTranNr1, Debcusnum, Debvoucher, Debvouchseq, Level1, Debvoucher1)" & _
                        vbNewLine & "            VALUES(@TranNr_IN, @Cusnum_IN, @Voucher_VC, @VouchSeq_IN, @Level_IN, @Voucher1_VC)" & vbNewLine
            SQL = SQL & "        FETCH NEXT FROM AR17b_Cur INTO @TranNr_IN, @Cusnum_IN, @Voucher_VC, @VouchSeq_IN," & _
                        vbNewLine & "            @Level_IN, @Voucher1_VC" & _
                        vbNewLine & "        End" & _
                        vbNewLine & "    End" & vbNewLine & _
                        "Close AR17b_Cur" & vbNewLine & _
                        "DEALLOCATE AR17b_Cur" & vbNewLine
            ' The result set and the dropping of the three temporary tables are the same as in
            ' inn_AR17.
            SQL = SQL & vbNewLine & "--Select all data from temporary table" & _
                        vbNewLine & "SELECT * FROM #tmp_AR17" & _
                        vbNewLine & vbNewLine & "--Drop the temporary tables" & _
                        vbNewLine & "DROP TABLE #tmp_AR17" & _
                        vbNewLine & "DROP TABLE #tmp_AR17a" & _
                        vbNewLine & "DROP TABLE #tmp_AR17b" & vbNewLine
            BLLDF.ExecuteSQL(1, SQL)

            CreateSP25 = True
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Builds inn_SQLDefaultDirectory, which reads the server's default data, log and backup
    ''' folders from the registry through xp_instance_regread and returns them as rows of
    ''' #directories. The method is public, so it can be called on its own; within
    ''' CreateStoredProcedures it is the last step.
    ''' </summary>
    Public Function CreateSP26() As Boolean
        Dim SQL As String
        Dim bExists As Boolean

        Try
            bExists = ProcExists("inn_SQLDefaultDirectory")

            If bExists Then
                SQL = "ALTER Procedure dbo.inn_SQLDefaultDirectory " & vbNewLine
            Else
                SQL = "CREATE Procedure dbo.inn_SQLDefaultDirectory " & vbNewLine
            End If
            SQL = SQL & "AS " & vbNewLine
            ' Any #instances or #directories already visible in the session is dropped first, so
            ' the CREATE TABLE statements below do not collide with a table of the same name.
            SQL = SQL & "IF OBJECT_ID('tempdb..#instances') is not null DROP TABLE #instances " & vbNewLine
            SQL = SQL & "IF OBJECT_ID('tempdb..#directories') is not null DROP TABLE #directories " & vbNewLine + vbNewLine

            SQL = SQL & "CREATE TABLE #instances (Name VARCHAR(255), InstanceName VARCHAR(255)) " & vbNewLine
            SQL = SQL & "CREATE TABLE #directories (TypeName VARCHAR(255), DirPathName VARCHAR(255)) " & vbNewLine + vbNewLine

            SQL = SQL & "DECLARE @regInstanceKey VARCHAR(500), @s VARCHAR(500); " & vbNewLine
            SQL = SQL & "DECLARE @instance VARCHAR(255)       -- current instance " & vbNewLine
            SQL = SQL & "DECLARE @ver VARCHAR(255)            -- MS SQL version " & vbNewLine
            SQL = SQL & "DECLARE @key VARCHAR(255)            -- Registry key on server side " & vbNewLine
            SQL = SQL & "DECLARE @value_name VARCHAR(255)     -- Registry value name " & vbNewLine
            SQL = SQL & "DECLARE @instance_name VARCHAR(255)  -- Key value name for the instance of SQL Server 2000 " & vbNewLine
            SQL = SQL & "DECLARE @version INT                 -- SQL Server version (integer) " & vbNewLine + vbNewLine

            SQL = SQL & "DECLARE @ic INT " & vbNewLine
            SQL = SQL & "SET @instance_name = '' " & vbNewLine + vbNewLine

            ' The InstalledInstances value is read from the registry, and INSERT ... EXEC stores
            ' the rows the extended procedure returns in #instances.
            SQL = SQL & "INSERT INTO #instances " & vbNewLine
            SQL = SQL & "EXEC xp_instance_regread @rootkey = 'HKEY_LOCAL_MACHINE', " & vbNewLine
            SQL = SQL & "                         @key     = 'SOFTWARE\\Microsoft\\Microsoft SQL Server', " & vbNewLine
            SQL = SQL & "                         @vn      = 'InstalledInstances', " & vbNewLine
            SQL = SQL & "                         @s       = @regInstanceKey OUTPUT; " & vbNewLine + vbNewLine

            ' Folders are read only when exactly one stored instance name equals @@servicename.
            ' Otherwise #directories stays empty and an empty result is returned.
            SQL = SQL & "SELECT @ic = COUNT(*) FROM #instances " & vbNewLine
            SQL = SQL & " WHERE InstanceName = @@servicename " & vbNewLine
            SQL = SQL & "IF( @ic = 1 ) BEGIN " & vbNewLine
            SQL = SQL & "    SELECT @instance = InstanceName FROM #instances " & vbNewLine
            SQL = SQL & "    WHERE InstanceName = @@servicename " & vbNewLine + vbNewLine

            ' The major version is taken from the first two characters of productversion. A
            ' one-digit major version gives a string ending in a dot, so only its first character
            ' is cast; a two-digit one is cast whole. For example, '7.' gives 7 and '11' gives 11.
            SQL = SQL & "    SELECT @ver = SUBSTRING(CAST(SERVERPROPERTY('productversion') AS VARCHAR(255)), 1, 2) " & vbNewLine
            SQL = SQL & "    IF(RIGHT(@ver,1) = '.') SET @version = CAST(LEFT(@ver,1) AS INT) " & vbNewLine
            SQL = SQL & "    ELSE SET @version = CAST(@ver AS INT) " & vbNewLine + vbNewLine

            ' For major version 8, the key is built from the instance name, and the default
            ' instance MSSQLSERVER uses its own fixed key. Above 8, the instance's internal name
            ' is first read from the Instance Names\SQL key and the key is built from it. For any
            ' other version, @key stays NULL.
            SQL = SQL & "    IF  ( @version = 8) BEGIN " & vbNewLine
            SQL = SQL & "        IF (@instance <> 'MSSQLSERVER' ) SET @key =  " & vbNewLine
            SQL = SQL & "            'SOFTWARE\\Microsoft\\Microsoft SQL Server\\' + @instance + '\\MSSQLServer\\' " & vbNewLine
            SQL = SQL & "        ELSE                             SET @key = 'SOFTWARE\\Microsoft\\MSSQLServer\\MSSQLServer\\' " & vbNewLine
            SQL = SQL & "        End " & vbNewLine
            SQL = SQL & "    ELSE IF ( @version > 8) BEGIN " & vbNewLine
            SQL = SQL & "        EXEC xp_instance_regread @rootkey = 'HKEY_LOCAL_MACHINE', " & vbNewLine
            SQL = SQL & "                                 @key = 'SOFTWARE\Microsoft\\Microsoft SQL Server\\Instance Names\\SQL', " & vbNewLine
            SQL = SQL & "                                 @vn = @instance, " & vbNewLine
            SQL = SQL & "                                 @value = @instance_name out " & vbNewLine
            SQL = SQL & "        SET @key = 'SOFTWARE\\Microsoft\\Microsoft SQL Server\\' + @instance_name + '\\MSSQLServer' " & vbNewLine
            SQL = SQL & "    End " & vbNewLine + vbNewLine

            ' The same read is done three times, for DefaultData, DefaultLog and BackupDirectory.
            ' Each result becomes a row of #directories with the value name as its TypeName.
            SQL = SQL & "    SET @value_name = 'DefaultData' " & vbNewLine
            SQL = SQL & "    EXEC xp_instance_regread @rootkey = 'HKEY_LOCAL_MACHINE', " & vbNewLine
            SQL = SQL & "                             @k = @key, " & vbNewLine
            SQL = SQL & "                             @vn = @value_name, " & vbNewLine
            SQL = SQL & "                             @s = @regInstanceKey OUTPUT; " & vbNewLine
            ' A read result equal to @instance_name is stored as NULL instead of as a path.
            SQL = SQL & "    IF @regInstanceKey = @instance_name SET @regInstanceKey = NULL " & vbNewLine + vbNewLine

            SQL = SQL & "    INSERT INTO #directories " & vbNewLine
            SQL = SQL & "    VALUES ('DefaultData', @regInstanceKey) " & vbNewLine
            SQL = SQL & "    SET @value_name = 'DefaultLog' " & vbNewLine + vbNewLine

            SQL = SQL & "    EXEC xp_instance_regread @rootkey = 'HKEY_LOCAL_MACHINE', " & vbNewLine
            SQL = SQL & "                             @k = @key, " & vbNewLine
            SQL = SQL & "                             @vn = @value_name, " & vbNewLine
            SQL = SQL & "                             @s = @regInstanceKey OUTPUT; " & vbNewLine + vbNewLine

            SQL = SQL & "    IF @regInstanceKey = @instance_name SET @regInstanceKey = NULL " & vbNewLine
            SQL = SQL & "    INSERT INTO #directories " & vbNewLine
            SQL = SQL & "    VALUES ('DefaultLog', @regInstanceKey) " & vbNewLine + vbNewLine

            SQL = SQL & "    SET @value_name = 'BackupDirectory' " & vbNewLine
            SQL = SQL & "    EXEC xp_instance_regread @rootkey = 'HKEY_LOCAL_MACHINE', " & vbNewLine
            SQL = SQL & "                             @k = @key, " & vbNewLine
            SQL = SQL & "                             @vn = @value_name, " & vbNewLine
            SQL = SQL & "                             @s = @regInstanceKey OUTPUT; " & vbNewLine + vbNewLine

            SQL = SQL & "    IF @regInstanceKey = @instance_name SET @regInstanceKey = NULL " & vbNewLine
            SQL = SQL & "    INSERT INTO #directories " & vbNewLine
            SQL = SQL & "    VALUES ('BackupDirectory', @regInstanceKey) " & vbNewLine
            SQL = SQL & "End " & vbNewLine + vbNewLine

            ' The single result set has one row per folder type, or no rows when the instance was
            ' not matched.
            SQL = SQL & "SELECT * FROM #directories " & vbNewLine

            ' As in the other builders, the whole script runs as one batch, so the procedure body
            ' is everything after AS.
            BLLDF.ExecuteSQL(1, SQL)
            CreateSP26 = True
        Catch ex As Exception

        End Try
    End Function
End Class
