Imports System.Data.SqlClient
Imports vallaTro
Imports bradeZo.modRelations
Imports bradeZo.textresources
Imports fennoNex

Partial Public Class ctsStocks

#Region "Fields"

#End Region

#Region "Stock Manager"

#Region "Updater 118"

    ''' <summary>
    ''' Adds the Inactive flag to MLI001 if it is missing. It returns True only when the lookup and
    ''' the ALTER finish without an exception; otherwise the function result keeps its default of
    ''' False.
    ''' </summary>
    Private Function Check118() As Boolean
        ' Select returns an empty array, not Nothing, when no row matches, so the Length test
        ' below can run without a null check.
        Dim Rows() As DataRow
        ' NeedUpdate starts as False, the Boolean default, and becomes True only when the lookup
        ' finds no MLI001.Inactive row.
        Dim NeedUpdate As Boolean

        Try
            Dim sProgram As String = "118"
            Dim sTable As String = "MLI001"

            ' DataTable.Select filters rows already in memory, so the answer is only as current as
            ' SchemaTableT.
            Rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Inactive'")

            ' An array length is never negative, so this is the same as testing for zero. One
            ' matching row gives 1 and leaves the table untouched.
            If Rows.Length <= 0 Then
                NeedUpdate = True
            End If

            If NeedUpdate Then
                Dim sAction As String = "Adding Field"
                Dim sSQL As String
                ' g_nDatabaseType 0 takes the Access (Jet) dialect: ADD COLUMN, TEXT(n), MEMO,
                ' DOUBLE, LONG. Any other value takes SQL Server syntax. Every statement in this
                ' file follows this split.
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE MLI001 ADD COLUMN Inactive BIT DEFAULT 0 NULL;"
                Else
                    ' On SQL Server, NOT NULL with DEFAULT 0 fills existing rows with 0 while the
                    ' column is added. The Access branch declares the column as nullable.
                    sSQL = "ALTER TABLE MLI001 ADD Inactive [bit] NOT NULL DEFAULT 0;"
                End If

                ' If MLI001 already has Inactive in the database but SchemaTableT lacks the row,
                ' this ADD fails on the duplicate column and the catch ends the step with False.
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' Reached only when neither the lookup nor the ALTER threw. Reaching it does not mean
            ' a column was added, since it is also reached when none was needed.
            Check118 = True

        Catch ex As Exception

        End Try

    End Function

#End Region

#Region "Updater 119"

    ''' <summary>
    ''' Widens MLI003.Podartsupdesc to 100 characters. Columns that are already 100 or longer are
    ''' never shrunk. For example, a column of 50 is altered to 100, and a column of 255 is left as
    ''' it is.
    ''' </summary>
    Private Function Check119() As Boolean
        ' Rows holds at most the matches for one table and column pair, and only its first element
        ' is read.
        Dim Rows() As DataRow
        Dim NeedUpdate As Boolean

        ' Length starts at 0. If MLI003 has no Podartsupdesc row, 0 < 100 holds and the ALTER
        ' COLUMN is still sent. Against a table without that column it fails, and the step returns
        ' False.
        Dim Length As Integer

        Try
            Dim sProgram As String = "119"
            Dim sTable As String = "MLI003"

            Rows = SchemaTableT.Select("TABLE_NAME = 'MLI003' AND COLUMN_NAME = 'Podartsupdesc'")
            ' CHARACTER_MAXIMUM_LENGTH can be DBNull for some types. CInt then throws, and the
            ' step returns False through the catch.
            If Rows.Length > 0 Then Length = CInt(Rows(0).Item("CHARACTER_MAXIMUM_LENGTH"))

            ' The boundary is strict: a length of 99 gives True and is widened, while exactly 100
            ' gives False and nothing is sent.
            NeedUpdate = (Length < 100)

            If NeedUpdate Then
                ' bCreated is set before the ALTER runs, so it stays True even when ExecuteSQL
                ' throws and the function returns False.
                bCreated = True

                Dim sAction As String = "Adding Field"
                Dim sFile As String = "Dummy"
                Dim sSQL As String

                ' Both branches give a 100-character text column, TEXT(100) in Access and
                ' nvarchar(100) in SQL Server.
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [MLI003] ALTER COLUMN [Podartsupdesc] TEXT(100);"
                Else
                    sSQL = "ALTER TABLE [MLI003] ALTER COLUMN [Podartsupdesc] [nvarchar](100);"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

            End If

            ' Only a run with no exception gets here, whether or not the column needed widening.
            Check119 = True

        Catch ex As Exception
        End Try

    End Function

#End Region

