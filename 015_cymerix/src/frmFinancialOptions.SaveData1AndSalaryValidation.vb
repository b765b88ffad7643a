' Saves the salary settings for the year chosen in cbo0 and checks the salary input before it is
' saved; it also handles the lookup and browse buttons and the bank/ESR field switch for the same
' tab. SaveData1 collects the text boxes into a field list. It then adds or updates the "Salary
' Info" row for that year, writes the company's DTA id, the SALCTR and SALDOC control values and
' the report paths, and calls SaveData2. bNewFlag is set by ValidateYear inside ValidateDataSal,
' and SaveData1 reads it to decide between inserting outright and looking the year up first. chk9
' chooses whether ValidateDataSal checks the ESR number or the bank code, and PrepareControls
' enables the matching inputs.
Imports quanoNex
Imports melraNo
Imports melraNo.innGlobal

Partial Public Class frmFinancialOptions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when the documents path in txt31 exists and SaveData2 succeeds. Any
    ''' exception is swallowed and leaves the default False. A False result does not undo the Salary
    ''' Info, MLB001 or SALCTR writes made before the path check.
    ''' </summary>
    Public Function SaveData1() As Boolean
        Dim dvTemp As New DataView
        Dim bTempFound As Boolean
        Dim iTempNumber As Short
        Dim iBCNr As Integer
        Dim iBranchID As Integer

        Dim iYear, iTemp As Short
        Dim sTemp, sExpCopy, sPayCopy As String
        Dim objCreateField As New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

        Try

            ' The year is the key of the Salary Info row that is updated below.
            iYear = F.GVal(cbo0.Text)

            'Save data
            '----------
            'Financial Options

            objCreateField.SetSQLFields("ABR Nr", F.CheckForQuote(Trim(txt7.Text)), InputType.StringType)
            ' Text columns go through F.CheckForQuote. Numeric columns are passed as trimmed text,
            ' and CreateutField is left to format them by InputType.
            objCreateField.SetSQLFields("SUVA Nr", F.CheckForQuote(Trim(txt8.Text)), InputType.StringType)
            objCreateField.SetSQLFields("KK Nr", F.CheckForQuote(Trim(txt9.Text)), InputType.StringType)
            objCreateField.SetSQLFields("AHV Age", Trim(txt10.Text), InputType.NumericType)
            objCreateField.SetSQLFields("Retirement Male", Trim(txt11.Text), InputType.NumericType)
            objCreateField.SetSQLFields("Retirement Female", Trim(txt12.Text), InputType.NumericType)
            objCreateField.SetSQLFields("ALV Premium EE", Trim(txt13.Text), InputType.NumericType)
            objCreateField.SetSQLFields("ALV Premium ER", Trim(txt14.Text), InputType.NumericType)
            objCreateField.SetSQLFields("ALV Max Salary", Trim(txt15.Text), InputType.NumericType)
            objCreateField.SetSQLFields("ALV2 Premium EE", Trim(txt16.Text), InputType.NumericType)
            objCreateField.SetSQLFields("ALV2 Premium ER", Trim(txt17.Text), InputType.NumericType)
            objCreateField.SetSQLFields("ALV2 Max Salary", Trim(txt19.Text), InputType.NumericType)
            objCreateField.SetSQLFields("AHV Premium EE", Trim(txt20.Text), InputType.NumericType)
            objCreateField.SetSQLFields("AHV Premium ER", Trim(txt21.Text), InputType.NumericType)
            objCreateField.SetSQLFields("AHV Max Salary", Trim(txt22.Text), InputType.NumericType)
            objCreateField.SetSQLFields("SUVA NBU Male", Trim(txt23.Text), InputType.NumericType)
            objCreateField.SetSQLFields("SUVA NBU Female", Trim(txt24.Text), InputType.NumericType)
            objCreateField.SetSQLFields("SUVA Max Salary", Trim(txt25.Text), InputType.NumericType)
            objCreateField.SetSQLFields("PC Nr", F.CheckForQuote(Trim(txt26.Text)), InputType.StringType)
            ' txt27 holds a bank code with an optional "/branch" part. For example, "8390/12"
            ' gives BC Nr 8390 and BranchID 12, while "8390" leaves iBranchID at its Integer
            ' default of 0. Only the first two slash-separated parts are read.
            sTemp = Trim(txt27.Text)
            iTemp = InStr(sTemp, "/")
            If iTemp > 0 Then
                Dim str() As String
                str = Split(sTemp, "/")
                iBCNr = F.GVal(str(0).ToString)
                iBranchID = F.GVal(str(1).ToString)
            Else
                iBCNr = F.GVal(sTemp)
            End If
            objCreateField.SetSQLFields("BC Nr", CStr(iBCNr), InputType.NumericType)
            objCreateField.SetSQLFields("BranchID", CStr(iBranchID), InputType.NumericType)
            objCreateField.SetSQLFields("BA Nr", F.CheckForQuote(Trim(txt28.Text)), InputType.StringType)
            ' The bank payment flag is stored as a number from the checkbox state. The same
            ' checkbox decides which validation ValidateDataSal runs.
            objCreateField.SetSQLFields("Bank Payment", chk9.Checked, InputType.DecimalType)
            ' bNewFlag comes from ValidateYear. When it is set, no row existed for the year at
            ' validation time, so the row is inserted without another lookup.
            If bNewFlag Then
                arrField = Nothing
                arrField = objCreateField.GetSQLFields()
                BLLDF.AddData(1, arrField, "Salary Info")
            Else
                'Check first to see if there is an existing record
                bTempFound = FindADORecord(0, DatabaseFunctionBL.DB_COMPANY, dvTemp, "Salary Info", "Year", CStr(iYear))
                ' When the row is found it is updated, filtered on Year; otherwise a new row is
                ' added. A year with an existing row is therefore never duplicated.
                If bTempFound Then
                    Erase arrWhere
                    iTempNumber = 0
                    ReDim Preserve arrWhere(iTempNumber)
                    arrWhere(iTempNumber).Name = "Year"
                    ' The where value carries its own comparison operator, so each arrWhere entry
                    ' holds " = " followed by the year rather than the bare value.
                    arrWhere(iTempNumber).Value = " = " & CStr(iYear)
                    arrField = Nothing
                    arrField = objCreateField.GetSQLFields()
                    BLLDF.UpdateData(1, arrField, "Salary Info", arrWhere)
                Else
                    arrField = Nothing
                    arrField = objCreateField.GetSQLFields()
                    BLLDF.AddData(1, arrField, "Salary Info")
                End If
            End If
            sExpCopy = Trim(txt29.Text)
            ' The company row (Cpynum = g_lCompanyNr) is updated with txt29 only when no MLB001
            ' row already has that CpyDTAID. If the id is already present, nothing is written.
            bTempFound = FindADORecord(0, 0, dvTemp, "MLB001", "CpyDTAID", sExpCopy)
            If Not bTempFound Then
                Erase arrWhere
                iTempNumber = 0
                ReDim Preserve arrWhere(iTempNumber)
                arrWhere(iTempNumber).Name = "Cpynum"
                arrWhere(iTempNumber).Value = " = " & CInt(globalvars.g_lCompanyNr)

                Erase arrField
                iTempNumber = 0
                ReDim Preserve arrField(iTempNumber)
                arrField(iTempNumber).Name = "CpyDTAID"
                ' arrField is built by hand here rather than through CreateutField, so the string
                ' value is quoted and escaped explicitly.
                arrField(iTempNumber).Value = "'" & F.CheckForQuote(Trim(txt29.Text)) & "'"
                BLLDF.UpdateData(0, arrField, "MLB001", arrWhere)
            End If

            ' The SALCTR result is overwritten by the path check below, so it does not affect the
            ' return value.
            bTempFound = g_DataFunctionsDB.SaveCTF("SALCTR", Trim(txt30.Text))

            ' SaveData2 runs whether or not the documents path turns out to be valid. Its result
            ' is combined into the return value at the end.
            Dim bData2Saved As Boolean = SaveData2()

            'Save Documents path
            sExpCopy = Trim(txt31.Text)
            ' A trailing backslash is added so GetAttr tests the folder itself.
            If F.Right(sExpCopy, 1) <> "\" Then sExpCopy = sExpCopy & "\"
            Try
                ' GetAttr throws when the path does not exist, and the Catch turns that into
                ' bTempFound = False.
                GetAttr(sExpCopy)
                bTempFound = True
            Catch
                bTempFound = False
            End Try
            If bTempFound Then
                ' The path is resolved through GetNetworkDrive before it is stored. Both branches
                ' of the colon test are empty, so the resolved text is kept either way.
                sExpCopy = g_DataFunctions.GetNetworkDrive(sExpCopy)
                If InStr(1, sExpCopy, ":") <= 0 Then
                    'not found - not a valid directory
                Else
                    'found - this is a valid directory
                End If
            Else
                ' For a missing folder, message 221 is shown and focus moves to txt31. SALDOC is
                ' not saved, and SaveData1 returns False.
                Beep()
                MsgBox(g_Messages.ShowMessage(221), MsgBoxStyle.Exclamation, Me.Text)
                txt31.Focus()
            End If

            If bTempFound Then
                ' txt31 is refreshed with the resolved path that is saved as SALDOC.
                txt31.Text = sExpCopy
                sPayCopy = Trim(txt31.Text)
                g_DataFunctionsDB.SaveCTF("SALDOC", Trim(sExpCopy))
            End If

            globalvars.sRPTPath = Trim(txt1.Text)
            ' A non-empty report path gets a trailing backslash. An empty one falls back to the
            ' application path on the next line, so RPTFiles is never stored empty.
            If (globalvars.sRPTPath <> "") And (F.Right(globalvars.sRPTPath, 1) <> "\") Then globalvars.sRPTPath = globalvars.sRPTPath & "\"
            If globalvars.sRPTPath = "" Then globalvars.sRPTPath = globalvars.g_sAppPath
            profile.SaveProfileString("Path Settings", "RPTFiles", globalvars.sRPTPath)
            globalvars.sAltRPTPath = Trim(txt2.Text)
            ' The alternative report path has no fallback and can be saved as an empty string.
            If (globalvars.sAltRPTPath <> "") And (F.Right(globalvars.sAltRPTPath, 1) <> "\") Then globalvars.sAltRPTPath = globalvars.sAltRPTPath & "\"
            profile.SaveProfileString("Path Settings", "SALRPTFiles", globalvars.sAltRPTPath)

            SaveData1 = bTempFound And bData2Saved

        Catch Exp As Exception

        End Try

    End Function

    ''' <summary>
    ''' Runs the checks in a fixed order and stops at the first failure, each check showing its own
    ''' message. It returns True only when every check passes.
    ''' </summary>
    Private Function ValidateDataSal() As Boolean
        Try
            If Not ValidateYear() Then Exit Function

            If Not ValidatePeriodAndTotals() Then Exit Function
            ' Bank payment (chk9) requires a valid bank code; otherwise an ESR number is required.
            If Not chk9.Checked Then
                If Not ValidateESRNr() Then Exit Function
            Else
                If Not ValidateBankCodes() Then Exit Function
            End If
            If Not ValidateVoucherNr() Then Exit Function
            If Not ValidateNetTotal() Then Exit Function
            ValidateDataSal = True
        Catch Exp As Exception

        End Try
    End Function

    ''' <summary>
    ''' The result is declared Integer. Assigning True stores -1, whose Not is 0, so the caller's
    ''' "If Not" test behaves as with a Boolean.
    ''' </summary>
    Private Function ValidateYear() As Integer
        Dim dvTemp As New DataView
        Dim bTempFound As Boolean
        Dim iYear As Short
        Dim sTemp As String

        Try
            ' The combo text is converted implicitly. Non-numeric text throws, and the Catch
            ' returns 0 with no message shown, so validation stops silently.
            iYear = Trim(cbo0.Text)
            If iYear = 0 Then
                sTemp = g_Messages.ShowMessage(29)
                Beep()
                MsgBox(sTemp, MsgBoxStyle.Exclamation, Me.Text)
                cbo0.Focus()
                Exit Function
            End If
            ' Whether the year's row exists sets bNewFlag, which SaveData1 uses to choose insert
            ' or update.
            bTempFound = FindADORecord(0, DatabaseFunctionBL.DB_COMPANY, dvTemp, "Salary Info", "Year", CStr(iYear))
            If bTempFound Then
                bNewFlag = False
            Else
                bNewFlag = True
            End If
            ValidateYear = True
        Catch Exp As Exception

        End Try
    End Function

    ''' <summary>
    ''' With opt8 selected, the first period must be smaller than the second. For example, 3 and 3
    ''' is rejected with message 41. The opt4 branch performs no check.
    ''' </summary>
    Private Function ValidatePeriodAndTotals() As Boolean
        Dim dvTemp As New DataView
        Dim bTempFound As Boolean
        Dim TempType, k As Short
        Dim nID As Integer
        Dim sID, sTemp As String
        Dim str() As String
        Try
            If opt4.Checked Then
                'validate by Year and Period must be numeric
            ElseIf opt8.Checked Then
                If CDbl(F.GVal(NumUpDwn1.Value)) >= CDbl(F.GVal(NumUpDwn2.Value)) Then
                    Beep()
                    sTemp = g_Messages.ShowMessage(41)
                    MsgBox(sTemp, MsgBoxStyle.Exclamation, Me.Text)
                    NumUpDwn1.Focus()
                    Exit Function
                End If
            End If
            Dim iPos As Short
            ' Looks at cbo2 to cbo5 inside the nested tab containers. Each non-empty box must
            ' start with a non-zero salary type code that exists in "Salary Types" with Type 4.
            ' Any other case jumps to trouble.
            For k = 2 To 5
                If Len(CType(Me.Controls("tabc").Controls("tbp3").Controls("pnl3").Controls("tabc1").Controls("tbp5").Controls("grp12").Controls("cbo" & k), ComboBox).Text) > 0 Then
                    sID = Me.Controls("tabc").Controls("tbp3").Controls("pnl3").Controls("tabc1").Controls("tbp5").Controls("grp12").Controls("cbo" & k).Text
                    iPos = InStr(sID, " ")
                    If iPos > 0 Then
                        str = Split(sID, " ")
                        ' The code is the text before the first space; for example, "120 Net pay"
                        ' gives 120. Converting text that is not a number into the Integer nID
                        ' throws, and the Catch returns False without a message.
                        nID = CStr(str(0).ToString) 'nID
                    Else
                        nID = sID
                    End If
                    If IsNumeric(nID) Then
                        If F.GVal(nID) <> 0 Then
                            bTempFound = FindADORecord(0, DatabaseFunctionBL.DB_COMPANY, dvTemp, "Salary Types", "Code", CStr(nID))
                            If bTempFound Then
                                'must NOT be a period!
                                TempType = F.GVal(dvTemp.Item(0)("Type").ToString)
                                If TempType = 4 Then
                                    'Ok.
                                Else
                                    'Period cannot be total.
                                    GoTo trouble
                                End If
                            Else
                                'Invalid salary type. Typed something in the BOX but the value does not exist
                                GoTo trouble
                            End If
                        Else
                            'Typed a 0 value but no salary type defined.
                            GoTo trouble
                        End If
                    Else
                        'typed a value which in not numeric.
                        GoTo trouble
                    End If
                End If
            Next k
            ValidatePeriodAndTotals = True
            Exit Function

' A shared failure exit shows message 3 and leaves the result False.
trouble:
            Beep()
            MsgBox(g_Messages.ShowMessage(3), MsgBoxStyle.Exclamation, Me.Text)

        Catch Exp As Exception

        End Try

    End Function

    ''' <summary>
    ''' The check is skipped entirely when bCalledFromTransaction is set. An empty field is rejected
    ''' with message 85.
    ''' </summary>
    Private Function ValidateESRNr() As Integer
        Dim bError As Boolean
        Dim sNr, sJunk, sErr As String
        ' iCounter(1) to iCounter(3) count the digits of each dash-separated segment, and
        ' iCounter(4) counts the dashes. iJunk(1) to iJunk(3) collect each segment's digits.
        Dim iCounter(4) As Short
        Dim k, nNumberOfDelimiters As Short
        Dim iCheckDigit As Short
        Dim iJunk(3) As String

        Try

            If Not bCalledFromTransaction Then
                'ESR number can have only number and '-' 
                sNr = Trim(txt26.Text)
                If sNr <> "" Then
                    ' A quick pattern test rejects text that lacks two dashes with digits before
                    ' them and a single final digit.
                    If sNr Like "*#-*#-#" Then
                    Else
                        'invalid ESR number
                        sErr = g_Messages.ShowMessage(85)
                        GoTo trouble
                    End If
                    nNumberOfDelimiters = 1
                    For k = 1 To Len(sNr)
                        sJunk = Mid(sNr, k, 1)
                        Select Case sJunk
                            Case "0" To "9"
                                iCounter(nNumberOfDelimiters) += 1
                                iJunk(nNumberOfDelimiters) = iJunk(nNumberOfDelimiters) & sJunk
                            Case "-"
                                iCounter(4) += 1
                                nNumberOfDelimiters += 1
                                ' Extra dashes are clamped to segment 3 so the arrays are not
                                ' overrun. iCounter(4) still counts them, and the rule of exactly
                                ' two dashes then rejects the input.
                                If nNumberOfDelimiters > 3 Then nNumberOfDelimiters = 3
                            Case Else
                                bError = True
                                Exit For
                        End Select
                    Next k

                    ' The segments must have 1–2, 1–6 and exactly 1 digits. Any other character
                    ' has already set bError in the loop.
                    bError = bError Or (iCounter(1) <= 0 Or iCounter(1) > 2)
                    bError = bError Or (iCounter(2) <= 0 Or iCounter(2) > 6)
                    bError = bError Or (iCounter(3) <> 1)
                    bError = bError Or (iCounter(4) <> 2)

                    If bError Then
                        sErr = g_Messages.ShowMessage(85)
                        GoTo trouble
                    End If

                    ' The middle segment is zero-padded to six digits. For example, "01-12345-6"
                    ' becomes "010123456".
                    sNr = iJunk(1) & F.Right("000000" & iJunk(2), 6) & iJunk(3)

                    ' The check digit is computed over all but the last character, here
                    ' "01012345", and compared with that last character, here "6". A mismatch
                    ' shows message 86.
                    sJunk = F.Left(sNr, Len(sNr) - 1)
                    iCheckDigit = g_DataFunctions.ReturnCheckDigit(sJunk)

                    If Format(iCheckDigit) <> F.Right(sNr, 1) Then
                        'check digit wrong
                        sErr = g_Messages.ShowMessage(86)
                        GoTo trouble
                    End If
                Else
                    'invalid ESR number
                    sErr = g_Messages.ShowMessage(85)
                    GoTo trouble
                End If
            End If
            ValidateESRNr = True
            Exit Function

trouble:
            Beep()
            MsgBox(sErr, MsgBoxStyle.Exclamation, Me.Text)
            txt26.Focus()

        Catch Exp As Exception

        End Try
    End Function

    ''' <summary>
    ''' The check is skipped when bCalledFromTransaction is set. The bank code must evaluate above
    ''' zero through F.GVal, otherwise message 464 is shown.
    ''' </summary>
    Private Function ValidateBankCodes() As Integer
        Dim sTemp As String
        Dim iBC As Integer
        Dim iBranchID As Integer
        Dim sMsg As String = ""
        Dim iField As Short
        Dim bCheck As Boolean
        'bank code

        Try
            If Not bCalledFromTransaction Then
                sTemp = Trim(txt27.Text)
                If F.GVal(sTemp) > 0 Then
                    iBC = F.GVal(sTemp)
                    If InStr(sTemp, "/") <> 0 Then
                        ' The branch id is everything after the slash; for example, "8390/12"
                        ' gives 12.
                        iBranchID = F.GVal(F.Right(Trim(sTemp), Len(Trim(sTemp)) - InStr(Trim(sTemp), "/")))
                    Else
                        'no branchID is fine, but have to check it in the next step
                        iBranchID = 0
                    End If

                Else
                    'invalid bank account number
                    sMsg = g_Messages.ShowMessage(464)
                    bCheck = True
                    iField = 23
                End If
                If Not bCheck Then
                    '- just check if there is nothing in the field
                    sTemp = Trim(txt27.Text)
                    'ok so check when len of the string is 0
                    If Len(sTemp) = 0 Then
                        sMsg = g_Messages.ShowMessage(87)
                        iField = 22
                        bCheck = True
                    End If
                End If

                ' On failure the message is shown and the result stays False. Unlike the other
                ' checks, focus is not moved.
                If bCheck Then
                    Beep()
                    MsgBox(sMsg, MsgBoxStyle.Exclamation, Me.Text)
                    GoTo trouble
                End If

            End If
            ValidateBankCodes = True
            Exit Function
trouble:

        Catch Exp As Exception

        End Try
    End Function

    ''' <summary>
    ''' Skipped when bCalledFromTransaction is set. txt30 must be non-empty and evaluate to non-zero
    ''' through F.GVal, otherwise message 75 is shown and focus moves to txt30.
    ''' </summary>
    Private Function ValidateVoucherNr() As Integer
        Dim sTemp, sMsg As String
        Try
            If Not bCalledFromTransaction Then
                sTemp = Trim(txt30.Text)
                If Len(sTemp) = 0 Or F.GVal(sTemp) = 0 Then
                    sMsg = g_Messages.ShowMessage(75)
                    GoTo trouble
                End If
            End If

            ValidateVoucherNr = True
            Exit Function

trouble:
            Beep()
            MsgBox(sMsg, MsgBoxStyle.Exclamation, Me.Text)
            txt30.Focus()
        Catch Exp As Exception

        End Try
    End Function

    ''' <summary>
    ''' Runs even when bCalledFromTransaction is set. An empty cbo5 fails with message 3.
    ''' </summary>
    Private Function ValidateNetTotal() As Integer
        Dim sTemp, sMsg As String

        Try

            sTemp = cbo5.Text
            If Len(sTemp) = 0 Then
                sMsg = g_Messages.ShowMessage(3)
                GoTo trouble
            End If

            ValidateNetTotal = True
            Exit Function
