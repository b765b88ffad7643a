' Loads the pick lists and combo boxes for a booking template line: accounts, account-category
' lists, VAT categories, standard texts, currencies and booking groups. It also keeps local
' amount, exchange rate and foreign-currency amount consistent with each other. ReadAccount stores
' the typed account's FC and VAT settings in the first or second account slot of form-level
' fields, and LoadTable later uses such FC codes to filter lst0, with bShownAll remembered between
' calls. GetExchRate fetches a rate into txt4 and then runs CalcForCurr(4), which derives
' whichever of the amount, rate and FC amount is missing and writes all three back. Option Compare
' Text makes the string comparisons here case-insensitive, such as the FC code match and the
' "True" test.
Option Compare Text

Imports System.Data.OleDb
Imports Microsoft.Office.Interop

Partial Public Class frmSingleBookingTemp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Looks up the account typed in txt0 in MLG001 and fills slot 1 when bBlankRowPresent is set,
    ''' otherwise slot 2. bVATFlag follows whichever account was read last. If the lookup leaves dv
    ''' as Nothing, the Count access throws, and the catch returns without changing any field.
    ''' </summary>
    Private Sub ReadAccount()
        Dim dv As DataView = Nothing
        Dim bRet As Boolean
        Dim rsCoA2 As DataRowView

        Try
            'with ADO
            bRet = FindADORecord(0, 1, dv, "MLG001", "Chanum", "::" & txt0.Text, "", False)
            If dv.Count > 0 Then
                rsCoA2 = dv.Item(0)
                If F.Length(txt0.Text) > 0 Then
                    If bBlankRowPresent Then 'STD
                        sAcctNum1 = txt0.Text
                        bAcctValid1 = True
                        ' ChaAllowFC is assigned straight to a Boolean. A value that cannot
                        ' convert throws here, after sAcctNum1 and bAcctValid1 are already set,
                        ' and the catch leaves the FC and VAT codes from the previous read.
                        bAcctAllowFC1 = rsCoA2.Item("ChaAllowFC")
                        sAcctFCCode1 = Trim(Format(rsCoA2.Item("ChaFCCode").ToString, "{0}"))
                        sAcctVATCode1 = Trim(Format(rsCoA2.Item("ChaVATCat").ToString, "{0}"))
                        If F.Length(sAcctVATCode1) > 0 Then
                            bVATFlag = True
                        Else
                            bVATFlag = False
                        End If
                    Else
                        sAcctNum2 = txt0.Text
                        bAcctValid2 = True
                        bAcctAllowFC2 = rsCoA2.Item("ChaAllowFC")
                        ' The second account inherits the first account's FC code when both allow
                        ' FC, the second has no code of its own and the first has one. For
                        ' example, slot 1 with "USD" and slot 2 with a blank code gives
                        ' sAcctFCCode2 = "USD". In every other case the second account's own code
                        ' is used.
                        If bAcctAllowFC1 And bAcctAllowFC2 And F.Length(Trim(Format(rsCoA2.Item("ChaFCCode").ToString, "{0}"))) = 0 And F.Length(sAcctFCCode1) > 0 Then
                            sAcctFCCode2 = sAcctFCCode1
                        Else
                            sAcctFCCode2 = Trim(Format(rsCoA2.Item("ChaFCCode").ToString, "{0}"))
                        End If
                        sAcctVATCode2 = Trim(Format(rsCoA2.Item("ChaVATCat").ToString, "{0}"))
                        If F.Length(sAcctVATCode2) > 0 Then
                            bVATFlag = True
                        Else
                            bVATFlag = False
                        End If
                    End If
                End If
                ' VAT fields are enabled only when the account has a VAT category and mnu1_0 is
                ' checked. GetINIOptions loads the checked state of mnu1_0 from the "Show Balance"
                ' key.
                If bVATFlag And mnu1_0.Checked Then
                    'wenn Documents "True" dann Enable
                    EnableVATFields(True)
                Else
                    EnableVATFields(False)
                End If
                rsCoA2 = Nothing
            End If
        Catch ex As Exception 'Err
            Return
        End Try


    End Sub

    ''' <summary>
    ''' Does nothing unless foreign-currency handling is on (bFCFlag). The rate is taken for the
    ''' booking group in cbo0, the transaction currency in cbo1, and the date from the calling
    ''' form's msk0. The rate goes into txt4, and the amounts are then recalculated as if the user
    ''' had edited the rate.
    ''' </summary>
    Private Sub GetExchRate()
        'CODE GETS EXCH. RATE AND AUTO_CALC. FC AMOUNT FOR POSTING
        Dim nYesNo As Short, sCurr As String, sTrxCurr As String, dDate As Date

        Try
            If Not globalVarsGL.bFCFlag Then Exit Sub

            If bUpdate Then
                Beep()
                ' In update mode the user must confirm first. A result of 7 is MsgBoxResult.No,
                ' which abandons the rate fetch and leaves txt4 untouched.
                nYesNo = MsgBox(g_Messages.ShowMessage(380), MsgBoxStyle.YesNo, "")
                If nYesNo = 7 Then Exit Sub
            End If

            sTrxCurr = Trim(cbo1.Text)
            sCurr = Format(cbo0.Text.ToString, "{0}")
            ' nFormNo selects which parent form supplies the posting date. A date text that cannot
            ' convert throws, and the catch returns before txt4 changes.
            If nFormNo = 0 Then
                dDate = Format(frmBookingTemplates.msk0.Text.ToString, "{0}")
            Else
                dDate = Format(frmRecurringDetails.msk0.Text.ToString, "{0}")
            End If

            txt4.Text = (g_DataFunctionsDB.ReturnExchRate(sCurr, sTrxCurr, dDate, CType(globalvars, ixleNia.innDatabase).g_sCompanyCurrency))

            CalcForCurr(4)

        Catch ex As Exception
            Return
        End Try
    End Sub

    ''' <summary>
    ''' Index names the field the user changed: 2 or 3 for the amount, 4 for the rate, 5 for the FC
    ''' amount. d1 is the amount, d3 the rate, d2 the currency unit, d4 the FC amount and dVAT the
    ''' VAT amount. The conversion used throughout is FC = amount / (rate / unit). For example,
    ''' d1=100, d3=150 and d2=100 give d4 = 100/1.5 = 66.67 when displayed.
    ''' </summary>
    Private Sub CalcForCurr(ByVal Index As Short)
        'CODE PERFORMS CALC. OF LOCAL & FC AMOUNT,EXCHANGE RATE AND FC VAT AS REQUIRED
        Dim d1 As Double, d2 As Double, d3 As Double, d4 As Double, d5 As Double, dVAT As Double
        Dim sCurr As String
        Dim nWhichField As Short

        Try
            ' txt2 and txt3 are kept mutually exclusive. Entering a nonzero value in one resets
            ' the other to zero, so only one amount field ever feeds the calculation.
            If g_DataFunctions.GetValue(Me.Controls("grp0").Controls("txt" & Index).Text, False) <> 0 And (Index = 2 Or Index = 3) Then
                If Index = 2 Then nWhichField = 3 Else nWhichField = 2
                If g_DataFunctions.GetValue(Me.Controls("grp0").Controls("txt" & nWhichField).Text, False) <> 0 Then
                    Me.Controls("grp0").Controls("txt" & nWhichField).Text = Format(0, "Standard")
                End If
            End If

            ' The amount comes from txt2 when it is nonzero, otherwise from txt3. The result is
            ' written back to that same field at the end.
            If g_DataFunctions.GetValue(txt2.Text, False) <> 0 Then nWhichField = 2 Else nWhichField = 3

            sCurr = Trim(cbo1.Text)

            d1 = g_DataFunctions.GetValue(Me.Controls("grp0").Controls("txt" & nWhichField).Text, False)
            d3 = g_DataFunctions.GetValue(txt4.Text, False)
            d2 = g_DataFunctionsDB.ReturnCurrencyUnit(sCurr)
            dVAT = g_DataFunctions.GetValue(txt6.Text, False)

            ' Both branches read txt5 the same way; nGetValue is only cleared here once it has
            ' been set to 1.
            If nGetValue = 1 Then
                d4 = g_DataFunctions.GetValue(txt5.Text, False)
                nGetValue = 0
            Else
                d4 = g_DataFunctions.GetValue(txt5.Text, False)
            End If

            Select Case Index
                Case 2, 3
                    ' When the amount is set but not all three values are, the FC amount is
                    ' derived from the rate, or the rate from an existing FC amount. When all
                    ' three are set, only the FC amount is recomputed, and only if it differs from
                    ' the rounded conversion of amount and rate.
                    If d1 <> 0 And Not (d1 <> 0 And d3 <> 0 And d4 <> 0) Then
                        If d3 <> 0 Then
                            d4 = d1 / (d3 / d2)
                        End If
                        If d4 <> 0 Then
                            d3 = d1 / (d4 / d2)
                        End If
                    Else
                        If d1 <> 0 Then
                            If d4 <> g_DataFunctions.GetRoundValA(d1 / (d3 / d2)) Then
                                d4 = d1 / (d3 / d2)
                            End If
                        End If
                    End If
                Case 4
                    ' A changed rate recomputes the amount from an existing FC amount, then the FC
                    ' amount from the amount. With all three set, the amount is kept and the FC
                    ' amount is recomputed instead. For example, d1=200, d3=2 and d2=1 give
                    ' d4=100.
                    If d3 <> 0 And Not (d1 <> 0 And d3 <> 0 And d4 <> 0) Then
                        If d4 <> 0 Then
                            d1 = d4 * (d3 / d2)
                        End If
                        If d1 <> 0 Then
                            d4 = d1 / (d3 / d2)
                        End If
                    Else
                        If d3 <> 0 Then
                            If d4 <> g_DataFunctions.GetRoundValA(d1 / (d3 / d2)) Then
                                d4 = d1 / (d3 / d2)
                            End If
                        End If
                    End If
                Case 5
                    ' A changed FC amount derives the amount from the rate, then recomputes the
                    ' rate from amount and FC amount. With all three set, the amount is kept and
                    ' the rate is recomputed when it differs from its four-decimal form. For
                    ' example, d1=100, d4=80 and d2=1 give d3=1.25.
                    If d4 <> 0 And Not (d1 <> 0 And d3 <> 0 And d4 <> 0) Then
                        If d3 <> 0 Then
                            d1 = d4 * (d3 / d2)
                        End If
                        If d1 <> 0 Then
                            d3 = d1 / (d4 / d2)
                        End If
                    Else
                        If d4 <> 0 Then
                            If d3 <> F.GVal(Format(d1 / (d4 / d2), "#,##0.0000")) Then
                                d3 = d1 / (d4 / d2)
                            End If
                        End If
                    End If
            End Select

            ' Both branches reduce to the same rule: the FC VAT is computed only when both the VAT
            ' amount and the rate are nonzero. Otherwise d5 stays 0. The result is rounded for the
            ' transaction currency into m_dVATFC.
            If dVAT <> 0 And Not (dVAT <> 0 And d3 <> 0) Then
                If d3 <> 0 Then
                    d5 = dVAT / (d3 / d2)
                End If
            Else
                If dVAT <> 0 Then
                    d5 = dVAT / (d3 / d2)
                End If
            End If

            m_dVATFC = g_DataFunctionsDB.ReturnRoundedNum((d5), sCurr)

            'Set return values
            Me.Controls("grp0").Controls("txt" & nWhichField).Text = Format(d1, "Standard")
            ' The rate is always shown with four decimals, which matches the precision that the
            ' Case 5 comparison rebuilds.
            txt4.Text = Format(d3, "#,##0.0000")
            txt5.Text = Format(d4, "Standard")
        Catch ex As Exception
            Return
        End Try

    End Sub

    ''' <summary>
    ''' Fills lst4 (nWhatList 4) or lst5 (nWhatList 5) with "Code&lt;Tab&gt;Description" rows for
    ''' account category nWhatType. Any other nWhatList runs the query but clears and fills no list.
    ''' Returns False if the query or anything outside the per-row guards throws, and True
    ''' otherwise, even when no rows come back.
    ''' </summary>
    Private Function LoadListTable(ByVal nWhatList As Short, ByVal nWhatType As Short) As Boolean
        'datalist for docType = 58
        Dim dv1 As DataView = Nothing, rsCoA As DataRowView
        Dim bDeactivated As Boolean, bAllowFC As Boolean, sTmp As String, I As Integer, stSQL As String

        Try
            bDeactivated = False
            stSQL = CreateChartofAccounts(nWhatType)

            dv1 = BLLDF.ExecuteDataTable(1, stSQL).DefaultView

            If nWhatList = 4 Then
                lst4.Items.Clear()
            ElseIf nWhatList = 5 Then
                lst5.Items.Clear()
            End If

            If dv1.Count > 0 Then
                For I = 0 To dv1.Count - 1
                    rsCoA = dv1.Item(I)
                    Try
                        ' A missing or unreadable Deactivate or Allow FC column counts as False,
                        ' so one odd row does not stop the whole list from loading.
                        bDeactivated = g_DataFunctions.GetBoolean(rsCoA.Item("Deactivate").ToString)
                    Catch ex As Exception
                        bDeactivated = False
                    End Try
                    If Not bDeactivated Then
                        Try
                            bAllowFC = g_DataFunctions.GetBoolean(rsCoA.Item("Allow FC").ToString)
                        Catch ex As Exception
                            bAllowFC = False
                        End Try
                        If bAllowFC Then
                            ' Accounts that allow foreign currency are left out of the list
                            ' entirely when bFinancialLite is set. All other active accounts are
                            ' always listed.
                            If Not globalvars.bFinancialLite Then
                                sTmp = Format(rsCoA.Item("Code").ToString, "{0}") + Chr(9) & Format(rsCoA.Item("Description").ToString, "{0}")

                                If nWhatList = 4 Then
                                    lst4.Items.Add(sTmp)
                                ElseIf nWhatList = 5 Then
                                    lst5.Items.Add(sTmp)
                                End If
                            End If
                        Else
                            sTmp = Format(rsCoA.Item("Code").ToString, "{0}") + Chr(9) & Format(rsCoA.Item("Description").ToString, "{0}")

                            If nWhatList = 4 Then
                                lst4.Items.Add(sTmp)
                            ElseIf nWhatList = 5 Then
                                lst5.Items.Add(sTmp)
                            End If
                        End If
                    End If

                    rsCoA = Nothing
                Next I

            End If

            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Builds the chart-of-accounts query on dv_sTable with Category taken from lNr, Kind fixed at
    ''' 4 and a Locked&lt;&gt;0 filter, sorted by Code. If building the string throws, the partial
    ''' text or Nothing is returned, and the caller's ExecuteDataTable then fails inside its own
    ''' catch.
    ''' </summary>
    Private Function CreateChartofAccounts(ByVal lNr As Short) As String
        'nr = 10 NOM or CUS
        'nr = 20 SUP or CRE
        'nr = 30 TAX
        'nr = 40 BNK = 3-7 or in variant in future 34 BNK
        Dim stSQL As String = Nothing
        Dim lCat As Short, lKind As Short, lLock As Short

        Try
            lCat = CShort(Trim(CStr(lNr)))
            lKind = 4
            lLock = 0

            stSQL = "SELECT * "
            stSQL = stSQL & "FROM [" & dv_sTable & "] "
            stSQL = stSQL & "WHERE ([" & dv_sTable & "].[Category]=" & F.GVal(CStr(lCat)) & ") And "
            stSQL = stSQL & "([" & dv_sTable & "].[Kind]=" & F.GVal(CStr(lKind)) & ") And "
            stSQL = stSQL & "([" & dv_sTable & "].[Locked]<>" & F.GVal(CStr(lLock)) & ") "
            stSQL = stSQL & "ORDER BY [" & dv_sTable & "].[Code] "

        Catch ex As Exception
        End Try
        Return stSQL
    End Function

    ''' <summary>
    ''' Lists every currency after a blank first entry, then preselects the company currency. If the
    ''' lookup yields nothing usable, the catch returns before that preselection.
    ''' </summary>
    Private Sub LoadcboTable1()
        'loading table 1 created from 2-Base tables
        Dim dv1 As DataView = Nothing
        Dim i As Integer, sTmp As String, bRet As Boolean

        Try
            cbo1.Items.Clear()
            cbo1.Items.Add("")

            bRet = FindADORecord(0, 0, dv1, "Currencies", "", "", "", False)
            If dv1.Count > 0 Then
                For i = 0 To dv1.Count - 1
                    Dim rsCoA As DataRowView = dv1.Item(i)
                    sTmp = Format(rsCoA.Item("Currency").ToString, "{0}")
                    cbo1.Items.Add(sTmp)
                    rsCoA = Nothing
                Next i
            End If

            cbo1.Text = CType(globalvars, ixleNia.innDatabase).g_sCompanyCurrency
        Catch ex As Exception
            Return
        End Try
    End Sub

    ''' <summary>
    ''' Lists booking group codes after a blank first entry. Because the blank entry is always
    ''' present once rows load, the previous selection is restored from cbo0.Tag. When no groups are
    ''' found, neither the Tag nor an index is applied.
    ''' </summary>
    Private Sub LoadcboTable0()
        'loading table 1 created from 2-Base tables
        Dim dv1 As DataView = Nothing
        Dim i As Integer, sTmp As String, bRet As Boolean

        Try
            cbo0.Items.Clear()
            cbo0.Items.Add("")

            bRet = FindADORecord(0, 1, dv1, "BookingGroups", "", "", "", False)
            If dv1.Count > 0 Then
                For i = 0 To dv1.Count - 1
                    Dim rsCoA As DataRowView = dv1.Item(i)
                    sTmp = Format(rsCoA.Item("GroupCode").ToString, "{0}")
                    cbo0.Items.Add(sTmp)
                    rsCoA = Nothing
                Next i
                If cbo0.Items.Count > 0 Then
                    cbo0.Text = cbo0.Tag
                Else
                    cbo0.SelectedIndex = 0
                End If
            End If
        Catch ex As Exception
            Return
        End Try
    End Sub

    ''' <summary>
    ''' Picks the reference date for VAT texts: today, clamped into the current fiscal calendar when
    ''' g_nActYearCurrent is nonzero, otherwise into the previous one. For example, if that calendar
    ''' ended before today, its end date is used.
    ''' </summary>
    Private Sub LoadVATCode()
        'loading table 2 created from Lookup tables
        Dim dt As Date, dt2 As Date, sTmp As String, dv1 As DataView = Nothing, i As Integer, bRet As Boolean

        Try
            dt = Date.Today

            If globalVarsGL.g_nActYearCurrent Then
                If globalVarsGL.g_dActCalEnd < dt Then
                    dt = globalVarsGL.g_dActCalEnd
                Else
                    If globalVarsGL.g_dActCalStart > dt Then dt = globalVarsGL.g_dActCalStart
                End If
            Else
                If globalVarsGL.g_dPrevCalEnd < dt Then
                    dt = globalVarsGL.g_dPrevCalEnd
                Else
                    If globalVarsGL.g_dPrevCalStart > dt Then dt = globalVarsGL.g_dPrevCalStart
                End If
            End If

            lst3.Items.Clear()

            'Load other VATFields
            bRet = FindADORecord(0, 1, dv1, "MLG004", "", "", "", False)
            If dv1.Count > 0 Then
                For i = 0 To dv1.Count - 1
                    Dim rsCoA As DataRowView = dv1.Item(i)
                    sTmp = Format(rsCoA.Item("Vattext").ToString, "{0}")
                    ' VattextB replaces Vattext once Vatdate2 is on or before the reference date.
                    ' Rows without a valid Vatdate2 always show Vattext. Each entry is
                    ' "VATCat<Tab>text".
                    If IsDate(rsCoA.Item("Vatdate2")) Then
                        dt2 = rsCoA.Item("Vatdate2")
                        If dt2 <= dt Then sTmp = Format(rsCoA.Item("VattextB").ToString, "{0}")
                    End If
                    Dim sCode As String = Format(rsCoA.Item("VATCat").ToString, "{0}")
                    sCode = sCode & Chr(9) & sTmp
                    lst3.Items.Add(sCode)
                    rsCoA = Nothing
                Next i
            End If
        Catch ex As Exception
            Return
        End Try
    End Sub

    ''' <summary>
    ''' Fills lst1 with every StandardText description, in the order the lookup returns them.
    ''' </summary>
    Private Sub LoadStandardText()
        'loading table 2 created from Lookup tables
        Dim sTmp As String, rsCoA As DataView = Nothing, i As Integer, bRet As Boolean

        Try
            lst1.Items.Clear()

            bRet = FindADORecord(0, 1, rsCoA, "StandardText", "", "", "", False)
            If rsCoA.Count > 0 Then
                For i = 0 To rsCoA.Count - 1
                    Dim rs2 As DataRowView = rsCoA.Item(i)
                    sTmp = Format(rs2.Item("Description").ToString, "{0}")
                    lst1.Items.Add(sTmp)
                    rs2 = Nothing
                Next i
            End If

        Catch ex As Exception
            Return
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds lst0 with active accounts whose FC code suits sFCCode and bAllowFC. An empty code
    ''' with bAllowFC set means show everything. A second such call in a row returns at once because
    ''' the full list is already shown, and any other call clears bShownAll.
    ''' </summary>
    Private Sub LoadTable(ByVal bAllowFC As Boolean, ByVal sFCCode As String)
        'loading table 0 created from 1-Base tables
        Dim rs As DataRowView, bDeactivated As Boolean, bAllowFC2 As Boolean
        Dim sTmp As String, sFCCode2 As String, dv1 As DataView = Nothing, i As Integer, bRet As Boolean

        bDeactivated = False

        Try
            If F.Length(sFCCode) = 0 And bAllowFC Then
                If bShownAll Then Exit Sub
                bShownAll = True
            Else
                bShownAll = False
            End If
            lst0.Items.Clear()

            bRet = FindADORecord(0, 1, dv1, "MLG001", "", "", "Chanum ASC", False)
            If dv1.Count > 0 Then
                For i = 0 To dv1.Count - 1
                    rs = dv1.Item(i)
                    Try
                        bDeactivated = g_DataFunctions.GetBoolean(rs.Item("Deactivate").ToString)
                    Catch ex As Exception
                        bDeactivated = False
                    End Try
                    If Not bDeactivated Then
                        ' ChaAllowFC is read without the try used for Deactivate. A value that
                        ' cannot convert ends the load in the outer catch, with lst0 partly filled
                        ' and its visibility unchanged.
                        bAllowFC2 = rs.Item("ChaAllowFC")
                        If bAllowFC2 Then
                            If Not globalvars.bFinancialLite Then
                                sFCCode2 = Format(rs.Item("ChaFCCode").ToString, "{0}")
                                ' A row is listed if all are shown, or neither side has a code, or
                                ' only the filter has a code and the row allows FC, or only the
                                ' row has a code and bAllowFC is set, or both codes match. For
                                ' example, a filter of "USD" shows "USD" rows and blank-coded FC
                                ' rows, but hides "EUR" rows.
                                If bShownAll Or (F.Length(sFCCode) = 0 And F.Length(sFCCode2) = 0) Or (F.Length(sFCCode) > 0 And F.Length(sFCCode2) = 0 And (bAllowFC2)) Or (F.Length(sFCCode2) > 0 And F.Length(sFCCode) = 0 And (bAllowFC)) Or (F.Length(sFCCode) > 0 And F.Length(sFCCode2) > 0 And sFCCode = sFCCode2) Then
                                    sTmp = Format(rs.Item("Chanum").ToString, "{0}")
                                    sTmp = sTmp & Chr(9) & Format(rs.Item("Chatext").ToString, "{0}")
                                    lst0.Items.Add(sTmp)
                                End If
                            End If
                        Else
                            sFCCode2 = Format(rs.Item("ChaFCCode").ToString, "{0}")
                            ' The same rule applies to non-FC accounts. Here bAllowFC2 is False,
                            ' so a blank-coded row is hidden whenever the filter has a code.
                            If bShownAll Or (F.Length(sFCCode) = 0 And F.Length(sFCCode2) = 0) Or (F.Length(sFCCode) > 0 And F.Length(sFCCode2) = 0 And (bAllowFC2)) Or (F.Length(sFCCode2) > 0 And F.Length(sFCCode) = 0 And (bAllowFC)) Or (F.Length(sFCCode) > 0 And F.Length(sFCCode2) > 0 And sFCCode = sFCCode2) Then
                                sTmp = Format(rs.Item("Chanum").ToString, "{0}")
                                sTmp = sTmp & Chr(9) & Format(rs.Item("Chatext").ToString, "{0}")
                                lst0.Items.Add(sTmp)
                            End If
                        End If
                    End If
                    rs = Nothing
                Next i
            End If

            lst0.Visible = True
        Catch ex As Exception
            Return
        End Try
    End Sub

    ''' <summary>
    ''' Reads the "Recording Options1" section only when its "Present" key is non-empty; otherwise
    ''' both menu items keep their current state. Each key checks its menu item when it equals
    ''' "True", compared case-insensitively, and unchecks it for any other value, including a
    ''' missing key.
    ''' </summary>
    Private Sub GetINIOptions()
        'CODE GETS VARIOUS CONFIG. OPTIONS FROM CYMERIX.INI USED IN POSTING
        'ie. AUTO BALANCE,DON'T CANCEL SCREEN
        Dim nField As Short, bPresent As Boolean, sField As String, stValue As String
        Dim sSection As String

        Try
            sSection = "Recording Options1"
            stValue = profile.ReadProfileString(sSection, "Present", "")
            bPresent = F.Length(stValue) <> 0
            If bPresent Then
                For nField = 0 To 1
                    Select Case nField
                        Case 0
                            sField = "Show Balance"
                        Case 1
                            sField = "Don't Cancel"
                    End Select
                    stValue = profile.ReadProfileString(sSection, sField, "")
                    If stValue = "True" Then
                        If nField = 0 Then
                            mnu1_0.Checked = True
                        Else
                            mnu1_1.Checked = True
                        End If
                    Else
                        If nField = 0 Then
                            mnu1_0.Checked = False
                        Else
                            mnu1_1.Checked = False
                        End If
                    End If
                Next nField
            End If
        Catch ex As Exception
            Return
        End Try
    End Sub

    ''' <summary>
    ''' On a click with nothing selected, selects the whole text once. While bSelect is True, clicks
    ''' leave the selection alone.
    ''' </summary>
    Private Sub txt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt0.Click, txt1.Click, txt5.Click, txt4.Click, txt3.Click, txt8.Click, txt2.Click, txt9.Click, txt7.Click, txt6.Click
        'mit Text selektieren
        Dim txt As TextBox = sender, stTmp As String

        Try
            If Not bSelect Then
                stTmp = txt.SelectedText
                If stTmp.Trim.Length = 0 Then
                    txt.SelectAll()
                    bSelect = True
                End If
            End If
        Catch ex As Exception
            Return
        End Try
    End Sub

    ''' <summary>
    ''' i is taken from the control's name via F.GVal and chooses which list is shown beside the
    ''' field. 0 shows lst0, 1 shows lst1, 8 shows lst4, 9 shows lst5 and 7 shows lst3. Other
    ''' numbers leave visibility unchanged. ShowInlistBox(i) runs for every number.
    ''' </summary>
    Private Sub txt_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt0.GotFocus, txt1.GotFocus, txt5.GotFocus, txt4.GotFocus, txt3.GotFocus, txt8.GotFocus, txt2.GotFocus, txt9.GotFocus, txt7.GotFocus, txt6.GotFocus
        Dim i As Short

        Try
            i = F.GVal(sender.name)
            Try
                ' SelectAll is wrapped separately so a sender that is not a TextBox still gets its
                ' list shown.
                CType(sender, TextBox).SelectAll()
            Catch ex As Exception
            End Try

            Select Case i
                Case 0
                    lst0.Visible = True
                    lst1.Visible = False
                    lst3.Visible = False
                    lst4.Visible = False
                    lst5.Visible = False
                    ' Tag "0" marks lst0 as opened from the account field.
                    lst0.Tag = "0"

                Case 1
                    lst0.Visible = False
                    lst1.Visible = True
                    lst3.Visible = False
                    lst4.Visible = False
                    lst5.Visible = False

                Case 8
                    lst0.Visible = False
                    lst1.Visible = False
                    lst3.Visible = False
                    lst4.Visible = True
                    lst5.Visible = False

                Case 9
                    lst0.Visible = False
                    lst1.Visible = False
                    lst3.Visible = False
                    lst4.Visible = False
                    lst5.Visible = True

                Case 4, 5, 7
                    ' An empty rate or FC amount field (4 or 5) is refilled with GetValue's result
                    ' for the empty text. The VAT code field (7) is left empty.
                    If F.Length(CType(Me.Controls("grp0").Controls("txt" & i), TextBox).Text) = 0 Then
                        If i <> 7 Then CType(Me.Controls("grp0").Controls("txt" & i), TextBox).Text = g_DataFunctions.GetValue(CType(Me.Controls("grp0").Controls("txt" & i), TextBox).Text, False)
                    End If

                    If cbo1.Visible And F.Length(cbo1.Text) <= 0 And cbo1.Enabled Then
                    End If

                    If i = 7 Then
                        lst0.Visible = False
                        lst1.Visible = False
                        lst3.Visible = True
                        lst4.Visible = False
                        lst5.Visible = False
                    End If

            End Select
            ShowInlistBox(i)

        Catch ex As Exception
            Return
        End Try
    End Sub

End Class
