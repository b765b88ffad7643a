' Brings individual parts of the database schema up to date, one numbered step per method. Most
' steps look up a table and a column in the cached schema rows of SchemaTableT. When the column is
' missing or its DATA_TYPE code differs from the expected one, they build Access or SQL Server DDL
' based on g_nDatabaseType and run it through BLLDF.ExecuteSQL. Check43 also consults the index
' rows in SchemaTable, and Check44 deletes MLCTF rows instead of changing structure. Each method
' returns True when it reaches its end and False when any statement throws, because every Catch is
' empty and the function then ends without a Return. The schema tables are only read here, never
' reloaded, so each step sees the schema as it was when those tables were filled.
Option Strict Off
Option Explicit On

Imports vallaTro
Imports melraNo.innGlobal
Imports fenmeTia.CustomFunctions
Imports quanoNex
Imports ixleNia.Global_definitions
Imports calsaVel

Partial Public Class ctsStocks

    ''' <summary>
    ''' Converts MLI002.Pohfoot to a long text type when its cached DATA_TYPE is not 103. Nothing
    ''' happens when MLI002 itself is absent from the schema rows.
    ''' </summary>
    Public Function Check36() As Boolean
        Dim bFieldFound As Boolean
        Dim objDT As DataView

        Dim nDatatype As Integer
        Dim drVar() As DataRow
        Dim sFileType As String = String.Empty
        Dim sTableName As String = String.Empty
        Dim sFieldName As String = String.Empty
        Dim sSql As String = ""
        Dim sDescr As String = String.Empty

        objDT = Nothing

        Try

            sFileType = "36"
            sTableName = "MLI002"

            ' Gate on the table: when no schema row names MLI002, the whole step is skipped and
            ' still reports True.
            drVar = SchemaTableT.Select("TABLE_NAME = 'MLI002'")
            If drVar.Length > 0 Then
                drVar = SchemaTableT.Select("TABLE_NAME = 'MLI002' AND COLUMN_NAME = 'Pohfoot'")
                If drVar.Length > 0 Then
                    ' Only the first matching row is read. When the column has no schema row,
                    ' nDatatype keeps its default of 0.
                    nDatatype = CInt(drVar(0)("DATA_TYPE"))
                End If

                ' For a missing column, 0 never equals 103, so the conversion is attempted on a
                ' column that the schema rows do not list. If the database rejects that statement,
                ' the Catch ends the step with False.
                bFieldFound = (nDatatype = 103)
                If bFieldFound = False Then
                    sDescr = "Checking DATATYPE"
                    sFieldName = "Pohfoot"
                    ' The Access form uses the Memo type and an unqualified table name. The SQL
                    ' Server form qualifies the table with dbo and uses NTEXT.
                    If g_nDatabaseType = DatabaseType.dbtAccess Then
                        sSql = "ALTER TABLE MLI002 ALTER COLUMN [" & sFieldName & "] Memo;"
                    ElseIf g_nDatabaseType = DatabaseType.dbtSQLServer Then
                        sSql = "ALTER TABLE dbo.MLI002 ALTER COLUMN [" & sFieldName & "] [NTEXT];"
                    End If
                    ' The statement runs on the connection chosen by
                    ' ModuleEnums.DATABASECONNECTION. Any error it raises skips the Return below.
                    BLLDF.ExecuteSQL(ModuleEnums.DATABASECONNECTION, sSql)

                End If
            End If

            ' Reached both when the column already had the expected type and when the conversion
            ' succeeded, so True does not tell the two apart.
            Return True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Turns three MLG004 columns into bit flags with a default of 0, but only Vatinclu's type is
    ''' tested. Vatdeduct and Vatinvest are converted whenever Vatinclu is not of type 11, whatever
    ''' their own types are.
    ''' </summary>
    Public Function Check37() As Boolean
        Dim bFieldFound As Boolean
        Dim objDT As DataView

        Dim nDatatype As Integer
        Dim drVar() As DataRow
        Dim sFileType As String = String.Empty
        Dim sTableName As String = String.Empty
        Dim sFieldName As String = String.Empty
        Dim sSql As String = ""
        Dim sDescr As String = String.Empty

        objDT = Nothing

        Try

            sFileType = "37"
            sTableName = "MLG004"

            drVar = SchemaTableT.Select("TABLE_NAME = 'MLG004'")
            If drVar.Length > 0 Then

                drVar = SchemaTableT.Select("TABLE_NAME = 'MLG004' AND COLUMN_NAME = 'Vatinclu'")
                If drVar.Length > 0 Then
                    nDatatype = CInt(drVar(0)("DATA_TYPE"))
                End If

                ' Worked case: Vatinclu stored with code 11 makes bFieldFound True and the step
                ' does nothing. Any other code, or 0 for an absent column, runs all three
                ' conversions in order.
                bFieldFound = (nDatatype = 11)
                If bFieldFound = False Then
                    sDescr = "Checking DATATYPE"
                    sFieldName = "Vatinclu"
                    If g_nDatabaseType = DatabaseType.dbtAccess Then
                        ' Access accepts the type, default and nullability in one ALTER COLUMN
                        ' clause, so one statement per column is enough there.
                        sSql = "ALTER TABLE MLG004 ALTER COLUMN [" & sFieldName & "] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = DatabaseType.dbtSQLServer Then
                        ' T-SQL cannot attach a default inside ALTER COLUMN, so the SQL Server
                        ' text holds two statements: a type change to non-null BIT, then a
                        ' separate ADD DEFAULT constraint for the same column.
                        sSql = "ALTER TABLE dbo.MLG004 ALTER COLUMN [" & sFieldName & "] [BIT] NOT NULL; ALTER TABLE dbo.MLG004 ADD DEFAULT 0 FOR [" & sFieldName & "];"
                    End If
                    ' Each column is altered in its own call. A failure on Vatinclu stops the step
                    ' before Vatdeduct or Vatinvest are touched.
                    BLLDF.ExecuteSQL(ModuleEnums.DATABASECONNECTION, sSql)
                    ' sFieldName and sSql are reused for each column. Only the field name changes
                    ' between the three blocks.
                    sFieldName = "Vatdeduct"
                    If g_nDatabaseType = DatabaseType.dbtAccess Then
                        sSql = "ALTER TABLE MLG004 ALTER COLUMN [" & sFieldName & "] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = DatabaseType.dbtSQLServer Then
                        sSql = "ALTER TABLE dbo.MLG004 ALTER COLUMN [" & sFieldName & "] [BIT] NOT NULL; ALTER TABLE dbo.MLG004 ADD DEFAULT 0 FOR [" & sFieldName & "];"
                    End If
                    BLLDF.ExecuteSQL(ModuleEnums.DATABASECONNECTION, sSql)
                    sFieldName = "Vatinvest"
                    If g_nDatabaseType = DatabaseType.dbtAccess Then
                        sSql = "ALTER TABLE MLG004 ALTER COLUMN [" & sFieldName & "] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = DatabaseType.dbtSQLServer Then
                        sSql = "ALTER TABLE dbo.MLG004 ALTER COLUMN [" & sFieldName & "] [BIT] NOT NULL; ALTER TABLE dbo.MLG004 ADD DEFAULT 0 FOR [" & sFieldName & "];"
                    End If
                    BLLDF.ExecuteSQL(ModuleEnums.DATABASECONNECTION, sSql)

                End If
            End If

            ' True means the table was absent, Vatinclu already had type 11, or all three
            ' conversions ran without an exception.
            Return True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Same pattern as Check37, for table MLI001. ArtStockItem alone decides whether ArtStockItem,
    ''' ArtCashItem and ArtSetmember are all converted to bit columns defaulting to 0.
    ''' </summary>
    Public Function Check38() As Boolean
        Dim bFieldFound As Boolean
        Dim objDT As DataView

        Dim nDatatype As Integer
        Dim drVar() As DataRow
        Dim sFileType As String = String.Empty
        Dim sTableName As String = String.Empty
        Dim sFieldName As String = String.Empty
        Dim sSql As String = ""
        Dim sDescr As String = String.Empty

        objDT = Nothing

        Try

            sFileType = "38"
            sTableName = "MLI001"

            drVar = SchemaTableT.Select("TABLE_NAME = 'MLI001'")
            If drVar.Length > 0 Then

                drVar = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'ArtStockItem'")
                If drVar.Length > 0 Then
                    nDatatype = CInt(drVar(0)("DATA_TYPE"))
                End If

                ' ArtCashItem and ArtSetmember are never inspected, so their types do not affect
                ' this decision.
                bFieldFound = (nDatatype = 11)
                If bFieldFound = False Then
                    sDescr = "Checking DATATYPE"
                    sFieldName = "ArtStockItem"
                    If g_nDatabaseType = DatabaseType.dbtAccess Then
                        sSql = "ALTER TABLE MLI001 ALTER COLUMN [" & sFieldName & "] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = DatabaseType.dbtSQLServer Then
                        sSql = "ALTER TABLE dbo.MLI001 ALTER COLUMN [" & sFieldName & "] [BIT] NOT NULL; ALTER TABLE dbo.MLI001 ADD DEFAULT 0 FOR [" & sFieldName & "];"
                    End If
                    ' If the SQL Server type change fails because existing data cannot become
                    ' non-null BIT, the exception stops the step and leaves the remaining columns
                    ' as they were.
                    BLLDF.ExecuteSQL(ModuleEnums.DATABASECONNECTION, sSql)
                    sFieldName = "ArtCashItem"
                    If g_nDatabaseType = DatabaseType.dbtAccess Then
                        sSql = "ALTER TABLE MLI001 ALTER COLUMN [" & sFieldName & "] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = DatabaseType.dbtSQLServer Then
                        sSql = "ALTER TABLE dbo.MLI001 ALTER COLUMN [" & sFieldName & "] [BIT] NOT NULL; ALTER TABLE dbo.MLI001 ADD DEFAULT 0 FOR [" & sFieldName & "];"
                    End If
                    BLLDF.ExecuteSQL(ModuleEnums.DATABASECONNECTION, sSql)
                    sFieldName = "ArtSetmember"
                    If g_nDatabaseType = DatabaseType.dbtAccess Then
                        sSql = "ALTER TABLE MLI001 ALTER COLUMN [" & sFieldName & "] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = DatabaseType.dbtSQLServer Then
                        sSql = "ALTER TABLE dbo.MLI001 ALTER COLUMN [" & sFieldName & "] [BIT] NOT NULL; ALTER TABLE dbo.MLI001 ADD DEFAULT 0 FOR [" & sFieldName & "];"
                    End If
                    BLLDF.ExecuteSQL(ModuleEnums.DATABASECONNECTION, sSql)

                End If
            End If

            Return True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Converts the PohBookedOK, PohReceivedOK and PohbForCurr columns of MLI002 to bit flags
    ''' defaulting to 0, keyed only on PohBookedOK's cached DATA_TYPE being 11.
    ''' </summary>
    Public Function Check39() As Boolean
        Dim bFieldFound As Boolean
        Dim objDT As DataView

        Dim nDatatype As Integer
        Dim drVar() As DataRow
        Dim sFileType As String = String.Empty
        Dim sTableName As String = String.Empty
        Dim sFieldName As String = String.Empty
        Dim sSql As String = ""
        Dim sDescr As String = String.Empty

        objDT = Nothing

        Try

            sFileType = "39"
            sTableName = "MLI002"

            drVar = SchemaTableT.Select("TABLE_NAME = 'MLI002'")
            If drVar.Length > 0 Then

                drVar = SchemaTableT.Select("TABLE_NAME = 'MLI002' AND COLUMN_NAME = 'PohBookedOK'")
                If drVar.Length > 0 Then
                    nDatatype = CInt(drVar(0)("DATA_TYPE"))
                End If

                ' A single comparison covers all three columns, so a table where only
                ' PohReceivedOK or PohbForCurr differs from type 11 is left unchanged.
                bFieldFound = (nDatatype = 11)
                If bFieldFound = False Then
                    sDescr = "Checking DATATYPE"
                    sFieldName = "PohBookedOK"
                    If g_nDatabaseType = DatabaseType.dbtAccess Then
                        sSql = "ALTER TABLE MLI002 ALTER COLUMN [" & sFieldName & "] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = DatabaseType.dbtSQLServer Then
                        sSql = "ALTER TABLE dbo.MLI002 ALTER COLUMN [" & sFieldName & "] [BIT] NOT NULL; ALTER TABLE dbo.MLI002 ADD DEFAULT 0 FOR [" & sFieldName & "];"
                    End If
                    ' The statements run in the listed order, and a failure on any column leaves
                    ' the later ones untouched.
                    BLLDF.ExecuteSQL(ModuleEnums.DATABASECONNECTION, sSql)
                    sFieldName = "PohReceivedOK"
                    If g_nDatabaseType = DatabaseType.dbtAccess Then
                        sSql = "ALTER TABLE MLI002 ALTER COLUMN [" & sFieldName & "] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = DatabaseType.dbtSQLServer Then
                        sSql = "ALTER TABLE dbo.MLI002 ALTER COLUMN [" & sFieldName & "] [BIT] NOT NULL; ALTER TABLE dbo.MLI002 ADD DEFAULT 0 FOR [" & sFieldName & "];"
                    End If
                    BLLDF.ExecuteSQL(ModuleEnums.DATABASECONNECTION, sSql)
                    sFieldName = "PohbForCurr"
                    If g_nDatabaseType = DatabaseType.dbtAccess Then
                        sSql = "ALTER TABLE MLI002 ALTER COLUMN [" & sFieldName & "] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = DatabaseType.dbtSQLServer Then
                        sSql = "ALTER TABLE dbo.MLI002 ALTER COLUMN [" & sFieldName & "] [BIT] NOT NULL; ALTER TABLE dbo.MLI002 ADD DEFAULT 0 FOR [" & sFieldName & "];"
                    End If
                    BLLDF.ExecuteSQL(ModuleEnums.DATABASECONNECTION, sSql)

                End If
            End If

            Return True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Converts PodItemOK, Podprintmemo and Podfreetext in MLI003 to bit flags defaulting to 0 when
    ''' PodItemOK is not of type 11. Podprintmemo and Podfreetext are converted with the same bit
    ''' statements as the first column.
    ''' </summary>
    Public Function Check40() As Boolean
        Dim bFieldFound As Boolean
        Dim objDT As DataView

        Dim nDatatype As Integer
        Dim drVar() As DataRow
        Dim sFileType As String = String.Empty
        Dim sTableName As String = String.Empty
        Dim sFieldName As String = String.Empty
        Dim sSql As String = ""
        Dim sDescr As String = String.Empty

        objDT = Nothing

        Try

            sFileType = "40"
            sTableName = "MLI003"

            drVar = SchemaTableT.Select("TABLE_NAME = 'MLI003'")
            If drVar.Length > 0 Then

                drVar = SchemaTableT.Select("TABLE_NAME = 'MLI003' AND COLUMN_NAME = 'PodItemOK'")
                If drVar.Length > 0 Then
                    nDatatype = CInt(drVar(0)("DATA_TYPE"))
                End If

                ' As in the other type checks, a missing PodItemOK leaves nDatatype at 0, so the
                ' conversions are attempted.
                bFieldFound = (nDatatype = 11)
                If bFieldFound = False Then
                    sDescr = "Checking DATATYPE"
                    sFieldName = "PodItemOK"
                    If g_nDatabaseType = DatabaseType.dbtAccess Then
                        sSql = "ALTER TABLE MLI003 ALTER COLUMN [" & sFieldName & "] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = DatabaseType.dbtSQLServer Then
                        sSql = "ALTER TABLE dbo.MLI003 ALTER COLUMN [" & sFieldName & "] [BIT] NOT NULL; ALTER TABLE dbo.MLI003 ADD DEFAULT 0 FOR [" & sFieldName & "];"
                    End If
                    BLLDF.ExecuteSQL(ModuleEnums.DATABASECONNECTION, sSql)
                    sFieldName = "Podprintmemo"
                    If g_nDatabaseType = DatabaseType.dbtAccess Then
                        sSql = "ALTER TABLE MLI003 ALTER COLUMN [" & sFieldName & "] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = DatabaseType.dbtSQLServer Then
                        sSql = "ALTER TABLE dbo.MLI003 ALTER COLUMN [" & sFieldName & "] [BIT] NOT NULL; ALTER TABLE dbo.MLI003 ADD DEFAULT 0 FOR [" & sFieldName & "];"
                    End If
                    BLLDF.ExecuteSQL(ModuleEnums.DATABASECONNECTION, sSql)
                    sFieldName = "Podfreetext"
                    If g_nDatabaseType = DatabaseType.dbtAccess Then
                        sSql = "ALTER TABLE MLI003 ALTER COLUMN [" & sFieldName & "] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = DatabaseType.dbtSQLServer Then
                        sSql = "ALTER TABLE dbo.MLI003 ALTER COLUMN [" & sFieldName & "] [BIT] NOT NULL; ALTER TABLE dbo.MLI003 ADD DEFAULT 0 FOR [" & sFieldName & "];"
                    End If
                    BLLDF.ExecuteSQL(ModuleEnums.DATABASECONNECTION, sSql)

                End If
            End If

            Return True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Single-column variant: converts MLI014.DPAflag to a bit flag defaulting to 0 when its cached
    ''' DATA_TYPE is not 11.
    ''' </summary>
    Public Function Check41() As Boolean
        Dim bFieldFound As Boolean
        Dim objDT As DataView

        Dim nDatatype As Integer
        Dim drVar() As DataRow
        Dim sFileType As String = String.Empty
        Dim sTableName As String = String.Empty
        Dim sFieldName As String = String.Empty
        Dim sSql As String = ""
        Dim sDescr As String = String.Empty

        objDT = Nothing

        Try

            sFileType = "41"
            sTableName = "MLI014"

            drVar = SchemaTableT.Select("TABLE_NAME = 'MLI014'")
            If drVar.Length > 0 Then

                drVar = SchemaTableT.Select("TABLE_NAME = 'MLI014' AND COLUMN_NAME = 'DPAflag'")
                If drVar.Length > 0 Then
                    nDatatype = CInt(drVar(0)("DATA_TYPE"))
                End If

                ' With only one column involved, the test and the conversion always refer to the
                ' same field.
                bFieldFound = (nDatatype = 11)
                If bFieldFound = False Then
                    sDescr = "Checking DATATYPE"
                    sFieldName = "DPAflag"
                    If g_nDatabaseType = DatabaseType.dbtAccess Then
                        sSql = "ALTER TABLE MLI014 ALTER COLUMN [" & sFieldName & "] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = DatabaseType.dbtSQLServer Then
                        sSql = "ALTER TABLE dbo.MLI014 ALTER COLUMN [" & sFieldName & "] [BIT] NOT NULL; ALTER TABLE dbo.MLI014 ADD DEFAULT 0 FOR [" & sFieldName & "];"
                    End If
                    BLLDF.ExecuteSQL(ModuleEnums.DATABASECONNECTION, sSql)

                End If
            End If

            Return True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Converts the Reservation column of the Status table to a bit flag defaulting to 0 when its
    ''' cached DATA_TYPE is not 11.
    ''' </summary>
    Public Function Check42() As Boolean
        Dim bFieldFound As Boolean
        Dim objDT As DataView

        Dim nDatatype As Integer
        Dim drVar() As DataRow
        Dim sFileType As String = String.Empty
        Dim sTableName As String = String.Empty
        Dim sFieldName As String = String.Empty
        Dim sSql As String = ""
        Dim sDescr As String = String.Empty

        objDT = Nothing

        Try

            sFileType = "42"
            sTableName = "Status"

            drVar = SchemaTableT.Select("TABLE_NAME = 'Status'")
            If drVar.Length > 0 Then

                drVar = SchemaTableT.Select("TABLE_NAME = 'Status' AND COLUMN_NAME = 'Reservation'")
                If drVar.Length > 0 Then
                    nDatatype = CInt(drVar(0)("DATA_TYPE"))
                End If

                bFieldFound = (nDatatype = 11)
                If bFieldFound = False Then
                    sDescr = "Checking DATATYPE"
                    sFieldName = "Reservation"
                    If g_nDatabaseType = DatabaseType.dbtAccess Then
                        ' The table name is written without brackets in both dialects, unlike the
                        ' space-containing name handled in Check43.
                        sSql = "ALTER TABLE Status ALTER COLUMN [" & sFieldName & "] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = DatabaseType.dbtSQLServer Then
                        sSql = "ALTER TABLE dbo.Status ALTER COLUMN [" & sFieldName & "] [BIT] NOT NULL; ALTER TABLE dbo.Status ADD DEFAULT 0 FOR [" & sFieldName & "];"
                    End If
                    BLLDF.ExecuteSQL(ModuleEnums.DATABASECONNECTION, sSql)

                End If
            End If

            Return True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds a six-character Code column to Shipment Codes, filled from Nr, and makes sure an index
    ''' named CodeKey exists on it. The table name contains a space, so it is bracketed in every
    ''' statement.
    ''' </summary>
    Public Function Check43() As Boolean
        Dim bFieldFound As Boolean
        Dim objDT As DataView

        Dim drVar() As DataRow
        Dim sFileType As String = String.Empty
        Dim sTableName As String = String.Empty
        Dim sFieldName As String = String.Empty
        Dim sSql As String = ""
        Dim sDescr As String = String.Empty

        objDT = Nothing

        Try

            sFileType = "43"
            sTableName = "Shipment Codes"

            drVar = SchemaTableT.Select("TABLE_NAME = 'Shipment Codes'")
            If drVar.Length > 0 Then

                drVar = SchemaTableT.Select("TABLE_NAME = 'Shipment Codes' AND COLUMN_NAME = 'Code'")
                ' The column is added only when no schema row lists it. The inner bFieldFound test
                ' is always true here because the flag was just set to False.
                If drVar.Length = 0 Then
                    bFieldFound = False
                    'If the File or the Field does not exists
                    If bFieldFound = False Then
                        sFieldName = "Code"
                        If g_nDatabaseType = DatabaseType.dbtAccess Then
                            ' TEXT(6) in Access and NVARCHAR(6) in SQL Server both cap Code at six
                            ' characters. Copied Nr values longer than that can make the UPDATE
                            ' below fail.
                            sSql = "ALTER TABLE [" & sTableName & "] ADD COLUMN [" & sFieldName & "] TEXT(6);"
                        ElseIf g_nDatabaseType = DatabaseType.dbtSQLServer Then
                            sSql = "ALTER TABLE dbo.[" & sTableName & "] ADD [" & sFieldName & "] [NVARCHAR](6)"
                        End If
                        BLLDF.ExecuteSQL(ModuleEnums.DATABASECONNECTION, sSql)
                        ' Copies every row's Nr into the new Code column so the column is
                        ' populated before it is indexed. This runs only in the same pass that
                        ' adds the column.
                        sSql = "UPDATE [Shipment Codes] SET [Shipment Codes].Code=[Shipment Codes].Nr;"
                        BLLDF.ExecuteSQL(ModuleEnums.DATABASECONNECTION, sSql)
                    End If
                End If

                ' The index check runs whether or not the column was added just now, so an
                ' existing Code column without CodeKey still gets the index.
                sDescr = "Adding Index"
                sFieldName = "CodeKey"
                Try
                    ' Index rows come from SchemaTable, not SchemaTableT. If this lookup throws,
                    ' drVar keeps the rows from the column lookup above and the length test below
                    ' uses those.
                    drVar = SchemaTable.Select("INDEX_NAME = '" & sFieldName & "' AND TABLE_NAME ='" & sTableName & "'")

                Catch ex As Exception

                End Try

                bFieldFound = False
                ' One or more rows naming CodeKey on this table counts as the index being present.
                If drVar.Length > 0 Then bFieldFound = True
                If bFieldFound = False Then
                    If g_nDatabaseType = DatabaseType.dbtAccess Then
                        ' Any database type other than Access takes the Else branch, which places
                        ' the index on the PRIMARY filegroup as a nonclustered index.
                        sSql = "CREATE INDEX CodeKey on [" & sTableName & "] (Code)"
                    Else
                        sSql = "CREATE NONCLUSTERED INDEX CodeKey ON [" & sTableName & "] (Code) ON [PRIMARY]"
                    End If
                    ' Index creation assumes Code exists. If the column add above failed, the
                    ' outer Catch has already ended the step before reaching here.
                    BLLDF.ExecuteSQL(ModuleEnums.DATABASECONNECTION, sSql)
                End If

            End If

            Return True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Deletes every MLCTF row whose Code begins with STKR, then every row beginning with STKF.
    ''' Each row is deleted one at a time through BLLDF.DeleteData. No schema lookup is involved,
    ''' and repeated runs find nothing left to delete.
    ''' </summary>
    Private Function Check44() As Boolean
        Dim objDT As DataView
        Dim nLoop As Integer
        Dim sSql As String
        Try

            sSql = "SELECT * FROM MLCTF WHERE Code LIKE 'STKR%'"
            ' The query result is read through its DefaultView, so rows are visited in the order
            ' the database returned them.
            objDT = BLLDF.ExecuteDataTable(ModuleEnums.DATABASECONNECTION, sSql).DefaultView
            If objDT.Count > 0 Then
                nLoop = 0
                ' The loop continues while the current row's Code starts with STKR and stops at
                ' the first row that does not, or after the last row. Worked case: rows STKR1 and
                ' STKR2 delete STKR1, move nLoop to 1, delete STKR2, move nLoop to 2, which equals
                ' Count, and exit.
                Do While (Left(objDT.Item(nLoop)("Code").ToString(), 4) = "STKR")
                    ' arrWhere is not local to this method. Erasing and redimensioning it to a
                    ' single element clears any condition left from an earlier call before one
                    ' Code condition is set.
                    Erase arrWhere
                    ReDim Preserve arrWhere(0)
                    arrWhere(0).Name = "Code"
                    ' The condition text includes the operator. Single quotes in the code are
                    ' doubled, so a code O'X becomes the condition = 'O''X'.
                    arrWhere(0).Value = " = '" & Replace(objDT.Item(nLoop)("Code").ToString(), "'", "''") & "'"
                    ' Each delete targets exactly one Code value, so duplicate codes in the result
                    ' are all removed by the first matching delete. Later deletes for the same
                    ' value find no rows.
                    BLLDF.DeleteData(ModuleEnums.DATABASECONNECTION, "MLCTF", arrWhere)
                    nLoop = nLoop + 1
                    ' The explicit exit stops the loop before objDT.Item is asked for an index
                    ' equal to Count.
                    If objDT.Count = nLoop Then
                        Exit Do
                    End If
                Loop
            End If

            ' Second pass with the same structure for the STKF prefix. It runs on a fresh query,
            ' so rows removed by the first pass do not appear here.
            sSql = "SELECT * FROM MLCTF WHERE Code LIKE 'STKF%'"
            objDT = BLLDF.ExecuteDataTable(ModuleEnums.DATABASECONNECTION, sSql).DefaultView
            If objDT.Count > 0 Then
                nLoop = 0
                Do While (Left(objDT.Item(nLoop)("Code").ToString(), 4) = "STKF")
                    Erase arrWhere
                    ReDim Preserve arrWhere(0)
                    arrWhere(0).Name = "Code"
                    arrWhere(0).Value = " = '" & Replace(objDT.Item(nLoop)("Code").ToString(), "'", "''") & "'"
                    BLLDF.DeleteData(ModuleEnums.DATABASECONNECTION, "MLCTF", arrWhere)
                    nLoop = nLoop + 1
                    If objDT.Count = nLoop Then
                        Exit Do
                    End If
                Loop
            End If

            ' True only if both passes finish. An error during the STKR pass means the STKF pass
            ' never runs.
            Return True
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Adds the Pohordflag bit column to MLI002 when the schema rows show it missing. Unlike the
    ''' type checks above, presence alone decides.
    ''' </summary>
    Public Function Check45() As Boolean
        Dim bFieldFound As Boolean
        Dim objDT As DataView

        Dim drVar() As DataRow
        Dim sFileType As String = String.Empty
        Dim sTableName As String = String.Empty
        Dim sFieldName As String = String.Empty
        Dim sSql As String = ""
        Dim sDescr As String = String.Empty

        objDT = Nothing

        Try

            sFileType = "45"
            sTableName = "MLI002"

            drVar = SchemaTableT.Select("TABLE_NAME = 'MLI002'")
            If drVar.Length > 0 Then
                drVar = SchemaTableT.Select("TABLE_NAME = 'MLI002' AND COLUMN_NAME = 'Pohordflag'")

                ' bFieldFound is True when any schema row lists the column, and then nothing is
                ' changed.
                bFieldFound = (drVar.Length > 0)
                'If the File or the Field does not exists
                If bFieldFound = False Then
                    sFieldName = "Pohordflag"
                    If g_nDatabaseType = DatabaseType.dbtAccess Then
                        sSql = "ALTER TABLE [" & sTableName & "] ADD COLUMN [" & sFieldName & "] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = DatabaseType.dbtSQLServer Then
                        ' On SQL Server, adding a NOT NULL column with DEFAULT 0 fills existing
                        ' rows with 0, so the constraint can be satisfied in one statement.
                        sSql = "ALTER TABLE dbo.[" & sTableName & "] ADD [" & sFieldName & "] [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(ModuleEnums.DATABASECONNECTION, sSql)
                End If
            End If
            Return True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds twenty floating-point columns, Grpfactor5 through Grpfactor24, to MLI007. Whether they
    ''' are added depends only on Grpfactor5 being absent from the schema rows.
    ''' </summary>
    Private Function Check46() As Boolean
        Dim bFieldFound As Boolean
        Dim objDT As DataView

        Dim drVar() As DataRow
        Dim sFileType As String = String.Empty
        Dim sConstraintName As String = String.Empty
        Dim sTableName As String = String.Empty
        Dim sFieldName As String = String.Empty
        Dim sSql As String = String.Empty

        objDT = Nothing
        bFieldFound = False
        Try

            sFileType = "46"
            sTableName = "MLI007"

            drVar = SchemaTableT.Select("TABLE_NAME = 'MLI007'")
            If drVar.Length > 0 Then
                drVar = SchemaTableT.Select("TABLE_NAME = 'MLI007' AND COLUMN_NAME = 'Grpfactor5'")

                ' If Grpfactor5 exists, none of the later columns are checked or added, even if
                ' some of them are missing.
                bFieldFound = (drVar.Length > 0)
                'If the File or the Field does not exists
                If bFieldFound = False Then
                    sFieldName = "Grpfactor5"
                    If g_nDatabaseType = DatabaseType.dbtAccess Then
                        sSql = "ALTER TABLE MLI007 ADD COLUMN [" & sFieldName & "] DOUBLE;"
                    Else
                        ' Every non-Access type takes this Else branch. The table name has no dbo
                        ' qualifier here, so it resolves through the connection's default schema.
                        sSql = "ALTER TABLE MLI007 ADD [" & sFieldName & "] [FLOAT];"
                    End If
                    BLLDF.ExecuteSQL(ModuleEnums.DATABASECONNECTION, sSql)
                    ' Each later column is added unconditionally. If one of them already exists,
                    ' the database rejects that ADD, the Catch ends the step, and the columns
                    ' after it are not added.
                    sFieldName = "Grpfactor6"
                    If g_nDatabaseType = DatabaseType.dbtAccess Then
                        sSql = "ALTER TABLE MLI007 ADD COLUMN [" & sFieldName & "] DOUBLE;"
                    Else
                        sSql = "ALTER TABLE MLI007 ADD [" & sFieldName & "] [FLOAT];"
                    End If
                    BLLDF.ExecuteSQL(ModuleEnums.DATABASECONNECTION, sSql)
                    sFieldName = "Grpfactor7"
                    If g_nDatabaseType = DatabaseType.dbtAccess Then
                        sSql = "ALTER TABLE MLI007 ADD COLUMN [" & sFieldName & "] DOUBLE;"
                    Else
                        sSql = "ALTER TABLE MLI007 ADD [" & sFieldName & "] [FLOAT];"
                    End If
                    BLLDF.ExecuteSQL(ModuleEnums.DATABASECONNECTION, sSql)
                    sFieldName = "Grpfactor8"
                    If g_nDatabaseType = DatabaseType.dbtAccess Then
                        sSql = "ALTER TABLE MLI007 ADD COLUMN [" & sFieldName & "] DOUBLE;"
                    Else
                        sSql = "ALTER TABLE MLI007 ADD [" & sFieldName & "] [FLOAT];"
                    End If
                    BLLDF.ExecuteSQL(ModuleEnums.DATABASECONNECTION, sSql)
                    sFieldName = "Grpfactor9"
                    If g_nDatabaseType = DatabaseType.dbtAccess Then
                        sSql = "ALTER TABLE MLI007 ADD COLUMN [" & sFieldName & "] DOUBLE;"
                    Else
                        sSql = "ALTER TABLE MLI007 ADD [" & sFieldName & "] [FLOAT];"
                    End If
                    BLLDF.ExecuteSQL(ModuleEnums.DATABASECONNECTION, sSql)
                    sFieldName = "Grpfactor10"
                    If g_nDatabaseType = DatabaseType.dbtAccess Then
                        sSql = "ALTER TABLE MLI007 ADD COLUMN [" & sFieldName & "] DOUBLE;"
                    Else
                        sSql = "ALTER TABLE MLI007 ADD [" & sFieldName & "] [FLOAT];"
                    End If
                    BLLDF.ExecuteSQL(ModuleEnums.DATABASECONNECTION, sSql)
                    sFieldName = "Grpfactor11"
                    If g_nDatabaseType = DatabaseType.dbtAccess Then
                        sSql = "ALTER TABLE MLI007 ADD COLUMN [" & sFieldName & "] DOUBLE;"
                    Else
                        sSql = "ALTER TABLE MLI007 ADD [" & sFieldName & "] [FLOAT];"
                    End If
                    BLLDF.ExecuteSQL(ModuleEnums.DATABASECONNECTION, sSql)
                    sFieldName = "Grpfactor12"
                    If g_nDatabaseType = DatabaseType.dbtAccess Then
                        sSql = "ALTER TABLE MLI007 ADD COLUMN [" & sFieldName & "] DOUBLE;"
                    Else
                        sSql = "ALTER TABLE MLI007 ADD [" & sFieldName & "] [FLOAT];"
                    End If
                    BLLDF.ExecuteSQL(ModuleEnums.DATABASECONNECTION, sSql)
                    sFieldName = "Grpfactor13"
                    If g_nDatabaseType = DatabaseType.dbtAccess Then
                        sSql = "ALTER TABLE MLI007 ADD COLUMN [" & sFieldName & "] DOUBLE;"
                    Else
                        sSql = "ALTER TABLE MLI007 ADD [" & sFieldName & "] [FLOAT];"
                    End If
                    BLLDF.ExecuteSQL(ModuleEnums.DATABASECONNECTION, sSql)
                    sFieldName = "Grpfactor14"
                    If g_nDatabaseType = DatabaseType.dbtAccess Then
                        sSql = "ALTER TABLE MLI007 ADD COLUMN [" & sFieldName & "] DOUBLE;"
                    Else
                        sSql = "ALTER TABLE MLI007 ADD [" & sFieldName & "] [FLOAT];"
                    End If
                    BLLDF.ExecuteSQL(ModuleEnums.DATABASECONNECTION, sSql)
                    sFieldName = "Grpfactor15"
                    If g_nDatabaseType = DatabaseType.dbtAccess Then
                        sSql = "ALTER TABLE MLI007 ADD COLUMN [" & sFieldName & "] DOUBLE;"
                    Else
                        sSql = "ALTER TABLE MLI007 ADD [" & sFieldName & "] [FLOAT];"
                    End If
                    BLLDF.ExecuteSQL(ModuleEnums.DATABASECONNECTION, sSql)
                    sFieldName = "Grpfactor16"
                    If g_nDatabaseType = DatabaseType.dbtAccess Then
                        sSql = "ALTER TABLE MLI007 ADD COLUMN [" & sFieldName & "] DOUBLE;"
                    Else
                        sSql = "ALTER TABLE MLI007 ADD [" & sFieldName & "] [FLOAT];"
                    End If
                    BLLDF.ExecuteSQL(ModuleEnums.DATABASECONNECTION, sSql)
                    sFieldName = "Grpfactor17"
                    If g_nDatabaseType = DatabaseType.dbtAccess Then
                        sSql = "ALTER TABLE MLI007 ADD COLUMN [" & sFieldName & "] DOUBLE;"
                    Else
                        sSql = "ALTER TABLE MLI007 ADD [" & sFieldName & "] [FLOAT];"
                    End If
                    BLLDF.ExecuteSQL(ModuleEnums.DATABASECONNECTION, sSql)
                    sFieldName = "Grpfactor18"
                    If g_nDatabaseType = DatabaseType.dbtAccess Then
                        sSql = "ALTER TABLE MLI007 ADD COLUMN [" & sFieldName & "] DOUBLE;"
                    Else
                        sSql = "ALTER TABLE MLI007 ADD [" & sFieldName & "] [FLOAT];"
                    End If
                    BLLDF.ExecuteSQL(ModuleEnums.DATABASECONNECTION, sSql)
                    sFieldName = "Grpfactor19"
                    If g_nDatabaseType = DatabaseType.dbtAccess Then
                        sSql = "ALTER TABLE MLI007 ADD COLUMN [" & sFieldName & "] DOUBLE;"
                    Else
                        sSql = "ALTER TABLE MLI007 ADD [" & sFieldName & "] [FLOAT];"
                    End If
                    BLLDF.ExecuteSQL(ModuleEnums.DATABASECONNECTION, sSql)
                    sFieldName = "Grpfactor20"
                    If g_nDatabaseType = DatabaseType.dbtAccess Then
                        sSql = "ALTER TABLE MLI007 ADD COLUMN [" & sFieldName & "] DOUBLE;"
                    Else
                        sSql = "ALTER TABLE MLI007 ADD [" & sFieldName & "] [FLOAT];"
                    End If
                    BLLDF.ExecuteSQL(ModuleEnums.DATABASECONNECTION, sSql)
                    sFieldName = "Grpfactor21"
                    If g_nDatabaseType = DatabaseType.dbtAccess Then
                        sSql = "ALTER TABLE MLI007 ADD COLUMN [" & sFieldName & "] DOUBLE;"
                    Else
                        sSql = "ALTER TABLE MLI007 ADD [" & sFieldName & "] [FLOAT];"
                    End If
                    BLLDF.ExecuteSQL(ModuleEnums.DATABASECONNECTION, sSql)
                    sFieldName = "Grpfactor22"
                    If g_nDatabaseType = DatabaseType.dbtAccess Then
                        sSql = "ALTER TABLE MLI007 ADD COLUMN [" & sFieldName & "] DOUBLE;"
                    Else
                        sSql = "ALTER TABLE MLI007 ADD [" & sFieldName & "] [FLOAT];"
                    End If
                    BLLDF.ExecuteSQL(ModuleEnums.DATABASECONNECTION, sSql)
                    sFieldName = "Grpfactor23"
                    If g_nDatabaseType = DatabaseType.dbtAccess Then
                        sSql = "ALTER TABLE MLI007 ADD COLUMN [" & sFieldName & "] DOUBLE;"
                    Else
                        sSql = "ALTER TABLE MLI007 ADD [" & sFieldName & "] [FLOAT];"
                    End If
                    BLLDF.ExecuteSQL(ModuleEnums.DATABASECONNECTION, sSql)
                    sFieldName = "Grpfactor24"
                    If g_nDatabaseType = DatabaseType.dbtAccess Then
                        sSql = "ALTER TABLE MLI007 ADD COLUMN [" & sFieldName & "] DOUBLE;"
                    Else
                        sSql = "ALTER TABLE MLI007 ADD [" & sFieldName & "] [FLOAT];"
                    End If
                    BLLDF.ExecuteSQL(ModuleEnums.DATABASECONNECTION, sSql)
                End If
            End If
            ' True means Grpfactor5 was already present, the table was absent, or all twenty ADD
            ' statements succeeded.
            Return True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds a small integer Location column to MLI003 when the schema rows do not list it. Access
    ''' uses SHORT and SQL Server uses SMALLINT.
    ''' </summary>
    Private Function Check47() As Boolean
        Dim bFieldFound As Boolean
        Dim objDT As DataView

        Dim drVar() As DataRow
        Dim sFileType As String = String.Empty
        Dim sConstraintName As String = String.Empty
        Dim sTableName As String = String.Empty
        Dim sFieldName As String = String.Empty
        Dim sSql As String = String.Empty

        objDT = Nothing
        bFieldFound = False
        Try

            sFileType = "47"
            sTableName = "MLI003"

            drVar = SchemaTableT.Select("TABLE_NAME = 'MLI003'")
            If drVar.Length > 0 Then
                drVar = SchemaTableT.Select("TABLE_NAME = 'MLI003' AND COLUMN_NAME = 'Location'")

                ' Presence of any schema row for MLI003.Location is enough to skip the step. The
                ' column's type is not compared.
                bFieldFound = (drVar.Length > 0)
                'If the File or the Field does not exists
                If bFieldFound = False Then
                    sFieldName = "Location"
                    If g_nDatabaseType = DatabaseType.dbtAccess Then
                        sSql = "ALTER TABLE MLI003 ADD COLUMN [" & sFieldName & "] SHORT;"
                    ElseIf g_nDatabaseType = DatabaseType.dbtSQLServer Then
                        ' This statement has no trailing semicolon, unlike the Access form. It
                        ' runs as a single statement either way.
                        sSql = "ALTER TABLE dbo.MLI003 ADD [" & sFieldName & "] [SMALLINT]"
                    End If
                    BLLDF.ExecuteSQL(ModuleEnums.DATABASECONNECTION, sSql)
                End If
            End If
            Return True

        Catch ex As Exception

        End Try

    End Function

End Class
