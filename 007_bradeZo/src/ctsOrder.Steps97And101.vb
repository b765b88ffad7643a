' Reconciles stored stock figures for items against their transaction history and their
' per-location rows, with every query going through BLLDF on the DT_MIVELOR connection. Check97
' finds items whose on-hand quantity in MLI001 disagrees with the sum of their Alternate Location
' rows, then rewrites the location and on-hand quantities from MLI004 transactions. Check101 walks
' outward transactions of orders whose Orhnumcrn is above zero, deletes repeated groups of
' set-component transactions and hands each affected item to RecalculateTran. RecalculateTran
' recomputes running balances in MLI004 and pushes them to MLI001 and Alternate Location. Both
' checks return True at once when g_nDatabaseType is DT_MIVELOR, and both swallow errors and then
' yield False. RecalculateTran rethrows, so under Check101 its errors land in Check101's own
' Catch.
Imports vallaTro
Imports melraNo.innGlobal
Imports quanoNex
Imports ixleNia

Partial Public Class ctsOrder

#Region "1.0.2"

    ''' <summary>
    ''' Handles one mismatched item per pass of the outer While, which walks the rows of the
    ''' mismatch query by index. The arrays arrWhere and arrField are not locals here and are
    ''' refilled before each write.
    ''' </summary>
    Private Function Check97() As Boolean
        Dim dblToBeBalance As Double
        Dim dblAmount As Double
        Dim dblTotal As Double
        ' Indexed by location number 1 to 10. Slot 0 is never filled because locations below 1 are
        ' moved to 1. A location above 10 would index past the end, raise an exception and end the
        ' whole check through the empty Catch.
        Dim dblLocTotal(10) As Double
        Dim blnLocTotal(10) As Boolean
        Dim dvw As DataView
        Dim dvwLocation As DataView
        Dim dvwTrans As DataView
        Dim dvwItem As DataView
        Dim nLoop3 As Integer
        Dim nLoop2 As Integer
        Dim nLoop1 As Integer
        Dim sSQL As String
        Dim sItem As String
        Dim nSQLFields As CreateutField = Nothing

        Try
            ' When the global database type is DT_MIVELOR the check does nothing and reports
            ' success.
            If g_nDatabaseType = DatabaseType.DT_MIVELOR Then Return True

            ' Picks every item whose Artqtyonhand differs from the total of its Alternate Location
            ' quantities, or that has no Alternate Location rows at all. With no rows the LEFT
            ' JOIN makes the sum Null, and a comparison with Null is never true, so the IS NULL
            ' branch is what catches those items.
            sSQL = "SELECT MLI001.[Artnum], MLI001.[Artqtyonhand], "
            sSQL &= "SUM([Alternate Location].[Quantity]) "
            sSQL &= "FROM MLI001 LEFT JOIN [Alternate Location] "
            sSQL &= "ON MLI001.[Artnum]=[Alternate Location].[Item] "
            sSQL &= "GROUP BY MLI001.[Artnum], MLI001.[Artqtyonhand] "
            sSQL &= "HAVING (((MLI001.[Artqtyonhand])<>Sum([alternate Location].[Quantity]))) "
            sSQL &= "OR ((Sum([alternate Location].[Quantity]) Is Null)); "

            dvw = BLLDF.ExecuteDataTable(DatabaseType.DT_MIVELOR, sSQL).DefaultView
            nLoop1 = 0
            If dvw.Count > 0 Then
                While nLoop1 < dvw.Count
                    sItem = dvw.Item(nLoop1)("Artnum").ToString
                    ' The recorded on-hand figure is the target that the location totals are
                    ' reconciled against below.
                    dblToBeBalance = g_DataFunctions.GetValue(dvw.Item(nLoop1)("Artqtyonhand").ToString, False)

                    ' Grouping by TranNumber keeps one row per transaction. Ordering by location
                    ' and then TranNumber puts each location's transactions together and in
                    ' sequence, which the running total below relies on to know when a new
                    ' location starts.
                    sSQL = "SELECT MLI004.TranItemNumber, MLI004.TranLocation, "
                    sSQL &= "MLI004.TranNumber, MLI004.TranLocBalance, "
                    sSQL &= "Sum(MLI004.TranInwards) AS Inwards, Sum(MLI004.TranOutwards) AS Outwards "
                    sSQL &= "FROM MLI004 "
                    sSQL &= "WHERE ((MLI004.TranItemNumber='" & CheckForQuote(sItem) & "')) "
                    sSQL &= "GROUP BY MLI004.TranItemNumber, MLI004.TranLocation, "
                    sSQL &= "MLI004.TranNumber, MLI004.TranLocBalance "
                    sSQL &= "ORDER BY MLI004.TranItemNumber, MLI004.TranLocation, MLI004.TranNumber; "

                    dvwTrans = BLLDF.ExecuteDataTable(DatabaseType.DT_MIVELOR, sSQL).DefaultView

                    nLoop3 = 0
                    ' With no transactions the quantities can only be rebuilt from Alternate
                    ' Location itself: location 1 receives whatever on-hand quantity is not
                    ' already held by locations 2 to 10.
                    If dvwTrans.Count <= 0 Then
                        dblTotal = 0
                        ' The descending order has no effect on the sum; a location without a row
                        ' adds nothing.
                        For nLoop2 = 10 To 2 Step -1
                            sSQL = "SELECT Quantity FROM [Alternate Location] WHERE " &
                                "Item = '" & CheckForQuote(sItem) & "' AND Location = " & nLoop2
                            dvwLocation = BLLDF.ExecuteDataTable(DatabaseType.DT_MIVELOR, sSQL).DefaultView
                            If dvwLocation.Count > 0 Then
                                dblTotal += g_DataFunctions.GetValue(dvwLocation.Item(0)("Quantity").ToString, False)
                            End If
                        Next nLoop2

                        ' Example: on-hand 50, with location 2 holding 10 and location 3 holding
                        ' 5, gives 50 - 15 = 35 for location 1. The result is negative if the
                        ' other locations hold more than on-hand.
                        dblTotal = dblToBeBalance - dblTotal

                        sSQL = "SELECT Quantity FROM [Alternate Location] WHERE " &
                            "Item = '" & CheckForQuote(sItem) & "' AND Location = 1"
                        dvwLocation = BLLDF.ExecuteDataTable(DatabaseType.DT_MIVELOR, sSQL).DefaultView

                        ' A fresh field builder for each write keeps fields set for an earlier
                        ' item out of this insert or update.
                        nSQLFields = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                        ' An existing location 1 row is updated in place, keyed by Item and
                        ' Location. Otherwise a new row is inserted with the count fields zeroed.
                        ' The same update-or-insert pattern repeats for every location write in
                        ' this file.
                        If dvwLocation.Count > 0 Then
                            Erase arrWhere
                            ReDim Preserve arrWhere(0)
                            arrWhere(0).Name = "Item"
                            arrWhere(0).Value = " = '" & CheckForQuote(sItem) & "'"
                            ReDim Preserve arrWhere(1)
                            arrWhere(1).Name = "Location"
                            arrWhere(1).Value = " = 1"
                        Else
                            nSQLFields.SetSQLFields("Item", sItem, DataType.CHARACTER_FIELD)
                            nSQLFields.SetSQLFields("Location", "1", DataType.NUMERIC_FIELD)
                            nSQLFields.SetSQLFields("Artqtyfreeze", "0", DataType.NUMERIC_FIELD)
                            nSQLFields.SetSQLFields("Artqtylastcou", "0", DataType.NUMERIC_FIELD)
                            nSQLFields.SetSQLFields("Artcountcode", "0", DataType.NUMERIC_FIELD)
                        End If

                        ' Quantity is added in both cases, so an update changes only Quantity,
                        ' while an insert also carries the key and count fields set above.
                        nSQLFields.SetSQLFields("Quantity", dblTotal.ToString, DataType.NUMERIC_FIELD)
                        Erase arrField
                        arrField = nSQLFields.GetSQLFields()

                        If dvwLocation.Count > 0 Then
                            BLLDF.UpdateData(DatabaseType.DT_MIVELOR, arrField, "Alternate Location", arrWhere)
                        Else
                            BLLDF.AddData(DatabaseType.DT_MIVELOR, arrField, "Alternate Location")
                        End If
                    Else
                        ' The totals are cleared for each item because the arrays are reused
                        ' across iterations of the outer loop.
                        dblTotal = 0
                        For nLoop2 = 1 To 10
                            dblLocTotal(nLoop2) = 0
                            blnLocTotal(nLoop2) = False
                        Next nLoop2
                        ' Holds the location of the previous transaction row; starting at -1 makes
                        ' the first row count as a new location.
                        Dim nLastLocation As Integer
                        nLastLocation = -1
                        While nLoop3 < dvwTrans.Count
                            Dim nLocation As Integer
                            nLocation = CInt(g_DataFunctions.GetValue(dvwTrans(nLoop3)("TranLocation").ToString, False))
                            ' Blank, zero or negative locations count as location 1.
                            If nLocation < 1 Then nLocation = 1
                            ' The first transaction of a location contributes its stored
                            ' TranLocBalance as the starting balance, and every later one in the
                            ' same location adds Inwards minus Outwards. Example: location 1 rows
                            ' with TranLocBalance 20, then Inwards 5 and Outwards 2, give 20 + 3 =
                            ' 23.
                            If nLastLocation <> nLocation Then
                                dblAmount = g_DataFunctions.GetValue(dvwTrans.Item(nLoop3)("TranLocBalance").ToString, False)
                                blnLocTotal(nLocation) = True
                                nLastLocation = nLocation
                            Else
                                dblAmount = g_DataFunctions.GetValue(dvwTrans.Item(nLoop3)("Inwards").ToString, False) - g_DataFunctions.GetValue(dvwTrans.Item(nLoop3)("Outwards").ToString, False)
                            End If
                            ' dblTotal collects the same amounts across all locations, so it is
                            ' the on-hand figure derived from transactions.
                            dblLocTotal(nLocation) = dblLocTotal(nLocation) + dblAmount
                            dblTotal += dblAmount

                            nLoop3 += 1
                            If nLoop3 >= dvwTrans.Count Then Exit While
                        End While

                        ' Locations that have transactions get their computed total written.
                        ' Locations without transactions keep their stored Quantity, which is
                        ' added into dblTotal, so dblTotal then covers every location from 1 to
                        ' 10.
                        For nLoop2 = 1 To 10
                            If blnLocTotal(nLoop2) Then
                                sSQL = "SELECT Quantity FROM [Alternate Location] WHERE Item = '" _
                                    & CheckForQuote(sItem) & "' AND Location = " & nLoop2
                                dvwLocation = BLLDF.ExecuteDataTable(DatabaseType.DT_MIVELOR, sSQL).DefaultView

                                nSQLFields = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                                If dvwLocation.Count > 0 Then
                                    ' ReDim Preserve to 0 and then to 1 leaves exactly two
                                    ' entries, and both are overwritten, so whatever arrWhere held
                                    ' before does not reach this update.
                                    ReDim Preserve arrWhere(0)
                                    arrWhere(0).Name = "Item"
                                    arrWhere(0).Value = " = '" & CheckForQuote(sItem) & "'"
                                    ReDim Preserve arrWhere(1)
                                    arrWhere(1).Name = "Location"
                                    arrWhere(1).Value = " = " & nLoop2
                                Else
                                    nSQLFields.SetSQLFields("Item", sItem, DataType.CHARACTER_FIELD)
                                    nSQLFields.SetSQLFields("Location", nLoop2.ToString, DataType.NUMERIC_FIELD)
                                    nSQLFields.SetSQLFields("Artqtyfreeze", "0", DataType.NUMERIC_FIELD)
                                    nSQLFields.SetSQLFields("Artqtylastcou", "0", DataType.NUMERIC_FIELD)
                                    nSQLFields.SetSQLFields("Artcountcode", "0", DataType.NUMERIC_FIELD)
                                End If

                                nSQLFields.SetSQLFields("Quantity", dblLocTotal(nLoop2).ToString, DataType.NUMERIC_FIELD)
                                Erase arrField
                                arrField = nSQLFields.GetSQLFields()

                                If dvwLocation.Count > 0 Then
                                    BLLDF.UpdateData(DatabaseType.DT_MIVELOR, arrField, "Alternate Location", arrWhere)
                                Else
                                    BLLDF.AddData(DatabaseType.DT_MIVELOR, arrField, "Alternate Location")
                                End If
                            Else
                                ' A location with no transactions contributes its stored Quantity,
                                ' or nothing if it has no row. dblLocTotal keeps that value for
                                ' the balancing step below.
                                sSQL = "SELECT Quantity FROM [Alternate Location] WHERE Item = '" _
                                    & CheckForQuote(sItem) & "' AND Location = " & nLoop2
                                dvwLocation = BLLDF.ExecuteDataTable(DatabaseType.DT_MIVELOR, sSQL).DefaultView

                                If dvwLocation.Count > 0 Then
                                    dblAmount = g_DataFunctions.GetValue(dvwLocation.Item(0)("Quantity").ToString, False)
                                    dblLocTotal(nLoop2) = dblAmount
                                    dblTotal += dblAmount
                                End If
                            End If
                        Next nLoop2

                        ' If the combined total still differs from on-hand, the first location
                        ' without transactions absorbs the difference. Example: on-hand 40, total
                        ' 30, and unseen location 1 holding 0. The total drops to 30 - 0 = 30,
                        ' location 1 becomes 40 - 30 = 10 and the total becomes 40. Any later
                        ' unseen location then works out to its own current value, because the
                        ' total already equals on-hand, and is written back unchanged.
                        If dblToBeBalance <> dblTotal Then
                            Dim blnSelPreceding As Boolean
                            blnSelPreceding = False
                            For nLoop2 = 1 To 10
                                If blnLocTotal(nLoop2) = False Then
                                    ' An unseen location is rewritten only if the item still
                                    ' exists in MLI001.
                                    sSQL = "SELECT Artnum FROM MLI001 WHERE Artnum = '" & CheckForQuote(sItem) & "'"
                                    dvwItem = BLLDF.ExecuteDataTable(DatabaseType.DT_MIVELOR, sSQL).DefaultView
                                    If dvwItem.Count > 0 Then
                                        dblTotal -= dblLocTotal(nLoop2)
                                        dblAmount = dblToBeBalance - dblTotal
                                        dblLocTotal(nLoop2) = dblAmount
                                        dblTotal += dblAmount

                                        sSQL = "SELECT Quantity FROM [Alternate Location] WHERE " &
                                            "Item = '" & CheckForQuote(sItem) & "' AND Location = " & nLoop2
                                        dvwLocation = BLLDF.ExecuteDataTable(DatabaseType.DT_MIVELOR, sSQL).DefaultView

                                        nSQLFields = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                                        If dvwLocation.Count > 0 Then
                                            ReDim Preserve arrWhere(0)
                                            arrWhere(0).Name = "Item"
                                            arrWhere(0).Value = " = '" & CheckForQuote(sItem) & "'"
                                            ReDim Preserve arrWhere(1)
                                            arrWhere(1).Name = "Location"
                                            arrWhere(1).Value = " = " & nLoop2
                                        Else
                                            nSQLFields.SetSQLFields("Item", sItem, DataType.CHARACTER_FIELD)
                                            nSQLFields.SetSQLFields("Location", nLoop2.ToString, DataType.NUMERIC_FIELD)
                                            nSQLFields.SetSQLFields("Artqtyfreeze", "0", DataType.NUMERIC_FIELD)
                                            nSQLFields.SetSQLFields("Artqtylastcou", "0", DataType.NUMERIC_FIELD)
                                            nSQLFields.SetSQLFields("Artcountcode", "0", DataType.NUMERIC_FIELD)
                                        End If

                                        nSQLFields.SetSQLFields("Quantity", dblLocTotal(nLoop2).ToString, DataType.NUMERIC_FIELD)
                                        Erase arrField
                                        arrField = nSQLFields.GetSQLFields()

                                        If dvwLocation.Count > 0 Then
                                            BLLDF.UpdateData(DatabaseType.DT_MIVELOR, arrField, "Alternate Location", arrWhere)
                                        Else
                                            BLLDF.AddData(DatabaseType.DT_MIVELOR, arrField, "Alternate Location")
                                        End If
                                    End If
                                ElseIf nLoop2 <> 1 And dblLocTotal(nLoop2) <> 0 Then
                                    ' Records that some location other than 1 holds a non-zero
                                    ' total derived from transactions.
                                    blnSelPreceding = True
                                End If
                            Next nLoop2

                            ' When no location other than 1 has a non-zero transaction total, and
                            ' location 1 alone accounts for the whole total, every other Alternate
                            ' Location row of the item is zeroed in one statement.
                            If blnSelPreceding = False And dblLocTotal(1) = dblTotal Then
                                sSQL = "UPDATE [Alternate Location] SET [Alternate Location].[Quantity]=0 "
                                sSQL &= "WHERE (([Alternate Location].[Item]='" & CheckForQuote(sItem) & "')) "
                                sSQL &= "AND (([Alternate Location].[Location]<>1)) "
                                BLLDF.ExecuteSQL(DatabaseType.DT_MIVELOR, sSQL)
                            End If

                            ' The item's Artqtyonhand is then set to dblTotal. When an unseen
                            ' location absorbed the gap, this equals the old on-hand figure. When
                            ' all ten locations had transactions nothing absorbs the gap, and
                            ' on-hand takes the transaction total instead.
                            sSQL = "SELECT Artnum FROM MLI001 WHERE Artnum = '" & CheckForQuote(sItem) & "'"
                            dvwItem = BLLDF.ExecuteDataTable(DatabaseType.DT_MIVELOR, sSQL).DefaultView
                            If dvwItem.Count > 0 Then
                                nSQLFields = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                Erase arrWhere
                                ReDim Preserve arrWhere(0)
                                arrWhere(0).Name = "Artnum"
                                arrWhere(0).Value = " = '" & CheckForQuote(dvw.Item(nLoop1)("Artnum").ToString) & "'"
                                nSQLFields.SetSQLFields("Artqtyonhand", dblTotal.ToString, DataType.NUMERIC_FIELD)
                                Erase arrField
                                arrField = nSQLFields.GetSQLFields()
                                BLLDF.UpdateData(DatabaseType.DT_MIVELOR, arrField, "MLI001", arrWhere)
                            End If
                        End If
                    End If

                    ' Advances to the next mismatched item; the explicit exit repeats the While
                    ' condition.
                    nLoop1 += 1
                    If nLoop1 = dvw.Count Then Exit While
                End While
            End If

            ' Reached only after every item has been processed. An exception goes to the empty
            ' Catch, and the function then ends without a Return, which yields False for a Boolean
            ' function; writes already made stay in place.
            Return True
        Catch ex As Exception
            ' ignore errors for now
        End Try

    End Function

#End Region
#Region "1.0.6"

    ''' <summary>
    ''' Walks the outward transactions with nLoop1 as one cursor shared by every branch. GoTo Loop1
    ''' restarts the body for a new order/item pair, RestartSearch steps one row forward, and the
    ''' other loops skip or delete groups of rows. Items whose transactions get deleted are
    ''' recalculated after the scan.
    ''' </summary>
    Private Function Check101() As Boolean
        ' sLoadedItems therefore has 1001 slots (0 to 1000). A further distinct item would index
        ' past the end, and the exception would end the check through the empty Catch.
        Const MAXITEMS As Integer = 1000
        Dim blnLoadedZeroItems As Boolean
        Dim dblOutputQuantity As Double
        Dim nLoop1 As Integer
        Dim nLoop2 As Integer
        Dim nLoop3 As Integer
        Dim nLoop4 As Integer
        Dim nSetDetNum As Long
        Dim dvwItem As DataView
        Dim dvwOutput As DataView
        Dim dvwOrder As DataView
        Dim dvwSet As DataView
        ' Unassigned entries are Nothing, which VB string comparison treats as equal to an empty
        ' string, so the first such entry marks the end of the list.
        Dim sLoadedItems(MAXITEMS) As String
        Dim blnAlreadyProcessed As Boolean
        Dim sItem As String
        Dim sOrdArtnum As String
        Dim nOrderNumber As Long
        Dim sSQL As String
        Dim nDetnum As Integer

        Try
            ' For the DT_MIVELOR database type the check does nothing and reports success.
            If g_nDatabaseType = DatabaseType.DT_MIVELOR Then Return True

            ' Loads every non-zero, non-null outward transaction on orders whose Orhnumcrn is
            ' above zero. The ordering makes all rows for one order and item adjacent and puts
            ' them in TranNumber order, and the skipping logic below depends on that adjacency.
            sSQL = "SELECT MLI004.* FROM MLI004 INNER JOIN MLO002 "
            sSQL &= "ON MLI004.TranOrderNumber=MLO002.Orhnum "
            sSQL &= "WHERE ((MLO002.Orhnumcrn>0)) AND ((MLI004.TranOutwards<>0) AND Not(MLI004.TranOutwards Is Null)) "
            sSQL &= "ORDER BY MLI004.TranOrderNumber, MLI004.TranItemNumber, MLI004.TranNumber; "

            dvwOutput = BLLDF.ExecuteDataTable(DatabaseType.DT_MIVELOR, sSQL).DefaultView

            nLoop1 = 0
            If dvwOutput.Count > 0 Then
                While nLoop1 < dvwOutput.Count
' Re-entry point. Each GoTo Loop1 arrives with nLoop1 already on the first row of a different
' order/item pair, so that pair and its quantity are read again.
Loop1:
                    sItem = dvwOutput.Item(nLoop1)("TranItemNumber").ToString
                    nOrderNumber = CLng(g_DataFunctions.GetValue(dvwOutput.Item(nLoop1)("TranOrderNumber").ToString, False))
                    dblOutputQuantity = g_DataFunctions.GetValue(dvwOutput.Item(nLoop1)("TranOutwards").ToString, False)
                    ' A negative outward quantity sets blnLoadedZeroItems, which later decides
                    ' whether a second group of rows is skipped.
                    blnLoadedZeroItems = (dblOutputQuantity < 0)

                    ' The order line is sought in three steps. The first looks for a matching line
                    ' flagged Ordartnumok = -1, and the second for any matching line. If both
                    ' fail, every flagged line of the order is examined so that the item can be
                    ' found as a component of a set article.
                    sSQL = "SELECT MLO003.* FROM MLO003 "
                    sSQL &= "WHERE ((MLO003.Ordnum=" & nOrderNumber & ")) "
                    sSQL &= "AND ((MLO003.Ordartnum='" & CheckForQuote(sItem) & "')) "
                    sSQL &= "AND ((MLO003.Ordartnumok=-1)) "
                    dvwOrder = BLLDF.ExecuteDataTable(DatabaseType.DT_MIVELOR, sSQL).DefaultView

                    nLoop2 = 0
                    ' nLoop2 is the number of rows treated as one group. Here it is the count of
                    ' matching order lines; in the set branch it becomes the count of matching set
                    ' components.
                    nLoop2 = dvwOrder.Count
                    If nLoop2 = 0 Then
                        sSQL = "SELECT MLO003.* FROM MLO003 "
                        sSQL &= "WHERE ((MLO003.Ordnum=" & nOrderNumber & ")) "
                        sSQL &= "AND ((MLO003.Ordartnum='" & CheckForQuote(sItem) & "')) "
                        dvwOrder = BLLDF.ExecuteDataTable(DatabaseType.DT_MIVELOR, sSQL).DefaultView

                        nLoop2 = 0
                        nLoop2 = dvwOrder.Count

                        If nLoop2 = 0 Then
                            sSQL = "SELECT MLO003.* FROM MLO003 "
                            sSQL &= "WHERE ((MLO003.Ordnum=" & nOrderNumber & ")) "
                            sSQL &= "AND ((MLO003.Ordartnumok=-1)) "
                            dvwOrder = BLLDF.ExecuteDataTable(DatabaseType.DT_MIVELOR, sSQL).DefaultView

                            nLoop3 = 0
                            If dvwOrder.Count > 0 Then
                                While nLoop3 < dvwOrder.Count
                                    sOrdArtnum = dvwOrder.Item(nLoop3)("OrdArtnum").ToString
                                    ' Only order lines whose article has a non-zero Artsetnum and
                                    ' a true Artdeditem are examined as sets.
                                    sSQL = "SELECT Artsetnum, Artdeditem FROM MLI001 WHERE Artnum = '" & CheckForQuote(sOrdArtnum) & "'"
                                    dvwItem = BLLDF.ExecuteDataTable(DatabaseType.DT_MIVELOR, sSQL).DefaultView

                                    If dvwItem.Count > 0 Then
                                        nSetDetNum = CLng(g_DataFunctions.GetValue(dvwItem.Item(0)("Artsetnum").ToString, False))
                                        If nSetDetNum <> 0 And g_DataFunctions.GetBoolean(dvwItem.Item(0)("Artdeditem").ToString) Then
                                            sSQL = "SELECT MLI012.* FROM MLI012 "
                                            sSQL &= "WHERE ((MLI012.Setdetnum=" & nSetDetNum & ")) "
                                            sSQL &= "AND ((MLI012.Setdetartnum='" & CheckForQuote(sItem) & "')) "
                                            ' Counts the set detail rows for this set that name
                                            ' the transaction's item; that count is the group size
                                            ' for all skipping and deleting below.
                                            dvwSet = BLLDF.ExecuteDataTable(DatabaseType.DT_MIVELOR, sSQL).DefaultView

                                            nLoop2 = 0
                                            nLoop2 = dvwSet.Count
                                            If nLoop2 <> 0 Then
                                                ' Skips one group of rows for the same order and
                                                ' item. Reaching the end jumps to RestartSearch, and
                                                ' a row of another pair jumps to Loop1, leaving the
                                                ' order-line loop. Example: with a group size of 2
                                                ' and rows A,A,A,A,B, starting at the first A leaves
                                                ' nLoop1 on the third A.
                                                For nDetnum = 1 To nLoop2
                                                    nLoop1 = nLoop1 + 1
                                                    If nLoop1 = dvwOutput.Count Then
                                                        GoTo RestartSearch
                                                    End If
                                                    If sItem <> dvwOutput.Item(nLoop1)("TranItemNumber").ToString Or nOrderNumber <> g_DataFunctions.GetValue(dvwOutput.Item(nLoop1)("TranOrderNumber").ToString, False) Then
                                                        GoTo Loop1
                                                    End If
                                                Next nDetnum
                                                ' After a positive original quantity, a second group
                                                ' is skipped as well.
                                                If blnLoadedZeroItems = False Then
                                                    For nDetnum = 1 To nLoop2
                                                        nLoop1 = nLoop1 + 1
                                                        If nLoop1 = dvwOutput.Count Then
                                                            GoTo RestartSearch
                                                        End If
                                                        If sItem <> dvwOutput.Item(nLoop1)("TranItemNumber").ToString Or nOrderNumber <> g_DataFunctions.GetValue(dvwOutput.Item(nLoop1)("TranOrderNumber").ToString, False) Then
                                                            GoTo Loop1
                                                        End If
                                                    Next nDetnum
                                                End If
                                                ' Here blnAlreadyProcessed means that the row
                                                ' reached after skipping repeats the original
                                                ' outward quantity; while that holds, groups of rows
                                                ' are deleted.
                                                blnAlreadyProcessed = (dblOutputQuantity = g_DataFunctions.GetValue(dvwOutput.Item(nLoop1)("TranOutwards").ToString, False))
                                                While blnAlreadyProcessed
                                                    ' A group size of zero would never move the cursor,
                                                    ' so the loop is left.
                                                    If nLoop2 <= 0 Then
                                                        Exit While
                                                    End If
                                                    For nDetnum = 1 To nLoop2
                                                        nLoop4 = 0
                                                        blnAlreadyProcessed = False
                                                        ' Reuses blnAlreadyProcessed to search the list for
                                                        ' the item. The item is appended at the first empty
                                                        ' slot if absent, so each item is recalculated only
                                                        ' once at the end.
                                                        While sLoadedItems(nLoop4) <> ""
                                                            blnAlreadyProcessed = (sLoadedItems(nLoop4) = sItem)
                                                            If blnAlreadyProcessed Then
                                                                Exit While
                                                            End If
                                                            nLoop4 = nLoop4 + 1
                                                        End While
                                                        If blnAlreadyProcessed = False Then
                                                            sLoadedItems(nLoop4) = sItem
                                                        End If

                                                        'Delete the transaction of the item...
                                                        Erase arrWhere
                                                        ReDim Preserve arrWhere(0)
                                                        arrWhere(0).Name = "TranNumber"
                                                        ' The delete is keyed by the current row's
                                                        ' TranNumber. dvwOutput is not passed to DeleteData,
                                                        ' so nLoop1 keeps walking the rows as they were
                                                        ' first read.
                                                        arrWhere(0).Value = " = " & dvwOutput.Item(nLoop1)("TranNumber").ToString
                                                        BLLDF.DeleteData(DatabaseType.DT_MIVELOR, "MLI004", arrWhere)

                                                        nLoop1 = nLoop1 + 1
                                                        If nLoop1 = dvwOutput.Count Then
                                                            GoTo RestartSearch
                                                        End If
                                                        If sItem <> dvwOutput.Item(nLoop1)("TranItemNumber").ToString Or nOrderNumber <> g_DataFunctions.GetValue(dvwOutput.Item(nLoop1)("TranOrderNumber").ToString, False) Then
                                                            GoTo Loop1
                                                        End If
                                                    Next nDetnum

                                                    ' Tests the row after a deleted group; another
                                                    ' repeat of the same quantity deletes another group.
                                                    blnAlreadyProcessed = (dblOutputQuantity = g_DataFunctions.GetValue(dvwOutput.Item(nLoop1)("TranOutwards").ToString, False))
                                                End While

LoadedMoved:
                                                ' If the row left after the deletions is a positive
                                                ' outward amount, one more group is skipped.
                                                If g_DataFunctions.GetValue(dvwOutput.Item(nLoop1)("TranOutwards").ToString, False) > 0 Then
                                                    For nDetnum = 1 To nLoop2
                                                        nLoop1 = nLoop1 + 1
                                                        If nLoop1 = dvwOutput.Count Then
                                                            GoTo RestartSearch
                                                        End If
                                                        If sItem <> dvwOutput.Item(nLoop1)("TranItemNumber").ToString Or nOrderNumber <> g_DataFunctions.GetValue(dvwOutput.Item(nLoop1)("TranOrderNumber").ToString, False) Then
                                                            GoTo Loop1
                                                        End If
                                                    Next nDetnum
                                                End If
                                            End If
                                        End If
                                    End If

                                    ' Moves to the next flagged order line; the explicit exit
                                    ' repeats the While condition.
                                    nLoop3 = nLoop3 + 1
                                    If nLoop3 = dvwOrder.Count Then
                                        Exit While
                                    End If
                                End While
                            End If
                        End If

' Steps past the current row. A row of a different pair restarts at Loop1, and running past the
' end ends the scan. If the next row still belongs to the same pair, control falls through to the
' checks after the If block with the current nLoop2.
RestartSearch:
                        nLoop1 = nLoop1 + 1
                        If nLoop1 >= dvwOutput.Count Then
                            Exit While
                        End If
                        If sItem <> dvwOutput.Item(nLoop1)("TranItemNumber").ToString Or nOrderNumber <> g_DataFunctions.GetValue(dvwOutput.Item(nLoop1)("TranOrderNumber").ToString, False) Then
                            GoTo Loop1
                        End If
                    Else
                        ' Matching order lines were found by the first query, so one group is
                        ' skipped, sized by the number of those lines.
                        For nDetnum = 1 To nLoop2
                            nLoop1 = nLoop1 + 1
                            If nLoop1 = dvwOutput.Count Then
                                Exit While
                            End If
                            If sItem <> dvwOutput.Item(nLoop1)("TranItemNumber").ToString Or nOrderNumber <> g_DataFunctions.GetValue(dvwOutput.Item(nLoop1)("TranOrderNumber").ToString, False) Then
                                GoTo Loop1
                            End If
                        Next nDetnum
                    End If

                    ' Here blnAlreadyProcessed is true when the cursor still sits on the same pair
                    ' and that row has a negative outward amount.
                    blnAlreadyProcessed = (sItem = dvwOutput.Item(nLoop1)("TranItemNumber").ToString) And (nOrderNumber = g_DataFunctions.GetValue(dvwOutput.Item(nLoop1)("TranOrderNumber").ToString, False)) And (g_DataFunctions.GetValue(dvwOutput.Item(nLoop1)("TranOutwards").ToString, False) < 0)

                    ' After a positive original quantity, a following negative row for the same
                    ' pair causes one more group to be skipped.
                    If blnLoadedZeroItems = False And blnAlreadyProcessed Then
                        For nDetnum = 1 To nLoop2
                            nLoop1 = nLoop1 + 1
                            If nLoop1 = dvwOutput.Count Then
                                Exit While
                            End If
                            If sItem <> dvwOutput.Item(nLoop1)("TranItemNumber").ToString Or nOrderNumber <> g_DataFunctions.GetValue(dvwOutput.Item(nLoop1)("TranOrderNumber").ToString, False) Then
                                GoTo Loop1
                            End If
                        Next nDetnum
                    End If

                    ' Same deletion pass as in the set branch. While the current row repeats the
                    ' original quantity for the same pair, nLoop2 rows are deleted and the item is
                    ' recorded.
                    blnAlreadyProcessed = (sItem = dvwOutput.Item(nLoop1)("TranItemNumber").ToString) And (nOrderNumber = g_DataFunctions.GetValue(dvwOutput.Item(nLoop1)("TranOrderNumber").ToString, False)) And (dblOutputQuantity = g_DataFunctions.GetValue(dvwOutput.Item(nLoop1)("TranOutwards").ToString, False))
                    While blnAlreadyProcessed
                        If nLoop2 <= 0 Then
                            Exit While
                        End If
                        For nDetnum = 1 To nLoop2
                            nLoop4 = 0
                            blnAlreadyProcessed = False
                            While sLoadedItems(nLoop4) <> ""
                                blnAlreadyProcessed = (sLoadedItems(nLoop4) = sItem)
                                If blnAlreadyProcessed Then
                                    Exit While
                                End If
                                nLoop4 = nLoop4 + 1
                            End While
                            If blnAlreadyProcessed = False Then
                                sLoadedItems(nLoop4) = sItem
                            End If

                            'Delete the transaction of the item...
                            Erase arrWhere
                            ReDim Preserve arrWhere(0)
                            arrWhere(0).Name = "TranNumber"
                            arrWhere(0).Value = " = " & dvwOutput.Item(nLoop1)("TranNumber").ToString
                            BLLDF.DeleteData(DatabaseType.DT_MIVELOR, "MLI004", arrWhere)

                            nLoop1 = nLoop1 + 1
                            If nLoop1 = dvwOutput.Count Then
                                ' Running off the end jumps to LoadedMoved2, where the guard keeps
                                ' the code from reading beyond the last row.
                                GoTo LoadedMoved2
                            End If
                            If sItem <> dvwOutput.Item(nLoop1)("TranItemNumber").ToString Or nOrderNumber <> g_DataFunctions.GetValue(dvwOutput.Item(nLoop1)("TranOrderNumber").ToString, False) Then
                                GoTo Loop1
                            End If
                        Next nDetnum

                        blnAlreadyProcessed = (sItem = dvwOutput.Item(nLoop1)("TranItemNumber").ToString) And (nOrderNumber = g_DataFunctions.GetValue(dvwOutput.Item(nLoop1)("TranOrderNumber").ToString, False)) And (dblOutputQuantity = g_DataFunctions.GetValue(dvwOutput.Item(nLoop1)("TranOutwards").ToString, False))
                    End While

LoadedMoved2:
                    ' The AndAlso guard is needed because LoadedMoved2 can be reached with nLoop1
                    ' equal to the row count.
                    If nLoop1 < dvwOutput.Count AndAlso g_DataFunctions.GetValue(dvwOutput.Item(nLoop1)("TranOutwards").ToString, False) > 0 Then
                        For nDetnum = 1 To nLoop2
                            nLoop1 = nLoop1 + 1
                            If nLoop1 = dvwOutput.Count Then
                                Exit While
                            End If
                            If sItem <> dvwOutput.Item(nLoop1)("TranItemNumber").ToString Or nOrderNumber <> g_DataFunctions.GetValue(dvwOutput.Item(nLoop1)("TranOrderNumber").ToString, False) Then
                                GoTo Loop1
                            End If
                        Next nDetnum
                    End If
                End While

                ' Each recorded item is recalculated once, in the order it was first recorded. An
                ' exception from RecalculateTran ends this loop through the Catch, so the
                ' remaining items stay unrecalculated.
                nLoop4 = 0
                While sLoadedItems(nLoop4) <> ""
                    RecalculateTran(sLoadedItems(nLoop4))
                    nLoop4 = nLoop4 + 1
                End While
            End If

            dvwOutput = Nothing
            dvwOrder = Nothing
            dvwSet = Nothing
            dvwItem = Nothing
            Erase sLoadedItems

            ' As in Check97, an exception anywhere skips this Return and the function yields
            ' False. Deletions already made are not undone.
            Return True
        Catch ex As Exception
            ' ignore errors for now
        End Try

    End Function

#End Region

    ''' <summary>
    ''' Rebuilds the running TranBalance and TranLocBalance of one item's transactions in TranNumber
    ''' order. It then writes the final balance to Artqtyonhand and each seen location's total to
    ''' Alternate Location. An empty item does nothing. Errors are passed on to the caller, and updates
    ''' made before a failure stay in place. A location above MAXLOCATION throws and stops the rest.
    ''' </summary>
    Public Sub RecalculateTran(ByVal sItem As String)
        Const MAXLOCATION As Integer = 10
        Dim dblTranAmount As Double
        ' Indexed 1 to MAXLOCATION. dblLocation holds each location's running balance, and
        ' blnLocation marks which locations appeared, so only those are written out.
        Dim dblLocation(MAXLOCATION) As Double
        Dim blnLocation(MAXLOCATION) As Boolean
        Dim dblToBeBalance As Double
        Dim nLoop1 As Integer
        Dim dvw As DataView
        Dim dvwLocation As DataView
        Dim dvwQuantity As DataView
        Dim sSQL As String
        Dim nLocation As Integer
        Dim nSQLFields As CreateutField = Nothing

        Try
            ' For DT_MIVELOR the whole body is skipped through Exit Try, and nothing is read or
            ' written.
            If g_nDatabaseType = DatabaseType.DT_MIVELOR Then Exit Try
            If sItem <> "" Then
                ' On SQL Server the table is qualified with MIVELOR and aliased back to MLI004, so
                ' the shared WHERE and ORDER BY clauses below still apply.
                If g_nDatabaseType = DatabaseType.DT_SQLSERVER Then
                    sSQL = "SELECT * FROM MIVELOR.MLI004 MLI004 "
                Else
                    sSQL = "SELECT MLI004.* FROM MLI004 "
                End If

                sSQL &= "WHERE ((MLI004.TranItemNumber='" & CheckForQuote(sItem) & "')) "
                sSQL &= "ORDER BY MLI004.TranNumber; "

                dvw = BLLDF.ExecuteDataTable(DatabaseType.DT_MIVELOR, sSQL).DefaultView

                nLoop1 = 0
                If dvw.Count > 0 Then
                    ' The first transaction is the starting point. Its TranBalance and
                    ' TranLocBalance are taken as stored, and that row is not rewritten.
                    nLocation = CInt(g_DataFunctions.GetValue(dvw.Item(nLoop1)("Tranlocation").ToString, False))
                    If nLocation < 1 Then nLocation = 1
                    dblLocation(nLocation) = g_DataFunctions.GetValue(dvw.Item(nLoop1)("TranLocBalance").ToString, False)
                    blnLocation(nLocation) = True
                    dblToBeBalance = g_DataFunctions.GetValue(dvw.Item(nLoop1)("TranBalance").ToString, False)
                    nLoop1 = nLoop1 + 1
                    While nLoop1 < dvw.Count
                        ' Each later row moves the overall balance by Inwards minus Outwards and
                        ' stores the result in TranBalance. Example: the first row has TranBalance
                        ' 100 at location 1 with TranLocBalance 60. A location 2 row with Inwards
                        ' 10 and stored TranLocBalance 40 gives TranBalance 110 and a location 2
                        ' balance of 40. A location 1 row with Outwards 5 then gives 105 and a
                        ' location 1 balance of 55.
                        dblTranAmount = g_DataFunctions.GetValue(dvw.Item(nLoop1)("TranInwards").ToString, False) - g_DataFunctions.GetValue(dvw.Item(nLoop1)("TranOutwards").ToString, False)
                        dblToBeBalance = dblToBeBalance + dblTranAmount
                        sSQL = "UPDATE MLI004 SET TranBalance = " & dblToBeBalance & " WHERE TranNumber = " & dvw.Item(nLoop1)("TranNumber").ToString
                        BLLDF.ExecuteSQL(DatabaseType.DT_MIVELOR, sSQL)

                        nLocation = CInt(g_DataFunctions.GetValue(dvw.Item(nLoop1)("Tranlocation").ToString, False))
                        If nLocation < 1 Then nLocation = 1

                        ' A location's first appearance seeds its balance from the row's stored
                        ' TranLocBalance rather than adding the movement; later rows add the
                        ' movement.
                        If Not blnLocation(nLocation) Then
                            dblLocation(nLocation) = g_DataFunctions.GetValue(dvw.Item(nLoop1)("TranLocBalance").ToString, False)
                        Else
                            dblLocation(nLocation) += dblTranAmount
                        End If
                        blnLocation(nLocation) = True
                        ' The row's TranLocBalance is rewritten even on a first appearance, where
                        ' it gets back its own stored value.
                        sSQL = "UPDATE MLI004 SET TranLocBalance = " & dblLocation(nLocation) & " " &
                            "WHERE TranNumber = " & dvw.Item(nLoop1)("TranNumber").ToString
                        BLLDF.ExecuteSQL(DatabaseType.DT_MIVELOR, sSQL)

                        nLoop1 = nLoop1 + 1
                        If nLoop1 = dvw.Count Then
                            Exit While
                        End If
                    End While

                    ' dblToBeBalance now holds the balance after the last transaction. MLI001 is
                    ' changed only when the item exists and its Artqtyonhand differs from that
                    ' balance.
                    sSQL = "SELECT Artqtyonhand FROM MLI001 WHERE Artnum = '" & CheckForQuote(sItem) & "'"
                    dvwQuantity = BLLDF.ExecuteDataTable(DatabaseType.DT_MIVELOR, sSQL).DefaultView
                    If dvwQuantity.Count > 0 Then
                        If g_DataFunctions.GetValue(dvwQuantity.Item(0)("Artqtyonhand").ToString, False) <> dblToBeBalance Then
                            sSQL = "UPDATE MLI001 SET [Artqtyonhand] = " & dblToBeBalance & ", "
                            If g_nDatabaseType = DatabaseType.DT_MSACCESS Then
                                ' Access takes a #MM/dd/yyyy# literal; other database types go
                                ' through CONVERT with style 101, which reads the same
                                ' month/day/year string.
                                sSQL &= "[Date Updated] = #" & Format(Today, "MM\/dd\/yyyy") & "#, "
                            Else
                                sSQL &= "[Date Updated] = CONVERT(DATETIME, '" & Format(Today, "MM\/dd\/yyyy") & "', 101), "
                            End If
                            sSQL &= "[Updated by] = 'NTORDPRO' WHERE Artnum = '" & CheckForQuote(sItem) & "'"
                            BLLDF.ExecuteSQL(DatabaseType.DT_MIVELOR, sSQL)
                        End If
                    End If

                    ' Only locations that appeared in the transactions are written; the item's
                    ' other Alternate Location rows are left as they are.
                    For nLoop1 = 1 To MAXLOCATION
                        If blnLocation(nLoop1) Then
                            sSQL = "SELECT * FROM [Alternate Location] WHERE Item = '" _
                                    & CheckForQuote(sItem) & "' AND Location = " & nLoop1
                            dvwLocation = BLLDF.ExecuteDataTable(DatabaseType.DT_MIVELOR, sSQL).DefaultView

                            nSQLFields = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                            If dvwLocation.Count > 0 Then
                                Erase arrWhere
                                ReDim Preserve arrWhere(0)
                                arrWhere(0).Name = "Item"
                                arrWhere(0).Value = " = '" & CheckForQuote(sItem) & "'"
                                ReDim Preserve arrWhere(1)
                                arrWhere(1).Name = "Location"
                                arrWhere(1).Value = " = " & nLoop1
                            Else
                                nSQLFields.SetSQLFields("Item", sItem, DataType.CHARACTER_FIELD)
                                nSQLFields.SetSQLFields("Location", nLoop1.ToString, DataType.NUMERIC_FIELD)
                                nSQLFields.SetSQLFields("Artqtyfreeze", "0", DataType.NUMERIC_FIELD)
                                nSQLFields.SetSQLFields("Artqtylastcou", "0", DataType.NUMERIC_FIELD)
                                nSQLFields.SetSQLFields("Artcountcode", "0", DataType.NUMERIC_FIELD)
                            End If

                            nSQLFields.SetSQLFields("Quantity", dblLocation(nLoop1).ToString, DataType.NUMERIC_FIELD)
                            Erase arrField
                            arrField = nSQLFields.GetSQLFields()

                            If dvwLocation.Count <> 0 Then
                                BLLDF.UpdateData(DatabaseType.DT_MIVELOR, arrField, "Alternate Location", arrWhere)
                            Else
                                BLLDF.AddData(DatabaseType.DT_MIVELOR, arrField, "Alternate Location")
                            End If
                        End If
                    Next nLoop1

                End If
            End If

            dvw = Nothing
            dvwQuantity = Nothing
            dvwLocation = Nothing
        Catch ex As Exception
            ' Rethrowing leaves error handling to the caller, so Check101's empty Catch absorbs
            ' failures raised here.
            Throw
        End Try

    End Sub

End Class
