Option Strict Off
Option Explicit On

Imports mivelor.lib.DeclaresDB

Partial Public Class ctsAP


    ''' <summary>
    ''' Widens MLG004.Vatcat to 4 characters in place with ALTER COLUMN. Returns True when the table
    ''' is missing or the column is already 4 or wider, and False when any statement throws.
    ''' </summary>
    Private Function Check19() As Boolean

        ' SupInvAddedInDays holds the current Vatcat length here. As a local Integer it starts at
        ' 0, and the test below relies on that when no Vatcat row is found.
        Dim SupInvAddedInDays As Integer
        Dim bFieldDoesntExist1 As Boolean
        Dim irowcount1 As Integer
        Dim sTmpstr As String

        ' Check19 is set to False at the start, so an exception at any later step leaves False as
        ' the result.
        Check19 = False
        sTmpstr = ""

        Try

            Dim sTable As String
            Dim sStepValue As String
            Dim oColumns() As DataRow

            sTable = "MLG004"
            sStepValue = "19"
            ' The table filter runs first. When SchemaTableT has no MLG004 rows, nothing is
            ' altered and the method goes straight to Check19 = True.
            oColumns = SchemaTableT.Select("TABLE_NAME = 'MLG004'")
            If oColumns.Length > 0 Then

                oColumns = SchemaTableT.Select("TABLE_NAME = 'MLG004' AND COLUMN_NAME = 'Vatcat'")

                If oColumns.Length > 0 Then
                    ' With Option Strict Off, the cell is converted to Integer at run time. A
                    ' DBNull in CHARACTER_MAXIMUM_LENGTH would throw here, and the Catch would
                    ' leave Check19 False.
                    SupInvAddedInDays = oColumns(0)("CHARACTER_MAXIMUM_LENGTH")
                End If

                ' A missing Vatcat column leaves the length at 0, which also counts as under 4.
                bFieldDoesntExist1 = (SupInvAddedInDays < 4)
                ' Example: a length of 3 gives True and one ALTER COLUMN, while a length of 4 or
                ' 10 gives False and no statement runs. Unlike Check21, the column is changed in
                ' place, with no Dummy copy.
                If bFieldDoesntExist1 Then
                    If g_nDatabaseType = DatabaseTypeConstants.RDOENGINE Then
                        sTmpstr = "ALTER TABLE MLG004 ALTER COLUMN Vatcat TEXT(4);"
                    ElseIf g_nDatabaseType = DatabaseTypeConstants.SQLSERVER Then
                        sTmpstr = "ALTER TABLE dbo.MLG004 ALTER COLUMN Vatcat [NVARCHAR](4)"
                    End If
                    ' Every ExecuteSQL call in this file passes DatabaseTypeConstants.SQLSERVER as
                    ' its first argument. Only the statement text changes with g_nDatabaseType.
                    BLLDF.ExecuteSQL(DatabaseTypeConstants.SQLSERVER, sTmpstr)
                End If
            End If

            ' True here means no statement threw, not that Vatcat was widened, since a missing
            ' MLG004 or a wide enough column also ends here.
            Check19 = True

        Catch excep As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds the UseSelectedPrinter flag to Report Names when it is absent. Returns True when
    ''' nothing throws, including when the table itself is missing.
    ''' </summary>
    Private Function Check8() As Boolean
        ' Check8 is assigned only after the ALTER, so an exception leaves the function at its
        ' Boolean default, False.
        Dim bFieldDoesntExist0 As Boolean
        Dim sTable As String
        Dim sField As String
        Dim sStepValue As String
        Dim sTmpstr As String

        Dim oColumns() As DataRow

        Try
            sTable = "Report Names"
            sStepValue = "8"

            ' The filter quotes the name, so the space in Report Names needs nothing more inside
            ' the Select filter. The SQL below brackets the name instead.
            oColumns = SchemaTableT.Select("TABLE_NAME = 'Report Names'")

            If oColumns.Length > 0 Then
                oColumns = SchemaTableT.Select("TABLE_NAME = 'Report Names' AND COLUMN_NAME = 'UseSelectedPrinter'")
                bFieldDoesntExist0 = (oColumns.Length <= 0)
                ' This resets only the legacy Err object. Failures here arrive as exceptions at
                ' the Catch, so it has no effect on the Try.
                Err.Number = 0
                If bFieldDoesntExist0 Then
                    sField = "UseSelectedPrinter"
                    sStepValue = "Adding Field"
                    If g_nDatabaseType = DatabaseTypeConstants.RDOENGINE Then
                        ' The Jet form leaves the new BIT column nullable, while the SQL Server
                        ' form declares it NOT NULL.
                        sTmpstr = "ALTER TABLE [Report Names] ADD COLUMN UseSelectedPrinter BIT DEFAULT 0 NULL;"
                    Else
                        ' On SQL Server, NOT NULL together with DEFAULT 0 fills the new column
                        ' with 0 in existing rows.
                        sTmpstr = "ALTER TABLE dbo.[Report Names] ADD UseSelectedPrinter [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(DatabaseTypeConstants.SQLSERVER, sTmpstr)
                End If
            End If

            ' Reached both after the column is added and when no change was needed, so the return
            ' value does not tell the two apart.
            Check8 = True

        Catch excep As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds eight letter columns to Pay Centers when Contact is missing. Only Contact is tested,
    ''' and it is added first. If a later add fails, the next run sees Contact and skips the
    ''' remaining columns.
    ''' </summary>
    Private Function Check13() As Boolean

        ' The column definitions are kept inside one For loop over eight steps, with one Case per
        ' column, so the ALTER TABLE prefix is written only once per dialect.
        Dim bFieldDoesntExist0 As Boolean
        Dim irowcount0 As Integer
        Dim sTmpstr As String
        Dim sStepValue As String
        Dim sField As String
        Dim sTable As String

        Check13 = False

        Try
            sTable = "Pay Centers"
            sStepValue = "13"

            Dim oColumns() As DataRow

            oColumns = SchemaTableT.Select("TABLE_NAME = 'Pay Centers'")

            ' As in the other Checks, a missing Pay Centers table skips everything, and Check13
            ' still ends True.
            If oColumns.Length > 0 Then
                oColumns = SchemaTableT.Select("TABLE_NAME = 'Pay Centers' AND COLUMN_NAME = 'Contact'")

                bFieldDoesntExist0 = (oColumns.Length <= 0)
                If bFieldDoesntExist0 Then
                    ' Each Case builds only the column clause. The table prefix and semicolon for
                    ' the chosen dialect are added after the Select.
                    For irowcount0 = 1 To 8
                        ' Example: on RDOENGINE, step 4 sets "ADD COLUMN [Paragraph 1] LONGTEXT",
                        ' and the code after the Select turns it into "ALTER TABLE [Pay Centers]
                        ' ADD COLUMN [Paragraph 1] LONGTEXT;".
                        Select Case irowcount0 'CASEOF irowcount0
                            Case 1
                                sStepValue = "Adding field"
                                sField = "Contact"
                                If g_nDatabaseType = DatabaseTypeConstants.RDOENGINE Then
                                    sTmpstr = "ADD COLUMN Contact TEXT (100)"
                                Else
                                    sTmpstr = "ADD Contact [NVARCHAR](100)"
                                End If
                            Case 2
                                sField = "Salutation"
                                If g_nDatabaseType = DatabaseTypeConstants.RDOENGINE Then
                                    sTmpstr = "ADD COLUMN Salutation TEXT (50)"
                                Else
                                    sTmpstr = "ADD Salutation [NVARCHAR](50)"
                                End If
                            Case 3
                                sField = "Closing"
                                If g_nDatabaseType = DatabaseTypeConstants.RDOENGINE Then
                                    sTmpstr = "ADD COLUMN Closing TEXT (50)"
                                Else
                                    sTmpstr = "ADD Closing [NVARCHAR](50)"
                                End If
                            Case 4
                                sField = "Paragraph 1"
                                If g_nDatabaseType = DatabaseTypeConstants.RDOENGINE Then
                                    ' Column names that contain a space, such as Paragraph 1 and
                                    ' Default Report, are bracketed in both dialects.
                                    sTmpstr = "ADD COLUMN [Paragraph 1] LONGTEXT"
                                Else
                                    sTmpstr = "ADD [Paragraph 1] [NTEXT]"
                                End If
                            Case 5
                                sField = "Paragraph 2"
                                If g_nDatabaseType = DatabaseTypeConstants.RDOENGINE Then
                                    sTmpstr = "ADD COLUMN [Paragraph 2] LONGTEXT"
                                Else
                                    sTmpstr = "ADD [Paragraph 2] [NTEXT]"
                                End If
                            Case 6
                                sField = "Paragraph 3"
                                If g_nDatabaseType = DatabaseTypeConstants.RDOENGINE Then
                                    sTmpstr = "ADD COLUMN [Paragraph 3] LONGTEXT"
                                Else
                                    sTmpstr = "ADD [Paragraph 3] [NTEXT]"
                                End If
                            Case 7
                                sField = "Default Report"
                                If g_nDatabaseType = DatabaseTypeConstants.RDOENGINE Then
                                    ' Default Report is LONG on Jet and INT on SQL Server, and
                                    ' Letter Contents is SHORT and SMALLINT, so each pair gives
                                    ' the same integer width in both databases.
                                    sTmpstr = "ADD COLUMN [Default Report] LONG"
                                Else
                                    sTmpstr = "ADD [Default Report] [INT]"
                                End If
                            Case 8
                                sField = "Letter Contents"
                                If g_nDatabaseType = DatabaseTypeConstants.RDOENGINE Then
                                    sTmpstr = "ADD COLUMN [Letter Contents] SHORT"
                                Else
                                    sTmpstr = "ADD [Letter Contents] [SMALLINT]"
                                End If
                        End Select

                        If g_nDatabaseType = DatabaseTypeConstants.RDOENGINE Then
                            sTmpstr = "ALTER TABLE [Pay Centers] " & sTmpstr & ";"
                        Else
                            ' SQL Server statements carry the dbo schema prefix and Jet statements
                            ' do not. Both end with a semicolon.
                            sTmpstr = "ALTER TABLE dbo.[Pay Centers] " & sTmpstr & ";"
                        End If
                        ' Each column is added by its own statement, so a failure at step k leaves
                        ' columns 1 to k-1 in place and ends the loop at the Catch.
                        BLLDF.ExecuteSQL(DatabaseTypeConstants.SQLSERVER, sTmpstr)
                    Next irowcount0

                End If
            End If

            ' Also reached when Contact already exists, in which case none of the eight columns is
            ' touched.
            Check13 = True

        Catch excep As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds the Supdtaenabled flag to MLS001 when it is absent. A missing MLS001 skips the Check
    ''' and still returns True.
    ''' </summary>
    Private Function Check12() As Boolean

        Dim bFieldDoesntExist0 As Boolean
        Dim sTable As String
        Dim sField As String
        Dim sStepValue As String
        Dim sTmpstr As String

        Try
            sStepValue = "12"

            Dim oColumns() As DataRow

            oColumns = SchemaTableT.Select("TABLE_NAME = 'MLS001'")

            If oColumns.Length > 0 Then
                oColumns = SchemaTableT.Select("TABLE_NAME = 'MLS001' AND COLUMN_NAME = 'Supdtaenabled'")

                ' Only the single column Supdtaenabled is looked up, so its presence alone decides
                ' whether anything runs.
                bFieldDoesntExist0 = (oColumns.Length <= 0)
                Err.Number = 0
                If bFieldDoesntExist0 Then
                    sTable = "MLS001"
                    sField = "Supdtaenabled"
                    sStepValue = "Adding Field"
                    If g_nDatabaseType = DatabaseTypeConstants.RDOENGINE Then
                        ' The Jet form leaves the new BIT column nullable, while the SQL Server
                        ' form below declares it NOT NULL with default 0.
                        sTmpstr = "ALTER TABLE MLS001 ADD COLUMN Supdtaenabled BIT DEFAULT 0 NULL;"
                    Else
                        sTmpstr = "ALTER TABLE dbo.MLS001 ADD Supdtaenabled [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(DatabaseTypeConstants.SQLSERVER, sTmpstr)
                End If
            End If

            ' True whether the column was added, already present, or MLS001 was missing.
            Check12 = True

        Catch excep As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds Krepartial and Krepartialamount to MLK005. Each is tested on its own, so either can be
    ''' added without the other.
    ''' </summary>
    Private Function Check6() As Boolean

        Dim bFieldDoesntExist1 As Boolean
        Dim bFieldDoesntExist2 As Boolean
        Dim sTable As String
        Dim sStepValue As String
        Dim sField As String
        Dim sTmpstr As String

        Try
            sTable = "MLK005"
            sStepValue = "6"

            Dim oColumns() As DataRow

            oColumns = SchemaTableT.Select("TABLE_NAME = 'MLK005'")

            If oColumns.Length > 0 Then
                oColumns = SchemaTableT.Select("TABLE_NAME = 'MLK005' AND COLUMN_NAME = 'Krepartial'")

                ' Both columns are looked up before any ALTER runs, so the two flags describe the
                ' table as SchemaTableT listed it on entry.
                bFieldDoesntExist1 = (oColumns.Length <= 0)
                Err.Number = 0
                oColumns = SchemaTableT.Select("TABLE_NAME = 'MLK005' AND COLUMN_NAME = 'Krepartialamount'")

                bFieldDoesntExist2 = (oColumns.Length <= 0)

                sStepValue = "Adding Field"
                If bFieldDoesntExist1 Then
                    sField = "Krepartial"
                    If g_nDatabaseType = DatabaseTypeConstants.RDOENGINE Then
                        sTmpstr = "ALTER TABLE MLK005 ADD COLUMN Krepartial BIT DEFAULT 0 NULL;"
                    Else
                        sTmpstr = "ALTER TABLE dbo.MLK005 ADD Krepartial [BIT] NOT NULL DEFAULT 0;"
                    End If
                    ' If this ADD throws, the Catch is reached before Krepartialamount is tried,
                    ' and Check6 returns False.
                    BLLDF.ExecuteSQL(DatabaseTypeConstants.SQLSERVER, sTmpstr)
                End If

                If bFieldDoesntExist2 Then
                    sField = "Krepartialamount"
                    If g_nDatabaseType = DatabaseTypeConstants.RDOENGINE Then
                        ' Krepartialamount is DOUBLE on Jet and FLOAT on SQL Server, the
                        ' double-precision pairing used for every amount column in these Checks.
                        sTmpstr = "ALTER TABLE MLK005 ADD COLUMN Krepartialamount DOUBLE;"
                    Else
                        sTmpstr = "ALTER TABLE dbo.MLK005 ADD Krepartialamount [FLOAT];"
                    End If
                    BLLDF.ExecuteSQL(DatabaseTypeConstants.SQLSERVER, sTmpstr)
                End If

            End If

            ' Example: with Krepartial present and Krepartialamount absent, only the
            ' Krepartialamount column is added before this line.
            Check6 = True

        Catch excep As Exception

        End Try

    End Function

    ''' <summary>
    ''' Rebuilds MLS001.Supzipc at 10 characters when it is narrower; a wider column is left as it
    ''' is, so no value is cut. The steps are: copy the values into Dummy, drop the index, drop the
    ''' column, re-add it at the new size, copy back, drop Dummy, and recreate SupzipcKey. SupzipcKey
    ''' must be dropped before Supzipc can be, and it can only be rebuilt once the new column exists.
    ''' </summary>
    Private Function Check5() As Boolean

        ' sOriginalLength stays 0 unless a SupZipc row is found.
        Dim bFieldDoesntExist1 As Boolean
        Dim sOriginalLength As Integer
        Dim irowcount1 As Integer
        Dim sTable As String
        Dim sStepValue As String
        Dim sField As String
        Dim sTmpstr As String

        Try
            sTable = "MLS001"
            sStepValue = "5"

            Dim oColumns() As DataRow

            oColumns = SchemaTableT.Select("TABLE_NAME = 'MLS001'")

            If oColumns.Length > 0 Then
                oColumns = SchemaTableT.Select("TABLE_NAME = 'MLS001' AND COLUMN_NAME = 'SupZipc'")

                If oColumns.Length > 0 Then
                    ' Example: a length of 8 is under 10 and runs all eight steps, while a length
                    ' of 10 or 15 skips them. A DBNull length would throw on this conversion and
                    ' end the Check at the Catch.
                    sOriginalLength = oColumns(0)("CHARACTER_MAXIMUM_LENGTH")
                End If

                ' A missing SupZipc leaves the length at 0. That is below 10 and starts the
                ' rebuild.
                bFieldDoesntExist1 = (sOriginalLength < 10)

                If bFieldDoesntExist1 Then
                    ' A failing step jumps to the Catch and the later steps don't run. After step
                    ' 4 the values then remain only in Dummy.
                    For irowcount1 = 1 To 8
                        Select Case irowcount1 'CASEOF irowcount1
                            Case 1
                                sStepValue = "Adding field"
                                ' Dummy is created at the target size of 10. Each existing value
                                ' must fit in it to be copied.
                                sField = "Dummy"
                                If g_nDatabaseType = DatabaseTypeConstants.RDOENGINE Then
                                    sTmpstr = "ALTER TABLE MLS001 ADD COLUMN Dummy TEXT(10);"
                                Else
                                    sTmpstr = "ALTER TABLE dbo.MLS001 ADD Dummy [NVARCHAR](10) "
                                End If
                            Case 2
                                sStepValue = "Updating field"
                                If g_nDatabaseType = DatabaseTypeConstants.RDOENGINE Then
                                    ' The Jet form uses UPDATE DISTINCTROW and the SQL Server form
                                    ' a plain UPDATE. Both copy every row with no WHERE clause.
                                    sTmpstr = "UPDATE DISTINCTROW MLS001 SET MLS001.Dummy = MLS001.Supzipc;"
                                Else
                                    sTmpstr = "UPDATE MLS001 SET MLS001.Dummy = MLS001.Supzipc;"
                                End If
                            Case 3
                                sStepValue = "Deleting Index"
                                sField = "SupzipcKey"
                                ' Steps 3, 4 and 7 use one statement for both engines, without the
                                ' dbo prefix that the SQL Server branches of the other steps
                                ' carry.
                                sTmpstr = "DROP INDEX SupzipcKey ON MLS001"
                            Case 4
                                sStepValue = "Deleting Field"
                                sField = "Supzipc"
                                sTmpstr = "ALTER TABLE MLS001 DROP COLUMN Supzipc;"
                            Case 5
                                sStepValue = "Adding Field"
                                If g_nDatabaseType = DatabaseTypeConstants.RDOENGINE Then
                                    sTmpstr = "ALTER TABLE MLS001 ADD COLUMN Supzipc TEXT(10);"
                                Else
                                    sTmpstr = "ALTER TABLE dbo.MLS001 ADD Supzipc [NVARCHAR](10);"
                                End If
                            Case 6
                                sStepValue = "Updating Field"
                                If g_nDatabaseType = DatabaseTypeConstants.RDOENGINE Then
                                    sTmpstr = "UPDATE DISTINCTROW MLS001 SET MLS001.Supzipc = MLS001.Dummy;"
                                Else
                                    sTmpstr = "UPDATE MLS001 SET MLS001.Supzipc = MLS001.Dummy;"
                                End If
                            Case 7
                                sStepValue = "Deleting Field"
                                sField = "Dummy"
                                sTmpstr = "ALTER TABLE MLS001 DROP COLUMN Dummy;"
                            Case 8
                                sStepValue = "Adding Index"
                                sField = "SupzipcKey"
                                If g_nDatabaseType = DatabaseTypeConstants.RDOENGINE Then
                                    sTmpstr = "CREATE INDEX SupzipcKey ON MLS001 (Supzipc);"
                                Else
                                    ' On SQL Server the rebuilt index is created as nonclustered
                                    ' on the PRIMARY filegroup, and on Jet as a plain index on the
                                    ' same single column.
                                    sTmpstr = "CREATE NONCLUSTERED INDEX SupzipcKey ON MLS001 (Supzipc) ON [PRIMARY];"
                                End If
                        End Select

                        ' One statement runs per pass, so the eight steps execute strictly in Case
                        ' order from 1 to 8.
                        BLLDF.ExecuteSQL(DatabaseTypeConstants.SQLSERVER, sTmpstr)

                    Next irowcount1

                End If
            End If

            ' Also reached when MLS001 is missing or Supzipc is already 10 or wider, in which case
            ' nothing was run.
            Check5 = True

        Catch excep As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds the KreTranNr integer column to MLK005 when it is absent.
    ''' </summary>
    Private Function Check4() As Boolean

        Dim bFieldDoesntExist0 As Boolean
        Dim sTable As String
        Dim sField As String
        Dim sStepValue As String
        Dim sTmpstr As String

        Try
            sStepValue = "4"

            Dim oColumns() As DataRow

            oColumns = SchemaTableT.Select("TABLE_NAME = 'MLK005'")

            If oColumns.Length > 0 Then
                oColumns = SchemaTableT.Select("TABLE_NAME = 'MLK005' AND COLUMN_NAME = 'KreTranNr'")

                ' sStepValue is set before the test as well as inside it, so it reads "Adding
                ' Field" whether or not the column is missing.
                bFieldDoesntExist0 = (oColumns.Length <= 0)
                sStepValue = "Adding Field"
                If bFieldDoesntExist0 Then
                    sTable = "MLK005"
                    sField = "KreTranNr"
                    sStepValue = "Adding Field"
                    If g_nDatabaseType = DatabaseTypeConstants.RDOENGINE Then
                        ' LONG on Jet and INT on SQL Server both give a 32-bit integer column.
                        sTmpstr = "ALTER TABLE MLK005 ADD COLUMN KreTranNr LONG;"
                    Else
                        sTmpstr = "ALTER TABLE dbo.MLK005 ADD KreTranNr [INT];"
                    End If
                    BLLDF.ExecuteSQL(DatabaseTypeConstants.SQLSERVER, sTmpstr)
                End If
            End If

            ' True whether KreTranNr was added or was already there. Only an exception leaves the
            ' default False.
            Check4 = True

        Catch excep As Exception

        End Try

    End Function

    ''' <summary>
    ''' Same rebuild as Check5, for MLS001.SupPlace at exactly 30 characters with index SupplaceKey.
    ''' It uses the same step order and the same failure behaviour. A missing MLS001 skips the Check
    ''' and still returns True.
    ''' </summary>
    Private Function Check3() As Boolean

        Dim bFieldDoesntExist0 As Boolean
        Dim sOriginalLength As Integer
        Dim irowcount0 As Integer
        Dim sTable As String
        Dim sStepValue As String
        Dim sField As String
        Dim sTmpstr As String

        Try
            sTable = "MLS001"
            sStepValue = "3"

            Dim oColumns() As DataRow

            oColumns = SchemaTableT.Select("TABLE_NAME = 'MLS001'")

            If oColumns.Length > 0 Then
                oColumns = SchemaTableT.Select("TABLE_NAME = 'MLS001' AND COLUMN_NAME = 'SupPlace'")

                If oColumns.Length > 0 Then
                    ' As in Check5, a DBNull length would throw on this conversion and end the
                    ' Check at the Catch.
                    sOriginalLength = oColumns(0)("CHARACTER_MAXIMUM_LENGTH")
                End If

                ' A missing SupPlace leaves the length at 0, which differs from 30 and starts the
                ' rebuild.
                bFieldDoesntExist0 = (sOriginalLength <> 30)

                ' Example: a length of 25 or 50 differs from 30 and is rebuilt at 30. Only a
                ' length of exactly 30 is skipped.
                If bFieldDoesntExist0 Then
                    For irowcount0 = 1 To 8
                        Select Case irowcount0 'CASEOF irowcount0
                            Case 1
                                sStepValue = "Adding field"
                                sField = "Dummy"
                                If g_nDatabaseType = DatabaseTypeConstants.RDOENGINE Then
                                    sTmpstr = "ALTER TABLE MLS001 ADD COLUMN Dummy TEXT(30);"
                                Else
                                    sTmpstr = "ALTER TABLE dbo.MLS001 ADD Dummy [NVARCHAR](30);"
                                End If
                            Case 2
                                sStepValue = "Updating field"
                                If g_nDatabaseType = DatabaseTypeConstants.RDOENGINE Then
                                    sTmpstr = "UPDATE DISTINCTROW MLS001 SET MLS001.Dummy = MLS001.Supplace;"
                                Else
                                    sTmpstr = "UPDATE MLS001 SET MLS001.Dummy = MLS001.Supplace;"
                                End If
                            Case 3
                                sStepValue = "Deleting Index"
                                sField = "SupplaceKey"
                                sTmpstr = "DROP INDEX SupplaceKey ON MLS001"
                            Case 4
                                sStepValue = "Deleting Field"
                                sField = "Supplace"
                                sTmpstr = "ALTER TABLE MLS001 DROP COLUMN Supplace;"
                            Case 5
                                sStepValue = "Adding Field"
                                If g_nDatabaseType = DatabaseTypeConstants.RDOENGINE Then
                                    sTmpstr = "ALTER TABLE MLS001 ADD COLUMN Supplace TEXT(30);"
                                Else
                                    sTmpstr = "ALTER TABLE dbo.MLS001 ADD Supplace [NVARCHAR](30);"
                                End If
                            Case 6
                                sStepValue = "Updating Field"
                                If g_nDatabaseType = DatabaseTypeConstants.RDOENGINE Then
                                    sTmpstr = "UPDATE DISTINCTROW MLS001 SET MLS001.Supplace = MLS001.Dummy;"
                                Else
                                    sTmpstr = "UPDATE MLS001 SET MLS001.Supplace = MLS001.Dummy;"
                                End If
                            Case 7
                                sStepValue = "Deleting Field"
                                sField = "Dummy"
                                sTmpstr = "ALTER TABLE MLS001 DROP COLUMN Dummy;"
                            Case 8
                                sStepValue = "Adding Index"
                                sField = "SupplaceKey"
                                If g_nDatabaseType = DatabaseTypeConstants.RDOENGINE Then
                                    sTmpstr = "CREATE INDEX SupplaceKey ON MLS001 (Supplace);"
                                Else
                                    sTmpstr = "CREATE NONCLUSTERED INDEX SupplaceKey ON MLS001 (Supplace) ON [PRIMARY]"
                                End If
                        End Select

                        ' Each pass runs one step, in the same order as Check5, so a failure stops
                        ' the remaining steps and leaves the table partly rebuilt.
                        BLLDF.ExecuteSQL(DatabaseTypeConstants.SQLSERVER, sTmpstr)

                    Next irowcount0

                End If
            End If

            ' Reached after all eight steps or when no rebuild was needed.
            Check3 = True

        Catch excep As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds thirteen MLK005 columns when Krevouchersup is absent. Krevouchersup is added last, so
    ''' its presence means every ADD before it succeeded. A failure part-way ends the Check at the
    ''' Catch, and Check2 returns False. A missing MLK005 skips the Check and still returns True.
    ''' </summary>
    Private Function Check2() As Boolean

        ' bFieldDoesntExist0 first means that Krevouchersup is missing. Inside the inner Try it is
        ' reused to mean that a column exists.
        Dim bFieldDoesntExist0 As Boolean
        Dim sTable As String
        Dim sStepValue As String
        Dim sField As String
        Dim sTmpstr As String

        Try
            sTable = "MLK005"
            sStepValue = "2"

            Dim oColumns() As DataRow

            oColumns = SchemaTableT.Select("TABLE_NAME = 'MLK005'")

            If oColumns.Length > 0 Then
                Err.Number = 0
                ' The filter concatenates sTable, which holds MLK005, so it picks the same table
                ' as the literal filter above.
                oColumns = SchemaTableT.Select("TABLE_NAME = '" & sTable & "' AND COLUMN_NAME = 'Krevouchersup'")

                bFieldDoesntExist0 = (oColumns.Length <= 0)
                ' Krevouchersup is the only column tested. The other twelve are assumed absent
                ' whenever it is.
                If bFieldDoesntExist0 Then

                    sStepValue = "Adding field"
                    If g_nDatabaseType = DatabaseTypeConstants.RDOENGINE Then
                        sTmpstr = "ALTER TABLE MLK005 ADD COLUMN Kregoods DOUBLE;"
                    Else
                        sTmpstr = "ALTER TABLE dbo.MLK005 ADD Kregoods [FLOAT];"
                    End If
                    ' Each ADD is its own ExecuteSQL call, with Kregoods first and Krevouchersup
                    ' thirteenth. A failure at any one leaves the earlier columns in place.
                    BLLDF.ExecuteSQL(DatabaseTypeConstants.SQLSERVER, sTmpstr)

                    If g_nDatabaseType = DatabaseTypeConstants.RDOENGINE Then
                        sTmpstr = "ALTER TABLE MLK005 ADD COLUMN Krevatinclu BIT DEFAULT 0 NULL;"
                    Else
                        sTmpstr = "ALTER TABLE dbo.MLK005 ADD Krevatinclu [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(DatabaseTypeConstants.SQLSERVER, sTmpstr)

                    If g_nDatabaseType = DatabaseTypeConstants.RDOENGINE Then
                        sTmpstr = "ALTER TABLE MLK005 ADD COLUMN Krevatp DOUBLE;"
                    Else
                        sTmpstr = "ALTER TABLE dbo.MLK005 ADD Krevatp [FLOAT];"
                    End If
                    BLLDF.ExecuteSQL(DatabaseTypeConstants.SQLSERVER, sTmpstr)

                    If g_nDatabaseType = DatabaseTypeConstants.RDOENGINE Then
                        sTmpstr = "ALTER TABLE MLK005 ADD COLUMN Kresplitflag BIT DEFAULT 0 NULL;"
                    Else
                        sTmpstr = "ALTER TABLE dbo.MLK005 ADD Kresplitflag [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(DatabaseTypeConstants.SQLSERVER, sTmpstr)

                    If g_nDatabaseType = DatabaseTypeConstants.RDOENGINE Then
                        ' Krecurrency and Krecurrency1 are three-character text, the same width as
                        ' the Supcurrency column that Check1 adds to MLS001.
                        sTmpstr = "ALTER TABLE MLK005 ADD COLUMN Krecurrency TEXT(3);"
                    Else
                        sTmpstr = "ALTER TABLE dbo.MLK005 ADD Krecurrency [NVARCHAR](3);"
                    End If
                    BLLDF.ExecuteSQL(DatabaseTypeConstants.SQLSERVER, sTmpstr)

                    If g_nDatabaseType = DatabaseTypeConstants.RDOENGINE Then
                        sTmpstr = "ALTER TABLE MLK005 ADD COLUMN Krecurrency1 TEXT(3);"
                    Else
                        sTmpstr = "ALTER TABLE dbo.MLK005 ADD Krecurrency1 [NVARCHAR](3);"
                    End If
                    BLLDF.ExecuteSQL(DatabaseTypeConstants.SQLSERVER, sTmpstr)

                    If g_nDatabaseType = DatabaseTypeConstants.RDOENGINE Then
                        sTmpstr = "ALTER TABLE MLK005 ADD COLUMN Kreamount1 DOUBLE;"
                    Else
                        sTmpstr = "ALTER TABLE dbo.MLK005 ADD Kreamount1 [FLOAT];"
                    End If
                    BLLDF.ExecuteSQL(DatabaseTypeConstants.SQLSERVER, sTmpstr)

                    If g_nDatabaseType = DatabaseTypeConstants.RDOENGINE Then
                        sTmpstr = "ALTER TABLE MLK005 ADD COLUMN Krevatamount1 DOUBLE;"
                    Else
                        sTmpstr = "ALTER TABLE dbo.MLK005 ADD Krevatamount1 [FLOAT];"
                    End If
                    BLLDF.ExecuteSQL(DatabaseTypeConstants.SQLSERVER, sTmpstr)

                    If g_nDatabaseType = DatabaseTypeConstants.RDOENGINE Then
                        sTmpstr = "ALTER TABLE MLK005 ADD COLUMN Kreotheramount1 DOUBLE;"
                    Else
                        sTmpstr = "ALTER TABLE dbo.MLK005 ADD Kreotheramount1 [FLOAT];"
                    End If
                    BLLDF.ExecuteSQL(DatabaseTypeConstants.SQLSERVER, sTmpstr)

                    If g_nDatabaseType = DatabaseTypeConstants.RDOENGINE Then
                        sTmpstr = "ALTER TABLE MLK005 ADD COLUMN Kregoods1 DOUBLE;"
                    Else
                        sTmpstr = "ALTER TABLE dbo.MLK005 ADD Kregoods1 [FLOAT];"
                    End If
                    BLLDF.ExecuteSQL(DatabaseTypeConstants.SQLSERVER, sTmpstr)

                    If g_nDatabaseType = DatabaseTypeConstants.RDOENGINE Then
                        sTmpstr = "ALTER TABLE MLK005 ADD COLUMN Kreexchrate DOUBLE;"
                    Else
                        sTmpstr = "ALTER TABLE dbo.MLK005 ADD Kreexchrate [FLOAT];"
                    End If
                    BLLDF.ExecuteSQL(DatabaseTypeConstants.SQLSERVER, sTmpstr)

                    If g_nDatabaseType = DatabaseTypeConstants.RDOENGINE Then
                        sTmpstr = "ALTER TABLE MLK005 ADD COLUMN Kreexchfixed BIT DEFAULT 0 NULL;"
                    Else
                        sTmpstr = "ALTER TABLE dbo.MLK005 ADD Kreexchfixed [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(DatabaseTypeConstants.SQLSERVER, sTmpstr)

                    If g_nDatabaseType = DatabaseTypeConstants.RDOENGINE Then
                        sTmpstr = "ALTER TABLE MLK005 ADD COLUMN Krevouchersup TEXT(20);"
                    Else
                        sTmpstr = "ALTER TABLE dbo.MLK005 ADD Krevouchersup [NVARCHAR](20);"
                    End If
                    BLLDF.ExecuteSQL(DatabaseTypeConstants.SQLSERVER, sTmpstr)

                    ' This inner Try catches failures in the KreSH and Kresign drops or the index
                    ' rebuild. Such a failure skips to the currency update instead of ending the
                    ' Check, so Check2 can still return True.
                    Try
                        sStepValue = "Deleting field"
                        ' KreSH and Kresign are each dropped only when SchemaTableT lists them, so
                        ' a table without either goes straight to the index steps.
                        oColumns = SchemaTableT.Select("TABLE_NAME = 'MLK005' AND COLUMN_NAME = 'KreSH'")

                        ' Here the flag is True when the column exists. The column is dropped only
                        ' if the snapshot lists it.
                        bFieldDoesntExist0 = (oColumns.Length > 0)
                        If bFieldDoesntExist0 Then
                            sTmpstr = "ALTER TABLE MLK005 DROP COLUMN KreSH;"
                            BLLDF.ExecuteSQL(DatabaseTypeConstants.SQLSERVER, sTmpstr)
                        End If

                        sStepValue = "Deleting field"
                        oColumns = SchemaTableT.Select("TABLE_NAME = 'MLK005' AND COLUMN_NAME = 'Kresign'")

                        bFieldDoesntExist0 = (oColumns.Length > 0)
                        If bFieldDoesntExist0 Then
                            sTmpstr = "ALTER TABLE MLK005 DROP COLUMN Kresign;"
                            BLLDF.ExecuteSQL(DatabaseTypeConstants.SQLSERVER, sTmpstr)
                        End If

                        ' This drop fails when KrevoudateKey isn't there. That failure is
                        ' swallowed so the CREATE below still runs and builds the index over
                        ' Krevoudate and Krevoucher.
                        Try

                            sStepValue = "Deleting index"
                            ' The drop has no engine branch or dbo prefix, so the same text is
                            ' sent for both databases.
                            sTmpstr = "DROP INDEX KrevoudateKey ON MLK005"
                            BLLDF.ExecuteSQL(DatabaseTypeConstants.SQLSERVER, sTmpstr)

                        Catch excep As Exception

                        End Try

                        sStepValue = "Adding Index"
                        sField = "KrevoudateKey"
                        If g_nDatabaseType = DatabaseTypeConstants.RDOENGINE Then
                            ' KrevoudateKey spans Krevoudate and then Krevoucher. Neither column
                            ' is added in this method, so both must already exist in MLK005 for
                            ' the CREATE to succeed.
                            sTmpstr = "CREATE INDEX KrevoudateKey on MLK005 (Krevoudate, Krevoucher) "
                        Else
                            sTmpstr = "CREATE NONCLUSTERED INDEX KrevoudateKey ON MLK005 (Krevoudate, Krevoucher) ON [PRIMARY];"
                        End If
                        BLLDF.ExecuteSQL(DatabaseTypeConstants.SQLSERVER, sTmpstr)

                    Catch excep As Exception

                    End Try

                    ' This runs only right after Krecurrency was added, so existing rows hold Null
                    ' there and all receive the company currency. Rows already holding a code
                    ' would keep it. Example: CompanyCurrency1 = "EUR" gives SET
                    ' MLK005.Krecurrency = 'EUR'.
                    sStepValue = "Updating field"
                    sField = "Krecurrency"
                    If g_nDatabaseType = DatabaseTypeConstants.RDOENGINE Then
                        ' Replace doubles each single quote in CompanyCurrency1 so the value stays
                        ' one SQL string literal. For example, a value a'b is written as 'a''b'.
                        sTmpstr = "UPDATE DISTINCTROW MLK005 SET MLK005.Krecurrency = '" & Replace(CompanyCurrency1, "'", "''") & "' "
                    Else
                        sTmpstr = "UPDATE MLK005 SET MLK005.Krecurrency = '" & Replace(CompanyCurrency1, "'", "''") & "' "
                    End If
                    ' Null and the empty string both count as unset, so either one receives the
                    ' company currency.
                    sTmpstr = sTmpstr & "WHERE ((MLK005.Krecurrency Is Null)) OR ((MLK005.Krecurrency=''));"
                    BLLDF.ExecuteSQL(DatabaseTypeConstants.SQLSERVER, sTmpstr)

                End If
            End If

            ' A failure in the KreSH, Kresign or index steps is swallowed by the inner Catch, so
            ' this line is still reached as long as the adds and the currency update succeed.
            Check2 = True

        Catch excep As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds Supcurrency, Supacokey, Supcreditline and Supminorder to MLS001 when Supcreditline is
    ''' absent. Supcreditline is the third add, so its presence doesn't show that Supminorder was
    ''' added.
    ''' </summary>
    Private Function Check1() As Boolean

        ' Check1 is assigned only at the end, so an exception leaves it at the Boolean default,
        ' False.
        Dim bFieldDoesntExist0 As Boolean
        Dim sTable As String
        Dim sStepValue As String
        Dim sField As String
        Dim sTmpstr As String

        Try
            sStepValue = "1"
            sTable = "MLS001"

            Dim oColumns() As DataRow

            oColumns = SchemaTableT.Select("TABLE_NAME = 'MLS001'")

            If oColumns.Length > 0 Then
                Err.Number = 0
                ' Example: when Supcreditline is present, the four adds and the update are all
                ' skipped, even if Supminorder is missing.
                oColumns = SchemaTableT.Select("TABLE_NAME = '" & sTable & "' AND COLUMN_NAME = 'Supcreditline'")

                bFieldDoesntExist0 = (oColumns.Length <= 0)
                If bFieldDoesntExist0 Then
                    Err.Number = 0
                    sStepValue = "Adding field"
                    If g_nDatabaseType = DatabaseTypeConstants.RDOENGINE Then
                        sTmpstr = "ALTER TABLE MLS001 ADD COLUMN Supcurrency TEXT(3);"
                    Else
                        sTmpstr = "ALTER TABLE dbo.MLS001 ADD Supcurrency [NVARCHAR](3);"
                    End If
                    ' The order is Supcurrency, Supacokey, Supcreditline, then Supminorder. A
                    ' failure at one add leaves the earlier columns and skips the rest, including
                    ' the currency update.
                    BLLDF.ExecuteSQL(DatabaseTypeConstants.SQLSERVER, sTmpstr)

                    If g_nDatabaseType = DatabaseTypeConstants.RDOENGINE Then
                        ' The Jet form uses INT here, where the other Checks use LONG for a Jet
                        ' integer column.
                        sTmpstr = "ALTER TABLE MLS001 ADD COLUMN Supacokey INT;"
                    Else
                        sTmpstr = "ALTER TABLE dbo.MLS001 ADD Supacokey [INT];"
                    End If
                    BLLDF.ExecuteSQL(DatabaseTypeConstants.SQLSERVER, sTmpstr)

                    If g_nDatabaseType = DatabaseTypeConstants.RDOENGINE Then
                        sTmpstr = "ALTER TABLE MLS001 ADD COLUMN Supcreditline DOUBLE;"
                    Else
                        sTmpstr = "ALTER TABLE dbo.MLS001 ADD Supcreditline [FLOAT];"
                    End If
                    BLLDF.ExecuteSQL(DatabaseTypeConstants.SQLSERVER, sTmpstr)

                    If g_nDatabaseType = DatabaseTypeConstants.RDOENGINE Then
                        sTmpstr = "ALTER TABLE MLS001 ADD COLUMN Supminorder DOUBLE;"
                    Else
                        sTmpstr = "ALTER TABLE dbo.MLS001 ADD Supminorder [FLOAT];"
                    End If
                    BLLDF.ExecuteSQL(DatabaseTypeConstants.SQLSERVER, sTmpstr)

                    ' This runs only right after Supcurrency was added, so existing rows hold Null
                    ' there and all receive the company currency.
                    sStepValue = "Updating field"
                    sField = "Supcurrency"
                    If g_nDatabaseType = DatabaseTypeConstants.RDOENGINE Then
                        ' As in Check2, Replace doubles each single quote in CompanyCurrency1 so
                        ' the value stays one string literal.
                        sTmpstr = "UPDATE DISTINCTROW MLS001 SET MLS001.Supcurrency = '" & Replace(CompanyCurrency1, "'", "''") & "' "
                    Else
                        sTmpstr = "UPDATE MLS001 SET MLS001.Supcurrency = '" & Replace(CompanyCurrency1, "'", "''") & "' "
                    End If
                    sTmpstr = sTmpstr & "WHERE ((MLS001.Supcurrency Is Null)) OR ((MLS001.Supcurrency=''));"
                    BLLDF.ExecuteSQL(DatabaseTypeConstants.SQLSERVER, sTmpstr)

                End If
            End If

            Check1 = True

        Catch excep As Exception

        End Try
    End Function

    ''' <summary>
    ''' Widens MLK005.Krevatcat to 4 characters by way of Dummy. There is no index step, unlike
    ''' Check3 and Check5. Only columns under 4 are rebuilt, so old values fit both Dummy (30) and
    ''' the new Krevatcat (4). Example: a 3-character value copies out and back unchanged.
    ''' </summary>
    Private Function Check21() As Boolean

        ' sOriginalLength stays 0 unless a Krevatcat row is found.
        Dim bFieldDoesntExist1 As Boolean
        Dim sOriginalLength As Integer
        Dim irowcount1 As Integer
        Dim sTable As String
        Dim sStepValue As String
        Dim sField As String
        Dim sTmpstr As String

        Try
            sTable = "MLK005"
            sStepValue = "21"

            Dim oColumns() As DataRow

            oColumns = SchemaTableT.Select("TABLE_NAME = 'MLK005'")

            If oColumns.Length > 0 Then
                oColumns = SchemaTableT.Select("TABLE_NAME = 'MLK005' AND COLUMN_NAME = 'Krevatcat'")

                If oColumns.Length > 0 Then
                    ' With Option Strict Off, the cell is converted to Integer at run time. A
                    ' DBNull here would throw and leave Check21 False.
                    sOriginalLength = oColumns(0)("CHARACTER_MAXIMUM_LENGTH")
                End If

                ' A missing Krevatcat leaves the length at 0, which is under 4 and starts the
                ' rebuild.
                bFieldDoesntExist1 = (sOriginalLength < 4)

                If bFieldDoesntExist1 Then
                    ' A failing step ends the loop at the Catch. After step 3 the values then
                    ' remain only in Dummy.
                    For irowcount1 = 1 To 6
                        Select Case irowcount1 'CASEOF irowcount1
                            Case 1
                                sStepValue = "Adding field"
                                sField = "Dummy"
                                If g_nDatabaseType = DatabaseTypeConstants.RDOENGINE Then
                                    sTmpstr = "ALTER TABLE MLK005 ADD COLUMN Dummy TEXT(30);"
                                Else
                                    sTmpstr = "ALTER TABLE dbo.MLK005 ADD Dummy [NVARCHAR](30);"
                                End If
                            Case 2
                                sStepValue = "Updating field"
                                If g_nDatabaseType = DatabaseTypeConstants.RDOENGINE Then
                                    sTmpstr = "UPDATE DISTINCTROW MLK005 SET MLK005.Dummy = MLK005.Krevatcat;"
                                Else
                                    sTmpstr = "UPDATE MLK005 SET MLK005.Dummy = MLK005.Krevatcat;"
                                End If
                            Case 3
                                sStepValue = "Deleting Field"
                                sField = "Krevatcat"
                                ' This drop and the final Dummy drop use one statement for both
                                ' engines, without the dbo prefix.
                                sTmpstr = "ALTER TABLE MLK005 DROP COLUMN Krevatcat;"
                            Case 4
                                sStepValue = "Adding Field"
                                If g_nDatabaseType = DatabaseTypeConstants.RDOENGINE Then
                                    sTmpstr = "ALTER TABLE MLK005 ADD COLUMN Krevatcat TEXT(4);"
                                Else
                                    sTmpstr = "ALTER TABLE dbo.MLK005 ADD Krevatcat [NVARCHAR](4);"
                                End If
                            Case 5
                                sStepValue = "Updating Field"
                                If g_nDatabaseType = DatabaseTypeConstants.RDOENGINE Then
                                    sTmpstr = "UPDATE DISTINCTROW MLK005 SET MLK005.Krevatcat = MLK005.Dummy;"
                                Else
                                    sTmpstr = "UPDATE MLK005 SET MLK005.Krevatcat = MLK005.Dummy;"
                                End If
                            Case 6
                                sStepValue = "Deleting Field"
                                sField = "Dummy"
                                sTmpstr = "ALTER TABLE MLK005 DROP COLUMN Dummy;"
                        End Select
                        ' One step runs per pass, in Case order from 1 to 6: copy out, drop,
                        ' re-add at 4, copy back, and drop Dummy.
                        BLLDF.ExecuteSQL(DatabaseTypeConstants.SQLSERVER, sTmpstr)

                    Next irowcount1

                End If
            End If

            ' Also reached when MLK005 is missing or Krevatcat is already 4 or wider, in which
            ' case nothing was run.
            Check21 = True

        Catch excep As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds the KrespecialVAT flag to MLK005 when it is absent. On SQL Server, existing rows get 0
    ''' from the default.
    ''' </summary>
    Private Function Check14() As Boolean

        Dim bFieldDoesntExist0 As Boolean
        Dim sTable As String
        Dim sField As String
        Dim sStepValue As String
        Dim sTmpstr As String

        Try

            sStepValue = "14"
            sTable = "MLK005"

            Dim oColumns() As DataRow

            ' Err is cleared before the first lookup as well as after the column test. Neither
            ' reset affects the Try, which sees failures as exceptions.
            Err.Number = 0
            oColumns = SchemaTableT.Select("TABLE_NAME = 'MLK005'")

            If oColumns.Length > 0 Then
                oColumns = SchemaTableT.Select("TABLE_NAME = '" & sTable & "' AND COLUMN_NAME = 'KrespecialVAT'")

                bFieldDoesntExist0 = (oColumns.Length <= 0)
                Err.Number = 0
                sStepValue = "Adding Field"
                If bFieldDoesntExist0 Then
                    sTable = "MLK005"
                    sField = "KrespecialVAT"
                    sStepValue = "Adding Field"
                    If g_nDatabaseType = DatabaseTypeConstants.RDOENGINE Then
                        sTmpstr = "ALTER TABLE MLK005 ADD COLUMN KrespecialVAT BIT DEFAULT 0 NULL;"
                    Else
                        ' The SQL Server form brackets the column name and the Jet form does not.
                        ' Both add the same column name.
                        sTmpstr = "ALTER TABLE dbo.MLK005 ADD [KrespecialVAT] [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(DatabaseTypeConstants.SQLSERVER, sTmpstr)
                End If
            End If

            ' A missing MLK005 and an existing KrespecialVAT both reach this line without any
            ' statement having run.
            Check14 = True

        Catch exc As Exception

        End Try

    End Function

End Class
