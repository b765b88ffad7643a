' Event handlers and helpers for a financial-options form that keep lookup textboxes, their
' description labels and counter fields in step. Editing a box blanks its paired description label
' and sets the label's Tag to "-1". The matching LostFocus handler then validates the value
' through ShowAccountNr or a similar lookup, but only while that Tag is nonzero; F4 or a lookup
' button opens the same lookups on demand. A value obtained from the sender's name picks the case,
' and paired controls are found by arithmetic on it through Controls collections. ShowCounters,
' ShowCountersAP and SaveCounters read, seed and write counter rows in the MLCTF table, while most
' handlers ignore exceptions silently.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.Math
Imports wellatia.inntact
Imports wellatia.components
Imports wellatia.vallaTro
Imports wellatia.inntact.Standard
Partial Public Class frmFinancialOptions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles chk10 through chk13; the value derived from the sender's name selects the branch,
    ''' and no case matches chk13, so its changes have no effect here.
    ''' </summary>
    Private Sub chk10_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chk11.CheckedChanged, chk13.CheckedChanged, chk12.CheckedChanged, chk10.CheckedChanged
        Dim bFlag As Boolean
        Dim nIndex As Short

        Try
            nIndex = F.GVal(eventSender.name)
            bFlag = CType(eventSender, CheckBox).Checked

            Select Case nIndex
                Case 10
                    ' chk10 is the master switch: SetForm enables or disables the whole numbering
                    ' and default-account area together.
                    SetForm(bFlag)

                Case 12 'enable/disable all Default Accounts
                    ' grp18 stays enabled only when both chk10 and chk12 are checked; SetForm
                    ' applies the same rule from the chk10 side, so toggling either box keeps this
                    ' invariant.
                    grp18.Enabled = (bFlag And chk10.Checked)

                Case 11 'do we use alphanumeric Customer numbering?
                    If bFlag Then
                        ' Checked gives a 5-character limit and Tag "11"; unchecked gives 11
                        ' characters and Tag "80-9-".
                        txt32.MaxLength = 5
                        txt32.Tag = "11"
                    Else
                        txt32.MaxLength = 11
                        txt32.Tag = "80-9-"
                    End If
                    ' Clearing the entry keeps a value typed under the old limit from staying in
                    ' the box, since MaxLength does not trim existing text; the clear also fires
                    ' txt32_TextChanged, which enables cmd0.
                    txt32.Text = ""
                    txt32.Focus()
            End Select
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Enables or disables the numbering inputs and the groups grp16 to grp19 as one unit. grp18
    ''' additionally needs chk12, and chk11 follows the flag, so the alphanumeric choice cannot
    ''' change while the area is off.
    ''' </summary>
    Private Sub SetForm(ByVal bFlag As Boolean)
        Try
            lkpInfo1.Enabled = bFlag
            txt32.Enabled = bFlag
            txt33.Enabled = bFlag
            txt36.Enabled = bFlag

            grp16.Enabled = bFlag
            grp17.Enabled = bFlag
            grp18.Enabled = (bFlag And chk12.Checked)
            grp19.Enabled = bFlag
            chk11.Enabled = bFlag

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' F4 in txt36 to txt39 opens the customer lookup for that box, identified by the value derived
    ''' from the box's name.
    ''' </summary>
    Private Sub txt36_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txt36.KeyDown, txt39.KeyDown, txt38.KeyDown, txt37.KeyDown
        Dim nIndex As Short

        Try

            If eventArgs.KeyCode = System.Windows.Forms.Keys.F4 Then
                nIndex = F.GVal(CType(eventSender, TextBox).Name.ToString)
                LookupCust2(nIndex)
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Only boxes 36 to 39 act on focus loss; txt32 to txt35 fall through the Select.
    ''' </summary>
    Private Sub txt32_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt35.LostFocus, txt34.LostFocus, txt32.LostFocus, txt36.LostFocus, txt33.LostFocus, txt39.LostFocus, txt38.LostFocus, txt37.LostFocus

        Dim bDoLookup As Boolean
        Dim i As Integer
        Dim nIndex As Short
        Dim sNo As String

        Try
            nIndex = F.GVal(eventSender.name)

            Select Case nIndex
                Case 36 To 39
                    If nIndex = 36 Then
                        sNo = txt36.Text
                    Else
                        ' txt37 to txt39 are reached through grp19's Controls by name.
                        sNo = grp19.Controls("txt" & nIndex).Text
                    End If
                    Select Case nIndex
                        Case 36 'check value
                            If F.GVal(lkpInfo1.Tag) Then
                            End If
                        Case 37, 38, 39
                            ' Each box pairs with the label one number lower, e.g. txt38 with
                            ' Label37.
                            i = nIndex - 1
                            ' A nonzero Tag means the text changed since the last validation,
                            ' because txt32_TextChanged sets "-1". Only then is the account looked
                            ' up against the company currency.
                            If F.GVal(grp19.Controls("Label" & i).Tag) Then
                                bDoLookup = ShowAccountNr(grp19.Controls("txt" & nIndex), grp19.Controls("Label" & i), sNo, True, "", CType(globalvars, ixleNia.innDatabase).g_sCompanyCurrency, 1)
                                ' Resetting the Tag to 0 stops a later focus loss without edits
                                ' from repeating the lookup.
                                grp19.Controls("Label" & i).Tag = 0
                            End If
                    End Select

            End Select
        Catch ex As Exception

        End Try

    End Sub

    Private Sub txt32_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt35.TextChanged, txt34.TextChanged, txt32.TextChanged, txt36.TextChanged, txt33.TextChanged, txt39.TextChanged, txt38.TextChanged, txt37.TextChanged
        Dim nIndex As Short
        Dim i As Integer

        Try
            nIndex = F.GVal(eventSender.name)
            ' Any edit in these boxes enables cmd0, which ClearForm disables again.
            cmd0.Enabled = True

            Select Case nIndex
                Case 36
                    ' Editing txt36 marks lkpInfo1 as needing validation and blanks the three
                    ' lookup labels in grp18, lkpInfo1 to lkpInfo3.
                    lkpInfo1.Tag = "-1"
                    For i = 1 To 3
                        grp18.Controls("lkpInfo" & i).Text = ""
                    Next i

                Case 37 To 39
                    ' For txt37 to txt39 the paired label (e.g. txt39 with Label38) is flagged
                    ' "-1" and blanked, so its stale description disappears until txt32_LostFocus
                    ' looks it up again.
                    grp19.Controls("Label" & nIndex - 1).Tag = "-1"
                    grp19.Controls("Label" & nIndex - 1).Text = ""

            End Select

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Loads the four counters shown in txt40 to txt43 on tbp9 from m_dvClone, creating any missing
    ''' counter row.
    ''' </summary>
    Private Sub ShowCounters()
        Dim strSQL As String
        Dim nIndex As Integer
        Dim sCode As String
        Dim oCreateField As quanoNex.CreateutField = Nothing

        Try
            For nIndex = 40 To 43
                ' Code is "CNTR0" plus nIndex - 36, so txt40 shows CNTR04 and txt43 shows CNTR07.
                sCode = "CNTR0" & VB.Format(nIndex - 36)
                strSQL = "Code=" & "'" & sCode & "'"
                ' The filter replaces any earlier RowFilter on m_dvClone and stays set to the last
                ' code after the loop.
                m_dvClone.RowFilter = strSQL

                If m_dvClone.Count > 0 And (Err.Number = 0 Or Err.Number = 3021) Then
                    tbp9.Controls("txt" & nIndex).Text = F.GVal(VB.Format(m_dvClone(0)("Text"), "{0}"))
                Else
                    ' With no row for the code, a row with Text "1" is inserted into MLCTF and the
                    ' box shows 1, so a missing counter starts at 1.
                    oCreateField = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                    oCreateField.SetSQLFields("Code", sCode, 1)
                    oCreateField.SetSQLFields("Text", "1", 1)

                    arrField = Nothing
                    arrField = oCreateField.GetSQLFields
                    BLLDF.AddData(1, arrField, "MLCTF")
                    tbp9.Controls("txt" & nIndex).Text = "1"
                End If
            Next

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same read-or-seed pattern for four further counters, stored in MLCTF and shown in txt81 to
    ''' txt84 on tbp13.
    ''' </summary>
    Private Sub ShowCountersAP()
        Dim rsMLCTF As DataView = New DataView
        Dim bFound As Boolean
        Dim nIndex As Integer
        Dim sCode As String
        Dim oCreateField As quanoNex.CreateutField

        Try
            'counters from MLCTF File

            For nIndex = 0 To 3
                ' The code is built from nIndex + 13, i.e. 13 to 16, and the box is txt(nIndex +
                ' 81), so nIndex 0 pairs with txt81 and nIndex 3 with txt84.
                sCode = "CNTR" & F.Right("00" & VB.Format(nIndex + 13), 2)
                ' rsMLCTF receives the found rows; the Text of its first row fills the box.
                bFound = FindADORecord(0, 1, rsMLCTF, "MLCTF", "Code", "::" & sCode, "", False)
                If bFound Then
                    tbp13.Controls("txt" & nIndex + 81).Text = F.GVal(rsMLCTF(0)("Text").ToString)
                Else
                    oCreateField = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                    oCreateField.SetSQLFields("Code", sCode, 1)
                    oCreateField.SetSQLFields("Text", "1", 1)

                    arrField = Nothing
                    arrField = oCreateField.GetSQLFields
                    BLLDF.AddData(1, arrField, "MLCTF")
                    tbp13.Controls("txt" & nIndex + 81).Text = "1"
                End If
            Next
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Writes txt40 to txt43 back to MLCTF under the same CNTR04 to CNTR07 codes that ShowCounters
    ''' uses, updating existing rows and inserting missing ones.
    ''' </summary>
    Private Sub SaveCounters()
        Dim ErrInfo As ErrorStruct
        Dim strSQL As String
        Dim nIndex As Integer
        Dim sCode As String
        Dim sField As String
        Dim oCreateField As quanoNex.CreateutField = Nothing

        Try
            For nIndex = 40 To 43
                sCode = "CNTR0" & VB.Format(nIndex - 36)
                strSQL = "Code=" & "'" & sCode & "'"
                m_dvClone.RowFilter = strSQL

                ' A fresh field list for each counter, so fields from the previous iteration are
                ' not carried over.
                oCreateField = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                If m_dvClone.Count <= 0 And (Err.Number = 0 Or Err.Number = 3021) Then
                    ' Code is added only when no row exists, because then the row is inserted and
                    ' needs its key; an update keeps the stored code and matches it through
                    ' arrWhere instead.
                    oCreateField.SetSQLFields("Code", sCode, 1)
                End If

                sField = F.GVal(tbp9.Controls("txt" & nIndex).Text)
                oCreateField.SetSQLFields("Text", sField, 0)

                arrField = Nothing
                arrField = oCreateField.GetSQLFields

                arrWhere = Nothing
                Dim i2 As Short = 0
                ' arrWhere holds a single condition, Code = 'CNTR0n', which only the update branch
                ' uses.
                ReDim Preserve arrWhere(i2)
                arrWhere(i2).Name = "Code"
                arrWhere(i2).Value = " = '" & sCode & "'"
                ' The same Count test as above decides insert versus update, so the Code field and
                ' the chosen operation stay consistent.
                If m_dvClone.Count <= 0 Then
                    BLLDF.AddData(1, arrField, "MLCTF")
                Else
                    BLLDF.UpdateData(1, arrField, "MLCTF", arrWhere)
                End If


            Next

        Catch ex As Exception
            ' On failure the error number and description go to ShowErrors; any result other than
            ' 1 also beeps and shows message 340.
            ErrInfo.nErrorCode = Err.Number
            ErrInfo.sErrorMess = Err.Description
            Select Case ShowErrors(ErrInfo)
                Case 1
            Case Else
                Call VB.Beep()
                MsgBox(g_Messages.ShowMessage(340), MsgBoxStyle.Exclamation, "")
            End Select
        End Try

    End Sub

    ''' <summary>
    ''' Resets the numbering and default-account inputs to their starting state.
    ''' </summary>
    Private Sub ClearForm()
        Try
            txt32.Text = ""
            txt33.Text = ""
            txt34.Text = ""
            txt35.Text = ""
            txt36.Text = ""
            txt37.Text = ""
            txt38.Text = ""
            txt39.Text = ""

            ' Labels and Tags are reset after the textboxes because clearing txt36 to txt39 fires
            ' txt32_TextChanged, which sets the Tags of lkpInfo1 and Label36 to Label38 to "-1".
            ' Setting Tag 0 afterwards leaves them marked as not needing validation.
            lkpInfo1.Text = ""
            lkpInfo1.Tag = 0
            lkpInfo2.Text = ""
            lkpInfo2.Tag = 0
            lkpInfo3.Text = ""
            lkpInfo3.Tag = 0
            Label36.Text = ""
            Label36.Tag = 0
            Label37.Text = ""
            Label37.Tag = 0
            Label38.Text = ""
            Label38.Tag = 0

            ' When their states change, chk10 becoming checked re-enables the area through
            ' SetForm, and chk11 becoming unchecked restores the 11-character limit and clears
            ' txt32.
            chk10.Checked = True
            chk11.Checked = False
            chk12.Checked = False
            chk13.Checked = False


            ' Disabled last, since the text and checkbox changes above fire handlers that enable
            ' cmd0.
            cmd0.Enabled = False

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Lookup buttons lkp10 to lkp14 open LookUpSup in show mode with no preset value.
    ''' </summary>
    Private Sub lkp12_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lkp14.Click, lkp13.Click, lkp12.Click, lkp11.Click, lkp10.Click
        Dim nIndex As Short

        Try
            nIndex = F.GVal(CType(eventSender, Button).Name.ToString)
            LookUpSup(nIndex, True, "")

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills one of the tbp12 fields, txt46 to txt50, and its description label, chosen by button
    ''' number 10 to 14. With bShow True it opens a lookup; with bShow False it takes sValue
    ''' directly.
    ''' </summary>
    Private Sub LookUpSup(ByVal nIndex As Short, ByVal bShow As Boolean, ByVal sValue As String)
        Dim bDoLookup As Boolean
        Dim sVer As String = String.Empty
        Dim sValReturned As String = String.Empty
        Dim sTable As String = String.Empty
        Dim lkpInfo As Label = Nothing
        Dim txtInfo As TextBox = Nothing
        Dim cModule As Short
        Dim sAns As String

        Try
            Cursor = Cursors.WaitCursor
            sVer = "2.10.01.000"
            Select Case nIndex
                Case 10
                    If bShow Then
                        ' Button 10 looks up an account for txt46 and button 11 one for txt47,
                        ' both filtered by the currency in txt50. A non-empty result is shown
                        ' through ShowAccountNr into lkpInfo4 or lkpInfo5.
                        sValReturned = LookUpAccounts(txt46.Text, "2341", txt50.Text, 3)
                    Else
                        sValReturned = sValue
                    End If
                    If sValReturned.ToString.Length > 0 Then
                        bDoLookup = ShowAccountNr(txt46, lkpInfo4, sValReturned, True, "", txt50.Text, 3)
                    End If
                    lkpInfo = lkpInfo4
                Case 11
                    If bShow Then
                        sValReturned = LookUpAccounts(txt47.Text, "1234", txt50.Text, 3)
                    Else
                        sValReturned = sValue
                    End If
                    If sValReturned.ToString.Length > 0 Then
                        bDoLookup = ShowAccountNr(txt47, lkpInfo5, sValReturned, True, "", txt50.Text, 3)
                    End If
                    lkpInfo = lkpInfo5
                Case 13
                    sTable = "MLG004"
                    cModule = 1
                    txtInfo = txt49
                    lkpInfo = lkpInfo7
                Case 14
                    sTable = "Currencies"
                    cModule = 0
                    txtInfo = txt50
                    lkpInfo = lkpInfo8
                Case 12
                    sTable = "Conditions"
                    cModule = 1
                    txtInfo = txt48
                    lkpInfo = lkpInfo6
            End Select

            ' Buttons 12 to 14 only set the target box and label above; the value shown comes from
            ' sValReturned, which is filled here only when bShow is False.
            Select Case nIndex
                Case 12, 13, 14
                    If bShow Then
                        sAns = sTable
                    Else
                        sValReturned = sValue
                    End If
                    If sValReturned.ToString.Length > 0 Then
                        If nIndex = 13 Then
                            ' Number 13 goes through ShowVATCat with today's date.
                            ShowVATCat(sValReturned, True, txtInfo, lkpInfo, 1, Now.ToShortDateString, "2")
                        Else
                            ' ShowLookUp receives a different number from the button's: 14 is
                            ' passed as 13 and 12 as 2. The two Ifs cannot chain, because 13 was
                            ' already handled in the other branch.
                            If nIndex = 14 Then nIndex = 13
                            If nIndex = 12 Then nIndex = 2

                            ShowLookUp(txtInfo, lkpInfo, sValReturned, nIndex)
                        End If
                    End If
            End Select

            If bShow Then

            Else
                ' In value mode an empty sValue blanks the description label.
                If sValue = "" Then
                    lkpInfo.Text = ""
                End If
            End If


        Catch ex As Exception

        Finally
            ' The wait cursor set at the start is restored here even after a swallowed error.
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Same lookup as LookUpSup, but keyed by textbox number 46 to 50 for F4 from the boxes
    ''' themselves. Boxes 46 and 47 match buttons 10 and 11, and 48 to 50 match buttons 12 to 14.
    ''' </summary>
    Private Sub LookUpSup2(ByVal nIndex As Short, ByVal bShow As Boolean, ByVal sValue As String)
        Dim bDoLookup As Boolean
        Dim sVer As String = String.Empty
        Dim sValReturned As String = String.Empty
        Dim sTable As String = String.Empty
        Dim lkpInfo As Label = Nothing
        Dim txtInfo As TextBox = Nothing
        Dim cModule As Short
        Dim sAns As String

        Try
            Cursor = Cursors.WaitCursor
            sVer = "2.10.01.000"
            Select Case nIndex
                Case 46
                    If bShow Then
                        sValReturned = LookUpAccounts(txt46.Text, "2341", txt50.Text, 3)
                    Else
                        sValReturned = sValue
                    End If
                    If sValReturned.ToString.Length > 0 Then
                        bDoLookup = ShowAccountNr(txt46, lkpInfo4, sValReturned, True, "", txt50.Text, 3)
                    End If
                    lkpInfo = lkpInfo4
                Case 47
                    If bShow Then
                        sValReturned = LookUpAccounts(txt47.Text, "1234", txt50.Text, 3)
                    Else
                        sValReturned = sValue
                    End If
                    If sValReturned.ToString.Length > 0 Then
                        bDoLookup = ShowAccountNr(txt47, lkpInfo5, sValReturned, True, "", txt50.Text, 3)
                    End If
                    lkpInfo = lkpInfo5
                Case 49
                    sTable = "MLG004"
                    cModule = 1
                    txtInfo = txt49
                    lkpInfo = lkpInfo7
                Case 50
                    sTable = "Currencies"
                    cModule = 0
                    txtInfo = txt50
                    lkpInfo = lkpInfo8
                Case 48
                    sTable = "Conditions"
                    cModule = 1
                    txtInfo = txt48
                    lkpInfo = lkpInfo6
            End Select

            Select Case nIndex
                Case 48, 49, 50
                    If bShow Then
                        sAns = sTable
                    Else
                        sValReturned = sValue
                    End If
                    If sValReturned.ToString.Length > 0 Then
                        If nIndex = 49 Then
                            ShowVATCat(sValReturned, True, txtInfo, lkpInfo, 1, Now.ToShortDateString, "2")
                        Else
                            ' Here the currency box 50 reaches ShowLookUp as 6, whereas LookUpSup
                            ' passes its currency button as 13; 48 is passed as 2 in both.
                            If nIndex = 50 Then nIndex = 6
                            If nIndex = 48 Then nIndex = 2

                            ShowLookUp(txtInfo, lkpInfo, sValReturned, nIndex)
                        End If
                    End If
            End Select

            If bShow Then

            Else
                If sValue = "" Then
                    lkpInfo.Text = ""
                End If
            End If


        Catch ex As Exception

        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' F4 in txt46 to txt50 starts LookUpSup2 in show mode for that box.
    ''' </summary>
    Private Sub txt46_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txt47.KeyDown, txt50.KeyDown, txt49.KeyDown, txt48.KeyDown, txt46.KeyDown
        Dim nIndex As Short

        Try
            If eventArgs.KeyCode = System.Windows.Forms.Keys.F4 Then
                nIndex = F.GVal(CType(eventSender, TextBox).Name.ToString)
                LookUpSup2(nIndex, True, "")
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Validates txt46 to txt50 on focus loss; the other handled boxes, txt51 to txt62, have no
    ''' case.
    ''' </summary>
    Private Sub txt46_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt47.LostFocus, txt61.LostFocus, txt62.LostFocus, txt60.LostFocus, txt59.LostFocus, txt58.LostFocus, txt57.LostFocus, txt56.LostFocus, txt55.LostFocus, txt54.LostFocus, txt53.LostFocus, txt52.LostFocus, txt51.LostFocus, txt50.LostFocus, txt49.LostFocus, txt48.LostFocus, txt46.LostFocus
        Dim nIndex As Short
        Dim sValue As String
        Dim bDoLookup As Integer


        Try
            nIndex = F.GVal(eventSender.name)
            ' bBusy blocks re-entry: a LostFocus raised while a lookup here is still running
            ' returns at once.
            If bBusy Then Exit Sub

            Select Case nIndex
                Case 46 To 50
                    bBusy = True
                    ' Each box pairs with the label 42 lower, e.g. txt46 with lkpInfo4 and txt50
                    ' with lkpInfo8.
                    sValue = Trim(tbp12.Controls("txt" & nIndex).Text)
                    Select Case nIndex
                        Case 46, 47 'Account Number
                            ' Each lookup runs only when the label's Tag is nonzero, as set by
                            ' txt46_TextChanged after an edit. Boxes 46 and 47 hold accounts in
                            ' the currency of txt50, 48 a condition, 49 a VAT category and 50 a
                            ' currency.
                            If F.GVal(tbp12.Controls("lkpInfo" & nIndex - 42).Tag) Then
                                Cursor = Cursors.WaitCursor
                                bDoLookup = ShowAccountNr(tbp12.Controls("txt" & nIndex), tbp12.Controls("lkpInfo" & nIndex - 42), sValue, True, "", txt50.Text, 3)
                            End If
                        Case 48
                            If F.GVal(tbp12.Controls("lkpInfo" & nIndex - 42).Tag) Then
                                Cursor = Cursors.WaitCursor
                                bDoLookup = ShowCondition(tbp12.Controls("txt" & nIndex), lkpInfo6, sValue, -1)
                            End If
                        Case 49
                            If F.GVal(tbp12.Controls("lkpInfo" & nIndex - 42).Tag) Then
                                Cursor = Cursors.WaitCursor
                                bDoLookup = ShowVATCatA(sValue, -1, tbp12.Controls("txt" & nIndex), lkpInfo7, "2")
                            End If
                        Case 50
                            If F.GVal(tbp12.Controls("lkpInfo" & nIndex - 42).Tag) Then
                                Cursor = Cursors.WaitCursor
                                bDoLookup = ShowCurrency(sValue, -1, tbp12.Controls("txt" & nIndex), lkpInfo8)
                            End If
                    End Select
                    Cursor = Cursors.Default
                    bBusy = False
            End Select
        Catch ex As Exception
            ' Resetting bBusy here keeps a failed lookup from blocking every later validation.
            Cursor = Cursors.Default
            bBusy = False

        End Try

    End Sub

    ''' <summary>
    ''' Any edit enables cmd1. For txt46 to txt50 the paired label is blanked and flagged "-1", so
    ''' txt46_LostFocus validates the new value.
    ''' </summary>
    Private Sub txt46_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt47.TextChanged, txt61.TextChanged, txt62.TextChanged, txt60.TextChanged, txt59.TextChanged, txt58.TextChanged, txt57.TextChanged, txt56.TextChanged, txt55.TextChanged, txt54.TextChanged, txt53.TextChanged, txt52.TextChanged, txt51.TextChanged, txt50.TextChanged, txt49.TextChanged, txt48.TextChanged, txt46.TextChanged
        Dim nIndex As Short = F.GVal(eventSender.name)

        Try
            cmd1.Enabled = True
            Select Case nIndex
                Case 46 To 50
                    tbp12.Controls("lkpInfo" & nIndex - 42).Text = ""
                    tbp12.Controls("lkpInfo" & nIndex - 42).Tag = "-1"

            End Select

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' F4 in txt63 to txt69 opens LookUpCust1 in show mode for that box.
    ''' </summary>
    Private Sub txt63_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txt69.KeyDown, txt68.KeyDown, txt67.KeyDown, txt66.KeyDown, txt65.KeyDown, txt64.KeyDown, txt63.KeyDown
        Dim nIndex As Short

        Try
            If eventArgs.KeyCode = System.Windows.Forms.Keys.F4 Then
                nIndex = F.GVal(CType(eventSender, TextBox).Name.ToString)
                LookUpCust1(nIndex, True, "")
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
