' Deletes grid transactions, keeps the three currency boxes consistent, fills the exchange-group
' combo, loads account settings and reacts to edits in the entry boxes, all through form-level
' state shared with the rest of frmRecording. Option Compare Text makes every string comparison
' here case-insensitive, so "edit" matches "Edit" and "div" matches "DIV". GetExchRate caches the
' last group, code and date in sFWGroup, sFWCode and dFWDate and only fetches a new rate when one
' of them differs. CalcForCurr writes txt4, txt7 and txt8 back, which raises txt_TextChanged for
' those boxes. ReadAccount fills the per-account fields that GetVATAmount later reads.
Option Compare Text

Imports inntact.Main.AccountsFunctions
Imports inntact.Main.SalesFunctions
Imports inntact.Main.Declares
Imports inntact.Main.BusinessLogic

Partial Public Class frmRecording
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Deletes the transaction in the selected grid row, provided IsItOkayToEnter allows it, and
    ''' then removes that row from grd0 without reloading the grid.
    ''' </summary>
    Private Sub DelData()

        Dim udtError As ErrorStruct
        Dim sAccountNr As String
        Dim sContraAccountNr As String
        Dim sTransNr As String

        Try

            ' The row index is saved before the selection moves, so RemoveAt further down still
            ' targets the deleted row.
            nWhatRow = CType(grd0.CurrentRow.Index, Short)

            ''''assign the transaction number to a variable
            bInitGrid = True

            ' The grid layout depends on txtS10: when it is empty the number comes from the
            ' selected cell at position ColumnCount - 8, otherwise from the last one. An empty
            ' cell ends the method before anything is deleted or locked.
            If txtS10.Text = "" Then
                If F.Length(grd0.SelectedCells(grd0.ColumnCount - 8).Value.ToString) > 0 Then
                    lTNr = F.GVal(grd0.SelectedCells(grd0.ColumnCount - 8).Value.ToString)
                Else
                    Exit Sub
                End If
            Else
                If F.Length(grd0.SelectedCells(grd0.ColumnCount - 1).Value.ToString) > 0 Then
                    lTNr = F.GVal(grd0.SelectedCells(grd0.ColumnCount - 1).Value.ToString)
                Else
                    Exit Sub
                End If
            End If

            lblTNr.Text = lTNr
            ' In the txtS10 layout both account numbers come from cell 0, so account and contra
            ' account are the same value.
            If txtS10.Text = "" Then
                sAccountNr = grd0.SelectedCells(1).Value.ToString
                sContraAccountNr = grd0.SelectedCells(2).Value.ToString
            Else
                sAccountNr = grd0.SelectedCells(0).Value.ToString
                sContraAccountNr = grd0.SelectedCells(0).Value.ToString
            End If

            ' sTransNr goes through CInt in the DeleteTrans call, so a non-numeric cell throws
            ' there and ends up in the Catch block.
            sTransNr = grd0.SelectedCells(3).Value.ToString

            sRecord = lTNr

            ' Deletion runs only when the "MLG005T" record keyed by sRecord may be entered;
            ' ExitOpenForms with the same key is called after the delete, so the two calls stay
            ' paired.
            If g_DataEx.IsItOkayToEnter("MLG005T", sRecord, bMango) = True Then
                If chkSingleAllDel.Checked = False Then
                    If sAccountNr = "DIV" Or sAccountNr = "" Or sContraAccountNr = "DIV" Or sContraAccountNr = "" Then
                    End If
                End If
                ' The transaction number is read back from lblTNr, which was just set from lTNr.
                DeleteTrans(CInt(F.GVal(lblTNr.Text)), CInt(sTransNr))
                ' bInitGrid is False only while the selection is moved to a neighbouring row, and
                ' it is set back to True before the row is removed.
                bInitGrid = False
                ' Moves to the next row if one exists, otherwise to the previous one unless the
                ' first row is current. With 5 rows and nWhatRow 2, 4 >= 3 selects row 3. With 3
                ' rows and nWhatRow 2, 2 >= 3 fails and 2 <= 3 selects row 1.
                If grd0.RowCount - 1 >= nWhatRow + 1 Then
                    grd0.Rows(grd0.CurrentRow.Index + 1).Selected = True
                    grd0.SelectedCells(1).Selected = True
                ElseIf grd0.RowCount - 1 <= nWhatRow + 1 Then
                    If Not grd0.CurrentRow.Index = 0 Then
                        grd0.Rows(grd0.CurrentRow.Index - 1).Selected = True
                        grd0.SelectedCells(1).Selected = True
                    End If
                End If
                bInitGrid = True
                If grd0.RowCount > 0 Then
                    grd0.Rows.RemoveAt(nWhatRow)
                Else
                End If
                bFlag = g_DataEx.ExitOpenForms("MLG005T", sRecord, "")
            End If
            ' The label is cleared whether or not the entry check allowed the delete.
            lblTNr.Text = ""
        Catch ex As Exception


            ' Errors are reported through the VB Err object. If ShowErrors returns vbOK the method
            ' simply ends; otherwise message 342 is shown as well.
            udtError.nErrorCode = Err().Number
            udtError.sErrorMess = Err().Description
            If ShowErrors(udtError) = vbOK Then
                Exit Sub
            End If
            MsgBox(g_Messages.ShowMessage(342), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Puts the exchange rate for the chosen group, currency and date into txt7, but only for
    ''' foreign-currency work and only when one of those inputs changed since the last lookup.
    ''' </summary>
    Private Sub GetExchRate()

        Dim sFWCode1 As String
        Dim sFWGroup1 As String
        Dim dFWDate1 As Date
        Dim sMsg As String = String.Empty

        Try

            If globalVarsGL.bFCFlag = False Then Exit Sub

            ' In Edit mode the rate may only be refreshed when bExchRate is set; otherwise the
            ' user hears a beep and the rate stays.
            If lblMode.Text = "Edit" Then
                If bExchRate = False Then
                    Beep()
                    Exit Sub
                End If
            End If

            ' And binds tighter than Or, so each "cached value empty and combo filled" pair is a
            ' single term. An unparsable msk0 date makes Date.Parse throw, and the empty Catch
            ' then skips the lookup silently.
            If F.Length(Trim(sFWGroup)) = 0 And F.Length(Trim(cbo0.Text)) > 0 _
            Or sFWGroup <> cbo0.Text _
            Or F.Length(Trim(sFWCode)) = 0 And F.Length(Trim(cbo1.Text)) > 0 _
            Or sFWCode <> cbo1.Text _
            Or dFWDate <> CDate(Format(Date.Parse(msk0.Text), globalvars.g_sDateFormat)) Then

                sFWGroup1 = Trim(cbo0.Text)
                sFWCode1 = Trim(cbo1.Text)
                ' The date is formatted to text with g_sDateFormat and converted back to Date, so
                ' the cached date and the lookup date share that format.
                dFWDate1 = Format(Date.Parse(msk0.Text), globalvars.g_sDateFormat)

                txt7.Text = g_DataFunctionsDB.ReturnExchRate(sFWGroup1, sFWCode1, dFWDate1, globalvars.g_sCompanyCurrency)
                ' Index 5 matches no Case in CalcForCurr, so this call only rewrites txt4, txt7
                ' and txt8 in their display formats.
                CalcForCurr(5)
                ' The cache stores the untrimmed combo text because the comparison above also uses
                ' the untrimmed text.
                sFWGroup = cbo0.Text
                sFWCode = cbo1.Text
                dFWDate = dFWDate1

            End If

        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Keeps dCurrVal (txt4), dBaseVal (txt7) and dTransVal (txt8) tied by dCurrVal = dTransVal *
    ''' dBaseVal / dRateVal, where dRateVal is the currency unit of cbo1. Index names the box the
    ''' user changed, and the other values are recomputed from it. Example: rate 150 per unit 100
    ''' and dTransVal 200 give dCurrVal 300.
    ''' </summary>
    Private Sub CalcForCurr(ByVal Index As Short)

        Dim dCurrVal As Double
        Dim dTransVal As Double
        Dim dBaseVal As Double
        Dim dRateVal As Double
        Dim sFWCode1 As String

        Try

            sFWCode1 = Trim(cbo1.Text)

            dCurrVal = g_DataFunctions.GetValue(txt4.Text, False)
            dBaseVal = g_DataFunctions.GetValue(txt7.Text, False)
            dRateVal = g_DataFunctionsDB.ReturnCurrencyUnit(sFWCode1)
            ' Both branches read txt8 the same way; the first one also resets nGetValue when txt8
            ' differs from sFC.
            If nGetValue = 1 And Not sFC = txt8.Text Then
                dTransVal = g_DataFunctions.GetValue(txt8.Text, False)
                nGetValue = 0
            Else
                dTransVal = g_DataFunctions.GetValue(txt8.Text, False)
            End If

            Select Case Index
                Case 4
                    ' If not all three values are set, the transaction amount comes from the
                    ' amount and rate, then the rate is rederived. With 300, rate 150, unit 100
                    ' and an empty txt8: dTransVal = 300 / 1.5 = 200, and dBaseVal = 300 / (200 /
                    ' 100) stays 150. If all three are set, only a transaction amount that differs
                    ' from the rounded result is replaced.
                    If dCurrVal <> 0 And Not (dCurrVal <> 0 And dBaseVal <> 0 And dTransVal <> 0) Then
                        If dBaseVal <> 0 Then
                            dTransVal = dCurrVal / (dBaseVal / dRateVal)
                        End If

                        If dTransVal <> 0 Then
                            dBaseVal = dCurrVal / (dTransVal / dRateVal)
                        End If
                    ElseIf dCurrVal <> 0 Then
                        If dTransVal <> g_DataFunctions.GetRoundValA(dCurrVal / (dBaseVal / dRateVal)) Then
                            dTransVal = dCurrVal / (dBaseVal / dRateVal)
                        End If
                    End If
                Case 7
                    If dBaseVal <> 0 And Not (dCurrVal <> 0 And dBaseVal <> 0 And dTransVal <> 0) Then
                        If dTransVal <> 0 Then
                            dCurrVal = dTransVal * (dBaseVal / dRateVal)
                        End If

                        If dCurrVal <> 0 Then
                            dTransVal = dCurrVal / (dBaseVal / dRateVal)
                        End If
                    ElseIf dBaseVal <> 0 Then
                        ' With bFixAmountFC the transaction amount is kept and the amount is
                        ' recomputed from the new rate; without it the amount is kept and the
                        ' transaction amount follows.
                        If bFixAmountFC = True Then
                            If dTransVal <> 0 Then
                                dCurrVal = dTransVal * (dBaseVal / dRateVal)
                            End If
                            If dCurrVal <> 0 Then
                                dTransVal = dCurrVal / (dBaseVal / dRateVal)
                            End If
                        Else
                            If dTransVal <> g_DataFunctions.GetRoundValA(dCurrVal / (dBaseVal / dRateVal)) Then
                                dTransVal = dCurrVal / (dBaseVal / dRateVal)
                            End If
                        End If
                    End If
                Case 8
                    If dTransVal <> 0 And Not (dCurrVal <> 0 And dBaseVal <> 0 And dTransVal <> 0) Then
                        If dBaseVal <> 0 Then
                            dCurrVal = dTransVal * (dBaseVal / dRateVal)
                        End If

                        If dCurrVal <> 0 Then
                            dBaseVal = dCurrVal / (dTransVal / dRateVal)
                        End If
                    ElseIf dTransVal <> 0 Then
                        ' With bFixAmountFC the rate is kept and the amount follows the new
                        ' transaction amount; without it the amount is kept and the rate is
                        ' rederived from amount and transaction amount.
                        If bFixAmountFC = True Then
                            If dBaseVal <> 0 Then
                                dCurrVal = dTransVal * (dBaseVal / dRateVal)
                            End If
                            If dCurrVal <> 0 Then
                                dBaseVal = dCurrVal / (dTransVal / dRateVal)
                            End If
                        Else
                            If dBaseVal <> g_DataFunctions.GetRoundValA(dCurrVal / (dTransVal / dRateVal)) Then
                                dBaseVal = dCurrVal / (dTransVal / dRateVal)
                            End If
                        End If
                    End If
            End Select

            ' Amounts use the "Standard" format with two decimals and the rate four decimals; each
            ' assignment can raise txt_TextChanged again.
            txt4.Text = Format(dCurrVal, "Standard")
            txt7.Text = Format(dBaseVal, "#,##0.0000")
            txt8.Text = Format(dTransVal, "Standard")
        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Refills the exchange-group combo chosen by m_index (cbo0 from the currency in cbo1, cbo4
    ''' from cbo5) with the CurExchGrp values stored for that currency.
    ''' </summary>
    Private Sub ReloadcboTable0()

        Dim UserDv1 As DataView
        Dim iCount1 As Short
        Dim sSQL1 As String
        Dim sCur1 As String = Nothing


        Try

            Select Case m_index
                Case 0
                    cbo0.Items.Clear()
                    ' The blank first item lets SelectedIndex 0 below stand for "no group".
                    cbo0.Items.Add("")
                    sCur1 = cbo1.Text
                Case 1
                    cbo4.Items.Clear()
                    cbo4.Items.Add("")
                    sCur1 = cbo5.Text
                Case 2
            End Select

            sSQL1 = CreateMLF010_CurExchCode(sCur1)

            UserDv1 = BLLDF.ExecuteDataTable(1, sSQL1).DefaultView


            If UserDv1.Count > 0 Then
                For iCount1 = 0 To UserDv1.Count - 1
                    sCur1 = Format(UserDv1.Item(iCount1)("CurExchGrp").ToString, "{0}")

                    ' Rows with an empty group are skipped, so the blank entry appears only once.
                    If F.Length(sCur1) > 0 Then
                        Select Case m_index
                            Case 0
                                cbo0.Items.Add(sCur1)
                            Case 1
                                cbo4.Items.Add(sCur1)
                            Case 2
                        End Select
                    End If
                Next iCount1
            End If

            Select Case m_index
                Case 0

                    ' A non-empty Tag brings back the previously chosen group; otherwise the blank
                    ' item is selected.
                    If F.Length(CStr(cbo0.Tag)) > 0 Then
                        cbo0.Text = cbo0.Tag
                    Else
                        cbo0.SelectedIndex = 0
                    End If
                Case 1
                    If F.Length(CStr(cbo4.Tag)) > 0 Then
                        cbo4.Text = cbo4.Tag
                    Else
                        cbo4.SelectedIndex = 0
                    End If
                Case 2
            End Select

        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Builds a query for all MLF010 rows whose CurExchCode equals the trimmed code, after passing
    ''' the code through F.CheckForQuote.
    ''' </summary>
    Private Function CreateMLF010_CurExchCode(ByVal sCurExchCode As String) As String

        Dim sSQL As String = Nothing
        Try


            sSQL = "SELECT [MLF010].* "
            sSQL = sSQL & "FROM [MLF010] "


            sSQL = sSQL & "WHERE (([CurExchCode]='" & F.CheckForQuote(Trim(sCurExchCode)) & "')) "


        Catch ex As Exception
        End Try

        Return sSQL

    End Function

    ''' <summary>
    ''' Returns Chatext of the first MLG001 row matching the account number, or an empty string when
    ''' no row is found or the lookup throws.
    ''' </summary>
    Private Function GetAccountText(ByVal sAccountText As String) As String
        Dim bReturn As Boolean
        Dim AccountDV As New DataView
        Dim sAccountTxt As String = String.Empty
        Try

            bReturn = True
            ' The "::" prefix on the key is the same one ReadAccount uses for the same lookup.
            Dim bFound As Boolean = FindADORecord(0, 1, AccountDV, "MLG001", "Chanum", "::" & sAccountText, "", False)
            If AccountDV.Count > 0 Then
                sAccountTxt = Format(AccountDV.Item(0)("Chatext").ToString, "{0}")
            End If
        Catch ex As Exception
        End Try
        Return sAccountTxt
    End Function

    ''' <summary>
    ''' Recomputes the VAT amount in txt6 from the amount in txt4, checking the VAT setting valid on
    ''' the msk0 date, or today's date when msk0 holds no date.
    ''' </summary>
    Private Sub GetVATAmount(ByVal nWhat As Integer)
        Dim ValidDate As Date
        Dim nReturnValue As Short

        Try
            ValidDate = Date.Today

            If IsDate(msk0.Text) Then
                ValidDate = msk0.Text
            End If

            Select Case nWhat
                Case 0, 2
                    nReturnValue = CheckAccountVAT2(txt5.Text, 0, ValidDate)
                Case 1
                    ' For nWhat 1 the source account is checked when it carries a VAT code,
                    ' otherwise the contra account.
                    If F.Length(sAcctVATCode1) > 0 Then
                        nReturnValue = CheckAccountVAT(sAcctNum1, 0, ValidDate)
                    Else
                        nReturnValue = CheckAccountVAT(sAcctNum2, 0, ValidDate)
                    End If
            End Select

            ' lblAmounts passes the gross amount in and the result out through its Tag. Tag is
            ' reset to 0, so if CalculateVATEntries(0) leaves it unchanged txt6 shows 0.00.
            Controls("lblAmounts").Text = g_DataFunctions.GetValue(txt4.Text, False).ToString
            Controls("lblAmounts").Tag = 0
            CalculateVATEntries(0)
            If g_DataFunctions.GetValue(txt6.Text.ToString, False) > 0 Then

            End If
            txt6.Text = Format(Controls("lblAmounts").Tag, "Standard")
        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Loads the chart-of-accounts row for txt0 (Index 0, source) or for another entry box (contra)
    ''' into the matching ...1 or ...2 fields, then enables or disables the VAT fields.
    ''' </summary>
    Private Sub ReadAccount(ByVal Index As Integer)
        Dim findDV As New DataView
        Dim bAmounts As Boolean
        Dim rwView As DataRowView

        Try

            bAmounts = FindADORecord(0, 1, findDV, "MLG001", "Chanum", "::" & grp3.Controls("pnl1").Controls("txt" & Index).Text, "", False)
            ' If no row matches, findDV(0) throws; the empty Catch then leaves the earlier account
            ' fields and bVATFlag unchanged.
            rwView = findDV(0)
            If Index = 0 Then '' source
                sAcctNum1 = rwView.Item("ChaNum").ToString
                bAcctValid1 = True
                bAcctAllowFC1 = CBool(rwView.Item("ChaAllowFC").ToString)
                sAcctFCCode1 = Format(rwView.Item("ChaFCCode").ToString, "{0}")

                sAcctVATCode1 = Format(rwView.Item("ChaVATCat").ToString, "{0}")
                sAcctVATCodeT1 = Format(rwView.Item("ChaVATCat").ToString, "{0}")
                sAcctType1 = Format(rwView.Item("ChaType").ToString, "{0}")

            Else
                sAcctNum2 = rwView.Item("ChaNum").ToString
                bAcctValid2 = True
                bAcctAllowFC2 = CBool(rwView.Item("ChaAllowFC").ToString)
                sAcctFCCode2 = Format(rwView.Item("ChaFCCode").ToString, "{0}")
                ' The contra account keeps its VAT code only when the source account has none.
                ' After this branch at most one of sAcctVATCode1 and sAcctVATCode2 is non-empty.
                If F.Length(sAcctVATCode1) = 0 Then
                    sAcctVATCode2 = Format(rwView.Item("ChaVATCat").ToString, "{0}")
                Else
                    sAcctVATCode2 = ""
                End If
                sAcctVATCodeT2 = Format(rwView.Item("ChaVATCat").ToString, "{0}")
                sAcctType2 = Format(rwView.Item("ChaType").ToString, "{0}")
                ' When both accounts carry a VAT category, a modal dialog shows both.
                ' bVATCodeAnswer True keeps the source's code, otherwise the contra's.
                If bShowVATCode = False Then
                    If (F.Length(Trim(sAcctVATCodeT1)) > 0 And F.Length(Trim(sAcctVATCodeT2)) > 0) Then
                        frmMessVATcodes.info1.Text = txt0.Text
                        frmMessVATcodes.info2.Text = txt1.Text
                        frmMessVATcodes.info3.Text = sAcctVATCodeT1
                        frmMessVATcodes.info4.Text = sAcctVATCodeT2
                        frmMessVATcodes.ShowDialog()
                        frmMessVATcodes.Dispose()
                        If bVATCodeAnswer = True Then
                            sAcctVATCode2 = ""
                            sAcctVATCode1 = sAcctVATCodeT1
                        Else
                            sAcctVATCode1 = ""
                            sAcctVATCode2 = sAcctVATCodeT2
                        End If
                    End If
                End If
            End If

            ' VAT entry is enabled only when one side has a VAT code and btn15_1 is checked.
            If (F.Length(Trim(sAcctVATCode1)) > 0 Or F.Length(Trim(sAcctVATCode2)) > 0 _
           ) And (btn15_1.Checked = True) Then
                bVATFlag = True
                ChangeFormat(0)
                EnableVATFields(True)
            Else
                bVATFlag = False
                EnableVATFields(False)
            End If
            rwView = Nothing
        Catch ex As Exception
        End Try
    End Sub

#Region "TextBox Events"


    ''' <summary>
    ''' Shared TextChanged handler for the entry boxes. It switches the form to its save state and
    ''' then runs the reaction for the edited box, matched by the number in the box's name.
    ''' </summary>
    Private Sub txt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt3.TextChanged, txt0.TextChanged, txt12.TextChanged, txt11.TextChanged, txt10.TextChanged, txt9.TextChanged, txt1.TextChanged, txt2.TextChanged, txt4.TextChanged, txt6.TextChanged, txt5.TextChanged, txt8.TextChanged, txt7.TextChanged

        Dim Index As Short

        Dim bCostSharing As Boolean
        Dim lChaNr As Integer
        Try

            cmd0.Enabled = True '''did not work with .buttonbar.saveenabled=true
            ' While bTextChange is set, any edit runs the "RecordingSave" action and disables btn1
            ' and btn2.
            If bTextChange = True Then
                ClickFunction("RecordingSave")
                btn1.Enabled = False
                btn2.Enabled = False
            End If

            ' Enter now triggers cmd0.
            AcceptButton = cmd0
            Index = F.GVal(sender.name)

            Select Case Index
                ' Editing an account clears its validation label and Tag. nAccount records which
                ' account btn5 should act on.
                Case 0
                    lblVal0.Text = ""
                    lblVal0.Tag = ""
                    If txt0.Text <> "" And Index = 0 Then
                        btn5.Enabled = True
                        nAccount = 0
                    End If
                    If txt0.Text = "" Then
                        If globalvars.g_bCCCOFlag = False Then
                            lbl59.Text = ""
                        End If
                    End If
                Case 1
                    lblVal1.Text = ""
                    lblVal1.Tag = ""
                    If txt1.Text <> "" And Index = 1 Then
                        btn5.Enabled = True
                        nAccount = 1
                    End If
                    If txt1.Text = "" Then
                        If globalvars.g_bCCCOFlag = False Then
                            lbl60.Text = ""
                        End If
                    End If
                ' An amount edit turns automatic VAT back on. nLastChange remembers whether txt4
                ' or txt8 was edited last, and a txt5 edit does not change it.
                Case 4, 5, 8
                    chkVATCalc.Checked = True
                    If Index = 4 Or Index = 8 Then
                        nLastChange = Index
                    End If
                Case 6
                    ' Typing a VAT amount switches automatic VAT calculation off.
                    chkVATCalc.Checked = False
                Case 9
                    lblVal0.Text = ""
                    lblVal0.Tag = ""
                    If txt9.Text <> "" Then

                        lChaNr = ReturnNr_ChartOfAccounts(txt9.Text, 0)

                        bCostSharing = CheckCostSharing(lChaNr)

                        ' A cost-sharing account disables and clears txt10. Clearing it re-enters
                        ' this handler with Index 10, which only re-enables txt9 and clears
                        ' lblVal0; the outer call then sets nLastIndex back to 9.
                        If bCostSharing = True Then
                            txt10.Enabled = False

                            txt10.Text = ""
                        Else
                            txt10.Enabled = True
                        End If
                    Else
                        txt10.Enabled = True
                    End If
                Case 10
                    lblVal0.Text = ""
                    lblVal0.Tag = ""
                    If txt10.Text <> "" Then
                        If txt9.Text <> "" Then

                            lChaNr = ReturnNr_ChartOfAccounts(txt9.Text, 0)

                            bCostSharing = CheckCostSharing(lChaNr)

                            If bCostSharing = True Then
                                txt9.Enabled = False
                            Else
                                txt9.Enabled = True
                            End If
                        Else
                            ' Text in txt10 with no account in txt9 disables txt9.
                            txt9.Enabled = False
                        End If
                    Else
                        txt9.Enabled = True
                    End If
                Case 11
                    lblVal1.Text = ""
                    lblVal1.Tag = ""
                    If txt11.Text <> "" Then

                        lChaNr = ReturnNr_ChartOfAccounts(txt11.Text, 0)

                        bCostSharing = CheckCostSharing(lChaNr)

                        ' Same rule as for txt9 and txt10, applied to the contra pair txt11 and
                        ' txt12.
                        If bCostSharing = True Then
                            txt12.Enabled = False

                            txt12.Text = ""
                        Else

                            txt12.Enabled = True
                        End If
                    Else

                        txt12.Enabled = True
                    End If
                Case 12
                    lblVal1.Text = ""
                    lblVal1.Tag = ""
                    If txt12.Text <> "" Then
                        If txt11.Text <> "" Then

                            lChaNr = ReturnNr_ChartOfAccounts(txt11.Text, 0)

                            bCostSharing = CheckCostSharing(lChaNr)

                            If bCostSharing = True Then
                                txt11.Enabled = False

                            Else

                                txt11.Enabled = True
                            End If
                        Else

                            txt11.Enabled = False
                        End If
                    Else

                        txt11.Enabled = True
                    End If

            End Select
            ' Records which box was edited last for code outside this handler.
            nLastIndex = Index
            bChangedIndex = True
        Catch ex As Exception
        End Try
    End Sub


#End Region

End Class
