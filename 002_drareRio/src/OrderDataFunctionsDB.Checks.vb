' Answers yes/no and small numeric questions about orders, order lines, deliveries, down payments,
' company settings and articles for the order module. Most methods build a SQL string, choosing
' MIVELOR-prefixed names when g_nDatabaseType is 2, pass it to BLLDF.ExecuteDataTable with first
' argument 1, and reduce the DefaultView's row count or first row to a result. Others look up a
' keyed row through FindADORecord and read one field from it. CheckDel1 is the one method that
' writes: it calls CheckDelNotes1 and stores that result in the order header. CheckIfBooked,
' CheckIfBookedPI and both GetNextKey methods let exceptions reach the caller, while every other
' method catches them and returns whatever its result held at that point.
Option Strict Off
Option Explicit On

Imports vallaTro
Imports fenmeTia
Imports quanoNex

Partial Public Class OrderDataFunctionsDB

#Region "Check functions"

    'checks for bidirectional delivery note
    'BUT only for BESR
    Public Function CheckDelNotes1(ByVal lInvoice As Integer) As Integer

        ' Returns -1 when more than one delivery points at the invoice, the Nr of the delivery
        ' when exactly one does and FindADORecord finds it, and 0 when none does or any step
        ' throws.
        Try
            Dim lTotCount As Integer
            Dim dContractAmount As Double
            Dim rsADO As New DataView
            Dim sSQLADO As String

            ' A database type of 2 uses the MIVELOR schema prefix. Any other value uses the
            ' bracketed table names of the desktop database.
            If g_nDatabaseType = 2 Then
                sSQLADO = "SELECT Count(Deliveries.Nr) AS CountOfDeliveries "
                sSQLADO = sSQLADO & "FROM MIVELOR.DELIVERIES Deliveries "
            Else
                sSQLADO = "SELECT Count([Deliveries].[Nr]) AS CountOfDeliveries "
                sSQLADO = sSQLADO & "FROM [Deliveries] "
            End If
            sSQLADO = sSQLADO & "WHERE ((Deliveries.Invoice=" & Format(lInvoice) & "));"

            Dim rsADOwh As New DataView
            rsADOwh = BLLDF.ExecuteDataTable(1, sSQLADO).DefaultView

            If rsADOwh.Count > 0 Then

                ' The count query yields a single row, so column 0 of row 0 holds the number of
                ' deliveries for the invoice.
                lTotCount = F.GVal(Format(rsADOwh(0).Item(0).ToString, "{0}"))

                'check here if only one delivery for the PI is existing
                If lTotCount > 1 Then
                    ' Two or more deliveries for one invoice are flagged as -1, which CheckDel1
                    ' then writes into the order header.
                    CheckDelNotes1 = -1
                ElseIf lTotCount = 1 Then

                    'check here if there is a contract amount on the POI
                    If dContractAmount <> 0 Then
                        CheckDelNotes1 = -1
                    Else

                        'now check here if the reason for this PI already created is that the VAT has changed
                        'IF SO this is NOT a problem
                        If FindADORecord(0, 1, rsADO, "Deliveries", "Invoice", CStr(lInvoice), "", False) Then
                            ' With exactly one delivery, its number is returned. For example,
                            ' delivery 57 gives 57, and CheckDel1 then stores 57 as the header's
                            ' Orhnumdel.
                            CheckDelNotes1 = F.GVal(Format(rsADO.Item(0).Item("Nr").ToString, "{0}"))
                        End If

                    End If

                End If
            End If

        Catch e As Exception

        End Try

    End Function

    'this function checks for any open BO for a Delivery note created for a certain invoice number
    'Pls be aware!!! the invoice could have been booked but for a bi-directional delivery note
    '
    'Return -1 = BO being deleted
    '
    'return 0 = no BO being deleted
    '
    Public Function CheckDel1(ByVal lOrdNr As Integer, ByVal lInvoice As Integer) As Short
        ' Reads the order header through FindADORecord. When its delivery number is zero or
        ' positive, or its partial-invoice flag is set, the header's Orhnumdel is refreshed from
        ' CheckDelNotes1. If the header is not found, lDel1 stays 0 and the result is 0.
        Dim rsADO As DataView
        Dim bReset As Boolean
        Dim lDel1 As Integer
        Dim lDelNote As Integer
        Dim sSQLU As String

        Try
            rsADO = Nothing

            If FindADORecord(1, 1, rsADO, "MLO002_Orhnumkey", "Orhnum", CStr(lOrdNr), "", False) Then
                lDel1 = F.GVal(Format(rsADO.Item(0).Item("Orhnumdel").ToString, "{0}"))
                bReset = g_OrderDataFunctions.GetBoolean(Format(rsADO.Item(0).Item("Orhpartialinv").ToString, "{0}"))
                ' A negative Orhnumdel with no partial-invoice flag skips the refresh, so the
                ' stored negative value decides the result on its own.
                If lDel1 >= 0 Or bReset Then
                    lDelNote = CheckDelNotes1(lInvoice)
                    If lDelNote <> 0 Then
                        ' The header is written only for a non-zero result. A 0 from
                        ' CheckDelNotes1 leaves Orhnumdel unchanged, although lDel1 still becomes
                        ' 0 below.
                        sSQLU = "UPDATE MLO002 SET Orhnumdel=" & CStr(lDelNote) & " "
                        sSQLU = sSQLU & "WHERE ((MLO002.Orhnum=" & CStr(lOrdNr) & ")) "
                        Call BLLDF.ExecuteSQL(1, sSQLU)
                    End If
                    lDel1 = lDelNote
                End If
            End If

        Catch e As Exception

        End Try

        ' With Option Strict Off the Boolean converts to Short as True = -1 and False = 0. For
        ' example, two deliveries on the invoice give lDel1 = -1 and a return of -1.
        CheckDel1 = lDel1 < 0
    End Function

    'this function checks if the OOr contains any new deliveries
    Public Function CheckNewDelivery(ByVal lOrdNum As Integer) As Boolean

        ' True when at least one order line that is neither an option nor free text carries a
        ' non-zero, non-null new delivery quantity.
        Dim sSQLADO As String
        Dim rsADOwh As DataView

        Try
            CheckNewDelivery = False

            ' Order number 0 returns False without querying.
            If lOrdNum = 0 Then
                Exit Function
            End If

            If g_nDatabaseType = 2 Then
                sSQLADO = "SELECT MLO003.Ordnum FROM MIVELOR.MLO003 MLO003 "
            Else
                sSQLADO = "SELECT MLO003.Ordnum FROM MLO003 "
            End If

            sSQLADO = sSQLADO & "WHERE ((MLO003.Ordnum=" & CStr(lOrdNum) & " )) "
            sSQLADO = sSQLADO & "AND ((MLO003.Ordoption=0)) "
            sSQLADO = sSQLADO & "AND ((MLO003.Ordfreetext=0)) "
            sSQLADO = sSQLADO & "AND ((MLO003.Ordqtynewdel<>0)) "
            sSQLADO = sSQLADO & "AND ((Not(MLO003.Ordqtynewdel Is Null))); "

            rsADOwh = New DataView
            rsADOwh = BLLDF.ExecuteDataTable(1, sSQLADO).DefaultView

            CheckNewDelivery = rsADOwh.Count > 0
        Catch ex As Exception

        End Try

    End Function

    'this function checks if the OOr contains backlogs
    Public Function CheckBacklog(ByVal lOrdNum As Integer) As Boolean
        ' Same filter as CheckNewDelivery, but tests OrdOldqtyback, so True means at least one
        ' regular line has a non-zero, non-null backlog quantity.
        Dim sSQLADO As String
        Dim rsADOwh As DataView

        Try
            CheckBacklog = False

            If lOrdNum = 0 Then
                Exit Function
            End If

            If g_nDatabaseType = 2 Then
                sSQLADO = "SELECT MLO003.Ordnum FROM MIVELOR.MLO003 MLO003 "
            Else
                sSQLADO = "SELECT MLO003.Ordnum FROM MLO003 "
            End If

            sSQLADO = sSQLADO & "WHERE ((MLO003.Ordnum=" & CStr(lOrdNum) & " )) "
            sSQLADO = sSQLADO & "AND ((MLO003.Ordoption=0)) "
            sSQLADO = sSQLADO & "AND ((MLO003.Ordfreetext=0)) "
            sSQLADO = sSQLADO & "AND ((MLO003.OrdOldqtyback<>0)) "
            sSQLADO = sSQLADO & "AND ((Not(MLO003.OrdOldqtyback Is Null))); "

            rsADOwh = New DataView
            rsADOwh = BLLDF.ExecuteDataTable(1, sSQLADO).DefaultView

            If rsADOwh.Count > 0 Then CheckBacklog = True

        Catch ex As Exception

        End Try

    End Function

    'this function checks if an OOr described by the lOrdNr parameter has linked back orders
    Public Function CheckForLinkedBO(ByVal lOrdNr As Integer) As Boolean
        ' Looks for headers whose LinkedBO equals lOrdNr. This query has no database-type branch,
        ' so it always uses the unprefixed table names.
        Dim sSQLADO As String
        Dim rsADOwh As DataView

        Try
            'pls note the outer join with the order df table on the OOrd table in this case
            sSQLADO = "SELECT MLO002.Orhnum,MLO003.OrdPos,MLO003.Ordartnum, "
            sSQLADO = sSQLADO & "MLO003.Ordarttext,MLO003.Ordqtyord "
            ' Because the WHERE clause tests MLO003.LinkedOP, headers without a matching line
            ' produce no row. A match therefore needs a linked header that has at least one line
            ' with non-zero LinkedOP.
            sSQLADO = sSQLADO & "FROM MLO002 LEFT JOIN MLO003 "
            sSQLADO = sSQLADO & "ON MLO002.Orhnum=MLO003.Ordnum "
            sSQLADO = sSQLADO & "WHERE ((MLO002.LinkedBO =" & lOrdNr & ")) "
            sSQLADO = sSQLADO & "AND ((MLO003.LinkedOP<>0)) AND ((Not(MLO003.LinkedOP Is Null))) "

            rsADOwh = New DataView
            rsADOwh = BLLDF.ExecuteDataTable(1, sSQLADO).DefaultView

            CheckForLinkedBO = rsADOwh.Count > 0

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' True when any down-payment row of the order with a non-zero amount has a Booked value that
    ''' g_DataFunctions.GetValue turns into non-zero. No rows, or none booked, give False.
    ''' </summary>
    Public Function CheckAkontoIfBooked(ByVal lOrderNr As Integer) As Boolean
        Dim nIndex As Short
        Dim rsADOwh As DataView
        Dim sSQL As String
        Dim rowAKONTO As DataRowView

        Try
            CheckAkontoIfBooked = False

            'look for the order reference on the header AKONTO table
            If g_nDatabaseType = 2 Then
                sSQL = "SELECT Akonto.InvoiceNr,Akonto.InvoiceDate,Akonto.Booked FROM MIVELOR.AKONTO Akonto "
            Else
                sSQL = "SELECT Akonto.InvoiceNr,Akonto.InvoiceDate,Akonto.Booked FROM Akonto "
            End If
            sSQL = sSQL & "WHERE ((Akonto.OrderNr=" & lOrderNr & "))"
            sSQL = sSQL & "AND ((Akonto.Amount<>0))"

            rsADOwh = New DataView
            rsADOwh = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            If rsADOwh.Count > 0 Then
                ' The loop stops at the first booked row. The rows are read in the order the query
                ' returns them.
                For nIndex = 0 To rsADOwh.Count - 1
                    rowAKONTO = rsADOwh(nIndex)
                    If g_DataFunctions.GetValue(Format(rowAKONTO.Item("Booked").ToString, "{0}"), False) <> 0 Then
                        CheckAkontoIfBooked = True
                        Exit For
                    End If
                    rowAKONTO = Nothing
                Next nIndex
            End If

        Catch ex As Exception

        End Try

    End Function

    'this function checks whether a BESR is to be printed on the voucher.
    'This checking is only being done if the w/c does NOT run in LITE mode
    'if so then 0 is returned whereas if a BESR is to be allowed for then -1 is
    'returned
    Public Function CheckIfBESR(ByVal g_bLite As Boolean) As Short
        ' The parameter shadows the global of the same name, so the caller's value decides. In
        ' lite mode no lookup runs and bESR stays False.
        Dim rsADO As DataView
        Dim bESR As Boolean

        Try
            If Not g_bLite Then
                rsADO = Nothing
                ' Reads the company row for g_lCompanyNr. If the row is missing, or the read
                ' throws, bESR stays False.
                If FindADORecord(0, 0, rsADO, "MLB001_CpynumKey", "Cpynum", CStr(g_lCompanyNr), "", False) Then
                    bESR = g_OrderDataFunctions.GetBoolean(rsADO.Item(0).Item("CpyEnableESR").ToString)
                End If
            End If

        Catch e As Exception

        End Try

        ' The Boolean converts to Short, so an enabled ESR returns -1 and a disabled one, or lite
        ' mode, returns 0.
        CheckIfBESR = bESR
    End Function

    ''' <summary>
    ''' Counts MLO002A rows for the order number whose Orhbookok is 'B'. Any count above zero gives
    ''' True, and an empty view leaves the default False.
    ''' </summary>
    Public Function CheckIfBooked(ByVal lWhatNr As Integer) As Boolean

        Dim rsADOWH As DataView
        Dim sSQLADO As String

        If g_nDatabaseType = 2 Then
            sSQLADO = "SELECT Count(MLO002A.Orhnum) AS Total FROM MIVELOR.MLO002A MLO002A "
        Else
            sSQLADO = "SELECT Count(MLO002A.Orhnum) AS Total From MLO002A "
        End If

        sSQLADO = sSQLADO & "WHERE ((MLO002A.Orhnum=" & lWhatNr & ")) "
        sSQLADO = sSQLADO & "AND ((MLO002A.Orhbookok='B'));"

        rsADOWH = New DataView
        rsADOWH = BLLDF.ExecuteDataTable(1, sSQLADO).DefaultView

        If rsADOWH.Count > 0 Then
            CheckIfBooked = F.GVal(Format(rsADOWH(0).Item("Total").ToString, "{0}")) > 0
        End If

    End Function

    ''' <summary>
    ''' Same count as CheckIfBooked, but it matches the invoice number in Orhnuminv instead of the
    ''' order number.
    ''' </summary>
    Public Function CheckIfBookedPI(ByVal lWhatPI As Integer) As Boolean

        Dim rsADOWH As DataView
        Dim sSQLADO As String

        If g_nDatabaseType = 2 Then
            sSQLADO = "SELECT Count(MLO002A.Orhnum) AS Total "
            sSQLADO = sSQLADO & "FROM MIVELOR.MLO002A MLO002A "
        Else
            sSQLADO = "SELECT Count(MLO002A.Orhnum) AS Total "
            sSQLADO = sSQLADO & "FROM MLO002A "
        End If

        sSQLADO = sSQLADO & "WHERE (((MLO002A.Orhnuminv)=" & lWhatPI & ") "
        sSQLADO = sSQLADO & "AND ((MLO002A.Orhbookok)='B'));"

        rsADOWH = New DataView
        rsADOWH = BLLDF.ExecuteDataTable(1, sSQLADO).DefaultView

        If rsADOWH.Count > 0 Then
            CheckIfBookedPI = F.GVal(Format(rsADOWH(0).Item("Total").ToString, "{0}")) > 0
        End If

    End Function


    'this function is checking for Delivery notes exist linked to an Ooder
    Public Function CheckDeliveryNotesAAA(ByVal lOrdNum As Integer) As Boolean

        ' True as soon as any delivery row references the order, whether it has been invoiced or
        ' not. Order 0 returns False without a query.
        Dim sSQLADO As String
        Dim rsADOwh As DataView

        Try
            CheckDeliveryNotesAAA = False

            If lOrdNum = 0 Then
                Exit Function
            End If

            If g_nDatabaseType = 2 Then
                sSQLADO = "SELECT Deliveries.Nr, Deliveries.Date FROM MIVELOR.DELIVERIES AS Deliveries "
                sSQLADO = sSQLADO & "WHERE ((Deliveries.Order=" & CStr(lOrdNum) & " )) "
            Else
                sSQLADO = "SELECT Deliveries.[Nr], Deliveries.[Date] FROM Deliveries "
                sSQLADO = sSQLADO & "WHERE ((Deliveries.[Order]=" & CStr(lOrdNum) & " )) "
            End If

            rsADOwh = New DataView
            rsADOwh = BLLDF.ExecuteDataTable(1, sSQLADO).DefaultView

            CheckDeliveryNotesAAA = (rsADOwh.Count <> 0)

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' The inner join with MLI011 means an article counts as a product only when its Artsetnum
    ''' matches a set row and ProductionItem is non-zero.
    ''' </summary>
    Public Function CheckIfItemIsProduct(ByVal sWhatItem As String) As Boolean

        Dim sSQLADO, sArticle As String
        Dim rsADOwh As DataView
        Dim boolProduct As Boolean

        Try
            boolProduct = False

            'check for the code being a product
            If g_nDatabaseType = 2 Then
                sSQLADO = "SELECT MLI001.Artnum FROM MIVELOR.MLI001 AS MLI001 "
                sSQLADO = sSQLADO & "INNER JOIN MIVELOR.MLI011 AS MLI011 ON MLI001.Artsetnum = MLI011.Setnum "
            Else
                sSQLADO = "SELECT MLI001.Artnum FROM MLI001 "
                sSQLADO = sSQLADO & "INNER JOIN MLI011 ON MLI001.Artsetnum = MLI011.Setnum "
            End If

            ' The item code passes through F.CheckForQuote before being placed between single
            ' quotes.
            sSQLADO = sSQLADO & "WHERE ((MLI001.Artnum='" & F.CheckForQuote(sWhatItem) & "')) "
            sSQLADO = sSQLADO & "AND ((MLI001.ProductionItem<>0));"

            rsADOwh = New DataView
            rsADOwh = BLLDF.ExecuteDataTable(1, sSQLADO).DefaultView

            If rsADOwh.Count > 0 Then
                ' A product also needs a non-empty article number in the first returned row. An
                ' empty view leaves boolProduct False.
                sArticle = Format(rsADOwh(0).Item("ArtNum").ToString, "{0}")
                If F.Length(sArticle) > 0 Then
                    boolProduct = True
                End If
            End If

            CheckIfItemIsProduct = boolProduct

        Catch e As Exception

        End Try

    End Function

    ''' <summary>
    ''' The left join keeps the article row even without a matching set. In that case Setnum comes
    ''' back null and the non-zero test below decides the result.
    ''' </summary>
    Public Function CheckIfItemIsSet(ByVal sWhatItem As String) As Boolean

        Dim rsADOwh As DataView
        Dim sSQLADO As String

        Try
            CheckIfItemIsSet = False

            'check for the code being a set
            If g_nDatabaseType = 2 Then
                sSQLADO = "SELECT MLI011.Setnum FROM MIVELOR.MLI001 AS MLI001 "
                sSQLADO = sSQLADO & "LEFT OUTER JOIN MIVELOR.MLI011 AS MLI011 "
                sSQLADO = sSQLADO & "ON MLI001.Artsetnum = MLI011.Setnum "
            Else
                sSQLADO = "SELECT MLI011.Setnum FROM MLI001 "
                sSQLADO = sSQLADO & "LEFT JOIN MLI011 "
                sSQLADO = sSQLADO & "ON MLI001.Artsetnum = MLI011.Setnum "
            End If

            sSQLADO = sSQLADO & "WHERE ((MLI001.Artnum='" & F.CheckForQuote(sWhatItem) & "'));"

            rsADOwh = New DataView
            rsADOwh = BLLDF.ExecuteDataTable(1, sSQLADO).DefaultView

            If rsADOwh.Count > 0 Then
                ' Only the first row is checked. An article that is not found returns False.
                If F.GVal(Format(rsADOwh(0).Item("Setnum").ToString, "{0}")) <> 0 Then
                    CheckIfItemIsSet = True
                End If
            End If

        Catch e As Exception

        End Try

    End Function

    ''' <summary>
    ''' Counts set-detail rows that list the item as a member and join to a set header. Any non-zero
    ''' count gives True.
    ''' </summary>
    Public Function CheckIfItemIsSetMember(ByVal sWhatItem As String) As Boolean

        Dim rsADOwh As DataView
        Dim sSQLADO As String

        Try
            CheckIfItemIsSetMember = False

            'check for the code being a set member
            If g_nDatabaseType = 2 Then
                sSQLADO = "SELECT Count(MLI011.Setnum) AS Total FROM MIVELOR.MLI011 AS MLI011 "
                sSQLADO = sSQLADO & "INNER JOIN MIVELOR.MLI012 AS MLI012 "
                sSQLADO = sSQLADO & "ON MLI011.Setnum = MLI012.Setdetnum "
            Else
                sSQLADO = "SELECT Count(MLI011.Setnum) AS Total FROM MLI011 "
                sSQLADO = sSQLADO & "INNER JOIN MLI012 "
                sSQLADO = sSQLADO & "ON MLI011.Setnum = MLI012.Setdetnum "
            End If

            sSQLADO = sSQLADO & "WHERE ((MLI012.Setdetartnum='" & F.CheckForQuote(sWhatItem) & "'));"

            rsADOwh = New DataView
            rsADOwh = BLLDF.ExecuteDataTable(1, sSQLADO).DefaultView

            If rsADOwh.Count > 0 Then
                If F.GVal(Format(rsADOwh(0).Item("Total").ToString, "{0}")) <> 0 Then
                    CheckIfItemIsSetMember = True
                End If
            End If

        Catch e As Exception

        End Try

    End Function

    ''' <summary>
    ''' Reads one order line by order number and line key. It returns the line's end-of-group flag
    ''' when bEnd is set, otherwise its group flag. When the line is a group line, sGroup receives
    ''' its memo.
    ''' </summary>
    Public Function CheckIfEndGFroup(ByVal lOrder As Integer, ByVal lKey As Integer, ByVal bEnd As Boolean, ByRef sGroup As String) As Boolean

        Dim rsADOwh As DataView = New DataView

        Try
            ' The key field list and the value list follow the FindADORecord convention in which
            ' each value is preceded by 1. For order 12 and key 3 the value list is "1;12;1;3".
            If FindADORecord(1, 1, rsADOwh, "MLO003_PrimaryKey", "Ordnum;Ordkey", "1;" & CStr(lOrder) & ";1;" & CStr(lKey), "", False) Then
                If bEnd Then
                    ' With Option Strict Off the formatted text is converted to Boolean on
                    ' assignment. Text that cannot be converted throws and lands in the empty
                    ' Catch.
                    CheckIfEndGFroup = Format(rsADOwh(0).Item("OrdEndOfGroup").ToString, "{0}")
                Else
                    CheckIfEndGFroup = Format(rsADOwh(0).Item("Ordgroup").ToString, "{0}")
                End If
                ' sGroup is assigned only for group lines, and a null memo becomes "". For other
                ' lines, or when no line is found, the caller's sGroup is left as it was.
                If Format(rsADOwh(0).Item("Ordgroup").ToString, "{0}") Then
                    If Not IsDBNull(rsADOwh(0).Item("Ordartmemo")) Then
                        sGroup = rsADOwh(0).Item("Ordartmemo")
                    Else
                        sGroup = ""
                    End If
                End If
            End If

        Catch ex As Exception

        End Try

    End Function

    'this method returns the next free key value from the MLI003 table for
    'an ONum given in the parameters (ord or pos)
    Public Function GetNextKeyMLI003(ByVal lOrderNum As Integer, ByVal bKey As Boolean) As Integer

        ' Sorts the order's MLI003 rows in descending order, so row 0 holds the largest PodKey
        ' (bKey True) or PodPos (bKey False).
        Dim sSQLADO As String
        Dim rsADOwh As DataView

        ' An order with no lines gets key 1. An exception goes to the caller.
        GetNextKeyMLI003 = 1

        If g_nDatabaseType = 2 Then
            sSQLADO = "SELECT MLI003.PodKey,MLI003.PodPos FROM MIVELOR.MLI003 MLI003 "
        Else
            sSQLADO = "SELECT MLI003.PodKey,MLI003.PodPos FROM MLI003 "
        End If

        sSQLADO = sSQLADO & "WHERE ((MLI003.Podnum =" & CStr(lOrderNum) & ")) "

        If bKey Then
            sSQLADO = sSQLADO & "ORDER BY MLI003.PodKey DESC"
        Else
            sSQLADO = sSQLADO & "ORDER BY MLI003.PodPos DESC"
        End If

        rsADOwh = New DataView
        rsADOwh = BLLDF.ExecuteDataTable(1, sSQLADO).DefaultView

        If rsADOwh.Count > 0 Then
            If bKey Then
                ' For example, keys 1, 2 and 5 give 5 + 1 = 6. The value is only read, not
                ' reserved, so the new row must be stored before the next call or the same number
                ' comes back.
                GetNextKeyMLI003 = CInt(rsADOwh(0).Item("PodKey"))
            Else
                GetNextKeyMLI003 = CInt(rsADOwh(0).Item("PodPos"))
            End If
            GetNextKeyMLI003 = GetNextKeyMLI003 + 1
        End If

    End Function

    'this method returns the next free key value from the MLO003 table for
    'an ONum given in the parameters
    Public Function GetNextKeyMLO003(ByVal lOrderNum As Integer) As Integer

        ' Same scheme as GetNextKeyMLI003 on MLO003.Ordkey. An order without lines gets 1, and
        ' exceptions, including CInt on a null key, reach the caller.
        Dim sSQLADO As String
        Dim rsADOwh As DataView

        GetNextKeyMLO003 = 1

        If g_nDatabaseType = 2 Then
            sSQLADO = "SELECT MLO003.Ordkey FROM MIVELOR.MLO003 MLO003 "
        Else
            sSQLADO = "SELECT MLO003.Ordkey FROM MLO003 "
        End If

        sSQLADO = sSQLADO & "WHERE ((MLO003.Ordnum =" & CStr(lOrderNum) & ")) "
        sSQLADO = sSQLADO & "ORDER BY MLO003.Ordkey DESC"

        rsADOwh = New DataView
        rsADOwh = BLLDF.ExecuteDataTable(1, sSQLADO).DefaultView

        If rsADOwh.Count > 0 Then
            ' For example, existing keys 1 to 4 give 5.
            GetNextKeyMLO003 = CInt(rsADOwh(0).Item("OrdKey"))
            GetNextKeyMLO003 = GetNextKeyMLO003 + 1
        End If

    End Function

    ''' <summary>
    ''' Returns the Copies value from the customer's document setting for the report type and the
    ''' lWhat code. The result is 0 when the customer or the code is 0, or when no setting is found.
    ''' </summary>
    Public Function GetNrOfCopiesAAA(ByVal lWhat As Integer, ByVal nReport As Short, ByVal lCustomer As Integer) As Short

        Dim rsADO As DataView
        Dim sSearch As String, sValue As String

        Try
            ' Both values must be non-zero before any lookup happens.
            If ((lCustomer <> 0) And (lWhat <> 0)) Then

                rsADO = Nothing
                sSearch = "Cusnum;ReportType;Default"
                sValue = "1;" & lCustomer & ";1;" & nReport & ";1;" & lWhat
                If FindADORecord(1, 1, rsADO, "CustDocument_PrimaryKey", sSearch, sValue, "", False) Then
                    GetNrOfCopiesAAA = g_DataFunctions.GetValue1(Format(rsADO(0).Item("Copies").ToString, "{0}"))
                End If

            End If

        Catch e As Exception

        End Try

    End Function

    ''' <summary>
    ''' Like GetNrOfCopiesAAA, but it derives the code from the combo text through
    ''' g_DataFunctions.Get100Code. Blank text returns 0 at once, and a derived code of 0 is still
    ''' looked up.
    ''' </summary>
    Public Function GetNrOfCopies(ByVal cboWhat As String, ByVal nReport As Short, ByVal lCustomer As Integer) As Short

        Dim lWhat As Integer
        Dim rsADO As DataView
        Dim sSearch As String, sValue As String

        Try
            If cboWhat.Trim = "" Then
                Exit Function
            End If

            ' Only the customer is checked for zero here, not lWhat.
            lWhat = F.GVal(g_DataFunctions.Get100Code(cboWhat))
            If lCustomer <> 0 Then

                rsADO = Nothing
                sSearch = "Cusnum;ReportType;Default"
                sValue = "1;" & lCustomer & ";1;" & nReport & ";1;" & lWhat
                If FindADORecord(1, 1, rsADO, "CustDocument_PrimaryKey", sSearch, sValue, "", False) Then
                    GetNrOfCopies = g_DataFunctions.GetValue1(Format(rsADO(0).Item("Copies").ToString, "{0}"))
                End If

            End If

        Catch e As Exception

        End Try

    End Function

    ''' <summary>
    ''' Returns -1 when the order has at least one line and 0 otherwise, an order of 0 included. It
    ''' also fills nStatus and bPartial from the header.
    ''' </summary>
    Public Function LookEntries(ByVal lOrder As Integer, ByRef nStatus As Short, ByRef bPartial As Boolean) As Short
        Dim sSQLADO As String
        Dim rsADOwh As DataView
        Dim rsADO As DataView = Nothing
        Dim bFound As Boolean

        Try
            ' With Option Strict Off a non-zero order number converts to True, so order 0 skips
            ' everything.
            If lOrder Then
                If FindADORecord(1, 1, rsADO, "MLO002_Orhnumkey", "Orhnum", CStr(lOrder), "", False) Then
                    nStatus = g_DataFunctions.GetValue1(Format(rsADO(0).Item("Orhstatus").ToString, "{0}"))
                    ' Status 80 or above always gives bPartial False. For example, status 70 with
                    ' the partial-invoice flag set gives True, and status 80 gives False.
                    bPartial = g_DataFunctions.GetValue1(Format(rsADO(0).Item("Orhpartialinv").ToString, "{0}")) And (nStatus < 80)
                End If

                If g_nDatabaseType = 2 Then
                    sSQLADO = "SELECT MLO003.Ordnum FROM MIVELOR.MLO003 MLO003 "
                Else
                    sSQLADO = "SELECT MLO003.Ordnum FROM MLO003 "
                End If

                sSQLADO = sSQLADO & "WHERE ((MLO003.Ordnum =" & CStr(lOrder) & "))"

                rsADOwh = New DataView
                rsADOwh = BLLDF.ExecuteDataTable(1, sSQLADO).DefaultView

                If rsADOwh.Count > 0 Then
                    bFound = True
                End If
            End If

        Catch e As Exception

        End Try

        ' bFound converts to Short as -1 for True. If the header is missing, nStatus and bPartial
        ' keep the caller's values.
        LookEntries = bFound
    End Function

    'this function is checking for Delivery notes we are going to invoice
    Public Function CheckDeliveryNotes(ByVal lOrdNum As Integer) As Boolean

        ' True when the order has at least one delivery that is not yet invoiced, and the order
        ' header itself carries no invoice number.
        Dim sSQLADO As String
        Dim rsADOwh As DataView

        Try
            CheckDeliveryNotes = False

            If lOrdNum = 0 Then
                Exit Function
            End If

            'now check if the order has a delivery notes
            If g_nDatabaseType = 2 Then
                sSQLADO = "SELECT Deliveries.Nr, Deliveries.Date FROM MIVELOR.DELIVERIES AS Deliveries "
                ' The inner join with MLO002 requires the order header to exist, so deliveries of
                ' a missing header are not counted.
                sSQLADO = sSQLADO & "INNER JOIN MIVELOR.MLO002 AS MLO002 ON Deliveries.Order=MLO002.Orhnum "
                sSQLADO = sSQLADO & "WHERE ((Deliveries.Order=" & CStr(lOrdNum) & " )) "
            Else
                sSQLADO = "SELECT Deliveries.[Nr], Deliveries.[Date] FROM Deliveries "
                sSQLADO = sSQLADO & "INNER JOIN MLO002 ON Deliveries.[Order]=MLO002.Orhnum "
                sSQLADO = sSQLADO & "WHERE ((Deliveries.[Order]=" & CStr(lOrdNum) & " )) "
            End If

            ' Zero and null are both treated as "not invoiced" for the delivery and for the
            ' header.
            sSQLADO = sSQLADO & "AND (((Deliveries.Invoice=0) OR (Deliveries.Invoice) Is Null)) "
            sSQLADO = sSQLADO & "AND (((MLO002.Orhnuminv=0) OR (MLO002.Orhnuminv) Is Null)) "

            If g_nDatabaseType = 2 Then
                sSQLADO = sSQLADO & "ORDER BY Deliveries.Order "
            Else
                sSQLADO = sSQLADO & "ORDER BY Deliveries.[Order] "
            End If

            rsADOwh = New DataView
            rsADOwh = BLLDF.ExecuteDataTable(1, sSQLADO).DefaultView

            CheckDeliveryNotes = rsADOwh.Count > 0

        Catch e As Exception

        End Try

    End Function

#End Region

End Class