#Region "Updater 120"

    ''' <summary>
    ''' Sets MLI001.Artunit, MLI003.Podunit and the Units description columns to 20 characters.
    ''' </summary>
    Private Function Check120() As Boolean
        Dim Rows() As DataRow

        Dim bPodartsupdesc As Boolean
        Dim bPodunit As Boolean
        Dim bUnit As Boolean

        ' Length starts at 0. If MLI001 has no Artunit row, the first test is 0 = 20, which is
        ' False, so the Artunit ALTER is sent anyway.
        Dim Length As Integer

        Try
            Dim sProgram As String = "120"

            Rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artunit'")
            If Rows.Length > 0 Then Length = CInt(Rows(0).Item("CHARACTER_MAXIMUM_LENGTH"))

            ' The flag that guards the Artunit ALTER is bPodartsupdesc. It is True only for a
            ' length of exactly 20, unlike the < test in Check119. For example, 10 is widened to
            ' 20, and 50 is also sent an ALTER to 20, which shortens the column.
            bPodartsupdesc = (Length = 20)

            ' Clearing Rows here has no effect on the result, because the next Select assigns a
            ' fresh array.
            Rows = Nothing
            Rows = SchemaTableT.Select("TABLE_NAME = 'MLI003' AND COLUMN_NAME = 'Podunit'")
            ' Length is not reset before this lookup. If MLI003 has no Podunit row, the value read
            ' for Artunit above decides bPodunit.
            If Rows.Length > 0 Then Length = CInt(Rows(0).Item("CHARACTER_MAXIMUM_LENGTH"))

            bPodunit = (Length = 20)

            Rows = Nothing
            ' Only Description3 is looked at, yet a mismatch there resizes Description1,
            ' Description2 and Description3 and creates Description1Key. All four changes go
            ' together.
            Rows = SchemaTableT.Select("TABLE_NAME = 'Units' AND COLUMN_NAME = 'Description3'")
            If Rows.Length > 0 Then Length = CInt(Rows(0).Item("CHARACTER_MAXIMUM_LENGTH"))

            ' For example, if Description3 is already 20 while Description1 is 50, bUnit is True.
            ' Units is then left as it is, and Description1Key is not created.
            bUnit = (Length = 20)

            ' The three groups run in the order MLI001, MLI003, Units. A throw in an earlier group
            ' skips every later one, and the function returns False.
            If Not bPodartsupdesc Then
                ' As in Check119, the flag is raised before the statement runs, so a failed ALTER
                ' still leaves bCreated True.
                bCreated = True

                Dim sTable As String = "MLI001"
                Dim sAction As String = "Adding Field"
                Dim sFile As String = "Dummy"
                Dim sSQL As String

                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [MLI001] ALTER COLUMN [Artunit] TEXT(20);"
                Else
                    sSQL = "ALTER TABLE [MLI001] ALTER COLUMN [Artunit] [nvarchar](20);"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

            End If

            If Not bPodunit Then
                bCreated = True

                Dim sTable As String = "MLI003"
                Dim sAction As String = "Adding Field"
                Dim sFile As String = "Dummy"
                Dim sSQL As String

                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [MLI003] ALTER COLUMN [Podunit] TEXT(20);"
                Else
                    sSQL = "ALTER TABLE [MLI003] ALTER COLUMN [Podunit] [nvarchar](20);"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

            End If

            ' This group sends four statements in sequence. A failure after the first one leaves
            ' Units with some columns resized and others not, with no rollback here.
            If Not bUnit Then
                bCreated = True

                Dim sTable As String = "Units"
                Dim sAction As String = "Adding Field"
                Dim sFile As String = "Dummy1"
                Dim sSQL As String

                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [Units] ALTER COLUMN [Description1] TEXT(20);"
                Else
                    sSQL = "ALTER TABLE [Units] ALTER COLUMN [Description1] [nvarchar](20);"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [Units] ALTER COLUMN [Description2] TEXT(20);"
                Else
                    sSQL = "ALTER TABLE [Units] ALTER COLUMN [Description2] [nvarchar](20);"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [Units] ALTER COLUMN [Description3] TEXT(20);"
                Else
                    sSQL = "ALTER TABLE [Units] ALTER COLUMN [Description3] [nvarchar](20);"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
                ' The index is created after the ALTER COLUMN statements. SQL Server refuses to
                ' alter a column that an index depends on, so this order must be kept.
                If g_nDatabaseType = 0 Then
                    sSQL = "CREATE INDEX Description1Key ON Units (Description1);"
                Else
                    sSQL = "CREATE NONCLUSTERED INDEX Description1Key ON Units (Description1) ON [PRIMARY];"
                End If

                ' If an index named Description1Key already exists on Units, CREATE INDEX fails
                ' here. The step then returns False even though the three column changes before it
                ' succeeded.
                BLLDF.ExecuteSQL(1, sSQL)


            End If

            ' Reached only if every statement sent above completed without an exception.
            Check120 = True

        Catch ex As Exception
        End Try

    End Function

#End Region

#Region "Updater 121"

    ''' <summary>
    ''' Each flag stands for a group of columns. DefIncAccount decides DefComment1 and DefItemDesc
    ''' as well, and DefStocksComm1 decides DefStocksAcct. If a group is partly present, the ADD for
    ''' an existing column throws, and every later statement in this step is skipped.
    ''' </summary>
    Private Function Check121() As Boolean

        ' The three flags default to False and are set only when their key column has no row in
        ' SchemaTableT.
        Dim bDefIncAccount As Boolean
        Dim bDefLocation As Boolean
        Dim bDefStocksComm1 As Boolean

        Try
            Dim Rows() As DataRow

            ' All lookups run before any ALTER, so every flag reflects SchemaTableT as it was when
            ' this step began. Columns added during the step are not seen by these lookups.
            Rows = SchemaTableT.Select("TABLE_NAME = 'MLB002' AND COLUMN_NAME = 'DefIncAccount'")

            If Rows.Length <= 0 Then
                bDefIncAccount = True
            End If

            Rows = Nothing
            ' A failure while adding the DefIncAccount group leaves this column unadded as well,
            ' because control jumps straight to the catch.
            Rows = SchemaTableT.Select("TABLE_NAME = 'MLB002' AND COLUMN_NAME = 'DefLocation'")

            If Rows.Length <= 0 Then
                bDefLocation = True
            End If

            Rows = Nothing
            Rows = SchemaTableT.Select("TABLE_NAME = 'MLB002' AND COLUMN_NAME = 'DefStocksComm1'")

            If Rows.Length <= 0 Then
                bDefStocksComm1 = True
            End If

            Dim sProgram As String = "121"
            Dim sTable As String = "MLB002"
            Dim sField As String
            Dim sAction As String
            Dim sSQL As String

            If bDefIncAccount Then
                bCreated = True

                sAction = "Adding Field"

                ' The key column DefIncAccount is added first. If DefComment1 or DefItemDesc then
                ' fails, the key exists, and any later lookup treats the whole group as present
                ' even though the other two columns are missing.
                sField = "DefIncAccount"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE MLB002 ADD COLUMN DefIncAccount TEXT(10);"
                Else
                    sSQL = "ALTER TABLE MLB002 ADD DefIncAccount [nvarchar](10);"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

                sField = "DefComment1"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE MLB002 ADD COLUMN DefComment1 TEXT(50);"
                Else
                    sSQL = "ALTER TABLE MLB002 ADD DefComment1 [nvarchar](50);"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

                sField = "DefItemDesc"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE MLB002 ADD COLUMN DefItemDesc BIT DEFAULT 0 NULL;"
                Else
                    sSQL = "ALTER TABLE MLB002 ADD DefItemDesc [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

            End If

            ' Unlike the other groups here, this branch does not set bCreated.
            If bDefLocation Then
                sAction = "Adding Field"

                sField = "DefLocation"
                ' No default is given, so rows already in MLB002 hold NULL in DefLocation in both
                ' dialects.
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE MLB002 ADD COLUMN DefLocation INTEGER;"
                Else
                    sSQL = "ALTER TABLE MLB002 ADD DefLocation [int];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

            End If

            If bDefStocksComm1 Then
                bCreated = True

                sAction = "Adding Field"

                ' Here the key column DefStocksComm1 is added last. A failure on DefStocksAcct
                ' leaves the key missing, so a later lookup still reports the whole group as
                ' missing.
                sField = "DefStocksAcct"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE MLB002 ADD COLUMN DefStocksAcct TEXT(10);"
                Else
                    sSQL = "ALTER TABLE MLB002 ADD DefStocksAcct [nvarchar](10);"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

                sField = "DefStocksComm1"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE MLB002 ADD COLUMN DefStocksComm1 TEXT(50);"
                Else
                    sSQL = "ALTER TABLE MLB002 ADD DefStocksComm1 [nvarchar](50);"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

            End If

            ' Reached only when all the ADD statements that were sent succeeded.
            Check121 = True

        Catch ex As Exception
        End Try

    End Function

