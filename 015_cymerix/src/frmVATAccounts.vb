Option Compare Text
Option Explicit On
Public Class frmVATAccounts
    Public m_sVATID As String
    Public m_sTATUS As Short
    Private bBusy As Boolean
    Private Sub frmVATIDDetails_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try

        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmVATAccounts_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' KeyPreview is set, so Escape closes the form even while a list has focus. This path
        ' skips the unsaved-changes prompt that Cancel shows.
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub frmVATIDDetails_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
            ' Like Escape, F12 closes without asking about unsaved changes.
            If e.KeyCode = Keys.F12 Then
                Me.Cursor = Cursors.WaitCursor
                Me.Close()
                Me.Cursor = Cursors.Default
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub frmVATIDDetails_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The caller must set m_sTATUS before the form loads. 0 selects the account tables
            ' MLG001 and MLGAccountsF; any other value selects the VAT code tables MLG004 and
            ' MLGCodesF. Load Default exists only for accounts.
            If m_sTATUS = 0 Then
                Call LoadAvailableAccounts()
                Call LoadUsedAccounts()
                cmd6.Visible = True
            Else
                Call LoadAvailableCodes()
                Call LoadUsedCodes()
                cmd6.Visible = False
            End If

            ' Enable/Disable buttons
            cmd0.Enabled = True
            ' Save starts disabled. Add, Remove, All, None or a non-empty Load Default enable it,
            ' and Cancel reads it as the unsaved-changes flag.
            cmd1.Enabled = False
            ' The loaders select index 0 whenever a list has items, so right after loading these
            ' tests mean "the list is not empty".
            cmd2.Enabled = (lst1.SelectedIndex >= 0)
            cmd3.Enabled = (lst0.SelectedIndex >= 0)
            cmd4.Enabled = (lst1.SelectedIndex >= 0)
            cmd5.Enabled = (lst0.SelectedIndex >= 0)

            ' Translate the form
            If globalvars.g_bLngFileOK Then Call ShowLabelsGL(Me)

        Catch ex As Exception

        End Try
    End Sub

    Private Sub LoadUsedCodes()
        ' Load the codes that are already in the VAT
        Try
            Dim Sqlstring As String
            Dim intCount As Short
            Dim sText As String
            Dim sNr As String
            Dim rsUsedCodes As DataView = Nothing

            ' Clear the list of used codes and reload
            lst0.Items.Clear()

            Sqlstring = "SELECT * FROM MLGCodesF ORDER BY VatCat;"
            rsUsedCodes = BLLDF.ExecuteDataTable(1, Sqlstring).DefaultView

            If rsUsedCodes.Count > 0 Then
                ' intCount is a Short, so a view of more than 32768 rows overflows it and the
                ' Catch leaves the list partly filled.
                For intCount = 0 To rsUsedCodes.Count - 1 ' move through the code records
                    ' Get the values of the needed fields
                    sText = Trim(Format(rsUsedCodes(CInt(intCount))("Vattext").ToString(), "{0}"))
                    ' Then Assemble the code number plus the code text
                    sNr = Trim(Format(rsUsedCodes(CInt(intCount))("VatCat").ToString(), "{0}"))
                    sNr = sNr & vbTab & sText
                    ' Finally add the code number plus the code text to the listbox
                    lst0.Items.Add(sNr)
                Next intCount
            End If

            ' Select the first element in the list
            If lst0.Items.Count > 0 Then lst0.SelectedIndex = 0

        Catch ex As Exception

        End Try
    End Sub
    Private Sub LoadUsedAccounts()
        ' Load the accounts that are already in the VAT
        Try
            Dim Sqlstring As String
            Dim intCount As Short
            Dim sText As String
            Dim sNr As String
            Dim rsUsedAccounts As DataView = Nothing

            ' Clear the list of used accounts and reload
            lst0.Items.Clear()

            Sqlstring = "SELECT * FROM MLGAccountsF ORDER BY Chanum;"
            rsUsedAccounts = BLLDF.ExecuteDataTable(1, Sqlstring).DefaultView

            If rsUsedAccounts.Count > 0 Then
                For intCount = 0 To rsUsedAccounts.Count - 1 ' move through the account records
                    ' Get the values of the needed fields
                    sText = Trim(Format(rsUsedAccounts(CInt(intCount))("Chatext").ToString(), "{0}"))
                    ' Then Assemble the account number plus the account text
                    sNr = Trim(Format(rsUsedAccounts(CInt(intCount))("Chanum").ToString(), "{0}"))
                    sNr = sNr & vbTab & sText
                    ' Finally add the account number plus the account text to the listbox
                    lst0.Items.Add(sNr)
                Next intCount
            End If

            ' Select the first element in the list
            If lst0.Items.Count > 0 Then lst0.SelectedIndex = 0

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Lists every code in MLG004 without excluding used ones. None calls it just before emptying
    ''' lst0.
    ''' </summary>
    Private Sub LoadAvailableCodes1()
        ' Load the codes that can be used for this VAT-account used for reporting
        Try
            Dim Sqlstring As String
            Dim intCount As Short
            Dim sText As String
            Dim sNr As String
            Dim rsAvailableCodes As DataView = Nothing

            ' Clear the list of available codes and reload
            lst1.Items.Clear()

            Sqlstring = "SELECT * FROM MLG004 ORDER BY VatCat;"
            rsAvailableCodes = BLLDF.ExecuteDataTable(1, Sqlstring).DefaultView

            If rsAvailableCodes.Count > 0 Then
                For intCount = 0 To rsAvailableCodes.Count - 1 ' move through the account records

                    ' Get the values of the needed fields
                    sText = Trim(Format(rsAvailableCodes(CInt(intCount))("Vattext").ToString(), "{0}"))
                    ' Then Assemble the account number plus the account text
                    sNr = Trim(Format(rsAvailableCodes(CInt(intCount))("VatCat").ToString(), "{0}"))
                    sNr = sNr & vbTab & sText
                    ' Finally add the account number plus the account text to the listbox
                    lst1.Items.Add(sNr)
                Next intCount
            End If

            ' Select the first element in the list
            If lst1.Items.Count > 0 Then lst1.SelectedIndex = 0

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Lists only codes not yet in MLGCodesF. When MLGCodesF has no rows, every code is listed
    ''' without further queries. Otherwise each code costs one lookup against MLGCodesF.
    ''' </summary>
    Private Sub LoadAvailableCodes()
        ' Load the codes that can be used for this VAT-account used for reporting, but only the ones that are not already used!
        Try
            Dim Sqlstring As String
            Dim SqlCheckstring As String
            Dim intCount As Short
            Dim sText As String
            Dim sNr As String
            Dim rsAvailableCodes As DataView = Nothing
            Dim rsExistingCodes As DataView = Nothing
            Dim rsCheckExistingCodes As DataView = Nothing
            Dim bTableOK As Boolean

            ' Clear the list of available codes and reload
            lst1.Items.Clear()

            Sqlstring = "SELECT * FROM MLG004 ORDER BY VatCat;"
            rsAvailableCodes = BLLDF.ExecuteDataTable(1, Sqlstring).DefaultView

            ' Check the existance of MLGCodesF!!!
            If rsAvailableCodes.Count > 0 Then
                ' For each record, check if the current code is already used in the table MLGCodesF !!!
                bTableOK = FindADORecord(0, 1, rsCheckExistingCodes, "MLGCodesF", "", "", "", False)
                For intCount = 0 To rsAvailableCodes.Count - 1
                    If rsCheckExistingCodes.Count > 0 Then
                        sNr = Trim(Format(rsAvailableCodes(CInt(intCount))("VatCat").ToString(), "{0}"))
                        ' Single quotes in the code are doubled so the value stays inside the SQL
                        ' string literal: 12'A becomes 12''A.
                        SqlCheckstring = "SELECT * FROM MLGCodesF WHERE (VatCat = '" & Replace(sNr, "'", "''") & "')"
                        rsExistingCodes = BLLDF.ExecuteDataTable(1, SqlCheckstring).DefaultView

                        ' If found: don't add it to the list
                        If rsExistingCodes.Count = 0 Then
                            sText = Trim(Format(rsAvailableCodes(CInt(intCount))("Vattext").ToString(), "{0}"))
                            ' Then Assemble the account number plus the account text
                            sNr = Trim(Format(rsAvailableCodes(CInt(intCount))("VatCat").ToString(), "{0}"))
                            sNr = sNr & vbTab & sText
                            lst1.Items.Add(sNr)
                        End If
                    Else
                        sText = Trim(Format(rsAvailableCodes(CInt(intCount))("Vattext").ToString(), "{0}"))
                        ' Then Assemble the account number plus the account text
                        sNr = Trim(Format(rsAvailableCodes(CInt(intCount))("VatCat").ToString(), "{0}"))
                        sNr = sNr & vbTab & sText
                        ' this code is not yet used!
                        lst1.Items.Add(sNr)
                    End If
                Next intCount
            End If
            ' Select the first element in the list
            If lst1.Items.Count > 0 Then lst1.SelectedIndex = 0

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Lists every account in MLG001 without excluding used ones; used by None together with
    ''' clearing lst0.
    ''' </summary>
    Private Sub LoadAvailableAccounts1()
        ' Load the accounts that can be used for this VAT reporting
        Try
            Dim Sqlstring As String 'MLG001
            Dim intCount As Short
            Dim sText As String
            Dim sNr As String
            Dim rsAvailableAccounts As DataView = Nothing

            ' Clear the list of available accounts and reload
            lst1.Items.Clear()

            Sqlstring = "SELECT * FROM MLG001 ORDER BY Chanum;"
            rsAvailableAccounts = BLLDF.ExecuteDataTable(1, Sqlstring).DefaultView

            If rsAvailableAccounts.Count > 0 Then
                For intCount = 0 To rsAvailableAccounts.Count - 1 ' move through the account records

                    ' Get the values of the needed fields
                    sText = Trim(Format(rsAvailableAccounts(CInt(intCount))("Chatext").ToString(), "{0}"))
                    ' Then Assemble the account number plus the account text
                    sNr = Trim(Format(rsAvailableAccounts(CInt(intCount))("Chanum").ToString(), "{0}"))
                    sNr = sNr & vbTab & sText
                    ' Finally add the account number plus the account text to the listbox
                    lst1.Items.Add(sNr)
                Next intCount
            End If
            ' Select the first element in the list
            If lst1.Items.Count > 0 Then lst1.SelectedIndex = 0

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Lists only accounts not yet in MLGAccountsF, with one lookup query per account while that
    ''' table has rows.
    ''' </summary>
    Private Sub LoadAvailableAccounts()
        ' Load the accounts that can be used for this VAT account, but only the ones that are not already used!
        Try
            Dim Sqlstring As String 'MLG001
            Dim SqlCheckstring As String 'MLGAccountsF
            Dim intCount As Short
            Dim sText As String
            Dim sNr As String
            Dim rsAvailableAccounts As DataView = Nothing
            Dim rsExistingAccounts As DataView = Nothing
            Dim rsCheckExistingAccounts As DataView = Nothing
            Dim bTableOK As Boolean

            ' Clear the list of available accounts and reload
            lst1.Items.Clear()

            Sqlstring = "SELECT * FROM MLG001 ORDER BY Chanum;"
            rsAvailableAccounts = BLLDF.ExecuteDataTable(1, Sqlstring).DefaultView

            ' Check the existance of MLGAccountsF!!!
            If rsAvailableAccounts.Count > 0 Then
                ' For each record, check if the current account number is already used in the table MLGAccountsF !!!
                bTableOK = FindADORecord(0, 1, rsCheckExistingAccounts, "MLGAccountsF", "", "", "", False)
                For intCount = 0 To rsAvailableAccounts.Count - 1
                    sNr = Trim(Format(rsAvailableAccounts(CInt(intCount))("Chanum").ToString(), "{0}"))
                    If rsCheckExistingAccounts.Count > 0 Then
                        ' Quotes are doubled as in LoadAvailableCodes, so an account number
                        ' containing ' still forms a closed string literal.
                        SqlCheckstring = "SELECT * FROM MLGAccountsF WHERE (Chanum = '" & Replace(sNr, "'", "''") & "')"

                        rsExistingAccounts = BLLDF.ExecuteDataTable(1, SqlCheckstring).DefaultView

                        ' If found: don't add it to the list
                        If rsExistingAccounts.Count = 0 Then
                            sText = Trim(Format(rsAvailableAccounts(CInt(intCount))("Chatext").ToString(), "{0}"))
                            sNr = Trim(Format(rsAvailableAccounts(CInt(intCount))("Chanum").ToString(), "{0}"))
                            sNr = sNr & vbTab & sText
                            lst1.Items.Add(sNr)
                        End If
                    Else
                        sText = Trim(Format(rsAvailableAccounts(CInt(intCount))("Chatext").ToString(), "{0}"))
                        sNr = Trim(Format(rsAvailableAccounts(CInt(intCount))("Chanum").ToString(), "{0}"))
                        sNr = sNr & vbTab & sText
                        ' this account is not yet used: add it to the list.
                        lst1.Items.Add(sNr)
                    End If
                Next intCount
            End If
            ' Select the first element in the list
            If lst1.Items.Count > 0 Then lst1.SelectedIndex = 0

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' A single click only refreshes the buttons that act on the clicked list.
    ''' </summary>
    Private Sub lst_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst0.Click, lst1.Click
        Try
            Dim Index As String
            Index = F.GVal(sender.name)

            Select Case Index
                Case 0
                    cmd3.Enabled = (lst0.SelectedIndex >= 0)
                    cmd5.Enabled = (lst0.SelectedIndex >= 0)
                Case 1
                    cmd2.Enabled = (lst1.SelectedIndex >= 0)
                    cmd4.Enabled = (lst1.SelectedIndex >= 0)
            End Select

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Double-clicking the used list removes the entry and double-clicking the available list adds
    ''' it. The count checks keep an empty list from being acted on.
    ''' </summary>
    Private Sub lst_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst0.DoubleClick, lst1.DoubleClick
        Try
            Dim Index As Short
            Index = F.GVal(sender.name)
            If bBusy Then Exit Sub
            bBusy = True
            Me.Cursor = Cursors.WaitCursor
            Select Case Index
                Case 0
                    If lst0.Items.Count <> 0 Then
                        Call RemoveVATCode()
                        ' Here the buttons follow the item count rather than the selection, since
                        ' the move always reselects an item while any remain.
                        cmd3.Enabled = (lst0.Items.Count > 0)
                        cmd5.Enabled = (lst0.Items.Count > 0)
                        lst0.Focus()
                    End If
                Case Else
                    If lst1.Items.Count <> 0 Then
                        ' Add a new account to the VAT-Account
                        Call AddVATCode()
                        cmd2.Enabled = (lst1.Items.Count > 0)
                        cmd4.Enabled = (lst1.Items.Count > 0)
                        lst1.Focus()
                    End If
            End Select
            bBusy = False
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            bBusy = False
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Moves the selected entry of lst1 to the end of lst0 and selects it there. The entry is
    ''' appended, not inserted by number, because neither list is sorted.
    ''' </summary>
    Private Sub AddVATCode()
        Dim bOK As Boolean
        Dim lCurrLstElement As Short
        Try
            If lst0.Items.Count <> 0 Then
                bOK = True
            Else
                bOK = True
            End If
            If bOK Then
                Err.Number = 0
                ' Add to the VAT-Account
                lst0.Items.Add(lst1.Text)
                If lst0.SelectedIndex < lst0.Items.Count - 1 Then lst0.SelectedIndex = lst0.Items.Count - 1
                cmd1.Enabled = True
                cmd2.Enabled = True
                cmd3.Enabled = True
            End If
            ' Remove the element from the list with codes which haven't added yet to VAT-Accounts
            lCurrLstElement = CShort(lst1.SelectedIndex)
            lst1.Items.RemoveAt(lst1.SelectedIndex)
            ' The next entry takes the removed one's place, and if the last entry was removed the
            ' previous one is selected. Example: with three items, removing index 2 leaves two and
            ' selects index 1; removing the only item selects -1, which clears the selection.
            If lst1.Items.Count > lCurrLstElement Then
                lst1.SelectedIndex = lCurrLstElement
            Else
                lst1.SelectedIndex = lCurrLstElement - 1
            End If

        Catch ex As Exception

        End Try
    End Sub
    Private Sub cmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd0.Click, cmd1.Click, cmd2.Click, cmd3.Click, cmd4.Click, cmd5.Click, cmd6.Click
        Dim Index As Short
        Dim bOK As Boolean
        Dim bExit As Boolean
        Dim iReturn As Integer
        Try
            Index = F.GVal(sender.name)
            ' bBusy blocks re-entry from a second click while an action runs. lst_DoubleClick
            ' checks the same flag, so a button and a double-click never overlap.
            If bBusy Then Exit Sub
            Me.Cursor = Cursors.WaitCursor
            bBusy = True
            Select Case Index
                Case 0 ' Cancel
                    If cmd1.Enabled Then
                        ' There is still something to save!
                        Beep()
                        ' Yes saves in the current mode and No closes without saving. Any other
                        ' answer keeps the dialog open with Save still enabled.
                        iReturn = MsgBox(g_Messages.ShowMessage(218), MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.Question + MsgBoxStyle.OkCancel, globalvars.g_sAppTitle)
                        Select Case iReturn
                            Case MsgBoxResult.Yes ' YES
                                If m_sTATUS = 0 Then
                                    bOK = SaveSelectedAccounts()
                                Else
                                    bOK = SaveSelectedCodes()
                                End If
                            Case MsgBoxResult.No ' NO
                                bOK = True
                            Case Else
                                bOK = False
                        End Select
                    Else
                        bOK = True
                    End If
                    ' A failed save returns False, which leaves Save enabled so the user can
                    ' retry.
                    cmd1.Enabled = Not (bOK) ' Desactivates Save command button 
                    If bOK Then
                        bExit = g_DataEx.ExitOpenForms("VAT_ID_swiss", m_sVATID, "")
                        ' An empty used list is reported to frmPrintBox8GL by ticking chk1 in
                        ' account mode or chk3 in code mode.
                        If lst0.Items.Count = 0 Then
                            If m_sTATUS = 0 Then
                                frmPrintBox8GL.chk1.Checked = True
                            Else
                                frmPrintBox8GL.chk3.Checked = True
                            End If
                        End If
                        Me.Close()
                    End If
                Case 1
                    If m_sTATUS = 0 Then
                        bOK = SaveSelectedAccounts()
                    Else
                        bOK = SaveSelectedCodes()
                    End If
                    cmd1.Enabled = Not (bOK) ' Desactivates Save command button 
                    If bOK Then
                        bExit = g_DataEx.ExitOpenForms("VAT_ID_swiss", m_sVATID, "")
                        If lst0.Items.Count = 0 Then
                            If m_sTATUS = 0 Then
                                frmPrintBox8GL.chk1.Checked = True
                            Else
                                frmPrintBox8GL.chk3.Checked = True
                            End If
                        End If
                        Me.Close()
                    End If
                    ' Add a new account to the VAT-Account
                Case 2 ' add
                    Call AddVATCode()
                    lst1.Focus()
                    cmd1.Enabled = (lst0.SelectedIndex >= 0)
                    cmd2.Enabled = (lst1.SelectedIndex >= 0)
                    cmd3.Enabled = (lst0.SelectedIndex >= 0)
                    cmd4.Enabled = (lst1.SelectedIndex >= 0)
                    cmd5.Enabled = (lst0.SelectedIndex >= 0)
                Case 3 ' remove
                    Call RemoveVATCode()
                    lst0.Focus()
                    cmd1.Enabled = True
                    cmd2.Enabled = (lst1.SelectedIndex >= 0)
                    cmd3.Enabled = (lst0.SelectedIndex >= 0)
                    cmd4.Enabled = (lst1.SelectedIndex >= 0)
                    cmd5.Enabled = (lst0.SelectedIndex >= 0)
                Case 4 ' add all codes/acocunts
                    If m_sTATUS = 0 Then
                        AddAllVATAccounts()
                    Else
                        AddAllVATCodes()
                    End If
                    ' AddAll has put every master row into lst0, so the available side is emptied
                    ' rather than filtered. With no selection left in lst1, Add and All become
                    ' disabled.
                    lst1.Items.Clear()
                    cmd1.Enabled = True
                    cmd2.Enabled = (lst1.SelectedIndex >= 0)
                    cmd3.Enabled = (lst0.SelectedIndex >= 0)
                    cmd4.Enabled = (lst1.SelectedIndex >= 0)
                    cmd5.Enabled = (lst0.SelectedIndex >= 0)
                Case 5 ' Reload none
                    If m_sTATUS = 0 Then
                        LoadAvailableAccounts1()
                    Else
                        LoadAvailableCodes1()
                    End If
                    ' The available list is refilled with every master row before lst0 is cleared,
                    ' which puts all entries back on the available side.
                    lst0.Items.Clear()
                    cmd1.Enabled = True
                    cmd2.Enabled = True
                    cmd3.Enabled = False
                    cmd4.Enabled = (lst1.SelectedIndex >= 0)
                    cmd5.Enabled = False
                    If lst1.Items.Count > 0 Then lst1.SelectedIndex = 0
                Case 6 ' Load Default accounts
                    ' Load the defaul VATType corresponding Accounts
                    Call LoadDefaultAccounts()
                    ' Save is offered only if Load Default placed at least one entry in the used
                    ' list.
                    cmd1.Enabled = (lst0.Items.Count > 0)
            End Select
            bBusy = False
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            bBusy = False
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Replaces the used list with every row of MLG004. lst0 is cleared first, so no code appears
    ''' twice.
    ''' </summary>
    Private Sub AddAllVATCodes()
        ' Add all accounts to the accountlist
        Try
            Dim Sqlstring As String
            Dim intCount As Short
            Dim sText As String
            Dim sNr As String
            Dim rsAvailableCodes As DataView = Nothing

            ' Clear the list of available codes and reload
            lst0.Items.Clear()

            Sqlstring = "SELECT * FROM MLG004 ORDER BY VatCat;"
            rsAvailableCodes = BLLDF.ExecuteDataTable(1, Sqlstring).DefaultView

            If rsAvailableCodes.Count > 0 Then
                For intCount = 0 To rsAvailableCodes.Count - 1 ' move through the account records
                    ' Get the values of the needed fields
                    sText = Trim(Format(rsAvailableCodes(CInt(intCount))("Vattext").ToString(), "{0}"))
                    ' Then Assemble the account number plus the account text
                    sNr = Trim(Format(rsAvailableCodes(CInt(intCount))("VatCat").ToString(), "{0}"))
                    sNr = sNr & vbTab & sText
                    ' Finally add the account number plus the account text to the listbox
                    lst0.Items.Add(sNr)
                Next intCount
            End If

            ' Select the first element in the list
            If lst0.Items.Count > 0 Then lst0.SelectedIndex = 0

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Replaces the used list with every row of MLG001, clearing it first so no account appears
    ''' twice.
    ''' </summary>
    Private Sub AddAllVATAccounts()
        ' Add all accounts to the accountlist
        Try
            Dim Sqlstring As String
            Dim intCount As Short
            Dim sText As String
            Dim sNr As String
            Dim rsAvailableAccounts As DataView = Nothing

            ' Clear the list of available accounts and reload
            lst0.Items.Clear()

            Sqlstring = "SELECT * FROM MLG001 ORDER BY Chanum;"
            rsAvailableAccounts = BLLDF.ExecuteDataTable(1, Sqlstring).DefaultView

            If rsAvailableAccounts.Count > 0 Then
                For intCount = 0 To rsAvailableAccounts.Count - 1 ' move through the account records
                    ' Get the values of the needed fields
                    sText = Trim(Format(rsAvailableAccounts(CInt(intCount))("Chatext").ToString(), "{0}"))
                    ' Then Assemble the account number plus the account text
                    sNr = Trim(Format(rsAvailableAccounts(CInt(intCount))("Chanum").ToString(), "{0}"))
                    sNr = sNr & vbTab & sText
                    ' Finally add the account number plus the account text to the listbox
                    lst0.Items.Add(sNr)
                Next intCount
            End If

            ' Select the first element in the list
            If lst0.Items.Count > 0 Then lst0.SelectedIndex = 0

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Mirror of AddVATCode: moves the selected entry of lst0 back to the end of lst1, so lst1
    ''' loses its number order until it is reloaded.
    ''' </summary>
    Private Sub RemoveVATCode()
        Dim bOK As Boolean
        Dim lCurrLstElement As Short
        Try
            If lst1.Items.Count <> 0 Then
                bOK = True
            Else
                bOK = True
            End If
            If bOK Then
                Err.Number = 0
                ' Remove from the VAT-Account
                lst1.Items.Add(lst0.Text)
                If lst1.SelectedIndex < lst1.Items.Count - 1 Then lst1.SelectedIndex = lst1.Items.Count - 1
                cmd1.Enabled = True
                cmd2.Enabled = True
                cmd3.Enabled = True
            End If
            ' Remove the element from the list with accounts which haven't added yet to Posting Groups

            lCurrLstElement = CShort(lst0.SelectedIndex)
            lst0.Items.RemoveAt(lst0.SelectedIndex)
            ' Same selection rule as AddVATCode: keep the index if an item still sits there,
            ' otherwise step back one.
            If lst0.Items.Count > lCurrLstElement Then
                lst0.SelectedIndex = lCurrLstElement
            Else
                lst0.SelectedIndex = lCurrLstElement - 1
            End If

        Catch ex As Exception

        End Try
    End Sub
    Private Function SaveSelectedCodes() As Boolean
        Dim rsCode As DataView = Nothing
        Dim intCount As Short
        Dim intListCount As Short
        Dim sCode As String
        Dim sSelect As String
        Dim sText As String
        Dim intPos As Short
        Dim bFound As Boolean
        Dim cCreatT As CreateutField
        Dim sTempTable As String
        Try

            ' Now we first have to clear the temporary table in the database
            ' Delete All codes out of MLGCodesF (saved ones).
            If globalVarsGL.g_sTempTableVATCodes <> "" Then
                ' The temporary table from the previous save is dropped before a new one is
                ' created. Its name is kept in the global so the next save can find and drop it.
                If BLLDF.TableExists(1, globalVarsGL.g_sTempTableVATCodes) Then BLLDF.DeleteTable(1, globalVarsGL.g_sTempTableVATCodes)
            End If

            ' The new name is stored at once, so the next save drops this table even if a later
            ' step here fails.
            sTempTable = CreateTemporaryTable("MLGCodes", 7, "")
            globalVarsGL.g_sTempTableVATCodes = sTempTable
            ' First delete all existent codes for this VAT-Code.
            If g_nDatabaseType = 0 Then
                ' The delete has no WHERE clause, so the whole of MLGCodesF is emptied. After
                ' saving it holds exactly the lst0 entries that still exist in MLG004.
                ' g_nDatabaseType 0 takes the Access DELETE DISTINCTROW form; any other value
                ' takes the SQL Server form.
                sSelect = "DELETE DISTINCTROW " & sTempTable & ".* FROM " & sTempTable & ";"
                BLLDF.ExecuteSQL(1, sSelect)
                sSelect = "DELETE DISTINCTROW MLGCodesF.* FROM MLGCodesF;"
                BLLDF.ExecuteSQL(1, sSelect)
            Else ' For SQLServer
                sSelect = "DELETE " & sTempTable & " From " & sTempTable & " ;"
                BLLDF.ExecuteSQL(1, sSelect)
                sSelect = "DELETE MLGCodesF From MLGCodesF ;"
                BLLDF.ExecuteSQL(1, sSelect)
            End If

            ' intListCount is a Short, so more than 32767 items overflow CShort and the save
            ' returns False.
            intListCount = CShort(lst0.Items.Count)
            If intListCount > 0 Then
                For intCount = 0 To intListCount - 1
                    cCreatT = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                    sCode = lst0.Items(CInt(intCount)).ToString()
                    sText = lst0.Items(CInt(intCount)).ToString()
                    ' Each list item is "number<Tab>text", and the key is everything before the
                    ' tab. For "0100<Tab>Cash" InStr returns 5 and the key is "0100". With no tab,
                    ' or a tab in first position, only the first two characters are taken.
                    intPos = CShort(InStr(sCode, vbTab))
                    If intPos > 1 Then
                        sCode = F.Left(sCode, intPos - 1)
                    Else
                        sCode = F.Left(sCode, 2)
                    End If
                    bFound = FindADORecord(0, 1, rsCode, "MLG004", "VatCat", "::" & sCode, "", False)
                    ' The stored values come from the MLG004 row, not from the list text, so
                    ' Vattext follows the master table. A list entry whose code is no longer in
                    ' MLG004 is skipped without notice.
                    If rsCode.Count <> 0 Then
                        cCreatT.SetSQLFields("VatCat", Format(rsCode(0)("VatCat").ToString(), "{0}"), 1)
                        cCreatT.SetSQLFields("Vattext", Format(rsCode(0)("Vattext").ToString(), "{0}"), 1)

                        ' Datenbank Bearbeiten
                        arrField = cCreatT.GetSQLFields()
                        ' First Write all data into temporary codes table
                        BLLDF.AddData(1, arrField, sTempTable)
                        ' Write all data into codes table
                        BLLDF.AddData(1, arrField, "MLGCodesF")
                        arrField = Nothing
                    End If
                Next intCount
            End If
            ' Only reached when every step ran. Any exception skips this line and the function
            ' returns the Boolean default False, which keeps Save enabled in cmd_Click.
            SaveSelectedCodes = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, globalvars.g_sAppTitle)
        End Try
    End Function
    Private Function SaveSelectedAccounts() As Boolean
        ' For each selected account write a record with the account number and the account text in
        ' MLGAccountsF. This will replace the present accounts that are placed there
        Dim rsAccount As DataView = Nothing
        Dim intCount As Short
        Dim intListCount As Short
        Dim sAcct As String
        Dim sSelect As String
        Dim sText As String
        Dim intPos As Short
        Dim bFound As Boolean
        Dim cCreatT As CreateutField
        Dim sTempTable As String
        Try

            ' Now we first have to clear the temporary table in the database
            ' Delete All accounts out of MLGAccountsF (saved ones).
            If globalVarsGL.g_sTempTableVAT <> "" Then
                If BLLDF.TableExists(1, globalVarsGL.g_sTempTableVAT) Then BLLDF.DeleteTable(1, globalVarsGL.g_sTempTableVAT)
            End If

            sTempTable = CreateTemporaryTable("MLGAccounts", 7, "")
            globalVarsGL.g_sTempTableVAT = sTempTable
            ' First delete all existent accounts for this VAT-Account.
            If g_nDatabaseType = 0 Then
                ' As in SaveSelectedCodes, every row of MLGAccountsF is deleted, so the table ends
                ' up holding only the lst0 entries still found in MLG001.
                sSelect = "DELETE DISTINCTROW " & sTempTable & ".* FROM " & sTempTable & ";"
                BLLDF.ExecuteSQL(1, sSelect)
                sSelect = "DELETE DISTINCTROW MLGAccountsF.* FROM MLGAccountsF;"
                BLLDF.ExecuteSQL(1, sSelect)
            Else ' For SQLServer
                sSelect = "DELETE " & sTempTable & " From " & sTempTable & " ;"
                BLLDF.ExecuteSQL(1, sSelect)
                sSelect = "DELETE MLGAccountsF From MLGAccountsF ;"
                BLLDF.ExecuteSQL(1, sSelect)
            End If

            intListCount = CShort(lst0.Items.Count)
            If intListCount > 0 Then
                For intCount = 0 To intListCount - 1
                    cCreatT = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                    sAcct = lst0.Items(CInt(intCount)).ToString()
                    sText = lst0.Items(CInt(intCount)).ToString()
                    ' Same key parsing as SaveSelectedCodes: for "3000<Tab>Sales" the key is
                    ' "3000". Without a usable tab only the first two characters are kept.
                    intPos = CShort(InStr(sAcct, vbTab))
                    If intPos > 1 Then
                        sAcct = F.Left(sAcct, intPos - 1)
                    Else
                        sAcct = F.Left(sAcct, 2)
                    End If
                    bFound = FindADORecord(0, 1, rsAccount, "MLG001", "Chanum", "::" & sAcct, "", False)
                    ' Chanum and Chatext are taken from MLG001, not from the list text. Entries
                    ' missing from MLG001 are dropped silently.
                    If rsAccount.Count <> 0 Then
                        cCreatT.SetSQLFields("Chanum", Format(rsAccount(0)("Chanum").ToString(), "{0}"), 1)
                        cCreatT.SetSQLFields("Chatext", Format(rsAccount(0)("Chatext").ToString(), "{0}"), 1)

                        ' Datenbank Bearbeiten
                        arrField = cCreatT.GetSQLFields()
                        ' First Write all data into temporary accounts table
                        BLLDF.AddData(1, arrField, sTempTable)
                        ' Write all data into accounts table
                        BLLDF.AddData(1, arrField, "MLGAccountsF")
                        arrField = Nothing
                    End If
                Next intCount
            End If
            ' Reached only without an exception; otherwise the result stays False and Save remains
            ' enabled for a retry.
            SaveSelectedAccounts = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, globalvars.g_sAppTitle)
        End Try
    End Function
    Private Function GetCorrectFormatFromMLG004(ByVal sVat) As String
        ' Check if Number/Name has a record in MLG004
        ' If yes, return the correct formatting of Number
        ' If not, return error and empty string

        Dim rsC As DataView = Nothing
        ' The result stays an empty string when no MLG004 row matches or the lookup throws.
        GetCorrectFormatFromMLG004 = ""
        Try
            Dim bOK As Boolean
            bOK = FindADORecord(0, 1, rsC, "MLG004", "Vatcat", Trim(sVat), "", False)
            Err.Number = 0
            If rsC.Count <> 0 And (Err.Number = 0 Or Err.Number = 3021) Then
                GetCorrectFormatFromMLG004 = Format(rsC(0)("Vatcat").ToString(), "{0}")
            End If
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Rebuilds both lists from MLG001. Accounts with a non-blank Chavatcat go to the used list and
    ''' the rest to the available list. Anything moved by hand before is discarded.
    ''' </summary>
    Private Sub LoadDefaultAccounts()
        ' load all VAT AccountsaccList according to their VATCode
        Dim bHasVAT As Boolean
        Dim rsAcct As DataView = Nothing
        Dim AcctNum As String
        Dim rsVAT As DataView = Nothing
        Dim AcctVAT As String
        Dim Sqlstring As String
        Dim intCount As Short
        Dim sText As String
        Dim sNr As String
        Dim bSelected As Boolean

        bSelected = False

        Try

            ' First find if the account has already VAT
            bHasVAT = frmPrintBox8GL.chk0.Checked

            ' Clear the lsts of selected and available accounts and reload
            lst1.Items.Clear()
            lst0.Items.Clear()

            ' Find the accounts and their VAT in the MLG001 Table
            Sqlstring = "SELECT * FROM MLG001 ORDER BY Chanum;"
            rsAcct = BLLDF.ExecuteDataTable(1, Sqlstring).DefaultView
            If rsAcct.Count > 0 Then
                For intCount = 0 To rsAcct.Count - 1 ' move through the account records
                    ' Get the values of the needed fields
                    AcctNum = Trim(Format(rsAcct(CInt(intCount))("Chanum").ToString(), "{0}"))
                    AcctVAT = Trim(Format(rsAcct(CInt(intCount))("Chavatcat").ToString(), "{0}"))
                    ' A null Chavatcat gives an empty string through ToString, so it is treated
                    ' the same as a blank one.
                    If AcctVAT <> "" Then
                        ' this account has a Vat-code as default
                        ' Then Assemble the account number plus the account text
                        sText = Trim(Format(rsAcct(CInt(intCount))("Chatext").ToString(), "{0}"))
                        sNr = Trim(Format(rsAcct(CInt(intCount))("Chanum").ToString(), "{0}"))

                        sNr = sNr & vbTab & sText
                        ' Finally add the account number plus the account text to the listbox
                        lst0.Items.Add(sNr)
                    Else
                        ' this account can be used by any VAT-code
                        ' Get the values of the needed fields
                        sText = Trim(Format(rsAcct(CInt(intCount))("Chatext").ToString(), "{0}"))
                        ' Then Assemble the account number plus the account text
                        sNr = Trim(Format(rsAcct(CInt(intCount))("Chanum").ToString(), "{0}"))
                        sNr = sNr & vbTab & sText
                        ' Finally add the account number plus the account text to the listbox
                        lst1.Items.Add(sNr)
                    End If
                    AcctNum = ""
                    AcctVAT = ""
                Next intCount
            End If
            ' Select the first element in the list
            If lst0.Items.Count > 0 Then lst0.SelectedIndex = 0
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Splits MLG001 by whether an account was booked in the report period set on frmPrintBox8GL.
    ''' Accounts booked with a VAT code found in MLG004 go to the used list, and all others go to
    ''' the available list.
    ''' </summary>
    Private Sub LoadDefaultAccounts_ForEveryVATCodeinRecording()
        ' load all VAT Accounts according to the VAT Codes inside
        ' the Recording table (between the dates reporting)
        Dim bHasVAT As Boolean
        Dim rsVAT As DataView = Nothing
        Dim rsRecordingVAT As DataView = Nothing
        Dim rsCheck As DataView = Nothing
        Dim AcctNum As String
        Dim RecRef As String
        Dim sSqlstring As String
        Dim sRecording As String
        Dim intCount As Short
        Dim intCheckCount As Short
        Dim sText As String
        Dim sNr As String
        Dim dFirstDate As Date
        Dim dLastDate As Date
        Dim sFirstDate As String
        Dim sLastDate As String
        Dim bSelected As Boolean

        bSelected = False

        Try

            ' First find if the account has already VAT
            bHasVAT = frmPrintBox8GL.chk0.Checked

            ' Find the accounts in the Recording
            If g_nDatabaseType = 1 Then
                ' SQL Server
                If Not bHasVAT Then
                    sRecording = "dbo.MLG005"
                Else
                    ' Create the corresponding table
                    CreateTableMLG005wT()
                    ' CreateTableMLG005wT has to run before the query below reads from
                    ' vw_GL_MLG005wT.
                    sRecording = "dbo.vw_GL_MLG005wT"
                End If
                ' msk0 holds the first and msk1 the last date of the period. CDate throws on text
                ' that is not a date; the Catch absorbs it and both lists stay unchanged.
                sLastDate = CStr(CDate(frmPrintBox8GL.msk1.Text))
                sFirstDate = CStr(CDate(frmPrintBox8GL.msk0.Text))
                ' The backslashes make the slashes literal whatever the current date separator,
                ' giving month/day/year as CONVERT style 101 expects.
                sFirstDate = Format(Date.Parse(sFirstDate), "MM\/dd\/yyyy")
                sLastDate = Format(Date.Parse(sLastDate), "MM\/dd\/yyyy")
                ' Writes the records between the dates in the report in MLG005
                sSqlstring = "SELECT DISTINCT BkgVATCode, BkgVATIncl, MLG004.Vattext, BkgamountDebit, BkgamountCredit, BkgVATBase, MLG004.Vatnumvat, MLG004.Vattype, MLG004.VATKZ, Bkgvoucher, Bkgvouchseq, BkgText, Bkgvoudate, BkgVATPercent , BkgOrigin, " & sRecording & ".[Entered By], BkgVatpUsed, Bkgacctnum FROM " & sRecording & " INNER JOIN MLG004 ON BkgVATCode = MLG004.Vatcat WHERE ("
                ' With VAT on payment the paid date decides the period, otherwise the entry date
                ' does. Between includes both end dates.
                If globalVarsGL.g_bVATonPaymentFlag Then
                    sSqlstring = sSqlstring & "((BkgVATPaidDate) Between CONVERT(DATETIME,'" & sFirstDate & "',101) AND CONVERT(DATETIME,'" & sLastDate & "',101))) "
                Else
                    sSqlstring = sSqlstring & "((Bkgentrydate) Between CONVERT(DATETIME,'" & sFirstDate & "',101) AND CONVERT(DATETIME,'" & sLastDate & "',101))) "
                End If

            Else
                ' Access
                dLastDate = CDate(frmPrintBox8GL.msk1.Text)
                dFirstDate = CDate(frmPrintBox8GL.msk0.Text)

                ' Writes the records between the dates in the report in MLG005
                If Not bHasVAT Then
                    sRecording = "MLG005"
                Else
                    ' CreateTableMLG005wT runs below, still before the query that reads QMLG005wT
                    ' is executed.
                    sRecording = "QMLG005wT"
                    ' Create the corresponding table
                    CreateTableMLG005wT()
                End If
                ' Access date literals are wrapped in # and read as month/day/year.
                sFirstDate = "#" & Format(dFirstDate, "MM\/dd\/yyyy") & "#"
                sLastDate = "#" & Format(dLastDate, "MM\/dd\/yyyy") & "#"
                sSqlstring = "SELECT DISTINCTROW " & sRecording & ".Bkgacctnum FROM " & sRecording & " INNER JOIN MLG004 ON " & sRecording & ".BkgVATCode = MLG004.Vatcat WHERE ("
                If globalVarsGL.g_bVATonPaymentFlag Then
                    sSqlstring = sSqlstring & "((" & sRecording & ".BkgVATPaidDate) Between " & sFirstDate & " And " & sLastDate & ")) "
                Else
                    sSqlstring = sSqlstring & "((" & sRecording & ".Bkgentrydate) Between " & sFirstDate & " And " & sLastDate & ")) "
                End If

            End If
            rsRecordingVAT = BLLDF.ExecuteDataTable(1, sSqlstring).DefaultView
            ' The lists are cleared only when the period has bookings. With none, both lists keep
            ' their current content.
            If rsRecordingVAT.Count > 0 Then

                ' Now find the original accounts for each account
                ' Clear the lsts of selected and available accounts and reload
                lst1.Items.Clear()
                lst0.Items.Clear()

                ' Find the accounts and their VAT in the MLG001 Table
                sSqlstring = "SELECT * FROM MLG001 ORDER BY Chanum;"
                rsVAT = BLLDF.ExecuteDataTable(1, sSqlstring).DefaultView
                If rsVAT.Count > 0 Then
                    For intCount = 0 To rsVAT.Count - 1
                        ' Get the account number from the VAT table
                        AcctNum = Trim(Format(rsVAT(CInt(intCount))("Chanum").ToString(), "{0}"))
                        ' Then cheek if this account number exist in the original recording
                        For intCheckCount = 0 To rsRecordingVAT.Count - 1
                            RecRef = Trim(Format(rsRecordingVAT(CInt(intCheckCount))("Bkgacctnum").ToString(), "{0}"))
                            ' Option Compare Text makes this comparison case-insensitive.
                            If AcctNum = RecRef Then
                                bSelected = True
                                Exit For
                            Else
                                bSelected = False
                            End If
                        Next intCheckCount

                        If bSelected Then
                            ' Found the account, get the values of the needed fields
                            sText = Trim(Format(rsVAT(CInt(intCount))("Chatext").ToString(), "{0}"))

                            ' Then Assemble the account number plus the account text
                            sNr = Trim(Format(rsVAT(CInt(intCount))("Chanum").ToString(), "{0}"))
                            sNr = sNr & vbTab & sText
                            ' Finally add the account number plus the account text to the listbox
                            lst0.Items.Add(sNr)
                        Else
                            ' account is not yet used, so add it to the list
                            ' Get the values of the needed fields
                            sText = Trim(Format(rsVAT(CInt(intCount))("Chatext").ToString(), "{0}"))
                            ' Then Assemble the account number plus the account text
                            sNr = Trim(Format(rsVAT(CInt(intCount))("Chanum").ToString(), "{0}"))
                            sNr = sNr & vbTab & sText
                            ' Finally add the account number plus the account text to the listbox
                            lst1.Items.Add(sNr)
                        End If
                        AcctNum = ""
                        RecRef = ""
                    Next intCount
                End If
            End If
            ' Select the first element in the list
            If lst0.Items.Count > 0 Then lst0.SelectedIndex = 0
        Catch ex As Exception

        End Try
    End Sub
End Class
