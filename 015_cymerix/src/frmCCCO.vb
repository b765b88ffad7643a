''' <summary>
''' Lets the user choose a cost center code (txt0) and a cost object code (txt1) for one main
''' account, held in m_CCClass. A caller may assign CostInfo, calls one of the ShowFormInfo
''' functions to fill, enable and lock the fields from that object, then shows the form and reads
''' IsValid and CostInfo afterwards. A code can be typed, or picked from frmCostCenters or
''' frmCostObjects through the lookup buttons or F4. Each code goes to ShowCCCOAccountAR, whose
''' Boolean result decides whether it is accepted. OK runs ValidateText and then SaveData, and the
''' shared bBusy flag stops handlers from re-entering while a command or lookup is running.
''' </summary>
Public Class frmCCCO

    ''' <summary>
    ''' Re-entrancy guard shared by cmd1_Click, ShowLookUp and txt0_LostFocus. A modal lookup or
    ''' Close moves focus, and without the guard LostFocus would start a second lookup in the middle
    ''' of the first.
    ''' </summary>
    Private bBusy As Boolean
    Private lUser As Long

    Private Const NUM_COMMAND As Integer = 2
    Private Const NUM_LABELS As Integer = 3

    ''' <summary>
    ''' Holds the account settings being edited. It starts as g_CCCO unless a caller assigns
    ''' CostInfo before calling a ShowFormInfo function, and SaveData writes the chosen codes into
    ''' it.
    ''' </summary>
    Private m_CCClass As CCCOClass.mivelorCCCO = g_CCCO
    ''' <summary>
    ''' Becomes True only when OK passes both ValidateData and SaveData. ShowFormInfo resets it, so
    ''' a form closed by Cancel or Escape reports False.
    ''' </summary>
    Private m_bValidFlag As Boolean

    Public Property CostInfo() As CCCOClass.mivelorCCCO
        Get
            Return m_CCClass
        End Get
        Set(ByVal value As CCCOClass.mivelorCCCO)
            m_CCClass = value
        End Set
    End Property

    Public ReadOnly Property IsValid()
        Get
            Return (m_bValidFlag)
        End Get
    End Property


    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub frmCCCO_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmCCCO_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try

        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmCCCOAR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Try
            ' Escape acts as Cancel: it closes without saving, so IsValid stays False.
            If e.KeyCode = Windows.Forms.Keys.Escape Then
                Me.Close()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmCCCO_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ' Captions are replaced only when the language file loaded correctly.
            If globalvars.g_bLngFileOK = True Then ShowLabelsGL(Me)

        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmd1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                Handles cmd0.Click, cmd1.Click
        Dim cName As Object

        Try
            If bBusy = True Then Exit Sub
            bBusy = True
            Cursor = Cursors.WaitCursor
            ' Both buttons share this handler and are told apart by control name.
            cName = sender.name

            Select Case cName
                Case "cmd0" : Me.Close()
                ' The flag and Close sit inside the nested single-line Ifs, so they run only when
                ' both calls succeed. A failed check leaves the form open, with ValidateText's
                ' message already shown.
                Case "cmd1" : If ValidateData() = True Then If SaveData() = True Then m_bValidFlag = True : Me.Close()
            End Select

ExitHere:
            ' This is also reached after Close, so the busy flag is released in that case too.
            bBusy = False
            Exit Sub

        Catch ex As System.Exception
        Finally
            ' Finally restores the cursor on every path, including early exits.
            Cursor = Cursors.Default
        End Try

    End Sub

    Private Function SaveData() As Boolean
        Try
            ' Codes are stored trimmed. A blank code is saved as blank when its field was not
            ' required.
            m_CCClass.CCAccount = Trim(txt0.Text)
            m_CCClass.COAccount = Trim(txt1.Text)

            Return True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when ValidateText passes. A failure or an exception leaves the Function's
    ''' default result, False.
    ''' </summary>
    Private Function ValidateData() As Boolean

        Try
            If ValidateText() = False Then Exit Function
            Return True
        Catch ex As Exception
        End Try

    End Function

    Private Function ValidateText() As Boolean

        ' bResult means "this field failed". C remembers which textbox gets focus when the message
        ' is shown.
        Dim X As Integer, C As Integer, bResult As Boolean
        Dim sMsg As String = String.Empty, sTxt As String

        Try

            ' Checks txt0 and then txt1, and stops at the first failing field.
            For X = 0 To 1
                sTxt = Trim(Me.Controls("txt" & X).Text)
                C = X
                With m_CCClass
                    Select Case X
                        ' The single-line If sets bResult only when the code is required;
                        ' otherwise it keeps False. The message is chosen on every pass, so sMsg
                        ' always belongs to the field just checked. A non-empty code must also
                        ' pass ShowCCCOAccountAR with mode 0. Example: CCRequired is True and txt0
                        ' is blank, so bResult is True at X=0 and the loop exits with C=0. Message
                        ' nBase+3 is shown, txt0 gets focus, and the function returns False.
                        Case 0 : If .CCRequired = True Then bResult = (F.Length(sTxt) = 0)
                            sMsg = g_Messages.ShowMessage(CType(globalvars, ixleNia.innConstants).nBase + 3)
                            If bResult = False And F.Length(sTxt) > 0 Then _
                                bResult = Not ShowCCCOAccountAR(sTxt, 0, Me, X, X, 5)
                        Case 1 : If .CORequired = True Then bResult = (F.Length(sTxt) = 0)
                            sMsg = g_Messages.ShowMessage(CType(globalvars, ixleNia.innConstants).nBase + 4)
                            If bResult = False And F.Length(sTxt) > 0 Then bResult = Not ShowCCCOAccountAR(sTxt, 0, Me, X, X, 6)
                        Case Else : bResult = False
                    End Select
                End With
                If bResult = True Then Exit For
            Next X
            If bResult = True Then Beep() : MsgBox(sMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "") : Me.Controls("txt" & C).Focus()
            ' Compares the Boolean with 0, so the result is True only when no field failed; this
            ' turns the error flag into a success result.
            Return bResult = 0

        Catch ex As Exception
        End Try

    End Function

    Private Sub lkp0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lkp0.Click, lkp1.Click
        ' The index comes from F.GVal on the button's name; only 0 to 2 go on.
        Dim Index As Integer = F.GVal(sender.name)

        Try
            Select Case Index
                Case 0, 1, 2
                Case Else : Exit Sub
            End Select
            ShowLookUp(Index)
            ' Focus returns to the field after the dialog, so GotFocus selects its text.
            Me.Controls("txt" & Index).Focus()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Passes the current trimmed code through lblOption.Tag, checks chkLoad and shows the dialog
    ''' modally. The chosen code is read back from the dialog's Tag. A non-empty choice goes to
    ''' ShowCCCOAccountAR with -1 and with 5 for cost centers or 6 for cost objects; a blank choice
    ''' leaves the field as it was.
    ''' </summary>
    Private Sub ShowLookUp(ByVal Index As Integer)
        Dim sTxt As String
        Dim bResult As Boolean

        Try
            ' bBusy is set before the dialog opens, so the LostFocus fired when the dialog takes
            ' focus exits at once.
            If bBusy = True Then Exit Sub
            Cursor = Cursors.WaitCursor
            bBusy = True
            Select Case Index
                Case 0
                    sTxt = Trim(Me.Controls("txt" & Index).Text)
                    frmCostCenters.lblOption.Tag = sTxt
                    frmCostCenters.chkLoad.Checked = True
                    frmCostCenters.ShowDialog()
                    sTxt = Trim(frmCostCenters.Tag)
                    If F.Length(sTxt) > 0 Then bResult = ShowCCCOAccountAR(sTxt, -1, Me, Index, Index, 5)
                Case 1
                    sTxt = Trim(Me.Controls("txt" & Index).Text)
                    frmCostObjects.lblOption.Tag = sTxt
                    frmCostObjects.chkLoad.Checked = True
                    frmCostObjects.ShowDialog()
                    sTxt = Trim(frmCostObjects.Tag)
                    If F.Length(sTxt) > 0 Then bResult = ShowCCCOAccountAR(sTxt, -1, Me, Index, Index, 6)
            End Select
            bBusy = False
            Exit Sub
        Catch ex As Exception
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub txt0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.Click, txt1.Click
        Try
            ' Selecting the whole text means typing replaces the old code.
            CType(sender, TextBox).Select(0, F.Length(sender.text))
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txt0_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.GotFocus, txt1.GotFocus
        Try
            CType(sender, TextBox).Select(0, F.Length(sender.text))
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txt0_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt0.KeyDown, txt1.KeyDown
        Dim Index As Integer = F.GVal(sender.name)

        Try
            If e.KeyCode = Windows.Forms.Keys.F4 Then
                Select Case Index
                    Case 0, 1
                        ShowLookUp(Index)
                End Select
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txt0_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt0.KeyPress, txt1.KeyPress
        Try
            ' Only textboxes with a non-empty Tag are filtered. Control characters such as
            ' Backspace (8) or Enter (13) pass through untouched.
            If F.Length(sender.Tag) <= 0 Or Asc(e.KeyChar) < 32 Then Exit Sub

            ' The character returned by F.EditKeyPressControl replaces the typed one.
            e.KeyChar = F.EditKeyPressControl(sender, e.KeyChar)

        Catch ex As Exception
        End Try
    End Sub

    Private Sub txt0_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt0.LostFocus, txt1.LostFocus
        Dim Index As Integer = F.GVal(sender.name)
        Dim nIndex As Integer, sTxt As String
        Dim bResult As Boolean

        Try
            ' Skips the check while a command or lookup is running.
            If bBusy = True Then Exit Sub

            Select Case Index
                Case 0, 1
                    bBusy = True
                    sTxt = Trim(Me.Controls("txt" & Index).Text)
                    Select Case Index
                        Case 0, 1
                            nIndex = Index
                            ' The lkpInfo Tag works as a change marker: TextChanged stores "-1"
                            ' and this handler clears it after the lookup. Leaving a field that
                            ' was not edited does not repeat the lookup.
                            If F.GVal(Me.Controls("lkpInfo" & nIndex).Tag) = True Then
                                Cursor = Cursors.WaitCursor
                                ' 5 + Index gives the same numbers as ShowLookUp: 5 for txt0 and 6
                                ' for txt1.
                                bResult = ShowCCCOAccountAR(sTxt, -1, Me, Index, Index, 5 + Index)
                                Me.Controls("lkpInfo" & nIndex).Tag = ""
                            End If
                    End Select
                    bBusy = False
            End Select
            Exit Sub
        Catch ex As Exception
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub txt0_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.TextChanged, txt1.TextChanged
        Dim Index As Integer = F.GVal(sender.name)

        Try
            ' Any edit enables OK. ShowFormInfo and ClearForm disable it again after their own
            ' text changes.
            cmd1.Enabled = True
            Select Case Index
                Case 0, 1
                    ' Clears the old description and sets the change marker, so LostFocus
                    ' re-checks the edited code.
                    Me.Controls("lkpinfo" & Index).Text = "" : Me.Controls("lkpinfo" & Index).Tag = "-1"
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fills the form from m_CCClass. A field that is not allowed is disabled; otherwise its stored
    ''' code is loaded. A fixed code becomes read-only and its lookup button is disabled. Call this
    ''' before the form is shown.
    ''' </summary>
    Public Function ShowFormInfo() As Boolean

        Dim bResult As Boolean

        Try

            ' Reset so a previous successful OK is not reported again.
            m_bValidFlag = False

            ClearForm()

            lbl1.Text = m_CCClass.MainAccount & " - " & m_CCClass.MainAccountDescription

            If m_CCClass.CCNotAllowed = True Then
                lbl2.Enabled = False
                txt0.Enabled = False
                lkp0.Enabled = False
            End If

            If m_CCClass.CCNotAllowed = False Then
                bResult = ShowCCCOAccountAR(m_CCClass.CCAccount, -1, Me, 0, 0, 5)
                If bResult = False Then
                    txt0.Text = ""
                    ' Clearing the text fired TextChanged, which set the marker to "-1". Resetting
                    ' it stops LostFocus from looking up an empty code.
                    lkpInfo0.Tag = ""
                Else
                    txt0.ReadOnly = m_CCClass.CCFixed
                    lkp0.Enabled = (m_CCClass.CCFixed = False)
                End If
            End If

            If m_CCClass.CONotAllowed = True Then
                lbl3.Enabled = False
                txt1.Enabled = False
                lkp1.Enabled = False
            End If

            If m_CCClass.CONotAllowed = False Then
                bResult = ShowCCCOAccountAR(m_CCClass.COAccount, -1, Me, 1, 1, 6)
                If bResult = False Then
                    txt1.Text = ""
                    lkpInfo1.Tag = ""
                Else
                    txt1.ReadOnly = m_CCClass.COFixed
                    lkp1.Enabled = (m_CCClass.COFixed = False)
                End If
            End If

            ' Loading codes fires TextChanged, which enables OK. Turning it off here keeps OK
            ' unavailable until the user edits a field.
            cmd1.Enabled = False

            Return True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Looks up the main account of g_CCCO in Chart Of Accounts. When a record is found, the
    ''' function goes on only for Kind 4 with Type 3 or 4; otherwise it jumps to ExitHere and
    ''' returns False. If FindADORecord returns False these checks are skipped, and the form shows
    ''' an empty description.
    ''' </summary>
    Public Function ShowFormInfoa(ByVal bUseAccountSet As Boolean) As Boolean
        Dim dvRecords As New DataView
        Dim bResult As Boolean
        Dim nType As Integer
        Dim sAcctDesc As String = String.Empty

        Try

            bResult = FindADORecord(0, 1, dvRecords, "Chart Of Accounts", "Code", g_CCCO.MainAccount, "", False)
            If (bResult = True And (Err.Number = 0 Or Err.Number = 3021)) Then
                ' Example: Kind 4 with Type 2 reaches ExitHere, so the form is not cleared and
                ' False is returned.
                If dvRecords(0).Item("Kind") = 4 Then
                    nType = F.GVal(F.GetFieldContents(dvRecords(0).Item("Type")))
                    If (nType = 3) Or (nType = 4) Then
                        sAcctDesc = F.GetFieldContents(dvRecords(0).Item("Description"))
                    Else
                        GoTo ExitHere
                    End If
                Else
                    GoTo ExitHere
                End If
            End If

            If bUseAccountSet = False Then
                If g_CCCO.MainAccount <> "" Then
                End If

                If g_CCCO.MainAccount <> "" Then
                End If
            End If

            ClearForm()

            lbl1.Text = g_CCCO.MainAccount & " - " & sAcctDesc

            cmd1.Enabled = False
            Return True


