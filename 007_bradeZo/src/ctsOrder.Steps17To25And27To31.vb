' Brings an existing order database schema up to date step by step. Each CheckNN function of
' ctsOrder reads the catalog tables dtColumn or dtIndex and, only where a column or index is
' absent or has the wrong type, builds DDL text and passes it to BLLDF.ExecuteSQL. The SQL text is
' chosen by g_nDatabaseType: the 0 branch uses Jet/Access syntax (ADD COLUMN, DOUBLE, TEXT, SHORT,
' LONG, WITH PRIMARY) and the other branch uses dbo-qualified T-SQL types. Check24 and Check29
' instead run data UPDATEs, and only in the 0 branch. Every function swallows its exceptions and
' returns True only when it runs to the end, so a thrown error leaves the Boolean default False.
Option Strict Off
Option Explicit On

Imports System.Data
Imports System.Data.OleDb
Imports melraNo
Imports fenmeTia

Imports ixleNia

Partial Public Class ctsOrder

    ''' <summary>
    ''' Adds the floating-point column Orhdepo to MLO002 when the table appears in dtColumn but that
    ''' column does not. It returns True when it finishes or has nothing to do, and False if the
    ''' lookup or the ALTER throws.
    ''' </summary>
    Private Function Check17() As Boolean

        ' lDelRecs starts False and becomes True only when the column lookup finds no row, meaning
        ' the column must be added.
        Dim lDelRecs As Boolean
        Dim dv As DataView
        Dim drFC2() As DataRow
        Dim sAction As String = String.Empty
        Dim nSortnum As String = String.Empty
        Dim sFieldname As String = String.Empty
        Dim sTableName As String = String.Empty
        Dim sSQL As String = ""
        Dim exc As Exception
        'Variable obtained from the Catalog
        dv = Nothing

        Try
            'Field added to the table [Orders] 
            nSortnum = "17"
            sTableName = "MLO002"
            ' A table with no rows in dtColumn counts as absent, so the step does nothing and
            ' still returns True.
            drFC2 = dtColumn.Select("TABLE_NAME = 'MLO002'")
            If drFC2.Length > 0 Then
                drFC2 = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Orhdepo'")
                If drFC2.Length <= 0 Then
                    lDelRecs = True
                End If
                If lDelRecs Then
                    sAction = "Adding Field"
                    sFieldname = "Orhdepo"

                    ' When g_nDatabaseType is 0 the Jet form with DOUBLE is built; when it is 1
                    ' the T-SQL form with float is built.
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTableName & "] ADD COLUMN [" & sFieldname & "] DOUBlE;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTableName & "] ADD [" & sFieldname & "] [float];"
                    End If

                    ' The ALTER itself has no guard. Whether a second run skips it depends on
                    ' dtColumn listing the column after it has been added.
                    BLLDF.ExecuteSQL(1, sSQL)

                End If
            End If
            ' This line is reached only when nothing threw; the empty Catch below otherwise leaves
            ' the result False.
            Check17 = True

        Catch exc
        End Try

    End Function

    ''' <summary>
    ''' Adds three columns to MLO003: the two-character Orddepocode and the floating-point Orddepo
    ''' and OrddepoTotal.
    ''' </summary>
    Private Function Check18() As Boolean

        Dim lDelRecs As Boolean
        Dim dv As DataView
        Dim drFC2() As DataRow
        Dim sAction As String = String.Empty
        Dim nSortnum As String = String.Empty
        Dim sFieldname As String = String.Empty
        Dim sTableName As String = String.Empty
        Dim sSQL As String = ""
        Dim exc As Exception
        'Variable obtained from the Catalog
        dv = Nothing

        Try
            'Field added to the table [Orders] 
            nSortnum = "18"
            sTableName = "MLO003"
            drFC2 = dtColumn.Select("TABLE_NAME = 'MLO003'")
            If drFC2.Length > 0 Then
                ' Only Orddepocode is looked up. The other two columns follow that result, so a
                ' table that already has Orddepocode is taken to have all three.
                drFC2 = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'Orddepocode'")
                If drFC2.Length <= 0 Then
                    lDelRecs = True
                End If
                If lDelRecs Then
                    sAction = "Adding Field"
                    sFieldname = "Orddepocode"

                    If g_nDatabaseType = 0 Then
                        ' TEXT(2) in the Jet branch and nvarchar(2) in T-SQL give the same
                        ' two-character limit.
                        sSQL = "ALTER TABLE [" & sTableName & "] ADD COLUMN [" & sFieldname & "] TEXT(2);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTableName & "] ADD [" & sFieldname & "] [nvarchar](2);"
                    End If

                    ' Each ALTER runs in its own call. If one throws, the later ones are skipped
                    ' and the function returns False, while the columns already added stay in
                    ' place.
                    BLLDF.ExecuteSQL(1, sSQL)

                    sFieldname = "Orddepo"

                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTableName & "] ADD COLUMN [" & sFieldname & "] DOUBlE;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTableName & "] ADD [" & sFieldname & "] [float];"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)

                    sFieldname = "OrddepoTotal"

                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTableName & "] ADD COLUMN [" & sFieldname & "] DOUBlE;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTableName & "] ADD [" & sFieldname & "] [float];"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)

                End If
            End If
            Check18 = True

        Catch exc
        End Try

    End Function

    ''' <summary>
    ''' Adds the date column Schedule and the small-integer column Status to MLO003. Only Schedule
    ''' is looked up, and that decides for both.
    ''' </summary>
    Private Function Check19() As Boolean

        Dim lDelRecs As Boolean
        Dim dv As DataView
        Dim drFC2() As DataRow
        Dim sAction As String = String.Empty
        Dim nSortnum As String = String.Empty
        Dim sFieldname As String = String.Empty
        Dim sTableName As String = String.Empty
        Dim sSQL As String = ""
        Dim exc As Exception
        'Variable obtained from the Catalog
        dv = Nothing

        Try
            'Field added to the table [Orders] 
            nSortnum = "19"
            sTableName = "MLO003"
            drFC2 = dtColumn.Select("TABLE_NAME = 'MLO003'")
            If drFC2.Length > 0 Then
                drFC2 = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'Schedule'")
                If drFC2.Length <= 0 Then
                    lDelRecs = True
                End If
                If lDelRecs Then
                    sAction = "Adding Field"
                    sFieldname = "Schedule"

                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTableName & "] ADD COLUMN [" & sFieldname & "] DATE;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTableName & "] ADD [" & sFieldname & "] [datetime];"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)

                    sFieldname = "Status"

                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTableName & "] ADD COLUMN [" & sFieldname & "] SHORT;"
                    ElseIf g_nDatabaseType = 1 Then
                        ' Status is SHORT in Jet and SMALLINT in T-SQL, both 16-bit integers.
                        sSQL = "ALTER TABLE dbo.[" & sTableName & "] ADD [" & sFieldname & "] [SMALLINT]"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)

                End If
            End If
            Check19 = True

        Catch exc
        End Try

    End Function

    ''' <summary>
    ''' Adds the bit columns bLastInv and bSelected to Deliveries and to Packing. Each table is
    ''' looked up on its own, so one can be altered while the other is skipped.
    ''' </summary>
    Private Function Check20() As Boolean

        Dim lDelRecs As Boolean
        Dim dv As DataView
        Dim drFC2() As DataRow
        Dim sAction As String = String.Empty
        Dim nSortnum As String = String.Empty
        Dim sFieldname As String = String.Empty
        Dim sTableName As String = String.Empty
        Dim sSQL As String = ""
        Dim exc As Exception
        'Variable obtained from the Catalog
        dv = Nothing

        Try
            'Field added to the table [Orders] 
            nSortnum = "20"
            sTableName = "Deliveries"
            drFC2 = dtColumn.Select("TABLE_NAME = 'Deliveries'")
            If drFC2.Length > 0 Then
                drFC2 = dtColumn.Select("TABLE_NAME = 'Deliveries' AND COLUMN_NAME = 'bLastInv'")
                If drFC2.Length <= 0 Then
                    lDelRecs = True
                End If
                If lDelRecs Then
                    sAction = "Adding Field"
                    sFieldname = "bLastInv"

                    If g_nDatabaseType = 0 Then
                        ' The Jet form allows NULL with default 0. The T-SQL form is NOT NULL with
                        ' DEFAULT 0, which fills 0 into rows that already exist when the column is
                        ' added.
                        sSQL = "ALTER TABLE [" & sTableName & "] ADD COLUMN [" & sFieldname & "] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTableName & "] ADD [" & sFieldname & "] [bit] NOT NULL DEFAULT 0;"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)

                    sFieldname = "bSelected"

                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTableName & "] ADD COLUMN [" & sFieldname & "] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTableName & "] ADD [" & sFieldname & "] [bit] NOT NULL DEFAULT 0;"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)

                End If
            End If

            'Field added to the table [Orders] 
            sTableName = "Packing"
            ' One Try covers both tables, so an exception in the Deliveries ALTERs means Packing
            ' is never examined.
            drFC2 = dtColumn.Select("TABLE_NAME = 'Packing'")
            If drFC2.Length > 0 Then
                drFC2 = dtColumn.Select("TABLE_NAME = 'Packing' AND COLUMN_NAME = 'bLastInv'")
                ' lDelRecs must be cleared because it may still be True from the Deliveries step.
                ' Without this, Packing would be altered even when it already has bLastInv.
                lDelRecs = False
                If drFC2.Length <= 0 Then
                    lDelRecs = True
                End If
                If lDelRecs Then
                    sAction = "Adding Field"
                    sFieldname = "bLastInv"

                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTableName & "] ADD COLUMN [" & sFieldname & "] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTableName & "] ADD [" & sFieldname & "] [bit] NOT NULL DEFAULT 0;"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)

                    sFieldname = "bSelected"

                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTableName & "] ADD COLUMN [" & sFieldname & "] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTableName & "] ADD [" & sFieldname & "] [bit] NOT NULL DEFAULT 0;"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)

                End If
            End If
            Check20 = True

        Catch exc
        End Try

    End Function

    ''' <summary>
    ''' Adds the bit flag Orhpartialinv to MLO002, with the same NULL and NOT NULL defaults per
    ''' dialect as the bit columns in Check20.
    ''' </summary>
    Private Function Check21() As Boolean

        Dim lDelRecs As Boolean
        Dim dv As DataView
        Dim drFC2() As DataRow
        Dim sAction As String = String.Empty
        Dim nSortnum As String = String.Empty
        Dim sFieldname As String = String.Empty
        Dim sTableName As String = String.Empty
        Dim sSQL As String = ""
        Dim exc As Exception
        'Variable obtained from the Catalog
        dv = Nothing

        Try
            'Field added to the table [Orders] 
            nSortnum = "21"
            sTableName = "MLO002"
            drFC2 = dtColumn.Select("TABLE_NAME = 'MLO002'")
            If drFC2.Length > 0 Then
                drFC2 = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Orhpartialinv'")
                If drFC2.Length <= 0 Then
                    lDelRecs = True
                End If
                If lDelRecs Then
                    sAction = "Adding Field"
                    sFieldname = "Orhpartialinv"

                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTableName & "] ADD COLUMN [" & sFieldname & "] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTableName & "] ADD [" & sFieldname & "] [bit] NOT NULL DEFAULT 0;"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)

                End If
            End If
            Check21 = True

        Catch exc
        End Try

    End Function

    ''' <summary>
    ''' Adds the floating-point columns OrdOldqtyback and OrdOldqtydel to MLO003. Only OrdOldqtyback
    ''' is looked up, so both columns are added together or not at all.
    ''' </summary>
    Private Function Check22() As Boolean

        Dim lDelRecs As Boolean
        Dim dv As DataView
        Dim drFC2() As DataRow
        Dim sAction As String = String.Empty
        Dim nSortnum As String = String.Empty
        Dim sFieldname As String = String.Empty
        Dim sTableName As String = String.Empty
        Dim sSQL As String = ""
        Dim exc As Exception
        'Variable obtained from the Catalog
        dv = Nothing

        Try
            'Field added to the table [Orders] 
            nSortnum = "22"
            sTableName = "MLO003"
            drFC2 = dtColumn.Select("TABLE_NAME = 'MLO003'")
            If drFC2.Length > 0 Then
                drFC2 = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'OrdOldqtyback'")
                If drFC2.Length <= 0 Then
                    lDelRecs = True
                End If
                If lDelRecs Then
                    sAction = "Adding Field"
                    sFieldname = "OrdOldqtyback"

                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTableName & "] ADD COLUMN [" & sFieldname & "] DOUBlE;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTableName & "] ADD [" & sFieldname & "] [float];"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)

                    sFieldname = "OrdOldqtydel"

                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTableName & "] ADD COLUMN [" & sFieldname & "] DOUBlE;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTableName & "] ADD [" & sFieldname & "] [float];"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)

                End If
            End If
            Check22 = True

        Catch exc
        End Try

    End Function

    ''' <summary>
    ''' Adds the bit column OrdBookOK to MLO003A, gated on that column being absent from dtColumn.
    ''' </summary>
    Private Function Check23() As Boolean

        Dim lDelRecs As Boolean
        Dim dv As DataView
        Dim drFC2() As DataRow
        Dim sAction As String = String.Empty
        Dim nSortnum As String = String.Empty
        Dim sFieldname As String = String.Empty
        Dim sTableName As String = String.Empty
        Dim sSQL As String = ""
        Dim exc As Exception
        'Variable obtained from the Catalog
        dv = Nothing

        Try
            'Field added to the table [Orders] 
            nSortnum = "23"
            sTableName = "MLO003A"
            drFC2 = dtColumn.Select("TABLE_NAME = 'MLO003A'")
            If drFC2.Length > 0 Then
                drFC2 = dtColumn.Select("TABLE_NAME = 'MLO003A' AND COLUMN_NAME = 'OrdBookOK'")
                If drFC2.Length <= 0 Then
                    lDelRecs = True
                End If
                If lDelRecs Then
                    sAction = "Adding Field"
                    sFieldname = "OrdBookOK"

                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTableName & "] ADD COLUMN [" & sFieldname & "] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTableName & "] ADD [" & sFieldname & "] [bit] NOT NULL DEFAULT 0;"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)

                End If
            End If
            Check23 = True

        Catch exc
        End Try

    End Function

    ''' <summary>
    ''' Copies Ordartmemo and Ordarttext2 from MLO003 onto the MLO003A rows that match on both
    ''' OrdKey and Ordnum. It runs only when g_nDatabaseType is 0; for any other value it executes
    ''' nothing and still returns True. A repeat run simply copies the same values again.
    ''' </summary>
    Private Function Check24() As Boolean

        Dim sSQL As String
        Dim exc As Exception

        Try
            If g_nDatabaseType = 0 Then
                ' Jet accepts UPDATE with an INNER JOIN in place of a FROM clause. MLO003A rows
                ' with no partner in MLO003 keep their values.
                sSQL = "UPDATE MLO003A INNER JOIN MLO003 ON "
                sSQL = sSQL & "(MLO003A.OrdKey=MLO003.OrdKey) AND "
                sSQL = sSQL & "(MLO003A.Ordnum=MLO003.Ordnum) "
                sSQL = sSQL & "SET MLO003A.Ordartmemo=[MLO003].[Ordartmemo];"
                BLLDF.ExecuteSQL(1, sSQL)

                ' The second column is copied by a separate statement. If this one fails,
                ' Ordartmemo has already been copied and the function returns False.
                sSQL = "UPDATE MLO003A INNER JOIN MLO003 ON "
                sSQL = sSQL & "(MLO003A.OrdKey=MLO003.OrdKey) AND "
                sSQL = sSQL & "(MLO003A.Ordnum=MLO003.Ordnum) "
                sSQL = sSQL & "SET MLO003A.Ordarttext2=[MLO003].[Ordarttext2];"
                BLLDF.ExecuteSQL(1, sSQL)
            End If
            Check24 = True

        Catch exc
        End Try

    End Function

    ''' <summary>
    ''' Creates the non-unique index InvnumKey on MLO002A.Orhnuminv unless dtIndex already lists an
    ''' index of that name for that table.
    ''' </summary>
    Private Function Check25() As Boolean

        Dim drFC2() As DataRow
        Dim sAction As String = ""
        Dim nSortnum As String = ""
        Dim sFieldname As String = ""
        Dim sTableName As String = ""
        Dim sFieldName2 As String = ""
        Dim sSQL As String = ""
        Dim exc As Exception
        'Variable obtained from the Catalog
        drFC2 = Nothing

        Try
            nSortnum = "25"
            sTableName = "MLO002A"
            sFieldname = "InvnumKey"

            'Does it exist ?
            Try
                ' The inner Try swallows a failing Select, but drFC2 then stays Nothing. The
                ' Length test below then throws, and the outer Catch returns False without
                ' creating the index.
                drFC2 = dtIndex.Select("INDEX_NAME = '" & sFieldname & "' AND " &
                "TABLE_NAME ='" & sTableName & "'")

            Catch exc
            End Try

            ' Here lDelRecs means the index already exists, which is the opposite sense from the
            ' column checks.
            Dim lDelRecs As Boolean = False
            'Add it
            If drFC2.Length > 0 Then
                lDelRecs = True
            End If

            If Not lDelRecs Then

                If g_nDatabaseType = 0 Then
                    ' The index name is written into this SQL text rather than taken from
                    ' sFieldname, so the two must be changed together.
                    sSQL = "CREATE INDEX InvnumKey on MLO002A (Orhnuminv)"
                Else
                    ' This is an Else branch, so every non-zero g_nDatabaseType gets this form. ON
                    ' [PRIMARY] places the index on the primary filegroup.
                    sSQL = "CREATE NONCLUSTERED INDEX InvnumKey ON " &
                "MLO002A (Orhnuminv) ON [PRIMARY]"

                End If
                BLLDF.ExecuteSQL(1, sSQL)

            End If


            Check25 = True

        Catch exc
        End Try

    End Function

    ''' <summary>
    ''' Adds the floating-point Deposit column to Single Invoice and to Single Invoice Details, then
    ''' separately adds the date column Date_Email_Sent to Single Invoice. All of this depends on
    ''' Single Invoice being listed in dtColumn.
    ''' </summary>
    Private Function Check27() As Boolean

        Dim lDelRecs As Boolean
        Dim dv As DataView
        Dim drFC2() As DataRow
        Dim sAction As String = String.Empty
        Dim nSortnum As String = String.Empty
        Dim sFieldname As String = String.Empty
        Dim sTableName As String = String.Empty
        Dim sSQL As String = ""
        Dim exc, exc2 As Exception
        'Variable obtained from the Catalog
        dv = Nothing

        Try
            'Field added to the table [Orders] 
            nSortnum = "27"
            sTableName = "Single Invoice"
            drFC2 = dtColumn.Select("TABLE_NAME = 'Single Invoice'")
            If drFC2.Length > 0 Then
                ' Only Single Invoice is checked for Deposit. Single Invoice Details gets its
                ' Deposit column whenever the parent table lacks one, without a lookup of its own.
                drFC2 = dtColumn.Select("TABLE_NAME = 'Single Invoice' AND COLUMN_NAME = 'Deposit'")
                If drFC2.Length <= 0 Then
                    lDelRecs = True
                End If
                If lDelRecs Then
                    sAction = "Adding Field"
                    sFieldname = "Deposit"

                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTableName & "] ADD COLUMN [" & sFieldname & "] DOUBlE;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTableName & "] ADD [" & sFieldname & "] [float];"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)

                    ' sTableName is switched to the details table here and set back inside the Try
                    ' below, because the Date_Email_Sent step reuses the variable.
                    sTableName = "Single Invoice Details"
                    sFieldname = "Deposit"

                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTableName & "] ADD COLUMN [" & sFieldname & "] DOUBlE;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTableName & "] ADD [" & sFieldname & "] [float];"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)

                End If

                ' The nested Try keeps a failure in the Date_Email_Sent step from skipping the
                ' True result. This step runs whether or not Deposit was just added.
                Try
                    sTableName = "Single Invoice"
                    sFieldname = "Date_Email_Sent"
                    drFC2 = dtColumn.Select("TABLE_NAME = '" & sTableName & "' AND COLUMN_NAME = '" & sFieldname & "'")
                    ' The flag is assigned directly, not only set on True, so the value left over
                    ' from the Deposit check cannot carry into this decision.
                    lDelRecs = drFC2.Length <= 0
                    If lDelRecs Then

                        If g_nDatabaseType = 0 Then
                            ' Date_Email_Sent is DATE in the 0 branch and datetime for any other
                            ' value.
                            sSQL = "ALTER TABLE [" & sTableName & "] ADD COLUMN [" & sFieldname & "] DATE;"
                        Else
                            sSQL = "ALTER TABLE [" & sTableName & "] ADD [" & sFieldname & "] [datetime];"
                        End If
                        BLLDF.ExecuteSQL(1, sSQL)

                    End If
                Catch exc2
                End Try

            End If
            Check27 = True

        Catch exc
        End Try

    End Function


    ''' <summary>
    ''' Creates the unique index PrimaryKey on OrderBacklog.[Priority Key] unless dtIndex already
    ''' lists it for that table.
    ''' </summary>
    Private Function Check28() As Boolean

        Dim drFC2() As DataRow
        Dim sAction As String = ""
        Dim nSortnum As String = ""
        Dim sFieldname As String = ""
        Dim sTableName As String = ""
        Dim sFieldName2 As String = ""
        Dim sSQL As String = ""
        Dim exc As Exception
        'Variable obtained from the Catalog
        drFC2 = Nothing

        Try
            nSortnum = "28"
            sTableName = "OrderBacklog"
            sFieldname = "PrimaryKey"

            'Does it exist ?
            Try
                ' This is the same lookup as in Check25: a Select that throws leaves drFC2
                ' Nothing, and the function ends in the outer Catch with False.
                drFC2 = dtIndex.Select("INDEX_NAME = '" & sFieldname & "' AND " &
                "TABLE_NAME ='" & sTableName & "'")

            Catch exc
            End Try

            Dim lDelRecs As Boolean = False
            'Add it
            If drFC2.Length > 0 Then
                lDelRecs = True
            End If

            If Not lDelRecs Then

                If g_nDatabaseType = 0 Then
                    ' WITH PRIMARY makes the Jet index the table's primary key, while the T-SQL
                    ' form is only a unique nonclustered index. If [Priority Key] already holds
                    ' duplicate values, either CREATE fails and the function returns False.
                    sSQL = "CREATE UNIQUE INDEX PrimaryKey on OrderBacklog ([Priority Key]) WITH PRIMARY"
                Else
                    sSQL = "CREATE UNIQUE NONCLUSTERED INDEX PrimaryKey ON " &
                "OrderBacklog ([Priority Key]) ON [PRIMARY]"

                End If
                BLLDF.ExecuteSQL(1, sSQL)

            End If


            Check28 = True

        Catch exc
        End Try

    End Function

    ''' <summary>
    ''' Replaces NULL CurExchGrp values in MLF010 with an empty string, only when g_nDatabaseType is
    ''' 0. Rows that already hold any value, including an empty one, are left alone, so a repeat run
    ''' changes nothing.
    ''' </summary>
    Private Function Check29() As Boolean

        Dim sSQL As String
        Dim exc As Exception

        'Existing UNKNOWN currencies must be updated to blank groups
        Try
            If g_nDatabaseType = 0 Then
                sSQL = "UPDATE MLF010 SET MLF010.CurExchGrp='' "
                sSQL = sSQL & "WHERE (((MLF010.CurExchGrp) Is Null));"
                BLLDF.ExecuteSQL(1, sSQL)
            End If
            Check29 = True

        Catch exc
        End Try

    End Function

    ''' <summary>
    ''' Adds the integer column Cusdelacokey to MLC001. LONG in Jet and INT in T-SQL are both 32-bit
    ''' integers.
    ''' </summary>
    Private Function Check30() As Boolean

        Dim lDelRecs As Boolean
        Dim dv As DataView
        Dim drFC2() As DataRow
        Dim sAction As String = String.Empty
        Dim nSortnum As String = String.Empty
        Dim sFieldname As String = String.Empty
        Dim sTableName As String = String.Empty
        Dim sSQL As String = ""
        Dim exc As Exception
        'Variable obtained from the Catalog
        dv = Nothing

        Try
            'Field added to the table [Orders] 
            nSortnum = "30"
            sTableName = "MLC001"
            drFC2 = dtColumn.Select("TABLE_NAME = 'MLC001'")
            If drFC2.Length > 0 Then
                drFC2 = dtColumn.Select("TABLE_NAME = 'MLC001' AND COLUMN_NAME = 'Cusdelacokey'")
                If drFC2.Length <= 0 Then
                    lDelRecs = True
                End If
                If lDelRecs Then
                    sAction = "Adding Field"
                    sFieldname = "Cusdelacokey"

                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTableName & "] ADD COLUMN [" & sFieldname & "] LONG;"
                    Else
                        ' Else is used rather than ElseIf, so any non-zero g_nDatabaseType gets
                        ' the T-SQL text.
                        sSQL = "ALTER TABLE dbo.[" & sTableName & "] ADD [" & sFieldname & "] [INT];"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)

                End If
            End If
            Check30 = True

        Catch exc
        End Try

    End Function

    ''' <summary>
    ''' Converts four columns of BESR Records (Paid, Printed, 16 digits and Print Amount) to bit
    ''' with default 0 when the catalog DATA_TYPE of Paid is not 11. Paid alone decides for all four
    ''' columns.
    ''' </summary>
    Private Function Check31() As Boolean

        Dim lDel As Boolean
        Dim dv As DataView
        Dim nDataType As Integer
        Dim dr2() As DataRow
        Dim sAction As String = String.Empty
        Dim sSortkey As String = String.Empty
        Dim sSQL As String = ""
        Dim sTableName As String = String.Empty
        Dim sFieldname As String = String.Empty
        Dim exc As Exception
        'Variable obtained from the Catalog
        dv = Nothing

        Try
            'Field changed from [Yes/No] to Boolean
            sSortkey = "31"
            sTableName = "BESR Records"
            dr2 = dtColumn.Select("TABLE_NAME = 'BESR Records'")
            If dr2.Length > 0 Then
                dr2 = dtColumn.Select("TABLE_NAME = 'BESR Records' AND COLUMN_NAME = 'Paid'")
                If dr2.Length > 0 Then
                    ' Only the first matching catalog row is read, and its DATA_TYPE is converted
                    ' with CInt.
                    nDataType = CInt(dr2(0).Item("DATA_TYPE"))
                End If

                ' If Paid is missing from dtColumn, nDataType keeps its initial 0, which is not
                ' 11, so all four ALTERs still run. For example, DATA_TYPE 11 gives lDel False and
                ' nothing changes, while any other value, such as 5, triggers all four statements.
                lDel = nDataType <> 11
                'Suche check ist negativ abgelaufen
                If lDel Then
                    sFieldname = "Paid"

                    If g_nDatabaseType = 0 Then
                        ' In Jet, the type change and the default are set in one ALTER COLUMN
                        ' clause.
                        sSQL = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sFieldname & "] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = 1 Then
                        ' The T-SQL text holds two statements: ALTER COLUMN to bit NOT NULL, then
                        ' an unnamed DEFAULT 0 constraint. Both are needed because T-SQL's ALTER
                        ' COLUMN cannot set a default.
                        sSQL = "ALTER TABLE dbo.[" & sTableName & "] ALTER COLUMN [" & sFieldname & "] [bit] NOT NULL; ALTER TABLE dbo.[" & sTableName & "] ADD DEFAULT 0 FOR [" & sFieldname & "];"
                    End If

                    'Execute SQL
                    BLLDF.ExecuteSQL(1, sSQL)

                    ' Each column is altered in its own call. An error on one leaves the earlier
                    ' columns converted and the later ones unchanged, and False is returned.
                    sFieldname = "Printed"

                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sFieldname & "] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTableName & "] ALTER COLUMN [" & sFieldname & "] [bit] NOT NULL; ALTER TABLE dbo.[" & sTableName & "] ADD DEFAULT 0 FOR [" & sFieldname & "];"
                    End If

                    'Execute SQL
                    BLLDF.ExecuteSQL(1, sSQL)

                    ' Column names containing spaces, such as 16 digits and Print Amount, depend
                    ' on the square brackets in the SQL text.
                    sFieldname = "16 digits"

                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sFieldname & "] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTableName & "] ALTER COLUMN [" & sFieldname & "] [bit] NOT NULL; ALTER TABLE dbo.[" & sTableName & "] ADD DEFAULT 0 FOR [" & sFieldname & "];"
                    End If

                    'Execute SQL
                    BLLDF.ExecuteSQL(1, sSQL)

                    sFieldname = "Print Amount"

                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sFieldname & "] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTableName & "] ALTER COLUMN [" & sFieldname & "] [bit] NOT NULL; ALTER TABLE dbo.[" & sTableName & "] ADD DEFAULT 0 FOR [" & sFieldname & "];"
                    End If

                    'Execute SQL
                    BLLDF.ExecuteSQL(1, sSQL)

                End If
            End If
            ' True is also returned when BESR Records is absent or Paid already has DATA_TYPE 11.
            Check31 = True

        Catch exc
        End Try

    End Function

End Class
