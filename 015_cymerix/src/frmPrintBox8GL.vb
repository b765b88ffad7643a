Option Compare Text

Public Class frmPrintBox8GL
#Region "----- Class Variables"
    Dim bBusy As Boolean
    ''' <summary>
    ''' Passed unchanged to ShowVATStatementComp on each run.
    ''' </summary>
    Dim nReportNr As Short
    ''' <summary>
    ''' Set to "mask" by msk_GotFocus and cleared by the option, check box and lookup GotFocus
    ''' handlers, so msk_GotFocus can tell that focus came straight from another date mask.
    ''' </summary>
    Dim sLastObject As String
    ''' <summary>
    ''' Index of the date mask that last received focus; msk_GotFocus compares it with the new mask
    ''' to detect moving from msk0 to msk1.
    ''' </summary>
    Dim nLastIndex As Short
    ''' <summary>
    ''' Period bounds used only by GetMWStSQLswiss; the other builders read the masks or the
    ''' fiscal-year globals instead.
    ''' </summary>
    Dim dtFrom As Date
    Dim dtTo As Date
    '
    Dim m_tblVAT3 As String
    Dim bBackKey As Boolean  'Mask Backspace problem
#End Region
#Region "Form Events"
    ''' <summary>
    ''' One handler serves all six buttons; nID selects the action, and every value except 2 takes
    ''' the report path after the dates pass ValidateDate.
    ''' </summary>
    Private Sub cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd3.Click, cmd0.Click, cmd1.Click, cmd4.Click, cmd2.Click, cmd5.Click
        Dim nID As Short = F.GVal(sender.name)
        Dim sVoucherType As Short 'sales Q-A =3 and detailed(with the customer name) Q-A  = 4
        Dim sShowSerialsOnlyMode As Short = 0
        Dim sFileName As String = String.Empty
        Dim sFormNum As String
        Try
            Me.Cursor = Cursors.WaitCursor
            ' 0, 1, 3, 4 and 5 produce output; 2 closes the form. No other nID does anything.
            Select Case nID
                Case 0, 1, 3, 4, 5             'Preview, Printer, Excel, Setup
                    ' chk0 chooses between two form numbers; sFormNum is only assigned here and is
                    ' not passed to the report call.
                    If chk0.Checked Then
                        sFormNum = "07.14.00.000C1"
                    Else
                        sFormNum = "07.14.00.000C0"
                    End If
                    ' ValidateDate shows its own message and moves focus to the bad mask, so a
                    ' failed check simply skips the run.
                    If ValidateDate() Then
                        Select Case nID
                            Case 0 : sVoucherType = 1
                            Case 1 : sVoucherType = 2
                            ' Buttons 3 and 5 both use voucher type 3 and export to a file named
                            ' from the LLTemp setting folder plus the form caption; they differ
                            ' only in sShowSerialsOnlyMode (1 for button 3, 0 for button 5).
                            Case 3 : sVoucherType = 3 : sShowSerialsOnlyMode = 1 : modGLDeclares.sExcelFilesGL = modDeclares.g_DataFunctionsDB.GetCTF("LLTemp", "") : sFileName = modGLDeclares.sExcelFilesGL & Me.Text
                            Case 4 : sVoucherType = 4
                            Case 5 : sVoucherType = 3 : sShowSerialsOnlyMode = 0 : modGLDeclares.sExcelFilesGL = modDeclares.g_DataFunctionsDB.GetCTF("LLTemp", "") : sFileName = modGLDeclares.sExcelFilesGL & Me.Text
                        End Select
                        ' A checked box means "use all", so the matching Save routine copies every
                        ' account or VAT code into the filter tables before the report reads them.
                        ' An unchecked box leaves whatever the lookup dialog stored.
                        If chk1.Checked Then
                            SaveSelectedAccounts()
                        End If
                        If chk3.Checked Then
                            SaveSelectedVATCodes()
                        End If
                        ' For buttons 0, 1 and 4, sFileName stays empty and sShowSerialsOnlyMode
                        ' stays 0, so only buttons 3 and 5 hand a target file to the report.
                        modGLReportFunctions.ShowVATStatementComp(sVoucherType, nReportNr, sShowSerialsOnlyMode, sFileName)
                    End If
                ' Close raises FormClosed, which clears the global temp-table names.
                Case 2 : Me.Close()
            End Select

            Me.Cursor = Cursors.Default
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fills a uniquely named global temp table with VAT bookings between dtFrom and dtTo, joined
    ''' to their MLG004 VAT code. It returns the last SQL text it built, even when a step fails.
    ''' </summary>
    Private Function GetMWStSQLswiss(ByVal bTrial As Boolean, ByVal bFixed As Boolean) As String

        Dim dtStartDate As String = String.Empty
        Dim dtEndDate As String = String.Empty
        Dim sSQL As String = String.Empty

        Try
            Dim sTableName As String
            Dim sTempTableName As String

            ' The backslash makes the slashes literal whatever the culture's date separator is, so
            ' the strings match CONVERT style 101 (mm/dd/yyyy) below.
            dtStartDate = Format(dtFrom, "MM\/dd\/yyyy")
            dtEndDate = Format(dtTo, "MM\/dd\/yyyy")

            ' In trial mode CreateTableMLG005wT runs first so the vw_GL_MLG005wT view has data to
            ' read. Otherwise the posted bookings in MLG005 are used.
            If Not bTrial Then
                sTableName = "dbo.MLG005"
            Else

                CreateTableMLG005wT()
                sTableName = "dbo.vw_GL_MLG005wT"

            End If
            ' The ## prefix makes this a global temporary table, visible to other connections.
            ' Appending "A" until TableExists fails gives a free name: if "##Temp tblVAT3" and
            ' "##Temp tblVAT3A" exist, "##Temp tblVAT3AA" is used.
            sTempTableName = "##Temp tblVAT3"
            While BLLDF.TableExists(DatabaseFunctionBL.DB_COMPANY, sTempTableName)
                sTempTableName = sTempTableName & "A"  'Add A to the name until the name be unique
            End While
            ' Stored before the table is built, so the field holds the name even if a later
            ' statement throws.
            m_tblVAT3 = sTempTableName
            sSQL = "DROP TABLE [" & sTempTableName & "]"
            BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)

            ' creating temp table
            sSQL = "CREATE TABLE [" & sTempTableName & "] (BkgVATCode nvarchar(255), BkgVATIncl BIT, Vattext nvarchar(30), BkgamountDebit FLOAT, BkgamountCredit FLOAT, BkgVATBase FLOAT, Vatnumvat nvarchar(10), Vattype nvarchar(1), VATKZ nvarchar(10), Bkgvoucher INT, Bkgvouchseq INT, BkgText nvarchar(255), Bkgvoudate DATETIME, Bkgvatpercent FLOAT, BkgOrigin INT, [Entered By] nvarchar(255), BkgVatpUsed FLOAT);"
            BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)
            sSQL = "INSERT INTO [" & sTempTableName & "]("
            sSQL = sSQL & "BkgVATCode, "
            sSQL = sSQL & "BkgVATIncl, "
            sSQL = sSQL & "Vattext, "
            sSQL = sSQL & "BkgamountDebit, "
            sSQL = sSQL & "BkgamountCredit, "
            sSQL = sSQL & "BkgVATBase, "
            sSQL = sSQL & "Vatnumvat, "
            sSQL = sSQL & "Vattype, "
            sSQL = sSQL & "VATKZ, "
            sSQL = sSQL & "Bkgvoucher, "
            sSQL = sSQL & "Bkgvouchseq, "
            sSQL = sSQL & "BkgText, "
            sSQL = sSQL & "Bkgvoudate, "
            sSQL = sSQL & "Bkgvatpercent, "
            sSQL = sSQL & "BkgOrigin, "
            sSQL = sSQL & "[Entered By], "
            sSQL = sSQL & "BkgVatpUsed "
            sSQL = sSQL & ") "
            sSQL = sSQL & "SELECT "
            ' The INNER JOIN drops bookings whose BkgVATCode has no Vatcat row in MLG004; the
            ' column order must match the INSERT list above.
            sSQL = sSQL & "BkgVATCode, BkgVATIncl, MLG004.Vattext, BkgamountDebit, BkgamountCredit, BkgVATBase, MLG004.Vatnumvat, MLG004.Vattype, MLG004.VATKZ, Bkgvoucher, Bkgvouchseq, BkgText, Bkgvoudate, BkgVATPercent , BkgOrigin, " & sTableName & ".[Entered By], BkgVatpUsed FROM " & sTableName & " INNER JOIN MLG004 ON BkgVATCode = MLG004.Vatcat WHERE ("

            ' VAT-on-payment books tax by BkgVATPaidDate, otherwise by Bkgentrydate; BETWEEN
            ' includes both end dates.
            If globalVarsGL.g_bVATonPaymentFlag Then
                sSQL = sSQL & "((BkgVATPaidDate) Between CONVERT(DATETIME,'" & (dtStartDate) & "',101) AND CONVERT(DATETIME,'" & (dtEndDate) & "',101)) AND "
            Else
                sSQL = sSQL & "((Bkgentrydate) Between CONVERT(DATETIME,'" & (dtStartDate) & "',101) AND CONVERT(DATETIME,'" & (dtEndDate) & "',101)) AND "
            End If
            ' Fixed-VAT bookings are excluded unless the caller passes bFixed = True.
            If Not bFixed Then
                sSQL = sSQL & "(BkgVATFixed = 0) AND "
            End If
            ' Only bookings with a positive Bkgvouseqvat are copied; this condition also closes
            ' the WHERE parenthesis opened in the SELECT.
            sSQL = sSQL & "((Bkgvouseqvat)>0));"
            BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)
        Catch ex As Exception
        Finally
            ' Assigned in Finally, so the caller gets whichever statement was built last, not a
            ' success flag.
            GetMWStSQLswiss = sSQL
        End Try
    End Function

    ''' <summary>
    ''' Returns True when msk0 and msk1 both hold real dates and msk0 is not after msk1. On failure
    ''' it beeps, shows the matching message and focuses the offending mask.
    ''' </summary>
    Private Function ValidateDate() As Boolean

        Dim strBeginDate As Date
        Dim strEndDate As Date
        Dim sMsg As String = String.Empty
        Dim nCorrect As Boolean
        Dim nLast As Short
        Try
            ' The year bounds are read here but the checks below do not compare against them.
            If globalVarsGL.g_nActYearCurrent Then
                strBeginDate = globalVarsGL.g_dActCalStart
                strEndDate = globalVarsGL.g_dActCalEnd
            Else
                strBeginDate = globalVarsGL.g_dPrevCalStart
                strEndDate = globalVarsGL.g_dPrevCalEnd
            End If
            ' Passes 0 and 1 check each mask, passes 2 and 3 match no case and leave nCorrect
            ' unchanged, and pass 4 checks the order. For example, msk0 valid, msk1 blank: pass 1
            ' sets nCorrect False with message 5, and the loop exits with nLast = 1.
            For i As Short = 0 To 4
                Select Case i
                    Case 0, 1
                        ' mskBlank holds the text of an empty mask, so equality means nothing was
                        ' typed. The IsDate test only runs when something was.
                        nCorrect = Not Controls("grp0").Controls("msk" & CStr(i)).Text = mskBlank.Text
                        If nCorrect Then
                            nCorrect = IsDate(Controls("grp0").Controls("msk" & CStr(i)).Text)
                        End If
                        sMsg = g_Messages.ShowMessage(5)
                        nLast = i
                    Case 4
                        sMsg = g_Messages.ShowMessage(415)
                        ' Reached only when both masks parsed; a start after the end shows message
                        ' 415 and sends focus back to msk0.
                        nCorrect = (CDate(msk0.Text) <= CDate(msk1.Text))
                        nLast = 0
                End Select
                If Not nCorrect Then Exit For
            Next i
            If Not nCorrect Then
                Beep()
                MsgBox(sMsg, MsgBoxStyle.Exclamation, "")
                ' Masks are looked up inside grp0 by name, so renaming or moving msk0/msk1 out of
                ' that group breaks the focus jump.
                Controls("grp0").Controls("msk" & CStr(nLast)).Focus()
            End If
            '
            ValidateDate = nCorrect
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Restores the arrow cursor whenever the form is reactivated, for example after a report
    ''' window opened by cmd_Click closes.
    ''' </summary>
    Private Sub frmPrintBox3GL_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try
            Me.Cursor = Cursors.Default
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Only the global names are emptied, so the next SaveSelectedAccounts/SaveSelectedVATCodes
    ''' call creates fresh temp tables through CreateTemporaryTable.
    ''' </summary>
    Private Sub frmPrintBox8GL_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Try
            'del temp tables
            globalVarsGL.g_sTempTableVATCodes = ""
            globalVarsGL.g_sTempTableVAT = ""
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Escape anywhere on the form closes it, the same as button 2.
    ''' </summary>
    Private Sub frmPrintBox8GL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Escape Then Me.Close()
    End Sub

    ''' <summary>
    ''' Order matters: InitMasks must capture the empty mask text before GetQuarterDates writes
    ''' dates into the masks, and txt0 must hold a quarter before GetQuarterDates reads it.
    ''' </summary>
    Private Sub frmPrintBox3GL_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try
            '-initialize and fill labels
            GetVatCodeAccounts()
            If globalvars.g_bLngFileOK Then ShowLabelsGL(Me)
            CheckVATIDswiss()
            InitMasks()
            ' Maps today's month to its calendar quarter: months 1–3 give 1, 4–6 give 2, 7–9 give
            ' 3 and 10–12 give 4, so month 5 puts "2" in txt0.
            Select Case Month(Now())
                Case Is < 4 : txt0.Text = 1
                Case Is < 7 : txt0.Text = 2
                Case Is < 10 : txt0.Text = 3
                Case Is < 13 : txt0.Text = 4
            End Select
            GetQuarterDates()
            Me.GetTemplate()
            ' Calling the option handler directly refreshes the template label for the default
            ' option.
            opt_Click(opt0, Nothing)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Presets the check boxes from the stored filter tables: rows in MLGCodesF leave chk1
    ''' unchecked with lkp2 enabled, and an empty table checks chk1. MLGAccountsF drives chk3 and
    ''' lkp3 the same way. A missing table leaves its check box as designed.
    ''' </summary>
    Private Sub GetVatCodeAccounts()
        Dim rs1 As DataView = Nothing
        Dim rs2 As DataView = Nothing
        Dim bRet As Boolean

        Try
            If BLLDF.TableExists(DatabaseFunctionBL.DB_COMPANY, "MLGCodesF") Then
                bRet = FindADORecord(0, DatabaseFunctionBL.DB_COMPANY, rs1, "MLGCodesF", "", "", "", False)
                ' Setting Checked here also raises chk1_CheckedChanged, which sets lkp2 to the
                ' same state.
                If rs1.Count > 0 Then
                    chk1.Checked = False
                    lkp2.Enabled = True
                Else
                    chk1.Checked = True
                    lkp2.Enabled = False
                End If
            End If

            If BLLDF.TableExists(DatabaseFunctionBL.DB_COMPANY, "MLGAccountsF") Then
                bRet = FindADORecord(0, DatabaseFunctionBL.DB_COMPANY, rs2, "MLGAccountsF", "", "", "", False)
                If rs2.Count > 0 Then
                    chk3.Checked = False
                    lkp3.Enabled = True
                Else
                    chk3.Checked = True
                    lkp3.Enabled = False
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Shows the report file for the selected option in lower case: report 38 when opt0 is checked,
    ''' otherwise report 47.
    ''' </summary>
    Private Sub GetTemplate()
        Try
            If opt0.Checked Then
                lblTemplate.Text = LCase(GetReportFilename(38, "GLR"))
            Else
                lblTemplate.Text = LCase(GetReportFilename(47, "GLR"))
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fills msk0 and msk1 with the first and last day of the quarter in txt0, choosing the
    ''' calendar year from the current or previous fiscal year.
    ''' </summary>
    Private Sub GetQuarterDates()
        Dim nYear As Short

        Try
            ' g_nActYearCurrent chooses the current fiscal year's bounds over the previous year's;
            ' both branches then apply the same rule.
            If globalVarsGL.g_nActYearCurrent Then
                nYear = Year(globalVarsGL.g_dActCalStart)
                Try
                    ' When the fiscal year spans two calendar years, quarters 3 and 4 fall in the
                    ' start year and quarters 1 and 2 in the end year. For a year running from
                    ' start year Y to Y+1, quarter 1 gives Y+1 and quarter 3 gives Y.
                    If Year(globalVarsGL.g_dActCalEnd) <> Year(globalVarsGL.g_dActCalStart) Then
                        If CDbl(F.GVal(txt0.Text)) > 2 Then
                            nYear = Year(globalVarsGL.g_dActCalStart)
                        Else
                            nYear = Year(globalVarsGL.g_dActCalEnd)
                        End If
                    Else
                        nYear = Year(globalVarsGL.g_dActCalEnd)
                    End If
                Catch ex As Exception
                End Try
            Else
                nYear = Year(globalVarsGL.g_dPrevCalStart)
                Try
                    If Year(globalVarsGL.g_dPrevCalEnd) <> Year(globalVarsGL.g_dPrevCalStart) Then
                        If CDbl(F.GVal(txt0.Text)) > 2 Then
                            nYear = Year(globalVarsGL.g_dPrevCalStart)
                        Else
                            nYear = Year(globalVarsGL.g_dPrevCalEnd)
                        End If
                    Else
                        nYear = Year(globalVarsGL.g_dPrevCalEnd)
                    End If
                Catch ex As Exception
                End Try
            End If
            ' Start month = quarter × 3 − 2, so quarter 2 gives month 4 and the first day of month
            ' 4.
            Dim nDate As Short = CDbl(txt0.Text) * 3 - 2
            msk0.Text = Format(DateSerial(nYear, nDate, 1), globalvars.g_sDateFormat)
            nDate = CDbl(txt0.Text) * 3
            ' End month = quarter × 3. One month is added to its first day and one day is taken
            ' back through the OA date: quarter 2 gives the first of month 7 minus one day, the
            ' last day of month 6.
            msk1.Text = Format(System.DateTime.FromOADate(DateAdd("M", 1, DateSerial(nYear, nDate, 1)).ToOADate - 1), globalvars.g_sDateFormat)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Both masks share the date mask from GetDateMask. mskBlank then records how an empty mask
    ''' reads, which ValidateDate and the mask handlers compare against.
    ''' </summary>
    Private Sub InitMasks()
        Try
            msk0.Mask = GetDateMask()
            msk1.Mask = msk0.Mask
            mskBlank.Text = msk0.Text
        Catch ex As Exception
        End Try
    End Sub
    Private Sub CheckVATIDswiss()

    End Sub

    ''' <summary>
    ''' Both options only switch the report template shown in lblTemplate.
    ''' </summary>
    Private Sub opt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt0.Click, opt1.Click
        '
        Dim nID As Short = F.GVal(sender.name)

        Try
            GetTemplate()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Clearing sLastObject stops msk_GotFocus from copying a date when focus reaches a mask from
    ''' here.
    ''' </summary>
    Private Sub opt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles opt0.GotFocus, opt1.GotFocus
        '
        Try
            sLastObject = ""
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' On the first click inside a box with nothing selected, everything is selected. bSelect then
    ''' blocks reselecting on later clicks until the box is left, so the user can place the caret.
    ''' </summary>
    Private Sub txt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.Click, txt1.Click
        Dim sText As String
        Dim txt As TextBox


        txt = CType(sender, TextBox)
        Try
            ' bSelect is shared with the date masks and reset on Leave by both txt_Leave and
            ' msk_Leave.
            If Not bSelect Then
                sText = txt.SelectedText
                If sText.Trim.Length = 0 Then
                    txt.SelectAll()
                    bSelect = True
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Selecting all on focus lets typing replace the whole value.
    ''' </summary>
    Private Sub txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.GotFocus, txt1.GotFocus
        Try
            CType(sender, TextBox).SelectAll()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Keys are filtered only for boxes with a non-empty Tag. Control characters below code 32,
    ''' such as Backspace (8), pass through untouched.
    ''' </summary>
    Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt0.KeyPress, txt1.KeyPress
        Try
            ' Or does not short-circuit, so both tests are always evaluated.
            If F.Length(sender.Tag) <= 0 Or Asc(e.KeyChar) < 32 Then Exit Sub
            e.KeyChar = F.EditKeyPressControl(sender, e.KeyChar)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Re-arms the select-all of txt_Click for the next visit to the box.
    ''' </summary>
    Private Sub txt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.Leave, txt1.Leave
        Try
            bSelect = False
        Catch ex As Exception
        End Try
    End Sub

    '19.02.04
    Private Sub txt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.LostFocus, txt1.LostFocus
        '
        Dim nID As Short = F.GVal(sender.name)

        ' Only txt0, the quarter box, is handled: a value above 4 is forced to 4 with a beep, then
        ' the masks are refilled from the quarter.
        Try
            Select Case nID
                Case 0
                    ' CDbl throws on empty or non-numeric text, and the Catch then leaves the
                    ' masks unchanged.
                    If CDbl(txt0.Text) > 4 Then
                        Beep()
                        txt0.Text = "4"
                    End If
                    GetQuarterDates()
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same first-click select-all rule as txt_Click, applied to the date masks.
    ''' </summary>
    Private Sub msk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.Click, msk1.Click
        Dim sText As String
        Dim msk As MaskedTextBox

        msk = CType(sender, MaskedTextBox)
        Try
            If Not bSelect Then
                sText = msk.SelectedText
                If sText.Trim.Length = 0 Then
                    msk.SelectAll()
                    bSelect = True
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' When focus moves straight from msk0 into an empty msk1, msk0's date is copied into msk1, so
    ''' a one-day range only needs typing once.
    ''' </summary>
    Private Sub msk_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.GotFocus, msk1.GotFocus
        '
        Dim nID As Short = F.GVal(sender.name)
        Dim sEntry As String

        Try
            If sLastObject = "mask" Then
                Select Case nID
                    Case 1, 3
                        ' Copying needs the new mask to be the one right after the last focused
                        ' mask, and only while sLastObject says focus came from a mask.
                        If nID = nLastIndex + 1 Then
                            ' An existing entry is never overwritten; only a mask still equal to
                            ' the empty text receives the copy.
                            If Controls("msk" & CStr(nID)).Text = mskBlank.Text Then
                                sEntry = Controls("msk" & CStr(nLastIndex)).Text
                                If F.Length(sEntry) > 0 Then
                                    Controls("msk" & CStr(nID)).Text = sEntry
                                End If
                            End If
                        End If
                    Case Else
                End Select
            End If
            Try
                CType(sender, MaskedTextBox).SelectAll()
            Catch ex As Exception
            End Try
            ' Recorded after the copy check so the next mask's GotFocus compares against this one.
            sLastObject = "mask"
            nLastIndex = nID
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' F4 opens the date lookup for the mask and returns focus to it. Backspace and Delete set
    ''' bBackKey so the next TextChanged keeps the text as typed.
    ''' </summary>
    Private Sub msk_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles msk0.KeyDown, msk1.KeyDown
        '
        Try
            If e.KeyCode = Keys.F4 Then
                Dim sIndex As String = F.GVal(sender.name)
                Select Case sIndex
                    Case "0" : DateLookup(msk0) : msk0.Focus()
                    Case "1" : DateLookup(msk1) : msk1.Focus()
                End Select
            ElseIf e.KeyCode = Keys.Back Then
                ' Read and cleared by msk_TextChanged.
                bBackKey = True
            ElseIf e.KeyCode = Keys.Delete Then
                bBackKey = True
            End If
        Catch ex As Exception
        End Try
    End Sub
    '
    Private Sub msk_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.Leave, msk1.Leave
        '
        Try
            bSelect = False
        Catch ex As Exception
        End Try
    End Sub
    '
    Private Sub msk_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.LostFocus, msk1.LostFocus
        ' On leaving a date mask, non-empty text is passed through CheckIfDate1_GL. If
        ' g_DateFunctions.CheckIfDate accepts the result and it differs from the typed text, the
        ' mask is rewritten with it.
        Dim nID As Short = F.GVal(sender.name)
        Dim sDate As String
        Dim sDateOriginal As String

        Try
            Select Case nID
                Case 0, 1
                    sDate = Trim(grp0.Controls("msk" & CStr(nID)).Text)
                    If F.Length(sDate) <> 0 Then
                        sDateOriginal = CheckIfDate1_GL(sDate)
                        If g_DateFunctions.CheckIfDate(sDateOriginal) Then
                            If sDate <> sDateOriginal Then
                                grp0.Controls("msk" & CStr(nID)).Text = sDateOriginal
                            Else
                                ' When the text was already in final form and msk1 is still empty,
                                ' the same date goes into msk1, giving a one-day range by default.
                                If msk1.Text = mskBlank.Text Then
                                    msk1.Text = sDate
                                End If
                            End If
                        End If
                    End If
                Case Else
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Clearing sLastObject stops msk_GotFocus from copying a date when focus reaches a mask from a
    ''' check box.
    ''' </summary>
    Private Sub chk_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk0.GotFocus, chk2.GotFocus
        Try
            sLastObject = ""
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' lkp0 and lkp1 open the date picker for their masks. lkp2 and lkp3 open frmVATAccounts
    ''' modally with m_sTATUS 0 or 1, and the form is disposed after it closes.
    ''' </summary>
    Private Sub lkp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lkp0.Click, lkp1.Click, lkp2.Click, lkp3.Click
        Dim sIndex As String
        Try
            sIndex = CType(sender, Button).Name
            If sIndex = "lkp0" Then
                DateLookup(msk0)
            ElseIf sIndex = "lkp1" Then
                DateLookup(msk1)
            ElseIf sIndex = "lkp2" Then
                frmVATAccounts.m_sTATUS = 0
                frmVATAccounts.ShowDialog()
                frmVATAccounts.Dispose()
            ElseIf sIndex = "lkp3" Then
                frmVATAccounts.m_sTATUS = 1
                frmVATAccounts.ShowDialog()
                frmVATAccounts.Dispose()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Clearing sLastObject stops msk_GotFocus from copying a date when focus reaches a mask from a
    ''' lookup button.
    ''' </summary>
    Private Sub lkp_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lkp0.GotFocus, lkp1.GotFocus
        Try
            sLastObject = ""
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Copies all bookings in the mask date range into a new table named sSQLName with SELECT
    ''' DISTINCT … INTO, without joining VAT codes. The result is set in Finally, so it is True
    ''' whether or not the statement ran.
    ''' </summary>
    Public Function GetMWStSQL(ByVal bTrial As Boolean, ByVal sSQLName As String, ByVal bFixed As Boolean) As Boolean

        Dim dtStartDate As String
        Dim dtEndDate As String
        Dim sSQL As String = String.Empty
        Dim dtStart As Date
        Dim dtEnd As Date

        Try
            Dim sTableName As String
            ' CDate throws on an empty or invalid mask, skipping the statement.
            dtEnd = CDate(msk1.Text)
            dtStart = CDate(msk0.Text)

            dtStartDate = Format(dtStart, "MM\/dd\/yyyy")
            dtEndDate = Format(dtEnd, "MM\/dd\/yyyy")

            ' In trial mode CreateTableMLG005wT runs first so the vw_GL_MLG005wT view has data to
            ' read. Otherwise the posted bookings in MLG005 are used.
            If Not bTrial Then
                sTableName = "dbo.MLG005"
            Else

                CreateTableMLG005wT()
                sTableName = "dbo.vw_GL_MLG005wT"

            End If

            ' SELECT … INTO creates sSQLName, so the target table must not already exist when this
            ' runs.
            sSQL = "SELECT DISTINCT BkgVATCode, BkgVATIncl, BkgamountDebit, BkgamountCredit, BkgVATBase, Bkgvoucher, Bkgvouchseq, BkgText, Bkgvoudate, BkgVATPercent , BkgOrigin, " & sTableName & ".[Entered By], BkgVatpUsed, Bkgacctnum INTO " & sSQLName & " FROM " & sTableName & " WHERE ( "

            If bFixed Then
            End If
            ' VAT-on-payment books tax by BkgVATPaidDate, otherwise by Bkgentrydate; CONVERT style
            ' 101 reads the mm/dd/yyyy strings built above.
            If globalVarsGL.g_bVATonPaymentFlag Then
                sSQL = sSQL & "((BkgVATPaidDate) Between CONVERT(DATETIME,'" & (dtStartDate) & "',101) AND CONVERT(DATETIME,'" & (dtEndDate) & "',101)) "
            Else
                sSQL = sSQL & "((Bkgentrydate) Between CONVERT(DATETIME,'" & (dtStartDate) & "',101) AND CONVERT(DATETIME,'" & (dtEndDate) & "',101)) "
            End If
            sSQL = sSQL & ");"
            BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)
        Catch ex As Exception
        Finally
            GetMWStSQL = True
        End Try
    End Function

    ''' <summary>
    ''' Like GetMWStSQL, but the period is the whole current or previous fiscal year rather than the
    ''' masks, only fixed-VAT bookings are taken, and Bkgentrydate is included as a column. It
    ''' returns True from Finally in every case.
    ''' </summary>
    Public Function GetMWStSQL_Fixed(ByVal bTrial As Boolean, ByVal sSQLName As String) As Boolean

        Dim dtStartDate As String
        Dim dtEndDate As String
        Dim sSQL As String = String.Empty
        Dim dtStart As Date
        Dim dtEnd As Date

        Try
            Dim sTableName As String
            If globalVarsGL.g_nActYearCurrent Then
                dtStart = globalVarsGL.g_dActCalStart
                dtEnd = globalVarsGL.g_dActCalEnd
            Else
                dtStart = globalVarsGL.g_dPrevCalStart
                dtEnd = globalVarsGL.g_dPrevCalEnd
            End If

            dtStartDate = Format(dtStart, "MM\/dd\/yyyy")
            dtEndDate = Format(dtEnd, "MM\/dd\/yyyy")

            If Not bTrial Then
                sTableName = "dbo.MLG005"
            Else

                CreateTableMLG005wT()
                sTableName = "dbo.vw_GL_MLG005wT"

            End If

            sSQL = "SELECT DISTINCT Bkgentrydate, BkgVATCode, BkgVATIncl, BkgamountDebit, BkgamountCredit, BkgVATBase, Bkgvoucher, Bkgvouchseq, BkgText, Bkgvoudate, BkgVATPercent , BkgOrigin, " & sTableName & ".[Entered By], BkgVatpUsed, Bkgacctnum INTO " & sSQLName & " FROM " & sTableName & " WHERE ( "

            ' Only bookings flagged BkgVATFixed are copied.
            sSQL = sSQL & "(BkgVATFixed <> 0) AND "

            If globalVarsGL.g_bVATonPaymentFlag Then
                sSQL = sSQL & "((BkgVATPaidDate) Between CONVERT(DATETIME,'" & (dtStartDate) & "',101) AND CONVERT(DATETIME,'" & (dtEndDate) & "',101)) "
            Else
                sSQL = sSQL & "((Bkgentrydate) Between CONVERT(DATETIME,'" & (dtStartDate) & "',101) AND CONVERT(DATETIME,'" & (dtEndDate) & "',101)) "
            End If
            sSQL = sSQL & ");"
            BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)
        Catch ex As Exception
        Finally
            GetMWStSQL_Fixed = True
        End Try
    End Function
    ''' <summary>
    ''' Copies bookings in the mask date range with a positive Bkgvouseqvat into a new table
    ''' sSQLNameSub, adding the MLG004 VAT text and type columns. It returns True from Finally in
    ''' every case.
    ''' </summary>
    Public Function GetMWStSQLSub(ByVal bTrial As Boolean, ByVal sSQLNameSub As String, ByVal bFixed As Boolean) As Boolean

        Dim dtStartDate As String
        Dim dtEndDate As String
        Dim sSQL As String = String.Empty
        Dim dtStart As Date
        Dim dtEnd As Date

        Try
            Dim sTableName As String
            dtEnd = CDate(msk1.Text)
            dtStart = CDate(msk0.Text)

            dtStartDate = Format(dtStart, "MM\/dd\/yyyy")
            dtEndDate = Format(dtEnd, "MM\/dd\/yyyy")

            If Not bTrial Then
                sTableName = "dbo.MLG005"
            Else

                CreateTableMLG005wT()
                sTableName = "dbo.vw_GL_MLG005wT"

            End If

            ' The LEFT JOIN keeps bookings whose VAT code has no MLG004 row; their Vattext,
            ' Vatnumvat, Vattype and VATKZ come out as NULL.
            sSQL = "SELECT DISTINCT BkgVATCode, BkgVATIncl, MLG004.Vattext, BkgamountDebit, BkgamountCredit, BkgVATBase, MLG004.Vatnumvat, MLG004.Vattype, MLG004.VATKZ, Bkgvoucher, Bkgvouchseq, BkgText, Bkgvoudate, BkgVATPercent , BkgOrigin, " & sTableName & ".[Entered By], BkgVatpUsed, Bkgacctnum INTO " & sSQLNameSub & " FROM " & sTableName & " LEFT JOIN MLG004 ON BkgVATCode = MLG004.Vatcat WHERE ("

            ' With bFixed, only fixed-VAT bookings are taken; without it, fixed and non-fixed are
            ' both included.
            If bFixed Then
                sSQL = sSQL & "(BkgVATFixed <> 0) AND "
            End If
            If globalVarsGL.g_bVATonPaymentFlag Then
                sSQL = sSQL & "((BkgVATPaidDate) Between CONVERT(DATETIME,'" & (dtStartDate) & "',101) AND CONVERT(DATETIME,'" & (dtEndDate) & "',101)) AND "
            Else
                sSQL = sSQL & "((Bkgentrydate) Between CONVERT(DATETIME,'" & (dtStartDate) & "',101) AND CONVERT(DATETIME,'" & (dtEndDate) & "',101)) AND "
            End If
            sSQL = sSQL & "((Bkgvouseqvat)>0));"
            BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)
        Catch ex As Exception
        Finally
            GetMWStSQLSub = True
        End Try
    End Function

    ''' <summary>
    ''' Builds, but does not run, the SELECT for VAT bookings in the mask date range. It uses an
    ''' INNER JOIN to MLG004, so bookings without a matching VAT code are dropped, and it returns
    ''' the SQL text from Finally.
    ''' </summary>
    Public Function GetMWStSQL_VAT(ByVal bTrial As Boolean, ByVal bFixed As Boolean) As String

        Dim dtStartDate As String
        Dim dtEndDate As String
        Dim sSQL As String = String.Empty
        Dim dtStart As Date
        Dim dtEnd As Date

        Try
            Dim sTableName As String
            dtEnd = CDate(msk1.Text)
            dtStart = CDate(msk0.Text)

            dtStartDate = Format(dtStart, "MM\/dd\/yyyy")
            dtEndDate = Format(dtEnd, "MM\/dd\/yyyy")

            If Not bTrial Then
                sTableName = "dbo.MLG005"
            Else

                CreateTableMLG005wT()
                sTableName = "dbo.vw_GL_MLG005wT"

            End If

            sSQL = "SELECT DISTINCT BkgVATCode, BkgVATIncl, MLG004.Vattext, BkgamountDebit, BkgamountCredit, BkgVATBase, MLG004.Vatnumvat, MLG004.Vattype, MLG004.VATKZ, Bkgvoucher, Bkgvouchseq, BkgText, Bkgvoudate, BkgVATPercent , BkgOrigin, " & sTableName & ".[Entered By], BkgVatpUsed, Bkgacctnum FROM " & sTableName & " INNER JOIN MLG004 ON BkgVATCode = MLG004.Vatcat WHERE ("

            If globalVarsGL.g_bVATonPaymentFlag Then
                sSQL = sSQL & "((BkgVATPaidDate) Between CONVERT(DATETIME,'" & (dtStartDate) & "',101) AND CONVERT(DATETIME,'" & (dtEndDate) & "',101)) AND "
            Else
                sSQL = sSQL & "((Bkgentrydate) Between CONVERT(DATETIME,'" & (dtStartDate) & "',101) AND CONVERT(DATETIME,'" & (dtEndDate) & "',101)) AND "
            End If
            ' Here bFixed widens the set: fixed-VAT bookings are excluded unless it is True.
            If Not bFixed Then
                sSQL = sSQL & "(BkgVATFixed = 0) AND "
            End If
            sSQL = sSQL & "((Bkgvouseqvat)>0));"
        Catch ex As Exception
        Finally
            GetMWStSQL_VAT = sSQL
        End Try
    End Function

    ''' <summary>
    ''' Uses #-delimited date literals, DISTINCTROW and = True comparisons: the target table is
    ''' created with SELECT … INTO, then, if that ran, emptied and refilled by INSERT … SELECT with
    ''' the same columns and filter. It returns True once both passes finish without an exception.
    ''' </summary>
    Public Function CreateMWStSQLSub(ByVal bTrial As Boolean, ByVal sTempName As String, ByVal bFixed As Boolean) As Boolean

        Dim dtStart As Date
        Dim dtEnd As Date
        Dim dtStartDate As String
        Dim dtEndDate As String
        Dim sSQL As String
        Dim sTableName As String

        Try
            dtEnd = CDate(msk1.Text)
            dtStart = CDate(msk0.Text)

            ' The # delimiters turn the mm/dd/yyyy strings into date literals for this SQL
            ' dialect.
            dtStartDate = "#" & Format(dtStart, "MM\/dd\/yyyy") & "#"
            dtEndDate = "#" & Format(dtEnd, "MM\/dd\/yyyy") & "#"


            ' In trial mode the data comes from QMLG005wT after CreateTableMLG005wT; otherwise
            ' from MLG005.
            If Not bTrial Then
                sTableName = "MLG005"
            Else
                sTableName = "QMLG005wT"
                CreateTableMLG005wT()
            End If

            sSQL = "SELECT DISTINCTROW " & sTableName & ".BkgVATCode, " & sTableName & ".BkgVATIncl, MLG004.Vattext, " & sTableName & ".BkgamountDebit, " & sTableName & ".BkgamountCredit, " & sTableName & ".BkgVATBase, MLG004.Vatnumvat, MLG004.Vattype, MLG004.VATKZ, " & sTableName & ".Bkgvoucher, " & sTableName & ".Bkgvouchseq, " & sTableName & ".BkgText, " & sTableName & ".Bkgvoudate, " & sTableName & ".Bkgvatpercent, " & sTableName & ".BkgOrigin, " & sTableName & ".[Entered By], " & sTableName & ".BkgVatpUsed, " & sTableName & ".Bkgacctnum INTO " & sTempName & " FROM " & sTableName & " INNER JOIN MLG004 ON " & sTableName & ".BkgVATCode = MLG004.Vatcat WHERE ("

            ' With bFixed, only rows with BkgVATFixed true are taken; otherwise fixed and
            ' non-fixed rows are both included.
            If bFixed Then
                sSQL = sSQL & "(" & sTableName & ".BkgVATFixed = True) AND "
            End If
            If globalVarsGL.g_bVATonPaymentFlag Then
                sSQL = sSQL & "((" & sTableName & ".BkgVATPaidDate) Between " & dtStartDate & " And " & dtEndDate & ") AND "
            Else
                sSQL = sSQL & "((" & sTableName & ".Bkgentrydate) Between " & dtStartDate & " And " & dtEndDate & ") AND "
            End If
            sSQL = sSQL & "((" & sTableName & ".Bkgvouseqvat)>0));"
            ' Reset before each ExecuteSQL so the check below reflects only this statement.
            Err.Number = 0
            BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)

            ' macht multi user probleme..
            If Err.Number = 0 Then
                ' Emptying and refilling the table means the final contents come from the INSERT
                ' pass. The column list of that INSERT must stay in step with the SELECT INTO
                ' above.
                sSQL = "DELETE " & sTempName & ".* FROM " & sTempName & ";"
                Err.Number = 0
                BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)

                sSQL = "INSERT INTO " & sTempName & " ( BkgVATCode, BkgVATIncl, Vattext, BkgamountDebit, BkgamountCredit, BkgVATBase, Vatnumvat, Vattype, VATKZ, Bkgvoucher, Bkgvouchseq, BkgText, Bkgvoudate, Bkgvatpercent, BkgOrigin, [Entered By], BkgVatpUsed, Bkgacctnum ) "
                sSQL = sSQL & "SELECT DISTINCTROW " & sTableName & ".BkgVATCode, " & sTableName & ".BkgVATIncl, MLG004.Vattext, " & sTableName & ".BkgamountDebit, " & sTableName & ".BkgamountCredit, " & sTableName & ".BkgVATBase, MLG004.Vatnumvat, MLG004.Vattype, MLG004.VATKZ, " & sTableName & ".Bkgvoucher, " & sTableName & ".Bkgvouchseq, " & sTableName & ".BkgText, " & sTableName & ".Bkgvoudate, " & sTableName & ".Bkgvatpercent, " & sTableName & ".BkgOrigin, " & sTableName & ".[Entered By], " & sTableName & ".BkgVatpUsed, " & sTableName & ".Bkgacctnum FROM " & sTableName & " INNER JOIN MLG004 ON " & sTableName & ".BkgVATCode = MLG004.Vatcat WHERE ("

                If bFixed Then
                    sSQL = sSQL & "(" & sTableName & ".BkgVATFixed = True) AND "
                End If
                If globalVarsGL.g_bVATonPaymentFlag Then
                    sSQL = sSQL & "((" & sTableName & ".BkgVATPaidDate) Between " & dtStartDate & " And " & dtEndDate & ") AND "
                Else
                    sSQL = sSQL & "((" & sTableName & ".Bkgentrydate) Between " & dtStartDate & " And " & dtEndDate & ") AND "
                End If
                sSQL = sSQL & "((" & sTableName & ".Bkgvouseqvat)>0));"
                Err.Number = 0
                BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)
            End If

            CreateMWStSQLSub = True
        Catch ex As Exception
        End Try
    End Function


    ''' <summary>
    ''' Same two-pass create, empty and refill as CreateMWStSQLSub, but without the MLG004 join and
    ''' without the Bkgvouseqvat filter, so every booking in the mask date range is copied. bFixed
    ''' does not change the filter.
    ''' </summary>
    Public Function CreateMWStSQL(ByVal bTrial As Boolean, ByVal sTempName As String, ByVal bFixed As Boolean) As Boolean

        Dim dtStart As Date
        Dim dtEnd As Date
        Dim dtStartDate As String
        Dim dtEndDate As String
        Dim sSQL As String
        Dim sTableName As String

        Try
            dtEnd = CDate(msk1.Text)
            dtStart = CDate(msk0.Text)

            dtStartDate = "#" & Format(dtStart, "MM\/dd\/yyyy") & "#"
            dtEndDate = "#" & Format(dtEnd, "MM\/dd\/yyyy") & "#"


            If Not bTrial Then
                sTableName = "MLG005"
            Else
                sTableName = "QMLG005wT"
                CreateTableMLG005wT()
            End If

            ' With no join, the result has no VAT text or type columns; readers of sTempName get
            ' only booking columns plus Bkgacctnum.
            sSQL = "SELECT DISTINCTROW " & sTableName & ".BkgVATCode, " & sTableName & ".BkgVATIncl, " & sTableName & ".BkgamountDebit, " & sTableName & ".BkgamountCredit, " & sTableName & ".BkgVATBase, " & sTableName & ".Bkgvoucher, " & sTableName & ".Bkgvouchseq, " & sTableName & ".BkgText, " & sTableName & ".Bkgvoudate, " & sTableName & ".Bkgvatpercent, " & sTableName & ".BkgOrigin, " & sTableName & ".[Entered By], " & sTableName & ".BkgVatpUsed, " & sTableName & ".Bkgacctnum INTO " & sTempName & " FROM " & sTableName & " WHERE ("

            If bFixed Then
            End If
            If globalVarsGL.g_bVATonPaymentFlag Then
                sSQL = sSQL & "((" & sTableName & ".BkgVATPaidDate) Between " & dtStartDate & " And " & dtEndDate & ") "
            Else
                sSQL = sSQL & "((" & sTableName & ".Bkgentrydate) Between " & dtStartDate & " And " & dtEndDate & ") "
            End If
            sSQL = sSQL & ");"
            Err.Number = 0
            BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)

            ' multi user probleme mit temp table..
            If Err.Number = 0 Then
                sSQL = "DELETE " & sTempName & ".* FROM " & sTempName & ";"
                Err.Number = 0
                BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)

                sSQL = "INSERT INTO " & sTempName & " ( BkgVATCode, BkgVATIncl, BkgamountDebit, BkgamountCredit, BkgVATBase, Bkgvoucher, Bkgvouchseq, BkgText, Bkgvoudate, Bkgvatpercent, BkgOrigin, [Entered By], BkgVatpUsed, Bkgacctnum ) "
                sSQL = sSQL & "SELECT DISTINCTROW " & sTableName & ".BkgVATCode, " & sTableName & ".BkgVATIncl, " & sTableName & ".BkgamountDebit, " & sTableName & ".BkgamountCredit, " & sTableName & ".BkgVATBase, " & sTableName & ".Bkgvoucher, " & sTableName & ".Bkgvouchseq, " & sTableName & ".BkgText, " & sTableName & ".Bkgvoudate, " & sTableName & ".Bkgvatpercent, " & sTableName & ".BkgOrigin, " & sTableName & ".[Entered By], " & sTableName & ".BkgVatpUsed, " & sTableName & ".Bkgacctnum FROM " & sTableName & " WHERE ("

                If bFixed Then
                End If
                If globalVarsGL.g_bVATonPaymentFlag Then
                    sSQL = sSQL & "((" & sTableName & ".BkgVATPaidDate) Between " & dtStartDate & " And " & dtEndDate & ") "
                Else
                    sSQL = sSQL & "((" & sTableName & ".Bkgentrydate) Between " & dtStartDate & " And " & dtEndDate & ") "
                End If
                sSQL = sSQL & ");"
                Err.Number = 0
                BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)
            End If

            CreateMWStSQL = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Two-pass copy of fixed-VAT bookings for the whole current or previous fiscal year, including
    ''' Bkgentrydate, using the same create, empty and refill sequence as CreateMWStSQL.
    ''' </summary>
    Public Function CreateMWStSQL_Fixed(ByVal bTrial As Boolean, ByVal sTempName As String) As Boolean

        Dim dtStart As Date
        Dim dtEnd As Date
        Dim dtStartDate As String
        Dim dtEndDate As String
        Dim sSQL As String
        Dim sTableName As String

        Try
            ' The period comes from the fiscal-year globals, so the masks are not read and need
            ' not be valid.
            If globalVarsGL.g_nActYearCurrent Then
                dtStart = globalVarsGL.g_dActCalStart
                dtEnd = globalVarsGL.g_dActCalEnd
            Else
                dtStart = globalVarsGL.g_dPrevCalStart
                dtEnd = globalVarsGL.g_dPrevCalEnd
            End If

            dtStartDate = "#" & Format(dtStart, "MM\/dd\/yyyy") & "#"
            dtEndDate = "#" & Format(dtEnd, "MM\/dd\/yyyy") & "#"


            If Not bTrial Then
                sTableName = "MLG005"
            Else
                sTableName = "QMLG005wT"
                CreateTableMLG005wT()
            End If

            sSQL = "SELECT DISTINCTROW " & sTableName & ".Bkgentrydate, " & sTableName & ".BkgVATCode, " & sTableName & ".BkgVATIncl, " & sTableName & ".BkgamountDebit, " & sTableName & ".BkgamountCredit, " & sTableName & ".BkgVATBase, " & sTableName & ".Bkgvoucher, " & sTableName & ".Bkgvouchseq, " & sTableName & ".BkgText, " & sTableName & ".Bkgvoudate, " & sTableName & ".Bkgvatpercent, " & sTableName & ".BkgOrigin, " & sTableName & ".[Entered By], " & sTableName & ".BkgVatpUsed, " & sTableName & ".Bkgacctnum INTO " & sTempName & " FROM " & sTableName & " WHERE ("

            ' Both passes keep only rows with BkgVATFixed true.
            sSQL = sSQL & "(" & sTableName & ".BkgVATFixed = True) AND "

            If globalVarsGL.g_bVATonPaymentFlag Then
                sSQL = sSQL & "((" & sTableName & ".BkgVATPaidDate) Between " & dtStartDate & " And " & dtEndDate & ") "
            Else
                sSQL = sSQL & "((" & sTableName & ".Bkgentrydate) Between " & dtStartDate & " And " & dtEndDate & ") "
            End If
            sSQL = sSQL & ");"
            Err.Number = 0
            BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)

            ' multi user probleme mit temp table..
            If Err.Number = 0 Then
                sSQL = "DELETE " & sTempName & ".* FROM " & sTempName & ";"
                Err.Number = 0
                BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)

                sSQL = "INSERT INTO " & sTempName & " ( Bkgentrydate, BkgVATCode, BkgVATIncl, BkgamountDebit, BkgamountCredit, BkgVATBase, Bkgvoucher, Bkgvouchseq, BkgText, Bkgvoudate, Bkgvatpercent, BkgOrigin, [Entered By], BkgVatpUsed, Bkgacctnum ) "
                sSQL = sSQL & "SELECT DISTINCTROW " & sTableName & ".Bkgentrydate, " & sTableName & ".BkgVATCode, " & sTableName & ".BkgVATIncl, " & sTableName & ".BkgamountDebit, " & sTableName & ".BkgamountCredit, " & sTableName & ".BkgVATBase, " & sTableName & ".Bkgvoucher, " & sTableName & ".Bkgvouchseq, " & sTableName & ".BkgText, " & sTableName & ".Bkgvoudate, " & sTableName & ".Bkgvatpercent, " & sTableName & ".BkgOrigin, " & sTableName & ".[Entered By], " & sTableName & ".BkgVatpUsed, " & sTableName & ".Bkgacctnum FROM " & sTableName & " WHERE ("

                sSQL = sSQL & "(" & sTableName & ".BkgVATFixed = True) AND "

                If globalVarsGL.g_bVATonPaymentFlag Then
                    sSQL = sSQL & "((" & sTableName & ".BkgVATPaidDate) Between " & dtStartDate & " And " & dtEndDate & ") "
                Else
                    sSQL = sSQL & "((" & sTableName & ".Bkgentrydate) Between " & dtStartDate & " And " & dtEndDate & ") "
                End If
                sSQL = sSQL & ");"
                Err.Number = 0
                BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)
            End If

            CreateMWStSQL_Fixed = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Two-pass copy joined to MLG004 for the mask date range. The first pass also requires a
    ''' positive Bkgvouseqvat, but the refill below does not, so the table ends up holding every
    ''' joined booking in the range.
    ''' </summary>
    Public Function CreateMWStSQL_ShowNoVAT(ByVal bTrial As Boolean, ByVal sTempName As String) As Boolean

        Dim dtStart As Date
        Dim dtEnd As Date
        Dim dtStartDate As String
        Dim dtEndDate As String
        Dim sSQL As String
        Dim sTableName As String

        Try
            dtEnd = CDate(msk1.Text)
            dtStart = CDate(msk0.Text)

            dtStartDate = "#" & Format(dtStart, "MM\/dd\/yyyy") & "#"
            dtEndDate = "#" & Format(dtEnd, "MM\/dd\/yyyy") & "#"


            If Not bTrial Then
                sTableName = "MLG005"
            Else
                sTableName = "QMLG005wT"
                CreateTableMLG005wT()
            End If

            sSQL = "SELECT DISTINCTROW " & sTableName & ".BkgVATCode, " & sTableName & ".BkgVATIncl, MLG004.Vattext, " & sTableName & ".BkgamountDebit, " & sTableName & ".BkgamountCredit, " & sTableName & ".BkgVATBase, MLG004.Vatnumvat, MLG004.Vattype, MLG004.VATKZ, " & sTableName & ".Bkgvoucher, " & sTableName & ".Bkgvouchseq, " & sTableName & ".BkgText, " & sTableName & ".Bkgvoudate, " & sTableName & ".Bkgvatpercent, " & sTableName & ".BkgOrigin, " & sTableName & ".[Entered By], " & sTableName & ".BkgVatpUsed, " & sTableName & ".Bkgacctnum INTO " & sTempName & " FROM " & sTableName & " INNER JOIN MLG004 ON " & sTableName & ".BkgVATCode = MLG004.Vatcat WHERE ("

            If globalVarsGL.g_bVATonPaymentFlag Then
                sSQL = sSQL & "((" & sTableName & ".BkgVATPaidDate) Between " & dtStartDate & " And " & dtEndDate & ") AND "
            Else
                sSQL = sSQL & "((" & sTableName & ".Bkgentrydate) Between " & dtStartDate & " And " & dtEndDate & ") AND "
            End If
            sSQL = sSQL & "((" & sTableName & ".Bkgvouseqvat)>0));"
            Err.Number = 0
            BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)

            ' multi user probleme mit temp table..
            If Err.Number = 0 Then
                sSQL = "DELETE " & sTempName & ".* FROM " & sTempName & ";"
                Err.Number = 0
                BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)

                sSQL = "INSERT INTO " & sTempName & " ( BkgVATCode, BkgVATIncl, Vattext, BkgamountDebit, BkgamountCredit, BkgVATBase, Vatnumvat, Vattype, VATKZ, Bkgvoucher, Bkgvouchseq, BkgText, Bkgvoudate, Bkgvatpercent, BkgOrigin, [Entered By], BkgVatpUsed, Bkgacctnum ) "
                sSQL = sSQL & "SELECT DISTINCTROW " & sTableName & ".BkgVATCode, " & sTableName & ".BkgVATIncl, MLG004.Vattext, " & sTableName & ".BkgamountDebit, " & sTableName & ".BkgamountCredit, " & sTableName & ".BkgVATBase, MLG004.Vatnumvat, MLG004.Vattype, MLG004.VATKZ, " & sTableName & ".Bkgvoucher, " & sTableName & ".Bkgvouchseq, " & sTableName & ".BkgText, " & sTableName & ".Bkgvoudate, " & sTableName & ".Bkgvatpercent, " & sTableName & ".BkgOrigin, " & sTableName & ".[Entered By], " & sTableName & ".BkgVatpUsed, " & sTableName & ".Bkgacctnum FROM " & sTableName & " INNER JOIN MLG004 ON " & sTableName & ".BkgVATCode = MLG004.Vatcat WHERE ("

                ' Unlike the first pass, this WHERE has only the date condition, so rows with a
                ' Bkgvouseqvat of zero or less are included.
                If globalVarsGL.g_bVATonPaymentFlag Then
                    sSQL = sSQL & "((" & sTableName & ".BkgVATPaidDate) Between " & dtStartDate & " And " & dtEndDate & ") "
                Else
                    sSQL = sSQL & "((" & sTableName & ".Bkgentrydate) Between " & dtStartDate & " And " & dtEndDate & ") "
                End If
                sSQL = sSQL & ");"
                Err.Number = 0
                BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)
            End If

            CreateMWStSQL_ShowNoVAT = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Checking chk1 means all accounts, so the lookup for choosing single entries is disabled.
    ''' </summary>
    Private Sub chk1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk1.CheckedChanged
        Try
            If chk1.Checked Then
                lkp2.Enabled = False
            Else
                lkp2.Enabled = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Makes sure the session temp table exists, then empties it and MLGAccountsF and copies Chanum
    ''' and Chatext of every MLG001 row into both. It returns True when the loop finishes.
    ''' </summary>
    Private Function SaveSelectedAccounts() As Boolean

        Dim rs As DataView = Nothing
        Dim sSQL As String
        Dim rscount As Short
        Dim i As Short
        Dim bRet As Boolean
        Dim oField As quanoNex.CreateutField

        Try
            ' Define the Temp table if not exists, in other case delete the record in the temp table
            If globalVarsGL.g_sTempTableVAT = "" Then
                globalVarsGL.g_sTempTableVAT = CreateTemporaryTable("MLGAccounts", 7, "")
                ' g_nDatabaseType 0 uses the DELETE DISTINCTROW table.* form; other types use
                ' plain DELETE FROM. Both empty the table.
                If g_nDatabaseType = 0 Then
                    sSQL = "DELETE DISTINCTROW " & globalVarsGL.g_sTempTableVAT & ".* FROM " & globalVarsGL.g_sTempTableVAT & ";"
                    BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)
                    sSQL = "DELETE DISTINCTROW MLGAccountsF.* FROM MLGAccountsF;"
                    BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)
                Else
                    sSQL = "DELETE From " & globalVarsGL.g_sTempTableVAT & " ;"
                    BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)
                    sSQL = "DELETE From MLGAccountsF;"
                    BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)
                End If
            Else
                If g_nDatabaseType = 0 Then
                    sSQL = "DELETE DISTINCTROW " & globalVarsGL.g_sTempTableVAT & ".* FROM " & globalVarsGL.g_sTempTableVAT & ";"
                    BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)
                    sSQL = "DELETE DISTINCTROW MLGAccountsF.* FROM MLGAccountsF;"
                    BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)
                Else
                    sSQL = "DELETE  From " & globalVarsGL.g_sTempTableVAT & " ;"
                    BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)
                    sSQL = "DELETE  From MLGAccountsF;"
                    BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)
                End If
            End If

            ' rs holds every MLG001 row; an empty chart of accounts leaves both tables empty.
            bRet = FindADORecord(0, DatabaseFunctionBL.DB_COMPANY, rs, "MLG001", "", "", "", False)
            rscount = rs.Count

            If rscount > 0 Then
                For i = 0 To rs.Count - 1
                    ' A new CreateutField per row, so the field array built for one account never
                    ' carries values into the next.
                    oField = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                    oField.SetSQLFields("Chanum", Format(rs(i)("Chanum").ToString, "{0}"), eFType.CharFieldType)
                    oField.SetSQLFields("Chatext", Format(rs(i)("Chatext").ToString, "{0}"), eFType.CharFieldType)
                    arrField = oField.GetSQLFields
                    ' The same field array is added to the session table and to MLGAccountsF,
                    ' keeping the two in step.
                    BLLDF.AddData(DatabaseFunctionBL.DB_COMPANY, arrField, globalVarsGL.g_sTempTableVAT)
                    BLLDF.AddData(DatabaseFunctionBL.DB_COMPANY, arrField, "MLGAccountsF")
                    arrField = Nothing
                Next i
            End If
            SaveSelectedAccounts = True
            '
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Same as SaveSelectedAccounts but for VAT codes: empties the session table and MLGCodesF,
    ''' then copies VatCat and Vattext of every MLG004 row into both.
    ''' </summary>
    Private Function SaveSelectedVATCodes() As Boolean

        Dim rs As DataView = Nothing
        Dim sSQL As String
        Dim rscount As Short
        Dim i As Short
        Dim bRet As Boolean
        Dim oField As quanoNex.CreateutField

        Try
            ' Define the Temp table if not exists, in other case delete the record in the temp table
            If globalVarsGL.g_sTempTableVATCodes = "" Then
                ' Created from MLGCodes on first use; the name is cleared again in FormClosed.
                globalVarsGL.g_sTempTableVATCodes = CreateTemporaryTable("MLGCodes", 7, "")
                If g_nDatabaseType = 0 Then
                    sSQL = "DELETE DISTINCTROW " & globalVarsGL.g_sTempTableVATCodes & ".* FROM " & globalVarsGL.g_sTempTableVATCodes & ";"
                    BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)
                    sSQL = "DELETE DISTINCTROW MLGCodesF.* FROM MLGCodesF;"
                    BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)
                Else
                    sSQL = "DELETE From " & globalVarsGL.g_sTempTableVATCodes & " ;"
                    BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)
                    sSQL = "DELETE From MLGCodesF;"
                    BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)
                End If
            Else
                If g_nDatabaseType = 0 Then
                    sSQL = "DELETE DISTINCTROW " & globalVarsGL.g_sTempTableVATCodes & ".* FROM " & globalVarsGL.g_sTempTableVATCodes & ";"
                    BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)
                    sSQL = "DELETE DISTINCTROW MLGCodesF.* FROM MLGCodesF;"
                    BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)
                Else
                    sSQL = "DELETE From " & globalVarsGL.g_sTempTableVATCodes & " ;"
                    BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)
                    sSQL = "DELETE From MLGCodesF ;"
                    BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)
                End If
            End If

            ' rs holds every MLG004 row; with no VAT codes both tables stay empty.
            bRet = FindADORecord(0, DatabaseFunctionBL.DB_COMPANY, rs, "MLG004", "", "", "", False)
            rscount = rs.Count

            If rscount > 0 Then
                For i = 0 To rs.Count - 1
                    oField = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                    oField.SetSQLFields("VatCat", Format(rs(i)("VatCat").ToString, "{0}"), eFType.CharFieldType)
                    oField.SetSQLFields("Vattext", Format(rs(i)("Vattext").ToString, "{0}"), eFType.CharFieldType)
                    arrField = oField.GetSQLFields
                    BLLDF.AddData(DatabaseFunctionBL.DB_COMPANY, arrField, globalVarsGL.g_sTempTableVATCodes)
                    BLLDF.AddData(DatabaseFunctionBL.DB_COMPANY, arrField, "MLGCodesF")
                    arrField = Nothing
                Next i
            End If
            SaveSelectedVATCodes = True
            '
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Checking chk3 means all entries, so the lookup for choosing single entries is disabled.
    ''' </summary>
    Private Sub chk3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk3.CheckedChanged
        Try
            If chk3.Checked Then
                lkp3.Enabled = False
            Else
                lkp3.Enabled = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Each change to a date mask is normally rewritten through CheckIfDate1_GL. After Backspace or
    ''' Delete the text is kept as it is, so the edit is not reformatted away.
    ''' </summary>
    Private Sub msk_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.TextChanged, msk1.TextChanged
        Try
            ' bBackKey covers just one change: it is cleared here, so the next keystroke is
            ' formatted again.
            If bBackKey Then
                CType(sender, MaskedTextBox).Text = sender.text 'BackSpace problem
                bBackKey = False
            Else
                CType(sender, MaskedTextBox).Text = CheckIfDate1_GL(sender.text)
            End If
            ' After any date edit, Enter triggers cmd0, the preview button.
            Me.AcceptButton = cmd0
        Catch ex As Exception
        End Try
    End Sub
#End Region
End Class
