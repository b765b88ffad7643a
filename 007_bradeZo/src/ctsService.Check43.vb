Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports mivelor = melraNo.innGlobal
Imports melraNo.innGlobal
Imports melraNo.SQLCommon
Imports fennoNex
Imports ixleNia.PublicVariables
Imports innGlobal = fenmeTia.innGlobal      'MelraNo FenmeTia
Imports quanoNex.FenmeTia
Imports calsaVel.MSGStrings
Imports vallaTro

Partial Public Class ctsService


#Region "Variables"

#End Region

#Region "DataTypes"
    'UPGRADE_NOTE: Declaration of variable SchemaTableT was changed from As DataTable to As System.Data.DataTable. Click for more...
#End Region

    ''' <summary>
    ''' Brings the Holiday_Details, UserGroup, PlanSchedule, PlanScheduleH, PlanScheduleD and Open
    ''' Item tables up to this step's layout. Every decision is read from the SchemaTableT snapshot,
    ''' which is not reloaded here. A column added by one statement is therefore still absent from
    ''' it for the rest of the call. The result is True only when every statement ran; any exception
    ''' is caught and the result stays False.
    ''' </summary>
    Private Function Check43() As Boolean
        ' Reused as the "this change is needed" flag for each check in turn. It never decides the
        ' function's result, which is set only by the assignment to Check43 at the end.
        Dim blnReturn As Boolean

        Dim oViewT As DataView = Nothing
        ' Holds only the most recently built statement. It is overwritten before each send rather
        ' than cleared, so after a block it still contains that block's text.
        Dim sSQL As String = String.Empty
        ' Reused for both table-level and column-level lookups. DataTable.Select returns an empty
        ' array rather than Nothing when no row matches, so testing Length directly is enough.
        Dim arrTemp As DataRow()
        ' Starts at 0 by the language default and is assigned at most once, from the No_Of_Days
        ' row. The later comparison with 5 therefore sees either the snapshot value or that 0.
        Dim nDataType As Short
        ' Read only by the SubjectPlan width test in the first PlanSchedule block. Like nDataType,
        ' it is assigned at most once in a call.
        Dim lLength As Integer

        ' Every check below assigns the flag before reading it, so this starting value never
        ' decides whether a block runs.
        blnReturn = False

        ' An exception from any lookup, conversion or statement jumps past every remaining step,
        ' so later tables and columns are left unchanged in that call.
        Try
            'Holiday Details
            arrTemp = SchemaTableT.Select("TABLE_NAME = 'Holiday_Details'")
            ' A table absent from the snapshot has its whole block skipped; this step never
            ' creates tables.
            If arrTemp.Length > 0 Then
                ' Every column is guarded by an exact-name lookup, so rerunning against a freshly
                ' loaded snapshot only adds what is still missing.
                arrTemp = SchemaTableT.Select("TABLE_NAME = 'Holiday_Details' AND COLUMN_NAME = 'UsedVacation'")
                ' True means the column is missing: Select found no row, so Length is 0 and 0 <= 0
                ' holds. For example, when UsedVacation is already listed, one row comes back, the
                ' flag is False and nothing is built or sent.
                blnReturn = arrTemp.Length <= 0

                If blnReturn Then
                    ' Value 0 picks the desktop dialect, which uses ADD COLUMN. Every other value
                    ' falls to Else and gets the server dialect, which has no COLUMN keyword.
                    If g_nDatabaseType = 0 Then
                        ' Later inserts that give no value get 0 from the DEFAULT clause in both
                        ' dialects.
                        sSQL = "ALTER TABLE [Holiday_Details] ADD COLUMN [UsedVacation] BIT DEFAULT 0 NULL;"
                    Else
                        ' The server form is NOT NULL with DEFAULT 0, so existing rows receive 0
                        ' when the column is created; the desktop form stays nullable.
                        sSQL = "ALTER TABLE [Holiday_Details] ADD [UsedVacation] [bit] NOT NULL " & _
                                       "DEFAULT 0;"
                    End If
                    ' Each statement is sent as soon as it is built. Columns sent before a later
                    ' failure have already been sent when the method returns False.
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                ' Desktop TEXT(3) and server nvarchar(3) both limit the value to three characters.
                arrTemp = SchemaTableT.Select("TABLE_NAME = 'Holiday_Details' AND COLUMN_NAME = 'HldyColor'")
                blnReturn = arrTemp.Length <= 0

                If blnReturn Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [Holiday_Details] ADD COLUMN [HldyColor] TEXT(3);"
                    Else
                        sSQL = "ALTER TABLE [Holiday_Details] ADD [HldyColor] [nvarchar](3);"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                ' Desktop LONG and server int are both 32-bit integers, so values move between
                ' dialects unchanged. The same pairing is used for every integer column this
                ' method adds.
                arrTemp = SchemaTableT.Select("TABLE_NAME = 'Holiday_Details' AND COLUMN_NAME = 'EmpNum'")
                blnReturn = arrTemp.Length <= 0

                If blnReturn Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [Holiday_Details] ADD COLUMN [EmpNum] LONG;"
                    Else
                        sSQL = "ALTER TABLE [Holiday_Details] ADD [EmpNum] [int];"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                ' Added with the same DOUBLE/Float type that the ALTER COLUMN further down sets,
                ' so a fresh add and a later rewrite end on one type.
                arrTemp = SchemaTableT.Select("TABLE_NAME = 'Holiday_Details' AND COLUMN_NAME = 'No_Of_Days'")
                blnReturn = arrTemp.Length <= 0

                If blnReturn Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [Holiday_Details] ADD COLUMN [No_Of_Days] DOUBLE;"
                    Else
                        sSQL = "ALTER TABLE [Holiday_Details] ADD [No_Of_Days] [Float];"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                ' Nullable integer in both dialects with no default, so rows that exist when the
                ' column is added hold NULL.
                arrTemp = SchemaTableT.Select("TABLE_NAME = 'Holiday_Details' AND COLUMN_NAME = 'UsedMod'")
                blnReturn = arrTemp.Length <= 0

                If blnReturn Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [Holiday_Details] ADD COLUMN [UsedMod] LONG;"
                    Else
                        sSQL = "ALTER TABLE [Holiday_Details] ADD [UsedMod] [int];"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                ' This uses the same snapshot as the add above. When No_Of_Days was just added, it
                ' is not found here, nDataType keeps 0, and the ALTER COLUMN below also runs on
                ' the new column.
                arrTemp = SchemaTableT.Select("TABLE_NAME = 'Holiday_Details' AND COLUMN_NAME = 'No_Of_Days'")
                ' Only the first matching row is read. With both table and column name in the
                ' filter, that is the row describing No_Of_Days.
                If arrTemp.Length > 0 Then
                    ' Option Strict Off lets the Object value convert to Short here. A DBNull
                    ' DATA_TYPE throws and ends the method with False.
                    nDataType = arrTemp(0)("DATA_TYPE")
                End If

                ' Any DATA_TYPE other than 5 rewrites the column as DOUBLE/Float; a column already
                ' of type 5 is left as it is.
                blnReturn = Not nDataType = 5

                ' Not nDataType = 5 parses as Not (nDataType = 5), because comparison binds
                ' tighter than Not in Visual Basic. The flag therefore means only "type code
                ' differs from 5".
                If blnReturn Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [Holiday_Details] ALTER COLUMN [No_Of_Days] DOUBLE;"
                    Else
                        ' The server form gives only the new type, with no DEFAULT or nullability
                        ' clause.
                        sSQL = "ALTER TABLE [Holiday_Details] ALTER COLUMN [No_Of_Days] [Float];"
                    End If
                    ' This runs inside the same Try as the adds. If the server rejects this type
                    ' change, HldyPerfType, HldyTransferDA, SickLeave and LinkedNr are not added
                    ' in this call.
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                ' Desktop TEXT(10) and server nvarchar(10) give the same ten-character limit.
                arrTemp = SchemaTableT.Select("TABLE_NAME = 'Holiday_Details' AND COLUMN_NAME = 'HldyPerfType'")
                blnReturn = arrTemp.Length <= 0

                If blnReturn Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [Holiday_Details] ADD COLUMN [HldyPerfType] TEXT(10);"
                    Else
                        sSQL = "ALTER TABLE [Holiday_Details] ADD [HldyPerfType] [nvarchar](10);"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                ' Same pair of forms as UsedVacation: a nullable BIT with DEFAULT 0 on the
                ' desktop, and NOT NULL with DEFAULT 0 on the server.
                arrTemp = SchemaTableT.Select("TABLE_NAME = 'Holiday_Details' AND COLUMN_NAME = 'HldyTransferDA'")
                blnReturn = arrTemp.Length <= 0

                If blnReturn Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [Holiday_Details] ADD COLUMN [HldyTransferDA] BIT DEFAULT 0 NULL;"
                    Else
                        sSQL = "ALTER TABLE [Holiday_Details] ADD [HldyTransferDA] [bit] NOT NULL " & _
                                       "DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                ' Same BIT pattern as UsedVacation and HldyTransferDA. The server statement is
                ' written on one line here, but its text is the same form.
                arrTemp = SchemaTableT.Select("TABLE_NAME = 'Holiday_Details' AND COLUMN_NAME = 'SickLeave'")
                blnReturn = arrTemp.Length <= 0

                If blnReturn Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [Holiday_Details] ADD COLUMN [SickLeave] BIT DEFAULT 0 NULL;"
                    Else
                        sSQL = "ALTER TABLE [Holiday_Details] ADD [SickLeave] [bit] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                ' Nullable integer with no default, the same LONG/int pairing as EmpNum and
                ' UsedMod.
                arrTemp = SchemaTableT.Select("TABLE_NAME = 'Holiday_Details' AND COLUMN_NAME = 'LinkedNr'")
                blnReturn = arrTemp.Length <= 0

                If blnReturn Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [Holiday_Details] ADD COLUMN [LinkedNr] LONG;"
                    Else
                        sSQL = "ALTER TABLE [Holiday_Details] ADD [LinkedNr] [int];"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If


            'UserGroup 
            arrTemp = SchemaTableT.Select("TABLE_NAME = 'UserGroup'")
            ' UserGroup flags come in two groups. ActivityReport, Planning, Ticketing and
            ' Participants default to true, while DefPlanning and UGmachine default to 0.
            If arrTemp.Length > 0 Then
                ' None of the UserGroup column names contains a space, so the bracketed and bare
                ' names used in this block are read the same way.
                arrTemp = SchemaTableT.Select("TABLE_NAME = 'UserGroup' AND COLUMN_NAME = 'Color'")
                blnReturn = arrTemp.Length <= 0

                ' Color uses VARCHAR(2) in both dialects, unlike the TEXT/nvarchar pairs used for
                ' Holiday_Details.
                If blnReturn Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [UserGroup] ADD COLUMN Color VARCHAR(2);"
                    ElseIf g_nDatabaseType = 1 Then
                        ' Here the server statement is built only when g_nDatabaseType is exactly
                        ' 1, not through Else as in most other blocks.
                        sSQL = "ALTER TABLE dbo.[UserGroup] ADD Color VARCHAR(2)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                ' ActivityCode is VARCHAR(10) in both dialects, with no default, so existing rows
                ' hold NULL.
                arrTemp = SchemaTableT.Select("TABLE_NAME = 'UserGroup' AND COLUMN_NAME = 'ActivityCode'")
                blnReturn = arrTemp.Length <= 0

                If blnReturn Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [UserGroup] ADD COLUMN ActivityCode VARCHAR(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        ' Same exact test for 1 as for Color; this server form names the table
                        ' with the dbo. prefix.
                        sSQL = "ALTER TABLE dbo.[UserGroup] ADD ActivityCode VARCHAR(10)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                ' The server form here names the table without the dbo. prefix, so it resolves
                ' through the connection's default schema, as the Holiday_Details statements do.
                arrTemp = SchemaTableT.Select("TABLE_NAME = 'UserGroup' AND COLUMN_NAME = 'UnitSize'")
                blnReturn = arrTemp.Length <= 0

                If blnReturn Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [UserGroup] ADD COLUMN [UnitSize] LONG;"
                    Else
                        sSQL = "ALTER TABLE [UserGroup] ADD [UnitSize] [int];"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                ' Nullable integer with no default, the same LONG/int pairing and unprefixed
                ' server table name as UnitSize.
                arrTemp = SchemaTableT.Select("TABLE_NAME = 'UserGroup' AND COLUMN_NAME = 'StartMinute'")
                blnReturn = arrTemp.Length <= 0

                If blnReturn Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [UserGroup] ADD COLUMN [StartMinute] LONG;"
                    Else
                        sSQL = "ALTER TABLE [UserGroup] ADD [StartMinute] [int];"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                arrTemp = SchemaTableT.Select("TABLE_NAME = 'UserGroup' AND COLUMN_NAME = 'ActivityReport'")
                blnReturn = arrTemp.Length <= 0

                ' Later desktop inserts get 1 from this default, while the backfill below writes
                ' -1. Both values are nonzero.
                If blnReturn Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [UserGroup] ADD COLUMN ActivityReport BIT DEFAULT 1 NULL;"
                    Else
                        ' A bit column stores the nonzero default -1 as 1, so existing server rows
                        ' read as true.
                        sSQL = "ALTER TABLE dbo.[UserGroup] ADD ActivityReport [BIT] NOT NULL " & _
                                       "DEFAULT -1;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    ' Only the desktop column is nullable, so every existing row is set to -1
                    ' (true) right after the add, to match the server form. This runs only inside
                    ' the add branch, so an existing ActivityReport column is never overwritten.
                    If g_nDatabaseType = 0 Then
                        ' There is no WHERE clause, so every row of UserGroup is set, including
                        ' any row that already got a value from the default.
                        sSQL = "Update [UserGroup] SET ActivityReport = -1"
                        BLLDF.ExecuteSQL(1, sSQL)
                    End If
                End If

                ' Same pattern as ActivityReport: a nullable desktop BIT with DEFAULT 1 plus a
                ' backfill, and a server NOT NULL column with DEFAULT -1.
                arrTemp = SchemaTableT.Select("TABLE_NAME = 'UserGroup' AND COLUMN_NAME = 'Planning'")
                blnReturn = arrTemp.Length <= 0

                If blnReturn Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [UserGroup] ADD COLUMN Planning BIT DEFAULT 1 NULL;"
                    Else
                        sSQL = "ALTER TABLE dbo.[UserGroup] ADD Planning [BIT] NOT NULL DEFAULT -1;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                    ' Same desktop backfill to -1 as for ActivityReport.
                    If g_nDatabaseType = 0 Then
                        sSQL = "Update [UserGroup] SET Planning = -1"
                        BLLDF.ExecuteSQL(1, sSQL)
                    End If
                End If

                ' Same four-part pattern as ActivityReport and Planning. Each flag is checked on
                ' its own, so a UserGroup that already has Planning can still gain Ticketing.
                arrTemp = SchemaTableT.Select("TABLE_NAME = 'UserGroup' AND COLUMN_NAME = 'Ticketing'")
                blnReturn = arrTemp.Length <= 0

                If blnReturn Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [UserGroup] ADD COLUMN Ticketing BIT DEFAULT 1 NULL;"
                    Else
                        sSQL = "ALTER TABLE dbo.[UserGroup] ADD Ticketing [BIT] NOT NULL DEFAULT -1;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                    ' Same desktop backfill to -1 as for ActivityReport.
                    If g_nDatabaseType = 0 Then
                        sSQL = "Update [UserGroup] SET Ticketing = -1"
                        BLLDF.ExecuteSQL(1, sSQL)
                    End If
                End If

                ' The last of the four flags that default to true. It is handled exactly like
                ' Ticketing.
                arrTemp = SchemaTableT.Select("TABLE_NAME = 'UserGroup' AND COLUMN_NAME = 'Participants'")
                blnReturn = arrTemp.Length <= 0

                If blnReturn Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [UserGroup] ADD COLUMN Participants BIT DEFAULT 1 NULL;"
                    Else
                        sSQL = "ALTER TABLE dbo.[UserGroup] ADD Participants [BIT] NOT NULL DEFAULT -1;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                    ' Same desktop backfill to -1 as for ActivityReport.
                    If g_nDatabaseType = 0 Then
                        sSQL = "Update [UserGroup] SET Participants = -1"
                        BLLDF.ExecuteSQL(1, sSQL)
                    End If
                End If

                arrTemp = SchemaTableT.Select("TABLE_NAME = 'UserGroup' AND COLUMN_NAME = 'DefPlanning'")
                blnReturn = arrTemp.Length <= 0

                ' Defaults to 0 and, unlike the four flags above, gets no UPDATE on the desktop
                ' path.
                If blnReturn Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [UserGroup] ADD COLUMN DefPlanning BIT DEFAULT 0 NULL;"
                    Else
                        sSQL = "ALTER TABLE dbo.[UserGroup] ADD DefPlanning [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
                ' Nullable with no default in both dialects, so rows that exist when the column is
                ' added hold NULL. The desktop gets DATE and the server gets DATETIME.
                arrTemp = SchemaTableT.Select("TABLE_NAME = 'UserGroup' AND COLUMN_NAME = 'StartTime'")
                blnReturn = arrTemp.Length <= 0

                If blnReturn Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE UserGroup ADD COLUMN [StartTime] DATE;"
                    ElseIf g_nDatabaseType = 1 Then
                        ' Another server branch taken only when g_nDatabaseType equals 1; the
                        ' table name is unbracketed in both forms.
                        sSQL = "ALTER TABLE dbo.UserGroup ADD [StartTime] DATETIME;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                ' Same 0-default BIT pattern as DefPlanning, with no desktop backfill.
                arrTemp = SchemaTableT.Select("TABLE_NAME = 'UserGroup' AND COLUMN_NAME = 'UGmachine'")
                blnReturn = arrTemp.Length <= 0

                If blnReturn Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [UserGroup] ADD COLUMN UGmachine BIT DEFAULT 0 NULL;"
                    Else
                        sSQL = "ALTER TABLE dbo.[UserGroup] ADD UGmachine [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If

            'PlanSchedule
            arrTemp = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule'")
            ' PlanSchedule is handled in several separate blocks. Each one re-reads the same
            ' snapshot, so no block sees what an earlier one changed.
            If arrTemp.Length > 0 Then
                ' Only this one column is checked in this PlanSchedule block. The width comes from
                ' the snapshot row's CHARACTER_MAXIMUM_LENGTH.
                arrTemp = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'SubjectPlan'")
                If arrTemp.Length > 0 Then
                    ' lLength keeps 0 when SubjectPlan is not listed. A DBNull length cannot
                    ' convert to Integer and throws, ending the method with False.
                    lLength = arrTemp(0)("CHARACTER_MAXIMUM_LENGTH")
                End If

                ' This only widens: a length of 50 becomes 100, while 100 or more (for example
                ' 255) is left untouched.
                blnReturn = lLength < 100

                ' If SubjectPlan is not listed, lLength is still 0, the test passes, and the ALTER
                ' COLUMN is sent for a column the snapshot does not show.
                If blnReturn Then
                    If g_nDatabaseType = 0 Then
                        ' Both dialects set 100 characters. The server form uses NVARCHAR,
                        ' matching the Holiday_Details text columns.
                        sSQL = "ALTER TABLE PlanSchedule ALTER COLUMN SubjectPlan TEXT(100);"
                    Else
                        sSQL = "ALTER TABLE PlanSchedule ALTER COLUMN SubjectPlan [NVARCHAR](100);"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If

            'Open Item
            arrTemp = SchemaTableT.Select("TABLE_NAME = 'Open Item'")
            ' The name contains a space, so every statement brackets it. The Select filter takes
            ' it as a plain quoted literal.
            If arrTemp.Length > 0 Then
                ' This block runs only after all of Holiday_Details, UserGroup and the first
                ' PlanSchedule block have finished without an exception.
                arrTemp = SchemaTableT.Select("TABLE_NAME = 'Open Item' AND COLUMN_NAME = 'CommentsWeb'")
                blnReturn = arrTemp.Length <= 0

                If blnReturn Then
                    If g_nDatabaseType = 0 Then
                        ' Free-form text goes to MEMO on the desktop and ntext on the server, with
                        ' no length limit set here.
                        sSQL = "ALTER TABLE [Open Item] ADD COLUMN CommentsWeb MEMO;"
                    Else
                        ' Every server statement for Open Item uses the dbo. prefix, and most of
                        ' them end without a semicolon.
                        sSQL = "ALTER TABLE dbo.[Open Item] ADD CommentsWeb [ntext]"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                ' Nullable integer with no default. Desktop Long and server INT follow the same
                ' pairing as the other integer columns.
                arrTemp = SchemaTableT.Select("TABLE_NAME = 'Open Item' AND COLUMN_NAME = 'LinkAddressNr'")
                blnReturn = arrTemp.Length <= 0

                If blnReturn Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [Open Item] ADD COLUMN LinkAddressNr Long;"
                    Else
                        sSQL = "ALTER TABLE dbo.[Open Item] ADD LinkAddressNr INT"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                ' Same integer form as LinkAddressNr, added only when the snapshot lacks it.
                arrTemp = SchemaTableT.Select("TABLE_NAME = 'Open Item' AND COLUMN_NAME = 'LinkOrderNr'")
                blnReturn = arrTemp.Length <= 0

                If blnReturn Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [Open Item] ADD COLUMN LinkOrderNr Long;"
                    Else
                        sSQL = "ALTER TABLE dbo.[Open Item] ADD LinkOrderNr INT"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                ' Same nullable integer form as the two Link columns above.
                arrTemp = SchemaTableT.Select("TABLE_NAME = 'Open Item' AND COLUMN_NAME = 'OIRecuNo'")
                blnReturn = arrTemp.Length <= 0

                If blnReturn Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [Open Item] ADD COLUMN OIRecuNo Long;"
                    Else
                        sSQL = "ALTER TABLE dbo.[Open Item] ADD OIRecuNo INT"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                ' The first of three Open Item BIT flags. Each is nullable with DEFAULT 0 on the
                ' desktop, and NOT NULL with DEFAULT 0 on the server.
                arrTemp = SchemaTableT.Select("TABLE_NAME = 'Open Item' AND COLUMN_NAME = 'SCase'")
                blnReturn = arrTemp.Length <= 0

                If blnReturn Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [Open Item] ADD COLUMN SCase BIT DEFAULT 0 NULL;"
                    Else
                        sSQL = "ALTER TABLE dbo.[Open Item] ADD SCase [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                ' Same 0-default BIT form as SCase.
                arrTemp = SchemaTableT.Select("TABLE_NAME = 'Open Item' AND COLUMN_NAME = 'SChange'")
                blnReturn = arrTemp.Length <= 0

                If blnReturn Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [Open Item] ADD COLUMN SChange BIT DEFAULT 0 NULL;"
                    Else
                        sSQL = "ALTER TABLE dbo.[Open Item] ADD SChange [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                ' Same 0-default BIT form as SCase and SChange.
                arrTemp = SchemaTableT.Select("TABLE_NAME = 'Open Item' AND COLUMN_NAME = 'OIBugs'")
                blnReturn = arrTemp.Length <= 0

                If blnReturn Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [Open Item] ADD COLUMN OIBugs BIT DEFAULT 0 NULL;"
                    Else
                        sSQL = "ALTER TABLE dbo.[Open Item] ADD OIBugs [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                ' Nullable integer with no default, matching the other Open Item integer columns.
                arrTemp = SchemaTableT.Select("TABLE_NAME = 'Open Item' AND COLUMN_NAME = 'InnUser'")
                blnReturn = arrTemp.Length <= 0

                If blnReturn Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [Open Item] ADD COLUMN InnUser Long;"
                    Else
                        sSQL = "ALTER TABLE dbo.[Open Item] ADD InnUser INT"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                ' Same unbounded text pairing as CommentsWeb: MEMO on the desktop and ntext on the
                ' server.
                arrTemp = SchemaTableT.Select("TABLE_NAME = 'Open Item' AND COLUMN_NAME = 'OIOrderText'")
                blnReturn = arrTemp.Length <= 0

                If blnReturn Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [Open Item] ADD COLUMN OIOrderText MEMO;"
                    Else
                        sSQL = "ALTER TABLE dbo.[Open Item] ADD OIOrderText [ntext]"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If

            'PlanSchedule
            arrTemp = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule'")
            ' ComTable1 to ComTable8 share one size per dialect: Varchar(15) on the desktop,
            ' NVARCHAR(15) on the server.
            If arrTemp.Length > 0 Then
                ' This second PlanSchedule block comes after the Open Item changes. A failure in
                ' any Open Item statement means none of these PlanSchedule columns are added in
                ' that call.
                arrTemp = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'Status'")
                blnReturn = arrTemp.Length <= 0

                If blnReturn Then
                    If g_nDatabaseType = 0 Then
                        ' Status is five characters in both dialects: Varchar on the desktop and
                        ' NVARCHAR on the server.
                        sSQL = "ALTER TABLE [PlanSchedule] ADD COLUMN [Status] Varchar(5);"
                    Else
                        sSQL = "ALTER TABLE dbo.[PlanSchedule] ADD [Status] NVARCHAR(5)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                ' The first of eight columns checked one by one. Any subset of ComTable1 to
                ' ComTable8 may already exist, and only the missing ones are added.
                arrTemp = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'ComTable1'")
                blnReturn = arrTemp.Length <= 0

                If blnReturn Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [PlanSchedule] ADD COLUMN [ComTable1] Varchar(15);"
                    Else
                        sSQL = "ALTER TABLE dbo.[PlanSchedule] ADD [ComTable1] NVARCHAR(15)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                arrTemp = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'ComTable2'")
                blnReturn = arrTemp.Length <= 0

                If blnReturn Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [PlanSchedule] ADD COLUMN [ComTable2] Varchar(15);"
                    Else
                        sSQL = "ALTER TABLE dbo.[PlanSchedule] ADD [ComTable2] NVARCHAR(15)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                arrTemp = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'ComTable3'")
                blnReturn = arrTemp.Length <= 0

                If blnReturn Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [PlanSchedule] ADD COLUMN [ComTable3] Varchar(15);"
                    Else
                        sSQL = "ALTER TABLE dbo.[PlanSchedule] ADD [ComTable3] NVARCHAR(15)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                arrTemp = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'ComTable4'")
                blnReturn = arrTemp.Length <= 0

                If blnReturn Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [PlanSchedule] ADD COLUMN [ComTable4] Varchar(15);"
                    Else
                        sSQL = "ALTER TABLE dbo.[PlanSchedule] ADD [ComTable4] NVARCHAR(15)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                arrTemp = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'ComTable5'")
                blnReturn = arrTemp.Length <= 0

                If blnReturn Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [PlanSchedule] ADD COLUMN [ComTable5] Varchar(15);"
                    Else
                        sSQL = "ALTER TABLE dbo.[PlanSchedule] ADD [ComTable5] NVARCHAR(15)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                arrTemp = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'ComTable6'")
                blnReturn = arrTemp.Length <= 0

                If blnReturn Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [PlanSchedule] ADD COLUMN [ComTable6] Varchar(15);"
                    Else
                        sSQL = "ALTER TABLE dbo.[PlanSchedule] ADD [ComTable6] NVARCHAR(15)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                arrTemp = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'ComTable7'")
                blnReturn = arrTemp.Length <= 0

                If blnReturn Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [PlanSchedule] ADD COLUMN [ComTable7] Varchar(15);"
                    Else
                        sSQL = "ALTER TABLE dbo.[PlanSchedule] ADD [ComTable7] NVARCHAR(15)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                ' The last ComTable column; it has the same 15-character form as the seven before
                ' it.
                arrTemp = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'ComTable8'")
                blnReturn = arrTemp.Length <= 0

                If blnReturn Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [PlanSchedule] ADD COLUMN [ComTable8] Varchar(15);"
                    Else
                        sSQL = "ALTER TABLE dbo.[PlanSchedule] ADD [ComTable8] NVARCHAR(15)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                ' Nullable integer with no default, the same LONG/INT pairing used elsewhere.
                arrTemp = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'Contacts'")
                blnReturn = arrTemp.Length <= 0

                If blnReturn Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [PlanSchedule] ADD COLUMN [Contacts] LONG;"
                    Else
                        sSQL = "ALTER TABLE dbo.[PlanSchedule] ADD [Contacts] INT"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If

            ' A third existence check on PlanSchedule. It reads the same snapshot, so it gives the
            ' same answer as the two checks before it.
            arrTemp = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule'")
            If arrTemp.Length > 0 Then
                ' EnteredBy, UpdatedBy and PlanUseSHours are added with the same types to
                ' PlanSchedule, PlanScheduleH and PlanScheduleD.
                arrTemp = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'EnteredBy'")
                blnReturn = arrTemp.Length <= 0

                If blnReturn Then
                    If g_nDatabaseType = 0 Then
                        ' Thirty characters in both dialects. PlanScheduleH and PlanScheduleD get
                        ' the same size below.
                        sSQL = "ALTER TABLE [PlanSchedule] ADD COLUMN [EnteredBy] Varchar(30);"
                    Else
                        sSQL = "ALTER TABLE dbo.[PlanSchedule] ADD [EnteredBy] NVARCHAR(30)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                arrTemp = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'UpdatedBy'")
                blnReturn = arrTemp.Length <= 0

                If blnReturn Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [PlanSchedule] ADD COLUMN [UpdatedBy] Varchar(30);"
                    Else
                        sSQL = "ALTER TABLE dbo.[PlanSchedule] ADD [UpdatedBy] NVARCHAR(30)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                ' BIT with DEFAULT 0, nullable on the desktop and NOT NULL on the server, the same
                ' form as the other 0-default flags.
                arrTemp = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'PlanUseSHours'")
                blnReturn = arrTemp.Length <= 0

                If blnReturn Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [PlanSchedule] ADD COLUMN PlanUseSHours BIT DEFAULT 0 NULL;"
                    Else
                        sSQL = "ALTER TABLE dbo.[PlanSchedule] ADD PlanUseSHours [BIT] NOT NULL " & _
                                       "DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If

            ' Each of the three plan tables has its own existence check, so one can be present and
            ' updated while another is absent and skipped.
            arrTemp = SchemaTableT.Select("TABLE_NAME = 'PlanScheduleH'")
            ' PlanScheduleH is checked on its own, even when PlanSchedule was absent and its
            ' blocks were skipped.
            If arrTemp.Length > 0 Then
                arrTemp = SchemaTableT.Select("TABLE_NAME = 'PlanScheduleH' AND COLUMN_NAME = 'EnteredBy'")
                blnReturn = arrTemp.Length <= 0

                If blnReturn Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [PlanScheduleH] ADD COLUMN [EnteredBy] Varchar(30);"
                    Else
                        sSQL = "ALTER TABLE dbo.[PlanScheduleH] ADD [EnteredBy] NVARCHAR(30)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
                ' Same Varchar(30)/NVARCHAR(30) form as EnteredBy.
                arrTemp = SchemaTableT.Select("TABLE_NAME = 'PlanScheduleH' AND COLUMN_NAME = 'UpdatedBy'")
                blnReturn = arrTemp.Length <= 0

                If blnReturn Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [PlanScheduleH] ADD COLUMN [UpdatedBy] Varchar(30);"
                    Else
                        sSQL = "ALTER TABLE dbo.[PlanScheduleH] ADD [UpdatedBy] NVARCHAR(30)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
                ' Same 0-default BIT form as PlanUseSHours on PlanSchedule.
                arrTemp = SchemaTableT.Select("TABLE_NAME = 'PlanScheduleH' AND COLUMN_NAME = 'PlanUseSHours'")
                blnReturn = arrTemp.Length <= 0

                If blnReturn Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [PlanScheduleH] ADD COLUMN PlanUseSHours BIT DEFAULT 0 NULL;"
                    Else
                        sSQL = "ALTER TABLE dbo.[PlanScheduleH] ADD PlanUseSHours [BIT] NOT NULL " & _
                                       "DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If

            ' Same three columns and types as the PlanSchedule and PlanScheduleH blocks above.
            arrTemp = SchemaTableT.Select("TABLE_NAME = 'PlanScheduleD'")
            ' This is the last table checked. If it is reached, every earlier block has either
            ' finished or been skipped because its table was absent.
            If arrTemp.Length > 0 Then

                arrTemp = SchemaTableT.Select("TABLE_NAME = 'PlanScheduleD' AND COLUMN_NAME = 'EnteredBy'")
                blnReturn = arrTemp.Length <= 0

                If blnReturn Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [PlanScheduleD] ADD COLUMN [EnteredBy] Varchar(30);"
                    Else
                        sSQL = "ALTER TABLE dbo.[PlanScheduleD] ADD [EnteredBy] NVARCHAR(30)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
                ' Same 30-character form as EnteredBy on all three plan tables.
                arrTemp = SchemaTableT.Select("TABLE_NAME = 'PlanScheduleD' AND COLUMN_NAME = 'UpdatedBy'")
                blnReturn = arrTemp.Length <= 0

                If blnReturn Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [PlanScheduleD] ADD COLUMN [UpdatedBy] Varchar(30);"
                    Else
                        sSQL = "ALTER TABLE dbo.[PlanScheduleD] ADD [UpdatedBy] NVARCHAR(30)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
                ' The final statement of the method. If it is sent without an exception, the
                ' assignment that makes the result True follows.
                arrTemp = SchemaTableT.Select("TABLE_NAME = 'PlanScheduleD' AND COLUMN_NAME = 'PlanUseSHours'")
                blnReturn = arrTemp.Length <= 0

                If blnReturn Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [PlanScheduleD] ADD COLUMN PlanUseSHours BIT DEFAULT 0 NULL;"
                    Else
                        sSQL = "ALTER TABLE dbo.[PlanScheduleD] ADD PlanUseSHours [BIT] NOT NULL " & _
                                       "DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If

            ' Reached only when no statement or conversion threw. This is the only place the
            ' result becomes True.
            Check43 = True

        Catch ex As Exception
            ' ex.ToString() includes the exception type, message and stack trace, but not the text
            ' in sSQL. The exception is not rethrown, so the function's False result is what
            ' carries the failure out of this method.
            System.Diagnostics.Trace.TraceError("Check43: " & ex.ToString())
        End Try

    End Function

End Class