ExitHere:


        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Refreshes m_CCClass through SetClassInfo first; if that returns False, the form is left
    ''' untouched and False is returned. When bUseAccountSet is False and the main account is
    ''' non-empty, the cost center code is set to the main account and Valid is set before loading.
    ''' The rest mirrors ShowFormInfo, but m_bValidFlag is not reset here.
    ''' </summary>
    Public Function ShowFormInfoB(ByVal bUseAccountSet As Boolean) As Boolean
        Dim bResult As Boolean

        Try

            m_CCClass.MainAccount = m_CCClass.MainAccount
            bResult = m_CCClass.SetClassInfo

            If bResult = True Then
                If bUseAccountSet = False Then
                    If m_CCClass.MainAccount <> "" Then
                        m_CCClass.CCAccount = m_CCClass.MainAccount : m_CCClass.Valid = True
                    End If

                    If m_CCClass.MainAccount <> "" Then
                        m_CCClass.COAccount = m_CCClass.COAccount : m_CCClass.Valid = True
                    End If
                End If
            Else
                GoTo ExitHere
            End If


            ClearForm()

            lbl1.Text = m_CCClass.MainAccount & " - " & m_CCClass.MainAccountDescription

            If m_CCClass.CCNotAllowed = True Then
                lbl2.Enabled = False
                txt0.Enabled = False
                lkp0.Enabled = False
            End If

            If m_CCClass.CCNotAllowed = False Then
                bResult = ShowCCCOAccountAR(m_CCClass.CCAccount, -1, Me, 0, 0, 5)
                If bResult = False Then
                    txt0.Text = ""
                    lkpInfo0.Tag = ""
                Else
                    txt0.ReadOnly = m_CCClass.CCFixed
                    lkp0.Enabled = (m_CCClass.CCFixed = False)
                End If
            End If

            If m_CCClass.CONotAllowed = True Then
                lbl3.Enabled = False
                txt1.Enabled = False
                lkp1.Enabled = False
            End If

            If Not m_CCClass.CONotAllowed Then
                bResult = ShowCCCOAccountAR(m_CCClass.COAccount, -1, Me, 1, 1, 6)
                If bResult = False Then
                    txt1.Text = ""
                    lkpInfo1.Tag = ""
                Else
                    txt1.ReadOnly = m_CCClass.COFixed
                    lkp1.Enabled = (m_CCClass.COFixed = False)
                End If
            End If

            cmd1.Enabled = False
            Return True

ExitHere:


        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' X runs from 0 to 2, but only indexes 0 and 1 have a textbox and a lookup button. All three
    ''' lkpInfo controls are cleared.
    ''' </summary>
    Private Sub ClearForm()
        Dim X As Integer

        Try

            For X = 0 To 2
                If X < 2 Then
                    ' Clearing the text fires TextChanged, so the Tag and cmd1 resets below must
                    ' follow it.
                    Me.Controls("txt" & X).Text = ""
                    Me.Controls("txt" & X).Enabled = True
                    CType(Me.Controls("txt" & X), TextBox).ReadOnly = False
                    Me.Controls("lkp" & X).Enabled = True
                End If
                Me.Controls("lkpInfo" & X).Text = ""
                Me.Controls("lkpInfo" & X).Tag = ""
            Next X

            cmd1.Enabled = False

        Catch ex As Exception
        End Try

    End Sub

End Class
