' Runs numbered maintenance checks against the stocks database through BLLDF and the conStocks
' connection, each one returning True only if its body finishes without an exception, because
' every exception is caught and discarded, leaving the default False. Check83 walks outward stock
' movements grouped by order and item, inserts copies of some MLI004 rows, and then calls
' RecalculateTran once for each item it touched. The other checks look up tables and columns in
' SchemaTableT and send ALTER TABLE statements, choosing Jet/Access syntax when g_nDatabaseType is
' 0 and SQL Server syntax otherwise. Each schema check is guarded by the state of one column, so a
' later run skips columns that are already present or already at the target size. Check84 must add
' its column before it copies Setdetkey into it.
Imports System.io.file
Imports System.Collections.Generic
Imports vallaTro.DBMessage
Imports quanoNex
Imports fennoNex.innSession
Imports melraNo
Imports ixleNia
Imports fenmeTia

Partial Public Class ctsStocks

#Region "Declares "

#End Region

#Region "Checks beginn here..."

    ''' <summary>
    ''' Added 26.09.2016
    ''' -For immediate consumptions, he out book makes a recalculation over all books.
    '''  At incoming the immediate consumption out of PZ there is no recalculation and no Balance for the out book ist created. This failure is fixed here.
    ''' </summary>
    Public Function Check83() As Boolean

        ' Create consumted-List
        Dim arrQComplete(1000) As String

        ' sSQL is reused: first for the scan of outward movements, then once per row for the
        ' order-position lookup.
        Dim sSQL As String ' SQL Statement
        Dim outwards As Double

        ' bIsFirst is set for rows whose TranOutwards is negative; such rows never enter the
        ' copying branch and only move the cursor on.
        Dim bIsFirst As Boolean
        Dim bFound As Boolean
        Dim bInList As Boolean
        Dim indx As Integer
        Dim i As Integer
        Dim iCount As Integer
        ' iCount is the number of matching order positions; it sets how far the cursor skips
        ' ahead, how far the look-ahead goes, and how many rows are stepped back over and copied.
        Dim iStep As Integer
        Dim oExistOrderItemNumber As String
        Dim lExistOrderNumber As Long

        ' DataView
        Dim DataViewMLI004 As DataView
        Dim DataViewMLI004Ex As DataView

        ' aFieldInfo is rebuilt for each inserted row so no field values carry over between
        ' inserts.
        Dim aFieldInfo As quanoNex.CreateutField = Nothing

        Try

            ' The inner join keeps only transactions whose order has Orhnumcrn above zero, and the
            ' filter drops zero or null outwards; sorting by order, item and TranNumber puts each
            ' order/item group in adjacent rows, which every boundary test below depends on.
            sSQL = "SELECT MLI004.* FROM MLI004 INNER JOIN MLO002 "

            sSQL = sSQL & "ON MLI004.TranOrderNumber=MLO002.Orhnum "
            sSQL = sSQL & "WHERE ((MLO002.Orhnumcrn>0)) AND ((MLI004.TranOutwards<>0) AND Not(MLI004.TranOutwards Is Null)) "
            sSQL = sSQL & "ORDER BY MLI004.TranOrderNumber, MLI004.TranItemNumber, MLI004.TranNumber; "

            DataViewMLI004 = BLLDF.ExecuteDataTable(DatabaseFunction.conStocks, sSQL).DefaultView

            ' prepare variables
            indx = 0

            If DataViewMLI004.Count > 0 Then

                ' indx is moved by hand inside the body; it can move forward or back within a
                ' pass, and reaching DataViewMLI004.Count ends the whole scan.
                While indx < DataViewMLI004.Count

                    ' Set the variables of item which should be checked
                    oExistOrderItemNumber = DataViewMLI004.Item(indx)("TranItemNumber").ToString
                    ' The order number goes through GetValue so that it can be compared
                    ' numerically with the next rows' order numbers when the group boundaries are
                    ' tested.
                    lExistOrderNumber = g_DataFunctions.GetValue(DataViewMLI004.Item(indx)("TranOrderNumber").ToString, False)

                    outwards = g_DataFunctions.GetValue(DataViewMLI004.Item(indx)("TranOutwards").ToString, False)
                    ' Example: a TranOutwards of -2 sets bIsFirst, and a TranOutwards of 3 leaves
                    ' it False.
                    bIsFirst = (outwards < 0)

                    ' Check the positions of the order to detect whether the item is in the order
                    sSQL = "SELECT MLO003.* FROM MLO003 "
                    ' The order number is added as a bare number. The item number goes inside a
                    ' quoted literal after passing through CheckForQuote.
                    sSQL = sSQL & "WHERE ((MLO003.Ordnum=" & lExistOrderNumber & ")) "
                    sSQL = sSQL & "AND ((MLO003.Ordartnum='" & CheckForQuote(oExistOrderItemNumber) & "')) "
                    ' Only positions whose Ordartnumok equals -1 are counted.
                    sSQL = sSQL & "AND ((MLO003.Ordartnumok=-1)) "
                    DataViewMLI004Ex = BLLDF.ExecuteDataTable(DatabaseFunction.conStocks, sSQL).DefaultView

                    iCount = 0
                    iCount = DataViewMLI004Ex.Count

                    ' With no matching position, the cursor moves one row. If that row starts a
                    ' new order or item, the outer loop restarts with that row. If it is still in
                    ' the same group, control falls through to the found test.
                    If iCount = 0 Then
                        indx = indx + 1
                        If indx = DataViewMLI004.Count Then
                            Exit While
                        ElseIf (oExistOrderItemNumber <> DataViewMLI004.Item(indx)("TranItemNumber").ToString()) Or
                            (lExistOrderNumber <> g_DataFunctions.GetValue(DataViewMLI004.Item(indx)("TranOrderNumber").ToString, False)) Then
                            ' Continue While restarts the outer While even from inside the nested
                            ' If, so the row now under indx becomes the reference for the next
                            ' group.
                            Continue While
                        End If
                    Else
                        ' Skips up to iCount rows of the same group. Example: with iCount 2 and
                        ' rows A,A,A,B, indx moves from the first A to the third A. With rows
                        ' A,A,B, the second step lands on B and the loop restarts there.
                        For iStep = 1 To iCount
                            indx = indx + 1
                            ' Reaching the end of the view leaves the outer loop immediately, but
                            ' the recalculation of the collected items below still runs.
                            If indx = DataViewMLI004.Count Then
                                Exit While
                            ElseIf (oExistOrderItemNumber <> DataViewMLI004.Item(indx)("TranItemNumber").ToString()) Or
                            (lExistOrderNumber <> g_DataFunctions.GetValue(DataViewMLI004.Item(indx)("TranOrderNumber").ToString, False)) Then
                                Continue While
                            End If
                        Next
                    End If

                    ' bFound checks that indx still points into the order and item captured at the
                    ' top of this pass.
                    bFound = ((oExistOrderItemNumber = DataViewMLI004.Item(indx)("TranItemNumber").ToString()) And
                        (lExistOrderNumber = g_DataFunctions.GetValue(DataViewMLI004.Item(indx)("TranOrderNumber").ToString, False)))

                    ' Set found data and insert a out-backing for the in backing
                    ' first backing could not have outwards
                    If (Not bIsFirst) And bFound Then
                        ' For a movement that is not negative, the look-ahead goes a further
                        ' iCount rows. Any step that lands outside the group clears bFound, but
                        ' the walk continues to the full count unless the view ends first.
                        For iStep = 1 To iCount
                            indx = indx + 1
                            ' A group that reaches the last row of the view ends the scan here, so
                            ' its rows are never copied.
                            If indx = DataViewMLI004.Count Then
                                Exit While
                            ElseIf (oExistOrderItemNumber <> DataViewMLI004.Item(indx)("TranItemNumber").ToString()) Or
                            (lExistOrderNumber <> g_DataFunctions.GetValue(DataViewMLI004.Item(indx)("TranOrderNumber").ToString, False)) Then
                                bFound = False
                            End If
                        Next

                        ' Rows are copied only when the look-ahead crossed a group boundary. If it
                        ' stayed inside the group, nothing is written and the outer loop continues
                        ' from the advanced indx.
                        If Not bFound Then
                            ' This deletes all books, but only few will be described
                            For iStep = 1 To iCount
                                ' Steps back the iCount rows just walked, so that indx points at
                                ' the first row to copy.
                                indx = indx - 1
                            Next

                            ' Copies up to iCount rows from that point, stopping early at the end
                            ' of the view or at a change of order or item.
                            For iStep = 1 To iCount
                                ' The item number is re-read from the current row, so the
                                ' consumption list and the boundary test below use this row's
                                ' item.
                                oExistOrderItemNumber = DataViewMLI004.Item(indx)("TranItemNumber").ToString()

                                ' Write updated consumtion list
                                i = 0
                                ' Searches arrQComplete for this item. The search stops at the
                                ' first unset entry, so for a new item i is left on the free slot
                                ' where it will be stored.
                                bInList = False
                                While Not arrQComplete(i) = ""
                                    bInList = (arrQComplete(i) = oExistOrderItemNumber)
                                    If bInList Then
                                        Exit While
                                    End If
                                    i = i + 1
                                End While

                                If Not bInList Then
                                    ' When the free slot is the last index, the array grows and
                                    ' keeps its contents, so an unset entry always follows the
                                    ' last item and both scans end. Example: i = 1000 raises the
                                    ' upper bound to 2001.
                                    If i = UBound(arrQComplete) Then
                                        ReDim Preserve arrQComplete(i * 2 + 1)
                                    End If
                                    ' Each item is stored once, so RecalculateTran later runs once
                                    ' per item, however many of its rows were copied.
                                    arrQComplete(i) = oExistOrderItemNumber
                                End If

                                ' Each row gets a new builder, created with the current database
                                ' type and the global date format.
                                aFieldInfo = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                                ' The third argument to SetSQLFields is 1 for TranItemNumber and
                                ' Entered By, 2 for the three date columns, and 0 for the rest.
                                ' TranNumber is not in the list.
                                aFieldInfo.SetSQLFields("TranItemNumber", DataViewMLI004.Item(indx)("TranItemNumber").ToString, 1)
                                aFieldInfo.SetSQLFields("TranOutwards", DataViewMLI004.Item(indx)("TranOutwards").ToString, 0)
                                aFieldInfo.SetSQLFields("TranLocation", DataViewMLI004.Item(indx)("TranLocation").ToString, 0)
                                aFieldInfo.SetSQLFields("TranBalance", DataViewMLI004.Item(indx)("TranBalance").ToString, 0)
                                aFieldInfo.SetSQLFields("TranLocBalance", DataViewMLI004.Item(indx)("TranLocBalance").ToString, 0)
                                aFieldInfo.SetSQLFields("TranOrderNumber", DataViewMLI004.Item(indx)("TranOrderNumber").ToString, 0)
                                aFieldInfo.SetSQLFields("TranMode", DataViewMLI004.Item(indx)("TranMode").ToString, 0)
                                aFieldInfo.SetSQLFields("TranDate", DataViewMLI004.Item(indx)("TranDate").ToString, 2)
                                aFieldInfo.SetSQLFields("TranPostDate", DataViewMLI004.Item(indx)("TranPostDate").ToString, 2)
                                aFieldInfo.SetSQLFields("TranPrice", DataViewMLI004.Item(indx)("TranPrice").ToString, 0)
                                aFieldInfo.SetSQLFields("Date Entered", DataViewMLI004.Item(indx)("Date Entered").ToString, 2)
                                aFieldInfo.SetSQLFields("Entered By", DataViewMLI004.Item(indx)("Entered By").ToString, 1)

                                ' Get the fields
                                arrField = Nothing
                                ' arrField is a class-level member that is cleared and refilled
                                ' for every insert. AddData then adds a new MLI004 row with the
                                ' same values as the source row.
                                arrField = aFieldInfo.GetSQLFields

                                ' Update data
                                BLLDF.AddData(DatabaseFunction.conStocks, arrField, "MLI004")

                                ' Increment index
                                indx = indx + 1
                                ' After each copy the cursor moves on. The end of the view stops
                                ' the scan, and a different order or item restarts the outer loop
                                ' with that row.
                                If indx = DataViewMLI004.Count Then
                                    Exit While
                                ElseIf (oExistOrderItemNumber <> DataViewMLI004.Item(indx)("TranItemNumber").ToString()) Or
                                    (lExistOrderNumber <> g_DataFunctions.GetValue(DataViewMLI004.Item(indx)("TranOrderNumber").ToString, False)) Then
                                    Continue While
                                End If
                            Next
                        End If
                    Else
                        ' Rows with a negative movement, or with bFound False before the
                        ' look-ahead, move the cursor by exactly one row.
                        indx = indx + 1
                        If indx = DataViewMLI004.Count Then
                            Exit While
                        End If
                    End If
                End While

                ' Once the scan is over, RecalculateTran is called with an empty second argument
                ' for each collected item, in the order the items were first copied, until the
                ' first unset entry.
                i = 0
                While Not arrQComplete(i) = ""
                    RecalculateTran(arrQComplete(i), "")
                    i = i + 1
                End While

            End If

            arrQComplete = Nothing
            ' If DataViewMLI004 had no rows, this line is still reached, so the result is True
            ' even though nothing was inserted or recalculated.
            Check83 = True

        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Add new DataColumn:
    ''' MLI012.Setdetpos
    ''' Kit maintenance: Set the position!
    ''' Add 18.01.2017
    ''' </summary>
    ''' <returns>true if successful or false</returns>
    Private Function Check84() As Boolean ' MLI012.Setdetpos

        Dim mDataviewT As DataView = Nothing
        Dim myResult() As DataRow

        Dim lCheckNo As String = String.Empty
        Dim lOption As String = String.Empty           ' Add, Update, Delete
        Dim lCurrCheck As String = String.Empty
        Dim lFieldName As String = String.Empty
        Dim lSQL As String = String.Empty
        Dim bExistColumn As Boolean = False

        Try

            ' Initialize
            lCheckNo = "84"
            ' lCurrCheck supplies the table name that is placed between brackets in the DDL
            ' strings.
            lCurrCheck = "MLI012"

            '------- MLI012.Setdetpos ---------

            myResult = SchemaTableT.Select("TABLE_NAME = 'MLI012'")

            ' Nothing is changed unless SchemaTableT lists table MLI012. A missing table still
            ' gives True.
            If myResult.Length > 0 Then
                myResult = SchemaTableT.Select("TABLE_NAME = 'MLI012' AND COLUMN_NAME = 'Setdetpos'")
                ' bExistColumn is True when Setdetpos is absent. This makes the check repeatable:
                ' a second run finds the column and skips both statements.
                bExistColumn = (myResult.Length <= 0)

                If bExistColumn Then

                    lFieldName = "Setdetpos"

                    ' add the new row
                    If g_nDatabaseType = 0 Then
                        ' Type 0 gets Jet/Access DDL (ADD COLUMN with SHORT), and type 1 gets SQL
                        ' Server DDL with the dbo schema and SMALLINT. No statement is built for
                        ' any other value.
                        lSQL = "ALTER TABLE [" & lCurrCheck & "] ADD COLUMN [" & lFieldName & "] SHORT;"
                    ElseIf g_nDatabaseType = 1 Then
                        lSQL = "ALTER TABLE dbo.[" & lCurrCheck & "] ADD [" & lFieldName & "] [SMALLINT]"
                    End If

                    ' call the add segment
                    BLLDF.ExecuteSQL(DatabaseFunction.conStocks, lSQL)

                    ' update the data
                    lSQL = "UPDATE MLI012 SET MLI012.Setdetpos=MLI012.Setdetkey "
                    ' Fills the new column from Setdetkey so that existing rows start with a
                    ' position. This must run after the ALTER, because the column does not exist
                    ' before it.
                    BLLDF.ExecuteSQL(DatabaseFunction.conStocks, lSQL)
                End If
            End If

            Check84 = True

        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Add new field
    ''' MLI001.Verschleissteil but only if datafield is empty 
    ''' IF no entry in datafield, then fill with False.(bigger function in check54)
    ''' Add 28.11.2013
    ''' </summary>
    ''' <returns>true if successfully done</returns>
    Public Function Check85() As Boolean

        Dim mDataviewT As DataView = Nothing
        Dim myResult() As DataRow

        Dim lCheckNo As String = String.Empty
        Dim lOption As String = String.Empty           ' Add, Update, Delete
        Dim lCurrCheck As String = String.Empty
        Dim lFieldName As String = String.Empty
        Dim lSQL As String = ""
        Dim bExistColumn As Boolean

        Try

            ' Initialize
            lCheckNo = "85"
            lCurrCheck = "MLI001"

            '------- MLI001.Verschleissteil (empty datafield for wearing parts, asign the value on FALSE ) ---------

            myResult = SchemaTableT.Select("TABLE_NAME = 'MLI001'")

            If myResult.Length > 0 Then
                ' The presence of Verschleissteil alone decides whether all four columns in this
                ' block are added. Seriennummer, Running Time and Version are not looked up on
                ' their own.
                myResult = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Verschleissteil'")
                bExistColumn = (myResult.Length <= 0)

                If bExistColumn Then

                    lFieldName = "Verschleissteil"

                    ' add the new row
                    If g_nDatabaseType = 0 Then
                        ' On type 0 the BIT column allows null and defaults to 0. On type 1 it is
                        ' NOT NULL DEFAULT 0, which in SQL Server fills every existing row with 0.
                        lSQL = "ALTER TABLE [" & lCurrCheck & "] ADD COLUMN [" & lFieldName & "] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = 1 Then
                        lSQL = "ALTER TABLE dbo.[" & lCurrCheck & "] ADD [" & lFieldName & "] [BIT] NOT NULL DEFAULT 0;"
                    End If

                    ' call the add segment
                    BLLDF.ExecuteSQL(DatabaseFunction.conStocks, lSQL)

                    '------- MLI001.SerialNumber  New field for inserting SN ---------
                    lFieldName = "Seriennummer"

                    ' add the new row
                    If g_nDatabaseType = 0 Then
                        ' Seriennummer gets the same BIT definition as Verschleissteil on both
                        ' engines.
                        lSQL = "ALTER TABLE [" & lCurrCheck & "] ADD COLUMN [" & lFieldName & "] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = 1 Then
                        lSQL = "ALTER TABLE dbo.[" & lCurrCheck & "] ADD [" & lFieldName & "] [BIT] NOT NULL DEFAULT 0;"
                    End If

                    ' call the add segment
                    BLLDF.ExecuteSQL(DatabaseFunction.conStocks, lSQL)

                    '------- MLI001.Runtime ( New field for keeping runtime of an item) ---------
                    lFieldName = "Running Time"

                    ' add the new row
                    If g_nDatabaseType = 0 Then
                        ' This branch uses Else, so any non-zero database type gets the FLOAT form
                        ' without the dbo prefix. The brackets keep the space in Running Time
                        ' valid.
                        lSQL = "ALTER TABLE [" & lCurrCheck & "] ADD COLUMN [" & lFieldName & "] DOUBLE;"
                    Else
                        lSQL = "ALTER TABLE [" & lCurrCheck & "] ADD [" & lFieldName & "] [FLOAT];"
                    End If

                    ' call the add segment
                    BLLDF.ExecuteSQL(DatabaseFunction.conStocks, lSQL)

                    '------- MLI001.Version( New field for handling different versions of an item - Stage 2 ---------
                    lFieldName = "Version"

                    ' add the new row
                    If g_nDatabaseType = 0 Then
                        ' Version is a small integer: SHORT on type 0, SMALLINT on type 1.
                        lSQL = "ALTER TABLE [" & lCurrCheck & "] ADD COLUMN [" & lFieldName & "] SHORT;"
                    ElseIf g_nDatabaseType = 1 Then
                        lSQL = "ALTER TABLE dbo.[" & lCurrCheck & "] ADD [" & lFieldName & "] [SMALLINT]"
                    End If

                    ' call the add segment
                    BLLDF.ExecuteSQL(DatabaseFunction.conStocks, lSQL)
                End If

                '------- MLI001.Currency ----------
                myResult = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artselforcurrency'")
                ' This currency block has its own guard on Artselforcurrency, so it runs even when
                ' the wearing-part columns already existed.
                bExistColumn = (myResult.Length <= 0)

                If bExistColumn Then

                    lFieldName = "Artselforcurrency"

                    ' add the new row
                    If g_nDatabaseType = 0 Then
                        ' The currency code column holds three characters. Its price column
                        ' Artselpricefc follows as a floating-point value.
                        lSQL = "ALTER TABLE [" & lCurrCheck & "] ADD COLUMN [" & lFieldName & "] TEXT(3);"
                    ElseIf g_nDatabaseType = 1 Then
                        lSQL = "ALTER TABLE dbo.[" & lCurrCheck & "] ADD [" & lFieldName & "] [NVARCHAR](3)"
                    End If

                    ' call the add segment
                    BLLDF.ExecuteSQL(DatabaseFunction.conStocks, lSQL)

                    lFieldName = "Artselpricefc"

                    ' add the new row
                    If g_nDatabaseType = 0 Then
                        ' As with Running Time, Else sends every non-zero type to the FLOAT form.
                        lSQL = "ALTER TABLE [" & lCurrCheck & "] ADD COLUMN [" & lFieldName & "] DOUBLE;"
                    Else
                        lSQL = "ALTER TABLE [" & lCurrCheck & "] ADD [" & lFieldName & "] [FLOAT];"
                    End If

                    ' call the add segment
                    BLLDF.ExecuteSQL(DatabaseFunction.conStocks, lSQL)
                End If

                '------- MLI001.Currency 2----------
                myResult = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artselforcurrency2'")
                ' The second guard also adds the third currency pair, so Artselforcurrency3 and
                ' Artselpricefc3 are created only when Artselforcurrency2 was absent at the time
                ' of the check.
                bExistColumn = (myResult.Length <= 0)

                If bExistColumn Then

                    lFieldName = "Artselforcurrency2"

                    ' add the new row
                    If g_nDatabaseType = 0 Then
                        lSQL = "ALTER TABLE [" & lCurrCheck & "] ADD COLUMN [" & lFieldName & "] TEXT(3);"
                    ElseIf g_nDatabaseType = 1 Then
                        lSQL = "ALTER TABLE dbo.[" & lCurrCheck & "] ADD [" & lFieldName & "] [NVARCHAR](3)"
                    End If

                    ' call the add segment
                    BLLDF.ExecuteSQL(DatabaseFunction.conStocks, lSQL)

                    lFieldName = "Artselpricefc2"

                    ' add the new row
                    If g_nDatabaseType = 0 Then
                        lSQL = "ALTER TABLE [" & lCurrCheck & "] ADD COLUMN [" & lFieldName & "] DOUBLE;"
                    Else
                        lSQL = "ALTER TABLE [" & lCurrCheck & "] ADD [" & lFieldName & "] [FLOAT];"
                    End If

                    ' call the add segment
                    BLLDF.ExecuteSQL(DatabaseFunction.conStocks, lSQL)

                    '------- MLI001.Currency3----------
                    lFieldName = "Artselforcurrency3"

                    ' add the new row
                    If g_nDatabaseType = 0 Then
                        lSQL = "ALTER TABLE [" & lCurrCheck & "] ADD COLUMN [" & lFieldName & "] TEXT(3);"
                    ElseIf g_nDatabaseType = 1 Then
                        lSQL = "ALTER TABLE dbo.[" & lCurrCheck & "] ADD [" & lFieldName & "] [NVARCHAR](3)"
                    End If

                    ' call the add segment
                    BLLDF.ExecuteSQL(DatabaseFunction.conStocks, lSQL)

                    lFieldName = "Artselpricefc3"

                    ' add the new row
                    If g_nDatabaseType = 0 Then
                        lSQL = "ALTER TABLE [" & lCurrCheck & "] ADD COLUMN [" & lFieldName & "] DOUBLE;"
                    Else
                        lSQL = "ALTER TABLE [" & lCurrCheck & "] ADD [" & lFieldName & "] [FLOAT];"
                    End If

                    ' call the add segment
                    BLLDF.ExecuteSQL(DatabaseFunction.conStocks, lSQL)

                End If

            End If

            ' True is returned even when every guard found its column and no statement ran.
            Check85 = True

        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Add new Fields in 'SerialNumber' Absence of replacement
    ''' MaxLaufzeit
    ''' TotalRuntime
    ''' RemainingRuntime
    ''' </summary>
    ''' <returns>true if successful or false</returns>
    Private Function Check86() As Boolean

        Dim mDataviewT As DataView = Nothing
        Dim myResult() As DataRow

        Dim lCheckNo As String = String.Empty
        Dim lOption As String = String.Empty           ' Add, Update, Delete
        Dim lCurrCheck As String = String.Empty
        Dim lFieldName As String = String.Empty
        Dim lSQL As String = String.Empty
        Dim bExistColumn As Boolean = False

        Try

            ' Initialise
            lCheckNo = "86"
            lCurrCheck = "SerialNumber"


            '------- SerialNumber.MaxLaufzeit ---------

            myResult = SchemaTableT.Select("TABLE_NAME = 'SerialNumber'")

            ' Without a SerialNumber table, none of the runtime columns is added.
            If myResult.Length > 0 Then
                myResult = SchemaTableT.Select("TABLE_NAME = 'SerialNumber' AND COLUMN_NAME = 'MaxLaufzeit'")
                ' Only MaxLaufzeit is looked up. TotalRuntime and RemainingRuntime are added with
                ' it in the same pass.
                bExistColumn = (myResult.Length <= 0)

                If bExistColumn Then

                    lFieldName = "MaxLaufzeit"

                    ' add the new row
                    If g_nDatabaseType = 0 Then
                        ' All three runtime columns are floating point: DOUBLE on type 0 and FLOAT
                        ' on any other type.
                        lSQL = "ALTER TABLE [" & lCurrCheck & "] ADD COLUMN [" & lFieldName & "] DOUBLE;"
                    Else
                        lSQL = "ALTER TABLE [" & lCurrCheck & "] ADD [" & lFieldName & "] [FLOAT];"
                    End If

                    ' call the add segment
                    BLLDF.ExecuteSQL(DatabaseFunction.conStocks, lSQL)

                    '------- SerialNumber.TotalRuntime new field ---------
                    lFieldName = "TotalRuntime"

                    ' add the new row
                    If g_nDatabaseType = 0 Then
                        lSQL = "ALTER TABLE [" & lCurrCheck & "] ADD COLUMN [" & lFieldName & "] DOUBLE;"
                    Else
                        lSQL = "ALTER TABLE [" & lCurrCheck & "] ADD [" & lFieldName & "] [FLOAT];"
                    End If

                    ' call the add segment
                    BLLDF.ExecuteSQL(DatabaseFunction.conStocks, lSQL)

                    '------- SerialNumber.RemainingRuntime new field ---------
                    lFieldName = "RemainingRuntime"

                    ' add the new row
                    If g_nDatabaseType = 0 Then
                        lSQL = "ALTER TABLE [" & lCurrCheck & "] ADD COLUMN [" & lFieldName & "] DOUBLE;"
                    Else
                        lSQL = "ALTER TABLE [" & lCurrCheck & "] ADD [" & lFieldName & "] [FLOAT];"
                    End If

                    ' call the add segment
                    BLLDF.ExecuteSQL(DatabaseFunction.conStocks, lSQL)
                End If

            End If

            Check86 = True

        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' added 19.11.13 new fields in table [Units]
    ''' [formula]
    ''' </summary>
    ''' <returns>true if successful or false if not</returns>
    Private Function Check87() As Boolean

        Dim mDataviewT As DataView = Nothing
        Dim myResult() As DataRow

        Dim lCheckNo As String = String.Empty
        Dim lOption As String = String.Empty           ' Add, Update, Delete
        Dim lCurrCheck As String = String.Empty
        Dim lFieldName As String = String.Empty
        Dim lSQL As String = String.Empty
        Dim bExistColumn As Boolean = False

        Try

            ' Initialise
            lCheckNo = "87"
            lCurrCheck = "Units"

            '------- new field 'Formula' ---------
            myResult = SchemaTableT.Select("TABLE_NAME = 'Units'")

            If myResult.Length > 0 Then
                myResult = SchemaTableT.Select("TABLE_NAME = 'Units' AND COLUMN_NAME = 'Formula'")
                ' As in the other checks, True here means the Formula column is absent and must be
                ' added.
                bExistColumn = (myResult.Length <= 0)

                If bExistColumn Then

                    lFieldName = "Formula"

                    ' add the new row
                    If g_nDatabaseType = 0 Then
                        ' Formula holds up to five characters: TEXT(5) on type 0 and NVARCHAR(5)
                        ' under dbo on type 1.
                        lSQL = "ALTER TABLE [" & lCurrCheck & "] ADD COLUMN [" & lFieldName & "] TEXT(5);"
                    ElseIf g_nDatabaseType = 1 Then
                        lSQL = "ALTER TABLE dbo.[" & lCurrCheck & "] ADD [" & lFieldName & "] [NVARCHAR](5)"
                    End If

                    ' call the add segment
                    BLLDF.ExecuteSQL(DatabaseFunction.conStocks, lSQL)
                End If

            End If

            Check87 = True

        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' added 18.10.2016 new fields in table [MLI011]
    ''' [Setgroup]
    ''' </summary>
    ''' <returns>true if successful or false if not</returns>
    Private Function Check88() As Boolean

        Dim mDataviewT As DataView = Nothing
        Dim myResult() As DataRow

        Dim lCheckNo As String = String.Empty
        Dim lOption As String = String.Empty           ' Add, Update, Delete
        Dim lCurrCheck As String = String.Empty
        Dim lFieldName As String = String.Empty
        Dim lSQL As String = String.Empty
        Dim bExistColumn As Boolean = False

        Try

            ' Initialise
            lCheckNo = "88"
            lCurrCheck = "MLI011"

            '------- new field 'Setgroup' ---------
            myResult = SchemaTableT.Select("TABLE_NAME = 'MLI011'")

            If myResult.Length > 0 Then
                myResult = SchemaTableT.Select("TABLE_NAME = 'MLI011' AND COLUMN_NAME = 'Setgroup'")
                ' A second run finds Setgroup and skips the ALTER.
                bExistColumn = (myResult.Length <= 0)

                If bExistColumn Then

                    lFieldName = "Setgroup"

                    ' add the new row
                    If g_nDatabaseType = 0 Then
                        ' Setgroup is a 32-bit integer on both engines: LONG in Jet and INT in SQL
                        ' Server, with Else covering every non-zero type.
                        lSQL = "ALTER TABLE [" & lCurrCheck & "] ADD COLUMN [" & lFieldName & "] LONG;"
                    Else
                        lSQL = "ALTER TABLE [" & lCurrCheck & "] ADD [" & lFieldName & "] [INT];"
                    End If

                    ' call the add segment
                    BLLDF.ExecuteSQL(DatabaseFunction.conStocks, lSQL)
                End If

            End If

            Check88 = True

        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' added 21.05.2019 new fields in table MLI001
    ''' [ArtikelType]
    ''' </summary>
    ''' <returns>true if successful or false if not</returns>
    Private Function Check89() As Boolean

        Dim mDataviewT As DataView = Nothing
        Dim myResult() As DataRow

        Dim lCheckNo As String = String.Empty
        Dim lOption As String = String.Empty           ' Add, Update, Delete
        Dim lCurrCheck As String = String.Empty
        Dim lFieldName As String = String.Empty
        Dim lSQL As String = String.Empty
        Dim bExistColumn As Boolean = False

        Try

            ' Initialise
            lCheckNo = "89"
            lCurrCheck = "MLI001"

            '------- new field 'ArtikelType' ---------
            myResult = SchemaTableT.Select("TABLE_NAME = 'MLI001'")

            If myResult.Length > 0 Then
                ' Only ArtikelType is looked up for this check.
                myResult = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'ArtikelType'")
                bExistColumn = (myResult.Length <= 0)

                If bExistColumn Then

                    lFieldName = "ArtikelType"

                    ' add the new row
                    If g_nDatabaseType = 0 Then
                        ' ArtikelType holds up to ten characters: TEXT(10) on type 0 and
                        ' NVARCHAR(10) on type 1.
                        lSQL = "ALTER TABLE [" & lCurrCheck & "] ADD COLUMN [" & lFieldName & "] TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        lSQL = "ALTER TABLE dbo.[" & lCurrCheck & "] ADD [" & lFieldName & "] [NVARCHAR](10)"
                    End If

                    ' call the add segment
                    BLLDF.ExecuteSQL(DatabaseFunction.conStocks, lSQL)
                End If

            End If

            Check89 = True

        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' alter field 'Artnum' - varchar(20) -> varchar(30) in table [MLI001]
    ''' alter field 'Artdesl1' varchar(100)
    ''' alter field 'Artdesl2' varchar(100)
    ''' alter field 'Artdesl3' varchar(100)
    ''' 27.11.2019
    ''' </summary>
    ''' <returns>true if successful or false if not</returns>
    Private Function Check90() As Boolean

        Dim mDataviewT As DataView = Nothing
        Dim myResult() As DataRow

        Dim lCheckNo As String = String.Empty
        Dim lOption As String = String.Empty           ' Add, Update, Delete
        Dim lSQL As String = String.Empty
        Dim bExistColumn As Boolean = False
        Dim lFieldName As String = String.Empty

        Try

            lCheckNo = "90"
            myResult = SchemaTableT.Select("TABLE_NAME = 'MLI001'")

            ' field name exist or not!
            Dim lTable As String = String.Empty
            ' The length starts at 0 each run, so a missing Artnum column leaves it at 0.
            Dim lCharacterLength As Short

            If myResult.Length > 0 Then
                lTable = "MLI001"
                myResult = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artnum'")
                If myResult.Length > 0 Then
                    ' The schema's maximum length is converted to Short. A DBNull value would
                    ' throw, end in the catch, and return False.
                    lCharacterLength = myResult(0).Item("CHARACTER_MAXIMUM_LENGTH")
                End If

                ' Any length other than 30 starts the alter, for example 20 or the default 0. Once
                ' Artnum is 30, later runs skip. Artdesl1 to Artdesl3 are altered only in the same
                ' pass as Artnum.
                bExistColumn = (lCharacterLength <> 30)

                If bExistColumn Then

                    lFieldName = "Artnum"

                    ' alter field
                    If g_nDatabaseType = 0 Then
                        ' ALTER COLUMN redefines the column: TEXT(30) on type 0 and NVARCHAR(30)
                        ' under dbo on type 1.
                        lSQL = "ALTER TABLE [" & lTable & "] ALTER COLUMN [" & lFieldName & "] TEXT(30);"
                    ElseIf g_nDatabaseType = 1 Then
                        lSQL = "ALTER TABLE dbo.[" & lTable & "] ALTER COLUMN [" & lFieldName & "] [NVARCHAR](30)"
                    End If

                    ' call the add/alter segment
                    BLLDF.ExecuteSQL(DatabaseFunction.conStocks, lSQL)

                    ' The three description columns are each redefined to 100 characters, one
                    ' after another.
                    lFieldName = "Artdesl1"

                    'alter field
                    If g_nDatabaseType = 0 Then
                        lSQL = "ALTER TABLE [" & lTable & "] ALTER COLUMN [" & lFieldName & "] TEXT(100);"
                    ElseIf g_nDatabaseType = 1 Then
                        lSQL = "ALTER TABLE dbo.[" & lTable & "] ALTER COLUMN [" & lFieldName & "] [NVARCHAR](100)"
                    End If

                    ' call the add/alter segment
                    BLLDF.ExecuteSQL(DatabaseFunction.conStocks, lSQL)

                    lFieldName = "Artdesl2"

                    'alter field
                    If g_nDatabaseType = 0 Then
                        lSQL = "ALTER TABLE [" & lTable & "] ALTER COLUMN [" & lFieldName & "] TEXT(100);"
                    ElseIf g_nDatabaseType = 1 Then
                        lSQL = "ALTER TABLE dbo.[" & lTable & "] ALTER COLUMN [" & lFieldName & "] [NVARCHAR](100)"
                    End If

                    ' call the add/alter segment
                    BLLDF.ExecuteSQL(DatabaseFunction.conStocks, lSQL)


                    lFieldName = "Artdesl3"

                    'alter field
                    If g_nDatabaseType = 0 Then
                        lSQL = "ALTER TABLE [" & lTable & "] ALTER COLUMN [" & lFieldName & "] TEXT(100);"
                    ElseIf g_nDatabaseType = 1 Then
                        lSQL = "ALTER TABLE dbo.[" & lTable & "] ALTER COLUMN [" & lFieldName & "] [NVARCHAR](100)"
                    End If

                    ' call the add/alter segment
                    BLLDF.ExecuteSQL(DatabaseFunction.conStocks, lSQL)

                End If
            End If

            Check90 = True

        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' alter field 'Podartnum' - varchar(20) -> varchar(30) in table [MLI003]
    ''' alter field 'Podartnumsup'
    ''' alter field 'Podarttext'
    ''' 27.11.2019
    ''' </summary>
    ''' <returns>true if successful or false if not</returns>
    Private Function Check91() As Boolean

        Dim mDataviewT As DataView = Nothing
        Dim myResult() As DataRow

        Dim lCheckNo As String = String.Empty
        Dim lOption As String = String.Empty           ' Add, Update, Delete
        Dim lSQL As String = String.Empty
        Dim bExistColumn As Boolean = False
        Dim lFieldName As String = String.Empty

        Try

            lCheckNo = "91"
            myResult = SchemaTableT.Select("TABLE_NAME = 'MLI003'")

            ' field name exist or not!
            Dim lTable As String = String.Empty
            Dim lCharacterLength As Short

            ' Nothing is altered unless SchemaTableT lists table MLI003.
            If myResult.Length > 0 Then
                lTable = "MLI003"
                myResult = SchemaTableT.Select("TABLE_NAME = 'MLI003' AND COLUMN_NAME = 'Podartnum'")
                If myResult.Length > 0 Then
                    ' As in Check90, the length is converted to Short. A missing Podartnum leaves
                    ' the length at 0.
                    lCharacterLength = myResult(0).Item("CHARACTER_MAXIMUM_LENGTH")
                End If

                ' Only Podartnum's length decides the pass. Example: a length of 20 gives True,
                ' and Podartnumsup and Podarttext are then redefined as well.
                bExistColumn = (lCharacterLength <> 30)

                If bExistColumn Then

                    lFieldName = "Podartnum"

                    ' alter field
                    If g_nDatabaseType = 0 Then
                        lSQL = "ALTER TABLE [" & lTable & "] ALTER COLUMN [" & lFieldName & "] TEXT(30);"
                    ElseIf g_nDatabaseType = 1 Then
                        lSQL = "ALTER TABLE dbo.[" & lTable & "] ALTER COLUMN [" & lFieldName & "] [NVARCHAR](30)"
                    End If

                    ' call the add segment
                    BLLDF.ExecuteSQL(DatabaseFunction.conStocks, lSQL)

                    ' Podartnumsup gets the same 30-character width as Podartnum.
                    lFieldName = "Podartnumsup"

                    'alter field
                    If g_nDatabaseType = 0 Then
                        lSQL = "ALTER TABLE [" & lTable & "] ALTER COLUMN [" & lFieldName & "] TEXT(30);"
                    ElseIf g_nDatabaseType = 1 Then
                        lSQL = "ALTER TABLE dbo.[" & lTable & "] ALTER COLUMN [" & lFieldName & "] [NVARCHAR](30)"
                    End If

                    ' call the add segment
                    BLLDF.ExecuteSQL(DatabaseFunction.conStocks, lSQL)

                    ' Podarttext is widened to 100 characters, matching the item description
                    ' columns in Check90.
                    lFieldName = "Podarttext"

                    'alter field
                    If g_nDatabaseType = 0 Then
                        lSQL = "ALTER TABLE [" & lTable & "] ALTER COLUMN [" & lFieldName & "] TEXT(100);"
                    ElseIf g_nDatabaseType = 1 Then
                        lSQL = "ALTER TABLE dbo.[" & lTable & "] ALTER COLUMN [" & lFieldName & "] [NVARCHAR](100)"
                    End If

                    ' call the add segment
                    BLLDF.ExecuteSQL(DatabaseFunction.conStocks, lSQL)
                End If
            End If

            ' The result is True whether or not the widths needed changing.
            Check91 = True

        Catch ex As Exception
        End Try

    End Function

#End Region


End Class
