' Upgrades an existing database schema step by step, and derives a discount due date from a
' payment condition code. Each CheckNN function reads the cached column list in SchemaTableT to
' see whether a table, a column or a column width is already in place. If the change is still
' needed, it builds either Access (Jet) DDL or SQL Server DDL according to g_nDatabaseType and
' runs it through BLLDF.ExecuteSQL on connection 1. Each check returns True only when its Try
' block completes; any exception is swallowed and leaves the default False. GetDiscDateA is
' separate: it looks up the Conditions row for a code and adds its discount days to a given date.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports melraNo
Imports fenmeTia
Imports ixleNia
Imports vallaTro
Imports quanoNex
Imports calsaVel
Imports fennoNex

Partial Public Class ctsAP


    ''' <summary>
    ''' Returns the date reached by adding a condition's discount days to sWhatDate, as text.
    ''' Returns "" when the code is empty, the code has no Conditions row, no tier has both days and
    ''' a nonzero percent, sWhatDate is not a date, or any step throws.
    ''' </summary>
    Public Function GetDiscDateA(ByVal sDiscCode As String, ByVal sWhatDate As String) As String

        Dim dDiscOADate As Double
        Dim dInvOADate As Double
        Dim nDiscCnt As Integer
        Dim sSql As String
        Dim rsDisc As DataView
        Dim ParamtName As String
        Dim nCnt As Integer
        Dim nDiscDays As Long
        Dim nDiscPCent As Double

        Dim sRetDate As String = ""
        Dim oDBCompanyHelper As DbCompanyHelperDA = New DbCompanyHelperDA()

        Try
            rsDisc = New DataView
            ' With an empty code the lookup is skipped, nDiscCnt stays 0, and the result is ""
            ' whatever date is passed.
            If Len(sDiscCode) > 0 Then
                Err.Number = 0
                ' Doubling single quotes keeps a code containing an apostrophe inside the SQL
                ' string literal.
                sSql = "SELECT * FROM Conditions WHERE Code = '" & Replace(sDiscCode, "'", "''") & "' "
                rsDisc = BLLDF.ExecuteDataTable(1, sSql).DefaultView

                If rsDisc.Count > 0 Then

                    ' Walks the three tiers "Days 1".."Days 3" with "Percent 1".."Percent 3", and
                    ' keeps the days of the last tier that has positive days and a nonzero
                    ' percent. For example, Days 1=10/Percent 1=2, Days 2=30/Percent 2=0 and Days
                    ' 3=0 gives 10, because tier 2 has no percent and tier 3 has no days.
                    nDiscCnt = 0
                    For nCnt = 1 To 3
                        ' Val returns 0 for blank or non-numeric text, so an empty Days column
                        ' simply disqualifies that tier instead of throwing.
                        nDiscDays = Val(Format(rsDisc(0).Item("Days " & Format(nCnt, "")).ToString(), ""))

                        If nDiscDays > 0 Then
                            nDiscPCent = Val(Format(rsDisc(0).Item("Percent " & Format(nCnt, "")).ToString(), ""))

                            If nDiscPCent <> 0 Then
                                nDiscCnt = nDiscDays
                            End If
                        End If
                    Next nCnt
                End If
            End If

            If IsDate(sWhatDate) Then
                If nDiscCnt > 0 Then
                    ' Formats the parsed date with DateFormat1 and reads it back, then takes the
                    ' OLE Automation day number. Whole days are counted in integer steps.
                    dInvOADate = CDate(Format(Date.Parse(sWhatDate), DateFormat1)).ToOADate()
                    ' Adds the discount days to the day number. For example, OA 45000 plus 14 days
                    ' gives OA 45014, two weeks after the invoice date.
                    dDiscOADate = dInvOADate + nDiscCnt
                    ' CStr renders the date in the current culture's short format. Callers that
                    ' parse this string depend on that culture.
                    sRetDate = CStr(Date.FromOADate(dDiscOADate))

                Else
                    sRetDate = ""

                End If
            Else
                sRetDate = ""

            End If

        Catch ex As Exception
        End Try

        ' The Catch is empty, so errors are hidden from callers. Any exception before this point
        ' returns the "" set at declaration.
        Return sRetDate

    End Function


    ''' <summary>
    ''' Adds the date column Krediscduedate to MLK005 when the table exists and the column does not.
    ''' Running it again does nothing, because the column is then found.
    ''' </summary>
    Private Function Check36() As Boolean

        Try

            Dim Rows As DataRow()

            Dim strTableName As String
            Dim strColumnName As String
            Dim nVersion As String
            Dim bAdd As Boolean
            Dim sAction As String
            Dim strSQL As String

            strTableName = "MLK005"
            nVersion = "36"

            ' SchemaTableT holds one row per table and column with TABLE_NAME, COLUMN_NAME and
            ' CHARACTER_MAXIMUM_LENGTH. An empty match means the table is absent, and the check is
            ' then skipped.
            Rows = SchemaTableT.Select("TABLE_NAME = 'MLK005'")

            If Rows.Length > 0 Then
                Rows = SchemaTableT.Select("TABLE_NAME = 'MLK005' AND COLUMN_NAME = 'Krediscduedate'")
                ' bAdd is True only when no schema row names this column.
                bAdd = (Rows.Length <= 0)

                Err.Number = 0
                sAction = "Adding Field"

                If bAdd Then
                    strColumnName = "Krediscduedate"

                    ' Access takes "ADD COLUMN" with a Jet type. The SQL Server branch uses the
                    ' dbo schema, plain "ADD" and a bracketed SQL Server type.
                    If g_nDatabaseType = DatabaseType.Access Then
                        strSQL = "ALTER TABLE [MLK005] ADD COLUMN Krediscduedate Date;"
                    Else
                        strSQL = "ALTER TABLE dbo.[MLK005] ADD Krediscduedate [DATETIME];"
                    End If

                    BLLDF.ExecuteSQL(1, strSQL)

                End If
            End If


            ' Reached only if every step above completed without throwing; otherwise the function
            ' keeps its default False.
            Check36 = True
        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Adds an integer BranchIDNr column to [Supplier Pay Centers] when the table exists and lacks
    ''' it. The brackets are needed because the table name contains spaces.
    ''' </summary>
    Private Function Check35() As Boolean

        Try

            Dim Rows As DataRow()

            Dim strTableName As String
            Dim strColumnName As String
            Dim nVersion As String
            Dim bAdd As Boolean
            Dim sAction As String
            Dim strSQL As String

            strTableName = "Supplier Pay Centers"
            nVersion = "35"

            Rows = SchemaTableT.Select("TABLE_NAME = 'Supplier Pay Centers'")

            If Rows.Length > 0 Then
                Rows = SchemaTableT.Select("TABLE_NAME = 'Supplier Pay Centers' AND COLUMN_NAME = 'BranchIDNr'")
                bAdd = (Rows.Length <= 0)

                Err.Number = 0
                sAction = "Adding Field"

                If bAdd Then
                    strColumnName = "BranchIDNr"

                    ' Jet LONG and SQL Server INT are both 32-bit integers, so both dialects store
                    ' the same range.
                    If g_nDatabaseType = DatabaseType.Access Then
                        strSQL = "ALTER TABLE [Supplier Pay Centers] ADD COLUMN BranchIDNr LONG;"
                    Else
                        strSQL = "ALTER TABLE dbo.[Supplier Pay Centers] ADD BranchIDNr [INT];"
                    End If

                    BLLDF.ExecuteSQL(1, strSQL)

                End If
            End If


            Check35 = True
        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Same step as Check35 for [Pay Centers]: adds an integer BranchIDNr column when the table
    ''' exists and the column is missing.
    ''' </summary>
    Private Function Check34() As Boolean

        Try

            Dim Rows As DataRow()

            Dim strTableName As String
            Dim strColumnName As String
            Dim nVersion As String
            Dim bAdd As Boolean
            Dim sAction As String
            Dim strSQL As String

            strTableName = "Pay Centers"
            nVersion = "34"

            Rows = SchemaTableT.Select("TABLE_NAME = 'Pay Centers'")

            If Rows.Length > 0 Then
                Rows = SchemaTableT.Select("TABLE_NAME = 'Pay Centers' AND COLUMN_NAME = 'BranchIDNr'")
                bAdd = (Rows.Length <= 0)

                Err.Number = 0
                sAction = "Adding Field"

                If bAdd Then
                    strColumnName = "BranchIDNr"

                    If g_nDatabaseType = DatabaseType.Access Then
                        strSQL = "ALTER TABLE [Pay Centers] ADD COLUMN BranchIDNr LONG;"
                    Else
                        strSQL = "ALTER TABLE dbo.[Pay Centers] ADD BranchIDNr [INT];"
                    End If

                    BLLDF.ExecuteSQL(1, strSQL)

                End If
            End If


            Check34 = True
        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Adds a 100-character [IC Code] text column to [Frutt Info] when the table exists and lacks
    ''' it.
    ''' </summary>
    Private Function Check32() As Boolean

        Try

            Dim Rows As DataRow()

            Dim strTableName As String
            Dim strColumnName As String
            Dim nVersion As String
            Dim bAdd As Boolean
            Dim nFld As Integer
            Dim sAction As String
            Dim strSQL As String

            strTableName = "Frutt Info"
            nVersion = "32"

            Rows = SchemaTableT.Select("TABLE_NAME = 'Frutt Info'")

            If Rows.Length > 0 Then
                Rows = SchemaTableT.Select("TABLE_NAME = 'Frutt Info' AND COLUMN_NAME = 'IC Code'")
                bAdd = (Rows.Length <= 0)

                If bAdd Then
                    ' The loop runs once, for the single case, and then executes the statement
                    ' that case built.
                    For nFld = 1 To 1
                        Select Case nFld

                            Case 1
                                sAction = "Adding field"
                                strColumnName = "IC Code"

                                If g_nDatabaseType = DatabaseType.Access Then
                                    strSQL = "ALTER TABLE [Frutt Info] ADD COLUMN [IC Code] TEXT(100);"
                                Else
                                    strSQL = "ALTER TABLE dbo.[Frutt Info] ADD [IC Code] [NVARCHAR](100);"
                                End If

                            Case Else
                                Exit For

                        End Select

                        ' Executes only when a case produced SQL text.
                        If Len(strSQL) > 0 Then
                            BLLDF.ExecuteSQL(1, strSQL)
                        End If

                    Next nFld
                End If
            End If


            Check32 = True
        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Widens MLK005.Kretext to 50 characters by rebuilding the column, then adds a 50-character
    ''' KreInfo column to MLK005 and to ReservedInvoice if missing.
    ''' </summary>
    Private Function Check31() As Boolean

        Try

            Dim Rows As DataRow()

            Dim strTableName As String
            Dim strColumnName As String
            Dim nVersion As String
            Dim bAdd As Boolean
            Dim nFld As Integer
            Dim nLen As Integer
            Dim sAction As String
            Dim strSQL As String

            strTableName = "MLK005"
            nVersion = "31"

            Rows = SchemaTableT.Select("TABLE_NAME = 'MLK005'")

            If Rows.Length > 0 Then
                Rows = SchemaTableT.Select("TABLE_NAME = 'MLK005' AND COLUMN_NAME = 'Kretext'")

                ' nLen keeps its initial 0 unless a Kretext row is found. A found width is
                ' compared against 50 below.
                If Rows.Length > 0 Then
                    nLen = Rows(0).Item("CHARACTER_MAXIMUM_LENGTH")
                End If

                ' For example, a width of 30 gives 30 < 50 and a rebuild; a width of 50 skips it.
                ' After a successful rebuild the width is 50, so a later run does not repeat it.
                bAdd = (nLen < 50)

                If bAdd Then
                    ' Rebuild sequence: add Dummy, copy Kretext into it, drop Kretext, re-add
                    ' Kretext at 50, copy Dummy back, then drop Dummy. The order matters: the data
                    ' must be copied out before the drop and copied back before Dummy is dropped.
                    ' The old width was under 50, so copied values fit both columns.
                    For nFld = 1 To 8
                        Select Case nFld

                            Case 1
                                sAction = "Adding field"
                                strColumnName = "Dummy"

                                If g_nDatabaseType = DatabaseType.Access Then
                                    strSQL = "ALTER TABLE MLK005 ADD COLUMN Dummy TEXT(50);"
                                Else
                                    strSQL = "ALTER TABLE dbo.MLK005 ADD Dummy [NVARCHAR](50);"
                                End If

                            Case 2
                                sAction = "Updating field"

                                If g_nDatabaseType = DatabaseType.Access Then
                                    strSQL = "UPDATE DISTINCTROW MLK005 SET MLK005.Dummy = MLK005.Kretext;"
                                Else
                                    strSQL = "UPDATE MLK005 SET MLK005.Dummy = MLK005.Kretext;"
                                End If

                            ' Clearing strSQL stops the guard below from running the previous
                            ' UPDATE a second time in this pass.
                            Case 3
                                strSQL = ""

                            Case 4
                                sAction = "Deleting Field"
                                strColumnName = "Kretext"
                                ' The DROP COLUMN text is identical for both database types, so no
                                ' dialect branch is needed.
                                strSQL = "ALTER TABLE MLK005 DROP COLUMN Kretext;"

                            Case 5
                                sAction = "Adding Field"

                                If g_nDatabaseType = DatabaseType.Access Then
                                    strSQL = "ALTER TABLE MLK005 ADD COLUMN Kretext TEXT(50);"
                                Else
                                    strSQL = "ALTER TABLE dbo.MLK005 ADD Kretext [NVARCHAR](50);"
                                End If

                            Case 6
                                sAction = "Updating Field"

                                If g_nDatabaseType = DatabaseType.Access Then
                                    strSQL = "UPDATE DISTINCTROW MLK005 SET MLK005.Kretext = MLK005.Dummy;"
                                Else
                                    strSQL = "UPDATE MLK005 SET MLK005.Kretext = MLK005.Dummy;"
                                End If

                            Case 7
                                sAction = "Deleting Field"
                                strColumnName = "Dummy"
                                strSQL = "ALTER TABLE MLK005 DROP COLUMN Dummy;"

                            ' Case 8 clears strSQL as well, so the last pass executes nothing.
                            Case 8
                                strSQL = ""

                            Case Else
                                Exit For

                        End Select

                        If Len(strSQL) > 0 Then
                            BLLDF.ExecuteSQL(1, strSQL)
                        End If

                    Next nFld
                End If

                ' This part runs whether or not the rebuild happened. It depends only on the
                ' MLK005 table being present.
                strTableName = "MLK005"
                strColumnName = "KreInfo"

                Rows = SchemaTableT.Select("TABLE_NAME = '" & strTableName & "' AND COLUMN_NAME = '" & strColumnName & "'")
                bAdd = (Rows.Length <= 0)

                If bAdd Then
                    If g_nDatabaseType = DatabaseType.Access Then
                        strSQL = "ALTER TABLE [" & strTableName & "] ADD COLUMN [" & strColumnName & "] TEXT(50);"
                    Else
                        strSQL = "ALTER TABLE [dbo].[" & strTableName & "] ADD [" & strColumnName & "] [nvarchar](50);"
                    End If

                    BLLDF.ExecuteSQL(1, strSQL)
                End If

                ' For ReservedInvoice only the column row is looked up, not the table itself. A
                ' missing table therefore also leads to the ALTER statement.
                strTableName = "ReservedInvoice"
                strColumnName = "KreInfo"

                Rows = SchemaTableT.Select("TABLE_NAME = '" & strTableName & "' AND COLUMN_NAME = '" & strColumnName & "'")
                bAdd = (Rows.Length <= 0)

                If bAdd Then
                    If g_nDatabaseType = DatabaseType.Access Then
                        strSQL = "ALTER TABLE [" & strTableName & "] ADD COLUMN [" & strColumnName & "] TEXT(50);"
                    Else
                        strSQL = "ALTER TABLE [dbo].[" & strTableName & "] ADD [" & strColumnName & "] [nvarchar](50);"
                    End If

                    BLLDF.ExecuteSQL(1, strSQL)
                End If
            End If


            Check31 = True
        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Adds an integer Krewizard column to MLK005 and fills it from [PW Details].[Key]. Both steps
    ''' happen only when the column was missing, so existing values are never overwritten.
    ''' </summary>
    Private Function Check30() As Boolean

        Try

            Dim Rows As DataRow()

            Dim strTableName As String
            Dim strColumnName As String
            Dim nVersion As String
            Dim bAdd As Boolean
            Dim nFld As Integer
            Dim sAction As String
            Dim strTab As String
            Dim strSQL As String

            strTableName = "MLK005"
            nVersion = "30"

            Rows = SchemaTableT.Select("TABLE_NAME = '" & strTableName & "'")

            If Rows.Length > 0 Then
                Err.Number = 0
                Rows = SchemaTableT.Select("TABLE_NAME = '" & strTableName & "' AND COLUMN_NAME = '" & "Krewizard" & "'")
                bAdd = (Rows.Length <= 0)

                If bAdd Then
                    sAction = "Adding field"


                    Err.Number = 0
                    ' Re-evaluates the same Rows result, so this inner condition matches the outer
                    ' one.
                    bAdd = (Rows.Length <= 0)

                    If bAdd Then
                        If g_nDatabaseType = DatabaseType.Access Then
                            strSQL = "ALTER TABLE MLK005 ADD COLUMN Krewizard LONG;"
                        Else
                            strSQL = "ALTER TABLE dbo.MLK005 ADD Krewizard [INT];"
                        End If

                        BLLDF.ExecuteSQL(1, strSQL)
                    End If

                    sAction = "Updating field"
                    strColumnName = "Krewizard"

                    ' Jet puts the join before SET. Rows are matched on both Krevoucher and
                    ' Kresupnum.
                    If g_nDatabaseType = DatabaseType.Access Then
                        strSQL = "UPDATE [PW Details] INNER JOIN MLK005 ON ([PW " & _
                                "Details].Krevoucher = MLK005.Krevoucher) AND " & _
                                "([PW Details].Kresupnum = MLK005.Kresupnum) SET " & _
                                "MLK005.Krewizard= [PW Details].[Key];"
                    Else
                        ' SQL Server needs UPDATE ... SET ... FROM with the join. MLK005 rows with
                        ' no matching [PW Details] pair keep a null Krewizard.
                        strSQL = "UPDATE MLK005 SET MLK005.Krewizard = [PW Details].[Key] " & _
                                "FROM MLK005 INNER JOIN [PW Details] ON ([PW " & _
                                "Details].Krevoucher = MLK005.Krevoucher) AND " & _
                                "([PW Details].Kresupnum = MLK005.Kresupnum);"
                    End If

                    BLLDF.ExecuteSQL(1, strSQL)

                End If
            End If

            Check30 = True
        Catch ex As Exception
        End Try

    End Function


    ''' <summary>
    ''' Adds a 50-character Bkgtext1 text column to MLG005 and MLG005T. Each table is checked on its
    ''' own, so one may gain the column while the other already has it or is absent.
    ''' </summary>
    Private Function Check28() As Boolean

        Try

            Dim Rows As DataRow()

            Dim strTableName As String
            Dim strColumnName As String
            Dim nVersion As String
            Dim bAdd As Boolean
            Dim nFld As Integer
            Dim sAction As String
            Dim sSQL As String

            nVersion = "28"

            ' Pass 1 handles MLG005 and pass 2 handles MLG005T. The table name is concatenated
            ' without brackets, which works because neither name contains spaces.
            For nFld = 1 To 2
                If nFld = 1 Then
                    strTableName = "MLG005"
                Else
                    strTableName = "MLG005T"
                End If

                Rows = SchemaTableT.Select("TABLE_NAME = '" & strTableName & "'")

                If Rows.Length > 0 Then
                    Err.Number = 0
                    Rows = SchemaTableT.Select("TABLE_NAME = '" & strTableName & "' AND COLUMN_NAME = '" & "Bkgtext1" & "'")
                    bAdd = (Rows.Length <= 0)

                    If bAdd Then
                        Err.Number = 0
                        sAction = "Adding field"

                        If g_nDatabaseType = DatabaseType.Access Then
                            sSQL = "ALTER TABLE " & strTableName & " ADD COLUMN Bkgtext1 TEXT(50);"
                        Else
                            sSQL = "ALTER TABLE dbo." & strTableName & " ADD Bkgtext1 [NVARCHAR](50);"
                        End If

                        BLLDF.ExecuteSQL(1, sSQL)
                    End If
                End If
            Next nFld

            Check28 = True
        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Adds a 10-character Bkgvoucher1 text column to MLG005 and MLG005T, then copies Bkgvoucher
    ''' into it as text wherever Bkgvoucher1 is still null or empty.
    ''' </summary>
    Private Function Check29() As Boolean

        Try

            Dim Rows As DataRow()

            Dim strTableName As String
            Dim strColumnName As String
            Dim nVersion As String
            Dim bAdd As Boolean
            Dim nFld As Integer
            Dim sAction As String
            Dim sSQL As String

            nVersion = "29"

            For nFld = 1 To 2
                If nFld = 1 Then
                    strTableName = "MLG005"
                Else
                    strTableName = "MLG005T"
                End If

                Rows = SchemaTableT.Select("TABLE_NAME = '" & strTableName & "'")

                If Rows.Length > 0 Then
                    Err.Number = 0
                    Rows = SchemaTableT.Select("TABLE_NAME = '" & strTableName & "' AND COLUMN_NAME = '" & "Bkgvoucher1" & "'")
                    bAdd = (Rows.Length <= 0)

                    If bAdd Then
                        Err.Number = 0
                        sAction = "Adding field"

                        If g_nDatabaseType = DatabaseType.Access Then
                            sSQL = "ALTER TABLE " & strTableName & " ADD COLUMN Bkgvoucher1 TEXT(10);"
                        Else
                            sSQL = "ALTER TABLE dbo." & strTableName & " ADD Bkgvoucher1 [NVARCHAR](10);"
                        End If

                        BLLDF.ExecuteSQL(1, sSQL)
                    End If
                End If
            Next nFld

            ' The backfill sits outside the loop and the bAdd test, so it runs on every call. Its
            ' WHERE clause only touches blank rows, so values already present are kept.
            sAction = "Updating field"
            strColumnName = "Bkgvoucher1"

            If g_nDatabaseType = DatabaseType.Access Then
                ' Jet's Format with "@" turns the Bkgvoucher value into text before it is
                ' assigned.
                sSQL = "UPDATE MLG005T SET MLG005T.Bkgvoucher1 = Format(MLG005T.[Bkgvoucher],'@') WHERE (((MLG005T.Bkgvoucher1) Is Null Or (MLG005T.Bkgvoucher1)=''));"
            Else
                ' SQL Server's CONVERT to NVARCHAR(10) does the same conversion, and its length
                ' matches the new column.
                sSQL = "UPDATE MLG005T SET MLG005T.Bkgvoucher1 = CONVERT(NVARCHAR(10), MLG005T.[Bkgvoucher]) WHERE (((MLG005T.Bkgvoucher1) Is Null Or (MLG005T.Bkgvoucher1)=''));"
            End If
            BLLDF.ExecuteSQL(1, sSQL)

            ' Same backfill for MLG005, run after MLG005T. It assumes both tables carry Bkgvoucher
            ' and Bkgvoucher1.
            If g_nDatabaseType = DatabaseType.Access Then
                sSQL = "UPDATE MLG005 SET MLG005.Bkgvoucher1 = Format(MLG005.[Bkgvoucher],'@') WHERE (((MLG005.Bkgvoucher1) Is Null Or (MLG005.Bkgvoucher1)=''));"
            Else
                sSQL = "UPDATE MLG005 SET MLG005.Bkgvoucher1 = CONVERT(NVARCHAR(10), MLG005.[Bkgvoucher]) WHERE (((MLG005.Bkgvoucher1) Is Null Or (MLG005.Bkgvoucher1)=''));"
            End If
            BLLDF.ExecuteSQL(1, sSQL)

            Check29 = True
        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Adds VattextB, Vattext2B and Vattext3B, each 30-character text, to MLG004.
    ''' </summary>
    Private Function Check27() As Boolean

        Try

            Dim Rows As DataRow()

            Dim strTableName As String
            Dim strColumnName As String
            Dim nVersion As String
            Dim bAdd As Boolean
            Dim sAction As String
            Dim strSQL As String

            strTableName = "MLG004"
            nVersion = "27"

            Rows = SchemaTableT.Select("TABLE_NAME = 'MLG004'")

            If Rows.Length > 0 Then
                Err.Number = 0
                ' Only VattextB is tested. If it exists, none of the three columns are added; if
                ' it is missing, all three ALTER statements run.
                Rows = SchemaTableT.Select("TABLE_NAME = '" & strTableName & "' AND COLUMN_NAME = '" & "VattextB" & "'")
                bAdd = (Rows.Length <= 0)

                If bAdd Then
                    Err.Number = 0
                    sAction = "Adding field"

                    If g_nDatabaseType = DatabaseType.Access Then
                        strSQL = "ALTER TABLE MLG004 ADD COLUMN VattextB TEXT(30);"
                    Else
                        strSQL = "ALTER TABLE dbo.MLG004 ADD VattextB [NVARCHAR](30);"
                    End If

                    BLLDF.ExecuteSQL(1, strSQL)

                    ' Each column gets its own ALTER statement and execution. If one throws, the
                    ' later ones do not run and the function returns False.
                    If g_nDatabaseType = DatabaseType.Access Then
                        strSQL = "ALTER TABLE MLG004 ADD COLUMN Vattext2B TEXT(30);"
                    Else
                        strSQL = "ALTER TABLE dbo.MLG004 ADD Vattext2B [NVARCHAR](30);"
                    End If

                    BLLDF.ExecuteSQL(1, strSQL)

                    If g_nDatabaseType = DatabaseType.Access Then
                        strSQL = "ALTER TABLE MLG004 ADD COLUMN Vattext3B TEXT(30);"
                    Else
                        strSQL = "ALTER TABLE dbo.MLG004 ADD Vattext3B [NVARCHAR](30);"
                    End If

                    BLLDF.ExecuteSQL(1, strSQL)

                End If
            End If


            Check27 = True
        Catch ex As Exception
        End Try

    End Function


    ''' <summary>
    ''' Adds Vatdate2 (date) and Vatpercent2 (floating point) to MLG004.
    ''' </summary>
    Private Function Check26() As Boolean

        Try

            Dim Rows As DataRow()

            Dim strTableName As String
            Dim strColumnName As String
            Dim nVersion As String
            Dim bAdd As Boolean
            Dim sAction As String
            Dim strSQL As String

            strTableName = "MLG004"
            nVersion = "26"

            Rows = SchemaTableT.Select("TABLE_NAME = 'MLG004'")

            If Rows.Length > 0 Then
                Err.Number = 0
                ' The presence of Vatdate2 alone decides whether both columns are added.
                Rows = SchemaTableT.Select("TABLE_NAME = '" & strTableName & "' AND COLUMN_NAME = '" & "Vatdate2" & "'")
                bAdd = (Rows.Length <= 0)

                If bAdd Then
                    Err.Number = 0
                    sAction = "Adding field"

                    If g_nDatabaseType = DatabaseType.Access Then
                        strSQL = "ALTER TABLE MLG004 ADD COLUMN Vatdate2 DATE;"
                    Else
                        strSQL = "ALTER TABLE dbo.MLG004 ADD Vatdate2 [DATETIME];"
                    End If

                    BLLDF.ExecuteSQL(1, strSQL)

                    If g_nDatabaseType = DatabaseType.Access Then
                        ' Jet DOUBLE and SQL Server FLOAT are both 8-byte floating point types.
                        strSQL = "ALTER TABLE MLG004 ADD COLUMN Vatpercent2 DOUBLE;"
                    Else
                        strSQL = "ALTER TABLE dbo.MLG004 ADD Vatpercent2 [FLOAT];"
                    End If

                    BLLDF.ExecuteSQL(1, strSQL)

                End If
            End If


            Check26 = True
        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Widens MLS001.SupName to 50 characters with the same Dummy-based rebuild as Check31.
    ''' </summary>
    Private Function Check25() As Boolean

        Try

            Dim Rows As DataRow()

            Dim strTableName As String
            Dim strColumnName As String
            Dim nVersion As String
            Dim bAdd As Boolean
            Dim nFld As Integer
            Dim nLen As Integer
            Dim sAction As String
            Dim strSQL As String

            strTableName = "MLS001"
            nVersion = "25"

            Rows = SchemaTableT.Select("TABLE_NAME = 'MLS001'")

            If Rows.Length > 0 Then
                Rows = SchemaTableT.Select("TABLE_NAME = 'MLS001' AND COLUMN_NAME = 'SupName'")

                If Rows.Length > 0 Then
                    nLen = Rows(0).Item("CHARACTER_MAXIMUM_LENGTH")
                End If

                ' For example, SupName at 35 characters gives 35 < 50 and a rebuild; at 50 or more
                ' nothing happens.
                bAdd = (nLen < 50)

                If bAdd Then
                    ' Add Dummy, copy SupName into it, drop SupName, re-add it at 50, copy back,
                    ' drop Dummy. Cases 3 and 8 clear strSQL so nothing runs on those passes.
                    For nFld = 1 To 8
                        Select Case nFld

                            Case 1
                                sAction = "Adding field"
                                strColumnName = "Dummy"

                                If g_nDatabaseType = DatabaseType.Access Then
                                    strSQL = "ALTER TABLE MLS001 ADD COLUMN Dummy TEXT(50);"
                                Else
                                    strSQL = "ALTER TABLE dbo.MLS001 ADD Dummy [NVARCHAR](50);"
                                End If

                            Case 2
                                sAction = "Updating field"

                                ' The Access form uses Jet's DISTINCTROW keyword. The SQL Server
                                ' form is a plain UPDATE over every row.
                                If g_nDatabaseType = DatabaseType.Access Then
                                    strSQL = "UPDATE DISTINCTROW MLS001 SET MLS001.Dummy = MLS001.SupName;"
                                Else
                                    strSQL = "UPDATE MLS001 SET MLS001.Dummy = MLS001.SupName;"
                                End If

                            Case 3
                                strSQL = ""

                            Case 4
                                sAction = "Deleting Field"
                                strColumnName = "SupName"
                                strSQL = "ALTER TABLE MLS001 DROP COLUMN SupName;"

                            Case 5
                                sAction = "Adding Field"

                                If g_nDatabaseType = DatabaseType.Access Then
                                    strSQL = "ALTER TABLE MLS001 ADD COLUMN SupName TEXT(50);"
                                Else
                                    strSQL = "ALTER TABLE dbo.MLS001 ADD SupName [NVARCHAR](50);"
                                End If

                            Case 6
                                sAction = "Updating Field"

                                If g_nDatabaseType = DatabaseType.Access Then
                                    strSQL = "UPDATE DISTINCTROW MLS001 SET MLS001.SupName = MLS001.Dummy;"
                                Else
                                    strSQL = "UPDATE MLS001 SET MLS001.SupName = MLS001.Dummy;"
                                End If

                            Case 7
                                sAction = "Deleting Field"
                                strColumnName = "Dummy"
                                strSQL = "ALTER TABLE MLS001 DROP COLUMN Dummy;"

                            Case 8
                                strSQL = ""

                            Case Else
                                Exit For

                        End Select

                        If Len(strSQL) > 0 Then
                            BLLDF.ExecuteSQL(1, strSQL)
                        End If

                    Next nFld
                End If
            End If


            Check25 = True
        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Removes the KreSH column from MLK005 if present. A second run finds no such column and does
    ''' nothing.
    ''' </summary>
    Private Function Check24() As Boolean

        Try


            Dim Rows As DataRow()

            Dim strTableName As String
            Dim strColumnName As String
            Dim nVersion As String
            Dim bAdd As Boolean
            Dim sAction As String
            Dim strSQL As String

            Rows = SchemaTableT.Select("TABLE_NAME = 'MLK005'")

            If Rows.Length > 0 Then
                Rows = SchemaTableT.Select("TABLE_NAME = 'MLK005' AND COLUMN_NAME = 'KreSH'")
                ' bAdd here means "the column exists", the reverse of the other checks, because
                ' this step deletes.
                bAdd = (Rows.Length > 0)

                If bAdd Then
                    strSQL = "ALTER TABLE MLK005 DROP COLUMN KreSH;"
                    BLLDF.ExecuteSQL(1, strSQL)
                End If
            End If

            Check24 = True
        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Widens MLK005.Krevouchersup to 20 characters through a temporary DummyVS column, using the
    ''' same eight-pass rebuild as Check25 and Check31.
    ''' </summary>
    Private Function Check23() As Boolean

        Try

            Dim Rows As DataRow()

            Dim strTableName As String
            Dim strColumnName As String
            Dim nVersion As String
            Dim bAdd As Boolean
            Dim nFld As Integer
            Dim nLen As Integer
            Dim sAction As String
            Dim strSQL As String

            strTableName = "MLK005"
            nVersion = "23"

            Rows = SchemaTableT.Select("TABLE_NAME = 'MLK005'")

            If Rows.Length > 0 Then
                Rows = SchemaTableT.Select("TABLE_NAME = 'MLK005' AND COLUMN_NAME = 'Krevouchersup'")

                If Rows.Length > 0 Then
                    nLen = Rows(0).Item("CHARACTER_MAXIMUM_LENGTH")
                End If

                ' For example, a width of 15 gives 15 < 20 and a rebuild; once the width is 20 the
                ' step is skipped.
                bAdd = (nLen < 20)

                If bAdd Then
                    ' The Case Else also clears strSQL before leaving, but it is never reached
                    ' with the range fixed at 1 to 8.
                    For nFld = 1 To 8
                        Select Case nFld

                            Case 1
                                sAction = "Adding field"
                                strColumnName = "DummyVS"

                                If g_nDatabaseType = DatabaseType.Access Then
                                    strSQL = "ALTER TABLE MLK005 ADD COLUMN DummyVS TEXT(20);"
                                Else
                                    strSQL = "ALTER TABLE dbo.MLK005 ADD DummyVS [NVARCHAR](20);"
                                End If

                            Case 2
                                sAction = "Updating field"

                                If g_nDatabaseType = DatabaseType.Access Then
                                    strSQL = "UPDATE DISTINCTROW MLK005 SET MLK005.DummyVS = MLK005.Krevouchersup;"
                                Else
                                    strSQL = "UPDATE MLK005 SET MLK005.DummyVS = MLK005.Krevouchersup;"
                                End If

                            Case 3
                                strSQL = ""

                            Case 4
                                sAction = "Deleting Field"
                                strColumnName = "Krevouchersup"
                                strSQL = "ALTER TABLE MLK005 DROP COLUMN Krevouchersup;"

                            Case 5
                                sAction = "Adding Field"

                                If g_nDatabaseType = DatabaseType.Access Then
                                    strSQL = "ALTER TABLE MLK005 ADD COLUMN Krevouchersup TEXT(20);"
                                Else
                                    strSQL = "ALTER TABLE dbo.MLK005 ADD Krevouchersup [NVARCHAR](20);"
                                End If

                            Case 6
                                sAction = "Updating Field"

                                If g_nDatabaseType = DatabaseType.Access Then
                                    strSQL = "UPDATE DISTINCTROW MLK005 SET MLK005.Krevouchersup = MLK005.DummyVS;"
                                Else
                                    strSQL = "UPDATE MLK005 SET MLK005.Krevouchersup = MLK005.DummyVS;"
                                End If

                            Case 7
                                sAction = "Deleting Field"
                                strColumnName = "DummyVS"
                                strSQL = "ALTER TABLE MLK005 DROP COLUMN DummyVS;"

                            Case 8
                                strSQL = ""

                            Case Else
                                strSQL = ""
                                Exit For

                        End Select

                        If Len(strSQL) > 0 Then
                            BLLDF.ExecuteSQL(1, strSQL)
                        End If

                    Next nFld
                End If
            End If


            Check23 = True
        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Adds eight 10-character text columns to MLK005: KreCC1 to KreCC4 and KreCO1 to KreCO4.
    ''' </summary>
    Private Function Check22() As Boolean

        Try

            Dim Rows As DataRow()

            Dim strTableName As String
            Dim strColumnName As String
            Dim nVersion As String
            Dim bAdd As Boolean
            Dim nFld As Integer
            Dim sAction As String
            Dim strSQL As String

            nVersion = "22" : strTableName = "MLK005"

            Rows = SchemaTableT.Select("TABLE_NAME = 'MLK005'")

            If Rows.Length > 0 Then
                Err.Number = 0
                ' Only KreCC1 is tested. Its absence is taken to mean that all eight columns are
                ' missing.
                Rows = SchemaTableT.Select("TABLE_NAME = 'MLK005' AND COLUMN_NAME = '" & "KreCC1" & "'")
                bAdd = (Rows.Length <= 0)

                If bAdd Then
                    Err.Number = 0
                    sAction = "Adding field"

                    For nFld = 1 To 4

                        ' Format with an empty format string gives the plain digit, so the names
                        ' run from KreCC1/KreCO1 to KreCC4/KreCO4.
                        Dim strCCF As String = "KreCC" & Format(nFld, "")
                        Dim strCOF As String = "KreCO" & Format(nFld, "")

                        ' Single-line If/Else picks the dialect. The two ALTER statements per pass
                        ' run in order KreCC then KreCO.
                        If g_nDatabaseType = DatabaseType.Access Then strSQL = "ALTER TABLE MLK005 ADD COLUMN " & strCCF & " TEXT(10) " Else strSQL = "ALTER TABLE dbo.MLK005 ADD " & strCCF & " [NVARCHAR](10);"
                        BLLDF.ExecuteSQL(1, strSQL)

                        If g_nDatabaseType = DatabaseType.Access Then strSQL = "ALTER TABLE MLK005 ADD COLUMN " & strCOF & " TEXT(10) " Else strSQL = "ALTER TABLE dbo.MLK005 ADD " & strCOF & " [NVARCHAR](10);"
                        BLLDF.ExecuteSQL(1, strSQL)

                    Next nFld

                End If
            End If


            Check22 = True
        Catch ex As Exception
        End Try

    End Function


    ''' <summary>
    ''' Widens MLS001.Supvatcat to 4 characters in place with ALTER COLUMN, keeping its data.
    ''' </summary>
    Private Function Check20() As Boolean

        Try

            Dim Rows As DataRow()

            Dim strTableName As String
            Dim strColumnName As String = ""
            Dim nVersion As String
            Dim bAdd As Boolean
            Dim nLen As Integer
            Dim sAction As String
            Dim strSQL As String = ""

            strTableName = "MLS001"
            nVersion = "20"

            Rows = SchemaTableT.Select("TABLE_NAME = 'MLS001'")

            If Rows.Length > 0 Then
                Rows = SchemaTableT.Select("TABLE_NAME = 'MLS001' AND COLUMN_NAME = 'Supvatcat'")

                If Rows.Length > 0 Then
                    nLen = Rows(0).Item("CHARACTER_MAXIMUM_LENGTH")
                End If

                ' For example, a width of 2 gives 2 < 4 and the column is altered; at 4 or more
                ' nothing runs.
                bAdd = (nLen < 4)

                If bAdd Then

                    ' Unlike the other checks, this one tests for SQL Server explicitly. For any
                    ' other database type strSQL keeps its initial "" when it is executed.
                    If g_nDatabaseType = DatabaseType.Access Then
                        strSQL = "ALTER TABLE MLS001 ALTER COLUMN Supvatcat TEXT(4);"
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer Then
                        strSQL = "ALTER TABLE dbo.MLS001 ALTER COLUMN Supvatcat [NVARCHAR](4)"
                    End If

                    BLLDF.ExecuteSQL(1, strSQL)
                End If
            End If

            Check20 = True
        Catch ex As Exception

        End Try

    End Function

End Class
