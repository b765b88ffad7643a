' These methods bring an existing database schema up to date, one numbered step per method, by
' adding columns that are not there yet. Each method first looks in dtColumn, which holds
' TABLE_NAME and COLUMN_NAME rows describing the current schema, and only acts when the table is
' listed but a probe column is not. It then builds an ALTER TABLE statement in Access or SQL
' Server syntax, chosen by g_nDatabaseType, and runs it through BLLDF.ExecuteSQL. dtColumn,
' g_nDatabaseType and BLLDF must all be set up before any check runs. No method writes back to
' dtColumn, so its rows still describe the schema as it was when it was loaded. Each method
' returns True whether or not it changed anything, and False when any exception is raised.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports melraNo
Imports fenmeTia.convertFunctions
Imports fenmeTia.FileFunctions
Imports fenmeTia.GeneralFunctions
Imports fenmeTia.StringFunctions
Imports vallaTro
Imports calsaVel

Partial Public Class ctsOrder

#Region " Checks "

    ''' <summary>
    ''' Adds four integer columns and two 50-character text columns to "Wohnwagen Schutzdach2". The
    ''' text columns are added only when "Textfield1" is missing. For example, if the table already
    ''' has "Feld vo" but not "Textfield1", only Textfield1 and Textfield2 are added.
    ''' </summary>
    Private Function Check113() As Boolean

        ' Set when the probe column "Feld vo" is missing. It controls all four integer columns as
        ' one group.
        Dim bFeldNeu As Boolean = False
        ' Set when the probe column "Textfield1" is missing. It controls Textfield1 and Textfield2
        ' together.
        Dim bFelderNeu As Boolean = False
#Region " Declarations "

        Dim cDatabaseUpgradeNo As String = String.Empty
        Dim cSourceTable As String = String.Empty
        Dim cTargetTable As String = String.Empty
        Dim cFieldname As String = String.Empty
        Dim cCommand As String = ""
        Dim DV As DataView

        DV = Nothing
#End Region

        Try
            cDatabaseUpgradeNo = "113"
            cTargetTable = "Wohnwagen Schutzdach2"
            ' The DataTable.Select filter returns no rows when the table is not listed in
            ' dtColumn. In that case the whole step is skipped and the method still returns True.
            Dim dr As DataRow() = dtColumn.Select("TABLE_NAME = '" & "Wohnwagen Schutzdach2" & "'")
            If dr.Length > 0 Then
                ' Only "Feld vo" is probed. If it exists, "Feld hi" and both "Abstutzung" columns
                ' are not added, even when some of them are absent.
                dr = dtColumn.Select("TABLE_NAME = '" & "Wohnwagen Schutzdach2" & "' AND COLUMN_NAME = '" & "Feld vo" & "'")
                If dr.Length <= 0 Then
                    bFeldNeu = True
                End If
                dr = dtColumn.Select("TABLE_NAME = '" & "Wohnwagen Schutzdach2" & "' AND COLUMN_NAME = '" & "Textfield1" & "'")
                If dr.Length <= 0 Then
                    bFelderNeu = True
                End If

                ' The four statements run one after another. If one throws, the later ones are not
                ' run and the method returns False, but the columns already added stay in place.
                If bFeldNeu Then

                    cFieldname = "Feld vo"
                    ' Access syntax uses ADD COLUMN with type LONG. SQL Server syntax qualifies
                    ' the table with dbo and uses ADD with [int]. In both, the square brackets let
                    ' names with spaces, such as "Wohnwagen Schutzdach2", be used as identifiers.
                    If g_nDatabaseType = DatabaseType.Access Then
                        cCommand = "ALTER TABLE [" & cTargetTable & "] ADD COLUMN [" & cFieldname & "] LONG;"
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
                        cCommand = "ALTER TABLE dbo.[" & cTargetTable & "] ADD [" & cFieldname & "] [int];"
                    End If
                    ' The command is built again for every column because cFieldname changes. Each
                    ' ALTER is a separate call to ExecuteSQL.
                    BLLDF.ExecuteSQL(ExecuteSQLMode.NotDefined, cCommand)

                    cFieldname = "Feld hi"
                    If g_nDatabaseType = DatabaseType.Access Then
                        cCommand = "ALTER TABLE [" & cTargetTable & "] ADD COLUMN [" & cFieldname & "] LONG;"
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
                        cCommand = "ALTER TABLE dbo.[" & cTargetTable & "] ADD [" & cFieldname & "] [int];"
                    End If
                    BLLDF.ExecuteSQL(ExecuteSQLMode.NotDefined, cCommand)

                    cFieldname = "Abstutzung vo"
                    If g_nDatabaseType = DatabaseType.Access Then
                        cCommand = "ALTER TABLE [" & cTargetTable & "] ADD COLUMN [" & cFieldname & "] LONG;"
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
                        cCommand = "ALTER TABLE dbo.[" & cTargetTable & "] ADD [" & cFieldname & "] [int];"
                    End If
                    BLLDF.ExecuteSQL(ExecuteSQLMode.NotDefined, cCommand)
                    cFieldname = "Abstutzung hi"
                    If g_nDatabaseType = DatabaseType.Access Then
                        cCommand = "ALTER TABLE [" & cTargetTable & "] ADD COLUMN [" & cFieldname & "] LONG;"
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
                        cCommand = "ALTER TABLE dbo.[" & cTargetTable & "] ADD [" & cFieldname & "] [int];"
                    End If
                    BLLDF.ExecuteSQL(ExecuteSQLMode.NotDefined, cCommand)

                End If

                If bFelderNeu Then

                    ' TEXT(50) in Access and NVARCHAR(50) in SQL Server both give a 50-character
                    ' text column. The SQL Server form has no trailing semicolon, which T-SQL
                    ' accepts either way.
                    cFieldname = "Textfield1"
                    If g_nDatabaseType = DatabaseType.Access Then
                        cCommand = "ALTER TABLE [" & cTargetTable & "] ADD COLUMN [" & cFieldname & "] TEXT(50);"
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
                        cCommand = "ALTER TABLE dbo.[" & cTargetTable & "] ADD [" & cFieldname & "] [NVARCHAR](50)"
                    End If
                    BLLDF.ExecuteSQL(ExecuteSQLMode.NotDefined, cCommand)

                    cFieldname = "Textfield2"
                    If g_nDatabaseType = DatabaseType.Access Then
                        cCommand = "ALTER TABLE [" & cTargetTable & "] ADD COLUMN [" & cFieldname & "] TEXT(50);"
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
                        cCommand = "ALTER TABLE dbo.[" & cTargetTable & "] ADD [" & cFieldname & "] [NVARCHAR](50)"
                    End If
                    BLLDF.ExecuteSQL(ExecuteSQLMode.NotDefined, cCommand)

                End If

            End If

            ' Reached both after adding columns and when nothing needed adding, so True does not
            ' show whether the schema changed.
            Return True

        Catch Exc As Exception
            ' The exception is not passed on. The caller learns only that the step failed, not
            ' which statement failed.
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Works the same way as the check for "Wohnwagen Schutzdach2", but on "Wohnwagen Schutzdach3".
    ''' It adds the same four integer columns and two text columns.
    ''' </summary>
    Private Function Check114() As Boolean

        Dim bFeldNeu As Boolean = False
        Dim bFelderNeu As Boolean = False
#Region " Declarations "

        Dim cDatabaseUpgradeNo As String = String.Empty
        Dim cSourceTable As String = String.Empty
        Dim cTargetTable As String = String.Empty
        Dim cFieldname As String = String.Empty
        Dim cCommand As String = ""
        Dim DV As DataView

        DV = Nothing
#End Region

        Try
            cDatabaseUpgradeNo = "114"
            cTargetTable = "Wohnwagen Schutzdach3"
            ' With no rows for "Wohnwagen Schutzdach3" in dtColumn, nothing is altered and the
            ' method returns True.
            Dim dr As DataRow() = dtColumn.Select("TABLE_NAME = '" & "Wohnwagen Schutzdach3" & "'")
            If dr.Length > 0 Then
                ' "Feld vo" stands in for all four integer columns. The columns "Feld hi",
                ' "Abstutzung vo" and "Abstutzung hi" are not checked on their own.
                dr = dtColumn.Select("TABLE_NAME = '" & "Wohnwagen Schutzdach3" & "' AND COLUMN_NAME = '" & "Feld vo" & "'")
                If dr.Length <= 0 Then
                    bFeldNeu = True
                End If
                dr = dtColumn.Select("TABLE_NAME = '" & "Wohnwagen Schutzdach3" & "' AND COLUMN_NAME = '" & "Textfield1" & "'")
                If dr.Length <= 0 Then
                    bFelderNeu = True
                End If

                ' The order of the ALTER statements matters only on failure. An exception partway
                ' through leaves the earlier columns added and the later ones missing.
                If bFeldNeu Then

                    cFieldname = "Feld vo"
                    If g_nDatabaseType = DatabaseType.Access Then
                        cCommand = "ALTER TABLE [" & cTargetTable & "] ADD COLUMN [" & cFieldname & "] LONG;"
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
                        cCommand = "ALTER TABLE dbo.[" & cTargetTable & "] ADD [" & cFieldname & "] [int];"
                    End If
                    BLLDF.ExecuteSQL(ExecuteSQLMode.NotDefined, cCommand)

                    cFieldname = "Feld hi"
                    If g_nDatabaseType = DatabaseType.Access Then
                        cCommand = "ALTER TABLE [" & cTargetTable & "] ADD COLUMN [" & cFieldname & "] LONG;"
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
                        cCommand = "ALTER TABLE dbo.[" & cTargetTable & "] ADD [" & cFieldname & "] [int];"
                    End If
                    BLLDF.ExecuteSQL(ExecuteSQLMode.NotDefined, cCommand)

                    cFieldname = "Abstutzung vo"
                    If g_nDatabaseType = DatabaseType.Access Then
                        cCommand = "ALTER TABLE [" & cTargetTable & "] ADD COLUMN [" & cFieldname & "] LONG;"
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
                        cCommand = "ALTER TABLE dbo.[" & cTargetTable & "] ADD [" & cFieldname & "] [int];"
                    End If
                    BLLDF.ExecuteSQL(ExecuteSQLMode.NotDefined, cCommand)
                    cFieldname = "Abstutzung hi"
                    If g_nDatabaseType = DatabaseType.Access Then
                        cCommand = "ALTER TABLE [" & cTargetTable & "] ADD COLUMN [" & cFieldname & "] LONG;"
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
                        cCommand = "ALTER TABLE dbo.[" & cTargetTable & "] ADD [" & cFieldname & "] [int];"
                    End If
                    BLLDF.ExecuteSQL(ExecuteSQLMode.NotDefined, cCommand)

                End If

                ' Independent of the integer group, so a table can receive only the text columns
                ' or only the integer columns.
                If bFelderNeu Then

                    cFieldname = "Textfield1"
                    If g_nDatabaseType = DatabaseType.Access Then
                        cCommand = "ALTER TABLE [" & cTargetTable & "] ADD COLUMN [" & cFieldname & "] TEXT(50);"
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
                        cCommand = "ALTER TABLE dbo.[" & cTargetTable & "] ADD [" & cFieldname & "] [NVARCHAR](50)"
                    End If
                    BLLDF.ExecuteSQL(ExecuteSQLMode.NotDefined, cCommand)

                    cFieldname = "Textfield2"
                    If g_nDatabaseType = DatabaseType.Access Then
                        cCommand = "ALTER TABLE [" & cTargetTable & "] ADD COLUMN [" & cFieldname & "] TEXT(50);"
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
                        cCommand = "ALTER TABLE dbo.[" & cTargetTable & "] ADD [" & cFieldname & "] [NVARCHAR](50)"
                    End If
                    BLLDF.ExecuteSQL(ExecuteSQLMode.NotDefined, cCommand)

                End If

            End If

            ' True covers both the altered and the unchanged case.
            Return True
        Catch Exc As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Adds Textfield1 and Textfield2 as 50-character text columns to "ObjectInfo". It does this
    ''' only when the table is listed in dtColumn and "Textfield1" is not.
    ''' </summary>
    Private Function Check115() As Boolean

        Dim bFelderNeu As Boolean = False
#Region " Declarations "

        Dim cDatabaseUpgradeNo As String = String.Empty
        Dim cSourceTable As String = String.Empty
        Dim cTargetTable As String = String.Empty
        Dim cFieldname As String = String.Empty
        Dim cCommand As String = ""
        Dim DV As DataView

        DV = Nothing
#End Region
        Try
            cDatabaseUpgradeNo = "115"
            cTargetTable = "ObjectInfo"
            Dim dr As DataRow() = dtColumn.Select("TABLE_NAME = '" & "ObjectInfo" & "'")
            If dr.Length > 0 Then
                ' Only "Textfield1" is probed. If it exists, "Textfield2" is not added, even when
                ' it is absent.
                dr = dtColumn.Select("TABLE_NAME = '" & "ObjectInfo" & "' AND COLUMN_NAME = '" & "Textfield1" & "'")
                If dr.Length <= 0 Then
                    bFelderNeu = True
                End If
                If bFelderNeu Then

                    cFieldname = "Textfield1"
                    If g_nDatabaseType = DatabaseType.Access Then
                        cCommand = "ALTER TABLE [" & cTargetTable & "] ADD COLUMN [" & cFieldname & "] TEXT(50);"
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
                        cCommand = "ALTER TABLE dbo.[" & cTargetTable & "] ADD [" & cFieldname & "] [NVARCHAR](50)"
                    End If
                    ' If adding Textfield1 throws, Textfield2 is never attempted and the method
                    ' returns False.
                    BLLDF.ExecuteSQL(ExecuteSQLMode.NotDefined, cCommand)

                    cFieldname = "Textfield2"
                    If g_nDatabaseType = DatabaseType.Access Then
                        cCommand = "ALTER TABLE [" & cTargetTable & "] ADD COLUMN [" & cFieldname & "] TEXT(50);"
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
                        cCommand = "ALTER TABLE dbo.[" & cTargetTable & "] ADD [" & cFieldname & "] [NVARCHAR](50)"
                    End If
                    BLLDF.ExecuteSQL(ExecuteSQLMode.NotDefined, cCommand)

                End If

            End If

            Return True
        Catch Exc As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Adds Textfield1 and Textfield2 as 50-character text columns to "Zelt Ist Zust". It uses the
    ''' same probe-then-alter pattern as the ObjectInfo check.
    ''' </summary>
    Private Function Check116() As Boolean

        Dim bFelderNeu As Boolean = False
#Region " Declarations "

        Dim cDatabaseUpgradeNo As String = String.Empty
        Dim cSourceTable As String = String.Empty
        Dim cTargetTable As String = String.Empty
        Dim cFieldname As String = String.Empty
        Dim cCommand As String = ""
        Dim DV As DataView

        DV = Nothing
#End Region
        Try
            cDatabaseUpgradeNo = "116"
            cTargetTable = "Zelt Ist Zust"
            Dim dr As DataRow() = dtColumn.Select("TABLE_NAME = '" & "Zelt Ist Zust" & "'")
            If dr.Length > 0 Then
                ' The presence of "Textfield1" decides for both text columns.
                dr = dtColumn.Select("TABLE_NAME = '" & "Zelt Ist Zust" & "' AND COLUMN_NAME = '" & "Textfield1" & "'")
                If dr.Length <= 0 Then
                    bFelderNeu = True
                End If
                If bFelderNeu Then

                    cFieldname = "Textfield1"
                    If g_nDatabaseType = DatabaseType.Access Then
                        cCommand = "ALTER TABLE [" & cTargetTable & "] ADD COLUMN [" & cFieldname & "] TEXT(50);"
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
                        cCommand = "ALTER TABLE dbo.[" & cTargetTable & "] ADD [" & cFieldname & "] [NVARCHAR](50)"
                    End If
                    ' The table name contains spaces, so the square brackets in both SQL dialects
                    ' are required for the statement to parse.
                    BLLDF.ExecuteSQL(ExecuteSQLMode.NotDefined, cCommand)

                    cFieldname = "Textfield2"
                    If g_nDatabaseType = DatabaseType.Access Then
                        cCommand = "ALTER TABLE [" & cTargetTable & "] ADD COLUMN [" & cFieldname & "] TEXT(50);"
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
                        cCommand = "ALTER TABLE dbo.[" & cTargetTable & "] ADD [" & cFieldname & "] [NVARCHAR](50)"
                    End If
                    BLLDF.ExecuteSQL(ExecuteSQLMode.NotDefined, cCommand)

                End If

            End If

            Return True
        Catch Exc As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Adds Textfield1 and Textfield2 as 50-character text columns to "Wohnmobil Ist Zustand" when
    ''' "Textfield1" is missing there.
    ''' </summary>
    Private Function Check117() As Boolean

        Dim bFelderNeu As Boolean = False
#Region " Declarations "

        Dim cDatabaseUpgradeNo As String = String.Empty
        Dim cSourceTable As String = String.Empty
        Dim cTargetTable As String = String.Empty
        Dim cFieldname As String = String.Empty
        Dim cCommand As String = ""
        Dim DV As DataView

        DV = Nothing
#End Region
        Try
            cDatabaseUpgradeNo = "117"
            cTargetTable = "Wohnmobil Ist Zustand"
            Dim dr As DataRow() = dtColumn.Select("TABLE_NAME = '" & "Wohnmobil Ist Zustand" & "'")
            If dr.Length > 0 Then
                ' A missing "Textfield1" is taken to mean that both text columns are missing.
                dr = dtColumn.Select("TABLE_NAME = '" & "Wohnmobil Ist Zustand" & "' AND COLUMN_NAME = '" & "Textfield1" & "'")
                If dr.Length <= 0 Then
                    bFelderNeu = True
                End If
                If bFelderNeu Then

                    cFieldname = "Textfield1"
                    If g_nDatabaseType = DatabaseType.Access Then
                        cCommand = "ALTER TABLE [" & cTargetTable & "] ADD COLUMN [" & cFieldname & "] TEXT(50);"
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
                        cCommand = "ALTER TABLE dbo.[" & cTargetTable & "] ADD [" & cFieldname & "] [NVARCHAR](50)"
                    End If
                    ' Each ExecuteSQL call is made in the NotDefined mode, the same as in every
                    ' other check.
                    BLLDF.ExecuteSQL(ExecuteSQLMode.NotDefined, cCommand)

                    cFieldname = "Textfield2"
                    If g_nDatabaseType = DatabaseType.Access Then
                        cCommand = "ALTER TABLE [" & cTargetTable & "] ADD COLUMN [" & cFieldname & "] TEXT(50);"
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
                        cCommand = "ALTER TABLE dbo.[" & cTargetTable & "] ADD [" & cFieldname & "] [NVARCHAR](50)"
                    End If
                    BLLDF.ExecuteSQL(ExecuteSQLMode.NotDefined, cCommand)

                End If

            End If

            Return True
        Catch Exc As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Adds a 250-character "Formula" text column to MLO003, MLO003A and MLO003SET, each one only
    ''' if that table lacks it. Only MLO003 is checked for existence as a table. Its presence gates
    ''' all three additions.
    ''' </summary>
    Private Function Check119() As Boolean

        Dim bFeldNeu As Boolean = False
        Dim bFelderNeu As Boolean = False
        Dim bTableNeu As Boolean = False
