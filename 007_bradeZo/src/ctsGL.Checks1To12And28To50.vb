' Brings an existing database up to a newer schema by adding columns only when they are missing,
' with one Check method per upgrade step. Most checks look up the table and the column in the
' shared SchemaTableT with DataTable.Select filters and alter only a table that is present.
' Check50 instead runs a query and treats its failure as a missing column. The ALTER TABLE text
' depends on g_nDatabaseType: 0 builds the ADD COLUMN form with TEXT(n) or SHORT, 1 builds the
' dbo-qualified form with NVARCHAR or SMALLINT, and BLLDF.ExecuteSQL runs it. Rerunning a check on
' a database that already has the column adds nothing.
Imports vallaTro
Imports melraNo
Imports ixleNia
Imports fenmeTia
Imports System.Data.OleDb
Partial Public Class ctsGL
   
    ''' <summary>
    ''' Adds MLG000.AccCalendarStart. True is assigned only inside the branch where MLG000 appears
    ''' in SchemaTableT. If the table is absent, or a step throws and the empty Catch swallows it,
    ''' the function ends with its default result of False.
    ''' </summary>
    Private Function Check1() As Boolean
        Dim SQLT As String = String.Empty
        Dim bHasColumnB As Boolean = False
        Dim DataRowsT() As DataRow
        Try
            DataRowsT = SchemaTableT.Select("TABLE_NAME = 'MLG000'")
            If DataRowsT.Length > 0 Then

                ' Despite its name, bHasColumnB is True when the column is missing: no row matches
                ' the table-and-column filter.
                DataRowsT = SchemaTableT.Select("TABLE_NAME = 'MLG000' AND COLUMN_NAME = 'AccCalendarStart'")
                bHasColumnB = (DataRowsT.Length <= 0)
                If bHasColumnB Then
                    ' Value 0 takes the ADD COLUMN syntax and value 1 takes the dbo-qualified
                    ' syntax without the COLUMN keyword.
                    If g_nDatabaseType = 0 Then
                        SQLT = "ALTER TABLE MLG000 ADD COLUMN AccCalendarStart DATETIME;"
                    ElseIf g_nDatabaseType = 1 Then
                        SQLT = "ALTER TABLE dbo.MLG000 ADD AccCalendarStart DATETIME"
                    End If
                    BLLDF.ExecuteSQL(1, SQLT)
                    Err.Clear()
                End If

                Check1 = True
                Exit Function
            End If
        Catch exc As Exception
        End Try
    End Function


    ''' <summary>
    ''' Adds the single-character columns ChCType and ChGType to MLGTree. Only ChCType is looked up,
    ''' and both columns are added in the same branch. When ChCType already exists, ChGType is
    ''' neither checked nor added.
    ''' </summary>
    Private Function Check10() As Boolean
        Dim SQLT As String = String.Empty
        Dim DVT As DataView = Nothing
        Dim bHasColumnB As Boolean = False
        Dim DataRowsT() As DataRow
        Try
            DataRowsT = SchemaTableT.Select("TABLE_NAME = 'MLGTree'")
            If DataRowsT.Length > 0 Then

                DataRowsT = SchemaTableT.Select("TABLE_NAME = 'MLGTree' AND COLUMN_NAME = 'ChCType'")
                bHasColumnB = (DataRowsT.Length <= 0)
                If bHasColumnB Then
                    If g_nDatabaseType = 0 Then
                        SQLT = "ALTER TABLE MLGTree ADD COLUMN ChCType TEXT(1);"
                    ElseIf g_nDatabaseType = 1 Then
                        SQLT = "ALTER TABLE dbo.MLGTree ADD ChCType [NVARCHAR](1)"
                    End If
                    BLLDF.ExecuteSQL(1, SQLT)
                    Err.Clear()
                    If g_nDatabaseType = 0 Then
                        SQLT = "ALTER TABLE MLGTree ADD COLUMN ChGType TEXT(1);"
                    ElseIf g_nDatabaseType = 1 Then
                        SQLT = "ALTER TABLE dbo.MLGTree ADD ChGType [NVARCHAR](1)"
                    End If
                    BLLDF.ExecuteSQL(1, SQLT)
                    Err.Clear()
                End If

            End If
            ' Unlike Check1, True is set even when MLGTree is absent, so only an exception makes
            ' this check return False.
            Check10 = True
        Catch exc As Exception
        End Try
    End Function

    ''' <summary>
    ''' Adds ICCode, 100 characters, to MLG005T and MLG005. Each table has its own existence test,
    ''' so a missing MLG005T does not stop MLG005 from being upgraded.
    ''' </summary>
    Private Function Check28() As Boolean
        Dim SQLT As String = String.Empty
        Dim bHasColumnB As Boolean = False
        Dim DataRowsT() As DataRow
        Try

            DataRowsT = SchemaTableT.Select("TABLE_NAME = 'MLG005T'")
            If DataRowsT.Length > 0 Then
                DataRowsT = SchemaTableT.Select("TABLE_NAME = 'MLG005T' AND COLUMN_NAME = 'ICCode'")
                bHasColumnB = (DataRowsT.Length <= 0)
                If bHasColumnB Then
                    If g_nDatabaseType = 0 Then
                        SQLT = "ALTER TABLE MLG005T ADD COLUMN ICCode TEXT(100);"
                    ElseIf g_nDatabaseType = 1 Then
                        SQLT = "ALTER TABLE dbo.MLG005T ADD ICCode [NVARCHAR](100)"
                    End If
                    BLLDF.ExecuteSQL(1, SQLT)
                    Err.Clear()
                End If
            End If
            ' DataRowsT and bHasColumnB are reassigned before they are read, so the MLG005T result
            ' cannot carry over into this block.
            DataRowsT = SchemaTableT.Select("TABLE_NAME = 'MLG005'")
            If DataRowsT.Length > 0 Then
                DataRowsT = SchemaTableT.Select("TABLE_NAME = 'MLG005' AND COLUMN_NAME = 'ICCode'")
                bHasColumnB = (DataRowsT.Length <= 0)
                If bHasColumnB Then
                    If g_nDatabaseType = 0 Then
                        SQLT = "ALTER TABLE MLG005 ADD COLUMN ICCode TEXT(100);"
                    ElseIf g_nDatabaseType = 1 Then
                        SQLT = "ALTER TABLE dbo.MLG005 ADD ICCode [NVARCHAR](100)"
                    End If
                    BLLDF.ExecuteSQL(1, SQLT)
                    Err.Clear()
                End If
            End If
            Check28 = True
        Catch exc As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds three date columns to MLG005T and MLG005, and tests each column on its own. A table
    ''' that already has some of them gets only the missing ones. For example, if MLG005 has
    ''' BkgVATPaidDate but neither fixed-date column, two ALTER statements run for it.
    ''' </summary>
    Private Function Check12() As Boolean
        Dim SQLT As String = String.Empty
        Dim bHasColumnB As Boolean = False
        Dim DataRowsT() As DataRow
        Try
            DataRowsT = SchemaTableT.Select("TABLE_NAME = 'MLG005T'")
            If DataRowsT.Length > 0 Then
                ' None of these checks updates SchemaTableT after an ALTER, so every lookup sees
                ' the schema as it was before the check began. That works here because each column
                ' name is looked up only once per table.
                DataRowsT = SchemaTableT.Select("TABLE_NAME = 'MLG005T' AND COLUMN_NAME = 'BkgVATPaidDate'")
                bHasColumnB = (DataRowsT.Length <= 0)
                If bHasColumnB Then
                    If g_nDatabaseType = 0 Then
                        SQLT = "ALTER TABLE MLG005T ADD COLUMN BkgVATPaidDate DATETIME;"
                    ElseIf g_nDatabaseType = 1 Then
                        SQLT = "ALTER TABLE dbo.MLG005T ADD BkgVATPaidDate DATETIME"
                    End If
                    BLLDF.ExecuteSQL(1, SQLT)
                End If
                DataRowsT = SchemaTableT.Select("TABLE_NAME = 'MLG005T' AND COLUMN_NAME = 'BkgVATFixedDateF'")
                bHasColumnB = (DataRowsT.Length <= 0)
                If bHasColumnB Then
                    If g_nDatabaseType = 0 Then
                        SQLT = "ALTER TABLE MLG005T ADD COLUMN BkgVATFixedDateF DATETIME;"
                    ElseIf g_nDatabaseType = 1 Then
                        SQLT = "ALTER TABLE dbo.MLG005T ADD BkgVATFixedDateF DATETIME"
                    End If
                    BLLDF.ExecuteSQL(1, SQLT)
                End If
                DataRowsT = SchemaTableT.Select("TABLE_NAME = 'MLG005T' AND COLUMN_NAME = 'BkgVATFixedDateT'")
                bHasColumnB = (DataRowsT.Length <= 0)
                If bHasColumnB Then
                    If g_nDatabaseType = 0 Then
                        SQLT = "ALTER TABLE MLG005T ADD COLUMN BkgVATFixedDateT DATETIME;"
                    ElseIf g_nDatabaseType = 1 Then
                        SQLT = "ALTER TABLE dbo.MLG005T ADD BkgVATFixedDateT DATETIME"
                    End If
                    BLLDF.ExecuteSQL(1, SQLT)
                End If
            End If

            DataRowsT = SchemaTableT.Select("TABLE_NAME = 'MLG005'")
            If DataRowsT.Length > 0 Then
                DataRowsT = SchemaTableT.Select("TABLE_NAME = 'MLG005' AND COLUMN_NAME = 'BkgVATPaidDate'")
                bHasColumnB = (DataRowsT.Length <= 0)
                If bHasColumnB Then
                    If g_nDatabaseType = 0 Then
                        SQLT = "ALTER TABLE MLG005 ADD COLUMN BkgVATPaidDate DATETIME;"
                    ElseIf g_nDatabaseType = 1 Then
                        SQLT = "ALTER TABLE dbo.MLG005 ADD BkgVATPaidDate DATETIME"
                    End If
                    BLLDF.ExecuteSQL(1, SQLT)
                End If
                ' The To column comes before the From column here, the reverse of MLG005T. Each
                ' addition is independent, so the order has no effect.
                DataRowsT = SchemaTableT.Select("TABLE_NAME = 'MLG005' AND COLUMN_NAME = 'BkgVATFixedDateT'")
                bHasColumnB = (DataRowsT.Length <= 0)
                If bHasColumnB Then
                    If g_nDatabaseType = 0 Then
                        SQLT = "ALTER TABLE MLG005 ADD COLUMN BkgVATFixedDateT DATETIME;"
                    ElseIf g_nDatabaseType = 1 Then
                        SQLT = "ALTER TABLE dbo.MLG005 ADD BkgVATFixedDateT DATETIME"
                    End If
                    BLLDF.ExecuteSQL(1, SQLT)
                End If
                DataRowsT = SchemaTableT.Select("TABLE_NAME = 'MLG005' AND COLUMN_NAME = 'BkgVATFixedDateF'")
                bHasColumnB = (DataRowsT.Length <= 0)
                If bHasColumnB Then
                    If g_nDatabaseType = 0 Then
                        SQLT = "ALTER TABLE MLG005 ADD COLUMN BkgVATFixedDateF DATETIME;"
                    ElseIf g_nDatabaseType = 1 Then
                        SQLT = "ALTER TABLE dbo.MLG005 ADD BkgVATFixedDateF DATETIME"
                    End If
                    BLLDF.ExecuteSQL(1, SQLT)
                End If
            End If

            Check12 = True
        Catch exc As Exception
    End Try
    End Function

    ''' <summary>
    ''' Adds the preCC flag to a table whose name contains spaces, so both dialects wrap the name in
    ''' square brackets.
    ''' </summary>
    Private Function Check38() As Boolean
        Dim SQLT As String = String.Empty
        Dim bHasColumnB As Boolean = False
        Dim DataRowsT() As DataRow
        Try
            DataRowsT = SchemaTableT.Select("TABLE_NAME = 'Chart of Accounts'")
            If DataRowsT.Length > 0 Then

                DataRowsT = SchemaTableT.Select("TABLE_NAME = 'Chart of Accounts' AND COLUMN_NAME = 'preCC'")
                bHasColumnB = (DataRowsT.Length <= 0)
                SQLT = String.Empty
                Err.Clear()
                If bHasColumnB Then
                    If g_nDatabaseType = 0 Then
                        SQLT = "ALTER TABLE [Chart of Accounts] ADD COLUMN preCC BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = 1 Then
                        ' In this form preCC is NOT NULL with DEFAULT 0, which fills existing rows
                        ' with 0 as the column is added. The 0 branch declares the column NULL
                        ' with a default instead.
                        SQLT = "ALTER TABLE dbo.[Chart of Accounts] ADD preCC BIT NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, SQLT)
                    Err.Clear()
                End If

            End If
            Check38 = True
        Catch exc As Exception
        End Try
    End Function

    ''' <summary>
    ''' Runs two upgrades in one Try: a small-integer Budget.BudgetOption column and a bit
    ''' ExchRateDigit column in Currencies with default 0.
    ''' </summary>
    Private Function Check49() As Boolean
        Dim SQLT As String = String.Empty
        Dim TmpFieldSizeS As String = String.Empty
        Dim TmpFieldTypeS As String = String.Empty
        Dim TableNameS As String = String.Empty
        Dim FieldNameS As String = String.Empty
        Dim ChkColumnB As Boolean = False
        Dim DVT As DataView = Nothing
        Dim DataRowsT() As DataRow

        Try


            TmpFieldSizeS = "49"    ' Marker 49
            TableNameS = "Budget"
            DataRowsT = SchemaTableT.Select("TABLE_NAME = 'Budget'")
            If DataRowsT.Length > 0 Then
                DataRowsT = SchemaTableT.Select("TABLE_NAME = 'Budget' AND COLUMN_NAME = 'BudgetOption'")
                ChkColumnB = (DataRowsT.Length <= 0)
                If ChkColumnB Then
                    TmpFieldTypeS = "Checking DATATYPE"
                    FieldNameS = "BudgetOption"
                    If g_nDatabaseType = 0 Then
                        ' The bracketed names come from TableNameS and FieldNameS, which are fixed
                        ' literals set a few lines above.
                        SQLT = "ALTER TABLE [" & TableNameS & "] ADD COLUMN [" & FieldNameS & "] SHORT;"
                    ElseIf g_nDatabaseType = 1 Then
                        SQLT = "ALTER TABLE dbo.[" & TableNameS & "] ADD [" & FieldNameS & "] [SMALLINT]"
                    End If
                    BLLDF.ExecuteSQL(1, SQLT)
                End If
            End If
            DataRowsT = SchemaTableT.Select("TABLE_NAME = 'Currencies'")
            If DataRowsT.Length > 0 Then
                DataRowsT = SchemaTableT.Select("TABLE_NAME = 'Currencies' AND COLUMN_NAME = 'ExchRateDigit'")
                ChkColumnB = (DataRowsT.Length <= 0)
                If ChkColumnB Then
                    If g_nDatabaseType = 0 Then
                        SQLT = "ALTER TABLE Currencies ADD COLUMN [ExchRateDigit]  BIT DEFAULT 0 NULL;"
                    Else
                        SQLT = "ALTER TABLE dbo.Currencies ADD [ExchRateDigit] BIT NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(0, SQLT)
                End If
            End If

            ' Both upgrades share one Try, so an exception from the Budget ALTER skips the
            ' Currencies check entirely and the function returns False.
            Check49 = True
        Catch exc As Exception
        End Try
    End Function


#Region "Version 4009"
    ''' <summary>
    ''' Adds MLB001.CpyEmail, detecting the column by querying it rather than through SchemaTableT.
    ''' </summary>
    Private Function Check50() As Boolean
        Dim SQLT As String = String.Empty
        Dim bHasColumnB As Boolean = False
        Dim DVT As DataView = Nothing
        ' On Error Resume Next skips any failing line, and no error ever reaches the caller.
        On Error Resume Next
        SQLT = "SELECT [MLB001].[CpyEmail] FROM [MLB001] "
        DVT = BLLDF.ExecuteDataTable(0, SQLT).DefaultView
        ' If ExecuteDataTable throws, or returns Nothing so that .DefaultView throws, the
        ' assignment is skipped and DVT keeps its initial Nothing, which is read as a missing
        ' column. A successful query gives a view even with zero rows, so an empty MLB001 still
        ' counts as having CpyEmail. A missing MLB001 also makes the query fail, and the resulting
        ' ALTER error is skipped.
        bHasColumnB = (DVT Is Nothing)
        SQLT = String.Empty

        If bHasColumnB Then
            If g_nDatabaseType = 0 Then
                SQLT = "ALTER TABLE MLB001 ADD COLUMN CpyEmail TEXT(100);"
            ElseIf g_nDatabaseType = 1 Then
                SQLT = "ALTER TABLE dbo.MLB001 ADD CpyEmail NVARCHAR(100)"
            End If
            BLLDF.ExecuteSQL(0, SQLT)

        End If
        ' Always True, because On Error Resume Next hides any failure of the probe or the ALTER.
        Return True

    End Function
#End Region

End Class
