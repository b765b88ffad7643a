' Edits the budget of the account in txt0 for the year chosen in cbo0, stored as twelve monthly
' rows in the Budget table. The form shows an annual total, four quarter amounts and twelve month
' amounts, each with a percentage of the total. Four option buttons choose what the user types:
' the annual total, the quarters, the months, or the total plus month percentages. An edit passes
' from txt_TextChanged, which flags the checked option's Tag, to txt_LostFocus, which calls
' CalcBudgetFields to derive every other field through GetTotals and CalcAdjustment. EditData
' loads the stored months, SaveData1 writes them back with the chosen method and DelData removes
' the year, while bBusy, bLost and the option Tags coordinate the event handlers.
Option Compare Text
Option Strict Off
Option Explicit On
Imports quanoNex

''' <summary>
''' Text boxes are reached by number through Me.Controls. txt1 is the annual total and txt2 its
''' percent. Each quarter owns a block of eight fields starting at 3, 11, 19 and 27: the quarter
''' amount, its percent, then three month amount and percent pairs. Month amounts therefore sit at
''' 5,7,9, 13,15,17, 21,23,25 and 29,31,33, each with its percent one number higher.
''' </summary>
Public Class frmBudget
    ''' <summary>
    ''' Re-entry guard shared by cmd_Click and cbo0_TextChanged, so a button action and a year
    ''' reload never run inside each other.
    ''' </summary>
    Private bBusy As Boolean
    ''' <summary>
    ''' Set by every text change and cleared again after EditData, ClearForm and DelData.
    ''' </summary>
    Private bEdit As Boolean
    ''' <summary>
    ''' Set when an option button is clicked and cleared by the next text change; while set,
    ''' txt_LostFocus recalculates nothing, so switching method alone leaves the figures untouched.
    ''' </summary>
    Private bLost As Boolean

    ''' <summary>
    ''' Reloads the form for the account in txt0 and the year in cbo0. It reads each month's row,
    ''' rolls the months up into quarters, total and percentages, and checks the stored method's
    ''' option. Callers follow it with EnableCheckedFields so that the enabled inputs match that
    ''' option.
    ''' </summary>
    Sub EditData()
        Dim rsBudget As New DataView
        Dim nCount As Short
        Dim sSQL As String = String.Empty
        Dim sBudgetMeth As String = String.Empty
        Dim sPeriod As String
        Dim dPeriod As Date
        Dim nField As Short
        Dim bHasRecords As Boolean

        Try

            ClearForm()
            nField = 5

            ' Walks the twelve month amount fields. nCount is the month number, while nField skips
            ' the quarter amount fields 11, 19 and 27, giving 5,7,9,13,…,33 for months 1 to 12;
            ' the loop ends when nField reaches 35.
            Do Until nField > 33
                nCount = nCount + 1
                ' Year Y and month 3 give "Y/03", which CDate turns into the period date matched
                ' against BudgetPeriod.
                sPeriod = cbo0.Text & "/" & Format(nCount, "00")
                dPeriod = CDate(sPeriod)
                If nField = 11 Or nField = 19 Or nField = 27 Then nField = nField + 2

                sSQL = "SELECT * FROM Budget "
                sSQL = sSQL & "WHERE ((BudgetAcctNum ='" & txt0.Text.Replace("'", "''") & "')) "

                ' Type 1 uses the SQL Server CONVERT with style 101 (mm/dd/yyyy); every other type
                ' uses the #date# literal. The escaped slash keeps a literal slash whatever the
                ' culture's date separator is.
                If g_nDatabaseType = 1 Then
                    sSQL = sSQL & "AND ((Budget.BudgetPeriod =CONVERT(DATETIME,'" & Format(dPeriod, "MM\/dd\/yyyy") & "',101))) "
                Else
                    sSQL = sSQL & " AND ((Budget.BudgetPeriod = #" & Format(dPeriod, "MM\/dd\/yyyy") & "#)) "
                End If

                sSQL = sSQL & " ORDER BY BudgetAcctNum"

                rsBudget = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

                If rsBudget.Count <> 0 Then
                    ' A stored month checks the monthly option for now; the method read from the
                    ' rows overrides it after the loop.
                    opt2.Checked = True
                    Me.Controls("txt" & nField).Text = g_DataFunctionsDB.ReturnFormattedNum4(g_DataFunctions.GetValue(rsBudget(0)("BudgetAmount"), False), globalvars.g_sCompanyCurrency)
                    ' Each month overwrites sBudgetMeth, so the form shows the method of month 12,
                    ' or "0" when month 12 has no row.
                    sBudgetMeth = rsBudget(0)("BudgetOption").ToString
                Else
                    Me.Controls("txt" & nField).Text = g_DataFunctionsDB.ReturnFormattedNum4(0, globalvars.g_sCompanyCurrency)
                    ' Under Option Strict Off the number 0 is stored as the string "0", so a
                    ' missing month counts as the annual method.
                    sBudgetMeth = 0
                End If

                nField = nField + 2
            Loop

            ' An unknown stored value falls back to the annual method, opt0.
            If sBudgetMeth = "0" Then
                opt0.Checked = True
            ElseIf sBudgetMeth = "1" Then
                opt1.Checked = True
            ElseIf sBudgetMeth = "2" Then
                opt2.Checked = True
            ElseIf sBudgetMeth = "3" Then
                opt3.Checked = True
            Else
                opt0.Checked = True
            End If

            ' Method 2 rebuilds the quarter sums, the annual total and every percentage from the
            ' monthly amounts just loaded.
            If Not bHasRecords Then CalcBudgetFields(2)

            ' Filling the fields fired txt_TextChanged, which may have set an option Tag to -1.
            ' Zeroing all four Tags stops the next txt_LostFocus from reformatting a field the
            ' user never touched, and with nothing unsaved the save button is disabled.
            For nField = 0 To 3
                Me.Controls("grp0").Controls("opt" & nField).Tag = 0
            Next

            bEdit = False
            cmd1.Enabled = False

        Catch ex As Exception
            Dim ReturnError As ErrorStruct
            ReturnError.nErrorCode = Err.Number
            ReturnError.sErrorMess = Err.Description
            ShowErrors(ReturnError)
            cmd1.Enabled = False
        End Try
    End Sub

    ''' <summary>
    ''' Derives all dependent fields from the inputs of one method: 0 annual total, 1 quarters, 2
    ''' months, 3 total plus month percentages. The order of the GetTotals and CalcAdjustment calls
    ''' matters, because each reads fields that an earlier call wrote. It ends by enabling save only
    ''' when the percentages add up to about 100; any exception is swallowed.
    ''' </summary>
    Private Sub CalcBudgetFields(ByVal nOption As Short)

        Dim nField As Short
        Dim dBudgetTotal As Double
        Dim dValue As Double

        Try

            Select Case nOption

                ' For a total of 1000, each quarter gets 250 and each month 1000/12. If amounts
                ' show two decimals, each month becomes 83.33 and CalcAdjustment(1) lifts every
                ' third month to 83.34 so that its quarter sums to 250.00.
                Case 0
                    dBudgetTotal = g_DataFunctionsDB.GetValue3(txt1.Text, globalvars.g_sCompanyCurrency)
                    For nField = 3 To 27 Step 8
                        Me.Controls("txt" & nField).Text = g_DataFunctionsDB.ReturnFormattedNum4((dBudgetTotal / 4), globalvars.g_sCompanyCurrency)
                    Next
                    ' Quarter percentages can only be computed once the quarter amounts are final,
                    ' so the remainder goes into quarter 4 first; the percent remainder then goes
                    ' into txt28.
                    CalcAdjustment(0)
                    GetTotals(2)
                    CalcAdjustment(2)
                    For nField = 5 To 33 Step 2
                        If nField = 11 Or nField = 19 Or nField = 27 Then nField = nField + 2
                        Me.Controls("txt" & nField).Text = g_DataFunctionsDB.ReturnFormattedNum4((dBudgetTotal / 12), globalvars.g_sCompanyCurrency)
                    Next
                    CalcAdjustment(1)
                    GetTotals(3)
                    CalcAdjustment(3)


                Case 1
                    ' The annual total is the sum of the typed quarters. It has to be written
                    ' before GetTotals(2) and (3), which take their divisor from txt1.
                    GetTotals(0)
                    GetTotals(2)
                    CalcAdjustment(2)
                    For nField = 5 To 33 Step 2
                        If nField = 11 Or nField = 19 Or nField = 27 Then nField = nField + 2
                        ' The offset from field 5 maps each month to its quarter: 0,2,4 belong to
                        ' txt3, 8,10,12 to txt11, 16,18,20 to txt19, and the rest to txt27. Each
                        ' month gets a third of its quarter.
                        Select Case nField - 5
                            Case 0, 2, 4
                                dValue = g_DataFunctionsDB.GetValue3(txt3.Text, globalvars.g_sCompanyCurrency) / 3
                            Case 8, 10, 12
                                dValue = g_DataFunctionsDB.GetValue3(txt11.Text, globalvars.g_sCompanyCurrency) / 3
                            Case 16, 18, 20
                                dValue = g_DataFunctionsDB.GetValue3(txt19.Text, globalvars.g_sCompanyCurrency) / 3
                            Case Else
                                dValue = g_DataFunctionsDB.GetValue3(txt27.Text, globalvars.g_sCompanyCurrency) / 3
                        End Select
                        Me.Controls("txt" & nField).Text = g_DataFunctionsDB.ReturnFormattedNum4(dValue, globalvars.g_sCompanyCurrency)
                    Next
                    CalcAdjustment(1)
                    GetTotals(3)
                    CalcAdjustment(3)


                ' Quarters are summed from the months first, then the year from the quarters, and
                ' only then the percentages, which divide by txt1 as it stands when each GetTotals
                ' call starts.
                Case 2
                    GetTotals(1)
                    GetTotals(0)
                    GetTotals(2)
                    CalcAdjustment(2)
                    GetTotals(3)
                    CalcAdjustment(3)


                Case 3
                    ' The typed total in txt1 is the input here, so it is read but never
                    ' recomputed.
                    dBudgetTotal = g_DataFunctionsDB.GetValue3(txt1.Text, globalvars.g_sCompanyCurrency)
                    For nField = 5 To 33 Step 2
                        If nField = 11 Or nField = 19 Or nField = 27 Then nField = nField + 2
                        ' nField + 1 is the month's percent field: a total of 1200 with 10 in txt6
                        ' puts 120 into txt5.
                        Me.Controls("txt" & nField).Text = g_DataFunctionsDB.ReturnFormattedNum4((dBudgetTotal / 100 * g_DataFunctions.GetValue(Me.Controls("txt" & nField + 1).Text.ToString, False)), globalvars.g_sCompanyCurrency)
                    Next
                    GetTotals(1)
                    GetTotals(2)
                    CalcAdjustment(2)

            End Select

            ' The bounds are exclusive: a sum of 99.99 enables save, while 101.00 does not.
            If CDbl(F.GVal(txt2.Text)) > 99 And CDbl(F.GVal(txt2.Text)) < 101 Then
                cmd1.Enabled = True
            Else
                cmd1.Enabled = False
            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Fills one group of totals or percentages: 0 sums the quarters into txt1, 1 sums each
    ''' quarter's months, 2 sets quarter percents and the total percent, 3 sets month percents.
    ''' dBudgetTotal is read from txt1 once at the start, so a caller must update txt1 before asking
    ''' for percentages.
    ''' </summary>
    Private Sub GetTotals(ByVal nOption As Short)

        Dim nField As Short
        Dim dBudgetTotal As Double
        Dim dValue As Double

        Try

            dBudgetTotal = g_DataFunctionsDB.GetValue3(txt1.Text, globalvars.g_sCompanyCurrency)

            Select Case nOption

                Case 0
                    For nField = 3 To 27 Step 8
                        dValue += g_DataFunctionsDB.GetValue3(Me.Controls("txt" & nField).Text, globalvars.g_sCompanyCurrency)
                    Next
                    txt1.Text = g_DataFunctionsDB.ReturnFormattedNum4(dValue, globalvars.g_sCompanyCurrency)

                Case 1
                    ' nField + 2, + 4 and + 6 are the three month amounts of the quarter at
                    ' nField.
                    For nField = 3 To 27 Step 8
                        Me.Controls("txt" & nField).Text = g_DataFunctionsDB.ReturnFormattedNum4((g_DataFunctionsDB.GetValue3(Me.Controls("txt" & nField + 2).Text, globalvars.g_sCompanyCurrency) + g_DataFunctionsDB.GetValue3(Me.Controls("txt" & nField + 4).Text, globalvars.g_sCompanyCurrency) + g_DataFunctionsDB.GetValue3(Me.Controls("txt" & nField + 6).Text, globalvars.g_sCompanyCurrency)), globalvars.g_sCompanyCurrency)
                    Next

                Case 2
                    ' Each quarter percent is its amount over the annual total: 250 of 1000 gives
                    ' "25.00". A zero quarter is written as 0 without dividing.
                    For nField = 4 To 28 Step 8
                        If g_DataFunctionsDB.GetValue3(Me.Controls("txt" & nField - 1).Text, globalvars.g_sCompanyCurrency) <> 0 Then
                            Me.Controls("txt" & nField).Text = Format(((g_DataFunctionsDB.GetValue3(Me.Controls("txt" & nField - 1).Text, globalvars.g_sCompanyCurrency) / dBudgetTotal) * 100), "#0.00")
                        Else
                            Me.Controls("txt" & nField).Text = Format(0, "#0.00")
                        End If
                    Next
                    ' With a zero total the total percent shows 100, so save stays possible for an
                    ' empty budget.
                    If g_DataFunctionsDB.GetValue3(txt1.Text, globalvars.g_sCompanyCurrency) = 0 Then
                        txt2.Text = Format(100, "0.00")
                    Else
                        txt2.Text = Format((g_DataFunctions.GetValue1(txt4.Text) + g_DataFunctions.GetValue1(txt12.Text) + g_DataFunctions.GetValue1(txt20.Text) + g_DataFunctions.GetValue1(txt28.Text)), "#0.00")
                    End If


                Case 3
                    ' Covers the twelve month percent fields, skipping the quarter percents at 12,
                    ' 20 and 28; the month amount sits at nField - 1.
                    For nField = 6 To 34 Step 2
                        If nField = 12 Or nField = 20 Or nField = 28 Then nField = nField + 2
                        If F.GVal(Me.Controls("txt" & nField - 1).Text) Then
                            Me.Controls("txt" & nField).Text = Format(((g_DataFunctionsDB.GetValue3(Me.Controls("txt" & nField - 1).Text, globalvars.g_sCompanyCurrency) / dBudgetTotal) * 100), "#0.00")
                        Else
                            Me.Controls("txt" & nField).Text = Format(0, "#0.00")
                        End If
                    Next

            End Select

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Puts any rounding remainder into the last part so the parts add up exactly to their whole. 0
    ''' adjusts quarter 4 against txt1, 1 adjusts each quarter's third month, 2 adjusts the quarter
    ''' 4 percent against txt2, and 3 adjusts each third month percent against its quarter percent.
    ''' </summary>
    Private Sub CalcAdjustment(ByVal nOption As Short)

        Dim nField As Short
        Dim dValue As Double

        Try

            Select Case nOption

                Case 0
                    ' New quarter 4 = old quarter 4 + (total − sum of the four quarters): with
                    ' 1000 and quarters 333.33, 333.33, 333.33 and 0, quarter 4 becomes 0 + 0.01.
                    dValue = g_DataFunctionsDB.GetValue3(txt27.Text, globalvars.g_sCompanyCurrency) + (g_DataFunctionsDB.GetValue3(txt1.Text, globalvars.g_sCompanyCurrency) - (g_DataFunctionsDB.GetValue3(txt3.Text, globalvars.g_sCompanyCurrency) + g_DataFunctionsDB.GetValue3(txt11.Text, globalvars.g_sCompanyCurrency) + g_DataFunctionsDB.GetValue3(txt19.Text, globalvars.g_sCompanyCurrency) + g_DataFunctionsDB.GetValue3(txt27.Text, globalvars.g_sCompanyCurrency)))
                    txt27.Text = g_DataFunctionsDB.ReturnFormattedNum4(dValue, globalvars.g_sCompanyCurrency)

                Case 1
                    ' For n = 9, 17, 25 and 33, n - 6 is the quarter amount and n - 4, n - 2 and n
                    ' are its three months; only month n changes.
                    For nField = 9 To 33 Step 8
                        dValue = g_DataFunctionsDB.GetValue3(Me.Controls("txt" & nField).Text, globalvars.g_sCompanyCurrency) + (g_DataFunctionsDB.GetValue3(Me.Controls("txt" & nField - 6).Text, globalvars.g_sCompanyCurrency) - (g_DataFunctionsDB.GetValue3(Me.Controls("txt" & nField - 4).Text, globalvars.g_sCompanyCurrency) + g_DataFunctionsDB.GetValue3(Me.Controls("txt" & nField - 2).Text, globalvars.g_sCompanyCurrency) + g_DataFunctionsDB.GetValue3(Me.Controls("txt" & nField).Text, globalvars.g_sCompanyCurrency)))
                        Me.Controls("txt" & nField).Text = g_DataFunctionsDB.ReturnFormattedNum4(dValue, globalvars.g_sCompanyCurrency)
                    Next

                Case 2
                    dValue = g_DataFunctionsDB.GetValue3(txt28.Text, globalvars.g_sCompanyCurrency) + (g_DataFunctionsDB.GetValue3(txt2.Text, globalvars.g_sCompanyCurrency) - (g_DataFunctionsDB.GetValue3(txt4.Text, globalvars.g_sCompanyCurrency) + g_DataFunctionsDB.GetValue3(txt12.Text, globalvars.g_sCompanyCurrency) + g_DataFunctionsDB.GetValue3(txt20.Text, globalvars.g_sCompanyCurrency) + g_DataFunctionsDB.GetValue3(txt28.Text, globalvars.g_sCompanyCurrency)))
                    txt28.Text = Format(dValue, "#0.00")

                Case 3
                    ' Same shape on percents: n - 6 is the quarter percent and n - 4, n - 2 and n
                    ' the month percents.
                    For nField = 10 To 34 Step 8
                        dValue = g_DataFunctionsDB.GetValue3(Me.Controls("txt" & nField).Text, globalvars.g_sCompanyCurrency) + (g_DataFunctionsDB.GetValue3(Me.Controls("txt" & nField - 6).Text, globalvars.g_sCompanyCurrency) - (g_DataFunctionsDB.GetValue3(Me.Controls("txt" & nField - 4).Text, globalvars.g_sCompanyCurrency) + g_DataFunctionsDB.GetValue3(Me.Controls("txt" & nField - 2).Text, globalvars.g_sCompanyCurrency) + g_DataFunctionsDB.GetValue3(Me.Controls("txt" & nField).Text, globalvars.g_sCompanyCurrency)))
                        Me.Controls("txt" & nField).Text = Format(dValue, "#0.00")
                    Next

            End Select

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Resets every field to a formatted zero, except the total percent, which becomes 100.00. It
    ''' also checks the annual option and clears the Tags of opt1 to opt3.
    ''' </summary>
    Private Sub ClearForm()
        Dim nCount As Short

        Try

            opt0.Checked = True

            For nCount = 1 To 34
                If nCount < 4 Then
                    Me.Controls("grp0").Controls("opt" & nCount).Tag = 0
                End If
                If nCount = 2 Then
                    txt2.Text = Format(100, "0.00")
                Else
                    Me.Controls("txt" & nCount).Text = g_DataFunctionsDB.ReturnFormattedNum4(0, globalvars.g_sCompanyCurrency)
                End If
            Next

            bEdit = False

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Whenever the form is activated, it restores the normal cursor and puts focus on the annual
    ''' total.
    ''' </summary>
    Private Sub frmBudget_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        Try
            Cursor = Cursors.Default
            txt1.Focus()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Fills the year list, applies labels when the language file loaded, then loads the data.
    ''' EnableCheckedFields must run after EditData because only then is the stored method's option
    ''' checked.
    ''' </summary>
    Private Sub frmBudget_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            LoadcboTable()
            EnableFields(0)
            If globalvars.g_bLngFileOK Then ShowLabelsGL(Me)
            EditData()
            EnableCheckedFields()

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Enables the fields of the method whose option is checked, after EditData has read it.
    ''' </summary>
    Private Sub EnableCheckedFields()

        If opt0.Checked Then
            EnableFields(0)
        ElseIf opt1.Checked Then
            EnableFields(1)
        ElseIf opt2.Checked Then
            EnableFields(2)
        ElseIf opt3.Checked Then
            EnableFields(3)
        End If

    End Sub

    ''' <summary>
    ''' Disables every amount field and then enables only the inputs of the chosen method, focusing
    ''' the first of them. Options 0 and 3 both enable txt1, since the percentage method starts from
    ''' a typed total.
    ''' </summary>
    Private Sub EnableFields(ByVal nWhatOption As Short)

        Try

            DisableFields()
            Select Case nWhatOption
                Case 0
                    txt1.Enabled = True
                    txt1.Focus()
                Case 1
                    txt3.Enabled = True
                    txt11.Enabled = True
                    txt19.Enabled = True
                    txt27.Enabled = True
                    txt3.Focus()
                Case 2
                    txt5.Enabled = True
                    txt13.Enabled = True
                    txt21.Enabled = True
                    txt29.Enabled = True
                    txt7.Enabled = True
                    txt15.Enabled = True
                    txt23.Enabled = True
                    txt31.Enabled = True
                    txt9.Enabled = True
                    txt17.Enabled = True
                    txt25.Enabled = True
                    txt33.Enabled = True
                    txt5.Focus()
                Case 3
                    txt1.Enabled = True
                    txt6.Enabled = True
                    txt14.Enabled = True
                    txt22.Enabled = True
                    txt30.Enabled = True
                    txt8.Enabled = True
                    txt16.Enabled = True
                    txt24.Enabled = True
                    txt32.Enabled = True
                    txt10.Enabled = True
                    txt18.Enabled = True
                    txt26.Enabled = True
                    txt34.Enabled = True
                    txt1.Focus()
            End Select

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' The total and quarter percent fields 2, 4, 12, 20 and 28 stay enabled under every method.
    ''' </summary>
    Private Sub DisableFields()
        Dim nCount As Short

        Try

            For nCount = 1 To 34
                Me.Controls("txt" & nCount).Enabled = False
            Next
            txt2.Enabled = True
            txt4.Enabled = True
            txt12.Enabled = True
            txt20.Enabled = True
            txt28.Enabled = True

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Fills cbo0 with years and selects one, which raises cbo0_TextChanged and loads the data. The
    ''' list starts with the previous calendar year when one is set, else the active one, and runs
    ''' through the active end year.
    ''' </summary>
    Private Sub LoadcboTable()
        Dim nPeriod As Short
        Dim dCount As Double
        Dim sCompanyYear As String = String.Empty
        Dim dPeriod As Date

        Try

            cbo0.Items.Clear()
            dPeriod = globalVarsGL.g_dPrevCalStart
            ' A Date left at its default gives 0 here, which means there is no previous calendar
            ' year.
            If dPeriod.ToOADate <> 0 Then
                dCount = CDbl(F.GVal(Format(globalVarsGL.g_dPrevCalStart, "yyyy")))
                sCompanyYear = globalVarsGL.g_sPrevYear.ToString
            Else
                dCount = CDbl(F.GVal(Format(globalVarsGL.g_dActCalStart, "yyyy")))
                sCompanyYear = CStr(globalVarsGL.g_nActYearCurrent)
            End If

            Do While dCount <= CDbl(F.GVal(Format(globalVarsGL.g_dActCalEnd, "yyyy")))
                cbo0.Items.Add(CStr(dCount))
                dCount = dCount + 1
            Loop

            ' The loop ends one year past the end year, so that extra year is appended as well.
            cbo0.Items.Add(CStr(dCount))

            ' Previous year Y-1 and end year Y give Y-1, Y, Y+1, so index 1 selects Y. No previous
            ' year and end year Y give Y, Y+1, so index 0 selects Y. Any other count also selects
            ' index 0.
            Select Case cbo0.Items.Count

                Case 3
                    nPeriod = 1
                Case 0, 2
                    nPeriod = 0

            End Select

            cbo0.SelectedIndex = nPeriod

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Shared handler for the three buttons: case 0 closes the form, case 1 saves and case 2
    ''' deletes. Saving and deleting run only after the access check for the same application code
    ''' succeeds.
    ''' </summary>
    Private Sub cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd2.Click, cmd1.Click, cmd0.Click

        Dim sAppName As String

        Try

            If bBusy Then Exit Sub
            bBusy = True

            Cursor = Cursors.WaitCursor

            Select Case F.GVal(CStr(sender.name))
                Case 0
                    Me.Close()

                Case 1
                    sAppName = "7.80.03.001"

                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sAppName, 0, 0) Then

                        ' Running the lost-focus logic on the checked method's first input field
                        ' recalculates everything before the rows are written.
                        If opt0.Checked Then
                            txt_LostFocus(txt1, Nothing)
                        ElseIf opt1.Checked Then
                            txt_LostFocus(txt3, Nothing)
                        ElseIf opt2.Checked Then
                            txt_LostFocus(txt5, Nothing)
                        ElseIf opt3.Checked Then
                            txt_LostFocus(txt6, Nothing)
                        End If

                        ' The PrimaryKey index is dropped for the save and created again
                        ' afterwards.
                        AddRemovePrimaryKey(False)
                        SaveData1()
                        AddRemovePrimaryKey(True)
                    End If

                Case 2
                    sAppName = "7.80.03.001"

                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sAppName, 0, 0) Then
                        DelData()
                    End If

            End Select

            Cursor = Cursors.Default
            bBusy = False

        Catch ex As Exception
            Cursor = Cursors.Default
            bBusy = False
        End Try

    End Sub

    ''' <summary>
    ''' True creates the PrimaryKey index on account and amount, and False drops it. Type 0 uses the
    ''' Access WITH PRIMARY syntax; every other type uses SQL Server syntax on the PRIMARY
    ''' filegroup. Failures are swallowed, so a failed DROP or CREATE does not stop the save.
    ''' </summary>
    Private Sub AddRemovePrimaryKey(ByVal bAddRemove As Boolean)
        Dim sSQL As String = String.Empty
        Try
            If bAddRemove Then
                If g_nDatabaseType = 0 Then
                    sSQL = "CREATE INDEX PrimaryKey ON Budget (BudgetAcctNum,BudgetAmount) WITH PRIMARY;"
                Else
                    sSQL = "CREATE NONCLUSTERED INDEX PrimaryKey ON Budget (BudgetAcctNum,BudgetAmount) ON [PRIMARY];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            Else
                sSQL = "DROP INDEX PrimaryKey ON Budget;"
                BLLDF.ExecuteSQL(1, sSQL)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' After an OK/Cancel confirmation, deletes every Budget row of the account from month 01 to
    ''' month 12 of the chosen year, then clears the form.
    ''' </summary>
    Private Sub DelData()

        Dim ReturnError As ErrorStruct
        Dim sSQL As String
        Dim dPeriodFirst As Date
        Dim dPeriodLast As Date
        Dim sPeriodFirst As String
        Dim sPeriodLast As String
        Dim nCode As Short
        Dim az As Object

        Try

            Beep()
            az = MsgBox(g_Messages.ShowMessage(6), MsgBoxStyle.OkCancel, "")

            If az = MsgBoxResult.Cancel Then Exit Sub

            ' Concatenating the number 12 yields "Y/12", the same shape as "Y/01".
            dPeriodFirst = CDate(cbo0.Text & "/" & "01")
            dPeriodLast = CDate(cbo0.Text & "/" & 12)

            If g_nDatabaseType = 1 Then
                sPeriodFirst = Format(dPeriodFirst, "MM\/dd\/yyyy")
                sPeriodLast = Format(dPeriodLast, "MM\/dd\/yyyy")
                sSQL = "DELETE FROM Budget " & _
                            "WHERE (BudgetAcctNum = '" & _
                            Trim$(txt0.Text).Replace("'", "''") & "') AND " & _
                                "((BudgetPeriod >= CONVERT(DATETIME, '" & sPeriodFirst & "',101)) AND " & _
                                "(BudgetPeriod <= CONVERT(DATETIME, '" & sPeriodLast & "',101)))"
            Else
                ' For non-SQL Server types, the range bounds come from
                ' ReturnBudgetPeriodFromPeriod instead of the mm/dd/yyyy format.
                sPeriodFirst = g_GLDataFunctions.ReturnBudgetPeriodFromPeriod(cbo0.Text & "/" & "01")
                sPeriodLast = g_GLDataFunctions.ReturnBudgetPeriodFromPeriod(cbo0.Text & "/" & 12)
                sSQL = "DELETE FROM Budget WHERE Budget.BudgetAcctNum='" & Format(Trim(txt0.Text), "").Replace("'", "''") & "' "
                sSQL = sSQL & "AND ((Budget.BudgetPeriod >=#" & sPeriodFirst & "#) "
                sSQL = sSQL & "AND (Budget.BudgetPeriod <=#" & sPeriodLast & "#)); "
            End If

            BLLDF.ExecuteSQL(1, sSQL)
            ClearForm()
            bEdit = False

        Catch ex As Exception

            ReturnError.nErrorCode = Err.Number
            ReturnError.sErrorMess = Err.Description
            nCode = ShowErrors(ReturnError)

            ' When ShowErrors returns 1, Exit Try ends the handling quietly; any other result adds
            ' a further message.
            If nCode = 1 Then
                Exit Try
            Else
                MsgBox(g_Messages.ShowMessage(361), MsgBoxStyle.Exclamation, "")
                Exit Sub
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Writes the twelve month amounts of the account and year. Each month gets an UPDATE when a
    ''' row for that period exists and an INSERT otherwise. Every row carries the checked method as
    ''' BudgetOption, which EditData later reads back from month 12.
    ''' </summary>
    Private Sub SaveData1()

        Dim nCount As Short
        Dim nWhere As Short
        Dim sPeriod As String
        Dim rsBudget As New DataView
        Dim data As CreateutField
        Dim sSQL As String
        Dim dDate As Date
        Dim ReturnError As ErrorStruct
        Dim nCode As Short

        Try

            Dim nField As Short

            ' Same field walk as in EditData: nCount 1 to 12 builds the period, while nField skips
            ' 11, 19 and 27.
            For nField = 5 To 33 Step 2
                nCount = nCount + 1
                sPeriod = cbo0.Text & "/" & Format(nCount, "00")
                If nField = 11 Or nField = 19 Or nField = 27 Then nField = nField + 2

                dDate = CDate(sPeriod)

                data = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                sSQL = "SELECT * FROM Budget "
                sSQL = sSQL & "WHERE ((BudgetAcctNum ='" & txt0.Text.Replace("'", "''") & "')) "

                If g_nDatabaseType = 1 Then
                    sSQL = sSQL & "AND ((Budget.BudgetPeriod =CONVERT(DATETIME,'" & Format(dDate, "MM\/dd\/yyyy") & "',101))) "
                Else
                    sSQL = sSQL & " AND ((Budget.BudgetPeriod = #" & Format(dDate, "MM\/dd\/yyyy") & "#)) "
                End If

                sSQL = sSQL & " ORDER BY BudgetAcctNum"

                rsBudget = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

                data.SetSQLFields("BudgetAmount", g_DataFunctionsDB.GetValue3(Me.Controls("txt" & nField).Text, globalvars.g_sCompanyCurrency), 0)

                If opt0.Checked Then
                    data.SetSQLFields("BudgetOption", "0", 0)
                ElseIf opt1.Checked Then
                    data.SetSQLFields("BudgetOption", "1", 0)
                ElseIf opt2.Checked Then
                    data.SetSQLFields("BudgetOption", "2", 0)
                ElseIf opt3.Checked Then
                    data.SetSQLFields("BudgetOption", "3", 0)
                End If

                ' A non-zero row count counts as True, so an existing period is updated and only
                ' the amount, option and update stamp change.
                If rsBudget.Count Then

                    data.SetSQLFields("Date Updated", Now().ToShortDateString, 2)
                    data.SetSQLFields("Updated By", globalVarsGL.APP_SIGN, 1)

                    arrField = Nothing
                    arrField = data.GetSQLFields()

                    arrWhere = Nothing

                    ' arrWhere is rebuilt from scratch for each month with two conditions, account
                    ' and period, both written as complete SQL comparisons.
                    nWhere = 0
                    ReDim Preserve arrWhere(nWhere)
                    arrWhere(nWhere).Name = "BudgetAcctNum"
                    arrWhere(nWhere).Value = "='" & txt0.Text.Replace("'", "''") & "'"

                    nWhere = nWhere + 1
                    ReDim Preserve arrWhere(nWhere)
                    arrWhere(nWhere).Name = "BudgetPeriod"
                    If g_nDatabaseType = 1 Then
                        arrWhere(nWhere).Value = " = CONVERT(DATETIME, '" & Format(dDate, "MM\/dd\/yyyy") & "', 101)"
                    Else
                        arrWhere(nWhere).Value = " = #" & Format(dDate, "MM\/dd\/yyyy") & "#"
                    End If

                    BLLDF.UpdateData(1, arrField, "Budget", arrWhere)

                Else
                    ' A new row also gets the trimmed account number, the period and the entry
                    ' stamp.
                    data.SetSQLFields("BudgetAcctNum", Trim$(txt0.Text), 1)
                    data.SetSQLFields("BudgetPeriod", CStr(dDate), 2)
                    data.SetSQLFields("Date Entered", Now().ToShortDateString, 2)
                    data.SetSQLFields("Entered By", globalVarsGL.APP_SIGN, 1)

                    arrField = data.GetSQLFields()

                    BLLDF.AddData(1, arrField, "Budget")
                End If
            Next

            cmd1.Enabled = False

        Catch ex As Exception
            ReturnError.nErrorCode = Err.Number
            ReturnError.sErrorMess = Err.Description
            nCode = ShowErrors(ReturnError)
            ' When ShowErrors returns 1, the generic message is skipped; the save button stays
            ' enabled after any failure.
            If nCode = 1 Then
                Exit Try
            End If
            MsgBox(g_Messages.ShowMessage(1), MsgBoxStyle.Exclamation, "")
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' The first click inside a field with nothing selected selects all of its text. bSelect stops
    ''' later clicks from selecting again until txt_Leave resets it.
    ''' </summary>
    Private Sub txt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.Click, txt1.Click, txt2.Click, txt3.Click, txt4.Click, txt5.Click, txt6.Click, txt7.Click, txt8.Click, txt9.Click, txt10.Click, txt11.Click, txt12.Click, txt13.Click, txt14.Click, txt15.Click, txt16.Click, txt17.Click, txt18.Click, txt19.Click, txt20.Click, txt21.Click, txt22.Click, txt23.Click, txt24.Click, txt25.Click, txt26.Click, txt27.Click, txt28.Click, txt29.Click, txt30.Click, txt31.Click, txt32.Click, txt33.Click, txt34.Click

        Dim xCtl As TextBox = CType(sender, TextBox)
        Dim sSelText As String

        Try

            If Not bSelect Then
                sSelText = xCtl.SelectedText
                If sSelText.Trim.Length = 0 Then
                    xCtl.SelectAll()
                    bSelect = True
                End If
            End If

        Catch ex As Exception
        End Try

    End Sub

    Private Sub txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.GotFocus, txt1.GotFocus, txt2.GotFocus, txt3.GotFocus, txt4.GotFocus, txt5.GotFocus, txt6.GotFocus, txt7.GotFocus, txt8.GotFocus, txt9.GotFocus, txt10.GotFocus, txt11.GotFocus, txt12.GotFocus, txt13.GotFocus, txt14.GotFocus, txt15.GotFocus, txt16.GotFocus, txt17.GotFocus, txt18.GotFocus, txt19.GotFocus, txt20.GotFocus, txt21.GotFocus, txt22.GotFocus, txt23.GotFocus, txt24.GotFocus, txt25.GotFocus, txt26.GotFocus, txt27.GotFocus, txt28.GotFocus, txt29.GotFocus, txt30.GotFocus, txt31.GotFocus, txt32.GotFocus, txt33.GotFocus, txt34.GotFocus

        Try

            ' Selects all the text, so typing replaces the whole value.
            CType(sender, TextBox).SelectAll()

        Catch ex As Exception
        End Try

    End Sub

    Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt0.KeyPress, txt1.KeyPress, txt2.KeyPress, txt3.KeyPress, txt4.KeyPress, txt5.KeyPress, txt6.KeyPress, txt7.KeyPress, txt8.KeyPress, txt9.KeyPress, txt10.KeyPress, txt11.KeyPress, txt12.KeyPress, txt13.KeyPress, txt14.KeyPress, txt15.KeyPress, txt16.KeyPress, txt17.KeyPress, txt18.KeyPress, txt19.KeyPress, txt20.KeyPress, txt21.KeyPress, txt22.KeyPress, txt23.KeyPress, txt24.KeyPress, txt25.KeyPress, txt26.KeyPress, txt27.KeyPress, txt28.KeyPress, txt29.KeyPress, txt30.KeyPress, txt31.KeyPress, txt32.KeyPress, txt33.KeyPress, txt34.KeyPress

        Try

            ' Control characters below code 32, such as Backspace, bypass the edit filter.
            If F.Length(CStr(sender.Tag)) <= 0 Or Asc(e.KeyChar) < 32 Then Exit Sub

            ' The filter's returned character replaces the typed one.
            e.KeyChar = F.EditKeyPressControl(sender, e.KeyChar)

        Catch ex As Exception
        End Try

    End Sub

    Private Sub txt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.Leave, txt1.Leave, txt2.Leave, txt3.Leave, txt4.Leave, txt5.Leave, txt6.Leave, txt7.Leave, txt8.Leave, txt9.Leave, txt10.Leave, txt11.Leave, txt12.Leave, txt13.Leave, txt14.Leave, txt15.Leave, txt16.Leave, txt17.Leave, txt18.Leave, txt19.Leave, txt20.Leave, txt21.Leave, txt22.Leave, txt23.Leave, txt24.Leave, txt25.Leave, txt26.Leave, txt27.Leave, txt28.Leave, txt29.Leave, txt30.Leave, txt31.Leave, txt32.Leave, txt33.Leave, txt34.Leave

        Try

            ' Re-arms the select-all-on-click in txt_Click for the next visit.
            bSelect = False

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Recalculates the budget for the method that owns the field just left. When that method's Tag
    ''' shows an edit, it also reformats the field and clears the Tag. Fields outside the case
    ''' lists, such as txt0 and the percent totals, trigger nothing.
    ''' </summary>
    Private Sub txt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.LostFocus, txt1.LostFocus, txt2.LostFocus, txt3.LostFocus, txt4.LostFocus, txt5.LostFocus, txt6.LostFocus, txt7.LostFocus, txt8.LostFocus, txt9.LostFocus, txt10.LostFocus, txt11.LostFocus, txt12.LostFocus, txt13.LostFocus, txt14.LostFocus, txt15.LostFocus, txt16.LostFocus, txt17.LostFocus, txt18.LostFocus, txt19.LostFocus, txt20.LostFocus, txt21.LostFocus, txt22.LostFocus, txt23.LostFocus, txt24.LostFocus, txt25.LostFocus, txt26.LostFocus, txt27.LostFocus, txt28.LostFocus, txt29.LostFocus, txt30.LostFocus, txt31.LostFocus, txt32.LostFocus, txt33.LostFocus, txt34.LostFocus

        Dim nIndex As Short = F.GVal(CStr(sender.name))

        Try

            ' Skipped while an option change has not yet been followed by a text edit.
            If bLost Then Exit Sub

            Select Case nIndex
                Case 1
                    ' txt1 is an input for both the annual and the percentage method, so the
                    ' checked option decides which calculation runs.
                    If opt0.Checked Then
                        CalcBudgetFields(0)
                    Else
                        CalcBudgetFields(3)
                    End If
                    If F.GVal(opt0.Tag) Then
                        Me.Controls("txt" & nIndex).Text = g_DataFunctionsDB.ReturnFormattedNum4(g_DataFunctions.GetValue(Me.Controls("txt" & nIndex).Text, False), globalvars.g_sCompanyCurrency)
                        opt0.Tag = 0
                    End If
                Case 3, 11, 19, 27
                    CalcBudgetFields(1)
                    If F.GVal(opt1.Tag) Then
                        Me.Controls("txt" & nIndex).Text = g_DataFunctionsDB.ReturnFormattedNum4(g_DataFunctions.GetValue(Me.Controls("txt" & nIndex).Text, False), globalvars.g_sCompanyCurrency)
                        opt1.Tag = 0
                    End If
                Case 5, 7, 9, 13, 15, 17, 21, 23, 25, 29, 31, 33
                    CalcBudgetFields(2)
                    If F.GVal(opt2.Tag) Then
                        Me.Controls("txt" & nIndex).Text = g_DataFunctionsDB.ReturnFormattedNum4(g_DataFunctions.GetValue(Me.Controls("txt" & nIndex).Text, False), globalvars.g_sCompanyCurrency)
                        opt2.Tag = 0
                    End If
                ' The month percent fields are reformatted as plain numbers with two decimals, not
                ' as currency.
                Case 6, 8, 10, 14, 16, 18, 22, 24, 26, 30, 32, 34
                    CalcBudgetFields(3)
                    If F.GVal(opt3.Tag) Then
                        Me.Controls("txt" & nIndex).Text = Format(Me.Controls("txt" & nIndex).Text, "0.00")
                        opt3.Tag = 0
                    End If
            End Select

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Marks the form as edited, clears bLost and records in the owning option's Tag whether this
    ''' edit belongs to the checked method (-1) or not (0). txt_LostFocus reads that Tag.
    ''' </summary>
    Private Sub txt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.TextChanged, txt1.TextChanged, txt2.TextChanged, txt3.TextChanged, txt4.TextChanged, txt5.TextChanged, txt6.TextChanged, txt7.TextChanged, txt8.TextChanged, txt9.TextChanged, txt10.TextChanged, txt11.TextChanged, txt12.TextChanged, txt13.TextChanged, txt14.TextChanged, txt15.TextChanged, txt16.TextChanged, txt17.TextChanged, txt18.TextChanged, txt19.TextChanged, txt20.TextChanged, txt21.TextChanged, txt22.TextChanged, txt23.TextChanged, txt24.TextChanged, txt25.TextChanged, txt26.TextChanged, txt27.TextChanged, txt28.TextChanged, txt29.TextChanged, txt30.TextChanged, txt31.TextChanged, txt32.TextChanged, txt33.TextChanged, txt34.TextChanged

        bLost = False

        Dim nIndex As Short

        Try

            bEdit = True

            ' The same field groups as in txt_LostFocus map to options 0 to 3; 4 stands for fields
            ' that belong to no method.
            Select Case F.GVal(CStr(sender.name))
                Case 1
                    nIndex = 0
                Case 3, 11, 19, 27
                    nIndex = 1
                Case 5, 7, 9, 13, 15, 17, 21, 23, 25, 29, 31, 33
                    nIndex = 2
                Case 6, 8, 10, 14, 16, 18, 22, 24, 26, 30, 32, 34
                    nIndex = 3
                Case Else
                    nIndex = 4
            End Select

            If nIndex < 4 Then
                If CType(Me.Controls("grp0").Controls("opt" & nIndex), RadioButton).Checked Then
                    CType(Me.Controls("grp0").Controls("opt" & nIndex), RadioButton).Tag = -1
                Else
                    CType(Me.Controls("grp0").Controls("opt" & nIndex), RadioButton).Tag = 0
                End If
            End If

        Catch ex As Exception
        End Try

    End Sub

    Private Sub cbo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo0.Click
    End Sub

    ''' <summary>
    ''' Switching method enables its input fields and allows a save. Setting bLost first keeps
    ''' txt_LostFocus from recalculating until the user edits a field.
    ''' </summary>
    Private Sub opt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt3.Click, opt2.Click, opt1.Click, opt0.Click

        Dim nIndex As Short = F.GVal(CStr(sender.name))

        Try

            bLost = True
            EnableFields(nIndex)
            cmd1.Enabled = True

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Changing the year reloads the account's budget for that year, unless a button action or
    ''' another reload is already running.
    ''' </summary>
    Private Sub cbo0_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo0.TextChanged

        Try

            If bBusy Then Exit Sub
            bBusy = True

            Cursor = Cursors.WaitCursor
            EditData()
            EnableCheckedFields()
            Cursor = Cursors.Default
            bBusy = False

        Catch ex As Exception
            Cursor = Cursors.Default
            bBusy = False
        End Try

    End Sub

End Class
