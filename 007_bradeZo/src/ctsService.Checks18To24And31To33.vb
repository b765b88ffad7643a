' Brings a database schema up to date by adding, retyping or widening columns in several tables
' whenever a schema snapshot shows them missing or too short. Each check filters the shared
' SchemaTableT DataTable by TABLE_NAME and COLUMN_NAME, builds an ALTER TABLE statement in one of
' two SQL dialects chosen by g_nDatabaseType, and runs it through BLLDF.ExecuteSQL. Type 0 uses
' the ADD COLUMN and TEXT(n) form, while type 1 (and in some methods any non-zero value) uses the
' dbo-qualified NVARCHAR form. None of these methods refreshes SchemaTableT, so every decision
' rests on the snapshot as it stood when they began. Each Check function returns True when all its
' statements complete and False when one throws, because the empty Catch lets the function end
' without reaching its Return.
Imports melraNo.innGlobal

Partial Public Class ctsService

#Region "Private class declarations"
#End Region

#Region "Class Personalplanning"
#End Region

#Region "Class Service"

#End Region

#Region "study arias related code"
    ''' <summary>
    ''' Adds reporting columns to ServiceReporting in three independent steps, each keyed on one
    ''' column: CostItem, zStatus and zZeiter. If SchemaTableT has no ServiceReporting row, nothing
    ''' is executed and the function still returns True.
    ''' </summary>
    Private Function Check33() As Boolean

        Dim oDataRows() As DataRow

        Dim sMsg As String = String.Empty
        Dim strCurrentColumn As String = String.Empty
        Dim sSQL As String
        Dim strMsg As String = String.Empty

        Try

            sMsg = "33"

            strCurrentColumn = "ServiceReporting"
            ' *** check the table existence
            oDataRows = SchemaTableT.Select("TABLE_NAME = 'ServiceReporting'")

            ' DataTable.Select returns an empty array rather than Nothing when no row matches, so
            ' testing Length covers the missing-table case.
            If oDataRows.Length > 0 Then
                oDataRows = SchemaTableT.Select("TABLE_NAME = 'ServiceReporting' AND COLUMN_NAME = 'CostItem'")
                ' Only CostItem is looked up; when it is absent, CostItem, CategoryNr, PhaseNr and
                ' VersionNr are all added in one statement. A table that already has CostItem but
                ' lacks one of the other three is left unchanged by this step.
                If oDataRows.Length <= 0 Then
                    strMsg = "CostItem"
                    ' The two dialects give CostItem different types, DOUBLE for type 0 and
                    ' NVARCHAR(30) otherwise, so code reading this column may see a number or a
                    ' string depending on the database.
                    If (g_nDatabaseType = 0) Then
                        sSQL = "ALTER TABLE [ServiceReporting] ADD COLUMN [CostItem] DOUBLE, [CategoryNr] INT, "
                        sSQL = sSQL & "[PhaseNr] INT, [VersionNr] INT;"
                    Else
                        sSQL = "ALTER TABLE dbo.[ServiceReporting] ADD [CostItem] NVARCHAR(30), [CategoryNr] Integer, "
                        sSQL = sSQL & "[PhaseNr] Integer, [VersionNr] Integer"
                    End If
                    ' The literal 1 is the value of CommandType.Text, the same argument that later
                    ' methods in this file pass by name.
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                ' zStatus is checked on its own, so it is added even when the CostItem step above
                ' found nothing to do.
                oDataRows = SchemaTableT.Select("TABLE_NAME = 'ServiceReporting' AND COLUMN_NAME = 'zStatus'")

                If oDataRows.Length <= 0 Then
                    If (g_nDatabaseType = 0) Then
                        sSQL = "ALTER TABLE [ServiceReporting] ADD COLUMN  [zStatus] INT "
                    Else
                        sSQL = "ALTER TABLE dbo.[ServiceReporting] ADD  [zStatus] Integer "
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                oDataRows = SchemaTableT.Select("TABLE_NAME = 'ServiceReporting' AND COLUMN_NAME = 'zZeiter'")

                If oDataRows.Length <= 0 Then
                    If (g_nDatabaseType = 0) Then
                        ' For type 0 the new BIT column is nullable with default 1; the other
                        ' dialect makes it NOT NULL with default -1, which also fills every
                        ' existing row with that default.
                        sSQL = "ALTER TABLE [ServiceReporting] ADD COLUMN [zZeiter] BIT DEFAULT 1 NULL;"
                    Else
                        sSQL = "ALTER TABLE dbo.[ServiceReporting] ADD [zZeiter] [BIT] NOT NULL DEFAULT -1;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                End If

            End If

            ' Reached only when every ALTER succeeded; any exception skips this line and the
            ' function returns False through the empty Catch.
            Return True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Changes ServiceRecurrence.TechnicalPerson to a 10-character text column unless its schema
    ''' row already reports DATA_TYPE 130. Unlike most checks here, it does not first test whether
    ''' the table exists.
    ''' </summary>
    Private Function Check32() As Boolean

        Dim oDataRows() As DataRow

        Dim iDataType As Integer
        Dim sMsg As String = String.Empty
        Dim strCurrentColumn As String = String.Empty
        Dim sSQL As String
        Dim strMsg As String = String.Empty

        Try

            sMsg = 4

            strCurrentColumn = "ServiceRecurrence"
            oDataRows = SchemaTableT.Select("TABLE_NAME = 'ServiceRecurrence' AND COLUMN_NAME = 'TechnicalPerson'")

            If oDataRows.Length > 0 Then
                ' DATA_TYPE is taken from the first matching schema row and converted to Integer
                ' implicitly.
                iDataType = oDataRows(0)("DATA_TYPE")
            End If
            ' iDataType starts at 0, so a missing TechnicalPerson row is treated like a wrong
            ' type: DATA_TYPE 3 and no row at all both differ from 130 and lead to the ALTER
            ' COLUMN. If that ALTER throws, the function returns False.
            If iDataType <> 130 Then
                strMsg = "TechnicalPerson"
                If (g_nDatabaseType = 0) Then
                    ' Neither branch qualifies the table with dbo here, unlike the type-1
                    ' statements elsewhere in this file.
                    sSQL = "ALTER TABLE [ServiceRecurrence] ALTER COLUMN [TechnicalPerson] TEXT(10);"
                Else
                    sSQL = "ALTER TABLE [ServiceRecurrence] ALTER COLUMN [TechnicalPerson] [NVARCHAR](10);"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            Return True
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds flag and barcode columns: Inactive and ProjBarCode on Projects Internal, then Inactive,
    ''' PerfBarCode, NotForDA, UnpaidAbsences, PerfNightPre, PerfSundayPre and PerfShowIS on
    ''' Performance TypeS. Each column is looked up and added on its own, and each table's block is
    ''' skipped when SchemaTableT has no row for that table. The first exception stops all later
    ''' steps.
    ''' </summary>
    Private Function Check31() As Boolean

        Dim oDataView As DataView = Nothing
        Dim oDataRows() As DataRow
        Dim bIndexFound As Boolean = False
        Dim sMsg As String = String.Empty

        Dim strCurrentColumn As String = String.Empty
        Dim sSQL As String = String.Empty
        Dim strMsg As String = String.Empty

        Try

            sMsg = "31"

            strCurrentColumn = "Projects Internal"
            ' *** check the table existence
            oDataRows = SchemaTableT.Select("TABLE_NAME = 'Projects Internal'")

            If oDataRows.Length > 0 Then
                oDataRows = SchemaTableT.Select("TABLE_NAME = 'Projects Internal' AND COLUMN_NAME = 'Inactive'")
                If oDataRows.Length <= 0 Then
                    strMsg = "Inactive"
                    ' For type 0 the BIT flag is nullable with default 0; for type 1 it is NOT
                    ' NULL DEFAULT 0, so existing rows are filled with 0 as the column is created.
                    If (g_nDatabaseType = 0) Then
                        sSQL = "ALTER TABLE [Projects Internal] ADD Inactive BIT DEFAULT 0 NULL;"
                    ElseIf (g_nDatabaseType = 1) Then
                        sSQL = "ALTER TABLE dbo.[Projects Internal] ADD Inactive BIT NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                ' ProjBarCode is checked independently of Inactive, so either one can be added
                ' without the other.
                oDataRows = SchemaTableT.Select("TABLE_NAME = 'Projects Internal' AND COLUMN_NAME = 'ProjBarCode'")
                If oDataRows.Length <= 0 Then
                    ' This step uses Else rather than ElseIf, so every non-zero type gets the dbo
                    ' NVARCHAR(10) form.
                    If (g_nDatabaseType = 0) Then
                        sSQL = "ALTER TABLE [Projects Internal] ADD COLUMN ProjBarCode TEXT(10);"
                    Else
                        sSQL = "ALTER TABLE dbo.[Projects Internal] ADD ProjBarCode [NVARCHAR](10)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If
            oDataRows = Nothing
            ' Performance TypeS is looked up again before each following block, so each block
            ' depends only on its own lookups and can be reordered or removed without affecting
            ' the others.
            oDataRows = SchemaTableT.Select("TABLE_NAME = 'Performance TypeS'")
            If oDataRows.Length > 0 Then
                oDataRows = SchemaTableT.Select("TABLE_NAME = 'Performance TypeS' AND COLUMN_NAME = 'Inactive'")
                ' Inactive on Performance TypeS follows the same nullable/NOT NULL split as
                ' Inactive on Projects Internal above.
                If oDataRows.Length <= 0 Then
                    If (g_nDatabaseType = 0) Then
                        sSQL = "ALTER TABLE [Performance TypeS] ADD Inactive BIT DEFAULT 0 NULL;"
                    ElseIf (g_nDatabaseType = 1) Then
                        sSQL = "ALTER TABLE dbo.[Performance TypeS] ADD Inactive BIT NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                ' PerfBarCode is 10 characters wide, the same width as ProjBarCode.
                oDataRows = SchemaTableT.Select("TABLE_NAME = 'Performance TypeS' AND COLUMN_NAME = 'PerfBarCode'")
                If oDataRows.Length <= 0 Then
                    If (g_nDatabaseType = 0) Then
                        sSQL = "ALTER TABLE [Performance TypeS] ADD COLUMN PerfBarCode TEXT(10);"
                    Else
                        sSQL = "ALTER TABLE dbo.[Performance TypeS] ADD PerfBarCode [NVARCHAR](10)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

            End If
            oDataRows = Nothing
            oDataRows = SchemaTableT.Select("TABLE_NAME = 'Performance TypeS'")
            If oDataRows.Length > 0 Then
                ' NotForDA gets its own table-existence lookup, even though the block above
                ' already performed the same lookup.
                oDataRows = SchemaTableT.Select("TABLE_NAME = 'Performance TypeS' AND COLUMN_NAME = 'NotForDA'")
                If oDataRows.Length <= 0 Then
                    If (g_nDatabaseType = 0) Then
                        sSQL = "ALTER TABLE [Performance TypeS] ADD NotForDA BIT DEFAULT 0 NULL;"
                    ElseIf (g_nDatabaseType = 1) Then
                        sSQL = "ALTER TABLE dbo.[Performance TypeS] ADD NotForDA BIT NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                End If
            End If
            oDataRows = Nothing
            oDataRows = SchemaTableT.Select("TABLE_NAME = 'Performance TypeS'")
            If oDataRows.Length > 0 Then
                ' UnpaidAbsences is added as a BIT flag with default 0, like the other flags in
                ' this method.
                oDataRows = SchemaTableT.Select("TABLE_NAME = 'Performance TypeS' AND COLUMN_NAME = 'UnpaidAbsences'")
                If oDataRows.Length <= 0 Then
                    If (g_nDatabaseType = 0) Then
                        sSQL = "ALTER TABLE [Performance TypeS] ADD UnpaidAbsences BIT DEFAULT 0 NULL;"
                    ElseIf (g_nDatabaseType = 1) Then
                        sSQL = "ALTER TABLE dbo.[Performance TypeS] ADD UnpaidAbsences BIT NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If

            oDataRows = Nothing
            oDataRows = SchemaTableT.Select("TABLE_NAME = 'Performance TypeS'")
            ' This block adds three BIT flags (PerfNightPre, PerfSundayPre and PerfShowIS) under
            ' one existence lookup, each with its own column lookup, so a table missing only one
            ' of them gets only that one.
            If oDataRows.Length > 0 Then
                oDataRows = SchemaTableT.Select("TABLE_NAME = 'Performance TypeS' AND COLUMN_NAME = 'PerfNightPre'")
                If oDataRows.Length <= 0 Then
                    If (g_nDatabaseType = 0) Then
                        sSQL = "ALTER TABLE [Performance TypeS] ADD PerfNightPre BIT DEFAULT 0 NULL;"
                    ElseIf (g_nDatabaseType = 1) Then
                        sSQL = "ALTER TABLE dbo.[Performance TypeS] ADD PerfNightPre BIT NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                oDataRows = SchemaTableT.Select("TABLE_NAME = 'Performance TypeS' AND COLUMN_NAME = 'PerfSundayPre'")
                If oDataRows.Length <= 0 Then
                    If (g_nDatabaseType = 0) Then
                        sSQL = "ALTER TABLE [Performance TypeS] ADD PerfSundayPre BIT DEFAULT 0 NULL;"
                    ElseIf (g_nDatabaseType = 1) Then
                        sSQL = "ALTER TABLE dbo.[Performance TypeS] ADD PerfSundayPre BIT NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                oDataRows = SchemaTableT.Select("TABLE_NAME = 'Performance TypeS' AND COLUMN_NAME = 'PerfShowIS'")
                If oDataRows.Length <= 0 Then
                    If (g_nDatabaseType = 0) Then
                        sSQL = "ALTER TABLE [Performance TypeS] ADD PerfShowIS BIT DEFAULT 0 NULL;"
                    ElseIf (g_nDatabaseType = 1) Then
                        sSQL = "ALTER TABLE dbo.[Performance TypeS] ADD PerfShowIS BIT NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If
            ' True means every needed ALTER in all the blocks above ran without throwing.
            Return True
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Gives each of PlanSchedule's Check1 to Check8 BIT columns a default of 0 when the schema
    ''' snapshot says the column has none. The eight columns are handled in order by identical
    ''' blocks. Because this is a Sub with an empty Catch, the first exception silently stops the
    ''' remaining columns and nothing is reported to the caller.
    ''' </summary>
    Private Sub CheckPlanScheduleCheckboxesDefault()
        Try
            Dim oDataRows() As DataRow
            ' bHasDefault is declared once and never reset between columns, so a column with no
            ' schema row reuses the previous column's result. For example, if Check1 reports True
            ' and no Check2 row exists, Check2 is skipped. For Check1 the value starts as False,
            ' so a missing Check1 row leads to an ALTER.
            Dim bHasDefault As Boolean

            ' *** check the table existence
            oDataRows = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule'")
            If oDataRows.Length > 0 Then

                oDataRows = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'Check1'")
                If oDataRows.Length > 0 Then
                    ' COLUMN_HASDEFAULT is converted to Boolean implicitly; a DBNull there would
                    ' throw, ending the Sub before the remaining columns are handled.
                    bHasDefault = oDataRows(0)("COLUMN_HASDEFAULT")
                End If
                If bHasDefault = False Then
                    Dim SQLtoExecute As String = String.Empty
                    If (g_nDatabaseType = 0) Then
                        ' For type 0 a single ALTER COLUMN redeclares the column with DEFAULT 0
                        ' and keeps it nullable.
                        SQLtoExecute = "ALTER TABLE PlanSchedule ALTER COLUMN Check1 BIT DEFAULT 0 NULL;"
                    ElseIf (g_nDatabaseType = 1) Then
                        ' For type 1 two statements go in one batch: the first makes the column
                        ' NOT NULL, which fails if any row holds NULL, and the second adds an
                        ' unnamed default constraint of 0. A failure here ends the Sub and leaves
                        ' Check2 to Check8 untouched.
                        SQLtoExecute = "ALTER TABLE dbo.PlanSchedule ALTER COLUMN Check1 BIT NOT NULL; ALTER TABLE dbo.PlanSchedule ADD DEFAULT 0 FOR Check1;"
                    End If
                    ' CommandType.Text is the named form of the literal 1 passed by other methods
                    ' in this file.
                    BLLDF.ExecuteSQL(CommandType.Text, SQLtoExecute)
                End If
                oDataRows = Nothing
                oDataRows = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'Check2'")
                If oDataRows.Length > 0 Then
                    bHasDefault = oDataRows(0)("COLUMN_HASDEFAULT")
                End If
                ' Uses the COLUMN_HASDEFAULT value just read for Check2, or the Check1 value if no
                ' Check2 row was found.
                If bHasDefault = False Then
                    Dim SQLtoExecute As String = String.Empty
                    If (g_nDatabaseType = 0) Then
                        SQLtoExecute = "ALTER TABLE PlanSchedule ALTER COLUMN Check2 BIT DEFAULT 0 NULL;"
                    ElseIf (g_nDatabaseType = 1) Then
                        SQLtoExecute = "ALTER TABLE dbo.PlanSchedule ALTER COLUMN Check2 BIT NOT NULL; ALTER TABLE dbo.PlanSchedule ADD DEFAULT 0 FOR Check2;"
                    End If
                    BLLDF.ExecuteSQL(CommandType.Text, SQLtoExecute)
                End If
                oDataRows = Nothing
                oDataRows = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'Check3'")
                If oDataRows.Length > 0 Then
                    bHasDefault = oDataRows(0)("COLUMN_HASDEFAULT")
                End If
                If bHasDefault = False Then
                    Dim SQLtoExecute As String = String.Empty
                    If (g_nDatabaseType = 0) Then
                        SQLtoExecute = "ALTER TABLE PlanSchedule ALTER COLUMN Check3 BIT DEFAULT 0 NULL;"
                    ElseIf (g_nDatabaseType = 1) Then
                        SQLtoExecute = "ALTER TABLE dbo.PlanSchedule ALTER COLUMN Check3 BIT NOT NULL; ALTER TABLE dbo.PlanSchedule ADD DEFAULT 0 FOR Check3;"
                    End If
                    BLLDF.ExecuteSQL(CommandType.Text, SQLtoExecute)
                End If
                oDataRows = Nothing
                oDataRows = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'Check4'")
                If oDataRows.Length > 0 Then
                    bHasDefault = oDataRows(0)("COLUMN_HASDEFAULT")
                End If
                If bHasDefault = False Then
                    Dim SQLtoExecute As String = String.Empty
                    If (g_nDatabaseType = 0) Then
                        SQLtoExecute = "ALTER TABLE PlanSchedule ALTER COLUMN Check4 BIT DEFAULT 0 NULL;"
                    ElseIf (g_nDatabaseType = 1) Then
                        SQLtoExecute = "ALTER TABLE dbo.PlanSchedule ALTER COLUMN Check4 BIT NOT NULL; ALTER TABLE dbo.PlanSchedule ADD DEFAULT 0 FOR Check4;"
                    End If
                    BLLDF.ExecuteSQL(CommandType.Text, SQLtoExecute)
                End If
                oDataRows = Nothing
                oDataRows = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'Check5'")
                If oDataRows.Length > 0 Then
                    bHasDefault = oDataRows(0)("COLUMN_HASDEFAULT")
                End If
                If bHasDefault = False Then
                    Dim SQLtoExecute As String = String.Empty
                    If (g_nDatabaseType = 0) Then
                        SQLtoExecute = "ALTER TABLE PlanSchedule ALTER COLUMN Check5 BIT DEFAULT 0 NULL;"
                    ElseIf (g_nDatabaseType = 1) Then
                        SQLtoExecute = "ALTER TABLE dbo.PlanSchedule ALTER COLUMN Check5 BIT NOT NULL; ALTER TABLE dbo.PlanSchedule ADD DEFAULT 0 FOR Check5;"
                    End If
                    BLLDF.ExecuteSQL(CommandType.Text, SQLtoExecute)
                End If
                oDataRows = Nothing
                oDataRows = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'Check6'")
                If oDataRows.Length > 0 Then
                    bHasDefault = oDataRows(0)("COLUMN_HASDEFAULT")
                End If
                If bHasDefault = False Then
                    Dim SQLtoExecute As String = String.Empty
                    If (g_nDatabaseType = 0) Then
                        SQLtoExecute = "ALTER TABLE PlanSchedule ALTER COLUMN Check6 BIT DEFAULT 0 NULL;"
                    ElseIf (g_nDatabaseType = 1) Then
                        SQLtoExecute = "ALTER TABLE dbo.PlanSchedule ALTER COLUMN Check6 BIT NOT NULL; ALTER TABLE dbo.PlanSchedule ADD DEFAULT 0 FOR Check6;"
                    End If
                    BLLDF.ExecuteSQL(CommandType.Text, SQLtoExecute)
                End If
                oDataRows = Nothing
                oDataRows = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'Check7'")
                If oDataRows.Length > 0 Then
                    bHasDefault = oDataRows(0)("COLUMN_HASDEFAULT")
                End If
                If bHasDefault = False Then
                    Dim SQLtoExecute As String = String.Empty
                    If (g_nDatabaseType = 0) Then
                        SQLtoExecute = "ALTER TABLE PlanSchedule ALTER COLUMN Check7 BIT DEFAULT 0 NULL;"
                    ElseIf (g_nDatabaseType = 1) Then
                        SQLtoExecute = "ALTER TABLE dbo.PlanSchedule ALTER COLUMN Check7 BIT NOT NULL; ALTER TABLE dbo.PlanSchedule ADD DEFAULT 0 FOR Check7;"
                    End If
                    BLLDF.ExecuteSQL(CommandType.Text, SQLtoExecute)
                End If
                ' Check8 is the last column handled; after this block the Sub ends without a
                ' return value.
                oDataRows = Nothing
                oDataRows = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'Check8'")
                If oDataRows.Length > 0 Then
                    bHasDefault = oDataRows(0)("COLUMN_HASDEFAULT")
                End If
                If bHasDefault = False Then
                    Dim SQLtoExecute As String = String.Empty
                    If (g_nDatabaseType = 0) Then
                        SQLtoExecute = "ALTER TABLE PlanSchedule ALTER COLUMN Check8 BIT DEFAULT 0 NULL;"
                    ElseIf (g_nDatabaseType = 1) Then
                        SQLtoExecute = "ALTER TABLE dbo.PlanSchedule ALTER COLUMN Check8 BIT NOT NULL; ALTER TABLE dbo.PlanSchedule ADD DEFAULT 0 FOR Check8;"
                    End If
                    BLLDF.ExecuteSQL(CommandType.Text, SQLtoExecute)
                End If
                oDataRows = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub

    ' *** 2008.11.03
    Private Function Check20() As Boolean

        ' Widens PlanSchedule's Combo5 to Combo8 to 50 characters when Combo5 reports a maximum
        ' length below 50. Only Combo5 is measured, so Combo6 to Combo8 follow its reading.
        ' Setting a column to a width it already has is harmless, because only the under-50 case
        ' leads to any statement.
        Dim oDataView As DataView = Nothing
        Dim oDataRows() As DataRow
        Dim bIndexFound As Boolean = False
        Dim iLength As Short
        Dim sMsg As String = String.Empty

        Dim strCurrentColumn As String = String.Empty
        Dim sSQL As String = String.Empty
        Dim strMsg As String = String.Empty

        Try

            sMsg = "20"

            strCurrentColumn = "PlanSchedule"
            ' *** check the table existence
            oDataRows = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule'")

            If oDataRows.Length > 0 Then
                oDataRows = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'Combo5'")
                If oDataRows.Length > 0 Then
                    ' CHARACTER_MAXIMUM_LENGTH is converted to Short; iLength starts at 0, so a
                    ' missing Combo5 row also counts as shorter than 50.
                    iLength = oDataRows(0)("CHARACTER_MAXIMUM_LENGTH")
                End If
                ' Example: Combo5 created at 30 by Check18 gives 30 < 50, so all four Combo
                ' columns are altered to 50. A length of 50 or more skips the whole block.
                If iLength < 50 Then
                    strMsg = "Combo5"
                    If (g_nDatabaseType = 0) Then
                        sSQL = "ALTER TABLE PlanSchedule ALTER COLUMN Combo5 TEXT(50);"
                    ElseIf (g_nDatabaseType = 1) Then
                        sSQL = "ALTER TABLE dbo.PlanSchedule ALTER COLUMN Combo5 [NVARCHAR](50)"
                    End If
                    ' The four ALTERs run one after another; if one throws, the ones after it are
                    ' skipped, the earlier ones stay applied, and the function returns False.
                    BLLDF.ExecuteSQL(CommandType.Text, sSQL)
                    If (g_nDatabaseType = 0) Then
                        sSQL = "ALTER TABLE PlanSchedule ALTER COLUMN Combo6 TEXT(50);"
                    ElseIf (g_nDatabaseType = 1) Then
                        sSQL = "ALTER TABLE dbo.PlanSchedule ALTER COLUMN Combo6 [NVARCHAR](50)"
                    End If
                    BLLDF.ExecuteSQL(CommandType.Text, sSQL)
                    If (g_nDatabaseType = 0) Then
                        sSQL = "ALTER TABLE PlanSchedule ALTER COLUMN Combo7 TEXT(50);"
                    ElseIf (g_nDatabaseType = 1) Then
                        sSQL = "ALTER TABLE dbo.PlanSchedule ALTER COLUMN Combo7 [NVARCHAR](50)"
                    End If
                    BLLDF.ExecuteSQL(CommandType.Text, sSQL)
                    If (g_nDatabaseType = 0) Then
                        sSQL = "ALTER TABLE PlanSchedule ALTER COLUMN Combo8 TEXT(50);"
                    ElseIf (g_nDatabaseType = 1) Then
                        sSQL = "ALTER TABLE dbo.PlanSchedule ALTER COLUMN Combo8 [NVARCHAR](50)"
                    End If
                    BLLDF.ExecuteSQL(CommandType.Text, sSQL)
                End If
            End If
            Return True
        Catch ex As Exception

        End Try

    End Function

    ' *** 2008.02.29
    Private Function Check19() As Boolean

        ' Widens PlanSchedule's Comment1 to Comment8 to 30 characters when Comment1 reports a
        ' maximum length below 30. As in Check20, one column's length decides for all eight.
        Dim oDataView As DataView = Nothing
        Dim oDataRows() As DataRow
        Dim bIndexFound As Boolean = False
        Dim iLength As Short
        Dim sMsg As String = String.Empty

        Dim strCurrentColumn As String = String.Empty
        Dim sSQL As String = String.Empty
        Dim strMsg As String = String.Empty

        Try

            sMsg = "19"

            strCurrentColumn = "PlanSchedule"
            ' *** check the table existence
            oDataRows = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule'")

            If oDataRows.Length > 0 Then
                oDataRows = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'Comment1'")
                If oDataRows.Length > 0 Then
                    ' iLength stays 0 when no Comment1 row exists, which sends the method into the
                    ' widening branch.
                    iLength = oDataRows(0)("CHARACTER_MAXIMUM_LENGTH")
                End If
                ' Example: Comment1 at 20 gives 20 < 30, so all eight Comment columns are altered
                ' to 30, one statement each. Comment1 at 30 or more leaves every column as it is.
                If iLength < 30 Then
                    strMsg = "Comment1"
                    If (g_nDatabaseType = 0) Then
                        sSQL = "ALTER TABLE PlanSchedule ALTER COLUMN Comment1 TEXT(30);"
                    ElseIf (g_nDatabaseType = 1) Then
                        sSQL = "ALTER TABLE dbo.PlanSchedule ALTER COLUMN Comment1 [NVARCHAR](30)"
                    End If
                    ' Each ALTER is sent on its own, so a failure partway through leaves the
                    ' earlier Comment columns widened and the later ones unchanged.
                    BLLDF.ExecuteSQL(CommandType.Text, sSQL)
                    If (g_nDatabaseType = 0) Then
                        sSQL = "ALTER TABLE PlanSchedule ALTER COLUMN Comment2 TEXT(30);"
                    ElseIf (g_nDatabaseType = 1) Then
                        sSQL = "ALTER TABLE dbo.PlanSchedule ALTER COLUMN Comment2 [NVARCHAR](30)"
                    End If
                    BLLDF.ExecuteSQL(CommandType.Text, sSQL)
                    If (g_nDatabaseType = 0) Then
                        sSQL = "ALTER TABLE PlanSchedule ALTER COLUMN Comment3 TEXT(30);"
                    ElseIf (g_nDatabaseType = 1) Then
                        sSQL = "ALTER TABLE dbo.PlanSchedule ALTER COLUMN Comment3 [NVARCHAR](30)"
                    End If
                    BLLDF.ExecuteSQL(CommandType.Text, sSQL)
                    If (g_nDatabaseType = 0) Then
                        sSQL = "ALTER TABLE PlanSchedule ALTER COLUMN Comment4 TEXT(30);"
                    ElseIf (g_nDatabaseType = 1) Then
                        sSQL = "ALTER TABLE dbo.PlanSchedule ALTER COLUMN Comment4 [NVARCHAR](30)"
                    End If
                    BLLDF.ExecuteSQL(CommandType.Text, sSQL)
                    If (g_nDatabaseType = 0) Then
                        sSQL = "ALTER TABLE PlanSchedule ALTER COLUMN Comment5 TEXT(30);"
                    ElseIf (g_nDatabaseType = 1) Then
                        sSQL = "ALTER TABLE dbo.PlanSchedule ALTER COLUMN Comment5 [NVARCHAR](30)"
                    End If
                    BLLDF.ExecuteSQL(CommandType.Text, sSQL)
                    If (g_nDatabaseType = 0) Then
                        sSQL = "ALTER TABLE PlanSchedule ALTER COLUMN Comment6 TEXT(30);"
                    ElseIf (g_nDatabaseType = 1) Then
                        sSQL = "ALTER TABLE dbo.PlanSchedule ALTER COLUMN Comment6 [NVARCHAR](30)"
                    End If
                    BLLDF.ExecuteSQL(CommandType.Text, sSQL)
                    If (g_nDatabaseType = 0) Then
                        sSQL = "ALTER TABLE PlanSchedule ALTER COLUMN Comment7 TEXT(30);"
                    ElseIf (g_nDatabaseType = 1) Then
                        sSQL = "ALTER TABLE dbo.PlanSchedule ALTER COLUMN Comment7 [NVARCHAR](30)"
                    End If
                    BLLDF.ExecuteSQL(CommandType.Text, sSQL)
                    If (g_nDatabaseType = 0) Then
                        sSQL = "ALTER TABLE PlanSchedule ALTER COLUMN Comment8 TEXT(30);"
                    ElseIf (g_nDatabaseType = 1) Then
                        sSQL = "ALTER TABLE dbo.PlanSchedule ALTER COLUMN Comment8 [NVARCHAR](30)"
                    End If
                    BLLDF.ExecuteSQL(CommandType.Text, sSQL)
                End If
            End If
            Return True
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds Combo5 to Combo8 to PlanSchedule in one statement, keyed only on whether Combo5 already
    ''' exists.
    ''' </summary>
    Private Function Check18() As Boolean

        Dim oDataRows() As DataRow

        Dim sMsg As String = String.Empty
        Dim strCurrentColumn As String = String.Empty
        Dim sSQL As String
        Dim strMsg As String = String.Empty

        Try

            sMsg = "18"

            strCurrentColumn = "PlanSchedule"
            ' *** check the table existence
            oDataRows = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule'")

            If oDataRows.Length > 0 Then
                oDataRows = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'Combo5'")
                If oDataRows.Length <= 0 Then
                    strMsg = "Combo5"
                    If (g_nDatabaseType = 0) Then
                        ' Type 0 creates the four columns as Varchar(30) and the other dialect as
                        ' NVARCHAR(30); Check20 widens all four to 50 whenever Combo5 reads under
                        ' 50.
                        sSQL = "ALTER TABLE [PlanSchedule] ADD COLUMN [Combo5] Varchar(30), [Combo6] Varchar(30), "
                        sSQL = sSQL & "[Combo7] Varchar(30), [Combo8] Varchar(30);"
                    Else
                        sSQL = "ALTER TABLE dbo.[PlanSchedule] ADD [Combo5] NVARCHAR(30), [Combo6] NVARCHAR(30), "
                        sSQL = sSQL & "[Combo7] NVARCHAR(30), [Combo8] NVARCHAR(30)"
                    End If
                    ' The same single statement adds all four columns, so they are created
                    ' together or not at all.
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If
            Return True
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds a two-character Color column to Performance TypeS when the schema snapshot lacks it.
    ''' </summary>
    Private Function Check24() As Boolean

        Dim oDataView As DataView = Nothing
        Dim oDataRows() As DataRow
        Dim bIndexFound As Boolean = False
        Dim sMsg As String = String.Empty

        Dim strCurrentColumn As String = String.Empty
        Dim sSQL As String = String.Empty
        Dim strMsg As String = String.Empty

        Try

            sMsg = "24"

            strCurrentColumn = "Performance TypeS"
            ' *** check the table existence
            oDataRows = SchemaTableT.Select("TABLE_NAME = 'Performance TypeS'")

            If oDataRows.Length > 0 Then
                oDataRows = SchemaTableT.Select("TABLE_NAME = 'Performance TypeS' AND COLUMN_NAME = 'Color'")
                If oDataRows.Length <= 0 Then
                    strMsg = "Color"
                    If (g_nDatabaseType = 0) Then
                        sSQL = "ALTER TABLE [Performance TypeS] ADD COLUMN Color VARCHAR(2);"
                        BLLDF.ExecuteSQL(1, sSQL)
                        ' Err.Clear resets the legacy Visual Basic Err object only. An exception
                        ' thrown by ExecuteSQL goes straight to the Catch and skips this line.
                        Err.Clear()
                    ElseIf (g_nDatabaseType = 1) Then
                        sSQL = "ALTER TABLE dbo.[Performance TypeS] ADD Color VARCHAR(2)"
                        BLLDF.ExecuteSQL(1, sSQL)
                        Err.Clear()
                    End If
                End If
            End If
            ' Returns True both when Color was added and when the table or column needed no
            ' change.
            Return True
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds a 20-character PhoneIns column to PlanSchedule when the schema snapshot lacks it.
    ''' </summary>
    Private Function Check22() As Boolean

        Dim oDataRows() As DataRow

        Dim bIndexFound As Boolean = False
        Dim sMsg As String = String.Empty
        Dim strCurrentColumn As String = String.Empty
        Dim sSQL As String = String.Empty
        Dim strMsg As String = String.Empty

        Try

            sMsg = "22"

            strCurrentColumn = "PlanSchedule"
            ' *** check the table existence
            oDataRows = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule'")

            If oDataRows.Length > 0 Then
                oDataRows = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'PhoneIns'")
                If oDataRows.Length <= 0 Then
                    strMsg = "PhoneIns"
                    If (g_nDatabaseType = 0) Then
                        sSQL = "ALTER TABLE PlanSchedule ADD COLUMN PhoneIns VARCHAR(20);"
                        ' The type-0 branch passes the literal 1 and the type-1 branch passes
                        ' CommandType.Text, which is the same enum value.
                        BLLDF.ExecuteSQL(1, sSQL)
                        Err.Clear()
                    ElseIf (g_nDatabaseType = 1) Then
                        sSQL = "ALTER TABLE dbo.PlanSchedule ADD PhoneIns VARCHAR(20)"
                        BLLDF.ExecuteSQL(CommandType.Text, sSQL)
                        Err.Clear()
                    End If
                End If
            End If
            Return True
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds an integer AddressNr column to PlanSchedule when the schema snapshot lacks it.
    ''' </summary>
    Private Function Check23() As Boolean

        Dim oDataRows() As DataRow

        Dim bIndexFound As Boolean = False
        Dim sMsg As String = String.Empty
        Dim strCurrentColumn As String = String.Empty
        Dim sSQL As String = String.Empty
        Dim strMsg As String = String.Empty

        Try

            sMsg = "23"

            strCurrentColumn = "PlanSchedule"
            ' *** check the table existence
            oDataRows = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule'")

            If oDataRows.Length > 0 Then
                oDataRows = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'AddressNr'")
                If oDataRows.Length <= 0 Then
                    strMsg = "AddressNr"
                    If (g_nDatabaseType = 0) Then
                        ' The type-0 dialect declares the column as Long and the type-1 dialect as
                        ' INT; any other type value adds nothing but still returns True.
                        sSQL = "ALTER TABLE PlanSchedule ADD COLUMN AddressNr Long;"
                        BLLDF.ExecuteSQL(1, sSQL)
                        Err.Clear()
                    ElseIf (g_nDatabaseType = 1) Then
                        sSQL = "ALTER TABLE dbo.PlanSchedule ADD AddressNr INT"
                        BLLDF.ExecuteSQL(CommandType.Text, sSQL)
                        Err.Clear()
                    End If
                End If
            End If
            Return True
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds a 50-character ObjSerialNo column to MLOBJ01 when the table exists and the column is
    ''' absent from the schema snapshot.
    ''' </summary>
    Private Function Check21() As Boolean

        Dim oDataRows() As DataRow

        Dim bIndexFound As Boolean = False
        Dim sMsg As String = String.Empty
        Dim strCurrentColumn As String = String.Empty
        Dim sSQL As String = String.Empty
        Dim strMsg As String = String.Empty

        Try

            sMsg = "21"

            strCurrentColumn = "MLOBJ01"
            ' *** check the table existence
            oDataRows = SchemaTableT.Select("TABLE_NAME = 'MLOBJ01'")

            If oDataRows.Length > 0 Then
                oDataRows = SchemaTableT.Select("TABLE_NAME = 'MLOBJ01' AND COLUMN_NAME = 'ObjSerialNo'")
                If oDataRows.Length <= 0 Then
                    strMsg = "ObjSerialNo"
                    If (g_nDatabaseType = 0) Then
                        ' The two branches differ in text type: TEXT (50) for type 0, and
                        ' VARCHAR(50) rather than NVARCHAR for type 1.
                        sSQL = "ALTER TABLE MLOBJ01 ADD COLUMN ObjSerialNo TEXT (50);"
                        BLLDF.ExecuteSQL(1, sSQL)
                        Err.Clear()
                    ElseIf (g_nDatabaseType = 1) Then
                        sSQL = "ALTER TABLE dbo.MLOBJ01 ADD ObjSerialNo VARCHAR(50)"
                        BLLDF.ExecuteSQL(CommandType.Text, sSQL)
                        Err.Clear()
                    End If
                End If
            End If
            ' True here covers the added, already-present and table-missing cases alike; only an
            ' exception from ExecuteSQL gives False.
            Return True
        Catch ex As Exception

        End Try

    End Function

#End Region

End Class
