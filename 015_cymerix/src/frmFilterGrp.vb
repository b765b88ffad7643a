' Collects a group range (txt0, txt1) and a booking date (msk0). After confirmation and
' validation, it either deletes the MLG005T rows for that date and voucher range or passes the
' range and date to TransferTrial, as chkWhatRoutine decides. cmd_Click drives the flow: a Yes/No
' prompt, then ValidateData (date window first, then range order), then one more confirmation
' inside the chosen routine. The text and masked boxes share bSelect, which Leave clears, so the
' first click after entering a box can select its content. The OK button's enabled state is
' recomputed by whichever box changed last.
Option Compare Text
Option Strict Off
Option Explicit On
Imports inntact.DataAccess
#Region "frmFiltergrp"
Public Class frmFilterGrp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Re-entry guard for cmd_Click: it is set before the modal prompts and cleared at the end, so
    ''' a click arriving while a run is in progress is ignored.
    ''' </summary>
    Private bBusy As Boolean
    Private dFromDate As Date
    Private dToDate As Date
    ''' <summary>
    ''' Table that CreateDeleteMLG005TSQL deletes from.
    ''' </summary>
    Private m_sTable As String = "MLG005T"
    ''' <summary>
    ''' Kind and index of the text box that last got focus. txt_GotFocus reads them before
    ''' overwriting them, and msk0 never updates them, so txt0 then msk0 then txt1 still counts as
    ''' moving from txt0 to txt1.
    ''' </summary>
    Private sLastObject As String
    Private nLastIndex As Short
    ''' <summary>
    ''' Set by Backspace or Delete in msk_KeyDown and consumed by the next msk_TextChanged, which
    ''' then skips date reformatting once.
    ''' </summary>
    Private bBackKey As Boolean

    Private Sub cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click, cmd1.Click
        Dim Index As Short
        Try
            Index = F.GVal(sender.name)
            If bBusy Then
                Exit Sub
            End If
            bBusy = True
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            Select Case Index
                Case 0 'OK
                    Dim l_Return As Short
                    Dim nWhatButton As Short
                    ' 4 + 32 + 256 is YesNo plus the question icon plus DefaultButton2, so
                    ' pressing Enter answers No.
                    nWhatButton = 4 + 32 + 256
                    Beep()
                    l_Return = MsgBox(g_Messages.ShowMessage(295), nWhatButton, CType(globalvars, ixleNia.innVersions).g_sAppTitle)
                    If l_Return = MsgBoxResult.Yes Then ' YES
                        ' On failure ValidateData has already shown its message and moved focus,
                        ' so nothing else happens here when it returns False.
                        If ValidateData() Then 'OK - Validierung der Inputs
                            If chkWhatRoutine.Checked Then
                                ' Messages returns -1 only on Yes, so any other answer leaves the
                                ' table untouched; the delete path keeps the form open afterwards.
                                If Messages(294) <> 0 Then
                                    CreateDeleteMLG005TSQL()
                                End If
                            Else
                                ' BookToGL asks message 295 a second time before transferring, and
                                ' closes the form only when the transfer returns.
                                BookToGL()
                            End If
                        End If
                    End If
                Case 1 'Cancel
                    Me.Close()
            End Select
            Me.Cursor = System.Windows.Forms.Cursors.Default
            bBusy = False
        Catch ex As Exception
        End Try
    End Sub
    Private Sub BookToGL()
        Try
            Dim dDateBooking As Date
            Dim sGroupFrom As String
            Dim sGroupTo As String
            Dim Version As String = "07.00.00.000M24"
            If Messages(295) <> 0 Then

                'Transfer mit Filterwerten starten
                sGroupFrom = Trim(txt0.Text)
                sGroupTo = Trim(txt1.Text)
                ' CDate uses the current culture; ValidateData has already confirmed that msk0
                ' holds a date inside the open period.
                dDateBooking = CDate(msk0.Text)
                TransferTrial(sGroupFrom, sGroupTo, dDateBooking, True)
                ' Close is reached only if TransferTrial returns without throwing; an exception is
                ' swallowed and the dialog stays open.
                Me.Close()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub CreateDeleteMLG005TSQL()
        Dim nTest As Short
        Dim sDate As String

        Try
            'Datum wird leider nur in US-Zahlenformat im SQL-String akzeptiert 
            If g_nDatabaseType = 1 Then
                ' The backslash keeps a literal slash whatever the culture's date separator is, so
                ' the fifth of March becomes 03/05/ plus the four-digit year. Database type 1 gets
                ' the value in single quotes, any other type in # delimiters.
                sDate = "'" & Format(CDate(msk0.Text), "MM\/dd\/yyyy") & "'"
            Else
                sDate = "#" & Format(CDate(msk0.Text), "MM\/dd\/yyyy") & "#"
            End If
            'Lösch-Where-Array bauen
            nTest = 0
            ' arrWhere is rebuilt on every call: entry 0 is the booking-date equality, and voucher
            ' bounds are appended after it.
            ReDim arrWhere(nTest)
            arrWhere(nTest).Name = "BkgEntryDate"
            arrWhere(nTest).Value = " = " & sDate

            ' Both boxes filled gives an inclusive range, so 100 and 200 yield BkgEntryDate =
            ' date, Bkgvoucher >= 100, Bkgvoucher <= 200. One filled box gives a single open-ended
            ' bound. With both empty, only the date condition is passed.
            If F.Length(txt0.Text) > 0 Or F.Length(txt1.Text) > 0 Then
                If F.Length(txt0.Text) > 0 And F.Length(txt1.Text) > 0 Then
                    nTest = nTest + 1
                    ReDim Preserve arrWhere(nTest)
                    arrWhere(nTest).Name = "Bkgvoucher"
                    arrWhere(nTest).Value = " >= " & VoucherLiteral(txt0.Text)
                    nTest = nTest + 1
                    ReDim Preserve arrWhere(nTest)
                    arrWhere(nTest).Name = "Bkgvoucher"
                    arrWhere(nTest).Value = " <= " & VoucherLiteral(txt1.Text)
                Else
                    If F.Length(txt0.Text) > 0 Then
                        nTest = nTest + 1
                        ReDim Preserve arrWhere(nTest)
                        arrWhere(nTest).Name = "Bkgvoucher"
                        arrWhere(nTest).Value = " >= " & VoucherLiteral(txt0.Text)
                    Else
                        nTest = nTest + 1
                        ReDim Preserve arrWhere(nTest)
                        arrWhere(nTest).Name = "Bkgvoucher"
                        arrWhere(nTest).Value = " <= " & VoucherLiteral(txt1.Text)
                    End If
                End If
            End If
            ' Reached only when every VoucherLiteral call parsed. A text group that passed
            ' ValidateText throws FormatException first, lands in the Catch below, and DeleteData
            ' is never called.
            BLLDF.DeleteData(1, m_sTable, arrWhere)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "")
        End Try
    End Sub
    ''' <summary>
    ''' Parses the trimmed text as an invariant-culture integer and returns its canonical form, so "
    ''' 007 " becomes 7 and -3 stays -3. Anything else, including a value outside Long, throws
    ''' FormatException instead of being concatenated into the condition.
    ''' </summary>
    Private Function VoucherLiteral(ByVal sValue As String) As String
        Dim nValue As Long
        If Not Long.TryParse(Trim(sValue), System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture, nValue) Then
            Throw New FormatException()
        End If
        Return nValue.ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function
    ''' <summary>
    ''' Shows message nWhat as a Yes/No box defaulting to No. Returns -1 for Yes, and the Integer
    ''' default 0 for No or when showing the message throws.
    ''' </summary>
    Private Function Messages(ByVal nWhat As Integer) As Integer
        Dim Response As Object
        Try
            Beep()
            Response = MsgBox(g_Messages.ShowMessage(nWhat), MsgBoxStyle.Exclamation + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo, "")
            If Response <> MsgBoxResult.Yes Then   ' User chose No.
                Exit Function
            Else   ' User chose Yes.
                Messages = -1
            End If

        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Returns True only when both checks pass. The date is checked first, so a bad date is
    ''' reported before the group range is looked at; an exception leaves the default False.
    ''' </summary>
    Private Function ValidateData() As Boolean
        Try
            If ValidateDate() = False Then
                Exit Function
            End If
            If ValidateText() = False Then
                Exit Function
            End If
            ValidateData = True
        Catch ex As Exception

        End Try
    End Function
    Private Function ValidateText() As Boolean
        Dim sMsg As String
        Dim nFrom As Long
        Dim nTo As Long
        Dim bNumeric As Boolean

        Try
            ' Two integer groups are compared as numbers, so "9" to "10" passes. Otherwise this is
            ' a text comparison under Option Compare Text, and a filled from with an empty to is
            ' rejected.
            bNumeric = Long.TryParse(Trim(txt0.Text), System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture, nFrom) AndAlso Long.TryParse(Trim(txt1.Text), System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture, nTo)
            ' For example, 10 to 9 fails numerically, and "b" to "A" fails as text because case is
            ' ignored.
            If (bNumeric AndAlso nFrom > nTo) OrElse (Not bNumeric AndAlso txt0.Text > txt1.Text) Then
                Beep()
                sMsg = g_Messages.ShowMessage(346)
                MsgBox(sMsg, MsgBoxStyle.Exclamation, "") 'no FROMGroup
                txt0.Focus()
                Exit Function
            End If
            ValidateText = True
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Rejects an untouched mask, then non-dates, then dates outside the open window. Each failure
    ''' beeps, shows a message, refocuses msk0 and returns False.
    ''' </summary>
    Private Function ValidateDate() As Boolean
        Dim bOK As Boolean
        Dim dTest As Double
        Dim dFrom As Double
        Dim dTo As Double
        Dim sMsg As String
        Try
            ' lblBlankMask holds the empty mask's text set in InitMasks, so equality means nothing
            ' was typed.
            If msk0.Text = lblBlankMask.Text Then
                Beep()
                MsgBox(g_Messages.ShowMessage(5))
                msk0.Focus()
                Exit Function
            End If
            'Erst überprüfen ob es ein gültiges Datum ist
            If Not IsDate(msk0.Text) Then 'das if steht vor dieser Funktionim Forteil
                Beep()
                MsgBox(g_Messages.ShowMessage(5))
                msk0.Focus()
                Exit Function
            End If
            dTest = CDate(msk0.Text).ToOADate()
            'Gültigkeit (Range) 
            If globalVarsGL.g_nActYearCurrent Then
                ' The window opens the locked number of months after the calendar start and ends
                ' at the calendar end, both inclusive. For example, a start on the first of
                ' January with 3 locked months makes the first of April the earliest accepted
                ' date. The flag picks current-year or previous-year values.
                dFrom = DateAdd("m", globalVarsGL.g_nActLocked, globalVarsGL.g_dActCalStart).ToOADate()
                dTo = globalVarsGL.g_dActCalEnd.ToOADate()
            Else
                dFrom = DateAdd("m", globalVarsGL.g_nPrevLocked, globalVarsGL.g_dPrevCalStart).ToOADate()
                dTo = globalVarsGL.g_dPrevCalEnd.ToOADate()
            End If
            sMsg = g_Messages.ShowMessage(323)
            bOK = (dTest >= dFrom And dTest <= dTo)
            If Not bOK Then
                Beep()
                MsgBox(sMsg, MsgBoxStyle.Exclamation, "")
                msk0.Focus()
            End If
            ValidateDate = bOK
        Catch ex As Exception
        End Try
    End Function


    ''' <summary>
    ''' Selects the whole text on a click only while bSelect is False and nothing is selected.
    ''' Setting bSelect then lets later clicks place the caret normally until txt_Leave clears it.
    ''' </summary>
    Private Sub txt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt0.Click, txt1.Click
        Dim txt As System.Windows.Forms.TextBox = sender
        Dim strToTest As String

        Try
            If bSelect = False Then  'Nach tabmovement
                'erst mal den Text holen
                strToTest = txt.SelectedText()
                If strToTest.Trim.Length = 0 Then
                    txt.SelectAll()
                    bSelect = True
                    Exit Sub
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txt_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt0.GotFocus, txt1.GotFocus
        Dim index As Short = F.GVal(sender.name)
        Dim sPrevious As String

        Try
            If sLastObject = "text" Then
                Select Case index

                    Case 1
                        ' Moving from txt0 into an empty txt1 copies txt0's text across, so a
                        ' single group needs only one entry; a filled txt1 is left alone. Both
                        ' boxes are found by name inside grp0.
                        If index = (nLastIndex + 1) Then
                            If F.Length(Controls("grp0").Controls("txt" & index).Text) = 0 Then
                                sPrevious = Controls("grp0").Controls("txt" & nLastIndex).Text
                                If F.Length(sPrevious) > 0 Then
                                    Controls("grp0").Controls("txt" & index).Text = sPrevious
                                End If
                            End If
                        End If

                End Select
            End If
            ' SelectAll has its own Try, so a failure there still lets the focus bookkeeping below
            ' run.
            Try
                CType(sender, System.Windows.Forms.TextBox).SelectAll()
            Catch ex As Exception

            End Try
            sLastObject = "text"
            nLastIndex = index
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txt0_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt0.KeyPress
        Try
            ' Untagged boxes and control characters (codes below 32, such as Backspace) keep their
            ' key; otherwise the key is replaced by what F.EditKeyPressControl returns.
            If F.Length(sender.Tag) <= 0 Or Asc(e.KeyChar) < 32 Then
                Exit Sub
            End If
            e.KeyChar = F.EditKeyPressControl(sender, e.KeyChar)

        Catch ex As Exception

        End Try
    End Sub
    Private Sub LookUpDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lkp0.Click
        Dim l_LookUp As String

        l_LookUp = CType(sender, System.Windows.Forms.Button).Name
        Select Case l_LookUp
            Case "lkp0"
                DateLookup(msk0)
                msk0.Focus()
        End Select
    End Sub
    ''' <summary>
    ''' Same first-click select-all as txt_Click, sharing bSelect, which msk_Leave clears.
    ''' </summary>
    Private Sub msk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msk0.Click
        Dim msk As System.Windows.Forms.MaskedTextBox = sender
        Dim strToTest As String

        Try
            If bSelect = False Then  'Nach tabmovement
                'erst mal den Text holen
                strToTest = msk.SelectedText()
                If strToTest.Trim.Length = 0 Then
                    msk.SelectAll()
                    bSelect = True
                    Exit Sub
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub msk_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msk0.GotFocus
        Try
            CType(sender, System.Windows.Forms.MaskedTextBox).SelectAll()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub msk_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles msk0.KeyDown
        Try

            ' F4 opens the same lookup as lkp0. Backspace and Delete mark the coming text change
            ' as a deletion, so msk_TextChanged does not reformat it.
            Select Case e.KeyCode
                Case System.Windows.Forms.Keys.F4 ' F4
                    DateLookup(msk0)
                    msk0.Focus()
                Case System.Windows.Forms.Keys.Back 'Backspace
                    bBackKey = True
                Case System.Windows.Forms.Keys.Delete 'Delete
                    bBackKey = True
            End Select
        Catch ex As Exception

        End Try
    End Sub

    Private Sub msk_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.Leave
        Try
            bSelect = False
        Catch ex As Exception

        End Try
    End Sub

    Private Sub msk_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.LostFocus
        Dim index As Short
        Dim sKey As String
        Dim sOrg As String
        Try
            ' index is never assigned and keeps its default 0, so the Case 0 branch always runs.
            Select Case index
                Case 0
                    sOrg = Trim(msk0.Text)
                    If F.Length(sOrg) <> 0 Then
                        ' The normalized text is written back only if it passes
                        ' g_DateFunctions.CheckIfDate and differs from the typed text; otherwise
                        ' the user's input stays.
                        sKey = CheckIfDate1_GL(sOrg)
                        If g_DateFunctions.CheckIfDate(sKey) Then
                            If sOrg <> sKey Then
                                msk0.Text = sKey
                            End If
                        End If
                    End If
            End Select
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmFilterGrp_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try
            Me.Cursor = System.Windows.Forms.Cursors.Default
            ' Under Option Strict Off, an unset Tag compares equal to an empty string, so either
            ' one sends focus to txt0.
            If Me.Tag = "" Then
                txt0.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmFilterGrp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            If globalvars.g_bLngFileOK Then
                ShowLabelsGL(Me)
            End If
            InitMasks()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub InitMasks()
        Try
            ' The mask must be set before its display text is read, because lblBlankMask keeps
            ' that empty-mask text as the "nothing entered" reference for ValidateDate and
            ' msk_TextChanged.
            msk0.Mask = GetDateMask()
            lblBlankMask.Text = msk0.Text
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.Leave, txt1.Leave
        Try
            ' Clearing bSelect re-arms the first-click select-all for the next visit.
            bSelect = False
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txt0_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.TextChanged, txt1.TextChanged
        Dim index As Short

        Try
            index = F.GVal(sender.name)
            ' Only the box that changed decides: clearing txt1 disables OK even if txt0 is filled,
            ' and the date box's handler can flip it again later.
            If grp0.Controls("txt" & CStr(index)).Text <> "" Then
                cmd0.Enabled = True
            Else
                cmd0.Enabled = False
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub msk_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.TextChanged
        Dim index As Short

        Try
            index = F.GVal(sender.name)
            ' After Backspace or Delete, the text is assigned to itself and the flag cleared, so
            ' that single change skips CheckIfDate1_GL; any other change is reformatted by it.
            If bBackKey Then
                CType(sender, System.Windows.Forms.MaskedTextBox).Text = sender.text
                bBackKey = False
            Else
                CType(sender, System.Windows.Forms.MaskedTextBox).Text = CheckIfDate1_GL(sender.text)
            End If
            ' OK is enabled whenever the mask differs from its blank text, whatever the group
            ' boxes hold.
            If grp0.Controls("msk" & CStr(index)).Text <> lblBlankMask.Text Then
                cmd0.Enabled = True
            Else
                cmd0.Enabled = False
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
#End Region
