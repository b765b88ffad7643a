' Handles tab changes on a three-tab recording form (recording, single booking, template, per the
' case comments) and builds the single-booking grid grd2. The tab handler checks entry fields and
' flags to decide whether to stay, send the user to another tab, or load that tab's data, and
' toggles toolbar controls through TabSetControls. SB_ShowData rebuilds grd2's columns from
' arrGrdCol, fills rows through SB_ShowSingleRec or R_ShowTemplates depending on m_index, then
' reapplies a saved column layout through SB_ShowColumns. R_ShowTemplates adds one row per fetched
' record with SB_ShowRecordR and ends with a totals row from SB_TotalGrid.
Option Compare Text
Imports combit.ListLabel17
Imports System.Data.DataTable
Partial Public Class frmRecording
    Inherits System.Windows.Forms.Form

#Region "Form Interaction"

#Region "Form Resize"
    ''' <summary>
    ''' Setting tabc1.SelectedIndex to a different tab inside this handler raises
    ''' SelectedIndexChanged again, so every redirect below re-enters this routine for the target
    ''' tab. Exceptions are caught and discarded.
    ''' </summary>
    Private Sub tabc1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabc1.SelectedIndexChanged
        Try

            ' Hidden up front so that only the recording branch, which shows them again, leaves
            ' them visible.
            btn18.Visible = False
            tss6.Visible = False

            ' While busy, leaving is blocked when both txt0 and txt1 hold real values. For
            ' example, "1000" and "2000" force tab 0. An empty field or "DIV" in either one lets
            ' the change through.
            If bFlagBusy Then
                If txt0.Text <> "DIV" And txt1.Text <> "DIV" Then
                    If txt0.Text <> "" And txt1.Text <> "" Then
                        tabc1.SelectedIndex = 0
                        Exit Sub
                    End If
                End If
            End If
            ' bStatus pins the form to tab 1 with grd2 shown and skips all per-tab logic.
            If bStatus Then
                tabc1.SelectedIndex = 1
                grd2.Visible = True
                Exit Sub
            Else
                grd2.Visible = False
                ' An empty grd2 clears ChkSingleOpen, so the branches below treat no single
                ' booking as open.
                If grd2.RowCount <= 0 Then
                    ChkSingleOpen.Checked = False
                End If

            End If
            ' Across the branches, a non-empty txtR0 leads to tab 2, a non-empty txtSB0 to tab 1
            ' and filled txt0/txt1 to tab 0. A tab only loads its own data when the other tabs'
            ' fields are empty.
            Select Case m_index
                Case 0  ' recording
                    Call TabSetControls(True)
                    btn15_5.Visible = False
                    btn18.Visible = True
                    tss6.Visible = True

                    ' Dates are reset and data reloaded only when txtR0 and txtSB0 are both empty.
                    ' nValueTAB then records this tab as the one to return to.
                    If Not ChkSingleOpen.Checked Then
                        If txtR0.Text = "" Then
                            If txtSB0.Text = "" Then
                                InitDates()
                                ShowData()
                                nValueTAB = m_index
                            Else
                                tabc1.SelectedIndex = 1
                            End If
                        Else
                            tabc1.SelectedIndex = 2
                        End If
                    Else
                        ' With ChkSingleOpen checked, a false bStats just clears the check.
                        ' Otherwise nValueTAB picks the tab: 0 keeps tab 0 and any other value
                        ' goes to tab 2.
                        If bStats = False Then
                            ChkSingleOpen.Checked = False
                        Else
                            If nValueTAB = 0 Then
                                tabc1.SelectedIndex = 0
                                nValueTAB = m_index
                            Else
                                tabc1.SelectedIndex = 2
                            End If
                        End If
                    End If

                    If msk0.Visible Then
                        msk0.Focus()
                    End If
                    ' Mirrors the copy in the single-booking branch (msk4/msk5 from msk0/msk1), so
                    ' both mask pairs hold the same values whichever tab was left.
                    msk0.Text = msk4.Text
                    msk1.Text = msk5.Text

                    ' btn1 and btn2 are usable only when grd0 has rows. The ClickFunction mode
                    ' string follows the same test.
                    If grd0.RowCount <> 0 Then
                        Call ClickFunction("Recording")
                        btn1.Enabled = True
                        btn2.Enabled = True
                    Else
                        Call ClickFunction("NewTable")
                        btn1.Enabled = False
                        btn2.Enabled = False
                    End If
                Case 1  ' single booking
                    Call ClickFunction("AllFalse")
                    Call TabSetControls(False)
                    btn15_5.Visible = True
                    btn18.Visible = False
                    tss6.Visible = False

                    msk4.Text = msk0.Text
                    msk5.Text = msk1.Text

                    ' Outside Edit mode, the DebitN and CreditN counters start from zero each time
                    ' this tab is entered.
                    If lblMode.Text <> "Edit" Then
                        m_uvSBook.DebitN = 0
                        m_uvSBook.CreditN = 0
                    End If

                    If bStats = False Then
                        grd2.Visible = True
                        ' Loads only when txtR0 and txt0 are both empty. Otherwise, if none of the
                        ' four fields is "DIV", filled txt0 and txt1 send the user to tab 0, a
                        ' filled txtR0 to tab 2, and txt0 alone still loads. Any "DIV" leaves the
                        ' tab as it is without loading.
                        If txtR0.Text = "" And txt0.Text = "" Then
                            Call SB_LoadMultiRec()
                            Call SB_ShowData()
                            Call SingleBookingLoad()
                            ' Focus ends on cbo9, because the second Focus call overrides the
                            ' first.
                            txtSB0.Focus()
                            cbo9.Focus()
                        ElseIf txt0.Text <> "DIV" And txt1.Text <> "DIV" And txtR0.Text <> "DIV" And txtR1.Text <> "DIV" Then
                            If txt0.Text <> "" And txt1.Text <> "" Then
                                tabc1.SelectedIndex = 0
                            ElseIf txtR0.Text <> "" Then
                                tabc1.SelectedIndex = 2
                            ElseIf txt0.Text <> "" Then
                                Call SB_LoadMultiRec()
                                Call SB_ShowData()
                                Call SingleBookingLoad()
                                txtSB0.Focus()
                                cbo9.Focus()
                            End If
                        End If
                    Else
                        ' With bStats set, tab 1 is never kept. The user returns to tab 0 when
                        ' nValueTAB is 0 and to tab 2 otherwise.
                        If nValueTAB = 0 Then
                            tabc1.SelectedIndex = 0
                        Else
                            tabc1.SelectedIndex = 2
                        End If
                    End If
                Case 2  ' template
                    Call ClickFunction("AllFalse")
                    ' Selects the current month as a zero-based index. In March, Format gives
                    ' "03", and the implicit conversion makes 3 - 1 = 2.
                    cbo6.SelectedIndex = Format(Now, "MM").ToString - 1

                    Call TabSetControls(False)
                    btn15_5.Visible = False
                    btn18.Visible = False
                    tss6.Visible = False
                    If Not ChkSingleOpen.Checked Then
                        If lblMode.Text <> "Edit" Then
                            m_uvSBook.DebitN = 0
                            m_uvSBook.CreditN = 0
                        End If
                        ' A fresh template load (clear grd0 columns, clear form, load table, tag
                        ' option 1) happens only when txt0, txtSB0 and txtR0 are all empty. A
                        ' filled txt0 sends the user to tab 0 and a filled txtSB0 to tab 1.
                        If txt0.Text = "" Then
                            If txtSB0.Text = "" Then
                                If txtR0.Text = "" Then
                                    If grd0.Columns.Count > 0 Then
                                        grd0.Columns.Clear()
                                    End If
                                    Call R_ClearForm2()
                                    Call R_LoadTable()
                                    lblOption.Tag = 1
                                    nValueTAB = m_index
                                End If
                            Else
                                tabc1.SelectedIndex = 1
                            End If
                        Else
                            tabc1.SelectedIndex = 0
                        End If
                    Else
                        If bStats = False Then
                            ChkSingleOpen.Checked = False
                        Else
                            ' Unlike the recording branch, nValueTAB is updated here only on the
                            ' tab-2 path.
                            If nValueTAB = 0 Then
                                tabc1.SelectedIndex = 0
                            Else
                                tabc1.SelectedIndex = 2
                                nValueTAB = m_index
                            End If
                        End If
                    End If

                    ' The combo logic runs only when grd1 already has rows, with bFlagCbo6 set
                    ' first. Show_cmd8 runs on every entry to this tab.
                    If grd1.RowCount > 0 Then
                        bFlagCbo6 = True
                        R_ComboFunction()
                    End If
                    Show_cmd8()
            End Select
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Shows or hides the row-editing buttons and separators as a group. The recording branch
    ''' passes True, and the other two pass False. btn15_5, btn18 and tss6 are set by the caller
    ''' instead.
    ''' </summary>
    Private Sub TabSetControls(ByVal bVisible As Boolean)
        Try

            btn7.Visible = bVisible 'credit row
            btn8.Visible = bVisible 'debit row
            btn9.Visible = bVisible 'send to trans
            btn10.Visible = bVisible 'net row
            btn11.Visible = bVisible 'copy row
            btn12.Visible = bVisible 'input check
            btn17.Visible = bVisible 'readjust
            btn19.Visible = bVisible 'search
            btn15_0.Visible = bVisible
            btn15_2.Visible = bVisible
            btn15_3.Visible = bVisible
            btn15_4.Visible = bVisible
            tss1.Visible = bVisible
            tss3.Visible = bVisible
            tss4.Visible = bVisible
        Catch ex As Exception

        End Try
    End Sub
