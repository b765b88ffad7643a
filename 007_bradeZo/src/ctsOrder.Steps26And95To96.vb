' Holds database upgrade steps for the order and stock tables, plus a lookup from report number to
' report name. Check26 gives each customer voucher in MLD005 a transaction number. It takes these
' numbers from the ARCTR1 counter through GetTranCounter, links related vouchers through
' DebTranNr2 and rebuilds the primary key around that number. Check95 recomputes running stock
' balances from the MLI004 movements and writes them to MLI004, MLI001 and the per-location rows
' of Alternate Location. Check96 creates Alternate Location when it is absent, adds location
' columns to MLI004, calls Check95 before filling TranLocBalance, and then calls Check97. Check26,
' Check95 and Check96 return True at once when g_nDatabaseType is 1, and they swallow exceptions,
' which leaves their result False.
Imports quanoNex

Partial Public Class ctsOrder
#Region "Global Variables"

#End Region

#Region "Number to Name mapping"
    ''' <summary>
    ''' Numbers 0 to 9 each map to a name; any other value, negative ones included, matches no Case
    ''' and returns the empty string. For example, 5 gives "Invoice Report" and 10 gives "".
    ''' </summary>
    Private Shared Function GetReportName(nCount As Integer) As String
        Dim sName As String = ""
        Try
            Select Case nCount
                Case 0 : sName = "Quotation"
                Case 1 : sName = "Confirmation"
                Case 2 : sName = "Delivery Note"
                Case 3 : sName = "Invoice"
                Case 4 : sName = "Credit Note"
                Case 5 : sName = "Invoice Report"
                Case 6 : sName = "BESR"
                Case 7 : sName = "Single Invoice"
                Case 8 : sName = "Invoice Report 2"
                Case 9 : sName = "Address Label"
            End Select
        Catch ex As Exception
        End Try
        Return sName
    End Function
