' Updates the database table structure by checking for columns and adding any that are missing,
' and by deleting old rows from MLCTF. RunTableStructure is the dispatcher. It compares the stored
' old version string with the current one and, only when the old one is lower, calls the step
' whose name it is given. GetStructureName supplies those step names by index.
' RunTableStructureAlways runs a fixed set of steps with no version check, some of them gated by
' the bYesCust and bYesSupp flags. Each step picks its SQL dialect from g_nDatabaseType, where 0
' is Access, sends its statements through BLLDF, and detects a column either by a trial SELECT or
' by a lookup in dtColumns.
Partial Public Class ctsCRM

#Region "Change Structures"
    ''' <summary>
    ''' Adds FollowUp, CampaignID, CampaignStatus and seven MailChimp columns to Campaign, and Done
    ''' to CampaignRelation, each only if absent. Every block follows the same pattern: a trial
    ''' SELECT of the column, a Nothing test on the result, then an ALTER TABLE in the dialect
    ''' chosen by g_nDatabaseType. Because of On Error Resume Next, the function reaches its last
    ''' line whether or not a SELECT or ALTER failed.
    ''' </summary>
    Private Function CheckTblStruc56() As Boolean
        Dim sSql As String = String.Empty
        Dim data As DataView = Nothing
        Dim dataStr As Boolean = False

        ' A failing statement is skipped and execution goes on with the next line. This is what
        ' lets the trial SELECTs act as column probes instead of stopping the function.
        On Error Resume Next
        CheckTblStruc56 = False
        '12.02.10
        '<---- 28.07.10--->
        sSql = "SELECT [Campaign].[FollowUp] FROM [Campaign] "
        ' If the column is missing, the SELECT fails. Whether ExecuteDataTable throws or returns
        ' Nothing, the .DefaultView step raises an error, so the assignment is skipped and data
        ' keeps the Nothing it held before. That makes the test below True.
        data = BLLDF.ExecuteDataTable(1, sSql).DefaultView
        dataStr = (data Is Nothing)
        sSql = ""
        ' Drops the error raised by a failed probe before the ALTER runs, so Err starts empty for
        ' each statement.
        Err.Clear()
        If dataStr = True Then
            ' Type 0 takes Access syntax, where the new BIT column is nullable with default 0.
            ' Type 1 adds it as NOT NULL DEFAULT 0 under dbo, which fills existing rows with 0.
            If g_nDatabaseType = 0 Then
                sSql = "ALTER TABLE Campaign ADD FollowUp BIT DEFAULT 0 NULL;"
            ElseIf g_nDatabaseType = 1 Then
                sSql = "ALTER TABLE dbo.Campaign ADD FollowUp [BIT] NOT NULL DEFAULT 0"
            End If
            BLLDF.ExecuteSQL(1, sSql)
            Err.Clear()
        End If
        ' Resetting data before the next probe is required. If it still held the previous view, a
        ' failed SELECT would leave that view in place and the missing column would go undetected.
        data = Nothing

        ' CampaignRelation.Done is probed and added exactly as Campaign.FollowUp is above, with
        ' the same BIT types and defaults.
        sSql = "SELECT [CampaignRelation].[Done] FROM [CampaignRelation] "
        data = BLLDF.ExecuteDataTable(1, sSql).DefaultView
        dataStr = (data Is Nothing)
        sSql = ""
        Err.Clear()
        If dataStr = True Then
            If g_nDatabaseType = 0 Then
                sSql = "ALTER TABLE CampaignRelation ADD Done BIT DEFAULT 0 NULL;"
            ElseIf g_nDatabaseType = 1 Then
                sSql = "ALTER TABLE dbo.CampaignRelation ADD Done [BIT] NOT NULL DEFAULT 0"
            End If
            BLLDF.ExecuteSQL(1, sSql)
            Err.Clear()
        End If
        data = Nothing
        '<---- 28.07.10--->
        sSql = "SELECT [Campaign].[CampaignID] FROM [Campaign] "
        ' CampaignID is LONG for Access and INT for the other type; both are 32-bit integers.
        data = BLLDF.ExecuteDataTable(1, sSql).DefaultView
        dataStr = (data Is Nothing)
        sSql = ""
        Err.Clear()
        If dataStr = True Then
            If g_nDatabaseType = 0 Then
                sSql = "ALTER TABLE Campaign ADD CampaignID LONG;"
            ElseIf g_nDatabaseType = 1 Then
                sSql = "ALTER TABLE dbo.Campaign ADD CampaignID INT"
            End If
            BLLDF.ExecuteSQL(1, sSql)
            Err.Clear()
        End If
        data = Nothing
        ' The MailChimp text columns use the same VARCHAR length on both database types: 20 for
        ' MailChimpWebID and 50 for the others.
        sSql = "SELECT [Campaign].[MailChimpID] FROM [Campaign] "
        data = BLLDF.ExecuteDataTable(1, sSql).DefaultView
        dataStr = (data Is Nothing)
        sSql = ""
        Err.Clear()
        If dataStr = True Then
            If g_nDatabaseType = 0 Then
                sSql = "ALTER TABLE [Campaign] ADD MailChimpID VARCHAR(50);"
            ElseIf g_nDatabaseType = 1 Then
                sSql = "ALTER TABLE dbo.[Campaign] ADD MailChimpID VARCHAR(50)"
            End If
            BLLDF.ExecuteSQL(1, sSql)
            Err.Clear()
        End If
        data = Nothing
        ' CampaignStatus is an integer column, unlike the text columns around it: LONG for Access
        ' and INT otherwise.
        sSql = "SELECT [Campaign].[CampaignStatus] FROM [Campaign] "
        data = BLLDF.ExecuteDataTable(1, sSql).DefaultView
        dataStr = (data Is Nothing)
        sSql = ""
        Err.Clear()
        If dataStr = True Then
            If g_nDatabaseType = 0 Then
                sSql = "ALTER TABLE [Campaign] ADD CampaignStatus LONG;"
            ElseIf g_nDatabaseType = 1 Then
                sSql = "ALTER TABLE dbo.[Campaign] ADD CampaignStatus INT"
            End If
            BLLDF.ExecuteSQL(1, sSql)
            Err.Clear()
        End If
        data = Nothing

        '14.08.10

        sSql = "SELECT [Campaign].[MailChimpSubject] FROM [Campaign] "
        data = BLLDF.ExecuteDataTable(1, sSql).DefaultView
        dataStr = (data Is Nothing)
        sSql = ""
        Err.Clear()
        If dataStr = True Then
            If g_nDatabaseType = 0 Then
                sSql = "ALTER TABLE [Campaign] ADD MailChimpSubject VARCHAR(50);"
            ElseIf g_nDatabaseType = 1 Then
                sSql = "ALTER TABLE dbo.[Campaign] ADD MailChimpSubject VARCHAR(50)"
            End If
            BLLDF.ExecuteSQL(1, sSql)
            Err.Clear()
        End If
        data = Nothing
        sSql = "SELECT [Campaign].[MailChimpListID] FROM [Campaign] "
        data = BLLDF.ExecuteDataTable(1, sSql).DefaultView
        dataStr = (data Is Nothing)
        sSql = ""
        Err.Clear()
        If dataStr = True Then
            If g_nDatabaseType = 0 Then
                sSql = "ALTER TABLE [Campaign] ADD MailChimpListID VARCHAR(50);"
            ElseIf g_nDatabaseType = 1 Then
                sSql = "ALTER TABLE dbo.[Campaign] ADD MailChimpListID VARCHAR(50)"
            End If
            BLLDF.ExecuteSQL(1, sSql)
            Err.Clear()
        End If
        data = Nothing
        sSql = "SELECT [Campaign].[MailChimpListName] FROM [Campaign] "
        data = BLLDF.ExecuteDataTable(1, sSql).DefaultView
        dataStr = (data Is Nothing)
        sSql = ""
        Err.Clear()
        If dataStr = True Then
            If g_nDatabaseType = 0 Then
                sSql = "ALTER TABLE [Campaign] ADD MailChimpListName VARCHAR(50);"
            ElseIf g_nDatabaseType = 1 Then
                sSql = "ALTER TABLE dbo.[Campaign] ADD MailChimpListName VARCHAR(50)"
            End If
            BLLDF.ExecuteSQL(1, sSql)
            Err.Clear()
        End If
        data = Nothing
        sSql = "SELECT [Campaign].[MailChimpWebID] FROM [Campaign] "
        data = BLLDF.ExecuteDataTable(1, sSql).DefaultView
        dataStr = (data Is Nothing)
        sSql = ""
        Err.Clear()
        If dataStr = True Then
            If g_nDatabaseType = 0 Then
                sSql = "ALTER TABLE [Campaign] ADD MailChimpWebID VARCHAR(20);"
            ElseIf g_nDatabaseType = 1 Then
                sSql = "ALTER TABLE dbo.[Campaign] ADD MailChimpWebID VARCHAR(20)"
            End If
            BLLDF.ExecuteSQL(1, sSql)
            Err.Clear()
        End If
        data = Nothing
        sSql = "SELECT [Campaign].[MailChimpFromName] FROM [Campaign] "
        data = BLLDF.ExecuteDataTable(1, sSql).DefaultView
        dataStr = (data Is Nothing)
        sSql = ""
        Err.Clear()
        If dataStr = True Then
            If g_nDatabaseType = 0 Then
                sSql = "ALTER TABLE [Campaign] ADD MailChimpFromName VARCHAR(50);"
            ElseIf g_nDatabaseType = 1 Then
                sSql = "ALTER TABLE dbo.[Campaign] ADD MailChimpFromName VARCHAR(50)"
            End If
            BLLDF.ExecuteSQL(1, sSql)
            Err.Clear()
        End If
        data = Nothing
        sSql = "SELECT [Campaign].[MailChimpFromEmail] FROM [Campaign] "
        data = BLLDF.ExecuteDataTable(1, sSql).DefaultView
        dataStr = (data Is Nothing)
        sSql = ""
        Err.Clear()
        If dataStr = True Then
            If g_nDatabaseType = 0 Then
                sSql = "ALTER TABLE [Campaign] ADD MailChimpFromEmail VARCHAR(50);"
            ElseIf g_nDatabaseType = 1 Then
                sSql = "ALTER TABLE dbo.[Campaign] ADD MailChimpFromEmail VARCHAR(50)"
            End If
            BLLDF.ExecuteSQL(1, sSql)
            Err.Clear()
        End If
        ' Reached even after errors, so True means the sequence of probes finished, not that every
        ' column now exists.
        CheckTblStruc56 = True
        '<---- 02.08.2010
    End Function

#End Region

#Region "Run Table Structures"
    ''' <summary>
    ''' Maps a zero-based position to a step name that RunTableStructure dispatches on, so a caller
    ''' can walk the steps by index. CheckTblStruc34, 35, 38, 39, 41 and 61 are not listed here;
    ''' RunTableStructureAlways calls them instead. Position 39 returns CheckTblStruc28, out of
    ''' numeric order. Indices outside 0 to 64 leave the empty string set on the first line.
    ''' </summary>
    Public Function GetStructureName(nIndex As Short) As String
        GetStructureName = String.Empty
        Try
            ' Example: index 8 gives CheckTblStruc10, not CheckTblStruc9, because number 9 has no
            ' entry. Index 37 gives CheckTblStrucTurnOver.
            Select Case nIndex
                Case 0
                    GetStructureName = "CheckTblStruc1"
                Case 1
                    GetStructureName = "CheckTblStruc2"
                Case 2
                    GetStructureName = "CheckTblStruc3"
                Case 3
                    GetStructureName = "CheckTblStruc4"
                Case 4
                    GetStructureName = "CheckTblStruc5"
                Case 5
                    GetStructureName = "CheckTblStruc6"
                Case 6
                    GetStructureName = "CheckTblStruc7"
                Case 7
                    GetStructureName = "CheckTblStruc8"
                Case 8
                    GetStructureName = "CheckTblStruc10"
                Case 9
                    GetStructureName = "CheckTblStruc11"
                Case 10
                    GetStructureName = "CheckTblStruc12"
                Case 11
                    GetStructureName = "CheckTblStruc13"
                Case 12
                    GetStructureName = "CheckTblStruc14"
                Case 13
                    GetStructureName = "CheckTblStruc15"
                Case 14
                    GetStructureName = "CheckTblStruc16"
                Case 15
                    GetStructureName = "CheckTblStruc18"
                Case 16
                    GetStructureName = "CheckTblStruc19"
                Case 17
                    GetStructureName = "CheckTblStruc20"
                Case 18
                    GetStructureName = "CheckTblStruc21"
                Case 19
                    GetStructureName = "CheckTblStruc22"
                Case 20
                    GetStructureName = "CheckTblStruc23"
                Case 21
                    GetStructureName = "CheckTblStruc24"
                Case 22
                    GetStructureName = "CheckTblStruc25"
                Case 23
                    GetStructureName = "CheckTblStruc26"
                Case 24
                    GetStructureName = "CheckTblStruc27"
                Case 25
                    GetStructureName = "CheckTblStruc29"
                Case 26
                    GetStructureName = "CheckTblStruc30"
                Case 27
                    GetStructureName = "CheckTblStruc31"
                Case 28
                    GetStructureName = "CheckTblStruc32"
                Case 29
                    GetStructureName = "CheckTblStruc36"
                Case 30
                    GetStructureName = "CheckTblStruc37"
                Case 31
                    GetStructureName = "CheckTblStruc40"
                Case 32
                    GetStructureName = "CheckTblStruc42"
                Case 33
                    GetStructureName = "CheckTblStruc43"
                Case 34
                    GetStructureName = "CheckTblStruc44"
                Case 35
                    GetStructureName = "CheckTblStruc45"
                Case 36
                    GetStructureName = "CheckTblStruc47"
                Case 37
                    GetStructureName = "CheckTblStrucTurnOver"
                ' Index 38 assigns nothing, so the result stays the empty string.
                Case 38
                Case 39
                    GetStructureName = "CheckTblStruc28"
                Case 40
                    GetStructureName = "CheckTblStruc48"
                Case 41
                    GetStructureName = "CheckTblStruc49"
                Case 42
                    GetStructureName = "CheckTblStruc50"
                Case 43
                    GetStructureName = "CheckTblStruc51"
                Case 44
                    GetStructureName = "CheckTblStruc52"
                Case 45
                    GetStructureName = "CheckTblStruc53"
                Case 46
                    GetStructureName = "CheckTblStruc54"
                Case 47
                    GetStructureName = "CheckTblStruc55"
                Case 48
                    GetStructureName = "CheckTblStruc56"
                Case 49
                    GetStructureName = "CheckTblStruc57"
                Case 50
                    GetStructureName = "CheckTblStruc58"
                Case 51
                    GetStructureName = "CheckTblStruc59"
                Case 52
                    GetStructureName = "CheckTblStruc60"
                Case 53
                    GetStructureName = "CheckTblStruc62"
                Case 54
                    GetStructureName = "CheckTblStruc63"
                Case 55
                    GetStructureName = "CheckTblStruc64"
                Case 56
                    GetStructureName = "CheckTblStruc65"
                Case 57
                    GetStructureName = "CheckTblStruc66"
                Case 58
                    GetStructureName = "CheckTblStruc67"
                Case 59
                    GetStructureName = "CheckTblStruc68"
                Case 60
                    GetStructureName = "CheckTblStruc69"
                Case 61
                    GetStructureName = "CheckTblStruc70"
                Case 62
                    GetStructureName = "CheckTblStruc71"
                Case 63
                    GetStructureName = "CheckTblStruc72"
                Case 64
                    GetStructureName = "CheckTblStruc73"
            End Select
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Runs the named step only when OldVer1 is lower than CurVer1, and returns that step's Boolean
    ''' result. The result starts as True, so an unlisted name or versions that do not qualify both
    ''' yield True. The outer Try keeps exceptions from reaching the caller and returns whatever
    ''' value was set before the failure.
    ''' </summary>
    Public Function RunTableStructure(sName As String) As Boolean

        Dim tmpVer(), tmpOldVer() As String
        '14.12.10
        RunTableStructure = True
        Dim nCurVer As Integer
        Dim nOldVer As Integer

        Try
            Try
                ' The first dotted part that differs between the versions is compared. With old
                ' "0003.0001.0072" and current "0003.0001.0080", 72 < 80 and the step runs. With
                ' old "0003.0001.0072" and current "0003.0002.0010", 1 < 2 and the step runs.
                tmpVer = Split(CurVer1, ".")
                tmpOldVer = Split(OldVer1, ".")

                ' The third parts are taken first and then replaced by the first or second parts
                ' when those differ, so the highest-ranking part that differs decides. Example:
                ' old 0004.0001.0001 and current 0003.0001.0090 compare 4 with 3, so nothing runs
                ' even though 1 < 90. Equal strings give equal numbers, so nothing runs.
                nOldVer = Val(tmpOldVer(2).ToString)
                nCurVer = Val(tmpVer(2).ToString)
                If Val(tmpOldVer(0).ToString) <> Val(tmpVer(0).ToString) Then
                    nOldVer = Val(tmpOldVer(0).ToString)
                    nCurVer = Val(tmpVer(0).ToString)
                ElseIf Val(tmpOldVer(1).ToString) <> Val(tmpVer(1).ToString) Then
                    nOldVer = Val(tmpOldVer(1).ToString)
                    nCurVer = Val(tmpVer(1).ToString)
                End If
            Catch ex As Exception
                ' Reached when either string has fewer than three dot-separated parts. At that
                ' point nCurVer has not been assigned, so it is still 0 and the check below
                ' compares 0 with 0; no step runs.
                nOldVer = 0
            End Try

            ' This single test guards both the main Select and the CheckTblStruc28 block further
            ' down.
            If nOldVer < nCurVer Then

                ' Each listed name calls the parameterless function of the same name and takes its
                ' result. A name not listed falls through without a call and leaves the result
                ' True.
                Select Case sName
                    Case "CheckTblStruc1"
                        RunTableStructure = CheckTblStruc1
                    Case "CheckTblStruc2"
                        RunTableStructure = CheckTblStruc2
                    Case "CheckTblStruc3"
                        RunTableStructure = CheckTblStruc3
                    Case "CheckTblStruc4"
                        RunTableStructure = CheckTblStruc4
                    Case "CheckTblStruc5"
                        RunTableStructure = CheckTblStruc5
                    Case "CheckTblStruc6"
                        RunTableStructure = CheckTblStruc6
                    Case "CheckTblStruc7"
                        RunTableStructure = CheckTblStruc7
                    Case "CheckTblStruc8"
                        '09.02.2013
                        RunTableStructure = CheckTblStruc8
                    Case "CheckTblStruc10"
                        RunTableStructure = CheckTblStruc10
                    Case "CheckTblStruc11"
                        RunTableStructure = CheckTblStruc11
                    Case "CheckTblStruc12"
                        RunTableStructure = CheckTblStruc12
                    Case "CheckTblStruc13"
                        RunTableStructure = CheckTblStruc13
                    Case "CheckTblStruc14"
                        RunTableStructure = CheckTblStruc14
                    Case "CheckTblStruc15"
                        RunTableStructure = CheckTblStruc15
                    Case "CheckTblStruc16"
                        RunTableStructure = CheckTblStruc16
                    Case "CheckTblStruc18"
                        RunTableStructure = CheckTblStruc18
                    Case "CheckTblStruc19"
                        RunTableStructure = CheckTblStruc19
                    Case "CheckTblStruc20"
                        RunTableStructure = CheckTblStruc20
                    Case "CheckTblStruc21"
                        RunTableStructure = CheckTblStruc21
                    Case "CheckTblStruc22"
                        RunTableStructure = CheckTblStruc22
                    Case "CheckTblStruc23"
                        RunTableStructure = CheckTblStruc23
                    Case "CheckTblStruc24"
                        RunTableStructure = CheckTblStruc24
                    Case "CheckTblStruc25"
                        RunTableStructure = CheckTblStruc25
                    Case "CheckTblStruc26"
                        RunTableStructure = CheckTblStruc26
                    Case "CheckTblStruc27"
                        RunTableStructure = CheckTblStruc27
                    Case "CheckTblStruc29"
                        RunTableStructure = CheckTblStruc29
                    Case "CheckTblStruc30"
                        RunTableStructure = CheckTblStruc30
                    Case "CheckTblStruc31"
                        '18.11.2009
                        RunTableStructure = CheckTblStruc31
                    Case "CheckTblStruc32"
                        '05.02.2009
                        RunTableStructure = CheckTblStruc32
                    Case "CheckTblStruc36"
                        '12.03.2010
                        RunTableStructure = CheckTblStruc36
                    Case "CheckTblStruc37"
                        RunTableStructure = CheckTblStruc37
                    Case "CheckTblStruc40"
                        RunTableStructure = CheckTblStruc40
                    Case "CheckTblStruc42"
                        RunTableStructure = CheckTblStruc42
                    Case "CheckTblStruc43"
                        RunTableStructure = CheckTblStruc43
                    Case "CheckTblStruc44"
                        RunTableStructure = CheckTblStruc44
                    Case "CheckTblStruc45"
                        RunTableStructure = CheckTblStruc45
                    Case "CheckTblStruc47"
                        RunTableStructure = CheckTblStruc47
                    Case "CheckTblStruc37"
                        RunTableStructure = CheckTblStruc37
                    Case "CheckTblStrucTurnOver"
                        RunTableStructure = CheckTblStrucTurnOver
                    Case "CheckTblStruc48"
                        RunTableStructure = CheckTblStruc48
                    Case "CheckTblStruc49"
                        RunTableStructure = CheckTblStruc49
                    Case "CheckTblStruc50"
                        RunTableStructure = CheckTblStruc50
                    Case "CheckTblStruc51"
                        RunTableStructure = CheckTblStruc51
                    Case "CheckTblStruc52"
                        RunTableStructure = CheckTblStruc52
                    Case "CheckTblStruc53"
                        RunTableStructure = CheckTblStruc53
                    Case "CheckTblStruc54"
                        RunTableStructure = CheckTblStruc54
                    Case "CheckTblStruc55"
                        RunTableStructure = CheckTblStruc55
                    Case "CheckTblStruc56"
                        RunTableStructure = CheckTblStruc56
                    Case "CheckTblStruc57"
                        RunTableStructure = CheckTblStruc57
                    Case "CheckTblStruc58"
                        RunTableStructure = CheckTblStruc58
                    Case "CheckTblStruc59"
                        RunTableStructure = CheckTblStruc59
                    Case "CheckTblStruc60"
                        RunTableStructure = CheckTblStruc60
                    Case "CheckTblStruc62"
                        RunTableStructure = CheckTblStruc62
                    Case "CheckTblStruc63"
                        RunTableStructure = CheckTblStruc63
                    Case "CheckTblStruc64"
                        RunTableStructure = CheckTblStruc64
                    Case "CheckTblStruc65"
                        RunTableStructure = CheckTblStruc65
                    Case "CheckTblStruc66"
                        RunTableStructure = CheckTblStruc66
                    Case "CheckTblStruc67"
                        RunTableStructure = CheckTblStruc67
                    Case "CheckTblStruc68"
                        RunTableStructure = CheckTblStruc68
                    Case "CheckTblStruc69"
                        RunTableStructure = CheckTblStruc69
                    Case "CheckTblStruc70"
                        RunTableStructure = CheckTblStruc70
                    Case "CheckTblStruc71"
                        RunTableStructure = CheckTblStruc71
                    Case "CheckTblStruc72"
                        RunTableStructure = CheckTblStruc72
                    Case "CheckTblStruc73"
                        RunTableStructure = CheckTblStruc73
                End Select
                '21.02.2010
                If nOldVer < nCurVer Then
                    ' CheckTblStruc28 runs only when the first four characters of CurVer1 read as
                    ' less than 3. For example, 0002.0009.0001 gives Val("0002") = 2. The Select
                    ' above has no case for that name, so this block alone decides its result.
                    If Val(Left(CurVer1, 4)) < 3 Then
                        Select Case sName
                            Case "CheckTblStruc28"
                                'Please Note:27.02.2008
                                '-----------
                                'Introduce SalCatCode,this change in Run table structure of 
                                'Mailing List Text file has to be implemented once all other 
                                'Change's are complete.
                                RunTableStructure = CheckTblStruc28
                        End Select
                    End If
                End If
                '14.12.10
            End If
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Runs the steps that do not depend on the version comparison, every time it is called. The
    ''' results go into bData and are not read afterwards. All calls share one Try, so an exception
    ''' from one step skips every step after it.
    ''' </summary>
    Public Sub RunTableStructureAlways()
        Dim bData As Boolean
        ' Order of calls: CheckTblStruc41 first, then the steps gated by bYesCust and bYesSupp,
        ' then CheckTblStruc61 last, which runs regardless of the flags.
        Try
            '19.06.08 Start
            'cust and cons tables not in MLCTF 
            '12.2.2015 BD-1442 always check and update the cur/lstpurdate columns in doublet data
            bData = CheckTblStruc41()
            If OldVer1 <= "0003.0001.0072" Then
            End If
            ' Because the flag tests are split, the order with both flags True is 34, 35, 38, 39.
            ' CheckTblStruc34 and CheckTblStruc38 run only when bYesCust is True.
            If bYesCust = True Then
                bData = CheckTblStruc34()
            End If
            ' CheckTblStruc35 and CheckTblStruc39 run only when bYesSupp is True.
            If bYesSupp = True Then
                bData = CheckTblStruc35()
            End If
            If bYesCust = True Then
                bData = CheckTblStruc38()
            End If
            If bYesSupp = True Then
                bData = CheckTblStruc39()
            End If
            '11.05.2010 to costsheet mltext file
            bData = CheckTblStruc61()
        Catch ex As Exception

        End Try
    End Sub

