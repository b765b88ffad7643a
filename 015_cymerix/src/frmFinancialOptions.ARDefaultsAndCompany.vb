' Manages the default-code fields and the company-details fields of the financial options form.
' Default fields txt63 to txt80 share one LostFocus handler and one TextChanged handler. Editing a
' field clears its description label and sets the label's Tag to -1, and leaving the field then
' re-runs the matching lookup; the lkp buttons go through LookUpCust instead. ShowCompany loads
' company data from MLB001 into text boxes named by field index plus 88, using the sFieldNames
' array that LoadFieldNames must fill first. Saving runs SaveDataAdm, then ShowAllLookUpsAdm,
' ValidateDataAdm and SaveData1Adm, which writes the same index-to-text-box mapping back.
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports mivelor.BusinessLogic.DataDictionary
Imports mivelor.BusinessLogic.DBLogicLayer
Imports mivelor.Common
Imports Newtonsoft.Json
Imports mivelor.BusinessLogic.GLLogicLayer
Imports mivelor.BusinessLogic.SalLogicLayer
Partial Public Class frmFinancialOptions
    Inherits System.Windows.Forms.Form

#Region "frmFinancialOptions_LostFocus"
    ''' <summary>
    ''' Shared LostFocus handler for txt63 to txt80, where only the values 63 to 69 lead to a check.
    ''' Each field's description label is lkpInfo(nIndex - 54), so txt63 pairs with lkpInfo9 and
    ''' txt69 with lkpInfo15. A lookup runs only when that label's Tag evaluates as non-zero, which
    ''' txt63_TextChanged sets to -1, so leaving an unedited field does no work.
    ''' </summary>
    Private Sub txt63_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt63.LostFocus, txt64.LostFocus, txt65.LostFocus, txt66.LostFocus, txt67.LostFocus, txt68.LostFocus, txt69.LostFocus, txt70.LostFocus, txt71.LostFocus, txt72.LostFocus, txt73.LostFocus, txt74.LostFocus, txt75.LostFocus, txt76.LostFocus, txt77.LostFocus, txt78.LostFocus, txt79.LostFocus, txt80.LostFocus
        Dim nIndex As Short
        Dim nRet As Integer
        Dim sCode As String

        Try


            nIndex = F.GVal(sender.name)

            ' Tested before any UI change, so a nested LostFocus that arrives while bBusy is set
            ' returns at once.
            If bBusy Then Exit Sub

            Select Case nIndex
                Case 63 To 69
                    bBusy = True
                    sCode = Trim(tbp10.Controls("txt" & nIndex).Text)
                    Select Case nIndex
                        Case 63 To 64
                            If F.GVal(tbp10.Controls("lkpInfo" & nIndex - 54).Tag) Then
                                Me.Cursor = Cursors.WaitCursor
                                ' Both account fields pass txt69.Text as the currency argument, so
                                ' the account check uses whatever currency default is currently
                                ' typed in txt69.
                                nRet = ShowAccountNr(tbp10.Controls("txt" & nIndex), tbp10.Controls("lkpInfo" & nIndex - 54), sCode, True, "", txt69.Text, 3)
                            End If

                        Case 65
                            If F.GVal(tbp10.Controls("lkpInfo" & nIndex - 54).Tag) Then
                                Me.Cursor = Cursors.WaitCursor
                                ' lkpInfo11 is the same label as lkpInfo(65 - 54); the cases below
                                ' likewise name lkpInfo12 to lkpInfo15 directly.
                                nRet = ShowCondition(tbp10.Controls("txt" & nIndex), lkpInfo11, sCode, -1)
                            End If

                        Case 66
                            'Boni
                            If F.GVal(tbp10.Controls("lkpInfo" & nIndex - 54).Tag) Then
                                Me.Cursor = Cursors.WaitCursor
                                nRet = ShowBoniCode(tbp10.Controls("txt" & nIndex), lkpInfo12, sCode, True)
                            End If
                        Case 67 'VAT
                            If F.GVal(tbp10.Controls("lkpInfo" & nIndex - 54).Tag) Then
                                Me.Cursor = Cursors.WaitCursor
                                nRet = ShowVATCatA(sCode, -1, tbp10.Controls("txt" & nIndex), lkpInfo13, "1")
                            End If
                        Case 68 'ABC class
                            If F.GVal(tbp10.Controls("lkpInfo" & nIndex - 54).Tag) Then
                                Me.Cursor = Cursors.WaitCursor
                                nRet = ShowABCCode(tbp10.Controls("txt" & nIndex), lkpInfo14, sCode, True)
                            End If
                        Case 69
                            If F.GVal(tbp10.Controls("lkpInfo" & nIndex - 54).Tag) Then
                                Me.Cursor = Cursors.WaitCursor
                                nRet = ShowCurrency(sCode, -1, tbp10.Controls("txt" & nIndex), lkpInfo15)
                            End If
                    End Select

                    ' Cursor and bBusy are restored whether or not a lookup ran, and the Catch
                    ' does the same when an exception is swallowed.
                    Me.Cursor = Cursors.Default
                    bBusy = False
            End Select

        Catch ex As System.Exception
            Me.Cursor = Cursors.Default
            bBusy = False
        End Try
    End Sub
