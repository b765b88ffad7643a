' Collects a booking date, voucher date, account group, text, foreign currency and exchange rate,
' then runs a foreign-currency translation when OK is pressed. Load sets the date masks before the
' dates, fills the two combos, applies language texts and clears the entry fields. The OK path
' runs ValidateData first and then CreateAppendSQL. When g_nDatabaseType is 1, CreateAppendSQL
' calls stored procedure GL_FCTranslation and checks TempFCTrans for rows; otherwise it hands the
' criteria to CreateAppendBookings. bBusy guards the button, menu and toolbar handlers against
' re-entry, bBackKey carries a key press from msk_KeyDown to msk_TextChanged, and bSelect is set
' by the click handlers and cleared by the leave handlers.
Option Compare Text
Imports System.Data.Common
Imports fennoNex
Public Class frmFCTranslation
    ''' <summary>
    ''' Set at the start of cmd_Click, mnu_Click and btn_Click. A click that arrives while it is
    ''' True is ignored. cmd_Click and mnu_Click clear it again in their Catch as well as on the
    ''' normal path.
    ''' </summary>
    Private bBusy As Boolean

    ''' <summary>
    ''' Each time the form becomes active, txt2 is refilled with the rate for cbo1's currency
    ''' against the company currency as of Now. A rate the user typed is therefore replaced whenever
    ''' the form is activated again. The format gives four decimals and group separators, so 1234.5
    ''' shows as "1,234.5000".
    ''' </summary>
    Private Sub frmFCTranslation_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try

            Dim cStartCurr As String = cbo1.Text
            txt2.Text = Format(g_DataFunctionsDB.ReturnExchRate("", cStartCurr, Now, globalvars.g_sCompanyCurrency), "#,##0.0000")

            '=== Set cursor to default shape ===
            Me.Cursor = System.Windows.Forms.Cursors.Default

        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmFCTranslation_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape Then
            ' This is the same cleanup as cmd0. The key is the company number followed by "7", so
            ' company 12 gives "127".
            g_DataFunctionsDB.DeleteTempTables(globalvars.g_lCompanyNr.ToString & "7")
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Set by msk_KeyDown for Back or Delete and reset by the next msk_TextChanged. That one text
    ''' change then skips the CheckIfDate1_GL reformatting, so deleting characters is not undone.
    ''' </summary>
    Private bBackKey As Boolean

    ''' <summary>
    ''' The order matters. InitMasks records the blank mask text before InitDates writes dates into
    ''' msk0/msk1, and ValidateDates compares against that record. Setting cbo1.SelectedIndex in
    ''' LoadcboTable1New raises cbo_SelectedIndexChanged, which fills txt2 and enables cmd1.
    ''' ClearEntryForm runs last, so it blanks cbo0 again and leaves cmd1 disabled.
    ''' </summary>
    Private Sub frmFCTranslation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            '=== Clear Masks ===
            InitMasks()

            '=== Init. BookingDates and VoucherDates with todays date ===
            InitDates()

            '=== Fill Combos ===
            LoadcboTable0New()
            LoadcboTable1New()


            '=== show labels ===
            If globalvars.g_bLngFileOK = True Then
                ShowLabelsGL(Me)

                '=== Show menu labels ===
                ShowMenuLabels()

                '=== Show toolbar labels ===
                ShowTlbrLabels()
            End If

            '=== Clear Entry form ===
            ClearEntryForm()

            ' The tooltips are built from the menu captions after ShowMenuLabels has translated
            ' them, so these lines must stay after that call.
            btn0.ToolTipText = F.StripULine(mnu0_0.Text)
            btn1.ToolTipText = F.StripULine(mnu0_1.Text)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Each caption is read from the language file, with the form name as the section and the item
    ''' name as the key. An empty result keeps the current text. Only the top-level items of mnu and
    ''' the dropdown items of mnu0 are handled.
    ''' </summary>
    Private Sub ShowMenuLabels()

        Try
            Dim i As Integer
            Dim ctlMnu As Object
            Dim cMenuTxt As String

            '=== Main menu bar (level 0) ===
            For i = 0 To mnu.Items.Count - 1
                ' Option Compare Text makes this prefix test case-insensitive. An item name
                ' shorter than three characters makes Substring throw. The single Catch then ends
                ' the whole method, so later items keep their current text.
                If mnu.Items.Item(i).Name.Substring(0, 3) = "mnu" Then
                    ctlMnu = mnu.Items.Item(i)

                    '=== Load menu text into language variable ===
                    cMenuTxt = profile.ReadProfileString(Me.Name, ctlMnu.name, globalVarsGL.g_sGLFrmLngFile)

                    '=== If not defined, use default language ===
                    If cMenuTxt = "" Then
                        cMenuTxt = ctlMnu.Text
                    End If

                    '=== Show menu text ===
                    ctlMnu.Text = cMenuTxt
                End If
            Next

            '=== Dropdown level 1 (level 1) ===
            For i = 0 To mnu0.DropDownItems.Count - 1
                If mnu0.DropDownItems.Item(i).Name.Substring(0, 3) = "mnu" Then
                    ctlMnu = mnu0.DropDownItems.Item(i)

                    '=== Load menu text into language variable ===
                    cMenuTxt = profile.ReadProfileString(Me.Name, ctlMnu.name, globalVarsGL.g_sGLFrmLngFile)

                    '=== If not defined, use default language ===
                    If cMenuTxt = "" Then
                        cMenuTxt = ctlMnu.Text
                    End If

                    '=== Show menu text ===
                    ctlMnu.Text = cMenuTxt
                End If
            Next

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Works like ShowMenuLabels, but writes a button's text only when the language file returns a
    ''' non-empty value.
    ''' </summary>
    Private Sub ShowTlbrLabels()

        Try
            Dim i As Short
            Dim ctlBtn As Object
            Dim cTlbrTxt As String

            '=== Toolbar ===
            For i = 0 To tlbr.Items.Count - 1
                If tlbr.Items.Item(i).Name.Substring(0, 3) = "btn" Then
                    ctlBtn = tlbr.Items.Item(i)

                    '=== Load toolbar text into language variable ===
                    cTlbrTxt = profile.ReadProfileString(Me.Name, ctlBtn.name, globalVarsGL.g_sGLFrmLngFile)

                    '=== If not defined, use default language ===
                    If cTlbrTxt <> "" Then
                        ctlBtn.Text = cTlbrTxt
                    End If
                End If
            Next

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Clearing txt1 raises txt_TextChanged, which also leaves cmd1 disabled.
    ''' </summary>
    Private Sub ClearEntryForm()

        Try
            txt1.Text = ""
            cbo0.Text = ""

            '=== Disable OK-Button ===
            cmd1.enabled = False
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Fills cbo1 with an empty first entry followed by one entry per row of the Currencies table.
    ''' </summary>
    Private Sub LoadcboTable1New()
        Dim DRV As DataView = Nothing
        Dim bFound As Boolean
        Try
            cbo1.Items.Clear()
            cbo1.Items.Add("")

            bFound = FindADORecord(0, 0, DRV, "Currencies", "", "", "", False)
            If DRV.Count <> 0 Then
                For Ctr As Short = 0 To DRV.Count - 1
                    Dim DRVTmp As DataRowView = DRV(Ctr)

                    Dim sCurrency As String

                    '=== Add next Currency ===
                    sCurrency = Format(DRVTmp("Currency").ToString, "{0}")
                    cbo1.Items.Add(sCurrency)
                    DRVTmp = Nothing
                Next Ctr
            End If

            '=== Insert IF Tag Value not Zero, else preselect line ===
            If Len(cbo1.Tag) > 0 Then
                cbo1.Text = cbo1.Tag
            Else
                cbo1.SelectedIndex = 1   '===Currency Nr
            End If

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Fills cbo0 with an empty first entry followed by the distinct, non-empty account groups in
    ''' sorted order; GROUP BY removes the duplicates.
    ''' </summary>
    Private Sub LoadcboTable0New()
        Dim DRV As DataView

        Try
            cbo0.Items.Clear()
            cbo0.Items.Add("")

            Dim cSQLString As String
            cSQLString = "SELECT [Chart of Accounts].[Group] " & _
                "FROM [Chart of Accounts] " & _
                "Where ((([Chart of Accounts].[Group]) Is Not Null " & _
                        "And ([Chart of Accounts].[Group]) <> '')) "
            cSQLString = cSQLString & "Group By [Chart of Accounts].[Group] " & _
                        "Order By [Chart of Accounts].[Group];"

            DRV = BLLDF.ExecuteDataTable(1, cSQLString).DefaultView

            '=== Load LSt with data, if available ===
            If DRV.Count <> 0 Then
                For i As Short = 0 To DRV.Count - 1
                    Dim sAcctGroup As String

                    '=== Fill List (cbo0) with account groups ===
                    sAcctGroup = Format(DRV(i)("Group").ToString, "{0}")
                    cbo0.Items.Add(sAcctGroup)
                Next
            End If

            '=== Insert IF Tag Value not Zero, else preselect line ===
            If F.Length(cbo0.Tag) > 0 Then
                cbo0.Text = cbo0.Tag
            Else
                ' Index 0 is the empty entry, meaning no group is preselected.
                cbo0.SelectedIndex = 0
            End If

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Both date fields start at today. If today is after the end of the selected calendar year
    ''' (current or previous, chosen by g_nActYearCurrent), they start at that end date instead.
    ''' </summary>
    Private Sub InitDates()
        Dim dStartDate, dCalEnd As Date
        Try

            dStartDate = Date.Today
            If globalVarsGL.g_nActYearCurrent = True Then
                dCalEnd = globalVarsGL.g_dActCalEnd
            Else
                dCalEnd = globalVarsGL.g_dPrevCalEnd
            End If
            If dStartDate > dCalEnd Then
                dStartDate = dCalEnd
            End If

            msk0.Text = Format(dStartDate, globalvars.g_sDateFormat)
            msk1.Text = Format(dStartDate, globalvars.g_sDateFormat)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' lblBlankMask holds the text of an empty box under the chosen mask. ValidateDates compares
    ''' each date field against it to spot fields that were never filled, so this must run before
    ''' any date is written.
    ''' </summary>
    Private Sub InitMasks()
        Try
            '=== Adjust Mask for Date according to selected Default Date format ===
            msk0.Mask = GetDateMask()
            msk1.Mask = msk0.Mask

            '=== Store Empty Mask into hidden Label for later use ===
            lblBlankMask.Text = msk0.Text
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The first click after entering the box selects everything, unless the user has already
    ''' marked some text. bSelect stays True until txt_Leave, so later clicks place the caret
    ''' normally.
    ''' </summary>
    Private Sub txt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt1.Click, txt2.Click
        Dim oTxt As TextBox = sender
        Dim cSelectedText As String

        Try
            If Not bSelect Then
                '=== Select only if no Text is selected yet ===
                cSelectedText = oTxt.SelectedText
                If cSelectedText.Trim.Length = 0 Then
                    oTxt.SelectAll()
                    bSelect = True
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt1.GotFocus, txt2.GotFocus
        Try
            CType(sender, TextBox).SelectAll()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txt1.KeyPress, txt2.KeyPress

        Try
            '=== If no tag defined or key is control key, quit ===
            If F.Length(sender.Tag) <= 0 Or Asc(e.KeyChar) < 32 Then
                Exit Sub
            End If
            e.KeyChar = F.EditKeyPressControl(sender, e.KeyChar)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt1.Leave, txt2.Leave
        Try
            bSelect = False
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt1.LostFocus, txt2.LostFocus
    End Sub

    ''' <summary>
    ''' The column number taken from the sender's name picks "txt" plus that number inside grp0, so
    ''' both boxes must sit in grp0. cmd1 follows only the box that changed, so emptying txt2
    ''' disables OK even when txt1 has text.
    ''' </summary>
    Private Sub txt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt1.TextChanged, txt2.TextChanged
        Try
            Dim nColumn As Short = F.GVal(sender.name)

            '=== Enable OK-Button if text not empty ===
            If Me.Controls("grp0").Controls("txt" & nColumn).Text <> "" Then
                cmd1.enabled = True
            Else
                cmd1.enabled = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same first-click select-all rule as txt_Click, reset by msk_Leave.
    ''' </summary>
    Private Sub msk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.Click, msk1.Click

        Dim oMsk As MaskedTextBox = sender
        Dim cSelectedText As String

        Try
            If Not bSelect Then
                '=== Select only if no Text is selected yet ===
                cSelectedText = oMsk.SelectedText
                If cSelectedText.Trim.Length = 0 Then
                    oMsk.SelectAll()
                    bSelect = True
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub msk_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.GotFocus, msk1.GotFocus

        Try
            CType(sender, MaskedTextBox).SelectAll()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' F4 opens the date lookup for the box that has focus. Back and Delete only set bBackKey for
    ''' msk_TextChanged.
    ''' </summary>
    Private Sub msk_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles msk0.KeyDown, msk1.KeyDown

        Dim nColumn As Short

        Try
            nColumn = F.GVal(sender.name)

            If e.KeyCode = Keys.F4 Then
                '=== Call LookUp Function ===
                Select Case nColumn
                    Case 0
                        DateLookup(msk0)
                    Case 1
                        DateLookup(msk1)
                End Select
            Else
                '=== Don't modify content if "Back/Del" was pressed ===
                If e.KeyCode = Keys.Back Then
                    bBackKey = True
                ElseIf e.KeyCode = Keys.Delete Then
                    bBackKey = True
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub msk_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.Leave, msk1.Leave
        Try
            bSelect = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The entry is normalised with CheckIfDate1_GL and written back only when the result passes
    ''' CheckIfDate and differs from what was typed. An entry that fails stays as it is for
    ''' ValidateDates to reject.
    ''' </summary>
    Private Sub msk_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.LostFocus, msk1.LostFocus
        Dim nColumn As Short
        Dim cTemp, [cDate] As String

        Try
            nColumn = F.GVal(sender.name)
            Select Case nColumn
                Case 0, 1
                    cTemp = Trim(CType(Me.Controls("grp0").Controls("msk" & nColumn), MaskedTextBox).Text)
                    If F.Length(cTemp) <> 0 Then
                        [cDate] = CheckIfDate1_GL(cTemp)
                        If g_DateFunctions.CheckIfDate([cDate]) = True Then
                            If cTemp <> [cDate] Then
                                CType(Me.Controls("grp0").Controls("msk" & nColumn), MaskedTextBox).Text = [cDate]
                            End If
                        End If
                    End If
            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' nColumn 0 is Cancel and 1 is OK. After Close in case 0, the code still runs on to reset the
    ''' cursor and bBusy.
    ''' </summary>
    Private Sub cmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd0.Click, cmd1.Click
        Dim nColumn As Short

        Try
            nColumn = F.GVal(sender.name)

            '=== Prevent double clicks ===
            If bBusy Then Exit Sub
            bBusy = True

            '=== Set cursor to hourglass ===
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            Select Case nColumn
                Case 0
                    '=== Delete temp Tables ===
                    g_DataFunctionsDB.DeleteTempTables(globalvars.g_lCompanyNr.ToString & "7")   ' 7 for template "GL Translate"

                    '==== Close the form ===
                    Me.Close()
                Case 1
                    '=== Create FC Translation for Template ===
                    If ValidateData() = True Then
                        CreateAppendSQL(2)
                        '=== Disable OK-Button ===
                        cmd1.enabled = False
                    End If
            End Select   '=== nColumn ===

            '=== Set cursor to default shape ===
            Me.Cursor = System.Windows.Forms.Cursors.Default

            bBusy = False

        Catch ex As Exception
            bBusy = False
        End Try
    End Sub

    ''' <summary>
    ''' Reads all criteria from the form. nOption is used only on the CreateAppendBookings path.
    ''' </summary>
    Private Sub CreateAppendSQL(ByVal nOption As Integer)
        Dim cBookingDate1, cBookingGroup, cVoucherDate1, cText, cFCCode, cMsg, cSQLString As String
        Dim dValStartDay, dValEndDay As Date
        Dim bIncludeTrial As Boolean
        Dim params() As System.Data.Common.DbParameter = Nothing
        Dim fExchangeRate As Double
        Dim cStoredProcedure As String
        Dim dblSecondBaseCurr As Double
        Dim dba As DbCompanyHelperDA = New DbCompanyHelperDA
        Dim DRVTmp As DataView = Nothing
        Dim DRV As DataView = Nothing

        Try
            '==== Prepare selection criteria's ===
            cBookingDate1 = "#" & Format(CDate(msk0.Text), "MM\/dd\/yyyy") & "#"
            cBookingGroup = Trim(cbo0.Text)
            cVoucherDate1 = "#" & Format(CDate(msk1.Text), "MM\/dd\/yyyy") & "#"
            cText = Trim(txt1.Text)
            bIncludeTrial = chk0.Checked

            cFCCode = Trim(cbo1.Text)
            fExchangeRate = g_DataFunctions.GetValue((txt2.Text), False)

            ' Database type 1 runs the stored procedure. Every other value goes to
            ' CreateAppendBookings.
            If g_nDatabaseType = 1 Then
                '==== Prepare selection criteria's ===
                dValStartDay = CDate(msk0.Text)
                dValEndDay = CDate(msk1.Text)

                dblSecondBaseCurr = g_DataFunctionsDB.ReturnCurrencyUnit(cFCCode)
                ' A zero or negative currency unit becomes 1, so a unit of 100 is passed as 100
                ' and a unit of 0 as 1.
                If dblSecondBaseCurr <= 0 Then
                    dblSecondBaseCurr = 1
                End If

                '=== Create Temp Table ===
                dValStartDay = CDate(msk0.Text)
                dValEndDay = CDate(msk1.Text)

                cStoredProcedure = "GL_FCTranslation"

                ' params grows one slot at a time and ends with nine entries, indices 0 to 8. The
                ' names must match the procedure's parameter names.
                ReDim Preserve params(0)
                ' The date is first turned into a string in the current culture's format and then
                ' passed as a DateTime parameter.
                params(0) = dba.CreateParameter("@A_BookingDate_DT", DbType.DateTime, "" & dValStartDay & "")
                ReDim Preserve params(1)
                params(1) = dba.CreateParameter("@A_BookingGroup_VC", DbType.String, cBookingGroup)
                ReDim Preserve params(2)
                params(2) = dba.CreateParameter("@A_VoucherDate_DT", DbType.DateTime, "" & dValEndDay & "")
                ReDim Preserve params(3)
                ' Only the first 50 characters of the text are passed.
                params(3) = dba.CreateParameter("@A_Text_VC", DbType.String, F.Left((cText), 50))
                ReDim Preserve params(4)
                params(4) = dba.CreateParameter("@A_FCCode_VC", DbType.String, cFCCode)
                ReDim Preserve params(5)
                params(5) = dba.CreateParameter("@A_ExchangeRate_FL", DbType.Double, fExchangeRate)
                ReDim Preserve params(6)
                If bIncludeTrial Then
                    params(6) = dba.CreateParameter("@A_IncludeTrial_BT", DbType.Boolean, 1)
                Else
                    params(6) = dba.CreateParameter("@A_IncludeTrial_BT", DbType.Boolean, 0)
                End If
                ReDim Preserve params(7)
                ' This parameter is always passed as an empty string.
                params(7) = dba.CreateParameter("@A_Inntact_VC", DbType.String, "")
                ReDim Preserve params(8)
                params(8) = dba.CreateParameter("@A_CurrUnit_FL", DbType.Double, dblSecondBaseCurr)
                ' An error from the procedure is shown and ends the method. An empty TempFCTrans
                ' afterwards shows message 378 and ends the method.
                Try
                    BLLDF.ExecuteStoredProcedureData(1, cStoredProcedure, params)
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation, "")
                    Exit Sub
                End Try

                ' The rows of TempFCTrans are only counted here.
                cSQLString = "Select * From dbo.[TempFCTrans]"
                DRVTmp = BLLDF.ExecuteDataTable(1, cSQLString).DefaultView

                If DRVTmp.Count = 0 Then
                    cMsg = g_Messages.ShowMessage(378)
                    MsgBox(cMsg, MsgBoxStyle.Information, "")
                    Exit Sub
                End If
            Else
                ' This path receives the "#"-delimited date strings, the group, the text and the
                ' trial flag, but not the currency, rate or currency unit.
                CreateAppendBookings(nOption, cBookingDate1, cBookingGroup, cVoucherDate1, cText, bIncludeTrial)

            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs ValidateDates first, then ValidateBookDate, and stops at the first failure, each of
    ''' which shows its own message. The result stays False after an early exit or an exception.
    ''' </summary>
    Private Function ValidateData() As Boolean

        Try
            '=== Check if BookingDate is valid ===
            If Not ValidateDates() Then
                Exit Function
            End If

            '=== Check if BookingDate is within current Calendar ===
            If Not ValidateBookDate() Then
                Exit Function
            End If

            ValidateData = True
        Catch ex As Exception

        End Try
    End Function


    ''' <summary>
    ''' Only msk0 is range-checked. Booking is allowed from the calendar start plus the locked
    ''' months up to the calendar end, both ends inclusive. With g_nActLocked 3, the earliest
    ''' accepted date is three months after g_dActCalStart.
    ''' </summary>
    Private Function ValidateBookDate() As Boolean
        Dim nStartDate, nEndDate, nCompare As Double
        Dim bTemp As Boolean

        Try
            ' OLE Automation date numbers are compared. A date typed without a time is midnight,
            ' so the calendar end date itself still passes.
            nCompare = CDate(msk0.Text).ToOADate

            If globalVarsGL.g_nActYearCurrent = True Then
                nStartDate = DateAdd("m", globalVarsGL.g_nActLocked, globalVarsGL.g_dActCalStart).ToOADate
                nEndDate = globalVarsGL.g_dActCalEnd.ToOADate
            Else
                nStartDate = DateAdd("m", globalVarsGL.g_nPrevLocked, globalVarsGL.g_dPrevCalStart).ToOADate
                nEndDate = globalVarsGL.g_dPrevCalEnd.ToOADate
            End If
            bTemp = False
            If nCompare >= nStartDate And nCompare <= nEndDate Then
                bTemp = True
            End If
            If bTemp = False Then
                Beep()
                MsgBox(g_Messages.ShowMessage(323), MsgBoxStyle.Exclamation, "")
                msk0.Focus()
            End If

            ValidateBookDate = bTemp
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Loops over msk0 and then msk1, stopping at the first bad field. nCtr keeps that field's
    ''' index so it can get focus after message 5.
    ''' </summary>
    Private Function ValidateDates() As Boolean

        Dim nCtr As Integer
        Dim lTemp As Integer

        Try
            '=== Make sure Start/End-Date field contain valid Dates (empty lines are not OK) ===
            For lCtr As Integer = 0 To 1
                nCtr = lCtr
                If CType(Me.Controls("grp0").Controls("msk" & lCtr), MaskedTextBox).Text <> lblBlankMask.Text Then
                    ' Fields left at the blank mask count as invalid dates.
                    lTemp = Not IsDate(CType(Me.Controls("grp0").Controls("msk" & lCtr), MaskedTextBox).Text)
                Else
                    lTemp = -1
                End If
                If lTemp <> 0 Then
                    Exit For
                End If
            Next
            If lTemp <> 0 Then
                Beep()
                MsgBox(g_Messages.ShowMessage(5), MsgBoxStyle.Exclamation, "")
                CType(Me.Controls("grp0").Controls("msk" & nCtr), MaskedTextBox).Focus()
                Exit Function
            End If
            ValidateDates = True

        Catch ex As Exception

        End Try
    End Function


    ''' <summary>
    ''' Changing cbo1 recalculates the rate in txt2. A change in either combo enables cmd1.
    ''' </summary>
    Private Sub cbo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo0.SelectedIndexChanged, cbo1.SelectedIndexChanged
        Try
            Dim nColumn As Short
            Dim cStartCurr As String

            nColumn = F.GVal(sender.name)

            If nColumn = 1 Then
                cStartCurr = cbo1.Text
                txt2.Text = Format(g_DataFunctionsDB.ReturnExchRate("", cStartCurr, Now, globalvars.g_sCompanyCurrency), "#,##0.0000")
            End If
            cmd1.enabled = True
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Repeats the rate lookup on a click of cbo1 without touching cmd1.
    ''' </summary>
    Private Sub cbo0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo0.Click, cbo1.Click
        Try
            Dim nColumn As Short
            Dim cStartCurr As String

            nColumn = F.GVal(sender.name)

            If nColumn = 1 Then
                cStartCurr = cbo1.Text
                txt2.Text = Format(g_DataFunctionsDB.ReturnExchRate("", cStartCurr, Now, globalvars.g_sCompanyCurrency), "#,##0.0000")
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Leaving cbo1 recalculates the rate too, so a currency typed rather than picked also updates
    ''' txt2, replacing any rate the user entered.
    ''' </summary>
    Private Sub cbo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo0.LostFocus, cbo1.LostFocus
        Try
            Dim nColumn As Short
            Dim cStartCurr As String

            nColumn = F.GVal(sender.name)

            If nColumn = 1 Then
                cStartCurr = cbo1.Text
                txt2.Text = Format(g_DataFunctionsDB.ReturnExchRate("", cStartCurr, Now, globalvars.g_sCompanyCurrency), "#,##0.0000")
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Menu item 0 previews, 1 prints and 2 closes. These share bBusy with the buttons.
    ''' </summary>
    Private Sub mnu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu0_0.Click, mnu0_1.Click, mnu0_2.Click
        Dim nColumn As Short

        Try
            nColumn = F.GVal(sender.name)

            '=== Prevent double clicks ===
            If bBusy Then Exit Sub
            bBusy = True

            '=== Set cursor to hourglass ===
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            Select Case nColumn
                Case 0
                    PrintItem(True)

                Case 1
                    PrintItem(False)

                Case 2
                    Me.Close()
            End Select

            '=== Set cursor to default shape ===
            Me.Cursor = System.Windows.Forms.Cursors.Default

            bBusy = False

        Catch ex As Exception
            bBusy = False
        End Try
    End Sub

    ''' <summary>
    ''' Exceptions from ShowFCTranslation stop here, so callers always go on to reset bBusy and the
    ''' cursor.
    ''' </summary>
    Private Sub PrintItem(ByVal bPreview As Boolean)
        Try
            ShowFCTranslation(bPreview)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn0.Click, btn1.Click

        Dim cColumn As String

        Try
            If Not bBusy Then
                bBusy = True
                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

                ' cColumn is a String, and the Case values 0 and 1 are matched against it by
                ' implicit conversion.
                cColumn = F.GVal(sender.name)
                Select Case cColumn
                    Case 0
                        PrintItem(True)
                    Case 1
                        PrintItem(False)
                End Select

                bBusy = False
                Me.Cursor = System.Windows.Forms.Cursors.Default
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' No Try here. Focus goes back to the box after the lookup, so msk_GotFocus selects its whole
    ''' text.
    ''' </summary>
    Private Sub LookUpDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lkp0.Click, lkp1.Click
        Dim cLookUpControlName As String

        '=== Click on LookUp-Button ===
        cLookUpControlName = CType(sender, Button).Name
        Select Case cLookUpControlName
            Case "lkp0"
                DateLookup(msk0)
                msk0.Focus()
            Case "lkp1"
                DateLookup(msk1)
                msk1.Focus()
        End Select
    End Sub


    ''' <summary>
    ''' When a date check changes the text, assigning it raises TextChanged again, and the check
    ''' runs once more on the new text. The Back/Delete branch assigns the same text and clears the
    ''' flag. Each change also makes cmd1 the AcceptButton, so Enter triggers OK.
    ''' </summary>
    Private Sub msk_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.TextChanged, msk1.TextChanged
        Try
            If bBackKey Then
                '=== Dont modify content if "Back/Del" was pressed ===
                CType(sender, MaskedTextBox).Text = sender.text
                bBackKey = False
            Else
                '=== Check entry for valid dates ===
                CType(sender, MaskedTextBox).Text = CheckIfDate1_GL(sender.text)
            End If

            '==== Set Default-OK-Button ===
            AcceptButton = cmd1
        Catch ex As Exception

        End Try
    End Sub

End Class
