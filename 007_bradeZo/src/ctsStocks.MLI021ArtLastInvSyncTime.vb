' Brings an existing database schema up to date by adding the columns that other code expects on
' item, category, discount, import and sync-history tables, and in two cases by changing a
' column's type. All three functions follow one pattern. Each looks up a table in the cached
' schema table SchemaTableT. Only when the table exists does it look up each column and, if the
' column is missing, build an ALTER TABLE statement and run it through BLLDF.ExecuteSQL.
' g_nDatabaseType selects the DDL dialect: 0 builds ADD COLUMN statements with Text, Memo, LONG
' and DOUBLE types, and other values build SQL Server statements. None of the functions depends on
' a column that another one adds, and SchemaTableT is only read, never changed, here.
Imports System.Data.SqlClient
Imports melraNo.CSVparms
Imports melraNo.InfoCenter
Imports calsaVel
Imports quanoNex.Functions
Imports quanoNex.Variables

Partial Public Class ctsStocks

    ''' <summary>
    ''' Adds the extra text, date and serial-number columns to MLI021, and the descriptive and audit
    ''' columns to MLICICategoriesP and MLICICategoriesC. It returns True when it reaches the end
    ''' and returnValue when an exception reaches the outer Catch. A failing ALTER jumps straight to
    ''' that Catch, so every later step in this call is skipped. The exception is the
    ''' MLICICategoriesC block inside the inner Try, whose failures are discarded.
    ''' </summary>
    Private Function CheckMLI021AdditionalField() As Boolean
        ' Never assigned, so it keeps the Boolean default False; the outer Catch is the only place
        ' it is returned.
        Dim returnValue As Boolean
        Dim i As Int16
        Dim strColumn As String = ""
        Dim strSQL As String = ""
        Dim strTable As String = ""
        Dim j As Int32
        Dim dr() As DataRow = Nothing
        Dim ex As Exception
        Dim strIndex As String = ""

        Try
            'Additional Item Fields
            dr = SchemaTableT.Select("TABLE_NAME = 'MLI021'")
            If dr.Length > 0 Then
                ' Only Textfield5 is looked up, and its absence stands for the whole set, so
                ' Textfield1 to Textfield5 are added together. For example, if Textfield5 exists,
                ' nothing is added, whatever the schema rows say about Textfield1 to Textfield4.
                dr = SchemaTableT.Select("TABLE_NAME = 'MLI021' AND COLUMN_NAME = 'Textfield5'")
                If dr.Length <= 0 Then
                    ' i runs 1 to 5, so the names are Textfield1 to Textfield5. Each pass runs its
                    ' own ALTER because every statement here adds one column.
                    For i = 1 To 5 Step 1
                        strColumn = "Textfield" & i.ToString
                        ' g_nDatabaseType 0 takes the ADD COLUMN form with Text(n), and any other
                        ' value takes the SQL Server form with NVARCHAR(n). Both sizes are 50
                        ' characters, so the two databases end up with matching widths.
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE MLI021 ADD COLUMN [" & strColumn & "] Text(50);"
                        Else
                            strSQL = "ALTER TABLE MLI021 ADD [" & strColumn & "] [NVARCHAR](50);"
                        End If
                        BLLDF.ExecuteSQL(1, strSQL)
                    Next i
                End If
                ' The same fifth-column test as above, this time standing for the set Text1 to
                ' Text5.
                dr = SchemaTableT.Select("TABLE_NAME = 'MLI021' AND COLUMN_NAME = 'Text5'")
                If dr.Length <= 0 Then
                    For i = 1 To 5 Step 1
                        strColumn = "Text" & i.ToString
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE MLI021 ADD COLUMN [" & strColumn & "] Text(50);"
                        Else
                            strSQL = "ALTER TABLE MLI021 ADD [" & strColumn & "] [NVARCHAR](50);"
                        End If
                        BLLDF.ExecuteSQL(1, strSQL)
                    Next i
                End If
                ' For Date1 to Date5 both dialects use DATETIME; only ADD COLUMN versus ADD
                ' differs between the two statements.
                dr = SchemaTableT.Select("TABLE_NAME = 'MLI021' AND COLUMN_NAME = 'Date5'")
                If dr.Length <= 0 Then
                    For i = 1 To 5 Step 1
                        strColumn = "Date" & i.ToString
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE MLI021 ADD COLUMN [" & strColumn & "] DATETIME;"
                        Else
                            strSQL = "ALTER TABLE MLI021 ADD [" & strColumn & "] DATETIME;"
                        End If
                        BLLDF.ExecuteSQL(1, strSQL)
                    Next i
                End If
                dr = SchemaTableT.Select("TABLE_NAME = 'MLI021' AND COLUMN_NAME = 'Serialnr'")
                If dr.Length <= 0 Then
                    strColumn = "Serialnr"
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE MLI021 ADD COLUMN [" & strColumn & "]  Text(30);"
                    Else
                        strSQL = "ALTER TABLE MLI021 ADD [" & strColumn & "] [NVARCHAR](30);"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)
                End If
            End If
            'CIP
            dr = SchemaTableT.Select("TABLE_NAME = 'MLICICategoriesP'")
            If dr.Length > 0 Then
                ' This 200-character text column gets the same width as its counterpart on
                ' MLICICategoriesC further down.
                dr = SchemaTableT.Select("TABLE_NAME = 'MLICICategoriesP' AND COLUMN_NAME = 'MagentoText'")
                If dr.Length <= 0 Then
                    strColumn = "MagentoText"
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE MLICICategoriesP ADD COLUMN [" & strColumn & "]  Text(200);"
                    Else
                        strSQL = "ALTER TABLE MLICICategoriesP ADD [" & strColumn & "] [NVARCHAR](200);"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)
                End If
                ' From here on, strColumn is set before the filter, so the name looked up and the
                ' name altered always come from the same string.
                strColumn = "attribute_id"
                dr = SchemaTableT.Select("TABLE_NAME = 'MLICICategoriesP' AND COLUMN_NAME = '" & strColumn & "'")
                If dr.Length <= 0 Then
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE MLICICategoriesP ADD COLUMN [" & strColumn & "]  Text(10);"
                    Else
                        strSQL = "ALTER TABLE MLICICategoriesP ADD [" & strColumn & "] [NVARCHAR](10);"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)
                End If
                strColumn = "attribute_code"
                dr = SchemaTableT.Select("TABLE_NAME = 'MLICICategoriesP' AND COLUMN_NAME = '" & strColumn & "'")
                If dr.Length <= 0 Then
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE MLICICategoriesP ADD COLUMN [" & strColumn & "]  Text(50);"
                    Else
                        strSQL = "ALTER TABLE MLICICategoriesP ADD [" & strColumn & "] [NVARCHAR](50);"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)
                End If
                ' Names with a space, such as this one, only work because both dialects wrap them
                ' in square brackets. Type 0 gets DATE, and the other branch gets datetime.
                strColumn = "Date Entered"
                dr = SchemaTableT.Select("TABLE_NAME = 'MLICICategoriesP' AND COLUMN_NAME = '" & strColumn & "'")
                If dr.Length <= 0 Then
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE MLICICategoriesP ADD COLUMN [" & strColumn & "]  DATE;"
                    Else
                        strSQL = "ALTER TABLE MLICICategoriesP ADD [" & strColumn & "] [datetime];"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)
                End If
                ' The audit "Entered By" and "Updated By" columns are 20 characters in both
                ' dialects.
                strColumn = "Entered By"
                dr = SchemaTableT.Select("TABLE_NAME = 'MLICICategoriesP' AND COLUMN_NAME = '" & strColumn & "'")
                If dr.Length <= 0 Then
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE MLICICategoriesP ADD COLUMN [" & strColumn & "]  TEXT (20);"
                    Else
                        strSQL = "ALTER TABLE MLICICategoriesP ADD [" & strColumn & "] [nvarchar] (20);"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)
                End If
                strColumn = "Date Updated"
                dr = SchemaTableT.Select("TABLE_NAME = 'MLICICategoriesP' AND COLUMN_NAME = '" & strColumn & "'")
                If dr.Length <= 0 Then
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE MLICICategoriesP ADD COLUMN [" & strColumn & "]  DATE;"
                    Else
                        strSQL = "ALTER TABLE MLICICategoriesP ADD [" & strColumn & "] [datetime];"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)
                End If
                strColumn = "Updated By"
                dr = SchemaTableT.Select("TABLE_NAME = 'MLICICategoriesP' AND COLUMN_NAME = '" & strColumn & "'")
                If dr.Length <= 0 Then
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE MLICICategoriesP ADD COLUMN [" & strColumn & "]  TEXT (20);"
                    Else
                        strSQL = "ALTER TABLE MLICICategoriesP ADD [" & strColumn & "] [nvarchar] (20);"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)
                End If
                ' Decides whether attribute_code must be widened. SchemaTableT is not reloaded in
                ' this method. If attribute_code was added a few lines above in this same call, no
                ' row is found and j keeps its initial 0. Because 0 < 255, the new 50-character
                ' column is then widened to 255 in the same run.
                strColumn = "attribute_code"
                dr = SchemaTableT.Select("TABLE_NAME = 'MLICICategoriesP' AND COLUMN_NAME = '" & strColumn & "'")
                If dr.Length > 0 Then
                    ' CHARACTER_MAXIMUM_LENGTH comes back as an Object and is converted implicitly
                    ' to Int32 on assignment.
                    j = dr(0).Item("CHARACTER_MAXIMUM_LENGTH")
                End If
                ' Worked cases: a schema length of 50 gives 50 < 255, so the column is altered to
                ' 255. A length of 255 skips the ALTER, which keeps the step from repeating on
                ' every call once the width is right.
                If j < 255 Then
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE MLICICategoriesP ALTER COLUMN attribute_code TEXT(255);"
                    Else
                        strSQL = "ALTER TABLE MLICICategoriesP ALTER COLUMN attribute_code [NVARCHAR](255);"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)
                End If
                ' attribute_id_old takes the table name from strTable. The SQL Server statement is
                ' schema-qualified with [dbo], and the type-0 statement is not.
                strTable = "MLICICategoriesP"
                strColumn = "attribute_id_old"
                dr = SchemaTableT.Select("TABLE_NAME = '" & strTable & "' AND COLUMN_NAME = '" & strColumn & "'")
                If dr.Length <= 0 Then
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE [" & strTable & "] ADD COLUMN [" & strColumn & "] TEXT (10);"
                    Else
                        strSQL = "ALTER TABLE [dbo].[" & strTable & "] ADD [" & strColumn & "] [nvarchar] (10);"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)
                End If
            End If

            ' Repeats the table-presence test for MLICICategoriesC, which gets the same
            ' 200-character text column as MLICICategoriesP.
            dr = SchemaTableT.Select("TABLE_NAME = 'MLICICategoriesC'")
            If dr.Length > 0 Then
                dr = SchemaTableT.Select("TABLE_NAME = 'MLICICategoriesC' AND COLUMN_NAME = 'MagentoText'")
                If dr.Length <= 0 Then
                    strColumn = "MagentoText"
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE MLICICategoriesC ADD COLUMN [" & strColumn & "]  Text(200);"
                    Else
                        strSQL = "ALTER TABLE MLICICategoriesC ADD [" & strColumn & "] [NVARCHAR](200);"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)
                End If
            End If
            ' An exception in this inner Try is caught and dropped, so the method still returns
            ' True even when some of these columns were not added. Each column is found by its own
            ' lookup, so a later call tries again only for the ones still missing.
            Try
                ' Looks the table up again inside the inner Try so this block stands on its own,
                ' without the dr result from the block above.
                dr = SchemaTableT.Select("TABLE_NAME = 'MLICICategoriesC'")
                If dr.Length > 0 Then
                    dr = SchemaTableT.Select("TABLE_NAME = 'MLICICategoriesC' AND COLUMN_NAME = 'Date Entered'")
                    If dr.Length <= 0 Then
                        strColumn = "Date Entered"
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE MLICICategoriesC ADD COLUMN [" & strColumn & "]  DATE;"
                        Else
                            strSQL = "ALTER TABLE MLICICategoriesC ADD [" & strColumn & "] [datetime];"
                        End If
                        BLLDF.ExecuteSQL(1, strSQL)
                    End If

                    dr = SchemaTableT.Select("TABLE_NAME = 'MLICICategoriesC' AND COLUMN_NAME = 'Date Updated'")
                    If dr.Length <= 0 Then
                        strColumn = "Date Updated"
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE MLICICategoriesC ADD COLUMN [" & strColumn & "]  DATE;"
                        Else
                            strSQL = "ALTER TABLE MLICICategoriesC ADD [" & strColumn & "] [datetime];"
                        End If
                        BLLDF.ExecuteSQL(1, strSQL)
                    End If

                    ' Color and Material are 255 characters. The dimension columns that follow,
                    ' Breite through Durchmesser, are 100 characters each, with the same width in
                    ' both dialects.
                    dr = SchemaTableT.Select("TABLE_NAME = 'MLICICategoriesC' AND COLUMN_NAME = 'Color'")
                    If dr.Length <= 0 Then
                        strColumn = "Color"
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE MLICICategoriesC ADD COLUMN [" & strColumn & "]  TEXT(255);"
                        Else
                            strSQL = "ALTER TABLE MLICICategoriesC ADD [" & strColumn & "] [nvarchar](255);"
                        End If
                        BLLDF.ExecuteSQL(1, strSQL)
                    End If

                    dr = SchemaTableT.Select("TABLE_NAME = 'MLICICategoriesC' AND COLUMN_NAME = 'Material'")
                    If dr.Length <= 0 Then
                        strColumn = "Material"
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE MLICICategoriesC ADD COLUMN [" & strColumn & "]  TEXT(255);"
                        Else
                            strSQL = "ALTER TABLE MLICICategoriesC ADD [" & strColumn & "] [nvarchar](255);"
                        End If
                        BLLDF.ExecuteSQL(1, strSQL)
                    End If

                    dr = SchemaTableT.Select("TABLE_NAME = 'MLICICategoriesC' AND COLUMN_NAME = 'Breite'")
                    If dr.Length <= 0 Then
                        strColumn = "Breite"
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE MLICICategoriesC ADD COLUMN [" & strColumn & "]  TEXT(100);"
                        Else
                            strSQL = "ALTER TABLE MLICICategoriesC ADD [" & strColumn & "] [nvarchar](100);"
                        End If
                        BLLDF.ExecuteSQL(1, strSQL)
                    End If

                    dr = SchemaTableT.Select("TABLE_NAME = 'MLICICategoriesC' AND COLUMN_NAME = 'Tiefe'")
                    If dr.Length <= 0 Then
                        strColumn = "Tiefe"
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE MLICICategoriesC ADD COLUMN [" & strColumn & "]  TEXT(100);"
                        Else
                            strSQL = "ALTER TABLE MLICICategoriesC ADD [" & strColumn & "] [nvarchar](100);"
                        End If
                        BLLDF.ExecuteSQL(1, strSQL)
                    End If

                    dr = SchemaTableT.Select("TABLE_NAME = 'MLICICategoriesC' AND COLUMN_NAME = 'Hohe'")
                    If dr.Length <= 0 Then
                        strColumn = "Hohe"
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE MLICICategoriesC ADD COLUMN [" & strColumn & "]  TEXT(100);"
                        Else
                            strSQL = "ALTER TABLE MLICICategoriesC ADD [" & strColumn & "] [nvarchar](100);"
                        End If
                        BLLDF.ExecuteSQL(1, strSQL)
                    End If

                    dr = SchemaTableT.Select("TABLE_NAME = 'MLICICategoriesC' AND COLUMN_NAME = 'Sitzhohe'")
                    If dr.Length <= 0 Then
                        strColumn = "Sitzhohe"
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE MLICICategoriesC ADD COLUMN [" & strColumn & "]  TEXT(100);"
                        Else
                            strSQL = "ALTER TABLE MLICICategoriesC ADD [" & strColumn & "] [nvarchar](100);"
                        End If
                        BLLDF.ExecuteSQL(1, strSQL)
                    End If

                    dr = SchemaTableT.Select("TABLE_NAME = 'MLICICategoriesC' AND COLUMN_NAME = 'Lange'")
                    If dr.Length <= 0 Then
                        strColumn = "Lange"
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE MLICICategoriesC ADD COLUMN [" & strColumn & "]  TEXT(100);"
                        Else
                            strSQL = "ALTER TABLE MLICICategoriesC ADD [" & strColumn & "] [nvarchar](100);"
                        End If
                        BLLDF.ExecuteSQL(1, strSQL)
                    End If

                    dr = SchemaTableT.Select("TABLE_NAME = 'MLICICategoriesC' AND COLUMN_NAME = 'Durchmesser'")
                    If dr.Length <= 0 Then
                        strColumn = "Durchmesser"
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE MLICICategoriesC ADD COLUMN [" & strColumn & "]  TEXT(100);"
                        Else
                            strSQL = "ALTER TABLE MLICICategoriesC ADD [" & strColumn & "] [nvarchar](100);"
                        End If
                        BLLDF.ExecuteSQL(1, strSQL)
                    End If

                End If
            Catch ex
            End Try
            ' Reached only when nothing escaped to the outer Catch, including the case where the
            ' inner Try swallowed an error.
            Return True
        Catch ex
            ' Returns False, because returnValue was never set. Columns that come after the
            ' failing statement are left for a later call.
            Return returnValue
        End Try
    End Function

    ''' <summary>
    ''' Adds ArtLastInv, the POS link fields and the price-class fields to MLI001, sValue to
    ''' MLImport and DiscLevel to MLIDiscGroupLink, and retypes DGNr. There is no inner Try. The
    ''' first ALTER that throws ends the method with False and leaves every later step undone.
    ''' </summary>
    Private Function CheckArtLastInv() As Boolean
        Dim returnValue As Boolean
        Dim i As Int32
        Dim strColumn As String = ""
        Dim strSQL As String = ""
        Dim nLen As Int32
        Dim nDataType As Integer
        Dim dr() As DataRow = Nothing
        Dim ex As Exception

        Try
            ' ArtLastInv is a datetime column. The type-0 form spells it DATETIME with ADD COLUMN,
            ' and the other form uses [datetime] with ADD.
            dr = SchemaTableT.Select("TABLE_NAME = 'MLI001'")
            If dr.Length > 0 Then
                dr = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'ArtLastInv'")
                If dr.Length <= 0 Then
                    strColumn = "ArtLastInv"
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE MLI001 ADD COLUMN [" & strColumn & "] DATETIME;"
                    Else
                        strSQL = "ALTER TABLE MLI001 ADD [" & strColumn & "] [datetime];"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)
                End If
            End If
            'sValue
            dr = SchemaTableT.Select("TABLE_NAME = 'MLImport'")
            ' sValue gets Memo for type 0 and NTEXT otherwise. These are long-text types rather
            ' than a fixed NVARCHAR length like the other text columns in this file.
            If dr.Length > 0 Then
                dr = SchemaTableT.Select("TABLE_NAME = 'MLImport' AND COLUMN_NAME = 'sValue'")
                If dr.Length <= 0 Then
                    strColumn = "sValue"
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE MLImport ADD COLUMN [" & strColumn & "] Memo;"
                    Else
                        strSQL = "ALTER TABLE MLImport ADD [" & strColumn & "] [NTEXT];"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)
                End If
            End If
            ' --------------------------------------------------------------------------------
            '							POS Link Fields
            ' --------------------------------------------------------------------------------
            dr = SchemaTableT.Select("TABLE_NAME = 'MLI001'")
            ' MLI001 is looked up again instead of reusing the earlier result, because dr was
            ' overwritten by the MLImport lookup.
            If dr.Length > 0 Then
                dr = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'POSMainItemNr'")
                If dr.Length <= 0 Then
                    ' Unlike most steps, this one chooses the SQL Server statement only when
                    ' g_nDatabaseType equals 1 exactly, and it targets dbo.MLI001.
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE MLI001 ADD COLUMN POSMainItemNr TEXT(30);"
                    ElseIf g_nDatabaseType = 1 Then
                        strSQL = "ALTER TABLE dbo.MLI001 ADD POSMainItemNr [NVARCHAR](30)"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)
                End If
                dr = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'POSLinkDefault'")
                If dr.Length <= 0 Then
                    ' For bit flags, type 0 gets a nullable BIT that defaults to 0. SQL Server
                    ' gets NOT NULL DEFAULT 0. SQL Server accepts a new NOT NULL column on a table
                    ' that already has rows only when a default is given, and it fills those rows
                    ' with 0.
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE MLI001 ADD COLUMN POSLinkDefault BIT DEFAULT 0 NULL;"
                    Else
                        strSQL = "ALTER TABLE MLI001 ADD POSLinkDefault [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)
                End If
                dr = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'POSLinkQty'")
                If dr.Length <= 0 Then
                    If g_nDatabaseType = 0 Then
                        ' POSLinkQty is a floating-point quantity: DOUBLE for type 0 and FLOAT for
                        ' SQL Server.
                        strSQL = "ALTER TABLE MLI001 ADD COLUMN POSLinkQty DOUBLE;"
                    Else
                        strSQL = "ALTER TABLE MLI001 ADD POSLinkQty [FLOAT];"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)
                End If
                dr = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'POSLinkOption'")
                If dr.Length <= 0 Then
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE MLI001 ADD COLUMN POSLinkOption BIT DEFAULT 0 NULL;"
                    Else
                        strSQL = "ALTER TABLE MLI001 ADD POSLinkOption [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)
                End If
                ' --------------------------------------------------------------------------------
                '							ArtPriceClass Field
                ' --------------------------------------------------------------------------------
                dr = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'ArtPriceClass'")
                If dr.Length <= 0 Then
                    If g_nDatabaseType = 0 Then
                        ' ArtPriceClass and ArtPriceClassCombo are 32-bit integers, declared as
                        ' LONG in the type-0 dialect and INT in SQL Server.
                        strSQL = "ALTER TABLE [MLI001] ADD COLUMN [ArtPriceClass] LONG;"
                    ElseIf g_nDatabaseType = 1 Then
                        strSQL = "ALTER TABLE dbo.[MLI001] ADD [ArtPriceClass] [INT]"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)
                End If
                ' --------------------------------------------------------------------------------
                '							ArtPriceClassCombo Field
                ' --------------------------------------------------------------------------------
                dr = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'ArtPriceClassCombo'")
                If dr.Length <= 0 Then
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE [MLI001] ADD COLUMN [ArtPriceClassCombo] LONG;"
                    ElseIf g_nDatabaseType = 1 Then
                        strSQL = "ALTER TABLE dbo.[MLI001] ADD [ArtPriceClassCombo] [INT]"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)
                End If
            End If
            ' --------------------------------------------------------------------------------
            '							DiscLevel Field in MLIDiscGroupLink
            ' --------------------------------------------------------------------------------
            dr = SchemaTableT.Select("TABLE_NAME = 'MLIDiscGroupLink'")
            ' The MLIDiscGroupLink steps run only when that table is in the schema.
            If dr.Length > 0 Then
                dr = SchemaTableT.Select("TABLE_NAME = 'MLIDiscGroupLink' AND COLUMN_NAME = 'DiscLevel'")
                ' DiscLevel is added as an integer column: LONG for type 0 and INT for SQL Server.
                If dr.Length <= 0 Then
                    strColumn = "DiscLevel"
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE MLIDiscGroupLink ADD COLUMN DiscLevel LONG;"
                    Else
                        strSQL = "ALTER TABLE MLIDiscGroupLink ADD DiscLevel [INT];"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)
                End If
                ' Reads DGNr's DATA_TYPE from the schema snapshot to decide whether the column
                ' must be retyped to text.
                dr = SchemaTableT.Select("TABLE_NAME = 'MLIDiscGroupLink' AND COLUMN_NAME = 'DGNr'")
                If dr.Length > 0 Then
                    ' nDataType starts at 0 and changes only when a DGNr row is found.
                    nDataType = dr(0).Item("DATA_TYPE")
                End If
                ' Any value other than 130 leads to the ALTER COLUMN, including the initial 0 when
                ' no DGNr row was found. For example, a DATA_TYPE of 3 leads to the retype, while
                ' 130 leaves the column as it is. The test runs on every call, so the ALTER stops
                ' once the schema reports 130.
                If nDataType <> 130 Then
                    If g_nDatabaseType = 0 Then
                        ' DGNr becomes a 10-character text column: TEXT(10) for type 0 and
                        ' NVARCHAR(10) on dbo.MLIDiscGroupLink for type 1.
                        strSQL = "ALTER TABLE MLIDiscGroupLink ALTER COLUMN [DGNr] TEXT(10);"
                    Else
                        If g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.MLIDiscGroupLink ALTER COLUMN [DGNr] [NVARCHAR](10)"
                        End If
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)
                End If
            End If

            ' Reached only when every ALTER issued above succeeded.
            Return True

        Catch ex
            ' Returns the never-assigned returnValue, which is False. Schema changes that already
            ' ran before the exception stay in place.
            Return returnValue
        End Try
    End Function

    ''' <summary>
    ''' Adds SyncTime to MLISyncHist and then several columns to MLI001: a modification timestamp,
    ''' two floating-point fields and four shop flags. The four shop-flag steps each sit in their
    ''' own Try, so one of them failing does not stop the others. A failure in an earlier step ends
    ''' the method with False.
    ''' </summary>
    Private Function CheckSyncTime() As Boolean
        Dim returnValue As Boolean
        Dim strColumn As String = ""
        Dim strTable As String = ""
        Dim strSQL As String = ""
        Dim dr() As DataRow = Nothing
        Dim ex As Exception

        Try
            ' --------------------------------------------------------------------------------
            '							Adding SyncTime Field to MLISyncHist
            ' --------------------------------------------------------------------------------
            dr = SchemaTableT.Select("TABLE_NAME = 'MLISyncHist'")
            ' SyncTime on MLISyncHist is a datetime column in both dialects.
            If dr.Length > 0 Then
                dr = SchemaTableT.Select("TABLE_NAME = 'MLISyncHist' AND COLUMN_NAME = 'SyncTime'")
                If dr.Length <= 0 Then
                    strColumn = "SyncTime"
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE MLISyncHist ADD COLUMN [" & strColumn & "] DATETIME;"
                    Else
                        strSQL = "ALTER TABLE MLISyncHist ADD [" & strColumn & "] [datetime];"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)
                End If
            End If
            ' --------------------------------------------------------------------------------
            '							Adding TimeUpdated Field to ITEM
            ' --------------------------------------------------------------------------------
            dr = SchemaTableT.Select("TABLE_NAME = 'MLI001'")
            ' Each MLI001 column below repeats the table-presence test, so every step works from
            ' its own lookup, independent of the dr left by the step before.
            If dr.Length > 0 Then
                dr = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'TimeUpdated'")
                ' TimeUpdated is added as a datetime column only when the schema shows it missing.
                If dr.Length <= 0 Then
                    strColumn = "TimeUpdated"
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE MLI001 ADD COLUMN [" & strColumn & "] DATETIME;"
                    Else                        'SQLSERVER
                        strSQL = "ALTER TABLE MLI001 ADD [" & strColumn & "] [datetime];"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)
                End If
            End If
            ' --------------------------------------------------------------------------------
            '							Adding Artdeltime Field to ITEM
            ' --------------------------------------------------------------------------------
            dr = SchemaTableT.Select("TABLE_NAME = 'MLI001'")
            ' Artdeltime and, below, Artassembly are floating-point columns: DOUBLE for type 0 and
            ' FLOAT for SQL Server.
            If dr.Length > 0 Then
                dr = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artdeltime'")
                If dr.Length <= 0 Then
                    strColumn = "Artdeltime"
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE MLI001 ADD COLUMN [" & strColumn & "] DOUBLE;"
                    Else                        'SQLSERVER
                        strSQL = "ALTER TABLE MLI001 ADD [" & strColumn & "] [FLOAT];"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)
                End If
            End If
            ' --------------------------------------------------------------------------------
            '							Adding Artassembly Field to ITEM
            ' --------------------------------------------------------------------------------
            dr = SchemaTableT.Select("TABLE_NAME = 'MLI001'")
            If dr.Length > 0 Then
                dr = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artassembly'")
                If dr.Length <= 0 Then
                    strColumn = "Artassembly"
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE MLI001 ADD COLUMN [" & strColumn & "] DOUBLE;"
                    Else                        'SQLSERVER
                        strSQL = "ALTER TABLE MLI001 ADD [" & strColumn & "] [FLOAT];"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)
                End If
            End If
            ' --------------------------------------------------------------------------------
            '							Adding ArtGiftVoucher Field to Item-Table
            ' --------------------------------------------------------------------------------
            Try
                ' ArtGiftVoucher is a bit flag that defaults to 0. As with the other bit columns,
                ' the SQL Server branch needs NOT NULL DEFAULT 0 so that existing rows receive 0.
                ' Any error in this step is discarded.
                strTable = "MLI001"
                dr = SchemaTableT.Select("TABLE_NAME = '" & strTable & "'")
                If dr.Length > 0 Then
                    strColumn = "ArtGiftVoucher"
                    dr = SchemaTableT.Select("TABLE_NAME = '" & strTable & "' AND COLUMN_NAME = '" & strColumn & "'")
                    If dr.Length <= 0 Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & strTable & "] ADD COLUMN [" & strColumn & "] BIT DEFAULT 0 NULL;"
                        Else                        'SQLSERVER
                            strSQL = "ALTER TABLE [" & strTable & "] ADD [" & strColumn & "] [bit] NOT NULL DEFAULT 0;"
                        End If
                        BLLDF.ExecuteSQL(1, strSQL)
                    End If
                End If
            Catch ex
            End Try
            ' --------------------------------------------------------------------------------
            '							Adding ArtFeaturedShop Field to Item-Table
            ' --------------------------------------------------------------------------------
            Try
                ' ArtFeaturedShop follows the same pattern: its own Try, a bit flag, and a default
                ' of 0 in both dialects.
                strTable = "MLI001"
                dr = SchemaTableT.Select("TABLE_NAME = '" & strTable & "'")
                If dr.Length > 0 Then
                    strColumn = "ArtFeaturedShop"
                    dr = SchemaTableT.Select("TABLE_NAME = '" & strTable & "' AND COLUMN_NAME = '" & strColumn & "'")
                    If dr.Length <= 0 Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & strTable & "] ADD COLUMN [" & strColumn & "] BIT DEFAULT 0 NULL;"
                        Else                        'SQLSERVER
                            strSQL = "ALTER TABLE [" & strTable & "] ADD [" & strColumn & "] [bit] NOT NULL DEFAULT 0;"
                        End If
                        BLLDF.ExecuteSQL(1, strSQL)
                    End If
                End If
            Catch ex
            End Try
            ' --------------------------------------------------------------------------------
            '							Adding ArtDealMonthShop Field to Item-Table
            ' --------------------------------------------------------------------------------
            Try
                ' ArtDealMonthShop is the one shop field that is an integer (LONG or INT) rather
                ' than a bit flag, so it has no default and stays empty for existing rows.
                strTable = "MLI001"
                dr = SchemaTableT.Select("TABLE_NAME = '" & strTable & "'")
                If dr.Length > 0 Then
                    strColumn = "ArtDealMonthShop"
                    dr = SchemaTableT.Select("TABLE_NAME = '" & strTable & "' AND COLUMN_NAME = '" & strColumn & "'")
                    If dr.Length <= 0 Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & strTable & "] ADD COLUMN [" & strColumn & "] LONG;"
                        Else                        'SQLSERVER
                            strSQL = "ALTER TABLE [" & strTable & "] ADD [" & strColumn & "] [INT];"
                        End If
                        BLLDF.ExecuteSQL(1, strSQL)
                    End If
                End If
            Catch ex
            End Try
            ' --------------------------------------------------------------------------------
            '							Adding ArtNewProductShop Field to Item-Table
            ' --------------------------------------------------------------------------------
            Try
                ' ArtNewProductShop is another bit flag in its own Try. Its failure is swallowed
                ' like the three steps before it.
                strTable = "MLI001"
                dr = SchemaTableT.Select("TABLE_NAME = '" & strTable & "'")
                If dr.Length > 0 Then
                    strColumn = "ArtNewProductShop"
                    dr = SchemaTableT.Select("TABLE_NAME = '" & strTable & "' AND COLUMN_NAME = '" & strColumn & "'")
                    If dr.Length <= 0 Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & strTable & "] ADD COLUMN [" & strColumn & "] BIT DEFAULT 0 NULL;"
                        Else                        'SQLSERVER
                            strSQL = "ALTER TABLE [" & strTable & "] ADD [" & strColumn & "] [bit] NOT NULL DEFAULT 0;"
                        End If
                        BLLDF.ExecuteSQL(1, strSQL)
                    End If
                End If
            Catch ex
            End Try

            ' Returns True even when one of the four guarded shop-field steps failed, because
            ' those errors never reach the outer Catch.
            Return True

        Catch ex
            ' Returns False through the unassigned returnValue. Only failures in the SyncTime,
            ' TimeUpdated, Artdeltime and Artassembly steps can reach this Catch.
            Return returnValue
        End Try
    End Function

End Class