#End Region

#Region "frmFinancialOptions_Textchanged"
    Private Sub txt63_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
            txt63.TextChanged, txt64.TextChanged, txt65.TextChanged, txt66.TextChanged, txt67.TextChanged, txt68.TextChanged, txt69.TextChanged, txt70.TextChanged, txt71.TextChanged, txt72.TextChanged, txt73.TextChanged, txt74.TextChanged, txt75.TextChanged, txt76.TextChanged, txt77.TextChanged, txt78.TextChanged, txt79.TextChanged, txt80.TextChanged

        Dim nIndex As Short = F.GVal(sender.name)
        Try
            ' Any edit in txt63 to txt80 enables cmd0; ShowCompany and ClearFormAdm disable it
            ' again.
            cmd0.Enabled = True
            Select Case nIndex
                Case 63 To 69
                    ' For 63 to 69 the description is emptied and its Tag set to -1, the flag
                    ' txt63_LostFocus tests before re-running the lookup.
                    tbp10.Controls("lkpInfo" & nIndex - 54).Text = ""
                    tbp10.Controls("lkpInfo" & nIndex - 54).Tag = "-1"
            End Select

        Catch ex As System.Exception
        End Try
    End Sub
#End Region

#Region "frmFinancialOptions_Click"

    Private Sub lkp15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lkp15.Click, lkp16.Click, lkp17.Click, lkp18.Click, lkp19.Click, lkp20.Click, lkp21.Click

        Try

            ' Buttons lkp15 to lkp21 call LookUpCust with bShow True, so lkp15 reaches case 15
            ' (txt63) and lkp21 reaches case 21 (txt69).
            LookUpCust(F.GVal(CType(sender, Button).Name.ToString), True, "")
        Catch ex As System.Exception
        End Try

    End Sub
#End Region

