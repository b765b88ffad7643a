' Schema-upgrade steps for the ctsGL partial class. Each CheckNN function looks up table and
' column rows in the in-memory SchemaTableT, and only when a column is missing, too short or of
' another type does it build an ALTER TABLE statement and run it through BLLDF.ExecuteSQL. The
' statement text depends on g_nDatabaseType: 0 produces Jet/Access syntax (ADD COLUMN, TEXT(n),
' LONG) and 1 produces SQL Server syntax (dbo. prefix, NVARCHAR(n), INT). Every check returns True
' only when its Try body finishes; an exception is swallowed and leaves False, with that
' function's earlier statements already applied. CorrectVATSeqA chains three VAT-sequence repair
' steps, of which Step3 walks the bad-voucher list and hands each voucher's MLG005T lines to
' ProcessNonSplit_Step3.
Imports quanoNex
Imports vallaTro
Imports ixleNia
Imports melraNo
Imports fenmeTia
Imports fennoNex

Partial Public Class ctsGL

#Region "Declarations"

    '---------------------------------------------------------------------------------------------------------------------------------------
    '---------------------------------------------------------------------------------------------------------------------------------------
    '--                                                       DEFINITIONS
    '--
    '--
    '--
    '--
    '---------------------------------------------------------------------------------------------------------------------------------------
    '------------------------                                    LOCAL FUNCTIONS DECLARE

#End Region
#Region "PatchUpgradeDBfXX"
    '------------------------- Fix Groups
    '------------------------- Check MLG005 ---------------------- 46
    '------------------------- Check MLG005T --------------------- 45
    '------------------------- Check Audit ----------------------- 44
    '------------------------- Check Audit AFTER UPDATE ---------- 43
    '------------------------- MLG005 add AFTER UPDATE ----------- 42
    '------------------------- MLG005T add AFTER UPDATE ---------- 41
    '------------------------- Check DB41 -----------------------
    '------------------------- Check DB42 -----------------------
    '------------------------- Check DB43 -----------------------
    '------------------------- Check DB44 -----------------------
    '------------------------- Check DB45 MLG005T----------------
    '------------------------- Check DB46 MLG005 ----------------
    '------------------------- Check47 MLG005 Add Inactive Field
    '------------------------- Check48 RecurringBooking VAT
    '------------------------- Check49 MLG001 Tranfee Additions
    '------------------------- Check50 RecItems CopyFrom/True
    '------------------------- TRansient MLG001 and Chart Of Accts
    '------------------------- Locked Until in MLG001 and Chart Of Accounts
    '------------------------- Add Fields to Recurring Bookings for RecurBooking Refinements
    '------------------------- CostCategories Add ReportDesc Text Field for Report Generator
    '------------------------- Change Field size MLG001 Chgtext from 30 to 50
    '------------------------- Change Field size MLG003 Chgtext from 30 to 50
    '------------------------- Change Chart of Accounts Add Field LinkKA
    '------------------------- Change Fields to variuable length character
    '------------------------- Change MLGTree Add Field to variuable length character
    '------------------------- These Must Stay on the Top of the Patch so the order must be adjusted
    '------------------------- whenever there is a patch added
    '------------------------- CHECK VAT SEQUENCE NR of BOOKINGS
    '------------------------- Change Chart of Accounts Vouchers Descrition from 35 to 50
