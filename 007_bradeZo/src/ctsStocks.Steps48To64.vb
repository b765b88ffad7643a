' Runs numbered upgrade steps against the stock database, one per function. Most steps look up a
' table and column in the shared SchemaTableT rows. Only when the table is listed and the column
' is not, they build an ALTER TABLE statement in Access or SQL Server syntax, chosen by
' g_nDatabaseType, and run it through BLLDF.ExecuteSQL. Check62 and Check63 recompute stock
' figures instead: running transaction balances and on-hand quantities, then inward and outward
' totals. They write rows through a quanoNex.CreateutField builder and the class-level arrField
' and arrWhere arrays passed to BLLDF.UpdateData. Each step returns True when it completes and
' False when an exception is caught, and Check63 writes the Artdispqty column that Check60 adds.
Option Strict Off
Option Explicit On

Imports quanoNex.DataFunctions
Imports quanoNex.CreateField
Imports quanoNex.CreateutField
Imports System.Data.SqlClient

Imports melraNo.innConstants
Imports melraNo.innGlobal
Imports NTSCtsDBManagementVB6.ctsDBManagement
Imports System.Data.OleDb

Partial Public Class ctsStocks

    ''' <summary>
    ''' Adds the Pohsales integer column to MLI002 when MLI002 is listed in SchemaTableT but that
    ''' column is not. Access receives LONG and every other database type receives SQL Server INT;
    ''' both are 32-bit integers.
    ''' </summary>
    Private Function Check48() As Boolean
        Dim UpdateItem As Boolean

        Dim SchemaView As DataView
        Dim SchemaRows() As DataRow

        Dim colName As String
        Dim strMessage As String = String.Empty
        Dim sCode As String = String.Empty
        Dim sTable As String = String.Empty
        Dim sField As String = String.Empty
        Dim sUpdate As String = String.Empty

        Dim viewStockMod As DataView

        SchemaView = Nothing

        UpdateItem = False

        Try

            sCode = "48"
            sTable = "MLI002"

            ' If the table itself is absent from the schema rows, the whole step is skipped and
            ' still returns True; a missing table is never created here.
            SchemaRows = SchemaTableT.Select("TABLE_NAME = 'MLI002'")
            If SchemaRows.Length > 0 Then

                SchemaRows = SchemaTableT.Select("TABLE_NAME = 'MLI002' AND COLUMN_NAME = 'Pohsales'")
                ' An empty match means the column is missing. One or more rows means it already
                ' exists and no SQL runs, which lets the step be repeated as long as SchemaTableT
                ' reflects the current schema.
                UpdateItem = (SchemaRows.Length <= 0)
                If UpdateItem = True Then

                    sField = "Pohsales"
                    ' Only 0 selects the Access form. Every other value of g_nDatabaseType falls
                    ' to the SQL Server statement in this step.
                    If g_nDatabaseType = 0 Then
                        '           1v0, Access
                        sUpdate = "ALTER TABLE MLI002 ADD COLUMN " + "Pohsales LONG;"
                    Else
                        '           >1v0, Sql Server
                        sUpdate = "ALTER TABLE MLI002 ADD " + "Pohsales [INT];"
                    End If

                    ' A failing ALTER throws into the Catch below, so the function returns False
                    ' instead of True.
                    BLLDF.ExecuteSQL(1, sUpdate)

                End If

            End If

            ' Reached only when nothing threw. The Catch has no Return, so a failure ends the
            ' function with the Boolean default, False.
            Return True

        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Adds two small-integer columns, SPMonth and SPYear, to MLI016. Only SPMonth is looked up, so
    ''' both ALTER statements run whenever SPMonth is missing. If SPYear already exists, the second
    ''' ALTER throws and the step returns False after SPMonth has been added.
    ''' </summary>
    Private Function Check49() As Boolean
        Dim UpdateItem As Boolean

        Dim SchemaView As DataView
        Dim SchemaRows() As DataRow

        Dim colName As String
        Dim strMessage As String = String.Empty
        Dim sCode As String = String.Empty
        Dim sTable As String = String.Empty
        Dim sField As String = String.Empty
        Dim sUpdate As String = String.Empty

        Dim viewStockMod As DataView

        SchemaView = Nothing

        UpdateItem = False

        Try

            sCode = "49"
            sTable = "MLI016"

            SchemaRows = SchemaTableT.Select("TABLE_NAME = 'MLI016'")
            If SchemaRows.Length > 0 Then

                SchemaRows = SchemaTableT.Select("TABLE_NAME = 'MLI016' AND COLUMN_NAME = 'SPMonth'")
                UpdateItem = (SchemaRows.Length <= 0)
                If UpdateItem = True Then

                    sField = "SPMonth"
                    ' SHORT on Access and SMALLINT on SQL Server are both 16-bit integers. SQL
                    ' Server syntax is used only for database type 1, with the table qualified by
                    ' the dbo schema.
                    If g_nDatabaseType = 0 Then
                        '           1v0, Access
                        sUpdate = "ALTER TABLE MLI016 ADD COLUMN " _
                                    + "[" + sField + "] SHORT;"
                    Else
                        If g_nDatabaseType = 1 Then
                            '           >1v0, Sql Server
                            sUpdate = "ALTER TABLE dbo.MLI016 ADD " + "[" + sField + "] [SMALLINT]"
                        End If
                    End If

                    BLLDF.ExecuteSQL(1, sUpdate)

                    strMessage = g_Messages.ShowMessage(133)

                    ' sUpdate is rebuilt for SPYear through the same type branch, so both columns
                    ' get the same type on a given engine.
                    sField = "SPYear"
                    If g_nDatabaseType = 0 Then
                        '           1v0, Access
                        sUpdate = "ALTER TABLE MLI016 ADD COLUMN " _
                                    + "[" + sField + "] SHORT;"
                    Else
                        If g_nDatabaseType = 1 Then
                            '           >1v0, Sql Server
                            sUpdate = "ALTER TABLE dbo.MLI016 ADD " + "[" + sField + "] [SMALLINT]"
                        End If
                    End If

                    BLLDF.ExecuteSQL(1, sUpdate)

                End If

            End If

            Return True

        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Adds Artsupdesc to MLI001 as a 30-character text column: TEXT(30) on Access, NVARCHAR(30) on
    ''' SQL Server.
    ''' </summary>
    Private Function Check50() As Boolean
        Dim UpdateItem As Boolean

        Dim SchemaView As DataView
        Dim SchemaRows() As DataRow

        Dim colName As String
        Dim strMessage As String = String.Empty
        Dim sCode As String = String.Empty
        Dim sTable As String = String.Empty
        Dim sField As String = String.Empty
        Dim sUpdate As String = String.Empty

        Dim viewStockMod As DataView

        SchemaView = Nothing

        UpdateItem = False

        Try

            sCode = "50"
            sTable = "MLI001"

            SchemaRows = SchemaTableT.Select("TABLE_NAME = 'MLI001'")
            If SchemaRows.Length > 0 Then

                SchemaRows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artsupdesc'")
                UpdateItem = (SchemaRows.Length <= 0)
                If UpdateItem = True Then

                    sField = "Artsupdesc"
                    ' The table name comes from sTable and is wrapped in brackets, so the ALTER
                    ' targets the same table the schema lookup checked.
                    If g_nDatabaseType = 0 Then
                        '           1v0, Access
                        sUpdate = "ALTER TABLE [" + sTable + "] ADD COLUMN " _
                                    + "Artsupdesc TEXT(30);"
                    Else
                        If g_nDatabaseType = 1 Then
                            '           >1v0, Sql Server
                            sUpdate = "ALTER TABLE dbo.[" + sTable + "] ADD " + "Artsupdesc [NVARCHAR](30)"
                        End If
                    End If

                    BLLDF.ExecuteSQL(1, sUpdate)

                End If

            End If

            Return True

        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Adds Podartsupdesc to MLI003 as a 100-character text column: TEXT(100) on Access,
    ''' NVARCHAR(100) on SQL Server, following the same existence checks as the other column steps.
    ''' </summary>
    Private Function Check51() As Boolean
        Dim UpdateItem As Boolean

        Dim SchemaView As DataView
        Dim SchemaRows() As DataRow

        Dim colName As String
        Dim strMessage As String = String.Empty
        Dim sCode As String = String.Empty
        Dim sTable As String = String.Empty
        Dim sField As String = String.Empty
        Dim sUpdate As String = String.Empty

        Dim viewStockMod As DataView

        SchemaView = Nothing

        UpdateItem = False

        Try

            sCode = "51"
            sTable = "MLI003"

            SchemaRows = SchemaTableT.Select("TABLE_NAME = 'MLI003'")
            If SchemaRows.Length > 0 Then

                SchemaRows = SchemaTableT.Select("TABLE_NAME = 'MLI003' AND COLUMN_NAME = 'Podartsupdesc'")
                UpdateItem = (SchemaRows.Length <= 0)
                If UpdateItem = True Then

                    sField = "Podartsupdesc"
                    If g_nDatabaseType = 0 Then
                        '           1v0, Access
                        sUpdate = "ALTER TABLE MLI003 ADD COLUMN " _
                                    + "Podartsupdesc TEXT(100);"
                    Else
                        If g_nDatabaseType = 1 Then
                            '           >1v0, Sql Server
                            sUpdate = "ALTER TABLE dbo.MLI003 ADD " + "Podartsupdesc [NVARCHAR](100)"
                        End If
                    End If

                    BLLDF.ExecuteSQL(1, sUpdate)

                End If

            End If

            Return True

        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Adds the Artdeditem bit flag to MLI001, after checking that the table exists and the column
    ''' does not.
    ''' </summary>
    Public Function Check52() As Boolean
        Dim UpdateItem As Boolean

        Dim SchemaView As DataView
        Dim SchemaRows() As DataRow

        Dim colName As String
        Dim strMessage As String = String.Empty
        Dim sCode As String = String.Empty
        Dim sTable As String = String.Empty
        Dim sField As String = String.Empty
        Dim sUpdate As String = ""

        Dim viewStockMod As DataView

        SchemaView = Nothing

        Try

            sCode = "52"
            sTable = "MLI001"

            SchemaRows = SchemaTableT.Select("TABLE_NAME = 'MLI001'")
            If SchemaRows.Length > 0 Then

                SchemaRows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artdeditem'")
                UpdateItem = (SchemaRows.Length <= 0)
                If UpdateItem = True Then

                    sField = "Artdeditem"
                    ' On Access the flag is nullable with default 0. On SQL Server it is NOT NULL
                    ' DEFAULT 0, and the default is what lets existing rows receive 0 when a NOT
                    ' NULL column is added to a populated table.
                    If g_nDatabaseType = 0 Then
                        '           1v0, Access
                        sUpdate = "ALTER TABLE [" + sTable + "] ADD COLUMN " _
                                    + "[" + sField + "] BIT DEFAULT 0 NULL;"
                    Else
                        If g_nDatabaseType = 1 Then
                            '           >1v0, Sql Server
                            sUpdate = "ALTER TABLE dbo.[" + sTable + "] ADD " _
                                        + "[" + sField + "] [BIT] NOT NULL DEFAULT 0;"
                        End If
                    End If

                    BLLDF.ExecuteSQL(1, sUpdate)

                End If

            End If

            Return True

        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Adds Artsupdescex to MLI001 as a long text column: Memo on Access, NTEXT on SQL Server, so
    ''' it has no fixed length limit like the TEXT(n) columns.
    ''' </summary>
    Public Function Check53() As Boolean
        Dim UpdateItem As Boolean

        Dim SchemaView As DataView
        Dim SchemaRows() As DataRow

        Dim colName As String
        Dim strMessage As String = String.Empty
        Dim sCode As String = String.Empty
        Dim sTable As String = String.Empty
        Dim sField As String = String.Empty
        Dim sUpdate As String = ""

        Dim viewStockMod As DataView

        SchemaView = Nothing

        Try

            sCode = "53"
            sTable = "MLI001"

            SchemaRows = SchemaTableT.Select("TABLE_NAME = 'MLI001'")
            If SchemaRows.Length > 0 Then

                SchemaRows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artsupdescex'")
                UpdateItem = (SchemaRows.Length <= 0)
                If UpdateItem = True Then

                    sField = "Artsupdescex"
                    If g_nDatabaseType = 0 Then
                        '           1v0, Access
                        sUpdate = "ALTER TABLE [" + sTable + "] ADD COLUMN " _
                                    + "[" + sField + "] Memo;"
                    Else
                        If g_nDatabaseType = 1 Then
                            '           >1v0, Sql Server
                            sUpdate = "ALTER TABLE dbo.[" + sTable + "] ADD " _
                                        + "[" + sField + "] [NTEXT];"
                        End If
                    End If

                    BLLDF.ExecuteSQL(1, sUpdate)

                End If

            End If

            Return True

        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Adds Artsupcurrency to MLI001 as a three-character text column, built with literal SQL
    ''' rather than from sTable and sField.
    ''' </summary>
    Private Function Check54() As Boolean
        Dim UpdateItem As Boolean

        Dim SchemaView As DataView
        Dim SchemaRows() As DataRow

        Dim colName As String
        Dim strMessage As String = String.Empty
        Dim sCode As String = String.Empty
        Dim sTable As String = String.Empty
        Dim sField As String = String.Empty
        Dim sUpdate As String = String.Empty

        Dim viewStockMod As DataView
        SchemaView = Nothing

        UpdateItem = False

        Try

            sCode = "54"
            sTable = "MLI001"

            SchemaRows = SchemaTableT.Select("TABLE_NAME = 'MLI001'")
            If SchemaRows.Length > 0 Then

                SchemaRows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artsupcurrency'")
                UpdateItem = (SchemaRows.Length <= 0)
                If UpdateItem = True Then

                    sField = "Artsupcurrency"
                    If g_nDatabaseType = 0 Then
                        '           1v0, Access
                        sUpdate = "ALTER TABLE MLI001 ADD COLUMN Artsupcurrency TEXT(3);"
                    Else
                        If g_nDatabaseType = 1 Then
                            '           >1v0, Sql Server
                            sUpdate = "ALTER TABLE dbo.MLI001 ADD Artsupcurrency [NVARCHAR](3)"
                        End If
                    End If

                    BLLDF.ExecuteSQL(1, sUpdate)

                End If

            End If

            Return True

        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Adds two long text columns, Podartdescex and Poddescex, to MLI003. Each is looked up and
    ''' added independently, so a database that already has one of them gets only the other.
    ''' </summary>
    Public Function Check55() As Boolean
        Dim UpdateItem As Boolean

        Dim SchemaView As DataView
        Dim SchemaRows() As DataRow

        Dim colName As String
        Dim strMessage As String = String.Empty
        Dim sCode As String = String.Empty
        Dim sTable As String = String.Empty
        Dim sField As String = String.Empty
        Dim sUpdate As String = ""

        Dim viewStockMod As DataView

        SchemaView = Nothing

        Try

            sCode = "55"
            sTable = "MLI003"

            SchemaRows = SchemaTableT.Select("TABLE_NAME = 'MLI003'")
            If SchemaRows.Length > 0 Then

                SchemaRows = SchemaTableT.Select("TABLE_NAME = 'MLI003' AND COLUMN_NAME = 'Podartdescex'")
                UpdateItem = (SchemaRows.Length <= 0)
                If UpdateItem = True Then

                    sField = "Podartdescex"
                    If g_nDatabaseType = 0 Then
                        '           1v0, Access
                        sUpdate = "ALTER TABLE [" + sTable + "] ADD COLUMN " _
                                    + "[" + sField + "] Memo;"
                    Else
                        If g_nDatabaseType = 1 Then
                            '           >1v0, Sql Server
                            sUpdate = "ALTER TABLE dbo.[" + sTable + "] ADD " _
                                        + "[" + sField + "] [NTEXT];"
                        End If
                    End If

                    BLLDF.ExecuteSQL(1, sUpdate)

                End If


                ' This lookup uses the same SchemaTableT, which the first ALTER does not change.
                ' It is not nested in the first check, so it runs whether or not Podartdescex was
                ' just added.
                SchemaRows = SchemaTableT.Select("TABLE_NAME = 'MLI003' AND COLUMN_NAME = 'Poddescex'")
                UpdateItem = (SchemaRows.Length <= 0)
                If UpdateItem = True Then

                    sField = "Poddescex"
                    If g_nDatabaseType = 0 Then
                        '           1v0, Access
                        sUpdate = "ALTER TABLE [" + sTable + "] ADD COLUMN " _
                                    + "[" + sField + "] Memo;"
                    Else
                        If g_nDatabaseType = 1 Then
                            '           >1v0, Sql Server
                            sUpdate = "ALTER TABLE dbo.[" + sTable + "] ADD " _
                                        + "[" + sField + "] [NTEXT];"
                        End If
                    End If

                    BLLDF.ExecuteSQL(1, sUpdate)

                End If

            End If

            Return True

        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Adds the TranExcluded bit flag to MLI004: nullable with default 0 on Access, NOT NULL with
    ''' default 0 on SQL Server.
    ''' </summary>
    Public Function Check56() As Boolean

        Dim UpdateItem As Boolean

        Dim SchemaView As DataView
        Dim SchemaRows() As DataRow

        Dim colName As String
        Dim strMessage As String = String.Empty
        Dim sCode As String = String.Empty
        Dim sTable As String = String.Empty
        Dim sField As String = String.Empty
        Dim sUpdate As String = ""

        Dim viewStockMod As DataView

        SchemaView = Nothing

        Try

            sCode = "56"
            sTable = "MLI004"

            SchemaRows = SchemaTableT.Select("TABLE_NAME = 'MLI004'")
            If SchemaRows.Length > 0 Then

                SchemaRows = SchemaTableT.Select("TABLE_NAME = 'MLI004' AND COLUMN_NAME = 'TranExcluded'")
                UpdateItem = (SchemaRows.Length <= 0)
                If UpdateItem = True Then

                    sField = "TranExcluded"
                    If g_nDatabaseType = 0 Then
                        '           1v0, Access
                        sUpdate = "ALTER TABLE [" + sTable + "] ADD COLUMN " _
                                    + "[" + sField + "] BIT DEFAULT 0 NULL;"
                    Else
                        If g_nDatabaseType = 1 Then
                            '           >1v0, Sql Server
                            sUpdate = "ALTER TABLE dbo.[" + sTable + "] ADD " _
                                        + "[" + sField + "] [BIT] NOT NULL DEFAULT 0;"
                        End If
                    End If

                    BLLDF.ExecuteSQL(1, sUpdate)

                End If

            End If

            Return True

        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Adds a bit flag named Return to MLI002, following the same Access and SQL Server forms as
    ''' the other flag columns.
    ''' </summary>
    Public Function Check57() As Boolean

        Dim UpdateItem As Boolean

        Dim SchemaView As DataView
        Dim SchemaRows() As DataRow

        Dim colName As String
        Dim strMessage As String = String.Empty
        Dim sCode As String = String.Empty
        Dim sTable As String = String.Empty
        Dim sField As String = String.Empty
        Dim sUpdate As String = ""

        Dim viewStockMod As DataView

        SchemaView = Nothing

        Try

            sCode = "57"
            sTable = "MLI002"

            SchemaRows = SchemaTableT.Select("TABLE_NAME = 'MLI002'")
            If SchemaRows.Length > 0 Then

                SchemaRows = SchemaTableT.Select("TABLE_NAME = 'MLI002' AND COLUMN_NAME = 'Return'")
                UpdateItem = (SchemaRows.Length <= 0)
                If UpdateItem = True Then

                    ' RETURN is a reserved keyword in Transact-SQL, so the brackets built around
                    ' sField are what make this column name usable in the ALTER statement.
                    sField = "Return"
                    If g_nDatabaseType = 0 Then
                        '           1v0, Access
                        sUpdate = "ALTER TABLE [" + sTable + "] ADD COLUMN " _
                                    + "[" + sField + "] BIT DEFAULT 0 NULL;"
                    Else
                        If g_nDatabaseType = 1 Then
                            '           >1v0, Sql Server
                            sUpdate = "ALTER TABLE dbo.[" + sTable + "] ADD " _
                                        + "[" + sField + "] [BIT] NOT NULL DEFAULT 0;"
                        End If
                    End If

                    BLLDF.ExecuteSQL(1, sUpdate)

                End If

            End If

            Return True

        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Adds Subartdesc to MLI006 as a 30-character text column, matching the width used for
    ''' Artsupdesc in MLI001.
    ''' </summary>
    Private Function Check58() As Boolean
        Dim UpdateItem As Boolean

        Dim SchemaView As DataView
        Dim SchemaRows() As DataRow

        Dim colName As String
        Dim strMessage As String = String.Empty
        Dim sCode As String = String.Empty
        Dim sTable As String = String.Empty
        Dim sField As String = String.Empty
        Dim sUpdate As String = String.Empty

        Dim viewStockMod As DataView

        SchemaView = Nothing

        UpdateItem = False

        Try

            sCode = "58"
            sTable = "MLI006"

            SchemaRows = SchemaTableT.Select("TABLE_NAME = 'MLI006'")
            If SchemaRows.Length > 0 Then

                SchemaRows = SchemaTableT.Select("TABLE_NAME = 'MLI006' AND COLUMN_NAME = 'Subartdesc'")
                UpdateItem = (SchemaRows.Length <= 0)
                If UpdateItem = True Then

                    sField = "Subartdesc"
                    If g_nDatabaseType = 0 Then
                        '           1v0, Access
                        sUpdate = "ALTER TABLE MLI006 ADD COLUMN " _
                                    + "Subartdesc TEXT(30);"
                    Else
                        If g_nDatabaseType = 1 Then
                            '           >1v0, Sql Server
                            sUpdate = "ALTER TABLE dbo.MLI006 ADD " + "Subartdesc [NVARCHAR](30)"
                        End If
                    End If

                    BLLDF.ExecuteSQL(1, sUpdate)

                End If

            End If

            Return True

        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Adds Subartdescex to MLI006 as a long text column: Memo on Access, NTEXT on SQL Server.
    ''' </summary>
    Public Function Check59() As Boolean
        Dim UpdateItem As Boolean

        Dim SchemaView As DataView
        Dim SchemaRows() As DataRow

        Dim colName As String
        Dim strMessage As String = String.Empty
        Dim sCode As String = String.Empty
        Dim sTable As String = String.Empty
        Dim sField As String = String.Empty
        Dim sUpdate As String = ""

        Dim viewStockMod As DataView

        SchemaView = Nothing

        Try

            sCode = "59"
            sTable = "MLI006"

            SchemaRows = SchemaTableT.Select("TABLE_NAME = 'MLI006'")
            If SchemaRows.Length > 0 Then

                SchemaRows = SchemaTableT.Select("TABLE_NAME = 'MLI006' AND COLUMN_NAME = 'Subartdescex'")
                UpdateItem = (SchemaRows.Length <= 0)
                If UpdateItem = True Then

                    sField = "Subartdescex"
                    If g_nDatabaseType = 0 Then
                        '           1v0, Access
                        sUpdate = "ALTER TABLE [" + sTable + "] ADD COLUMN " _
                                    + "[" + sField + "] Memo;"
                    Else
                        If g_nDatabaseType = 1 Then
                            '           >1v0, Sql Server
                            sUpdate = "ALTER TABLE dbo.[" + sTable + "] ADD " _
                                        + "[" + sField + "] [NTEXT];"
                        End If
                    End If

                    BLLDF.ExecuteSQL(1, sUpdate)

                End If

            End If

            Return True

        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Adds Artdispqty to MLI001 as a double-precision number: DOUBLE on Access, FLOAT on SQL
    ''' Server. Check63 later fills this column.
    ''' </summary>
    Private Function Check60() As Boolean
        Dim UpdateItem As Boolean

        Dim SchemaView As DataView
        Dim SchemaRows() As DataRow

        Dim colName As String
        Dim strMessage As String = String.Empty
        Dim sCode As String = String.Empty
        Dim sTable As String = String.Empty
        Dim sField As String = String.Empty
        Dim sUpdate As String = String.Empty

        Dim viewStockMod As DataView

        SchemaView = Nothing

        UpdateItem = False

        Try

            sCode = "60"
            sTable = "MLI001"

            SchemaRows = SchemaTableT.Select("TABLE_NAME = 'MLI001'")
            If SchemaRows.Length > 0 Then

                SchemaRows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artdispqty'")
                UpdateItem = (SchemaRows.Length <= 0)
                If UpdateItem = True Then

                    sField = "Artdispqty"
                    ' Any nonzero database type takes the SQL Server form. No dbo prefix is
                    ' written, so the table name resolves through the connection's default schema.
                    If g_nDatabaseType = 0 Then
                        '           1v0, Access
                        sUpdate = "ALTER TABLE MLI001 ADD" _
                                    + " COLUMN " + "[" + sField + "] " + "DOUBLE;"

                    Else
                        '           > 1v0, Sql Server
                        sUpdate = "ALTER TABLE MLI001 ADD" _
                                    + " " + "[" + sField + "] " + "[FLOAT];"

                    End If

                    BLLDF.ExecuteSQL(1, sUpdate)

                End If

            End If

            Return True

        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Replays each article's MLI004 transactions into running balances, then stores the final
    ''' balance as the article's Artqtyonhand in MLI001, stamping the date and updater.
    ''' </summary>
    Private Function Check62() As Boolean
        Dim res As Boolean

        Dim dBalance As Double
        Dim n As Integer
        Dim i As Integer

        Dim SQLView As DataView
        Dim TIView As DataView
        Dim SQLStatement As String
        Dim sCode As String
        Dim sArtCode As String
        Dim sTable As String

        Dim cDF As quanoNex.CreateutField = Nothing

        Try

            sCode = "62"
            sTable = "MLI001"

            SQLStatement = "SELECT Artnum FROM MLI001"
            ' Every article in MLI001 is processed, one query per article for its transactions.
            SQLView = BLLDF.ExecuteDataTable(1, SQLStatement).DefaultView


            n = 0
            While n < SQLView.Count
                'update the balance of the last transaction to the stock level
                sArtCode = SQLView.Item(n).Item("Artnum").ToString
                ' TranNumber order matters because each rewritten balance is built from the one
                ' before it.
                SQLStatement = "SELECT MLI004.* FROM MLI004 "
                SQLStatement = SQLStatement & "WHERE ((MLI004.TranItemNumber='" & CheckForQuote(sArtCode) & "')) "
                SQLStatement = SQLStatement & "ORDER BY MLI004.TranNumber; "

                TIView = BLLDF.ExecuteDataTable(1, SQLStatement).DefaultView

                i = 0
                ' An article with no transaction rows is skipped entirely, so its Artqtyonhand is
                ' left as it was.
                If TIView.Count > 0 Then
                    'Initialize the Balance
                    dBalance = g_DataFunctions.GetValue(TIView.Item(i).Item("TranBalance").ToString, False)
                    'loop through the remainder of the Balance Entries
                    'for this Stock Item
                    For i = i + 1 To TIView.Count - 1

                        ' The first row's TranBalance is the starting point and is never
                        ' rewritten; the loop starts at index 1. Trace: first balance 10; a row
                        ' with 5 in and 2 out becomes 13; a row with 0 in and 4 out becomes 9;
                        ' Artqtyonhand is then set to 9. A new builder per row keeps the previous
                        ' row's fields out of this update.
                        cDF = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                        '       create where fields
                        Erase arrWhere
                        ' Erase clears the shared arrWhere field and ReDim Preserve then gives it
                        ' exactly one element, so each update filters on TranNumber alone.
                        ReDim Preserve arrWhere(0)
                        arrWhere(0).Name = "TranNumber"
                        ' TranNumber is inserted without quotes, so the comparison is written as a
                        ' numeric one.
                        arrWhere(0).Value = " = " & TIView.Item(i).Item("TranNumber").ToString
                        ' The new balance is computed here as the value written and again on the
                        ' next line to carry it forward. Both expressions must stay identical, or
                        ' the stored row and the carried total disagree.
                        cDF.SetSQLFields("TranBalance", CStr(dBalance + (g_DataFunctions.GetValue(TIView.Item(i).Item("TranInwards").ToString, False) - g_DataFunctions.GetValue(TIView.Item(i).Item("TranOutwards").ToString, False))), 0)
                        dBalance = dBalance + (g_DataFunctions.GetValue(TIView.Item(i).Item("TranInwards").ToString, False) - g_DataFunctions.GetValue(TIView.Item(i).Item("TranOutwards").ToString, False))
                        Erase arrField
                        arrField = cDF.GetSQLFields()
                        ' Each transaction row is written as soon as its balance is known, so a
                        ' failure partway leaves earlier rows of this article already rewritten.
                        BLLDF.UpdateData(1, arrField, "MLI004", arrWhere)
                    Next

                    ' After the loop, dBalance holds the last recomputed balance, or the first
                    ' row's stored balance when the article has only one transaction.
                    cDF = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                    '       create where fields
                    Erase arrWhere
                    ReDim Preserve arrWhere(0)
                    arrWhere(0).Name = "Artnum"
                    ' The article code passes through CheckForQuote before being placed between
                    ' single quotes in the filter, as in the transaction query above.
                    arrWhere(0).Value = " = '" & CheckForQuote(SQLView.Item(n).Item("Artnum").ToString) & "'"
                    cDF.SetSQLFields("Artqtyonhand", CStr(dBalance), 0)
                    ' Type code 2 writes the current date as a date-only value, and the next line
                    ' stamps the updater with type code 1 as text.
                    cDF.SetSQLFields("Date Updated", CStr(Today), 2) ' utDateOnly
                    cDF.SetSQLFields("Updated by", "NTSTCKPRO", 1)  'utText
                    Erase arrField
                    arrField = cDF.GetSQLFields()
                    BLLDF.UpdateData(1, arrField, "MLI001", arrWhere)
                End If

                n = n + 1
                ' Exit While stops at the same point as the While condition. The increment must
                ' come first, or the same article would be processed again.
                If n = SQLView.Count Then Exit While
            End While

            Return True


        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Recomputes each article's quantity on order and dispensable quantity in MLI001 from booked
    ''' purchase lines and order lines, using the Artdispqty column that Check60 adds.
    ''' </summary>
    Private Function Check63() As Boolean

        Dim res As Boolean

        Dim dBalance As Double
        Dim dInwards As Double
        Dim dOutwards As Double
        Dim n As Integer
        Dim i As Integer

        Dim SQLView2 As DataView
        Dim SQLView As DataView
        Dim TIView As DataView
        Dim SQLStatement As String
        Dim sArtCode As String
        Dim sTable As String

        Dim bStockItem As Boolean
        Dim bNoDispenseItem As Boolean

        Dim dQtyInwards As Double
        Dim dQtyOutwards As Double

        Dim cDF As quanoNex.CreateutField = Nothing

        Try

            SQLStatement = "SELECT Artnum, ArtStockItem, ArtNodispqty FROM MLI001 "
            SQLStatement = SQLStatement & ";"

            SQLView = BLLDF.ExecuteDataTable(1, SQLStatement).DefaultView

            n = 0
            While n < SQLView.Count

                ' Reset for each article, so an article with no matching lines gets 0 rather than
                ' the previous article's totals.
                dQtyInwards = 0
                dQtyOutwards = 0

                sArtCode = SQLView.Item(n).Item("Artnum").ToString

                ' Articles with a blank or whitespace-only code are skipped and their MLI001 row
                ' is not updated.
                If Trim(sArtCode) <> "" Then

                    SQLStatement = "SELECT  MLI003.Podartnum AS Artnum, "
                    SQLStatement = SQLStatement & "Sum(MLI003.PodOldqtyback) AS QtyInward "
                    SQLStatement = SQLStatement & "FROM MLI002 INNER JOIN MLI003 "
                    SQLStatement = SQLStatement & "ON MLI002.Pohnum=MLI003.Podnum "
                    ' Inward quantity counts only lines with a nonzero PodOldqtyback whose header
                    ' has PohBookedOK set and whose own Poditemok flag is set; the join links
                    ' MLI003 lines to MLI002 headers by number.
                    SQLStatement = SQLStatement & "WHERE  ((MLI003.PodOldqtyback<>0)) AND ((MLI002.PohBookedOK<>0)) "
                    'F0257883
                    SQLStatement = SQLStatement & "AND ((MLI003.Poditemok<>0)) "
                    'End of F0257883
                    SQLStatement = SQLStatement & "AND ((MLI003.Podartnum='" & CheckForQuote(sArtCode) & "')) "
                    SQLStatement = SQLStatement & "GROUP BY MLI003.Podartnum ;"

                    SQLView2 = BLLDF.ExecuteDataTable(1, SQLStatement).DefaultView

                    If SQLView2.Count > 0 Then
                        ' Grouping by the single article yields at most one row, so reading the
                        ' last row reads that total.
                        dQtyInwards = g_DataFunctions.GetValue(SQLView2.Item(SQLView2.Count - 1).Item("QtyInward").ToString, False)
                    End If

                    ' Outward quantity comes from MLO003 alone, with no header join, counting
                    ' lines with a nonzero OrdOldqtyback and the Ordartnumok flag set.
                    SQLStatement = "SELECT MLO003.Ordartnum AS Artnum, "
                    SQLStatement = SQLStatement & "Sum(MLO003.OrdOldqtyback) AS QtyOutward "
                    SQLStatement = SQLStatement & "FROM MLO003 "
                    SQLStatement = SQLStatement & "WHERE ((MLO003.OrdOldqtyback<>0)) "
                    'F0257883
                    SQLStatement = SQLStatement & "AND ((MLO003.Ordartnumok<>0)) "
                    'End of F0257883
                    SQLStatement = SQLStatement & "AND ((MLO003.Ordartnum='" & CheckForQuote(sArtCode) & "')) "
                    SQLStatement = SQLStatement & "GROUP BY MLO003.Ordartnum ;"

                    TIView = BLLDF.ExecuteDataTable(1, SQLStatement).DefaultView

                    If TIView.Count > 0 Then
                        dQtyOutwards = g_DataFunctions.GetValue(TIView.Item(TIView.Count - 1).Item("QtyOutward").ToString, False)
                    End If
                    bStockItem = g_DataFunctions.GetBoolean(SQLView.Item(n).Item("ArtStockItem").ToString)
                    ' ArtNodispqty decides below whether Artdispqty is written at all.
                    bNoDispenseItem = g_DataFunctions.GetBoolean(SQLView.Item(n).Item("ArtNodispqty").ToString)

                    ' A new builder per article ensures the field list holds only this article's
                    ' values.
                    cDF = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                    '       create where fields
                    Erase arrWhere
                    ReDim Preserve arrWhere(0)
                    arrWhere(0).Name = "Artnum"
                    arrWhere(0).Value = " = '" & CheckForQuote(SQLView.Item(n).Item("Artnum").ToString) & "'"

                    ' Example: 12 inward and 5 outward give Artdispqty 7 and Artqtyonorder 12.
                    ' When ArtNodispqty is set, only Artqtyonorder is written and Artdispqty keeps
                    ' its stored value.
                    If Not bNoDispenseItem Then
                        cDF.SetSQLFields("Artdispqty", CStr(dQtyInwards - dQtyOutwards), 0)

                    End If
                    ' Artqtyonorder receives the inward total alone, without subtracting the
                    ' outward quantity.
                    cDF.SetSQLFields("Artqtyonorder", CStr(dQtyInwards), 0)

                    Erase arrField
                    arrField = cDF.GetSQLFields()
                    BLLDF.UpdateData(1, arrField, "MLI001", arrWhere)
                End If

                n = n + 1
                If n = SQLView.Count Then Exit While
            End While

            Return True

        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Adds the Grpbudget double-precision column to MLI007 and then sets it to 0 on every existing
    ''' row.
    ''' </summary>
    Private Function Check64() As Boolean
        Dim UpdateItem As Boolean

        Dim SchemaView As DataView
        Dim SchemaRows() As DataRow

        Dim colName As String
        Dim strMessage As String = String.Empty
        Dim sCode As String = String.Empty
        Dim sTable As String = String.Empty
        Dim sField As String = String.Empty
        Dim sUpdate As String = String.Empty

        Dim viewStockMod As DataView

        SchemaView = Nothing

        UpdateItem = False

        Try

            sCode = "64"
            sTable = "MLI007"

            SchemaRows = SchemaTableT.Select("TABLE_NAME = 'MLI007'")
            If SchemaRows.Length > 0 Then

                SchemaRows = SchemaTableT.Select("TABLE_NAME = 'MLI007' AND COLUMN_NAME = 'Grpbudget'")
                UpdateItem = (SchemaRows.Length <= 0)
                If UpdateItem = True Then

                    sField = "Grpbudget"
                    If g_nDatabaseType = 0 Then
                        '           1v0, Access
                        sUpdate = "ALTER TABLE MLI007 ADD" _
                                    + " COLUMN " + "[" + sField + "] " + "DOUBLE;"

                    Else
                        '           > 1v0, Sql Server
                        sUpdate = "ALTER TABLE MLI007 ADD" _
                                    + " " + "[" + sField + "] " + "[FLOAT];"

                    End If

                    ' Like Check60, any nonzero database type uses the SQL Server form without a
                    ' dbo prefix.
                    BLLDF.ExecuteSQL(1, sUpdate)

                    ' The UPDATE must follow the ALTER, because the new column is NULL on existing
                    ' rows until this statement sets each one to 0. The UPDATE has no type branch,
                    ' so the same statement runs on both engines.
                    sUpdate = "UPDATE MLI007 SET MLI007.Grpbudget=0;"
                    BLLDF.ExecuteSQL(1, sUpdate)

                End If

            End If

            Return True

        Catch ex As Exception
        End Try
    End Function

End Class