#Region "frmFinancialOptions_Lookup"

    ''' <summary>
    ''' Resolves a default field by button index. Cases 15 and 16 use account lookups for txt63 and
    ''' txt64, and cases 17 to 21 map to txt65 to txt69 with labels lkpInfo11 to lkpInfo15. With
    ''' bShow True the account cases get their code from LookUpAccounts; with bShow False the
    ''' caller's sValue is used. Errors are swallowed, and the cursor is restored in Finally.
    ''' </summary>
    Private Sub LookUpCust(ByVal nIndex As Short, ByVal bShow As Boolean, ByVal sValue As String)

        Dim lbl As System.Windows.Forms.Label
        Dim sCat As String
        Dim sSQL As String
        Dim sCode As String
        Dim txt As System.Windows.Forms.TextBox
        Dim nWhatType As Short
        Dim nIndexL As Short
        Dim sTitle As String
        Dim nRet As Boolean

        sCat = String.Empty
        sCode = String.Empty
        sTitle = String.Empty

        txt = Nothing
        lbl = Nothing

        Try

            Me.Cursor = Cursors.WaitCursor
            sCat = "2.10.01.000"
            nIndexL = nIndex
            Select Case nIndexL
                Case 15 'Debtor Class or Creditor class
                    If bShow Then
                        ' The account lookup starts from the current text, the filter string shown
                        ' and the txt69 currency; an empty result leaves the field and its label
                        ' untouched.
                        sCode = LookUpAccounts(txt63.Text, "1234", txt69.Text, 3)
                    Else
                        sCode = sValue
                    End If
                    If sCode.ToString.Length > 0 Then nRet = ShowAccountNr(txt63, lkpInfo9, sCode, True, "", txt69.Text, 3)
                    lbl = lkpInfo9

                Case 16 'Advance Debtor Class or Advance Creditor class
                    If bShow Then
                        sCode = LookUpAccounts(txt64.Text, "4312", txt69.Text, 3)
                    Else
                        sCode = sValue
                    End If
                    If sCode.ToString.Length > 0 Then nRet = ShowAccountNr(txt64, lkpInfo10, sCode, True, "", txt69.Text, 3)
                    lbl = lkpInfo10

                Case 17 'Conditions
                    sTitle = "Conditions"
                    nWhatType = 1
                    txt = txt65
                    lbl = lkpInfo11

                Case 18 'Boni
                    sTitle = "Boni"
                    nWhatType = 1
                    txt = txt66
                    lbl = lkpInfo12

                Case 19 'VAT Cat
                    sTitle = "MLG004"
                    nWhatType = 1
                    txt = txt67
                    lbl = lkpInfo13

                Case 20 'ABC Class
                    sTitle = "ABC Codes 2"
                    nWhatType = 1
                    txt = txt68
                    lbl = lkpInfo14

                Case 21
                    sTitle = "Currencies"
                    nWhatType = 0
                    txt = txt69
                    lbl = lkpInfo15

                Case 7 'Salesmen Code
                    sTitle = "Salesmen"
                    nWhatType = 1

                Case 8

            End Select

            Select Case nIndexL
                Case 7, 17 To 21

                    ' For cases 7 and 17 to 21 with bShow True, only sSQL receives the title and
                    ' sCode stays empty, so the display call below runs only when bShow is False
                    ' and sValue is non-empty.
                    If bShow Then

                        sSQL = sTitle
                    Else
                        sCode = sValue
                    End If
                    If sCode.ToString.Length > 0 Then
                        ' The VAT category (19) goes through ShowVATCat with today's short date.
                        ' The others go through ShowLookUp with nIndexL - 15, so 17 gives type 2
                        ' and 21 gives type 6.
                        If nIndexL = 19 Then
                            ShowVATCat(sCode, True, txt, lbl, 1, Now.ToShortDateString, "1")
                        Else
                            ShowLookUp(txt, lbl, sCode, nIndexL - 15)
                        End If
                    End If


            End Select

            If bShow Then
            Else
                ' With bShow False and an empty sValue the label is blanked, so passing "" clears
                ' a field's description.
                If sValue = "" Then lbl.Text = ""
            End If


        Catch ex As System.Exception
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
#End Region
    ''' <summary>
    ''' Does the same resolution as LookUpCust, but is keyed by text-box numbers 63 to 69 instead of
    ''' button numbers 15 to 21, so each index is 48 higher.
    ''' </summary>
    Private Sub LookUpCust1(ByVal nIndex As Short, ByVal bShow As Boolean, ByVal sValue As String)

        Dim lbl As System.Windows.Forms.Label
        Dim sCat As String
        Dim sSQL As String
        Dim sCode As String
        Dim txt As System.Windows.Forms.TextBox
        Dim nWhatType As Short
        Dim nIndexL As Short
        Dim sTitle As String
        Dim nRet As Boolean

        sCat = String.Empty
        sCode = String.Empty
        sTitle = String.Empty

        txt = Nothing
        lbl = Nothing

        Try

            Me.Cursor = Cursors.WaitCursor
            sCat = "2.10.01.000"
            nIndexL = nIndex
            Select Case nIndexL
                Case 63 'Debtor Class or Creditor class
                    If bShow Then
                        sCode = LookUpAccounts(txt63.Text, "1234", txt69.Text, 3)
                    Else
                        sCode = sValue
                    End If
                    If sCode.ToString.Length > 0 Then nRet = ShowAccountNr(txt63, lkpInfo9, sCode, True, "", txt69.Text, 3)
                    lbl = lkpInfo9

                Case 64 'Advance Debtor Class or Advance Creditor class
                    If bShow Then
                        sCode = LookUpAccounts(txt64.Text, "4312", txt69.Text, 3)
                    Else
                        sCode = sValue
                    End If
                    If sCode.ToString.Length > 0 Then nRet = ShowAccountNr(txt64, lkpInfo10, sCode, True, "", txt69.Text, 3)
                    lbl = lkpInfo10

                Case 65 'Conditions
                    sTitle = "Conditions"
                    nWhatType = 1
                    txt = txt65
                    lbl = lkpInfo11

                Case 66 'Boni
                    sTitle = "Boni"
                    nWhatType = 1
                    txt = txt66
                    lbl = lkpInfo12

                Case 67 'VAT Cat
                    sTitle = "MLG004"
                    nWhatType = 1
                    txt = txt67
                    lbl = lkpInfo13

                Case 68 'ABC Class
                    sTitle = "ABC Codes 2"
                    nWhatType = 1
                    txt = txt68
                    lbl = lkpInfo14

                Case 69
                    sTitle = "Currencies"
                    nWhatType = 0
                    txt = txt69
                    lbl = lkpInfo15

            End Select

            Select Case nIndexL
                Case 65 To 69

                    If bShow Then

                        sSQL = sTitle
                    Else
                        sCode = sValue
                    End If
                    If sCode.ToString.Length > 0 Then
                        ' 67 is the VAT field, matching case 19 in LookUpCust.
                        If nIndexL = 67 Then
                            ShowVATCat(sCode, True, txt, lbl, 1, Now.ToShortDateString, "1")
                        Else
                            ' nIndexL - 63 yields the same lookup types as LookUpCust's nIndexL -
                            ' 15: 65 and 17 both give 2, and 69 and 21 both give 6.
                            ShowLookUp(txt, lbl, sCode, nIndexL - 63)
                        End If
                    End If


            End Select

            If bShow Then
            Else
                If sValue = "" Then lbl.Text = ""
            End If


        Catch ex As System.Exception
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
#Region "frmFinancialOptions_KeyDown"
    Private Sub txt31_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt31.KeyDown
        Try
            If e.KeyCode = Keys.F4 Then
                ' F4 in txt31 runs cmd4_Click with cmd7 passed as the sender.
                cmd4_Click(cmd7, e)
            End If

        Catch ex As System.Exception
        End Try
    End Sub
