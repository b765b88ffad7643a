Option Compare Text
Option Strict Off
Option Explicit On

Imports melraNo.innGlobal
Imports quanoNex.CreateutField
Imports quanoNex.ReadutField
Imports System.Data.SqlClient
Imports fennoNex.BLLimplementationDF
''' <summary>
''' Holds general-ledger report helpers. Loaders fill the shared nReportPtrs list and the
''' CompanyVarsGL pairs, then hand the list to GetReportVarsLangGL. Other routines build
''' opening-balance and cost-centre totals, look up start balances, format report numbers and
''' correct VAT bookings. Every loader calls LoadReportArrays1 before building its list, then passes
''' GetReportVarsLangGL a count of leading entries. The balance routines either return SQL text or
''' write one row per account (Bkgacctnum plus summed debit, credit and foreign-currency amounts)
''' into tables the caller names, in SQL Server or Access syntax. Each routine catches its own
''' exceptions, so callers see a failure only through the value returned or the state left behind.
''' </summary>
Module modGLReportsFunctions1
    ''' <summary>
    ''' Matches the Win32 locale identifier for the decimal separator; ReturnCRNumber passes it to
    ''' g_DateFunctions.ReturnLocaleInfo to learn which character to turn into a dot.
    ''' </summary>
    Private Const LOCALE_SDECIMAL As Short = &HE
    ''' <summary>
    ''' Rebuilds CompanyVarsGL from scratch on every call: ReDim without Preserve drops whatever was
    ''' there, then slots 1 to 9 are set again. Every report loader calls it before building
    ''' nReportPtrs, so the company pairs are fresh whenever a list is handed on. An exception is
    ''' swallowed and can leave the array only partly filled.
    ''' </summary>
    Sub LoadReportArrays1()
        Try
            ' Slot 0 stays unused. Entries 1 to 9 pair each report variable with the company field
            ' it is read from, so the two lists must stay index-aligned.
            ReDim CompanyVarsGL(9)
            ' Adding a company value means setting a new index in both blocks and raising the
            ' ReDim bound to match; the bound and the highest index set must agree.
            CompanyVarsGL(1).Variable = "Co_Name"
            CompanyVarsGL(2).Variable = "Co_Add_1"
            CompanyVarsGL(3).Variable = "Co_Add_2"
            CompanyVarsGL(4).Variable = "Co_Add_3"
            CompanyVarsGL(5).Variable = "Co_Add_4"
            CompanyVarsGL(6).Variable = "Co_Zip_Code"
            CompanyVarsGL(7).Variable = "Co_Place"
            CompanyVarsGL(8).Variable = "Co_Country"
            CompanyVarsGL(9).Variable = "Co_VAT_Num"
            CompanyVarsGL(1).Field = "Cpyname"
            CompanyVarsGL(2).Field = "Cpyaddr1"
            CompanyVarsGL(3).Field = "Cpyaddr2"
            CompanyVarsGL(4).Field = "Cpyaddr3"
            CompanyVarsGL(5).Field = "Cpyaddr4"
            CompanyVarsGL(6).Field = "Cpyzipc"
            CompanyVarsGL(7).Field = "Cpyplace"
            CompanyVarsGL(8).Field = "Cpycount"
            CompanyVarsGL(9).Field = "Cpyvatnum"
        Catch ex As Exception

        End Try
    End Sub
    '!!!!!! ====================================================================
    Function LoadReportArraysA(ByVal nWhatReport As Integer, ByVal nStart As Integer) As Integer
        ' Picks one of two pointer lists by report number and loads a leading part of it. Reports
        ' 1, 8 and 13 share the first list, and reports 6, 15, 16 and 17 share the second.
        Try
            Dim i1 As Short, i2 As Short, nI As Integer


            ' The company pairs are refreshed first, so they are set even when the report number
            ' turns out to be unknown and the function leaves early.
            Call LoadReportArrays1() 'only for company vars
            ' Starting at 0 lets the check after the Select tell whether a count was chosen for
            ' the report.
            i1 = 0
            Select Case nWhatReport
                Case 1, 8, 13
                    ' nReportPtrs is 1-based and slot 0 stays 0. i1 is how many leading entries
                    ' GetReportVarsLangGL loads, so report 1 takes only the first 12 and leaves
                    ' 33, 50 and 51 out.
                    ReDim nReportPtrs(15)
                    ' Entries 2 to 11 (8 to 17) are the same in both groups. The lists differ only
                    ' in the first entry (1 here, 6 in the second group) and in the tail, so a
                    ' change to the shared run has to be made in both groups.
                    nReportPtrs(1) = 1
                    nReportPtrs(2) = 8
                    nReportPtrs(3) = 9
                    nReportPtrs(4) = 10
                    nReportPtrs(5) = 11
                    nReportPtrs(6) = 12
                    nReportPtrs(7) = 13
                    nReportPtrs(8) = 14
                    nReportPtrs(9) = 15
                    nReportPtrs(10) = 16
                    nReportPtrs(11) = 17
                    nReportPtrs(12) = 38
                    ' The tail order decides which optional entries each report gets. For report
                    ' 8, i1 = 13, so entries 1 to 13 load and 33 is the last one. Report 13, with
                    ' i1 = 15, also gets 50 and 51.
                    nReportPtrs(13) = 33
                    nReportPtrs(14) = 50
                    nReportPtrs(15) = 51
                    Select Case nWhatReport
                        Case 1
                            i1 = 12
                        Case 8
                            i1 = 13
                        Case 13
                            i1 = 15
                    End Select
                ' Slot 12 holds 26 here where the first group holds 38, and 51 sits before 33 and
                ' 50. Report 15 takes 14 entries, so it gets 51 and 33 but not 50. Report 6 takes
                ' 12 entries and gets none of the three.
                Case 6, 15, 16, 17
                    ReDim nReportPtrs(15)
                    nReportPtrs(1) = 6
                    nReportPtrs(2) = 8
                    nReportPtrs(3) = 9
                    nReportPtrs(4) = 10
                    nReportPtrs(5) = 11
                    nReportPtrs(6) = 12
                    nReportPtrs(7) = 13
                    nReportPtrs(8) = 14
                    nReportPtrs(9) = 15
                    nReportPtrs(10) = 16
                    nReportPtrs(11) = 17
                    nReportPtrs(12) = 26
                    nReportPtrs(13) = 51 'check in/out
                    nReportPtrs(14) = 33
                    nReportPtrs(15) = 50
                    Select Case nWhatReport
                        Case 6
                            i1 = 12
                        Case 15
                            i1 = 14
                        Case 16, 17
                            i1 = 15
                    End Select
                    ' This group is loaded here with all 15 entries and again below with i1
                    ' entries.
                    Call GetReportVarsLangGL(nReportPtrs, 15, 1)
                ' Unknown reports leave before either load call, so GetReportVarsLangGL does not
                ' run for them and nReportPtrs keeps the list of the previous call.
                Case Else
                    Exit Function
            End Select
            ' Falls back to the whole list when no count was chosen.
            If i1 = 0 Then i1 = UBound(nReportPtrs)
            Call GetReportVarsLangGL(nReportPtrs, i1, 1)

        Catch ex As Exception

        End Try
    End Function
    '!!!!!! ====================================================================
    '!!!!!! ====================================================================
    Function LoadReportArraysB(ByVal nWhatReport As Integer, ByVal nStart As Integer) As Integer
        ' Same shape as LoadReportArraysA for a second family of reports. Reports 2, 9 and 14
        ' share one list, reports 7, 18, 19 and 20 share another, and each report takes a leading
        ' part of its list.
        Try
            Dim i1 As Short, i2 As Short, nI As Integer
            i1 = 0
            Call LoadReportArrays1()
            Select Case nWhatReport
                Case 2, 9, 14
                    ' Report 2 loads 11 entries, leaving 43, 33, 50 and 51 out; report 14 loads
                    ' all of them.
                    ReDim nReportPtrs(14)
                    ' Compared with the first list of LoadReportArraysA, this one drops 13, 14, 17
                    ' and 38 and adds 18, 19 and 43. The two families therefore do not share
                    ' report variables one to one.
                    nReportPtrs(1) = 2
                    nReportPtrs(2) = 8
                    nReportPtrs(3) = 9
                    nReportPtrs(4) = 10
                    nReportPtrs(5) = 11
                    nReportPtrs(6) = 12
                    nReportPtrs(7) = 15
                    nReportPtrs(8) = 16
                    nReportPtrs(9) = 18
                    nReportPtrs(10) = 19
                    nReportPtrs(11) = 43
                    nReportPtrs(12) = 33
                    nReportPtrs(13) = 50
                    nReportPtrs(14) = 51 'check in/out
                    ' Report 9 takes 12 entries, so its list ends at 33 and leaves out 50 and 51.
                    Select Case nWhatReport
                        Case 2
                            i1 = 11
                        Case 9
                            i1 = 12
                        Case 14
                            i1 = 14
                    End Select
                ' This list omits 16 and puts 26 at slot 11, followed by 51, 33 and 50. Report 7
                ' loads 11 entries (through 26), report 18 loads 13 (adding 51 and 33), and
                ' reports 19 and 20 load all 14.
                Case 7, 18, 19, 20
                    ReDim nReportPtrs(14)
                    nReportPtrs(1) = 7
                    nReportPtrs(2) = 8
                    nReportPtrs(3) = 9
                    nReportPtrs(4) = 10
                    nReportPtrs(5) = 11
                    nReportPtrs(6) = 12
                    nReportPtrs(7) = 15
                    nReportPtrs(8) = 18
                    nReportPtrs(9) = 19
                    nReportPtrs(10) = 43
                    nReportPtrs(11) = 26
                    nReportPtrs(12) = 51
                    nReportPtrs(13) = 33
                    nReportPtrs(14) = 50
                    Select Case nWhatReport
                        Case 7
                            i1 = 11
                        Case 18
                            i1 = 13
                        Case 19, 20
                            i1 = 14
                    End Select
                ' Unknown report numbers return here. The company pairs are already refreshed, but
                ' nReportPtrs keeps the last list and nothing is loaded.
                Case Else
                    Exit Function
            End Select
            ' Every listed report sets i1, so this line takes effect only if a report number is
            ' added to a Case without giving it a count.
            If i1 = 0 Then i1 = UBound(nReportPtrs)
            Call GetReportVarsLangGL(nReportPtrs, i1, 1)

        Catch ex As Exception

        End Try
    End Function
    '!!!!!! ====================================================================
    '!!!!!! ====================================================================
    Function LoadReportArraysC(ByVal nWhatReport As Short, ByVal nStart As Short) As Integer
        ' Each report number here has its own list. The first entry varies (3, 4, 39 or 59), and
        ' 8, 9 and 10 follow it in every list; reports 5 and 12 share the leading 39.
        Try
            Dim i1 As Short, nI As Integer
            Call LoadReportArrays1()
            ' There is no Case Else. An unlisted report number keeps the nReportPtrs left by the
            ' previous call, and that whole list is loaded again.
            Select Case nWhatReport
                Case 3
                    ReDim nReportPtrs(11)
                    nReportPtrs(1) = 3
                    nReportPtrs(2) = 8
                    nReportPtrs(3) = 9
                    nReportPtrs(4) = 10
                    nReportPtrs(5) = 11
                    ' Entries 20 to 25 form a run that report 4 here and LoadReportArraysUB also
                    ' use. Report 5 and report 11 of LoadReportArraysD use only 21 to 25.
                    nReportPtrs(6) = 20
                    nReportPtrs(7) = 21
                    nReportPtrs(8) = 22
                    nReportPtrs(9) = 23
                    nReportPtrs(10) = 24
                    nReportPtrs(11) = 25
                ' Report 4 skips 11 and 12 after 10, and adds 26, 45, 46, 47 and 49 after the 20
                ' to 25 run, giving 15 entries.
                Case 4
                    ReDim nReportPtrs(15)
                    nReportPtrs(1) = 4
                    nReportPtrs(2) = 8
                    nReportPtrs(3) = 9
                    nReportPtrs(4) = 10
                    nReportPtrs(5) = 20
                    nReportPtrs(6) = 21
                    nReportPtrs(7) = 22
                    nReportPtrs(8) = 23
                    nReportPtrs(9) = 24
                    nReportPtrs(10) = 25
                    nReportPtrs(11) = 26
                    nReportPtrs(12) = 45
                    nReportPtrs(13) = 46
                    nReportPtrs(14) = 47
                    nReportPtrs(15) = 49
                ' The first 14 entries are exactly the list of report 12, and 21 to 25 follow
                ' them, for 19 entries in all.
                Case 5
                    ReDim nReportPtrs(19)
                    nReportPtrs(1) = 39
                    nReportPtrs(2) = 8
                    nReportPtrs(3) = 9
                    nReportPtrs(4) = 10
                    nReportPtrs(5) = 11
                    nReportPtrs(6) = 12
                    nReportPtrs(7) = 27
                    nReportPtrs(8) = 32
                    nReportPtrs(9) = 38
                    nReportPtrs(10) = 40
                    nReportPtrs(11) = 41
                    nReportPtrs(12) = 42
                    nReportPtrs(13) = 48
                    nReportPtrs(14) = 44
                    nReportPtrs(15) = 21
                    nReportPtrs(16) = 22
                    nReportPtrs(17) = 23
                    nReportPtrs(18) = 24
                    nReportPtrs(19) = 25
                ' Report 6 here has nothing to do with report 6 in LoadReportArraysA. The loader
                ' the caller picks decides the list, because the same numbers map to different
                ' lists in each loader.
                Case 6
                    ReDim nReportPtrs(8)
                    nReportPtrs(1) = 59
                    nReportPtrs(2) = 8
                    nReportPtrs(3) = 9
                    nReportPtrs(4) = 10
                    nReportPtrs(5) = 11
                    nReportPtrs(6) = 57
                    nReportPtrs(7) = 60
                    nReportPtrs(8) = 61
                ' Matches the first 14 entries of report 5 and ends at 44, without the 21 to 25
                ' run.
                Case 12
                    ReDim nReportPtrs(14)
                    nReportPtrs(1) = 39
                    nReportPtrs(2) = 8
                    nReportPtrs(3) = 9
                    nReportPtrs(4) = 10
                    nReportPtrs(5) = 11
                    nReportPtrs(6) = 12
                    nReportPtrs(7) = 27
                    nReportPtrs(8) = 32
                    nReportPtrs(9) = 38
                    nReportPtrs(10) = 40
                    nReportPtrs(11) = 41
                    nReportPtrs(12) = 42
                    nReportPtrs(13) = 48
                    nReportPtrs(14) = 44

            End Select
            ' Every entry of the list is loaded here, not a leading part as in A and B.
            i1 = UBound(nReportPtrs)
            Call GetReportVarsLangGL(nReportPtrs, i1, 1)

        Catch ex As Exception

        End Try
    End Function
    '!!!!!! ====================================================================
    '!!!!!! ====================================================================
    Function LoadReportArraysD(ByVal nWhatReport As Short, ByVal nStart As Short) As Short
        ' Handles reports 10, 11 and 23, and loads each list whole, as LoadReportArraysC does.
        Try
            Dim i1 As Short
            Call LoadReportArrays1()
            Select Case nWhatReport
                Case 10
                    ' Report 10 has the shortest list, four entries: 34 followed by 8, 9 and 10.
                    ReDim nReportPtrs(4)
                    nReportPtrs(1) = 34
                    nReportPtrs(2) = 8
                    nReportPtrs(3) = 9
                    nReportPtrs(4) = 10
                Case 11
                    ReDim nReportPtrs(11)
                    nReportPtrs(1) = 35
                    nReportPtrs(2) = 8
                    nReportPtrs(3) = 9
                    nReportPtrs(4) = 10
                    nReportPtrs(5) = 21
                    nReportPtrs(6) = 22
                    nReportPtrs(7) = 23
                    nReportPtrs(8) = 24
                    nReportPtrs(9) = 25
                    nReportPtrs(10) = 36
                    nReportPtrs(11) = 37
                ' Report 23 puts 8 and 9 last, after 27, 12, 48, 11 and 65 to 67, instead of
                ' straight after the first entry as the other lists do.
                Case 23
                    ReDim nReportPtrs(10)
                    nReportPtrs(1) = 62
                    nReportPtrs(2) = 27
                    nReportPtrs(3) = 12
                    nReportPtrs(4) = 48
                    nReportPtrs(5) = 11
                    nReportPtrs(6) = 65
                    nReportPtrs(7) = 66
                    nReportPtrs(8) = 67
                    nReportPtrs(9) = 8
                    nReportPtrs(10) = 9
                ' Unlisted reports return before loading, but the company variables are already
                ' set.
                Case Else
                    Exit Function
            End Select
            ' The bound is the list length, so the count always matches the case just taken.
            i1 = UBound(nReportPtrs)
            Call GetReportVarsLangGL(nReportPtrs, i1, 1)

        Catch ex As Exception

        End Try
    End Function
    '!!!!!! ====================================================================
    '!!!!!! ====================================================================
    Function LoadReportArraysE(ByVal nWhatReport As Short, ByVal nStart As Short) As Short
        ' Defines a single list, for report 1, which has nothing to do with report 1 in
        ' LoadReportArraysA. It shares 8, 9, 11, 16, 45 and 57 with other loaders, and 52, 53 to
        ' 56 and 58 appear only here.
        Try
            Dim i1 As Short, nI As Short

            Call LoadReportArrays1()
            Select Case nWhatReport
                Case 1
                    ReDim nReportPtrs(12)
                    nReportPtrs(1) = 52
                    nReportPtrs(2) = 8
                    nReportPtrs(3) = 9
                    nReportPtrs(4) = 11
                    nReportPtrs(5) = 57
                    nReportPtrs(6) = 16
                    nReportPtrs(7) = 45
                    nReportPtrs(8) = 58
                    nReportPtrs(9) = 53
                    nReportPtrs(10) = 54
                    nReportPtrs(11) = 55
                    nReportPtrs(12) = 56
            End Select
            i1 = UBound(nReportPtrs)
            ' The count is fixed at 12, matching the one list defined here.
            Call GetReportVarsLangGL(nReportPtrs, 12, 1)

        Catch ex As Exception

        End Try
    End Function
    '!!!!!! ====================================================================
    '!!!!!! ====================================================================
    Function GetTempBalance1SQL_RPT(ByVal dToDate As Date, ByVal bIncludeTrial As Boolean, ByVal sTblName1 As String) As Boolean
        ' Fills the table named by sTblName1 with one row per chart account of type 1 or 2 that
        ' has bookings before dToDate. Each row holds the summed debit, the summed credit and a
        ' foreign-currency total whose sign is adjusted per row. Uses SQL Server syntax: bracketed
        ' names, dbo objects and CONVERT.
        Dim rsMLG005T As DataView, rsMLG005T1 As DataView, dI2 As Integer, dI As Integer, sAccount As String
        Dim smlg As String, sConstructedString As String, dDC As Double, dCred As Double, dDeb As Double, dW As Double
        Dim sDate As String

        Dim sSQL As String = String.Empty, s As String = String.Empty

        Try

            sAccount = ""
            'delete temp table if it existed
            Try
                ' Drops any earlier table of this name. The inner Catch makes a missing table
                ' harmless, so the CREATE below always starts empty.
                sSQL = "DROP TABLE [" & sTblName1 & "]"
                BLLDF.ExecuteSQL(1, sSQL)
            Catch ex As Exception
            End Try

            ' The column names match the ones GetTempBalance1SQL returns, so a report can read its
            ' opening balances either from this table or from that query.
            sSQL = "CREATE TABLE [" & sTblName1 & "] (Bkgacctnum nvarchar(10), SumOfSumOfBkgamountDebit FLOAT, " & _
            "SumOfSumOfBkgamountCredit FLOAT,SumOfSumOfBkgFCAmount FLOAT);"
            BLLDF.ExecuteSQL(1, sSQL)

            ' The backslash keeps a literal slash whatever the locale's date separator, so the
            ' text always matches CONVERT style 101 (mm/dd/yyyy). Example: day 5 of month 3 gives
            ' 03/05/yyyy.
            sDate = Format$(dToDate, "MM\/dd\/yyyy")

            If bIncludeTrial = True Then
                smlg = "dbo.vw_GL_MLG005wT"
            Else
                smlg = "dbo.MLG005"
            End If

            ' bIncludeTrial only switches the source between the view and MLG005; the account
            ' filter is the same in both.
            sSQL = "SELECT * from MLG001 WHERE (MLG001.ChaType = '1' Or MLG001.ChaType = '2') ;"
            ' The account list comes from MLG001, and each Chanum found gets one query below. An
            ' empty result leaves the table created but with no rows.
            rsMLG005T = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If rsMLG005T.Count <> 0 Then
                For dI2 = 0 To rsMLG005T.Count - 1
                    sAccount = rsMLG005T.Item(dI2).Item("Chanum").ToString
                    ' The strict < on the entry date leaves out bookings dated dToDate itself, so
                    ' the figures are the balance before that day. One query runs per chart
                    ' account of type '1' or '2'.
                    sConstructedString = "SELECT MLG001.Chanum, " & smlg & ".BkgamountDebit, " & smlg & ".BkgamountCredit, " & _
                    smlg & ".Bkgentrydate, " & smlg & ".Bkgvoucher, " & smlg & ".BkgFCAmount FROM " & smlg & " " & _
                "INNER JOIN MLG001 ON " & smlg & ".Bkgacctnum = MLG001.Chanum WHERE ((MLG001.ChaType = '1' Or MLG001.ChaType = '2') And (" & _
                smlg & ".Bkgentrydate <CONVERT(DATETIME,'" & sDate & "',101)) AND (" & smlg & ".Bkgacctnum = '" & Replace(sAccount, "'", "''") & "')) " & _
                "Order by " & smlg & ".Bkgentrydate, " & smlg & ".Bkgvoucher;"
                    ' One query per account, ordered by entry date and voucher; the totals below
                    ' do not depend on that order.
                    rsMLG005T1 = BLLDF.ExecuteDataTable(1, sConstructedString).DefaultView
                    ' Totals restart for each account, so each inserted row holds only that
                    ' account's bookings.
                    dDC = 0
                    dDeb = 0
                    dCred = 0
                    dI = 0
                    ' An account whose query finds no bookings gets no row, so a missing account
                    ' in the table means it had no bookings before the date.
                    If rsMLG005T1.Count <> 0 Then
                        For dI = 0 To rsMLG005T1.Count - 1
                            ' The foreign amount takes the sign of the booking side. A positive
                            ' debit makes it positive and a negative debit makes it negative. On a
                            ' credit row, a positive amount is turned negative when the credit is
                            ' positive. Example: debit 100 with FC -80 adds 80; credit 50 with FC
                            ' 40 adds -40. A credit row whose FC amount is already zero or
                            ' negative is added as stored.
                            dW = g_DataFunctions.GetValue(rsMLG005T1.Item(dI).Item("BkgFCAmount").ToString, False)
                            If g_DataFunctions.GetValue(rsMLG005T1.Item(dI).Item("BkgamountDebit").ToString, False) <> 0 Then
                                If g_DataFunctions.GetValue(rsMLG005T1.Item(dI).Item("BkgamountDebit").ToString, False) > 0 Then
                                    If dW < 0 Then dW = dW * -1
                                Else
                                    If dW > 0 Then dW = dW * -1
                                End If
                            Else
                                If dW > 0 Then
                                    If g_DataFunctions.GetValue(rsMLG005T1.Item(dI).Item("BkgamountCredit").ToString, False) > 0 Then dW = dW * -1
                                End If
                            End If
                            ' Debit and credit are added as stored, unaffected by the sign changes
                            ' made to dW just above.
                            dDeb = dDeb + g_DataFunctions.GetValue(rsMLG005T1.Item(dI).Item("BkgamountDebit").ToString, False)
                            dCred = dCred + g_DataFunctions.GetValue(rsMLG005T1.Item(dI).Item("BkgamountCredit").ToString, False)
                            dDC = dDC + dW

                        Next
                        ' One INSERT per account, after its loop, carries that account's three
                        ' totals. The account text has its quotes doubled before it goes into the
                        ' literal.
                        sSQL = "INSERT INTO [" & sTblName1 & "] (Bkgacctnum, SumOfSumOfBkgamountDebit, " & _
             "SumOfSumOfBkgamountCredit, SumOfSumOfBkgFCAmount) " & _
             "VALUES ('" & Replace(sAccount, "'", "''") & "', " & CStr(dDeb) & ", " & CStr(dCred) & ", " & CStr(dDC) & ")"

                        BLLDF.ExecuteSQL(1, sSQL)
                    End If
                Next
            End If


            ' Reached only when every step above ran, so a failure leaves the result False.
            GetTempBalance1SQL_RPT = True
        Catch ex As Exception
        End Try
    End Function
    '!!!!!! ====================================================================

    '!!!!!! ====================================================================

    Function GetTempBalance1SQL(ByVal dToDate As Date, ByVal bIncludeTrial As Boolean) As String
        ' Returns SQL text for the same opening totals as GetTempBalance1SQL_RPT, as one grouped
        ' query. Nothing runs here; the caller executes the text.
        Dim sDate As String, sSQL As String = String.Empty, smlg As String
        Try

            sDate = Format$(dToDate, "MM\/dd\/yyyy")

            ' Same source switch as in GetTempBalance1SQL_RPT: the trial view when bIncludeTrial
            ' is set, MLG005 otherwise.
            If bIncludeTrial = True Then
                smlg = "dbo.vw_GL_MLG005wT"
            Else
                smlg = "dbo.MLG005"
            End If

            ' FC amounts are summed as stored, without the per-row sign alignment of
            ' GetTempBalance1SQL_RPT, so this FC column can differ from that table's. Returns an
            ' empty string if building raised.
            sSQL = "SELECT DISTINCT Bkgacctnum, Sum(BkgamountDebit)AS SumOfSumOfBkgamountDebit," & _
                    " Sum(BkgamountCredit) AS SumOfSumOfBkgamountCredit,Sum(BkgFCAmount) AS SumOfSumOfBkgFCAmount" & _
                    " FROM " & smlg & " INNER JOIN MLG001 ON Bkgacctnum = MLG001.Chanum WHERE" & _
                    " ((MLG001.ChaType = '1' Or MLG001.ChaType = '2') And " & _
                    "(Bkgentrydate <CONVERT(DATETIME,'" & sDate & "',101))) GROUP BY Bkgacctnum;"

        Catch ex As Exception

        Finally
            ' Assigning in Finally hands back whatever sSQL holds, on both the normal path and the
            ' exception path.
            GetTempBalance1SQL = sSQL
        End Try
    End Function
    '!!!!!! ====================================================================
    '!!!!!! ====================================================================
    Function GetTempBalance_RPT(ByVal dToDate As Date, ByVal bIncludeTrial As Boolean, _
   ByVal sTblName1 As String, ByVal bTextBox As Boolean) As Boolean
        ' Access-syntax counterpart of GetTempBalance1SQL_RPT that can also total a single account
        ' typed on frmPrintBox4GL. Reads QMLG005wT or MLG005 without the dbo prefix and compares
        ' dates with #date# literals.
        Dim sDate As String, rsMLG005T As DataView, rsMLG005T1 As DataView, dI2 As Integer, dI As Integer, sAccount As String
        Dim smlg As String, sConstructedString As String, dDC As Double, dCred As Double, dDeb As Double, dW As Double
        Dim sSQL As String = String.Empty, s As String = String.Empty

        Try

            sAccount = ""
            If bIncludeTrial = True Then
                smlg = "QMLG005wT"
            Else
                smlg = "MLG005"
            End If

            ' Month-first text for the #date# literals used throughout this routine.
            sDate = Format$(dToDate, "MM\/dd\/yyyy")

            ' This SELECT INTO only gives sTblName1 its columns; the rows are deleted straight
            ' after and refilled per account below. The table must not exist yet, because SELECT
            ' INTO then raises and the outer Catch skips every later step and the result is
            ' False.
            sSQL = "SELECT DISTINCTROW " & smlg & ".Bkgacctnum, Sum(" & smlg & ".BkgamountDebit)AS SumOfSumOfBkgamountDebit, " & _
                "Sum(" & smlg & ".BkgamountCredit) AS SumOfSumOfBkgamountCredit,Sum(" & smlg & ".BkgFCAmount) AS SumOfSumOfBkgFCAmount " & _
                "INTO " & sTblName1 & " FROM " & smlg & " INNER JOIN MLG001 ON " & smlg & ".Bkgacctnum = MLG001.Chanum WHERE" & _
                " ((MLG001.ChaType = '1' Or MLG001.ChaType = '2') And " & _
                "(" & smlg & ".Bkgentrydate <#" & sDate & "#)) GROUP BY " & smlg & ".Bkgacctnum;"
            BLLDF.ExecuteSQL(1, sSQL)

            sSQL = "Delete * from " & sTblName1 & ";"
            BLLDF.ExecuteSQL(1, sSQL)

            ' With bTextBox only one account is totalled: txt0 if it holds text, else txt1. The
            ' row is stored under that text as typed.
            If bTextBox = True Then
                ' The account is read straight from the form, so this branch depends on txt0 or
                ' txt1 holding the intended account. If both are empty, the query looks for
                ' bookings with an empty account number.
                If frmPrintBox4GL.txt0.Text <> "" Then
                    sAccount = frmPrintBox4GL.txt0.Text
                Else
                    sAccount = frmPrintBox4GL.txt1.Text
                End If
                sSQL = "SELECT MLG001.Chanum, " & smlg & ".BkgamountDebit, " & smlg & ".BkgamountCredit, " & _
                smlg & ".Bkgentrydate, " & smlg & ".Bkgvoucher, " & smlg & ".BkgFCAmount FROM " & smlg & " " & _
            "INNER JOIN MLG001 ON " & smlg & ".Bkgacctnum = MLG001.Chanum WHERE ((MLG001.ChaType = '1' Or MLG001.ChaType = '2') And (" & _
            smlg & ".Bkgentrydate <#" & sDate & "#) AND (" & smlg & ".Bkgacctnum = '" & Replace(sAccount, "'", "''") & "')) " & _
            "Order by " & smlg & ".Bkgentrydate, " & smlg & ".Bkgvoucher;"
                rsMLG005T1 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                ' Totals start at zero for the single account.
                dDC = 0
                dDeb = 0
                dCred = 0
                dI = 0
                ' If the typed account has no bookings, no INSERT runs and the table stays empty.
                If rsMLG005T1.Count <> 0 Then
                    For dI = 0 To rsMLG005T1.Count - 1
                        Try
                            ' An unreadable FC amount counts as 0 for this row only; the debit and
                            ' credit totals still take the row.
                            dW = g_DataFunctions.GetValue(rsMLG005T1.Item(dI).Item("BkgFCAmount").ToString, False)
                        Catch ex As Exception
                            dW = 0
                        End Try
                        ' From the absolute value, debit rows add the FC amount with the debit's
                        ' sign. Rows with neither side add it positive, positive credits subtract
                        ' it, and negative credits add it. Example: credit 50 with FC -40 adds
                        ' -40, while credit -50 with FC -40 adds +40. GetTempBalance1SQL_RPT adds
                        ' -40 for that second row, so the two tables can disagree there.
                        If dW < 0 Then dW = dW * -1
                        ' A nonzero debit decides the sign from the debit alone, even when the row
                        ' also carries a credit.
                        If g_DataFunctions.GetValue(rsMLG005T1.Item(dI).Item("BkgamountDebit").ToString, False) <> 0 Then
                            If g_DataFunctions.GetValue(rsMLG005T1.Item(dI).Item("BkgamountDebit").ToString, False) > 0 Then
                                If dW > 0 Then
                                Else
                                    dW = dW * -1
                                End If
                            Else
                                If dW > 0 Then dW = dW * -1
                            End If
                            ' Debit rows add dW, while the credit rows below subtract it after
                            ' forcing its sign.
                            dDC = dDC + dW
                        Else
                            ' For a row with neither a debit nor a credit, an FC amount of -30
                            ' becomes 30 after the absolute step and is added as +30.
                            If g_DataFunctions.GetValue(rsMLG005T1.Item(dI).Item("BkgamountDebit").ToString, False) = 0 And _
                            g_DataFunctions.GetValue(rsMLG005T1.Item(dI).Item("BkgamountCredit").ToString, False) = 0 Then
                                dDC = dDC + dW
                            ElseIf g_DataFunctions.GetValue(rsMLG005T1.Item(dI).Item("BkgamountCredit").ToString, False) > 0 Then
                                If dW > 0 Then
                                Else
                                    dW = dW * -1
                                End If
                                ' dW is positive here, so a positive credit lowers the FC total.
                                ' Example: credit 50 with FC 40 subtracts 40.
                                dDC = dDC - dW
                            Else
                                If dW > 0 Then dW = dW * -1
                                ' For a negative credit, dW is made negative first, so subtracting
                                ' it raises the total by its size.
                                dDC = dDC - dW
                            End If
                        End If
                        ' The debit and credit sums take every row, whichever branch the FC amount
                        ' went through.
                        dDeb = dDeb + g_DataFunctions.GetValue(rsMLG005T1.Item(dI).Item("BkgamountDebit").ToString, False)
                        dCred = dCred + g_DataFunctions.GetValue(rsMLG005T1.Item(dI).Item("BkgamountCredit").ToString, False)

                    Next
                    ' Stores the typed text as the account key, with its quotes doubled.
                    sSQL = "INSERT INTO [" & sTblName1 & "] (Bkgacctnum, SumOfSumOfBkgamountDebit, " & _
         "SumOfSumOfBkgamountCredit, SumOfSumOfBkgFCAmount) " & _
         "VALUES ('" & Replace(sAccount, "'", "''") & "', " & CStr(dDeb) & ", " & CStr(dCred) & ", " & CStr(dDC) & ")"

                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            Else
                ' Without bTextBox every chart account of type '1' or '2' gets its own query.
                ' Accounts with no bookings before the date get no row.
                sSQL = "SELECT * from MLG001 WHERE (MLG001.ChaType = '1' Or MLG001.ChaType = '2') ;"
                ' All accounts of type 1 or 2 are listed first, and each then gets its own
                ' bookings query.
                rsMLG005T = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                If rsMLG005T.Count <> 0 Then
                    For dI2 = 0 To rsMLG005T.Count - 1
                        ' The Chanum of the current chart row is both the booking filter and the
                        ' key written to the table.
                        sAccount = rsMLG005T.Item(dI2).Item("Chanum").ToString
                        sConstructedString = "SELECT MLG001.Chanum, " & smlg & ".BkgamountDebit, " & smlg & ".BkgamountCredit, " & _
                        smlg & ".Bkgentrydate, " & smlg & ".Bkgvoucher, " & smlg & ".BkgFCAmount FROM " & smlg & " " & _
                    "INNER JOIN MLG001 ON " & smlg & ".Bkgacctnum = MLG001.Chanum WHERE ((MLG001.ChaType = '1' Or MLG001.ChaType = '2') And (" & _
                    smlg & ".Bkgentrydate <#" & sDate & "#) AND (" & smlg & ".Bkgacctnum = '" & Replace(sAccount, "'", "''") & "')) " & _
                    "Order by " & smlg & ".Bkgentrydate, " & smlg & ".Bkgvoucher;"
                        rsMLG005T1 = BLLDF.ExecuteDataTable(1, sConstructedString).DefaultView
                        ' Reset for each account so that totals do not carry over from the
                        ' previous one.
                        dDC = 0
                        dDeb = 0
                        dCred = 0
                        dI = 0
                        If rsMLG005T1.Count <> 0 Then
                            For dI = 0 To rsMLG005T1.Count - 1
                                Try
                                    dW = g_DataFunctions.GetValue(rsMLG005T1.Item(dI).Item("BkgFCAmount").ToString, False)
                                Catch ex As Exception
                                    dW = 0
                                End Try
                                ' This is a copy of the FC sign rule in the single-account branch
                                ' above, so the two modes agree only while both copies match.
                                If dW < 0 Then dW = dW * -1
                                If g_DataFunctions.GetValue(rsMLG005T1.Item(dI).Item("BkgamountDebit").ToString, False) <> 0 Then
                                    If g_DataFunctions.GetValue(rsMLG005T1.Item(dI).Item("BkgamountDebit").ToString, False) > 0 Then
                                        If dW > 0 Then
                                        Else
                                            dW = dW * -1
                                        End If
                                    Else
                                        If dW > 0 Then dW = dW * -1
                                    End If
                                    dDC = dDC + dW
                                Else
                                    If g_DataFunctions.GetValue(rsMLG005T1.Item(dI).Item("BkgamountDebit").ToString, False) = 0 And _
                                    g_DataFunctions.GetValue(rsMLG005T1.Item(dI).Item("BkgamountCredit").ToString, False) = 0 Then
                                        dDC = dDC + dW
                                    ElseIf g_DataFunctions.GetValue(rsMLG005T1.Item(dI).Item("BkgamountCredit").ToString, False) > 0 Then
                                        If dW > 0 Then
                                        Else
                                            dW = dW * -1
                                        End If
                                        dDC = dDC - dW
                                    Else
                                        If dW > 0 Then dW = dW * -1
                                        dDC = dDC - dW
                                    End If
                                End If
                                dDeb = dDeb + g_DataFunctions.GetValue(rsMLG005T1.Item(dI).Item("BkgamountDebit").ToString, False)
                                dCred = dCred + g_DataFunctions.GetValue(rsMLG005T1.Item(dI).Item("BkgamountCredit").ToString, False)

                            Next
                            sSQL = "INSERT INTO [" & sTblName1 & "] (Bkgacctnum, SumOfSumOfBkgamountDebit, " & _
                 "SumOfSumOfBkgamountCredit, SumOfSumOfBkgFCAmount) " & _
                 "VALUES ('" & Replace(sAccount, "'", "''") & "', " & CStr(dDeb) & ", " & CStr(dCred) & ", " & CStr(dDC) & ")"

                            BLLDF.ExecuteSQL(1, sSQL)
                        End If

                    Next

                End If
            End If
            ' True is set last, so a failed SELECT INTO, query or insert returns False, with the
            ' table in whatever state it had reached.
            GetTempBalance_RPT = True
        Catch ex As Exception
        End Try
    End Function
    '!!!!!! ====================================================================
    '!!!!!! ====================================================================
    Function GetTempBalance(ByVal dToDate As Date, ByVal bIncludeTrial As Boolean, _
    ByVal sTblName As String, ByVal sTblName1 As String) As Boolean
        ' Builds the opening totals in two stages with Access SQL. First the sums per source go
        ' into sTblName, then a regrouped copy goes into sTblName1 with a primary key on
        ' Bkgacctnum. sTblName is left in place after the call.
        Dim sDate As String, sSQL As String
        Try

            ' Month-first text for the #date# literal, which Access reads as month/day/year.
            sDate = Format$(dToDate, "MM\/dd\/yyyy")
            ' Uses Access syntax (#date#, DISTINCTROW, SELECT INTO). Neither sTblName nor
            ' sTblName1 may exist before the call.
            sSQL = "SELECT DISTINCTROW MLG005.Bkgacctnum, Sum(MLG005.BkgamountDebit)AS SumOfBkgamountDebit," & _
                   " Sum(MLG005.BkgamountCredit) AS SumOfBkgamountCredit,Sum(MLG005.BkgFCAmount) AS SumOfBkgFCAmount" & _
                   " INTO " & sTblName & " FROM MLG005 INNER JOIN MLG001 ON MLG005.Bkgacctnum = MLG001.Chanum WHERE" & _
                   " ((MLG001.ChaType = '1' Or MLG001.ChaType = '2') And " & _
                   "(MLG005.Bkgentrydate <#" & sDate & "#)) GROUP BY MLG005.Bkgacctnum;"
            ' Creates sTblName and fills it with the MLG005 sums for each account of type 1 or 2,
            ' dated before dToDate.
            BLLDF.ExecuteSQL(1, sSQL)

            'need to take into account the 5G-trial, if necessary
            If bIncludeTrial = True Then
                ' Appends the trial sums, so an account with bookings in both MLG005 and MLG005T
                ' now has two rows in sTblName.
                sSQL = "INSERT INTO " & sTblName & " (Bkgacctnum, SumOfBkgamountDebit, "
                sSQL = sSQL & "SumOfBkgamountCredit, SumOfBkgFCAmount) "
                sSQL = sSQL & "SELECT DISTINCTROW MLG005T.Bkgacctnum, Sum(MLG005T.BkgamountDebit) AS "
                sSQL = sSQL & "SumOfBkgamountDebit, Sum(MLG005T.BkgamountCredit) AS SumOfBkgamountCredit,Sum(MLG005T.BkgFCAmount) AS SumOfBkgFCAmount "

                sSQL = sSQL & "FROM MLG005T INNER JOIN MLG001 ON MLG005T.Bkgacctnum = MLG001.Chanum "
                sSQL = sSQL & "WHERE ((MLG001.ChaType='1' Or MLG001.ChaType='2') AND "

                sSQL = sSQL & "(MLG005T.Bkgentrydate<#" & sDate & "#)) GROUP BY MLG005T.Bkgacctnum;"
                ' Adds the trial sums to the same intermediate table.
                BLLDF.ExecuteSQL(1, sSQL)


            End If

            ' Regrouping folds those rows into one per account. The primary-key index below
            ' depends on that uniqueness.
            sSQL = "SELECT DISTINCTROW " & sTblName & ".Bkgacctnum, Sum(" & sTblName & ".SumOfBkgamountDebit)AS SumOfSumOfBkgamountDebit, " & _
                   "Sum(" & sTblName & ".SumOfBkgamountCredit) AS SumOfSumOfBkgamountCredit,Sum(" & sTblName & ".SumOfBkgFCAmount) AS SumOfSumOfBkgFCAmount " & _
                   "INTO " & sTblName1 & " FROM " & sTblName & " GROUP BY " & sTblName & ".Bkgacctnum;"
            ' Example: account 1000 with a debit of 500 in MLG005 and 200 in MLG005T has two rows
            ' in sTblName and one row with 700 in sTblName1.
            BLLDF.ExecuteSQL(1, sSQL)

            ' WITH PRIMARY is Access DDL that makes this index the table's primary key, so a
            ' lookup by Bkgacctnum finds at most one row.
            sSQL = "CREATE INDEX PrimaryKey ON " & sTblName1 & " (Bkgacctnum) WITH PRIMARY;"
            BLLDF.ExecuteSQL(1, sSQL)
            ' Only reached when every statement ran; any failure leaves the default False.
            GetTempBalance = True

        Catch ex As Exception
        End Try
    End Function
    '!!!!!! ====================================================================
    '!!!!!! ====================================================================
    Function GetTempDetailsCCCOSQL(ByVal dFromDate As Date, ByVal dToDate As Date, _
    ByVal sCCCO As String, ByVal bIncludeTrial As Boolean) As String

        ' Returns SQL text for cost-centre totals on accounts of Kind 4 between two dates; the
        ' caller runs it. Unlike the opening-balance queries, it joins [Chart of Accounts] by Code
        ' instead of MLG001.
        Dim sDate As String, sSQL As String = String.Empty, sDate1 As String, smlg As String

        Try
            ' Both dates become month-first text for CONVERT style 101.
            sDate = Format$(dFromDate, "MM\/dd\/yyyy")
            sDate1 = Format$(dToDate, "MM\/dd\/yyyy")


            If bIncludeTrial = True Then
                smlg = "dbo.vw_GL_MLG005wT"
            Else
                smlg = "dbo.MLG005"
            End If

            ' A booking counts for the cost centre when either BkgCC or BkgCO equals sCCCO, and
            ' only on accounts of Kind 4. Both date bounds are inclusive, unlike the
            ' opening-balance queries that stop before the date.
            sSQL = "SELECT DISTINCT Bkgacctnum, Sum(BkgamountDebit)AS SumOfSumOfBkgamountDebit," & _
                   " Sum(BkgamountCredit) AS SumOfSumOfBkgamountCredit, Sum(BkgFCAmount) AS SumOfSumOfBkgFCAmount" & _
                   " FROM " & smlg & " INNER JOIN [Chart of Accounts] ON Bkgacctnum = [Chart of Accounts].Code WHERE" & _
                   " ((BkgCC ='" & Replace(sCCCO, "'", "''") & "' Or BkgCO='" & Replace(sCCCO, "'", "''") & "') And " & _
                   "([Chart of Accounts].Kind = 4) And Bkgentrydate >=" & _
                   "CONVERT(DATETIME,'" & sDate & "',101) AND Bkgentrydate <=CONVERT(DATETIME,'" & _
                   sDate1 & "',101)) GROUP BY Bkgacctnum;"

        Catch ex As Exception
        Finally
            ' Finally returns whatever was built, which is empty if an exception came before the
            ' assignment.
            GetTempDetailsCCCOSQL = sSQL
        End Try

    End Function
    '!!!!!! ====================================================================
    '!!!!!! ====================================================================
    Function GetTempDetailsCCCO(ByVal dFromDate As Date, ByVal dToDate As Date, _
    ByVal sCCCO As String, ByVal bIncludeDetails As Boolean, _
    ByVal sTblName1 As String, ByVal sTblName2 As String) As Boolean

        ' Access form: the sums per source go into sTblName1, then a regrouped copy with a primary
        ' key goes into sTblName2. bIncludeDetails decides whether MLG005T bookings are added.
        Dim sDate As String, sDate1 As String, sSQL As String

        Try

            ' Month-first text for the Access #date# literals; both the from and the to bound are
            ' inclusive below.
            sDate = Format$(dFromDate, "MM\/dd\/yyyy")
            sDate1 = Format$(dToDate, "MM\/dd\/yyyy")

            ' Access form of GetTempDetailsCCCOSQL. sTblName1 and sTblName2 must not exist before
            ' the call.
            sSQL = "SELECT DISTINCTROW MLG005.Bkgacctnum, Sum(MLG005.BkgamountDebit)AS SumOfBkgamountDebit," & _
                   " Sum(MLG005.BkgamountCredit) AS SumOfBkgamountCredit,Sum(MLG005.BkgFCAmount) AS SumOfBkgFCAmount" & _
                   " INTO " & sTblName1 & " FROM MLG005 INNER JOIN [Chart of Accounts] ON MLG005.Bkgacctnum = [Chart of Accounts].Code WHERE" & _
                   " (([Chart of Accounts].Kind = 4) And (MLG005.BkgCC ='" & Replace(sCCCO, "'", "''") & "' Or MLG005.BkgCO ='" & Replace(sCCCO, "'", "''") & "') And " & _
                   "(MLG005.Bkgentrydate >=#" & sDate & "#) And (MLG005.Bkgentrydate <=#" & _
                   sDate1 & "#)) GROUP BY MLG005.Bkgacctnum;"
            ' Creates sTblName1 from the MLG005 bookings alone.
            BLLDF.ExecuteSQL(1, sSQL)


            'need to take into account the 5G-trial, if necessary
            If bIncludeDetails = True Then
                ' Appends the MLG005T sums with the same cost-centre, Kind and date filters, so an
                ' account can now have two rows.
                sSQL = "INSERT INTO " & sTblName1 & " (Bkgacctnum, SumOfBkgamountDebit, "
                sSQL = sSQL & "SumOfBkgamountCredit, SumOfBkgFCAmount) "
                sSQL = sSQL & "SELECT DISTINCTROW MLG005T.Bkgacctnum, Sum(MLG005T.BkgamountDebit) AS "
                sSQL = sSQL & "SumOfBkgamountDebit, Sum(MLG005T.BkgamountCredit) AS SumOfBkgamountCredit,Sum(MLG005T.BkgFCAmount) AS SumOfBkgFCAmount "

                sSQL = sSQL & "FROM MLG005T INNER JOIN [Chart of Accounts] ON MLG005T.Bkgacctnum = [Chart of Accounts].Code "
                sSQL = sSQL & "WHERE (([Chart of Accounts].Kind = 4) AND "

                sSQL = sSQL & "(MLG005T.BkgCC='" & Replace(sCCCO, "'", "''") & "' Or MLG005T.BkgCO='" & Replace(sCCCO, "'", "''") & "') AND "
                sSQL = sSQL & "(MLG005T.Bkgentrydate>=#" & sDate & "#) AND (MLG005T.Bkgentrydate<=#" & sDate1 & "#)) GROUP BY MLG005T.Bkgacctnum;"
                BLLDF.ExecuteSQL(1, sSQL)

            End If
            ' Folds the MLG005 and MLG005T rows of one account into a single row so the
            ' primary-key index can be built.
            sSQL = "SELECT DISTINCTROW " & sTblName1 & ".Bkgacctnum, Sum(" & sTblName1 & ".SumOfBkgamountDebit)AS SumOfSumOfBkgamountDebit, " & _
                   "Sum(" & sTblName1 & ".SumOfBkgamountCredit) AS SumOfSumOfBkgamountCredit,Sum(" & sTblName1 & ".SumOfBkgFCAmount) AS SumOfSumOfBkgFCAmount " & _
                   "INTO " & sTblName2 & " FROM " & sTblName1 & " GROUP BY " & sTblName1 & ".Bkgacctnum;"
            BLLDF.ExecuteSQL(1, sSQL)

            ' The primary key is built on the regrouped table, because sTblName1 can hold two rows
            ' for one account and a primary key cannot hold duplicates.
            sSQL = "CREATE INDEX PrimaryKey ON " & sTblName2 & " (Bkgacctnum) WITH PRIMARY;"
            BLLDF.ExecuteSQL(1, sSQL)
            ' False unless every statement succeeded.
            GetTempDetailsCCCO = True

        Catch ex As Exception
        End Try
    End Function
    '!!!!!! ====================================================================
    '!!!!!! ====================================================================
    Function GetStartBalanceSQL(ByVal sAccount As String, ByVal bStartBalance As Boolean, _
                        ByVal bLedger As Boolean) As Double
        ' Returns the balance of one account over a date range taken from frmRecording (bLedger
        ' True) or frmPrintBox4GL, in SQL Server syntax. The account's chart type and
        ' bStartBalance reshape that range. MLG005 sums come first, and MLG005T sums are added
        ' when a trial box is ticked.
        Dim dAmount As Double, dAmount1 As Double, dAmount2 As Double, dAmount3 As Double
        Dim dFromDate As Date, dToDate As Date, rsLoc As New DataView, frmPass As Form, dPosCur As Double, bFound As Boolean
        Dim rsMLG005 As New DataView, nAccountType As Short, sSQL As String, sDate As String, sDate1 As String

        Try

            If bLedger = True Then
                frmPass = frmRecording
            Else
                frmPass = frmPrintBox4GL
            End If

            dAmount = 0
            ' The form fields give the first range; the chart-type branch below replaces one or
            ' both ends.
            If bLedger = True Then
                ' A field that is not a date leaves that end of the range open, using the widest
                ' DateSerial values.
                If IsDate(frmRecording.mskS0.Text) = True Then
                    ' With Option Strict Off, the text converts to Date under the current culture,
                    ' the same rules IsDate has just checked.
                    dFromDate = frmRecording.mskS0.Text
                Else
                    dFromDate = DateSerial(1900, 1, 1)
                End If
                If IsDate(frmRecording.mskS1.Text) = True Then
                    dToDate = frmRecording.mskS1.Text
                Else
                    dToDate = DateSerial(9999, 12, 31)
                End If
            Else
                If IsDate(frmPrintBox4GL.msk0.Text) = True Then
                    dFromDate = frmPrintBox4GL.msk0.Text
                Else
                    dFromDate = DateSerial(1900, 1, 1)
                End If
                If IsDate(frmPrintBox4GL.msk1.Text) = True Then
                    dToDate = frmPrintBox4GL.msk1.Text
                Else
                    dToDate = DateSerial(9999, 12, 31)
                End If
            End If
            ' An empty account returns 0 without querying; so does an account not found in MLG001.
            If Len(sAccount) > 0 Then

                ' Looks the account up in MLG001; rsLoc then holds the chart row whose Chatype and
                ' ChaFCCode are read below.
                bFound = FindADORecord(0, 1, rsLoc, "MLG001", "Chanum", "::" & sAccount, "", False)

                If rsLoc.Count <> 0 Then
                    ' nAccountType holds the chart type as a number; types 1 and 2 take the
                    ' open-ended branch below.
                    nAccountType = F.GVal(Format$(rsLoc.Item(0).Item("Chatype").ToString, "{0}"))
                    ' Types 1 and 2 sum from the earliest possible date, giving a running balance
                    ' over all years. Other types start at the current or previous calendar-year
                    ' start (per g_nActYearCurrent), so they total within that year only.
                    If nAccountType <= 2 Then
                        ' Types 1 and 2 always start at the earliest date, whatever the form says.
                        dFromDate = DateSerial(1900, 1, 1)
                        ' For a start balance the end is the form's from date, or the year start
                        ' when that field is not a date. Without bStartBalance the end stays the
                        ' form's to date.
                        If bStartBalance = True Then
                            ' The ledger path reads mskS0 and the print-box path reads msk0 for
                            ' the same purpose.
                            If bLedger = True Then
                                If IsDate(frmRecording.mskS0.Text) = True Then
                                    dToDate = frmRecording.mskS0.Text
                                Else
                                    ' g_nActYearCurrent True selects the start of the current
                                    ' calendar year, otherwise the start of the previous one.
                                    If globalVarsGL.g_nActYearCurrent = True Then
                                        dToDate = globalVarsGL.g_dActCalStart
                                    Else
                                        dToDate = globalVarsGL.g_dPrevCalStart
                                    End If
                                End If
                            Else

                                ' Example: type 1, msk0 holding 1 April, bStartBalance True. The
                                ' range runs from the earliest date up to, but not including, 1
                                ' April, which gives the balance carried into that date.
                                If IsDate(frmPrintBox4GL.msk0.Text) = True Then
                                    dToDate = frmPrintBox4GL.msk0.Text
                                Else
                                    If globalVarsGL.g_nActYearCurrent = True Then
                                        dToDate = globalVarsGL.g_dActCalStart
                                    Else
                                        dToDate = globalVarsGL.g_dPrevCalStart
                                    End If
                                End If
                            End If
                        End If
                    Else
                        ' Example: type 3, bStartBalance False, year start 1 January, msk1 at 30
                        ' June. Bookings from 1 January up to, but not including, 30 June are
                        ' summed.
                        If globalVarsGL.g_nActYearCurrent = True Then
                            dFromDate = globalVarsGL.g_dActCalStart
                        Else
                            dFromDate = globalVarsGL.g_dPrevCalStart
                        End If
                        ' With bStartBalance the end moves to the from date, so the result covers
                        ' the year up to the start of the period.
                        If bStartBalance = True Then
                            If bLedger = True Then
                                If IsDate(frmRecording.mskS0.Text) = True Then
                                    dToDate = frmRecording.mskS0.Text
                                Else
                                    If globalVarsGL.g_nActYearCurrent = True Then
                                        dToDate = globalVarsGL.g_dActCalStart
                                    Else
                                        dToDate = globalVarsGL.g_dPrevCalStart
                                    End If
                                End If
                            Else
                                If IsDate(frmPrintBox4GL.msk0.Text) = True Then
                                    dToDate = frmPrintBox4GL.msk0.Text
                                Else
                                    If globalVarsGL.g_nActYearCurrent = True Then
                                        dToDate = globalVarsGL.g_dActCalStart
                                    Else
                                        dToDate = globalVarsGL.g_dPrevCalStart
                                    End If
                                End If
                            End If
                        End If
                    End If

                    sDate = Format$(dFromDate, "MM\/dd\/yyyy")
                    sDate1 = Format$(dToDate, "MM\/dd\/yyyy")
                    ' Grouping by Chanum together with the HAVING filter on it returns at most one
                    ' row.
                    sSQL = "SELECT DISTINCT MLG001.Chanum, Sum(MLG005.BkgamountDebit) AS SumOfBkgamountDebit, "

                    sSQL = sSQL & "Sum(MLG005.BkgamountCredit) AS SumOfBkgamountCredit, "
                    sSQL = sSQL & "Sum(MLG005.BkgFCAmount) AS SumOfBkgFCAmount "
                    sSQL = sSQL & "FROM MLG005 INNER JOIN MLG001 ON MLG005.Bkgacctnum = MLG001.Chanum "

                    ' The upper bound is exclusive, so a start balance at the from date leaves out
                    ' bookings on that day.
                    sSQL = sSQL & "WHERE ((MLG005.Bkgentrydate >=CONVERT(DATETIME,'" & sDate & "',101) And MLG005.Bkgentrydate <CONVERT(DATETIME,'" & sDate1 & "',101))) "
                    sSQL = sSQL & "GROUP BY MLG001.Chanum HAVING ((MLG001.Chanum='" & Replace(sAccount, "'", "''") & "'));"
                    rsMLG005 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                    ' If no row comes back, dAmount1 stays 0, so an account without bookings in
                    ' the range returns 0.
                    If rsMLG005.Count > 0 Then
                        If bLedger = False Then
                            ' The foreign-currency sum is used only when chk3 is ticked on the
                            ' print box and the account has a currency code. Otherwise, and always
                            ' on the ledger path, it is debit minus credit.
                            If frmPrintBox4GL.chk3.Checked = True And rsLoc.Item(0).Item("ChaFCCode").ToString <> "" Then
                                ' The FC sum is taken as stored, without the per-row sign handling
                                ' of the temp-table routines.
                                dAmount1 = g_DataFunctions.GetValue(rsMLG005.Item(0).Item("SumOfBkgFCAmount").ToString, False)
                            Else
                                dAmount1 = g_DataFunctions.GetValue(rsMLG005.Item(0).Item("SumOfBkgAmountDebit").ToString, False) - g_DataFunctions.GetValue(rsMLG005.Item(0).Item("SumOfBkgAmountCredit").ToString, False)
                            End If
                        Else
                            dAmount1 = g_DataFunctions.GetValue(rsMLG005.Item(0).Item("SumOfBkgAmountDebit").ToString, False) - g_DataFunctions.GetValue(rsMLG005.Item(0).Item("SumOfBkgAmountCredit").ToString, False)

                        End If
                    End If

                    ' Trial bookings from MLG005T are added when either form's box is ticked,
                    ' whatever bLedger is, so both forms are read here.
                    If frmPrintBox4GL.chk0.Checked = True Or frmRecording.chk1.Checked Then
                        ' Same range and filter as the main query, run against MLG005T.
                        sSQL = "SELECT DISTINCT MLG001.Chanum, Sum(MLG005T.BkgamountDebit) AS SumOfBkgamountDebit, "

                        sSQL = sSQL & "Sum(MLG005T.BkgamountCredit) AS SumOfBkgamountCredit, "
                        sSQL = sSQL & "Sum(MLG005T.BkgFCAmount) AS SumOfBkgFCAmount "
                        sSQL = sSQL & "FROM MLG005T INNER JOIN MLG001 ON MLG005T.Bkgacctnum = MLG001.Chanum "

                        sSQL = sSQL & "WHERE ((MLG005T.Bkgentrydate >=CONVERT(DATETIME,'" & sDate & "',101) And MLG005T.Bkgentrydate <CONVERT(DATETIME,'" & sDate1 & "',101))) "
                        sSQL = sSQL & "GROUP BY MLG001.Chanum HAVING ((MLG001.Chanum='" & Replace(sAccount, "'", "''") & "'));"
                        ' rsMLG005 is reused, since dAmount1 already holds the result of the main
                        ' query.
                        rsMLG005 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                        If rsMLG005.Count > 0 Then
                            If bLedger = False Then
                                If frmPrintBox4GL.chk3.Checked = True And rsLoc.Item(0).Item("ChaFCCode").ToString <> "" Then
                                    ' The trial part uses the same choice of FC sum or debit minus
                                    ' credit as the main part, so both add up in the same unit.
                                    dAmount1 = dAmount1 + g_DataFunctions.GetValue(rsMLG005.Item(0).Item("SumOfBkgFCAmount").ToString, False)

                                Else
                                    dAmount1 = dAmount1 + g_DataFunctions.GetValue(rsMLG005.Item(0).Item("SumofBkgamountDebit").ToString, False) - _
                                    g_DataFunctions.GetValue(rsMLG005.Item(0).Item("SumofBkgamountCredit").ToString, False)
                                End If
                            Else
                                dAmount1 = dAmount1 + g_DataFunctions.GetValue(rsMLG005.Item(0).Item("SumofBkgamountDebit").ToString, False) - _
                                    g_DataFunctions.GetValue(rsMLG005.Item(0).Item("SumofBkgamountCredit").ToString, False)

                            End If
                        End If
                    End If
                    ' dAmount is set only once the account has been found; the paths that skip
                    ' this keep 0.
                    dAmount = dAmount1
                End If
            End If
            ' Snaps float residue to zero. Example: debits 0.1 and 0.2 less credit 0.3 leave about
            ' 5.6E-17; this returns exactly 0.
            If Math.Abs(dAmount) <= 0.0000001 Then dAmount = 0
            ' An exception before this assignment leaves the function at its default 0.
            GetStartBalanceSQL = dAmount

        Catch ex As Exception

        End Try

    End Function
    '!!!!!! ====================================================================
    '!!!!!! ====================================================================
    Function GetStartBalance(ByVal sAccount As String, ByVal bStartBalance As Boolean, _
                        ByVal bLedger As Boolean) As Double
        ' Access counterpart of GetStartBalanceSQL with #date# literals. Accounts above type 2
        ' follow a different range rule, and only the print box's chk0 decides whether trial
        ' bookings are added.
        Dim dAmount As Double, dAmount1 As Double, dAmount2 As Double, dAmount3 As Double
        Dim dFromDate As Date, dToDate As Date, rsLoc As New DataView, frmPass As Form, dPosCur As Double, bFound As Boolean
        Dim rsMLG005 As New DataView, nAccountType As Short, sSQL As String, sDate As String, sDate1 As String

        Try

            If bLedger = True Then
            Else
                frmPass = frmPrintBox4GL
            End If

            dAmount = 0
            If bLedger = True Then
                If IsDate(frmRecording.mskS0.Text) = True Then
                    dFromDate = frmRecording.mskS0.Text
                Else
                    dFromDate = DateSerial(1900, 1, 1)
                End If
                If IsDate(frmRecording.mskS1.Text) = True Then
                    dToDate = frmRecording.mskS1.Text
                Else
                    dToDate = DateSerial(9999, 12, 31)
                End If
            Else
                If IsDate(frmPrintBox4GL.msk0.Text) = True Then
                    dFromDate = frmPrintBox4GL.msk0.Text
                Else
                    dFromDate = DateSerial(1900, 1, 1)
                End If
                If IsDate(frmPrintBox4GL.msk1.Text) = True Then
                    dToDate = frmPrintBox4GL.msk1.Text
                Else
                    dToDate = DateSerial(9999, 12, 31)
                End If
            End If
            If Len(sAccount) > 0 Then

                bFound = FindADORecord(0, 1, rsLoc, "MLG001", "Chanum", "::" & sAccount, "", False)

                If rsLoc.Count <> 0 Then
                    ' Reads the chart type the same way as GetStartBalanceSQL.
                    nAccountType = F.GVal(Format$(rsLoc.Item(0).Item("Chatype").ToString, "{0}"))
                    ' Unlike GetStartBalanceSQL, for a period total accounts above type 2 keep the
                    ' form's from date as the lower bound rather than the year start. Only types 1
                    ' and 2 are widened back.
                    If nAccountType > 2 And bStartBalance = True Then
                        ' With bStartBalance, accounts above type 2 sum from the year start to the
                        ' from date.
                        If globalVarsGL.g_nActYearCurrent = True Then
                            dFromDate = globalVarsGL.g_dActCalStart
                        Else
                            dFromDate = globalVarsGL.g_dPrevCalStart
                        End If
                        ' If the from field is not a date, the end equals the year start. A range
                        ' from the year start up to, but not including, itself is empty, so the
                        ' balance is 0.
                        If bLedger = True Then
                            If IsDate(frmRecording.mskS0.Text) = True Then
                                dToDate = frmRecording.mskS0.Text
                            Else
                                dToDate = dFromDate
                            End If
                        Else
                            If IsDate(frmPrintBox4GL.msk0.Text) = True Then
                                dToDate = frmPrintBox4GL.msk0.Text
                            Else
                                dToDate = dFromDate
                            End If
                        End If
                    End If
                    ' The block above needs a type above 2 and this one needs type 2 or lower, so
                    ' at most one of them changes the range.
                    If nAccountType <= 2 Then
                        dFromDate = DateSerial(1900, 1, 1)
                        If bStartBalance = True Then
                            If bLedger = True Then
                                If IsDate(frmRecording.mskS0.Text) = True Then
                                    dToDate = frmRecording.mskS0.Text
                                Else
                                    If globalVarsGL.g_nActYearCurrent = True Then
                                        dToDate = globalVarsGL.g_dActCalStart
                                    Else
                                        dToDate = globalVarsGL.g_dPrevCalStart
                                    End If
                                End If
                            Else

                                If IsDate(frmPrintBox4GL.msk0.Text) = True Then
                                    dToDate = frmPrintBox4GL.msk0.Text
                                Else
                                    If globalVarsGL.g_nActYearCurrent = True Then
                                        dToDate = globalVarsGL.g_dActCalStart
                                    Else
                                        dToDate = globalVarsGL.g_dPrevCalStart
                                    End If
                                End If
                            End If
                        End If
                    End If

                    ' Month-first text for the Access #date# literals.
                    sDate = Format$(dFromDate, "MM\/dd\/yyyy")
                    sDate1 = Format$(dToDate, "MM\/dd\/yyyy")
                    sSQL = "SELECT DISTINCT MLG001.Chanum, Sum(MLG005.BkgamountDebit) AS SumOfBkgamountDebit, "

                    sSQL = sSQL & "Sum(MLG005.BkgamountCredit) AS SumOfBkgamountCredit, "
                    sSQL = sSQL & "Sum(MLG005.BkgFCAmount) AS SumOfBkgFCAmount "
                    sSQL = sSQL & "FROM MLG005 INNER JOIN MLG001 ON MLG005.Bkgacctnum = MLG001.Chanum "

                    ' Access form of the same sum, using #date# literals; the upper bound is again
                    ' exclusive.
                    sSQL = sSQL & "WHERE ((MLG005.Bkgentrydate >= #" & sDate & "# And MLG005.Bkgentrydate <#" & sDate1 & "#)) "
                    sSQL = sSQL & "GROUP BY MLG001.Chanum HAVING ((MLG001.Chanum='" & Replace(sAccount, "'", "''") & "'));"
                    ' At most one row comes back, for the account named in HAVING.
                    rsMLG005 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                    If rsMLG005.Count > 0 Then
                        If bLedger = False Then
                            ' Same currency choice as in GetStartBalanceSQL: the FC sum is used
                            ' only with chk3 ticked and a currency code on the account.
                            If frmPrintBox4GL.chk3.Checked = True And rsLoc.Item(0).Item("ChaFCCode").ToString <> "" Then
                                dAmount1 = g_DataFunctions.GetValue(rsMLG005.Item(0).Item("SumOfBkgFCAmount").ToString, False)
                            Else
                                dAmount1 = g_DataFunctions.GetValue(rsMLG005.Item(0).Item("SumOfBkgAmountDebit").ToString, False) - g_DataFunctions.GetValue(rsMLG005.Item(0).Item("SumOfBkgAmountCredit").ToString, False)
                            End If
                        Else
                            dAmount1 = g_DataFunctions.GetValue(rsMLG005.Item(0).Item("SumOfBkgAmountDebit").ToString, False) - g_DataFunctions.GetValue(rsMLG005.Item(0).Item("SumOfBkgAmountCredit").ToString, False)

                        End If
                    End If

                    ' Here only the print box's chk0 adds the MLG005T bookings.
                    If frmPrintBox4GL.chk0.Checked = True Then
                        sSQL = "SELECT DISTINCT MLG001.Chanum, Sum(MLG005T.BkgamountDebit) AS SumOfBkgamountDebit, "

                        sSQL = sSQL & "Sum(MLG005T.BkgamountCredit) AS SumOfBkgamountCredit, "
                        sSQL = sSQL & "Sum(MLG005T.BkgFCAmount) AS SumOfBkgFCAmount "
                        sSQL = sSQL & "FROM MLG005T INNER JOIN MLG001 ON MLG005T.Bkgacctnum = MLG001.Chanum "

                        sSQL = sSQL & "WHERE ((MLG005T.Bkgentrydate >= #" & sDate & "# And MLG005T.Bkgentrydate <#" & sDate1 & "#)) "
                        sSQL = sSQL & "GROUP BY MLG001.Chanum HAVING ((MLG001.Chanum='" & Replace(sAccount, "'", "''") & "'));"
                        rsMLG005 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                        If rsMLG005.Count > 0 Then
                            If bLedger = False Then
                                If frmPrintBox4GL.chk3.Checked = True And rsLoc.Item(0).Item("ChaFCCode").ToString <> "" Then
                                    dAmount1 = dAmount1 + g_DataFunctions.GetValue(rsMLG005.Item(0).Item("SumOfBkgFCAmount").ToString, False)

                                Else
                                    dAmount1 = dAmount1 + g_DataFunctions.GetValue(rsMLG005.Item(0).Item("SumofBkgamountDebit").ToString, False) - _
                                    g_DataFunctions.GetValue(rsMLG005.Item(0).Item("SumofBkgamountCredit").ToString, False)
                                End If
                            Else
                                dAmount1 = dAmount1 + g_DataFunctions.GetValue(rsMLG005.Item(0).Item("SumofBkgamountDebit").ToString, False) - _
                                    g_DataFunctions.GetValue(rsMLG005.Item(0).Item("SumofBkgamountCredit").ToString, False)

                            End If
                        End If
                    End If
                    dAmount = dAmount1
                End If
            End If
            ' Same zero snap as GetStartBalanceSQL.
            If Math.Abs(dAmount) <= 0.0000001 Then dAmount = 0
            ' An exception before this assignment leaves the default 0.
            GetStartBalance = dAmount

        Catch ex As Exception

        End Try

    End Function
    '!!!!!! ====================================================================
    '!!!!!! ====================================================================
    Function ReturnCRNumber(ByVal dWhat As Double) As String
        ' Turns a number into report text with one decimal and a dot as the decimal mark, whatever
        ' the machine locale.
        Dim Locdecimal As String, nPos As Short, nLen As Short, s As String = String.Empty
        'return the number using the locale decimal from the string(for reports)
        Try
            ' "0.0" rounds to one decimal and adds no grouping separators, so the only locale
            ' decimal in the text is the one replaced. Example: 1234.56 in a comma-decimal locale
            ' formats as "1234,6" and returns "1234.6". An exception returns an empty string.
            s = Format(dWhat, "0.0")
            ' Asks the locale for its decimal separator through the shared date helper.
            Locdecimal = g_DateFunctions.ReturnLocaleInfo(LOCALE_SDECIMAL)
            ' In a locale that already uses a dot, the formatted text is in report form and is
            ' returned as it is.
            If Locdecimal <> "." Then
                nLen = Len(s)
                ' Scans from the right and stops at the first match, so at most one character
                ' changes.
                For nPos = nLen To 1 Step -1
                    If Mid(s, nPos, 1) = Locdecimal Then
                        Mid(s, nPos, 1) = "."
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception
        Finally
            ReturnCRNumber = s
        End Try
    End Function
    '!!!!!! ====================================================================
    Function LoadReportArraysUB(ByVal nStart As Short) As Short
        ' Loads one fixed list with no report number: 63, then 8, 9 and 11, the 20 to 25 run and
        ' 64.
        Try
            Call LoadReportArrays1()
            ReDim nReportPtrs(13)
            nReportPtrs(1) = 63
            nReportPtrs(2) = 8
            nReportPtrs(3) = 9
            nReportPtrs(4) = 11
            nReportPtrs(5) = 20
            nReportPtrs(6) = 21
            nReportPtrs(7) = 22
            nReportPtrs(8) = 23
            nReportPtrs(9) = 24
            nReportPtrs(10) = 25
            nReportPtrs(11) = 64

            Call GetReportVarsLangGL(nReportPtrs, 13, 1)
        Catch ex As Exception

        End Try
    End Function
    '!!!!!! ====================================================================
    Function LoadReportArrays26(ByVal nWhatReport As Short, ByVal nStart As Short) As Short
        Try
            Dim i1 As Short, i2 As Short, nI As Short
            Call LoadReportArrays1()
            Select Case nWhatReport
                ' Reports 43 and 45 share an 11-entry list. Reports 44 and 46 use the same list
                ' with 50 and 51 inserted before the final 68.
                Case 43, 45
                    ReDim nReportPtrs(11)
                    ' Both lists here open with 69 and 70, where the other loaders have a single
                    ' leading entry.
                    nReportPtrs(1) = 69
                    nReportPtrs(2) = 70
                    nReportPtrs(3) = 8
                    nReportPtrs(4) = 9
                    nReportPtrs(5) = 10
                    nReportPtrs(6) = 11
                    nReportPtrs(7) = 12
                    nReportPtrs(8) = 23
                    nReportPtrs(9) = 24
                    nReportPtrs(10) = 38
                    nReportPtrs(11) = 68

                    ' i1 equals the list length, so the return value counts the entries just
                    ' loaded.
                    i1 = 11
                    If nWhatReport = 26 Then
                        i2 = 1
                    Else
                        i2 = 2
                    End If
                    Call GetReportVarsLangGL(nReportPtrs, 11, 1)
                    ' Returns nStart plus the entries loaded, e.g. nStart 20 with report 44 gives
                    ' 33. Other report numbers return 0.
                    LoadReportArrays26 = nStart + i1
                Case 44, 46
                    ReDim nReportPtrs(13)
                    nReportPtrs(1) = 69
                    nReportPtrs(2) = 70
                    nReportPtrs(3) = 8
                    nReportPtrs(4) = 9
                    nReportPtrs(5) = 10
                    nReportPtrs(6) = 11
                    nReportPtrs(7) = 12
                    nReportPtrs(8) = 23
                    nReportPtrs(9) = 24
                    nReportPtrs(10) = 38
                    nReportPtrs(11) = 50
                    nReportPtrs(12) = 51
                    nReportPtrs(13) = 68

                    i1 = 13

                    If nWhatReport = 26 Then
                        i2 = 1
                    Else
                        i2 = 2
                    End If
                    Call GetReportVarsLangGL(nReportPtrs, 13, 1)
                    LoadReportArrays26 = nStart + i1
            End Select
        Catch ex As Exception

        End Try
    End Function
    '!!!!!! ====================================================================

    Function LoadReportArraysBud(ByVal nWhatReport As Integer, ByVal nStart As Integer) As Integer
        ' Picks one of four lists by report number (32 to 35), loads it whole, and returns nStart
        ' advanced by the list length.
        Try
            Dim nI As Integer, nK As Integer
            Call LoadReportArrays1()

            Select Case nWhatReport
                ' Report 33 uses the list of report 32 with 33 appended.
                Case 32
                    ReDim nReportPtrs(7)
                    nReportPtrs(1) = 73
                    nReportPtrs(2) = 11
                    nReportPtrs(3) = 10
                    nReportPtrs(4) = 50
                    nReportPtrs(5) = 9
                    nReportPtrs(6) = 12
                    nReportPtrs(7) = 8
                    nK = 7
                    ' Each case loads its own list whole, and the count always matches the ReDim
                    ' bound.
                    Call GetReportVarsLangGL(nReportPtrs, 7, 1)
                Case 33
                    ReDim nReportPtrs(8)
                    nReportPtrs(1) = 73
                    nReportPtrs(2) = 11
                    nReportPtrs(3) = 10
                    nReportPtrs(4) = 50
                    nReportPtrs(5) = 9
                    nReportPtrs(6) = 12
                    nReportPtrs(7) = 8
                    nReportPtrs(8) = 33
                    nK = 8
                    Call GetReportVarsLangGL(nReportPtrs, 8, 1)
                ' Reports 34 and 35 differ only in the first entry, 74 against 79; both end with
                ' 75 to 78.
                Case 34
                    ReDim nReportPtrs(10)
                    nReportPtrs(1) = 74
                    nReportPtrs(2) = 11
                    nReportPtrs(3) = 10
                    nReportPtrs(4) = 9
                    nReportPtrs(5) = 12
                    nReportPtrs(6) = 8
                    nReportPtrs(7) = 75
                    nReportPtrs(8) = 76
                    nReportPtrs(9) = 77
                    nReportPtrs(10) = 78
                    nK = 10
                    Call GetReportVarsLangGL(nReportPtrs, 10, 1)
                Case 35
                    ReDim nReportPtrs(10)
                    nReportPtrs(1) = 79
                    nReportPtrs(2) = 11
                    nReportPtrs(3) = 10
                    nReportPtrs(4) = 9
                    nReportPtrs(5) = 12
                    nReportPtrs(6) = 8
                    nReportPtrs(7) = 75
                    nReportPtrs(8) = 76
                    nReportPtrs(9) = 77
                    nReportPtrs(10) = 78
                    nK = 10
                    Call GetReportVarsLangGL(nReportPtrs, 10, 1)
            End Select
            ' Returns nStart plus nK, e.g. nStart 5 with report 34 gives 15. An unlisted report
            ' loads nothing and returns nStart unchanged.
            LoadReportArraysBud = nStart + nK
        Catch ex As Exception

        End Try
    End Function
    '!!!!!! ====================================================================
    Function SetBkgVATpUsed(ByVal sDateFrom As String, ByVal sDateTo As String) As Boolean

        ' Runs the used-rate update for the date range and returns its result; an exception that
        ' reaches here leaves False.
        Try
            ' Both database types go to the same routine, which picks SQL Server or Access syntax
            ' itself from g_nDatabaseType.
            Select Case g_nDatabaseType
                Case 1
                    SetBkgVATpUsed = SetBkgVATpUsed_SQL(sDateFrom, sDateTo)
                Case Else
                    SetBkgVATpUsed = SetBkgVATpUsed_SQL(sDateFrom, sDateTo)
            End Select
            ' The Catch path also leaves with the default False.
            Exit Function
        Catch ex As Exception
            Exit Function
        End Try

    End Function
    '!!!!!! ====================================================================
    Function SetBkgVATpUsed_SQL(ByVal sDateFrom As String, ByVal sDateTo As String) As Boolean
        ' Fills BkgVATpUsed for bookings that have a VAT code but no used rate yet and fall in the
        ' date range, first in MLG005T, then in MLG005. For each booking, the rates of its MLG004
        ' category are compared with the booking's own percentage to choose the value stored. Each
        ' row is updated on its own through BLLDF.UpdateDataWithValidation, using the shared
        ' arrField and arrWhere arrays.
        Dim dDeb As Double, dTot As Double, dPerc1 As Double, dPerc2 As Double, dMulti As Double, dI As Double
        Dim dFrom As Date, dTo As Date, i As Integer = 0, sMLG As String, bUpped As Boolean
        Dim sSQL As String, sDate As String, sDate1 As String, rsMLG005T As New DataView, rsMLG005TC As New DataView
        Dim WrubD1 As quanoNex.CreateutField

        Try
            ' Date.Parse reads the text in the current culture. Unreadable input raises, and the
            ' function returns False with nothing updated.
            sDate = Format$(Date.Parse(sDateFrom), "MM\/dd\/yyyy")
            sDate1 = Format$(Date.Parse(sDateTo), "MM\/dd\/yyyy")

            '1: for 5G-trial; 2:for 5G
            For iI As Short = 1 To 2
                ' Pass 1 handles MLG005T and pass 2 MLG005; Case Else is never reached from this
                ' loop.
                Select Case iI
                    ' Each pass builds the selection for its table in the syntax of
                    ' g_nDatabaseType and records the table name for the update.
                    Case 1
                        ' Type 1 uses CONVERT style 101, and the other types use #date# literals;
                        ' both bounds are inclusive.
                        If g_nDatabaseType = 1 Then
                            ' Only bookings with a VAT code whose used rate is still 0 or null are
                            ' picked, so a rerun fills only new rows. The LEFT JOIN keeps bookings
                            ' whose code has no MLG004 row; their rate columns are null.
                            sSQL = "SELECT MLG005T.BkgTranNr, MLG005T.Bkgvoucher, " & _
                            "MLG005T.Bkgvouchseq, MLG005T.Bkgentrydate, MLG005T.BkgVatCode, MLG005T.BkgVATPercent, " & _
                "MLG005T.BkgVATpUsed, MLG004.Vatpercent, MLG004.Vatpercent2, " & _
                "MLG004.Vatdate2, MLG004.Vatdeduct, MLG004.Vatdeductp " & _
            "FROM MLG005T LEFT JOIN MLG004 ON MLG005T.BkgVatCode = MLG004.Vatcat " & _
            "WHERE (((MLG005T.BkgVatCode)<>'') AND ((MLG005T.BkgVATpUsed)=0 Or (MLG005T.BkgVATpUsed) Is Null) " & _
                "AND (MLG005T.Bkgentrydate >=CONVERT(DATETIME,'" & sDate & "',101)) and (MLG005T.Bkgentrydate <=CONVERT(DATETIME,'" & sDate1 & "',101))) " & _
            "ORDER BY MLG005T.BkgTranNr, MLG005T.Bkgvoucher, MLG005T.Bkgvouchseq;"
                        Else
                            sSQL = "SELECT MLG005T.BkgTranNr, MLG005T.Bkgvoucher, " & _
                                    "MLG005T.Bkgvouchseq, MLG005T.Bkgentrydate, MLG005T.BkgVatCode, MLG005T.BkgVATPercent, " & _
                        "MLG005T.BkgVATpUsed, MLG004.Vatpercent, MLG004.Vatpercent2, " & _
                        "MLG004.Vatdate2, MLG004.Vatdeduct, MLG004.Vatdeductp " & _
                    "FROM MLG005T LEFT JOIN MLG004 ON MLG005T.BkgVatCode = MLG004.Vatcat " & _
                    "WHERE (((MLG005T.BkgVatCode)<>'') AND ((MLG005T.BkgVATpUsed)=0 Or (MLG005T.BkgVATpUsed) Is Null) " & _
                        "AND (MLG005T.Bkgentrydate >= #" & sDate & "#) and (MLG005T.Bkgentrydate <= #" & sDate1 & "#)) " & _
                    "ORDER BY MLG005T.BkgTranNr, MLG005T.Bkgvoucher, MLG005T.Bkgvouchseq;"
                        End If
                        ' sMLG names the table that the re-read and the update of each row act on.
                        sMLG = "MLG005T"
                    Case 2
                        If g_nDatabaseType = 1 Then
                            sSQL = "SELECT MLG005.BkgTranNr, MLG005.Bkgvoucher, " & _
                                    "MLG005.Bkgvouchseq, MLG005.Bkgentrydate, MLG005.BkgVatCode, MLG005.BkgVATPercent, " & _
                        "MLG005.BkgVATpUsed, MLG004.Vatpercent, MLG004.Vatpercent2, " & _
                        "MLG004.Vatdate2, MLG004.Vatdeduct, MLG004.Vatdeductp " & _
                    "FROM MLG005 LEFT JOIN MLG004 ON MLG005.BkgVatCode = MLG004.Vatcat " & _
                    "WHERE (((MLG005.BkgVatCode)<>'') AND ((MLG005.BkgVATpUsed)=0 Or (MLG005.BkgVATpUsed) Is Null) " & _
                        "AND (MLG005.Bkgentrydate >=CONVERT(DATETIME,'" & sDate & "',101)) and (MLG005.Bkgentrydate <=CONVERT(DATETIME,'" & sDate1 & "',101))) " & _
                    "ORDER BY MLG005.BkgTranNr, MLG005.Bkgvoucher, MLG005.Bkgvouchseq;"
                        Else

                            sSQL = "SELECT MLG005.BkgTranNr, MLG005.Bkgvoucher, " & _
                                    "MLG005.Bkgvouchseq, MLG005.Bkgentrydate, MLG005.BkgVatCode, MLG005.BkgVATPercent, " & _
                        "MLG005.BkgVATpUsed, MLG004.Vatpercent, MLG004.Vatpercent2, " & _
                        "MLG004.Vatdate2, MLG004.Vatdeduct, MLG004.Vatdeductp " & _
                    "FROM MLG005 LEFT JOIN MLG004 ON MLG005.BkgVatCode = MLG004.Vatcat " & _
                    "WHERE (((MLG005.BkgVatCode)<>'') AND ((MLG005.BkgVATpUsed)=0 Or (MLG005.BkgVATpUsed) Is Null) " & _
                        "AND (MLG005.Bkgentrydate >= #" & sDate & "#) and (MLG005.Bkgentrydate <= #" & sDate1 & "#)) " & _
                    "ORDER BY MLG005.BkgTranNr, MLG005.Bkgvoucher, MLG005.Bkgvouchseq;"
                        End If
                        sMLG = "MLG005"
                    Case Else
                        sSQL = ""
                        GoTo Exit_SetBkgVATpUsed
                End Select
                If Len(sSQL) > 0 Then
                    rsMLG005T = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                    ' An empty selection skips the pass; rows come in order of BkgTranNr,
                    ' Bkgvoucher and Bkgvouchseq.
                    For i = 0 To rsMLG005T.Count - 1
                        ' A fresh field builder per row keeps the previous row's fields out of
                        ' this update.
                        WrubD1 = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                        bUpped = False
                        ' Re-reads the row by its three-part key; a row no longer there is
                        ' skipped.
                        sSQL = "SELECT * FROM " & sMLG & " WHERE BkgTranNr=" & Format$(rsMLG005T.Item(i).Item("BkgTranNr").ToString, "{0}") & " AND " & _
                        "Bkgvoucher=" & Format$(rsMLG005T.Item(i).Item("Bkgvoucher").ToString, "{0}") & " AND " & _
                        "Bkgvouchseq=" & Format$(rsMLG005T.Item(i).Item("Bkgvouchseq").ToString, "{0}") & _
                        ""
                        ' The three key fields are numeric and go into the query unquoted.
                        rsMLG005TC = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                        If rsMLG005TC.Count > 0 Then
                            ' Without a second rate the category rate is used, or the booking's
                            ' own percentage when the category has none.
                            If IsDBNull(rsMLG005T.Item(i).Item("Vatpercent2")) Then
                                If IsDBNull(rsMLG005T.Item(i).Item("VATPercent")) Then
                                    Try
                                        WrubD1.SetSQLFields("BkgVATpUsed", rsMLG005T.Item(i).Item("BkgVATPercent"), 0)
                                        bUpped = True
                                    Catch ex As Exception
                                    End Try
                                Else
                                    WrubD1.SetSQLFields("BkgVATpUsed", rsMLG005T.Item(i).Item("VATPercent"), 0)
                                    bUpped = True
                                End If
                            Else

                                ' A null percentage counts as 0 in the comparisons below.
                                If Not IsDBNull(rsMLG005T.Item(i).Item("BkgVATPercent")) Then
                                    dTot = g_DataFunctions.GetValue(rsMLG005T.Item(i).Item("BkgVATPercent").ToString, False)
                                Else
                                    dTot = 0

                                End If
                                If Not IsDBNull(rsMLG005T.Item(i).Item("VATPercent")) Then
                                    dPerc1 = g_DataFunctions.GetValue(rsMLG005T.Item(i).Item("VATPercent").ToString, False)
                                Else
                                    dPerc1 = 0
                                End If
                                If Not IsDBNull(rsMLG005T.Item(i).Item("Vatpercent2")) Then
                                    dPerc2 = g_DataFunctions.GetValue(rsMLG005T.Item(i).Item("Vatpercent2").ToString, False)
                                Else
                                    dPerc2 = 0
                                End If
                                ' Vatdeductp applies only when Vatdeduct is set; a zero or
                                ' negative factor counts as 1.
                                If rsMLG005T.Item(i).Item("Vatdeduct") Then
                                    ' Vatdeductp becomes the divisor for the second attempt to
                                    ' match a rate.
                                    dMulti = g_DataFunctions.GetValue(rsMLG005T.Item(i).Item("Vatdeductp").ToString, False)
                                Else
                                    dMulti = 1
                                End If
                                ' Keeps dMulti positive so the division below is always defined.
                                If dMulti <= 0 Then
                                    dMulti = 1
                                End If
                                ' Tries a direct match on either rate first, then the booking
                                ' percentage divided by the deduction factor. Example: rates 21
                                ' and 6, booking 10.5, factor 0.5 gives 10.5 / 0.5 = 21, so rate 1
                                ' is used.
                                If dTot = dPerc1 Then

                                    ' The comparisons are exact, so 20.99 and 21 do not match.
                                    WrubD1.SetSQLFields("BkgVATpUsed", dPerc1, 0)
                                    bUpped = True
                                ElseIf dTot = dPerc2 Then

                                    WrubD1.SetSQLFields("BkgVATpUsed", dPerc2, 0)
                                    bUpped = True
                                Else

                                    ' Example: booking 3, rates 6 and 12, factor 0.5. 3 / 0.5 = 6,
                                    ' so rate 1 is stored.
                                    dI = dTot / dMulti
                                    If dI = dPerc1 Then
                                        WrubD1.SetSQLFields("BkgVATpUsed", dPerc1, 0)
                                        bUpped = True
                                    ElseIf dI = dPerc2 Then
                                        WrubD1.SetSQLFields("BkgVATpUsed", CStr(dPerc2), 0)
                                        bUpped = True
                                    ElseIf IsDate(rsMLG005T.Item(i).Item("Vatdate2")) = True Then
                                        ' If neither attempt matches, the booking date measured
                                        ' against Vatdate2 decides. Example: Vatdate2 1 July. A
                                        ' booking on 15 July is on or after it and gets rate 2; a
                                        ' booking on 30 June gets rate 1.
                                        dFrom = CDate(rsMLG005T.Item(i).Item("Vatdate2"))
                                        If IsDate(rsMLG005T.Item(i).Item("Bkgentrydate")) = True Then
                                            dTo = rsMLG005T.Item(i).Item("Bkgentrydate")
                                        Else
                                            ' Without a booking date, today's date is used
                                            ' instead: it is formatted with g_sDateFormat and
                                            ' converted back to a Date.
                                            dTo = Format$(Now(), globalvars.g_sDateFormat)
                                        End If
                                        If dTo >= dFrom Then
                                            WrubD1.SetSQLFields("BkgVATpUsed", dPerc2, 0)
                                        Else
                                            WrubD1.SetSQLFields("BkgVATpUsed", dPerc1, 0)
                                        End If
                                        bUpped = True
                                    Else
                                        ' Without a Vatdate2, the first rate is stored.
                                        WrubD1.SetSQLFields("BkgVATpUsed", dPerc1, 0)
                                        bUpped = True
                                    End If
                                End If

                            End If


                            ' arrField receives the single BkgVATpUsed field set above for this
                            ' row.
                            arrField = WrubD1.GetSQLFields()
                            ' ReDim Preserve to 0 cuts any longer arrWhere left by an earlier
                            ' caller to one element, so exactly these three conditions reach the
                            ' update. The key values are numeric and go in unquoted.
                            ReDim Preserve arrWhere(0)
                            ' Each key value is written as " = " followed by the number, so the
                            ' update reaches only this booking.
                            arrWhere(0).Name = "BkgTranNr"
                            arrWhere(0).Value = " = " & Format(rsMLG005T.Item(i).Item("BkgTranNr").ToString, "{0}")
                            ReDim Preserve arrWhere(1)
                            arrWhere(1).Name = "Bkgvoucher"
                            arrWhere(1).Value = " = " & Format(rsMLG005T.Item(i).Item("Bkgvoucher").ToString, "{0}")
                            ReDim Preserve arrWhere(2)
                            arrWhere(2).Name = "Bkgvouchseq"
                            arrWhere(2).Value = " = " & Format(rsMLG005T.Item(i).Item("Bkgvouchseq").ToString, "{0}")
                            ' The same key query is passed along with the update.
                            sSQL = "SELECT * FROM " & sMLG & " WHERE BkgTranNr=" & Format$(rsMLG005T.Item(i).Item("BkgTranNr").ToString, "{0}") & " AND " & _
                            "Bkgvoucher=" & Format$(rsMLG005T.Item(i).Item("Bkgvoucher").ToString, "{0}") & " AND " & _
                            "Bkgvouchseq=" & Format$(rsMLG005T.Item(i).Item("Bkgvouchseq").ToString, "{0}") & _
                            ""
                            ' The result of the update is ignored; the loop moves to the next row
                            ' either way.
                            If BLLDF.UpdateDataWithValidation(1, arrField, sMLG, arrWhere, sSQL) = True Then
                            End If
                        End If
                    Next
                End If
            Next
            ' True means both passes ran; the result of each row's update is not checked.
            SetBkgVATpUsed_SQL = True
            Exit Function
