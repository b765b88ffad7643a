' Keeps four salary-type combo boxes in step with stored settings and reads and writes the ESR
' settings of the current company. LoadCbo selects the combo items whose leading code matches the
' GROSS, DEDUCT, ADD and NET values from GetCTF; that selection raises the SelectedIndexChanged
' handlers, which look the code up in "Salary Types" and show its description in the matching lkp
' label. SaveESROption refreshes account lookups, saves counters, then writes either the full ESR
' settings or only the disabled flag. DisplayPassed reads the same MLB001 fields and ESR04–ESR08
' values back into the controls. The form-level arrWhere and arrField are rebuilt before each
' update.
Option Strict Off
Option Explicit On

Imports melraNo.innGlobal
Imports System.Data.SqlClient
Imports mRTF = System.Windows.Forms.RichTextBoxStreamType
Imports VB = Microsoft.VisualBasic
Imports ixleNia.innDatabase
Imports System.Data.OleDb
Imports quanoNex
Imports quanoNex.DateSetting

Partial Public Class frmFinancialOptions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each combo item is expected to read "code description". For an item "12 Gross wage", Split
    ''' gives "12", so strvalue is 12; if GROSS is stored as "12", CDbl gives 12.0, the values
    ''' match, that index is selected and the loop stops. A stored "0" leaves the combo untouched.
    ''' An item with no space keeps the code parsed from the item before it.
    ''' </summary>
    Private Sub LoadCbo()
        Dim arrvalue() As String
        Dim strResult As String
        Dim strvalue As Integer
        Dim strvalue2 As Integer
        Dim strvalue3 As Integer
        Dim strvalue4 As Integer
        Dim strPos As Short
        Dim intI As Short
        Dim intJ As Short
        Dim intK As Short
        Dim intL As Short

        ' One Try covers all four blocks, so an item whose first word is not a number ends the
        ' whole method and later combos stay unselected.
        Try
            'first
            Dim strFirstgros As String = F.GVal(g_DataFunctionsDB.GetCTF("GROSS", ""))

            If strFirstgros <> "0" Then
                For intI = 0 To cbo2.Items.Count - 1
                    strResult = CType(cbo2.Items.Item(intI), String)
                    strPos = InStr(strResult, " ")
                    If strPos > 0 Then
                        arrvalue = Split(strResult, " ")
                        strvalue = CInt(arrvalue(0).ToString)
                    End If
                    If strvalue = CDbl(strFirstgros) Then
                        cbo2.SelectedIndex = intI
                        Exit For
                    End If
                Next
            End If

            'two
            strFirstgros = F.GVal(g_DataFunctionsDB.GetCTF("DEDUCT", ""))
            If strFirstgros <> "0" Then
                For intJ = 0 To cbo3.Items.Count - 1
                    strResult = CType(cbo3.Items.Item(intJ), String)
                    strPos = InStr(strResult, " ")
                    If strPos > 0 Then
                        arrvalue = Split(strResult, " ")
                        strvalue2 = CInt(arrvalue(0).ToString)
                    End If
                    If strvalue2 = CDbl(strFirstgros) Then
                        cbo3.SelectedIndex = intJ
                        Exit For
                    End If
                Next
            End If

            'three
            strFirstgros = F.GVal(g_DataFunctionsDB.GetCTF("ADD", ""))
            If strFirstgros <> "0" Then
                For intK = 0 To cbo4.Items.Count - 1
                    strResult = CType(cbo4.Items.Item(intK), String)
                    strPos = InStr(strResult, " ")
                    If strPos > 0 Then
                        arrvalue = Split(strResult, " ")
                        strvalue3 = CInt(arrvalue(0).ToString)
                    End If
                    If strvalue3 = CDbl(strFirstgros) Then
                        cbo4.SelectedIndex = intK
                        Exit For
                    End If
                Next
            End If

            'four
            strFirstgros = F.GVal(g_DataFunctionsDB.GetCTF("NET", ""))
            If strFirstgros <> "0" Then
                For intL = 0 To cbo5.Items.Count - 1
                    strResult = CType(cbo5.Items.Item(intL), String)
                    strPos = InStr(strResult, " ")
                    If strPos > 0 Then
                        arrvalue = Split(strResult, " ")
                        strvalue4 = CInt(arrvalue(0).ToString)
                    End If
                    If strvalue4 = CDbl(strFirstgros) Then
                        cbo5.SelectedIndex = intL
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Empties the item lists of all six combos; selections and lookup labels are not reset here.
    ''' </summary>
    Private Sub ClearCbo()
        Try
            cbo0.Items.Clear()
            cbo1.Items.Clear()
            cbo2.Items.Clear()
            cbo3.Items.Clear()
            cbo4.Items.Clear()
            cbo5.Items.Clear()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Also runs when LoadCbo sets SelectedIndex, so loading fills lkp2 and enables cmd0.
    ''' </summary>
    Private Sub cbo2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo2.SelectedIndexChanged
        Dim arrvalue() As String
        Dim rsSalType As New DataView
        Dim blnSalTypeOK As Boolean
        Dim lSal As Integer
        Dim strPos As Short
        Dim Str As String

        Try
            Str = Trim$(CStr(cbo2.SelectedItem))
            ' Without a space in the item, lSal stays 0 and the lookup searches for code "0".
            strPos = InStr(Str, " ")
            If strPos > 0 Then
                arrvalue = Split(Str, " ")
                lSal = CInt(arrvalue(0).ToString)
            End If
            ' FindADORecord fills rsSalType with the matching "Salary Types" rows; only the first
            ' row's "Description 1" is shown.
            blnSalTypeOK = FindADORecord(0, 1, rsSalType, "Salary Types", "Code", CStr(lSal), "", False)
            If blnSalTypeOK Then
                lkp2.Text = rsSalType.Item(0).Item("Description 1")

                ' cmd0 is enabled only when the code was found.
                cmd0.Enabled = True
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same parse and lookup as the cbo2 handler, writing the description into lkp3.
    ''' </summary>
    Private Sub cbo3_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo3.SelectedIndexChanged
        Dim arrvalue() As String
        Dim rsSalType As New DataView
        Dim blnSalTypeOK As Boolean
        Dim lSal As Integer
        Dim strPos As Short
        Dim Str As String

        Try
            Str = Trim$(CStr(cbo3.SelectedItem))
            strPos = InStr(Str, " ")
            If strPos > 0 Then
                arrvalue = Split(Str, " ")
                lSal = CInt(arrvalue(0).ToString)
            End If
            blnSalTypeOK = FindADORecord(0, 1, rsSalType, "Salary Types", "Code", CStr(lSal), "", False)
            If blnSalTypeOK Then
                lkp3.Text = rsSalType.Item(0).Item("Description 1")

                cmd0.Enabled = True
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same parse and lookup as the cbo2 handler, writing the description into lkp4.
    ''' </summary>
    Private Sub cbo4_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo4.SelectedIndexChanged
        Dim arrvalue() As String
        Dim rsSalType As New DataView
        Dim blnSalTypeOK As Boolean
        Dim lSal As Integer
        Dim strPos As Short
        Dim Str As String

        Try
            Str = Trim$(CStr(cbo4.SelectedItem))
            strPos = InStr(Str, " ")
            If strPos > 0 Then
                arrvalue = Split(Str, " ")
                lSal = CInt(arrvalue(0).ToString)
            End If
            blnSalTypeOK = FindADORecord(0, 1, rsSalType, "Salary Types", "Code", CStr(lSal), "", False)
            If blnSalTypeOK Then
                lkp4.Text = rsSalType.Item(0).Item("Description 1")

                cmd0.Enabled = True
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same parse and lookup, writing into lkp5.
    ''' </summary>
    Private Sub cbo5_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo5.SelectedIndexChanged
        Dim arrvalue() As String
        Dim rsSalType As New DataView
        Dim blnSalTypeOK As Boolean
        Dim lSal As Integer
        Dim strPos As Short
        Dim Str As String

        Try
            Str = Trim$(CStr(cbo5.SelectedItem))
            strPos = InStr(Str, " ")
            If strPos > 0 Then
                arrvalue = Split(Str, " ")
                lSal = CInt(arrvalue(0).ToString)
            End If
            blnSalTypeOK = FindADORecord(0, 1, rsSalType, "Salary Types", "Code", CStr(lSal), "", False)
            ' Unlike the other three handlers, cmd0 is enabled here even when the code is not
            ' found.
            cmd0.Enabled = True
            If blnSalTypeOK Then
                lkp5.Text = rsSalType.Item(0).Item("Description 1")

                cmd0.Enabled = True
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Any change to the three numeric spinners enables cmd0.
    ''' </summary>
    Private Sub NumUpDwn0_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumUpDwn0.ValueChanged, NumUpDwn1.ValueChanged, NumUpDwn2.ValueChanged
        Try
            cmd0.Enabled = True
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Shared by cbo1 to cbo5. It enables cmd0 on any value change, including those made by
    ''' LoadCbo.
    ''' </summary>
    Private Sub cbo2_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo1.SelectedValueChanged, cbo2.SelectedValueChanged, cbo3.SelectedValueChanged, cbo4.SelectedValueChanged, cbo5.SelectedValueChanged
        Try
            cmd0.Enabled = True
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Changing cbo0 calls ShowSalaryInfo2; any exception it raises is swallowed.
    ''' </summary>
    Private Sub cbo0_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbo0.SelectedIndexChanged
        Try
            ShowSalaryInfo2()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' One shared handler for the listed option buttons and check boxes. Any change to them enables
    ''' cmd0.
    ''' </summary>
    Private Sub opt0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt0.CheckedChanged, opt1.CheckedChanged, opt2.CheckedChanged, opt9.CheckedChanged, opt10.CheckedChanged, opt11.CheckedChanged, opt12.CheckedChanged, opt4.CheckedChanged,
 chk0.CheckedChanged, chk1.CheckedChanged, chk2.CheckedChanged, chk3.CheckedChanged, chk4.CheckedChanged, chk5.CheckedChanged, chk6.CheckedChanged, chk7.CheckedChanged, chk14.CheckedChanged, chk21.CheckedChanged, chk53.CheckedChanged, chk54.CheckedChanged, chk57.CheckedChanged, chk8.CheckedChanged
        Try
            cmd0.Enabled = True
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns True once every step runs without an exception. That includes the case where
    ''' ValidateData fails and SaveDataESR is skipped, so False means only that an exception
    ''' occurred.
    ''' </summary>
    Private Function SaveESROption() As Boolean

        Try
            ' ShowAllLookUps runs before anything is saved, so tagged account labels are refreshed
            ' first.
            ShowAllLookUps()
            SaveCounters()
            ' chk10 picks the path: checked writes all ESR fields and CTF values, unchecked only
            ' clears CpyEnableESR.
            Select Case chk10.Checked
                Case True
                    If ValidateData() = True Then SaveDataESR()
                Case False
                    savedataESR2()
            End Select
            SaveESROption = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Runs only when lblOption.Text evaluates to 0. Of j from 34 to 39, only 37, 38 and 39 call
    ''' ShowAccountNr. They pair txt37..txt39 with Label36..Label38, because the label number is j -
    ''' 1.
    ''' </summary>
    Private Sub ShowAllLookUps()
        Dim blnSucces As Boolean
        Dim j As Integer
        Dim x As Integer
        Dim accountid As String = String.Empty
        Try
            If F.GVal(lblOption.Text) = 0 Then
                For j = 34 To 39
                    If j = 34 Then
                        accountid = txt36.Text
                    ElseIf j = 37 Or j = 38 Or j = 39 Then
                        accountid = grp19.Controls("txt" & j).Text
                    End If
                    Select Case j
                        Case 36
                            If F.GVal(lkpInfo1.Tag) Then
                            End If
                        Case 37, 38, 39
                            x = j - 1
                            ' A nonzero label Tag marks an account to refresh. Resetting it to 0
                            ' afterwards means the label is refreshed once, until something sets
                            ' the Tag again.
                            If F.GVal(grp19.Controls("Label" & CStr(x)).Tag) Then
                                blnSucces = ShowAccountNr(grp19.Controls("txt" & j), grp19.Controls("Label" & CStr(x)), accountid, True, "", globalvars.g_sCompanyCurrency, 1)
                                grp19.Controls("Label" & CStr(x)).Tag = 0
                            End If
                    End Select
                Next j
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes the ESR settings to the company's MLB001 row and saves the counter, fee and account
    ''' values through SaveCTF. The CTF values are saved even when no company row is found.
    ''' </summary>
    Private Sub SaveDataESR()
        Dim lESR04 As Integer
        Dim lResult As Integer
        Dim fESR05 As Double
        Dim fval05 As Double
        Dim ESR05 As Double
        Dim blnFound As Boolean
        Dim rsCust As DataView
        Dim i As Integer
        Dim Str As String
        Dim utfield As CreateutField = Nothing
        Dim strBESR As Integer

        Try
            rsCust = New DataView
            ' Finds the company row by Cpynum; the update below runs only when that row exists.
            blnFound = FindADORecord(0, 0, rsCust, "MLB001", "Cpynum", CStr(globalvars.g_lCompanyNr), "", False)
            arrWhere = Nothing
            ' arrWhere is reduced to one condition, "Cpynum = <company number>", which limits
            ' UpdateData to this company.
            ReDim Preserve arrWhere(0)
            '** Cpynum
            arrWhere(0).Name = "Cpynum"
            arrWhere(0).Value = " = " & globalvars.g_lCompanyNr & ""

            utfield = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

            If blnFound Then
                Str = Trim(txt32.Text)
                ' CInt of a checked box gives -1 and of an unchecked one gives 0. The value is
                ' stored as the flag and tested as a condition below.
                strBESR = CInt(chk12.Checked)
                utfield.SetSQLFields("CpyEnableESR", True, eFType.BooleanFieldType)
                utfield.SetSQLFields("Cpyvesrnr", Str, eFType.CharFieldType)
                utfield.SetSQLFields("Cpybesr", strBESR, eFType.BooleanFieldType)

                utfield.SetSQLFields("Cpyvesr5digit", chk11.Checked, eFType.BooleanFieldType)

                ' CpyTNNr and CpyBankBC are written only when chk12 is checked; otherwise their
                ' stored values are left as they are.
                If strBESR Then
                    utfield.SetSQLFields("CpyTNNr", F.GVal(txt33.Text), 0)
                    utfield.SetSQLFields("CpyBankBC", txt36.Text, 1)
                End If
                utfield.SetSQLFields("CpyESRP", chk13.Checked, eFType.BooleanFieldType)

                arrField = Nothing
                arrField = utfield.GetSQLFields
                BLLDF.UpdateData(0, arrField, "MLB001", arrWhere)
            End If

            ' txt35 is stored under ESR04 as a whole number.
            lESR04 = F.GVal(txt35.Text)
            lResult = CInt(g_DataFunctionsDB.SaveCTF("ESR04", Format(lESR04, "")))

            fESR05 = g_DataFunctions.GetRoundVal(g_DataFunctions.GetValue(txt34.Text, False))
            ' The fee is stored as a whole number of hundredths, so 2.35 becomes 235. Math.Round
            ' then takes the nearest whole number.
            fval05 = fESR05 * 100
            ' With no rounding mode given, Math.Round rounds an exact half to the nearest even
            ' number.
            ESR05 = Math.Round(fval05)

            lResult = CInt(g_DataFunctionsDB.SaveCTF("ESR05", Format(ESR05, "")))

            ' Key names come from i - 31: txt37 goes to ESR06, txt38 to ESR07 and txt39 to ESR08.
            For i = 37 To 39
                Str = grp19.Controls("txt" & i).Text
                lResult = CInt(g_DataFunctionsDB.SaveCTF("ESR0" & Format(i - 31, ""), Str))
            Next

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' chkLoad works as a trigger. It unchecks itself before calling DisplayPassed, so the event
    ''' raised by the reset sees False and does nothing.
    ''' </summary>
    Private Sub chkLoad_CheckedChanged(sender As Object, e As EventArgs) Handles chkLoad.CheckedChanged
        If chkLoad.Checked = True Then
            chkLoad.Checked = False
            DisplayPassed()
        End If
    End Sub
    ''' <summary>
    ''' Reloads the ESR settings into the form after ClearForm. Controls are only set when the
    ''' stored value is true, non-empty or nonzero, and chk10 is only ever unchecked here.
    ''' </summary>
    Private Sub DisplayPassed()
        Dim strSesr44 As String
        Dim lESR04 As Integer
        Dim blnYes As Boolean
        Dim i As Integer
        Dim bBesr As Integer
        Dim fESR05 As Double
        Dim fP As Double
        Dim blnFound As Boolean
        Dim rsCust As DataView
        Dim lCust As Long
        Try
            ClearForm()
            rsCust = New DataView
            blnFound = FindADORecord(0, 0, rsCust, "MLB001", "Cpynum", CStr(globalvars.g_lCompanyNr), "", False)
            ' All MLB001 fields below come from the first row found for the current company
            ' number.
            If blnFound Then
                blnYes = CBool(rsCust.Item(0).Item("CpyEnableESR"))
                If Not blnYes Then
                    chk10.Checked = False
                End If
                blnYes = CType(rsCust.Item(0).Item("Cpyvesr5digit"), Boolean)
                If blnYes Then
                    chk11.Checked = True
                End If
                strSesr44 = rsCust.Item(0).Item("Cpyvesrnr").ToString
                If strSesr44 <> "" Then
                    txt32.Text = strSesr44
                End If

                ' Cpybesr is read as an integer, and any nonzero value counts as set. Only then
                ' are CpyTNNr and CpyBankBC loaded.
                bBesr = CInt(rsCust.Item(0).Item("Cpybesr"))
                If bBesr Then
                    chk12.Checked = True
                End If
                blnYes = CType(rsCust.Item(0).Item("CpyESRP"), Boolean)
                If blnYes Then
                    chk13.Checked = True
                End If
                If bBesr Then
                    lCust = F.GVal(rsCust.Item(0).Item("CpyTNNr").ToString)
                    ' A participant number of 0 leaves txt33 as ClearForm left it.
                    If lCust <> 0 Then
                        txt33.Text = CStr(lCust)
                    End If

                    strSesr44 = rsCust.Item(0).Item("CpyBankBC").ToString

                    If F.Length(strSesr44) <> 0 Then
                        txt36.Text = strSesr44
                    End If
                End If

            End If
            'get totals
            lESR04 = F.GVal(g_DataFunctionsDB.GetCTF("ESR04", "0"))
            txt35.Text = CStr(lESR04)

            fESR05 = F.GVal(g_DataFunctionsDB.GetCTF("ESR05", "0"))
            ' ESR05 holds hundredths, so a stored 235 shows as "2.35" and 5 shows as "0.05".
            fP = fESR05 / 100
            txt34.Text = Format(fP, "#0.00")
            ' Reads ESR06 to ESR08 back into txt37..txt39. The expression "Label" & i - 1
            ' subtracts before concatenating, so i = 37 pairs with Label36.
            For i = 37 To 39
                strSesr44 = g_DataFunctionsDB.GetCTF("ESR0" & Format(i - 31, ""), "")

                If strSesr44 <> "" Then
                    blnYes = ShowAccountNr(grp19.Controls("txt" & i), grp19.Controls("Label" & i - 1), strSesr44, True, "", globalvars.g_sCompanyCurrency, 1)
                End If
            Next
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Used when chk10 is unchecked. It only sets CpyEnableESR to False on the company row, leaving
    ''' the other ESR columns and CTF values unchanged.
    ''' </summary>
    Private Sub savedataESR2()
        Dim blnFound As Boolean
        Dim rsCust As DataView
        Dim utfield As CreateutField = Nothing
        Try

            rsCust = New DataView
            blnFound = FindADORecord(0, 0, rsCust, "MLB001", "Cpynum", CStr(globalvars.g_lCompanyNr), "", False)
            ' arrWhere is rebuilt the same way as in SaveDataESR, so the update applies to the
            ' current company only.
            arrWhere = Nothing
            ReDim Preserve arrWhere(0)
            '** Cpynum
            arrWhere(0).Name = "Cpynum"
            arrWhere(0).Value = " = " & globalvars.g_lCompanyNr & ""
            utfield = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
            If blnFound Then

                utfield.SetSQLFields("CpyEnableESR", False, eFType.BooleanFieldType)

                arrField = Nothing
                arrField = utfield.GetSQLFields
                BLLDF.UpdateData(0, arrField, "MLB001", arrWhere)
            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Shared by lkp6 to lkp9. ViewID comes from F.GVal of the clicked control's name. lkp6 maps to
    ''' lookup index 8 (txt36), and lkp7, lkp8 and lkp9 map to 37, 38 and 39.
    ''' </summary>
    Private Sub lkp6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lkp6.Click, lkp7.Click, lkp8.Click, lkp9.Click
        Dim ViewID As Short
        Dim lookIndex As Integer
        Try
            Me.Cursor = Cursors.WaitCursor

            ViewID = F.GVal(sender.name)
            Select Case ViewID
                Case 6
                    lookIndex = 8
                Case 7, 8, 9
                    lookIndex = ViewID + 30
                Case Else
                    ' Leaving inside the Try still runs the Finally block, so the cursor is
                    ' restored.
                    Exit Sub
            End Select
            ShowLookUpSal(lookIndex)
            If ViewID = 6 Then
                txt36.Focus()
            Else
                ' After the lookup, focus returns to the text box that was looked up.
                grp19.Controls("txt" & lookIndex).Focus()
            End If
        Catch ex As Exception
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Maps a text-box number to a lookup index: 36 becomes 8, 37 to 39 are used as they are, and
    ''' any other value does nothing.
    ''' </summary>
    Private Sub LookupCust2(ByVal Index As Short)
        Dim lookIndex As Integer
        Try
            Me.Cursor = Cursors.WaitCursor
            Select Case Index
                Case 36
                    lookIndex = 8
                Case 37, 38, 39
                    lookIndex = Index
                Case Else
                    Exit Sub
            End Select
            ShowLookUpSal(lookIndex)
            If Index = 36 Then
                txt36.Focus()
            Else
                grp19.Controls("txt" & lookIndex).Focus()
            End If
        Catch ex As Exception
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Index 8 reads txt36 but takes no further action. For 37 to 39 it opens LookUpAccounts with
    ''' the current text and shows the chosen account through ShowAccountNr in txt&lt;Index&gt; and
    ''' Label&lt;Index - 1&gt;.
    ''' </summary>
    Private Sub ShowLookUpSal(ByVal Index As Integer)
        Dim blnSucces As Boolean
        Dim accountid As String
        Dim Sup As String
        Try
            If Index = 8 Then
                accountid = txt36.Text
            Else
                accountid = grp19.Controls("txt" & Index).Text
            End If
            Select Case Index

                Case 8
                ' 37 and 39 pass the filter argument "1234", while 38 passes "3124".
                Case 37, 39
                    Sup = LookUpAccounts(accountid, "1234", "", 1)
                    ' An empty result from LookUpAccounts means no account was chosen, and the
                    ' text box and label stay unchanged.
                    If Sup <> "" Then
                        blnSucces = ShowAccountNr(grp19.Controls("txt" & Index), grp19.Controls("Label" & CStr(Index - 1)), Sup, True, "", globalvars.g_sCompanyCurrency, 1)
                    End If
                Case 38
                    Sup = LookUpAccounts(accountid, "3124", "", 1)
                    If Sup <> "" Then
                        blnSucces = ShowAccountNr(grp19.Controls("txt" & Index), grp19.Controls("Label" & CStr(Index - 1)), Sup, True, "", globalvars.g_sCompanyCurrency, 1)
                    End If

            End Select
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Queries AccessRight for the current user with the right code in strAccess. Neither result
    ''' triggers any further action.
    ''' </summary>
    Private Sub cmd8_Click(sender As Object, e As EventArgs) Handles cmd8.Click
        Dim strAccess As String = String.Empty
        Try
            strAccess = "5.40.03.000"
            If g_DataEx.AccessRight(globalvars.g_lUserNr, strAccess, -1, 0) Then

            End If

        Catch ex As Exception
        End Try

    End Sub
End Class
