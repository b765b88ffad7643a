' Brings the order database schema up to date through a series of numbered checks. Each check adds
' or retypes columns in SerialNumber, MLG004, MLC001, DefectiveItem, DefectiveHeader or MLO002,
' and one check corrects data in MLO002 and MLO003. Every check first reads the shared dtColumn
' schema table to decide whether work is needed, then builds SQL in the dialect chosen by
' g_nDatabaseType and passes each statement to BLLDF.ExecuteSQL with ttADO_DAT. None of these
' checks refreshes dtColumn, so it has to hold the current column list before they run. Each check
' returns True when it finishes without an exception, whether or not it changed anything, and
' False when the Catch swallows an exception.
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports melraNo
Imports vallaTro
Imports ixleNia
Imports quanoNex

Partial Public Class ctsOrder

#Region "Check 88 : Add Fields ItemDesc and Ordernr to SerialNumber"
       ''' <summary>
       ''' Adds ItemDesc (30-character text), ItemDescEx (long text) and Ordernr (integer) to
       ''' SerialNumber. If dtColumn lists no SerialNumber columns at all, as for a missing table,
       ''' nothing is done and the result is still True.
       ''' </summary>
       Private Function Check88() As Boolean
           Dim bAddedItemDesc As Boolean
           Dim bAddedOrdernr As Boolean
           Dim bCheck88 As Boolean
           Dim sStatus As String = String.Empty
           Dim sTitle As String = String.Empty
           Dim sTable As String = String.Empty
           Dim sColumn As String = String.Empty
           Dim sSQL As String
           Dim rowTemp As DataRow()

           sSQL = ""
           Dim dvTemp As DataView = Nothing

           Try

               sTitle = "88"
               ' A Select with no matching rows returns an empty array rather than Nothing, so
               ' testing Length is enough; zero rows means the table is absent from the schema
               ' snapshot.
               rowTemp = dtColumn.Select("TABLE_NAME = 'SerialNumber'")
               If rowTemp.Length > 0 Then
                   ' Only ItemDesc is looked up. ItemDescEx is never probed on its own and is
                   ' added only together with ItemDesc.
                   rowTemp = dtColumn.Select("TABLE_NAME = 'SerialNumber' AND COLUMN_NAME = 'ItemDesc'")
                   If rowTemp.Length <= 0 Then
                       bAddedItemDesc = True
                   End If
                   rowTemp = dtColumn.Select("TABLE_NAME = 'SerialNumber' AND COLUMN_NAME = 'Ordernr'")
                   If rowTemp.Length <= 0 Then
                       bAddedOrdernr = True
                   End If
                   sTable = "SerialNumber"

                   'Alter DatabaseStructure
                   If bAddedItemDesc Then
                       sStatus = "Adding Field"
                       sColumn = "ItemDesc"
                       ' This dialect switch repeats through the file. Value 0 builds Jet/Access
                       ' DDL (ADD COLUMN, TEXT(n), MEMO, LONG), and value 1 builds SQL Server
                       ' T-SQL (dbo schema, NVARCHAR, ntext, int). For any other value sSQL keeps
                       ' the text it last held, which before the first statement is the empty
                       ' string set at the top.
                       If g_nDatabaseType = 0 Then
                           sSQL = "ALTER TABLE [" + sTable + "] ADD COLUMN [" + sColumn + "] TEXT(30);"
                       ElseIf g_nDatabaseType = 1 Then
                           sSQL = "ALTER TABLE dbo.[" + sTable + "] ADD [" + sColumn + "] [NVARCHAR](30)"
                       End If
                       BLLDF.ExecuteSQL(TransactionTypes.ttADO_DAT, sSQL)
                       ' Any exception from this statement or an earlier one jumps to the Catch,
                       ' so the Ordernr step below is skipped and False is returned; this method
                       ' does nothing to remove columns already added.
                       sColumn = "ItemDescEx"
                       If g_nDatabaseType = 0 Then
                           sSQL = "ALTER TABLE [" + sTable + "] ADD COLUMN [" + sColumn + "] MEMO;"
                       ElseIf g_nDatabaseType = 1 Then
                           sSQL = "ALTER TABLE dbo.[" + sTable + "] ADD [" + sColumn + "] [ntext];"
                       End If
                       BLLDF.ExecuteSQL(TransactionTypes.ttADO_DAT, sSQL)
                   End If
                   ' Ordernr is probed separately, so it is added even when ItemDesc already
                   ' existed.
                   If bAddedOrdernr Then
                       sColumn = "Ordernr"
                       If g_nDatabaseType = 0 Then
                           sSQL = "ALTER TABLE [" + sTable + "] ADD COLUMN [" + sColumn + "] LONG;"
                       ElseIf g_nDatabaseType = 1 Then
                           sSQL = "ALTER TABLE dbo.[" + sTable + "] ADD [" + sColumn + "] [int];"
                       End If
                       BLLDF.ExecuteSQL(TransactionTypes.ttADO_DAT, sSQL)
                   End If
               End If

               ' The flag is set both after a change and when nothing was needed; only an
               ' exception leaves it False.
               bCheck88 = True

           Catch ex As Exception

           End Try
           Return bCheck88
       End Function

#End Region

#Region "Check 89 : Add Fields Vatdate2, Vatpercent2 to MLG004"
       ''' <summary>
       ''' Adds Vatdate2 (date) and Vatpercent2 (floating point) to MLG004. Only Vatdate2 is probed,
       ''' so the two columns are treated as one unit and Vatpercent2 is added only when Vatdate2 is
       ''' missing.
       ''' </summary>
       Private Function Check89() As Boolean
           Dim bExecuteCommand1, bExecuteCommand2 As Boolean
           Dim bCheck89 As Boolean
           Dim sStatus As String = String.Empty
           Dim sTitle As String = String.Empty
           Dim sTable As String = String.Empty
           Dim sColumn As String = String.Empty
           Dim sSQL As String
           Dim rowTemp As DataRow()

           sSQL = ""
           Dim dvTemp As DataView = Nothing

           Try

               sTitle = "89"
               sTable = "MLG004"
               rowTemp = dtColumn.Select("TABLE_NAME = 'MLG004'")
               If rowTemp.Length > 0 Then
                   rowTemp = dtColumn.Select("TABLE_NAME = 'MLG004' AND COLUMN_NAME = 'Vatdate2'")
                   If rowTemp.Length <= 0 Then
                       bExecuteCommand1 = True
                   End If

                   'Alter DatabaseStructure
                   If bExecuteCommand1 Then
                       sStatus = "Adding Field"
                       sColumn = "Vatdate2"
                       If g_nDatabaseType = 0 Then
                           ' Jet DATE and SQL Server datetime both hold a date together with a
                           ' time of day.
                           sSQL = "ALTER TABLE [" + sTable + "] ADD COLUMN [" + sColumn + "] DATE;"
                       ElseIf g_nDatabaseType = 1 Then
                           sSQL = "ALTER TABLE dbo.[" + sTable + "] ADD [" + sColumn + "] [datetime];"
                       End If
                       BLLDF.ExecuteSQL(TransactionTypes.ttADO_DAT, sSQL)

                       sColumn = "Vatpercent2"
                       If g_nDatabaseType = 0 Then
                           ' Jet DOUBLE and SQL Server float are both 8-byte floating point types,
                           ' so the column behaves alike on either database.
                           sSQL = "ALTER TABLE [" + sTable + "] ADD COLUMN [" + sColumn + "] DOUBlE;"
                       ElseIf g_nDatabaseType = 1 Then
                           sSQL = "ALTER TABLE dbo.[" + sTable + "] ADD [" + sColumn + "] [float]"
                       End If
                       BLLDF.ExecuteSQL(TransactionTypes.ttADO_DAT, sSQL)
                   End If
               End If

               bCheck89 = True

           Catch ex As Exception

           End Try
           Return bCheck89
       End Function

