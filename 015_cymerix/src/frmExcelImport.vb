' Imports ledger bookings from a spreadsheet: the user picks a workbook, the row-1 headings of its
' first sheet are listed in grd1, and each booking field listed in grd0 is linked to one heading.
' That mapping is kept between sessions in the "GL ImportExcel" profile section. On import, each
' data row is read through the mapping into the form's fields, its accounts are looked up in
' MLG001 for VAT category and cost assignments, and its entry date is checked against the open
' booking period. Rows that pass are written to MLG005T as a debit and a credit booking, plus a
' separate VAT booking when the account's VAT category is found in MLG004. The per-row fields are
' shared state: the import loop fills them, CheckAccountVAT_import and CalculateVATEntries_import
' derive the VAT values into them, and SaveData_Recording, SaveMotherBookings and SaveVATEntries
' read them, so these must run in that order for each row.
Option Compare Text
''' <summary>
''' Option Compare Text makes every string = comparison and string Select Case in this class ignore
''' case, so field names such as "BkgCO" and spreadsheet headings match regardless of case;
''' String.Contains calls still compare exactly.
''' </summary>
Public Class frmExcelImport
    ''' <summary>
    ''' Per-row values read from the spreadsheet; the import loop clears most of them before each
    ''' row so that one row's values cannot reach the next row's bookings.
    ''' </summary>
    Dim dEntryDate As Date
    Dim sDebit As String
    Dim sCCDebit As String
    Dim sCODebit As String
    Dim sCredit As String
    Dim sCCCredit As String
    Dim sCOCredit As String
    ''' <summary>
    ''' Voucher number of the current row; 0 means none was read, which makes SaveData_Recording
    ''' take the next number from the CNTR10 counter.
    ''' </summary>
    Dim nVoucher As Short = 0
    Dim sGroup As String
    Dim dVouchDate As Date
    Dim sText As String
    Dim dbAmount As Double
    Dim sFCCode As String
    Dim dbExchRate As Double
    Dim dbFCAmount As Double
    Dim sVatCode As String
    Dim dVatPercent As Double
    Dim dbVatAmount As Double
    Dim lTNr As Long
    Dim sCC As String
    Dim sCO As String
    Dim sAcctNum1 As String
    Dim sAcctNum2 As String
    Dim bAcctValid1 As Boolean
    Dim bAcctValid2 As Boolean
    Dim bAcctAllowFC1 As Boolean
    Dim bAcctAllowFC2 As Boolean
    Dim sAcctFCCode1 As String
    Dim sAcctFCCode2 As String
    Dim sAcctVATCode1 As String
    Dim sAcctVATCode2 As String
    Dim sAcctType1 As String
    Dim sAcctType2 As String
    ''' <summary>
    ''' True when the current row gets a VAT booking; set per row by the import loop and read by
    ''' SaveData_Recording and SaveMotherBookings to choose sequence numbers and VAT columns.
    ''' </summary>
    Dim bVATFlag As Boolean
    ''' <summary>
    ''' These values carry the VAT calculation between methods: lblVATText is the base amount,
    ''' lblVAT1Text and lblVAT1Tag are the category rate and its inclusive flag, lblVAT2Text and
    ''' lblVAT2Tag are the deductible share and its flag, lblAmountsText is the total, lblAmountsTag
    ''' is the VAT amount, lblVAT3Tag is the rate stored on bookings and lblVAT3Text is the
    ''' VAT-to-amount ratio.
    ''' </summary>
    Dim lblVATText As Double
    Dim lblVATTag As Double
    Dim lblVAT1Text As Double
    Dim lblVAT1Tag As Boolean
    Dim lblVAT2Text As Double
    Dim lblVAT2Tag As Boolean
    Dim lblAmountsText As Double
    Dim lblAmountsTag As Double
    Dim lblVAT3Text As Double
    Dim lblVAT3Tag As Double
    ''' <summary>
    ''' Posting account of the VAT booking, taken from the category's Vatnumvat column by
    ''' CheckAccountVAT_import.
    ''' </summary>
    Dim sVATAccount As String

    ''' <summary>
    ''' Handles both buttons, with the branch chosen from the sender's name: branch 0 closes the
    ''' form, and branch 1 runs the import over the sheet rows, then saves the mapping, refreshes
    ''' frmRecording and closes.
    ''' </summary>
    Private Sub cmd0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd0.Click, cmd1.Click
        Dim nEmptyRows As Integer
        Dim Rst As New DataView
        Dim bFlagGrd0 As Boolean = False
        Dim bInvalidAcctFlag As Boolean = False
        Dim bValidDateFlag As Boolean = False
        Dim bFlagCount As Short
        Dim x As Short
        Try
            Select Case F.GVal(sender.name)
                Case 0
                    Me.Close()
                Case 1
                    ' The import needs at least one grd0 row linked to a heading; without one,
                    ' only the notice in the Else branch is shown and no workbook is opened.
                    For x = 0 To grd0.RowCount - 1
                        If grd0.Item("Value", x).Value.ToString <> "" Then
                            bFlagGrd0 = True
                            Exit For
                        End If
                    Next
                    If bFlagGrd0 = True Then
                        ' The question defaults to No, so pressing Enter skips the import; either
                        ' answer still falls through to saving the mapping and closing the form.
                        bFlagCount = MsgBox(g_Messages.ShowMessage(727), MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, globalvars.g_sAppTitle)
                        If bFlagCount = vbYes Then
                            ' The workbook is read under en-US so that number text converted in
                            ' this block, such as the Standard-format round trip below, uses en-US
                            ' separators; de-DE is set again after the Select and in the handler's
                            ' Catch.
                            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture("en-US")
                            Dim oExcel As New Excel.Application
                            Dim oBooks As Excel.Workbook
                            Dim oSheet As Excel.Worksheet
                            Dim sValue As String
                            ' txt0 holds the full path chosen in lkp0_Click; a failure to open the
                            ' workbook jumps to the outer Catch, which restores de-DE and shows a
                            ' message.
                            oBooks = oExcel.Workbooks.Open(txt0.Text)
                            Try
                                ' The first worksheet is used; the lookup by name only runs if
                                ' taking it by index throws.
                                oSheet = oBooks.Worksheets(1)
                            Catch ex As Exception
                                oSheet = oBooks.Worksheets("Sheet1")
                            End Try
                            Dim y As Short
                            ' Row 1 holds the headings, so data starts at row 2; at most 499 data
                            ' rows are read.
                            For y = 2 To 500
                                Try
                                    ' Clears the row's fields so that a column missing from this
                                    ' row, or from the mapping, cannot carry the previous row's
                                    ' value into its bookings.
                                    sGroup = "" : nVoucher = 0 : dEntryDate = Nothing
                                    sDebit = "" : sAcctVATCode1 = "" : sCCDebit = "" : sCODebit = ""
                                    sCredit = "" : sAcctVATCode2 = "" : sCCCredit = "" : sCOCredit = ""
                                    sText = "" : dbAmount = 0 : sCC = "" : sCO = "" : lblAmountsText = 0
                                Catch ex As Exception
                                End Try
                                ' Column A decides whether the row holds data; an empty cell there
                                ' counts the row as empty, whatever the other columns contain.
                                sValue = oSheet.Cells(y, 1).value
                                If sValue <> "" Then
                                    Dim sField As String
                                    ' Walks as many columns as grd1 has headings and turns each
                                    ' column's heading into the booking field linked to it; a
                                    ' column with no link gives an empty name and is ignored.
                                    For x = 1 To grd1.RowCount
                                        sField = Get_GLField(oSheet.Cells(1, x).value)
                                        If sField = "Bkgvouchergr" Then
                                            sGroup = oSheet.Cells(y, x).value
                                        ElseIf sField = "Bkgvoucher" Then
                                            Try
                                                ' A value that cannot convert to Short, such as text
                                                ' or a number above 32767, leaves 0, which later
                                                ' draws a number from the CNTR10 counter.
                                                nVoucher = oSheet.Cells(y, x).value
                                            Catch ex As Exception
                                                nVoucher = 0
                                            End Try
                                        ElseIf sField = "BkgEntryDate" Then
                                            Try
                                                ' An unconvertible date falls back to today, which
                                                ' still has to pass ValidateBookDate.
                                                dEntryDate = oSheet.Cells(y, x).value
                                            Catch ex As Exception
                                                dEntryDate = Date.Today
                                            End Try
                                        ElseIf sField = "BkgAcctNum" Then
                                            sDebit = oSheet.Cells(y, x).value
                                            Try
                                                If sDebit <> "" Then
                                                    ' Looks the debit account up in MLG001; the
                                                    ' account's VAT category, cost center and cost
                                                    ' object become the defaults for the debit side.
                                                    FindADORecord(0, 1, Rst, "MLG001", "Chanum", "::" & sDebit, "", False)
                                                    If Rst.Count > 0 Then
                                                        sAcctVATCode1 = Trim(Format(Rst.Item(0)("ChaVATCat").ToString, "{0}"))
                                                        sCCDebit = Trim(Format(Rst.Item(0)("Cost Center").ToString, "{0}"))
                                                        sCODebit = Trim(Format(Rst.Item(0)("Cost Object").ToString, "{0}"))
                                                        bInvalidAcctFlag = False
                                                    Else
                                                        ' An unknown account marks the row invalid and stops
                                                        ' reading its later columns, so the row is not
                                                        ' booked.
                                                        bInvalidAcctFlag = True
                                                        Exit For
                                                    End If
                                                End If
                                            Catch ex As Exception
                                            End Try
                                        ElseIf sField = "BkgAcctNumOpp" Then
                                            sCredit = oSheet.Cells(y, x).value
                                            Try
                                                If sCredit <> "" Then
                                                    ' Same lookup for the credit account; its VAT
                                                    ' category is only used when the debit account has
                                                    ' none.
                                                    FindADORecord(0, 1, Rst, "MLG001", "Chanum", "::" & sCredit, "", False)
                                                    If Rst.Count > 0 Then
                                                        sAcctVATCode2 = Trim(Format(Rst.Item(0)("ChaVATCat").ToString, "{0}"))
                                                        sCCCredit = Trim(Format(Rst.Item(0)("Cost Center").ToString, "{0}"))
                                                        sCOCredit = Trim(Format(Rst.Item(0)("Cost Object").ToString, "{0}"))
                                                        bInvalidAcctFlag = False
                                                    Else
                                                        bInvalidAcctFlag = True
                                                        Exit For
                                                    End If
                                                End If
                                            Catch ex As Exception
                                            End Try
                                        ElseIf sField = "BkgText" Then
                                            sText = oSheet.Cells(y, x).value
                                        ElseIf sField = "BkgAmount" Then
                                            Try
                                                ' A non-numeric amount is booked as 0.
                                                dbAmount = oSheet.Cells(y, x).value
                                            Catch ex As Exception
                                                dbAmount = 0
                                            End Try
                                        ElseIf sField = "BkgCC" Then
                                            ' A mapped cost-center column overrides both sides,
                                            ' but only against account columns to its left: an
                                            ' account column read later replaces the value with
                                            ' that account's own cost center. The BkgCO column
                                            ' behaves the same way.
                                            sCC = oSheet.Cells(y, x).value
                                            sCCDebit = sCC
                                            sCCCredit = sCC
                                        ElseIf sField = "BkgCO" Then
                                            sCO = oSheet.Cells(y, x).value
                                            sCODebit = sCO
                                            sCOCredit = sCO
                                        End If
                                    Next
                                    ' The entry date is compared as an OLE Automation number. A
                                    ' row dated outside the open period is skipped and only noted
                                    ' in bValidDateFlag, so a single message after the loop covers
                                    ' all such rows. An unmapped date stays at the default Date,
                                    ' whose OA value is 0.
                                    If Not ValidateBookDate(dEntryDate.ToOADate) Then
                                        bValidDateFlag = True
                                    Else
                                        If bInvalidAcctFlag = False Then
                                            ' VAT applies when either account has a VAT category
                                            ' that is found in the VAT table. When both have one,
                                            ' the debit account's category is used.
                                            If F.Length(Trim(sAcctVATCode1)) > 0 Or F.Length(Trim(sAcctVATCode2)) > 0 Then
                                                If sAcctVATCode1 <> "" Then
                                                    ' CheckAccountVAT_import must run before lblVATText
                                                    ' is set below, because it zeroes that value while
                                                    ' loading the category's rate and flags.
                                                    bVATFlag = CheckAccountVAT_import(sDebit, dEntryDate)
                                                ElseIf sAcctVATCode2 <> "" Then
                                                    bVATFlag = CheckAccountVAT_import(sCredit, dEntryDate)
                                                End If
                                                ' Both statements after Then are conditional: a
                                                ' category not found in MLG004 clears both codes, so
                                                ' the bookings carry no VAT code.
                                                If Not bVATFlag Then sAcctVATCode1 = "" : sAcctVATCode2 = ""
                                                'Correct posting accordingly
                                                lblVATText = g_DataFunctions.GetValue(CStr(dbAmount), False).ToString
                                                lblVATTag = 0
                                                lblAmountsText = dbAmount
                                                lblAmountsTag = 0
                                                If sAcctVATCode1 <> "" Then
                                                    ' Only one side keeps its code. With a debit
                                                    ' category the credit code is dropped, and
                                                    ' SaveMotherBookings and SaveVATEntries rely on this
                                                    ' to put the VAT on one side only.
                                                    sAcctVATCode2 = ""
                                                    CalculateVATEntries_import(sAcctVATCode1)
                                                ElseIf sAcctVATCode2 <> "" Then
                                                    CalculateVATEntries_import(sAcctVATCode2)
                                                End If
                                                ' The Standard format yields two decimals with group
                                                ' separators, so the VAT is rounded to cents, for
                                                ' example 19.004 becomes 19.00; the en-US culture
                                                ' lets CDbl read the separators back.
                                                dbVatAmount = CDbl(Format(lblAmountsTag, "Standard"))
                                            Else
                                                ' Neither account has a VAT category, so the row
                                                ' gets plain debit and credit bookings.
                                                bVATFlag = False
                                            End If
                                            ' The result is not checked; a failed save has already
                                            ' shown its message, and the loop goes on with the
                                            ' next row.
                                            SaveData_Recording()
                                        End If
                                    End If
                                Else
                                    ' nEmptyRows is never reset on a data row, so it counts empty
                                    ' rows across the whole sheet: the eleventh empty row ends the
                                    ' loop even if data follows it.
                                    If nEmptyRows = 10 Then Exit For
                                    nEmptyRows += 1
                                End If
                            Next y
                            ' bValidDateFlag is True when at least one row was refused for its
                            ' date.
                            If bValidDateFlag = True Then
                                Beep()
                                MsgBox(g_Messages.ShowMessage(323), MsgBoxStyle.Exclamation, "")
                            End If
                            ' Closes the workbook and quits the Excel instance started above, then
                            ' releases the COM references held on it.
                            oBooks.Close()
                            oExcel.Quit()
                            releaseObject(oExcel)
                            releaseObject(oBooks)
                            releaseObject(oSheet)
                        End If
                    Else
                        ' The reply to this notice is not used.
                        MsgBox(g_Messages.ShowMessage(globalvars.nBase3 + 302), MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, globalvars.g_sAppTitle)
                    End If
                    ' Runs after either branch, so the current links are saved even when the
                    ' import was declined.
                    SaveImportExcel(True)
                    ' Refreshes the booking list so the imported rows appear there.
                    My.Forms.frmRecording.ShowData()
                    Me.Close()
            End Select
            ' de-DE is restored on every normal exit, including the close branch where en-US was
            ' never set.
            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture("de-DE")
        Catch ex As Exception
            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture("de-DE")
            MsgBox(g_Messages.ShowMessage(442), MsgBoxStyle.Exclamation, "")
        End Try
    End Sub
    ''' <summary>
    ''' Returns True when the OA date lies, inclusively, between the period start plus its locked
    ''' months and the period end. It uses the current year's settings when g_nActYearCurrent is
    ''' non-zero and the previous year's otherwise. For example, with three locked months the first
    ''' three months from the calendar start are refused. An exception leaves the default False.
    ''' </summary>
    Private Function ValidateBookDate(ByVal dTemp As Double) As Boolean
        Try
            Dim dDateFrom As Double
            Dim dDateTo As Double
            Dim bResult As Boolean
            If globalVarsGL.g_nActYearCurrent Then
                dDateFrom = DateAdd("m", globalVarsGL.g_nActLocked, globalVarsGL.g_dActCalStart).ToOADate
                dDateTo = globalVarsGL.g_dActCalEnd.ToOADate
            Else
                dDateFrom = DateAdd("m", globalVarsGL.g_nPrevLocked, globalVarsGL.g_dPrevCalStart).ToOADate
                dDateTo = globalVarsGL.g_dPrevCalEnd.ToOADate
            End If
            bResult = dTemp >= dDateFrom And dTemp <= dDateTo
            If Not bResult Then
            End If
            ValidateBookDate = bResult
        Catch ex As Exception
        End Try

    End Function
    ''' <summary>
    ''' Derives the VAT amount from the base in lblVATText and the rate in lblVAT1Text, both set
    ''' earlier for the same row, and writes the total to lblAmountsText and the VAT to
    ''' lblAmountsTag. Exceptions are swallowed, leaving those values as the import loop set them.
    ''' </summary>
    Private Sub CalculateVATEntries_import(ByVal sVATCat As String)
        Try
            Dim dbVATAmt As Double
            Dim dbAmount As Double
            Dim dbVATPerc As Double
            Dim dbVAT2Percent As Double
            Dim bUseOldLogic As Boolean
            Dim frmT As Form = Nothing

            dbAmount = g_DataFunctions.GetValue(CStr(Me.lblVATText).ToString, False)
            dbVATPerc = g_DataFunctions.GetValue(CStr(Me.lblVAT1Text).ToString, False)
            ' Starts as base times rate, which is the VAT when the amount is net: 100 at 0.19
            ' gives 19.
            dbVATAmt = g_DataFunctions.GetRoundValA(dbAmount * dbVATPerc)

            If sVATCat <> "" Then
                bUseOldLogic = GetVATIfUr(sVATCat)
            End If
            ' For a VAT-inclusive category the amount is gross. Unless GetVATIfUr asks to keep the
            ' plain product, the VAT is extracted as amount * rate / (1 + rate): 119 at 0.19 gives
            ' 22.61 / 1.19 = 19.
            If Me.lblVAT1Tag = Format(True, "") Or Val(Me.lblVAT1Tag) <> 0 Then
                If bUseOldLogic = True Then
                    dbVATAmt = dbVATAmt
                Else
                    dbVATAmt = dbVATAmt / (1 + dbVATPerc)
                End If
            End If
            ' g_bRoundVAT chooses which of the two rounding helpers applies to the VAT.
            If globalVarsGL.g_bRoundVAT = True Then
                dbVATAmt = g_GLDataFunctions.GetRoundVal(dbVATAmt)
            Else
                dbVATAmt = g_GLDataFunctions.GetRoundValA(dbVATAmt)
            End If
            ' For a net amount the VAT is added to give the total, so 100 becomes 119 at 0.19; an
            ' inclusive amount is already the total.
            If Me.lblVAT1Tag = Format(False, "") Or Val(Me.lblVAT1Tag) = 0 Then
                dbAmount = dbAmount + dbVATAmt
            End If
            ' When the category is deductible, only the share in lblVAT2Text of the VAT is kept,
            ' so 19 with a share of 0.5 gives 9.5 before rounding.
            If Me.lblVAT2Tag = Format(True, "") Or Val(Me.lblVAT2Tag) <> 0 Then
                dbVAT2Percent = g_DataFunctions.GetValue(CStr(Me.lblVAT2Text).ToString, False)
                If globalVarsGL.g_bRoundVAT = True Then
                    dbVATAmt = g_DataFunctions.GetRoundVal(dbVATAmt * dbVAT2Percent)
                Else
                    dbVATAmt = g_DataFunctions.GetRoundValA(dbVATAmt * dbVAT2Percent)
                End If
            End If
            ' The total (net plus VAT, or the unchanged gross amount) and the VAT amount are
            ' handed back through the shared fields that the import loop and SaveMotherBookings
            ' read.
            Me.lblAmountsText = dbAmount
            Me.lblAmountsTag = dbVATAmt
            If dbAmount <> 0 Then
                Me.lblVAT3Tag = dbVATPerc
            Else
                Me.lblVAT3Tag = ""
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Loads the VAT settings for an account's category. The account is looked up in MLG001 and its
    ''' category in MLG004, and the category's rates, inclusive and deduction flags and VAT account
    ''' are stored in the shared fields. Returns True only when both lookups find a row; an empty
    ''' account, a missing row or an exception leaves False.
    ''' </summary>
    Private Function CheckAccountVAT_import(ByVal sWhatText As String, ByVal dtWhat As Date) As Boolean
        Try
            Dim dDate As Date
            Dim dbVAT1 As Double
            Dim dbVAT2 As Double
            Dim dVATDate As Date
            Dim w As Integer
            Dim Rst As DataView = Nothing
            Dim RstVAT As DataView = Nothing

            If F.Length(sWhatText) > 0 Then
                ' Zeroes the base amount and its tag; the import loop sets lblVATText again after
                ' this call.
                For w = 0 To 2
                    Me.lblVATText = 0 : Me.lblVATTag = 0
                Next
                FindADORecord(0, 1, Rst, "MLG001", "Chanum", "::" & sWhatText, "", False)
                If Not Rst.Count = 0 Then
                    Dim sVATCat As String
                    sVATCat = Format(Rst.Item(0)("Chavatcat").ToString, "{0}")
                    If sVATCat <> "" Then
                        Dim bFind As Boolean = FindADORecord(0, 1, RstVAT, "MLG004", "Vatcat", "::" & sVATCat, "", False)
                        If Not RstVAT.Count = 0 Then
                            'Validate date
                            Try
                                ' The effective date defaults to today and is replaced by the
                                ' booking date when that has a positive OA value, so an unset Date
                                ' falls back to today.
                                dDate = Date.Today
                            Catch
                                dDate = Now().ToShortDateString
                            End Try
                            Dim obr As DataRowView = RstVAT.Item(0)
                            If Not IsNothing(dtWhat) Then
                                If IsDate(dtWhat) Then
                                    If dtWhat.ToOADate > 0 Then dDate = dtWhat
                                End If
                            End If
                            ' Vatpercent and Vatpercent2 are fractions, as the multiplication by
                            ' 100 below shows: 0.19 is stored for 19 percent.
                            dbVAT1 = g_DataFunctions.GetValue(obr.Item("Vatpercent").ToString, False)
                            dbVAT2 = g_DataFunctions.GetValue(obr.Item("Vatpercent2").ToString, False)
                            sVATAccount = obr.Item("Vatnumvat").ToString
                            dVatPercent = CDbl(Format(dbVAT1 * 100, "0.0#"))
                            ' A second rate with a start date in Vatdate2 replaces the first from
                            ' that date on. With 0.16 and 0.19, and a Vatdate2 on or before the
                            ' booking date, 0.19 is used; for earlier bookings 0.16 stays.
                            If dbVAT2 <> 0 Then
                                If Not IsDBNull(obr.Item("Vatdate2")) Then
                                    dVatPercent = CDbl(Format(dbVAT2 * 100, "0.0#"))
                                    dVATDate = CDate(obr.Item("Vatdate2"))
                                    If dVATDate.ToOADate > 0 Then
                                        If dVATDate <= dDate Then dbVAT1 = dbVAT2
                                    End If
                                End If
                            End If
                            ' lblVAT1Text carries the rate chosen above, lblVAT1Tag whether
                            ' amounts in this category include VAT, and lblVAT2Text and lblVAT2Tag
                            ' the deductible share and whether it applies.
                            Me.lblVAT1Text = dbVAT1
                            Me.lblVAT1Tag = CBool(obr.Item("Vatinclu"))

                            Me.lblVAT2Text = g_DataFunctions.GetValue(obr.Item("Vatdeductp").ToString, False)
                            Me.lblVAT2Tag = CBool(obr.Item("Vatdeduct"))
                            CheckAccountVAT_import = True
                            obr = Nothing
                        Else
                            Exit Function
                        End If
                    Else
                        Exit Function
                    End If
                Else
                    Exit Function
                End If
            Else
                Exit Function
            End If
        Catch ex As Exception
        End Try

    End Function
    ''' <summary>
    ''' Writes the current row. It assigns a voucher number if none was read, takes a new
    ''' transaction number, writes the debit and credit bookings through SaveMotherBookings and
    ''' advances the CNTR10 counter when its number was used. It then adds the VAT booking, or
    ''' removes sequence 3 rows for the transaction. Returns True only when all of this finishes;
    ''' failures show a message.
    ''' </summary>
    Private Function SaveData_Recording() As Boolean
        Dim sBkgNum As String = String.Empty
        Dim Rst As New DataView
        Dim nFound As Integer
        Dim sCTF3 As String
        Dim sSQL As String
        Try
            'Get book tran nr from setup 
            Try
                ' Only rows without a voucher number consume the counter; otherwise sBkgNum stays
                ' empty, which keeps the counter unchanged below.
                If nVoucher = 0 Then
                    sBkgNum = g_DataFunctionsDB.GetCTF("CNTR10", CStr(1))
                    nVoucher = F.GVal(sBkgNum)
                End If
            Catch ex As Exception
            End Try
            ' One transaction number ties together all the bookings written for this row.
            lTNr = GetTransactionNr()
            If Not SaveMotherBookings() Then
                MsgBox(g_Messages.ShowMessage(442), MsgBoxStyle.Exclamation, "")
                Exit Function
            Else
                'Validate next value for number
                FindADORecord(0, 1, Rst, "MLCTF", "Code", "CNTR10", "", False)
                sCTF3 = "CNTR10"
                If Rst.Count > 0 Then
                    ' The counter is raised by one only when the number just used is still its
                    ' current value, so a voucher number taken from the sheet leaves it alone; for
                    ' example, counter text 57 used for this row becomes 58.
                    If sBkgNum = Format(Rst.Item(0)("Text").ToString, "{0}") Then
                        nFound = g_DataFunctionsDB.SaveCTF("CNTR10", CStr(CDbl(F.GVal(CStr(Rst.Item(0)("Text")))) + 1))
                    End If
                End If
                ' Re-read after the increment, so sBkgNum now holds the counter's next value
                ' rather than the voucher just booked.
                sBkgNum = g_DataFunctionsDB.GetCTF("CNTR10", CStr(1))
                If bVATFlag = True Then
                    If Not SaveVATEntries(sBkgNum) Then
                        MsgBox(g_Messages.ShowMessage(442), MsgBoxStyle.Exclamation, "")
                        Exit Function
                    End If
                Else
                    Dim strSeq As String = "3"
                    ' Database type 0 uses the DELETE * form; other database types use plain
                    ' DELETE.
                    If g_nDatabaseType = 0 Then
                        sSQL = "DELETE * FROM MLG005T WHERE "
                    Else
                        sSQL = "DELETE FROM MLG005T WHERE "
                    End If
                    ' Removes rows of this transaction with sequence 3 for the voucher value in
                    ' sBkgNum; plain bookings use sequences 1 and 2 only.
                    sSQL = sSQL & "((BkgTranNr = " & lTNr & "))"
                    sSQL = sSQL & "AND ((Bkgvoucher = " & CInt(sBkgNum) & "))"
                    sSQL = sSQL & "AND ((Bkgvouchseq = " & CInt(strSeq) & "))"
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If
            SaveData_Recording = True
        Catch ex As Exception
            MsgBox(g_Messages.ShowMessage(442), MsgBoxStyle.Exclamation, "")
        End Try
    End Function
    ''' <summary>
    ''' Adds the VAT booking as sequence 2 of the transaction, between the debit (1) and credit (3)
    ''' bookings written by SaveMotherBookings, posting the VAT amount from lblAmountsTag to the
    ''' category's VAT account. Returns True when the row was added; an exception shows a message
    ''' and leaves False.
    ''' </summary>
    Private Function SaveVATEntries(ByVal sVoucher As String) As Boolean
        Try
            Dim dbVATAmt As Double
            Dim Rst As New DataView
            Dim sBkgNum As String = String.Empty

            ' Throughout this file, the third argument to SetSQLFields is 0 with numbers, 1 with
            ' text, 2 with dates and 3 with flags.
            Dim oField As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
            dbVATAmt = Me.lblAmountsTag

            oField.SetSQLFields("BkgTranNr", lTNr, 0)
            oField.SetSQLFields("Bkgvouchseq", 2, 0)
            oField.SetSQLFields("BkgOrigin", 2, 0)
            oField.SetSQLFields("Bkgvoucher", nVoucher, 0)
            oField.SetSQLFields("Bkgentrydate", dEntryDate, 2)
            oField.SetSQLFields("Bkgvoudate", dEntryDate, 2)
            oField.SetSQLFields("Bkgtext", Trim(sText), 1)
            ' The VAT base stored is the row total from lblAmountsText.
            oField.SetSQLFields("BkgVATBase", lblAmountsText, 0)
            oField.SetSQLFields("Bkgvouseqvat", "NULL", 0)
            ' The VAT sits on the side whose account carries the category: a debit on the VAT
            ' account against the debit account, or otherwise a credit against the credit account.
            ' In the example of 100 net plus 19 VAT on the debit side, this row debits 19, so the
            ' debits of 100 + 19 balance the credit of 119.
            If F.Length(sAcctVATCode1) Then
                oField.SetSQLFields("Bkgacctnum", sVATAccount, 1)
                oField.SetSQLFields("BkgacctnumOpp", sDebit, 1)
                oField.SetSQLFields("BkgAmountDebit", dbVATAmt, 0)
                oField.SetSQLFields("BkgAmountCredit", 0, 0)
            Else
                oField.SetSQLFields("Bkgacctnum", sVATAccount, 1)
                oField.SetSQLFields("BkgacctnumOpp", sCredit, 1)
                oField.SetSQLFields("BkgAmountDebit", 0, 0)
                oField.SetSQLFields("BkgAmountCredit", dbVATAmt, 0)
            End If
            If F.Length(sAcctVATCode1) Then
                oField.SetSQLFields("BkgVATCode", Trim(sAcctVATCode1), 1)
            Else
                oField.SetSQLFields("BkgVATCode", Trim(sAcctVATCode2), 1)
            End If
            oField.SetSQLFields("BkgVATPercent", lblVAT3Tag, 0)
            oField.SetSQLFields("BkgVATIncl", CBool(F.GVal(lblVAT1Tag)) Or lblVAT1Tag = Format(True, ""), 3)
            Try
                ' This booking is written without a cost center or cost object.
                oField.SetSQLFields("BkgCC", "", 1)
                oField.SetSQLFields("BkgCo", "", 1)
            Catch ex As Exception
            End Try
            ' The entry stamp is today's date and the application sign, extended by the temporary
            ' database user when one is set; SaveMotherBookings stamps its rows the same way.
            oField.SetSQLFields("Date Entered", Now.ToShortDateString, 2)
            If globalvars.g_sTempDBUser <> "" Then
                oField.SetSQLFields("Entered By", globalVarsGL.APP_SIGN & " / " & globalvars.g_sTempDBUser, 1)
            Else
                oField.SetSQLFields("Entered By", globalVarsGL.APP_SIGN, 1)
            End If
            arrField = Nothing
            arrField = oField.GetSQLFields

            BLLDF.AddData(1, arrField, "MLG005T")

            SaveVATEntries = True
        Catch ex As Exception
            MsgBox(g_Messages.ShowMessage(442), MsgBoxStyle.Exclamation, "")
        End Try
    End Function
    ''' <summary>
    ''' Writes the debit and credit bookings of the row. Without VAT they are sequences 1 and 2 with
    ''' the same amount. With VAT they are sequences 1 and 3, with 2 left for SaveVATEntries, and
    ''' one side carries the net amount and the other the total, so that with the VAT booking both
    ''' sides balance. Returns True after both rows are added; an exception leaves False, and
    ''' SaveData_Recording reports it.
    ''' </summary>
    Private Function SaveMotherBookings() As Boolean
        Try
            Dim dbAmount1 As Double
            Dim dbVATAmt As Double
            Dim bVATInclude As Boolean
            Dim dbAmount As Double
            Dim dbVATPercent As Double
            Dim i As Short
            ' These locals hide the class fields sCC and sCO, so the row's mapped values stay
            ' untouched; dbAmount is local too, and the row amount is read as Me.dbAmount.
            Dim sCC As String
            Dim sCO As String

            ' Rebuilds the total from the rounded VAT in dbVatAmount: a net 100 with VAT 19
            ' becomes 119, while an inclusive 119 stays 119. lblVAT3Text gets the VAT-to-amount
            ' ratio, 0.19 for 19 on 100.
            If bVATFlag = True Then
                If dbVatAmount > 0 Then
                    dbVATAmt = dbVatAmount
                    dbAmount = Me.dbAmount
                    If dbAmount > 0 Then
                        lblVAT3Text = dbVATAmt / dbAmount
                    Else
                        lblVAT3Text = 0
                    End If
                    bVATInclude = CBool(F.GVal(lblVAT1Tag)) Or lblVAT1Tag = Format(True, "")
                    If Not bVATInclude Then dbAmount = dbAmount + dbVATAmt
                    lblAmountsText = dbAmount : lblAmountsTag = dbVATAmt
                End If
            End If
            ' From here on, dbVATAmt holds the total and dbVATPercent holds the VAT amount,
            ' despite their names. For 100 net at 0.19 the values are dbAmount 100, dbVATAmt 119
            ' and dbVATPercent 19; for 119 inclusive they are 119, 119 and 19.
            dbAmount = Me.dbAmount : dbVATAmt = lblAmountsText
            ' Without VAT, lblAmountsText is still 0 from the row reset, so the total falls back
            ' to the plain amount and both bookings get the same value.
            If dbVATAmt = 0 Then
                lblAmountsText = dbAmount
                dbVATAmt = dbAmount
            End If
            dbVATPercent = lblAmountsTag
            For i = 1 To 2
                Dim oField As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                oField.SetSQLFields("BkgTranNr", lTNr, 0)
                ' Without VAT the rows take sequences 1 and 2; with VAT they take 1 and 3, so that
                ' sequence 2 is free for the VAT booking.
                If bVATFlag = False Then
                    oField.SetSQLFields("Bkgvouchseq", i, 0)
                ElseIf i = 1 Then
                    oField.SetSQLFields("Bkgvouchseq", 1, 0)
                Else
                    oField.SetSQLFields("Bkgvouchseq", 3, 0)
                End If
                oField.SetSQLFields("Bkgvoucher", nVoucher, 0)
                oField.SetSQLFields("Bkgentrydate", dEntryDate, 2)
                oField.SetSQLFields("Bkgvoudate", dEntryDate, 2)
                oField.SetSQLFields("Bkgtext", Trim(sText), 1)
                If bVATFlag = True Then
                    If sAcctVATCode1 <> "" Then
                        oField.SetSQLFields("BkgVATCode", Trim(sAcctVATCode1), 1)
                    ElseIf sAcctVATCode2 <> "" Then
                        oField.SetSQLFields("BkgVATCode", Trim(sAcctVATCode2), 1)
                    End If
                    ' VAT bookings also record the code, the rate from lblVAT3Tag and the rounded
                    ' VAT as base, and they are marked paid on the entry date.
                    oField.SetSQLFields("BkgVATPercent", lblVAT3Tag, 0)
                    oField.SetSQLFields("BkgVATBase", dbVatAmount, 0)
                    oField.SetSQLFields("BkgVATIncl", CBool(F.GVal(lblVAT1Tag)) Or lblVAT1Tag = Format(True, ""), 3)
                    oField.SetSQLFields("BkgVATPaid", True, 3)
                    oField.SetSQLFields("BkgVATPaidDate", dEntryDate, 2)
                Else
                    If CStr(lblVAT1Tag) = "" Then lblVAT1Tag = False
                    oField.SetSQLFields("BkgVATIncl", CBool(F.GVal(lblVAT1Tag)) Or lblVAT1Tag = Format(True, ""), 3)
                    oField.SetSQLFields("BkgVATPaid", False, 3)
                End If
                If i = 1 Then
                    'First Booking
                    'Make the firsts booking the Debit
                    oField.SetSQLFields("Bkgacctnum", sDebit, 1)
                    oField.SetSQLFields("BkgacctnumOpp", sCredit, 1)
                    If bVATFlag = True Then
                        'Save the amount at dbAmount1
                        dbAmount1 = dbAmount
                        ' When the debit account carries the category, the debit row links to the
                        ' VAT booking through Bkgvouseqvat 2 and takes the net amount: an
                        ' inclusive 119 less 19 gives 100, and a net 100 stays 100.
                        If F.Length(sAcctVATCode1) > 0 Then
                            oField.SetSQLFields("Bkgvouseqvat", 2, 0)
                            If CBool(F.GVal(lblVAT1Tag)) Or lblVAT1Tag = Format(True, "") Then
                                'Vat included
                                If F.Length(sAcctVATCode2) > 0 And Not (CBool(F.GVal(lblVAT1Tag)) Or lblVAT1Tag = Format(True, "")) Then
                                    dbAmount1 = dbVATAmt
                                    oField.SetSQLFields("BkgAmountDebit", dbAmount1, 0)
                                ElseIf (dbAmount1 = 0 And dbVATPercent <> 0) Then
                                    oField.SetSQLFields("BkgAmountDebit", dbAmount1, 0)
                                Else
                                    dbAmount1 = dbAmount - dbVATPercent
                                    oField.SetSQLFields("BkgAmountDebit", dbAmount1, 0)
                                End If
                            Else
                                oField.SetSQLFields("BkgAmountDebit", dbAmount1, 0)
                            End If
                        Else
                            'If the credit line is coded then set the bkg amount as
                            '  Lblamounts text because the credit line will show an amount 
                            '  different to the debit line including VAT.
                            If F.Length(sAcctVATCode2) > 0 And Not (CBool(F.GVal(lblVAT1Tag)) Or lblVAT1Tag = Format(True, "")) Then
                                ' With the VAT on the credit side, this gives the debit row the
                                ' total, 119 for 100 net; an inclusive 119 reaches the last branch
                                ' and is booked as it is.
                                dbAmount1 = dbVATAmt
                                oField.SetSQLFields("BkgAmountDebit", dbAmount1, 0)
                            ElseIf (dbAmount1 = 0 And dbVATPercent <> 0) Then
                                oField.SetSQLFields("BkgAmountDebit", dbVATPercent, 0)
                            Else
                                oField.SetSQLFields("BkgAmountDebit", dbAmount1, 0)
                            End If
                        End If
                    Else
                        dbAmount1 = dbAmount
                        oField.SetSQLFields("BkgAmountDebit", dbAmount1, 0)
                    End If
                    oField.SetSQLFields("BkgAmountCredit", 0, 0)
                Else
                    'Second Booking
                    'Make the second booking the credit
                    oField.SetSQLFields("Bkgacctnum", Trim(sCredit), 1)
                    oField.SetSQLFields("BkgacctnumOpp", Trim(sDebit), 1)
                    If bVATFlag = True Then
                        dbAmount1 = dbAmount
                        ' With the VAT on the debit side, the credit row takes the total:
                        ' dbVATAmt, which is 119 for 100 net. Because the import loop drops the
                        ' credit code when the debit has one, an inclusive row goes to the branch
                        ' below and books dbAmount, again 119.
                        If F.Length(sAcctVATCode1) > 0 And Not (CBool(F.GVal(lblVAT1Tag)) Or lblVAT1Tag = Format(True, "")) Then
                            If Len(sAcctVATCode2) > 0 Then
                                oField.SetSQLFields("Bkgvouseqvat", 2, 0)
                                dbAmount1 = dbVATAmt - dbVATPercent
                                oField.SetSQLFields("BkgAmountCredit", dbAmount1, 0)
                            Else
                                dbAmount1 = dbVATAmt
                                oField.SetSQLFields("BkgAmountCredit", dbAmount1, 0)
                            End If
                        Else
                            ' When the credit account carries the category, the credit row links
                            ' to VAT booking 2 and takes the total minus the VAT: 119 - 19 = 100
                            ' for both the net and the inclusive example.
                            If Len(sAcctVATCode2) > 0 Then
                                oField.SetSQLFields("Bkgvouseqvat", 2, 0)
                                If dbAmount1 = 0 And dbVATPercent <> 0 Then
                                    oField.SetSQLFields("BkgAmountCredit", dbAmount1, 0)
                                Else
                                    dbAmount1 = dbVATAmt - dbVATPercent
                                    oField.SetSQLFields("BkgAmountCredit", dbAmount1, 0)
                                End If
                            Else
                                If dbAmount1 = 0 And dbVATPercent <> 0 Then
                                    oField.SetSQLFields("BkgAmountCredit", dbVATPercent, 0)
                                Else
                                    oField.SetSQLFields("BkgAmountCredit", dbAmount1, 0)
                                End If
                            End If
                        End If
                    Else
                        ' Without VAT the credit equals the debit, since dbVATAmt was set to the
                        ' amount above.
                        dbAmount1 = dbVATAmt
                        oField.SetSQLFields("BkgAmountCredit", dbAmount1, 0)
                    End If
                    oField.SetSQLFields("BkgAmountDebit", 0, 0)
                End If
                ' Cost center and cost object follow the side, the debit's for row 1 and the
                ' credit's for row 2; an empty value is passed as Nothing.
                If i = 1 Then
                    sCC = Trim(sCCDebit)
                    sCO = Trim(sCODebit)
                Else
                    sCC = Trim(sCCCredit)
                    sCO = Trim(sCOCredit)
                End If
                If (F.Length(sCC) > 0) Then
                    oField.SetSQLFields("BkgCC", sCC, 1)
                Else
                    oField.SetSQLFields("BkgCC", Nothing, 1)
                End If
                If (F.Length(sCO) > 0) Then
                    oField.SetSQLFields("BkgCo", sCO, 1)
                Else
                    oField.SetSQLFields("BkgCo", Nothing, 1)
                End If
                sCO = Nothing
                oField.SetSQLFields("Date Entered", Now.ToShortDateString, 2)
                If globalvars.g_sTempDBUser <> "" Then
                    oField.SetSQLFields("Entered By", globalVarsGL.APP_SIGN & " / " & globalvars.g_sTempDBUser, 1)
                Else
                    oField.SetSQLFields("Entered By", globalVarsGL.APP_SIGN, 1)
                End If
                ' Both rows are marked with origin 2, as the VAT booking is, and as not VAT-fixed.
                oField.SetSQLFields("BkgOrigin", 2, 0)
                oField.SetSQLFields("BkgVATFixed", False, 3)
                arrField = Nothing

                arrField = oField.GetSQLFields
                BLLDF.AddData(1, arrField, "MLG005T")
            Next i
            SaveMotherBookings = True
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Releases one COM reference held on an Excel object and forces a garbage collection; failures
    ''' are ignored, so cleanup continues with the next object.
    ''' </summary>
    Private Sub releaseObject(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub
    ''' <summary>
    ''' Escape closes the form and restores the de-DE culture, in case a workbook read left en-US in
    ''' place.
    ''' </summary>
    Private Sub frmExcelImport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture("de-DE")
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Lets the user choose the workbook, then reloads its headings into grd1, clears all links and
    ''' reapplies the saved ones. The order matters because the restore checks against the new grd1
    ''' headings. A cancelled dialog keeps the previous path, which is read again.
    ''' </summary>
    Private Sub lkp0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lkp0.Click
        OpenFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        OpenFileDialog1.Filter = "Excel files (*.xls)|*.xls;*.xlsx"
        OpenFileDialog1.FilterIndex = 2
        OpenFileDialog1.RestoreDirectory = True

        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            txt0.Text = System.IO.Path.GetFullPath(OpenFileDialog1.FileName)
        End If
        If txt0.Text <> "" Then
            GetFieldExcel()
            GridValidate(True)
            SaveImportExcel(False)
        End If
    End Sub
    ''' <summary>
    ''' Fills grd1 with the non-empty headings in row 1, columns 1 to 22, of the first worksheet;
    ''' empty headings are skipped, so grd1 rows count headings rather than columns. The en-US
    ''' culture set here stays in place after return; cmd0_Click and the Escape key set de-DE again.
    ''' </summary>
    Private Sub GetFieldExcel()
        Dim Rst As New DataView
        Dim n As Short
        Dim sValue As String
        Try
            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture("en-US")
            Dim oExcel As New Excel.Application
            Dim oBooks As Excel.Workbook
            Dim oSheet As Excel.Worksheet
            oBooks = oExcel.Workbooks.Open(txt0.Text)
            Try
                oSheet = oBooks.Worksheets(1)
            Catch ex As Exception
                oSheet = oBooks.Worksheets("Tabelle1")
            End Try
            Try
                grd1.Rows.Clear()
            Catch ex As Exception

            End Try
            For n = 1 To 22
                sValue = oSheet.Cells(1, n).value

                If sValue <> "" Then
                    grd1.Rows.Add()
                    If sValue <> "" Then grd1.Item("Field", grd1.Rows.Count - 1).Value = sValue
                End If
            Next n
            oBooks.Close()
            oExcel.Quit()
            releaseObject(oExcel)
            releaseObject(oBooks)
            releaseObject(oSheet)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Disables the import button until a path is present, then builds both grids; GetFieldNames
    ''' runs before InitGrid_LinkExcel, whose InitFields step reads sFieldNames.
    ''' </summary>
    Private Sub frmExcelImport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If globalvars.g_bLngFileOK Then ShowLabelsGL(Me)
            If txt0.Text = "" Then cmd1.Enabled = False
            GetFieldNames()
            InitGrid_LinkExcel()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Adds one grd0 row for each booking field that can be linked. Index 7 is always BkgAmount,
    ''' indices 3 and 8 to 21 add no row, and every other index takes its name from sFieldNames. The
    ''' import loop only acts on rows whose names match its own list, such as BkgAmount.
    ''' </summary>
    Private Sub InitFields()
        Try
            Dim i As Short
            Dim sField As String

            For i = 0 To globalVarsGL.NUM_FIELDS - 1
                Select Case i
                    Case 7
                        grd0.Rows.Add()
                        sField = "BkgAmount"
                        If sField <> "" Then grd0.Item("Field", grd0.Rows.Count - 1).Value = sField
                    Case 3, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19
                    Case 20, 21
                        If "M" <> "M" Then
                            sField = sFieldNames(i)
                            grd0.Rows.Add()
                            If sField <> "" Then grd0.Item("Field", grd0.Rows.Count - 1).Value = sField
                        End If
                    Case Else
                        sField = sFieldNames(i)
                        grd0.Rows.Add()
                        If sField <> "" Then grd0.Item("Field", grd0.Rows.Count - 1).Value = sField
                End Select
            Next i
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Builds grd0 with Field and Value columns, adds the field rows, then builds grd1 with a
    ''' single Field column. InitFields must follow the grd0 columns because it addresses cells by
    ''' the Field column name. Headings come from the language file under the form's name, falling
    ''' back to the default names; grd1 reads the same grd0_col keys, so its column shares grd0's
    ''' first heading. Columns with width 0 are hidden.
    ''' </summary>
    Private Sub InitGrid_LinkExcel()
        Dim col As DataGridViewTextBoxColumn = Nothing
        Dim Heading As String = ""
        Dim dTemp As Double
        Dim i As Short
        Try
            LoadGridNames(0)
            For i = 0 To UBound(arrGrdCol)
                col = New DataGridViewTextBoxColumn
                With col
                    Heading = profile.ReadProfileString(Me.Name, "grd0_col" & i, globalVarsGL.g_sGLFrmLngFile)
                    If Heading = "" Then Heading = arrGrdCol(i).ColumnName
                    .Name = arrGrdCol(i).ColumnDatafield
                    .HeaderText = Heading
                    .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    .DefaultCellStyle.Format = arrGrdCol(i).ColumnFormat
                    .DefaultCellStyle.Alignment = arrGrdCol(i).ColumnAlignment
                    ' dTemp starts at 0, so the configured width is always used.
                    dTemp = 0
                    If dTemp = 0 Then dTemp = arrGrdCol(i).ColumnWidth
                    .Width = dTemp
                End With
                grd0.Columns.Add(col)
                If arrGrdCol(i).ColumnWidth = 0 Then
                    grd0.Columns(i).Visible = False
                End If
            Next
            InitFields()
            LoadGridNames(1)
            For i = 0 To UBound(arrGrdCol)
                col = New DataGridViewTextBoxColumn
                With col
                    Heading = profile.ReadProfileString(Me.Name, "grd0_col" & i, globalVarsGL.g_sGLFrmLngFile)
                    If Heading = "" Then Heading = arrGrdCol(i).ColumnName
                    .Name = arrGrdCol(i).ColumnDatafield
                    .HeaderText = Heading
                    .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    .DefaultCellStyle.Format = arrGrdCol(i).ColumnFormat
                    .DefaultCellStyle.Alignment = arrGrdCol(i).ColumnAlignment
                    dTemp = 0
                    If dTemp = 0 Then dTemp = arrGrdCol(i).ColumnWidth
                    .Width = dTemp
                End With
                grd1.Columns.Add(col)
                If arrGrdCol(i).ColumnWidth = 0 Then
                    grd1.Columns(i).Visible = False
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds arrGrdCol for one grid: 0 gives the Field and Value columns of grd0 and 1 gives the
    ''' single Field column of grd1, while any other value leaves it Nothing.
    ''' </summary>
    Private Sub LoadGridNames(ByVal nValue As Short)
        Dim i As Short
        Try
            arrGrdCol = Nothing

            Select Case nValue
                Case 0
                    'Set grd0 captions

                    i = 0
                    ReDim Preserve arrGrdCol(i)
                    arrGrdCol(i).ColumnName = "Field"
                    arrGrdCol(i).ColumnDatafield = "Field"
                    arrGrdCol(i).ColumnWidth = 100
                    arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
                    i = CShort(i) + 1

                    ReDim Preserve arrGrdCol(i)
                    arrGrdCol(i).ColumnName = "Value"
                    arrGrdCol(i).ColumnDatafield = "Value"
                    arrGrdCol(i).ColumnWidth = 100
                    arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

                Case 1
                    'Set grd1 captions

                    i = 0
                    ReDim Preserve arrGrdCol(i)
                    arrGrdCol(i).ColumnName = "Field"
                    arrGrdCol(i).ColumnDatafield = "Field"
                    arrGrdCol(i).ColumnWidth = 100
                    arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
            End Select
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' lkpOut0 unlinks the current grd0 row. lkpOut1 links the current grd1 heading to the current
    ''' grd0 row unless another row already holds it, so each heading feeds at most one field.
    ''' GridValidate then enables the import button when any link remains.
    ''' </summary>
    Private Sub lkpOut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lkpOut0.Click, lkpOut1.Click
        Dim sDoc As String = ""
        Dim sTableName As String = ""
        Dim sActionCode As String = ""
        Dim bFlag As Boolean = False
        Dim i As Short
        Try
            Me.Cursor = Cursors.WaitCursor
            Select Case sender.name
                Case "lkpOut0"
                    'Remove the link from column lookup
                    If grd0.RowCount > 0 Then
                        grd0.Item("Value", grd0.CurrentRow.Index).Value = ""
                    End If

                Case "lkpOut1"
                    'Add link in column lookup
                    If grd1.RowCount > 0 Then
                        sDoc = grd1.Item("Field", grd1.CurrentRow.Index).Value
                        For i = 0 To grd0.RowCount - 1
                            ' A heading already linked elsewhere leaves the selected row
                            ' unchanged; to move it, unlink the other row first.
                            If grd0.Item("Value", i).Value.ToString = sDoc Then
                                bFlag = True
                                Exit For
                            End If
                        Next
                        If Not bFlag Then grd0.Item("Value", grd0.CurrentRow.Index).Value = sDoc
                    End If
            End Select
            GridValidate(False)
        Catch ex As Exception
        End Try
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' With bFlagClear True, empties every link without touching the import button. Otherwise it
    ''' enables cmd1 when at least one grd0 row is linked and disables it when none is. An empty
    ''' grd0 changes nothing.
    ''' </summary>
    Private Sub GridValidate(ByVal bFlagClear As Boolean)
        Dim i As Short
        Dim y As Short

        Try
            If grd0.RowCount > 0 Then
                If bFlagClear = True Then
                    For i = 0 To grd0.RowCount - 1
                        grd0.Item("Value", i).Value = ""
                    Next i
                Else
                    For y = 0 To grd0.RowCount - 1
                        If CStr(grd0.Item("Value", y).Value) <> "" Then
                            cmd1.Enabled = True
                            Exit For
                        Else
                            cmd1.Enabled = False
                        End If
                    Next y
                End If
            End If

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Maps a spreadsheet heading to the grd0 field linked to it, comparing without regard to case,
    ''' and returns the first match, or an empty string when none matches.
    ''' </summary>
    Private Function Get_GLField(ByVal sExcelField As String) As String
        Get_GLField = String.Empty
        Try
            For i As Short = 0 To grd0.RowCount - 1
                If Me.grd0.Item("Value", i).Value.ToString = sExcelField Then
                    Get_GLField = Me.grd0.Item("Field", i).Value.ToString
                    Exit For
                Else
                    Get_GLField = ""
                End If
            Next i
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' With bSaveField True, saves the linked grd0 rows as two parallel semicolon lists in the GL
    ''' ImportExcel profile section, for example fields BkgAmount;BkgText with headings Amount;Memo.
    ''' With False, reads them back, applies them to grd0 and revalidates the import button.
    ''' Headings must not contain semicolons, since the lists are split on them.
    ''' </summary>
    Private Sub SaveImportExcel(ByVal bSaveField As Boolean)
        Dim sField As String = String.Empty
        Dim sValue As String = String.Empty
        Dim sAllField As String = String.Empty
        Dim sAllValue As String = String.Empty
        Dim arrField() As String
        Dim arrValue() As String
        Dim i As Short
        Dim j As Short
        Dim x As Short

        Try
            If bSaveField = True Then
                For i = 0 To grd0.RowCount - 1
                    If grd0.Item("Value", i).Value.ToString <> "" Then
                        sField = grd0.Item("Field", i).Value.ToString
                        If sAllField = "" Then
                            sAllField = sField
                        Else
                            sAllField = sAllField & ";" & sField
                        End If
                        sValue = grd0.Item("Value", i).Value.ToString
                        If sAllValue = "" Then
                            sAllValue = sValue
                        Else
                            sAllValue = sAllValue & ";" & sValue
                        End If
                    End If
                Next i
                profile.SaveProfileString("GL ImportExcel", "GLField", sAllField, "")
                profile.SaveProfileString("GL ImportExcel", "GLValue", sAllValue, "")
            Else
                sField = profile.ReadProfileString("GL ImportExcel", "GLField", "")
                sValue = profile.ReadProfileString("GL ImportExcel", "GLValue", "")
                If sValue <> "" Then
                    arrField = Split(sField, ";")
                    arrValue = Split(sValue, ";")

                    ' The saved links are applied if any current grd1 heading appears anywhere in
                    ' the saved heading list, using a case-sensitive substring test; every saved
                    ' pair is then reapplied, including links to headings this workbook lacks.
                    If arrValue.Length > 0 Then
                        For i = 0 To grd1.RowCount - 1
                            If sValue.Contains(grd1.Item("Field", i).Value.ToString) Then
                                For j = 0 To arrValue.Length - 1
                                    For x = 0 To grd0.RowCount - 1
                                        ' Each saved field name is matched to its grd0 row; saved
                                        ' fields no longer present in grd0 are dropped.
                                        If grd0.Item("Field", x).Value.ToString = arrField(j).ToString Then
                                            grd0.Item("Value", x).Value = arrValue(j).ToString
                                            Exit For
                                        End If
                                    Next x
                                Next j
                            End If
                        Next i
                    End If
                End If
                GridValidate(False)
            End If

        Catch ex As Exception
        End Try
    End Sub
End Class