#End Region

#Region "Updater 122"

    ''' <summary>
    ''' XMLCatalog columns are added in groups, each keyed on one column. Menge brings PriceIncluded
    ''' and Optional; Rezeptur brings RezepturItemNr; Gruppen brings Zuordnung; Information brings
    ''' Type. Any single failing ALTER ends the whole step through the catch.
    ''' </summary>
    Private Function Check122() As Boolean

        ' There are five flags, one per key column. SearchElement is the only key that stands for
        ' itself alone.
        Dim bMenge As Boolean
        Dim bRezeptur As Boolean
        Dim bGruppen As Boolean
        Dim bSearchElement As Boolean
        Dim bInformation As Boolean
        Dim Rows() As DataRow
        Try
            ' The five lookups all finish before any ALTER is sent, so their order does not affect
            ' which groups are chosen.
            Rows = SchemaTableT.Select("TABLE_NAME = 'XMLCatalog' AND COLUMN_NAME = 'Menge'")
            If Rows.Length <= 0 Then
                bMenge = True
            End If

            Rows = Nothing
            Rows = SchemaTableT.Select("TABLE_NAME = 'XMLCatalog' AND COLUMN_NAME = 'Rezeptur'")
            If Rows.Length <= 0 Then
                bRezeptur = True
            End If

            Rows = Nothing
            Rows = SchemaTableT.Select("TABLE_NAME = 'XMLCatalog' AND COLUMN_NAME = 'Gruppen'")
            If Rows.Length <= 0 Then
                bGruppen = True
            End If

            Rows = Nothing
            Rows = SchemaTableT.Select("TABLE_NAME = 'XMLCatalog' AND COLUMN_NAME = 'SearchElement'")
            If Rows.Length <= 0 Then
                bSearchElement = True
            End If

            Rows = Nothing
            Rows = SchemaTableT.Select("TABLE_NAME = 'XMLCatalog' AND COLUMN_NAME = 'Information'")
            If Rows.Length <= 0 Then
                bInformation = True
            End If

            Dim sProgram As String = "122"
            Dim sTable As String = "XMLCatalog"
            Dim sField As String
            Dim sAction As String
            Dim sSQL As String

            ' This branch does not set bCreated.
            If bMenge Then
                sAction = "Adding Field"
                sField = "Menge"
                If g_nDatabaseType = 0 Then
                    ' Menge, the key of its group, is added first in both dialects. If
                    ' PriceIncluded or Optional then fails, the key exists, and a later lookup
                    ' skips the group with those columns missing. Menge has no default, so
                    ' existing rows get NULL.
                    sSQL = "ALTER TABLE XMLCatalog ADD COLUMN Menge DOUBLE;"
                Else
                    sSQL = "ALTER TABLE XMLCatalog ADD Menge [FLOAT];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

                sField = "PriceIncluded"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE XMLCatalog ADD COLUMN PriceIncluded BIT DEFAULT 0 NULL;"
                Else
                    sSQL = "ALTER TABLE XMLCatalog ADD PriceIncluded [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

                sField = "Optional"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE XMLCatalog ADD COLUMN Optional BIT DEFAULT 0 NULL;"
                Else
                    sSQL = "ALTER TABLE XMLCatalog ADD Optional [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If bRezeptur Then
                bCreated = True

                sAction = "Adding Field"
                ' In this group the key Rezeptur is added after RezepturItemNr, so a failure on
                ' RezepturItemNr leaves the key missing. Gruppen below follows the same order,
                ' adding Zuordnung before its key.
                sField = "RezepturItemNr"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE XMLCatalog ADD COLUMN RezepturItemNr TEXT(30);"
                Else
                    sSQL = "ALTER TABLE XMLCatalog ADD RezepturItemNr [nvarchar](30);"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

                sField = "Rezeptur"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE XMLCatalog ADD COLUMN Rezeptur BIT DEFAULT 0 NULL;"
                Else
                    sSQL = "ALTER TABLE XMLCatalog ADD Rezeptur [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If bGruppen Then
                bCreated = True

                sAction = "Adding Field"
                sField = "Zuordnung"
                If g_nDatabaseType = 0 Then
                    ' A one-character text column in both dialects: TEXT(1) and nvarchar(1).
                    sSQL = "ALTER TABLE XMLCatalog ADD COLUMN Zuordnung TEXT(1);"
                Else
                    sSQL = "ALTER TABLE XMLCatalog ADD Zuordnung [nvarchar](1);"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

                sField = "Gruppen"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE XMLCatalog ADD COLUMN Gruppen INTEGER;"
                Else
                    sSQL = "ALTER TABLE XMLCatalog ADD Gruppen [int];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' This branch does not set bCreated.
            If bSearchElement Then
                sAction = "Adding Field"

                sField = "SearchElement"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE XMLCatalog ADD COLUMN SearchElement BIT DEFAULT 0 NULL;"
                Else
                    sSQL = "ALTER TABLE XMLCatalog ADD SearchElement [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' This branch does not assign sAction. It adds its key Information before Type, so a
            ' failure on Type leaves Information present.
            If bInformation Then
                bCreated = True

                sField = "Information"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE XMLCatalog ADD COLUMN Information TEXT(100);"
                Else
                    sSQL = "ALTER TABLE XMLCatalog ADD Information [nvarchar](100);"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

                sField = "Type"
                If g_nDatabaseType = 0 Then
                    ' The square brackets mark Type as an identifier in both dialects.
                    sSQL = "ALTER TABLE XMLCatalog ADD COLUMN [Type] INTEGER;"
                Else
                    sSQL = "ALTER TABLE XMLCatalog ADD [Type] [int];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' Reached only if none of the up to ten ADD statements threw.
            Check122 = True

        Catch ex As Exception
        End Try

    End Function

#End Region

#Region "Updater 123"

    ''' <summary>
    ''' Adds the unique PrimaryKey index on MLOBJ01.Nr when no index of that name exists.
    ''' </summary>
    Private Function Check123() As Boolean
        ' This step reads SchemaTable rather than SchemaTableT, because it filters on INDEX_NAME
        ' instead of COLUMN_NAME.
        Dim Rows() As DataRow
        Dim NeedUpdate As Boolean

        Try
            ' Only the index name is matched, not its columns. An index called PrimaryKey on any
            ' column of MLOBJ01 counts as present and skips the step.
            Rows = SchemaTable.Select("TABLE_NAME = 'MLOBJ01' AND INDEX_NAME = 'PrimaryKey'")

            If Rows.Length <= 0 Then
                NeedUpdate = True
            End If

            Dim sProgram As String = "123"
            Dim sTable As String = "MLOBJ01"
            Dim sField As String
            Dim sAction As String
            Dim sSQL As String

            ' If Nr already holds duplicate values, the unique index cannot be built. The step
            ' then returns False and MLOBJ01 stays without the index.
            If NeedUpdate Then
                sAction = "Adding Index"

                sField = "PrimaryKey"
                If g_nDatabaseType = 0 Then
                    ' In Access DDL, WITH PRIMARY makes the new unique index the table's primary
                    ' key.
                    sSQL = "CREATE UNIQUE INDEX PrimaryKey ON MLOBJ01 (Nr) WITH PRIMARY"
                Else
                    ' The SQL Server branch creates a unique nonclustered index named PrimaryKey
                    ' on the PRIMARY filegroup. This is not a PRIMARY KEY constraint, so the two
                    ' dialects end with different kinds of object.
                    sSQL = "CREATE UNIQUE NONCLUSTERED INDEX PrimaryKey ON MLOBJ01 (Nr) ON [PRIMARY]"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

            End If

            ' Reached both when the index was created and when a PrimaryKey index was already
            ' listed.
            Check123 = True

        Catch ex As Exception
        End Try

    End Function