#End Region

    ''' <summary>
    ''' Brings Chart of Accounts, MLG001, MLG003, Chart Categories and MLGTree in line. LinkKA
    ''' becomes an integer column whether it existed with another type or was missing, and seven
    ''' text columns are widened to 50 characters when their reported maximum length is below 50.
    ''' The steps run in order inside one Try, so an exception in an early step skips all later ones
    ''' and the function returns False.
    ''' </summary>
    Private Function Check55() As Boolean
        Dim bResult As Boolean
        Dim oView As DataView = Nothing
        Dim sSQL As String = String.Empty
        Dim FieldRows() As DataRow
        Dim lDType As Integer
        Dim lLen As Integer

        bResult = False

        Try


            ' A table with no rows in SchemaTableT is treated as absent, so the LinkKA steps are
            ' skipped for a database that lacks Chart of Accounts.
            FieldRows = SchemaTableT.Select("TABLE_NAME = 'Chart of Accounts'")


            If FieldRows.Length > 0 Then

                FieldRows = SchemaTableT.Select("TABLE_NAME = 'Chart of Accounts' AND COLUMN_NAME = 'LinkKA'")

                If FieldRows.Length > 0 Then
                    ' DATA_TYPE is read only when the LinkKA row exists; otherwise lDType stays 0,
                    ' but the FieldRows.Length > 0 test on the next statement already makes the
                    ' result False.
                    lDType = FieldRows(0)("DATA_TYPE")
                Else
                    'LinkKA - Field not there 
                End If
                ' Only an existing LinkKA whose DATA_TYPE differs from 3 is altered: a reported 3
                ' gives False and nothing runs, while any other code rewrites the column type.
                bResult = FieldRows.Length > 0 AndAlso lDType <> 3
                If bResult Then
                    ' Only the values 0 and 1 build a statement here; the two branches differ in
                    ' the ALTER COLUMN form, the dbo. prefix and the type keyword.
                    If g_nDatabaseType = 0 Then
                        ' LONG in Access and INT in SQL Server both give a 32-bit integer column,
                        ' so both dialects end with the same column type.
                        sSQL = "ALTER TABLE [Chart of Accounts] " & _
                          " ALTER COLUMN LinkKA LONG;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[Chart of Accounts] " & _
                          " ALTER COLUMN LinkKA INT"

                    End If
                    ' The same enumDatabaseUsed.AccessDB target is passed for both dialects; only
                    ' the SQL text carries the difference.
                    BLLDF.ExecuteSQL(enumDatabaseUsed.AccessDB, sSQL)
                End If
            End If

            ' Second LinkKA pass, which adds the column when it is missing. Its condition (no
            ' LinkKA row) is the opposite of the alter pass above (a LinkKA row with another
            ' type), so for one set of schema rows at most one of the two passes runs.
            FieldRows = SchemaTableT.Select("TABLE_NAME = 'Chart of Accounts'")


            If FieldRows.Length > 0 Then

                FieldRows = SchemaTableT.Select("TABLE_NAME = 'Chart of Accounts' AND COLUMN_NAME = 'LinkKA'")
                ' True only when no LinkKA row exists: a Length of 0 gives True, 1 gives False.
                bResult = FieldRows.Length <= 0
                If bResult Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [Chart of Accounts] " & _
                          "ADD COLUMN LinkKA LONG;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[Chart of Accounts] " & _
                          "ADD LinkKA INT"

                    End If
                    BLLDF.ExecuteSQL(enumDatabaseUsed.AccessDB, sSQL)
                End If
            End If

            ' There is no table-existence test here; a missing table simply yields no column row,
            ' which makes the condition below False.
            FieldRows = SchemaTableT.Select("TABLE_NAME = 'Chart of Accounts' AND COLUMN_NAME = 'Description'")
            If FieldRows.Length > 0 Then
                ' Assigning a DBNull length to the Integer throws, which ends the whole function
                ' in the Catch with False.
                lLen = FieldRows(0)("CHARACTER_MAXIMUM_LENGTH")
            End If
            ' lLen can still hold a value from an earlier step, but the FieldRows.Length > 0 guard
            ' keeps it from being used when the column is missing. For example, a length of 35
            ' gives True and the column is widened to 50, while 50 or more leaves it unchanged, so
            ' columns are never shortened.
            bResult = FieldRows.Length > 0 AndAlso lLen < 50
            If bResult Then
                ' Unlike the LinkKA steps, this uses Else, so every non-zero type gets the
                ' NVARCHAR form, and no dbo. prefix is written.
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [Chart of Accounts] " & _
                         "ALTER COLUMN [Description] TEXT(50);"
                Else
                    sSQL = "ALTER TABLE [Chart of Accounts] " & _
                         "ALTER COLUMN [Description] [NVARCHAR](50);"
                End If
                BLLDF.ExecuteSQL(enumDatabaseUsed.AccessDB, sSQL)
            End If

            FieldRows = SchemaTableT.Select("TABLE_NAME = 'MLG001'")
            If FieldRows.Length > 0 Then
                ' The column looked up in MLG001 is Chatext, spelled differently from the MLG003
                ' column Chgtext below, and both the lookup and the ALTER use that exact name.
                FieldRows = SchemaTableT.Select("TABLE_NAME = 'MLG001' AND COLUMN_NAME = 'Chatext'")

                If FieldRows.Length > 0 Then
                    lLen = FieldRows(0)("CHARACTER_MAXIMUM_LENGTH")
                End If
                bResult = FieldRows.Length > 0 AndAlso lLen < 50
                If bResult Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [MLG001] " & _
                             "ALTER COLUMN [Chatext] TEXT(50);"
                    Else
                        sSQL = "ALTER TABLE [MLG001] " & _
                             "ALTER COLUMN [Chatext] [NVARCHAR](50);"
                    End If
                    BLLDF.ExecuteSQL(enumDatabaseUsed.AccessDB, sSQL)
                End If
            End If
            ' MLG003 is gated on the table first, so an absent table costs only this one lookup.
            FieldRows = SchemaTableT.Select("TABLE_NAME = 'MLG003'")

            If FieldRows.Length > 0 Then
                FieldRows = SchemaTableT.Select("TABLE_NAME = 'MLG003' AND COLUMN_NAME = 'Chgtext'")

                If FieldRows.Length > 0 Then
                    lLen = FieldRows(0)("CHARACTER_MAXIMUM_LENGTH")
                End If
                bResult = FieldRows.Length > 0 AndAlso lLen < 50
                If bResult Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [MLG003] " & _
                             "ALTER COLUMN [Chgtext] TEXT(50);"
                    Else
                        sSQL = "ALTER TABLE [MLG003] " & _
                             "ALTER COLUMN [Chgtext] [NVARCHAR](50);"
                    End If
                    BLLDF.ExecuteSQL(enumDatabaseUsed.AccessDB, sSQL)
                End If
            End If

            ' Like the Chart of Accounts Description step, this has no separate table test; a
            ' missing Chart Categories table gives no row and no statement.
            FieldRows = SchemaTableT.Select("TABLE_NAME = 'Chart Categories' AND COLUMN_NAME = 'Description'")
            If FieldRows.Length > 0 Then
                lLen = FieldRows(0)("CHARACTER_MAXIMUM_LENGTH")
            End If
            bResult = FieldRows.Length > 0 AndAlso lLen < 50
            If bResult Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [Chart Categories] " & _
                         "ALTER COLUMN [Description] TEXT(50);"
                Else
                    sSQL = "ALTER TABLE [Chart Categories] " & _
                         "ALTER COLUMN [Description] [NVARCHAR](50);"
                End If
                BLLDF.ExecuteSQL(enumDatabaseUsed.AccessDB, sSQL)
            End If

            'Class Text
            FieldRows = SchemaTableT.Select("TABLE_NAME = 'MLGTree' AND COLUMN_NAME = 'Class Text'")
            ' The three MLGTree column names contain spaces, and the square brackets in the
            ' statements keep them as single identifiers.
            If FieldRows.Length > 0 Then
                lLen = FieldRows(0)("CHARACTER_MAXIMUM_LENGTH")
            End If
            bResult = FieldRows.Length > 0 AndAlso lLen < 50
            If bResult Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [MLGTree] " & _
                         "ALTER COLUMN [Class Text] TEXT(50);"
                Else
                    sSQL = "ALTER TABLE [MLGTree] " & _
                         "ALTER COLUMN [Class Text] [NVARCHAR](50);"
                End If
                BLLDF.ExecuteSQL(enumDatabaseUsed.AccessDB, sSQL)
            End If

            'Group Text
            FieldRows = SchemaTableT.Select("TABLE_NAME = 'MLGTree' AND COLUMN_NAME = 'Group Text'")
            If FieldRows.Length > 0 Then
                lLen = FieldRows(0)("CHARACTER_MAXIMUM_LENGTH")
            End If
            bResult = FieldRows.Length > 0 AndAlso lLen < 50
            If bResult Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [MLGTree] " & _
                         "ALTER COLUMN [Group Text] TEXT(50);"
                Else
                    sSQL = "ALTER TABLE [MLGTree] " & _
                         "ALTER COLUMN [Group Text] [NVARCHAR](50);"
                End If
                BLLDF.ExecuteSQL(enumDatabaseUsed.AccessDB, sSQL)
            End If

            'Subgroup Text
            FieldRows = SchemaTableT.Select("TABLE_NAME = 'MLGTree' AND COLUMN_NAME = 'Subgroup Text'")
            If FieldRows.Length > 0 Then
                lLen = FieldRows(0)("CHARACTER_MAXIMUM_LENGTH")
            End If
            bResult = FieldRows.Length > 0 AndAlso lLen < 50
            If bResult Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [MLGTree] " & _
                         "ALTER COLUMN [Subgroup Text] TEXT(50);"
                Else
                    sSQL = "ALTER TABLE [MLGTree] " & _
                         "ALTER COLUMN [Subgroup Text] [NVARCHAR](50);"
                End If
                BLLDF.ExecuteSQL(enumDatabaseUsed.AccessDB, sSQL)
            End If
            ' Reached only when every step above finished without an exception; this is the only
            ' path on which the function returns True.
            Check55 = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Adds a 10-character ReportDesc text column to Chart of Accounts when the table exists and
    ''' the column does not. With the column already present it runs no SQL and still returns True.
    ''' </summary>
    Private Function Check54() As Boolean
        Dim bResult As Boolean
        Dim oView As DataView = Nothing
        bResult = False

        Try


            Dim FieldRows() As DataRow = SchemaTableT.Select("TABLE_NAME = 'Chart of Accounts'")


            If FieldRows.Length > 0 Then

                FieldRows = SchemaTableT.Select("TABLE_NAME = 'Chart of Accounts' AND COLUMN_NAME = 'ReportDesc'")

                ' True when no ReportDesc row exists, so running the check again after a
                ' successful add does nothing.
                bResult = FieldRows.Length <= 0
                Dim sSQL As String = String.Empty
                If bResult Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [Chart of Accounts] " & _
                          "ADD COLUMN ReportDesc TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[Chart of Accounts] " & _
                          "ADD ReportDesc [NVARCHAR](10)"

                    End If
                    BLLDF.ExecuteSQL(enumDatabaseUsed.AccessDB, sSQL)

                End If
            End If
            Check54 = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Adds a LockedUntil DATETIME column to Chart of Accounts and to MLG001, each only when its
    ''' table exists and lacks the column. The two parts are independent, so a database that already
    ''' has the column in one table gets it added only to the other.
    ''' </summary>
    Private Function Check53() As Boolean
        Dim bResult As Boolean = False

        Try


            Dim FieldRows() As DataRow = SchemaTableT.Select("TABLE_NAME = 'Chart of Accounts'")


            If FieldRows.Length > 0 Then

                FieldRows = SchemaTableT.Select("TABLE_NAME = 'Chart of Accounts' AND COLUMN_NAME = 'LockedUntil'")

                bResult = FieldRows.Length <= 0
                Dim sSQL As String = String.Empty
                If bResult Then
                    If g_nDatabaseType = 0 Then
                        ' DATETIME is the same keyword in both dialects; only ADD COLUMN versus
                        ' ADD and the dbo. prefix differ.
                        sSQL = "ALTER TABLE [Chart of Accounts] " & _
                          "ADD COLUMN LockedUntil DATETIME;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[Chart of Accounts] " & _
                          "ADD LockedUntil DATETIME"

                    End If
                    BLLDF.ExecuteSQL(enumDatabaseUsed.AccessDB, sSQL)

                End If
            End If


            FieldRows = SchemaTableT.Select("TABLE_NAME = 'MLG001'")
            If FieldRows.Length > 0 Then
                FieldRows = SchemaTableT.Select("TABLE_NAME = 'MLG001' AND COLUMN_NAME = 'LockedUntil'")
                bResult = FieldRows.Length <= 0
                ' This sSQL is declared in the scope of a separate If block, so it starts empty
                ' for MLG001.
                Dim sSQL As String = String.Empty
                If bResult Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLG001 " & _
                          "ADD COLUMN LockedUntil DATETIME;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.MLG001 " & _
                          "ADD LockedUntil DATETIME"

                    End If
                    BLLDF.ExecuteSQL(enumDatabaseUsed.AccessDB, sSQL)
                End If
            End If

            Check53 = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Adds RecPeriodShow, RecPeriodText and RecPeriodDate to RecurBooking. Only the absence of
    ''' RecPeriodShow is tested, so the three columns are handled as a set: when RecPeriodShow
    ''' exists, none of the three statements runs.
    ''' </summary>
    Private Function Check52() As Boolean
        Dim bResult As Boolean
        Dim oView As DataView = Nothing
        bResult = False

        Try


            Dim FieldRows() As DataRow = SchemaTableT.Select("TABLE_NAME = 'RecurBooking'")


            If FieldRows.Length > 0 Then

                FieldRows = SchemaTableT.Select("TABLE_NAME = 'RecurBooking' AND COLUMN_NAME = 'RecPeriodShow'")

                bResult = FieldRows.Length <= 0
                Dim sSQL As String = String.Empty
                If bResult Then
                    If g_nDatabaseType = 0 Then
                        ' The Access form declares DEFAULT 0 NULL, so the flag stays nullable
                        ' there.
                        sSQL = "ALTER TABLE [RecurBooking] " & _
                          "ADD COLUMN RecPeriodShow BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = 1 Then
                        ' On SQL Server, adding a NOT NULL BIT column with DEFAULT 0 fills
                        ' existing rows with 0, so old bookings read as unset rather than null.
                        sSQL = "ALTER TABLE dbo.[RecurBooking] " & _
                          "ADD RecPeriodShow BIT NOT NULL DEFAULT 0;"
                    End If
                    ' The statements run one after another; an exception here skips the
                    ' RecPeriodText and RecPeriodDate statements and the function returns False.
                    BLLDF.ExecuteSQL(enumDatabaseUsed.AccessDB, sSQL)

                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE RecurBooking " & _
                          "ADD COLUMN RecPeriodText TEXT(15);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.RecurBooking " & _
                                  "ADD RecPeriodText [NVARCHAR](15)"

                    End If
                    BLLDF.ExecuteSQL(enumDatabaseUsed.AccessDB, sSQL)

                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE RecurBooking " & _
                          "ADD COLUMN RecPeriodDate DATETIME;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.RecurBooking " & _
                                  "ADD RecPeriodDate DATETIME"
                    End If
                    BLLDF.ExecuteSQL(enumDatabaseUsed.AccessDB, sSQL)

                End If
            End If
            Check52 = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Adds a BIT Transcient flag with default 0 to Chart of Accounts and to MLG001, each
    ''' independently and only when its table exists and lacks the column. The lookups and the ALTER
    ''' statements use the exact spelling Transcient.
    ''' </summary>
    Private Function Check51() As Boolean
        Dim bResult As Boolean
        Dim oView As DataView = Nothing
        bResult = False

        Try


            Dim FieldRows() As DataRow = SchemaTableT.Select("TABLE_NAME = 'Chart of Accounts'")
            If FieldRows.Length > 0 Then

                FieldRows = SchemaTableT.Select("TABLE_NAME = 'Chart of Accounts' AND COLUMN_NAME = 'Transcient'")

                bResult = FieldRows.Length <= 0
                Dim sSQL As String = String.Empty
                ' Err.Clear resets the legacy Visual Basic Err object; the Try/Catch in this
                ' function does not read it.
                Err.Clear()
                If bResult Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [Chart of Accounts] " & _
                          "ADD COLUMN Transcient BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[Chart of Accounts] " & _
                          "ADD Transcient BIT NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(enumDatabaseUsed.AccessDB, sSQL)

                    Err.Clear()


                End If
            End If
            FieldRows = SchemaTableT.Select("TABLE_NAME = 'MLG001'")
            If FieldRows.Length > 0 Then
                FieldRows = SchemaTableT.Select("TABLE_NAME = 'MLG001' AND COLUMN_NAME = 'Transcient'")
                ' Evaluated against MLG001 alone, so the result for Chart of Accounts above does
                ' not affect this step.
                bResult = FieldRows.Length <= 0
                Dim sSQL As String = String.Empty
                Err.Clear()
                If bResult Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLG001 " & _
                          "ADD COLUMN Transcient BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.MLG001 " & _
                          "ADD Transcient BIT NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(enumDatabaseUsed.AccessDB, sSQL)

                    Err.Clear()


                End If
            End If
            Check51 = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Adds a RecBookVAT BIT column with default 0 to RecurBooking when the table exists and the
    ''' column is missing, and returns True whether or not anything was added.
    ''' </summary>
    Private Function Check48() As Boolean
        Dim bResult As Boolean
        Dim sSQL As String = String.Empty
        Dim FieldRows() As DataRow
        bResult = False
        Try
            FieldRows = SchemaTableT.Select("TABLE_NAME = 'RecurBooking'")
            If FieldRows.Length > 0 Then
                FieldRows = SchemaTableT.Select("TABLE_NAME = 'RecurBooking' AND COLUMN_NAME = 'RecBookVAT'")

                bResult = FieldRows.Length <= 0
                sSQL = String.Empty
                Err.Clear()
                If bResult Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [RecurBooking] " & _
                                "ADD COLUMN RecBookVAT BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[RecurBooking] " & _
                                "ADD RecBookVAT BIT NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(enumDatabaseUsed.AccessDB, sSQL)

                    Err.Clear()


                End If
            End If
            Check48 = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Adds a RecInactive BIT flag with default 0 to RecurBooking under the same table-then-column
    ''' test as Check48. On SQL Server the NOT NULL DEFAULT gives existing rows the value 0.
    ''' </summary>
    Private Function Check47() As Boolean
        Dim bResult As Boolean
        Dim sSQL As String = String.Empty
        Dim FieldRows() As DataRow
        bResult = False

        Try
            FieldRows = SchemaTableT.Select("TABLE_NAME = 'RecurBooking'")
            If FieldRows.Length > 0 Then
                FieldRows = SchemaTableT.Select("TABLE_NAME = 'RecurBooking' AND COLUMN_NAME = 'RecInactive'")

                bResult = FieldRows.Length <= 0
                sSQL = String.Empty
                Err.Clear()
                If bResult Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [RecurBooking] " & _
                                "ADD COLUMN RecInactive BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[RecurBooking] " & _
                                 "ADD RecInactive BIT NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(enumDatabaseUsed.AccessDB, sSQL)

                    Err.Clear()


                End If
            End If
            Check47 = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Widens MLG005.[Updated By] to 30 characters and the MLG003 columns ChgCode, Chgclass,
    ''' Chggroup and Chgsubgroup to 10 characters, each only when the reported maximum length is
    ''' below the target. Columns already at or above the target are left unchanged.
    ''' </summary>
    Private Function Check46() As Boolean
        Dim bResult As Boolean
        Dim oView As DataView = Nothing
        Dim sSQL As String = String.Empty
        Dim FieldRows() As DataRow
        ' As an Int16, nLen holds lengths up to 32767; a larger or DBNull CHARACTER_MAXIMUM_LENGTH
        ' throws on assignment and ends the function with False.
        Dim nLen As Int16


        bResult = False

        Try

            FieldRows = SchemaTableT.Select("TABLE_NAME = 'MLG005'")
            If FieldRows.Length > 0 Then
                FieldRows = SchemaTableT.Select("TABLE_NAME = 'MLG005' AND COLUMN_NAME = 'Updated By'")
                If FieldRows.Length > 0 Then
                    nLen = FieldRows(0)("CHARACTER_MAXIMUM_LENGTH")
                End If
                ' For example, a length of 20 gives True and the column becomes TEXT(30) or
                ' NVARCHAR(30), while 30 gives False.
                bResult = FieldRows.Length > 0 AndAlso nLen < 30
                If bResult Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLG005 " & _
                                "ALTER COLUMN [Updated By] TEXT(30);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.MLG005 " &
                               "ALTER COLUMN [Updated By] [NVARCHAR](30)"
                    End If
                    BLLDF.ExecuteSQL(enumDatabaseUsed.AccessDB, sSQL)
                End If
            End If

            ' The MLG003 part runs even when MLG005 is missing, because the MLG005 test above
            ' guards only its own block.
            FieldRows = SchemaTableT.Select("TABLE_NAME = 'MLG003'")
            If FieldRows.Length > 0 Then

                FieldRows = SchemaTableT.Select("TABLE_NAME = 'MLG003' AND COLUMN_NAME = 'ChgCode'")

                If FieldRows.Length > 0 Then
                    nLen = FieldRows(0)("CHARACTER_MAXIMUM_LENGTH")
                End If
                ' nLen may still hold the MLG005 length, but the FieldRows.Length guard keeps it
                ' from being used when ChgCode is absent; a ChgCode of length 8 gives True and is
                ' widened to 10.
                bResult = FieldRows.Length > 0 AndAlso nLen < 10
                If bResult Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLG003 " & _
                                 "ALTER COLUMN [ChgCode] TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.MLG003 " &
                                "ALTER COLUMN [ChgCode] [NVARCHAR](10)"

                    End If
                    BLLDF.ExecuteSQL(enumDatabaseUsed.AccessDB, sSQL)
                End If


                'Class
                FieldRows = SchemaTableT.Select("TABLE_NAME = 'MLG003' AND COLUMN_NAME = 'Chgclass'")
                If FieldRows.Length > 0 Then
                    nLen = FieldRows(0)("CHARACTER_MAXIMUM_LENGTH")
                End If
                bResult = FieldRows.Length > 0 AndAlso nLen < 10
                If bResult Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLG003 " & _
                                 "ALTER COLUMN [Chgclass] TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.MLG003 " &
                                "ALTER COLUMN [Chgclass] [NVARCHAR](10)"

                    End If
                    BLLDF.ExecuteSQL(enumDatabaseUsed.AccessDB, sSQL)
                End If

                FieldRows = SchemaTableT.Select("TABLE_NAME = 'MLG003' AND COLUMN_NAME = 'Chggroup'")


                If FieldRows.Length > 0 Then
                    nLen = FieldRows(0)("CHARACTER_MAXIMUM_LENGTH")
                End If
                bResult = FieldRows.Length > 0 AndAlso nLen < 10
                If bResult Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLG003 " & _
                                 "ALTER COLUMN [Chggroup] TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.MLG003 " &
                                "ALTER COLUMN [Chggroup] [NVARCHAR](10)"

                    End If
                    BLLDF.ExecuteSQL(enumDatabaseUsed.AccessDB, sSQL)
                End If

                FieldRows = SchemaTableT.Select("TABLE_NAME = 'MLG003' AND COLUMN_NAME = 'Chgsubgroup'")

                If FieldRows.Length > 0 Then
                    nLen = FieldRows(0)("CHARACTER_MAXIMUM_LENGTH")
                End If
                bResult = FieldRows.Length > 0 AndAlso nLen < 10
                If bResult Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLG003 " & _
                                 "ALTER COLUMN [Chgsubgroup] TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.MLG003 " &
                                "ALTER COLUMN [Chgsubgroup] [NVARCHAR](10)"

                    End If
                    BLLDF.ExecuteSQL(enumDatabaseUsed.AccessDB, sSQL)
                End If


            End If

            Check46 = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Widens MLG005T.[Updated By] to 30 characters under the same rule Check46 applies to MLG005,
    ''' and returns True even when the table or column is missing.
    ''' </summary>
    Private Function Check45() As Boolean
        Dim bResult As Boolean
        Dim oView As DataView = Nothing
        Dim sSQL As String = String.Empty
        Dim FieldRows() As DataRow
        Dim nLen As Int16


        bResult = False

        Try

            FieldRows = SchemaTableT.Select("TABLE_NAME = 'MLG005T'")
            If FieldRows.Length > 0 Then
                FieldRows = SchemaTableT.Select("TABLE_NAME = 'MLG005T' AND COLUMN_NAME = 'Updated By'")
                If FieldRows.Length > 0 Then
                    nLen = FieldRows(0)("CHARACTER_MAXIMUM_LENGTH")
                End If
                bResult = FieldRows.Length > 0 AndAlso nLen < 30
                If bResult Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLG005T " & _
                                "ALTER COLUMN [Updated By] TEXT(30);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.MLG005T " &
                                    "ALTER COLUMN [Updated By] [NVARCHAR](30)"

                    End If
                    BLLDF.ExecuteSQL(enumDatabaseUsed.AccessDB, sSQL)
                End If
            End If
            Check45 = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Widens MLG005.[Entered By] to 30 characters when the table exists and the column reports a
    ''' shorter maximum length.
    ''' </summary>
    Private Function Check42() As Boolean
        Dim bResult As Boolean
        Dim oView As DataView = Nothing
        Dim sSQL As String = String.Empty
        Dim FieldRows() As DataRow
        Dim nLen As Int16


        bResult = False

        Try

            FieldRows = SchemaTableT.Select("TABLE_NAME = 'MLG005'")
            If FieldRows.Length > 0 Then
                FieldRows = SchemaTableT.Select("TABLE_NAME = 'MLG005' AND COLUMN_NAME = 'Entered By'")
                If FieldRows.Length > 0 Then
                    nLen = FieldRows(0)("CHARACTER_MAXIMUM_LENGTH")
                End If
                bResult = FieldRows.Length > 0 AndAlso nLen < 30
                If bResult Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLG005 " & _
                                "ALTER COLUMN [Entered By] TEXT(30);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.MLG005 " &
                                "ALTER COLUMN [Entered By] [NVARCHAR](30)"

                    End If

                    BLLDF.ExecuteSQL(enumDatabaseUsed.AccessDB, sSQL)
                End If
            End If
            Check42 = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Widens MLG005T.[Entered By] to 30, MLGAccountsF.Chatext to 50 and MLGCostLinking.[Entered
    ''' By] to 30. The last two parts each sit in their own Try, so a failure there is swallowed
    ''' locally and the function can still return True. Only a failure in the MLG005T part, which is
    ''' outside those inner blocks, makes it return False.
    ''' </summary>
    Private Function Check41() As Boolean
        Dim bResult As Boolean
        Dim oView As DataView = Nothing
        Dim sSQL As String = String.Empty
        Dim FieldRows() As DataRow
        Dim nLen As Int16
        bResult = False

        Try

            FieldRows = SchemaTableT.Select("TABLE_NAME = 'MLG005T'")
            If FieldRows.Length > 0 Then
                FieldRows = SchemaTableT.Select("TABLE_NAME = 'MLG005T' AND COLUMN_NAME = 'Entered By'")
                If FieldRows.Length > 0 Then
                    nLen = FieldRows(0)("CHARACTER_MAXIMUM_LENGTH")
                End If
                bResult = FieldRows.Length > 0 AndAlso nLen < 30
                If bResult Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLG005T " & _
                                "ALTER COLUMN [Entered By] TEXT(30);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.MLG005T " &
                                "ALTER COLUMN [Entered By] [NVARCHAR](30)"

                    End If
                    BLLDF.ExecuteSQL(enumDatabaseUsed.AccessDB, sSQL)
                End If
            End If

            ' nLen and bResult carry over from the MLG005T part, but each is reassigned, or
            ' guarded by FieldRows.Length, before it is used here.
            Try
                FieldRows = SchemaTableT.Select("TABLE_NAME = 'MLGAccountsF'")
                If FieldRows.Length > 0 Then

                    'AccountsF database
                    FieldRows = SchemaTableT.Select("TABLE_NAME = 'MLGAccountsF' AND COLUMN_NAME = 'Chatext'")
                    If FieldRows.Length > 0 Then
                        nLen = FieldRows(0)("CHARACTER_MAXIMUM_LENGTH")
                    End If
                    ' The target here is 50 rather than 30: a Chatext of length 35 gives True and
                    ' is widened, while 50 leaves it unchanged.
                    bResult = FieldRows.Length > 0 AndAlso nLen < 50
                    If bResult Then
                        If g_nDatabaseType = 0 Then
                            sSQL = "ALTER TABLE MLGAccountsF " & _
                                    "ALTER COLUMN [Chatext] TEXT(50);"
                        ElseIf g_nDatabaseType = 1 Then
                            sSQL = "ALTER TABLE dbo.MLGAccountsF " &
                                    "ALTER COLUMN [Chatext] [NVARCHAR](50)"

                        End If
                        BLLDF.ExecuteSQL(enumDatabaseUsed.AccessDB, sSQL)
                    End If
                End If
            Catch ex As Exception
            End Try
            ' A separate Try keeps an MLGCostLinking failure from undoing the result of the
            ' MLGAccountsF step above or from skipping the True assignment below.
            Try
                FieldRows = SchemaTableT.Select("TABLE_NAME = 'MLGCostLinking'")
                If FieldRows.Length > 0 Then
                    FieldRows = SchemaTableT.Select("TABLE_NAME = 'MLGCostLinking' AND COLUMN_NAME = 'Entered By'")
                    If FieldRows.Length > 0 Then
                        nLen = FieldRows(0)("CHARACTER_MAXIMUM_LENGTH")
                    End If
                    bResult = FieldRows.Length > 0 AndAlso nLen < 30
                    If bResult Then
                        If g_nDatabaseType = 0 Then
                            sSQL = "ALTER TABLE MLGCostLinking " & _
                                    "ALTER COLUMN [Entered By] TEXT(30);"
                        ElseIf g_nDatabaseType = 1 Then
                            sSQL = "ALTER TABLE dbo.MLGCostLinking " &
                                    "ALTER COLUMN [Entered By] [NVARCHAR](30)"

                        End If
                        BLLDF.ExecuteSQL(enumDatabaseUsed.AccessDB, sSQL)
                    End If
                End If
            Catch ex1 As Exception
            End Try
            Check41 = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Runs the VAT sequence repair as three chained steps, each starting only if the previous one
    ''' returned True, and only for database type 0; for other types no step runs. It returns True
    ''' whenever execution reaches the assignment, whatever the steps returned, and then deletes
    ''' temp tables.
    ''' </summary>
    Public Function CorrectVATSeqA() As Boolean
        Dim lRetVal As Boolean
        Try
            If g_nDatabaseType = 0 Then
                lRetVal = Step1_CorrectVATSeqA()
                If lRetVal Then lRetVal = Step2_CorrectVATSeqA()
                If lRetVal Then lRetVal = Step3_CorrectVATSeqA()
            End If

            ' Set before the temp-table cleanup, so an exception in DeleteTempTables still leaves
            ' the return value True.
            CorrectVATSeqA = True
            ' The argument is the company number followed by the digit 7; for example, company 12
            ' gives "127".
            g_DatafunctionsDB.DeleteTempTables(CType(globalvars, innDatabase).g_lCompanyNr.ToString & "7")


        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Reads every row of the table named by sBad_VouchersA, loads that voucher's MLG005T lines and
    ''' passes them to ProcessNonSplit_Step3. It returns True once the loop finishes; the
    ''' per-voucher results do not affect the return value.
    ''' </summary>
    Private Function Step3_CorrectVATSeqA() As Boolean

        Dim lRetVal As Boolean
        Dim lBookTranNr As Long
        Dim lBookVoucherNr As Long
        Dim Bkg_Rst As DataView
        Dim Pd_RST As DataView
        Dim sSQL As String
        Dim i As Integer
        Try
            sSQL = "SELECT * from " & sBad_VouchersA & "; "

            Bkg_Rst = BLLDF.ExecuteDataTable(1, sSQL).DefaultView


            ' An empty bad-voucher table skips the loop, and the step still returns True.
            If Bkg_Rst.Count <> 0 Then

                For i = 0 To Bkg_Rst.Count - 1
                    ' Both numbers are read from the row as text and converted by F.GVal before
                    ' being written into the SQL below.
                    lBookVoucherNr = F.GVal(F.GetFieldContents(Bkg_Rst(i)("Bkgvoucher").ToString))
                    lBookTranNr = F.GVal(F.GetFieldContents(Bkg_Rst(i)("BkgTranNr").ToString))

                    ' Format with an empty pattern writes each number as plain digits. For
                    ' example, BkgTranNr 1045 and Bkgvoucher 7 produce a WHERE clause matching
                    ' BkgTranNr = 1045 And Bkgvoucher = 7, and ORDER BY Bkgvouchseq passes the
                    ' lines on in sequence order.
                    sSQL = "SELECT MLG005T.* From MLG005T Where (((MLG005T.BkgTranNr) = " & Format(lBookTranNr, "") & " And ((MLG005T.Bkgvoucher) = " & Format(lBookVoucherNr, "") & "))) ORDER BY MLG005T.Bkgvouchseq;"
                    Pd_RST = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                    ' A voucher with no MLG005T lines is skipped without calling
                    ' ProcessNonSplit_Step3.
                    If Pd_RST.Count = 0 Then
                    Else

                        ' lRetVal is overwritten on each pass, so only the last voucher's result
                        ' remains, and it affects neither the loop nor the return value.
                        lRetVal = ProcessNonSplit_Step3(Pd_RST, lBookTranNr, lBookVoucherNr)

                    End If

                Next i

            End If

            ' Reached only when the query and the loop finish without an exception; otherwise the
            ' function returns False, and CorrectVATSeqA still reports True.
            Step3_CorrectVATSeqA = True

        Catch ex As Exception

        End Try

    End Function


End Class
