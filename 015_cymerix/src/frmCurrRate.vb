' Maintains currency exchange rates in table MLF010, where each row is keyed by currency code,
' group and date, using a list, two combo boxes, a masked date box and a rate box. Load fills the
' list and combos, then calls cmd_Click with cmd2 or cmd3 to start an add or an edit. cmd_Click
' routes the buttons to AddData, EditData, DelData or SaveData after an access-right check. Add
' and edit take a lock through g_DataEx.IsItOkayToEnter, with key -2 for a new record and the
' record Nr otherwise, and the save, cancel and delete paths release it with ExitOpenForms under
' the same key. lblOption.Tag carries the mode ("1" add, "0" edit) to validation and SaveData1,
' and list lines are tab-separated text that DelData and EditData parse back into the key. Option
' Compare Text makes the = and <> string comparisons here case-insensitive.
Option Compare Text
Public Class frmCurrRate
    ''' <summary>
    ''' Set while cmd_Click runs, so a second click that arrives before it finishes is ignored. It
    ''' is reset on both the normal path and the exception path.
    ''' </summary>
    Private bBusy As Boolean
    ''' <summary>
    ''' Nr, as text, of the record locked by EditData or DelData. It is the key ExitOpenForms
    ''' releases when the form is not in add mode.
    ''' </summary>
    Private sRecord As String
    Private bFlag As Boolean
    ''' <summary>
    ''' Read once in Load: 0 opens the form in add mode through cmd2, and any other value opens it
    ''' in edit mode through cmd3.
    ''' </summary>
    Public cmd_shClick As Short
    ''' <summary>
    ''' Nr of the record to edit when no list line is selected. When it is non-empty, Set2Grid also
    ''' closes the form after selecting the grid row.
    ''' </summary>
    Public sNr As String
    ''' <summary>
    ''' Grid row on frmTablesList to select after a save. Set2Grid recomputes it from the row count
    ''' when sNr is empty.
    ''' </summary>
    Public nRow As Integer
    ''' <summary>
    ''' Set by Backspace or Delete in msk0, so the next TextChanged keeps the text as typed instead
    ''' of passing it through CheckIfDate1_GL.
    ''' </summary>
    Private bBackKey As Boolean
    ''' <summary>
    ''' Each activation shows cmd1 only when lblMode.Tag gives a value above 0. When the list is
    ''' enabled, it gets focus with its first line selected. In add or edit mode the list is
    ''' disabled and keeps its state.
    ''' </summary>
    Private Sub frmCurrRate_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try
            cmd1.Visible = (F.GVal(CStr(lblMode.Tag)) > 0)
            If lst.Items.Count > 0 And lst.Enabled Then
                lst.Focus()
                If lst.SelectedIndex < 0 Then lst.SelectedIndex = 0
            End If
            SetButtonDefaults()
            Me.Cursor = Cursors.Default
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Picks the button Enter presses from the current state. Save is chosen while cmd5 (cancel) is
    ''' enabled, which AddData and EditData set and CancelEditAdd clears. Otherwise it is cmd1 in
    ''' the mode lblMode.Tag marks, then edit when the list has lines, then add on an empty list.
    ''' </summary>
    Private Sub SetButtonDefaults()
        Try
            If cmd5.Enabled Then
                Me.AcceptButton = cmd6
            ElseIf F.GVal(CStr(lblMode.Tag)) > 0 Then
                Me.AcceptButton = cmd1
            ElseIf lst.Items.Count > 0 Then
                Me.AcceptButton = cmd3
            Else
                Me.AcceptButton = cmd2
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' InitMasks runs first so lblBlankMask captures msk0's empty text before anything fills it.
    ''' The combos must be loaded before cmd_Click runs, because AddData and EditData call
    ''' ClearForm2, which selects index 0 in both.
    ''' </summary>
    Private Sub frmCurrRate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            InitMasks()
            LoadTable()                     'Load lst Items
            LoadcboTable0()                 'Load Currency Items
            LoadcboTable1()                 'Load Currency Group Items
            lblCount.Text = CStr(lst.Items.Count)
            If globalvars.g_bLngFileOK Then ShowLabelsGL(Me)
            ' Opening straight into edit relies on sNr, since nothing is selected in the list yet.
            If cmd_shClick = 0 Then : cmd_Click(cmd2, e)
            Else : cmd_Click(cmd3, e) : End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Fills cbo1 with GroupCode from the BookingGroups rows whose CurrencyGroup is true, in
    ''' GroupCode order, after a blank first item.
    ''' </summary>
    Private Sub LoadcboTable1()
        Dim oADataView As DataView = Nothing
        Dim i As Short
        Dim sSQL, sItem As String
        Try
            cbo1.Items.Clear()
            ' ClearForm2 selects this blank item at index 0, so an empty group is allowed.
            ' ValidateText does not require a group.
            cbo1.Items.Add("")
            'For Currency GL Data
            sSQL = "SELECT [BookingGroups].* "
            sSQL += "FROM [BookingGroups] "
            sSQL += "Order BY GroupCode"
            oADataView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If oADataView.Count <> 0 Then
                For i = 0 To oADataView.Count - 1
                    If oADataView(i)("CurrencyGroup") = True Then
                        sItem = Format(oADataView(i)("GroupCode").ToString, "{0}")
                        cbo1.Items.Add(sItem)
                    End If
                Next
            End If
            cbo1.SelectedIndex = 0
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Fills cbo0 with the Currency value of each Currencies row, after a blank item at index 0
    ''' that ClearForm2 selects to mean no currency chosen.
    ''' </summary>
    Private Sub LoadcboTable0()
        Dim oADataView As DataView = Nothing
        Dim i As Short
        Dim sItem As String
        Try
            cbo0.Items.Clear()
            cbo0.Items.Add("")
            FindADORecord(0, 0, oADataView, "Currencies", "", "", "", False)
            If oADataView.Count <> 0 Then
                For i = 0 To oADataView.Count - 1
                    sItem = Format(oADataView(i)("Currency").ToString, "{0}")
                    cbo0.Items.Add(sItem)
                Next
            End If
            cbo0.SelectedIndex = 0
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds lst from all MLF010 rows, ordered by code then date, as tab-separated lines of
    ''' code, date, group and rate. Edit, delete and cmd1 are disabled because the new list has no
    ''' selection; lst_Click enables them again.
    ''' </summary>
    Private Sub LoadTable()
        Dim oADataView As DataView
        Dim StrMsg As String
        Dim nrcd As Integer
        Dim i As Short
        Dim sSQL As String
        Try
            lst.Items.Clear()
            lblCount.Text = ""
            cmd1.Enabled = False
            cmd3.Enabled = False
            cmd4.Enabled = False
            'Table MLF010
            sSQL = "SELECT [MLF010].* "
            sSQL += "FROM [MLF010] "
            sSQL += "Order BY CurExchCode, CurExchDate"
            oADataView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If oADataView.Count <> 0 Then
                For i = 0 To oADataView.Count - 1
                    nrcd = CInt(oADataView(i)("Nr"))
                    StrMsg = Format(oADataView(i)("CurExchCode").ToString, "{0}")
                    ' The date is written as yyyy-MM-dd so DelData and EditData can read it back
                    ' with CDate. Keep the field order in step with their parsing.
                    StrMsg &= vbTab & Format(oADataView(i)("CurExchDate"), "yyyy\-MM\-dd")
                    StrMsg &= vbTab & Format(oADataView(i)("CurExchGrp").ToString, "{0}")
                    ' The rate is last, so SaveData1 can match a line by everything up to its
                    ' final tab and ignore the old rate.
                    StrMsg &= vbTab & Format(oADataView(i)("CurExchRate").ToString, "{0}")
                    lst.Items.Add(StrMsg)
                Next i
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Applies the date mask and sets msk0's MaxLength from F.Length of the configured date format.
    ''' lblBlankMask keeps the box's text while it is still empty.
    ''' </summary>
    Private Sub InitMasks()
        Try
            msk0.Mask = GetDateMask()
            lblBlankMask.Text = msk0.Text
            msk0.MaxLength = CInt(F.Length(globalvars.g_sDateFormat))
        Catch ex As Exception
        End Try
    End Sub
    Private Sub lst_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst.Click
        Try
            SetEditDelButtons()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' CShort(True) is -1 and CShort(False) is 0, and assigning a nonzero value to Enabled gives
    ''' True. The three buttons are therefore enabled only while the list is enabled and has a
    ''' selected line.
    ''' </summary>
    Private Sub SetEditDelButtons()
        Try
            Dim nEnable As Short = CShort((lst.SelectedIndex >= 0) And lst.Enabled)
            cmd1.Enabled = nEnable
            cmd3.Enabled = nEnable
            cmd4.Enabled = nEnable
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' A double-click acts like cmd1 in the mode lblMode.Tag marks, and like the edit button
    ''' otherwise.
    ''' </summary>
    Private Sub lst_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst.DoubleClick
        Try
            If F.GVal(CStr(lblMode.Tag)) > 0 Then cmd_Click(cmd1, e) Else cmd_Click(cmd3, e)
        Catch ex As Exception
        End Try
    End Sub
#Region " FORMBUTTONS"
    ''' <summary>
    ''' Serves the form buttons. The value F.GVal gives for the clicked button's name is compared as
    ''' text with the case labels, which match cmd0 and cmd2 to cmd6. Apart from cmd0 and cmd5, each
    ''' action first checks the user's access right. For add, edit and delete, the form closes when
    ''' that right is refused.
    ''' </summary>
    Private Sub cmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd0.Click, cmd2.Click, cmd3.Click, cmd4.Click, cmd5.Click, cmd6.Click, cmd1.Click
        Dim nReply As Short, sKey As String
        Dim nStyle As Short, sTitle As String
        Dim sMsg As String, sButtonCaption As String, sVersion As String
        Try
            ' bBusy is reset both at the end and in the Catch, so an exception in an action cannot
            ' leave the form ignoring clicks.
            If bBusy Then Exit Sub
            bBusy = True
            Me.Cursor = Cursors.WaitCursor
            sButtonCaption = F.GVal(CStr(sender.name))
            'Click InCorrect Button
            Select Case sButtonCaption
                Case CStr(0) : Me.Close()
                    'DataAccess
                Case CStr(2)
                    sVersion = "7.80.20.000"
                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sVersion, 0, 0) Then
                        ' -2 stands for the new record, and the same key is released on cancel and
                        ' save while lblOption.Tag is "1". If the lock is refused, the form
                        ' closes.
                        If g_DataEx.IsItOkayToEnter("MLF010", CStr(-2), bMango) Then AddData() Else Close()
                    Else
                        Close()
                    End If
                Case CStr(3)
                    sVersion = "7.80.20.000"
                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sVersion, -1, 0) Then
                        EditData()
                    Else
                        Close()
                    End If
                Case CStr(4)
                    sVersion = "7.80.20.000"
                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sVersion, 0, 0) Then
                        ' DefaultButton2 makes No the default, so pressing Enter in the prompt
                        ' does not delete.
                        nStyle = MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2
                        Beep()
                        nReply = MsgBox(g_Messages.ShowMessage(6), nStyle, globalvars.g_sAppTitle)
                        If nReply = MsgBoxResult.Yes Then DelData()
                    Else
                        Close()
                    End If
                Case CStr(5)
                    ' Releases the lock under the key it was taken with: -2 in add mode, otherwise
                    ' sRecord from EditData or DelData.
                    If lblOption.Tag <> "1" Then bFlag = g_DataEx.ExitOpenForms("MLF010", sRecord, "") Else bFlag = g_DataEx.ExitOpenForms("MLF010", CStr(-2), "")
                    ' When frmTablesList's grid has more than one row, that form gets
                    ' "CancelTable" and, when nRow is 0, is refreshed and reselected. Otherwise it
                    ' gets "NewTable".
                    If frmTablesList.grd.RowCount > 1 Then
                        ClickFunction("CancelTable")
                        If nRow = 0 Then Set2Grid()
                    Else
                        ClickFunction("NewTable")
                    End If
                    Me.Close()
                Case CStr(6)
                    sVersion = "7.80.20.000"
                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sVersion, 0, 0) Then
                        SaveData()
                    End If
            End Select
            'EXIT PROCEDURE
            Me.Cursor = Cursors.Default
            bBusy = False
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            bBusy = False
        End Try
    End Sub
#Region "FORMTABLEBUTTONS"
    ''' <summary>
    ''' Validates, then writes through SaveData1. After an add, the form stays in add mode with
    ''' cleared fields for the next entry; after an edit, it releases the lock and returns to the
    ''' list. SaveData1 rethrows its errors and this Try swallows them, so a failed write skips the
    ''' count update, the lock release and the grid refresh.
    ''' </summary>
    Private Sub SaveData()
        Dim bSuccess As Boolean
        Try
            bSuccess = ValidateData()
            If Not bSuccess Then Exit Sub
            SaveData1()
            lblCount.Text = CStr(lst.Items.Count)
            If lblOption.Tag <> "1" Then
                bFlag = g_DataEx.ExitOpenForms("MLF010", sRecord, "")
                CancelEditAdd()
            Else
                bFlag = g_DataEx.ExitOpenForms("MLF010", CStr(-2), "")
                ClearForm2()
                cbo0.Focus()
            End If
            ' Set2Grid closes the form when sNr is set, so a save on a form opened for one record
            ' ends there.
            Set2Grid()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Refreshes frmTablesList and selects row nRow and its second cell. With sNr empty, nRow
    ''' becomes the second-to-last row: a grid of 5 rows selects row 3.
    ''' </summary>
    Private Sub Set2Grid()
        Try
            frmTablesList.ShowData()
            If sNr = "" Then nRow = frmTablesList.grd.RowCount - 2
            frmTablesList.grd.Rows(nRow).Selected = True
            frmTablesList.grd.Rows(nRow).Cells(1).Selected = True
            If sNr <> "" Then Me.Close()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Writes the form's values to MLF010 and mirrors the change in lst. Rate and active flag are
    ''' set for both modes. Add mode also writes code, group, date and the entry stamp. Edit mode
    ''' finds the row by code, group and date and updates it by Nr with an update stamp. Errors are
    ''' shown, then rethrown to SaveData.
    ''' </summary>
    Private Sub SaveData1()
        Dim cls As New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
        Dim nrcd As Short, i As Integer
        Dim sTable As String, sStr As String
        Dim sCurCode, sCurExchCode, sCurGroup, sCurExchDate As String
        Dim dCurExchDate As Date
        Dim sSQL As String
        Dim nOption As Short
        Dim oADataView As DataView
        Dim arrD() As String
        Dim nErrorResult As Short, sCheckDate As Date
        Dim ErrValue As ErrorStruct
        Try
            nrcd = lst.SelectedIndex
            sCurExchCode = Trim(cbo0.Text)
            sCurGroup = Trim(cbo1.Text)
            sCurExchDate = Trim(msk0.Text)
            nOption = CShort(F.GVal(lblOption.Tag))
            ' ValidateDate has already required a parsable date before SaveData1 runs, so the
            ' first branch is the one normally taken.
            If IsDate(sCurExchDate) Then dCurExchDate = CStr(sCurExchDate) Else dCurExchDate = lblBlankMask.Text
            cls.SetSQLFields("CurExchRate", Trim(txt0.Text), 0)
            cls.SetSQLFields("CurExchActive", CStr(chk0.Checked), FieldTypes.BooleanField)
            If nOption = 1 Then
                cls.SetSQLFields("CurExchCode", CStr(sCurExchCode), FieldTypes.CharField)
                cls.SetSQLFields("CurExchGrp", CStr(sCurGroup), FieldTypes.CharField)
                cls.SetSQLFields("CurExchDate", CStr(CDate(msk0.Text)), FieldTypes.DateField)
                cls.SetSQLFields("Date Entered", CStr(Today), FieldTypes.DateField)
                cls.SetSQLFields("Entered By", globalVarsGL.APP_SIGN, FieldTypes.CharField)
                arrField = cls.GetSQLFields()
                BLLDF.AddData(1, arrField, "MLF010")
            Else
                sSQL = CreateMLF010(sCurExchCode, sCurGroup, CDate(sCurExchDate))
                oADataView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                ' If no row matches the key in edit mode, the values are inserted instead. nOption
                ' is switched to 1 so the list gets a new line rather than a replaced one.
                If oADataView.Count <> 0 Then
                    i = CInt(oADataView(0)("Nr"))
                    cls.SetSQLFields("Date Updated", Now.ToShortDateString, FieldTypes.DateField)
                    cls.SetSQLFields("Updated By", globalVarsGL.APP_SIGN, FieldTypes.CharField)
                    arrField = cls.GetSQLFields()
                    ReDim arrWhere(0)
                    arrWhere(0).Name = "Nr"
                    ' The where value carries its own operator, giving the condition Nr = 12 for a
                    ' record numbered 12.
                    arrWhere(0).Value = " = " & CStr(i)
                    BLLDF.UpdateData(1, arrField, "MLF010", arrWhere)
                Else
                    nOption = 1
                    cls.SetSQLFields("CurExchCode", CStr(sCurExchCode), FieldTypes.CharField)
                    cls.SetSQLFields("CurExchGrp", CStr(sCurGroup), FieldTypes.CharField)
                    cls.SetSQLFields("CurExchDate", CStr(CDate(msk0.Text)), FieldTypes.DateField)
                    cls.SetSQLFields("Date Entered", CStr(Today), FieldTypes.DateField)
                    cls.SetSQLFields("Entered By", globalVarsGL.APP_SIGN, FieldTypes.CharField)
                    arrField = cls.GetSQLFields()
                    BLLDF.AddData(1, arrField, "MLF010")
                End If
            End If
            ' Built in LoadTable's format, so DelData and EditData can parse lines added here.
            sStr = sCurExchCode & vbTab & Format(dCurExchDate, "yyyy\-MM\-dd") & vbTab & sCurGroup & vbTab & Trim(txt0.Text)
            If nOption = 1 Then
                lst.Items.Add(sStr)
                ClearForm2()
                cmd6.Enabled = False
            Else
                For nrcd = 0 To lst.Items.Count - 1
                    ' The prefix up to and including the last tab holds code, date and group. For
                    ' "USD<tab>date<tab>G1<tab>1.25" it matches the existing line with the same
                    ' key whatever its old rate, and that line is replaced.
                    If lst.Items(nrcd).ToString.StartsWith(sStr.Substring(0, sStr.LastIndexOf(vbTab) + 1)) Then
                        lst.Items(nrcd) = sStr
                        Exit For
                    End If
                Next
                CancelEditAdd()
            End If
        Catch ex As Exception
            ' The exception is rethrown after the message, so SaveData stops before changing the
            ' form state.
            ErrValue.nErrorCode = Err.Number
            ErrValue.sErrorMess = Err.Description
            nErrorResult = ShowErrors(ErrValue)
            If nErrorResult <> vbOK Then
                Beep()
                MsgBox(g_Messages.ShowMessage(1), MsgBoxStyle.Exclamation, "")
            End If
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Runs the checks in order and stops at the first failure, which has already shown its message
    ''' and set focus. The currency and duplicate checks run only in add mode, since edit mode
    ''' disables the key fields. An exception ends with the default False.
    ''' </summary>
    Private Function ValidateData() As Boolean
        Try
            If Not ValidateText() Then Exit Function
            If Not ValidateDate() Then Exit Function
            If F.GVal(CStr(lblOption.Tag)) = 1 Then
                If Not ValidateCurr() Then Exit Function
                If Not ValidateCode() Then Exit Function
            End If
            Return True
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Builds a query for the MLF010 row with the given code, group and date, passing the text
    ''' through F.CheckForQuote. The date goes in as month/day/year. For database type 1 it uses
    ''' CONVERT with style 101, which reads mm/dd/yyyy; otherwise it uses a #...# literal. An
    ''' exception returns Nothing.
    ''' </summary>
    Private Function CreateMLF010(ByVal sCurExchCode As String, ByVal sCurExchGrp As String, ByVal sCurExchDate As Date) As String
        Dim sSQL As String = Nothing
        Try
            If g_nDatabaseType = 1 Then
                sSQL = "SELECT [MLF010].* "
                sSQL &= "FROM [MLF010] "
                sSQL &= "WHERE (([CurExchCode]='" & F.CheckForQuote(sCurExchCode) & "')) "
                sSQL &= "AND (([CurExchGrp]='" & F.CheckForQuote(sCurExchGrp) & "')) "
                sSQL &= "AND (([CurExchDate]=CONVERT(DATETIME," & "'" & Format(sCurExchDate, "MM\/dd\/yyyy") & "', 101))) "
            Else
                sSQL = "SELECT [MLF010].* "
                sSQL &= "FROM [MLF010] "
                sSQL &= "WHERE (([CurExchCode]='" & F.CheckForQuote(sCurExchCode) & "')) "
                sSQL &= "AND (([CurExchGrp]='" & F.CheckForQuote(sCurExchGrp) & "')) "
                sSQL &= "AND (([CurExchDate]=#" & Format(sCurExchDate, "MM\/dd\/yyyy") & "#)) "
            End If
        Catch ex As Exception
        End Try
        Return sSQL
    End Function
    ''' <summary>
    ''' Add mode only: refuses a code, group and date combination that already exists in MLF010. It
    ''' shows message 371 and returns focus to the date box.
    ''' </summary>
    Private Function ValidateCode() As Boolean
        Dim dCurExchDate As Date, sSQL As String
        Dim oADataView As DataView
        Try
            dCurExchDate = CDate(msk0.Text)
            sSQL = CreateMLF010(cbo0.Text, cbo1.Text, dCurExchDate)
            oADataView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If oADataView.Count <> 0 Then
                Beep()
                MsgBox(g_Messages.ShowMessage(371), MsgBoxStyle.Exclamation, Text)
                msk0.Focus()
                Exit Function
            End If
            Return True
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Fails with message 369 unless cbo0's trimmed text is found in Currencies. When F.Length of
    ''' the text is not above 0, the lookup is skipped and the check fails, since bExist stays
    ''' False.
    ''' </summary>
    Private Function ValidateCurr() As Boolean
        Dim oADataView As DataView = Nothing
        Dim sFind, sStr As String, bExist As Boolean
        Try
            sFind = Trim(cbo0.Text)
            If F.Length(sFind) > 0 Then
                FindADORecord(0, 0, oADataView, "Currencies", "Currency", "::" & sFind, "", False)
                bExist = (oADataView.Count <> 0)
            End If
            If Not bExist Then
                sStr = g_Messages.ShowMessage(369)
                Beep()
                MsgBox(sStr, MsgBoxStyle.Exclamation, Text)
                cbo0.Focus()
                Exit Function
            End If
            Return True
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Accepts any text IsDate can parse under the current culture. Otherwise it shows message 5
    ''' and returns focus to msk0.
    ''' </summary>
    Private Function ValidateDate() As Boolean
        Dim bError As Boolean
        Try
            bError = (Not IsDate(msk0.Text))
            If bError Then
                Beep()
                MsgBox(g_Messages.ShowMessage(5), MsgBoxStyle.Exclamation, Text)
                msk0.Focus()
                Exit Function
            End If
            Return True
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Walks the fields by index and stops at the first empty one, leaving i at that index to
    ''' choose the message: 0 is cbo0, 2 is msk0, 3 is txt0. Index 1 has no case, so nError keeps
    ''' cbo0's result. With cbo0 "USD", msk0 filled and txt0 blank, the loop stops at i = 3 and
    ''' message 373 is shown.
    ''' </summary>
    Private Function ValidateText() As Boolean
        Dim nError, Ctr As Short
        Try
            Dim i As Short = 0
            While i <= 3
                Select Case i
                    Case 0 : nError = CShort(Trim(cbo0.Text) <> "")
                    Case 2 : nError = CShort(Trim(msk0.Text) <> "")
                    Case 3 : nError = CShort(Trim(txt0.Text) <> "")
                End Select
                If Not CBool(nError) Then Exit While
                i += 1
            End While
            If Not CBool(nError) Then
                Beep()
                Select Case i
                    Case 0 : MsgBox(g_Messages.ShowMessage(372), MsgBoxStyle.Exclamation, Text) : cbo0.Focus()
                    Case 2 : MsgBox(g_Messages.ShowMessage(5), MsgBoxStyle.Exclamation, Text) : msk0.Focus()
                    Case 3 : MsgBox(g_Messages.ShowMessage(373), MsgBoxStyle.Exclamation, Text) : txt0.Focus()
                End Select
            End If
            ' When all three fields are filled, i ends at 4 and nError holds -1 from CShort(True),
            ' which CBool turns into True.
            Return CBool(nError)
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Leaves add or edit mode. It re-enables the list and the close and add buttons, clears the
    ''' fields, disables cancel and save, and releases the lock by the key lblOption.Tag selects.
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
            Me.AcceptButton = cmd6
            If lblOption.Tag = "1" Then
                bFlag = g_DataEx.ExitOpenForms("MLF010", CStr(-2), "")
            Else
                bFlag = g_DataEx.ExitOpenForms("MLF010", sRecord, "")
            End If
            ' Runs after cmd5 is disabled, so it replaces the AcceptButton set above with edit,
            ' cmd1 or add.
            SetButtonDefaults()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Deletes the selected line's record after confirmation in cmd_Click. The key is parsed from
    ''' the line, the row's Nr is looked up and locked, the row is deleted by Nr, and the line is
    ''' removed. The lock is released on success and, through bLocked, after an error.
    ''' </summary>
    Private Sub DelData()
        Dim oADataView As DataView = Nothing
        Dim i As Short = Nothing, nrcd, nSelectedIndex As Integer, StrMsg As String, sStr, sCurExchCode, sCurExchDate, sCurExchGrp As String
        Dim curItmPos As Short
        Dim nPos1, nPos2, nPos3 As Short
        Dim sSQL As String, bNext As Boolean, bLocked As Boolean
        Dim ErrValue As ErrorStruct, nErrorResult As Short
        Try
            curItmPos = CShort(lst.SelectedIndex)
            If curItmPos >= 0 Then
                nSelectedIndex = lst.SelectedIndex
                StrMsg = lst.Text
                ' InStr positions are 1-based. For "USD" followed by a 10-character date and group
                ' "G1", the tabs fall at 4, 15 and 18. The date is then Mid(StrMsg, 5, 10) and the
                ' group Mid(StrMsg, 16, 2).
                nPos1 = CShort(InStr(StrMsg, vbTab))
                nPos2 = CShort(InStr(nPos1 + 1, StrMsg, vbTab))
                nPos3 = CShort(InStr(nPos2 + 1, StrMsg, vbTab))
                sCurExchCode = F.Left(StrMsg, nPos1 - 1)
                sCurExchDate = Mid(StrMsg, nPos1 + 1, nPos2 - nPos1 - 1)
                sCurExchGrp = Mid(StrMsg, nPos2 + 1, nPos3 - nPos2 - 1)
                sSQL = CreateMLF010(sCurExchCode, sCurExchGrp, CDate(sCurExchDate))
                oADataView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                If oADataView.Count <> 0 Then
                    nrcd = CInt(F.GVal(Format(oADataView(0)("Nr"), "")))
                    sRecord = CStr(nrcd)
                    If g_DataEx.IsItOkayToEnter("MLF010", sRecord, bMango) Then
                        bLocked = True
                        ReDim arrWhere(0)
                        arrWhere(0).Name = "Nr"
                        ' Nr is compared with a quoted value here, such as ='12', unlike the
                        ' unquoted condition in SaveData1.
                        arrWhere(0).Value = "='" & Trim(CStr(nrcd)) & "'"
                        BLLDF.DeleteData(1, "MLF010", arrWhere)
                        lst.Items.RemoveAt(curItmPos)
                        lblCount.Text = CStr(lst.Items.Count)
                        ' The selection stays at the same index, which now holds the next line, or
                        ' moves to the last line when the removed one was last. With 3 lines,
                        ' deleting index 2 leaves 2 lines and selects index 1.
                        If lst.Items.Count > 0 Then
                            bNext = lst.Items.Count > curItmPos
                            If bNext Then lst.SelectedIndex = curItmPos Else lst.SelectedIndex = lst.Items.Count - 1
                        End If
                        SetEditDelButtons()
                        SetButtonDefaults()
                        bFlag = g_DataEx.ExitOpenForms("MLF010", sRecord, "")
                    End If
                End If
            End If
        Catch ex As Exception
            ErrValue.nErrorCode = Err.Number
            ErrValue.sErrorMess = Err.Description
            nErrorResult = ShowErrors(ErrValue)
            If nErrorResult <> vbOK Then
                Beep()
                MsgBox(g_Messages.ShowMessage(342), MsgBoxStyle.Exclamation, "")
            End If
            If bLocked Then bFlag = g_DataEx.ExitOpenForms("MLF010", sRecord, "")
        End Try
    End Sub
    ''' <summary>
    ''' This edits the row selected in the list, or the record given by sNr while nothing is
    ''' selected (as when the form loads). The fields are cleared before the lock is tried, so a
    ''' refused lock leaves them empty.
    ''' </summary>
    Private Sub EditData()
        Dim sSQL As String, nrcd As Short
        Dim oADataView As DataView = Nothing
        Dim i As Short, bSuccess As Boolean
        Dim sKey As String, sPart() As String
        Try
            nrcd = CShort(frmTablesList.grd.RowCount)
            ClearForm2()
            If nrcd >= 0 Then
                sKey = sNr
                ' The selected line is found by code, group and date, split as in DelData.
                If lst.SelectedIndex >= 0 Then
                    sPart = Split(lst.Text, vbTab)
                    ' Split gives code, date, group and rate in that order, so part 0 is the code,
                    ' part 2 the group and part 1 the date. When no row matches, sKey stays sNr.
                    oADataView = BLLDF.ExecuteDataTable(1, CreateMLF010(sPart(0), sPart(2), CDate(sPart(1)))).DefaultView
                    If oADataView.Count > 0 Then sKey = CStr(oADataView(0)("Nr"))
                End If
                ' The row is read again by Nr. sRecord is set to that key before the lock attempt,
                ' so ExitOpenForms later releases the same key.
                bSuccess = FindADORecord(0, 1, oADataView, "MLF010", "Nr", sKey, "", False)
                If oADataView.Count > 0 Then
                    sRecord = sKey
                    If g_DataEx.IsItOkayToEnter("MLF010", sRecord, bMango) Then
                        cbo0.Text = Format(oADataView(0)("CurExchCode").ToString, "{0}")
                        cbo1.Text = Format(oADataView(0)("CurExchGrp").ToString, "{0}")
                        msk0.Text = Format(oADataView(0)("CurExchDate"), globalvars.g_sDateFormat)
                        txt0.Text = Format(oADataView(0)("CurExchRate").ToString, "{0}")
                        If oADataView(0)("CurExchActive") = True Then chk0.Checked = True Else chk0.Checked = False
                        ' "0" marks edit mode for ValidateData, SaveData1 and the lock release.
                        lblOption.Tag = "0"
                        ' Disables cmd0 to cmd4 by name through the Controls collection.
                        For i = 0 To 4
                            Controls("cmd" & CStr(i)).Enabled = False
                        Next
                        lst.Enabled = False
                        cmd5.Enabled = True
                        ' Save starts disabled and is enabled by the change handlers once a field
                        ' is edited.
                        cmd6.Enabled = False
                        Me.AcceptButton = cmd6
                        ' The key fields stay disabled, so only the rate and the active flag can
                        ' change. The date lookup also stays disabled from ClearForm2.
                        msk0.Enabled = False
                        cbo0.Enabled = False
                        cbo1.Enabled = False
                        txt0.Enabled = True
                        txt0.Focus()
                        SetButtonDefaults()
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Enters add mode: sets lblOption.Tag to "1", clears the fields, disables the list and cmd0 to
    ''' cmd4, and enables the key fields. The lock on key -2 was already taken in cmd_Click.
    ''' </summary>
    Private Sub AddData()
        Dim i As Short
        Try
            lblOption.Tag = "1"
            ClearForm2()
            For i = 0 To 4
                Controls("cmd" & CStr(i)).Enabled = False
            Next
            lst.Enabled = False
            cmd5.Enabled = True
            cmd6.Enabled = False
            Me.AcceptButton = cmd6
            cbo0.Enabled = True
            cbo1.Enabled = True
            msk0.Enabled = True
            ' ClearForm2 disables lkp0, so it is enabled again after clearing.
            lkp0.Enabled = True
            cbo0.Focus()
        Catch ex As Exception
        End Try
    End Sub