#End Region

#Region "Check 90 : Add Fields VattextB, Vattext2B, Vattext3B to MLG004"
       ''' <summary>
       ''' Adds three 30-character text columns, VattextB, Vattext2B and Vattext3B, to MLG004. The
       ''' presence of VattextB alone decides, and the other two are added only when it is missing.
       ''' </summary>
       Private Function Check90() As Boolean
           Dim bAddedVattextB, bAddedVattext2B, bAddedVattext3B As Boolean
           Dim bCheck90 As Boolean
           Dim sStatus As String = String.Empty
           Dim sTitle As String = String.Empty
           Dim sTable As String = String.Empty
           Dim sColumn As String = String.Empty
           Dim sSQL As String
           Dim rowTemp As DataRow()

           sSQL = ""
           Dim dvTemp As DataView = Nothing

           Try

               sTitle = "90"
               rowTemp = dtColumn.Select("TABLE_NAME = 'MLG004'")
               If rowTemp.Length > 0 Then
                   rowTemp = dtColumn.Select("TABLE_NAME = 'MLG004' AND COLUMN_NAME = 'VattextB'")
                   If rowTemp.Length <= 0 Then
                       bAddedVattextB = True
                   End If
                   ' sTable is assigned only inside the table check. When MLG004 is absent it
                   ' stays empty, but no SQL is built in that case.
                   sTable = "MLG004"

                   'Alter DatabaseStructure
                   If bAddedVattextB Then
                       sStatus = "Adding Field"
                       sColumn = "VattextB"
                       If g_nDatabaseType = 0 Then
                           sSQL = "ALTER TABLE [" + sTable + "] ADD COLUMN [" + sColumn + "] TEXT(30);"
                       ElseIf g_nDatabaseType = 1 Then
                           sSQL = "ALTER TABLE dbo.[" + sTable + "] ADD [" + sColumn + "] [NVARCHAR](30)"
                       End If
                       BLLDF.ExecuteSQL(TransactionTypes.ttADO_DAT, sSQL)

                       sColumn = "Vattext2B"
                       If g_nDatabaseType = 0 Then
                           sSQL = "ALTER TABLE [" + sTable + "] ADD COLUMN [" + sColumn + "] TEXT(30);"
                       ElseIf g_nDatabaseType = 1 Then
                           sSQL = "ALTER TABLE dbo.[" + sTable + "] ADD [" + sColumn + "] [NVARCHAR](30)"
                       End If
                       BLLDF.ExecuteSQL(TransactionTypes.ttADO_DAT, sSQL)

                       sColumn = "Vattext3B"
                       If g_nDatabaseType = 0 Then
                           sSQL = "ALTER TABLE [" + sTable + "] ADD COLUMN [" + sColumn + "] TEXT(30);"
                       ElseIf g_nDatabaseType = 1 Then
                           sSQL = "ALTER TABLE dbo.[" + sTable + "] ADD [" + sColumn + "] [NVARCHAR](30)"
                       End If
                       BLLDF.ExecuteSQL(TransactionTypes.ttADO_DAT, sSQL)
                   End If
               End If

               bCheck90 = True

           Catch ex As Exception

           End Try
           Return bCheck90
       End Function

