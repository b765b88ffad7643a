' Option Compare Text makes every string comparison in this module case-insensitive. The module
' moves trial bookings from MLG005T into MLG005 for a date range and an optional voucher-group
' range, and builds the SQL for an Access database (g_nDatabaseType = 0) or SQL Server.
' TransferTrial calls TransferTrial_Access first. That call leaves two module fields behind: the
' name of the temporary table holding the selected rows, and a flag saying whether anything was
' transferred. TransferTrial then reads both fields to decide which table to delete the matched
' rows from. TransferTrial_SQL instead hands the transfer to a stored procedure and then rebuilds
' MLG010 year by year.
Option Compare Text

Imports DevComponents.DotNetBar
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.ControlChars


Partial Module modGLFunctions1
    ''' <summary>
    ''' Set by TransferTrial_Access and read by TransferTrial. True means no rows were added to
    ''' MLG005, or the transfer failed and its error was shown to the user.
    ''' </summary>
    Private bFlagCancel As Boolean = False
    ''' <summary>
    ''' Name of the temporary table filled by the last TransferTrial_Access run. TransferTrial joins
    ''' against it, so it must be set before the deletes there run.
    ''' </summary>
    Private sTblNameO As String = String.Empty

    ''' <summary>
    ''' Runs the transfer, then, when bBookToGL is True, deletes the matching rows. If rows reached
    ''' MLG005 it removes them from MLG005T. If nothing was transferred it removes them from MLG005.
    ''' Errors are reported through ShowErrors and message 350.
    ''' </summary>
    Public Sub TransferTrial(ByVal sGroupFrom As String, ByVal sGroupUntil As String, _
                             ByVal dBkgDateUntil As Date, ByVal bBookToGL As Boolean)
        Dim sSelectSQL As String = String.Empty
        Try

            ' The transfer must run first, because it sets bFlagCancel and sTblNameO, which the
            ' deletes below depend on.
            Select Case g_nDatabaseType
                Case 1
                    Call TransferTrial_Access(sGroupFrom, sGroupUntil, dBkgDateUntil)
                Case Else
                    Call TransferTrial_Access(sGroupFrom, sGroupUntil, dBkgDateUntil)
            End Select

            Dim sCompareBkgDateUntil As String = String.Empty
            Try
                If g_nDatabaseType = 0 Then
                    ' Example: a dBkgDateUntil of 15 Mar 2023 gives #03/15/2023#.
                    sCompareBkgDateUntil = "#" & Format(dBkgDateUntil, "MM\/dd\/yyyy") & "#"

                Else
                    ' Style 101 tells CONVERT to read the literal as mm/dd/yyyy. The escaped
                    ' slashes in the format string force "/" whatever the current culture's date
                    ' separator is.
                    sCompareBkgDateUntil = "(CONVERT(DATETIME,'" & Format(DateTime.Parse(dBkgDateUntil.ToString), "MM\/dd\/yyyy") & "',101))"

                End If
            Catch ex As Exception

            End Try

            ' When bBookToGL is False, only the transfer runs and no table is cleaned up.
            If bBookToGL = True Then
                ' With nothing transferred, MLG005 rows that match the temporary table on
                ' transaction number, voucher and voucher sequence, up to the until date, are
                ' deleted.
                If bFlagCancel = True Then  'no transfer to MLG005 table. delete
                    If g_nDatabaseType = 0 Then
                        ' Access needs DISTINCTROW and the "table.*" form to delete through a
                        ' join. SQL Server names the target table after DELETE instead.
                        sSelectSQL = "DELETE DISTINCTROW MLG005.* FROM MLG005 INNER JOIN " & sTblNameO & " ON (MLG005.BkgTranNr = "
                    Else
                        sSelectSQL = "DELETE MLG005 FROM MLG005 INNER JOIN " & sTblNameO & " ON (MLG005.BkgTranNr = "
                    End If
                    sSelectSQL += "" & sTblNameO & ".BkgTranNr) AND (MLG005.Bkgvouchseq = " & sTblNameO & ".Bkgvouchseq) AND "

                    sSelectSQL += "(MLG005.Bkgvoucher = " & sTblNameO & ".Bkgvoucher)"
                    sSelectSQL += " WHERE MLG005.BkgEntryDate <= " & sCompareBkgDateUntil

                    sSelectSQL += ";"

                    BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSelectSQL)
                Else
                    ' After a successful transfer, the same three-key join removes the copied rows
                    ' from MLG005T, so they are not transferred again on a later run.
                    If g_nDatabaseType = 0 Then
                        sSelectSQL = "DELETE DISTINCTROW MLG005T.* FROM MLG005T INNER JOIN " & sTblNameO & " ON (MLG005T.BkgTranNr = "
                    Else
                        sSelectSQL = "DELETE MLG005T FROM MLG005T INNER JOIN " & sTblNameO & " ON (MLG005T.BkgTranNr = "
                    End If
                    sSelectSQL += "" & sTblNameO & ".BkgTranNr) AND (MLG005T.Bkgvouchseq = " & sTblNameO & ".Bkgvouchseq) AND "
                    sSelectSQL += "(MLG005T.Bkgvoucher = " & sTblNameO & ".Bkgvoucher)"
                    sSelectSQL += " WHERE MLG005T.BkgEntryDate <= " & sCompareBkgDateUntil
                    sSelectSQL += ";"
                    BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSelectSQL)
                    ' On Access only, MLG010 is rebuilt from 1 January of the until date's year up
                    ' to that date. For example, an until date of 20 June gives a range of 1
                    ' January to 20 June of the same year.
                    If g_nDatabaseType = 0 Then
                        Call RecalcMLG010(New Date(dBkgDateUntil.Year, 1, 1), dBkgDateUntil.Date, False)
                    End If

                End If
            End If


        Catch ex As Exception
            ' ShowErrors decides the outcome. A return of 1 does nothing more; any other value
            ' shows message 350.
            Dim ErrorStruct As modGLDeclares.ErrorStruct
            With ErrorStruct
                .nErrorCode = Err.Number
                .sErrorMess = Err.Description
                .nType = 5
            End With
            Select Case ShowErrors(ErrorStruct)
                Case 1 'quit program
                Case Else
                    MsgBox(g_Messages.ShowMessage(350), vbOKOnly + vbInformation, "")
            End Select
        End Try
    End Sub

    ''' <summary>
    ''' Copies MLG005T rows for the open period and voucher-group range into a temporary table and
    ''' also saves them to MLG005T_AY_backup. It then appends the temporary table's rows to MLG005.
    ''' Finally it sets bFlagCancel by comparing the MLG005 row count before and after the insert.
    ''' </summary>
    Private Sub TransferTrial_Access(ByVal sGroupFrom As String, ByVal sGroupUntil As String, _
                               ByVal dBkgDateUntil As Date)
        Dim ErrorStruct As modGLDeclares.ErrorStruct
        Dim sSQL As String = String.Empty
        Dim sCurrentAcctYear As String = String.Empty
        Dim sTableNameTempMLG005 As String = String.Empty
        Dim b_ExistTable As Boolean
        Dim sTblNameBK As String = String.Empty
        Dim dStartDate As Date
        Dim dEndDate As Date
        Dim nTotNumRecs As Integer
        Dim dsNumRecs As DataView = Nothing
        Dim dvMLG005 As New DataView
        Dim dsFound As DataView
        Dim nOrigNumRecs As Integer
        Dim nMaxNumRecsOrig As Integer
        Dim sMessage As String = String.Empty
        Dim sStartDate As String = String.Empty
        Dim sEndDate As String = String.Empty

        Try
            ' The start date skips the locked months of the chosen calendar year. For example, a
            ' calendar start of 1 January with 3 locked months gives a start of 1 April.
            If globalVarsGL.g_nActYearCurrent = True Then  'current year is the same as Actcalyear
                dStartDate = DateAdd("m", globalVarsGL.g_nActLocked, globalVarsGL.g_dActCalStart)
                ' An unset Date (Nothing) has an OLE date value of 0, so it falls back to the
                ' calendar end date.
                If dBkgDateUntil.ToOADate > 0 Then
                    dEndDate = CDate(dBkgDateUntil)
                Else
                    dEndDate = globalVarsGL.g_dActCalEnd
                End If

                sCurrentAcctYear = globalVarsGL.g_sActYear
                nMaxNumRecsOrig = CShort(globalVarsGL.g_nActPeriods)
            Else      'current year is the same as prevcalyear
                dStartDate = DateAdd("m", globalVarsGL.g_nPrevLocked, globalVarsGL.g_dPrevCalStart)
                If dBkgDateUntil.ToOADate > 0 Then
                    dEndDate = CDate(dBkgDateUntil)
                Else
                    dEndDate = globalVarsGL.g_dPrevCalEnd
                End If

                sCurrentAcctYear = globalVarsGL.g_sPrevYear

                nMaxNumRecsOrig = CShort(globalVarsGL.g_nPrevPeriods)
            End If

            If g_nDatabaseType = 0 Then
                sStartDate = "#" & Format(dStartDate, "MM\/dd\/yyyy") & "#"
                sEndDate = "#" & Format(dEndDate, "MM\/dd\/yyyy") & "#"

                ' The returned name is published through sTblNameO so that TransferTrial can join
                ' on this table later.
                sTableNameTempMLG005 = CreateTemporaryTable("Temp_MLG005T", 7, "")
                sTblNameO = sTableNameTempMLG005

                sTblNameBK = "MLG005T_AY_backup"
            Else
                sStartDate = "(CONVERT(DATETIME,'" & Format(DateTime.Parse(dStartDate.ToString), "MM\/dd\/yyyy") & "',101))"
                sEndDate = "(CONVERT(DATETIME,'" & Format(DateTime.Parse(dEndDate.ToString), "MM\/dd\/yyyy") & "',101))"
                ' SELECT INTO needs a table that does not yet exist, so any earlier tmpTransfer is
                ' dropped first. The error raised when it is missing is ignored.
                Try
                    sSQL = "DROP TABLE dbo.tmpTransfer"

                    BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)

                Catch ex As Exception
                End Try
                sTableNameTempMLG005 = "dbo.tmpTransfer"
                sTblNameO = sTableNameTempMLG005
                sTblNameBK = "MLG005T_AY_backup"
            End If

            Try

                ' The backup is removed for the same reason, so the SELECT INTO below can recreate
                ' it. A failure here, such as a missing table, is ignored.
                BLLDF.DeleteTable(DatabaseFunctionBL.DB_COMPANY, "[" & sTblNameBK & "]")
            Catch ex As Exception

            End Try


            If g_nDatabaseType = 0 Then
                ' Fills the temporary table with the MLG005T rows whose entry date lies
                ' inclusively between the start and end dates.
                sSQL = "SELECT DISTINCTROW MLG005T.* INTO " & sTableNameTempMLG005 & " FROM MLG005T "
            Else
                sSQL = "SELECT * INTO " & sTableNameTempMLG005 & " FROM MLG005T "
            End If
            sSQL &= "WHERE MLG005T.Bkgentrydate BETWEEN "
            sSQL &= sStartDate & " AND " & sEndDate

            ' Group bounds are optional. For example, From "A" with an empty Until adds only ">=
            ' 'A'"; both bounds give an inclusive range; both empty add no group filter.
            If F.Length(sGroupFrom) > 0 Or F.Length(sGroupUntil) > 0 Then
                If F.Length(sGroupFrom) > 0 And F.Length(sGroupUntil) > 0 Then
                    ' Single quotes are doubled so a group code containing one still forms a valid
                    ' string literal.
                    sSQL &= " AND ((MLG005T.BkgVouchergr >= '" & Replace(sGroupFrom, "'", "''") & "'))"
                    sSQL &= " AND ((MLG005T.BkgVouchergr <= '" & Replace(sGroupUntil, "'", "''") & "'))"
                Else
                    If F.Length(sGroupFrom) > 0 Then
                        sSQL &= " AND ((MLG005T.BkgVouchergr >= '" & Replace(sGroupFrom, "'", "''") & "'))"

                    Else
                        sSQL &= " AND ((MLG005T.BkgVouchergr <= '" & Replace(sGroupUntil, "'", "''") & "'))"

                    End If
                End If

            End If
            sSQL &= ";"

            BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)
            '=========save original
            Try
                If g_nDatabaseType = 0 Then

                    ' Saves a second copy of exactly the same rows. A failure while saving it is
                    ' ignored and does not stop the transfer.
                    sSQL = "SELECT DISTINCTROW MLG005T.* INTO " & sTblNameBK & " FROM MLG005T "

                Else
                    sSQL = "SELECT * INTO " & sTblNameBK & " FROM MLG005T "

                End If
                sSQL &= "WHERE MLG005T.Bkgentrydate BETWEEN "
                sSQL &= sStartDate & " AND " & sEndDate

                If F.Length(sGroupFrom) > 0 Or F.Length(sGroupUntil) > 0 Then
                    If F.Length(sGroupFrom) > 0 And F.Length(sGroupUntil) > 0 Then
                        sSQL &= " AND ((MLG005T.BkgVouchergr >= '" & Replace(sGroupFrom, "'", "''") & "'))"
                        sSQL &= " AND ((MLG005T.BkgVouchergr <= '" & Replace(sGroupUntil, "'", "''") & "'))"
                    Else
                        If F.Length(sGroupFrom) > 0 Then
                            sSQL &= " AND ((MLG005T.BkgVouchergr >= '" & Replace(sGroupFrom, "'", "''") & "'))"

                        Else
                            sSQL &= " AND ((MLG005T.BkgVouchergr <= '" & Replace(sGroupUntil, "'", "''") & "'))"

                        End If
                    End If

                End If
                sSQL &= ";"

                BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)

            Catch ex As Exception

            End Try

            If g_nDatabaseType = 0 Then

                ' Reads the temporary table back with the same filters. An empty result means
                ' there is nothing to transfer, and the code takes the MLG010 branch below.
                sSQL = "SELECT DISTINCTROW " & sTableNameTempMLG005 & ".* FROM " & sTableNameTempMLG005 & " "
            Else
                sSQL = "SELECT *  FROM " & sTableNameTempMLG005 & " "

            End If
            sSQL &= "WHERE " & sTableNameTempMLG005 & ".Bkgentrydate BETWEEN "
            sSQL &= sStartDate & " AND " & sEndDate
            If F.Length(sGroupFrom) > 0 Or F.Length(sGroupUntil) > 0 Then
                If F.Length(sGroupFrom) > 0 And F.Length(sGroupUntil) > 0 Then
                    sSQL &= " AND ((" & sTableNameTempMLG005 & ".BkgVouchergr >= '" & Replace(sGroupFrom, "'", "''") & "'))"
                    sSQL &= " AND ((" & sTableNameTempMLG005 & ".BkgVouchergr <= '" & Replace(sGroupUntil, "'", "''") & "'))"
                Else
                    If F.Length(sGroupFrom) > 0 Then
                        sSQL &= " AND ((" & sTableNameTempMLG005 & ".BkgVouchergr >= '" & Replace(sGroupFrom, "'", "''") & "'))"

                    Else
                        sSQL &= " AND ((" & sTableNameTempMLG005 & ".BkgVouchergr <= '" & Replace(sGroupUntil, "'", "''") & "'))"

                    End If
                End If
            End If

            sSQL &= ";"
            dsFound = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_COMPANY, sSQL).DefaultView
            If dsFound.Count <> 0 Then
                ' Loads MLG005 to record its row count before the insert, so a change in that
                ' count can be detected afterwards.
                b_ExistTable = FindADORecord(0, DatabaseFunctionBL.DB_COMPANY, dvMLG005, "MLG005", "Chanum", "", "", False)
                nOrigNumRecs = dvMLG005.Count

                Try
                    Dim sColumn As String = String.Empty
                    Dim sColumnarray As String = String.Empty
                    Dim colName As String = "SELECT TOP 1 [MLG005].* FROM [MLG005]"
                    Dim dt As DataTable
                    Dim i As Integer

                    ' Runs the same query again only to obtain the temporary table's column names.
                    dt = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_COMPANY, sSQL)

                    If dt.Columns.Count > 0 Then
                        For i = 0 To dt.Columns.Count - 1
                            sColumnarray = dt.Columns(i).ColumnName
                            If sColumnarray.Length > 0 Then
                                If sColumn.Length > 0 Then
                                    sColumn &= ", "
                                End If

                                ' Each name is bracketed so that names containing spaces, such as
                                ' Date Entered, stay valid in the column list.
                                sColumn &= "[" & sColumnarray & "]"

                            End If
                        Next i
                    End If

                    If sColumn.Length > 0 Then
                        ' Every row of the temporary table is appended, with no filter. An error
                        ' during the insert is ignored, and the row count check below then catches
                        ' the failure.
                        sSQL = "INSERT INTO MLG005 (" & sColumn & ") "

                        If g_nDatabaseType = 0 Then

                            sSQL &= "SELECT DISTINCTROW " & sColumn & " FROM " & sTableNameTempMLG005 & " "

                        Else

                            sSQL &= "SELECT " & sColumn & " FROM " & sTableNameTempMLG005 & " "

                        End If

                        BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)

                    End If


                Catch ex As Exception

                End Try

                ' Equal counts before and after the insert mean no row reached MLG005. This sets
                ' bFlagCancel and skips the lines that follow.
                b_ExistTable = FindADORecord(0, DatabaseFunctionBL.DB_COMPANY, dvMLG005, "MLG005", "Chanum", "", "", False)
                nTotNumRecs = dvMLG005.Count
                If nOrigNumRecs = nTotNumRecs Then ' no transfer
                    bFlagCancel = True
                    Exit Sub
                End If
                bFlagCancel = False

            Else             'restore original

                ' With no rows to transfer, bFlagCancel becomes False if MLG010 already has
                ' balances for the accounting year, or if the temporary table exists. Otherwise it
                ' becomes True.
                sSQL = "SELECT MLG010.* FROM MLG010 "
                sSQL &= "WHERE MLG010.ChanumYearperiod = '" & sCurrentAcctYear & "' "

                sSQL &= ";"
                dsNumRecs = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_COMPANY, sSQL).DefaultView
                If dsNumRecs.Count <> 0 Then
                    bFlagCancel = False
                Else
                    If BLLDF.TableExists(DatabaseFunctionBL.DB_COMPANY, sTableNameTempMLG005) = True Then
                        bFlagCancel = False
                    Else
                        bFlagCancel = True

                    End If
                End If
            End If

        Catch Ex As Exception
            With ErrorStruct
                .nErrorCode = Err.Number
                .sErrorMess = Err.Description
                .nType = 5
            End With
            ' Only the branch where ShowErrors does not return 1 shows the message and sets
            ' bFlagCancel.
            Select Case ShowErrors(ErrorStruct)
                Case 1 'quit program
                Case Else
                    'jump back
                    sMessage = "Final Booking was unsuccessful, Please try again later.  If you still have problems please call our Hotline Support."
                    sMessage = g_Messages.ShowMessage(350)
                    MsgBox(sMessage, vbOKOnly + vbInformation, "")
                    bFlagCancel = True

                    Exit Sub
            End Select


        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the MLG010 balances for one calendar year from MLG005, using Access SQL. First the
    ''' booking rows are copied into a temporary table with a year and month period attached. Then
    ''' the year's old balances are deleted. Finally the summed debits and credits are inserted per
    ''' account and period.
    ''' </summary>
    Private Sub RecalcMLG010_Access_trial(ByVal dStartDate As Date, ByVal dEndDate As Date, ByVal g_sCalYear As String)
        Dim ErrorStruct As modGLDeclares.ErrorStruct
        Dim sSQL As String = String.Empty
        Dim sFirstTempTable As String = String.Empty
        Dim sMessage As String = String.Empty
        Try
            sFirstTempTable = CreateTemporaryTable("Temp_MLG005a", 7, "")
            ' The month period counts month boundaries from the start date, plus one. For example,
            ' a start of 1 January and an entry of 15 March give DateDiff 2, so the period is 3.
            sSQL = "SELECT DISTINCTROW MLG005.*, """ & g_sCalYear & """ AS ChanumYearPeriod, "
            sSQL &= "abs(DateDiff(""m"",#" & Format(dStartDate, "MM\/dd\/yyyy") & "#,[Bkgentrydate]))+1 AS "
            sSQL &= "ChanumMonthPeriod INTO " & sFirstTempTable & " "
            sSQL &= "FROM MLG005 WHERE ((MLG005.Bkgentrydate "
            sSQL &= "Between #" & Format(dStartDate, "MM\/dd\/yyyy") & "# And #" & Format(dEndDate, "MM\/dd\/yyyy") & "#) AND "
            sSQL &= "(MLG005.Bkgvoucher<> 0));"

            BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)

            ' Rows with voucher 0 are added separately and always placed in period 1, whatever
            ' their entry date.
            sSQL = "INSERT INTO " & sFirstTempTable & " ( Bkgvouchergr, Bkgvoucher, Bkgvouchseq, Bkgentrydate,"
            sSQL &= "Bkgvoudate, Bkgacctnum, BkgacctnumOpp, Bkgtext, BkgamountDebit, BkgamountCredit,"
            sSQL &= "Bkgvouseqvat, BkgTranNr, [Date Entered], [Entered By], [Date Updated], [Updated By],"
            sSQL &= "ChanumYearPeriod, ChanumMonthPeriod ) "
            sSQL &= "SELECT DISTINCTROW MLG005.Bkgvouchergr, MLG005.Bkgvoucher, "
            sSQL &= "MLG005.Bkgvouchseq, MLG005.Bkgentrydate, MLG005.Bkgvoudate, MLG005.Bkgacctnum, "
            sSQL &= "MLG005.BkgacctnumOpp, MLG005.Bkgtext, MLG005.BkgamountDebit, "
            sSQL &= "MLG005.BkgamountCredit, MLG005.Bkgvouseqvat, MLG005.BkgTranNr, MLG005.[Date Entered], "
            sSQL &= "MLG005.[Entered By], MLG005.[Date Updated], MLG005.[Updated By], "
            sSQL &= """" & g_sCalYear & """ AS ChanumYearPeriod, "
            sSQL &= """1"" AS ChanumMonthPeriod "
            sSQL &= "FROM MLG005 WHERE ((MLG005.Bkgentrydate Between #" & Format(dStartDate, "MM\/dd\/yyyy")
            sSQL &= "# And #" & Format(dEndDate, "MM\/dd\/yyyy") & "#) AND (MLG005.Bkgvoucher = 0));"
            BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)

            ' The year's existing balances are deleted first, so the insert below does not add a
            ' second set of rows for the same year.
            sSQL = "DELETE DISTINCTROW MLG010.* "
            sSQL &= "FROM MLG010 "
            sSQL &= "WHERE ((MLG010.ChanumYearperiod=""" & g_sCalYear & """));"
            BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)

            ' Values are matched to columns by position, not by their alias. The entry and update
            ' fields get today's date and APP_SIGN.
            sSQL = "INSERT INTO MLG010 ( Chanum, ChanumYearperiod, ChanumMonthperiod, CharbalDebit, "
            sSQL &= "CharbalCredit, [Date Entered], [Entered By], [Date Updated], [Updated By] ) "
            sSQL &= "SELECT DISTINCTROW " & sFirstTempTable & ".Bkgacctnum, "
            sSQL &= "" & sFirstTempTable & ".ChanumYearPeriod, "
            sSQL &= "" & sFirstTempTable & ".ChanumMonthPeriod, Sum(" & sFirstTempTable & ".BkgamountDebit) AS CharbalDebit, "
            sSQL &= "Sum(" & sFirstTempTable & ".BkgamountCredit) AS CharbalCredit, "
            sSQL &= "#" & Format(Now, "MM\/dd\/yyyy") & "# AS [Date Entered], """ & globalVarsGL.APP_SIGN & """ AS [Entered By], "
            sSQL &= "#" & Format(Now, "MM\/dd\/yyyy") & "# AS [Date Update], """ & globalVarsGL.APP_SIGN & """ AS [Updated By] "
            sSQL &= "FROM " & sFirstTempTable & " "
            sSQL &= " GROUP BY " & sFirstTempTable & ".Bkgacctnum, "
            sSQL &= "" & sFirstTempTable & ".ChanumYearPeriod, "
            sSQL &= "" & sFirstTempTable & ".ChanumMonthPeriod, #" & Format(Now, "MM\/dd\/yyyy") & "#,"""
            sSQL &= globalVarsGL.APP_SIGN & """,#" & Format(Now, "MM\/dd\/yyyy") & "#,""" & globalVarsGL.APP_SIGN & """;"

            BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)
        Catch Ex As Exception
            With ErrorStruct
                .nErrorCode = Err.Number
                .sErrorMess = Err.Description
                .nType = 5
            End With
            Select Case ShowErrors(ErrorStruct)
                Case 1 'quit program
                Case Else
                    'jump back
                    sMessage = g_Messages.ShowMessage(349)
                    MsgBox(sMessage, vbOKOnly + vbInformation, "")
                    Exit Sub
            End Select
        End Try
    End Sub

    ''' <summary>
    ''' Runs the GL_TransferTrial stored procedure for the same date and group range that
    ''' TransferTrial_Access uses. It then recalculates MLG010 one calendar year at a time, from the
    ''' year of the earliest MLG005 entry through the year of the end date. Any error ends the
    ''' method without a message.
    ''' </summary>
    Private Sub TransferTrial_SQL(ByVal sGroupFrom As String, ByVal sGroupUntil As String, _
                            ByVal dBkgDateUntil As Date)
        Dim dbHelper As New fennoNex.DbCompanyHelperDA
        Dim sCurrentAcctYear As String = String.Empty
        Dim sTableNameTempMLG005 As String = String.Empty
        Dim aryParameters() As System.Data.Common.DbParameter = Nothing

        Dim dStartDate As Date
        Dim dEndDate As Date
        Dim nOrigNumRecs As Integer
        Dim nMaxNumRecsOrig As Integer
        Dim sArchiveProcedureName As String = String.Empty
        Dim bSuccess As Boolean
        Dim dStartingDate As Date
        Dim dirSearchEntry As DataView
        Dim nDate As Integer
        Dim nMonths As Integer
        Dim nDays As Integer
        Dim sFirstEntryDate As String
        Dim sSelectSQL As String = String.Empty
        Dim nCurrentYear As Integer
        Try
            If globalVarsGL.g_nActYearCurrent = True Then  'current year is the same as Actcalyear
                dStartDate = DateAdd("m", globalVarsGL.g_nActLocked, globalVarsGL.g_dActCalStart)
                If dBkgDateUntil.ToOADate > 0 Then
                    dEndDate = CDate(dBkgDateUntil)
                Else
                    dEndDate = globalVarsGL.g_dActCalEnd
                End If

                sCurrentAcctYear = globalVarsGL.g_sActYear
                nMaxNumRecsOrig = CShort(globalVarsGL.g_nActPeriods)

            Else      'current year is the same as prevcalyear
                dStartDate = DateAdd("m", globalVarsGL.g_nPrevLocked, globalVarsGL.g_dPrevCalStart)
                If dBkgDateUntil.ToOADate > 0 Then
                    dEndDate = CDate(dBkgDateUntil)
                Else
                    dEndDate = globalVarsGL.g_dPrevCalEnd
                End If
                sCurrentAcctYear = globalVarsGL.g_sPrevYear
                nMaxNumRecsOrig = CShort(globalVarsGL.g_nPrevPeriods)
            End If

            sArchiveProcedureName = "GL_TransferTrial"

            'parameters
            'group From
            ReDim Preserve aryParameters(0)
            ' ReDim Preserve grows the array one slot at a time and keeps the parameters already
            ' added. The order of the five entries does not matter, because each one is named.
            aryParameters(0) = dbHelper.CreateParameter("@A_GroupFrom_VC", DbType.String, sGroupFrom)

            ReDim Preserve aryParameters(1)
            aryParameters(1) = dbHelper.CreateParameter("@A_GroupTo_VC", DbType.String, sGroupUntil)

            ReDim Preserve aryParameters(2)
            ' The dates are turned into strings using the current culture before they are passed
            ' as DateTime values.
            aryParameters(2) = dbHelper.CreateParameter("@A_AcctStart_DT", DbType.DateTime, "" & dStartDate & "")

            ReDim Preserve aryParameters(3)
            aryParameters(3) = dbHelper.CreateParameter("@A_DateUntil_DT", DbType.DateTime, "" & dEndDate & "")


            ReDim Preserve aryParameters(4)
            aryParameters(4) = dbHelper.CreateParameter("@A_AcctYear_VC", DbType.String, sCurrentAcctYear)

            'execute
            Try
                ' An error from the procedure is ignored, so the recalculation below still runs.
                BLLDF.ExecuteStoredProcedureData(DatabaseFunctionBL.DB_COMPANY, sArchiveProcedureName, aryParameters)

            Catch ex As Exception

            End Try

            Dim nYear As Integer
            dStartingDate = dEndDate.AddMonths(-11)
            dirSearchEntry = Nothing
            Dim sSearchEntry As String = String.Empty
            ' Ascending order with TOP 1 returns the earliest entry date, which sets the first
            ' year to recalculate.
            sSearchEntry = "Select TOP 1 Bkgentrydate from MLG005 Order by Bkgentrydate ASC"

            dirSearchEntry = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_COMPANY, sSearchEntry).DefaultView


            ' The final year is taken from the end date here, before the end date is reused below
            ' as each year's 31 December.
            nCurrentYear = dEndDate.Year

            If dirSearchEntry.Count <> 0 Then
                sFirstEntryDate = dirSearchEntry(0).Item("Bkgentrydate").ToString

                nYear = CDate(sFirstEntryDate).Year
                nMonths = 1
                nDays = 1
                ' Each pass covers a whole calendar year, from 1 January to 31 December of nYear.
                dStartingDate = CDate(g_DateFunctions.ShowShortDate(DateSerial(nYear, nMonths, nDays), globalvars.g_sDateFormat))
                nMonths = 12
                nDays = 31
                dEndDate = DateSerial(nYear, nMonths, nDays)
                Dim bRecalcalyear As Boolean
                ' For example, a first entry in year N and an end date in year N+2 give three
                ' passes, one for each year.
                While nYear <= nCurrentYear

                    If nYear = 1996 Then
                        nYear = 1996
                    End If
                    ' A False result stops the loop at that year, and later years are not
                    ' recalculated.
                    bRecalcalyear = RecalcMLG010(dStartingDate, dEndDate, True)
                    If bRecalcalyear = True Then
                        nYear += 1
                        nMonths = 1
                        nDays = 1
                        dStartingDate = CDate(g_DateFunctions.ShowShortDate(DateSerial(nYear, nMonths, nDays), globalvars.g_sDateFormat))
                        nMonths = 12
                        nDays = 31
                        dEndDate = DateSerial(nYear, nMonths, nDays)

                    Else
                        GoTo nNext
                    End If

                End While
nNext:

            End If

        Catch Ex As Exception

        End Try
    End Sub

End Module 'modGLFunctions1
