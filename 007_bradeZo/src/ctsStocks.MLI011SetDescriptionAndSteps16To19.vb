' Brings the stock database schema up to date through guarded steps: a method looks a table,
' column or index up in SchemaTableT or SchemaTable, and when the expected shape is absent or has
' the wrong size it builds an ALTER, CREATE or DROP statement and sends it through
' BLLDF.ExecuteSQL on the data connection. g_nDatabaseType picks the dialect, with 0 getting TEXT,
' LONG, DOUBLE and Memo types and the other branch getting NVARCHAR, int, float and dbo-qualified
' forms. CheckMLI011SetDescription also moves data: it adds one MLIMainLinkCpyItem column per
' MLICICategoriesP row still marked ColumnCreated = 0, then copies name/value pairs out of
' CodeSequence into those columns. The ColumnCreated and Updated flags mark rows as done so a
' later run skips them. Check16 to Check19 return True once their Try completes,
' CheckMLI011SetDescription returns bLoopsOK, and an exception caught by an outer Catch leaves the
' default False without rethrowing.
Partial Public Class ctsStocks

    ''' <summary>
    ''' Runs a fixed series of steps on MLI011, MLICICategoriesC, MLICICategoriesP,
    ''' MLIMainLinkCpyItem, MLI001, PODocuments and MLIAttributeTree. Steps that are not inside an
    ''' inner Try share the outer Try, so a statement that throws there skips every step after it
    ''' and the function returns False.
    ''' </summary>
    Private Function CheckMLI011SetDescription() As Boolean
        ' Shared by every length check in this method; when a Select finds no row it keeps its
        ' earlier value (0 at first), and that value then decides the comparison.
        Dim i_nLength As Short
        Dim sSQL As String = String.Empty
        Dim sFields As String = String.Empty
        Dim bResult As Boolean
        Dim dsData As DataView = Nothing
        Dim dtData As DataTable
        Dim drSchema() As DataRow
        ' Cleared only by the two data loops; it becomes the return value, so a partial data move
        ' is reported as False even though the schema steps after it still run.
        Dim bLoopsOK As Boolean = True


        'MLI011 D0015
        'Set Desc1
        'TEXT(30) to TEXT(50)

        bResult = False
        Dim sTable As String = String.Empty
        Dim sField As String = String.Empty

        Try

            drSchema = SchemaTableT.Select("TABLE_NAME = 'MLI011'")
            ' The whole Setdesc1 step is skipped when MLI011 has no rows in the schema table.
            If drSchema.Length > 0 Then
                sField = "Setdesc1"
                sTable = "MLI011"

                drSchema = SchemaTableT.Select("TABLE_NAME = 'MLI011' AND COLUMN_NAME = 'Setdesc1'")
                If drSchema.Length > 0 Then
                    ' CHARACTER_MAXIMUM_LENGTH is cast to Short; the sizes compared in this
                    ' method, 50 and 2000, both fit.
                    i_nLength = CType(drSchema(0).Item("CHARACTER_MAXIMUM_LENGTH"), Short)
                End If
                ' A missing Setdesc1 row leaves i_nLength at 0, so 0 <> 50 is True and the ALTER
                ' is still sent; a column reported at 30 is widened, one at 50 is left alone.
                bResult = (i_nLength <> 50)

                If bResult Then
                    ' For a g_nDatabaseType other than 0 or 1 neither branch sets sSQL, so
                    ' ExecuteSQL receives the String.Empty it started with.
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLI011 ALTER COLUMN [Setdesc1] TEXT(50);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.MLI011 ALTER COLUMN [Setdesc1] [NVARCHAR](50)"
                    End If
                    BLLDF.ExecuteSQL(vallaTro.mivelorConnection.eConnectionType_Data, sSQL)
                End If

            End If

            ' Index rows come from SchemaTable, not SchemaTableT. The block runs only while an
            ' index named PrimaryKey exists, so once it has been dropped the step is not repeated.
            bResult = SchemaTable.Select("TABLE_NAME = 'MLICICategoriesC' AND INDEX_NAME = 'PrimaryKey'").Length > 0
            If bResult Then
                ' PrimaryKey is dropped before CodeLinkKey is created; CodeLinkKey is created
                ' without UNIQUE, on Code then PLinkNr.
                sSQL = "DROP INDEX PrimaryKey ON [MLICICategoriesC]"
                BLLDF.ExecuteSQL(vallaTro.mivelorConnection.eConnectionType_Data, sSQL)

                ' Here any type other than 0 takes the NONCLUSTERED form placed on the PRIMARY
                ' filegroup.
                If g_nDatabaseType = 0 Then
                    sSQL = "CREATE INDEX CodeLinkKey ON [MLICICategoriesC] ([Code], [PLinkNr]) "
                Else
                    sSQL = "CREATE NONCLUSTERED INDEX CodeLinkKey ON [MLICICategoriesC] ([Code], [PLinkNr]) ON [PRIMARY]"
                End If
                BLLDF.ExecuteSQL(vallaTro.mivelorConnection.eConnectionType_Data, sSQL)
            End If


            '3 New Collumns
            bResult = SchemaTableT.Select("TABLE_NAME = 'MLICICategoriesP' AND COLUMN_NAME = 'ColumnCreated'").Length <= 0
            ' ColumnCreated has to exist before the loop further down selects rows WHERE
            ' ColumnCreated = 0. Type 0 makes the flag nullable with default 0, the other type NOT
            ' NULL DEFAULT 0.
            If bResult Then
                sField = "ColumnCreated"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [MLICICategoriesP] ADD COLUMN [" & sField & "] BIT DEFAULT 0 NULL;"
                Else
                    sSQL = "ALTER TABLE [MLICICategoriesP] ADD [" & sField & "] [BIT] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(vallaTro.mivelorConnection.eConnectionType_Data, sSQL)
            End If

            ' Inactive follows the same add-if-absent flag pattern as ColumnCreated.
            bResult = SchemaTableT.Select("TABLE_NAME = 'MLICICategoriesP' AND COLUMN_NAME = 'Inactive'").Length <= 0
            If bResult Then
                sField = "Inactive"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [MLICICategoriesP] ADD COLUMN [" & sField & "] BIT DEFAULT 0 NULL;"
                Else
                    sSQL = "ALTER TABLE [MLICICategoriesP] ADD [" & sField & "] [BIT] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(vallaTro.mivelorConnection.eConnectionType_Data, sSQL)
            End If

            ' ParentNr is an integer column (LONG or int) added with no default.
            bResult = SchemaTableT.Select("TABLE_NAME = 'MLICICategoriesP' AND COLUMN_NAME = 'ParentNr'").Length <= 0
            If bResult Then
                sField = "ParentNr"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [MLICICategoriesP] ADD COLUMN [" & sField & "] LONG;"
                Else
                    sSQL = "ALTER TABLE [MLICICategoriesP] ADD [" & sField & "] [int];"
                End If
                BLLDF.ExecuteSQL(vallaTro.mivelorConnection.eConnectionType_Data, sSQL)
            End If

            'MLIMainLinkCpyItem - CodeSequence
            drSchema = SchemaTableT.Select("TABLE_NAME = 'MLIMainLinkCpyItem'")

            ' Everything up to the matching end comment needs MLIMainLinkCpyItem to exist; without
            ' it there is no Updated flag, no per-category columns, no value move, no
            ' Set_Active_Inactive_Options call and no OptionSequence or CodeSequence resizing.
            If drSchema.Length > 0 Then
                drSchema = SchemaTableT.Select("TABLE_NAME = 'MLIMainLinkCpyItem' AND COLUMN_NAME = 'Updated'")
                bResult = (drSchema.Length <= 0)
                ' Updated is added before the value loop below filters on Updated = 0.
                If bResult Then
                    sField = "Updated"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [MLIMainLinkCpyItem] ADD COLUMN [" & sField & "] BIT DEFAULT 0 NULL;"
                    Else
                        sSQL = "ALTER TABLE [MLIMainLinkCpyItem] ADD [" & sField & "] [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(vallaTro.mivelorConnection.eConnectionType_Data, sSQL)
                End If

                Try
                    ' Each category still at ColumnCreated = 0 gets its own MLIMainLinkCpyItem
                    ' column named by its Nr value; a category with Nr 12 yields a 5-character
                    ' column [12].
                    sSQL = "SELECT [MLICICategoriesP].* FROM [MLICICategoriesP] WHERE [MLICICategoriesP].[ColumnCreated] = 0 "
                    dtData = BLLDF.ExecuteDataTable(vallaTro.mivelorConnection.eConnectionType_Data, sSQL)

                    For Each row As DataRow In dtData.Rows
                        ' A category whose column already has a row in the schema table is not
                        ' added again, but its flag is still set below.
                        drSchema = SchemaTableT.Select("TABLE_NAME = 'MLIMainLinkCpyItem' AND COLUMN_NAME = '" & row("Nr").ToString & "'")
                        bResult = (drSchema.Length <= 0)
                        If bResult Then
                            sField = row("Nr").ToString
                            If g_nDatabaseType = 0 Then
                                sSQL = "ALTER TABLE [MLIMainLinkCpyItem] ADD COLUMN [" & sField & "] TEXT(5);"
                            Else
                                sSQL = "ALTER TABLE [MLIMainLinkCpyItem] ADD [" & sField & "] [nvarchar] (5);"
                            End If
                            BLLDF.ExecuteSQL(vallaTro.mivelorConnection.eConnectionType_Data, sSQL)
                        End If

                        ' ColumnCreated is set only after the ALTER statement has run, so a
                        ' category is not retried on the next run. If a call in this loop throws,
                        ' the Catch below ends the loop for all later categories, the later steps
                        ' still run, and the method returns False.
                        sSQL = "UPDATE [MLICICategoriesP] SET [MLICICategoriesP].[ColumnCreated] = -1 " & "WHERE [MLICICategoriesP].[Nr] = " & row("Nr").ToString & " "
                        ' -1 is stored as true in a BIT column.
                        BLLDF.ExecuteSQL(vallaTro.mivelorConnection.eConnectionType_Data, sSQL)

                    Next row
                Catch ex As Exception
                    ' Only records the failure; the value move below still runs against whatever
                    ' columns were created.
                    bLoopsOK = False
                End Try

                'Deal with Values now
                Try
                    Dim nCount As Integer
                    Dim aList() As String
                    Dim aTemp() As String
                    Dim sTempSQL As String

                    ' Only rows with Updated = 0 are read. A row none of whose pieces holds ';:;'
                    ' never gets Updated set, so it is read again on every run.
                    sSQL = "SELECT [MLIMainLinkCpyItem].[Nr], [MLIMainLinkCpyItem].[MainItem], [MLIMainLinkCpyItem].[LinkItem], [MLIMainLinkCpyItem].[CodeSequence] " & "FROM [MLIMainLinkCpyItem] WHERE [MLIMainLinkCpyItem].[Updated] = 0 "
                    dtData = BLLDF.ExecuteDataTable(vallaTro.mivelorConnection.eConnectionType_Data, sSQL)

                    For Each row As DataRow In dtData.Rows
                        sTempSQL = row("CodeSequence").ToString
                        ' CodeSequence holds pieces separated by ':;:', each a column name and a
                        ' value joined by ';:;'. For '12;:;XL:;:15;:;RED' the pieces are '12;:;XL'
                        ' and '15;:;RED', giving one UPDATE setting [12] = 'XL' and one setting
                        ' [15] = 'RED'. An empty CodeSequence gives one empty piece.
                        aList = Split(sTempSQL, ":;:")

                        For nCount = 0 To aList.Length - 1
                            ' A piece without ";:;" leaves aTemp with one element and is skipped.
                            aTemp = Split(aList(nCount), ";:;")

                            ' When a piece holds more than one ';:;', only aTemp(0) and aTemp(1)
                            ' are used; the rest are ignored.
                            If aTemp.Length > 1 Then
                                ' Rows are matched by MainItem and LinkItem, not by Nr, so every
                                ' row sharing that pair receives the value and Updated = -1.
                                ' Quotes in the two keys are doubled here, and the value goes
                                ' through CheckForQuote.
                                sSQL = "UPDATE [MLIMainLinkCpyItem] SET [MLIMainLinkCpyItem].[" & aTemp(0) & "] = '" & CheckForQuote(aTemp(1)) & "', [MLIMainLinkCpyItem].[Updated] = -1 " & "WHERE [MLIMainLinkCpyItem].[MainItem] = '" & row("MainItem").ToString.Replace("'", "''") & "' AND [MLIMainLinkCpyItem].[LinkItem] = '" & row("LinkItem").ToString.Replace("'", "''") & "' "
                                BLLDF.ExecuteSQL(vallaTro.mivelorConnection.eConnectionType_Data, sSQL)
                            End If
                        Next nCount
                    Next row

                Catch ex As Exception
                    bLoopsOK = False
                End Try

                Try
                    ' Runs after the value move; any exception from it is discarded and does not
                    ' change bLoopsOK.
                    Set_Active_Inactive_Options()
                Catch ex As Exception

                End Try

                'Change MLIMainLinkCpyItem to TXT(2000)
                sField = "OptionSequence"
                ' OptionSequence is added at 2000 characters when absent; the length check right
                ' after may still send an ALTER for it.
                drSchema = SchemaTableT.Select("TABLE_NAME = 'MLIMainLinkCpyItem' AND COLUMN_NAME = '" & sField & "'")
                bResult = (drSchema.Length <= 0)
                If bResult Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [MLIMainLinkCpyItem] ADD COLUMN [" & sField & "] TEXT(2000);"
                    Else
                        sSQL = "ALTER TABLE [MLIMainLinkCpyItem] ADD [" & sField & "] [nvarchar] (2000);"
                    End If
                    BLLDF.ExecuteSQL(vallaTro.mivelorConnection.eConnectionType_Data, sSQL)
                End If

                Try
                    sField = "OptionSequence"
                    sTable = "MLIMainLinkCpyItem"
                    drSchema = SchemaTableT.Select("TABLE_NAME = '" & sTable & "' AND COLUMN_NAME = '" & sField & "'")
                    If drSchema.Length > 0 Then
                        i_nLength = CType(drSchema(0).Item("CHARACTER_MAXIMUM_LENGTH"), Short)
                    End If
                    ' If OptionSequence has no schema row, i_nLength keeps the value left by the
                    ' Setdesc1 check (0 or that column's length), which is not 2000, so the ALTER
                    ' is sent. Errors here are swallowed and do not affect the result.
                    bResult = (i_nLength <> 2000)
                    If bResult Then
                        If g_nDatabaseType = 0 Then
                            sSQL = "ALTER TABLE [" & sTable & "] ALTER COLUMN [" & sField & "] TEXT(2000);"
                        Else
                            sSQL = "ALTER TABLE dbo.[" & sTable & "] ALTER COLUMN [" & sField & "] [NVARCHAR](2000)"
                        End If
                        BLLDF.ExecuteSQL(vallaTro.mivelorConnection.eConnectionType_Data, sSQL)
                    End If
                Catch ex As Exception

                End Try

                Try
                    sField = "CodeSequence"
                    sTable = "MLIMainLinkCpyItem"
                    ' The same length rule is applied to CodeSequence, the column the value move
                    ' reads; a failure is again ignored.
                    drSchema = SchemaTableT.Select("TABLE_NAME = '" & sTable & "' AND COLUMN_NAME = '" & sField & "'")
                    If drSchema.Length > 0 Then
                        i_nLength = CType(drSchema(0).Item("CHARACTER_MAXIMUM_LENGTH"), Short)
                    End If
                    bResult = (i_nLength <> 2000)
                    If bResult Then
                        If g_nDatabaseType = 0 Then
                            sSQL = "ALTER TABLE [" & sTable & "] ALTER COLUMN [" & sField & "] TEXT(2000);"
                        Else
                            sSQL = "ALTER TABLE dbo.[" & sTable & "] ALTER COLUMN [" & sField & "] [NVARCHAR](2000)"
                        End If
                        BLLDF.ExecuteSQL(vallaTro.mivelorConnection.eConnectionType_Data, sSQL)
                    End If
                Catch ex As Exception

                End Try

            End If
            'End MLIMainLinkCpyItem - CodeSequence

            sTable = "MLI001"
            ' The remaining column steps run whether or not MLIMainLinkCpyItem exists. Each adds a
            ' column only when the schema table has no row for it, and unlike the earlier steps
            ' none first checks that the table itself exists.
            sField = "Artattributesetid"
            drSchema = SchemaTableT.Select("TABLE_NAME = '" & sTable & "' AND COLUMN_NAME = '" & sField & "'")
            bResult = (drSchema.Length <= 0)

            If bResult Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sField & "] LONG;"
                Else
                    sSQL = "ALTER TABLE [" & sTable & "] ADD [" & sField & "] [int];"
                End If
                BLLDF.ExecuteSQL(vallaTro.mivelorConnection.eConnectionType_Data, sSQL)
            End If

            sTable = "MLI001"
            sField = "Artattributesetidchange"
            drSchema = SchemaTableT.Select("TABLE_NAME = '" & sTable & "' AND COLUMN_NAME = '" & sField & "'")
            bResult = (drSchema.Length <= 0)
            If bResult Then
                If g_nDatabaseType = 0 Then
                    ' Artattributesetidchange follows the same flag pattern as ColumnCreated:
                    ' nullable BIT default 0 for type 0, NOT NULL default 0 otherwise.
                    sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sField & "] BIT DEFAULT 0 NULL;"
                Else
                    sSQL = "ALTER TABLE [" & sTable & "] ADD [" & sField & "] [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(vallaTro.mivelorConnection.eConnectionType_Data, sSQL)

            End If


            sTable = "MLI001"
            sField = "Artlastoptionsused"
            drSchema = SchemaTableT.Select("TABLE_NAME = '" & sTable & "' AND COLUMN_NAME = '" & sField & "'")
            bResult = (drSchema.Length <= 0)
            If bResult Then
                If g_nDatabaseType = 0 Then
                    ' Artlastoptionsused is created at 2000 characters; the resize step near the
                    ' end covers a database where it already exists at another length.
                    sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sField & "] TEXT (2000);"
                Else
                    sSQL = "ALTER TABLE [" & sTable & "] ADD [" & sField & "] [nvarchar] (2000);"

                End If
                BLLDF.ExecuteSQL(vallaTro.mivelorConnection.eConnectionType_Data, sSQL)
            End If


            sTable = "MLI001"
            sField = "Artpromodisc"
            drSchema = SchemaTableT.Select("TABLE_NAME = '" & sTable & "' AND COLUMN_NAME = '" & sField & "'")
            bResult = (drSchema.Length <= 0)
            If bResult Then
                If g_nDatabaseType = 0 Then
                    ' Artpromodisc is a floating-point column: DOUBLE for type 0, float otherwise.
                    sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sField & "] DOUBLE;"
                Else
                    sSQL = "ALTER TABLE [" & sTable & "] ADD [" & sField & "] [float];"
                End If
                BLLDF.ExecuteSQL(vallaTro.mivelorConnection.eConnectionType_Data, sSQL)
            End If

            sTable = "PODocuments"
            sField = "PONr"
            drSchema = SchemaTableT.Select("TABLE_NAME = '" & sTable & "' AND COLUMN_NAME = '" & sField & "'")
            bResult = (drSchema.Length <= 0)
            If bResult Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sField & "] LONG;"
                Else
                    sSQL = "ALTER TABLE [" & sTable & "] ADD [" & sField & "] [int];"
                End If
                ' PONr is an integer column, LONG or int depending on the dialect.
                BLLDF.ExecuteSQL(vallaTro.mivelorConnection.eConnectionType_Data, sSQL)
            End If

            sTable = "PODocuments"
            sField = "DocDate"
            drSchema = SchemaTableT.Select("TABLE_NAME = '" & sTable & "' AND COLUMN_NAME = '" & sField & "'")
            bResult = (drSchema.Length <= 0)
            If bResult Then
                If g_nDatabaseType = 0 Then
                    ' DocDate uses DATE for type 0 and datetime otherwise.
                    sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sField & "] DATE;"
                Else
                    sSQL = "ALTER TABLE [" & sTable & "] ADD [" & sField & "] [datetime];"
                End If
                BLLDF.ExecuteSQL(vallaTro.mivelorConnection.eConnectionType_Data, sSQL)
            End If

            sTable = "PODocuments"
            sField = "UserN"
            drSchema = SchemaTableT.Select("TABLE_NAME = '" & sTable & "' AND COLUMN_NAME = '" & sField & "'")
            bResult = (drSchema.Length <= 0)
            If bResult Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sField & "] TEXT(20);"
                Else
                    sSQL = "ALTER TABLE [" & sTable & "] ADD [" & sField & "] [nvarchar](20);"
                End If
                BLLDF.ExecuteSQL(vallaTro.mivelorConnection.eConnectionType_Data, sSQL)
            End If

            ' Only the MLIAttributeTree PrimaryKey index is dropped; no replacement index is
            ' created, unlike MLICICategoriesC above.
            bResult = SchemaTable.Select("TABLE_NAME = 'MLIAttributeTree' AND INDEX_NAME = 'PrimaryKey'").Length > 0
            If bResult Then
                sSQL = "DROP INDEX PrimaryKey ON [MLIAttributeTree]"
                BLLDF.ExecuteSQL(vallaTro.mivelorConnection.eConnectionType_Data, sSQL)
            End If

            'Change MLI001 Artlastoptionsused to TXT(2000)

            Try
                sField = "Artlastoptionsused"
                sTable = "MLI001"

                drSchema = SchemaTableT.Select("TABLE_NAME = '" & sTable & "' AND COLUMN_NAME = '" & sField & "'")
                If drSchema.Length > 0 Then
                    i_nLength = CType(drSchema(0).Item("CHARACTER_MAXIMUM_LENGTH"), Short)
                End If
                ' Same rule as Setdesc1 with 2000 as the target: a missing row leaves i_nLength at
                ' its earlier value, anything other than 2000 is altered, and a failure is ignored
                ' so the return value still comes from bLoopsOK.
                bResult = (i_nLength <> 2000)
                If bResult Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTable & "] ALTER COLUMN [" & sField & "] TEXT(2000);"
                    Else
                        sSQL = "ALTER TABLE dbo.[" & sTable & "] ALTER COLUMN [" & sField & "] [NVARCHAR](2000)"
                    End If
                    BLLDF.ExecuteSQL(vallaTro.mivelorConnection.eConnectionType_Data, sSQL)
                End If
            Catch ex As Exception

            End Try

            ' The function returns True only when every step got this far and neither the column
            ' loop nor the value move failed. Otherwise it returns False with no error raised.
            CheckMLI011SetDescription = bLoopsOK

        Catch ex As Exception
        End Try
    End Function


    ''' <summary>
    ''' Brings MLI003 to step 16: Podunit set to 20 characters plus the Podmemo and Podprintmemo
    ''' columns. Declared without an access modifier, so unlike Check17 and Check19 it is public.
    ''' Returns True when the Try completes and False when anything throws.
    ''' </summary>
    Function Check16() As Boolean
        Dim i_nLength As Integer
        Dim sSQL As String = String.Empty
        Dim sFields As String = String.Empty
        Dim bResult As Boolean
        Dim dsData As DataView = Nothing
        Dim drSchema() As DataRow


        'MLI003 -  16
        'PODUnit - Text(10) -> TEXT(20)
        'Add Podmemo memo
        'Add Podprintmemo bool

        Dim sTable As String = String.Empty
        Dim sVersion As String = String.Empty
        Dim sField As String = String.Empty
        Dim sMinorVersion As String = String.Empty
        Dim sType As String = ""

        dsData = Nothing

        Try

            drSchema = SchemaTableT.Select("TABLE_NAME = 'MLI003'")

            ' If MLI003 has no schema rows nothing is changed and the function still returns True.
            If drSchema.Length > 0 Then
                drSchema = SchemaTableT.Select("TABLE_NAME = 'MLI003' AND COLUMN_NAME = 'Podunit'")
                If drSchema.Length > 0 Then
                    ' Any Podunit whose length is not 20, including a missing column that leaves
                    ' 0, is altered.
                    i_nLength = CInt(drSchema(0).Item("CHARACTER_MAXIMUM_LENGTH"))
                End If
                ' Any Podunit length other than 20 is altered; a column reported at 10 gives 10 <>
                ' 20 and the ALTER runs.
                bResult = (i_nLength <> 20)
                If bResult Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLI003 ALTER COLUMN [Podunit] TEXT(20);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.MLI003 ALTER COLUMN [Podunit] [NVARCHAR](20)"
                    End If
                    BLLDF.ExecuteSQL(vallaTro.mivelorConnection.eConnectionType_Data, sSQL)
                End If

                sMinorVersion = "16"
                sTable = "MLI003"
                drSchema = SchemaTableT.Select("TABLE_NAME = 'MLI003' AND COLUMN_NAME = 'Podmemo'")
                ' Only Podmemo's presence is checked; Podprintmemo is added in the same branch, so
                ' a database that has Podmemo but lacks Podprintmemo never gets Podprintmemo from
                ' this method.
                bResult = (drSchema.Length <= 0)
                If bResult Then
                    sField = "Podmemo"
                    If g_nDatabaseType = 0 Then
                        ' Podmemo is an unbounded text column: Memo for type 0, NTEXT otherwise.
                        sSQL = "ALTER TABLE MLI003 ADD COLUMN [" & sField & "] Memo;"
                    Else
                        sSQL = "ALTER TABLE MLI003 ADD [" & sField & "] [NTEXT];"
                    End If
                    BLLDF.ExecuteSQL(vallaTro.mivelorConnection.eConnectionType_Data, sSQL)

                    sField = "Podprintmemo"
                    If g_nDatabaseType = 0 Then
                        ' Podprintmemo follows the same flag pattern as the other BIT columns:
                        ' nullable with default 0 for type 0, NOT NULL DEFAULT 0 otherwise.
                        sSQL = "ALTER TABLE MLI003 ADD COLUMN [" & sField & "] BIT DEFAULT 0 NULL;"
                    Else
                        sSQL = "ALTER TABLE MLI003 ADD [" & sField & "] [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(vallaTro.mivelorConnection.eConnectionType_Data, sSQL)
                End If
            End If
            Check16 = True
        Catch ex As Exception
        End Try


    End Function

    ''' <summary>
    ''' Adds InvFromLoc and InvToLoc, 10 characters each, to MLI005 when absent. Each column is
    ''' checked on its own, so one can be added without the other. Returns True on completion and
    ''' False on any exception.
    ''' </summary>
    Private Function Check17() As Boolean

        Dim sSQL, sFields As String
        Dim bResult As Boolean
        Dim dsData As DataView = Nothing
        Dim drSchema() As DataRow

        'MLI005 -  17

        Dim sVersion, sField As String

        sSQL = String.Empty
        bResult = False

        Try
            sVersion = "17"
            Dim sTable As String = "MLI005" 'Table and key

            drSchema = SchemaTableT.Select("TABLE_NAME = 'MLI005'")
            ' When MLI005 has no schema rows neither column is added, yet the function still
            ' returns True.
            If drSchema.Length > 0 Then
                drSchema = SchemaTableT.Select("TABLE_NAME = 'MLI005' AND COLUMN_NAME = 'InvFromLoc'")
                bResult = (drSchema.Length <= 0)
                If bResult Then
                    sField = "InvFromLoc"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLI005 ADD COLUMN [" & sField & "] TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.MLI005 ADD [" & sField & "] [NVARCHAR](10)"
                    End If
                    BLLDF.ExecuteSQL(vallaTro.mivelorConnection.eConnectionType_Data, sSQL)
                End If

                drSchema = SchemaTableT.Select("TABLE_NAME = 'MLI005' AND COLUMN_NAME = 'InvToLoc'")
                bResult = (drSchema.Length <= 0)
                If bResult Then
                    sField = "InvToLoc"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLI005 ADD COLUMN [" & sField & "] TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.MLI005 ADD [" & sField & "] [NVARCHAR](10)"
                    End If
                    BLLDF.ExecuteSQL(vallaTro.mivelorConnection.eConnectionType_Data, sSQL)
                End If

            End If

            Check17 = True
        Catch ex As Exception
        End Try


    End Function

    ''' <summary>
    ''' Converts MLI005.InvOrder to an integer column, LONG or INT, unless its schema row reports
    ''' DATA_TYPE 3. Public by default. Returns True on completion and False on any exception.
    ''' </summary>
    Function Check18() As Boolean

        Dim i_nLength As Integer
        Dim sSQL, sFields As String
        Dim bResult As Boolean
        Dim dsData As DataView = Nothing
        Dim drSchema() As DataRow

        'MLI005 -  18

        Dim sVersion, sField As String
        Dim sTable As String
        sSQL = ""

        Try
            drSchema = SchemaTableT.Select("TABLE_NAME = 'MLI005'")
            If drSchema.Length > 0 Then
                sField = "InvOrder"
                sTable = "MLI005"
                drSchema = SchemaTableT.Select("TABLE_NAME = 'MLI005' AND COLUMN_NAME = 'InvOrder'")

                If drSchema.Length > 0 Then
                    ' DATA_TYPE is compared here, not a length; a missing InvOrder row leaves
                    ' i_nLength at 0, which is not 3, so the ALTER is still sent.
                    i_nLength = CType(drSchema(0).Item("DATA_TYPE"), Integer)
                End If
                bResult = (i_nLength <> 3)
                If bResult Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLI005 ALTER COLUMN [" & sField & "] LONG;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.MLI005 ALTER COLUMN [" & sField & "] [INT]"
                    End If
                    BLLDF.ExecuteSQL(vallaTro.mivelorConnection.eConnectionType_Data, sSQL)
                End If
            End If
            Check18 = True
        Catch ex As Exception
        End Try


    End Function

    ''' <summary>
    ''' Sets MLI001.Artcategory to 50 characters with the same length rule as Setdesc1; returns True
    ''' on completion and False on any exception.
    ''' </summary>
    Private Function Check19() As Boolean
        Dim i_nLength As Short
        Dim sSQL As String = String.Empty
        Dim sFields As String = String.Empty
        Dim bResult As Boolean
        Dim dsData As DataView = Nothing
        Dim drSchema() As DataRow

        'MLI001 -  19 - DC001494 Artcategory -> TEXT(50)

        bResult = False
        Dim sTable As String = String.Empty
        Dim sField As String = String.Empty


        Try

            drSchema = SchemaTableT.Select("TABLE_NAME = 'MLI001'")
            If drSchema.Length > 0 Then
                sField = "Artcategory"
                sTable = "MLI001"
                drSchema = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artcategory'")

                If drSchema.Length > 0 Then
                    i_nLength = CType(drSchema(0).Item("CHARACTER_MAXIMUM_LENGTH"), Short)
                End If
                ' A column reported at 30 gives 30 <> 50 and the ALTER runs; at 50 nothing is
                ' sent; a missing row leaves 0 and the ALTER is still sent.
                bResult = (i_nLength <> 50)
                If bResult Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLI001 ALTER COLUMN [" & sField & "] TEXT(50);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.MLI001 ALTER COLUMN [" & sField & "] [NVARCHAR](50)"
                    End If
                    BLLDF.ExecuteSQL(vallaTro.mivelorConnection.eConnectionType_Data, sSQL)
                End If

            End If
            Check19 = True
        Catch ex As Exception
        End Try


    End Function

End Class
