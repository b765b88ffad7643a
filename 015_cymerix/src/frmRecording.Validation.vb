' Checks a booking on the recording form before it is accepted. ValidateData runs the individual
' checks in a fixed order and stops at the first one that returns False: amount, dates,
' booking-date range, locked-until dates, VAT category, accounts, text, currency, voucher and
' ChangeBkgVATFixed. Each failing check beeps, shows a numbered message from g_Messages, puts
' focus on the control at fault and returns False. Lookups go through FindADORecord into a
' DataView and read its first row. Option Compare Text makes every string comparison in the file
' case-insensitive.
Option Compare Text

Imports Microsoft.VisualBasic.PowerPacks

Imports CrystalDecisions.CrystalReports.Engine

Imports System.Data.SqlClient

Imports DevComponents.DotNetBar

Imports CrystalDecisions.Shared

Partial Public Class frmRecording
    Inherits System.Windows.Forms.Form

#Region "Validate / Verify"

    'ImplDoc:	Validates data
    'Input:		-
    'Output:	-
    Private Function ValidateData() As Boolean
        ' Returns True only when every check passes; an exception in any step is swallowed, so the
        ' function keeps its default False and the booking is refused.
        Dim r_DataView As DataView = New DataView
        Dim sCurrVoucher As String
        Dim sWarningVoucher As String
        Dim bQuery As Boolean
        Try
            ' A pending VAT calculation is done before anything is checked, so the later checks
            ' see amounts that already include the VAT.
            If Me.chkVATCalc.Checked = True Then
                ' With foreign currency on, txt_LostFoc is run again for the last changed field
                ' (nLastChange) before VAT is computed.
                If globalVarsGL.bFCFlag = True Then Call txt_LostFoc(nLastChange)
                ' GetVATAmount(2) is used when a VAT category is typed in txt5, and
                ' GetVATAmount(1) when txt5 is empty.
                If bVATFlag = True Then
                    If Len(txt5.Text) > 0 Then
                        GetVATAmount(2)
                    Else
                        GetVATAmount(1)
                    End If
                    ' Unchecking the box means a later call does not repeat the VAT calculation
                    ' until the box is set again.
                    Me.chkVATCalc.Checked = False
                End If
            End If

            If "M" <> "M" Then
                'Funksion cc
                If ValidateCC(9, True) = False Then Exit Function
                'Funksion co
                If ValidateCO(10, True) = False Then Exit Function
                'Funksion cc
                If ValidateCC(11, True) = False Then Exit Function
                'Funksion co
                If ValidateCO(12, True) = False Then Exit Function
            End If
            'Funksion amount
            If ValidateAmount() = False Then Exit Function
            'Funksion dates
            If ValidateDates() = False Then Exit Function
            'Funksion bookdate
            If ValidateBookDate() = False Then Exit Function
            'Funksion lockeduntil
            If Not txt0.Text = "DIV" And Not txt1.Text = "DIV" Then
                ' Tab 0 covers both account boxes txt0 and txt1. The check is skipped when either
                ' box holds "DIV"; under Option Compare Text, "div" also matches.
                If ValidateLockedUntil(0) = False Then Exit Function
            End If
            'Funksion vat
            If txt5.Visible Then
                ' The VAT category is checked only when its box is shown and not empty, so a blank
                ' category passes.
                If txt5.Text.Length > 0 Then
                    If ValidateVAT() = False Then Exit Function
                End If
            End If
            'Funksion account
            If ChkSingleBooking.Checked = False Then
                ' Account checks are skipped for single bookings.
                If ValidateAccount() = False Then Exit Function
            End If
            'Funksion text
            If ValidateText() = False Then Exit Function

            ' In foreign-currency mode, the voucher currency in cbo1 must exist in Currencies.
            If globalVarsGL.bFCFlag Then
                sCurrVoucher = cbo1.Text
                bQuery = FindADORecord(0, 0, r_DataView, "Currencies", "Currency", "::" & sCurrVoucher, "", False)
                If r_DataView.Count = 0 Then
                    Beep()
                    'mod This currency doesn't exist. Please add it in Currencies module
                    MsgBox(g_Messages.ShowMessage(360), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "")
                    ' The combo is reset to the company currency before it gets focus, so the user
                    ' is left with a known currency.
                    cbo1.Text = globalvars.g_sCompanyCurrency
                    cbo1.Focus()
                    Exit Function
                End If
            End If

            ' The duplicate-voucher check runs when bFlagVoucher is False and the "Warning
            ' Voucher" profile setting is "-1" or empty, including when the setting is missing.
            If bFlagVoucher = False Then
                sWarningVoucher = profile.ReadProfileString("G/L Options", "Warning Voucher", "")
                If sWarningVoucher = "-1" Or sWarningVoucher = "" Then
                    If ValidateVoucher() = False Then Exit Function
                End If
            End If

            ' The flag is cleared on every pass that gets this far, so setting it skips the
            ' voucher check for one validation only.
            bFlagVoucher = False

            ' ChangeBkgVATFixed runs last, after all other checks have passed, and its result
            ' gates success.
            If ChangeBkgVATFixed() = False Then Exit Function

            ValidateData = True

        Catch ex As Exception
        End Try
    End Function
    'ImplDoc:	Validates if transaction is balance the chalocked date
    'Input:		-
    'Output:    a. bResult
    Private Function ValidateLockedUntil(ByVal nWhatTab As Integer) As Boolean
        ' For the account boxes of the chosen tab, refuses the booking if its date is on or before
        ' an account's LockedUntil date.
        Dim r_DataView As DataView = New DataView
        Dim bQuery As Boolean
        Dim nResult As Boolean
        Dim nBookingDate As Double
        Dim nLockedUntil As Double
        Dim sLockedUntil As String
        Dim sCode As String
        Dim sAccount As String
        Dim sMessage As String
        Dim sMessageReason As String

        Dim i As Integer

        Try
            i = 0
            ' The loop covers two passes. Tab 0 reads pnl1's txt0 and txt1, tab 2 reads txtR0 and
            ' txtR1, and tab 1 reads only txtSB0 because it leaves the loop on the second pass.
            Do While i <= 1
                Select Case nWhatTab
                    Case 0
                        bQuery = FindADORecord(0, 1, r_DataView, "MLG001", "Chanum", "::" & grp3.Controls("pnl1").Controls("txt" & CStr(i)).Text, "", False)
                    Case 1
                        'balance sheets
                        If i = 0 Then
                            bQuery = FindADORecord(0, 1, r_DataView, "MLG001", "Chanum", "::" & grp0.Controls("txtSB" & CStr(i)).Text, "", False)
                        Else
                            Exit Do
                        End If
                    Case 2
                        bQuery = FindADORecord(0, 1, r_DataView, "MLG001", "Chanum", "::" & pnl3.Controls("txtR" & CStr(i)).Text, "", False)
                End Select
                ' An account that is not found is skipped. If no pass finds an account, the
                ' function returns its default False.
                If r_DataView.Count > 0 Then
                    If IsDate(r_DataView.Item(0)("LockedUntil")) = True Then
                        ' The stored date is formatted with g_sDateFormat and converted back, so
                        ' both dates are compared as OLE day serial numbers.
                        sLockedUntil = Format(r_DataView.Item(0)("LockedUntil"), globalvars.g_sDateFormat)
                        sCode = Trim(r_DataView.Item(0)("Chanum").ToString)
                        sAccount = Trim(r_DataView.Item(0)("Chatext").ToString)
                        nLockedUntil = CDate(sLockedUntil).ToOADate
                        Select Case nWhatTab
                            Case 0
                                ' The booking date comes from the tab's own mask. A text that does
                                ' not parse throws, and the Catch leaves the result False.
                                nBookingDate = CDate(Format(DateTime.Parse(msk0.Text), globalvars.g_sDateFormat)).ToOADate
                            Case 1
                                nBookingDate = CDate(Format(DateTime.Parse(msk4.Text), globalvars.g_sDateFormat)).ToOADate
                            Case 2
                                nBookingDate = CDate(Format(DateTime.Parse(msk2.Text), globalvars.g_sDateFormat)).ToOADate
                        End Select
                        ' The booking date must be strictly later than the lock date. Locked until
                        ' 30/04/2006 (38837) with a booking on 30/04/2006 gives equal numbers and
                        ' is refused; 01/05/2006 (38838) passes.
                        nResult = nBookingDate > nLockedUntil
                        If nResult = False Then
                            Beep()
                            sMessage = g_Messages.ShowMessage(647)
                            sMessageReason = g_Messages.ShowMessage(648)
                            'The chart of accounts AA-Cash Registered is locked until 31/04/2006 
                            ' and cannot be used for booking purposes before this date.
                            MsgBox(sMessage & " [" & sCode & "-" & sAccount & "] " & sMessageReason & " " & sLockedUntil, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "")
                            Select Case nWhatTab
                                Case 0
                                    msk0.Focus()
                                Case 1
                                    msk4.Focus()
                                Case 2
                                    msk2.Focus()
                            End Select
                            ValidateLockedUntil = nResult
                            Exit Function
                        End If
                    Else
                        ' A LockedUntil value that is not a date, such as a null field, counts as
                        ' unlocked.
                        nResult = True
                    End If
                    ' Passing accounts only set the result; the loop goes on so that the second
                    ' account is checked too.
                    ValidateLockedUntil = nResult
                End If
                i = i + 1
            Loop
        Catch ex As Exception
        End Try
    End Function
    'ImplDoc:	Validates the voucher existance
    'Input:		-
    'Output:	a. bResult
    Private Function ValidateVoucher() As Boolean
        Dim r_DataView As DataView = New DataView
        Dim bQuery As Boolean
        Dim bResult As Boolean
        Dim sSearch As String
        Dim sBkgOrigin As String = "2"
        Dim sFindString As String
        Try
            ' The voucher text from txt2 is searched together with the fixed origin in sBkgOrigin
            ' across the two fields named in sSearch.
            sFindString = "1" & ";" & txt2.Text & ";" & "1" & ";" & sBkgOrigin
            sSearch = "Bkgvoucher;BkgOrigin"
            bQuery = FindADORecord(0, 1, r_DataView, "MLG005T", sSearch, sFindString, "", False)
            If r_DataView.Count > 0 Then
                ' When a match exists, the user decides in a modal dialog, and bVoucherAnswer is
                ' read after it closes. False refuses the booking and focuses txt2.
                frmVoucherExist.ShowDialog()
                ' Disposing the default instance makes the next access to frmVoucherExist build a
                ' new dialog.
                frmVoucherExist.Dispose()
                If bVoucherAnswer = False Then
                    Beep()
                    txt2.Focus()
                    Exit Function
                End If
            End If
            bResult = True
            ValidateVoucher = bResult
        Catch ex As Exception
        End Try
    End Function
    'ImplDoc:	Validates if text is not blank
    'Input:		-
    'Output:	a. bResult
    Private Function ValidateText() As Boolean
        Dim bResult As Boolean
        Dim nChecksum As Integer
        Try

            ' An empty text is refused with message 3.
            bResult = F.Length(txt2.Text) = 0
            ' A non-empty text is still refused, with message 651, when F.GVal of it gives 0.
            nChecksum = F.GVal(txt2.Text)
            If bResult Then
                Beep()
                MsgBox(g_Messages.ShowMessage(3), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "")
                txt2.Focus()
                Exit Function
            Else
                If nChecksum = 0 Then
                    Beep()
                    'Non numerical description is not allowed
                    MsgBox(g_Messages.ShowMessage(651), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "")
                    txt2.Focus()
                    Exit Function
                End If
            End If

            ValidateText = True

        Catch ex As Exception
        End Try
    End Function
    'ImplDoc:	Validates the account existance
    'Input:		-
    'Output:	a. bResult
    Private Function ValidateAccount() As Boolean
        Dim dvAccount As DataView
        Dim drvAccount As DataRowView
        Dim bQuery As Boolean
        Dim bResult As Boolean
        ' Maps each loop step to a message number: steps 0–1 use 296, steps 2–3 use 322, step 4
        ' uses 297, step 5 uses 367, and slots 6 and 7 (416, 417) are for a missing cost centre or
        ' cost object.
        Dim nWhatWarning() As Short = New Short(7) {}
        Dim i, j As Short
        ' nIndexWarning picks the message shown and j picks the box that gets focus. Both are
        ' reset at the start of each step and then changed by the step.
        Dim nIndexWarning As Short

        dvAccount = New DataView
        Try
            nWhatWarning(0) = 296
            nWhatWarning(1) = 296
            nWhatWarning(2) = 322
            nWhatWarning(3) = 322
            nWhatWarning(4) = 297
            nWhatWarning(5) = 367
            nWhatWarning(6) = 416
            nWhatWarning(7) = 417
            i = 0

            ' The steps run in order: 0–1 check that the accounts in txt0/txt1 exist and that
            ' their required extra boxes are filled; 2–3 read ChaLock for those accounts; 4 makes
            ' no new check; 5 compares their foreign-currency settings. The loop stops at the
            ' first failure.
            Do While i <= 5
                nIndexWarning = i
                j = i
                Select Case i
                    Case 0, 1
                        bQuery = FindADORecord(0, 1, dvAccount, "MLG001", "Chanum", "::" & grp3.Controls("pnl1").Controls("txt" & CStr(i)).Text, "", False)
                        bResult = dvAccount.Count > 0
                        If bResult Then
                            drvAccount = dvAccount.Item(0)
                            If bResult = True Then
                                Select Case i
                                    Case 0
                                        ' For account 0, if "CC Needed" is set, txt9 must be
                                        ' filled (message 416, focus txt9). If "CO Needed" is set,
                                        ' txt10 must be filled (message 417, focus txt10).
                                        bResult = Not (drvAccount.Item("CC Needed") And F.Length(txt9.Text) <= 0)
                                        nIndexWarning = 6
                                        j = 9
                                        If bResult Then
                                            bResult = Not (drvAccount.Item("CO Needed") And F.Length(txt10.Text) <= 0)
                                            nIndexWarning = 7
                                            j = 10
                                        End If
                                    Case 1
                                        ' Account 1 uses txt11 and txt12 in the same way.
                                        bResult = Not (drvAccount.Item("CC Needed") And F.Length(txt11.Text) <= 0)
                                        nIndexWarning = 6
                                        j = 11
                                        If bResult Then
                                            bResult = Not (drvAccount.Item("CO Needed") And F.Length(txt12.Text) <= 0)
                                            nIndexWarning = 7
                                            j = 12
                                        End If
                                End Select
                            End If
                            drvAccount = Nothing
                        End If
                    Case 2, 3
                        bQuery = FindADORecord(0, 1, dvAccount, "MLG001", "Chanum", "::" & grp3.Controls("pnl1").Controls("txt" & CStr(i - 2)).Text, "", False)
                        ' Steps 0 and 1 already proved both accounts exist, so Item(0) has a row
                        ' here. This step passes only when ChaLock is True; a failure shows
                        ' message 322 and focuses the account box itself.
                        bResult = Not (dvAccount.Item(0).Item("ChaLock") = False)
                        j = i - 2
                    Case 4
                        ' No value is computed here, so bResult keeps step 3's passing value.
                        j = 2
                    Case 5
                        ' The step passes when both currency codes are equal (case-insensitive),
                        ' or when one account has a code and the other allows foreign currency.
                        ' For example, "EUR" against an empty code passes only if bAcctAllowFC2 is
                        ' set; otherwise message 367 is shown and txt1 gets focus.
                        bResult = sAcctFCCode1 = sAcctFCCode2 Or (F.Length(sAcctFCCode1) > 0 And bAcctAllowFC2) Or (F.Length(sAcctFCCode2) > 0 And bAcctAllowFC1)
                        j = 1
                End Select

                If bResult = False Then Exit Do
                i = i + 1
            Loop

            If bResult = False Then
                Beep()
                ' Example: an unknown account in txt0 fails step 0 with nIndexWarning 0 and j 0,
                ' so message 296 is shown and txt0 gets focus.
                MsgBox(g_Messages.ShowMessage(nWhatWarning(nIndexWarning)), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "")
                ' The cursor is reset so a wait cursor set by the caller does not stay on while
                ' the user corrects the entry.
                Me.Cursor = System.Windows.Forms.Cursors.Default
                Select Case j
                    Case 0, 1
                        grp3.Controls("pnl1").Controls("txt" & CStr(j)).Focus()
                    Case Else
                        grp3.Controls("pnl1").Controls("txt" & CStr(j)).Focus()
                End Select
            End If

            Erase nWhatWarning
            ValidateAccount = bResult

        Catch ex As Exception
        End Try
    End Function
    'ImplDoc:	Validates the VAT existance
    'Input:		-
    'Output:	a. bResult
    Private Function ValidateVAT() As Boolean
        Dim r_DataView As DataView = New DataView
        Dim bQuery As Boolean
        Dim bResult As Boolean
        Try
            ' The trimmed VAT category must exist in MLG004; otherwise message 364 is shown and
            ' txt5 gets focus.
            bQuery = FindADORecord(0, 1, r_DataView, "MLG004", "Vatcat", "::" & Trim(txt5.Text), "", False)
            bResult = r_DataView.Count > 0
            If bResult = False Then
                Beep()
                MsgBox(g_Messages.ShowMessage(364), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "")
                txt5.Focus()
            End If
            ValidateVAT = bResult

        Catch ex As Exception
        End Try
    End Function
    'ImplDoc:	Validates if book date is within the calendar's start/end
    'Input:		-
    'Output:	a. bResult
    Private Function ValidateBookDate() As Boolean
        Dim bResult As Boolean
        Dim nStartCalendar As Double
        Dim nEndCalendar As Double
        Dim nBookingDate As Double
        Try
            ' The booking date must fall inside the active fiscal calendar, with both ends
            ' included.
            nBookingDate = CDate(Format(DateTime.Parse(msk0.Text), globalvars.g_sDateFormat)).ToOADate
            ' A nonzero g_nActYearCurrent selects the current-year calendar; otherwise the
            ' previous year's calendar is used.
            If globalVarsGL.g_nActYearCurrent Then
                ' The start is moved forward by the locked months. With a calendar start of
                ' 01/01/2006 and 3 locked months, the start becomes 01/04/2006, so a booking on
                ' 15/03/2006 is refused with message 323.
                nStartCalendar = DateAdd("m", globalVarsGL.g_nActLocked, globalVarsGL.g_dActCalStart).ToOADate
                nEndCalendar = globalVarsGL.g_dActCalEnd.ToOADate
            Else
                nStartCalendar = DateAdd("m", globalVarsGL.g_nPrevLocked, globalVarsGL.g_dPrevCalStart).ToOADate
                nEndCalendar = globalVarsGL.g_dPrevCalEnd.ToOADate
            End If
            bResult = (nBookingDate >= nStartCalendar And nBookingDate <= nEndCalendar)
            If bResult = False Then
                Beep()
                MsgBox(g_Messages.ShowMessage(323), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "")
                msk0.Focus()
            End If
            ValidateBookDate = bResult
        Catch ex As Exception
            ' A booking date that does not parse, such as the blank mask, is refused as an
            ' invalid date.
            Beep()
            ' Message 5 is the same invalid-date message that ValidateDates uses.
            MsgBox(g_Messages.ShowMessage(5), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "")
            msk0.Focus()
        End Try
    End Function
    'ImplDoc:	Validates the dates
    'Input:		-
    'Output:	a. bResult
    Private Function ValidateDates() As Boolean
        Dim bResult As Boolean
        Dim i As Short
        Dim j As Short

        Try
            i = 0

            ' Checks the grp3 masks msk0 and msk1 in turn.
            Do While i <= 1
                j = i

                ' A mask still equal to lblBlankMask's text is empty and allowed; only filled
                ' masks must hold a valid date.
                If grp3.Controls("msk" & CStr(i)).Text <> lblBlankMask.Text Then
                    bResult = Not IsDate(grp3.Controls("msk" & CStr(i)).Text)
                End If
                If bResult Then Exit Do
                i = i + 1
            Loop

            If bResult Then
                Beep()
                MsgBox(g_Messages.ShowMessage(5), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "")
                ' i still points at the mask that failed, because the loop exits before i is
                ' increased.
                grp3.Controls("msk" & CStr(i)).Focus()
                Exit Function
            End If

            ValidateDates = True

        Catch ex As Exception
        End Try
    End Function
    'ImplDoc:	Validates the amount
    'Input:		-
    'Output:	a. bResult
    Private Function ValidateAmount() As Boolean
        Dim bResult As Boolean

        Try
            ' A zero amount in txt4 is refused with message 501, but only when neither the VAT
            ' flag nor the foreign-currency flag is set.
            If bVATFlag = False And globalVarsGL.bFCFlag = False Then
                bResult = g_DataFunctions.GetValue(txt4.Text.ToString, False) = 0
                If bResult = True Then
                    Beep()
                    MsgBox(g_Messages.ShowMessage(501), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "")
                    ' Focus is given only when txt4 is enabled.
                    If txt4.Enabled = True Then txt4.Focus()
                    Exit Function
                End If
            End If
            ValidateAmount = True
        Catch ex As Exception
        End Try
    End Function
    'ImplDoc:	Validates if CO required, exists and not locked
    'Input:		-
    'Output:	a. bResult
    Private Function ValidateCO(ByVal nWhatText As Integer, ByVal bWhat As Boolean) As Boolean
        Dim bResult, bLocked As Boolean
        Dim r_DataView As DataView = New DataView
        Dim nIndex, nCategory, nPosting As Short
        Dim sCode As String
        Dim bQuery As Boolean
        Dim sWarningMessage As String
        Dim bShowAllAccounts As Boolean
        Dim bShowAllAccountsParametrized As Boolean
        Dim drv As DataRowView


        Try
            ' Box 10 reads the Tag of lst0 and any other box reads lst1.
            If nWhatText = 10 Then
                nIndex = 0
            Else
                nIndex = 1
            End If
            ' A Tag of "-1" on the chosen list makes an empty code fail, but only when bWhat is
            ' True. With bWhat False, an empty code always passes.
            bShowAllAccountsParametrized = (CStr(Me.tabc0.Controls("tbp0").Controls("lst" & CStr(nIndex)).Tag) = "-1")
            If bWhat Then
                bShowAllAccounts = bShowAllAccountsParametrized
            Else
                bShowAllAccounts = False
            End If
            sCode = Trim(grp3.Controls("pnl1").Controls("txt" & CStr(nWhatText)).Text)
            If F.Length(sCode) > 0 Then
                bQuery = FindADORecord(0, 1, r_DataView, "Chart of Accounts", "Code", "::" & sCode, "", False)
                If r_DataView.Count > 0 Then
                    drv = r_DataView.Item(0)
                    ' Category and Kind are read as text and turned into numbers through F.GVal
                    ' before being compared.
                    nCategory = CShort(F.GVal(Format(drv.Item("Category").ToString, "{0}")))
                    nPosting = CShort(F.GVal(Format(drv.Item("Kind").ToString, "{0}")))
                    bLocked = r_DataView.Item(0).Item("Locked")
                    ' Message 392 is shown when bResult is True; a row with Category 4, Kind 4 and
                    ' Locked set passes this step.
                    bResult = Not (nCategory = 4) Or Not (nPosting = 4) Or Not bLocked
                    If bResult Then
                        sWarningMessage = g_Messages.ShowMessage(392)
                        'The account code you entered is incorrect. Please, check it out.
                        Beep()
                        MsgBox(sWarningMessage, MsgBoxStyle.OkOnly, Text)
                        If CType(grp3.Controls("pnl1").Controls("txt" & CStr(nWhatText)), System.Windows.Forms.TextBox).ReadOnly Then
                            ' A read-only box is made editable so that the user can correct the
                            ' code after the message.
                            CType(grp3.Controls("pnl1").Controls("txt" & CStr(nWhatText)), System.Windows.Forms.TextBox).ReadOnly = False
                        End If
                        grp3.Controls("pnl1").Controls("txt" & CStr(nWhatText)).Focus()
                        Exit Function
                    End If

                Else
                    ' A code that is not in "Chart of Accounts" is refused with message 393.
                    sWarningMessage = g_Messages.ShowMessage(393)
                    'The account you entered does not exist. Please, check it out.
                    Beep()
                    MsgBox(sWarningMessage, MsgBoxStyle.OkOnly, Text)
                    If CType(grp3.Controls("pnl1").Controls("txt" & CStr(nWhatText)), System.Windows.Forms.TextBox).ReadOnly Then
                        CType(grp3.Controls("pnl1").Controls("txt" & CStr(nWhatText)), System.Windows.Forms.TextBox).ReadOnly = False
                    End If
                    grp3.Controls("pnl1").Controls("txt" & CStr(nWhatText)).Focus()
                    Exit Function
                End If
                drv = Nothing
            Else
                If bShowAllAccounts Then
                    sWarningMessage = g_Messages.ShowMessage(393)
                    '"The account you entered does not exist. Please, check it out."
                    Beep()
                    MsgBox(sWarningMessage, MsgBoxStyle.OkOnly, Text)
                    If CType(grp3.Controls("pnl1").Controls("txt" & CStr(nWhatText)), System.Windows.Forms.TextBox).ReadOnly Then
                        CType(grp3.Controls("pnl1").Controls("txt" & CStr(nWhatText)), System.Windows.Forms.TextBox).ReadOnly = False
                    End If
                    grp3.Controls("pnl1").Controls("txt" & CStr(nWhatText)).Focus()
                    Exit Function
                End If
            End If

            ValidateCO = True

        Catch ex As Exception
        End Try
    End Function
    'ImplDoc:	Validates if CC required, exists and not locked
    'Input:		-
    'Output:	a. bResult
    Private Function ValidateCC(ByVal nWhatText As Short, ByVal bWhat As Boolean) As Boolean
        Dim bResult, bLocked As Boolean
        Dim r_DataView As DataView = New DataView
        Dim nIndex, nCategory, nPosting As Short
        Dim sCode As String
        Dim bQuery As Boolean
        Dim sWarningMessage As String
        Dim bShowAllAccounts, bShowAllAccountsParametrized As Boolean
        Dim drv As DataRowView

        Try
            ' Box 9 reads the Tag of lst0, and any other box reads lst1.
            If nWhatText = 9 Then
                nIndex = 0
            Else
                nIndex = 1
            End If
            bShowAllAccountsParametrized = (CStr(Me.tabc0.Controls("tbp0").Controls("lst" & CStr(nIndex)).Tag) = "-1")
            If bWhat Then
                bShowAllAccounts = bShowAllAccountsParametrized
            Else
                bShowAllAccounts = False
            End If
            sCode = Trim(grp3.Controls("pnl1").Controls("txt" & CStr(nWhatText)).Text)
            If F.Length(sCode) > 0 Then
                bQuery = FindADORecord(0, 1, r_DataView, "Chart of Accounts", "Code", "::" & sCode, "", False)
                If r_DataView.Count > 0 Then
                    drv = r_DataView.Item(0)
                    nCategory = CShort(F.GVal(Format(drv.Item("Category").ToString, "{0}")))
                    nPosting = CShort(F.GVal(Format(drv.Item("Kind").ToString, "{0}")))
                    bLocked = r_DataView.Item(0).Item("Locked")
                    ' Same rule as ValidateCO, with category 3 in place of 4: message 392 is shown
                    ' when bResult is True.
                    bResult = Not (nCategory = 3) Or Not (nPosting = 4) Or Not bLocked
                    If bResult Then
                        sWarningMessage = g_Messages.ShowMessage(392)
                        'The account code you entered is incorrect. Please, check it out.
                        Beep()
                        MsgBox(sWarningMessage, MsgBoxStyle.OkOnly, Text)
                        If CType(grp3.Controls("pnl1").Controls("txt" & CStr(nWhatText)), System.Windows.Forms.TextBox).ReadOnly Then
                            CType(grp3.Controls("pnl1").Controls("txt" & CStr(nWhatText)), System.Windows.Forms.TextBox).ReadOnly = False
                        End If
                        grp3.Controls("pnl1").Controls("txt" & CStr(nWhatText)).Focus()
                        Exit Function
                    End If

                Else
                    ' Unlike ValidateCO, a code that is not found shows message 392 rather than
                    ' 393.
                    sWarningMessage = g_Messages.ShowMessage(392)
                    Beep()
                    MsgBox(sWarningMessage, MsgBoxStyle.OkOnly, Text)
                    If CType(grp3.Controls("pnl1").Controls("txt" & CStr(nWhatText)), System.Windows.Forms.TextBox).ReadOnly Then
                        CType(grp3.Controls("pnl1").Controls("txt" & CStr(nWhatText)), System.Windows.Forms.TextBox).ReadOnly = False
                    End If
                    grp3.Controls("pnl1").Controls("txt" & CStr(nWhatText)).Focus()
                    Exit Function
                End If
                drv = Nothing
            Else
                If bShowAllAccounts Then
                    ' An empty code with the list Tag "-1" and bWhat True is also refused with
                    ' message 392.
                    sWarningMessage = g_Messages.ShowMessage(392)
                    'The account code you entered is incorrect. Please, check it out.
                    Beep()
                    MsgBox(sWarningMessage, MsgBoxStyle.OkOnly, Text)
                    If CType(grp3.Controls("pnl1").Controls("txt" & CStr(nWhatText)), System.Windows.Forms.TextBox).ReadOnly Then
                        CType(grp3.Controls("pnl1").Controls("txt" & CStr(nWhatText)), System.Windows.Forms.TextBox).ReadOnly = False
                    End If
                    grp3.Controls("pnl1").Controls("txt" & CStr(nWhatText)).Focus()
                    Exit Function
                End If
            End If

            ValidateCC = True

        Catch ex As Exception
        End Try
    End Function

#End Region

End Class