#End Region

#Region "Check 91 : Add Fields CusBESR to MLC001"

       ''' <summary>
       ''' Adds the integer column CusBESR to MLC001 when dtColumn lists MLC001 columns but not this
       ''' one.
       ''' </summary>
       Private Function Check91() As Boolean
           Dim bAddedCusBESR As Boolean
           Dim bCheck91 As Boolean
           Dim sStatus As String = String.Empty
           Dim sTitle As String = String.Empty
           Dim sTable As String = String.Empty
           Dim sColumn As String = String.Empty
           Dim sSQL As String
           Dim rowTemp As DataRow()

           sSQL = ""
           Dim dvTemp As DataView = Nothing

           Try

               sTitle = "91"
               rowTemp = dtColumn.Select("TABLE_NAME = 'MLC001'")
               If rowTemp.Length > 0 Then
                   rowTemp = dtColumn.Select("TABLE_NAME = 'MLC001' AND COLUMN_NAME = 'CusBESR'")
                   If rowTemp.Length <= 0 Then
                       bAddedCusBESR = True
                   End If
                   sTable = "MLC001"

                   'Alter DatabaseStructure
                   If bAddedCusBESR Then
                       sColumn = "CusBESR"
                       If g_nDatabaseType = 0 Then
                           ' Jet LONG and SQL Server int are both 32-bit integers.
                           sSQL = "ALTER TABLE [" + sTable + "] ADD COLUMN [" + sColumn + "] LONG;"
                       ElseIf g_nDatabaseType = 1 Then
                           sSQL = "ALTER TABLE dbo.[" + sTable + "] ADD [" + sColumn + "] [int];"
                       End If
                       BLLDF.ExecuteSQL(TransactionTypes.ttADO_DAT, sSQL)
                   End If
               End If

               bCheck91 = True

           Catch ex As Exception

           End Try

           Return bCheck91

       End Function

