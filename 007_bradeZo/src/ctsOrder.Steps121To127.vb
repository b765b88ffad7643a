' Brings the order tables and two related tables up to a set column layout in seven independent
' steps, Check121 to Check127, each a private Boolean function. Each step looks up table and
' column names in dtColumn, decides from those rows which columns are missing or have the wrong
' length, and then builds one ALTER TABLE statement per change and passes it to BLLDF.ExecuteSQL.
' The SQL text depends on g_nDatabaseType: 0 gives the ADD COLUMN form with SHORT, TEXT(n), DATE
' and DOUBLE types, and 1 gives the dbo-qualified form with SMALLINT, NVARCHAR(n), DATETIME and
' float. The steps use only dtColumn, g_nDatabaseType and BLLDF as shared state and do not read
' each other's results. Each step returns True only when it runs to its end without an exception.
Imports melraNo
Imports vallaTro
Imports fenmeTia

Partial Public Class ctsOrder


    '-------------------------------------------------------------------------
    ' General function checking if fields were added
    Private Function Check121(
            ) As Boolean

        ' One flag per column, all False at the start; every flag is set from dtColumn before any
        ' ALTER TABLE runs, so the decisions rest only on the column list as it stood on entry.
        Dim blnAddOrhWickartOrder As Boolean
        Dim blnAddOrhWickartOffer As Boolean
        Dim blnAddOrhdatecondoc As Boolean
        Dim blnAddAkonto As Boolean
        Dim blnAddSubscription As Boolean
        Dim blnAddSubscriptionCopied As Boolean
        Dim blnAddOrderTypeOrder As Boolean
        Dim blnAddDeliveryCondOrder As Boolean
        Dim blnAddOrhDelCondOrder As Boolean
        Dim blnAddOrhacctn5Order As Boolean
        Dim blnAddOrderTypeOffer As Boolean
        Dim blnAddDeliveryCondOffer As Boolean
        Dim blnAddOrhDelCondOffer As Boolean
        Dim blnAddOrhacctn5Offer As Boolean
        Dim blnAddOrhobjserialOrder As Boolean

        Dim sVersion As String
        Dim sMessage As String = String.Empty
        sVersion = String.Empty
        Dim sSql As String
        Dim sFieldname As String = String.Empty
        Dim sTablename As String = String.Empty
        sSql = ""

        Dim aFields As DataView = Nothing

        Dim aRows() As DataRow

        ' Any exception from Select or ExecuteSQL jumps to the empty Catch. That skips the
        ' remaining ALTER statements and the assignment to Check121, so the function returns
        ' False, while columns already added stay in place.
        Try

            sVersion = "121"

            'Look for tble and field, if not existing add it
            aRows = dtColumn.Select("TABLE_NAME = 'MLO002'")
            ' The whole step is skipped when MLO002 has no rows in dtColumn. The MLO002A checks
            ' below also sit under this test, so MLO002A is examined only when MLO002 is listed.
            If aRows.Length > 0 Then

                'Add Fields, MLO002
                '-----------------------------------------------------------------------
                aRows = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Wickart'")
                ' A column counts as missing when filtering on both TABLE_NAME and COLUMN_NAME
                ' returns no rows. The match uses DataTable filter syntax, whose string comparison
                ' follows the table's CaseSensitive setting.
                If aRows.Length <= 0 Then blnAddOrhWickartOrder = True

                ' Wickart for MLO002A is checked here among the MLO002 checks, and its ALTER is
                ' issued directly after the MLO002 one.
                aRows = dtColumn.Select("TABLE_NAME = 'MLO002A' AND COLUMN_NAME = 'Wickart'")
                If aRows.Length <= 0 Then blnAddOrhWickartOffer = True

                ' Only Orhdatecondoc is looked up, yet its block adds both Orhdateqtndoc and
                ' Orhdatecondoc, so the two columns are handled as a pair.
                aRows = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Orhdatecondoc'")
                If aRows.Length <= 0 Then blnAddOrhdatecondoc = True

                aRows = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Akonto'")
                If aRows.Length <= 0 Then blnAddAkonto = True

                aRows = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Subscription'")
                If aRows.Length <= 0 Then blnAddSubscription = True

                aRows = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'SubscriptionCopied'")
                If aRows.Length <= 0 Then blnAddSubscriptionCopied = True

                aRows = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'OrderType'")
                If aRows.Length <= 0 Then blnAddOrderTypeOrder = True

                aRows = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'DeliveryCondition'")
                If aRows.Length <= 0 Then blnAddDeliveryCondOrder = True

                aRows = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'OrhDelCondition'")
                If aRows.Length <= 0 Then blnAddOrhDelCondOrder = True

                aRows = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Orhacctn5'")
                ' The presence of Orhacctn5 alone decides whether Orhacctn5, OrhCC7 and OrhCO7 are
                ' added together.
                If aRows.Length <= 0 Then blnAddOrhacctn5Order = True

                'Add Fields, MLO002A
                '-----------------------------------------------------------------------
                aRows = dtColumn.Select("TABLE_NAME = 'MLO002A' AND COLUMN_NAME = 'OrderType'")
                If aRows.Length <= 0 Then blnAddOrderTypeOffer = True

                aRows = dtColumn.Select("TABLE_NAME = 'MLO002A' AND COLUMN_NAME = 'DeliveryCondition'")
                If aRows.Length <= 0 Then blnAddDeliveryCondOffer = True

                aRows = dtColumn.Select("TABLE_NAME = 'MLO002A' AND COLUMN_NAME = 'OrhDelCondition'")
                If aRows.Length <= 0 Then blnAddOrhDelCondOffer = True

                aRows = dtColumn.Select("TABLE_NAME = 'MLO002A' AND COLUMN_NAME = 'Orhacctn5'")
                If aRows.Length <= 0 Then blnAddOrhacctn5Offer = True

                'Add Serialfield MLO002
                '-----------------------------------------------------------------------
                aRows = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Orhobjserial'")
                ' Orhobjserial is checked last, and its ALTER runs after all the other MLO002 and
                ' MLO002A changes.
                If aRows.Length <= 0 Then blnAddOrhobjserialOrder = True

                'MLO002
                '-----------------------------------------------------------------------
                If blnAddOrhWickartOrder Then
                    ' Each block sets the table and column name and then picks the statement by
                    ' g_nDatabaseType. With 0 it uses ADD COLUMN, SHORT and a trailing semicolon;
                    ' with 1 it uses the dbo-qualified ADD and SMALLINT. Both add a 16-bit integer
                    ' column.
                    sTablename = "MLO002"
                    sFieldname = "Wickart"
                    If g_nDatabaseType = 0 Then
                        sSql = "ALTER TABLE [" & sTablename & "] ADD COLUMN [" & sFieldname & "] SHORT;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSql = "ALTER TABLE dbo.[" & sTablename & "] ADD [" & sFieldname & "] [SMALLINT]"
                    End If
                    ' The statement runs at once, so each column is added by its own call, and an
                    ' earlier column stays added if a later call throws.
                    BLLDF.ExecuteSQL(1, sSql)
                End If
                If blnAddOrhWickartOffer Then
                    sTablename = "MLO002A"
                    sFieldname = "Wickart"
                    If g_nDatabaseType = 0 Then
                        sSql = "ALTER TABLE [" & sTablename & "] ADD COLUMN [" & sFieldname & "] SHORT;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSql = "ALTER TABLE dbo.[" & sTablename & "] ADD [" & sFieldname & "] [SMALLINT]"
                    End If
                    BLLDF.ExecuteSQL(1, sSql)
                End If

                'MLO002
                '-----------------------------------------------------------------------
                If blnAddOrhdatecondoc Then
                    sTablename = "MLO002"
                    ' Orhdateqtndoc is added first under the Orhdatecondoc flag, and no separate
                    ' check is made for it. Type 0 declares DATE and type 1 DATETIME.
                    sFieldname = "Orhdateqtndoc"
                    If g_nDatabaseType = 0 Then
                        sSql = "ALTER TABLE [" & sTablename & "] ADD COLUMN [" & sFieldname & "] DATE;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSql = "ALTER TABLE dbo.[" & sTablename & "] ADD [" & sFieldname & "] [DATETIME];"
                    End If
                    BLLDF.ExecuteSQL(1, sSql)
                    sFieldname = "Orhdatecondoc"
                    If g_nDatabaseType = 0 Then
                        sSql = "ALTER TABLE [" & sTablename & "] ADD COLUMN [" & sFieldname & "] DATE;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSql = "ALTER TABLE dbo.[" & sTablename & "] ADD [" & sFieldname & "] [DATETIME];"
                    End If
                    BLLDF.ExecuteSQL(1, sSql)
                End If

                If blnAddAkonto Then
                    sTablename = "MLO002"
                    sFieldname = "Akonto"
                    If g_nDatabaseType = 0 Then
                        ' For type 1 the column is NOT NULL with DEFAULT 0, so existing rows get 0
                        ' when the column is added. The type 0 statement also sets DEFAULT 0 but
                        ' allows NULL.
                        sSql = "ALTER TABLE [" & sTablename & "] ADD COLUMN [" & sFieldname & "] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSql = "ALTER TABLE dbo.[" & sTablename & "] ADD [" & sFieldname & "] [bit] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSql)
                End If

                ' Subscription and SubscriptionCopied follow the same bit-with-default-0 pattern
                ' as Akonto.
                If blnAddSubscription Then
                    sTablename = "MLO002"
                    sFieldname = "Subscription"
                    If g_nDatabaseType = 0 Then
                        sSql = "ALTER TABLE [" & sTablename & "] ADD COLUMN [" & sFieldname & "] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSql = "ALTER TABLE dbo.[" & sTablename & "] ADD [" & sFieldname & "] [bit] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSql)
                End If

                If blnAddSubscriptionCopied Then
                    sTablename = "MLO002"
                    sFieldname = "SubscriptionCopied"
                    If g_nDatabaseType = 0 Then
                        sSql = "ALTER TABLE [" & sTablename & "] ADD COLUMN [" & sFieldname & "] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSql = "ALTER TABLE dbo.[" & sTablename & "] ADD [" & sFieldname & "] [bit] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSql)
                End If

                If blnAddOrderTypeOrder Then
                    sTablename = "MLO002"
                    sFieldname = "OrderType"
                    If g_nDatabaseType = 0 Then
                        ' TEXT(2) and NVARCHAR(2) both limit OrderType to two characters, so a
                        ' value such as 'AB' fits but 'ABC' does not. DeliveryCondition below uses
                        ' the same limit.
                        sSql = "ALTER TABLE [" & sTablename & "] ADD COLUMN [" & sFieldname & "] TEXT(2);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSql = "ALTER TABLE dbo.[" & sTablename & "] ADD [" & sFieldname & "] [NVARCHAR](2)"
                    End If
                    BLLDF.ExecuteSQL(1, sSql)
                End If

                If blnAddDeliveryCondOrder Then
                    sTablename = "MLO002"
                    sFieldname = "DeliveryCondition"
                    If g_nDatabaseType = 0 Then
                        sSql = "ALTER TABLE [" & sTablename & "] ADD COLUMN [" & sFieldname & "] TEXT(2);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSql = "ALTER TABLE dbo.[" & sTablename & "] ADD [" & sFieldname & "] [NVARCHAR](2)"
                    End If
                    BLLDF.ExecuteSQL(1, sSql)
                End If

                If blnAddOrhDelCondOrder Then
                    sTablename = "MLO002"
                    sFieldname = "OrhDelCondition"
                    If g_nDatabaseType = 0 Then
                        ' The mixed-case DOUBlE is still read as DOUBLE because SQL keywords are
                        ' case-insensitive. Both dialects store a double-precision floating value.
                        sSql = "ALTER TABLE [" & sTablename & "] ADD COLUMN [" & sFieldname & "] DOUBlE;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSql = "ALTER TABLE dbo.[" & sTablename & "] ADD [" & sFieldname & "] [float];"
                    End If
                    BLLDF.ExecuteSQL(1, sSql)
                End If

                If blnAddOrhacctn5Order Then
                    sTablename = "MLO002"
                    sFieldname = "Orhacctn5"
                    If g_nDatabaseType = 0 Then
                        sSql = "ALTER TABLE [" & sTablename & "] ADD COLUMN [" & sFieldname & "] TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSql = "ALTER TABLE dbo.[" & sTablename & "] ADD [" & sFieldname & "] [NVARCHAR](10)"
                    End If
                    BLLDF.ExecuteSQL(1, sSql)

                    ' OrhCC7 and OrhCO7 reuse sTablename from the Orhacctn5 statement and the same
                    ' ten-character length.
                    sFieldname = "OrhCC7"
                    If g_nDatabaseType = 0 Then
                        sSql = "ALTER TABLE [" & sTablename & "] ADD COLUMN [" & sFieldname & "] TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSql = "ALTER TABLE dbo.[" & sTablename & "] ADD [" & sFieldname & "] [NVARCHAR](10)"
                    End If
                    BLLDF.ExecuteSQL(1, sSql)

                    sFieldname = "OrhCO7"
                    If g_nDatabaseType = 0 Then
                        sSql = "ALTER TABLE [" & sTablename & "] ADD COLUMN [" & sFieldname & "] TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSql = "ALTER TABLE dbo.[" & sTablename & "] ADD [" & sFieldname & "] [NVARCHAR](10)"
                    End If
                    BLLDF.ExecuteSQL(1, sSql)
                End If

                'MLO002A
                '-----------------------------------------------------------------------
                If blnAddOrderTypeOffer Then
                    ' The MLO002A blocks mirror the MLO002 ones for OrderType, DeliveryCondition,
                    ' OrhDelCondition and the Orhacctn5 group, with the same types and lengths.
                    sTablename = "MLO002A"
                    sFieldname = "OrderType"
                    If g_nDatabaseType = 0 Then
                        sSql = "ALTER TABLE [" & sTablename & "] ADD COLUMN [" & sFieldname & "] TEXT(2);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSql = "ALTER TABLE dbo.[" & sTablename & "] ADD [" & sFieldname & "] [NVARCHAR](2)"
                    End If
                    BLLDF.ExecuteSQL(1, sSql)
                End If

                If blnAddDeliveryCondOffer Then
                    sTablename = "MLO002A"
                    sFieldname = "DeliveryCondition"
                    If g_nDatabaseType = 0 Then
                        sSql = "ALTER TABLE [" & sTablename & "] ADD COLUMN [" & sFieldname & "] TEXT(2);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSql = "ALTER TABLE dbo.[" & sTablename & "] ADD [" & sFieldname & "] [NVARCHAR](2)"
                    End If
                    BLLDF.ExecuteSQL(1, sSql)
                End If

                If blnAddOrhDelCondOffer Then
                    sTablename = "MLO002A"
                    sFieldname = "OrhDelCondition"
                    If g_nDatabaseType = 0 Then
                        sSql = "ALTER TABLE [" & sTablename & "] ADD COLUMN [" & sFieldname & "] DOUBlE;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSql = "ALTER TABLE dbo.[" & sTablename & "] ADD [" & sFieldname & "] [float];"
                    End If
                    BLLDF.ExecuteSQL(1, sSql)
                End If

                If blnAddOrhacctn5Offer Then
                    sTablename = "MLO002A"

                    sFieldname = "Orhacctn5"
                    If g_nDatabaseType = 0 Then
                        sSql = "ALTER TABLE [" & sTablename & "] ADD COLUMN [" & sFieldname & "] TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSql = "ALTER TABLE dbo.[" & sTablename & "] ADD [" & sFieldname & "] [NVARCHAR](10)"
                    End If
                    BLLDF.ExecuteSQL(1, sSql)

                    sFieldname = "OrhCC7"
                    If g_nDatabaseType = 0 Then
                        sSql = "ALTER TABLE [" & sTablename & "] ADD COLUMN [" & sFieldname & "] TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSql = "ALTER TABLE dbo.[" & sTablename & "] ADD [" & sFieldname & "] [NVARCHAR](10)"
                    End If
                    BLLDF.ExecuteSQL(1, sSql)

                    sFieldname = "OrhCO7"
                    If g_nDatabaseType = 0 Then
                        sSql = "ALTER TABLE [" & sTablename & "] ADD COLUMN [" & sFieldname & "] TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSql = "ALTER TABLE dbo.[" & sTablename & "] ADD [" & sFieldname & "] [NVARCHAR](10)"
                    End If
                    BLLDF.ExecuteSQL(1, sSql)
                End If

                'MLO002
                '-----------------------------------------------------------------------
                If blnAddOrhobjserialOrder Then
                    sTablename = "MLO002"
                    sFieldname = "Orhobjserial"
                    If g_nDatabaseType = 0 Then
                        ' Orhobjserial is a text column of up to 50 characters on both database
                        ' types.
                        sSql = "ALTER TABLE [" & sTablename & "] ADD COLUMN [" & sFieldname & "] TEXT(50);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSql = "ALTER TABLE dbo.[" & sTablename & "] ADD [" & sFieldname & "] [NVARCHAR](50)"
                    End If
                    BLLDF.ExecuteSQL(1, sSql)
                End If

            End If

            ' This is reached only when nothing threw. The result is also True when MLO002 is not
            ' listed and nothing was changed.
            Check121 = True


        Catch ex As Exception

        End Try

    End Function

    '-------------------------------------------------------------------------
    ' General function checking if fields were added
    Private Function Check122(
            ) As Boolean

        Dim blnAddBankBC As Boolean

        Dim sVersion As String
        Dim sMessage As String = String.Empty
        Dim sFieldname As String = String.Empty
        Dim sTablename As String = String.Empty

        sVersion = String.Empty
        Dim sSql As String
        sSql = ""

        Dim aFields As DataView = Nothing

        Dim aRows() As DataRow

        Try

            sVersion = "122"
            ' sTablename is set before the existence check because every statement in this step
            ' targets ESRInfo.
            sTablename = "ESRInfo"

            'Look for tble and field, if not existing add it
            aRows = dtColumn.Select("TABLE_NAME = 'ESRInfo'")
            ' If ESRInfo has no rows in dtColumn, the step changes nothing and still returns True.
            If aRows.Length > 0 Then
                'Add Fields
                aRows = dtColumn.Select("TABLE_NAME = 'ESRInfo' AND COLUMN_NAME = 'BankBC'")
                If aRows.Length <= 0 Then blnAddBankBC = True

                'add Fields
                If blnAddBankBC Then
                    sMessage = "Adding Field"
                    sFieldname = "BankBC"
                    If g_nDatabaseType = 0 Then
                        ' BankBC is a text column of up to 20 characters under both dialects.
                        sSql = "ALTER TABLE [" & sTablename & "] ADD COLUMN [" & sFieldname & "] TEXT(20);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSql = "ALTER TABLE dbo.[" & sTablename & "] ADD [" & sFieldname & "] [NVARCHAR](20)"
                    End If
                    BLLDF.ExecuteSQL(1, sSql)
                End If

            End If

            ' False comes back only through the empty Catch, when the lookup or the ALTER threw.
            Check122 = True

        Catch ex As Exception
        End Try

    End Function

    '-------------------------------------------------------------------------
    ' General function checking if fields were added
    Private Function Check123(
            ) As Boolean

        Dim blnAddBankBC As Boolean

        Dim sVersion As String
        Dim sMessage As String = String.Empty
        Dim sFieldname As String = String.Empty
        Dim sTablename As String = String.Empty

        sVersion = String.Empty
        Dim sSql As String
        sSql = ""

        Dim aFields As DataView = Nothing

        Dim aRows() As DataRow

        Try

            sVersion = "123"
            ' Same pattern as Check122, applied to MLB001 and its CpyBankBC column.
            sTablename = "MLB001"

            'Look for tble and field, if not existing add it
            aRows = dtColumn.Select("TABLE_NAME = 'MLB001'")
            ' Without MLB001 rows in dtColumn, nothing is altered and the step still reports True.
            If aRows.Length > 0 Then
                'Add Fields
                aRows = dtColumn.Select("TABLE_NAME = 'MLB001' AND COLUMN_NAME = 'CpyBankBC'")
                If aRows.Length <= 0 Then blnAddBankBC = True

                'add Fields
                If blnAddBankBC Then
                    sMessage = "Adding Field"
                    sFieldname = "CpyBankBC"
                    If g_nDatabaseType = 0 Then
                        ' CpyBankBC gets the same 20-character limit as BankBC in ESRInfo.
                        sSql = "ALTER TABLE [" & sTablename & "] ADD COLUMN [" & sFieldname & "] TEXT(20);"

                    ElseIf g_nDatabaseType = 1 Then
                        sSql = "ALTER TABLE dbo.[" & sTablename & "] ADD [" & sFieldname & "] [NVARCHAR](20)"
                    End If
                    BLLDF.ExecuteSQL(1, sSql)
                End If

            End If

            ' As in the other steps, an exception from the ALTER leaves this line unreached and
            ' the result False.
            Check123 = True

        Catch ex As Exception
        End Try

    End Function

    '-------------------------------------------------------------------------
    ' General function checking Length of Field MLO002 orhorby
    Private Function Check124(
            ) As Boolean
        ' Set when the stored length of Orhorby differs from 40. nSize starts at 0 and changes
        ' only if a row is found.
        Dim blnModifyOrhorby As Boolean
        Dim nSize As Integer

        Dim sVersion As String
        Dim sFieldname As String
        Dim sMessage As String
        Dim sSql As String = ""
        sFieldname = String.Empty
        Dim sTablename As String

        Dim aRows() As DataRow

        Try

            sVersion = "124"
            sTablename = "MLO002"

            'Look for Field in datatable
            aRows = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Orhorby'")
            ' The length is read from the first matching row's CHARACTER_MAXIMUM_LENGTH. A DBNull
            ' there makes CInt throw, which the Catch turns into a False result. Unlike the adding
            ' steps, there is no separate table-existence guard, so with no matching row nSize
            ' stays 0 and the ALTER below still runs.
            If aRows.Length > 0 Then nSize = CInt(aRows(0)("CHARACTER_MAXIMUM_LENGTH"))

            'Check for length
            If Not (nSize = 40) Then blnModifyOrhorby = True

            'Modify Field
            If blnModifyOrhorby Then
                ' Any length other than 40 is rewritten, in both directions. For example, 30 is
                ' widened to 40 and 50 is narrowed to 40, while exactly 40 leaves the column
                ' untouched.
                sFieldname = "Orhorby"
                sMessage = "Modify Field"
                If g_nDatabaseType = 0 Then
                    ' ALTER COLUMN redefines the existing column in place instead of adding one.
                    ' Type 0 uses TEXT(40) and type 1 uses nvarchar(40).
                    sSql = "ALTER TABLE [" & sTablename & "] ALTER COLUMN [" & sFieldname & "] TEXT(40);"
                ElseIf g_nDatabaseType = 1 Then
                    sSql = "ALTER TABLE dbo.[" & sTablename & "] ALTER COLUMN [" & sFieldname & "] [nvarchar](40);"
                End If
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' The step reports True both when the length already was 40 and when the ALTER
            ' succeeded.
            Check124 = True

        Catch ex As Exception
        End Try

    End Function

    '-------------------------------------------------------------------------
    ' General function checking if fields were added
    Private Function Check125(
            ) As Boolean

        Dim blnAddAdditionalOrderInfos As Boolean
        Dim n As Integer

        Dim sVersion As String
        Dim sMessage As String = String.Empty
        Dim sFieldname As String = String.Empty
        Dim sTablename As String = String.Empty

        sVersion = String.Empty
        Dim sSql As String
        sSql = ""

        Dim aFields As DataView = Nothing

        Dim aRows() As DataRow

        Try

            sVersion = "125"
            sTablename = "MLO002"

            'Look for table and field, if not existing add it
            aRows = dtColumn.Select("TABLE_NAME = 'MLO002'")
            ' The step does nothing unless MLO002 is listed in dtColumn.
            If aRows.Length > 0 Then
                'check fields
                aRows = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Orhorby2'")
                ' Only Orhorby2 is looked up. When it is missing, Orhorby2, Orhcommission and the
                ' ten OrhZusatz columns are all added as one group, with no check for the other
                ' twelve.
                If aRows.Length <= 0 Then blnAddAdditionalOrderInfos = True

                If blnAddAdditionalOrderInfos Then
                    sMessage = "Adding Field"
                    sFieldname = "Orhorby2"
                    If g_nDatabaseType = 0 Then
                        ' Orhorby2 gets the same 40-character length that Check124 enforces for
                        ' Orhorby.
                        sSql = "ALTER TABLE [" & sTablename & "] ADD COLUMN [" & sFieldname & "] TEXT(40);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSql = "ALTER TABLE dbo.[" & sTablename & "] ADD [" & sFieldname & "] [NVARCHAR](40)"
                    End If
                    BLLDF.ExecuteSQL(1, sSql)

                    sFieldname = "Orhcommission"
                    If g_nDatabaseType = 0 Then
                        ' Orhcommission holds up to 200 characters, the longest column added in
                        ' this file.
                        sSql = "ALTER TABLE [" & sTablename & "] ADD COLUMN [" & sFieldname & "] TEXT(200);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSql = "ALTER TABLE dbo.[" & sTablename & "] ADD [" & sFieldname & "] [NVARCHAR](200)"
                    End If
                    BLLDF.ExecuteSQL(1, sSql)

                    ' The loop appends n to the name, giving OrhZusatz1 through OrhZusatz10, each
                    ' up to 50 characters; for example, n = 10 gives "OrhZusatz10".
                    For n = 1 To 10
                        sFieldname = "OrhZusatz" & n
                        If g_nDatabaseType = 0 Then
                            sSql = "ALTER TABLE [" & sTablename & "] ADD COLUMN [" & sFieldname & "] TEXT(50);"
                        ElseIf g_nDatabaseType = 1 Then
                            sSql = "ALTER TABLE dbo.[" & sTablename & "] ADD [" & sFieldname & "] [NVARCHAR](50)"
                        End If
                        ' Each pass runs its own ALTER. If an exception occurs at OrhZusatz4,
                        ' OrhZusatz1 to OrhZusatz3 stay added and the step ends with False.
                        BLLDF.ExecuteSQL(1, sSql)
                    Next
                End If

            End If

            ' This is reached only when every ALTER in the group succeeded or the group was not
            ' needed.
            Check125 = True

        Catch ex As Exception
        End Try

    End Function

    '-------------------------------------------------------------------------
    ' General function checking Length of Field MLO002A orhorby
    Private Function Check126(
            ) As Boolean
        Dim blnModifyOrhorby As Boolean
        Dim nSize As Integer

        Dim sVersion As String
        Dim sFieldname As String
        Dim sMessage As String
        Dim sSql As String = ""
        sFieldname = String.Empty
        Dim sTablename As String

        Dim aRows() As DataRow

        Try

            sVersion = "126"
            ' Same length check as Check124, applied to MLO002A. The two steps are separate, so
            ' each table's Orhorby is corrected on its own.
            sTablename = "MLO002A"

            'Look for Field in datatable
            aRows = dtColumn.Select("TABLE_NAME = 'MLO002A' AND COLUMN_NAME = 'Orhorby'")
            ' As in Check124, a missing row leaves nSize at 0, which still triggers the ALTER, and
            ' a DBNull length throws into the Catch.
            If aRows.Length > 0 Then nSize = CInt(aRows(0)("CHARACTER_MAXIMUM_LENGTH"))

            'Check for length
            If Not (nSize = 40) Then blnModifyOrhorby = True

            'Modify Field
            If blnModifyOrhorby Then
                sFieldname = "Orhorby"
                sMessage = "Modify Field"
                If g_nDatabaseType = 0 Then
                    sSql = "ALTER TABLE [" & sTablename & "] ALTER COLUMN [" & sFieldname & "] TEXT(40);"
                ElseIf g_nDatabaseType = 1 Then
                    sSql = "ALTER TABLE dbo.[" & sTablename & "] ALTER COLUMN [" & sFieldname & "] [nvarchar](40);"
                End If
                ' A single statement per run, since only the one column is ever altered here.
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' The step returns True when the length already matched or the ALTER completed without
            ' throwing.
            Check126 = True

        Catch ex As Exception
        End Try

    End Function

    '-------------------------------------------------------------------------
    ' General function checking if fields were added
    Private Function Check127(
            ) As Boolean

        Dim blnAddAdditionalOrderInfos As Boolean
        Dim n As Integer

        Dim sVersion As String
        Dim sMessage As String = String.Empty
        Dim sFieldname As String = String.Empty
        Dim sTablename As String = String.Empty

        sVersion = String.Empty
        Dim sSql As String
        sSql = ""

        Dim aFields As DataView = Nothing

        Dim aRows() As DataRow

        Try

            sVersion = "127"
            ' Repeats Check125 for MLO002A, adding the same twelve columns with the same lengths
            ' when Orhorby2 is absent there.
            sTablename = "MLO002A"

            'Look for tble and field, if not existing add it
            aRows = dtColumn.Select("TABLE_NAME = 'MLO002A'")
            ' Without MLO002A rows in dtColumn, nothing is added and the step still returns True.
            If aRows.Length > 0 Then
                'check fields
                aRows = dtColumn.Select("TABLE_NAME = 'MLO002A' AND COLUMN_NAME = 'Orhorby2'")
                ' As in Check125, Orhorby2 alone stands for the whole group.
                If aRows.Length <= 0 Then blnAddAdditionalOrderInfos = True

                If blnAddAdditionalOrderInfos Then
                    sMessage = "Adding Field"
                    sFieldname = "Orhorby2"
                    If g_nDatabaseType = 0 Then
                        sSql = "ALTER TABLE [" & sTablename & "] ADD COLUMN [" & sFieldname & "] TEXT(40);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSql = "ALTER TABLE dbo.[" & sTablename & "] ADD [" & sFieldname & "] [NVARCHAR](40)"
                    End If
                    BLLDF.ExecuteSQL(1, sSql)

                    sFieldname = "Orhcommission"
                    If g_nDatabaseType = 0 Then
                        sSql = "ALTER TABLE [" & sTablename & "] ADD COLUMN [" & sFieldname & "] TEXT(200);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSql = "ALTER TABLE dbo.[" & sTablename & "] ADD [" & sFieldname & "] [NVARCHAR](200)"
                    End If
                    BLLDF.ExecuteSQL(1, sSql)

                    ' Builds OrhZusatz1 through OrhZusatz10 on MLO002A, each executed separately,
                    ' so a failure partway keeps the columns added before it.
                    For n = 1 To 10
                        sFieldname = "OrhZusatz" & n
                        If g_nDatabaseType = 0 Then
                            sSql = "ALTER TABLE [" & sTablename & "] ADD COLUMN [" & sFieldname & "] TEXT(50);"
                        ElseIf g_nDatabaseType = 1 Then
                            sSql = "ALTER TABLE dbo.[" & sTablename & "] ADD [" & sFieldname & "] [NVARCHAR](50)"
                        End If
                        BLLDF.ExecuteSQL(1, sSql)
                    Next
                End If

            End If

            ' Returns True only when no lookup or ALTER statement in this step threw.
            Check127 = True

        Catch ex As Exception
        End Try

    End Function


End Class
