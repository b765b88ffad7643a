' Loads the payroll pay-period and salary-year settings into this form's controls and writes the
' chosen payroll options back as keyed settings. LoadCombo0 fills cbo1 with one entry per weekday,
' each ending in a day number that SaveData2 later cuts back out of the selected text, so the
' entry layout and that parsing must change together. LoadCombo1 fills cbo0 with the years stored
' in Salary Info, and ShowSalaryInfo2 reads the year chosen there to fill the rate and limit text
' boxes. SaveData2 stores each option through g_DataFunctionsDB.SaveCTF under a fixed key such as
' SALOPT, OPT0, DAY0, GROSS or NET.
#Region "Imports"

Imports System.Data.SqlClient
Imports System.Math
Imports System.Drawing.Printing

#End Region

Partial Public Class frmFinancialOptions
    Inherits System.Windows.Forms.Form

#Region "Form"

#End Region

#Region "ComboLoad"

    ''' <summary>
    ''' Fills cbo1 with the seven weekdays, starting at the system's first day of the week and
    ''' wrapping round, so the list order follows the local week while each entry keeps a fixed day
    ''' number.
    ''' </summary>
    Private Sub LoadCombo0()
        'loads time period information by date ranges

        Dim nPos As Integer
        Dim nStartDay As Short
        Dim nCurWeekday As Short
        Dim nSysDay As Short
        Dim strLoad As String

        ' The Catch below is empty, so any exception ends the load silently and leaves cbo1
        ' holding only the entries added so far.
        Try
            ' Today's weekday counted with Sunday as 1, so the value runs from 1 to 7.
            nCurWeekday = Weekday(Today.ToShortDateString, vbSunday)
            ' Today's weekday counted from the system's own first day of the week, also 1 to 7.
            nSysDay = Weekday(Today.ToShortDateString, vbUseSystemDayOfWeek)
            ' Combines the two counts into the system's first weekday in Sunday-based numbering.
            ' Example: the system week starts Monday and today is Wednesday, so nCurWeekday = 4
            ' and nSysDay = 3; 8 - 3 + 4 = 9, wrapped to 2, which selects the Monday case. When
            ' the system week starts on Sunday both counts match, the sum is 8 and it wraps to 1.
            nStartDay = 8 - nSysDay + nCurWeekday
            ' The sum runs from 2 to 14; taking 7 off anything above 7 brings it into 1 to 7, one
            ' Case per value.
            If nStartDay > 7 Then
                nStartDay = nStartDay - 7
            End If

            ' Each case adds the same seven pairs in rotated order, message 255 with day number 0,
            ' 256 with 1 and so on up to 261 with 6, beginning at the pair for nStartDay.
            Select Case nStartDay
                Case 1 'Sunday
                    strLoad = g_Messages.ShowMessage(255)
                    ' Entry layout is the message text, exactly 100 spaces, then the day number.
                    ' SaveData2 depends on this spacing to find the number at index 100 after
                    ' splitting on single spaces.
                    strLoad = strLoad & Space(100) & 0
                    cbo1.Items.Add(strLoad)
                    nPos = cbo1.SelectedIndex
                    strLoad = g_Messages.ShowMessage(256)
                    strLoad = strLoad & Space(100) & 1
                    cbo1.Items.Add(strLoad)
                    nPos = cbo1.SelectedIndex
                    strLoad = g_Messages.ShowMessage(257)
                    strLoad = strLoad & Space(100) & 2
                    cbo1.Items.Add(strLoad)
                    nPos = cbo1.SelectedIndex
                    strLoad = g_Messages.ShowMessage(258)
                    strLoad = strLoad & Space(100) & 3
                    cbo1.Items.Add(strLoad)
                    nPos = cbo1.SelectedIndex
                    strLoad = g_Messages.ShowMessage(259)
                    strLoad = strLoad & Space(100) & 4
                    cbo1.Items.Add(strLoad)
                    cbo1.SelectedValue = 5        'levels off the drop down
                    strLoad = g_Messages.ShowMessage(260)
                    strLoad = strLoad & Space(100) & 5
                    cbo1.Items.Add(strLoad)
                    nPos = cbo1.SelectedIndex
                    strLoad = g_Messages.ShowMessage(261)
                    strLoad = strLoad & Space(100) & 6
                    cbo1.Items.Add(strLoad)
                    nPos = cbo1.SelectedIndex
                Case 2 'Monday
                    strLoad = g_Messages.ShowMessage(256)
                    strLoad = strLoad & Space(100) & 1
                    cbo1.Items.Add(strLoad)
                    nPos = cbo1.SelectedIndex
                    strLoad = g_Messages.ShowMessage(257)
                    strLoad = strLoad & Space(100) & 2
                    cbo1.Items.Add(strLoad)
                    nPos = cbo1.SelectedIndex
                    strLoad = g_Messages.ShowMessage(258)
                    strLoad = strLoad & Space(100) & 3
                    cbo1.Items.Add(strLoad)
                    nPos = cbo1.SelectedIndex
                    strLoad = g_Messages.ShowMessage(259)
                    strLoad = strLoad & Space(100) & 4
                    cbo1.Items.Add(strLoad)
                    nPos = cbo1.SelectedIndex
                    strLoad = g_Messages.ShowMessage(260)
                    strLoad = strLoad & Space(100) & 5
                    cbo1.Items.Add(strLoad)
                    nPos = cbo1.SelectedIndex
                    strLoad = g_Messages.ShowMessage(261)
                    strLoad = strLoad & Space(100) & 6
                    cbo1.Items.Add(strLoad)
                    nPos = cbo1.SelectedIndex
                    strLoad = g_Messages.ShowMessage(255)
                    strLoad = strLoad & Space(100) & 0
                    cbo1.Items.Add(strLoad)
                    nPos = cbo1.SelectedIndex
                Case 3 'Tuesday
                    strLoad = g_Messages.ShowMessage(257)
                    strLoad = strLoad & Space(100) & 2
                    cbo1.Items.Add(strLoad)
                    nPos = cbo1.SelectedIndex
                    strLoad = g_Messages.ShowMessage(258)
                    strLoad = strLoad & Space(100) & 3
                    cbo1.Items.Add(strLoad)
                    nPos = cbo1.SelectedIndex
                    strLoad = g_Messages.ShowMessage(259)
                    strLoad = strLoad & Space(100) & 4
                    cbo1.Items.Add(strLoad)
                    nPos = cbo1.SelectedIndex
                    strLoad = g_Messages.ShowMessage(260)
                    strLoad = strLoad & Space(100) & 5
                    cbo1.Items.Add(strLoad)
                    nPos = cbo1.SelectedIndex
                    strLoad = g_Messages.ShowMessage(261)
                    strLoad = strLoad & Space(100) & 6
                    cbo1.Items.Add(strLoad)
                    nPos = cbo1.SelectedIndex
                    strLoad = g_Messages.ShowMessage(255)
                    strLoad = strLoad & Space(100) & 0
                    cbo1.Items.Add(strLoad)
                    nPos = cbo1.SelectedIndex
                    strLoad = g_Messages.ShowMessage(256)
                    strLoad = strLoad & Space(100) & 1
                    cbo1.Items.Add(strLoad)
                    nPos = cbo1.SelectedIndex
                Case 4 'Wednesday
                    strLoad = g_Messages.ShowMessage(258)
                    strLoad = strLoad & Space(100) & 3
                    cbo1.Items.Add(strLoad)
                    nPos = cbo1.SelectedIndex
                    strLoad = g_Messages.ShowMessage(259)
                    strLoad = strLoad & Space(100) & 4
                    cbo1.Items.Add(strLoad)
                    nPos = cbo1.SelectedIndex
                    strLoad = g_Messages.ShowMessage(260)
                    strLoad = strLoad & Space(100) & 5
                    cbo1.Items.Add(strLoad)
                    nPos = cbo1.SelectedIndex
                    strLoad = g_Messages.ShowMessage(261)
                    strLoad = strLoad & Space(100) & 6
                    cbo1.Items.Add(strLoad)
                    nPos = cbo1.SelectedIndex
                    strLoad = g_Messages.ShowMessage(255)
                    strLoad = strLoad & Space(100) & 0
                    cbo1.Items.Add(strLoad)
                    nPos = cbo1.SelectedIndex
                    strLoad = g_Messages.ShowMessage(256)
                    strLoad = strLoad & Space(100) & 1
                    cbo1.Items.Add(strLoad)
                    nPos = cbo1.SelectedIndex
                    strLoad = g_Messages.ShowMessage(257)
                    strLoad = strLoad & Space(100) & 2
                    cbo1.Items.Add(strLoad)
                    nPos = cbo1.SelectedIndex
                Case 5 'Thursday
                    strLoad = g_Messages.ShowMessage(259)
                    strLoad = strLoad & Space(100) & 4
                    cbo1.Items.Add(strLoad)
                    nPos = cbo1.SelectedIndex
                    strLoad = g_Messages.ShowMessage(260)
                    strLoad = strLoad & Space(100) & 5
                    cbo1.Items.Add(strLoad)
                    nPos = cbo1.SelectedIndex
                    strLoad = g_Messages.ShowMessage(261)
                    strLoad = strLoad & Space(100) & 6
                    cbo1.Items.Add(strLoad)
                    nPos = cbo1.SelectedIndex
                    strLoad = g_Messages.ShowMessage(255)
                    strLoad = strLoad & Space(100) & 0
                    cbo1.Items.Add(strLoad)
                    nPos = cbo1.SelectedIndex
                    strLoad = g_Messages.ShowMessage(256)
                    strLoad = strLoad & Space(100) & 1
                    cbo1.Items.Add(strLoad)
                    nPos = cbo1.SelectedIndex
                    strLoad = g_Messages.ShowMessage(257)
                    strLoad = strLoad & Space(100) & 2
                    cbo1.Items.Add(strLoad)
                    nPos = cbo1.SelectedIndex
                    strLoad = g_Messages.ShowMessage(258)
                    strLoad = strLoad & Space(100) & 3
                    cbo1.Items.Add(strLoad)
                    nPos = cbo1.SelectedIndex
                Case 6 'Friday
                    strLoad = g_Messages.ShowMessage(260)
                    strLoad = strLoad & Space(100) & 5
                    cbo1.Items.Add(strLoad)
                    nPos = cbo1.SelectedIndex
                    strLoad = g_Messages.ShowMessage(261)
                    strLoad = strLoad & Space(100) & 6
                    cbo1.Items.Add(strLoad)
                    nPos = cbo1.SelectedIndex
                    strLoad = g_Messages.ShowMessage(255)
                    strLoad = strLoad & Space(100) & 0
                    cbo1.Items.Add(strLoad)
                    nPos = cbo1.SelectedIndex
                    strLoad = g_Messages.ShowMessage(256)
                    strLoad = strLoad & Space(100) & 1
                    cbo1.Items.Add(strLoad)
                    nPos = cbo1.SelectedIndex
                    strLoad = g_Messages.ShowMessage(257)
                    strLoad = strLoad & Space(100) & 2
                    cbo1.Items.Add(strLoad)
                    nPos = cbo1.SelectedIndex
                    strLoad = g_Messages.ShowMessage(258)
                    strLoad = strLoad & Space(100) & 3
                    cbo1.Items.Add(strLoad)
                    nPos = cbo1.SelectedIndex
                    strLoad = g_Messages.ShowMessage(259)
                    strLoad = strLoad & Space(100) & 4
                    cbo1.Items.Add(strLoad)
                    nPos = cbo1.SelectedIndex
                Case 7 'Saturday
                    strLoad = g_Messages.ShowMessage(261)
                    strLoad = strLoad & Space(100) & 6
                    cbo1.Items.Add(strLoad)
                    nPos = cbo1.SelectedIndex
                    strLoad = g_Messages.ShowMessage(255)
                    strLoad = strLoad & Space(100) & 0
                    cbo1.Items.Add(strLoad)
                    nPos = cbo1.SelectedIndex
                    strLoad = g_Messages.ShowMessage(256)
                    strLoad = strLoad & Space(100) & 1
                    cbo1.Items.Add(strLoad)
                    nPos = cbo1.SelectedIndex
                    strLoad = g_Messages.ShowMessage(257)
                    strLoad = strLoad & Space(100) & 2
                    cbo1.Items.Add(strLoad)
                    nPos = cbo1.SelectedIndex
                    strLoad = g_Messages.ShowMessage(258)
                    strLoad = strLoad & Space(100) & 3
                    cbo1.Items.Add(strLoad)
                    nPos = cbo1.SelectedIndex
                    strLoad = g_Messages.ShowMessage(259)
                    strLoad = strLoad & Space(100) & 4
                    cbo1.Items.Add(strLoad)
                    nPos = cbo1.SelectedIndex
                    cbo1.SelectedValue = 5        'this levels off the drop down when there is a month in the past
                    strLoad = g_Messages.ShowMessage(260)
                    strLoad = strLoad & Space(100) & 5
                    cbo1.Items.Add(strLoad)
                    nPos = cbo1.SelectedIndex

            End Select
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Appends each year stored in Salary Info to cbo0; cbo0 is not cleared first, so calling this
    ''' again adds the same years a second time.
    ''' </summary>
    Private Sub LoadCombo1()
        Dim tmpView As New DataView
        Dim Sql As String
        Dim nPos As Short

        Dim i As Short
        Dim Year As String


        Try
            ' Sorting by Year in the query fixes the order in which the years appear in the
            ' drop-down.
            Sql = "SELECT [Salary Info].Nr, [Salary Info].Year From [Salary Info] ORDER BY [Salary Info].Year;"
            tmpView = BLLDF.ExecuteDataTable(1, Sql).DefaultView
            ' With no rows the loop body never runs and cbo0 stays as it was.
            For i = 0 To tmpView.Count - 1
                Dim r As DataRowView = tmpView.Item(i)
                If tmpView.Count > 0 Then
                    nPos = F.GVal(tmpView.Item(0)("Nr").ToString())             'this is the "principle key"
                    Year = F.GVal(tmpView.Item(i)("Year").ToString())           'this is the lst box text at current pos
                    cbo0.Items.Add(Year)
                End If
                r = Nothing
            Next i
        Catch ex As Exception
            ' Errors are shown to the user in a message box, and years after the failing row are
            ' not added.
            MsgBox(ex.Message)
        End Try


    End Sub

#End Region

#Region "Load"

    ''' <summary>
    ''' Shows the salary settings stored for the year picked in cbo0: looks up that year's Salary
    ''' Info row, copies its numbers into the text boxes, sets the bank payment check box and
    ''' account fields, and finally disables cmd0.
    ''' </summary>
    Private Sub ShowSalaryInfo2()

        Dim TmpView As New DataView
        Dim TmpView2 As New DataView
        Dim bAnswer As Boolean          'general purpose answer
        Dim nCC As Integer = 0
        Dim nBC As Integer = 0
        Dim nYear As Short

        Try
            ' F.GVal turns the combo text into a number; a result of 0, as when nothing is picked,
            ' skips the whole lookup, though cmd0 is still disabled below.
            nYear = F.GVal(cbo0.Text)
            If Not nYear = 0 Then
                ' Clears the legacy Err object's number before FindADORecord runs.
                Err.Number = 0
                ' The Boolean result gates everything below, and only row 0 of TmpView is read
                ' afterwards, so if several rows share a year the first one supplies the values.
                bAnswer = FindADORecord(0, 1, TmpView, "Salary Info", "Year", nYear, "", False)
                If bAnswer Then
                    txt7.Text = F.GVal(TmpView(0)("ABR Nr").ToString)
                    txt8.Text = F.GVal(TmpView(0)("SUVA Nr").ToString)
                    txt9.Text = F.GVal(TmpView(0)("KK Nr").ToString)
                    txt10.Text = F.GVal(TmpView(0)("AHV Age").ToString)
                    txt11.Text = F.GVal(TmpView(0)("Retirement Male").ToString)
                    txt12.Text = F.GVal(TmpView(0)("Retirement Female").ToString)
                    txt13.Text = F.GVal(TmpView(0)("ALV Premium EE").ToString)
                    txt14.Text = F.GVal(TmpView(0)("ALV Premium ER").ToString)
                    ' Salary ceilings use the "Standard" format, with grouped digits and two
                    ' decimals, while the premium rates below use "0.00"; both results still pass
                    ' through F.GVal before reaching the box.
                    txt15.Text = F.GVal(Format(TmpView(0)("ALV Max Salary"), "Standard"))
                    txt16.Text = F.GVal(TmpView(0)("ALV2 Premium EE").ToString)
                    txt17.Text = F.GVal(TmpView(0)("ALV2 Premium ER").ToString)
                    txt19.Text = F.GVal(Format(TmpView(0)("ALV2 Max Salary"), "Standard"))
                    txt20.Text = F.GVal(Format(TmpView(0)("AHV Premium EE"), "0.00"))
                    txt21.Text = F.GVal(Format(TmpView(0)("AHV Premium ER"), "0.00"))
                    txt22.Text = F.GVal(Format(TmpView(0)("AHV Max Salary"), "Standard"))
                    txt23.Text = F.GVal(Format(TmpView(0)("SUVA NBU Male"), "0.00"))
                    txt24.Text = F.GVal(Format(TmpView(0)("SUVA NBU Female"), "0.00"))
                    txt25.Text = F.GVal(Format(TmpView(0)("SUVA Max Salary"), "Standard"))
                    ' The Bank Payment value searched for depends on g_nDatabaseType: -1 when it
                    ' is 0, True otherwise. TmpView2 only supplies the found or not found answer.
                    If g_nDatabaseType = 0 Then
                        bAnswer = FindADORecord(0, 1, TmpView2, "Salary Info", "Bank Payment", -1, "", False)
                    Else
                        bAnswer = FindADORecord(0, 1, TmpView2, "Salary Info", "Bank Payment", True, "", False)
                    End If
                    ' The search above must succeed and the year's own Bank Payment must be
                    ' non-null and true; AndAlso stops before CBool when the field is DBNull,
                    ' which CBool cannot convert.
                    bAnswer = bAnswer AndAlso Not IsDBNull(TmpView(0)("Bank Payment")) AndAlso CBool(TmpView(0)("Bank Payment"))
                    ' Only when the year's own row has Bank Payment set is chk9 ticked and txt28
                    ' filled; otherwise chk9 and txt28 are cleared and txt26 gets the PC Nr
                    ' instead. In both branches the numbers come from the year's row in TmpView.
                    If bAnswer Then
                        ' txt26 is not touched in this branch, so it keeps whatever text it
                        ' already had.
                        chk9.Checked = True
                        nCC = F.GVal(TmpView(0)("BC Nr").ToString)              'this is the "principle key"
                        nBC = F.GVal(TmpView(0)("BranchID").ToString)              'this is the "principle key"
                        txt28.Text = F.GVal(TmpView(0)("BA Nr").ToString)
                    Else
                        chk9.Checked = False
                        txt28.Text = ""
                        txt26.Text = F.GVal(TmpView(0)("PC Nr").ToString)
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' Sits after the Try block, so cmd0 is disabled whether the load succeeded, failed or was
        ' skipped for year 0.
        cmd0.Enabled = False

    End Sub