#End Region

#Region "Check 92 : Modify Field OrderNr, DefectiveItem"
       ''' <summary>
       ''' Converts DefectiveItem.OrderNr to a 10-character text column unless dtColumn already
       ''' reports its DATA_TYPE as 130.
       ''' </summary>
       Private Function Check92() As Boolean
           Dim bModifiedOrderNr, bCheck92 As Boolean
           Dim nDataType As Integer
           Dim sStatus As String = String.Empty
           Dim sTitle As String = String.Empty
           Dim sTable As String = String.Empty
           Dim sColumn As String = String.Empty
           Dim sSQL As String
           Dim rowTemp As DataRow()

           sSQL = ""
           Dim dvTemp As DataView = Nothing

           Try

               sTitle = "92"
               sTable = "DefectiveItem"
               rowTemp = dtColumn.Select("TABLE_NAME = 'DefectiveItem'")
               If rowTemp.Length > 0 Then
                   rowTemp = dtColumn.Select("TABLE_NAME = 'DefectiveItem' AND COLUMN_NAME = 'OrderNr'")
                   If rowTemp.Length > 0 Then
                       ' DATA_TYPE is read from the first matching row. CInt raises on a DBNull
                       ' value, and the Catch turns that into a False result.
                       nDataType = CInt(rowTemp(0).Item("DATA_TYPE"))
                   End If
                   ' nDataType starts at 0, so when OrderNr is missing from dtColumn the test
                   ' still yields True and an ALTER COLUMN is attempted. For example, DATA_TYPE
                   ' 130 gives False and no change, while any other value, or no row at all, gives
                   ' True.
                   bModifiedOrderNr = Not nDataType = 130
                   'Alter DatabaseStructure
                   If bModifiedOrderNr Then
                       sStatus = "Checking DATATYPE"
                       sColumn = "OrderNr"
                       If g_nDatabaseType = 0 Then
                           sSQL = "ALTER TABLE [" + sTable + "] ALTER COLUMN [" + sColumn + "] TEXT(10);"
                       ElseIf g_nDatabaseType = 1 Then
                           sSQL = "ALTER TABLE dbo.[" + sTable + "] ALTER COLUMN [" + sColumn + "] [nvarchar](10);"
                       End If
                       BLLDF.ExecuteSQL(TransactionTypes.ttADO_DAT, sSQL)
                   End If
               End If

               bCheck92 = True

           Catch ex As Exception

           End Try

           Return bCheck92
       End Function
#End Region

#Region "Check 93 : Add Field InternalOrdNr to DefectiveItem"
       ''' <summary>
       ''' Adds the integer column InternalOrdNr to DefectiveItem and, on the Jet dialect only,
       ''' fills it from the text column OrderNr.
       ''' </summary>
       Private Function Check93() As Boolean
           Dim bAddedInternalOrdNr, bCheck93 As Boolean
           Dim sStatus As String = String.Empty
           Dim sTitle As String = String.Empty
           Dim sTable As String = String.Empty
           Dim sColumn As String = String.Empty
           Dim sSQL As String
           Dim rowTemp As DataRow()

           sSQL = ""
           Dim dvTemp As DataView = Nothing

           Try

               sTitle = "93"
               rowTemp = dtColumn.Select("TABLE_NAME = 'DefectiveItem'")
               If rowTemp.Length > 0 Then
                   rowTemp = dtColumn.Select("TABLE_NAME = 'DefectiveItem' AND COLUMN_NAME = 'InternalOrdNr'")
                   If rowTemp.Length <= 0 Then
                       bAddedInternalOrdNr = True
                   End If
                   sTable = "DefectiveItem"

                   'Alter DatabaseStructure
                   If bAddedInternalOrdNr Then
                       sColumn = "InternalOrdNr"
                       If g_nDatabaseType = 0 Then
                           sSQL = "ALTER TABLE [" + sTable + "] ADD COLUMN [" + sColumn + "] LONG;"
                       ElseIf g_nDatabaseType = 1 Then
                           sSQL = "ALTER TABLE dbo.[" + sTable + "] ADD [" + sColumn + "] [int];"
                       End If
                       BLLDF.ExecuteSQL(TransactionTypes.ttADO_DAT, sSQL)

                       ' The backfill runs only for type 0 and only in the same call that added
                       ' the column, so later runs never overwrite it. Jet's Val reads the leading
                       ' numeric part of the text: "00123" becomes 123, "123A" becomes 123 and
                       ' "A123" becomes 0. On SQL Server the new column receives no values here.
                       If g_nDatabaseType = 0 Then
                           'Add Values
                           sSQL = "UPDATE DefectiveItem SET DefectiveItem.InternalOrdNr=val(DefectiveItem.OrderNr);"
                           BLLDF.ExecuteSQL(TransactionTypes.ttADO_DAT, sSQL)
                       End If
                   End If
               End If

               bCheck93 = True

           Catch ex As Exception

           End Try
           Return bCheck93
       End Function
