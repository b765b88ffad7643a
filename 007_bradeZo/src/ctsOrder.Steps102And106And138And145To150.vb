' Database upgrade steps for ctsOrder: each CheckNNN function either repairs order data or brings
' the schema up to date, and returns True when it runs to the end. The schema steps look up column
' metadata in dtColumn before each ALTER TABLE, and g_nDatabaseType picks the statement text: type
' 0 gets ADD COLUMN with LONG, TEXT, BIT or MEMO, and other types get the ADD form with int,
' nvarchar, bit or ntext. Check102 and Check106 pass rows to BLLDF through the shared arrField and
' arrWhere arrays filled by CreateutField. An empty Catch swallows any exception, so the function
' then returns False and statements already executed remain applied.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Math
Imports melraNo.innGlobal
Imports melraNo.innFileVersions
Imports quanoNex
Imports vallaTro
Imports fennoNex

Partial Public Class ctsOrder

    ''' <summary>
    ''' Scans MLI004 transactions of orders whose MLO002 header has Orhnumcrn above zero. For each
    ''' order and item it compares the length of that pair's run of transaction rows with c, the
    ''' number of MLO003 lines for the pair with Ordartnumok = -1. When a run starts with a positive
    ''' outward quantity and holds more than c but at most 2c rows, the rows after the first c are
    ''' inserted into MLI004 again and the item is queued. Each queued item goes to RecalculateTran
    ''' at the end.
    ''' </summary>
    Private Function Check102() As Boolean
        Try
            Dim bFound As Boolean
            Dim bFirst As Boolean
            Dim bFirst2 As Boolean
            Dim dblTranOut As Double
            Dim lCount As Integer
            Dim lIndex As Integer
            Dim lOrder As Long
            Dim lDummy As Integer
            Dim lStart As Integer
            Dim rsMLI004 As DataView
            Dim rsMLO003 As DataView
            Dim rsDummy As DataView
            Dim rsDummy1 As DataView
            Dim strArtNum As String
            ' Collects each distinct item number that had rows copied. Slots fill from index 0
            ' upward, and every scan of the array stops at the first slot never assigned.
            Dim arrArtNum(1000) As String
            Dim strSQL As String
            Dim dataset As DataTable
            Dim fields As CreateutField

            ' The ORDER BY keeps all transactions of one order and item contiguous, sorted by
            ' TranNumber. The skip-ahead logic below depends on this, because it detects the end
            ' of a run only by comparing the neighbouring row's item and order. Zero and null
            ' outward quantities are filtered out, so every row read has a nonzero TranOutwards.
            strSQL = "SELECT MLI004.* FROM MLI004 INNER JOIN MLO002 "
            strSQL = strSQL & "ON MLI004.TranOrderNumber=MLO002.Orhnum "
            strSQL = strSQL & "WHERE ((MLO002.Orhnumcrn>0)) AND ((MLI004.TranOutwards<>0) AND Not(MLI004.TranOutwards Is Null)) "
            strSQL = strSQL & "ORDER BY MLI004.TranOrderNumber, MLI004.TranItemNumber, MLI004.TranNumber; "

            dataset = BLLDF.ExecuteDataTable(1, strSQL)
            rsMLI004 = dataset.DefaultView

            lIndex = 0

            If rsMLI004.Count > 0 Then

                ' lIndex is the only cursor. Each pass treats the row at lIndex as the start of a
                ' run, and every branch below either moves lIndex forward or restarts the While at
                ' a later row.
                While Not lIndex >= rsMLI004.Count
                    strArtNum = rsMLI004.Item(lIndex)("TranItemNumber").ToString
                    lOrder = g_DataFunctions.GetValue(rsMLI004.Item(lIndex)("TranOrderNumber").ToString, False)
                    dblTranOut = g_DataFunctions.GetValue(rsMLI004.Item(lIndex)("TranOutwards").ToString, False)
                    ' True when the run's first transaction is an outward quantity below zero;
                    ' runs like that are never copied.
                    bFirst = ((dblTranOut < 0#))
                    ' Confirmed order lines for this order and item; their count c decides how far
                    ' ahead the scan looks. The item number passes through CheckForQuote before it
                    ' is placed inside the quoted literal.
                    strSQL = "SELECT MLO003.* FROM MLO003 "
                    strSQL = strSQL & "WHERE ((MLO003.Ordnum=" & lOrder & ")) "
                    strSQL = strSQL & "AND ((MLO003.Ordartnum='" & CheckForQuote(strArtNum) & "')) "
                    strSQL = strSQL & "AND ((MLO003.Ordartnumok=-1)) "
                    dataset = BLLDF.ExecuteDataTable(1, strSQL)
                    rsMLO003 = dataset.DefaultView

                    lCount = 0
                    lCount = rsMLO003.Count
                    If Not lCount = 0 Then
                        ' Steps c rows ahead. If the run ends first, Continue While restarts the
                        ' outer loop at the first row of the next pair, and reaching the end of
                        ' the view ends the whole scan. Example: with c = 3 and a run of only 2
                        ' rows, the second step lands on another order or item, so the run is left
                        ' untouched.
                        For lStart = 1 To lCount
                            lIndex = lIndex + 1
                            If lIndex = rsMLI004.Count Then
                                Exit While
                            End If
                            If (Not (strArtNum = rsMLI004.Item(lIndex)("TranItemNumber").ToString)) Or (Not (lOrder = g_DataFunctions.GetValue(rsMLI004.Item(lIndex)("TranOrderNumber").ToString, False))) Then
                                Continue While
                            End If
                        Next
                    Else
                        ' With no confirmed lines the cursor moves one row. If that row still
                        ' belongs to the same run, nothing is copied below because c is 0, and the
                        ' next pass treats that row as the start of a run.
                        lIndex = lIndex + 1
                        If lIndex = rsMLI004.Count Then
                            Exit While
                        End If
                        If (Not (strArtNum = rsMLI004.Item(lIndex)("TranItemNumber").ToString)) Or (Not (lOrder = g_DataFunctions.GetValue(rsMLI004.Item(lIndex)("TranOrderNumber").ToString, False))) Then
                            Continue While
                        End If
                    End If

                    ' Reaching this point means the row at lIndex, c rows after the run start,
                    ' still belongs to the run.
                    bFound = ((strArtNum = rsMLI004.Item(lIndex)("TranItemNumber").ToString))
                    bFound = bFound And (lOrder = g_DataFunctions.GetValue(rsMLI004.Item(lIndex)("TranOrderNumber").ToString, False))

                    ' Looks c rows further. bFound turns False when any of those rows leaves the
                    ' run, which means the run holds more than c but at most 2c rows. Example with
                    ' c = 2 and a run r0..r3 where r0 is positive: the first skip stopped on r2,
                    ' and this pass steps to r3 and then to r4, which belongs to another pair, so
                    ' bFound becomes False. A run of five rows keeps both steps inside, and
                    ' nothing is copied. Hitting the end of the view here ends the scan without
                    ' any copy.
                    If (Not (bFirst) And (bFound)) Then
                        'MLID06 Problem !!!

                        For lStart = 1 To lCount
                            lIndex = lIndex + 1
                            If lIndex = rsMLI004.Count Then
                                Exit While
                            End If
                            If (Not (strArtNum = rsMLI004.Item(lIndex)("TranItemNumber").ToString)) Or (Not (lOrder = g_DataFunctions.GetValue(rsMLI004.Item(lIndex)("TranOrderNumber").ToString, False))) Then

                                bFound = False

                            End If
                        Next

                        ' Rewinds the c steps just taken, back to the first row to copy (r2 in the
                        ' example). When bFound stayed True, nothing is copied and the next pass
                        ' starts 2c rows after the run start.
                        If Not bFound Then
                            For lStart = 1 To lCount
                                lIndex = lIndex - 1
                            Next

                            ' Copies at most c rows, from that position to the end of the run: r2
                            ' and r3 in the example, stopping when the next row is r4. If the
                            ' copied row is the last row of the view, the whole scan ends.
                            For lStart = 1 To lCount

                                ' Every row copied here belongs to the same run, so strArtNum
                                ' keeps the run's item number.
                                strArtNum = rsMLI004.Item(lIndex)("TranItemNumber").ToString

                                lDummy = 0
                                bFirst2 = False
                                ' Linear search of arrArtNum for the item. On a miss, lDummy ends
                                ' on the first unassigned slot, where the item is appended. Each
                                ' item is therefore queued once, however many of its rows are
                                ' copied.
                                While Not (arrArtNum(lDummy) = "")
                                    bFirst2 = (arrArtNum(lDummy) = strArtNum)
                                    If bFirst2 Then
                                        Exit While
                                    End If
                                    lDummy = lDummy + 1
                                End While

                                If Not bFirst2 Then
                                    arrArtNum(lDummy) = strArtNum
                                End If

                                ' A fresh CreateutField per copied row collects the source row's
                                ' column values, and GetSQLFields turns them into the arrField
                                ' that AddData inserts as a new MLI004 row. TranNumber is not
                                ' among the columns set.
                                fields = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                                fields.SetSQLFields("TranItemNumber", rsMLI004.Item(lIndex)("TranItemNumber").ToString, 1)
                                fields.SetSQLFields("TranOutwards", rsMLI004.Item(lIndex)("TranOutwards").ToString, 0)
                                fields.SetSQLFields("TranLocation", rsMLI004.Item(lIndex)("TranLocation").ToString, 0)
                                fields.SetSQLFields("TranBalance", rsMLI004.Item(lIndex)("TranBalance").ToString, 0)
                                fields.SetSQLFields("TranLocBalance", rsMLI004.Item(lIndex)("TranLocBalance").ToString, 0)
                                fields.SetSQLFields("TranOrderNumber", rsMLI004.Item(lIndex)("TranOrderNumber").ToString, 0)
                                fields.SetSQLFields("TranMode", rsMLI004.Item(lIndex)("TranMode").ToString, 0)
                                fields.SetSQLFields("TranDate", rsMLI004.Item(lIndex)("TranDate").ToString, 2)
                                fields.SetSQLFields("TranPostDate", rsMLI004.Item(lIndex)("TranPostDate").ToString, 2)
                                fields.SetSQLFields("TranPrice", rsMLI004.Item(lIndex)("TranPrice").ToString, 0)
                                fields.SetSQLFields("Date Entered", rsMLI004.Item(lIndex)("Date Entered").ToString, 2)

                                fields.SetSQLFields("Entered By", rsMLI004.Item(lIndex)("Entered By").ToString, 1)

                                arrField = Nothing
                                arrField = fields.GetSQLFields()
                                BLLDF.AddData(1, arrField, "MLI004")

                                ' Moves to the next row. Leaving the run ends the copy, and the
                                ' outer loop resumes at the first row of the next pair.
                                lIndex = lIndex + 1
                                If lIndex = rsMLI004.Count Then
                                    Exit While
                                End If
                                If (Not (strArtNum = rsMLI004.Item(lIndex)("TranItemNumber").ToString)) Or (Not (lOrder = g_DataFunctions.GetValue(rsMLI004.Item(lIndex)("TranOrderNumber").ToString, False))) Then
                                    Exit For
                                End If
                            Next
                        End If
                    Else
                        ' Only runs whose first outward quantity is negative reach this branch.
                        ' The cursor, c rows into the run, moves one more row, and the next pass
                        ' starts there.
                        lIndex = lIndex + 1
                        If lIndex = rsMLI004.Count Then
                            Exit While
                        End If
                    End If
                End While
            End If

            ' After the scan, each queued item is passed once to RecalculateTran, in the order it
            ' was first copied.
            lDummy = 0
            While Not (arrArtNum(lDummy) = "")
                Call RecalculateTran(arrArtNum(lDummy))
                lDummy = lDummy + 1
            End While

            rsMLI004 = Nothing
            rsMLO003 = Nothing
            rsDummy = Nothing
            rsDummy1 = Nothing
            arrArtNum = Nothing

            ' Reached only when every query, insert and recalculation succeeded. After an
            ' exception the function returns False, and inserts already made stay in MLI004.
            Return True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Fills Deliveries from Delivery Details, only while Deliveries is still empty, and links each
    ''' delivery to its order's invoice. Type 1 databases are skipped. Returns False when a step
    ''' throws.
    ''' </summary>
    Private Function Check106() As Boolean

        Dim bAlreadyExists As Boolean
        Dim bIsinv As Boolean
        Dim bIsSum As Boolean
        Dim bOK As Boolean
        Dim lCount2 As Integer
        Dim lCount3 As Integer
        Dim lCounter As Integer
        Dim lCounter2 As Integer
        Dim lCounter3 As Integer
        Dim lCounter4 As Integer
        Dim lDelNumber As Long
        Dim lOrdnum As Long
        Dim lOrdnumInv As Long
        Dim lOrdnumInv2 As Long
        Dim lLastOrdnum As Long
        Dim DT106 As System.Data.DataView
        Dim DT106A As DataView
        Dim DT22 As DataView
        Dim DT22A As DataView
        Dim DT23 As DataView
        Dim DT24 As DataView
        Dim Fields As CreateutField
        Dim sStep As String
        Dim sTable As String
        Dim strSQL As String

        Try

            If g_nDatabaseType = 1 Then
                Check106 = True
                Exit Function
            End If
            ' On a second run this lookup finds the rows written by the first run, and the step
            ' stops here.
            strSQL = "SELECT Nr FROM Deliveries"
            DT106 = BLLDF.ExecuteDataTable(1, strSQL).DefaultView

            bAlreadyExists = (DT106.Count > 0)
            sStep = "106"
            If Not bAlreadyExists Then
                sTable = "Deliveries"
                ' Grouping on Delivery, Order and Date Entered yields one row per distinct
                ' combination, so a delivery whose detail lines carry different Date Entered
                ' values appears more than once. Sorting by Order and then Delivery descending
                ' puts each order's highest delivery number first.
                strSQL = "SELECT [Delivery Details].Delivery, "
                strSQL = strSQL & "[Delivery Details].[Order], "
                strSQL = strSQL & "[Delivery Details].[Date Entered] "
                strSQL = strSQL & "FROM [Delivery Details] "
                strSQL = strSQL & "GROUP BY [Delivery Details].Delivery, "
                strSQL = strSQL & "[Delivery Details].[Order], "
                strSQL = strSQL & "[Delivery Details].[Date Entered] "
                strSQL = strSQL & "ORDER BY [Delivery Details].[Order], [Delivery Details].Delivery DESC "
                DT24 = BLLDF.ExecuteDataTable(1, strSQL).DefaultView
                lCounter = 0
                If DT24.Count > 0 Then
                    ' The first delivery is looked up before the loop. bIsinv is True only when
                    ' that delivery is not yet in Deliveries, and the loop runs only in that case.
                    lDelNumber = g_DataFunctions.GetValue(DT24(lCounter).Item("Delivery").ToString, False)
                    strSQL = "SELECT Nr FROM Deliveries WHERE Nr = " & lDelNumber
                    DT106 = BLLDF.ExecuteDataTable(1, strSQL).DefaultView
                    If DT106.Count > 0 Then
                        bIsinv = False
                    Else
                        bIsinv = True
                    End If
                    If bIsinv Then
                        ' Holds the previous grouped row's order number, starting at 0. A row
                        ' whose order differs from it is the first row of its order, which is that
                        ' order's highest delivery number.
                        lLastOrdnum = 0
                        While lCounter < DT24.Count
                            lDelNumber = g_DataFunctions.GetValue(DT24(lCounter).Item("Delivery").ToString, False)
                            lOrdnum = g_DataFunctions.GetValue(DT24(lCounter).Item("Order").ToString, False)
                            strSQL = "SELECT Nr FROM Deliveries WHERE Nr = " & lDelNumber
                            ' Each delivery is checked against Deliveries, which by now also holds
                            ' the rows inserted earlier in this loop. A delivery repeated by the
                            ' grouping is therefore inserted only from the first of its rows.
                            DT106 = BLLDF.ExecuteDataTable(1, strSQL).DefaultView
                            Fields = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                            ' When the delivery is already present, only arrWhere is prepared. No
                            ' field is set and nothing is written for this grouped row.
                            If DT106.Count > 0 Then
                                arrWhere = Nothing
                                ReDim Preserve arrWhere(0)
                                arrWhere(0).Name = "Nr"
                                arrWhere(0).Value = " = " & lDelNumber
                            Else
                                ' Nr, Date and Order come from the grouped row. Both Date and Date
                                ' Entered take the details' Date Entered.
                                Fields.SetSQLFields("Nr", lDelNumber.ToString, 0)
                                Fields.SetSQLFields("Date", DT24(lCounter).Item("Date Entered").ToString, 2)
                                Fields.SetSQLFields("Order", lOrdnum.ToString, 0)

                                ' The order header decides the invoice link. When the order is
                                ' missing from MLO002, the delivery is inserted without Invoice,
                                ' bSelected or bLastInv.
                                strSQL = "SELECT * FROM MLO002 WHERE Orhnum = " & lOrdnum
                                DT22 = BLLDF.ExecuteDataTable(1, strSQL).DefaultView

                                If DT22.Count > 0 Then
                                    ' A partially invoiced order can have several invoices, so the
                                    ' delivery's detail lines are compared with each invoice's
                                    ' lines to find the invoice that matches this delivery.
                                    If g_DataFunctions.GetBoolean(DT22(0).Item("Orhpartialinv").ToString) Then
                                        lOrdnumInv2 = 0

                                        ' This delivery's lines for the order, sorted by Order Key
                                        ' so that they pair position by position with invoice
                                        ' lines sorted by Ordkey.
                                        strSQL = "SELECT [Delivery Details].Delivery, "
                                        strSQL = strSQL & "[Delivery Details].[Order], "
                                        strSQL = strSQL & "[Delivery Details].[Order Key], "
                                        strSQL = strSQL & "[Delivery Details].Quantity "
                                        strSQL = strSQL & "FROM [Delivery Details] "
                                        strSQL = strSQL & "WHERE (([Delivery Details].[Order]=" & lOrdnum & "))"
                                        strSQL = strSQL & "AND (([Delivery Details].Delivery=" & lDelNumber & "))"
                                        strSQL = strSQL & "ORDER BY [Delivery Details].[Order Key] "
                                        DT106A = BLLDF.ExecuteDataTable(1, strSQL).DefaultView

                                        ' Invoice numbers recorded for the order in MLO002A,
                                        ' ascending. A later match overwrites lOrdnumInv2, so the
                                        ' highest matching invoice number is kept.
                                        strSQL = "SELECT [MLO002A].Orhnum, "
                                        strSQL = strSQL & "[MLO002A].Orhnuminv "
                                        strSQL = strSQL & "FROM [MLO002A] "
                                        strSQL = strSQL & "WHERE (([MLO002A].Orhnum=" & lOrdnum & "))"
                                        strSQL = strSQL & "ORDER BY [MLO002A].Orhnuminv "

                                        DT22A = BLLDF.ExecuteDataTable(1, strSQL).DefaultView

                                        lCounter2 = 0
                                        If DT22A.Count > 0 Then
                                            While lCounter2 < DT22A.Count
                                                lOrdnumInv = g_DataFunctions.GetValue(DT22A(lCounter2).Item("Orhnuminv").ToString, False)

                                                ' This invoice's lines for the order, sorted by
                                                ' Ordkey; an invoice with no lines cannot match.
                                                strSQL = "SELECT [MLO003A].Ordnum, "
                                                strSQL = strSQL & "[MLO003A].Ordinvoice, "
                                                strSQL = strSQL & "[MLO003A].Ordkey, "
                                                strSQL = strSQL & "[MLO003A].Ordqtyord "
                                                strSQL = strSQL & "FROM [MLO003A] "
                                                strSQL = strSQL & "WHERE (([MLO003A].Ordnum=" & lOrdnum & "))"
                                                strSQL = strSQL & "AND (([MLO003A].Ordinvoice=" & lOrdnumInv & "))"
                                                strSQL = strSQL & "ORDER BY [MLO003A].Ordkey "

                                                DT23 = BLLDF.ExecuteDataTable(1, strSQL).DefaultView

                                                lCounter3 = 0
                                                If DT23.Count > 0 Then
                                                    ' Pairs the i-th invoice line with the i-th delivery
                                                    ' line, and a differing key or quantity stops with
                                                    ' bOK False. Example: invoice lines (key 1, qty 3)
                                                    ' and (key 2, qty 5) against delivery lines (1, 3)
                                                    ' and (2, 5) all match, so this invoice is kept;
                                                    ' with (2, 4) instead, the comparison stops at the
                                                    ' second pair. Only as many delivery lines as the
                                                    ' invoice has are compared.
                                                    bOK = False
                                                    lCounter4 = 0
                                                    While lCounter3 < DT23.Count
                                                        bOK = (g_DataFunctions.GetValue(DT23(lCounter3).Item("Ordkey").ToString, False) = g_DataFunctions.GetValue(DT106A(lCounter4).Item("Order key").ToString, False))
                                                        bOK = bOK And (g_DataFunctions.GetValue(DT23(lCounter3).Item("Ordqtyord").ToString, False) = g_DataFunctions.GetValue(DT106A(lCounter4).Item("Quantity").ToString, False))
                                                        If Not bOK Then
                                                            Exit While
                                                        End If
                                                        lCounter4 = lCounter4 + 1
                                                        lCounter3 = lCounter3 + 1
                                                        If lCounter3 = DT23.Count Then
                                                            Exit While
                                                        End If
                                                    End While
                                                    If bOK Then
                                                        lOrdnumInv2 = lOrdnumInv
                                                    End If

                                                End If
                                                lCounter2 = lCounter2 + 1
                                                If lCounter2 = DT22A.Count Then
                                                    Exit While
                                                End If
                                            End While
                                        End If

                                        ' A match decides whether the delivery is marked
                                        ' invoiced. The invoice number written is the matched
                                        ' invoice.
                                        If Not lOrdnumInv2 = 0 Then
                                            Fields.SetSQLFields("bSelected", "True", 3)
                                            Fields.SetSQLFields("Invoice", lOrdnumInv2.ToString, 0)
                                            ' Only the first grouped row of each order, its
                                            ' highest delivery number, gets bLastInv, and only
                                            ' when an invoice was found for it.
                                            If Not (lOrdnum = lLastOrdnum) Then
                                                Fields.SetSQLFields("bLastInv", "True", 3)
                                            End If
                                        End If

                                        DT106A = Nothing
                                        DT22A = Nothing
                                    Else
                                        ' Orders without partial invoicing use the header's single
                                        ' invoice number, and a value of 0 leaves the delivery
                                        ' unlinked. bLastInv follows the same first-row-of-order
                                        ' rule as above.
                                        If Not g_DataFunctions.GetValue(DT22(0).Item("Orhnuminv").ToString, False) = 0 Then
                                            Fields.SetSQLFields("Invoice", DT22(0).Item("Orhnuminv").ToString, 0)
                                            Fields.SetSQLFields("bSelected", "True", 3)
                                            If Not (lOrdnum = lLastOrdnum) Then
                                                Fields.SetSQLFields("bLastInv", "True", 3)
                                            End If
                                        End If
                                    End If
                                End If

                                Fields.SetSQLFields("Date Entered", DT24(lCounter).Item("Date Entered").ToString, 2)

                                ' The collected fields become arrField, which the insert writes as
                                ' one Deliveries row.
                                arrField = Nothing
                                arrField = Fields.GetSQLFields()

                                If DT106.Count > 0 Then
                                    BLLDF.UpdateData(1, arrField, "Deliveries", arrWhere)
                                Else
                                    BLLDF.AddData(1, arrField, "Deliveries")
                                End If
                            End If
                            ' Updated for every grouped row, including deliveries already present,
                            ' so bLastInv always compares with the immediately preceding row.
                            lLastOrdnum = lOrdnum
                            lCounter = lCounter + 1
                            If lCounter >= DT24.Count Then
                                Exit While
                            End If
                        End While
                    End If

                End If
                DT24 = Nothing
            End If

            DT106 = Nothing

            Check106 = True
        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Adds the Deladnum and Delcontact columns to Single Invoice, each only when missing. Except
    ''' on type 1 databases, it then fills in each invoice's delivery address number and then its
    ''' delivery contact from the orders the invoice covers. Returns True on completion and False if
    ''' anything throws.
    ''' </summary>
    Private Function Check138() As Boolean
        Try
            Dim rsdataview As DataView
            Dim mlo002DataView As DataView
            Dim orderCount As Integer
            Dim dealId As Long
            Dim orderId As Long
            Dim contactId As Long
            Dim blnFieldExists As Boolean
            Dim dr() As DataRow
            Dim strStep As String
            Dim strField As String
            Dim strCurrentsql As String
            Dim strTable As String = "Single Invoice"

            'Deladnum
            dr = dtColumn.Select("TABLE_NAME = 'Single Invoice' AND COLUMN_NAME = 'Deladnum'")
            ' blnFieldExists is True when dtColumn has no row for the column, so the ALTER runs
            ' only for a missing column.
            blnFieldExists = dr.Length <= 0
            strStep = "138"

            If (blnFieldExists) Then
                strStep = "Adding Field"
                strField = "Deladnum"
                ' Type 0 uses the ADD COLUMN form with LONG; every other type uses ADD with [int].
                If g_nDatabaseType = 0 Then
                    strCurrentsql = "ALTER TABLE [Single Invoice] ADD COLUMN Deladnum LONG"
                Else
                    strCurrentsql = "ALTER TABLE [Single Invoice] ADD Deladnum [int]"
                End If
                BLLDF.ExecuteSQL(1, strCurrentsql)
            End If

            'Delcontact
            dr = dtColumn.Select("TABLE_NAME = 'Single Invoice' AND COLUMN_NAME = 'Delcontact'")
            blnFieldExists = dr.Length <= 0

            If (blnFieldExists) Then
                strStep = "Adding Field"
                strField = "Deladnum"
                If g_nDatabaseType = 0 Then
                    strCurrentsql = "ALTER TABLE [Single Invoice] ADD COLUMN Delcontact LONG"
                Else
                    strCurrentsql = "ALTER TABLE [Single Invoice] ADD Delcontact [int]"
                End If
                BLLDF.ExecuteSQL(1, strCurrentsql)
            End If

            ' at that point the fields are created for both MSSQL and Access DB Types
            If g_nDatabaseType = 1 Then
                ' Type 1 keeps the new columns unfilled; the fill passes below run for all other
                ' types.
                Check138 = True
                Exit Function
            End If

            strStep = "Updating Field"
            strField = "Deladnum"

            ' Type 2 needs MIVELOR-qualified, double-quoted names. The other branch uses bracket
            ' names and First, which takes one order's value when an invoice covers several
            ' orders.
            If g_nDatabaseType = 2 Then
                strCurrentsql = "SELECT ""Single Invoice"".Nr, First(MLO002.Orhdeladnum) AS Deladnum " & _
                               "FROM (MIVELOR.""Single Invoice"" AS ""Single Invoice"" " & _
                                     "INNER JOIN MIVELOR.""Single Invoice Details"" AS ""Single Invoice Details"" " & _
                                        "ON ""Single Invoice"".Nr = ""Single Invoice Details"".""Single Invoice"") " & _
                                     "INNER JOIN MIVELOR.MLO002 AS MLO002 " & _
                                        "ON ""Single Invoice Details"".Order = MLO002.Orhnum " & _
                                "GROUP BY ""Single Invoice"".Nr ORDER BY ""Single Invoice"".Nr;"
            Else
                strCurrentsql = "SELECT [Single Invoice].Nr, First(MLO002.Orhdeladnum) AS Deladnum " & _
                                "FROM ([Single Invoice] INNER JOIN [Single Invoice Details] ON " & _
                                "[Single Invoice].Nr = [Single Invoice Details].[Single Invoice]) " & _
                                "INNER JOIN MLO002 ON [Single Invoice Details].[Order] = MLO002.Orhnum " & _
                                "GROUP BY [Single Invoice].Nr ORDER BY [Single Invoice].Nr;"
            End If
            ' One row per invoice: its Nr and a Deladnum taken from the Orhdeladnum of its linked
            ' orders. The inner joins drop invoices that have no detail rows, or whose orders are
            ' missing from MLO002.
            mlo002DataView = BLLDF.ExecuteDataTable(1, strCurrentsql).DefaultView
            ' Loop through the Order ID field.

            orderCount = 0
            Do While orderCount < mlo002DataView.Count
                ' Val yields 0 for text without a leading number, and a Deladnum of 0 leaves the
                ' invoice unchanged. Before its UPDATE, the invoice is read again by Nr, so only
                ' existing rows are written.
                dealId = Val(mlo002DataView(orderCount).Item("Nr").ToString)
                orderId = Val(mlo002DataView(orderCount).Item("Deladnum").ToString)
                If (Not orderId = 0) Then
                    strCurrentsql = "SELECT * FROM [Single Invoice] WHERE Nr = " & dealId
                    rsdataview = BLLDF.ExecuteDataTable(1, strCurrentsql).DefaultView
                    If (rsdataview.Count > 0) Then
                        strCurrentsql = "UPDATE [Single Invoice] SET [Deladnum] = " & orderId & " WHERE [Nr] = " & dealId
                        BLLDF.ExecuteSQL(1, strCurrentsql)
                    End If
                End If

                orderCount = orderCount + 1
                If orderCount >= mlo002DataView.Count Then
                    Exit Do
                End If
            Loop

            strStep = "Updating Field"
            strField = "Delcontact"
            ' Joins on the Deladnum just written, so only orders whose Orhdeladnum equals the
            ' invoice's Deladnum supply a contact. This is why the Deladnum pass has to run first.
            strCurrentsql = "SELECT [Single Invoice].Nr, First(MLO002.Orhdelcontact) AS Delcontact " & _
                            "FROM ([Single Invoice] INNER JOIN [Single Invoice Details] ON " & _
                            "[Single Invoice].Nr = [Single Invoice Details].[Single Invoice]) " & _
                            "INNER JOIN MLO002 " & _
                            "ON ([Single Invoice].Deladnum = MLO002.Orhdeladnum) " & _
                            "AND ([Single Invoice Details].[Order] = MLO002.Orhnum) " & _
                            "GROUP BY [Single Invoice].Nr ORDER BY [Single Invoice].Nr;"
            mlo002DataView = BLLDF.ExecuteDataTable(1, strCurrentsql).DefaultView
            ' Loop through the Order ID field.
            orderCount = 0
            Do While orderCount < mlo002DataView.Count
                dealId = Val(mlo002DataView(orderCount).Item("Nr").ToString)
                ' Same rule as the Deladnum pass: only nonzero contacts are written, and only to
                ' invoices found by Nr.
                contactId = Val(mlo002DataView(orderCount).Item("DelContact").ToString)
                If (Not contactId = 0) Then
                    strCurrentsql = "SELECT * FROM [Single Invoice] WHERE Nr = " & dealId
                    rsdataview = BLLDF.ExecuteDataTable(1, strCurrentsql).DefaultView
                    If (rsdataview.Count > 0) Then
                        strCurrentsql = "UPDATE [Single Invoice] SET [DelContact] = " & contactId & " WHERE [Nr] = " & dealId
                        BLLDF.ExecuteSQL(1, strCurrentsql)
                    End If
                End If

                orderCount = orderCount + 1
                If orderCount >= mlo002DataView.Count Then
                    Exit Do
                End If
            Loop

            rsdataview = Nothing
            mlo002DataView = Nothing
            Check138 = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Adds Wickart, Type and OrdExTurnover to both MLO003 and MLO003A. Each of the six table and
    ''' column pairs is checked in dtColumn first, so only the missing ones are added. An exception
    ''' stops the remaining ALTERs and returns False, and columns already added stay.
    ''' </summary>
    Private Function Check145() As Boolean
        Try
            Dim blnOrdWickart As Boolean
            Dim blnOrdType As Boolean
            Dim blnOrdExTurnover As Boolean
            Dim blnPosWickart As Boolean
            Dim blnPosType As Boolean
            Dim blnPosExTurnover As Boolean
            Dim dr() As DataRow
            Dim strStep As String
            Dim strField As String
            Dim strTable As String
            Dim strCurrentsql As String

            'MLO003
            'Wickart
            dr = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'Wickart'")
            If dr.Length <= 0 Then
                blnOrdWickart = True
            End If

            ' Type
            dr = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'Type'")
            If dr.Length <= 0 Then
                blnOrdType = True
            End If

            'OrdExTurnover
            dr = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'OrdExTurnover'")
            If dr.Length <= 0 Then
                blnOrdExTurnover = True
            End If

            'MLO003A
            'Wickart
            dr = dtColumn.Select("TABLE_NAME = 'MLO003A' AND COLUMN_NAME = 'Wickart'")
            If dr.Length <= 0 Then
                blnPosWickart = True
            End If

            ' Type
            dr = dtColumn.Select("TABLE_NAME = 'MLO003A' AND COLUMN_NAME = 'Type'")
            If dr.Length <= 0 Then
                blnPosType = True
            End If

            'OrdExTurnover
            dr = dtColumn.Select("TABLE_NAME = 'MLO003A' AND COLUMN_NAME = 'OrdExTurnover'")
            If dr.Length <= 0 Then
                blnPosExTurnover = True
            End If

            strStep = "145"
            strStep = "Adding Field"
            strTable = "MLO003"
            strField = "Wickart"
            ' Type 0 gets ADD COLUMN with no schema prefix; other types target the table in the
            ' dbo schema.
            If blnOrdWickart Then
                If g_nDatabaseType = 0 Then
                    strCurrentsql = "ALTER TABLE [MLO003] ADD COLUMN [Wickart] SMALLINT;"
                Else
                    strCurrentsql = "ALTER TABLE [dbo].[MLO003] ADD [Wickart] SMALLINT;"
                End If
                BLLDF.ExecuteSQL(1, strCurrentsql)
            End If
            strTable = "MLO003A"
            If blnPosWickart Then
                If g_nDatabaseType = 0 Then
                    strCurrentsql = "ALTER TABLE [MLO003A] ADD COLUMN [Wickart] SMALLINT;"
                Else
                    strCurrentsql = "ALTER TABLE [dbo].[MLO003A] ADD [Wickart] SMALLINT;"
                End If
                BLLDF.ExecuteSQL(1, strCurrentsql)
            End If

            strTable = "MLO003"
            strField = "Type"
            If blnOrdType Then
                If g_nDatabaseType = 0 Then
                    strCurrentsql = "ALTER TABLE [MLO003] ADD COLUMN [Type] TEXT(50);"
                Else
                    strCurrentsql = "ALTER TABLE [dbo].[MLO003] ADD [Type] [nvarchar](50);"
                End If
                BLLDF.ExecuteSQL(1, strCurrentsql)
            End If
            strTable = "MLO003A"
            If blnPosType Then
                If g_nDatabaseType = 0 Then
                    strCurrentsql = "ALTER TABLE [MLO003A] ADD COLUMN [Type] TEXT(50);"
                Else
                    strCurrentsql = "ALTER TABLE [dbo].[MLO003A] ADD [Type] [nvarchar](50);"
                End If
                BLLDF.ExecuteSQL(1, strCurrentsql)
            End If

            strTable = "MLO003"
            strField = "OrdExTurnover"
            ' On the dbo branch the column is NOT NULL with DEFAULT 0, which fills existing rows
            ' with 0 as the column is added. The type 0 form allows NULL.
            If blnOrdExTurnover Then
                If g_nDatabaseType = 0 Then
                    strCurrentsql = "ALTER TABLE [MLO003] ADD COLUMN [OrdExTurnover] BIT DEFAULT 0 NULL;"
                Else
                    strCurrentsql = "ALTER TABLE [dbo].[MLO003] ADD [OrdExTurnover] [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, strCurrentsql)
            End If
            strTable = "MLO003A"
            If blnPosExTurnover Then
                If g_nDatabaseType = 0 Then
                    strCurrentsql = "ALTER TABLE [MLO003A] ADD COLUMN [OrdExTurnover] BIT DEFAULT 0 NULL;"
                Else
                    strCurrentsql = "ALTER TABLE [dbo].[MLO003A] ADD [OrdExTurnover] [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, strCurrentsql)
            End If

            Return True

        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Adds an OrdPageBreak bit column with default 0 to MLO003 and MLO003A. Only MLO003 is looked
    ''' up in dtColumn, so its absence alone triggers both ALTERs. Returns True on completion and
    ''' False if an ALTER throws.
    ''' </summary>
    Private Function Check146() As Boolean
        Try
            Dim blnOrdPageBreak As Boolean
            Dim dr() As DataRow
            Dim strStep As String
            Dim strField As String
            Dim strTable As String
            Dim strCurrentsql As String

            'OrdPageBreak
            dr = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'OrdPageBreak'")
            If dr.Length <= 0 Then
                blnOrdPageBreak = True
            End If

            strStep = "146"
            If blnOrdPageBreak Then
                strStep = "Adding Field"
                strTable = "MLO003"
                strField = "OrdPageBreak"
                If g_nDatabaseType = 0 Then
                    strCurrentsql = "ALTER TABLE [MLO003] ADD COLUMN [OrdPageBreak] BIT DEFAULT 0 NULL;"
                Else
                    strCurrentsql = "ALTER TABLE [dbo].[MLO003] ADD [OrdPageBreak] [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, strCurrentsql)

                strTable = "MLO003A"
                strField = "OrdPageBreak"
                If g_nDatabaseType = 0 Then
                    strCurrentsql = "ALTER TABLE [MLO003A] ADD COLUMN [OrdPageBreak] BIT DEFAULT 0 NULL;"
                Else
                    strCurrentsql = "ALTER TABLE [dbo].[MLO003A] ADD [OrdPageBreak] [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, strCurrentsql)
            End If

            Return True

        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Widens Description 1, 2 and 3 of Conditions to 250 characters when dtColumn reports
    ''' Description 1 as shorter. Example: a maximum length of 100 leads to three ALTER COLUMN
    ''' statements, while 250 or more, or no Description 1 row at all, leaves the table unchanged.
    ''' </summary>
    Private Function Check147() As Boolean
        Try
            Dim blnDescr1 As Boolean
            Dim dr() As DataRow
            Dim strStep As String
            Dim strField As String
            Dim strTable As String
            Dim strCurrentsql As String

            'Description1
            dr = dtColumn.Select("TABLE_NAME = 'Conditions' AND COLUMN_NAME = 'Description 1'")
            If (dr.Length > 0) Then
                ' The metadata value is compared with 250 through late binding, which Option
                ' Strict Off allows. Only Description 1's length is checked, and Description 2 and
                ' 3 are altered together with it.
                blnDescr1 = dr(0)("CHARACTER_MAXIMUM_LENGTH") < 250
            End If

            strStep = "147"
            If blnDescr1 Then
                strStep = "Adding Field"
                strTable = "Conditions"
                strField = "Description 1"
                If g_nDatabaseType = 0 Then
                    strCurrentsql = "ALTER TABLE [Conditions] ALTER COLUMN [Description 1] TEXT(250);"
                Else
                    strCurrentsql = "ALTER TABLE [dbo].[Conditions] ALTER COLUMN [Description 1] [nvarchar](250);"
                End If
                BLLDF.ExecuteSQL(1, strCurrentsql)

                If g_nDatabaseType = 0 Then
                    strCurrentsql = "ALTER TABLE [Conditions] ALTER COLUMN [Description 2] TEXT(250);"
                Else
                    strCurrentsql = "ALTER TABLE [dbo].[Conditions] ALTER COLUMN [Description 2] [nvarchar](250);"
                End If
                BLLDF.ExecuteSQL(1, strCurrentsql)

                If g_nDatabaseType = 0 Then
                    strCurrentsql = "ALTER TABLE [Conditions] ALTER COLUMN [Description 3] TEXT(250);"
                Else
                    strCurrentsql = "ALTER TABLE [dbo].[Conditions] ALTER COLUMN [Description 3] [nvarchar](250);"
                End If
                BLLDF.ExecuteSQL(1, strCurrentsql)
            End If

            Return True

        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Adds the SMALLINT columns Originale and Kopien to CustDocument. Whether Originale is missing
    ''' alone decides whether both columns are added.
    ''' </summary>
    Private Function Check148() As Boolean
        Try
            Dim blnOriginale As Boolean
            Dim dr() As DataRow
            Dim strStep As String
            Dim strField As String
            Dim strTable As String
            Dim strCurrentsql As String

            dr = dtColumn.Select("TABLE_NAME = 'CustDocument' AND COLUMN_NAME = 'Originale'")
            If dr.Length <= 0 Then
                blnOriginale = True
            End If

            strStep = "148"
            If blnOriginale Then
                strStep = "Adding Field"
                strTable = "CustDocument"
                strField = "Originale"
                If g_nDatabaseType = 0 Then
                    strCurrentsql = "ALTER TABLE [CustDocument] ADD COLUMN [Originale] SMALLINT;"
                Else
                    strCurrentsql = "ALTER TABLE [dbo].[CustDocument] ADD [Originale] SMALLINT;"
                End If
                BLLDF.ExecuteSQL(1, strCurrentsql)

                strField = "Kopien"
                If g_nDatabaseType = 0 Then
                    strCurrentsql = "ALTER TABLE [CustDocument] ADD COLUMN [Kopien] SMALLINT;"
                Else
                    strCurrentsql = "ALTER TABLE [dbo].[CustDocument] ADD [Kopien] SMALLINT;"
                End If
                BLLDF.ExecuteSQL(1, strCurrentsql)
            End If

            Return True

        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Same two SMALLINT columns, Originale and Kopien, added to Report Names, with Originale's
    ''' absence deciding both ALTERs.
    ''' </summary>
    Private Function Check149() As Boolean
        Try
            Dim blnOriginale As Boolean
            Dim dr() As DataRow
            Dim strStep As String
            Dim strField As String
            Dim strTable As String
            Dim strCurrentsql As String

            dr = dtColumn.Select("TABLE_NAME = 'Report Names' AND COLUMN_NAME = 'Originale'")
            If dr.Length <= 0 Then
                blnOriginale = True
            End If

            strStep = "149"
            If blnOriginale Then
                strStep = "Adding Field"
                strTable = "Report Names"
                strField = "Originale"
                If g_nDatabaseType = 0 Then
                    strCurrentsql = "ALTER TABLE [Report Names] ADD COLUMN [Originale] SMALLINT;"
                Else
                    strCurrentsql = "ALTER TABLE [dbo].[Report Names] ADD [Originale] SMALLINT;"
                End If
                BLLDF.ExecuteSQL(1, strCurrentsql)

                strField = "Kopien"
                If g_nDatabaseType = 0 Then
                    strCurrentsql = "ALTER TABLE [Report Names] ADD COLUMN [Kopien] SMALLINT;"
                Else
                    strCurrentsql = "ALTER TABLE [dbo].[Report Names] ADD [Kopien] SMALLINT;"
                End If
                BLLDF.ExecuteSQL(1, strCurrentsql)
            End If

            Return True

        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Adds a footer column to Single Invoice when dtColumn lists none: MEMO for type 0 and ntext
    ''' otherwise. Returns True on completion and False if the ALTER throws.
    ''' </summary>
    Private Function Check150() As Boolean
        Try
            Dim blnFooter As Boolean
            Dim dr() As DataRow
            Dim strStep As String
            Dim strField As String
            Dim strTable As String
            Dim strCurrentsql As String

            dr = dtColumn.Select("TABLE_NAME = 'Single Invoice' AND COLUMN_NAME = 'footer'")
            If dr.Length <= 0 Then
                blnFooter = True
            End If

            strStep = "150"
            If blnFooter Then
                strStep = "Adding Field"
                strTable = "Single Invoice"
                strField = "footer"
                If g_nDatabaseType = 0 Then
                    strCurrentsql = "ALTER TABLE [Single Invoice] ADD COLUMN [footer] MEMO;"
                Else
                    strCurrentsql = "ALTER TABLE [dbo].[Single Invoice] ADD [footer] [ntext];"
                End If
                BLLDF.ExecuteSQL(1, strCurrentsql)

            End If

            Return True

        Catch ex As Exception
        End Try
    End Function

End Class
