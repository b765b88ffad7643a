' Cleans up stock data through numbered checks, each returning True when its statements finish and
' False when any step throws, because every body ends in an empty Catch. Check75 reads outward
' MLI004 transactions for orders whose MLO002 Orhnumcrn is above zero and walks them in order/item
' groups. It deletes repeated blocks of those rows and then calls RecalculateTran once for each
' item it deleted from. Check76 replaces nulls in two quantity columns of Alternate Location.
' Check77 to Check79 add missing columns after looking them up in SchemaTableT, choosing Access
' syntax when g_nDatabaseType is 0 and SQL Server syntax otherwise.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports melraNo.innGlobal
Imports ixleNia.innSession
Imports quanoNex.DataFunctions
Imports fenmeTia.Functions
Imports vallaTro.DatabaseFunctionBL

Partial Public Class ctsStocks

    ''' <summary>
    ''' For each order/item group it keeps a leading block of nTotalCount rows and may keep one more
    ''' block. It then deletes each further block whose first row repeats the group's first
    ''' quantity. nTotalCount is the number of matching order lines, or of matching set-detail rows
    ''' when the item only appears inside a set on the order. The function returns True only after
    ''' the recalculation has run.
    ''' </summary>
    Public Function Check75() As Boolean
        Dim nCount As Integer
        Dim bFound As Boolean
        Dim bMatches As Boolean
        Dim bDeleteLast As Boolean
        Dim nQty As Double
        Dim nPosn As Integer
        Dim nOrdNum As Long
        Dim nSetNum As Long
        Dim nArray As Integer
        Dim nArray2 As Integer
        Dim nTotalCount As Integer
        Dim rsRecalc As DataView
        Dim rsETB As DataView
        Dim rsSets As DataView
        Dim rsSetDets As DataView
        Dim sItemNumber As String
        Dim sArtNum As String
        ' Holds the distinct item numbers whose rows were deleted; the list ends at the first
        ' empty slot, which both the search below and the recalculation at Check75_9 rely on, and
        ' indices run from 0 to 1000.
        Dim sArray(1000) As String
        Dim sMultiSQL As String
        Dim sSQL As String

        Try
            sMultiSQL = "SELECT MLI004.* FROM MLI004 INNER JOIN MLO002 "
            sMultiSQL = sMultiSQL & "ON MLI004.TranOrderNumber=MLO002.Orhnum "
            sMultiSQL = sMultiSQL & "WHERE ((MLO002.Orhnumcrn>0)) AND ((MLI004.TranOutwards<>0) AND Not(MLI004.TranOutwards Is Null)) "
            ' The sort puts each order/item group in consecutive rows, which every "group changed"
            ' test below depends on; rows whose order has Orhnumcrn of zero or less, or whose
            ' TranOutwards is zero or null, are never examined.
            sMultiSQL = sMultiSQL & "ORDER BY MLI004.TranOrderNumber, MLI004.TranItemNumber, MLI004.TranNumber; "
            rsRecalc = BLLDF.ExecuteDataTable(1, sMultiSQL).DefaultView

            ' nPosn is the one cursor into rsRecalc shared by all the nested loops; every advance
            ' is followed by an end-of-data test and a test for a change of item or order.
            nPosn = 0
            If rsRecalc.Count > 0 Then
                While nPosn < rsRecalc.Count
Check75_3:
                    ' A group starts here, either from the top of the While or by GoTo Check75_3
                    ' once a cursor step lands on a row with a different item or order; the row at
                    ' the cursor supplies the reference quantity nQty.
                    sItemNumber = rsRecalc(nPosn)("TranItemNumber").ToString
                    nOrdNum = g_DataFunctions.GetValue(rsRecalc(nPosn)("TranOrderNumber").ToString, False)
                    nQty = g_DataFunctions.GetValue(rsRecalc(nPosn)("TranOutwards").ToString, False)
                    ' When the first quantity is negative, bDeleteLast is True and the extra block
                    ' that is otherwise kept in the set-item path and at Check75_98 is not
                    ' skipped.
                    bDeleteLast = (nQty < 0)

                    'Look for matching orders by works order
                    sMultiSQL = "SELECT MLO003.* FROM MLO003 "
                    ' First lookup: order lines for this order and item flagged Ordartnumok = -1;
                    ' their count becomes the block size.
                    sMultiSQL = sMultiSQL & "WHERE ((MLO003.Ordnum=" & nOrdNum & ")) "
                    sMultiSQL = sMultiSQL & "AND ((MLO003.Ordartnum='" & CheckForQuote(sItemNumber) & "')) "
                    sMultiSQL = sMultiSQL & "AND ((MLO003.Ordartnumok=-1)) "
                    rsETB = BLLDF.ExecuteDataTable(1, sMultiSQL).DefaultView

                    nTotalCount = 0
                    nTotalCount = rsETB.Count
                    ' With no flagged line for the item, the code falls back to any line for the
                    ' item, and failing that to the flagged lines whose articles are sets
                    ' containing the item.
                    If nTotalCount = 0 Then
                        'No Part Not Backordered lines
                        'Search for any setitem lines

                        sMultiSQL = "SELECT MLO003.* FROM MLO003 "
                        sMultiSQL = sMultiSQL & "WHERE ((MLO003.Ordnum=" & nOrdNum & ")) "
                        sMultiSQL = sMultiSQL & "AND ((MLO003.Ordartnum='" & CheckForQuote(sItemNumber) & "')) "
                        rsETB = BLLDF.ExecuteDataTable(1, sMultiSQL).DefaultView

                        nTotalCount = 0
                        ' If unflagged lines exist for the item, nTotalCount keeps their count but
                        ' no block is skipped here; the cursor moves one row at Check75_2 and
                        ' Check75_98 then works with that count.
                        nTotalCount = rsETB.Count
                        If nTotalCount = 0 Then
                            'No Part Not Backordered lines for this part
                            'Search for a Part Not Backordered line
                            sMultiSQL = "SELECT MLO003.* FROM MLO003 "
                            sMultiSQL = sMultiSQL & "WHERE ((MLO003.Ordnum=" & nOrdNum & ")) "
                            sMultiSQL = sMultiSQL & "AND ((MLO003.Ordartnumok=-1)) "
                            rsETB = BLLDF.ExecuteDataTable(1, sMultiSQL).DefaultView

                            nCount = 0

                            If rsETB.Count > 0 Then
                                While nCount < rsETB.Count
                                    'Find matching set details
                                    sArtNum = rsETB(nCount)("OrdArtnum").ToString
                                    sSQL = "SELECT Artnum, Artsetnum, Artdeditem FROM MLI001 WHERE Artnum = '" & CheckForQuote(sArtNum) & "'"
                                    rsSetDets = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

                                    If rsSetDets.Count > 0 Then
                                        nSetNum = g_DataFunctions.GetValue(rsSetDets(0)("Artsetnum").ToString, False)
                                        ' Only an order-line article with a non-zero set number
                                        ' and Artdeditem true goes on to the MLI012 lookup; any
                                        ' other article leaves nTotalCount and the cursor
                                        ' unchanged.
                                        If nSetNum <> 0 And g_DataFunctions.GetBoolean(rsSetDets(0)("Artdeditem").ToString) = True Then
                                            'Look for ETB lines
                                            sMultiSQL = "SELECT MLI012.* FROM MLI012 "
                                            sMultiSQL = sMultiSQL & "WHERE ((MLI012.Setdetnum=" & nSetNum & ")) "
                                            sMultiSQL = sMultiSQL & "AND ((MLI012.Setdetartnum='" & CheckForQuote(sItemNumber) & "')) "
                                            ' MLI012 rows of that set whose Setdetartnum is the
                                            ' transaction's item; their count replaces nTotalCount
                                            ' as the block size for this group.
                                            rsSets = BLLDF.ExecuteDataTable(1, sMultiSQL).DefaultView

                                            nTotalCount = 0
                                            nTotalCount = rsSets.Count
                                            If nTotalCount <> 0 Then
                                                ' Keeps the first block by stepping past nTotalCount
                                                ' rows, jumping to Check75_2 at the end of the data
                                                ' or to Check75_3 if the group ends sooner.
                                                For nArray = 1 To nTotalCount
                                                    nPosn = nPosn + 1
                                                    If nPosn = rsRecalc.Count Then
                                                        GoTo Check75_2
                                                    Else
                                                        If sItemNumber <> rsRecalc(nPosn)("TranItemNumber").ToString Or nOrdNum <> g_DataFunctions.GetValue(rsRecalc(nPosn)("TranOrderNumber").ToString, False) Then
                                                            GoTo Check75_3
                                                        End If
                                                    End If
                                                Next
                                                ' For a non-negative starting quantity a second
                                                ' block is kept as well.
                                                If bDeleteLast = False Then
                                                    For nArray = 1 To nTotalCount
                                                        nPosn = nPosn + 1
                                                        If nPosn = rsRecalc.Count Then
                                                            GoTo Check75_2
                                                        Else
                                                            If sItemNumber <> rsRecalc(nPosn)("TranItemNumber").ToString Or nOrdNum <> g_DataFunctions.GetValue(rsRecalc(nPosn)("TranOrderNumber").ToString, False) Then
                                                                GoTo Check75_3
                                                            End If
                                                        End If
                                                    Next
                                                End If

                                                ' The next block is deleted only if the row at the
                                                ' cursor repeats the group's first quantity.
                                                bMatches = (nQty = g_DataFunctions.GetValue(rsRecalc(nPosn)("TranOutwards").ToString, False))

                                                While bMatches
                                                    If nTotalCount > 0 Then
                                                        ' All nTotalCount rows of the block are deleted
                                                        ' without comparing their own quantities; only the
                                                        ' block's first row was compared with nQty.
                                                        For nArray = 1 To nTotalCount
                                                            nArray2 = 0
                                                            bFound = False
                                                            ' Linear search up to the first empty slot; nArray2
                                                            ' stops on the match or on that empty slot, where a
                                                            ' new item is stored.
                                                            While Not sArray(nArray2) = vbNullString
                                                                bFound = (sArray(nArray2) = sItemNumber)
                                                                If bFound Then Exit While
                                                                nArray2 = nArray2 + 1
                                                            End While

                                                            If Not bFound Then
                                                                sArray(nArray2) = sItemNumber
                                                            End If

                                                            ' arrWhere is rebuilt as a single entry whose Value
                                                            ' carries its own " = " operator, so the filter
                                                            ' names only this row's TranNumber.
                                                            Erase arrWhere
                                                            ReDim Preserve arrWhere(0)
                                                            arrWhere(0).Name = "TranNumber"
                                                            arrWhere(0).Value = " = " & rsRecalc(nPosn)("TranNumber").ToString

                                                            ' DeleteData is given the table name and filter, not
                                                            ' rsRecalc, so the loaded rows keep their positions
                                                            ' and the cursor carries on through them.
                                                            Call BLLDF.DeleteData(1, "MLI004", arrWhere)

                                                            nPosn = nPosn + 1
                                                            If nPosn = rsRecalc.Count Then
                                                                GoTo Check75_9
                                                            Else
                                                                If sItemNumber <> rsRecalc(nPosn)("TranItemNumber").ToString Or nOrdNum <> g_DataFunctions.GetValue(rsRecalc(nPosn)("TranOrderNumber").ToString, False) Then
                                                                    GoTo Check75_3
                                                                End If
                                                            End If
                                                        Next nArray
                                                        ' Another block goes while the next block's first
                                                        ' row still equals nQty; with nTotalCount 2 and
                                                        ' quantities 5,5,5,5,5,5 the first two pairs are
                                                        ' kept, rows 5 and 6 are deleted and the cursor
                                                        ' reaching the end jumps to Check75_9.
                                                        bMatches = (nQty = g_DataFunctions.GetValue(rsRecalc(nPosn)("TranOutwards").ToString, False))
                                                    Else
                                                        Exit While
                                                    End If
                                                End While
Check75_1:
                                                ' Check75_1: if the cursor now stands on a positive
                                                ' row, one more block is skipped before the next
                                                ' order line is tried.
                                                If g_DataFunctions.GetValue(rsRecalc(nPosn)("TranOutwards").ToString, False) > 0 Then
                                                    For nArray = 1 To nTotalCount
                                                        nPosn = nPosn + 1
                                                        If nPosn = rsRecalc.Count Then
                                                            GoTo Check75_2
                                                        Else
                                                            If sItemNumber <> rsRecalc(nPosn)("TranItemNumber").ToString Or nOrdNum <> g_DataFunctions.GetValue(rsRecalc(nPosn)("TranOrderNumber").ToString, False) Then
                                                                GoTo Check75_3
                                                            End If
                                                        End If
                                                    Next
                                                End If
                                            End If
                                        End If
                                    End If
                                    ' The next flagged order line reuses the same cursor and item,
                                    ' so each set match in one group consumes further blocks of
                                    ' that group.
                                    nCount = nCount + 1
                                    If nCount = rsETB.Count Then
                                        Exit While
                                    End If
                                End While
                            End If
                        End If
Check75_2:
                        ' Check75_2: this path always advances one row, so the row at the cursor
                        ' is passed over even when no lookup found anything; at or past the end it
                        ' goes to the recalculation.
                        nPosn = nPosn + 1
                        If nPosn >= rsRecalc.Count Then
                            GoTo Check75_9
                        Else
                            If sItemNumber <> rsRecalc(nPosn)("TranItemNumber").ToString Or nOrdNum <> g_DataFunctions.GetValue(rsRecalc(nPosn)("TranOrderNumber").ToString, False) Then
                                GoTo Check75_3
                            End If
                        End If
                    Else
                        ' Flagged lines were found, so the first nTotalCount rows of the group are
                        ' kept by stepping over them.
                        For nArray = 1 To nTotalCount
                            nPosn = nPosn + 1
                            If nPosn = rsRecalc.Count Then
                                GoTo Check75_9
                            Else
                                If sItemNumber <> rsRecalc(nPosn)("TranItemNumber").ToString Or nOrdNum <> g_DataFunctions.GetValue(rsRecalc(nPosn)("TranOrderNumber").ToString, False) Then
                                    GoTo Check75_3
                                End If
                            End If
                        Next nArray
                    End If

Check75_98:

                    ' Check75_98: a non-negative group whose cursor has reached a negative row of
                    ' the same group keeps one block of those rows too.
                    bMatches = ((sItemNumber = rsRecalc(nPosn)("TranItemNumber").ToString) And (nOrdNum = g_DataFunctions.GetValue(rsRecalc(nPosn)("TranOrderNumber").ToString, False)))
                    bMatches = bMatches And ((g_DataFunctions.GetValue(rsRecalc(nPosn)("TranOutwards").ToString, False)) < 0)
                    If ((bDeleteLast = False) And (bMatches)) Then
                        For nArray = 1 To nTotalCount
                            nPosn = nPosn + 1
                            If nPosn = rsRecalc.Count Then
                                GoTo Check75_9
                            Else
                                If sItemNumber <> rsRecalc(nPosn)("TranItemNumber").ToString Or nOrdNum <> g_DataFunctions.GetValue(rsRecalc(nPosn)("TranOrderNumber").ToString, False) Then
                                    GoTo Check75_3
                                End If
                            End If
                        Next
                    End If

                    ' With nTotalCount 2 and rows +5,+5,-5,-5,+5,+5: the first pair is skipped,
                    ' the negative pair is skipped at Check75_98, and this test sees +5 at row 5,
                    ' so rows 5 and 6 are deleted.
                    bMatches = ((sItemNumber = rsRecalc(nPosn)("TranItemNumber").ToString) And (nOrdNum = g_DataFunctions.GetValue(rsRecalc(nPosn)("TranOrderNumber").ToString, False)))
                    bMatches = bMatches And (nQty = g_DataFunctions.GetValue(rsRecalc(nPosn)("TranOutwards").ToString, False))

                    While bMatches
                        If nTotalCount > 0 Then
                            ' Same block deletion as in the set-item path: collect the item,
                            ' delete the row, advance, and leave by GoTo when the data or the
                            ' group ends.
                            For nArray = 1 To nTotalCount
                                nArray2 = 0
                                bFound = False
                                While Not sArray(nArray2) = vbNullString
                                    bFound = (sArray(nArray2) = sItemNumber)
                                    If bFound Then Exit While
                                    nArray2 = nArray2 + 1
                                End While

                                If Not bFound Then
                                    sArray(nArray2) = sItemNumber
                                End If

                                Erase arrWhere
                                ReDim Preserve arrWhere(0)
                                arrWhere(0).Name = "TranNumber"
                                arrWhere(0).Value = " = " & rsRecalc(nPosn)("TranNumber").ToString

                                Call BLLDF.DeleteData(1, "MLI004", arrWhere)

                                nPosn = nPosn + 1
                                If nPosn = rsRecalc.Count Then
                                    GoTo Check75_9
                                Else
                                    If sItemNumber <> rsRecalc(nPosn)("TranItemNumber").ToString Or nOrdNum <> g_DataFunctions.GetValue(rsRecalc(nPosn)("TranOrderNumber").ToString, False) Then
                                        GoTo Check75_3
                                    End If
                                End If
                            Next nArray

                            bMatches = ((sItemNumber = rsRecalc(nPosn)("TranItemNumber").ToString) And (nOrdNum = g_DataFunctions.GetValue(rsRecalc(nPosn)("TranOrderNumber").ToString, False)))
                            bMatches = bMatches And (nQty = g_DataFunctions.GetValue(rsRecalc(nPosn)("TranOutwards").ToString, False))
                        Else
                            Exit While
                        End If
                    End While
Check75_4:
                    ' Check75_4: a positive row that differs from nQty causes one more skipped
                    ' block; the While then re-reads the row at nPosn as a new group start, even
                    ' if it still has the same order and item.
                    If g_DataFunctions.GetValue(rsRecalc(nPosn)("TranOutwards").ToString, False) > 0 Then
                        For nArray = 1 To nTotalCount
                            nPosn = nPosn + 1
                            If nPosn = rsRecalc.Count Then
                                GoTo Check75_9
                            Else
                                If sItemNumber <> rsRecalc(nPosn)("TranItemNumber").ToString Or nOrdNum <> g_DataFunctions.GetValue(rsRecalc(nPosn)("TranOrderNumber").ToString, False) Then
                                    GoTo Check75_3
                                End If
                            End If
                        Next
                    End If
                End While
Check75_9:
                nArray2 = 0
Check75_10:
                ' Check75_9: RecalculateTran runs once per collected item, in the order the items
                ' were first deleted from, stopping at the first empty slot.
                If Not sArray(nArray2) = vbNullString Then
                    Call RecalculateTran(sArray(nArray2), "")
                    nArray2 = nArray2 + 1
                    GoTo Check75_10
                End If
            End If

            rsRecalc = Nothing
            rsETB = Nothing
            rsSets = Nothing
            rsSetDets = Nothing
            Erase sArray

            ' Reached only after the recalculation; an exception anywhere, even after rows were
            ' deleted, leaves the result False.
            Check75 = True

        Catch ex As Exception
        End Try

    End Function


    ''' <summary>
    ''' Sets the two quantity columns to 0 where they are null and returns True once the update has
    ''' run.
    ''' </summary>
    Public Function Check76() As Boolean

        Dim sSQL As String

        Try
            sSQL = "UPDATE [Alternate Location] SET "
            sSQL = sSQL & "[Alternate Location].[Artqtylastcou]=0, [Alternate Location].[Artqtyfreeze]=0 "
            ' Because the filter uses OR, a row with only one null column gets both columns set to
            ' 0, overwriting the non-null value.
            sSQL = sSQL & "WHERE (([Alternate Location].[Artqtylastcou] Is Null)) OR (([Alternate Location].[Artqtyfreeze] Is Null));"

            BLLDF.ExecuteSQL(1, sSQL)

            Check76 = True

        Catch ex As Exception
        End Try
    End Function


    ''' <summary>
    ''' Adds a Reserved Qty bit column with default 0 to Alternate Location when SchemaTableT lists
    ''' the table but not the column, so a repeat call adds nothing while SchemaTableT matches the
    ''' database.
    ''' </summary>
    Public Function Check77() As Boolean
        Dim rsTableList As DataView
        Dim bAddCol As Boolean
        Dim strFieldName As String
        Dim strCheckNumber As String
        Dim strTableName As String
        Dim strSQL As String
        Dim aryTableList() As DataRow

        strCheckNumber = String.Empty
        strFieldName = String.Empty
        strTableName = String.Empty
        strSQL = ""

        rsTableList = Nothing

        Try
            strCheckNumber = "77"
            strTableName = "Alternate Location"

            aryTableList = SchemaTableT.Select("TABLE_NAME = 'Alternate Location'")
            If aryTableList.Length > 0 Then
                aryTableList = SchemaTableT.Select("TABLE_NAME = 'Alternate Location' AND COLUMN_NAME = 'Reserved Qty'")
                bAddCol = (aryTableList.Length <= 0)
                If (bAddCol) Then
                    strFieldName = "Reserved Qty"
                    ' The Access form leaves the column nullable, while the SQL Server form is NOT
                    ' NULL with a default, which SQL Server writes into existing rows.
                    If (g_nDatabaseType = 0) Then
                        'For Access DB
                        strSQL = "ALTER TABLE [" & strTableName & "] ADD COLUMN [" & strFieldName & "] BIT DEFAULT 0 NULL;"
                    ElseIf (g_nDatabaseType = 1) Then
                        'For SQL Server DB
                        strSQL = "ALTER TABLE dbo.[" & strTableName & "] ADD [" & strFieldName & "] [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)
                End If
            End If

            Check77 = True

        Catch ex As Exception
        End Try
    End Function


    ''' <summary>
    ''' Adds OrdDQDateEntered and Schedule Should date columns to MLI003 and SplitSchedule where
    ''' SchemaTableT lacks them, and copies the MLI003 pair onto MLO003 and MLO003A when MLO003
    ''' exists; unlike the other checks it is Private.
    ''' </summary>
    Private Function Check78() As Boolean


        Dim bCheck1 As Boolean
        Dim bCheck2 As Boolean
        Dim bCheck3 As Boolean
        Dim bCheck4 As Boolean
        Dim sCheckNumber As String
        Dim sProgress As String
        Dim sSQL As String
        Dim sTableName As String
        Dim sFieldName As String
        Dim aryTableList() As DataRow

        Try
            sCheckNumber = "78"

            'bCheck1 - MLI003 OrdDQDateEntered
            aryTableList = SchemaTableT.Select("TABLE_NAME = 'MLI003' AND COLUMN_NAME = 'OrdDQDateEntered'")
            ' Each flag is True when its column is missing; all four lookups finish before any
            ' ALTER runs, so the flags reflect SchemaTableT as it stood on entry.
            If aryTableList.Length <= 0 Then bCheck1 = True
            aryTableList = Nothing

            'bCheck2 - MLI003 Schedule Should
            aryTableList = SchemaTableT.Select("TABLE_NAME = 'MLI003' AND COLUMN_NAME = 'Schedule Should'")
            If aryTableList.Length <= 0 Then bCheck2 = True
            aryTableList = Nothing

            'bCheck3 - SplitSchedule OrdDQDateEntered
            aryTableList = SchemaTableT.Select("TABLE_NAME = 'SplitSchedule' AND COLUMN_NAME = 'OrdDQDateEntered'")
            If aryTableList.Length <= 0 Then bCheck3 = True
            aryTableList = Nothing

            'bCheck4 - SplitSchedule Schedule Should
            aryTableList = SchemaTableT.Select("TABLE_NAME = 'SplitSchedule' AND COLUMN_NAME = 'Schedule Should'")
            If aryTableList.Length <= 0 Then bCheck4 = True

            'Adding Field OrdDQDateEntered & Schedule Should to MLI003 & MLO003
            sProgress = "Adding Field"
            If bCheck1 Then
                'OrdDQDateEntered
                sTableName = "MLI003"
                sFieldName = "OrdDQDateEntered"
                ' A g_nDatabaseType of 0 gets the Access DATE type; any other value gets SQL
                ' Server datetime.
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE MLI003 ADD COLUMN [OrdDQDateEntered] DATE;"
                Else
                    sSQL = "ALTER TABLE MLI003 ADD [OrdDQDateEntered] [datetime];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

            End If


            If bCheck2 Then
                'Schedule Should
                sTableName = "MLI003"
                sFieldName = "Schedule Should"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE MLI003 ADD COLUMN [Schedule Should] DATE;"
                Else
                    sSQL = "ALTER TABLE MLI003 ADD [Schedule Should] [datetime];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

            End If

            If bCheck3 Then
                'OrdDQDateEntered
                sTableName = "SplitSchedule"
                sFieldName = "OrdDQDateEntered"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE SplitSchedule ADD COLUMN [OrdDQDateEntered] DATE;"
                Else
                    sSQL = "ALTER TABLE SplitSchedule ADD [OrdDQDateEntered] [datetime];"

                End If
                BLLDF.ExecuteSQL(1, sSQL)

            End If

            If bCheck4 Then
                'Schedule Should
                sTableName = "SplitSchedule"
                sFieldName = "Schedule Should"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE SplitSchedule ADD COLUMN [Schedule Should] DATE;"
                Else
                    sSQL = "ALTER TABLE SplitSchedule ADD [Schedule Should] [datetime];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

            End If

            ' These ALTERs follow bCheck1 and bCheck2, which were taken from MLI003, so MLO003 and
            ' MLO003A are changed exactly when MLI003 was; only MLO003 is tested, through
            ' TableExists.
            If BLLDF.TableExists(1, "MLO003") = True Then
                If bCheck1 Then
                    'OrdDQDateEntered
                    sTableName = "MLO003"
                    sFieldName = "OrdDQDateEntered"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLO003 ADD COLUMN [OrdDQDateEntered] DATE;"
                    Else
                        sSQL = "ALTER TABLE MLO003 ADD [OrdDQDateEntered] [datetime];"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    sTableName = "MLO003A"
                    sFieldName = "OrdDQDateEntered"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLO003A ADD COLUMN [OrdDQDateEntered] DATE;"
                    Else
                        sSQL = "ALTER TABLE MLO003A ADD [OrdDQDateEntered] [datetime];"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                End If

                If bCheck2 Then
                    'Schedule Should
                    sTableName = "MLO003"
                    sFieldName = "Schedule Should"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLO003 ADD COLUMN [Schedule Should] DATE;"
                    Else
                        sSQL = "ALTER TABLE MLO003 ADD [Schedule Should] [datetime];"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    sTableName = "MLO003A"
                    sFieldName = "Schedule Should"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLO003A ADD COLUMN [Schedule Should] DATE;"
                    Else
                        sSQL = "ALTER TABLE MLO003A ADD [Schedule Should] [datetime];"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                End If
            End If

            Check78 = True

        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Adds eCommerce (bit, default 0) and Documentation (text of 50 characters) to MLI001 when the
    ''' table is listed and eCommerce is missing.
    ''' </summary>
    Public Function Check79() As Boolean
        Dim rsTableList As DataView
        Dim bAddCol As Boolean
        Dim strFieldName As String
        Dim strCheckNumber As String
        Dim strTableName As String
        Dim strSQL As String
        Dim aryTableList() As DataRow

        strCheckNumber = String.Empty
        strFieldName = String.Empty
        strTableName = String.Empty
        strSQL = ""

        rsTableList = Nothing

        Try
            strCheckNumber = "79"
            strTableName = "MLI001"

            aryTableList = SchemaTableT.Select("TABLE_NAME = 'MLI001'")
            If aryTableList.Length > 0 Then

                aryTableList = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'eCommerce'")
                ' Only eCommerce is looked up; Documentation is added in the same step and is
                ' never tested on its own.
                bAddCol = (aryTableList.Length <= 0)
                If (bAddCol) Then
                    strFieldName = "eCommerce"
                    If (g_nDatabaseType = 0) Then
                        'For Access DB
                        strSQL = "ALTER TABLE [" & strTableName & "] ADD COLUMN [" & strFieldName & "] BIT DEFAULT 0 NULL;"
                    ElseIf (g_nDatabaseType = 1) Then
                        'For SQL Server DB
                        strSQL = "ALTER TABLE dbo.[" & strTableName & "] ADD [" & strFieldName & "] [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)

                    strFieldName = "Documentation"
                    If (g_nDatabaseType = 0) Then
                        'For Access DB
                        strSQL = "ALTER TABLE [" & strTableName & "] ADD COLUMN [" & strFieldName & "] TEXT(50);"
                    ElseIf (g_nDatabaseType = 1) Then
                        'For SQL Server DB
                        strSQL = "ALTER TABLE dbo.[" & strTableName & "] ADD [" & strFieldName & "] [NVARCHAR](50)"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)

                End If
            End If

            ' False is returned instead whenever SchemaTableT.Select or either ALTER throws.
            Check79 = True

        Catch ex As Exception
        End Try
    End Function

End Class