#Region " Declarations "

        Dim cDatabaseUpgradeNo As String = String.Empty
        Dim cSourceTable As String = String.Empty
        Dim cTargetTable As String = String.Empty
        Dim cFieldname As String = String.Empty
        Dim cCommand As String = ""
        Dim DV As DataView

        DV = Nothing
#End Region
        Try
            cDatabaseUpgradeNo = "119"


            ' If MLO003 is not listed in dtColumn, none of the three tables is touched and the
            ' method returns True.
            Dim drw As DataRow() = dtColumn.Select("TABLE_NAME = '" & "MLO003" & "'")
            If drw.Length > 0 Then
                drw = dtColumn.Select("TABLE_NAME = '" & "MLO003" & "' AND COLUMN_NAME = '" & "Formula" & "'")
                If drw.Length <= 0 Then
                    bFeldNeu = True
                End If

                ' This lookup filters on both table and column. So it also finds no rows when
                ' MLO003A has no entries at all, and then bFelderNeu is set just as if only the
                ' column were missing.
                drw = dtColumn.Select("TABLE_NAME = '" & "MLO003A" & "' AND COLUMN_NAME = '" & "Formula" & "'")
                If drw.Length <= 0 Then
                    bFelderNeu = True
                End If
                ' Here bTableNeu only marks that MLO003SET lacks "Formula". It leads to a column
                ' being added, not a table being created.
                drw = dtColumn.Select("TABLE_NAME = '" & "MLO003SET" & "' AND COLUMN_NAME = '" & "Formula" & "'")
                If drw.Length <= 0 Then
                    bTableNeu = True
                End If

                ' Each of the three flags is handled separately. For example, if only MLO003A
                ' lacks "Formula", just one ALTER is run.
                If bFeldNeu = True Then

                    'MLO003
                    cTargetTable = "MLO003"
                    cFieldname = "Formula"

                    If g_nDatabaseType = DatabaseType.Access Then
                        ' TEXT(250) and NVARCHAR(250) both give up to 250 characters. The SQL
                        ' Server form again omits the semicolon.
                        cCommand = "ALTER TABLE [" & cTargetTable & "] ADD COLUMN [" & cFieldname & "] TEXT(250);"
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
                        cCommand = "ALTER TABLE dbo.[" & cTargetTable & "] ADD [" & cFieldname & "] [NVARCHAR](250)"
                    End If
                    BLLDF.ExecuteSQL(ExecuteSQLMode.NotDefined, cCommand)

                End If

                ' cTargetTable is reassigned before each block, so every statement names the table
                ' its own flag refers to.
                If bFelderNeu = True Then

                    'MLO003A
                    cTargetTable = "MLO003A"
                    cFieldname = "Formula"

                    If g_nDatabaseType = DatabaseType.Access Then
                        cCommand = "ALTER TABLE [" & cTargetTable & "] ADD COLUMN [" & cFieldname & "] TEXT(250);"
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
                        cCommand = "ALTER TABLE dbo.[" & cTargetTable & "] ADD [" & cFieldname & "] [NVARCHAR](250)"
                    End If
                    ' If this statement throws, for instance because the table named in
                    ' cTargetTable is not present, the MLO003SET block is skipped and the method
                    ' returns False.
                    BLLDF.ExecuteSQL(ExecuteSQLMode.NotDefined, cCommand)

                End If

                ' Handled last, so it is reached only if both earlier blocks either were skipped
                ' or ran without throwing.
                If bTableNeu = True Then

                    'MLO003SET
                    cTargetTable = "MLO003SET"
                    cFieldname = "Formula"

                    If g_nDatabaseType = DatabaseType.Access Then
                        cCommand = "ALTER TABLE [" & cTargetTable & "] ADD COLUMN [" & cFieldname & "] TEXT(250);"
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
                        cCommand = "ALTER TABLE dbo.[" & cTargetTable & "] ADD [" & cFieldname & "] [NVARCHAR](250)"
                    End If
                    BLLDF.ExecuteSQL(ExecuteSQLMode.NotDefined, cCommand)

                End If

            End If

            ' Returned after any combination of the three blocks, including none of them.
            Return True


        Catch Exc As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Adds a 10-character "ArtikelType" text column to MLO003 and MLO003A, each only where it is
    ''' missing. The step is gated by MLO003 being listed in dtColumn.
    ''' </summary>
    Private Function Check120() As Boolean

        Dim bFeldNeu As Boolean = False
        Dim bFelderNeu As Boolean = False
