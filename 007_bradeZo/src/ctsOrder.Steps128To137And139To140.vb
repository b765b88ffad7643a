Imports System.Data.SqlClient
Imports vallaTro
Imports melraNo
Imports fenmeTia
Imports calsaVel

Partial Public Class ctsOrder

#Region "Constants & Vars"
#End Region


#Region "Update db routines per version"

    '128
    Private Function Check128() As Boolean
        ' Check128 sets MLO003.Ordartnum to 30 and Ordarttext to 100. Returns True when done or
        ' when nothing is needed. If any statement throws, the Catch keeps the exception in ErrEx
        ' and the function ends without a Return, so it yields False and the later statements are
        ' not run.
        Dim blnUseOfSQL As Boolean
        ' blnFound ends up True when the recorded width of Ordartnum is anything but 30, so it
        ' marks a needed alter rather than a column that was located.
        Dim blnFound As Boolean
        ' nLen is an Integer, so it starts at 0 without an explicit value; only a matching
        ' catalogue row replaces it.
        Dim nLen As Integer
        Dim strSql As String
        ' sUpdateVersion gets a value before the Try, so the trace message in the Catch can always
        ' include it, whichever statement fails.
        Dim sUpdateVersion As String = ""
        Dim strFieldDescription As String = String.Empty
        Dim strAction As String
        Dim strTableName As String
        ' ErrEx is local to this function, so the exception it holds goes no further; the caller
        ' learns of a failure only through the False result.
        Dim ErrEx As System.Exception
        ' drs receives the rows that dtColumn.Select matches. When the catalogue lists the same
        ' table and column more than once, only the first row is read.
        Dim drs() As DataRow

        ' Every statement runs inside one Try, so the first one to fail skips all that follow,
        ' while the statements already executed stay applied; this function issues no rollback.
        Try
            sUpdateVersion = "128"
            strTableName = "MLO003"

            ' dtColumn and g_nDatabaseType must be set before this step runs. The step reads
            ' dtColumn but never refreshes it, so the alters below do not change what a later
            ' Select in the same pass sees.
            drs = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'Ordartnum'")
            If drs.Length > 0 Then
                ' A DBNull length makes CInt throw, which lands in the Catch and gives False.
                nLen = CInt(drs(0).Item("CHARACTER_MAXIMUM_LENGTH"))
            End If

            ' Any width other than exactly 30 triggers the alter, whether narrower or wider: a
            ' width of 20 becomes 30, and so does a width of 50. If the column is not in the
            ' catalogue, nLen stays 0 and the alter still runs.
            blnFound = Not (nLen = 30)

            ' Example: a recorded width of 20 sets blnFound to True and both alters run; a width
            ' of 30 skips to Return True with nothing executed.
            If blnFound Then
                strAction = "Modify Field"
                strFieldDescription = "Ordartnum"
                ' g_nDatabaseType is compared with the Access member cast to Short. Every other
                ' value, not only SQL Server, takes the Else branch and gets nvarchar syntax.
                If g_nDatabaseType = CType(DatabaseType.Access, Short) Then
                    ' Access spells a sized text column as TEXT(n), while the Else branch uses
                    ' nvarchar(n); square brackets quote the table and column names in both forms.
                    strSql = "ALTER TABLE [" & strTableName & "] ALTER COLUMN [" & strFieldDescription & "] TEXT(30);"
                Else
                    strSql = "ALTER TABLE [" & strTableName & "] ALTER COLUMN [" & strFieldDescription & "] [nvarchar](30);"

                End If
                ' If SQL Server holds an Ordartnum value longer than 30 characters, it refuses to
                ' narrow the column. This call then throws, and the step ends with False before
                ' Ordarttext is touched.
                BLLDF.ExecuteSQL(DatabaseType.SQLServer, strSql)

                ' Ordarttext has no width check of its own; it is reset to 100 only on a pass
                ' where Ordartnum is not 30.
                strFieldDescription = "Ordarttext"
                If g_nDatabaseType = CType(DatabaseType.Access, Short) Then
                    strSql = "ALTER TABLE [" & strTableName & "] ALTER COLUMN [" & strFieldDescription & "] TEXT(100);"
                Else
                    strSql = "ALTER TABLE [" & strTableName & "] ALTER COLUMN [" & strFieldDescription & "] [nvarchar](100);"
                End If
                ' The same narrowing rule applies here: an Ordarttext value longer than 100
                ' characters makes this alter throw after Ordartnum has already changed, so a
                ' later pass that sees Ordartnum at 30 leaves Ordarttext as it was.
                BLLDF.ExecuteSQL(DatabaseType.SQLServer, strSql)

            End If

            ' Return True is reached either after both alters succeed or straight away when the
            ' width is already 30.
            Return True

        Catch ex As Exception
            ErrEx = ex
            ' ex.ToString() puts the exception type, message and stack trace into the trace entry
            ' after the step number, for example "Update step 128 failed: " followed by that text.
            System.Diagnostics.Trace.TraceError("Update step " & sUpdateVersion & " failed: " & ex.ToString())
        Finally

        End Try
    End Function

    '129
    Private Function Check129() As Boolean
        ' Check129 does the same as Check128 for MLO003A and also adds index OrdnumartKey on
        ' Ordnum and Ordartnum.
        Dim blnUseOfSQL As Boolean
        ' As in Check128, blnFound means the width differs from 30, and here it also gates the
        ' index creation below.
        Dim blnFound As Boolean
        Dim nLen As Integer
        Dim strSql As String
        Dim sUpdateVersion As String = ""
        Dim strFieldDescription As String = String.Empty
        Dim strAction As String
        Dim strTableName As String
        Dim ErrEx As System.Exception
        Dim drs() As DataRow

        Try
            sUpdateVersion = "129"
            strTableName = "MLO003A"

            ' The filter names MLO003A as a literal rather than using strTableName, so a change to
            ' one must be mirrored in the other.
            drs = dtColumn.Select("TABLE_NAME = 'MLO003A' AND COLUMN_NAME = 'Ordartnum'")
            If drs.Length > 0 Then
                nLen = CInt(drs(0).Item("CHARACTER_MAXIMUM_LENGTH"))
            End If

            ' Example: Ordartnum recorded at 20 runs two alters and the index; at 30 nothing runs;
            ' with no catalogue row, nLen stays 0 and all three statements run.
            blnFound = Not (nLen = 30)

            If blnFound Then
                strAction = "Modify Field"
                strFieldDescription = "Ordartnum"
                If g_nDatabaseType = CType(DatabaseType.Access, Short) Then
                    strSql = "ALTER TABLE [" & strTableName & "] ALTER COLUMN [" & strFieldDescription & "] TEXT(30);"
                Else
                    strSql = "ALTER TABLE [" & strTableName & "] ALTER COLUMN [" & strFieldDescription & "] [nvarchar](30);"
                End If
                ' A failure here stops the step before Ordarttext and the index, so the table
                ' keeps its old widths and gets no index.
                BLLDF.ExecuteSQL(DatabaseType.SQLServer, strSql)

                strFieldDescription = "Ordarttext"
                If g_nDatabaseType = CType(DatabaseType.Access, Short) Then
                    strSql = "ALTER TABLE [" & strTableName & "] ALTER COLUMN [" & strFieldDescription & "] TEXT(100);"
                Else
                    strSql = "ALTER TABLE [" & strTableName & "] ALTER COLUMN [" & strFieldDescription & "] [nvarchar](100);"
                End If
                BLLDF.ExecuteSQL(DatabaseType.SQLServer, strSql)

                ' The index is created only inside the width branch, after both alters, so it is
                ' built on the pass that sets Ordartnum to 30. Once Ordartnum is 30, this step
                ' never reaches it again.
                If g_nDatabaseType = CType(DatabaseType.Access, Short) Then
                    ' Access uses plain CREATE INDEX, while the SQL Server form below names the
                    ' index nonclustered. With Ordnum as the leading key, searches by Ordnum
                    ' alone, or by Ordnum and Ordartnum together, can use it.
                    strSql = "CREATE INDEX OrdnumartKey ON MLO003A (Ordnum,Ordartnum)"
                Else
                    strSql = "CREATE NONCLUSTERED INDEX OrdnumartKey ON MLO003A (Ordnum,Ordartnum)"
                End If
                ' Both database systems refuse to create an index whose name already exists on the
                ' table. If OrdnumartKey is present while Ordartnum is not 30, this statement
                ' throws after both alters, and the step returns False.
                BLLDF.ExecuteSQL(DatabaseType.SQLServer, strSql)
            End If

            ' Return True follows all three statements, or comes directly when the width is
            ' already 30.
            Return True

        Catch ex As Exception
            ' No trace is written here, so the only sign of a failure is the False that the
            ' function falls through to.
            ErrEx = ex
        Finally

        End Try
    End Function

    '130
    Private Function Check130() As Boolean
        ' Check130 sets MLO003Set.Ordsetartnum to 30 under the same width rule.
        Dim blnUseOfSQL As Boolean
        Dim blnFound As Boolean
        ' nLen remains 0 when MLO003Set has no Ordsetartnum row; 0 differs from 30, so the alter
        ' still runs.
        Dim nLen As Integer
        Dim strSql As String
        Dim sUpdateVersion As String = ""
        Dim strFieldDescription As String = String.Empty
        Dim strAction As String
        Dim strTableName As String
        Dim ErrEx As System.Exception
        Dim drs() As DataRow

        Try
            sUpdateVersion = "130"
            strTableName = "MLO003Set"

            ' The column here is Ordsetartnum, not Ordartnum, and it is the only column this step
            ' changes.
            drs = dtColumn.Select("TABLE_NAME = 'MLO003Set' AND COLUMN_NAME = 'Ordsetartnum'")
            If drs.Length > 0 Then
                nLen = CInt(drs(0).Item("CHARACTER_MAXIMUM_LENGTH"))
            End If

            ' Example: a width of 25 or 40 leads to one alter to 30; a width of 30 leads to none.
            blnFound = Not (nLen = 30)

            If blnFound Then
                strAction = "Modify Field"
                strFieldDescription = "Ordsetartnum"
                If g_nDatabaseType = CType(DatabaseType.Access, Short) Then
                    strSql = "ALTER TABLE [" & strTableName & "] ALTER COLUMN [" & strFieldDescription & "] TEXT(30);"
                Else
                    strSql = "ALTER TABLE [" & strTableName & "] ALTER COLUMN [" & strFieldDescription & "] [nvarchar](30);"
                End If
                ' SQL Server refuses to narrow, say from 40 to 30, if any value is longer than 30
                ' characters; the step then returns False.
                BLLDF.ExecuteSQL(DatabaseType.SQLServer, strSql)
            End If

            Return True

        Catch ex As Exception
            ' The exception stops here, and the function returns False by default.
            ErrEx = ex
        Finally

        End Try
    End Function

    '131
    Private Function Check131() As Boolean
        ' Check131 sets SerialNumber.Itemnr to 30 and ItemDesc to 100. ItemDesc is changed only
        ' when Itemnr is not 30.
        Dim blnUseOfSQL As Boolean
        Dim blnFound As Boolean
        Dim nLen As Integer
        Dim strSql As String
        Dim sUpdateVersion As String = ""
        Dim strFieldDescription As String = String.Empty
        Dim strAction As String
        Dim strTableName As String
        Dim ErrEx As System.Exception
        Dim drs() As DataRow

        Try
            sUpdateVersion = "131"
            ' strTableName feeds only the ALTER statements; the Select filter below repeats the
            ' name as a literal.
            strTableName = "SerialNumber"

            ' DataTable.Select compares strings without regard to case unless the table's
            ' CaseSensitive property is set, so a catalogue row spelled ITEMNR would also match.
            drs = dtColumn.Select("TABLE_NAME = 'SerialNumber' AND COLUMN_NAME = 'Itemnr'")
            If drs.Length > 0 Then
                nLen = CInt(drs(0).Item("CHARACTER_MAXIMUM_LENGTH"))
            End If

            blnFound = Not (nLen = 30)

            If blnFound Then
                strAction = "Modify Field"
                strFieldDescription = "Itemnr"
                If g_nDatabaseType = CType(DatabaseType.Access, Short) Then
                    strSql = "ALTER TABLE [" & strTableName & "] ALTER COLUMN [" & strFieldDescription & "] TEXT(30);"
                Else
                    strSql = "ALTER TABLE [" & strTableName & "] ALTER COLUMN [" & strFieldDescription & "] [nvarchar](30);"
                End If
                ' The step goes on to ItemDesc only if this alter succeeds.
                BLLDF.ExecuteSQL(DatabaseType.SQLServer, strSql)

                ' The width of ItemDesc is never read. An ItemDesc of 60 and one of 200 are both
                ' set to 100, but only on a pass where Itemnr is not 30.
                strFieldDescription = "ItemDesc"
                If g_nDatabaseType = CType(DatabaseType.Access, Short) Then
                    strSql = "ALTER TABLE [" & strTableName & "] ALTER COLUMN [" & strFieldDescription & "] TEXT(100);"
                Else
                    strSql = "ALTER TABLE [" & strTableName & "] ALTER COLUMN [" & strFieldDescription & "] [nvarchar](100);"
                End If
                ' If ItemDesc holds values longer than 100 characters, this alter throws after
                ' Itemnr is already at 30, and the step returns False.
                BLLDF.ExecuteSQL(DatabaseType.SQLServer, strSql)
            End If

            Return True

        Catch ex As Exception
            ' The caller sees only the implicit False.
            ErrEx = ex
        Finally

        End Try
    End Function

    '132
    Private Function Check132() As Boolean
        ' Check132 sets MLO001.Itemnum to 30 and adds three foreign-currency price columns and
        ' three three-character currency code columns.
        Dim blnUseOfSQL As Boolean
        Dim blnFound As Boolean
        ' blnFoundFC starts False, as any Boolean does, and turns True only when FC3 is absent, so
        ' True means the columns still need adding.
        Dim blnFoundFC As Boolean
        ' nLenart holds the width of Itemnum, or 0 when Itemnum has no catalogue row.
        Dim nLenart As Integer
        ' strSql starts empty. The ADD branches below assign it only for Access or SQL Server, so
        ' for any other type it keeps whatever it last held.
        Dim strSql As String = String.Empty
        Dim sUpdateVersion As String = ""
        Dim sTableName As String
        Dim strFieldDescription As String = String.Empty
        Dim sAction As String
        Dim ErrEx As System.Exception
        Dim drs() As DataRow

        Try
            sUpdateVersion = "132"
            sTableName = "MLO001"

            'Modify Itemnum finden
            drs = dtColumn.Select("TABLE_NAME = 'MLO001' AND COLUMN_NAME = 'Itemnum'")
            If drs.Length > 0 Then
                nLenart = CInt(drs(0).Item("CHARACTER_MAXIMUM_LENGTH"))
            End If

            ' Example: Itemnum at 20 with FC3 present runs only the width change; Itemnum at 30
            ' with FC3 absent runs only the six additions.
            blnFound = Not (nLenart = 30)

            ' Only FC3 decides whether all six columns are added. FC3 is the last one added, so
            ' its presence means all six went through. If an earlier pass stopped partway, FC3 is
            ' still missing, and the first ADD of a column that already exists throws, which ends
            ' the step with False.
            drs = dtColumn.Select("TABLE_NAME = 'MLO001' AND COLUMN_NAME = 'FC3'")
            ' The array from Select never has a negative Length, so this test is true exactly when
            ' no FC3 row exists.
            If drs.Length <= 0 Then
                blnFoundFC = True
            End If

            ' The width change and the column additions are decided separately; either, both or
            ' neither can run.
            If blnFound Then
                sAction = "Modify Field"
                strFieldDescription = "Itemnum"
                If g_nDatabaseType = CType(DatabaseType.Access, Short) Then
                    strSql = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & strFieldDescription & "] TEXT(30);"
                Else
                    strSql = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & strFieldDescription & "] [nvarchar](30);"
                End If
                ' A failure here ends the step before any column is added, even when FC3 is
                ' missing.
                BLLDF.ExecuteSQL(DatabaseType.SQLServer, strSql)
            End If

            ' The six additions come after the width change, so on a pass that needs both, they
            ' run only if the alter succeeded.
            If blnFoundFC Then
                strFieldDescription = "PriceFC1"
                If g_nDatabaseType = CType(DatabaseType.Access, Short) Then
                    ' Access accepts DOUBlE because SQL keywords are not case-sensitive; it
                    ' creates an eight-byte floating-point column.
                    strSql = "ALTER TABLE [" & sTableName & "] ADD COLUMN [" & strFieldDescription & "] DOUBlE;"
                ElseIf g_nDatabaseType = CType(DatabaseType.SQLServer, Short) Then
                    ' The SQL Server additions qualify the table with the dbo schema and use ADD
                    ' without the COLUMN keyword; float with no size is the eight-byte
                    ' floating-point type.
                    strSql = "ALTER TABLE dbo.[" & sTableName & "] ADD" & " [" & strFieldDescription & "] [float];"
                End If
                ' Each price column is added by its own statement, so a failure partway leaves the
                ' earlier columns in place.
                BLLDF.ExecuteSQL(DatabaseType.SQLServer, strSql)

                strFieldDescription = "PriceFC2"
                If g_nDatabaseType = CType(DatabaseType.Access, Short) Then
                    strSql = "ALTER TABLE [" & sTableName & "] ADD COLUMN [" & strFieldDescription & "] DOUBlE;"
                ElseIf g_nDatabaseType = CType(DatabaseType.SQLServer, Short) Then
                    strSql = "ALTER TABLE dbo.[" & sTableName & "] ADD" & " [" & strFieldDescription & "] [float];"
                End If
                BLLDF.ExecuteSQL(DatabaseType.SQLServer, strSql)

                strFieldDescription = "PriceFC3"
                If g_nDatabaseType = CType(DatabaseType.Access, Short) Then
                    strSql = "ALTER TABLE [" & sTableName & "] ADD COLUMN [" & strFieldDescription & "] DOUBlE;"
                ElseIf g_nDatabaseType = CType(DatabaseType.SQLServer, Short) Then
                    strSql = "ALTER TABLE dbo.[" & sTableName & "] ADD" & " [" & strFieldDescription & "] [float];"
                End If
                BLLDF.ExecuteSQL(DatabaseType.SQLServer, strSql)

                strFieldDescription = "FC1"
                If g_nDatabaseType = CType(DatabaseType.Access, Short) Then
                    ' The code columns are text limited to three characters on both backends.
                    strSql = "ALTER TABLE [" & sTableName & "] ADD COLUMN [" & strFieldDescription & "] TEXT(3);"
                ElseIf g_nDatabaseType = CType(DatabaseType.SQLServer, Short) Then
                    strSql = "ALTER TABLE dbo.[" & sTableName & "] ADD" & " [" & strFieldDescription & "] [NVARCHAR](3)"
                End If
                BLLDF.ExecuteSQL(DatabaseType.SQLServer, strSql)

                strFieldDescription = "FC2"
                If g_nDatabaseType = CType(DatabaseType.Access, Short) Then
                    strSql = "ALTER TABLE [" & sTableName & "] ADD COLUMN [" & strFieldDescription & "] TEXT(3);"
                ElseIf g_nDatabaseType = CType(DatabaseType.SQLServer, Short) Then
                    strSql = "ALTER TABLE dbo.[" & sTableName & "] ADD" & " [" & strFieldDescription & "] [NVARCHAR](3)"
                End If
                BLLDF.ExecuteSQL(DatabaseType.SQLServer, strSql)

                strFieldDescription = "FC3"
                If g_nDatabaseType = CType(DatabaseType.Access, Short) Then
                    strSql = "ALTER TABLE [" & sTableName & "] ADD COLUMN [" & strFieldDescription & "] TEXT(3);"
                ElseIf g_nDatabaseType = CType(DatabaseType.SQLServer, Short) Then
                    strSql = "ALTER TABLE dbo.[" & sTableName & "] ADD" & " [" & strFieldDescription & "] [NVARCHAR](3)"
                End If
                BLLDF.ExecuteSQL(DatabaseType.SQLServer, strSql)
            End If

            ' Return True covers all four combinations of the two flags, including the one where
            ' nothing runs.
            Return True

        Catch ex As Exception
            ErrEx = ex
        Finally

        End Try
    End Function

    '133
    Private Function Check133() As Boolean
        ' Check133 sets DefectiveItem.Itemnr to 30 and ItemDesc to 100. ItemDesc is changed only
        ' when Itemnr is not 30.
        Dim blnUseOfSQL As Boolean
        Dim blnFound As Boolean
        Dim nLen As Integer
        Dim strSql As String
        Dim sUpdateVersion As String = ""
        Dim strFieldDescription As String = String.Empty
        Dim strAction As String
        Dim strTableName As String
        Dim ErrEx As System.Exception
        Dim drs() As DataRow

        Try
            sUpdateVersion = "133"
            ' DefectiveItem has the same column names as SerialNumber in Check131, Itemnr and
            ' ItemDesc, but it is checked on its own.
            strTableName = "DefectiveItem"

            drs = dtColumn.Select("TABLE_NAME = 'DefectiveItem' AND COLUMN_NAME = 'Itemnr'")
            If drs.Length > 0 Then
                nLen = CInt(drs(0).Item("CHARACTER_MAXIMUM_LENGTH"))
            End If

            ' Example: Itemnr at 20 and ItemDesc at 60 give two alters, leaving widths of 30 and
            ' 100. Itemnr at 30 and ItemDesc at 60 give none, so ItemDesc stays at 60.
            blnFound = Not (nLen = 30)

            If blnFound Then
                strAction = "Modify Field"
                strFieldDescription = "Itemnr"
                If g_nDatabaseType = CType(DatabaseType.Access, Short) Then
                    strSql = "ALTER TABLE [" & strTableName & "] ALTER COLUMN [" & strFieldDescription & "] TEXT(30);"
                Else
                    strSql = "ALTER TABLE [" & strTableName & "] ALTER COLUMN [" & strFieldDescription & "] [nvarchar](30);"
                End If
                BLLDF.ExecuteSQL(DatabaseType.SQLServer, strSql)

                strFieldDescription = "ItemDesc"
                If g_nDatabaseType = CType(DatabaseType.Access, Short) Then
                    strSql = "ALTER TABLE [" & strTableName & "] ALTER COLUMN [" & strFieldDescription & "] TEXT(100);"
                Else
                    strSql = "ALTER TABLE [" & strTableName & "] ALTER COLUMN [" & strFieldDescription & "] [nvarchar](100);"
                End If
                ' If this alter throws, Itemnr has already been set to 30, and the step returns
                ' False.
                BLLDF.ExecuteSQL(DatabaseType.SQLServer, strSql)
            End If

            Return True

        Catch ex As Exception
            ErrEx = ex
        Finally

        End Try
    End Function

    '134
    Private Function Check134() As Boolean
        ' Check134 sets ItemPurPrice.ItemNr to 30.
        Dim blnUseOfSQL As Boolean
        Dim blnFound As Boolean
        Dim nLen As Integer
        Dim strSql As String
        Dim sUpdateVersion As String = ""
        Dim strFieldDescription As String = String.Empty
        Dim strAction As String
        Dim strTableName As String
        Dim ErrEx As System.Exception
        Dim drs() As DataRow

        Try
            sUpdateVersion = "134"
            strTableName = "ItemPurPrice"

            ' The filter spells the column ItemNr with a capital N, as the alter below does; the
            ' case-insensitive comparison would also match Itemnr.
            drs = dtColumn.Select("TABLE_NAME = 'ItemPurPrice' AND COLUMN_NAME = 'ItemNr'")
            If drs.Length > 0 Then
                nLen = CInt(drs(0).Item("CHARACTER_MAXIMUM_LENGTH"))
            End If

            blnFound = Not (nLen = 30)

            If blnFound Then
                strAction = "Modify Field"
                strFieldDescription = "ItemNr"
                If g_nDatabaseType = CType(DatabaseType.Access, Short) Then
                    strSql = "ALTER TABLE [" & strTableName & "] ALTER COLUMN [" & strFieldDescription & "] TEXT(30);"
                Else
                    strSql = "ALTER TABLE [" & strTableName & "] ALTER COLUMN [" & strFieldDescription & "] [nvarchar](30);"
                End If
                ' This is the only statement this step can run. A failure here leaves ItemPurPrice
                ' unchanged and returns False.
                BLLDF.ExecuteSQL(DatabaseType.SQLServer, strSql)
            End If

            Return True

        Catch ex As Exception
            ErrEx = ex
        Finally

        End Try
    End Function

    '135
    Private Function Check135() As Boolean
        ' Check135 sets OrhZusatz1 through OrhZusatz10 in MLO002 to 50.
        Dim blnUseOfSQL As Boolean
        Dim blnFound As Boolean
        ' i counts the ten columns and supplies their numeric suffix.
        Dim i As Integer
        Dim nLen As Integer
        Dim strSql As String
        Dim sUpdateVersion As String = ""
        Dim strFieldDescription As String = String.Empty
        Dim strAction As String
        Dim strTableName As String
        Dim ErrEx As System.Exception
        Dim drs() As DataRow

        Try
            sUpdateVersion = "135"
            strTableName = "MLO002"

            ' Only the first of the ten columns is measured, and the other nine are assumed to
            ' share its width. The filter spells it Orhzusatz1 while the alter uses OrhZusatz1, so
            ' the match relies on dtColumn comparing case-insensitively, which is the DataTable
            ' default.
            drs = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Orhzusatz1'")
            If drs.Length > 0 Then
                nLen = CInt(drs(0).Item("CHARACTER_MAXIMUM_LENGTH"))
            End If

            ' Any width other than 50, or a missing column that leaves nLen at 0, alters all ten.
            blnFound = Not (nLen = 50)

            If blnFound Then
                ' The loop runs exactly ten times, from 1 up to and including 10.
                For i = 1 To 10
                    strAction = "Modify Field"
                    ' The & operator turns i into text, so i = 1 gives OrhZusatz1 and i = 10 gives
                    ' OrhZusatz10.
                    strFieldDescription = "OrhZusatz" & i
                    If (g_nDatabaseType = CType(DatabaseType.Access, Short)) Then
                        strSql = "ALTER TABLE [" & strTableName & "] ALTER COLUMN [" & strFieldDescription & "] TEXT(50);"
                    Else
                        ' "[nvarchar]" & "(50);" joins into the same nvarchar(50) form used
                        ' elsewhere.
                        strSql = "ALTER TABLE [" & strTableName & "] ALTER COLUMN [" & strFieldDescription & "] [nvarchar]" & "(50);"
                    End If
                    ' Each column is altered by its own call. If the fourth call throws, columns 1
                    ' to 3 are already at 50, and a later pass that finds OrhZusatz1 at 50 skips
                    ' all ten, leaving columns 4 to 10 unchanged.
                    BLLDF.ExecuteSQL(DatabaseType.SQLServer, strSql)
                Next i
            End If

            Return True

        Catch ex As Exception
            ErrEx = ex
        Finally

        End Try
    End Function

    '136
    Private Function Check136() As Boolean

        ' Check136 sets MLO002.Orhbesrprinted to a bit column with default 0.
        Dim blnUseOfSQL As Boolean
        Dim blnFound As Boolean
        ' colLen holds the DATA_TYPE value of the column, not a length, and it starts at 0.
        Dim colLen As Integer
        Dim strAction As String
        Dim strFieldDescription As String = String.Empty
        Dim sDataType As String = String.Empty
        Dim sTableName As String = String.Empty
        Dim sUpdateVersion As String = String.Empty
        Dim sSql As String = ""
        Dim objDV As DataView = Nothing
        Dim ErrEx As System.Exception
        Dim drs() As DataRow

        Try
            sUpdateVersion = "136"
            sTableName = "MLO002"

            ' If MLO002 has no rows in the catalogue, the step does nothing and returns True.
            drs = dtColumn.Select("TABLE_NAME = 'MLO002'")
            ' The width steps alter even when the table is absent, but this guard skips everything
            ' when MLO002 is missing from the catalogue.
            If drs.Length > 0 Then
                'is column obsolet????
                drs = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Orhbesrprinted'")
                ' If the catalogue stores DATA_TYPE as a type name rather than a number, the CInt
                ' that follows throws, and the step returns False.
                If drs.Length > 0 Then
                    ' DATA_TYPE is read here, not a length.
                    colLen = CInt(drs(0).Item("DATA_TYPE"))
                End If

                ' Any DATA_TYPE other than 11 triggers the alter, including a missing column that
                ' leaves colLen at 0.
                blnFound = Not (colLen = 11)

                If blnFound Then
                    strFieldDescription = "Orhbesrprinted"
                    If g_nDatabaseType = CType(DatabaseType.Access, Short) Then
                        ' On Access the column stays nullable with default 0, while the SQL Server
                        ' branch below makes it NOT NULL, so the two backends end up with
                        ' different null rules.
                        sSql = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & strFieldDescription & "]" & " BIT" & " DEFAULT 0" & " NULL;"
                    ElseIf g_nDatabaseType = CType(DatabaseType.SQLServer, Short) Then
                        ' One string carries two statements. The first makes the column bit NOT
                        ' NULL, which SQL Server refuses while any row holds NULL there. The
                        ' second adds a default constraint with a name that SQL Server generates;
                        ' adding a default to a column that already has one is also refused.
                        sSql = "ALTER TABLE dbo.[" & sTableName & "] ALTER COLUMN" & " [" & strFieldDescription & "]" & " [bit] NOT NULL; ALTER TABLE dbo.[" & sTableName & "] ADD DEFAULT 0 FOR [" & strFieldDescription & "];"
                    End If
                    ' A throw from either statement in the string ends the step with False.
                    BLLDF.ExecuteSQL(DatabaseType.SQLServer, sSql)
                End If
            End If

            Return True

        Catch ex As Exception
            ' The exception is kept only in the local ErrEx, and the function yields False.
            ErrEx = ex
        Finally

        End Try
    End Function

    '137
    Private Function Check137() As Boolean

        ' Check137 does the same as Check136 for MLO002A.
        Dim blnUseOfSQL As Boolean
        Dim blnFound As Boolean
        Dim colLen As Integer
        Dim strAction As String
        Dim strFieldDescription As String = String.Empty
        Dim sDataType As String = String.Empty
        Dim sTableName As String = String.Empty
        Dim sUpdateVersion As String = String.Empty
        Dim sSql As String = ""
        Dim objDV As DataView = Nothing
        Dim ErrEx As System.Exception
        Dim drs() As DataRow

        Try
            sUpdateVersion = "137"
            ' Only the table name differs from Check136; the column, the checks and the statements
            ' are the same.
            sTableName = "MLO002A"

            ' With no MLO002A rows in the catalogue, the step skips everything and returns True.
            drs = dtColumn.Select("TABLE_NAME = 'MLO002A'")
            If drs.Length > 0 Then
                'is column obsolet?????
                drs = dtColumn.Select("TABLE_NAME = 'MLO002A' AND COLUMN_NAME = 'Orhbesrprinted'")
                If drs.Length > 0 Then
                    colLen = CInt(drs(0).Item("DATA_TYPE"))
                End If

                blnFound = Not (colLen = 11)

                If blnFound Then
                    strFieldDescription = "Orhbesrprinted"
                    If g_nDatabaseType = CType(DatabaseType.Access, Short) Then
                        sSql = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & strFieldDescription & "]" & " BIT" & " DEFAULT 0" & " NULL;"
                    ElseIf g_nDatabaseType = CType(DatabaseType.SQLServer, Short) Then
                        sSql = "ALTER TABLE dbo.[" & sTableName & "] ALTER COLUMN" & " [" & strFieldDescription & "]" & " [bit] NOT NULL; ALTER TABLE dbo.[" & sTableName & "] ADD DEFAULT 0 FOR [" & strFieldDescription & "];"
                    End If
                    ' The SQL Server batch here follows the same null and default rules as in
                    ' Check136.
                    BLLDF.ExecuteSQL(DatabaseType.SQLServer, sSql)
                End If
            End If

            Return True

        Catch ex As Exception
            ErrEx = ex
        Finally

        End Try
    End Function

    '139
    Private Function Check139() As Boolean
        ' Check139 adds OrdEndOfGroup to MLO003 and MLO003A. If MLO003 has no rows in the
        ' catalogue, nothing is added and the step returns True.
        Dim blnUseOfSQL As Boolean
        Dim blnFound As Boolean
        Dim strSql As String = ""
        Dim sUpdateVersion As String = ""
        Dim strFieldDescription As String = String.Empty
        Dim strAction As String
        Dim strTableName As String
        Dim sqlTempDataView As DataView = Nothing
        Dim ErrEx As System.Exception
        Dim drs() As DataRow

        Try
            sUpdateVersion = "139"

            ' Only MLO003 is looked up in the catalogue; MLO003A is never checked before its
            ' column is added.
            drs = dtColumn.Select("TABLE_NAME = 'MLO003'")
            If drs.Length > 0 Then
                ' Only MLO003 is checked, and MLO003A gets the column in the same pass. MLO003 is
                ' written first, so if the MLO003A statement throws, a later pass finds the column
                ' in MLO003 and does not retry MLO003A.
                drs = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'OrdEndOfGroup'")
                If drs.Length <= 0 Then
                    blnFound = True
                End If

                If blnFound Then
                    strAction = "Adding Field"
                    strTableName = "MLO003"
                    strFieldDescription = "OrdEndOfGroup"
                    'create query
                    If g_nDatabaseType = CType(DatabaseType.Access, Short) Then
                        ' On Access the new column allows NULL and defaults to 0.
                        strSql = "ALTER TABLE [" & strTableName & "] ADD COLUMN [" & strFieldDescription & "]" & " BIT" & " DEFAULT 0" & " NULL;"
                    ElseIf g_nDatabaseType = CType(DatabaseType.SQLServer, Short) Then
                        ' On SQL Server, a NOT NULL column added with DEFAULT 0 gets 0 in every
                        ' existing row, so the addition succeeds on a table that already holds
                        ' data.
                        strSql = "ALTER TABLE dbo.[" & strTableName & "] ADD" & " [" & strFieldDescription & "]" & " [bit] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(DatabaseType.SQLServer, strSql)

                    ' strFieldDescription is set again to the same name; only the table changes
                    ' for the second statement.
                    strTableName = "MLO003A"
                    strFieldDescription = "OrdEndOfGroup"
                    'create query
                    If g_nDatabaseType = CType(DatabaseType.Access, Short) Then
                        strSql = "ALTER TABLE [" & strTableName & "] ADD COLUMN [" & strFieldDescription & "]" & " BIT" & " DEFAULT 0" & " NULL;"
                    ElseIf g_nDatabaseType = CType(DatabaseType.SQLServer, Short) Then
                        strSql = "ALTER TABLE dbo.[" & strTableName & "] ADD" & " [" & strFieldDescription & "]" & " [bit] NOT NULL DEFAULT 0;"
                    End If
                    ' If MLO003A already has OrdEndOfGroup while MLO003 lacks it, this addition
                    ' throws after MLO003 has been changed, and the step returns False.
                    BLLDF.ExecuteSQL(DatabaseType.SQLServer, strSql)

                End If
            End If

            Return True

        Catch ex As Exception
            ErrEx = ex
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Like the other steps, this one reads dtColumn and g_nDatabaseType and needs both set before
    ''' it is called; it changes MLO003 only.
    ''' </summary>
    Private Function Check140() As Boolean

        ' Check140 adds the production tracking columns ProductItem, ProductOrder, ProductDone and
        ' ProductQtyDone to MLO003.
        Dim blnUseOfSQL As Boolean
        Dim blnFound As Boolean
        Dim strSql As String = ""
        Dim sUpdateVersion As String = ""
        Dim strFieldDescription As String = String.Empty
        Dim strAction As String
        Dim strTableName As String
        Dim sqlTempDataView As DataView = Nothing
        Dim ErrEx As System.Exception
        Dim drs() As DataRow

        Try
            sUpdateVersion = "140"

            ' The whole step is skipped, and returns True, when MLO003 has no catalogue rows.
            drs = dtColumn.Select("TABLE_NAME = 'MLO003'")
            If drs.Length > 0 Then
                ' ProductItem alone decides whether all four columns are added. It is added first,
                ' so if a later ADD throws, the step returns False, and a later pass finds
                ' ProductItem present and skips the rest.
                drs = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'ProductItem'")
                If drs.Length <= 0 Then
                    blnFound = True
                End If

                If blnFound Then
                    strAction = "Adding Field"
                    strTableName = "MLO003"
                    strFieldDescription = "ProductItem"
                    'create query
                    If g_nDatabaseType = CType(DatabaseType.Access, Short) Then
                        ' ProductItem is a bit column that is nullable with default 0 on Access,
                        ' and NOT NULL with default 0 on SQL Server.
                        strSql = "ALTER TABLE [" & strTableName & "] ADD COLUMN [" & strFieldDescription & "]" & " BIT" & " DEFAULT 0" & " NULL;"
                    ElseIf g_nDatabaseType = CType(DatabaseType.SQLServer, Short) Then
                        strSql = "ALTER TABLE dbo.[" & strTableName & "] ADD" & " [" & strFieldDescription & "]" & " [bit] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(DatabaseType.SQLServer, strSql)

                    strFieldDescription = "ProductOrder"
                    'create query

                    If g_nDatabaseType = CType(DatabaseType.Access, Short) Then
                        ' ProductOrder has no default, so existing rows get NULL. The bit columns
                        ' are added NOT NULL DEFAULT 0 on SQL Server, so existing rows there get
                        ' 0.
                        strSql = "ALTER TABLE [" & strTableName & "] ADD COLUMN [" & strFieldDescription & "] INTEGER;"
                    ElseIf g_nDatabaseType = CType(DatabaseType.SQLServer, Short) Then
                        strSql = "ALTER TABLE dbo.[" & strTableName & "] ADD" & " [" & strFieldDescription & "]" & " [int];"
                    End If
                    BLLDF.ExecuteSQL(DatabaseType.SQLServer, strSql)

                    strFieldDescription = "ProductDone"
                    'create query

                    If g_nDatabaseType = CType(DatabaseType.Access, Short) Then
                        ' ProductDone repeats the definition of ProductItem on both backends.
                        strSql = "ALTER TABLE [" & strTableName & "] ADD COLUMN [" & strFieldDescription & "] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = CType(DatabaseType.SQLServer, Short) Then
                        strSql = "ALTER TABLE dbo.[" & strTableName & "] ADD" & " [" & strFieldDescription & "]" & " [bit] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(DatabaseType.SQLServer, strSql)

                    strFieldDescription = "ProductQtyDone"
                    'create query
                    If g_nDatabaseType = CType(DatabaseType.Access, Short) Then
                        ' ProductQtyDone is an eight-byte floating-point column with no default,
                        ' so existing rows hold NULL.
                        strSql = "ALTER TABLE [" & strTableName & "] ADD COLUMN [" & strFieldDescription & "] DOUBlE;"
                    ElseIf g_nDatabaseType = CType(DatabaseType.SQLServer, Short) Then
                        strSql = "ALTER TABLE dbo.[" & strTableName & "] ADD" & " [" & strFieldDescription & "]" & " [float];"
                    End If
                    ' This is the last of four separate statements; if any of them throws, the
                    ' ones before it stay applied.
                    BLLDF.ExecuteSQL(DatabaseType.SQLServer, strSql)
                End If
            End If

            ' Return True follows all four additions, or comes directly when ProductItem is
            ' already listed.
            Return True

        Catch ex As Exception
            ' A failure leaves only the implicit False for the caller.
            ErrEx = ex
        Finally

        End Try
    End Function

#End Region

End Class
