' Lets the user edit a set of company address labels, a country field, a company number and a
' group of account fields on the financial options form, and keeps each field's display label in
' step with what was typed. Double-clicking an address label calls ShowTextBoxes(-1) to swap the
' labels for text boxes. SaveLabel1 swaps them back with ShowTextBoxes(0) and stores each label
' under the "Company Address" section. The country box txt95 and the lookup routines share the
' bBusy flag to stop re-entry. lkpInfo16.Tag = "-1" marks a country text that still needs
' ShowCountry. Most handlers enable cmd0 on any edit, and every handler swallows its exceptions.
Partial Public Class frmFinancialOptions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stores the four address labels lbl61 to lbl64 under keys L2 to L5 of the "Company Address"
    ''' section for the current company number.
    ''' </summary>
    Private Sub SaveLabel1()
        Dim nMode As Integer
        Dim nIndex As Integer
        Dim nEnd As Integer
        Dim nStart As Integer
        Dim sSection As String
        Dim sValue As String = ""
        Dim sKey As String
        Try
            ' Passing 0 first copies any text still in txt110 to txt113 back into the labels and
            ' shows the labels, so edits made in the text boxes are what gets saved.
            ShowTextBoxes(0)
            sSection = "Company Address"
            nStart = 2
            nEnd = 5
            ' Worked example: nIndex 2 reads lbl61 and saves it as key "L2", and nIndex 5 reads
            ' lbl64 as "L5".
            For nIndex = nStart To nEnd
                ' nMode is never set here, so it keeps its default 0 and each pass reads the
                ' trimmed label text through tbp14's pic0 container.
                If nMode = 0 Then sValue = Trim(tbp14.Controls("pic0").Controls("lbl" & (nIndex + 59)).Text)
                sKey = "L" & Format(nIndex, "")
                g_DataFunctionsDB.SaveLabel5(CType(globalvars, ixleNia.innDatabase).g_lCompanyNr, sSection, sKey, sValue)
            Next
            ' Reached only when all four saves finish without an exception; any exception skips
            ' this flag and is silently dropped.
            globalvars.g_bLngFileOK = True
        Catch exc As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Toggles the address fields between edit mode (bWhat = -1, text boxes shown) and display mode
    ''' (bWhat = 0, labels shown), copying text in the direction of the switch; callers pass only 0
    ''' or -1, because Not 1 is -2 and would leave the labels visible as well.
    ''' </summary>
    Private Sub ShowTextBoxes(ByVal bWhat As Integer)
        Dim nIndex As Integer
        Dim nGroup As Integer
        Dim nMax As Integer
        Dim nPos As Integer
        Dim nNr As Integer
        Try
            Try
                ' Group 1 loops nIndex 0 to 9, but every Select below acts only on group 0, so
                ' only the four group 0 pairs change.
                For nGroup = 0 To 1
                    If nGroup = 0 Then
                        nMax = 3
                    Else
                        nMax = 9
                    End If
                    For nIndex = 0 To nMax
                        nPos = nGroup * 4 + nIndex
                        ' For group 0, nNr runs 2 to 5, pairing txt110 with lbl61 up to txt113
                        ' with lbl64; for example nIndex 0 gives nNr 2, so txt110 and lbl61.
                        nNr = 2 + 15 * nGroup + nIndex
                        Select Case nGroup
                            Case 0
                                pic0.Controls("txt" & (nNr + 108)).Enabled = CBool(bWhat)
                                pic0.Controls("txt" & (nNr + 108)).Visible = CBool(bWhat)
                        End Select
                        Select Case nGroup
                            ' The label is always the opposite of the text box: Not -1 is 0, which
                            ' hides it, and Not 0 is -1, which shows it.
                            Case 0 : pic0.Controls("lbl" & (nNr + 59)).Visible = CBool(Not bWhat)
                        End Select
                        ' Entering edit mode loads the box from the label; leaving it writes the
                        ' box back into the label, which is where SaveLabel1 then reads.
                        If bWhat Then
                            Select Case nGroup
                                Case 0 : pic0.Controls("txt" & (nNr + 108)).Text = pic0.Controls("lbl" & (nNr + 59)).Text
                            End Select
                        Else
                            Select Case nGroup
                                Case 0 : pic0.Controls("lbl" & (nNr + 59)).Text = pic0.Controls("txt" & (nNr + 108)).Text
                            End Select
                        End If
                    Next
                Next
            Catch exc As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Opens the country code picker for txt95 and returns focus to it.
    ''' </summary>
    Private Sub lkp22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lkp22.Click
        Dim nIndex As Integer
        ' Index comes from the sender's name; the Select below acts only when it is 22.
        Dim Index As Short = CShort(F.GVal(sender.name))
        Try
            Cursor = Cursors.WaitCursor
            ' Exit Sub inside the Try still runs the Finally, so the cursor is restored even when
            ' a lookup is already running.
            If bBusy Then Exit Sub
            bBusy = True
            Select Case Index
                ' Any other index leaves nIndex at 0, and TextDown then does nothing.
                Case 22 : nIndex = 95
            End Select
            ' TextDown clears bBusy itself before calling ShowCountryDetails; otherwise that call
            ' would exit at its own bBusy check.
            TextDown(nIndex)
            Select Case Index
                Case 22 : txt95.Focus()
            End Select
            bBusy = False
        Catch exc As Exception
            bBusy = False
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Fills txt95 from the country code picker and then refreshes the country details.
    ''' </summary>
    Private Sub TextDown(ByVal nIndex As Integer)
        Dim Text As String
        Try
            Select Case nIndex
                Case 95
                    Text = txt95.Text
                    ' The picker is seeded with the current box text; an empty result leaves txt95
                    ' and its details unchanged.
                    Text = OpenCountryCodes(1, Text)
                    If Len(Text) > 0 Then
                        ' bBusy must be clear before ShowCountryDetails runs. Setting txt95.Text
                        ' fires txt95_TextChanged, which sets lkpInfo16.Tag to "-1", so
                        ' ShowCountryDetails then goes on to call ShowCountry.
                        bBusy = False
                        txt95.Text = Text
                        ShowCountryDetails(CShort(nIndex))
                    End If
            End Select
        Catch exc As Exception
        End Try
    End Sub

    ''' <summary>
    ''' F4 in the country box does the same as clicking lkp22; other keys are ignored.
    ''' </summary>
    Private Sub txt95_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt95.KeyDown
        Try
            If e.KeyCode = Keys.F4 Then
                ' lkp22 is passed as the sender because lkp22_Click reads its Index from the
                ' sender's name.
                lkp22_Click(lkp22, Nothing)
            End If
        Catch exc As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Leaving the box runs the country lookup, but only when lkpInfo16.Tag marks the text as
    ''' changed.
    ''' </summary>
    Private Sub txt95_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt95.LostFocus
        Try
            ShowCountryDetails(95)
        Catch exc As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the country for the text in txt95 and fills lkpInfo16, guarded by bBusy so it
    ''' cannot run inside another lookup.
    ''' </summary>
    Private Sub ShowCountryDetails(ByVal nTemp As Short)
        ' Only a result of 95 does any work; other values fall through the Select.
        Dim nType As Short = CShort(F.GVal(CStr(nTemp)))
        Dim sFilter As String
        Try
            If bBusy Then Exit Sub
            Select Case nType
                Case 95
                    bBusy = True
                    Select Case nType
                        Case 95
                            sFilter = txt95.Text
                            ' txt95_TextChanged sets the Tag to "-1" after an edit; Val of "" or
                            ' "0" is 0, which skips the lookup.
                            If Val(lkpInfo16.Tag) <> 0 Then
                                nTemp = CShort(ShowCountry(sFilter, -1, txt95, lkpInfo16))
                            End If
                    End Select
                    ' bBusy is cleared on both the normal path and the exception path.
                    bBusy = False
            End Select
        Catch exc As Exception
            bBusy = False
        End Try
    End Sub

    ''' <summary>
    ''' Marks the country field as edited: enables cmd0 and clears lkpInfo16 until
    ''' ShowCountryDetails fills it again.
    ''' </summary>
    Private Sub txt95_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt95.TextChanged
        Dim Index As Short = CShort(F.GVal(sender.name))
        Try
            ' Skipped while bIniForm is set, so filling fields during form set-up neither enables
            ' cmd0 nor resets the country info.
            If bIniForm Then Exit Sub
            cmd0.Enabled = True
            ' Makes Enter on the form press cmd0.
            AcceptButton = cmd0
            Select Case Index
                Case 95
                    lkpInfo16.Text = ""
                    ' A Tag of "-1" is the marker ShowCountryDetails checks before calling
                    ' ShowCountry.
                    lkpInfo16.Tag = "-1"
            End Select
        Catch exc As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Double-clicking an address label switches all four to edit mode and focuses the box for the
    ''' label that was clicked.
    ''' </summary>
    Private Sub lbl61_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl61.DoubleClick, lbl62.DoubleClick, lbl63.DoubleClick, lbl64.DoubleClick
        Dim Index As Short = CShort(F.GVal(sender.name))
        Try
            Select Case Index
                Case 61 To 64
                    ShowTextBoxes(-1)
                    cmd0.Enabled = True
                    Select Case Index
                        ' Index + 49 matches ShowTextBoxes' pairing; for example lbl62 gives 111,
                        ' so txt111 gets focus.
                        Case 61 To 64 : pic0.Controls.Item("txt" & (Index + 49)).Focus()
                    End Select
            End Select
        Catch exc As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Any edit in txt88 to txt100 enables cmd0; txt95 also has its own TextChanged handler, and
    ''' both run.
    ''' </summary>
    Private Sub txt88_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt88.TextChanged, txt89.TextChanged, txt90.TextChanged, txt91.TextChanged, txt92.TextChanged, txt93.TextChanged, txt94.TextChanged, txt95.TextChanged, txt96.TextChanged, txt97.TextChanged, txt98.TextChanged, txt99.TextChanged, txt100.TextChanged
        Try
            cmd0.Enabled = True
        Catch exc As Exception
        End Try
    End Sub

    Private Sub txt106_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt106.KeyDown
        Try
        Catch exc As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Shows the company name for the number typed in txt106 in lkpInfo18.
    ''' </summary>
    Private Sub txt106_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt106.LostFocus
        Dim sSQLSt As String
        Dim DView As DataView
        Dim sName As String
        Dim nCpyNum As Long
        Try

            ' Only text that parses as a Long after trimming reaches the query; for example " 12 "
            ' becomes 12, giving "... WHERE Cpynum = 12". Other text runs no query and leaves
            ' lkpInfo18 as it was.
            If Long.TryParse(Trim(txt106.Text), nCpyNum) Then
                sSQLSt = "SELECT Cpyname FROM MLB001 WHERE Cpynum = " & nCpyNum & ""
                DView = BLLDF.ExecuteDataTable(0, sSQLSt).DefaultView
                ' When no row matches, lkpInfo18 keeps its previous text; otherwise the first
                ' row's Cpyname is used.
                If DView.Count > 0 Then
                    sName = DView(0)("Cpyname").ToString
                    lkpInfo18.Text = sName
                End If
            End If

        Catch exc As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Any edit in txt124 to txt139 enables cmd0, and for txt129 to txt139 it also refreshes the
    ''' paired info label.
    ''' </summary>
    Private Sub txtMRR_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt125.TextChanged, txt126.TextChanged, txt124.TextChanged, txt127.TextChanged, txt129.TextChanged, txt130.TextChanged, txt131.TextChanged, txt132.TextChanged, txt133.TextChanged, txt134.TextChanged, txt135.TextChanged, txt136.TextChanged, txt137.TextChanged, txt138.TextChanged, txt139.TextChanged
        Dim Index As Integer = CInt(F.GVal(eventSender.name))
        Try
            cmd0.Enabled = True
            ' 124 to 127 have no case and only enable cmd0. Each of 129 to 139 clears its info
            ' label when the box is empty, without calling ReturnNr_ChartOfAccounts. The same box
            ' and label pairs are used in lkp30_Click, so the two lists must change together.
            Select Case Index
                Case 129
                    If txt129.Text = "" Then
                        info15.Text = ""
                    Else
                        ' The box text may hold several entries joined by ";" by lkp30_Click; the
                        ' whole string is passed on with mode 1, as in every case here.
                        info15.Text = ReturnNr_ChartOfAccounts(txt129.Text, 1)
                    End If
                Case 130
                    If txt130.Text = "" Then
                        info16A.Text = ""
                    Else
                        info16A.Text = ReturnNr_ChartOfAccounts(txt130.Text, 1)
                    End If
                Case 131
                    If txt131.Text = "" Then
                        info16B.Text = ""
                    Else
                        info16B.Text = ReturnNr_ChartOfAccounts(txt131.Text, 1)
                    End If
                Case 132
                    If txt132.Text = "" Then
                        info16C.Text = ""
                    Else
                        info16C.Text = ReturnNr_ChartOfAccounts(txt132.Text, 1)
                    End If
                Case 133
                    If txt133.Text = "" Then
                        info18.Text = ""
                    Else
                        info18.Text = ReturnNr_ChartOfAccounts(txt133.Text, 1)
                    End If
                Case 134
                    If txt134.Text = "" Then
                        info19.Text = ""
                    Else
                        info19.Text = ReturnNr_ChartOfAccounts(txt134.Text, 1)
                    End If
                Case 135
                    If txt135.Text = "" Then
                        info21A.Text = ""
                    Else
                        info21A.Text = ReturnNr_ChartOfAccounts(txt135.Text, 1)
                    End If
                Case 136
                    If txt136.Text = "" Then
                        info21B.Text = ""
                    Else
                        info21B.Text = ReturnNr_ChartOfAccounts(txt136.Text, 1)
                    End If
                Case 137
                    If txt137.Text = "" Then
                        info24A.Text = ""
                    Else
                        info24A.Text = ReturnNr_ChartOfAccounts(txt137.Text, 1)
                    End If
                Case 138
                    If txt138.Text = "" Then
                        info24B.Text = ""
                    Else
                        info24B.Text = ReturnNr_ChartOfAccounts(txt138.Text, 1)
                    End If
                Case 139
                    If txt139.Text = "" Then
                        info24C.Text = ""
                    Else
                        info24C.Text = ReturnNr_ChartOfAccounts(txt139.Text, 1)
                    End If
            End Select
        Catch exc As System.Exception
        End Try
    End Sub


    ''' <summary>
    ''' Lookup buttons for the account fields: each button opens an account search and adds the
    ''' chosen account to its box.
    ''' </summary>
    Private Sub lkp30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lkp30.Click, lkp31.Click, lkp32.Click, lkp33.Click, lkp34.Click, lkp35.Click, lkp36.Click, lkp37.Click, lkp38.Click, lkp39.Click, lkp40.Click
        Dim Index As Short
        Dim sTmp As String
        Dim sFilter As String
        Dim bOK As Boolean
        Try
            Cursor = Cursors.WaitCursor
            Index = CShort(F.GVal(sender.name))
            Select Case Index
                ' The button's Index + 99 gives its box (30 gives txt129, up to 40 giving txt139),
                ' and the info labels follow the same order as in txtMRR_TextChanged.
                Case 30 To 40
                    Select Case Index
                        Case 30 'Inkomstenbelasting van het tijdvak
                            ' The trimmed current text serves both as the search filter and as the
                            ' prefix that is kept afterwards.
                            sFilter = Trim(txt129.Text)
                            ' Every button uses the same arguments ("1234", the currency in
                            ' lblCurrency and 2); an empty result leaves the box untouched.
                            sTmp = LookUpAccounts(sFilter, "1234", Trim(lblCurrency.Text), 2)
                            If sTmp <> "" Then
                                ' ShowAccountNr gets the box and its info label; its return in bOK
                                ' is not read afterwards.
                                bOK = ShowAccountNr(txt129, info15, sTmp, True, "", Trim(lblCurrency.Text), 2)
                                ' Earlier entries are kept: if the box held "8000" and holds
                                ' "8100" after ShowAccountNr, it ends up as "8000;8100". An empty
                                ' filter leaves the new value alone.
                                If sFilter <> "" Then
                                    ' This assignment fires txtMRR_TextChanged, which refills
                                    ' info15 from the combined text.
                                    txt129.Text = sFilter & ";" & txt129.Text
                                End If
                            End If
                        Case 31 'Af: Af te dragen omzetbelasting
                            sFilter = Trim(txt130.Text)
                            sTmp = LookUpAccounts(sFilter, "1234", Trim(lblCurrency.Text), 2)
                            If sTmp <> "" Then
                                bOK = ShowAccountNr(txt130, info16A, sTmp, True, "", Trim(lblCurrency.Text), 2)
                                If sFilter <> "" Then
                                    txt130.Text = sFilter & ";" & txt130.Text
                                End If
                            End If
                        Case 32 'Af: Af te dragen omzetbelasting BR 
                            sFilter = Trim(txt131.Text)
                            sTmp = LookUpAccounts(sFilter, "1234", Trim(lblCurrency.Text), 2)
                            If sTmp <> "" Then
                                bOK = ShowAccountNr(txt131, info16B, sTmp, True, "", Trim(lblCurrency.Text), 2)

                                If sFilter <> "" Then
                                    txt131.Text = sFilter & ";" & txt131.Text
                                End If
                            End If
                        Case 33 'Af: Af
                            sFilter = Trim(txt132.Text)
                            sTmp = LookUpAccounts(sFilter, "1234", Trim(lblCurrency.Text), 2)
                            If sTmp <> "" Then
                                bOK = ShowAccountNr(txt132, info16C, sTmp, True, "", Trim(lblCurrency.Text), 2)
                                If sFilter <> "" Then
                                    txt132.Text = sFilter & ";" & txt132.Text
                                End If
                            End If
                        Case 34 'Outstanding VAT on sales during this period whose invoice was not issued/paid within 253 days after supply
                            sFilter = Trim(txt133.Text)
                            sTmp = LookUpAccounts(sFilter, "1234", Trim(lblCurrency.Text), 2)
                            If sTmp <> "" Then
                                bOK = ShowAccountNr(txt133, info18, sTmp, True, "", Trim(lblCurrency.Text), 2)
                                If sFilter <> "" Then
                                    txt133.Text = sFilter & ";" & txt133.Text
                                End If
                            End If
                        Case 35 'Outstanding VAT on purchases during previous periods whose payment was now made within 253 days after Receipt
                            sFilter = Trim(txt134.Text)
                            sTmp = LookUpAccounts(sFilter, "1234", Trim(lblCurrency.Text), 2)
                            If sTmp <> "" Then
                                bOK = ShowAccountNr(txt134, info19, sTmp, True, "", Trim(lblCurrency.Text), 2)

                                If sFilter <> "" Then
                                    txt134.Text = sFilter & ";" & txt134.Text
                                End If
                            End If
                        Case 36 'Managerial remuneration
                            sFilter = Trim(txt135.Text)
                            sTmp = LookUpAccounts(sFilter, "1234", Trim(lblCurrency.Text), 2)
                            If sTmp <> "" Then
                                bOK = ShowAccountNr(txt135, info21A, sTmp, True, "", Trim(lblCurrency.Text), 2)
                                If sFilter <> "" Then
                                    txt135.Text = sFilter & ";" & txt135.Text
                                End If
                            End If
                        Case 37 'Managerial remuneration
                            sFilter = Trim(txt136.Text)
                            sTmp = LookUpAccounts(sFilter, "1234", Trim(lblCurrency.Text), 2)
                            If sTmp <> "" Then
                                bOK = ShowAccountNr(txt136, info21B, sTmp, True, "", Trim(lblCurrency.Text), 2)

                                If sFilter <> "" Then
                                    txt136.Text = sFilter & ";" & txt136.Text
                                End If
                            End If
                        Case 38 'Payments to contractors/ PAWEs etc in which tax on payments must be retained.
                            sFilter = Trim(txt137.Text)
                            sTmp = LookUpAccounts(sFilter, "1234", Trim(lblCurrency.Text), 2)
                            If sTmp <> "" Then
                                bOK = ShowAccountNr(txt137, info24A, sTmp, True, "", Trim(lblCurrency.Text), 2)

                                If sFilter <> "" Then
                                    txt137.Text = sFilter & ";" & txt137.Text
                                End If
                            End If
                        Case 39 'Payments to contractors/ PAWEs etc in which tax on payments must be retained.
                            sFilter = Trim(txt138.Text)
                            sTmp = LookUpAccounts(sFilter, "1234", Trim(lblCurrency.Text), 2)
                            If sTmp <> "" Then
                                bOK = ShowAccountNr(txt138, info24B, sTmp, True, "", Trim(lblCurrency.Text), 2)

                                If sFilter <> "" Then
                                    txt138.Text = sFilter & ";" & txt138.Text
                                End If
                            End If
                        Case 40 'Payments to contractors/ PAWEs etc in which tax on payments must be retained.
                            sFilter = Trim(txt139.Text)
                            sTmp = LookUpAccounts(sFilter, "1234", Trim(lblCurrency.Text), 2)
                            If sTmp <> "" Then
                                bOK = ShowAccountNr(txt139, info24C, sTmp, True, "", Trim(lblCurrency.Text), 2)

                                If sFilter <> "" Then
                                    txt139.Text = sFilter & ";" & txt139.Text
                                End If
                            End If
                    End Select
            End Select
        Catch exc As System.Exception
        Finally
            ' The cursor is restored even when a lookup throws; the exception itself is dropped.
            Cursor = Cursors.Default
        End Try
    End Sub
End Class
