' Loads the lookup lists, combo boxes and saved menu options of the single-booking form, and keeps
' the amount, exchange rate and foreign-currency amount in step. ReadAccount copies the chosen
' account's currency and VAT settings into one of two account slots. LoadTable uses an FC code and
' flag to decide which active accounts appear in lst0. GetExchRate fetches a rate into txt4 and
' hands over to CalcForCurr, which derives whichever of the three values is missing and writes
' them back. Focus events on the text boxes pick which list is visible, and ShowInlistBox then
' selects the entry matching the typed text.
Option Compare Text
Option Strict Off
Option Explicit On

Partial Public Class frmSingleBooking
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Looks up the account typed in txt0 in MLG001 by Chanum. It copies that account's
    ''' foreign-currency and VAT settings into the first slot while bBlankRowPresent is True, and
    ''' into the second slot otherwise. bVATFlag reflects only the account read last. If no row
    ''' matches, no slot changes and the VAT fields keep their state, and any exception ends the
    ''' method silently.
    ''' </summary>
    Private Sub ReadAccount()

        Dim myView As DataView = Nothing
        Dim bFindOK As Boolean
        Dim myRow As DataRowView

        Try

            ' The search value is txt0's text with "::" put in front of it, and only the first
            ' matching row is used.
            bFindOK = modSFunctions.FindADORecord(DBAccess.eCompany_Specific,
                                                  DBAccess.eSystem_Database, myView, "MLG001",
                                                  "Chanum", "::" & txt0.Text, "", False)
            If (myView.Count > 0) Then

                myRow = myView.Item(0)
                ' With an empty txt0 the slots are left as they are, but the VAT fields are still
                ' switched below using the current bVATFlag.
                If F.Length(txt0.Text) > 0 Then
                    If bBlankRowPresent Then
                        sAcctNum1 = txt0.Text
                        bAcctValid1 = True
                        ' CBool raises an exception on a null ChaAllowFC, which sends control to
                        ' the Catch before any VAT field changes.
                        bAcctAllowFC1 = CBool(myRow("ChaAllowFC"))
                        sAcctFCCode1 = Trim(Format(myRow("ChaFCCode").ToString, "{0}"))
                        sAcctVATCode1 = Trim(Format(myRow("ChaVATCat").ToString, "{0}"))
                        ' An account with any VAT category sets bVATFlag and a blank category
                        ' clears it, whatever the other slot's account holds.
                        If F.Length(sAcctVATCode1) > 0 Then
                            bVATFlag = True
                        Else
                            bVATFlag = False
                        End If
                    Else
                        sAcctNum2 = txt0.Text
                        bAcctValid2 = True
                        bAcctAllowFC2 = CBool(myRow("ChaAllowFC"))
                        ' The second account inherits the first account's currency code only when
                        ' both accept foreign currency and the chart holds no code for the second.
                        ' This keeps both sides of a foreign-currency booking in one currency.
                        If bAcctAllowFC1 And bAcctAllowFC2 And (F.Length(Trim(Format(myRow("ChaFCCode").ToString, "{0}"))) = 0) And (F.Length(sAcctFCCode1) > 0) Then
                            sAcctFCCode2 = sAcctFCCode1
                        Else
                            sAcctFCCode2 = Trim(Format(myRow("ChaFCCode").ToString, "{0}"))
                        End If
                        sAcctVATCode2 = Trim(Format(myRow("ChaVATCat").ToString, "{0}"))
                        If F.Length(sAcctVATCode2) > 0 Then
                            bVATFlag = True
                        Else
                            bVATFlag = False
                        End If
                    End If
                End If
                ' VAT entry is offered only when the account has a VAT category and mnu1_0 is
                ' checked; GetINIOptions sets mnu1_0 from the "Show Balance" key.
                If bVATFlag And mnu1_0.Checked Then
                    EnableVATFields(True)
                Else
                    EnableVATFields(False)
                End If
                myRow = Nothing
            End If

        Catch exc As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Fetches the exchange rate for the currency pair on the booking date into txt4, then
    ''' recalculates the amounts as if the rate had been edited.
    ''' </summary>
    Private Sub GetExchRate()

        Dim datNow As Date
        Dim nRet As Short
        Dim sFCCurrency As String
        Dim sCurrency As String


        Try
            ' Nothing happens unless globalVarsGL.bFCFlag is set.
            If Not globalVarsGL.bFCFlag Then Exit Sub

            ' While bUpdate is set the user must confirm first, and a No answer (MsgBox returns 7)
            ' keeps the old rate and amounts.
            If bUpdate Then
                Beep()
                nRet = MsgBox(g_Messages.ShowMessage(380), MsgBoxStyle.YesNo, "")
                If nRet = 7 Then
                    Exit Sub
                End If
            End If

            ' cbo0's text is passed as the first currency and cbo1's as the second, together with
            ' the company currency.
            sCurrency = Trim(cbo1.Text)
            sFCCurrency = Format(cbo0.Text.ToString, "{0}")
            ' The rate date comes from msk0 on frmRecording; if that text cannot be turned into a
            ' Date, the Catch ends the method before txt4 changes.
            datNow = Format(My.Forms.frmRecording.msk0.Text.ToString, "{0}")

            ' Passing Index 4 afterwards tells CalcForCurr the rate changed, so it derives the
            ' missing amount from the new rate.
            txt4.Text = g_DataFunctionsDB.ReturnExchRate((sFCCurrency), _
                                                    (sCurrency), datNow, CType(globalvars, ixleNia.innDatabase).g_sCompanyCurrency)
            'CALC FC AMOUNT WITH NEW EXCHANGE RATE
            CalcForCurr(4)
        Catch exc As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Keeps the amount (txt2 or txt3), the exchange rate (txt4) and the FC amount (txt5)
    ''' consistent after the field named by Index changes, and puts the VAT amount in foreign
    ''' currency, rounded, into m_dVATFC. Rates are quoted per nUnit units of cbo1's currency, so
    ''' every conversion divides the rate by nUnit first.
    ''' </summary>
    Private Sub CalcForCurr(ByVal Index As Short)

        Dim nWhich As Short
        Dim nUnit As Double
        Dim sCurrency As String
        Dim nAmountHC As Double
        Dim nExchRate As Double
        Dim nAmountFC As Double
        Dim nAmountVATFC As Double
        Dim dVATFC As Double

        Try
            ' txt2 and txt3 exclude each other: a nonzero entry in one of them zeroes the other,
            ' so at most one of them holds an amount.
            If g_DataFunctions.GetValue(Me.Controls("grp0").Controls("txt" & CStr(Index)).Text, False) <> 0 And (Index = 2 Or Index = 3) Then
                'TEST IF AMOUNT IS INSERTED IN THE OPPOSING AMOUNT FIELD
                If Index = 2 Then
                    nWhich = 3
                Else
                    nWhich = 2
                End If
                If g_DataFunctions.GetValue(Me.Controls("grp0").Controls("txt" & CStr(nWhich)).Text, False) <> 0 Then
                    Me.Controls("grp0").Controls("txt" & CStr(nWhich)).Text = Format(0, "Standard")
                End If
            End If

            ' nWhich names the amount field used below: txt2 when it is nonzero, otherwise txt3.
            ' The result is written back to that same field.
            If g_DataFunctions.GetValue(txt2.Text, False) <> 0 Then
                nWhich = 2
            Else
                nWhich = 3
            End If

            sCurrency = Trim(cbo1.Text)
            nAmountHC = g_DataFunctions.GetValue(Me.Controls("grp0").Controls("txt" & CStr(nWhich)).Text, False)
            nExchRate = g_DataFunctions.GetValue(txt4.Text, False)
            ' With a unit of 100 and a rate of 150.0000, one unit of amount is 1.5, so an amount
            ' of 300 gives 200 in txt5.
            nUnit = g_DataFunctionsDB.ReturnCurrencyUnit((sCurrency))
            nAmountVATFC = g_DataFunctions.GetValue(txt6.Text, False)
            ' A pending nGetValue of 1 is consumed here and reset to 0, and the FC amount is read
            ' from txt5 in both branches.
            If (nGetValue = 1) Then
                nAmountFC = g_DataFunctions.GetValue(txt5.Text, False)
                nGetValue = 0
            Else
                nAmountFC = g_DataFunctions.GetValue(txt5.Text, False)
            End If


            Select Case Index
                Case 2, 3 ' -- Change amount
                    ' When the amount is nonzero and the rate or FC amount is still zero, the
                    ' missing value is derived. An amount of 100 at rate 2 and unit 1 gives FC 50,
                    ' and the rate is then recomputed from the pair as 2. When all three are set,
                    ' the FC amount is replaced only if it differs from the rounded quotient. A
                    ' zero amount leaves everything as read.
                    If nAmountHC <> 0 And Not (nAmountHC <> 0 And nExchRate <> 0 And nAmountFC <> 0) Then
                        If nExchRate <> 0 Then
                            nAmountFC = nAmountHC / (nExchRate / nUnit)
                        End If
                        If nAmountFC <> 0 Then
                            nExchRate = nAmountHC / (nAmountFC / nUnit)
                        End If
                    Else
                        If nAmountHC <> 0 Then
                            If nAmountFC <> g_DataFunctions.GetRoundValA(nAmountHC / (nExchRate / nUnit)) Then
                                nAmountFC = nAmountHC / (nExchRate / nUnit)
                            End If
                        End If
                    End If
                Case 4 ' -- amount (FC) or changed rate (4)
                    ' For a rate change with one amount missing, FC 50 at rate 2 and unit 1 gives
                    ' an amount of 100. An existing amount with no FC gives FC = amount / (rate /
                    ' unit). With all three present, the rate and amount are kept and only the FC
                    ' amount is recomputed from them.
                    If nExchRate <> 0 And Not (nAmountHC <> 0 And nExchRate <> 0 And nAmountFC <> 0) Then
                        If nAmountFC <> 0 Then
                            nAmountHC = (nAmountFC * (nExchRate / nUnit))
                        End If
                        If nAmountHC <> 0 Then
                            nAmountFC = nAmountHC / (nExchRate / nUnit)
                        End If
                    Else
                        If nExchRate <> 0 Then
                            If nAmountFC <> g_DataFunctions.GetRoundValA(nAmountHC / (nExchRate / nUnit)) Then
                                nAmountFC = nAmountHC / (nExchRate / nUnit)
                            End If
                        End If
                    End If
                Case 5 ' -- changed amount (FC)
                    ' For an FC change with the rate or amount missing, FC 50 at rate 2 gives an
                    ' amount of 100. With an amount but no rate, the rate becomes amount / (FC /
                    ' unit), so 100 and 50 give 2.0000. With all three present, the amount is kept
                    ' and the rate is rewritten unless it already equals the quotient formatted to
                    ' four decimals.
                    If nAmountFC <> 0 And Not (nAmountHC <> 0 And nExchRate <> 0 And nAmountFC <> 0) Then
                        If nExchRate <> 0 Then
                            nAmountHC = (nAmountFC * (nExchRate / nUnit))
                        End If
                        If nAmountHC <> 0 Then
                            nExchRate = nAmountHC / (nAmountFC / nUnit)
                        End If
                    Else
                        If nAmountFC <> 0 Then
                            If nExchRate <> CDbl(F.GVal(Format(nAmountHC / (nAmountFC / nUnit), "#,##0.0000"))) Then
                                nExchRate = nAmountHC / (nAmountFC / nUnit)
                            End If
                        End If
                    End If
            End Select
            ' -- if exchange rate not = 0 calculation VAT FC
            If nAmountVATFC <> 0 And Not (nAmountVATFC <> 0 And nExchRate <> 0) Then
                If nExchRate <> 0 Then
                    dVATFC = (nAmountVATFC / (nExchRate / nUnit))
                End If
            Else
                If (nAmountVATFC <> 0) Then
                    ' A VAT amount of 20 from txt6 at rate 2 and unit 1 gives 10, which is then
                    ' rounded for cbo1's currency. A zero VAT amount leaves dVATFC at 0.
                    dVATFC = nAmountVATFC / (nExchRate / nUnit)
                End If
            End If

            'round the VAT FC amount
            m_dVATFC = g_DataFunctionsDB.ReturnRoundedNum(dVATFC, sCurrency)

            ' -- show fields
            Me.Controls("grp0").Controls("txt" & CStr(nWhich)).Text = Format(nAmountHC, "Standard")
            ' The rate is shown with four decimals and the amounts in Standard format. txt4 and
            ' txt5 are overwritten even when nothing was derived.
            txt4.Text = Format(nExchRate, "#,##0.0000")
            txt5.Text = Format(nAmountFC, "Standard")

        Catch exc As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Fills lst4 (nWhatList 4) or lst5 (nWhatList 5) with tab-separated Code and Description pairs
    ''' from chart rows of category nWhatType, in Code order. Rows whose Deactivate value reads as
    ''' True are left out. Any other nWhatList still runs the query but changes no list.
    ''' </summary>
    Private Function LoadListTable(ByVal nWhatList As Short, ByVal nWhatType As Short) As Boolean

        Dim dt As System.Data.DataTable
        Dim myView As DataView = Nothing
        Dim sMySQL As String
        Dim sText As String
        Dim nDeactivate As Boolean = False
        Dim nRow As Integer

        Try
            sMySQL = CreateChartofAccounts(nWhatType)
            dt = BLLDF.ExecuteDataTable(DBAccess.eSystem_Database, sMySQL)
            myView = dt.DefaultView

            If nWhatList = 4 Then
                lst4.Items.Clear()
            ElseIf nWhatList = 5 Then
                lst5.Items.Clear()
            End If
            If myView.Count > 0 Then
                For nRow = CInt(0) To CInt(myView.Count - 1)
                    Dim myRow As DataRowView = myView.Item(nRow)
                    Try
                        ' A missing or unreadable Deactivate value counts as active, so the row is
                        ' still listed.
                        nDeactivate = g_DataFunctions.GetBoolean(myRow("Deactivate").ToString)
                    Catch exc As Exception
                        nDeactivate = False
                    End Try

                    If Not nDeactivate Then
                        sText = Format(myRow("Code").ToString, "{0}") & vbTab & _
                                Format(myRow("Description").ToString, "{0}")
                        If nWhatList = 4 Then
                            lst4.Items.Add(sText)
                        ElseIf nWhatList = 5 Then
                            lst5.Items.Add(sText)
                        End If
                    End If
                    myRow = Nothing

                Next nRow
            End If

        Catch exc As Exception

        End Try

    End Function

    ''' <summary>
    ''' Builds the SELECT used by LoadListTable against the table named in dv_sTable. Category must
    ''' equal lNr, Kind is fixed at 4 and Locked must differ from 0, and rows are sorted by Code.
    ''' Each number is passed through F.GVal before being joined into the text. If a step fails,
    ''' whatever text was built so far, or Nothing, is returned.
    ''' </summary>
    Private Function CreateChartofAccounts(ByVal lNr As Short) As String

        Dim sSQL As String = Nothing
        Dim lCategory As Short
        Dim lKind As Short
        Dim lDeactivated As Short

        Try

            lCategory = CShort(Trim(CStr(lNr)))
            lKind = 4
            lDeactivated = 0
            sSQL = "SELECT * "
            sSQL = sSQL & "FROM [" & dv_sTable & "] "
            sSQL = sSQL & "WHERE ([" & dv_sTable & "].[Category]=" & F.GVal(CStr(lCategory)) & ") And "
            sSQL = sSQL & "([" & dv_sTable & "].[Kind]=" & F.GVal(CStr(lKind)) & ") And "
            sSQL = sSQL & "([" & dv_sTable & "].[Locked]<>" & F.GVal(CStr(lDeactivated)) & ") "
            sSQL = sSQL & "ORDER BY [" & dv_sTable & "].[Code] "

        Catch ex As Exception

        End Try

        Return sSQL

    End Function

    ''' <summary>
    ''' Refills cbo1 with an empty first entry followed by the Currency of each Currencies row, then
    ''' sets its text to the company currency.
    ''' </summary>
    Private Sub LoadcboTable1()

        Dim myView As DataView = Nothing
        Dim nRow As Integer
        Dim sItem As String
        Dim bFindOK As Boolean
        Dim myRow As DataRowView

        Try
            cbo1.Items.Clear()
            cbo1.Items.Add("")
            ' Both database arguments are eCompany_Specific here, whereas the other lookups in
            ' this class pass eSystem_Database as the second.
            bFindOK = modSFunctions.FindADORecord(DBAccess.eCompany_Specific,
                                                  DBAccess.eCompany_Specific, myView, "Currencies",
                                                  "", "", "", False)
            If (myView.Count > 0) Then
                For nRow = CInt(0) To CInt(myView.Count - 1)
                    myRow = myView.Item(nRow)
                    sItem = Format(myRow("Currency").ToString, "{0}")
                    cbo1.Items.Add(sItem)
                    myRow = Nothing
                Next
            End If
            cbo1.Text = CType(globalvars, ixleNia.innDatabase).g_sCompanyCurrency


        Catch exc As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Refills cbo0 with an empty entry and the GroupCode of each BookingGroups row, then restores
    ''' the earlier choice kept in cbo0.Tag.
    ''' </summary>
    Private Sub LoadcboTable0()

        Dim myView As DataView = Nothing
        Dim nRow As Integer
        Dim sItem As String
        Dim bFindOK As Boolean
        Dim myRow As DataRowView

        Try

            cbo0.Items.Clear()
            cbo0.Items.Add("")
            bFindOK = modSFunctions.FindADORecord(DBAccess.eCompany_Specific,
                                                  DBAccess.eSystem_Database, myView, "BookingGroups",
                                                  "", "", "", False)
            If (myView.Count > 0) Then
                For nRow = CInt(0) To CInt(myView.Count - 1)
                    myRow = myView.Item(nRow)
                    sItem = Format(myRow("GroupCode").ToString, "{0}")
                    cbo0.Items.Add(sItem)
                    myRow = Nothing
                Next
                ' The blank entry added first keeps the count above zero, so the text comes from
                ' Tag whenever rows were found. With no rows only the blank entry remains and the
                ' text is untouched.
                If cbo0.Items.Count > 0 Then
                    cbo0.Text = CStr(cbo0.Tag)
                Else
                    cbo0.SelectedIndex = 0
                End If
            End If

        Catch exc As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Fills lst3 with one "VATCat&lt;tab&gt;text" entry per MLG004 row, choosing each row's text
    ''' by a reference date held inside the financial year in use.
    ''' </summary>
    Private Sub LoadVATCode()

        Dim xDate As Date
        Dim yDate As Date
        Dim myView As DataView = Nothing
        Dim nRow As Integer
        Dim sItem As String
        Dim sTextShort As String
        Dim bFindOK As Boolean

        Try

            ' The reference date starts as today. It is clamped into the current calendar when
            ' g_nActYearCurrent is set, otherwise into the previous one. A today after the end
            ' date becomes that end date, and a today before the start date becomes the start
            ' date.
            xDate = Date.Today
            If globalVarsGL.g_nActYearCurrent Then
                If globalVarsGL.g_dActCalEnd < xDate Then
                    xDate = globalVarsGL.g_dActCalEnd
                Else
                    If globalVarsGL.g_dActCalStart > xDate Then
                        xDate = globalVarsGL.g_dActCalStart
                    End If
                End If
            Else
                If globalVarsGL.g_dPrevCalEnd < xDate Then
                    xDate = globalVarsGL.g_dPrevCalEnd
                Else
                    If globalVarsGL.g_dPrevCalStart > xDate Then
                        xDate = globalVarsGL.g_dPrevCalStart
                    End If
                End If
            End If

            lst3.Items.Clear()
            bFindOK = modSFunctions.FindADORecord(DBAccess.eCompany_Specific,
                                                  DBAccess.eSystem_Database, myView, "MLG004",
                                                  "", "", "", False)
            If (myView.Count > 0) Then
                For nRow = CInt(0) To CInt(myView.Count - 1)
                    Dim myRow As DataRowView = myView.Item(nRow)
                    sItem = Format(myRow("Vattext").ToString, "{0}")
                    ' Vattext is the default text. When Vatdate2 holds a date on or before the
                    ' reference date, VattextB is shown instead, and a non-date Vatdate2 keeps
                    ' Vattext.
                    If IsDate(myRow("Vatdate2")) Then
                        yDate = CDate(myRow("Vatdate2"))
                        If yDate <= xDate Then
                            sItem = Format(myRow("VattextB").ToString, "{0}")
                        End If
                    End If
                    sTextShort = Format(myRow("VATCat").ToString, "{0}")
                    sTextShort = sTextShort & vbTab & sItem
                    lst3.Items.Add(sTextShort)
                    myRow = Nothing
                Next
            End If

        Catch exc As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Fills lst1 with the Description of every StandardText row, in the order the lookup returns
    ''' them.
    ''' </summary>
    Private Sub LoadStandardText()

        Dim myView As DataView = Nothing
        Dim nRow As Integer
        Dim sItem As String
        Dim bFindOK As Boolean
        Dim myRow As DataRowView

        Try

            lst1.Items.Clear()
            bFindOK = modSFunctions.FindADORecord(DBAccess.eCompany_Specific,
                                                  DBAccess.eSystem_Database, myView, "StandardText",
                                                  "", "", "", False)
            If (myView.Count > 0) Then
                For nRow = CInt(0) To CInt(myView.Count - 1)
                    myRow = myView.Item(nRow)
                    sItem = Format(myRow("Description").ToString, "{0}")
                    lst1.Items.Add(sItem)
                    myRow = Nothing
                Next
            End If

        Catch exc As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Fills lst0 with "Chanum&lt;tab&gt;Chatext" for each active MLG001 account that fits the
    ''' currency given by sFCCode and bAllowFC, sorted by Chanum, and then shows lst0.
    ''' </summary>
    Private Sub LoadTable(ByVal bAllowFC As Boolean, ByVal sFCCode As String)

        Dim bDeactive As Boolean = False
        Dim myView As DataView = Nothing
        Dim sText As String
        Dim sAccount As String
        Dim bHasFC As Boolean
        Dim bFindOK As Boolean
        Dim nRow As Integer

        Try

            ' An empty code with bAllowFC set means every active account is wanted. bShownAll
            ' records that lst0 already holds that full list, so a repeated call of this kind
            ' returns without reloading. Any other call clears the flag and reloads.
            If F.Length(sFCCode) = 0 And bAllowFC Then
                If bShownAll Then
                    Exit Sub
                Else
                    bShownAll = True
                End If
            Else
                bShownAll = False
            End If


            lst0.Items.Clear()

            bFindOK = modSFunctions.FindADORecord(DBAccess.eCompany_Specific,
                                                  DBAccess.eSystem_Database, myView, "MLG001",
                                                  "", "", "Chanum ASC", False)
            If (myView.Count > 0) Then
                For nRow = CInt(0) To CInt(myView.Count - 1)
                    Dim myRow As DataRowView = myView.Item(nRow)
                    Try
                        bDeactive = g_DataFunctions.GetBoolean(myRow("Deactivate").ToString)
                    Catch exc As Exception
                        bDeactive = False
                    End Try

                    If Not bDeactive Then
                        bHasFC = CBool(myRow("ChaAllowFC"))
                        sAccount = Format(myRow("ChaFCCode").ToString, "{0}")

                        ' An account qualifies when: the full list is wanted; neither side has a
                        ' code; a code is given and the account has none but allows FC; only the
                        ' account has a code and bAllowFC is set; or both codes are equal. Option
                        ' Compare Text makes that last test case-insensitive. For sFCCode "USD",
                        ' accounts coded USD and uncoded FC-enabled ones are listed, but not those
                        ' coded EUR.
                        If bShownAll Or (F.Length(sFCCode) = 0 And F.Length(sAccount) = 0) Or (F.Length(sFCCode) > 0 And F.Length(sAccount) = 0 And bHasFC) Or (F.Length(sAccount) > 0 And F.Length(sFCCode) = 0 And bAllowFC) Or (F.Length(sFCCode) > 0 And F.Length(sAccount) > 0 And (sFCCode = sAccount)) Then
                            sText = Format(myRow("Chanum").ToString, "{0}")
                            sText = sText & vbTab & Format(myRow("Chatext").ToString, "{0}")

                            lst0.Items.Add(sText)
                        End If
                    End If
                    myRow = Nothing

                Next nRow
            End If
            lst0.Visible = True

        Catch exc As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Reads section "Recording Options1" of the profile and, only when its Present key is
    ''' non-empty, sets mnu1_0 from "Show Balance" and mnu1_1 from "Don't Cancel". Without Present,
    ''' both menu items keep their state.
    ''' </summary>
    Private Sub GetINIOptions()

        Dim bPresent As Boolean
        Dim nCount As Short
        Dim sSection As String
        Dim sKey As String
        Dim sOutputBuf As String

        Try
            sSection = "Recording Options1"
            sOutputBuf = profile.ReadProfileString(sSection, "Present", "")
            bPresent = F.Length(sOutputBuf) <> 0
            If bPresent Then
                For nCount = 0 To 1
                    Select Case nCount
                        Case 0
                            sKey = "Show Balance"
                        Case 1
                            sKey = "Don't Cancel"
                    End Select
                    sOutputBuf = profile.ReadProfileString(sSection, sKey, "")
                    ' Under Option Compare Text, "true" in any letter case checks the item. Any
                    ' other value, including a missing key, unchecks it.
                    If sOutputBuf = "True" Then
                        If nCount = 0 Then
                            mnu1_0.Checked = True
                        Else
                            mnu1_1.Checked = True
                        End If

                    Else
                        If nCount = 0 Then
                            mnu1_0.Checked = False
                        Else
                            mnu1_1.Checked = False
                        End If
                    End If
                Next nCount
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The first click into a box with no non-blank selection selects its whole text. bSelect then
    ''' stops later clicks from selecting everything again, so the caret can be placed freely while
    ''' bSelect stays True.
    ''' </summary>
    Private Sub txt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt0.Click, txt1.Click, txt5.Click, txt4.Click, txt3.Click, txt8.Click, txt2.Click, txt9.Click, txt7.Click, txt6.Click

        Dim txtBox As System.Windows.Forms.TextBox = eventSender
        Dim sSelected As String
        Try
            If Not bSelect Then
                sSelected = txtBox.SelectedText
                If sSelected.Trim().Length = 0 Then
                    txtBox.SelectAll()
                    bSelect = True
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' On focus, selects the box's text, shows the list that belongs to the box and then selects
    ''' the matching entry in that list.
    ''' </summary>
    Private Sub txt_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt0.GotFocus, txt1.GotFocus, txt5.GotFocus, txt4.GotFocus, txt3.GotFocus, txt8.GotFocus, txt2.GotFocus, txt9.GotFocus, txt7.GotFocus, txt6.GotFocus
        Dim Index As Short
        Try
            ' Index comes from the sender's name. The cases below match txt0, txt1, txt8, txt9 and
            ' txt4, txt5, txt7, and the remaining boxes change no list.
            Index = CShort(F.GVal(CStr(eventSender.name)))

            Try
                ' A failure in SelectAll is ignored so that the list switching still runs.
                CType(eventSender, System.Windows.Forms.TextBox).SelectAll()
            Catch vbError As Exception
            End Try

            Select Case Index
                Case 0

                    lst0.Visible = True
                    lst1.Visible = False
                    lst3.Visible = False
                    lst4.Visible = False
                    lst5.Visible = False
                    ' lst0.Tag is set to "0" only when txt0 takes focus.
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
                    ' txt8 pairs with lst4 and txt9 with lst5, the two lists filled by
                    ' LoadListTable.
                    lst4.Visible = True
                    lst5.Visible = False

                Case 9

                    lst0.Visible = False
                    lst1.Visible = False
                    lst3.Visible = False
                    lst4.Visible = False
                    lst5.Visible = True

                Case 4, 5, 7

                    ' An empty txt4 or txt5 is refilled with the value GetValue reads from that
                    ' empty text, while txt7 is left blank.
                    If F.Length(CType(Me.Controls("grp0").Controls("txt" & CStr(Index)), System.Windows.Forms.TextBox).Text) = 0 Then
                        If Index <> 7 Then
                            CType(Me.Controls("grp0").Controls("txt" & CStr(Index)), System.Windows.Forms.TextBox).Text = g_DataFunctions.GetValue(CType(Me.Controls("grp0").Controls("txt" & CStr(Index)), System.Windows.Forms.TextBox).Text, False)
                        End If
                    End If
                    If cbo1.Visible And Not (F.Length(cbo1.Text) > 0) And cbo1.Enabled Then
                    End If
                    ' txt7 shows lst3, the VAT list. For txt4 and txt5, whichever list was visible
                    ' stays visible.
                    If Index = 7 Then

                        lst0.Visible = False
                        lst1.Visible = False
                        lst3.Visible = True
                        lst4.Visible = False
                        lst5.Visible = False

                    End If
            End Select
            ' For txt4 and txt5, this searches the list that is still visible for the typed
            ' amount.
            ShowInlistBox(Index)
        Catch exc As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Finds the first visible list among lst0, lst1, lst3, lst4 and lst5 on tbp0 of tabc0; lst2 is
    ''' skipped. It then selects that list's first entry beginning with the trimmed text of
    ''' txt{Index}. If no list is visible, lst0 is used. If nothing matches, FindString gives -1 and
    ''' the selection is cleared. Typing 4000 in txt0 selects the first lst0 line starting with
    ''' 4000.
    ''' </summary>
    Private Sub ShowInlistBox(ByVal Index As Short)

        Dim nCount As Short
        Dim nList As Short
        Dim sText As String

        Try
            For nCount = 0 To 5
                If nCount <> 2 Then
                    If CType(Me.Controls("tabc0").Controls("tbp0").Controls("lst" & CStr(nCount)), System.Windows.Forms.ListBox).Visible Then
                        nList = nCount
                        Exit For
                    End If
                End If
            Next nCount
            ' The text is looked up inside grp0, so txt{Index} must be a child of that group.
            sText = Trim(Me.Controls("grp0").Controls("txt" & CStr(Index)).Text)
            CType(Me.Controls("tabc0").Controls("tbp0").Controls("lst" & nList.ToString), System.Windows.Forms.ListBox).SelectedIndex = _
                CType(Me.Controls("tabc0").Controls("tbp0").Controls("lst" & nList.ToString), System.Windows.Forms.ListBox).FindString(sText)

        Catch exc As Exception

        End Try

    End Sub


End Class
