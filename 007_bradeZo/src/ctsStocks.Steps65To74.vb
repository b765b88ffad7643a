' Applies database upgrade steps 65 to 74, each a function that brings one part of the schema or
' reference data up to that step. Most steps first look up the table in SchemaTableT and then the
' column. Only when the table exists and the column is missing or has the wrong length do they
' build DDL text and run it through BLLDF.ExecuteSQL. The SQL syntax for each change is chosen by
' the shared g_nDatabaseType. Check68 instead queries the Report Names table and inserts rows
' through CreateutField and BLLDF.AddData, and Check73 copies MLI001 data into Alternate Location.
' Every step returns True when it completes or finds nothing to do, and False as soon as any call
' inside it throws.
Option Strict Off
Option Explicit On

Imports System.Data.sqlclient
Imports melraNo.innGlobal
Imports Microsoft.VisualBasic.FileIO
Imports quanoNex
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports melraNo.inncore830
Imports fennoNex
Imports vallaTro
Imports ixleNia


Partial Public Class ctsStocks

#Region "Upgrade Checks"

    ''' <summary>
    ''' Adds six columns to MLI002 and three indexes on its number columns. bDelTextFlag is the only
    ''' column looked up, so its absence is the single trigger for adding all six columns and
    ''' checking the indexes. If bDelTextFlag already exists, nothing is added, even if some of the
    ''' other columns are missing. If MLI002 is absent from SchemaTableT, the function returns True
    ''' without running any SQL.
    ''' </summary>
    Public Function Check65() As Boolean

        'these fields are being added to the MLI002
        '   bDelTextFlag
        '   PohDelText
        '   Pohnumqtn
        '   PohnumPO
        '   PohnumRI
        '   PohStatus

        Dim bAddThisField As Boolean


        Dim rows() As DataRow
        Dim objView As DataView
        Dim sNumber As String
        Dim sVersion As String
        Dim sSQLToExecute As String
        Dim sTableName As String
        Dim sFieldName As String

        sNumber = String.Empty
        sVersion = String.Empty
        sSQLToExecute = String.Empty

        sTableName = String.Empty
        sFieldName = String.Empty

        sSQLToExecute = ""
        objView = Nothing

        Try

            sVersion = "65"

            sTableName = "MLI002"

            ' SchemaTableT holds one row per table column and is filtered with DataTable.Select
            ' expressions. A table counts as present when at least one of its column rows matches.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI002'")

            If rows.Length > 0 Then

                rows = SchemaTableT.Select("TABLE_NAME = 'MLI002' AND COLUMN_NAME = 'bDelTextFlag'")
                ' An empty result means the column is not in the schema snapshot, so the flag
                ' turns True and the whole block of additions runs.
                bAddThisField = rows.Length <= 0
                If bAddThisField Then


                    'add bDelTextFlag field
                    sFieldName = "bDelTextFlag"

                    ' In the type-0 branch the DDL uses ADD COLUMN and unprefixed names. In the
                    ' type-1 branch it uses the dbo schema prefix, ADD without COLUMN, and
                    ' bracketed type names. For any other value of g_nDatabaseType, neither branch
                    ' assigns the text, so sSQLToExecute keeps whatever it held before.
                    If g_nDatabaseType = 0 Then

                        sSQLToExecute = "ALTER TABLE [" & _
                        sTableName & _
                        "] ADD COLUMN [" & _
                        sFieldName & _
                        "] BIT DEFAULT 0 NULL;"

                    ElseIf g_nDatabaseType = 1 Then

                        ' In T-SQL, adding a NOT NULL column with a DEFAULT fills every existing
                        ' row with 0, so old rows get a value rather than NULL.
                        sSQLToExecute = "ALTER TABLE dbo.[" & _
                        sTableName & _
                        "] ADD [" & _
                        sFieldName & _
                        "] [BIT] NOT NULL DEFAULT 0;"

                    End If

                    ' Each ExecuteSQL call runs before the next statement is built. If one throws,
                    ' the later columns and indexes are skipped and the outer Catch returns False,
                    ' leaving the columns already added in place.
                    BLLDF.ExecuteSQL(1, sSQLToExecute)


                    'add pohDelText field
                    sFieldName = "PohDelText"

                    If g_nDatabaseType = 0 Then

                        sSQLToExecute = "ALTER TABLE [" & _
                        sTableName & _
                        "] ADD COLUMN [" & _
                        sFieldName & _
                        "] TEXT(30);"

                    ElseIf g_nDatabaseType = 1 Then

                        sSQLToExecute = "ALTER TABLE dbo.[" & _
                        sTableName & _
                        "] ADD [" & _
                        sFieldName & _
                        "] [NVARCHAR](30)"

                    End If

                    BLLDF.ExecuteSQL(1, sSQLToExecute)


                    'add pohnumqtn
                    sFieldName = "Pohnumqtn"

                    ' From here on, the non-zero branch is a plain Else, so it covers every type
                    ' other than 0. It also writes the table name without the dbo. prefix used by
                    ' the two columns above. LONG and INT are both 32-bit integer types in their
                    ' dialects.
                    If g_nDatabaseType = 0 Then

                        sSQLToExecute = "ALTER TABLE [" & _
                        sTableName & _
                        "] ADD COLUMN [" & _
                        sFieldName & _
                        "] LONG" & _
                        ";"

                    Else

                        sSQLToExecute = "ALTER TABLE [" & _
                        sTableName & _
                        "] ADD [" & _
                        sFieldName & _
                        "] [INT];"

                    End If

                    BLLDF.ExecuteSQL(1, sSQLToExecute)


                    'add PohnumPO
                    sFieldName = "PohnumPO"

                    If g_nDatabaseType = 0 Then

                        sSQLToExecute = "ALTER TABLE [" & _
                        sTableName & _
                        "] ADD COLUMN [" & _
                        sFieldName & _
                        "] LONG;"

                    Else

                        sSQLToExecute = "ALTER TABLE [" & _
                        sTableName & _
                        "] ADD [" & _
                        sFieldName & _
                        "] [INT];"

                    End If

                    BLLDF.ExecuteSQL(1, sSQLToExecute)


                    'add pohnumRI
                    sFieldName = "PohnumRI"

                    If g_nDatabaseType = 0 Then

                        sSQLToExecute = "ALTER TABLE [" & _
                        sTableName & _
                        "] ADD COLUMN [" & _
                        sFieldName & _
                        "] LONG;"

                    Else

                        sSQLToExecute = "ALTER TABLE [" & _
                        sTableName & _
                        "] ADD [" & _
                        sFieldName & _
                        "] [INT];"

                    End If

                    BLLDF.ExecuteSQL(1, sSQLToExecute)


                    'add PohStatus
                    sFieldName = "PohStatus"

                    If g_nDatabaseType = 0 Then

                        sSQLToExecute = "ALTER TABLE [" & _
                        sTableName & _
                        "] ADD COLUMN [" & _
                        sFieldName & _
                        "] LONG;"

                    Else

                        sSQLToExecute = "ALTER TABLE [" & _
                        sTableName & _
                        "] ADD [" & _
                        sFieldName & _
                        "] [INT];"

                    End If

                    BLLDF.ExecuteSQL(1, sSQLToExecute)


                    'add index for PohnumqtnKey
                    sFieldName = "PohnumqtnKey"

                    ' Index lookups read SchemaTable and filter on INDEX_NAME together with
                    ' TABLE_NAME, whereas column lookups read SchemaTableT. If this Select throws,
                    ' the empty Catch leaves rows holding the result of the previous lookup, and
                    ' the decision below is made on that.
                    Try

                        rows = SchemaTable.Select("INDEX_NAME = '" & _
                            sFieldName & _
                            "' AND TABLE_NAME ='" & _
                            sTableName & "'")

                    Catch ex As Exception

                    End Try

                    ' Here the flag is reused with the opposite meaning: True says the index
                    ' already exists. That is why the block below runs only when it is False.
                    bAddThisField = False
                    If rows.Length > 0 Then

                        bAddThisField = True

                    End If

                    If Not (bAddThisField) Then

                        If g_nDatabaseType = 0 Then

                            sSQLToExecute = "CREATE INDEX PohnumqtnKey on MLI002 (Pohnumqtn)"

                        Else

                            ' The type-1 form names the index as nonclustered and places it on the
                            ' PRIMARY filegroup. The type-0 form is a plain CREATE INDEX.
                            sSQLToExecute = "CREATE NONCLUSTERED INDEX PohnumqtnKey ON MLI002 (Pohnumqtn) ON [PRIMARY]"

                        End If

                        BLLDF.ExecuteSQL(1, sSQLToExecute)

                    End If


                    'add index for PohnumPOKey
                    sFieldName = "PohnumPOKey"

                    ' Same existence check as for PohnumqtnKey, but keyed on PohnumPOKey.
                    Try

                        rows = SchemaTable.Select("INDEX_NAME = '" & _
                            sFieldName & _
                            "' AND TABLE_NAME ='" & _
                            sTableName & "'")

                    Catch ex As Exception

                    End Try

                    bAddThisField = False
                    If rows.Length > 0 Then

                        bAddThisField = True

                    End If

                    If Not (bAddThisField) Then

                        If g_nDatabaseType = 0 Then

                            sSQLToExecute = "CREATE INDEX PohnumPOKey on MLI002 (PohnumPO)"

                        Else

                            sSQLToExecute = "CREATE NONCLUSTERED INDEX PohnumPOKey ON MLI002 (PohnumPO) ON [PRIMARY]"

                        End If

                        BLLDF.ExecuteSQL(1, sSQLToExecute)

                    End If


                    'add index for PohnumRIKey
                    sFieldName = "PohnumRIKey"

                    ' Same existence check again, keyed on PohnumRIKey. This is the last of the
                    ' three indexes.
                    Try

                        rows = SchemaTable.Select("INDEX_NAME = '" & _
                            sFieldName & _
                            "' AND TABLE_NAME ='" & _
                            sTableName & "'")

                    Catch ex As Exception

                    End Try

                    bAddThisField = False
                    If rows.Length > 0 Then

                        bAddThisField = True

                    End If

                    If Not (bAddThisField) Then

                        If g_nDatabaseType = 0 Then

                            sSQLToExecute = "CREATE INDEX PohnumRIKey on MLI002 (PohnumRI)"

                        Else

                            sSQLToExecute = "CREATE NONCLUSTERED INDEX PohnumRIKey ON MLI002 (PohnumRI) ON [PRIMARY]"

                        End If

                        BLLDF.ExecuteSQL(1, sSQLToExecute)

                    End If

                End If

            End If

            ' True is also returned when MLI002 is absent or bDelTextFlag already exists, so a
            ' True result does not show that any DDL ran.
            Return True

        Catch ex As Exception

            Return False

        End Try

    End Function

    ''' <summary>
    ''' Adds Podsplitschedule to MLI003. Only when that column is added does it also add
    ''' Ordsplitschedule to MLO003. Each column is guarded by its own table and column lookup.
    ''' </summary>
    Public Function Check66() As Boolean

        'this function is used to add the Podsplitschedule field to MLI003
        'also adds the Ordsplitschedule field to the MLO003 for compatibility

        Dim rows() As DataRow
        Dim rows2() As DataRow
        Dim objView As DataView

        Dim bAddThisField As Boolean
        Dim sNumber As String
        Dim sVersion As String
        Dim sSQLToExecute As String
        Dim sTableName As String
        Dim sFieldName As String

        sNumber = String.Empty
        sVersion = String.Empty
        sSQLToExecute = String.Empty

        sTableName = String.Empty
        sFieldName = String.Empty

        sSQLToExecute = ""
        objView = Nothing
        rows2 = Nothing

        Try

            sVersion = "66"

            sTableName = "MLI003"
            ' The filter text is built by concatenating sTableName into a Select expression. A
            ' table name containing a quote would break the expression.
            rows = SchemaTableT.Select("TABLE_NAME = '" & _
                sTableName & "'")


            If rows.Length > 0 Then

                rows = SchemaTableT.Select("TABLE_NAME = '" & _
                    sTableName & _
                    "' AND COLUMN_NAME = 'Podsplitschedule'")

                bAddThisField = False
                If rows.Length <= 0 Then

                    bAddThisField = True

                End If

                ' The MLO003 step sits inside this block. If MLI003 already has Podsplitschedule,
                ' MLO003 is never examined, even if it lacks Ordsplitschedule.
                If bAddThisField Then

                    'add Podsplitschedule field
                    sFieldName = "Podsplitschedule"

                    If g_nDatabaseType = 0 Then

                        sSQLToExecute = "ALTER TABLE [" & _
                        sTableName & _
                        "] ADD COLUMN [" & _
                        sFieldName & _
                        "] BIT DEFAULT 0 NULL;"

                    ElseIf g_nDatabaseType = 1 Then

                        sSQLToExecute = "ALTER TABLE dbo.[" & _
                        sTableName & _
                        "] ADD [" & _
                        sFieldName & _
                        "] [BIT] NOT NULL DEFAULT 0;"

                    End If

                    BLLDF.ExecuteSQL(1, sSQLToExecute)


                    'now add the same field to the MLO003!

                    sTableName = "MLO003"
                    ' sTableName is switched to MLO003 before rows2 is filled, and the DDL below
                    ' picks it up through that same variable.
                    rows2 = SchemaTableT.Select("TABLE_NAME = '" & _
                        sTableName & "'")


                    ' A separate rows2 array keeps the MLO003 lookup apart from the MLI003 result
                    ' held in rows.
                    If rows2.Length > 0 Then

                        rows2 = SchemaTableT.Select("TABLE_NAME = '" & _
                            sTableName & _
                            "' AND COLUMN_NAME = 'Ordsplitschedule'")

                        bAddThisField = False
                        If rows2.Length <= 0 Then

                            bAddThisField = True

                        End If

                        If bAddThisField Then

                            'add Ordsplitschedule field
                            sFieldName = "Ordsplitschedule"

                            If g_nDatabaseType = 0 Then

                                sSQLToExecute = "ALTER TABLE [" & _
                                sTableName & _
                                "] ADD COLUMN [" & _
                                sFieldName & _
                                "] BIT DEFAULT 0 NULL;"

                            ElseIf g_nDatabaseType = 1 Then

                                sSQLToExecute = "ALTER TABLE dbo.[" & _
                                sTableName & _
                                "] ADD [" & _
                                sFieldName & _
                                "] [BIT] NOT NULL DEFAULT 0;"

                            End If

                            ' The column uses the same BIT definition as Podsplitschedule. On type
                            ' 1 it is NOT NULL with a default of 0, so existing MLO003 rows read
                            ' as 0.
                            BLLDF.ExecuteSQL(1, sSQLToExecute)

                        End If

                    End If

                End If

            End If

            ' As in the other steps, a missing MLI003 or an existing Podsplitschedule still yields
            ' True.
            Return True

        Catch ex As Exception

            Return False

        End Try

    End Function

    ''' <summary>
    ''' Adds the bOrderFlag bit column to SplitSchedule when the table exists and the column does
    ''' not.
    ''' </summary>
    Public Function Check67() As Boolean

        'This function adds bOrderFlag to SplitSchedule

        Dim rows() As DataRow
        Dim objView As DataView
        Dim sNumber As String
        Dim sVersion As String
        Dim sSQLToExecute As String
        Dim sTableName As String
        Dim sFieldName As String

        sNumber = String.Empty
        sVersion = String.Empty
        sSQLToExecute = String.Empty

        sTableName = String.Empty
        sFieldName = String.Empty

        sSQLToExecute = ""
        objView = Nothing

        Try

            sVersion = "67"

            sTableName = "SplitSchedule"
            rows = SchemaTableT.Select("TABLE_NAME = '" & _
                sTableName & "'")


            If rows.Length > 0 Then

                rows = SchemaTableT.Select("TABLE_NAME = '" & _
                    sTableName & _
                    "' AND COLUMN_NAME = 'bOrderFlag'")

                ' bAddThisField is declared inside the If block here, so it exists only for this
                ' branch.
                Dim bAddThisField As Boolean
                bAddThisField = False
                If rows.Length <= 0 Then

                    bAddThisField = True

                End If

                If bAddThisField Then

                    'add bOrderFlag field
                    sFieldName = "bOrderFlag"

                    If g_nDatabaseType = 0 Then

                        sSQLToExecute = "ALTER TABLE [" & _
                        sTableName & _
                        "] ADD COLUMN [" & _
                        sFieldName & _
                        "] BIT DEFAULT 0 NULL;"

                    ElseIf g_nDatabaseType = 1 Then

                        ' For type 1 the column is NOT NULL DEFAULT 0, so every existing
                        ' SplitSchedule row gets 0. Other type values leave sSQLToExecute at its
                        ' initial value before the call below.
                        sSQLToExecute = "ALTER TABLE dbo.[" & _
                        sTableName & _
                        "] ADD [" & _
                        sFieldName & _
                        "] [BIT] NOT NULL DEFAULT 0;"

                    End If

                    BLLDF.ExecuteSQL(1, sSQLToExecute)

                End If

            End If

            Return True

        Catch ex As Exception

            Return False

        End Try

    End Function

    ''' <summary>
    ''' Makes sure Report Names has the expected set of Module 3 report entries. For each slot Y
    ''' from 0 to 13 it derives a report number, queries for a matching row, and inserts one when
    ''' none is found. Slot 7 is never inserted.
    ''' </summary>
    Private Function Check68() As Boolean

        'check for new report names in utilit

        Dim Y As Integer
        Dim bUpdateNeeded As Boolean
        Dim sSQL As String
        Dim objView As DataView

        'version
        Dim What As String

        'report which we are adding
        Dim tmpReport As Integer

        'table we are checking
        Dim Table As String
        Dim tmpRSName As String

        Dim objUtField As CreateutField = Nothing


        Try

            'version to enter into utilit
            What = "68"

            'table to check
            Table = "Report Names"
            ' The loop covers fourteen slots, but the report numbers they produce are not
            ' contiguous. Slots 0 to 11 map to reports 1 to 12, slot 12 to report 20, and slot 13
            ' to report 23.
            For Y = 0 To 13

                'check for a record
                sSQL = "SELECT * FROM [Report Names] WHERE "
                If Y = 12 Then

                    ' Worked example: Y = 12 gives tmpReport = 8 + 12 = 20.
                    tmpReport = 8 + Y
                    sSQL = sSQL & "[Module] = 3 AND [Report] = " & tmpReport & " AND [Key] >= 1"

                ElseIf Y = 13 Then

                    ' Worked example: Y = 13 gives tmpReport = 10 + 13 = 23.
                    tmpReport = 10 + Y
                    sSQL = sSQL & "[Module] = 3 AND [Report] = " & tmpReport & " AND [Key] >= 1"

                Else

                    ' Worked example: Y = 5 gives tmpReport = 6, and Y = 7 gives 8.
                    tmpReport = 1 + Y
                    sSQL = sSQL & "[Module] = 3 AND [Report] = " & tmpReport & " AND [Key] >= 1"

                End If

                ' Each pass runs a fresh query, so a row inserted for one slot cannot affect the
                ' check for another slot, since each slot uses a different Report number. Only
                ' rows with Key of at least 1 count as present.
                objView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                If objView.Count <= 0 Then

                    bUpdateNeeded = True

                Else

                    ' Any row returned already matches Module 3 and this Report number through the
                    ' WHERE clause, so the comparison passes and no insert is made. In effect, an
                    ' insert is needed only when the query returns no rows. IIf evaluates both of
                    ' its result arguments before choosing one.
                    bUpdateNeeded = IIf(Val(objView(0)("Module").ToString) = 3 And Val(objView(0)("Report").ToString) = tmpReport, False, True)

                End If

                If bUpdateNeeded Then

                    'this placeholder is here for backwards compatibility
                    'filenames are fixed
                    Select Case Y
                        ' Slots 0 to 6 take their display name from GetReportName(Y). Slots 8 to
                        ' 13 use GetReportName(Y - 1), so, for example, slot 12 (report 20) takes
                        ' name index 11. Slot 7 falls to Case Else with an empty name.
                        Case 0 To 6
                            tmpRSName = StripULine(GetReportName(Y))
                        Case 8 To 13
                            tmpRSName = StripULine(GetReportName(Y - 1))
                        Case Else
                            tmpRSName = ""
                    End Select

                    ' Slot 7 (report 8) is skipped even when no row exists, so a missing report 8
                    ' is never inserted by this step.
                    If Y <> 7 Then

                        ' A new CreateutField is built on every insert, using the current database
                        ' type and the global date format.
                        objUtField = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                        ' Each call passes a field name, its value as text, and a numeric third
                        ' argument. The same argument is used for both numeric fields here, and
                        ' different ones for the text fields and the Default flag.
                        objUtField.SetSQLFields("Module", "3", 0)
                        objUtField.SetSQLFields("Report", tmpReport.ToString, 0)
                        objUtField.SetSQLFields("Name", tmpRSName, 1)
                        ' The file name comes from GetNameFromCTF(Y), indexed by the slot, while
                        ' the display name above uses the shifted index for slots 8 to 13.
                        objUtField.SetSQLFields("Filename", GetNameFromCTF(Y), 1)
                        objUtField.SetSQLFields("Default", "True", 3)

                        objUtField.SetSQLFields("Entered By", "NTSTCKPRO", 1)
                        ' The entry date is today's date, written with ToShortDateString as text.
                        ' Its format therefore follows the current culture.
                        objUtField.SetSQLFields("Date Entered", Today.ToShortDateString, 1)

                        ' arrField is not declared in this method, so it is state shared with the
                        ' rest of the class. Erase clears it before it is replaced with the field
                        ' list built by objUtField.
                        Erase arrField
                        arrField = objUtField.GetSQLFields

                        ' AddData inserts one row into Report Names from arrField. If it throws,
                        ' the remaining slots are skipped and the function returns False.
                        BLLDF.AddData(1, arrField, "Report Names")

                    End If

                End If

            Next Y

            Return True

        Catch ex As Exception

            Return False

        End Try

    End Function

    ''' <summary>
    ''' Makes MLG004.Vatcat four characters long when its recorded maximum length is anything other
    ''' than 4.
    ''' </summary>
    Private Function Check69() As Boolean

        'check the length and reset if necessary
        'set the Vatcat field to 4 character

        Dim objView As DataView

        Dim k As Boolean
        Dim iSize As Short

        Dim rows() As DataRow

        Dim sNumber As String
        Dim sVersion As String
        Dim sSQLToExecute As String
        Dim sTableName As String
        Dim sFieldName As String

        sNumber = String.Empty
        sVersion = String.Empty
        sSQLToExecute = String.Empty

        sTableName = String.Empty
        sFieldName = String.Empty

        objView = Nothing
        k = False
        iSize = 0

        Try

            sVersion = "69"

            ' If MLG004 is not in SchemaTableT, no change is made and the function returns True.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLG004'")

            If rows.Length > 0 Then

                sTableName = "MLG004"
                rows = SchemaTableT.Select("TABLE_NAME = 'MLG004' AND COLUMN_NAME = 'Vatcat'")

                If rows.Length > 0 Then

                    ' CHARACTER_MAXIMUM_LENGTH is converted with CShort. A DBNull value, or a
                    ' value above 32767, throws, and the Catch turns that into False.
                    iSize = CShort(rows(0)("CHARACTER_MAXIMUM_LENGTH"))

                End If

                ' If Vatcat is missing, iSize stays 0, so k is True and the ALTER COLUMN still
                ' runs. Worked example: a length of 3 gives 3 <> 4, so the ALTER runs, while a
                ' length of 4 skips it.
                k = iSize <> 4

                If k Then

                    sFieldName = "Vatcat"

                    ' ALTER COLUMN changes an existing column's type. Shrinking a longer column to
                    ' 4 characters can fail if data does not fit, and any exception from
                    ' ExecuteSQL ends in the Catch.
                    If g_nDatabaseType = 0 Then

                        sSQLToExecute = "ALTER TABLE [" & _
                        sTableName & _
                        "] ALTER COLUMN [" & _
                        sFieldName & _
                        "] TEXT(4);"

                    ElseIf g_nDatabaseType = 1 Then

                        sSQLToExecute = "ALTER TABLE dbo.[" & _
                        sTableName & _
                        "] ALTER COLUMN [" & _
                        sFieldName & _
                        "] [NVARCHAR](4)"

                    End If

                    BLLDF.ExecuteSQL(1, sSQLToExecute)

                End If

            End If

            ' True covers three cases: MLG004 is absent, Vatcat is already 4, or the ALTER
            ' completed.
            Return True

        Catch ex As Exception

            Return False

        End Try

    End Function

    ''' <summary>
    ''' Same length check and resize as Check69, applied to MLI001.Artvatcat.
    ''' </summary>
    Private Function Check70() As Boolean

        'check the length and reset if necessary
        'set the Artvatcat field to 4 character

        Dim objView As DataView

        Dim k As Boolean
        Dim iSize As Short

        Dim rows() As DataRow

        Dim sNumber As String
        Dim sVersion As String
        Dim sSQLToExecute As String
        Dim sTableName As String
        Dim sFieldName As String

        sNumber = String.Empty
        sVersion = String.Empty
        sSQLToExecute = String.Empty

        sTableName = String.Empty
        sFieldName = String.Empty

        objView = Nothing
        k = False
        iSize = 0

        Try

            sVersion = "70"

            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001'")

            If rows.Length > 0 Then

                sTableName = "MLI001"
                rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artvatcat'")

                If rows.Length > 0 Then

                    ' A missing Artvatcat leaves iSize at 0, which differs from 4, so the resize
                    ' is still attempted on a column the lookup did not find.
                    iSize = CShort(rows(0)("CHARACTER_MAXIMUM_LENGTH"))

                End If

                ' Worked example: a recorded length of 10 gives k = True and a resize to 4, while
                ' a length of exactly 4 leaves the column alone.
                k = iSize <> 4

                If k Then

                    sFieldName = "Artvatcat"

                    If g_nDatabaseType = 0 Then

                        sSQLToExecute = "ALTER TABLE [" & _
                        sTableName & _
                        "] ALTER COLUMN [" & _
                        sFieldName & _
                        "] TEXT(4);"

                    ElseIf g_nDatabaseType = 1 Then

                        sSQLToExecute = "ALTER TABLE dbo.[" & _
                        sTableName & _
                        "] ALTER COLUMN [" & _
                        sFieldName & _
                        "] [NVARCHAR](4)"

                    End If

                    BLLDF.ExecuteSQL(1, sSQLToExecute)

                End If

            End If

            Return True

        Catch ex As Exception

            Return False

        End Try

    End Function

    ''' <summary>
    ''' Resizes Artvatcat2, Artvatcat3 and Artvatcat4 in MLI015 to four characters. All three are
    ''' changed together based on the length of Artvatcat2 alone.
    ''' </summary>
    Private Function Check71() As Boolean

        'check the length and reset if necessary
        'set the Artvatcat fields in MLI015  to 4 character

        Dim objView As DataView

        Dim k As Boolean
        Dim iSize As Short

        Dim rows() As DataRow

        Dim sNumber As String
        Dim sVersion As String
        Dim sSQLToExecute As String
        Dim sTableName As String
        Dim sFieldName As String

        sNumber = String.Empty
        sVersion = String.Empty
        sSQLToExecute = String.Empty

        sTableName = String.Empty
        sFieldName = String.Empty

        objView = Nothing
        k = False
        iSize = 0

        Try

            sVersion = "71"
            sTableName = "MLI015"

            rows = SchemaTableT.Select("TABLE_NAME = 'MLI015'")

            If rows.Length > 0 Then

                ' Only Artvatcat2 is looked up. The lengths of Artvatcat3 and Artvatcat4 are never
                ' read, so they are resized whenever Artvatcat2 is not 4.
                rows = SchemaTableT.Select("TABLE_NAME = 'MLI015' AND COLUMN_NAME = 'Artvatcat2'")

                If rows.Length > 0 Then

                    iSize = CShort(rows(0)("CHARACTER_MAXIMUM_LENGTH"))

                End If

                ' k is True when Artvatcat2 is not 4 characters long, including when the
                ' Artvatcat2 lookup finds no row and iSize stays 0.
                k = iSize <> 4

                If k Then

                    sFieldName = "Artvatcat2"

                    If g_nDatabaseType = 0 Then

                        sSQLToExecute = "ALTER TABLE [" & _
                        sTableName & _
                        "] ALTER COLUMN [" & _
                        sFieldName & _
                        "] TEXT(4);"

                    ElseIf g_nDatabaseType = 1 Then

                        sSQLToExecute = "ALTER TABLE dbo.[" & _
                        sTableName & _
                        "] ALTER COLUMN [" & _
                        sFieldName & _
                        "] [NVARCHAR](4)"

                    End If

                    BLLDF.ExecuteSQL(1, sSQLToExecute)

                    ' sSQLToExecute is rebuilt from scratch for each column, with only the field
                    ' name changing. A failure on one column leaves the earlier ones resized and
                    ' skips the later ones.
                    sFieldName = "Artvatcat3"

                    If g_nDatabaseType = 0 Then

                        sSQLToExecute = "ALTER TABLE [" & _
                        sTableName & _
                        "] ALTER COLUMN [" & _
                        sFieldName & _
                        "] TEXT(4);"

                    ElseIf g_nDatabaseType = 1 Then

                        sSQLToExecute = "ALTER TABLE dbo.[" & _
                        sTableName & _
                        "] ALTER COLUMN [" & _
                        sFieldName & _
                        "] [NVARCHAR](4)"

                    End If

                    BLLDF.ExecuteSQL(1, sSQLToExecute)

                    ' Last of the three resizes. After it, the step returns True.
                    sFieldName = "Artvatcat4"

                    If g_nDatabaseType = 0 Then

                        sSQLToExecute = "ALTER TABLE [" & _
                        sTableName & _
                        "] ALTER COLUMN [" & _
                        sFieldName & _
                        "] TEXT(4);"

                    ElseIf g_nDatabaseType = 1 Then

                        sSQLToExecute = "ALTER TABLE dbo.[" & _
                        sTableName & _
                        "] ALTER COLUMN [" & _
                        sFieldName & _
                        "] [NVARCHAR](4)"

                    End If

                    BLLDF.ExecuteSQL(1, sSQLToExecute)

                End If

            End If

            Return True

        Catch ex As Exception

            Return False

        End Try

    End Function

    ''' <summary>
    ''' Adds two ten-character text columns, ArtCC and ArtCO, to MLI001. Only the presence of ArtCC
    ''' decides whether both are added.
    ''' </summary>
    Private Function Check72() As Boolean

        'adds the ArtCC and ArtCO fields to MLI001

        Dim objView As DataView

        Dim k As Boolean

        Dim rows() As DataRow

        Dim sNumber As String
        Dim sVersion As String
        Dim sSQLToExecute As String
        Dim sTableName As String
        Dim sFieldName As String

        sNumber = String.Empty
        sVersion = String.Empty
        sSQLToExecute = String.Empty

        sTableName = String.Empty
        sFieldName = String.Empty

        objView = Nothing
        k = False

        Try

            sVersion = "72"
            sTableName = "MLI001"

            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001'")

            If rows.Length > 0 Then

                ' k is True only when ArtCC is absent. An existing ArtCC stops ArtCO from being
                ' added, even if ArtCO itself is missing.
                rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'ArtCC'")
                k = rows.Length <= 0

                If k Then

                    sFieldName = "ArtCC"

                    If g_nDatabaseType = 0 Then

                        sSQLToExecute = "ALTER TABLE [" & _
                        sTableName & _
                        "] ADD COLUMN [" & _
                        sFieldName & _
                        "] TEXT(10);"

                    ElseIf g_nDatabaseType = 1 Then

                        sSQLToExecute = "ALTER TABLE dbo.[" & _
                        sTableName & _
                        "] ADD [" & _
                        sFieldName & _
                        "] [NVARCHAR](10)"

                    End If

                    BLLDF.ExecuteSQL(1, sSQLToExecute)

                    ' ArtCO gets the same definition as ArtCC and runs only after ArtCC's ALTER
                    ' has succeeded.
                    sFieldName = "ArtCO"

                    If g_nDatabaseType = 0 Then

                        sSQLToExecute = "ALTER TABLE [" & _
                        sTableName & _
                        "] ADD COLUMN [" & _
                        sFieldName & _
                        "] TEXT(10);"

                    ElseIf g_nDatabaseType = 1 Then

                        sSQLToExecute = "ALTER TABLE dbo.[" & _
                        sTableName & _
                        "] ADD [" & _
                        sFieldName & _
                        "] [NVARCHAR](10)"

                    End If

                    BLLDF.ExecuteSQL(1, sSQLToExecute)


                End If

            End If

            Return True

        Catch ex As Exception

            Return False

        End Try

    End Function

    ''' <summary>
    ''' When the Alternate Location table exists, copies every MLI001 item's on-hand quantity into
    ''' it as location 1, then drops TranLocBalance from MLI004. If the table is absent, it does
    ''' nothing and returns True.
    ''' </summary>
    Public Function Check73() As Boolean

        'this version loads the stock quantity 

        Try

            ' Only the presence of the Alternate Location table is looked up. The insert runs on
            ' every call where it exists, and the copied rows are not checked against rows already
            ' in the table.
            Dim rows() As DataRow = SchemaTableT.Select("TABLE_NAME = 'Alternate Location'")

            If rows.Length > 0 Then

                'Execute an insert query
                Dim sSQL As String = "INSERT INTO [Alternate Location] ( [Item], [Quantity], [Location], [Artqtylastcou], [Artqtyfreeze] ) "
                ' Each item becomes one row: Artnum goes to Item, Artqtyonhand to Quantity,
                ' Location is fixed at 1, and both Artqtylastcou and Artqtyfreeze are set to 0.
                sSQL += "SELECT MLI001.[Artnum] AS [Item], MLI001.[Artqtyonhand] AS [Quantity], 1 AS [Location], 0 AS [Artqtylastcou], "
                sSQL += "0 AS [Artqtyfreeze] FROM MLI001;"

                ' The insert runs before the column drop. If it throws, the drop below is skipped
                ' and the function returns False.
                BLLDF.ExecuteSQL(1, sSQL)


                'now delete field TranLocBalance

                sSQL = "ALTER TABLE MLI004 DROP COLUMN TranLocBalance;"

                ' The DROP COLUMN statement is the same for every database type and does not look
                ' up whether TranLocBalance exists. If ExecuteSQL throws, the Catch sets False.
                BLLDF.ExecuteSQL(1, sSQL)


            End If

            ' This step sets its result by assigning to the function name, which has the same
            ' effect as the Return statements used by the other steps.
            Check73 = True

        Catch ex As Exception

            Check73 = False

        End Try

    End Function

    ''' <summary>
    ''' Adds a small integer column, TranLocation, to MLI004 when the table exists and the column
    ''' does not.
    ''' </summary>
    Private Function Check74() As Boolean

        'now adds TranLocation to MLI004

        Dim rows() As DataRow
        Dim objView As DataView

        Dim bAddThisField As Boolean
        Dim sNumber As String
        Dim sVersion As String
        Dim sSQLToExecute As String
        Dim sTableName As String
        Dim sFieldName As String

        sNumber = String.Empty
        sVersion = String.Empty
        sSQLToExecute = String.Empty

        sTableName = String.Empty
        sFieldName = String.Empty

        sSQLToExecute = ""
        objView = Nothing
        bAddThisField = False

        Try

            sVersion = "74"

            sTableName = "MLI004"

            rows = SchemaTableT.Select("TABLE_NAME = 'MLI004'")

            If rows.Length > 0 Then

                ' The lookup uses the SchemaTableT snapshot, so a column added earlier in this
                ' same run only shows up here if that table has been updated since.
                rows = SchemaTableT.Select("TABLE_NAME = 'MLI004' AND COLUMN_NAME = 'TranLocation'")

                bAddThisField = False
                If rows.Length <= 0 Then

                    bAddThisField = True

                End If

                If bAddThisField Then

                    sFieldName = "TranLocation"

                    ' SHORT in the type-0 branch and SMALLINT in the type-1 branch are both 16-bit
                    ' integers. The column is added without a default, so existing rows hold NULL.
                    If g_nDatabaseType = 0 Then

                        sSQLToExecute = "ALTER TABLE [" & _
                        sTableName & _
                        "] ADD COLUMN [" & _
                        sFieldName & _
                        "] SHORT;"

                    ElseIf g_nDatabaseType = 1 Then

                        sSQLToExecute = "ALTER TABLE dbo.[" & _
                        sTableName & _
                        "] ADD [" & _
                        sFieldName & _
                        "] [SMALLINT]"

                    End If

                    ' The SQL runs only when the column is absent. For a database type other than
                    ' 0 or 1, sSQLToExecute remains the empty string set at the start of the
                    ' function.
                    BLLDF.ExecuteSQL(1, sSQLToExecute)

                End If

            End If

            ' True means either that MLI004 is absent, that TranLocation already exists, or that
            ' the column was added.
            Return True

        Catch ex As Exception

            Return False

        End Try

    End Function

#End Region

End Class