#Region "28"
    ''' <summary>
    ''' Deletes from MLCTF each row whose Code begins with ADDR, then each row whose Code begins
    ''' with RFLG, with one DeleteData call per code read. The codes come from a DataView filled
    ''' before any delete. The function returns True only when both passes finish; an exception
    ''' leaves the Boolean default False and stops the remaining deletions.
    ''' </summary>
    Public Function CheckTblStruc28() As Boolean
        Dim data As DataView
        Dim i As Int32
        Dim sSql As String
        Try
            sSql = "SELECT * FROM MLCTF WHERE Code Like 'ADDR%'"
            data = BLLDF.ExecuteDataTable(1, sSql).DefaultView
            ' The Count test keeps data(0) from being read on an empty result.
            If data.Count > 0 Then
                i = 0
                ' Walks the view from the first row and also stops at the first Code whose first
                ' four characters differ from the prefix under VB string comparison.
                While Left(data(i)("Code").ToString, 4) = "ADDR"
                    ' arrWhere is not declared here. It is emptied and rebuilt with a single
                    ' element on each pass, so each delete carries only the Code condition.
                    arrWhere = Nothing
                    ReDim Preserve arrWhere(0)
                    arrWhere(0).Name = "Code"
                    ' Value holds both the operator and the quoted literal. For example, a code
                    ' ADDR01 gives " = 'ADDR01'".
                    arrWhere(0).Value = " = '" & data(i)("Code").ToString & "'"
                    BLLDF.DeleteData(1, "MLCTF", arrWhere)
                    i = i + 1
                    ' This exit ends the loop after the last row. The While test alone would go on
                    ' to read data(data.Count) and throw.
                    If i = data.Count Then Exit While
                End While
            End If

            ' Second pass, the same as the first but for RFLG codes; data is replaced by the new
            ' query result.
            sSql = "SELECT * FROM MLCTF WHERE Code Like 'RFLG%'"
            data = BLLDF.ExecuteDataTable(1, sSql).DefaultView
            If data.Count > 0 Then
                i = 0
                While Left(data(i)("Code").ToString, 4) = "RFLG"
                    arrWhere = Nothing
                    ReDim Preserve arrWhere(0)
                    arrWhere(0).Name = "Code"
                    arrWhere(0).Value = " = '" & data(i)("Code").ToString & "'"
                    BLLDF.DeleteData(1, "MLCTF", arrWhere)
                    i = i + 1
                    If i = data.Count Then Exit While
                End While
            End If

            ' Set only after both passes complete without an exception.
            CheckTblStruc28 = True
        Catch ex As Exception

        End Try
    End Function
