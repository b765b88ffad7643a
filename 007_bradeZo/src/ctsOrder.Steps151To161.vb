' Adds missing columns and indexes to an existing database, widens some text columns, and returns
' True when every statement ran without an exception. Each CheckNNN method works in two phases.
' First it looks up columns in the shared dtColumn table and indexes in the shared dtIndex table,
' and records what is missing or has the wrong width in local Boolean flags. Then it builds one
' DDL statement per flag, in the Access (Jet) dialect when g_nDatabaseType is 0 and in the SQL
' Server dialect otherwise, and passes each to BLLDF.ExecuteSQL. None of these methods refreshes
' dtColumn or dtIndex after running SQL, so every decision rests on the schema snapshot held in
' those tables when the method starts.
Option Strict Off
Option Explicit On

Imports melraNo
Imports fenmeTia
Imports ixleNia
Imports calsaVel
Imports vallaTro
Imports quanoNex

Partial Public Class ctsOrder

    ''' <summary>
    ''' Adds the InvoiceNrKey index on Akonto.InvoiceNr and the BESRPrinted bit column to Akonto,
    ''' each only when the schema tables show it is absent, so a second run on the same snapshot
    ''' issues nothing new.
    ''' </summary>
    Private Function Check151() As Boolean
        ' VB initialises Boolean locals to False, so each flag stays False unless its lookup finds
        ' nothing, and bResult stays False unless the Try block reaches its end.
        Dim bAddIndex, bAddInvoiceNrColumn, bResult As Boolean
        Try
            Dim rows() As DataRow
            ' DataTable.Select returns the rows that match the filter expression, so an empty
            ' array means no index of that name is recorded for Akonto; any non-empty result
            ' leaves the flag False.
            rows = dtIndex.Select("TABLE_NAME = '" & "Akonto" & "' AND INDEX_NAME = 'InvoiceNrKey'")
            If rows.Length() <= 0 Then
                bAddIndex = True
            End If
            ' Despite its name, bAddInvoiceNrColumn governs the BESRPrinted column, not InvoiceNr;
            ' it is set when no BESRPrinted row exists for Akonto.
            rows = dtColumn.Select("TABLE_NAME = '" & "Akonto" & "' AND COLUMN_NAME = 'BESRPrinted'")
            If rows.Length() <= 0 Then
                bAddInvoiceNrColumn = True
            End If


            Dim sDBUpdate As String = "151"
            Dim sFieldOrIndexToBeAdded, sDescription, sSQL As String

            If bAddIndex = True Then
                sDescription = "Adding field"
                sFieldOrIndexToBeAdded = "InvoiceNrKey"
                ' Access accepts a plain CREATE INDEX, while the SQL Server form also names the
                ' nonclustered kind and the PRIMARY filegroup; both produce an index named
                ' InvoiceNrKey over InvoiceNr.
                If g_nDatabaseType = 0 Then 'Access
                    sSQL = "CREATE INDEX InvoiceNrKey ON [Akonto] (InvoiceNr);"
                Else 'SQL
                    sSQL = "CREATE NONCLUSTERED INDEX InvoiceNrKey ON [Akonto] (InvoiceNr) ON [PRIMARY]"
                End If
                ' The index is created before the column is added, but neither step depends on the
                ' other, so the two blocks could run in either order.
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If bAddInvoiceNrColumn = True Then
                Dim sTableName As String = "Akonto"
                sDescription = "Adding field"
                sFieldOrIndexToBeAdded = "BESRPrinted"
                If g_nDatabaseType = 0 Then  'Access
                    ' In Access the new bit column is declared nullable with default 0. The SQL
                    ' Server form is NOT NULL DEFAULT 0, which makes SQL Server fill every
                    ' existing row with 0 as the column is added.
                    sSQL = "ALTER TABLE [Akonto] ADD COLUMN [BESRPrinted] BIT DEFAULT 0 NULL;"
                Else 'SQL
                    sSQL = "ALTER TABLE [dbo].[Akonto] ADD [BESRPrinted] [BIT] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' Only reached when every lookup and every ExecuteSQL call returned without an
            ' exception. The empty Catch turns any failure into a False result, and statements
            ' that already ran before the failure stay applied.
            bResult = True
        Catch ex As Exception
        End Try
        Return bResult
    End Function

    ''' <summary>
    ''' Resizes Ordunit in MLO003 and MLO003A, Ordsetunit in MLO003SET and the Units description
    ''' columns to 20 characters, and adds the Ordsetarttextex memo column to MLO003SET when it is
    ''' missing. A column that is absent from dtColumn is never created here, only resized when
    ''' present.
    ''' </summary>
    Private Function Check152() As Boolean
        Dim bAddAkontoOrdunit, bAddOrderRowETOrdunit, bAddOrderRowETOrdsetunit, bAddUnitsDescription3 As Boolean
        Dim bAddOrderRowETOrdsetarttextex, bResult As Boolean
        Try
            Dim rows() As DataRow
            Dim sDBUpdate As String = "152"
            Dim sFieldOrIndexToBeAdded, sDescription, sSQL As String

            ' A resize is considered only when the column exists. With no matching row the flag
            ' stays False and nothing is issued for that column.
            rows = dtColumn.Select("TABLE_NAME = '" & "MLO003" & "' AND COLUMN_NAME = 'Ordunit'")
            If rows.Length() > 0 Then
                ' Any width other than exactly 20 triggers the change, so a width of 10 is widened
                ' to 20 and a width of 50 is narrowed to 20, while 20 leaves the flag False. Under
                ' Option Strict Off the Item value is compared late-bound against the integer.
                If rows(0).Item("CHARACTER_MAXIMUM_LENGTH") <> 20 Then
                    bAddAkontoOrdunit = True
                End If
            End If
            rows = dtColumn.Select("TABLE_NAME = '" & "MLO003A" & "' AND COLUMN_NAME = 'Ordunit'")
            If rows.Length() > 0 Then
                If rows(0).Item("CHARACTER_MAXIMUM_LENGTH") <> 20 Then
                    bAddOrderRowETOrdunit = True
                End If
            End If
            rows = dtColumn.Select("TABLE_NAME = '" & "MLO003SET" & "' AND COLUMN_NAME = 'Ordsetunit'")
            If rows.Length() > 0 Then
                If rows(0).Item("CHARACTER_MAXIMUM_LENGTH") <> 20 Then
                    bAddOrderRowETOrdsetunit = True
                End If
            End If
            ' Unlike the width checks above, this lookup asks only whether the column exists; its
            ' absence causes the memo column to be added further down.
            rows = dtColumn.Select("TABLE_NAME = '" & "MLO003SET" & "' AND COLUMN_NAME = 'Ordsetarttextex'")
            If rows.Length() <= 0 Then
                bAddOrderRowETOrdsetarttextex = True
            End If
            ' Only Description3's width is read, yet its flag drives the block below that alters
            ' Description1, Description2 and Description3 together.
            rows = dtColumn.Select("TABLE_NAME = '" & "Units" & "' AND COLUMN_NAME = 'Description3'")
            If rows.Length() > 0 Then
                If rows(0).Item("CHARACTER_MAXIMUM_LENGTH") <> 20 Then
                    bAddUnitsDescription3 = True
                End If
            End If

            ' The flag name says Akonto, but the statements in this block alter MLO003.Ordunit.
            If bAddAkontoOrdunit = True Then
                Dim sTableName As String = "MLO003"
                sDescription = "Adding Field"
                sFieldOrIndexToBeAdded = "Ordunit"
                If g_nDatabaseType = 0 Then
                    ' Jet's TEXT(20) and SQL Server's nvarchar(20) both give a 20-character text
                    ' column; ALTER COLUMN replaces the column's existing type definition with
                    ' this one.
                    sSQL = "ALTER TABLE [MLO003] ALTER COLUMN [Ordunit] TEXT(20);"
                Else 'SQL
                    sSQL = "ALTER TABLE [dbo].[MLO003] ALTER COLUMN [Ordunit] [nvarchar](20);"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If
            ' Resizes MLO003A.Ordunit when its recorded width was not 20, using the same statement
            ' pair as the MLO003 block.
            If bAddOrderRowETOrdunit = True Then
                Dim sTableName As String = "MLO003A"
                sDescription = "Adding Field"
                sFieldOrIndexToBeAdded = "Ordunit"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [MLO003A] ALTER COLUMN [Ordunit] TEXT(20);"
                Else 'SQL
                    sSQL = "ALTER TABLE [dbo].[MLO003A] ALTER COLUMN [Ordunit] [nvarchar](20);"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If
            ' Resizes MLO003SET.Ordsetunit when its recorded width was not 20.
            If bAddOrderRowETOrdsetunit = True Then
                Dim sTableName As String = "MLO003SET"
                sDescription = "Adding Field"
                sFieldOrIndexToBeAdded = "Ordsetunit"
                If g_nDatabaseType = 0 Then 'Access
                    sSQL = "ALTER TABLE [MLO003SET] ALTER COLUMN [Ordsetunit] TEXT(20);"
                Else 'SQL
                    sSQL = "ALTER TABLE [dbo].[MLO003SET] ALTER COLUMN [Ordsetunit] [nvarchar](20);"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If
            If bAddUnitsDescription3 = True Then
                'Problem mit Index beim Degitsdatei einspielen

                Dim sTableName As String = "Units"
                ' sFieldOrIndexToBeAdded names Description1 here, even though the flag that opened
                ' this block came from Description3.
                sDescription = "Adding Field"
                sFieldOrIndexToBeAdded = "Description1"
                ' Description1Key covers Description1, which is altered below, so the index is
                ' dropped first when it exists and recreated at the end of this block. This DROP
                ' statement is the same for both database types.
                rows = dtIndex.Select("TABLE_NAME = '" & "Units" & "' AND INDEX_NAME = 'Description1Key'")
                ' The DROP is issued only when dtIndex lists Description1Key for Units. With no
                ' such row, the ALTER statements run without a drop first.
                If rows.Length() > 0 Then
                    sSQL = "DROP INDEX Description1Key ON Units;"
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
                If g_nDatabaseType = 0 Then 'Access
                    sSQL = "ALTER TABLE [Units] ALTER COLUMN [Description1] TEXT(20);"
                Else 'SQL
                    sSQL = "ALTER TABLE [dbo].[Units] ALTER COLUMN [Description1] [nvarchar](20);"
                End If
                ' Description1 is altered first because it is the indexed column. Description2 and
                ' Description3 follow and are not covered by Description1Key.
                BLLDF.ExecuteSQL(1, sSQL)
                If g_nDatabaseType = 0 Then 'Access
                    sSQL = "ALTER TABLE [Units] ALTER COLUMN [Description2] TEXT(20);"
                Else 'SQL
                    sSQL = "ALTER TABLE [dbo].[Units] ALTER COLUMN [Description2] [nvarchar](20);"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
                If g_nDatabaseType = 0 Then 'Access
                    sSQL = "ALTER TABLE [Units] ALTER COLUMN [Description3] TEXT(20);"
                Else 'SQL
                    sSQL = "ALTER TABLE [dbo].[Units] ALTER COLUMN [Description3] [nvarchar](20);"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
                ' Description1Key is created whether or not it existed before this block, so after
                ' a successful run the index is present even if the earlier lookup found none.
                If g_nDatabaseType = 0 Then 'Access
                    sSQL = "CREATE INDEX Description1Key on Units (Description1) "
                Else 'SQL
                    sSQL = "CREATE NONCLUSTERED INDEX Description1Key ON Units (Description1) ON [PRIMARY];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If
            ' This block runs after the Units block. An exception in any earlier block skips it,
            ' and the method then returns False.
            If bAddOrderRowETOrdsetarttextex = True Then
                Dim sTableName As String = "MLO003SET"
                sDescription = "Adding Field"
                sFieldOrIndexToBeAdded = "Ordsetarttextex"
                If g_nDatabaseType = 0 Then
                    ' Jet's MEMO and SQL Server's ntext both give an unbounded text column, so no
                    ' length is given for Ordsetarttextex.
                    sSQL = "ALTER TABLE [MLO003SET] ADD COLUMN [Ordsetarttextex] MEMO;"
                Else
                    sSQL = "ALTER TABLE [dbo].[MLO003SET] ADD [Ordsetarttextex] [ntext];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' True means every statement this method chose to run completed without an exception;
            ' it does not mean that any statement ran.
            bResult = True
        Catch ex As Exception
        End Try
        Return bResult
    End Function

    ''' <summary>
    ''' Adds default-setting columns to MLB002. A missing DefIncAccount brings in DefIncAccount,
    ''' DefComment1 and DefItemDesc together, and DefLocation, StandardSalesman and StandardBranch
    ''' each have their own check.
    ''' </summary>
    Private Function Check153() As Boolean
        Dim bAddMLB002DefIncAccount, bAddMLB002DefLocation, bAddMLB002StandardSalesman, bAddMLB002StandardBranch, bResult As Boolean
        Try
            Dim rows() As DataRow
            ' Four separate existence lookups on MLB002 are made before any DDL runs, so each flag
            ' reflects the schema as it was at the start of the method.
            rows = dtColumn.Select("TABLE_NAME = '" & "MLB002" & "' AND COLUMN_NAME = 'DefIncAccount'")
            If rows.Length() <= 0 Then
                bAddMLB002DefIncAccount = True
            End If
            rows = dtColumn.Select("TABLE_NAME = '" & "MLB002" & "' AND COLUMN_NAME = 'DefLocation'")
            If rows.Length() <= 0 Then
                bAddMLB002DefLocation = True
            End If
            rows = dtColumn.Select("TABLE_NAME = '" & "MLB002" & "' AND COLUMN_NAME = 'StandardSalesman'")
            If rows.Length() <= 0 Then
                bAddMLB002StandardSalesman = True
            End If
            rows = dtColumn.Select("TABLE_NAME = '" & "MLB002" & "' AND COLUMN_NAME = 'StandardBranch'")
            If rows.Length() <= 0 Then
                bAddMLB002StandardBranch = True
            End If

            Dim sDBUpdate As String = "153"
            Dim sFieldOrIndexToBeAdded, sDescription, sSQL As String
            ' sTableName is declared once here for the whole method, unlike Check151 and Check152,
            ' which declare it inside each block.
            Dim sTableName As String = "MLB002"

            ' DefComment1 and DefItemDesc are tied to DefIncAccount's absence and are never looked
            ' up themselves. If DefIncAccount already exists, neither of them is added, whatever
            ' dtColumn says about them.
            If bAddMLB002DefIncAccount = True Then
                sDescription = "Adding Field"
                sFieldOrIndexToBeAdded = "DefIncAccount"
                If g_nDatabaseType = 0 Then 'Access
                    ' Jet TEXT (10) and SQL Server nvarchar (10) both give a 10-character column;
                    ' the space before the length is accepted by both dialects.
                    sSQL = "ALTER TABLE [MLB002] ADD COLUMN [DefIncAccount] TEXT (10);"
                Else 'SQL
                    sSQL = "ALTER TABLE [dbo].[MLB002] ADD [DefIncAccount] [nvarchar] (10);"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

                sFieldOrIndexToBeAdded = "DefComment1"
                If g_nDatabaseType = 0 Then 'Access
                    sSQL = "ALTER TABLE [MLB002] ADD COLUMN [DefComment1] TEXT (50);"
                Else 'SQL
                    sSQL = "ALTER TABLE [dbo].[MLB002] ADD [DefComment1] [nvarchar] (50);"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

                sFieldOrIndexToBeAdded = "DefItemDesc"
                If g_nDatabaseType = 0 Then 'Access
                    ' As in Check151, Access gets a nullable bit column with default 0, while SQL
                    ' Server gets NOT NULL DEFAULT 0, so existing SQL Server rows receive 0.
                    sSQL = "ALTER TABLE [MLB002] ADD COLUMN [DefItemDesc] BIT DEFAULT 0 NULL;"
                Else 'SQL
                    sSQL = "ALTER TABLE [dbo].[MLB002] ADD [DefItemDesc] [BIT] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

            End If
            ' DefLocation, StandardSalesman and StandardBranch are plain integer columns with no
            ' default, so existing rows hold NULL in both dialects.
            If bAddMLB002DefLocation = True Then
                sDescription = "Adding Field"
                sFieldOrIndexToBeAdded = "DefLocation"
                If g_nDatabaseType = 0 Then 'Access
                    ' Jet INTEGER is a 32-bit integer, which matches SQL Server's int used in the
                    ' other branch.
                    sSQL = "ALTER TABLE [MLB002] ADD COLUMN [DefLocation] INTEGER;"
                Else 'SQL
                    sSQL = "ALTER TABLE [dbo].[MLB002] ADD [DefLocation] [int];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If
            If bAddMLB002StandardSalesman = True Then
                sDescription = "Adding Field"
                sFieldOrIndexToBeAdded = "StandardSalesman"
                If g_nDatabaseType = 0 Then 'Access
                    sSQL = "ALTER TABLE [MLB002] ADD COLUMN [StandardSalesman] INTEGER;"
                Else 'SQL
                    sSQL = "ALTER TABLE [dbo].[MLB002] ADD [StandardSalesman] [int];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If
            If bAddMLB002StandardBranch = True Then
                sDescription = "Adding Field"
                sFieldOrIndexToBeAdded = "StandardBranch"
                If g_nDatabaseType = 0 Then 'Access
                    sSQL = "ALTER TABLE [MLB002] ADD COLUMN [StandardBranch] INTEGER;"
                Else 'SQL
                    sSQL = "ALTER TABLE [dbo].[MLB002] ADD [StandardBranch] [int];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            bResult = True
        Catch ex As Exception
        End Try
        Return bResult
    End Function
    ''' <summary>
    ''' Creates a unique index named PrimaryKey over MLOBJ01.Nr when dtIndex lists no index of that
    ''' name for MLOBJ01.
    ''' </summary>
    Private Function Check154() As Boolean
        Dim bAddIndex, bResult As Boolean
        Try
            Dim rows() As DataRow
            ' Only the index name is matched, so any index already called PrimaryKey on MLOBJ01
            ' counts as present, whatever its columns are.
            rows = dtIndex.Select("TABLE_NAME = '" & "MLOBJ01" & "' AND INDEX_NAME = 'PrimaryKey'")
            If rows.Length() <= 0 Then
                bAddIndex = True
            End If
            Dim sDBUpdate As String = "154"
            Dim sFieldOrIndexToBeAdded, sDescription, sSQL As String
            Dim sTableName As String = "MLOBJ01"
            If bAddIndex = True Then
                sDescription = "Adding index"
                sFieldOrIndexToBeAdded = "PrimaryKey"
                If g_nDatabaseType = 0 Then 'Access
                    ' In Jet, WITH PRIMARY makes this unique index the table's primary key. The
                    ' SQL Server statement creates a unique nonclustered index that carries the
                    ' same name, not a primary key constraint.
                    sSQL = "CREATE UNIQUE INDEX PrimaryKey ON MLOBJ01 (Nr) WITH PRIMARY"
                Else 'SQL
                    sSQL = "CREATE UNIQUE NONCLUSTERED INDEX PrimaryKey ON MLOBJ01 (Nr) ON [PRIMARY]"
                End If
                ' If MLOBJ01.Nr already holds duplicate values, creating the unique index raises
                ' an exception, which the empty Catch turns into a False result.
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            bResult = True
        Catch ex As Exception
        End Try
        Return bResult
    End Function
    ''' <summary>
    ''' Adds the DefaultAdrnum, DefaultCusnum and DefaultCorrnum integer columns to MLOBJ01, each
    ''' only when its own lookup in dtColumn finds nothing.
    ''' </summary>
    Private Function Check155() As Boolean
        Dim bAddMLOBJ01DefaultAdrnum, bAddMLOBJ01DefaultCusnum, bAddMLOBJ01DefaultCorrnum, bResult As Boolean
        Try
            Dim rows() As DataRow
            rows = dtColumn.Select("TABLE_NAME = '" & "MLOBJ01" & "' AND COLUMN_NAME = 'DefaultAdrnum'")
            If rows.Length() <= 0 Then
                bAddMLOBJ01DefaultAdrnum = True
            End If
            rows = dtColumn.Select("TABLE_NAME = '" & "MLOBJ01" & "' AND COLUMN_NAME = 'DefaultCusnum'")
            If rows.Length() <= 0 Then
                bAddMLOBJ01DefaultCusnum = True
            End If
            rows = dtColumn.Select("TABLE_NAME = '" & "MLOBJ01" & "' AND COLUMN_NAME = 'DefaultCorrnum'")
            If rows.Length() <= 0 Then
                bAddMLOBJ01DefaultCorrnum = True
            End If


            Dim sDBUpdate As String = "155"
            Dim sFieldOrIndexToBeAdded, sDescription, sSQL As String
            Dim sTableName As String = "MLOBJ01"
            If bAddMLOBJ01DefaultAdrnum = True Then
                sDescription = "Adding Field"
                sFieldOrIndexToBeAdded = "DefaultAdrnum"
                If g_nDatabaseType = 0 Then 'Access
                    ' Jet LONG is a 32-bit long integer, which matches SQL Server's int in the
                    ' other branch; neither form sets a default, so existing rows start as NULL.
                    sSQL = "ALTER TABLE [MLOBJ01] ADD COLUMN [DefaultAdrnum] LONG;"
                Else 'SQL
                    sSQL = "ALTER TABLE [dbo].[MLOBJ01] ADD [DefaultAdrnum] [int];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If
            If bAddMLOBJ01DefaultCusnum = True Then
                sDescription = "Adding Field"
                ' The variable names DefaultAdrnum here, while the statements below add
                ' DefaultCusnum.
                sFieldOrIndexToBeAdded = "DefaultAdrnum"
                If g_nDatabaseType = 0 Then 'Access
                    sSQL = "ALTER TABLE [MLOBJ01] ADD COLUMN [DefaultCusnum] LONG;"
                Else 'SQL
                    sSQL = "ALTER TABLE [dbo].[MLOBJ01] ADD [DefaultCusnum] [int];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If
            ' DefaultCorrnum is the third independent column; a failure in either earlier block
            ' means this one never runs.
            If bAddMLOBJ01DefaultCorrnum = True Then
                sDescription = "Adding Field"
                sFieldOrIndexToBeAdded = "DefaultCorrnum"
                If g_nDatabaseType = 0 Then 'Access
                    sSQL = "ALTER TABLE [MLOBJ01] ADD COLUMN [DefaultCorrnum] LONG;"
                Else 'SQL
                    sSQL = "ALTER TABLE [dbo].[MLOBJ01] ADD [DefaultCorrnum] [int];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            bResult = True
        Catch ex As Exception
        End Try
        Return bResult
    End Function
    ''' <summary>
    ''' Adds LinkPDF, Memo and Origin to ProjectInfo, each when missing, using a 250-character text
    ''' column, an unbounded memo column and an integer column.
    ''' </summary>
    Private Function Check156() As Boolean
        Dim bAddProjectInfoLinkPDF, bAddProjectInfoMemo, bAddProjectInfoOrigin, bResult As Boolean
        Try
            Dim rows() As DataRow
            ' The three lookups run before any DDL, so adding one column cannot change the outcome
            ' of the later checks within this call.
            rows = dtColumn.Select("TABLE_NAME = '" & "ProjectInfo" & "' AND COLUMN_NAME = 'LinkPDF'")
            If rows.Length() <= 0 Then
                bAddProjectInfoLinkPDF = True
            End If
            rows = dtColumn.Select("TABLE_NAME = '" & "ProjectInfo" & "' AND COLUMN_NAME = 'Memo'")
            If rows.Length() <= 0 Then
                bAddProjectInfoMemo = True
            End If
            rows = dtColumn.Select("TABLE_NAME = '" & "ProjectInfo" & "' AND COLUMN_NAME = 'Origin'")
            If rows.Length() <= 0 Then
                bAddProjectInfoOrigin = True
            End If


            Dim sDBUpdate As String = "156"
            Dim sFieldOrIndexToBeAdded, sDescription, sSQL As String
            Dim sTableName As String = "ProjectInfo"
            If bAddProjectInfoLinkPDF = True Then
                sDescription = "Adding Field"
                sFieldOrIndexToBeAdded = "LinkPDF"
                If g_nDatabaseType = 0 Then 'Access
                    ' LinkPDF takes up to 250 characters, TEXT(250) in Jet and nvarchar(250) in
                    ' SQL Server.
                    sSQL = "ALTER TABLE [ProjectInfo] ADD COLUMN [LinkPDF] TEXT(250);"
                Else 'SQL
                    sSQL = "ALTER TABLE [dbo].[ProjectInfo] ADD [LinkPDF] [nvarchar](250);"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If
            If bAddProjectInfoMemo = True Then
                sDescription = "Adding Field"
                sFieldOrIndexToBeAdded = "Memo"
                If g_nDatabaseType = 0 Then 'Access
                    ' The column is named Memo and its type is also MEMO in Jet; in SQL Server the
                    ' same column is ntext.
                    sSQL = "ALTER TABLE [ProjectInfo] ADD COLUMN [Memo] MEMO;"
                Else 'SQL
                    sSQL = "ALTER TABLE [dbo].[ProjectInfo] ADD [Memo] [ntext];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If
            If bAddProjectInfoOrigin = True Then
                sDescription = "Adding Field"
                sFieldOrIndexToBeAdded = "Origin"
                If g_nDatabaseType = 0 Then 'Access
                    ' Origin is an integer column with no default, so rows that already exist hold
                    ' NULL after it is added.
                    sSQL = "ALTER TABLE [ProjectInfo] ADD COLUMN [Origin] INTEGER;"
                Else 'SQL
                    sSQL = "ALTER TABLE [dbo].[ProjectInfo] ADD [Origin] [int];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            bResult = True
        Catch ex As Exception
        End Try
        Return bResult
    End Function

    ''' <summary>
    ''' Adds a two-character Condition column to Akonto when dtColumn has no such column.
    ''' </summary>
    Private Function Check157() As Boolean
        Dim bAddFieldCondition, bResult As Boolean
        Try
            Dim rows() As DataRow
            rows = dtColumn.Select("TABLE_NAME = '" & "Akonto" & "' AND COLUMN_NAME = 'Condition'")
            If rows.Length() <= 0 Then
                bAddFieldCondition = True
            End If

            Dim sDBUpdate As String = "157"
            Dim sFieldOrIndexToBeAdded, sDescription, sSQL As String
            Dim sTableName As String = "Akonto"

            If bAddFieldCondition = True Then
                sDescription = "Adding Field"
                sFieldOrIndexToBeAdded = "Condition"
                If g_nDatabaseType = 0 Then  'Access
                    ' TEXT(2) in Jet and nvarchar(2) in SQL Server give the same two-character
                    ' width, so both databases accept the same range of values.
                    sSQL = "ALTER TABLE [Akonto] ADD COLUMN [Condition] TEXT(2);"
                Else 'SQL
                    sSQL = "ALTER TABLE [dbo].[Akonto] ADD [Condition] [nvarchar](2);"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

            End If

            bResult = True
        Catch ex As Exception
        End Try
        Return bResult
    End Function

    ''' <summary>
    ''' Adds the Cusdiscmatrix small-integer column to MLC001 when it is missing.
    ''' </summary>
    Private Function Check158() As Boolean
        Dim bAddFieldCusdiscmatrix, bResult As Boolean
        Try
            Dim rows() As DataRow
            rows = dtColumn.Select("TABLE_NAME = '" & "MLC001" & "' AND COLUMN_NAME = 'Cusdiscmatrix'")
            If rows.Length() <= 0 Then
                bAddFieldCusdiscmatrix = True
            End If

            Dim sDBUpdate As String = "158"

            ' The string variables are declared inside this If, so they exist only when the column
            ' is going to be added.
            If bAddFieldCusdiscmatrix Then
                Dim sFieldOrIndexToBeAdded, sDescription, sSQL As String
                sDescription = "Adding Field"
                Dim sTableName As String = "MLC001"

                sFieldOrIndexToBeAdded = "Cusdiscmatrix"
                If g_nDatabaseType = 0 Then  'Access
                    ' Unlike most statements in this file, SMALLINT is written the same way in
                    ' both branches; the SQL Server branch differs only by the dbo prefix and the
                    ' missing COLUMN keyword.
                    sSQL = "ALTER TABLE [MLC001] ADD COLUMN [Cusdiscmatrix] SMALLINT;"
                Else 'SQL
                    sSQL = "ALTER TABLE [dbo].[MLC001] ADD [Cusdiscmatrix] SMALLINT;"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            bResult = True
        Catch ex As Exception
        End Try
        Return bResult
    End Function
    ''' <summary>
    ''' Adds a two-character DocumentType column to MLO002 when dtColumn has no such column.
    ''' </summary>
    Private Function Check159() As Boolean
        Dim bAddOrderDocumentType, bResult As Boolean
        Try
            Dim rows() As DataRow
            rows = dtColumn.Select("TABLE_NAME = '" & "MLO002" & "' AND COLUMN_NAME = 'DocumentType'")
            If rows.Length() <= 0 Then
                bAddOrderDocumentType = True
            End If

            Dim sDBUpdate As String = "159"
            Dim sFieldOrIndexToBeAdded, sDescription, sSQL As String
            Dim sTableName As String = "MLO002"


            If bAddOrderDocumentType = True Then
                sDescription = "Adding Field"
                sFieldOrIndexToBeAdded = "DocumentType"
                If g_nDatabaseType = 0 Then  'Access
                    ' Same two-character width as Akonto.Condition in Check157, declared as
                    ' TEXT(2) in Jet and nvarchar(2) in SQL Server.
                    sSQL = "ALTER TABLE [MLO002] ADD COLUMN [DocumentType] TEXT(2);"
                Else 'SQL
                    sSQL = "ALTER TABLE [dbo].[MLO002] ADD [DocumentType] [nvarchar](2);"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            bResult = True
        Catch ex As Exception
        End Try
        Return bResult
    End Function
    ''' <summary>
    ''' Adds ten columns to StandardText1 when they are missing, and then converts StandardText1.Nr
    ''' to a 50-character text column while its recorded type code is 2 or 3. During that conversion
    ''' the PrimaryKey index is dropped and then recreated, but only if it existed.
    ''' </summary>
    Private Function Check160() As Boolean
        Dim bAddStandardText1Automated, bAddStandardText1DateFrom, bAddStandardText1DateTo, bResult As Boolean
        ' The trailing comma continues the Dim onto the next line, so bAddIndex and the two other
        ' flags are Booleans too. bAddIndex is later set to mean that the PrimaryKey index already
        ' existed.
        Dim bAddStandardText1Header, bAddStandardText1Footer, bAddStandardText1FLine, bAddStandardText1LLine, bAddStandardText1Quote As Boolean,
        bAddStandardTextAAgreement, bAddStandardText1Confirmation, bAddIndex As Boolean
        Try
            Dim rows() As DataRow
            ' All ten existence lookups finish before any column is added, and the Nr conversion
            ' below makes its own fresh lookup in dtColumn.
            rows = dtColumn.Select("TABLE_NAME = '" & "StandardText1" & "' AND COLUMN_NAME = 'Automated'")
            If rows.Length() <= 0 Then
                bAddStandardText1Automated = True
            End If
            rows = dtColumn.Select("TABLE_NAME = '" & "StandardText1" & "' AND COLUMN_NAME = 'DateFrom'")
            If rows.Length() <= 0 Then
                bAddStandardText1DateFrom = True
            End If
            rows = dtColumn.Select("TABLE_NAME = '" & "StandardText1" & "' AND COLUMN_NAME = 'DateTo'")
            If rows.Length() <= 0 Then
                bAddStandardText1DateTo = True
            End If
            rows = dtColumn.Select("TABLE_NAME = '" & "StandardText1" & "' AND COLUMN_NAME = 'Header'")
            If rows.Length() <= 0 Then
                bAddStandardText1Header = True
            End If
            rows = dtColumn.Select("TABLE_NAME = '" & "StandardText1" & "' AND COLUMN_NAME = 'Footer'")
            If rows.Length() <= 0 Then
                bAddStandardText1Footer = True
            End If
            rows = dtColumn.Select("TABLE_NAME = '" & "StandardText1" & "' AND COLUMN_NAME = 'FLine'")
            If rows.Length() <= 0 Then
                bAddStandardText1FLine = True
            End If
            rows = dtColumn.Select("TABLE_NAME = '" & "StandardText1" & "' AND COLUMN_NAME = 'LLine'")
            If rows.Length() <= 0 Then
                bAddStandardText1LLine = True
            End If
            rows = dtColumn.Select("TABLE_NAME = '" & "StandardText1" & "' AND COLUMN_NAME = 'Quote'")
            If rows.Length() <= 0 Then
                bAddStandardText1Quote = True
            End If
            rows = dtColumn.Select("TABLE_NAME = '" & "StandardText1" & "' AND COLUMN_NAME = 'AAgreement'")
            If rows.Length() <= 0 Then
                bAddStandardTextAAgreement = True
            End If
            rows = dtColumn.Select("TABLE_NAME = '" & "StandardText1" & "' AND COLUMN_NAME = 'Confirmation'")
            If rows.Length() <= 0 Then
                bAddStandardText1Confirmation = True
            End If


            Dim sDBUpdate As String = "160"
            Dim sFieldOrIndexToBeAdded, sDescription, sSQL As String
            Dim sTableName As String = "StandardText1"
            ' sDescription is assigned once for every column block in this method, not inside each
            ' block.
            sDescription = "Adding Field"
            If bAddStandardText1Automated = True Then
                sFieldOrIndexToBeAdded = "Automated"
                If g_nDatabaseType = 0 Then  'Access
                    ' Automated and the other flag-style columns below are SMALLINT without a
                    ' default, so rows that already exist hold NULL.
                    sSQL = "ALTER TABLE [StandardText1] ADD COLUMN [Automated] SMALLINT;"
                Else 'SQL
                    sSQL = "ALTER TABLE [dbo].[StandardText1] ADD [Automated] SMALLINT;"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If
            If bAddStandardText1DateFrom = True Then
                sFieldOrIndexToBeAdded = "DateFrom"
                If g_nDatabaseType = 0 Then  'Access
                    ' Jet DATE holds date and time, as SQL Server datetime does, so DateFrom and
                    ' DateTo store the same range of values in both databases.
                    sSQL = "ALTER TABLE [StandardText1] ADD COLUMN [DateFrom] DATE;"
                Else 'SQL
                    sSQL = "ALTER TABLE [dbo].[StandardText1] ADD [DateFrom] [datetime];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If
            If bAddStandardText1DateTo = True Then
                sFieldOrIndexToBeAdded = "DateTo"
                If g_nDatabaseType = 0 Then  'Access
                    sSQL = "ALTER TABLE [StandardText1] ADD COLUMN [DateTo] DATE;"
                Else 'SQL
                    sSQL = "ALTER TABLE [dbo].[StandardText1] ADD [DateTo] [datetime];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If
            If bAddStandardText1Header = True Then
                sFieldOrIndexToBeAdded = "Header"
                If g_nDatabaseType = 0 Then  'Access
                    sSQL = "ALTER TABLE [StandardText1] ADD COLUMN [Header] SMALLINT;"
                Else 'SQL
                    ' Header is the only column here written as the bracketed [smallint] on SQL
                    ' Server; the others use bare SMALLINT, and both spellings give the same type.
                    sSQL = "ALTER TABLE [dbo].[StandardText1] ADD [Header] [smallint];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If
            If bAddStandardText1Footer = True Then
                sFieldOrIndexToBeAdded = "Footer"
                If g_nDatabaseType = 0 Then  'Access
                    sSQL = "ALTER TABLE [StandardText1] ADD COLUMN [Footer] SMALLINT;"
                Else 'SQL
                    sSQL = "ALTER TABLE [dbo].[StandardText1] ADD [Footer] SMALLINT;"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If
            If bAddStandardText1FLine = True Then
                sFieldOrIndexToBeAdded = "FLine"
                If g_nDatabaseType = 0 Then  'Access
                    sSQL = "ALTER TABLE [StandardText1] ADD COLUMN [FLine] SMALLINT;"
                Else 'SQL
                    sSQL = "ALTER TABLE [dbo].[StandardText1] ADD [FLine] SMALLINT;"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If
            If bAddStandardText1LLine = True Then
                sFieldOrIndexToBeAdded = "LLine"
                If g_nDatabaseType = 0 Then  'Access
                    sSQL = "ALTER TABLE [StandardText1] ADD COLUMN [LLine] SMALLINT;"
                Else 'SQL
                    sSQL = "ALTER TABLE [dbo].[StandardText1] ADD [LLine] SMALLINT;"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If
            ' Quote, AAgreement and Confirmation follow the same pattern of an independent
            ' existence flag and a SMALLINT column.
            If bAddStandardText1Quote = True Then
                sFieldOrIndexToBeAdded = "Quote"
                If g_nDatabaseType = 0 Then  'Access
                    sSQL = "ALTER TABLE [StandardText1] ADD COLUMN [Quote] SMALLINT;"
                Else 'SQL
                    sSQL = "ALTER TABLE [dbo].[StandardText1] ADD [Quote] SMALLINT;"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

            End If
            If bAddStandardTextAAgreement = True Then
                sFieldOrIndexToBeAdded = "AAgreement"
                If g_nDatabaseType = 0 Then  'Access
                    sSQL = "ALTER TABLE [StandardText1] ADD COLUMN [AAgreement] SMALLINT;"
                Else 'SQL
                    sSQL = "ALTER TABLE [dbo].[StandardText1] ADD [AAgreement] SMALLINT;"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

            End If
            If bAddStandardText1Confirmation = True Then
                sFieldOrIndexToBeAdded = "Confirmation"
                If g_nDatabaseType = 0 Then  'Access
                    sSQL = "ALTER TABLE [StandardText1] ADD COLUMN [Confirmation] SMALLINT;"
                Else 'SQL
                    sSQL = "ALTER TABLE [dbo].[StandardText1] ADD [Confirmation] SMALLINT;"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            '#2367: 64-Bit: Objektnummer für 64 Bit anpassen
            Const sTableName2 As String = "StandardText1"
            ' This lookup uses the same dtColumn snapshot as the checks above. With no row for Nr,
            ' the conversion is skipped and the method still returns True.
            rows = dtColumn.Select("TABLE_NAME = '" & sTableName2 & "' AND COLUMN_NAME = 'Nr'")
            If rows.Length() > 0 Then
                ' Val parses the leading number of the type text, so a stored "3" gives 3 and
                ' triggers the conversion, while a non-numeric or empty value gives 0 and skips
                ' it. Once the column reports any other code, later runs leave Nr alone.
                If (Val(rows(0).Item("DATA_TYPE").ToString) = 3 Or Val(rows(0).Item("DATA_TYPE").ToString) = 2) Then
                    rows = dtIndex.Select("TABLE_NAME = '" & sTableName2 & "' AND INDEX_NAME = 'PrimaryKey'")
                    ' bAddIndex is reused here to record whether PrimaryKey existed. That value
                    ' decides both the drop and the later recreation, so an index that was absent
                    ' is never created.
                    bAddIndex = (rows.Length > 0)
                    If bAddIndex Then
                        ' The index is dropped before ALTER COLUMN because the indexed column Nr
                        ' is about to change type. This DROP statement is the same for both
                        ' database types.
                        sSQL = "DROP INDEX PrimaryKey ON " & sTableName2
                        BLLDF.ExecuteSQL(1, sSQL)
                    End If
                    If g_nDatabaseType = 0 Then 'Access
                        ' Nr becomes a 50-character text column; existing numeric values are
                        ' converted by the database engine as part of the ALTER.
                        sSQL = "ALTER TABLE [" & sTableName2 & "] ALTER COLUMN [Nr] TEXT(50);"
                    Else 'SQL
                        sSQL = "ALTER TABLE [dbo].[" & sTableName2 & "] ALTER COLUMN [Nr] [nvarchar](50);"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                    ' If the ALTER raises an exception, execution jumps to the Catch before this
                    ' point, so an index dropped above is not recreated and the method returns
                    ' False.
                    If bAddIndex Then
                        If g_nDatabaseType = 0 Then 'Access
                            ' The recreated index matches Check154's form: a primary-key unique
                            ' index in Jet, and a unique nonclustered index named PrimaryKey in
                            ' SQL Server.
                            sSQL = "CREATE UNIQUE INDEX PrimaryKey ON " & sTableName2 & " (Nr) WITH PRIMARY"
                        Else 'SQL
                            sSQL = "CREATE UNIQUE NONCLUSTERED INDEX PrimaryKey ON " & sTableName2 & " (Nr) ON [PRIMARY]"
                        End If
                        BLLDF.ExecuteSQL(1, sSQL)
                    End If
                End If
            End If
            ' Reached only when the ten column blocks and the optional Nr conversion all returned
            ' without an exception.
            bResult = True
        Catch ex As Exception
        End Try
        Return bResult
    End Function

    ''' <summary>
    ''' Adds seven more columns to StandardText1 when missing: five SMALLINT columns per document
    ''' type and the two memo columns Text2 and Text3.
    ''' </summary>
    Private Function Check161() As Boolean
        Dim bAddStandardText1DeliveryNote, bAddStandardText1CreditNote, bAddStandardText1SInvoice, bAddStandardText1Invoice, bAddStandardText1ProFormaInvoice As Boolean
        Dim bAddStandardText1Text2, bAddStandardText1Text3, bResult As Boolean
        Try
            Dim rows() As DataRow
            ' As in Check160, every lookup reads the shared dtColumn snapshot before any ALTER
            ' runs, so the order of the blocks below does not affect which flags are set.
            rows = dtColumn.Select("TABLE_NAME = '" & "StandardText1" & "' AND COLUMN_NAME = 'DeliveryNote'")
            If rows.Length() <= 0 Then
                bAddStandardText1DeliveryNote = True
            End If
            rows = dtColumn.Select("TABLE_NAME = '" & "StandardText1" & "' AND COLUMN_NAME = 'CreditNote'")
            If rows.Length() <= 0 Then
                bAddStandardText1CreditNote = True
            End If
            rows = dtColumn.Select("TABLE_NAME = '" & "StandardText1" & "' AND COLUMN_NAME = 'SInvoice'")
            If rows.Length() <= 0 Then
                bAddStandardText1SInvoice = True
            End If
            rows = dtColumn.Select("TABLE_NAME = '" & "StandardText1" & "' AND COLUMN_NAME = 'Invoice'")
            If rows.Length() <= 0 Then
                bAddStandardText1Invoice = True
            End If
            rows = dtColumn.Select("TABLE_NAME = '" & "StandardText1" & "' AND COLUMN_NAME = 'ProFormaInvoice'")
            If rows.Length() <= 0 Then
                bAddStandardText1ProFormaInvoice = True
            End If

            rows = dtColumn.Select("TABLE_NAME = '" & "StandardText1" & "' AND COLUMN_NAME = 'Text2'")
            If rows.Length() <= 0 Then
                bAddStandardText1Text2 = True
            End If
            rows = dtColumn.Select("TABLE_NAME = '" & "StandardText1" & "' AND COLUMN_NAME = 'Text3'")
            If rows.Length() <= 0 Then
                bAddStandardText1Text3 = True
            End If

            Dim sDBUpdate As String = "161"
            Dim sFieldOrIndexToBeAdded, sDescription, sSQL As String
            Dim sTableName As String = "StandardText1"
            ' sDescription is set once here for all seven blocks, matching Check160.
            sDescription = "Adding Field"
            If bAddStandardText1DeliveryNote = True Then
                sFieldOrIndexToBeAdded = "DeliveryNote"
                If g_nDatabaseType = 0 Then  'Access
                    ' The five document-type columns are SMALLINT without a default, so existing
                    ' rows hold NULL until they are written.
                    sSQL = "ALTER TABLE [StandardText1] ADD COLUMN [DeliveryNote] SMALLINT;"
                Else 'SQL
                    sSQL = "ALTER TABLE [dbo].[StandardText1] ADD [DeliveryNote] SMALLINT;"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If
            If bAddStandardText1CreditNote = True Then
                sFieldOrIndexToBeAdded = "CreditNote"
                If g_nDatabaseType = 0 Then  'Access
                    sSQL = "ALTER TABLE [StandardText1] ADD COLUMN [CreditNote] SMALLINT;"
                Else 'SQL
                    sSQL = "ALTER TABLE [dbo].[StandardText1] ADD [CreditNote] SMALLINT;"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If
            If bAddStandardText1SInvoice = True Then
                sFieldOrIndexToBeAdded = "SInvoice"
                If g_nDatabaseType = 0 Then  'Access
                    sSQL = "ALTER TABLE [StandardText1] ADD COLUMN [SInvoice] SMALLINT;"
                Else 'SQL
                    sSQL = "ALTER TABLE [dbo].[StandardText1] ADD [SInvoice] SMALLINT;"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If
            If bAddStandardText1Invoice = True Then
                sFieldOrIndexToBeAdded = "Invoice"
                If g_nDatabaseType = 0 Then  'Access
                    sSQL = "ALTER TABLE [StandardText1] ADD COLUMN [Invoice] SMALLINT;"
                Else 'SQL
                    sSQL = "ALTER TABLE [dbo].[StandardText1] ADD [Invoice] SMALLINT;"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If
            If bAddStandardText1ProFormaInvoice = True Then
                sFieldOrIndexToBeAdded = "ProFormaInvoice"
                If g_nDatabaseType = 0 Then  'Access
                    sSQL = "ALTER TABLE [StandardText1] ADD COLUMN [ProFormaInvoice] SMALLINT;"
                Else 'SQL
                    sSQL = "ALTER TABLE [dbo].[StandardText1] ADD [ProFormaInvoice] SMALLINT;"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If
            If bAddStandardText1Text2 = True Then
                sFieldOrIndexToBeAdded = "Text2"
                If g_nDatabaseType = 0 Then  'Access
                    ' Text2 and Text3 are unbounded text columns, MEMO in Jet and ntext in SQL
                    ' Server. The SQL Server statements name the table without the dbo prefix used
                    ' elsewhere in this file.
                    sSQL = "ALTER TABLE [StandardText1] ADD COLUMN Text2 MEMO;"
                Else 'SQL
                    sSQL = "ALTER TABLE [StandardText1] ADD Text2 ntext;"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If
            If bAddStandardText1Text3 = True Then
                sFieldOrIndexToBeAdded = "Text3"
                If g_nDatabaseType = 0 Then  'Access
                    sSQL = "ALTER TABLE [StandardText1] ADD COLUMN Text3 MEMO;"
                Else 'SQL
                    sSQL = "ALTER TABLE [StandardText1] ADD Text3 ntext;"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' True here means all seven possible additions either were not needed or ran without
            ' an exception; an exception in any block leaves bResult False.
            bResult = True
        Catch ex As Exception
        End Try
        Return bResult
    End Function


End Class