' This label is reached only through the GoTo in Case Else, which leaves the result False.
Exit_SetBkgVATpUsed:
OK_SetBkgVATpUsed:
        Catch ex As Exception
        End Try
    End Function
    '!!!!!! ====================================================================
    Function CheckVATPaidDate() As Boolean
        ' When VAT on payment is on, runs the paid-date repair if the PAIDDT marker asks for it,
        ' then always runs CheckBkgVATPaid. When it is off, the function arms the marker instead
        ' and returns True.
        Dim sSQL As String = String.Empty, s As String, bOK As Boolean, dStart As Date, dEnd As Date
        Dim sTbl As String, i As Short, sVal As String

        Try

            ' Only with VAT on payment. PAIDDT in the control table acts as a one-shot marker:
            ' nonzero runs the paid-date correction below, which then saves "0".
            If globalVarsGL.g_bVATonPaymentFlag = True Then
                dStart = Now()
                sVal = g_DataFunctionsDB.GetCTF("PAIDDT", "0")
                ' Val reads the leading number of the text, so text that is not numeric gives 0
                ' and skips the repair. Example: "-1", the value written while the flag is off,
                ' makes the repair run.
                If Val(sVal) <> 0 Then
                    ' Pass 1 updates MLG005T and pass 2 updates MLG005, the same order
                    ' SetBkgVATpUsed_SQL uses.
                    For i = 1 To 2
                        If g_nDatabaseType = 1 Then
                            If i = 1 Then
                                sTbl = "dbo.MLG005T"
                            Else
                                sTbl = "dbo.MLG005"
                            End If

                            ' Paid bookings of this application's sign with no paid date take
                            ' their entry date. SQL Server tests BkgVATPaid <> 0 and Access tests
                            ' = True, matching how each stores the flag.
                            sSQL = "UPDATE " & sTbl & " Set BkgVATPaidDate = Bkgentrydate " & _
                                    "WHERE (((BkgVATPaid)<>0) AND ((BkgVATPaidDate) Is Null) AND (([Entered By])='" & globalVarsGL.APP_SIGN & "'));"
                        Else
                            If i = 1 Then
                                sTbl = "MLG005T"
                            Else
                                sTbl = "MLG005"
                            End If

                            sSQL = "UPDATE " & sTbl & _
                                " SET " & sTbl & ".BkgVATPaidDate = [" & sTbl & "].[bkgentrydate] " & _
                                "WHERE (((" & sTbl & ".BkgVATPaid)=True) AND ((" & sTbl & ".BkgVATPaidDate) Is Null) AND ((" & sTbl & ".[Entered By])='" & globalVarsGL.APP_SIGN & "'));"

                        End If
                        ' Each UPDATE touches only rows of this application's sign whose paid date
                        ' is empty, so running it again changes nothing that was already filled.
                        BLLDF.ExecuteSQL(1, sSQL)

                    Next
                    ' The AR and AP corrections run before PAIDDT is reset. An exception in them
                    ' skips the reset, so the correction runs again on the next call.
                    bOK = AutoCorrectPaidDateAR()
                    bOK = AutoCorrectPaidDateAP()
                    ' Resetting PAIDDT to "0" is what keeps the repair from running on later
                    ' calls.
                    bOK = g_DataFunctionsDB.SaveCTF("PAIDDT", "0")
                End If
                ' Runs on every call while the flag is on, not only when the correction ran.
                CheckBkgVATPaid()
                dEnd = Now()
            Else
                ' With the flag off the marker is set to -1, so the correction runs once when the
                ' flag is switched on again.
                bOK = g_DataFunctionsDB.SaveCTF("PAIDDT", "-1")
                ' With the flag off, the result is True whatever the save returned.
                bOK = True
            End If

            ' bOK comes from the last save; when no correction was due it is False.
            Return bOK
        Catch ex As Exception

        End Try

    End Function
    '!!!!!! ====================================================================
    Sub CheckBkgVATPaid()
        Dim rsMLG005T As Object, rsMLG005 As Object, sTbl As String, nI As Short, sSQL As String = String.Empty
        Dim rsMLD005 As DataView, bOK As Boolean, sTblCheck As String, i As Short
        Try

            ' Clears the paid flag and date on MLG005T rows entered as 'ARPRO' when the AR
            ' transaction (MLD005 via DebTranNr) points through Debopcode to a voucher of the same
            ' customer whose Debbookcode is false. Only MLG005T is touched. SQL Server needs
            ' UPDATE ... FROM, while Access puts the join in the UPDATE clause.
            If g_nDatabaseType = 1 Then

                sSQL = "UPDATE MLG005T SET MLG005T.BkgVATPaid = 0, " & _
                        "MLG005T.BkgVATPaidDate = NULL FROM ((MLG005T INNER JOIN MLD005 ON " & _
                        "MLG005T.BkgTranNr = MLD005.DebTranNr) INNER JOIN MLD005 AS MLD005_1 ON " & _
                        "(MLD005.Debopcode = MLD005_1.Debvoucher) AND " & _
                        "(MLD005.Debcusnum = MLD005_1.Debcusnum)) WHERE " & _
                        "(((MLD005.Debopcode) Is Not Null Or (MLD005.Debopcode)<>'') AND " & _
                        "((MLD005_1.Debbookcode) = 0) AND ((MLG005T.[Entered By])='ARPRO') AND " & _
                        "((MLG005T.BkgVATPaidDate) Is Not Null Or (MLG005T.BkgVATPaidDate)<>''));"


            Else
                sSQL = "UPDATE (MLG005T INNER JOIN MLD005 ON MLG005T.BkgTranNr = MLD005.DebTranNr) " & _
                        "INNER JOIN MLD005 AS MLD005_1 ON (MLD005.Debopcode = MLD005_1.Debvoucher) " & _
                        "AND (MLD005.Debcusnum = MLD005_1.Debcusnum) " & _
                        "SET " & _
                        "MLG005T.BkgVATPaid = False, " & _
                        "MLG005T.BkgVATPaidDate = NULL " & _
                        "WHERE (((MLD005.Debopcode) Is Not Null Or (MLD005.Debopcode)<>'') AND ((MLD005_1.Debbookcode) = False) AND ((MLG005T.[Entered By])='ARPRO') AND " & _
                         "((MLG005T.BkgVATPaidDate) Is Not Null Or (MLG005T.BkgVATPaidDate)<>''));"



            End If
            ' Runs the statement once. An exception is swallowed here, so CheckVATPaidDate carries
            ' on either way.
            BLLDF.ExecuteSQL(1, sSQL)


        Catch ex As Exception

        End Try
    End Sub
    '!!!!!! ====================================================================

End Module
