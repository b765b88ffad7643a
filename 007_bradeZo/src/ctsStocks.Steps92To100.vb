' Widens string columns in several tables to a fixed length, and adds eighteen floating-point
' price columns to MLI015, with one check per routine. Each check first looks in the column
' snapshot SchemaTableT, whose rows carry TABLE_NAME, COLUMN_NAME and CHARACTER_MAXIMUM_LENGTH. A
' table absent from it is skipped, and only a column whose reported length differs gets an ALTER
' TABLE sent through BLLDF.ExecuteSQL. The shared flag g_nDatabaseType picks the SQL dialect of
' every statement. GetSchemaColumnLength and ColumnMissing wrap the same snapshot lookup for the
' multi-column steps.
Option Strict Off
Option Explicit On

Imports System.Data
Imports System.Data.SqlClient
Imports System.Math
Imports melraNo
Imports fenmeTia
Imports ixleNia
Imports quanoNex
Imports calsaVel
Imports fennoNex
Imports vallaTro

Partial Public Class ctsStocks

#Region "Complete database checks"

    ''' <summary>
    ''' Widens MLI004.TranItemNumber to 30 characters whenever the snapshot reports any other
    ''' length. It returns True when it runs to the end. If anything inside throws, the empty Catch
    ''' lets the function end without a Return, so it yields the Boolean default False.
    ''' </summary>
    Private Function Check92() As Boolean

        Dim bSuccess As Boolean
        Dim oView As DataView = Nothing
        Dim rowArray() As DataRow
        ' Declared as Short, so CShort throws OverflowException for a reported length above 32767.
        ' A DBNull cell throws InvalidCastException. Either one lands in the empty Catch, and the
        ' check returns False.
        Dim nMaxLength As Short
        Dim sSQLCommand As String = String.Empty
        Dim sCheckNo As String
        Dim sTableName As String
        Dim sColumnName As String
        Dim sSubject As String = String.Empty

        Try
            bSuccess = False

            sSubject = String.Empty
            sCheckNo = "92"
            sColumnName = String.Empty
            sTableName = String.Empty

            ' ---MLI004: TranItemNumber varchar(30)

            rowArray = SchemaTableT.Select("TABLE_NAME = 'MLI004'")
            ' A table missing from the snapshot is not an error. The whole block is skipped, and
            ' the check still returns True without sending any SQL.
            If rowArray.Length > 0 Then
                sTableName = "MLI004"
                rowArray = SchemaTableT.Select("TABLE_NAME = 'MLI004' AND COLUMN_NAME = '" & "TranItemNumber" & "'")
                If rowArray.Length > 0 Then
                    ' Only the first matching row is read. If the table is present but this column
                    ' has no row, nMaxLength keeps its default 0.
                    nMaxLength = CShort(rowArray(0)("CHARACTER_MAXIMUM_LENGTH"))
                End If
                ' The test is for equality, not a minimum. A column reported at 50 fails as surely
                ' as one at 20 (50 = 30 is False) and is altered to 30. A missing row gives 0 =
                ' 30, also False, so the ALTER still runs.
                bSuccess = (nMaxLength = 30)
                If Not bSuccess Then
                    sColumnName = "TranItemNumber"
                    ' Type 0 gets the bracketed TEXT(n); form and type 1 gets the dbo.-qualified
                    ' [NVARCHAR](n) form. For any other value neither branch runs, and ExecuteSQL
                    ' receives the String.Empty that sSQLCommand was initialised with.
                    If g_nDatabaseType = 0 Then
                        sSQLCommand = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "TEXT(30);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQLCommand = "ALTER TABLE dbo.[" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "[NVARCHAR](30)"
                    End If
                    ' The return value of ExecuteSQL is not inspected. Only an exception raised
                    ' here changes the outcome, by sending control to the Catch so that the check
                    ' returns False.
                    BLLDF.ExecuteSQL(1, sSQLCommand)
                End If
            End If

            ' Reached in three cases: the column was already 30, it has just been altered, or the
            ' table is absent. A True result therefore does not tell the caller whether a
            ' statement ran.
            Return True

        Catch excNumID As Exception
        End Try

    End Function ' Check92

    ''' <summary>
    ''' Brings MLI005's two number columns to 30 and its two description columns to 100. The first
    ''' length is read inline into nMaxLength and the other three through GetSchemaColumnLength.
    ''' That helper returns 0 for a missing row, just as the inline path leaves nMaxLength at 0, so
    ''' a missing column fails its test either way.
    ''' </summary>
    Private Function Check93() As Boolean

        Dim bSuccess As Boolean
        Dim oView As DataView = Nothing
        Dim rowArray() As DataRow
        Dim nMaxLength As Short
        Dim sSQLCommand As String = String.Empty
        Dim sCheckNo As String
        Dim sTableName As String
        Dim sColumnName As String
        Dim sSubject As String = String.Empty

        Try
            bSuccess = False

            sSubject = String.Empty
            sCheckNo = "93"
            sColumnName = String.Empty
            sTableName = String.Empty

            ' ---MLI005: InvFromNum, InvToNum varchar(30)
            '           InvFromDesc, InvToDesc varchar(100)

            rowArray = SchemaTableT.Select("TABLE_NAME = 'MLI005'")
            If rowArray.Length > 0 Then
                sTableName = "MLI005"
                rowArray = SchemaTableT.Select("TABLE_NAME = 'MLI005' AND COLUMN_NAME = '" & "InvFromNum" & "'")
                If rowArray.Length > 0 Then
                    nMaxLength = CShort(rowArray(0)("CHARACTER_MAXIMUM_LENGTH"))
                End If
                ' All four columns are measured. If any of them has another length, all four
                ' ALTER statements run.
                bSuccess = (nMaxLength = 30) AndAlso (GetSchemaColumnLength(sTableName, "InvToNum") = 30) AndAlso _
                    (GetSchemaColumnLength(sTableName, "InvFromDesc") = 100) AndAlso (GetSchemaColumnLength(sTableName, "InvToDesc") = 100)
                ' AndAlso stops at the first mismatch. With lengths 30, 30, 50, 100 the third
                ' comparison fails, the fourth column is never read, and the statements below also
                ' rewrite the two columns that were already 30.
                If Not bSuccess Then
                    sColumnName = "InvFromNum"
                    If g_nDatabaseType = 0 Then
                        sSQLCommand = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "TEXT(30);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQLCommand = "ALTER TABLE dbo.[" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "[NVARCHAR](30)"
                    End If
                    ' The four statements run in order. An exception in one skips the rest and
                    ' returns False. A later run measures all four again and repeats the
                    ' statements.
                    BLLDF.ExecuteSQL(1, sSQLCommand)

                    sColumnName = "InvToNum"
                    If g_nDatabaseType = 0 Then
                        sSQLCommand = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "TEXT(30);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQLCommand = "ALTER TABLE dbo.[" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "[NVARCHAR](30)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQLCommand)

                    ' The description columns get 100 rather than 30. This width must equal the
                    ' 100 in the bSuccess test above, or the check would find a mismatch and alter
                    ' these columns on every run.
                    sColumnName = "InvFromDesc"
                    If g_nDatabaseType = 0 Then
                        sSQLCommand = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "TEXT(100);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQLCommand = "ALTER TABLE dbo.[" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "[NVARCHAR](100)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQLCommand)

                    sColumnName = "InvToDesc"
                    If g_nDatabaseType = 0 Then
                        sSQLCommand = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "TEXT(100);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQLCommand = "ALTER TABLE dbo.[" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "[NVARCHAR](100)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQLCommand)
                End If
            End If

            ' True here does not mean nothing changed. Up to four ALTER statements may have run
            ' just before this line.
            Return True

        Catch excNumID As Exception
        End Try

    End Function ' Check93

    ''' <summary>
    ''' Applies the Check93 pattern to MLI006 with three columns: Subartnum and Subsupartnum to 30,
    ''' Subartdesc to 100. Example: if only Subartdesc reports 80, the test reads 30, 30, 80 and
    ''' gives False, so all three statements run, including the two for columns already at 30.
    ''' </summary>
    Private Function Check94() As Boolean

        Dim bSuccess As Boolean
        Dim oView As DataView = Nothing
        Dim rowArray() As DataRow
        Dim nMaxLength As Short
        Dim sSQLCommand As String = String.Empty
        Dim sCheckNo As String
        Dim sTableName As String
        Dim sColumnName As String
        Dim sSubject As String = String.Empty

        Try
            bSuccess = False

            sSubject = String.Empty
            sCheckNo = "94"
            sColumnName = String.Empty
            sTableName = String.Empty

            ' ---MLI006: Subartnum, Subsupartnum varchar(30)
            '           Subartdesc varchar(100)

            rowArray = SchemaTableT.Select("TABLE_NAME = 'MLI006'")
            If rowArray.Length > 0 Then
                sTableName = "MLI006"
                rowArray = SchemaTableT.Select("TABLE_NAME = 'MLI006' AND COLUMN_NAME = '" & "Subartnum" & "'")
                If rowArray.Length > 0 Then
                    nMaxLength = CShort(rowArray(0)("CHARACTER_MAXIMUM_LENGTH"))
                End If
                ' All three columns are measured, as in Check93.
                bSuccess = (nMaxLength = 30) AndAlso (GetSchemaColumnLength(sTableName, "Subsupartnum") = 30) AndAlso _
                    (GetSchemaColumnLength(sTableName, "Subartdesc") = 100)
                ' Any single mismatch among the three reaches this branch. No statement is chosen
                ' per column, so the widths built below must stay in step with the three numbers
                ' in the test.
                If Not bSuccess Then
                    sColumnName = "Subartnum"
                    If g_nDatabaseType = 0 Then
                        sSQLCommand = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "TEXT(30);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQLCommand = "ALTER TABLE dbo.[" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "[NVARCHAR](30)"
                    End If
                    ' Runs before the other two. If it succeeds and a later statement throws, the
                    ' next run measures all three again and repeats the statements.
                    BLLDF.ExecuteSQL(1, sSQLCommand)

                    sColumnName = "Subsupartnum"
                    If g_nDatabaseType = 0 Then
                        sSQLCommand = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "TEXT(30);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQLCommand = "ALTER TABLE dbo.[" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "[NVARCHAR](30)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQLCommand)

                    ' This 100 pairs with the Subartdesc comparison in the bSuccess test. Changing
                    ' one without the other makes the check fire on every run.
                    sColumnName = "Subartdesc"
                    If g_nDatabaseType = 0 Then
                        sSQLCommand = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "TEXT(100);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQLCommand = "ALTER TABLE dbo.[" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "[NVARCHAR](100)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQLCommand)
                End If
            End If

            Return True

        Catch excNumID As Exception
        End Try


    End Function ' Check94

    ''' <summary>
    ''' Single-column form of the check, applied to MLI010.Arsnum with a target of 30. A reported 25
    ''' gives 25 = 30, which is False, so one ALTER COLUMN is built and sent.
    ''' </summary>
    Private Function Check95() As Boolean

        Dim bSuccess As Boolean
        Dim oView As DataView = Nothing
        Dim rowArray() As DataRow
        Dim nMaxLength As Short
        Dim sSQLCommand As String = String.Empty
        Dim sCheckNo As String
        Dim sTableName As String
        Dim sColumnName As String
        Dim sSubject As String = String.Empty

        Try
            bSuccess = False

            sSubject = String.Empty
            sCheckNo = "95"
            sColumnName = String.Empty
            sTableName = String.Empty

            ' ---MLI010: Arsnum varchar(30)

            rowArray = SchemaTableT.Select("TABLE_NAME = 'MLI010'")
            If rowArray.Length > 0 Then
                ' sTableName is set only after the table is found, so the ALTER text below is
                ' never assembled with an empty table name.
                sTableName = "MLI010"
                rowArray = SchemaTableT.Select("TABLE_NAME = 'MLI010' AND COLUMN_NAME = '" & "Arsnum" & "'")
                If rowArray.Length > 0 Then
                    nMaxLength = CShort(rowArray(0)("CHARACTER_MAXIMUM_LENGTH"))
                End If
                bSuccess = (nMaxLength = 30)
                If Not bSuccess Then
                    sColumnName = "Arsnum"
                    ' In every check here, type 1 qualifies the table with dbo. and type 0 does
                    ' not. An edit to one dialect's statement needs the matching edit in the other
                    ' branch, or the two database types will end up with different widths.
                    If g_nDatabaseType = 0 Then
                        sSQLCommand = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "TEXT(30);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQLCommand = "ALTER TABLE dbo.[" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "[NVARCHAR](30)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQLCommand)
                End If
            End If

            Return True

        Catch excNumID As Exception
        End Try

    End Function ' Check95

    ''' <summary>
    ''' Applies the single-column rule to MLI012.Setdetartnum, widening it to 30. A reported length
    ''' of exactly 30 skips the ALTER, so once the snapshot reflects the new width, running the
    ''' check again sends nothing.
    ''' </summary>
    Private Function Check96() As Boolean

        Dim bSuccess As Boolean
        Dim oView As DataView = Nothing
        Dim rowArray() As DataRow
        Dim nMaxLength As Short
        Dim sSQLCommand As String = String.Empty
        Dim sCheckNo As String
        Dim sTableName As String
        Dim sColumnName As String
        Dim sSubject As String = String.Empty

        Try
            bSuccess = False

            sSubject = String.Empty
            sCheckNo = "96"
            sColumnName = String.Empty
            sTableName = String.Empty

            ' ---MLI012: Setdetartnum varchar(30)

            rowArray = SchemaTableT.Select("TABLE_NAME = 'MLI012'")
            If rowArray.Length > 0 Then
                sTableName = "MLI012"
                rowArray = SchemaTableT.Select("TABLE_NAME = 'MLI012' AND COLUMN_NAME = '" & "Setdetartnum" & "'")
                If rowArray.Length > 0 Then
                    ' Only this row is consulted, so any other column of MLI012 with a different
                    ' width is left unchanged by this check.
                    nMaxLength = CShort(rowArray(0)("CHARACTER_MAXIMUM_LENGTH"))
                End If
                bSuccess = (nMaxLength = 30)
                If Not bSuccess Then
                    sColumnName = "Setdetartnum"
                    If g_nDatabaseType = 0 Then
                        sSQLCommand = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "TEXT(30);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQLCommand = "ALTER TABLE dbo.[" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "[NVARCHAR](30)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQLCommand)
                End If
            End If

            Return True

        Catch excNumID As Exception
        End Try

    End Function ' Check96

    ''' <summary>
    ''' Applies the single-column rule to MLI014.DPAartnum, widening it to 30. As in the other
    ''' checks, a table absent from the snapshot leaves the method at Return True with no statement
    ''' issued.
    ''' </summary>
    Private Function Check97() As Boolean

        Dim bSuccess As Boolean
        Dim oView As DataView = Nothing
        Dim rowArray() As DataRow
        Dim nMaxLength As Short
        Dim sSQLCommand As String = String.Empty
        Dim sCheckNo As String
        Dim sTableName As String
        Dim sColumnName As String
        Dim sSubject As String = String.Empty

        Try
            bSuccess = False

            sSubject = String.Empty
            sCheckNo = "97"
            sColumnName = String.Empty
            sTableName = String.Empty

            ' ---MLI014: DPAartnum varchar(30)

            rowArray = SchemaTableT.Select("TABLE_NAME = 'MLI014'")
            If rowArray.Length > 0 Then
                sTableName = "MLI014"
                rowArray = SchemaTableT.Select("TABLE_NAME = 'MLI014' AND COLUMN_NAME = '" & "DPAartnum" & "'")
                If rowArray.Length > 0 Then
                    nMaxLength = CShort(rowArray(0)("CHARACTER_MAXIMUM_LENGTH"))
                End If
                ' If the column row is missing, nMaxLength is still 0 here, so bSuccess is False
                ' and an ALTER COLUMN is issued for a column the snapshot does not list.
                bSuccess = (nMaxLength = 30)
                If Not bSuccess Then
                    sColumnName = "DPAartnum"
                    If g_nDatabaseType = 0 Then
                        sSQLCommand = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "TEXT(30);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQLCommand = "ALTER TABLE dbo.[" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "[NVARCHAR](30)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQLCommand)
                End If
            End If

            Return True

        Catch excNumID As Exception
        End Try

    End Function ' Check97

    ''' <summary>
    ''' Makes two independent changes to MLI015. First it adds whichever of eighteen DOUBLE/FLOAT
    ''' price columns the snapshot lacks, then it applies the usual 30-character rule to Artnum.
    ''' Unlike the other checks, sTableName is set before the table test, and the Artnum step runs
    ''' whether or not any column was added.
    ''' </summary>
    Private Function Check98() As Boolean

        Dim bSuccess As Boolean
        Dim oView As DataView = Nothing
        Dim rowArray() As DataRow
        Dim nMaxLength As Short
        Dim sSQLCommand As String = String.Empty
        Dim sCheckNo As String
        Dim sTableName As String
        Dim sColumnName As String
        Dim sSubject As String = String.Empty

        Try
            bSuccess = False

            sTableName = "MLI015"
            sSubject = String.Empty
            sCheckNo = "98"
            sColumnName = String.Empty

            ' Neue Felder (key database size)
            ' -------------------------------
            ' ---MLI015: 
            rowArray = SchemaTableT.Select("TABLE_NAME = 'MLI015'")
            If rowArray.Length > 0 Then

                ' All eighteen columns are looked up; when any of them is absent, the missing
                ' ones are added.
                rowArray = SchemaTableT.Select("TABLE_NAME = 'MLI015' AND COLUMN_NAME IN ('ArtFC1Price2', 'ArtFC2Price2', 'ArtFC3Price2', 'ArtFC1Price3', 'ArtFC2Price3', 'ArtFC3Price3', 'ArtFC1Price4', 'ArtFC2Price4', 'ArtFC3Price4', 'ArtPrice2FC1', 'ArtPrice2FC2', 'ArtPrice2FC3', 'ArtPrice3FC1', 'ArtPrice3FC2', 'ArtPrice3FC3', 'ArtPrice4FC1', 'ArtPrice4FC2', 'ArtPrice4FC3')")
                ' Here bSuccess has the opposite meaning from the other checks: True means at
                ' least one of the eighteen names is absent. With 15 of them in the snapshot, 15 <
                ' 18 gives True, and the per-column tests below send three ADDs.
                bSuccess = (rowArray.Length < 18)
                If bSuccess Then
                    sColumnName = "ArtFC1Price2"
                    ' The non-zero branch is Else, not ElseIf 1, so every value other than 0 gets
                    ' the [FLOAT] form. That form also omits the dbo. qualifier that the ALTER
                    ' COLUMN statements use.
                    If g_nDatabaseType = 0 Then
                        sSQLCommand = "ALTER TABLE [" & sTableName & "] " & "ADD COLUMN [" & sColumnName & "] DOUBLE;"
                    Else
                        sSQLCommand = "ALTER TABLE [" & sTableName & "] " & "ADD [" & sColumnName & "] [FLOAT];"
                    End If

                    ' ColumnMissing tests each name on its own against the same snapshot the count
                    ' came from, not the live table. A column already present therefore never
                    ' receives an ADD, even though the block as a whole is running.
                    If ColumnMissing("MLI015", sColumnName) Then BLLDF.ExecuteSQL(1, sSQLCommand)

                    sColumnName = "ArtFC2Price2"
                    If g_nDatabaseType = 0 Then
                        sSQLCommand = "ALTER TABLE [" & sTableName & "] " & "ADD COLUMN [" & sColumnName & "] DOUBLE;"
                    Else
                        sSQLCommand = "ALTER TABLE [" & sTableName & "] " & "ADD [" & sColumnName & "] [FLOAT];"
                    End If

                    If ColumnMissing("MLI015", sColumnName) Then BLLDF.ExecuteSQL(1, sSQLCommand)

                    sColumnName = "ArtFC3Price2"
                    If g_nDatabaseType = 0 Then
                        sSQLCommand = "ALTER TABLE [" & sTableName & "] " & "ADD COLUMN [" & sColumnName & "] DOUBLE;"
                    Else
                        sSQLCommand = "ALTER TABLE [" & sTableName & "] " & "ADD [" & sColumnName & "] [FLOAT];"
                    End If

                    If ColumnMissing("MLI015", sColumnName) Then BLLDF.ExecuteSQL(1, sSQLCommand)

                    ' The names form a grid. First come ArtFC1 to ArtFC3 crossed with Price2 to
                    ' Price4, then ArtPrice2 to ArtPrice4 crossed with FC1 to FC3, in that order.
                    ' The IN list must name the same eighteen columns for the comparison with 18
                    ' to be meaningful.
                    sColumnName = "ArtFC1Price3"
                    If g_nDatabaseType = 0 Then
                        sSQLCommand = "ALTER TABLE [" & sTableName & "] " & "ADD COLUMN [" & sColumnName & "] DOUBLE;"
                    Else
                        sSQLCommand = "ALTER TABLE [" & sTableName & "] " & "ADD [" & sColumnName & "] [FLOAT];"
                    End If

                    If ColumnMissing("MLI015", sColumnName) Then BLLDF.ExecuteSQL(1, sSQLCommand)

                    sColumnName = "ArtFC2Price3"
                    If g_nDatabaseType = 0 Then
                        sSQLCommand = "ALTER TABLE [" & sTableName & "] " & "ADD COLUMN [" & sColumnName & "] DOUBLE;"
                    Else
                        sSQLCommand = "ALTER TABLE [" & sTableName & "] " & "ADD [" & sColumnName & "] [FLOAT];"
                    End If

                    If ColumnMissing("MLI015", sColumnName) Then BLLDF.ExecuteSQL(1, sSQLCommand)

                    sColumnName = "ArtFC3Price3"
                    If g_nDatabaseType = 0 Then
                        sSQLCommand = "ALTER TABLE [" & sTableName & "] " & "ADD COLUMN [" & sColumnName & "] DOUBLE;"
                    Else
                        sSQLCommand = "ALTER TABLE [" & sTableName & "] " & "ADD [" & sColumnName & "] [FLOAT];"
                    End If

                    If ColumnMissing("MLI015", sColumnName) Then BLLDF.ExecuteSQL(1, sSQLCommand)

                    sColumnName = "ArtFC1Price4"
                    If g_nDatabaseType = 0 Then
                        sSQLCommand = "ALTER TABLE [" & sTableName & "] " & "ADD COLUMN [" & sColumnName & "] DOUBLE;"
                    Else
                        sSQLCommand = "ALTER TABLE [" & sTableName & "] " & "ADD [" & sColumnName & "] [FLOAT];"
                    End If

                    If ColumnMissing("MLI015", sColumnName) Then BLLDF.ExecuteSQL(1, sSQLCommand)

                    sColumnName = "ArtFC2Price4"
                    If g_nDatabaseType = 0 Then
                        sSQLCommand = "ALTER TABLE [" & sTableName & "] " & "ADD COLUMN [" & sColumnName & "] DOUBLE;"
                    Else
                        sSQLCommand = "ALTER TABLE [" & sTableName & "] " & "ADD [" & sColumnName & "] [FLOAT];"
                    End If

                    If ColumnMissing("MLI015", sColumnName) Then BLLDF.ExecuteSQL(1, sSQLCommand)

                    sColumnName = "ArtFC3Price4"
                    If g_nDatabaseType = 0 Then
                        sSQLCommand = "ALTER TABLE [" & sTableName & "] " & "ADD COLUMN [" & sColumnName & "] DOUBLE;"
                    Else
                        sSQLCommand = "ALTER TABLE [" & sTableName & "] " & "ADD [" & sColumnName & "] [FLOAT];"
                    End If

                    If ColumnMissing("MLI015", sColumnName) Then BLLDF.ExecuteSQL(1, sSQLCommand)

                    ' The second half of the grid starts here. Its nine names must stay in step
                    ' with the IN list whenever any column is added or removed.
                    sColumnName = "ArtPrice2FC1"
                    If g_nDatabaseType = 0 Then
                        sSQLCommand = "ALTER TABLE [" & sTableName & "] " & "ADD COLUMN [" & sColumnName & "] DOUBLE;"
                    Else
                        sSQLCommand = "ALTER TABLE [" & sTableName & "] " & "ADD [" & sColumnName & "] [FLOAT];"
                    End If

                    If ColumnMissing("MLI015", sColumnName) Then BLLDF.ExecuteSQL(1, sSQLCommand)

                    sColumnName = "ArtPrice2FC2"
                    If g_nDatabaseType = 0 Then
                        sSQLCommand = "ALTER TABLE [" & sTableName & "] " & "ADD COLUMN [" & sColumnName & "] DOUBLE;"
                    Else
                        sSQLCommand = "ALTER TABLE [" & sTableName & "] " & "ADD [" & sColumnName & "] [FLOAT];"
                    End If

                    If ColumnMissing("MLI015", sColumnName) Then BLLDF.ExecuteSQL(1, sSQLCommand)

                    ' ArtPrice2FC3 is added here. If an earlier ADD throws, the next run adds only
                    ' the columns still missing.
                    sColumnName = "ArtPrice2FC3"
                    If g_nDatabaseType = 0 Then
                        sSQLCommand = "ALTER TABLE [" & sTableName & "] " & "ADD COLUMN [" & sColumnName & "] DOUBLE;"
                    Else
                        sSQLCommand = "ALTER TABLE [" & sTableName & "] " & "ADD [" & sColumnName & "] [FLOAT];"
                    End If

                    If ColumnMissing("MLI015", sColumnName) Then BLLDF.ExecuteSQL(1, sSQLCommand)

                    sColumnName = "ArtPrice3FC1"
                    If g_nDatabaseType = 0 Then
                        sSQLCommand = "ALTER TABLE [" & sTableName & "] " & "ADD COLUMN [" & sColumnName & "] DOUBLE;"
                    Else
                        sSQLCommand = "ALTER TABLE [" & sTableName & "] " & "ADD [" & sColumnName & "] [FLOAT];"
                    End If

                    If ColumnMissing("MLI015", sColumnName) Then BLLDF.ExecuteSQL(1, sSQLCommand)

                    sColumnName = "ArtPrice3FC2"
                    If g_nDatabaseType = 0 Then
                        sSQLCommand = "ALTER TABLE [" & sTableName & "] " & "ADD COLUMN [" & sColumnName & "] DOUBLE;"
                    Else
                        sSQLCommand = "ALTER TABLE [" & sTableName & "] " & "ADD [" & sColumnName & "] [FLOAT];"
                    End If

                    If ColumnMissing("MLI015", sColumnName) Then BLLDF.ExecuteSQL(1, sSQLCommand)

                    sColumnName = "ArtPrice3FC3"
                    If g_nDatabaseType = 0 Then
                        sSQLCommand = "ALTER TABLE [" & sTableName & "] " & "ADD COLUMN [" & sColumnName & "] DOUBLE;"
                    Else
                        sSQLCommand = "ALTER TABLE [" & sTableName & "] " & "ADD [" & sColumnName & "] [FLOAT];"
                    End If

                    If ColumnMissing("MLI015", sColumnName) Then BLLDF.ExecuteSQL(1, sSQLCommand)

                    sColumnName = "ArtPrice4FC1"
                    If g_nDatabaseType = 0 Then
                        sSQLCommand = "ALTER TABLE [" & sTableName & "] " & "ADD COLUMN [" & sColumnName & "] DOUBLE;"
                    Else
                        sSQLCommand = "ALTER TABLE [" & sTableName & "] " & "ADD [" & sColumnName & "] [FLOAT];"
                    End If

                    If ColumnMissing("MLI015", sColumnName) Then BLLDF.ExecuteSQL(1, sSQLCommand)

                    sColumnName = "ArtPrice4FC2"
                    If g_nDatabaseType = 0 Then
                        sSQLCommand = "ALTER TABLE [" & sTableName & "] " & "ADD COLUMN [" & sColumnName & "] DOUBLE;"
                    Else
                        sSQLCommand = "ALTER TABLE [" & sTableName & "] " & "ADD [" & sColumnName & "] [FLOAT];"
                    End If

                    If ColumnMissing("MLI015", sColumnName) Then BLLDF.ExecuteSQL(1, sSQLCommand)

                    sColumnName = "ArtPrice4FC3"
                    If g_nDatabaseType = 0 Then
                        sSQLCommand = "ALTER TABLE [" & sTableName & "] " & "ADD COLUMN [" & sColumnName & "] DOUBLE;"
                    Else
                        sSQLCommand = "ALTER TABLE [" & sTableName & "] " & "ADD [" & sColumnName & "] [FLOAT];"
                    End If

                    ' This is the last of the eighteen. Adding a nineteenth column after it would
                    ' also require extending the IN list and raising the literal 18 in the count
                    ' test.
                    If ColumnMissing("MLI015", sColumnName) Then BLLDF.ExecuteSQL(1, sSQLCommand)
                End If

                ' This step is independent of the ADD block. nMaxLength is still 0 here because
                ' the ADD block never assigns it, so a missing Artnum row leads to an ALTER to 30.
                rowArray = SchemaTableT.Select("TABLE_NAME = 'MLI015' AND COLUMN_NAME = '" & "Artnum" & "'")
                If rowArray.Length > 0 Then
                    nMaxLength = CShort(rowArray(0)("CHARACTER_MAXIMUM_LENGTH"))
                End If
                ' bSuccess is reassigned with its usual meaning, where True means already correct.
                ' The inverted value from the ADD step is discarded.
                bSuccess = (nMaxLength = 30)
                If Not bSuccess Then
                    sColumnName = "Artnum"
                    If g_nDatabaseType = 0 Then
                        sSQLCommand = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "TEXT(30);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQLCommand = "ALTER TABLE dbo.[" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "[NVARCHAR](30)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQLCommand)
                End If
            End If

            ' Returns True even if columns were added and Artnum was altered in the same call.
            Return True

        Catch excNumID As Exception
        End Try

    End Function ' Check98

    ''' <summary>
    ''' Applies the single-column rule to MLI016.ItemNr, widening it to 30. Example: a reported 20
    ''' gives 20 = 30, which is False, so one statement is built, TEXT(30) for type 0 or
    ''' [NVARCHAR](30) for type 1.
    ''' </summary>
    Private Function Check99() As Boolean

        Dim bSuccess As Boolean
        Dim oView As DataView = Nothing
        Dim rowArray() As DataRow
        Dim nMaxLength As Short
        Dim sSQLCommand As String = String.Empty
        Dim sCheckNo As String
        Dim sTableName As String
        Dim sColumnName As String
        Dim sSubject As String = String.Empty

        Try
            bSuccess = False

            sSubject = String.Empty
            sCheckNo = "99"
            sColumnName = String.Empty
            sTableName = String.Empty

            ' ---MLI016: ItemNr varchar(30)

            rowArray = SchemaTableT.Select("TABLE_NAME = 'MLI016'")
            If rowArray.Length > 0 Then
                sTableName = "MLI016"
                rowArray = SchemaTableT.Select("TABLE_NAME = 'MLI016' AND COLUMN_NAME = '" & "ItemNr" & "'")
                If rowArray.Length > 0 Then
                    nMaxLength = CShort(rowArray(0)("CHARACTER_MAXIMUM_LENGTH"))
                End If
                ' Only an exact 30 skips the ALTER. Both a shorter and a longer width lead to the
                ' statement below.
                bSuccess = (nMaxLength = 30)
                If Not bSuccess Then
                    sColumnName = "ItemNr"
                    If g_nDatabaseType = 0 Then
                        sSQLCommand = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "TEXT(30);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQLCommand = "ALTER TABLE dbo.[" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "[NVARCHAR](30)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQLCommand)
                End If
            End If

            Return True

        Catch excNumID As Exception
        End Try

    End Function ' Check99

    ''' <summary>
    ''' Widens MLIeGroupLink.Artnum to 30. Check98 applies the same rule to a column of the same
    ''' name in MLI015. Each check filters on its own TABLE_NAME, so neither reads the other's row.
    ''' </summary>
    Private Function Check100() As Boolean

        Dim bSuccess As Boolean
        Dim oView As DataView = Nothing
        Dim rowArray() As DataRow
        Dim nMaxLength As Short
        Dim sSQLCommand As String = String.Empty
        Dim sCheckNo As String
        Dim sTableName As String
        Dim sColumnName As String
        Dim sSubject As String = String.Empty

        Try
            bSuccess = False

            sSubject = String.Empty
            sCheckNo = "100"
            sColumnName = String.Empty
            sTableName = String.Empty

            ' ---MLIeGroupLink: Artnum varchar(30)

            rowArray = SchemaTableT.Select("TABLE_NAME = 'MLIeGroupLink'")
            If rowArray.Length > 0 Then
                sTableName = "MLIeGroupLink"
                rowArray = SchemaTableT.Select("TABLE_NAME = 'MLIeGroupLink' AND COLUMN_NAME = '" & "Artnum" & "'")
                If rowArray.Length > 0 Then
                    nMaxLength = CShort(rowArray(0)("CHARACTER_MAXIMUM_LENGTH"))
                End If
                ' Same equality rule as the other single-column checks. A missing Artnum row
                ' leaves 0 here and triggers the ALTER.
                bSuccess = (nMaxLength = 30)
                If Not bSuccess Then
                    sColumnName = "Artnum"
                    If g_nDatabaseType = 0 Then
                        sSQLCommand = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "TEXT(30);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQLCommand = "ALTER TABLE dbo.[" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "[NVARCHAR](30)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQLCommand)
                End If
            End If

            Return True

        Catch excNumID As Exception
        End Try


    End Function ' Check100

    ''' <summary>
    ''' Returns the snapshot's CHARACTER_MAXIMUM_LENGTH for one column, or 0 when no row matches.
    ''' Callers that compare against 30 or 100 therefore treat a missing column as one that needs an
    ''' ALTER. It converts with CInt, so unlike the inline CShort reads it accepts lengths above
    ''' 32767. A DBNull cell still throws InvalidCastException, which reaches the calling check's
    ''' Catch.
    ''' </summary>
    Private Function GetSchemaColumnLength(ByVal sTable As String, ByVal sColumn As String) As Integer
        ' Both names are placed inside single quotes in the DataTable.Select filter expression, so
        ' they must be plain identifiers with no apostrophe.
        Dim rowArray() As DataRow = SchemaTableT.Select("TABLE_NAME = '" & sTable & "' AND COLUMN_NAME = '" & sColumn & "'")
        If rowArray.Length > 0 Then Return CInt(rowArray(0)("CHARACTER_MAXIMUM_LENGTH"))
        Return 0
    End Function

    ''' <summary>
    ''' True when the column snapshot SchemaTableT holds no row for this column of this table.
    ''' </summary>
    Private Function ColumnMissing(ByVal sTable As String, ByVal sColumn As String) As Boolean
        ' Zero matching rows means missing. Only the snapshot is read, so the result reflects the
        ' columns SchemaTableT held when it was filled, not statements sent since.
        Return SchemaTableT.Select("TABLE_NAME = '" & sTable & "' AND COLUMN_NAME = '" & sColumn & "'").Length = 0
    End Function

#End Region

End Class
