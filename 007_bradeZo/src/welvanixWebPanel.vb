''' <summary>
''' Applies one-time schema upgrades to the eav_attribute table, adding a fixed set of columns in
''' either Access or SQL Server syntax, chosen by the database type given to the constructor. Before
''' running anything, the caller hands in state through write-only properties: the column catalogue
''' (dtColumn1), which records the columns that already exist, and the old and current version
''' strings, which decide whether an upgrade is due. GetStructureName turns a structure index into a
''' step name. RunTableStructure takes that name, compares the versions and hands control to the
''' matching step, Check1. Check1 sends one ALTER TABLE per column missing from the catalogue
''' through the DatabaseFunctionBL instance given to the constructor. Exceptions in the upgrade
''' methods are caught and show up only as their Boolean results.
''' </summary>
Public Class welvanixWebPanel
    ''' <summary>
    ''' Runs every generated ALTER statement on the write connection. It is assigned only by the
    ''' constructor, so a Nothing passed there makes Check1 throw on its first missing column, and
    ''' Check1 then returns False.
    ''' </summary>
    Private BLLDF As vallaTro.DatabaseFunctionBL = Nothing
    Private OLEDBConn1 As OleDb.OleDbConnection
    Private g_DatafunctionsDB As quanoNex.DataFunctionsDB = Nothing
    Private globalvars As ixleNia.innFormats = Nothing
    Private g_DataFunctions As quanoNex.DataFunctions = Nothing
    Private g_Messages As calsaVel.Messages = Nothing
    Private arrField() As melraNo.innGlobal.utField
    Private arrWhere() As melraNo.innGlobal.utField
    ''' <summary>
    ''' Picks the SQL dialect in Check1. Only the DATABASE_TYPE.ACCESS value produces Access syntax;
    ''' any other value produces the SQL Server form with the dbo schema prefix.
    ''' </summary>
    Private g_nDatabaseType As Short

    Public WriteOnly Property GlobalVariables() As ixleNia.innFormats
        Set(ByVal Value As ixleNia.innFormats)
            globalvars = Value
        End Set
    End Property
    Public WriteOnly Property DataFunctionsDB() As quanoNex.DataFunctionsDB
        Set(ByVal Value As quanoNex.DataFunctionsDB)
            g_DatafunctionsDB = Value
        End Set
    End Property
    Public WriteOnly Property DataFunctions() As quanoNex.DataFunctions
        Set(ByVal Value As quanoNex.DataFunctions)
            g_DataFunctions = Value
        End Set
    End Property
    ''' <summary>
    ''' Both arguments are stored as given and not checked. The type decides the DDL syntax for the
    ''' object's whole lifetime, and blldf1 is the only path by which statements reach the database.
    ''' </summary>
    Public Sub New(ByVal nDatabaseType As Short, ByVal blldf1 As vallaTro.DatabaseFunctionBL)
        g_nDatabaseType = nDatabaseType
        BLLDF = blldf1
    End Sub
    ''' <summary>
    ''' Doubles each apostrophe so the value can sit inside a single-quoted SQL literal, for example
    ''' "it's" becomes "it''s". Other characters pass through unchanged.
    ''' </summary>
    Private Function CheckForQuote(ByVal sWhatString As String) As String
        CheckForQuote = Replace(sWhatString, "'", "''")
    End Function
    Private dtIndex As DataTable
    Public WriteOnly Property dtIndex1() As DataTable
        Set(ByVal Value As DataTable)
            dtIndex = Value
        End Set
    End Property
    ''' <summary>
    ''' Catalogue that Check1 filters by TABLE_NAME and COLUMN_NAME. It must be assigned through
    ''' dtColumn1 before Check1 runs, otherwise Select throws and Check1 returns False. Check1 never
    ''' refreshes it, so it always reflects the schema as it was when the table was supplied.
    ''' </summary>
    Private dtColumn As DataTable
    Public WriteOnly Property dtColumn1() As DataTable
        Set(ByVal Value As DataTable)
            dtColumn = Value
        End Set
    End Property
    ''' <summary>
    ''' OldVer1 and CurVer1 are passed straight to the version comparison in RunTableStructure and
    ''' must be set through OldVersion and CurVersion first.
    ''' </summary>
    Private CurVer1, OldVer1, APP_SIGN1 As String
    Public WriteOnly Property APP_SIGN() As String
        Set(ByVal Value As String)
            APP_SIGN1 = Value
        End Set
    End Property
    Public WriteOnly Property OldVersion() As String
        Set(ByVal Value As String)
            OldVer1 = Value
        End Set
    End Property
    Public WriteOnly Property CurVersion() As String
        Set(ByVal Value As String)
            CurVer1 = Value
        End Set
    End Property

#Region "Table Structure"

    ''' <summary>
    ''' Writes through globalvars cast to ixleNia.innDatabase, so GlobalVariables must first be set
    ''' to an object of that type. There is no Try here: a failed cast or an unset globalvars throws
    ''' to the caller.
    ''' </summary>
    Public WriteOnly Property g_sCompanyCurrency As Object
        Set(value As Object)
            CType(globalvars, ixleNia.innDatabase).g_sCompanyCurrency = value
        End Set
    End Property
    ''' <summary>
    ''' Maps a structure index to the step name that RunTableStructure expects. TS1 gives "Check1";
    ''' any other index gives an empty string, which RunTableStructure matches to no case, so it
    ''' reports True without doing anything.
    ''' </summary>
    Public Function GetStructureName(ByVal nIndex As Short) As String
        GetStructureName = ""
        Try
            Select Case nIndex
                Case vallaTro.DatabaseFunctionBL.TABLE_STRUCTURE.TS1
                    GetStructureName = "Check1"
            End Select
        Catch excep As Exception

        End Try
    End Function
    Public Function RunTableStructure(ByVal sName As String) As Boolean
        'This function will look if the version installed before is lower than the funtion name, 
        'if yes, will run the command once in a version
        'if no, will not run, because it is already updated
        RunTableStructure = True
        ' The result starts as True. So an up-to-date database, a name with no matching case, or
        ' an exception thrown before Check1 all report success. Only a False returned by Check1
        ' reports failure.
        Try
            Dim DoWhat As String = String.Empty
            Dim SaveOnly As String = String.Empty
            Dim sNull As String = String.Empty
            ' Old "1.2.9" and current "1.2.15" give 9 < 15 and the upgrade runs, and so does old
            ' "1.9.8" against current "2.0.3".
            If OldVersionIsLower(OldVer1, CurVer1) Then
                ' sName must match the text returned by GetStructureName exactly for the step to
                ' be dispatched; adding a new step means adding both a GetStructureName case and a
                ' case here.
                Select Case sName
                    Case "Check1"
                        RunTableStructure = Check1()
                End Select
            End If
        Catch excep As Exception

        End Try
    End Function
    ''' <summary>
    ''' Each block below runs the same sequence: filter the catalogue for one eav_attribute column,
    ''' build the ALTER for the active dialect if the column is absent, then run it. Returns True
    ''' only when every block completes. Any exception skips all the remaining blocks, and the
    ''' function returns its default False, while columns already added stay in the database.
    ''' </summary>
    Private Function Check1() As Boolean
        Try
            Dim bColumnExists As Boolean
            Dim row() As DataRow
            Dim strSQL As String
            'Addition of frontend_input_renderer column on eav_attribute table
            '******************************************************************
            row = dtColumn.Select("TABLE_NAME = 'eav_attribute' AND COLUMN_NAME = 'frontend_input_renderer'")
            ' bColumnExists becomes True when the filter finds no row, meaning the column is still
            ' missing, so the ALTER below runs only in that case. For example, if the catalogue
            ' holds no frontend_input_renderer row for eav_attribute, zero rows come back, the
            ' flag is True and the column is added.
            If row.Length <= 0 Then
                bColumnExists = True
            Else
                bColumnExists = False
            End If

            If bColumnExists Then
                ' Access syntax uses ADD COLUMN and TEXT(255). The SQL Server branch qualifies the
                ' table with dbo, drops the COLUMN keyword and uses NVARCHAR(255), so the text
                ' column holds 255 characters in both engines.
                If g_nDatabaseType = vallaTro.DatabaseFunctionBL.DATABASE_TYPE.ACCESS Then
                    strSQL = "ALTER TABLE [" & "eav_attribute" & "] ADD COLUMN " & "frontend_input_renderer" & " " & "TEXT" & "(" & "255" & ");"
                Else
                    strSQL = "ALTER TABLE dbo.[" & "eav_attribute" & "] ADD frontend_input_renderer " & "[NVARCHAR]" & "(" & "255" & ");"
                End If
                ' Each column is its own statement and runs at once. If a later block fails, the
                ' earlier additions are not undone, and a rerun relies on a fresh catalogue to
                ' skip them.
                BLLDF.ExecuteSQL(melraNo.innGlobal.utConnection.utWrite, strSQL)
            End If
            'Addition of is_global column on eav_attribute table
            '***********************************************************
            row = dtColumn.Select("TABLE_NAME = 'eav_attribute' AND COLUMN_NAME = 'is_global'")
            ' row and bColumnExists are overwritten in every block, so each column's decision
            ' depends only on its own catalogue lookup and never on the block before it.
            If row.Length <= 0 Then
                bColumnExists = True
            Else
                bColumnExists = False
            End If

            If bColumnExists Then
                ' Flag-style columns become LONG in Access and INT in SQL Server, both 32-bit
                ' integers, so the same values fit either engine.
                If g_nDatabaseType = vallaTro.DatabaseFunctionBL.DATABASE_TYPE.ACCESS Then
                    strSQL = "ALTER TABLE [" & "eav_attribute" & "] ADD COLUMN " & "is_global" & " " & "LONG" & ";"
                Else
                    strSQL = "ALTER TABLE dbo.[" & "eav_attribute" & "] ADD is_global " & "[INT]" & ";"
                End If
                ' If the catalogue was captured before an earlier run added is_global, this ALTER
                ' runs again against a column that already exists. The resulting exception ends
                ' Check1 with False.
                BLLDF.ExecuteSQL(melraNo.innGlobal.utConnection.utWrite, strSQL)
            End If
            'Addition of is_visible column on eav_attribute table
            '***********************************************************
            row = dtColumn.Select("TABLE_NAME = 'eav_attribute' AND COLUMN_NAME = 'is_visible'")
            If row.Length <= 0 Then
                bColumnExists = True
            Else
                bColumnExists = False
            End If

            If bColumnExists Then
                If g_nDatabaseType = vallaTro.DatabaseFunctionBL.DATABASE_TYPE.ACCESS Then
                    strSQL = "ALTER TABLE [" & "eav_attribute" & "] ADD COLUMN " & "is_visible" & " " & "LONG" & ";"
                Else
                    strSQL = "ALTER TABLE dbo.[" & "eav_attribute" & "] ADD is_visible " & "[INT]" & ";"
                End If
                BLLDF.ExecuteSQL(melraNo.innGlobal.utConnection.utWrite, strSQL)
            End If
            'Addition of is_searchable column on eav_attribute table
            '***********************************************************
            row = dtColumn.Select("TABLE_NAME = 'eav_attribute' AND COLUMN_NAME = 'is_searchable'")
            If row.Length <= 0 Then
                bColumnExists = True
            Else
                bColumnExists = False
            End If

            If bColumnExists Then
                If g_nDatabaseType = vallaTro.DatabaseFunctionBL.DATABASE_TYPE.ACCESS Then
                    strSQL = "ALTER TABLE [" & "eav_attribute" & "] ADD COLUMN " & "is_searchable" & " " & "LONG" & ";"
                Else
                    strSQL = "ALTER TABLE dbo.[" & "eav_attribute" & "] ADD is_searchable " & "[INT]" & ";"
                End If
                ' Same flow as the blocks above: the integer column is added only when the
                ' catalogue has no is_searchable row.
                BLLDF.ExecuteSQL(melraNo.innGlobal.utConnection.utWrite, strSQL)
            End If
            'Addition of is_filterable column on eav_attribute table
            '***********************************************************
            row = dtColumn.Select("TABLE_NAME = 'eav_attribute' AND COLUMN_NAME = 'is_filterable'")
            If row.Length <= 0 Then
                bColumnExists = True
            Else
                bColumnExists = False
            End If

            If bColumnExists Then
                If g_nDatabaseType = vallaTro.DatabaseFunctionBL.DATABASE_TYPE.ACCESS Then
                    strSQL = "ALTER TABLE [" & "eav_attribute" & "] ADD COLUMN " & "is_filterable" & " " & "LONG" & ";"
                Else
                    strSQL = "ALTER TABLE dbo.[" & "eav_attribute" & "] ADD is_filterable " & "[INT]" & ";"
                End If
                BLLDF.ExecuteSQL(melraNo.innGlobal.utConnection.utWrite, strSQL)
            End If
            'Addition of is_comparable column on eav_attribute table
            '***********************************************************
            row = dtColumn.Select("TABLE_NAME = 'eav_attribute' AND COLUMN_NAME = 'is_comparable'")
            If row.Length <= 0 Then
                bColumnExists = True
            Else
                bColumnExists = False
            End If

            If bColumnExists Then
                If g_nDatabaseType = vallaTro.DatabaseFunctionBL.DATABASE_TYPE.ACCESS Then
                    strSQL = "ALTER TABLE [" & "eav_attribute" & "] ADD COLUMN " & "is_comparable" & " " & "LONG" & ";"
                Else
                    strSQL = "ALTER TABLE dbo.[" & "eav_attribute" & "] ADD is_comparable " & "[INT]" & ";"
                End If
                BLLDF.ExecuteSQL(melraNo.innGlobal.utConnection.utWrite, strSQL)
            End If
            'Addition of is_visible_on_front column on eav_attribute table
            '***********************************************************
            row = dtColumn.Select("TABLE_NAME = 'eav_attribute' AND COLUMN_NAME = 'is_visible_on_front'")
            If row.Length <= 0 Then
                bColumnExists = True
            Else
                bColumnExists = False
            End If

            If bColumnExists Then
                If g_nDatabaseType = vallaTro.DatabaseFunctionBL.DATABASE_TYPE.ACCESS Then
                    ' The column name is written into the statement as a literal, and the filter
                    ' text above must use the same spelling. If the two differ, the column is
                    ' re-added on every run.
                    strSQL = "ALTER TABLE [" & "eav_attribute" & "] ADD COLUMN " & "is_visible_on_front" & " " & "LONG" & ";"
                Else
                    strSQL = "ALTER TABLE dbo.[" & "eav_attribute" & "] ADD is_visible_on_front " & "[INT]" & ";"
                End If
                BLLDF.ExecuteSQL(melraNo.innGlobal.utConnection.utWrite, strSQL)
            End If
            'Addition of is_html_allowed_on_front column on eav_attribute table
            '***********************************************************
            row = dtColumn.Select("TABLE_NAME = 'eav_attribute' AND COLUMN_NAME = 'is_html_allowed_on_front'")
            If row.Length <= 0 Then
                bColumnExists = True
            Else
                bColumnExists = False
            End If

            If bColumnExists Then
                If g_nDatabaseType = vallaTro.DatabaseFunctionBL.DATABASE_TYPE.ACCESS Then
                    strSQL = "ALTER TABLE [" & "eav_attribute" & "] ADD COLUMN " & "is_html_allowed_on_front" & " " & "LONG" & ";"
                Else
                    strSQL = "ALTER TABLE dbo.[" & "eav_attribute" & "] ADD is_html_allowed_on_front " & "[INT]" & ";"
                End If
                BLLDF.ExecuteSQL(melraNo.innGlobal.utConnection.utWrite, strSQL)
            End If
            'Addition of is_used_for_price_rules column on eav_attribute table
            '***********************************************************
            row = dtColumn.Select("TABLE_NAME = 'eav_attribute' AND COLUMN_NAME = 'is_used_for_price_rules'")
            If row.Length <= 0 Then
                bColumnExists = True
            Else
                bColumnExists = False
            End If

            If bColumnExists Then
                If g_nDatabaseType = vallaTro.DatabaseFunctionBL.DATABASE_TYPE.ACCESS Then
                    strSQL = "ALTER TABLE [" & "eav_attribute" & "] ADD COLUMN " & "is_used_for_price_rules" & " " & "LONG" & ";"
                Else
                    strSQL = "ALTER TABLE dbo.[" & "eav_attribute" & "] ADD is_used_for_price_rules " & "[INT]" & ";"
                End If
                ' Same flow for is_used_for_price_rules: one lookup, then one integer column in
                ' the syntax chosen by g_nDatabaseType.
                BLLDF.ExecuteSQL(melraNo.innGlobal.utConnection.utWrite, strSQL)
            End If
            'Addition of is_filterable_in_search column on eav_attribute table
            '***********************************************************
            row = dtColumn.Select("TABLE_NAME = 'eav_attribute' AND COLUMN_NAME = 'is_filterable_in_search'")
            If row.Length <= 0 Then
                bColumnExists = True
            Else
                bColumnExists = False
            End If

            If bColumnExists Then
                If g_nDatabaseType = vallaTro.DatabaseFunctionBL.DATABASE_TYPE.ACCESS Then
                    strSQL = "ALTER TABLE [" & "eav_attribute" & "] ADD COLUMN " & "is_filterable_in_search" & " " & "LONG" & ";"
                Else
                    strSQL = "ALTER TABLE dbo.[" & "eav_attribute" & "] ADD is_filterable_in_search " & "[INT]" & ";"
                End If
                BLLDF.ExecuteSQL(melraNo.innGlobal.utConnection.utWrite, strSQL)
            End If
            'Addition of used_in_product_listing column on eav_attribute table
            '****************************************************************
            row = dtColumn.Select("TABLE_NAME = 'eav_attribute' AND COLUMN_NAME = 'used_in_product_listing'")
            If row.Length <= 0 Then
                bColumnExists = True
            Else
                bColumnExists = False
            End If

            If bColumnExists Then
                If g_nDatabaseType = vallaTro.DatabaseFunctionBL.DATABASE_TYPE.ACCESS Then
                    strSQL = "ALTER TABLE [" & "eav_attribute" & "] ADD COLUMN " & "used_in_product_listing" & " " & "LONG" & ";"
                Else
                    strSQL = "ALTER TABLE dbo.[" & "eav_attribute" & "] ADD used_in_product_listing " & "[INT]" & ";"
                End If
                ' Same flow for used_in_product_listing: the integer column is added only when the
                ' catalogue lookup returns no row.
                BLLDF.ExecuteSQL(melraNo.innGlobal.utConnection.utWrite, strSQL)
            End If
            'Addition of used_for_sort_by column on eav_attribute table
            '**********************************************************
            row = dtColumn.Select("TABLE_NAME = 'eav_attribute' AND COLUMN_NAME = 'used_for_sort_by'")
            If row.Length <= 0 Then
                bColumnExists = True
            Else
                bColumnExists = False
            End If

            If bColumnExists Then
                If g_nDatabaseType = vallaTro.DatabaseFunctionBL.DATABASE_TYPE.ACCESS Then
                    strSQL = "ALTER TABLE [" & "eav_attribute" & "] ADD COLUMN " & "used_for_sort_by" & " " & "LONG" & ";"
                Else
                    strSQL = "ALTER TABLE dbo.[" & "eav_attribute" & "] ADD used_for_sort_by " & "[INT]" & ";"
                End If
                BLLDF.ExecuteSQL(melraNo.innGlobal.utConnection.utWrite, strSQL)
            End If
            'Addition of is_configurable column on eav_attribute table
            '*********************************************************
            row = dtColumn.Select("TABLE_NAME = 'eav_attribute' AND COLUMN_NAME = 'is_configurable'")
            If row.Length <= 0 Then
                bColumnExists = True
            Else
                bColumnExists = False
            End If

            If bColumnExists Then
                If g_nDatabaseType = vallaTro.DatabaseFunctionBL.DATABASE_TYPE.ACCESS Then
                    strSQL = "ALTER TABLE [" & "eav_attribute" & "] ADD COLUMN " & "is_configurable" & " " & "LONG" & ";"
                Else
                    strSQL = "ALTER TABLE dbo.[" & "eav_attribute" & "] ADD is_configurable " & "[INT]" & ";"
                End If
                BLLDF.ExecuteSQL(melraNo.innGlobal.utConnection.utWrite, strSQL)
            End If
            'Addition of apply_to column on eav_attribute table
            '**************************************************
            row = dtColumn.Select("TABLE_NAME = 'eav_attribute' AND COLUMN_NAME = 'apply_to'")
            If row.Length <= 0 Then
                bColumnExists = True
            Else
                bColumnExists = False
            End If

            If bColumnExists Then
                If g_nDatabaseType = vallaTro.DatabaseFunctionBL.DATABASE_TYPE.ACCESS Then
                    ' apply_to is the second text column in this step and uses the same
                    ' 255-character size and type mapping as frontend_input_renderer.
                    strSQL = "ALTER TABLE [" & "eav_attribute" & "] ADD COLUMN " & "apply_to" & " " & "TEXT" & "(" & "255" & ");"
                Else
                    strSQL = "ALTER TABLE dbo.[" & "eav_attribute" & "] ADD apply_to " & "[NVARCHAR]" & "(" & "255" & ");"
                End If
                BLLDF.ExecuteSQL(melraNo.innGlobal.utConnection.utWrite, strSQL)
            End If
            'Addition of is_visible_in_advanced_search column on eav_attribute table
            '***********************************************************************
            row = dtColumn.Select("TABLE_NAME = 'eav_attribute' AND COLUMN_NAME = 'is_visible_in_advanced_search'")
            If row.Length <= 0 Then
                bColumnExists = True
            Else
                bColumnExists = False
            End If

            If bColumnExists Then
                If g_nDatabaseType = vallaTro.DatabaseFunctionBL.DATABASE_TYPE.ACCESS Then
                    strSQL = "ALTER TABLE [" & "eav_attribute" & "] ADD COLUMN " & "is_visible_in_advanced_search" & " " & "LONG" & ";"
                Else
                    strSQL = "ALTER TABLE dbo.[" & "eav_attribute" & "] ADD is_visible_in_advanced_search " & "[INT]" & ";"
                End If
                BLLDF.ExecuteSQL(melraNo.innGlobal.utConnection.utWrite, strSQL)
            End If
            'Addition of position column on eav_attribute table
            '**************************************************
            row = dtColumn.Select("TABLE_NAME = 'eav_attribute' AND COLUMN_NAME = 'position'")
            If row.Length <= 0 Then
                bColumnExists = True
            Else
                bColumnExists = False
            End If

            If bColumnExists Then
                If g_nDatabaseType = vallaTro.DatabaseFunctionBL.DATABASE_TYPE.ACCESS Then
                    strSQL = "ALTER TABLE [" & "eav_attribute" & "] ADD COLUMN " & "position" & " " & "LONG" & ";"
                Else
                    ' position is added in the same way as the flag columns: LONG under Access and
                    ' INT under SQL Server.
                    strSQL = "ALTER TABLE dbo.[" & "eav_attribute" & "] ADD position " & "[INT]" & ";"
                End If
                BLLDF.ExecuteSQL(melraNo.innGlobal.utConnection.utWrite, strSQL)
            End If
            'Addition of is_wysiwyg_enabled column on eav_attribute table
            '************************************************************
            row = dtColumn.Select("TABLE_NAME = 'eav_attribute' AND COLUMN_NAME = 'is_wysiwyg_enabled'")
            If row.Length <= 0 Then
                bColumnExists = True
            Else
                bColumnExists = False
            End If

            If bColumnExists Then
                If g_nDatabaseType = vallaTro.DatabaseFunctionBL.DATABASE_TYPE.ACCESS Then
                    strSQL = "ALTER TABLE [" & "eav_attribute" & "] ADD COLUMN " & "is_wysiwyg_enabled" & " " & "LONG" & ";"
                Else
                    strSQL = "ALTER TABLE dbo.[" & "eav_attribute" & "] ADD is_wysiwyg_enabled " & "[INT]" & ";"
                End If
                BLLDF.ExecuteSQL(melraNo.innGlobal.utConnection.utWrite, strSQL)
            End If
            'Addition of is_used_for_promo_rules column on eav_attribute table
            '************************************************************
            row = dtColumn.Select("TABLE_NAME = 'eav_attribute' AND COLUMN_NAME = 'is_used_for_promo_rules'")
            If row.Length <= 0 Then
                bColumnExists = True
            Else
                bColumnExists = False
            End If

            If bColumnExists Then
                If g_nDatabaseType = vallaTro.DatabaseFunctionBL.DATABASE_TYPE.ACCESS Then
                    strSQL = "ALTER TABLE [" & "eav_attribute" & "] ADD COLUMN " & "is_used_for_promo_rules" & " " & "LONG" & ";"
                Else
                    strSQL = "ALTER TABLE dbo.[" & "eav_attribute" & "] ADD is_used_for_promo_rules " & "[INT]" & ";"
                End If
                ' The last of the seventeen columns that Check1 may add. Its failure still returns
                ' False, even though every earlier missing column is already in place.
                BLLDF.ExecuteSQL(melraNo.innGlobal.utConnection.utWrite, strSQL)
            End If

            ' Reached only when every lookup succeeded and every ALTER that was issued returned
            ' without an exception. Columns already in the catalogue count as success without any
            ' statement being sent.
            Return True
        Catch excep As Exception

        End Try
    End Function
    Public Sub RunTableStructureAlways()
        Try
            Dim bReturn As Boolean = True
        Catch excep As Exception

        End Try
    End Sub

#End Region

End Class
