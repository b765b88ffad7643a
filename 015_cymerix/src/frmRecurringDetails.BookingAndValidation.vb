' Saves a recurring booking template row into RecurBookStanding, removes that recurrence's
' inactive rows, checks the form's fields before saving, cancels an edit and resizes the form for
' foreign-currency entry. ValidateData runs the individual checks in a fixed order and stops at
' the first failure, each of which shows its own message and focuses the offending control.
' SaveDataBook then builds the column list through CreateutField and inserts it via BLLDF.AddData.
' Option Compare Text makes every string comparison here case-insensitive, so for example "div" is
' accepted as "DIV" in ValidateAcctNo.
Option Compare Text
Imports Microsoft.Office.Interop
Partial Public Class frmRecurringDetails
    Inherits System.Windows.Forms.Form

#Region " frmRecurringDetails - Declarations "

#End Region
#Region " frmRecurringDetails - Booking Templates Procedures "
    ''' <summary>
    ''' Inserts one RecurBookStanding row from the form's controls; the recurrence number comes from
    ''' sBookingNr, txt2.Text or txt2.Tag depending on the lblOption.Tag count and on whether a
    ''' matching active row already exists.
    ''' </summary>
    Private Sub SaveDataBook()
        Dim udtError As modGLDeclares.ErrorStruct
        Dim dAmount As Double
        Dim dVatBase As Double
        Dim dTotal As Double
        Dim sMsg As String
        Dim sSql As String
        Dim dvTest As New DataView
        Dim nNoOfFields As Short
        Dim oField As New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
        Dim sRecurId As String
        Try
            ' lblOption.Tag holds the count that decides the path: 1 uses the booking number
            ' directly, anything else first checks for an existing active row for the same
            ' recurrence and entry date.
            nNoOfFields = CShort(F.GVal(CStr(Me.lblOption.Tag)))
            ' dTotal stays -1 and is written into BkgInactive, so each row inserted here carries
            ' -1, which satisfies both of DeleteBookStanding's filters (True in the first query,
            ' non-zero in the second).
            dTotal = -1
            If nNoOfFields = 1 Then
                sRecurId = sBookingNr
            Else
                sRecurId = Trim(txt2.Text)
                ' Database type 1 gets a CONVERT(DATETIME, ..., 101) literal in mm/dd/yyyy form
                ' and tests BkgInactive = 0; other types get a #mm/dd/yyyy# literal and test
                ' BkgInactive <> -1. CDate on msk2 here throws on a non-date entry, which sends
                ' control to the Catch block before the fallback date below is reached.
                If g_nDatabaseType = 1 Then
                    sSql = "Select RecurBookStanding.* From RecurBookStanding"
                    sSql = sSql & " where ((RecurBookStanding.RecurNr =" & txt2.Tag & ")) "
                    sSql = sSql & " AND ((RecurBookStanding.BkgInactive = 0)) "
                    sSql = sSql & " AND ((RecurBookStanding.BkgEntryDate =CONVERT(DATETIME,'" & Format$(CDate(Me.msk2.Text), "MM\/dd\/yyyy") & "',101))) "
                    dvTest = BLLDF.ExecuteDataTable(1, sSql).DefaultView
                Else
                    sSql = "Select * From RecurBookStanding"
                    sSql = sSql & " where (((RecurBookStanding.RecurNr =" & txt2.Tag & ")) "
                    sSql = sSql & " AND ((RecurBookStanding.BkgInactive <> -1)) "
                    sSql = sSql & " AND ((RecurBookStanding.BkgEntryDate =#" & Format$(CDate(Me.msk2.Text), "MM\/dd\/yyyy") & "#))) "
                    dvTest = BLLDF.ExecuteDataTable(1, sSql).DefaultView
                End If
                ' When a matching active row exists, sRecurId keeps the trimmed txt2.Text; when
                ' none exists it switches to txt2.Tag, the same value the query filtered on.
                If dvTest.Count <> 0 Then
                Else
                    sRecurId = txt2.Tag
                    nNoOfFields = 1
                End If

            End If
            oField.SetSQLFields("BkgInactive", dTotal, 3)
            oField.SetSQLFields("BkgDebit", Trim(txt0.Text), 1)
            oField.SetSQLFields("BkgCredit", Trim(txt1.Text), 1)
            oField.SetSQLFields("BkgCCDebit", Trim(txt9.Text), 1)
            oField.SetSQLFields("BkgCCCredit", Trim(txt11.Text), 1)
            oField.SetSQLFields("BkgCODebit", Trim((txt10.Text)), 1)
            oField.SetSQLFields("BkgCOCredit", Trim((txt12.Text)), 1)
            oField.SetSQLFields("BkgText", Trim(txt3.Text), 1)
            ' Unchecked means a standard booking with VAT base, code and percent taken from the
            ' form; checked stores NULL base and percent and an empty VAT code.
            If chk1.Checked = False Then ' Standard 
                dVatBase = g_DataFunctions.GetValue(txt7.Text, False)
                oField.SetSQLFields("BkgVatBase", CStr(dVatBase), 0)
                oField.SetSQLFields("BkgVatCode", Trim(txt4.Text), 1)
                oField.SetSQLFields("BkgVatPercent", CStr(g_DataFunctions.GetValue(CStr(Me.lblVAT3.Tag()), False)), 0)
            Else
                oField.SetSQLFields("BkgVatBase", "NULL", 0)
                oField.SetSQLFields("BkgVatCode", "", 1)
                oField.SetSQLFields("BkgVatPercent", "NULL", 0)
            End If
            oField.SetSQLFields("BkgExchRate", Trim(txt8.Text), 0)
            ' dVatBase is reused here to carry the foreign-currency amount parsed from txt13.
            dVatBase = g_DataFunctions.GetValue(txt13.Text, False)
            oField.SetSQLFields("BkgFCAmount", CStr(dVatBase), 0)
            oField.SetSQLFields("BkgFCCode", Trim(Format(cbo0.Text.ToString, "{0}")), 1)
            ' A non-date entry in msk2 falls back to today's short date string, so the row always
            ' gets an entry date.
            If IsDate(msk2.Text) Then
                oField.SetSQLFields("Bkgentrydate", CDate(msk2.Text), 2)
            Else
                oField.SetSQLFields("Bkgentrydate", Now.ToShortDateString, 2)
            End If
            dAmount = g_DataFunctions.GetValue(txt5.Text, False)
            oField.SetSQLFields("BkgAmount", CStr(dAmount), 0)
            ' CInt on sRecurId raises for a non-numeric value, which is handled by the Catch block
            ' and no row is added.
            oField.SetSQLFields("RecurNr", CStr(CInt(sRecurId)), 0)
            arrField = oField.GetSQLFields()
            BLLDF.AddData(1, arrField, "RecurBookStanding")
        Catch Excpt As Exception
            udtError.nErrorCode = Err.Number
            udtError.sErrorMess = Err.Description
            ' Both branches end the Sub; when ShowErrors does not return 1, the generic message 1
            ' is shown as well.
            If ShowErrors(udtError) = 1 Then
            Else
                sMsg = g_Messages.ShowMessage(1)
                MsgBox(sMsg, MsgBoxStyle.Information, "")
                Exit Sub
            End If
            Exit Sub
        End Try

    End Sub
    ''' <summary>
    ''' Deletes every row for the recurrence in txt2.Tag whose BkgInactive flag is set, which
    ''' includes the rows SaveDataBook writes with -1.
    ''' </summary>
    Private Sub DeleteBookStanding()
        Dim sSql As String
        ' Type 0 uses the "DELETE table.* FROM" form with a True comparison; other types use plain
        ' DELETE FROM with a non-zero test.
        If g_nDatabaseType = 0 Then
            sSql = "DELETE RecurBookStanding.* FROM RecurBookStanding "
            sSql = sSql & "WHERE ((RecurBookStanding.RecurNr) = " & txt2.Tag & ")"
            sSql = sSql & " AND ((RecurBookStanding.BkgInactive = True)) "
        Else
            sSql = "DELETE FROM RecurBookStanding "
            sSql = sSql & "WHERE ((RecurBookStanding.RecurNr) = " & txt2.Tag & ")"
            sSql = sSql & " AND ((RecurBookStanding.BkgInactive <> 0)) "
        End If

        BLLDF.ExecuteSQL(1, sSql)

    End Sub
    ''' <summary>
    ''' Returns True only after every check passes; the first failing check leaves the default
    ''' False, and any exception is swallowed and also yields False.
    ''' </summary>
    Private Function ValidateData() As Boolean
        Try
            ' Order matters: the two account numbers are checked first, then cost centre and cost
            ' object pairs, amount, periodicity and the start date.
            If Not Me.ValidateAcctNo(0) Then Exit Function
            If Not Me.ValidateAcctNo(1) Then Exit Function
            If Not Me.ValidateCC(9, True) Then Exit Function
            If Not Me.ValidateCO(10, True) Then Exit Function
            If Not Me.ValidateCC(11, True) Then Exit Function
            If Not Me.ValidateCO(12, True) Then Exit Function
            If Not Me.ValidateAmount() Then Exit Function
            If Not Me.ValidatePeriodicity() Then Exit Function
            If Me.ValidateMask() = False Then Exit Function
            ' The end-date checks run only when opt1 is selected; ValidateMask1 must come first
            ' because ValidateMask2 calls CDate on msk1, which would throw on a blank or invalid
            ' date and fail silently without a message.
            If opt1.Checked = True Then
                If Me.ValidateMask1() = False Then Exit Function
                If Me.ValidateMask2() = False Then Exit Function

            End If
            ValidateData = True
        Catch Excpt As Exception
        End Try
    End Function
    ''' <summary>
    ''' Requires a selection in cbo1 unless bVATFlag is set, in which case the check is skipped and
    ''' the result is True.
    ''' </summary>
    Private Function ValidatePeriodicity() As Boolean
        Dim sMsg As String
        Dim bInvalid As Boolean
        Try
            If bVATFlag = False Then
                bInvalid = (cbo1.SelectedIndex < 0)
                If bInvalid Then
                    Beep()
                    sMsg = g_Messages.ShowMessage(508)
                    MsgBox(sMsg, MsgBoxStyle.Exclamation, Me.Text)
                    If cbo1.Enabled Then cbo1.Focus()
                    Exit Function
                End If
            End If
            ValidatePeriodicity = True
        Catch Excpt As Exception
        End Try

    End Function
    ''' <summary>
    ''' Rejects an amount in txt5 that parses to exactly 0, unless bVATFlag is set; negative amounts
    ''' pass.
    ''' </summary>
    Private Function ValidateAmount() As Boolean
        Dim sMsg As String
        Dim bInvalid As Boolean
        Try
            If bVATFlag = False Then
                bInvalid = (g_DataFunctions.GetValue((txt5.Text.ToString), False) = 0)
                If bInvalid Then
                    Beep()
                    sMsg = g_Messages.ShowMessage(501)
                    MsgBox(sMsg, MsgBoxStyle.Exclamation, Me.Text)
                    If txt5.Enabled Then txt5.Focus()
                    Exit Function
                End If
            End If
            ValidateAmount = True
        Catch Excpt As Exception
        End Try
    End Function
    ''' <summary>
    ''' Fails with message 308 when the booking text in txt3 is empty; ValidateData does not call
    ''' this check.
    ''' </summary>
    Private Function ValidateText() As Boolean
        Dim sMsg As String
        Dim Excpt As Exception
        Try
            If F.Length(txt3.Text) = 0 Then
                Beep()
                sMsg = g_Messages.ShowMessage(308)
                MsgBox(sMsg, MsgBoxStyle.Exclamation, Me.Text)
                txt3.Focus()
                Exit Function
            End If
            ValidateText = True
        Catch Excpt
        End Try
    End Function
    ''' <summary>
    ''' Compares end date msk1 against start date msk0; an end of 28/02 with a start of 01/03 fails
    ''' with message 502, while equal dates pass.
    ''' </summary>
    Private Function ValidateMask2() As Boolean
        Dim sMsg As String
        Dim bInvalid As Boolean

        Dim dDate1 As Date
        Dim dDate2 As Date
        Dim Excpt As Exception
        Try
            ' The message 5 loaded here is replaced by message 502 before it is shown.
            sMsg = g_Messages.ShowMessage(5)
            dDate1 = CDate(Me.msk0.Text) ' Start Date
            dDate2 = CDate(Me.msk1.Text) ' End Date
            bInvalid = (dDate2 < dDate1)
            If bInvalid Then
                Beep()
                sMsg = g_Messages.ShowMessage(502)
                MsgBox(sMsg, MsgBoxStyle.Information, Me.Text)
                Me.msk1.Focus()
                Exit Function
            End If
            ValidateMask2 = True
        Catch Excpt

        End Try
    End Function
    Private Function ValidateMask1() As Boolean
        Dim sMsg As String
        Dim bInvalid As Boolean
        Dim Excpt As Exception
        Try
            sMsg = g_Messages.ShowMessage(5)
            ' A mask still equal to lblBlankMask.Text means nothing was typed; that case and any
            ' text that is not a date both fail with message 5.
            bInvalid = (msk1.Text = lblBlankMask.Text) Or (Not IsDate(Me.msk1.Text))
            If bInvalid Then
                Beep()
                MsgBox(sMsg, MsgBoxStyle.Exclamation, Me.Text)
                Me.msk1.Focus()
                Exit Function
            End If
            ValidateMask1 = True
        Catch Excpt
        End Try
    End Function
    Private Function ValidateMask() As Boolean
        Dim sMsg As String
        Dim bInvalid As Boolean
        Dim Excpt As Exception
        Try
            sMsg = g_Messages.ShowMessage(5)
            ' Same test as ValidateMask1, applied to the start date in msk0.
            bInvalid = (msk0.Text = lblBlankMask.Text) Or (Not IsDate(Me.msk0.Text))
            If bInvalid Then
                Beep()
                MsgBox(sMsg, MsgBoxStyle.Exclamation, Me.Text)
                Me.msk0.Focus()
                Exit Function
            End If
            ValidateMask = True
        Catch Excpt
        End Try
    End Function
    ''' <summary>
    ''' Validates a cost-object field (txt10 or txt12): a non-empty code must exist in "Chart of
    ''' Accounts" with Category 4 and Kind 4, otherwise message 393 is shown.
    ''' </summary>
    Private Function ValidateCO(ByVal nWhatText As Integer, ByVal bWhat As Boolean) As Boolean
        Dim dvEntry As DataView
        Dim sMsg As String
        Dim nCategory As Short
        Dim nKind As Short
        Dim bInvalid As Boolean
        Dim sFindText As String
        Dim bIsLocked As Boolean
        Dim bGotRecord As Boolean
        Dim sFindCheck As String

        Try
            If nWhatText = 10 Then
                sFindCheck = Trim(Me.txt10.Text)
            Else
                sFindCheck = Trim(Me.txt12.Text)
            End If
            ' With bWhat set, a field text of "-1" marks the entry as locked before any lookup;
            ' this only matters in the empty-field branch further down.
            If bWhat Then
                bIsLocked = (sFindCheck = "-1")
            Else
                bIsLocked = False
            End If
            ' The control is looked up by name inside the pnl container, so nWhatText must match
            ' an existing "txtN" on that panel or the lookup throws and the check returns False.
            sFindText = Trim(Me.Controls("pnl").Controls("txt" & nWhatText).Text)

            If F.Length(sFindText) > 0 Then
                ' The "::" prefix is passed with the code to FindADORecord; only the returned
                ' view's first row is inspected.
                bGotRecord = FindADORecord(0, 1, dvEntry, "Chart of Accounts", "Code", "::" & sFindText, "", False)
                If dvEntry.Count > 0 Then
                    nCategory = F.GVal(Format$(dvEntry(0).Item("Category").ToString, "{0}"))
                    nKind = F.GVal(Format$(dvEntry(0).Item("Kind").ToString, "{0}"))
                    ' The Locked value is read from the record but, unlike ValidateCC, does not
                    ' take part in the validity test.
                    bIsLocked = CBool(dvEntry(0).Item("Locked"))
                    bInvalid = (nCategory <> 4) Or _
                               (nKind <> 4)
                    If bInvalid Then
                        sMsg = g_Messages.ShowMessage(393)
                        Beep()
                        MsgBox(sMsg, MsgBoxStyle.OkOnly, Me.Text)
                        ' A read-only field is unlocked before focusing it so the user can correct
                        ' the code.
                        If CType(Me.Controls("pnl").Controls("txt" & nWhatText), TextBox).ReadOnly Then CType(Me.Controls("pnl").Controls("txt" & nWhatText), TextBox).ReadOnly = False
                        CType(Me.Controls("pnl").Controls("txt" & nWhatText), TextBox).Focus()
                        Exit Function
                    End If
                Else
                    sMsg = g_Messages.ShowMessage(393)
                    Beep()
                    MsgBox(sMsg, MsgBoxStyle.OkOnly, Me.Text)
                    If CType(Me.Controls("pnl").Controls("txt" & nWhatText), TextBox).ReadOnly Then CType(Me.Controls("pnl").Controls("txt" & nWhatText), TextBox).ReadOnly = False
                    CType(Me.Controls("pnl").Controls("txt" & nWhatText), TextBox).Focus()
                    Exit Function
                End If
            Else
                ' An empty field is acceptable unless it was marked locked by the "-1" check
                ' above.
                If bIsLocked Then
                    sMsg = g_Messages.ShowMessage(393)
                    Beep()
                    MsgBox(sMsg, MsgBoxStyle.OkOnly, Me.Text)
                    If CType(Me.Controls("pnl").Controls("txt" & nWhatText), TextBox).ReadOnly Then CType(Me.Controls("pnl").Controls("txt" & nWhatText), TextBox).ReadOnly = False
                    CType(Me.Controls("pnl").Controls("txt" & nWhatText), TextBox).Focus()
                    Exit Function
                End If
            End If
            ValidateCO = True
        Catch Excpt As Exception
        End Try
    End Function
    ''' <summary>
    ''' Validates a cost-centre field (txt9 or txt11) the same way as ValidateCO, but the record
    ''' must have Category 3, Kind 4 and Locked set, and failures show message 392.
    ''' </summary>
    Private Function ValidateCC(ByVal nWhatText As Integer, ByVal bWhat As Boolean) As Boolean
        Dim dvEntry As DataView
        Dim nCategory As Short
        Dim nKind As Short
        Dim sMsg As String
        Dim bInvalid As Boolean
        Dim sFindText As String
        Dim sFindCheck As String
        Dim bIsLocked As Boolean
        Dim bGotRecord As Boolean
        Try

            If nWhatText = 9 Then
                sFindCheck = Trim(Me.txt9.Text)
            Else
                sFindCheck = Trim(Me.txt11.Text)
            End If
            If bWhat Then
                bIsLocked = (sFindCheck = "-1")
            Else
                bIsLocked = False
            End If
            sFindText = Trim(Me.Controls("pnl").Controls("txt" & nWhatText).Text)

            If F.Length(sFindText) > 0 Then
                bGotRecord = FindADORecord(0, 1, dvEntry, "Chart of Accounts", "Code", "::" & sFindText, "", False)
                If dvEntry.Count > 0 Then
                    nCategory = F.GVal(Format$(dvEntry(0).Item("Category").ToString, "{0}"))
                    nKind = F.GVal(Format$(dvEntry(0).Item("Kind").ToString, "{0}"))
                    bIsLocked = CBool(dvEntry(0).Item("Locked"))
                    ' Any one condition fails the check; for example Category 3, Kind 4 with
                    ' Locked false is rejected.
                    bInvalid = (nCategory <> 3) Or _
                               (nKind <> 4) Or _
                               Not bIsLocked

                    If bInvalid Then
                        sMsg = g_Messages.ShowMessage(392)
                        Beep()
                        MsgBox(sMsg, MsgBoxStyle.OkOnly, Me.Text)

                        If CType(Me.Controls("pnl").Controls("txt" & nWhatText), TextBox).ReadOnly Then CType(Me.Controls("pnl").Controls("txt" & nWhatText), TextBox).ReadOnly = False
                        CType(Me.Controls("pnl").Controls("txt" & nWhatText), TextBox).Focus()
                        Exit Function
                    End If
                Else
                    sMsg = g_Messages.ShowMessage(392)
                    Beep()
                    MsgBox(sMsg, MsgBoxStyle.OkOnly, Me.Text)
                    If CType(Me.Controls("pnl").Controls("txt" & nWhatText), TextBox).ReadOnly Then CType(Me.Controls("pnl").Controls("txt" & nWhatText), TextBox).ReadOnly = False
                    CType(Me.Controls("pnl").Controls("txt" & nWhatText), TextBox).Focus()
                    Exit Function
                End If
            Else
                If bIsLocked Then
                    sMsg = g_Messages.ShowMessage(392)
                    Beep()
                    MsgBox(sMsg, MsgBoxStyle.OkOnly, Me.Text)
                    If CType(Me.Controls("pnl").Controls("txt" & nWhatText), TextBox).ReadOnly Then CType(Me.Controls("pnl").Controls("txt" & nWhatText), TextBox).ReadOnly = False
                    CType(Me.Controls("pnl").Controls("txt" & nWhatText), TextBox).Focus()
                    Exit Function
                End If
            End If
            ValidateCC = True
        Catch Excpt As Exception

        End Try
    End Function
    ''' <summary>
    ''' Checks that the account number in txt0 or txt1 exists in MLG001 by Chanum; the literal "DIV"
    ''' skips the lookup and passes.
    ''' </summary>
    Private Function ValidateAcctNo(ByVal shIndex As Short) As Boolean
        Dim dvCOA As DataView
        Dim sAcctNo As String
        Dim bFound As Boolean
        Dim Excpt As Exception
        Try
            sAcctNo = Trim(Me.Controls("pnl").Controls("txt" & shIndex).Text)
            If sAcctNo = "DIV" Then Return True '' Validation for DIV accttype.
            bFound = FindADORecord(0, 1, dvCOA, "MLG001", "Chanum", "::" & sAcctNo, "", False)

            ' On a miss the whole field text is selected before focusing, so typing replaces the
            ' wrong number.
            If dvCOA.Count = 0 Then
                Beep()
                MsgBox(g_Messages.ShowMessage(296), MsgBoxStyle.Exclamation, "")
                CType(Me.Controls("pnl").Controls("txt" & shIndex), TextBox).SelectionStart = 0
                CType(Me.Controls("pnl").Controls("txt" & shIndex), TextBox).SelectionLength = CInt(F.Length(CType(Me.Controls("pnl").Controls("txt" & shIndex), TextBox).Text))
                Me.Controls("pnl").Controls("txt" & shIndex).Focus()
                Exit Function
            End If
            ValidateAcctNo = True
        Catch Excpt
        End Try

    End Function
    ''' <summary>
    ''' Abandons an edit or add: re-enables the list and its buttons, clears the form, disables save
    ''' controls and the panel, then releases the open-form entry for this booking.
    ''' </summary>
    Private Sub CancelEditAdd()
        Try
            lst.Enabled = True
            lst.Focus()
            cmd0.Enabled = True
            cmd2.Enabled = True

            Call SetEditDelButtons()
            ClearForm2()
            'reset buttons
            Me.cmd5.Enabled = False
            Me.cmd6.Enabled = False
            Me.pnl.Enabled = False
            ' Option mode "1" releases the entry registered under "-2"; any other mode releases
            ' the one registered under sRecord.
            If Me.lblOption.Tag = "1" Then ' options default
                bFlag = g_DataEx.ExitOpenForms("RECBOOKING", "-2", "") ' CanCupd from booking

            Else
                bFlag = g_DataEx.ExitOpenForms("RECBOOKING", sRecord, "") ' CanCupd from booking
            End If
            SetButtonDefaults()
            If Me.txt0.Enabled Then Me.txt0.Focus()
        Catch Excpt As Exception
        End Try
    End Sub
#End Region
#Region " Change Format "
    ''' <summary>
    ''' Sets panel position and form height by layout: a non-zero nFull selects case 2, which no
    ''' Case handles, so the layout is left unchanged.
    ''' </summary>
    Private Sub ChangeFormat(ByVal nFull As Short)
        Dim bOption As Boolean
        Dim nVerticalHeight As Integer
        Dim nHorizontalWidth As Integer
        Dim nCheck As Short
        Dim Excpt As Exception
        Try
            nVerticalHeight = Me.Height
            nHorizontalWidth = Me.Width
            If nFull Then
                nCheck = 2
            Else
                If modGLDeclares.globalVarsGL.bFCFlag Then
                    nCheck = 1
                Else
                    nCheck = 0
                End If
            End If
            ' Case 0 (no foreign currency) uses pnl1.Top 116 and height 237 with cbo0 sent behind;
            ' case 1 (bFCFlag set) uses 157 and 251 and brings the currency combo to the front.
            Select Case nCheck
                Case 0
                    bOption = False
                    Me.pnl1.Top = 116
                    Me.Height = 237
                    cbo0.SendToBack()

                Case 1
                    bOption = True
                    Me.pnl1.Top = 157
                    Me.Height = 251
                    Me.cbo0.BringToFront()
            End Select
        Catch Excpt
        End Try

    End Sub
#End Region
End Class
