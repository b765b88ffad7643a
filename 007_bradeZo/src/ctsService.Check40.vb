Imports System.Data.OleDb

Imports vallaTro

Imports melraNo
Imports fenmeTia
Imports calsaVel
Imports quanoNex
Imports ixleNia


Partial Public Class ctsService

    ''' <summary>
    ''' Brings the schema up to date one column at a time and returns True only when every step
    ''' ran without an exception. Any exception is caught and the result is False. The steps
    ''' after the failing one are skipped, and statements already run are not undone here. Each
    ''' step first looks the column up in SchemaTableT, so a second run on an upgraded database
    ''' issues no ADD statements.
    ''' </summary>
    Private Function Check40() As Boolean
        ' Reused by every step. Each ALTER step assigns it just before its ExecuteSQL call, so the
        ' statement that runs is the one built by the step in which the call sits.
        Dim sSQL As String = String.Empty
        Dim dViewData As DataView = Nothing
        ' fRetValue is the method's only result. fExist records whether the column named by the
        ' current lookup was found, and it is recomputed before each ADD step.
        Dim fRetValue, fExist As Boolean
        ' Receives the DATA_TYPE code of a column whose type is compared. As an Integer it starts
        ' at 0 before the first lookup assigns it.
        Dim nDataType As Integer
        ' Holds the result of each DataTable.Select call on SchemaTableT. Select returns an empty
        ' array rather than Nothing when no row matches, so testing Length needs no Nothing check.
        Dim SchemaRow() As DataRow

        ' The only other assignment is the last statement inside the Try. An exception from any
        ' step therefore leaves this False for the Return at the end.
        fRetValue = False

        ' One Try covers every step in order. The Catch body is empty, so the exception is dropped
        ' without being logged here, and the caller sees only the False result.
        Try
            'ServiceReporting
            SchemaRow = SchemaTableT.Select("TABLE_NAME = 'ServiceReporting'")
            ' The ServiceReporting changes run only when the table exists. Without it the
            ' block is skipped and the run can still return True.
            If SchemaRow.Length > 0 Then
                'change as from 1.2.05.-------
                SchemaRow = SchemaTableT.Select("TABLE_NAME = 'ServiceReporting' AND COLUMN_NAME = 'CC'")
                ' The filter pairs TABLE_NAME and COLUMN_NAME, so a CC column in some other table
                ' does not match. When rows are found, only the first row's DATA_TYPE is used.
                If SchemaRow.Length > 0 Then
                    ' CInt turns the stored DATA_TYPE value into an Integer so it can be compared
                    ' with the OleDbType member below. Example: a CC column reported with 130
                    ' (WChar) skips the ALTER, while one reported with 3 (Integer) gets it.
                    nDataType = CInt(SchemaRow(0)("DATA_TYPE"))
                End If
                ' DATA_TYPE holds an OleDbType code. Access TEXT and SQL Server NVARCHAR
                ' columns both report WChar, so one test covers both backends.
                If (nDataType <> OleDbType.WChar) Then
                    'it isn't the right type....change this type
                    If g_nDatabaseType = 0 Then
                        ' In the Access form, ALTER COLUMN with TEXT(10) sets both the text type
                        ' and the 10-character size in one statement.
                        sSQL = "ALTER TABLE [ServiceReporting]  ALTER COLUMN CC TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        ' SQL Server will not shrink the column while a stored value is longer
                        ' than the new size. A 12-character value makes this ALTER throw, and
                        ' the run ends with False.
                        sSQL = "ALTER TABLE dbo.[ServiceReporting]  ALTER COLUMN CC [NVARCHAR](10)"
                    End If
                    ' Every statement in this method goes to Declares.Database.Internal. If this
                    ' call throws, the CO step and all later steps are skipped.
                    BLLDF.ExecuteSQL(Declares.Database.Internal, sSQL)
                End If

                ' CO goes through the same type check as CC and reuses the same nDataType and sSQL
                ' variables.
                SchemaRow = SchemaTableT.Select("TABLE_NAME = 'ServiceReporting' AND COLUMN_NAME = 'CO'")
                If SchemaRow.Length > 0 Then
                    nDataType = CInt(SchemaRow(0)("DATA_TYPE"))
                End If
                ' This is the same WChar comparison as for CC. A CO column already reported as 130
                ' issues no statement.
                If (nDataType <> OleDbType.WChar) Then
                    'it isn't the right type....change this type
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [ServiceReporting]  ALTER COLUMN CO TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[ServiceReporting]  ALTER COLUMN CO [NVARCHAR](10)"
                    End If
                    BLLDF.ExecuteSQL(Declares.Database.Internal, sSQL)
                End If
                '--------------------------------
                'change as from 1.2.12.-------
                SchemaRow = SchemaTableT.Select("TABLE_NAME = 'ServiceReporting' AND COLUMN_NAME = 'ExpectedEffort'")
                ' fExist is True as soon as any schema row names the column, and the column's type
                ' is not checked. An existing ExpectedEffort of some other type is therefore left
                ' as it is.
                fExist = (SchemaRow.Length > 0)
                If Not fExist Then
                    If g_nDatabaseType = 0 Then
                        ' Access needs the COLUMN keyword after ADD. The SQL Server form
                        ' leaves it out because T-SQL does not accept it there.
                        sSQL = "ALTER TABLE [ServiceReporting] ADD COLUMN ExpectedEffort LONG;"
                    Else
                        ' INT is the SQL Server match for the Access LONG type; both are
                        ' 32-bit integers.
                        sSQL = "ALTER TABLE dbo.[ServiceReporting] ADD ExpectedEffort INT"
                    End If
                    ' The column is added with no default on either backend, so rows that existed
                    ' before the ADD hold NULL in ExpectedEffort.
                    BLLDF.ExecuteSQL(Declares.Database.Internal, sSQL)
                End If
                '--------------------------------
                'change as from 1.2.20.----------------------------
                SchemaRow = SchemaTableT.Select("TABLE_NAME = 'ServiceReporting' AND COLUMN_NAME = 'OrderPos'")
                ' In this and every later ADD step, any g_nDatabaseType other than 0 takes the dbo
                ' form. The CC, CO and AmountPerUnit type changes, by contrast, build a statement
                ' only for 0 or 1.
                fExist = (SchemaRow.Length > 0)
                If Not fExist Then
                    If g_nDatabaseType = 0 Then
                        ' TEXT(10) here and NVARCHAR(10) in the other branch give OrderPos the
                        ' same 10-character limit on both backends.
                        sSQL = "ALTER TABLE [ServiceReporting] ADD COLUMN OrderPos TEXT(10);"
                    Else
                        sSQL = "ALTER TABLE dbo.[ServiceReporting] ADD OrderPos [NVARCHAR](10)"
                    End If
                    BLLDF.ExecuteSQL(Declares.Database.Internal, sSQL)
                End If

                SchemaRow = SchemaTableT.Select("TABLE_NAME = 'ServiceReporting' AND COLUMN_NAME = 'ItemNrSet'")
                ' Each column is looked up on its own. Example: if ItemNrSet is already listed but
                ' ServEmpMachLink and ItemNrPos are not, this step issues nothing and the next two
                ' each run one ADD.
                fExist = (SchemaRow.Length > 0)
                If Not fExist Then
                    If g_nDatabaseType = 0 Then
                        ' ItemNrSet and ItemNrPos below are both 30-character text columns on
                        ' either backend.
                        sSQL = "ALTER TABLE [ServiceReporting] ADD COLUMN ItemNrSet TEXT(30);"
                    Else
                        sSQL = "ALTER TABLE dbo.[ServiceReporting] ADD ItemNrSet [NVARCHAR](30)"
                    End If
                    BLLDF.ExecuteSQL(Declares.Database.Internal, sSQL)
                End If
                SchemaRow = SchemaTableT.Select("TABLE_NAME = 'ServiceReporting' AND COLUMN_NAME = 'ServEmpMachLink'")
                ' ServEmpMachLink uses the same LONG/INT integer pair as ExpectedEffort and gets
                ' no default, so existing rows hold NULL.
                fExist = (SchemaRow.Length > 0)
                If Not fExist Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [ServiceReporting] ADD COLUMN ServEmpMachLink LONG;"
                    Else
                        sSQL = "ALTER TABLE dbo.[ServiceReporting] ADD ServEmpMachLink INT"
                    End If
                    BLLDF.ExecuteSQL(Declares.Database.Internal, sSQL)
                End If
                SchemaRow = SchemaTableT.Select("TABLE_NAME = 'ServiceReporting' AND COLUMN_NAME = 'ItemNrPos'")
                ' This is the last step guarded by the ServiceReporting existence test. FinalDA,
                ' further down, is added to ServiceReporting outside that guard.
                fExist = (SchemaRow.Length > 0)
                If Not fExist Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [ServiceReporting] ADD COLUMN ItemNrPos TEXT(30);"
                    Else
                        sSQL = "ALTER TABLE dbo.[ServiceReporting] ADD ItemNrPos [NVARCHAR](30)"
                    End If
                    BLLDF.ExecuteSQL(Declares.Database.Internal, sSQL)
                End If
                '---------------------------------------------------------
            End If

            'Performance TypeS
            SchemaRow = SchemaTableT.Select("TABLE_NAME = 'Performance TypeS'")
            ' The Performance TypeS changes run only when the table exists. Without it the
            ' block is skipped.
            If SchemaRow.Length > 0 Then
                'change as from 1.2.19.------------------------------
                SchemaRow = SchemaTableT.Select("TABLE_NAME = 'Performance TypeS' AND COLUMN_NAME = 'ProRata'")
                ' The ProRata lookup is the same name-only existence test. A ProRata column that
                ' already exists with another numeric type stays unchanged.
                fExist = (SchemaRow.Length > 0)
                If Not fExist Then
                    If g_nDatabaseType = 0 Then
                        ' The table name holds a space, which is why it stays in brackets in
                        ' both statement forms.
                        sSQL = "ALTER TABLE [Performance TypeS] ADD COLUMN ProRata DOUBLE;"
                    Else
                        ' FLOAT without a size is the 8-byte SQL Server type that pairs with
                        ' Access DOUBLE.
                        sSQL = "ALTER TABLE dbo.[Performance TypeS] ADD ProRata FLOAT"
                    End If
                    ' A failure adding ProRata ends the run before AmountPerUnit, Holiday and the
                    ' rest of this table are reached.
                    BLLDF.ExecuteSQL(Declares.Database.Internal, sSQL)
                End If

                'change as from 1.2.26.------------------------------
                SchemaRow = SchemaTableT.Select("TABLE_NAME = 'Performance TypeS' AND COLUMN_NAME = 'AmountPerUnit'")
                ' As with CC, DATA_TYPE is read only when the AmountPerUnit column is found in the
                ' schema rows.
                If SchemaRow.Length > 0 Then
                    nDataType = CInt(SchemaRow(0)("DATA_TYPE"))
                End If
                ' Access DOUBLE and SQL Server FLOAT both report OleDbType.Double, so once the
                ' change is made either backend skips it on later runs.
                If (nDataType <> OleDbType.Double) Then
                    'it isn't the right type....change this type
                    If g_nDatabaseType = 0 Then
                        ' Example: an AmountPerUnit column reported as 3 (Integer) differs from 5
                        ' (Double), so this statement runs. One already reported as 5 is left
                        ' alone.
                        sSQL = "ALTER TABLE [Performance TypeS] ALTER COLUMN AmountPerUnit DOUBLE;"
                    ElseIf g_nDatabaseType = 1 Then
                        ' Every stored value must convert to FLOAT. One that does not makes
                        ' the ALTER throw, and the run ends with False.
                        sSQL = "ALTER TABLE dbo.[Performance TypeS] ALTER COLUMN AmountPerUnit FLOAT"
                    End If
                    BLLDF.ExecuteSQL(Declares.Database.Internal, sSQL)
                End If
                'change as from 1.2.27.------------------------------
                SchemaRow = SchemaTableT.Select("TABLE_NAME = 'Performance TypeS' AND COLUMN_NAME = 'Holiday'")
                ' On either backend, each BIT column in this method gets DEFAULT 0, so a row
                ' inserted later without naming the column stores 0.
                fExist = (SchemaRow.Length > 0)
                If Not fExist Then
                    If g_nDatabaseType = 0 Then
                        ' The Access form allows null, while the SQL Server form is NOT NULL.
                        ' There the DEFAULT 0 lets the column be added to a table that already
                        ' has rows, and those rows get 0.
                        sSQL = "ALTER TABLE [Performance TypeS] ADD COLUMN Holiday BIT DEFAULT 0 NULL;"
                    Else
                        sSQL = "ALTER TABLE dbo.[Performance TypeS] ADD Holiday [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(Declares.Database.Internal, sSQL)
                End If
                '--------------------------------
                SchemaRow = SchemaTableT.Select("TABLE_NAME = 'Performance TypeS' AND COLUMN_NAME = 'ToInvoice'")
                ' ToInvoice is checked independently of Holiday. A table that already has one of
                ' them but not the other gets only the missing column added.
                fExist = (SchemaRow.Length > 0)
                If Not fExist Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [Performance TypeS] ADD COLUMN ToInvoice BIT DEFAULT 0 NULL;"
                    Else
                        sSQL = "ALTER TABLE dbo.[Performance TypeS] ADD ToInvoice [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(Declares.Database.Internal, sSQL)
                End If

                '---------------------------------------------------------


                'change as from 1.2.58----------------------------
                SchemaRow = SchemaTableT.Select("TABLE_NAME = 'Performance TypeS' AND COLUMN_NAME = 'PerfGroupCode'")
                ' PerfGroupCode is plain 10-character text with no default, so rows that existed
                ' before the ADD hold NULL in it.
                fExist = (SchemaRow.Length > 0)
                If Not fExist Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [Performance TypeS] ADD COLUMN PerfGroupCode TEXT(10);"
                    Else
                        sSQL = "ALTER TABLE dbo.[Performance TypeS] ADD PerfGroupCode [NVARCHAR](10)"
                    End If
                    BLLDF.ExecuteSQL(Declares.Database.Internal, sSQL)
                End If
                'change as from 1.2.60----------------------------
                SchemaRow = SchemaTableT.Select("TABLE_NAME = 'Performance TypeS' AND COLUMN_NAME = 'DATransferred'")
                ' DATransferred follows the same BIT pattern as Holiday and ToInvoice: nullable
                ' with DEFAULT 0 on Access, and NOT NULL DEFAULT 0 on SQL Server.
                fExist = (SchemaRow.Length > 0)
                If Not fExist Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [Performance TypeS] ADD COLUMN DATransferred BIT DEFAULT 0 NULL;"
                    Else
                        sSQL = "ALTER TABLE dbo.[Performance TypeS] ADD DATransferred [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(Declares.Database.Internal, sSQL)
                End If
                SchemaRow = SchemaTableT.Select("TABLE_NAME = 'Performance TypeS' AND COLUMN_NAME = 'DATransferredColor'")
                fExist = (SchemaRow.Length > 0)
                If Not fExist Then
                    If g_nDatabaseType = 0 Then
                        ' Two characters is the fixed width of this column on both backends;
                        ' longer values will not fit.
                        sSQL = "ALTER TABLE [Performance TypeS] ADD COLUMN DATransferredColor TEXT(2);"
                    Else
                        ' The type name is written in lower case here. SQL Server type names are
                        ' not case sensitive, so this is the same type as [NVARCHAR] in the other
                        ' statements.
                        sSQL = "ALTER TABLE dbo.[Performance TypeS] ADD DATransferredColor [nvarchar](2)"
                    End If
                    BLLDF.ExecuteSQL(Declares.Database.Internal, sSQL)
                End If
                '-----------------------------------------------
            End If

            'TechnicalPersonS
            'change as from 1.2.19.------------------------------
            SchemaRow = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS' AND COLUMN_NAME = 'UserGrp'")
            ' Unlike the two blocks above, the TechnicalPersonS steps have no table-existence
            ' test. When that table is absent, no column row is found, the first ADD runs against
            ' a missing table, and the exception ends the run with False.
            fExist = (SchemaRow.Length > 0)
            If Not fExist Then
                If g_nDatabaseType = 0 Then
                    ' The brackets around UserGrp only delimit the identifier. Both backends
                    ' accept them, and they do not become part of the column name.
                    sSQL = "ALTER TABLE [TechnicalPersonS] ADD COLUMN [UserGrp] LONG;"
                Else
                    sSQL = "ALTER TABLE dbo.[TechnicalPersonS] ADD [UserGrp] INT"
                End If
                BLLDF.ExecuteSQL(Declares.Database.Internal, sSQL)
            End If
            '--------------------------------
            SchemaRow = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS' AND COLUMN_NAME = 'Inactive'")
            ' Inactive uses the same BIT DEFAULT 0 pair as the Performance TypeS flags, so on SQL
            ' Server every existing person row reads 0.
            fExist = (SchemaRow.Length > 0)
            If Not fExist Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [TechnicalPersonS] ADD COLUMN Inactive BIT DEFAULT 0 NULL;"
                Else
                    sSQL = "ALTER TABLE dbo.[TechnicalPersonS] ADD Inactive [BIT] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(Declares.Database.Internal, sSQL)
            End If

            '---------------------------------------------------------
            'Change as from 1.2.21---------------------------

            SchemaRow = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS' AND COLUMN_NAME = 'Name1'")
            ' Name1 and Firstname below are both 50-character text columns with no default.
            fExist = (SchemaRow.Length > 0)
            If Not fExist Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [TechnicalPersonS] ADD COLUMN Name1 TEXT(50);"
                Else
                    sSQL = "ALTER TABLE dbo.[TechnicalPersonS] ADD Name1 [NVARCHAR](50)"
                End If
                BLLDF.ExecuteSQL(Declares.Database.Internal, sSQL)
            End If
            'change as from 1.2.26.----------------------------
            SchemaRow = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS' AND COLUMN_NAME = 'Firstname'")
            ' Steps run in the order they appear here, not in the order of the version labels;
            ' this 1.2.26 step comes before the 1.2.22 steps. Each step touches only its own
            ' column, so none of them relies on an earlier one.
            fExist = (SchemaRow.Length > 0)
            If Not fExist Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [TechnicalPersonS] ADD COLUMN Firstname TEXT(50);"
                Else
                    sSQL = "ALTER TABLE dbo.[TechnicalPersonS] ADD Firstname [NVARCHAR](50)"
                End If
                BLLDF.ExecuteSQL(Declares.Database.Internal, sSQL)
            End If

            '---------------------------------------------------------
            'Change as from 1.2.22---------------------------

            SchemaRow = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS' AND COLUMN_NAME = 'Phone'")
            ' Phone and Phone2 share a 20-character limit on both backends. Neither has a default,
            ' so existing rows hold NULL.
            fExist = (SchemaRow.Length > 0)
            If Not fExist Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [TechnicalPersonS] ADD COLUMN Phone TEXT(20);"
                Else
                    sSQL = "ALTER TABLE dbo.[TechnicalPersonS] ADD Phone [NVARCHAR](20)"
                End If
                BLLDF.ExecuteSQL(Declares.Database.Internal, sSQL)
            End If
            SchemaRow = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS' AND COLUMN_NAME = 'Phone2'")
            fExist = (SchemaRow.Length > 0)
            If Not fExist Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [TechnicalPersonS] ADD COLUMN Phone2 TEXT(20);"
                Else
                    sSQL = "ALTER TABLE dbo.[TechnicalPersonS] ADD Phone2 [NVARCHAR](20)"
                End If
                BLLDF.ExecuteSQL(Declares.Database.Internal, sSQL)
            End If
            SchemaRow = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS' AND COLUMN_NAME = 'Email'")
            ' Email allows up to 100 characters on both backends, the widest fixed-size text
            ' column added to TechnicalPersonS apart from WebID.
            fExist = (SchemaRow.Length > 0)
            If Not fExist Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [TechnicalPersonS] ADD COLUMN Email TEXT(100);"
                Else
                    sSQL = "ALTER TABLE dbo.[TechnicalPersonS] ADD Email [NVARCHAR](100)"
                End If
                BLLDF.ExecuteSQL(Declares.Database.Internal, sSQL)
            End If

            SchemaRow = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS' AND COLUMN_NAME = 'Memo'")
            fExist = (SchemaRow.Length > 0)
            If Not fExist Then
                If g_nDatabaseType = 0 Then
                    ' Memo is bracketed because MEMO is also the Access type name used in the
                    ' same statement.
                    sSQL = "ALTER TABLE [TechnicalPersonS] ADD COLUMN [Memo] MEMO;"
                Else
                    ' ntext is the SQL Server counterpart of the Access MEMO type for long
                    ' Unicode text.
                    sSQL = "ALTER TABLE dbo.[TechnicalPersonS] ADD [Memo] [ntext]"
                End If
                BLLDF.ExecuteSQL(Declares.Database.Internal, sSQL)
            End If

            SchemaRow = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS' AND COLUMN_NAME = 'StartDate'")
            fExist = (SchemaRow.Length > 0)
            If Not fExist Then
                If g_nDatabaseType = 0 Then
                    ' On SQL Server the statement ends with a semicolon, which T-SQL accepts but
                    ' does not need. The other SQL Server ADD statements here mostly leave it out.
                    sSQL = "ALTER TABLE [TechnicalPersonS] ADD COLUMN StartDate DATE;"
                Else
                    ' DATETIME pairs with Access DATE, which also stores a time of day.
                    sSQL = "ALTER TABLE dbo.[TechnicalPersonS] ADD StartDate DATETIME;"
                End If
                BLLDF.ExecuteSQL(Declares.Database.Internal, sSQL)
            End If
            SchemaRow = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS' AND COLUMN_NAME = 'StartBalance'")
            ' StartBalance, TechPercent, ShouldHours, AllowedUT and AllowedOT all use the
            ' DOUBLE/FLOAT pair and have no default.
            fExist = (SchemaRow.Length > 0)
            If Not fExist Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [TechnicalPersonS] ADD COLUMN StartBalance DOUBLE;"
                Else
                    sSQL = "ALTER TABLE dbo.[TechnicalPersonS] ADD StartBalance FLOAT"
                End If
                BLLDF.ExecuteSQL(Declares.Database.Internal, sSQL)
            End If

            '---------------------------------------------------------
            'change as from 1.2.53----------------------------
            SchemaRow = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS' AND COLUMN_NAME = 'EmployeeNr'")
            ' EmployeeNr is a 32-bit integer column (LONG/INT) with no NOT NULL constraint, so
            ' existing rows hold NULL until a value is written.
            fExist = (SchemaRow.Length > 0)
            If Not fExist Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [TechnicalPersonS] ADD COLUMN EmployeeNr LONG;"
                Else
                    sSQL = "ALTER TABLE dbo.[TechnicalPersonS] ADD EmployeeNr INT"
                End If
                BLLDF.ExecuteSQL(Declares.Database.Internal, sSQL)
            End If
            SchemaRow = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS' AND COLUMN_NAME = 'TechPercent'")
            fExist = (SchemaRow.Length > 0)
            If Not fExist Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [TechnicalPersonS] ADD COLUMN TechPercent DOUBLE;"
                Else
                    sSQL = "ALTER TABLE dbo.[TechnicalPersonS] ADD TechPercent FLOAT"
                End If
                BLLDF.ExecuteSQL(Declares.Database.Internal, sSQL)
            End If
            '-----------------------------------------------
            SchemaRow = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS' AND COLUMN_NAME = 'TechMon'")
            ' The seven weekday flags TechMon through TechSun are separate steps. Example: if the
            ' TechWed ALTER throws, TechMon and TechTue stay added, TechThu through TechSun and
            ' everything after them are not reached, and the method returns False.
            fExist = (SchemaRow.Length > 0)
            If Not fExist Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [TechnicalPersonS] ADD COLUMN TechMon BIT DEFAULT 0 NULL;"
                Else
                    sSQL = "ALTER TABLE dbo.[TechnicalPersonS] ADD TechMon [BIT] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(Declares.Database.Internal, sSQL)
            End If

            SchemaRow = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS' AND COLUMN_NAME = 'TechTue'")
            fExist = (SchemaRow.Length > 0)
            If Not fExist Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [TechnicalPersonS] ADD COLUMN TechTue BIT DEFAULT 0 NULL;"
                Else
                    sSQL = "ALTER TABLE dbo.[TechnicalPersonS] ADD TechTue [BIT] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(Declares.Database.Internal, sSQL)
            End If

            SchemaRow = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS' AND COLUMN_NAME = 'TechWed'")
            fExist = (SchemaRow.Length > 0)
            If Not fExist Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [TechnicalPersonS] ADD COLUMN TechWed BIT DEFAULT 0 NULL;"
                Else
                    sSQL = "ALTER TABLE dbo.[TechnicalPersonS] ADD TechWed [BIT] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(Declares.Database.Internal, sSQL)
            End If

            SchemaRow = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS' AND COLUMN_NAME = 'TechThu'")
            fExist = (SchemaRow.Length > 0)
            If Not fExist Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [TechnicalPersonS] ADD COLUMN TechThu BIT DEFAULT 0 NULL;"
                Else
                    sSQL = "ALTER TABLE dbo.[TechnicalPersonS] ADD TechThu [BIT] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(Declares.Database.Internal, sSQL)
            End If

            SchemaRow = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS' AND COLUMN_NAME = 'TechFri'")
            fExist = (SchemaRow.Length > 0)
            If Not fExist Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [TechnicalPersonS] ADD COLUMN TechFri BIT DEFAULT 0 NULL;"
                Else
                    sSQL = "ALTER TABLE dbo.[TechnicalPersonS] ADD TechFri [BIT] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(Declares.Database.Internal, sSQL)
            End If
            '--------------------------------------------
            SchemaRow = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS' AND COLUMN_NAME = 'TechSat'")
            fExist = (SchemaRow.Length > 0)
            If Not fExist Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [TechnicalPersonS] ADD COLUMN TechSat BIT DEFAULT 0 NULL;"
                Else
                    sSQL = "ALTER TABLE dbo.[TechnicalPersonS] ADD TechSat [BIT] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(Declares.Database.Internal, sSQL)
            End If

            SchemaRow = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS' AND COLUMN_NAME = 'TechSun'")
            fExist = (SchemaRow.Length > 0)
            If Not fExist Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [TechnicalPersonS] ADD COLUMN TechSun BIT DEFAULT 0 NULL;"
                Else
                    sSQL = "ALTER TABLE dbo.[TechnicalPersonS] ADD TechSun [BIT] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(Declares.Database.Internal, sSQL)
            End If

            '--------------------------------
            SchemaRow = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS' AND COLUMN_NAME = 'ShouldHours'")
            ' The SQL Server form has two spaces before FLOAT. The extra whitespace does not
            ' change the statement, and the same holds for AllowedUT, AllowedOT and AMPM.
            fExist = (SchemaRow.Length > 0)
            If Not fExist Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [TechnicalPersonS] ADD COLUMN ShouldHours DOUBLE;"
                Else
                    sSQL = "ALTER TABLE dbo.[TechnicalPersonS] ADD ShouldHours  FLOAT"
                End If
                BLLDF.ExecuteSQL(Declares.Database.Internal, sSQL)
            End If


            '---------------------------------------------------------
            'change as from 1.2.71----------------------------
            SchemaRow = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS' AND COLUMN_NAME = 'AllowedUT'")
            fExist = (SchemaRow.Length > 0)
            If Not fExist Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [TechnicalPersonS] ADD COLUMN AllowedUT DOUBLE;"
                Else
                    sSQL = "ALTER TABLE dbo.[TechnicalPersonS] ADD AllowedUT  FLOAT"
                End If
                BLLDF.ExecuteSQL(Declares.Database.Internal, sSQL)
            End If
            SchemaRow = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS' AND COLUMN_NAME = 'AllowedOT'")
            fExist = (SchemaRow.Length > 0)
            If Not fExist Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [TechnicalPersonS] ADD COLUMN AllowedOT DOUBLE;"
                Else
                    sSQL = "ALTER TABLE dbo.[TechnicalPersonS] ADD AllowedOT  FLOAT"
                End If
                BLLDF.ExecuteSQL(Declares.Database.Internal, sSQL)
            End If
            '-----------------------------------------------


            '---------------------------------------------------------
            'change as from 1.2.72----------------------------
            SchemaRow = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS' AND COLUMN_NAME = 'BirthDate'")
            ' BirthDate uses the same DATE/DATETIME pair as StartDate, and existing rows hold
            ' NULL.
            fExist = (SchemaRow.Length > 0)
            If Not fExist Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [TechnicalPersonS] ADD COLUMN BirthDate DATE;"
                Else
                    sSQL = "ALTER TABLE dbo.[TechnicalPersonS] ADD BirthDate DATETIME;"
                End If
                BLLDF.ExecuteSQL(Declares.Database.Internal, sSQL)
            End If
            'PlanSchedule
            SchemaRow = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'AMPM'")
            ' PlanSchedule also has no table-existence test. If the table is absent, this ADD
            ' throws and the run returns False before WebID and the final two steps.
            fExist = (SchemaRow.Length > 0)
            If Not fExist Then
                If g_nDatabaseType = 0 Then
                    ' AMPM holds at most two characters on both backends, and it has no default.
                    sSQL = "ALTER TABLE [PlanSchedule] ADD COLUMN AMPM TEXT(2);"
                Else
                    sSQL = "ALTER TABLE dbo.[PlanSchedule] ADD AMPM  [NVARCHAR](2)"
                End If
                BLLDF.ExecuteSQL(Declares.Database.Internal, sSQL)
            End If
            '---------------------------------------------------------
            'Change as from 1.4---------------------------
            SchemaRow = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS' AND COLUMN_NAME = 'WebID'")
            ' Unlike the other ADD steps, this one assigns sSQL only when g_nDatabaseType is 0 or
            ' 1. In the Access form, the space between TEXT and (128) is allowed.
            fExist = (SchemaRow.Length > 0)
            If Not fExist Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [TechnicalPersonS] ADD COLUMN WebID TEXT (128);"
                ElseIf g_nDatabaseType = 1 Then
                    sSQL = "ALTER TABLE dbo.[TechnicalPersonS] ADD WebID [NVARCHAR](128)"
                End If
                BLLDF.ExecuteSQL(Declares.Database.Internal, sSQL)
            End If
            '---------------------------------------------------------
            'Change as from 2.0.03.26
            SchemaRow = SchemaTableT.Select("TABLE_NAME = 'ServiceReporting' AND COLUMN_NAME = 'FinalDA'")
            ' FinalDA sits outside the ServiceReporting existence block. When ServiceReporting is
            ' absent, this ADD runs against a missing table and the run ends with False.
            fExist = (SchemaRow.Length > 0)
            If Not fExist Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [ServiceReporting] ADD COLUMN FinalDA BIT DEFAULT 0 NULL;"
                Else
                    sSQL = "ALTER TABLE dbo.[ServiceReporting] ADD FinalDA [BIT] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(Declares.Database.Internal, sSQL)
            End If
            SchemaRow = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS' AND COLUMN_NAME = 'FinalDADate'")
            fExist = (SchemaRow.Length > 0)
            If Not fExist Then
                If g_nDatabaseType = 0 Then
                    ' FinalDADate is added to TechnicalPersonS, not to ServiceReporting where
                    ' FinalDA goes, so it must be looked up under TechnicalPersonS.
                    sSQL = "ALTER TABLE [TechnicalPersonS] ADD COLUMN FinalDADate DATE;"
                Else
                    sSQL = "ALTER TABLE dbo.[TechnicalPersonS] ADD FinalDADate DATETIME;"
                End If
                BLLDF.ExecuteSQL(Declares.Database.Internal, sSQL)
            End If
            '---------------------------------------------------------
            fRetValue = True
        Catch ex As Exception

        End Try
        ' Returns True only when the Try ran to its end. It returns False after any caught
        ' exception, with whatever statements ran before the failure still in place.
        Return fRetValue

    End Function

End Class