#End Region

#Region "Updater 124"

    ''' <summary>
    ''' Adds the ArtNodispqty flag to MLI001, defaulting to 0.
    ''' </summary>
    Private Function Check124() As Boolean
        Dim Rows() As DataRow
        Dim NeedUpdate As Boolean

        Try
            Dim sProgram As String = "124"
            Dim sSQL As String
            Dim sTable As String = "MLI001"

            ' A single lookup decides the single ADD below. Nothing else in MLI001 is checked
            ' here.
            Rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'ArtNodispqty'")

            If Rows.Length <= 0 Then
                NeedUpdate = True
            End If

            ' This step does not set bCreated, unlike Check126 and Check129, which add one column
            ' each as well.
            If NeedUpdate Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE MLI001 ADD COLUMN ArtNodispqty BIT DEFAULT 0 NULL;"
                Else
                    sSQL = "ALTER TABLE MLI001 ADD ArtNodispqty [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' Reached only if the lookup and any ADD completed without an exception.
            Check124 = True

        Catch ex As Exception
        End Try

    End Function

#End Region

#Region "Updater 125"

    ''' <summary>
    ''' Adds Salesmargin to MLI007 as a double-precision float in both dialects.
    ''' </summary>
    Private Function Check125() As Boolean
        Dim Rows() As DataRow
        Dim NeedUpdate As Boolean

        Try
            Dim sProgram As String = "125"
            Dim sField As String
            Dim sSQL As String
            Dim sTable As String = "MLI007"

            ' The column name is matched as written, Salesmargin, in the filter expression.
            Rows = SchemaTableT.Select("TABLE_NAME = 'MLI007' AND COLUMN_NAME = 'Salesmargin'")

            If Rows.Length <= 0 Then
                NeedUpdate = True
            End If

            If NeedUpdate Then
                sField = "Salesmargin"
                If g_nDatabaseType = 0 Then
                    ' No default is given, so existing MLI007 rows hold NULL in Salesmargin after
                    ' the ADD.
                    sSQL = "ALTER TABLE MLI007 ADD COLUMN Salesmargin DOUBLE;"
                Else
                    sSQL = "ALTER TABLE MLI007 ADD Salesmargin [float];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' Reached whether the column was added or was already listed.
            Check125 = True

        Catch ex As Exception
        End Try

    End Function

