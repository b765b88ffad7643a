' Looks up single values from company, order header, item, VAT category, status, branch, customer,
' supplier, address, account and label records, each falling back to an empty string, zero, False
' or a caller-supplied default when nothing is found. Most methods call FindADORecord with a key
' name, a field and a value, then read a field from the first row of the DataView it fills.
' GetLabel5, ReturnAccountDesc and ReturnChartofAccounts instead build SQL text with doubled
' single quotes and run it through BLLDF.ExecuteDataTable. Shared state is g_lCompanyNr for
' company-scoped lookups and g_OrderDataFunctions/g_DataFunctions for converting field text to
' booleans, dates and numbers; GetLocLabel chains GetLabel5, an INI file and a numeric fallback.
' Every method wraps its work in a Try with an empty Catch, so a failed lookup or conversion
' returns whatever value had been assigned before the error.
Partial Public Class OrderDataFunctionsDB

    ''' <summary>
    ''' Filters Labels by company number, type and code, doubling any single quote in the two
    ''' strings so they stay inside the SQL literals; returns the Text of the first matching row, or
    ''' an empty string when no row matches or the query throws.
    ''' </summary>
    Public Function GetLabel5(ByVal lCoNr As Long, ByVal sType As String, ByVal sCode As String) As String
        Dim dView As DataView
        Dim intCoNr As Integer
        Dim strSQL As String
        GetLabel5 = ""
        Try
            ' Assigning to an Integer narrows the Long, so a company number outside Integer range
            ' throws an OverflowException here and the caught error leaves the result empty.
            intCoNr = Int(lCoNr)
            strSQL = "SELECT [Labels].* FROM [Labels] "
            strSQL = strSQL & "WHERE (([CompanyNr]=" & intCoNr & ")) "
            strSQL = strSQL & "AND (([Type]='" & Replace(sType, "'", "''") & "')) "
            strSQL = strSQL & "AND (([Code]='" & Replace(sCode, "'", "''") & "')) "

            dView = BLLDF.ExecuteDataTable(0, strSQL).DefaultView
            If dView.Count > 0 Then
                GetLabel5 = dView(0)("Text").ToString
            End If
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Reads the order header by Orhnum and converts Orhpartialinv through GetBoolean; bCol starts
    ''' False, so an order that isn't found or a failed read counts as not partially invoiced.
    ''' </summary>
    Public Function PartialInvoice(ByVal lOrder As Integer) As Boolean
        'Determines if Partial Invoice was done for this Invoice
        Dim dView As DataView
        Dim bCol As Boolean
        Try
            dView = New DataView

            If FindADORecord(1, 1, dView, "MLO002_Orhnumkey", "Orhnum", lOrder, "", False) Then
                bCol = g_OrderDataFunctions.GetBoolean(Format(dView(0)("Orhpartialinv").ToString, "{0}"))
            End If
        Catch ex As Exception
        Finally
        End Try
        PartialInvoice = bCol
    End Function
    ''' <summary>
    ''' The order header's ivcn value overrides the caller's VAT category: "iv" gives "D5" and "cn"
    ''' gives "5". For example, order "1234" with ivcn "cn" returns "5", while a missing order or a
    ''' blank ivcn returns sVatCat unchanged.
    ''' </summary>
    Public Function RetVatCat(ByVal sVatCat As String, ByVal sOrder As String) As String
        'Purpose:   Returns Vatcat of order
        Dim lWhatOrd As Integer
        Dim sInvCN As String
        Dim dView As DataView
        RetVatCat = String.Empty
        dView = New DataView
        Try
            ' The order number arrives as text and is converted by F.GVal before it is used as the
            ' Orhnum key.
            lWhatOrd = F.GVal(sOrder)
            If FindADORecord(1, 1, dView, "MLO002_Orhnumkey", "Orhnum", lWhatOrd, "", False) Then
                ' Reading ivcn has its own Try, so an error on this column is treated as a blank
                ' value and falls through to sVatCat. Without it, the outer Catch would end the
                ' method with an empty result.
                Try
                    sInvCN = Format(dView(0)("ivcn").ToString, "{0}")
                Catch ex As Exception
                    sInvCN = ""
                End Try
                ' The blank test trims the value but Select Case compares it untrimmed, so a value
                ' such as " iv" passes the test, matches neither case and leaves the result empty.
                If Trim$(sInvCN) <> "" Then
                    Select Case sInvCN
                        Case "iv"
                            RetVatCat = "D5"
                        Case "cn"
                            RetVatCat = "5"
                    End Select
                Else
                    RetVatCat = sVatCat
                End If
            Else
                RetVatCat = sVatCat
            End If
        Catch ex As Exception
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Chooses a text column on the VAT category row from the language and from whether dVATDate
    ''' has reached the category's Vatdate2. Language 1 reads Vattext and language 3 reads Vattext3;
    ''' once the date is reached, "B" is appended, giving VattextB or Vattext3B. An empty code
    ''' returns "" without a lookup.
    ''' </summary>
    Public Function ShowVATDesc(ByVal sWhatCode As String, ByVal nLanguage As Short, ByVal dVATDate As Date) As String
        'Purpose:   Displays the VAT text based on the language
        Dim dView As DataView
        Dim sFld As String
        Dim bFlag As Boolean
        ShowVATDesc = String.Empty
        Try
            If sWhatCode <> "" Then
                dView = Nothing
                If FindADORecord(0, 1, dView, "MLG004_VatcatKey", "Vatcat", "::" & sWhatCode, "", False) Then
                    ' When GetDate yields an empty string, Vatdate2 is treated as unset, so the
                    ' flag stays False and the texts without "B" are used.
                    If g_OrderDataFunctions.GetDate(Format(dView(0)("Vatdate2").ToString, "{0}")) <> "" Then
                        If Date.Parse(Format(dView(0)("Vatdate2").ToString, "{0}")) <= dVATDate Then
                            bFlag = True
                        Else
                            bFlag = False
                        End If
                    Else
                        bFlag = False
                    End If

                    If nLanguage = 1 Then
                        sFld = "Vattext"
                    Else
                        sFld = "Vattext" & nLanguage
                    End If
                    If bFlag Then
                        sFld = sFld & "B"
                    End If

                    ' If the language-specific column is empty, the language-1 column of the same
                    ' kind is used, for example Vattext3B falling back to VattextB.
                    If Format(dView(0)(sFld).ToString, "{0}") = "" Then
                        If bFlag Then
                            ShowVATDesc = Format(dView(0)("VattextB").ToString, "{0}")
                        Else
                            ShowVATDesc = Format(dView(0)("Vattext").ToString, "{0}")
                        End If
                    Else
                        ShowVATDesc = Format(dView(0)(sFld).ToString, "{0}")
                    End If


                End If
            End If
        Catch ex As Exception
        Finally
        End Try
    End Function
    ''' <summary>
    ''' Looks up the country by Code and returns its Name; an empty code or no match returns an
    ''' empty string.
    ''' </summary>
    Public Function ReturnCountryName(ByVal sWhatCode As String) As String
        'Purpose:   Displays the Country Name
        Dim dView As DataView
        ReturnCountryName = String.Empty
        Try
            If sWhatCode <> "" Then
                dView = Nothing
                If FindADORecord(0, 0, dView, "Country_CodeKey", "Code", "::" & sWhatCode, "", False) Then
                    ReturnCountryName = Format(dView(0)("Name").ToString, "{0}")
                End If
            End If
        Catch ex As Exception
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Reads the customer by Cusnum and returns "" when the customer is inactive, or when bWhatLock
    ''' is True and the customer is locked. Otherwise it starts with CusName and replaces it with
    ''' the Adrname of the address whose Adrnum equals the customer's Cusadnum, but only when that
    ''' lookup returns non-empty text.
    ''' </summary>
    Public Function ReturnCusName(ByVal lCNr As Long, ByVal bWhatLock As Boolean) As String
        'Purpose:   Returns Customer Name using Cusnum
        Dim dView As DataView
        Dim sTmp As String
        Dim lANr As Long
        ReturnCusName = ""
        dView = New DataView
        Try
            If FindADORecord(0, 1, dView, "MLC001", "Cusnum", lCNr, "", False) Then
                ' With bWhatLock False the And expression is always False, so the Lock column does
                ' not affect the result.
                If Not (bWhatLock And dView(0)("Lock")) Then
                    If Not dView(0)("Inactive") Then
                        lANr = F.GVal(dView(0)("Cusadnum").ToString)
                        ReturnCusName = dView(0)("CusName").ToString

                        'loads customer's name
                        sTmp = FindADORecordString(1, "MLA001", "Adrname", "Adrnum", lANr, "", True)
                        If Len(sTmp) > 0 Then
                            ReturnCusName = sTmp
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Reads the row of the current company g_lCompanyNr and returns whichever column the caller
    ''' names; a column name that doesn't exist throws and is caught, so the result is empty.
    ''' </summary>
    Public Function ReturnCompany(ByVal sWhatField As String) As String
        'Purpose:   Returns company address
        Dim dView As DataView = Nothing
        ReturnCompany = String.Empty
        Try
            If FindADORecord(1, 0, dView, "MLB001_CpynumKey", "Cpynum", g_lCompanyNr, "", False) Then
                ReturnCompany = Format(dView(0)(sWhatField).ToString, "{0}")
            End If
        Catch ex As Exception
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Works like RetVatCat but takes the account from the item: ivcn "iv" returns the item's
    ''' Artaccountnr and "cn" returns Artacctexpense. sAccount is returned when the order is missing
    ''' or ivcn is blank. If ivcn is set but the item isn't found, the result is an empty string
    ''' rather than sAccount.
    ''' </summary>
    Public Function RetAccount(ByVal sAccount As String, ByVal sArtnum As String, ByVal lOrdNr As Long) As String
        'Purpose:   Returns Account# based on order
        Dim sInvCN As String
        Dim dView1, dView As DataView
        RetAccount = String.Empty
        Try
            dView = New DataView
            dView1 = New DataView
            If FindADORecord(1, 1, dView, "MLO002_Orhnumkey", "Orhnum", lOrdNr, "", False) Then
                Try
                    sInvCN = Format(dView(0)("ivcn").ToString, "{0}")
                Catch ex As Exception
                    sInvCN = ""
                End Try
                If Trim$(sInvCN) <> "" Then
                    If FindADORecord(0, 1, dView1, "MLI001_ArtnumKey", "Artnum", "::" & sArtnum, "", False) Then
                        Select Case sInvCN
                            Case "iv"
                                RetAccount = Format(dView1(0)("Artaccountnr").ToString, "{0}")
                            Case "cn"
                                RetAccount = Format(dView1(0)("Artacctexpense").ToString, "{0}")
                        End Select
                    End If
                Else
                    RetAccount = sAccount
                End If
            Else
                RetAccount = sAccount
            End If
        Catch ex As Exception
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Queries MLG001 by Chanum, with quotes doubled, and returns the first row's Chatext; an empty
    ''' code skips the query.
    ''' </summary>
    Public Function ReturnAccountDesc(ByVal sWhatCode As String) As String
        'Purpose:   Returns Account description based on account
        Dim dView As DataView
        Dim strSQL As String
        ReturnAccountDesc = String.Empty
        Try
            If sWhatCode <> "" Then
                dView = Nothing
                strSQL = "SELECT [MLG001].* FROM [MLG001] WHERE (([Chanum]='" & Replace(sWhatCode, "'", "''") & "')) "
                dView = BLLDF.ExecuteDataTable(1, strSQL).DefaultView
                If dView.Count > 0 Then
                    ReturnAccountDesc = dView(0)("Chatext").ToString
                End If
            End If
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Follows the same pattern on the Chart of Accounts table, matching Code and returning
    ''' Description. The brackets are needed because the table name contains spaces.
    ''' </summary>
    Public Function ReturnChartofAccounts(ByVal sWhatCode As String) As String
        'Purpose:   Returns Account description based on account
        Dim dView As DataView
        Dim strSQL As String
        ReturnChartofAccounts = String.Empty
        Try
            If sWhatCode <> "" Then
                dView = Nothing
                strSQL = "SELECT [Chart of Accounts].* FROM [Chart of Accounts] WHERE (([Code]='" & Replace(sWhatCode, "'", "''") & "')) "

                dView = BLLDF.ExecuteDataTable(1, strSQL).DefaultView
                If dView.Count > 0 Then
                    ReturnChartofAccounts = dView(0)("Description").ToString
                End If
            End If
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Returns the order's delivery date Orhdeldate, falling back to the order date Orhdateor, and
    ''' uses today's date when neither is usable. If the order isn't found or an error occurs, the
    ''' function returns the default Date value.
    ''' </summary>
    Public Function ReturnHeaderSchedule(ByVal sOrder As String) As Date
        'Purpose:   Get deliver/collected date based on order
        Dim dView As New DataView
        Dim lWhatOrder As Integer
        Dim dWhatTime As Double
        Try
            lWhatOrder = F.GVal(sOrder)
            dWhatTime = 0
            If FindADORecord(1, 1, dView, "MLO002_Orhnumkey", "Orhnum", lWhatOrder, "", False) Then
                If g_OrderDataFunctions.GetDate(Format(dView(0)("Orhdeldate").ToString, "{0}")) <> "" Then
                    ' Dates are held as OLE Automation numbers so that 0 can mark a date that is
                    ' missing or unparsable.
                    dWhatTime = Date.Parse(Format(dView(0)("Orhdeldate").ToString, "{0}")).ToOADate
                End If
                If dWhatTime = 0 Then
                    If g_OrderDataFunctions.GetDate(Format(dView(0)("Orhdateor").ToString, "{0}")) <> "" Then
                        dWhatTime = Date.Parse(Format(dView(0)("Orhdateor").ToString, "{0}")).ToOADate
                    End If
                End If
                ' A stored date that converts to zero or a negative number is treated like a
                ' missing one and gives today's date.
                If dWhatTime <= 0 Then
                    ReturnHeaderSchedule = CDate(Today).Date
                Else
                    ReturnHeaderSchedule = System.DateTime.FromOADate(dWhatTime)
                End If
            End If
        Catch ex As Exception
        Finally
        End Try
    End Function

    ''' <summary>
    ''' With bFlag True, looks up Status by Nr and returns its Code; with bFlag False, looks up by
    ''' Code and returns its Nr. For example, GetStatus(3, "", True) returns the Code of status 3. A
    ''' zero number or an empty code for the chosen direction returns "" without any lookup.
    ''' </summary>
    Public Function GetStatus(ByVal lNum As Integer, ByVal sCode As String, ByVal bFlag As Boolean) As String
        'Purpose:   Returns status based on code/number
        Dim dView As DataView
        Dim bFlag2 As Boolean
        Dim sTable, sField As String
        GetStatus = String.Empty
        Try
            If (bFlag = True And lNum <> 0) Or (bFlag = False And sCode <> "") Then
                dView = New DataView
                sTable = "Status"
                If bFlag Then
                    sField = "Nr"
                Else
                    sField = "Code"
                End If
                If bFlag Then
                    bFlag2 = FindADORecord(0, 1, dView, sTable, sField, lNum, "", False)
                Else
                    bFlag2 = FindADORecord(0, 1, dView, sTable, sField, "::" & sCode, "", False)
                End If
                If bFlag2 Then
                    If bFlag Then
                        GetStatus = Format(dView(0)("Code").ToString, "{0}")
                    Else
                        GetStatus = Format(dView(0)("Nr").ToString, "{0}")
                    End If
                End If
            End If

        Catch ex As Exception
        Finally
        End Try
    End Function

    ''' <summary>
    ''' With bFlag True, finds the status by Nr through Status_PrimaryKey and returns its
    ''' Description; with bFlag False, finds it by Code through Status_SecondaryKey and returns its
    ''' Nr. Unlike GetStatus, it has no guard on zero or empty input, so the lookup always runs.
    ''' </summary>
    Public Function GetStatus1(ByVal lNum As Integer, ByVal sCode As String, ByVal bFlag As Boolean) As String
        'Purpose:   Returns status based on Number/Code
        Dim dView As DataView
        GetStatus1 = String.Empty
        Try
            dView = New DataView
            If bFlag Then
                If FindADORecord(1, 1, dView, "Status_PrimaryKey", "Nr", lNum, "", False) Then
                    If bFlag Then
                        GetStatus1 = Format(dView(0)("Description").ToString, "{0}")
                    Else
                        GetStatus1 = Format(dView(0)("Nr").ToString, "{0}")
                    End If
                End If
            Else
                If FindADORecord(1, 1, dView, "Status_SecondaryKey", "Code", "::" & sCode, "", False) Then
                    If bFlag Then
                        GetStatus1 = Format(dView(0)("Description").ToString, "{0}")
                    Else
                        GetStatus1 = Format(dView(0)("Nr").ToString, "{0}")
                    End If
                End If
            End If
        Catch ex As Exception
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Converts the item's PTWeeks value to days; for example, 3 weeks gives 21. An item that isn't
    ''' found leaves the return value at 0, and multiplying by 7 keeps it 0.
    ''' </summary>
    Public Function GetPTSchedule(ByVal sItem As String) As Double
        'Purpose:   Get item PT schedule
        Dim dView As DataView
        Try
            dView = New DataView
            If FindADORecord(1, 1, dView, "MLI001_ArtnumKey", "Artnum", "::" & sItem, "", False) Then
                GetPTSchedule = g_DataFunctions.GetValue1(Format(dView(0)("PTWeeks").ToString, "{0}"))
            End If
            GetPTSchedule = GetPTSchedule * 7
        Catch ex As Exception
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Builds the label key from the location plus one, so location 0 uses "L1" under type
    ''' "frmAltLocation" in Labels for the current company. If that label is blank, the INI file is
    ''' read under section frmAltLocation with key "&lt;company&gt;-L1". If that is also blank, the
    ''' location number is formatted with two digits, for example "00".
    ''' </summary>
    Public Function GetLocLabel(ByVal nLocation As Short, ByVal g_sFrmLangFile As String) As String
        'Purpose:   Returns alt location name from screen labels table
        Dim sTmp, sTmp2, sTmp3 As String
        Dim nTmp As Short
        GetLocLabel = String.Empty
        Try
            nTmp = nLocation + 1
            sTmp2 = "frmAltLocation"
            ' The company number is converted implicitly to text so it can prefix the INI key.
            sTmp3 = g_lCompanyNr
            sTmp = "L" & Format(nTmp, "")

            GetLocLabel = GetLabel5(g_lCompanyNr, sTmp2, sTmp)

            If Trim$(GetLocLabel) = "" Then
                sTmp = sTmp3 & "-L" & Format(nTmp, "")
                GetLocLabel = c_INI.ReadProfileString(sTmp2, sTmp, g_sFrmLangFile)
                If Trim$(GetLocLabel) = "" Then
                    GetLocLabel = Format(nLocation, "00")
                End If
            End If
            ' F.StripULine is applied to whichever of the three sources produced the label.
            GetLocLabel = F.StripULine(GetLocLabel)
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Unlike ReturnCompany, this reads the company number passed in rather than g_lCompanyNr, and
    ''' returns that company's Cpycount.
    ''' </summary>
    Public Function LoadCountryCode(ByVal lWhatCo As Integer) As String
        'Purpose: Loads Country Code from Companies
        Dim dView As DataView = Nothing
        LoadCountryCode = String.Empty
        Try
            If FindADORecord(0, 0, dView, "MLB001_CpynumKey", "Cpynum", lWhatCo, "", False) Then
                LoadCountryCode = Format(dView(0)("Cpycount").ToString, "{0}")
            End If
        Catch ex As Exception
        Finally
        End Try
    End Function

    ''' <summary>
    ''' bFlag True returns the item's Artpurchasep and False returns Artpurprice1. An empty item
    ''' code exits the Try before any lookup, so the function returns 0, as it also does for an item
    ''' that isn't found.
    ''' </summary>
    Public Function GetPurPrice(ByVal sItem As String, ByVal bFlag As Boolean) As Double
        'Purpose:   Get purchase price of item vat excl/incl
        Dim dView As DataView
        Try
            If sItem = "" Then Exit Try
            dView = New DataView
            If FindADORecord(0, 1, dView, "MLI001_ArtnumKey", "Artnum", "::" & sItem, "", False) Then
                If bFlag Then
                    GetPurPrice = g_DataFunctions.GetValue1(Format(dView(0)("Artpurchasep").ToString, "{0}"))
                Else
                    GetPurPrice = g_DataFunctions.GetValue1(Format(dView(0)("Artpurprice1").ToString, "{0}"))
                End If
            End If
        Catch ex As Exception
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Uses a two-step lookup: the item's Artvatcat names a VAT category, and that category's
    ''' Vatinclu decides the result. The result is False when the item code is empty, the item isn't
    ''' found, it has no VAT category, or the category isn't found.
    ''' </summary>
    Public Function GetItemVATIfInclu(ByVal sWhatItem As String) As Boolean
        'Purpose:   Determines if in vat is inlcusive
        Dim dView, dView2 As DataView
        Dim sVatCode As String = String.Empty
        Dim bFlag As Boolean
        Try
            GetItemVATIfInclu = False
            If sWhatItem = "" Then Exit Function
            dView = New DataView
            If FindADORecord(0, 1, dView, "MLI001_ArtnumKey", "Artnum", "::" & sWhatItem, "", False) Then
                sVatCode = Format(dView(0)("Artvatcat").ToString, "{0}")
            End If
            If sVatCode <> "" Then
                dView2 = New DataView
                If FindADORecord(0, 1, dView2, "MLG004_VatcatKey", "Vatcat", "::" & sVatCode, "", False) Then
                    bFlag = g_OrderDataFunctions.GetBoolean(dView2(0)("Vatinclu"))
                End If
            End If
            GetItemVATIfInclu = bFlag
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Checks that every member of set lSetNr has enough stock for dItemQty sets: each member's
    ''' Setdetqty times dItemQty is compared with the member item's Artqtyonhand. For example, 2 per
    ''' set with 3 sets ordered needs 6, so an on-hand quantity of 5 returns False. The result stays
    ''' True when the set has no detail rows.
    ''' </summary>
    Public Function EnoughSetMemberQty(ByVal lSetNr As Integer, ByVal dItemQty As Double) As Boolean
        Dim dView, dView2 As DataView
        Dim dQty, dOnHand As Double
        Dim sSetItems As String
        Dim nLoop As Short

        Try
            EnoughSetMemberQty = True

            dView2 = New DataView
            dView = New DataView
            If FindADORecord(1, 1, dView2, "MLI012_PrimaryKey", "Setdetkey", lSetNr, "", False) Then
                For nLoop = 0 To dView2.Count - 1
                    ' Rows are rechecked against lSetNr, so only this set's members are counted
                    ' even if the view holds other rows.
                    If g_DataFunctions.GetValue1(Format(dView2(nLoop)("Setdetnum").ToString, "{0}")) = lSetNr Then
                        sSetItems = Format(dView2(nLoop)("Setdetartnum").ToString, "{0}")
                        dQty = g_DataFunctions.GetValue1(Format(dView2(nLoop)("Setdetqty").ToString, "{0}"))
                        dQty = dQty * dItemQty
                        ' A member whose item code isn't found is skipped, so it never causes a
                        ' False result.
                        If FindADORecord(0, 1, dView, "MLI001_ArtnumKey", "Artnum", "::" & sSetItems, "", False) Then
                            dOnHand = g_DataFunctions.GetValue1(Format(dView(0)("Artqtyonhand").ToString, "{0}"))
                            If dOnHand < dQty Then
                                EnoughSetMemberQty = False
                                ' The first shortfall decides the result, so the remaining members
                                ' are not checked.
                                Exit For
                            End If
                        End If
                    End If
                Next nLoop
            End If
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' The branch ID arrives as text and is converted by F.GVal; returns the branch's CostCenter,
    ''' or an empty string when the branch isn't found.
    ''' </summary>
    Public Function GetBranchCC(ByVal nWhatID As String) As String
        'Purpose:   Get Cost Center of branch
        Dim dView As DataView
        Try
            GetBranchCC = String.Empty
            dView = New DataView
            If FindADORecord(1, 1, dView, "Branches_PrimaryKey", "Nr", F.GVal(nWhatID), "", False) Then
                GetBranchCC = Format(dView(0)("CostCenter").ToString, "{0}")
            Else
                GetBranchCC = ""
            End If
        Catch ex As Exception
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Returns the item's Running Time as a number, or 0 when the item isn't found.
    ''' </summary>
    Public Function ReturnItemRuntime(ByVal sWhat As String) As Double
        'Purpose:   Return item runtime based on fields selected
        Dim dView As DataView
        Try
            dView = New DataView
            If FindADORecord(0, 1, dView, "MLI001_ArtnumKey", "Artnum", "::" & sWhat, "", False) Then
                ReturnItemRuntime = g_DataFunctions.GetValue1(Format(dView(0)("Running Time").ToString, "{0}"))
                ReturnItemRuntime = ReturnItemRuntime 'No need to convert booked hours ADO
            End If
        Catch ex As Exception
        Finally
        End Try
    End Function

    ''' <summary>
    ''' When bFlag is True the name comes from the address table. With g_bAPModOK True (the
    ''' default), the supplier's Supadnum supplies the address number; when it is False, lSuppNr
    ''' itself is used as the address number. An unknown supplier returns "". When bFlag is False,
    ''' the customer's CusName is read by Cusnum instead.
    ''' </summary>
    Public Function GetCusSuppName(ByVal lSuppNr As Integer, ByVal bFlag As Boolean, Optional ByVal g_bAPModOK As Boolean = True) As String
        'Purpose:   Returns customer number based context passed
        Dim lWhatNr As Integer
        Dim bFlag2 As Boolean
        Dim dView As DataView

        GetCusSuppName = String.Empty
        Try
            lWhatNr = lSuppNr
            If bFlag = True Then
                If g_bAPModOK Then
                    dView = New DataView
                    If FindADORecord(1, 1, dView, "MLS001_SupnumKey", "Supnum", lWhatNr, "", False) Then
                        ' lWhatNr is overwritten with the supplier's address number, so the
                        ' address lookup below no longer uses the supplier number.
                        lWhatNr = g_DataFunctions.GetValue1(Format(dView(0)("Supadnum").ToString, "{0}"))
                        bFlag2 = True
                    End If
                Else
                    bFlag2 = True
                End If
                If bFlag2 = True Then
                    dView = New DataView
                    If FindADORecord(1, 1, dView, "MLA001_AdrnumKey", "Adrnum", lWhatNr, "", False) Then
                        GetCusSuppName = Format(dView(0)("Adrname").ToString, "{0}")
                    Else
                        GetCusSuppName = ""
                    End If

                Else
                    GetCusSuppName = ""
                End If
            Else
                dView = New DataView
                If FindADORecord(1, 1, dView, "MLC001_CusnumKey", "Cusnum", lWhatNr, "", False) Then
                    GetCusSuppName = Format(dView(0)("CusName").ToString, "{0}")
                Else
                    GetCusSuppName = ""
                End If
            End If
        Catch ex As Exception
        Finally
        End Try
    End Function

End Class
