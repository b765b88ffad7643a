' Brings an existing database schema up to the layout the rest of the class expects, with one
' independent CheckTblStrucNN function per step: widening text columns, adding columns, deleting
' rows from MLCTF, and creating or replacing indexes. Each step first looks at the cached schema
' tables dtColumns or dtIndex to decide whether its change is still needed, and nothing here
' refreshes those tables after a change. Statements run through BLLDF.ExecuteSQL with first
' argument 1. g_nDatabaseType picks the SQL dialect: 0 gets Access-style DDL (TEXT, MEMO, SHORT,
' LONG, ADD COLUMN), and any other value gets SQL Server-style DDL ([nvarchar], [ntext],
' NONCLUSTERED ... ON [PRIMARY]). Each step returns True when it reaches its end without an
' exception; if an exception occurs it is swallowed and the step returns False.
Imports System.Data
Imports vallaTro

Partial Public Class ctsCRM

#Region "tblstruc"

    ''' <summary>
    ''' Widens MLA001.Adrzipc to 10 characters when its cached length is below 10. Example: a cached
    ''' CHARACTER_MAXIMUM_LENGTH of 8 gives 8 &lt; 10, so the ALTER runs; a length of 10 or more
    ''' leaves the column unchanged.
    ''' </summary>
    Public Function CheckTblStruc32() As Boolean

        Dim bDone As Boolean
        Dim bOK As Boolean
        Dim sSQL As String
        Dim sField As String
        Dim nDataType As Integer
        Dim sActualVersion As String
        Dim nLength As Long
        Dim sFind As String
        Dim sTable As String

        Try
            bOK = False

            sActualVersion = "32"

            sTable = "MLA001"
            Dim row As DataRow()

            ' nLength stays 0 when no row matches, so a missing Adrzipc also passes the < 10 test
            ' and the ALTER COLUMN is attempted. If that statement throws, or if a DBNull length
            ' fails to convert to Long, the Catch leaves bOK False.
            row = dtColumns.Select("TABLE_NAME = 'MLA001' AND COLUMN_NAME = 'Adrzipc'")
            If row.Length > 0 Then
                nLength = row(0)("CHARACTER_MAXIMUM_LENGTH")
            End If
            If nLength < 10 Then
                bDone = True
            End If
            '
            If bDone = True Then 'need to change attribute
                sField = "Dummy"

                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE MLA001 ALTER COLUMN Adrzipc TEXT (10);"
                Else
                    sSQL = "ALTER TABLE MLA001 ALTER COLUMN Adrzipc [nvarchar] (10);"
                End If
                ' ALTER COLUMN keeps the column and changes only its declared size, and this
                ' branch runs only for lengths under 10, so the column is never narrowed here.
                BLLDF.ExecuteSQL(1, sSQL)

            End If

            bOK = True

        Catch ex As Exception

        End Try
        ' The result is assigned after the Try block so that both the normal path and a swallowed
        ' exception reach it; False means something threw before bOK = True.
        CheckTblStruc32 = bOK

    End Function

    '18.05.2005
    Public Function CheckTblStruc31() As Boolean
        Dim bOK As Boolean
        Dim sSQL As String
        Dim sField As String
        Dim sFindTable As String
        Dim oView As DataView

        ' Removes MLCTF rows whose Code is ADDR07, ADDR08, RFLG07 or RFLG08. Each code has its own
        ' inner Try, so a failure on one code is swallowed and the later codes are still
        ' processed, and the method returns True unless something outside those inner blocks
        ' throws.
        Try
            sFindTable = "ADDR07"
            ' The SELECT runs first so that the DELETE is only issued when at least one matching
            ' row exists. The code is a fixed literal concatenated into the SQL.
            sSQL = "SELECT * FROM MLCTF WHERE Code = '" & sFindTable & "'"
            Try
                oView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                If oView.Count > 0 Then
                    sSQL = "DELETE FROM MLCTF WHERE Code = '" & sFindTable & "'"
                    BLLDF.ExecuteSQL(1, sSQL)

                End If
            Catch ex As Exception

            End Try

            ' Uses the same select-then-delete as above. oView is replaced on each lookup, so no
            ' state carries over from the previous code.
            sFindTable = "ADDR08"
            sSQL = "SELECT * FROM MLCTF WHERE Code = '" & sFindTable & "'"
            Try
                oView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                If oView.Count > 0 Then
                    sSQL = "DELETE FROM MLCTF WHERE Code = '" & sFindTable & "'"
                    BLLDF.ExecuteSQL(1, sSQL)

                End If
            Catch ex As Exception

            End Try

            sFindTable = "RFLG07"
            sSQL = "SELECT * FROM MLCTF WHERE Code = '" & sFindTable & "'"
            Try
                oView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                If oView.Count > 0 Then
                    sSQL = "DELETE FROM MLCTF WHERE Code = '" & sFindTable & "'"
                    BLLDF.ExecuteSQL(1, sSQL)

                End If
            Catch ex As Exception

            End Try

            sFindTable = "RFLG08"
            sSQL = "SELECT * FROM MLCTF WHERE Code = '" & sFindTable & "'"
            Try
                oView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                If oView.Count > 0 Then
                    sSQL = "DELETE FROM MLCTF WHERE Code = '" & sFindTable & "'"
                    BLLDF.ExecuteSQL(1, sSQL)

                End If
            Catch ex As Exception

            End Try

            bOK = True

        Catch ex As Exception

        End Try
        CheckTblStruc31 = bOK

    End Function

    ''' <summary>
    ''' Adds Acoemail and Acowebsite, 100 characters each, to MLA002 when Acoemail is missing from
    ''' dtColumns. Only Acoemail is looked up, so if it exists the whole step is skipped, whether or
    ''' not Acowebsite is present.
    ''' </summary>
    Public Function CheckTblStruc30() As Boolean
        Dim bDone As Boolean
        Dim bOK As Boolean
        Dim sSQL As String
        Dim sField As String
        Dim nDataType As Integer
        Dim sActualVersion As String
        Dim nLength As Long
        Dim sFind As String
        Dim sTable As String


        Try
            bOK = False

            sActualVersion = "30"

            sTable = "MLA002"
            Dim row As DataRow()
            row = dtColumns.Select("TABLE_NAME = 'MLA002' AND COLUMN_NAME = 'Acoemail'")
            If row.Length <= 0 Then
                bDone = True
            End If
            '
            If bDone = True Then 'need to change attribute
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE MLA002 ADD COLUMN Acoemail TEXT (100);"
                Else
                    ' The SQL Server branch omits the COLUMN keyword, because T-SQL ALTER TABLE
                    ' ... ADD takes the column definition directly.
                    sSQL = "ALTER TABLE MLA002 ADD Acoemail [nvarchar] (100);"
                End If

                BLLDF.ExecuteSQL(1, sSQL)

                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE MLA002 ADD COLUMN Acowebsite TEXT (100);"
                Else
                    sSQL = "ALTER TABLE MLA002 ADD Acowebsite [nvarchar] (100);"
                End If

                BLLDF.ExecuteSQL(1, sSQL)
                ' bCreate is class-level state. It is set True when the legacy Err object reports
                ' number 0 at this point and is never reset to False by these steps.
                If Err.Number = 0 Then
                    bCreate = True
                End If

            End If

            bOK = True

        Catch ex As Exception

        End Try
        CheckTblStruc30 = bOK

    End Function

    '22.03.2005
    Public Function CheckTblStruc29() As Boolean
        Dim bDone As Boolean
        Dim bOK As Boolean
        Dim sSQL As String
        Dim sField As String
        Dim nDataType As Integer
        Dim sActualVersion As String
        Dim sTable As String

        ' Adds a 250-character EntryID column to MLA002 when the cached column list lacks it. An
        ' existing EntryID is left as it is, whatever its size.
        Try
            bOK = False

            sActualVersion = "29"

            sTable = "MLA002"
            Dim row As DataRow()
            row = dtColumns.Select("TABLE_NAME = 'MLA002' AND COLUMN_NAME = 'EntryID'")
            If row.Length <= 0 Then
                bDone = True
            End If
            '
            If bDone = True Then 'need to change attribute
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE MLA002 ADD COLUMN EntryID TEXT (250);"
                Else
                    sSQL = "ALTER TABLE MLA002 ADD EntryID [nvarchar] (250);"
                End If

                BLLDF.ExecuteSQL(1, sSQL)

                If Err.Number = 0 Then
                    bCreate = True
                End If

            End If

            bOK = True

        Catch ex As Exception

        End Try
        CheckTblStruc29 = bOK

    End Function

    '21/06/2007
    Public Function CheckTblStruc27() As Boolean
        Dim bDone As Boolean
        Dim bOK As Boolean
        Dim sSQL As String
        Dim sField As String
        Dim nDataType As Integer
        Dim sActualVersion As String
        Dim nLength As Long
        Dim sFind As String
        Dim sTable As String

        ' Adds FLTTable to FilterDef as an unbounded text column, MEMO in the Access dialect and
        ' [ntext] in the SQL Server one, so no length is given.
        Try
            bOK = False

            sActualVersion = "27"

            sTable = "FilterDef"
            Dim row As DataRow()
            row = dtColumns.Select("TABLE_NAME = 'FilterDef' AND COLUMN_NAME = 'FLTTable'")
            If row.Length <= 0 Then
                bDone = True
            End If
            '
            If bDone = True Then 'need to change attribute
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE FilterDef ADD COLUMN FLTTable MEMO;"
                Else
                    sSQL = "ALTER TABLE FilterDef ADD FLTTable [ntext];"
                End If

                BLLDF.ExecuteSQL(1, sSQL)


                If Err.Number = 0 Then
                    bCreate = True
                End If

            End If

            bOK = True

        Catch ex As Exception

        End Try
        CheckTblStruc27 = bOK

    End Function

    ''' <summary>
    ''' Adds Adremail and Adrwebsite, 100 characters each, to MLA001, keyed only on Adremail being
    ''' absent. This is the same pattern CheckTblStruc30 applies to MLA002.
    ''' </summary>
    Public Function CheckTblStruc26() As Boolean
        Dim bDone As Boolean
        Dim bOK As Boolean
        Dim sSQL As String
        Dim sField As String
        Dim nDataType As Integer
        Dim sActualVersion As String
        Dim nLength As Long
        Dim sFind As String
        Dim sTable As String

        Try
            bOK = False

            sActualVersion = "26"

            sTable = "MLA001"
            Dim row As DataRow()
            row = dtColumns.Select("TABLE_NAME = 'MLA001' AND COLUMN_NAME = 'Adremail'")
            If row.Length <= 0 Then
                bDone = True
            End If
            '
            If bDone = True Then 'need to change attribute
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE MLA001 ADD COLUMN Adremail TEXT (100);"
                Else
                    sSQL = "ALTER TABLE MLA001 ADD Adremail [nvarchar] (100);"
                End If

                BLLDF.ExecuteSQL(1, sSQL)

                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE MLA001 ADD COLUMN Adrwebsite TEXT (100);"
                Else
                    sSQL = "ALTER TABLE MLA001 ADD Adrwebsite [nvarchar] (100);"
                End If

                BLLDF.ExecuteSQL(1, sSQL)

                If Err.Number = 0 Then
                    bCreate = True
                End If

            End If

            bOK = True

        Catch ex As Exception

        End Try
        CheckTblStruc26 = bOK

    End Function

    ''' <summary>
    ''' Turns a unique Adrnum2Key index on MLA001 into a non-unique one by dropping it and
    ''' recreating it on Adrnum2. A missing index and a non-unique index both leave the table
    ''' unchanged, so this step never creates the index from nothing.
    ''' </summary>
    Public Function CheckTblStruc25() As Boolean
        Dim bDone As Boolean
        Dim bOK As Boolean
        Dim sSQL As String
        Dim sField As String
        Dim nDataType As Integer
        Dim sActualVersion As String
        Dim nLength As Long
        Dim sFind As String
        Dim sTable As String

        Try
            bOK = False

            sActualVersion = "25"

            sTable = "MLA001"
            Dim row As DataRow()
            row = dtIndex.Select("TABLE_NAME = 'MLA001' AND INDEX_NAME = 'Adrnum2Key'")
            If row.Length > 0 Then
                ' The Unique value is converted to Boolean implicitly; a DBNull there throws, and
                ' the Catch turns that into a False result.
                If row(0)("Unique") Then
                    bDone = True ' index is unique
                End If
            End If
            '
            If bDone = True Then 'need to change
                sField = "Adrnum2"
                ' The drop must come first because the new index reuses the name Adrnum2Key. If
                ' the CREATE then throws, MLA001 is left without this index and the result is
                ' False.
                sSQL = "DROP INDEX Adrnum2Key ON MLA001;"
                BLLDF.ExecuteSQL(1, sSQL)

                If g_nDatabaseType = 0 Then
                    sSQL = "CREATE INDEX Adrnum2Key ON MLA001 (Adrnum2);"
                Else
                    sSQL = "CREATE NONCLUSTERED INDEX Adrnum2Key ON MLA001 (Adrnum2) ON [PRIMARY];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

            End If
            bOK = True
        Catch ex As Exception

        End Try
        CheckTblStruc25 = bOK

    End Function

    '26.02.2004
    Public Function CheckTblStruc24() As Boolean
        Dim bDone As Boolean
        Dim bOK As Boolean
        Dim sSQL As String
        Dim sField As String
        Dim nDataType As Integer
        Dim sActualVersion As String
        Dim nLength As Long
        Dim sFind As String
        Dim sTable As String

        ' Adds [Record Nr] to the Open Forms table and indexes it together with [ID Nr]. The table
        ' and column names contain spaces, so every reference is bracketed in both dialects.
        Try
            bOK = False

            sActualVersion = "24"

            sTable = "Open Forms"
            Dim row As DataRow()
            ' When dtColumns lists no column of Open Forms, the table is treated as absent: bOK is
            ' set True and Exit Try jumps to the return, so a database without this table counts
            ' as up to date.
            row = dtColumns.Select("TABLE_NAME = 'Open Forms'")
            If row.Length <= 0 Then
                bOK = True
                Exit Try
            End If

            row = dtColumns.Select("TABLE_NAME = 'Open Forms' AND COLUMN_NAME = 'Record Nr'")
            If row.Length <= 0 Then
                bDone = True
            End If
            '
            If bDone = True Then 'need to change
                sField = "Record Nr"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [Open Forms] ADD COLUMN [Record Nr] TEXT (25);"
                Else
                    sSQL = "ALTER TABLE [Open Forms] ADD [Record Nr] [nvarchar] (25);"
                End If

                BLLDF.ExecuteSQL(1, sSQL)


                If Err.Number = 0 Then
                    bCreate = True
                End If

                'Create index
                If g_nDatabaseType = 0 Then
                    ' The composite index is created only in the branch that adds [Record Nr], so
                    ' a table that already has [Record Nr] but lacks IDRecNrKey gets no index from
                    ' this step.
                    sSQL = "CREATE INDEX IDRecNrKey ON [Open Forms] ([ID Nr],[Record Nr]);"
                Else
                    sSQL = "CREATE NONCLUSTERED INDEX IDRecNrKey ON [Open Forms] ([ID Nr],[Record Nr]) ON [PRIMARY];"
                End If

                BLLDF.ExecuteSQL(1, sSQL)

            End If

            bOK = True

        Catch ex As Exception

        End Try
        CheckTblStruc24 = bOK

    End Function

    ''' <summary>
    ''' Adds the column Adrpagecall2 to MLA001 when it is missing; SHORT and [smallint] are both
    ''' 16-bit integer types, and the column is nullable.
    ''' </summary>
    Public Function CheckTblStruc23() As Boolean
        Dim bDone As Boolean
        Dim bOK As Boolean
        Dim sSQL As String
        Dim sField As String
        Dim nDataType As Integer
        Dim sActualVersion As String
        Dim nLength As Long
        Dim sFind As String
        Dim sTable As String

        Try
            bOK = False

            sActualVersion = "23"

            sTable = "MLA001"
            Dim row As DataRow()
            row = dtColumns.Select("TABLE_NAME = 'MLA001' AND COLUMN_NAME = 'Adrpagecall2'")
            If row.Length <= 0 Then
                bDone = True
            End If
            '
            If bDone = True Then 'need to change
                sField = "Adrpagecall2"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE MLA001 ADD COLUMN Adrpagecall2 SHORT;"
                Else
                    sSQL = "ALTER TABLE MLA001 ADD Adrpagecall2 [smallint];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

            End If

            bOK = True

        Catch ex As Exception

        End Try
        CheckTblStruc23 = bOK

    End Function

    ''' <summary>
    ''' Makes sure SortDef carries a non-unique SRTNameKey index. bDone records that the index
    ''' exists and bDelete that it is unique. The cases are: absent, so it is created; present and
    ''' unique, so it is dropped, bDone is reset and it is created again; present and not unique, so
    ''' nothing runs.
    ''' </summary>
    Public Function CheckTblStruc22() As Boolean
        Dim bDone As Boolean
        Dim bDelete As Boolean
        Dim bOK As Boolean
        Dim sSQL As String
        Dim sField As String
        Dim nDataType As Integer
        Dim sActualVersion As String
        Dim nLength As Long
        Dim sFind As String
        Dim sTable As String

        Try
            bOK = False

            sActualVersion = "22"

            sTable = "SortDef"
            Dim row As DataRow()
            row = dtIndex.Select("TABLE_NAME = 'SortDef' AND INDEX_NAME = 'SRTNameKey'")
            If row.Length > 0 Then
                bDone = True ' index is present
                If row(0)("Unique") Then
                    bDelete = True ' index is unique but cannot be
                End If
            End If
            '
            sField = "SRTName"

            If bDelete = True Then 'need to change
                sSQL = "DROP INDEX SRTNameKey ON SortDef;"
                BLLDF.ExecuteSQL(1, sSQL)

                ' Resetting bDone is what sends a dropped index into the create branch below;
                ' without it the unique index would be removed and not replaced.
                bDone = False

            End If

            ' This branch also covers an index that was never present, since bDone is only set
            ' True when dtIndex has a matching row.
            If bDone = False Then 'need to change
                If g_nDatabaseType = 0 Then
                    sSQL = "CREATE INDEX SRTNameKey ON SortDef (SRTName);"
                Else
                    sSQL = "CREATE NONCLUSTERED INDEX SRTNameKey ON SortDef (SRTName) ON [PRIMARY];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

            End If

            bOK = True

        Catch ex As Exception

        End Try
        CheckTblStruc22 = bOK

    End Function

    ''' <summary>
    ''' Applies the same drop-and-recreate logic as CheckTblStruc22 to FLTNameKey on
    ''' FilterDef.FLTName, leaving a non-unique index alone and creating a missing one.
    ''' </summary>
    Public Function CheckTblStruc21() As Boolean
        Dim bDone As Boolean
        Dim bDelete As Boolean
        Dim bOK As Boolean
        Dim sSQL As String
        Dim sField As String
        Dim nDataType As Integer
        Dim sActualVersion As String
        Dim nLength As Long
        Dim sFind As String
        Dim sTable As String

        Try
            bOK = False

            sActualVersion = "21"

            sTable = "FilterDef"
            Dim row As DataRow()
            row = dtIndex.Select("TABLE_NAME = 'FilterDef' AND INDEX_NAME = 'FLTNameKey'")
            If row.Length > 0 Then
                bDone = True ' index is present
                ' The flag is read through the column name UNIQUE, while the other steps use
                ' Unique. DataRow lookup by column name ignores case unless two columns differ
                ' only by case, so both spellings reach the same column.
                If row(0)("UNIQUE") Then
                    bDelete = True ' index is unique but cannot be
                End If
            End If
            '
            sField = "FLTName"

            If bDelete = True Then 'need to change
                sSQL = "DROP INDEX FLTNameKey ON FilterDef;"
                BLLDF.ExecuteSQL(1, sSQL)

                bDone = False

            End If

            If bDone = False Then 'need to change
                If g_nDatabaseType = 0 Then
                    sSQL = "CREATE INDEX FLTNameKey ON FilterDef (FLTName);"
                Else
                    sSQL = "CREATE NONCLUSTERED INDEX FLTNameKey ON FilterDef (FLTName) ON [PRIMARY];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

            End If

            bOK = True

        Catch ex As Exception

        End Try
        CheckTblStruc21 = bOK

    End Function

    '22.02.2004
    Public Function CheckTblStruc20() As Boolean
        Dim bDone As Boolean
        Dim bOK As Boolean
        Dim sSQL As String
        Dim sField As String
        Dim nDataType As Integer
        Dim sActualVersion As String
        Dim nLength As Long
        Dim sFind As String
        Dim sTable As String

        ' Adds five bit flags, Acocheck1 to Acocheck5, to MLA002, all gated on Acocheck1 alone.
        ' The SQL Server form declares them NOT NULL DEFAULT 0, which fills existing rows with 0
        ' as each column is added; the other dialect declares them nullable with default 0.
        Try
            bOK = False

            sActualVersion = "20"

            sTable = "MLA002"
            Dim row As DataRow()
            row = dtColumns.Select("TABLE_NAME = 'MLA002' AND COLUMN_NAME = 'Acocheck1'")
            If row.Length <= 0 Then
                bDone = True
            End If
            '
            If bDone = True Then 'need to change
                sField = "Acocheck1"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE MLA002 ADD COLUMN Acocheck1 BIT DEFAULT 0 NULL;"
                Else
                    sSQL = "ALTER TABLE MLA002 ADD Acocheck1 [BIT] NOT NULL DEFAULT 0;"
                End If

                BLLDF.ExecuteSQL(1, sSQL)

                sField = "Acocheck2"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE MLA002 ADD COLUMN Acocheck2 BIT DEFAULT 0 NULL;"
                Else
                    sSQL = "ALTER TABLE MLA002 ADD Acocheck2 [BIT] NOT NULL DEFAULT 0;"
                End If
                ' Each ALTER runs as its own statement. If one throws, the ones after it are
                ' skipped and the result is False, while the columns already added stay in place.
                BLLDF.ExecuteSQL(1, sSQL)

                sField = "Acocheck3"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE MLA002 ADD COLUMN Acocheck3 BIT DEFAULT 0 NULL;"
                Else
                    sSQL = "ALTER TABLE MLA002 ADD Acocheck3 [BIT] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

                sField = "Acocheck4"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE MLA002 ADD COLUMN Acocheck4 BIT DEFAULT 0 NULL;"
                Else
                    sSQL = "ALTER TABLE MLA002 ADD Acocheck4 [BIT] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

                sField = "Acocheck5"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE MLA002 ADD COLUMN Acocheck5 BIT DEFAULT 0 NULL;"
                Else
                    sSQL = "ALTER TABLE MLA002 ADD Acocheck5 [BIT] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

            End If

            bOK = True

        Catch ex As Exception

        End Try
        CheckTblStruc20 = bOK

    End Function

    '22.02.2004
    Public Function CheckTblStruc19() As Boolean
        Dim bDone As Boolean
        Dim bOK As Boolean
        Dim sSQL As String
        Dim sField As String
        Dim nDataType As Integer
        Dim sActualVersion As String
        Dim nLength As Long
        Dim sFind As String
        Dim sTable As String

        ' Adds five date/time columns, Acodate1 to Acodate5, to MLA002, gated on Acodate1 alone.
        ' They are nullable and get no default, so existing rows hold NULL in them.
        Try
            bOK = False

            sActualVersion = "19"

            sTable = "MLA002"
            Dim row As DataRow()
            row = dtColumns.Select("TABLE_NAME = 'MLA002' AND COLUMN_NAME = 'Acodate1'")
            If row.Length <= 0 Then
                bDone = True
            End If
            '
            If bDone = True Then 'need to change
                sField = "Acodate1"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE MLA002 ADD COLUMN Acodate1 DATETIME;"
                Else
                    sSQL = "ALTER TABLE MLA002 ADD Acodate1 [datetime];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

                sField = "Acodate2"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE MLA002 ADD COLUMN Acodate2 DATETIME;"
                Else
                    sSQL = "ALTER TABLE MLA002 ADD Acodate2 [datetime];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

                sField = "Acodate3"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE MLA002 ADD COLUMN Acodate3 DATETIME;"
                Else
                    sSQL = "ALTER TABLE MLA002 ADD Acodate3 [datetime];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

                sField = "Acodate4"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE MLA002 ADD COLUMN Acodate4 DATETIME;"
                Else
                    sSQL = "ALTER TABLE MLA002 ADD Acodate4 [datetime];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

                sField = "Acodate5"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE MLA002 ADD COLUMN Acodate5 DATETIME;"
                Else
                    sSQL = "ALTER TABLE MLA002 ADD Acodate5 [datetime];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

            End If

            bOK = True

        Catch ex As Exception

        End Try
        CheckTblStruc19 = bOK

    End Function

    '22.02.2004
    Public Function CheckTblStruc18() As Boolean
        Dim bDone As Boolean
        Dim bOK As Boolean
        Dim sSQL As String
        Dim sField As String
        Dim nDataType As Integer
        Dim sActualVersion As String
        Dim nLength As Long
        Dim sFind As String
        Dim sTable As String

        ' Adds five integer columns, Aconumfield1 to Aconumfield5, to MLA002 when Aconumfield1 is
        ' missing. LONG and [int] are both 32-bit integer types, and the columns are nullable with
        ' no default.
        Try
            bOK = False

            sActualVersion = "18"

            sTable = "MLA002"
            Dim row As DataRow()
            row = dtColumns.Select("TABLE_NAME = 'MLA002' AND COLUMN_NAME = 'Aconumfield1'")
            If row.Length <= 0 Then
                bDone = True
            End If
            '
            If bDone = True Then 'need to change
                sField = "Aconumfield1"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE MLA002 ADD COLUMN Aconumfield1 LONG;"
                Else
                    sSQL = "ALTER TABLE MLA002 ADD Aconumfield1 [int];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

                sField = "Aconumfield2"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE MLA002 ADD COLUMN Aconumfield2 LONG;"
                Else
                    sSQL = "ALTER TABLE MLA002 ADD Aconumfield2 [int];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

                sField = "Aconumfield3"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE MLA002 ADD COLUMN Aconumfield3 LONG;"
                Else
                    sSQL = "ALTER TABLE MLA002 ADD Aconumfield3 [int];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

                sField = "Aconumfield4"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE MLA002 ADD COLUMN Aconumfield4 LONG;"
                Else
                    sSQL = "ALTER TABLE MLA002 ADD Aconumfield4 [int];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

                sField = "Aconumfield5"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE MLA002 ADD COLUMN Aconumfield5 LONG;"
                Else
                    sSQL = "ALTER TABLE MLA002 ADD Aconumfield5 [int];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)


            End If

            bOK = True

        Catch ex As Exception

        End Try
        CheckTblStruc18 = bOK

    End Function

    ''' <summary>
    ''' Adds the 16-bit Adrpagecall column to MLA001 when it is missing. CheckTblStruc23 adds
    ''' Adrpagecall2 of the same type with the same check-then-add pattern.
    ''' </summary>
    Public Function CheckTblStruc16() As Boolean
        Dim bDone As Boolean
        Dim bOK As Boolean
        Dim sSQL As String
        Dim sField As String
        Dim nDataType As Integer
        Dim sActualVersion As String
        Dim nLength As Long
        Dim sFind As String
        Dim sTable As String

        Try
            bOK = False

            sActualVersion = "16"

            sTable = "MLA001"
            Dim row As DataRow()
            row = dtColumns.Select("TABLE_NAME = 'MLA001' AND COLUMN_NAME = 'Adrpagecall'")
            If row.Length <= 0 Then
                bDone = True
            End If
            '
            If bDone = True Then 'need to change
                sField = "Adrpagecall"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE MLA001 ADD COLUMN Adrpagecall SHORT;"
                Else
                    sSQL = "ALTER TABLE MLA001 ADD Adrpagecall [smallint];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

            End If

            bOK = True

        Catch ex As Exception

        End Try
        CheckTblStruc16 = bOK

    End Function


    '20.01.09
    Public Function CheckTblStruc15() As Boolean
        Dim bDone As Boolean
        Dim bOK As Boolean
        Dim sSQL As String
        Dim sField As String
        Dim nDataType As Integer
        Dim sActualVersion As String
        Dim nLength As Long
        Dim sFind As String
        Dim sTable As String

        ' Widens MLA001.Adrplace to 30 characters using the same length test as CheckTblStruc32.
        ' Example: a cached length of 25 gives 25 < 30 and triggers the ALTER; a missing column
        ' leaves nLength at 0, so the ALTER is attempted as well.
        Try
            bOK = False

            sActualVersion = "15"

            sTable = "MLA001"
            Dim row As DataRow()
            row = dtColumns.Select("TABLE_NAME = 'MLA001' AND COLUMN_NAME = 'Adrplace'")
            If row.Length > 0 Then
                nLength = row(0)("CHARACTER_MAXIMUM_LENGTH")
            End If
            If nLength < 30 Then
                bDone = True
            End If
            '
            If bDone = True Then 'need to change attribute
                sField = "Dummy"

                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE MLA001 ALTER COLUMN Adrplace TEXT (30);"
                Else
                    sSQL = "ALTER TABLE MLA001 ALTER COLUMN Adrplace [nvarchar] (30);"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

            End If
            bOK = True

        Catch ex As Exception

        End Try
        CheckTblStruc15 = bOK

    End Function

    '16.12.2002
    Public Function CheckTblStruc14() As Boolean
        Dim bDone As Boolean
        Dim bOK As Boolean
        Dim sSQL As String
        Dim sField As String
        Dim nDataType As Integer
        Dim sActualVersion As String
        Dim nLength As Long
        Dim sFind As String
        Dim sTable As String

        ' Creates the non-unique SRTNumKey index on SortDef.SRTNum when dtIndex has no index of
        ' that name. An existing index is accepted whatever its uniqueness, and Exit Try returns
        ' True without running any statement.
        Try
            bOK = False

            sActualVersion = "14"

            sTable = "SortDef"
            Dim row As DataRow()
            row = dtIndex.Select("TABLE_NAME = 'SortDef' AND INDEX_NAME = 'SRTNumKey'")
            If row.Length > 0 Then
                bOK = True
                Exit Try
            End If
            sField = "SRTNum"

            'create index
            If g_nDatabaseType = 0 Then
                sSQL = "CREATE INDEX SRTNumKey ON SortDef (SRTNum);"
            Else
                sSQL = "CREATE NONCLUSTERED INDEX SRTNumKey ON SortDef (SRTNum) ON [PRIMARY];"
            End If

            BLLDF.ExecuteSQL(1, sSQL)

            bOK = True

        Catch ex As Exception

        End Try
        CheckTblStruc14 = bOK

    End Function

    '22/03/2002
    Public Function CheckTblStruc13() As Boolean

        Dim bDone As Boolean
        Dim bOK As Boolean
        Dim sSQL As String
        Dim sField As String
        Dim nDataType As Integer
        Dim sActualVersion As String
        Dim nLength As Integer
        Dim sFind As String
        Dim sTable As String

        ' Rebuilds FilterDef when the cached DATA_TYPE of FLTSortNum is not 3, recreating the
        ' table through ct.CreateTempTable. A missing FLTSortNum leaves nDataType at 0 and also
        ' triggers the rebuild.
        Try
            bOK = False

            'change datatype from long numeric to integer for Filter Sort Number
            '
            ct = New ctCRM(g_nDatabaseType = 0, BLLDF)
            Dim row As DataRow()
            row = dtColumns.Select("TABLE_NAME = 'FilterDef' AND COLUMN_NAME = 'FLTSortNum'")
            If row.Length > 0 Then
                nDataType = row(0)("DATA_TYPE")
            End If
            If nDataType <> 3 Then
                bDone = True
            End If
            '
            If bDone = True Then
                'Filter table
                ct.CreateTempTable("AddressTemp", "AddressTemp", "")

                ' Rows are copied out to AddressTemp before FilterDef is deleted, so the data
                ' survives the drop. Only rows with FLTNum > 0 are copied, so rows with FLTNum of
                ' 0 or less are not carried over.
                sSQL = "INSERT INTO AddressTemp ( FLTCode, FLTNum, FLTName, FLTFields, "
                sSQL = sSQL & "FLTOperators, FLTParameters, FLTSortNum, [Date Entered], "
                sSQL = sSQL & "[Entered By], [Date Updated], [Updated By] ) "
                sSQL = sSQL & "SELECT FilterDef.FLTCode, FilterDef.FLTNum, "
                sSQL = sSQL & "FilterDef.FLTName, FilterDef.FLTFields, FilterDef.FLTOperators, "
                sSQL = sSQL & "FilterDef.FLTParameters, FilterDef.FLTSortNum, "
                sSQL = sSQL & "FilterDef.[Date Entered], FilterDef.[Entered By], "
                sSQL = sSQL & "FilterDef.[Date Updated], FilterDef.[Updated By] "
                sSQL = sSQL & "FROM FilterDef WHERE ((FilterDef.FLTNum>0));"

                BLLDF.ExecuteSQL(1, sSQL)

                ' From here until the copy back below completes, the filter rows exist only in
                ' AddressTemp. If a later statement throws, the Catch returns False with
                ' AddressTemp still in place.
                BLLDF.DeleteTable(1, "FilterDef")

                ct.CreateTempTable("FilterDef", "FilterDef", "")

                ' The copy back uses the same filter and lists FLTNum first. INSERT ... SELECT
                ' matches the two column lists by position, so FLTNum lines up with
                ' AddressTemp.FLTNum and not with the table's column order.
                sSQL = "INSERT INTO FilterDef ( FLTNum, FLTCode, FLTName, FLTFields, "
                sSQL = sSQL & "FLTOperators, FLTParameters, FLTSortNum, [Date Entered], "
                sSQL = sSQL & "[Entered By], [Date Updated], [Updated By] ) "
                sSQL = sSQL & "SELECT AddressTemp.FLTNum, AddressTemp.FLTCode, "
                sSQL = sSQL & "AddressTemp.FLTName, AddressTemp.FLTFields, AddressTemp.FLTOperators, "
                sSQL = sSQL & "AddressTemp.FLTParameters, AddressTemp.FLTSortNum, "
                sSQL = sSQL & "AddressTemp.[Date Entered], AddressTemp.[Entered By], "
                sSQL = sSQL & "AddressTemp.[Date Updated], AddressTemp.[Updated By] "
                sSQL = sSQL & "FROM AddressTemp WHERE ((AddressTemp.FLTNum>0));"

                BLLDF.ExecuteSQL(1, sSQL)

                ' AddressTemp is deleted last, only after its rows have been inserted back into
                ' FilterDef.
                BLLDF.DeleteTable(1, "AddressTemp")

            End If

            bOK = True

        Catch ex As Exception

        End Try
        CheckTblStruc13 = bOK

    End Function

    '21/03/2002
    Public Function CheckTblStruc12() As Boolean
        Dim bDone As Boolean
        Dim bOK As Boolean
        Dim sSQL As String
        Dim sField As String
        Dim nDataType As Integer
        Dim sActualVersion As String
        Dim nLength As Long
        Dim sFind As String
        Dim sTable As String

        ' Adds a 2-character SRTCode column to SortDef, then creates SRTCodeKey on it and
        ' SRTNameKey on SRTName. Both indexes are created only in the branch that adds SRTCode.
        ' SRTNameKey is also handled by CheckTblStruc22, which creates it when absent and replaces
        ' it when unique.
        Try
            bOK = False

            sActualVersion = "12"

            sTable = "SortDef"
            Dim row As DataRow()
            row = dtColumns.Select("TABLE_NAME = 'SortDef' AND COLUMN_NAME = 'SRTCode'")
            If row.Length <= 0 Then
                bDone = True
            End If
            '
            If bDone = True Then 'need to change
                sField = "SRTCode"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE SortDef ADD COLUMN SRTCode TEXT (2);"
                Else
                    sSQL = "ALTER TABLE SortDef ADD SRTCode [nvarchar] (2);"
                End If

                BLLDF.ExecuteSQL(1, sSQL)

                If Err.Number = 0 Then
                    bCreate = True
                End If

                'Create index
                If g_nDatabaseType = 0 Then
                    sSQL = "CREATE INDEX SRTCodeKey ON SortDef (SRTCode);"
                Else
                    sSQL = "CREATE NONCLUSTERED INDEX SRTCodeKey ON SortDef (SRTCode) ON [PRIMARY];"
                End If

                ' If the SRTCodeKey statement throws, the SRTNameKey statement is skipped and the
                ' result is False, while SRTCode stays added.
                BLLDF.ExecuteSQL(1, sSQL)


                If g_nDatabaseType = 0 Then
                    sSQL = "CREATE INDEX SRTNameKey ON SortDef (SRTName);"
                Else
                    sSQL = "CREATE NONCLUSTERED INDEX SRTNameKey ON SortDef (SRTName) ON [PRIMARY];"
                End If

                BLLDF.ExecuteSQL(1, sSQL)

            End If

            bOK = True

        Catch ex As Exception

        End Try
        CheckTblStruc12 = bOK

    End Function

#End Region 'tblstruc

End Class 'class ctsCRM