#End Region

#Region "Updater 126"

    ''' <summary>
    ''' Adds ArtMemo to MLI001 as an unbounded text column: MEMO in Access, ntext in SQL Server.
    ''' </summary>
    Private Function Check126() As Boolean
        Dim Rows() As DataRow
        Dim NeedUpdate As Boolean

        Try
            Dim sProgram As String = "126"
            Dim sAction As String = "Adding Field"
            Dim sSQL As String

            ' The lookup runs before sTable and sField are declared. Those are scoped to the If
            ' block below and exist only when the ADD is needed.
            Rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'ArtMemo'")

            If Rows.Length <= 0 Then
                NeedUpdate = True
            End If

            If NeedUpdate Then
                Dim sTable As String = "MLI001"
                Dim sField As String = "ArtMemo"

                ' bCreated is raised before the ADD, so a failed ADD still leaves it True while
                ' the function returns False.
                bCreated = True

                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE MLI001 ADD COLUMN ArtMemo MEMO;"
                Else
                    sSQL = "ALTER TABLE MLI001 ADD ArtMemo [ntext];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

            End If

            ' Reached only if no exception occurred in the lookup or the ADD.
            Check126 = True

        Catch ex As Exception
        End Try

    End Function

#End Region

#Region "Updater 127"

    ''' <summary>
    ''' Adds the NoStkTrans flag to MLI003, defaulting to 0.
    ''' </summary>
    Private Function Check127() As Boolean
        Dim Rows() As DataRow
        Dim NeedUpdate As Boolean

        Try
            ' NoStkTrans is looked up in MLI003, the same table that Check119 and Check120 alter.
            Rows = SchemaTableT.Select("TABLE_NAME = 'MLI003' AND COLUMN_NAME = 'NoStkTrans'")

            If Rows.Length <= 0 Then
                NeedUpdate = True
            End If

            Dim sProgram As String = "127"
            Dim sTable As String = "MLI003"
            Dim sField As String
            Dim sAction As String
            Dim sSQL As String

            If NeedUpdate Then
                sAction = "Adding Field"
                sField = "NoStkTrans"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE MLI003 ADD COLUMN NoStkTrans BIT DEFAULT 0 NULL;"
                Else
                    ' On SQL Server, NOT NULL DEFAULT 0 fills existing rows with 0 during the ADD.
                    ' The Access branch declares the column as nullable with a default of 0.
                    sSQL = "ALTER TABLE MLI003 ADD NoStkTrans [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

            End If

            ' Reached only if the ADD, when needed, succeeded.
            Check127 = True

        Catch ex As Exception
        End Try

    End Function