#End Region




#End Region

#Region " Multiple Single Booking Booking "




    ''' <summary>
    ''' m_nSort nonzero keeps the existing columns and only clears rows. The Finally block resets
    ''' m_nSort and bRestoreGrid, so each flag affects only one call.
    ''' </summary>
    Public Sub SB_ShowData()

        Dim sStr As String = String.Empty
        Dim sStr2 As String = String.Empty

        Dim nCount As Short
        Dim ColumnItem As DataGridViewTextBoxColumn

        Try
            Cursor = Cursors.WaitCursor
            If m_nSort = 0 Then
                If grd2.Columns.Count > 0 Then
                    grd2.Columns.Clear()
                End If
                If grd2.Rows.Count > 0 Then
                    grd2.Rows.Clear()
                End If

                Call SB_LoadGridNames()

                ' One text column is built per arrGrdCol entry, which SB_LoadGridNames fills. The
                ' header comes from the profile key "grd2_col<n>" for this form, falling back to
                ' ColumnName. The column Name is the datafield, which lets cells be addressed by
                ' name, as in grd2.Item("Account", row).
                For nCount = 0 To UBound(arrGrdCol)
                    ColumnItem = New DataGridViewTextBoxColumn
                    With ColumnItem
                        sStr = profile.ReadProfileString(Name, "grd2_col" & nCount, globalVarsGL.g_sGLFrmLngFile)
                        If sStr = "" Then
                            sStr = arrGrdCol(nCount).ColumnName
                        End If
                        .Name = arrGrdCol(nCount).ColumnDatafield
                        .HeaderText = sStr
                        .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        .DefaultCellStyle.Format = arrGrdCol(nCount).ColumnFormat
                        .DefaultCellStyle.Alignment = arrGrdCol(nCount).ColumnAlignment
                        .Width = arrGrdCol(nCount).ColumnWidth

                        ' Columns 11–15 always start hidden. SB_ShowRecordR fills them with VAT
                        ' account, VAT percent, the S/H marker, FC VAT and Key.
                        Select Case nCount
                            Case 11, 12, 13, 14, 15
                                .Visible = False
                        End Select

                        ' Because the left operand compares two equal literals, this condition
                        ' always holds, so columns 9 and 10 start hidden whatever g_bCCCOFlag is.
                        If "M" = "M" Or Not globalvars.g_bCCCOFlag Then
                            Select Case nCount
                                Case 9, 10
                                    .Visible = False
                            End Select
                        End If

                    End With
                    grd2.Columns.Add(ColumnItem)
                Next

            Else
                If grd2.Rows.Count > 0 Then
                    grd2.Rows.Clear()
                End If
            End If

            ' Rows come from SB_ShowSingleRec for m_index 0 and from R_ShowTemplates for m_index
            ' 2. For any other m_index, no rows are added here.
            If m_index = 0 Then
                Call SB_ShowSingleRec()
            ElseIf m_index = 2 Then
                Call R_ShowTemplates()
            End If

            ' The saved layout is a column-index list plus a width list. These come from
            ' g_DataFunctionsDB (keys GLCN3/GLCW3) when g_bGridSettings is set, or else from the
            ' "GL Columns" profile section. An empty index list keeps the arrGrdCol layout.
            If Not bRestoreGrid Then
                If globalvars.g_bGridSettings Then
                    sStr = g_DataFunctionsDB.SaveCTF("GLCN3", "")
                    sStr2 = g_DataFunctionsDB.SaveCTF("GLCW3", "")
                Else
                    sStr = profile.ReadProfileString("GL Columns", "ColumnsSingle", "")
                    sStr2 = profile.ReadProfileString("GL Columns", "ColWidthSingle", "")
                End If
                If F.Length(sStr) <= 0 Then
                Else
                    Call SB_ShowColumns(sStr, sStr2)
                End If
            End If

        Catch ex As Exception

        Finally
            bRestoreGrid = False
            m_nSort = 0
            Cursor = Cursors.Default
        End Try

    End Sub


    ''' <summary>
    ''' Fetches the records matching the number in txtR2 into a DataView and appends one grd2 row
    ''' per record, then a totals row. A value of 0 from txtR2 loads nothing.
    ''' </summary>
    Private Sub R_ShowTemplates()
        Dim dvTempShow As New DataView
        Dim bCont As Boolean
        Dim nCount As Short

        Dim sStr As String = String.Empty
        Dim sStr2 As String
        Dim sStr3 As String
        Dim bRs, bRs2 As Boolean
        Dim ex As Exception
        Dim nTemplates As Short

        Try

            ' Clears the entry form before rows are added, so the per-row account checks start
            ' from a blank form.
            Call SB_ClearEntryForm()

            nTemplates = 1
            sStr = F.GVal(txtR2.Text)

            Try
                ' lKey is always 1 here, so the per-row account check below runs for every record.
                lKey = 1
            Catch ex

            End Try

            ' The query reads m_sTable for m_index 0 and m_sTable2 for m_index 2. For other
            ' m_index values, dvTempShow stays empty and nothing is shown.
            If sStr <> 0 Then
                sStr3 = "1;" & nTemplates & ";1;" & sStr
                sStr2 = "FormNo;BookNr"

                If m_index = 0 Then
                    bRs = FindADORecord(0, 1, dvTempShow, m_sTable, sStr2, sStr3, "", False)
                ElseIf m_index = 2 Then
                    bRs2 = FindADORecord(0, 1, dvTempShow, m_sTable2, sStr2, sStr3, "", False)
                End If

                If dvTempShow.Count > 0 Then
                    For nCount = 0 To dvTempShow.Count - 1
                        ' A record with a VAT code is shown in mode 3, with the VAT columns
                        ' filled. Otherwise it is shown in mode 1.
                        If F.Length(Format(dvTempShow(nCount).Item("BkgVATCode").ToString, "{0}")) > 0 Then
                            Call SB_ShowRecordR(dvTempShow, nCount, 3, False)
                        Else
                            Call SB_ShowRecordR(dvTempShow, nCount, 1, False)
                        End If
                        ' Indexes grd2 by nCount, which assumes grd2 had no rows before this loop
                        ' (SB_ShowData clears them). The row's Account is put into txtSB0 while
                        ' SB_CheckAcct1 and SB_CheckCCCO run with bBlankRowPresent set, then both
                        ' are reset.
                        If lKey = 1 Then
                            txtSB0.Text = grd2.Item("Account", nCount).Value.ToString
                            bBlankRowPresent = True
                            bCont = False
                            Call SB_CheckAcct1(0)
                            Call SB_CheckCCCO(True)
                            bBlankRowPresent = False
                            txtSB0.Text = ""
                        End If
                    Next
                    ' The totals row is appended only when at least one record was found.
                    Call SB_TotalGrid()
                End If
            End If

        Catch ex

        End Try

    End Sub

    ''' <summary>
    ''' Appends a totals row styled in underlined blue. The debit, credit and FC totals are parsed
    ''' from the text of SB_Label10, SB_Label11 and SB_Label16, so those labels must be current
    ''' before this is called. Message 600 labels the first cell, and the totals go to cells 2, 3
    ''' and 6.
    ''' </summary>
    Private Sub SB_TotalGrid()
        Dim dDebit As Double
        Dim dCredit As Double
        Dim dFC As Double
        Dim dsCellStyle As New DataGridViewCellStyle
        Dim sTemp23(16) As String
        Dim nRow As Short
        Dim ex As Exception


        Try

            dsCellStyle.Font = New Font(grd2.Font, FontStyle.Underline)
            dsCellStyle.ForeColor = Color.Blue

            dDebit = g_DataFunctions.GetValue1(SB_Label10.Text)
            dCredit = g_DataFunctions.GetValue1(SB_Label11.Text)
            dFC = g_DataFunctions.GetValue1(SB_Label16.Text)

            sTemp23(0) = g_Messages.ShowMessage(600)
            sTemp23(1) = ""
            sTemp23(2) = g_DataFunctionsDB.ReturnFormattedNum4(dDebit, globalvars.g_sCompanyCurrency)
            sTemp23(3) = g_DataFunctionsDB.ReturnFormattedNum4(dCredit, globalvars.g_sCompanyCurrency)
            sTemp23(4) = ""
            sTemp23(5) = ""
            sTemp23(6) = g_DataFunctionsDB.ReturnFormattedNum4(dFC, globalvars.g_sCompanyCurrency)
            sTemp23(7) = ""
            sTemp23(8) = ""
            sTemp23(9) = ""
            sTemp23(10) = ""
            sTemp23(11) = ""
            sTemp23(12) = ""
            sTemp23(13) = ""
            sTemp23(14) = ""
            sTemp23(15) = ""
            sTemp23(16) = ""

            nRow = grd2.Rows.Add(sTemp23)
            grd2.Rows(nRow).DefaultCellStyle = dsCellStyle

        Catch ex

        End Try
    End Sub


    ''' <summary>
    ''' Builds one grd2 row from record nCount as 16 values keyed 0–15 in a SortedList, then adds
    ''' it. Mode 3 fills the VAT columns and mode 1 leaves them blank. bUpdate is not read.
    ''' </summary>
    Private Sub SB_ShowRecordR(ByVal dvTempShow As DataView, ByVal nCount As Short, ByVal nWhatMode As Short, ByVal bUpdate As Boolean)
        Dim bFound As Boolean
        Dim bIncluVat As Boolean
        Dim dAmount, dAmount1, dVatBase As Double
        Dim nRowColorCtr As Integer
        Dim dVatCol As Double
        Dim dvGrid As DataView = Nothing
        Dim dvGLFIBU As DataView = Nothing
        Dim sCurrency As String
        Dim sTest As String
        Dim sCCCO As String
        Dim slData As New SortedList

        Try

            sCurrency = ""
            dVatCol = 0

            bFound = False
            With dvTempShow(nCount)
                If nWhatMode = 3 Then
                    dAmount = g_DataFunctions.GetValue(.Item("BkgAmountDebit").ToString, 0)
                    dAmount1 = g_DataFunctions.GetValue(.Item("BkgAmountCredit").ToString, 0)
                    dVatBase = g_DataFunctions.GetValue(.Item("BkgVATBase").ToString, 0)
                    nRowColorCtr = 1
                    ' A mode-3 record with zero debit and credit but a nonzero VAT base re-reads
                    ' BkgAmountDebit through another GetValue overload. A nonzero result sets
                    ' bFound and marker "S", and zero gives "H". The marker goes to column 13, and
                    ' FCVAT goes to column 14.
                    If dAmount = 0 And dAmount1 = 0 And dVatBase <> 0 Then
                        dAmount = g_DataFunctions.GetValue(.Item("BkgAmountDebit"), False)
                        bFound = dAmount <> 0
                        dVatCol = g_DataFunctions.GetValue(.Item("FCVAT").ToString, 0)
                        If bFound Then
                            sCurrency = "S"
                        Else
                            sCurrency = "H"
                        End If
                    Else
                        If dVatBase <> 0 Then
                            dVatCol = g_DataFunctions.GetValue(.Item("FCVAT").ToString, 0)
                        End If
                    End If
                End If


                slData.Add(0, Format(.Item("BkgAccount").ToString, "{0}"))
                slData.Add(1, Format(.Item("BkgText").ToString, "{0}"))

                If Not IsDBNull(Format(.Item("BkgVATCode").ToString, "{0}")) Then
                    bIncluVat = GetVATInclu(.Item("BkgVATCode").ToString)
                End If

                ' The debit side is used when the debit is nonzero or bFound is set, and the
                ' credit side otherwise. For VAT-inclusive mode-3 rows, dVatBase came from the
                ' same column, so debit 119 with base 19 gives 119 − 19 + 19 = 119. A set marker
                ' shows 0 instead.
                If g_DataFunctions.GetValue(.Item("BkgAmountDebit").ToString, 0) <> 0 Or bFound Then
                    If nWhatMode = 3 And bIncluVat Then
                        If F.Length(sCurrency) = 0 Then
                            dAmount1 = g_DataFunctions.GetValue(.Item("BkgAmountDebit").ToString, 0) - dVatBase + g_DataFunctions.GetValue(.Item("BkgVATBase").ToString, 0)
                        Else
                            dAmount1 = 0
                        End If
                    Else
                        ' Mode-1 or non-inclusive rows add their VAT base to the running DebitVAT,
                        ' which SB_Label18 shows. The credit side does the same with CreditVAT and
                        ' SB_Label19.
                        m_uvSBook.DebitVAT = m_uvSBook.DebitVAT + g_DataFunctions.GetValue(.Item("BkgVATBase").ToString, 0)
                        SB_Label18.Text = g_DataFunctionsDB.ReturnFormattedNum4(m_uvSBook.DebitVAT, globalvars.g_sCompanyCurrency)
                        dAmount1 = g_DataFunctions.GetValue(.Item("BkgAmountDebit").ToString, 0)
                    End If
                    slData.Add(2, g_DataFunctionsDB.ReturnFormattedNum4(dAmount1, globalvars.g_sCompanyCurrency))
                    slData.Add(3, g_DataFunctionsDB.ReturnFormattedNum4(0, globalvars.g_sCompanyCurrency))
                Else
                    If nWhatMode = 3 And bIncluVat Then
                        If F.Length(sCurrency) <> 0 Then
                            dAmount1 = 0
                        Else
                            dAmount1 = g_DataFunctions.GetValue(.Item("BkgAmountCredit").ToString, 0) - dVatBase + g_DataFunctions.GetValue(.Item("BkgVATBase").ToString, 0)
                        End If
                    Else
                        m_uvSBook.CreditVAT = m_uvSBook.CreditVAT + g_DataFunctions.GetValue(.Item("BkgVATBase").ToString, 0)
                        SB_Label19.Text = g_DataFunctionsDB.ReturnFormattedNum4(m_uvSBook.CreditVAT, globalvars.g_sCompanyCurrency)
                        dAmount1 = g_DataFunctions.GetValue(.Item("BkgAmountCredit").ToString, 0)
                    End If
                    slData.Add(2, g_DataFunctionsDB.ReturnFormattedNum4(0, globalvars.g_sCompanyCurrency))
                    slData.Add(3, g_DataFunctionsDB.ReturnFormattedNum4(dAmount1, globalvars.g_sCompanyCurrency))
                End If

                ' Columns 4–6 are filled only when the record has an FC code, with the rate at 4
                ' decimals. The FC amount is shown as an absolute value (−50 becomes 50), except
                ' on the debit side outside mode 3, where the sign is kept.
                If F.Length(Format(.Item("BkgFCCode").ToString, "{0}")) > 0 Then
                    slData.Add(4, Format(.Item("BkgFCCode").ToString, "{0}"))
                    sTest = Format(.Item("BkgFCCode").ToString, "{0}")
                    slData.Add(5, FormatNumber(.Item("BkgExchRate"), 4, , , False))
                    If g_DataFunctions.GetValue(.Item("BkgAmountDebit").ToString, 0) <> 0 Or bFound Then
                        If nWhatMode = 3 Then
                            If g_DataFunctions.GetValue(.Item("BkgFCAmount"), False) < 0 Then
                                slData.Add(6, g_DataFunctionsDB.ReturnFormattedNum4(.Item("BkgFCAmount") * -1, sTest))
                            Else
                                slData.Add(6, g_DataFunctionsDB.ReturnFormattedNum4(.Item("BkgFCAmount"), sTest))
                            End If
                        Else
                            slData.Add(6, g_DataFunctionsDB.ReturnFormattedNum4(.Item("BkgFCAmount"), (sTest)))
                        End If
                    Else
                        If g_DataFunctions.GetValue(.Item("BkgFCAmount"), False) < 0 Then
                            slData.Add(6, g_DataFunctionsDB.ReturnFormattedNum4(.Item("BkgFCAmount") * -1, sTest))
                        Else
                            slData.Add(6, g_DataFunctionsDB.ReturnFormattedNum4(.Item("BkgFCAmount"), sTest))
                        End If
                    End If
                Else
                    slData.Add(4, "")
                    slData.Add(5, "")
                    slData.Add(6, "")
                End If

                sCCCO = Format(.Item("BkgCC").ToString, "{0}")
                sCCCO = sCCCO & vbTab & Format(.Item("BkgCO").ToString, "{0}")
                ' Mode 3 adds VAT code, VAT base, the VAT account looked up from the code, and VAT
                ' percent. Cost columns 9 and 10 are filled in both modes.
                If nWhatMode = 3 Then
                    slData.Add(7, Format(.Item("BkgVATCode").ToString, "{0}"))
                    slData.Add(8, g_DataFunctionsDB.ReturnFormattedNum4(g_DataFunctions.GetValue(Format(.Item("BkgVATBase").ToString, "{0}"), 0), globalvars.g_sCompanyCurrency))
                    slData.Add(9, Format(.Item("BkgCC").ToString, "{0}"))
                    slData.Add(10, Format(.Item("BkgCO").ToString, "{0}"))
                    slData.Add(11, GetVATAcct(Format(.Item("BkgVATCode").ToString, "{0}")))
                    slData.Add(12, Format(.Item("BkgVATPercent").ToString, "{0}"))
                Else
                    slData.Add(7, "")
                    slData.Add(8, "")
                    slData.Add(9, Format(.Item("BkgCC").ToString, "{0}"))
                    slData.Add(10, Format(.Item("BkgCO").ToString, "{0}"))
                    slData.Add(11, "")
                    slData.Add(12, "")
                End If

                slData.Add(13, sCurrency)
                slData.Add(14, g_DataFunctionsDB.ReturnFormattedNum4(dVatCol, globalvars.g_sCompanyCurrency))
                slData.Add(15, Format(.Item("Key").ToString, "{0}"))

                ' The SortedList keys are the integers 0–15, so Item(n) fetches by key, and the
                ' array is in column order.
                Dim sTemp23(15) As String

                sTemp23(0) = slData.Item(0).ToString
                sTemp23(1) = slData.Item(1).ToString
                sTemp23(2) = slData.Item(2).ToString
                sTemp23(3) = slData.Item(3).ToString
                sTemp23(4) = slData.Item(4).ToString
                sTemp23(5) = slData.Item(5).ToString
                sTemp23(6) = slData.Item(6).ToString
                sTemp23(7) = slData.Item(7).ToString
                sTemp23(8) = slData.Item(8).ToString
                sTemp23(9) = slData.Item(9).ToString
                sTemp23(10) = slData.Item(10).ToString
                sTemp23(11) = slData.Item(11).ToString
                sTemp23(12) = slData.Item(12).ToString
                sTemp23(13) = slData.Item(13).ToString
                sTemp23(14) = slData.Item(14).ToString
                sTemp23(15) = slData.Item(15).ToString

                Dim nRow As Short = grd2.Rows.Add(sTemp23)
                slData.Clear()
                bBlankRowPresent = False
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' sWhatRow lists grd2 column indexes in display order, and sWidth gives matching widths. For
    ''' example, "0;2;1" with "80;120;60" shows column 0 first at 80, column 2 second at 120 and
    ''' column 1 third at 60. Unlisted columns keep their current visibility.
    ''' </summary>
    Private Sub SB_ShowColumns(ByVal sWhatRow As String, ByVal sWidth As String)
        Dim sArrValue() As String
        Dim sArrWidth() As String
        Dim nCount As Short
        Dim ex As Exception

        Try

            sArrValue = Split(sWhatRow, ";")
            sArrWidth = Split(sWidth, ";")

            If sArrValue.Length > 0 Then
                For nCount = 0 To sArrValue.Length - 1
                    grd2.Columns.Item(CInt(sArrValue(nCount).ToString)).Visible = True

                    If "M" = "M" Or Not globalvars.g_bCCCOFlag Then
                        ' Cases 9 and 10 test the column index stored in the saved list, not its
                        ' position there.
                        Select Case CInt(sArrValue(nCount).ToString)
                            Case 9, 10
                                grd2.Columns.Item(CInt(sArrValue(nCount).ToString)).Visible = False
                        End Select
                    End If

                    ' Each listed index needs a width entry at the same position. A shorter width
                    ' list throws, and the Catch ends the loop with the remaining columns
                    ' unchanged.
                    grd2.Columns.Item(CInt(sArrValue(nCount).ToString)).Width = sArrWidth(nCount).ToString
                    grd2.Columns.Item(CInt(sArrValue(nCount).ToString)).DisplayIndex = nCount
                Next
                ' nSColumn records how many columns the saved layout listed.
                nSColumn = sArrValue.Length
            End If


        Catch ex

        End Try
    End Sub

#End Region


End Class
