' Schema upgrade steps for the CRM database. Each CheckTblStruc function looks up table and column
' metadata in the shared dtColumns table. When a column is absent, of the wrong type or too short,
' it builds ALTER TABLE or CREATE INDEX text and runs it through BLLDF.ExecuteSQL. g_nDatabaseType
' picks the SQL dialect: 0 gives TEXT/MEMO/LONG/BIT types with plain indexes, and any other value
' gives bracketed nvarchar/ntext/int types with NONCLUSTERED indexes on [PRIMARY]. The shown
' methods only read dtColumns and never refresh it, so each check sees the schema as it was when
' that table was loaded, and CheckTblStruc67 fills the Cusplace and Supplace columns that
' CheckTblStruc62 widens.
Imports vallaTro
Imports fennoNex
Imports melraNo
Imports fenmeTia
Imports quanoNex

Partial Public Class ctsCRM

    ''' <summary>
    ''' Beyond adding the column, this step also indexes both FLTCode and FLTName, and it runs only
    ''' when dtColumns lists no FLTCode column on FilterDef.
    ''' </summary>
    Public Function CheckTblStruc11() As Boolean
        ' Update De 4.2 a 4.21
        ' add FLTCode to FilterDef
        Try
            ' Starting at False means any exception reaching the empty Catch leaves the function
            ' returning False; it becomes True only after every statement in the Try has been
            ' issued.
            CheckTblStruc11 = False

            Dim CurrentTable As String = "11"
            Dim vTableName As String = "FilterDef"
            Dim vColumnName As String
            Dim vSQL As String

            Dim bUpdate As Boolean
            ' Select returns the matching metadata rows; an empty array means the column does not
            ' exist yet, which is the only trigger for the upgrade, so a schema whose metadata
            ' already lists FLTCode is left untouched.
            Dim thisRows() As DataRow = dtColumns.Select("TABLE_NAME = 'FilterDef' AND COLUMN_NAME = 'FLTCode'")

            If thisRows.Length <= 0 Then
                bUpdate = True
            End If

            If bUpdate Then
                vColumnName = "FLTCode"
                If g_nDatabaseType = 0 Then
                    vSQL = "ALTER TABLE FilterDef ADD COLUMN FLTCode TEXT (2);"
                Else
                    vSQL = "ALTER TABLE FilterDef ADD FLTCode [nvarchar] (2);"
                End If
                Call BLLDF.ExecuteSQL(1, vSQL)
                ' bCreate is class-level state that these methods only ever set to True, so once
                ' raised by any step it stays True for the steps after it.
                If Err.Number = 0 Then
                    bCreate = True
                Else
                End If

                ' The index statements sit in the same branch as the ALTER, so they are issued
                ' only when FLTCode was missing; FLTNameKey on the existing FLTName column is
                ' therefore tied to the FLTCode check and is not created on a database that
                ' already has FLTCode.
                If g_nDatabaseType = 0 Then
                    vSQL = "CREATE INDEX FLTCodeKey ON FilterDef (FLTCode);"
                Else
                    vSQL = "CREATE NONCLUSTERED INDEX FLTCodeKey ON FilterDef (FLTCode) ON [PRIMARY];"
                End If
                Call BLLDF.ExecuteSQL(1, vSQL)

                If g_nDatabaseType = 0 Then
                    vSQL = "CREATE INDEX FLTNameKey ON FilterDef (FLTName);"
                Else
                    vSQL = "CREATE NONCLUSTERED INDEX FLTNameKey ON FilterDef (FLTName) ON [PRIMARY];"
                End If
                Call BLLDF.ExecuteSQL(1, vSQL)
            End If

            CheckTblStruc11 = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Adds the 20-character Aconum2 column to MLA002 when dtColumns does not list it, then creates
    ''' two indexes that include it, following the same False-then-True result pattern as
    ''' CheckTblStruc11.
    ''' </summary>
    Public Function CheckTblStruc10() As Boolean

        Try
            CheckTblStruc10 = False

            Dim CurrentTable As String = "10"
            Dim vTableName As String = "MLA002"
            Dim vColumnName As String
            Dim vSQL As String

            Dim bUpdate As Boolean
            ' Only Aconum2 is checked here, but the composite index below also needs an Acokey
            ' column to exist in MLA002.
            Dim thisRows() As DataRow = dtColumns.Select("TABLE_NAME = 'MLA002' AND COLUMN_NAME = 'Aconum2'")

            If thisRows.Length <= 0 Then
                bUpdate = True
            End If

            If bUpdate Then
                vColumnName = "Aconum2"
                If g_nDatabaseType = 0 Then
                    vSQL = "ALTER TABLE MLA002 ADD COLUMN Aconum2 TEXT (20);"
                Else
                    vSQL = "ALTER TABLE MLA002 ADD Aconum2 [nvarchar] (20);"
                End If
                Call BLLDF.ExecuteSQL(1, vSQL)
                If Err.Number = 0 Then
                    bCreate = True
                Else
                End If

                ' SecondaryKey has Aconum2 as its leading column, so it serves lookups on Aconum2
                ' alone or on Aconum2 with Acokey; Aconum2Key then indexes Aconum2 by itself as
                ' well.
                If g_nDatabaseType = 0 Then
                    vSQL = "CREATE INDEX SecondaryKey ON MLA002 (Aconum2,Acokey);"
                Else
                    vSQL = "CREATE NONCLUSTERED INDEX SecondaryKey ON MLA002 (Aconum2,Acokey) ON [PRIMARY];"
                End If
                Call BLLDF.ExecuteSQL(1, vSQL)

                If g_nDatabaseType = 0 Then
                    vSQL = "CREATE INDEX Aconum2Key ON MLA002 (Aconum2);"
                Else
                    vSQL = "CREATE NONCLUSTERED INDEX Aconum2Key ON MLA002 (Aconum2) ON [PRIMARY];"
                End If
                Call BLLDF.ExecuteSQL(1, vSQL)
            End If

            CheckTblStruc10 = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Adds five flag columns, Adrcheck1 to Adrcheck5, to MLA001, gated only on Adrcheck1: if
    ''' Adrcheck1 exists none of the five is attempted, and if it is missing all five ALTERs run in
    ''' order.
    ''' </summary>
    Public Function CheckTblStruc8() As Boolean

        Try
            CheckTblStruc8 = False

            Dim CurrentTable As String = "8"
            Dim vTableName As String = "MLA001"
            Dim vColumnName As String
            Dim vSQL As String

            Dim bUpdate As Boolean
            Dim thisRows() As DataRow = dtColumns.Select("TABLE_NAME = 'MLA001' AND COLUMN_NAME = 'Adrcheck1'")

            If thisRows.Length <= 0 Then
                bUpdate = True
            End If

            If bUpdate Then
                vColumnName = "Adrcheck1"
                ' Dialect 0 declares the flags nullable with default 0, while the other dialect
                ' declares them NOT NULL DEFAULT 0, where the default is what lets the NOT NULL
                ' column be added to a table that already has rows.
                If g_nDatabaseType = 0 Then
                    vSQL = "ALTER TABLE MLA001 ADD COLUMN Adrcheck1 BIT DEFAULT 0 NULL;"
                Else
                    vSQL = "ALTER TABLE MLA001 ADD Adrcheck1 [BIT] NOT NULL DEFAULT 0;"
                End If
                Call BLLDF.ExecuteSQL(1, vSQL)

                vColumnName = "Adrcheck2"
                If g_nDatabaseType = 0 Then
                    vSQL = "ALTER TABLE MLA001 ADD COLUMN Adrcheck2 BIT DEFAULT 0 NULL;"
                Else
                    vSQL = "ALTER TABLE MLA001 ADD Adrcheck2 [BIT] NOT NULL DEFAULT 0;"
                End If
                Call BLLDF.ExecuteSQL(1, vSQL)

                vColumnName = "Adrcheck3"
                If g_nDatabaseType = 0 Then
                    vSQL = "ALTER TABLE MLA001 ADD COLUMN Adrcheck3 BIT DEFAULT 0 NULL;"
                Else
                    vSQL = "ALTER TABLE MLA001 ADD Adrcheck3 [BIT] NOT NULL DEFAULT 0;"
                End If
                Call BLLDF.ExecuteSQL(1, vSQL)

                vColumnName = "Adrcheck4"
                If g_nDatabaseType = 0 Then
                    vSQL = "ALTER TABLE MLA001 ADD COLUMN Adrcheck4 BIT DEFAULT 0 NULL;"
                Else
                    vSQL = "ALTER TABLE MLA001 ADD Adrcheck4 [BIT] NOT NULL DEFAULT 0;"
                End If
                Call BLLDF.ExecuteSQL(1, vSQL)

                vColumnName = "Adrcheck5"
                If g_nDatabaseType = 0 Then
                    vSQL = "ALTER TABLE MLA001 ADD COLUMN Adrcheck5 BIT DEFAULT 0 NULL;"
                Else
                    vSQL = "ALTER TABLE MLA001 ADD Adrcheck5 [BIT] NOT NULL DEFAULT 0;"
                End If
                Call BLLDF.ExecuteSQL(1, vSQL)
            End If

            CheckTblStruc8 = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Same pattern as CheckTblStruc8 for the date columns Adrdate1 to Adrdate5: the presence of
    ''' Adrdate1 alone decides whether all five are added.
    ''' </summary>
    Public Function CheckTblStruc7() As Boolean

        Try
            CheckTblStruc7 = False

            Dim CurrentTable As String = "7"
            Dim vTableName As String = "MLA001"
            Dim vColumnName As String
            Dim vSQL As String

            Dim bUpdate As Boolean
            Dim thisRows() As DataRow = dtColumns.Select("TABLE_NAME = 'MLA001' AND COLUMN_NAME = 'Adrdate1'")

            If thisRows.Length <= 0 Then
                bUpdate = True
            End If

            If bUpdate Then
                vColumnName = "Adrdate1"
                If g_nDatabaseType = 0 Then
                    vSQL = "ALTER TABLE MLA001 ADD COLUMN Adrdate1 DATETIME;"
                Else
                    vSQL = "ALTER TABLE MLA001 ADD Adrdate1 [datetime];"
                End If
                Call BLLDF.ExecuteSQL(1, vSQL)

                vColumnName = "Adrdate2"
                If g_nDatabaseType = 0 Then
                    vSQL = "ALTER TABLE MLA001 ADD COLUMN Adrdate2 DATETIME;"
                Else
                    vSQL = "ALTER TABLE MLA001 ADD Adrdate2 [datetime];"
                End If
                Call BLLDF.ExecuteSQL(1, vSQL)

                vColumnName = "Adrdate3"
                If g_nDatabaseType = 0 Then
                    vSQL = "ALTER TABLE MLA001 ADD COLUMN Adrdate3 DATETIME;"
                Else
                    vSQL = "ALTER TABLE MLA001 ADD Adrdate3 [datetime];"
                End If
                Call BLLDF.ExecuteSQL(1, vSQL)

                vColumnName = "Adrdate4"
                If g_nDatabaseType = 0 Then
                    vSQL = "ALTER TABLE MLA001 ADD COLUMN Adrdate4 DATETIME;"
                Else
                    vSQL = "ALTER TABLE MLA001 ADD Adrdate4 [datetime];"
                End If
                Call BLLDF.ExecuteSQL(1, vSQL)

                vColumnName = "Adrdate5"
                If g_nDatabaseType = 0 Then
                    vSQL = "ALTER TABLE MLA001 ADD COLUMN Adrdate5 DATETIME;"
                Else
                    vSQL = "ALTER TABLE MLA001 ADD Adrdate5 [datetime];"
                End If
                Call BLLDF.ExecuteSQL(1, vSQL)
            End If

            CheckTblStruc7 = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Adds Adrnumfield1 to Adrnumfield5 to MLA001 when Adrnumfield1 is absent; LONG in dialect 0
    ''' and int in the other dialect are each that dialect's 32-bit integer type.
    ''' </summary>
    Public Function CheckTblStruc6() As Boolean

        Try
            CheckTblStruc6 = False

            Dim CurrentTable As String = "6"
            Dim vTableName As String = "MLA001"
            Dim vColumnName As String
            Dim vSQL As String

            Dim bUpdate As Boolean
            Dim thisRows() As DataRow = dtColumns.Select("TABLE_NAME = 'MLA001' AND COLUMN_NAME = 'Adrnumfield1'")

            If thisRows.Length <= 0 Then
                bUpdate = True
            End If

            If bUpdate Then
                vColumnName = "Adrnumfield1"
                If g_nDatabaseType = 0 Then
                    vSQL = "ALTER TABLE MLA001 ADD COLUMN Adrnumfield1 LONG;"
                Else
                    vSQL = "ALTER TABLE MLA001 ADD Adrnumfield1 [int];"
                End If
                Call BLLDF.ExecuteSQL(1, vSQL)

                vColumnName = "Adrnumfield2"
                If g_nDatabaseType = 0 Then
                    vSQL = "ALTER TABLE MLA001 ADD COLUMN Adrnumfield2 LONG;"
                Else
                    vSQL = "ALTER TABLE MLA001 ADD Adrnumfield2 [int];"
                End If
                Call BLLDF.ExecuteSQL(1, vSQL)

                vColumnName = "Adrnumfield3"
                If g_nDatabaseType = 0 Then
                    vSQL = "ALTER TABLE MLA001 ADD COLUMN Adrnumfield3 LONG;"
                Else
                    vSQL = "ALTER TABLE MLA001 ADD Adrnumfield3 [int];"
                End If
                Call BLLDF.ExecuteSQL(1, vSQL)

                vColumnName = "Adrnumfield4"
                If g_nDatabaseType = 0 Then
                    vSQL = "ALTER TABLE MLA001 ADD COLUMN Adrnumfield4 LONG;"
                Else
                    vSQL = "ALTER TABLE MLA001 ADD Adrnumfield4 [int];"
                End If
                Call BLLDF.ExecuteSQL(1, vSQL)

                vColumnName = "Adrnumfield5"
                If g_nDatabaseType = 0 Then
                    vSQL = "ALTER TABLE MLA001 ADD COLUMN Adrnumfield5 LONG;"
                Else
                    vSQL = "ALTER TABLE MLA001 ADD Adrnumfield5 [int];"
                End If
                Call BLLDF.ExecuteSQL(1, vSQL)
            End If

            CheckTblStruc6 = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Adds the 50-character Adrlettg column to MLA001 when it is missing and raises bCreate if
    ''' Err.Number is 0 afterwards; a database that already has the column is left alone and the
    ''' result is True.
    ''' </summary>
    Public Function CheckTblStruc5() As Boolean
        Try
            CheckTblStruc5 = False

            Dim CurrentTable As String = "5"
            Dim vTableName As String = "MLA001"
            Dim vColumnName As String
            Dim vSQL As String

            Dim bUpdate As Boolean
            Dim thisRows() As DataRow = dtColumns.Select("TABLE_NAME = 'MLA001' AND COLUMN_NAME = 'Adrlettg'")

            If thisRows.Length <= 0 Then
                bUpdate = True
            End If

            If bUpdate Then
                vColumnName = "Adrlettg"
                If g_nDatabaseType = 0 Then
                    vSQL = "ALTER TABLE MLA001 ADD COLUMN Adrlettg TEXT (50);"
                Else
                    vSQL = "ALTER TABLE MLA001 ADD Adrlettg [nvarchar] (50);"
                End If
                Call BLLDF.ExecuteSQL(1, vSQL)
                If Err.Number = 0 Then
                    bCreate = True
                Else
                End If
            End If

            CheckTblStruc5 = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Adds Adrnum2 and Adrarea to MLA001 plus a unique index on Adrnum2, all decided by the
    ''' Adrnum2 lookup alone, so Adrarea is never added by itself when Adrnum2 already exists.
    ''' </summary>
    Public Function CheckTblStruc4() As Boolean
        Try
            CheckTblStruc4 = False

            Dim CurrentTable As String = "4"
            Dim vTableName As String = "MLA001"
            Dim vColumnName As String
            Dim vSQL As String

            Dim bUpdate As Boolean
            Dim thisRows() As DataRow = dtColumns.Select("TABLE_NAME = 'MLA001' AND COLUMN_NAME = 'Adrnum2'")

            If thisRows.Length <= 0 Then
                bUpdate = True
            End If

            If bUpdate Then
                vColumnName = "Adrnum2"
                If g_nDatabaseType = 0 Then
                    vSQL = "ALTER TABLE MLA001 ADD COLUMN Adrnum2 TEXT (20);"
                Else
                    vSQL = "ALTER TABLE MLA001 ADD Adrnum2 [nvarchar] (20);"
                End If
                Call BLLDF.ExecuteSQL(1, vSQL)
                If Err.Number = 0 Then
                    bCreate = True
                Else
                End If

                vColumnName = "Adrarea"
                If g_nDatabaseType = 0 Then
                    vSQL = "ALTER TABLE MLA001 ADD COLUMN Adrarea TEXT (20);"
                Else
                    vSQL = "ALTER TABLE MLA001 ADD Adrarea [nvarchar] (20);"
                End If
                Call BLLDF.ExecuteSQL(1, vSQL)
                If Err.Number = 0 Then
                    bCreate = True
                Else
                End If

                If g_nDatabaseType = 0 Then
                    vSQL = "CREATE UNIQUE INDEX Adrnum2Key ON MLA001 (Adrnum2);"
                Else
                    ' The filtered form lets many rows keep a null Adrnum2 while still rejecting
                    ' duplicate non-null values; right after the column is added, existing rows
                    ' hold null, so the index can be built. Dialect 0 above creates the unique
                    ' index without a filter.
                    vSQL = "CREATE UNIQUE NONCLUSTERED INDEX Adrnum2Key ON MLA001 (Adrnum2) WHERE Adrnum2 IS NOT NULL ON [PRIMARY];"
                End If
                Call BLLDF.ExecuteSQL(1, vSQL)
            End If

            CheckTblStruc4 = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Adds the long-text Acographics column to MLA002 when dtColumns shows it missing, using MEMO
    ''' in dialect 0 and ntext in the other dialect.
    ''' </summary>
    Public Function CheckTblStruc3() As Boolean
        Try
            CheckTblStruc3 = False

            Dim CurrentTable As String = "3"
            Dim vTableName As String = "MLA002"
            Dim vColumnName As String
            Dim vSQL As String

            Dim bUpdate As Boolean
            Dim thisRows() As DataRow = dtColumns.Select("TABLE_NAME = 'MLA002' AND COLUMN_NAME = 'Acographics'")

            If thisRows.Length <= 0 Then
                bUpdate = True
            End If

            If bUpdate Then
                vColumnName = "Acographics"
                If g_nDatabaseType = 0 Then
                    vSQL = "ALTER TABLE MLA002 ADD COLUMN Acographics MEMO;"
                Else
                    vSQL = "ALTER TABLE MLA002 ADD Acographics [ntext];"
                End If
                Call BLLDF.ExecuteSQL(1, vSQL)
                If Err.Number = 0 Then
                    bCreate = True
                Else
                End If
            End If

            CheckTblStruc3 = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Same step as CheckTblStruc3, applied to the Adrgraphics column of MLA001.
    ''' </summary>
    Public Function CheckTblStruc2() As Boolean
        Try
            CheckTblStruc2 = False

            Dim CurrentTable As String = "2"
            Dim vTableName As String = "MLA001"
            Dim vColumnName As String
            Dim vSQL As String

            Dim bUpdate As Boolean
            Dim thisRows() As DataRow = dtColumns.Select("TABLE_NAME = 'MLA001' AND COLUMN_NAME = 'Adrgraphics'")

            If thisRows.Length <= 0 Then
                bUpdate = True
            End If

            If bUpdate Then
                vColumnName = "Adrgraphics"
                If g_nDatabaseType = 0 Then
                    vSQL = "ALTER TABLE MLA001 ADD COLUMN Adrgraphics MEMO;"
                Else
                    vSQL = "ALTER TABLE MLA001 ADD Adrgraphics [ntext];"
                End If
                Call BLLDF.ExecuteSQL(1, vSQL)
                If Err.Number = 0 Then
                    bCreate = True
                Else
                End If
            End If

            CheckTblStruc2 = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Makes sure MLA001 has a one-character text Adrlang column: it adds the column when absent
    ''' and replaces it when its type code is outside the accepted pair, while a column of an
    ''' accepted type is kept whatever its length.
    ''' </summary>
    Public Function CheckTblStruc1() As Boolean
        Try
            CheckTblStruc1 = False

            Dim CurrentTable As String = "1"
            Dim vTableName As String = "MLA001"
            Dim vColumnName As String
            Dim vSQL As String

            Dim bDrop, bUpdate As Boolean
            Dim thisRows() As DataRow = dtColumns.Select("TABLE_NAME = 'MLA001' AND COLUMN_NAME = 'Adrlang'")
            ' A metadata row means the column exists, and its DATA_TYPE then decides whether it is
            ' kept or replaced; bDrop and bUpdate can never both be True.
            If thisRows.Length > 0 Then
                ' DATA_TYPE must convert to an integer; a null there makes CInt throw, and the
                ' Catch then returns False with nothing changed.
                Dim colType As Integer = CInt(thisRows(0).Item("DATA_TYPE"))

                ' Example: DATA_TYPE 3 is neither 202 nor 130, so bDrop becomes True; DATA_TYPE
                ' 130 or 202 leaves both flags False and no statement runs.
                If colType <> 202 And colType <> 130 Then
                    bDrop = True
                End If
            Else
                bUpdate = True
            End If

            If bDrop Then
                vColumnName = "Adrlang"
                ' Dropping and re-adding is how the type gets changed here, so any values held in
                ' the old Adrlang column are lost; the DROP text is the same in both dialects, and
                ' the re-add matches the bUpdate branch.
                vSQL = "ALTER TABLE MLA001 DROP COLUMN Adrlang;"
                Call BLLDF.ExecuteSQL(1, vSQL)

                If g_nDatabaseType = 0 Then
                    vSQL = "ALTER TABLE MLA001 ADD COLUMN Adrlang TEXT (1);"
                Else
                    vSQL = "ALTER TABLE MLA001 ADD Adrlang [nvarchar] (1);"
                End If
                Call BLLDF.ExecuteSQL(1, vSQL)
                If Err.Number = 0 Then
                    bCreate = True
                Else
                End If
            ElseIf bUpdate Then
                vColumnName = "Adrlang"
                If g_nDatabaseType = 0 Then
                    vSQL = "ALTER TABLE MLA001 ADD COLUMN Adrlang TEXT (1);"
                Else
                    vSQL = "ALTER TABLE MLA001 ADD Adrlang [nvarchar] (1);"
                End If
                Call BLLDF.ExecuteSQL(1, vSQL)
                If Err.Number = 0 Then
                    bCreate = True
                Else
                End If
            End If

            CheckTblStruc1 = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Widens four text columns to a minimum length: MLB002.Modules to 30, and Adrplace, Cusplace
    ''' and Supplace to 100. Each block first checks that its table appears in dtColumns, then reads
    ''' CHARACTER_MAXIMUM_LENGTH and alters only when the current length is smaller, so a column
    ''' that is already that wide or wider is never shrunk. The result is only assigned True at the
    ''' end; a caught exception returns the Boolean default False.
    ''' </summary>
    Private Function CheckTblStruc62() As Boolean
        Try
            Dim bModify As Boolean
            Dim iSize As Integer
            Dim thisRows() As DataRow

            Dim vTableName As String = ""
            Dim vCurrentTable As String = ""
            Dim vSQL As String = ""

            vTableName = "MLB002"
            vCurrentTable = "62"

            ' A table with no metadata rows is skipped entirely, so no ALTER is sent for a table
            ' absent from this database.
            thisRows = dtColumns.Select("TABLE_NAME = 'MLB002'")
            If (thisRows.Length > 0) Then
                thisRows = dtColumns.Select("TABLE_NAME = 'MLB002' AND COLUMN_NAME = 'Modules'")
                If thisRows.Length > 0 Then
                    ' A null CHARACTER_MAXIMUM_LENGTH makes CInt throw; the Catch then ends the
                    ' whole function, so the tables after this one are not checked.
                    iSize = CInt(thisRows(0).Item("CHARACTER_MAXIMUM_LENGTH"))
                End If

                ' Example: Modules at 20 gives 20 < 30, so the column is altered to 30; at 30 or
                ' 40 nothing runs. iSize is declared once and not reset, so when a table exists
                ' but its column row is missing, the comparison uses 0 in this block and the
                ' previous block's value in the blocks below.
                bModify = iSize < 30
                If bModify Then
                    If g_nDatabaseType = 0 Then
                        vSQL = "ALTER TABLE MLB002 ALTER COLUMN Modules TEXT(30);"
                    Else
                        vSQL = "ALTER TABLE MLB002 ALTER COLUMN Modules [NVARCHAR](30);"
                    End If
                    Call BLLDF.ExecuteSQL(1, vSQL)
                End If
            End If

            ' The same test follows for MLA001.Adrplace, with a target of 100 instead of 30.
            vTableName = "MLA001"
            vCurrentTable = "62"

            thisRows = dtColumns.Select("TABLE_NAME = 'MLA001'")
            If (thisRows.Length > 0) Then
                thisRows = dtColumns.Select("TABLE_NAME = 'MLA001' AND COLUMN_NAME = 'Adrplace'")
                If thisRows.Length > 0 Then
                    iSize = CInt(thisRows(0).Item("CHARACTER_MAXIMUM_LENGTH"))
                End If

                bModify = iSize < 100
                If bModify Then
                    If g_nDatabaseType = 0 Then
                        vSQL = "ALTER TABLE MLA001 ALTER COLUMN Adrplace TEXT(100);"
                    Else
                        vSQL = "ALTER TABLE MLA001 ALTER COLUMN Adrplace [NVARCHAR](100);"
                    End If
                    Call BLLDF.ExecuteSQL(1, vSQL)
                End If
            End If

            vTableName = "MLC001"
            vCurrentTable = "62"

            thisRows = dtColumns.Select("TABLE_NAME = 'MLC001'")
            If (thisRows.Length > 0) Then
                thisRows = dtColumns.Select("TABLE_NAME = 'MLC001' AND COLUMN_NAME = 'Cusplace'")
                If thisRows.Length > 0 Then
                    iSize = CInt(thisRows(0).Item("CHARACTER_MAXIMUM_LENGTH"))
                End If

                bModify = iSize < 100
                If bModify Then
                    If g_nDatabaseType = 0 Then
                        vSQL = "ALTER TABLE MLC001 ALTER COLUMN Cusplace TEXT(100);"
                    Else
                        vSQL = "ALTER TABLE MLC001 ALTER COLUMN Cusplace [NVARCHAR](100);"
                    End If
                    Call BLLDF.ExecuteSQL(1, vSQL)
                End If
            End If

            vTableName = "MLS001"
            vCurrentTable = "62"

            thisRows = dtColumns.Select("TABLE_NAME = 'MLS001'")
            If (thisRows.Length > 0) Then
                thisRows = dtColumns.Select("TABLE_NAME = 'MLS001' AND COLUMN_NAME = 'Supplace'")
                If thisRows.Length > 0 Then
                    iSize = CInt(thisRows(0).Item("CHARACTER_MAXIMUM_LENGTH"))
                End If

                bModify = iSize < 100
                If bModify Then
                    If g_nDatabaseType = 0 Then
                        vSQL = "ALTER TABLE MLS001 ALTER COLUMN Supplace TEXT(100);"
                    Else
                        vSQL = "ALTER TABLE MLS001 ALTER COLUMN Supplace [NVARCHAR](100);"
                    End If
                    Call BLLDF.ExecuteSQL(1, vSQL)
                End If
            End If

            CheckTblStruc62 = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Widens Adrcomm1 to Adrcomm30 of MLA001 to at least 50 characters, using the same size test
    ''' as CheckTblStruc62 for each column name built from the loop counter.
    ''' </summary>
    Private Function CheckTblStruc63() As Boolean
        Try

            Dim bModify As Boolean
            Dim iSize As Integer
            Dim thisRows() As DataRow

            Dim vTableName As String = ""
            Dim vCurrentTable As String = ""
            Dim vSQL As String = ""

            vTableName = "MLB002"
            vCurrentTable = "62"

            thisRows = dtColumns.Select("TABLE_NAME = 'MLA001'")
            If (thisRows.Length > 0) Then

                ' Col runs from 1 to 30 inclusive; each name gets its own metadata lookup and,
                ' when needed, its own ALTER statement.
                For Col As Short = 1 To 30
                    thisRows = dtColumns.Select("TABLE_NAME = 'MLA001' AND COLUMN_NAME = 'Adrcomm" & CStr(Col) & "'")
                    If thisRows.Length > 0 Then
                        iSize = CInt(thisRows(0).Item("CHARACTER_MAXIMUM_LENGTH"))
                    End If

                    ' Example: with Adrcomm7 at 30 characters, 30 < 50 builds an ALTER of Adrcomm7
                    ' to 50, and at 50 it is skipped. iSize carries over between iterations, so a
                    ' missing AdrcommN is judged by the length of the last column that was found.
                    bModify = iSize < 50
                    If bModify Then
                        If g_nDatabaseType = 0 Then
                            vSQL = "ALTER TABLE MLA001 ALTER COLUMN Adrcomm" & CStr(Col) & " TEXT(50);"
                        Else
                            vSQL = "ALTER TABLE MLA001 ALTER COLUMN Adrcomm" & CStr(Col) & " [NVARCHAR](50);"
                        End If
                        Call BLLDF.ExecuteSQL(1, vSQL)
                    End If
                Next
            End If

            CheckTblStruc63 = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Applies the CheckTblStruc63 logic to the four columns Adraddr1 to Adraddr4 of MLA001,
    ''' widening any below 50 characters to 50.
    ''' </summary>
    Private Function CheckTblStruc66() As Boolean
        ' address
        Try
            Dim bModify As Boolean
            Dim iSize As Integer
            Dim thisRows() As DataRow

            Dim vTableName As String = ""
            Dim vCurrentTable As String = ""
            Dim vSQL As String = ""

            vTableName = "MLB002"
            vCurrentTable = "62"

            thisRows = dtColumns.Select("TABLE_NAME = 'MLA001'")
            If (thisRows.Length > 0) Then
                For Col As Short = 1 To 4
                    thisRows = dtColumns.Select("TABLE_NAME = 'MLA001' AND COLUMN_NAME = 'Adraddr" & CStr(Col) & "'")
                    If thisRows.Length > 0 Then
                        iSize = CInt(thisRows(0).Item("CHARACTER_MAXIMUM_LENGTH"))
                    End If

                    bModify = iSize < 50
                    If bModify Then
                        If g_nDatabaseType = 0 Then
                            vSQL = "ALTER TABLE MLA001 ALTER COLUMN Adraddr" & CStr(Col) & " TEXT(50);"
                        Else
                            vSQL = "ALTER TABLE MLA001 ALTER COLUMN Adraddr" & CStr(Col) & " [NVARCHAR](50);"
                        End If
                        Call BLLDF.ExecuteSQL(1, vSQL)
                    End If
                Next
            End If

            CheckTblStruc66 = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Three independent upgrades, each skipped when its table is absent from dtColumns: widen
    ''' MLB001.Cpyvatnum to 30, add the integer columns ESR11 and ESR12 to ESRInfo, and add a
    ''' 10-character CountryCode to the Zip Codes table.
    ''' </summary>
    Private Function CheckTblStruc65() As Boolean
        Try
            Dim bModify As Boolean
            Dim iSize As Integer
            Dim thisRows() As DataRow

            Dim vTableName As String = ""
            Dim vCurrentTable As String = ""
            Dim vSQL As String = ""

            vTableName = "MLB001"
            vCurrentTable = "65"

            thisRows = dtColumns.Select("TABLE_NAME = 'MLB001'")
            If (thisRows.Length > 0) Then
                ' Unlike CheckTblStruc62, the size comparison sits inside the column check here,
                ' so a missing Cpyvatnum column leads to no statement at all.
                thisRows = dtColumns.Select("TABLE_NAME = 'MLB001' AND COLUMN_NAME = 'Cpyvatnum'")
                If thisRows.Length > 0 Then
                    iSize = CInt(thisRows(0).Item("CHARACTER_MAXIMUM_LENGTH"))

                    bModify = iSize < 30
                    If bModify Then
                        If g_nDatabaseType = 0 Then
                            vSQL = "ALTER TABLE MLB001 ALTER COLUMN Cpyvatnum TEXT(30);"
                        Else
                            vSQL = "ALTER TABLE MLB001 ALTER COLUMN Cpyvatnum [NVARCHAR](30);"
                        End If
                        ' These statements pass 0 as the first argument to ExecuteSQL, where the
                        ' other methods here pass 1.
                        Call BLLDF.ExecuteSQL(0, vSQL)
                    End If
                End If
            End If

            thisRows = dtColumns.Select("TABLE_NAME = 'ESRInfo'")
            If (thisRows.Length > 0) Then
                thisRows = dtColumns.Select("TABLE_NAME = 'ESRInfo' AND COLUMN_NAME = 'ESR11'")
                ' ESR11 and ESR12 are checked separately, so a database that already has ESR11
                ' still gets ESR12 if it lacks it.
                bModify = thisRows.Length <= 0
                If bModify Then
                    If g_nDatabaseType = 0 Then
                        vSQL = "ALTER TABLE ESRInfo ADD COLUMN ESR11 LONG;"
                    Else
                        vSQL = "ALTER TABLE ESRInfo ADD ESR11 [INT];"
                    End If
                    Call BLLDF.ExecuteSQL(0, vSQL)
                End If

                thisRows = dtColumns.Select("TABLE_NAME = 'ESRInfo' AND COLUMN_NAME = 'ESR12'")
                bModify = thisRows.Length <= 0
                If bModify Then
                    If g_nDatabaseType = 0 Then
                        vSQL = "ALTER TABLE ESRInfo ADD COLUMN ESR12 LONG;"
                    Else
                        vSQL = "ALTER TABLE ESRInfo ADD ESR12 [INT];"
                    End If
                    Call BLLDF.ExecuteSQL(0, vSQL)
                End If
            End If

            ' add the country code column
            thisRows = dtColumns.Select("TABLE_NAME = 'Zip Codes'")
            If (thisRows.Length > 0) Then
                thisRows = dtColumns.Select("TABLE_NAME = 'Zip Codes' AND COLUMN_NAME = 'CountryCode'")
                bModify = thisRows.Length <= 0
                If bModify Then
                    If g_nDatabaseType = 0 Then
                        ' The table name contains a space, so both dialects need it in square
                        ' brackets.
                        vSQL = "ALTER TABLE [Zip Codes] ADD COLUMN CountryCode TEXT(10);"
                    Else
                        vSQL = "ALTER TABLE [Zip Codes] ADD [CountryCode] [NVARCHAR](10);"
                    End If
                    Call BLLDF.ExecuteSQL(0, vSQL)
                End If
            End If

            CheckTblStruc65 = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' For each customer or supplier row with a null or empty place, reads the row's address
    ''' number, looks up Adrplace in MLA001 and writes it back to that row's place column.
    ''' </summary>
    Private Function CheckTblStruc67() As Boolean
        ' Fill empty place fields in MLC001 and MLS001 from the address table
        Try
            Dim vFieldName As String = String.Empty
            Dim vTableName As String
            Dim vPostCode As String = ""
            Dim vSQL As String
            Dim vDataCol As String = ""
            Dim dv1, dv As DataView
            Dim vZip As Integer
            Dim arrStr() As String
            Dim vTemp As String
            Dim Col As Integer
            Dim Row As Short
            Dim vCustSupp As String = ""

            ' The inner Catch absorbs any error from a query or update, and doing so abandons the
            ' remaining rows and any table not yet processed.
            Try
                vTableName = "MLC001;MLS001"

                ' Splitting on ';' gives the two names MLC001 and MLS001. For each name, the
                ' Select Case picks the place column to fill, the column holding the address
                ' number and the key column used in the UPDATE.
                arrStr = Split(vTableName, ";")

                For Row = 0 To arrStr.Length - 1
                    Select Case arrStr(Row).ToString
                        Case "MLC001"
                            vFieldName = "Cusplace"
                            vDataCol = "Cusadnum"
                            vCustSupp = "Cusnum"
                        Case "MLS001"
                            vFieldName = "Supplace"
                            vDataCol = "Supadnum"
                            vCustSupp = "Supnum"
                    End Select

                    ' Only rows whose place is null or exactly the empty string are fetched, so a
                    ' row that already has a place is never overwritten.
                    vTemp = "SELECT [" & arrStr(Row).ToString & "].* FROM [" & arrStr(Row).ToString & "] " & "WHERE [" & vFieldName & "] IS NULL OR [" & vFieldName & "] = ''"
                    dv1 = BLLDF.ExecuteDataTable(1, vTemp).DefaultView

                    If dv1.Count > 0 Then
                        For Col = 0 To dv1.Count - 1
                            ' Val reads the leading number of the text, so '12' and '12abc' both
                            ' give 12, and an empty or null value gives 0, which then looks up
                            ' Adrnum 0.
                            vZip = CInt(Val(dv1.Item(Col).Item(vDataCol).ToString))

                            ' When no MLA001 row has that Adrnum, dv is empty and the row keeps
                            ' its empty place.
                            vSQL = "SELECT [MLA001].Adrplace FROM [MLA001] WHERE [MLA001].Adrnum = " & vZip & ""
                            dv = BLLDF.ExecuteDataTable(1, vSQL).DefaultView

                            If dv.Count > 0 Then
                                vPostCode = dv.Item(0).Item("Adrplace").ToString
                                ' Single quotes in the place are doubled so the literal stays
                                ' intact; for example A'B is written as 'A''B'. The key value is
                                ' appended without quotes, so the customer or supplier number must
                                ' be numeric text for the WHERE clause to parse, and every row
                                ' sharing that key receives the place.
                                Call BLLDF.ExecuteSQL(1, "UPDATE [" & arrStr(Row).ToString & "] " & "SET " & vFieldName & " = '" & vPostCode.Replace("'", "''") & "' " & "WHERE " & vCustSupp & " = " & dv1.Item(Col).Item(vCustSupp).ToString)
                            End If
                        Next Col
                    End If
                Next Row
            Catch ex As Exception
            End Try
        Finally
            ' Assigned in Finally, so the function returns True whether the loop finished or an
            ' error stopped it part way.
            CheckTblStruc67 = True
        End Try
    End Function

End Class
