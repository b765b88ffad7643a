' Brings tables MLI001, MLI002 and MLI003 up to schema steps 4 to 15 by adding missing columns,
' creating two indexes on MLI001 and resizing one text column. Each Check method looks up rows in
' SchemaTableT (or SchemaTable for indexes) with DataTable.Select. Only when the table is present
' and the column or index is absent does it build a DDL statement, choosing Access or SQL Server
' syntax from g_nDatabaseType, and pass it to BLLDF.ExecuteSQL. A method returns True once its Try
' block completes, and False when anything inside throws, because the empty Catch leaves the
' function result at its Boolean default. Check14 indexes the Artgroup column that Check9 adds, so
' step 9 has to run before step 14.
Imports vallaTro
Imports melraNo
Imports fenmeTia
Imports calsaVel
Imports ixleNia

Partial Public Class ctsStocks

#Region "Variables"
#End Region

#Region "Private Functions"
    ''' <summary>
    ''' Step 4 adds four columns to MLI003, each behind its own existence test, so a column that is
    ''' already listed in SchemaTableT is skipped without stopping the others.
    ''' </summary>
    Private Function Check4() As Boolean
        Dim bRet As Boolean
        Dim thisView As DataView
        Dim foundRows As DataRow()
        Dim strInfo As String
        Dim strColumnName As String
        Dim strSQLStatement As String = String.Empty
        Dim strVersion As String = String.Empty
        Dim strTableName As String = String.Empty
        Dim strAction As String = String.Empty
        Dim strColumnToCheck As String = String.Empty
        Dim strIndexName As String = String.Empty
        Dim strInformation As String = String.Empty
        thisView = Nothing
        bRet = False

        Try

            strVersion = "4"
            strTableName = "MLI003"
            ' The table lookup gates the whole step. When SchemaTableT has no MLI003 row, nothing
            ' is executed, yet the method still reaches its final assignment and reports True.
            foundRows = SchemaTableT.Select("TABLE_NAME = '" & strTableName & "'")
            If foundRows.Length > 0 Then
                ' Adding Column Podsubsupnum
                foundRows = SchemaTableT.Select("TABLE_NAME = 'MLI003' AND COLUMN_NAME = 'Podsubsupnum'")
                ' bRet is true only when no schema row names the column, so the ALTER runs only
                ' for a missing column. For example, 0 matching rows gives Length 0, bRet True and
                ' the column is added; 1 matching row gives bRet False and it is skipped. Whether
                ' names in another letter case match depends on the DataTable's CaseSensitive
                ' setting.
                bRet = (foundRows.Length <= 0)
                If bRet Then
                    strColumnName = "Podsubsupnum"
                    ' The two engines need different DDL. Access wants ADD COLUMN and calls a
                    ' 32-bit integer LONG, while SQL Server drops the COLUMN keyword and uses INT.
                    ' Any database type other than dtAccess gets the SQL Server form.
                    If (g_nDatabaseType = enumDatabaseType.dtAccess) Then
                        strSQLStatement = "ALTER TABLE MLI003 ADD COLUMN Podsubsupnum LONG;"
                    Else
                        strSQLStatement = "ALTER TABLE MLI003 ADD Podsubsupnum [INT];"
                    End If
                    BLLDF.ExecuteSQL(1, strSQLStatement)
                End If
                ' Adding Column PodNoTrans
                foundRows = SchemaTableT.Select("TABLE_NAME = 'MLI003' AND COLUMN_NAME = 'PodNoTrans'")
                bRet = (foundRows.Length <= 0)
                If bRet Then
                    strColumnName = "PodNoTrans"
                    If (g_nDatabaseType = enumDatabaseType.dtAccess) Then
                        ' In Access the flag column stays nullable with a default of 0.
                        strSQLStatement = "ALTER TABLE MLI003 ADD COLUMN PodNoTrans BIT DEFAULT 0 NULL;"
                    Else
                        ' SQL Server refuses to add a NOT NULL column to a table with rows unless
                        ' a default is given. DEFAULT 0 supplies the value for every existing row.
                        strSQLStatement = "ALTER TABLE MLI003 ADD PodNoTrans [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, strSQLStatement)
                End If
                ' Adding Column PodordPos
                foundRows = SchemaTableT.Select("TABLE_NAME = 'MLI003' AND COLUMN_NAME = 'PodordPos'")
                bRet = (foundRows.Length <= 0)
                If bRet Then
                    strColumnName = "PodordPos"
                    If (g_nDatabaseType = enumDatabaseType.dtAccess) Then
                        ' From here the column name is taken from strColumnName and bracketed, so
                        ' the statement text and the checked name come from the same variable.
                        strSQLStatement = "ALTER TABLE MLI003 ADD COLUMN [" & strColumnName & "] LONG;"
                    Else
                        strSQLStatement = "ALTER TABLE MLI003 ADD [" & strColumnName & "] [INT];"
                    End If
                    BLLDF.ExecuteSQL(1, strSQLStatement)
                End If

                ' Adding Column Podordnum
                foundRows = SchemaTableT.Select("TABLE_NAME = 'MLI003' AND COLUMN_NAME = 'Podordnum'")
                bRet = (foundRows.Length <= 0)
                If bRet Then
                    strColumnName = "Podordnum"
                    If (g_nDatabaseType = enumDatabaseType.dtAccess) Then
                        strSQLStatement = "ALTER TABLE MLI003 ADD COLUMN [" & strColumnName & "] LONG;"
                    Else
                        strSQLStatement = "ALTER TABLE MLI003 ADD [" & strColumnName & "] [INT];"
                    End If
                    BLLDF.ExecuteSQL(1, strSQLStatement)
                End If

            End If
            ' This is reached only when every ExecuteSQL call returns without throwing. An
            ' exception on, say, PodNoTrans jumps to the empty Catch, so PodordPos and Podordnum
            ' are not attempted in that call and the method returns False.
            Check4 = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Step 5 adds the long-text column Artgraphics to MLI001 under the same table and column tests
    ''' as step 4.
    ''' </summary>
    Private Function Check5() As Boolean
        Dim bRet As Boolean
        Dim thisView As DataView
        Dim foundRows As DataRow()
        Dim strInfo As String
        Dim strColumnName As String
        Dim strSQLStatement As String = String.Empty
        Dim strVersion As String = String.Empty
        Dim strTableName As String = String.Empty
        Dim strAction As String = String.Empty
        Dim strColumnToCheck As String = String.Empty
        Dim strIndexName As String = String.Empty
        Dim strInformation As String = String.Empty
        thisView = Nothing
        bRet = False

        Try

            strVersion = "5"
            strTableName = "MLI001"
            foundRows = SchemaTableT.Select("TABLE_NAME = '" & strTableName & "'")
            If foundRows.Length > 0 Then
                ' Adding Column Artgraphics
                foundRows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artgraphics'")
                bRet = (foundRows.Length <= 0)
                If bRet Then
                    strColumnName = "Artgraphics"
                    If (g_nDatabaseType = enumDatabaseType.dtAccess) Then
                        ' Memo in Access and NTEXT in SQL Server are both unbounded text types, so
                        ' unlike the TEXT(n)/NVARCHAR(n) columns of later steps, this column has
                        ' no declared length.
                        strSQLStatement = "ALTER TABLE MLI001 ADD COLUMN [" & strColumnName & "] Memo;"
                    Else
                        strSQLStatement = "ALTER TABLE MLI001 ADD [" & strColumnName & "] [NTEXT];"
                    End If
                    BLLDF.ExecuteSQL(1, strSQLStatement)
                End If

            End If
            Check5 = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Step 6 adds two floating-point columns, Artexchrate and Artpurprice1, to MLI001.
    ''' </summary>
    Private Function Check6() As Boolean
        Dim bRet As Boolean
        Dim thisView As DataView
        Dim foundRows As DataRow()
        Dim strInfo As String
        Dim strColumnName As String
        Dim strSQLStatement As String = String.Empty
        Dim strVersion As String = String.Empty
        Dim strTableName As String = String.Empty
        Dim strAction As String = String.Empty
        Dim strColumnToCheck As String = String.Empty
        Dim strIndexName As String = String.Empty
        Dim strInformation As String = String.Empty
        thisView = Nothing
        bRet = False

        Try

            strVersion = "6"
            strTableName = "MLI001"
            foundRows = SchemaTableT.Select("TABLE_NAME = '" & strTableName & "'")
            If foundRows.Length > 0 Then
                ' Adding Column Artexchrate
                foundRows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artexchrate'")
                bRet = (foundRows.Length <= 0)
                If bRet Then
                    strColumnName = "Artexchrate"
                    If (g_nDatabaseType = enumDatabaseType.dtAccess) Then
                        ' DOUBLE in Access and FLOAT without a precision in SQL Server are both
                        ' 8-byte floating point, so the two engines hold the same range of values.
                        strSQLStatement = "ALTER TABLE MLI001 ADD COLUMN [" & strColumnName & "] DOUBLE;"
                    Else
                        strSQLStatement = "ALTER TABLE MLI001 ADD [" & strColumnName & "] [FLOAT];"
                    End If
                    BLLDF.ExecuteSQL(1, strSQLStatement)
                    ' Adding Column Artpurprice1
                    strColumnName = "Artpurprice1"
                    If (g_nDatabaseType = enumDatabaseType.dtAccess) Then
                        strSQLStatement = "ALTER TABLE MLI001 ADD COLUMN [" & strColumnName & "] DOUBLE;"
                    Else
                        strSQLStatement = "ALTER TABLE MLI001 ADD [" & strColumnName & "] [FLOAT];"
                    End If
                    BLLDF.ExecuteSQL(1, strSQLStatement)
                End If
            End If
            Check6 = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Step 7 extends MLI002 with five columns in four separately checked groups: an exchange-rate
    ''' and currency pair, a flag, a one-character text and a 20-character text.
    ''' </summary>
    Private Function Check7() As Boolean
        Dim bRet As Boolean
        Dim thisView As DataView
        Dim foundRows As DataRow()
        Dim strInfo As String
        Dim strColumnName As String
        Dim strSQLStatement As String = String.Empty
        Dim strVersion As String = String.Empty
        Dim strTableName As String = String.Empty
        Dim strAction As String = String.Empty
        Dim strColumnToCheck As String = String.Empty
        Dim strIndexName As String = String.Empty
        Dim strInformation As String = String.Empty
        thisView = Nothing
        bRet = False

        Try

            strVersion = "7"
            strTableName = "MLI002"
            foundRows = SchemaTableT.Select("TABLE_NAME = '" & strTableName & "'")
            If foundRows.Length > 0 Then
                ' Adding Column Pohexchrate
                foundRows = SchemaTableT.Select("TABLE_NAME = 'MLI002' AND COLUMN_NAME = 'Pohexchrate'")
                bRet = (foundRows.Length <= 0)
                If bRet Then
                    strColumnName = "Pohexchrate"
                    If (g_nDatabaseType = enumDatabaseType.dtAccess) Then
                        strSQLStatement = "ALTER TABLE MLI002 ADD COLUMN [" & strColumnName & "] DOUBLE;"
                    Else
                        strSQLStatement = "ALTER TABLE MLI002 ADD [" & strColumnName & "] [FLOAT];"
                    End If
                    BLLDF.ExecuteSQL(1, strSQLStatement)
                    ' Adding Column Pohcurrency
                    strColumnName = "Pohcurrency"
                    If (g_nDatabaseType = enumDatabaseType.dtAccess) Then
                        ' TEXT(3) and NVARCHAR(3) both limit the value to 3 characters, keeping
                        ' the two engines consistent.
                        strSQLStatement = "ALTER TABLE MLI002 ADD COLUMN [" & strColumnName & "] TEXT(3);"
                    Else
                        strSQLStatement = "ALTER TABLE MLI002 ADD [" & strColumnName & "] [NVARCHAR](3);"
                    End If
                    BLLDF.ExecuteSQL(1, strSQLStatement)
                End If

                ' Adding Column Pohsupnumok
                foundRows = SchemaTableT.Select("TABLE_NAME = 'MLI002' AND COLUMN_NAME = 'Pohsupnumok'")
                bRet = (foundRows.Length <= 0)
                If bRet Then
                    strColumnName = "Pohsupnumok"
                    If (g_nDatabaseType = enumDatabaseType.dtAccess) Then
                        ' Same flag pattern as PodNoTrans in step 4: nullable with default 0 in
                        ' Access, NOT NULL with default 0 in SQL Server so existing rows receive
                        ' 0.
                        strSQLStatement = "ALTER TABLE MLI002 ADD COLUMN [" & strColumnName & "] BIT DEFAULT 0 NULL;"
                    Else
                        strSQLStatement = "ALTER TABLE MLI002 ADD [" & strColumnName & "] [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, strSQLStatement)
                End If

                ' Adding Column PohLang
                foundRows = SchemaTableT.Select("TABLE_NAME = 'MLI002' AND COLUMN_NAME = 'PohLang'")
                bRet = (foundRows.Length <= 0)
                If bRet Then
                    strColumnName = "PohLang"
                    If (g_nDatabaseType = enumDatabaseType.dtAccess) Then
                        ' Length 1 in both dialects.
                        strSQLStatement = "ALTER TABLE MLI002 ADD COLUMN [" & strColumnName & "] TEXT(1);"
                    Else
                        strSQLStatement = "ALTER TABLE MLI002 ADD [" & strColumnName & "] [NVARCHAR](1);"
                    End If
                    BLLDF.ExecuteSQL(1, strSQLStatement)
                End If

                ' Adding Column Pohcommission
                foundRows = SchemaTableT.Select("TABLE_NAME = 'MLI002' AND COLUMN_NAME = 'Pohcommission'")
                bRet = (foundRows.Length <= 0)
                If bRet Then
                    strColumnName = "Pohcommission"
                    If (g_nDatabaseType = enumDatabaseType.dtAccess) Then
                        ' Length 20 in both dialects.
                        strSQLStatement = "ALTER TABLE MLI002 ADD COLUMN [" & strColumnName & "] TEXT(20);"
                    Else
                        strSQLStatement = "ALTER TABLE MLI002 ADD [" & strColumnName & "] [NVARCHAR](20);"
                    End If
                    BLLDF.ExecuteSQL(1, strSQLStatement)
                End If
            End If
            Check7 = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Step 8 adds the floating-point column Podpriceforcurr to MLI003, using DOUBLE for Access and
    ''' FLOAT for SQL Server.
    ''' </summary>
    Private Function Check8() As Boolean
        Dim bRet As Boolean
        Dim thisView As DataView
        Dim foundRows As DataRow()
        Dim strInfo As String
        Dim strColumnName As String
        Dim strSQLStatement As String = String.Empty
        Dim strVersion As String = String.Empty
        Dim strTableName As String = String.Empty
        Dim strAction As String = String.Empty
        Dim strColumnToCheck As String = String.Empty
        Dim strIndexName As String = String.Empty
        Dim strInformation As String = String.Empty
        thisView = Nothing
        bRet = False

        Try

            strVersion = "8"
            strTableName = "MLI003"
            foundRows = SchemaTableT.Select("TABLE_NAME = '" & strTableName & "'")
            If foundRows.Length > 0 Then
                ' Adding Column Podpriceforcurr
                foundRows = SchemaTableT.Select("TABLE_NAME = 'MLI003' AND COLUMN_NAME = 'Podpriceforcurr'")
                bRet = (foundRows.Length <= 0)
                If bRet Then
                    strColumnName = "Podpriceforcurr"
                    If (g_nDatabaseType = enumDatabaseType.dtAccess) Then
                        strSQLStatement = "ALTER TABLE MLI003 ADD COLUMN [" & strColumnName & "] DOUBLE;"
                    Else
                        strSQLStatement = "ALTER TABLE MLI003 ADD [" & strColumnName & "] [FLOAT];"
                    End If
                    BLLDF.ExecuteSQL(1, strSQLStatement)
                End If


            End If
            Check8 = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Step 9 adds the 10-character column Artgroup to MLI001. Check14 later builds the ArtgroupKey
    ''' index on it.
    ''' </summary>
    Private Function Check9() As Boolean
        Dim bRet As Boolean
        Dim thisView As DataView
        Dim foundRows As DataRow()
        Dim strInfo As String
        Dim strColumnName As String
        Dim strSQLStatement As String = String.Empty
        Dim strVersion As String = String.Empty
        Dim strTableName As String = String.Empty
        Dim strAction As String = String.Empty
        Dim strColumnToCheck As String = String.Empty
        Dim strIndexName As String = String.Empty
        Dim strInformation As String = String.Empty
        thisView = Nothing
        bRet = False

        Try

            strVersion = "9"
            strTableName = "MLI001"
            foundRows = SchemaTableT.Select("TABLE_NAME = '" & strTableName & "'")
            If foundRows.Length > 0 Then
                ' Adding Column Artgroup
                foundRows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artgroup'")
                bRet = (foundRows.Length <= 0)
                If bRet Then
                    strColumnName = "Artgroup"
                    If (g_nDatabaseType = enumDatabaseType.dtAccess) Then
                        strSQLStatement = "ALTER TABLE MLI001 ADD COLUMN [" & strColumnName & "] TEXT(10);"
                    ElseIf (g_nDatabaseType = enumDatabaseType.dtSQLServer) Then
                        strSQLStatement = "ALTER TABLE dbo.MLI001 ADD [" & strColumnName & "] [NVARCHAR](10)"
                    End If
                    BLLDF.ExecuteSQL(1, strSQLStatement)
                End If
            End If
            Check9 = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Step 10 adds the floating-point column Artpurpricefc to MLI001.
    ''' </summary>
    Private Function Check10() As Boolean
        Dim bRet As Boolean
        Dim thisView As DataView
        Dim foundRows As DataRow()
        Dim strInfo As String
        Dim strColumnName As String
        Dim strSQLStatement As String = String.Empty
        Dim strVersion As String = String.Empty
        Dim strTableName As String = String.Empty
        Dim strAction As String = String.Empty
        Dim strColumnToCheck As String = String.Empty
        Dim strIndexName As String = String.Empty
        Dim strInformation As String = String.Empty
        thisView = Nothing
        bRet = False

        Try

            strVersion = "10"
            strTableName = "MLI001"
            foundRows = SchemaTableT.Select("TABLE_NAME = '" & strTableName & "'")
            If foundRows.Length > 0 Then
                ' Adding Column Artpurpricefc
                foundRows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artpurpricefc'")
                bRet = (foundRows.Length <= 0)
                If bRet Then
                    strColumnName = "Artpurpricefc"
                    If (g_nDatabaseType = enumDatabaseType.dtAccess) Then
                        strSQLStatement = "ALTER TABLE MLI001 ADD COLUMN [" & strColumnName & "] DOUBLE;"
                    Else
                        strSQLStatement = "ALTER TABLE MLI001 ADD [" & strColumnName & "] [FLOAT];"
                    End If
                    BLLDF.ExecuteSQL(1, strSQLStatement)
                End If
            End If
            Check10 = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Step 11 adds the 3-character column Artforcurrency to MLI001, matching the length of
    ''' Pohcurrency in step 7.
    ''' </summary>
    Private Function Check11() As Boolean
        Dim bRet As Boolean
        Dim thisView As DataView
        Dim foundRows As DataRow()
        Dim strInfo As String
        Dim strColumnName As String
        Dim strSQLStatement As String = String.Empty
        Dim strVersion As String = String.Empty
        Dim strTableName As String = String.Empty
        Dim strAction As String = String.Empty
        Dim strColumnToCheck As String = String.Empty
        Dim strIndexName As String = String.Empty
        Dim strInformation As String = String.Empty
        thisView = Nothing
        bRet = False

        Try

            strVersion = "11"
            strTableName = "MLI001"
            foundRows = SchemaTableT.Select("TABLE_NAME = '" & strTableName & "'")
            If foundRows.Length > 0 Then
                ' Adding Column Artforcurrency
                foundRows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artforcurrency'")
                bRet = (foundRows.Length <= 0)
                If bRet Then
                    strColumnName = "Artforcurrency"
                    If (g_nDatabaseType = enumDatabaseType.dtAccess) Then
                        strSQLStatement = "ALTER TABLE MLI001 ADD COLUMN [" & strColumnName & "] TEXT(3);"
                    ElseIf (g_nDatabaseType = enumDatabaseType.dtSQLServer) Then
                        strSQLStatement = "ALTER TABLE dbo.MLI001 ADD [" & strColumnName & "] [NVARCHAR](3)"
                    End If
                    BLLDF.ExecuteSQL(1, strSQLStatement)
                End If
            End If
            Check11 = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Step 12 adds the floating-point column Arttranspo to MLI001.
    ''' </summary>
    Private Function Check12() As Boolean
        Dim bRet As Boolean
        Dim thisView As DataView
        Dim foundRows As DataRow()
        Dim strInfo As String
        Dim strColumnName As String
        Dim strSQLStatement As String = String.Empty
        Dim strVersion As String = String.Empty
        Dim strTableName As String = String.Empty
        Dim strAction As String = String.Empty
        Dim strColumnToCheck As String = String.Empty
        Dim strIndexName As String = String.Empty
        Dim strInformation As String = String.Empty
        thisView = Nothing
        bRet = False

        Try

            strVersion = "12"
            strTableName = "MLI001"
            foundRows = SchemaTableT.Select("TABLE_NAME = '" & strTableName & "'")
            If foundRows.Length > 0 Then
                ' Adding Column Arttranspo
                foundRows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Arttranspo'")
                bRet = (foundRows.Length <= 0)
                If bRet Then
                    strColumnName = "Arttranspo"
                    If (g_nDatabaseType = enumDatabaseType.dtAccess) Then
                        strSQLStatement = "ALTER TABLE MLI001 ADD COLUMN [" & strColumnName & "] DOUBLE;"
                    Else
                        strSQLStatement = "ALTER TABLE MLI001 ADD [" & strColumnName & "] [FLOAT];"
                    End If
                    BLLDF.ExecuteSQL(1, strSQLStatement)
                End If
            End If
            Check12 = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Step 13 adds the integer Artsetnum and the floating-point Artsetmember to MLI001 under one
    ''' test on Artsetnum, then sets Artsetmember to 0 on every row.
    ''' </summary>
    Private Function Check13() As Boolean
        Dim bRet As Boolean
        Dim thisView As DataView
        Dim foundRows As DataRow()
        Dim strInfo As String
        Dim strColumnName As String
        Dim strSQLStatement As String = String.Empty
        Dim strVersion As String = String.Empty
        Dim strTableName As String = String.Empty
        Dim strAction As String = String.Empty
        Dim strColumnToCheck As String = String.Empty
        Dim strIndexName As String = String.Empty
        Dim strInformation As String = String.Empty
        thisView = Nothing
        bRet = False

        Try

            strVersion = "13"
            strTableName = "MLI001"
            ' artset
            foundRows = SchemaTableT.Select("TABLE_NAME = '" & strTableName & "'")
            If foundRows.Length > 0 Then
                ' Adding Column Artsetnum
                foundRows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artsetnum'")
                bRet = (foundRows.Length <= 0)
                If bRet Then
                    strColumnName = "Artsetnum"
                    If (g_nDatabaseType = enumDatabaseType.dtAccess) Then
                        strSQLStatement = "ALTER TABLE MLI001 ADD COLUMN [" & strColumnName & "] LONG;"
                    Else
                        strSQLStatement = "ALTER TABLE MLI001 ADD [" & strColumnName & "] [INT];"
                    End If
                    BLLDF.ExecuteSQL(1, strSQLStatement)
                    ' Adding Column Artsetmember
                    strColumnName = "Artsetmember"
                    If (g_nDatabaseType = enumDatabaseType.dtAccess) Then
                        strSQLStatement = "ALTER TABLE MLI001 ADD COLUMN [" & strColumnName & "] DOUBLE;"
                    Else
                        strSQLStatement = "ALTER TABLE MLI001 ADD [" & strColumnName & "] [FLOAT];"
                    End If
                    BLLDF.ExecuteSQL(1, strSQLStatement)
                    ' Make sure the new Artsetmember colum is filled with (0)
                    strSQLStatement = "UPDATE MLI001 SET MLI001.Artsetmember=0;"
                    BLLDF.ExecuteSQL(1, strSQLStatement)
                End If
            End If
            Check13 = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Step 14 creates the indexes ArtgroupKey on Artgroup and ArtlocKey on Artloc in MLI001. It
    ''' detects existing indexes through SchemaTable by INDEX_NAME and TABLE_NAME rather than
    ''' through SchemaTableT.
    ''' </summary>
    Private Function Check14() As Boolean
        Dim bRet As Boolean
        Dim foundRows As DataRow()
        Dim strVersion As String
        Dim strTableName As String = ""
        Dim strIndexName As String
        Dim strAction As String
        Dim strInformation As String
        Dim strSQLStatement As String = ""

        strIndexName = ""
        strAction = ""
        strVersion = ""
        strInformation = ""
        foundRows = Nothing

        Try
            strVersion = "14"
            strTableName = "MLI001"
            strAction = "Adding Index"
            strIndexName = "ArtgroupKey"
            ' The inner Try stops a failing Select from aborting the step by itself. However,
            ' foundRows starts as Nothing, so if this first Select throws, reading Length below
            ' raises an exception and the outer Catch makes the method return False.
            Try
                foundRows = SchemaTable.Select("INDEX_NAME = '" & strIndexName & "' AND TABLE_NAME ='" & strTableName & "'")
            Catch exTable As Exception
            End Try

            bRet = False
            ' One or more matching rows means the index already exists. For example, 0 rows leaves
            ' bRet False and CREATE INDEX runs, while 1 row sets bRet True and the creation is
            ' skipped.
            If foundRows.Length > 0 Then
                bRet = True
            End If
            If (bRet = False) Then
                If (g_nDatabaseType = enumDatabaseType.dtAccess) Then
                    strSQLStatement = "CREATE INDEX ArtgroupKey on MLI001 (Artgroup)"
                Else
                    ' The SQL Server form makes the index nonclustered and places it on the
                    ' PRIMARY filegroup. Access takes only the plain CREATE INDEX form.
                    ' ArtgroupKey needs the Artgroup column from step 9 to exist.
                    strSQLStatement = "CREATE NONCLUSTERED INDEX ArtgroupKey ON MLI001 (Artgroup) ON [PRIMARY]"
                End If
                BLLDF.ExecuteSQL(1, strSQLStatement)
            End If
            ' The second index is checked against the same table. Only strIndexName changes before
            ' the lookup is repeated.
            strIndexName = "ArtlocKey"
            Try
                foundRows = SchemaTable.Select("INDEX_NAME = '" & strIndexName & "' AND TABLE_NAME ='" & strTableName & "'")
            Catch exTable As Exception
            End Try

            bRet = False
            If foundRows.Length > 0 Then
                bRet = True
            End If
            If (bRet = False) Then
                If (g_nDatabaseType = enumDatabaseType.dtAccess) Then
                    strSQLStatement = "CREATE INDEX ArtlocKey on MLI001 (Artloc)"
                Else
                    strSQLStatement = "CREATE NONCLUSTERED INDEX ArtlocKey ON MLI001 (Artloc) ON [PRIMARY]"
                End If
                BLLDF.ExecuteSQL(1, strSQLStatement)
            End If
            ' Reached only when both lookups and any CREATE INDEX calls finish without throwing.
            Check14 = True
        Catch exVersion As Exception
        End Try
    End Function

    ''' <summary>
    ''' Step 15 sets the length of MLI001.Artunit to 10 characters whenever the length recorded in
    ''' SchemaTableT is anything other than 10.
    ''' </summary>
    Private Function Check15() As Boolean
        Dim bRet As Boolean
        Dim thisView As DataView
        Dim intLength As Int16
        Dim foundRows As DataRow()
        Dim strInfo As String
        Dim strColumnName As String
        Dim strSQLStatement As String = String.Empty
        Dim strVersion As String = String.Empty
        Dim strTableName As String = String.Empty
        Dim strAction As String = String.Empty
        Dim strColumnToCheck As String = String.Empty
        Dim strIndexName As String = String.Empty
        Dim strInformation As String = String.Empty
        thisView = Nothing
        bRet = False
        strColumnName = String.Empty
        strTableName = String.Empty


        ' Change size of ARTUnit to 10
        Try
            foundRows = SchemaTableT.Select("TABLE_NAME = 'MLI001'")
            If foundRows.Length > 0 Then
                strColumnName = "Artunit"
                strTableName = "MLI001"
                foundRows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artunit'")
                If foundRows.Length > 0 Then
                    ' CHARACTER_MAXIMUM_LENGTH is converted with CShort. A DBNull value raises
                    ' InvalidCastException and a value above 32767 raises OverflowException, and
                    ' either one ends in the empty Catch with a False result.
                    intLength = CShort(foundRows(0)("CHARACTER_MAXIMUM_LENGTH"))
                End If
                ' intLength starts at 0 and is set only when an Artunit row exists, so a missing
                ' row gives 0 <> 10 and the ALTER still runs. Worked examples: a length of 8 gives
                ' True and the column is widened, 10 gives False and it is skipped, and 20 gives
                ' True and the column is set to 10, which narrows it.
                bRet = (intLength <> 10)
                If bRet Then
                    If (g_nDatabaseType = enumDatabaseType.dtAccess) Then
                        ' ALTER COLUMN replaces the column's type and length in one statement. As
                        ' in steps 9 and 11, only Access and SQL Server produce a statement, and
                        ' the SQL Server form uses dbo.
                        strSQLStatement = "ALTER TABLE MLI001 ALTER COLUMN [Artunit] TEXT(10);"
                    ElseIf (g_nDatabaseType = enumDatabaseType.dtSQLServer) Then
                        strSQLStatement = "ALTER TABLE dbo.MLI001 ALTER COLUMN [Artunit] [NVARCHAR](10)"
                    End If
                    BLLDF.ExecuteSQL(1, strSQLStatement)
                End If
            End If

            ' True here means only that the check and any ALTER completed; when MLI001 is absent,
            ' nothing is executed and the method still returns True.
            Check15 = True
        Catch ex As Exception
        End Try
    End Function

#End Region

End Class
