' Validates the foreign-currency settings of the two booking accounts, switches the form between
' its foreign-currency and local-only layouts, fills the VAT amount box and turns template rows
' into grid rows. ShowRecord adds values to the grid by position, so its keys 0 to 15 must follow
' the column order built in LoadGridNames. ShowRecord and ClearGrid share the bBlankRowPresent
' flag: a shown row sets it False and clearing sets it True. CheckAcct2 and FormatForCurr both
' read the account flags and codes that are set elsewhere in the class. Every method except
' ShowRecord silently swallows its exceptions. Under Option Compare Text, string comparisons
' ignore case, so "EUR" and "eur" count as the same currency code.
Option Compare Text
Option Strict Off
Option Explicit On
Partial Public Class frmSingleBookingTemp
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' If both accounts allow foreign currency, both codes are set and the codes differ, message
	''' 367 is shown. If either account forbids foreign currency while either one carries a code,
	''' message 368 is shown. On either rejection, the account box is selected again and sAcctNum2
	''' is emptied, so the second account must be entered again before it counts.
	''' </summary>
	Private Sub CheckAcct2()
        Try
            If bAcctAllowFC1 And bAcctAllowFC2 Then
                ' For example, account codes "USD" and "EUR" are rejected, while "USD" and an
                ' empty second code pass to the exchange-rate step.
                If F.Length(sAcctFCCode1) > 0 And F.Length(sAcctFCCode2) > 0 And sAcctFCCode1 <> sAcctFCCode2 Then
                    Beep()
                    MsgBox(g_Messages.ShowMessage(367), MsgBoxStyle.Exclamation, "")
                    txt0.Focus()
                    txt0.SelectionStart = 0
                    ' A length far beyond any account entry selects the text from its start to its
                    ' end.
                    txt0.SelectionLength = 65000
                    sAcctNum2 = "" ' clear it again
                    Exit Sub
                Else
                    ' The rate is fetched only when the currency combo does not already show
                    ' account 1's code, which avoids a fetch for a code that is already shown.
                    If cbo1.Text <> sAcctFCCode1 Then
                        Call GetExchRate()
                    End If
                End If
            Else
                ' This branch is reached when at least one account forbids foreign currency. For
                ' example, account 1 allowing "USD" and account 2 forbidding foreign currency is
                ' rejected, because account 1 still has a code.
                If F.Length(sAcctFCCode1) > 0 Or F.Length(sAcctFCCode2) > 0 Then
                    Beep()
                    txt0.Focus()
                    txt0.SelectionStart = 0
                    txt0.SelectionLength = 65000
                    MsgBox(g_Messages.ShowMessage(368), MsgBoxStyle.Exclamation, "")
                    sAcctNum2 = "" ' clear it again
                    Exit Sub
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub
	
	''' <summary>
	''' There are two fixed layouts. In the foreign-currency layout the group and tab control grow
	''' by 41 and the grid moves down 41 and shrinks by 41, so its bottom edge stays at 424 either
	''' way (256+168 and 215+209). The list boxes grow by the same 41 (123 against 82).
	''' </summary>
	Private Sub FormatForCurr()
		Dim i As Integer
		Dim bDisp As Boolean
        Try
            If bAcctAllowFC1 Then
                bDisp = True
                cmd2.Top = 152
                grp0.Height = 186
                tabc0.Height = 161
                grd.Top = 256
                grd.Height = 168
                cbo1.Visible = True
                cbo1.Focus()
                ' lst0 to lst5 sit on tab page tbp0, while lst6 sits on tbp1. The path has to
                ' match, or the lookup returns Nothing and the exception handler ends the resize
                ' early.
                For i = 0 To 6
                    If i = 6 Then
                        CType(Controls("tabc0").Controls("tbp1").Controls("lst" & i), ListBox).Height = 123
                        CType(Controls("tabc0").Controls("tbp1").Controls("lst" & i), ListBox).Top = 4
                    Else
                        CType(Controls("tabc0").Controls("tbp0").Controls("lst" & i), ListBox).Height = 123
                        CType(Controls("tabc0").Controls("tbp0").Controls("lst" & i), ListBox).Top = 4
                    End If
                Next i
            Else
                bDisp = False
                cmd2.Top = 117
                grp0.Height = 145
                tabc0.Height = 120
                grd.Top = 215
                grd.Height = 209
                For i = 0 To 6
                    If i = 6 Then
                        CType(Controls("tabc0").Controls("tbp1").Controls("lst" & i), ListBox).Height = 82
                        CType(Controls("tabc0").Controls("tbp1").Controls("lst" & i), ListBox).Top = 4
                    Else
                        CType(Controls("tabc0").Controls("tbp0").Controls("lst" & i), ListBox).Height = 82
                        CType(Controls("tabc0").Controls("tbp0").Controls("lst" & i), ListBox).Top = 4
                    End If
                Next i
                ' Without foreign currency, the booking object's FCDf value is forced back to
                ' zero.
                m_uvSBook.FCDf = 0
                cbo1.Visible = False
            End If
            ' The final visibility of all these controls, cbo1 included, follows bDisp, so this
            ' overrides whatever the branches set before.
            lbl4.Visible = bDisp
            lbl5.Visible = bDisp
            Label17.Visible = bDisp
            txt4.Visible = bDisp
            txt5.Visible = bDisp
            cbo1.Visible = bDisp

        Catch ex As Exception

        End Try
	End Sub
	
	''' <summary>
	''' Mode 0 checks the VAT code typed in txt7. Mode 1 checks account 1 when it has a VAT code,
	''' otherwise account 2. Any other mode skips the check but still recalculates. The result shown
	''' in txt6 comes from lblAmounts.Tag.
	''' </summary>
	Private Sub GetVATAmount(ByVal nWhatMode As Short)
        ' made for 1.5
        ' a) for new VAT account per VAT code
        ' b) for new VATCode-column and VATAmount
        ' at the moment: only 1 VAT-Account can be used and
        ' as soon as a VAT-Code is entered the VAT-Account is loaded automatically US-style
        ' Note: value in lblAMounts.Tag is derived from the normal booking accounts entries (not from the VAT-Layer).
        Dim bVATForAcct2 As Short
        Try
            Select Case nWhatMode
                Case 0 ' initial layer over VAT-Code textbox
                    bVATForAcct2 = CheckAccountVAT2(txt7.Text, 5, m_dtEntry)
                Case 1 ' initial layer over debit textbox
                    If F.Length(sAcctVATCode1) > 0 Then
                        bVATForAcct2 = CheckAccountVAT(sAcctNum1, 5, m_dtEntry)
                    Else
                        bVATForAcct2 = CheckAccountVAT(sAcctNum2, 5, m_dtEntry)
                    End If
            End Select
            ' The debit box is tried first. If it evaluates to zero, the credit box supplies the
            ' amount, so a booking with only a credit of 250 still gets a VAT figure.
            lblAmounts.Text = g_DataFunctions.GetValue(txt2.Text, False)
            If F.GVal(lblAmounts.Text) = 0 Then
                lblAmounts.Text = g_DataFunctions.GetValue(txt3.Text, False)
            End If
            lblAmounts.Tag = 0 ' reset of LC2/LU2 amount (CalKey does not do this) 
            ' txt6 shows whatever lblAmounts.Tag holds after this call. Because the Tag was zeroed
            ' just before, a value left over from an earlier booking can't appear here.
            CalculateVATEntries(5)
            txt6.Text = Format(CStr(lblAmounts.Tag), "Standard")
        Catch ex As Exception

        End Try
	End Sub
	
	''' <summary>
	''' Adds row nCount of dvTempShow to the grid as one row. Only mode 3 fills the VAT columns and
	''' uses VAT-inclusive handling. Other modes leave those columns empty and add each row's VAT
	''' base to the running DebitVAT or CreditVAT totals shown in Label18 and Label19. Any failure
	''' is reported in a message box, and then no row is added.
	''' </summary>
	Private Sub ShowRecord(ByVal dvTempShow As DataView, ByVal nCount As Short, ByVal nWhatMode As Short, ByVal bUpdate As Boolean)
        Dim arrRows As New System.Collections.SortedList
        Dim bVATInclu As Boolean
        Dim dVATBase As Double
        Dim dValue As Double
        Dim dAmount As Double
        Dim dAmount2 As Double
        Dim sIX As Short
        Dim s_VATBase As String
        Dim sBuffer As String
        Dim dvRest As DataView = Nothing
        Dim dvDebit As DataView = dvTempShow
        Dim sSide As String
        Dim bSide As Boolean
        Dim nFormNo1 As Integer
        Dim dRest As Double
        Try
            sSide = ""
            dRest = 0
            bSide = False
            ' this is essential for old template values (without VAT-Base amount)
            With dvTempShow(nCount)
                If nWhatMode = 3 Then
                    dAmount = g_DataFunctions.GetValue(CStr(.Item("BkgAmountDebit").ToString), False)
                    dAmount2 = g_DataFunctions.GetValue(CStr(.Item("BkgAmountcredit").ToString), False)
                    dVATBase = g_DataFunctions.GetValue(CStr(.Item("BkgVATBase").ToString), False)
                    If nFormNo = 0 Then
                        nFormNo1 = nFormNo
                    Else
                        nFormNo1 = nFormNo
                    End If
                    ' A line with no debit or credit but with a VAT base takes its amount and side
                    ' from the template's first line. Side is "S" when that line's debit is
                    ' non-zero, otherwise "H". Its FC amount becomes the rest shown under "FC VAT".
                    If dAmount = 0 And dAmount2 = 0 And dVATBase <> 0 Then
                        dAmount = g_DataFunctions.GetValue(dvDebit(0).Item("BkgAmountDebit"), False)
                        bSide = (dAmount <> 0)
                        dRest = g_DataFunctions.GetValue(CStr(dvDebit(0).Item("BkgFCAmount").ToString), False)
                        If bSide Then sSide = "S" Else sSide = "H"
                    Else
                        ' A line with its own amount passes its FC amount on as the rest only when
                        ' it has a VAT base; otherwise the rest stays 0.
                        If dVATBase <> 0 Then
                            dRest = g_DataFunctions.GetValue(CStr(.Item("BkgFCAmount").ToString), False)
                        End If
                    End If
                End If
                arrRows.Add(0, Format(.Item("BkgAccount").ToString, "{0}")) ' Account
                arrRows.Add(1, Format(.Item("BkgText").ToString, "{0}")) ' Text
                If Not IsDBNull(Format(.Item("BkgVATCode").ToString, "{0}")) Then
                    bVATInclu = GetVATInclu(.Item("BkgVATCode").ToString)
                End If
                ' The debit side is chosen when the row's own debit is non-zero or when the side
                ' was borrowed from a first line that has a debit. For example, a row with debit
                ' 0, credit 0 and VAT base 15 under a first line with debit 100 takes this branch
                ' and gets side "S".
                If g_DataFunctions.GetValue(.Item("BkgAmountDebit").ToString, False) <> 0 Or bSide Then
                    If nWhatMode = 3 And bVATInclu Then
                        If F.Length(sSide) = 0 Then
                            ' In mode 3, dVATBase was read from this same row, so the result
                            ' equals the row's debit. For example, 107 − 7 + 7 gives 107.
                            dValue = g_DataFunctions.GetValue(CStr(.Item("BkgAmountDebit").ToString), False) - dVATBase + g_DataFunctions.GetValue(CStr(.Item("BkgVATBase").ToString), False)
                        Else
                            dValue = 0
                        End If
                    Else
                        ' These totals build up across calls, so showing the same template row
                        ' twice adds its base twice.
                        m_uvSBook.DebitVAT = m_uvSBook.DebitVAT + g_DataFunctions.GetValue(CStr(.Item("BkgVATBase").ToString), False)
                        Label18.Text = g_DataFunctionsDB.ReturnFormattedNum4(m_uvSBook.DebitVAT, globalvars.g_sCompanyCurrency)
                        dValue = g_DataFunctions.GetValue(CStr(.Item("BkgAmountDebit").ToString), False)
                    End If
                    arrRows.Add(2, g_DataFunctionsDB.ReturnFormattedNum4(dValue, globalvars.g_sCompanyCurrency)) ' Debit
                    arrRows.Add(3, g_DataFunctionsDB.ReturnFormattedNum4(0, globalvars.g_sCompanyCurrency)) ' Credit
                Else
                    ' For a borrowed side "H", this branch shows a credit of 0. Otherwise it shows
                    ' the row's own credit.
                    If nWhatMode = 3 And bVATInclu Then
                        If F.Length(sSide) > 0 Then
                            dValue = 0
                        Else
                            dValue = g_DataFunctions.GetValue(CStr(.Item("BkgAmountCredit").ToString), False) - dVATBase + g_DataFunctions.GetValue(CStr(.Item("BkgVATBase").ToString), False)
                        End If
                    Else
                        m_uvSBook.CreditVAT = m_uvSBook.CreditVAT + g_DataFunctions.GetValue(CStr(.Item("BkgVATBase").ToString), False)
                        Label19.Text = g_DataFunctionsDB.ReturnFormattedNum4(m_uvSBook.CreditVAT, globalvars.g_sCompanyCurrency)
                        dValue = g_DataFunctions.GetValue(CStr(.Item("BkgAmountCredit").ToString), False)
                    End If
                    arrRows.Add(2, g_DataFunctionsDB.ReturnFormattedNum4(0, globalvars.g_sCompanyCurrency)) ' Debit
                    arrRows.Add(3, g_DataFunctionsDB.ReturnFormattedNum4(dValue, globalvars.g_sCompanyCurrency)) ' Credit
                End If
                ' The three foreign-currency columns are filled only when the row has a currency
                ' code, and are left as empty strings otherwise.
                If F.Length(Format(.Item("BkgFCCode").ToString, "{0}")) > 0 Then
                    arrRows.Add(4, Format(.Item("BkgFCCode").ToString, "{0}"))
                    sBuffer = Format(.Item("BkgFCCode").ToString, "{0}")
                    ' FormatNumber fixes 4 decimals with no digit grouping, so 1234.5 becomes
                    ' "1234.5000".
                    arrRows.Add(5, FormatNumber(.Item("BkgExchRate"), 4, , , TriState.False)) 'Exch.rate
                    ' The FC amount is shown without its sign on the credit side and in mode 3.
                    ' Only a debit-side row outside mode 3 keeps a negative sign, so −50 shows as
                    ' 50 everywhere else.
                    If g_DataFunctions.GetValue(.Item("BkgAmountDebit").ToString, False) <> 0 Or bSide Then
                        If nWhatMode = 3 Then
                            If g_DataFunctions.GetValue(CStr(.Item("BkgFCAmount")), False) < 0 Then
                                arrRows.Add(6, g_DataFunctionsDB.ReturnFormattedNum4(.Item("BkgFCAmount") * -1, sBuffer)) ' FC Amount
                            Else
                                arrRows.Add(6, g_DataFunctionsDB.ReturnFormattedNum4(.Item("BkgFCAmount"), sBuffer)) ' FC Amount
                            End If
                        Else
                            arrRows.Add(6, g_DataFunctionsDB.ReturnFormattedNum4(.Item("BkgFCAmount"), sBuffer)) ' FC Amount
                        End If
                    Else
                        If g_DataFunctions.GetValue(CStr(.Item("BkgFCAmount")), False) < 0 Then
                            arrRows.Add(6, g_DataFunctionsDB.ReturnFormattedNum4(.Item("BkgFCAmount") * -1, sBuffer)) ' FC Amount
                        Else
                            arrRows.Add(6, g_DataFunctionsDB.ReturnFormattedNum4(.Item("BkgFCAmount"), sBuffer)) ' FC Amount
                        End If
                    End If
                Else
                    arrRows.Add(4, "")
                    arrRows.Add(5, "")
                    arrRows.Add(6, "")
                End If
                sBuffer = Format(.Item("BkgCC").ToString, "{0}") ' cc
                sBuffer = sBuffer & vbTab & Format(.Item("BkgCO").ToString, "{0}") ' co
                If nWhatMode = 3 Then
                    arrRows.Add(7, Format(.Item("BkgVATCode").ToString, "{0}")) ' VATCode
                    arrRows.Add(8, g_DataFunctionsDB.ReturnFormattedNum4(g_DataFunctions.GetValue(Format(.Item("BkgVATBase").ToString, "{0}"), False), globalvars.g_sCompanyCurrency)) ' VATBase
                    arrRows.Add(9, Format(.Item("BkgCC").ToString, "{0}")) ' Costcenter
                    arrRows.Add(10, Format(.Item("BkgCO").ToString, "{0}")) ' Costobject
                    ' The VAT account is looked up from the row's VAT code, not read from the
                    ' template.
                    arrRows.Add(11, GetVATAcct(Format(.Item("BkgVATCode").ToString, "{0}"))) ' VATAccount not allowed in imports
                    arrRows.Add(12, Format(.Item("BkgVATPercent").ToString, "{0}"))
                Else
                    arrRows.Add(7, "") ' VATCode
                    arrRows.Add(8, "") ' VATBase
                    arrRows.Add(9, Format(.Item("BkgCC").ToString, "{0}")) ' Costcenter
                    arrRows.Add(10, Format(.Item("BkgCO").ToString, "{0}")) ' Costobject
                    arrRows.Add(11, "") ' VATAccount
                    arrRows.Add(12, "") ' VAT-Percentage
                End If
                ' The side column stays empty except for a borrowed-side line. The FC VAT column
                ' shows the rest formatted in company currency, which is a formatted zero when
                ' none was found.
                arrRows.Add(13, sSide) ' Side
                arrRows.Add(14, g_DataFunctionsDB.ReturnFormattedNum4(dRest, globalvars.g_sCompanyCurrency))
                arrRows.Add(15, Format(.Item("Key").ToString, "{0}")) ' Key
                ' The sixteen values are passed by position, so keys 0 to 15 must follow the
                ' column order built in LoadGridNames. Each key may be added only once: a second
                ' Add with the same key throws, the exception is reported and no row is added.
                sIX = grd.Rows.Add(New String() {arrRows(0).ToString, arrRows(1).ToString, arrRows(2).ToString, arrRows(3).ToString, arrRows(4).ToString, arrRows(5).ToString, arrRows(6).ToString, arrRows(7).ToString, arrRows(8).ToString, arrRows(9).ToString, arrRows(10).ToString, arrRows(11).ToString, arrRows(12).ToString, arrRows(13).ToString, arrRows(14).ToString, arrRows(15).ToString})
                arrRows.Clear()
                ' A real row now exists, so the blank-row state that ClearGrid sets is dropped.
                bBlankRowPresent = False
            End With
        Catch ex As Exception
            ' Unlike the other methods here, errors in this method are shown to the user.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "")
        End Try
    End Sub

    ''' <summary>
    ''' Builds the names Label10 to Label16 from "Label1" and i. Each Tag is set to "0" and each
    ''' Text to that zero formatted in company currency. Grid rows are not touched; only these
    ''' labels and the blank-row flag change. If any name is missing from the form's own controls,
    ''' the loop stops there and the flag is left as it was.
    ''' </summary>
    Public Sub ClearGrid()
        Dim i As Short
        Try
            For i = 0 To 6
                CType(Controls("Label1" & i), Label).Tag = "0"
                CType(Controls("Label1" & i), Label).Text = g_DataFunctionsDB.ReturnFormattedNum4(CDbl(CType(Controls("Label1" & i), Label).Tag), globalvars.g_sCompanyCurrency)
            Next i
            bBlankRowPresent = True
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds the 16 column descriptions, at indexes 0 to 15, that match the keys ShowRecord fills.
    ''' Each entry has a header, a data field name, a width and left alignment.
    ''' </summary>
    Private Sub LoadGridNames()
        Try
            ' Starting from Nothing makes each call rebuild the list from a single element, so
            ' nothing from an earlier call survives.
            arrGrdCol = Nothing
            Dim l As Short = 0

            ' ReDim Preserve grows the array by one slot at each step and keeps the entries
            ' already set.
            ReDim Preserve arrGrdCol(l)
            arrGrdCol(l).ColumnName = "Account"
            arrGrdCol(l).ColumnDatafield = "Account"
            arrGrdCol(l).ColumnWidth = 80
            arrGrdCol(l).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
            l = l + 1
            ReDim Preserve arrGrdCol(l)
            arrGrdCol(l).ColumnName = "Bookingtext"
            arrGrdCol(l).ColumnDatafield = "BkgText"
            arrGrdCol(l).ColumnWidth = 150
            arrGrdCol(l).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
            l = l + 1
            ReDim Preserve arrGrdCol(l)
            arrGrdCol(l).ColumnName = "Debit Amt."
            arrGrdCol(l).ColumnDatafield = "BkgDebit"
            arrGrdCol(l).ColumnWidth = 100
            arrGrdCol(l).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
            l = l + 1
            ReDim Preserve arrGrdCol(l)
            arrGrdCol(l).ColumnName = "Credit Amt."
            arrGrdCol(l).ColumnDatafield = "BkgCredit"
            arrGrdCol(l).ColumnWidth = 100
            arrGrdCol(l).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
            l = l + 1
            ReDim Preserve arrGrdCol(l)
            arrGrdCol(l).ColumnName = "FC-Code"
            arrGrdCol(l).ColumnDatafield = "BkgFCCode"
            arrGrdCol(l).ColumnWidth = 50
            arrGrdCol(l).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
            l = l + 1
            ReDim Preserve arrGrdCol(l)
            arrGrdCol(l).ColumnName = "Exch. Rate"
            arrGrdCol(l).ColumnDatafield = "BkgExchRate"
            arrGrdCol(l).ColumnWidth = 100
            arrGrdCol(l).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
            l = l + 1
            ReDim Preserve arrGrdCol(l)
            arrGrdCol(l).ColumnName = "FC-Amount"
            arrGrdCol(l).ColumnDatafield = "BkgFCAmount"
            arrGrdCol(l).ColumnWidth = 80
            arrGrdCol(l).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
            l = l + 1
            ReDim Preserve arrGrdCol(l)
            arrGrdCol(l).ColumnName = "VAT-Code"
            arrGrdCol(l).ColumnDatafield = "BkgVATCode"
            arrGrdCol(l).ColumnWidth = 50
            arrGrdCol(l).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
            l = l + 1
            ReDim Preserve arrGrdCol(l)
            ' The header reads "VAT-Amount", but the column is bound to BkgVATBase, which
            ' ShowRecord writes at key 8.
            arrGrdCol(l).ColumnName = "VAT-Amount"
            arrGrdCol(l).ColumnDatafield = "BkgVATBase"
            arrGrdCol(l).ColumnWidth = 80
            arrGrdCol(l).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
            l = l + 1
            ReDim Preserve arrGrdCol(l)
            arrGrdCol(l).ColumnName = "Cost Center"
            arrGrdCol(l).ColumnDatafield = "BkgCC"
            arrGrdCol(l).ColumnWidth = 100
            arrGrdCol(l).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
            l = l + 1
            ReDim Preserve arrGrdCol(l)
            arrGrdCol(l).ColumnName = "Cost Object"
            arrGrdCol(l).ColumnDatafield = "BkgCO"
            arrGrdCol(l).ColumnWidth = 100
            arrGrdCol(l).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
            l = l + 1
            ReDim Preserve arrGrdCol(l)
            arrGrdCol(l).ColumnName = "VAT-Account"
            arrGrdCol(l).ColumnDatafield = "BkgVATAccount"
            arrGrdCol(l).ColumnWidth = 80
            arrGrdCol(l).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
            l = l + 1
            ReDim Preserve arrGrdCol(l)
            arrGrdCol(l).ColumnName = "VAT-Percent"
            arrGrdCol(l).ColumnDatafield = "BkgVATPercent"
            arrGrdCol(l).ColumnWidth = 80
            arrGrdCol(l).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
            l = l + 1
            ReDim Preserve arrGrdCol(l)
            arrGrdCol(l).ColumnName = "Side"
            arrGrdCol(l).ColumnDatafield = "Side"
            arrGrdCol(l).ColumnWidth = 80
            arrGrdCol(l).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
            l = l + 1
            ReDim Preserve arrGrdCol(l)
            ' This column receives the rest amount that ShowRecord writes at key 14.
            arrGrdCol(l).ColumnName = "FC VAT"
            arrGrdCol(l).ColumnDatafield = "FCVAT"
            arrGrdCol(l).ColumnWidth = 80
            arrGrdCol(l).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
            l = l + 1
            ReDim Preserve arrGrdCol(l)
            ' The key column is last, at index 15, matching the final value ShowRecord passes.
            arrGrdCol(l).ColumnName = "Key"
            arrGrdCol(l).ColumnDatafield = "Key"
            arrGrdCol(l).ColumnWidth = 80
            arrGrdCol(l).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
        Catch ex As Exception

        End Try
    End Sub

End Class
