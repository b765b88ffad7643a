' Collects a booking date, a booking group, a voucher date, a text and a trial flag, and from them
' posts automatic depreciation bookings, or runs ShowAutoDepre in preview or print mode. Load
' prepares the date masks, the default dates, the group list and the language labels. Menu,
' toolbar and command handlers share the bBusy flag so that only one action starts at a time. A
' posting request first passes ValidateData, whose checks run in a fixed order. CreateAppendSQL
' then calls a stored procedure on SQL Server, or otherwise hands the formatted values to
' CreateAppendBookings. Option Compare Text makes every string comparison here case-insensitive,
' including the name prefix tests on menu and toolbar items.
Option Compare Text

Public Class frmAutoDepreciation
    ''' <summary>
    ''' Set while a menu, toolbar or command action runs. Handlers that see it set return at once,
    ''' so a second click cannot start another action.
    ''' </summary>
    Private bBusy As Boolean
    ''' <summary>
    ''' Set by msk_KeyDown on Backspace or Delete. The next msk_TextChanged then keeps the typed
    ''' text instead of rewriting it through CheckIfDate1_GL.
    ''' </summary>
    Private bBackKey As Boolean

    ''' <summary>
    ''' Both lookup buttons share this handler, and the button name chooses which date field
    ''' DateLookup fills.
    ''' </summary>
    Private Sub LookUpDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lkp1.Click, lkp0.Click
        Select Case CType(sender, Button).Name
            Case "lkp0" : DateLookup(msk0)
            Case "lkp1" : DateLookup(msk1)
        End Select
    End Sub

    Private Sub frmAutoDepreciation_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Dim sWindowText As String

        Try
            sWindowText = Me.Name & "-" & F.GVal(CType(globalvars, ixleNia.innDatabase).g_lUserNr.ToString).ToString
            ' Each time the form is activated, any wait cursor left by an earlier action is reset.
            Me.Cursor = Cursors.Default
        Catch exc As Exception

        End Try
    End Sub

    Private Sub frmAutoDepreciation_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Escape closes the form through the same path as the Close menu item and cmd0.
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub frmAutoDepreciation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            InitMasks()
            InitDates()
            LoadcboTable0()
            If globalvars.g_bLngFileOK Then
                ShowLabelsGL(Me)
                ShowMenuLabels()
                ShowTlbrLabels()
            End If
            ' ClearEntryForm runs after LoadcboTable0, so the group list it empties is the one
            ' just loaded.
            ClearEntryForm()
            ' The tool tips are copied from the menu texts after ShowMenuLabels may have replaced
            ' them, so they follow the language file too. StripULine is applied to each text
            ' first.
            btn0.ToolTipText = F.StripULine(mnu0_0.Text)
            btn1.ToolTipText = F.StripULine(mnu0_1.Text)
        Catch exc As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Walks the top-level menu items and the drop-down items of mnu0. For each one whose name
    ''' starts with "mnu", it reads a label from the language file, with the form name as the
    ''' section and the item name as the key.
    ''' </summary>
    Private Sub ShowMenuLabels()
        Try
            Dim nIndex As Integer
            Dim obj As Object
            Dim sLabel As String

            For nIndex = 0 To mnu.Items.Count - 1
                If mnu.Items.Item(nIndex).Name.Substring(0, 3) = "mnu" Then
                    obj = mnu.Items.Item(nIndex)
                    sLabel = profile.ReadProfileString(Me.Name, obj.name, globalVarsGL.g_sGLFrmLngFile)
                    ' An empty result means the key is missing, so the current text is written
                    ' back unchanged.
                    If sLabel = "" Then sLabel = obj.Text 'don't overwrite hardcoded text when not found in language file
                    obj.Text = sLabel
                End If
            Next nIndex
            For nIndex = 0 To mnu0.DropDownItems.Count - 1
                If mnu0.DropDownItems.Item(nIndex).Name.Substring(0, 3) = "mnu" Then
                    obj = mnu0.DropDownItems.Item(nIndex)
                    sLabel = profile.ReadProfileString(Me.Name, obj.name, globalVarsGL.g_sGLFrmLngFile)
                    If sLabel = "" Then sLabel = obj.Text 'don't overwrite hardcoded text when not found in language file
                    obj.Text = sLabel
                End If
            Next
        Catch exc As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Does the same for toolbar items whose names start with "btn". Here an empty label skips the
    ''' assignment instead of writing the old text back.
    ''' </summary>
    Private Sub ShowTlbrLabels()
        Dim nIndex As Short
        Dim obj As Object
        Dim sLabel As String
        Try
            For nIndex = 0 To tlbr.Items.Count - 1
                If tlbr.Items.Item(nIndex).Name.Substring(0, 3) = "btn" Then
                    obj = tlbr.Items.Item(nIndex)
                    sLabel = profile.ReadProfileString(Me.Name, obj.name, globalVarsGL.g_sGLFrmLngFile)
                    If sLabel <> "" Then obj.Text = sLabel 'don't overwrite hardcoded text when not found in language file
                End If
            Next nIndex

        Catch exc As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Both date fields start at today, capped at the end of the active calendar year. For example,
    ''' if today is later than g_dActCalEnd while the current year is active, both fields show
    ''' g_dActCalEnd.
    ''' </summary>
    Private Sub InitDates()
        Try
            Dim dtToday As Date
            Dim dtMax As Date

            dtToday = Date.Today
            ' g_nActYearCurrent is used as a Boolean, so any non-zero value selects the current
            ' year's end date.
            If globalVarsGL.g_nActYearCurrent Then ' current year is active
                dtMax = globalVarsGL.g_dActCalEnd
            Else
                dtMax = globalVarsGL.g_dPrevCalEnd
            End If

            If dtToday > dtMax Then
                dtToday = dtMax
            End If
            msk0.Text = Format(dtToday, globalvars.g_sDateFormat)
            msk1.Text = Format(dtToday, globalvars.g_sDateFormat)

        Catch exc As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Empties the text and the group list and disables cmd1. The edit handlers enable cmd1 again
    ''' once input arrives.
    ''' </summary>
    Private Sub ClearEntryForm()
        Try
            txt1.Clear()
            cbo0.Items.Clear()
            cmd1.Enabled = False
        Catch exc As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Fills the group combo. An empty first entry comes first, followed by the GroupCode of each
    ''' row in the BookingGroups view.
    ''' </summary>
    Private Sub LoadcboTable0()
        ' This starts as Nothing and is read right after FindADORecord, so that call must fill it.
        ' If it is still Nothing, .Count throws and the Catch leaves only the empty entry in the
        ' list.
        Dim rsTable0 As DataView = Nothing
        Dim nIndex As Integer
        Dim sString As String
        Dim bFound As Boolean

        Try
            cbo0.Items.Clear()
            cbo0.Items.Add("")
            bFound = FindADORecord(0, 1, rsTable0, "BookingGroups", "", "", "", False)
            If rsTable0.Count > 0 Then
                For nIndex = 0 To rsTable0.Count - 1
                    With rsTable0.Item(nIndex)
                        sString = Format(.Item("GroupCode").ToString, "{0}")
                        cbo0.Items.Add(sString)
                    End With
                Next
                If cbo0.Items.Count > 0 Then
                    ' The visible text is restored from cbo0.Tag.
                    cbo0.Text = CStr(cbo0.Tag)
                Else
                    cbo0.SelectedIndex = 0
                End If
            End If

        Catch exc As Exception

        End Try
    End Sub
    Private Sub InitMasks()
        Try
            ' Both date fields share the mask that GetDateMask returns.
            msk0.Mask = GetDateMask()
            msk1.Mask = msk0.Mask
            ' This runs before InitDates fills the fields, so lblBlankMask keeps the text of an
            ' empty mask. ValidateDates compares against it to find a date left empty.
            lblBlankMask.Text = msk0.Text
        Catch exc As Exception

        End Try
    End Sub

    ''' <summary>
    ''' mnu0_0 previews, mnu0_1 prints and mnu0_2 closes the form. All three are routed through the
    ''' bBusy guard.
    ''' </summary>
    Private Sub mnu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu0_0.Click, mnu0_1.Click, mnu0_2.Click
        Try
            ' Returns while another action is still marked busy.
            If bBusy Then Exit Sub

            bBusy = True
            Me.Cursor = Cursors.WaitCursor

            Select Case sender.name
                Case "mnu0_0"
                    PrintItem(True)
                Case "mnu0_1"
                    PrintItem(False)
                Case "mnu0_2"
                    Me.Close()
            End Select
            Me.Cursor = Cursors.Default

        Catch exc As Exception
            Me.Cursor = Cursors.Default
            bBusy = False
        End Try
    End Sub

    ''' <summary>
    ''' Wraps ShowAutoDepre so that any exception it raises is swallowed here rather than reaching
    ''' the menu or toolbar handler.
    ''' </summary>
    Private Sub PrintItem(ByVal bPreview As Boolean)

        Try
            ShowAutoDepre(bPreview)
        Catch exc As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Only enables cmd1, never disables it. Leaving the combo with any text, even text not in the
    ''' list, is enough.
    ''' </summary>
    Private Sub cbo0_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo0.LostFocus
        Try
            If Len(cbo0.Text) > 0 Then
                cmd1.Enabled = True
            End If
        Catch exc As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Picking the empty first entry gives zero length, so cmd1 keeps its current state.
    ''' </summary>
    Private Sub cbo0_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo0.SelectedIndexChanged
        Try
            If Len(cbo0.Text) > 0 Then
                cmd1.Enabled = True
            End If
        Catch exc As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The first click after entering a date field selects all of it when nothing is selected.
    ''' bSelect then blocks reselection on later clicks, so the caret can be placed freely until
    ''' msk_Leave clears it.
    ''' </summary>
    Private Sub msk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk1.Click, msk0.Click
        Dim msk As MaskedTextBox
        Dim sSelect As String

        msk = CType(sender, MaskedTextBox)
        Try
            If bSelect = False Then
                sSelect = msk.SelectedText
                If sSelect.Trim.Length = 0 Then
                    msk.SelectAll()
                    bSelect = True
                End If
            End If
        Catch exc As Exception

        End Try
    End Sub
    Private Sub msk_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk1.GotFocus, msk0.GotFocus
        Try
            ' Entering the field by keyboard also selects the whole date, so typing replaces it.
            DirectCast(sender, MaskedTextBox).SelectAll()
        Catch exc As Exception

        End Try
    End Sub

    ''' <summary>
    ''' F.GVal on the sender name yields the field index that the Select Case expects: 0 for msk0
    ''' and 1 for msk1. F4 opens the date lookup for that field.
    ''' </summary>
    Private Sub msk_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles msk1.KeyDown, msk0.KeyDown
        Dim nIndex As Short

        Try
            nIndex = F.GVal(sender.name)
            Select Case e.KeyCode
                Case Keys.F4
                    Select Case nIndex
                        Case 0 : DateLookup(msk0)
                        Case 1 : DateLookup(msk1)
                    End Select
                ' Backspace and Delete mark the next text change as a deletion, so msk_TextChanged
                ' does not reformat a partly erased date.
                Case Keys.Back
                    bBackKey = True
                Case Keys.Delete
                    bBackKey = True
            End Select
        Catch exc As Exception

        End Try

    End Sub
    Private Sub msk_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk1.Leave, msk0.Leave
        Try
            bSelect = False
        Catch exc As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Normalises a date when its field loses focus. Non-empty trimmed text goes through
    ''' CheckIfDate1_GL. The result is written back only if g_DateFunctions.CheckIfDate accepts it
    ''' and it differs from what was typed, so an invalid entry is left for ValidateDates to report.
    ''' </summary>
    Private Sub msk_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk1.LostFocus, msk0.LostFocus
        Dim nIndex As Short
        Dim sDate As String
        Dim sCheck As String

        Try
            nIndex = F.GVal(sender.name)
            Select Case nIndex
                Case 0 To 1
                    ' The field is looked up by name inside the grp0 container, not on the form
                    ' itself.
                    sDate = Trim(CType(Me.Controls("grp0").Controls("msk" & nIndex), MaskedTextBox).Text)
                    If F.Length(sDate) <> 0 Then
                        sCheck = CheckIfDate1_GL(sDate)
                        If g_DateFunctions.CheckIfDate(sCheck) Then
                            If sDate <> sCheck Then
                                CType(Me.Controls("grp0").Controls("msk" & nIndex), MaskedTextBox).Text = sCheck
                            End If
                        End If
                    End If
            End Select

        Catch exc As Exception

        End Try
    End Sub

    Private Sub txt1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt1.Click
        Dim txt As TextBox
        Dim sSelect As String

        txt = CType(sender, TextBox)
        Try
            ' Follows the same select-once pattern as msk_Click, shared through the same bSelect
            ' flag.
            If bSelect = False Then 'when focus is automatic, don't select text
                sSelect = txt.SelectedText
                If sSelect.Trim.Length = 0 Then 'no text is selected when Click
                    txt.SelectAll()
                    bSelect = True
                End If
            End If
        Catch exc As Exception

        End Try
    End Sub
    Private Sub txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt1.GotFocus
        Try
            DirectCast(sender, TextBox).SelectAll()
        Catch exc As Exception

        End Try
    End Sub

    Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt1.KeyPress
        Try
            ' Control characters such as Backspace (code 8) are below 32 and pass unchanged.
            ' Printable keys are filtered by F.EditKeyPressControl only when the box has a
            ' non-empty Tag.
            If F.Length(sender.Tag) <= 0 Or Asc(e.KeyChar) < 32 Then
                Exit Sub
            End If
            e.KeyChar = F.EditKeyPressControl(sender, e.KeyChar)
        Catch exc As Exception

        End Try
    End Sub

    Private Sub txt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt1.Leave
        Try
            bSelect = False
        Catch exc As Exception

        End Try
    End Sub

    Private Sub txt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt1.LostFocus
        Dim nIndex As Short

        Try
            ' For txt1 the index is 1, so the lookup below finds txt1 inside grp0.
            nIndex = F.GVal(sender.name)

            If F.Length(CType(Me.Controls("grp0").Controls("txt" & nIndex), TextBox).Text) > 0 Then
                cmd1.Enabled = True
            End If

        Catch exc As Exception

        End Try
    End Sub

    ''' <summary>
    ''' cmd0 closes the form. cmd1 validates and then posts; after a successful check cmd1 stays
    ''' disabled until a text or group edit enables it again.
    ''' </summary>
    Private Sub cmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd1.Click, cmd0.Click

        Dim nIndex As Short

        Try
            ' The index is read before the busy check, so a name that F.GVal cannot convert ends
            ' in the Catch, which clears bBusy.
            nIndex = CShort(F.GVal(sender.name))
            If bBusy Then Exit Sub

            bBusy = True
            Me.Cursor = Cursors.WaitCursor

            Select Case nIndex
                Case 0
                    Me.Close()
                Case 1
                    If Me.ValidateData Then
                        CreateAppendSQL(0)
                        cmd1.Enabled = False
                    End If
            End Select
            Me.Cursor = Cursors.Default
            bBusy = False

        Catch exc As Exception
            Me.Cursor = Cursors.Default
            bBusy = False
        End Try
    End Sub
    ''' <summary>
    ''' Reads all five inputs once. The dates are also formatted as #MM/dd/yyyy# literals for the
    ''' non-SQL Server path, so day 7 of month 3 becomes "#03/07/…#" whatever the user's date format
    ''' is.
    ''' </summary>
    Private Sub CreateAppendSQL(ByVal nOption As Short)
        Dim sName As String
        Dim sValue As String
        Dim sGroup As String
        Dim sBookDate As String
        Dim sVouchDate As String
        Dim bTrialFlag As Boolean
        Dim rsGroup As DataView = Nothing

        Dim parameter() As System.Data.Common.DbParameter = Nothing
        Dim BLLDBHelper As fennoNex.DbCompanyHelperDA = New fennoNex.DbCompanyHelperDA()

        Try
            ' The escaped slash stays literal, so the culture's date separator cannot replace it.
            sBookDate = "#" & Format(CDate(msk0.Text), "MM\/dd\/yyyy") & "#"
            sGroup = Trim(cbo0.Text)
            sVouchDate = "#" & Format(CDate(msk1.Text), "MM\/dd\/yyyy") & "#"
            sValue = Trim(txt1.Text)
            bTrialFlag = chk0.Checked

            ' On SQL Server the values go to the GL_Autodepreciation procedure as five parameters,
            ' filled in order with ReDim Preserve. nOption is used only on the other path.
            If g_nDatabaseType = eDatabaseType.SQLServer Then
                Dim dBDate As System.DateTime = CDate(msk0.Text)
                Dim dVDate As System.DateTime = CDate(msk1.Text)

                sName = "GL_Autodepreciation"
                ReDim Preserve parameter(0)
                parameter(0) = BLLDBHelper.CreateParameter("@A_BookingDate_DT", DbType.DateTime, "" & dBDate & "")
                ReDim Preserve parameter(1)
                ' The group value is passed with two single quotes on each side of it.
                parameter(1) = BLLDBHelper.CreateParameter("@A_BookingGroup_VC", DbType.String, "''" & sGroup & "''")

                ReDim Preserve parameter(2)
                parameter(2) = BLLDBHelper.CreateParameter("@A_VoucherDate_DT", DbType.DateTime, "" & dVDate & "")
                ReDim Preserve parameter(3)
                ' F.Left keeps at most the first 50 characters of the text.
                parameter(3) = BLLDBHelper.CreateParameter("@A_Text_VC", DbType.String, "" & F.Left(sValue, 50) & "")
                ReDim Preserve parameter(4)

                ' The trial checkbox becomes 1 or 0 for the Boolean parameter.
                If bTrialFlag Then
                    parameter(4) = BLLDBHelper.CreateParameter("@A_IncludeTrial_BT", DbType.Boolean, 1)
                Else
                    parameter(4) = BLLDBHelper.CreateParameter("@A_IncludeTrial_BT", DbType.Boolean, 0)
                End If

                BLLDF.ExecuteStoredProcedureData(1, sName, parameter)

            Else
                CreateAppendBookings(nOption, sBookDate, sGroup, sVouchDate, sValue, bTrialFlag)
            End If

        Catch exc As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Runs the checks in order and stops at the first failure, which leaves the default False.
    ''' ValidateDates must come before ValidateBookDate, because ValidateBookDate calls CDate on
    ''' msk0 and would otherwise throw into its Catch without any message.
    ''' </summary>
    Private Function ValidateData() As Boolean

        Try
            If Not ValidateDates() Then Exit Function

            If Not ValidateBookDate() Then Exit Function

            If Not ValidateText() Then Exit Function

            If Not ValidateGroup() Then Exit Function
            ValidateData = True

        Catch exc As Exception

        End Try
    End Function
    Private Function ValidateGroup() As Boolean
        Dim bError As Short

        Try
            ' Negating the Boolean turns True (-1) into 1, so an empty group gives 1. Choosing the
            ' empty first list entry counts as missing, and message 314 is shown.
            bError = -(F.Length(cbo0.Text) = 0)

            If bError Then
                Beep()
                MsgBox(g_Messages.ShowMessage(314), MsgBoxStyle.Exclamation, "")
                cbo0.Focus()
                Exit Function
            End If
            ValidateGroup = True

        Catch exc As Exception

        End Try
    End Function

    Private Function ValidateText() As Boolean
        Dim bError As Short

        Try

            ' An empty text field fails with message 3, and focus returns to txt1.
            bError = -(F.Length(txt1.Text) = 0)

            If bError Then
                Beep()
                MsgBox(g_Messages.ShowMessage(3), MsgBoxStyle.Exclamation, "")
                txt1.Focus()
                Exit Function
            End If

            ValidateText = True

        Catch exc As Exception

        End Try
    End Function

    ''' <summary>
    ''' The booking date must fall between the calendar start plus the locked months and the
    ''' calendar end. The values are compared as OLE automation doubles. For example, with
    ''' g_nActLocked = 3, the earliest accepted date is three months after g_dActCalStart. Only msk0
    ''' is range-checked; a date outside the range shows message 323.
    ''' </summary>
    Private Function ValidateBookDate() As Boolean
        Dim bInRange As Boolean
        Dim dStart As Double
        Dim dEnd As Double
        Dim dDate As Double

        Try
            dDate = CDate(msk0.Text).ToOADate
            If globalVarsGL.g_nActYearCurrent Then 'current year is active
                ' DateAdd with "m" adds whole months, which skips the locked opening months.
                dStart = DateAdd("m", globalVarsGL.g_nActLocked, globalVarsGL.g_dActCalStart).ToOADate 'only unlocked dates possible
                dEnd = globalVarsGL.g_dActCalEnd.ToOADate
            Else 'previous year is active
                dStart = DateAdd("m", globalVarsGL.g_nPrevLocked, globalVarsGL.g_dPrevCalStart).ToOADate 'only unlocked dates possible
                dEnd = globalVarsGL.g_dPrevCalEnd.ToOADate
            End If
            bInRange = (dDate >= dStart And dDate <= dEnd)

            If Not bInRange Then
                Beep()
                MsgBox(g_Messages.ShowMessage(323), MsgBoxStyle.Exclamation, "")
                msk0.Focus()
            End If

            ValidateBookDate = bInRange

        Catch exc As Exception

        End Try
    End Function

    ''' <summary>
    ''' Text equal to lblBlankMask.Text is an empty mask and counts as a bad date too. nFocus
    ''' remembers which field failed so focus can go back to it.
    ''' </summary>
    Private Function ValidateDates() As Boolean
        Dim bError As Integer
        Dim nIndex As Integer
        Dim nFocus As Integer

        Try
            ' The loop stops at the first bad field, so nFocus still holds that field's index when
            ' the message is shown.
            For nIndex = 0 To 1
                nFocus = nIndex
                If CType(Me.Controls("grp0").Controls("msk" & nIndex), _
                                MaskedTextBox).Text <> lblBlankMask.Text Then
                    ' Not IsDate gives -1 for an unparsable text, and negating it gives 1. A valid
                    ' date gives 0.
                    bError = -Not IsDate(CType(Me.Controls("grp0").Controls("msk" & nIndex), _
                                MaskedTextBox).Text)
                Else
                    bError = 1
                End If
                If bError Then Exit For
            Next nIndex
            If bError Then
                Beep()
                MsgBox(g_Messages.ShowMessage(5), MsgBoxStyle.Exclamation, "")
                CType(Me.Controls("grp0").Controls("msk" & nFocus), MaskedTextBox).Focus()
                Exit Function
            End If

            ValidateDates = True

        Catch exc As Exception

        End Try
    End Function

    ''' <summary>
    ''' btn0 previews and btn1 prints. F.GVal's result is kept as a string, so the cases compare
    ''' against "0" and "1".
    ''' </summary>
    Private Sub tsb_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn1.Click, btn0.Click
        Dim sIndex As String

        Try
            If bBusy = False Then
                bBusy = True
                Me.Cursor = Cursors.WaitCursor

                sIndex = F.GVal(CStr(sender.name))

                Select Case sIndex
                    Case CStr(0)
                        PrintItem(True)
                    Case CStr(1)
                        PrintItem(False)
                End Select

                bBusy = False
                Me.Cursor = Cursors.Default
            End If

        Catch exc As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Unlike the combo handlers, this handler also disables cmd1, once the text is cleared.
    ''' </summary>
    Private Sub txt1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt1.TextChanged
        Dim nIndex As Short

        Try
            nIndex = CShort(F.GVal(sender.name))

            If Me.Controls("grp0").Controls("txt" & nIndex).Text <> "" Then
                cmd1.Enabled = True
            Else
                cmd1.Enabled = False
            End If
        Catch exc As Exception

        End Try
    End Sub

    Private Sub msk_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.TextChanged, _
                                                                  msk1.TextChanged
        Try
            ' After Backspace or Delete, the text is written back as typed and the flag is
            ' cleared, so only that one change skips reformatting.
            If bBackKey Then
                CType(sender, MaskedTextBox).Text = CStr(sender.text)
                bBackKey = False
            Else
                ' Every other edit is rewritten through CheckIfDate1_GL as the user types.
                CType(sender, MaskedTextBox).Text = CheckIfDate1_GL(CStr(sender.text))
            End If
            ' Any change to either date makes cmd1 the form's AcceptButton, so Enter triggers the
            ' posting button.
            Me.AcceptButton = Me.cmd1

        Catch exc As Exception

        End Try
    End Sub
End Class