#End Region

#Region "Check 94 : UPDATE Ordqtyback in MLO003 for OrdHeader.orhstatus = 50"
       ''' <summary>
       ''' Corrects MLO002/MLO003 data in two steps. For orders with Orhstatus 50, it copies
       ''' Ordoldqtyback back into Ordqtyback on their lines, then sets Orhinvok to 'R' on those
       ''' orders whose Orhdateor lies within a fixed inclusive date range. All of this runs only
       ''' when g_nDatabaseType is 0. No schema probe guards it, so every call repeats both updates.
       ''' </summary>
       Private Function Check94() As Boolean
           Dim bCheck94 As Boolean
           Dim dateTemp As DateTime
           Dim sSQL As String

           Try

               If g_nDatabaseType = 0 Then

                   sSQL = ""
                   If g_nDatabaseType = 2 Then
                       sSQL = sSQL & "UPDATE MIVELOR.MLO002 AS MLO002 INNER JOIN MIVELOR. AS MLO003 ON MLO002.Orhnum=MLO003.Ordnum "
                       sSQL = sSQL & "SET  MLO003.Ordqtyback=MLO003.Ordoldqtyback "
                       sSQL = sSQL & "WHERE (((MLO002.Orhstatus)=50)); "
                   Else
                       ' This is a Jet-style UPDATE with INNER JOIN that links the header's Orhnum
                       ' to the line's Ordnum, so only line rows of matching headers are touched.
                       sSQL = sSQL & "UPDATE MLO002 INNER JOIN MLO003 ON MLO002.Orhnum=MLO003.Ordnum "
                       sSQL = sSQL & "SET  MLO003.Ordqtyback=MLO003.Ordoldqtyback "
                       sSQL = sSQL & "WHERE (((MLO002.Orhstatus)=50)); "
                   End If
                   BLLDF.ExecuteSQL(TransactionTypes.ttADO_DAT, sSQL)

                   sSQL = ""
                   ' The second statement is built fresh after the first has run, so the two
                   ' updates reach ExecuteSQL as separate calls.
                   sSQL = sSQL & "UPDATE MLO002 "
                   sSQL = sSQL & "SET  MLO002.Orhinvok='R' "
                   sSQL = sSQL & "WHERE ((MLO002.Orhstatus=50)) "

                   ' The format string "MM\/dd\/yyyy" escapes the slashes so they stay literal
                   ' whatever the culture's date separator. New DateTime(2001, 1, 3) becomes
                   ' "01/03/2001", which gives the Jet literal #01/03/2001#, read month first.
                   dateTemp = New DateTime(2001, 1, 3)
                   If g_nDatabaseType = 0 Then
                       sSQL = sSQL & "AND ((MLO002.Orhdateor>=#" & Format(dateTemp, "MM\/dd\/yyyy") & "#)) "
                   ElseIf g_nDatabaseType = 1 Then
                       sSQL = sSQL & "AND ((MLO002.Orhdateor>=CONVERT(DATETIME,'" & Format(dateTemp, "MM\/dd\/yyyy") & "',102))) "
                   Else
                       sSQL = sSQL & "AND ((date(MLO002.Orhdateor)>=date('" & Format(dateTemp, "yyyy-MM-dd") & "'))) "
                   End If

                   ' The upper bound is also inclusive (<=), so an order dated exactly on this day
                   ' is updated.
                   dateTemp = New DateTime(2002, 3, 20)
                   If g_nDatabaseType = 0 Then
                       sSQL = sSQL & "AND ((MLO002.Orhdateor<=#" & Format(dateTemp, "MM\/dd\/yyyy") & "#)); "
                   ElseIf g_nDatabaseType = 1 Then
                       sSQL = sSQL & "AND ((MLO002.Orhdateor<=CONVERT(DATETIME,'" & Format(dateTemp, "MM\/dd\/yyyy") & "',102))); "
                   Else
                       sSQL = sSQL & "AND ((date(MLO002.Orhdateor)<=date('" & Format(dateTemp, "yyyy-MM-dd") & "'))) "
                   End If

                   BLLDF.ExecuteSQL(TransactionTypes.ttADO_DAT, sSQL)

               End If

               bCheck94 = True

           Catch ex As Exception

           End Try

           Return bCheck94

       End Function