#End Region

#Region "Save&Validate"

    ''' <summary>
    ''' Writes the pay-period choice and the four account combos as settings through SaveCTF.
    ''' Returns True only when every step runs without an exception; an exception is caught and the
    ''' function returns its default False. Each SaveCTF result in bAnswer is overwritten by the
    ''' next and does not affect the return value.
    ''' </summary>
    Public Function SaveData2() As Boolean

        Dim nFind As Short                  'found pos
        Dim bAnswer As Boolean          'general purpose answer
        Dim G() As String                   'general purpose array
        Dim nId As Integer
        Dim strData As String
        Dim strText As String

        Try
            ' opt4 and opt8 choose the period mode; if neither is checked no period key is
            ' written, though the account combos below are still saved.
            If opt4.Checked = True Then         'calendar year
                ' SALOPT "0" marks the calendar-year mode; opt5, opt6 or opt7 then sets OPT0 to 1,
                ' 2 or 3. If none of the three is checked only SALOPT is saved.
                bAnswer = g_DataFunctionsDB.SaveCTF("SALOPT", "0")
                If opt5.Checked = True Then         'monthly
                    bAnswer = g_DataFunctionsDB.SaveCTF("OPT0", "1")
                    ' An empty cbo1 skips DAY0 entirely, leaving the stored value as it was.
                    If Not cbo1.Text = "" Then
                        strText = cbo1.Text
                        nFind = InStr(strText, " ")
                        If nFind > 0 Then
                            ' Split on a single space treats each space as a separator, so a label
                            ' without spaces, 100 spaces and the day number give 101 pieces: the
                            ' label, 99 empty strings, then the number at index 100. Example: "X"
                            ' followed by 100 spaces and "3" yields G(100) = "3" and nId = 3. This
                            ' holds only while the label text itself contains no space.
                            G = Split(strText, " ")
                            ' The string piece is converted to Integer implicitly on assignment.
                            nId = G(100).ToString
                        End If
                        ' Format with no pattern writes the number as plain text, for example "3".
                        bAnswer = g_DataFunctionsDB.SaveCTF("DAY0", Format(nId))
                    End If
                ElseIf opt6.Checked = True Then         'bi-weekly
                    bAnswer = g_DataFunctionsDB.SaveCTF("OPT0", "2")
                    If Not cbo1.Text = "" Then
                        strText = cbo1.Text
                        nFind = InStr(strText, " ")
                        If nFind > 0 Then
                            G = Split(strText, " ")
                            ' The bi-weekly branch reads the weekday from cbo1 the same way as the
                            ' monthly one; only the OPT0 value differs.
                            nId = G(100).ToString
                        End If
                        bAnswer = g_DataFunctionsDB.SaveCTF("DAY0", Format(nId))
                    End If
                ElseIf opt7.Checked = True Then         'semi monthly
                    bAnswer = g_DataFunctionsDB.SaveCTF("OPT0", "3")
                    ' The semi-monthly day comes from NumUpDwn0, its Decimal value turned into a
                    ' string and trimmed; no cbo1 day is saved in this mode.
                    strData = Trim(NumUpDwn0.Value)
                    bAnswer = g_DataFunctionsDB.SaveCTF("DATE0", strData)
                End If
            ElseIf opt8.Checked Then     'manual
                ' Manual mode saves SALOPT "4" together with the two month values from NumUpDwn1
                ' and NumUpDwn2 under FIRST1 and SECOND.
                bAnswer = g_DataFunctionsDB.SaveCTF("SALOPT", "4")
                strData = Trim(NumUpDwn1.Value)
                bAnswer = g_DataFunctionsDB.SaveCTF("FIRST1", strData)              'num updwn 1 is the first month...even if there's only 1 month updwn1 % updwn2 will both equal 1
                strData = Trim(NumUpDwn2.Value)
                bAnswer = g_DataFunctionsDB.SaveCTF("SECOND", strData)              'num updwn 2 is the second month
            End If
            ' cbo2 through cbo5 hold entries whose first space-separated token is a number; G(0)
            ' takes that token, and an empty combo saves an empty string under its key instead.
            If Not cbo2.Text = "" Then
                strText = cbo2.Text
                nFind = InStr(strText, " ")
                If nFind > 0 Then
                    G = Split(strText, " ")
                    ' If the text has no space, nId is not reassigned and keeps the value left by
                    ' an earlier block, 0 at first, and that value is what gets saved.
                    nId = G(0).ToString
                End If
                bAnswer = g_DataFunctionsDB.SaveCTF("GROSS", Format(nId))
            Else
                bAnswer = g_DataFunctionsDB.SaveCTF("GROSS", "")    'can be null
            End If
            If Not cbo3.Text = "" Then
                strText = cbo3.Text
                nFind = InStr(strText, " ")
                If nFind > 0 Then
                    G = Split(strText, " ")
                    nId = G(0).ToString
                End If
                bAnswer = g_DataFunctionsDB.SaveCTF("DEDUCT", Format(nId))      'deducts are added to nets nets are only updated at payroll
            Else
                bAnswer = g_DataFunctionsDB.SaveCTF("DEDUCT", "")
            End If
            If Not cbo4.Text = "" Then
                strText = cbo4.Text
                nFind = InStr(strText, " ")
                If nFind > 0 Then
                    G = Split(strText, " ")
                    nId = G(0).ToString
                End If
                bAnswer = g_DataFunctionsDB.SaveCTF("ADD", Format(nId))
            Else
                bAnswer = g_DataFunctionsDB.SaveCTF("ADD", "")
            End If
            If Not cbo5.Text = "" Then
                strText = cbo5.Text
                nFind = InStr(strText, " ")
                If nFind > 0 Then
                    G = Split(strText, " ")
                    nId = G(0).ToString
                End If
                bAnswer = g_DataFunctionsDB.SaveCTF("NET", Format(nId))
            Else
                bAnswer = g_DataFunctionsDB.SaveCTF("NET", "")  'can be null
            End If
            ' SALGRP follows cbo5 alone: empty when no NET entry is chosen, "0" otherwise.
            If cbo5.Text = "" Then
                bAnswer = g_DataFunctionsDB.SaveCTF("SALGRP", "")
            Else
                bAnswer = g_DataFunctionsDB.SaveCTF("SALGRP", "0")
            End If
            ' Reached only when none of the steps above threw an exception.
            SaveData2 = True

        Catch ex As Exception
        End Try


    End Function

#End Region

End Class
