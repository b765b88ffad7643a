' Reads order headers, customers, addresses, items, units, payment conditions and delivery notes,
' and turns them into the flags, names, dates and numbers used around orders and invoices. Keyed
' lookups go through FindADORecord, which is given an index name, a field and a value; when it
' reports a match, the first row of the view it fills is read. Other lookups build SQL text and
' run it through BLLDF.ExecuteDataTable. Several methods chain lookups: the order header in MLO002
' gives a customer number, MLC001 maps that to an address number, and MLA001 gives the name or
' language. Every method catches Exception, so a failed lookup or parse usually reaches the caller
' as whatever value was set before the failure.
Imports System.Data.SqlClient
Imports System.Resources

Partial Public Class OrderDataFunctionsDB

    ''' <summary>
    ''' Returns True when the order has at least one delivery note with no invoice yet, meaning
    ''' Invoice is 0 or Null. The inner join to MLO002 keeps only deliveries whose order header
    ''' still exists.
    ''' </summary>
    Public Function CheckDeliveryNotes75(ByVal lOrdNum As Integer) As Boolean
        Try
            CheckDeliveryNotes75 = False
            ' Any nonzero order number converts to True here, so order 0 skips the query and the
            ' function returns False.
            If lOrdNum Then
                Dim dvData As DataView
                Dim sSQL75 As String

                ' Database type 2 needs schema-qualified table names and unbracketed identifiers;
                ' every other type uses bracketed names such as [Order] and [Date].
                If g_nDatabaseType = 2 Then
                    sSQL75 = "SELECT Deliveries.Nr, Deliveries.Date FROM MIVELOR.DELIVERIES AS Deliveries "
                    sSQL75 = sSQL75 & "INNER JOIN MIVELOR.MLO002 AS MLO002 ON Deliveries.Order=MLO002.Orhnum "
                    sSQL75 = sSQL75 & "WHERE ((Deliveries.Order=" & CStr(lOrdNum) & " )) "
                Else
                    sSQL75 = "SELECT Deliveries.[Nr], Deliveries.[Date] FROM Deliveries "
                    sSQL75 = sSQL75 & "INNER JOIN MLO002 ON Deliveries.[Order]=MLO002.Orhnum "
                    sSQL75 = sSQL75 & "WHERE ((Deliveries.[Order]=" & CStr(lOrdNum) & " )) "
                End If
                ' The Invoice test is appended after the branch because both SQL dialects accept
                ' it unchanged.
                sSQL75 = sSQL75 & "AND (((Deliveries.Invoice=0) OR (Deliveries.Invoice) Is Null)) "
                If g_nDatabaseType = 2 Then
                    sSQL75 = sSQL75 & "ORDER BY Deliveries.Order "
                Else
                    sSQL75 = sSQL75 & "ORDER BY Deliveries.[Order] "
                End If

                dvData = New DataView
                dvData = BLLDF.ExecuteDataTable(1, sSQL75).DefaultView
                If dvData.Count > 0 Then CheckDeliveryNotes75 = True
            End If
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Returns True only when the item's Artforcurrency text equals sFC. If the item is not found
    ''' or the lookup throws, the result stays False.
    ''' </summary>
    Public Function CheckFC(ByVal sFC As String, ByVal sWhatItem As String) As Boolean
        Try
            CheckFC = False
            Dim data As New DataView
            ' Text keys such as item numbers, group codes, condition codes and deposit codes get a
            ' "::" prefix throughout this class. Order, customer, address and unit numbers are
            ' passed bare.
            If FindADORecord(0, 1, data, "MLI001_ArtnumKey", "Artnum", "::" & sWhatItem, "", False) Then
                CheckFC = (Format(data.Item(0).Item("Artforcurrency").ToString, "{0}") = sFC)
            End If
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Treats an order as printed if it has a document date, a quote number or a confirmation
    ''' number. For example, an empty Orhdatedoc with Orhnumqtn 0 and Orhnumcon 12 gives True.
    ''' </summary>
    Public Function InvoicePrinted(ByVal lOrdNr As Integer) As Boolean
        Dim bPrinted As Boolean
        Try
            Dim data As New DataView
            If FindADORecord(1, 1, data, "MLO002_Orhnumkey", "Orhnum", CStr(lOrdNr), "", False) Then
                ' A blank date is checked first because DateTime.Parse would throw on an empty
                ' string and the catch would then leave the result False.
                If Trim(data(0).Item("Orhdatedoc").ToString) = "" Then
                    bPrinted = False
                Else
                    ' A parsed date only counts as printed if its OLE value is nonzero, so a
                    ' stored zero date is treated as not printed.
                    bPrinted = (DateTime.Parse(Format(data(0).Item("Orhdatedoc").ToString, "{0}")).ToOADate <> 0)
                End If
                bPrinted = bPrinted Or (g_DataFunctions.GetValue1(Format(data(0).Item("Orhnumqtn").ToString, "{0}")) <> 0)
                bPrinted = bPrinted Or (g_DataFunctions.GetValue1(Format(data(0).Item("Orhnumcon").ToString, "{0}")) <> 0)
            End If
            ' When the order is not found, bPrinted keeps its default of False.
            InvoicePrinted = bPrinted
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Translates a unit description into the language of the order's customer. The chain is order
    ''' to customer, customer to address, address to language, then a Units row found by its
    ''' Description1 text.
    ''' </summary>
    Public Function GetUnitDescB(ByVal sOrder As String, ByVal sOrig As String) As String
        GetUnitDescB = String.Empty
        Dim sCusAdrNr As String
        Dim dvDummy As DataView
        Dim sCus As String
        Dim sTemp As String

        Try
            ' sOrig is assigned first, so any missing link in the chain, any language other than 1
            ' to 3, or an exception returns the original text unchanged.
            GetUnitDescB = sOrig
            ' CLng throws on a non-numeric order string, and the catch then returns sOrig.
            sTemp = "SELECT [MLO002].Orhcusnum FROM [MLO002] WHERE ([MLO002].Orhnum=" & CLng(sOrder) & ")"
            dvDummy = New DataView
            dvDummy = BLLDF.ExecuteDataTable(1, sTemp).DefaultView
            If dvDummy.Count > 0 Then
                sCus = Format(dvDummy(0).Item("Orhcusnum").ToString, "{0}")
                sTemp = "SELECT [MLC001].Cusadnum FROM [MLC001] WHERE ([MLC001].Cusnum=" & sCus & ")"
                dvDummy = New DataView
                dvDummy = BLLDF.ExecuteDataTable(1, sTemp).DefaultView
                If dvDummy.Count > 0 Then
                    sCusAdrNr = Format(dvDummy(0).Item("Cusadnum").ToString, "{0}")

                    sTemp = "SELECT [MLA001].Adrlang FROM [MLA001] WHERE ([MLA001].Adrnum=" & sCusAdrNr & ")"
                    dvDummy = New DataView
                    dvDummy = BLLDF.ExecuteDataTable(1, sTemp).DefaultView
                    If dvDummy.Count > 0 Then
                        ' sCusAdrNr is reused here to hold the address language code rather than
                        ' an address number.
                        sCusAdrNr = Format(dvDummy(0).Item("Adrlang").ToString, "{0}")

                        ' Single quotes in sOrig are doubled so the text stays inside the SQL
                        ' string literal. The match is on Description1 only, so sOrig is expected
                        ' to be the language 1 wording.
                        sTemp = "SELECT [Units].* FROM [Units] WHERE ([Units].Description1='" & Replace(sOrig, "'", "''") & "')"
                        dvDummy = New DataView
                        dvDummy = BLLDF.ExecuteDataTable(1, sTemp).DefaultView
                        If dvDummy.Count > 0 Then
                            Select Case sCusAdrNr
                                Case "1"
                                    GetUnitDescB = Format(dvDummy(0).Item("Description1").ToString, "{0}")
                                Case "2"
                                    GetUnitDescB = Format(dvDummy(0).Item("Description2").ToString, "{0}")
                                Case "3"
                                    GetUnitDescB = Format(dvDummy(0).Item("Description3").ToString, "{0}")
                            End Select
                        End If
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Returns the unit's description in the requested language. A unit number of 0 is never looked
    ''' up and yields an empty string.
    ''' </summary>
    Public Function GetUnitDesc(ByVal lNr As Integer, ByVal nLanguage As Short) As String
        GetUnitDesc = String.Empty
        Try
            Dim data As DataView
            If lNr Then
                data = Nothing
                If FindADORecord(1, 1, data, "Units_Primarykey", "Nr", CStr(lNr), "", False) Then
                    ' Languages outside 1 to 3 fall back to Description1.
                    Select Case nLanguage
                        Case 1 : GetUnitDesc = Format(data(0).Item("Description1").ToString, "{0}")
                        Case 2 : GetUnitDesc = Format(data(0).Item("Description2").ToString, "{0}")
                        Case 3 : GetUnitDesc = Format(data(0).Item("Description3").ToString, "{0}")
                        Case Else : GetUnitDesc = Format(data(0).Item("Description1").ToString, "{0}")
                    End Select
                    ' An empty translation also falls back to Description1. For example, nLanguage
                    ' 2 with a blank Description2 returns Description1.
                    If GetUnitDesc = "" Then GetUnitDesc = Format(data(0).Item("Description1").ToString, "{0}")
                End If
            End If
            Exit Function
        Catch exc As Exception
        End Try
    End Function

    ''' <summary>
    ''' Resolves a customer number to a name through two lookups: MLC001 gives the address number,
    ''' then MLA001 gives Adrname. If either record is missing, the result is an empty string.
    ''' </summary>
    Public Function GetCustomerName(ByVal lCusNr As Integer) As String

        GetCustomerName = String.Empty
        Dim lAdrNum As Integer
        Dim fExists As Boolean

        Try

            Dim data As DataView = Nothing
            Dim data2 As DataView = Nothing
            ' fExists records whether the customer was found, so the address lookup runs only when
            ' Cusadnum has been read.
            If FindADORecord(1, 1, data, "MLC001_CusnumKey", "Cusnum", CStr(lCusNr), "", False) Then
                lAdrNum = g_DataFunctions.GetValue1(Format(data(0).Item("Cusadnum").ToString, "{0}"))
                fExists = True
            End If

            If fExists Then
                If FindADORecord(1, 1, data2, "MLA001_AdrnumKey", "Adrnum", CStr(lAdrNum), "", False) Then
                    GetCustomerName = Format(data2(0).Item("Adrname").ToString, "{0}")
                Else
                    Exit Function
                End If
            Else
                Exit Function
            End If

        Catch exc As Exception

        End Try

    End Function

    ''' <summary>
    ''' Resolves an order number to the customer's name through three chained lookups: order header,
    ''' then customer, then address. Any missing link returns an empty string.
    ''' </summary>
    Public Function GetCustomerName1(ByVal lOrderNr As Integer) As String

        GetCustomerName1 = String.Empty
        Dim lCusNr As Integer
        Dim lAdrNum As Integer
        Dim fExists As Boolean

        Dim data As DataView = Nothing

        Try
            If FindADORecord(1, 1, data, "MLO002_Orhnumkey", "Orhnum", CStr(lOrderNr), "", False) Then
                lCusNr = g_DataFunctions.GetValue1(Format(data(0).Item("Orhcusnum").ToString, "{0}"))
                fExists = True
            End If

            If fExists Then
                Dim data1 As DataView = Nothing
                If FindADORecord(1, 1, data1, "MLC001_CusnumKey", "Cusnum", CStr(lCusNr), "", False) Then
                    lAdrNum = g_DataFunctions.GetValue1(Format(data1(0).Item("Cusadnum").ToString, "{0}"))
                    ' fExists is already True at this point; setting it again only keeps the guard
                    ' on the next step uniform.
                    fExists = True
                Else
                    Exit Function
                End If
            Else
                Exit Function
            End If

            If fExists Then
                Dim data2 As DataView = Nothing
                If FindADORecord(1, 1, data2, "MLA001_AdrnumKey", "Adrnum", CStr(lAdrNum), "", False) Then
                    GetCustomerName1 = Format(data2(0).Item("Adrname").ToString, "{0}")
                Else
                    Exit Function
                End If
            Else
                Exit Function
            End If

        Catch exc As Exception

        End Try

    End Function

    ''' <summary>
    ''' Returns the Grploc value of an item group. The integer code is concatenated after the "::"
    ''' prefix, so group 7 is looked up as "::7".
    ''' </summary>
    Public Function GetLocGroup(ByVal sCode As Integer) As String
        GetLocGroup = String.Empty

        Try

            Dim data As DataView = Nothing
            If FindADORecord(0, 1, data, "MLI007_GrpnumKey", "Grpnum", "::" & sCode, "", False) Then
                GetLocGroup = Format(data.Item(0).Item("Grploc").ToString, "{0}")
            End If
        Catch exc As Exception
        End Try
    End Function

    ''' <summary>
    ''' Returns Adrname for an address number, or an empty string if the address is not found.
    ''' </summary>
    Public Function GetCustomerName2(ByVal lAdrnum As Long) As String

        GetCustomerName2 = String.Empty
        Try
            Dim data As DataView = Nothing
            If FindADORecord(1, 1, data, "MLA001_AdrnumKey", "Adrnum", CStr(lAdrnum), "", False) Then
                GetCustomerName2 = Format(data(0).Item("Adrname").ToString, "{0}")
            Else
                Exit Function
            End If
        Catch exc As Exception
        End Try
    End Function

    ''' <summary>
    ''' The return value and the two ByRef outputs describe the delivery date in one of two ways.
    ''' When the order's delivery flag is set, the result is 0, the free text goes to sText and
    ''' bFlag becomes True. Otherwise the result is Orhdeldate as an OLE date number.
    ''' </summary>
    Public Function GetDeliveryDate(ByVal lOrdNr As Integer, ByRef sText As String, ByRef bFlag As Boolean) As Double
        Try

            GetDeliveryDate = 0
            ' The ByRef outputs are reset before the lookup, so a missing order or a failed parse
            ' leaves the caller with 0, an empty text and False.
            bFlag = False
            sText = ""
            Dim data As DataView = Nothing
            If FindADORecord(1, 1, data, "MLO002_Orhnumkey", "Orhnum", CStr(lOrdNr), "", False) Then

                If g_OrderDataFunctions.GetBoolean(Format(data(0).Item("Orhdelflag").ToString, "{0}")) = True Then
                    sText = Format(data(0).Item("Orhdeltext").ToString, "{0}")
                    bFlag = True
                Else
                    GetDeliveryDate = DateTime.Parse(Format(data(0).Item("Orhdeldate").ToString, "{0}")).ToOADate
                End If
            Else
                Exit Function
            End If

        Catch exc As Exception
        End Try
    End Function

    ''' <summary>
    ''' Builds a caption such as "Confirmation 345, " followed by Orhdateor formatted with the given
    ''' format. It returns an empty string when the order has no confirmation number.
    ''' </summary>
    Public Function GetConfirmationInfo(ByVal lOrder As Integer, ByVal sWhat As String, ByVal g_sDateFormat As String) As String
        Dim lConNr As Integer
        GetConfirmationInfo = String.Empty

        Try
            Dim data As DataView = Nothing
            If FindADORecord(1, 1, data, "MLO002_Orhnumkey", "Orhnum", CStr(lOrder), "", False) Then
                lConNr = g_DataFunctions.GetValue1(Format(data(0).Item("Orhnumcon").ToString, "{0}"))
            End If
            ' lConNr stays 0 when the order is not found, so data is only indexed when the lookup
            ' has filled it.
            If lConNr Then
                GetConfirmationInfo = sWhat & " " & Format(lConNr, "0") & ", " & Format(data(0).Item("Orhdateor"), g_sDateFormat)
            Else
                GetConfirmationInfo = ""
            End If

        Catch exc As Exception
        End Try

    End Function

    ''' <summary>
    ''' Scans the condition's three "Days n" columns and keeps the last positive value. For example,
    ''' Days 1 = 10, Days 2 = 30 and Days 3 = 0 give 30. The result is 0 if the code is not found or
    ''' no column is positive.
    ''' </summary>
    Public Function GetCondition(ByVal sWhatTemp As String) As Short
        Try

            Dim nTemp As Short
            Dim i As Short
            Dim data As DataView = Nothing
            If FindADORecord(0, 1, data, "Conditions_PrimaryKey", "Code", "::" & sWhatTemp, "", False) Then
                For i = 1 To 3
                    ' Format(i, "") yields "1", "2" or "3", producing the column names "Days 1" to
                    ' "Days 3".
                    nTemp = g_DataFunctions.GetValue1(Format(data(0).Item("Days " & Format(i, "")).ToString, "{0}"))
                    If nTemp > 0 Then
                        GetCondition = nTemp
                    End If
                Next i
            End If
        Catch exc As Exception
        End Try

    End Function

    ''' <summary>
    ''' Returns the discount percent of the first tier whose day limit is not exceeded. For example,
    ''' with Days 10/30/60, Percent 2/1/0 and dDays 15, tier 2 matches and returns 1. With dDays 70,
    ''' no tier matches and the result is 0.
    ''' </summary>
    Public Function GetConditionDisc(ByVal sWhatTemp As String, ByVal dDays As Double) As Double
        Try
            Dim i As Integer
            ' An empty condition code skips the lookup and returns 0.
            If Len(sWhatTemp) > 0 Then
                Dim data As DataView = Nothing
                If FindADORecord(0, 1, data, "Conditions_PrimaryKey", "Code", "::" & sWhatTemp, "", False) Then
                    For i = 1 To 3
                        ' A blank Days column gives Val = 0, so that tier only matches when dDays
                        ' is 0 or less.
                        If dDays <= Val(Format(data(0).Item("Days " & Format(i, "")).ToString, "{0}")) Then
                            GetConditionDisc = g_DataFunctions.GetValue1(Format(data(0).Item("Percent " & Format(i, "")).ToString, "{0}"))
                            Exit For
                        End If
                    Next i
                End If
            End If
        Catch exc As Exception
        End Try

    End Function

    ''' <summary>
    ''' Returns the storage location of an item, but only when the stock flag passed in is True and
    ''' the item number is not blank; otherwise it returns an empty string.
    ''' </summary>
    Public Function GetArtLocation(ByVal sItem As String, ByVal g_bStckModOK As Boolean) As String
        GetArtLocation = String.Empty
        Dim data As DataView

        Try
            If Not g_bStckModOK Or Trim(sItem) = "" Then Exit Function

            data = Nothing
            ' The OLI001 table maps an original item number to a real one. When a mapping exists,
            ' the location is read from the mapped item; otherwise the given number is used as is.
            If FindADORecord(0, 1, data, "OLI001_Primarykey", "Origartnum", "::" & sItem, "", False) Then
                sItem = Format(data.Item(0).Item("Orealartnum").ToString, "{0}")
            End If

            data = Nothing
            If FindADORecord(0, 1, data, "MLI001_ArtnumKey", "Artnum", "::" & sItem, "", False) Then
                GetArtLocation = Format(data.Item(0).Item("Artloc").ToString, "{0}")
            End If

        Catch exc As Exception
        End Try
    End Function

    ''' <summary>
    ''' Returns the first-language description (Grpdesc1) of an item group, or an empty string if
    ''' the group is not found.
    ''' </summary>
    Public Function GetArtGrpName(ByVal sNr As String) As String
        GetArtGrpName = String.Empty

        Dim data As DataView
        Try
            data = Nothing
            If FindADORecord(0, 1, data, "MLI007_GrpnumKey", "Grpnum", "::" & sNr, "", False) Then
                GetArtGrpName = Format(data.Item(0).Item("Grpdesc1").ToString, "{0}")
            End If

        Catch exc As Exception
        End Try

    End Function

    ''' <summary>
    ''' Finds the delivery address number (nWhat 0) or the correspondence address number (nWhat 1)
    ''' of the order header carrying invoice number lInv. Only rows with a positive address number
    ''' are considered, and the first one is used.
    ''' </summary>
    Public Function GetDelCorrAdr(ByVal lInv As Long, ByVal nWhat As Integer) As Long
        Dim data As DataView = Nothing
        Dim sTemp As String = String.Empty
        Try
            Select Case nWhat
                Case 0 'nWhat=0 -> Delivery address
                    sTemp = "SELECT MLO002.Orhdeladnr FROM MLO002 "
                    sTemp = sTemp & "WHERE ((MLO002.Orhnuminv =" & lInv & ")) "
                    sTemp = sTemp & "AND ((MLO002.Orhdeladnr>0)) "
                Case 1 'nWhat=1 -> Corr. address
                    sTemp = "SELECT MLO002.Orhcorradnr FROM MLO002 "
                    sTemp = sTemp & "WHERE ((MLO002.Orhnuminv =" & lInv & ")) "
                    sTemp = sTemp & "AND ((MLO002.Orhcorradnr>0)) "
            End Select

            data = New DataView
            data = BLLDF.ExecuteDataTable(1, sTemp).DefaultView
            If data.Count > 0 Then
                Select Case nWhat
                    Case 0 : GetDelCorrAdr = F.GVal(Format(data.Item(0).Item("Orhdeladnr").ToString, "{0}"))
                    Case 1 : GetDelCorrAdr = F.GVal(Format(data.Item(0).Item("Orhcorradnr").ToString, "{0}"))
                End Select
            End If
        Catch exc As Exception

        End Try

    End Function

    ''' <summary>
    ''' Returns the supplier's item number (Artnumsup), or an empty string when the stock flag is
    ''' off, the item is blank or the item is not found.
    ''' </summary>
    Public Function GetArtNumSupp(ByVal sItem As String, ByVal g_bStckModOK As Boolean) As String
        Try

            GetArtNumSupp = ""
            If Not g_bStckModOK Or Trim(sItem) = "" Then Exit Function

            Dim data As DataView = Nothing
            If FindADORecord(0, 1, data, "MLI001_ArtnumKey", "Artnum", "::" & sItem, "", False) Then
                GetArtNumSupp = Format(data.Item(0).Item("Artnumsup").ToString, "{0}")
            End If
        Catch exc As Exception
        End Try
    End Function

    ''' <summary>
    ''' Returns the line weight as text and adds it to the caller's running total in dTotalWeight.
    ''' For example, Artweight 0.25 with dQty 4 adds 1 to the total and returns 1 in the "standard"
    ''' numeric format.
    ''' </summary>
    Public Function GetArtWeight(ByVal sItem As String, ByVal dQty As Double, ByRef dTotalWeight As Double, ByVal g_bStckModOK As Boolean) As String
        Dim dWeight As Double
        Try
            GetArtWeight = ""
            ' When the stock flag is off or the item is blank, a formatted zero is returned and
            ' the running total is left as it was.
            If Not g_bStckModOK Or Trim(sItem) = "" Then Return Format(0, "standard")

            Dim data As DataView = Nothing
            If FindADORecord(0, 1, data, "MLI001_ArtnumKey", "Artnum", "::" & sItem, "", False) Then
                dWeight = g_DataFunctions.GetValue1(Format(data.Item(0).Item("Artweight").ToString, "{0}")) * dQty
                dTotalWeight = dTotalWeight + dWeight
                ' An item that is not found returns an empty string, unlike the formatted zero
                ' from the guard above, and the total is unchanged.
                GetArtWeight = Format(dWeight, "standard")
            End If

        Catch exc As Exception
        End Try
    End Function

    ''' <summary>
    ''' Reads the item's long description for language nLang: Artdesl plus the number when bText is
    ''' True, and the "ex" column otherwise.
    ''' </summary>
    Public Function GetArtText(ByVal sItem As String, ByVal nLang As Short, Optional ByVal bText As Boolean = True) As String
        Dim data As DataView
        GetArtText = String.Empty
        data = Nothing

        Try
            GetArtText = ""
            If FindADORecord(0, 1, data, "MLI001_ArtnumKey", "Artnum", "::" & sItem, "", False) Then
                If bText Then
                    GetArtText = data.Item(0).Item("Artdesl" & CStr(nLang)).ToString
                Else
                    GetArtText = data.Item(0).Item("Artdesl" & CStr(nLang) & "ex").ToString
                End If
            End If

        Catch exc As Exception
            ' A language number with no matching column makes the row indexer throw. The catch
            ' then reads the language 1 column of the same row, so nLang 5 falls back to Artdesl1.
            If bText Then
                GetArtText = data.Item(0).Item("Artdesl1").ToString
            Else
                GetArtText = data.Item(0).Item("Artdesl1ex").ToString
            End If
        End Try

    End Function

    ''' <summary>
    ''' Picks the most relevant date of an order as an OLE date number. The document date is used
    ''' first; next the delivery date, if the delivery flag is off and that date is set; and last
    ''' the order date. It returns 0 when the order is not found.
    ''' </summary>
    Private Function GetOrderDate(ByVal sWhatNr As String) As Double
        Try
            Dim data As DataView = Nothing
            If FindADORecord(1, 1, data, "MLO002_Orhnumkey", "Orhnum", F.GVal(sWhatNr), "", False) Then
                If g_OrderDataFunctions.GetDate(Format(data(0).Item("Orhdatedoc").ToString, "{0}")) <> "" Then
                    Dim dOrderDate As Date
                    dOrderDate = DateTime.Parse(Format(data(0).Item("Orhdatedoc").ToString, "{0}"))
                    GetOrderDate = dOrderDate.ToOADate
                ElseIf Not g_OrderDataFunctions.GetBoolean(Format(data(0).Item("Orhdelflag").ToString, "{0}")) And g_OrderDataFunctions.GetDate(Format(data(0).Item("Orhdeldate").ToString, "{0}")) <> "" Then
                    Dim dOrderDate As Date
                    dOrderDate = DateTime.Parse(Format(data(0).Item("Orhdeldate").ToString, "{0}"))
                    GetOrderDate = dOrderDate.ToOADate
                Else
                    Dim dOrderDate As Date
                    dOrderDate = DateTime.Parse(Format(data(0).Item("Orhdateor").ToString, "{0}"))
                    GetOrderDate = dOrderDate.ToOADate
                End If
            End If
        Catch exc As Exception
        End Try
    End Function

    ''' <summary>
    ''' Returns the Amount of a deposit code, or 0 when the code is not found. Amount is read with
    ''' GetValue and False rather than the GetValue1 used elsewhere.
    ''' </summary>
    Public Function GetDeposit(ByVal sCode As String) As Double
        Try
            Dim data As New DataView
            If FindADORecord(0, 1, data, "Deposit Codes", "Code", "::" & sCode, "", False) Then
                GetDeposit = g_DataFunctions.GetValue(Format(data.Item(0).Item("Amount").ToString, "{0}"), False)
            End If

        Catch exc As Exception
        End Try
    End Function

    ''' <summary>
    ''' Returns the order header's discount percent Orhdisc, or 0 when the order is not found.
    ''' </summary>
    Public Function GetDiscountP(ByVal lOrder As Integer) As Double
        Try

            Dim data As DataView = Nothing
            If FindADORecord(1, 1, data, "MLO002_Orhnumkey", "Orhnum", CStr(lOrder), "", False) Then
                GetDiscountP = g_DataFunctions.GetValue1(Format(data(0).Item("Orhdisc").ToString, "{0}"))
            End If
        Catch exc As Exception
        End Try
    End Function

    ''' <summary>
    ''' Returns the Nr of the first ESRInfo row for the current company g_lCompanyNr. When there is
    ''' no row, the function returns Nothing rather than an empty string, because no default is
    ''' assigned.
    ''' </summary>
    Public Function GetESRInfo() As String
        Try
            Dim dvDummy As DataView
            Dim sSQL As String = String.Empty

            If g_nDatabaseType = 2 Then
                sSQL = "SELECT ESRInfo.Nr, ESRInfo.Description FROM MIVELOR.ESRINFO ESRInfo "
            Else
                sSQL = "SELECT ESRInfo.Nr, ESRInfo.Description FROM ESRInfo "
            End If

            sSQL = sSQL & "WHERE ((ESRInfo.Company=" & g_lCompanyNr & "))"

            dvDummy = New DataView
            dvDummy = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If dvDummy.Count > 0 Then
                GetESRInfo = Format(dvDummy.Item(0).Item("Nr").ToString, "{0}")
            End If
        Catch exc As Exception
        End Try
    End Function

    ''' <summary>
    ''' Returns the serial number stored for an object number. It returns an empty string when no
    ''' row matches, and Nothing if the query throws.
    ''' </summary>
    Public Function ReturnSerialNo(ByVal sWhat As String) As String
        Try
            Dim dvDummy As DataView
            Dim sSQL As String = String.Empty

            sSQL = "SELECT  [MLOBJ01].[ObjSerialNo] "
            sSQL = sSQL & "FROM [MLOBJ01] "
            ' sWhat passes through CheckForQuote and then GVal, and the result is inserted
            ' unquoted as a numeric comparison.
            sSQL = sSQL & "WHERE (([MLOBJ01].[Nr]=" & F.GVal(F.CheckForQuote(sWhat)) & ")) "

            dvDummy = New DataView
            dvDummy = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If dvDummy.Count > 0 Then
                ReturnSerialNo = Format(dvDummy(0).Item("ObjSerialNo").ToString, "{0}")
            Else
                ReturnSerialNo = ""
            End If
        Catch ex As Exception

        End Try
    End Function

End Class