#End Region

#Region "Check 98 : Modify Field OrderNr, DefectiveItem"
       ''' <summary>
       ''' Widens DefectiveItem.OrderNr to 30 characters unless dtColumn already reports a
       ''' CHARACTER_MAXIMUM_LENGTH of 30.
       ''' </summary>
       Private Function Check98() As Boolean
           Dim bModifiedOrderNr, bCheck98 As Boolean
           Dim nDataType As Integer
           Dim sStatus As String
           Dim sTitle As String
           Dim sTable As String
           Dim sColumn As String = String.Empty
           Dim sSQL As String
           Dim rowTemp As DataRow()

           Try

               sTitle = "98"
               sTable = "DefectiveItem"
               ' Unlike the other checks, this one has no table-level probe. A missing table or
               ' column leaves nDataType at 0, so the ALTER is still attempted.
               rowTemp = dtColumn.Select("TABLE_NAME = 'DefectiveItem' AND COLUMN_NAME = 'OrderNr'")
               If rowTemp.Length > 0 Then
                   ' The stored value is a character length despite the variable's name. A DBNull
                   ' length makes CInt raise, and the result becomes False.
                   nDataType = CInt(rowTemp(0).Item("CHARACTER_MAXIMUM_LENGTH"))
               End If
               ' For example, a length of 10, the size Check92 writes, gives True and a widening
               ' ALTER, while 30 gives False. Any length other than 30, larger ones included, is
               ' set to 30.
               bModifiedOrderNr = Not nDataType = 30
               'Alter DatabaseStructure
               If bModifiedOrderNr Then
                   sStatus = "Modify Field"
                   sColumn = "OrderNr"
                   ' Every non-zero type takes the second branch, which uses no dbo prefix, unlike
                   ' the add-column checks.
                   If g_nDatabaseType = 0 Then
                       sSQL = "ALTER TABLE [" + sTable + "] ALTER COLUMN [" + sColumn + "] TEXT(30);"
                   Else
                       sSQL = "ALTER TABLE [" + sTable + "] ALTER COLUMN [" + sColumn + "] [nvarchar](30);"
                   End If

                   BLLDF.ExecuteSQL(TransactionTypes.ttADO_DAT, sSQL)
               End If

               bCheck98 = True

           Catch ex As Exception

           End Try

           Return bCheck98
       End Function
#End Region