#Region " Declarations "

        Dim cDatabaseUpgradeNo As String = String.Empty
        Dim cSourceTable As String = String.Empty
        Dim cTargetTable As String = String.Empty
        Dim cFieldname As String = String.Empty
        Dim cCommand As String = ""
        Dim DV As DataView

        DV = Nothing
#End Region
        Try
            cDatabaseUpgradeNo = "120"


            Dim drw As DataRow() = dtColumn.Select("TABLE_NAME = '" & "MLO003" & "'")
            If drw.Length > 0 Then
                ' A missing "ArtikelType" in MLO003 sets bFeldNeu. An existing column leaves it
                ' False, so MLO003 is not altered.
                drw = dtColumn.Select("TABLE_NAME = '" & "MLO003" & "' AND COLUMN_NAME = '" & "ArtikelType" & "'")
                If drw.Length <= 0 Then
                    bFeldNeu = True
                End If

                ' MLO003A's presence as a table is not checked. A table with no rows in dtColumn
                ' also yields zero rows here and sets bFelderNeu.
                drw = dtColumn.Select("TABLE_NAME = '" & "MLO003A" & "' AND COLUMN_NAME = '" & "ArtikelType" & "'")
                If drw.Length <= 0 Then
                    bFelderNeu = True
                End If

                If bFeldNeu = True Then

                    cTargetTable = "MLO003"
                    cFieldname = "ArtikelType"

                    If g_nDatabaseType = DatabaseType.Access Then
                        ' The width is 10 characters in both dialects: TEXT(10) in Access and
                        ' NVARCHAR(10) in SQL Server.
                        cCommand = "ALTER TABLE [" & cTargetTable & "] ADD COLUMN [" & cFieldname & "] TEXT(10);"
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
                        cCommand = "ALTER TABLE dbo.[" & cTargetTable & "] ADD [" & cFieldname & "] [NVARCHAR](10)"
                    End If
                    BLLDF.ExecuteSQL(ExecuteSQLMode.NotDefined, cCommand)

                End If

                ' Runs after the MLO003 block. An exception there prevents this block from running
                ' and leads to False.
                If bFelderNeu = True Then

                    cTargetTable = "MLO003A"
                    cFieldname = "ArtikelType"

                    If g_nDatabaseType = DatabaseType.Access Then
                        cCommand = "ALTER TABLE [" & cTargetTable & "] ADD COLUMN [" & cFieldname & "] TEXT(10);"
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
                        cCommand = "ALTER TABLE dbo.[" & cTargetTable & "] ADD [" & cFieldname & "] [NVARCHAR](10)"
                    End If
                    BLLDF.ExecuteSQL(ExecuteSQLMode.NotDefined, cCommand)

                End If

            End If


            ' True means only that no exception occurred, whether zero, one or two columns were
            ' added.
            Return True


        Catch Exc As Exception
            Return False
        End Try

    End Function

#End Region

End Class
