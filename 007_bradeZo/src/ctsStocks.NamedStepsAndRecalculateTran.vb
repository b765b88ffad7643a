' Upgrades the database schema and rebuilds stored stock balances. Most functions look up a table
' and column in SchemaTableT. When the column is missing or has an unexpected DATA_TYPE, they send
' ALTER TABLE statements through BLLDF.ExecuteSQL, using syntax chosen by g_nDatabaseType: type 0
' gets TEXT/LONG/DOUBLE/BIT forms, and other types get bracketed NVARCHAR/int/FLOAT forms. Each
' check function swallows exceptions, so it returns True only when every statement it needed
' succeeded, and otherwise returns the default False. RecalculateTran walks each selected item's
' MLI004 rows from newest to oldest, working backward from current quantities. GetReportName and
' GetNameFromCTF turn numbers into display text.
Partial Public Class ctsStocks


    ''' <summary>
    ''' Makes MLI001.Version a 5-character text column. It compares the stored DATA_TYPE with 202
    ''' for database type 0, or with 200 for the others, and alters the column on any mismatch.
    ''' </summary>
    Public Function CheckMLI001Version() As Boolean


        Dim bAlter As Boolean

        Dim nDataType As Integer
        Try

            ' If SchemaTableT has no such column, nDataType stays 0, which matches neither
            ' expected code, so the ALTER COLUMN is still attempted; if it throws, the Catch
            ' leaves the result False.
            Dim rows() As DataRow = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Version'")

            If rows.Length > 0 Then
                nDataType = rows(0)("DATA_TYPE")
            End If

            ' Example: on type 0 a stored code of 200 gives bAlter = True and the column is
            ' altered, while 202 skips the ALTER and the function just returns True.
            If (g_nDatabaseType = 0) Then
                bAlter = nDataType <> 202
            Else
                bAlter = nDataType <> 200
            End If


            If (bAlter) Then


                Dim sSQL As String
                If (g_nDatabaseType = 0) Then
                    sSQL = "ALTER TABLE MLI001 ALTER COLUMN [Version] TEXT(5);"
                Else
                    sSQL =
                        "ALTER TABLE MLI001 ALTER COLUMN [Version] [NVARCHAR](5)"
                End If

                BLLDF.ExecuteSQL(1, sSQL)

            End If

            ' Reached only when no ALTER was needed or the ALTER succeeded.
            CheckMLI001Version = True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Same check and conversion as CheckMLI001Version, applied to MLI003.Version with the same
    ''' expected codes and lengths.
    ''' </summary>
    Public Function CheckMLI003Version() As Boolean


        Dim bAlter As Boolean

        Dim nDataType As Integer
        Try

            Dim rows() As DataRow = SchemaTableT.Select("TABLE_NAME = 'MLI003' AND COLUMN_NAME = 'Version'")

            If rows.Length > 0 Then
                nDataType = rows(0)("DATA_TYPE")
            End If

            If (g_nDatabaseType = 0) Then
                bAlter = nDataType <> 202
            Else
                bAlter = nDataType <> 200
            End If


            If (bAlter) Then


                Dim sSQL As String
                If (g_nDatabaseType = 0) Then
                    sSQL = "ALTER TABLE MLI003 ALTER COLUMN [Version] TEXT(5);"
                Else
                    sSQL =
                        "ALTER TABLE MLI003 ALTER COLUMN [Version] [NVARCHAR](5)"
                End If

                BLLDF.ExecuteSQL(1, sSQL)

            End If

            CheckMLI003Version = True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Rebuilds TranBalance and TranLocBalance on every MLI004 row of the selected items. Any error
    ''' stops the rest of the run and is passed on to the caller.
    ''' </summary>
    Private Sub RecalculateTran(ByVal sItem As String, Optional ByVal sABC As String = "")
        ' nLoc and bnLoc have indexes 0 to 10, but only 1 to 10 are used as location numbers, so
        ' index 0 of nLoc always stays 0.
        Dim bGiven As Boolean
        Dim nLoc(10) As Double
        Dim bnLoc(10) As Boolean
        Dim dAmount, dBal As Double
        Dim nRow, nCnt, nFrom, nTranRow As Integer
        Dim GetTransDV As DataView
        Dim GetStockDV As DataView
        Dim GetStockAltDV As DataView
        Dim GetStockTranDV As DataView
        Dim SearchStr As String
        Dim utValue As quanoNex.CreateutField
        Try

            ' Database type 2 qualifies MLI001 and MLI004 with the MIVELOR schema in the item and
            ' transaction queries.
            If (g_nDatabaseType = 2) Then
                SearchStr = "SELECT MLI001.Artnum FROM MIVELOR.MLI001 MLI001 "
            Else
                SearchStr = "SELECT MLI001.Artnum FROM MLI001 "
            End If

            ' With neither argument, no WHERE is added and every MLI001 item is recalculated. With
            ' only sABC, its condition becomes the WHERE. With both, it is joined by AND.
            If sItem <> "" Then
                SearchStr = SearchStr & "WHERE ((MLI001.Artnum ='" & CheckForQuote(sItem) & "'))"
                bGiven = True
            End If
            If sABC <> "" Then
                If bGiven = True Then
                    SearchStr = SearchStr & "AND ((MLI001.Artabc='" & CheckForQuote(sABC) & "')) "
                Else
                    SearchStr = SearchStr & "WHERE ((MLI001.Artabc='" & CheckForQuote(sABC) & "')) "
                End If
            End If

            GetTransDV = BLLDF.ExecuteDataTable(1, SearchStr).DefaultView

            nRow = 0

            If GetTransDV.Count > 0 Then
                Do While nRow < GetTransDV.Count
                    ' sItem is reused for the current item number; the parameter value is not
                    ' needed once the item query has run.
                    sItem = GetTransDV(nRow)("Artnum").ToString
                    ' set stock level to current stock level
                    SearchStr = "SELECT Artnum, Artqtyonhand FROM MLI001 WHERE Artnum = '" & CheckForQuote(sItem) & "'"
                    GetStockDV = BLLDF.ExecuteDataTable(1, SearchStr).DefaultView
                    ' Location quantities are cleared for every item before the stock lookup, so
                    ' one item's location totals never carry into the next.
                    Array.Clear(nLoc, 0, nLoc.Length)
                    If GetStockDV.Count > 0 Then
                        dBal = g_DataFunctions.GetValue(GetStockDV(0)("Artqtyonhand").ToString, False)
                        For nCnt = 1 To 10
                            sFields = "Item;Location"
                            sValues = "2;" & sItem & ";1;" & nCnt
                            ' One query per location 1 to 10; a location with no row keeps the 0
                            ' set by Array.Clear.
                            SearchStr = "SELECT Quantity FROM [Alternate Location] WHERE Item = '" & CheckForQuote(sItem) & "' AND Location = " & nCnt
                            GetStockAltDV = BLLDF.ExecuteDataTable(1, SearchStr).DefaultView
                            If GetStockAltDV.Count > 0 Then
                                nLoc(nCnt) = g_DataFunctions.GetValue(GetStockAltDV(0)("Quantity").ToString, False)
                            End If
                        Next
                    End If


                    If (g_nDatabaseType = 2) Then
                        SearchStr = "SELECT * FROM MIVELOR.MLI004 MLI004 "
                    Else
                        SearchStr = "SELECT MLI004.* FROM MLI004 "

                    End If

                    SearchStr = SearchStr & "WHERE ((MLI004.TranItemNumber='" & CheckForQuote(sItem) & "')) "
                    SearchStr = SearchStr & "ORDER BY MLI004.TranNumber; "
                    ' Rows come back in ascending TranNumber order, and the walk below starts at
                    ' the last row, so the newest transaction is processed first.
                    GetStockTranDV = BLLDF.ExecuteDataTable(1, SearchStr).DefaultView

                    ' Index of the newest transaction; it counts down to 0, and -1 means every row
                    ' has been written.
                    nTranRow = GetStockTranDV.Count - 1

                    ' now work out how transcations affected stock level
                    If GetStockTranDV.Count > 0 Then

                        ' A location below 1, including a blank value, is booked to location 1.
                        ' Only 1 to 10 can index nLoc; a higher location throws, which ends the
                        ' run for this item and all remaining items and reaches the caller.
                        nFrom = g_DataFunctions.GetValue(GetStockTranDV(nTranRow)("Tranlocation").ToString, False)
                        If nFrom < 1 Then
                            nFrom = 1
                        End If

                        ' Each row gets a fresh CreateutField and a one-element WHERE on
                        ' TranNumber. The shared arrWhere and arrField are cleared first so
                        ' nothing from the previous update is reused.
                        utValue = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                        Erase arrWhere

                        ReDim Preserve arrWhere(0)

                        arrWhere(0).Name = "TranNumber"
                        arrWhere(0).Value = " = " & GetStockTranDV(nTranRow)("TranNumber").ToString


                        ' The values stored are the levels after this transaction. For the newest
                        ' row these are the current on-hand quantity and the current quantity at
                        ' its location.
                        utValue.SetSQLFields("TranBalance", dBal, 0)
                        utValue.SetSQLFields("TranLocBalance", nLoc(nFrom), 0)

                        Erase arrField
                        arrField = utValue.GetSQLFields

                        BLLDF.UpdateData(1, arrField, "MLI004", arrWhere)

                        ' Net movement is inwards minus outwards. Subtracting it turns the level
                        ' after this transaction into the level before it, which is the "after"
                        ' level of the next older row.
                        dAmount = g_DataFunctions.GetValue(GetStockTranDV(nTranRow)("TranInwards").ToString, False) - g_DataFunctions.GetValue(GetStockTranDV(nTranRow)("TranOutwards").ToString, False)
                        ' Example: on-hand 50, newest row in 10 out 0 stores TranBalance 50 and
                        ' leaves dBal 40. An older row with out 5 then stores 40 and leaves dBal
                        ' 45.
                        dBal = dBal - dAmount

                        ' Only the transaction's own location is wound back, so TranLocBalance
                        ' tracks each location separately from the item total.
                        nLoc(nFrom) = nLoc(nFrom) - dAmount

                        ' The newest row is handled above; the loop repeats the same steps for the
                        ' older rows.
                        nTranRow -= 1

                        If nTranRow > -1 Then
                            Do While nTranRow > -1

                                nFrom = g_DataFunctions.GetValue(GetStockTranDV(nTranRow)("Tranlocation").ToString, False)

                                If nFrom < 1 Then
                                    nFrom = 1
                                End If


                                utValue = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                Erase arrWhere

                                ReDim Preserve arrWhere(0)

                                arrWhere(0).Name = "TranNumber"
                                arrWhere(0).Value = " = " & GetStockTranDV(nTranRow)("TranNumber").ToString


                                ' SetSQLFields runs before dAmount is subtracted, so the stored
                                ' balances are still the levels after this row's transaction, the
                                ' same as for the newest row.
                                utValue.SetSQLFields("TranBalance", dBal, 0)
                                utValue.SetSQLFields("TranLocBalance", nLoc(nFrom), 0)


                                dAmount = g_DataFunctions.GetValue(GetStockTranDV(nTranRow)("TranInwards").ToString, False) - g_DataFunctions.GetValue(GetStockTranDV(nTranRow)("TranOutwards").ToString, False)
                                dBal = dBal - dAmount

                                nLoc(nFrom) = nLoc(nFrom) - dAmount

                                Erase arrField
                                arrField = utValue.GetSQLFields

                                ' The update is sent after dBal and nLoc have changed, but the
                                ' fields were already captured, so the order of these steps does
                                ' not change what is written.
                                BLLDF.UpdateData(1, arrField, "MLI004", arrWhere)


                                nTranRow -= 1

                                If nTranRow = -1 Then

                                    Exit Do
                                End If

                            Loop
                        End If
                    End If
                    nRow += 1
                Loop
            End If


        Catch ex As Exception
            ' Throw rethrows the original exception with its stack trace. Rows and items updated
            ' before the failure are not undone here.
            Throw
        End Try

    End Sub

    ' Translates report enum numbers into report names
    Private Function GetReportName(ByVal nWhat As Integer) As String
        ' Set before the Select so that an unmatched number or an exception both return an empty
        ' string.
        GetReportName = ""
        Try
            Select Case nWhat
                Case melraNo.innGlobal.enReports.PriceList
                    ' The & before one letter stays in the returned text; Windows Forms captions
                    ' show the following letter as an underlined access key.
                    GetReportName = "P&rice List"
                Case melraNo.innGlobal.enReports.ItemList
                    GetReportName = "&Item List"
                Case melraNo.innGlobal.enReports.StockList
                    GetReportName = "In&ventory List"
                Case melraNo.innGlobal.enReports.StockCheck
                    GetReportName = "Inventory Chec&k List"
                Case melraNo.innGlobal.enReports.Variance
                    GetReportName = "Inventory &Discrepancy List"
                Case melraNo.innGlobal.enReports.ToOrderList
                    GetReportName = "&Order Suggestion List"
                Case melraNo.innGlobal.enReports.StockTransList
                    GetReportName = "&Transaction List"
                Case melraNo.innGlobal.enReports.OrderPriceList
                    GetReportName = "&Purchase Order Report"
                Case melraNo.innGlobal.enReports.LabelList
                    GetReportName = "Ite&m Label"
                Case melraNo.innGlobal.enReports.StockCards
                    GetReportName = "Item Card&s"
                Case melraNo.innGlobal.enReports.POEntryList
                    GetReportName = "PO &Entry List"
                Case melraNo.innGlobal.enReports.Quotation
                    GetReportName = "&Quotation"
                Case melraNo.innGlobal.enReports.ReturnList
                    GetReportName = "&Return Purchase Order"
                Case Else
                    GetReportName = ""
            End Select

        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Builds an MLCTF code of "STKR" plus a two-character number and returns that row's Text.
    ''' nTemp 0–6 and 8–11 use nTemp + 1, 12 uses 20 and 13 uses 23. For example, nTemp 3 gives
    ''' STKR04 and 12 gives STKR20.
    ''' </summary>
    Public Function GetNameFromCTF(ByVal nTemp As Integer) As String
        Dim GetNameFromCTFDV As DataView
        Dim nName As String
        Dim SearchStr As String
        Dim sTemp As String = ""
        Try

            Select Case nTemp
                Case 0 To 6, 8 To 11
                    ' Right keeps the last two characters of "00" joined to the number, which pads
                    ' single digits with a leading zero.
                    nName = "STKR" & Microsoft.VisualBasic.Right("00" & Microsoft.VisualBasic.Format(nTemp + 1, ""), 2)
                Case 12
                    nName = "STKR" & Microsoft.VisualBasic.Right("00" & Microsoft.VisualBasic.Format(nTemp + 8, ""), 2)
                Case 13
                    nName = "STKR" & Microsoft.VisualBasic.Right("00" & Microsoft.VisualBasic.Format(nTemp + 10, ""), 2)
                Case Else
                    nName = ""
            End Select

            ' nName holds only "STKR" and digits from the Select, so it is concatenated without
            ' CheckForQuote.
            SearchStr = "SELECT * FROM MLCTF WHERE Code = '" & nName & "'"
            GetNameFromCTFDV = BLLDF.ExecuteDataTable(1, SearchStr).DefaultView

            If GetNameFromCTFDV.Count > 0 Then
                sTemp = GetNameFromCTFDV(0)("Text").ToString
            End If

        Catch ex As Exception

        End Try

        ' Empty when no MLCTF row matches or an exception occurred, because sTemp keeps its
        ' initial value.
        GetNameFromCTF = sTemp
    End Function

    ''' <summary>
    ''' Adds a 30-character Seriennummer text column to MLI003. It does this only when SchemaTableT
    ''' lists the MLI003 table and has no row for that column. Statements are built only for
    ''' database types 0 and 1, and type 1 qualifies the table with dbo.
    ''' </summary>
    Public Function CheckMLI003Seriennummer() As Boolean

        Dim bAlter As Boolean
        Dim sSQL As String = String.Empty
        Dim sFunctionName As String = String.Empty
        Dim sTableName As String = String.Empty
        Dim sColumnName As String = String.Empty
        Dim DS As DataView

        sSQL = ""
        DS = Nothing

        Try
            sFunctionName = "CheckMLI003Seriennummer"
            sTableName = "MLI003"

            Dim rows() As DataRow = SchemaTableT.Select("TABLE_NAME = 'MLI003'")
            If rows.Length > 0 Then
                rows = SchemaTableT.Select("TABLE_NAME = 'MLI003' AND COLUMN_NAME = 'Seriennummer'")
                bAlter = rows.Length <= 0

                If (bAlter) Then
                    sColumnName = "Seriennummer"
                    If (g_nDatabaseType = 0) Then
                        sSQL = "ALTER TABLE [" & sTableName & "] ADD COLUMN [" & sColumnName & "] TEXT(30);"
                    ElseIf (g_nDatabaseType = 1) Then
                        sSQL = "ALTER TABLE dbo.[" & sTableName & "] ADD [" & sColumnName & "] [NVARCHAR](30)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If

            CheckMLI003Seriennummer = True
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Adds the InvAltlocF and InvAltlocT integer columns to MLI005 when SchemaTableT has no Grploc
    ''' column for MLI007. The MLI005 columns themselves are not looked up.
    ''' </summary>
    Public Function CheckMLI005() As Boolean

        Dim bMULocFrom As Boolean

        Dim sRef As String


        sRef = ""
        Try

            Dim rows() As DataRow = SchemaTableT.Select("TABLE_NAME = 'MLI007' AND COLUMN_NAME = 'Grploc'")

            If rows.Length <= 0 Then
                bMULocFrom = True
            End If

            If (bMULocFrom) Then

                If (g_nDatabaseType = 0) Then
                    sRef = "ALTER TABLE MLI005 ADD COLUMN InvAltlocF LONG;"
                    BLLDF.ExecuteSQL(1, sRef)

                    ' Runs only if the first ALTER succeeded; a failure there jumps to the Catch
                    ' and the function returns False.
                    sRef = "ALTER TABLE MLI005 ADD COLUMN InvAltlocT LONG;"
                    BLLDF.ExecuteSQL(1, sRef)
                Else

                    sRef = "ALTER TABLE dbo.MLI005 ADD InvAltlocF int"
                    BLLDF.ExecuteSQL(1, sRef)

                    sRef = "ALTER TABLE dbo.MLI005 ADD InvAltlocT int"
                    BLLDF.ExecuteSQL(1, sRef)
                End If

            End If

            CheckMLI005 = True
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' When MLI004 exists without Tranforprice, adds five columns in a fixed order. Four are
    ''' floating-point columns: Tranforprice, TranforExRate, TranNetPurPrice and TranNetSelPrice.
    ''' Tranforcurr is a 3-character text column. Only Tranforprice is looked up.
    ''' </summary>
    Private Function CheckMLI004AdditionalFields() As Boolean

        Dim bNetPurchasePriceColumn As Boolean

        Dim sColumn As String
        Dim sTable As String
        Dim sSQL As String

        sTable = ""
        sColumn = ""
        sSQL = ""

        Dim rows() As DataRow = Nothing
        Try
            sTable = "MLI004"
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI004'")

            If rows.Length > 0 Then

                rows = SchemaTableT.Select("TABLE_NAME = 'MLI004' AND COLUMN_NAME = 'Tranforprice'")

                If rows.Length <= 0 Then
                    bNetPurchasePriceColumn = True
                End If

                If (bNetPurchasePriceColumn) Then

                    sColumn = "Tranforprice"

                    If (g_nDatabaseType = 0) Then
                        sSQL = "ALTER TABLE MLI004 ADD COLUMN [" & sColumn & "] DOUBLE;"
                    Else

                        sSQL = "ALTER TABLE MLI004 ADD [" & sColumn & "] [FLOAT];"
                    End If

                    ' Each ALTER runs in sequence. If one throws, for example because that column
                    ' already exists, the later columns are not added and the function returns
                    ' False.
                    BLLDF.ExecuteSQL(1, sSQL)
                    sColumn = "TranforExRate"

                    If (g_nDatabaseType = 0) Then
                        sSQL = "ALTER TABLE MLI004 ADD COLUMN [" & sColumn & "] DOUBLE;"
                    Else

                        sSQL = "ALTER TABLE MLI004 ADD [" & sColumn & "] [FLOAT];"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)
                    sColumn = "TranNetPurPrice"

                    If (g_nDatabaseType = 0) Then
                        sSQL = "ALTER TABLE MLI004 ADD COLUMN [" & sColumn & "] DOUBLE;"
                    Else

                        sSQL = "ALTER TABLE MLI004 ADD [" & sColumn & "] [FLOAT];"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)

                    sColumn = "TranNetSelPrice"

                    If (g_nDatabaseType = 0) Then
                        sSQL = "ALTER TABLE MLI004 ADD COLUMN [" & sColumn & "] DOUBLE;"
                    Else

                        sSQL = "ALTER TABLE MLI004 ADD [" & sColumn & "] [FLOAT];"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)


                    sColumn = "Tranforcurr"

                    If (g_nDatabaseType = 0) Then
                        sSQL = "ALTER TABLE MLI004 ADD COLUMN [" & sColumn & "] Text(3);"
                    Else

                        sSQL = "ALTER TABLE MLI004 ADD [" & sColumn & "] [NVARCHAR](3);"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)

                End If

            End If

            CheckMLI004AdditionalFields = True
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds a bit column eDisabled with default 0 to MLIeGroup when SchemaTableT does not list it.
    ''' </summary>
    Private Function CheckMLIeGroupDisabled() As Boolean

        Dim bNewColumn As Boolean

        Dim sRef As String = ""
        Try

            Dim rows() As DataRow = SchemaTableT.Select("TABLE_NAME = 'MLIeGroup' AND COLUMN_NAME = 'eDisabled'")

            If rows.Length <= 0 Then
                bNewColumn = True
            End If

            If (bNewColumn) Then

                If (g_nDatabaseType = 0) Then
                    ' Type 0 makes the column nullable with a default of 0. Other types use NOT
                    ' NULL DEFAULT 0, so existing rows are filled with 0 when the column is added.
                    sRef = "ALTER TABLE MLIeGroup ADD COLUMN eDisabled BIT DEFAULT 0 NULL;"
                Else
                    sRef =
                        "ALTER TABLE MLIeGroup ADD eDisabled [bit] NOT NULL DEFAULT 0;"
                End If

                BLLDF.ExecuteSQL(1, sRef)

            End If

            CheckMLIeGroupDisabled = True
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds a bit column PodPageBreak with default 0 to MLI003 when SchemaTableT does not list it.
    ''' It uses the same nullability split as CheckMLIeGroupDisabled.
    ''' </summary>
    Private Function CheckPodPageBreak() As Boolean

        Dim bNewColumn As Boolean

        Dim sRef As String = ""
        Try

            Dim rows() As DataRow = SchemaTableT.Select("TABLE_NAME = 'MLI003' AND COLUMN_NAME = 'PodPageBreak'")

            If rows.Length <= 0 Then
                bNewColumn = True
            End If

            If (bNewColumn) Then

                If (g_nDatabaseType = 0) Then
                    sRef = "ALTER TABLE MLI003 ADD COLUMN PodPageBreak BIT DEFAULT 0 NULL;"
                Else
                    sRef =
                        "ALTER TABLE MLI003 ADD PodPageBreak [bit] NOT NULL DEFAULT 0;"
                End If

                BLLDF.ExecuteSQL(1, sRef)

            End If

            CheckPodPageBreak = True
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds an integer Location column to MLI001 only when the table is listed in SchemaTableT and
    ''' the column is not. Statements are built only for database types 0 and 1.
    ''' </summary>
    Private Function CheckMLI001Location() As Boolean

        Dim bNewColumn As Boolean

        Dim sColumn As String
        Dim sTable As String
        Dim sSQL As String

        Dim sReturn As String

        sTable = ""
        sColumn = ""
        sSQL = ""

        bNewColumn = False

        sReturn = ""

        Try
            sReturn = "MLI001Location"

            sTable = "MLI001"
            sColumn = "Location"

            Dim rows() As DataRow = SchemaTableT.Select("TABLE_NAME = '" & sTable & "'")

            If rows.Length > 0 Then
                rows = SchemaTableT.Select("TABLE_NAME = '" & sTable & "' AND COLUMN_NAME = '" & sColumn & "'")

                If rows.Length <= 0 Then
                    bNewColumn = True
                End If

                If (bNewColumn) Then

                    If (g_nDatabaseType = 0) Then

                        sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sColumn & "] LONG;"
                    ElseIf (g_nDatabaseType = 1) Then
                        sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sColumn & "] [int]"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)

                End If

            End If

            CheckMLI001Location = True
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds a 2-character text column UndoFlag to MLI021 only when the table is listed in
    ''' SchemaTableT and the column is not. Statements are built only for database types 0 and 1,
    ''' and type 1 qualifies the table with dbo.
    ''' </summary>
    Private Function CheckUndoFlag() As Boolean

        Dim bNewColumn As Boolean

        Dim sColumn As String
        Dim sTable As String
        Dim sSQL As String

        Dim sReturn As String

        sTable = ""
        sColumn = ""
        sSQL = ""

        bNewColumn = False

        sReturn = ""

        Try
            sReturn = "UndoFlag"

            sTable = "MLI021"
            sColumn = "UndoFlag"

            Dim rows() As DataRow = SchemaTableT.Select("TABLE_NAME = '" & sTable & "'")

            If rows.Length > 0 Then
                rows = SchemaTableT.Select("TABLE_NAME = '" & sTable & "' AND COLUMN_NAME = '" & sColumn & "'")

                If rows.Length <= 0 Then
                    bNewColumn = True
                End If


                If (bNewColumn) Then

                    If (g_nDatabaseType = 0) Then
                        sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sColumn & "] TEXT(2);"
                    ElseIf (g_nDatabaseType = 1) Then
                        sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sColumn & "] [nvarchar](2)"

                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                End If

            End If

            CheckUndoFlag = True
        Catch ex As Exception

        End Try

    End Function

End Class