#Region "Check 99 : Add Field ItemOK to DefectiveItem"
       ''' <summary>
       ''' Adds the bit flag ItemOK, defaulting to 0, to DefectiveItem when the table is listed but
       ''' the column is not.
       ''' </summary>
       Private Function Check99() As Boolean
           Dim bAddedItemOK, bCheck99 As Boolean
           Dim sStatus As String = String.Empty
           Dim sTitle As String = String.Empty
           Dim sTable As String = String.Empty
           Dim sColumn As String = String.Empty
           Dim sSQL As String
           Dim rowTemp As DataRow()

           sSQL = ""
           Dim dvTemp As DataView = Nothing
           Try

               sTitle = "99"
               sTable = "DefectiveItem"
               rowTemp = dtColumn.Select("TABLE_NAME = 'DefectiveItem'")
               If rowTemp.Length > 0 Then
                   rowTemp = dtColumn.Select("TABLE_NAME = 'DefectiveItem' AND COLUMN_NAME = 'ItemOK'")
                   If rowTemp.Length <= 0 Then
                       bAddedItemOK = True
                   End If

                   'Alter DatabaseStructure
                   If bAddedItemOK Then
                       sStatus = "Adding Field"
                       sColumn = "ItemOK"
                       If g_nDatabaseType = 0 Then
                           ' The Jet column allows NULL, while the SQL Server column is NOT NULL
                           ' DEFAULT 0. In SQL Server that combination fills existing rows with 0
                           ' when the column is added.
                           sSQL = "ALTER TABLE [" + sTable + "] ADD COLUMN [" + sColumn + "] BIT DEFAULT 0 NULL;"
                       ElseIf g_nDatabaseType = 1 Then
                           sSQL = "ALTER TABLE dbo.[" + sTable + "] ADD [" + sColumn + "] [bit] NOT NULL DEFAULT 0;"
                       End If
                       BLLDF.ExecuteSQL(TransactionTypes.ttADO_DAT, sSQL)
                   End If
               End If

               bCheck99 = True
           Catch ex As Exception

           End Try
           Return bCheck99
       End Function

#End Region

#Region "Check 100 : Add Field DocDate to DefectiveHeader"
       ''' <summary>
       ''' Adds the date column DocDate to DefectiveHeader when dtColumn lists the table but not the
       ''' column.
       ''' </summary>
       Private Function Check100() As Boolean
           Dim bAddedDocDate, bCheck100 As Boolean
           Dim sStatus As String = String.Empty
           Dim sTitle As String = String.Empty
           Dim sTable As String = String.Empty
           Dim sColumn As String = String.Empty
           Dim sSQL As String
           Dim rowTemp As DataRow()
           sSQL = ""
           Dim dvTemp As DataView = Nothing

           Try

               sTitle = "100"
               sTable = "DefectiveHeader"
               rowTemp = dtColumn.Select("TABLE_NAME = 'DefectiveHeader'")
               If rowTemp.Length > 0 Then
                   rowTemp = dtColumn.Select("TABLE_NAME = 'DefectiveHeader' AND COLUMN_NAME = 'DocDate'")
                   If rowTemp.Length <= 0 Then
                       bAddedDocDate = True
                   End If

                   'Alter DatabaseStructure
                   If bAddedDocDate Then
                       sStatus = "Adding Field"
                       sColumn = "DocDate"
                       If g_nDatabaseType = 0 Then
                           sSQL = "ALTER TABLE [" + sTable + "] ADD COLUMN [" + sColumn + "] DATE;"
                       ElseIf g_nDatabaseType = 1 Then
                           sSQL = "ALTER TABLE dbo.[" + sTable + "] ADD [" + sColumn + "] [datetime];"
                       End If
                       BLLDF.ExecuteSQL(TransactionTypes.ttADO_DAT, sSQL)
                   End If
               End If

               bCheck100 = True
           Catch ex As Exception

           End Try

           Return bCheck100
       End Function
#End Region