#End Region

#Region "Updater 128"

    ''' <summary>
    ''' Converts the Objekt column of MLI002 and MLI003 to a four-byte integer: LONG in Access, int
    ''' in SQL Server. A column whose DATA_TYPE already equals 3 is left alone.
    ''' </summary>
    Private Function Check128() As Boolean
        Dim Rows() As DataRow

        Dim NeedUpdate As Boolean

        ' Length holds the DATA_TYPE code from the schema row here, not a character length.
        Dim Length As Integer
        Try
            Dim sSQL As String

            Rows = SchemaTableT.Select("TABLE_NAME = 'MLI002' AND COLUMN_NAME = 'Objekt'")
            ' If the column is missing, Length stays 0 and the ALTER still runs. A DBNull
            ' DATA_TYPE makes CInt throw, which ends the whole step in the catch.
            If Rows.Length > 0 Then Length = CInt(Rows(0).Item("DATA_TYPE"))

            ' Any DATA_TYPE other than 3, including the 0 left when no row matches, sends the
            ' conversion. A value of 3 skips it.
            NeedUpdate = Not (Length = 3)

            If NeedUpdate Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [MLI002] ALTER COLUMN [Objekt] LONG;"
                Else
                    sSQL = "ALTER TABLE [MLI002] ALTER COLUMN [Objekt] [int];"
                End If
                ' If this ALTER throws, the MLI003 lookup and conversion below never run, and the
                ' step returns False.
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            Rows = Nothing
            Rows = SchemaTableT.Select("TABLE_NAME = 'MLI003' AND COLUMN_NAME = 'Objekt'")
            ' Length carries over from the MLI002 lookup when MLI003 has no Objekt row.
            If Rows.Length > 0 Then Length = CInt(Rows(0).Item("DATA_TYPE"))

            ' For example, if MLI002.Objekt reads 3 and MLI003 has no Objekt row, Length is still
            ' 3, so NeedUpdate is False and no ALTER is sent for MLI003.
            NeedUpdate = Not (Length = 3)

            If NeedUpdate Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [MLI003] ALTER COLUMN [Objekt] LONG;"
                Else
                    sSQL = "ALTER TABLE [MLI003] ALTER COLUMN [Objekt] [int];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' Reached only if both parts completed without an exception. This step sets no
            ' bCreated.
            Check128 = True

        Catch ex As Exception
        End Try

    End Function

#End Region

