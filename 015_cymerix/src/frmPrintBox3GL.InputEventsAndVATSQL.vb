' Handles the keyboard, mouse and focus events of the form's text, masked date, check box and
' lookup controls, and builds the SQL that picks VAT bookings for the entered date range. The
' focus handlers share sLastObject, nLastIndex and bSelect, so a click selects a field's text once
' and a date typed in one mask field can carry into the next. The range comes from msk0 as the
' start and msk1 as the end. GetMWStSQL returns a SQL Server SELECT over that range, while
' CreateMWStSQL copies the same rows into a named table using Access-style syntax; when chk2 is
' checked, both also mark the matching bookings as fixed. GetVATBase1 then totals the VAT base for
' one VAT code from m_tblVAT3.
Option Compare Text

Imports VB = Microsoft.VisualBasic
Imports MiveLor.Library

Partial Public Class frmPrintBox3GL
    Inherits System.Windows.Forms.Form

    ' ===============================================================================
    ' TAX REPORT BOX 3 FOR SWITZERLAND (MWST)
    ' ===============================================================================

    '=========================================================
    ' Private variables for use only within this form module


    '=========================================================
    Private Sub txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt1.GotFocus, txt0.GotFocus
        Dim nIndex As Short = F.GVal(sender.name)
        Try
            ' Selecting the whole text on entry makes the first keystroke replace the old value
            ' instead of appending to it.
            CType(sender, TextBox).SelectAll()
            ' Recording "text" here means msk_GotFocus sees that focus did not come from a mask
            ' field, so it carries no date over.
            sLastObject = "text"
            nLastIndex = nIndex
        Catch ex As Exception

        End Try
    End Sub


    '=========================================================
    Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt1.KeyPress, txt0.KeyPress
        Try
            ' Only fields with a non-empty Tag are filtered, and only for characters from 32 up,
            ' so control keys such as backspace (8) or Enter (13) pass through unchanged and
            ' editing keeps working.
            If F.Length(sender.Tag) > 0 And Asc(e.KeyChar) >= 32 Then
                e.KeyChar = F.EditKeyPressControl(sender, e.KeyChar)
            End If
        Catch ex As Exception

        End Try
    End Sub


    '=========================================================
    Private Sub txt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt1.Leave, txt0.Leave
        Try
            ' Clearing bSelect lets the next click into a mask field select its whole text again;
            ' msk_Leave resets the same flag.
            bSelect = False
        Catch ex As Exception

        End Try
    End Sub


    '=========================================================
    Private Sub txt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt1.LostFocus, txt0.LostFocus
        Dim nIndex As Short = F.GVal(sender.name)
        Try
            If nIndex = 0 Then
                ' The string is converted to a number for the comparison, so "7" is beeped at and
                ' clamped to "4", while an empty or non-numeric entry throws, and the Catch then
                ' skips GetQuarterDates.
                If txt0.Text > 4 Then
                    VB.Beep()
                    txt0.Text = "4"
                End If
                ' Runs only for txt0 and only after the clamp, so GetQuarterDates never sees a
                ' value above 4.
                Call GetQuarterDates()
            End If
        Catch ex As Exception

        End Try
    End Sub


    '=========================================================
    Private Sub msk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk1.Click, msk0.Click
        Dim msk As MaskedTextBox = sender
        Dim sSelect As String
        Try
            ' Only the first click after entering the field selects all, and only when nothing is
            ' selected yet; later clicks place the caret normally until a Leave handler clears
            ' bSelect.
            If Not bSelect Then
                sSelect = msk.SelectedText
                If sSelect.Trim.Length = 0 Then
                    msk.SelectAll()
                    bSelect = True
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub


    '=========================================================
    Private Sub msk_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk1.GotFocus, msk0.GotFocus
        Dim nIndex As Short = F.GVal(sender.name)
        Dim nSelect As Short
        Dim sSelect As String
        Try
            ' A date is carried forward only when focus moves straight from one mask field to the
            ' next index and the target still equals the blank mask in lblBlankMask. For example,
            ' typing a start date in msk0 and tabbing into an untouched msk1 copies that date into
            ' msk1. Passing through a check box or lookup button clears sLastObject, which stops
            ' the copy.
            If sLastObject = "mask" Then
                Select Case nIndex
                    Case 1, 3 'date field
                        If nIndex = nLastIndex + 1 Then
                            If Me.Controls("grp0").Controls("msk" & nIndex).Text = lblBlankMask.Text Then
                                sSelect = Me.Controls("grp0").Controls("msk" & nLastIndex).Text
                                If F.Length(sSelect) > 0 Then
                                    Me.Controls("grp0").Controls("msk" & nIndex).Text = sSelect
                                End If
                            End If
                        End If
                End Select
            End If

            ' This inner Try keeps a failed SelectAll from skipping the two assignments below,
            ' which the next GotFocus relies on.
            Try
                CType(sender, MaskedTextBox).SelectAll()
            Catch Ex As Exception
            End Try

            sLastObject = "mask"
            nLastIndex = nIndex
        Catch ex As Exception

        End Try
    End Sub


    '=========================================================
    Private Sub msk_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles msk1.KeyDown, msk0.KeyDown
        Try
            Dim sName As String
            ' F4 opens the date lookup for the matching field and then puts focus back on it;
            ' sName holds the index as a string, hence the comparison with "0" and "1".
            If e.KeyCode = Keys.F4 Then
                sName = F.GVal(sender.name)
                If sName = "0" Then
                    DateLookup(msk0)
                    msk0.Focus()
                ElseIf sName = "1" Then
                    DateLookup(msk1)
                    msk1.Focus()
                End If
            ElseIf e.KeyCode = Keys.Back Then
                ' Backspace and Delete set the same flag, so code that reads bBackKey cannot tell
                ' them apart.
                bBackKey = True
            ElseIf e.KeyCode = Keys.Delete Then
                bBackKey = True
            End If
        Catch ex As Exception

        End Try
    End Sub


    '=========================================================
    Private Sub msk_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk1.Leave, msk0.Leave
        Try
            bSelect = False
        Catch ex As Exception

        End Try
    End Sub


    '=========================================================
    Private Sub msk_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk1.LostFocus, msk0.LostFocus
        Dim nIndex As Short = F.GVal(sender.name)
        Dim sDate As String
        Dim sOutDate As String
        Dim nSelect As Short

        Try
            Select Case nIndex
                Case 0, 1 'date fields
                    sDate = Trim(grp0.Controls("msk" & nIndex).Text)
                    ' Blank fields are skipped. CheckIfDate1_GL rewrites the typed text, and the
                    ' result is written back only when g_DateFunctions.CheckIfDate accepts it and
                    ' it differs from what was typed. Text that fails the check stays as entered,
                    ' so the Date conversion in the SQL builders can later throw.
                    If F.Length(sDate) <> 0 Then
                        sOutDate = modGLFunctions3.CheckIfDate1_GL(sDate)
                        If g_DateFunctions.CheckIfDate(sOutDate) Then
                            If sDate <> sOutDate Then
                                grp0.Controls("msk" & nIndex).Text = sOutDate
                            End If
                        End If
                    End If
            End Select
        Catch ex As Exception

        End Try
    End Sub


    '=========================================================
    Private Sub chk_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk1.GotFocus, chk3.GotFocus, chk2.GotFocus, chk0.GotFocus
        Try
            ' Clearing sLastObject breaks the mask-to-mask chain, so msk_GotFocus will not copy a
            ' date into the next field.
            sLastObject = ""
        Catch ex As Exception

        End Try
    End Sub


    '=========================================================
    Private Sub lkp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lkp0.Click, lkp1.Click
        Try
            Select Case CType(sender, Button).Name
                ' Unlike the F4 path in msk_KeyDown, the click handler does not move focus back to
                ' the date field afterwards.
                Case "lkp0" : DateLookup(msk0)
                Case "lkp1" : DateLookup(msk1)
            End Select
        Catch ex As Exception

        End Try
    End Sub


    '=========================================================
    Private Sub lkp_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lkp0.GotFocus, lkp1.GotFocus
        Try
            sLastObject = ""
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns SELECT text for SQL Server rather than running it. bTrial chooses between the live
    ''' table and a trial view, and bFixed = False leaves out bookings already marked as fixed. If
    ''' either mask does not convert to a Date, the Catch is reached before sSQL is built, and the
    ''' Finally returns an empty string.
    ''' </summary>
    Function GetMWStSQL(ByVal bTrial As Boolean, ByVal bFixed As Boolean) As String
        Dim sSQL As String = String.Empty
        Dim dtDateF As Date
        Dim dtDateT As Date
        Dim sDateF As String
        Dim sDateT As String

        Dim sMLG005 As String
        Dim i As Integer

        Try
            Dim sSQLUpdate As String

            ' msk1 holds the end of the range and msk0 the start; an unparseable text throws here.
            dtDateT = msk1.Text
            dtDateF = msk0.Text

            ' The backslashes make each slash literal instead of the culture's date separator,
            ' giving month/day/four-digit year, the layout that CONVERT style 101 reads. Month 3,
            ' day 5 comes out as 03/05 followed by the year.
            sDateF = VB.Format(dtDateF, "MM\/dd\/yyyy")
            sDateT = VB.Format(dtDateT, "MM\/dd\/yyyy")

            'a SQL for MLG005 temp or real
            If bTrial = False Then
                sMLG005 = "dbo.MLG005"
            Else
                ' The trial table is rebuilt first, so the view queried below reflects the current
                ' trial data.
                CreateTableMLG005wT()
                sMLG005 = "dbo.vw_GL_MLG005wT"
            End If

            'b create a SQL for MLG005 temp
            sSQL = "SELECT DISTINCT BkgVATCode, BkgVATIncl, MLG004.Vattext, BkgamountDebit, BkgamountCredit, BkgVATBase, MLG004.Vatnumvat, MLG004.Vattype, MLG004.VATKZ, Bkgvoucher, Bkgvouchseq, BkgText, Bkgvoudate, BkgVATPercent , BkgOrigin, " & _
                sMLG005 & ".[Entered By], BkgVatpUsed, Bkgacctnum" & _
                " FROM " & sMLG005 & _
                " INNER JOIN MLG004 ON BkgVATCode = MLG004.Vatcat" & _
                " WHERE ("
            ' The date column depends on the global VAT-on-payment setting. Between includes both
            ' the start and the end day.
            If globalVarsGL.g_bVATonPaymentFlag = True Then
                sSQL = sSQL & "((BkgVATPaidDate) Between CONVERT(DATETIME,'" & sDateF & "',101) AND CONVERT(DATETIME,'" & sDateT & "',101)) AND "

            Else
                sSQL = sSQL & "((Bkgentrydate) Between CONVERT(DATETIME,'" & sDateF & "',101) AND CONVERT(DATETIME,'" & sDateT & "',101)) AND "
            End If
            ' Without this filter, rows already marked fixed in an earlier run are reported again.
            If bFixed = False Then
                sSQL = sSQL & "(BkgVATFixed = 0) AND "
            End If
            ' The last condition closes the parenthesis opened after WHERE; only bookings with
            ' Bkgvouseqvat above 0 qualify.
            sSQL = sSQL & "((Bkgvouseqvat)>0)) ORDER BY Bkgvoudate;"

            'c check BkgVATFixed
            If chk2.Checked = True Then
                ' MLG005 is updated in every case, and MLG005T as well only when bTrial is true;
                ' with bTrial false the second pass exits at once.
                For i = 0 To 1
                    If i = 0 Then
                        sMLG005 = "MLG005"
                    Else
                        If bTrial = False Then
                            Exit For
                        Else
                            sMLG005 = "MLG005T"
                        End If
                    End If
                    ' This UPDATE is sent here, before the caller runs the returned SELECT, and it
                    ' filters on the same date column as the selection.
                    sSQLUpdate = "UPDATE " & sMLG005 & " SET BkgVATFixed = 1, BkgVATFixedDateF = CONVERT(DATETIME,'" & sDateF & "',101), BkgVATFixedDateT = CONVERT(DATETIME,'" & sDateT & "',101) WHERE ((" & If(globalVarsGL.g_bVATonPaymentFlag = True, "BkgVATPaidDate", "Bkgentrydate") & " Between CONVERT(DATETIME,'" & _
                        sDateF & "',101) AND CONVERT(DATETIME,'" & sDateT & "',101))) AND ((Bkgvouseqvat>0))"
                    BLLDF.ExecuteSQL(1, sSQLUpdate)
                Next
            End If
        Catch ex As Exception

        Finally
            ' The SELECT text is complete before the UPDATE loop starts, so the Finally still
            ' returns it if an UPDATE throws.
            GetMWStSQL = sSQL
        End Try
    End Function

    ''' <summary>
    ''' Builds the same selection as GetMWStSQL in Jet/Access syntax (# date literals, DISTINCTROW,
    ''' True/False) and runs it so the rows land in the table named by sTempName. Returns True only
    ''' when the whole Try completes; any exception leaves the default False.
    ''' </summary>
    Function CreateMWStSQL(ByVal bTrial As Boolean, ByVal bFixed As Boolean, ByVal sTempName As String) As Boolean
        Dim sSQL As String = String.Empty
        Dim dtDateF As Date
        Dim dtDateT As Date
        Dim sDateF As String
        Dim sDateT As String

        Dim sMLG005 As String
        Dim i As Integer

        Try
            dtDateT = msk1.Text
            dtDateF = msk0.Text

            ' The # literals use month/day/year in every culture, matching the format string used
            ' in GetMWStSQL.
            sDateF = "#" & VB.Format(dtDateF, "MM\/dd\/yyyy") & "#"
            sDateT = "#" & VB.Format(dtDateT, "MM\/dd\/yyyy") & "#"

            'a SQL for MLG005 temp or real
            If bTrial = False Then
                sMLG005 = "MLG005"
            Else
                CreateTableMLG005wT()
                ' In trial mode the rows come from QMLG005wT after the trial table has been
                ' rebuilt.
                sMLG005 = "QMLG005wT"
            End If

            'b create a SQL for MLG005 temp
            sSQL = "SELECT DISTINCTROW " & sMLG005 & ".BkgVATCode, " & sMLG005 & ".BkgVATIncl, MLG004.Vattext, " & sMLG005 & ".BkgamountDebit, " & sMLG005 & ".BkgamountCredit, " & sMLG005 & ".BkgVATBase, MLG004.Vatnumvat, MLG004.Vattype, MLG004.VATKZ, " & _
                 sMLG005 & ".Bkgvoucher, " & sMLG005 & ".Bkgvouchseq, " & sMLG005 & ".BkgText, " & sMLG005 & ".Bkgvoudate, " & sMLG005 & ".Bkgvatpercent, " & _
                 sMLG005 & ".BkgOrigin, " & sMLG005 & ".[Entered By], " & sMLG005 & ".BkgVatpUsed, " & sMLG005 & ".Bkgacctnum INTO [" & sTempName & "] FROM " & sMLG005 & " INNER JOIN MLG004 ON " & sMLG005 & ".BkgVATCode = MLG004.Vatcat" & _
                " WHERE ("
            If globalVarsGL.g_bVATonPaymentFlag = True Then
                sSQL = sSQL & "((" & sMLG005 & ".BkgVATPaidDate) Between " & sDateF & " And " & sDateT & ") AND "
            Else
                sSQL = sSQL & "((" & sMLG005 & ".Bkgentrydate) Between " & sDateF & " And " & sDateT & ") AND "
            End If
            If bFixed = False Then
                sSQL = sSQL & "(" & sMLG005 & ".BkgVATFixed = False) AND "
            End If
            ' The SELECT INTO has no ORDER BY; only the INSERT fallback below sorts by Bkgvoudate.
            sSQL = sSQL & "((" & sMLG005 & ".Bkgvouseqvat)>0));"

            '1) Delete previous file
            VB.Err.Number = 0
            ' The first attempt creates sTempName with SELECT INTO; Err.Number is cleared just
            ' before it, so only an error from this call is seen.
            BLLDF.ExecuteSQL(1, sSQL)
            ' A nonzero Err.Number leads to the fallback, which empties the existing table and
            ' refills it through INSERT…SELECT with the same column list and filters. If
            ' ExecuteSQL throws instead, control goes straight to the Catch and the function
            ' returns False.
            If VB.Err.Number <> 0 Then
                'create a table
                sSQL = "DELETE [" & sTempName & "].* FROM [" & sTempName & "];"
                VB.Err.Number = 0
                BLLDF.ExecuteSQL(1, sSQL)

                sSQL = "INSERT INTO [" & sTempName & "] ( BkgVATCode, BkgVATIncl, Vattext, BkgamountDebit, BkgamountCredit, BkgVATBase, Vatnumvat, Vattype, VATKZ, Bkgvoucher, Bkgvouchseq, BkgText, Bkgvoudate, Bkgvatpercent, BkgOrigin, [Entered By], BkgVatpUsed, Bkgacctnum ) " & _
                          "SELECT DISTINCTROW " & sMLG005 & ".BkgVATCode, " & sMLG005 & ".BkgVATIncl, MLG004.Vattext, " & sMLG005 & ".BkgamountDebit, " & sMLG005 & ".BkgamountCredit, " & sMLG005 & ".BkgVATBase, MLG004.Vatnumvat, MLG004.Vattype, MLG004.VATKZ, " & sMLG005 & ".Bkgvoucher, " & sMLG005 & _
                          ".Bkgvouchseq, " & sMLG005 & ".BkgText, " & sMLG005 & ".Bkgvoudate, " & sMLG005 & ".Bkgvatpercent, " & sMLG005 & ".BkgOrigin, " & sMLG005 & ".[Entered By], " & sMLG005 & ".BkgVatpUsed, " & sMLG005 & ".Bkgacctnum " & _
                          "FROM " & sMLG005 & " INNER JOIN MLG004 ON " & sMLG005 & ".BkgVATCode = MLG004.Vatcat" & _
                          " WHERE ("
                If globalVarsGL.g_bVATonPaymentFlag = True Then
                    sSQL = sSQL & "((" & sMLG005 & ".BkgVATPaidDate) Between " & sDateF & " And " & sDateT & ") AND "
                Else
                    sSQL = sSQL & "((" & sMLG005 & ".Bkgentrydate) Between " & sDateF & " And " & sDateT & ") AND "
                End If
                If bFixed = False Then
                    sSQL = sSQL & "(" & sMLG005 & ".BkgVATFixed = False) AND "
                End If
                sSQL = sSQL & "((" & sMLG005 & ".Bkgvouseqvat)>0))  ORDER BY Bkgvoudate;"

                VB.Err.Number = 0
                BLLDF.ExecuteSQL(1, sSQL)

            End If

            'c check BkgVATFixed
            If chk2.Checked = True Then
                ' Same table choice as in GetMWStSQL: MLG005 always, and MLG005T too only in trial
                ' mode, using Jet syntax for True and the # literals.
                For i = 0 To 1
                    If i = 0 Then
                        sMLG005 = "MLG005"
                    Else
                        If bTrial = False Then
                            Exit For
                        Else
                            sMLG005 = "MLG005T"
                        End If
                    End If
                    sSQL = "UPDATE DISTINCTROW " & sMLG005 & " SET " & sMLG005 & ".BkgVATFixed = True, "
                    sSQL = sSQL & sMLG005 & ".BkgVATFixedDateF = " & sDateF & ", " & sMLG005 & ".BkgVATFixedDateT = " & sDateT & " "
                    sSQL = sSQL & "WHERE ((" & sMLG005 & If(globalVarsGL.g_bVATonPaymentFlag = True, ".BkgVATPaidDate", ".Bkgentrydate") & " Between " & sDateF
                    sSQL = sSQL & " AND " & sDateT & ")) AND ((" & sMLG005 & ".Bkgvouseqvat>0)) "
                    BLLDF.ExecuteSQL(1, sSQL)
                Next
            End If

            ' Reached only when every statement above ran without an exception.
            CreateMWStSQL = True
        Catch ex As Exception

        End Try
    End Function

    Private Sub chk3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk3.CheckedChanged
        Try
            ' chk4 follows chk3: checking chk3 enables and re-checks chk4 each time, and
            ' unchecking it disables and clears chk4, so chk4 is never left checked while chk3 is
            ' off.
            If chk3.Checked = True Then
                chk4.Enabled = True
                chk4.Checked = True
            Else
                chk4.Enabled = False
                chk4.Checked = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    'b helper functions - get VAT local currency for box 4
    Private Function GetVATBase1(ByVal sCode As String) As Double

        Dim sSQL As String
        Dim dvTemp As New DataView
        Dim i As Short
        Dim dCurrAmount As Double
        Dim dBaseAmount As Double
        Dim nRow As Short
        Dim nCount As Short
        Dim sVattype As String
        Dim nDebitCredit As Short


        Try
            dBaseAmount = 0

            'a sort pro Fall (DB)
            If g_nDatabaseType = 0 Then
                ' Database type 0 uses the table name without brackets and the code exactly as
                ' passed. Other types bracket the name and trim the code. In both, single quotes
                ' are doubled so a code containing an apostrophe stays inside the literal.
                sSQL = "SELECT " & m_tblVAT3 & ".* "
                sSQL = sSQL & "From " & m_tblVAT3 & " "
                sSQL = sSQL & "WHERE ((" & m_tblVAT3 & ".BkgVATCode='" & Replace(sCode, "'", "''") & "'));"
            Else
                sSQL = "SELECT [" & m_tblVAT3 & "].* "
                sSQL = sSQL & "From [" & m_tblVAT3 & "] "
                sSQL = sSQL & "WHERE (([" & m_tblVAT3 & "].BkgVATCode='" & Replace(Trim(sCode), "'", "''") & "'));"
            End If

            dvTemp = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            nCount = dvTemp.Count
            dBaseAmount = 0
            dCurrAmount = 0
            If dvTemp.Count > 0 Then
                ' Each row matching the code adds its base amount to the running total
                ' dCurrAmount; an empty result leaves the total at 0.
                For nRow = 0 To dvTemp.Count - 1
                    dBaseAmount = 0
                    If dvTemp(nRow)("Vattype").ToString.Length <> 0 Then
                        sVattype = dvTemp(nRow)("Vattype")
                    Else
                        sVattype = ""
                    End If

                    If Not IsDBNull(dvTemp(nRow)("BkgamountDebit")) Then
                        If dvTemp(nRow)("BkgamountDebit") <> 0 Then
                            nDebitCredit = 1
                        End If
                    End If
                    If Not IsDBNull(dvTemp(nRow)("BkgamountCredit")) Then
                        If dvTemp(nRow)("BkgamountCredit") <> 0 Then
                            nDebitCredit = 2
                        End If
                    End If
                    If nDebitCredit = 0 Then
                        nDebitCredit = 1
                    End If
                    ' Both branches, and the null check below, assign the same F.GVal of
                    ' BkgVATBase, so a row adds its base whether its amount sits on the debit side
                    ' or the credit side.
                    If nDebitCredit = 2 Then
                        dBaseAmount = F.GVal(dvTemp(nRow)("BkgVATBase"))
                    Else
                        dBaseAmount = F.GVal(dvTemp(nRow)("BkgVATBase"))
                        dBaseAmount = dBaseAmount
                    End If
                    If IsDBNull(dvTemp(nRow)("BkgamountDebit")) Then
                        If IsDBNull(dvTemp(nRow)("BkgamountCredit")) OrElse dvTemp(nRow)("BkgamountCredit") = 0 Then
                            dBaseAmount = F.GVal(dvTemp(nRow)("BkgVATBase"))
                        End If
                    End If

                    dCurrAmount = dCurrAmount + dBaseAmount
                    dBaseAmount = 0
                Next
            End If

            ' The sum is negated before it is returned. For example, bases of 100 and 50 add up to
            ' 150, and the function returns -150.
            dCurrAmount = dCurrAmount * (-1)

            ' An exception anywhere is thrown on to the caller.
            GetVATBase1 = dCurrAmount
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
