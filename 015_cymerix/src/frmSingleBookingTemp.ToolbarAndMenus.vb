' Handles the single booking form's toolbar, menu, grid and combo box events. These cover editing
' and running the cmd3 action on grid rows, resetting the grid layout, passing to
' ShowSingleBooking, and reloading the currency group combo when the foreign currency code
' changes. They also recalculate VAT when the rate changes and append recurring single bookings to
' the grid after the standing booking dialog closes. Toolbar and menu handlers share the form's
' bBusy flag as a re-entry guard and show the wait cursor while they run, and row actions first
' pass a g_DataEx.AccessRight check on a menu code such as 7.11.01.000. Every method catches and
' drops its errors, so a failure leaves the form as far as it got. Option Compare Text makes the
' string comparisons here, such as combo text against its Tag, ignore case.
Option Compare Text

Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Imports cymerix.modGLDeclares
Imports cymerix.modGLFunctions
Imports cymerix.modGLReportFunctions

Partial Public Class frmSingleBookingTemp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both combos share this handler, and the branch is chosen by the value F.GVal gives for the
    ''' sender's name. Leaving combo 0 with chkVATCalc ticked runs GetVATAmount(0) once and unticks
    ''' the box, so the next focus loss does not repeat it. Leaving combo 1 with text that differs
    ''' from its Tag refreshes cbo0 and sAcctFCCode1, then fetches an exchange rate.
    ''' </summary>
    Private Sub cbo_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles cbo1.LostFocus, cbo0.LostFocus

        Try
            Select Case CShort(F.GVal(sender.name))
                Case 0
                    If chkVATCalc.Checked Then
                        Call GetVATAmount(0)
                        chkVATCalc.Checked = False
                    End If

                Case 1
                    ' Compared under Option Compare Text, so text usd against a Tag of USD counts
                    ' as unchanged and nothing is reloaded.
                    If cbo1.Text <> Format(cbo1.Tag.ToString, "{0}") Then
                        If (F.Length(cbo1.Text) > 0) Then
                            CheckFCCode()
                            Call ReloadcboTable0()                              ' Clear Combo Box
                            sAcctFCCode1 = Trim(cbo1.Text)
                        Else
                            sAcctFCCode1 = ""
                        End If

                        Call LoadcboTable0()                                    ' Load new Combo values
                    End If

            End Select

            ' Runs whichever combo lost focus, so leaving combo 0 also fetches a rate while combo
            ' 1 holds a code that differs from its Tag.
            If F.Length(cbo1.Text) > 0 And UCase(Trim(cbo1.Text) <> UCase(cbo1.Tag)) Then
                Call GetExchRate()
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds cbo0 from the CurExchGrp values of the rows FindADORecord puts in dView0 for
    ''' MLF010. The blank first item makes index 0 the empty choice used when no Tag is set.
    ''' </summary>
    Private Sub ReloadcboTable0()

        Dim nIndex As Short
        Dim sGLFCCode0 As String = Nothing
        Dim dView0 As New DataView
        Dim bGLFCCode0 As Boolean

        Try

            cbo0.Items.Clear()
            cbo0.Items.Add("")

            bGLFCCode0 = FindADORecord(0, 1, dView0, "MLF010", "", "", "", False)

            ' Groups are listed only when the query gave rows and cbo0 still shows text; otherwise
            ' cbo0 keeps just the blank item. Empty group values are skipped.
            If dView0.Count > 0 And Len(cbo0.Text) > 0 Then
                For nIndex = 0 To dView0.Count - 1
                    sGLFCCode0 = Format$(dView0.Item(nIndex).Item("CurExchGrp").ToString, "{0}")
                    If F.Length(sGLFCCode0) > 0 Then cbo0.Items.Add(sGLFCCode0)
                Next
            End If

            ' Restores the previous choice from the Tag, or falls back to the blank item at index
            ' 0.
            If Len(cbo0.Tag) > 0 Then cbo0.Text = cbo0.Tag Else cbo0.SelectedIndex = 0

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Builds query text for MLF010 rows whose CurExchCode equals the trimmed argument, grouped by
    ''' CurExchGrp; the code goes through F.CheckForQuote before being placed between single quotes.
    ''' </summary>
    Private Function CreateMLF010_CurExchCode(ByVal sCurExchCode As String) As String

        Try

            CreateMLF010_CurExchCode = "SELECT [MLF010].* "
            CreateMLF010_CurExchCode = CreateMLF010_CurExchCode & "FROM [MLF010] "
            CreateMLF010_CurExchCode = CreateMLF010_CurExchCode & "WHERE (([CurExchCode]='" & F.CheckForQuote(Trim(sCurExchCode)) & "')) "
            CreateMLF010_CurExchCode = CreateMLF010_CurExchCode & "GROUP BY CurExchGrp"

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Menu twin of toolbar buttons 0 and 1 in tsb_Click, with the same access code and calls.
    ''' </summary>
    Private Sub mnu0_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnu0_0.Click, mnu0_1.Click

        Dim sSubMenu As String
        Dim nSel As Short = F.GVal(sender.name)

        Try

            ' Guard shared with tsb_Click: a click while either runs returns at once. Flag and
            ' cursor are reset both at the end and in the Catch, so a failure does not leave the
            ' form locked.
            If bBusy Then Exit Sub Else bBusy = True
            Me.Cursor = Cursors.WaitCursor

            Select Case nSel

                Case 0
                    sSubMenu = "7.11.01.000"
                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sSubMenu, True, True) = True Then
                        Call grd_DoubleClick(grd, Nothing)
                    End If

                Case 1
                    sSubMenu = "7.11.01.000"
                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sSubMenu, False, False) = True Then
                        ' bBusy is cleared around cmd_Click so a bBusy guard reached through it is
                        ' not turned away, then set again so the common cleanup below clears it.
                        bBusy = False
                        cmd_Click(cmd3, e)
                        bBusy = True
                    End If

            End Select

            Me.Cursor = Cursors.Default
            bBusy = False

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            bBusy = False
        End Try

    End Sub


    ''' <summary>
    ''' Header clicks on columns 11 to 15 do nothing; any other header sets nSColumn to 16 before
    ''' SaveColumnSizeWidth runs.
    ''' </summary>
    Private Sub grd_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grd.ColumnHeaderMouseClick

        Try
            Select Case e.ColumnIndex
                Case 11, 12, 13, 14, 15
                Case Else
                    nSColumn = 16
                    SaveColumnSizeWidth()
            End Select

        Catch ex As Exception
        Finally
        End Try


    End Sub

    ''' <summary>
    ''' Editing is refused with a beep while txt0 holds text; otherwise txt0 is enabled and focused
    ''' before EditSingleRecording runs. Menu, toolbar and Enter key handlers call it directly with
    ''' Nothing or key arguments, so the event arguments are not relied on.
    ''' </summary>
    Private Sub grd_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles grd.DoubleClick

        Try

            Me.Cursor = Cursors.WaitCursor

            If Len(txt0.Text) > 0 Then
                Beep()
            Else
                txt0.Enabled = True : txt0.Focus()

                EditSingleRecording()
            End If

            Me.Cursor = Cursors.Default

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Dispatches on the F.GVal value of the button name. Cases 0 and 1 mirror mnu0_Click, 2 resets
    ''' saved grid widths, 3 calls PrintItem with True, and 4 opens the standing booking dialog,
    ''' then appends each RecurSingle row to grd as a 16-column row.
    ''' </summary>
    Private Sub tsb_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn0.Click, btn1.Click

        Dim sSubMenu As String
        Dim nSel As Short = F.GVal(sender.name)
        Dim bAmount As Boolean
        Dim dSingleAmount, dDebitAmount As Double
        Dim dFCAmount As Double
        Dim nIndex1 As Short
        Dim nIndex2 As Short
        Dim dView As New DataView
        Dim dvRecord As DataRowView
        Dim sFCCode As String
        Dim nBkgType As Short
        Dim sKey As String
        Dim slist As New SortedList
        Dim bSuccess As Boolean

        Try

            If bBusy Then Exit Sub Else bBusy = True
            Me.Cursor = Cursors.WaitCursor

            Select Case nSel

                Case 0
                    sSubMenu = "7.11.01.000"
                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sSubMenu, True, True) = True Then
                        Call grd_DoubleClick(grd, Nothing)
                    End If

                Case 1
                    sSubMenu = "7.11.01.000"
                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sSubMenu, False, False) = True Then
                        bBusy = False
                        cmd_Click(cmd3, e)
                        bBusy = True
                    End If

                Case 2
                    ' Clearing the stored widths for grid 0 first, then reapplying headers and
                    ' widths from arrGrdCol, returns the grid to its default layout.
                    EraseGridWidths(Me.Name, 0)
                    Call grd_InitColumnProps()

                Case 3
                    Call PrintItem(True)

                Case 4
                    sSubMenu = "7.82.01.001"
                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sSubMenu, True, False) Then

                        ' lblForm.Text is set before ShowDialog so the dialog can read it; the
                        ' default instance is disposed afterwards, so the next use of
                        ' frmBookStanding gets a new instance.
                        frmBookStanding.lblForm.Text = "1"
                        frmBookStanding.ShowDialog()
                        frmBookStanding.Dispose()

                        ' Show recurring Bookings in grid
                        bSuccess = FindADORecord(0, 1, dView, "RecurSingle", "", "", "", False)

                        ' sFCCode, bAmount and dFCAmount are set only for rows with a VAT code and
                        ' are not reset per row, so a row without one carries the values of the
                        ' last VAT row before it, or an empty code, False and zero if there is
                        ' none.
                        sFCCode = ""

                        If dView.Count > 0 Then
                            dvRecord = dView.Item(nIndex1)

                            For nIndex1 = 0 To dView.Count - 1

                                dvRecord = dView.Item(nIndex1)

                                ' A VAT code makes the row type 3 and sets key 13 to S when the
                                ' debit amount read here is non-zero, else H; rows without one are
                                ' type 1.
                                If F.Length(Format$(dView.Item(nIndex1).Item("BkgVATCode").ToString, "{0}")) > 0 Then

                                    dDebitAmount = g_DataFunctions.GetValue(dView.Item(0).Item("BkgAmountDebit").ToString, False)
                                    bAmount = dDebitAmount <> 0.0
                                    dFCAmount = g_DataFunctions.GetValue(dView.Item(0).Item("BkgFCAmount").ToString, False)

                                    If bAmount Then
                                        sFCCode = "S"
                                    Else
                                        sFCCode = "H"
                                    End If

                                    nBkgType = 3
                                Else
                                    nBkgType = 1
                                End If

                                ' Key 0=Booking Account Nr
                                slist.Add(0, Format$(dvRecord.Item("BkgAcctNum").ToString, "{0}"))
                                ' Key 1=Booking Account Description
                                slist.Add(1, Format$(dvRecord.Item("BkgText").ToString, "{0}"))
                                ' Debit Local Currency Amount
                                If (g_DataFunctions.GetValue(dvRecord.Item("BkgAmountDebit").ToString, False) <> 0.0 Or bAmount) Then

                                    ' Debit side, also taken when bAmount is True even if this
                                    ' row's own debit is zero. Type 1 rows add their VAT base to
                                    ' the running m_uvSBook.DebitVAT shown in Label18 and carry
                                    ' the plain debit: debit 100 with VAT base 19 adds 19 and puts
                                    ' 100 in key 2. Key 3 gets a formatted zero; the credit branch
                                    ' mirrors this with CreditVAT and Label19.
                                    If nBkgType = 3 Then

                                        If F.Length(sFCCode) = 0 Then
                                            dSingleAmount = g_DataFunctions.GetValue(dvRecord.Item("BkgAmountDebit").ToString, False) + g_DataFunctions.GetValue(dvRecord.Item("BkgVATBase").ToString, False)
                                        Else
                                            dSingleAmount = 0.0
                                        End If
                                    Else
                                        m_uvSBook.DebitVAT = m_uvSBook.DebitVAT + g_DataFunctions.GetValue(dvRecord.Item("BkgVATBase").ToString, False)
                                        Label18.Text = g_DataFunctionsDB.ReturnFormattedNum4(m_uvSBook.DebitVAT, globalvars.g_sCompanyCurrency)
                                        dSingleAmount = g_DataFunctions.GetValue(dvRecord.Item("BkgAmountDebit").ToString, False)
                                    End If

                                    slist.Add(2, g_DataFunctionsDB.ReturnFormattedNum4(dSingleAmount, globalvars.g_sCompanyCurrency))
                                    slist.Add(3, g_DataFunctionsDB.ReturnFormattedNum4(0.0, globalvars.g_sCompanyCurrency))
                                Else
                                    If nBkgType = 3 Then
                                        If F.Length(sFCCode) = 0 Then
                                            dSingleAmount = g_DataFunctions.GetValue(dvRecord.Item("BkgAmountCredit").ToString, False) + g_DataFunctions.GetValue(dvRecord.Item("BkgVATBase").ToString, False)
                                        Else
                                            dSingleAmount = 0.0
                                        End If
                                    Else
                                        m_uvSBook.CreditVAT = m_uvSBook.CreditVAT + g_DataFunctions.GetValue(dvRecord.Item("BkgVATBase").ToString, False)
                                        Label19.Text = g_DataFunctionsDB.ReturnFormattedNum4(m_uvSBook.CreditVAT, globalvars.g_sCompanyCurrency)
                                        dSingleAmount = g_DataFunctions.GetValue(dvRecord.Item("BkgAmountCredit").ToString, False)
                                    End If

                                    slist.Add(2, g_DataFunctionsDB.ReturnFormattedNum4(0.0, globalvars.g_sCompanyCurrency))
                                    slist.Add(3, g_DataFunctionsDB.ReturnFormattedNum4(dSingleAmount, globalvars.g_sCompanyCurrency))
                                End If

                                ' Key 4=FC Code
                                If F.Length(Format$(dvRecord.Item("BkgFCCode").ToString, "{0}")) > 0 Then
                                    ' Keys 4 to 6 get values only for rows with an FC code; sKey
                                    ' is that code and is passed to ReturnFormattedNum4 instead of
                                    ' the company currency.
                                    slist.Add(4, Format$(dvRecord.Item("BkgFCCode").ToString, "{0}"))

                                    sKey = Format$(dvRecord.Item("BkgFCCode").ToString, "{0}")

                                    ' Key 5=Exchange Rate
                                    slist.Add(5, FormatNumber(dvRecord.Item("BkgExchRate"), 4, TriState.UseDefault, TriState.UseDefault, False))
                                    ' Local and FC Amount same sign
                                    If (g_DataFunctions.GetValue(dvRecord.Item("BkgAmountDebit").ToString, False) <> 0.0 Or bAmount) Then
                                        ' FC amounts on type 3 debit rows and on all credit rows
                                        ' are shown without sign, so a credit row with BkgFCAmount
                                        ' -120.5 shows 120.5; type 1 debit rows keep the stored
                                        ' sign.
                                        If nBkgType = 3 Then
                                            If g_DataFunctions.GetValue(dvRecord.Item("BkgFCAmount"), False) < 0.0 Then
                                                slist.Add(6, g_DataFunctionsDB.ReturnFormattedNum4((dvRecord.Item("BkgFCAmount") * -1), sKey))
                                            Else
                                                slist.Add(6, g_DataFunctionsDB.ReturnFormattedNum4(dvRecord.Item("BkgFCAmount"), sKey))
                                            End If
                                        Else
                                            slist.Add(6, g_DataFunctionsDB.ReturnFormattedNum4(dvRecord.Item("BkgFCAmount"), sKey))
                                        End If
                                    Else
                                        If g_DataFunctions.GetValue(dvRecord.Item("BkgFCAmount"), False) < 0.0 Then
                                            slist.Add(6, g_DataFunctionsDB.ReturnFormattedNum4((dvRecord.Item("BkgFCAmount") * -1), sKey))
                                        Else
                                            slist.Add(6, g_DataFunctionsDB.ReturnFormattedNum4(dvRecord.Item("BkgFCAmount"), sKey))
                                        End If

                                    End If
                                Else
                                    ' Rows without an FC code still need keys 4 to 6, since every
                                    ' key from 0 to 15 is read back below.
                                    slist.Add(4, "")
                                    slist.Add(5, "")
                                    slist.Add(6, "")

                                End If

                                ' Type 3 rows fill VAT code, VAT base in company currency, the
                                ' account from GetVATAcct and VAT percent; type 1 rows leave keys
                                ' 7, 8, 11 and 12 empty but keep cost center and company.
                                If nBkgType = 3 Then
                                    ' Key 7=VAT Code
                                    slist.Add(7, Format$(dvRecord.Item("BkgVATCode").ToString, "{0}"))
                                    ' Key 8=VAT Amount
                                    slist.Add(8, g_DataFunctionsDB.ReturnFormattedNum4(g_DataFunctions.GetValue(Format$(dvRecord.Item("BkgVATBase").ToString, "{0}"), False), globalvars.g_sCompanyCurrency))
                                    ' Key 9=Cost Center Nr
                                    slist.Add(9, Format$(dvRecord.Item("BkgCC").ToString, "{0}"))
                                    ' Key 10=Company Nr
                                    slist.Add(10, Format$(dvRecord.Item("BkgCo").ToString, "{0}"))
                                    ' Key 11=Vat Booking Account 
                                    slist.Add(11, GetVATAcct(Format$(dvRecord.Item("BkgVATCode").ToString, "{0}")))
                                    slist.Add(12, Format$(dvRecord.Item("BkgVATPercent").ToString, "{0}"))
                                Else
                                    ' Key 7=VAT Code
                                    slist.Add(7, "")
                                    ' Key 8=VAT Amount
                                    slist.Add(8, "")
                                    ' Key 9=Cost Center Nr
                                    slist.Add(9, Format$(dvRecord.Item("BkgCC").ToString, "{0}"))
                                    ' Key 10=Company Nr
                                    slist.Add(10, Format$(dvRecord.Item("BkgCo").ToString, "{0}"))
                                    slist.Add(11, "")
                                    slist.Add(12, "")
                                End If

                                ' Key 13=Credit/Debit
                                slist.Add(13, sFCCode)
                                ' Key 14 formats dFCAmount in the company currency; key 15 is the
                                ' literal text NULL, not an empty cell.
                                slist.Add(14, g_DataFunctionsDB.ReturnFormattedNum4(dFCAmount, globalvars.g_sCompanyCurrency))
                                slist.Add(15, "NULL")

                                ' saValues(15) has 16 elements, one per grid column. slist.Item
                                ' looks up by key, so Add order does not matter, but a missing key
                                ' returns Nothing and ToString then throws.
                                Dim saValues(15) As String

                                saValues(0) = slist.Item(0).ToString
                                saValues(1) = slist.Item(1).ToString
                                saValues(2) = slist.Item(2).ToString
                                saValues(3) = slist.Item(3).ToString
                                saValues(4) = slist.Item(4).ToString
                                saValues(5) = slist.Item(5).ToString
                                saValues(6) = slist.Item(6).ToString
                                saValues(7) = slist.Item(7).ToString
                                saValues(8) = slist.Item(8).ToString
                                saValues(9) = slist.Item(9).ToString
                                saValues(10) = slist.Item(10).ToString
                                saValues(11) = slist.Item(11).ToString
                                saValues(12) = slist.Item(12).ToString
                                saValues(13) = slist.Item(13).ToString
                                saValues(14) = slist.Item(14).ToString
                                saValues(15) = slist.Item(15).ToString

                                ' Adding a 16-string array needs grd to have at least 16 columns
                                ' in this key order.
                                nIndex2 = grd.Rows.Add(saValues)
                                ' SortedList.Add throws on a duplicate key, so the list is cleared
                                ' before the next row reuses keys 0 to 15; without it the second
                                ' row would end the loop through the Catch.
                                slist.Clear()
                                bBlankRowPresent = False

                            Next

                            dvRecord = Nothing

                        End If

                        ' Runs after the dialog whether or not rows were found. The argument is
                        ' the company number as text with 7 appended, so company 12 gives 127.
                        g_DataFunctionsDB.DeleteTempTables(globalvars.g_lCompanyNr.ToString & "7")

                    End If


            End Select

            Me.Cursor = Cursors.Default
            bBusy = False

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            bBusy = False
        End Try

    End Sub

    ''' <summary>
    ''' Passes the preview flag to ShowSingleBooking and drops any error it raises; tsb_Click case 3
    ''' passes True.
    ''' </summary>
    Private Sub PrintItem(ByVal bPreview As Boolean)

        Try

            ShowSingleBooking(bPreview)

        Catch ex As Exception
        Finally
        End Try

    End Sub

    ''' <summary>
    ''' Header n comes from key grd_col plus n in this form's section of g_sGLFrmLngFile, for
    ''' example grd_col3, falling back to arrGrdCol's ColumnName when empty; width always comes from
    ''' arrGrdCol. grd needs at least as many columns as arrGrdCol has entries, else the loop stops
    ''' at the first missing column.
    ''' </summary>
    Private Sub grd_InitColumnProps()

        Dim nCol As Short
        Dim sCol As String

        Try

            LoadGridNames()
            LoadGridNames()

            For nCol = 0 To UBound(arrGrdCol)

                sCol = profile.ReadProfileString(Me.Name, "grd_col" & nCol, globalVarsGL.g_sGLFrmLngFile)
                If sCol = "" Then sCol = arrGrdCol(nCol).ColumnName
                grd.Columns(nCol).HeaderText = sCol
                grd.Columns(nCol).Width = arrGrdCol(nCol).ColumnWidth

            Next

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Stores an empty value in the Grids section of the INI file under form name plus grid number.
    ''' Str$ puts a leading space before non-negative numbers, hence Trim$: frmSingleBookingTemp
    ''' with grid 0 gives key frmSingleBookingTemp0.
    ''' </summary>
    Public Sub EraseGridWidths(ByVal sForm As String, ByVal nGrid As Integer)

        Try
            Dim sSection As String = Space$(256)
            Dim sProfileString As String
            sSection = ""

            sProfileString = Trim$(sForm) & Trim$(Str$(nGrid))
            profile.SaveProfileString("Grids", sProfileString, sSection, profile.INIFilename)

        Catch ex As Exception
        End Try

    End Sub

    Private Sub grd_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles grd.KeyDown

        Try

            Dim sSubMenu As String

            Try

                Me.Cursor = Cursors.WaitCursor
                sSubMenu = "7.11.01.000"

                If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sSubMenu, False, False) = True Then

                    If e.KeyCode = Keys.Delete Then
                        cmd_Click(cmd3, e)
                    ElseIf e.KeyCode = Keys.Enter Then

                        grd_DoubleClick(grd, e)

                        ' After an edit, unless on the last row, column 0 of the row above becomes
                        ' current.
                        If grd.CurrentRow.Index < (grd.RowCount - 1) Then
                            grd.CurrentCell = grd(0, grd.CurrentRow.Index - 1)
                        End If

                    End If

                Else
                    Exit Sub

                End If

            Catch ex As Exception

            End Try

        Finally
            Me.Cursor = Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' lblVAT1 gets the rate as a fraction, so 19 gives 0.19; lblAmounts gets the txt2 amount, or
    ''' the txt3 amount when txt2 gives zero. lblAmounts.Tag is zeroed before CalculateVATEntries(5)
    ''' and read back into txt6 in Standard format, so txt6 shows 0.00 if that call leaves Tag
    ''' unchanged.
    ''' </summary>
    Private Sub cboVAT_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboVAT.TextChanged

        Dim sCode As String

        Try

            sCode = cboVAT.Text
            lblVAT1.Text = g_DataFunctions.GetValue(sCode, False) / 100
            lblAmounts.Text = g_DataFunctions.GetValue(txt2.Text, False)
            If F.GVal(lblAmounts.Text) = 0.0 Then lblAmounts.Text = g_DataFunctions.GetValue(txt3.Text, False)
            lblAmounts.Tag = 0
            CalculateVATEntries(5)
            txt6.Text = Format$(g_DataFunctions.GetValue(lblAmounts.Tag, False), "Standard")

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Flips the checked state of mnu1_0 or mnu1_1, acting only when F.GVal yields 10 or 11 for the
    ''' sender's name.
    ''' </summary>
    Private Sub mnu1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnu1_0.Click, mnu1_1.Click

        Dim nSel As Short = F.GVal(sender.name)

        Try

            Select Case nSel

                Case 10
                    If mnu1_0.Checked Then mnu1_0.Checked = False Else mnu1_0.Checked = True

                Case 11
                    If mnu1_1.Checked Then mnu1_1.Checked = False Else mnu1_1.Checked = True

            End Select

        Catch ex As Exception

        End Try


    End Sub


    ''' <summary>
    ''' bRestoreGrid is set first so it is already True while ShowData runs.
    ''' </summary>
    Private Sub mnu2_0_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnu2_0.Click

        Try
            bRestoreGrid = True
            ShowData()
        Catch ex As Exception
        End Try

    End Sub

End Class