#Region "Updater 129"

    ''' <summary>
    ''' Adds eGroupImage to MLIeGroup as unbounded text.
    ''' </summary>
    Private Function Check129() As Boolean
        Dim Rows() As DataRow
        Dim NeedUpdate As Boolean

        Try
            Dim sProgram As String = "129"

            ' The table name MLIeGroup matches the one CheckeGroupcatIDMDB extends, but here only
            ' eGroupImage is looked up.
            Rows = SchemaTableT.Select("TABLE_NAME = 'MLIeGroup' AND COLUMN_NAME = 'eGroupImage'")

            If Rows.Length <= 0 Then
                NeedUpdate = True
            End If

            Dim sAction As String = "Adding Field"
            Dim sSQL As String

            If NeedUpdate Then
                Dim sTable As String = "MLIeGroup"
                Dim sField As String = "eGroupImage"

                ' Set before the ADD, so bCreated is True even if the ADD then fails.
                bCreated = True

                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE MLIeGroup ADD COLUMN eGroupImage MEMO;"
                Else
                    sSQL = "ALTER TABLE MLIeGroup ADD eGroupImage [ntext];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

            End If

            ' Reached only if the lookup and any ADD completed without an exception.
            Check129 = True

        Catch ex As Exception
        End Try

    End Function

#End Region

#Region "Updater MDB CheckeGroupcatIDMDB"

    ''' <summary>
    ''' Create1 is reset before each of the three checks, so each column group is added only when
    ''' its own lookup finds it missing.
    ''' </summary>
    Private Function CheckeGroupcatIDMDB() As Boolean

        Dim Rows() As DataRow

        ' One flag serves all three checks in turn. It starts False and is cleared again before
        ' each later check.
        Dim Create1 As Boolean

        Try

            ' Each lookup is followed at once by its own ADD, unlike Check121 and Check122, which
            ' finish every lookup first.
            Rows = SchemaTableT.Select("TABLE_NAME = 'MLIeGroup' AND COLUMN_NAME = 'SortNr'")

            If Rows.Length <= 0 Then
                Create1 = True
            End If

            Dim sSQL As String

            If Create1 Then

                If g_nDatabaseType = 0 Then
                    ' LONG in Access and int in SQL Server, with no default, so existing rows hold
                    ' NULL in SortNr.
                    sSQL = "ALTER TABLE MLIeGroup ADD COLUMN SortNr LONG;"
                Else
                    sSQL = "ALTER TABLE MLIeGroup ADD SortNr [int];"
                End If

                ' A failure here skips the catID and DateEntered checks entirely, because control
                ' goes straight to the catch.
                BLLDF.ExecuteSQL(1, sSQL)

            End If

            Create1 = False
            Rows = SchemaTableT.Select("TABLE_NAME = 'MLIeGroup' AND COLUMN_NAME = 'catID'")

            If Rows.Length <= 0 Then
                Create1 = True
            End If

            If Create1 Then

                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE MLIeGroup ADD COLUMN catID LONG;"
                Else
                    sSQL = "ALTER TABLE MLIeGroup ADD catID [int];"
                End If

                BLLDF.ExecuteSQL(1, sSQL)

            End If

            Create1 = False
            Rows = SchemaTableT.Select("TABLE_NAME = 'MLIeGroup' AND COLUMN_NAME = 'DateEntered'")

            If Rows.Length <= 0 Then
                Create1 = True
            End If

            ' DateEntered stands for the pair. DateUpdated is added only with it and is never
            ' checked on its own.
            If Create1 Then

                If g_nDatabaseType = 0 Then
                    ' DATE in Access and datetime in SQL Server, with no default, so existing rows
                    ' get NULL in both date columns.
                    sSQL = "ALTER TABLE MLIeGroup ADD COLUMN DateEntered DATE"
                Else
                    sSQL = "ALTER TABLE MLIeGroup ADD DateEntered [datetime]"
                End If

                BLLDF.ExecuteSQL(1, sSQL)

                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE MLIeGroup ADD COLUMN DateUpdated DATE"
                Else
                    sSQL = "ALTER TABLE MLIeGroup ADD DateUpdated [datetime]"
                End If

                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' Reached only when every ADD that was sent succeeded.
            CheckeGroupcatIDMDB = True

        Catch e As Exception

        End Try

    End Function

#End Region

#Region "Updater 130"

    ''' <summary>
    ''' DisableItemWeb decides WebCatID as well. If only WebCatID is missing, it is not added.
    ''' </summary>
    Private Function Check130() As Boolean
        Dim Rows() As DataRow
        Dim NeedUpdate As Boolean

        Try
            Dim sProgram As String = "130"
            Dim sAction As String
            Dim sSQL As String
            Dim sTable As String = "MLI001"

            ' Only DisableItemWeb is looked up. WebCatID has no lookup of its own in this step.
            Rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'DisableItemWeb'")

            If Rows.Length <= 0 Then
                NeedUpdate = True
            End If

            If NeedUpdate Then
                sAction = "Adding Field"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE MLI001 ADD COLUMN DisableItemWeb BIT DEFAULT 0 NULL;"
                Else
                    sSQL = "ALTER TABLE MLI001 ADD DisableItemWeb [bit] NOT NULL DEFAULT 0;"
                End If
                ' DisableItemWeb is added before WebCatID. If the WebCatID ADD then fails,
                ' DisableItemWeb exists, so a later lookup finds it and this step never adds
                ' WebCatID.
                BLLDF.ExecuteSQL(1, sSQL)

                If g_nDatabaseType = 0 Then
                    ' LONG in Access and int in SQL Server, with no default, so existing MLI001
                    ' rows hold NULL in WebCatID.
                    sSQL = "ALTER TABLE MLI001 ADD COLUMN WebCatID LONG;"
                Else
                    sSQL = "ALTER TABLE MLI001 ADD WebCatID [int];"
                End If

                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' Reached only if both ADD statements, when needed, succeeded.
            Check130 = True

        Catch ex As Exception
        End Try

    End Function

#End Region

