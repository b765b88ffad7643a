Imports quanoNex
Imports melraNo
Imports fenmeTia
Imports ixleNia

Partial Public Class ctsService

#Region "Declarations"


#End Region

#Region "DBChecks"

    ''' <summary>
    ''' Gives a Status to each PlanSchedule row that has none, based on which of its date columns
    ''' hold dates. It starts from False. It returns True once every matching row is updated, or
    ''' when no row needs a status, and False if the read, a key conversion or an update throws.
    ''' </summary>
    Private Function Check45() As Boolean
        Dim sSQL As String = String.Empty
        Dim DVPS As DataView = Nothing
        Dim nSub As Int16
        Dim nKey As Integer
        Dim nCounter As Integer
        ' Assigning to the function name sets the value returned when Return True is not reached.
        ' The Catch assigns the same False again.
        Check45 = False
        Dim sStatus As String = String.Empty
        Try
            Dim sDateEntered As String = ""
            ' Only rows whose Status is empty or null are read, and each one is given a non-empty
            ' status below, so a second run finds nothing left to change.
            sSQL = "SELECT * FROM PlanSchedule WHERE Status = '' OR Status Is Null "
            ' The query result is read through the table's default view, so rows are taken by
            ' index in the order the database returned them. The first argument, 1, is the same
            ' connection value that every call in this file uses.
            DVPS = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            ' With no matching rows the loop is skipped, nothing is written and the method still
            ' reaches Return True.
            If DVPS.Count > 0 Then
                For nCounter = 0 To DVPS.Count - 1
                    ' Nr must convert to an integer. A row where it does not throws, and the Catch
                    ' ends the loop.
                    nKey = CInt(Format(DVPS.Item(nCounter)("Nr").ToString, "{0}"))
                    ' A new field builder per row keeps the previous row's Status out of this
                    ' update.
                    Dim uField As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                    ' Checks run from the latest milestone down, so a row gets the status of the
                    ' furthest date it has reached. A row with PlanDate and Date2 set but no Date3
                    ' or Date4 gets "30". Reordering the branches would give lower statuses to
                    ' rows that have gone further.
                    If IsDate(DVPS.Item(nCounter)("Date4")) Then
                        ' Date4 is tested first, so a row with Date4 set gets "50" whatever its
                        ' other dates hold, even when PlanDate is empty.
                        sStatus = "50"
                    ElseIf IsDate(DVPS.Item(nCounter)("Date3")) Then
                        ' This branch is reached only when Date4 is not a date, so Date3 alone
                        ' decides "40".
                        sStatus = "40"
                    ElseIf IsDate(DVPS.Item(nCounter)("Date2")) Then
                        sStatus = "30"
                    ElseIf IsDate(DVPS.Item(nCounter)("PlanDate")) Then
                        ' PlanDate alone, with none of Date2, Date3 or Date4 holding a date, gives
                        ' "20".
                        sStatus = "20"
                    Else
                        ' A row with none of the four dates set gets "10". This includes null
                        ' values, because IsDate returns False for DBNull.
                        sStatus = "10"
                    End If
                    ' The value written is always one of the five two-digit codes chosen above and
                    ' is never empty.
                    uField.SetSQLFields("Status", sStatus, 1)
                    ' The builder's field array replaces whatever arrField held for the previous
                    ' row, so no earlier row's fields are carried into this update.
                    arrField = uField.GetSQLFields
                    ' Resetting to Nothing before ReDim Preserve leaves a single-element array, so
                    ' the only condition is the key of this row.
                    arrWhere = Nothing
                    ' nSub is never changed from 0, so arrWhere holds exactly one element, at
                    ' index 0.
                    nSub = 0
                    ReDim Preserve arrWhere(nSub)
                    ' The condition uses Nr, the same column the key was read from, so the update
                    ' targets the row whose dates chose the status.
                    arrWhere(nSub).Name = "Nr"
                    ' The condition value holds the comparison operator as well as the number. For
                    ' example, a key of 17 gives " = 17".
                    arrWhere(nSub).Value = " = " & Format(nKey, "")

                    ' Each row is updated separately by its key, so each gets the status from its
                    ' own dates.
                    BLLDF.UpdateData(1, arrField, "PlanSchedule", arrWhere)
                Next
            End If
            ' Also returns True when no row needed a status.
            Return True
        Catch ex As Exception
            ' Rows updated before the failure keep their new status, since nothing here undoes
            ' them.
            Check45 = False
        End Try
    End Function

    ''' <summary>
    ''' Adds missing columns to PlanSchedule, PlanScheduleH, PlanScheduleD, ServiceReporting,
    ''' ServiceDAQTY, TechnicalPersonS, MLB002, ServiceHoliday, DeleteLogs and Modules, and changes
    ''' the type of ServiceReporting.ChartOfAccounts. Each statement runs on its own, so the first
    ''' one that throws sends control to the Catch, which returns False. Earlier statements stay
    ''' applied and later checks never run.
    ''' </summary>
    Private Function Check46() As Boolean
        Dim sSQL As String = String.Empty
        Dim DVPS As DataView = Nothing
        Dim bExists As Boolean = False
        Dim schTblRow As DataRow()
        ' Holds the DATA_TYPE read for ChartOfAccounts. It stays 0 when that column is absent, so
        ' the later test also requires a schema row before comparing it.
        Dim nDataTypeText As Integer
        Dim sNVarCharH_TMP As String = String.Empty
        Try
            'Check PlanSchedule table
            schTblRow = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule'")
            ' Nothing in this method reloads SchemaTableT, so every check sees the columns as they
            ' were before the method began.
            If schTblRow.Length > 0 Then

                ' The table lookup above gates this whole group, so a database whose snapshot has
                ' no PlanSchedule table gets none of these seven columns.
                schTblRow = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'Memo2'")
                ' bExists is True when the column is absent from the schema snapshot. Only then is
                ' the column added, so the method can run again against a database that already
                ' has it.
                bExists = schTblRow.Length <= 0
                If bExists Then
                    ' A type of 0 takes Access syntax (ADD COLUMN, MEMO, LONG). Any other value
                    ' takes SQL Server syntax.
                    If g_nDatabaseType = 0 Then
                        ' MEMO on Access and ntext on SQL Server are both long-text types without
                        ' a length, unlike the sized TEXT and NVARCHAR columns elsewhere in this
                        ' file.
                        sSQL = "ALTER TABLE [PlanSchedule] ADD COLUMN [Memo2] MEMO;"
                    Else
                        sSQL = "ALTER TABLE dbo.[PlanSchedule] ADD [Memo2] [ntext]"
                    End If

                    ' The statement runs at once, before the next column is looked up. A throw
                    ' here skips every later check in the method.
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                schTblRow = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'Memo3'")
                bExists = schTblRow.Length <= 0
                If bExists Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [PlanSchedule] ADD COLUMN [Memo3] MEMO;"
                    Else
                        sSQL = "ALTER TABLE dbo.[PlanSchedule] ADD [Memo3] [ntext]"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                schTblRow = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'PlanBreak'")
                bExists = schTblRow.Length <= 0
                If bExists Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [PlanSchedule] ADD COLUMN [PlanBreak] BIT DEFAULT 0 NULL;"
                    Else
                        ' On SQL Server, NOT NULL DEFAULT 0 fills existing rows with 0. The Access
                        ' form is nullable, so existing Access rows may hold null rather than 0.
                        sSQL = "ALTER TABLE dbo.[PlanSchedule] ADD [PlanBreak] [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                schTblRow = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'PlanLunch'")
                bExists = schTblRow.Length <= 0
                If bExists Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [PlanSchedule] ADD COLUMN [PlanLunch] BIT DEFAULT 0 NULL;"
                    Else
                        sSQL = "ALTER TABLE dbo.[PlanSchedule] ADD [PlanLunch] [BIT] NOT NULL DEFAULT 0;"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                schTblRow = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'CloseProject'")
                bExists = schTblRow.Length <= 0
                If bExists Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [PlanSchedule] ADD COLUMN [CloseProject] BIT DEFAULT 0 NULL;"
                    Else
                        sSQL = "ALTER TABLE dbo.[PlanSchedule] ADD [CloseProject] [BIT] NOT NULL DEFAULT 0;"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                schTblRow = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'DatePrinted'")
                bExists = schTblRow.Length <= 0
                If bExists Then
                    If g_nDatabaseType = 0 Then
                        ' DATE on Access and DATETIME on SQL Server is the same pairing used for
                        ' the other date columns in this method, such as DateEntered and
                        ' TimeStart.
                        sSQL = "ALTER TABLE [PlanSchedule] ADD COLUMN [DatePrinted] DATE;"
                    Else
                        sSQL = "ALTER TABLE dbo.[PlanSchedule] ADD [DatePrinted] DATETIME;"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                schTblRow = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'PlanOrdKey'")
                bExists = schTblRow.Length <= 0
                If bExists Then
                    If g_nDatabaseType = 0 Then
                        ' LONG on Access and int on SQL Server both give a 32-bit integer column.
                        sSQL = "ALTER TABLE [PlanSchedule] ADD COLUMN [PlanOrdKey] LONG;"
                    Else
                        sSQL = "ALTER TABLE [PlanSchedule] ADD [PlanOrdKey] [int];"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If

            'Check PlanScheduleH table
            schTblRow = SchemaTableT.Select("TABLE_NAME = 'PlanScheduleH'")
            ' When PlanScheduleH is absent, only this group is skipped. The groups for the
            ' following tables still run.
            If schTblRow.Length > 0 Then
                ' These checks repeat the PlanSchedule ones for CloseProject, DatePrinted and
                ' PlanOrdKey, with the same types on each database.
                schTblRow = SchemaTableT.Select("TABLE_NAME = 'PlanScheduleH' AND COLUMN_NAME = 'CloseProject'")
                bExists = schTblRow.Length <= 0
                If bExists Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [PlanScheduleH] ADD COLUMN [CloseProject] BIT DEFAULT 0 NULL;"
                    Else
                        sSQL = "ALTER TABLE dbo.[PlanScheduleH] ADD [CloseProject] [BIT] NOT NULL DEFAULT 0;"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                schTblRow = SchemaTableT.Select("TABLE_NAME = 'PlanScheduleH' AND COLUMN_NAME = 'DatePrinted'")
                bExists = schTblRow.Length <= 0
                If bExists Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [PlanScheduleH] ADD COLUMN [DatePrinted] DATE;"
                    Else
                        sSQL = "ALTER TABLE dbo.[PlanScheduleH] ADD [DatePrinted] DATETIME;"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                schTblRow = SchemaTableT.Select("TABLE_NAME = 'PlanScheduleH' AND COLUMN_NAME = 'PlanOrdKey'")
                bExists = schTblRow.Length <= 0
                If bExists Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [PlanScheduleH] ADD COLUMN [PlanOrdKey] LONG;"
                    Else
                        sSQL = "ALTER TABLE [PlanScheduleH] ADD [PlanOrdKey] [int];"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If

            'Check PlanScheduleD table
            schTblRow = SchemaTableT.Select("TABLE_NAME = 'PlanScheduleD'")
            ' Each table group has its own lookup, so which groups run depends only on which
            ' tables the snapshot lists.
            If schTblRow.Length > 0 Then
                schTblRow = SchemaTableT.Select("TABLE_NAME = 'PlanScheduleD' AND COLUMN_NAME = 'CloseProject'")
                bExists = schTblRow.Length <= 0
                If bExists Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [PlanScheduleD] ADD COLUMN [CloseProject] BIT DEFAULT 0 NULL;"
                    Else
                        sSQL = "ALTER TABLE dbo.[PlanScheduleD] ADD [CloseProject] [BIT] NOT NULL DEFAULT 0;"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                schTblRow = SchemaTableT.Select("TABLE_NAME = 'PlanScheduleD' AND COLUMN_NAME = 'DatePrinted'")
                bExists = schTblRow.Length <= 0
                If bExists Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [PlanScheduleD] ADD COLUMN [DatePrinted] DATE;"
                    Else
                        sSQL = "ALTER TABLE dbo.[PlanScheduleD] ADD [DatePrinted] DATETIME;"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                schTblRow = SchemaTableT.Select("TABLE_NAME = 'PlanScheduleD' AND COLUMN_NAME = 'PlanOrdKey'")
                bExists = schTblRow.Length <= 0
                If bExists Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [PlanScheduleD] ADD COLUMN [PlanOrdKey] LONG;"
                    Else
                        sSQL = "ALTER TABLE [PlanScheduleD] ADD [PlanOrdKey] [int];"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If

            'Check ServiceReporting table
            schTblRow = SchemaTableT.Select("TABLE_NAME = 'ServiceReporting'")
            If schTblRow.Length > 0 Then
                schTblRow = SchemaTableT.Select("TABLE_NAME = 'ServiceReporting' AND COLUMN_NAME = 'DateEntered'")
                bExists = schTblRow.Length <= 0
                If bExists Then
                    If g_nDatabaseType = 0 Then
                        ' DateEntered and DateUpdated take the same DATE and DATETIME pairing that
                        ' Check42 uses for PlanSchedule.DateUpdated.
                        sSQL = "ALTER TABLE ServiceReporting ADD COLUMN [DateEntered] DATE;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.ServiceReporting ADD [DateEntered] DATETIME;"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                schTblRow = SchemaTableT.Select("TABLE_NAME = 'ServiceReporting' AND COLUMN_NAME = 'DateUpdated'")
                bExists = schTblRow.Length <= 0
                If bExists Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE ServiceReporting ADD COLUMN [DateUpdated] DATE;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.ServiceReporting ADD [DateUpdated] DATETIME;"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                schTblRow = SchemaTableT.Select("TABLE_NAME = 'ServiceReporting' AND COLUMN_NAME = 'EnteredBy'")
                bExists = schTblRow.Length <= 0
                If bExists Then
                    If g_nDatabaseType = 0 Then
                        ' Access gets Varchar(20) and SQL Server gets NVARCHAR(20), so both
                        ' columns hold up to 20 characters.
                        sSQL = "ALTER TABLE [ServiceReporting] ADD COLUMN [EnteredBy] Varchar(20);"
                    Else
                        sSQL = "ALTER TABLE dbo.[ServiceReporting] ADD [EnteredBy] NVARCHAR(20)"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                schTblRow = SchemaTableT.Select("TABLE_NAME = 'ServiceReporting' AND COLUMN_NAME = 'UpdatedBy'")
                bExists = schTblRow.Length <= 0
                If bExists Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [ServiceReporting] ADD COLUMN [UpdatedBy] Varchar(20);"
                    Else
                        sSQL = "ALTER TABLE dbo.[ServiceReporting] ADD [UpdatedBy] NVARCHAR(20)"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                schTblRow = SchemaTableT.Select("TABLE_NAME = 'ServiceReporting' AND COLUMN_NAME = 'ChartOfAccounts'")
                If schTblRow.Length > 0 Then
                    ' Only the first matching schema row is read. CInt throws on a DBNull
                    ' DATA_TYPE, which sends control to the Catch and makes the method return
                    ' False.
                    nDataTypeText = CInt(schTblRow(0)("DATA_TYPE"))
                End If

                ' The ALTER runs when ChartOfAccounts is in the schema and its DATA_TYPE differs
                ' from 130. If the column is not in the schema, no ALTER is issued.
                bExists = schTblRow.Length > 0 AndAlso nDataTypeText <> 130
                If bExists Then
                    If g_nDatabaseType = 0 Then
                        ' This statement changes the type of an existing column rather than adding
                        ' one. On both databases ChartOfAccounts becomes 10-character text.
                        sSQL = "ALTER TABLE [ServiceReporting] ALTER COLUMN [ChartOfAccounts] TEXT(10);"
                    Else
                        sSQL = "ALTER TABLE [ServiceReporting] ALTER COLUMN [ChartOfAccounts] [NVARCHAR](10);"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If

            schTblRow = SchemaTableT.Select("TABLE_NAME = 'ServiceDAQTY'")
            ' TimeStart and TimeEnd are created as date columns, DATE on Access and DATETIME on
            ' SQL Server. PlanSchedule's StartTime and EndTime in Check42 are 10-character text
            ' instead.
            If schTblRow.Length > 0 Then
                schTblRow = SchemaTableT.Select("TABLE_NAME = 'ServiceDAQTY' AND COLUMN_NAME = 'TimeStart'")
                bExists = schTblRow.Length <= 0
                If bExists Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE ServiceDAQTY ADD COLUMN [TimeStart] DATE;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.ServiceDAQTY ADD [TimeStart] DATETIME;"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                schTblRow = SchemaTableT.Select("TABLE_NAME = 'ServiceDAQTY' AND COLUMN_NAME = 'TimeEnd'")
                bExists = schTblRow.Length <= 0
                If bExists Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE ServiceDAQTY ADD COLUMN [TimeEnd] DATE;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.ServiceDAQTY ADD [TimeEnd] DATETIME;"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                schTblRow = SchemaTableT.Select("TABLE_NAME = 'ServiceDAQTY' AND COLUMN_NAME = 'Unit'")
                bExists = schTblRow.Length <= 0
                If bExists Then
                    If g_nDatabaseType = 0 Then
                        ' Unit uses the same 20-character text pairing as EnteredBy and UpdatedBy.
                        sSQL = "ALTER TABLE [ServiceDAQTY] ADD COLUMN [Unit] Varchar(20);"
                    Else
                        sSQL = "ALTER TABLE dbo.[ServiceDAQTY] ADD [Unit] NVARCHAR(20)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

            End If

            ' This check is not nested under a lookup of the TechnicalPersonS table, so it depends
            ' only on whether the snapshot lists the UserActivity column.
            schTblRow = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS' AND COLUMN_NAME = 'UserActivity'")
            bExists = schTblRow.Length <= 0
            If bExists Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [TechnicalPersonS] ADD COLUMN UserActivity BIT DEFAULT 1 NULL;"
                Else
                    ' This matches the ActivityReport, Planning, Ticketing and TechOutLook columns
                    ' in Check42: nullable with a default of 1 on Access, and NOT NULL DEFAULT -1
                    ' on SQL Server.
                    sSQL = "ALTER TABLE dbo.[TechnicalPersonS] ADD UserActivity [BIT] NOT NULL DEFAULT -1;"
                End If

                BLLDF.ExecuteSQL(1, sSQL)

                If g_nDatabaseType = 0 Then
                    ' The Access statement leaves existing rows null, while the SQL Server NOT
                    ' NULL default fills them, so on Access existing users are set here
                    ' explicitly. -1 is how Access stores True, and SQL Server stores any non-zero
                    ' value in a BIT as 1, so both paths mark existing users active.
                    sSQL = "Update [TechnicalPersonS] SET UserActivity = -1"
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If

            schTblRow = SchemaTableT.Select("TABLE_NAME = 'MLB002'")
            If schTblRow.Length > 0 Then
                ' ServiceDOI defaults to 0 like the other flag columns here, whereas UserActivity
                ' defaults to True.
                schTblRow = SchemaTableT.Select("TABLE_NAME = 'MLB002' AND COLUMN_NAME = 'ServiceDOI'")
                bExists = schTblRow.Length <= 0
                If bExists Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [MLB002] ADD COLUMN [ServiceDOI] BIT DEFAULT 0 NULL;"
                    Else
                        sSQL = "ALTER TABLE [MLB002] ADD [ServiceDOI] [bit] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If

            ' MLB002 is looked up again for this check. The result matches the lookup above
            ' because the schema snapshot is unchanged.
            schTblRow = SchemaTableT.Select("TABLE_NAME = 'MLB002'")
            If schTblRow.Length > 0 Then
                schTblRow = SchemaTableT.Select("TABLE_NAME = 'MLB002' AND COLUMN_NAME = 'InnWebUserID'")
                bExists = schTblRow.Length <= 0
                If bExists Then
                    If g_nDatabaseType = 0 Then
                        ' InnWebUserID holds up to 128 characters on both databases.
                        sSQL = "ALTER TABLE [MLB002] ADD COLUMN [InnWebUserID] TEXT(128);"
                    Else
                        sSQL = "ALTER TABLE [MLB002] ADD [InnWebUserID] [NVARCHAR](128);"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If

            schTblRow = SchemaTableT.Select("TABLE_NAME = 'ServiceHoliday'")
            If schTblRow.Length > 0 Then
                schTblRow = SchemaTableT.Select("TABLE_NAME = 'ServiceHoliday' AND COLUMN_NAME = 'HolUserGroup'")
                bExists = schTblRow.Length <= 0
                If bExists Then
                    If g_nDatabaseType = 0 Then
                        ' HolUserGroup uses the same LONG and int pairing as PlanOrdKey.
                        sSQL = "ALTER TABLE [ServiceHoliday] ADD COLUMN [HolUserGroup] LONG;"
                    Else
                        sSQL = "ALTER TABLE [ServiceHoliday] ADD [HolUserGroup] [int];"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If

            schTblRow = SchemaTableT.Select("TABLE_NAME = 'DeleteLogs'")
            If schTblRow.Length > 0 Then
                schTblRow = SchemaTableT.Select("TABLE_NAME = 'DeleteLogs' AND COLUMN_NAME = 'OutlookID'")
                bExists = schTblRow.Length <= 0
                If bExists Then
                    If g_nDatabaseType = 0 Then
                        ' This OutlookID has the same 150-character type as PlanSchedule.OutlookID
                        ' in Check42.
                        sSQL = "ALTER TABLE [DeleteLogs] ADD COLUMN OutlookID TEXT(150);"
                    Else
                        sSQL = "ALTER TABLE dbo.[DeleteLogs] ADD OutlookID [NVARCHAR](150)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

            End If

            schTblRow = SchemaTableT.Select("TABLE_NAME = 'Modules'")
            If schTblRow.Length > 0 Then
                schTblRow = SchemaTableT.Select("TABLE_NAME = 'Modules' AND COLUMN_NAME = 'OnlyLink'")
                bExists = schTblRow.Length <= 0
                If bExists Then
                    If g_nDatabaseType = 0 Then
                        ' OnlyLink follows the flag pattern: nullable with a default of 0 on
                        ' Access, and NOT NULL DEFAULT 0 on SQL Server.
                        sSQL = "ALTER TABLE [Modules] ADD COLUMN [OnlyLink] BIT DEFAULT 0 NULL;"
                    Else
                        sSQL = "ALTER TABLE [Modules] ADD [OnlyLink] [bit] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If

            ' PlanSchedule is looked up again here. bWeb and WebMemo follow the same add-if-absent
            ' rule as the columns above.
            schTblRow = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule'")
            If schTblRow.Length > 0 Then
                schTblRow = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'bWeb'")
                bExists = schTblRow.Length <= 0
                If bExists Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [PlanSchedule] ADD COLUMN [bWeb] BIT DEFAULT 0 NULL;"
                    Else
                        sSQL = "ALTER TABLE [PlanSchedule] ADD [bWeb] [bit] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                schTblRow = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'WebMemo'")
                bExists = schTblRow.Length <= 0
                If bExists Then
                    If g_nDatabaseType = 0 Then
                        ' WebMemo takes the same long-text types as Memo2 and Memo3.
                        sSQL = "ALTER TABLE [PlanSchedule] ADD COLUMN [WebMemo] MEMO;"
                    Else
                        sSQL = "ALTER TABLE dbo.[PlanSchedule] ADD [WebMemo] [ntext]"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If

            ' This line is reached only when every executed statement succeeded. That includes the
            ' case where the snapshot lists none of these tables and nothing ran.
            Return True

        Catch ex As Exception
            ' The exception is dropped without a trace call, unlike in Check42, so the caller sees
            ' only False.
            Return False
        End Try
    End Function
#End Region

End Class
