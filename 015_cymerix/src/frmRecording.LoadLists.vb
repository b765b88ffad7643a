' Fills the form's list boxes and combo boxes from database tables, switches the form between
' layout modes, and ties the entry text boxes to the matching pick list. Most loaders clear a list
' and its lstSB counterpart, then add the same tab-separated "code, tab, text" rows to both; the
' booking-template loader instead splits its rows between lst6 and lstSB6. When a text box gets
' focus, txt_GotFocus makes one list visible, sets the tab caption, and then calls ShowInlistBox,
' which picks the first visible list and selects the entry that starts with the box's text. State
' shared across calls includes bShownAll, bSelect, sGotFocus and the lists' Tag values. Option
' Compare Text makes every "=" string comparison below case-insensitive, including the FC code
' match and the "DIV" checks. Exceptions are caught and ignored, so a failure partway through
' leaves a list only partly filled.
Option Compare Text
Option Strict Off
Option Explicit On

Imports DevComponents.DotNetBar


Partial Public Class frmRecording
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reloads the account list (lst0 and lstSB0) from MLG001 and filters rows by sFCCode. An empty
    ''' sFCCode together with bAllowFC means "show every active account"; otherwise only accounts
    ''' whose ChaFCCode fits the rules below are shown.
    ''' </summary>
    Private Sub LoadTable(ByVal bAllowFC As Boolean, ByVal sFCCode As String)

        Dim sText As String, drvRow As DataRowView, bDeactivate As Boolean, bAllow As Boolean, dv As New DataView
        Dim I As Integer, sFC As String

        bDeactivate = False

        Try

            ' The show-all mode is remembered in bShownAll, so a second show-all request returns
            ' at once and keeps the list as it is. Any other request resets the flag, so the next
            ' show-all call rebuilds the list.
            If F.Length(sFCCode) = 0 And bAllowFC Then
                If bShownAll Then Exit Sub
                bShownAll = True
            Else : bShownAll = False
            End If

            lst0.Items.Clear()
            lstSB0.Items.Clear()
            ' Rows come back sorted by Chanum. The value returned here is stored in bDeactivate,
            ' but it is overwritten for each row before being read.
            bDeactivate = FindADORecord(0, 1, dv, "MLG001", "", "", "Chanum ASC", False) ' (0,1,..) means get info from attached database.
            If dv.Count > 0 Then
                For I = 0 To dv.Count - 1
                    drvRow = dv.Item(I)
                    Try
                        ' Find if account is deactivated
                        bDeactivate = g_DataFunctions.GetBoolean(drvRow.Item("Deactivate").ToString)
                    Catch Ex As Exception
                        ' A missing or unreadable Deactivate value counts as active, so that row
                        ' still goes through the filter.
                        bDeactivate = False
                    End Try
                    If Not bDeactivate Then
                        bAllow = drvRow.Item("ChaAllowFC")
                        If bAllow Then
                            ' With bFinancialLite set, accounts that allow an FC code are left out
                            ' altogether. Accounts with ChaAllowFC false still reach the Else
                            ' branch below.
                            If Not globalvars.bFinancialLite Then
                                ' Find if account is assigned to FC Code
                                sFC = Format(drvRow.Item("ChaFCCode").ToString, "{0}")
                                ' Example: if sFCCode is "A1", a row with an empty ChaFCCode is
                                ' shown through the third clause (bAllow is True here), a row with
                                ' "a1" is shown through the last clause (the comparison is
                                ' case-insensitive), and a row with "B2" is hidden, because
                                ' bShownAll is False whenever sFCCode is non-empty.
                                If bShownAll Or (F.Length(sFCCode) = 0 And F.Length(sFC) = 0) Or (F.Length(sFCCode) > 0 And F.Length(sFC) = 0 And bAllow) Or (F.Length(sFC) > 0 And F.Length(sFCCode) = 0 And bAllowFC) Or (F.Length(sFCCode) > 0 And F.Length(sFC) > 0 And sFCCode = sFC) Then
                                    ' Show it !
                                    sText = Format(drvRow.Item("Chanum").ToString, "{0}")
                                    ' The account number comes first, before the tab, because
                                    ' ShowInlistBox uses FindString. FindString matches from the
                                    ' start of each item, so typing an account number finds its
                                    ' row.
                                    sText = sText & vbTab & Format(drvRow.Item("Chatext").ToString, "{0}")
                                    lst0.Items.Add(sText)
                                    lstSB0.Items.Add(sText) 'SB
                                End If
                            End If
                        Else
                            ' Find if account is assigned to FC Code
                            sFC = Format(drvRow.Item("ChaFCCode").ToString, "{0}")
                            ' bAllow is False in this branch, so the third clause never holds.
                            ' With sFCCode "A1", only rows whose code equals "A1" are shown. With
                            ' an empty sFCCode and bAllowFC False, only rows with no FC code are
                            ' shown.
                            If bShownAll Or (F.Length(sFCCode) = 0 And F.Length(sFC) = 0) Or (F.Length(sFCCode) > 0 And F.Length(sFC) = 0 And bAllow) Or (F.Length(sFC) > 0 And F.Length(sFCCode) = 0 And bAllowFC) Or (F.Length(sFCCode) > 0 And F.Length(sFC) > 0 And sFCCode = sFC) Then
                                ' Show it !
                                sText = Format(drvRow.Item("Chanum").ToString, "{0}")
                                sText = sText & vbTab & Format(drvRow.Item("Chatext").ToString, "{0}")
                                lst0.Items.Add(sText)
                                lstSB0.Items.Add(sText) 'SB
                            End If
                        End If
                    End If
                    drvRow = Nothing
                Next I
            End If

            lst0.Visible = True
            lstSB0.Visible = True
        Catch ex As Exception

        End Try
    End Sub

    ' ---------------- Show, Full Format or Not
    Private Sub ChangeFormat(ByVal nFull As Integer)

        ' Chooses a layout mode: 2 when nFull is non-zero, otherwise 1 if globalVarsGL.bFCFlag is
        ' set, otherwise 0. Mode 2 matches the empty Case 2 and fails the nShow < 2 test, so it
        ' changes nothing on the form.
        Dim bShow As Boolean, nShow As Short
        Dim hCurrent As Integer, wCurrent As Integer

        Try

            hCurrent = Me.Height : wCurrent = Me.Width
            If nFull <> 0 Then
                nShow = 2
            ElseIf globalVarsGL.bFCFlag Then
                nShow = 1
            Else
                nShow = 0
            End If

            Select Case nShow
                Case 0
                    bShow = False
                    ' bOptimizedFS selects the taller size set. In mode 0 it makes grp3, tabc0 and
                    ' each list 30 pixels taller (for example, list height 189 instead of 159) and
                    ' moves cmd0 and cmd1 down by 38.
                    If bOptimizedFS Then
                        grp3.Height = 230
                        tabc0.Height = 225
                        lst0.Height = 189
                        lst1.Height = 189
                        lst2.Height = 189
                        lst3.Height = 189
                        lst4.Height = 189
                        lst5.Height = 189
                        lst6.Height = 189

                        pnl.Height = 300
                        cmd0.Top = 195
                        cmd1.Top = 195
                    Else
                        grp3.Height = 200
                        tabc0.Height = 195
                        lst0.Height = 159
                        lst1.Height = 159
                        lst2.Height = 159
                        lst3.Height = 159
                        lst4.Height = 159
                        lst5.Height = 159
                        lst6.Height = 159

                        pnl.Height = 262
                        cmd0.Top = 157
                        cmd1.Top = 157
                    End If

                    ' Mode 0 reloads the booking groups, hides the VAT list, and resets cbo1 to
                    ' the company currency, since the currency controls are hidden in this mode.
                    LoadcboTable0()
                    lst3.Visible = False
                    cbo1.Text = globalvars.g_sCompanyCurrency
                Case 1
                    bShow = True
                    ' Mode 1 uses bigger heights than mode 0 (for example, 226 instead of 189 for
                    ' the lists) to make room for the FC fields that become visible below.
                    If bOptimizedFS Then
                        grp3.Height = 272
                        tabc0.Height = 265
                        lst0.Height = 226
                        lst1.Height = 226
                        lst2.Height = 226
                        lst3.Height = 226
                        lst4.Height = 226
                        lst5.Height = 226
                        lst6.Height = 226

                        pnl.Height = 332
                        cmd0.Top = 240
                        cmd1.Top = 240
                    Else
                        grp3.Height = 232
                        tabc0.Height = 225
                        lst0.Height = 186
                        lst1.Height = 186
                        lst2.Height = 186
                        lst3.Height = 186
                        lst4.Height = 186
                        lst5.Height = 186
                        lst6.Height = 186

                        pnl.Height = 292
                        cmd0.Top = 200
                        cmd1.Top = 200
                    End If

                    lst0.Visible = True
                    lst1.Visible = True
                    lst3.Visible = True

                    cbo1.Enabled = True
                Case 2
            End Select

            ' In modes 0 and 1, bShow decides whether the foreign-currency labels, text boxes,
            ' currency combo and cmd12 are visible: hidden in mode 0, shown in mode 1.
            If nShow < 2 Then
                lst0.Visible = True
                lbl6.Visible = bShow
                lbl7.Visible = bShow
                txt7.Visible = bShow
                txt8.Visible = bShow
                cbo1.Visible = bShow
                cmd12.Visible = bShow
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills cbo0 and cbo4 with the GroupCode of each BookingGroups row, after a blank first entry.
    ''' </summary>
    Private Sub LoadcboTable0()

        Dim dv As New DataView
        Dim sText As String, drvRow As DataRowView

        Dim I As Integer, bDeactivate As Boolean

        Try
            cbo0.Items.Clear()
            ' The blank first entry lets the user choose no group, and it keeps index 0 valid even
            ' when the table returns no rows.
            cbo0.Items.Add("")
            cbo4.Items.Clear()
            cbo4.Items.Add("")

            bDeactivate = FindADORecord(0, 1, dv, "BookingGroups", "", "", "", False) ' (0,1,..) means get info from attached database.
            If dv.Count > 0 Then
                For I = 0 To dv.Count - 1
                    drvRow = dv.Item(I)
                    sText = Format(drvRow.Item("GroupCode").ToString, "{0}")
                    cbo0.Items.Add(sText)
                    cbo4.Items.Add(sText)
                    drvRow = Nothing
                Next
                ' After the reload, the text is restored from the combo's Tag (converted
                ' late-bound, since Option Strict is Off), so a stored group survives the refill.
                ' This happens only when at least one row was read.
                If cbo0.Items.Count > 0 Then
                    cbo0.Text = cbo0.Tag
                Else
                    cbo0.SelectedIndex = 0
                End If
                ' add a booking group Booking 15-02-2005
                If cbo4.Items.Count > 0 Then
                    cbo4.Text = cbo4.Tag
                Else
                    cbo4.SelectedIndex = 0
                End If
            End If

        Catch Ex As Exception

        End Try
    End Sub

    ' ----------------
    Private Sub LoadStandardText()
        ' Loads StandardText descriptions, sorted alphabetically, into lst1 and lstSB1.
        Dim dv As New DataView, sql As String, nCount As Short
        Try
            lst1.Items.Clear()
            lstSB1.Items.Clear()

            sql = "SELECT [Description] "
            sql = sql & "FROM [StandardText] "
            sql = sql & "ORDER BY [Description] "
            dv = BLLDF.ExecuteDataTable(1, sql).DefaultView
            If dv.Count > 0 Then
                ' nCount is a Short, so CShort fails with an overflow once there are more than
                ' 32768 rows. The handler below then ends the load with the rows added so far.
                For nCount = 0 To CShort(dv.Count - 1)
                    lst1.Items.Add(dv.Item(nCount)("Description").ToString)
                    lstSB1.Items.Add(dv.Item(nCount)("Description").ToString) 'SB
                Next
            End If
        Catch Ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Splits the BookingTemplates rows between two lists instead of copying them to both.
    ''' </summary>
    Private Sub LoadBookingTemplates()

        Dim dv As New DataView
        Dim sText As String, drvRow As DataRowView

        Dim I As Integer, bDeactivate As Boolean

        Try
            lst6.Items.Clear()
            lstSB6.Items.Clear()

            bDeactivate = FindADORecord(0, 1, dv, "BookingTemplates", "", "", "", False) ' (0,1,..) means get info from attached database.
            If dv.Count > 0 Then
                For I = 0 To dv.Count - 1
                    drvRow = dv.Item(I)
                    ' A template whose debit or credit account is "DIV" (in any letter case) goes
                    ' only to lstSB6. All other templates go only to lst6. Both use the row layout
                    ' Nr, debit, credit, text, separated by tabs.
                    If Not Format(drvRow.Item("BkgDebit").ToString, "{0}") = "DIV" And Not Format(drvRow.Item("BkgCredit").ToString, "{0}") = "DIV" Then
                        sText = Format(drvRow.Item("Nr").ToString, "{0}")
                        sText = sText & vbTab & Format(drvRow.Item("BkgDebit").ToString, "{0}")
                        sText = sText & vbTab & Format(drvRow.Item("BkgCredit").ToString, "{0}")
                        sText = sText & vbTab & Format(drvRow.Item("BkgText").ToString, "{0}")

                        lst6.Items.Add(sText) 'SB
                    Else
                        sText = Format(drvRow.Item("Nr").ToString, "{0}")
                        sText = sText & vbTab & Format(drvRow.Item("BkgDebit").ToString, "{0}")
                        sText = sText & vbTab & Format(drvRow.Item("BkgCredit").ToString, "{0}")
                        sText = sText & vbTab & Format(drvRow.Item("BkgText").ToString, "{0}")

                        lstSB6.Items.Add(sText) 'SB
                    End If
                    drvRow = Nothing
                Next I
            End If

        Catch Ex As Exception

        End Try
    End Sub

    ' ----------------
    Private Sub LoadVATCode()

        ' Description: Loads the VAT Categories to the Listbox
        ' 
        ' Parameters:  None
        ' Returns:     Nothing
        Dim dv As New DataView, sText As String, drvRow As DataRowView, bOK As Boolean, dDate As Date, sDate As Date
        ' Builds the VAT category list. Each category shows either Vattext or VattextB, depending
        ' on a reference date derived below.
        Dim bDeactivate As Boolean, sFC As String, sAuto As String, nCount As Integer

        Try

            ' The reference date starts as today and is then moved inside the open accounting
            ' year. If today is after the year's end, the end date is used; if today is before its
            ' start, the start date is used.
            sDate = Date.Today

            ' g_nActYearCurrent is tested as a Boolean, so any non-zero value selects the
            ' current-year bounds; zero selects the previous year's bounds.
            If globalVarsGL.g_nActYearCurrent Then
                If globalVarsGL.g_dActCalEnd < sDate Then sDate = globalVarsGL.g_dActCalEnd Else If globalVarsGL.g_dActCalStart > sDate Then sDate = globalVarsGL.g_dActCalStart
            Else
                If globalVarsGL.g_dPrevCalEnd < sDate Then sDate = globalVarsGL.g_dPrevCalEnd Else If globalVarsGL.g_dPrevCalStart > sDate Then sDate = globalVarsGL.g_dPrevCalStart
            End If

            lst3.Items.Clear()
            lstSB3.Items.Clear()
            ' Categories are read in Vatcat order.
            bDeactivate = FindADORecord(0, 1, dv, "MLG004", "", "", "Vatcat", False)

            If dv.Count > 0 Then
                For nCount = 0 To dv.Count - 1
                    drvRow = dv.Item(nCount)
                    sAuto = Format(drvRow.Item("Vattext").ToString, "{0}")
                    ' When Vatdate2 holds a valid date on or before the reference date, VattextB
                    ' replaces Vattext. A missing or invalid Vatdate2 keeps Vattext.
                    If IsDate(drvRow.Item("Vatdate2")) Then
                        dDate = CDate(drvRow.Item("Vatdate2"))
                        If dDate <= sDate Then
                            sAuto = Format(drvRow.Item("VattextB").ToString, "{0}")
                        End If
                    End If
                    sText = Format(drvRow.Item("VATCat").ToString, "{0}")
                    sText = sText & vbTab & sAuto
                    lst3.Items.Add(sText)
                    lstSB3.Items.Add(sText) 'SB
                    drvRow = Nothing
                Next nCount
            End If
        Catch Ex As Exception

        End Try

    End Sub

    ' ----------------

    Private Sub LoadcboTable1()

        ' Fills the three currency combos, each starting with a blank entry, from the Currencies
        ' table.
        Dim dv As New DataView, sText As String, drvRow As DataRowView, I As Short, bDeactivate As Boolean

        Try
            cbo1.Items.Clear()
            cbo1.Items.Add("")
            cbo2.Items.Clear()
            cbo2.Items.Add("")
            cbo5.Items.Clear()
            cbo5.Items.Add("")

            bDeactivate = FindADORecord(0, 0, dv, "Currencies", "", "", "", False)
            ' The count is used directly as the condition, so any non-zero count counts as True
            ' under Option Strict Off.
            If dv.Count Then
                For I = 0 To dv.Count - 1
                    drvRow = dv.Item(I)
                    sText = Format(drvRow.Item("Currency").ToString, "{0}")
                    cbo1.Items.Add(sText)
                    cbo2.Items.Add(sText)
                    cbo5.Items.Add(sText)
                    drvRow = Nothing
                Next I
            End If
        Catch Ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills either lst4 and lstSB4 (nWhatList = 4) or lst5 and lstSB5 (nWhatList = 5) with
    ''' chart-of-accounts rows of category nWhatType. For any other nWhatList, the query still runs,
    ''' but no list is cleared or filled. The result is never assigned, so callers always get False.
    ''' </summary>
    Private Function LoadListTable(ByVal nWhatList As Short, ByVal nWhatType As Short) As Boolean

        Dim dv As New DataView, sSQL As String, drvRow As DataRowView, sText As String
        Dim I As Integer

        Try

            ' The SQL is built by CreateChartofAccounts; each row is shown as its Code, a tab, and
            ' its Description.
            sSQL = CreateChartofAccounts(nWhatType)
            dv = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If nWhatList = 4 Then
                lst4.Items.Clear()
                lstSB4.Items.Clear()
            ElseIf nWhatList = 5 Then
                lst5.Items.Clear()
                lstSB5.Items.Clear()
            End If
            If dv.Count > 0 Then
                For I = 0 To dv.Count - 1
                    drvRow = dv.Item(I)
                    sText = Format(drvRow.Item("Code").ToString, "{0}")
                    sText = sText & vbTab & Format(drvRow.Item("Description").ToString, "{0}")
                    If nWhatList = 4 Then
                        lst4.Items.Add(sText)
                        lstSB4.Items.Add(sText) 'SB
                    ElseIf nWhatList = 5 Then
                        lst5.Items.Add(sText)
                        lstSB5.Items.Add(sText) 'SB
                    End If
                    drvRow = Nothing
                Next I
            End If

        Catch Ex As Exception

        End Try
    End Function


    ''' <summary>
    ''' Returns a SELECT on the table named in dv_sTable. It keeps rows whose Category equals lNr,
    ''' whose Kind equals 4 and whose Locked differs from 0, ordered by Code. If anything throws,
    ''' the function returns Nothing.
    ''' </summary>
    Private Function CreateChartofAccounts(ByVal lNr As Short) As String
        Dim nCat As Short, nKind As Short, nOrderby As Short, Dummy As Short

        Try
            ' The category number goes through a CStr, Trim and CShort round trip. The SQL text is
            ' then put together by string concatenation from dv_sTable and the F.GVal results.
            nCat = CShort(Trim(CStr(lNr)))
            nKind = 4
            Dummy = 0

            CreateChartofAccounts = "SELECT * "
            CreateChartofAccounts = CreateChartofAccounts & "FROM [" & dv_sTable & "] "
            CreateChartofAccounts = CreateChartofAccounts & "WHERE ([" & dv_sTable & "].[Category]=" & F.GVal(CStr(nCat)) & ") And "
            CreateChartofAccounts = CreateChartofAccounts & "([" & dv_sTable & "].[Kind]=" & F.GVal(CStr(nKind)) & ") And "
            CreateChartofAccounts = CreateChartofAccounts & "([" & dv_sTable & "].[Locked]<>" & F.GVal(CStr(Dummy)) & ") "
            CreateChartofAccounts = CreateChartofAccounts & "ORDER BY [" & dv_sTable & "].[Code] "

        Catch Ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' On a click, selects the whole text box when nothing non-blank is selected. bSelect then
    ''' stops further select-all clicks, and it is not reset in this method.
    ''' </summary>
    Private Sub txt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt3.Click, txt0.Click, txt12.Click, txt11.Click, txt10.Click, txt9.Click, txt1.Click, txt2.Click, txt4.Click, txt6.Click, txt5.Click, txt8.Click, txt7.Click

        Dim txt As System.Windows.Forms.TextBox = CType(sender, System.Windows.Forms.TextBox)

        Try
            If Not bSelect Then
                If txt.SelectedText.Trim.Length = 0 Then
                    txt.SelectAll()
                    bSelect = True
                End If
            End If
        Catch Ex As Exception

        End Try
    End Sub


    '########################################################
    '#  BOOKING - INVESTMENT
    '########################################################

    Private Sub txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt3.GotFocus, txt0.GotFocus, txt12.GotFocus, txt11.GotFocus, txt10.GotFocus, txt9.GotFocus, txt1.GotFocus, txt2.GotFocus, txt4.GotFocus, txt6.GotFocus, txt5.GotFocus, txt8.GotFocus, txt7.GotFocus
        ' Keeps the lookup list in step with the focused entry box: it shows one list, sets the
        ' tab caption and the button states, and finally preselects the matching list row.
        Dim Index As Short

        Try
            ' Index comes from F.GVal applied to the control's name, read late-bound through
            ' sender. The Case values below match the numeric suffixes of the handled text boxes.
            Index = F.GVal(sender.name)
            ' Clears the focus marker and disables both lookup buttons first, so that only the
            ' case below can turn them on again.
            sGotFocus = ""
            lkp14.Enabled = False
            lkp15.Enabled = False

            Select Case Index
                Case 0, 1 ' Chart of Accounts (History FS - Current FS - Current FS with Services)
                    lst0.Tag = Index
                    lst0.Visible = True
                    tabc0.SelectedIndex = 0
                    lst1.Visible = False

                    lst3.Visible = False
                    lst4.Visible = False
                    lst5.Visible = False
                    ' An empty account box in pnl1 enables btn16 and records which box, 0 or 1, is
                    ' being booked singly.
                    If grp3.Controls("pnl1").Controls("txt" + CStr(Index)).Text = "" Then
                        btn16.Enabled = True
                        sSingleBook = Index
                    End If
                    ' A filled account box enables btn5 and sets nAccount and sGotFocus.
                    ' Otherwise, lkp14 (for txt0) or lkp15 (for txt1) is enabled, but only when
                    ' txtR0 and txtR1 are both empty.
                    If txt0.Text <> "" And Index = 0 Then
                        btn5.Enabled = True : nAccount = 0 : sGotFocus = "GotFocus"
                    ElseIf txt1.Text <> "" And Index = 1 Then
                        btn5.Enabled = True : nAccount = 1 : sGotFocus = "GotFocus"
                    Else
                        If txtR0.Text = "" And txtR1.Text = "" Then
                            Select Case Index
                                Case 0 : lkp14.Enabled = True : lkp15.Enabled = False
                                Case 1 : lkp14.Enabled = False : lkp15.Enabled = True
                            End Select
                        Else
                            lkp14.Enabled = False
                            lkp15.Enabled = False
                        End If
                    End If
                    tbp0.Text = g_Messages.ShowMessage(595)

                Case 3 ' Standard Text (Recurring)
                    lst1.Tag = Index
                    lst0.Visible = False
                    lst4.Visible = False
                    lst1.Visible = True
                    tabc0.SelectedIndex = 0

                    lst3.Visible = False
                    lst4.Visible = False
                    lst5.Visible = False
                    tbp0.Text = g_Messages.ShowMessage(596)

                Case 5 ' Valuta Dates (New Recording)
                    lst0.Visible = False
                    lst1.Visible = False
                    tabc0.SelectedIndex = 0
                    lst3.Visible = True

                    lst4.Visible = False
                    lst5.Visible = False
                    tbp0.Text = g_Messages.ShowMessage(597)

                ' These boxes change no list. When sFWCode is set, they only copy the values of
                ' txt4, txt7 and txt8 through F.GVal into sCOC, sExch and sFC.
                Case 4, 7, 8 ' History FS - Current FS - Current FS with Services
                    If F.Length(sFWCode) > 0 Then
                        sCOC = F.GVal(txt4.Text)
                        sExch = F.GVal(txt7.Text)
                        sFC = F.GVal(txt8.Text)
                    End If

                Case 9, 11 ' History FS - Current FS - Current FS with Services
                    lst4.Tag = Index
                    ' Both boxes share lst4. txt11 stores 111 in the Tag instead of 11, so the two
                    ' sources can be told apart later.
                    If Index = 11 Then lst4.Tag = 111
                    lst0.Visible = False
                    lst1.Visible = False
                    tabc0.SelectedIndex = 0
                    lst3.Visible = False
                    lst4.Visible = True

                    ' should let it stay invisible in case project code is manual
                    lst5.Visible = False
                    tbp0.Text = g_Messages.ShowMessage(598)

                Case 10, 12
                    lst5.Tag = Index
                    lst0.Visible = False
                    lst1.Visible = False
                    tabc0.SelectedIndex = 0
                    lst3.Visible = False
                    lst4.Visible = False

                    ' should let it stay invisible in case project code is manual
                    lst5.Visible = True
                    tbp0.Text = g_Messages.ShowMessage(599)
            End Select

            ' Must run after the visibility changes above, because ShowInlistBox searches the
            ' first list that is currently visible.
            ShowInlistBox(Index, False)
            Try
                ' This has its own handler, so a failed select-all does not reach the outer
                ' handler.
                CType(sender, System.Windows.Forms.TextBox).SelectAll()
            Catch Ex As Exception

            End Try
        Catch Ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Finds the active list and selects the row that starts with the text of the entry box
    ''' (bSearch False) or of the search box (bSearch True).
    ''' </summary>
    Private Sub ShowInlistBox(ByVal Index As Short, ByVal bSearch As Boolean)

        Dim nTabPage As Short, I As Short, sList As String = String.Empty

        Try
            ' Only lst1 to lst5 are checked. If none is visible, nTabPage stays 0 and lst0 is
            ' used, which is how the account list is reached.
            For I = 0 To 5
                If I <> 0 Then
                    If tabc0.Controls("tbp0").Controls("lst" & I).Visible Then
                        nTabPage = I
                        Exit For
                    End If
                End If
            Next I
            ' In search mode, the text comes from the txtS boxes in exp0. An Index outside the
            ' listed cases leaves sList empty.
            If bSearch Then ' Search button
                Select Case Index
                    Case 2, 3, 4, 5, 8, 9, 10, 11, 12, 13, 14
                        sList = Trim(Me.Controls("exp0").Controls("txtS" & Index).Text)
                End Select
            Else ' Standard Entry
                Select Case Index
                    ' Boxes 0, 1 and 9 to 12 are inside pnl1 within grp3; all other boxes sit
                    ' directly in grp3.
                    Case 0, 1, 11, 10, 12, 9
                        sList = Trim(grp3.Controls("pnl1").Controls("txt" & Index).Text)
                    Case 2, 4, 5, 6, 7, 8
                        sList = Trim(grp3.Controls("txt" & Index).Text)
                    Case Else
                        sList = Trim(grp3.Controls("txt" & Index).Text)
                End Select
            End If
            ' FindString does a case-insensitive prefix match. For example, "100" selects the
            ' first row beginning with "100" followed by a tab and its text. With no match,
            ' FindString returns -1, which clears the selection.
            CType(tabc0.Controls("tbp0").Controls("lst" & nTabPage.ToString), ListBox).SelectedIndex = CType(tabc0.Controls("tbp0").Controls("lst" & nTabPage.ToString), ListBox).FindString(sList)
        Catch ex As Exception

        End Try
    End Sub

End Class
