' Loads the account and standard-text lists, restores and saves the option toggles in a profile
' store, and handles the form's load, activation, key, delete and closing events. On load,
' GetINIOptions and SB_GetINIOptions run first, and the restored toggle states then decide which
' input controls are visible and set the global VAT rounding flag. On closing, SetINIOptions and
' SB_SetINIOptions write the same keys back, so each read/write pair must keep its key names and
' checkbox mapping in step. Almost every method has an empty Catch, so a failure ends that method
' silently and keeps whatever it had done so far. Option Compare Text makes every string
' comparison here case-insensitive, so "true" matches "True".
Option Compare Text

Imports quanoNex
Imports fenmeTia
Imports ixleNia

Partial Public Class frmRecording
    Inherits System.Windows.Forms.Form

#Region "Methods"

#Region "Load"
    'Load Service Data
    Private Sub LoadServiceData()
        Dim vChaAllowFC As Boolean
        Dim bObsolete As Boolean
        Dim dvCTF As DataView
        Dim i As Integer
        Dim sSQL, sChaText As String
        Try
            ' All eight lists are emptied first so a repeated call rebuilds them instead of
            ' appending to them; lst2 to lst5 are only cleared here and are not refilled by this
            ' method.
            lst0.Items.Clear()
            lst1.Items.Clear()
            lst2.Items.Clear()
            lst3.Items.Clear()
            lst4.Items.Clear()
            lst5.Items.Clear()
            lstSB0.Items.Clear()
            lstSB1.Items.Clear()

            sSQL = "SELECT [Chanum],[Chatext],[ChaAllowFC],[Deactivate] "
            sSQL = sSQL & "FROM [MLG001] "
            sSQL = sSQL & "ORDER BY [Chanum], [Chatext] "
            ' Rows come back sorted by Chanum and then Chatext, and only the first row's
            ' ChaAllowFC value picks which branch fills the lists below.
            dvCTF = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If dvCTF.Count > 0 Then
                ' The column text is converted implicitly to Boolean, so "True" or "False" in any
                ' letter case gives the flag.
                vChaAllowFC = dvCTF(0)("ChaAllowFC").ToString
                sChaText = dvCTF(0)("Chatext").ToString
                ' When the flag is set, rows are listed only while bFinancialLite is False; when
                ' it is clear, rows are listed in either mode. So with the flag set and Financial
                ' Lite on, lst0 and lstSB0 stay empty.
                If vChaAllowFC = True Then
                    If globalvars.bFinancialLite = False Then
                        For i = 0 To dvCTF.Count - 1
                            Try
                                ' A Deactivate value that GetBoolean rejects is treated as active,
                                ' so that row is still listed.
                                bObsolete = g_DataFunctions.GetBoolean(dvCTF(i)("Deactivate").ToString)
                            Catch ex As Exception
                                bObsolete = False
                            End Try
                            If bObsolete = False Then
                                ' Each entry is Chanum, a tab, then Chatext, for example "100" &
                                ' vbTab & "Cash". The same text goes into both lists so the two
                                ' entry modes offer identical choices.
                                lst0.Items.Add(dvCTF(i)("Chanum").ToString & vbTab & dvCTF(i)("Chatext").ToString)
                                lstSB0.Items.Add(dvCTF(i)("Chanum").ToString & vbTab & dvCTF(i)("Chatext").ToString)
                            End If
                        Next
                    End If
                Else
                    For i = 0 To dvCTF.Count - 1
                        Try
                            bObsolete = g_DataFunctions.GetBoolean(dvCTF(i)("Deactivate").ToString)
                        Catch ex As Exception
                            bObsolete = False
                        End Try
                        If bObsolete = False Then
                            lst0.Items.Add(dvCTF(i)("Chanum").ToString & vbTab & dvCTF(i)("Chatext").ToString)
                            lstSB0.Items.Add(dvCTF(i)("Chanum").ToString & vbTab & dvCTF(i)("Chatext").ToString)
                        End If
                    Next
                End If
            End If

            sSQL = "SELECT [Description] "
            sSQL = sSQL & "FROM [StandardText] "
            sSQL = sSQL & "ORDER BY [Description] "
            ' The second query fills lst1 and lstSB1 with every standard text description in
            ' sorted order. It runs even when the first query returned no rows.
            dvCTF = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If dvCTF.Count > 0 Then
                For i = 0 To dvCTF.Count - 1
                    lst1.Items.Add(dvCTF(i)("Description").ToString)
                    lstSB1.Items.Add(dvCTF(i)("Description").ToString)
                Next
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Restores seven toggles from the "Recording Options" section and then sets control visibility
    ''' from them and from two "G/L Options" keys. If the "Present" key is missing or empty, nothing
    ''' is read and SetINIOptions writes the current designer states instead, so a first run saves
    ''' the defaults.
    ''' </summary>
    Private Sub GetINIOptions()
        Dim success As Boolean
        Dim index As Short
        Dim sSection As String
        Dim sKey As String
        Dim sVal As String

        Try
            sSection = "Recording Options"
            sVal = profile.ReadProfileString(sSection, "Present", "")
            success = (F.Length(sVal) <> 0)
            If success Then
                ' The index selects one key per pass. Indexes 5 and 6 map to btn15_6 and btn15_7,
                ' skipping btn15_5, whose state is kept in a separate section by the SB_ methods.
                ' This mapping must match SetINIOptions.
                For index = 0 To 6
                    Select Case index
                        Case 0
                            sKey = "Show Balance"
                            sVal = profile.ReadProfileString(sSection, sKey, "")
                            ' Only the text "True", in any letter case, checks the box; a missing
                            ' key or any other value unchecks it.
                            If sVal = "True" Then
                                btn15_0.Checked = True
                            Else
                                btn15_0.Checked = False
                            End If
                        Case 1
                            sKey = "Auto VAT"
                            sVal = profile.ReadProfileString(sSection, sKey, "")
                            If sVal = "True" Then
                                btn15_1.Checked = True
                            Else
                                btn15_1.Checked = False
                            End If
                        Case 2
                            sKey = "Don't Cancel"
                            sVal = profile.ReadProfileString(sSection, sKey, "")
                            If sVal = "True" Then
                                btn15_2.Checked = True
                            Else
                                btn15_2.Checked = False
                            End If
                        Case 3
                            sKey = "Round VAT"
                            sVal = profile.ReadProfileString(sSection, sKey, "")
                            If sVal = "True" Then
                                btn15_3.Checked = True
                            Else
                                btn15_3.Checked = False
                            End If
                        Case 4
                            sKey = "Voucher Counter"
                            sVal = profile.ReadProfileString(sSection, sKey, "")
                            If sVal = "True" Then
                                btn15_4.Checked = True
                            Else
                                btn15_4.Checked = False
                            End If
                        Case 5
                            sKey = "Don't Search"
                            sVal = profile.ReadProfileString(sSection, sKey, "")
                            Try
                                ' A missing "Don't Search" key counts as True, so btn15_6 starts
                                ' checked and the text boxes are shown instead of the combo boxes.
                                If sVal = "" Then sVal = "True"
                            Catch ex As Exception
                            End Try
                            If sVal = "True" Then
                                btn15_6.Checked = True
                            Else
                                btn15_6.Checked = False
                            End If
                        Case 6
                            sKey = "Fix AmountFC"
                            sVal = profile.ReadProfileString(sSection, sKey, "")
                            Try
                                ' A missing "Fix AmountFC" key counts as False. bFixAmountFC
                                ' mirrors the checkbox so other code can read the setting without
                                ' the control.
                                If sVal = "" Then sVal = "False"
                            Catch ex As Exception
                            End Try
                            If sVal = "True" Then
                                btn15_7.Checked = True
                                bFixAmountFC = True
                            Else
                                btn15_7.Checked = False
                                bFixAmountFC = False
                            End If
                    End Select
                Next
            Else
                SetINIOptions()
            End If

            'get/set global boolean for showing/hiding voucher date
            sVal = profile.ReadProfileString("G/L Options", "Use Voucher Date", "")
            ' Only the exact value "-1" hides the four voucher date controls; an empty or any
            ' other value leaves them visible.
            success = (sVal = "-1")
            Me.msk1.Visible = Not success
            Me.lkp1.Visible = Not success
            Me.msk5.Visible = Not success
            Me.lkp13.Visible = Not success

            Me.msk1.Visible = Not success
            Me.lkp1.Visible = Not success
            sVal = profile.ReadProfileString("G/L Options", "TAB Voucher Date", "")
            ' bTABvoucher is likewise True only for "-1".
            bTABvoucher = (sVal = "-1")

            ' This runs after the options are restored, so it uses the saved btn15_6 state, or the
            ' designer state when the section was absent. Each of the five combo/text pairs is
            ' toggled oppositely, so exactly one control of each pair is visible.
            If btn15_6.Checked Then
                Me.cbo7.Visible = False
                Me.txt0.Visible = True
                Me.cbo8.Visible = False
                Me.txt1.Visible = True
                Me.cbo9.Visible = False
                Me.txtSB0.Visible = True
                Me.cbo10.Visible = False
                Me.txtR0.Visible = True
                Me.cbo11.Visible = False
                Me.txtR1.Visible = True
            Else
                Me.cbo7.Visible = True
                Me.txt0.Visible = False
                Me.cbo8.Visible = True
                Me.txt1.Visible = False
                Me.cbo9.Visible = True
                Me.txtSB0.Visible = False
                Me.cbo10.Visible = True
                Me.txtR0.Visible = False
                Me.cbo11.Visible = True
                Me.txtR1.Visible = False
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Each time the form gains focus the entry form is cleared, except when m_index is 1, where
    ''' entered values survive switching away and back.
    ''' </summary>
    Private Sub frmRecording_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try
            If m_index <> 1 Then
                ClearEntryForm()
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Copying, Pasting, Cutting and Deleting"
    ''' <summary>
    ''' Deletes the selected grid line only after an access check, a record lookup and a lock check
    ''' on both accounts of that record, with a confirmation prompt.
    ''' </summary>
    Public Sub DeleteLine()
        Dim dvLTNo, dvChart As DataView
        Dim lTNT As String
        Dim bInvTargetLocked As Boolean
        Dim ctr_del As Short
        Dim ctr_del_msg As Short
        Dim i As Short
        Dim sTargetAcc, sSourceAcc, sCriteria, sCritFields, sID As String
        Dim bCritSource, bCritTarget As Boolean

        Try
            sID = "7.11.00.000"

            ' Without the access right the method does nothing and shows no message; in Edit mode
            ' it also exits at once.
            If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sID, 0, 0) Then
                If lblMode.Text = "Edit" Then Exit Sub

                ' The fourth selected cell gives the source account used in the lookup. It is
                ' replaced below by the account stored on the record when one is found.
                sSourceAcc = grd0.SelectedCells(3).Value.ToString
                lTNT = "1"

                ' The cell holding the transaction number depends on txtS10: with 20 columns it is
                ' selected cell 12 when txtS10 is empty and cell 19 otherwise. An empty value ends
                ' the method with no message.
                If txtS10.Text = "" Then
                    If F.Length(grd0.SelectedCells(grd0.ColumnCount - 8).Value.ToString) > 0 Then
                        lTNr = F.GVal(grd0.SelectedCells(grd0.ColumnCount - 8).Value.ToString)
                    Else
                        Exit Sub
                    End If
                Else
                    If F.Length(grd0.SelectedCells(grd0.ColumnCount - 1).Value.ToString) > 0 Then
                        lTNr = F.GVal(grd0.SelectedCells(grd0.ColumnCount - 1).Value.ToString)
                    Else
                        Exit Sub
                    End If
                End If


                ' With lTNr 42 and source account 1000, the criteria string is "1;42;1;1000;1;1",
                ' searched against the three fields named in sCritFields.
                sCriteria = "1;" & lTNr & ";1;" & sSourceAcc & ";1;" & lTNT
                sCritFields = "BkgTranNr;Bkgvoucher;Bkgvouchseq"
                bFlag = FindADORecord(0, 1, dvLTNo, "MLG005T", sCritFields, sCriteria, "", False)

                If dvLTNo.Count > 0 Then
                    sTargetAcc = Format(dvLTNo(0)("Bkgacctnumopp").ToString, "{0}")
                    sSourceAcc = Format(dvLTNo(0)("Bkgacctnum").ToString, "{0}")
                    ' Pass 0 checks the opposite (target) account and pass 1 the source account.
                    ' An unlocked account found on either pass sets the flag False and stops the
                    ' loop, so an unlocked target means the source is never checked.
                    For i = 0 To 1
                        Select Case i
                            Case 0 : bCritTarget = FindADORecord(0, 1, dvChart, "Chart of Accounts", "Code", "::" & sTargetAcc, "", False)
                            Case 1 : bCritSource = FindADORecord(0, 1, dvChart, "Chart of Accounts", "Code", "::" & sSourceAcc, "", False)
                        End Select
                        If dvChart.Count > 0 Then
                            If CBool(dvChart(0)("Locked")) Then
                                bInvTargetLocked = True
                            Else
                                bInvTargetLocked = False
                                Exit For
                            End If
                        End If
                    Next
                End If

                ' Deletion is offered only when the flag is True. If no record or account was
                ' found, the flag stays False and only the information message appears. The prompt
                ' uses Yes/No with No as the default button.
                If bInvTargetLocked = True Then
                    ctr_del_msg = VBYesNo + VBQuestion + VBDefaultButton2
                    Beep()
                    ctr_del = MsgBox(g_Messages.ShowMessage(6), ctr_del_msg, globalvars.g_sAppTitle)
                    If ctr_del = VBYes Then
                        DelData()
                        lblMode.Text = "Add"
                    End If
                    ' This runs whether or not the user confirmed. Remaining rows select
                    ' "Recording" and enable btn1 and btn2; an empty grid selects "NewTable" and
                    ' disables them.
                    If grd0.RowCount <> 0 Then
                        ClickFunction("Recording")
                        btn1.Enabled = True
                        btn2.Enabled = True
                    Else
                        ClickFunction("NewTable")
                        btn1.Enabled = False
                        btn2.Enabled = False
                    End If
                Else
                    Beep()
                    ctr_del = MsgBox(g_Messages.ShowMessage(globalvars.nBase + 135), VBInformation, globalvars.g_sAppTitle)
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Closing"
    ''' <summary>
    ''' Saves both option sections, releases the "MLG005T" and "RECBOOKING" entries for sRecord, and
    ''' stores column widths. A failure skips the remaining steps, but closing goes on because
    ''' e.Cancel is never set.
    ''' </summary>
    Private Sub frmRecording_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            Call SetINIOptions()
            Call SB_SetINIOptions()
            bFlag = g_DataEx.ExitOpenForms("MLG005T", sRecord, "")
            bFlag = g_DataEx.ExitOpenForms("RECBOOKING", sRecord, "")
            'save columns' widths
            If txtS10.Text = "" Then
                ' The True/False argument follows the same txtS10 test that DeleteLine uses to
                ' choose its column.
                Me.SaveColumnSizeWidth(False, False)
            Else
                Me.SaveColumnSizeWidth(True, False)
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes "Present" first so that GetINIOptions later reads the keys instead of overwriting
    ''' them. The key order and checkbox mapping match GetINIOptions, and every value is written as
    ''' "True" or "False".
    ''' </summary>
    Private Sub SetINIOptions()
        Dim i As Integer
        Dim sSection As String
        Dim sKey As String = String.Empty
        Dim sVal As String = String.Empty

        Try
            sSection = "Recording Options"
            profile.SaveProfileString(sSection, "Present", "True", "")
            For i = 0 To 6
                Select Case i
                    Case 0 : sKey = "Show Balance"
                    Case 1 : sKey = "Auto VAT"
                    Case 2 : sKey = "Don't Cancel"
                    Case 3 : sKey = "Round VAT"
                    Case 4 : sKey = "Voucher Counter"
                    Case 5 : sKey = "Don't Search"
                    Case 6 : sKey = "Fix AmountFC"
                End Select
                Select Case i
                    Case 0 : If btn15_0.Checked = True Then sVal = "True" Else sVal = "False"
                    Case 1 : If btn15_1.Checked = True Then sVal = "True" Else sVal = "False"
                    Case 2 : If btn15_2.Checked = True Then sVal = "True" Else sVal = "False"
                    Case 3 : If btn15_3.Checked = True Then sVal = "True" Else sVal = "False"
                    Case 4 : If btn15_4.Checked = True Then sVal = "True" Else sVal = "False"
                    Case 5 : If btn15_6.Checked = True Then sVal = "True" Else sVal = "False"
                    Case 6 : If btn15_7.Checked = True Then sVal = "True" Else sVal = "False"
                End Select
                profile.SaveProfileString(sSection, sKey, sVal, "")
            Next

        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Form Load"
    Private Sub frmRecording_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            ' Escape is routed by mode: m_index 0 clicks cmd1, 1 clicks cmd11, and 2 clicks cmd5;
            ' any other value ignores the key.
            If e.KeyCode = Keys.Escape Then
                If m_index = 0 Then
                    cmd_Click(cmd1, Nothing)
                ElseIf m_index = 1 Then
                    cmdSB_Click(cmd11, Nothing)
                ElseIf m_index = 2 Then
                    cmdR_Click(cmd5, Nothing)
                End If
            ElseIf e.Alt And e.KeyCode.ToString = "O" Then
                btn_Click(btn1, Nothing)
            ElseIf e.Alt And e.KeyCode.ToString = "D" Then
                btn_Click(btn2, Nothing)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmRecording_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim coll As Collection
        Dim tbpColl As TabPage
        Dim sTxt As String

        Try
            ' The wait cursor is restored in Finally, so it resets even when a step throws.
            Cursor = Cursors.WaitCursor
            m_nSort = 0
            ' The options must be read before the lines below, because btn15_3's restored state
            ' feeds g_bRoundVAT and the visibility set in GetINIOptions is assumed by later steps.
            Call GetINIOptions()
            Call SB_GetINIOptions()
            bBlankRowPresent = True
            globalVarsGL.g_bTelvania = False
            bExchange = False
            ' Financial Lite disables btn9, btn10 and btn11.
            btn9.Enabled = Not globalvars.bFinancialLite
            btn10.Enabled = Not globalvars.bFinancialLite
            btn11.Enabled = Not globalvars.bFinancialLite
            bDesc = True
            globalVarsGL.g_bFilterFlag = False
            bListShown = False
            bShownAll = False
            globalVarsGL.g_bRoundVAT = btn15_3.Checked
            Call InitMasks()
            Call InitDates()
            Call InitVATAcctList()
            Call ShowData()
            LoadTable(True, "")
            Call LoadStandardText()
            LoadBookingTemplates()
            Call LoadVATCode()
            Call LoadcboTable0()
            Call LoadcboTable1()
            LoadListTable(4, 3)
            LoadListTable(5, 4)

            lblMode.Text = "Add"
            R_SetEnables()
            ' These labels and text boxes are shown only when g_bCCCOFlag is set, while lkp8 and
            ' lkp9 below are shown only when it is not.
            lbl8.Visible = globalvars.g_bCCCOFlag
            lbl9.Visible = globalvars.g_bCCCOFlag
            txt9.Visible = globalvars.g_bCCCOFlag
            txt10.Visible = globalvars.g_bCCCOFlag
            txt11.Visible = globalvars.g_bCCCOFlag
            txt12.Visible = globalvars.g_bCCCOFlag
            lbl62.Visible = globalvars.g_bCCCOFlag
            lbl63.Visible = globalvars.g_bCCCOFlag
            txtR9.Visible = globalvars.g_bCCCOFlag
            txtR10.Visible = globalvars.g_bCCCOFlag
            txtR11.Visible = globalvars.g_bCCCOFlag
            txtR12.Visible = globalvars.g_bCCCOFlag

            lbl26.Visible = globalvars.g_bCCCOFlag
            lbl27.Visible = globalvars.g_bCCCOFlag
            lbl28.Visible = globalvars.g_bCCCOFlag
            lbl29.Visible = globalvars.g_bCCCOFlag
            lbl30.Visible = globalvars.g_bCCCOFlag
            lbl31.Visible = globalvars.g_bCCCOFlag
            lbl52.Visible = globalvars.g_bCCCOFlag
            lbl53.Visible = globalvars.g_bCCCOFlag
            txtS11.Visible = globalvars.g_bCCCOFlag
            txtS12.Visible = globalvars.g_bCCCOFlag
            txtS13.Visible = globalvars.g_bCCCOFlag
            txtS14.Visible = globalvars.g_bCCCOFlag

            If globalvars.g_bCCCOFlag Then
                lkp8.Visible = False
                lkp9.Visible = False
            Else
                lkp8.Visible = True
                lkp9.Visible = True
            End If

            Call SetRecordButtonsA()

            If globalvars.g_bLngFileOK Then
                Call ShowLabelsGL(Me)
                Call ShowTlbrLabels()
                Call ShowMenuLabels()
                ' After the language labels are loaded, lbl51 to lbl53 copy the texts of lbl3,
                ' lbl8 and lbl9 so the paired labels match.
                lbl51.Text = lbl3.Text
                lbl52.Text = lbl8.Text
                lbl53.Text = lbl9.Text
            End If
            ' Each load prefixes three spaces to the three panel titles.
            exp0.TitleText = "   " & exp0.TitleText
            exp1.TitleText = "   " & exp1.TitleText
            exp2.TitleText = "   " & exp2.TitleText
            ' The status label shows the current or previous year text, padded on the left with 50
            ' spaces.
            If globalVarsGL.g_nActYearCurrent Then
                tslbl0.Text = Space(50) & globalVarsGL.g_sActYear
            Else
                tslbl0.Text = Space(50) & globalVarsGL.g_sPrevYear
            End If
            If "M" = "M" Then
                bDemoVersion = False
            End If
            ' cbo6 receives twelve message texts, numbers 243 through 254 inclusive, in that
            ' order.
            For i = 243 To 254
                cbo6.Items.Add(g_Messages.ShowMessage(i))
            Next
            ' The second pair of date masks starts with the same values as the first pair.
            Me.msk4.Text = Me.msk0.Text
            Me.msk5.Text = Me.msk1.Text

            TransientBooking()
            VoucherValidate()
            ' btn15_5 is hidden, but the SB_ methods still read and save its checked state.
            Me.btn15_5.Visible = False

            PopulateToolMLG001()

            ' In Financial Lite mode the third tab page, index 2, is removed from tabc1. The local
            ' collection holds it only until the method ends.
            If globalvars.bFinancialLite = True Then
                coll = New Collection
                tbpColl = Me.tabc1.TabPages(2)
                coll.Add(tbpColl, tbpColl.Name, Nothing, Nothing)
                Me.tabc1.Controls.Remove(tbpColl)
            End If

            ' The inner Try means a failure reading the font-size option is swallowed here. Only
            ' "-1" turns on optimized sizing, which adds scrolling to three tab pages and runs
            ' SB_FormatForCurr.
            Try
                sTxt = profile.ReadProfileString("G/L Options", "Optimized FontSize", "")
                If sTxt = "-1" Then
                    bOptimizedFS = True
                    Me.tbp2.AutoScroll = True
                    Me.tbp3.AutoScroll = True
                    Me.tbp4.AutoScroll = True
                    SB_FormatForCurr()
                Else
                    bOptimizedFS = False
                End If
            Catch ex As Exception
            End Try

        Catch ex As Exception
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
#End Region

