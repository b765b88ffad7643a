Option Compare Text

Imports quanoNex

''' <summary>
''' Report form for report number 72 (see GetTemplate). msk0 and msk1 hold the period, opt0, opt1
''' and opt2 choose the column layout, chk0 to chk3 switch optional parts, and the command buttons
''' run ShowCostAccounting in preview, print, setup or export mode. The turnover functions sum
''' bookings per account and return debit minus credit; they can also write each account's amount
''' into one column of a details table. Most queries come in two dialects chosen by g_nDatabaseType:
''' T-SQL with dbo, CONVERT style 101 and CASE, or Jet SQL with # date literals, DISTINCTROW and
''' IIF.
''' </summary>
Public Class frmPrintBox10GL
    'restricted to 60 months, if nStart=1 => 0..11 months = 12 months
    'If nStart = 2 => 11..23 months

    Private nReportNr As Short
    ''' <summary>
    ''' Set to "mask" by msk_GotFocus. Together with nLastIndex it tells the next GotFocus that
    ''' focus came from a date box, which is the condition for copying that box's date into an empty
    ''' following box.
    ''' </summary>
    Private sLastObject As String
    ''' <summary>
    ''' Index of the date box that last received focus, as F.GVal gives it for the box name.
    ''' msk_GotFocus compares it with the new box's index to detect a move to the next box, e.g.
    ''' from 0 to 1.
    ''' </summary>
    Private nLastIndex As Short
    ''' <summary>
    ''' Set by msk_KeyDown on Back or Delete. The next msk_TextChanged then keeps the edited text
    ''' instead of passing it through CheckIfDate1_GL, and clears the flag, so each key press
    ''' exempts exactly one text change.
    ''' </summary>
    Private bBackKey As Boolean

    ''' <summary>
    ''' Shared click handler for cmd0 to cmd5; the value F.GVal gives for the button name selects
    ''' the action. Preview, print, setup, Excel and Pdf all end in a single ShowCostAccounting call
    ''' with a mode code (nWhat), a start value (nStart) and an export path (sExcel), while 2 closes
    ''' the form. An exception from any step resets the cursor and shows its message in a box.
    ''' </summary>
    Private Sub cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click, cmd1.Click, cmd2.Click, cmd3.Click, cmd4.Click, cmd5.Click

        Dim nWhat As Short
        ' Stays 0 for preview, print and setup; only the Excel branch sets 1. So the export modes
        ' are the only place where nStart differs between buttons.
        Dim nStart As Short = 0
        ' Stays empty unless an export button builds a path, so preview, print and setup pass an
        ' empty path to ShowCostAccounting.
        Dim sExcel As String = String.Empty

        Try
            ' The wait cursor is reset both at the end of the Try and in the Catch, so an error in
            ' ShowCostAccounting does not leave it showing.
            Me.Cursor = Cursors.WaitCursor

            Select Case F.GVal(sender.name)
                Case 0, 1, 3, 4, 5, 6 'Preview, Print, Setup, Excel, Pdf
                    If chk3.Enabled Then
                        ' The global filter flag is only cleared here, never set. chk3 is disabled
                        ' while opt1 is selected (see opt0_CheckedChanged), and in that state the
                        ' flag keeps whatever value it had before.
                        If Not chk3.Checked Then globalVarsGL.g_bFilterFlag = False
                    End If

                    ' Button index to nWhat: 0→1, 1→2, 3→4, 4→3 and 5→3. Excel and Pdf therefore
                    ' share mode 3 and differ only in nStart: 1 for Excel, 0 for Pdf.
                    Select Case F.GVal(sender.name)
                        Case 0 'Preview
                            nWhat = 1
                        Case 1 'Print
                            nWhat = 2
                        Case 3 'Setup
                            nWhat = 4
                        Case 4 'Excel
                            nWhat = 3
                            nStart = 1

                            ' The path is the trimmed LLTempPath value from the Path Settings
                            ' section of the profile, kept in the shared sExcelFilesGL. The form
                            ' caption is appended without adding a separator, so the profile value
                            ' is expected to end with one.
                            sExcelFilesGL = Trim(profile.ReadProfileString("Path Settings", "LLTempPath", ""))
                            sExcel = sExcelFilesGL & Me.Text
                        Case 5 'Pdf
                            nWhat = 3
                            nStart = 0
                            sExcelFilesGL = Trim(profile.ReadProfileString("Path Settings", "LLTempPath", ""))
                            sExcel = sExcelFilesGL & Me.Text

                    End Select

                    ' Show the costaccounting data
                    ' nWhat = 1 to Preview => sTitle
                    ' nWhat = 2 to Print   => sTitle
                    ' nWhat = 3 to Excel
                    ' nWhat = 4 to Setup
                    ShowCostAccounting(nWhat, nStart, sExcel)

                Case 2 'Close
                    Me.Close()
            End Select

            Me.Cursor = Cursors.Default

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "")
        End Try

    End Sub
    ''' <summary>
    ''' Sums the money that moves to the account sCode from every category-3, kind-4 account with a
    ''' non-zero preCC, following the CostSharing rows linked to each of them. With CalcMethod set,
    ''' a link's share of the parent's turnover is its own turnover over the total of all eligible
    ''' links. Otherwise the fixed percentage from ReturnCSPercent applies. Linked accounts whose
    ''' ReturnCode(...,2) is "4" are excluded. An error inside one account's link block only drops
    ''' that account's share.
    ''' </summary>
    Function GetIncludePreCC(ByVal sCode As String) As Double
        'calculate/query if pre CC is included to CC for each pre CC account (not including Subgroup LK4)
        'to be used for the report 9
        'Add up to obtain the TurnOver of the parent node (level-1, PreCC, in our case)
        Dim datView As New DataView
        Dim datCodeView As New DataView
        Dim bCalcMethod As Boolean = False
        Dim nID As Integer
        Dim n As Integer
        Dim nCategory As Short = 3    'Revenue from Cost Sharing or Expenses
        Dim dgenTurnOver As Double = 0.0
        Dim sCodeLK As String
        Dim sCodeKTPre As String
        Dim sCodePre As String
        Dim sCodeKT As String
        Dim dTurnOverCO As Double
        Dim dCSPercent As Double
        Dim dTurnOver As Double
        Dim dResult As Double
        Dim dPercent As Double
        Dim dTemp As Double
        Dim dTurnOverCC As Double
        Dim i As Short, j As Short, k As Short
        Dim sNr As String
        Dim sSQL As String

        Try
            nCategory = 3
            If g_nDatabaseType = 1 Then
                sSQL = "SELECT Nr, Code, Description, preCC, ReportDesc, CalcMethod FROM dbo.[Chart of Accounts] " & _
                                    "Where (((Category) = " & CStr(nCategory) & ") AND ((Kind) = 4) " & _
                                "And ((PreCC) <> 0)) ORDER BY Code"
            Else
                sSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].preCC, [Chart of Accounts].ReportDesc, [Chart of Accounts].CalcMethod From [Chart of Accounts] " & _
                    "Where ((([Chart of Accounts].Category) = " & Format(nCategory, "") & ") And (([Chart of Accounts].Kind) = 4) And (([Chart of Accounts].PreCC) <>0)) ORDER BY [Chart of Accounts].Code;"
            End If
            ' One row per parent account, ordered by Code. Both dialects select the same six
            ' columns, and the loop reads Nr, Code and CalcMethod from them.
            datView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            ' With no matching parent accounts the loop is skipped and the function returns 0.
            If datView.Count > 0 Then
                For j = 0 To datView.Count - 1

                    sNr = Format(datView(j)("Nr").ToString, "{0}")
                    sCodePre = Format(datView(j)("Code").ToString, "{0}")

                    ' CalcMethod chooses the proportional share (True) or the stored percentage
                    ' (False). This line sits outside the inner Try, so a value CBool cannot
                    ' convert ends the whole sum and the function returns the default 0.
                    bCalcMethod = CBool(datView(j)("CalcMethod"))

                    ' The parent's turnover for the period in the date boxes, rounded to two
                    ' decimals through the Standard format and converted back to Double. It is the
                    ' amount that gets split among the links.
                    dTurnOverCO = GetTurnOver1(sCodePre)
                    dTurnOverCO = Format(dTurnOverCO, "Standard")

                    ' Reset for each parent account, so a parent with no matching link, or whose
                    ' link block fails, adds 0 to the total.
                    dTemp = 0.0

                    Try
                        ' CodeNrLink holds the parent's Nr. sNr is concatenated without quotes, so
                        ' it has to be numeric text for the query to parse.
                        sSQL = "SELECT * FROM CostSharing WHERE ((CodeNrLink) = " & sNr & ") ORDER BY CodeNr;"
                        datCodeView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

                        If datCodeView.Count <> 0 Then
                            'CC = CC - sum(all linked accounts) * %
                            If bCalcMethod Then
                                ' First pass, CalcMethod only. It builds the denominator: the
                                ' summed turnover of every linked account that is not in group "4"
                                ' and for which ReturnCodePreCC(...,0) is false. Example: two such
                                ' links with turnovers 300 and 700 give 1000.
                                dTurnOverCC = 0.0
                                For i = 0 To datCodeView.Count - 1
                                    ' CodeNr is the linked account's Nr. CShort limits it to the
                                    ' Short range, so an Nr above 32767 raises, and the inner
                                    ' Catch then drops this parent's share.
                                    n = CInt(Format(datCodeView(i)("CodeNr").ToString, "{0}"))
                                    sCodeLK = ReturnCode(CShort(n), 2)
                                    'revenue in 1st level will remain on LK4 and will not be transfered to any level (even if linked)
                                    If sCodeLK <> "4" Then
                                        ' Accounts for which ReturnCodePreCC(...,0) is true are
                                        ' left out of the denominator here and out of the share
                                        ' below.
                                        If Not ReturnCodePreCC(CShort(n), 0) Then
                                            sCodeKT = ReturnCode(CShort(n), 0)
                                            dTurnOverCC = dTurnOverCC + GetTurnOver1(sCodeKT)
                                            'for CALcMethod , we have to sum them up
                                        End If
                                    End If
                                Next
                            End If

                            ' Second pass: only the link whose account code equals sCode can set
                            ' dTemp. Under Option Compare Text that equality ignores letter case.
                            For k = 0 To datCodeView.Count - 1
                                'Account from 1st level with link
                                n = CInt(Format(datCodeView(k)("CodeNr").ToString, "{0}"))

                                If Not ReturnCodePreCC(CShort(n), 0) Then
                                    sCodeKTPre = ReturnCode(CShort(n), 0)
                                    'link on the 2nd level
                                    If sCodeKTPre = sCode Then
                                        ' The group-"4" check is repeated here so that an excluded
                                        ' account never contributes a share, whichever CalcMethod
                                        ' the parent has.
                                        sCodeLK = ReturnCode(CShort(n), 2)
                                        '1st level, get level 2
                                        If sCodeLK <> "4" Then  'revenue does not move on any other lk
                                            If bCalcMethod Then
                                                'Percent of CO to CC
                                                nID = CInt(sNr)
                                                'from 2nd level to first
                                                sCodeKT = ReturnCode(CShort(n), 0)
                                                ' The linked account's own turnover is the
                                                ' numerator. Example: parent 500, link 300,
                                                ' denominator 1000 gives dResult = 300 / 1000 × 500
                                                ' = 150.
                                                dTurnOver = GetTurnOver1(sCodeKT)
                                                ' If either amount is zero the share is set to 0, so
                                                ' the division never yields an infinite or NaN
                                                ' result.
                                                If dTurnOver <> 0.0 And dTurnOverCC <> 0.0 Then
                                                    dPercent = (dTurnOver / dTurnOverCC) * 100
                                                    'Money from Level1 to Level2
                                                    dResult = (dTurnOver / dTurnOverCC) * dTurnOverCO
                                                Else
                                                    dResult = 0.0
                                                    dPercent = 0.0
                                                End If

                                                ' The share is rounded to two decimals through the
                                                ' Standard format before being added to the total.
                                                dTemp = Format(dResult, "Standard")
                                            Else
                                                sCodeKT = ReturnCode(CShort(n), 0)
                                                dTurnOverCC = GetTurnOver1(sCodeKT)

                                                'Percent of CO to CC
                                                nID = CInt(sNr)
                                                ' Without CalcMethod the share is the stored
                                                ' percentage for the pair (linked Nr n, parent Nr
                                                ' nID), divided by 100 and passed through GetValue
                                                ' as text. Example: 25 becomes 0.25, and with a
                                                ' parent turnover of 500 dResult is 125.
                                                dCSPercent = ReturnCSPercent(n, nID, 0)
                                                dTurnOver = g_DataFunctions.GetValue(CStr(dCSPercent / 100), False)

                                                dResult = dTurnOverCO * dTurnOver
                                                dTemp = Format(dResult, "Standard")
                                            End If
                                        End If
                                    End If
                                End If
                            Next k
                        End If

                    Catch ex As Exception
                    End Try

                    ' Every parent adds dTemp, which is 0 when no link to sCode matched.
                    dgenTurnOver = dgenTurnOver + dTemp

                Next
            End If

            ' An exception in the outer Try skips this assignment, so the caller then receives 0.
            GetIncludePreCC = dgenTurnOver

        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Checks the two date boxes in order. Each must differ from the blank-mask text held in
    ''' lblBlankMask and must pass IsDate; then the start must not be later than the end. At the
    ''' first failure it beeps, shows that check's message from g_Messages, focuses the failing box
    ''' (msk0 for the order check) and returns False. It returns True only when every check passes,
    ''' and False after an exception.
    ''' </summary>
    Private Function ValidateDate() As Boolean
        Dim bValid As Boolean
        Dim dCalStart As Date
        Dim dCalEnd As Date
        Dim nIndex As Short
        Dim nFocus As Short
        Dim sMsg As String = String.Empty

        Try

            If globalVarsGL.g_nActYearCurrent Then
                dCalStart = globalVarsGL.g_dActCalStart
                dCalEnd = globalVarsGL.g_dActCalEnd
            Else
                dCalStart = globalVarsGL.g_dPrevCalStart
                dCalEnd = globalVarsGL.g_dPrevCalEnd
            End If

            ' Indexes 2 and 3 match no Case, so bValid keeps the result of index 1 and the loop
            ' goes on to the order check at 4.
            For nIndex = 0 To 4
                Select Case nIndex
                    Case 0, 1 'dates
                        bValid = Not (Me.Controls.Item("msk" & CStr(nIndex)).Text = lblBlankMask.Text)
                        If bValid Then bValid = IsDate(Me.Controls.Item("msk" & CStr(nIndex)).Text)
                        ' The message is picked before the result is known and is shown only if
                        ' this check is the one that fails.
                        sMsg = g_Messages.ShowMessage(5)
                        nFocus = nIndex
                    Case 4
                        sMsg = g_Messages.ShowMessage(321) 'start date <= enddate
                        ' CDate only ever sees text that passed IsDate, because a failed check at
                        ' index 0 or 1 exits the loop before index 4. Example: a start date after
                        ' the end date fails here and focus returns to msk0.
                        bValid = (CDate(msk0.Text) <= CDate(msk1.Text))
                        nFocus = 0
                End Select
                If Not bValid Then Exit For
            Next

            If Not bValid Then
                Beep()
                MsgBox(sMsg, MsgBoxStyle.Exclamation, "")
                Me.Controls.Item("msk" & CStr(nFocus)).Focus()
            End If

            ' An exception skips this line, and the function then returns False, so a failing
            ' validation also blocks the caller.
            ValidateDate = bValid

        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Runs once when the form loads. Labels are translated only when the language file loaded. The
    ''' masks are set before InitDates writes the year bounds, and GetTemplate then shows the
    ''' template name for report 72.
    ''' </summary>
    Private Sub frmPrintBox9GL_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            If globalvars.g_bLngFileOK Then ShowLabelsGL(Me)

            ' InitMasks has to run first: it copies msk0's still empty masked text into mskBlank,
            ' the blank reference used by the focus handlers. Run after InitDates, it would copy a
            ' date instead.
            InitMasks()
            InitDates()
            GetTemplate()

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Sets the report number and shows, in lower case, the file name GetReportFilename returns for
    ''' it with "GLR". opt_Click calls this again, although the number does not depend on the
    ''' selected option.
    ''' </summary>
    Private Sub GetTemplate()
        Try
            nReportNr = 72
            lblTemplate.Text = LCase(GetReportFilename(nReportNr, "GLR"))

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fills both boxes with the current year's bounds when g_nActYearCurrent is set, otherwise
    ''' with the previous year's, formatted with the global date format.
    ''' </summary>
    Private Sub InitDates()
        Try
            Dim dtStartDate As Date
            Dim dtEndDate As Date
            If globalVarsGL.g_nActYearCurrent Then
                dtStartDate = globalVarsGL.g_dActCalStart
                dtEndDate = globalVarsGL.g_dActCalEnd
            Else
                dtStartDate = globalVarsGL.g_dPrevCalStart
                dtEndDate = globalVarsGL.g_dPrevCalEnd
            End If

            msk0.Text = Format(dtStartDate, globalvars.g_sDateFormat)
            msk1.Text = Format(dtEndDate, globalvars.g_sDateFormat)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Both boxes use the mask from GetDateMask. The text of the empty masked box (only its
    ''' literals) is kept in mskBlank for msk_GotFocus and msk_LostFocus to compare against.
    ''' </summary>
    Private Sub InitMasks()
        Try

            msk0.Mask = GetDateMask()
            msk1.Mask = msk0.Mask
            mskBlank.Text = msk0.Text

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns debit minus credit for account group sCode booked to the CC or CO sCodeKT, over the
    ''' period in the date boxes. CreateSQL1_9 is used for database type 1 and CreateSQL_9
    ''' otherwise. chk0 is passed as bIncludeTrial. sTableDetails, bPreCCView and nStart pass
    ''' straight through, so the same call can also fill a details table. After an exception it
    ''' returns 0.
    ''' </summary>
    Function GetTurnOver(ByVal sCode As String, ByVal sCodeKT As String, Optional ByVal sTableDetails As String = "", Optional ByVal bPreCCView As Boolean = False, Optional ByVal nStart As Integer = 0) As Double
        'Return value for current year; sMonth will be obtain by menu option
        Try
            Dim dForCO As Double
            Dim dtStart As Date
            Dim dtEnd As Date

            ' A box that does not hold a date falls back to the current or previous year bound.
            ' That bound is formatted as text and then converted back to a Date by implicit
            ' conversion.
            If Not IsDate(msk0.Text) Then
                If globalVarsGL.g_nActYearCurrent Then
                    dtStart = Format(globalVarsGL.g_dActCalStart, globalvars.g_sDateFormat)
                Else
                    dtStart = Format(globalVarsGL.g_dPrevCalStart, globalvars.g_sDateFormat)
                End If
            Else
                ' IsDate was checked first, so CDate only receives text that parses as a date.
                dtStart = CDate(msk0.Text)
            End If
            If Not IsDate(msk1.Text) Then
                If globalVarsGL.g_nActYearCurrent Then
                    dtEnd = Format(globalVarsGL.g_dActCalEnd, globalvars.g_sDateFormat)
                Else
                    dtEnd = Format(globalVarsGL.g_dPrevCalEnd, globalvars.g_sDateFormat)
                End If
            Else
                dtEnd = CDate(msk1.Text)
            End If

            If g_nDatabaseType = 1 Then
                ' The Double result is turned into text and passed through GetValue before being
                ' returned.
                dForCO = g_DataFunctions.GetValue(CStr(CreateSQL1_9(dtStart, dtEnd, sCodeKT, chk0.Checked, sCode, sTableDetails, bPreCCView, nStart)), False)
            Else
                dForCO = g_DataFunctions.GetValue(CStr(CreateSQL_9(dtStart, dtEnd, sCodeKT, chk0.Checked, sCode, sTableDetails, bPreCCView, nStart)), False)
            End If
            GetTurnOver = dForCO

        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' T-SQL version. It sums debit, credit and foreign-currency amounts per booking account into a
    ''' global temporary table. A booking counts when its CC or CO equals sCCCO, its account is kind
    ''' 4 with sCodeAccount as Class, Group or Subgroup, and its entry date lies in the range. With
    ''' chk1 checked and a details table named, each account's negated net amount goes into one
    ''' column of that table. It returns total debit minus total credit, and the temporary table is
    ''' dropped in the Finally.
    ''' </summary>
    Function CreateSQL1_9(ByVal dtCalStart As Date, ByVal dtCalEnd As Date, ByVal sCCCO As String, ByVal bIncludeTrial As Boolean, ByVal sCodeAccount As String, Optional ByVal sTableDetails As String = "", Optional ByVal bPreCCView As Boolean = False, Optional ByVal nStart As Integer = 0) As Double

        Dim dCCCO As Double
        Dim dCO As Double
        Dim sTmp As String
        Dim dCurrent As Double
        Dim datView As New DataView
        Dim datDetailView As New DataView
        Dim datPreCC3PreView As New DataView
        Dim datPreCCView As New DataView
        Dim j As Short
        Dim nIndex As Integer
        Dim i As Integer
        Dim nMonth As Integer
        Dim nLastCat As Integer
        Dim nCountPreCC As Integer
        Dim nOption As Integer
        Dim dtView As New DataView
        Dim sCodeAcc As String
        Dim sAccounts As String = String.Empty
        Dim sDescription As String = String.Empty
        Dim sSQL As String
        Dim sTableName As String
        Dim sDateStart As String
        Dim sDateEnd As String
        Dim sNameTmpTableCCCO As String = String.Empty
        Dim nLastMonth As Integer
        Dim bFind As Boolean
        Dim utField As CreateutField
        Dim dPercent As Double
        Dim datRow As DataRowView

        Dim i12 As Integer, i11 As Integer, i10 As Integer, i9 As Integer, i8 As Integer, i7 As Integer, i6 As Integer
        Dim i5 As Integer, i4 As Integer, i3 As Integer, i2 As Integer, i1 As Integer

        Try

            'Move the table TempCCCOCode
            sNameTmpTableCCCO = "##TempCCCOCode1"
            ' Appends "A" until the name is free, e.g. ##TempCCCOCode1, then ##TempCCCOCode1A. A
            ' ## table is global in SQL Server and visible to other connections, so two reports
            ' running at the same time get different tables.
            Do While BLLDF.TableExists(1, sNameTmpTableCCCO)
                sNameTmpTableCCCO = sNameTmpTableCCCO & "A"
            Loop

            sSQL = "DROP TABLE [" & sNameTmpTableCCCO & "]"
            BLLDF.ExecuteSQL(1, sSQL)

            ' The column names are the ones the details loop and the final SUM query read. Account
            ' numbers are stored as nvarchar(10).
            sSQL = "CREATE TABLE [" & sNameTmpTableCCCO & "] " & _
               "(Bkgacctnum nvarchar(10), SumOfSumOfBkgamountDebit FLOAT, SumOfSumOfBkgamountCredit FLOAT, SumOfSumOfBkgFCAmount FLOAT);"
            BLLDF.ExecuteSQL(1, sSQL)

            ' The backslash keeps a literal slash whatever the culture, giving MM/dd/yyyy. CONVERT
            ' style 101 reads that same US order back.
            sDateStart = Format(dtCalStart, "MM\/dd\/yyyy")
            sDateEnd = Format(dtCalEnd, "MM\/dd\/yyyy")
            ' chk0 (bIncludeTrial) switches the source from the MLG005 table to the vw_GL_MLG005wT
            ' view.
            If bIncludeTrial Then
                sTableName = "dbo.vw_GL_MLG005wT"
            Else
                sTableName = "dbo.MLG005"
            End If

            ' INSERT … SELECT groups by account, so the temporary table holds one row per booking
            ' account. A booking whose CC and CO both equal sCCCO still counts once, because the
            ' OR is applied per row.
            sSQL = "INSERT INTO dbo.[" & sNameTmpTableCCCO & "] "
            sSQL = sSQL & "SELECT DISTINCT Bkgacctnum, Sum(BkgamountDebit)AS SumOfSumOfBkgamountDebit, "
            sSQL = sSQL & "Sum(BkgamountCredit) AS SumOfSumOfBkgamountCredit,Sum(BkgFCAmount) AS SumOfSumOfBkgFCAmount "
            sSQL = sSQL & "FROM " & sTableName & " INNER JOIN [Chart of Accounts] ON Bkgacctnum = [Chart of Accounts].Code "
            sSQL = sSQL & "WHERE ((BkgCC ='" & SqlText(sCCCO) & "' Or BkgCO='" & SqlText(sCCCO) & "') And "
            sSQL = sSQL & "([Chart of Accounts].Kind = 4) And ((([Chart of Accounts].Class) = '" & SqlText(Format(sCodeAccount)) & "') OR (([Chart of Accounts].[Group]) = '" & SqlText(Format(sCodeAccount)) & "') OR (([Chart of Accounts].Subgroup) = '" & SqlText(Format(sCodeAccount)) & "')) And "
            sSQL = sSQL & "Bkgentrydate >=CONVERT(DATETIME,'" & sDateStart & "',101) AND Bkgentrydate <=CONVERT(DATETIME,'" & sDateEnd & "',101)) "
            sSQL = sSQL & "GROUP BY Bkgacctnum;"

            ' The temporary table is filled before the details block so that both the details loop
            ' and the total read the same sums.
            BLLDF.ExecuteSQL(1, sSQL)

            Try
                ' Details are written only when chk1 is checked. The block has its own Try, so a
                ' failure while writing details still lets the total below be computed and
                ' returned.
                If chk1.Checked Then
                    Try
                        ' With opt0 the columns follow category-4, kind-4 accounts in blocks of
                        ' twelve. nStart picks the block and sets nLastMonth to 0, 12, 24, 36, 48
                        ' or 60. nLastCat is capped at 11, 23, 35, 47, 59 or 71, or at the row
                        ' count − 1 when there are fewer rows. Example: 30 accounts and nStart = 2
                        ' give nLastMonth 12 and nLastCat 23.
                        If opt0.Checked Then
                            nOption = 4
                            If g_nDatabaseType = 1 Then
                                sSQL = "SELECT Nr, Code, Description, ReportDesc, preCC FROM dbo.[Chart of Accounts] " & _
                                    "Where (((Category) = " & CStr(nOption) & ") AND ((Kind) = 4) ) ORDER BY Code"
                            Else
                                sSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].ReportDesc, " & _
                                    "[Chart of Accounts].preCC From [Chart of Accounts] " & _
                                    "Where ((([Chart of Accounts].Category) = " & Format(nOption, "") & ") And (([Chart of Accounts].Kind) = 4) ) " & _
                                    "ORDER BY [Chart of Accounts].Code;"
                            End If
                            datPreCC3PreView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

                            ' With no category-4 accounts, nLastCat and nLastMonth keep their
                            ' default 0.
                            If datPreCC3PreView.Count > 0 Then
                                ' nStart 0 (Pdf) and 1 (Excel) both select the first block.
                                If nStart = 1 Or nStart = 0 Then 'first 12 months of the variant
                                    nLastMonth = 0
                                    If datPreCC3PreView.Count > 11 Then
                                        nLastCat = 11
                                    Else
                                        nLastCat = datPreCC3PreView.Count - 1
                                    End If
                                ElseIf nStart = 2 Then 'second 12 months of the variant
                                    nLastMonth = 12
                                    If datPreCC3PreView.Count > 23 Then
                                        nLastCat = 23
                                    Else
                                        nLastCat = datPreCC3PreView.Count - 1
                                    End If
                                ElseIf nStart = 3 Then 'third 12 months of the variant
                                    nLastMonth = 24
                                    If datPreCC3PreView.Count > 35 Then
                                        nLastCat = 35
                                    Else
                                        nLastCat = datPreCC3PreView.Count - 1
                                    End If
                                ElseIf nStart = 4 Then 'fourth 12 months of the variant
                                    nLastMonth = 36
                                    If datPreCC3PreView.Count > 47 Then
                                        nLastCat = 47
                                    Else
                                        nLastCat = datPreCC3PreView.Count - 1
                                    End If
                                ElseIf nStart = 5 Then 'fifth 12 months of the variant
                                    nLastMonth = 48
                                    If datPreCC3PreView.Count > 59 Then
                                        nLastCat = 59
                                    Else
                                        nLastCat = datPreCC3PreView.Count - 1
                                    End If
                                ElseIf nStart = 6 Then '6 months(12..17) of the variant
                                    nLastMonth = 60
                                    If datPreCC3PreView.Count > 71 Then
                                        nLastCat = 71
                                    Else
                                        nLastCat = datPreCC3PreView.Count - 1
                                    End If
                                End If
                            End If

                        Else
                            'pre-cc 3 accounts with pre-cc
                            nOption = 3
                            ' Without opt0, nLastCat is the number of category-3, kind-4 accounts
                            ' passing the preCC filter. The T-SQL text keeps rows with preCC = 0,
                            ' while the Jet text keeps rows with preCC <> -1.
                            If g_nDatabaseType = 1 Then
                                sSQL = "SELECT Nr, Code, Description, ReportDesc, preCC FROM dbo.[Chart of Accounts] " & _
                                    "Where ((Category) = " & CStr(nOption) & ") AND ((Kind) = 4) and (preCC = 0) ORDER BY Code"
                            Else
                                sSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].ReportDesc, [Chart of Accounts].preCC " & _
                                    "From [Chart of Accounts] " & _
                                    "Where (([Chart of Accounts].Category) = " & Format(nOption, "") & ") And (([Chart of Accounts].Kind) = 4) " & _
                                    "AND ([Chart of Accounts].preCC <> -1) " & _
                                    "ORDER BY [Chart of Accounts].Code;"
                            End If
                            datPreCC3PreView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                            If datPreCC3PreView.Count > 0 Then
                                ' Here nLastCat is the count itself, not count − 1, because it is
                                ' used as an inclusive 1-based column bound when a new row is
                                ' zeroed.
                                nLastCat = datPreCC3PreView.Count
                            End If

                            nOption = 3
                            If g_nDatabaseType = 1 Then
                                sSQL = "SELECT Nr, Code, Description, ReportDesc, preCC FROM dbo.[Chart of Accounts] " & _
                                    "Where ((Category) = " & CStr(nOption) & ") AND ((Kind) = 4) and (preCC <> 0) ORDER BY Code"
                            Else
                                sSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].ReportDesc, [Chart of Accounts].preCC " & _
                                    "From [Chart of Accounts] " & _
                                    "Where (([Chart of Accounts].Category) = " & Format(nOption, "") & ") And (([Chart of Accounts].Kind) = 4) " & _
                                    "AND ([Chart of Accounts].preCC <> 0) " & _
                                    "ORDER BY [Chart of Accounts].Code;"
                            End If
                            ' nCountPreCC counts the accounts with a non-zero preCC and bounds the
                            ' PreCC columns a new row writes.
                            datPreCCView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                            If datPreCCView.Count > 0 Then
                                nCountPreCC = datPreCCView.Count
                            End If
                        End If
                    Catch ex As Exception
                    End Try

                    ' Without a details table name only the total below is computed.
                    If sTableDetails.Length <> 0 Then
                        ' FindADORecord is passed datView and the temporary table name with empty
                        ' criteria. The loop then walks datView row by row, one row per account.
                        bFind = FindADORecord(0, 1, datView, sNameTmpTableCCCO, "", "", "", False)
                        If datView.Count > 0 Then
                            For i = 0 To datView.Count - 1
                                datRow = datView(i)
                                dCO = g_DataFunctions.GetValue(datRow("SumOfSumOfBkgamountDebit").ToString, False)
                                dCCCO = g_DataFunctions.GetValue(datRow("SumOfSumOfBkgamountCredit").ToString, False)
                                sCodeAcc = CStr(g_DataFunctions.GetValue(datRow("Bkgacctnum").ToString, False))
                                If sCodeAcc = "4000" Then sCodeAcc = "4000"

                                ' Net amount = debit − credit. Example: debit 100 and credit 250
                                ' give −150.
                                dCurrent = dCO - dCCCO
                                dCurrent = Format(dCurrent, "Standard")

                                'only 18 digits are allowed; CC shows 22222222220.00
                                sAccounts = (CStr(dCurrent * -1))
                                ' A new field builder per account, so columns set for one account
                                ' never carry over to the next.
                                utField = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                ' The lookup by CCCOAccounts, with the code prefixed by "::",
                                ' decides the path. If a details row for this account exists, one
                                ' column is updated; otherwise a full row is inserted.
                                bFind = FindADORecord(0, 1, datDetailView, sTableDetails, "CCCOAccounts", "::" & sCodeAcc, "", False)
                                If datDetailView.Count > 0 Then
                                    If opt0.Checked Then
                                        ' The column is the account's position among category-4
                                        ' accounts (ReturnIndex) minus the block start, plus one.
                                        ' Example: position 14 with nStart = 2 gives 14 − 12 + 1,
                                        ' so PercentAmount3.
                                        Select Case nStart
                                            Case 0, 1
                                                nIndex = ReturnIndex(sCCCO)
                                            Case 2
                                                nIndex = ReturnIndex(sCCCO) - 12
                                            Case 3
                                                nIndex = ReturnIndex(sCCCO) - 24
                                            Case 4
                                                nIndex = ReturnIndex(sCCCO) - 36
                                            Case 5
                                                nIndex = ReturnIndex(sCCCO) - 48
                                            Case 6
                                                nIndex = ReturnIndex(sCCCO) - 60
                                        End Select
                                        utField.SetSQLFields("PercentAmount" & CStr(nIndex + 1), sAccounts, 0)
                                    Else
                                        ' Without opt0 the column comes from the 1-based position
                                        ' of sCCCO: among preCC accounts (PreCC n) when bPreCCView
                                        ' is set, otherwise among all category-3 accounts
                                        ' (PercentAmount n).
                                        If bPreCCView Then
                                            nIndex = ReturnIndex_PreCC(sCCCO)
                                            utField.SetSQLFields("PreCC" & CStr(nIndex + 1), sAccounts, 0)
                                        Else
                                            nIndex = ReturnIndex_CC(sCCCO)
                                            utField.SetSQLFields("PercentAmount" & CStr(nIndex + 1), sAccounts, 0)
                                        End If
                                    End If
                                    ' arrField and arrWhere are shared fields. arrWhere is cleared
                                    ' and rebuilt with one condition, so the update touches only
                                    ' the row whose CCCOAccounts equals this account, with the
                                    ' code quote-doubled by SqlText.
                                    arrField = utField.GetSQLFields
                                    arrWhere = Nothing
                                    j = 0
                                    ReDim Preserve arrWhere(j)
                                    arrWhere(j).Name = "CCCOAccounts"
                                    arrWhere(j).Value = " = '" & SqlText(sCodeAcc) & "'"
                                    ' Only the single amount column set above changes; the row's
                                    ' other columns keep their values from earlier calls.
                                    BLLDF.UpdateData(1, arrField, sTableDetails, arrWhere)
                                Else
                                    'else the code does not exists
                                    dPercent = 0
                                    ' A new row gets the amount in its own column and an explicit
                                    ' 0 in the other columns of its layout.
                                    If opt0.Checked Then
                                        Select Case nStart
                                            Case 0, 1
                                                nIndex = ReturnIndex(sCCCO)
                                            Case 2
                                                nIndex = ReturnIndex(sCCCO) - 12
                                            Case 3
                                                nIndex = ReturnIndex(sCCCO) - 24
                                            Case 4
                                                nIndex = ReturnIndex(sCCCO) - 36
                                            Case 5
                                                nIndex = ReturnIndex(sCCCO) - 48
                                            Case 6
                                                nIndex = ReturnIndex(sCCCO) - 60
                                        End Select
                                        utField.SetSQLFields("PercentAmount" & CStr(nIndex + 1), sAccounts, 0)
                                        ' For opt0, PercentAmount1 to 12 are all written. Example:
                                        ' nIndex 2 puts the amount in PercentAmount3 and 0 in the
                                        ' other eleven.
                                        For nMonth = 1 To 12
                                            If nMonth <> nIndex + 1 Then
                                                utField.SetSQLFields("PercentAmount" & CStr(nMonth), dPercent, 0)
                                            End If
                                        Next

                                    Else
                                        If bPreCCView Then
                                            'pre-cc 3
                                            If nCountPreCC > 5 Then nCountPreCC = 5
                                            nIndex = ReturnIndex_PreCC(sCCCO)
                                            ' Each case writes the amount to PreCC(nIndex + 1) and
                                            ' 0 to the other PreCC columns up to nCountPreCC. An
                                            ' index of 5 or more matches no case, so no PreCC
                                            ' amount is set for it.
                                            Select Case nIndex
                                                Case 0
                                                    utField.SetSQLFields("PreCC1", sAccounts, 0)
                                                    For i1 = 1 To nCountPreCC
                                                        If i1 <> 1 Then utField.SetSQLFields("PreCC" & CStr(i1), dPercent, 0)
                                                    Next i1
                                                Case 1
                                                    utField.SetSQLFields("PreCC2", sAccounts, 0)
                                                    For i2 = 1 To nCountPreCC
                                                        If i2 <> 2 Then utField.SetSQLFields("PreCC" & CStr(i2), dPercent, 0)
                                                    Next i2
                                                Case 2
                                                    utField.SetSQLFields("PreCC3", sAccounts, 0)
                                                    For i3 = 1 To nCountPreCC
                                                        If i3 <> 3 Then utField.SetSQLFields("PreCC" & CStr(i3), dPercent, 0)
                                                    Next i3
                                                Case 3
                                                    utField.SetSQLFields("PreCC4", sAccounts, 0)
                                                    For i4 = 1 To nCountPreCC
                                                        If i4 <> 4 Then utField.SetSQLFields("PreCC" & CStr(i4), dPercent, 0)
                                                    Next i4
                                                Case 4
                                                    utField.SetSQLFields("PreCC5", sAccounts, 0)
                                                    For i5 = 1 To nCountPreCC
                                                        If i5 <> 5 Then utField.SetSQLFields("PreCC" & CStr(i5), dPercent, 0)
                                                    Next i5
                                            End Select
                                            ' In the preCC view, PercentAmount2 to
                                            ' PercentAmount(nLastCat) are also written as 0.
                                            For i1 = 1 To nLastCat
                                                If i1 <> 1 Then utField.SetSQLFields("PercentAmount" & CStr(i1), dPercent, 0)
                                            Next i1
                                        Else
                                            nIndex = ReturnIndex_CC(sCCCO)
                                            For i5 = 1 To nCountPreCC
                                                If i5 <> 5 Then utField.SetSQLFields("PreCC" & CStr(i5), dPercent, 0)
                                            Next i5

                                            ' The amount lands in PercentAmount(nIndex + 1) and 0
                                            ' goes to every other column up to nLastCat. Only
                                            ' indexes 0 to 11 have a case. Example: nIndex 4 with
                                            ' nLastCat 8 writes PercentAmount5 and zeroes columns
                                            ' 1–4 and 6–8.
                                            Select Case nIndex
                                                Case 0
                                                    utField.SetSQLFields("PercentAmount1", sAccounts, 0)
                                                    For i1 = 1 To nLastCat
                                                        If i1 <> 1 Then utField.SetSQLFields("PercentAmount" & CStr(i1), dPercent, 0)
                                                    Next i1
                                                Case 1
                                                    utField.SetSQLFields("PercentAmount2", sAccounts, 0)
                                                    For i2 = 1 To nLastCat
                                                        If i2 <> 2 Then utField.SetSQLFields("PercentAmount" & CStr(i2), dPercent, 0)
                                                    Next i2
                                                Case 2
                                                    utField.SetSQLFields("PercentAmount3", sAccounts, 0)
                                                    For i3 = 1 To nLastCat
                                                        If i3 <> 3 Then utField.SetSQLFields("PercentAmount" & CStr(i3), dPercent, 0)
                                                    Next i3
                                                Case 3
                                                    utField.SetSQLFields("PercentAmount4", sAccounts, 0)
                                                    For i4 = 1 To nLastCat
                                                        If i4 <> 4 Then utField.SetSQLFields("PercentAmount" & CStr(i4), dPercent, 0)
                                                    Next i4
                                                Case 4
                                                    utField.SetSQLFields("PercentAmount5", sAccounts, 0)
                                                    For i5 = 1 To nLastCat
                                                        If i5 <> 5 Then utField.SetSQLFields("PercentAmount" & CStr(i5), dPercent, 0)
                                                    Next i5
                                                Case 5
                                                    utField.SetSQLFields("PercentAmount6", sAccounts, 0)
                                                    For i6 = 1 To nLastCat
                                                        If i6 <> 6 Then utField.SetSQLFields("PercentAmount" & CStr(i6), dPercent, 0)
                                                    Next i6
                                                Case 6
                                                    utField.SetSQLFields("PercentAmount7", sAccounts, 0)
                                                    For i7 = 1 To nLastCat
                                                        If i7 <> 7 Then utField.SetSQLFields("PercentAmount" & CStr(i7), dPercent, 0)
                                                    Next i7
                                                Case 7
                                                    utField.SetSQLFields("PercentAmount8", sAccounts, 0)
                                                    For i8 = 1 To nLastCat
                                                        If i8 <> 8 Then utField.SetSQLFields("PercentAmount" & CStr(i8), dPercent, 0)
                                                    Next i8
                                                Case 8
                                                    utField.SetSQLFields("PercentAmount9", sAccounts, 0)
                                                    For i9 = 1 To nLastCat
                                                        If i9 <> 9 Then utField.SetSQLFields("PercentAmount" & CStr(i9), dPercent, 0)
                                                    Next i9
                                                Case 9
                                                    utField.SetSQLFields("PercentAmount10", sAccounts, 0)
                                                    For i10 = 1 To nLastCat
                                                        If i10 <> 10 Then utField.SetSQLFields("PercentAmount" & CStr(i10), dPercent, 0)
                                                    Next i10
                                                Case 10
                                                    utField.SetSQLFields("PercentAmount11", sAccounts, 0)
                                                    For i11 = 1 To nLastCat
                                                        If i11 <> 11 Then utField.SetSQLFields("PercentAmount" & CStr(i11), dPercent, 0)
                                                    Next i11
                                                Case 11
                                                    utField.SetSQLFields("PercentAmount12", sAccounts, 0)
                                                    For i12 = 1 To nLastCat
                                                        If i12 <> 12 Then utField.SetSQLFields("PercentAmount" & CStr(i12), dPercent, 0)
                                                    Next i12
                                            End Select

                                        End If
                                    End If

                                    ' Key columns for the new row: CCCode gets the account group
                                    ' sCodeAccount, CCCOAccounts the booking account, and
                                    ' CCCODescription the text ReturnNr_ChartOfAccounts gives with
                                    ' option 1. These pass 1 as the last SetSQLFields argument,
                                    ' where the amounts pass 0.
                                    utField.SetSQLFields("CCCode", sCodeAccount, 1)
                                    utField.SetSQLFields("CCCOAccounts", sCodeAcc, 1)
                                    sDescription = ReturnNr_ChartOfAccounts(sCodeAcc, 1)
                                    utField.SetSQLFields("CCCODescription", sDescription, 1)

                                    arrField = utField.GetSQLFields()
                                    ' The row is inserted with every field collected above in a
                                    ' single AddData call.
                                    BLLDF.AddData(1, arrField, sTableDetails)
                                End If

                                ' Clears the row reference and the shared field array before the
                                ' next account.
                                datRow = Nothing
                                arrField = Nothing
                            Next
                        End If
                    End If

                End If

            Catch ex As Exception
            End Try

            ' The total is SUM(debit) − SUM(credit) over the temporary table; CASE or IIF turns
            ' zero amounts into an explicit 0 inside each sum. Type 0 gets the IIF text, any other
            ' type the CASE text.
            If g_nDatabaseType = 0 Then
                sSQL = "IIF([" & sNameTmpTableCCCO & "].SumOfSumOfBkgamountCredit <> 0, " & _
                    "[" & sNameTmpTableCCCO & "].SumOfSumOfBkgamountCredit, 0)"
            Else
                sSQL = "CASE WHEN [" & sNameTmpTableCCCO & "].SumOfSumOfBkgamountCredit <> 0 THEN " & _
                    "[" & sNameTmpTableCCCO & "].SumOfSumOfBkgamountCredit ELSE 0 END"
            End If
            If g_nDatabaseType = 0 Then
                sSQL = "SELECT (SUM(IIF([" & sNameTmpTableCCCO & "].SumOfSumOfBkgamountDebit <> 0, [" & sNameTmpTableCCCO & "].SumOfSumOfBkgamountDebit, 0)) , " & _
                    "- SUM(" & sSQL & ")) AS Amount " & _
                    "FROM [" & sNameTmpTableCCCO & "] "
            Else
                sSQL = "SELECT (SUM(CASE WHEN [" & sNameTmpTableCCCO & "].SumOfSumOfBkgamountDebit <> 0 THEN [" & sNameTmpTableCCCO & "].SumOfSumOfBkgamountDebit ELSE 0 END) - " & _
                            "SUM(" & sSQL & ")) AS Amount " & _
                            "FROM [" & sNameTmpTableCCCO & "] "
            End If

            ' The aggregate query returns one row. On an empty temporary table both sums are NULL,
            ' and what that becomes depends on GetValue.
            dtView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            ' The Amount is read as text, passed through GetValue and then converted with CDbl. An
            ' exception here leaves the return value at 0.
            sTmp = CStr(g_DataFunctions.GetValue(dtView(0)("Amount").ToString, False))
            CreateSQL1_9 = CDbl(sTmp)

        Catch ex As Exception
        Finally
            ' The Finally drops the temporary table on both the success and the error path.
            sSQL = "DROP TABLE [" & sNameTmpTableCCCO & "]"
            BLLDF.ExecuteSQL(1, sSQL)
        End Try
    End Function

    ''' <summary>
    ''' Jet SQL version of CreateSQL1_9. SELECT … INTO builds the fixed table TempCCCOCode, which is
    ''' regrouped into TempCCCOCode1 with a primary-key index, and debit minus credit is read from
    ''' that. Unlike the T-SQL version, the details table is filled whenever sTableDetails is given,
    ''' without checking chk1. A new opt0 row zeroes only the columns up to nLastCat, capped at 12.
    ''' Both tables are dropped in the Finally.
    ''' </summary>
    Function CreateSQL_9(ByVal dtCalStart As Date, ByVal dtCalEnd As Date, ByVal sCCCO As String, ByVal bIncludeTrial As Boolean, ByVal sCodeAccount As String, Optional ByVal sTableDetails As String = "", Optional ByVal bPreCCView As Boolean = False, Optional ByVal nStart As Integer = 0) As Double

        Dim dCCCO As Double
        Dim dCO As Double
        Dim sTmp As String
        Dim dCurrent As Double
        Dim datView As New DataView
        Dim datDetailView As New DataView
        Dim datPreCC3PreView As New DataView
        Dim datPreCCView As New DataView
        Dim j As Short
        Dim nIndex As Integer
        Dim i As Integer
        Dim nLastMonth As Integer
        Dim nLastCat As Integer
        Dim nCountPreCC As Integer
        Dim nOption As Integer
        Dim dtView As New DataView
        Dim sCodeAcc As String
        Dim sDescription As String = String.Empty
        Dim sAccounts As String = String.Empty
        Dim sSQL As String
        Dim sTableName As String
        Dim sNameTmpTableCCCO As String = String.Empty
        Dim sTurnOverCO As String
        Dim sTurnOverCC As String
        Dim bFind As Boolean
        Dim utField As CreateutField
        Dim dPercent As Double
        Dim datRow As DataRowView

        Dim i12 As Integer, i11 As Integer, i10 As Integer, i9 As Integer, i8 As Integer, i7 As Integer, i6 As Integer
        Dim i5 As Integer, i4 As Integer, i3 As Integer, i2 As Integer, i1 As Integer

        Try
            ' The fixed name stands in for the unique-name search of CreateSQL1_9, so two runs at
            ' the same time in one database would use the same tables.
            sNameTmpTableCCCO = "TempCCCOCode1"

            ' Both tables are deleted first because SELECT … INTO fails when its target already
            ' exists.
            If BLLDF.TableExists(1, "TempCCCOCode") Then BLLDF.DeleteTable(1, "TempCCCOCode")
            If BLLDF.TableExists(1, "TempCCCOCode1") Then BLLDF.DeleteTable(1, "TempCCCOCode1")

            If bIncludeTrial Then
                sTableName = "QMLG005wT"
            Else
                sTableName = "MLG005"
            End If

            ' Jet date literals take the form #MM/dd/yyyy#. Each Date is turned into a string,
            ' parsed back with Date.Parse under the current culture, and then formatted.
            sSQL = "SELECT DISTINCTROW " & sTableName & ".Bkgacctnum, Sum(" & sTableName & ".BkgamountDebit)AS SumOfBkgamountDebit, " & _
            "Sum(" & sTableName & ".BkgamountCredit) " & _
            "AS SumOfBkgamountCredit,Sum(" & sTableName & ".BkgFCAmount) " & _
            "AS SumOfBkgFCAmount INTO TempCCCOCode " & _
            "FROM " & sTableName & " INNER JOIN [Chart of Accounts] " & _
            "ON " & sTableName & ".Bkgacctnum = [Chart of Accounts].Code " & _
            "WHERE ((BkgCC ='" & SqlText(sCCCO) & "' Or BkgCO='" & SqlText(sCCCO) & "') And " & _
            "([Chart of Accounts].Kind = 4) AND ((([Chart of Accounts].Class) = '" & SqlText(Format(sCodeAccount)) & "') OR (([Chart of Accounts].[Group]) = '" & SqlText(Format(sCodeAccount)) & "') OR (([Chart of Accounts].Subgroup) = '" & SqlText(Format(sCodeAccount)) & "')) And " & _
            "(" & sTableName & ".Bkgentrydate >=#" & Format(Date.Parse(CStr(dtCalStart)), "MM\/dd\/yyyy") & "#) And " & _
            "(" & sTableName & ".Bkgentrydate <=#" & Format(Date.Parse(CStr(dtCalEnd)), "MM\/dd\/yyyy") & "#)) " & _
            "GROUP BY " & sTableName & ".Bkgacctnum;"

            BLLDF.ExecuteSQL(1, sSQL)

            Try
                Try
                    ' Same block selection as in CreateSQL1_9. Here nLastMonth is also used, as
                    ' the offset subtracted from ReturnIndex when a new row is inserted.
                    If opt0.Checked Then
                        nOption = 4
                        If g_nDatabaseType = 1 Then
                            sSQL = "SELECT Nr, Code, Description, ReportDesc, preCC FROM dbo.[Chart of Accounts] " & _
                                "Where (((Category) = " & CStr(nOption) & ") AND ((Kind) = 4) ) ORDER BY Code"
                        Else
                            sSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].ReportDesc, " & _
                                "[Chart of Accounts].preCC From [Chart of Accounts] " & _
                                "Where ((([Chart of Accounts].Category) = " & Format(nOption, "") & ") And (([Chart of Accounts].Kind) = 4) ) " & _
                                "ORDER BY [Chart of Accounts].Code;"
                        End If
                        datPreCC3PreView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

                        If datPreCC3PreView.Count > 0 Then
                            If nStart = 1 Or nStart = 0 Then 'first 12 months of the variant
                                nLastMonth = 0
                                If datPreCC3PreView.Count > 11 Then
                                    nLastCat = 11
                                Else
                                    nLastCat = datPreCC3PreView.Count - 1
                                End If
                            ElseIf nStart = 2 Then 'second 12 months of the variant
                                nLastMonth = 12
                                If datPreCC3PreView.Count > 23 Then
                                    nLastCat = 23
                                Else
                                    nLastCat = datPreCC3PreView.Count - 1
                                End If
                            ElseIf nStart = 3 Then 'third 12 months of the variant
                                nLastMonth = 24
                                If datPreCC3PreView.Count > 35 Then
                                    nLastCat = 35
                                Else
                                    nLastCat = datPreCC3PreView.Count - 1
                                End If
                            ElseIf nStart = 4 Then 'fourth 12 months of the variant
                                nLastMonth = 36
                                If datPreCC3PreView.Count > 47 Then
                                    nLastCat = 47
                                Else
                                    nLastCat = datPreCC3PreView.Count - 1
                                End If
                            ElseIf nStart = 5 Then 'fifth 12 months of the variant
                                nLastMonth = 48
                                If datPreCC3PreView.Count > 59 Then
                                    nLastCat = 59
                                Else
                                    nLastCat = datPreCC3PreView.Count - 1
                                End If
                            ElseIf nStart = 6 Then '6 months(12..17) of the variant
                                nLastMonth = 60
                                If datPreCC3PreView.Count > 71 Then
                                    nLastCat = 71
                                Else
                                    nLastCat = datPreCC3PreView.Count - 1
                                End If
                            End If
                        End If

                    Else
                        'pre-cc 3 accounts with pre-cc
                        nOption = 3
                        If g_nDatabaseType = 1 Then
                            sSQL = "SELECT Nr, Code, Description, ReportDesc, preCC FROM dbo.[Chart of Accounts] " & _
                                "Where ((Category) = " & CStr(nOption) & ") AND ((Kind) = 4) and (preCC = 0) ORDER BY Code"
                        Else
                            sSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].ReportDesc, [Chart of Accounts].preCC " & _
                                "From [Chart of Accounts] " & _
                                "Where (([Chart of Accounts].Category) = " & Format(nOption, "") & ") And (([Chart of Accounts].Kind) = 4) " & _
                                "AND ([Chart of Accounts].preCC <> -1) " & _
                                "ORDER BY [Chart of Accounts].Code;"
                        End If
                        datPreCC3PreView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                        If datPreCC3PreView.Count > 0 Then
                            nLastCat = datPreCC3PreView.Count
                        End If

                        nOption = 3
                        If g_nDatabaseType = 1 Then
                            sSQL = "SELECT Nr, Code, Description, ReportDesc, preCC FROM dbo.[Chart of Accounts] " & _
                                "Where ((Category) = " & CStr(nOption) & ") AND ((Kind) = 4) and (preCC <> 0) ORDER BY Code"
                        Else
                            sSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].ReportDesc, [Chart of Accounts].preCC " & _
                                "From [Chart of Accounts] " & _
                                "Where (([Chart of Accounts].Category) = " & Format(nOption, "") & ") And (([Chart of Accounts].Kind) = 4) " & _
                                "AND ([Chart of Accounts].preCC <> 0) " & _
                                "ORDER BY [Chart of Accounts].Code;"
                        End If
                        datPreCCView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                        If datPreCCView.Count > 0 Then
                            nCountPreCC = datPreCCView.Count
                        End If
                    End If
                Catch ex As Exception
                End Try

                ' No chk1 check here, unlike the T-SQL version: rows are written whenever a
                ' details table name is passed.
                If sTableDetails.Length <> 0 Then
                    bFind = FindADORecord(0, 1, datView, "TempCCCOCode", "", "", "", False)
                    If datView.Count > 0 Then
                        For i = 0 To datView.Count - 1
                            datRow = datView(i)
                            dCO = g_DataFunctions.GetValue(datRow("SumOfBkgamountDebit").ToString, False)
                            dCCCO = g_DataFunctions.GetValue(datRow("SumOfBkgamountCredit").ToString, False)
                            sCodeAcc = CStr(g_DataFunctions.GetValue(datRow("Bkgacctnum").ToString, False))
                            If sCodeAcc = "5000" Then sCodeAcc = "5000"

                            dCurrent = dCO - dCCCO
                            'Only one entry has to be real Turnover
                            nIndex = ReturnIndex(sCCCO) - nLastMonth
                            dCurrent = Format(dCurrent, "Standard")

                            'only 18 digits are allowed; CC shows 22222222220.00
                            sAccounts = (CStr(dCurrent * -1))
                            utField = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                            bFind = FindADORecord(0, 1, datDetailView, sTableDetails, "CCCOAccounts", "::" & sCodeAcc, "", False)
                            ' If a details row exists, the update sets only one column; otherwise
                            ' a full row is inserted with zeros and key columns.
                            If datDetailView.Count > 0 Then
                                If opt0.Checked Then
                                    Select Case nStart
                                        Case 0, 1
                                            nIndex = ReturnIndex(sCCCO)
                                        Case 2
                                            nIndex = ReturnIndex(sCCCO) - 12
                                        Case 3
                                            nIndex = ReturnIndex(sCCCO) - 24
                                        Case 4
                                            nIndex = ReturnIndex(sCCCO) - 36
                                        Case 5
                                            nIndex = ReturnIndex(sCCCO) - 48
                                        Case 6
                                            nIndex = ReturnIndex(sCCCO) - 60
                                    End Select
                                    utField.SetSQLFields("PercentAmount" & CStr(nIndex + 1), sAccounts, 0)
                                Else
                                    ' Update path. If the index falls outside 0–4 (PreCC) or 0–11
                                    ' (PercentAmount), no case matches and no amount column is set
                                    ' for this account.
                                    If bPreCCView Then
                                        nIndex = ReturnIndex_PreCC(sCCCO)
                                        Select Case nIndex
                                            Case 0
                                                utField.SetSQLFields("PreCC1", sAccounts, 0)
                                            Case 1
                                                utField.SetSQLFields("PreCC2", sAccounts, 0)
                                            Case 2
                                                utField.SetSQLFields("PreCC3", sAccounts, 0)
                                            Case 3
                                                utField.SetSQLFields("PreCC4", sAccounts, 0)
                                            Case 4
                                                utField.SetSQLFields("PreCC5", sAccounts, 0)
                                        End Select
                                    Else
                                        nIndex = ReturnIndex_CC(sCCCO)
                                        Select Case nIndex
                                            Case 0
                                                utField.SetSQLFields("PercentAmount1", sAccounts, 0)
                                            Case 1
                                                utField.SetSQLFields("PercentAmount2", sAccounts, 0)
                                            Case 2
                                                utField.SetSQLFields("PercentAmount3", sAccounts, 0)
                                            Case 3
                                                utField.SetSQLFields("PercentAmount4", sAccounts, 0)
                                            Case 4
                                                utField.SetSQLFields("PercentAmount5", sAccounts, 0)
                                            Case 5
                                                utField.SetSQLFields("PercentAmount6", sAccounts, 0)
                                            Case 6
                                                utField.SetSQLFields("PercentAmount7", sAccounts, 0)
                                            Case 7
                                                utField.SetSQLFields("PercentAmount8", sAccounts, 0)
                                            Case 8
                                                utField.SetSQLFields("PercentAmount9", sAccounts, 0)
                                            Case 9
                                                utField.SetSQLFields("PercentAmount10", sAccounts, 0)
                                            Case 10
                                                utField.SetSQLFields("PercentAmount11", sAccounts, 0)
                                            Case 11
                                                utField.SetSQLFields("PercentAmount12", sAccounts, 0)
                                        End Select
                                    End If
                                End If
                                ' The update is limited to the row whose CCCOAccounts equals this
                                ' account, as in CreateSQL1_9.
                                arrField = utField.GetSQLFields
                                arrWhere = Nothing
                                j = 0
                                ReDim Preserve arrWhere(j)
                                arrWhere(j).Name = "CCCOAccounts"
                                arrWhere(j).Value = " = '" & SqlText(sCodeAcc) & "'"
                                BLLDF.UpdateData(1, arrField, sTableDetails, arrWhere)
                            Else
                                'else the code does not exists
                                dPercent = 0
                                ' Caps the zeroed PercentAmount columns at 12. Example: 20
                                ' category-4 accounts with nStart 2 give nLastCat 19, cut to 12.
                                If nLastCat > 12 Then nLastCat = 12

                                ' For opt0 the amount goes to PercentAmount(nIndex + 1), using the
                                ' offset value computed above, and 0 goes to PercentAmount1 to
                                ' PercentAmount(nLastCat) except that column.
                                If opt0.Checked Then
                                    Select Case nIndex
                                        Case 0
                                            utField.SetSQLFields("PercentAmount1", sAccounts, 0)
                                            For i1 = 1 To nLastCat
                                                If i1 <> 1 Then utField.SetSQLFields("PercentAmount" & CStr(i1), dPercent, 0)
                                            Next i1
                                        Case 1
                                            utField.SetSQLFields("PercentAmount2", sAccounts, 0)
                                            For i2 = 1 To nLastCat
                                                If i2 <> 2 Then utField.SetSQLFields("PercentAmount" & CStr(i2), dPercent, 0)
                                            Next i2
                                        Case 2
                                            utField.SetSQLFields("PercentAmount3", sAccounts, 0)
                                            For i3 = 1 To nLastCat
                                                If i3 <> 3 Then utField.SetSQLFields("PercentAmount" & CStr(i3), dPercent, 0)
                                            Next i3
                                        Case 3
                                            utField.SetSQLFields("PercentAmount4", sAccounts, 0)
                                            For i4 = 1 To nLastCat
                                                If i4 <> 4 Then utField.SetSQLFields("PercentAmount" & CStr(i4), dPercent, 0)
                                            Next i4
                                        Case 4
                                            utField.SetSQLFields("PercentAmount5", sAccounts, 0)
                                            For i5 = 1 To nLastCat
                                                If i5 <> 5 Then utField.SetSQLFields("PercentAmount" & CStr(i5), dPercent, 0)
                                            Next i5
                                        Case 5
                                            utField.SetSQLFields("PercentAmount6", sAccounts, 0)
                                            For i6 = 1 To nLastCat
                                                If i6 <> 6 Then utField.SetSQLFields("PercentAmount" & CStr(i6), dPercent, 0)
                                            Next i6
                                        Case 6
                                            utField.SetSQLFields("PercentAmount7", sAccounts, 0)
                                            For i7 = 1 To nLastCat
                                                If i7 <> 7 Then utField.SetSQLFields("PercentAmount" & CStr(i7), dPercent, 0)
                                            Next i7
                                        Case 7
                                            utField.SetSQLFields("PercentAmount8", sAccounts, 0)
                                            For i8 = 1 To nLastCat
                                                If i8 <> 8 Then utField.SetSQLFields("PercentAmount" & CStr(i8), dPercent, 0)
                                            Next i8
                                        Case 8
                                            utField.SetSQLFields("PercentAmount9", sAccounts, 0)
                                            For i9 = 1 To nLastCat
                                                If i9 <> 9 Then utField.SetSQLFields("PercentAmount" & CStr(i9), dPercent, 0)
                                            Next i9
                                        Case 9
                                            utField.SetSQLFields("PercentAmount10", sAccounts, 0)
                                            For i10 = 1 To nLastCat
                                                If i10 <> 10 Then utField.SetSQLFields("PercentAmount" & CStr(i10), dPercent, 0)
                                            Next i10
                                        Case 10
                                            utField.SetSQLFields("PercentAmount11", sAccounts, 0)
                                            For i11 = 1 To nLastCat
                                                If i11 <> 11 Then utField.SetSQLFields("PercentAmount" & CStr(i11), dPercent, 0)
                                            Next i11
                                        Case 11
                                            utField.SetSQLFields("PercentAmount12", sAccounts, 0)
                                            For i12 = 1 To nLastCat
                                                If i12 <> 12 Then utField.SetSQLFields("PercentAmount" & CStr(i12), dPercent, 0)
                                            Next i12
                                    End Select
                                Else
                                    ' The preCC view caps the PreCC columns at five, exactly as
                                    ' the T-SQL version does.
                                    If bPreCCView Then
                                        'pre-cc 3
                                        If nCountPreCC > 5 Then nCountPreCC = 5

                                        nIndex = ReturnIndex_PreCC(sCCCO)
                                        Select Case nIndex
                                            Case 0
                                                utField.SetSQLFields("PreCC1", sAccounts, 0)
                                                For i1 = 1 To nCountPreCC
                                                    If i1 <> 1 Then utField.SetSQLFields("PreCC" & CStr(i1), dPercent, 0)
                                                Next i1
                                            Case 1
                                                utField.SetSQLFields("PreCC2", sAccounts, 0)
                                                For i2 = 1 To nCountPreCC
                                                    If i2 <> 2 Then utField.SetSQLFields("PreCC" & CStr(i2), dPercent, 0)
                                                Next i2
                                            Case 2
                                                utField.SetSQLFields("PreCC3", sAccounts, 0)
                                                For i3 = 1 To nCountPreCC
                                                    If i3 <> 3 Then utField.SetSQLFields("PreCC" & CStr(i3), dPercent, 0)
                                                Next i3
                                            Case 3
                                                utField.SetSQLFields("PreCC4", sAccounts, 0)
                                                For i4 = 1 To nCountPreCC
                                                    If i4 <> 4 Then utField.SetSQLFields("PreCC" & CStr(i4), dPercent, 0)
                                                Next i4
                                            Case 4
                                                utField.SetSQLFields("PreCC5", sAccounts, 0)
                                                For i5 = 1 To nCountPreCC
                                                    If i5 <> 5 Then utField.SetSQLFields("PreCC" & CStr(i5), dPercent, 0)
                                                Next i5
                                        End Select

                                        ' PercentAmount2 to PercentAmount(nLastCat) are zeroed in
                                        ' the preCC view as well.
                                        For i1 = 1 To nLastCat
                                            If i1 <> 1 Then utField.SetSQLFields("PercentAmount" & CStr(i1), dPercent, 0)
                                        Next i1
                                    Else

                                        ' Position among all category-3 accounts. It is 0 both for
                                        ' the first account and for a code that is not found.
                                        nIndex = ReturnIndex_CC(sCCCO)
                                        For i5 = 1 To nCountPreCC
                                            If i5 <> 5 Then utField.SetSQLFields("PreCC" & CStr(i5), dPercent, 0)
                                        Next i5

                                        ' Only indexes 0 to 11 write an amount; each also zeroes
                                        ' the other columns up to nLastCat.
                                        Select Case nIndex
                                            Case 0
                                                utField.SetSQLFields("PercentAmount1", sAccounts, 0)
                                                For i1 = 1 To nLastCat
                                                    If i1 <> 1 Then utField.SetSQLFields("PercentAmount" & CStr(i1), dPercent, 0)
                                                Next i1
                                            Case 1
                                                utField.SetSQLFields("PercentAmount2", sAccounts, 0)
                                                For i2 = 1 To nLastCat
                                                    If i2 <> 2 Then utField.SetSQLFields("PercentAmount" & CStr(i2), dPercent, 0)
                                                Next i2
                                            Case 2
                                                utField.SetSQLFields("PercentAmount3", sAccounts, 0)
                                                For i3 = 1 To nLastCat
                                                    If i3 <> 3 Then utField.SetSQLFields("PercentAmount" & CStr(i3), dPercent, 0)
                                                Next i3
                                            Case 3
                                                utField.SetSQLFields("PercentAmount4", sAccounts, 0)
                                                For i4 = 1 To nLastCat
                                                    If i4 <> 4 Then utField.SetSQLFields("PercentAmount" & CStr(i4), dPercent, 0)
                                                Next i4
                                            Case 4
                                                utField.SetSQLFields("PercentAmount5", sAccounts, 0)
                                                For i5 = 1 To nLastCat
                                                    If i5 <> 5 Then utField.SetSQLFields("PercentAmount" & CStr(i5), dPercent, 0)
                                                Next i5
                                            Case 5
                                                utField.SetSQLFields("PercentAmount6", sAccounts, 0)
                                                For i6 = 1 To nLastCat
                                                    If i6 <> 6 Then utField.SetSQLFields("PercentAmount" & CStr(i6), dPercent, 0)
                                                Next i6
                                            Case 6
                                                utField.SetSQLFields("PercentAmount7", sAccounts, 0)
                                                For i7 = 1 To nLastCat
                                                    If i7 <> 7 Then utField.SetSQLFields("PercentAmount" & CStr(i7), dPercent, 0)
                                                Next i7
                                            Case 7
                                                utField.SetSQLFields("PercentAmount8", sAccounts, 0)
                                                For i8 = 1 To nLastCat
                                                    If i8 <> 8 Then utField.SetSQLFields("PercentAmount" & CStr(i8), dPercent, 0)
                                                Next i8
                                            Case 8
                                                utField.SetSQLFields("PercentAmount9", sAccounts, 0)
                                                For i9 = 1 To nLastCat
                                                    If i9 <> 9 Then utField.SetSQLFields("PercentAmount" & CStr(i9), dPercent, 0)
                                                Next i9
                                            Case 9
                                                utField.SetSQLFields("PercentAmount10", sAccounts, 0)
                                                For i10 = 1 To nLastCat
                                                    If i10 <> 10 Then utField.SetSQLFields("PercentAmount" & CStr(i10), dPercent, 0)
                                                Next i10
                                            Case 10
                                                utField.SetSQLFields("PercentAmount11", sAccounts, 0)
                                                For i11 = 1 To nLastCat
                                                    If i11 <> 11 Then utField.SetSQLFields("PercentAmount" & CStr(i11), dPercent, 0)
                                                Next i11
                                            Case 11
                                                utField.SetSQLFields("PercentAmount12", sAccounts, 0)
                                                For i12 = 1 To nLastCat
                                                    If i12 <> 12 Then utField.SetSQLFields("PercentAmount" & CStr(i12), dPercent, 0)
                                                Next i12
                                        End Select

                                    End If
                                End If

                                ' Same key columns as in the T-SQL version, with 1 as the last
                                ' SetSQLFields argument.
                                utField.SetSQLFields("CCCode", sCodeAccount, 1)
                                utField.SetSQLFields("CCCOAccounts", sCodeAcc, 1)
                                sDescription = ReturnNr_ChartOfAccounts(sCodeAcc, 1)
                                utField.SetSQLFields("CCCODescription", sDescription, 1)

                                arrField = utField.GetSQLFields()
                                BLLDF.AddData(1, arrField, sTableDetails)
                            End If

                            datRow = Nothing
                            arrField = Nothing
                        Next
                    End If
                End If

            Catch ex As Exception
            End Try

            'duplicated code and descriptions
            sSQL = "SELECT DISTINCTROW " & "TempCCCOCode" & ".Bkgacctnum, Sum(" & "TempCCCOCode" & ".SumOfBkgamountDebit)AS SumOfSumOfBkgamountDebit, " & _
            "Sum(" & "TempCCCOCode" & ".SumOfBkgamountCredit) " & _
            "AS SumOfSumOfBkgamountCredit,Sum(" & "TempCCCOCode" & ".SumOfBkgFCAmount) " & _
            "AS SumOfSumOfBkgFCAmount INTO TempCCCOCode1 " & _
            "FROM " & "TempCCCOCode" & " " & _
            "GROUP BY " & "TempCCCOCode" & ".Bkgacctnum;"
            ' Regroups TempCCCOCode by account into TempCCCOCode1 under the SumOfSumOf… names the
            ' total query reads. The source is already grouped by account, so each account keeps
            ' its own sums.
            BLLDF.ExecuteSQL(1, sSQL)

            ' Jet DDL: the account column becomes the primary-key index of TempCCCOCode1, which
            ' also rejects duplicate accounts.
            sSQL = "CREATE INDEX PrimaryKey ON TempCCCOCode1 " & _
                "(Bkgacctnum) WITH PRIMARY;"
            BLLDF.ExecuteSQL(1, sSQL)

            sTurnOverCC = String.Empty

            ' For type 0 the total is SUM(debit) − SUM(credit), with IIF mapping zero amounts to
            ' 0. The CASE text is built for the other types.
            If g_nDatabaseType = 0 Then
                sTurnOverCO = "IIF([" & sNameTmpTableCCCO & "].SumOfSumOfBkgamountCredit <> 0, " & _
                    "[" & sNameTmpTableCCCO & "].SumOfSumOfBkgamountCredit, 0)"
                sTurnOverCC = "IIF([" & sNameTmpTableCCCO & "].SumOfSumOfBkgamountDebit <> 0, " & _
                    "[" & sNameTmpTableCCCO & "].SumOfSumOfBkgamountDebit, 0)"
            Else
                sTurnOverCO = "CASE WHEN [" & sNameTmpTableCCCO & "].SumOfSumOfBkgamountCredit <> 0 THEN " & _
                    "[" & sNameTmpTableCCCO & "].SumOfSumOfBkgamountCredit ELSE 0 END"
            End If

            sSQL = "SELECT (SUM(" & sTurnOverCC & ") - " & _
                    "SUM(" & sTurnOverCO & ")) AS Amount " & _
                    "FROM [" & sNameTmpTableCCCO & "] "

            ' One aggregate row is read; its Amount goes through GetValue and CDbl as in
            ' CreateSQL1_9.
            dtView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            sTmp = CStr(g_DataFunctions.GetValue(dtView(0)("Amount").ToString, False))
            CreateSQL_9 = CDbl(sTmp)

        Catch ex As Exception
        Finally
            ' Both tables are dropped in the Finally: TempCCCOCode1 through sNameTmpTableCCCO, and
            ' TempCCCOCode by name.
            sSQL = "DROP TABLE " & sNameTmpTableCCCO
            BLLDF.ExecuteSQL(1, sSQL)

            sSQL = "DROP TABLE TempCCCOCode"
            BLLDF.ExecuteSQL(1, sSQL)
        End Try
    End Function

    ''' <summary>
    ''' Turnover of one CC or CO code over the period in the date boxes, with the same fallback to
    ''' the year bounds as GetTurnOver. It calls CreateSQL1 for database type 1 and CreateSQL
    ''' otherwise, with True as the fourth argument. GetIncludePreCC uses it for both the parent and
    ''' the linked accounts.
    ''' </summary>
    Function GetTurnOver1(ByVal sCode As String) As Double
        'for cccostable
        'Return value for current year; sMonth will be obtain by menu option
        Dim dTurnOverCO As Double
        Dim dtStart As Date
        Dim dtEnd As Date

        Try

            If Not IsDate(msk0.Text) Then
                If globalVarsGL.g_nActYearCurrent Then
                    dtStart = Format(globalVarsGL.g_dActCalStart, globalvars.g_sDateFormat)
                Else
                    dtStart = Format(globalVarsGL.g_dPrevCalStart, globalvars.g_sDateFormat)
                End If
            Else
                ' The box text is assigned to a Date by implicit conversion, which reads it with
                ' the current culture's date order.
                dtStart = msk0.Text
            End If
            If Not IsDate(msk1.Text) Then
                If globalVarsGL.g_nActYearCurrent Then
                    dtEnd = Format(globalVarsGL.g_dActCalEnd, globalvars.g_sDateFormat)
                Else
                    dtEnd = Format(globalVarsGL.g_dPrevCalEnd, globalvars.g_sDateFormat)
                End If
            Else
                dtEnd = msk1.Text
            End If
            If g_nDatabaseType = 1 Then
                ' The result passes through GetValue as text. After an exception the function
                ' returns 0.
                dTurnOverCO = g_DataFunctions.GetValue(CStr(CreateSQL1(dtStart, dtEnd, sCode, True)), False)
            Else
                dTurnOverCO = g_DataFunctions.GetValue(CStr(CreateSQL(dtStart, dtEnd, sCode, True)), False)
            End If
            GetTurnOver1 = dTurnOverCO

        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Returns the 0-based position of sCode in the Code-ordered list of category-4, kind-4
    ''' accounts. Example: codes A, B, C with sCode C give 2. A code that is not found, an empty
    ''' list or a query error all give 0, the same as the first account.
    ''' </summary>
    Private Function ReturnIndex(ByVal sCode As String) As Integer
        'for report 9
        'restricted to 11 lgs
        Dim datView As DataView
        Dim i As Integer
        Dim nReturn As Integer
        Dim nCategory As Integer = 4
        Dim sTmp As String
        Dim sSQL As String

        Try

            If g_nDatabaseType = 1 Then
                sSQL = "SELECT Nr, Code FROM dbo.[Chart of Accounts] " & _
                    "Where (((Category) = " & CStr(nCategory) & ") AND ((Kind) = 4) ) ORDER BY Code"
            Else
                sSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code " & _
                        "From [Chart of Accounts] Where ((([Chart of Accounts].Category) = " & Format(nCategory, "") & ") " & _
                        "And (([Chart of Accounts].Kind) = 4) ) ORDER BY [Chart of Accounts].Code;"
            End If
            datView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            ' The scan stops at the first equal code. Under Option Compare Text that comparison
            ' ignores letter case.
            If datView.Count > 0 Then
                For i = 0 To datView.Count - 1
                    sTmp = Format(datView(i)("Code").ToString, "{0}")
                    If sCode = sTmp Then
                        nReturn = i
                        Exit For
                    End If
                Next
            End If

            ' nReturn starts at 0, which is why a missing code cannot be told apart from the first
            ' position.
            ReturnIndex = nReturn

        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Same as ReturnIndex for category-3, kind-4 accounts, counting all of them whatever their
    ''' preCC value. Its positions pick the PercentAmount column in the CC view.
    ''' </summary>
    Private Function ReturnIndex_CC(ByVal sCode As String) As Integer
        'for report 9 => pre-cc 3 has offset 5
        'restricted to 11 lgs
        Dim datView As DataView
        Dim i As Integer
        Dim sTmp As String
        Dim nReturn As Integer
        Dim nCategory As Integer = 3
        Dim sSQL As String

        Try

            If g_nDatabaseType = 1 Then
                sSQL = "SELECT Nr, Code FROM dbo.[Chart of Accounts] " & _
                    "Where (((Category) = " & CStr(nCategory) & ") AND ((Kind) = 4) ) ORDER BY Code"
            Else
                sSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code From [Chart of Accounts] " & _
                        "Where ((([Chart of Accounts].Category) = " & Format(nCategory, "") & ") And (([Chart of Accounts].Kind) = 4) ) " & _
                        "ORDER BY [Chart of Accounts].Code;"
            End If
            datView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If datView.Count > 0 Then
                For i = 0 To datView.Count - 1
                    sTmp = Format(datView(i)("Code").ToString, "{0}")
                    If sCode = sTmp Then
                        nReturn = i
                        Exit For
                    End If
                Next
            End If

            ReturnIndex_CC = nReturn

        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Counts only category-3 accounts with a non-zero preCC, so positions differ from
    ''' ReturnIndex_CC. Example: codes 10 (preCC 0), 20 and 30 (non-zero): code 30 is 2 in
    ''' ReturnIndex_CC but 1 here. A missing code also returns 0.
    ''' </summary>
    Private Function ReturnIndex_PreCC(ByVal sCode As String) As Integer
        'for report 9 => pre-cc 3 has offset 5
        'restricted to 11 lgs
        Dim datView As DataView
        Dim i As Integer
        Dim sTmp As String
        Dim nReturn As Integer
        Dim nCategory As Integer = 3
        Dim sSQL As String

        Try
            If g_nDatabaseType = 1 Then
                sSQL = "SELECT Nr, Code FROM dbo.[Chart of Accounts] " & _
                    "Where (((Category) = " & CStr(nCategory) & ") AND ((Kind) = 4)  and (preCC <> 0)) ORDER BY Code"
            Else
                sSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code From [Chart of Accounts] " & _
                        "Where ((([Chart of Accounts].Category) = " & Format(nCategory, "") & ") And (([Chart of Accounts].Kind) = 4) " & _
                        "AND ([Chart of Accounts].preCC <> 0)) " & _
                        "ORDER BY [Chart of Accounts].Code;"
            End If
            datView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If datView.Count > 0 Then
                For i = 0 To datView.Count - 1
                    sTmp = Format(datView(i)("Code").ToString, "{0}")
                    If sCode = sTmp Then
                        nReturn = i
                        Exit For
                    End If
                Next
            End If

            ReturnIndex_PreCC = nReturn

        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' The first click in a box with nothing selected selects the whole text. bSelect then stops
    ''' later clicks from selecting again, so the caret can be placed; msk_Leave clears it.
    ''' </summary>
    Private Sub msk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.Click, msk1.Click
        Dim msk As MaskedTextBox = CType(sender, MaskedTextBox)
        Dim sText As String

        Try
            ' bSelect is shared by both boxes and reset on Leave, so each visit to a box gets one
            ' select-all click.
            If Not bSelect Then
                sText = msk.SelectedText
                If sText.Trim.Length = 0 Then
                    msk.SelectAll()
                    bSelect = True
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' When focus moves to the box one index higher and that box still shows the blank mask, the
    ''' previous box's text is copied in. Tabbing from msk0 to an empty msk1 therefore fills msk1
    ''' with the start date. The new box's text is then selected and the box recorded as the last
    ''' one.
    ''' </summary>
    Private Sub msk_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.GotFocus, msk1.GotFocus
        Dim nCurrentIndex As Short = F.GVal(sender.name)
        Dim sPrevious As String

        Try
            If sLastObject = "mask" Then
                Select Case nCurrentIndex
                    Case 1, 3
                        ' Requires the previous focus to have been the immediately preceding box,
                        ' e.g. 0 before 1. Coming back from elsewhere copies nothing.
                        If nCurrentIndex = nLastIndex + 1 Then
                            If Me.Controls.Item("msk" & CStr(nCurrentIndex)).Text = mskBlank.Text Then
                                sPrevious = Me.Controls.Item("msk" & CStr(nLastIndex)).Text
                                If F.Length(sPrevious) > 0 Then
                                    Me.Controls.Item("msk" & CStr(nCurrentIndex)).Text = sPrevious
                                End If
                            End If
                        End If
                End Select
            End If

            ' SelectAll has its own Try, so if it fails the box is still recorded as the last one.
            Try
                CType(sender, MaskedTextBox).SelectAll()
            Catch ex As Exception
            End Try

            ' Recorded last, so the comparison above always sees the box that had focus before
            ' this one.
            sLastObject = "mask"
            nLastIndex = nCurrentIndex

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' F4 opens DateLookup for the box and puts focus back on it. Back and Delete set bBackKey, so
    ''' the next text change is not reformatted.
    ''' </summary>
    Private Sub msk_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles msk0.KeyDown, msk1.KeyDown

        Try
            If e.KeyCode = Keys.F4 Then
                Select Case F.GVal(sender.name)
                    Case "0"
                        DateLookup(msk0)
                        msk0.Focus()
                    Case "1"
                        DateLookup(msk1)
                        msk1.Focus()
                End Select
            Else
                ' Delete is treated exactly like Back.
                If e.KeyCode = Keys.Back Then
                    bBackKey = True
                ElseIf e.KeyCode = Keys.Delete Then
                    bBackKey = True
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Clearing bSelect lets the next click into either box select all again.
    ''' </summary>
    Private Sub msk_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.Leave, msk1.Leave
        Try
            bSelect = False
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Normalises a typed date when a box loses focus. A non-empty text is run through
    ''' CheckIfDate1_GL, and the result replaces the text when it differs and passes
    ''' g_DateFunctions.CheckIfDate.
    ''' </summary>
    Private Sub msk_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.LostFocus, msk1.LostFocus
        'entering manual a start date (eg 03.10.1990)
        Dim nCurrentIndex As Short

        nCurrentIndex = F.GVal(sender.name)

        Dim sBeginDate As String
        Dim sDate As String

        Try

            Select Case nCurrentIndex
                Case 0, 1
                    sBeginDate = Trim(Me.Controls.Item("msk" & CStr(nCurrentIndex)).Text)
                    If F.Length(sBeginDate) <> 0 Then
                        sDate = CheckIfDate1_GL(sBeginDate)
                        ' A result that fails CheckIfDate leaves the box unchanged; ValidateDate
                        ' reports it later.
                        If g_DateFunctions.CheckIfDate(sDate) Then
                            If Not sBeginDate = sDate Then
                                Me.Controls.Item("msk" & CStr(nCurrentIndex)).Text = sDate
                            Else
                                ' The text is already in the normalised form. If msk1 still shows
                                ' the blank mask, it receives the same date, so a one-day period
                                ' needs a single entry.
                                If msk1.Text = mskBlank.Text Then
                                    msk1.Text = sBeginDate
                                End If
                            End If
                        End If
                    End If

            End Select

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Every click on an option reloads the template name. The report number does not depend on
    ''' which option was clicked.
    ''' </summary>
    Private Sub opt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles opt0.Click, opt2.Click, opt1.Click
        Dim nIndex As Short = F.GVal(sender.name)
        Try
            GetTemplate()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Unless the last key was Back or Delete, each text change is replaced by CheckIfDate1_GL's
    ''' form of the text.
    ''' </summary>
    Private Sub msk_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.TextChanged, msk1.TextChanged

        Try

            If bBackKey Then
                ' On the Back/Delete path the text is assigned to itself and the flag cleared, so
                ' only that one change skips the reformatting.
                CType(sender, MaskedTextBox).Text = sender.text
                bBackKey = False
            Else
                CType(sender, MaskedTextBox).Text = CheckIfDate1_GL(sender.text)
            End If

            ' cmd0 (Preview) becomes the form's accept button, so pressing Enter after editing a
            ' date runs the preview.
            Me.AcceptButton = cmd0

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Writes negated amounts into the matrix table sDBMatrixCalc1, and only while chk2 is checked.
    ''' nWhat 0 inserts a row keyed by CCShares = sCode and CalcValue30 = sCodePre. nWhat 1 updates
    ''' only CalcValue(nCodeCount + 1) in the row matching both keys. Errors are swallowed.
    ''' </summary>
    Sub CreateCostSharingDetails(ByVal sCode As String, ByVal sCodePre As String, ByVal nWhat As Short, ByVal sDBMatrixCalc1 As String, _
                        ByVal nCodeCount As Short, ByVal dPercentAmount As Double)
        'Pre-CC 3 -> CC; nCodeCount = 1 to 12
        Dim j As Short
        Dim sTmp As String
        Dim utField As CreateutField
        Dim sAccounts As String

        Try
            'problem: calcvalues only two different fields on main screen or five on CC screen=> this should be filled in ASAP
            If chk2.Checked Then
                ' Any nWhat other than 0 or 1 writes nothing.
                Select Case nWhat
                    Case 0 'create record
                        ' CalcValue29 of a new row gets the text ReturnNr_ChartOfAccounts returns
                        ' for sCodePre with option 5.
                        sTmp = ReturnNr_ChartOfAccounts(sCodePre, 5)
                        arrField = Nothing
                        utField = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                        ' The amount is negated and formatted with Standard: dPercentAmount 1234.5
                        ' becomes -1,234.50 under a culture using comma grouping. This text is
                        ' stored in CalcValue1 to CalcValue28.
                        sAccounts = Format(dPercentAmount * -1, "Standard")
                        utField.SetSQLFields("CCShares", sCode, 1)
                        utField.SetSQLFields("CalcValue1", sAccounts, 1)
                        utField.SetSQLFields("CalcValue2", sAccounts, 1)
                        utField.SetSQLFields("CalcValue3", sAccounts, 1)
                        utField.SetSQLFields("CalcValue4", sAccounts, 1)
                        utField.SetSQLFields("CalcValue5", sAccounts, 1)
                        utField.SetSQLFields("CalcValue6", sAccounts, 1)
                        utField.SetSQLFields("CalcValue7", sAccounts, 1)
                        utField.SetSQLFields("CalcValue8", sAccounts, 1)
                        utField.SetSQLFields("CalcValue9", sAccounts, 1)
                        utField.SetSQLFields("CalcValue10", sAccounts, 1)
                        utField.SetSQLFields("CalcValue11", sAccounts, 1)
                        utField.SetSQLFields("CalcValue12", sAccounts, 1)

                        utField.SetSQLFields("CalcValue13", sAccounts, 1)
                        utField.SetSQLFields("CalcValue14", sAccounts, 1)
                        utField.SetSQLFields("CalcValue15", sAccounts, 1)
                        utField.SetSQLFields("CalcValue16", sAccounts, 1)
                        utField.SetSQLFields("CalcValue17", sAccounts, 1)
                        utField.SetSQLFields("CalcValue18", sAccounts, 1)
                        utField.SetSQLFields("CalcValue19", sAccounts, 1)
                        utField.SetSQLFields("CalcValue20", sAccounts, 1)
                        utField.SetSQLFields("CalcValue21", sAccounts, 1)
                        utField.SetSQLFields("CalcValue22", sAccounts, 1)
                        utField.SetSQLFields("CalcValue23", sAccounts, 1)
                        utField.SetSQLFields("CalcValue24", sAccounts, 1)

                        utField.SetSQLFields("CalcValue25", sAccounts, 1)
                        utField.SetSQLFields("CalcValue26", sAccounts, 1)
                        utField.SetSQLFields("CalcValue27", sAccounts, 1)
                        utField.SetSQLFields("CalcValue28", sAccounts, 1)
                        utField.SetSQLFields("CalcValue29", sTmp, 1)
                        utField.SetSQLFields("CalcValue30", sCodePre, 1)
                        arrField = utField.GetSQLFields
                        BLLDF.AddData(1, arrField, sDBMatrixCalc1)

                    Case 1
                        'update CalcValue(nCodeCount + 1); nCodeCount = 0 to 11, as ReturnIndex gives it
                        utField = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                        sAccounts = Format(dPercentAmount * -1, "Standard")
                        ' nCodeCount selects the column. Example: 3 updates CalcValue4; 0 to 11
                        ' map to CalcValue1 to CalcValue12.
                        utField.SetSQLFields("CalcValue" & CStr(nCodeCount + 1), sAccounts, 1)
                        arrField = utField.GetSQLFields()
                        arrWhere = Nothing
                        j = 0
                        ReDim Preserve arrWhere(j)
                        arrWhere(j).Name = "CCShares"
                        arrWhere(j).Value = " = '" & SqlText(sCode) & "'"
                        ' The update matches both keys, so the row must first have been created
                        ' with nWhat 0 for the same sCode and sCodePre. An UPDATE with no matching
                        ' row changes nothing.
                        j = 1
                        ReDim Preserve arrWhere(j)
                        arrWhere(j).Name = "CalcValue30"
                        arrWhere(j).Value = " = '" & SqlText(sCodePre) & "'"
                        BLLDF.UpdateData(1, arrField, sDBMatrixCalc1, arrWhere)
                End Select
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Each option change first re-enables chk1, chk2 and chk3. Then opt1 disables chk3, and opt2
    ''' disables chk1 and chk2; with opt0 all three stay enabled.
    ''' </summary>
    Private Sub opt0_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opt0.CheckedChanged, opt2.CheckedChanged, opt1.CheckedChanged
        Dim nIndex As Short = F.GVal(sender.name)
        Try
            chk1.Enabled = True
            chk2.Enabled = True
            chk3.Enabled = True
            ' cmd_Click reads chk3.Enabled, but CreateSQL1_9 and CreateCostSharingDetails read
            ' chk1.Checked and chk2.Checked. A box left checked when disabled still takes effect
            ' there.
            If opt1.Checked Then
                'disable "include rest." when changing from Start with CC to directly CO
                chk3.Enabled = False
            ElseIf opt2.Checked Then
                chk1.Enabled = False
                chk2.Enabled = False
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds a comma-separated list of quoted, quote-doubled codes of kind-4 accounts in category
    ''' nOption with preCC = 0, for use in an SQL IN (…) clause. Example: codes 100 and 200 give
    ''' '100', '200'. With no rows or on an error it returns an empty string, which yields an
    ''' invalid IN (), so callers need to check the result.
    ''' </summary>
    Public Function GetIN_CCCO(ByVal nOption As Short) As String
        'Get all CC/CO without preCC (control)
        Dim datView As New DataView
        Dim sSQL As String = String.Empty
        Dim i As Integer
        Dim sList As String = String.Empty

        Try

            If g_nDatabaseType = 1 Then
                sSQL = "SELECT Nr, Code, Description, preCC, ReportDesc, CalcMethod FROM dbo.[Chart of Accounts] " & _
                                    "Where (((Category) = " & CStr(nOption) & ") AND ((Kind) = 4) And ((PreCC) = 0)) ORDER BY Code"
            Else
                sSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].preCC, [Chart of Accounts].ReportDesc, [Chart of Accounts].CalcMethod From [Chart of Accounts] " & _
                    "Where ((([Chart of Accounts].Category) = " & Format(nOption, "") & ") And (([Chart of Accounts].Kind) = 4) And (([Chart of Accounts].PreCC) =0)) ORDER BY [Chart of Accounts].Code;"
            End If
            datView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            ' A separator goes before every code except the first, so the list never starts or
            ' ends with a comma.
            If datView.Count > 0 Then
                sList = ""
                For i = 0 To datView.Count - 1
                    If sList.Length > 0 Then sList = sList & ", "
                    sList = sList & "'" & SqlText(Trim(datView(i)("Code").ToString)) & "'"
                Next
            End If
        Catch ex As Exception
        Finally
            ' The Finally returns whatever list was built, including a partial one when an error
            ' stopped the loop.
            GetIN_CCCO = sList
        End Try
    End Function
    ''' <summary>
    ''' Same quoted, comma-separated list format as GetIN_CCCO, for the accounts selected by the
    ''' LinkKA condition.
    ''' </summary>
    Public Function GetIN_LinkAccounts() As String
        'Get all CC/CO without preCC (control)
        Dim datView As New DataView
        Dim sSQL As String = String.Empty
        Dim i As Integer
        Dim sList As String = String.Empty
        Dim sCodeAcc As String = ""

        Try
            ' The query text uses the dbo schema and has no dialect branch, unlike the other
            ' queries in this class.
            sSQL = "SELECT  Code FROM dbo.[Chart of Accounts] " & _
                      "Where ((LinkKA) <> '" & sCodeAcc & "') ORDER BY Code"
            datView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If datView.Count > 0 Then
                sList = ""
                For i = 0 To datView.Count - 1
                    If sList.Length > 0 Then sList = sList & ", "
                    sList = sList & "'" & SqlText(Trim(datView(i)("Code").ToString)) & "'"
                Next
            End If

        Catch ex As Exception
        Finally
            GetIN_LinkAccounts = sList
        End Try
    End Function

    ''' <summary>
    ''' Turnover helper for account sCode over the current or previous year bounds, not the date
    ''' boxes; chk0 chooses the table that includes trial entries. nOption 0, 2 and 3 return the
    ''' account's own debit minus credit under different CC/CO and category filters. nOption 1 and 4
    ''' walk every distinct CodeNrLink in CostSharing and add, per link, the account's turnover
    ''' booked there times the percentages of its linked accounts compared as 4. Returns 0 after an
    ''' error.
    ''' </summary>
    Public Function CostAccounting(ByVal sCode As String, ByVal bforCC As Boolean, ByVal nOption As Short) As Double
        Dim sStartDate As String
        Dim sEndDate As String
        Dim sSQL As String = String.Empty
        Dim datViewCostAcc As New DataView
        Dim sTableBookings As String
        Dim sCodeTmp As String
        Dim nCat As Integer
        Dim nID As Integer
        Dim nCat1 As Integer

        Try

            sCodeTmp = String.Empty
            ' Dates come from the global year bounds and are later re-parsed with Date.Parse. A
            ' bound Date.Parse cannot read under the current culture raises, and the function then
            ' returns 0.
            If globalVarsGL.g_nActYearCurrent Then
                sStartDate = Format(globalVarsGL.g_dActCalStart, globalvars.g_sDateFormat)
                sEndDate = Format(globalVarsGL.g_dActCalEnd, globalvars.g_sDateFormat)
            Else
                sStartDate = Format(globalVarsGL.g_dPrevCalStart, globalvars.g_sDateFormat)
                sEndDate = Format(globalVarsGL.g_dPrevCalEnd, globalvars.g_sDateFormat)
            End If

            Select Case nOption
                Case 0 'calculate own turnover
                    If g_nDatabaseType = 1 Then
                        If chk0.Checked Then
                            sTableBookings = "dbo.vw_GL_MLG005wT"  'mlg005wt -arcvstr must be taken into account
                        Else
                            sTableBookings = "dbo.MLG005" 'mlg005wt -arcvstr must be taken into account
                        End If
                        ' Case 0 sums the account's own bookings under a single BkgCC (bforCC) or
                        ' BkgCO condition. Only the first result row is read, and grouping by the
                        ' one account gives at most one row.
                        sSQL = "SELECT DISTINCT Bkgacctnum, Sum(BkgamountDebit)AS SumOfBkgamountDebit, "
                        sSQL = sSQL & "Sum(BkgamountCredit) AS SumOfBkgamountCredit "
                        sSQL = sSQL & "FROM " & sTableBookings & " INNER JOIN [Chart of Accounts] ON Bkgacctnum = [Chart of Accounts].Code "
                        sSQL = sSQL & "WHERE (Bkgacctnum  ='" & SqlText(sCode) & "') AND "
                        'obtain only own entries from CC/CO
                        If bforCC Then
                            sSQL = sSQL & "(BkgCC <>'" & SqlText(sCodeTmp) & "') And "
                        Else
                            sSQL = sSQL & "(BkgCO <>'" & SqlText(sCodeTmp) & "') And "
                        End If
                        sSQL = sSQL & "([Chart of Accounts].Kind = 4)  And "
                        sSQL = sSQL & "Bkgentrydate >=CONVERT(DATETIME,'" & Format(Date.Parse(sStartDate), "MM\/dd\/yyyy") & "',101) AND Bkgentrydate <=CONVERT(DATETIME,'" & Format(Date.Parse(sEndDate), "MM\/dd\/yyyy") & "',101) "
                        sSQL = sSQL & "GROUP BY Bkgacctnum;"
                    Else
                        If chk0.Checked Then
                            sTableBookings = "QMLG005wT"  'mlg005wt -arcvstr must be taken into account
                        Else
                            sTableBookings = "MLG005" 'mlg005wt -arcvstr must be taken into account
                        End If
                        sSQL = "SELECT DISTINCTROW " & sTableBookings & ".Bkgacctnum, Sum(" & sTableBookings & ".BkgamountDebit) "
                        sSQL = sSQL & "AS SumOfBkgamountDebit, Sum(" & sTableBookings & ".BkgamountCredit) AS SumOfBkgamountCredit "
                        sSQL = sSQL & "FROM " & sTableBookings & " INNER JOIN [Chart of Accounts] ON " & sTableBookings & ".Bkgacctnum = [Chart of Accounts].Code "
                        sSQL = sSQL & "WHERE (Bkgacctnum  ='" & SqlText(sCode) & "') AND "
                        'obtain only own entries from CC/CO
                        If bforCC Then
                            sSQL = sSQL & "(BkgCC <>'" & SqlText(sCodeTmp) & "') And "
                        Else
                            sSQL = sSQL & "(BkgCO <>'" & SqlText(sCodeTmp) & "') And "
                        End If
                        sSQL = sSQL & "([Chart of Accounts].Kind = 4)  And "
                        sSQL = sSQL & "(" & sTableBookings & ".Bkgentrydate >=#" & Format(Date.Parse(sStartDate), "MM\/dd\/yyyy") & "#) And "
                        sSQL = sSQL & "(" & sTableBookings & ".Bkgentrydate <=#" & Format(Date.Parse(sEndDate), "MM\/dd\/yyyy") & "#) "
                        sSQL = sSQL & "GROUP BY " & sTableBookings & ".Bkgacctnum;"
                    End If

                    ' The query runs once, and its single row gives the result as debit minus
                    ' credit.
                    datViewCostAcc = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                    ' With no bookings the function keeps its default 0.
                    If datViewCostAcc.Count > 0 Then
                        CostAccounting = F.GVal(datViewCostAcc(0)("SumOfBkgamountDebit").ToString) - F.GVal(datViewCostAcc(0)("SumOfBkgamountCredit").ToString)
                    End If

                Case 1
                    'for revenue from sub-nodes (LK5)
                    'for expenses from sub-nodes(LK4)

                    Dim datCodeView As New DataView
                    Dim datCodeDetails As New DataView
                    Dim dFinalCode As Double = 0.0
                    Dim dSum As Double = 0.0
                    Dim t As Short
                    Dim s As Short
                    Dim dPercentageCodes As Double

                    ' Each distinct CodeNrLink is one link. DISTINCT returns it once even though
                    ' CostSharing holds one row per linked account.
                    If g_nDatabaseType = 1 Then
                        sSQL = "SELECT DISTINCT [CostSharing].CodeNrLink FROM [CostSharing] order by [CostSharing].CodeNrLink"
                    Else
                        sSQL = "SELECT DISTINCT [CostSharing].CodeNrLink FROM [CostSharing] Order by CodeNrLink;"
                    End If
                    datCodeView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

                    If datCodeView.Count <> 0 Then

                        ' Per link: its Nr becomes a code through ReturnCode(...,0), the account's
                        ' bookings on that CC or CO are summed, and each linked account compared
                        ' as 4 adds dFinalCode × percent / 100. Example: link turnover 1000 with
                        ' percentages 30 and 20 adds 500.
                        For t = 0 To datCodeView.Count - 1
                            dFinalCode = 0
                            dSum = 0
                            ' nCat keeps the link Nr for the CostSharing lookup and
                            ' ReturnCSPercent; sCodeTmp keeps its code for the booking filter.
                            nCat = CInt(F.GVal(datCodeView(t)("CodeNrLink").ToString))
                            sCodeTmp = ReturnCode(CShort(Format(datCodeView(t)("CodeNrLink").ToString, "{0}")), 0)
                            If g_nDatabaseType = 1 Then
                                If chk0.Checked Then
                                    sTableBookings = "dbo.vw_GL_MLG005wT"  'mlg005wt -arcvstr must be taken into account
                                Else
                                    sTableBookings = "dbo.MLG005" 'mlg005wt -arcvstr must be taken into account
                                End If
                                sSQL = "SELECT DISTINCT Bkgacctnum, Sum(BkgamountDebit)AS SumOfBkgamountDebit, "
                                sSQL = sSQL & "Sum(BkgamountCredit) AS SumOfBkgamountCredit "
                                sSQL = sSQL & "FROM " & sTableBookings & " INNER JOIN [Chart of Accounts] ON Bkgacctnum = [Chart of Accounts].Code "
                                sSQL = sSQL & "WHERE ((Bkgacctnum  ='" & SqlText(sCode) & "') AND "
                                sSQL = sSQL & "(BkgCC ='" & SqlText(sCodeTmp) & "' Or BkgCO='" & SqlText(sCodeTmp) & "') And "
                                sSQL = sSQL & "([Chart of Accounts].Kind = 4)  And "
                                sSQL = sSQL & "Bkgentrydate >=CONVERT(DATETIME,'" & Format(Date.Parse(sStartDate), "MM\/dd\/yyyy") & "',101) AND Bkgentrydate <=CONVERT(DATETIME,'" & Format(Date.Parse(sEndDate), "MM\/dd\/yyyy") & "',101)) "
                                sSQL = sSQL & "GROUP BY Bkgacctnum;"
                            Else
                                If chk0.Checked Then
                                    sTableBookings = "QMLG005wT"  'mlg005wt -arcvstr must be taken into account
                                Else
                                    sTableBookings = "MLG005" 'mlg005wt -arcvstr must be taken into account
                                End If
                                sSQL = "SELECT DISTINCTROW " & sTableBookings & ".Bkgacctnum, Sum(" & sTableBookings & ".BkgamountDebit) "
                                sSQL = sSQL & "AS SumOfBkgamountDebit, Sum(" & sTableBookings & ".BkgamountCredit) AS SumOfBkgamountCredit "
                                sSQL = sSQL & "FROM " & sTableBookings & " INNER JOIN [Chart of Accounts] ON " & sTableBookings & ".Bkgacctnum = [Chart of Accounts].Code "
                                sSQL = sSQL & "WHERE ((Bkgacctnum  ='" & SqlText(sCode) & "') AND "
                                sSQL = sSQL & "(BkgCC ='" & SqlText(sCodeTmp) & "' Or BkgCO='" & SqlText(sCodeTmp) & "') And "
                                sSQL = sSQL & "([Chart of Accounts].Kind = 4)  And "
                                sSQL = sSQL & "(" & sTableBookings & ".Bkgentrydate >=#" & Format(Date.Parse(sStartDate), "MM\/dd\/yyyy") & "#) And "
                                sSQL = sSQL & "(" & sTableBookings & ".Bkgentrydate <=#" & Format(Date.Parse(sEndDate), "MM\/dd\/yyyy") & "#)) "
                                sSQL = sSQL & "GROUP BY " & sTableBookings & ".Bkgacctnum;"
                            End If
                            datViewCostAcc = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

                            ' A link with no bookings for this account adds nothing and its
                            ' CostSharing rows are not read.
                            If datViewCostAcc.Count > 0 Then
                                dFinalCode = F.GVal(datViewCostAcc(0)("SumOfBkgamountDebit").ToString) - F.GVal(datViewCostAcc(0)("SumOfBkgamountCredit").ToString)

                                ' The link's rows, ordered by CodeNr. Each row names one linked
                                ' account whose percentage may apply.
                                sSQL = "SELECT * FROM CostSharing WHERE ((CodeNrLink) = " & F.GVal(CStr(nCat)) & ") ORDER BY CodeNr;"
                                datCodeDetails = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                                If datCodeDetails.Count <> 0 Then
                                    For s = 0 To datCodeDetails.Count - 1
                                        nID = CInt(F.GVal(datCodeDetails(s)("CodeNr").ToString))
                                        If ReturnCode(CShort(nID), 2) = 4 Then
                                            dPercentageCodes = ReturnCSPercent(nID, nCat, 0)
                                            dSum = dSum + dFinalCode * dPercentageCodes / 100
                                        End If
                                    Next s

                                End If
                                ' Results accumulate across links, so the return value is the
                                ' total over all links.
                                CostAccounting = CostAccounting + dSum
                            End If

                        Next t
                    End If

                Case 2 'calculate finance(TurnOver LK4) for one LK5 (CO finance)
                    If g_nDatabaseType = 1 Then
                        If chk0.Checked Then
                            sTableBookings = "dbo.vw_GL_MLG005wT"  'mlg005wt -arcvstr must be taken into account
                        Else
                            sTableBookings = "dbo.MLG005" 'mlg005wt -arcvstr must be taken into account
                        End If
                        sSQL = "SELECT DISTINCT Bkgacctnum, Sum(BkgamountDebit)AS SumOfBkgamountDebit, "
                        sSQL = sSQL & "Sum(BkgamountCredit) AS SumOfBkgamountCredit "
                        sSQL = sSQL & "FROM " & sTableBookings & " INNER JOIN [Chart of Accounts] ON Bkgacctnum = [Chart of Accounts].Code "
                        sSQL = sSQL & "WHERE (Bkgacctnum  ='" & SqlText(sCode) & "') AND "
                        'obtain only own entries from CC/CO
                        If bforCC Then
                            ' With bforCC the account must be category 2 and type 3, otherwise
                            ' category 2 and type 4. Both variants also require kind 4.
                            sSQL = sSQL & "(BkgCC <>'" & SqlText(sCodeTmp) & "') And "
                            sSQL = sSQL & "([Chart of Accounts].Kind = 4)  And ([Chart of Accounts].Category = 2)  And ([Chart of Accounts].Type = 3)  And "
                        Else
                            sSQL = sSQL & "(BkgCO <>'" & SqlText(sCodeTmp) & "') And "
                            sSQL = sSQL & "([Chart of Accounts].Kind = 4)  And ([Chart of Accounts].Category = 2)  And ([Chart of Accounts].Type = 4)  And "
                        End If
                        sSQL = sSQL & "Bkgentrydate >=CONVERT(DATETIME,'" & Format(Date.Parse(sStartDate), "MM\/dd\/yyyy") & "',101) AND Bkgentrydate <=CONVERT(DATETIME,'" & Format(Date.Parse(sEndDate), "MM\/dd\/yyyy") & "',101) "
                        sSQL = sSQL & "GROUP BY Bkgacctnum;"
                    Else
                        If chk0.Checked Then
                            sTableBookings = "QMLG005wT"  'mlg005wt -arcvstr must be taken into account
                        Else
                            sTableBookings = "MLG005" 'mlg005wt -arcvstr must be taken into account
                        End If
                        sSQL = "SELECT DISTINCTROW " & sTableBookings & ".Bkgacctnum, Sum(" & sTableBookings & ".BkgamountDebit) "
                        sSQL = sSQL & "AS SumOfBkgamountDebit, Sum(" & sTableBookings & ".BkgamountCredit) AS SumOfBkgamountCredit "
                        sSQL = sSQL & "FROM " & sTableBookings & " INNER JOIN [Chart of Accounts] ON " & sTableBookings & ".Bkgacctnum = [Chart of Accounts].Code "
                        sSQL = sSQL & "WHERE (Bkgacctnum  ='" & SqlText(sCode) & "') AND "
                        'obtain only own entries from CC/CO
                        If bforCC Then
                            sSQL = sSQL & "(BkgCC <>'" & SqlText(sCodeTmp) & "') And "
                            sSQL = sSQL & "([Chart of Accounts].Kind = 4)  And ([Chart of Accounts].Category = 2)  And ([Chart of Accounts].Type = 3)  And "
                        Else
                            sSQL = sSQL & "(BkgCO <>'" & SqlText(sCodeTmp) & "') And "
                            sSQL = sSQL & "([Chart of Accounts].Kind = 4)  And ([Chart of Accounts].Category = 2)  And ([Chart of Accounts].Type = 4)  And "
                        End If
                        sSQL = sSQL & "(" & sTableBookings & ".Bkgentrydate >=#" & Format(Date.Parse(sStartDate), "MM\/dd\/yyyy") & "#) And "
                        sSQL = sSQL & "(" & sTableBookings & ".Bkgentrydate <=#" & Format(Date.Parse(sEndDate), "MM\/dd\/yyyy") & "#) "
                        sSQL = sSQL & "GROUP BY " & sTableBookings & ".Bkgacctnum;"
                    End If

                    datViewCostAcc = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                    If datViewCostAcc.Count > 0 Then
                        CostAccounting = F.GVal(datViewCostAcc(0)("SumOfBkgamountDebit").ToString) - F.GVal(datViewCostAcc(0)("SumOfBkgamountCredit").ToString)
                    End If

                ' Unlike cases 0 and 2, BkgCC and BkgCO must both equal sCodeTmp, and the account
                ' must be category 2, type 4 and kind 4.
                Case 3 'calculate finances(TurnOver LK4) for one LK5 CC/CO inclusive
                    If g_nDatabaseType = 1 Then
                        If chk0.Checked Then
                            sTableBookings = "dbo.vw_GL_MLG005wT"  'mlg005wt -arcvstr must be taken into account
                        Else
                            sTableBookings = "dbo.MLG005" 'mlg005wt -arcvstr must be taken into account
                        End If
                        sSQL = "SELECT DISTINCT Bkgacctnum, Sum(BkgamountDebit)AS SumOfBkgamountDebit, "
                        sSQL = sSQL & "Sum(BkgamountCredit) AS SumOfBkgamountCredit "
                        sSQL = sSQL & "FROM " & sTableBookings & " INNER JOIN [Chart of Accounts] ON Bkgacctnum = [Chart of Accounts].Code "
                        sSQL = sSQL & "WHERE (Bkgacctnum  ='" & SqlText(sCode) & "') AND "
                        'obtain only own entries from CC/CO
                        sSQL = sSQL & "(BkgCC ='" & SqlText(sCodeTmp) & "') And (BkgCO ='" & SqlText(sCodeTmp) & "') And "
                        ' Same category and type filter as case 2 without bforCC. The CC/CO
                        ' condition is the only difference between the two cases.
                        sSQL = sSQL & "([Chart of Accounts].Kind = 4)  And ([Chart of Accounts].Category = 2)  And ([Chart of Accounts].Type = 4)  And "
                        sSQL = sSQL & "Bkgentrydate >=CONVERT(DATETIME,'" & Format(Date.Parse(sStartDate), "MM\/dd\/yyyy") & "',101) AND Bkgentrydate <=CONVERT(DATETIME,'" & Format(Date.Parse(sEndDate), "MM\/dd\/yyyy") & "',101) "
                        sSQL = sSQL & "GROUP BY Bkgacctnum;"
                    Else
                        If chk0.Checked Then
                            sTableBookings = "QMLG005wT"  'mlg005wt -arcvstr must be taken into account
                        Else
                            sTableBookings = "MLG005" 'mlg005wt -arcvstr must be taken into account
                        End If
                        sSQL = "SELECT DISTINCTROW " & sTableBookings & ".Bkgacctnum, Sum(" & sTableBookings & ".BkgamountDebit) "
                        sSQL = sSQL & "AS SumOfBkgamountDebit, Sum(" & sTableBookings & ".BkgamountCredit) AS SumOfBkgamountCredit "
                        sSQL = sSQL & "FROM " & sTableBookings & " INNER JOIN [Chart of Accounts] ON " & sTableBookings & ".Bkgacctnum = [Chart of Accounts].Code "
                        sSQL = sSQL & "WHERE (Bkgacctnum  ='" & SqlText(sCode) & "') AND "
                        'obtain only own entries from CC/CO
                        sSQL = sSQL & "(BkgCC ='" & SqlText(sCodeTmp) & "') And (BkgCO ='" & SqlText(sCodeTmp) & "') And "
                        sSQL = sSQL & "([Chart of Accounts].Kind = 4)  And ([Chart of Accounts].Category = 2)  And ([Chart of Accounts].Type = 4)  And "
                        sSQL = sSQL & "(" & sTableBookings & ".Bkgentrydate >=#" & Format(Date.Parse(sStartDate), "MM\/dd\/yyyy") & "#) And "
                        sSQL = sSQL & "(" & sTableBookings & ".Bkgentrydate <=#" & Format(Date.Parse(sEndDate), "MM\/dd\/yyyy") & "#) "
                        sSQL = sSQL & "GROUP BY " & sTableBookings & ".Bkgacctnum;"
                    End If

                    datViewCostAcc = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                    If datViewCostAcc.Count > 0 Then
                        CostAccounting = F.GVal(datViewCostAcc(0)("SumOfBkgamountDebit").ToString) - F.GVal(datViewCostAcc(0)("SumOfBkgamountCredit").ToString)
                    End If

                Case 4 'Lk5 CC/CO including finances(LK4)

                    Dim datCodeView1 As New DataView
                    Dim datCodeDetails1 As New DataView
                    Dim dFinalCode1 As Double = 0.0
                    Dim nTurnoverLK4 As Double = 0.0
                    Dim bFoundCS1 As Boolean = False
                    Dim t1 As Short
                    Dim s1 As Short
                    Dim dPercentageCodes1 As Double

                    If g_nDatabaseType = 1 Then
                        sSQL = "SELECT DISTINCT [CostSharing].CodeNrLink FROM [CostSharing] order by [CostSharing].CodeNrLink"
                    Else
                        sSQL = "SELECT DISTINCT [CostSharing].CodeNrLink FROM [CostSharing] Order by CodeNrLink;"
                    End If
                    datCodeView1 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

                    If datCodeView1.Count <> 0 Then

                        ' Case 4 treats each link as in case 1, but it also adds the link's full
                        ' turnover when at least one of its accounts compares as 4.
                        For t1 = 0 To datCodeView1.Count - 1
                            dFinalCode1 = 0
                            bFoundCS1 = False
                            nCat1 = CInt(F.GVal(datCodeView1(t1)("CodeNrLink").ToString))
                            sCodeTmp = ReturnCode(CShort(Format(datCodeView1(t1)("CodeNrLink").ToString, "{0}")), 0)

                            If g_nDatabaseType = 1 Then
                                If chk0.Checked Then
                                    sTableBookings = "dbo.vw_GL_MLG005wT"  'mlg005wt -arcvstr must be taken into account
                                Else
                                    sTableBookings = "dbo.MLG005" 'mlg005wt -arcvstr must be taken into account
                                End If
                                sSQL = "SELECT DISTINCT Bkgacctnum, Sum(BkgamountDebit)AS SumOfBkgamountDebit, "
                                sSQL = sSQL & "Sum(BkgamountCredit) AS SumOfBkgamountCredit "
                                sSQL = sSQL & "FROM " & sTableBookings & " INNER JOIN [Chart of Accounts] ON Bkgacctnum = [Chart of Accounts].Code "
                                sSQL = sSQL & "WHERE ((Bkgacctnum  ='" & SqlText(sCode) & "') AND "
                                sSQL = sSQL & "(BkgCC ='" & SqlText(sCodeTmp) & "' Or BkgCO='" & SqlText(sCodeTmp) & "') And "
                                sSQL = sSQL & "([Chart of Accounts].Kind = 4)  And "
                                sSQL = sSQL & "Bkgentrydate >=CONVERT(DATETIME,'" & Format(Date.Parse(sStartDate), "MM\/dd\/yyyy") & "',101) AND Bkgentrydate <=CONVERT(DATETIME,'" & Format(Date.Parse(sEndDate), "MM\/dd\/yyyy") & "',101)) "
                                sSQL = sSQL & "GROUP BY Bkgacctnum;"
                            Else
                                If chk0.Checked Then
                                    sTableBookings = "QMLG005wT"  'mlg005wt -arcvstr must be taken into account
                                Else
                                    sTableBookings = "MLG005" 'mlg005wt -arcvstr must be taken into account
                                End If

                                sSQL = "SELECT DISTINCTROW " & sTableBookings & ".Bkgacctnum, Sum(" & sTableBookings & ".BkgamountDebit) "
                                sSQL = sSQL & "AS SumOfBkgamountDebit, Sum(" & sTableBookings & ".BkgamountCredit) AS SumOfBkgamountCredit "
                                sSQL = sSQL & "FROM " & sTableBookings & " INNER JOIN [Chart of Accounts] ON " & sTableBookings & ".Bkgacctnum = [Chart of Accounts].Code "
                                sSQL = sSQL & "WHERE ((Bkgacctnum  ='" & SqlText(sCode) & "') AND "
                                sSQL = sSQL & "(BkgCC ='" & SqlText(sCodeTmp) & "' Or BkgCO='" & SqlText(sCodeTmp) & "') And "
                                sSQL = sSQL & "([Chart of Accounts].Kind = 4)  And "
                                sSQL = sSQL & "(" & sTableBookings & ".Bkgentrydate >=#" & Format(Date.Parse(sStartDate), "MM\/dd\/yyyy") & "#) And "
                                sSQL = sSQL & "(" & sTableBookings & ".Bkgentrydate <=#" & Format(Date.Parse(sEndDate), "MM\/dd\/yyyy") & "#)) "
                                sSQL = sSQL & "GROUP BY " & sTableBookings & ".Bkgacctnum;"
                            End If

                            datViewCostAcc = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

                            If datViewCostAcc.Count > 0 Then
                                ' The link's turnover for this account, debit minus credit.
                                ' nTurnoverLK4 restarts at 0 for each link.
                                dFinalCode1 = F.GVal(datViewCostAcc(0)("SumOfBkgamountDebit").ToString) - F.GVal(datViewCostAcc(0)("SumOfBkgamountCredit").ToString)
                                nTurnoverLK4 = 0
                                sSQL = "SELECT * FROM CostSharing WHERE ((CodeNrLink) = " & F.GVal(CStr(nCat1)) & ") ORDER BY CodeNr;"
                                datCodeDetails1 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                                If datCodeDetails1.Count <> 0 Then
                                    For s1 = 0 To datCodeDetails1.Count - 1
                                        nID = CInt(F.GVal(datCodeDetails1(s1)("CodeNr").ToString))
                                        If ReturnCode(CShort(nID), 2) = 4 Then
                                            dPercentageCodes1 = ReturnCSPercent(nID, nCat1, 0)

                                            nTurnoverLK4 = nTurnoverLK4 + dFinalCode1 * dPercentageCodes1 / 100
                                            bFoundCS1 = True
                                        End If
                                    Next s1

                                    ' Example: turnover 1000 with a single 30% account adds 300 +
                                    ' 1000 = 1300. A link with no account compared as 4 adds
                                    ' nothing, not even its own turnover.
                                    If bFoundCS1 Then CostAccounting = CostAccounting + nTurnoverLK4 + dFinalCode1

                                End If

                            End If

                        Next t1

                    End If

            End Select

        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' True when account sCode has any booking in the current or previous year whose BkgCC or BkgCO
    ''' is the code of some CostSharing link. The link codes are collected into a quoted list for IN
    ''' (…). With no CostSharing rows, or on an error, it returns False.
    ''' </summary>
    Public Function CostSharingFound(ByVal sCode As String) As Boolean
        Dim sStartDate As String
        Dim sEndDate As String
        Dim sSQL As String = String.Empty
        Dim datViewCostAcc As New DataView
        Dim sTableBookings As String
        Dim bFound As Boolean = False

        Try

            Dim i As Short
            Dim sPre As String = String.Empty

            If globalVarsGL.g_nActYearCurrent Then
                sStartDate = Format(globalVarsGL.g_dActCalStart, globalvars.g_sDateFormat)
                sEndDate = Format(globalVarsGL.g_dActCalEnd, globalvars.g_sDateFormat)
            Else
                sStartDate = Format(globalVarsGL.g_dPrevCalStart, globalvars.g_sDateFormat)
                sEndDate = Format(globalVarsGL.g_dPrevCalEnd, globalvars.g_sDateFormat)
            End If

            Dim datCodeView1 As New DataView

            If g_nDatabaseType = 1 Then
                sSQL = "SELECT DISTINCT [CostSharing].CodeNrLink FROM [CostSharing] order by [CostSharing].CodeNrLink"
            Else
                sSQL = "SELECT DISTINCT [CostSharing].CodeNrLink FROM [CostSharing] Order by CodeNrLink;"
            End If
            datCodeView1 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            If datCodeView1.Count <> 0 Then

                sPre = ""
                For i = 0 To datCodeView1.Count - 1
                    If sPre.Length > 0 Then sPre = sPre & ", "
                    ' Each link Nr is turned into its code by ReturnCode(...,0), quote-doubled and
                    ' quoted, then appended with comma separators.
                    sPre = sPre & "'" & SqlText(ReturnCode(CShort(Format(datCodeView1(i)("CodeNrLink").ToString, "{0}")), 0)) & "'"
                Next

                If g_nDatabaseType = 1 Then
                    If chk0.Checked Then
                        sTableBookings = "dbo.vw_GL_MLG005wT"  'mlg005wt -arcvstr must be taken into account
                    Else
                        sTableBookings = "dbo.MLG005" 'mlg005wt -arcvstr must be taken into account
                    End If
                    sSQL = "SELECT DISTINCT Bkgacctnum, Sum(BkgamountDebit)AS SumOfBkgamountDebit, "
                    sSQL = sSQL & "Sum(BkgamountCredit) AS SumOfBkgamountCredit "
                    sSQL = sSQL & "FROM " & sTableBookings & " INNER JOIN [Chart of Accounts] ON Bkgacctnum = [Chart of Accounts].Code "
                    sSQL = sSQL & "WHERE ((Bkgacctnum  ='" & SqlText(sCode) & "') AND "
                    ' The same list is used for both columns, so a booking on either side of any
                    ' link counts.
                    sSQL = sSQL & "(BkgCC IN (" & sPre & ") Or BkgCO IN (" & sPre & ")) And "
                    sSQL = sSQL & "([Chart of Accounts].Kind = 4)  And "
                    sSQL = sSQL & "Bkgentrydate >=CONVERT(DATETIME,'" & Format(Date.Parse(sStartDate), "MM\/dd\/yyyy") & "',101) AND Bkgentrydate <=CONVERT(DATETIME,'" & Format(Date.Parse(sEndDate), "MM\/dd\/yyyy") & "',101)) "
                    sSQL = sSQL & "GROUP BY Bkgacctnum;"
                Else
                    If chk0.Checked Then
                        sTableBookings = "QMLG005wT"  'mlg005wt -arcvstr must be taken into account
                    Else
                        sTableBookings = "MLG005" 'mlg005wt -arcvstr must be taken into account
                    End If

                    sSQL = "SELECT DISTINCTROW " & sTableBookings & ".Bkgacctnum, Sum(" & sTableBookings & ".BkgamountDebit) "
                    sSQL = sSQL & "AS SumOfBkgamountDebit, Sum(" & sTableBookings & ".BkgamountCredit) AS SumOfBkgamountCredit "
                    sSQL = sSQL & "FROM " & sTableBookings & " INNER JOIN [Chart of Accounts] ON " & sTableBookings & ".Bkgacctnum = [Chart of Accounts].Code "
                    sSQL = sSQL & "WHERE ((Bkgacctnum  ='" & SqlText(sCode) & "') AND "
                    sSQL = sSQL & "(BkgCC IN (" & sPre & ") Or BkgCO IN (" & sPre & ")) And "
                    sSQL = sSQL & "([Chart of Accounts].Kind = 4)  And "
                    sSQL = sSQL & "(" & sTableBookings & ".Bkgentrydate >=#" & Format(Date.Parse(sStartDate), "MM\/dd\/yyyy") & "#) And "
                    sSQL = sSQL & "(" & sTableBookings & ".Bkgentrydate <=#" & Format(Date.Parse(sEndDate), "MM\/dd\/yyyy") & "#)) "
                    sSQL = sSQL & "GROUP BY " & sTableBookings & ".Bkgacctnum;"
                End If

                datViewCostAcc = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

                ' Only whether a row exists matters; the sums are not read.
                If datViewCostAcc.Count > 0 Then bFound = True

            End If

        Catch ex As Exception
        Finally
            ' The Finally assigns the result, so an error still returns the last value of bFound.
            CostSharingFound = bFound
        End Try

    End Function

    ''' <summary>
    ''' True when account sCode has any booking within the current or previous year bounds that
    ''' matches the BkgCC/BkgCO condition; chk0 chooses the table that includes trial entries.
    ''' Returns False on an error.
    ''' </summary>
    Public Function AccountFound(ByVal sCode As String) As Boolean
        Dim sStartDate As String
        Dim sEndDate As String
        Dim sSQL As String = String.Empty
        Dim datViewCostAcc As New DataView
        Dim sTableBookings As String
        Dim bFound As Boolean = False

        Try
            Dim sPre As String = String.Empty

            If globalVarsGL.g_nActYearCurrent Then
                sStartDate = Format(globalVarsGL.g_dActCalStart, globalvars.g_sDateFormat)
                sEndDate = Format(globalVarsGL.g_dActCalEnd, globalvars.g_sDateFormat)
            Else
                sStartDate = Format(globalVarsGL.g_dPrevCalStart, globalvars.g_sDateFormat)
                sEndDate = Format(globalVarsGL.g_dPrevCalEnd, globalvars.g_sDateFormat)
            End If

            If g_nDatabaseType = 1 Then
                If chk0.Checked Then
                    sTableBookings = "dbo.vw_GL_MLG005wT"  'mlg005wt -arcvstr must be taken into account
                Else
                    sTableBookings = "dbo.MLG005" 'mlg005wt -arcvstr must be taken into account
                End If
                sSQL = "SELECT DISTINCT Bkgacctnum "
                sSQL = sSQL & "FROM " & sTableBookings & " "
                sSQL = sSQL & "WHERE ((Bkgacctnum ='" & SqlText(sCode) & "') AND "
                ' Unlike CostAccounting, no join with the chart of accounts is made, so the kind
                ' of the account is not checked.
                sSQL = sSQL & "(BkgCC <>'" & sPre & "' Or BkgCO <>'" & sPre & "') And "
                sSQL = sSQL & "Bkgentrydate >=CONVERT(DATETIME,'" & Format(Date.Parse(sStartDate), "MM\/dd\/yyyy") & "',101) AND Bkgentrydate <=CONVERT(DATETIME,'" & Format(Date.Parse(sEndDate), "MM\/dd\/yyyy") & "',101)) "
                sSQL = sSQL & "GROUP BY Bkgacctnum;"
            Else
                If chk0.Checked Then
                    sTableBookings = "QMLG005wT"  'mlg005wt -arcvstr must be taken into account
                Else
                    sTableBookings = "MLG005" 'mlg005wt -arcvstr must be taken into account
                End If
                sSQL = "SELECT DISTINCTROW " & sTableBookings & ".Bkgacctnum "
                sSQL = sSQL & "FROM " & sTableBookings & " "
                sSQL = sSQL & "WHERE ((Bkgacctnum ='" & SqlText(sCode) & "') AND "
                sSQL = sSQL & "(BkgCC <>'" & sPre & "' Or BkgCO <>'" & sPre & "') And "
                sSQL = sSQL & "(" & sTableBookings & ".Bkgentrydate >=#" & Format(Date.Parse(sStartDate), "MM\/dd\/yyyy") & "#) And "
                sSQL = sSQL & "(" & sTableBookings & ".Bkgentrydate <=#" & Format(Date.Parse(sEndDate), "MM\/dd\/yyyy") & "#)) "
                sSQL = sSQL & "GROUP BY " & sTableBookings & ".Bkgacctnum;"
            End If

            ' Only the presence of a row is checked; the selected account number itself is not
            ' read.
            datViewCostAcc = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If datViewCostAcc.Count > 0 Then bFound = True
        Catch ex As Exception
        Finally
            AccountFound = bFound
        End Try

    End Function

    ''' <summary>
    ''' Example: the code A'1 becomes A''1, which the SQL literal '…' reads back as A'1.
    ''' </summary>
    Private Function SqlText(ByVal sValue As String) As String
        'doubles single quotes for use inside a SQL string literal
        Return Replace(sValue, "'", "''")
    End Function
End Class