#End Region
    ''' <summary>
    ''' Resets the entry fields to a blank currency and group, today's date in the configured
    ''' format, an empty rate and the active box checked.
    ''' </summary>
    Private Sub ClearForm2()
        'Clear the boxes
        Try
            cbo0.SelectedIndex = 0
            cbo1.SelectedIndex = 0
            msk0.Text = Format(Now, globalvars.g_sDateFormat)
            txt0.Text = ""
            chk0.Checked = True
            ' Setting the fields above raises the change handlers that enable cmd6, so save must
            ' be disabled after them.
            cmd6.Enabled = False
            lkp0.Enabled = False
        Catch ex As Exception
        End Try
    End Sub
#End Region
    ''' <summary>
    ''' Any change in currency or group enables save, as the handlers below do for the date box,
    ''' rate box and checkbox.
    ''' </summary>
    Private Sub cbo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo1.SelectedIndexChanged, cbo0.SelectedIndexChanged
        Try
            cmd6.Enabled = True
        Catch ex As Exception
        End Try
    End Sub
#Region " CONTROLBUTTONS"
    ''' <summary>
    ''' Opens the date lookup for msk0, as F4 does in the date box, then returns focus to it.
    ''' </summary>
    Private Sub LookUpDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lkp0.Click
        Dim sBtnName As String
        sBtnName = CType(sender, Button).Name
        If sBtnName = "lkp0" Then : DateLookup(msk0) : msk0.Focus() : End If
    End Sub
#End Region
#Region "MASKFEATURES"
    ''' <summary>
    ''' The first click into the box selects all its text when nothing is selected. bSelect then
    ''' lets later clicks place the caret, until Leave clears it.
    ''' </summary>
    Private Sub msk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.Click
        Dim msk As MaskedTextBox = CType(sender, MaskedTextBox)
        Dim sSelText As String
        Try
            If Not bSelect Then
                sSelText = msk.SelectedText
                If sSelText.Trim.Length = 0 Then
                    msk.SelectAll()
                    bSelect = True
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Selects the whole date on focus, so typing replaces it.
    ''' </summary>
    Private Sub msk_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.GotFocus
        Try
            CType(sender, MaskedTextBox).SelectAll()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub msk_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles msk0.KeyDown
        Try
            If e.KeyCode = Keys.F4 Then
                DateLookup(msk0)
                msk0.Focus()
            ElseIf e.KeyCode = Keys.Back Then
                bBackKey = True
            ElseIf e.KeyCode = Keys.Delete Then
                bBackKey = True
            End If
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
    ''' Acts only for the box whose name gives 0 through F.GVal, here msk0. When F.Length of the
    ''' text is nonzero, the text goes through CheckIfDate1_GL. The result is written back only when
    ''' g_DateFunctions.CheckIfDate accepts it and it differs from what is shown.
    ''' </summary>
    Private Sub msk_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.LostFocus
        Dim sText As String, sCheck As String, sCtrlName As String
        Try
            sCtrlName = F.GVal(CStr(sender.name))
            If sCtrlName = CStr(0) Then
                sText = Trim(msk0.Text)
                If F.Length(sText) <> 0 Then
                    sCheck = CheckIfDate1_GL(sText)
                    If g_DateFunctions.CheckIfDate(sCheck) Then
                        If sText <> CStr(sCheck) Then msk0.Text = CStr(sCheck)
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Each change is rewritten through CheckIfDate1_GL, except one that follows Backspace or
    ''' Delete; bBackKey is cleared after that single use. Any change enables save.
    ''' </summary>
    Private Sub msk_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msk0.TextChanged
        Try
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
#End Region
#Region " CHECKBOX"
    Private Sub chk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk0.Click
        Try
            cmd6.Enabled = True
        Catch ex As Exception
        End Try
    End Sub
#End Region
#Region " TEXTBOXES"
    ''' <summary>
    ''' Same first-click select-all as msk_Click, sharing the bSelect flag.
    ''' </summary>
    Private Sub txt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.Click
        Dim txt As TextBox = CType(sender, TextBox)
        Dim sSelText As String
        Try
            If Not bSelect Then
                sSelText = txt.SelectedText
                If sSelText.Trim.Length = 0 Then
                    txt.SelectAll()
                    bSelect = True
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.GotFocus
        Try
            CType(sender, TextBox).SelectAll()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' The key passes unchanged for control characters below 32, such as Backspace, and when
    ''' F.Length of the Tag is 0 or less. Otherwise the typed character is replaced by what
    ''' F.EditKeyPressControl returns.
    ''' </summary>
    Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt0.KeyPress
        Try
            If F.Length(CStr(sender.Tag)) <= 0 Or Asc(e.KeyChar) < 32 Then Exit Sub
            e.KeyChar = F.EditKeyPressControl(sender, e.KeyChar)
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.Leave
        Try
            bSelect = False
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt0.TextChanged
        Try
            cmd6.Enabled = True
        Catch ex As Exception
        End Try
    End Sub
#End Region
End Class
