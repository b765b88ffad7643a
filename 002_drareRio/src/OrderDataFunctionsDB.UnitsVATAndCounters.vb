' Looks up reference data used when building orders: unit descriptions and pack details, VAT rates
' and accounts, stock available against a backlog, report names, order types and delivery
' conditions. It also hands out free transaction and voucher numbers. Most lookups go through
' FindADORecord with a key name, a field and a "::"-prefixed value, and read only the first
' matching row. Every method catches all exceptions and returns whatever default or partial value
' it had set, so callers get empty strings or zero instead of errors.
Option Strict Off
Option Explicit On

Partial Public Class OrderDataFunctionsDB

#Region "GetValue One Record"

    ''' <summary>
    ''' Queries Units directly by Description1, doubling single quotes so the value stays inside the
    ''' SQL literal. nWhat 0 returns PackQty and 1 returns PackDesc. Any other nWhat, or no matching
    ''' row, returns an empty string.
    ''' </summary>
    Public Function ReturnUnitsDetails(ByVal sWhat As String, ByVal nWhat As Short) As String

        ReturnUnitsDetails = String.Empty

        Try

            Dim sSQL As String
            Dim adoReturnUnitsDetails As DataView

            sSQL = "SELECT [Units].[PackQty], [Units].[PackDesc] "
            sSQL = sSQL & "FROM [Units] "
            sSQL = sSQL & "WHERE (([Units].[Description1]='" & Replace(sWhat, "'", "''") & "')) "

            adoReturnUnitsDetails = New DataView

            adoReturnUnitsDetails = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            If adoReturnUnitsDetails.Count > 0 Then
                Select Case nWhat
                    Case 0 : ReturnUnitsDetails = Format(adoReturnUnitsDetails(0)("PackQty").ToString, "{0}")
                    Case 1 : ReturnUnitsDetails = Format(adoReturnUnitsDetails(0)("PackDesc").ToString, "{0}")
                End Select
            Else
                ReturnUnitsDetails = ""
            End If

        Catch ex As Exception
        Finally

        End Try

    End Function

#End Region

#Region "Get Values from Tables"

    ''' <summary>
    ''' Returns the unit description in the requested language column. Out-of-range languages fall
    ''' back to 1, so nLanguage 2 reads Description2 and nLanguage 5 reads Description1.
    ''' </summary>
    Public Function ReturnUnits(ByVal sWhatUnits As String, Optional ByVal nLanguage As Short = 1) As String

        ReturnUnits = String.Empty

        Try

            Dim sWhatCol As String
            Dim adoReturnUnits As DataView

            If sWhatUnits <> "" Then

                If nLanguage <= 0 Or nLanguage > 3 Then nLanguage = 1

                sWhatCol = "Description" & Format(nLanguage, "")

                adoReturnUnits = New DataView

                If FindADORecord(1, 1, adoReturnUnits, "Units_Description1Key", "Description1", "::" & sWhatUnits, "", False) Then
                    ReturnUnits = Format(adoReturnUnits(0).Item(sWhatCol).ToString, "{0}")
                    ' An empty translation falls back to the Description1 text. If that is empty
                    ' too, or no unit matches, the input code itself is returned.
                    If ReturnUnits = "" And nLanguage <> 1 Then ReturnUnits = Format(adoReturnUnits(0).Item("Description1").ToString, "{0}")
                End If

                If ReturnUnits = "" Then ReturnUnits = sWhatUnits

            End If

        Catch ex As Exception
        Finally

        End Try

    End Function

    ''' <summary>
    ''' Only VAT categories with Vattype "1" yield a rate, and all others return 0. When Vatdate2
    ''' holds a date on or before dVATDate, the newer Vatpercent2 applies. Otherwise, including when
    ''' Vatdate2 is blank, Vatpercent applies.
    ''' </summary>
    Public Function GetVATp(ByVal sWhatCode As String, ByVal dVATDate As Date) As Double

        GetVATp = 0.0#

        Try

            Dim adoGetVATp As DataView

            GetVATp = 0.0#

            If sWhatCode <> "" Then

                adoGetVATp = New DataView

                If FindADORecord(0, 1, adoGetVATp, "MLG004_VatcatKey", "Vatcat", "::" & sWhatCode, "", False) Then
                    If Format(adoGetVATp(0)("Vattype").ToString, "{0}") = "1" Then
                        If g_OrderDataFunctions.GetDate(Format(adoGetVATp(0)("Vatdate2").ToString, "{0}")) <> "" Then
                            If Date.Parse(Format(adoGetVATp(0)("Vatdate2").ToString, "{0}")) <= dVATDate Then
                                GetVATp = g_DataFunctions.GetValue1(Format(adoGetVATp(0)("Vatpercent2").ToString, "{0}"))
                            Else
                                GetVATp = g_DataFunctions.GetValue1(Format(adoGetVATp(0)("Vatpercent").ToString, "{0}"))
                            End If
                        Else
                            GetVATp = g_DataFunctions.GetValue1(Format(adoGetVATp(0)("Vatpercent").ToString, "{0}"))
                        End If
                    End If
                End If

            End If

        Catch ex As Exception
        Finally

        End Try

    End Function

    ''' <summary>
    ''' Returns the Vatnumvat account for a VAT category code, or an empty string when none matches.
    ''' </summary>
    Public Function GetVATAcct(ByVal nWhatCat As String) As String

        GetVATAcct = String.Empty

        Try

            Dim adoGetVATAcct As DataView

            adoGetVATAcct = Nothing

            If FindADORecord(0, 1, adoGetVATAcct, "MLG004_VatcatKey", "Vatcat", "::" & nWhatCat, "", False) Then
                GetVATAcct = Format(adoGetVATAcct(0)("Vatnumvat").ToString, "{0}")
            End If

        Catch ex As Exception
        Finally

        End Try

    End Function

    ''' <summary>
    ''' Maps the item through the OLI001 table first, replacing Origartnum with Orealartnum when an
    ''' entry exists, so stock is read for the real article. The result is the backlog capped by the
    ''' quantity on hand. For example, backlog 8 and stock 5 gives 5, and backlog 3 and stock 5
    ''' gives 3. Zero or negative stock gives 0.
    ''' </summary>
    Public Function GetFromStocks(ByVal sItem As Object, ByVal dBackLog As Object) As Double

        GetFromStocks = 0

        Try

            Dim dStockLevel As Double
            Dim adoGetFromStocks As DataView
            Dim adoGetFromStocks2 As DataView

            adoGetFromStocks2 = Nothing
            adoGetFromStocks = Nothing

            If FindADORecord(0, 1, adoGetFromStocks2, "OLI001_Primarykey", "Origartnum", "::" & sItem, "", False) Then
                sItem = Format(adoGetFromStocks2(0)("Orealartnum").ToString, "{0}")
            End If

            GetFromStocks = 0

            If FindADORecord(0, 1, adoGetFromStocks, "MLI001_ArtnumKey", "Artnum", "::" & sItem, "", False) Then
                dStockLevel = g_DataFunctions.GetValue1(Format(adoGetFromStocks(0)("Artqtyonhand").ToString, ""))
                If dStockLevel > 0 Then
                    If dBackLog > dStockLevel Then
                        GetFromStocks = dStockLevel
                    Else
                        GetFromStocks = dBackLog
                    End If
                End If
            End If

        Catch ex As Exception
        Finally

        End Try

    End Function

    ''' <summary>
    ''' Starts from the counter stored under ARCTR1 (at least 1) and steps upward until no MLD005
    ''' row has that DebTranNr1. For example, stored 100 with 100 and 101 taken returns 102.
    ''' </summary>
    Public Function GetTranCounter() As Integer

        GetTranCounter = 0

        Try

            Dim nOldTranCounter As Integer
            Dim adoGetTranCounter As DataView
            Dim sName As String
            Dim Found As Boolean

            adoGetTranCounter = New DataView

            sName = GetCTF("ARCTR1", "1")
            GetTranCounter = F.GVal(sName)
            nOldTranCounter = GetTranCounter
            If GetTranCounter <= 0 Then GetTranCounter = 1

            Do Until Found

                ' Unlike the other lookups, the counter is passed without the "::" prefix.
                If FindADORecord(1, 1, adoGetTranCounter, "MLD005_DebTranNr1Key", "DebTranNr1", GetTranCounter, "", False) Then
                    Found = False
                Else
                    Found = True
                End If

                If Not Found Then
                    GetTranCounter = GetTranCounter + 1
                End If

            Loop

            ' The free number itself is written back, and only when it differs from the stored
            ' value. The next call therefore probes that same number again until a row uses it.
            If GetTranCounter <> nOldTranCounter Then
                Found = SaveCTF("ARCTR1", Format(GetTranCounter, ""))
            End If

        Catch ex As Exception
        Finally

        End Try

    End Function

    ''' <summary>
    ''' Keys of zero or below return an empty string without a lookup.
    ''' </summary>
    Public Function GetReportName(ByVal nReport As Short, ByVal lWhatKey As Integer) As String

        GetReportName = String.Empty

        Try

            Dim sKey As String
            Dim sKeyValue As String
            Dim adoGetReportName As DataView

            If lWhatKey > 0 Then

                adoGetReportName = Nothing

                'Module=1; Report=4; Key=1
                sKey = "Module;Report;Key"
                ' nReport 3 and lWhatKey 7 give the key value "1;4;1;3;1;7", pairing positionally
                ' with the three field names.
                sKeyValue = "1;4;1;" & CStr(nReport) & ";1;" & CStr(lWhatKey)

                If FindADORecord(0, 1, adoGetReportName, "Report Names", sKey, sKeyValue, "", False) Then
                    GetReportName = Format(adoGetReportName(0)("Name").ToString, "{0}")
                End If

            End If

        Catch ex As Exception
        Finally

        End Try

    End Function

    ''' <summary>
    ''' Seeds the voucher number from the Text column of the MLCTF row whose Code is sWhatCounter.
    ''' </summary>
    Public Function GetCounterValueB(ByVal sWhatCounter As String, ByVal sWhatType As String) As Integer

        GetCounterValueB = 0

        Try

            Dim adoGetCounterValueB As DataView
            Dim i As Short
            Dim blnFound As Short

            If F.Length(sWhatCounter) > 0 Then

                adoGetCounterValueB = Nothing

                If FindADORecord(0, 1, adoGetCounterValueB, "MLCTF_PrimaryKey", "Code", "::" & sWhatCounter, "", False) Then
                    Do
                        i = i + 1
                    Loop Until i > 10
                    GetCounterValueB = F.GVal(Format(adoGetCounterValueB(0)("Text").ToString, "{0}"))
                End If

            End If

            ' A missing or non-positive counter starts the search at 1.
            If GetCounterValueB <= 0 Then GetCounterValueB = 1

            ' Steps upward until no MLD005 row has that Debvoucher and returns the first free
            ' number without saving it. blnFound is a Short, so True converts to -1, Not gives 0,
            ' and the loop ends.
            Do While Not blnFound
                adoGetCounterValueB = Nothing
                blnFound = Not FindADORecord(0, 1, adoGetCounterValueB, "MLD005_DebvoucherKey", "Debvoucher", "::" & Format(GetCounterValueB, ""), "", False)
                If Not blnFound Then GetCounterValueB = GetCounterValueB + 1
            Loop

        Catch ex As Exception
        Finally

        End Try

    End Function

    ''' <summary>
    ''' Returns the Description for an order type code, or an empty string when no code matches.
    ''' </summary>
    Public Function GetOrderType(ByVal sWhatCode As String) As String

        GetOrderType = String.Empty

        Try

            Dim adoOrderType As DataView

            adoOrderType = Nothing

            If FindADORecord(0, 1, adoOrderType, "OrderType_PrimaryKey", "Code", "::" & sWhatCode, "", False) Then
                GetOrderType = Format(adoOrderType(0)("Description").ToString, "{0}")
            End If

        Catch ex As Exception
        Finally

        End Try

    End Function

    ''' <summary>
    ''' Returns the Description for a delivery condition code, or an empty string when no code
    ''' matches.
    ''' </summary>
    Public Function GetDeliveryCondition(ByVal sWhatCode As String) As String

        GetDeliveryCondition = String.Empty

        Try

            Dim adoDeliveryCondition As DataView

            adoDeliveryCondition = Nothing

            If FindADORecord(0, 1, adoDeliveryCondition, "DeliveryCondition_PrimaryKey", "Code", "::" & sWhatCode, "", False) Then
                GetDeliveryCondition = Format(adoDeliveryCondition(0)("Description").ToString, "{0}")
            End If

        Catch ex As Exception
        Finally

        End Try

    End Function

#End Region

End Class
