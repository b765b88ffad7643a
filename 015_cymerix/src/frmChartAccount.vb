Option Compare Text
Option Strict Off
Option Explicit On

''' <summary>
''' Dialog that adds, edits or copies one account row (Kind 4) of [Chart of Accounts] and its MLG001
''' row. frmChartOfAcct sets SetNr (0 for a new account) and g_dCopy (-1 copies SetNr into a new
''' account), calls SetFormInfo and shows it; a save sets frmChartOfAcct.bChanged. The lookups frmVAT
''' (mode "2"), frmCC and frmCO (mode "1") write the picked code into "txt" & lblLocation.Text and its
''' text into "Label1" & lblLocation.Tag, so txt2/Label12 (VAT code), txt3/Label13 (cost center) and
''' txt4/Label14 (cost object) must stay direct children of the form.
''' </summary>
Public Class frmChartAccount

    Private bBusy As Boolean
    ''' <summary>
    ''' True for a new or copied account: Save inserts and takes Category, Class, Group, Subgroup and
    ''' Type from rsParent, the copied account or the row of the node selected in frmChartOfAcct.
    ''' </summary>
    Private bAddFlag As Boolean
    Private rsParent As DataView
    ''' <summary>
    ''' The tree node that receives a new account: the selected class, group or subgroup, or the
    ''' parent of the selected (or copied) account.
    ''' </summary>
    Private nodParent As TreeNode
    ''' <summary>
    ''' CalcMethod as stored. frmCostSharing resets the shares when chk0 no longer matches it.
    ''' </summary>
    Private bCalcMethod As Boolean
    Private nCategory As Short
    Public SetNr As Integer
    Public g_dCopy As Double
    ''' <summary>
    ''' Read by frmCostSharing: True deletes the shares of this account, because the calculation
    ''' method has changed.
    ''' </summary>
    Public bCalcMethodSend As Boolean

    Function SetFormInfo() As Boolean
        Dim rs As New DataView
        Dim nodSel As TreeNode
        Dim i As Integer
        Try
            ' The currencies of the company, after an empty entry for an account without one.
            cbo0.Items.Add("")
            FindADORecord(0, 0, rs, "Currencies", "", "", "", False)
            For i = 0 To rs.Count - 1
                cbo0.Items.Add(rs(i)("Currency").ToString)
            Next
            nodSel = frmChartOfAcct.sstv.SelectedNode
            bAddFlag = (SetNr = 0 Or g_dCopy = -1)
            If bAddFlag Then
                If SetNr = 0 Then
                    FindADORecord(0, 1, rsParent, "Chart of Accounts", "Nr", CStr(F.GVal(nodSel.Name)), "", False)
                Else
                    FindADORecord(0, 1, rsParent, "Chart of Accounts", "Nr", CStr(SetNr), "", False)
                End If
                If rsParent(0)("Kind") = 4 Then nodParent = nodSel.Parent Else nodParent = nodSel
                nCategory = F.GVal(rsParent(0)("Category").ToString)
            End If

            If SetNr <> 0 Then
                FindADORecord(0, 1, rs, "Chart of Accounts", "Nr", CStr(SetNr), "", False)
                If rs.Count > 0 Then
                    ' A copy keeps everything but the code and the Nr.
                    If Not bAddFlag Then
                        lblNr.Text = Format(SetNr, "")
                        txt0.Text = Format(rs(0)("Code").ToString, "{0}")
                        txt0.ReadOnly = True
                    End If
                    txt1.Text = Format(rs(0)("Description").ToString, "{0}")
                    txt2.Text = Format(rs(0)("VatCat").ToString, "{0}")
                    txt3.Text = Format(rs(0)("Cost Center").ToString, "{0}")
                    txt4.Text = Format(rs(0)("Cost Object").ToString, "{0}")
                    bCalcMethod = g_DataFunctions.GetBoolean(rs(0)("CalcMethod").ToString)
                    chk0.Checked = bCalcMethod
                    chk1.Checked = g_DataFunctions.GetBoolean(rs(0)("preCC").ToString)
                    cbo0.Text = rs(0)("FC Code").ToString
                    chk2.Checked = g_DataFunctions.GetBoolean(rs(0)("Allow FC").ToString)
                    txt5.Text = rs(0)("Sett Account").ToString
                    ' The rate is stored as a fraction and shown as a percent, as the VAT rates.
                    If g_DataFunctions.GetValue(rs(0)("Depr").ToString, False) <> 0 Then txt6.Text = g_DataFunctions.GetValue(rs(0)("Depr").ToString, False) * 100
                    txt7.Text = rs(0)("Depr Account").ToString
                    chk3.Checked = g_DataFunctions.GetBoolean(rs(0)("Transcient").ToString)
                    If IsDate(rs(0)("LockedUntil")) Then dtp0.Value = rs(0)("LockedUntil") : dtp0.Checked = True
                    nCategory = F.GVal(rs(0)("Category").ToString)
                End If
            End If

            FindADORecord(0, 1, rs, "MLG004", "Vatcat", "::" & txt2.Text, "", False)
            If rs.Count > 0 Then Label12.Text = Format(rs(0)("Vattext").ToString, "{0}")
            Label13.Text = ReturnNr_ChartOfAccounts(txt3.Text, 1)
            Label14.Text = ReturnNr_ChartOfAccounts(txt4.Text, 1)

            ' Calculation method and pre cost center belong to cost centers (category 3). Shares
            ' exist for saved cost centers and cost objects (category 4, shown read-only).
            chk0.Enabled = (nCategory = 3)
            chk1.Enabled = chk0.Enabled
            cmd5.Enabled = (Not bAddFlag) And (nCategory = 3 Or nCategory = 4)
            cmd6.Enabled = Not bAddFlag
            cmd7.Enabled = Not bAddFlag
            ' Save is enabled only by a real edit.
            cmd1.Enabled = False
            SetFormInfo = True
        Catch ex As Exception
        End Try
    End Function

    Private Sub frmChartAccount_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated
        Try
            If txt0.ReadOnly Then txt1.Focus() Else txt0.Focus()
            Me.Cursor = Cursors.Default
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmChartAccount_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Try
            If globalvars.g_bLngFileOK Then ShowLabelsGL(Me)
        Catch ex As Exception
        End Try
    End Sub

    ' Mono raises no ValueChanged for the date's tick box; a mouse up on it is taken as a change.
    Private Sub txt_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txt0.TextChanged, txt1.TextChanged, txt2.TextChanged, txt3.TextChanged, txt4.TextChanged, chk0.Click, chk1.Click, cbo0.TextChanged, chk2.Click, txt5.TextChanged, txt6.TextChanged, txt7.TextChanged, chk3.Click, dtp0.ValueChanged, dtp0.MouseUp
        cmd1.Enabled = True
    End Sub

    ''' <summary>
    ''' cmd0 Cancel, cmd1 Save, cmd2 to cmd4 the VAT code, cost center and cost object lookups,
    ''' cmd5 the cost sharing, cmd6 the budget and cmd7 the more details of a saved account. The
    ''' index comes from the button name.
    ''' </summary>
    Private Sub cmd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmd0.Click, cmd1.Click, cmd2.Click, cmd3.Click, cmd4.Click, cmd5.Click, cmd6.Click, cmd7.Click
        Try
            If bBusy Then Exit Sub
            bBusy = True
            Me.Cursor = Cursors.WaitCursor
            Select Case F.GVal(sender.name)
                Case 0
                    Me.Close()
                Case 1
                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), "7.80.03.005", 0, 0) Then
                        If ValidateData() Then
                            If SaveData() Then Me.Close()
                        End If
                    End If
                Case 2
                    frmVAT.lblLocation.Text = 2
                    frmVAT.lblLocation.Tag = 2
                    frmVAT.lblMode.Tag = "2"
                    frmVAT.bChart = True
                    frmVAT.sVatCat = txt2.Text
                    frmVAT.ShowDialog()
                    frmVAT.Dispose()
                Case 3
                    frmCC.lblLocation.Text = 3
                    frmCC.lblLocation.Tag = 3
                    frmCC.lblMode.Tag = "1"
                    frmCC.ShowDialog()
                    frmCC.Dispose()
                Case 4
                    frmCO.lblLocation.Text = 4
                    frmCO.lblLocation.Tag = 4
                    frmCO.lblMode.Tag = "1"
                    frmCO.ShowDialog()
                    frmCO.Dispose()
                Case 5
                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), "7.80.03.006", -1, 0) Then
                        bCalcMethodSend = (chk0.Checked <> bCalcMethod)
                        frmCostSharing.nForm = 0
                        frmCostSharing.bCalcMethod = chk0.Checked
                        frmCostSharing.bpreCC = chk1.Checked
                        frmCostSharing.nCategoryCCCO = nCategory
                        frmCostSharing.ShowDialog()
                        frmCostSharing.Dispose()
                        ' The shares now follow chk0, so opening them again keeps them.
                        bCalcMethod = chk0.Checked
                    End If
                Case 6
                    frmBudget.txt0.Text = Trim(txt0.Text)
                    frmBudget.ShowDialog()
                    frmBudget.Dispose()
                Case 7
                    ShowComments()
            End Select
            Me.Cursor = Cursors.Default
            bBusy = False
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            bBusy = False
        End Try
    End Sub

    ''' <summary>
    ''' frmComments shows the details of the saved account; its OK (chk7) writes them to the
    ''' [Chart of Accounts] row and to the MLG001 row that the recording reads them from.
    ''' </summary>
    Private Sub ShowComments()
        Dim rs As New DataView
        Dim sFlags() As String = {"CC Not Allowed", "CC Needed", "CC Fixed", "CO Not Allowed", "CO Needed", "CO Fixed", "Skip Flag"}
        Dim fldChart As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
        Dim fldMLG001 As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
        Dim i As Integer
        FindADORecord(0, 1, rs, "Chart of Accounts", "Nr", CStr(SetNr), "", False)
        frmComments.SetFormInfo()
        For i = 0 To 6
            CType(frmComments.Controls("chk" & i), CheckBox).Checked = g_DataFunctions.GetBoolean(rs(0)(sFlags(i)).ToString)
        Next
        frmComments.txt0.Text = rs(0)("Comment 1").ToString
        frmComments.txt1.Text = rs(0)("Comment 2").ToString
        frmComments.BookGroup = rs(0)("Default Group").ToString
        frmComments.ShowDialog()
        If frmComments.chk7.Checked Then
            For i = 0 To 6
                fldChart.SetSQLFields(sFlags(i), CType(frmComments.Controls("chk" & i), CheckBox).Checked, 3)
                fldMLG001.SetSQLFields(sFlags(i), CType(frmComments.Controls("chk" & i), CheckBox).Checked, 3)
            Next
            fldChart.SetSQLFields("Comment 1", Trim(frmComments.txt0.Text), 1)
            fldChart.SetSQLFields("Comment 2", Trim(frmComments.txt1.Text), 1)
            fldChart.SetSQLFields("Default Group", frmComments.cbo0.Text, 1)
            fldMLG001.SetSQLFields("Chacomm1", Trim(frmComments.txt0.Text), 1)
            fldMLG001.SetSQLFields("Chacomm2", Trim(frmComments.txt1.Text), 1)
            fldMLG001.SetSQLFields("ChaDefaultGrp", frmComments.cbo0.Text, 1)
            ReDim arrWhere(0)
            arrWhere(0).Name = "Nr"
            arrWhere(0).Value = " = " & SetNr
            BLLDF.UpdateData(1, fldChart.GetSQLFields, "Chart of Accounts", arrWhere)
            arrWhere(0).Name = "Chanum"
            arrWhere(0).Value = "='" & Replace(rs(0)("Code").ToString, "'", "''") & "'"
            BLLDF.UpdateData(1, fldMLG001.GetSQLFields, "MLG001", arrWhere)
        End If
        frmComments.Dispose()
    End Sub

    ''' <summary>
    ''' The code is required, and a new code must not be used by another row. A currency must be one
    ''' of Currencies (360). The settlement and the depreciation account must be accounts (296) whose
    ''' currency fits this one as the recording wants it for a booking between the two (367).
    ''' </summary>
    Private Function ValidateData() As Boolean
        Dim rs As New DataView
        Dim sMsg As String = String.Empty
        Dim ctlFocus As Control = txt0
        Dim txt As TextBox
        Dim sFC As String = Trim(cbo0.Text)
        Try
            If F.Length(Trim(txt0.Text)) = 0 Then
                sMsg = g_Messages.ShowMessage(3)
            ElseIf bAddFlag Then
                FindADORecord(0, 1, rs, "Chart of Accounts", "Code", "::" & Trim(txt0.Text), "", False)
                If rs.Count <> 0 Then sMsg = g_Messages.ShowMessage(421)
            End If
            If F.Length(sMsg) = 0 And F.Length(sFC) > 0 Then
                FindADORecord(0, 0, rs, "Currencies", "Currency", "::" & sFC, "", False)
                If rs.Count = 0 Then sMsg = g_Messages.ShowMessage(360) : ctlFocus = cbo0
            End If
            For Each txt In New TextBox() {txt5, txt7}
                If F.Length(sMsg) = 0 And F.Length(Trim(txt.Text)) > 0 Then
                    ctlFocus = txt
                    FindADORecord(0, 1, rs, "MLG001", "Chanum", "::" & Trim(txt.Text), "", False)
                    If rs.Count = 0 Then
                        sMsg = g_Messages.ShowMessage(296)
                    ElseIf Not (sFC = Trim(rs(0)("ChaFCCode").ToString) Or (F.Length(sFC) > 0 And g_DataFunctions.GetBoolean(rs(0)("ChaAllowFC").ToString)) Or (F.Length(Trim(rs(0)("ChaFCCode").ToString)) > 0 And chk2.Checked)) Then
                        sMsg = g_Messages.ShowMessage(367)
                    End If
                End If
            Next
            If F.Length(sMsg) > 0 Then
                Beep()
                MsgBox(sMsg, MsgBoxStyle.OkOnly, Text)
                ctlFocus.Focus()
                Exit Function
            End If
            ValidateData = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Writes the [Chart of Accounts] row, then the MLG001 row of a ledger account (Type below 5,
    ''' as when MLG001 is first filled), then the node in frmChartOfAcct.
    ''' </summary>
    Private Function SaveData() As Boolean
        Dim CreateutField As quanoNex.CreateutField
        Dim rs As New DataView
        Dim sCode, sText, sGroup, sFlag As String
        Dim nType As Short
        Try
            sCode = Trim(txt0.Text)
            CreateutField = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
            CreateutField.SetSQLFields("Code", sCode, 1)
            CreateutField.SetSQLFields("Description", Trim(txt1.Text), 1)
            CreateutField.SetSQLFields("VatCat", Trim(txt2.Text), 1)
            CreateutField.SetSQLFields("Cost Center", Trim(txt3.Text), 1)
            CreateutField.SetSQLFields("Cost Object", Trim(txt4.Text), 1)
            CreateutField.SetSQLFields("CalcMethod", chk0.Checked, 3)
            CreateutField.SetSQLFields("preCC", chk1.Checked, 3)
            CreateutField.SetSQLFields("FC Code", Trim(cbo0.Text), 1)
            CreateutField.SetSQLFields("Allow FC", chk2.Checked, 3)
            CreateutField.SetSQLFields("Sett Account", Trim(txt5.Text), 1)
            CreateutField.SetSQLFields("Depr", g_DataFunctions.GetValue(txt6.Text, False) / 100, 0)
            CreateutField.SetSQLFields("Depr Account", Trim(txt7.Text), 1)
            CreateutField.SetSQLFields("Transcient", chk3.Checked, 3)
            CreateutField.SetSQLFields("LockedUntil", If(dtp0.Checked, dtp0.Value.ToShortDateString, ""), 2)
            If bAddFlag Then
                CreateutField.SetSQLFields("Kind", 4, 0)
                CreateutField.SetSQLFields("Category", rsParent(0)("Category").ToString, 0)
                CreateutField.SetSQLFields("Type", rsParent(0)("Type").ToString, 0)
                For Each sFlag In New String() {"Class", "Group", "Subgroup"}
                    CreateutField.SetSQLFields(sFlag, rsParent(0)(sFlag).ToString, 1)
                Next
                ' Boolean fields can't be left null. Locked set is what the journal and the account
                ' lookups take as "entries allowed" (groups are saved with it cleared).
                CreateutField.SetSQLFields("Locked", True, 3)
                For Each sFlag In New String() {"VAT Group Flag", "Depr Group Flag", "CC Needed", "CC Fixed", "CC Not Allowed", "CO Needed", "CO Fixed", "CO Not Allowed", "Skip Flag", "Productive", "Bruttogewinn"}
                    CreateutField.SetSQLFields(sFlag, False, 3)
                Next
                CreateutField.SetSQLFields("Date Entered", Now.ToShortDateString, 2)
                CreateutField.SetSQLFields("Entered By", globalVarsGL.APP_SIGN, 1)
                BLLDF.AddData(1, CreateutField.GetSQLFields, "Chart of Accounts")
            Else
                CreateutField.SetSQLFields("Date Updated", Now.ToShortDateString, 2)
                CreateutField.SetSQLFields("Updated By", globalVarsGL.APP_SIGN, 1)
                ReDim arrWhere(0)
                arrWhere(0).Name = "Nr"
                arrWhere(0).Value = " = " & SetNr
                BLLDF.UpdateData(1, CreateutField.GetSQLFields, "Chart of Accounts", arrWhere)
            End If

            ' The row is read back by its code, which is unique; this gives a new account its Nr.
            FindADORecord(0, 1, rs, "Chart of Accounts", "Code", "::" & sCode, "", False)
            SetNr = rs(0)("Nr")
            nType = F.GVal(rs(0)("Type").ToString)
            If nType < 5 Then
                ' Chagroup takes the most specific non-empty level: Subgroup, then Group, then Class.
                sGroup = rs(0)("Subgroup").ToString
                If sGroup = "" Then sGroup = rs(0)("Group").ToString
                If sGroup = "" Then sGroup = rs(0)("Class").ToString
                CreateutField = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                CreateutField.SetSQLFields("Chanum", sCode, 1)
                CreateutField.SetSQLFields("Chatext", Trim(txt1.Text), 1)
                CreateutField.SetSQLFields("Chagroup", sGroup, 1)
                CreateutField.SetSQLFields("ChaType", nType, 1)
                CreateutField.SetSQLFields("Chavatcat", Trim(txt2.Text), 1)
                CreateutField.SetSQLFields("Cost Center", Trim(txt3.Text), 1)
                CreateutField.SetSQLFields("Cost Object", Trim(txt4.Text), 1)
                CreateutField.SetSQLFields("ChaFCCode", Trim(cbo0.Text), 1)
                CreateutField.SetSQLFields("ChaAllowFC", chk2.Checked, 3)
                CreateutField.SetSQLFields("ChaSettAcct", Trim(txt5.Text), 1)
                CreateutField.SetSQLFields("Chadeprp", g_DataFunctions.GetValue(txt6.Text, False) / 100, 0)
                CreateutField.SetSQLFields("Chanumdep", Trim(txt7.Text), 1)
                CreateutField.SetSQLFields("Transcient", chk3.Checked, 3)
                CreateutField.SetSQLFields("LockedUntil", If(dtp0.Checked, dtp0.Value.ToShortDateString, ""), 2)
                FindADORecord(0, 1, rs, "MLG001", "Chanum", "::" & sCode, "", False)
                If rs.Count > 0 Then
                    CreateutField.SetSQLFields("Date Updated", Now.ToShortDateString, 2)
                    CreateutField.SetSQLFields("Updated By", globalVarsGL.APP_SIGN, 1)
                    ReDim arrWhere(0)
                    arrWhere(0).Name = "Chanum"
                    arrWhere(0).Value = "='" & Replace(sCode, "'", "''") & "'"
                    BLLDF.UpdateData(1, CreateutField.GetSQLFields, "MLG001", arrWhere)
                Else
                    ' Chalock mirrors Locked of [Chart of Accounts], as when MLG001 is first filled.
                    CreateutField.SetSQLFields("Chalock", True, 3)
                    For Each sFlag In New String() {"CC Needed", "CC Fixed", "CC Not Allowed", "CO Needed", "CO Fixed", "CO Not Allowed", "Skip Flag", "Bruttogewinn"}
                        CreateutField.SetSQLFields(sFlag, False, 3)
                    Next
                    CreateutField.SetSQLFields("Date Entered", Now.ToShortDateString, 2)
                    CreateutField.SetSQLFields("Entered By", globalVarsGL.APP_SIGN, 1)
                    BLLDF.AddData(1, CreateutField.GetSQLFields, "MLG001")
                End If
            End If

            ' The tree shows "Code - Description", or the code alone without a description.
            sText = sCode
            If F.Length(Trim(txt1.Text)) > 0 Then sText = sText & " - " & Trim(txt1.Text)
            If bAddFlag Then
                nodParent.Nodes.Add(CStr(SetNr), sText).ImageIndex = 1
            Else
                frmChartOfAcct.sstv.SelectedNode.Text = sText
            End If
            frmChartOfAcct.bChanged = True
            SaveData = True
        Catch ex As Exception
        End Try
    End Function

End Class
