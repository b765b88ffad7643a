' Schema upgrade steps for ctsOrder. Each CheckNNN function looks up one or more columns in the
' dtColumn table by TABLE_NAME and COLUMN_NAME. When a column is missing, too short or not of the
' expected type, the function runs DDL through BLLDF.ExecuteSQL to add, widen or retype it. Except
' for the DROP INDEX in Check166, each statement comes in two forms chosen by g_nDatabaseType: 0
' selects Access/Jet syntax (ADD COLUMN, TEXT, LONG, DOUBLE) and any other value selects SQL
' Server syntax. The steps share dtColumn, g_nDatabaseType and BLLDF, do not call one another, and
' return True only when they reach their end; exceptions are caught and discarded, leaving the
' result False.
Imports melraNo
Imports fenmeTia
Imports quanoNex
Imports ixleNia
Imports calsaVel

Partial Public Class ctsOrder

#Region "Global Objects"

#End Region

    ''' <summary>
    ''' Adds OrdlocFrom and OrdlocTo to Salesmen as SMALLINT, testing each one separately, so a
    ''' database that already has one of them only gets the other.
    ''' </summary>
    Private Function Check162() As Boolean

        Dim FieldExists1 As Boolean
        Dim FieldExists2 As Boolean

        Try

            Dim fRow() As DataRow
            ' DataTable.Select returns an empty array rather than Nothing when no row matches, so
            ' Length alone tells whether dtColumn lists the column.
            fRow = dtColumn.Select("TABLE_NAME = 'Salesmen' AND COLUMN_NAME = 'OrdlocFrom'")

            ' True when dtColumn has no matching row, meaning the column still has to be added. An
            ' existing column gives False and is left untouched, so rerunning the step issues no
            ' DDL for it.
            FieldExists1 = (fRow.Length <= 0)

            fRow = dtColumn.Select("TABLE_NAME = 'Salesmen' AND COLUMN_NAME = 'OrdlocTo'")

            FieldExists2 = (fRow.Length <= 0)


            Dim sControlNumber As String = "162"
            Dim sTable As String = "Salesmen"
            Dim sScript As String


            Dim sAction As String
            Dim sField As String

            sAction = "Adding Field"

            If FieldExists1 Then

                sField = "OrdlocFrom"

                ' The Access form needs the COLUMN keyword and no schema; the SQL Server form
                ' omits COLUMN and qualifies the table with dbo.
                If g_nDatabaseType = 0 Then
                    sScript = "ALTER TABLE [Salesmen] ADD COLUMN [OrdlocFrom] SMALLINT;"
                Else
                    sScript = "ALTER TABLE [dbo].[Salesmen] ADD [OrdlocFrom] SMALLINT;"
                End If
                ' Each script runs as soon as it is built, so OrdlocFrom is added before OrdlocTo
                ' is considered, and an exception here skips the OrdlocTo step entirely.
                BLLDF.ExecuteSQL(1, sScript)

            End If

            If FieldExists2 Then

                sField = "OrdlocTo"

                If g_nDatabaseType = 0 Then
                    sScript = "ALTER TABLE [Salesmen] ADD COLUMN [OrdlocTo] SMALLINT;"
                Else
                    sScript = "ALTER TABLE [dbo].[Salesmen] ADD [OrdlocTo] SMALLINT;"
                End If
                BLLDF.ExecuteSQL(1, sScript)

            End If

            ' Reached only when nothing above threw; an exception skips this line, and the
            ' function keeps its default value False.
            Check162 = True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds the ConfirmDel bit flag to MLO003 when dtColumn does not list it.
    ''' </summary>
    Private Function Check163() As Boolean

        Dim FieldExists1 As Boolean
        Dim FieldExists2 As Boolean

        Try

            Dim fRow() As DataRow
            fRow = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'ConfirmDel'")

            FieldExists1 = (fRow.Length <= 0)


            Dim sControlNumber As String = "163"
            Dim sTable As String = "MLO003"
            Dim sScript As String


            Dim sAction As String
            Dim sField As String


            If FieldExists1 Then

                sAction = "Adding Field"
                sField = "ConfirmDel"

                If g_nDatabaseType = 0 Then
                    sScript = "ALTER TABLE [MLO003] ADD COLUMN [ConfirmDel] BIT DEFAULT 0 NULL;"
                Else
                    ' On SQL Server, adding a NOT NULL column with DEFAULT 0 fills every existing
                    ' row with 0, so old orders read as False. The Access form instead declares
                    ' the column nullable with the same default.
                    sScript = "ALTER TABLE [dbo].[MLO003] ADD [ConfirmDel] [BIT] NOT NULL DEFAULT 0;"
                End If

                BLLDF.ExecuteSQL(1, sScript)

            End If

            Check163 = True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds the NoStocksTrans bit flag to MLO003, with the same nullability split between the two
    ''' dialects as Check163.
    ''' </summary>
    Private Function Check164() As Boolean

        Dim FieldExists1 As Boolean
        Dim FieldExists2 As Boolean

        Try

            Dim fRow() As DataRow
            fRow = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'NoStocksTrans'")

            FieldExists1 = (fRow.Length <= 0)


            Dim sControlNumber As String = "164"
            Dim sTable As String = "MLO003"
            Dim sScript As String


            Dim sAction As String
            Dim sField As String


            If FieldExists1 Then

                sAction = "Adding Field"
                sField = "NoStocksTrans"

                If g_nDatabaseType = 0 Then
                    sScript = "ALTER TABLE [MLO003] ADD COLUMN [NoStocksTrans] BIT DEFAULT 0 NULL;"
                Else
                    sScript = "ALTER TABLE [dbo].[MLO003] ADD [NoStocksTrans] [BIT] NOT NULL DEFAULT 0;"
                End If

                BLLDF.ExecuteSQL(1, sScript)

            End If

            Check164 = True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds CostCenter to Branches as 10-character text, TEXT(10) on Access and nvarchar(10) on SQL
    ''' Server; no default is given, so existing rows get NULL.
    ''' </summary>
    Private Function Check165() As Boolean

        Dim FieldExists1 As Boolean
        Dim FieldExists2 As Boolean

        Try

            Dim fRow() As DataRow
            fRow = dtColumn.Select("TABLE_NAME = 'Branches' AND COLUMN_NAME = 'CostCenter'")

            FieldExists1 = (fRow.Length <= 0)


            Dim sControlNumber As String = "165"
            Dim sTable As String = "Branches"
            Dim sScript As String


            Dim sAction As String
            Dim sField As String


            If FieldExists1 Then

                sAction = "Adding Field"
                sField = "CostCenter"


                If g_nDatabaseType = 0 Then
                    sScript = "ALTER TABLE [Branches] ADD COLUMN [CostCenter] TEXT (10);"
                Else
                    sScript = "ALTER TABLE [dbo].[Branches] ADD [CostCenter] [nvarchar] (10);"
                End If

                BLLDF.ExecuteSQL(1, sScript)

            End If

            Check165 = True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Widens Conditions.Code to 4 characters when its recorded maximum length is below 4,
    ''' rebuilding the PrimaryKey index around the change.
    ''' </summary>
    Private Function Check166() As Boolean

        Dim FieldChange1 As Boolean
        Dim FieldChange2 As Boolean

        Try

            Dim fRow() As DataRow
            fRow = dtColumn.Select("TABLE_NAME = 'Conditions' AND COLUMN_NAME = 'Code'")

            ' When Code is not listed at all, FieldChange1 keeps its default False and nothing is
            ' altered.
            If fRow.Length > 0 Then
                ' Compares the CHARACTER_MAXIMUM_LENGTH cell late-bound against 4. For example, a
                ' length of 2 gives True and the column is widened, while 4 or more gives False.
                FieldChange1 = (fRow(0)("CHARACTER_MAXIMUM_LENGTH") < 4)
            End If



            Dim sControlNumber As String = "166"
            Dim sTable As String = "Conditions"
            Dim sScript As String


            Dim sAction As String
            Dim sField As String


            If FieldChange1 Then

                sAction = "Adding Field"
                sField = "Code"

                ' PrimaryKey is dropped before Code is widened and recreated right after, so the
                ' column is never altered while that index covers it. These three statements must
                ' keep this order, and the index is recreated even if the ALTER before it
                ' fails.
                sScript = "DROP INDEX PrimaryKey ON [Conditions];"
                BLLDF.ExecuteSQL(1, sScript)

                If g_nDatabaseType = 0 Then
                    sScript = "ALTER TABLE [Conditions] ALTER COLUMN [Code] TEXT(4);"
                Else
                    sScript = "ALTER TABLE [dbo].[Conditions] ALTER COLUMN [Code] [NVARCHAR](4);"
                End If
                BLLDF.ExecuteSQL(1, sScript)

                ' In the Access form, WITH PRIMARY makes the index the table's primary key; in the
                ' SQL Server form, ON [PRIMARY] places the unique nonclustered index on the
                ' PRIMARY filegroup.
                If g_nDatabaseType = 0 Then
                    sScript = "CREATE UNIQUE INDEX PrimaryKey ON Conditions (Code) WITH PRIMARY"
                Else
                    sScript = "CREATE UNIQUE NONCLUSTERED INDEX PrimaryKey ON Conditions (Code) ON [PRIMARY]"
                End If
                BLLDF.ExecuteSQL(1, sScript)

            End If

            Check166 = True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Widens MLO002.Orhcond to 4 characters when dtColumn lists it with a shorter maximum length;
    ''' a missing column, or one of length 4 or more, is left alone.
    ''' </summary>
    Private Function Check167() As Boolean

        Dim FieldChange1 As Boolean
        Dim FieldChange2 As Boolean

        Try

            Dim fRow() As DataRow
            fRow = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Orhcond'")

            If fRow.Length > 0 Then
                FieldChange1 = (fRow(0)("CHARACTER_MAXIMUM_LENGTH") < 4)
            End If



            Dim sControlNumber As String = "167"
            Dim sTable As String = "MLO002"
            Dim sScript As String


            Dim sAction As String
            Dim sField As String


            ' Unlike Check166, no index is dropped or rebuilt around this ALTER COLUMN.
            If FieldChange1 Then

                sAction = "Adding Field"
                sField = "Orhcond"

                If g_nDatabaseType = 0 Then
                    sScript = "ALTER TABLE [MLO002] ALTER COLUMN [Orhcond] TEXT(4);"
                Else
                    sScript = "ALTER TABLE [dbo].[MLO002] ALTER COLUMN [Orhcond] [NVARCHAR](4)"
                End If
                BLLDF.ExecuteSQL(1, sScript)

            End If

            Check167 = True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Applies the same Orhcond widening as Check167 to MLO002A.
    ''' </summary>
    Private Function Check168() As Boolean

        Dim FieldChange1 As Boolean
        Dim FieldChange2 As Boolean

        Try

            Dim fRow() As DataRow
            fRow = dtColumn.Select("TABLE_NAME = 'MLO002A' AND COLUMN_NAME = 'Orhcond'")

            If fRow.Length > 0 Then
                FieldChange1 = (fRow(0)("CHARACTER_MAXIMUM_LENGTH") < 4)
            End If



            Dim sControlNumber As String = "168"
            Dim sTable As String = "MLO002A"
            Dim sScript As String


            Dim sAction As String
            Dim sField As String


            If FieldChange1 Then

                sAction = "Adding Field"
                sField = "Orhcond"

                If g_nDatabaseType = 0 Then
                    sScript = "ALTER TABLE [MLO002A] ALTER COLUMN [Orhcond] TEXT(4);"
                Else
                    sScript = "ALTER TABLE [dbo].[MLO002A] ALTER COLUMN [Orhcond] [NVARCHAR](4)"
                End If
                BLLDF.ExecuteSQL(1, sScript)

            End If

            Check168 = True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Widens MLD005.Debcondcode to 4 characters under the same length test as Check167; for
    ''' example, a recorded length of 3 triggers the ALTER.
    ''' </summary>
    Private Function Check169() As Boolean

        Dim FieldChange1 As Boolean
        Dim FieldChange2 As Boolean

        Try

            Dim fRow() As DataRow
            fRow = dtColumn.Select("TABLE_NAME = 'MLD005' AND COLUMN_NAME = 'Debcondcode'")

            If fRow.Length > 0 Then
                FieldChange1 = (fRow(0)("CHARACTER_MAXIMUM_LENGTH") < 4)
            End If



            Dim sControlNumber As String = "169"
            Dim sTable As String = "MLD005"
            Dim sScript As String


            Dim sAction As String
            Dim sField As String


            If FieldChange1 Then

                sAction = "Adding Field"
                sField = "Debcondcode"

                If g_nDatabaseType = 0 Then
                    sScript = "ALTER TABLE [MLD005] ALTER COLUMN [Debcondcode] TEXT(4);"
                Else
                    sScript = "ALTER TABLE [dbo].[MLD005] ALTER COLUMN [Debcondcode] [NVARCHAR](4)"
                End If
                BLLDF.ExecuteSQL(1, sScript)

            End If

            Check169 = True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Retypes MLO002.Objekt to a long integer (LONG on Access, int on SQL Server) when its
    ''' DATA_TYPE value differs from 3.
    ''' </summary>
    Private Function Check170() As Boolean

        Dim FieldChange1 As Boolean
        Dim ftype As Integer

        Try
            Dim fRow() As DataRow
            fRow = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Objekt'")

            ' The type test and the DDL both sit inside this block, so a missing Objekt column
            ' issues no DDL and the step still returns True.
            If fRow.Length > 0 Then
                ftype = fRow(0)("DATA_TYPE")

                Dim sControlNumber As String = "170"
                Dim sTable As String = "MLO002"
                Dim sScript As String


                Dim sAction As String
                Dim sField As String

                ' A DATA_TYPE of 3 leaves the column as it is; any other value runs the ALTER.
                If ftype <> 3 Then

                    sAction = "Adding Field"
                    sField = "Objekt"

                    If g_nDatabaseType = 0 Then
                        sScript = "ALTER TABLE [MLO002] ALTER COLUMN [Objekt] LONG;"
                    Else
                        sScript = "ALTER TABLE [dbo].[MLO002] ALTER COLUMN [Objekt] [int]"
                    End If
                    BLLDF.ExecuteSQL(1, sScript)

                End If
            End If

            Check170 = True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Same Objekt retyping as Check170, applied to MLO003.
    ''' </summary>
    Private Function Check171() As Boolean

        Dim FieldChange1 As Boolean
        Dim ftype As Integer

        Try
            Dim fRow() As DataRow
            fRow = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'Objekt'")

            If fRow.Length > 0 Then
                ftype = fRow(0)("DATA_TYPE")

                Dim sControlNumber As String = "171"
                Dim sTable As String = "MLO003"
                Dim sScript As String


                Dim sAction As String
                Dim sField As String

                If ftype <> 3 Then

                    sAction = "Adding Field"
                    sField = "Objekt"

                    If g_nDatabaseType = 0 Then
                        sScript = "ALTER TABLE [MLO003] ALTER COLUMN [Objekt] LONG;"
                    Else
                        sScript = "ALTER TABLE [dbo].[MLO003] ALTER COLUMN [Objekt] [int]"
                    End If
                    BLLDF.ExecuteSQL(1, sScript)

                End If
            End If

            Check171 = True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds the ShowSerial bit flag to MLO003 when it is absent, defaulting to 0 as in Check163.
    ''' </summary>
    Private Function Check172() As Boolean

        Dim FieldExists1 As Boolean
        Dim FieldExists2 As Boolean

        Try

            Dim fRow() As DataRow
            fRow = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'ShowSerial'")

            FieldExists1 = (fRow.Length <= 0)


            Dim sControlNumber As String = "172"
            Dim sTable As String = "MLO003"
            Dim sScript As String


            Dim sAction As String
            Dim sField As String


            If FieldExists1 Then

                sAction = "Adding Field"
                sField = "ConfirmDel"

                If g_nDatabaseType = 0 Then
                    sScript = "ALTER TABLE [MLO003] ADD COLUMN [ShowSerial] BIT DEFAULT 0 NULL;"
                Else
                    sScript = "ALTER TABLE [dbo].[MLO003] ADD [ShowSerial] [BIT] NOT NULL DEFAULT 0;"
                End If

                BLLDF.ExecuteSQL(1, sScript)

            End If

            Check172 = True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds the 50-character text column OrhRentalNr to MLO002 when dtColumn does not list it.
    ''' </summary>
    Private Function Check173() As Boolean

        Dim FieldExists1 As Boolean
        Dim FieldExists2 As Boolean

        Try

            Dim fRow() As DataRow
            fRow = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'OrhRentalNr'")

            FieldExists1 = (fRow.Length <= 0)


            Dim sControlNumber As String = "173"
            Dim sTable As String = "MLO002"
            Dim sScript As String


            Dim sAction As String
            Dim sField As String


            If FieldExists1 Then

                sAction = "Adding Field"
                sField = "OrhRentalNr"

                If g_nDatabaseType = 0 Then
                    sScript = "ALTER TABLE [MLO002] ADD COLUMN [OrhRentalNr] TEXT (50);"
                Else
                    sScript = "ALTER TABLE [dbo].[MLO002] ADD [OrhRentalNr] [nvarchar] (50);"
                End If
                BLLDF.ExecuteSQL(1, sScript)

            End If

            Check173 = True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds DebRentalNr, a 50-character text column, to MLD005 when it is missing, following the
    ''' same pattern as Check173.
    ''' </summary>
    Private Function Check174() As Boolean

        Dim FieldExists1 As Boolean

        Try

            Dim fRow() As DataRow
            fRow = dtColumn.Select("TABLE_NAME = 'MLD005' AND COLUMN_NAME = 'DebRentalNr'")

            FieldExists1 = (fRow.Length <= 0)


            Dim sTable As String = "MLD005"
            Dim sScript As String


            Dim sAction As String
            Dim sField As String


            If FieldExists1 Then

                sAction = "Adding Field"
                sField = "DebRentalNr"

                If g_nDatabaseType = 0 Then
                    sScript = "ALTER TABLE [MLD005] ADD COLUMN [DebRentalNr] TEXT (50);"
                Else
                    sScript = "ALTER TABLE [dbo].[MLD005] ADD [DebRentalNr] [nvarchar] (50);"
                End If
                BLLDF.ExecuteSQL(1, sScript)

            End If

            Check174 = True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds OrhRentalMon (SMALLINT) and OrhRentalLDate (date/time) to MLO002.
    ''' </summary>
    Private Function Check175() As Boolean

        Dim FieldExists1 As Boolean
        Dim FieldExists2 As Boolean

        Try

            Dim fRow() As DataRow
            fRow = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'OrhRentalMon'")

            FieldExists1 = (fRow.Length <= 0)

            Dim sControlNumber As String = "175"
            Dim sTable As String = "MLO002"
            Dim sScript As String


            Dim sAction As String
            Dim sField As String


            ' Only OrhRentalMon is looked up, so its absence alone decides both additions. The two
            ' ALTERs run in this order, so a failure in the second leaves OrhRentalMon added while
            ' the function returns False.
            If FieldExists1 Then

                sAction = "Adding Field"
                sField = "OrhRentalMon"

                If g_nDatabaseType = 0 Then
                    sScript = "ALTER TABLE [MLO002] ADD COLUMN [OrhRentalMon] SMALLINT;"
                Else
                    sScript = "ALTER TABLE [dbo].[MLO002] ADD OrhRentalMon SMALLINT;"
                End If
                BLLDF.ExecuteSQL(1, sScript)

                sAction = "Adding Field"
                sField = "OrhRentalLDate"

                If g_nDatabaseType = 0 Then
                    sScript = "ALTER TABLE [MLO002] ADD COLUMN [OrhRentalLDate] DATETIME;"
                Else
                    sScript = "ALTER TABLE [dbo].[MLO002] ADD OrhRentalLDate [datetime];"
                End If
                BLLDF.ExecuteSQL(1, sScript)

            End If

            Check175 = True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds the BookOK bit flag to Akonto when it is absent, with the same default-0 split between
    ''' dialects as Check163.
    ''' </summary>
    Private Function Check176() As Boolean

        Dim FieldExists1 As Boolean

        Try

            Dim fRow() As DataRow
            fRow = dtColumn.Select("TABLE_NAME = 'Akonto' AND COLUMN_NAME = 'BookOK'")

            FieldExists1 = (fRow.Length <= 0)


            Dim sControlNumber As String = "176"
            Dim sTable As String = "Akonto"
            Dim sScript As String


            Dim sAction As String
            Dim sField As String


            If FieldExists1 Then

                sAction = "Adding Field"
                sField = "BookOK"

                If g_nDatabaseType = 0 Then
                    sScript = "ALTER TABLE [Akonto] ADD COLUMN [BookOK] BIT DEFAULT 0 NULL;"
                Else
                    sScript = "ALTER TABLE [dbo].[Akonto] ADD [BookOK] [BIT] NOT NULL DEFAULT 0;"
                End If

                BLLDF.ExecuteSQL(1, sScript)

            End If

            Check176 = True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds the floating-point column Cusdisc to MLC001 when it is missing; Access Double and SQL
    ''' Server float are both double precision.
    ''' </summary>
    Private Function Check177() As Boolean

        Dim FieldExists1 As Boolean

        Try

            Dim fRow() As DataRow
            fRow = dtColumn.Select("TABLE_NAME = 'MLC001' AND COLUMN_NAME = 'Cusdisc'")

            FieldExists1 = (fRow.Length <= 0)


            Dim sControlNumber As String = "177"
            Dim sTable As String = "MLC001"
            Dim sScript As String


            Dim sAction As String
            Dim sField As String


            If FieldExists1 Then

                sAction = "Adding Field"
                sField = "Cusdisc"

                If g_nDatabaseType = 0 Then
                    sScript = "ALTER TABLE [MLC001] ADD COLUMN [Cusdisc] Double;"
                Else
                    sScript = "ALTER TABLE [dbo].[MLC001] ADD [Cusdisc] [float];"
                End If

                BLLDF.ExecuteSQL(1, sScript)

            End If

            Check177 = True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds the double-precision column OrhShipPercent to MLO002 when dtColumn does not list it.
    ''' </summary>
    Private Function Check178() As Boolean

        Dim FieldExists1 As Boolean

        Try

            Dim fRow() As DataRow
            fRow = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'OrhShipPercent'")

            FieldExists1 = (fRow.Length <= 0)


            Dim sControlNumber As String = "178"
            Dim sTable As String = "MLO002"
            Dim sScript As String


            Dim sAction As String
            Dim sField As String


            If FieldExists1 Then

                sAction = "Adding Field"
                sField = "OrhShipPercent"

                If g_nDatabaseType = 0 Then
                    sScript = "ALTER TABLE [MLO002] ADD COLUMN [OrhShipPercent] Double;"
                Else
                    sScript = "ALTER TABLE [dbo].[MLO002] ADD [OrhShipPercent] [float];"
                End If

                BLLDF.ExecuteSQL(1, sScript)

            End If

            Check178 = True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds OrhNPKdir to MLO002 as 150-character text when dtColumn does not list it.
    ''' </summary>
    Private Function Check179() As Boolean

        Dim FieldExists1 As Boolean

        Try

            Dim fRow() As DataRow
            fRow = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'OrhNPKdir'")

            FieldExists1 = (fRow.Length <= 0)


            Dim sControlNumber As String = "179"
            Dim sTable As String = "MLO002"
            Dim sScript As String


            Dim sAction As String
            Dim sField As String


            If FieldExists1 Then

                sAction = "Adding Field"
                sField = "OrhShipPercent"

                If g_nDatabaseType = 0 Then
                    sScript = "ALTER TABLE [MLO002] ADD COLUMN [OrhNPKdir] TEXT(150);"
                Else
                    sScript = "ALTER TABLE [dbo].[MLO002] ADD [OrhNPKdir] [nvarchar](150);"
                End If

                BLLDF.ExecuteSQL(1, sScript)

            End If

            Check179 = True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds two double-precision columns, Orddiscbackup and Orddiscbackup2, to MLO003.
    ''' </summary>
    Private Function Check180() As Boolean

        Dim FieldExists1 As Boolean

        Try

            Dim fRow() As DataRow
            fRow = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'Orddiscbackup'")

            FieldExists1 = (fRow.Length <= 0)


            Dim sControlNumber As String = "180"
            Dim sTable As String = "MLO003"
            Dim sScript As String


            Dim sAction As String
            Dim sField As String


            ' Only Orddiscbackup is tested, so when it already exists neither column is added, and
            ' when it is missing both ALTERs run in sequence.
            If FieldExists1 Then

                sAction = "Adding Field"
                sField = "Orddiscbackup"

                If g_nDatabaseType = 0 Then
                    sScript = "ALTER TABLE [MLO003] ADD COLUMN [Orddiscbackup] DOUBLE;"
                Else
                    sScript = "ALTER TABLE [dbo].[MLO003] ADD [Orddiscbackup] [float];"
                End If
                BLLDF.ExecuteSQL(1, sScript)

                sAction = "Adding Field"
                sField = "Orddiscbackup2"

                If g_nDatabaseType = 0 Then
                    sScript = "ALTER TABLE [MLO003] ADD COLUMN [Orddiscbackup2] DOUBLE;"
                Else
                    sScript = "ALTER TABLE [dbo].[MLO003] ADD [Orddiscbackup2] [float];"
                End If
                BLLDF.ExecuteSQL(1, sScript)

            End If

            Check180 = True

        Catch ex As Exception

        End Try

    End Function


    ''' <summary>
    ''' Widens Webproducts.products_model to 30 characters when its recorded maximum length is under
    ''' 30.
    ''' </summary>
    Private Function Check197() As Boolean

        Dim fRow() As DataRow
        Dim sScript As String

        Dim sReportText As String = String.Empty

        Dim sControlNumber As String
        Dim sTable As String
        Dim sAction As String
        Dim sField As String

        Dim nSize As Integer

        Check197 = False

        Try

            sControlNumber = "196"
            sTable = "Webproducts"

            fRow = dtColumn.Select("TABLE_NAME = 'Webproducts' AND COLUMN_NAME = 'products_model'")

            Dim bProductsModelResize As Boolean = False

            ' A missing products_model row leaves bProductsModelResize False, so no DDL runs for
            ' an absent column.
            If fRow.Length > 0 Then
                nSize = fRow(0)("CHARACTER_MAXIMUM_LENGTH")

                ' For example, a recorded length of 20 gives True and the column becomes 30
                ' characters; a length of 30 or more gives False.
                bProductsModelResize = nSize < 30

            End If

            If bProductsModelResize Then

                If g_nDatabaseType = 0 Then

                    sScript = "ALTER TABLE [Webproducts] ALTER COLUMN [products_model] TEXT(30);"

                Else

                    sScript = "ALTER TABLE dbo.[Webproducts] ALTER COLUMN [products_model] [nvarchar](30)"

                End If

                BLLDF.ExecuteSQL(1, sScript)

            End If

            Check197 = True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds the date column Orhcontrealstart to MLO002 when dtColumn does not list it.
    ''' </summary>
    Private Function Check198() As Boolean

        Dim cControlnumber As String
        Dim scriptExists As Boolean
        Dim sScript As String
        Dim sField As String = String.Empty

        Dim fRow() As DataRow

        Try

            cControlnumber = "198"

            Dim sTable As String = "MLO002"

            fRow = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Orhcontrealstart'")

            If fRow.Length <= 0 Then

                scriptExists = True

            End If

            If scriptExists Then

                sField = "Orhcontrealstart"

                ' These statements name the table without a schema, so on SQL Server MLO002 is
                ' resolved through the connection's default schema, unlike the dbo-qualified
                ' statements in the earlier steps.
                If g_nDatabaseType = 0 Then
                    sScript = "ALTER TABLE MLO002 ADD COLUMN Orhcontrealstart DATE;"
                Else
                    sScript = "ALTER TABLE MLO002 ADD Orhcontrealstart [datetime];"
                End If


                BLLDF.ExecuteSQL(1, sScript)

            End If

            Check198 = True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Widens two columns to 4 characters: MLO002.Orhabc, and Code in the table "ABC Codes 2",
    ''' whose name contains spaces and is therefore bracketed in both forms. It is declared without
    ''' an access modifier, so it is Public like Check200.
    ''' </summary>
    Function Check199() As Boolean

        Dim scriptExists As Boolean
        Dim sScript As String
        Dim sField As String
        Dim cAction As String

        Dim fRow() As DataRow

        Dim nsize As Long


        Try


            Check199 = False

            Dim sControlNumber As String = "199"
            Dim sTable As String = "MLO002"


            fRow = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Orhabc'")

            If fRow.Length > 0 Then
                nsize = fRow(0)("CHARACTER_MAXIMUM_LENGTH")
            End If

            ' If Orhabc has no row in dtColumn, nsize keeps its initial 0, which is below 4, so
            ' the ALTER is still issued. If that ALTER throws, the Catch ends the function with
            ' False and the second table is not reached.
            If nsize < 4 Then

                scriptExists = True

            End If

            If scriptExists Then

                cAction = "Dummy"

                If g_nDatabaseType = 0 Then
                    sScript = "ALTER TABLE MLO002 ALTER COLUMN Orhabc TEXT(4);"
                Else
                    sScript = "ALTER TABLE MLO002 ALTER COLUMN Orhabc [nvarchar](4);"
                End If


                BLLDF.ExecuteSQL(1, sScript)

            End If


            ' scriptExists is reset before the second test so that the outcome of the Orhabc test
            ' does not carry over.
            fRow = dtColumn.Select("TABLE_NAME = 'ABC Codes 2' AND COLUMN_NAME = 'Code'")
            scriptExists = False

            If fRow.Length > 0 Then
                nsize = fRow(0)("CHARACTER_MAXIMUM_LENGTH")
            End If

            ' The Length test stops the nsize value left over from the Orhabc lookup from deciding
            ' this step when "ABC Codes 2" has no Code row. For example, Orhabc at length 2 with
            ' no Code row issues nothing here.
            If fRow.Length > 0 AndAlso nsize < 4 Then

                scriptExists = True

            End If

            If scriptExists Then

                cAction = "Dummy"

                If g_nDatabaseType = 0 Then
                    sScript = "ALTER TABLE [ABC Codes 2] ALTER COLUMN Code TEXT(4);"
                Else
                    sScript = "ALTER TABLE [ABC Codes 2] ALTER COLUMN Code [nvarchar](4);"
                End If


                BLLDF.ExecuteSQL(1, sScript)

            End If

            Return True

        Catch ex As Exception

        End Try


    End Function

    ''' <summary>
    ''' Adds the bit flag Verrechnung to MLO002, defaulting to 0, when it is missing, using
    ''' unqualified table names as in Check198.
    ''' </summary>
    Public Function Check200() As Boolean
        Dim scriptExists As Boolean
        Dim scheduleExists As Boolean
        Dim sScript As String
        Dim cAction As String
        Dim sField As String
        Dim nCount As Integer
        Dim fRow() As DataRow

        Try
            Dim sTable As String = "MLO002"


            fRow = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Verrechnung'")

            If fRow.Length <= 0 Then

                scriptExists = True

            End If

            If scriptExists Then

                sField = "Verrechnung"

                ' As in Check163, the SQL Server form is NOT NULL with DEFAULT 0, so existing rows
                ' receive 0, while the Access form stays nullable.
                If g_nDatabaseType = 0 Then
                    sScript = "ALTER TABLE MLO002 ADD COLUMN Verrechnung BIT DEFAULT 0 NULL;"
                Else
                    sScript = "ALTER TABLE MLO002 ADD Verrechnung [bit] NOT NULL DEFAULT 0;"
                End If


                BLLDF.ExecuteSQL(1, sScript)

            End If

            Return True

        Catch ex As Exception

        End Try

        ' Reached only after an exception, since the Try block ends with Return True.
        Return False
    End Function

End Class
