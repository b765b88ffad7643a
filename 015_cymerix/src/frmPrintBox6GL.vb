' Runs a general-ledger cost center or cost object report dialog. It fills two masked date boxes
' from the current or previous fiscal calendar, checks them, and passes an archive mode,
' orientation and export path to ShowCCCOStatement. Report runs, the filter dialog and CloseForm
' all read or write globalVarsGL.g_bFilterFlag and g_sSQLFilter; cmd_Click saves the flag before a
' run and restores it afterwards. The focus and key handlers share sLastObject, nLastIndex,
' bBackKey and bSelect to copy the from-date into a blank to-date and to control reformatting. The
' public CreateSQL and CreatetblTemp methods build either SQL Server text or Jet-style temp tables
' holding detail postings (26) or per-account debit, credit and budget sums (28).
Option Compare Text

#Region "Imports..."

Imports System.Math

#End Region

Public Class frmPrintBox6GL

    'Add this - Preview GUI
    Dim bFilter As Boolean
    ''' <summary>
    ''' Holds "mask" while a date mask was the last control to get focus. Check boxes, buttons and
    ''' lookup buttons clear it when they gain focus, so msk_GotFocus copies a date only on a direct
    ''' move from one mask to the next.
    ''' </summary>
    Dim sLastObject As String
    ''' <summary>
    ''' Index of the mask that last had focus; msk_GotFocus compares it with the index of the mask
    ''' now getting focus.
    ''' </summary>
    Dim nLastIndex As Integer
    ''' <summary>
    ''' Set by Backspace or Delete in msk_KeyDown so the next msk_TextChanged keeps the typed text
    ''' instead of reformatting it; that handler clears it after one use.
    ''' </summary>
    Dim bBackKey As Boolean
#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Fires on every activation, but the setup runs only while Tag is empty. Focus goes to the
    ''' first visible date mask, and the filter check boxes are set from the global filter state.
    ''' </summary>
    Private Sub frmPrintBox6GL_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try

            Me.Cursor = Cursors.Default
            If Me.Tag = "" Then
                If msk0.Visible = True Then
                    msk0.Focus()
                Else
                    msk1.Focus()
                End If
                InitOption()
                ' With a filter already active, chk1 (keep filter) is enabled and checked and chk3
                ' is locked; with no filter, chk1 is disabled and unchecked and chk3 is available.
                If globalVarsGL.g_bFilterFlag Then
                    chk1.Enabled = True
                    chk3.Enabled = False
                    chk1.Checked = True
                Else
                    chk1.Enabled = False
                    chk3.Enabled = True
                    chk1.Checked = False
                End If
            End If
        Catch exc As Exception
        End Try
    End Sub
    Private Sub InitOption()
        Try
            Dim nReportType As Short
            nReportType = Val(lblReportType.Text)
        Catch exc As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Clears the local copy of the filter flag; the global flag itself is reset only in CloseForm.
    ''' </summary>
    Private Sub frmPrintBox6GL_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            bFilter = False
        Catch exc As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Escape goes through CloseForm, so the global filter is also cleared, not just the window
    ''' closed.
    ''' </summary>
    Private Sub frmPrintBox6GL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            CloseForm()
        End If
    End Sub
    ''' <summary>
    ''' In the Lite edition cmd3, which opens the filter dialog, and chk2 are disabled. Labels are
    ''' localised only when the language file loaded.
    ''' </summary>
    Private Sub frmPrintBox6GL_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            cmd3.Enabled = Not globalvars.bFinancialLite
            chk2.Enabled = Not globalvars.bFinancialLite
            If globalvars.g_bLngFileOK Then
                modCCGL.ShowLabelsGL(Me)
            End If
            ' InitMasks must run before InitDates, because it records the text of the still-empty
            ' mask in lblBlankMask before any date is written into it.
            InitMasks()
            InitDates()
            ' The label text is compared with the number 1 through implicit conversion. Report
            ' type 1 shows chk5; every other type shrinks grp0 to 149 pixels instead.
            If lblReportType.Text = 1 Then
                chk5.Visible = True
            Else
                grp0.Height = 149
            End If
        Catch exc As Exception
        End Try
    End Sub
    Private Sub InitDates()
        Try
            Dim dFrom As Date
            Dim dTo As Date
            ' A nonzero g_nActYearCurrent selects the current fiscal calendar bounds; zero selects
            ' the previous year's.
            If globalVarsGL.g_nActYearCurrent Then
                dFrom = globalVarsGL.g_dActCalStart
                dTo = globalVarsGL.g_dActCalEnd
            Else
                dFrom = globalVarsGL.g_dPrevCalStart
                dTo = globalVarsGL.g_dPrevCalEnd
            End If
            ' Both dates are formatted with the application's date format so that they fit the
            ' mask set by InitMasks.
            msk0.Text = Format(dFrom, globalvars.g_sDateFormat)
            msk1.Text = Format(dTo, globalvars.g_sDateFormat)
        Catch exc As Exception
        End Try
    End Sub

    Private Sub InitMasks()
        Try
            msk0.Mask = GetDateMask()
            msk1.Mask = msk0.Mask
            ' lblBlankMask keeps the empty mask text, meaning literals and prompts only.
            ' ValidateDate and msk_GotFocus compare against it to tell an unfilled mask from one
            ' holding a date.
            lblBlankMask.Text = msk0.Text
        Catch exc As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Shared by all five check boxes. Only chk0 (nIndex 0) changes the report number and template.
    ''' Every click then re-derives chk2 and chk4, which stay enabled only while chk0 is unchecked.
    ''' </summary>
    Private Sub chk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk0.Click, chk1.Click, chk2.Click, chk3.Click, chk4.Click
        Dim nIndex As Short
        Dim bEnabled As Boolean
        nIndex = F.GVal(sender.name)
        Try
            If nIndex = 0 Then
                SelectReportNr(nIndex)
                GetTemplate()
            End If
            bEnabled = Not chk0.Checked
            chk2.Enabled = bEnabled
            chk4.Enabled = bEnabled
        Catch exc As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Reads the report number set by SelectReportNr and stores the lower-cased report file name
    ''' returned by GetReportFilename for prefix "GLR".
    ''' </summary>
    Private Sub GetTemplate()
        Try
            Dim nReportNr As Short
            nReportNr = F.GVal(lblReportNr.Text)
            lblTemplate.Text = LCase(GetReportFilename(nReportNr, "GLR"))
        Catch exc As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Each report type owns a pair of numbers: 43 + 2*type when chk0 is unchecked and 44 + 2*type
    ''' when it is checked. For example, type 1 gives 45 or 46. Any other nIndex leaves lblReportNr
    ''' unchanged.
    ''' </summary>
    Private Sub SelectReportNr(ByVal nIndex As Short)
        Dim nReportType As Short
        Try
            nReportType = F.GVal(lblReportType.Text)
            Select Case nIndex
                Case 0
                    If chk0.Checked Then
                        lblReportNr.Text = 44 + (nReportType * 2)
                    Else
                        lblReportNr.Text = 43 + (nReportType * 2)
                    End If
            End Select
        Catch exc As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Leaving a mask for a check box breaks the mask-to-mask chain, so the next mask focus will
    ''' not copy a date.
    ''' </summary>
    Private Sub chk_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk0.GotFocus, chk1.GotFocus, chk3.GotFocus, chk4.GotFocus, chk2.GotFocus
        Try
            sLastObject = ""
        Catch exc As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Buttons 0, 1, 4, 5 and 6 run the report, 2 closes the form and 3 opens the filter dialog.
    ''' The wait cursor is restored after the Select.
    ''' </summary>
    Private Sub cmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd0.Click, cmd1.Click, cmd2.Click, cmd3.Click, _
     cmd4.Click, cmd5.Click, cmd6.Click

        Dim nIndex As Short = F.GVal(sender.name)
        Dim wTarget As Short = 0 'PORTRAIT
        Dim nArchive As Short
        Dim sExcelFile As String = String.Empty
        Try
            Me.Cursor = Cursors.WaitCursor
            Select Case nIndex
                Case 0, 1, 4, 5, 6

                    'Add this - Preview GUI
                    bFilter = globalVarsGL.g_bFilterFlag


                    'Cancel Filter Selection when a report is run
                    If chk1.Enabled = True Then
                        If chk1.Checked = False Then
                            globalVarsGL.g_bFilterFlag = False


                        End If
                    End If
                    'End Filter add

                    If ValidateDate() Then
                        ' cmd0 maps to archive mode 1, cmd1 to 2, cmd4 to 4, and cmd5 and cmd6
                        ' both to 3. cmd5 prints landscape and cmd6 portrait; only these two build
                        ' an export file name.
                        Select Case nIndex
                            Case 0
                                nArchive = 1
                            Case 1
                                nArchive = 2
                            Case 4
                                nArchive = 4
                            Case 5
                                nArchive = 3
                                wTarget = 1 'LANDSCAPE
                                ' The export name is the trimmed LLTempPath profile value followed
                                ' directly by the form caption, with no separator added. The
                                ' global sExcelFilesGL is overwritten on each such run.
                                sExcelFilesGL = Trim(profile.ReadProfileString("Path Settings", "LLTempPath", ""))
                                sExcelFile = sExcelFilesGL & Me.Text
                            Case 6
                                nArchive = 3
                                wTarget = 0

                                sExcelFilesGL = Trim(profile.ReadProfileString("Path Settings", "LLTempPath", ""))

                                sExcelFile = sExcelFilesGL & Me.Text

                        End Select
                        ' Reached only when all date checks pass; with invalid dates nothing is
                        ' printed, but the filter flag is still restored below.
                        ShowCCCOStatement(nArchive, wTarget, sExcelFile)

                    End If


                    ' Restores the filter flag saved at the start, so switching it off for one run
                    ' does not persist into later runs.
                    globalVarsGL.g_bFilterFlag = bFilter

                Case 2
                    CloseForm()
                ' chk3 checked sets filter mode 2, otherwise mode 1. nApplyMode is set before the
                ' modal filter dialog opens, and the dialog is disposed once it returns.
                Case 3
                    If chk3.Checked Then
                        globalVarsGL.g_nFilterMode = 2
                    Else
                        globalVarsGL.g_nFilterMode = 1
                    End If
                    globalVarsGL.nApplyMode = 1
                    frmApplyFilter.ShowDialog()
                    frmApplyFilter.Dispose()
            End Select
            Me.Cursor = Cursors.Default
        Catch exc As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Clears the global filter SQL and flag so the next report form does not inherit this form's
    ''' filter, then re-enables chk0 and closes.
    ''' </summary>
    Private Sub CloseForm()
        Try
            'reset filter vars
            globalVarsGL.g_sSQLFilter = ""
            globalVarsGL.g_bFilterFlag = False
            chk0.Enabled = True
            Me.Close()
        Catch exc As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs five checks in order and stops at the first failure. Checks 0 and 1 require each mask
    ''' to be filled and parse as a date. Checks 2 and 3 require each date to lie between the
    ''' previous calendar start and the current calendar end. Check 4 requires from &lt;= to. Any
    ''' exception returns the Function's default, False.
    ''' </summary>
    Private Function ValidateDate() As Boolean

        Dim strDate As Double
        Dim dStart As Double
        Dim dEnd As Double
        Dim sErrorMsg(2) As Short
        Dim nField As Short
        Dim nFocusField As Short
        Dim nErrorMsg As Short
        Dim bOK As Boolean
        Try
            sErrorMsg(0) = 5
            sErrorMsg(1) = 323
            sErrorMsg(2) = 321
            dStart = globalVarsGL.g_dPrevCalStart.ToOADate
            dEnd = globalVarsGL.g_dActCalEnd.ToOADate
            bOK = True
            For nField = 0 To 4

                nErrorMsg = nField
                ' nFocusField is reset on each pass, so failures in checks 2 to 4 send focus back
                ' to msk0; only checks 0 and 1 focus their own mask.
                nFocusField = 0
                Select Case nField
                    Case 0, 1
                        ' A mask still equal to the blank template counts as empty and fails at
                        ' once, without calling IsDate.
                        If Me.Controls("msk" & CStr(nField)).Text <> lblBlankMask.Text Then
                            bOK = IsDate(Me.Controls("msk" & CStr(nField)).Text)
                        Else
                            bOK = False
                        End If
                        nErrorMsg = 0
                        nFocusField = nField
                    Case 2
                        ' CDate is reached only after checks 0 and 1 have confirmed both masks
                        ' parse.
                        strDate = CDate(msk0.Text).ToOADate
                        ' The allowed range spans the previous and the current fiscal year
                        ' together, not just the year chosen in InitDates.
                        bOK = (strDate >= dStart) And (strDate <= dEnd)
                        nErrorMsg = 1
                    Case 3
                        strDate = CDate(msk1.Text).ToOADate
                        bOK = (strDate >= dStart) And (strDate <= dEnd)
                        nErrorMsg = 1
                    Case 4
                        ' dStart and dEnd are reused here: after the range checks they are
                        ' overwritten with the two entered dates to compare their order.
                        dStart = CDate(msk0.Text).ToOADate
                        dEnd = CDate(msk1.Text).ToOADate
                        bOK = dStart <= dEnd
                        nErrorMsg = 1
                End Select
                If Not bOK Then Exit For
            Next nField
            If Not bOK Then
                Beep()
                ' nErrorMsg selects the message number from sErrorMsg: 0 gives message 5 (missing
                ' or invalid date) and 1 gives message 323 (out of range or reversed).
                MsgBox(g_Messages.ShowMessage(sErrorMsg(nErrorMsg)), MsgBoxStyle.Exclamation, "")
                Me.Controls("msk" & CStr(nFocusField)).Focus()
            End If
            Erase sErrorMsg
            ValidateDate = bOK
        Catch exc As Exception
        End Try

    End Function

    Private Sub cmd_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd2.GotFocus, cmd1.GotFocus, cmd3.GotFocus, _
        cmd4.GotFocus, cmd5.GotFocus, cmd0.GotFocus

        Try
            sLastObject = ""
        Catch exc As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The lookup button's name decides which mask DateLookup fills; any other name does nothing.
    ''' </summary>
    Private Sub lkp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lkp0.Click, lkp1.Click
        Dim sCase As String
        Try
            sCase = CType(sender, Button).Name
            Select Case sCase
                Case "lkp0" : DateLookup(msk0)
                Case "lkp1" : DateLookup(msk1)
            End Select
        Catch exc As Exception
        End Try
    End Sub

    Private Sub lkp_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lkp0.GotFocus, lkp1.GotFocus
        Try
            sLastObject = ""
        Catch exc As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The first click after entering a mask selects everything, but only when no non-blank text is
    ''' already selected. bSelect then lets later clicks in the same visit place the caret normally
    ''' until msk_Leave resets it.
    ''' </summary>
    Private Sub msk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.Click, msk1.Click
        Dim msk As MaskedTextBox
        Dim sSelectedText As String
        msk = CType(sender, MaskedTextBox)
        Try
            ' to preserve a blank mask, do not highlight content
            If Not bSelect Then
                sSelectedText = msk.SelectedText
                If sSelectedText.Trim.Length = 0 Then
                    msk.SelectAll()
                    bSelect = True
                End If
            End If

        Catch exc As Exception
        End Try
    End Sub

    ''' <summary>
    ''' When focus moves straight from one mask to the next (sLastObject is "mask" and nIndex =
    ''' nLastIndex + 1), a still-blank target gets the previous mask's text. Example: tabbing from
    ''' msk0 to msk1 gives nLastIndex 0 and nIndex 1, so msk1 receives msk0's date. Case values 1
    ''' and 3 cover the second mask of each from/to pair.
    ''' </summary>
    Private Sub msk_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.GotFocus, msk1.GotFocus
        Dim nIndex As Short
        Dim sDate As String
        nIndex = F.GVal(sender.name)
        Try
            If sLastObject = "mask" Then
                Select Case nIndex
                    Case 0 + 1, 2 + 1
                        If nIndex = nLastIndex + 1 Then
                            If Me.Controls("msk" & CStr(nIndex)).Text = lblBlankMask.Text Then
                                sDate = Me.Controls("msk" & CStr((nLastIndex))).Text
                                If F.Length(sDate) > 0 Then
                                    Me.Controls("msk" & CStr(nIndex)).Text = sDate
                                End If
                            End If
                        End If
                End Select
            End If
            ' The inner Try keeps a SelectAll failure from skipping the state updates below.
            Try
                CType(sender, MaskedTextBox).SelectAll()
            Catch exc As Exception
            End Try
            ' Recorded after the copy check so that the next mask focus compares against this
            ' mask.
            sLastObject = "mask"
            nLastIndex = nIndex
        Catch exc As Exception
        End Try
    End Sub
    ''' <summary>
    ''' F4 opens the date lookup for the matching mask and returns focus to it. Backspace and Delete
    ''' set bBackKey so the coming TextChanged leaves the edit unformatted. The index is held as a
    ''' string and matched against "0" and "1".
    ''' </summary>
    Private Sub msk_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles msk0.KeyDown, msk1.KeyDown
        Dim sIndex As String
        Try
            If e.KeyCode = Keys.F4 Then
                sIndex = F.GVal(sender.name)
                Select Case sIndex
                    Case "0"
                        DateLookup(msk0)
                        msk0.Focus()
                    Case "1"
                        DateLookup(msk1)
                        msk1.Focus()
                End Select
            ElseIf e.KeyCode = Keys.Back Then
                bBackKey = True
            ElseIf e.KeyCode = Keys.Delete Then
                bBackKey = True
            End If
        Catch exc As Exception
        End Try
    End Sub

    Private Sub msk_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.Leave, msk1.Leave
        Try
            bSelect = False
        Catch exc As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Non-empty text is normalised through CheckIfDate1_GL. It is written back only when the
    ''' result passes CheckIfDate and differs from the current text, which avoids a needless
    ''' TextChanged.
    ''' </summary>
    Private Sub msk_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.LostFocus, msk1.LostFocus
        Dim nIndex As Short
        Dim sDate As String
        Dim sText As String
        nIndex = F.GVal(sender.name)
        Try
            Select Case nIndex
                Case 0, 1
                    sText = Trim(Me.Controls("msk" & CStr(nIndex)).Text)
                    If F.Length(sText) <> 0 Then
                        sDate = CheckIfDate1_GL(sText)
                        If g_DateFunctions.CheckIfDate(sDate) Then
                            If sText <> sDate Then
                                Me.Controls("msk" & CStr(nIndex)).Text = sDate
                            End If
                        End If
                    End If
            End Select

        Catch exc As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Drops and recreates the temp table sTempName on connection 1, then returns, without
    ''' executing it, an INSERT ... SELECT that fills the table with detail postings. bCC picks
    ''' column BkgCC with category 3 or BkgCO with category 4. bTrial first builds the MLG005wT data
    ''' and reads from its view.
    ''' </summary>
    Public Function CreateSQL26(ByVal dtFrom As Date, ByVal dtTo As Date, _
        ByVal bCC As Boolean, ByVal bTrial As Boolean, ByVal sTempName As String) _
        As String
        Dim nMonthTo As Short
        Dim nMonthFrom As Short
        Dim sCategory As String
        Dim sDateFrom As String
        Dim sDateTo As String
        Dim sCostCenter As String
        Dim sSQL As String = String.Empty
        Dim sMLG005 As String
        Dim sActYear As String

        Try
            'Compute from and to month to get the
            'correct filtered period
            If globalVarsGL.g_nActYearCurrent Then
                ' DateDiff "m" counts month boundaries crossed, so Abs(...) + 1 gives the 1-based
                ' fiscal month. Example: a calendar start in the first month and dtTo three months
                ' later gives nMonthTo = 4.
                nMonthTo = Abs(DateDiff("m", globalVarsGL.g_dActCalStart, dtTo)) + 1
                nMonthFrom = Abs(DateDiff("m", globalVarsGL.g_dActCalStart, dtFrom)) + 1
                sActYear = globalVarsGL.g_sActYear
            Else
                nMonthTo = Abs(DateDiff("m", globalVarsGL.g_dPrevCalStart, dtTo)) + 1
                nMonthFrom = Abs(DateDiff("m", globalVarsGL.g_dPrevCalStart, dtFrom)) + 1
                sActYear = globalVarsGL.g_sPrevYear
            End If


            If globalVarsGL.g_nActYearCurrent Then
                ' The lower bound is the fiscal calendar start, not dtFrom, so the rows run from
                ' year start up to dtTo.
                sDateFrom = Format(globalVarsGL.g_dActCalStart, "MM\/dd\/yyyy")
            Else
                sDateFrom = Format(globalVarsGL.g_dPrevCalStart, "MM\/dd\/yyyy")
            End If
            ' The backslash-escaped slashes keep a literal "/" whatever the culture, matching
            ' CONVERT style 101 (mm/dd/yyyy) used below.
            sDateTo = Format(dtTo, "MM\/dd\/yyyy")

            If bCC Then
                ' cost center (Name: BkgCC)
                sCostCenter = "BkgCC"
                sCategory = "3"
            Else
                ' cost object (name: BkgCO)
                sCostCenter = "BkgCO"
                sCategory = "4"
            End If
            If bTrial Then
                modGLShowFunctions.CreateTableMLG005wT()
                sMLG005 = "dbo.vw_GL_MLG005wT"
            Else
                sMLG005 = "dbo.MLG005"
            End If
            ' The previous table is dropped first so that CREATE TABLE can reuse the same name.
            sSQL = "DROP TABLE [" & sTempName & "]"
            BLLDF.ExecuteSQL(1, sSQL)


            sSQL = "CREATE TABLE [" & sTempName & "] (Bkgvoucher INT, Bkgentrydate DATETIME, Bkgacctnum nvarchar(10), BkgacctnumOpp nvarchar(10), " & _
             " BkgamountDebit FLOAT, BkgamountCredit FLOAT, " & sCostCenter & " nvarchar(10), BkgText nvarchar(50));"
            BLLDF.ExecuteSQL(1, sSQL)

            sSQL = "INSERT INTO [" & sTempName & "]("
            sSQL &= "Bkgvoucher, "
            sSQL &= "Bkgentrydate, "
            sSQL &= "Bkgacctnum, "
            sSQL &= "BkgacctnumOpp, "
            sSQL &= "BkgamountDebit, "
            sSQL &= "BkgamountCredit, "
            sSQL &= "" & sCostCenter & ", "
            sSQL &= "BkgText "
            sSQL &= ") "

            sSQL &= "SELECT Bkgvoucher, Bkgentrydate, Bkgacctnum, BkgacctnumOpp, BkgamountDebit, BkgamountCredit, " & _
                    sCostCenter & ", BkgText FROM (" & sMLG005 & " INNER JOIN dbo.[Chart of Accounts] ON " & sMLG005 & _
                    "." & sCostCenter & " = dbo.[Chart of Accounts].Code) "


            ' g_sSQLFilter is appended right after the join and followed by " AND", so it has to
            ' supply its own WHERE keyword; without a filter a plain WHERE starts the conditions.
            If globalVarsGL.g_bFilterFlag Then
                sSQL &= globalVarsGL.g_sSQLFilter & " AND"
            Else
                sSQL &= " WHERE "
            End If


            sSQL &= " ((" & sMLG005 & ".Bkgentrydate>=CONVERT(DATETIME,'" & sDateFrom & "',101)) "
            sSQL &= "AND (" & sMLG005 & ".Bkgentrydate<=CONVERT(DATETIME,'" & sDateTo & "',101))) "
            ' Only Chart of Accounts rows of Kind 4 and the chosen category qualify. Sorting by
            ' cost column, account, date, voucher and text fixes the detail order within each cost
            ' center or object.
            sSQL &= " And ((dbo.[Chart of Accounts].Kind) = 4) And ((dbo.[Chart of Accounts].Category) = " & _
                sCategory & ") ORDER BY " & sMLG005 & "." & sCostCenter & ", " & sMLG005 & _
                ".Bkgacctnum, " & sMLG005 & ".Bkgentrydate, " & sMLG005 & ".Bkgvoucher, " & sMLG005 & ".Bkgtext;"

        Catch exc As Exception
        Finally

            ' Assigned in Finally, so even after an exception the caller receives whatever SQL
            ' text had been built so far.
            CreateSQL26 = sSQL
        End Try

    End Function

    ''' <summary>
    ''' Returns one SELECT ... UNION ALL SELECT. The first branch sums posted debits and credits per
    ''' cost center or object, with budget 0. The second sums Budget.BudgetAmount per budget
    ''' account, with debit and credit 0. Both branches use the same Account key, so the caller can
    ''' combine actuals and budget per account. The column names come from the first branch.
    ''' </summary>
    Public Function CreateSQL28(ByVal dtFrom As Date, ByVal dtTo As Date, _
 ByVal bCC As Boolean, ByVal bTrial As Boolean) As String
        Dim nMonthTo As Short
        Dim nMonthFrom As Short
        Dim sCategory As String
        Dim sDateFrom As String
        Dim sDateTo As String
        Dim sCostCenter As String
        Dim sSQL As String = String.Empty
        Dim sMLG005 As String
        Dim sActYear As String

        Try
            'Compute from and to month to get the
            'correct filtered period
            If globalVarsGL.g_nActYearCurrent Then
                nMonthTo = Abs(DateDiff("m", globalVarsGL.g_dActCalStart, dtTo)) + 1
                nMonthFrom = Abs(DateDiff("m", globalVarsGL.g_dActCalStart, dtFrom)) + 1
                sActYear = globalVarsGL.g_sActYear
            Else
                nMonthTo = Abs(DateDiff("m", globalVarsGL.g_dPrevCalStart, dtTo)) + 1
                nMonthFrom = Abs(DateDiff("m", globalVarsGL.g_dPrevCalStart, dtFrom)) + 1
                sActYear = globalVarsGL.g_sPrevYear
            End If


            If bCC Then
                ' Cost centers use the entered from-date; cost objects start at the fiscal
                ' calendar start, making their totals cumulative up to dtTo.
                sDateFrom = Format(dtFrom, "MM\/dd\/yyyy")
            Else
                If globalVarsGL.g_nActYearCurrent Then
                    sDateFrom = Format(globalVarsGL.g_dActCalStart, "MM\/dd\/yyyy")
                Else
                    sDateFrom = Format(globalVarsGL.g_dPrevCalStart, "MM\/dd\/yyyy")
                End If

            End If
            sDateTo = Format(dtTo, "MM\/dd\/yyyy")

            If bCC Then
                ' cost center (Name: BkgCC)
                sCostCenter = "BkgCC"
                sCategory = "3"
            Else
                ' cost object (name: BkgCO)
                sCostCenter = "BkgCO"
                sCategory = "4"
            End If
            If bTrial Then
                modGLShowFunctions.CreateTableMLG005wT()
                sMLG005 = "dbo.vw_GL_MLG005wT"
            Else
                sMLG005 = "dbo.MLG005"
            End If


            sSQL = "SELECT DISTINCT " & sCostCenter & " AS Account, Sum(BkgamountDebit) AS SumOfBkgamountDebit,   " & _
            " Sum(BkgamountCredit) AS SumOfBkgamountCredit, " & _
            "0 AS SumOfBudgetAmount " & _
            "FROM " & sMLG005 & " INNER JOIN [Chart of Accounts] ON " & sCostCenter & _
             " = [Chart of Accounts].Code "

            ' As in CreateSQL26, the global filter must begin with WHERE; it applies to the
            ' postings branch only, not to the budget branch.
            If globalVarsGL.g_bFilterFlag Then
                sSQL &= globalVarsGL.g_sSQLFilter & " AND"
            Else
                sSQL &= " WHERE "
            End If
            sSQL &= " ((Bkgentrydate>=CONVERT(DATETIME,'" & sDateFrom & "',101)) "
            sSQL &= "AND (Bkgentrydate<=CONVERT(DATETIME,'" & sDateTo & "',101))) "
            sSQL &= " AND (([Chart of Accounts].Category) = " & sCategory & ") AND (([Chart of Accounts].Kind) = 4) "
            sSQL &= "GROUP BY " & sCostCenter

            sSQL = sSQL & vbNewLine & " Union All " & vbNewLine

            ' The budget branch reuses sDateFrom and sDateTo on BudgetPeriod and the same Kind and
            ' category test, but needs no trial-balance view.
            sSQL &= "SELECT DISTINCT Budget.BudgetAcctNum AS Account, 0 AS SumOfDebitAmount,     " & _
                    "0 AS SumOfCreditAmount, Sum(Budget.BudgetAmount) AS SumOfBudgetAmount " & _
                    "FROM Budget INNER JOIN [Chart of Accounts] ON Budget.BudgetAcctNum = [Chart of Accounts].Code" & _
                    " WHERE (((Budget.BudgetPeriod)>=CONVERT(DATETIME,'" & sDateFrom & "',101) And (Budget.BudgetPeriod)<=CONVERT(DATETIME,'" & sDateTo & "',101))" & _
                    " AND (([Chart of Accounts].Category)=" & sCategory & ") AND (([Chart of Accounts].Kind)=4))" & _
                    " GROUP BY Budget.BudgetAcctNum"

        Catch exc As Exception
        Finally

            CreateSQL28 = sSQL
        End Try

    End Function


    ''' <summary>
    ''' Builds the detail table with Jet syntax (SELECT INTO, DISTINCTROW, # date literals), copying
    ''' every column of MLG005 or the trial query for matching postings. Unlike CreateSQL26 it uses
    ''' dtFrom as the lower bound. Any existing table is deleted first, because SELECT INTO creates
    ''' the table itself.
    ''' </summary>
    Public Sub CreatetblTemp26(ByVal dtFrom As Date, ByVal dtTo As Date, _
        ByVal bCC As Boolean, ByVal bTrial As Boolean, ByVal nReportNr As Short, ByVal sTempName As String)
        Dim nMonthTo As Short
        Dim nMonthFrom As Short
        Dim sSQL As String
        Dim sDateFrom As String
        Dim sDateTo As String
        Dim sCostCenter As String
        Dim sCategory As String
        Dim sMLG005 As String
        Dim sActYear As String

        Try
            'Compute from and to month to get the
            'correct filtered period
            If globalVarsGL.g_nActYearCurrent Then
                nMonthTo = Abs(DateDiff("m", globalVarsGL.g_dActCalStart, dtTo)) + 1
                nMonthFrom = Abs(DateDiff("m", globalVarsGL.g_dActCalStart, dtFrom)) + 1
                sActYear = globalVarsGL.g_sActYear
            Else
                nMonthTo = Abs(DateDiff("m", globalVarsGL.g_dPrevCalStart, dtTo)) + 1
                nMonthFrom = Abs(DateDiff("m", globalVarsGL.g_dPrevCalStart, dtFrom)) + 1
                sActYear = globalVarsGL.g_sPrevYear
            End If
            'v4160
            sDateFrom = Format(dtFrom, "MM\/dd\/yyyy")
            ' Jet reads # literals month-first, which this MM/dd/yyyy format supplies.
            sDateTo = Format(dtTo, "MM\/dd\/yyyy")
            'End v4160

            If BLLDF.TableExists(1, sTempName) Then
                BLLDF.DeleteTable(1, sTempName)
            End If
            If bCC Then
                ' cost center (Name: BkgCC)
                sCostCenter = "BkgCC"
                sCategory = "3"
            Else
                ' cost object (name: BkgCO)
                sCostCenter = "BkgCO"
                sCategory = "4"
            End If
            If bTrial Then
                modGLShowFunctions.CreateTableMLG005wT()
                sMLG005 = "QMLG005wT"
            Else
                sMLG005 = "MLG005"
            End If

            sSQL = "SELECT DISTINCTROW " & sMLG005 & ".* INTO " & sTempName & " FROM (" & sMLG005 & " INNER JOIN [Chart of Accounts] ON " & sMLG005 & "." & sCostCenter & _
           " = [Chart of Accounts].Code) "


            ' Same filter rule as the SQL Server builders: a set filter must carry its own WHERE.
            If globalVarsGL.g_bFilterFlag Then
                sSQL &= globalVarsGL.g_sSQLFilter & " AND"
            Else
                sSQL &= " WHERE "
            End If

            sSQL &= " ((" & sMLG005 & ".Bkgentrydate>=#" & sDateFrom & "#) "
            sSQL &= "AND (" & sMLG005 & ".Bkgentrydate<=#" & sDateTo & "#)) "
            sSQL &= " And (([Chart of Accounts].Kind) = 4) And (([Chart of Accounts].Category) = " & _
            sCategory & ") ORDER BY " & sMLG005 & "." & sCostCenter & ", " & sMLG005 & _
            ".Bkgacctnum, " & sMLG005 & ".Bkgentrydate, " & sMLG005 & ".Bkgvoucher, " & sMLG005 & ".Bkgtext;"

            BLLDF.ExecuteSQL(1, sSQL)
        Catch exc As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Creates a Jet table with Account TEXT(10) and three DOUBLE sums, then inserts posted debit
    ''' and credit sums grouped by cost center or object. SumOfBudgetAmount stays empty, for
    ''' CreatetblTempBudget28 to add as separate rows. An index on Account is built at the end.
    ''' </summary>
    Public Sub CreatetblTemp28(ByVal dtFrom As Date, ByVal dtTo As Date, _
        ByVal bCC As Boolean, ByVal bTrial As Boolean, ByVal nReportNr As Integer, ByVal sTempName As String)

        Dim nMonthTo As Integer
        Dim nMonthFrom As Integer
        Dim sSQL As String
        Dim sDateFrom As String
        Dim sDateTo As String
        Dim sCostCenter As String
        Dim sCategory As String
        Dim sMLG005 As String
        Dim sActYear As String

        Try
            'Compute from and to month to get the
            'correct filtered period
            If globalVarsGL.g_nActYearCurrent Then
                nMonthTo = Abs(DateDiff("m", globalVarsGL.g_dActCalStart, dtTo)) + 1
                nMonthFrom = Abs(DateDiff("m", globalVarsGL.g_dActCalStart, dtFrom)) + 1
                sActYear = globalVarsGL.g_sActYear
            Else
                nMonthTo = Abs(DateDiff("m", globalVarsGL.g_dPrevCalStart, dtTo)) + 1
                nMonthFrom = Abs(DateDiff("m", globalVarsGL.g_dPrevCalStart, dtFrom)) + 1
                sActYear = globalVarsGL.g_sPrevYear
            End If

            If bCC Then
                sDateFrom = Format(dtFrom, "MM\/dd\/yyyy")
            Else
                If globalVarsGL.g_nActYearCurrent Then
                    sDateFrom = Format(globalVarsGL.g_dActCalStart, "MM\/dd\/yyyy")
                Else
                    sDateFrom = Format(globalVarsGL.g_dPrevCalStart, "MM\/dd\/yyyy")
                End If

            End If
            sDateTo = Format(dtTo, "MM\/dd\/yyyy")

            If BLLDF.TableExists(1, sTempName) Then
                BLLDF.DeleteTable(1, sTempName)
            End If
            sSQL = "CREATE TABLE " & sTempName & " "
            sSQL &= "(Account TEXT (10), SumOfBkgamountDebit DOUBLE, SumOfBkgamountCredit DOUBLE, "
            sSQL &= "SumOfBudgetAmount DOUBLE);"
            BLLDF.ExecuteSQL(1, sSQL)

            If bCC Then
                ' cost center (Name: BkgCC)
                sCostCenter = "BkgCC"
                sCategory = "3"
            Else
                ' cost object (name: BkgCO)
                sCostCenter = "BkgCO"
                sCategory = "4"
            End If
            If bTrial Then
                modGLShowFunctions.CreateTableMLG005wT()
                sMLG005 = "QMLG005wT"
            Else
                sMLG005 = "MLG005"
            End If
            ' This also changes the global filter mode: 2 when a filter is active, 0 when none is,
            ' which later filter dialogs will see.
            If globalVarsGL.g_bFilterFlag Then
                globalVarsGL.g_nFilterMode = 2
            Else
                globalVarsGL.g_nFilterMode = 0
            End If

            sSQL = "INSERT INTO " & sTempName & " ( Account, SumOfBkgamountDebit, SumOfBkgamountCredit ) SELECT DISTINCTROW " & sMLG005 & _
                "." & sCostCenter & ", Sum(" & sMLG005 & ".BkgamountDebit) " & _
                "AS SumOfBkgamountDebit, Sum(" & sMLG005 & ".BkgamountCredit) AS SumOfBkgamountCredit FROM " & _
                sMLG005 & " INNER JOIN [Chart of Accounts] ON " & sMLG005 & "." & sCostCenter & "= " & _
               "[Chart of Accounts].Code "

            If globalVarsGL.g_bFilterFlag Then
                sSQL &= globalVarsGL.g_sSQLFilter & " AND"
            Else

                sSQL &= " WHERE"
            End If

            ' Creates blank entry in StartDate
            If Not bCC Then
                ' For cost objects only an upper bound is applied, so the sums include every
                ' posting up to dtTo. Cost centers get both bounds.
                sSQL &= " ((" & sMLG005 & ".Bkgentrydate<=#" & sDateTo & "#)) "
            Else
                sSQL &= " ((" & sMLG005 & ".Bkgentrydate>=#" & sDateFrom & "#) "
                sSQL &= "AND (" & sMLG005 & ".Bkgentrydate<=#" & sDateTo & "#)) "
            End If
            sSQL &= " AND (([Chart of Accounts].Category) = " & sCategory & ") And (([Chart of Accounts].Kind) = 4) "
            sSQL &= "GROUP BY " & sMLG005 & "." & sCostCenter & ";"
            BLLDF.ExecuteSQL(1, sSQL)
            ' Created after the insert, so the index is built once over the filled rows.
            sSQL = "CREATE INDEX AccountKey ON " & sTempName & " (Account);"
            BLLDF.ExecuteSQL(1, sSQL)


        Catch exc As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Appends budget sums per account into the table made by CreatetblTemp28, so it must be called
    ''' after that method. Only Account and SumOfBudgetAmount are written; the debit and credit
    ''' columns of these rows stay empty.
    ''' </summary>
    Public Sub CreatetblTempBudget28(ByVal dtFrom As Date, ByVal dtTo As Date, _
        ByVal bCC As Boolean, ByVal nReportNr As Short, ByVal sTempName As String)
        Dim sDateFrom As String
        Dim sDateTo As String
        Dim sSQL As String
        Dim sCategory As String

        Try
            If bCC Then
                sCategory = "3"
            Else
                sCategory = "4"
            End If

            sDateFrom = Format(dtFrom, "MM\/dd\/yyyy")
            ' sDateTo carries only month and year, unlike sDateFrom and the dates in the other
            ' builders.
            sDateTo = Format(dtTo, "MM\/yyyy")
            sSQL = "INSERT INTO " & sTempName & " ( Account, SumOfBudgetAmount ) SELECT DISTINCTROW Budget.BudgetAcctNum, Sum(Budget.BudgetAmount) AS SumOfBudgetAmount FROM Budget INNER JOIN [Chart of Accounts] ON Budget.BudgetAcctNum = " & _
                    "[Chart of Accounts].Code "


            ' Cost centers take budget periods between both dates; cost objects take every period
            ' up to sDateTo, matching the cumulative posting sums.
            If bCC Then
                sSQL &= "WHERE ((Budget.BudgetPeriod >=#" & sDateFrom & "#) "
                sSQL &= "AND (Budget.BudgetPeriod <=#" & sDateTo & "#) "
            Else
                sSQL &= "WHERE ((Budget.BudgetPeriod<=#" & sDateTo & "#) "
            End If

            ' The closing parenthesis ends the "((" that opens the WHERE clause in both branches.
            sSQL &= " And (([Chart of Accounts].Category) = " & sCategory & ") And (([Chart of Accounts].Kind) = 4))"
            sSQL &= "GROUP BY Budget.BudgetAcctNum;"
            BLLDF.ExecuteSQL(1, sSQL)
        Catch exc As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same first-click select-all rule as msk_Click, for txt0, sharing the bSelect flag with the
    ''' masks.
    ''' </summary>
    Private Sub txt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.Click
        Dim msk As TextBox
        Dim sSelectedText As String
        msk = CType(sender, TextBox)
        Try
            ' to preserve a blank mask, do not highlight content
            If Not bSelect Then
                sSelectedText = msk.SelectedText
                If sSelectedText.Trim.Length = 0 Then
                    msk.SelectAll()
                    bSelect = True
                End If
            End If

        Catch exc As Exception
        End Try
    End Sub
    Private Sub txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.GotFocus
        Try
            CType(sender, TextBox).SelectAll()
        Catch exc As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Resets bSelect so that the next entry into txt0 selects all again on the first click.
    ''' </summary>
    Private Sub txt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.Leave

        Try

            bSelect = False

        Catch exc As Exception
        End Try
    End Sub
    ''' <summary>
    ''' After Backspace or Delete the text is assigned to itself and the flag cleared, so the edit
    ''' stands. Any other change is re-run through CheckIfDate1_GL. Each change also makes cmd0 the
    ''' Enter-key button.
    ''' </summary>
    Private Sub msk_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.TextChanged, msk1.TextChanged
        Try
            If bBackKey Then
                CType(sender, MaskedTextBox).Text = sender.text
                bBackKey = False
            Else
                CType(sender, MaskedTextBox).Text = CheckIfDate1_GL(sender.text)
            End If
            AcceptButton = cmd0
        Catch exc As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Creates table sTblName holding Code, Description and Depr from Chart of Accounts, restricted
    ''' by comparing Code with the trimmed sAcct as a quoted literal, and ordered by Code.
    ''' </summary>
    Public Sub CreateTempCostSharing(ByVal sTblName As String)
        Dim sSQL As String
        Dim sAcct As String
        Try
            sAcct = ""
            sSQL = "SELECT [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].Depr INTO " _
            & sTblName & " From [Chart of Accounts] "
            sSQL &= "WHERE ("
            sSQL = sSQL & "(([Chart of Accounts].Code)='" & Trim(sAcct) & "')"
            sSQL &= ") "
            sSQL &= "ORDER BY [Chart of Accounts].Code;"
            BLLDF.ExecuteSQL(1, sSQL)

        Catch exc As Exception
        End Try
    End Sub

#End Region

End Class
