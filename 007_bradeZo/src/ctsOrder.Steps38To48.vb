' Brings existing order tables up to a later schema in eleven steps, Check38 through Check48, each
' returning True when it finishes and False when any exception is caught. Ten of them first look
' up table and column rows in the shared dtColumn table, so they need dtColumn to already hold
' TABLE_NAME, COLUMN_NAME and DATA_TYPE rows for the open database; Check45 skips that look-up and
' always deletes. Based on g_nDatabaseType, each step builds Access or SQL Server statements and
' sends them through BLLDF.ExecuteSQL with Admin access; Check46 instead reads through
' ExecuteDataTable and inserts through AddData using the shared arrField. The steps turn flag
' columns into boolean columns defaulting to 0, add missing columns, copy data into a new indexed
' column, purge rows, and seed one report row.
Option Strict Off
Option Explicit On

Imports fennoNex
Imports quanoNex
Imports ixleNia
Imports fenmeTia
Imports calsaVel
Imports melraNo
Imports vallaTro

Partial Public Class ctsOrder

    ''' <summary>
    ''' Converts the Default column of Report Names to a boolean column with default 0 unless the
    ''' cached schema already reports it as boolean. Returns True when the table is absent, when no
    ''' change is needed or when the change goes through, and False when an exception is caught.
    ''' </summary>
    Private Function Check38() As Boolean

        Dim bOK As Boolean
        Dim rdoColumn As DataView
        Dim nDataType As Integer
        Dim dtrColumn() As DataRow
        Dim strDatabaseId1 As String
        Dim strDatabaseId2 As String
        Dim strSQL As String = String.Empty
        Dim strNewField As String
        Dim strNewFieldId As String
        Dim strSQLAdd As String
        Dim strTable As String = String.Empty

        strDatabaseId1 = String.Empty
        strDatabaseId2 = String.Empty
        strNewField = String.Empty
        strNewFieldId = String.Empty
        strSQLAdd = ""

        rdoColumn = Nothing

        ' Everything sits in one Try, so the caller only learns success or failure; the exception
        ' itself is not kept, and statements already run before a failure are not undone here.
        Try

            'Check Report Names
            strDatabaseId1 = "38"
            strTable = "Report Names"
            ' dtColumn.Select takes a DataTable filter expression; an empty array means no cached
            ' columns for the table, and then nothing is changed but the step still returns True.
            dtrColumn = dtColumn.Select("TABLE_NAME = 'Report Names'")

            If dtrColumn.Length > 0 Then
                'Check for field named Default in table Report Names
                dtrColumn = dtColumn.Select("TABLE_NAME = 'Report Names' AND COLUMN_NAME = 'Default'")

                If dtrColumn.Length > 0 Then
                    ' DATA_TYPE holds an ADO type code, converted to Integer implicitly because
                    ' Option Strict is Off. When no Default row is found, nDataType keeps its
                    ' initial 0.
                    nDataType = dtrColumn(0)("DATA_TYPE")
                End If

                ' bOK is True for any code other than adBoolean, including the 0 left when the
                ' column was not found, so the ALTER below also runs in that case. Example: a row
                ' with code 11, adBoolean, gives bOK False and the step changes nothing.
                bOK = Not (nDataType = ADODB.DataTypeEnum.adBoolean)

                If bOK Then
                    'Set variables
                    strNewField = "Default"

                    If g_nDatabaseType = DatabaseType.Access Then
                        ' The Access form changes the column type in place to BIT with default 0
                        ' and keeps it nullable; brackets are needed because the table name has a
                        ' space and Default is a reserved word.
                        strSQLAdd = "ALTER TABLE [" & strTable & "] " & "ALTER COLUMN [" & strNewField & "] BIT DEFAULT 0 NULL;"
                        strSQL = strSQLAdd
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
                        ' SQL Server takes two statements in one batch, since ALTER COLUMN cannot
                        ' attach a default; ADD DEFAULT then creates an unnamed default
                        ' constraint. The column becomes NOT NULL, so existing NULL values make
                        ' the first statement fail and the step returns False.
                        strSQLAdd = "ALTER TABLE dbo.[" & strTable & "] " & "ALTER COLUMN [" & strNewField & "] [bit] NOT NULL; " & "ALTER TABLE dbo.[" & strTable & "] " & "ADD DEFAULT 0 FOR [" & strNewField & "];"
                        strSQL = strSQLAdd
                    End If

                    ' Runs with Admin access; any failure here is caught below and turns into a
                    ' False result.
                    Call Me.BLLDF.ExecuteSQL(DataAccessType.Admin, strSQL)
                End If
            End If

            Check38 = True

        Catch ex As Exception
            Check38 = False
        End Try

    End Function

    ''' <summary>
    ''' Converts six flag columns of Single Invoice to boolean with default 0, and separately adds
    ''' BookOK when it is missing. Both decisions are taken from the cached schema before any
    ''' statement runs.
    ''' </summary>
    Private Function Check39() As Boolean

        Dim bOK As Boolean
        Dim bExist As Boolean
        Dim rdoColumn As DataView
        Dim nDataType As Integer
        Dim dtrColumn() As DataRow
        Dim strDatabaseId1 As String
        Dim strDatabaseId2 As String
        Dim strSQL As String = String.Empty
        Dim strNewField As String
        Dim strNewFieldId As String
        Dim strSQLAdd As String
        Dim strTable As String = String.Empty

        strDatabaseId1 = String.Empty
        strDatabaseId2 = String.Empty
        strNewField = String.Empty
        strNewFieldId = String.Empty
        strSQLAdd = ""

        rdoColumn = Nothing

        Try

            'Check Single Invoice
            strDatabaseId1 = "39"
            strTable = "Single Invoice"
            ' Without a Single Invoice table neither the conversions nor the BookOK addition run.
            dtrColumn = dtColumn.Select("TABLE_NAME = 'Single Invoice'")

            If dtrColumn.Length > 0 Then
                'Check for field named Printed in table Single Invoice
                dtrColumn = dtColumn.Select("TABLE_NAME = 'Single Invoice' AND COLUMN_NAME = 'Printed'")

                If dtrColumn.Length > 0 Then
                    nDataType = dtrColumn(0)("DATA_TYPE")
                End If

                ' Only the type of Printed decides whether all six conversions run; Booked, Vat I
                ' 1, Vat I 2, Vat I 3 and Use Stocks are never inspected, so they are converted
                ' together with Printed or not at all.
                bOK = Not (nDataType = ADODB.DataTypeEnum.adBoolean)

                dtrColumn = dtColumn.Select("TABLE_NAME = 'Single Invoice' AND COLUMN_NAME = 'BookOK'")

                ' bExist is set True when BookOK is absent, so True here means the column still
                ' has to be added.
                If dtrColumn.Length <= 0 Then
                    bExist = True
                End If

                ' Each field below repeats the same build-and-run pattern, rebuilding strSQL
                ' before each ExecuteSQL call; an exception on one field skips all later ones and
                ' the BookOK addition, while earlier conversions stay applied.
                If bOK Then
                    'Set variables
                    'Printed
                    strNewField = "Printed"

                    If g_nDatabaseType = DatabaseType.Access Then
                        strSQLAdd = "ALTER TABLE [" & strTable & "] " & "ALTER COLUMN [" & strNewField & "] BIT DEFAULT 0 NULL;"
                        strSQL = strSQLAdd
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
                        ' Same two-statement SQL Server batch as in Check38: retype to NOT NULL
                        ' bit, then attach a 0 default.
                        strSQLAdd = "ALTER TABLE dbo.[" & strTable & "] " & "ALTER COLUMN [" & strNewField & "] [bit] NOT NULL; " & "ALTER TABLE dbo.[" & strTable & "] " & "ADD DEFAULT 0 FOR [" & strNewField & "];"
                        strSQL = strSQLAdd
                    End If

                    Call Me.BLLDF.ExecuteSQL(DataAccessType.Admin, strSQL)

                    'Booked
                    strNewField = "Booked"

                    If g_nDatabaseType = DatabaseType.Access Then
                        strSQLAdd = "ALTER TABLE [" & strTable & "] " & "ALTER COLUMN [" & strNewField & "] BIT DEFAULT 0 NULL;"
                        strSQL = strSQLAdd
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
                        strSQLAdd = "ALTER TABLE dbo.[" & strTable & "] " & "ALTER COLUMN [" & strNewField & "] [bit] NOT NULL; " & "ALTER TABLE dbo.[" & strTable & "] " & "ADD DEFAULT 0 FOR [" & strNewField & "];"
                        strSQL = strSQLAdd
                    End If

                    Call Me.BLLDF.ExecuteSQL(DataAccessType.Admin, strSQL)

                    'Vat I 1
                    strNewField = "Vat I 1"

                    If g_nDatabaseType = DatabaseType.Access Then
                        strSQLAdd = "ALTER TABLE [" & strTable & "] " & "ALTER COLUMN [" & strNewField & "] BIT DEFAULT 0 NULL;"
                        strSQL = strSQLAdd
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
                        strSQLAdd = "ALTER TABLE dbo.[" & strTable & "] " & "ALTER COLUMN [" & strNewField & "] [bit] NOT NULL; " & "ALTER TABLE dbo.[" & strTable & "] " & "ADD DEFAULT 0 FOR [" & strNewField & "];"
                        strSQL = strSQLAdd
                    End If

                    Call Me.BLLDF.ExecuteSQL(DataAccessType.Admin, strSQL)

                    'Vat I 2
                    strNewField = "Vat I 2"

                    If g_nDatabaseType = DatabaseType.Access Then
                        strSQLAdd = "ALTER TABLE [" & strTable & "] " & "ALTER COLUMN [" & strNewField & "] BIT DEFAULT 0 NULL;"
                        strSQL = strSQLAdd
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
                        strSQLAdd = "ALTER TABLE dbo.[" & strTable & "] " & "ALTER COLUMN [" & strNewField & "] [bit] NOT NULL; " & "ALTER TABLE dbo.[" & strTable & "] " & "ADD DEFAULT 0 FOR [" & strNewField & "];"
                        strSQL = strSQLAdd
                    End If

                    Call Me.BLLDF.ExecuteSQL(DataAccessType.Admin, strSQL)

                    'Vat I 3
                    strNewField = "Vat I 3"

                    If g_nDatabaseType = DatabaseType.Access Then
                        strSQLAdd = "ALTER TABLE [" & strTable & "] " & "ALTER COLUMN [" & strNewField & "] BIT DEFAULT 0 NULL;"
                        strSQL = strSQLAdd
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
                        strSQLAdd = "ALTER TABLE dbo.[" & strTable & "] " & "ALTER COLUMN [" & strNewField & "] [bit] NOT NULL; " & "ALTER TABLE dbo.[" & strTable & "] " & "ADD DEFAULT 0 FOR [" & strNewField & "];"
                        strSQL = strSQLAdd
                    End If

                    Call Me.BLLDF.ExecuteSQL(DataAccessType.Admin, strSQL)

                    'Use Stocks
                    strNewField = "Use Stocks"

                    If g_nDatabaseType = DatabaseType.Access Then
                        strSQLAdd = "ALTER TABLE [" & strTable & "] " & "ALTER COLUMN [" & strNewField & "] BIT DEFAULT 0 NULL;"
                        strSQL = strSQLAdd
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
                        strSQLAdd = "ALTER TABLE dbo.[" & strTable & "] " & "ALTER COLUMN [" & strNewField & "] [bit] NOT NULL; " & "ALTER TABLE dbo.[" & strTable & "] " & "ADD DEFAULT 0 FOR [" & strNewField & "];"
                        strSQL = strSQLAdd
                    End If

                    Call Me.BLLDF.ExecuteSQL(DataAccessType.Admin, strSQL)
                End If

                ' Runs only after all conversions have succeeded, or when bOK was False and none
                ' were tried.
                If bExist Then
                    'For upodated customers
                    strSQLAdd = "Adding Field"

                    'Set variables
                    'BookOK
                    strNewField = "BookOK"

                    If g_nDatabaseType = DatabaseType.Access Then
                        ' ADD COLUMN rather than ALTER COLUMN, because BookOK is new; the Access
                        ' column is nullable with default 0.
                        strSQLAdd = "ALTER TABLE [" & strTable & "] " & "ADD COLUMN [" & strNewField & "] BIT DEFAULT 0 NULL;"
                        strSQL = strSQLAdd
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
                        ' On SQL Server a NOT NULL column can be added to a table that already has
                        ' rows because DEFAULT 0 fills them in the same statement.
                        strSQLAdd = "ALTER TABLE dbo.[" & strTable & "] " & "ADD [" & strNewField & "] [bit] NOT NULL DEFAULT 0;"
                        strSQL = strSQLAdd
                    End If

                    Call Me.BLLDF.ExecuteSQL(DataAccessType.Admin, strSQL)

                End If

            End If

            Check39 = True

        Catch ex As Exception
            Check39 = False
        End Try

    End Function
    Private Function Check40() As Boolean

        Dim bOK As Boolean
        Dim rdoColumn As DataView
        Dim nDataType As Integer
        Dim dtrColumn() As DataRow
        Dim strDatabaseId1 As String
        Dim strDatabaseId2 As String
        Dim strSQL As String = String.Empty
        Dim strNewField As String
        Dim strNewFieldId As String
        Dim strSQLAdd As String
        Dim strTable As String = String.Empty

        strDatabaseId1 = String.Empty
        strDatabaseId2 = String.Empty
        strNewField = String.Empty
        strNewFieldId = String.Empty
        strSQLAdd = ""

        rdoColumn = Nothing

        Try

            'Check - Single Invoice Details
            strDatabaseId1 = "40"
            strTable = "Single Invoice Details"
            ' Without a Single Invoice Details table the step ends at once and returns True.
            dtrColumn = dtColumn.Select("TABLE_NAME = 'Single Invoice Details'")

            If dtrColumn.Length > 0 Then
                'Check for field named Use Stocks in table Single Invoice Details
                dtrColumn = dtColumn.Select("TABLE_NAME = 'Single Invoice Details' AND COLUMN_NAME = 'Use Stocks'")

                If dtrColumn.Length > 0 Then
                    nDataType = dtrColumn(0)("DATA_TYPE")
                End If

                ' Example: Use Stocks cached with any code but 11, or missing and left at 0, gives
                ' bOK True and all four conversions run.
                bOK = Not (nDataType = ADODB.DataTypeEnum.adBoolean)

                If bOK Then
                    'Set variables
                    'UseStocks
                    strNewField = "Use Stocks"


                    If g_nDatabaseType = DatabaseType.Access Then
                        strSQLAdd = "ALTER TABLE [" & strTable & "] " & "ALTER COLUMN [" & strNewField & "] BIT DEFAULT 0 NULL;"
                        strSQL = strSQLAdd
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
                        strSQLAdd = "ALTER TABLE dbo.[" & strTable & "] " & "ALTER COLUMN [" & strNewField & "] [bit] NOT NULL; " & "ALTER TABLE dbo.[" & strTable & "] " & "ADD DEFAULT 0 FOR [" & strNewField & "];"
                        strSQL = strSQLAdd
                    End If

                    Call Me.BLLDF.ExecuteSQL(DataAccessType.Admin, strSQL)

                    'Vat I 1
                    strNewField = "Vat I 1"

                    If g_nDatabaseType = DatabaseType.Access Then
                        strSQLAdd = "ALTER TABLE [" & strTable & "] " & "ALTER COLUMN [" & strNewField & "] BIT DEFAULT 0 NULL;"
                        strSQL = strSQLAdd
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
                        strSQLAdd = "ALTER TABLE dbo.[" & strTable & "] " & "ALTER COLUMN [" & strNewField & "] [bit] NOT NULL; " & "ALTER TABLE dbo.[" & strTable & "] " & "ADD DEFAULT 0 FOR [" & strNewField & "];"
                        strSQL = strSQLAdd
                    End If

                    Call Me.BLLDF.ExecuteSQL(DataAccessType.Admin, strSQL)

                    'Vat I 2
                    strNewField = "Vat I 2"

                    If g_nDatabaseType = DatabaseType.Access Then
                        strSQLAdd = "ALTER TABLE [" & strTable & "] " & "ALTER COLUMN [" & strNewField & "] BIT DEFAULT 0 NULL;"
                        strSQL = strSQLAdd
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
                        strSQLAdd = "ALTER TABLE dbo.[" & strTable & "] " & "ALTER COLUMN [" & strNewField & "] [bit] NOT NULL; " & "ALTER TABLE dbo.[" & strTable & "] " & "ADD DEFAULT 0 FOR [" & strNewField & "];"
                        strSQL = strSQLAdd
                    End If

                    Call Me.BLLDF.ExecuteSQL(DataAccessType.Admin, strSQL)

                    'Vat I 3
                    strNewField = "Vat I 3"

                    If g_nDatabaseType = DatabaseType.Access Then
                        strSQLAdd = "ALTER TABLE [" & strTable & "] " & "ALTER COLUMN [" & strNewField & "] BIT DEFAULT 0 NULL;"
                        strSQL = strSQLAdd
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
                        strSQLAdd = "ALTER TABLE dbo.[" & strTable & "] " & "ALTER COLUMN [" & strNewField & "] [bit] NOT NULL; " & "ALTER TABLE dbo.[" & strTable & "] " & "ADD DEFAULT 0 FOR [" & strNewField & "];"
                        strSQL = strSQLAdd
                    End If

                    Call Me.BLLDF.ExecuteSQL(DataAccessType.Admin, strSQL)

                End If

            End If

            Check40 = True

        Catch ex As Exception
            Check40 = False
        End Try

    End Function
    ''' <summary>
    ''' Converts Status.Reservation to boolean with default 0 when its cached type is not adBoolean;
    ''' the single-column form of the pattern used in Check38.
    ''' </summary>
    Private Function Check41() As Boolean

        Dim bOK As Boolean
        Dim rdoColumn As DataView
        Dim nDataType As Integer
        Dim dtrColumn() As DataRow
        Dim strDatabaseId1 As String
        Dim strDatabaseId2 As String
        Dim strSQL As String = String.Empty
        Dim strNewField As String
        Dim strNewFieldId As String
        Dim strSQLAdd As String
        Dim strTable As String = String.Empty

        strDatabaseId1 = String.Empty
        strDatabaseId2 = String.Empty
        strNewField = String.Empty
        strNewFieldId = String.Empty
        strSQLAdd = ""

        rdoColumn = Nothing

        Try

            'Check - Status
            strDatabaseId1 = "41"
            strTable = "Status"
            ' A database without a Status table is left untouched and still counts as success.
            dtrColumn = dtColumn.Select("TABLE_NAME = 'Status'")

            If dtrColumn.Length > 0 Then
                'Check for field named Reservation in table Status
                dtrColumn = dtColumn.Select("TABLE_NAME = 'Status' AND COLUMN_NAME = 'Reservation'")

                If dtrColumn.Length > 0 Then
                    nDataType = dtrColumn(0)("DATA_TYPE")
                End If

                ' A missing Reservation row leaves nDataType at 0, so bOK is True and the ALTER
                ' runs against that column.
                bOK = Not (nDataType = ADODB.DataTypeEnum.adBoolean)

                If bOK Then
                    'Set variables
                    'Reservation
                    strNewField = "Reservation"

                    If g_nDatabaseType = DatabaseType.Access Then
                        strSQLAdd = "ALTER TABLE [" & strTable & "] " & "ALTER COLUMN [" & strNewField & "] BIT DEFAULT 0 NULL;"
                        strSQL = strSQLAdd
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
                        strSQLAdd = "ALTER TABLE dbo.[" & strTable & "] " & "ALTER COLUMN [" & strNewField & "] [bit] NOT NULL; " & "ALTER TABLE dbo.[" & strTable & "] " & "ADD DEFAULT 0 FOR [" & strNewField & "];"
                        strSQL = strSQLAdd
                    End If

                    Call Me.BLLDF.ExecuteSQL(DataAccessType.Admin, strSQL)

                End If

            End If

            Check41 = True

        Catch ex As Exception
            Check41 = False
        End Try

    End Function

    ''' <summary>
    ''' Converts five columns of MLO003A to boolean with default 0; the type of OrdartnumOK alone
    ''' gates all five.
    ''' </summary>
    Private Function Check42() As Boolean

        Dim bOK As Boolean
        Dim rdoColumn As DataView
        Dim nDataType As Integer
        Dim dtrColumn() As DataRow
        Dim strDatabaseId1 As String
        Dim strDatabaseId2 As String
        Dim strSQL As String = String.Empty
        Dim strNewField As String
        Dim strNewFieldId As String
        Dim strSQLAdd As String
        Dim strTable As String = String.Empty

        strDatabaseId1 = String.Empty
        strDatabaseId2 = String.Empty
        strNewField = String.Empty
        strNewFieldId = String.Empty
        strSQLAdd = ""

        rdoColumn = Nothing

        Try

            'Check - MLO003A
            strDatabaseId1 = "42"
            strTable = "MLO003A"
            ' The table check and all five statements target MLO003A only.
            dtrColumn = dtColumn.Select("TABLE_NAME = 'MLO003A'")

            If dtrColumn.Length > 0 Then
                'Check for field named OrdartnumOK in table MLO003A
                dtrColumn = dtColumn.Select("TABLE_NAME = 'MLO003A' AND COLUMN_NAME = 'OrdartnumOK'")

                If dtrColumn.Length > 0 Then
                    nDataType = dtrColumn(0)("DATA_TYPE")
                End If

                ' Ordartmemoprint, Ordfreetext, Ordvatinclu and Ordoption are not inspected, so
                ' they follow whatever OrdartnumOK shows.
                bOK = Not (nDataType = ADODB.DataTypeEnum.adBoolean)

                If bOK Then
                    'Set variables
                    'OrdartnumOK
                    strNewField = "OrdartnumOK"

                    If g_nDatabaseType = DatabaseType.Access Then
                        strSQLAdd = "ALTER TABLE [" & strTable & "] " & "ALTER COLUMN [" & strNewField & "] BIT DEFAULT 0 NULL;"
                        strSQL = strSQLAdd
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
                        strSQLAdd = "ALTER TABLE dbo.[" & strTable & "] " & "ALTER COLUMN [" & strNewField & "] [bit] NOT NULL; " & "ALTER TABLE dbo.[" & strTable & "] " & "ADD DEFAULT 0 FOR [" & strNewField & "];"
                        strSQL = strSQLAdd
                    End If

                    ' A failure here stops the remaining four conversions, and the step returns
                    ' False.
                    Call Me.BLLDF.ExecuteSQL(DataAccessType.Admin, strSQL)

                    'Ordartmemoprint
                    strNewField = "Ordartmemoprint"

                    If g_nDatabaseType = DatabaseType.Access Then
                        strSQLAdd = "ALTER TABLE [" & strTable & "] " & "ALTER COLUMN [" & strNewField & "] BIT DEFAULT 0 NULL;"
                        strSQL = strSQLAdd
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
                        strSQLAdd = "ALTER TABLE dbo.[" & strTable & "] " & "ALTER COLUMN [" & strNewField & "] [bit] NOT NULL; " & "ALTER TABLE dbo.[" & strTable & "] " & "ADD DEFAULT 0 FOR [" & strNewField & "];"
                        strSQL = strSQLAdd
                    End If

                    Call Me.BLLDF.ExecuteSQL(DataAccessType.Admin, strSQL)

                    'Ordfreetext
                    strNewField = "Ordfreetext"

                    If g_nDatabaseType = DatabaseType.Access Then
                        strSQLAdd = "ALTER TABLE [" & strTable & "] " & "ALTER COLUMN [" & strNewField & "] BIT DEFAULT 0 NULL;"
                        strSQL = strSQLAdd
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
                        strSQLAdd = "ALTER TABLE dbo.[" & strTable & "] " & "ALTER COLUMN [" & strNewField & "] [bit] NOT NULL; " & "ALTER TABLE dbo.[" & strTable & "] " & "ADD DEFAULT 0 FOR [" & strNewField & "];"
                        strSQL = strSQLAdd
                    End If

                    Call Me.BLLDF.ExecuteSQL(DataAccessType.Admin, strSQL)

                    'Ordvatinclu
                    strNewField = "Ordvatinclu"

                    If g_nDatabaseType = DatabaseType.Access Then
                        strSQLAdd = "ALTER TABLE [" & strTable & "] " & "ALTER COLUMN [" & strNewField & "] BIT DEFAULT 0 NULL;"
                        strSQL = strSQLAdd
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
                        strSQLAdd = "ALTER TABLE dbo.[" & strTable & "] " & "ALTER COLUMN [" & strNewField & "] [bit] NOT NULL; " & "ALTER TABLE dbo.[" & strTable & "] " & "ADD DEFAULT 0 FOR [" & strNewField & "];"
                        strSQL = strSQLAdd
                    End If

                    Call Me.BLLDF.ExecuteSQL(DataAccessType.Admin, strSQL)

                    'Ordoption
                    strNewField = "Ordoption"

                    If g_nDatabaseType = DatabaseType.Access Then
                        strSQLAdd = "ALTER TABLE [" & strTable & "] " & "ALTER COLUMN [" & strNewField & "] BIT DEFAULT 0 NULL;"
                        strSQL = strSQLAdd
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
                        strSQLAdd = "ALTER TABLE dbo.[" & strTable & "] " & "ALTER COLUMN [" & strNewField & "] [bit] NOT NULL; " & "ALTER TABLE dbo.[" & strTable & "] " & "ADD DEFAULT 0 FOR [" & strNewField & "];"
                        strSQL = strSQLAdd
                    End If

                    Call Me.BLLDF.ExecuteSQL(DataAccessType.Admin, strSQL)

                End If

            End If

            Check42 = True

        Catch ex As Exception
            Check42 = False
        End Try

    End Function

    ''' <summary>
    ''' Adds a boolean Ordgroup column with default 0 to both MLO003 and MLO003A; the presence of
    ''' Ordgroup in MLO003 alone decides whether both tables get it.
    ''' </summary>
    Private Function Check43() As Boolean

        Dim bOK As Boolean
        Dim bExist As Boolean
        Dim rdoColumn As DataView
        Dim dtrColumn() As DataRow
        Dim strDatabaseId1 As String
        Dim strDatabaseId2 As String
        Dim strSQL As String = String.Empty
        Dim strNewField As String
        Dim strNewFieldId As String
        Dim strSQLAdd As String
        Dim strTable As String = String.Empty

        strDatabaseId1 = String.Empty
        strDatabaseId2 = String.Empty
        strNewField = String.Empty
        strNewFieldId = String.Empty
        strSQLAdd = ""

        rdoColumn = Nothing

        Try

            'Check - MLO003, MLO003A
            strDatabaseId1 = "43"
            strTable = "MLO003"
            ' The existence checks look at MLO003 only; MLO003A is never looked up in dtColumn
            ' before it is altered.
            dtrColumn = dtColumn.Select("TABLE_NAME = 'MLO003'")

            If dtrColumn.Length > 0 Then
                'Check for field named Ordgroup in table MLO003
                dtrColumn = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'Ordgroup'")

                ' bExist becomes True when Ordgroup is absent from MLO003, which is the signal to
                ' add it.
                If dtrColumn.Length <= 0 Then
                    bExist = True
                End If

                If bExist Then
                    'Add fields to MLO003, MLO003A
                    strSQLAdd = "Adding Field"

                    'Set variables
                    'MLO003
                    'Ordgroup
                    strNewField = "Ordgroup"

                    If g_nDatabaseType = DatabaseType.Access Then
                        strSQLAdd = "ALTER TABLE [" & strTable & "] " & "ADD COLUMN [" & strNewField & "] BIT DEFAULT 0 NULL;"
                        strSQL = strSQLAdd
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
                        ' NOT NULL with DEFAULT 0 lets SQL Server fill existing rows while adding
                        ' the column.
                        strSQLAdd = "ALTER TABLE dbo.[" & strTable & "] " & "ADD [" & strNewField & "] [bit] NOT NULL DEFAULT 0;"
                        strSQL = strSQLAdd
                    End If

                    Call Me.BLLDF.ExecuteSQL(DataAccessType.Admin, strSQL)

                    'MLO003A
                    'Ordgroup
                    strTable = "MLO003A"
                    ' strTable was switched to MLO003A just above, so the same statement builders
                    ' now target the second table.
                    strNewField = "Ordgroup"

                    If g_nDatabaseType = DatabaseType.Access Then
                        strSQLAdd = "ALTER TABLE [" & strTable & "] " & "ADD COLUMN [" & strNewField & "] BIT DEFAULT 0 NULL;"
                        strSQL = strSQLAdd
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
                        strSQLAdd = "ALTER TABLE dbo.[" & strTable & "] " & "ADD [" & strNewField & "] [bit] NOT NULL DEFAULT 0;"
                        strSQL = strSQLAdd
                    End If

                    ' Runs only when the MLO003 addition succeeded; an exception there skips this
                    ' call.
                    Call Me.BLLDF.ExecuteSQL(DataAccessType.Admin, strSQL)

                End If

            End If

            Check43 = True

        Catch ex As Exception
            Check43 = False
        End Try

    End Function

    ''' <summary>
    ''' Adds Code as six characters to Shipment Codes, copies Nr into it on Access and SQL Server, then builds
    ''' index CodeKey on it. Nothing here runs when Code already exists.
    ''' </summary>
    Private Function Check44() As Boolean

        ' Only bExist, dtrColumn, strSQL, strNewField, strSQLAdd and strTable are used below.
        Dim bOK As Boolean
        Dim bExist As Boolean
        Dim rdoColumn As DataView
        Dim dtrColumn() As DataRow
        Dim strDatabaseId1 As String
        Dim strDatabaseId2 As String
        Dim strSQL As String = String.Empty
        Dim strNewField As String
        Dim strNewFieldId As String
        Dim strSQLAdd As String
        Dim strTable As String = String.Empty

        strDatabaseId1 = String.Empty
        strDatabaseId2 = String.Empty
        strNewField = String.Empty
        strNewFieldId = String.Empty
        strSQLAdd = ""

        rdoColumn = Nothing

        Try

            'Check - Shipment Codes
            strDatabaseId1 = "44"
            strTable = "Shipment Codes"
            dtrColumn = dtColumn.Select("TABLE_NAME = 'Shipment Codes'")

            If dtrColumn.Length > 0 Then
                'Check for field named Code in table Shipment Codes
                dtrColumn = dtColumn.Select("TABLE_NAME = 'Shipment Codes' AND COLUMN_NAME = 'Code'")

                ' Code's absence from the cached schema is the only trigger for the add, the copy
                ' and the index.
                If dtrColumn.Length <= 0 Then
                    bExist = True
                End If

                If bExist Then
                    'Add field to shipment codes
                    strSQLAdd = "Adding Field"

                    'Set variables
                    'Code
                    strNewField = "Code"

                    If g_nDatabaseType = DatabaseType.Access Then
                        ' Code is added without NOT NULL or a default, so existing rows start
                        ' empty until the UPDATE below fills them.
                        strSQLAdd = "ALTER TABLE [" & strTable & "] " & "ADD COLUMN [" & strNewField & "] TEXT(6);"
                        strSQL = strSQLAdd
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
                        ' NVARCHAR(6) on SQL Server matches the six characters of TEXT(6) on
                        ' Access.
                        strSQLAdd = "ALTER TABLE dbo.[" & strTable & "] " & "ADD [" & strNewField & "] [NVARCHAR](6)"
                        strSQL = strSQLAdd
                    End If

                    Call Me.BLLDF.ExecuteSQL(DataAccessType.Admin, strSQL)

                    'Update ShipmentCodes with values from the old Nr field
                    If g_nDatabaseType = DatabaseType.Access Or g_nDatabaseType = DatabaseType.SQLServer Then
                        ' The copy from Nr runs only for Access and SQL Server, so for every other
                        ' type the new Code column gets no values here.
                        strSQL = "UPDATE [Shipment Codes] SET [Shipment Codes].Code=[Shipment Codes].Nr "
                        ' No WHERE clause, so every row gets its Nr copied; the column must exist
                        ' first, which is why the add runs before this. On SQL Server an Nr value
                        ' longer than six characters raises a truncation error and the step
                        ' returns False.
                        Call Me.BLLDF.ExecuteSQL(DataAccessType.Admin, strSQL)
                    End If

                    'Create an index which goes with the new field
                    strNewField = "CodeKey"

                    ' The index is built last, once Code holds its copied values. The Else branch
                    ' covers every type other than Access, not only SQL Server.
                    If g_nDatabaseType = DatabaseType.Access Then
                        strSQL = "CREATE INDEX CodeKey on [Shipment Codes] (Code)"
                    Else
                        strSQL = "CREATE NONCLUSTERED INDEX CodeKey ON [Shipment Codes] (Code)"
                    End If

                    ' Any failure here comes after the column add and copy, which stay in place
                    ' while the step returns False.
                    Call Me.BLLDF.ExecuteSQL(DataAccessType.Admin, strSQL)
                End If

            End If

            Check44 = True

        Catch ex As Exception
            Check44 = False
        End Try

    End Function

    ''' <summary>
    ''' Deletes every MLCTF row whose Code starts with ORDR each time it is called, with no schema
    ''' or row check first; a repeated run finds nothing more to delete. Example: ORDR01 and ORDRX
    ''' are removed, XORDR is kept.
    ''' </summary>
    Private Function Check45() As Boolean

        Dim strSQL As String

        Try

            If g_nDatabaseType = DatabaseType.Access Then
                ' Access needs the target named after DELETE, here as MLCTF.*.
                strSQL = "DELETE MLCTF.* FROM MLCTF WHERE (((MLCTF.[Code]) Like 'ORDR%')) "
            ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
                ' SQL Server takes the plain DELETE FROM form with the same LIKE prefix test.
                strSQL = "DELETE FROM MLCTF WHERE (((MLCTF.[Code]) Like 'ORDR%')) "
            Else
                ' Any type other than Access or SQL Server gets this form, which qualifies the
                ' table with the MIVELOR schema.
                strSQL = "DELETE FROM MIVELOR.MLCTF MLCTF WHERE (((MLCTF.Code) Like 'ORDR%')) "
            End If

            ' Runs with Admin access; an exception from the delete makes the step return False.
            Call Me.BLLDF.ExecuteSQL(DataAccessType.Admin, strSQL)

            Check45 = True

        Catch ex As Exception
            Check45 = False
        End Try

    End Function

    ''' <summary>
    ''' Seeds Report Names with a row for Module 4, Report 17, named Invoice Report 2, only when no
    ''' such row exists, so repeated runs add at most one row.
    ''' </summary>
    Private Function Check46() As Boolean

        Dim bOK As Boolean
        Dim rdoColumn As DataView = Nothing
        Dim strSQL As String = String.Empty
        Dim strNewField As String
        Dim CreateField As CreateutField = Nothing
        Dim dtrColumn() As DataRow

        Try

            '*** Check ***
            dtrColumn = dtColumn.Select("TABLE_NAME = 'Report Names'")

            ' Without a Report Names table nothing is queried or inserted and the step returns
            ' True.
            If dtrColumn.Length > 0 Then
                ' The query asks for rows matching both numbers at once, so any row returned
                ' already has Module 4 and Report 17.
                strSQL = "SELECT * "
                strSQL = strSQL & "FROM [Report Names] "
                strSQL = strSQL & "WHERE (([Report Names].[Module] = 4)) "
                strSQL = strSQL & "AND (([Report Names].[Report] = 17)) "

                ' The DefaultView is used only to count and read the returned rows.
                rdoColumn = Me.BLLDF.ExecuteDataTable(DataAccessType.Admin, strSQL).DefaultView

                ' Zero rows means the report is missing, so bOK True requests the insert.
                If rdoColumn.Count <> 0 Then
                    bOK = False
                Else
                    bOK = True
                End If

                If Not bOK Then
                    ' Reached only when a matching row came back. With Option Strict Off, the
                    ' string from ToString is compared numerically, so a row holding 4 and 17
                    ' gives Not True And Not True, which is False, and no insert follows.
                    bOK = Not (rdoColumn(0).Item("Module").ToString() = 4) And Not (rdoColumn(0).Item("Report").ToString() = 17)
                End If

                If bOK Then
                    ' Built only on the insert path; it collects name, value and type-code entries
                    ' that GetSQLFields later returns.
                    CreateField = New CreateutField(g_nDatabaseType, Me.globalvars.g_sDateFormat)

                    'Add fields to tables
                    'You must set parameters for DataField object
                    'DataField.SetSQLFields method has three parameters
                    '1. Field name
                    '2. Data value
                    '3. Field data type
                    '     0 - numeric
                    '     1 - string
                    '     2 - date
                    '     3 - boolean
                    strNewField = "Invoice Report 2"
                    ' Type code 0 marks Module and Report as numeric, matching the numbers used in
                    ' the look-up query above.
                    CreateField.SetSQLFields("Module", "4", 0)
                    CreateField.SetSQLFields("Report", "17", 0)
                    CreateField.SetSQLFields("Name", strNewField, 1)
                    CreateField.SetSQLFields("Filename", "INV2REP.LST", 1)
                    ' Code 3 marks Default as boolean, with the value passed as the string True.
                    CreateField.SetSQLFields("Default", "True", 3)
                    CreateField.SetSQLFields("Entered By", "NTORDPRO", 1)
                    ' Today's short date is formatted in the current culture; code 2 marks it as a
                    ' date for CreateutField, which was given g_sDateFormat.
                    CreateField.SetSQLFields("Date Entered", Today.ToShortDateString, 2)

                    ' arrField is class-level state, so it is erased before GetSQLFields refills
                    ' it.
                    Erase arrField
                    arrField = CreateField.GetSQLFields()
                    ' The row goes in through AddData rather than an SQL string built here.
                    Call Me.BLLDF.AddData(DataAccessType.Admin, arrField, "Report Names")
                End If
            End If

            Check46 = True

        Catch ex As Exception

            Check46 = False
        End Try

    End Function

    ''' <summary>
    ''' Adds Pohordflag, boolean with default 0, and Pohordernum, a 32-bit integer, to MLI002 when
    ''' Pohordflag is missing; Pohordernum's own presence is not checked.
    ''' </summary>
    Private Function Check47() As Boolean

        Dim bOK As Boolean
        Dim bExist As Boolean
        Dim rdoColumn As DataView
        Dim dtrColumn() As DataRow
        Dim strDatabaseId1 As String
        Dim strDatabaseId2 As String
        Dim strSQL As String = String.Empty
        Dim strNewField As String
        Dim strNewFieldId As String
        Dim strSQLAdd As String
        Dim strTable As String = String.Empty

        strDatabaseId1 = String.Empty
        strDatabaseId2 = String.Empty
        strNewField = String.Empty
        strNewFieldId = String.Empty
        strSQLAdd = ""

        rdoColumn = Nothing

        Try

            'Check - MLI002
            strDatabaseId1 = "47"
            strTable = "MLI002"
            ' Without an MLI002 table the step ends and still returns True.
            dtrColumn = dtColumn.Select("TABLE_NAME = 'MLI002'")

            If dtrColumn.Length > 0 Then
                'Check for field named Pohordflag in table MLI002
                dtrColumn = dtColumn.Select("TABLE_NAME = 'MLI002' AND COLUMN_NAME = 'Pohordflag'")

                ' bExist is True when Pohordflag is absent, so both columns are added together.
                If dtrColumn.Length <= 0 Then
                    bExist = True
                End If

                'One of the fields doesn't exist in current table structure
                If bExist Then
                    'Add fields to MLI002
                    strSQLAdd = "Adding Field"

                    'Set variables
                    'Pohordflag
                    strNewField = "Pohordflag"

                    If g_nDatabaseType = DatabaseType.Access Then
                        strSQLAdd = "ALTER TABLE [" & strTable & "] " & "ADD COLUMN [" & strNewField & "] BIT DEFAULT 0 NULL;"
                        strSQL = strSQLAdd
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
                        ' NOT NULL with DEFAULT 0 lets SQL Server add the flag to a table that
                        ' already holds rows.
                        strSQLAdd = "ALTER TABLE dbo.[" & strTable & "] " & "ADD [" & strNewField & "] [bit] NOT NULL DEFAULT 0;"
                        strSQL = strSQLAdd
                    End If

                    Call Me.BLLDF.ExecuteSQL(DataAccessType.Admin, strSQL)

                    'Pohordernum
                    strNewField = "Pohordernum"

                    If g_nDatabaseType = DatabaseType.Access Then
                        ' Access LONG and SQL Server INT are both 32-bit integers; no default is
                        ' given, so existing rows get NULL.
                        strSQLAdd = "ALTER TABLE [" & strTable & "] " & "ADD COLUMN [" & strNewField & "] LONG;"
                        strSQL = strSQLAdd
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
                        strSQLAdd = "ALTER TABLE dbo.[" & strTable & "] " & "ADD [" & strNewField & "] [INT];"
                        strSQL = strSQLAdd
                    End If

                    ' Runs only when the Pohordflag addition succeeded; a failure there skips this
                    ' column and returns False.
                    Call Me.BLLDF.ExecuteSQL(DataAccessType.Admin, strSQL)

                End If

            End If

            Check47 = True

        Catch ex As Exception
            Check47 = False
        End Try

    End Function

    ''' <summary>
    ''' Adds a double-precision Orddisc2 column to MLO003 and MLO003A, keyed on its absence from
    ''' MLO003 only.
    ''' </summary>
    Private Function Check48() As Boolean

        Dim bOK As Boolean
        Dim bExist As Boolean
        Dim rdoColumn As DataView = Nothing
        Dim dtrColumn() As DataRow
        Dim strDatabaseId1 As String
        Dim strDatabaseId2 As String
        Dim strSQL As String = String.Empty
        Dim strNewField As String
        Dim strNewFieldId As String
        Dim strSQLAdd As String
        Dim strTable As String = String.Empty

        strDatabaseId1 = String.Empty
        strDatabaseId2 = String.Empty
        strNewField = String.Empty
        strNewFieldId = String.Empty
        strSQLAdd = ""

        Try

            'Check - MLO003, MLO003A
            strDatabaseId1 = "48"
            strTable = "MLO003"
            dtrColumn = dtColumn.Select("TABLE_NAME = 'MLO003'")


            If dtrColumn.Length > 0 Then
                'Check for field named Orddisc2 in table MLO003
                dtrColumn = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'Orddisc2'")

                ' Only MLO003 is checked; MLO003A is altered without its own look-up in dtColumn.
                If dtrColumn.Length <= 0 Then
                    bExist = True
                End If

                'One of the fields doesn't exist in current table structure
                If bExist Then
                    'Add fields to MLO003, MLO003A
                    strSQLAdd = "Adding Field"

                    'Set variables
                    'MLO003
                    strNewField = "Orddisc2"

                    If g_nDatabaseType = DatabaseType.Access Then
                        ' Access DOUBLE and SQL Server float are both 8-byte floating point; the
                        ' column is nullable with no default, so existing rows read NULL.
                        strSQLAdd = "ALTER TABLE [" & strTable & "] " & "ADD COLUMN [" & strNewField & "] DOUBlE;"
                        strSQL = strSQLAdd
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
                        strSQLAdd = "ALTER TABLE dbo.[" & strTable & "] " & "ADD [" & strNewField & "] [float];"
                        strSQL = strSQLAdd
                    End If

                    Call Me.BLLDF.ExecuteSQL(DataAccessType.Admin, strSQL)

                    'MLO003A
                    strTable = "MLO003A"
                    ' strTable was switched to MLO003A just above; this second add runs only when
                    ' the MLO003 add succeeded.
                    strNewField = "Orddisc2"

                    If g_nDatabaseType = DatabaseType.Access Then
                        strSQLAdd = "ALTER TABLE [" & strTable & "] " & "ADD COLUMN [" & strNewField & "] DOUBlE;"
                        strSQL = strSQLAdd
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
                        strSQLAdd = "ALTER TABLE dbo.[" & strTable & "] " & "ADD [" & strNewField & "] [float];"
                        strSQL = strSQLAdd
                    End If

                    Call Me.BLLDF.ExecuteSQL(DataAccessType.Admin, strSQL)

                End If

            End If


            ' Reached only when every statement above either ran or was skipped by its check.
            Check48 = True

        Catch ex As Exception
            Check48 = False
        End Try

    End Function

End Class