#End Region

#Region "frmFinancialOptions_CheckChanged"
    Private Sub chkLoad1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLoad1.CheckedChanged
        Try
            If chkLoad1.Checked = True Then
                ' The box unchecks itself, so it acts as a one-shot trigger; the re-entrant
                ' CheckedChanged this raises sees Checked False and does nothing. LoadFieldNames
                ' runs before ShowCompany because ShowCompany indexes sFieldNames.
                chkLoad1.Checked = False
                LoadFieldNames()
                ShowCompany()
            End If

        Catch ex As System.Exception
        End Try
    End Sub
#End Region

#Region "frmFinancialOptions_ClearandSave"

    ''' <summary>
    ''' Loads the company whose number is in lblNr into the company tab. It clears the form, reads
    ''' the MLB001 row by Cpynum, copies columns into text boxes named txt(i + 88), refreshes the
    ''' fixed-currency flag and makes sure an MLCTF row for DISCN2 exists. bIniForm stays True
    ''' throughout and is reset in Finally.
    ''' </summary>
    Private Sub ShowCompany()
        Dim dvData1 As DataView, dvCurr As DataView
        Dim bFound As Boolean
        Dim lCpy As Long
        Dim i As Integer, j As Integer
        Dim sCode As String = String.Empty

        Dim utFieldM As quanoNex.CreateutField = Nothing

        Try
            bIniForm = True
            ClearFormAdm()

            lCpy = Val(lblNr.Text)
            ' Val gives 0 for an empty or non-numeric label, and a zero company number skips
            ' loading and sets lblNr.Tag to 0.
            If lCpy Then
                dvData1 = New DataView
                bFound = FindADORecord(0, 0, dvData1, "MLB001", "Cpynum", lCpy, "", False)
                If bFound Then
                    lblCompNr.Text = lCpy

                    ' Field index i maps to text box txt(i + 88). Index 7 is the country code,
                    ' shown through ShowCountry in txt95 (7 + 88). Indexes 30 to 33 go to txt118
                    ' to txt121 in grp27, but only when MLB001 has that column. Other indexes
                    ' below 13 go to pic0 on tbp14, and indexes 13 to 29 and above 33 are not
                    ' displayed.
                    For i = 0 To UBound(sFieldNames)
                        Select Case i
                            Case 7
                                sCode = Format(dvData1(0)(sFieldNames(i)).ToString, "")
                                j = ShowCountry(sCode, -1, txt95, lkpInfo16)
                            Case 30 To 33
                                If dvData1.ToTable.Columns.Contains(sFieldNames(i)) Then grp27.Controls("txt" & CStr(i + 88)).Text = dvData1(0)(sFieldNames(i)).ToString
                            Case Else
                                If i >= 0 And i < 13 Then tbp14.Controls("pic0").Controls("txt" & CStr(i + 88)).Text = Format(dvData1(0)(sFieldNames(i)).ToString, "")
                        End Select
                    Next i
                    ' The flag is stored as text in lblCurr, which ShowCountry later passes to
                    ' F.GVal.
                    bFixedCurrecy = CheckCurrencyFixed()
                    lblCurr.Text = bFixedCurrecy
                    If bFixedCurrecy Then
                    End If
                    'Save also the DISCN2
                    dvCurr = New DataView
                    ' When no MLCTF row for DISCN2 is found, one is inserted with Text "0", so
                    ' later loads find it and only read its text.
                    bFound = FindADORecord(0, 1, dvCurr, "MLCTF", "Code", "::DISCN2", "", False)
                    If bFound Then
                        sCode = Trim(Format(dvCurr(0)("Text").ToString, ""))
                    Else
                        utFieldM = New quanoNex.CreateutField(
                                g_nDatabaseType,
                                globalvars.g_sDateFormat)

                        utFieldM.SetSQLFields("Code", "DISCN2", 1)
                        utFieldM.SetSQLFields("Text", "0", 1)

                        arrField = Nothing

                        arrField = utFieldM.GetSQLFields

                        BLLDF.AddData(1, arrField, "MLCTF")

                    End If

                    If Not IsDBNull(dvData1(0).Item("CpyTrusteeExprtDone")) Then

                    Else
                    End If
                Else
                    lCpy = 0
                    lblNr.Tag = 0
                End If
            Else
                lCpy = 0
                lblNr.Tag = 0
            End If
            ' On every path that finishes without an exception, cmd0 ends disabled, so the loaded
            ' form starts unchanged until an edit in txt63 to txt80 enables it.
            cmd0.Enabled = False
        Catch ex As System.Exception
        Finally
            bIniForm = False
        End Try
    End Sub

    ''' <summary>
    ''' Blanks txt88 to txt100 and txt110 to txt113 in pic0, switches to tab 4, clears the country
    ''' description and resets cmd0 and lblOption.Tag. An exception, such as a missing text box,
    ''' skips every step after it.
    ''' </summary>
    Private Sub ClearFormAdm()
        Dim i As Integer

        Try
            For i = 88 To 100
                tbp14.Controls("pic0").Controls("txt" & CStr(i)).Text = ""
            Next i
            For i = 110 To 113
                tbp14.Controls("pic0").Controls("txt" & CStr(i)).Text = ""
            Next i
            tabc.SelectedIndex = 4

            lkpInfo16.Text = ""
            cmd0.Enabled = False
            lblOption.Tag = ""


        Catch ex As System.Exception
        End Try
    End Sub
    ''' <summary>
    ''' Checks a country code against the Country table and returns True when it is found; an empty
    ''' code returns False without a query. A non-zero bWhatFlag also writes the code to txt and the
    ''' name to lbl, and sets lbl.Tag to 0. With 0 only the existence check runs, so the passed
    ''' controls are left alone.
    ''' </summary>
    Function ShowCountry(ByVal sWhatCode As String, ByVal bWhatFlag As Integer, ByVal txt As System.Windows.Forms.TextBox, ByVal lbl As System.Windows.Forms.Label) As Boolean

        Dim dvCountry As DataView
        Dim bFound As Boolean
        Dim i As Integer
        Dim sSQLX As String

        Try

            If F.Length(sWhatCode) = 0 Then
                Exit Function
            End If
            dvCountry = New DataView
            bFound = FindADORecord(0, 0, dvCountry, "Country", "Code", "::" & sWhatCode, "", False)
            If bFound = True Then
                If bWhatFlag Then
                    txt.Text = sWhatCode
                    lbl.Text = Format(dvCountry(0)("Name").ToString, "")
                    lbl.Tag = 0
                    If Not F.GVal(lblCurr.Text) Then
                        sSQLX = txt.Text
                        i = 0
                        If sSQLX <> "" Then
                        End If
                        sSQLX = dvCountry(0)("Currency").ToString
                        If Not i And sSQLX <> "" Then
                        End If

                    End If
                End If
                ShowCountry = True
            End If
        Catch ex As System.Exception
        End Try

    End Function
    ''' <summary>
    ''' Saves the company tab. If the label editors are open (txt110 visible), the user first
    ''' chooses between SaveLabel1 and ShowTextBoxes(0). The country lookup is then refreshed and
    ''' the input validated; only on success is it written, after which the form moves to tab 0,
    ''' cmd1 is disabled and focus goes to txt88. bFlag True also clears the form, and exceptions
    ''' rethrown by SaveData1Adm are shown in a message box.
    ''' </summary>
    Private Sub SaveDataAdm(ByVal bFlag As Boolean)
        Dim nAttribute As Integer
        Dim sMess As String
        Try
            If txt110.Visible = True Then
                nAttribute = MsgBoxStyle.YesNo + MsgBoxStyle.Question
                sMess = "Do you want to save the labels?"
                Beep()
                If MsgBox(sMess, nAttribute, globalvars.g_sAppTitle) = vbYes Then
                    SaveLabel1()
                Else
                    ShowTextBoxes(0)
                End If
            End If
            ShowAllLookUpsAdm()

            If ValidateDataAdm() Then
                SaveData1Adm()
                tabc.SelectedIndex = 0
                cmd1.Enabled = False
                txt88.Focus()
                If bFlag Then
                    ClearFormAdm()
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, globalvars.g_sAppTitle)
        End Try
    End Sub
    ''' <summary>
    ''' Writes the company tab back to the MLB001 row of globalvars.g_lCompanyNr, using the same
    ''' txt(i + 88) mapping that ShowCompany reads. Nothing is written if that row is missing, and
    ''' exceptions are rethrown to SaveDataAdm.
    ''' </summary>
    Private Sub SaveData1Adm()
        Dim dvData1 As New DataView, dvCurr As New DataView
        Dim bFound As Boolean
        Dim gb As GroupBox = Nothing
        Dim i As Integer
        Dim sCode As String
        Dim utFieldM As quanoNex.CreateutField = Nothing


        Try
            bFound = FindADORecord(0, 0, dvData1, "MLB001", "Cpynum", globalvars.g_lCompanyNr, "", False)

            utFieldM = New quanoNex.CreateutField(
                  g_nDatabaseType,
                  globalvars.g_sDateFormat)
            If bFound Then
                ' Reloads sFieldNames so the loop below follows the current field list.
                LoadFieldNames()

                For i = 0 To UBound(sFieldNames)
                    Select Case i

                        ' gb keeps pic0 once it is set, so any later index that reaches Case Else
                        ' also reads from pic0.
                        Case 0 To 12
                            gb = pic0

                        Case 13
                            'Conditons
                        Case 14
                            'Boni
                        Case 15
                            'VAT Cat
                        Case 16
                            'AbcClas
                        Case 27
                            'DiscoutType
                    End Select

                    Select Case i
                        ' Indexes 13 to 29 are not written back, mirroring ShowCompany, which does
                        ' not display them.
                        Case 14

                        Case 27 To 29

                        Case 13, 15 To 26

                        Case 30 To 33
                            ' As ShowCompany reads them: only where the table has those columns.
                            If dvData1.Table.Columns.Contains(sFieldNames(i)) Then utFieldM.SetSQLFields(sFieldNames(i), grp27.Controls("txt" & i + 88).Text, 1)
                        Case Else
                        ' Covers indexes 0 to 12 here, e.g. index 0 writes txt88 and index 7
                        ' writes the country code from txt95.
                        If Not gb Is Nothing Then utFieldM.SetSQLFields(sFieldNames(i), gb.Controls("txt" & i + 88).Text, 1)
                    End Select
                Next i
                arrField = Nothing

                arrField = utFieldM.GetSQLFields
                arrWhere = Nothing
                ReDim Preserve arrWhere(0)

                ' The WHERE value is built as text, so company 5 gives " = 5".
                arrWhere(0).Name = "Cpynum" : arrWhere(0).Value = " = " & globalvars.g_lCompanyNr & ""
                BLLDF.UpdateData(0, arrField, "MLB001", arrWhere)
                ' The row is re-read so the global company currency follows the saved Cpycurr; an
                ' empty value keeps the previous global.
                bFound = FindADORecord(0, 0, dvData1, "MLB001", _
                "Cpynum", globalvars.g_lCompanyNr, "", False)
                If bFound Then
                    sCode = dvData1(0)("Cpycurr").ToString
                    If sCode <> "" Then
                        globalvars.g_sCompanyCurrency = sCode
                    End If
                End If
            End If

        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes the country description before saving. The loop visits 7 and 16 only (7 + 9), and
    ''' 16 has no work. For 7, ShowCountry runs again when lkpInfo16.Tag evaluates as non-zero, and
    ''' a successful match sets the Tag back to 0.
    ''' </summary>
    Private Sub ShowAllLookUpsAdm()


        Dim nCodeIndex As Integer, nIndex As Integer
        Dim sCode As String

        Try
            For nCodeIndex = 7 To 16 Step 9

                Select Case nCodeIndex
                    Case 7
                        sCode = ""
                        If Not lkpInfo16.Tag Is Nothing Then sCode = lkpInfo16.Tag
                        If F.GVal(sCode) Then
                            sCode = Trim(txt95.Text)
                            ' ShowCountry's True becomes -1 in the Integer nIndex.
                            nIndex = ShowCountry(sCode, -1, txt95, lkpInfo16)
                        End If
                    Case Else

                End Select
            Next nCodeIndex


        Catch ex As System.Exception
        End Try
    End Sub
    ''' <summary>
    ''' Runs the text check, then the code check, and returns True only if both pass; the first
    ''' failure stops the checks, and an exception gives False.
    ''' </summary>
    Private Function ValidateDataAdm() As Boolean

        Try


            If Not ValidateTextAdm() Then Exit Function
            If Not ValidateCodesAdm() Then Exit Function

            ValidateDataAdm = True


        Catch ex As System.Exception
        End Try
    End Function
    Private Function ValidateTextAdm() As Boolean

        Dim sMess As String
        Dim sCompany As String
        Try


            sCompany = Trim(txt88.Text)
            ' A company name made only of spaces counts as empty after Trim; the user is told, and
            ' focus returns to txt88.
            If sCompany = "" Then
                Beep()
                sMess = "Please enter a Company Name."
                MsgBox(sMess, MsgBoxStyle.Exclamation, globalvars.g_sAppTitle)
                txt88.Focus()
                Exit Function
            End If
            ValidateTextAdm = True

        Catch ex As System.Exception

        End Try
    End Function
    Private Function ValidateCodesAdm() As Boolean

        Dim ii As Integer
        Dim sMess As String, sCountry As String

        Try

            sCountry = Trim(txt95.Text)
            ' An empty country code is allowed. Otherwise ShowCountry runs with flag 0, so it only
            ' checks existence and txt88 is not overwritten. True converts to -1 and Not -1 is 0,
            ' so only a missing code fails.
            If sCountry <> "" Then
                ii = ShowCountry(sCountry, 0, txt88, lkpInfo16)
                If Not ii Then
                    Beep()
                    sMess = "Please enter a valid Country code."
                    MsgBox(sMess, MsgBoxStyle.Exclamation, globalvars.g_sAppTitle)
                    txt95.Focus()
                    Exit Function
                End If
            End If
            ValidateCodesAdm = True
        Catch ex As System.Exception
        End Try
    End Function

#End Region


End Class
