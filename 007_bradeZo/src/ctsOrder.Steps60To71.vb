' Runs numbered schema-upgrade steps for the order database: each step reads the column metadata
' held in dtColumn, adds or resizes columns, adds or removes report rows, or recomputes stored
' quantities, sending SQL through BLLDF on connection 1. g_nDatabaseType picks the SQL dialect: 0
' takes the ADD COLUMN / DOUBLE / TEXT forms, 1 takes dbo.[table] with [float], [bit] and
' [nvarchar], and the other types get at most one statement in the steps that handle them. None of
' these steps updates dtColumn, so a column added earlier in a run is not seen by a later Select
' in that run. Check61 calls Check60 right after it adds Artdispqty, because Check60 writes into
' that column. Each step sets its result to True only on its last line, and the empty Catch
' swallows any error, so a failing statement makes the step return False.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports quanoNex
Imports vallaTro
Imports melraNo
Imports quanoNex.DataFunctions
Imports quanoNex.CreateutField
Imports vallaTro.DatabaseFunctionBL
Imports VB = Microsoft.VisualBasic

Partial Public Class ctsOrder
	
	''' <summary>
	''' Recomputes Artdispqty and Artqtyonorder for every MLI001 article from sums of open
	''' back-quantities. Inward sums come from MLI003 lines under booked MLI002 headers and outward
	''' sums come from MLO003. Example: inward lines summing to 10 and outward lines summing to 4
	''' give Artqtyonorder 10 and Artdispqty 6.
	''' </summary>
	Private Function Check60() As Boolean

        Dim Qty As Double
        Dim QtyReceived As Double
        Dim i As Integer
        Dim OutQty As Double
        Dim InQty As Double
        Dim strOutwardSQL As String
        Dim rsCheckQuantity As DataView
        Dim rsCheckQuantityInward As DataView
        Dim rsCheckOutward As DataView
        Dim sDescription As String
        Dim sSQL As String
        Dim UTFields As CreateutField
        Try

            ' Type 1 skips the recompute but still returns True, so Check61 leaves the new column
            ' unfilled on that type.
            If g_nDatabaseType = 1 Then
                Check60 = True
                Exit Function
            End If

            sSQL = "SELECT MLI001.* FROM MLI001 "
            sSQL = sSQL & ";"

            ' Loads every article row; each row then costs two aggregate queries and one UPDATE.
            rsCheckQuantity = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            If rsCheckQuantity.Count > 0 Then

                For i = 0 To rsCheckQuantity.Count - 1

                    ' Each article gets its own builder, so its UPDATE field list is built from
                    ' scratch.
                    UTFields = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                    ' Resetting both sums matters because an article with no matching inward or
                    ' outward rows must get 0, not the previous article's totals.
                    Qty = 0
                    OutQty = 0
                    ' Three dialects are built. Type 0 needs the "DELETE [table].* FROM" form,
                    ' type 1 uses plain DELETE FROM, and any other type uses double-quoted
                    ' identifiers under the MIVELOR schema with an alias. The row condition is the
                    ' same in all three: module 4 with report 6 or 17.
                    sDescription = rsCheckQuantity(i)("Artnum").ToString

                    ' Articles with a blank or whitespace-only number are skipped, and their
                    ' stored quantities stay as they were.
                    If Trim(sDescription) <> "" Then

                        ' Counts only lines with a non-zero back-quantity, a non-zero item flag
                        ' and a booked header. Grouping by the single article gives at most one
                        ' row, which is why only row 0 is read below.
                        sSQL = "SELECT  MLI003.Podartnum AS Artnum, "
                        sSQL = sSQL & "Sum(MLI003.PodOldqtyback) AS QtyInward "
                        sSQL = sSQL & "FROM MLI002 INNER JOIN MLI003 "
                        sSQL = sSQL & "ON MLI002.Pohnum=MLI003.Podnum "
                        sSQL = sSQL & "WHERE  ((MLI003.PodOldqtyback<>0)) AND ((MLI002.PohBookedOK<>0)) "
                        sSQL = sSQL & "AND ((MLI003.Poditemok<>0)) "
                        ' The article number is embedded as a quoted literal after passing through
                        ' CheckForQuote.
                        sSQL = sSQL & "AND ((MLI003.Podartnum='" & CheckForQuote(sDescription) & "')) "
                        sSQL = sSQL & "GROUP BY MLI003.Podartnum ;"
                        rsCheckQuantityInward = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                        If rsCheckQuantityInward.Count > 0 Then
                            ' The sum is read as text and turned back into a Double by GetValue;
                            ' without a matching row Qty stays 0.
                            Qty = g_DataFunctions.GetValue(Format(rsCheckQuantityInward.Item(0).Item("QtyInward").ToString, "{0}"), False)
                        End If

                        ' The outward sum uses only MLO003 lines with a non-zero back-quantity and
                        ' a non-zero Ordartnumok; there is no header join, unlike the inward
                        ' query.
                        sSQL = "SELECT MLO003.Ordartnum AS Artnum, "
                        sSQL = sSQL & "Sum(MLO003.OrdOldqtyback) AS QtyOutward "
                        sSQL = sSQL & "FROM MLO003 "
                        sSQL = sSQL & "WHERE ((MLO003.OrdOldqtyback<>0)) "
                        sSQL = sSQL & "AND ((MLO003.Ordartnumok<>0)) "
                        sSQL = sSQL & "AND ((MLO003.Ordartnum='" & CheckForQuote(sDescription) & "')) "
                        sSQL = sSQL & "GROUP BY MLO003.Ordartnum ;"
                        rsCheckOutward = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                        If rsCheckOutward.Count > 0 Then
                            OutQty = g_DataFunctions.GetValue(Format(rsCheckOutward.Item(0).Item("QtyOutward").ToString, "{0}"), False)
                        End If

                        ' arrWhere and arrField are class-level arrays shared with the other data
                        ' calls; Erase followed by ReDim Preserve(0) leaves exactly one empty slot
                        ' for the article condition.
                        Erase arrWhere
                        ReDim Preserve arrWhere(0)
                        arrWhere(0).Name = "Artnum"
                        ' The Value carries its own comparison operator, so the WHERE condition
                        ' becomes Artnum = 'number'.
                        arrWhere(0).Value = " = '" & CheckForQuote(sDescription) & "'"

                        ' Artdispqty goes negative when outward exceeds inward, e.g. inward 3 and
                        ' outward 5 store -2; no clamping is applied.
                        UTFields.SetSQLFields("Artdispqty", CStr(Qty - OutQty), 0)
                        UTFields.SetSQLFields("Artqtyonorder", CStr(Qty), 0)
                        Erase arrField
                        arrField = UTFields.GetSQLFields()
                        ' Updates every MLI001 row whose Artnum equals this article number.
                        BLLDF.UpdateData(1, arrField, "MLI001", arrWhere)
                    End If

                Next i

            End If

            rsCheckQuantity = Nothing
            rsCheckQuantityInward = Nothing
            rsCheckOutward = Nothing
            ' Reached only when every query and update succeeded; one failing article ends the
            ' loop, and the articles already updated keep their new values.
            Check60 = True

        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Adds Grpbudget and Salesmargin to MLI007 and Artdispqty, Inactive and ArtNodispqty to MLI001
    ''' when missing, and fills Artdispqty through Check60. Missing columns are detected from dtColumn, so each step only
    ''' runs when its column is absent.
    ''' </summary>
    Private Function Check61() As Boolean

        Dim rsVersion As DataView = Nothing
        Dim dataRows As DataRow()
        Dim sActionStage As String = String.Empty
        Dim sVersionNumber As String = String.Empty
        Dim sTableName As String = String.Empty
        Dim sFieldName As String = String.Empty
        Dim sSQL As String = ""
        Dim bAddBudget As Boolean
        Dim bAddDispQty As Boolean
        Dim bAddActive As Boolean
        Dim bArtNoDispQty As Boolean
        Dim bAddSalesMargin As Boolean

        Try

            sVersionNumber = "61"

            sTableName = "MLI007"

            ' Every column check below is gated on MLI007 appearing in the metadata, including the
            ' three MLI001 checks; without MLI007 nothing is changed and the step still returns
            ' True.
            dataRows = dtColumn.Select("TABLE_NAME = '" & "MLI007" & "'")

            If dataRows.Length > 0 Then

                dataRows = dtColumn.Select("TABLE_NAME = 'MLI007' AND COLUMN_NAME = 'Grpbudget'")
                ' A column counts as missing when no metadata row matches both the table and
                ' column name.
                If dataRows.Length <= 0 Then bAddBudget = True

                dataRows = dtColumn.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artdispqty'")
                If dataRows.Length <= 0 Then bAddDispQty = True

                dataRows = dtColumn.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Inactive'")
                If dataRows.Length <= 0 Then bAddActive = True

                dataRows = dtColumn.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'ArtNodispqty'")
                If dataRows.Length <= 0 Then bArtNoDispQty = True

                dataRows = dtColumn.Select("TABLE_NAME = 'MLI007' AND COLUMN_NAME = 'Salesmargin'")
                If dataRows.Length <= 0 Then bAddSalesMargin = True

                If bAddBudget Then
                    sActionStage = "Adding Field"
                    sTableName = "MLI007"
                    sFieldName = "Grpbudget"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTableName & "] ADD COLUMN [" & sFieldName & "] DOUBlE;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTableName & "] ADD [" & sFieldName & "] [float];"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                    ' Only type 0 writes 0 into existing rows of the new column; on type 1 the
                    ' added float column has no default.
                    If g_nDatabaseType = 0 Then
                        sSQL = "UPDATE MLI007 SET MLI007.Grpbudget=0;"
                        BLLDF.ExecuteSQL(1, sSQL)
                    End If
                End If

                If bAddDispQty Then
                    sActionStage = "Adding Field"
                    sTableName = "MLI001"
                    sFieldName = "Artdispqty"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTableName & "] ADD COLUMN [" & sFieldName & "] DOUBlE;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTableName & "] ADD [" & sFieldName & "] [float];"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                    ' Fills the column that was just added; because Check60 returns at once on
                    ' type 1, the fill happens only on the other types.
                    bAddBudget = Check60()
                End If

                If bAddActive Then
                    sTableName = "MLI001"
                    sFieldName = "Inactive"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTableName & "] ADD COLUMN [" & sFieldName & "] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = 1 Then
                        ' On type 1 the bit column is NOT NULL with DEFAULT 0, so SQL Server gives
                        ' existing rows 0; type 0 adds a nullable bit with a default of 0.
                        sSQL = "ALTER TABLE dbo.[" & sTableName & "] ADD [" & sFieldName & "] [bit] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                If bArtNoDispQty Then
                    sTableName = "MLI001"
                    sFieldName = "ArtNodispqty"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTableName & "] ADD COLUMN [" & sFieldName & "] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTableName & "] ADD [" & sFieldName & "] [bit] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                If bAddSalesMargin Then
                    sActionStage = "Adding Field"
                    sTableName = "MLI007"
                    sFieldName = "Salesmargin"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTableName & "] ADD COLUMN [" & sFieldName & "] DOUBlE;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTableName & "] ADD [" & sFieldName & "] [float];"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    ' As with Grpbudget, only type 0 back-fills 0 into existing rows.
                    If g_nDatabaseType = 0 Then
                        sSQL = "UPDATE MLI007 SET MLI007.Salesmargin=0;"
                        BLLDF.ExecuteSQL(1, sSQL)
                    End If
                End If
            End If

            Check61 = True

        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Adds a Budget number column to Salesmen when the table is listed in dtColumn but the column
    ''' is not; on type 0 existing rows are then set to 0.
    ''' </summary>
    Private Function Check62() As Boolean

        Dim rsVersion As DataView = Nothing
        Dim dataRows As DataRow()
        Dim sActionStage As String = String.Empty
        Dim sVersionNumber As String = String.Empty
        Dim sTableName As String = String.Empty
        Dim sFieldName As String = String.Empty
        Dim sSQL As String = ""
        Dim bBudgetFieldAdd As Boolean

        Try

            sVersionNumber = "62"

            sTableName = "Salesmen"

            ' If Salesmen is absent from the metadata, the step changes nothing and still returns
            ' True.
            dataRows = dtColumn.Select("TABLE_NAME = '" & "Salesmen" & "'")

            If dataRows.Length > 0 Then

                dataRows = dtColumn.Select("TABLE_NAME = 'Salesmen' AND COLUMN_NAME = 'Budget'")
                If dataRows.Length <= 0 Then bBudgetFieldAdd = True

                If bBudgetFieldAdd Then
                    sActionStage = "Adding Field"
                    sFieldName = "Budget"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTableName & "] ADD COLUMN [" & sFieldName & "] DOUBlE;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTableName & "] ADD [" & sFieldName & "] [float];"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                    If g_nDatabaseType = 0 Then
                        sSQL = "UPDATE Salesmen SET Salesmen.Budget=0;"
                        BLLDF.ExecuteSQL(1, sSQL)
                    End If
                End If

            End If

            Check62 = True

        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Deletes Report Names rows for module 4 whose report is 6 or 17; rows with other modules keep
    ''' those report numbers because the OR sits inside the AND.
    ''' </summary>
    Private Function Check63() As Boolean

        Try
            Dim sSQL As String
            If g_nDatabaseType = 0 Then
                sSQL = "DELETE [Report Names].* FROM [Report Names] "
                sSQL = sSQL & "WHERE (([Report Names].Module=4)) "
                sSQL = sSQL & "AND ((([Report Names].Report=6))"
                sSQL = sSQL & "OR (([Report Names].Report=17)));"
            ElseIf g_nDatabaseType = 1 Then
                sSQL = "DELETE FROM [Report Names] "
                sSQL = sSQL & "WHERE (([Report Names].Module=4)) "
                sSQL = sSQL & "AND ((([Report Names].Report=6))"
                sSQL = sSQL & "OR (([Report Names].Report=17)));"
            Else
                sSQL = "DELETE FROM MIVELOR.""Report Names"" ""Report Names"" "
                sSQL = sSQL & "WHERE ((""Report Names"".Module=4)) "
                sSQL = sSQL & "AND (((""Report Names"".Report=6)) "
                sSQL = sSQL & "OR ((""Report Names"".Report=17)));"
            End If

            ' The delete runs on every call with no metadata check; once the rows are gone, a
            ' repeat call deletes nothing and still succeeds.
            BLLDF.ExecuteSQL(1, sSQL)

            Check63 = True

        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Adds an Ordpurprice number column to MLO003 and to MLO003A, each only when its own column is
    ''' missing, both gated on MLO003 being present.
    ''' </summary>
    Private Function Check64() As Boolean

        Dim rsVersion As DataView = Nothing
        Dim dataRows As DataRow()
        Dim sActionStage As String = String.Empty
        Dim sVersionNumber As String = String.Empty
        Dim sTableName As String = String.Empty
        Dim sFieldName As String = String.Empty
        Dim sSQL As String = ""
        Dim bAddOrdpurprice As Boolean
        Dim bAddOrdpurpriceA As Boolean

        Try
            sVersionNumber = "64"

            dataRows = dtColumn.Select("TABLE_NAME = '" & "MLO003" & "'")

            If dataRows.Length > 0 Then

                dataRows = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'Ordpurprice'")
                If dataRows.Length <= 0 Then bAddOrdpurprice = True

                ' MLO003A's own presence is not checked, so its flag is also set when that table
                ' is missing from dtColumn; the ALTER then fails, and the Catch leaves the step
                ' False.
                dataRows = dtColumn.Select("TABLE_NAME = 'MLO003A' AND COLUMN_NAME = 'Ordpurprice'")
                If dataRows.Length <= 0 Then bAddOrdpurpriceA = True

                If bAddOrdpurprice Then
                    sActionStage = "Adding Field"
                    sFieldName = "Ordpurprice"
                    sTableName = "MLO003"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTableName & "] ADD COLUMN [" & sFieldName & "] DOUBlE;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTableName & "] ADD [" & sFieldName & "] [float];"
                    End If
                    ' No zero back-fill follows here, unlike Check61 and Check62, so existing rows
                    ' get no value for the new column.
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                If bAddOrdpurpriceA Then
                    sActionStage = "Adding Field"
                    sFieldName = "Ordpurprice"
                    sTableName = "MLO003A"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTableName & "] ADD COLUMN [" & sFieldName & "] DOUBlE;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTableName & "] ADD [" & sFieldName & "] [float];"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

            End If

            Check64 = True

        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Inserts an Address Label report (module 4, report 35) into Report Names when no such row
    ''' exists, gated on Report Names appearing in dtColumn.
    ''' </summary>
    Private Function Check65() As Boolean

        Dim rsVersion As DataView
        Dim dataRows As DataRow()
        Dim sSQL As String = String.Empty
        Dim sReportName As String
        Dim UTFields As CreateutField
        Dim bAddReport As Boolean
        Try
            dataRows = dtColumn.Select("TABLE_NAME = '" & "Report Names" & "'")

            If dataRows.Length > 0 Then
                sSQL = "SELECT * "
                sSQL = sSQL & "FROM [Report Names] "
                sSQL = sSQL & "WHERE (([Report Names].[Module] = 4)) "
                sSQL = sSQL & "AND (([Report Names].[Report] = 35)) "
                rsVersion = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

                ' Any row returned by the filtered query counts as present, so the insert is
                ' skipped.
                If rsVersion.Count <> 0 Then
                    bAddReport = False
                Else
                    bAddReport = True
                End If

                If Not bAddReport Then
                    ' Rechecks the first row. Option Strict Off lets the string values be compared
                    ' with the numbers, and And requires both to differ. Because the query already
                    ' filtered on Module 4 and Report 35, a returned row gives "4" <> 4 as False,
                    ' so bAddReport stays False.
                    bAddReport = (rsVersion(0)("Module").ToString <> 4) And (rsVersion(0)("Report").ToString <> 35)
                End If

                If bAddReport Then

                    UTFields = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                    sReportName = "Address Label"
                    UTFields.SetSQLFields("Module", "4", 0)
                    UTFields.SetSQLFields("Report", "35", 0)
                    UTFields.SetSQLFields("Name", sReportName, 1)
                    UTFields.SetSQLFields("Filename", "ADDRESS.LBL", 1)
                    UTFields.SetSQLFields("Default", "True", 3)
                    UTFields.SetSQLFields("Entered By", "NTORDPRO", 1)
                    ' The entry date is stored as text in the current culture's short date format.
                    UTFields.SetSQLFields("Date Entered", Today.ToShortDateString(), 1)
                    Erase arrField
                    arrField = UTFields.GetSQLFields()
                    ' Inserts one row built from the fields set above; running the step again
                    ' finds that row and adds no duplicate.
                    BLLDF.AddData(1, arrField, "Report Names")

                End If

            End If

            Check65 = True

        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Adds an Orhaddprinted bit column to MLO002 and MLO002A, each only when missing, both gated
    ''' on MLO002 being present. The flags reuse the Ordpurprice names from Check64 but refer to
    ''' Orhaddprinted here.
    ''' </summary>
    Private Function Check66() As Boolean

        Dim rsVersion As DataView = Nothing
        Dim dataRows As DataRow()
        Dim sActionStage As String = String.Empty
        Dim sVersionNumber As String = String.Empty
        Dim sTableName As String = String.Empty
        Dim sFieldName As String = String.Empty
        Dim sSQL As String = ""
        Dim bAddOrdpurprice As Boolean
        Dim bAddOrdpurpriceA As Boolean

        Try
            sVersionNumber = "66"

            dataRows = dtColumn.Select("TABLE_NAME = 'MLO002'")

            If dataRows.Length > 0 Then

                dataRows = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Orhaddprinted'")
                If dataRows.Length <= 0 Then bAddOrdpurprice = True

                ' As in Check64, the second table's presence is not checked separately; if it is
                ' missing, the ALTER fails and the step ends False.
                dataRows = dtColumn.Select("TABLE_NAME = 'MLO002A' AND COLUMN_NAME = 'Orhaddprinted'")
                If dataRows.Length <= 0 Then bAddOrdpurpriceA = True

                If bAddOrdpurprice Then
                    sActionStage = "Adding Field"
                    sFieldName = "Orhaddprinted"
                    sTableName = "MLO002"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTableName & "] ADD COLUMN [" & sFieldName & "] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTableName & "] ADD [" & sFieldName & "] [bit] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                If bAddOrdpurpriceA Then
                    sActionStage = "Adding Field"
                    sFieldName = "Orhaddprinted"
                    sTableName = "MLO002A"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTableName & "] ADD COLUMN [" & sFieldName & "] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTableName & "] ADD [" & sFieldName & "] [bit] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

            End If

            Check66 = True

        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Adds a bOrderFlag bit column to SplitSchedule when the table is listed but the column is
    ''' not; on type 1 existing rows get 0 through the NOT NULL default.
    ''' </summary>
    Private Function Check67() As Boolean

        Dim rsVersion As DataView = Nothing
        Dim dataRows As DataRow()
        Dim sActionStage As String = String.Empty
        Dim sVersionNumber As String = String.Empty
        Dim sTableName As String = String.Empty
        Dim sFieldName As String = String.Empty
        Dim sSQL As String = ""
        Dim bSplitOrderFlag As Boolean

        Try
            sVersionNumber = "67"

            dataRows = dtColumn.Select("TABLE_NAME = 'SplitSchedule'")

            If dataRows.Length > 0 Then

                dataRows = dtColumn.Select("TABLE_NAME = 'SplitSchedule' AND COLUMN_NAME = 'bOrderFlag'")
                If dataRows.Length <= 0 Then bSplitOrderFlag = True

                If bSplitOrderFlag Then
                    sActionStage = "Adding Field"
                    sFieldName = "bOrderFlag"
                    sTableName = "SplitSchedule"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTableName & "] ADD COLUMN [" & sFieldName & "] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTableName & "] ADD [" & sFieldName & "] [bit] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

            End If

            Check67 = True

        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Adds Ordsplitschedule to MLO003 and Podsplitschedule to MLI003 as bit columns, each gated on
    ''' its own table being present and its column missing.
    ''' </summary>
    Private Function Check68() As Boolean
        Dim rsVersion As DataView = Nothing
        Dim dataRows As DataRow()
        Dim sActionStage As String = String.Empty
        Dim sVersionNumber As String = String.Empty
        Dim sTableName As String = String.Empty
        Dim sFieldName As String = String.Empty
        Dim sSQL As String = ""
        Dim bAddFieldSplit As Boolean

        Try
            sVersionNumber = "68"

            dataRows = dtColumn.Select("TABLE_NAME = 'MLO003'")

            If dataRows.Length > 0 Then

                dataRows = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'Ordsplitschedule'")
                If dataRows.Length <= 0 Then bAddFieldSplit = True

                If bAddFieldSplit Then
                    sTableName = "MLO003"
                    sFieldName = "Ordsplitschedule"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTableName & "] ADD COLUMN [" & sFieldName & "] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTableName & "] ADD [" & sFieldName & "] [bit] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                ' The MLI003 part runs only when MLO003 is present, because it sits inside the
                ' outer check.
                dataRows = dtColumn.Select("TABLE_NAME = 'MLI003'")
                If dataRows.Length > 0 Then
                    ' The flag is reset so the MLO003 result does not carry over into the MLI003
                    ' decision.
                    bAddFieldSplit = False

                    dataRows = dtColumn.Select("TABLE_NAME = 'MLI003' AND COLUMN_NAME = 'Podsplitschedule'")
                    If dataRows.Length <= 0 Then bAddFieldSplit = True

                    If bAddFieldSplit Then
                        sTableName = "MLI003"
                        sFieldName = "Podsplitschedule"
                        If g_nDatabaseType = 0 Then
                            sSQL = "ALTER TABLE [" & sTableName & "] ADD COLUMN [" & sFieldName & "] BIT DEFAULT 0 NULL;"
                        ElseIf g_nDatabaseType = 1 Then
                            sSQL = "ALTER TABLE dbo.[" & sTableName & "] ADD [" & sFieldName & "] [bit] NOT NULL DEFAULT 0;"
                        End If
                        BLLDF.ExecuteSQL(1, sSQL)
                    End If
                End If

            End If

            Check68 = True
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Adds an OrhExcludeStat bit column to MLO002 and then to MLO002A, using only MLO002's
    ''' metadata to decide.
    ''' </summary>
    Private Function Check69() As Boolean
        Dim rsVersion As DataView = Nothing
        Dim dataRows As DataRow()
        Dim sActionStage As String = String.Empty
        Dim sVersionNumber As String = String.Empty
        Dim sTableName As String = String.Empty
        Dim sFieldName As String = String.Empty
        Dim sSQL As String = ""
        Dim bOrdexcludestat As Boolean

        Try
            sVersionNumber = "69"

            dataRows = dtColumn.Select("TABLE_NAME = 'MLO002'")

            If dataRows.Length > 0 Then

                dataRows = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'OrhExcludeStat'")
                If dataRows.Length <= 0 Then bOrdexcludestat = True

                'Unclassified Order statistics | exclude from statistics report
                If bOrdexcludestat Then
                    sTableName = "MLO002"
                    sFieldName = "OrhExcludeStat"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTableName & "] ADD COLUMN [" & sFieldName & "] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTableName & "] ADD [" & sFieldName & "] [bit] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    ' MLO002A is altered without its own column check; if it already has
                    ' OrhExcludeStat, this ALTER fails, the step ends False, and MLO002 keeps its
                    ' new column.
                    sTableName = "MLO002A"
                    sFieldName = "OrhExcludeStat"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTableName & "] ADD COLUMN [" & sFieldName & "] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTableName & "] ADD [" & sFieldName & "] [bit] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                End If

            End If

            Check69 = True

        Catch ex As Exception

        End Try
    End Function

	''' <summary>
	''' Sets MLG004.Vatcat to a four-character text column and then creates the unique index
	''' VatcatKey on it. The work runs whenever the recorded length is not exactly 4.
	''' </summary>
	Private Function Check70() As Boolean

        Dim dataRows As DataRow()
        Dim sActionStage As String
        Dim sVersionNumber As String
        Dim sTableName As String
        Dim sFieldName As String = String.Empty
        Dim sSQL As String
        Dim bModifyField As Boolean
        Dim nLength As Integer

        Try
            sVersionNumber = "70"

            sTableName = "MLG004"

            dataRows = dtColumn.Select("TABLE_NAME = 'MLG004' AND COLUMN_NAME = 'Vatcat'")
            If dataRows.Length > 0 Then
                ' nLength stays 0 when Vatcat is not in the metadata, so the step still tries the
                ' alteration. A DBNull length makes CInt throw, which the Catch turns into False.
                nLength = CInt(dataRows(0).Item("CHARACTER_MAXIMUM_LENGTH"))
            End If

            ' Example: a recorded length of 10 gives bModifyField True; a length of 4 skips the
            ' whole step and returns True.
            bModifyField = Not (nLength = 4)

            If bModifyField Then
                sActionStage = "Modify Field"
                sFieldName = "Vatcat"
                If g_nDatabaseType = 0 Then
                    ' Every type other than 0 takes the nvarchar form, with no dbo prefix, unlike
                    ' the ADD COLUMN steps.
                    sSQL = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sFieldName & "] TEXT(4);"
                Else
                    sSQL = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sFieldName & "] [nvarchar](4);"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

                If g_nDatabaseType = 0 Then
                    ' On type 0, WITH PRIMARY makes the index the table's primary key. On the
                    ' other types, ON [PRIMARY] places the index in SQL Server's PRIMARY
                    ' filegroup.
                    sSQL = "CREATE UNIQUE INDEX VatcatKey ON MLG004 (Vatcat) WITH PRIMARY"
                Else
                    sSQL = "CREATE UNIQUE NONCLUSTERED INDEX VatcatKey ON MLG004 (Vatcat) ON [PRIMARY]"
                End If
                ' The index is created after the resize, so uniqueness is checked on the
                ' four-character values. If VatcatKey already exists, this statement fails and the
                ' step returns False.
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            Check70 = True

        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Resizes Orhvatcat, Orhvatcat1 and Orhvatcat2 in MLO002 to four characters, using the same
    ''' length test as Check70.
    ''' </summary>
    Private Function Check71() As Boolean

        Dim dataRows As DataRow()
        Dim sActionStage As String
        Dim sVersionNumber As String
        Dim sTableName As String
        Dim sFieldName As String = String.Empty
        Dim sSQL As String
        Dim bModifyField As Boolean
        Dim nLength As Integer

        Try
            sVersionNumber = "71"

            sTableName = "MLO002"

            dataRows = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Orhvatcat'")
            If dataRows.Length > 0 Then
                nLength = CInt(dataRows(0).Item("CHARACTER_MAXIMUM_LENGTH"))
            End If

            ' Only Orhvatcat's recorded length decides. If it is already 4, the other two columns
            ' are left as they are, whatever their length.
            bModifyField = Not (nLength = 4)

            If bModifyField Then
                sActionStage = "Modify Field"
                sFieldName = "Orhvatcat"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sFieldName & "] TEXT(4);"
                Else
                    sSQL = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sFieldName & "] [nvarchar](4);"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

                ' The three ALTER statements run in order. One that fails stops the rest, and the
                ' columns already altered stay resized.
                sFieldName = "Orhvatcat1"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sFieldName & "] TEXT(4);"
                Else
                    sSQL = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sFieldName & "] [nvarchar](4);"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

                sFieldName = "Orhvatcat2"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sFieldName & "] TEXT(4);"
                Else
                    sSQL = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sFieldName & "] [nvarchar](4);"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

            End If

            Check71 = True

        Catch ex As Exception

        End Try
    End Function

End Class
