' Brings the database schema up to date by adding missing columns, widening text columns and
' back-filling data in a set of booking and VAT tables. Each check reads the schema snapshot in
' SchemaTableT (rows with TABLE_NAME, COLUMN_NAME and CHARACTER_MAXIMUM_LENGTH), decides whether a
' change is needed, and sends Access SQL when g_nDatabaseType is 0 or SQL Server SQL when it is 1
' through BLLDF.ExecuteSQL. SchemaTableT must be filled before any check runs, and nothing here
' refreshes it after an ALTER. Each check returns True only if its whole body runs. Any exception
' is swallowed and the check returns False.
Imports System.Runtime.InteropServices.Marshal

Imports System.Data.SqlClient
Imports melraNo.innGlobal
Imports calsaVel.Messages
Imports quanoNex.Standard
Imports ixleNia.Variables
Imports fenmeTia.Functions

Imports vallaTro

Partial Public Class ctsGL

    Const adBoolean As Integer = &HB

#Region "_____GL_____"

    ''' <summary>
    ''' Adds six VAT and foreign-currency columns to each of RecurBooking, RecurBookStanding and
    ''' RecurForBooking. Only the first column of each group is tested. If RecVatBase or BkgVatBase
    ''' exists, the other five columns of that table are taken to be present and are not checked.
    ''' The three tables are handled in sequence, so an exception in the first one also skips the
    ''' other two.
    ''' </summary>
    Private Function Check39() As Boolean

        Dim SC39 As Boolean
        Dim SQLScript39 As String
        Dim objRowsPW As DataView = Nothing

        SC39 = False

        Try

            ' A table missing from the snapshot is skipped entirely, and nothing is created.
            Dim Rows() As DataRow = SchemaTableT.Select("TABLE_NAME = 'RecurBooking'")

            If Rows.Length > 0 Then

                ' Select with a filter returns the matching schema rows. Zero rows means the guard
                ' column is absent, which sets SC39 to True.
                Rows = SchemaTableT.Select("TABLE_NAME = 'RecurBooking' AND COLUMN_NAME = 'RecVatBase'")
                SC39 = Rows.Length <= 0

                SQLScript39 = String.Empty

                Err.Clear()

                'Add column only if it is not in the table
                If SC39 Then
                    ' Access uses ADD COLUMN with LONG and TEXT(n) and ends with a semicolon. SQL
                    ' Server uses the dbo schema, INT and NVARCHAR(n), and states NULL explicitly,
                    ' so existing rows receive NULL in the new column.
                    If g_nDatabaseType = 0 Then

                        SQLScript39 = "ALTER TABLE RecurBooking ADD COLUMN RecVatBase LONG;"

                    ElseIf g_nDatabaseType = 1 Then

                        SQLScript39 = "ALTER TABLE dbo.RecurBooking ADD RecVatBase INT NULL"

                    End If

                    ' If ExecuteSQL throws, control goes straight to the Catch, the remaining
                    ' ALTERs are skipped and the function returns False.
                    BLLDF.ExecuteSQL(1, SQLScript39)

                    Err.Clear()

                    If g_nDatabaseType = 0 Then

                        SQLScript39 = "ALTER TABLE RecurBooking ADD COLUMN RecVATCode TEXT(4);"

                    ElseIf g_nDatabaseType = 1 Then

                        SQLScript39 = "ALTER TABLE dbo.RecurBooking ADD RecVATCode [NVARCHAR](4) NULL"

                    End If

                    BLLDF.ExecuteSQL(1, SQLScript39)

                    Err.Clear()

                    If g_nDatabaseType = 0 Then

                        SQLScript39 = "ALTER TABLE RecurBooking ADD COLUMN RecFCCode TEXT(3);"

                    ElseIf g_nDatabaseType = 1 Then

                        SQLScript39 = "ALTER TABLE dbo.RecurBooking ADD RecFCCode [NVARCHAR](3) NULL"

                    End If

                    BLLDF.ExecuteSQL(1, SQLScript39)

                    Err.Clear()

                    If g_nDatabaseType = 0 Then

                        SQLScript39 = "ALTER TABLE RecurBooking ADD COLUMN RecExchRate LONG;"

                    ElseIf g_nDatabaseType = 1 Then

                        SQLScript39 = "ALTER TABLE dbo.RecurBooking ADD RecExchRate INT NULL"

                    End If

                    BLLDF.ExecuteSQL(1, SQLScript39)

                    Err.Clear()

                    If g_nDatabaseType = 0 Then

                        SQLScript39 = "ALTER TABLE RecurBooking ADD COLUMN RecFCAmount LONG;"

                    ElseIf g_nDatabaseType = 1 Then

                        SQLScript39 = "ALTER TABLE dbo.RecurBooking ADD RecFCAmount INT NULL"

                    End If

                    BLLDF.ExecuteSQL(1, SQLScript39)

                    Err.Clear()

                    If g_nDatabaseType = 0 Then

                        SQLScript39 = "ALTER TABLE RecurBooking ADD COLUMN RecVatPercent LONG;"

                    ElseIf g_nDatabaseType = 1 Then

                        SQLScript39 = "ALTER TABLE dbo.RecurBooking ADD RecVatPercent INT NULL"

                    End If

                    BLLDF.ExecuteSQL(1, SQLScript39)

                    Err.Clear()

                End If
            End If

            ' Rows and SC39 are reused, and each table's guard test runs separately. A table that
            ' already has its columns does not stop the next table from being updated.
            Rows = SchemaTableT.Select("TABLE_NAME = 'RecurBookStanding'")

            If Rows.Length > 0 Then

                Rows = SchemaTableT.Select("TABLE_NAME = 'RecurBookStanding' AND COLUMN_NAME = 'BkgVatBase'")
                SC39 = Rows.Length <= 0

                SQLScript39 = String.Empty

                Err.Clear()

                'Add column only if it is not in the table
                If SC39 Then
                    If g_nDatabaseType = 0 Then

                        SQLScript39 = "ALTER TABLE RecurBookStanding ADD COLUMN BkgVatBase LONG;"

                    ElseIf g_nDatabaseType = 1 Then

                        SQLScript39 = "ALTER TABLE dbo.RecurBookStanding ADD BkgVatBase INT NULL"

                    End If

                    BLLDF.ExecuteSQL(1, SQLScript39)

                    Err.Clear()

                    If g_nDatabaseType = 0 Then

                        SQLScript39 = "ALTER TABLE RecurBookStanding ADD COLUMN BkgVATCode TEXT(4);"

                    ElseIf g_nDatabaseType = 1 Then

                        SQLScript39 = "ALTER TABLE dbo.RecurBookStanding ADD BkgVATCode [NVARCHAR](4) NULL"

                    End If

                    BLLDF.ExecuteSQL(1, SQLScript39)

                    Err.Clear()

                    If g_nDatabaseType = 0 Then

                        SQLScript39 = "ALTER TABLE RecurBookStanding ADD COLUMN BkgFCCode TEXT(3);"

                    ElseIf g_nDatabaseType = 1 Then

                        SQLScript39 = "ALTER TABLE dbo.RecurBookStanding ADD BkgFCCode [NVARCHAR](3) NULL"

                    End If

                    BLLDF.ExecuteSQL(1, SQLScript39)

                    Err.Clear()

                    If g_nDatabaseType = 0 Then

                        SQLScript39 = "ALTER TABLE RecurBookStanding ADD COLUMN BkgExchRate LONG;"

                    ElseIf g_nDatabaseType = 1 Then

                        SQLScript39 = "ALTER TABLE dbo.RecurBookStanding ADD BkgExchRate INT NULL"

                    End If

                    BLLDF.ExecuteSQL(1, SQLScript39)

                    Err.Clear()

                    If g_nDatabaseType = 0 Then

                        SQLScript39 = "ALTER TABLE RecurBookStanding ADD COLUMN BkgFCAmount LONG;"

                    ElseIf g_nDatabaseType = 1 Then

                        SQLScript39 = "ALTER TABLE dbo.RecurBookStanding ADD BkgFCAmount INT NULL"

                    End If

                    BLLDF.ExecuteSQL(1, SQLScript39)

                    Err.Clear()

                    If g_nDatabaseType = 0 Then

                        SQLScript39 = "ALTER TABLE RecurBookStanding ADD COLUMN BkgVatPercent LONG;"

                    ElseIf g_nDatabaseType = 1 Then

                        SQLScript39 = "ALTER TABLE dbo.RecurBookStanding ADD BkgVatPercent INT NULL"

                    End If

                    BLLDF.ExecuteSQL(1, SQLScript39)

                    Err.Clear()

                End If
            End If
            ' RecurForBooking uses the same Bkg-prefixed column names as RecurBookStanding, with
            ' BkgVatBase as its guard.
            Rows = SchemaTableT.Select("TABLE_NAME = 'RecurForBooking'")

            If Rows.Length > 0 Then

                Rows = SchemaTableT.Select("TABLE_NAME = 'RecurForBooking' AND COLUMN_NAME = 'BkgVatBase'")
                SC39 = Rows.Length <= 0

                SQLScript39 = String.Empty

                Err.Clear()

                'Add column only if it is not in the table
                If SC39 Then
                    If g_nDatabaseType = 0 Then

                        SQLScript39 = "ALTER TABLE RecurForBooking ADD COLUMN BkgVatBase LONG;"

                    ElseIf g_nDatabaseType = 1 Then

                        SQLScript39 = "ALTER TABLE dbo.RecurForBooking ADD BkgVatBase INT NULL"

                    End If

                    BLLDF.ExecuteSQL(1, SQLScript39)

                    Err.Clear()

                    If g_nDatabaseType = 0 Then

                        SQLScript39 = "ALTER TABLE RecurForBooking ADD COLUMN BkgVATCode TEXT(4);"

                    ElseIf g_nDatabaseType = 1 Then

                        SQLScript39 = "ALTER TABLE dbo.RecurForBooking ADD BkgVATCode [NVARCHAR](4) NULL"

                    End If

                    BLLDF.ExecuteSQL(1, SQLScript39)

                    Err.Clear()

                    If g_nDatabaseType = 0 Then

                        SQLScript39 = "ALTER TABLE RecurForBooking ADD COLUMN BkgFCCode TEXT(3);"

                    ElseIf g_nDatabaseType = 1 Then

                        SQLScript39 = "ALTER TABLE dbo.RecurForBooking ADD BkgFCCode [NVARCHAR](3) NULL"

                    End If

                    BLLDF.ExecuteSQL(1, SQLScript39)

                    Err.Clear()

                    If g_nDatabaseType = 0 Then

                        SQLScript39 = "ALTER TABLE RecurForBooking ADD COLUMN BkgExchRate LONG;"

                    ElseIf g_nDatabaseType = 1 Then

                        SQLScript39 = "ALTER TABLE dbo.RecurForBooking ADD BkgExchRate INT NULL"

                    End If

                    BLLDF.ExecuteSQL(1, SQLScript39)

                    Err.Clear()

                    If g_nDatabaseType = 0 Then

                        SQLScript39 = "ALTER TABLE RecurForBooking ADD COLUMN BkgFCAmount LONG;"

                    ElseIf g_nDatabaseType = 1 Then

                        SQLScript39 = "ALTER TABLE dbo.RecurForBooking ADD BkgFCAmount INT NULL"

                    End If

                    BLLDF.ExecuteSQL(1, SQLScript39)

                    Err.Clear()

                    If g_nDatabaseType = 0 Then

                        SQLScript39 = "ALTER TABLE RecurForBooking ADD COLUMN BkgVatPercent LONG;"

                    ElseIf g_nDatabaseType = 1 Then

                        SQLScript39 = "ALTER TABLE dbo.RecurForBooking ADD BkgVatPercent INT NULL"

                    End If

                    BLLDF.ExecuteSQL(1, SQLScript39)

                    Err.Clear()

                End If
            End If

            ' This is reached only when no statement threw. A table that is absent still counts as
            ' success.
            Check39 = True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Widens MLG005T.BkgText to 100 characters when the snapshot reports a shorter length. A
    ''' missing table or column is left untouched.
    ''' </summary>
    Private Function check27() As Boolean
        Dim SC27 As Boolean
        Dim SQLScript27 As String = String.Empty
        Dim nSize As Integer

        Dim objRowsPurpose As DataView = Nothing

        SC27 = False

        Try

            Dim Rows() As DataRow = SchemaTableT.Select("TABLE_NAME = 'MLG005T'")

            If Rows.Length > 0 Then

                ' The column row is looked up even when the table exists, so nSize stays at its
                ' default of 0 if the column is missing. The Rows.Length test below keeps that 0
                ' from triggering an ALTER.
                Rows = SchemaTableT.Select("TABLE_NAME = 'MLG005T' AND COLUMN_NAME = 'BkgText'")

                If Rows.Length > 0 Then

                    ' The length goes through CInt, so DBNull raises and the method returns False.
                    nSize = CInt(Rows(0)("CHARACTER_MAXIMUM_LENGTH"))

                End If

                ' A BkgText column that is missing from the schema is left alone. Example: a
                ' reported length of 50 triggers the ALTER, while 100 or more, or -1 for an
                ' unlimited column, leaves the column alone.
                SC27 = (Rows.Length > 0 AndAlso nSize >= 0 AndAlso nSize < 100)

                ' ALTER COLUMN changes only the declared length here. Because 100 is larger than
                ' any length that passes the test above, existing text fits.
                If SC27 Then
                    If g_nDatabaseType = 0 Then

                        SQLScript27 = "ALTER TABLE MLG005T ALTER COLUMN BkgText TEXT(100);"

                    ElseIf g_nDatabaseType = 1 Then

                        SQLScript27 = "ALTER TABLE dbo.MLG005T ALTER COLUMN BkgText [NVARCHAR](100)"

                    End If

                    BLLDF.ExecuteSQL(1, SQLScript27)
                End If
            End If

            ' A column that is already 100 or more still returns True, so the check can run
            ' repeatedly without changing anything.
            check27 = True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Same widening as check27, but for MLG005. Example: a BkgText length of 60 gives SC26 = True
    ''' and an ALTER to 100, while a length of 100 gives False and no statement.
    ''' </summary>
    Private Function check26() As Boolean
        Dim SC26 As Boolean
        Dim SQLScript26 As String = String.Empty
        Dim nSize As Integer

        Dim objRowsPurpose As DataView = Nothing

        SC26 = False

        Try

            Dim Rows() As DataRow = SchemaTableT.Select("TABLE_NAME = 'MLG005'")

            If Rows.Length > 0 Then

                Rows = SchemaTableT.Select("TABLE_NAME = 'MLG005' AND COLUMN_NAME = 'BkgText'")

                If Rows.Length > 0 Then

                    ' A DBNull length raises in CInt, so the Catch returns False without altering
                    ' the column.
                    nSize = CInt(Rows(0)("CHARACTER_MAXIMUM_LENGTH"))

                End If

                ' The -1 reported for an unlimited column fails nSize >= 0, so that column is
                ' never shortened to 100.
                SC26 = (Rows.Length > 0 AndAlso nSize >= 0 AndAlso nSize < 100)

                If SC26 Then
                    If g_nDatabaseType = 0 Then

                        SQLScript26 = "ALTER TABLE MLG005 ALTER COLUMN BkgText TEXT(100);"

                    ElseIf g_nDatabaseType = 1 Then

                        SQLScript26 = "ALTER TABLE dbo.MLG005 ALTER COLUMN BkgText [NVARCHAR](100)"

                    End If

                    BLLDF.ExecuteSQL(1, SQLScript26)
                End If
            End If

            check26 = True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds the integer column BkgVATpUsed to MLG005T and then to MLG005. Each table is tested and
    ''' altered on its own.
    ''' </summary>
    Private Function Check25() As Boolean
        'Sc25 column BkgVATpUsed

        Dim SC25 As Boolean
        Dim SQLScript25 As String

        SC25 = False

        Try

            Dim Rows() As DataRow = SchemaTableT.Select("TABLE_NAME = 'MLG005T'")

            If Rows.Length > 0 Then

                Rows = SchemaTableT.Select("TABLE_NAME = 'MLG005T' AND COLUMN_NAME = 'BkgVATpUsed'")
                ' True only when the snapshot has no BkgVATpUsed row for MLG005T.
                SC25 = Rows.Length <= 0

                SQLScript25 = String.Empty

                Err.Clear()

                'Add column only if it is not in the table
                If SC25 Then
                    If g_nDatabaseType = 0 Then

                        SQLScript25 = "ALTER TABLE MLG005T ADD COLUMN BkgVATpUsed LONG;"

                    ElseIf g_nDatabaseType = 1 Then

                        SQLScript25 = "ALTER TABLE dbo.MLG005T ADD BkgVATpUsed INT"

                    End If

                    BLLDF.ExecuteSQL(1, SQLScript25)

                    Err.Clear()

                End If
            End If

            ' The MLG005 block runs whatever the MLG005T block decided, as long as no exception
            ' escaped.
            Rows = SchemaTableT.Select("TABLE_NAME = 'MLG005'")

            If Rows.Length > 0 Then

                Rows = SchemaTableT.Select("TABLE_NAME = 'MLG005' AND COLUMN_NAME = 'BkgVATpUsed'")
                SC25 = Rows.Length <= 0

                SQLScript25 = String.Empty

                Err.Clear()

                'Add column only if it is not in the table
                If SC25 Then
                    If g_nDatabaseType = 0 Then

                        SQLScript25 = "ALTER TABLE MLG005 ADD COLUMN BkgVATpUsed LONG;"

                    ElseIf g_nDatabaseType = 1 Then

                        SQLScript25 = "ALTER TABLE dbo.MLG005 ADD BkgVATpUsed INT"

                    End If

                    BLLDF.ExecuteSQL(1, SQLScript25)

                    Err.Clear()

                End If
            End If

            Check25 = True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds the ten-character text column Bkgvoucher1 to MLG005T and MLG005. It then copies each
    ''' row's Bkgvoucher value into it as text. The copy runs only in the same call that adds the
    ''' column, so a table that already has Bkgvoucher1 is never back-filled again.
    ''' </summary>
    Private Function Check24() As Boolean
        'Fault 10478

        Dim SC24 As Boolean
        Dim SQLScript24 As String
        Dim Rows() As DataRow
        Dim TableBk As String
        Dim strSql() As String

        SC24 = False

        Try

            ' TableBk feeds every table-name piece of the UPDATE built below, so it must be set
            ' before the pieces are assembled.
            TableBk = "MLG005T"
            Rows = SchemaTableT.Select("TABLE_NAME = 'MLG005T'")

            If Rows.Length > 0 Then

                Rows = SchemaTableT.Select("TABLE_NAME = 'MLG005T' AND COLUMN_NAME = 'Bkgvoucher1'")
                ' Bkgvoucher1 is both the guard and the column being added.
                SC24 = Rows.Length <= 0

                SQLScript24 = String.Empty

                Err.Clear()

                'Add column only if it is not in the table
                If SC24 Then
                    If g_nDatabaseType = 0 Then

                        SQLScript24 = "ALTER TABLE MLG005T ADD COLUMN Bkgvoucher1 TEXT(10);"

                    ElseIf g_nDatabaseType = 1 Then

                        SQLScript24 = "ALTER TABLE dbo.MLG005T ADD Bkgvoucher1 [NVARCHAR](10)"

                    End If

                    BLLDF.ExecuteSQL(1, SQLScript24)

                    Err.Clear()

                    ' ReDim strSql(10) gives eleven pieces, indices 0 to 10. For MLG005T on Access
                    ' they join to: UPDATE MLG005T SET MLG005T.Bkgvoucher1 =
                    ' Format(MLG005T.[Bkgvoucher],'@') WHERE (((MLG005T.Bkgvoucher1) Is Null Or
                    ' (MLG005T.Bkgvoucher1)=''));
                    ReDim strSql(10)
                    strSql(0) = "UPDATE "
                    strSql(1) = TableBk
                    strSql(2) = " SET "
                    strSql(3) = TableBk
                    ' The two dialects differ only in pieces 4 and 6. SQL Server wraps the source
                    ' in CONVERT(NVARCHAR(10), ...), while Access uses Format(...,'@') to turn the
                    ' value into text.
                    strSql(4) = If(g_nDatabaseType = 1, ".Bkgvoucher1 = CONVERT(NVARCHAR(10), ", ".Bkgvoucher1 = Format(")
                    strSql(5) = TableBk
                    strSql(6) = If(g_nDatabaseType = 1, ".[Bkgvoucher]) WHERE (((", ".[Bkgvoucher],'@') WHERE (((")
                    strSql(7) = TableBk
                    strSql(8) = ".Bkgvoucher1) Is Null Or ("
                    strSql(9) = TableBk
                    strSql(10) = ".Bkgvoucher1)=''));"

                    ' String.Concat on the array joins the pieces with no separator, so every
                    ' space needed in the statement is already inside a piece.
                    SQLScript24 = String.Concat((strSql))

                    BLLDF.ExecuteSQL(1, SQLScript24)

                End If
            End If

            ' TableBk is switched to MLG005 so the same piece layout builds the second table's
            ' UPDATE.
            TableBk = "MLG005"

            Rows = SchemaTableT.Select("TABLE_NAME = 'MLG005'")
            If Rows.Length > 0 Then

                Rows = SchemaTableT.Select("TABLE_NAME = 'MLG005' AND COLUMN_NAME = 'Bkgvoucher1'")
                SC24 = Rows.Length <= 0

                SQLScript24 = String.Empty

                Err.Clear()

                'Add column only if it is not in the table
                If SC24 Then
                    If g_nDatabaseType = 0 Then

                        SQLScript24 = "ALTER TABLE MLG005 ADD COLUMN Bkgvoucher1 TEXT(10);"

                    ElseIf g_nDatabaseType = 1 Then

                        SQLScript24 = "ALTER TABLE dbo.MLG005 ADD Bkgvoucher1 [NVARCHAR](10)"

                    End If

                    BLLDF.ExecuteSQL(1, SQLScript24)

                    Err.Clear()
                    ' On SQL Server the pieces join to: UPDATE MLG005 SET MLG005.Bkgvoucher1 =
                    ' CONVERT(NVARCHAR(10), MLG005.[Bkgvoucher]) WHERE (((MLG005.Bkgvoucher1) Is
                    ' Null Or (MLG005.Bkgvoucher1)='')); The WHERE limits the copy to rows whose
                    ' new column is still null or empty.
                    ReDim strSql(10)
                    strSql(0) = "UPDATE "
                    strSql(1) = TableBk
                    strSql(2) = " SET "
                    strSql(3) = TableBk
                    strSql(4) = If(g_nDatabaseType = 1, ".Bkgvoucher1 = CONVERT(NVARCHAR(10), ", ".Bkgvoucher1 = Format(")
                    strSql(5) = TableBk
                    strSql(6) = If(g_nDatabaseType = 1, ".[Bkgvoucher]) WHERE (((", ".[Bkgvoucher],'@') WHERE (((")
                    strSql(7) = TableBk
                    strSql(8) = ".Bkgvoucher1) Is Null Or ("
                    strSql(9) = TableBk
                    strSql(10) = ".Bkgvoucher1)=''));"

                    SQLScript24 = String.Concat((strSql))

                    BLLDF.ExecuteSQL(1, SQLScript24)

                End If
            End If

            ' Returns True even when both tables already had the column and no UPDATE ran.
            Check24 = True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds the 100-character text column Bkgtext1 to MLG005T and to MLG005. Each table is added
    ''' only when the snapshot lacks that column for it.
    ''' </summary>
    Private Function Check22() As Boolean
        'Fault#3740 booking text 1 column

        Dim SC22 As Boolean
        Dim SQLScript22 As String

        SC22 = False

        Try

            Dim Rows() As DataRow = SchemaTableT.Select("TABLE_NAME = 'MLG005T'")

            If Rows.Length > 0 Then

                Rows = SchemaTableT.Select("TABLE_NAME = 'MLG005T' AND COLUMN_NAME = 'Bkgtext1'")
                ' A missing MLG005T table skips this block but still lets the MLG005 block run.
                SC22 = Rows.Length <= 0

                SQLScript22 = String.Empty

                Err.Clear()

                'Add column only if it is not in the table
                If SC22 Then
                    If g_nDatabaseType = 0 Then

                        SQLScript22 = "ALTER TABLE MLG005T ADD COLUMN Bkgtext1 TEXT(100);"

                    ElseIf g_nDatabaseType = 1 Then

                        SQLScript22 = "ALTER TABLE dbo.MLG005T ADD Bkgtext1 [NVARCHAR](100)"

                    End If

                    BLLDF.ExecuteSQL(1, SQLScript22)

                    Err.Clear()

                End If
            End If

            ' The MLG005 block repeats the same test against the schema snapshot, which was taken
            ' before the ALTER above.
            Rows = SchemaTableT.Select("TABLE_NAME = 'MLG005'")

            If Rows.Length > 0 Then

                Rows = SchemaTableT.Select("TABLE_NAME = 'MLG005' AND COLUMN_NAME = 'Bkgtext1'")
                SC22 = Rows.Length <= 0

                SQLScript22 = String.Empty

                Err.Clear()

                'Add column only if it is not in the table
                If SC22 Then
                    If g_nDatabaseType = 0 Then

                        SQLScript22 = "ALTER TABLE MLG005 ADD COLUMN Bkgtext1 TEXT(100);"

                    ElseIf g_nDatabaseType = 1 Then

                        SQLScript22 = "ALTER TABLE dbo.MLG005 ADD Bkgtext1 [NVARCHAR](100)"

                    End If

                    BLLDF.ExecuteSQL(1, SQLScript22)

                    Err.Clear()

                End If
            End If

            Check22 = True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Sets BkgOrigin to 0 on every row whose Entered By value is ARPRO, in MLG005T and MLG005. It
    ''' has no guard, so the UPDATE runs on each call. Because it always writes the same value,
    ''' repeated runs leave the data unchanged after the first.
    ''' </summary>
    Private Function Check19() As Boolean
        '26 Feb 2010
        'Fault 15270 BkgOrigin of imported bookings

        Dim SQLScript19 As String
        Dim sColString As String
        Dim strTable As String
        Dim TABLE As String

        Try

            ' Table presence comes from BLLDF.TableExists instead of SchemaTableT, so this check
            ' does not depend on the schema snapshot.
            If BLLDF.TableExists(1, "MLG005T") Then

                sColString = "19"
                strTable = "BkgOrigin"
                TABLE = "MLG005T"

                ' One statement serves both dialects. The bracketed column name and nested
                ' parentheses are accepted by Access and SQL Server alike, so g_nDatabaseType is
                ' not consulted.
                SQLScript19 = "UPDATE MLG005T " & " SET MLG005T.BkgOrigin = 0 WHERE (((MLG005T.[Entered By])='" & "ARPRO" & "'));"

                BLLDF.ExecuteSQL(1, SQLScript19)

            End If

            ' MLG005 is updated even if MLG005T was absent, provided the first UPDATE did not
            ' throw.
            If BLLDF.TableExists(1, "MLG005") Then

                sColString = "19"
                strTable = "BkgOrigin"
                TABLE = "MLG005"

                SQLScript19 = "UPDATE MLG005 " & " SET MLG005.BkgOrigin = 0 WHERE (((MLG005.[Entered By])='" & "ARPRO" & "'));"

                BLLDF.ExecuteSQL(1, SQLScript19)


            End If

            Check19 = True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds three 30-character text columns, VattextB, Vattext2B and Vattext3B, to MLG004. VattextB
    ''' is the only one tested, and it is added first.
    ''' </summary>
    Private Function Check18() As Boolean

        Dim SC18 As Boolean
        Dim SQLScript18 As String
        Dim objRowsVat As DataView = Nothing

        SC18 = False

        Try

            Dim Rows() As DataRow = SchemaTableT.Select("TABLE_NAME = 'MLG004'")

            If Rows.Length > 0 Then

                Rows = SchemaTableT.Select("TABLE_NAME = 'MLG004' AND COLUMN_NAME = 'VattextB'")
                ' If VattextB exists, none of the three ALTERs run, even if Vattext2B or Vattext3B
                ' is missing.
                SC18 = Rows.Length <= 0

                SQLScript18 = String.Empty

                Err.Clear()

                'Add column only if it is not in the table
                If SC18 Then
                    If g_nDatabaseType = 0 Then

                        SQLScript18 = "ALTER TABLE MLG004 ADD COLUMN VattextB TEXT(30);"

                    ElseIf g_nDatabaseType = 1 Then

                        SQLScript18 = "ALTER TABLE dbo.MLG004 ADD VattextB [NVARCHAR](30)"

                    End If

                    BLLDF.ExecuteSQL(1, SQLScript18)

                    Err.Clear()

                    ' Each ALTER reuses SQLScript18, overwriting the previous statement before it
                    ' is sent.
                    If g_nDatabaseType = 0 Then

                        SQLScript18 = "ALTER TABLE MLG004 ADD COLUMN Vattext2B TEXT(30);"

                    ElseIf g_nDatabaseType = 1 Then

                        SQLScript18 = "ALTER TABLE dbo.MLG004 ADD Vattext2B [NVARCHAR](30)"

                    End If

                    BLLDF.ExecuteSQL(1, SQLScript18)

                    Err.Clear()

                    If g_nDatabaseType = 0 Then

                        SQLScript18 = "ALTER TABLE MLG004 ADD COLUMN Vattext3B TEXT(30);"

                    ElseIf g_nDatabaseType = 1 Then

                        SQLScript18 = "ALTER TABLE dbo.MLG004 ADD Vattext3B [NVARCHAR](30)"

                    End If

                    BLLDF.ExecuteSQL(1, SQLScript18)

                    Err.Clear()

                End If
            End If

            Check18 = True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds a second VAT percentage and its date, Vatpercent2 and Vatdate2, to MLG004. The guard is
    ''' Vatdate2, which is added last.
    ''' </summary>
    Private Function Check17() As Boolean
        'Fault 3392 VAT% change

        Dim SC17 As Boolean
        Dim SQLScript17 As String

        SC17 = False

        Try

            Dim Rows() As DataRow = SchemaTableT.Select("TABLE_NAME = 'MLG004'")

            If Rows.Length > 0 Then

                Rows = SchemaTableT.Select("TABLE_NAME = 'MLG004' AND COLUMN_NAME = 'Vatdate2'")
                ' Because the guard column is created second, stopping between the two ALTERs
                ' leaves Vatdate2 missing. The next run then attempts both statements again.
                SC17 = Rows.Length <= 0

                SQLScript17 = String.Empty

                Err.Clear()

                'Add column only if it is not in the table
                If SC17 Then
                    If g_nDatabaseType = 0 Then

                        SQLScript17 = "ALTER TABLE MLG004 ADD COLUMN Vatpercent2 LONG;"

                    ElseIf g_nDatabaseType = 1 Then

                        SQLScript17 = "ALTER TABLE dbo.MLG004 ADD Vatpercent2 INT"

                    End If

                    BLLDF.ExecuteSQL(1, SQLScript17)

                    Err.Clear()

                    ' DATETIME is the same type name in both dialects, so only the ADD COLUMN and
                    ' dbo differences remain.
                    If g_nDatabaseType = 0 Then

                        SQLScript17 = "ALTER TABLE MLG004 ADD COLUMN Vatdate2 DATETIME;"

                    ElseIf g_nDatabaseType = 1 Then

                        SQLScript17 = "ALTER TABLE dbo.MLG004 ADD Vatdate2 DATETIME"

                    End If

                    BLLDF.ExecuteSQL(1, SQLScript17)

                    Err.Clear()

                End If
            End If

            Check17 = True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds two ten-character text columns, BkgCC and BkgCO, to MLG005T and then to MLG005. BkgCC
    ''' is the guard for both.
    ''' </summary>
    Private Function Check16() As Boolean

        Dim SC16 As Boolean
        Dim SQLScript16 As String

        SC16 = False

        Try

            Dim Rows() As DataRow = SchemaTableT.Select("TABLE_NAME = 'MLG005T'")

            If Rows.Length > 0 Then

                Rows = SchemaTableT.Select("TABLE_NAME = 'MLG005T' AND COLUMN_NAME = 'BkgCC'")
                ' When BkgCC exists, BkgCO is assumed present and is not checked.
                SC16 = Rows.Length <= 0

                SQLScript16 = String.Empty

                Err.Clear()

                'Add column only if it is not in the table
                If SC16 Then
                    If g_nDatabaseType = 0 Then

                        SQLScript16 = "ALTER TABLE MLG005T ADD COLUMN BkgCC TEXT(10);"

                    ElseIf g_nDatabaseType = 1 Then

                        SQLScript16 = "ALTER TABLE dbo.MLG005T ADD BkgCC [NVARCHAR](10)"

                    End If

                    BLLDF.ExecuteSQL(1, SQLScript16)

                    Err.Clear()

                    If g_nDatabaseType = 0 Then

                        SQLScript16 = "ALTER TABLE MLG005T ADD COLUMN BkgCO TEXT(10);"

                    ElseIf g_nDatabaseType = 1 Then

                        SQLScript16 = "ALTER TABLE dbo.MLG005T ADD BkgCO [NVARCHAR](10)"

                    End If

                    BLLDF.ExecuteSQL(1, SQLScript16)

                    Err.Clear()

                End If
            End If

            ' Rows is reused for the second table. The MLG005 outcome does not depend on the
            ' MLG005T outcome, apart from an exception, which ends the method.
            Rows = SchemaTableT.Select("TABLE_NAME = 'MLG005'")

            If Rows.Length > 0 Then

                Rows = SchemaTableT.Select("TABLE_NAME = 'MLG005' AND COLUMN_NAME = 'BkgCC'")
                SC16 = Rows.Length <= 0

                SQLScript16 = String.Empty

                Err.Clear()

                'Add column only if it is not in the table
                If SC16 Then
                    If g_nDatabaseType = 0 Then

                        SQLScript16 = "ALTER TABLE MLG005 ADD COLUMN BkgCC TEXT(10);"

                    ElseIf g_nDatabaseType = 1 Then

                        SQLScript16 = "ALTER TABLE dbo.MLG005 ADD BkgCC [NVARCHAR](10)"

                    End If

                    BLLDF.ExecuteSQL(1, SQLScript16)

                    Err.Clear()

                    If g_nDatabaseType = 0 Then

                        SQLScript16 = "ALTER TABLE MLG005 ADD COLUMN BkgCO TEXT(10);"

                    ElseIf g_nDatabaseType = 1 Then

                        SQLScript16 = "ALTER TABLE dbo.MLG005 ADD BkgCO [NVARCHAR](10)"

                    End If

                    BLLDF.ExecuteSQL(1, SQLScript16)

                    Err.Clear()

                End If
            End If

            ' Both table blocks finished without an exception, including the case where neither
            ' table exists.
            Check16 = True

        Catch ex As Exception

        End Try

    End Function


#End Region

End Class