trouble:
            Beep()
            MsgBox(sMsg, MsgBoxStyle.Exclamation, Me.Text)
            cbo5.Focus()

        Catch Exp As Exception

        End Try
    End Function

    Private Sub txt4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt4.TextChanged
        Dim dvTemp As New DataView
        Dim bTempFound As Boolean
        Try
            ' The account is looked up in MLG001 by Chanum with a "::" prefix. When a row is
            ' found, its Chatext is shown in lkpInfo0; lookup errors are ignored.
            bTempFound = FindADORecord(0, DatabaseFunctionBL.DB_COMPANY, dvTemp, "MLG001", "Chanum", "::" & txt4.Text)
            If bTempFound Then
                lkpInfo0.Text = dvTemp.Item(0)("Chatext").ToString
            End If
        Catch
        End Try
        ' cmd0 is enabled on every text change, whether or not the lookup matched.
        cmd0.Enabled = True
    End Sub

    ''' <summary>
    ''' chk9 switches the input set. Bank payment enables the bank code and account inputs (txt27,
    ''' txt28, lkp1) and disables the ESR field txt26, and the opposite when it is cleared. This
    ''' matches which check ValidateDataSal runs.
    ''' </summary>
    Private Sub PrepareControls()
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim bTemp As Boolean = chk9.Checked
            lbl38.Enabled = bTemp
            lbl42.Enabled = bTemp
            txt28.Enabled = bTemp
            txt27.Enabled = bTemp
            lkp1.Enabled = bTemp
            lbl37.Enabled = Not bTemp
            txt26.Enabled = Not bTemp
        Catch Exp As Exception

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub cmd4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd4.Click, cmd5.Click, cmd6.Click, cmd7.Click
        Dim iTemp As Short
        Dim sTemp As String = String.Empty
        Dim result As DialogResult

        Try
            Me.Cursor = Cursors.WaitCursor
            ' One handler serves four buttons, told apart by the last character of the button
            ' name, e.g. "cmd7" gives 7.
            iTemp = F.Right(CType(sender, Button).Name.ToString, 1)
            Select Case iTemp
                Case 4
                Case 5
                Case 6
                ' Only cmd7 acts: the folder chosen in the browser fills txt31, the documents path
                ' that SaveData1 checks and saves, and cmd0 is enabled.
                Case 7
                    Fbd0.Description = g_Messages.ShowMessage(globalvars.nBase + 248)
                    result = Fbd0.ShowDialog()
                    If result = DialogResult.OK Then
                        sTemp = Fbd0.SelectedPath
                        txt31.Text = sTemp
                        cmd0.Enabled = True
                    End If
            End Select
        Catch exp As Exception

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub lkp0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lkp0.Click, lkpa1.Click
        Dim bTemp As Boolean
        Dim bTempFound As Boolean
        Dim dvTemp As DataView = New DataView
        Dim sTempAcc, sExemptedAcc As String
        Dim k As Short = 0
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Serves lkp0 and lkpa1, whose names end in 0 and 1.
            k = F.Right(CType(sender, Button).Name.ToString, 1)
            Select Case k
                Case 0
                    sExemptedAcc = Trim(txt4.Text)
                    ' The account lookup starts from txt4. The chosen account is written into txt4
                    ' and lkpInfo0, and GetAccountInfo runs only if that display succeeds.
                    sTempAcc = LookUpAccounts(sExemptedAcc, "1234", Trim(lblCurrency.Text), 2)
                    If sTempAcc <> "" Then
                        bTemp = ShowAccountNr(txt4, lkpInfo0, sTempAcc, True, 1, Trim(lblCurrency.Text), 2)
                        If bTemp Then
                            bTemp = GetAccountInfo(sTempAcc, 0)
                        End If
                    End If
                Case 1
                    'cost center code
                    frmCCCO.CostInfo = m_ccTemp
                    bTemp = frmCCCO.ShowFormInfo
                    frmCCCO.ShowDialog()
                    bTemp = frmCCCO.IsValid
                    If bTemp Then
                        m_ccTemp = frmCCCO.CostInfo
                    End If
                    txt4.Focus()
            End Select
        Catch exp As Exception
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub lkp1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lkp1.Click
        Dim bTempFound As Boolean
        Dim iTemp As Short
        Dim sTemp As String = String.Empty
        Dim iBC As Integer
        Dim iBranchID As Integer
        Dim dv As New DataView
        Dim str() As String

        Try
            iTemp = InStr(sTemp, "/")
            If iTemp > 0 Then
                str = Split(sTemp, "/")
                iBC = CInt(str(0).ToString)
                iBranchID = CInt(str(1).ToString)
            Else
                iBC = CInt(sTemp)
            End If
            bTempFound = FindADORecord(0, 0, dv, "BankNr", "BnkBranchID", CStr(iBranchID))
            If bTempFound Then

            End If

        Catch exp As Exception

        End Try
    End Sub
End Class
