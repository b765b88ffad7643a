' Prepares the Swiss VAT box report: it finds the report period, picks a template, keeps the
' VAT_ID_swiss code table filled, and copies the period's VAT journal lines into a temporary
' table. Load runs CheckVATIDswiss, sets up the date masks, picks the current quarter, and then
' fills msk0/msk1 from it through GetQuarterDates. GetTemplate and opt_Click follow. ValidateDate
' checks msk0/msk1. GetMWStSQLswiss reads the period from dtFrom/dtTo. It also stores the
' temporary table name in m_tblVAT3 for later steps. Option Compare Text makes string comparisons
' here ignore case, such as "300St" against "300st".
Option Compare Text

Imports quanoNex

Partial Public Class frmPrintBox3GL
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills a new global temporary table with the VAT journal lines of the period and returns the
    ''' INSERT text. bTrial reads through the vw_GL_MLG005wT view instead of MLG005. bFixed leaves
    ''' in the lines already marked as fixed. When chk2 is ticked, it then marks the period's lines
    ''' as fixed. Each statement runs right away through BLLDF.ExecuteSQL, so the caller gets back
    ''' the text of work that has already run.
    ''' </summary>
    Private Function GetMWStSQLswiss(ByVal bTrial As Boolean, ByVal bFixed As Boolean) As String
        ' returns the SQL statement for VAT on ML boxes
        Dim i As Short
        Dim sFromDate As String = String.Empty
        Dim sToDate As String = String.Empty
        Dim sSQLMain As String = String.Empty
        Dim sMLTable As String
        Dim sTblVAT3 As String
        ' Single quote put around the date strings inside the SQL literals.
        Const sDateQualfr As String = "'"

        ' Calendar dates
        sFromDate = Format(dtFrom, "MM\/dd\/yyyy")
        ' The slashes are escaped so Format writes a literal "/" whatever the culture. This gives
        ' the mm/dd/yyyy shape that CONVERT style 101 expects below.
        sToDate = Format(dtTo, "MM\/dd\/yyyy")
        ' Temporary Table name
        If Not bTrial Then
            sMLTable = "dbo.MLG005"
        Else
            ' The view is only read after this call, so the call must come before the INSERT
            ' below.
            modGLShowFunctions.CreateTableMLG005wT()
            sMLTable = "dbo.vw_GL_MLG005wT"
        End If
        ' Adds "A" until no table has the name, giving "##Temp tblVAT3", then "##Temp tblVAT3A",
        ' "##Temp tblVAT3AA" and so on. The ## prefix makes it a global temporary table in SQL
        ' Server.
        sTblVAT3 = "##Temp tblVAT3"
        Do While BLLDF.TableExists(1, sTblVAT3)
            sTblVAT3 &= "A"
        Loop
        ' Keeps the chosen name so that code outside this method reads the same table.
        m_tblVAT3 = sTblVAT3
        sSQLMain = "DROP TABLE [" & sTblVAT3 & "]"
        BLLDF.ExecuteSQL(1, sSQLMain)
        ' The column order here matches the INSERT column list and the SELECT below; a column
        ' added to one must be added to all three.
        sSQLMain = "CREATE TABLE [" & sTblVAT3 & "] (BkgVATCode nvarchar(255), BkgVATIncl BIT, Vattext nvarchar(30), BkgamountDebit FLOAT, BkgamountCredit FLOAT, BkgVATBase FLOAT, Vatnumvat nvarchar(10), Vattype nvarchar(1), VATKZ nvarchar(10), Bkgvoucher INT, Bkgvouchseq INT, BkgText nvarchar(255), Bkgvoudate DATETIME, Bkgvatpercent FLOAT, BkgOrigin INT, [Entered By] nvarchar(255), BkgVatpUsed FLOAT);"
        BLLDF.ExecuteSQL(1, sSQLMain)

        ' SQL statement of journal entries
        sSQLMain = "INSERT INTO [" & sTblVAT3 & "]("
        sSQLMain &= "BkgVATCode, "
        sSQLMain &= "BkgVATIncl, "
        sSQLMain &= "Vattext, "
        sSQLMain &= "BkgamountDebit, "
        sSQLMain &= "BkgamountCredit, "
        sSQLMain &= "BkgVATBase, "
        sSQLMain &= "Vatnumvat, "
        sSQLMain &= "Vattype, "
        sSQLMain &= "VATKZ, "
        sSQLMain &= "Bkgvoucher, "
        sSQLMain &= "Bkgvouchseq, "
        sSQLMain &= "BkgText, "
        sSQLMain &= "Bkgvoudate, "
        sSQLMain &= "Bkgvatpercent, "
        sSQLMain &= "BkgOrigin, "
        sSQLMain &= "[Entered By], "
        sSQLMain &= "BkgVatpUsed "
        sSQLMain &= ") "
        sSQLMain &= "SELECT "
        ' The INNER JOIN drops every journal line whose BkgVATCode has no Vatcat row in MLG004.
        ' Such lines never reach the report.
        sSQLMain &= "BkgVATCode, BkgVATIncl, MLG004.Vattext, BkgamountDebit, BkgamountCredit, BkgVATBase, MLG004.Vatnumvat, MLG004.Vattype, MLG004.VATKZ, Bkgvoucher, Bkgvouchseq, BkgText, Bkgvoudate, BkgVATPercent , BkgOrigin, " & sMLTable & ".[Entered By], BkgVatpUsed FROM " & sMLTable & " INNER JOIN MLG004 ON BkgVATCode = MLG004.Vatcat WHERE ("
        ' With VAT on payment, the period is tested on the paid date; otherwise it is tested on
        ' the entry date. Both ends of BETWEEN are inclusive.
        If globalVarsGL.g_bVATonPaymentFlag Then
            ' Paid date (no VATIncl. and no amount check)
            sSQLMain &= "((BkgVATPaidDate) Between CONVERT(DATETIME," & sDateQualfr & sFromDate & sDateQualfr & ",101) AND CONVERT(DATETIME," & sDateQualfr & sToDate & sDateQualfr & ",101)) AND "
        Else
            ' Invoice date
            sSQLMain &= "((Bkgentrydate) Between CONVERT(DATETIME," & sDateQualfr & sFromDate & sDateQualfr & ",101) AND CONVERT(DATETIME," & sDateQualfr & sToDate & sDateQualfr & ",101)) AND "
        End If
        ' When bFixed is False, lines fixed in an earlier run are kept out, so they are not
        ' counted twice.
        If Not bFixed Then
            sSQLMain &= "(BkgVATFixed = 0) AND "
        End If

        ' Only lines with a positive Bkgvouseqvat are taken, and the marking UPDATE below uses the
        ' same test.
        sSQLMain &= "((Bkgvouseqvat)>0));"
        BLLDF.ExecuteSQL(1, sSQLMain)

        ' A failed step above is passed on to the caller as an exception, and then no entry is
        ' marked. The UPDATE statements below never become the return value.
        GetMWStSQLswiss = sSQLMain

        ' Entries are marked only when chk2 is ticked and the summary was built. The period
        ' test uses the same date as the summary, following g_bVATonPaymentFlag.
        If chk2.Checked Then    ' Check whether VAT transactions should be marked as fixed
            ' Pass 0 always updates MLG005. Pass 1 updates MLG005T only in trial mode; otherwise
            ' the loop ends after one pass.
            For i = 0 To 1
                If i = 0 Then
                    sMLTable = "MLG005"
                ElseIf bTrial Then
                    sMLTable = "MLG005T"
                Else
                    Exit For
                End If
                ' The UPDATE neither joins MLG004 nor tests BkgVATFixed. So lines already fixed
                ' get the new period dates written over their old ones, and lines with no MLG004
                ' code are marked as well.
                sSQLMain = "UPDATE " & sMLTable & " SET BkgVATFixed = 1, BkgVATFixedDateF = CONVERT(DATETIME," & sDateQualfr & sFromDate & sDateQualfr & ",101), BkgVATFixedDateT = CONVERT(DATETIME," & sDateQualfr & sToDate & sDateQualfr & ",101) WHERE ((" & If(globalVarsGL.g_bVATonPaymentFlag, "BkgVATPaidDate", "Bkgentrydate") & " Between CONVERT(DATETIME," & sDateQualfr & sFromDate & sDateQualfr & ",101) AND CONVERT(DATETIME," & sDateQualfr & sToDate & sDateQualfr & ",101))) AND ((Bkgvouseqvat>0))"
                BLLDF.ExecuteSQL(1, sSQLMain)
            Next i
        End If

    End Function

    ''' <summary>
    ''' Returns True only if both mask fields hold a date and msk0 is not after msk1. On the first
    ''' failure it beeps, shows a message and puts the focus on the field at fault. An exception is
    ''' swallowed, and the result then stays False.
    ''' </summary>
    Private Function ValidateDate() As Boolean
        ' *******************************************************************************************
        ' Checks whether the date fields are correctly filled out.
        ' *******************************************************************************************
        Dim dBegin As Date
        Dim dEnd As Date
        Dim i As Short
        Dim s As Short
        Dim sMessage As String = String.Empty
        Dim bValidateDate As Boolean

        Try

            ' dBegin and dEnd are picked from the current or the previous business year, but no
            ' check below compares them.
            If globalVarsGL.g_nActYearCurrent Then
                dBegin = globalVarsGL.g_dActCalStart
                dEnd = globalVarsGL.g_dActCalEnd
            Else
                dBegin = globalVarsGL.g_dPrevCalStart
                dEnd = globalVarsGL.g_dPrevCalEnd
            End If

            ' Only i = 0, 1 and 4 do any work. For i = 2 and 3, bValidateDate keeps the value from
            ' i = 1, so the loop moves on to the order check at i = 4.
            For i = 0 To 4
                ' only run loop for date input and quarter input
                Select Case i

                    Case 0 To 1
                        ' ***** check dates *****
                        bValidateDate = Me.Controls("grp0").Controls("msk" & i.ToString).Text <> lblBlankMask.Text
                        If bValidateDate Then
                            bValidateDate = IsDate(Me.Controls("grp0").Controls("msk" & i.ToString).Text)
                        End If
                        sMessage = g_Messages.ShowMessage(5)
                        ' Remembers which field (msk0 or msk1) gets the focus if this check fails.
                        s = i

                    Case 4
                        ' ***** check quarter *****

                        sMessage = g_Messages.ShowMessage(321)

                        ' check dates
                        bValidateDate = CDate(msk0.Text) <= CDate(msk1.Text)

                        ' An order failure puts the focus back on the start date, msk0.
                        s = 0
                End Select

                If Not bValidateDate Then
                    Exit For
                End If
            Next i

            If Not bValidateDate Then    ' error was detected for input
                Beep()
                MsgBox(sMessage, MsgBoxStyle.Exclamation, "")


                ' Finds the field by its name ("msk0" or "msk1") inside grp0, so both controls
                ' must keep those names and stay in that group.
                Me.Controls("grp0").Controls("msk" & s.ToString).Focus()
            End If

            ' return
            ValidateDate = bValidateDate

        Catch exc As Exception

        End Try

    End Function

    Private Sub frmPrintBox3GL_Activated(sender As Object, e As EventArgs) Handles Me.Activated

        Try

            ' Resets the cursor each time the form comes to the front, in case a wait cursor was
            ' left by earlier work.
            Me.Cursor = System.Windows.Forms.Cursors.Default

        Catch exc As Exception

        End Try

    End Sub

    Private Sub frmPrintBox3GL_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        ' Escape closes the form. A form gets KeyDown for keys typed in its child controls only
        ' when KeyPreview is set.
        If e.KeyCode = Keys.Escape Then Me.Close()

    End Sub

    ''' <summary>
    ''' The order matters. The masks must be set before the quarter dates are written into them, and
    ''' txt0 must hold the quarter before GetQuarterDates reads it. Any failure stops the rest
    ''' silently.
    ''' </summary>
    Private Sub frmPrintBox3GL_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try

            If globalvars.g_bLngFileOK Then ShowLabelsGL(Me)
            CheckVATIDswiss()
            CheckVATIDswiss1()
            CheckVATIDswiss3()

            InitMasks()
            ' Maps the current month to its quarter: months 1 to 3 give 1, and month 8 falls
            ' through to "< 10" and gives 3.
            Select Case Month(Now)
                Case Is < 4
                    txt0.Text = CStr(1)
                Case Is < 7
                    txt0.Text = CStr(2)
                Case Is < 10
                    txt0.Text = CStr(3)
                Case Is < 13
                    txt0.Text = CStr(4)
            End Select
            GetQuarterDates()
            GetTemplate()
            ' Runs the opt0 branch, which picks the template and shows chk3/chk4, as if the user
            ' had clicked it.
            opt_Click(opt0, Nothing)
            nModule = 77

        Catch exc As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Report 5 is used when opt0 is checked and report 40 otherwise. The file name found for it is
    ''' shown in lower case in lblTemplate.
    ''' </summary>
    Private Sub GetTemplate()
        ' check which template (with or without rates) is to use

        Try

            If opt0.Checked Then
                nReportNr = 5
            Else
                nReportNr = 40
            End If
            lblTemplate.Text = LCase(GetReportFilename(nReportNr, "GLR"))

        Catch exc As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Turns the quarter number in txt0 into the first and last day of that quarter, and writes
    ''' both into msk0/msk1 in the user's date format.
    ''' </summary>
    Private Sub GetQuarterDates()
        Dim temp As Short
        Dim temp1 As Date
        Dim nYear As Short

        Try

            If globalVarsGL.g_nActYearCurrent Then
                nYear = CShort(Year(globalVarsGL.g_dActCalEnd))
                Try
                    ' When the business year spans two calendar years, quarters 3 and 4 take the
                    ' start year and quarters 1 and 2 take the end year. Otherwise the end year is
                    ' used.
                    If Year(globalVarsGL.g_dActCalEnd) <> Year(globalVarsGL.g_dActCalStart) Then
                        If F.GVal(txt0.Text) > 2 Then
                            nYear = Year(globalVarsGL.g_dActCalStart)
                        Else
                            nYear = Year(globalVarsGL.g_dActCalEnd)
                        End If
                    Else
                        nYear = Year(globalVarsGL.g_dActCalEnd)
                    End If
                Catch exc As Exception

                End Try
            Else
                nYear = Year(globalVarsGL.g_dPrevCalEnd)
                Try
                    If Year(globalVarsGL.g_dPrevCalEnd) <> Year(globalVarsGL.g_dPrevCalStart) Then
                        If F.GVal(txt0.Text) > 2 Then
                            nYear = Year(globalVarsGL.g_dPrevCalStart)
                        Else
                            nYear = Year(globalVarsGL.g_dPrevCalEnd)
                        End If
                    Else
                        nYear = Year(globalVarsGL.g_dPrevCalEnd)
                    End If
                Catch exc As Exception

                End Try
            End If

            ' First month of quarter q is q*3-2, so quarter 2 starts in month 4.
            temp = CShort(CDbl(txt0.Text) * 3 - 2)
            msk0.Text = Format(DateSerial(nYear, temp, 1), globalvars.g_sDateFormat)
            temp = CShort(CDbl(txt0.Text) * 3)
            temp1 = DateAdd("M", 1, DateSerial(nYear, temp, 1))
            ' The last day of quarter 2 is found this way: take the 1st of month 6, add one month
            ' to get the 1st of month 7, then subtract one day through the OLE Automation date.
            ' This gives the 30th of June. A txt0 that is not a number fails in CDbl, and both
            ' fields keep their old text.
            msk1.Text = Format(DateSerial(nYear, temp, 1).FromOADate((temp1.ToOADate() - 1)), globalvars.g_sDateFormat)

        Catch exc As Exception

        End Try
    End Sub

    Private Sub InitMasks()

        Try

            ' Both fields share one mask, so ValidateDate can compare either of them against the
            ' same blank text.
            msk0.Mask = GetDateMask()
            msk1.Mask = msk0.Mask

            ' Read right after the mask is set and before any date is written, so it holds the
            ' mask's empty appearance.
            lblBlankMask.Text = msk0.Text

        Catch exc As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Makes sure VAT_ID_swiss holds the 29 Swiss VAT box codes. Six of them are computed from link
    ''' formulas built from other codes. If code 200 is missing, all 29 rows are inserted. Otherwise
    ''' the rows are rewritten only when code 479 has an empty link or the older all-plus formula.
    ''' </summary>
    Private Sub CheckVATIDswiss()
        Dim dv_vatID As New DataView, dv_swiss As New DataView, dv_LastYear As New DataView
        Dim calcValue As String
        Dim vatCheck As Object
        Dim i As Short
        Dim sImportData As String
        Dim sSQL As String

        Try

            ' Code 200 serves as the marker that the table has already been filled.
            calcValue = "200"
            sSQL = "SELECT * FROM VAT_ID_swiss WHERE VAT_ID = '" & Trim(calcValue) & "'"
            dv_vatID = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If dv_vatID.Count = 0 Then

                vatCheck = New String() {
                    "200", "205", "220", "221", "225", "230", "235", "280",
                    "289", "299", "300", "300St", "310", "310St", "340",
                    "340St", "380", "380St", "399", "400", "405", "410", "415",
                    "420", "479", "500", "510", "900", "910"
                }

                ' Loop through all records
                For i = 0 To 28
                    Dim Fields As New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                    Fields.SetSQLFields("VAT_ID", vatCheck(i), 1)
                    Select Case vatCheck(i)
                        ' A computed box gets VATIDCalculatedFix = True and a formula of box
                        ' codes. For example, 299 is 200 minus 289, and 289 is the sum of 220,
                        ' 221, 225, 230 and 235.
                        Case "289" : Fields.SetSQLFields("VATIDCalculatedFix", True, 3)
                            Fields.SetSQLFields("VAT_IDLinks", "220 + 221 + 225 + 230 + 235", 1)
                        Case "299" : Fields.SetSQLFields("VATIDCalculatedFix", True, 3)
                            Fields.SetSQLFields("VAT_IDLinks", "200 - 289", 1)
                        Case "399" : Fields.SetSQLFields("VATIDCalculatedFix", True, 3)
                            Fields.SetSQLFields("VAT_IDLinks", "300st + 310st + 340st + 380st + 301st + 311st + 341st + 381st", 1)
                        Case "479" : Fields.SetSQLFields("VATIDCalculatedFix", True, 3)
                            Fields.SetSQLFields("VAT_IDLinks", "400 + 405 + 410 - 415 - 420", 1)
                        Case "500" : Fields.SetSQLFields("VATIDCalculatedFix", True, 3)
                            Fields.SetSQLFields("VAT_IDLinks", "399 - 479", 1)
                        Case "510" : Fields.SetSQLFields("VATIDCalculatedFix", True, 3)
                            Fields.SetSQLFields("VAT_IDLinks", "399 - 479", 1)
                        Case Else : Fields.SetSQLFields("VATIDCalculatedFix", False, 3)
                    End Select
                    arrField = Fields.GetSQLFields()

                    ' Add data to table
                    BLLDF.AddData(1, arrField, "VAT_ID_swiss")

                Next i

            Else
                calcValue = "479"
                sSQL = "SELECT * FROM VAT_ID_swiss WHERE VAT_ID = '" & Trim(calcValue) & "'"
                dv_LastYear = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                ' This assumes a 479 row exists. If it does not, indexing row 0 throws, the catch
                ' swallows it and nothing is updated.
                sImportData = dv_LastYear(0)("VAT_IDLinks").ToString()
                ' Rows are rewritten only when the 479 link is empty or equals the older formula
                ' that adds 415 and 420; the current formula subtracts them. After one rewrite
                ' this test is False, so the update does not run again.
                If (sImportData = "" Or sImportData = "400 + 405 + 410 + 415 + 420") Then
                    vatCheck = New String() {
                        "200", "205", "220", "221", "225", "230", "235", "280",
                        "289", "299", "300", "300St", "310", "310St", "340",
                        "340St", "380", "380St", "399", "400", "405", "410", "415",
                        "420", "479", "500", "510", "900", "910"
                    }

                    ' Loop through all records
                    For i = 0 To 28
                        calcValue = vatCheck(i)
                        sSQL = "SELECT * FROM VAT_ID_swiss WHERE VAT_ID = '" & Trim(calcValue) & "'"
                        dv_swiss = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                        Dim Fields As New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                        Fields.SetSQLFields("VAT_ID", vatCheck(i), 1)
                        ' This Select has no Case Else, so in the update branch only the six
                        ' computed codes have VATIDCalculatedFix set. The other codes keep their
                        ' stored value.
                        Select Case vatCheck(i)
                            Case "289" : Fields.SetSQLFields("VATIDCalculatedFix", True, 3)
                                Fields.SetSQLFields("VAT_IDLinks", "220 + 221 + 225 + 230 + 235", 1)
                            Case "299" : Fields.SetSQLFields("VATIDCalculatedFix", True, 3)
                                Fields.SetSQLFields("VAT_IDLinks", "200 - 289", 1)
                            Case "399" : Fields.SetSQLFields("VATIDCalculatedFix", True, 3)
                                Fields.SetSQLFields("VAT_IDLinks", "300st + 310st + 340st + 380st + 301st + 311st + 341st + 381st", 1)
                            Case "479" : Fields.SetSQLFields("VATIDCalculatedFix", True, 3)
                                Fields.SetSQLFields("VAT_IDLinks", "400 + 405 + 410 - 415 - 420", 1)
                            Case "500" : Fields.SetSQLFields("VATIDCalculatedFix", True, 3)
                                Fields.SetSQLFields("VAT_IDLinks", "399 - 479", 1)
                            Case "510" : Fields.SetSQLFields("VATIDCalculatedFix", True, 3)
                                Fields.SetSQLFields("VAT_IDLinks", "399 - 479", 1)
                        End Select
                        arrField = Fields.GetSQLFields()

                        ' A one-item WHERE list limits each update to the row of the current
                        ' VAT_ID.
                        ReDim Preserve arrWhere(0)
                        arrWhere(0).Name = "VAT_ID"
                        arrWhere(0).Value = " = '" & Trim(calcValue) & "'"

                        sSQL = "SELECT * FROM VAT_ID_swiss WHERE VAT_ID = '" & Trim(calcValue) & "'"

                        ' The result is not used, and a failed update for one code does not stop
                        ' the loop.
                        If BLLDF.UpdateDataWithValidation(1, arrField, "VAT_ID_swiss", arrWhere, sSQL) Then

                        End If

                    Next i
                End If
            End If

        Catch exc As Exception

        End Try

    End Sub

    ''' <summary>
    ''' idx comes from the sender's name through F.GVal. Only idx 0 refreshes the template. Any
    ''' other value shows grp2 and fills cbo0 but leaves nReportNr as it was. In both branches
    ''' chk3/chk4 are visible only while opt0 is checked.
    ''' </summary>
    Private Sub opt_Click(sender As Object, e As EventArgs) Handles opt0.Click, opt1.Click
        Dim idx As Short = F.GVal(CStr(sender.name))

        Try

            Select Case idx

                Case 0

                    GetTemplate()
                    chk3.Visible = opt0.Checked
                    chk4.Visible = opt0.Checked
                    grp2.Visible = False

                Case Else

                    chk3.Visible = opt0.Checked
                    chk4.Visible = opt0.Checked
                    grp2.Visible = True
                    LoadCombo()

            End Select

        Catch exc As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Fills cbo0 with the [Report Names] rows of module nModule and the report type constant. It
    ''' then selects the row flagged as Default, and if several are flagged, the last one wins.
    ''' </summary>
    Private Sub LoadCombo()

        Dim dv_ReportNames As New DataView
        Dim sSQL As String
        Dim i As Short
        Dim nItem As Short
        Dim nKeepitem As Long
        Dim sComboEntry As String

        Try
            ' Empty combo
            cbo0.Items.Clear()

            ' DISTINCTROW is Access/Jet syntax, so it is used only for database type 0; other
            ' types get a plain SELECT.
            If g_nDatabaseType = 0 Then
                sSQL = "SELECT DISTINCTROW [Report Names].* "
            Else
                sSQL = "SELECT [Report Names].* "
            End If

            sSQL &= "From [Report Names] "
            sSQL &= "WHERE (([Report Names].[Module]=" & nModule & ") AND ([Report Names].[Report]=" & Format(CType(globalVarsGL, zalnoRex.GLGlobalConstants).REPORT_TYPE_NUM, "") & "));"

            ' Read from database
            dv_ReportNames = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            If dv_ReportNames.Count <> 0 Then
                With dv_ReportNames
                    For i = 0 To dv_ReportNames.Count - 1

                        ' Each entry is the name, then 100 spaces, then the key, so both sit in
                        ' the one item string.
                        sComboEntry = .Item(i).Item("Name").ToString & Space(100) & .Item(i).Item("Key").ToString
                        nItem = cbo0.Items.Add(sComboEntry)

                        If CBool(.Item(i).Item("Default")) Then
                            nKeepitem = nItem
                        End If
                    Next i
                End With
            End If

            ' Activate default report
            If nKeepitem >= 0 Then
                cbo0.SelectedIndex = CInt(nKeepitem)
            End If

        Catch exc As Exception

        End Try

    End Sub

    Private Sub opt_GotFocus(sender As Object, e As EventArgs) Handles opt0.GotFocus, opt1.GotFocus

        Try

            ' Clears sLastObject whenever either option button gets the focus.
            sLastObject = ""

        Catch exc As Exception

        End Try
    End Sub

    Private Sub txt_Click(sender As Object, e As EventArgs) Handles txt1.Click, txt0.Click
        Dim tmpTxt As TextBox
        Dim sSelectedText As String

        tmpTxt = CType(sender, TextBox)

        Try
            ' select value only if value has not been selected before, select = 0 (false)
            If Not bSelect Then
                sSelectedText = tmpTxt.SelectedText
                If sSelectedText.Trim.Length = 0 Then
                    tmpTxt.SelectAll()
                    bSelect = True
                End If
            End If

        Catch exc As Exception

        End Try
    End Sub

End Class
