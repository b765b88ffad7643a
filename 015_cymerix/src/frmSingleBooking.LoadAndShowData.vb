' Drives the single-booking entry form. On load it puts menu and toolbar captions into the chosen
' language, fills lookup tables and combo boxes, then ShowData builds the grid columns and loads
' the transaction currently selected on frmRecording. ShowData reapplies the column order and
' widths saved under "GL Columns", and SaveColumnSizeWidth writes them back. CheckAcct1,
' CheckAcct2 and CheckCCCO validate the accounts typed into the grp0 text boxes and set currency,
' VAT and cost centre/object state through shared form fields. bBlankRowPresent selects whether
' account-1 or account-2 state is affected, and ShowData always resets bRestoreGrid and m_nSort
' when it ends. Option Compare Text makes every string comparison here case-insensitive, including
' the "mnu"/"btn" prefix tests, the "DIV" check and the currency-code comparisons.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.IO
Partial Public Class frmSingleBooking
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Order matters: captions are translated before the tooltips copy them, INI options are read
    ''' before any table loads, and ShowData runs last so the grid and account state already exist.
    ''' Any exception jumps to the empty Catch and skips every later step, so tooltips and button
    ''' states can stay unset.
    ''' </summary>
    Private Sub frmSingleBooking_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try

            ' Show menu texts in desired language.
            ShowMenuLabels()
            ' Show toolbar texts in desired language.
            ShowTlbrLabels()
            ' The general label pass runs only when the language file flag is set; menu and
            ' toolbar captions are attempted regardless and fall back to their designer text.
            If globalvars.g_bLngFileOK Then modCCGL.ShowLabelsGL(Me)

            ' Read the initialization settings from the INI file.
            GetINIOptions()
            bShownAll = False

            ' Starts in first-account mode, so the account checks that follow write to the
            ' account-1 fields.
            bBlankRowPresent = True
            ' Load the grid in the booking input window.. all blank lines.
            LoadTable(True, "")
            ' Load all the standard descriptions.
            LoadStandardText()
            ' Load all the vatcodes for linking account to VAT.
            LoadVATCode()
            ' Load up the different currencies in comboboxes
            LoadcboTable0()
            LoadcboTable1()
            LoadListTable(4, 3)
            LoadListTable(5, 4)
            ' Load the defaults into the grd for Templates.
            LoadBookingTemplates()
            ' Check for different currency than Euro.
            If F.Length(Format(cbo1.Text.ToString, "{0}")) > 0 Then
                ' Parse out the delimited fields that are put in the dbobject when the user
                ' selects the currency from the ddl.  Use the description and the decimals
                ' figure to split one value to 2 textboxes.
                cbo1.Text = Format(cbo1.Text.ToString, "{0}")
                cbo0.Text = Format(cbo0.Text.ToString, "{0}")
                GetExchRate()
            End If

            'Get account details.
            ReadAccount()
            '
            m_uvSBook.DebitVAT = 0
            ' VAT totals are zeroed before ShowData so the loaded lines start from nothing.
            m_uvSBook.CreditVAT = 0
            ' The names are built by appending the digit, so i = 7, 8, 9 clears Label17, Label18
            ' and Label19; a name not found directly on the form gives Nothing and ends the load
            ' through the Catch.
            For i As Int16 = 7 To 9
                CType(Me.Controls("Label1" & i), Label).Text = ""
            Next i

            ' Move data to the screen
            ShowData()
            ' Open the screen
            frmRecording.ChkSingleOpen.Checked = True
            ' Tooltips reuse the already translated menu captions, so this must come after
            ' ShowMenuLabels.
            btn0.ToolTipText = F.StripULine(mnu0_0.Text)
            btn1.ToolTipText = F.StripULine(mnu0_1.Text)
            btn2.ToolTipText = F.StripULine(mnu2_0.Text)
            ' The cost centre and cost object boxes appear only when the same version flag is set
            ' that CheckCCCO tests before doing anything.
            txt8.Visible = CType(globalvars, ixleNia.innVersions).g_bCCCOFlag
            txt9.Visible = CType(globalvars, ixleNia.innVersions).g_bCCCOFlag
            ' btn0 and btn1 depend on the row count left by ShowData, so they are enabled only
            ' when a booking was loaded.
            btn0.Enabled = grd.RowCount > 0
            btn1.Enabled = grd.RowCount > 0
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Translates the top-level menu items and the drop-down items of mnu0, mnu1 and mnu2, one
    ''' level deep only. Each item whose name starts with "mnu" gets the text stored under the form
    ''' name and item name in the language file, and keeps its designer text when none is stored.
    ''' Items with other names, such as separators, are left alone. A name shorter than three
    ''' characters makes Substring throw, which ends the whole method silently.
    ''' </summary>
    Private Sub ShowMenuLabels()
        Try
            Dim iIndex As Integer
            Dim vControl As Object
            Dim sString As String
            For iIndex = 0 To mnu.Items.Count - 1
                If mnu.Items.Item(iIndex).Name.Substring(0, 3) = "mnu" Then
                    vControl = mnu.Items.Item(iIndex)
                    ' vControl is typed Object, so .name and .Text are resolved late-bound at run
                    ' time.
                    sString = profile.ReadProfileString(Me.Name, vControl.name, globalVarsGL.g_sGLFrmLngFile)
                    If sString = "" Then sString = vControl.Text
                    vControl.Text = sString
                End If
            Next iIndex
            For iIndex = 0 To mnu0.DropDownItems.Count - 1
                If mnu0.DropDownItems.Item(iIndex).Name.Substring(0, 3) = "mnu" Then
                    vControl = mnu0.DropDownItems.Item(iIndex)
                    sString = profile.ReadProfileString(Me.Name, vControl.name, globalVarsGL.g_sGLFrmLngFile)
                    If sString = "" Then sString = vControl.Text
                    vControl.Text = sString
                End If
            Next iIndex
            For iIndex = 0 To mnu1.DropDownItems.Count - 1
                If mnu1.DropDownItems.Item(iIndex).Name.Substring(0, 3) = "mnu" Then
                    vControl = mnu1.DropDownItems.Item(iIndex)
                    sString = profile.ReadProfileString(Me.Name, vControl.name, globalVarsGL.g_sGLFrmLngFile)
                    If sString = "" Then sString = vControl.Text
                    vControl.Text = sString
                End If
            Next iIndex
            For iIndex = 0 To mnu2.DropDownItems.Count - 1
                If mnu2.DropDownItems.Item(iIndex).Name.Substring(0, 3) = "mnu" Then
                    vControl = mnu2.DropDownItems.Item(iIndex)
                    sString = profile.ReadProfileString(Me.Name, vControl.name, globalVarsGL.g_sGLFrmLngFile)
                    If sString = "" Then sString = vControl.Text
                    vControl.Text = sString
                End If
            Next iIndex
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same lookup as ShowMenuLabels, applied to toolbar items whose names start with "btn"; the
    ''' first failure stops the rest of the toolbar from being translated.
    ''' </summary>
    Private Sub ShowTlbrLabels()
        Try
            Dim i As Int16
            Dim vControl As Object
            Dim sString As String
            ' Toolbar buttons.
            For i = 0 To tlbr.Items.Count - 1
                If tlbr.Items.Item(i).name.substring(0, 3) = "btn" Then
                    vControl = tlbr.Items(i)
                    sString = profile.ReadProfileString(Me.Name, vControl.name, globalVarsGL.g_sGLFrmLngFile)
                    If sString = "" Then sString = vControl.text
                    vControl.text = sString
                End If
            Next i
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Applies a saved layout: sWhatRow lists column indexes in display order and sWidth lists the
    ''' matching widths. For example, "2;0;5" with "80;120;60" shows column 2 first at width 80,
    ''' column 0 second at 120 and column 5 third at 60. Columns not listed keep their current
    ''' visibility. If there are fewer widths than indexes, the index error ends the loop early and
    ''' leaves the later columns untouched.
    ''' </summary>
    Private Sub ShowColumns(ByVal sWhatRow As String, ByVal sWidth As String)
        Try
            Dim sArr As String()
            Dim sArrWidth As String()
            Dim i As Int16
            sArr = Split(sWhatRow, ";")
            sArrWidth = Split(sWidth, ";")
            If sArr.Length > 0 Then
                For i = 0 To sArr.Length - 1
                    grd.Columns.Item(CInt(sArr(i).ToString)).Visible = True
                    ' The width string is converted implicitly to an integer; text that is not
                    ' numeric throws and stops the loop.
                    grd.Columns.Item(CInt(sArr(i).ToString)).Width = sArrWidth(i).ToString
                    grd.Columns.Item(CInt(sArr(i).ToString)).DisplayIndex = i
                Next i
                ' Records how many columns the layout showed; SaveColumnSizeWidth sizes its arrays
                ' from this count.
                nSColumn = sArr.Length
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Does the reverse of ShowColumns: each visible column is placed in a slot by its
    ''' DisplayIndex, then the slots are joined in order. For example, column 3 shown first at width
    ''' 90 and column 1 shown second at width 150 save as "3;1" and "90;150". The result is written
    ''' to the same "GL Columns" keys that ShowData reads back.
    ''' </summary>
    Private Sub SaveColumnSizeWidth()
        Try
            Dim sDisplay As String = String.Empty
            Dim sWidth As String = String.Empty
            Dim vGridCol As DataGridViewColumn
            Dim iColNo As Int16
            Dim iCol As Int16
            Dim sDispIndex As String()
            Dim sDispWidth As String()

            iColNo = nSColumn
            ' nSColumn must be at least one more than the highest DisplayIndex among visible
            ' columns. If it is 0 the arrays are empty, the first visible column raises an index
            ' error and nothing is saved.
            ReDim sDispIndex(iColNo - 1)
            ReDim sDispWidth(iColNo - 1)
            For Each vGridCol In grd.Columns
                If vGridCol.Visible Then
                    iCol = vGridCol.DisplayIndex
                    sDispIndex(iCol) = vGridCol.Index
                    sDispWidth(iCol) = vGridCol.Width.ToString
                End If
            Next
            For iColNo = 0 To sDispIndex.Length - 1
                ' Display positions that no visible column filled stay Nothing and are skipped, so
                ' gaps produce no empty entries.
                If Not IsNothing(sDispIndex(iColNo)) Then
                    If Trim(sDispIndex(iColNo).ToString) <> "" Then
                        ' A separator is added only before the second and later entries, so
                        ' neither string starts with ";".
                        If Trim(sDisplay) <> "" Then
                            sDisplay = sDisplay & ";"
                            sWidth = sWidth & ";"
                        End If
                        sDisplay = sDisplay & sDispIndex(iColNo).ToString
                        sWidth = sWidth & sDispWidth(iColNo).ToString
                    End If
                End If
            Next iColNo
            profile.SaveProfileString("GL Columns", "ColumnsSingle", sDisplay, "")
            profile.SaveProfileString("GL Columns", "ColWidthSingle", sWidth, "")
        Catch
        End Try
    End Sub
    '
    ' ====================================================================
    '      Name: ShowData
    '       Aim: put the data to the screen
    ' ====================================================================
    Public Sub ShowData()
        Dim sWhatRow As String = String.Empty
        Dim sWidthColumns As String = String.Empty
        Dim i As Int16
        Dim vColProperty As DataGridViewTextBoxColumn = Nothing
        Dim e As Exception
        Dim iUpperBound As Int16
        Try
            Me.Cursor = Cursors.WaitCursor
            ' A non-zero m_nSort keeps the existing columns and only clears the rows; the Finally
            ' block resets it to 0, so the next call rebuilds the columns.
            If m_nSort = 0 Then
                If grd.Columns.Count > 0 Then grd.Columns.Clear()
                If grd.Rows.Count > 0 Then grd.Rows.Clear()

                ' LoadGridNames fills arrGrdCol, and each entry supplies the datafield name,
                ' default header, format, alignment and width of one column.
                LoadGridNames()
                iUpperBound = UBound(arrGrdCol)
                For i = 0 To iUpperBound
                    vColProperty = New DataGridViewTextBoxColumn
                    With vColProperty
                        ' The header is looked up under "grd_col" plus the index, for example
                        ' "grd_col3", and the default name from arrGrdCol is used when the
                        ' language file has none.
                        sWhatRow = profile.ReadProfileString(Me.Name, "grd_col" & i, globalVarsGL.g_sGLFrmLngFile)
                        If sWhatRow = "" Then sWhatRow = arrGrdCol(i).ColumnName
                        ' Columns are named by datafield, so other code can address cells by name,
                        ' as ShowSingleRec does with grd.Item("Account", 0).
                        .Name = arrGrdCol(i).ColumnDatafield
                        .HeaderText = sWhatRow.ToString
                        .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        .DefaultCellStyle.Format = arrGrdCol(i).ColumnFormat
                        .DefaultCellStyle.Alignment = arrGrdCol(i).ColumnAlignment
                        .Width = arrGrdCol(i).ColumnWidth
                        ' Columns at positions 11 through 15 are created hidden; a saved layout
                        ' can still make them visible through ShowColumns.
                        Select Case i
                            Case 11 To 15
                                .Visible = False
                        End Select
                    End With
                    grd.Columns.Add(vColProperty)
                Next i
            Else
                If grd.Rows.Count > 0 Then grd.Rows.Clear()
            End If
            ' Rows are loaded only after the columns exist, because the row display depends on
            ' those column names.
            ShowSingleRec()
            ' When bRestoreGrid is True the saved layout is skipped and the grid keeps the
            ' designer layout just built.
            If bRestoreGrid = False Then
                sWhatRow = profile.ReadProfileString("GL Columns", "ColumnsSingle", "")
                sWidthColumns = profile.ReadProfileString("GL Columns", "ColWidthSingle", "")
                ' When no layout has been saved, the method returns here; the Finally block still
                ' resets the flags and the cursor.
                If F.Length(sWhatRow) <= 0 Then
                    Exit Sub
                End If
                '
                ShowColumns(sWhatRow, sWidthColumns)
            End If
        Catch e
        Finally
            ' The flags are reset on every exit, including after an exception, so each one-off
            ' request affects only a single call.
            bRestoreGrid = False
            m_nSort = 0
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    '
    ' ====================================================================
    '      Name: ShowSingleRec
    '       Aim: show Single entries
    ' ====================================================================
    '
    Private Sub ShowSingleRec()
        ' Loads the lines of the booking selected on frmRecording into the form. Three keys are
        ' taken from frmRecording: the entry number from lblTNr, the line sequence from lblTNr's
        ' Tag, and the voucher from lblVoucher. If any of them is zero, nothing is loaded and the
        ' form stays cleared.
        Dim DV As DataView = Nothing
        Dim lCurrentEntry As Integer
        Dim sCriteria As String
        Dim sFields As String
        Dim lTrans As Integer
        Dim sVoucher As String
        Dim bFound As Boolean
        Dim bFound2 As Boolean
        Dim nRecs As Int16
        Dim bReadOnly As Boolean
        Dim nValue As Int16 = 0
        Try

            ' The entry form is cleared first so nothing from a previous transaction remains when
            ' no lines are found.
            Call ClearEntryForm()
            lCurrentEntry = F.GVal(frmRecording.lblTNr.Text)
            lTrans = F.GVal(CStr(frmRecording.lblTNr.Tag))
            sVoucher = F.GVal(frmRecording.Controls("lblVoucher").Text)
            If lCurrentEntry <> 0 _
                And sVoucher <> 0 _
                And lTrans <> 0 Then
                ' Work with entries that match the BkgtranNr, which means that
                ' they are singles to be added.
                sCriteria = "1;" & lCurrentEntry & ";1;" & sVoucher
                ' Field names and criteria are both semicolon lists; for entry 120 and voucher 45
                ' the criteria read "1;120;1;45", matched against BkgTranNr and Bkgvoucher.
                sFields = "BkgTranNr;" & _
                            "Bkgvoucher"
                ' The first query fills the shared dvShowUpdate with every line of the entry and
                ' voucher, sorted by Bkgvouchseq; the second query narrows the search to the
                ' single selected sequence, into the local DV.
                bFound = FindADORecord(0, 1, dvShowUpdate, _
                                        m_sTable, _
                                        sFields, _
                                        sCriteria, "Bkgvouchseq", False)
                sCriteria = "1;" & lCurrentEntry & ";1;" & sVoucher & ";1;" & lTrans
                sFields = "BkgTranNr;" & _
                            "Bkgvoucher;" & _
                            "Bkgvouchseq"
                bFound2 = FindADORecord(0, 1, DV, _
                                                   m_sTable, _
                                                   sFields, _
                                                   sCriteria, "", False)
                ' If the lookup leaves DV as Nothing, this line throws and the empty Catch leaves
                ' the form blank.
                If DV.Count > 0 Then
                    ' Lines are shown only when the selected line has no opposite account or has
                    ' "DIV" there; any other opposite account leaves the form empty.
                    If Format(DV(0).Item("BkgAcctNumOpp").ToString, "{0}") = "" _
                        Or DV(0).Item("BkgAcctNumOpp").ToString = "DIV" Then
                        '   Check to see if they are ARAP, MLG001, account
                        ' If they are then skip because the booking will come up when
                        ' you look at the debtor file.
                        For nValue = 0 To dvShowUpdate.Count - 1
                            If dvShowUpdate(nValue).Item("BkgTranNr") = lCurrentEntry Then
                                ' A line with a VAT code is shown in mode 3 and any other line in
                                ' mode 1. After a VAT line the index is advanced once more, so the
                                ' row that follows is not shown on its own. With 4 rows and a VAT
                                ' line at index 1, row 2 is skipped; with the VAT line at index 2,
                                ' the index becomes 3, which equals Count - 1, and the loop exits
                                ' without showing row 3.
                                If F.Length(Format(dvShowUpdate(nValue).Item("BkgVATCode").ToString, "{0}")) > 0 Then
                                    ShowRecord(dvShowUpdate, nValue, 3, False)
                                    nRecs = nValue
                                    nValue = nValue + 1
                                    If nValue = dvShowUpdate.Count - 1 Then
                                        Exit For
                                    End If
                                Else
                                    ShowRecord(dvShowUpdate, nValue, 1, False)
                                End If
                                Err.Number = 0
                                If Err.Number <> 0 Then
                                    Exit For
                                Else
                                    ' Only for sequence 1, the first grid row's account is copied
                                    ' into txt0 and checked in first-account mode so that currency
                                    ' and cost centre/object defaults apply. The mode flag and
                                    ' txt0 are then restored.
                                    If lTrans = 1 Then
                                        'Check for the Accounts
                                        txt0.Text = grd.Item("Account", 0).Value.ToString
                                        bBlankRowPresent = True
                                        bReadOnly = False
                                        Call CheckAcct1(0)
                                        CheckCCCO(True)
                                        bBlankRowPresent = False
                                        txt0.Text = ""
                                    End If
                                End If
                            End If
                        Next nValue
                    End If
                End If
            End If
        Catch
        End Try
    End Sub
    '
    ' ====================================================================
    '      Name: CheckCCCO
    '       Aim: Check if the account defaults cost centre/object
    ' ====================================================================
    '
    Private Sub CheckCCCO(ByVal bWhatNew As Boolean)
        ' Sets the cost centre (txt8) and cost object (txt9) boxes from the chart-of-accounts row
        ' of the account in txt0. When bWhatNew is True the account's default codes are written
        ' into the boxes; when False the typed codes are kept and only the locks are reapplied.
        ' Accounts of category 1 or 2 can take codes; any other category clears and disables both
        ' boxes. The method does nothing unless the cost centre/object version flag is set.
        Dim DV As DataView = Nothing
        Dim sAcctNum As String
        Dim nTyp As Int16
        Dim sCostCenter As String
        Dim bFound As Boolean
        Try

            ' check for cost center & cost object only if CCCO version
            If CType(globalvars, ixleNia.innVersions).g_bCCCOFlag = False Then Exit Sub
            sAcctNum = txt0.Text
            bFound = FindADORecord(0, 1, DV, "Chart of Accounts", "Code", "::" & sAcctNum, "", False)
            ' An empty or unknown account leaves both boxes enabled and editable and clears the
            ' required marks on lst4 and lst5.
            If sAcctNum <> "" And DV.Count > 0 Then
                nTyp = F.GVal(Format(DV.Item(0)("Category").ToString, "{0}"))
                If nTyp = 2 Or nTyp = 1 Then
                    If bWhatNew = True Then
                        sCostCenter = Format(DV.Item(0)("Cost Center").ToString, "{0}")
                    Else
                        sCostCenter = txt8.Text
                    End If
                    If F.Length(sCostCenter) > 0 Then
                        ' cost center
                        If bWhatNew = True Then
                            txt8.Text = sCostCenter
                        End If
                        ' A "Fixed" flag locks the box only when a code is present; a null flag
                        ' makes CBool throw and stops the remaining settings through the Catch.
                        If CBool(DV.Item(0)("CC Fixed")) = True Then
                            txt8.ReadOnly = True
                        Else
                            txt8.ReadOnly = False
                        End If
                    Else
                        txt8.ReadOnly = False
                    End If
                    ' "Not Allowed" takes precedence: it disables and empties the box whatever the
                    ' default or Fixed flag set above.
                    If CBool(DV.Item(0)("CC Not Allowed")) = True Then
                        txt8.Enabled = False
                        txt8.ReadOnly = False
                        txt8.Text = ""
                    Else
                        ' if couldhave a cc then ...
                        txt8.Enabled = True
                        ' A "Needed" account sets the list Tag to "-1"; otherwise the Tag is
                        ' emptied.
                        If CBool(DV.Item(0)("CC Needed")) = True Then
                            lst4.Tag = "-1"
                        Else
                            lst4.Tag = ""
                        End If
                    End If
                    ' Now do the cost object
                    ' =======================
                    If bWhatNew = True Then
                        sCostCenter = Format(DV.Item(0)("Cost Object").ToString, "{0}")
                    Else
                        sCostCenter = txt9.Text
                    End If
                    If F.Length(sCostCenter) > 0 Then
                        ' cost object
                        If bWhatNew = True Then txt9.Text = sCostCenter
                        If CBool(DV.Item(0)("CO Fixed")) = True Then
                            txt9.ReadOnly = True
                        Else
                            txt9.ReadOnly = False
                        End If
                    Else
                        txt9.ReadOnly = False
                    End If
                    If CBool(DV.Item(0)("CO Not Allowed")) = True Then
                        txt9.Enabled = False
                        txt9.ReadOnly = False
                        txt9.Text = ""
                    Else
                        ' if couldhave a co then ...
                        txt9.Enabled = True
                        If CBool(DV.Item(0)("CO Needed")) = True Then
                            lst5.Tag = "-1"
                        Else
                            lst5.Tag = ""
                        End If
                    End If
                Else
                    txt8.Text = ""
                    txt9.Text = ""
                    txt8.Enabled = False
                    txt9.Enabled = False
                    lst4.Tag = ""
                    lst5.Tag = ""
                End If
            Else
                txt8.ReadOnly = False
                txt8.Enabled = True
                txt9.ReadOnly = False
                txt9.Enabled = True
                ' not required
                lst4.Tag = ""
                lst5.Tag = ""
            End If
        Catch
        End Try
    End Sub
    '
    ' ====================================================================
    '      Name: CheckAcct1
    '       Aim: Validate the account number.
    ' ====================================================================
    '
    Private Sub CheckAcct1(ByVal Index As Int16)

        ' Looks up the account typed in grp0's "txt" & Index box in MLG001 by Chanum. If found, it
        ' updates the VAT code and the currency state and, outside first-account mode, compares
        ' the two accounts through CheckAcct2. If not found, it clears the state of whichever
        ' account bBlankRowPresent selects.
        Dim DV As DataView = Nothing
        Dim sAcctNum As String
        Dim bFound As Boolean

        Try
            ' Look in the main module file for the account number
            sAcctNum = CType(CType(Me.Controls("grp0").Controls("txt" & Index), System.Windows.Forms.TextBox), System.Windows.Forms.TextBox).Text
            bFound = FindADORecord(0, 1, DV, "MLG001", "Chanum", "::" & sAcctNum, "", False)
            If DV.Count > 0 Then
                ' if this is a VAT under the Income/Expense then get it's VAT code
                ReadAccount()
                ' The VAT code is set only when mnu1_0 is checked and both VAT flags are on. The
                ' first account's code is used when it exists and the form is in first-account
                ' mode; otherwise the second account's code is used.
                If mnu1_0.Checked = True And bVATFlag = True And bUpdateVAT = True Then
                    If Len(sAcctVATCode1) > 0 And bBlankRowPresent = True Then
                        txt7.Text = sAcctVATCode1
                    Else
                        txt7.Text = sAcctVATCode2
                    End If
                    Call GetVATAmount(1)
                End If
                If bAcctValid1 Then
                    Call FormatForCurr()
                    If bBlankRowPresent = True Then
                        ' account1 fc enabled
                        If bAcctAllowFC1 Then
                            ' An account that allows a foreign currency but has no fixed code
                            ' leaves cbo1 open for a choice. A fixed code, for example "USD",
                            ' locks cbo1, writes the code into it and refreshes the exchange rate.
                            If F.Length(sAcctFCCode1) = 0 Then
                                ' 1. if not in screen allow them to pick what currency
                                cbo1.Enabled = True
                            Else
                                ' currency locked down
                                cbo1.Enabled = False
                            End If
                            If F.Length(sAcctFCCode1) <> 0 Then
                                cbo1.Text = sAcctFCCode1
                            End If
                            globalVarsGL.bFCFlag = True
                            Call GetExchRate()
                        End If

                    Else
                        Call CheckAcct2()
                    End If
                End If
            Else
                ' error - account not in chart of account.
                If bBlankRowPresent = True Then
                    bAcctValid1 = False
                    bAcctAllowFC1 = False
                    sAcctFCCode1 = ""
                    sAcctNum1 = ""
                Else
                    bAcctValid2 = False
                    bAcctAllowFC2 = False
                    sAcctFCCode2 = ""
                    sAcctNum2 = ""
                End If
                ' The warning appears only when something was typed; an empty box clears the state
                ' without a message.
                If F.Length(sAcctNum) > 0 Then

                    Call Beep()
                    MsgBox(g_Messages.ShowMessage(359), _
                                MsgBoxStyle.Exclamation, "")
                    CType(CType(Me.Controls("grp0").Controls("txt" & Index), System.Windows.Forms.TextBox), System.Windows.Forms.TextBox).Focus()
                End If
                ' When neither account is valid, the grid is reset to blank lines and the VAT
                ' fields are disabled.
                If bAcctValid1 = False And bAcctValid2 = False Then
                    Call LoadTable(True, "")
                    Call EnableVATFields(False)
                End If
            End If
        Catch e As Exception
        End Try

    End Sub
    '
    ' ====================================================================
    '      Name: CheckAcct2
    '       Aim: validate the second account number
    ' ====================================================================
    '
    Private Sub CheckAcct2()
        ' Checks that the two accounts can be booked together. If both allow a foreign currency
        ' and both have a fixed code, the codes must match, and the rate is refreshed when cbo1
        ' differs from account 1's code. If not both allow a foreign currency, neither may have a
        ' code. On a mismatch, txt0 is selected from the start, sAcctNum2 is cleared so the second
        ' account must be entered again, and the method exits.
        Try

            If bAcctAllowFC1 And bAcctAllowFC2 Then
                If F.Length(sAcctFCCode1) > 0 And _
                    F.Length(sAcctFCCode2) > 0 Then
                    If sAcctFCCode1 <> sAcctFCCode2 Then
                        Call Beep()
                        MsgBox(g_Messages.ShowMessage(367), _
                                    MsgBoxStyle.Exclamation, "")
                        txt0.Focus()
                        txt0.SelectionStart = 0
                        txt0.SelectionLength = 65000
                        sAcctNum2 = ""
                        Exit Sub
                    End If
                End If
                If cbo1.Text <> sAcctFCCode1 Then
                    Call GetExchRate()
                End If
            Else
                ' Two local accounts pass silently; a currency code on only one side is rejected
                ' with message 368.
                If F.Length(sAcctFCCode1) > 0 Or F.Length(sAcctFCCode2) > 0 Then
                    'can only be 2 local account
                    Call Beep()
                    txt0.Focus()
                    txt0.SelectionStart = 0
                    txt0.SelectionLength = 65000

                    MsgBox(g_Messages.ShowMessage(368), _
                                MsgBoxStyle.Exclamation, "")

                    sAcctNum2 = ""
                    Exit Sub
                End If
            End If
        Catch e As Exception

        End Try
    End Sub
End Class
