' Brings an existing database schema up to date, one numbered check per function. Each check reads
' the column names and character lengths recorded in SchemaTableT and sends ALTER TABLE or CREATE
' INDEX statements through BLLDF.ExecuteSQL only where a column is missing or shorter than
' required. g_nDatabaseType picks the SQL dialect: 0 gets TEXT, BIT, DOUBLE and WITH PRIMARY
' forms, while in most branches any other value gets bracketed SQL Server types, the dbo schema
' and the ON [PRIMARY] filegroup. Check114 is the one data change, clearing Podartnumsup and
' Podsubsupnum on MLI003 rows whose PoditemOK is 0. Every check wraps its steps in one Try whose
' empty Catch makes the function return False and skip its remaining steps at the first exception;
' otherwise it returns True.
Imports vallaTro
Imports ixleNia
Imports melraNo
Imports fenmeTia
Imports quanoNex
Imports fennoNex
Imports calsaVel

Partial Public Class ctsStocks

    '----------------------------------- 
    '-----------------------------------

    ' This is a DataTable that contains the Schema of the Database

    '
    ' Item
    '
    Private Function Check101() As Boolean

        ' Widens Alternate Location.Item to 30 characters and then creates the unique (Item,
        ' Location) key, but only when the recorded length is below 30. lLength starts at 0, so
        ' when SchemaTableT has no matching row the comparison still succeeds and both statements
        ' are sent.
        Dim lRetVal As Boolean
        Dim lLength As Integer

        Try
            Dim rowsFound() As DataRow
            Dim sChkNo As String
            Dim sSQL As String
            Dim sTexttoInsert1 As String
            Dim sTexttoInsert2 As String
            Dim sTable As String

            sChkNo = "101"

            sTable = "Alternate Location"
            ' Select takes a DataTable filter expression, not SQL, so the quoted names are
            ' compared against values in the schema snapshot. CHARACTER_MAXIMUM_LENGTH is read
            ' from the first match only, and if it holds DBNull then CInt throws and control lands
            ' in the Catch.
            rowsFound = SchemaTableT.Select("TABLE_NAME = 'Alternate Location' AND COLUMN_NAME = 'Item'")
            If rowsFound.Length > 0 Then lLength = CInt(rowsFound(0).Item("CHARACTER_MAXIMUM_LENGTH"))
            ' The test is strict. A column already at 30 is left alone, one at 20 gives 20 < 30 =
            ' True and is widened, and one at 50 is also left alone.
            lRetVal = lLength < 30
            If lRetVal Then
                ' bCreated is shared across the checks, and this file only ever sets it to True,
                ' never back to False.
                bCreated = True
                sTexttoInsert1 = "Modify Field"
                ' Value 0 sizes the column with TEXT(n), and every other value uses the bracketed
                ' [nvarchar](n) form.
                If g_nDatabaseType = 0 Then
                    sTexttoInsert2 = "ALTER TABLE [Alternate Location] ALTER COLUMN Item TEXT(30);"
                Else
                    sTexttoInsert2 = "ALTER TABLE [Alternate Location] ALTER COLUMN Item [nvarchar](30);"
                End If
                BLLDF.ExecuteSQL(1, sTexttoInsert2)

                ' The key is created after the column change, so it is built over the widened
                ' Item. Under type 0, WITH PRIMARY makes it the table's primary key, while the
                ' other form is a unique nonclustered index on the PRIMARY filegroup. An index
                ' already named PrimaryKey, or duplicate (Item, Location) pairs, make this
                ' statement fail and end the function in the Catch.
                If g_nDatabaseType = 0 Then
                    sTexttoInsert2 = "CREATE UNIQUE INDEX PrimaryKey ON [Alternate Location] (Item,Location) WITH PRIMARY"
                Else
                    sTexttoInsert2 = "CREATE UNIQUE NONCLUSTERED INDEX PrimaryKey ON [Alternate Location] (Item,Location) ON [PRIMARY]"
                End If
                BLLDF.ExecuteSQL(1, sTexttoInsert2)
            End If

            Return True

        Catch ex As Exception


        End Try

    End Function

    '
    ' Item Documents
    '
    Private Function Check102() As Boolean

        ' Runs four upgrades on Item Documents in sequence: widen ItemNr and index it, add
        ' Webshop, add Entered By, then add the two DocLink columns. Because one Try wraps them
        ' all, an exception at any step means no later step runs on that call.
        Dim lRetVal As Boolean
        Dim lLength As Integer

        Try
            Dim sChkNo As String
            Dim sSQL As String
            Dim sTexttoInsert1 As String
            Dim sTexttoInsert2 As String
            Dim sTable As String
            Dim rowsFound() As DataRow

            sChkNo = "102"

            sTable = "Item Documents"
            rowsFound = SchemaTableT.Select("TABLE_NAME = 'Item Documents' AND COLUMN_NAME = 'ItemNr'")
            If rowsFound.Length > 0 Then lLength = CInt(rowsFound(0).Item("CHARACTER_MAXIMUM_LENGTH"))
            ' Uses the same strict length test as the other widening checks, and a missing ItemNr
            ' row leaves lLength at 0, so the ALTER is still sent.
            lRetVal = lLength < 30
            If lRetVal Then
                bCreated = True
                sTexttoInsert1 = "Modify Field"
                If g_nDatabaseType = 0 Then
                    sTexttoInsert2 = "ALTER TABLE [Item Documents] ALTER COLUMN ItemNr TEXT(30);"
                Else
                    sTexttoInsert2 = "ALTER TABLE [Item Documents] ALTER COLUMN ItemNr [nvarchar](30);"
                End If
                BLLDF.ExecuteSQL(1, sTexttoInsert2)

                If g_nDatabaseType = 0 Then
                    ' ItemNrKey is a plain, non-unique index, so repeated ItemNr values are
                    ' allowed, unlike the unique keys built in Check101 and Check103.
                    sTexttoInsert2 = "CREATE INDEX ItemNrKey ON [Item Documents] (ItemNr)"
                Else
                    sTexttoInsert2 = "CREATE NONCLUSTERED INDEX ItemNrKey ON [Item Documents] (ItemNr) ON [PRIMARY]"
                End If
                BLLDF.ExecuteSQL(1, sTexttoInsert2)
            End If

            ' The dialects differ in nullability. Type 0 declares the bit column NULL with default
            ' 0, while the other form is NOT NULL DEFAULT 0, which fills every existing row with 0
            ' as the column is added.
            sTable = "Item Documents"
            sTexttoInsert1 = "Webshop"
            If g_nDatabaseType = 0 Then
                sTexttoInsert2 = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sTexttoInsert1 & "] BIT DEFAULT 0 NULL;"
            Else
                sTexttoInsert2 = "ALTER TABLE [dbo].[" & sTable & "] ADD [" & sTexttoInsert1 & "] [bit] NOT NULL DEFAULT 0;"
            End If
            BLLDF.ExecuteSQL(1, sTexttoInsert2)

            ' This step builds its filter from sTable and sTexttoInsert1, so changing those two
            ' variables changes the lookup and the ALTER statement together.
            sTable = "Item Documents"
            sTexttoInsert1 = "Entered By"
            rowsFound = SchemaTableT.Select("TABLE_NAME = '" & sTable & "' AND COLUMN_NAME = '" & sTexttoInsert1 & "'")
            ' lRetVal is reused with the opposite sense from the length test above, and True now
            ' means the column is absent from the snapshot.
            lRetVal = (rowsFound.Length <= 0)
            If lRetVal Then
                If g_nDatabaseType = 0 Then
                    sTexttoInsert2 = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sTexttoInsert1 & "] TEXT (10);"
                Else
                    sTexttoInsert2 = "ALTER TABLE [dbo].[" & sTable & "] ADD [" & sTexttoInsert1 & "] [nvarchar] (10);"
                End If
                BLLDF.ExecuteSQL(1, sTexttoInsert2)
            End If


            ' This outer test only asks whether the snapshot knows the table at all. If Item
            ' Documents has no rows in SchemaTableT, both DocLink columns are skipped.
            rowsFound = SchemaTableT.Select("TABLE_NAME = 'Item Documents'")
            If rowsFound.Length > 0 Then

                '
                'Items inherited from item images
                '
                rowsFound = SchemaTableT.Select("TABLE_NAME = 'Item Documents' AND COLUMN_NAME = 'DocLinkItemNr'")
                lRetVal = (rowsFound.Length <= 0)
                If lRetVal Then
                    ' Only type 0 and type 1 build a statement in this block, which uses ElseIf
                    ' where the earlier blocks of this function use Else.
                    If g_nDatabaseType = 0 Then
                        sTexttoInsert2 = "ALTER TABLE [Item Documents] ADD COLUMN DocLinkItemNr TEXT(30);"
                    ElseIf g_nDatabaseType = 1 Then
                        sTexttoInsert2 = "ALTER TABLE [dbo].[Item Documents] ADD DocLinkItemNr [NVARCHAR](30)"
                    End If
                    BLLDF.ExecuteSQL(1, sTexttoInsert2)
                End If


                ' DocLinkDocNr has its own lookup, so a database that already holds DocLinkItemNr
                ' still receives this column.
                rowsFound = SchemaTableT.Select("TABLE_NAME = 'Item Documents' AND COLUMN_NAME = 'DocLinkDocNr'")
                lRetVal = (rowsFound.Length <= 0)
                If lRetVal Then
                    If g_nDatabaseType = 0 Then
                        sTexttoInsert2 = "ALTER TABLE [Item Documents] ADD COLUMN DocLinkDocNr INTEGER;"
                    ElseIf g_nDatabaseType = 1 Then
                        sTexttoInsert2 = "ALTER TABLE [dbo].[Item Documents] ADD DocLinkDocNr [int]"
                    End If
                    BLLDF.ExecuteSQL(1, sTexttoInsert2)
                End If

            End If

            Return True

        Catch ex As Exception


        End Try

    End Function


    ''' <summary>
    ''' Widens Item Dossier.DosItemNum to 30 characters and then creates the unique key over
    ''' (Dosnum, DosItemNum), using the same length test, zero default and dialect split as
    ''' Check101.
    ''' </summary>
    Private Function Check103() As Boolean

        Dim lRetVal As Boolean
        Dim lLength As Integer

        Try
            Dim rowsFound() As DataRow
            Dim sChkNo As String
            Dim sSQL As String
            Dim sTexttoInsert1 As String
            Dim sTexttoInsert2 As String
            Dim sTable As String

            sChkNo = "103"

            sTable = "Item Dossier"
            rowsFound = SchemaTableT.Select("TABLE_NAME = 'Item Dossier' AND COLUMN_NAME = 'DosItemNum'")
            If rowsFound.Length > 0 Then lLength = CInt(rowsFound(0).Item("CHARACTER_MAXIMUM_LENGTH"))
            lRetVal = lLength < 30
            If lRetVal Then
                bCreated = True
                sTexttoInsert1 = "Modify Field"
                If g_nDatabaseType = 0 Then
                    sTexttoInsert2 = "ALTER TABLE [Item Dossier] ALTER COLUMN DosItemNum TEXT(30);"
                Else
                    sTexttoInsert2 = "ALTER TABLE [Item Dossier] ALTER COLUMN DosItemNum [nvarchar](30);"
                End If
                BLLDF.ExecuteSQL(1, sTexttoInsert2)

                ' Dosnum leads the key, so uniqueness holds per dossier, and the same DosItemNum
                ' may appear under different Dosnum values.
                If g_nDatabaseType = 0 Then
                    sTexttoInsert2 = "CREATE UNIQUE INDEX PrimaryKey ON [Item Dossier] (Dosnum,DosItemNum) WITH PRIMARY"
                Else
                    sTexttoInsert2 = "CREATE UNIQUE NONCLUSTERED INDEX PrimaryKey ON [Item Dossier] (Dosnum,DosItemNum) ON [PRIMARY]"
                End If
                BLLDF.ExecuteSQL(1, sTexttoInsert2)
            End If

            Return True

        Catch ex As Exception


        End Try

    End Function

    '
    ' Serial Number
    '
    Private Function Check104() As Boolean

        ' Widens SerialNumber.ItemNr to 30 and ItemDesc to 100, then adds two composite indexes.
        ' All four statements depend on the ItemNr length test alone.
        Dim lRetVal As Boolean
        Dim lRetVal2 As Boolean
        Dim lLength As Integer

        Try
            Dim rowsFound() As DataRow
            Dim sChkNo As String
            Dim sSQL As String
            Dim sTexttoInsert1 As String
            Dim sTexttoInsert2 As String
            Dim sTable As String

            sChkNo = "104"

            sTable = "SerialNumber"
            rowsFound = SchemaTableT.Select("TABLE_NAME = 'SerialNumber' AND COLUMN_NAME = 'ItemNr'")
            If rowsFound.Length > 0 Then lLength = CInt(rowsFound(0).Item("CHARACTER_MAXIMUM_LENGTH"))
            lRetVal = lLength < 30

            rowsFound = SchemaTableT.Select("TABLE_NAME = 'SerialNumber' AND COLUMN_NAME = 'ItemDesc'")
            If rowsFound.Length > 0 Then lRetVal2 = True

            If lRetVal Then
                bCreated = True
                sTexttoInsert1 = "Modify Field"
                If g_nDatabaseType = 0 Then
                    sTexttoInsert2 = "ALTER TABLE [SerialNumber] ALTER COLUMN ItemNr TEXT(30);"
                Else
                    sTexttoInsert2 = "ALTER TABLE [SerialNumber] ALTER COLUMN ItemNr [nvarchar](30);"
                End If
                BLLDF.ExecuteSQL(1, sTexttoInsert2)

                ' ItemDesc is set to 100 whenever ItemNr is widened, without consulting ItemDesc's
                ' own recorded length.
                If g_nDatabaseType = 0 Then
                    sTexttoInsert2 = "ALTER TABLE [SerialNumber] ALTER COLUMN ItemDesc TEXT(100);"
                Else
                    sTexttoInsert2 = "ALTER TABLE [SerialNumber] ALTER COLUMN ItemDesc [nvarchar](100);"
                End If
                BLLDF.ExecuteSQL(1, sTexttoInsert2)

                ' The two indexes hold the same three columns with different leading columns, so a
                ' search filtered on Custnr alone or on ItemNr alone can each start from a leading
                ' index column. Neither index is unique.
                If g_nDatabaseType = 0 Then
                    sTexttoInsert2 = "CREATE INDEX CustnumKey ON [SerialNumber] (Custnr,ItemNr,Serialnr)"
                Else
                    sTexttoInsert2 = "CREATE NONCLUSTERED INDEX CustnumKey ON [SerialNumber] (Custnr,ItemNr,Serialnr) ON [PRIMARY]"
                End If
                BLLDF.ExecuteSQL(1, sTexttoInsert2)

                If g_nDatabaseType = 0 Then
                    sTexttoInsert2 = "CREATE INDEX ItemnumKey ON [SerialNumber] (ItemNr,Custnr,Serialnr)"
                Else
                    sTexttoInsert2 = "CREATE NONCLUSTERED INDEX ItemnumKey ON [SerialNumber] (ItemNr,Custnr,Serialnr) ON [PRIMARY]"
                End If
                BLLDF.ExecuteSQL(1, sTexttoInsert2)
            End If

            Return True

        Catch ex As Exception


        End Try

    End Function

    '
    ' Olisten Items
    '
    Private Function Check105() As Boolean

        ' Makes two separate upgrades to OLI001. The Origartnum length test drives widening plus
        ' the unique key, and the absence of Oselforcurrency3 drives adding three currency and
        ' three price columns.
        Dim lRetVal As Boolean
        Dim lRetVal2 As Boolean
        Dim lLength As Integer

        Try
            Dim rowsFound() As DataRow
            Dim sChkNo As String
            Dim sSQL As String
            Dim sTexttoInsert1 As String
            Dim sTexttoInsert2 As String
            Dim sTable As String

            sChkNo = "105"

            sTable = "OLI001"
            rowsFound = SchemaTableT.Select("TABLE_NAME = 'OLI001' AND COLUMN_NAME = 'Origartnum'")
            If rowsFound.Length > 0 Then lLength = CInt(rowsFound(0).Item("CHARACTER_MAXIMUM_LENGTH"))
            lRetVal = lLength < 30

            ' Only the last currency column is looked up, and its absence is what sends all six
            ' ALTER statements of the block below, in the listed order.
            rowsFound = SchemaTableT.Select("TABLE_NAME = 'OLI001' AND COLUMN_NAME = 'Oselforcurrency3'")
            If rowsFound.Length <= 0 Then lRetVal2 = True

            If lRetVal Then
                bCreated = True
                sTexttoInsert1 = "Modify Field"
                If g_nDatabaseType = 0 Then
                    sTexttoInsert2 = "ALTER TABLE [OLI001] ALTER COLUMN Origartnum TEXT(30);"
                Else
                    sTexttoInsert2 = "ALTER TABLE [OLI001] ALTER COLUMN Origartnum [nvarchar](30);"
                End If
                BLLDF.ExecuteSQL(1, sTexttoInsert2)

                If g_nDatabaseType = 0 Then
                    ' Orealartnum goes to 100, not 30, and is changed only together with
                    ' Origartnum, whatever its own current length is.
                    sTexttoInsert2 = "ALTER TABLE [OLI001] ALTER COLUMN Orealartnum TEXT(100);"
                Else
                    sTexttoInsert2 = "ALTER TABLE [OLI001] ALTER COLUMN Orealartnum [nvarchar](100);"
                End If
                BLLDF.ExecuteSQL(1, sTexttoInsert2)

                If g_nDatabaseType = 0 Then
                    ' The unique key covers Origartnum alone, so once it is built each Origartnum
                    ' value may occur in only one row.
                    sTexttoInsert2 = "CREATE UNIQUE INDEX PrimaryKey ON [OLI001] (Origartnum) WITH PRIMARY"
                Else
                    sTexttoInsert2 = "CREATE UNIQUE NONCLUSTERED INDEX PrimaryKey ON [OLI001] (Origartnum) ON [PRIMARY]"
                End If
                BLLDF.ExecuteSQL(1, sTexttoInsert2)
            End If

            If lRetVal2 Then
                bCreated = True
                sTexttoInsert1 = "Adding Field"
                sTable = "Oselforcurrency1"
                If g_nDatabaseType = 0 Then
                    ' Type 0 uses TEXT(3) and DOUBLE, and the other dialect uses [nvarchar](3) and
                    ' [float]. The currency and price columns carry the same suffixes 1 to 3.
                    sTexttoInsert2 = "ALTER TABLE OLI001" & " ADD COLUMN Oselforcurrency1 TEXT(3);"
                Else
                    sTexttoInsert2 = "ALTER TABLE OLI001 ADD Oselforcurrency1 [nvarchar](3);"
                End If
                BLLDF.ExecuteSQL(1, sTexttoInsert2)

                sTexttoInsert1 = "Adding Field"
                If g_nDatabaseType = 0 Then
                    sTexttoInsert2 = "ALTER TABLE OLI001" & " ADD COLUMN Oselforcurrency2 TEXT(3);"
                Else
                    sTexttoInsert2 = "ALTER TABLE OLI001 ADD Oselforcurrency2 [nvarchar](3);"
                End If
                BLLDF.ExecuteSQL(1, sTexttoInsert2)

                sTexttoInsert1 = "Adding Field"
                If g_nDatabaseType = 0 Then
                    sTexttoInsert2 = "ALTER TABLE OLI001" & " ADD COLUMN Oselforcurrency3 TEXT(3);"
                Else
                    sTexttoInsert2 = "ALTER TABLE OLI001 ADD Oselforcurrency3 [nvarchar](3);"
                End If
                BLLDF.ExecuteSQL(1, sTexttoInsert2)

                sTexttoInsert1 = "Adding Field"
                If g_nDatabaseType = 0 Then
                    sTexttoInsert2 = "ALTER TABLE OLI001" & " ADD COLUMN OsellpricFC1 DOUBLE;"
                Else
                    sTexttoInsert2 = "ALTER TABLE OLI001 ADD OsellpricFC1 [float];"
                End If
                BLLDF.ExecuteSQL(1, sTexttoInsert2)

                sTexttoInsert1 = "Adding Field"
                If g_nDatabaseType = 0 Then
                    sTexttoInsert2 = "ALTER TABLE OLI001" & " ADD COLUMN OsellpricFC2 DOUBLE;"
                Else
                    sTexttoInsert2 = "ALTER TABLE OLI001 ADD OsellpricFC2 [float];"
                End If
                BLLDF.ExecuteSQL(1, sTexttoInsert2)

                sTexttoInsert1 = "Adding Field"
                If g_nDatabaseType = 0 Then
                    sTexttoInsert2 = "ALTER TABLE OLI001" & " ADD COLUMN OsellpricFC3 DOUBLE;"
                Else
                    sTexttoInsert2 = "ALTER TABLE OLI001 ADD OsellpricFC3 [float];"
                End If
                BLLDF.ExecuteSQL(1, sTexttoInsert2)

            End If

            Return True

        Catch ex As Exception


        End Try

    End Function

    '
    ' Productionitem
    '
    Private Function Check106() As Boolean

        ' Adds the bit column SetProductItem to MLI011 only when the snapshot lacks it. From this
        ' check onward, bCreated is no longer touched.
        Dim lRetVal As Boolean

        Try
            Dim rowsFound() As DataRow
            Dim sChkNo As String
            Dim sSQL As String
            Dim sTexttoInsert1 As String
            Dim sTexttoInsert2 As String
            Dim sTable As String

            sChkNo = "106"

            sTable = "MLI011"
            rowsFound = SchemaTableT.Select("TABLE_NAME = 'MLI011' AND COLUMN_NAME = 'SetProductItem'")
            If rowsFound.Length <= 0 Then lRetVal = True

            If lRetVal Then

                sTexttoInsert1 = "Adding Field"
                sTable = "SetProductITem"

                If g_nDatabaseType = 0 Then
                    ' Type 0 leaves existing rows nullable with default 0, while the other form is
                    ' NOT NULL DEFAULT 0 and fills existing rows with 0.
                    sTexttoInsert2 = "ALTER TABLE MLI011" & " ADD COLUMN SetProductItem BIT DEFAULT 0 NULL;"
                Else
                    sTexttoInsert2 = "ALTER TABLE MLI011 ADD SetProductItem [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, sTexttoInsert2)

            End If

            Return True

        Catch ex As Exception


        End Try

    End Function

    '
    ' Aktivitätenstückliste
    '
    Private Function Check107() As Boolean

        ' Adds Subset and Level to MLI022 together, and both statements are gated on the lookup
        ' for Subset alone.
        Dim lRetVal As Boolean

        Try
            Dim rowsFound() As DataRow
            Dim sChkNo As String
            Dim sSQL As String
            Dim sTexttoInsert1 As String
            Dim sTexttoInsert2 As String
            Dim sTable As String

            sChkNo = "107"

            sTable = "MLI022"
            rowsFound = SchemaTableT.Select("TABLE_NAME = 'MLI022' AND COLUMN_NAME = 'Subset'")
            If rowsFound.Length <= 0 Then lRetVal = True

            If lRetVal Then

                sTexttoInsert1 = "Adding Field"
                sTable = "Subset"

                If g_nDatabaseType = 0 Then
                    sTexttoInsert2 = "ALTER TABLE MLI022" & " ADD COLUMN Subset BIT DEFAULT 0 NULL;"
                Else
                    sTexttoInsert2 = "ALTER TABLE MLI022" & " ADD Subset [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, sTexttoInsert2)

                sTable = "Level"

                If g_nDatabaseType = 0 Then
                    ' Level is bracketed in both dialects so that it is read as a column name
                    ' rather than a keyword.
                    sTexttoInsert2 = "ALTER TABLE MLI022" & " ADD COLUMN [Level] INTEGER;"
                Else
                    sTexttoInsert2 = "ALTER TABLE MLI022" & " ADD [Level] [int];"
                End If
                BLLDF.ExecuteSQL(1, sTexttoInsert2)


            End If

            Return True

        Catch ex As Exception


        End Try

    End Function

    '
    ' Artikelstamm: Produktionsartikel (Stückliste)
    '
    Private Function Check108() As Boolean

        ' Adds the ProductionItem bit column to MLI001 when the snapshot has no such column, with
        ' the same nullability split between dialects as the other bit columns here.
        Dim lRetVal As Boolean

        Try
            Dim rowsFound() As DataRow
            Dim sChkNo As String
            Dim sSQL As String
            Dim sTexttoInsert1 As String
            Dim sTexttoInsert2 As String
            Dim sTable As String

            sChkNo = "108"

            sTable = "MLI001"
            rowsFound = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'ProductionItem'")
            If rowsFound.Length <= 0 Then lRetVal = True

            If lRetVal Then

                sTexttoInsert1 = "Adding FIeld"
                sTable = "ProductionItem"

                If g_nDatabaseType = 0 Then
                    sTexttoInsert2 = "ALTER TABLE MLI001" & " ADD COLUMN ProductionItem BIT DEFAULT 0 NULL;"
                Else
                    sTexttoInsert2 = "ALTER TABLE MLI001" & " ADD ProductionItem [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, sTexttoInsert2)

            End If

            Return True

        Catch ex As Exception


        End Try

    End Function

    '
    ' POSITION_RECEIPT
    '
    Private Function Check109() As Boolean

        ' Adds two date columns to MLI021. OrderScheduleShould has no lookup of its own and is
        ' sent whenever OrderSchedule is missing.
        Dim lRetVal As Boolean

        Try
            Dim rowsFound() As DataRow
            Dim sChkNo As String
            Dim sSQL As String
            Dim sTexttoInsert1 As String
            Dim sTexttoInsert2 As String
            Dim sTable As String

            sChkNo = "109"

            sTable = "MLI021"
            rowsFound = SchemaTableT.Select("TABLE_NAME = 'MLI021' AND COLUMN_NAME = 'OrderSchedule'")
            If rowsFound.Length <= 0 Then lRetVal = True

            If lRetVal Then

                sTexttoInsert1 = "Adding Field"
                sTable = "OrderSchedule"

                If g_nDatabaseType = 0 Then
                    ' Type 0 uses DATE and the other dialect uses [datetime], which also holds a
                    ' time of day.
                    sTexttoInsert2 = "ALTER TABLE MLI021" & " ADD COLUMN OrderSchedule DATE"
                Else
                    sTexttoInsert2 = "ALTER TABLE MLI021" & " ADD OrderSchedule [datetime]"
                End If
                BLLDF.ExecuteSQL(1, sTexttoInsert2)

                sTexttoInsert1 = "Adding Field"
                sTable = "OrderScheduleShould"

                If g_nDatabaseType = 0 Then
                    sTexttoInsert2 = "ALTER TABLE MLI021" & " ADD COLUMN OrderScheduleShould DATE;"
                Else
                    sTexttoInsert2 = "ALTER TABLE MLI021" & " ADD OrderScheduleShould [datetime];"
                End If
                BLLDF.ExecuteSQL(1, sTexttoInsert2)

            End If

            Return True

        Catch ex As Exception


        End Try

    End Function

    '
    ' PoPrintedHead
    '
    Private Function Check110() As Boolean

        ' Adds the Printed bit column to MLI021, a table Check109 also alters. Each check looks
        ' only at its own column, so neither lookup depends on the other's result.
        Dim lRetVal As Boolean

        Try
            Dim rowsFound() As DataRow
            Dim sChkNo As String
            Dim sSQL As String
            Dim sTexttoInsert1 As String
            Dim sTexttoInsert2 As String
            Dim sTable As String

            sChkNo = "110"

            sTable = "MLI021"
            rowsFound = SchemaTableT.Select("TABLE_NAME = 'MLI021' AND COLUMN_NAME = 'Printed'")
            If rowsFound.Length <= 0 Then lRetVal = True

            If lRetVal Then

                sTexttoInsert1 = "Adding Field"
                sTable = "Printed"

                If g_nDatabaseType = 0 Then
                    sTexttoInsert2 = "ALTER TABLE MLI021" & " ADD COLUMN Printed BIT DEFAULT 0 NULL;"
                Else
                    sTexttoInsert2 = "ALTER TABLE MLI021" & " ADD Printed [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, sTexttoInsert2)

            End If

            Return True

        Catch ex As Exception


        End Try

    End Function

    '
    ' Maske Bestellung - Bestellkopf
    '
    Private Function Check111() As Boolean

        ' Adds Pohcontact to MLI002 as a 32-bit integer, written LONG under type 0 and [int]
        ' otherwise, so both have the same range.
        Dim lRetVal As Boolean

        Try
            Dim rowsFound() As DataRow
            Dim sChkNo As String
            Dim sSQL As String
            Dim sTexttoInsert1 As String
            Dim sTexttoInsert2 As String
            Dim sTable As String

            sChkNo = "111"

            sTable = "MLI002"
            rowsFound = SchemaTableT.Select("TABLE_NAME = 'MLI002' AND COLUMN_NAME = 'Pohcontact'")
            If rowsFound.Length <= 0 Then lRetVal = True

            If lRetVal Then

                sTexttoInsert1 = "Adding Field"
                sTable = "Pohcontact"

                If g_nDatabaseType = 0 Then
                    sTexttoInsert2 = "ALTER TABLE MLI002" & " ADD COLUMN Pohcontact LONG;"
                Else
                    sTexttoInsert2 = "ALTER TABLE MLI002" & " ADD Pohcontact [int];"
                End If
                BLLDF.ExecuteSQL(1, sTexttoInsert2)

            End If

            Return True

        Catch ex As Exception


        End Try

    End Function

    '
    ' Maske Bestellung - Bestellkopf
    '
    Private Function Check112() As Boolean

        ' Unlike Check105 and Check107, each of the two MLI002 columns has its own flag, so either
        ' one can be added when the other already exists.
        Dim lRetVal As Boolean
        Dim lRetVal2 As Boolean

        Try
            Dim rowsFound() As DataRow
            Dim sChkNo As String
            Dim sSQL As String
            Dim sTexttoInsert1 As String
            Dim sTexttoInsert2 As String
            Dim sTable As String

            sChkNo = "112"

            sTable = "MLI002"
            rowsFound = SchemaTableT.Select("TABLE_NAME = 'MLI002' AND COLUMN_NAME = 'Pohdisc'")
            If rowsFound.Length <= 0 Then lRetVal = True

            rowsFound = Nothing

            rowsFound = SchemaTableT.Select("TABLE_NAME = 'MLI002' AND COLUMN_NAME = 'Pohitemamount'")
            If rowsFound.Length <= 0 Then lRetVal2 = True

            If lRetVal Then

                sTexttoInsert1 = "Adding Field"
                sTable = "Pohdisc"

                If g_nDatabaseType = 0 Then
                    ' DOUBlE is in mixed case, but SQL type keywords are not case-sensitive, so it
                    ' is read as DOUBLE.
                    sTexttoInsert2 = "ALTER TABLE MLI002" & " ADD COLUMN Pohdisc DOUBlE;"
                Else
                    sTexttoInsert2 = "ALTER TABLE MLI002" & " ADD Pohdisc [float]"
                End If
                BLLDF.ExecuteSQL(1, sTexttoInsert2)

            End If

            If lRetVal2 Then

                sTexttoInsert1 = "Adding Field"
                sTable = "Pohitemamount"

                If g_nDatabaseType = 0 Then
                    sTexttoInsert2 = "ALTER TABLE MLI002" & " ADD COLUMN Pohitemamount DOUBlE;"
                Else
                    sTexttoInsert2 = "ALTER TABLE MLI002" & " ADD Pohitemamount [float]"
                End If
                BLLDF.ExecuteSQL(1, sTexttoInsert2)

            End If

            Return True

        Catch ex As Exception


        End Try

    End Function

    '
    ' Maske Wareneingang - Wareneingangskopf
    '
    Private Function Check113() As Boolean

        ' Adds the floating-point column Poddisc to MLI003 when it is missing, as DOUBLE under
        ' type 0 and [float] otherwise.
        Dim lRetVal As Boolean

        Try
            Dim rowsFound() As DataRow
            Dim sChkNo As String
            Dim sSQL As String
            Dim sTexttoInsert1 As String
            Dim sTexttoInsert2 As String
            Dim sTable As String

            sChkNo = "113"

            sTable = "MLI003"
            rowsFound = SchemaTableT.Select("TABLE_NAME = 'MLI003' AND COLUMN_NAME = 'Poddisc'")
            If rowsFound.Length <= 0 Then lRetVal = True

            If lRetVal Then

                sTexttoInsert1 = "Adding Field"
                sTable = "Poddisc"

                If g_nDatabaseType = 0 Then
                    sTexttoInsert2 = "ALTER TABLE MLI003" & " ADD COLUMN Poddisc DOUBlE;"
                Else
                    sTexttoInsert2 = "ALTER TABLE MLI003" & " ADD Poddisc [float];"
                End If
                BLLDF.ExecuteSQL(1, sTexttoInsert2)

            End If

            Return True

        Catch ex As Exception


        End Try

    End Function

    ''' <summary>
    ''' Corrects data on MLI003 rather than the schema: rows whose PoditemOK is 0 and whose
    ''' Podartnumsup is non-empty get Podartnumsup cleared and Podsubsupnum set to 0. The SQL has no
    ''' dialect split and is sent unchanged for every g_nDatabaseType.
    ''' </summary>
    Private Function Check114() As Boolean

        Dim lRetVal As Boolean
        Dim rdR As DataView

        Try
            Dim sSQL As String

            ' The SELECT serves only as a count gate, and the UPDATE below repeats the same WHERE
            ' clause, so it touches the rows this query returns. Rows whose Podartnumsup is NULL
            ' match neither statement, because NULL <> '' is not true in SQL.
            sSQL = "SELECT MLI003.Podnum FROM MLI003 WHERE ((MLI003.PoditemOK=0)) AND ((MLI003.Podartnumsup<>''));"
            rdR = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            ' After one successful run, the cleared rows no longer satisfy Podartnumsup <> '', so
            ' a second call gets a count of 0 and sends no UPDATE.
            lRetVal = rdR.Count > 0
            If lRetVal Then
                sSQL = "UPDATE MLI003 SET MLI003.Podartnumsup='', MLI003.Podsubsupnum=0 "
                sSQL = sSQL & "WHERE ((MLI003.PoditemOK=0)) AND ((MLI003.Podartnumsup<>''));"
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            Return True

        Catch ex As Exception


        End Try

    End Function

    '
    ' Formel
    '
    Private Function Check115() As Boolean

        ' Adds the bit column bWriteOnQuantity to Formula when the snapshot lacks it, with NOT
        ' NULL DEFAULT 0 outside type 0.
        Dim lRetVal As Boolean

        Try
            Dim rowsFound() As DataRow
            Dim sChkNo As String
            Dim sSQL As String
            Dim sTexttoInsert1 As String
            Dim sTexttoInsert2 As String
            Dim sTable As String

            sChkNo = "115"

            sTable = "Formula"
            rowsFound = SchemaTableT.Select("TABLE_NAME = 'Formula' AND COLUMN_NAME = 'bWriteOnQuantity'")
            If rowsFound.Length <= 0 Then lRetVal = True

            If lRetVal Then

                sTexttoInsert1 = "Adding Field"
                sTable = "bWriteOnQuantity"

                If g_nDatabaseType = 0 Then
                    sTexttoInsert2 = "ALTER TABLE Formula" & " ADD COLUMN bWriteOnQuantity BIT DEFAULT 0 NULL;"
                Else
                    sTexttoInsert2 = "ALTER TABLE Formula" & " ADD bWriteOnQuantity [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, sTexttoInsert2)

            End If

            Return True

        Catch ex As Exception


        End Try

    End Function

    ''' <summary>
    ''' Adds up to six columns across MLI002 and MLI003, each guarded by its own lookup, so only the
    ''' ones actually missing are added. Despite their names, the bFieldThere flags are True when
    ''' the column is absent.
    ''' </summary>
    Private Function Check116() As Boolean

        Dim bFieldThere1 As Boolean
        Dim bFieldThere2 As Boolean
        Dim bFieldThere3 As Boolean
        Dim bFieldThere4 As Boolean
        Dim bFieldThere5 As Boolean
        Dim bFieldThere6 As Boolean

        Try
            Dim rowsFound() As DataRow
            ' All six lookups run before any ALTER, so every decision rests on the snapshot as it
            ' stood when the function started. The flag numbers do not follow table order: 1, 3
            ' and 6 belong to MLI002, and 2, 4 and 5 to MLI003.
            rowsFound = SchemaTableT.Select("TABLE_NAME = 'MLI002' AND COLUMN_NAME = 'Wickart'")
            If rowsFound.Length <= 0 Then bFieldThere1 = True
            rowsFound = SchemaTableT.Select("TABLE_NAME = 'MLI002' AND COLUMN_NAME = 'Objekt'")
            If rowsFound.Length <= 0 Then bFieldThere3 = True
            rowsFound = SchemaTableT.Select("TABLE_NAME = 'MLI002' AND COLUMN_NAME = 'PohSuppOrdnum'")
            If rowsFound.Length <= 0 Then bFieldThere6 = True
            rowsFound = SchemaTableT.Select("TABLE_NAME = 'MLI003' AND COLUMN_NAME = 'Wickart'")
            If rowsFound.Length <= 0 Then bFieldThere2 = True
            rowsFound = SchemaTableT.Select("TABLE_NAME = 'MLI003' AND COLUMN_NAME = 'Objekt'")
            If rowsFound.Length <= 0 Then bFieldThere4 = True
            rowsFound = SchemaTableT.Select("TABLE_NAME = 'MLI003' AND COLUMN_NAME = 'Version'")
            If rowsFound.Length <= 0 Then bFieldThere5 = True

            Dim sChkNo As String
            sChkNo = "116"

            '''''''''''''''''''''''''MLI002------------------------------------------
            Dim sSQL As String
            Dim sTexttoInsert1 As String
            Dim sTexttoInsert2 As String
            Dim sTable As String

            sTable = "MLI002"
            If bFieldThere1 Then
                sTexttoInsert1 = "Adding Field"
                sTable = "Wickart"

                If g_nDatabaseType = 0 Then
                    sTexttoInsert2 = "ALTER TABLE MLI002 ADD COLUMN Wickart SMALLINT;"
                Else
                    sTexttoInsert2 = "ALTER TABLE MLI002 ADD Wickart [smallint];"
                End If
                BLLDF.ExecuteSQL(1, sTexttoInsert2)
            End If
            If bFieldThere3 Then
                sTexttoInsert1 = "Adding Field"
                sTable = "Objekt"

                If g_nDatabaseType = 0 Then
                    sTexttoInsert2 = "ALTER TABLE MLI002 ADD COLUMN Objekt SMALLINT;"
                Else
                    sTexttoInsert2 = "ALTER TABLE MLI002 ADD Objekt [smallint];"
                End If
                BLLDF.ExecuteSQL(1, sTexttoInsert2)
            End If

            If bFieldThere6 Then
                sTexttoInsert1 = "Adding Field"
                sTable = "PohSuppOrdnum"

                If g_nDatabaseType = 0 Then
                    ' PohSuppOrdnum is the only text column of the six, at 20 characters, and the
                    ' other five are SMALLINT.
                    sTexttoInsert2 = "ALTER TABLE MLI002 ADD COLUMN PohSuppOrdnum TEXT(20);"
                Else
                    sTexttoInsert2 = "ALTER TABLE MLI002 ADD PohSuppOrdnum [nvarchar](20);"
                End If
                BLLDF.ExecuteSQL(1, sTexttoInsert2)
            End If


            ''''''''''''''''''''''''''MLI003-------------------------------------
            sTable = "MLI003"
            If bFieldThere2 Then
                sTexttoInsert1 = "Adding Field"
                sTable = "Wickart"

                If g_nDatabaseType = 0 Then
                    ' Wickart and Objekt get the same SMALLINT type on both tables, and Check117
                    ' gives Wickart that type on MLI001 too.
                    sTexttoInsert2 = "ALTER TABLE MLI003 ADD COLUMN Wickart SMALLINT;"
                Else
                    sTexttoInsert2 = "ALTER TABLE MLI003 ADD Wickart [smallint];"
                End If
                BLLDF.ExecuteSQL(1, sTexttoInsert2)
            End If
            If bFieldThere4 Then
                sTexttoInsert1 = "Adding Field"
                sTable = "Objekt"

                If g_nDatabaseType = 0 Then
                    sTexttoInsert2 = "ALTER TABLE MLI003 ADD COLUMN Objekt SMALLINT;"
                Else
                    sTexttoInsert2 = "ALTER TABLE MLI003 ADD Objekt [smallint];"
                End If
                BLLDF.ExecuteSQL(1, sTexttoInsert2)
            End If
            If bFieldThere5 Then
                sTexttoInsert1 = "Adding Field"
                sTable = "Version"

                If g_nDatabaseType = 0 Then
                    sTexttoInsert2 = "ALTER TABLE MLI003 ADD COLUMN Version SMALLINT;"
                Else
                    sTexttoInsert2 = "ALTER TABLE MLI003 ADD Version [smallint];"
                End If
                BLLDF.ExecuteSQL(1, sTexttoInsert2)
            End If

            Return True

        Catch ex As Exception


        End Try

    End Function

    ''' <summary>
    ''' Adds Wickart as SMALLINT to MLI001 when the snapshot lacks it, matching the type Check116
    ''' uses on MLI002 and MLI003.
    ''' </summary>
    Private Function Check117() As Boolean

        Dim lRetVal As Boolean

        Try
            Dim rowsFound() As DataRow
            Dim sChkNo As String
            Dim sSQL As String
            Dim sTexttoInsert1 As String
            Dim sTexttoInsert2 As String
            Dim sTable As String

            sChkNo = "117"

            '''''''''''''''''''''''''MLI001------------------------------------------
            sTable = "MLI001"
            rowsFound = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Wickart'")
            If rowsFound.Length <= 0 Then lRetVal = True

            If lRetVal Then
                sTexttoInsert1 = "Adding Field"
                If g_nDatabaseType = 0 Then
                    sTexttoInsert2 = "ALTER TABLE MLI001 ADD COLUMN Wickart SMALLINT;"
                Else
                    sTexttoInsert2 = "ALTER TABLE MLI001 ADD Wickart [smallint];"
                End If
                BLLDF.ExecuteSQL(1, sTexttoInsert2)
            End If

            ' True reports only that no statement threw. A call that found every column already
            ' present, and so sent nothing, also returns True.
            Return True

        Catch ex As Exception


        End Try

    End Function

End Class
