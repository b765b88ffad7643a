Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Partial Public Class ctsStocks


    ''' <summary>
    ''' Runs the named structure check only when CurVer1 is newer than OldVer1, and returns whether
    ''' it succeeded.
    ''' </summary>
    Public Function RunTableStructure(ByVal sName As String) As Boolean

        ' The False set here is replaced by True as soon as the Try block starts.
        RunTableStructure = False

        Dim sMessage As String = String.Empty
        Dim sTable As String = String.Empty
        Dim sSQL As String = String.Empty

        Try

            ' From here the result is True. An unknown name, a version that is not newer, or an
            ' exception in this method all report success. Only a check that returns False reports
            ' failure.
            RunTableStructure = True

            ' For example, CurVer1 "2.1.45" and OldVer1 "2.1.40" give 45 > 40, and "3.0.1" against
            ' "2.9.50" gives 3 > 2, so the check runs. Equal or older versions skip every check and
            ' return True.
            If OldVersionIsLower(OldVer1, CurVer1) Then
                ' The name is compared with the literal Case labels, and only the first matching
                ' branch runs, so a name must be spelled exactly as its label to reach its check.
                Select Case sName

                    Case "Check1"
                        ' Check1, Check2, Check3 and CheckMLI001DiscountGroup, which sit in this
                        ' file, catch their own exceptions and return False when one occurs, so
                        ' for these checks a False here means one of their statements failed.
                        RunTableStructure = Check1()
                    Case "Check2"
                        RunTableStructure = Check2()
                    Case "Check3"
                        RunTableStructure = Check3()
                    Case "Check4"
                        RunTableStructure = Check4()
                    Case "Check5"
                        RunTableStructure = Check5()
                    Case "Check6"
                        RunTableStructure = Check6()
                    Case "Check7"
                        RunTableStructure = Check7()
                    Case "Check8"
                        RunTableStructure = Check8()
                    Case "Check9"
                        RunTableStructure = Check9()
                    Case "Check10"
                        RunTableStructure = Check10()

                    Case "Check11"
                        RunTableStructure = Check11()
                    Case "Check12"
                        RunTableStructure = Check12()
                    Case "Check13"
                        RunTableStructure = Check13()
                    Case "Check14"
                        RunTableStructure = Check14()
                    Case "Check15"
                    Case "Check16"
                        RunTableStructure = Check16()
                    Case "Check17"
                        RunTableStructure = Check17()
                    Case "Check18"
                        RunTableStructure = Check18()
                    Case "Check19"
                        RunTableStructure = Check19()
                    Case "Check20"

                    Case "Check21"
                        RunTableStructure = Check21()
                    Case "Check22"
                        RunTableStructure = Check22()
                    Case "Check23"
                        RunTableStructure = Check23()
                    Case "Check24"
                        RunTableStructure = Check24()
                    Case "Check25"
                        RunTableStructure = Check25()
                    Case "Check26"
                        RunTableStructure = Check26()
                    Case "Check27"
                        RunTableStructure = Check27()
                    Case "Check28"
                        RunTableStructure = Check28()
                    Case "Check29"
                        RunTableStructure = Check29()
                    Case "Check30"
                        RunTableStructure = Check30()

                    Case "Check31"
                        RunTableStructure = Check31()
                    Case "Check32"
                        RunTableStructure = Check32()
                    Case "Check33"
                        RunTableStructure = Check33()
                    Case "Check34"
                        RunTableStructure = Check34()
                    Case "Check36"
                        RunTableStructure = Check36()
                    Case "Check37"
                        RunTableStructure = Check37()
                    Case "Check38"
                        RunTableStructure = Check38()
                    Case "Check39"
                        RunTableStructure = Check39()
                    Case "Check40"
                        RunTableStructure = Check40()
                    Case "Check41"
                        RunTableStructure = Check41()

                    Case "Check42"
                        RunTableStructure = Check42()
                    Case "Check43"
                        RunTableStructure = Check43()
                    Case "Check44"
                        ' Check44 runs only while the start of CurVer1 reads as less than 3. For
                        ' example, "2.1.45" gives Left "2.1." and Val 2.1, so it runs. "3.0.1"
                        ' gives 3, so it is skipped.
                        If Val(Left(CurVer1, 4)) < 3 Then
                            ' This inner test sits inside the version comparison, so Check44 needs
                            ' both a newer CurVer1 and a leading value below 3. When it is
                            ' skipped, the result stays at the True set above.
                            RunTableStructure = Check44()
                        End If
                    Case "Check45"
                        RunTableStructure = Check45()
                    Case "Check46"
                        RunTableStructure = Check46()
                    Case "Check47"
                        RunTableStructure = Check47()
                    Case "Check48"
                        RunTableStructure = Check48()
                    Case "Check49"
                        RunTableStructure = Check49()
                    Case "Check50"
                        RunTableStructure = Check50()
                    Case "Check51"
                        RunTableStructure = Check51()
                    Case "Check52"
                        RunTableStructure = Check52()
                    Case "Check53"
                        RunTableStructure = Check53()
                    Case "Check54"
                        RunTableStructure = Check54()

                    Case "Check55"
                        RunTableStructure = Check55()
                    Case "Check56"
                        RunTableStructure = Check56()
                    Case "Check57"
                        RunTableStructure = Check57()
                    Case "Check58"
                        RunTableStructure = Check58()
                    Case "Check59"
                        RunTableStructure = Check59()
                    Case "Check60"
                        RunTableStructure = Check60()
                    Case "Check64"
                        RunTableStructure = Check64()
                    Case "Check65"
                        RunTableStructure = Check65()
                    Case "Check66"
                        RunTableStructure = Check66()
                    Case "Check67"
                        RunTableStructure = Check67()
                    Case "Check68"
                        RunTableStructure = Check68()
                    Case "Check69"
                        RunTableStructure = Check69()
                    Case "Check70"
                        RunTableStructure = Check70()

                    Case "Check71"
                        RunTableStructure = Check71()
                    Case "Check72"
                        RunTableStructure = Check72()
                    Case "Check73"
                    Case "Check76"
                        RunTableStructure = Check76()
                    Case "Check74"
                        RunTableStructure = Check74()
                    Case "Check77"
                        RunTableStructure = Check77()
                    Case "Check78"
                        RunTableStructure = Check78()
                    Case "Check79"
                        RunTableStructure = Check79()
                    Case "Check81"
                    Case "Check84"
                        RunTableStructure = Check84()

                    Case "Check85"
                        RunTableStructure = Check85()
                    Case "Check86"
                        RunTableStructure = Check86()
                    Case "Check87"
                        RunTableStructure = Check87()
                    Case "Check88"
                        RunTableStructure = Check88()
                    Case "Check89"
                        RunTableStructure = Check89()
                    Case "Check90"
                        RunTableStructure = Check90()
                    Case "Check91"
                        RunTableStructure = Check91()
                    Case "Check92"
                        RunTableStructure = Check92()
                    Case "Check93"
                        RunTableStructure = Check93()
                    Case "Check94"
                        RunTableStructure = Check94()

                    Case "Check95"
                        RunTableStructure = Check95()
                    Case "Check96"
                        RunTableStructure = Check96()
                    Case "Check97"
                        RunTableStructure = Check97()
                    Case "Check98"
                        RunTableStructure = Check98()
                    Case "Check99"
                        RunTableStructure = Check99()
                    Case "Check100"
                        RunTableStructure = Check100()
                    Case "Check101"
                        RunTableStructure = Check101()
                    Case "Check102"
                        RunTableStructure = Check102()
                    Case "Check103"
                        RunTableStructure = Check103()
                    Case "Check104"
                        RunTableStructure = Check104()

                    Case "Check105"
                        RunTableStructure = Check105()
                    Case "Check106"
                        RunTableStructure = Check106()
                    Case "Check107"
                        RunTableStructure = Check107()
                    Case "Check108"
                        RunTableStructure = Check108()
                    Case "Check109"
                        RunTableStructure = Check109()
                    Case "Check110"
                        RunTableStructure = Check110()
                    Case "Check111"
                        RunTableStructure = Check111()
                    Case "Check112"
                        RunTableStructure = Check112()
                    Case "Check113"
                        RunTableStructure = Check113()
                    Case "Check114"
                        RunTableStructure = Check114()

                    Case "Check115"
                        RunTableStructure = Check115()
                    Case "Check116"
                        RunTableStructure = Check116()
                    Case "Check117"
                        RunTableStructure = Check117()
                    Case "Check118"
                        RunTableStructure = Check118()
                    Case "Check119"
                        RunTableStructure = Check119()
                    Case "Check120"
                        RunTableStructure = Check120()
                    Case "Check121"
                        RunTableStructure = Check121()
                    Case "Check122"
                        RunTableStructure = Check122()
                    Case "Check123"
                        RunTableStructure = Check123()
                    Case "Check124"
                        RunTableStructure = Check124()

                    Case "Check125"
                        RunTableStructure = Check125()
                    Case "Check126"
                        RunTableStructure = Check126()
                    Case "Check127"
                        RunTableStructure = Check127()
                    Case "Check128"
                        RunTableStructure = Check128()
                    Case "Check129"
                        RunTableStructure = Check129()
                    Case "CheckeGroupcatIDMDB"
                        RunTableStructure = CheckeGroupcatIDMDB()
                    Case "Check130"
                        ' The Check130 result is stored first so that the combined assignment
                        ' below can include it.
                        RunTableStructure = Check130()
                        ' Both checks run, and the value returned is True only if both
                        ' succeed.
                        RunTableStructure = CheckMLIeGroupLinkMDB() And RunTableStructure
                    Case "Check131"
                        RunTableStructure = Check131()
                    Case "Check132"
                        RunTableStructure = Check132()
                    Case "Check133"
                        RunTableStructure = Check133()

                    Case "Check134"
                        RunTableStructure = Check134()
                    Case "Check135"
                        RunTableStructure = Check135()

                    Case "CheckMLI001Version"
                        RunTableStructure = CheckMLI001Version()
                    Case "CheckMLI003Version"
                        RunTableStructure = CheckMLI003Version()
                    Case "CheckMLI003Seriennummer"
                        RunTableStructure = CheckMLI003Seriennummer()
                    Case "CheckMLI005"
                        RunTableStructure = CheckMLI005()
                    Case "CheckMLI004AdditionalFields"
                        RunTableStructure = CheckMLI004AdditionalFields()
                    Case "CheckMLI001Artsupdesc"
                        RunTableStructure = CheckMLI001Artsupdesc()
                    Case "CheckMLIeGroupDisabled"
                        RunTableStructure = CheckMLIeGroupDisabled()

                    Case "CheckPodPageBreak"
                        RunTableStructure = CheckPodPageBreak()
                    Case "CheckMLI001Location"
                        RunTableStructure = CheckMLI001Location()

                    Case "CheckUndoFlag"
                        RunTableStructure = CheckUndoFlag()

                    Case "CheckMLI021AdditionalField"
                        RunTableStructure = CheckMLI021AdditionalField()
                    Case "CheckArtLastInv"
                        RunTableStructure = CheckArtLastInv()
                    Case "CheckSyncTime"
                        RunTableStructure = CheckSyncTime()
                    Case "CheckMLI001DiscountGroup"
                        RunTableStructure = CheckMLI001DiscountGroup()

                    Case "CheckMLI011SetDescription"
                        RunTableStructure = CheckMLI011SetDescription()
                End Select
            End If

        Catch ueException As Exception
        End Try
    End Function

    ''' <summary>
    ''' Runs Check35 on its own. RunTableStructure's name list goes from Check34 straight to
    ''' Check36, so Check35 is not reached through it. Because this is a Sub, no result is handed
    ''' back, and callers cannot tell whether Check35 succeeded.
    ''' </summary>
    Public Sub RunTableStructureAlways()

        Try

            Dim Result As Boolean = True

            ' Check35 runs on every call without any version comparison, and a failure in it stays
            ' inside this method.
            Result = Check35()
        Catch ueException As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Adds the comment columns Artcomm6 to Artcomm10 and ArtLinkDocItems to MLI001 when they are
    ''' missing, each as 30-character text.
    ''' </summary>
    Private Function Check1() As Boolean
        '10.05.2013 - Artcomm

        Dim Result As Boolean = False
        Dim rsSchema As DataView = Nothing
        Dim sFieldList As String = String.Empty
        Dim sMessage As String = String.Empty
        Dim sTable As String = String.Empty
        Dim sSQL As String = String.Empty
        Dim sColumn As String = String.Empty

        ' Receives the rows of each SchemaTableT lookup in turn, and every Select replaces the
        ' previous array.
        Dim schemarows As DataRow()

        Try

            sMessage = "1"
            sTable = "MLI001"
            ' If MLI001 is not in SchemaTableT, nothing is altered and the check still returns
            ' True. These checks never update SchemaTableT, so every lookup sees the columns as
            ' they were before any ALTER ran.
            schemarows = SchemaTableT.Select("TABLE_NAME = 'MLI001'")
            If schemarows.Length > 0 Then
                ' Only Artcomm10 is looked up, and its absence is taken to mean all five comment
                ' columns are missing. Artcomm10 is added last, so a run that stops partway still
                ' leaves it missing and this block is entered again next time.
                schemarows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artcomm10'")
                ' Result is True when no Artcomm10 row exists. It only steers the If below; the
                ' function's return value is set separately at the end.
                Result = (schemarows.Length <= 0)
                If Result = True Then

                    ' sColumn is used only in the SQL Server text. The Access text spells the
                    ' column name out, so renaming a column means changing both strings.
                    sColumn = "Artcomm6"
                    ' g_nDatabaseType 0 takes the desktop syntax (ADD COLUMN, TEXT(n)). 1 takes
                    ' the SQL Server syntax (dbo schema, NVARCHAR(n)). Keep the length the same in
                    ' both branches.
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLI001 ADD COLUMN Artcomm6 TEXT(30);"
                    ElseIf g_nDatabaseType = 1 Then
                        ' The SQL Server statement qualifies the table with dbo and ends without a
                        ' semicolon.
                        sSQL = "ALTER TABLE dbo.MLI001 ADD " & sColumn & " [NVARCHAR](30)"
                    End If
                    ' An exception from this call jumps straight to the Catch. Artcomm7 to
                    ' Artcomm10 and ArtLinkDocItems are then not attempted, and Check1 returns
                    ' False.
                    BLLDF.ExecuteSQL(1, sSQL)

                    sColumn = "Artcomm7"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLI001 ADD COLUMN Artcomm7 TEXT(30);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.MLI001 ADD " & sColumn & " [NVARCHAR](30)"
                    End If
                    ' Artcomm7 is added only after the Artcomm6 add ran without an exception. Each
                    ' add in this block depends on every add before it having completed.
                    BLLDF.ExecuteSQL(1, sSQL)

                    sColumn = "Artcomm8"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLI001 ADD COLUMN Artcomm8 TEXT(30);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.MLI001 ADD " & sColumn & " [NVARCHAR](30)"
                    End If
                    ' Artcomm8 is 30-character text, the same as the other columns in this group.
                    BLLDF.ExecuteSQL(1, sSQL)

                    sColumn = "Artcomm9"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLI001 ADD COLUMN Artcomm9 TEXT(30);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.MLI001 ADD " & sColumn & " [NVARCHAR](30)"
                    End If
                    ' Artcomm9 is 30 characters on both the Access and SQL Server forms.
                    BLLDF.ExecuteSQL(1, sSQL)

                    sColumn = "Artcomm10"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLI001 ADD COLUMN Artcomm10 TEXT(30);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.MLI001 ADD " & sColumn & " [NVARCHAR](30)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If

            ' The table test is repeated because schemarows now holds the Artcomm10 result, not
            ' the table rows.
            schemarows = SchemaTableT.Select("TABLE_NAME = 'MLI001'")
            If schemarows.Length > 0 Then
                ' This lookup is independent of the comment columns, so ArtLinkDocItems is added
                ' even when Artcomm10 already existed.
                schemarows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'ArtLinkDocItems'")
                Result = (schemarows.Length <= 0)
                If Result = True Then

                    sColumn = "ArtLinkDocItems"
                    If g_nDatabaseType = 0 Then
                        ' ArtLinkDocItems is also 30-character text, the same width as the comment
                        ' columns.
                        sSQL = "ALTER TABLE MLI001 ADD COLUMN ArtLinkDocItems TEXT(30);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.MLI001 ADD " & sColumn & " [NVARCHAR](30)"
                    End If
                    ' If this add throws, Check1 returns False, even when all five comment columns
                    ' were added earlier in the same call.
                    BLLDF.ExecuteSQL(1, sSQL)

                End If
            End If

            ' This is reached only if every statement ran without an exception. Otherwise the
            ' function returns its default of False.
            Check1 = True

        Catch ueException As Exception
        Finally

        End Try

    End Function
    ''' <summary>
    ''' Adds the 10-character Artdiscgroup column to MLI001 when it is missing.
    ''' </summary>
    Private Function CheckMLI001DiscountGroup() As Boolean

        Dim Result As Boolean = False
        Dim rsSchema As DataView = Nothing
        Dim sFieldList As String = String.Empty
        Dim sMessage As String = String.Empty
        Dim sTable As String = String.Empty
        Dim sSQL As String = String.Empty
        Dim sColumn As String = String.Empty

        Dim schemarows As DataRow()

        Try

            sMessage = "1"
            sTable = "MLI001"
            ' This uses the same two-step lookup as Check1: MLI001 must be listed in SchemaTableT
            ' before the column is looked up.
            schemarows = SchemaTableT.Select("TABLE_NAME = 'MLI001'")
            If schemarows.Length > 0 Then
                schemarows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artdiscgroup'")
                ' No Artdiscgroup row means the column is missing, and Result then selects the
                ' ALTER below.
                Result = (schemarows.Length <= 0)
                If Result = True Then

                    sColumn = "Artdiscgroup"
                    If g_nDatabaseType = 0 Then
                        ' The column is 10 characters on Access, matched by NVARCHAR(10) on SQL
                        ' Server.
                        sSQL = "ALTER TABLE MLI001 ADD COLUMN Artdiscgroup TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.MLI001 ADD " & sColumn & " [NVARCHAR](10)"
                    End If
                    ' An exception here skips the True assignment below, so the method returns
                    ' False.
                    BLLDF.ExecuteSQL(1, sSQL)

                End If
            End If

            ' This is reached both when the column was added and when it already existed. True
            ' therefore means that nothing failed, not that anything changed.
            CheckMLI001DiscountGroup = True

        Catch ueException As Exception
        Finally

        End Try

    End Function

    ''' <summary>
    ''' Adds the ArtCashItem flag to MLI001 when it is missing and marks the articles already
    ''' present as cash items.
    ''' </summary>
    Private Function Check2() As Boolean

        Dim Result As Boolean = False
        Dim rsSchema As DataView = Nothing
        Dim sFieldList As String = String.Empty
        Dim sMessage As String = String.Empty
        Dim sTable As String = String.Empty
        Dim sSQL As String = String.Empty
        Dim sColumn As String = String.Empty

        Dim schemarows As DataRow()

        Try

            sMessage = "2"
            sTable = "MLI001"
            ' If MLI001 is not listed, neither the ALTER nor the UPDATE runs, and the method still
            ' returns True.
            schemarows = SchemaTableT.Select("TABLE_NAME = 'MLI001'")
            If schemarows.Length > 0 Then
                schemarows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'ArtCashItem'")
                ' An empty lookup marks ArtCashItem as missing and enables both the add and the
                ' backfill below.
                Result = (schemarows.Length <= 0)
                If Result = True Then

                    sColumn = "ArtCashItem"
                    If g_nDatabaseType = 0 Then
                        ' On the desktop database the column is nullable with default 0. On SQL
                        ' Server, adding a NOT NULL column to a table that already holds rows
                        ' needs the DEFAULT to fill those rows. The Else branch serves every
                        ' database type other than 0.
                        sSQL = "ALTER TABLE MLI001 ADD COLUMN ArtCashItem BIT DEFAULT 0 NULL;"
                    Else
                        ' This statement has no dbo prefix, unlike the SQL Server forms in Check1
                        ' and Check3.
                        sSQL = "ALTER TABLE MLI001 ADD ArtCashItem [BIT] NOT NULL DEFAULT 0;"
                    End If
                    ' If the ALTER throws, the UPDATE below is skipped and the method returns
                    ' False.
                    BLLDF.ExecuteSQL(1, sSQL)

                    sColumn = "ArtCashItem"
                    ' This runs only right after the column is created, so every article that
                    ' existed before the upgrade becomes a cash item. Values set later are not
                    ' overwritten by later runs, because the column is then found and this block
                    ' is skipped.
                    sSQL = "UPDATE MLI001 SET MLI001.ArtCashItem=1;"
                    ' The UPDATE has no WHERE clause and uses one form for both engines. For
                    ' example, a table holding 500 articles gets ArtCashItem set to 1 on all 500.
                    BLLDF.ExecuteSQL(1, sSQL)

                End If
            End If

            ' True here means both statements ran, or that the column was already present and
            ' neither was needed.
            Check2 = True

        Catch ueException As Exception
        Finally

        End Try

    End Function

    ''' <summary>
    ''' Adds the 10-character Artaccountnr column to MLI001 when it is missing.
    ''' </summary>
    Private Function Check3() As Boolean
        '26.06.2013 - Artaccountnr

        Dim Result As Boolean = False
        Dim rsSchema As DataView = Nothing
        Dim sFieldList As String = String.Empty
        Dim sMessage As String = String.Empty
        Dim sTable As String = String.Empty
        Dim sSQL As String = String.Empty
        Dim sColumn As String = String.Empty

        Dim schemarows As DataRow()

        Try

            sMessage = "3"
            sTable = "MLI001"
            ' This is the same guard as in the other checks here: an unlisted MLI001 means no
            ' ALTER and a True result.
            schemarows = SchemaTableT.Select("TABLE_NAME = 'MLI001'")
            If schemarows.Length > 0 Then
                schemarows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artaccountnr'")
                ' True when Artaccountnr is not listed, which triggers the add.
                Result = (schemarows.Length <= 0)
                If Result = True Then

                    sColumn = "Artaccountnr"
                    If g_nDatabaseType = 0 Then
                        ' Artaccountnr is 10 characters on both engines, the same width as
                        ' Artdiscgroup.
                        sSQL = "ALTER TABLE MLI001 ADD COLUMN Artaccountnr TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.MLI001 ADD " & sColumn & " [NVARCHAR](10)"
                    End If
                    ' A failure here makes Check3 return False through the empty Catch.
                    BLLDF.ExecuteSQL(1, sSQL)

                End If
            End If

            ' This is set only when every statement above has completed.
            Check3 = True

        Catch ueException As Exception
        Finally

        End Try

    End Function

End Class