#Region "Functions"
    ''' <summary>
    ''' Makes sure a "CNTR10" counter record exists: when the lookup returns no rows, SaveCTF
    ''' creates it with the value 1, and an existing record is left unchanged.
    ''' </summary>
    Private Sub VoucherValidate()
        Dim dvCounter As New DataView
        Try
            Dim lRet As Integer
            Dim bFound As Boolean = FindADORecord(0, 1, dvCounter, "MLCTF", "Code", "CNTR10", "", False)
            If dvCounter.Count <= 0 Then
                lRet = CInt(g_DataFunctionsDB.SaveCTF("CNTR10", 1))
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "SB_"
    ''' <summary>
    ''' Restores only btn15_5 from the "Don't Cancel" key of the separate "Recording Options1"
    ''' section, so it stays independent of the key of the same name used for btn15_2. Unlike
    ''' GetINIOptions, a missing "Present" key writes nothing and leaves the designer state.
    ''' </summary>
    Private Sub SB_GetINIOptions()
        Dim success As Boolean
        Dim sSection As String
        Dim sKey As String
        Dim sVal As String

        Try
            sSection = "Recording Options1"
            sVal = profile.ReadProfileString(sSection, "Present", "")
            success = (F.Length(sVal) <> 0)
            If success Then

                sKey = "Don't Cancel"
                sVal = profile.ReadProfileString(sSection, sKey, "")
                If sVal = "True" Then
                    btn15_5.Checked = True
                Else
                    btn15_5.Checked = False
                End If

            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Counterpart of SB_GetINIOptions; it writes "Present" and then btn15_5's state as "True" or
    ''' "False".
    ''' </summary>
    Private Sub SB_SetINIOptions()
        Dim sSection As String
        Dim sKey As String = String.Empty
        Dim sVal As String = String.Empty
        Try
            sSection = "Recording Options1"
            profile.SaveProfileString(sSection, "Present", "True", "")

            sKey = "Don't Cancel"
            If btn15_5.Checked = True Then sVal = "True" Else sVal = "False"
            profile.SaveProfileString(sSection, sKey, sVal, "")

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sets each menu item whose name starts with "mnu" from the language file section named after
    ''' the form, keeping the current text when no entry is found. The item's position also picks
    ''' which toggle gets the same caption: 0 to 4 go to btn15_0 to btn15_4, and 11, 12 and 13 go to
    ''' btn15_5, btn15_6 and btn15_7. Because the index counts every item, reordering the menu
    ''' changes which toggle receives which caption.
    ''' </summary>
    Private Sub ShowMenuLabels()
        Dim i As Integer
        Dim obj As Object
        Dim sVal As String
        Try
            For i = 0 To Me.mnu.Items.Count - 1
                If (mnu.Items(i).Name.Substring(0, 3) = "mnu") Then
                    obj = mnu.Items(i)
                    sVal = profile.ReadProfileString(Me.Name, obj.name, globalVarsGL.g_sGLFrmLngFile)
                    If sVal = "" Then sVal = obj.Text
                    obj.Text = sVal
                    Select Case i
                        Case 0
                            btn15_0.Text = sVal
                        Case 1
                            btn15_1.Text = sVal
                        Case 2
                            btn15_2.Text = sVal
                        Case 3
                            btn15_3.Text = sVal
                        Case 4
                            btn15_4.Text = sVal
                        Case 11
                            btn15_5.Text = sVal
                        Case 12
                            btn15_6.Text = sVal
                        Case 13
                            btn15_7.Text = sVal
                    End Select
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
#End Region

#End Region

End Class
