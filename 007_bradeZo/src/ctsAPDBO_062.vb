' Brings the database schema up to the shape later code expects: it adds missing columns, widens
' one text column and creates two indexes, with one CheckNN function per step in this part of the
' partial class ctsAP. Each function looks up the target in the cached schema rows of SchemaTableT
' (or SchemaTable for indexes) with DataTable.Select. It does nothing when the table is absent or
' the column or index is already listed. Otherwise it builds an ALTER TABLE or CREATE INDEX
' statement in the dialect chosen by g_nDatabaseType and passes it to BLLDF.ExecuteSQL. Because of
' these existence checks, a function that already succeeded sends no SQL when run again. The
' Try-based functions return True only when they reach their end, and False when any step throws,
' since the empty Catch blocks never set the result; Check54 instead probes its table with a query
' under On Error Resume Next.
Imports melraNo
Imports quanoNex
Imports ixleNia
Imports fennoNex
Imports fenmeTia
Imports vallaTro

Partial Public Class ctsAP

    ''' <summary>
    ''' Adds the bit flag RechnungNrFlag to Supplier Pay Centers when that table exists and lacks
    ''' the column. The result is set only on the success path, so an exception from the lookup or
    ''' the ALTER is swallowed by the empty Catch and the function returns its default, False.
    ''' </summary>
    Private Function Check69() As Boolean

        '------------------------------------
        'Description:Add Field "RechnungNrFlag" to Table "Supplier Pay Centers".
        'Created:    9.8.13
        '------------------------------------
        Dim lpSPCRows() As DataRow
        Dim l_sTable As String = ""
        Dim l_sDTAVersion As String = ""
        Dim l_SQL As String = ""
        ' l_sTable and l_sDTAVersion are assigned, but the Select filters and statements below
        ' spell the table name out literally. Changing l_sTable alone therefore does not retarget
        ' anything.
        l_sTable = "Supplier Pay Centers"
        l_sDTAVersion = "69"

        Try

            ' This first Select only tests that the table is listed at all. On a database without
            ' Supplier Pay Centers no SQL is sent and the method still returns True.
            lpSPCRows = SchemaTableT.Select("TABLE_NAME = 'Supplier Pay Centers'")
            If lpSPCRows.Length > 0 Then

                ' With both conditions, Select returns one row per matching column, so zero rows
                ' means RechnungNrFlag is missing. The match runs against the cached schema rows,
                ' not against the live database.
                lpSPCRows = SchemaTableT.Select("TABLE_NAME = 'Supplier Pay Centers' AND COLUMN_NAME = 'RechnungNrFlag'")
                If lpSPCRows.Length <= 0 Then

                    ' Access gets a nullable bit with default 0. The other branch uses the
                    ' dbo-qualified SQL Server form with NOT NULL DEFAULT 0, so the server fills
                    ' every existing row with 0 while adding the column. Without the default,
                    ' adding a NOT NULL column to a table that already has rows would fail.
                    If g_nDatabaseType = DBTYPE_ACCESS Then
                        l_SQL = "ALTER TABLE [Supplier Pay Centers] ADD COLUMN " _
                            & "RechnungNrFlag BIT DEFAULT 0 NULL;"
                    Else
                        l_SQL = "ALTER TABLE dbo.[Supplier Pay Centers] ADD " _
                            & "RechnungNrFlag [BIT] NOT NULL DEFAULT 0;"
                    End If
                    ' Reached only when the column was not found, so a repeated call after success
                    ' issues no statement.
                    BLLDF.ExecuteSQL(DBTYPE_IBSDB, l_SQL)
                End If
            End If

            ' Set whether or not a column was added; only an exception above keeps this line from
            ' running.
            Check69 = True

            Exit Function

        Catch ex As Exception
        End Try

    End Function
    ''' <summary>
    ''' Adds the text column IDNr to Supplier Pay Centers. Both dialects allow up to 255 characters:
    ''' TEXT(255) on Access and nvarchar(255) otherwise. Existing rows get NULL, since no default is
    ''' given.
    ''' </summary>
    Private Function Check68() As Boolean
        '------------------------------------
        'Description:Add Field "IDNr" to Table "Supplier Pay Centers".
        'Created:    6.4.06
        '------------------------------------
        Try

            Dim l_sTable As String = "Supplier Pay Centers"
            Dim l_sDTAVersion As String = "68"
            Dim lSPCRows() As DataRow
            Dim bFieldFound As Boolean
            Dim l_Warning As String
            Dim l_SQL As String

            Dim l_sField As String

            lSPCRows = SchemaTableT.Select("TABLE_NAME = 'Supplier Pay Centers'")
            If lSPCRows.Length > 0 Then

                lSPCRows = SchemaTableT.Select("TABLE_NAME = 'Supplier Pay Centers' AND COLUMN_NAME = 'IDNr'")

                ' A True value here skips the ALTER entirely. The column's existing type and
                ' length are not compared, so a column named IDNr with another type is left as it
                ' is.
                bFieldFound = lSPCRows.Length > 0
                l_Warning = "Adding Field"
                If Not bFieldFound Then

                    l_sField = "IDNr"
                    If g_nDatabaseType = DBTYPE_ACCESS Then
                        ' l_sField is concatenated unbracketed into the statement, so it must stay
                        ' a plain identifier. A name containing spaces would need square brackets,
                        ' as the table name has.
                        l_SQL = "ALTER TABLE [Supplier Pay Centers] ADD COLUMN " & l_sField & " TEXT(255);"
                    Else
                        l_SQL = "ALTER TABLE dbo.[Supplier Pay Centers] ADD " & l_sField & " [nvarchar](255);"
                    End If
                    ' If ExecuteSQL throws, for example because the table is locked, control jumps
                    ' to the Catch and the function returns False.
                    BLLDF.ExecuteSQL(DBTYPE_IBSDB, l_SQL)
                End If
            End If

            Check68 = True

            Exit Function

        Catch ex As Exception
        End Try

    End Function
    ''' <summary>
    ''' Adds AccountNo as a 255-character text column using the same lookup-then-ALTER pattern as
    ''' Check68. The table-exists test comes first, so a missing table yields True with no change.
    ''' </summary>
    Private Function Check67() As Boolean
        '------------------------------------
        'Description:Add Field "AccountNo" to Table "Supplier Pay Centers".
        'Created:    6.4.06
        '------------------------------------
        Try

            Dim l_sTable As String = "Supplier Pay Centers"
            Dim l_sDTAVersion As String = "67"
            Dim lSPCRows() As DataRow
            Dim bFieldFound As Boolean
            Dim l_Warning As String
            Dim l_SQL As String

            Dim l_sField As String

            lSPCRows = SchemaTableT.Select("TABLE_NAME = 'Supplier Pay Centers'")
            If lSPCRows.Length > 0 Then

                ' The column-name comparison in DataTable.Select is by default case-insensitive,
                ' so a column spelled accountno also counts as found.
                lSPCRows = SchemaTableT.Select("TABLE_NAME = 'Supplier Pay Centers' AND COLUMN_NAME = 'AccountNo'")

                bFieldFound = lSPCRows.Length > 0
                l_Warning = "Adding Field"
                If Not bFieldFound Then

                    l_sField = "AccountNo"
                    If g_nDatabaseType = DBTYPE_ACCESS Then
                        l_SQL = "ALTER TABLE [Supplier Pay Centers] ADD COLUMN " & l_sField & " TEXT(255);"
                    Else
                        ' The dbo prefix targets the default SQL Server schema; the Access
                        ' statement has no schema qualifier.
                        l_SQL = "ALTER TABLE dbo.[Supplier Pay Centers] ADD " & l_sField & " [nvarchar](255);"
                    End If
                    BLLDF.ExecuteSQL(DBTYPE_IBSDB, l_SQL)
                End If
            End If

            Check67 = True

            Exit Function

        Catch ex As Exception
        End Try

    End Function
    ''' <summary>
    ''' Adds the bit flag KundenNrFlag to Supplier Pay Centers. It is built like Check69: nullable
    ''' bit on Access, and NOT NULL with default 0 on the other branch, so existing rows read 0
    ''' afterwards.
    ''' </summary>
    Private Function Check66() As Boolean

        '------------------------------------
        'Description:Add Field "KundenNrFlag" to Table "Supplier Pay Centers".
        'Created:    9.8.13
        '------------------------------------
        Dim lpSPCRows() As DataRow
        Dim l_sTable As String = ""
        Dim l_sDTAVersion As String = ""
        Dim l_SQL As String = ""
        l_sTable = "Supplier Pay Centers"
        l_sDTAVersion = "66"

        Try

            lpSPCRows = SchemaTableT.Select("TABLE_NAME = 'Supplier Pay Centers'")
            If lpSPCRows.Length > 0 Then

                ' A result of zero rows, not a flag variable, drives the ALTER here; Length is
                ' never negative, so <= 0 is the same as = 0.
                lpSPCRows = SchemaTableT.Select("TABLE_NAME = 'Supplier Pay Centers' AND COLUMN_NAME = 'KundenNrFlag'")
                If lpSPCRows.Length <= 0 Then

                    If g_nDatabaseType = DBTYPE_ACCESS Then
                        l_SQL = "ALTER TABLE [Supplier Pay Centers] ADD COLUMN " _
                            & "KundenNrFlag BIT DEFAULT 0 NULL;"
                    Else
                        ' The column name is written into the string rather than taken from a
                        ' variable, so renaming the flag means editing the Select filter and both
                        ' statements together.
                        l_SQL = "ALTER TABLE dbo.[Supplier Pay Centers] ADD " _
                            & "KundenNrFlag [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(DBTYPE_IBSDB, l_SQL)
                End If
            End If

            Check66 = True

            Exit Function

        Catch ex As Exception
        End Try

    End Function
    ''' <summary>
    ''' Adds the bit flag IDNrFlag to Supplier Pay Centers when it is missing. It follows the same
    ''' three steps as the other flag checks: table lookup, column lookup, then a dialect-specific
    ''' ALTER.
    ''' </summary>
    Private Function Check65() As Boolean

        '------------------------------------
        'Description:Add Field "IDNrFlag" to Table "Supplier Pay Centers".
        'Created:    9.8.13
        '------------------------------------
        Dim lpSPCRows() As DataRow
        Dim l_sTable As String = ""
        Dim l_sDTAVersion As String = ""
        Dim l_SQL As String = ""
        l_sTable = "Supplier Pay Centers"
        l_sDTAVersion = "65"

        Try

            lpSPCRows = SchemaTableT.Select("TABLE_NAME = 'Supplier Pay Centers'")
            If lpSPCRows.Length > 0 Then

                ' Supplier Pay Centers contains spaces, which DataTable.Select accepts inside a
                ' quoted string literal; the SQL statements need [ ] around the same name.
                lpSPCRows = SchemaTableT.Select("TABLE_NAME = 'Supplier Pay Centers' AND COLUMN_NAME = 'IDNrFlag'")
                If lpSPCRows.Length <= 0 Then

                    If g_nDatabaseType = DBTYPE_ACCESS Then
                        l_SQL = "ALTER TABLE [Supplier Pay Centers] ADD COLUMN " _
                            & "IDNrFlag BIT DEFAULT 0 NULL;"
                    Else
                        l_SQL = "ALTER TABLE dbo.[Supplier Pay Centers] ADD " _
                            & "IDNrFlag [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(DBTYPE_IBSDB, l_SQL)
                End If
            End If

            Check65 = True

            Exit Function

        Catch ex As Exception
        End Try

    End Function
    ''' <summary>
    ''' Adds the bit flag AccountNoFlag to Supplier Pay Centers. Once the column exists, later calls
    ''' find it in the schema rows and return True at once.
    ''' </summary>
    Private Function Check64() As Boolean

        '------------------------------------
        'Description:Add Field "AccountNoFlag" to Table "Supplier Pay Centers".
        'Created:    9.8.13
        '------------------------------------
        Dim lpSPCRows() As DataRow
        Dim l_sTable As String = ""
        Dim l_sDTAVersion As String = ""
        Dim l_SQL As String = ""
        l_sTable = "Supplier Pay Centers"
        l_sDTAVersion = "64"

        Try

            lpSPCRows = SchemaTableT.Select("TABLE_NAME = 'Supplier Pay Centers'")
            If lpSPCRows.Length > 0 Then

                lpSPCRows = SchemaTableT.Select("TABLE_NAME = 'Supplier Pay Centers' AND COLUMN_NAME = 'AccountNoFlag'")
                If lpSPCRows.Length <= 0 Then

                    ' On Access, DEFAULT 0 applies to rows inserted later; rows already present
                    ' may hold NULL there, whereas the SQL Server branch fills them with 0.
                    If g_nDatabaseType = DBTYPE_ACCESS Then
                        l_SQL = "ALTER TABLE [Supplier Pay Centers] ADD COLUMN " _
                            & "AccountNoFlag BIT DEFAULT 0 NULL;"
                    Else
                        l_SQL = "ALTER TABLE dbo.[Supplier Pay Centers] ADD " _
                            & "AccountNoFlag [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(DBTYPE_IBSDB, l_SQL)
                End If
            End If

            Check64 = True

            Exit Function

        Catch ex As Exception
        End Try

    End Function
    ''' <summary>
    ''' Adds the integer column CheckDigLength. LONG on Access and INT on SQL Server are both 32-bit
    ''' integers, so the column holds the same range on either database, and existing rows start as
    ''' NULL.
    ''' </summary>
    Private Function Check63() As Boolean
        '------------------------------------
        'Description:Add Field "CheckDigLength" to Table "Supplier Pay Centers".
        'Created:    6.4.06
        '------------------------------------
        Try

            Dim l_sTable As String = "Supplier Pay Centers"
            Dim l_sDTAVersion As String = "63"
            Dim lSPCRows() As DataRow
            Dim bFieldFound As Boolean
            Dim l_Warning As String
            Dim l_SQL As String

            Dim l_sField As String

            lSPCRows = SchemaTableT.Select("TABLE_NAME = 'Supplier Pay Centers'")
            If lSPCRows.Length > 0 Then

                ' Only the column name is matched; an existing CheckDigLength of another numeric
                ' type is accepted as is.
                lSPCRows = SchemaTableT.Select("TABLE_NAME = 'Supplier Pay Centers' AND COLUMN_NAME = 'CheckDigLength'")

                bFieldFound = lSPCRows.Length > 0
                l_Warning = "Adding Field"
                If Not bFieldFound Then

                    l_sField = "CheckDigLength"
                    If g_nDatabaseType = DBTYPE_ACCESS Then
                        l_SQL = "ALTER TABLE [Supplier Pay Centers] ADD COLUMN " & l_sField & " LONG;"
                    Else
                        l_SQL = "ALTER TABLE dbo.[Supplier Pay Centers] ADD " & l_sField & " [INT];"
                    End If
                    BLLDF.ExecuteSQL(DBTYPE_IBSDB, l_SQL)
                End If
            End If

            Check63 = True

            Exit Function

        Catch ex As Exception
        End Try

    End Function
    ''' <summary>
    ''' Adds the integer column CheckDigPos to Supplier Pay Centers, with the same types and guards
    ''' as Check63.
    ''' </summary>
    Private Function Check62() As Boolean
        '------------------------------------
        'Description:Add Field "CheckDigPos" to Table "Supplier Pay Centers".
        'Created:    6.4.06
        '------------------------------------
        Try

            Dim l_sTable As String = "Supplier Pay Centers"
            Dim l_sDTAVersion As String = "62"
            Dim lSPCRows() As DataRow
            Dim bFieldFound As Boolean
            Dim l_Warning As String
            Dim l_SQL As String

            Dim l_sField As String

            lSPCRows = SchemaTableT.Select("TABLE_NAME = 'Supplier Pay Centers'")
            If lSPCRows.Length > 0 Then

                lSPCRows = SchemaTableT.Select("TABLE_NAME = 'Supplier Pay Centers' AND COLUMN_NAME = 'CheckDigPos'")

                bFieldFound = lSPCRows.Length > 0
                l_Warning = "Adding Field"
                If Not bFieldFound Then

                    l_sField = "CheckDigPos"
                    ' Both statements leave the column nullable, so code reading CheckDigPos from
                    ' older rows must allow NULL.
                    If g_nDatabaseType = DBTYPE_ACCESS Then
                        l_SQL = "ALTER TABLE [Supplier Pay Centers] ADD COLUMN " & l_sField & " LONG;"
                    Else
                        l_SQL = "ALTER TABLE dbo.[Supplier Pay Centers] ADD " & l_sField & " [INT];"
                    End If
                    BLLDF.ExecuteSQL(DBTYPE_IBSDB, l_SQL)
                End If
            End If

            Check62 = True

            Exit Function

        Catch ex As Exception
        End Try

    End Function
    ''' <summary>
    ''' Adds the integer column RechnungNrLength. Like every check here, it is idempotent through
    ''' the schema lookup, and it returns False only when an exception reaches the Catch.
    ''' </summary>
    Private Function Check61() As Boolean
        '------------------------------------
        'Description:Add Field "RechnungNrLength" to Table "Supplier Pay Centers".
        'Created:    6.4.06
        '------------------------------------
        Try

            Dim l_sTable As String = "Supplier Pay Centers"
            Dim l_sDTAVersion As String = "61"
            Dim lSPCRows() As DataRow
            Dim bFieldFound As Boolean
            Dim l_Warning As String
            Dim l_SQL As String

            Dim l_sField As String

            lSPCRows = SchemaTableT.Select("TABLE_NAME = 'Supplier Pay Centers'")
            If lSPCRows.Length > 0 Then

                ' If SchemaTableT has no COLUMN_NAME column, Select throws, and the function
                ' returns False without touching the database.
                lSPCRows = SchemaTableT.Select("TABLE_NAME = 'Supplier Pay Centers' AND COLUMN_NAME = 'RechnungNrLength'")

                bFieldFound = lSPCRows.Length > 0
                l_Warning = "Adding Field"
                If Not bFieldFound Then

                    l_sField = "RechnungNrLength"
                    If g_nDatabaseType = DBTYPE_ACCESS Then
                        l_SQL = "ALTER TABLE [Supplier Pay Centers] ADD COLUMN " & l_sField & " LONG;"
                    Else
                        l_SQL = "ALTER TABLE dbo.[Supplier Pay Centers] ADD " & l_sField & " [INT];"
                    End If
                    BLLDF.ExecuteSQL(DBTYPE_IBSDB, l_SQL)
                End If
            End If

            Check61 = True

            Exit Function

        Catch ex As Exception
        End Try

    End Function
    ''' <summary>
    ''' Adds the integer column RechnungNrPos to Supplier Pay Centers when the table exists and the
    ''' column is missing.
    ''' </summary>
    Private Function Check60() As Boolean
        '------------------------------------
        'Description:Add Field "RechnungNrPos" to Table "Supplier Pay Centers".
        'Created:    15.6.2009
        '------------------------------------
        Try

            Dim l_sTable As String = "Supplier Pay Centers"
            Dim l_sDTAVersion As String = "60"
            Dim lSPCRows() As DataRow
            Dim bFieldFound As Boolean
            Dim l_Warning As String
            Dim l_SQL As String

            Dim l_sField As String

            lSPCRows = SchemaTableT.Select("TABLE_NAME = 'Supplier Pay Centers'")
            If lSPCRows.Length > 0 Then

                lSPCRows = SchemaTableT.Select("TABLE_NAME = 'Supplier Pay Centers' AND COLUMN_NAME = 'RechnungNrPos'")

                bFieldFound = lSPCRows.Length > 0
                l_Warning = "Adding Field"
                If Not bFieldFound Then

                    l_sField = "RechnungNrPos"
                    If g_nDatabaseType = DBTYPE_ACCESS Then
                        l_SQL = "ALTER TABLE [Supplier Pay Centers] ADD COLUMN " & l_sField & " LONG;"
                    Else
                        l_SQL = "ALTER TABLE dbo.[Supplier Pay Centers] ADD " & l_sField & " [INT];"
                    End If
                    ' The statement runs once per missing column; there is no transaction around
                    ' it, so a failure leaves the table as it was before this call.
                    BLLDF.ExecuteSQL(DBTYPE_IBSDB, l_SQL)
                End If
            End If

            Check60 = True

            Exit Function

        Catch ex As Exception

        End Try

    End Function
    ''' <summary>
    ''' Adds the integer column KundenNrLength, nullable in both dialects, following the same
    ''' lookup-then-ALTER steps.
    ''' </summary>
    Private Function Check59() As Boolean
        '------------------------------------
        'Description:Add Field "KundenNrLength" to Table "Supplier Pay Centers".
        'Created:    6.4.06
        '------------------------------------
        Try

            Dim l_sTable As String = "Supplier Pay Centers"
            Dim l_sDTAVersion As String = "59"
            Dim lSPCRows() As DataRow
            Dim bFieldFound As Boolean
            Dim l_Warning As String
            Dim l_SQL As String

            Dim l_sField As String

            lSPCRows = SchemaTableT.Select("TABLE_NAME = 'Supplier Pay Centers'")
            If lSPCRows.Length > 0 Then

                lSPCRows = SchemaTableT.Select("TABLE_NAME = 'Supplier Pay Centers' AND COLUMN_NAME = 'KundenNrLength'")

                bFieldFound = lSPCRows.Length > 0
                l_Warning = "Adding Field"
                If Not bFieldFound Then

                    l_sField = "KundenNrLength"
                    If g_nDatabaseType = DBTYPE_ACCESS Then
                        l_SQL = "ALTER TABLE [Supplier Pay Centers] ADD COLUMN " & l_sField & " LONG;"
                    Else
                        l_SQL = "ALTER TABLE dbo.[Supplier Pay Centers] ADD " & l_sField & " [INT];"
                    End If
                    BLLDF.ExecuteSQL(DBTYPE_IBSDB, l_SQL)
                End If
            End If

            Check59 = True

            Exit Function

        Catch ex As Exception
        End Try

    End Function
    ''' <summary>
    ''' Adds the integer column KundenNrPos to Supplier Pay Centers, guarded by the table and column
    ''' lookups.
    ''' </summary>
    Private Function Check58() As Boolean
        '------------------------------------
        'Description:Add Field "KundenNrPos" to Table "Supplier Pay Centers".
        'Created:    15.6.2009
        '------------------------------------
        Try

            Dim l_sTable As String = "Supplier Pay Centers"
            Dim l_sDTAVersion As String = "58"
            Dim lSPCRows() As DataRow
            Dim bFieldFound As Boolean
            Dim l_Warning As String
            Dim l_SQL As String

            Dim l_sField As String

            lSPCRows = SchemaTableT.Select("TABLE_NAME = 'Supplier Pay Centers'")
            If lSPCRows.Length > 0 Then

                lSPCRows = SchemaTableT.Select("TABLE_NAME = 'Supplier Pay Centers' AND COLUMN_NAME = 'KundenNrPos'")

                bFieldFound = lSPCRows.Length > 0
                l_Warning = "Adding Field"
                If Not bFieldFound Then

                    l_sField = "KundenNrPos"
                    If g_nDatabaseType = DBTYPE_ACCESS Then
                        l_SQL = "ALTER TABLE [Supplier Pay Centers] ADD COLUMN " & l_sField & " LONG;"
                    Else
                        l_SQL = "ALTER TABLE dbo.[Supplier Pay Centers] ADD " & l_sField & " [INT];"
                    End If
                    ' Exceptions from ExecuteSQL are not logged here; the only trace left for the
                    ' caller is the False result.
                    BLLDF.ExecuteSQL(DBTYPE_IBSDB, l_SQL)
                End If
            End If

            Check58 = True

            Exit Function

        Catch ex As Exception
        End Try

    End Function
    ''' <summary>
    ''' Adds the integer column IDNrLength, LONG on Access and INT otherwise, only when the schema
    ''' rows do not list it.
    ''' </summary>
    Private Function Check57() As Boolean
        '------------------------------------
        'Description:Add Field "IDNrLength" to Table "Supplier Pay Centers".
        'Created:    6.4.06
        '------------------------------------
        Try

            Dim l_sTable As String = "Supplier Pay Centers"
            Dim l_sDTAVersion As String = "57"
            Dim lSPCRows() As DataRow
            Dim bFieldFound As Boolean
            Dim l_Warning As String
            Dim l_SQL As String

            Dim l_sField As String

            lSPCRows = SchemaTableT.Select("TABLE_NAME = 'Supplier Pay Centers'")
            If lSPCRows.Length > 0 Then

                lSPCRows = SchemaTableT.Select("TABLE_NAME = 'Supplier Pay Centers' AND COLUMN_NAME = 'IDNrLength'")

                bFieldFound = lSPCRows.Length > 0
                l_Warning = "Adding Field"
                If Not bFieldFound Then

                    l_sField = "IDNrLength"
                    If g_nDatabaseType = DBTYPE_ACCESS Then
                        l_SQL = "ALTER TABLE [Supplier Pay Centers] ADD COLUMN " & l_sField & " LONG;"
                    Else
                        l_SQL = "ALTER TABLE dbo.[Supplier Pay Centers] ADD " & l_sField & " [INT];"
                    End If
                    BLLDF.ExecuteSQL(DBTYPE_IBSDB, l_SQL)
                End If
            End If

            Check57 = True

            Exit Function

        Catch ex As Exception
        End Try

    End Function
    ''' <summary>
    ''' Adds the integer column IDNrPos to Supplier Pay Centers. Together with IDNrLength,
    ''' KundenNrPos and the others, it is one of the integer columns added one method each.
    ''' </summary>
    Private Function Check56() As Boolean
        '------------------------------------
        'Description:Add Field "IDNrPos" to Table "Supplier Pay Centers".
        'Created:    15.6.2009
        '------------------------------------
        Try

            Dim l_sTable As String = "Supplier Pay Centers"
            Dim l_sDTAVersion As String = "56"
            Dim lSPCRows() As DataRow
            Dim bFieldFound As Boolean
            Dim l_Warning As String
            Dim l_SQL As String

            Dim l_sField As String

            lSPCRows = SchemaTableT.Select("TABLE_NAME = 'Supplier Pay Centers'")
            If lSPCRows.Length > 0 Then

                lSPCRows = SchemaTableT.Select("TABLE_NAME = 'Supplier Pay Centers' AND COLUMN_NAME = 'IDNrPos'")

                bFieldFound = lSPCRows.Length > 0
                l_Warning = "Adding Field"
                If Not bFieldFound Then

                    l_sField = "IDNrPos"
                    If g_nDatabaseType = DBTYPE_ACCESS Then
                        l_SQL = "ALTER TABLE [Supplier Pay Centers] ADD COLUMN " & l_sField & " LONG;"
                    Else
                        l_SQL = "ALTER TABLE dbo.[Supplier Pay Centers] ADD " & l_sField & " [INT];"
                    End If
                    BLLDF.ExecuteSQL(DBTYPE_IBSDB, l_SQL)
                End If
            End If

            Check56 = True

            Exit Function

        Catch ex As Exception
        End Try

    End Function
    ''' <summary>
    ''' Adds the integer column SupCusnum to Supplier Pay Centers. Unlike most checks, the column
    ''' name is typed directly into both ALTER statements.
    ''' </summary>
    Private Function Check55() As Boolean
        '------------------------------------
        'Description:Add Field "SupCusnum" to Table "Supplier Pay Centers".
        'Parameters: None
        'Returns:    None
        'Created:    16.4.2009
        'History:    16.4.2009: Created
        '------------------------------------
        Try

            Dim l_sTable As String = "Supplier Pay Centers"
            Dim l_sDTAVersion As String = "55"
            Dim lSPCRows() As DataRow
            Dim bFieldFound As Boolean
            Dim l_Warning As String
            Dim l_SQL As String

            Dim l_sField As String

            lSPCRows = SchemaTableT.Select("TABLE_NAME = 'Supplier Pay Centers'")
            If lSPCRows.Length > 0 Then

                lSPCRows = SchemaTableT.Select("TABLE_NAME = 'Supplier Pay Centers' AND COLUMN_NAME = 'SupCusnum'")

                bFieldFound = lSPCRows.Length > 0
                l_Warning = "Adding Field"
                If Not bFieldFound Then

                    l_sField = "SequenceDTAE"
                    If g_nDatabaseType = DBTYPE_ACCESS Then
                        ' Existing rows receive NULL for SupCusnum because neither statement
                        ' supplies a default.
                        l_SQL = "ALTER TABLE [Supplier Pay Centers] ADD COLUMN SupCusnum LONG;"
                    Else
                        l_SQL = "ALTER TABLE dbo.[Supplier Pay Centers] ADD SupCusnum [INT];"
                    End If
                    BLLDF.ExecuteSQL(DBTYPE_IBSDB, l_SQL)
                End If
            End If

            Check55 = True

            Exit Function

        Catch ex As Exception
        End Try

    End Function
    ''' <summary>
    ''' Makes sure ESRInfo has a Kunden Nr column by running a query that names it and adding the
    ''' column when that query does not produce a result. It uses On Error Resume Next instead of
    ''' Try, so errors are tracked through Err rather than caught. It returns False only when the
    ''' ALTER raises an error.
    ''' </summary>
    Private Function Check54() As Boolean

        '------------------------------------
        'Description:Check "ESRInfo" for "Kunden Nr".
        'Parameters: None
        'Returns:    None
        '------------------------------------

        Dim l_Warning As String
        Dim l_SQL As String
        Dim lValidationCheck As DataView = Nothing
        Dim bString_Invalid As Boolean

        bString_Invalid = 0
        'Check table's structure to see if it is right
        On Error Resume Next

        bString_Invalid = 0

        ' The query fails on the server when ESRInfo has no Kunden Nr column. That failure is how
        ' the column's absence is detected, instead of a lookup in SchemaTableT.
        l_SQL = "SELECT [ESRInfo].[Kunden Nr] " & "FROM [ESRInfo] "
        ' If ExecuteDataTable throws, the assignment is skipped and lValidationCheck keeps its
        ' initial Nothing. If it returns Nothing, reading DefaultView raises an error and the
        ' assignment is skipped too. Either way, the next line sees Nothing.
        lValidationCheck = BLLDF.ExecuteDataTable(DBTYPE_MASTER, l_SQL).DefaultView

        ' True means the probe query produced nothing usable, which is taken as "column missing".
        ' A successful query with zero rows still yields a DataView, so an empty table counts as
        ' having the column.
        bString_Invalid = lValidationCheck Is Nothing
        l_SQL = String.Empty

        ' Clears any error left by the probe so that the Err.Number test after the ALTER reflects
        ' only the ALTER.
        Err.Clear()

        If bString_Invalid Then

            ' The column name has a space, so it is bracketed in both dialects. Access uses ADD
            ' COLUMN, and the IBSDB branch uses the dbo-qualified form without the COLUMN keyword.
            If g_nDatabaseType = DBTYPE_ACCESS Then
                l_SQL = "ALTER TABLE [ESRInfo] ADD COLUMN [Kunden Nr] LONG;"
            ElseIf g_nDatabaseType = DBTYPE_IBSDB Then
                l_SQL = "ALTER TABLE dbo.[ESRInfo] ADD [Kunden Nr] INT"
            End If
            ' The ALTER goes to DBTYPE_MASTER, the same target as the probe query, not
            ' DBTYPE_IBSDB as in the other checks.
            BLLDF.ExecuteSQL(DBTYPE_MASTER, l_SQL)
            ' Leaving here keeps the return value at False; under On Error Resume Next this test
            ' is the only way a failed ALTER is reported.
            If Err.Number <> 0 Then Exit Function

        End If

        ' Also reached when the probe succeeded and no ALTER was needed.
        Check54 = True

        Exit Function

    End Function
    ''' <summary>
    ''' Adds an integer sequence column to each of three history tables: SequenceDTAE, SequenceEZAGE
    ''' and SequencePAINE. Each table is handled on its own, so a missing table is simply skipped
    ''' while the others are still checked. An exception in one block stops the rest and returns
    ''' False.
    ''' </summary>
    Private Function Check53() As Boolean
        '------------------------------------
        'Description:Add Field "SequenceDTAE" to Table "DTAHistory",
        '            "SequenceEZAGE" to Table "EZAGHistory",
        '            "SequencePAINE" to Table "PAINHistory".
        'Parameters: None
        'Returns:    None
        'Created:    6.4.2006
        'History:    6.4.2006: Created
        '------------------------------------
        Try

            Dim l_sTable As String = "DTAHistory"
            Dim l_sDTAVersion As String = "53"
            Dim lDTAHistoryRows() As DataRow
            Dim bFieldFound As Boolean
            Dim l_Warning As String
            Dim l_SQL As String

            Dim l_sField As String

            ' One row array is reused for all three lookups; each Select replaces its contents, so
            ' no result carries over between tables.
            lDTAHistoryRows = SchemaTableT.Select("TABLE_NAME = 'DTAHistory'")
            If lDTAHistoryRows.Length > 0 Then

                lDTAHistoryRows = SchemaTableT.Select("TABLE_NAME = 'DTAHistory' AND COLUMN_NAME = 'SequenceDTAE'")

                bFieldFound = lDTAHistoryRows.Length > 0
                l_Warning = "Adding Field"
                If Not bFieldFound Then

                    l_sField = "SequenceDTAE"
                    If g_nDatabaseType = DBTYPE_ACCESS Then
                        l_SQL = "ALTER TABLE [DTAHistory] ADD COLUMN " & l_sField & " LONG;"
                    Else
                        l_SQL = "ALTER TABLE dbo.[DTAHistory] ADD " & l_sField & " [INT];"
                    End If
                    ' After this, execution continues to the EZAGHistory check whether or not
                    ' DTAHistory needed a change.
                    BLLDF.ExecuteSQL(DBTYPE_IBSDB, l_SQL)
                End If
            End If

            ' If, for example, DTAHistory is absent but EZAGHistory exists, only this block and
            ' the PAINHistory block can issue SQL.
            lDTAHistoryRows = SchemaTableT.Select("TABLE_NAME = 'EZAGHistory'")
            If lDTAHistoryRows.Length > 0 Then

                lDTAHistoryRows = SchemaTableT.Select("TABLE_NAME = 'EZAGHistory' AND COLUMN_NAME = 'SequenceEZAGE'")

                bFieldFound = lDTAHistoryRows.Length > 0
                l_Warning = "Adding Field"
                If Not bFieldFound Then

                    l_sField = "SequenceEZAGE"
                    If g_nDatabaseType = DBTYPE_ACCESS Then
                        l_SQL = "ALTER TABLE [EZAGHistory] ADD COLUMN " & l_sField & " LONG;"
                    Else
                        l_SQL = "ALTER TABLE dbo.[EZAGHistory] ADD " & l_sField & " [INT];"
                    End If
                    BLLDF.ExecuteSQL(DBTYPE_IBSDB, l_SQL)
                End If
            End If

            ' Same pattern for PAINHistory; LONG and INT keep the three sequence columns the same
            ' 32-bit integer type.
            lDTAHistoryRows = SchemaTableT.Select("TABLE_NAME = 'PAINHistory'")
            If lDTAHistoryRows.Length > 0 Then

                lDTAHistoryRows = SchemaTableT.Select("TABLE_NAME = 'PAINHistory' AND COLUMN_NAME = 'SequencePAINE'")

                bFieldFound = lDTAHistoryRows.Length > 0
                l_Warning = "Adding Field"
                If Not bFieldFound Then

                    l_sField = "SequencePAINE"
                    If g_nDatabaseType = DBTYPE_ACCESS Then
                        l_SQL = "ALTER TABLE [PAINHistory] ADD COLUMN " & l_sField & " LONG;"
                    Else
                        l_SQL = "ALTER TABLE dbo.[PAINHistory] ADD " & l_sField & " [INT];"
                    End If
                    BLLDF.ExecuteSQL(DBTYPE_IBSDB, l_SQL)
                End If
            End If


            ' True means all three blocks ran without an exception, not that any column was
            ' actually added.
            Check53 = True

            Exit Function

        Catch ex As Exception
        End Try

    End Function
    ''' <summary>
    ''' Adds two columns to MLK005: the text column Krepdfpath and the integer column KrenumPO. Each
    ''' is tested separately, so a table that already has one gets only the other.
    ''' </summary>
    Private Function Check52() As Boolean
        '------------------------------------
        'Description:Add Fields "Krepdfpath" and "KrenumPO" (CR 0022) to Table "MLK005".
        'Parameters: None
        'Returns:    None
        'Created:    13.1.2006
        'History:    13.1.2006: Created
        '------------------------------------
        Try

            Dim l_sTable As String = "MLK005"
            Dim l_sDTAVersion As String = "36"
            Dim lMLK005Rows() As DataRow
            Dim bFieldFound As Boolean
            Dim l_Warning As String
            Dim l_SQL As String

            Dim l_sField As String

            ' Both column checks sit inside this test, so neither runs when MLK005 is not listed
            ' in the schema rows.
            lMLK005Rows = SchemaTableT.Select("TABLE_NAME = 'MLK005'")
            If lMLK005Rows.Length > 0 Then

                lMLK005Rows = SchemaTableT.Select("TABLE_NAME = 'MLK005' AND COLUMN_NAME = 'Krepdfpath'")

                bFieldFound = lMLK005Rows.Length > 0
                l_Warning = "Adding Field"
                If Not bFieldFound Then

                    l_sField = "Krepdfpath"
                    If g_nDatabaseType = DBTYPE_ACCESS Then
                        l_SQL = "ALTER TABLE [MLK005] ADD COLUMN " & l_sField & " TEXT(255);"
                    Else
                        l_SQL = "ALTER TABLE dbo.[MLK005] ADD " & l_sField & " [nvarchar](255);"
                    End If
                    BLLDF.ExecuteSQL(DBTYPE_IBSDB, l_SQL)
                End If

                ' The lookup reads the same cached schema as before the first ALTER, so adding
                ' Krepdfpath does not affect whether KrenumPO is found.
                lMLK005Rows = SchemaTableT.Select("TABLE_NAME = 'MLK005' AND COLUMN_NAME = 'KrenumPO'")

                bFieldFound = lMLK005Rows.Length > 0
                l_Warning = "Adding Field"
                If Not bFieldFound Then

                    l_sField = "KrenumPO"
                    If g_nDatabaseType = DBTYPE_ACCESS Then
                        l_SQL = "ALTER TABLE [MLK005] ADD COLUMN " & l_sField & " LONG;"
                    Else
                        l_SQL = "ALTER TABLE dbo.[MLK005] ADD " & l_sField & " [int];"
                    End If
                    BLLDF.ExecuteSQL(DBTYPE_IBSDB, l_SQL)
                End If
            End If

            Check52 = True

            Exit Function

        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Widens MLS001.Supvatnum to 20 characters when it is shorter. It never shortens the column
    ''' and never creates it.
    ''' </summary>
    Private Function Check51() As Boolean
        '------------------------------------
        'Description:Check able MLS001
        '            for field "VatNum".
        '
        'Parameters: None
        'Returns:    None
        '------------------------------------
        Const l_sModuleName As String = "common"

        Dim bString_Invalid As Boolean
        Dim nFieldLength As Short
        Dim lFieldRows() As DataRow
        Dim l_sTable As String = ""
        Dim l_sDTAVersion As String = ""
        Dim l_SQL As String = ""
        l_sTable = "MLS001"
        l_sDTAVersion = "51"

        Try

            ' When MLS001 is not listed, the method returns True without looking at the column.
            lFieldRows = SchemaTableT.Select("TABLE_NAME = 'MLS001'")
            If lFieldRows.Length > 0 Then

                ' CHARACTER_MAXIMUM_LENGTH is read from the first matching row; with no match,
                ' nFieldLength keeps its default 0, and the guard below stops it from triggering
                ' an ALTER.
                lFieldRows = SchemaTableT.Select("TABLE_NAME = 'MLS001' AND COLUMN_NAME = 'Supvatnum'")
                If lFieldRows.Length > 0 Then
                    ' If the length field is DBNull, as for non-text columns, CShort throws
                    ' InvalidCastException; the Catch then returns False without any change.
                    nFieldLength = CShort(lFieldRows(0)("CHARACTER_MAXIMUM_LENGTH"))
                End If

                ' Only widens: a length of 15 becomes 20, while 20 or 40 is left alone. With no
                ' Supvatnum row, no ALTER COLUMN is issued.
                bString_Invalid = lFieldRows.Length > 0 AndAlso nFieldLength < 20
                If bString_Invalid Then
                    If g_nDatabaseType = DBTYPE_ACCESS Then
                        l_SQL = "ALTER TABLE MLS001 " & "ALTER COLUMN Supvatnum TEXT(20);"
                    Else
                        l_SQL = "ALTER TABLE dbo.MLS001 " & "ALTER COLUMN Supvatnum [NVARCHAR](20);"
                    End If
                    ' An ALTER COLUMN that fails is caught below and gives False.
                    BLLDF.ExecuteSQL(DBTYPE_IBSDB, l_SQL)
                End If
            End If

            Check51 = True

            Exit Function

        Catch ex As Exception
        End Try

    End Function
    ''' <summary>
    ''' Adds the bit flag Inactive to Conditions, with default 0. Existing rows are filled with 0 on
    ''' the SQL Server branch.
    ''' </summary>
    Private Function Check50() As Boolean

        '------------------------------------
        'Description:Add Field "Inactive" to Table "Conditions".
        'Created:    16.2.48
        '------------------------------------
        Dim lpConditionsRows() As DataRow
        Dim l_sTable As String = ""
        Dim l_sDTAVersion As String = ""
        Dim l_SQL As String = ""
        l_sTable = "Conditions"
        l_sDTAVersion = "15"

        Try

            lpConditionsRows = SchemaTableT.Select("TABLE_NAME = 'Conditions'")
            If lpConditionsRows.Length > 0 Then

                ' Zero rows for this filter is the only trigger for the ALTER; if Inactive is
                ' listed, nothing else about it is examined.
                lpConditionsRows = SchemaTableT.Select("TABLE_NAME = 'Conditions' AND COLUMN_NAME = 'Inactive'")
                If lpConditionsRows.Length <= 0 Then

                    If g_nDatabaseType = DBTYPE_ACCESS Then
                        l_SQL = "ALTER TABLE Conditions ADD COLUMN " _
                            & "Inactive BIT DEFAULT 0 NULL;"
                    Else
                        ' No dbo prefix here, so SQL Server resolves Conditions in the connecting
                        ' user's default schema.
                        l_SQL = "ALTER TABLE Conditions ADD " _
                            & "Inactive [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(DBTYPE_IBSDB, l_SQL)
                End If
            End If

            Check50 = True

            Exit Function

        Catch ex As Exception
            ' Exit Function in the Catch returns the default False, the same result the other
            ' checks get from an empty Catch.
            Exit Function
        End Try

    End Function
    ''' <summary>
    ''' Adds the integer column BranchIDNr to Supplier Pay Centers. It is the only check in this
    ''' part declared Public, so it can be called from outside ctsAP.
    ''' </summary>
    Public Function Check49() As Boolean
        '------------------------------------
        'Description:Add Field "BranchIDNr" to Table "Supplier Pay Centers".
        'Parameters: None
        'Returns:    None
        'Created:    3.4.2008
        'History:    3.4.2008: Created
        '------------------------------------
        Try

            Dim lSPCRows() As DataRow
            Dim bFieldFound As Boolean
            Dim l_SQL As String

            lSPCRows = SchemaTableT.Select("TABLE_NAME = 'Supplier Pay Centers'")
            If lSPCRows.Length > 0 Then

                lSPCRows = SchemaTableT.Select("TABLE_NAME = 'Supplier Pay Centers' AND COLUMN_NAME = 'BranchIDNr'")

                bFieldFound = lSPCRows.Length > 0
                ' Resets the legacy Err object. Errors in this method are handled by the
                ' Try/Catch, not by Err.
                Err.Number = 0
                If Not bFieldFound Then
                    If g_nDatabaseType = DBTYPE_ACCESS Then
                        l_SQL = "ALTER TABLE [Supplier Pay Centers] ADD COLUMN BranchIDNr LONG;"
                    Else
                        l_SQL = "ALTER TABLE dbo.[Supplier Pay Centers] ADD BranchIDNr [INT];"
                    End If
                    ' Runs only when BranchIDNr is not listed; the column is nullable, LONG on
                    ' Access and INT otherwise.
                    BLLDF.ExecuteSQL(DBTYPE_IBSDB, l_SQL)
                End If
            End If

            Check49 = True

            Exit Function

        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Ensures MLK005 has the single-column indexes KretypeKey on Kretype and KreopcodeKey on
    ''' Kreopcode. The two indexes are checked one after the other with the same steps, so an
    ''' existing first index does not stop the second from being created. An exception during the
    ''' first CREATE skips the second and returns False.
    ''' </summary>
    Private Function Check82() As Boolean
        Dim l_sProcedure As String

        Dim bIndexFound As Boolean

        '---------------------------------------------------------------'
        'Check the creation of the following index to table "MLK005":  '
        '  -"KretypeKey"                                               '
        'Add the following index if it is needed:                      '
        '  -"KreopcodeKey"                                             '
        '---------------------------------------------------------------'
        '------------------
        'Check index "KretypeKey".
        'It consist of:
        '    Kretype -Text
        '------------------
        Dim rows() As DataRow
        Dim l_sSelectSQL As String = ""
        Dim l_sCreateSQL As String = ""
        Dim l_sTable As String = ""
        Dim l_sIndex As String = ""
        rows = Nothing

        Try

            l_sProcedure = "45"

            l_sTable = "MLK005"
            l_sIndex = "KretypeKey"

            ' Index lookups use SchemaTable, which has an INDEX_NAME column, rather than
            ' SchemaTableT. The filter is built by concatenation, so l_sTable and l_sIndex must
            ' not contain a single quote.
            rows = SchemaTable.Select("TABLE_NAME = '" & l_sTable & "' AND INDEX_NAME = '" & l_sIndex & "'")

            bIndexFound = False
            If rows.Length > 0 Then
                bIndexFound = True
            End If

            ' Only the index name is compared; an existing KretypeKey on different columns is
            ' accepted as is.
            If Not bIndexFound Then

                If g_nDatabaseType = DBTYPE_ACCESS Then
                    l_sCreateSQL = "CREATE INDEX " & l_sIndex & " ON " & l_sTable & " (" & "Kretype" & ")"
                Else
                    ' SQL Server gets an explicit NONCLUSTERED index stored in the PRIMARY
                    ' filegroup. Access has no filegroups, so its statement has no ON [PRIMARY]
                    ' clause.
                    l_sCreateSQL = "CREATE NONCLUSTERED INDEX " & l_sIndex & " ON " & l_sTable & " (" & "Kretype" & ") ON [PRIMARY]"
                End If

                BLLDF.ExecuteSQL(DBTYPE_IBSDB, l_sCreateSQL)

            End If
            '---------------------------
            'Check index "KreopcodeKey".
            'It consist of:
            '    Kreopcode -Text
            '---------------------------
            l_sIndex = "KreopcodeKey"

            ' l_sTable still holds MLK005 from above; only the index name changes for the second
            ' lookup.
            rows = SchemaTable.Select("TABLE_NAME = '" & l_sTable & "' AND INDEX_NAME = '" & l_sIndex & "'")

            bIndexFound = False
            If rows.Length > 0 Then
                bIndexFound = True
            End If

            If Not bIndexFound Then

                If g_nDatabaseType = DBTYPE_ACCESS Then
                    l_sCreateSQL = "CREATE INDEX " & l_sIndex & " ON " & l_sTable & " (" & "Kreopcode" & ")"
                Else
                    l_sCreateSQL = "CREATE NONCLUSTERED INDEX " & l_sIndex & " ON " & l_sTable & " (" & "Kreopcode" & ") ON [PRIMARY]"
                End If

                BLLDF.ExecuteSQL(DBTYPE_IBSDB, l_sCreateSQL)

            End If

            ' True means both lookups ran and any needed CREATE INDEX succeeded.
            Check82 = True

            Exit Function

        Catch ex As Exception

        End Try

    End Function

End Class