#Region "Check 103 : Add Fields to MLO002"
       ''' <summary>
       ''' Adds PaidCash (bit, default 0) and six 10-character text columns to MLO002: OrhCC5,
       ''' OrhCO5, OrhCC6, OrhCO6, OrhPAcc and OrhPDAcc. Only PaidCash is probed, so the whole group
       ''' depends on that one column.
       ''' </summary>
       Private Function Check103() As Boolean
           Dim bAddedPaidCash, bCheck103 As Boolean
           Dim sStatus As String = String.Empty
           Dim sTitle As String = String.Empty
           Dim sTable As String = String.Empty
           Dim sColumn As String = String.Empty
           Dim sSQL As String
           Dim rowTemp As DataRow()

           sSQL = ""
           Dim dvTemp As DataView = Nothing
           Try

               sTitle = "103"
               sTable = "MLO002"
               rowTemp = dtColumn.Select("TABLE_NAME = 'MLO002'")
               If rowTemp.Length > 0 Then
                   rowTemp = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'PaidCash'")
                   If rowTemp.Length <= 0 Then
                       bAddedPaidCash = True
                   End If

                   'Alter DatabaseStructure
                   If bAddedPaidCash Then
                       sStatus = "Adding Field"
                       sColumn = "PaidCash"
                       If g_nDatabaseType = 0 Then
                           ' This is the same bit pattern as ItemOK in Check99: nullable in Jet,
                           ' NOT NULL DEFAULT 0 on SQL Server.
                           sSQL = "ALTER TABLE [" + sTable + "] ADD COLUMN [" + sColumn + "] BIT DEFAULT 0 NULL;"
                       ElseIf g_nDatabaseType = 1 Then
                           sSQL = "ALTER TABLE dbo.[" + sTable + "] ADD [" + sColumn + "] [bit] NOT NULL DEFAULT 0;"
                       End If
                       BLLDF.ExecuteSQL(TransactionTypes.ttADO_DAT, sSQL)

                       ' Each text column reuses sSQL and runs as its own statement in this fixed
                       ' order. An exception at any step skips the remaining columns and returns
                       ' False. Because only PaidCash is probed, a later call that finds PaidCash
                       ' present adds none of them.
                       sColumn = "OrhCC5"
                       If g_nDatabaseType = 0 Then
                           sSQL = "ALTER TABLE [" + sTable + "] ADD COLUMN [" + sColumn + "] TEXT(10);"
                       ElseIf g_nDatabaseType = 1 Then
                           sSQL = "ALTER TABLE dbo.[" + sTable + "] ADD [" + sColumn + "] [NVARCHAR](10)"
                       End If
                       BLLDF.ExecuteSQL(TransactionTypes.ttADO_DAT, sSQL)

                       sColumn = "OrhCO5"
                       If g_nDatabaseType = 0 Then
                           sSQL = "ALTER TABLE [" + sTable + "] ADD COLUMN [" + sColumn + "] TEXT(10);"
                       ElseIf g_nDatabaseType = 1 Then
                           sSQL = "ALTER TABLE dbo.[" + sTable + "] ADD [" + sColumn + "] [NVARCHAR](10)"
                       End If
                       BLLDF.ExecuteSQL(TransactionTypes.ttADO_DAT, sSQL)

                       sColumn = "OrhCC6"
                       If g_nDatabaseType = 0 Then
                           sSQL = "ALTER TABLE [" + sTable + "] ADD COLUMN [" + sColumn + "] TEXT(10);"
                       ElseIf g_nDatabaseType = 1 Then
                           sSQL = "ALTER TABLE dbo.[" + sTable + "] ADD [" + sColumn + "] [NVARCHAR](10)"
                       End If
                       BLLDF.ExecuteSQL(TransactionTypes.ttADO_DAT, sSQL)

                       sColumn = "OrhCO6"
                       If g_nDatabaseType = 0 Then
                           sSQL = "ALTER TABLE [" + sTable + "] ADD COLUMN [" + sColumn + "] TEXT(10);"
                       ElseIf g_nDatabaseType = 1 Then
                           sSQL = "ALTER TABLE dbo.[" + sTable + "] ADD [" + sColumn + "] [NVARCHAR](10)"
                       End If
                       BLLDF.ExecuteSQL(TransactionTypes.ttADO_DAT, sSQL)

                       sColumn = "OrhPAcc"
                       If g_nDatabaseType = 0 Then
                           sSQL = "ALTER TABLE [" + sTable + "] ADD COLUMN [" + sColumn + "] TEXT(10);"
                       ElseIf g_nDatabaseType = 1 Then
                           sSQL = "ALTER TABLE dbo.[" + sTable + "] ADD [" + sColumn + "] [NVARCHAR](10)"
                       End If
                       BLLDF.ExecuteSQL(TransactionTypes.ttADO_DAT, sSQL)

                       sColumn = "OrhPDAcc"
                       If g_nDatabaseType = 0 Then
                           sSQL = "ALTER TABLE [" + sTable + "] ADD COLUMN [" + sColumn + "] TEXT(10);"
                       ElseIf g_nDatabaseType = 1 Then
                           sSQL = "ALTER TABLE dbo.[" + sTable + "] ADD [" + sColumn + "] [NVARCHAR](10)"
                       End If
                       BLLDF.ExecuteSQL(TransactionTypes.ttADO_DAT, sSQL)

                   End If
               End If

               ' As in the other checks, True covers both the missing-table case and the case
               ' where the columns were already there.
               bCheck103 = True
           Catch ex As Exception

           End Try

           Return bCheck103
       End Function
#End Region

   End Class
