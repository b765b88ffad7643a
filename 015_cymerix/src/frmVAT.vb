' Option Compare Text makes every string comparison here case-insensitive, including the sVatCat
' match and the mode tags. The form maintains the VAT category rows of the MLG004 table in one of
' two layouts. With bChart set, it shows a list from which categories are picked, added, edited or
' deleted. Otherwise it is opened from frmTablesList and goes straight into adding or editing one
' category. Rows are read with FindADORecord into the list and edit boxes, then written back
' through SaveData1 to BLLDF.AddData or UpdateData. lblOption's tag ("1" add, "0" edit) and the
' bBusy guard steer most handlers, and edits are entered through g_DataEx.IsItOkayToEnter and left
' through ExitOpenForms with the matching key.
Option Compare Text
Public Class frmVAT

    ''' <summary>
    ''' bBusy blocks re-entry while a button action or an account lookup runs. bFlag only receives
    ''' the results of ExitOpenForms calls and is shadowed by locals in several methods.
    ''' </summary>
    Private bBusy, bFlag As Boolean
    ''' <summary>
    ''' Category code of the row opened for edit or delete, taken from the list text or from
    ''' sVatCat, and passed back to ExitOpenForms when that edit ends.
    ''' </summary>
    Private sRecord As String
    ''' <summary>
    ''' Set when Back or Delete is pressed in msk0, so the next TextChanged keeps the typed text
    ''' instead of reformatting it.
    ''' </summary>
    Private bBackKey As Boolean
    ''' <summary>
    ''' Chooses the action Load starts with outside list mode: 0 opens an empty add form, and any
    ''' other value edits sVatCat.
    ''' </summary>
    Public cmd_shClick As Short
    ''' <summary>
    ''' Category to preselect in LoadTable and to edit directly when bChart is False. Empty means a
    ''' new category, and Set2Grid then picks the grid row itself.
    ''' </summary>
    Public sVatCat As String
    ''' <summary>
    ''' Row of frmTablesList.grd that Set2Grid selects after saving or cancelling.
    ''' </summary>
    Public nRow As Integer
    ''' <summary>
    ''' True shows the category list with its buttons (pnl1). False runs the form as a single-record
    ''' editor for frmTablesList.
    ''' </summary>
    Public bChart As Boolean
    Public bTableList As Boolean

    ''' <summary>
    ''' HEIGHT_1 shows only the list and HEIGHT_2 also the edit panel. Add and Edit grow the form,
    ''' save and cancel shrink it, and the comparisons skip redundant resizing and recentering.
    ''' </summary>
    Private Const HEIGHT_1 As Integer = 239
    Private Const HEIGHT_2 As Integer = 573

    Private Sub frmVAT_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try
            ' cmd1 (select) is shown only when lblMode's tag evaluates above 0, i.e. when the form
            ' was opened as a picker for another form.
            cmd1.Visible = F.GVal(lblMode.Tag) > 0 '0=Form ; 1=Chart ; 2=OP Edit ; 3=Recurring ;
            ' Focusing the list and forcing a selection gives the edit, delete and select buttons,
            ' and Enter, a row to act on.
            If lst.Items.Count > 0 And lst.Enabled Then
                lst.Focus()
                If lst.SelectedIndex < 0 Then lst.SelectedIndex = 0
            End If
            ' Buttons are refreshed after the selection is fixed, so their enabled state matches
            ' it.
            Call SetEditDelButtons()
            SetButtonDefaults()
            Cursor = Cursors.Default
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Chooses the button Enter presses, by priority. While an add or edit is open (cmd5 enabled)
    ''' Enter saves via cmd6; in picker mode it selects; with rows it edits; with an empty list it
    ''' starts an add.
    ''' </summary>
    Private Sub SetButtonDefaults()
        Try
            If cmd5.Enabled Then
                AcceptButton = cmd6
            ElseIf F.GVal(lblMode.Tag) > 0 Then
                AcceptButton = cmd1
            ElseIf lst.Items.Count > 0 Then
                AcceptButton = cmd3
            Else
                AcceptButton = cmd2
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmVAT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode <> Keys.Escape Then Exit Sub
        ' Escape releases the record the same way Cancel does, with key "-2" during an add and
        ' sRecord otherwise, then closes.
        If lblOption.Tag = "1" Then
            bFlag = g_DataEx.ExitOpenForms("MLG004", "-2", "")
        Else
            bFlag = g_DataEx.ExitOpenForms("MLG004", sRecord, "")
        End If
        Me.Close()
    End Sub

    Private Sub frmVAT_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Order matters: InitMasks must set the mask and record the blank-mask text before
            ' SetEnables compares msk0 against it.
            LoadTable()
            InitMasks()
            SetEnables()
            lblCount.Text = lst.Items.Count
            If globalvars.g_bLngFileOK Then Call ShowLabelsGL(Me)

            ' Without the list, the form goes straight into add or edit, moves the edit panel to
            ' the top-left and shrinks to fit.
            If Not bChart Then
                If cmd_shClick = 0 Then
                    cmd_Click(cmd2, e)
                Else
                    cmd_Click(cmd3, e)
                End If
                pnl.Left = 6
                pnl.Top = 9
                Me.Height = 370
                LineShape1.Visible = False
            Else
                pnl1.Visible = True
            End If
            ' chk3 is usable only while chk0 is checked, the same rule chk_Click applies.
            If chk0.Checked Then
                chk3.Enabled = True
            Else
                chk3.Enabled = False
                chk3.Checked = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub SetEnables()
        Try
            ' The second-rate fields (msk0, txt7) apply only when txt6 holds a non-zero value.
            ' When they become active and the date is still blank, it defaults to today in the
            ' configured format.
            Dim bFlag As Boolean = (F.GVal(txt6.Text) <> 0)
            lbl8.Enabled = bFlag
            msk0.Enabled = bFlag
            If bFlag Then
                If msk0.Text = lblBlankMask.Text Then msk0.Text = Format(Now, globalvars.g_sDateFormat)
            End If
            lbl9.Enabled = bFlag
            txt7.Enabled = bFlag
        Catch ex As Exception
        End Try
    End Sub

    Private Sub InitMasks()
        Try
            Dim strMask As String = GetDateMask()
            msk0.Mask = strMask
            ' Captures what the empty mask displays. Other methods compare msk0.Text with this
            ' label to detect an unfilled date, so it must be taken right after the mask is set.
            lblBlankMask.Text = msk0.Text
            ' The mask accepts no more characters than the configured date format has.
            msk0.MaxLength = F.Length(globalvars.g_sDateFormat)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the list from MLG004 in two passes. First every Vatcat is collected and ordered by
    ''' NumeroAlphaSort. Then each category is queried again, and one line per matching row is added
    ''' as the code, a tab and a description. Buttons that depend on a selection are disabled up
    ''' front and re-enabled later by SetEditDelButtons.
    ''' </summary>
    Private Sub LoadTable()
        Dim vATPercent2 As Double

        Dim valueFND As Boolean
        Dim vATDataY As DataView = Nothing
        Dim vATData As DataView = Nothing
        Dim vATCat3 As String = String.Empty
        Dim x, y As Short
        Dim sArr() As Long
        Dim vATCatArr As List(Of String)
        Dim vATText As String = String.Empty
        Dim bFlagXX As Boolean 'RT/QT5730
        Try
            ReDim sArr(20)
            vATCatArr = New List(Of String)
            lst.Items.Clear()
            lblCount.Text = ""
            cmd1.Enabled = False
            cmd3.Enabled = False
            cmd4.Enabled = False
            valueFND = FindADORecord(0, 1, vATData, "MLG004", "", "", "Vatcat", False)
            If vATData.Count <> 0 Then
                For x = 0 To vATData.Count - 1
                    vATCat3 = Format(vATData(x).Item("Vatcat").ToString, "{0}")
                    vATCatArr.Add(vATCat3)
                Next x
                NumeroAlphaSort(vATCatArr)
                For Each vATsCatLine As String In vATCatArr
                    ' Uses the same "::"-prefixed value format as the other key lookups in this
                    ' form.
                    valueFND = FindADORecord(0, 1, vATDataY, "MLG004", "Vatcat", "::" & vATsCatLine, "", False)
                    For y = 0 To vATDataY.Count - 1
                        vATText = Format(vATDataY(y).Item("Vatcat").ToString, "{0}")
                        vATPercent2 = g_DataFunctions.GetValue(vATDataY(y).Item("Vatpercent2").ToString, False)
                        ' Rows with a second rate show VattextB after the tab, and other rows show
                        ' Vattext. For example, code A1 with no second rate and text Standard
                        ' becomes A1, a tab, then Standard.
                        If vATPercent2 <> 0 Then
                            bFlagXX = Not vATDataY(y).Item("Vatdate2") Is Nothing 'RT/QT5730 - 27.01.05
                            If bFlagXX Then vATText = vATText & vbTab & Format(vATDataY(y).Item("VattextB").ToString, "{0}")
                        Else
                            vATText = vATText & vbTab & Format(vATDataY(y).Item("Vattext").ToString, "{0}")
                        End If
                        lst.Items.Add(vATText)
                        ' The row whose code equals sVatCat becomes the selection. If several rows
                        ' match, the last one added wins.
                        bFlagXX = sVatCat = Format(vATDataY(y).Item("Vatcat").ToString, "{0}") 'RT/QT5730 - 27.01.05
                        If bFlagXX Then lst.SelectedIndex = lst.Items.Count - 1
                    Next y
                Next vATsCatLine
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub lst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lst.Click
        Try
            SetEditDelButtons()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub SetEditDelButtons()
        Try
            ' CShort turns the Boolean into -1 or 0, and assigning that to Enabled maps non-zero
            ' to True. Edit, delete and select all need a selection in an enabled list.
            Dim bFlag As Short = CShort(lst.SelectedIndex >= 0 And lst.Enabled)
            cmd1.Enabled = bFlag
            cmd3.Enabled = bFlag
            cmd4.Enabled = bFlag
        Catch ex As Exception
        End Try
    End Sub

    Private Sub lst_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lst.DoubleClick
        Try
            ' Double-click selects in picker mode and edits otherwise.
            If F.GVal(lblMode.Tag) > 0 Then '0=Form ; 1=Chart ; 2=OP Edit ; 3=Recurring ;
                cmd_Click(cmd1, e)
            Else
                cmd_Click(cmd3, e)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' One handler serves all seven buttons. The value F.GVal gives for the sender's name picks the
    ''' Case, so the buttons' names decide the mapping.
    ''' </summary>
    Private Sub cmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd4.Click, cmd3.Click, cmd2.Click, cmd1.Click, cmd6.Click, cmd5.Click, cmd0.Click
        Dim sWhat As String
        Dim nAns As Short
        Dim nflag As Short
        Dim sCode As String
        Dim nUserNr As Short
        Try
            ' bBusy drops repeated clicks while an action runs. It is cleared on both the normal
            ' path and the exception path.
            If bBusy Then Exit Sub
            bBusy = True
            Cursor = Cursors.WaitCursor
            sWhat = F.GVal(sender.name)
            Select Case sWhat
                Case CStr(0)
                    Me.Close()
                Case CStr(1)
                    SelectData()
                Case CStr(2)
                    ' Adding requires the access right for this code and the entry check on key
                    ' "-2". Failing either check closes the form instead of leaving it half-open.
                    sCode = "7.80.10.000"
                    nUserNr = globalvars.g_lUserNr
                    If g_DataEx.AccessRight(F.GVal(nUserNr.ToString), sCode, 0, 0) Then
                        If g_DataEx.IsItOkayToEnter("MLG004", "-2", bMango) Then
                            AddData()
                        Else
                            Me.Close()
                        End If
                    Else
                        Me.Close()
                    End If
                Case CStr(3)
                    sCode = "7.80.10.000"
                    nUserNr = globalvars.g_lUserNr
                    ' Editing passes -1 rather than 0 as the third AccessRight argument. EditData
                    ' then runs its own entry check on the selected record.
                    If g_DataEx.AccessRight(F.GVal(nUserNr.ToString), sCode, -1, 0) Then
                        EditData()
                    Else
                        Me.Close()
                    End If
                Case CStr(4)
                    sCode = "7.80.10.000"
                    nUserNr = globalvars.g_lUserNr
                    If g_DataEx.AccessRight(F.GVal(nUserNr.ToString), sCode, 0, 0) Then
                        ' Asks a Yes/No question with No as the default, so pressing Enter alone
                        ' does not delete.
                        nflag = vbYesNo + vbQuestion + vbDefaultButton2
                        Beep()
                        nAns = MsgBox(g_Messages.ShowMessage(6), nflag, globalvars.g_sAppTitle)
                        If nAns = vbYes Then DelData()
                    Else
                        Me.Close()
                    End If
                Case CStr(5)
                    ' Cancel first releases the record. In direct mode it then notifies
                    ' frmTablesList through modGLFunctions3.ClickFunction and closes. In list mode
                    ' it returns to the list via CancelEditAdd. "CancelTable" is sent when the
                    ' grid has more than one row or the list has rows; "NewTable" is sent
                    ' otherwise.
                    If lblOption.Tag = "1" Then
                        bFlag = g_DataEx.ExitOpenForms("MLG004", "-2", "")
                    Else
                        bFlag = g_DataEx.ExitOpenForms("MLG004", sRecord, "")
                    End If
                    If Not bChart Then
                        If frmTablesList.grd.RowCount > 1 Then
                            Call modGLFunctions3.ClickFunction("CancelTable")
                            If nRow = 0 Then Call Set2Grid()
                        Else
                            Call modGLFunctions3.ClickFunction("NewTable")
                        End If
                        Me.Close()
                    Else
                        If lst.Items.Count > 0 Then
                            Call modGLFunctions3.ClickFunction("CancelTable")
                        Else
                            Call modGLFunctions3.ClickFunction("NewTable")
                        End If
                        CancelEditAdd()
                    End If
                Case CStr(6)
                    sCode = "7.80.10.000"
                    nUserNr = globalvars.g_lUserNr
                    ' Without the access right, Save does nothing and the panel stays open.
                    If g_DataEx.AccessRight(F.GVal(nUserNr.ToString), sCode, 0, 0) Then SaveData()
            End Select

            Cursor = Cursors.Default
            bBusy = False
        Catch ex As Exception
            Cursor = Cursors.Default
            bBusy = False
        End Try
    End Sub

    ''' <summary>
    ''' Validates, writes the record, then restores the UI. After an add it releases key "-2" and
    ''' keeps the add form open for another entry. After an edit it releases sRecord and, outside
    ''' list mode, closes. In list mode the list buttons come back and the form shrinks to HEIGHT_1.
    ''' </summary>
    Private Sub SaveData()
        Dim nLoop As Short
        Try
            If ValidateData() Then
                SaveData1()
                If lblOption.Tag = "1" Then
                    bFlag = g_DataEx.ExitOpenForms("MLG004", "-2", "")
                    txt0.Focus()
                Else
                    bFlag = g_DataEx.ExitOpenForms("MLG004", sRecord, "")
                    If Not bChart Then Me.Close()
                End If

                If Not bChart Then
                    Set2Grid()
                Else
                    LineShape1.Visible = False
                    For nLoop = 0 To 4
                        ' The pnl1 buttons cmd0 to cmd4 are found by name, so renaming them breaks
                        ' this loop.
                        pnl1.Controls("cmd" & CStr(nLoop)).Enabled = True
                    Next nLoop
                    lst.Enabled = True
                    AcceptButton = cmd1
                    If Not Me.Height = HEIGHT_1 Then
                        Me.Height = HEIGHT_1
                        Me.StartPosition = FormStartPosition.CenterScreen
                    End If
                    lblCount.Text = lst.Items.Count
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes frmTablesList and selects the affected row. With an empty sVatCat (a new entry) it
    ''' takes RowCount - 2; for example, 6 rows select index 4. Otherwise it uses the nRow set by
    ''' the caller and closes the form.
    ''' </summary>
    Private Sub Set2Grid()
        Try
            frmTablesList.ShowData1()
            If sVatCat = "" Then nRow = frmTablesList.grd.RowCount - 2
            frmTablesList.grd.Rows(nRow).Selected = True
            frmTablesList.grd.Rows(nRow).Cells(0).Selected = True
            If Not sVatCat = "" Then Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds the field list for one MLG004 row with quanoNex.CreateutField, then inserts or
    ''' updates depending on lblOption's tag. In these calls the third SetSQLFields argument follows
    ''' the value's kind: 0 for numbers, 1 for text, 2 for dates, 3 for check states.
    ''' </summary>
    Private Sub SaveData1()
        Dim sCode As String
        Dim struct As ErrorStruct
        Dim nTemp1, ntemp3 As Double
        Dim vatDateX As Date 'RT/QT5730
        Dim SQLF1 As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
        Dim vATData As DataView = Nothing
        Dim valueFND As Boolean
        Dim iReturn As Short
        Dim index As Short
        Dim nAns As Integer
        Dim nField As Short
        Dim sVat As String
        Try
            sCode = Trim(txt0.Text)
            nField = F.GVal(lblOption.Tag)
            ' Percent boxes hold whole percentages and are stored as fractions. A txt4 of 50
            ' becomes 0.5, and anything above 100 is capped at 1. txt6 and txt1 are divided the
            ' same way without a cap.
            ntemp3 = g_DataFunctions.GetValue(txt4.Text, False) / 100
            If ntemp3 > 1 Then ntemp3 = 1
            nTemp1 = g_DataFunctions.GetValue(txt6.Text, False) / 100
            If nField = 1 Then
                SQLF1.SetSQLFields("Vatcat", sCode, 1)
                vatDateX = Now
                SQLF1.SetSQLFields("Date Entered", vatDateX.ToShortDateString, 2)
                SQLF1.SetSQLFields("Entered By", globalVarsGL.APP_SIGN, 1)
            Else
                ' When editing, an existing row gets update stamps. If the code is not found, the
                ' code itself and entry stamps are set instead.
                valueFND = FindADORecord(0, 1, vATData, "MLG004", "VatCat", "::" & sCode, "", False)
                If vATData.Count > 0 Then
                    vatDateX = Now
                    SQLF1.SetSQLFields("Date Updated", vatDateX.ToShortDateString, 2)
                    SQLF1.SetSQLFields("Updated By", globalVarsGL.APP_SIGN, 1)
                Else
                    SQLF1.SetSQLFields("Vatcat", sCode, 1)
                    vatDateX = Now
                    SQLF1.SetSQLFields("Date Entered", vatDateX.ToShortDateString, 2)
                    SQLF1.SetSQLFields("Entered By", globalVarsGL.APP_SIGN, 1)
                End If
            End If
            'RT/QT5730
            If opt0.Checked Then
                ' opt0 stores Vattype "1" and opt1 stores "2", matching how EditData reads the
                ' value back.
                sVat = "1"
                SQLF1.SetSQLFields("Vattype", sVat, 1)
            Else
                sVat = "2"
                SQLF1.SetSQLFields("Vattype", sVat, 1)
            End If
            'RT/QT5730 - END
            SQLF1.SetSQLFields("Vatpercent", CStr(g_DataFunctions.GetValue(txt1.Text, False) / 100), 0)
            SQLF1.SetSQLFields("VatPercent2", nTemp1, 0)
            ' Without a second rate, its date and text are blanked. With one, the date comes from
            ' msk0 if it parses and is today otherwise.
            If nTemp1 = 0 Then
                SQLF1.SetSQLFields("Vatdate2", "", 2)
                SQLF1.SetSQLFields("VattextB", "", 1)
            Else
                SQLF1.SetSQLFields("VattextB", Trim(txt7.Text), 1)
                If IsDate(msk0.Text) Then
                    SQLF1.SetSQLFields("Vatdate2", CDate(msk0.Text), 2)
                Else
                    vatDateX = Now
                    SQLF1.SetSQLFields("Vatdate2", vatDateX.ToShortDateString, 2)
                End If
            End If
            SQLF1.SetSQLFields("Vattext2", Trim(txt8.Text), 1)
            SQLF1.SetSQLFields("Vattext3", Trim(txt9.Text), 1)
            SQLF1.SetSQLFields("Vattext", Trim(txt2.Text), 1)
            SQLF1.SetSQLFields("Vatnumvat", Trim(txt3.Text), 1)
            SQLF1.SetSQLFields("VATKZ", Trim(txt5.Text), 1)
            SQLF1.SetSQLFields("Vatinclu", chk0.Checked, 3)
            SQLF1.SetSQLFields("Vatinvest", chk1.Checked, 3)
            SQLF1.SetSQLFields("Vatdeduct", chk2.Checked, 3)
            SQLF1.SetSQLFields("Vatdeductp", CStr(ntemp3), 0)
            SQLF1.SetSQLFields("VatUrproduktion", chk3.Checked, 3)

            ' The list text for an added row is the code, a tab and Vattext, matching LoadTable's
            ' format for rows without a second rate.
            sCode = sCode & vbTab & Trim(txt2.Text)
            If nField = 1 Then
                arrField = SQLF1.GetSQLFields
                BLLDF.AddData(1, arrField, "MLG004")
                lst.Items.Add(sCode)
                lst.SelectedIndex = lst.Items.Count - 1
                ' The form is cleared but stays in add mode, so several categories can be entered
                ' one after another.
                ClearForm2()
                cmd6.Enabled = False
            Else
                arrField = SQLF1.GetSQLFields

                Erase arrWhere
                index = 0
                ReDim Preserve arrWhere(index)
                arrWhere(index).Name = "VatCat"
                ' Single quotes in the code are doubled for the WHERE value; for example, O'K
                ' gives ='O''K'.
                arrWhere(index).Value = "='" & Replace(Trim(txt0.Text), "'", "''") & "'"
                BLLDF.UpdateData(1, arrField, "MLG004", arrWhere)
                ' The selection index is kept across LoadTable, which clears and refills the list.
                nAns = lst.SelectedIndex
                LoadTable()
                lst.SelectedIndex = nAns
                CancelEditAdd()
            End If
        Catch ex As Exception
            struct.nErrorCode = Err.Number
            struct.sErrorMess = Err.Description
            ' When ShowErrors returns 1 nothing more is shown. Any other result adds the generic
            ' message.
            iReturn = ShowErrors(struct)
            If iReturn = 1 Then
            Else 'normal database error management
                sCode = g_Messages.ShowMessage(1)
                MsgBox(sCode, MsgBoxStyle.Information, globalvars.g_sAppTitle)
                'RT/QT5730
                Exit Sub
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Runs the checks in a fixed order and stops at the first failure, which has already shown its
    ''' message and moved focus. Returns True only if all five checks pass.
    ''' </summary>
    Private Function ValidateData() As Boolean
        Dim bFlag As Boolean
        Try
            If Not ValidateCode() Then Exit Function
            If Not ValidateText() Then Exit Function
            If Not ValidateAcctNo() Then Exit Function
            If Not ValidatePercent() Then Exit Function
            If Not ValidateMask() Then Exit Function
            bFlag = True
        Catch ex As Exception
        End Try
        Return bFlag
    End Function

    ''' <summary>
    ''' Applies only while msk0 is enabled, i.e. when a second rate exists. A blank mask, or text
    ''' that IsDate rejects, fails. nTemp stays 0, so focus goes to msk0.
    ''' </summary>
    Private Function ValidateMask() As Boolean
        Dim nTemp As Short
        Dim bFlag As Boolean
        Dim sMess As String
        Try
            If msk0.Enabled Then
                sMess = g_Messages.ShowMessage(5)
                bFlag = (msk0.Text = lblBlankMask.Text Or Not IsDate(msk0.Text))
                If bFlag Then
                    Beep()
                    MsgBox(sMess, MsgBoxStyle.Exclamation, Me.Text)
                    Me.Controls("pnl").Controls("msk" & CStr(nTemp)).Focus()
                    Exit Function
                End If
            End If
            ValidateMask = True
        Catch ex As Exception
        End Try
    End Function

    Private Function ValidatePercent() As Boolean
        Dim sMess As String
        Dim bFlag As Boolean
        Try
            ' A checked deduction box requires a deduction percent above 0 in txt4. With the box
            ' unchecked this check always passes.
            bFlag = Not (F.GVal(txt4.Text) > 0) And chk2.Checked
            If bFlag Then
                Beep()
                sMess = g_Messages.ShowMessage(351)
                MsgBox(sMess, MsgBoxStyle.Exclamation, Me.Text)
                If txt4.Enabled Then txt4.Focus()
                Exit Function
            End If
            ValidatePercent = True
        Catch ex As Exception
        End Try
    End Function

    Private Function ValidateAcctNo() As Boolean
        Dim valueFND As Boolean
        Dim acctData As DataView = Nothing
        Dim sCode As String
        Dim sMess As String
        Try
            sCode = Trim(txt3.Text)
            ' txt3 must exist as a Chanum in MLG001, whatever its account type. ValidateText has
            ' already checked the type.
            valueFND = FindADORecord(0, 1, acctData, "MLG001", "Chanum", "::" & sCode, "", False)
            If acctData.Count = 0 Then
                Beep()
                sMess = g_Messages.ShowMessage(296)
                MsgBox(sMess, MsgBoxStyle.Exclamation, Me.Text)
                txt3.Focus()
                Exit Function
            End If
            ValidateAcctNo = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Checks txt0 to txt3 in turn and stops at the first failure. The failing index picks both the
    ''' message number from bNum and the box to focus.
    ''' </summary>
    Private Function ValidateText() As Boolean
        Dim nTemp As Short
        Dim sTemp, sMess As String
        Dim nNum As Short
        Dim bFlag As Boolean
        Dim bNum(3) As Integer
        Try
            bNum(0) = 3
            bNum(1) = 319
            bNum(2) = 308
            bNum(3) = 296

            For nTemp = 0 To 3
                nNum = nTemp
                sTemp = Trim(Me.Controls("pnl").Controls("txt" & CStr(nTemp)).Text)
                bFlag = sTemp <> ""
                Select Case nTemp
                    Case 1
                        ' For txt1 the non-empty test is replaced by a numeric test of at least 0.
                        bFlag = F.GVal(Me.Controls("pnl").Controls("txt" & CStr(nTemp)).Text) >= 0
                    Case 3
                        If bFlag Then
                            ' txt3 must also be an account whose type fits the option: Chatype "2"
                            ' for opt0 and "1" for opt1.
                            If opt0.Checked Then
                                bFlag = ShowAcctnum(sTemp, True, "2", 3)
                            Else
                                bFlag = ShowAcctnum(sTemp, True, "1", 3)
                            End If
                        End If
                End Select
                If Not bFlag Then Exit For
            Next nTemp
            If Not bFlag Then
                Beep()
                sMess = g_Messages.ShowMessage(bNum(nNum))
                MsgBox(sMess, MsgBoxStyle.Exclamation, Me.Text)
                Me.Controls("pnl").Controls("txt" & CStr(nNum)).Focus()
            End If
            Erase bNum
            ValidateText = bFlag
        Catch ex As Exception
        End Try
    End Function


    Private Function ValidateCode() As Boolean
        Dim nOption As Short
        Dim sCode As String
        Dim valueFND As Boolean
        Dim vATData As DataView = Nothing
        Try
            nOption = CShort(Val((lblOption.Tag)))
            sCode = Trim(txt0.Text)
            ' A code already present in MLG004 is rejected only when adding. While editing, the
            ' existing row is expected.
            valueFND = FindADORecord(0, 1, vATData, "MLG004", "VatCat", "::" & sCode, "", False)
            If vATData.Count > 0 Then
                If nOption = 1 Then
                    Beep()
                    sCode = g_Messages.ShowMessage(421)
                    MsgBox(sCode, MsgBoxStyle.Exclamation, Me.Text)
                    txt0.Focus()
                    Exit Function
                End If
            End If
            ValidateCode = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Leaves add or edit mode. It unlocks the list and re-enables cmd0 and cmd2, plus the edit and
    ''' delete buttons if a row is selected. It then clears and locks the panel, releases the record
    ''' with the key that matches the mode, and shrinks the form. cmd5 and cmd6 are disabled after
    ''' ClearForm2 because its text changes turn cmd6 on.
    ''' </summary>
    Private Sub CancelEditAdd()
        Try
            lst.Enabled = True
            lst.Focus()
            cmd0.Enabled = True
            cmd2.Enabled = True
            SetEditDelButtons()
            ClearForm2()
            cmd5.Enabled = False
            cmd6.Enabled = False
            pnl.Enabled = False
            If lblOption.Tag = "1" Then
                bFlag = g_DataEx.ExitOpenForms("MLG004", "-2", "")
            Else
                bFlag = g_DataEx.ExitOpenForms("MLG004", sRecord, "")
            End If
            SetButtonDefaults()
            If Not Me.Height = HEIGHT_1 Then Me.Height = HEIGHT_1
            If txt0.Enabled Then txt0.Focus()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the selected category after the entry check on its code. The code is the list text
    ''' up to the first tab; for example, B2, a tab, then Reduced gives B2. If there is no tab, or
    ''' the tab comes first, the first two characters are used.
    ''' </summary>
    Private Sub DelData()
        Dim sCode As String
        Dim vATData As DataView = Nothing
        Dim nRecPos, nWhere As Short
        Dim valueFND As Boolean
        Dim struct As ErrorStruct
        Dim Ans As Short
        Dim iReturn As Short
        Try
            nRecPos = lst.SelectedIndex
            If nRecPos >= 0 Then
                sCode = lst.Text
                nWhere = InStr(sCode, vbTab, CompareMethod.Text)
                If nWhere > 1 Then
                    sCode = F.Left(sCode, nWhere - 1)
                Else
                    sCode = F.Left(sCode, 2)
                End If
                sRecord = sCode
                If g_DataEx.IsItOkayToEnter("MLG004", sRecord, bMango) Then
                    valueFND = FindADORecord(0, 1, vATData, "MLG004", "VatCat", "::" & sCode, "", False)
                    ' The database delete runs only if the row still exists, but the list entry is
                    ' removed either way.
                    If vATData.Count > 0 Then
                        Ans = 0
                        ReDim arrWhere(Ans)
                        arrWhere(Ans).Name = "VatCat"
                        arrWhere(Ans).Value = " = '" & Replace(sCode, "'", "''") & "'"
                        BLLDF.DeleteData(1, "MLG004", arrWhere)
                    End If
                    lst.Items.RemoveAt(lst.SelectedIndex)
                    lblCount.Text = lst.Items.Count
                    ' Keeps the selection at the same position, or on the new last row if the last
                    ' one was deleted. For example, removing index 3 of 4 rows leaves 3 rows, so
                    ' index 2 is selected.
                    If lst.Items.Count > 0 Then
                        If lst.Items.Count > nRecPos Then
                            lst.SelectedIndex = nRecPos
                        Else
                            lst.SelectedIndex = lst.Items.Count - 1
                        End If
                    End If
                    SetEditDelButtons()
                    SetButtonDefaults()
                    bFlag = g_DataEx.ExitOpenForms("MLG004", sRecord, "")
                End If
            End If
        Catch ex As Exception
            struct.nErrorCode = Err.Number
            struct.sErrorMess = Err.Description
            iReturn = ShowErrors(struct)
            If iReturn = 1 Then
            Else 'normal database error management
                sCode = g_Messages.ShowMessage(342)
                MsgBox(sCode, MsgBoxStyle.Information, "")
                Exit Sub
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Loads one category into the edit panel. Outside list mode the code comes from sVatCat and
    ''' nRecPos is just the grid row count, so the guard only matters in list mode, where it is the
    ''' list selection. ClearForm2 runs first, so the check boxes below only need setting when true.
    ''' </summary>
    Private Sub EditData()
        Dim nRecPos As Short
        Dim sCode As String = String.Empty
        Dim vATData As DataView = Nothing
        Dim nValue1 As Short
        Dim valueFND As Boolean
        Try
            If Not bChart Then
                nRecPos = frmTablesList.grd.RowCount
            Else
                nRecPos = lst.SelectedIndex
            End If
            ClearForm2()
            If nRecPos >= 0 Then
                If Not bChart Then
                    sCode = sVatCat
                Else
                    sCode = lst.Text
                    nValue1 = InStr(sCode, vbTab, CompareMethod.Text)
                    If nValue1 > 1 Then
                        sCode = F.Left(sCode, nValue1 - 1)
                    Else
                        sCode = F.Left(sCode, 2)
                    End If
                End If
                sRecord = sCode
                If g_DataEx.IsItOkayToEnter("MLG004", sRecord, bMango) Then
                    valueFND = FindADORecord(0, 1, vATData, "MLG004", "VatCat", "::" & sCode, "", False)
                    If vATData.Count > 0 Then
                        txt0.Text = Format(vATData(0).Item("Vatcat").ToString, "{0}")
                        ' Stored fractions become whole percentages for display; for example, a
                        ' stored 0.19 shows as 19.
                        txt1.Text = g_DataFunctions.GetValue(vATData(0).Item("Vatpercent").ToString, False) * 100
                        txt6.Text = g_DataFunctions.GetValue(vATData(0).Item("Vatpercent2").ToString, False) * 100 'RT/QT5730
                        If Not IsDBNull(vATData(0).Item("Vatdate2")) Then msk0.Text = Format(vATData(0).Item("Vatdate2"), globalvars.g_sDateFormat) Else msk0.Text = lblBlankMask.Text 'RT/QT5730
                        txt2.Text = Format(vATData(0).Item("Vattext").ToString, "{0}")
                        txt7.Text = Format(vATData(0).Item("VattextB").ToString, "{0}") 'RT/QT5730
                        txt8.Text = Format(vATData(0).Item("Vattext2").ToString, "{0}")
                        txt9.Text = Format(vATData(0).Item("Vattext3").ToString, "{0}")
                        txt5.Text = Format(vATData(0).Item("VatKZ").ToString, "{0}")
                        'RT/QT5730
                        sCode = Format(vATData(0).Item("Vattype").ToString, "{0}")
                        opt0.Checked = sCode = "1"
                        opt1.Checked = Not opt0.Checked
                        'RT/QT5730 - END
                        If opt0.Checked Then
                            ' ShowAcctnum fills txt3 and the account text in lbl10 only if the
                            ' stored account's type fits the option. Otherwise both stay empty
                            ' from ClearForm2.
                            nValue1 = ShowAcctnum(Format(vATData(0).Item("Vatnumvat").ToString, "{0}"), True, "2", 3)
                        Else
                            nValue1 = ShowAcctnum(Format(vATData(0).Item("Vatnumvat").ToString, "{0}"), True, "1", 3)
                        End If
                        ' EnableOptions runs before the check boxes are set, so it first disables
                        ' the deduction percent. The Vatdeduct branch below re-enables it only
                        ' when that flag is set.
                        EnableOptions()
                        If vATData(0).Item("Vatinclu") Then chk0.Checked = True
                        If vATData(0).Item("VatUrproduktion") Then chk3.Checked = True
                        If vATData(0).Item("Vatinvest") Then chk1.Checked = True
                        If vATData(0).Item("Vatdeduct") Then
                            chk2.Checked = True
                            lbl5.Enabled = True
                            txt4.Enabled = True
                            txt4.Text = g_DataFunctions.GetValue(vATData(0).Item("Vatdeductp").ToString, False) * 100
                        End If

                        ' Switches to edit mode: the list and its buttons are locked, and the code
                        ' box is disabled because its text keys the update.
                        lblOption.Tag = "0" ' "0" for other option
                        For nValue1 = 0 To 4
                            pnl1.Controls("cmd" & CStr(nValue1)).Enabled = False
                        Next nValue1
                        lst.Enabled = False
                        cmd5.Enabled = True
                        cmd6.Enabled = False
                        pnl.Enabled = True
                        txt0.Enabled = False
                        txt1.Focus()
                        SetButtonDefaults()
                        If Not Me.Height = HEIGHT_2 Then
                            Me.Height = HEIGHT_2
                            Me.StartPosition = FormStartPosition.CenterScreen
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Looks up an account in MLG001 and returns True when its Chatype occurs within sType. With
    ''' bWhatFlag set, it also writes the code into txt3 and the account text into lbl10. lbl10 is
    ''' written after txt3 because txt3's TextChanged clears it, and the tag is reset so
    ''' txt_LostFocus does not repeat the lookup.
    ''' </summary>
    Private Function ShowAcctnum(ByVal sWhatCode As String, ByVal bWhatFlag As Integer, ByVal sType As String, ByVal nLoc As Integer) As Boolean
        Dim valueFND As Boolean
        Dim vATData As DataView = Nothing
        Try
            valueFND = FindADORecord(0, 1, vATData, "MLG001", "Chanum", "::" & sWhatCode, "", False)
            If vATData.Count > 0 Then
                If InStr(sType, Format(vATData(0).Item("Chatype").ToString, "{0}")) > 0 Then
                    If bWhatFlag Then
                        txt3.Text = sWhatCode
                        lbl10.Text = Format(vATData(0).Item("Chatext").ToString, "{0}")
                        lbl10.Tag = False
                    End If
                    ShowAcctnum = True
                End If
            End If
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Opens the panel for a new category. lblOption's tag "1" marks add mode for save, cancel and
    ''' validation, the list and its buttons are locked, and the form grows to HEIGHT_2.
    ''' </summary>
    Public Sub AddData()
        Dim nAns As Short
        Try
            lblOption.Tag = "1" ' "1" for Option=Add
            ClearForm2()
            For nAns = 0 To 4
                pnl1.Controls("cmd" & CStr(nAns)).Enabled = False
            Next nAns
            lst.Enabled = False
            cmd5.Enabled = True
            cmd6.Enabled = False
            pnl.Enabled = True
            txt0.Enabled = True
            txt0.Focus()
            SetButtonDefaults()
            If Not Me.Height = HEIGHT_2 Then
                Me.Height = HEIGHT_2
                Me.StartPosition = FormStartPosition.CenterScreen
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Resets the edit panel by control name. chk0 to chk2 in grp1 are unchecked, txt1 is set to 0,
    ''' txt4 (inside grp1) to 100, and the other text boxes are emptied. Then the mask, the option
    ''' and the dependent enables are reset. Setting the texts fires TextChanged, which enables
    ''' cmd6, so cmd6 is disabled last.
    ''' </summary>
    Private Sub ClearForm2()
        Dim x As Short
        Try
            For x = 0 To 9
                If x < 3 Then CType(Me.Controls("pnl").Controls("grp1").Controls("chk" & CStr(x)), CheckBox).Checked = False
                Select Case x
                    Case 1
                        Me.Controls("pnl").Controls("txt" & CStr(x)).Text = "0"
                    Case 4
                        Me.Controls("pnl").Controls("grp1").Controls("txt" & CStr(x)).Text = "100"
                    Case Else
                        Me.Controls("pnl").Controls("txt" & CStr(x)).Text = ""
                End Select
            Next x
            chk3.Checked = False
            msk0.Text = lblBlankMask.Text
            Call SetEnables()
            opt0.Checked = True
            Call EnableOptions()
            lbl10.Text = ""
            lbl10.Tag = ""
            txt4.Enabled = False
            cmd6.Enabled = False
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The investment and deduction options belong to opt1 only, and the deduction percent also
    ''' needs chk2 checked.
    ''' </summary>
    Private Sub EnableOptions()
        Try
            Dim bFlag As Short = CShort(opt1.Checked)
            chk1.Enabled = bFlag
            chk2.Enabled = bFlag
            lbl5.Enabled = bFlag And chk2.Checked
            txt4.Enabled = lbl5.Enabled
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Picker mode: splits the selected line at its tab into the code and up to 30 characters of
    ''' text. It writes them into the calling form chosen by lblMode's tag, then closes. For
    ''' frmChartAccount, lblLocation's Text and Tag pick the target text box and label by name. Tag
    ''' "1" writes nothing but still closes.
    ''' </summary>
    Private Sub SelectData()
        Dim nCtlIndex As Short
        Dim sCode, sTemp As String
        Dim nTemp, nTemp2, nTemp3 As Short
        Try
            If F.GVal(lblMode.Tag) > 0 Then '0=Form ; 1=Chart ; 2=OP Edit ; 3=Recurring ;
                nTemp = F.GVal(lblLocation.Tag)
                nTemp2 = F.GVal(lblLocation.Text)
                nCtlIndex = lst.SelectedIndex
                If nCtlIndex >= 0 Then
                    sCode = lst.Text
                    nTemp3 = InStr(sCode, vbTab, CompareMethod.Text)
                    sTemp = F.Left(sCode, nTemp3 - 1)
                    sCode = Mid(sCode, nTemp3 + 1, 30)
                    Select Case lblMode.Tag
                        Case "1"
                        Case "2"
                            frmChartAccount.Controls("txt" & CStr(nTemp2)).Text = sTemp
                            frmChartAccount.Controls("Label1" & CStr(nTemp)).Text = sCode
                        Case "3"
                            frmRecurringDetails.txt4.Text = sTemp
                        Case "4"
                            frmBookingTemplates.txt4.Text = sTemp
                        Case "5"
                            frmRecording.txtR4.Text = sTemp
                        Case "6"
                            frmPrintBox1PH.txt0.Text = sTemp
                            frmPrintBox1PH.info0.Text = sCode
                    End Select
                    Me.Close()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The first click into a box with nothing meaningful selected selects all its text. bSelect
    ''' then stops later clicks from reselecting, so the caret can be placed, until txt_Leave clears
    ''' it. msk0 shares the same flag.
    ''' </summary>
    Private Sub txt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt9.Click, txt8.Click, txt7.Click, txt6.Click, txt5.Click, txt4.Click, txt3.Click, txt2.Click, txt1.Click, txt0.Click
        Dim sSelectedText As String
        Dim txtB As TextBox
        Try
            txtB = sender

            If bSelect Then Exit Sub
            If Not bSelect Then
                sSelectedText = txtB.SelectedText
                If sSelectedText.Trim.Length = 0 Then
                    txtB.SelectAll()
                    bSelect = True
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt9.GotFocus, txt8.GotFocus, txt7.GotFocus, txt6.GotFocus, txt5.GotFocus, txt4.GotFocus, txt3.GotFocus, txt2.GotFocus, txt1.GotFocus, txt0.GotFocus
        Try
            ' Tabbing into a box also selects its whole text, so typing replaces it.
            CType(sender, TextBox).SelectAll()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' F4 in txt3 opens the account lookup filtered by the option ("2" for opt0, "1" for opt1). A
    ''' non-empty result is shown via ShowAccountNr. bBusy is held during the lookup, so
    ''' txt_LostFocus skips its own check while it runs.
    ''' </summary>
    Private Sub txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt7.KeyDown, txt6.KeyDown, txt5.KeyDown, txt4.KeyDown, txt3.KeyDown, txt2.KeyDown, txt1.KeyDown, txt0.KeyDown
        Dim sCode As String = String.Empty
        Dim bflag As Boolean
        Dim sWhat As Short

        Try
            sWhat = F.GVal(sender.name)
            If sWhat <> 3 Or bBusy Then
                Exit Sub
            End If

            'qt5135-select account numbers using key-F4
            If (e.KeyCode = Keys.F4) Then
                Cursor = Cursors.WaitCursor
                bBusy = True
                Select Case sWhat
                    Case 3 'Account No.

                        If opt0.Checked Then '2 - Revenue ; 1 - Expense
                            sCode = LookUpAccounts(Me.Controls("pnl").Controls("txt" & CStr(sWhat)).Text, "2", "", 1)
                        Else
                            sCode = LookUpAccounts(Me.Controls("pnl").Controls("txt" & CStr(sWhat)).Text, "1", "", 1)
                        End If

                        If sCode <> vbNullString Then
                            bflag = ShowAccountNr(Me.Controls("pnl").Controls("txt" & CStr(sWhat)), lbl10, sCode, True, "", "", 3) 'RT/QT5730
                        End If
                End Select
                bBusy = False
                Cursor = Cursors.Default
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Control characters (codes below 32, such as Backspace) pass untouched. Only boxes with a
    ''' non-empty Tag have typed characters replaced by F.EditKeyPressControl's result.
    ''' </summary>
    Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt9.KeyPress, txt8.KeyPress, txt7.KeyPress, txt6.KeyPress, txt5.KeyPress, txt4.KeyPress, txt3.KeyPress, txt2.KeyPress, txt1.KeyPress, txt0.KeyPress
        Try
            If F.Length(sender.Tag) <= 0 Or Asc(e.KeyChar) < 32 Then Exit Sub
            e.KeyChar = F.EditKeyPressControl(sender, e.KeyChar)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt9.Leave, txt8.Leave, txt7.Leave, txt6.Leave, txt5.Leave, txt4.Leave, txt3.Leave, txt2.Leave, txt1.Leave, txt0.Leave
        Try
            ' Resets the click-select flag, so the next click into any box selects all its text
            ' again.
            bSelect = False
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Leaving txt3 re-checks and displays the account only when lbl10's tag shows the text changed
    ''' since the last lookup. Each box then refreshes the second-rate enables, because txt6 may
    ''' have changed.
    ''' </summary>
    Private Sub txt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt7.LostFocus, txt6.LostFocus, txt5.LostFocus, txt4.LostFocus, txt3.LostFocus, txt2.LostFocus, txt1.LostFocus, txt0.LostFocus
        Dim sCode As String
        Dim sWhat As Short
        Dim bFlag As Boolean
        Try
            sWhat = F.GVal(sender.name)
            If bBusy Then Exit Sub
            Select Case sWhat
                Case 3
                    bBusy = True
                    sCode = Trim(txt3.Text)
                    If F.GVal(lbl10.Tag) Then
                        Cursor = Cursors.WaitCursor
                        If opt0.Checked Then
                            bFlag = ShowAcctnum(sCode, True, "2", sWhat)
                        Else
                            bFlag = ShowAcctnum(sCode, True, "1", sWhat)
                        End If
                    End If
                    Cursor = Cursors.Default
                    bBusy = False
            End Select
            Call SetEnables()
        Catch ex As Exception
            Cursor = Cursors.Default
            bBusy = False
        End Try
    End Sub

    ''' <summary>
    ''' Any edit enables Save. A change in txt3 clears the displayed account text and sets lbl10's
    ''' tag to -1, which txt_LostFocus reads before looking the account up again.
    ''' </summary>
    Private Sub txt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt9.TextChanged, txt8.TextChanged, txt7.TextChanged, txt6.TextChanged, txt5.TextChanged, txt4.TextChanged, txt3.TextChanged, txt2.TextChanged, txt1.TextChanged, txt0.TextChanged
        Dim sWhat As Short
        Try
            sWhat = F.GVal(sender.name)
            cmd6.Enabled = True
            If sWhat = 3 Then
                lbl10.Text = ""
                lbl10.Tag = -1
            End If
            Call SetEnables()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Switching the option clears the shown account, whose type may no longer fit. The re-check is
    ''' flagged only when an account number is present.
    ''' </summary>
    Private Sub opt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt1.Click, opt0.Click
        Dim sWhat As Short
        Try
            sWhat = F.GVal(sender.name)
            cmd6.Enabled = True
            Call EnableOptions()
            Select Case sWhat
                Case 0, 1
                    lbl10.Text = ""
                    If F.Length(txt3.Text) > 0 Then lbl10.Tag = -1
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Any check box enables Save. chk2 toggles the deduction percent, which is usable only with
    ''' opt1. chk3 depends on chk0 and is cleared when chk0 is unchecked.
    ''' </summary>
    Private Sub chk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2.Click, chk0.Click, chk3.Click, chk1.Click
        Dim sWhat As Short
        Dim bFlag1 As Boolean
        Try
            sWhat = F.GVal(sender.name)
            bFlag1 = CBool((chk2.Checked And opt1.Checked))
            cmd6.Enabled = True
            If sWhat = 2 Then
                lbl5.Enabled = bFlag1
                txt4.Enabled = bFlag1
            ElseIf sWhat = 0 Then
                If chk0.Checked Then
                    chk3.Enabled = True
                Else
                    chk3.Enabled = False
                    chk3.Checked = False
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same select-all-on-first-click behaviour as txt_Click, sharing bSelect.
    ''' </summary>
    Private Sub msk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.Click
        Dim sSelectedText As String
        Dim mskB As MaskedTextBox
        Try
            mskB = sender

            If bSelect Then Exit Sub
            If Not bSelect Then
                sSelectedText = mskB.SelectedText
                If sSelectedText.Trim.Length = 0 Then
                    mskB.SelectAll()
                    bSelect = True
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub msk_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.GotFocus
        Try
            CType(sender, MaskedTextBox).SelectAll()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' F4 opens DateLookup for msk0. Back and Delete set bBackKey, so msk_TextChanged does not
    ''' reformat a partial deletion.
    ''' </summary>
    Private Sub msk_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles msk0.KeyDown
        Dim sWhat As Short
        Try
            sWhat = F.GVal(sender.name)

            If e.KeyCode = Keys.F4 Then
                DateLookup(msk0)
            ElseIf e.KeyCode = Keys.Back Then
                bBackKey = True
            ElseIf e.KeyCode = Keys.Delete Then
                bBackKey = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub msk_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles msk0.KeyPress
        Try
            ' Same key filter as txt_KeyPress.
            If F.Length(sender.Tag) <= 0 Or Asc(e.KeyChar) < 32 Then Exit Sub
            e.KeyChar = F.EditKeyPressControl(sender, e.KeyChar)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub msk_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.Leave
        Try
            bSelect = False
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' On leaving, non-empty text is normalised by CheckIfDate1_GL. It is written back only if
    ''' g_DateFunctions.CheckIfDate accepts the result and it differs from what is shown.
    ''' </summary>
    Private Sub msk_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.LostFocus
        Dim nWhat As Short
        Dim ss, sTemp As String
        Try
            nWhat = F.GVal(sender.name)
            Select Case nWhat
                Case 0 ' This handles the FY End Mask Boxes
                    sTemp = Trim(CType(Me.Controls("pnl").Controls("msk" & CStr(nWhat)), MaskedTextBox).Text)
                    If F.Length(sTemp) <> 0 Then
                        ss = CheckIfDate1_GL(sTemp)
                        If g_DateFunctions.CheckIfDate(ss) Then
                            If sTemp <> ss Then CType(Me.Controls("pnl").Controls("msk" & CStr(nWhat)), MaskedTextBox).Text = ss
                        End If
                    End If
            End Select
        Catch ex As Exception
        End Try
    End Sub

    Private Sub msk_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.TextChanged
        Try
            ' After Back or Delete the text is left as typed and the flag is cleared; any other
            ' change is passed through CheckIfDate1_GL. Either way Save is enabled.
            If bBackKey Then
                CType(sender, MaskedTextBox).Text = sender.text
                bBackKey = False
            Else
                CType(sender, MaskedTextBox).Text = CheckIfDate1_GL(sender.text)
            End If
            cmd6.Enabled = True
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Lookup button that does the same as F4 in txt3, with the same revenue or expense filter.
    ''' </summary>
    Private Sub lkp0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lkp0.Click
        Dim bFlag As Boolean
        Dim sCode As String = String.Empty
        Try
            If opt0.Checked Then '2=Revenue ; 1=Expense ;
                sCode = LookUpAccounts(txt3.Text, "2", "", 1)
            Else
                sCode = LookUpAccounts(txt3.Text, "1", "", 1)
            End If

            If sCode <> vbNullString Then
                bFlag = ShowAccountNr(txt3, lbl10, sCode, True, "", "", 3)
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
