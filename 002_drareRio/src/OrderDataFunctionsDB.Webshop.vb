' Reads single values from webshop and back-office tables. Each read builds SQL text and runs it
' through BLLDF.ExecuteDataTable or FindADORecord, then returns one column of the first row as a
' string or an integer. In most methods one selector argument picks both the SELECT and the column
' read afterwards, so the two Select Case blocks in a method must stay aligned. Every method
' catches any exception and returns its result variable, which stays empty or zero unless the
' final read succeeded. GetWebCodes also inserts a Conditions row when a description has no code
' yet.
Imports melraNo
Imports ixleNia
Imports quanoNex
Imports fenmeTia
Imports calsaVel
Imports fennoNex
Imports vallaTro
Imports mivelorWebFunctions
Imports mivelorDatabaseFunctions


Partial Public Class OrderDataFunctionsDB

    ''' <summary>
    ''' Picks a webshop table with nTable (0 to 8) and an optional extra filter with nNr, then
    ''' returns the chosen column of the first matching row, trimmed. lNr is concatenated as an
    ''' integer key. Only nTable 6 uses sWhat, matching by country name instead. With no matching
    ''' row, nTable 0 yields "0" and the others yield an empty string. Any nTable outside 0 to 8
    ''' matches no case in either answer block, so the result is always empty.
    ''' </summary>
    Function GetTotalMySQLPHP(lNr As Integer, nNr As Short, nTable As Short, sWhat As String) As String
        Dim sSQL As String = String.Empty
        Dim sAnswer As String = String.Empty

        Try
            Select Case nTable
                Case 0 : sSQL = "SELECT Weborders_total.value1 FROM Weborders_total WHERE (Weborders_total.orders_id = " & lNr & ") " 'value is double
                Case 1 : sSQL = "SELECT Webproducts_description.products_description FROM Webproducts_description " & _
                                 " WHERE (Webproducts_description.products_id = " & lNr & ") " 'products_description is string
                Case 2 : sSQL = "SELECT Webproducts_attributes.options_values_id FROM Webproducts_attributes " & _
                                " WHERE (Webproducts_attributes.products_id = " & lNr & ") "
                Case 3 : sSQL = "SELECT Webproducts_options_values.products_options_values_name FROM Webproducts_options_values " & _
                                " WHERE (Webproducts_options_values.products_options_values_id = " & lNr & ") "
                Case 4 : sSQL = "SELECT Webcountries.countries_iso_code_2 FROM Webcountries " & _
                                " WHERE (Webcountries.countries_id = " & lNr & ") "
                Case 5 : sSQL = "SELECT Webproducts.products_itemnr FROM Webproducts WHERE (Webproducts.products_id = " & lNr & ") " 'itemnummer is string
                ' Country names are quoted text, so single quotes are doubled; a name such as Cote
                ' d'Ivoire is sent as 'Cote d''Ivoire'.
                Case 6 : sSQL = "SELECT Webcountries.countries_iso_code_2 FROM Webcountries " & _
                                " WHERE (Webcountries.countries_name = '" & Replace(sWhat, "'", "''") & "') "
                Case 7 : sSQL = "SELECT Weborders_status_history.comments FROM Weborders_status_history WHERE (Weborders_status_history.orders_id = " & lNr & ") "
                Case 8 : sSQL = "SELECT Weborders_total.title FROM Weborders_total WHERE (Weborders_total.orders_id = " & lNr & ") "

            End Select

            ' Each filter names a specific table, so it only works with an nTable whose FROM
            ' clause holds that table: nNr 0, 1, 5 and 6 need nTable 0 or 8, nNr 3 needs nTable 1,
            ' and nNr 4 needs nTable 3. Otherwise the query fails and the Catch leaves the result
            ' empty. Each base query ends in a space, so the AND joins cleanly. Example: lNr 42,
            ' nTable 0, nNr 1 gives WHERE (Weborders_total.orders_id = 42) AND
            ' (Weborders_total.class = 'ot_shipping').
            Select Case nNr
                Case 0 : sSQL = sSQL & "AND (Weborders_total.class = 'ot_total')"
                Case 1 : sSQL = sSQL & "AND (Weborders_total.class = 'ot_shipping')"
                Case 2
                Case 3 : sSQL = sSQL & "AND (Webproducts_description.language_id = 1)"
                Case 4 : sSQL = sSQL & "AND (Webproducts_options_values.language_id = 1)"
                Case 5 : sSQL = sSQL & "AND (Weborders_total.class = 'ot_lev_discount')"
                Case 6 : sSQL = sSQL & "AND (Weborders_total.class = 'ot_subtotal')"
            End Select


            Dim dvPickup As New DataView
            ' Only the first row of the view is read below, so when several rows match the result
            ' depends on the order in which the query returns them. An order with no class filter
            ' on Weborders_total is one such case.
            dvPickup = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            If dvPickup.Count > 0 Then
                Select Case nTable
                    ' The double is turned into text with ToString, so its decimal separator
                    ' follows the current culture.
                    Case 0 : sAnswer = dvPickup(0)("value1").ToString 'value is double
                    Case 1 : sAnswer = dvPickup(0)("products_description").ToString 'products_description is string 
                    Case 2 : sAnswer = dvPickup(0)("options_values_id").ToString
                    Case 3 : sAnswer = dvPickup(0)("products_options_values_name").ToString
                    Case 4 : sAnswer = dvPickup(0)("countries_iso_code_2").ToString
                    Case 5 : sAnswer = dvPickup(0)("products_itemnr").ToString 'itemnummer is a string 
                    Case 6 : sAnswer = dvPickup(0)("countries_iso_code_2").ToString
                    Case 7 : sAnswer = dvPickup(0)("comments").ToString
                    Case 8 : sAnswer = dvPickup(0)("title").ToString
                End Select
            Else
                Select Case nTable
                    ' Only the amount table defaults to "0"; every text column defaults to an
                    ' empty string.
                    Case 0 : sAnswer = "0"  'value is double
                    Case 1 : sAnswer = "" 'products_description is string 
                    Case 2 : sAnswer = ""
                    Case 3 : sAnswer = ""
                    Case 4 : sAnswer = ""
                    Case 5 : sAnswer = "" 'itemnummer is a string 
                    Case 6 : sAnswer = ""
                    Case 7 : sAnswer = ""
                    Case 8 : sAnswer = ""
                End Select

            End If

        Catch excDB As Exception

        Finally


        End Try

        Return Trim(sAnswer)

    End Function
    ''' <summary>
    ''' Performs the same lookup as GetTotalMySQLPHP against the unprefixed table names, reading
    ''' orders_total.value instead of value1. Here only nNr 0, 1, 3 and 4 add a filter. nNr 5 and 6
    ''' add nothing, so such a call with nTable 0 returns the first orders_total row of the order,
    ''' whatever its class.
    ''' </summary>
    Function GetTotalMySQL(lNr As Integer, nNr As Short, nTable As Short, sWhat As String) As String
        Dim sSQL As String = String.Empty
        Dim sAnswer As String = String.Empty

        Try
            Select Case nTable
                Case 0 : sSQL = "SELECT orders_total.value FROM orders_total WHERE (orders_total.orders_id = " & lNr & ") " 'value is double
                Case 1 : sSQL = "SELECT products_description.products_description FROM products_description " & _
                                 " WHERE (products_description.products_id = " & lNr & ") " 'products_description is string
                Case 2 : sSQL = "SELECT products_attributes.options_values_id FROM products_attributes " & _
                                " WHERE (products_attributes.products_id = " & lNr & ") "
                Case 3 : sSQL = "SELECT products_options_values.products_options_values_name FROM products_options_values " & _
                                " WHERE (products_options_values.products_options_values_id = " & lNr & ") "
                Case 4 : sSQL = "SELECT countries.countries_iso_code_2 FROM countries " & _
                                " WHERE (countries.countries_id = " & lNr & ") "
                Case 5 : sSQL = "SELECT products.products_itemnr FROM products WHERE (products.products_id = " & lNr & ") " 'itemnummer is string
                Case 6 : sSQL = "SELECT countries.countries_iso_code_2 FROM countries " & _
                                " WHERE (countries.countries_name = '" & Replace(sWhat, "'", "''") & "') "
                Case 7 : sSQL = "SELECT orders_status_history.comments FROM orders_status_history WHERE (orders_status_history.orders_id = " & lNr & ") "
                Case 8 : sSQL = "SELECT orders_total.title FROM orders_total WHERE (orders_total.orders_id = " & lNr & ") "

            End Select

            Select Case nNr
                Case 0 : sSQL = sSQL & "AND (orders_total.class = 'ot_total')"
                Case 1 : sSQL = sSQL & "AND (orders_total.class = 'ot_shipping')"
                Case 2
                Case 3 : sSQL = sSQL & "AND (products_description.language_id = 1)"
                Case 4 : sSQL = sSQL & "AND (products_options_values.language_id = 1)"
            End Select


            Dim dvPickup As New DataView
            dvPickup = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            If dvPickup.Count > 0 Then
                Select Case nTable
                    Case 0 : sAnswer = Format(dvPickup(0)("value").ToString, "{0}") 'value is double
                    Case 1 : sAnswer = Format(dvPickup(0)("products_description").ToString, "{0}") 'products_description is string 
                    Case 2 : sAnswer = Format(dvPickup(0)("options_values_id").ToString, "{0}")
                    Case 3 : sAnswer = Format(dvPickup(0)("products_options_values_name").ToString, "{0}")
                    Case 4 : sAnswer = Format(dvPickup(0)("countries_iso_code_2").ToString, "{0}")
                    Case 5 : sAnswer = Format(dvPickup(0)("products_itemnr").ToString, "{0}") 'itemnummer is a string 
                    Case 6 : sAnswer = Format(dvPickup(0)("countries_iso_code_2").ToString, "{0}")
                    Case 7 : sAnswer = Format(dvPickup(0)("comments").ToString, "{0}")
                    Case 8 : sAnswer = Format(dvPickup(0)("title").ToString, "{0}")
                End Select
            Else
                Select Case nTable
                    Case 0 : sAnswer = "0"  'value is double
                    Case 1 : sAnswer = "" 'products_description is string 
                    Case 2 : sAnswer = ""
                    Case 3 : sAnswer = ""
                    Case 4 : sAnswer = ""
                    Case 5 : sAnswer = "" 'itemnummer is a string 
                    Case 6 : sAnswer = ""
                    Case 7 : sAnswer = ""
                    Case 8 : sAnswer = ""
                End Select

            End If

        Catch excDB As Exception

        Finally


        End Try

        Return Trim(sAnswer)

    End Function
    ''' <summary>
    ''' Reads one customer default from Defaults_ModuleTableKey for module MLC001. nWhat selects
    ''' both the field name and which value column is read. An nWhat with no template case (below 2
    ''' or above 22) still runs the lookup, but without a field name.
    ''' </summary>
    Function DisplayTemplate(nWhat As Short) As String
        Dim sAnswer As String = String.Empty
        Dim sTemplate As String = String.Empty
        Dim sModule As String
        Dim dvModuleTableKey As DataView = Nothing
        Dim sFieldNames, sFieldValues As String

        Try
            sModule = "MLC001"
            Select Case nWhat
                Case 2 : sTemplate = "Cusacctn1"
                Case 3 : sTemplate = "Cusacctn2"
                Case 4 : sTemplate = "Cuscond"
                Case 5 : sTemplate = "Cusboni"
                Case 6 : sTemplate = "Cusvatcat"
                Case 7 : sTemplate = "Cusabc"
                Case 8 : sTemplate = "Cuscurrency"
                ' nWhat 9 to 18 map to Cuscomm1 to Cuscomm10; for example nWhat 12 gives Format(4,
                ' "") = "4", so the field is Cuscomm4.
                Case 9 To 18 : sTemplate = "Cuscomm" & Format(nWhat - 8, "")
                Case 19 : sTemplate = "Cusremind"
                Case 20 : sTemplate = "Cuspricecat"
                Case 21 : sTemplate = "Cusdisccat"
                Case 22 : sTemplate = "Cuscredit"

            End Select

            sAnswer = ""
            sFieldNames = "Module;Table;Field"
            ' The values are built in the same order as sFieldNames; for nWhat 12 the string is
            ' "1;5;2;MLC001;2;Cuscomm4".
            sFieldValues = "1;" & 5 & ";2;" & sModule & ";2;" & sTemplate

            ' After a True return only the first row of dvModuleTableKey is read. The column
            ' depends on nWhat: Boolean Value for 19, Numeric Value for 20 to 22, and Text Value
            ' otherwise. If no record is found the answer stays empty.
            If FindADORecord(0, 1, dvModuleTableKey, "Defaults_ModuleTableKey", sFieldNames, sFieldValues, "", False) Then

                Select Case nWhat
                    Case 19 ' Check for boolean (yes or no)

                        ' The result is the lowercase text "true" or "false" rather than a
                        ' Boolean, so it fits the same String answer as the other cases.
                        If g_OrderDataFunctions.GetBoolean(Format(dvModuleTableKey(0)("Boolean Value").ToString, "{0}")) Then

                            sAnswer = "true"
                        Else

                            sAnswer = "false"
                        End If

                    Case 20, 21, 22 'Numeric Values

                        ' Numeric values pass through F.GetFieldContents and then F.GVal before
                        ' ToString, so the answer is the text of what F.GVal returns, not the raw
                        ' stored text.
                        sAnswer = F.GVal(F.GetFieldContents(dvModuleTableKey(0)("Numeric Value").ToString)).ToString

                    Case Else
                        sAnswer = F.GetFieldContents(dvModuleTableKey(0)("Text Value").ToString)
                End Select

            End If
        Catch exDB As Exception

        Finally


        End Try

        Return sAnswer

    End Function
    ''' <summary>
    ''' Returns the largest Adrnum currently in MLA001, not that value plus one. The result is 0
    ''' when the table has no rows or the query fails.
    ''' </summary>
    Function GetNewAddressNr() As Integer
        Dim nAnswer As Integer
        Dim dvMLA001 As DataView

        Try
            nAnswer = 0
            Dim sSQL As String = "SELECT TOP 1 MLA001.Adrnum FROM MLA001 ORDER BY MLA001.Adrnum desc; "
            dvMLA001 = New DataView
            dvMLA001 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If dvMLA001.Count > 0 Then
                nAnswer = F.GVal(Format(dvMLA001(0)("Adrnum").ToString, "{0}"))
            End If
        Catch excDB As Exception
        Finally

        End Try

        Return nAnswer

    End Function
    ''' <summary>
    ''' Looks up the code for a web description. nTable 0 searches Shipment Codes by Description,
    ''' and nTable 1 searches Conditions by Description 1. A missing shipment code returns empty,
    ''' while a missing condition is created under a new code and that code is returned. Any other
    ''' nTable returns empty.
    ''' </summary>
    Function GetWebCodes(sWhat As String, nNr As Short, nTable As Short, g_sDateFormat As String) As String

        Dim sSQL As String = String.Empty
        Dim sAnswer As String = String.Empty
        Dim nMyNr As Short
        Dim sCode As String
        Dim clsField As quanoNex.CreateutField
        Dim nRecordCount As Short
        Dim dvConditions As DataView
        Dim bFound As Boolean

        Try

            nMyNr = nTable
            Select Case nMyNr
                Case 0 : sSQL = "SELECT [Shipment Codes].Code FROM [Shipment Codes] WHERE ([Shipment Codes].Description = '" & Replace(sWhat, "'", "''") & "') "
                Case 1 : sSQL = "SELECT [Conditions].Code FROM [Conditions]  WHERE ([Conditions].[Description 1] = '" & Replace(sWhat, "'", "''") & "') "

            End Select
            Dim dvWebCodes As New DataView
            dvWebCodes = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            If dvWebCodes.Count > 0 Then
                nMyNr = nTable
                Select Case nMyNr
                    Case 0 To 1 : sAnswer = Format(dvWebCodes(0)("Code").ToString, "{0}")
                End Select
            Else
                nMyNr = nTable
                Select Case nMyNr
                    Case 0 : sAnswer = ""
                    Case 1
                        sCode = String.Empty
                        ' Codes are read from highest to lowest, and the first one whose F.GVal
                        ' result is nonzero becomes the base for the new code. Example: if that
                        ' first nonzero code is 12, the candidate becomes 13.
                        sSQL = "SELECT [Conditions].Code FROM [Conditions] ORDER By Code desc;"
                        dvWebCodes = New DataView
                        dvWebCodes = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

                        If dvWebCodes.Count > 0 Then
                            ' A base code above 32767 makes CShort throw. The Catch then ends the
                            ' method, which returns empty without inserting anything.
                            For nRecordCount = 0 To dvWebCodes.Count - 1
                                With dvWebCodes(nRecordCount)
                                    'get the first actual code number
                                    If F.GVal(.Item("Code").ToString) <> 0 Then
                                        'add 1, because last one is already taken
                                        nMyNr = CShort(F.GVal(.Item("Code").ToString))
                                        sCode = (nMyNr + 1).ToString
                                        Exit For
                                    End If
                                End With
                            Next
                        End If

                        ' When the table is empty or no code gives a nonzero value, numbering
                        ' starts at 1.
                        If sCode = "" Then
                            sCode = "1"
                        End If

                        ' Each candidate is probed with FindADORecord and raised by one until the
                        ' lookup finds no Conditions row with it. Example: with 13 and 14 already
                        ' present, candidate 13 ends as 15.
                        While True
                            dvConditions = New DataView
                            bFound = FindADORecord(0, 1, dvConditions, "Conditions", "Code", "::" & sCode, "", False)

                            If bFound = True Then
                                nMyNr = CShort(F.GVal(sCode) + 1)
                                sCode = CStr(nMyNr)
                            Else
                                Exit While
                            End If
                        End While

                        'insert new entry

                        clsField = New quanoNex.CreateutField(g_nDatabaseType, g_sDateFormat)
                        ' The new condition stores sWhat as Description 1, so the next call with
                        ' the same description finds it in the first query. All three day and
                        ' percent pairs are zero, the other descriptions are empty and Inactive is
                        ' False.
                        clsField.SetSQLFields("Code", sCode, 1)
                        clsField.SetSQLFields("Days 1", "0", 0)
                        clsField.SetSQLFields("Percent 1", "0", 0)
                        clsField.SetSQLFields("Days 2", "0", 0)
                        clsField.SetSQLFields("Percent 2", "0", 0)
                        clsField.SetSQLFields("Days 3", "0", 0)
                        clsField.SetSQLFields("Percent 3", "0", 0)
                        clsField.SetSQLFields("Description 1", sWhat, 1)
                        clsField.SetSQLFields("Description 2", "", 1)
                        clsField.SetSQLFields("Description 3", "", 1)
                        clsField.SetSQLFields("Inactive", "False", 3)
                        ' arrField is cleared and refilled from clsField right before AddData, so
                        ' it carries only this row's fields.
                        arrField = Nothing
                        arrField = clsField.GetSQLFields

                        BLLDF.AddData(1, arrField, "Conditions")

                        ' The answer is set only after AddData returns, so a failed insert leaves
                        ' it empty.
                        sAnswer = sCode

                End Select
            End If
        Catch excDB As Exception

        Finally

        End Try

        Return sAnswer

    End Function

    ''' <summary>
    ''' Returns one column of the MLI001 row whose Artnum equals sNr: nWhat 0 reads Artaccountnr and
    ''' nWhat 1 reads Artvatcat. sNr is quoted with doubled single quotes. No match, or any other
    ''' nWhat, returns empty.
    ''' </summary>
    Function GetWebVatAccount(sNr As String, nWhat As Short) As String

        Dim sSQL As String = String.Empty
        Dim sAnswer As String = String.Empty

        Try

            Select Case nWhat
                Case 0 : sSQL = "SELECT MLI001.Artaccountnr FROM MLI001 "
                        sSQL = sSQL & "WHERE ((MLI001.Artnum='" & Replace(sNr, "'", "''") & "'))"
                Case 1 : sSQL = "SELECT MLI001.Artvatcat FROM MLI001 "
                        sSQL = sSQL & "WHERE ((MLI001.Artnum='" & Replace(sNr, "'", "''") & "'))"

            End Select

            Dim dvFittings As New DataView
            dvFittings = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            If dvFittings.Count > 0 Then
                Select Case nWhat
                    Case 0 : sAnswer = Format(dvFittings(0)("Artaccountnr").ToString, "{0}")
                    Case 1 : sAnswer = Format(dvFittings(0)("Artvatcat").ToString, "{0}")
                End Select
            Else
                sAnswer = ""
            End If
        Catch excDB As Exception

        Finally


        End Try

        Return sAnswer

    End Function
    ''' <summary>
    ''' Finds the order line with order number lWhatOrder and key lWhatKey, joins it to MLI001 by
    ''' article number, and returns that article's Artsetnum. The result is 0 when no line matches
    ''' or the query fails. Example: order 1001 with key 3 appends WHERE ((MLO003.Ordnum=1001)) AND
    ''' ((MLO003.OrdKey=3));.
    ''' </summary>
    Function ReturnSetNr(lWhatOrder As Integer, lWhatKey As Integer) As Integer

        Dim nAnswer As Integer
        Dim dvMLO003 As DataView = Nothing

        Try


            Dim sSQL As String
            ' With g_nDatabaseType 2 the tables are qualified with the MIVELOR schema and aliased
            ' back to their bare names, so the WHERE clause shared below works for both forms.
            If g_nDatabaseType = 2 Then
                sSQL = "SELECT MLI001.Artsetnum "
                sSQL = sSQL & "FROM MIVELOR.MLO003 AS MLO003 "
                sSQL = sSQL & "INNER JOIN MIVELOR.MLI001 AS MLI001 "
                sSQL = sSQL & "ON MLO003.Ordartnum = MLI001.Artnum "
            Else
                sSQL = "SELECT MLI001.Artsetnum "
                sSQL = sSQL & "FROM MLO003 "
                sSQL = sSQL & "INNER JOIN MLI001 "
                sSQL = sSQL & "ON MLO003.Ordartnum = MLI001.Artnum "
            End If

            sSQL = sSQL & "WHERE ((MLO003.Ordnum=" & lWhatOrder & ")) "
            sSQL = sSQL & "AND ((MLO003.OrdKey=" & lWhatKey & "));"

            'Execute the SQL command 
            dvMLO003 = New DataView
            dvMLO003 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If dvMLO003.Count > 0 Then
                nAnswer = F.GVal(Format(dvMLO003(0)("Artsetnum").ToString, "{0}")) 'set number is numeric 

            End If

        Catch excDB As Exception

        Finally


        End Try
        Return nAnswer

    End Function
    ''' <summary>
    ''' Counts the MLO003SET rows of one order line whose Ordsetparent is NULL or 0. Both GROUP BY
    ''' columns are fixed by the WHERE clause, so the query yields at most one row. When nothing
    ''' matches there is no group at all, and the method returns its initial 0.
    ''' </summary>
    Function ReturnMLO003SetCount(lWhatOrder As Integer, lWhatKey As Integer) As Integer

        Dim nAnswer As Integer
        Dim dvMLO003SET As DataView
        Dim sSQL As String

        Try

            If g_nDatabaseType = 2 Then
                ' Uses the same schema-and-alias form as ReturnSetNr, here written without AS.
                sSQL = "SELECT Count(MLO003SET.Ordsetnr) AS Total "
                sSQL = sSQL & "FROM MIVELOR.MLO003SET MLO003SET "
            Else
                sSQL = "SELECT Count(MLO003SET.Ordsetnr) AS Total "
                sSQL = sSQL & "FROM MLO003SET "
            End If
            sSQL = sSQL & "WHERE ((MLO003SET.Ordsetnum=" & lWhatOrder & ")) "
            sSQL = sSQL & "AND ((MLO003SET.Ordsetkey=" & lWhatKey & ")) "
            sSQL = sSQL & "AND ((MLO003SET.Ordsetparent) IS NULL OR (MLO003SET.Ordsetparent)=0) "
            sSQL = sSQL & "GROUP BY MLO003SET.Ordsetnum, MLO003SET.Ordsetkey "

            'Execute the SQL command 
            dvMLO003SET = New DataView
            dvMLO003SET = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            If dvMLO003SET.Count > 0 Then
                nAnswer = F.GVal(Format(dvMLO003SET(0)("Total").ToString, "{0}"))

            End If

        Catch excDB As Exception
        Finally

        End Try

        Return nAnswer

    End Function
    ''' <summary>
    ''' Returns Artdesl1ex from the first MLI001 record found by Artnum through MLI001_ArtnumKey, or
    ''' empty when none is found. Unlike the other readers, this value is neither trimmed nor passed
    ''' through Format.
    ''' </summary>
    Function GetArtdesl1ex(sArtnum As String) As String
        Dim sAnswer As String = String.Empty
        Dim dvMLI001 As DataView = Nothing

        Try

            If FindADORecord(0, 1, dvMLI001, "MLI001_ArtnumKey", "Artnum", "::" & sArtnum, "", False) Then
                sAnswer = dvMLI001(0)("Artdesl1ex").ToString
            End If

        Catch excDB As Exception
        Finally

        End Try

        Return sAnswer

    End Function

End Class
