' Loads the single-booking split view and loads, shows and deletes recurring bookings on the
' recording form. R_EditData reads one recurring booking into the txtR, msk, cbo and chk controls.
' For a DIV (split) account it sets m_index to 2 and calls SB_LoadMultiRec. SB_LoadMultiRec reads
' date and amount from the fields chosen by m_index, sets the shared EntryDate, SetDebit and
' SetCredit values, and calls SingleBookingLoad to fill the split screen. R_DeleteMenu removes the
' selected recurring booking and its dependent rows. Option Compare Text makes every string = and
' <> here case-insensitive, including the "DIV" checks.
Option Compare Text

Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalWrapper
Imports System.Data.OleDb
Imports System.Math
Imports combit.ListLabel17

Imports inntact.fennoNex.DataAccess
Imports inntact.fennoNex.DataAccess.DataFunctions
Imports inntact.fennoNex.DataAccess.GLDataFunctions
Imports inntact.fennoNex.DataAccess.ARDataFunctions
Imports inntact.fennoNex.DataAccess.APDataFunctions

Imports inntact.calsaVel.Messages
Imports inntact.melraNo.innGlobal
Imports inntact.zalnoRex.GLFunctions


Partial Public Class frmRecording
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Date and amount come from the fields picked by m_index: 0 reads msk0 and txt4, 2 reads msk2
    ''' and txtR5. Any other index keeps today's date and a zero amount. Nothing runs unless the
    ''' access-right check passes, and errors end the procedure without a message.
    ''' </summary>
    Private Sub SB_LoadMultiRec()
        'SB_LoadMultiRec : loads Single Bookings in multi record mode
        'Variables
        Dim dblAmount As Double
        Dim dDate As DateTime
        Dim e As System.EventArgs = Nothing
        Dim sVersion As String = String.Empty


        Try
            'Define version of the incquired code
            sVersion = "7.11.01.000"
            'Check access rights for this particular code
            If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sVersion, -1, 0) = True Then

                ' Today is the fallback, and a text that IsDate rejects keeps it.
                dDate = Date.Today
                If m_index = 0 Then
                    If IsDate(msk0.Text) Then
                        ' The text becomes a date by implicit conversion, so it follows the
                        ' current culture's date format.
                        dDate = msk0.Text
                    End If
                ElseIf m_index = 2 Then
                    If IsDate(msk2.Text) Then
                        dDate = msk2.Text
                    End If
                End If

                ' SingleBookingLoad always leaves ChkSingleOpen checked, so calls after a load
                ' take this short path. It sets only the date and amount and reloads. The DIV
                ' markers, grid clearing and SetDebitN/SetCreditN are skipped, so their previous
                ' values stay.
                If ChkSingleOpen.Checked Then
                    'Shows Multi-Record with only ONE entry
                    ' sets variables
                    EntryDate = dDate

                    If m_index = 0 Then
                        dblAmount = g_DataFunctions.GetValue(Me.txt4.Text, False)
                    ElseIf m_index = 2 Then
                        dblAmount = g_DataFunctions.GetValue(Me.txtR5.Text, False)
                    End If
                    ' Debit and credit totals both start from the same figure, so 250.00 in the
                    ' amount field sets each to 250.
                    SetDebit = dblAmount
                    SetCredit = dblAmount


                    SingleBookingLoad()

                    'set focus
                    If txtR2.Text = "" Then
                        ' An empty txtR2 means no recurring booking number is loaded, so the
                        ' second tab is brought forward.
                        tabc1.SelectedIndex = 1
                    End If
                    Exit Sub
                End If

                'for debit and credit
                If m_index = 0 Then
                    ' An account field holding DIV, in any letter case, marks that side as split
                    ' (2). Otherwise the marker is 1. These markers reach SetDebitN/SetCreditN
                    ' only when ChkSingleBooking is checked.
                    If (txt0.Text = "DIV") Then
                        nDebitDiv = 2
                    Else
                        nDebitDiv = 1
                    End If
                    If (txt1.Text = "DIV") Then
                        nCreditDiv = 2
                    Else
                        nCreditDiv = 1
                    End If
                Else
                    ' Any index other than 0 reads the recurring account fields here, while date
                    ' and amount above are read only for index 2.
                    If (txtR0.Text = "DIV") Then
                        nDebitDiv = 2
                    Else
                        nDebitDiv = 1
                    End If
                    If (txtR1.Text = "DIV") Then
                        nCreditDiv = 2
                    Else
                        nCreditDiv = 1
                    End If
                End If

                'clear grd2
                SB_ClearGrid()

                'sets Global variables for Single Booking
                EntryDate = dDate
                ' Without ChkSingleBooking the totals and markers are zeroed and cmd4 is disabled.
                ' With it, the totals carry the entered amount, the markers carry the DIV values,
                ' and cbo5, which SingleBookingLoad uses for its rate check, is disabled.
                If Not (ChkSingleBooking.Checked) Then
                    SetDebit = 0
                    SetCredit = 0
                    cmd4.Enabled = False
                    SetDebitN = 0
                    SetCreditN = 0
                Else
                    If m_index = 0 Then
                        dblAmount = g_DataFunctions.GetValue(Me.txt4.Text, False)
                    ElseIf m_index = 2 Then
                        dblAmount = g_DataFunctions.GetValue(Me.txtR5.Text, False)
                    End If
                    SetDebit = dblAmount
                    SetCredit = dblAmount
                    SetDebitN = nDebitDiv
                    SetCreditN = nCreditDiv
                    cbo5.Enabled = False
                End If

                'turn off delete menu
                cmd10.Enabled = False

                'clear function for Single Booking
                chkSingleAllDel.Checked = False

                ' Called last, after the shared entry values and checkbox states above are in
                ' place.
                SingleBookingLoad()

                'check for a blank record
                If txtR2.Text = "" Then
                    tabc1.SelectedIndex = 1
                    ' Focus goes to txtSB0 and then to cbo9, so cbo9 ends up focused when it can
                    ' take focus.
                    txtSB0.Focus()
                    cbo9.Focus()
                End If

            End If
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Flags the split grid as not fully shown with a blank row present. It refreshes the exchange
    ''' rate only when cbo5 has text, reads the accounts and resets the VAT totals on m_uvSBook and
    ''' three labels before SB_ShowData. It finishes with ChkSingleOpen checked, which sends the
    ''' next SB_LoadMultiRec call down its short path.
    ''' </summary>
    Private Sub SingleBookingLoad()
        ' Loads the Single Booking Entry/Edit Screen (Multi Record Mode)
        Try
            Dim iCount As Int16
            bShownAll = False
            bBlankRowPresent = True


            'Rate Check
            If F.Length(Format(cbo5.Text.ToString, "{0}")) > 0 Then
                cbo5.Text = Format(cbo5.Text.ToString, "{0}")
                cbo4.Text = Format(cbo4.Text.ToString, "{0}")
                SB_GetExchRate()
            End If

            'Call ReadAccount
            SB_ReadAccount()

            m_uvSBook.DebitVAT = 0
            m_uvSBook.CreditVAT = 0

            ' Clears SB_Label17 to SB_Label19, looked up by name in pnl5. If a name is absent, the
            ' lookup yields Nothing, and the handler ends the load before SB_ShowData runs.
            For iCount = 7 To 9
                CType(pnl5.Controls("SB_Label1" & CStr(iCount)), System.Windows.Forms.Label).Text = ""
            Next


            ' call ShowData sub routine
            SB_ShowData()
            ' In recurring mode with bAcctAllowFC1 set, the VAT controls take the same lower
            ' positions that R_EditData uses for split accounts.
            If m_index = 2 Then
                'special case: move VAT-Code field down in record mode (VAT exists and FC Account is allowed
                If bAcctAllowFC1 Then
                    cmd7.Top = 207 ' Orginal: 179
                    cmd8.Top = 207 ' Orginal: 179
                    cmd13.Top = 207 ' Orginal: 179
                    cbo6.Top = 209 ' Orginal: 179
                    lbl58.Top = 212 ' Orginal: 179
                End If

            End If
            'Resets the info check box to True
            ChkSingleOpen.Checked = True

            ' txtSB8 and txtSB9 are shown only while the global g_bCCCOFlag is set.
            txtSB8.Visible = globalvars.g_bCCCOFlag
            txtSB9.Visible = globalvars.g_bCCCOFlag

            ' btn1 and btn2 follow whether grd2 holds any rows after the load.
            btn1.Enabled = grd2.RowCount > 0
            btn2.Enabled = grd2.RowCount > 0

        Catch ex As Exception

        End Try


    End Sub
    ''' <summary>
    ''' Acts only when chkSingleAllDel is checked. It calls ExitOpenForms for MLG005T with the
    ''' number in lblTNr, the same call R_EditData uses to undo IsItOkayToEnter. Then it deletes the
    ''' data, clears the entry form and repeats the btn15_0 menu action if that button is checked.
    ''' Every path that completes without an exception ends on the first tab.
    ''' </summary>
    Private Sub SB_LoadMultiRecExt()
        'Variables
        Try
            If chkSingleAllDel.Checked = True Then
                sRecord = lblTNr.Text
                If F.Length(sRecord) > 0 Then bFlag = g_DataEx.ExitOpenForms("MLG005T", sRecord, "")
                DelData()
                ClearEntryForm()

                ' bOption is False only while tsbMenu_Click runs from here. An exception inside
                ' that click skips the reset, so bOption stays False.
                bOption = False
                If btn15_0.Checked Then
                    tsbMenu_Click(btn15_0, Nothing)
                End If
                bOption = True
            End If
            tabc1.SelectedIndex = 0
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds grd0 from scratch. It clears columns and rows, runs LoadGridNamesTables for
    ''' "cmd719", binds a view of m_sTable1 ordered by Nr, and then formats each column from the
    ''' arrGrdCol entry at the same position.
    ''' </summary>
    Public Sub R_ShowData()
        ' Source to display bookings in grid.
        Dim dv As DataView
        Dim iCount As Int16, nCount As Int16, sSQL As String, nColumn As Integer
        Dim column As DataGridViewTextBoxColumn = Nothing
        Dim bFlag As Boolean = False
        Dim sHeader As String = String.Empty

        Try
            Me.Cursor = Cursors.WaitCursor

            ' SQL to read grid columns
            If grd0.Columns.Count > 0 Then grd0.Columns.Clear()
            If grd0.Rows.Count > 0 Then grd0.Rows.Clear()

            LoadGridNamesTables("cmd719")

            sSQL = "SELECT Nr, RecDebit, RecCredit, RecText "
            sSQL = sSQL & "FROM [" & m_sTable1 & "]"
            sSQL = sSQL & " Order BY Nr"
            dv = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            ' Clearing DataSource before binding forces a full rebind, so grd0 auto-generates one
            ' column per selected field.
            grd0.DataSource = Nothing
            grd0.DataSource = dv

            ' Sets initial column properties for grid
            nColumn = grd0.Columns.Count
            ' The upper bound of arrGrdCol is stored in the shared nGrdCols.
            nGrdCols = UBound(arrGrdCol)

            For nCount = 0 To nColumn - 1
                ' The header comes from the language profile key grd0_col plus the index offset by
                ' 35, so column 0 reads grd0_col35 and column 3 reads grd0_col38. An empty entry
                ' falls back to arrGrdCol's name.
                sHeader = profile.ReadProfileString(Me.Name, "grd0_col" & nCount + 35, globalVarsGL.g_sGLFrmLngFile)
                If sHeader = "" Then sHeader = arrGrdCol(nCount).ColumnName
                With grd0.Columns(nCount)
                    ' arrGrdCol needs at least as many entries as the four selected fields. A
                    ' shorter array throws, and the remaining columns stay unformatted.
                    .Name = arrGrdCol(nCount).ColumnDatafield
                    .HeaderText = sHeader
                    .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    .DefaultCellStyle.Format = arrGrdCol(nCount).ColumnFormat
                    .DefaultCellStyle.Alignment = arrGrdCol(nCount).ColumnAlignment
                    .Width = arrGrdCol(nCount).ColumnWidth
                    ' Nr stays bound as the row key but is hidden.
                    If nCount = 0 Then .Visible = False
                End With
            Next nCount

            ' Leaving here still runs Finally, which restores the cursor.
            Exit Sub

        Catch ex As Exception
        Finally
            Me.Cursor = Cursors.Default
        End Try


    End Sub

    ''' <summary>
    ''' Returns every row of m_sTable1 ordered by Nr, with the grid's four fields plus periodicity
    ''' and period text. No filter is added. On an exception the text built so far is returned.
    ''' </summary>
    Private Function R_CreateSQL() As String
        'Create the complete SQL statment
        'Variables
        Dim sSQL As String = String.Empty
        Dim sWhere As String = String.Empty


        Try
            sSQL = "SELECT Nr, RecDebit, RecCredit, RecText, RecPeriodicity, RecPeriodText "
            sSQL = sSQL & "FROM [" & m_sTable1 & "]"
            sSQL = sSQL & " Order BY Nr"

        Catch ex As Exception

        End Try

        Return sSQL
    End Function
    ''' <summary>
    ''' Loads recurring booking Me.sNr into the recurring edit controls. It clears the form via
    ''' R_ClearForm2 and passes the RECBOOKING busy check. It fills the fields from dvShowUpdate,
    ''' then sets VAT, foreign-currency state and layout, and opens split mode for DIV accounts. It
    ''' then moves the grd1 selection and finishes in recurring mode (m_index 2) with ShowData. If
    ''' an exception occurs after the busy check, grd1 is re-enabled and ExitOpenForms is called for
    ''' the record.
    ''' </summary>
    Private Sub R_EditData()
        'Variables
        Dim iCount As Int16, sNr As String
        Dim bFound As Boolean
        Dim bLocked As Boolean = False
        Dim uNr As Object
        Dim dblAmount As Double

        Try
            iCount = grd1.RowCount
            R_ClearForm2()
            If iCount >= 0 Then
                sNr = Me.sNr
                sRecord = sNr
                'Record Busy Function
                If g_DataEx.IsItOkayToEnter("RECBOOKING", sRecord, modGLDeclares.bMango) = True Then
                    bLocked = True
                    grd1.Enabled = False

                    ' Whether a row was found is judged from dvShowUpdate.Count, which
                    ' FindADORecord's result feeds.
                    bFound = FindADORecord(0, 1, dvShowUpdate, "RecurBooking", "Nr", sNr, "", False)
                    If dvShowUpdate.Count > 0 Then


                        txtR2.Text = Format(dvShowUpdate(0)("Nr").ToString, "{0}")
                        txtR2.Tag = Format(dvShowUpdate(0)("Nr").ToString, "{0}")

                        ' chk8 is set here from RecStatus but reassigned from RecInactive further
                        ' down, so the later value wins.
                        If dvShowUpdate(0)("RecStatus") Then
                            chk8.Checked = True
                        End If

                        txtR0.Text = Format(dvShowUpdate(0)("RecDebit").ToString, "{0}")
                        ' At this point txtR1 still holds what R_ClearForm2 left, because the
                        ' credit account is read only on the next lines.
                        If Not txtR1.Text = "DIV" And Not txtR0.Text = "DIV" Then
                            R_CheckAcct1(0)
                        End If
                        txtR1.Text = Format(dvShowUpdate(0)("RecCredit").ToString, "{0}")
                        If Not txtR1.Text = "DIV" And Not txtR0.Text = "DIV" Then
                            ' bShowVATCode is True only around the credit account check.
                            bShowVATCode = True
                            R_CheckAcct1(1)
                            bShowVATCode = False
                        End If

                        ' Failing to put the account numbers into cbo10 or cbo11 is ignored, so
                        ' loading goes on.
                        Try
                            cbo10.Text = txtR0.Text
                            cbo11.Text = txtR1.Text
                        Catch ex As Exception

                        End Try

                        txtR9.Text = Format(dvShowUpdate(0)("RecCCDebit").ToString, "{0}")
                        txtR11.Text = Format(dvShowUpdate(0)("RecCCCredit").ToString, "{0}")
                        txtR10.Text = Format(dvShowUpdate(0)("RecCODebit").ToString, "{0}")
                        txtR12.Text = Format(dvShowUpdate(0)("RecCOCredit").ToString, "{0}")

                        txtR3.Text = Format(dvShowUpdate(0)("RecText").ToString, "{0}")
                        ' A null date shows the blank mask text instead.
                        If Not IsDBNull(dvShowUpdate(0)("RecValidFrom")) Then
                            msk2.Text = Format(dvShowUpdate(0)("RecValidFrom"), globalvars.g_sDateFormat)
                        Else
                            msk2.Text = lblBlankMask.Text
                        End If
                        txtR6.Text = Format(dvShowUpdate(0)("RecNoOfRecord").ToString, "{0}")

                        ' A count of 0 means the booking ends on a date (opt1, msk3). Any other
                        ' count means a fixed number of postings (opt0, txtR6). An empty count is
                        ' read as 0.
                        If Val(txtR6.Text) = 0 Then
                            If Not IsDBNull(dvShowUpdate(0)("RecValidUntil")) Then
                                msk3.Text = Format(dvShowUpdate(0)("RecValidUntil"), globalvars.g_sDateFormat)
                            Else
                                msk3.Text = lblBlankMask.Text
                            End If
                            txtR6.Enabled = False
                            msk3.Enabled = True
                            opt1.Checked = True
                        Else
                            txtR6.Enabled = True
                            msk3.Enabled = False
                            opt0.Checked = True
                        End If

                        ' Periodicity 0 to 3 maps to message texts 504 to 507. Any other value
                        ' leaves cbo3 unchanged.
                        Select Case dvShowUpdate(0)("RecPeriodicity")
                            Case 0
                                cbo3.Text = g_Messages.ShowMessage(504)
                            Case 1
                                cbo3.Text = g_Messages.ShowMessage(505)
                            Case 2
                                cbo3.Text = g_Messages.ShowMessage(506)
                            Case 3
                                cbo3.Text = g_Messages.ShowMessage(507)

                        End Select

                        If dvShowUpdate(0)("RecInactive") = True Then
                            chk8.Checked = True
                        Else
                            chk8.Checked = False
                        End If

                        If dvShowUpdate(0)("RecBookVAT") = True Then
                            chk9.Checked = True
                        Else
                            chk9.Checked = False
                        End If

                        Try
                            ' With period text shown, txtR3 shrinks to width 183 and txtR14 and
                            ' vsBookText appear. A stored period date goes to the shared
                            ' dDateTemp, and a null one leaves it unchanged.
                            If dvShowUpdate(0)("RecPeriodShow") = True Then
                                chk10.Checked = True
                                txtR3.Width = 183
                                txtR14.Visible = True
                                vsBookText.Visible = True

                                txtR14.Text = Format(dvShowUpdate(0)("RecPeriodText").ToString, "{0}")
                                Try
                                    If Not IsDBNull(dvShowUpdate(0)("RecPeriodDate")) Then
                                        dDateTemp = Format(dvShowUpdate(0)("RecPeriodDate"), globalvars.g_sDateFormat)
                                    End If
                                Catch ex As Exception

                                End Try

                            Else
                                chk10.Checked = False
                            End If
                        Catch ex As Exception

                        End Try
                        ' "Standard" gives two decimals with thousand separators, so 1234.5 shows
                        ' as 1,234.50 in the current culture.
                        txtR5.Text = Format(dvShowUpdate(0)("RecAmount"), "Standard")
                        txtR13.Text = Format(dvShowUpdate(0)("RecFCAmount"), "Standard")
                        txtR4.Text = Format(dvShowUpdate(0)("RecVatCode").ToString, "{0}")

                        ' A stored VAT code enables the VAT fields and replays txtR4's lost-focus
                        ' handler with bBusy False, then sets bBusy True. An empty code disables
                        ' those fields.
                        If Not (txtR4.Text = "") Then
                            bVATFlag = True
                            R_EnableVATFields(True)
                            bBusy = False
                            txtR_LostFocus(txtR4, Nothing)
                            bBusy = True
                        Else
                            bVATFlag = False
                            R_EnableVATFields(False)
                        End If

                        cbo2.Text = Format(dvShowUpdate(0)("RecFCCode").ToString, "{0}")
                        txtR7.Text = Format(dvShowUpdate(0)("RecVatBase").ToString, "{0}")

                        ' The rate shows four decimals, so 1.2 appears as 1.2000.
                        If Not IsDBNull(dvShowUpdate(0)("RecExchRate")) Then txtR8.Text = Format(dvShowUpdate(0)("RecExchRate"), "#,##0.0000")

                        ' The stored fraction is turned into percent text and matched against the
                        ' first two cboRVAT items. For example, 0.077 gives "7.7" and 0.08 gives
                        ' "8.0". With no match the selection stays as it was.
                        If cboRVAT.Items.Count > 1 Then
                            If Not IsDBNull(dvShowUpdate(0)("RecVatPercent")) Then
                                dblAmount = g_DataFunctions.GetValue(dvShowUpdate(0)("RecVatPercent"), False)
                                If cboRVAT.Items(0) = Format(dblAmount * 100, "0.0#") Then
                                    cboRVAT.SelectedIndex = 0
                                ElseIf cboRVAT.Items(1) = Format(dblAmount * 100, "0.0#") Then
                                    cboRVAT.SelectedIndex = 1
                                End If
                            End If
                        End If


                        pnl3.Enabled = True
                        ' For a DIV account pnl3 is disabled. If either FC flag is set, bFCFlag
                        ' goes off, the format changes and the VAT controls move to the lower
                        ' positions; otherwise they sit at 179. Without DIV, FC format is switched
                        ' on only when both flags allow it, and with just one, bFCFlag keeps its
                        ' earlier value.
                        If txtR0.Text = "DIV" Or txtR1.Text = "DIV" Then
                            If bAcctAllowFC1 Or bAcctAllowFC2 Then
                                globalVarsGL.bFCFlag = False
                                R_ChangeFormat(0)
                                pnl3.Enabled = False
                                cmd7.Top = 207 ' Orginal: 179
                                cmd8.Top = 207 ' Orginal: 179
                                cmd13.Top = 207 ' Orginal: 179
                                cbo6.Top = 209 ' Orginal: 179
                                lbl58.Top = 212 ' Orginal: 179

                            Else
                                pnl3.Enabled = False
                                cmd7.Top = 179
                                cmd8.Top = 179
                                cmd13.Top = 179
                                cbo6.Top = 179
                                lbl58.Top = 179
                            End If
                        ElseIf bAcctAllowFC1 And bAcctAllowFC2 Then
                            globalVarsGL.bFCFlag = True
                            R_ChangeFormat(0)
                        End If
                        Me.lblOption.Tag = "0"

                        cmd5.Enabled = True
                        cmd6.Enabled = False
                        cmd7.Enabled = True

                        grd1.Enabled = True
                        txtR0.Focus()
                        ' Split bookings open the multi-record grid straight away. m_index is set
                        ' to 2 first, so SB_LoadMultiRec picks the recurring date and amount
                        ' fields.
                        If txtR0.Text = "DIV" Or txtR1.Text = "DIV" Then
                            ' For splits chk9 is forced checked and hidden. Otherwise it is made
                            ' visible again.
                            bStatus = True
                            bStats = False
                            ChkSingleBooking.Checked = True
                            chkEditSplit.Checked = True
                            chk9.Visible = False
                            chk9.Checked = True
                            m_index = 2
                            SB_LoadMultiRec()
                        Else
                            chk9.Visible = True


                        End If

                        ' bInitGrid is False only while the grd1 selection moves.
                        bInitGrid = False
                        ' With 5 rows and nRowR 2, 4 >= 3 holds, so the row after the current row
                        ' is selected. When nRowR + 1 passes the last index, the last row is
                        ' selected instead. Both branches then select the second selected cell.
                        If grd1.RowCount - 1 >= nRowR + 1 Then
                            grd1.Rows(grd1.CurrentRow.Index + 1).Selected = True
                            grd1.SelectedCells(1).Selected = True
                        ElseIf grd1.RowCount - 1 <= nRowR + 1 Then
                            grd1.Rows(grd1.RowCount - 1).Selected = True
                            grd1.SelectedCells(1).Selected = True
                        End If

                        bInitGrid = True

                        If grd1.RowCount > 0 Then
                            ' Row nRowR is removed from grd1 whenever the grid has rows.
                            grd1.Rows.RemoveAt(nRowR)
                        End If

                    End If
                    ' Recurring mode and ShowData run whenever the busy check passed, even if no
                    ' row was found.
                    m_index = 2
                    ShowData()

                    cmd8.Enabled = grd0.RowCount > 0 'Single Delete
                    cmd9.Enabled = grd0.RowCount > 0 'Delete All
                End If
            End If


        Catch ex As Exception
            If bLocked Then
                grd1.Enabled = True
                g_DataEx.ExitOpenForms("RECBOOKING", sRecord, "")
            End If
        End Try

    End Sub


    ''' <summary>
    ''' Deletes the recurring booking selected in grd1. It requires a Yes answer, where No is the
    ''' default, the access right and the busy check. It removes the m_sTable1 row, then that
    ''' booking's RecurBookStanding rows with BkgInactive set and its BookingTempSingle rows with
    ''' FormNo 1. ExitOpenForms is called in Finally even when nothing was deleted.
    ''' </summary>
    Public Sub R_DeleteMenu()
        'sub that deletes Single Menu Option
        'Variables
        Dim bFound As Boolean, bFlag As Boolean, bSelection As Boolean
        Dim iCount As Int16, sNr As String
        Dim sMenu As String = String.Empty
        Dim sSQL As String = String.Empty
        Dim nField As Integer


        sNr = String.Empty
        sMenu = String.Empty

        Try
            ' Delete Recurring Booking Table
            sNr = Trim(grd1.Item("Nr", grd1.CurrentRow.Index).Value.ToString)

            ' bSelection True makes the Nr condition numeric, " = 5" rather than " = '5'".
            bSelection = True
            sMenu = "Nr"
            If Not sNr = "" Then
                If MsgBox(g_Messages.ShowMessage(6), vbYesNo + vbDefaultButton2, Me.Text) = vbYes Then
                    'Rights Management
                    Dim sVersion As String = "7.82.00.000"
                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sVersion, 0, 0) Then
                        bFlag = True
                    End If

                    If bFlag Then
                        'Record Busy
                        If g_DataEx.IsItOkayToEnter(Me.m_sTable, sNr, modGLDeclares.bMango) Then
                            ' arrWhere is rebuilt as a single condition on Nr.
                            Erase arrWhere
                            nField = 0
                            ReDim arrWhere(nField)
                            arrWhere(nField).Name = sMenu
                            If bSelection Then arrWhere(nField).Value = " = " & sNr Else arrWhere(nField).Value = " = '" & sNr & "'"
                            BLLDF.DeleteData(1, m_sTable1, arrWhere)

                            ' The grid row goes only after the table delete was issued.
                            grd1.Rows.Remove(grd1.CurrentRow)

                            Try
                                ' With one row left that row is selected. Otherwise the new
                                ' current row is selected, and any failure here is ignored.
                                If grd1.Rows.Count = 1 Then
                                    grd1.Rows.Item(0).Selected = True
                                    grd1.SelectedCells(1).Selected = True
                                Else
                                    grd1.ClearSelection()
                                    grd1.Rows(grd1.CurrentRow.Index).Selected = True
                                    grd1.SelectedCells(1).Selected = True
                                End If
                            Catch ex As Exception
                            End Try
                            ' Type 0 uses the DELETE table.* FROM form with a True literal, while
                            ' other types use plain DELETE FROM and compare the flag with <> 0.
                            ' Both forms remove only that booking's rows whose BkgInactive flag is
                            ' set.
                            If g_nDatabaseType = 0 Then
                                sSQL = "DELETE RecurBookStanding.* FROM RecurBookStanding "
                                sSQL = sSQL & "WHERE ((RecurBookStanding.RecurNr) = " & sNr & ")"
                                sSQL = sSQL & " AND ((RecurBookStanding.BkgInactive = True)) "
                            Else
                                sSQL = "DELETE FROM RecurBookStanding "
                                sSQL = sSQL & "WHERE ((RecurBookStanding.RecurNr) = " & sNr & ")"
                                sSQL = sSQL & " AND ((RecurBookStanding.BkgInactive <> 0)) "
                            End If


                            BLLDF.ExecuteSQL(1, sSQL)


                            ' FormNo is fixed at 1 through iCount.
                            iCount = 1
                            If g_nDatabaseType = 0 Then
                                sSQL = "DELETE BookingTempSingle.* FROM BookingTempSingle "
                                sSQL = sSQL & "WHERE ((BookingTempSingle.BookNr) = " & sNr & ")"
                                sSQL = sSQL & " AND ((BookingTempSingle.FormNo = " & iCount & ")) "
                            Else
                                sSQL = "DELETE FROM BookingTempSingle "
                                sSQL = sSQL & "WHERE ((BookingTempSingle.BookNr) = " & sNr & ")"
                                sSQL = sSQL & " AND ((BookingTempSingle.FormNo = " & iCount & ")) "
                            End If
                            BLLDF.ExecuteSQL(1, sSQL)
                            ' ExitOpenForms runs again in Finally, so after a delete it is called
                            ' twice for the same number.
                            bFound = g_DataEx.ExitOpenForms(Me.m_sTable, sNr, "")

                            'Clear grid 0
                            If grd0.Columns.Count > 0 Then grd0.Columns.Clear()
                        End If 'Record Busy

                    End If 'Rights Management
                End If 'Message Yes/No
            End If 'sNr

            ' This runs whether or not anything was deleted. Exactly one remaining row leads to
            ' NewTable, and any other count leads to CancelTable.
            If Not grd1.RowCount = 1 Then
                ClickFunction("CancelTable")
            Else
                ClickFunction("NewTable")
            End If

            Exit Sub

        Catch ex As Exception
        Finally
            bFound = g_DataEx.ExitOpenForms(Me.m_sTable, sNr, "")
        End Try
    End Sub

    ''' <summary>
    ''' A click in any txtSB field with no text selected selects the whole content and sets bSelect.
    ''' While bSelect stays True, later clicks leave the selection alone.
    ''' </summary>
    Private Sub txtSB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        txtSB0.Click, _
        txtSB1.Click, _
        txtSB2.Click, _
        txtSB3.Click, _
        txtSB4.Click, _
        txtSB5.Click, _
        txtSB6.Click, _
        txtSB7.Click, _
        txtSB8.Click, _
        txtSB9.Click

        Dim nSelection As String
        Dim objText As System.Windows.Forms.TextBox = DirectCast(sender, System.Windows.Forms.TextBox)

        Try
            If Not bSelect Then
                nSelection = objText.SelectedText
                If nSelection.Trim.Length = 0 Then
                    objText.SelectAll()
                    bSelect = True
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub
End Class