#Region "Updater MDB CheckMLIeGroupLinkMDB"

    ''' <summary>
    ''' DateEntered decides DateUpdated for MLIeGroupLink.
    ''' </summary>
    Private Function CheckMLIeGroupLinkMDB() As Boolean

        Dim Rows() As DataRow

        Dim Create1 As Boolean

        Try


            ' Only DateEntered is looked up for MLIeGroupLink. A table that has DateEntered but
            ' lacks DateUpdated is left as it is.
            Rows = SchemaTableT.Select("TABLE_NAME = 'MLIeGroupLink' AND COLUMN_NAME = 'DateEntered'")

            If Rows.Length <= 0 Then
                Create1 = True
            End If

            If Create1 Then

                Dim sSQL As String

                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE MLIeGroupLink ADD COLUMN DateEntered DATE"
                Else
                    sSQL = "ALTER TABLE MLIeGroupLink ADD DateEntered [datetime]"
                End If

                ' DateEntered is added before DateUpdated. A failure on the second ADD leaves
                ' DateEntered present, and later lookups then skip the pair.
                BLLDF.ExecuteSQL(1, sSQL)

                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE MLIeGroupLink ADD COLUMN DateUpdated DATE"
                Else
                    sSQL = "ALTER TABLE MLIeGroupLink ADD DateUpdated [datetime]"
                End If

                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' Reached only if the lookup and any ADD statements completed without an exception.
            CheckMLIeGroupLinkMDB = True

        Catch e As Exception

        End Try

    End Function

#End Region

#Region "Updater 131"

    ''' <summary>
    ''' Description1 decides Description2, and IDKatalog decides PreisbuchNr. TxtKatalog is checked
    ''' on its own.
    ''' </summary>
    Private Function Check131() As Boolean

        ' The explicit False initializers match the Boolean defaults. Each flag turns True only
        ' when its key column has no row.
        Dim bDesc1 As Boolean = False
        Dim bID As Boolean = False
        Dim bTxt As Boolean = False

        Try

            Dim Rows() As DataRow

            Rows = SchemaTableT.Select("TABLE_NAME = 'XMLCatalog' AND COLUMN_NAME = 'Description1'")
            If Rows.Length <= 0 Then
                bDesc1 = True
            End If

            ' Rows is not cleared between lookups, because each Select assigns a new array to it.
            Rows = SchemaTableT.Select("TABLE_NAME = 'XMLCatalog' AND COLUMN_NAME = 'IDKatalog'")
            If Rows.Length <= 0 Then
                bID = True
            End If

            Rows = SchemaTableT.Select("TABLE_NAME = 'XMLCatalog' AND COLUMN_NAME = 'TxtKatalog'")
            If Rows.Length <= 0 Then
                bTxt = True
            End If
            ' One Sql variable is reused for every statement. Each branch assigns it before
            ' ExecuteSQL, so no earlier text is ever sent again.
            Dim Sql As String
            If bDesc1 Then
                If g_nDatabaseType = 0 Then
                    ' MEMO in Access and ntext in SQL Server both give unbounded text columns.
                    Sql = "ALTER TABLE XMLCatalog ADD COLUMN Description1 MEMO;"
                Else
                    Sql = "ALTER TABLE XMLCatalog ADD Description1 [ntext];"
                End If
                BLLDF.ExecuteSQL(1, Sql)

                ' Description2 is added only after Description1 succeeds. If this ADD fails,
                ' Description1 exists, and later lookups skip the pair.
                If g_nDatabaseType = 0 Then
                    Sql = "ALTER TABLE XMLCatalog ADD COLUMN Description2 MEMO;"
                Else
                    Sql = "ALTER TABLE XMLCatalog ADD Description2 [ntext];"
                End If
                BLLDF.ExecuteSQL(1, Sql)
            End If

            If bID Then
                If g_nDatabaseType = 0 Then
                    ' IDKatalog is added before PreisbuchNr, so a failure on PreisbuchNr leaves
                    ' the key present, as with the Description pair.
                    Sql = "ALTER TABLE XMLCatalog ADD COLUMN IDKatalog TEXT(50);"
                Else
                    Sql = "ALTER TABLE XMLCatalog ADD IDKatalog [nvarchar](50);"
                End If
                BLLDF.ExecuteSQL(1, Sql)

                If g_nDatabaseType = 0 Then
                    Sql = "ALTER TABLE XMLCatalog ADD COLUMN PreisbuchNr TEXT(50);"
                Else
                    Sql = "ALTER TABLE XMLCatalog ADD PreisbuchNr [nvarchar](50);"
                End If
                BLLDF.ExecuteSQL(1, Sql)
            End If

            ' TxtKatalog has its own lookup, but its ADD runs last. A failure in the Description
            ' or IDKatalog group ends the step before this point.
            If bTxt Then
                If g_nDatabaseType = 0 Then
                    Sql = "ALTER TABLE XMLCatalog ADD COLUMN TxtKatalog TEXT(50);"
                Else
                    Sql = "ALTER TABLE XMLCatalog ADD TxtKatalog [nvarchar](50);"
                End If
                BLLDF.ExecuteSQL(1, Sql)
            End If

            ' Reached only if every ADD that was sent, up to five in all, completed without an
            ' exception.
            Check131 = True

        Catch ex As Exception

        End Try

    End Function

#End Region

#End Region

End Class