#End Region

	''' <summary>
	''' Numbers the MLD005 vouchers. Nothing changes when DebTranNr1 is already part of PrimaryKey,
	''' so a second run after a successful one leaves the table alone. Otherwise it adds the missing
	''' columns and the DebTranNr1Key index, gives each customer and voucher pair its own
	''' DebTranNr1, and fills DebTranNr2 from linked vouchers. It then rebuilds PrimaryKey with
	''' DebTranNr1 first. Work done before an exception stays in the database and the result is
	''' False.
	''' </summary>
	Private Function Check26() As Boolean
		Dim blnPrimaryKey As Boolean
		Dim blnKey As Boolean
		Dim blnField As Boolean
		Dim blnField2 As Boolean
		Dim blnIndex As Boolean
		Dim vntData As String
        Dim dvDownloadX As DataView
		Dim arrRows() As DataRow
		Dim sCheck As String
		Dim sMessage As String
		Dim sName As String
		Dim sSQL As String
		Dim sTable As String
        Dim l_lCustomerNumber As Long

		Try
			
			' Type 0 receives Access (Jet) DDL such as ADD COLUMN, LONG and WITH PRIMARY; any type
			' other than 0 or 1 receives SQL Server syntax.
			If g_nDatabaseType = 1 Then 
				Check26 = True
				Exit Function
			End If
			
			' dtColumn and dtIndex are in-memory schema rows filtered with DataTable.Select. If
			' MLD005 has no column rows, the table counts as absent and the method just returns
			' True.
			arrRows = dtColumn.Select("TABLE_NAME = 'MLD005'")
			If arrRows.Length > 0 Then
				' Finding DebTranNr1 in the PrimaryKey index marks this step as done, and every
				' change below sits behind this test.
				arrRows = dtIndex.Select("TABLE_NAME = 'MLD005' AND INDEX_NAME = 'PrimaryKey' AND COLUMN_NAME = 'DebTranNr1'")
				blnPrimaryKey = arrRows.Length > 0
				
				If Not blnPrimaryKey Then
					arrRows = dtIndex.Select("TABLE_NAME = 'MLD005' AND INDEX_NAME = 'DebTranNr1Key'")
					
					' These flags are True when the object is missing, so each ALTER or CREATE
					' below runs only for an index or column that does not yet exist.
					blnIndex = arrRows.Length <= 0
					
					arrRows = dtColumn.Select("TABLE_NAME = 'MLD005' AND COLUMN_NAME = 'DebTranNr1'")
					blnField = arrRows.Length <= 0
					
					arrRows = dtColumn.Select("TABLE_NAME = 'MLD005' AND COLUMN_NAME = 'DebTranNr2'")
					blnField2 = arrRows.Length <= 0
					
					sCheck = "26"
					sTable = "MLD005"
					If blnField Then
						sName = "Adding Field"
						sMessage = "DebTranNr1"
						If g_nDatabaseType = 0 Then
							sSQL = "ALTER TABLE MLD005 ADD COLUMN DebTranNr1 LONG;"
						Else
							sSQL = "ALTER TABLE dbo.MLD005 ADD DebTranNr1 [int];"
						End If
						BLLDF.ExecuteSQL(1, sSQL)
					End If
					
					If blnField2 Then
						sName = "Adding Field"
						sMessage = "DebTranNr2"
						If g_nDatabaseType = 0 Then
							sSQL = "ALTER TABLE MLD005 ADD COLUMN DebTranNr2 LONG;"
						Else
							sSQL = "ALTER TABLE MLD005 ADD DebTranNr2 [int];"
						End If
						BLLDF.ExecuteSQL(1, sSQL)
					End If
					
					If blnIndex Then
						sName = "Adding index"
						sMessage = "DebTranNr1Key"
						If g_nDatabaseType = 0 Then
							sSQL = "CREATE INDEX DebTranNr1Key ON MLD005 (DebTranNr1) "
						Else
							sSQL = "CREATE NONCLUSTERED INDEX DebTranNr1Key ON MLD005 (DebTranNr1) ON [PRIMARY]"
						End If
						BLLDF.ExecuteSQL(1, sSQL)
					End If
					
					' The old PrimaryKey is dropped and rebuilt on Debcusnum, Debvoucher and
					' Debvouchseq alone; the key that includes DebTranNr1 is only built after the
					' rows have been numbered.
					If Not blnKey Then
						sName = "Deleting index"
						sMessage = "PrimaryKey"
						sSQL = "DROP INDEX PrimaryKey ON MLD005"
						BLLDF.ExecuteSQL(1, sSQL)
						
						If g_nDatabaseType = 0 Then
							sSQL = "CREATE UNIQUE INDEX PrimaryKey ON MLD005 (Debcusnum, Debvoucher, Debvouchseq) WITH PRIMARY"
	                    Else
							sSQL = "CREATE UNIQUE NONCLUSTERED INDEX PrimaryKey ON MLD005 (Debcusnum, Debvoucher, Debvouchseq) ON [PRIMARY]"
						End If
						BLLDF.ExecuteSQL(1, sSQL)
					End If
					
					' The sort places all rows of one customer and voucher next to each other, and
					' the grouping loop below depends on that. Rows with equal DebTranNr1, for
					' example all still unset, fall into customer and voucher order.
					sSQL = "SELECT * FROM MLD005 ORDER BY DebTranNr1, Debcusnum, Debvoucher, Debvouchseq"
					dvDownloadX = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
					Dim nCount As Integer = 0
					If dvDownloadX.Count > 0 Then
						' Each outer pass opens one customer and voucher group and takes a new
						' number; the inner loop moves nCount over the consecutive rows of that
						' group. For example, rows (7,A,1), (7,A,2) and (7,B,1) give voucher A one
						' number, say 5, and voucher B the next one, 6.
						Do
							l_lCustomerNumber = CLng(Val(dvDownloadX.Item(nCount)("Debcusnum").ToString))
							vntData = dvDownloadX.Item(nCount)("Debvoucher").ToString
	                        ' This call must come after the previous group's UpdateData, because
	                        ' GetTranCounter finds a free number by checking which DebTranNr1
	                        ' values are already stored.
	                        Dim lUniqueNumber = GetTranCounter()
	                        ' The customer number is compared through Val, so text such as "007"
	                        ' matches 7, while Debvoucher must match as exact text.
	                        Do While Val(dvDownloadX.Item(nCount)("Debcusnum").ToString) = l_lCustomerNumber And vntData = dvDownloadX.Item(nCount)("Debvoucher").ToString
								Dim clsField As New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
	                            clsField.SetSQLFields("DebtranNr1", lUniqueNumber.ToString, 0)
	                            arrField = CType(Nothing, melraNo.innGlobal.utField())
	                            arrField = clsField.GetSQLFields

	                            arrWhere = CType(Nothing, melraNo.innGlobal.utField())
	                            ReDim Preserve arrWhere(0)
								arrWhere(0).Name = "Debcusnum"
								' The WHERE holds only Debcusnum and Debvoucher, so each update
								' sets the same DebTranNr1 on every line of that voucher, not just
								' the current row.
								arrWhere(0).Value = " = " & dvDownloadX.Item(nCount)("Debcusnum").ToString

	                            ReDim Preserve arrWhere(1)
								arrWhere(1).Name = "Debvoucher"
								arrWhere(1).Value = " = '" & CheckForQuote(dvDownloadX.Item(nCount)("Debvoucher").ToString) & "'"

	                            BLLDF.UpdateData(1, arrField, "MLD005", arrWhere)

	                            nCount += 1
								' Leaving on the last row stops the While test from reading
								' Item(nCount) past the end of the view.
								If nCount = dvDownloadX.Count Then Exit Do
							Loop
							If nCount >= dvDownloadX.Count Then Exit Do
						Loop

	                    sName = "Updating Field"
	                    sTable = "MLD005"
	                    sMessage = "DebTranNr2"
						
						' This Access-style UPDATE joins MLD005 to itself: a row whose Debopcode
						' names another voucher of the same customer copies that voucher's
						' DebTranNr1 into its DebTranNr2. This first pass links non-Z rows to type
						' Z vouchers. Both passes must follow the numbering loop because they copy
						' DebTranNr1, and they run only when MLD005 had rows.
						sSQL = "UPDATE MLD005 INNER JOIN MLD005 AS "
						sSQL = sSQL & "MLD005_1 ON (MLD005.Debopcode="
						sSQL = sSQL & "MLD005_1.Debvoucher) AND (MLD005.Debcusnum="
						sSQL = sSQL & "MLD005_1.Debcusnum) SET MLD005.DebTranNr2="
						sSQL = sSQL & "[MLD005_1].[DebTranNr1] "
						sSQL = sSQL & "WHERE ((MLD005.Debopcode<>'') AND "
						sSQL = sSQL & "(MLD005.Debtype<>'Z') AND "
						sSQL = sSQL & "(MLD005_1.Debtype='Z'));"
						BLLDF.ExecuteSQL(1, sSQL)
						
						' This second pass links any row, whatever its own type, to a type R
						' voucher; a row matched by both passes keeps the value written here.
						sSQL = "UPDATE MLD005 INNER JOIN MLD005 AS "
						sSQL = sSQL & "MLD005_1 ON (MLD005.Debcusnum="
						sSQL = sSQL & "MLD005_1.Debcusnum) AND (MLD005.Debopcode="
						sSQL = sSQL & "MLD005_1.Debvoucher) SET MLD005.DebTranNr2="
						sSQL = sSQL & "[MLD005_1].[DebTranNr1] "
						sSQL = sSQL & "WHERE ((MLD005.Debopcode<>'') AND "
						sSQL = sSQL & "(MLD005_1.Debtype='R'));"
						BLLDF.ExecuteSQL(1, sSQL)
					End If

	                ' This runs even when MLD005 is empty. Rebuilding the key with DebTranNr1
	                ' leading makes the PrimaryKey test at the top succeed on later runs.
	                sName = "Deleting index"
	                sMessage = "PrimaryKey"
	                sSQL = "DROP INDEX PrimaryKey ON MLD005"
	                BLLDF.ExecuteSQL(1, sSQL)

	                If g_nDatabaseType = 0 Then
	                    sSQL = "CREATE UNIQUE INDEX PrimaryKey ON MLD005 (DebTranNr1, Debcusnum, Debvoucher, Debvouchseq) WITH PRIMARY"
	                Else
	                    sSQL = "CREATE UNIQUE NONCLUSTERED INDEX PrimaryKey ON MLD005 (DebTranNr1, Debcusnum, Debvoucher, Debvouchseq) ON [PRIMARY]"
	                End If
	                BLLDF.ExecuteSQL(1, sSQL)
				End If
            End If

            Check26 = True

        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Returns the first DebTranNr1 value not yet used in MLD005, starting from the ARCTR1 counter,
    ''' and saves it when it differs from the stored value. The counter is never moved past the
    ''' number returned, so two calls with no row written between them give the same number. For
    ''' example, if ARCTR1 holds 5 and rows 5 and 6 exist, it tries 5, 6 and 7, then saves and
    ''' returns 7.
    ''' </summary>
    Private Function GetTranCounter() As Long
        Dim l_clsCompanyHelper As New fennoNex.DbCompanyHelperDA
        Dim DVCounter As DataView
        Dim lUnique As Long
        Dim lOrgUnique As Long
        Dim nUniqueField As Integer

        Dim sUnique As String = ""
        Dim l_sFieldValue As String
        ' Because this is an Integer, a Boolean True is stored as -1 and False as 0, so Not
        ' blnError stays non-zero and the loop continues only while the tried number is in use.
        Dim blnError As Integer
        Try


            DVCounter = New DataView
            l_sFieldValue = g_DatafunctionsDB.GetCTF("ARCTR1", "1")
            ' Val gives 0 for empty or non-numeric counter text; a negative counter restarts at 1,
            ' while 0 is kept as it is.
            lUnique = CLng(Val(l_sFieldValue))
            nUniqueField = CInt(Val(l_sFieldValue))
            lOrgUnique = lUnique
            If lUnique < 0 Then lUnique = 1

            Do While Not blnError
                ' Each candidate is tested with its own query, so the number of queries grows with
                ' the run of used numbers that follows the stored counter.
                sUnique = "SELECT * FROM MLD005 WHERE DebTranNr1 = " & lUnique
                DVCounter = BLLDF.ExecuteDataTable(1, sUnique).DefaultView
                blnError = (DVCounter.Count <= 0)
                If Not blnError Then lUnique = lUnique + 1
                ' Err.Number is the legacy VB error state; any non-zero value ends the search with
                ' the current number.
                If Err.Number Then Exit Do
            Loop

            If lUnique <> lOrgUnique Then
                ' The result of SaveCTF goes into blnError after the loop has finished, so it does
                ' not change the number returned.
                blnError = g_DatafunctionsDB.SaveCTF("ARCTR1", Format(lUnique, ""))
            End If


        Catch ex As Exception

        End Try
        ' If GetCTF throws, lUnique is still 0 when it reaches this line, so 0 is returned.
        Return lUnique
    End Function

    ''' <summary>
    ''' Rebuilds stock figures in two passes that share one recalculation. Pass one picks items
    ''' whose Artqtyonhand differs from their last TranBalance. Pass two picks item and location
    ''' pairs whose summed movements differ from Quantity in Alternate Location. Each recalculation
    ''' rewrites TranBalance on the movements, Artqtyonhand on the article and Quantity for
    ''' locations 1 to 10, inserting any missing location rows.
    ''' </summary>
    Private Function Check95() As Boolean
        ' These arrays are indexed by location 1 to 10; slot 0 stays unused because locations
        ' below 1 become 1. A location above 10 throws an index exception, which the empty Catch
        ' swallows, so Check95 returns False.
        Dim dblCurrentBalance(10) As Double
        Dim blnLastBalance(10) As Boolean
        Dim l_dblLastBalance As Double
        Dim dblBalance As Double
        Dim nCount As Integer
        Dim nRow As Integer
        Dim nLocation As Integer
        Dim nRealLocation As Integer
        Dim l_clsField As CreateutField = Nothing
        Dim dvItemNumber As DataView
        Dim dvDownload As DataView
        Dim dvReconcile As DataView
        Dim dvLocation As DataView
        Dim sLastItem As String = ""
        Dim sItemNumber As String
        Dim sSQL As String
        Try

            If g_nDatabaseType = 1 Then
                Check95 = True
                Exit Function
            End If

            ' Last() is an Access aggregate that takes the value from the last row of each group.
            ' The HAVING keeps only items whose on-hand quantity disagrees with that value.
            sSQL = "SELECT MLI001.Artnum, MLI001.Artqtyonhand, Last(MLI004.TranBalance) "
            sSQL = sSQL & "FROM MLI001 INNER JOIN MLI004 ON MLI001.Artnum=MLI004.TranItemNumber "
            sSQL = sSQL & "GROUP BY MLI001.Artnum, MLI001.Artqtyonhand "
            sSQL = sSQL & "HAVING (((MLI001.Artqtyonhand)<>Last([MLI004].[TranBalance]))) "
            dvReconcile = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            nCount = 0
            If dvReconcile.Count > 0 Then
            Do While nCount < dvReconcile.Count
                sItemNumber = dvReconcile.Item(nCount)("Artnum").ToString

                ' The totals are cleared for each item so that balances never carry over from one
                ' item to the next.
                For nLocation = 1 To 10
                    dblCurrentBalance(nLocation) = 0
                    blnLastBalance(nLocation) = False
                Next

                sSQL = "SELECT MLI004.TranInwards, MLI004.TranOutwards, MLI004.TranBalance, MLI004.TranLocation, MLI004.TranNumber "
                sSQL = sSQL & "FROM MLI004 "
                sSQL = sSQL & "WHERE ((MLI004.TranItemNumber='" & CheckForQuote(sItemNumber) & "')) "
                sSQL = sSQL & "ORDER BY MLI004.TranNumber; "
                dvDownload = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

                dblBalance = 0
                nRow = 0
                If dvDownload.Count > 0 Then
                    ' The oldest movement seeds the balance from its stored TranBalance, not from
                    ' its inwards and outwards, and its row is not rewritten. Each later row adds
                    ' inwards minus outwards and stores the new running total. For example,
                    ' balance 10 at location 1, then +5 at location 2, then -3 at location 1 gives
                    ' TranBalance 15 and 12, Artqtyonhand 12, location 1 = 7 and location 2 = 5.
                    l_dblLastBalance = g_DataFunctions.GetValue(dvDownload.Item(nRow)("TranBalance").ToString, False)
                    dblBalance = dblBalance + l_dblLastBalance

                    nRealLocation = g_DataFunctions.GetValue(dvDownload.Item(nRow)("TranLocation").ToString, False)
                    ' A null or zero location counts as location 1, the same value that Check96
                    ' writes into blank TranLocation fields.
                    If nRealLocation < 1 Then nRealLocation = 1

                    blnLastBalance(nRealLocation) = True
                    dblCurrentBalance(nRealLocation) = dblCurrentBalance(nRealLocation) + l_dblLastBalance

                    nRow = nRow + 1
                    If nRow <> dvDownload.Count Then
                        Do While nRow < dvDownload.Count
                            l_dblLastBalance = g_DataFunctions.GetValue(dvDownload.Item(nRow)("TranInwards").ToString, False) - g_DataFunctions.GetValue(dvDownload.Item(nRow)("TranOutwards").ToString, False)
                            dblBalance = dblBalance + l_dblLastBalance
                            nRealLocation = g_DataFunctions.GetValue(dvDownload.Item(nRow)("TranLocation").ToString, False)
                            If nRealLocation < 1 Then nRealLocation = 1

                            blnLastBalance(nRealLocation) = True
                            dblCurrentBalance(nRealLocation) = dblCurrentBalance(nRealLocation) + l_dblLastBalance

                            l_clsField = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                            l_clsField.SetSQLFields("TranBalance", dblBalance.ToString, 0)
                            arrField = CType(Nothing, melraNo.innGlobal.utField())
                            arrField = l_clsField.GetSQLFields

                            arrWhere = CType(Nothing, melraNo.innGlobal.utField())
                            ReDim Preserve arrWhere(0)
                            arrWhere(0).Name = "TranNumber"
                            arrWhere(0).Value = " = " & dvDownload.Item(nRow)("TranNumber").ToString

                            BLLDF.UpdateData(1, arrField, "MLI004", arrWhere)
                            nRow = nRow + 1
                            If nRow = dvDownload.Count Then Exit Do
                        Loop
                    End If
                End If

                ' Artqtyonhand receives the final running balance over all locations together. The
                ' article is looked up first, so no update is sent for an item that has no MLI001
                ' row.
                sSQL = "SELECT Artnum FROM MLI001 WHERE Artnum = '" & CheckForQuote(sItemNumber) & "'"
                dvItemNumber = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                If dvItemNumber.Count > 0 Then
                    l_clsField = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                    arrWhere = CType(Nothing, melraNo.innGlobal.utField())
                    ReDim Preserve arrWhere(0)
                    arrWhere(0).Name = "Artnum"
                    arrWhere(0).Value = " = '" & CheckForQuote(dvItemNumber.Item(0)("Artnum").ToString) & "'"

                    l_clsField.SetSQLFields("Artqtyonhand", dblBalance.ToString, 0)
                    arrField = CType(Nothing, melraNo.innGlobal.utField())
                    arrField = l_clsField.GetSQLFields
                    BLLDF.UpdateData(1, arrField, "MLI001", arrWhere)
                End If

                ' All ten locations are written for the item. Existing rows are updated by Item
                ' and Location; missing rows are inserted with zero freeze, last count and count
                ' code. A location with no movements gets Quantity 0.
                For nLocation = 1 To 10

                    sSQL = "SELECT Item, Location FROM [Alternate Location] WHERE Item = '" & CheckForQuote(sItemNumber) & "' AND Location = " & nLocation
                    dvLocation = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                    ' A new CreateutField for each location keeps fields set for the previous
                    ' location out of this write.
                    l_clsField = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                    If dvLocation.Count > 0 Then
                        arrWhere = CType(Nothing, melraNo.innGlobal.utField())
                        ReDim Preserve arrWhere(0)
                        arrWhere(0).Name = "Item"
                        arrWhere(0).Value = " = '" & CheckForQuote(dvLocation.Item(0)("Item").ToString) & "'"

                        ReDim Preserve arrWhere(1)
                        arrWhere(1).Name = "Location"
                        arrWhere(1).Value = " = " & dvLocation.Item(0)("Location").ToString
                    Else
                        l_clsField.SetSQLFields("Item", sItemNumber, 1)
                        l_clsField.SetSQLFields("Location", nLocation.ToString, 0)
                        l_clsField.SetSQLFields("Artqtyfreeze", "0", 0)
                        l_clsField.SetSQLFields("Artqtylastcou", "0", 0)
                        l_clsField.SetSQLFields("Artcountcode", "0", 0)
                    End If
                    If blnLastBalance(nLocation) Then
                        l_clsField.SetSQLFields("Quantity", dblCurrentBalance(nLocation).ToString, 0)
                    Else
                        l_clsField.SetSQLFields("Quantity", "0", 0)
                    End If
                    arrField = CType(Nothing, melraNo.innGlobal.utField())
                    arrField = l_clsField.GetSQLFields
                    If dvLocation.Count > 0 Then
                        BLLDF.UpdateData(1, arrField, "Alternate Location", arrWhere)
                    Else
                        BLLDF.AddData(1, arrField, "Alternate Location")
                    End If
                Next nLocation

                nCount = nCount + 1
                If nCount = dvReconcile.Count Then Exit Do
            Loop
            End If

            ' In this second pass, movements are summed per item and location, with a null or zero
            ' location counted as 1 and null amounts as 0, and the sum is compared with the stored
            ' location quantity. It runs after pass one, so it sees the rows pass one just wrote,
            ' and the inner join limits it to pairs that already have an Alternate Location row.
            sSQL = "SELECT MLI004.TranItemNumber, IIF(MLI004.TranLocation Is Null OR MLI004.TranLocation=0,1,MLI004.TranLocation) AS TranLocation, "
            sSQL = sSQL & "Sum(IIf(MLI004.TranInwards Is Null,0,MLI004.TranInwards)- "
			sSQL = sSQL & "IIf(MLI004.TranOutwards Is Null,0,MLI004.TranOutwards)) AS Total, "
			sSQL = sSQL & "[Alternate Location].Quantity "
			sSQL = sSQL & "FROM MLI004 INNER JOIN [Alternate Location] ON "
			sSQL = sSQL & "(MLI004.TranItemNumber=[Alternate Location].Item) "
			sSQL = sSQL & "AND (IIF(MLI004.TranLocation Is Null "
            sSQL = sSQL & "OR MLI004.TranLocation=0,1,MLI004.TranLocation)=[Alternate Location].Location) "
            sSQL = sSQL & "GROUP BY MLI004.TranItemNumber, MLI004.TranLocation, "
			sSQL = sSQL & "[Alternate Location].Quantity "
			sSQL = sSQL & "HAVING (((Sum(IIf([MLI004].[TranInwards] Is Null,0,[MLI004].[TranInwards])- "
			sSQL = sSQL & "IIf([MLI004].[TranOutwards] Is Null,0,[MLI004].[TranOutwards])))<>[Alternate Location].[Quantity])); "
			dvReconcile = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
			nCount = 0
			If dvReconcile.Count > 0 Then
			Do While nCount < dvReconcile.Count
				sItemNumber = dvReconcile.Item(nCount)("TranItemNumber").ToString
				
				' One item can return a row for each mismatching location. Since one recalculation
				' rewrites all ten locations, consecutive rows for the same item are skipped.
				If sItemNumber <> sLastItem Then
					For nLocation = 1 To 10
						dblCurrentBalance(nLocation) = 0
						blnLastBalance(nLocation) = False
					Next
					
                    ' This recalculation repeats pass one line for line, so any change to one copy
                    ' has to be made to the other as well.
                    sSQL = "SELECT MLI004.TranInwards, MLI004.TranOutwards, MLI004.TranBalance, MLI004.TranLocation, MLI004.TranNumber "
                    sSQL = sSQL & "FROM MLI004 "
                    sSQL = sSQL & "WHERE ((MLI004.TranItemNumber='" & CheckForQuote(sItemNumber) & "')) "
                    sSQL = sSQL & "ORDER BY MLI004.TranNumber; "

                    dblBalance = 0
                    dvDownload = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                    nRow = 0
					If dvDownload.Count > 0 Then
                        l_dblLastBalance = g_DataFunctions.GetValue(dvDownload.Item(nRow)("TranBalance").ToString, False)
                        dblBalance = dblBalance + l_dblLastBalance

                        nRealLocation = g_DataFunctions.GetValue(dvDownload.Item(nRow)("TranLocation").ToString, False)
                        If nRealLocation < 1 Then nRealLocation = 1

                        blnLastBalance(nRealLocation) = True
                        dblCurrentBalance(nRealLocation) = dblCurrentBalance(nRealLocation) + l_dblLastBalance

                        nRow = nRow + 1
                        If nRow <> dvDownload.Count Then
							Do While nRow < dvDownload.Count
	                            l_dblLastBalance = g_DataFunctions.GetValue(dvDownload.Item(nRow)("TranInwards").ToString, False) - g_DataFunctions.GetValue(dvDownload.Item(nRow)("TranOutwards").ToString, False)
								dblBalance = dblBalance + l_dblLastBalance
	                            nRealLocation = g_DataFunctions.GetValue(dvDownload.Item(nRow)("TranLocation").ToString, False)
	                            If nRealLocation < 1 Then nRealLocation = 1

	                            blnLastBalance(nRealLocation) = True
	                            dblCurrentBalance(nRealLocation) = dblCurrentBalance(nRealLocation) + l_dblLastBalance

	                            l_clsField = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
	                            l_clsField.SetSQLFields("TranBalance", dblBalance.ToString, 0)
	                            arrField = CType(Nothing, melraNo.innGlobal.utField())
	                            arrField = l_clsField.GetSQLFields

	                            arrWhere = CType(Nothing, melraNo.innGlobal.utField())
	                            ReDim Preserve arrWhere(0)
	                            arrWhere(0).Name = "TranNumber"
	                            arrWhere(0).Value = " = " & dvDownload.Item(nRow)("TranNumber").ToString

	                            BLLDF.UpdateData(1, arrField, "MLI004", arrWhere)
	                            nRow = nRow + 1
	                            If nRow = dvDownload.Count Then Exit Do
							Loop
                        End If
                    End If

                    sSQL = "SELECT Artnum FROM MLI001 WHERE Artnum = '" & CheckForQuote(sItemNumber) & "'"
                    dvItemNumber = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                    If dvItemNumber.Count > 0 Then
                        l_clsField = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                        arrWhere = CType(Nothing, melraNo.innGlobal.utField())
                        ReDim Preserve arrWhere(0)
                        arrWhere(0).Name = "Artnum"
                        arrWhere(0).Value = " = '" & CheckForQuote(dvItemNumber.Item(0)("Artnum").ToString) & "'"

                        l_clsField.SetSQLFields("Artqtyonhand", dblBalance.ToString, 0)
                        arrField = CType(Nothing, melraNo.innGlobal.utField())
                        arrField = l_clsField.GetSQLFields
                        BLLDF.UpdateData(1, arrField, "MLI001", arrWhere)
                    End If
                        
                    For nLocation = 1 To 10

                        sSQL = "SELECT Item, Location FROM [Alternate Location] WHERE Item = '" & CheckForQuote(sItemNumber) & "' AND Location = " & nLocation
                        dvLocation = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                        l_clsField = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                        If dvLocation.Count > 0 Then
                            arrWhere = CType(Nothing, melraNo.innGlobal.utField())
                            ReDim Preserve arrWhere(0)
                            arrWhere(0).Name = "Item"
                            arrWhere(0).Value = " = '" & CheckForQuote(dvLocation.Item(0)("Item").ToString) & "'"

                            ReDim Preserve arrWhere(1)
                            arrWhere(1).Name = "Location"
                            arrWhere(1).Value = " = " & dvLocation.Item(0)("Location").ToString
                        Else
                            l_clsField.SetSQLFields("Item", sItemNumber, 1)
                            l_clsField.SetSQLFields("Location", nLocation.ToString, 0)
                            l_clsField.SetSQLFields("Artqtyfreeze", "0", 0)
                            l_clsField.SetSQLFields("Artqtylastcou", "0", 0)
                            l_clsField.SetSQLFields("Artcountcode", "0", 0)
                        End If
                        If blnLastBalance(nLocation) Then
                            l_clsField.SetSQLFields("Quantity", dblCurrentBalance(nLocation).ToString, 0)
                        Else
                            l_clsField.SetSQLFields("Quantity", "0", 0)
                        End If
                        arrField = CType(Nothing, melraNo.innGlobal.utField())
                        arrField = l_clsField.GetSQLFields
                        If dvLocation.Count > 0 Then
                            BLLDF.UpdateData(1, arrField, "Alternate Location", arrWhere)
                        Else
                            BLLDF.AddData(1, arrField, "Alternate Location")
                        End If
                    Next nLocation
                    sLastItem = sItemNumber
                End If
                
                nCount = nCount + 1
                If nCount = dvReconcile.Count Then Exit Do
            Loop
            End If

			Check95 = True
			
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Introduces per-location stock. It creates and seeds Alternate Location when absent and adds
    ''' TranLocation to MLI004 when missing. When TranLocBalance is missing, it defaults blank
    ''' locations to 1, runs Check95 and then fills TranLocBalance for every movement. Check97 runs
    ''' at the end of the MLI004 branch, and its result does not change the return value, which is
    ''' False only when Check95 fails or an exception occurs.
    ''' </summary>
    Private Function Check96() As Boolean
        Dim blnError As Boolean
        Dim blnLocation As Boolean
        Dim blnInsert As Boolean
		Dim dblBalance As Double
		Dim nLocation As Integer
		Dim nLastLocation As Integer
		Dim l_clsOrder As ctOrder = Nothing
		Dim l_clsField As CreateutField = Nothing
		Dim dvItemNumber As DataView
		Dim dvDownload As DataView
		Dim dvLocation As DataView
		Dim arrRows() As DataRow
		Dim sCheck As String
		Dim sMessage As String
		Dim sName As String
		Dim sLastItem As String
		Dim sItemNumber As String
		Dim sSQL As String
		Dim sTable As String

		Try

			If g_nDatabaseType = 1 Then
				Check96 = True
				Exit Function
			End If
			
			' The new table starts with one row per article at location 1 that holds the article's
			' whole on-hand quantity.
			If Not BLLDF.TableExists(1, "Alternate Location") Then
				l_clsOrder = New ctOrder(CShort(g_nDatabaseType), BLLDF)
				blnError = l_clsOrder.CreateCompanyTable("Alternate Location")
				
				sSQL = "INSERT INTO [Alternate Location] ( [Item], [Quantity], [Location], [Artqtylastcou], [Artqtyfreeze] ) "
				sSQL = sSQL & "SELECT MLI001.[Artnum] AS [Item], MLI001.[Artqtyonhand] AS [Quantity], 1 AS [Location], 0 AS [Artqtylastcou], "
                sSQL = sSQL & "0 AS [Artqtyfreeze] FROM MLI001;"
                BLLDF.ExecuteSQL(1, sSQL)

                sSQL = "ALTER TABLE MLI004 DROP COLUMN TranLocBalance;"
                BLLDF.ExecuteSQL(1, sSQL)
                                
            End If
			
			arrRows = dtColumn.Select("TABLE_NAME = 'MLI004'")
			If arrRows.Length > 0 Then
				sCheck = "96"
				sTable = "MLI004"

                arrRows = dtColumn.Select("TABLE_NAME = 'MLI004' AND COLUMN_NAME = 'TranLocBalance'")
				' blnError now serves as the flag that runs the TranLocBalance backfill. It is
				' only ever set True here; otherwise it keeps its earlier value, which is the
				' CreateCompanyTable result when the table was just created.
				If arrRows.Length <= 0 Then blnError = True

                arrRows = dtColumn.Select("TABLE_NAME = 'MLI004' AND COLUMN_NAME = 'TranLocation'")
                If arrRows.Length <= 0 Then blnLocation = True

				If blnLocation Then
					sName = "Adding Field"
					sMessage = "TranLocation"
					If g_nDatabaseType = 0 Then
						sSQL = "ALTER TABLE MLI004 ADD COLUMN TranLocation SMALLINT;"
                    Else
                        sSQL = "ALTER TABLE MLI004 ADD TranLocation [smallint];"
                    End If
					BLLDF.ExecuteSQL(1, sSQL)
				End If
				
				If blnError Then
					sName = "Updating Field"
					sMessage = "TranLocation"
					' Blank locations become 1 before Check95 runs, so its per-location totals and
					' the grouping below see the same location values.
					sSQL = "UPDATE MLI004 SET MLI004.TranLocation=1 "
                    sSQL = sSQL & "WHERE ((MLI004.TranLocation Is Null)) "
					sSQL = sSQL & "OR ((MLI004.TranLocation=0)) "
                    BLLDF.ExecuteSQL(1, sSQL)

                    ' Check95 must succeed before the backfill, because the backfill starts each
                    ' group from the Alternate Location quantities that Check95 writes; on False
                    ' the method leaves with Check96 False.
                    blnError = Check95()
                    If Not blnError Then Exit Function

                    sName = "Adding Field"
					sMessage = "TranLocBalance"
					If g_nDatabaseType = 0 Then
						sSQL = "ALTER TABLE MLI004 ADD COLUMN TranLocBalance DOUBLE;"
                    Else
                        sSQL = "ALTER TABLE MLI004 ADD TranLocBalance [float];"
                    End If
					BLLDF.ExecuteSQL(1, sSQL)

                    sName = "Updating Field"
                    sMessage = "TranLocBalance"
                    ' Every row starts at 0, so movements in groups skipped through blnInsert keep
                    ' 0.
                    sSQL = "UPDATE MLI004 SET MLI004.TranLocBalance=0 "
                    BLLDF.ExecuteSQL(1, sSQL)

                    sSQL = "SELECT MLI004.* FROM MLI004 "
                    ' Within each item and location the rows come newest first, so the balance can
                    ' be walked backwards from the current quantity.
                    sSQL = sSQL & "ORDER BY MLI004.[TranItemNumber], MLI004.[TranLocation], MLI004.[TranNumber] DESC; "

                    dvDownload = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                    Dim nCount As Integer = 0
                    If dvDownload.Count > 0 Then
                        ' Locations are never below 1 by this point, so -1 makes the first row
                        ' open a new group.
                        nLocation = -1
                        sLastItem = ""
                        Do While nCount < dvDownload.Count
                            sItemNumber = dvDownload.Item(nCount)("TranItemNumber").ToString
                            nLastLocation = g_DataFunctions.GetValue(dvDownload.Item(nCount)("TranLocation").ToString, False)
                            If nLastLocation < 1 Then nLastLocation = 1

                            If Not nLocation = nLastLocation Or Not sLastItem = sItemNumber Then
                                nLocation = nLastLocation
                                sLastItem = sItemNumber
                                dblBalance = 0
                                blnInsert = False
                                ' The group's starting balance is the stored location quantity or,
                                ' for location 1 without such a row, the article's Artqtyonhand.
                                ' When neither exists, the whole group is skipped.
                                sSQL = "SELECT Item, Location, Quantity FROM [Alternate Location] WHERE Item = '" & CheckForQuote(sItemNumber) & "' AND Location = " & nLastLocation
                                dvLocation = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                                If dvLocation.Count > 0 Then
                                    dblBalance = g_DataFunctions.GetValue(dvLocation.Item(0)("Quantity").ToString, False)
                                ElseIf nLastLocation = 1 Then
                                    sSQL = "SELECT Artqtyonhand FROM MLI001 WHERE Artnum = '" & CheckForQuote(sItemNumber) & "'"
                                    dvItemNumber = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                                    If dvItemNumber.Count > 0 Then
                                        dblBalance = g_DataFunctions.GetValue(dvItemNumber.Item(0)("Artqtyonhand").ToString, False)
                                    Else
                                        blnInsert = True
                                    End If
                                Else
                                    blnInsert = True
                                End If
                            End If

                            If Not blnInsert Then
                                l_clsField = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                ' Each row stores the balance after its own movement, and the
                                ' movement is then taken off to give the balance before it. For
                                ' example, with quantity 7, a newest row of +5 and an older row of
                                ' -3, the rows get 7 and 2, leaving 5 before both.
                                l_clsField.SetSQLFields("TranLocBalance", dblBalance.ToString, 0)
                                arrField = CType(Nothing, melraNo.innGlobal.utField())
                                arrField = l_clsField.GetSQLFields
                                arrWhere = CType(Nothing, melraNo.innGlobal.utField())
                                ReDim Preserve arrWhere(0)
                                arrWhere(0).Name = "TranNumber"
                                arrWhere(0).Value = " = " & dvDownload.Item(nCount)("TranNumber").ToString

                                BLLDF.UpdateData(1, arrField, "MLI004", arrWhere)
                                dblBalance = dblBalance - (g_DataFunctions.GetValue(dvDownload.Item(nCount)("TranInwards").ToString, False) - g_DataFunctions.GetValue(dvDownload.Item(nCount)("TranOutwards").ToString, False))
                            End If
                            ' blnInsert is cleared only when a group opens, so it skips every row
                            ' of its group.
                            nCount = nCount + 1
                            If nCount >= dvDownload.Count Then Exit Do
                        Loop
                    End If

                    dvItemNumber = Nothing
                    dvLocation = Nothing
                    dvDownload = Nothing
                End If
                blnError = Check97() 'check 97 here, otherwise the insert erros on the index.
            End If
			
			Check96 = True
			
        Catch ex As Exception

        End Try
    End Function

End Class
