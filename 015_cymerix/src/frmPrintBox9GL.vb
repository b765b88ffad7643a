' Builds general ledger statement reports from a dialog with a start date, an end date and three
' report options. On load the dialog fills both date masks and shows the template chosen by the
' checked option. The button handler validates the range, then runs the statement report once or
' in several passes, sized by how many cost accounts the chart holds. The turnover functions total
' debit minus credit of matching bookings in a temporary table, optionally mirroring each booked
' account into a caller-named detail table; SQL Server and Jet each get their own query builder.
' GetIncludePreCC spreads the turnover of pre accounts onto one code through CostSharing links.
' Option Compare Text makes every string comparison here case-insensitive.
Option Compare Text
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports fennoNex
Imports quanoNex
Public Class frmPrintBox9GL
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Report number chosen by GetTemplate from the checked option: 50 for opt0, 57 for opt2,
	''' otherwise 51. The template file name shown in lblTemplate is looked up from it.
	''' </summary>
	Private nReportNr As Short
	''' <summary>
	''' Set to "mask" by msk_GotFocus and read there on the next focus change, so that handler knows
	''' the previous focus was also a date mask.
	''' </summary>
	Private sLastObject As String
	''' <summary>
	''' Index of the date mask that last got focus, read by msk_GotFocus to spot a move from msk0 to
	''' msk1. ValidateDate declares a local with the same name, so it never changes this field.
	''' </summary>
	Private nLastIndex As Short
	''' <summary>
	''' Set by Backspace or Delete in msk_KeyDown and cleared by the next msk_TextChanged, so that
	''' one text change is kept as typed instead of being reformatted through CheckIfDate1_GL.
	''' </summary>
	Private bBackKey As Boolean
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	''' <summary>
	''' This handler serves all six buttons, and the digit in the button name selects the branch.
	''' Close only closes the form. The other five validate the dates first, then run the report
	''' once or in batches depending on the checked option. Any exception restores the cursor and is shown.
	''' </summary>
	Private Sub cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd2.Click, cmd0.Click, cmd3.Click, cmd5.Click, cmd1.Click, cmd4.Click
        ' nWhat and nStart are set only in the date-valid branch, and every report call of this
        ' click gets the same pair.
        Dim nWhat As Short
		' The sender's name yields nIndex; it picks both the outer branch (2 closes the form) and
		' the nWhat and nStart values below.
		Dim nIndex As Short = modDeclares.F.GVal(sender.name)
        ' nCount is the pass count in the twelve-column branches and the first row of the current
        ' pass in the ten-row branch; nLoopCount is a For counter in one branch and the total
        ' account count in another.
        Dim nCount As Integer, nLoopCount As Integer
        Dim nStart As Short = 0
        ' Pass number handed to the twelve-column runs; it starts at 1 and rises by one per pass.
        Dim nCCCO_Count As Integer = 1
        ' Numbers the ten-row passes of the category 3 branch, starting at 1.
        Dim nCounter As Integer = 1
        ' Upper row bound of the current ten-row pass, 10 for the first pass.
        Dim nLoopCount_2 As Integer = 1
        ' Stays empty for buttons 0, 1 and 3, so only buttons 4 and 5 hand a file path to the
        ' report routines.
        Dim sExcelFile As String = String.Empty

		Try
			' The wait cursor is reset both after the Select and in the Catch, so a failing report
			' does not leave it showing.
			Cursor = Cursors.WaitCursor

			Select Case nIndex
                Case 0, 1, 3, 4, 5
                    ' ValidateDate shows its own message and moves the focus when it fails, so a
                    ' False result simply ends the click with nothing run.
                    If ValidateDate Then
                        Select Case nIndex
                            ' The mapping is not in index order: button 3 gives nWhat 4, and
                            ' buttons 4 and 5 both give nWhat 3, told apart only by nStart (1 for
                            ' button 4, 0 for button 5).
                            Case 0
                                nWhat = 1
                            Case 1
                                nWhat = 2
                            Case 3
                                nWhat = 4
                            Case 4
                                nWhat = 3
                                nStart = 1
                                ' Buttons 4 and 5 overwrite the shared sExcelFilesGL with the
                                ' trimmed LLTempPath entry of the profile's Path Settings section;
                                ' an empty entry leaves only the caption as the file name.
                                sExcelFilesGL = Trim(profile.ReadProfileString("Path Settings", "LLTempPath", ""))
                                ' The caption is appended straight to the path, so the LLTempPath
                                ' setting has to end with a path separator for the file to land
                                ' inside that folder.
                                sExcelFile = sExcelFilesGL & Me.Text
                            Case 5
                                nWhat = 3
                                nStart = 0
                                sExcelFilesGL = Trim(profile.ReadProfileString("Path Settings", "LLTempPath", ""))
                                sExcelFile = sExcelFilesGL & Me.Text

                        End Select
                        ' rsChart is used only for its row count, which decides how many report
                        ' passes run.
                        Dim sSQL As String = String.Empty
                        Dim rsChart As New DataView
                        ' opt2 runs the Direct variant over category 4 accounts, opt0 runs
                        ' ShowCCCOStatementMatrix over category 4, and any other choice (opt1)
                        ' works over category 3 in batches of ten.
                        If opt2.Checked = True Then
                            Dim nCat As Integer = 4

                            ' Type 1 gets SQL Server syntax with the dbo schema, other types the
                            ' Jet form with qualified column names and a closing semicolon; both
                            ' select kind 4 accounts of the category with preCC = 0, ordered by
                            ' Code.
                            If g_nDatabaseType = 1 Then

                                sSQL = "SELECT Nr, Code, Description, ReportDesc, preCC FROM dbo.[Chart of Accounts] Where (((Category) = " & CStr(nCat) & ") AND ((Kind) = 4) And ((preCC) = 0)) ORDER BY Code"

                            Else

                                ' Format(nCat, "") writes the category as plain digits, so the Jet
                                ' statement compares against the number 4.
                                sSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].ReportDesc, [Chart of Accounts].preCC From [Chart of Accounts] Where ((([Chart of Accounts].Category) = " & Format(nCat, "") & ") And (([Chart of Accounts].Kind) = 4) And (([Chart of Accounts].preCC) = 0))  ORDER BY [Chart of Accounts].Code;"

                            End If


                            ' Only the count of this view matters; its rows are never read here.
                            rsChart = BLLDF.ExecuteDataTable(melraNo.innGlobal.ProviderTypes.inntact, sSQL).DefaultView
                            ' Count - 1 > 11 means at least 13 accounts. Twelve or fewer fit one
                            ' run, which gets 0 as the fourth argument and 1 as the last.
                            If rsChart.Count - 1 > 11 Then

                                ' The division gives a Double that Option Strict Off rounds to the
                                ' nearest whole number, ties to even, when stored in nCount. With
                                ' 30 accounts 29 / 12 = 2.42 becomes 2; with 19 accounts 18 / 12 =
                                ' 1.5 also becomes 2.
                                nCount = (rsChart.Count - 1) / 12
                                ' The ladder raises results from 1 to 5 by one and leaves 6 or
                                ' more alone, so 13 accounts give 2 passes and 30 accounts give 3.
                                ' A result of 0 cannot reach it, since at least 13 rows exist
                                ' here.
                                If nCount < 2 Then
                                    nCount = 2
                                ElseIf nCount < 3 Then
                                    nCount = 3
                                ElseIf nCount < 4 Then
                                    nCount = 4
                                ElseIf nCount < 5 Then
                                    nCount = 5
                                ElseIf nCount < 6 Then
                                    nCount = 6
                                End If
                                nCCCO_Count = 1
                                ' Each pass gets its pass number as both the fourth and the last
                                ' argument, from 1 up to nCount.
                                For nLoopCount = 1 To nCount
                                    Call ShowCCCOStatementMatrixDirect(nWhat, nStart, sExcelFile, nCCCO_Count, 0, False, nCCCO_Count)
                                    nCCCO_Count = nCCCO_Count + 1
                                Next
                            Else
                                ' A single run with 0 as the pass argument and 1 as the last, the
                                ' same values the opt0 branch uses.
                                Call ShowCCCOStatementMatrixDirect(nWhat, nStart, sExcelFile, 0, 0, False, 1)
                            End If
                        Else
                            ' Same account count and pass scheme as the opt2 branch, with
                            ' ShowCCCOStatementMatrix as the report call.
                            If opt0.Checked = True Then
                                Dim nCat As Integer = 4

                                ' Same pair of statements as in the opt2 branch, again over
                                ' category 4.
                                If g_nDatabaseType = 1 Then

                                    sSQL = "SELECT Nr, Code, Description, ReportDesc, preCC FROM dbo.[Chart of Accounts] Where (((Category) = " & CStr(nCat) & ") AND ((Kind) = 4) And ((preCC) = 0)) ORDER BY Code"

                                Else

                                    sSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].ReportDesc, [Chart of Accounts].preCC From [Chart of Accounts] Where ((([Chart of Accounts].Category) = " & Format(nCat, "") & ") And (([Chart of Accounts].Kind) = 4) And (([Chart of Accounts].preCC) = 0))  ORDER BY [Chart of Accounts].Code;"

                                End If


                                rsChart = BLLDF.ExecuteDataTable(melraNo.innGlobal.ProviderTypes.inntact, sSQL).DefaultView
                                If rsChart.Count - 1 > 11 Then

                                    ' Same rounding and ladder as above; 25 accounts give 24 / 12
                                    ' = 2, raised to 3 passes.
                                    nCount = (rsChart.Count - 1) / 12
                                    If nCount < 2 Then
                                        nCount = 2
                                    ElseIf nCount < 3 Then
                                        nCount = 3
                                    ElseIf nCount < 4 Then
                                        nCount = 4
                                    ElseIf nCount < 5 Then
                                        nCount = 5
                                    ElseIf nCount < 6 Then
                                        nCount = 6
                                    End If
                                    nCCCO_Count = 1
                                    For nLoopCount = 1 To nCount
                                        Call ShowCCCOStatementMatrix(nWhat, nStart, sExcelFile, nCCCO_Count, 0, False, nCCCO_Count)
                                        nCCCO_Count = nCCCO_Count + 1
                                    Next
                                Else
                                    Call ShowCCCOStatementMatrix(nWhat, nStart, sExcelFile, 0, 0, False, 1)
                                End If
                            Else

                                ' Category 3 here, still kind 4 with preCC = 0, so the pre
                                ' accounts are left out of the count.
                                Dim nCat As Integer = 3

                                If g_nDatabaseType = 1 Then

                                    sSQL = "SELECT Nr, Code, Description, ReportDesc, preCC FROM dbo.[Chart of Accounts] Where (((Category) = " & CStr(nCat) & ") AND ((Kind) = 4) And ((preCC) = 0)) ORDER BY Code"

                                Else

                                    sSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].ReportDesc, [Chart of Accounts].preCC From [Chart of Accounts] Where ((([Chart of Accounts].Category) = " & Format(nCat, "") & ") And (([Chart of Accounts].Kind) = 4) And (([Chart of Accounts].preCC) = 0))  ORDER BY [Chart of Accounts].Code;"

                                End If


                                rsChart = BLLDF.ExecuteDataTable(melraNo.innGlobal.ProviderTypes.inntact, sSQL).DefaultView

                                ' No matching account means no report at all in this branch, while
                                ' the twelve-column branches always run at least once.
                                If rsChart.Count > 0 Then
                                    ' More than ten accounts switch to ten-row passes; ten or
                                    ' fewer run in one call with 0 as both row arguments and False
                                    ' as the flag.
                                    If rsChart.Count > 10 Then
                                        ' nLoopCount now holds the total account count and nCount
                                        ' the first row of the current pass.
                                        nLoopCount = rsChart.Count
                                        nCount = 0
                                        If rsChart.Count > 10 Then
                                            nLoopCount_2 = 10
                                        Else
                                            nLoopCount_2 = rsChart.Count
                                        End If

                                        ' The batches are steps of ten. From the second pass on
                                        ' the bound is handed over one less, as the report adds
                                        ' one to it there. With 25 cost centers the passes cover
                                        ' (0, 10), (10, 19) and (20, 24), that is rows 0 to 9, 10
                                        ' to 19 and 20 to 24. nCounter numbers the passes from 1.
                                        Do While nCount < nLoopCount
                                            Call ShowCCCOStatementMatrix_2(nWhat, nStart, sExcelFile, nCount, nLoopCount_2, True, nCounter)
                                            nCount = nCount + 10
                                            nLoopCount_2 = Math.Min(nCount + 10, nLoopCount) - 1
                                            nCounter = nCounter + 1
                                        Loop
                                    Else
                                        ' The single run takes the same argument pattern as the
                                        ' short opt0 run.
                                        Call ShowCCCOStatementMatrix(nWhat, nStart, sExcelFile, 0, 0, False, 1)
                                    End If

                                End If


                            End If
                        End If
                    End If
                Case 2
                    ' Button 2 closes without validating the dates; the cursor reset below still
                    ' runs.
                    Close()
            End Select

			Cursor = Cursors.Default
		Catch ex As Exception
			Cursor = Cursors.Default
			' Only the exception message is shown, with an empty title; the click then ends
			' without rethrowing.
			MsgBox(ex.Message, MsgBoxStyle.Exclamation, (""))
		End Try
	End Sub
	''' <summary>
	''' Sums, over every category 3 kind 4 account with preCC not zero, the part of that account's
	''' turnover that its CostSharing links assign to sCode. Each such pre account uses one of two
	''' methods, picked by its CalcMethod flag: a share proportional to the targets' turnovers, or a
	''' stored percentage. An exception outside the inner Try leaves the return value at its default
	''' of 0.
	''' </summary>
	Public Function GetIncludePreCC(ByVal sCode As String) As Double
        Dim rsCalc1 As New DataView
        Dim rsCalc2 As New DataView
        Dim bShare As Boolean = False
        Dim sSQL As String
        Dim sCode_Share As String
        Dim sCodeKT_Share As String
        Dim dTurnOverK As Double
        Dim dTurnOverN As Double
        Dim dCSPercent As Double
        Dim dPercentAmount As Double
        ' Running total returned at the end; it stays 0 when no pre account exists.
        Dim dIncludePreCC As Double = 0
        Dim nCodeNrLink As Integer
        Dim nCCCO_Nr As Integer
        Dim nCat_CC As Short

        Try
            nCat_CC = 3
            '************* Select Cost Centers Recordset************************



            If g_nDatabaseType = 1 Then


                ' Unlike the counts in cmd_Click, this selects the accounts with preCC not zero,
                ' whose turnover is shared out.
                sSQL = "SELECT Nr, Code, Description, preCC, ReportDesc, CalcMethod FROM dbo.[Chart of Accounts] Where (((Category) = " & nCat_CC & ") AND ((Kind) = 4) And ((PreCC) <> 0)) ORDER BY Code"

            Else

                sSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].preCC, [Chart of Accounts].ReportDesc, [Chart of Accounts].CalcMethod From [Chart of Accounts] Where ((([Chart of Accounts].Category) = " & Format(nCat_CC, "") & ") And (([Chart of Accounts].Kind) = 4) And (([Chart of Accounts].PreCC) <>0)) ORDER BY [Chart of Accounts].Code;"

            End If


            rsCalc1 = BLLDF.ExecuteDataTable(melraNo.innGlobal.ProviderTypes.inntact, sSQL).DefaultView

            '************* Select Cost Sharing Details ************************
            If rsCalc1.Count > 0 Then
                Dim nCounter1 As Short = 0

                Dim nCounter As Short = 0
                Dim nLoopCount As Short = CShort(rsCalc1.Count - 1)

                Dim sCode_CalcCCCO As String
                Dim sCode_1 As String
                Dim dTurnOver_Kosten As Double
                Dim dCalc_Value As Double

                For nCounter = nCounter To nLoopCount
                    ' The account's Nr is the key stored in CostSharing.CodeNrLink, while its Code
                    ' is what the turnover is looked up by.
                    sCode_CalcCCCO = Format(rsCalc1.Item(nCounter).Item("Nr").ToString, "{0}")
                    sCode_Share = Format(rsCalc1.Item(nCounter).Item("Code").ToString, "{0}")
                    ' True selects sharing by turnover ratio, False sharing by stored percentage.
                    bShare = rsCalc1.Item(nCounter).Item("CalcMethod")

                    ' The pre account's own turnover over the form's date range.
                    dTurnOver_Kosten = GetTurnOver1(sCode_Share)
                    ' Formatting with Standard and storing back into a Double rounds to two
                    ' decimals: 1234.567 becomes 1234.57.
                    dTurnOver_Kosten = Format(dTurnOver_Kosten, "Standard")
                    ' Reset for each pre account, so one whose links never resolve to sCode adds
                    ' nothing.
                    dCalc_Value = 0

                    ' A failure for one pre account is swallowed here, so the remaining accounts
                    ' are still summed.
                    Try
                        ' The links are the CostSharing rows whose CodeNrLink equals this
                        ' account's Nr, ordered by CodeNr; Nr goes into the statement unquoted, as
                        ' a number.
                        sSQL = "SELECT * FROM CostSharing WHERE ((CodeNrLink) = " & sCode_CalcCCCO & ") ORDER BY CodeNr;"
                        rsCalc2 = BLLDF.ExecuteDataTable(melraNo.innGlobal.ProviderTypes.inntact, sSQL).DefaultView


                        If rsCalc2.Count <> 0 Then

                            ' Ratio method, first pass: dTurnOverK becomes the total turnover of
                            ' all linked targets that pass both checks below, and it serves as the
                            ' denominator of every share.
                            If bShare = True Then
                                '************* Rechen-Methodik kpl. ************************
                                dTurnOverK = 0
                                For nCounter1 = 0 To rsCalc2.Count - 1
                                    ' The CodeNr text is converted to Integer and then to Short
                                    ' for the lookups; a target is skipped when ReturnCode with
                                    ' option 2 gives "4" or ReturnCodePreCC gives True.
                                    nCCCO_Nr = Format(rsCalc2.Item(nCounter1).Item("CodeNr").ToString, "{0}")
                                    sCodeKT_Share = ReturnCode(CShort(nCCCO_Nr), 2)
                                    If sCodeKT_Share <> "4" Then
                                        If ReturnCodePreCC(CShort(nCCCO_Nr), 0) = False Then
                                            sCode_1 = ReturnCode(CShort(nCCCO_Nr), 0)
                                            dTurnOverK = dTurnOverK + GetTurnOver1(sCode_1)
                                        End If
                                    End If
                                Next

                            End If


                            '************* mit oder ohne Rechen-Methodik ************************
                            For nCounter1 = 0 To rsCalc2.Count - 1
                                ' Second pass over the same links: only a target passing the same
                                ' two checks and whose code equals sCode gets a value. If several
                                ' links resolve to sCode, the last one is kept, since dCalc_Value
                                ' is assigned rather than added.
                                nCCCO_Nr = Format(rsCalc2.Item(nCounter1).Item("CodeNr").ToString, "{0}")

                                If ReturnCodePreCC(CShort(nCCCO_Nr), 0) = False Then
                                    sCode_1 = ReturnCode(CShort(nCCCO_Nr), 0)

                                    If sCode_1 = sCode Then
                                        sCodeKT_Share = ReturnCode(CShort(nCCCO_Nr), 2)

                                        If sCodeKT_Share <> "4" Then

                                            If bShare = True Then

                                                ' The pre account's Nr text is converted implicitly
                                                ' to Integer for nCodeNrLink.
                                                nCodeNrLink = sCode_CalcCCCO

                                                sCode_1 = ReturnCode(CShort(nCCCO_Nr), 0)

                                                dTurnOverN = GetTurnOver1(sCode_1)
                                                ' Ratio share: with pre turnover 1000 and linked
                                                ' targets of 300 and 700, dTurnOverK is 1000 and the
                                                ' target with 300 gets 300 / 1000 * 1000 = 300. A
                                                ' zero on either side gives 0 instead of a division.
                                                If dTurnOverN <> 0 And dTurnOverK <> 0 Then
                                                    dPercentAmount = (dTurnOverN / dTurnOverK) * 100
                                                    dCalc_Value = dTurnOverN / dTurnOverK * dTurnOver_Kosten
                                                Else
                                                    dCalc_Value = 0
                                                    dPercentAmount = 0
                                                End If

                                                ' Rounded to two decimals the same way as the pre
                                                ' turnover.
                                                dCalc_Value = Format(dCalc_Value, "Standard")
                                            Else
                                                ' Percentage method: the stored percent for this
                                                ' target and link, divided by 100, is applied to the
                                                ' pre turnover, so 25 percent of 1000 gives 250.
                                                sCode_1 = ReturnCode(CShort(nCCCO_Nr), 0)
                                                dTurnOverK = GetTurnOver1(sCode_1)

                                                nCodeNrLink = sCode_CalcCCCO

                                                dCSPercent = ReturnCSPercent(nCCCO_Nr, nCodeNrLink, 0)
                                                ' GetValue turns the fraction into the multiplier;
                                                ' 25 becomes 0.25 before the product below.
                                                dTurnOverN = g_DataFunctions.GetValue(dCSPercent / 100, False)
                                                dCalc_Value = dTurnOver_Kosten * dTurnOverN

                                                dCalc_Value = Format(dCalc_Value, "Standard")

                                            End If

                                        End If
                                    End If
                                End If

                            Next
                        End If
                    Catch ex As Exception

                    End Try

                    ' Each pre account adds its value for sCode to the total, with whatever sign
                    ' the turnovers give.
                    dIncludePreCC = dIncludePreCC + dCalc_Value

                Next

                '************* CostCenter Berechnung Ende ************************


            End If

            GetIncludePreCC = dIncludePreCC
        Catch ex As Exception

        End Try
    End Function
	''' <summary>
	''' Checks msk0, then msk1, then the order of the two, and stops at the first failure. On
	''' failure it beeps, shows the message chosen for that check and focuses the mask concerned. An
	''' exception also yields False, since the Catch leaves the default value.
	''' </summary>
	Private Function ValidateDate() As Boolean

		Dim dCalcStart As Date
		Dim dCalcEnd As Date
		Dim sMsg As String = String.Empty
		Dim nField As Short
		Dim nLastIndex As Short
		Dim bReturn As Boolean
		Try
			
			If globalVarsGL.g_nActYearCurrent Then
				dCalcStart = globalVarsGL.g_dActCalStart
				dCalcEnd = globalVarsGL.g_dActCalEnd
			Else
				dCalcStart = globalVarsGL.g_dPrevCalStart
				dCalcEnd = globalVarsGL.g_dPrevCalEnd
			End If

			' Steps 2 and 3 match no case, so bReturn carries over from step 1 and the loop ends
			' with the range check at step 4.
			For nField = 0 To 4
				Select Case nField
					Case 0, 1
						' A mask whose text equals lblBlankMask's text counts as empty and fails;
						' otherwise the text must parse as a date.
						bReturn = CStr(Controls.Item("msk" & nField).Text) <> lblBlankMask.Text
						If bReturn Then
							bReturn = IsDate(Controls.Item("msk" & nField).Text)
						End If
						' The message is chosen before the result is tested, so after Exit For
						' sMsg belongs to the check that failed.
						sMsg = g_Messages.ShowMessage(5)
						nLastIndex = nField
					Case 4
						sMsg = g_Messages.ShowMessage(321)
						' Reached only when both masks passed IsDate, so CDate succeeds here;
						' equal start and end dates pass.
						bReturn = CDate(msk0.Text) <= CDate(msk1.Text)
						' A reversed range sends the focus back to msk0.
						nLastIndex = 0
				End Select

				If bReturn = False Then
					Exit For
				End If
			Next 

			If bReturn = False Then
				Beep()
				MsgBox(sMsg, MsgBoxStyle.Exclamation, (""))
				' The control to focus is found by name, msk followed by the failing index.
				Controls.Item("msk" & nLastIndex).Focus()
			End If

			ValidateDate = bReturn

		Catch ex As Exception
			
		End Try
	End Function
	''' <summary>
	''' Routes the four lookup buttons by name: lkp0 and lkp1 open the date lookup for the start and
	''' end masks, lkp2 and lkp3 open the account lookup seeded with the text of txt0 or txt1 and
	''' write the chosen account back through ShowAccountNr.
	''' </summary>
	Private Sub LookUpDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lkp1.Click, lkp0.Click, lkp3.Click, lkp2.Click
		Dim sAcct As String = String.Empty
		Dim bReturn As Boolean
		Select Case CType(sender, Button).Name
			Case "lkp0"
				DateLookup(msk0)
			Case "lkp1"
				DateLookup(msk1)
			Case "lkp2"

				sAcct = LookUpAccounts(txt0.Text, "", "", 0)

				' VB treats an empty string as equal to vbNullString, so a lookup returning
				' nothing or an empty code leaves the text box unchanged.
				If Not sAcct = vbNullString Then
					bReturn = ShowAccountNr(txt0, "", sAcct, True, "", "", 3)
				End If
			Case "lkp3"

				' lkp3 passes "1234" as the second lookup argument, where lkp2 passes an empty
				' string.
				sAcct = LookUpAccounts(txt1.Text, "1234", "", 0)

				If Not sAcct = vbNullString Then
					bReturn = ShowAccountNr(txt1, "", sAcct, True, "", "", 3)
				End If
		End Select
	End Sub
	Private Sub frmPrintBox9GL_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

		Try
			' Labels are replaced only when the language file loaded.
			If globalvars.g_bLngFileOK Then ShowLabelsGL(Me)
			' InitMasks has to run before InitDates: it copies msk0's text into mskBlank while
			' msk0 still shows only the empty mask, and the focus and text handlers compare
			' against that copy to tell an unfilled mask. Swapping the calls would store a real
			' date as the blank pattern.
			Call InitMasks()
			Call InitDates()
			' The template label is filled last; since all three steps share one Try, a failure in
			' an earlier step skips it.
			Call GetTemplate()
		Catch ex As Exception
			
		End Try

	End Sub

	''' <summary>
	''' Maps the checked option to a report number and shows the matching GLR template file name in
	''' lower case. It runs on load and on every option click.
	''' </summary>
	Private Sub GetTemplate()

		Try
			If opt0.Checked = True Then
				nReportNr = 50
			Else
				If opt2.Checked = True Then
					nReportNr = 57
				Else
					nReportNr = 51
				End If
			End If
			lblTemplate.Text = LCase(GetReportFilename(nReportNr, "GLR"))
		Catch ex As Exception
			
		End Try

	End Sub

	''' <summary>
	''' Fills both masks from the current year's calendar bounds or, when the current-year flag is
	''' off, from the previous year's, written in the application date format.
	''' </summary>
	Private Sub InitDates()

		Dim d As Date
		Dim d1 As Date

		Try
			If globalVarsGL.g_nActYearCurrent Then
				'Actual Year
				d = globalVarsGL.g_dActCalStart
				d1 = globalVarsGL.g_dActCalEnd
			Else
				'Previous Year
				d = globalVarsGL.g_dPrevCalStart
				d1 = globalVarsGL.g_dPrevCalEnd
			End If

			' Setting the text raises msk_TextChanged, which passes it through CheckIfDate1_GL
			' unless a deletion is pending.
			msk0.Text = Format(d, globalvars.g_sDateFormat)
			msk1.Text = Format(d1, globalvars.g_sDateFormat)

		Catch ex As Exception
			
		End Try

	End Sub
	''' <summary>
	''' Applies the application's date mask to both date fields and records the unfilled look of
	''' that mask in mskBlank.
	''' </summary>
	Private Sub InitMasks()


		Try
			' msk1 copies msk0's mask, so both fields always share one format.
			msk0.Mask = GetDateMask()
			msk1.Mask = msk0.Mask

			mskBlank.Text = msk0.Text
		Catch ex As Exception
			
		End Try

	End Sub
    ''' <summary>
    ''' Returns debit minus credit for bookings made on sCodeKT, as BkgCC or BkgCO, on kind 4
    ''' accounts whose Class, Group or Subgroup is sCode, within the form's date range. chk0 feeds
    ''' the builder's include flag, which chooses the booking source. The optional arguments pass
    ''' through unchanged and make the builder also write per-account rows into sTableDetails. Any
    ''' exception returns 0.
    ''' </summary>
    Public Function GetTurnOver(ByVal sCode As String, ByVal sCodeKT As String, Optional ByVal sTableDetails As String = "", Optional ByVal bPreCCView As Boolean = False, Optional ByVal nStart As Integer = 0) As Double

        Dim dCalcStart As Date
        Dim dCalcEnd As Date
        Dim rsCalc As New DataView
        Dim rsCCCO As New DataView
        Dim sSQL As String = String.Empty
        Dim rsChart As New DataView
        Dim rsTable As New DataView
        Dim sCSPercent As String = String.Empty
        Dim sCCCO As String = String.Empty
        Dim sCodeKT_Share As String = String.Empty
        Dim dPercentAmount As Double
        Dim sTurnOver As String = String.Empty
        Try

            ' A mask that does not hold a date falls back to the stored calendar start of the
            ' current or previous year, the same choice InitDates makes, so a cleared field still
            ' gives a usable range.
            If Not IsDate(msk0.Text) Then
                If globalVarsGL.g_nActYearCurrent = True Then
                    dCalcStart = CDate(Format(globalVarsGL.g_dActCalStart, globalvars.g_sDateFormat))
                Else
                    dCalcStart = CDate(Format(globalVarsGL.g_dPrevCalStart, globalvars.g_sDateFormat))
                End If
            Else
                dCalcStart = CDate(msk0.Text)
            End If
            ' Same fallback for the end date, using the stored calendar end.
            If Not IsDate(msk1.Text) Then
                If globalVarsGL.g_nActYearCurrent = True Then
                    dCalcEnd = CDate(Format(globalVarsGL.g_dActCalEnd, globalvars.g_sDateFormat))
                Else
                    dCalcEnd = CDate(Format(globalVarsGL.g_dPrevCalEnd, globalvars.g_sDateFormat))
                End If
            Else
                dCalcEnd = CDate(msk1.Text)
            End If


            ' Type 1 uses the SQL Server builder with a global ## temporary table; every other
            ' type uses the Jet builder with fixed table names.
            If g_nDatabaseType = 1 Then
                GetTurnOver = g_DataFunctions.GetValue(CreateSQL1_9(dCalcStart, dCalcEnd, sCodeKT, chk0.Checked, sCode, sTableDetails, bPreCCView, nStart), False)
            Else
                GetTurnOver = g_DataFunctions.GetValue(CreateSQL_9(dCalcStart, dCalcEnd, sCodeKT, chk0.Checked, sCode, sTableDetails, bPreCCView, nStart), False)
            End If


        Catch ex As Exception

        End Try

    End Function
    ''' <summary>
    ''' SQL Server builder: collects per-account debit, credit and foreign-currency sums of the
    ''' matching bookings into a global temporary table, mirrors each account into sTableDetails
    ''' when chk1 is checked and a table name is given, then returns debit minus credit over the
    ''' temporary table. The table is dropped in Finally; a failure before the result is read leaves
    ''' the return at 0.
    ''' </summary>
    Public Function CreateSQL1_9(ByVal dtCalStart As Date, ByVal dtCalEnd As Date, ByVal sCCCO As String, ByVal bIncludeTrial As Boolean, ByVal sCodeAccount As String, Optional ByVal sTableDetails As String = "", Optional ByVal bPreCCView As Boolean = False, Optional ByVal nStart As Integer = 0) As Double

        Dim rsCCChart As New DataView
        Dim sCCCO_1 As String = String.Empty
        Dim rsChart As New DataView
        Dim sGetTurnOver As String = String.Empty
        Dim nCounter As Integer
        Dim nLoopCount As Integer
        Dim nReturnIndex As Integer
        Dim rsDetail As New DataView
        Dim dCredit As Double
        Dim dDebit As Double
        Dim sAmount As String
        Dim sAmount_Pre As String
        Dim rsAllTurnOver As New DataView
        Dim nTotal_Rows As Integer
        Dim nTotal_Rows_PreCC As Integer
        Dim nCat As Integer
        Dim sTable As String
        Dim dAmount As Double
        Dim sSQL As String
        Dim sTable1 As String = String.Empty
        Dim nField As Short
        Dim sCC_Acct_Nr As String = String.Empty

        Try

            'Get Turnover for Account
            sTable1 = "##TempCCCOCode1"

            ' ## tables are visible to every connection, so the name grows by A until it is free:
            ' ##TempCCCOCode1A when ##TempCCCOCode1 is already in use.
            Do While BLLDF.TableExists(melraNo.innGlobal.ProviderTypes.inntact, sTable1) = True
                sTable1 = sTable1 & "A"
            Loop

            sSQL = "DROP TABLE [" & sTable1 & "]"
            BLLDF.ExecuteSQL(innGlobal.ProviderTypes.inntact, sSQL)

            ' Bkgacctnum holds account numbers of up to 10 characters; the three sums are stored
            ' as FLOAT.
            sSQL = "CREATE TABLE [" & sTable1 & "] (Bkgacctnum nvarchar(10), SumOfSumOfBkgamountDebit FLOAT, SumOfSumOfBkgamountCredit FLOAT, SumOfSumOfBkgFCAmount FLOAT);"
            BLLDF.ExecuteSQL(innGlobal.ProviderTypes.inntact, sSQL)

            ' Escaped slashes keep a literal / whatever the culture's date separator is, so the
            ' text always reads month/day/year, the order CONVERT style 101 below expects.
            Dim sCalStart As String = Format(dtCalStart, "MM\/dd\/yyyy")
            Dim sCalEnd As String = Format(dtCalEnd, "MM\/dd\/yyyy")

            ' The include flag switches the source from the MLG005 table to the vw_GL_MLG005wT
            ' view; both have to expose the same booking columns.
            If bIncludeTrial = True Then
                sTable = "dbo.vw_GL_MLG005wT"
            Else
                sTable = "dbo.MLG005"
            End If


            sSQL = "INSERT INTO dbo.[" & sTable1 & "] "
            sSQL = sSQL & "SELECT DISTINCT Bkgacctnum, Sum(BkgamountDebit)AS SumOfSumOfBkgamountDebit, "
            sSQL = sSQL & "Sum(BkgamountCredit) AS SumOfSumOfBkgamountCredit,Sum(BkgFCAmount) AS SumOfSumOfBkgFCAmount "
            sSQL = sSQL & "FROM " & sTable & " INNER JOIN [Chart of Accounts] ON Bkgacctnum = [Chart of Accounts].Code "
            ' A booking counts when its BkgCC or its BkgCO equals sCCCO; apostrophes are doubled
            ' so the code stays one string literal.
            sSQL = sSQL & "WHERE ((BkgCC ='" & Replace(sCCCO, "'", "''") & "' Or BkgCO='" & Replace(sCCCO, "'", "''") & "') And "
            ' The account must be kind 4, and sCodeAccount may match its Class, Group or Subgroup,
            ' so one call can total a whole class or a single subgroup.
            sSQL = sSQL & "([Chart of Accounts].Kind = 4) And ((([Chart of Accounts].Class) = '" & Replace(Format(sCodeAccount, ""), "'", "''") & "') OR (([Chart of Accounts].[Group]) = '" & Replace(Format(sCodeAccount, ""), "'", "''") & "') OR (([Chart of Accounts].Subgroup) = '" & Replace(Format(sCodeAccount, ""), "'", "''") & "')) And "
            ' Both ends of the date range are inclusive.
            sSQL = sSQL & "Bkgentrydate >=CONVERT(DATETIME,'" & sCalStart & "',101) AND Bkgentrydate <=CONVERT(DATETIME,'" & sCalEnd & "',101)) "
            ' Grouping by account gives one row per booked account, which the detail pass below
            ' turns into one detail row each.
            sSQL = sSQL & "GROUP BY Bkgacctnum;"

            BLLDF.ExecuteSQL(innGlobal.ProviderTypes.inntact, sSQL)
            Try

                ' Detail rows are written only with chk1 checked; without it the method only
                ' computes the total.
                If chk1.Checked = True Then 'Aufwand Kostenstelle


                    Try
                        ' In the opt0 layout the columns are category 4 accounts in blocks of
                        ' twelve; otherwise the counts of category 3 accounts without and with
                        ' preCC size the PercentAmount and PreCC columns.
                        If opt0.Checked = True Then

                            '****TOTAL------------------

                            nCat = 4
                            If g_nDatabaseType = 1 Then
                                sSQL = "SELECT Nr, Code, Description, ReportDesc, preCC FROM dbo.[Chart of Accounts] Where (((Category) = " & CStr(nCat) & ") AND ((Kind) = 4) ) ORDER BY Code"
                            Else
                                sSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].ReportDesc, [Chart of Accounts].preCC From [Chart of Accounts] Where ((([Chart of Accounts].Category) = " & Format(nCat, "") & ") And (([Chart of Accounts].Kind) = 4) ) ORDER BY [Chart of Accounts].Code;"
                            End If
                            rsChart = BLLDF.ExecuteDataTable(melraNo.innGlobal.ProviderTypes.inntact, sSQL).DefaultView
                            If rsChart.Count > 0 Then
                                ' nTotal_Rows becomes the last zero-based row of block nStart,
                                ' limited by the account count: with 30 accounts nStart 2 gives 23
                                ' and nStart 3 gives 29. nStart 0 and 1 both mean the first block.
                                If nStart = 1 Or nStart = 0 Then
                                    nCounter = 0
                                    If rsChart.Count > 11 Then
                                        nTotal_Rows = 11
                                    Else
                                        nTotal_Rows = rsChart.Count - 1
                                    End If
                                ElseIf nStart = 2 Then
                                    nCounter = 12
                                    If rsChart.Count > 23 Then
                                        nTotal_Rows = 23
                                    Else
                                        nTotal_Rows = rsChart.Count - 1
                                    End If
                                ElseIf nStart = 3 Then
                                    nCounter = 24
                                    If rsChart.Count > 35 Then
                                        nTotal_Rows = 35
                                    Else
                                        nTotal_Rows = rsChart.Count - 1
                                    End If
                                ElseIf nStart = 4 Then
                                    nCounter = 36
                                    If rsChart.Count > 47 Then
                                        nTotal_Rows = 47
                                    Else
                                        nTotal_Rows = rsChart.Count - 1
                                    End If
                                ElseIf nStart = 5 Then
                                    nCounter = 48
                                    If rsChart.Count > 59 Then
                                        nTotal_Rows = 59
                                    Else
                                        nTotal_Rows = rsChart.Count - 1
                                    End If
                                ElseIf nStart = 6 Then
                                    nCounter = 60
                                    If rsChart.Count > 71 Then
                                        nTotal_Rows = 71
                                    Else
                                        nTotal_Rows = rsChart.Count - 1
                                    End If
                                End If
                            End If
                        Else

                            ' The SQL Server statement counts accounts with preCC = 0, the Jet
                            ' statement those with preCC <> -1.
                            nCat = 3
                            If g_nDatabaseType = 1 Then
                                sSQL = "SELECT Nr, Code, Description, ReportDesc, preCC FROM dbo.[Chart of Accounts] Where ((Category) = " & CStr(nCat) & ") AND ((Kind) = 4) and (preCC = 0) ORDER BY Code"
                            Else

                                sSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].ReportDesc, [Chart of Accounts].preCC From [Chart of Accounts] Where (([Chart of Accounts].Category) = " & Format(nCat, "") & ") And (([Chart of Accounts].Kind) = 4) AND ([Chart of Accounts].preCC <> -1) ORDER BY [Chart of Accounts].Code;"

                            End If

                            rsChart = BLLDF.ExecuteDataTable(melraNo.innGlobal.ProviderTypes.inntact, sSQL).DefaultView


                            If rsChart.Count > 0 Then
                                nTotal_Rows = rsChart.Count
                            End If

                            nCat = 3
                            If g_nDatabaseType = 1 Then
                                sSQL = "SELECT Nr, Code, Description, ReportDesc, preCC FROM dbo.[Chart of Accounts] Where ((Category) = " & CStr(nCat) & ") AND ((Kind) = 4) and (preCC <> 0) ORDER BY Code"
                            Else

                                sSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].ReportDesc, [Chart of Accounts].preCC From [Chart of Accounts] Where (([Chart of Accounts].Category) = " & Format(nCat, "") & ") And (([Chart of Accounts].Kind) = 4) AND ([Chart of Accounts].preCC <> 0) ORDER BY [Chart of Accounts].Code;"

                            End If

                            ' Second count: category 3 accounts with preCC not zero, which give
                            ' the number of PreCC columns.
                            rsChart = BLLDF.ExecuteDataTable(melraNo.innGlobal.ProviderTypes.inntact, sSQL).DefaultView

                            If rsChart.Count > 0 Then
                                nTotal_Rows_PreCC = rsChart.Count
                            End If
                        End If
                    Catch ex As Exception

                    End Try

                    '****Start of sCodeKT - of TableDetails checked


                    If Not sTableDetails.Length = 0 Then
                        ' Loads the temporary table's rows into rsDetail, one row per booked
                        ' account.
                        FindADORecord(0, 1, rsDetail, sTable1, "", "", "", False)
                        If rsDetail.Count > 0 Then
                            For nCounter = 0 To rsDetail.Count - 1
                                With rsDetail.Item(nCounter)
                                    dDebit = g_DataFunctions.GetValue(.Item("SumOfSumOfBkgamountDebit").ToString, False)
                                    dCredit = g_DataFunctions.GetValue(.Item("SumOfSumOfBkgamountCredit").ToString, False)
                                    sCCCO_1 = g_DataFunctions.GetValue(.Item("Bkgacctnum").ToString, False)
                                End With


                                If sCCCO_1 = "4000" Then
                                    sCCCO_1 = "4000"
                                End If

                                ' The stored value is the balance rounded to two decimals and
                                ' sign-flipped: debit 500 and credit 200 give 300, stored as -300.
                                dAmount = dDebit - dCredit
                                dAmount = Format(dAmount, "Standard")
                                sAmount = dAmount * -1

                                ' A fresh field list per account, so columns set for one account
                                ' never carry into the next.
                                Dim OWriteamt As New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                                '************************************* To Check in the Detail Table if the NC exists

                                FindADORecord(0, 1, rsCCChart, sTableDetails, "CCCOAccounts", "::" & sCCCO_1, "", False)

                                If rsCCChart.Count > 0 Then
                                    If opt0.Checked = True Then
                                        ' The column is sCCCO's position in the category 4 list,
                                        ' shifted into the current block of twelve: position 14
                                        ' with nStart 2 gives 14 - 12 = 2, written to
                                        ' PercentAmount3. A code missing from the list gives
                                        ' position 0.
                                        Select Case nStart
                                            Case 0, 1
                                                nReturnIndex = ReturnIndex(sCCCO)
                                            Case 2
                                                nReturnIndex = ReturnIndex(sCCCO) - 12
                                            Case 3
                                                nReturnIndex = ReturnIndex(sCCCO) - 24
                                            Case 4
                                                nReturnIndex = ReturnIndex(sCCCO) - 36
                                            Case 5
                                                nReturnIndex = ReturnIndex(sCCCO) - 48
                                            Case 6
                                                nReturnIndex = ReturnIndex(sCCCO) - 60
                                        End Select

                                        OWriteamt.SetSQLFields("PercentAmount" & nReturnIndex + 1, sAmount, 0)
                                    Else
                                        ' Without opt0, bPreCCView selects the PreCC columns,
                                        ' numbered by position among pre accounts; otherwise the
                                        ' PercentAmount columns, numbered by position among all
                                        ' category 3 accounts.
                                        If bPreCCView = True Then
                                            nReturnIndex = ReturnIndex_PreCC(sCCCO)
                                            OWriteamt.SetSQLFields("PreCC" & nReturnIndex + 1, sAmount, 0)
                                        Else
                                            nReturnIndex = ReturnIndex_CC(sCCCO)
                                            OWriteamt.SetSQLFields("PercentAmount" & nReturnIndex + 1, sAmount, 0)
                                        End If
                                    End If

                                    arrField = OWriteamt.GetSQLFields

                                    ' arrField and arrWhere are shared arrays; arrWhere is emptied
                                    ' and rebuilt with the single condition CCCOAccounts = account
                                    ' before the update.
                                    Erase arrWhere
                                    nField = 0
                                    ReDim Preserve arrWhere(nField)
                                    arrWhere(nField).Name = "CCCOAccounts"
                                    arrWhere(nField).Value = " = '" & sCCCO_1 & "'"

                                    BLLDF.UpdateData(1, arrField, sTableDetails, arrWhere)

                                Else

                                    ' New account: the row is inserted with the amount in its
                                    ' column, 0 in the other columns of the layout, and the key
                                    ' and description fields set below.
                                    Dim dResult As Double = 0


                                    If opt0.Checked = True Then
                                        Select Case nStart
                                            Case 0, 1
                                                nReturnIndex = ReturnIndex(sCCCO)
                                            Case 2
                                                nReturnIndex = ReturnIndex(sCCCO) - 12
                                            Case 3
                                                nReturnIndex = ReturnIndex(sCCCO) - 24
                                            Case 4
                                                nReturnIndex = ReturnIndex(sCCCO) - 36
                                            Case 5
                                                nReturnIndex = ReturnIndex(sCCCO) - 48
                                            Case 6
                                                nReturnIndex = ReturnIndex(sCCCO) - 60
                                        End Select


                                        OWriteamt.SetSQLFields("PercentAmount" & nReturnIndex + 1, sAmount, 0)

                                        ' In the opt0 layout all twelve PercentAmount columns are
                                        ' written: the one at nReturnIndex + 1 gets the amount,
                                        ' the other eleven get 0.
                                        For nLoopCount = 1 To 12
                                            If nLoopCount <> nReturnIndex + 1 Then
                                                OWriteamt.SetSQLFields("PercentAmount" & nLoopCount, CStr(dResult), 0)
                                            End If

                                        Next
                                    Else
                                        If bPreCCView = True Then

                                            ' At most five PreCC columns are written, PreCC1 to
                                            ' PreCC5.
                                            If nTotal_Rows_PreCC > 5 Then
                                                nTotal_Rows_PreCC = 5
                                            End If

                                            nReturnIndex = ReturnIndex_PreCC(sCCCO)
                                            ' The amount goes to the PreCC column at index + 1,
                                            ' and the other PreCC columns up to the capped count
                                            ' get 0; an index above 4 matches no case and writes
                                            ' no amount.
                                            Select Case nReturnIndex
                                                Case 0
                                                    OWriteamt.SetSQLFields("PreCC1", sAmount, 0)
                                                    For nLoopCount = 1 To nTotal_Rows_PreCC
                                                        If nLoopCount <> 1 Then
                                                            OWriteamt.SetSQLFields("PreCC" & nLoopCount, CStr(dResult), 0)
                                                        End If

                                                    Next
                                                Case 1
                                                    OWriteamt.SetSQLFields("PreCC2", sAmount, 0)
                                                    For nLoopCount = 1 To nTotal_Rows_PreCC
                                                        If nLoopCount <> 2 Then
                                                            OWriteamt.SetSQLFields("PreCC" & nLoopCount, CStr(dResult), 0)
                                                        End If

                                                    Next
                                                Case 2
                                                    OWriteamt.SetSQLFields("PreCC3", sAmount, 0)
                                                    For nLoopCount = 1 To nTotal_Rows_PreCC
                                                        If nLoopCount <> 3 Then
                                                            OWriteamt.SetSQLFields("PreCC" & nLoopCount, CStr(dResult), 0)
                                                        End If

                                                    Next
                                                Case 3
                                                    OWriteamt.SetSQLFields("PreCC4", sAmount, 0)
                                                    For nLoopCount = 1 To nTotal_Rows_PreCC
                                                        If nLoopCount <> 4 Then
                                                            OWriteamt.SetSQLFields("PreCC" & nLoopCount, CStr(dResult), 0)
                                                        End If

                                                    Next
                                                Case 4
                                                    OWriteamt.SetSQLFields("PreCC5", sAmount, 0)
                                                    For nLoopCount = 1 To nTotal_Rows_PreCC
                                                        If nLoopCount <> 5 Then
                                                            OWriteamt.SetSQLFields("PreCC" & nLoopCount, CStr(dResult), 0)
                                                        End If

                                                    Next

                                            End Select

                                            ' Then PercentAmount2 up to the non-pre count are set
                                            ' to 0; PercentAmount1 is not written in this view.
                                            For nLoopCount = 1 To nTotal_Rows
                                                If nLoopCount <> 1 Then
                                                    OWriteamt.SetSQLFields("PercentAmount" & nLoopCount, CStr(dResult), 0)
                                                End If

                                            Next
                                        Else

                                            ' In the PercentAmount view the PreCC columns up to
                                            ' the pre count are zeroed, except PreCC5.
                                            nReturnIndex = ReturnIndex_CC(sCCCO)
                                            For nLoopCount = 1 To nTotal_Rows_PreCC
                                                If nLoopCount <> 5 Then
                                                    OWriteamt.SetSQLFields("PreCC" & nLoopCount, CStr(dResult), 0)
                                                End If

                                            Next

                                            ' The amount goes to PercentAmount at index + 1 and
                                            ' the other columns up to nTotal_Rows get 0; an index
                                            ' above 11 matches no case and writes no amount.
                                            Select Case nReturnIndex
                                                Case 0
                                                    OWriteamt.SetSQLFields("PercentAmount1", sAmount, 0)
                                                    For nLoopCount = 1 To nTotal_Rows
                                                        If nLoopCount <> 1 Then
                                                            OWriteamt.SetSQLFields("PercentAmount" & nLoopCount, CStr(dResult), 0)
                                                        End If

                                                    Next
                                                Case 1
                                                    OWriteamt.SetSQLFields("PercentAmount2", sAmount, 0)
                                                    For nLoopCount = 1 To nTotal_Rows
                                                        If nLoopCount <> 2 Then
                                                            OWriteamt.SetSQLFields("PercentAmount" & nLoopCount, CStr(dResult), 0)
                                                        End If

                                                    Next
                                                Case 2
                                                    OWriteamt.SetSQLFields("PercentAmount3", sAmount, 0)
                                                    For nLoopCount = 1 To nTotal_Rows
                                                        If nLoopCount <> 3 Then
                                                            OWriteamt.SetSQLFields("PercentAmount" & nLoopCount, CStr(dResult), 0)
                                                        End If

                                                    Next
                                                Case 3
                                                    OWriteamt.SetSQLFields("PercentAmount4", sAmount, 0)
                                                    For nLoopCount = 1 To nTotal_Rows
                                                        If nLoopCount <> 4 Then
                                                            OWriteamt.SetSQLFields("PercentAmount" & nLoopCount, CStr(dResult), 0)
                                                        End If

                                                    Next
                                                Case 4
                                                    OWriteamt.SetSQLFields("PercentAmount5", sAmount, 0)
                                                    For nLoopCount = 1 To nTotal_Rows
                                                        If nLoopCount <> 5 Then
                                                            OWriteamt.SetSQLFields("PercentAmount" & nLoopCount, CStr(dResult), 0)
                                                        End If

                                                    Next
                                                Case 5
                                                    OWriteamt.SetSQLFields("PercentAmount6", sAmount, 0)
                                                    For nLoopCount = 1 To nTotal_Rows
                                                        If nLoopCount <> 6 Then
                                                            OWriteamt.SetSQLFields("PercentAmount" & nLoopCount, CStr(dResult), 0)
                                                        End If

                                                    Next
                                                Case 6
                                                    OWriteamt.SetSQLFields("PercentAmount7", sAmount, 0)
                                                    For nLoopCount = 1 To nTotal_Rows
                                                        If nLoopCount <> 7 Then
                                                            OWriteamt.SetSQLFields("PercentAmount" & nLoopCount, CStr(dResult), 0)
                                                        End If

                                                    Next
                                                Case 7
                                                    OWriteamt.SetSQLFields("PercentAmount8", sAmount, 0)
                                                    For nLoopCount = 1 To nTotal_Rows
                                                        If nLoopCount <> 8 Then
                                                            OWriteamt.SetSQLFields("PercentAmount" & nLoopCount, CStr(dResult), 0)
                                                        End If

                                                    Next
                                                Case 8
                                                    OWriteamt.SetSQLFields("PercentAmount9", sAmount, 0)
                                                    For nLoopCount = 1 To nTotal_Rows
                                                        If nLoopCount <> 9 Then
                                                            OWriteamt.SetSQLFields("PercentAmount" & nLoopCount, CStr(dResult), 0)
                                                        End If

                                                    Next
                                                Case 9
                                                    OWriteamt.SetSQLFields("PercentAmount10", sAmount, 0)
                                                    For nLoopCount = 1 To nTotal_Rows
                                                        If nLoopCount <> 10 Then
                                                            OWriteamt.SetSQLFields("PercentAmount" & nLoopCount, CStr(dResult), 0)
                                                        End If

                                                    Next
                                                Case 10
                                                    OWriteamt.SetSQLFields("PercentAmount11", sAmount, 0)
                                                    For nLoopCount = 1 To nTotal_Rows
                                                        If nLoopCount <> 11 Then
                                                            OWriteamt.SetSQLFields("PercentAmount" & nLoopCount, CStr(dResult), 0)
                                                        End If

                                                    Next
                                                Case 11
                                                    OWriteamt.SetSQLFields("PercentAmount12", sAmount, 0)
                                                    For nLoopCount = 1 To nTotal_Rows
                                                        If nLoopCount <> 12 Then
                                                            OWriteamt.SetSQLFields("PercentAmount" & nLoopCount, CStr(dResult), 0)
                                                        End If

                                                    Next
                                            End Select
                                        End If
                                    End If

                                    ' Key and text columns are set with 1 as the last argument,
                                    ' amounts with 0. CCCode holds the chart code, CCCOAccounts
                                    ' the booked account and CCCODescription what
                                    ' ReturnNr_ChartOfAccounts gives for it with option 1.
                                    OWriteamt.SetSQLFields("CCCode", sCodeAccount, 1)

                                    OWriteamt.SetSQLFields("CCCOAccounts", sCCCO_1, 1)

                                    sCC_Acct_Nr = ReturnNr_ChartOfAccounts(sCCCO_1, 1)
                                    OWriteamt.SetSQLFields("CCCODescription", sCC_Acct_Nr, 1)

                                    arrField = OWriteamt.GetSQLFields

                                    BLLDF.AddData(innGlobal.ProviderTypes.inntact, arrField, sTableDetails)

                                End If

                                ' Cleared after each account so the next account builds its own
                                ' field list.
                                Erase arrField
                            Next
                        End If
                    End If
                    '*****End of sCodeKT
                End If
            Catch ex As Exception

            End Try

            ' Type 0 gets Jet's IIF, other types a CASE expression; both treat a zero credit as 0
            ' inside the sum.
            If g_nDatabaseType = 0 Then
                sAmount = "IIF([" & sTable1 & "].SumOfSumOfBkgamountCredit <> 0, [" & sTable1 & "].SumOfSumOfBkgamountCredit, 0)"
            Else
                sAmount = "CASE WHEN [" & sTable1 & "].SumOfSumOfBkgamountCredit <> 0 THEN [" & sTable1 & "].SumOfSumOfBkgamountCredit ELSE 0 END"
            End If

            If g_nDatabaseType = 0 Then
                sAmount_Pre = "SELECT (SUM(IIF([" & sTable1 & "].SumOfSumOfBkgamountDebit <> 0, [" & sTable1 & "].SumOfSumOfBkgamountDebit, 0)) , - SUM(" & sAmount & ")) AS Amount FROM [" & sTable1 & "] "
            Else
                ' The result is total debit minus total credit over every account in the temporary
                ' table: rows of 500/200 and 0/50 give 500 - 250 = 250. Unlike the detail rows,
                ' the returned value keeps its sign.
                sAmount_Pre = "SELECT (SUM(CASE WHEN [" & sTable1 & "].SumOfSumOfBkgamountDebit <> 0 THEN [" & sTable1 & "].SumOfSumOfBkgamountDebit ELSE 0 END) - SUM(" & sAmount & ")) AS Amount FROM [" & sTable1 & "] "
            End If

            rsAllTurnOver = BLLDF.ExecuteDataTable(melraNo.innGlobal.ProviderTypes.inntact, sAmount_Pre).DefaultView

            ' The single row's Amount goes through GetValue and CDbl; a failure here leaves the
            ' return at 0.
            sGetTurnOver = g_DataFunctions.GetValue(rsAllTurnOver.Item(0).Item("Amount").ToString, False)
            CreateSQL1_9 = CDbl(sGetTurnOver)

        Catch ex As Exception

        Finally
            ' Runs on success and failure alike, so the ## table does not outlive the call.
            sSQL = "DROP TABLE [" & sTable1 & "]"
            BLLDF.ExecuteSQL(innGlobal.ProviderTypes.inntact, sSQL)
        End Try

    End Function

    ''' <summary>
    ''' Jet builder with the same arguments and result as CreateSQL1_9. It works with the fixed
    ''' tables TempCCCOCode and TempCCCOCode1: the first is built with SELECT INTO, the detail rows
    ''' are written from it whenever sTableDetails is given, and it is regrouped into the second,
    ''' from which debit minus credit is returned. Both tables are dropped in Finally.
    ''' </summary>
    Public Function CreateSQL_9(ByVal dtCalStart As Date, ByVal dtCalEnd As Date, ByVal sCCCO As String, ByVal bIncludeTrial As Boolean, ByVal sCodeAccount As String, Optional ByVal sTableDetails As String = "", Optional ByVal bPreCCView As Boolean = False, Optional ByVal nStart As Integer = 0) As Double

        Dim rsCCChart As New DataView
        Dim sCCCO_1 As String = String.Empty
        Dim rsChart As New DataView
        Dim sGetTurnOver As String = String.Empty
        Dim nCounter As Integer
        Dim nLoopCount As Integer
        Dim nReturnIndex As Integer
        Dim rsDetail As New DataView
        Dim dCredit As Double
        Dim dDebit As Double
        Dim sAmount As String
        Dim sAmount_Pre As String
        Dim rsAllTurnOver As New DataView
        Dim nTotal_Rows As Integer
        Dim nTotal_Rows_PreCC As Integer
        Dim nCat As Integer
        Dim sTable As String
        Dim dAmount As Double
        Dim sSQL As String
        Dim sTable1 As String = String.Empty
        Dim nField As Short
        Dim sCC_Acct_Nr As String = String.Empty

        Try

            'Get Turnover for Account
            sTable1 = "TempCCCOCode1"

            ' SELECT INTO below creates TempCCCOCode and cannot do so over an existing table, so
            ' leftovers of an earlier run are removed first.
            If BLLDF.TableExists(melraNo.innGlobal.ProviderTypes.inntact, "TempCCCOCode") = True Then
                BLLDF.DeleteTable(melraNo.innGlobal.ProviderTypes.inntact, "TempCCCOCode")
            End If

            If BLLDF.TableExists(melraNo.innGlobal.ProviderTypes.inntact, "TempCCCOCode1") = True Then
                BLLDF.DeleteTable(melraNo.innGlobal.ProviderTypes.inntact, "TempCCCOCode1")
            End If

            ' The include flag switches between the QMLG005wT query and the MLG005 table.
            If bIncludeTrial = True Then
                sTable = "QMLG005wT"
            Else
                sTable = "MLG005"
            End If

            ' Jet syntax: DISTINCTROW, # date literals in month/day/year order, and INTO to create
            ' the table from the grouped result. The filter matches the SQL Server builder: BkgCC
            ' or BkgCO equals sCCCO, kind 4, sCodeAccount as Class, Group or Subgroup, both date
            ' ends inclusive.
            sSQL = "SELECT DISTINCTROW " & sTable & ".Bkgacctnum, Sum(" & sTable & ".BkgamountDebit)AS SumOfBkgamountDebit, Sum(" & sTable & ".BkgamountCredit) AS SumOfBkgamountCredit,Sum(" & sTable & ".BkgFCAmount) AS SumOfBkgFCAmount INTO TempCCCOCode FROM " & sTable & _
            " INNER JOIN [Chart of Accounts] ON " & sTable & ".Bkgacctnum = [Chart of Accounts].Code WHERE ((BkgCC ='" & Replace(sCCCO, "'", "''") & "' Or BkgCO='" & Replace(sCCCO, "'", "''") & "') And ([Chart of Accounts].Kind = 4) AND ((([Chart of Accounts].Class) = '" & Replace(Format(sCodeAccount, ""), "'", "''") & "') OR (([Chart of Accounts].[Group]) = '" & Replace(Format(sCodeAccount, ""), "'", "''") & "') OR (([Chart of Accounts].Subgroup) = '" & Replace(Format(sCodeAccount, ""), "'", "''") & "')) And (" & sTable & ".Bkgentrydate >=#" & Format(DateTime.Parse(dtCalStart), "MM\/dd\/yyyy") & "#) And (" & sTable & ".Bkgentrydate <=#" & Format(DateTime.Parse(dtCalEnd), "MM\/dd\/yyyy") & "#)) GROUP BY " & sTable & ".Bkgacctnum;"

            BLLDF.ExecuteSQL(innGlobal.ProviderTypes.inntact, sSQL)

            Try

                Try
                    ' Same column counting as the SQL Server builder; here the detail pass below
                    ' does not depend on chk1.
                    If opt0.Checked = True Then

                        '****TOTAL------------------

                        nCat = 4
                        If g_nDatabaseType = 1 Then
                            sSQL = "SELECT Nr, Code, Description, ReportDesc, preCC FROM dbo.[Chart of Accounts] Where (((Category) = " & CStr(nCat) & ") AND ((Kind) = 4) ) ORDER BY Code"
                        Else
                            sSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].ReportDesc, [Chart of Accounts].preCC From [Chart of Accounts] Where ((([Chart of Accounts].Category) = " & Format(nCat, "") & ") And (([Chart of Accounts].Kind) = 4) ) ORDER BY [Chart of Accounts].Code;"
                        End If

                        rsChart = BLLDF.ExecuteDataTable(melraNo.innGlobal.ProviderTypes.inntact, sSQL).DefaultView
                        If rsChart.Count > 0 Then
                            If nStart = 1 Or nStart = 0 Then
                                nCounter = 0
                                If rsChart.Count > 11 Then
                                    nTotal_Rows = 11
                                Else
                                    nTotal_Rows = rsChart.Count - 1
                                End If
                            ElseIf nStart = 2 Then
                                nCounter = 12
                                If rsChart.Count > 23 Then
                                    nTotal_Rows = 23
                                Else
                                    nTotal_Rows = rsChart.Count - 1
                                End If
                            ElseIf nStart = 3 Then
                                nCounter = 24
                                If rsChart.Count > 35 Then
                                    nTotal_Rows = 35
                                Else
                                    nTotal_Rows = rsChart.Count - 1
                                End If
                            ElseIf nStart = 4 Then
                                nCounter = 36
                                If rsChart.Count > 47 Then
                                    nTotal_Rows = 47
                                Else
                                    nTotal_Rows = rsChart.Count - 1
                                End If
                            ElseIf nStart = 5 Then
                                nCounter = 48
                                If rsChart.Count > 59 Then
                                    nTotal_Rows = 59
                                Else
                                    nTotal_Rows = rsChart.Count - 1
                                End If
                            ElseIf nStart = 6 Then
                                nCounter = 60
                                If rsChart.Count > 71 Then
                                    nTotal_Rows = 71
                                Else
                                    nTotal_Rows = rsChart.Count - 1
                                End If
                            End If
                        End If
                    Else

                        nCat = 3
                        If g_nDatabaseType = 1 Then
                            sSQL = "SELECT Nr, Code, Description, ReportDesc, preCC FROM dbo.[Chart of Accounts] Where ((Category) = " & CStr(nCat) & ") AND ((Kind) = 4) and (preCC = 0) ORDER BY Code"
                        Else

                            sSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].ReportDesc, [Chart of Accounts].preCC From [Chart of Accounts] Where (([Chart of Accounts].Category) = " & Format(nCat, "") & ") And (([Chart of Accounts].Kind) = 4) AND ([Chart of Accounts].preCC <> -1) ORDER BY [Chart of Accounts].Code;"

                        End If

                        rsChart = BLLDF.ExecuteDataTable(melraNo.innGlobal.ProviderTypes.inntact, sSQL).DefaultView


                        If rsChart.Count > 0 Then
                            nTotal_Rows = rsChart.Count
                        End If

                        nCat = 3
                        If g_nDatabaseType = 1 Then
                            sSQL = "SELECT Nr, Code, Description, ReportDesc, preCC FROM dbo.[Chart of Accounts] Where ((Category) = " & CStr(nCat) & ") AND ((Kind) = 4) and (preCC <> 0) ORDER BY Code"
                        Else

                            sSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].ReportDesc, [Chart of Accounts].preCC From [Chart of Accounts] Where (([Chart of Accounts].Category) = " & Format(nCat, "") & ") And (([Chart of Accounts].Kind) = 4) AND ([Chart of Accounts].preCC <> 0) ORDER BY [Chart of Accounts].Code;"

                        End If

                        rsChart = BLLDF.ExecuteDataTable(melraNo.innGlobal.ProviderTypes.inntact, sSQL).DefaultView

                        If rsChart.Count > 0 Then
                            nTotal_Rows_PreCC = rsChart.Count
                        End If
                    End If
                Catch ex As Exception

                End Try

                '****Start of sCodeKT - of TableDetails checked


                If Not sTableDetails.Length = 0 Then
                    ' Reads the per-account sums of TempCCCOCode, whose columns carry the single
                    ' SumOf prefix.
                    FindADORecord(0, 1, rsDetail, "TempCCCOCode", "", "", "", False)
                    If rsDetail.Count > 0 Then
                        For nCounter = 0 To rsDetail.Count - 1
                            With rsDetail.Item(nCounter)
                                dDebit = g_DataFunctions.GetValue(.Item("SumOfBkgamountDebit").ToString, False)
                                dCredit = g_DataFunctions.GetValue(.Item("SumOfBkgamountCredit").ToString, False)
                                sCCCO_1 = g_DataFunctions.GetValue(.Item("Bkgacctnum").ToString, False)
                            End With


                            If sCCCO_1 = "5000" Then
                                sCCCO_1 = "5000"
                            End If

                            ' Unlike the SQL Server builder, the block-shifted index is computed
                            ' here for every account, because the opt0 insert branch below uses it
                            ' directly.
                            dAmount = dDebit - dCredit

                            ' This is the position within the run's block of twelve (nStart 2 starts
                            ' at the 13th account).
                            nReturnIndex = ReturnIndex(sCCCO) - IIf(nStart > 1, (nStart - 1) * 12, 0)
                            ' Rounded to two decimals and sign-flipped into a string, so 300
                            ' becomes -300.
                            dAmount = Format(dAmount, "Standard")
                            sAmount = dAmount * -1

                            Dim OWriteamt As New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                            '************************************* To Check in the Detail Table if the NC exists

                            FindADORecord(0, 1, rsCCChart, sTableDetails, "CCCOAccounts", "::" & sCCCO_1, "", False)

                            ' Existing account row: only the one column for this sCCCO is updated,
                            ' matched by CCCOAccounts.
                            If rsCCChart.Count > 0 Then
                                If opt0.Checked = True Then
                                    Select Case nStart
                                        Case 0, 1
                                            nReturnIndex = ReturnIndex(sCCCO)
                                        Case 2
                                            nReturnIndex = ReturnIndex(sCCCO) - 12
                                        Case 3
                                            nReturnIndex = ReturnIndex(sCCCO) - 24
                                        Case 4
                                            nReturnIndex = ReturnIndex(sCCCO) - 36
                                        Case 5
                                            nReturnIndex = ReturnIndex(sCCCO) - 48
                                        Case 6
                                            nReturnIndex = ReturnIndex(sCCCO) - 60
                                    End Select

                                    OWriteamt.SetSQLFields("PercentAmount" & nReturnIndex + 1, sAmount, 0)
                                Else
                                    If bPreCCView = True Then
                                        'CC
                                        nReturnIndex = ReturnIndex_PreCC(sCCCO)
                                        ' PreCC view: only the first five pre positions have a
                                        ' column; a later position writes nothing.
                                        Select Case nReturnIndex
                                            Case 0
                                                OWriteamt.SetSQLFields("PreCC1", sAmount, 0)
                                            Case 1
                                                OWriteamt.SetSQLFields("PreCC2", sAmount, 0)
                                            Case 2
                                                OWriteamt.SetSQLFields("PreCC3", sAmount, 0)
                                            Case 3
                                                OWriteamt.SetSQLFields("PreCC4", sAmount, 0)
                                            Case 4
                                                OWriteamt.SetSQLFields("PreCC5", sAmount, 0)
                                        End Select
                                    Else
                                        'CO
                                        nReturnIndex = ReturnIndex_CC(sCCCO)
                                        ' PercentAmount view: positions 0 to 11 map to
                                        ' PercentAmount1 to PercentAmount12; later positions write
                                        ' nothing.
                                        Select Case nReturnIndex

                                            Case 0
                                                OWriteamt.SetSQLFields("PercentAmount1", sAmount, 0)
                                            Case 1
                                                OWriteamt.SetSQLFields("PercentAmount2", sAmount, 0)
                                            Case 2
                                                OWriteamt.SetSQLFields("PercentAmount3", sAmount, 0)
                                            Case 3
                                                OWriteamt.SetSQLFields("PercentAmount4", sAmount, 0)
                                            Case 4
                                                OWriteamt.SetSQLFields("PercentAmount5", sAmount, 0)
                                            Case 5
                                                OWriteamt.SetSQLFields("PercentAmount6", sAmount, 0)
                                            Case 6
                                                OWriteamt.SetSQLFields("PercentAmount7", sAmount, 0)
                                            Case 7
                                                OWriteamt.SetSQLFields("PercentAmount8", sAmount, 0)
                                            Case 8
                                                OWriteamt.SetSQLFields("PercentAmount9", sAmount, 0)
                                            Case 9
                                                OWriteamt.SetSQLFields("PercentAmount10", sAmount, 0)
                                            Case 10
                                                OWriteamt.SetSQLFields("PercentAmount11", sAmount, 0)
                                            Case 11
                                                OWriteamt.SetSQLFields("PercentAmount12", sAmount, 0)
                                        End Select
                                    End If
                                End If

                                arrField = OWriteamt.GetSQLFields

                                Erase arrWhere
                                nField = 0
                                ReDim Preserve arrWhere(nField)
                                arrWhere(nField).Name = "CCCOAccounts"
                                arrWhere(nField).Value = " = '" & sCCCO_1 & "'"

                                BLLDF.UpdateData(1, arrField, sTableDetails, arrWhere)

                            Else

                                Dim dResult As Double = 0
                                ' The PercentAmount layout has at most twelve columns, so the zero
                                ' fill below stops at 12.
                                If nTotal_Rows > 12 Then
                                    nTotal_Rows = 12
                                End If

                                If opt0.Checked = True Then
                                    ' The amount goes to the column at nReturnIndex + 1 and every
                                    ' other column up to nTotal_Rows gets 0; with nTotal_Rows 12
                                    ' and index 2, PercentAmount3 gets the amount and the other
                                    ' eleven get 0.
                                    Select Case nReturnIndex
                                        Case 0
                                            OWriteamt.SetSQLFields("PercentAmount1", sAmount, 0)
                                            For nLoopCount = 1 To nTotal_Rows
                                                If nLoopCount <> 1 Then
                                                    OWriteamt.SetSQLFields("PercentAmount" & nLoopCount, CStr(dResult), 0)
                                                End If

                                            Next
                                        Case 1
                                            OWriteamt.SetSQLFields("PercentAmount2", sAmount, 0)
                                            For nLoopCount = 1 To nTotal_Rows
                                                If nLoopCount <> 2 Then
                                                    OWriteamt.SetSQLFields("PercentAmount" & nLoopCount, CStr(dResult), 0)
                                                End If

                                            Next
                                        Case 2
                                            OWriteamt.SetSQLFields("PercentAmount3", sAmount, 0)
                                            For nLoopCount = 1 To nTotal_Rows
                                                If nLoopCount <> 3 Then
                                                    OWriteamt.SetSQLFields("PercentAmount" & nLoopCount, CStr(dResult), 0)
                                                End If

                                            Next
                                        Case 3
                                            OWriteamt.SetSQLFields("PercentAmount4", sAmount, 0)
                                            For nLoopCount = 1 To nTotal_Rows
                                                If nLoopCount <> 4 Then
                                                    OWriteamt.SetSQLFields("PercentAmount" & nLoopCount, CStr(dResult), 0)
                                                End If

                                            Next
                                        Case 4
                                            OWriteamt.SetSQLFields("PercentAmount5", sAmount, 0)
                                            For nLoopCount = 1 To nTotal_Rows
                                                If nLoopCount <> 5 Then
                                                    OWriteamt.SetSQLFields("PercentAmount" & nLoopCount, CStr(dResult), 0)
                                                End If

                                            Next
                                        Case 5
                                            OWriteamt.SetSQLFields("PercentAmount6", sAmount, 0)
                                            For nLoopCount = 1 To nTotal_Rows
                                                If nLoopCount <> 6 Then
                                                    OWriteamt.SetSQLFields("PercentAmount" & nLoopCount, CStr(dResult), 0)
                                                End If

                                            Next
                                        Case 6
                                            OWriteamt.SetSQLFields("PercentAmount7", sAmount, 0)
                                            For nLoopCount = 1 To nTotal_Rows
                                                If nLoopCount <> 7 Then
                                                    OWriteamt.SetSQLFields("PercentAmount" & nLoopCount, CStr(dResult), 0)
                                                End If

                                            Next
                                        Case 7
                                            OWriteamt.SetSQLFields("PercentAmount8", sAmount, 0)
                                            For nLoopCount = 1 To nTotal_Rows
                                                If nLoopCount <> 8 Then
                                                    OWriteamt.SetSQLFields("PercentAmount" & nLoopCount, CStr(dResult), 0)
                                                End If

                                            Next
                                        Case 8
                                            OWriteamt.SetSQLFields("PercentAmount9", sAmount, 0)
                                            For nLoopCount = 1 To nTotal_Rows
                                                If nLoopCount <> 9 Then
                                                    OWriteamt.SetSQLFields("PercentAmount" & nLoopCount, CStr(dResult), 0)
                                                End If

                                            Next
                                        Case 9
                                            OWriteamt.SetSQLFields("PercentAmount10", sAmount, 0)
                                            For nLoopCount = 1 To nTotal_Rows
                                                If nLoopCount <> 10 Then
                                                    OWriteamt.SetSQLFields("PercentAmount" & nLoopCount, CStr(dResult), 0)
                                                End If

                                            Next
                                        Case 10
                                            OWriteamt.SetSQLFields("PercentAmount11", sAmount, 0)
                                            For nLoopCount = 1 To nTotal_Rows
                                                If nLoopCount <> 11 Then
                                                    OWriteamt.SetSQLFields("PercentAmount" & nLoopCount, CStr(dResult), 0)
                                                End If

                                            Next
                                        Case 11
                                            OWriteamt.SetSQLFields("PercentAmount12", sAmount, 0)
                                            For nLoopCount = 1 To nTotal_Rows
                                                If nLoopCount <> 12 Then
                                                    OWriteamt.SetSQLFields("PercentAmount" & nLoopCount, CStr(dResult), 0)
                                                End If

                                            Next
                                    End Select
                                Else
                                    If bPreCCView = True Then

                                        ' At most five PreCC columns, as in the SQL Server
                                        ' builder.
                                        If nTotal_Rows_PreCC > 5 Then
                                            nTotal_Rows_PreCC = 5
                                        End If

                                        nReturnIndex = ReturnIndex_PreCC(sCCCO)
                                        Select Case nReturnIndex
                                            Case 0
                                                OWriteamt.SetSQLFields("PreCC1", sAmount, 0)
                                                For nLoopCount = 1 To nTotal_Rows_PreCC
                                                    If nLoopCount <> 1 Then
                                                        OWriteamt.SetSQLFields("PreCC" & nLoopCount, CStr(dResult), 0)
                                                    End If

                                                Next
                                            Case 1
                                                OWriteamt.SetSQLFields("PreCC2", sAmount, 0)
                                                For nLoopCount = 1 To nTotal_Rows_PreCC
                                                    If nLoopCount <> 2 Then
                                                        OWriteamt.SetSQLFields("PreCC" & nLoopCount, CStr(dResult), 0)
                                                    End If

                                                Next
                                            Case 2
                                                OWriteamt.SetSQLFields("PreCC3", sAmount, 0)
                                                For nLoopCount = 1 To nTotal_Rows_PreCC
                                                    If nLoopCount <> 3 Then
                                                        OWriteamt.SetSQLFields("PreCC" & nLoopCount, CStr(dResult), 0)
                                                    End If

                                                Next
                                            Case 3
                                                OWriteamt.SetSQLFields("PreCC4", sAmount, 0)
                                                For nLoopCount = 1 To nTotal_Rows_PreCC
                                                    If nLoopCount <> 4 Then
                                                        OWriteamt.SetSQLFields("PreCC" & nLoopCount, CStr(dResult), 0)
                                                    End If

                                                Next
                                            Case 4
                                                OWriteamt.SetSQLFields("PreCC5", sAmount, 0)
                                                For nLoopCount = 1 To nTotal_Rows_PreCC
                                                    If nLoopCount <> 5 Then
                                                        OWriteamt.SetSQLFields("PreCC" & nLoopCount, CStr(dResult), 0)
                                                    End If

                                                Next

                                        End Select

                                        ' As in the SQL Server builder, PercentAmount1 is left out
                                        ' of this zero fill.
                                        For nLoopCount = 1 To nTotal_Rows
                                            If nLoopCount <> 1 Then
                                                OWriteamt.SetSQLFields("PercentAmount" & nLoopCount, CStr(dResult), 0)
                                            End If

                                        Next
                                    Else

                                        ' PreCC columns up to the pre count get 0 except PreCC5,
                                        ' then the amount and zeros are spread over the
                                        ' PercentAmount columns.
                                        nReturnIndex = ReturnIndex_CC(sCCCO)
                                        For nLoopCount = 1 To nTotal_Rows_PreCC
                                            If nLoopCount <> 5 Then
                                                OWriteamt.SetSQLFields("PreCC" & nLoopCount, CStr(dResult), 0)
                                            End If

                                        Next

                                        Select Case nReturnIndex
                                            Case 0
                                                OWriteamt.SetSQLFields("PercentAmount1", sAmount, 0)
                                                For nLoopCount = 1 To nTotal_Rows
                                                    If nLoopCount <> 1 Then
                                                        OWriteamt.SetSQLFields("PercentAmount" & nLoopCount, CStr(dResult), 0)
                                                    End If

                                                Next
                                            Case 1
                                                OWriteamt.SetSQLFields("PercentAmount2", sAmount, 0)
                                                For nLoopCount = 1 To nTotal_Rows
                                                    If nLoopCount <> 2 Then
                                                        OWriteamt.SetSQLFields("PercentAmount" & nLoopCount, CStr(dResult), 0)
                                                    End If

                                                Next
                                            Case 2
                                                OWriteamt.SetSQLFields("PercentAmount3", sAmount, 0)
                                                For nLoopCount = 1 To nTotal_Rows
                                                    If nLoopCount <> 3 Then
                                                        OWriteamt.SetSQLFields("PercentAmount" & nLoopCount, CStr(dResult), 0)
                                                    End If

                                                Next
                                            Case 3
                                                OWriteamt.SetSQLFields("PercentAmount4", sAmount, 0)
                                                For nLoopCount = 1 To nTotal_Rows
                                                    If nLoopCount <> 4 Then
                                                        OWriteamt.SetSQLFields("PercentAmount" & nLoopCount, CStr(dResult), 0)
                                                    End If

                                                Next
                                            Case 4
                                                OWriteamt.SetSQLFields("PercentAmount5", sAmount, 0)
                                                For nLoopCount = 1 To nTotal_Rows
                                                    If nLoopCount <> 5 Then
                                                        OWriteamt.SetSQLFields("PercentAmount" & nLoopCount, CStr(dResult), 0)
                                                    End If

                                                Next
                                            Case 5
                                                OWriteamt.SetSQLFields("PercentAmount6", sAmount, 0)
                                                For nLoopCount = 1 To nTotal_Rows
                                                    If nLoopCount <> 6 Then
                                                        OWriteamt.SetSQLFields("PercentAmount" & nLoopCount, CStr(dResult), 0)
                                                    End If

                                                Next
                                            Case 6
                                                OWriteamt.SetSQLFields("PercentAmount7", sAmount, 0)
                                                For nLoopCount = 1 To nTotal_Rows
                                                    If nLoopCount <> 7 Then
                                                        OWriteamt.SetSQLFields("PercentAmount" & nLoopCount, CStr(dResult), 0)
                                                    End If

                                                Next
                                            Case 7
                                                OWriteamt.SetSQLFields("PercentAmount8", sAmount, 0)
                                                For nLoopCount = 1 To nTotal_Rows
                                                    If nLoopCount <> 8 Then
                                                        OWriteamt.SetSQLFields("PercentAmount" & nLoopCount, CStr(dResult), 0)
                                                    End If

                                                Next
                                            Case 8
                                                OWriteamt.SetSQLFields("PercentAmount9", sAmount, 0)
                                                For nLoopCount = 1 To nTotal_Rows
                                                    If nLoopCount <> 9 Then
                                                        OWriteamt.SetSQLFields("PercentAmount" & nLoopCount, CStr(dResult), 0)
                                                    End If

                                                Next
                                            Case 9
                                                OWriteamt.SetSQLFields("PercentAmount10", sAmount, 0)
                                                For nLoopCount = 1 To nTotal_Rows
                                                    If nLoopCount <> 10 Then
                                                        OWriteamt.SetSQLFields("PercentAmount" & nLoopCount, CStr(dResult), 0)
                                                    End If

                                                Next
                                            Case 10
                                                OWriteamt.SetSQLFields("PercentAmount11", sAmount, 0)
                                                For nLoopCount = 1 To nTotal_Rows
                                                    If nLoopCount <> 11 Then
                                                        OWriteamt.SetSQLFields("PercentAmount" & nLoopCount, CStr(dResult), 0)
                                                    End If

                                                Next
                                            Case 11
                                                OWriteamt.SetSQLFields("PercentAmount12", sAmount, 0)
                                                For nLoopCount = 1 To nTotal_Rows
                                                    If nLoopCount <> 12 Then
                                                        OWriteamt.SetSQLFields("PercentAmount" & nLoopCount, CStr(dResult), 0)
                                                    End If

                                                Next
                                        End Select
                                    End If
                                End If

                                ' Same key, account and description columns as in the SQL Server
                                ' builder before the insert.
                                OWriteamt.SetSQLFields("CCCode", sCodeAccount, 1)

                                OWriteamt.SetSQLFields("CCCOAccounts", sCCCO_1, 1)

                                sCC_Acct_Nr = ReturnNr_ChartOfAccounts(sCCCO_1, 1)
                                OWriteamt.SetSQLFields("CCCODescription", sCC_Acct_Nr, 1)

                                arrField = OWriteamt.GetSQLFields

                                BLLDF.AddData(innGlobal.ProviderTypes.inntact, arrField, sTableDetails)

                            End If

                            ' Cleared per account so each insert or update starts from an empty
                            ' field list.
                            Erase arrField
                        Next
                    End If
                End If
                '*****End of sCodeKT
            Catch ex As Exception

            End Try
            ' Regroups TempCCCOCode per account into TempCCCOCode1, which gives the SumOfSum
            ' column names the closing query reads; the totals stay the same because the input
            ' already has one row per account.
            sSQL = "SELECT DISTINCTROW TempCCCOCode.Bkgacctnum, Sum(TempCCCOCode.SumOfBkgamountDebit)AS SumOfSumOfBkgamountDebit, Sum(TempCCCOCode.SumOfBkgamountCredit) AS SumOfSumOfBkgamountCredit,Sum(TempCCCOCode.SumOfBkgFCAmount) AS SumOfSumOfBkgFCAmount INTO TempCCCOCode1 FROM TempCCCOCode GROUP BY TempCCCOCode.Bkgacctnum;"

            BLLDF.ExecuteSQL(innGlobal.ProviderTypes.inntact, sSQL)
            ' Jet DDL that makes Bkgacctnum the primary key of TempCCCOCode1; the grouping above
            ' leaves one row per account, so the key holds.
            sSQL = "CREATE INDEX PrimaryKey ON TempCCCOCode1 (Bkgacctnum) WITH PRIMARY;"
            BLLDF.ExecuteSQL(innGlobal.ProviderTypes.inntact, sSQL)


            ' sTable is reused to hold the debit expression, set together with the credit
            ' expression in the type 0 branch.
            sTable = System.String.Empty
            If g_nDatabaseType = 0 Then
                sAmount = "IIF([" & sTable1 & "].SumOfSumOfBkgamountCredit <> 0, [" & sTable1 & "].SumOfSumOfBkgamountCredit, 0)"
                sTable = "IIF([" & sTable1 & "].SumOfSumOfBkgamountDebit <> 0, [" & sTable1 & "].SumOfSumOfBkgamountDebit, 0)"
            Else
                sAmount = "CASE WHEN [" & sTable1 & "].SumOfSumOfBkgamountCredit <> 0 THEN [" & sTable1 & "].SumOfSumOfBkgamountCredit ELSE 0 END"
            End If
            ' Debit minus credit over TempCCCOCode1, the same total the SQL Server builder
            ' returns.
            sAmount_Pre = "SELECT (SUM(" & sTable & ") - SUM(" & sAmount & ")) AS Amount FROM [" & sTable1 & "] "
            rsAllTurnOver = BLLDF.ExecuteDataTable(melraNo.innGlobal.ProviderTypes.inntact, sAmount_Pre).DefaultView

            sGetTurnOver = g_DataFunctions.GetValue(rsAllTurnOver.Item(0).Item("Amount").ToString, False)
            CreateSQL_9 = CDbl(sGetTurnOver)

        Catch ex As Exception

        Finally
            ' Both fixed tables are dropped on success and failure alike.
            sSQL = "DROP TABLE TempCCCOCode1"
            BLLDF.ExecuteSQL(innGlobal.ProviderTypes.inntact, sSQL)
            sSQL = "DROP TABLE TempCCCOCode"
            BLLDF.ExecuteSQL(innGlobal.ProviderTypes.inntact, sSQL)
        End Try

    End Function
	''' <summary>
	''' Returns the turnover of one chart code over the form's date range, with the same mask
	''' fallback as GetTurnOver, and writes no detail rows. GetIncludePreCC calls it for every pre
	''' account and every linked target, so each call queries again. Any exception returns 0.
	''' </summary>
	Public Function GetTurnOver1(ByVal sCode As String) As Double

		Dim dCalcStart As Date
		Dim dCalcEnd As Date
		Dim rsCalc As New DataView
        Dim sSQL As String = String.Empty
        Dim rsChart As New DataView
        Dim sSQL1 As String = String.Empty

		Try
            If Not IsDate(msk0.Text) Then
                If globalVarsGL.g_nActYearCurrent = True Then
                    dCalcStart = CDate(Format(globalVarsGL.g_dActCalStart, globalvars.g_sDateFormat))
                Else
                    dCalcStart = CDate(Format(globalVarsGL.g_dPrevCalStart, globalvars.g_sDateFormat))
                End If
            Else
                dCalcStart = CDate(msk0.Text)
            End If
            If Not IsDate(msk1.Text) Then
                If globalVarsGL.g_nActYearCurrent = True Then
                    dCalcEnd = CDate(Format(globalVarsGL.g_dActCalEnd, globalvars.g_sDateFormat))
                Else
                    dCalcEnd = CDate(Format(globalVarsGL.g_dPrevCalEnd, globalvars.g_sDateFormat))
                End If
            Else
                dCalcEnd = CDate(msk1.Text)
            End If


            ' The type switch mirrors GetTurnOver; CreateSQL1 and CreateSQL receive True as the
            ' fourth argument where GetTurnOver passes chk0's state.
            If g_nDatabaseType = 1 Then
                GetTurnOver1 = g_DataFunctions.GetValue(CreateSQL1(dCalcStart, dCalcEnd, sCode, True), False)
            Else
                GetTurnOver1 = g_DataFunctions.GetValue(CreateSQL(dCalcStart, dCalcEnd, sCode, True), False)
            End If


        Catch ex As Exception

        End Try

    End Function
	''' <summary>
	''' Returns the zero-based position of sCode among category 4 kind 4 accounts ordered by Code,
	''' reading the chart again on every call. Option Compare Text makes the match case-insensitive.
	''' A code not found returns 0, the same as the first account, so its amount lands in the first
	''' column.
	''' </summary>
	Private Function ReturnIndex(ByVal sCode As String) As Integer

		Dim rsChart As DataView
		Dim nLoopCount As Integer
		Dim nCat As Integer = 4 : Dim nReturn As Integer
		Dim sOtherCode As String
		Dim sSQL As String
		
		Try
			' Both statements select the same rows; only Code is read below.
			If g_nDatabaseType = 1 Then
				sSQL = "SELECT Nr, Code FROM dbo.[Chart of Accounts] Where (((Category) = " & CStr(nCat) & ") AND ((Kind) = 4) ) ORDER BY Code"
			Else
				sSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code From [Chart of Accounts] Where ((([Chart of Accounts].Category) = " & Format(nCat, "") & ") And (([Chart of Accounts].Kind) = 4) ) ORDER BY [Chart of Accounts].Code;"
			End If

			rsChart = BLLDF.ExecuteDataTable(melraNo.innGlobal.ProviderTypes.inntact, sSQL).DefaultView
			If rsChart.Count > 0 Then

				' Linear scan; the first matching row ends the search.
				For nLoopCount = 0 To rsChart.Count - 1
					sOtherCode = Format(rsChart.Item(nLoopCount).Item("Code").ToString, "{0}")
					If sCode = sOtherCode Then
						nReturn = nLoopCount
						Exit For
					End If

				Next 
			End If

			ReturnIndex = nReturn
			
		Catch ex As Exception
			
		End Try

	End Function
	''' <summary>
	''' Same lookup over category 3 kind 4 accounts, pre accounts included. With category 3 codes
	''' 100 (pre), 200 and 300 (pre), code 300 has position 2 here.
	''' </summary>
	Private Function ReturnIndex_CC(ByVal sCode As String) As Integer

		Dim rsChart As DataView
		Dim nLoopCount As Integer
		Dim nCat As Integer = 3 : Dim nReturn As Integer
		Dim sOtherCode As String
		Dim sSQL As String
		
		Try
			
			If g_nDatabaseType = 1 Then
				sSQL = "SELECT Nr, Code FROM dbo.[Chart of Accounts] Where (((Category) = " & CStr(nCat) & ") AND ((Kind) = 4) ) ORDER BY Code"
			Else
				sSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code From [Chart of Accounts] Where ((([Chart of Accounts].Category) = " & Format(nCat, "") & ") And (([Chart of Accounts].Kind) = 4) ) ORDER BY [Chart of Accounts].Code;"
			End If

			rsChart = BLLDF.ExecuteDataTable(melraNo.innGlobal.ProviderTypes.inntact, sSQL).DefaultView
			If rsChart.Count > 0 Then

				For nLoopCount = 0 To rsChart.Count - 1
					sOtherCode = Format(rsChart.Item(nLoopCount).Item("Code").ToString, "{0}")
					If sCode = sOtherCode Then
						nReturn = nLoopCount
						Exit For
					End If

				Next 
			End If

			ReturnIndex_CC = nReturn
			
		Catch ex As Exception
			
		End Try

	End Function
	''' <summary>
	''' Position among category 3 accounts with preCC not zero only; in the example above, code 300
	''' has position 1. A code not found also gives 0.
	''' </summary>
	Private Function ReturnIndex_PreCC(ByVal sCode As String) As Integer

		Dim rsChart As DataView
		Dim nLoopCount As Integer
		Dim nCat As Integer = 3 : Dim nReturn As Integer
		Dim sOtherCode As String
		Dim sSQL As String
		
		Try
			
			If g_nDatabaseType = 1 Then
                sSQL = "SELECT Nr, Code FROM dbo.[Chart of Accounts] Where (((Category) = " & CStr(nCat) & ") AND ((Kind) = 4)  and (preCC <> 0)) ORDER BY Code"
			Else
                sSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code From [Chart of Accounts] Where ((([Chart of Accounts].Category) = " & Format(nCat, "") & ") And (([Chart of Accounts].Kind) = 4) AND ([Chart of Accounts].preCC <> 0)) ORDER BY [Chart of Accounts].Code;"
			End If

			rsChart = BLLDF.ExecuteDataTable(melraNo.innGlobal.ProviderTypes.inntact, sSQL).DefaultView
			If rsChart.Count > 0 Then

				For nLoopCount = 0 To rsChart.Count - 1
					sOtherCode = Format(rsChart.Item(nLoopCount).Item("Code").ToString, "{0}")
					If sCode = sOtherCode Then
						nReturn = nLoopCount
						Exit For
					End If

				Next 
			End If

			ReturnIndex_PreCC = nReturn
			
		Catch ex As Exception
			
		End Try

	End Function
	''' <summary>
	''' The first click into a date mask with nothing selected selects the whole text; bSelect then
	''' stays set, so further clicks place the caret normally until a Leave handler clears it.
	''' bSelect is shared with the text box handlers.
	''' </summary>
	Private Sub msk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msk0.Click, msk1.Click
		Dim msk As MaskedTextBox = sender
		Dim s As String
		Try
			If Not bSelect Then
				s = msk.SelectedText
				If s.Trim.Length = 0 Then
					msk.SelectAll()
					bSelect = True
				End If
			End If
		Catch ex As Exception
			
		End Try
	End Sub
	''' <summary>
	''' When focus moves from msk0 straight to msk1 while msk1 still shows the blank mask, msk1
	''' takes msk0's text, so tabbing from a filled start date fills the end date with it. It then
	''' selects all text and records this mask as the last one focused.
	''' </summary>
	Private Sub msk_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msk0.GotFocus, msk1.GotFocus
		
		Dim index As Short = modDeclares.F.GVal(sender.name)
        Dim sValue As String
		
		Try
			
			If sLastObject = "mask" Then
				Select Case index
					Case 1, 3
						' index = nLastIndex + 1 holds only when the previous mask is the one just
						' before this one, such as msk0 before msk1.
						If index = nLastIndex + 1 Then
							'   OK - Just Tabbed Over
							If Controls.Item("msk" & index).Text = mskBlank.Text Then
								sValue = Controls.Item("msk" & nLastIndex).Text
								If modDeclares.F.Length(sValue) > 0 Then Controls.Item("msk" & index).Text = sValue
							End If
						End If
				End Select
			End If
			
			Try
				' Selection errors are caught separately, so the tracking fields below are still
				' updated.
				CType(sender, MaskedTextBox).SelectAll()
			Catch ex As Exception
				
			End Try
			
			sLastObject = "mask"
			nLastIndex = index
		Catch ex As Exception
			
		End Try
	End Sub
	''' <summary>
	''' F4 opens the date lookup for the mask that has focus and then returns focus to it; Backspace
	''' and Delete set bBackKey so the resulting text change is not reformatted.
	''' </summary>
	Private Sub msk_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles msk0.KeyDown, msk1.KeyDown
		
		Try
			
			If e.KeyCode = Keys.F4 Then
				Select Case modDeclares.F.GVal(sender.name)
					Case "0"
						DateLookup(msk0)
						msk0.Focus()
					Case "1"
						DateLookup(msk1)
						msk1.Focus()
				End Select
			ElseIf e.KeyCode = Keys.Back Then 
				'   Backspace
				bBackKey = True
			ElseIf e.KeyCode = Keys.Delete Then 
				'   Delete Key
				bBackKey = True
			End If
			
		Catch ex As Exception
			
		End Try
	End Sub
	''' <summary>
	''' Clears bSelect so the next click into any date mask or text box selects all again.
	''' </summary>
	Private Sub msk_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msk1.Leave, msk0.Leave
		
		Try
			bSelect = False
		Catch ex As Exception
			
		End Try
	End Sub
	''' <summary>
	''' On leaving a mask, a non-empty entry is normalized with CheckIfDate1_GL, and a valid result
	''' that differs from the entry replaces it. If the entry was already in normal form and msk1
	''' still shows the blank mask, msk1 gets the same date.
	''' </summary>
	Private Sub msk_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msk1.LostFocus, msk0.LostFocus
		Dim nIndex As Short = modDeclares.F.GVal(sender.name)
        Dim sDate As String
        Dim sTempDate As String

		
		Try
			
			Select Case nIndex
				Case 0, 1
					sDate = Trim(Controls.Item("msk" & nIndex).Text)
					If modDeclares.F.Length(sDate) <> 0 Then
						sTempDate = CheckIfDate1_GL(sDate)
						If g_DateFunctions.CheckIfDate(sTempDate) Then
							If sDate <> sTempDate Then
								Controls.Item("msk" & nIndex).Text = sTempDate
							ElseIf msk1.Text = mskBlank.Text Then 
								msk1.Text = sDate
							End If
						End If
					End If
			End Select
			
		Catch ex As Exception
			
		End Try

	End Sub
	''' <summary>
	''' Same select-on-first-click logic as msk_Click, for the text boxes, sharing the same bSelect
	''' flag.
	''' </summary>
	Private Sub txt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt1.Click, txt0.Click, txt2.Click
		Dim txt As TextBox = sender
		
		Dim s As String
		Try
			If Not bSelect Then
				s = txt.SelectedText
				If s.Trim.Length = 0 Then
					txt.SelectAll()
					bSelect = True
				End If
			End If
		Catch ex As Exception
			
		End Try
	End Sub
	''' <summary>
	''' Every arrival of focus selects the whole text.
	''' </summary>
	Private Sub txt_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt1.GotFocus, txt0.GotFocus, txt2.GotFocus
		Try
			CType(sender, TextBox).SelectAll()
		Catch ex As Exception
			
		End Try
	End Sub
	''' <summary>
	''' Text boxes with an empty Tag, and control characters below code 32 such as Backspace or
	''' Enter, pass through unchanged; any other key is replaced by what EditKeyPressControl returns
	''' for this box.
	''' </summary>
	Private Sub txt_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt1.KeyPress, txt0.KeyPress, txt2.KeyPress
		
		Try
			If (modDeclares.F.Length(sender.Tag) <= 0) Or (Asc(e.KeyChar) < 32) Then
				Exit Sub
			End If
			e.KeyChar = modDeclares.F.EditKeyPressControl(sender, e.KeyChar)
		Catch ex As Exception
			
		End Try

	End Sub
	''' <summary>
	''' Clears bSelect, as msk_Leave does for the masks.
	''' </summary>
	Private Sub txt_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt1.Leave, txt0.Leave, txt2.Leave
		
		Try
			bSelect = False
		Catch ex As Exception
			
		End Try
	End Sub
	''' <summary>
	''' Refreshes the template name for the newly chosen option; the index read from the name is not
	''' used.
	''' </summary>
	Private Sub opt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt0.Click, opt1.Click, opt2.Click
		Dim index As Short = modDeclares.F.GVal(sender.name)
		
		Try	
			GetTemplate()
			
		Catch ex As Exception
			
		End Try


	End Sub
	''' <summary>
	''' Every change that did not come from Backspace or Delete is reformatted through
	''' CheckIfDate1_GL; after a deletion the text is left as typed and the flag is cleared for the
	''' next change. Either way Enter is bound to cmd0, the button that runs nWhat 1.
	''' </summary>
	Private Sub msk_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msk0.TextChanged, msk1.TextChanged
		
		Try
			
			If bBackKey Then
				CType(sender, MaskedTextBox).Text = sender.text
				bBackKey = False
			Else
				CType(sender, MaskedTextBox).Text = CheckIfDate1_GL(sender.text)
			End If
			
			Me.AcceptButton = cmd0
			
		Catch ex As Exception
			
		End Try
	End Sub
    ''' <summary>
    ''' Writes cost sharing values into the sDBMatrixCalc1 table, only when chk2 is checked. nWhat 0
    ''' inserts the row for the pair sCode and sCodePre, nWhat 1 updates one column of that row, so
    ''' a 0 call has to come first for each pair; other nWhat values do nothing.
    ''' </summary>
    Public Sub CreateCostSharingDetails(ByVal sCode As String, ByVal sCodePre As String, ByVal nWhat As Short, ByVal sDBMatrixCalc1 As String, ByVal nCodeCount As Short, ByVal dPercentAmount As Double)

        Dim sCodeCC As String
        Dim nCount As Short
        Dim sCalcValue As String
        Dim Owritesh As CreateutField
        Dim sCalcvalue1 As String
        Dim OwriteCalc1 As CreateutField
		
		Try

			'######################### Completely New
			
			If Me.chk2.Checked = True Then
				
				Select Case nWhat
					Case 0

						' ReturnNr_ChartOfAccounts with option 5 gives the value stored in
						' CalcValue29 for the pre code.
						sCodeCC = ReturnNr_ChartOfAccounts(sCodePre, 5)
						
						Erase arrField
						
						Owritesh = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
						' The value is sign-flipped and formatted with Standard, so 12.5 is stored
						' as -12.50 in the culture's number format.
						sCalcValue = Format(dPercentAmount * -1, "Standard")
						
						Owritesh.SetSQLFields("CCShares", sCode, 1)
						' The new row starts with the same value in all 28 value columns;
						' CalcValue29 and CalcValue30 hold the pre code data, and CalcValue30
						' later identifies the row.
						Owritesh.SetSQLFields("CalcValue1", sCalcValue, 1)
						Owritesh.SetSQLFields("CalcValue2", sCalcValue, 1)
						Owritesh.SetSQLFields("CalcValue3", sCalcValue, 1)
						Owritesh.SetSQLFields("CalcValue4", sCalcValue, 1)
						Owritesh.SetSQLFields("CalcValue5", sCalcValue, 1)
						Owritesh.SetSQLFields("CalcValue6", sCalcValue, 1)
						Owritesh.SetSQLFields("CalcValue7", sCalcValue, 1)
						Owritesh.SetSQLFields("CalcValue8", sCalcValue, 1)
						Owritesh.SetSQLFields("CalcValue9", sCalcValue, 1)
						Owritesh.SetSQLFields("CalcValue10", sCalcValue, 1)
						Owritesh.SetSQLFields("CalcValue11", sCalcValue, 1)
						Owritesh.SetSQLFields("CalcValue12", sCalcValue, 1)
						Owritesh.SetSQLFields("CalcValue13", sCalcValue, 1)
						Owritesh.SetSQLFields("CalcValue14", sCalcValue, 1)
						Owritesh.SetSQLFields("CalcValue15", sCalcValue, 1)
						Owritesh.SetSQLFields("CalcValue16", sCalcValue, 1)
						Owritesh.SetSQLFields("CalcValue17", sCalcValue, 1)
						Owritesh.SetSQLFields("CalcValue18", sCalcValue, 1)
						Owritesh.SetSQLFields("CalcValue19", sCalcValue, 1)
						Owritesh.SetSQLFields("CalcValue20", sCalcValue, 1)
						Owritesh.SetSQLFields("CalcValue21", sCalcValue, 1)
						Owritesh.SetSQLFields("CalcValue22", sCalcValue, 1)
						Owritesh.SetSQLFields("CalcValue23", sCalcValue, 1)
						Owritesh.SetSQLFields("CalcValue24", sCalcValue, 1)
						Owritesh.SetSQLFields("CalcValue25", sCalcValue, 1)
						Owritesh.SetSQLFields("CalcValue26", sCalcValue, 1)
						Owritesh.SetSQLFields("CalcValue27", sCalcValue, 1)
						Owritesh.SetSQLFields("CalcValue28", sCalcValue, 1)
						Owritesh.SetSQLFields("CalcValue29", sCodeCC, 1)
						Owritesh.SetSQLFields("CalcValue30", sCodePre, 1)
						arrField = Owritesh.GetSQLFields
						
						BLLDF.AddData(melraNo.innGlobal.ProviderTypes.inntact, arrField, sDBMatrixCalc1)
						
					Case 1
						OwriteCalc1 = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
						sCalcvalue1 = Format(dPercentAmount * -1, "Standard")
						' Only column nCodeCount + 1 changes, so nCodeCount 0 to 27 addresses
						' CalcValue1 to CalcValue28; nCodeCount 3 writes CalcValue4.
						OwriteCalc1.SetSQLFields("CalcValue" & nCodeCount + 1, sCalcvalue1, 1)
						
						arrField = OwriteCalc1.GetSQLFields
						Erase arrWhere
						nCount = 0
						ReDim Preserve arrWhere(nCount)
						' The row is found by CCShares = sCode and CalcValue30 = sCodePre, the
						' pair written by the insert; arrWhere is the shared condition array.
						arrWhere(nCount).Name = "CCShares"
						arrWhere(nCount).Value = " = '" & sCode & "'"
						nCount = 1
						ReDim Preserve arrWhere(nCount)
						arrWhere(nCount).Name = "CalcValue30"
						arrWhere(nCount).Value = " = '" & sCodePre & "'"
						BLLDF.UpdateData(melraNo.innGlobal.ProviderTypes.inntact, arrField, sDBMatrixCalc1, arrWhere)

				End Select
			End If
			
		Catch ex As Exception
			
		End Try

    End Sub
	''' <summary>
	''' Re-enables all three check boxes on every option change, then disables chk3 for opt1 and
	''' both chk1 and chk2 for opt2. chk1 gates the detail pass of the SQL Server builder and chk2
	''' gates CreateCostSharingDetails.
	''' </summary>
	Private Sub opt0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt0.CheckedChanged, opt1.CheckedChanged, opt2.CheckedChanged
		Dim index As Short = modDeclares.F.GVal(sender.name)
		
		Try
			
			chk1.Enabled = True
			chk2.Enabled = True
			chk3.Enabled = True
			
			If opt1.Checked = True Then
				chk3.Enabled = False
			ElseIf opt2.Checked = True Then 
                chk1.Enabled = False
                chk2.Enabled = False
            End If

        Catch ex As Exception

        End Try


    End Sub
End Class