#End Region

#Region "TurnOver 17.09.2011"

    ''' <summary>
    ''' Adds three columns only if they are absent: Adrturnover and Adrwebwithcomp on MLA001, and
    ''' Acowebcusnum on MLA002. Presence is looked up in dtColumns by TABLE_NAME and COLUMN_NAME
    ''' instead of querying the table itself. The function returns True when all three checks
    ''' finish; an exception from a lookup or an ALTER leaves it False and skips the rest.
    ''' </summary>
    Public Function CheckTblStrucTurnOver() As Boolean
        Dim bData As Boolean
        Dim fieldKeyVal As String
        Dim value As String
        Dim sSql As String
        Dim rows() As DataRow
        Dim fieldSize As String
        Try
            CheckTblStrucTurnOver = False
            fieldSize = "50"
            value = "MLA001"

            ' An empty array from Select means dtColumns has no row for that table and column.
            rows = dtColumns.Select("TABLE_NAME = 'MLA001' AND COLUMN_NAME = 'Adrturnover'")
            ' bData starts as the Boolean default False, so it becomes True only when the column
            ' is missing.
            If rows.Length <= 0 Then
                bData = True
            End If

            If bData = True Then
                fieldKeyVal = "Adrturnover"
                ' Access gets DOUBLE and the other type gets float; both are double-precision
                ' floating point.
                If g_nDatabaseType = 0 Then 'ACCESS
                    sSql = "ALTER TABLE MLA001 ADD COLUMN Adrturnover DOUBLE;"
                Else
                    sSql = "ALTER TABLE MLA001 ADD Adrturnover [float];"
                End If
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' From here on, the table and column names are kept in value and fieldKeyVal and
            ' spliced into both the dtColumns filter and the ALTER, so each block differs only in
            ' those names and the column type.
            value = "MLA001"
            fieldKeyVal = "Adrwebwithcomp"
            rows = dtColumns.Select("TABLE_NAME = '" & value & "' AND COLUMN_NAME = '" & fieldKeyVal & "'")
            ' bData is recomputed for each column, so the previous block's result does not carry
            ' over.
            bData = (rows.Length <= 0)
            If bData = True Then
                If g_nDatabaseType = 0 Then 'ACCESS
                    ' Access adds a nullable BIT with default 0. The other type adds it as NOT
                    ' NULL DEFAULT 0, which gives existing rows 0.
                    sSql = "ALTER TABLE [" & value & "] ADD COLUMN [" & fieldKeyVal & "] BIT DEFAULT 0 NULL;"
                Else
                    sSql = "ALTER TABLE [" & value & "] ADD [" & fieldKeyVal & "] [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' Acowebcusnum goes on MLA002, a different table from the two columns above, as LONG
            ' for Access or int otherwise.
            value = "MLA002"
            fieldKeyVal = "Acowebcusnum"
            rows = dtColumns.Select("TABLE_NAME = '" & value & "' AND COLUMN_NAME = '" & fieldKeyVal & "'")
            bData = (rows.Length <= 0)
            If bData = True Then
                If g_nDatabaseType = 0 Then 'ACCESS
                    sSql = "ALTER TABLE [" & value & "] ADD COLUMN [" & fieldKeyVal & "] LONG;"
                Else
                    sSql = "ALTER TABLE [" & value & "] ADD [" & fieldKeyVal & "] [int];"
                End If
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' Reached only if no lookup or ALTER threw.
            CheckTblStrucTurnOver = True
        Catch ex As Exception

        End Try

    End Function

#End Region

#End Region
End Class
