Option Strict Off
Option Explicit On

Imports quanoNex

Partial Public Class frmFinancialOptions
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Looks up a condition code and returns True when it exists. The code is passed with the same
    ''' "::" prefix used by the other lookups on this form. An empty code, a missing record or an
    ''' error leaves the result unset and the controls untouched.
    ''' </summary>
    Private Function ShowCondition(ByVal txt As System.Windows.Forms.TextBox, ByVal lbl As System.Windows.Forms.Label, ByVal sWhatTemp As String, ByVal bWhatFlag As Integer) As Object
        Try

            ' An empty code is never searched, so the controls keep their current text.
            If F.Length(sWhatTemp) > 0 Then
                Dim dvCondition As New DataView
                Dim bFound As Boolean
                bFound = FindADORecord(0, 1, dvCondition, "Conditions", "Code", "::" & sWhatTemp, "", False)
                If bFound Then
                    ' With bWhatFlag zero this is only an existence check and nothing on screen
                    ' changes.
                    If bWhatFlag <> 0 Then
                        txt.Text = sWhatTemp
                        lbl.Text = Trim(dvCondition.Item(0)("Description 1").ToString)
                        lbl.Tag = 0
                    End If
                    ShowCondition = True
                End If
            End If

        Catch ep As Exception

        End Try
    End Function
    ''' <summary>
    ''' An empty code, a missing category or an error all return False and leave txt and lbl
    ''' unchanged.
    ''' </summary>
    Public Function ShowVATCatA(ByVal sWhatCode As String, ByVal bWhatFlag As Integer, ByVal txt As System.Windows.Forms.TextBox, ByVal lbl As System.Windows.Forms.Label, ByVal sType As String) As Boolean
        '-----------------------------------------------------------------------------------------
        '   PURPOSE
        '       Get the VAT code and put it into the textbox and the label.
        '   PARAMETERS
        '       sWhatCode - Value to search in the VAT table
        '       bWhatFlag - Display the code and description if not 0
        '       txt - Control to display the category
        '       lbl - Label to display the Description
        '       sType - Tax Type
        '           1) Tax on Purchases
        '           2) Tax on Sales
        '   RETURNS
        '       True if the category is found with the given tax type and, when the ledger
        '       module is active, has a ledger account or a zero rate
        '-----------------------------------------------------------------------------------------
        Try
            Dim bAns, bFound As Boolean
            Dim dVatCat As Double

            If F.Length(sWhatCode) > 0 Then
                Dim dvVat As New DataView
                bFound = FindADORecord(0, 1, dvVat, "MLG004", "Vatcat", "::" & sWhatCode, "", False)
                If bFound Then
                    ' The stored type is trimmed and must equal sType exactly. A category of the
                    ' other tax type is treated like one that does not exist.
                    If Trim(dvVat.Item(0)("Vattype").ToString) = sType Then
                        Dim sTemp As String = Trim(dvVat.Item(0)("Vatnumvat").ToString)
                        dVatCat = g_DataFunctions.GetValue(dvVat.Item(0)("Vatpercent").ToString, False)

                        If dVatCat = 0 Then bAns = True Else bAns = (globalvars.g_bGL1ModOK And sTemp <> "") Or Not globalvars.g_bGL1ModOK
                        If bAns Then
                            If bWhatFlag <> 0 Then
                                txt.Text = sWhatCode
                                lbl.Text = Trim(dvVat.Item(0)("Vattext").ToString)
                                lbl.Tag = 0
                            End If
                            ShowVATCatA = True
                        End If
                    End If
                End If
            End If

        Catch ep As Exception

        End Try
    End Function

    ''' <summary>
    ''' Clears txt46 to txt62 on tbp12, and on the first seven passes also lkpInfo4 to lkpInfo10.
    ''' Controls are found by name, so a renamed control makes the lookup return Nothing. The error
    ''' is swallowed and the rest of the loop is skipped.
    ''' </summary>
    Private Sub ClearFormAP()
        Try
            Dim ctr As Integer

            For ctr = 0 To 16
                If ctr < 7 Then
                    tbp12.Controls("lkpInfo" & ctr + 4).Text = ""
                    tbp12.Controls("lkpInfo" & ctr + 4).Tag = 0
                End If
                tbp12.Controls("txt" & ctr + 46).Text = ""
            Next ctr
            ' cmd0 doubles as the unsaved-changes flag read by CloseForm. Disabling it last keeps
            ' the reset from counting as an edit.
            chk44.Checked = True
            cmd0.Enabled = False
        Catch ep As Exception

        End Try


    End Sub
    Private Sub frmFinancialOptions_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            ' Labels are shown again further down once the language file is known to be loaded.
            ShowLabels(Me)
            m_index = 2
            Setinfo()
            InitForm(True)
            ClearCbo()
            ShowSalaryInfo()
            PrepareGroupTotals()
            LoadCbo()
            CheckSetupDate()
            ' Loading fills controls and may raise change events, so the unsaved-changes flag is
            ' cleared after the loads above.
            cmd0.Enabled = False
            If globalvars.g_bLngFileOK Then ShowLabels(Me)
            lblCurrency.Text = globalvars.g_sCompanyCurrency
            txt87.Text = globalvars.g_lCompanyNr
            txt85.Text = globalvars.g_sCompanyCatalog
            LoadFieldNames()
            '********************PH 
            GetLabels1("Company Address", 4, pic0, 2)
            grp27.Visible = globalvars.g_bPH
            grp28.Visible = globalvars.g_bPH
            If Not globalvars.g_bPH Then
                ' Non-PH companies lose the whole tax tab, not just the two group boxes hidden
                ' above.
                tabc4.TabPages.Remove(tbp17)
            Else
                ' Must run before the account fields below. It sets the option buttons, whose
                ' events enable cmd0, and then clears cmd0 again itself.
                ShowCompany_PHGL()
                txt129.Text = g_DataFunctionsDB.GetCTF("COT15", "")
                info15.Text = ReturnNr_ChartOfAccounts(txt129.Text, 1)
                txt130.Text = g_DataFunctionsDB.GetCTF("COT16A", "")
                info16A.Text = ReturnNr_ChartOfAccounts(txt130.Text, 1)
                txt131.Text = g_DataFunctionsDB.GetCTF("COT16B", "")
                info16B.Text = ReturnNr_ChartOfAccounts(txt131.Text, 1)
                txt132.Text = g_DataFunctionsDB.GetCTF("COT16C", "")
                info16C.Text = ReturnNr_ChartOfAccounts(txt132.Text, 1)
                txt133.Text = g_DataFunctionsDB.GetCTF("COT18", "")
                info18.Text = ReturnNr_ChartOfAccounts(txt133.Text, 1)
                txt134.Text = g_DataFunctionsDB.GetCTF("COT19", "")
                info19.Text = ReturnNr_ChartOfAccounts(txt134.Text, 1)
                txt135.Text = g_DataFunctionsDB.GetCTF("COT21A", "")
                info21A.Text = ReturnNr_ChartOfAccounts(txt135.Text, 1)
                txt136.Text = g_DataFunctionsDB.GetCTF("COT21B", "")
                info21B.Text = ReturnNr_ChartOfAccounts(txt136.Text, 1)
                txt137.Text = g_DataFunctionsDB.GetCTF("COT24A", "")
                info24A.Text = ReturnNr_ChartOfAccounts(txt137.Text, 1)
                txt138.Text = g_DataFunctionsDB.GetCTF("COT24B", "")
                info24B.Text = ReturnNr_ChartOfAccounts(txt138.Text, 1)
                txt139.Text = g_DataFunctionsDB.GetCTF("COT24C", "")
                info24C.Text = ReturnNr_ChartOfAccounts(txt139.Text, 1)
            End If
        Catch ep As Exception

        End Try
        ' These two lines sit outside the Try. The report paths are still shown if an earlier step
        ' failed, but an error here is not caught by this handler.
        txt1.Text = globalvars.sRPTPath
        ' Read under the m_sModRPT key, the same key SaveData writes.
        txt2.Text = profile.ReadProfileString("Path Settings", m_sModRPT, "")
    End Sub
    Private Sub ShowCompany_PHGL()
        Try
            Dim sCompanyNr As String = String.Empty
          
            bIniForm = True
            Dim lCompanyNr As Long = Val(globalvars.g_lCompanyNr)
            ' A zero company number, or no MLB001 row for it, leaves the PH option buttons and
            ' text boxes as they were.
            If lCompanyNr <> 0 Then
                Dim dvCompany As New DataView
                Dim bFound, bTemp As Boolean

                bFound = FindADORecord(0, 0, dvCompany, "MLB001", "Cpynum", lCompanyNr, "", False)
                If bFound Then
                    bTemp = g_DataFunctions.GetBoolean(dvCompany.Item(0)("AmendedReturn").ToString)
                    ' Exactly one button of each pair is checked, so the save can always write a
                    ' definite value.
                    If bTemp Then opt28.Checked = True Else opt29.Checked = True
                    bTemp = g_DataFunctions.GetBoolean(dvCompany.Item(0)("TaxWithHeld").ToString)
                    If bTemp Then opt30.Checked = True Else opt31.Checked = True
                    bTemp = g_DataFunctions.GetBoolean(dvCompany.Item(0)("WithHoldingAgent").ToString)
                    If bTemp Then opt32.Checked = True Else opt33.Checked = True
                    bTemp = g_DataFunctions.GetBoolean(dvCompany.Item(0)("TaxTreaty").ToString)
                    If bTemp Then opt34.Checked = True Else opt35.Checked = True
                    txt124.Text = Format(dvCompany.Item(0)("TaxTreatyYes").ToString, "")
                    txt125.Text = Format(dvCompany.Item(0)("LineBusiness").ToString, "")
                    txt127.Text = Format(dvCompany.Item(0)("RDOCode").ToString, "")
                Else
                    lCompanyNr = 0
                End If
            Else
                lCompanyNr = 0
            End If
            ' Setting the option buttons above fires optMRR_CheckedChanged, so the flag has to be
            ' cleared again here.
            cmd0.Enabled = False
            Exit Sub
        Catch epErr As Exception
            Exit Sub
        Finally


        End Try

    End Sub

    ''' <summary>
    ''' Fires for both the button being cleared and the one being set. Any switch within a pair
    ''' marks the form as changed.
    ''' </summary>
    Private Sub optMRR_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opt35.CheckedChanged, opt34.CheckedChanged, opt33.CheckedChanged, opt32.CheckedChanged, opt31.CheckedChanged, opt30.CheckedChanged, opt29.CheckedChanged, opt28.CheckedChanged
        '   DATE:       June 27,2017
        '----------------------------------------------------------------------------------------
        'DESCRIPTION:   Enable/Disable save buttons if data is changed
        '----------------------------------------------------------------------------------------
        Try
            cmd0.Enabled = True

        Catch ex As Exception

        End Try
    End Sub
    Private Sub SaveData1Adm_PHGL()
        Dim dvCompany As New DataView
        Dim dvEmployee As New DataView
        Dim bFound As Boolean
        Dim fraTemp As GroupBox = Nothing
        Dim utTemp As CreateutField = Nothing

        Try

            ' Only an existing company row is updated. If none is found, nothing is inserted and
            ' the PH answers are dropped silently.
            bFound = FindADORecord(0, 0, dvCompany, "MLB001", "Cpynum", CStr(globalvars.g_lCompanyNr), "", False)
       
            utTemp = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
            If bFound Then
                ' If neither button of a pair is checked, that field is left out of the update and
                ' keeps its stored value.
                If opt28.Checked Then utTemp.SetSQLFields("AmendedReturn", CStr(True), 3) Else If opt29.Checked Then utTemp.SetSQLFields("AmendedReturn", CStr(False), 3)
                If opt30.Checked Then utTemp.SetSQLFields("TaxWithHeld", CStr(True), 3) Else If opt31.Checked Then utTemp.SetSQLFields("TaxWithHeld", CStr(False), 3)
                If opt32.Checked Then utTemp.SetSQLFields("WithHoldingAgent", CStr(True), 3) Else If opt33.Checked Then utTemp.SetSQLFields("WithHoldingAgent", CStr(False), 3)
                If opt34.Checked Then utTemp.SetSQLFields("TaxTreaty", CStr(True), 3) Else If opt35.Checked Then utTemp.SetSQLFields("TaxTreaty", CStr(False), 3)
                utTemp.SetSQLFields("TaxTreatyYes", Trim(txt124.Text), 1)
                utTemp.SetSQLFields("LineBusiness", Trim(txt125.Text), 1)
                utTemp.SetSQLFields("RDOCode", Trim(txt127.Text), 1)
           
                ' arrField and arrWhere are form-level arrays shared by every save on this form.
                ' They are reset before each statement so values from an earlier statement cannot
                ' leak in.
                arrField = Nothing
                arrField = utTemp.GetSQLFields
                arrWhere = Nothing
                ReDim Preserve arrWhere(0)
                arrWhere(0).Name = "Cpynum"
                arrWhere(0).Value = " = " & globalvars.g_lCompanyNr & ""
                BLLDF.UpdateData(0, arrField, "MLB001", arrWhere)
            End If
            Exit Sub
        Catch ep As Exception

        End Try
    End Sub
    Private Sub LoadFieldNames()
        Try
            ' Upper bound 33 gives 34 slots, one per name below. It must be raised together with
            ' any added name.
            ReDim sFieldNames(33)

            sFieldNames(0) = "Cpyname"
            sFieldNames(1) = "Cpyaddr1"
            sFieldNames(2) = "Cpyaddr2"
            sFieldNames(3) = "Cpyaddr3"
            sFieldNames(4) = "Cpyaddr4"
            sFieldNames(5) = "Cpyzipc"
            sFieldNames(6) = "Cpyplace"
            sFieldNames(7) = "Cpycount"
            sFieldNames(8) = "Cpyphone"
            sFieldNames(9) = "Cpyfax"
            sFieldNames(10) = "Cpytelex"
            sFieldNames(11) = "Cpycellu"
            sFieldNames(12) = "CpyEmail"
            sFieldNames(13) = "Cpyvatnum"
            sFieldNames(14) = "Cpyvatrefund"
            sFieldNames(15) = "Cpybirreg"
            sFieldNames(16) = "Cpycurr"
            sFieldNames(17) = "Cpycomm1"
            sFieldNames(18) = "Cpycomm2"
            sFieldNames(19) = "Cpycomm3"
            sFieldNames(20) = "Cpycomm4"
            sFieldNames(21) = "Cpycomm5"
            sFieldNames(22) = "Cpycomm6"
            sFieldNames(23) = "Cpycomm7"
            sFieldNames(24) = "Cpycomm8"
            sFieldNames(25) = "Cpycomm9"
            sFieldNames(26) = "Cpycomm10"
            sFieldNames(27) = "Cpyround"
            sFieldNames(28) = "Cpyvatonpayment"
            sFieldNames(29) = "CpyUseExchMLF010"
            sFieldNames(30) = "HDMF"
            sFieldNames(31) = "PHIC"
            sFieldNames(32) = "SSS"
            sFieldNames(33) = "TIN"
           
            Exit Sub
        Catch ep As Exception

        End Try
    End Sub
    Private Function SaveData() As Boolean
        Dim nPageCount As Short
        Dim bAns, bOK As Boolean
        Dim sTemp As String = String.Empty
        Dim sCurTitle As String = String.Empty

        Try

            Me.Cursor = Windows.Forms.Cursors.WaitCursor
            bAns = True
            ' Without the access right nothing is written, yet the function still returns True
            ' because bAns is already set.
            If g_DataEx.AccessRight(globalvars.g_lUserNr, m_sFormNumber, 0, 0) Then
                nPageCount = F.GVal(txt5.Text)
                If nPageCount < 10 Then nPageCount = 10 Else If nPageCount > 1000 Then nPageCount = 1000
                ' Format "00" pads to at least two digits; the page count is kept within 10..1000.
                profile.SaveProfileString("G/L Options", "Listpage", _
                    Format(nPageCount, "00"), "")
                globalvars.g_PageCounterGL = nPageCount
                sTemp = Trim(txt6.Text)
                bOK = g_DataFunctionsDB.SaveCTF("CNTR10", sTemp)
                If chk8.Checked Then sTemp = "-1" Else sTemp = "0"
                profile.SaveProfileString("G/L Options", "Use Voucher Date", sTemp, "")
                If chk54.Checked Then sTemp = "-1" Else sTemp = "0"
                g_bGLAddPageBreakInReport = chk54.Checked
                profile.SaveProfileString("G/L Options", "Add PageBreak Category", sTemp, "")
                If chk14.Checked Then sTemp = "-1" Else sTemp = "0"
                profile.SaveProfileString("G/L Options", "Warning Voucher", sTemp, "")
                If chk57.Checked Then sTemp = "-1" Else sTemp = "0"
                profile.SaveProfileString("G/L Options", "Optimized FontSize", sTemp, "")
                If chk53.Checked Then sTemp = "-1" : bAutoYear = True Else sTemp = "0" : bAutoYear = False
                g_DataFunctionsDB.SaveCTF("AUTOYR", sTemp)
                If chk21.Checked Then sTemp = "-1" Else sTemp = "0"
                profile.SaveProfileString("G/L Options", "TAB Voucher Date", sTemp, "")
                g_DataFunctionsDB.SaveCTF("dblNa", lkpInfo18.Text)
                g_DataFunctionsDB.SaveCTF("dblNr", Trim(txt106.Text))
                If globalvars.g_bPH Then
                    SaveData1Adm_PHGL()
                    g_DataFunctionsDB.SaveCTF("COT15", Trim(txt129.Text))
                    g_DataFunctionsDB.SaveCTF("COT16A", Trim(txt130.Text))
                    g_DataFunctionsDB.SaveCTF("COT16B", Trim(txt131.Text))
                    g_DataFunctionsDB.SaveCTF("COT16C", Trim(txt132.Text))
                    g_DataFunctionsDB.SaveCTF("COT18", Trim(txt133.Text))
                    g_DataFunctionsDB.SaveCTF("COT19", Trim(txt134.Text))
                    g_DataFunctionsDB.SaveCTF("COT21A", Trim(txt135.Text))
                    g_DataFunctionsDB.SaveCTF("COT21B", Trim(txt136.Text))
                    g_DataFunctionsDB.SaveCTF("COT24A", Trim(txt137.Text))
                    g_DataFunctionsDB.SaveCTF("COT24B", Trim(txt138.Text))
                    g_DataFunctionsDB.SaveCTF("COT24C", Trim(txt139.Text))

                End If
                bAns = True
                sTemp = Trim(txt1.Text)
                ' A path equal to the application path is not written. An empty path is written,
                ' and at run time it falls back to the application path.
                If sTemp <> globalvars.g_sAppPath Then profile.SaveProfileString("Path Settings", "RPTFiles", sTemp, "")
                If Len(sTemp) = 0 Then globalvars.sRPTPath = globalvars.g_sAppPath Else globalvars.sRPTPath = sTemp
                If F.Right(globalvars.sRPTPath, 1) <> "\" Then globalvars.sRPTPath = globalvars.sRPTPath & "\"

                globalvars.sAltRPTPath = Trim(txt2.Text)
                If globalvars.sAltRPTPath <> "" And F.Right(globalvars.sAltRPTPath, 1) <> "\" Then globalvars.sAltRPTPath = globalvars.sAltRPTPath & "\"
                sTemp = Trim(txt2.Text)
                globalvars.sAltRPTPath = sTemp
                profile.SaveProfileString("Path Settings", m_sModRPT, sTemp, "")

            End If
            ' Any error returns False. The Finally block still clears the unsaved-changes flag,
            ' even when the save failed.
            SaveData = bAns
        Catch epErr As Exception
            SaveData = False
        Finally

            Me.Cursor = Windows.Forms.Cursors.Default
            cmd0.Enabled = False
        End Try
    End Function


    Private Sub SaveCountersAP()
        Try
            If ValidateCountersAP() Then SaveCountersAP1()
            Exit Sub
        Catch ep As Exception

        End Try
    End Sub
    Private Sub SaveCountersAP1()
        Dim bOK As Boolean
        Dim dvCTF As New DataView
        Try
            ' The access check uses this fixed form number, not m_sFormNumber.
            Dim sTemp As String = "6.40.03.000"
            Dim bFound As Boolean
            If g_DataEx.AccessRight(globalvars.g_lUserNr, sTemp, 0, 0) Then
                ' Paired with ExitOpenForms in the Finally block, which runs even when this check
                ' fails or an error occurs.
                bOK = g_DataEx.IsItOkayToEnter("MLCTF", "-2", bMango)
                If bOK Then
                    For ctr As Integer = 0 To 3
                        ' The counters are CNTR13 to CNTR16, read from txt81 to txt84. Since ctr +
                        ' 13 always has two digits, the padding never changes the value; for
                        ' example, ctr 0 gives "CNTR13".
                        sTemp = "CNTR" & F.Right("00" & Format(ctr + 13, ""), 2)
                        bFound = FindADORecord(0, 1, dvCTF, "MLCTF", "Code", "::" & sTemp, "", False)
                        Dim utTemp As New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                        ' Code is set only when inserting a new row. An update rewrites just Text.
                        If Not bFound Then
                            utTemp.SetSQLFields("Code", sTemp, 1)
                        End If
                        utTemp.SetSQLFields("Text", tbp13.Controls("txt" & ctr + 81).Text, 1)
                        arrWhere = Nothing
                        ReDim Preserve arrWhere(0)
                        arrWhere(0).Name = "Code"
                        arrWhere(0).Value = " = '" & sTemp & "'"
                        arrField = Nothing
                        arrField = utTemp.GetSQLFields
                        If Not bFound Then
                            BLLDF.AddData(1, arrField, "MLCTF")
                        Else
                            BLLDF.UpdateData(1, arrField, "MLCTF", arrWhere)
                        End If
                    Next ctr

                End If
            End If
            Exit Sub
        Catch ep As Exception

        Finally
            bOK = g_DataEx.ExitOpenForms("MLCTF", "-2", "")
        End Try


    End Sub

    ''' <summary>
    ''' Returns -1 (True) only when all four counters are above zero. It stops at the first failing
    ''' box, focuses it and returns 0.
    ''' </summary>
    Private Function ValidateCountersAP() As Integer
        Try
            Dim lTemp As Long
            Dim ctr As Integer

            For ctr = 0 To 3
                lTemp = F.GVal(tbp13.Controls("txt" & ctr + 81).Text)
                If lTemp <= 0 Then
                    Beep()
                    MsgBox(ShowMessage(6), MsgBoxStyle.Exclamation, "")
                    tbp13.Controls("txt" & ctr + 81).Focus()
                    Exit Function
                End If
            Next ctr
            ValidateCountersAP = True
        Catch ep As Exception

        End Try
    End Function
    Private Sub SaveDataAP()
        Dim bOK As Boolean

        Try

            If ValidateDataAP() Then
                bOK = SaveData1AP()
                ' The form closes only after a successful save. CloseForm prompts again only if
                ' cmd0 is still enabled.
                If bOK Then CloseForm()
            End If
            Exit Sub
        Catch ep As Exception

        End Try
    End Sub

    Private Sub SaveDataAR()
        Dim bOK As Boolean

        Try
            If ValidateDataAR() Then
                bOK = SaveData1AR()
                If bOK Then CloseForm()
            End If
            Exit Sub
        Catch ep As Exception

        End Try
    End Sub

    Private Function ValidateDataAR() As Boolean
        Try
            If Not ValidateCodesAR(True) Then Exit Function
            ValidateDataAR = True
            Exit Function
        Catch ep As Exception

        End Try
    End Function
    Private Function ValidateDataAP() As Boolean
        Try
            If Not ValidateCodesAP(True) Then Exit Function
            ValidateDataAP = True
            Exit Function
        Catch ep As Exception

        End Try
    End Function

    ''' <summary>
    ''' Checks the page of the module that Setinfo takes from m_index: 0 A/R, 1 A/P, 3 Salary. The
    ''' G/L page has no codes to check.
    ''' </summary>
    Private Function ValidateData() As Boolean
        Select Case m_index
            Case 0
                ValidateData = ValidateDataAR()
            Case 1
                ValidateData = ValidateDataAP()
            Case 3
                ValidateData = ValidateDataSal()
            Case Else
                ValidateData = True
        End Select
    End Function

    ''' <summary>
    ''' Writes sValue into column sColumn of the Defaults row of module nModule, table sTable and
    ''' field sField, adding the row when there is none.
    ''' </summary>
    Private Sub SaveDefault(ByVal nModule As Short, ByVal sTable As String, ByVal sField As String, ByVal sColumn As String, ByVal sValue As String, ByVal nType As Short)
        Dim dvCode As New DataView
        Dim bFound As Boolean = FindADORecord(0, 1, dvCode, "Defaults", "Module;Table;Field", "1;" & nModule & ";2;" & sTable & ";2;" & sField, "", False)
        Dim utTemp As New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
        If Not bFound Then
            utTemp.SetSQLFields("Module", CStr(nModule), 0)
            utTemp.SetSQLFields("Table", sTable, 1)
            utTemp.SetSQLFields("Field", sField, 1)
        End If
        utTemp.SetSQLFields(sColumn, sValue, nType)
        arrField = utTemp.GetSQLFields
        If bFound Then
            ReDim arrWhere(0)
            arrWhere(0).Name = "Nr"
            arrWhere(0).Value = " = " & dvCode(0)("Nr").ToString
            BLLDF.UpdateData(1, arrField, "Defaults", arrWhere)
        Else
            BLLDF.AddData(1, arrField, "Defaults")
        End If
    End Sub

    ''' <summary>
    ''' Saves the A/R pages under the keys DisplayOptions and DisplayDataAR read them from: the
    ''' options to the profile, the counters, and the MLC001 defaults (module 5) to Defaults.
    ''' </summary>
    Private Function SaveData1AR() As Boolean
        Dim i As Integer, nType As Short
        Dim sHelp As String = "", sColumn As String = "", sValue As String = ""
        Dim sFields() As String = {"Cusacctn1", "Cusacctn2", "Cuscond", "Cusboni", "Cusvatcat", "Cusabc", "Cuscurrency"}

        Try
            If Not g_DataEx.AccessRight(globalvars.g_lUserNr, GetAccessRights(5, "frmOptions"), 0, 0) Then Exit Function
            g_PageCounterAR = F.GVal(txt0.Text)
            profile.SaveProfileString("A/R Options", "ListPage", Format(g_PageCounterAR, "00"), "")
            profile.SaveProfileString("A/R Options", "Warning Message", IIf(chk0.Checked, "1", "0"), "")
            profile.SaveProfileString("A/R Options", "Uncheck 3checkboxes", IIf(chk3.Checked, "1", "0"), "")
            profile.SaveProfileString("A/R Options", "Use Voucher Date", IIf(chk1.Checked, "-1", "0"), "")
            profile.SaveProfileString("Grids", "frmDocsLink", IIf(chk2.Checked, "1", "0"), "")
            SaveCounters()

            For i = 0 To 20
                Select Case i
                    Case 0 To 16
                        ' Cusacctn1 in txt63 to Cuscomm10 in txt79, as DisplayDataAR reads them.
                        sHelp = If(i < 7, sFields(i), "Cuscomm" & Format(i - 6, ""))
                        sColumn = "Text Value" : nType = 1
                        sValue = Trim(tbp10.Controls("txt" & CStr(i + 63)).Text)
                    Case 17
                        sHelp = "Cusremind" : sColumn = "Boolean Value" : nType = 3
                        sValue = chk45.Checked
                    Case 18, 19
                        ' Cuspricecat from cbo7 and Cusdisccat from cbo8; the first item stands for 1.
                        sHelp = IIf(i = 18, "Cuspricecat", "Cusdisccat") : sColumn = "Numeric Value" : nType = 0
                        sValue = CType(tbp10.Controls("cbo" & CStr(i - 11)), ComboBox).SelectedIndex + 1
                    Case 20
                        sHelp = "Cuscredit" : sColumn = "Numeric Value" : nType = 0
                        sValue = Str(g_DataFunctions.GetValue(txt80.Text, False))
                End Select
                SaveDefault(5, "MLC001", sHelp, sColumn, sValue, nType)
            Next i

            cmd0.Enabled = False
            SaveData1AR = True
        Catch ep As Exception

        End Try
    End Function

    ''' <summary>
    ''' Saves the A/P pages under the keys DisplayOptions and DisplayDataAP read them from: the
    ''' options and the payment account to the profile, the counters, and the MLS001 defaults
    ''' (module 6) to Defaults.
    ''' </summary>
    Private Function SaveData1AP() As Boolean
        Dim i As Integer, nType As Short
        Dim sHelp As String = "", sColumn As String = "", sValue As String = ""
        Dim sFields() As String = {"Supacctn1", "Supacctn2", "Supcond", "Supvatcat", "Supcurrency"}

        Try
            If Not g_DataEx.AccessRight(globalvars.g_lUserNr, GetAccessRights(6, "frmOptions"), 0, 0) Then Exit Function
            g_PageCounterAP = F.GVal(txt3.Text)
            profile.SaveProfileString("A/P Options", "ListPage", Format(g_PageCounterAP, "00"), "")
            profile.SaveProfileString("A/P Options", "Use Voucher Date", IIf(chk4.Checked, "-1", "0"), "")
            profile.SaveProfileString("A/P Options", "Warning Message", IIf(chk6.Checked, "1", "0"), "")
            profile.SaveProfileString("A/P Options", "Uncheck 3checkboxes", IIf(chk7.Checked, "1", "0"), "")
            profile.SaveProfileString("Grids", "frmDocsLinkAP", IIf(chk5.Checked, "1", "0"), "")
            ' ChargesIBAN 0 to 3 stand for opt3, opt0, opt1 and opt2.
            profile.SaveProfileString("A/P Options", "ChargesIBAN", IIf(opt0.Checked, "1", IIf(opt1.Checked, "2", IIf(opt2.Checked, "3", "0"))), "")
            profile.SaveProfileString("A/P Default", "PaymentAccount", Trim(txt4.Text), "")
            If globalvars.g_bCCCOFlag Then
                sHelp = Trim(CStr(globalvars.g_lCompanyNr))
                profile.SaveProfileString("A/P Default", sHelp & "C1", m_ccTemp.CCAccount, "")
                profile.SaveProfileString("A/P Default", sHelp & "O1", m_ccTemp.COAccount, "")
            End If
            SaveCountersAP()

            For i = 0 To 17
                Select Case i
                    Case 0 To 4, 7 To 14
                        ' Supacctn1 to Supcurrency in txt46 to txt50 and the comments shown in txt53 to
                        ' txt60, as DisplayDataAP reads them.
                        sHelp = If(i < 5, sFields(i), "Supcomm" & Format(i - 4, ""))
                        sColumn = "Text Value" : nType = 1
                        sValue = Trim(tbp12.Controls("txt" & CStr(i + 46)).Text)
                    Case 5, 6
                        ' txt51 and txt52 hold the credit line and minimum order, saved below.
                        Continue For
                    Case 15
                        sHelp = "Supdtaenabled" : sColumn = "Boolean Value" : nType = 3
                        sValue = chk44.Checked
                    Case 16, 17
                        sHelp = IIf(i = 16, "Supcreditline", "Supminorder") : sColumn = "Numeric Value" : nType = 0
                        sValue = Str(g_DataFunctions.GetValue(tbp12.Controls("txt" & CStr(i + 35)).Text, False))
                End Select
                SaveDefault(6, "MLS001", sHelp, sColumn, sValue, nType)
            Next i

            cmd0.Enabled = False
            SaveData1AP = True
        Catch ep As Exception

        End Try
    End Function
    Private Sub CloseForm()
        Dim nStyle, nAns As Short
        Dim bCancel As Boolean

        Try
            ' An enabled cmd0 means there are unsaved edits. If it is disabled, the form closes
            ' without asking.
            If cmd0.Enabled = True Then
                nStyle = MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question
                Beep()
                nAns = MsgBox(g_Messages.ShowMessage(218), nStyle, globalvars.g_sAppTitle)
                Select Case nAns
                    Case vbYes
                        ' The form closes after Yes whether or not SaveData succeeded.
                        SaveData()
                        bCancel = True
                    Case vbNo
                        bCancel = True
                    ' Cancel keeps the form open with the edits and the flag unchanged.
                    Case vbCancel
                        Exit Sub
                End Select
            Else
                bCancel = True
            End If
            If bCancel Then Close()
            Exit Sub
        Catch ep As Exception

        End Try
    End Sub
End Class
