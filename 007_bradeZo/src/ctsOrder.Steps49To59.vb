' Adds missing columns and indexes to an existing database as upgrade steps 49 to 59, one private
' Check function per step. Each step first looks up the cached schema rows in dtColumn or dtIndex
' to decide whether the change is still needed. It then builds DDL text in one of two dialects
' chosen by g_nDatabaseType: 0 uses Access-style types such as SHORT, LONG, TEXT(n) and MEMO, and
' 1 uses SQL Server types with a dbo. prefix or NONCLUSTERED indexes. Each statement goes to
' BLLDF.ExecuteSQL. A step returns True only when its Try block runs to the end; an exception
' leaves the result at False.
Option Strict Off
Option Explicit On

Imports vallaTro
Imports fennoNex
Partial Public Class ctsOrder

    ''' <summary>
    ''' Adds a small-integer Ordloc column to MLO003 and to MLO003A. Only MLO003's column rows are
    ''' checked, so MLO003A is altered on the outcome of that same check.
    ''' </summary>
    Private Function Check49() As Boolean

        Dim bCheckOK As Boolean
        Dim dvwTableData As DataView
        Dim drwTableData As DataRow()
        Dim sKeyValue As String
        Dim sKeyName As String
        Dim sText As String = String.Empty
        Dim sTable As String = String.Empty
        Dim sColumn As String = String.Empty
        Dim sSQL As String = ""

        dvwTableData = Nothing

        Try

            sKeyValue = "49"
            sTable = "MLO003"
            ' The first Select asks whether the table appears in dtColumn at all. With no rows,
            ' nothing is altered and the step still returns True.
            drwTableData = dtColumn.Select("TABLE_NAME = 'MLO003'")
            If drwTableData.Length > 0 Then
                drwTableData = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'Ordloc'")
                ' An empty result means Ordloc is missing, so the ALTER is needed; if a row
                ' exists, bCheckOK stays at its default False and the step does nothing.
                If drwTableData.Length <= 0 Then
                    bCheckOK = True
                End If
                If bCheckOK Then
                    sText = "Adding Field"
                    sColumn = "Ordloc"
                    ' Dialect 0 uses ADD COLUMN with the SHORT type, and dialect 1 uses ADD with
                    ' the SMALLINT type on the dbo-qualified table. The brackets allow table names
                    ' that contain spaces.
                    If (g_nDatabaseType = 0) Then
                        sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sColumn & "] SHORT;"
                    ElseIf (g_nDatabaseType = 1) Then
                        sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sColumn & "] [SMALLINT];"
                    End If
                    Call BLLDF.ExecuteSQL(Process.ePurgeProcessing, sSQL)
                    ' sTable is overwritten here, so the second statement targets MLO003A while
                    ' reusing the same column name and type.
                    sTable = "MLO003A"
                    sColumn = "Ordloc"
                    If (g_nDatabaseType = 0) Then
                        sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sColumn & "] SHORT;"
                    ElseIf (g_nDatabaseType = 1) Then
                        sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sColumn & "] [SMALLINT];"
                    End If
                    Call BLLDF.ExecuteSQL(Process.ePurgeProcessing, sSQL)
                End If
            End If


            ' This is reached only if neither ExecuteSQL call threw; otherwise the empty Catch
            ' leaves the function value at False.
            Check49 = True

        Catch Ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds a UseSelectedPrinter bit flag to the "Report Names" table when that table is known and
    ''' lacks the column.
    ''' </summary>
    Private Function Check50() As Boolean

        Dim bCheckOK As Boolean
        Dim dvwTableData As DataView
        Dim drwTableData As DataRow()
        Dim sKeyValue As String
        Dim sKeyName As String
        Dim sText As String = String.Empty
        Dim sTable As String = String.Empty
        Dim sColumn As String = String.Empty
        Dim sSQL As String = ""

        dvwTableData = Nothing

        Try

            sKeyValue = "50"
            sTable = "Report Names"
            drwTableData = dtColumn.Select("TABLE_NAME = 'Report Names'")
            If drwTableData.Length > 0 Then
                drwTableData = dtColumn.Select("TABLE_NAME = 'Report Names' AND COLUMN_NAME = 'UseSelectedPrinter'")
                If drwTableData.Length <= 0 Then
                    bCheckOK = True
                End If
                If bCheckOK Then
                    sText = "Adding Field"
                    sColumn = "UseSelectedPrinter"
                    ' The dialects differ in nullability. Dialect 0 adds a nullable bit with
                    ' default 0, while dialect 1 adds NOT NULL DEFAULT 0, so SQL Server fills 0
                    ' into every existing row.
                    If (g_nDatabaseType = 0) Then
                        sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sColumn & "] BIT DEFAULT 0 NULL;"
                    ElseIf (g_nDatabaseType = 1) Then
                        sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sColumn & "] [bit] NOT NULL DEFAULT 0;"
                    End If
                    Call BLLDF.ExecuteSQL(Process.ePurgeProcessing, sSQL)
                End If
            End If


            Check50 = True

        Catch Ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds the pair Orhdeltext (30-character text) and Orhdelflag (bit, default 0) to MLO002 and
    ''' to MLO002A. All four statements depend on one test: whether Orhdeltext is missing from
    ''' MLO002.
    ''' </summary>
    Private Function Check51() As Boolean

        Dim bCheckOK As Boolean
        Dim dvwTableData As DataView
        Dim drwTableData As DataRow()
        Dim sKeyValue As String
        Dim sKeyName As String
        Dim sText As String = String.Empty
        Dim sTable As String = String.Empty
        Dim sColumn As String = String.Empty
        Dim sSQL As String = ""

        dvwTableData = Nothing

        Try

            sKeyValue = "51"

            sTable = "MLO002"
            drwTableData = dtColumn.Select("TABLE_NAME = 'MLO002'")
            If drwTableData.Length > 0 Then
                drwTableData = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Orhdeltext'")
                If drwTableData.Length <= 0 Then
                    bCheckOK = True
                End If
                If bCheckOK Then
                    sText = "Adding Field"
                    sColumn = "Orhdeltext"
                    If (g_nDatabaseType = 0) Then
                        sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sColumn & "] TEXT(30);"
                    ElseIf (g_nDatabaseType = 1) Then
                        sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sColumn & "] [NVARCHAR](30)"
                    End If
                    Call BLLDF.ExecuteSQL(Process.ePurgeProcessing, sSQL)
                    ' Orhdelflag is not looked up on its own; it is added only together with
                    ' Orhdeltext.
                    sColumn = "Orhdelflag"
                    If (g_nDatabaseType = 0) Then
                        sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sColumn & "] BIT DEFAULT 0 NULL;"
                    ElseIf (g_nDatabaseType = 1) Then
                        sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sColumn & "] [bit] NOT NULL DEFAULT 0;"
                    End If
                    Call BLLDF.ExecuteSQL(Process.ePurgeProcessing, sSQL)
                    ' Switching sTable here makes the same two statements run against MLO002A. If
                    ' an earlier ExecuteSQL throws, control jumps to the Catch and these later
                    ' statements are skipped.
                    sTable = "MLO002A"
                    sColumn = "Orhdeltext"
                    If (g_nDatabaseType = 0) Then
                        sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sColumn & "] TEXT(30);"
                    ElseIf (g_nDatabaseType = 1) Then
                        sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sColumn & "] [NVARCHAR](30)"
                    End If
                    Call BLLDF.ExecuteSQL(Process.ePurgeProcessing, sSQL)
                    sColumn = "Orhdelflag"
                    If (g_nDatabaseType = 0) Then
                        sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sColumn & "] BIT DEFAULT 0 NULL;"
                    ElseIf (g_nDatabaseType = 1) Then
                        sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sColumn & "] [bit] NOT NULL DEFAULT 0;"
                    End If
                    Call BLLDF.ExecuteSQL(Process.ePurgeProcessing, sSQL)
                End If
            End If
            Check51 = True

        Catch Ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds a BESRPrinted bit flag, default 0, to the "Single Invoice" table when that table is
    ''' known and lacks the column.
    ''' </summary>
    Private Function Check52() As Boolean

        Dim bCheckOK As Boolean
        Dim dvwTableData As DataView
        Dim drwTableData As DataRow()
        Dim sKeyValue As String
        Dim sKeyName As String
        Dim sText As String = String.Empty
        Dim sTable As String = String.Empty
        Dim sColumn As String = String.Empty
        Dim sSQL As String = ""

        dvwTableData = Nothing

        Try

            sKeyValue = "52"

            sTable = "Single Invoice"
            drwTableData = dtColumn.Select("TABLE_NAME = 'Single Invoice'")
            If drwTableData.Length > 0 Then
                drwTableData = dtColumn.Select("TABLE_NAME = 'Single Invoice' AND COLUMN_NAME = 'BESRPrinted'")
                If drwTableData.Length <= 0 Then
                    bCheckOK = True
                End If
                If bCheckOK Then
                    sText = "Adding Field"
                    sColumn = "BESRPrinted"
                    If (g_nDatabaseType = 0) Then
                        sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sColumn & "] BIT DEFAULT 0 NULL;"
                    ElseIf (g_nDatabaseType = 1) Then
                        sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sColumn & "] [bit] NOT NULL DEFAULT 0;"
                    End If
                    Call BLLDF.ExecuteSQL(Process.ePurgeProcessing, sSQL)
                End If
            End If

            ' Like the other steps, this returns True even when the table was absent and nothing
            ' was executed.
            Check52 = True

        Catch Ex As Exception

        End Try

    End Function
    ''' <summary>
    ''' Performs no schema change and always reports success.
    ''' </summary>
    Private Function Check53() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Adds Orhusevatcat, OrhZeiter and OrhZeitStatus to MLO002, and OrhZeiter and OrhZeitStatus to
    ''' MLO002A. Unlike Check51, each column has its own presence test, so a partly upgraded table
    ''' only receives the columns it lacks.
    ''' </summary>
    Private Function Check54() As Boolean

        Dim bCheckOK As Boolean
        Dim dvwTableData As DataView
        Dim drwTableData As DataRow()
        Dim sKeyValue As String
        Dim sKeyName As String
        Dim sText As String = String.Empty
        Dim sTable As String = String.Empty
        Dim sColumn As String = String.Empty
        Dim sSQL As String = ""

        dvwTableData = Nothing

        Try

            sKeyValue = "54"
            sTable = "MLO002"
            drwTableData = dtColumn.Select("TABLE_NAME = 'MLO002'")
            If drwTableData.Length > 0 Then
                ' Orhusevatcat is added to MLO002 only; no MLO002A counterpart is checked or
                ' created.
                drwTableData = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Orhusevatcat'")
                If drwTableData.Length <= 0 Then
                    bCheckOK = True
                End If
                If bCheckOK Then
                    sText = "Adding Field"
                    sColumn = "Orhusevatcat"
                    If (g_nDatabaseType = 0) Then
                        sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sColumn & "] BIT DEFAULT 0 NULL;"
                    ElseIf (g_nDatabaseType = 1) Then
                        sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sColumn & "] [bit] NOT NULL DEFAULT 0;"
                    End If
                    Call BLLDF.ExecuteSQL(Process.ePurgeProcessing, sSQL)
                End If
                ' bCheckOK must be reset before each test. For example, if Orhusevatcat was
                ' missing, the flag is True; without the reset, an existing OrhZeiter would still
                ' trigger an ADD for a column that is already there.
                bCheckOK = False
                drwTableData = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'OrhZeiter'")
                If drwTableData.Length <= 0 Then
                    bCheckOK = True
                End If
                If bCheckOK Then
                    sText = "Adding Field"
                    sColumn = "OrhZeiter"
                    If (g_nDatabaseType = 0) Then
                        sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sColumn & "] BIT DEFAULT 0 NULL;"
                    ElseIf (g_nDatabaseType = 1) Then
                        sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sColumn & "] [bit] NOT NULL DEFAULT 0;"
                    End If
                    Call BLLDF.ExecuteSQL(Process.ePurgeProcessing, sSQL)
                End If
                bCheckOK = False
                drwTableData = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'OrhZeitStatus'")
                If drwTableData.Length <= 0 Then
                    bCheckOK = True
                End If
                If bCheckOK Then
                    sText = "Adding Field"
                    sColumn = "OrhZeitStatus"
                    If (g_nDatabaseType = 0) Then
                        ' OrhZeitStatus is an integer column: LONG in dialect 0 and int in dialect
                        ' 1.
                        sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sColumn & "] LONG;"
                    ElseIf (g_nDatabaseType = 1) Then
                        sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sColumn & "] [int];"
                    End If
                    Call BLLDF.ExecuteSQL(Process.ePurgeProcessing, sSQL)
                End If
                ' From here on, statements target MLO002A. These checks still sit inside the guard
                ' that MLO002 has rows in dtColumn.
                sTable = "MLO002A"
                bCheckOK = False
                drwTableData = dtColumn.Select("TABLE_NAME = 'MLO002A' AND COLUMN_NAME = 'OrhZeiter'")
                If drwTableData.Length <= 0 Then
                    bCheckOK = True
                End If
                If bCheckOK Then
                    sText = "Adding Field"
                    sColumn = "OrhZeiter"
                    If (g_nDatabaseType = 0) Then
                        sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sColumn & "] BIT DEFAULT 0 NULL;"
                    ElseIf (g_nDatabaseType = 1) Then
                        sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sColumn & "] [bit] NOT NULL DEFAULT 0;"
                    End If
                    Call BLLDF.ExecuteSQL(Process.ePurgeProcessing, sSQL)
                End If
                bCheckOK = False
                drwTableData = dtColumn.Select("TABLE_NAME = 'MLO002A' AND COLUMN_NAME = 'OrhZeitStatus'")
                If drwTableData.Length <= 0 Then
                    bCheckOK = True
                End If
                If bCheckOK Then
                    sText = "Adding Field"
                    sColumn = "OrhZeitStatus"
                    If (g_nDatabaseType = 0) Then
                        sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sColumn & "] LONG;"
                    ElseIf (g_nDatabaseType = 1) Then
                        sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sColumn & "] [int];"
                    End If
                    Call BLLDF.ExecuteSQL(Process.ePurgeProcessing, sSQL)
                End If
            End If
            Check54 = True

        Catch Ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Creates the ShipmentKey2 and ShipmentKey3 indexes on Description2 and Description3 of
    ''' "Shipment Codes". The step reads dtIndex rather than dtColumn, and both indexes depend only
    ''' on whether ShipmentKey2 already exists.
    ''' </summary>
    Private Function Check55() As Boolean

        Dim bCheckOK As Boolean
        Dim drwTableData As DataRow()
        Dim sKeyValue As String = ""
        Dim sKeyName As String
        Dim sText As String = ""
        Dim sTable As String = ""
        Dim sColumn As String = ""
        Dim sIndex As String = ""
        Dim sSQL As String = ""

        ' drwTableData starts as Nothing. If the Select below throws, it stays Nothing, the Length
        ' test then throws, and the outer Catch returns False.
        drwTableData = Nothing

        Try

            sKeyValue = "55"
            sTable = "Shipment Codes"
            ' The inner Try swallows a failure of the Select filter itself, for example a dtIndex
            ' that lacks the INDEX_NAME or TABLE_NAME column.
            Try
                drwTableData = dtIndex.Select("INDEX_NAME = 'ShipmentKey2' AND TABLE_NAME ='" & sTable & "'")
            Catch ex As Exception
            End Try

            bCheckOK = False
            ' Any matching index row means the step is already done. No rows means both indexes
            ' are created, in order.
            If drwTableData.Length > 0 Then bCheckOK = True

            If Not bCheckOK Then
                sColumn = "ShipmentKey2"
                If (g_nDatabaseType = 0) Then
                    ' The index statements name the table literally instead of using sTable.
                    ' Dialect 1 asks for NONCLUSTERED, while dialect 0 uses the plain CREATE INDEX
                    ' form.
                    sSQL = "CREATE INDEX ShipmentKey2 on [Shipment Codes] (Description2)"
                Else
                    sSQL = "CREATE NONCLUSTERED INDEX ShipmentKey2 ON [Shipment Codes] (Description2)"
                End If
                Call BLLDF.ExecuteSQL(Process.ePurgeProcessing, sSQL)
                ' sColumn holds the index name in this step and is not used in the SQL text.
                sColumn = "ShipmentKey3"
                If (g_nDatabaseType = 0) Then
                    sSQL = "CREATE INDEX ShipmentKey3 on [Shipment Codes] (Description3)"
                Else
                    sSQL = "CREATE NONCLUSTERED INDEX ShipmentKey3 ON [Shipment Codes] (Description3)"
                End If
                Call BLLDF.ExecuteSQL(Process.ePurgeProcessing, sSQL)
            End If
            Check55 = True

        Catch Ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Widens MLC001.Cuszipc to 10 characters and then creates the CuszipcKey index on it. Unlike
    ''' the other steps, the decision rests on the column's reported maximum length rather than on
    ''' whether the column exists.
    ''' </summary>
    Private Function Check56() As Boolean

        Dim bCheckOK As Boolean
        Dim nLength As Integer
        Dim drwTableData As DataRow()
        Dim sKeyValue As String
        Dim sKeyName As String
        Dim sText As String = String.Empty
        Dim sTable As String = String.Empty
        Dim sColumn As String = String.Empty
        Dim sIndex As String = ""
        Dim sSQL As String = ""

        Try

            sKeyValue = "56"

            sTable = "MLC001"
            ' Zero rows leave nLength at 0, which is not 10, so the ALTER COLUMN still runs even
            ' when dtColumn has no entry for Cuszipc.
            drwTableData = dtColumn.Select("TABLE_NAME = 'MLC001' AND COLUMN_NAME = 'Cuszipc'")
            If drwTableData.Length > 0 Then
                ' Item returns an Object that is converted to Integer implicitly under Option
                ' Strict Off. A DBNull length fails that conversion, and the Catch then returns
                ' False.
                nLength = drwTableData(0).Item("CHARACTER_MAXIMUM_LENGTH")
            End If
            ' Any length other than 10 triggers the change. For example, a length of 8 gives Not
            ' False = True, so the ALTER and the index creation run; a length of 10 gives False
            ' and the step only returns True.
            bCheckOK = Not (nLength = 10)
            If bCheckOK Then
                sColumn = "Cuszipc"
                If g_nDatabaseType = 0 Then
                    ' Both dialects use ALTER COLUMN without a dbo prefix. Dialect 0 types the
                    ' column as TEXT(10), and dialect 1 types it as nvarchar(10).
                    sSQL = "ALTER TABLE [" & sTable & "] ALTER COLUMN [" & sColumn & "] TEXT(10);"
                Else
                    sSQL = "ALTER TABLE [" & sTable & "] ALTER COLUMN [" & sColumn & "] [nvarchar](10);"
                End If
                Call BLLDF.ExecuteSQL(Process.ePurgeProcessing, sSQL)
                ' The index is created after the column change, each time the length differs from
                ' 10. Dialect 1 places it ON [PRIMARY].
                sColumn = "CuszipcKey"
                If (g_nDatabaseType = 0) Then
                    sSQL = "CREATE INDEX CuszipcKey on [MLC001] (Cuszipc)"
                Else
                    sSQL = "CREATE NONCLUSTERED INDEX CuszipcKey ON [MLC001] (Cuszipc) ON [PRIMARY]"
                End If
                Call BLLDF.ExecuteSQL(Process.ePurgeProcessing, sSQL)
            End If

            Check56 = True
        Catch Ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds a Default bit column to CustDocument and then the three-column SecondaryKey index
    ''' (Cusnum, ReportType, Default) that uses it.
    ''' </summary>
    Private Function Check57() As Boolean

        Dim bCheckOK As Boolean
        Dim dvwTableData As DataView
        Dim drwTableData As DataRow()
        Dim sKeyValue As String
        Dim sKeyName As String
        Dim sText As String = String.Empty
        Dim sTable As String = String.Empty
        Dim sColumn As String = String.Empty
        Dim sSQL As String = ""

        dvwTableData = Nothing

        Try

            sKeyValue = "57"

            sTable = "CustDocument"
            drwTableData = dtColumn.Select("TABLE_NAME = 'CustDocument'")
            If drwTableData.Length > 0 Then
                ' Default is a reserved SQL keyword, so it is written in brackets in every
                ' statement, including inside the index column list.
                drwTableData = dtColumn.Select("TABLE_NAME = 'CustDocument' AND COLUMN_NAME = 'Default'")
                If drwTableData.Length <= 0 Then
                    bCheckOK = True
                End If
                If bCheckOK Then
                    sText = "Adding Field"
                    sColumn = "Default"
                    If (g_nDatabaseType = 0) Then
                        sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sColumn & "] BIT DEFAULT 0 NULL;"
                    ElseIf (g_nDatabaseType = 1) Then
                        sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sColumn & "] [bit] NOT NULL DEFAULT 0;"
                    End If
                    Call BLLDF.ExecuteSQL(Process.ePurgeProcessing, sSQL)
                    ' The index must come after the column add because it references [Default]. If
                    ' the column add throws, the index statement is never reached.
                    sColumn = "SecondaryKey"
                    If (g_nDatabaseType = 0) Then
                        sSQL = "CREATE INDEX SecondaryKey on [CustDocument] (Cusnum,ReportType,[Default])"
                    Else
                        sSQL = "CREATE NONCLUSTERED INDEX SecondaryKey ON [CustDocument] (Cusnum,ReportType,[Default]) ON [PRIMARY]"
                    End If
                    Call BLLDF.ExecuteSQL(Process.ePurgeProcessing, sSQL)
                End If
            End If

            Check57 = True

        Catch Ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Extends MLC001 with two independent groups of columns. The Inactive test gates Inactive,
    ''' Lock and Cusship, and the Cuscorradnum test gates Cuscorradnum and Cuscorracokey.
    ''' </summary>
    Private Function Check58() As Boolean

        Dim bCheckOKInactive As Boolean
        Dim bCheckOKCuscorradum As Boolean
        Dim bCheckOK As Boolean
        Dim dvwTableData As DataView
        Dim drwTableData As DataRow()
        Dim sKeyValue As String
        Dim sKeyName As String
        Dim sText As String = String.Empty
        Dim sTable As String = String.Empty
        Dim sColumn As String = String.Empty
        Dim sSQL As String = ""

        dvwTableData = Nothing

        Try

            sKeyValue = "58"
            sTable = "MLC001"
            drwTableData = dtColumn.Select("TABLE_NAME = 'MLC001'")
            If drwTableData.Length > 0 Then
                ' Both flags are computed before any ALTER runs, so each group's decision rests
                ' only on the dtColumn rows as they were read at the start.
                drwTableData = dtColumn.Select("TABLE_NAME = 'MLC001' AND COLUMN_NAME = 'Inactive'")
                If drwTableData.Length <= 0 Then
                    bCheckOKInactive = True
                End If
                drwTableData = dtColumn.Select("TABLE_NAME = 'MLC001' AND COLUMN_NAME = 'Cuscorradnum'")
                If drwTableData.Length <= 0 Then
                    bCheckOKCuscorradum = True
                End If
                If bCheckOKInactive Then
                    sText = "Adding Field"
                    sColumn = "Inactive"
                    If (g_nDatabaseType = 0) Then
                        sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sColumn & "] BIT DEFAULT 0 NULL;"
                    ElseIf (g_nDatabaseType = 1) Then
                        sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sColumn & "] [bit] NOT NULL DEFAULT 0;"
                    End If
                    Call BLLDF.ExecuteSQL(Process.ePurgeProcessing, sSQL)
                    ' Lock and Cusship have no presence test of their own; they are assumed
                    ' missing whenever Inactive is.
                    sColumn = "Lock"
                    If (g_nDatabaseType = 0) Then
                        sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sColumn & "] BIT DEFAULT 0 NULL;"
                    ElseIf (g_nDatabaseType = 1) Then
                        sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sColumn & "] [bit] NOT NULL DEFAULT 0;"
                    End If
                    Call BLLDF.ExecuteSQL(Process.ePurgeProcessing, sSQL)
                    sColumn = "Cusship"
                    If (g_nDatabaseType = 0) Then
                        ' Cusship is a 50-character text column: TEXT(50) in dialect 0 and
                        ' NVARCHAR(50) in dialect 1.
                        sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sColumn & "] TEXT(50);"
                    ElseIf (g_nDatabaseType = 1) Then
                        sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sColumn & "] [NVARCHAR](50)"
                    End If
                    Call BLLDF.ExecuteSQL(Process.ePurgeProcessing, sSQL)
                End If
                ' This block runs regardless of the Inactive group, so a table that already has
                ' Inactive can still receive the two integer columns.
                If bCheckOKCuscorradum Then
                    sColumn = "Cuscorradnum"
                    If (g_nDatabaseType = 0) Then
                        sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sColumn & "] LONG;"
                    ElseIf (g_nDatabaseType = 1) Then
                        sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sColumn & "] [INT];"
                    End If
                    Call BLLDF.ExecuteSQL(Process.ePurgeProcessing, sSQL)
                    sColumn = "Cuscorracokey"
                    If (g_nDatabaseType = 0) Then
                        sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sColumn & "] LONG;"
                    ElseIf (g_nDatabaseType = 1) Then
                        sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sColumn & "] [INT];"
                    End If
                    Call BLLDF.ExecuteSQL(Process.ePurgeProcessing, sSQL)
                End If
            End If
            Check58 = True

        Catch Ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds the OrhHfoot long-text column (MEMO in dialect 0, ntext in dialect 1) to MLO002 and
    ''' MLO002A, with a separate presence test for each table. Both tests sit under the guard that
    ''' MLO002 appears in dtColumn.
    ''' </summary>
    Private Function Check59() As Boolean

        Dim bCheckOKMLO002 As Boolean
        Dim bCheckOKMLO002A As Boolean
        Dim bCheckOK As Boolean
        Dim dvwTableData As DataView
        Dim drwTableData As DataRow()
        Dim sKeyValue As String
        Dim sKeyName As String
        Dim sText As String = String.Empty
        Dim sTable As String = String.Empty
        Dim sColumn As String = String.Empty
        Dim sSQL As String = ""

        dvwTableData = Nothing

        Try

            sKeyValue = "59"
            drwTableData = dtColumn.Select("TABLE_NAME = 'MLO002'")
            If drwTableData.Length > 0 Then
                drwTableData = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'OrhHfoot'")
                If drwTableData.Length <= 0 Then
                    bCheckOKMLO002 = True
                End If

                ' This test only asks whether a row exists for MLO002A.OrhHfoot. It is True both
                ' when the column is missing and when MLO002A has no rows in dtColumn at all.
                drwTableData = dtColumn.Select("TABLE_NAME = 'MLO002A' AND COLUMN_NAME = 'OrhHfoot'")
                If drwTableData.Length <= 0 Then
                    bCheckOKMLO002A = True
                End If

                If bCheckOKMLO002 Then
                    ' sTable is set inside each branch because this step serves two tables and
                    ' either branch may run alone.
                    sTable = "MLO002"
                    sText = "Adding Field"
                    sColumn = "OrhHfoot"
                    If (g_nDatabaseType = 0) Then
                        sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sColumn & "] MEMO;"
                    ElseIf (g_nDatabaseType = 1) Then
                        sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sColumn & "] [ntext];"
                    End If
                    Call BLLDF.ExecuteSQL(Process.ePurgeProcessing, sSQL)
                End If

                If bCheckOKMLO002A Then
                    ' If the MLO002 branch threw, the Catch skips this branch as well, even when
                    ' its own flag is set.
                    sTable = "MLO002A"
                    sColumn = "OrhHfoot"
                    If (g_nDatabaseType = 0) Then
                        sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sColumn & "] MEMO;"
                    ElseIf (g_nDatabaseType = 1) Then
                        sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sColumn & "] [ntext];"
                    End If
                    Call BLLDF.ExecuteSQL(Process.ePurgeProcessing, sSQL)
                End If

            End If

            ' True here means both branches ran or were skipped without an exception.
            Check59 = True

        Catch Ex As Exception

        End Try

    End Function

End Class
