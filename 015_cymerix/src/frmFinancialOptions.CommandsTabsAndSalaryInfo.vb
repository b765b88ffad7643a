' Handles the financial options form's save, close and browse buttons, saves company data to the
' MLB001 table, trims the tab control and loads salary settings into the form's controls. The
' button, key and option handlers pick their branch from the sender control's name, so renaming a
' control changes which branch runs. State passes through form fields: the tab handlers set
' m_index, and Setinfo turns it into m_sModRPT and m_sFormNumber, which the report-path and
' access-right checks then read. Stored settings are read with g_DataFunctionsDB.GetCTF and the
' profile, and rows are read and written through FindADORecord and BLLDF. Most handlers discard
' exceptions, while cmd0_Click shows them in a message box.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.IO
Imports System.Collections.Generic
Imports System.Linq
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json
Imports Microsoft.VisualBasic


Partial Public Class frmFinancialOptions
    Inherits System.Windows.Forms.Form

    '-======================================================================================================
    '-======================================================================================================

    Private Sub cmd0_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmd0.Click, cmd1.Click, cmd2.Click, cmd3.Click, cmd9.Click
        Dim nIndex As Short
        Dim response As DialogResult
        '------------------
        Dim sPath As String = String.Empty
        Dim objData As DataView
        Dim bolOk As Boolean
        Dim sDatabaseName As String = String.Empty
        '------------------

        Try
            Me.Cursor = Cursors.WaitCursor

            ' The branch comes from the sender's name, so one handler serves all five buttons. The
            ' cases 0, 1, 2, 3 and 9 below match the digits that end the names of the handled
            ' buttons.
            nIndex = F.Right(DirectCast(sender, Button).Name.ToString, 1)

            Select Case nIndex

                Case 0
                    ' The order matters here. Setinfo fills the m_s fields from m_index before
                    ' SaveData runs. SaveCompany_mango runs only after SaveData returns True.
                    If (ValidateData()) Then
                        Setinfo()

                        If (SaveData()) Then
                            ' Runs only after SaveData succeeds. Its own failures reach the Catch
                            ' below, so the form stays open.
                            SaveCompany_mango()
                            GLNavigationButtons("cmd70", False)
                            frmMain.Text = globalvars.g_sAppTitle & " - [" & Trim(txt88.Text) & "]"
                            ' Close does not leave this handler, so MainFilters and the reload of
                            ' frmRecording.txt2 still run after the form is closed.
                            Me.Close()
                            MainFilters(3)
                            frmRecording.txt2.Text = g_DataFunctionsDB.GetCTF("CNTR10", 1)
                        End If
                        ' This call runs whenever ValidateData passes, whether SaveData returned
                        ' True or False.
                        SaveDataAdm(True)
                    End If


                    'Default path

                Case 1
                    Me.Close()
                Case 2, 3

                    ' Both browse buttons share Fbd0. cmd2 writes the chosen folder to txt1 and
                    ' cmd3 writes it to txt2. Cancelling leaves the box and cmd0 unchanged.
                    Fbd0.Description = g_Messages.ShowMessage(globalvars.nBase + 248)
                    response = Fbd0.ShowDialog()

                    If nIndex = 2 Then
                        If response = Windows.Forms.DialogResult.OK Then
                            sPath = Fbd0.SelectedPath
                            txt1.Text = sPath
                            cmd0.Enabled = True
                        End If
                    Else
                        If response = Windows.Forms.DialogResult.OK Then
                            sPath = Fbd0.SelectedPath
                            txt2.Text = sPath
                            cmd0.Enabled = True
                        End If
                    End If

                    Case 9
                        'Documents path
                        objData = Nothing

                        ' Fbd1 is set up as a file picker for .mdb files, and the suggested file
                        ' name is the current company name.
                        Fbd1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
                        Fbd1.Filter = "Database files (*.mdb)|*.mdb"
                        Fbd1.FilterIndex = 2
                        Fbd1.RestoreDirectory = True
                        Fbd1.FileName = globalvars.g_sCompanyName

                        If Fbd1.ShowDialog() = DialogResult.OK Then

                            ' txt85 gets the full path and txt86 only the file name. The lookup
                            ' below matches the Cpymdb column against the trimmed file name.
                            txt85.Text = Path.GetFullPath(Fbd1.FileName)
                            txt86.Text = Path.GetFileName(Fbd1.FileName)
                            cmd0.Enabled = True

                            sDatabaseName = Trim(txt86.Text)
                            bolOk = FindADORecord(0, 0, objData, "MLB001", "Cpymdb", sDatabaseName, "", False)
                            ' The result is decided by the row count, not by the flag
                            ' FindADORecord returns. If no MLB001 row has this file name, txt87 is
                            ' cleared.
                            If (objData.Count > 0) Then
                                txt87.Text = objData.Item(0).Item("Cpynum").ToString()
                            Else
                                txt87.Text = ""
                            End If
                        End If


            End Select

        Catch ex As Exception
            ' Any failure in a branch is shown here. The Finally block then restores the cursor,
            ' whether the branch failed or not.
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default

        End Try
    End Sub

    '-========================================================================================
    Private Sub SaveCompany_mango()
        '--------------------------------------
        Dim objData As DataView = Nothing
        ' Writes the trimmed contact fields from txt88..txt100 onto the MLB001 row of the current
        ' company. Any exception is passed on to the caller.
        Dim objAdminData As DataView = Nothing
        '--------------------------------------
        Dim nIndex As Short
        Dim data As CreateutField
        '--------------------------------------
        Dim tText As String = String.Empty
        '--------------------------------------
        Dim tCpyShon As String = String.Empty
        '--------------------------------------

        data = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
        '----------------
        Try

            '-- Cpyname
            tCpyShon = Trim(txt88.Text)
            data.SetSQLFields("Cpyname", tCpyShon, 1)

            '-- Cpyadd1
            data.SetSQLFields("Cpyadd1", Trim(txt89.Text), 1)

            '-- Cpyadd2
            data.SetSQLFields("Cpyadd2", Trim(txt90.Text), 1)

            '-- Cpyadd3
            data.SetSQLFields("Cpyadd3", Trim(txt91.Text), 1)

            '-- Cpyadd4
            data.SetSQLFields("Cpyadd4", Trim(txt92.Text), 1)

            '-- Cpyzipc
            data.SetSQLFields("Cpyzipc", Trim(txt93.Text), 1)

            '-- Cpyplace
            data.SetSQLFields("Cpyplace", Trim(txt94.Text), 1)

            '-- Cpycount
            data.SetSQLFields("Cpycount", Trim(txt95.Text), 1)

            '-- Cpyphone
            data.SetSQLFields("Cpyphone", Trim(txt96.Text), 1)

            '-- Cpyfax
            data.SetSQLFields("Cpyfax", Trim(txt97.Text), 1)

            '-- Cpytelex
            data.SetSQLFields("Cpytelex", Trim(txt98.Text), 1)

            '-- Cpycellu
            data.SetSQLFields("Cpycellu", Trim(txt99.Text), 1)

            '-- CpyEmail
            data.SetSQLFields("CpyEmail", Trim(txt100.Text), 1)

            ' arrField and arrWhere are form-level arrays shared with other save code. arrWhere is
            ' set to Nothing before the ReDim so that only the Cpynum condition is left in it.
            arrField = data.GetSQLFields
            arrWhere = Nothing

            nIndex = 0
            ReDim Preserve arrWhere(nIndex)
            arrWhere(nIndex).Name = "Cpynum"
            ' The condition value is the operator and the number as text. For example, company 12
            ' gives Cpynum " = 12", so only that company's row is updated.
            arrWhere(nIndex).Value = " = " & globalvars.g_lCompanyNr

            BLLDF.UpdateData(0, arrField, "MLB001", arrWhere)

            Exit Sub
        Catch ex As Exception
            ' The exception is rethrown unchanged, so cmd0_Click reports it and the form stays
            ' open.
            Throw
        End Try
    End Sub

    '-========================================================================================
    Private Sub SaveCompany()
        '--------------------------------------
        Dim objData As DataView = Nothing
        Dim objAdminData As DataView = Nothing
        '--------------------------------------
        Dim sTable As String
        Dim nIndex As Short
        Dim data As CreateutField
        '--------------------------------------
        Dim tText As String
        Dim tTemp As String
        Dim tPath As String = String.Empty
        Dim tCpyShon As String = String.Empty
        Dim RetVal As Boolean
        Dim bolOk As Boolean
        '--------------------------------------

        data = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

        ' Unlike SaveCompany_mango, any exception here ends the method without notice, and the
        ' caller is not told.
        Try

            tTemp = Trim(txt86.Text)
            ' This looks up the company row by its .mdb file name. If the row exists, its Cpynum
            ' is saved to the "Default Mango" profile section.
            bolOk = FindADORecord(0, 0, objData, "MLB001", "Cpymdb", tTemp, "", False)
            If (objData.Count > 0) Then
                tText = objData.Item(0).Item("Cpynum").ToString()
                ' The key depends on the database type: Nr0 when g_nDatabaseType is 0, Nr1 for any
                ' other type. This keeps one default company per database type.
                If g_nDatabaseType = 0 Then
                    profile.SaveProfileString("Default Mango", "Nr0", tText, "")
                Else
                    profile.SaveProfileString("Default Mango", "Nr1", tText, "")
                End If
            Else
                'New record
                If UCase(F.Right(txt86.Text, 4)) = ".MDB" Then
                    ' Worked trace: for the 17-character name "CompanyLedger.mdb", tPath is
                    ' F.Left(name, 13). Because 13 > 10, tCpyShon is F.Left(tPath, 10). A
                    ' 9-character tPath would be used whole.
                    tPath = F.Left(txt86.Text, Len(txt86.Text) - 4)
                    If Len(tPath) > 10 Then tCpyShon = F.Left(tPath, 10) Else tCpyShon = tPath
                End If
                ' tCpyShon is assigned only by the test above, so Cpyshon is saved empty whenever
                ' the extension test fails.
                data.SetSQLFields("Cpyshon", tCpyShon, 1)

                '-- Cpyname
                data.SetSQLFields("Cpyname", tPath, 1)

                '-- Cpymdb
                data.SetSQLFields("Cpymdb", txt86.Text, 1)

                arrField = data.GetSQLFields
                ' Cpynum of the new row is not known until after the insert, so the row is read
                ' again by file name before the profile is written.
                BLLDF.AddData(0, arrField, "MLB001")

                RetVal = FindADORecord(0, 0, objAdminData, "MLB001", "Cpymdb", tTemp, "", False)
                If (objAdminData.Count > 0) Then
                    tText = objAdminData.Item(0).Item("Cpynum").ToString()
                    If g_nDatabaseType = 0 Then
                        profile.SaveProfileString("Default Mango", "Nr0", tText, "")
                    Else
                        profile.SaveProfileString("Default Mango", "Nr1", tText, "")
                    End If
                End If
            End If

            Exit Sub
        Catch ex As Exception
        End Try
    End Sub

    '----------------------------------------------------
    Private Sub frmFinancialOptions_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        '-------------------------------------
        Try

            Dim bOK As Boolean = True
            Dim sWhat As String
            '-------------------------------------------------------------------------------------------

            If bOK = True Then
                ' Of the four pages named in this method, only tbp2 stays. tbp2 goes with access
                ' index 7, the G/L options in Setinfo.
                tabc.TabPages.Remove(tabc.TabPages("tbp0"))
                tabc.TabPages.Remove(tabc.TabPages("tbp1"))
                tabc.TabPages.Remove(tabc.TabPages("tbp3"))
            Else

                tabc.SelectedTab = Nothing

                sWhat = "M"

                Select Case sWhat
                    Case "F"
                        tabc.SelectTab(tbp2)
                    Case "5"
                        pnl1.Enabled = False
                        pnl2.Enabled = False
                        pnl3.Enabled = False
                        tabc.SelectTab(tbp0)

                    Case "6"
                        pnl0.Enabled = False
                        pnl2.Enabled = False
                        pnl3.Enabled = False
                        tabc.SelectTab(tbp1)

                    Case "7"
                        pnl1.Enabled = False
                        pnl0.Enabled = False
                        pnl3.Enabled = False
                        tabc.SelectTab(tbp2)

                    Case "17"
                        pnl1.Enabled = False
                        pnl2.Enabled = False
                        pnl0.Enabled = False
                        tabc.SelectTab(tbp3)


                End Select
            End If

        Catch ex As Exception

        End Try
    End Sub

    '-======================================================================================================
    Private Sub Setinfo()

        Try
            Dim index As Short

            ' Maps m_index to the table prefix, caption, report-path profile key and access-right
            ' index. For example, m_index 2 gives "GL", "GLRPTFiles" and 7. Any other value leaves
            ' these fields as they were and index at 0.
            Select Case m_index
                Case 0
                    m_sTable = "AR"
                    m_sMod = "A/R Options"
                    m_sModRPT = "ARRPTFiles"
                    index = 5
                Case 1
                    m_sTable = "AP"
                    m_sMod = "A/P Options"
                    m_sModRPT = "APRPTFiles"
                    index = 6
                Case 2
                    m_sTable = "GL"
                    m_sMod = "G/L Options"
                    m_sModRPT = "GLRPTFiles"
                    index = 7
                ' Case 3 does not set m_sMod, so m_sMod keeps whatever the previous call left in
                ' it.
                Case 3
                    m_sTable = "Salary"
                    m_sModRPT = "SALRPTFiles"
                    index = 17
            End Select
            ' m_sFormNumber is later passed to g_DataEx.AccessRight in
            ' TabControl1_SelectedIndexChanged, so Setinfo must run before that check.
            m_sFormNumber = GetAccessRights(index, "frmOptions")

        Catch ex As Exception

        End Try
    End Sub

    '-=====================================================================================================================
    Private Sub TabControl1_Selected(ByVal sender As Object, ByVal e As TabControlEventArgs) Handles tabc.Selected

        Try
            ' Every tab selection sets m_index to 2, whichever page was chosen, so the later
            ' Setinfo calls always take the G/L branch.
            m_index = 2
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tabc.SelectedIndexChanged
        Dim sPath As String

        ' Setinfo runs first because the profile key m_sModRPT and the access form number both
        ' depend on it.
        Setinfo()

        sPath = profile.ReadProfileString("Path settings", m_sModRPT, "")
        txt2.Text = Trim(sPath)

        ' If the user lacks the right, the panel of the current module is disabled. m_index 3 has
        ' no panel here, so salary stays enabled.
        If g_DataEx.AccessRight(globalvars.g_lUserNr, m_sFormNumber, -1, 0) = False Then
            Select Case m_index
                Case 0
                    pnl0.Enabled = False
                Case 1
                    pnl1.Enabled = False
                Case 2
                    pnl2.Enabled = False
            End Select
        End If

    End Sub

    Private Function GetAccountInfo(ByVal sWhat As String, ByVal nWhat As Integer) As Boolean


        Try


            ' When the flag is set, the lookup starts disabled. It is re-enabled only if
            ' SetClassInfo succeeds and the account does not forbid both CC and CO.
            If globalvars.g_bCCCOFlag = True Then
                Select Case nWhat
                    ' Case 0 to "allow" keying, nothing else allowed to key
                    ' Case 1 to "force" keying on A/R, A/P or G/L
                    Case 0
                    Case 1
                    Case Else
                End Select

                lkpa1.Enabled = False


                m_ccTemp.MainAccount = sWhat

                ' The function's result is the result of SetClassInfo.
                GetAccountInfo = m_ccTemp.SetClassInfo

                If GetAccountInfo Then
                    If m_ccTemp.CCNotAllowed And m_ccTemp.CONotAllowed Then

                    Else
                        lkpa1.Enabled = True
                    End If

                End If

            Else
                ' In this branch the function name is never assigned, so the result is False.
                ' m_ccTemp is cleared, so it is Nothing afterwards.
                lkpa1.Visible = False
                m_ccTemp = Nothing
            End If


        Catch ex As Exception

        End Try
    End Function

    '-=================================================================================================================
    Private Sub opt170_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles opt5.CheckedChanged, opt6.CheckedChanged, opt7.CheckedChanged, opt8.CheckedChanged, opt4.CheckedChanged
        Dim index As Short
        Dim j As Short
        Dim sDay As String
        Dim nDay As Short
        Dim nTemp As Short
        Try

            Me.Cursor = Cursors.WaitCursor
            ' The case is chosen from the radio button's name. The handler runs both when a button
            ' becomes checked and when it becomes unchecked, because no branch tests Checked.
            index = F.Right(DirectCast(sender, RadioButton).Name.ToString, 1)

            Select Case index
                Case 4
                    nTemp = F.GVal(g_DataFunctionsDB.GetCTF("OPT0", ""))
                    Select Case nTemp
                        Case 1

                            ' Setting opt5, opt6 or opt7 checked here can raise this same handler
                            ' again for that button. Cases 5 to 7 then set whether NumUpDwn0 or
                            ' cbo1 is enabled.
                            opt5.Checked = True
                            sDay = g_DataFunctionsDB.GetCTF("DAY0", "")
                            ' The loop selects the first cbo1 position equal to F.GVal(sDay). If
                            ' that value is 3 and cbo1 has 7 items, position 3 is selected. If the
                            ' value is 9, nothing matches and the old selection stays.
                            For nDay = 0 To cbo1.Items.Count - 1
                                If nDay = F.GVal(sDay) Then
                                    cbo1.SelectedIndex = nDay
                                    Exit For
                                End If
                            Next nDay
                            ' NumericUpDown.Value throws if the stored number is outside the
                            ' control's Minimum–Maximum range. The Catch then skips the rest of
                            ' this case, including the grp10/grp11 switch.
                            NumUpDwn0.Value = F.GVal(g_DataFunctionsDB.GetCTF("DATE0", "").ToString)
                            NumUpDwn1.Value = F.GVal(g_DataFunctionsDB.GetCTF("FIRST1", "").ToString)
                            NumUpDwn2.Value = F.GVal(g_DataFunctionsDB.GetCTF("SECOND", "").ToString)


                        Case 2
                            opt6.Checked = True
                            sDay = g_DataFunctionsDB.GetCTF("DAY0", "")
                            For nDay = 0 To cbo1.Items.Count - 1
                                If nDay = F.GVal(sDay) Then
                                    cbo1.SelectedIndex = nDay
                                    Exit For
                                End If
                            Next nDay
                            NumUpDwn0.Value = F.GVal(g_DataFunctionsDB.GetCTF("DATE0", "").ToString)
                            NumUpDwn1.Value = F.GVal(g_DataFunctionsDB.GetCTF("FIRST1", "").ToString)
                            NumUpDwn2.Value = F.GVal(g_DataFunctionsDB.GetCTF("SECOND", "").ToString)
                        Case 3
                            opt7.Checked = True

                            NumUpDwn0.Value = F.GVal(g_DataFunctionsDB.GetCTF("DATE0", "").ToString)
                            sDay = g_DataFunctionsDB.GetCTF("DAY0", "")
                            For nDay = 0 To cbo1.Items.Count - 1
                                If nDay = F.GVal(sDay) Then
                                    cbo1.SelectedIndex = nDay
                                    Exit For
                                End If
                            Next nDay
                            NumUpDwn1.Value = F.GVal(g_DataFunctionsDB.GetCTF("FIRST1", "").ToString)
                            NumUpDwn2.Value = F.GVal(g_DataFunctionsDB.GetCTF("SECOND", "").ToString)

                    End Select
                    ' Loading the stored schedule enables grp10 and disables grp11. Case 8 does
                    ' the reverse.
                    grp10.Enabled = True
                    grp11.Enabled = False
                Case 8
                    grp10.Enabled = False
                    grp11.Enabled = True
                Case 5, 6
                    NumUpDwn0.Enabled = False
                    cbo1.Enabled = True

                Case 7
                    NumUpDwn0.Enabled = True
                    cbo1.Enabled = False
            End Select

        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default
            ' Any option change, even one that failed, enables cmd0 so the settings can be saved.
            cmd0.Enabled = True
        End Try
    End Sub
    '-========================================================================================================================
    Private Sub txt7_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txt7.KeyPress,
 txt8.KeyPress,
 txt9.KeyPress,
 txt10.KeyPress,
 txt11.KeyPress,
 txt12.KeyPress,
 txt13.KeyPress,
 txt14.KeyPress,
 txt15.KeyPress,
 txt16.KeyPress,
 txt19.KeyPress,
 txt20.KeyPress,
 txt21.KeyPress,
 txt22.KeyPress,
 txt23.KeyPress,
 txt24.KeyPress,
 txt25.KeyPress,
 txt28.KeyPress,
 txt30.KeyPress,
 txt17.KeyPress

        Try
            ' Boxes with an empty Tag are not edited here. Control characters below 32, such as
            ' backspace (8) and Enter (13), also pass through unchanged.
            If F.Length(CStr(DirectCast(sender, TextBox).Tag)) <= 0 Or Asc(e.KeyChar) < 32 Then Exit Sub

            ' The typed key is replaced with what F.EditKeyPressControl returns for this box.
            e.KeyChar = F.EditKeyPressControl(sender, e.KeyChar)

        Catch ex As Exception
        End Try
    End Sub

    '-=========================================================================================================================================
    Private Sub txt27_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txt27.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.F4 Then
            ' F4 opens the lkp1 lookup. The text box is passed as the sender.
            lkp1_Click(sender, e)
        End If
    End Sub
    Private Sub txt1_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txt1.KeyDown, txt2.KeyDown, txt4.KeyDown
        ' F4 runs the button beside the box: cmd2 and cmd3 browse for the report paths, lkp0 looks
        ' up the payment account.
        If e.KeyCode = System.Windows.Forms.Keys.F4 Then
            ' The real button is passed as the sender because cmd0_Click picks its branch from the
            ' sender's name. Passing the text box would reach the wrong case.
            Select Case F.GVal(CType(sender, TextBox).Name)
                Case 1
                    cmd0_Click(cmd2, e)
                Case 2
                    cmd0_Click(cmd3, e)
                Case 4
                    lkp0_Click(lkp0, e)
            End Select
        End If
    End Sub
    '-=========================================================================================================================================
    '-=========================================================================================================================================
    Private Sub txt170_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txt7.TextChanged,
 txt8.TextChanged,
 txt9.TextChanged,
 txt10.TextChanged,
 txt11.TextChanged,
 txt12.TextChanged,
 txt13.TextChanged,
 txt14.TextChanged,
 txt15.TextChanged,
 txt16.TextChanged,
 txt19.TextChanged,
 txt20.TextChanged,
 txt21.TextChanged,
 txt22.TextChanged,
 txt24.TextChanged,
 txt25.TextChanged,
 txt28.TextChanged,
 txt27.TextChanged,
 txt29.TextChanged,
 txt30.TextChanged,
 txt0.TextChanged, txt1.TextChanged, txt2.TextChanged, txt3.TextChanged, txt40.TextChanged, txt41.TextChanged, txt42.TextChanged, txt43.TextChanged, txt81.TextChanged, txt82.TextChanged, txt83.TextChanged, txt84.TextChanged,
 txt17.TextChanged, txt106.TextChanged, txt5.TextChanged, txt6.TextChanged

        Try

            ' This also runs when code sets the text, for example in ShowSalaryInfo, so cmd0 can
            ' become enabled during loading.
            cmd0.Enabled = True
        Catch ex As Exception
        End Try
    End Sub

    '----------------------------------------------------------------------------------------------------------------------

    '-=========================================================================================================================
    Public Sub ShowSalaryInfo()
        '----------------------------------
        Dim bolOk As Boolean
        Dim objData As DataView = New DataView

        Try

            Dim nIndex As Short

            ' The combos are filled before the totals and the cbo0 selection that depend on them.
            ' An exception at any step skips every later step in the Try.
            LoadCombo0()
            LoadCombo1()
            ShowSalaryInfo2()

            bolOk = FindADORecord(0, 0, objData, "MLB001", "Cpynum", CStr(globalvars.g_lCompanyNr), "", False)
            ' CpyDTAID is shown only when the lookup of the current company's row reports success.
            If bolOk Then
                txt29.Text = objData.Item(0).Item("CpyDTAID").ToString()
            End If

            'Payroll control account
            Dim sNewAccount As String = g_DataFunctionsDB.GetCTF("SALCTR", "")

            If Len(Trim(sNewAccount)) = 0 Then
                txt30.Text = ""
            Else
                txt30.Text = Trim(sNewAccount)
            End If

            PrepareControls()
            ShowSalaryPeriodAndTotals()

            ' The last item of cbo0 is selected. If cbo0 is empty this gives -1, which clears the
            ' selection.
            nIndex = cbo0.Items.Count - 1

            cbo0.SelectedIndex = nIndex

            ' sDefDocfolder is kept in a field as well as shown in txt31, so other code on the
            ' form can read it.
            sDefDocfolder = g_DataFunctionsDB.GetCTF("SALDOC", "")
            txt31.Text = Trim(sDefDocfolder)

        Catch ex As Exception

        End Try

        ' These two lines are outside the Try, so the report paths are filled even if loading
        ' failed. txt2 uses the key from the last Setinfo call.
        txt1.Text = globalvars.sRPTPath
        txt2.Text = profile.ReadProfileString("Path Settings", m_sModRPT, "")
    End Sub

    '-========================================================================================================================================================================
    Private Sub PrepareGroupTotals()
        '----------------------
        Dim objData As DataView = New DataView
        Dim lCodeNr As Integer
        Dim lGroup As Integer
        Dim nTotalPos As Short
        Dim nIndex As Short
        Dim sSQlSelect As String
        Dim sCodeDesc As String = String.Empty
        '----------------------

        Try
            ' This runs four queries, one for each Grouping from 0 to 3. Each query reads the
            ' type-4 salary types and sends them to cbo2, cbo3, cbo4 or cbo5.
            nTotalPos = 0

            Do
                If g_nDatabaseType = 0 Then
                    sSQlSelect = "SELECT DISTINCT [Salary Types].Code, [Salary Types].[Description 1], "
                    sSQlSelect = sSQlSelect & "[Salary Types].Grouping "
                    sSQlSelect = sSQlSelect & "From [Salary Types] "
                    sSQlSelect = sSQlSelect & "WHERE ([Salary Types].Type=4) AND ([Salary Types].Grouping=" & Format(nTotalPos, "") & ") "
                    sSQlSelect = sSQlSelect & "ORDER BY [Salary Types].Code;"
                Else
                    sSQlSelect = "SELECT DISTINCT [Salary Types].Code, [Salary Types].[Description 1], "
                    sSQlSelect = sSQlSelect & "[Salary Types].Grouping "
                    sSQlSelect = sSQlSelect & "From [Salary Types] "
                    sSQlSelect = sSQlSelect & "WHERE ([Salary Types].Type=4) AND ([Salary Types].Grouping=" & Format(nTotalPos, "") & ") "
                    sSQlSelect = sSQlSelect & "ORDER BY [Salary Types].Code;"
                End If

                objData = BLLDF.ExecuteDataTable(1, sSQlSelect).DefaultView

                If objData.Count > 0 Then
                    For nIndex = 0 To objData.Count - 1
                        lCodeNr = objData.Item(nIndex).Item("Code")
                        lGroup = objData.Item(nIndex).Item("Grouping")
                        sCodeDesc = objData.Item(nIndex).Item("Description 1")
                        ' Each item is the code, then 20 spaces, then the description. For
                        ' example, code 410 with "Net pay" becomes "410" followed by 20 spaces and
                        ' "Net pay". Items are appended, so a second call adds the same entries
                        ' again.
                        sCodeDesc = Space(20) & sCodeDesc
                        Select Case lGroup
                            Case 0
                                cbo2.Items.Add(lCodeNr & sCodeDesc)
                            Case 1
                                cbo3.Items.Add(lCodeNr & sCodeDesc)
                            Case 2
                                cbo4.Items.Add(lCodeNr & sCodeDesc)
                            Case 3
                                cbo5.Items.Add(lCodeNr & sCodeDesc)
                        End Select
                    Next nIndex
                End If

                ' The loop stops after nTotalPos passes 3, so exactly four groups are read unless
                ' an exception ends it earlier.
                nTotalPos = nTotalPos + 1
            Loop Until nTotalPos > 3

        Catch ex As Exception

        End Try
    End Sub
    '-========================================================================================================================================================================
    Private Sub CheckSetupDate()
        Dim sDate As String
        Dim objData As DataView = New DataView
        Dim bEnabled As Boolean

        Try

            Dim sSQlSelect As String = "SELECT * FROM [H Transaction Header];"
            objData = BLLDF.ExecuteDataTable(1, sSQlSelect).DefaultView

            ' cmd4 is set only while the transaction header table is empty. Once transactions
            ' exist, cmd4 keeps its current state.
            If objData.Count <= 0 Then
                sDate = g_DataFunctionsDB.GetCTF("SALDTE", "")

                ' With no transactions, cmd4 is enabled only if a SALDTE date is stored.
                bEnabled = Not (Len(sDate) = 0)
                cmd4.Enabled = bEnabled

            End If

        Catch ex As Exception

        End Try
    End Sub

End Class
