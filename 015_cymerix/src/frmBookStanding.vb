' Lists recurring bookings from RecurBookStanding whose BkgInactive is nonzero and whose entry
' date lies between the financial year start and msk0, and posts the chosen ones as lines in
' MLG005T. ShowData and ShowRecord fill the grid and copy each listed row into the staging table
' RecurForBooking, which grd_CellClick keeps in step with the Include ticks. With lblForm.Text 0,
' ShowBookOrders posts each staged row through SaveDataRecur, SaveMotherBookings and
' SaveVATEntries. Otherwise ShowBookOrdersDIV posts ticked DIV rows through SaveData2. These
' methods pass data through form fields and hidden controls, so their call order matters, and each
' posted row has BkgInactive cleared.
Option Compare Text
Option Strict Off

Imports System.Data.SqlClient
Imports quanoNex

Public Class frmBookStanding

    ''' <summary>
    ''' Checkbox column object for Include. ShowData replaces it with a new column on every rebuild
    ''' and adds it at grid index 10.
    ''' </summary>
    Dim gC As New DataGridViewCheckBoxColumn

    Dim bBlankRowPresent As Boolean
    Dim sFWCode As String
    Dim dFWDate As Date
    Dim nGetValue As Integer
    Dim bBusy As Boolean
    Dim bGridShown As Boolean
    Dim nOrderby As Integer
    Dim vStartBookmark As Object
    Dim vEndBookmark As Object
    ''' <summary>
    ''' Transaction number shared by the save methods. SaveDataRecur and SaveData2 draw a new one
    ''' from GetTransactionNr for each booking. SaveMotherBookings, SaveVATEntries and the
    ''' sequence-3 delete in SaveDataRecur all stamp it on their MLG005T rows, so they must run
    ''' after it is set.
    ''' </summary>
    Dim lTNr As Long
    Const NUM_GRID_COLS = 11
    Dim sLastObject As String
    Dim nLastIndex As Short
    ''' <summary>
    ''' ShowData rebuilds the grid columns only while this is 0. Any other value keeps the columns
    ''' and just clears the rows. Its Finally block puts it back to 0.
    ''' </summary>
    Dim m_nSort As Short
    Dim m_nSortPrev As Short
    Dim m_bDesc As Short
    ''' <summary>
    ''' Suffix 1 is the debit account and suffix 2 the credit account of the booking being posted.
    ''' ShowBookOrders fills them from MLG001, and GetVATAmount, SaveMotherBookings and
    ''' SaveVATEntries read them. They are overwritten only when a lookup finds the account, so a
    ''' row whose account is not found keeps the values of the previous row.
    ''' </summary>
    Dim sAcctNum1 As String, sAcctNum2 As String
    Dim bAcctValid1 As Boolean, bAcctValid2 As Boolean
    Dim bAcctAllowFC1 As Boolean, bAcctAllowFC2 As Boolean
    Dim sAcctFCCode1 As String, sAcctFCCode2 As String
    ''' <summary>
    ''' ShowBookOrders fills sAcctVATCode2 only when sAcctVATCode1 is empty. At most one side
    ''' therefore carries a VAT category, and the save methods pick the VAT side by testing
    ''' sAcctVATCode1 first.
    ''' </summary>
    Dim sAcctVATCode1 As String, sAcctVATCode2 As String
    Dim sAcctType1 As String, sAcctType2 As String
    ''' <summary>
    ''' True when either account has a VAT category. It makes SaveMotherBookings write VAT fields on
    ''' voucher sequences 1 and 3, and it makes SaveDataRecur call SaveVATEntries for sequence 2.
    ''' </summary>
    Dim bVATFlag As Boolean
    ''' <summary>
    ''' Holds different things at different times. ShowRecord writes it as the initial Include
    ''' value, SaveMotherBookings keeps the VAT-included flag in it, and SaveVATEntries stores a
    ''' lookup result in it.
    ''' </summary>
    Dim bFlag As Boolean
    Dim dvShow As New DataView
    ''' <summary>
    ''' Column index shared by the grid handlers. CellClick and CellStateChanged set it, and
    ''' CurrentCellDirtyStateChanged commits only edits in this column.
    ''' </summary>
    Dim nCol As Short
    ''' <summary>
    ''' Row of the last cell whose state changed. It starts at -1, so a selection move that uses it
    ''' before any state change throws, and the handler's Catch swallows the exception.
    ''' </summary>
    Dim nIndex1 As Integer = -1


    ''' <summary>
    ''' Only lkp0 is wired here. The date picked through DateLookup lands in msk0, and focus returns
    ''' to msk0, where msk_GotFocus selects all of its text.
    ''' </summary>
    Private Sub LookUpDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lkp0.Click
        Select Case CType(sender, Button).Name

            Case "lkp0"

                Call DateLookup(msk0)
                msk0.Focus()
        End Select
    End Sub

    Private Sub frmBookStanding_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try
            ' The cursor is reset because cmd_Click and ShowData switch to the wait cursor. Focus
            ' goes back to msk0, the upper date bound that ShowRecord uses for the listing.
            Cursor = Cursors.Default
            msk0.Focus()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmBookStanding_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Escape clears g_bShowBook, the flag cmd_Click sets after a successful access check, and
        ' then closes the form.
        If e.KeyCode = Keys.Escape Then
            globalVarsGL.g_bShowBook = False
            Me.Close()
        End If
    End Sub

    Private Sub frmBookStanding_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' InitMasks must run before InitDates. It stores msk0's text in lblBlankMask while the
            ' box still holds only the mask, and InitDates then writes today's date into that
            ' mask.
            Call InitMasks()
            Call InitDates()

            ' cbo1 must hold the currencies before ShowBookOrders sets its text from the accounts'
            ' FC codes.
            Call LoadcboTable1()
            bBlankRowPresent = True
            ' m_nSort is set to 1 here and to 0 further down. It is 0 when Load ends, so the first
            ' ShowData builds the grid columns.
            m_nSort = 1
            m_bDesc = -1
            If globalvars.g_bLngFileOK = True Then
                Call ShowLabelsGL(Me)
            End If
            bGridShown = False
            Dim sTemp As String
            Dim sArr() As String

            ' The profile stores the size as "height;width". For example, "480;640" sets Height
            ' 480 and Width 640. UBound > 0 needs at least two parts, so an empty or single-value
            ' entry keeps the designer size.
            sTemp = profile.ReadProfileString("GLFormsHW", (Me.Name), "")

            sArr = Split(sTemp, ";")
            If UBound(sArr) > 0 Then
                Me.Height = CInt(g_DataFunctions.GetValue(sArr(0), False))
                Me.Width = CInt(g_DataFunctions.GetValue(sArr(1), False))
            End If
            m_nSort = 0
            globalVarsGL.g_bShowBook = False
            ' cmd1 is enabled only when the grid has rows, and cmd_Click reapplies the same rule
            ' after each action.
            If grd.RowCount > 0 Then
                cmd1.Enabled = True
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills cbo1 with a blank entry followed by the Currency value of each Currencies row, then
    ''' selects the blank entry. Any exception is swallowed, leaving the list as far as it got and
    ''' possibly with nothing selected.
    ''' </summary>
    Private Sub LoadcboTable1()
        Dim dvReader1 As DataView = Nothing
        Dim nCount As Short
        Dim strItem As String
        Dim lFind As Boolean

        Try

            cbo1.Items.Clear()
            cbo1.Items.Add("")

            lFind = FindADORecord(0, 0, dvReader1, "Currencies", "", "", "", False)

            If dvReader1.Count <> 0 Then

                For nCount = 0 To dvReader1.Count - 1
                    strItem = Format(dvReader1(nCount)("Currency").ToString, "{0}")
                    cbo1.Items.Add(strItem)
                Next

            End If

            cbo1.SelectedIndex = 0

        Catch ex As Exception

        End Try
    End Sub

    Private Sub InitDates()
        Dim dDefault As Date
        Try
            ' Parsing the short date string of Now drops the time of day before the date is
            ' written in the application's date format.
            dDefault = Date.Parse(Now.ToShortDateString)
            msk0.Text = Format(dDefault, globalvars.g_sDateFormat)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub InitMasks()
        Try
            msk0.Mask = GetDateMask()

            ' msk0 holds only the mask's literals at this point, and lblBlankMask keeps that
            ' empty-mask text.
            lblBlankMask.Text = msk0.Text
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click, cmd1.Click, cmd2.Click
        Dim sGetName As String
        Dim nWorkspace As Short
        Dim sForm As String

        Try
            ' bBusy blocks a second click while one is being handled. Both the normal path and the
            ' Catch clear it and restore the cursor, so an exception does not leave the buttons
            ' inert.
            If bBusy Then Exit Sub

            bBusy = True
            Cursor = Cursors.WaitCursor

            sGetName = F.GVal((sender.name))

            Select Case sGetName
                ' Close: the staging table is emptied first, because ShowRecord stages every
                ' listed row again on the next opening and rows left over would be added a second
                ' time.
                Case 0
                    DeleteForBooking()
                    Me.Close()
                Case 1

                    ' Posting needs the access right for this form code. Without it nothing is
                    ' posted and g_bShowBook keeps its value, but the cmd1 rule below still runs.
                    sForm = "7.82.01.001"

                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sForm, 0, 0) Then
                        ' lblForm.Text selects the mode: 0 posts the staged non-DIV rows, and any
                        ' other number posts the ticked DIV rows. A non-numeric label makes CDbl
                        ' throw, which the Catch absorbs.
                        If CDbl(lblForm.Text) = 0 Then
                            ShowBookOrders()
                        Else
                            ShowBookOrdersDIV()
                        End If
                        globalVarsGL.g_bShowBook = True
                    End If

                    If grd.RowCount > 0 Then
                        cmd1.Enabled = True
                    Else
                        cmd1.Enabled = False
                    End If

                ' Refresh: ShowRecord inserts a RecurForBooking row for every row it lists, so the
                ' staging table is emptied first. Without the delete, each refresh would stage the
                ' same bookings again.
                Case 2

                    DeleteForBooking()
                    Call ShowData()
                    If grd.RowCount > 0 Then
                        cmd1.Enabled = True
                    Else
                        cmd1.Enabled = False
                    End If
            End Select

            Cursor = Cursors.Default
            bBusy = False

        Catch ex As Exception
            Cursor = Cursors.Default
            bBusy = False
        End Try
    End Sub

    ''' <summary>
    ''' Posts each grid row whose Include cell is True. It takes the next CNTR10 voucher number into
    ''' txt2, sets msk1 from the row's date, and passes the standing row's RecurNr to SaveData2,
    ''' which writes the postings from BookingTempSingle. After a successful save, BkgInactive is
    ''' cleared on the row so the next listing drops it. Finally the staging table is emptied and
    ''' the grid reloaded, and the form closes when lblForm.Text is 1.
    ''' </summary>
    Private Sub ShowBookOrdersDIV()

        Dim lReadOnly As Boolean
        Dim lFind2 As Boolean
        Dim nWorkspace As Short
        Dim lFind5 As Boolean
        Dim lChanged As Boolean
        Dim rsDIVBookStanding As New DataView
        Dim rs2 As New DataView
        Dim rs3 As New DataView
        Dim nGridRow As Short
        Dim nGridRowRecur As Short
        Dim sGridNr As String
        Dim nRow As Short
        Dim bOK As Boolean
        Dim objField As CreateutField
        Dim lStopDIV As Boolean
        Dim lFind6 As Boolean
        Dim arrField2 As CreateutField
        Dim lFind4 As Boolean
        Dim lOffset As Short

        Try
            ' On an empty grid, row 0 does not exist, so this line throws and the Catch ends the
            ' method without posting or reloading.
            grd.Rows.Item(0).Selected = True
            For nGridRow = 0 To grd.RowCount - 1
                ' The grid is read by column name, so the data field names set in LoadGridNames
                ' ("Include", "Date", "FCCode", "Nr") must not change.
                If CBool(grd("Include", nGridRow).Value.ToString) Then
                    txt2.Text = g_DataFunctionsDB.GetCTF("CNTR10", "1")

                    msk1.Text = Format(Date.Parse((grd("Date", nGridRow).Value.ToString)), globalvars.g_sDateFormat)

                    ' bFCFlag tells SaveData2 to write FC code, rate and amount. A blank FC code
                    ' in the grid row turns foreign currency off for this booking.
                    globalVarsGL.bFCFlag = grd("FCCode", nGridRow).Value.ToString <> ""
                    lFind5 = FindADORecord(0, 1, rsDIVBookStanding, "RecurBookStanding", "Nr", Format(grd("Nr", nGridRow).Value.ToString, "{0}"), "", False)

                    If rsDIVBookStanding.Count > 0 Then
                        ' SaveData2 is given RecurNr, not Nr. It uses this value as BookNr to find
                        ' the booking's BookingTempSingle rows.
                        nGridRowRecur = CShort(Format(rsDIVBookStanding(0)("RecurNr").ToString, "{0}"))


                        bOK = SaveData2(nGridRowRecur, nGridRow)
                    End If
                End If

                ' The counter advances only while txt2 still equals the stored CNTR10 text. This
                ' block runs for every row, ticked or not, and the test limits it to one increment
                ' per voucher number. For example, with stored "41" and txt2 "41", it saves 42. A
                ' following unticked row sees "41" against "42" and changes nothing.
                lFind2 = FindADORecord(0, 1, rs2, "MLCTF", "Code", "CNTR10", "", False)

                objField = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                If rs2.Count > 0 Then
                    If Format(txt2.Text.ToString, "{0}") = Format(rs2(0)("Text").ToString, "{0}") Then
                        g_DataFunctionsDB.SaveCTF("CNTR10", CStr(F.GVal(CStr(rs2(0)("Text"))) + 1))
                    End If
                End If

                ' bOK comes only from SaveData2 for this row. It is reset to False after the
                ' update so that a following unticked row is not marked.
                If bOK Then
                    ' The row marked as booked is the one with the grid row's own Nr, while
                    ' SaveData2 was given that row's RecurNr.
                    nGridRowRecur = CShort(Format(grd("Nr", nGridRow).Value.ToString, ""))

                    lFind6 = FindADORecord(0, 1, rs3, "RecurBookStanding", "Nr", CStr(nGridRowRecur), "", False)

                    arrField2 = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                    lStopDIV = False

                    ' BkgInactive is cleared with 0 on database type 1 and with the text of False
                    ' otherwise. ShowRecord lists only rows where the flag is nonzero (or -1), so
                    ' this removes the booking from later listings.
                    If g_nDatabaseType = 1 Then
                        arrField2.SetSQLFields("BkgInactive", CStr(0), 3)
                    Else
                        arrField2.SetSQLFields("BkgInactive", CStr(False), 3)
                    End If

                    arrField = arrField2.GetSQLFields


                    ' arrWhere is rebuilt from nothing so no condition from an earlier update
                    ' carries over. Its single entry restricts the update to this Nr.
                    arrWhere = Nothing

                    lOffset = 0

                    ReDim Preserve arrWhere(lOffset)
                    arrWhere(lOffset).Name = "Nr"
                    arrWhere(lOffset).Value = " = " & CStr(nGridRowRecur)
                    BLLDF.UpdateData(1, arrField, "RecurBookStanding", arrWhere)
                    bOK = False
                End If
            Next nGridRow

            ' With lblForm.Text 1 the form is closed when posting ends, and the staging clear and
            ' reload calls still follow.
            If CDbl(lblForm.Text) = 1 Then
                Me.Close()
            End If

            Call DeleteForBooking()
            Call ShowData()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Posts every row of the RecurForBooking staging table, which grd_CellClick keeps equal to the
    ''' ticked bookings. Each row is loaded into the entry controls that SaveMotherBookings and
    ''' SaveVATEntries read. The debit and credit accounts are then looked up in MLG001 to decide
    ''' currency and VAT, and SaveDataRecur writes the postings. After a successful save,
    ''' BkgInactive is cleared on the RecurBookStanding row whose Nr is the staged BookingNr.
    ''' </summary>
    Private Sub ShowBookOrders()
        Dim bOK As Boolean
        Dim rsRecurBooking As New DataView
        Dim rsBookingFrom As New DataView
        Dim lFind7 As Boolean
        Dim nRow As Short
        Dim nTNr As Short
        Dim sDebit, sCredit, sAmount As String
        Dim sCount As String
        Dim rsAcct As New DataView
        Dim lFind As Boolean
        Dim lFind3 As Boolean
        Dim lFind8 As Boolean
        Dim lReadOnly As Boolean
        Dim bOK2 As Boolean
        Dim lFind3A As Boolean
        Dim bMode As Boolean
        Dim objField As CreateutField
        Dim lFindx As Boolean
        Dim sGroup As String
        Dim lFind6 As Boolean
        Dim lFind5 As Boolean
        Dim lOffset As Short

        Try
            lFind = FindADORecord(0, 1, rsRecurBooking, "RecurForBooking", "", "", "", False)

            sCount = CStr(rsRecurBooking.Count)


            If rsRecurBooking.Count <> 0 Then
                For nRow = 0 To rsRecurBooking.Count - 1
                    Dim dvBooking As DataRowView
                    dvBooking = rsRecurBooking(nRow)

                    nTNr = CShort(Format(dvBooking("BookingNr").ToString, "{0}"))


                    ' lblAmounts starts at 0 for each row. When the row has no VAT,
                    ' SaveMotherBookings reads that 0 as "no gross amount" and puts the txt4
                    ' amount on both sides.
                    lblAmounts.Text = CStr(0)

                    sDebit = Format(dvBooking("BkgDebit").ToString, "{0}")
                    sCredit = Format(dvBooking("BkgCredit").ToString, "{0}")

                    txt4.Text = Format(dvBooking("BkgAmount").ToString, "{0}")
                    msk1.Text = Format(dvBooking("BkgEntryDate"), globalvars.g_sDateFormat)
                    ' Each row takes the current CNTR10 value as its voucher number. SaveDataRecur
                    ' advances the counter after the mother lines are written, so the next row
                    ' reads the next number.
                    txt2.Text = g_DataFunctionsDB.GetCTF("CNTR10", "1")

                    txt3.Text = Format(dvBooking("BkgText").ToString, "{0}")
                    txt0.Text = Format(dvBooking("BkgDebit").ToString, "{0}")
                    txt1.Text = Format(dvBooking("BkgCredit").ToString, "{0}")
                    txt9.Text = Format(dvBooking("BkgCCDebit").ToString, "{0}")
                    txt10.Text = Format(dvBooking("BkgCODebit").ToString, "{0}")
                    txt11.Text = Format(dvBooking("BkgCCCredit").ToString, "{0}")
                    txt12.Text = Format(dvBooking("BkgCOCredit").ToString, "{0}")

                    txt5.Text = Format(dvBooking("BkgVatCode").ToString, "{0}")
                    txt7.Text = Format(dvBooking("BkgExchRate").ToString, "{0}")
                    txt8.Text = Format(dvBooking("BkgFCAmount").ToString, "{0}")
                    lblVATPercent.Text = Format(dvBooking("BkgVatPercent").ToString, "{0}")

                    '----------------------------
                    '
                    ' Check if FC Booking
                    '
                    '----------------------------
                    If sDebit <> "" Then
                        ' ChaAllowFC and ChaFCCode of the debit account feed the currency choice
                        ' below, and ChaVATCat decides whether the VAT sits on the debit side.
                        lFind8 = FindADORecord(0, 1, rsAcct, "MLG001", "Chanum", "::" + sDebit, "", False)
                        If rsAcct.Count > 0 Then
                            sAcctNum1 = rsAcct(0)("ChaNum")
                            bAcctValid1 = True
                            bAcctAllowFC1 = rsAcct(0)("ChaAllowFC")
                            sAcctFCCode1 = Trim(Format(rsAcct(0)("ChaFCCode").ToString, "{0}"))
                            sAcctVATCode1 = Trim(Format(rsAcct(0)("ChaVATCat").ToString, "{0}"))
                            sAcctType1 = Format(rsAcct(0)("ChaType").ToString, "{0}")
                        End If
                    End If
                    If sCredit <> "" Then
                        lFind3 = FindADORecord(0, 1, rsAcct, "MLG001", "Chanum", "::" + sCredit, "", False)
                        If rsAcct.Count > 0 Then
                            sAcctNum2 = rsAcct(0)("ChaNum")
                            bAcctValid2 = True
                            bAcctAllowFC2 = rsAcct(0)("ChaAllowFC")
                            sAcctFCCode2 = Trim(Format(rsAcct(0)("ChaFCCode").ToString, "{0}"))
                            ' When both accounts allow foreign currency and only the debit account
                            ' names a code, the credit account takes that code, so both sides
                            ' count as one currency in the check below.
                            If bAcctAllowFC1 And bAcctAllowFC2 And Len(sAcctFCCode2) = 0 And Len(sAcctFCCode1) > 0 Then
                                sAcctFCCode2 = sAcctFCCode1
                            End If
                            ' The credit account's VAT category is kept only when the debit
                            ' account has none, so the VAT is tied to one side, the debit side
                            ' taking precedence.
                            If Len(sAcctVATCode1) = 0 Then
                                sAcctVATCode2 = Format(rsAcct(0)("ChaVATCat").ToString, "{0}")
                            Else
                                sAcctVATCode2 = ""
                            End If
                            sAcctType2 = Format(rsAcct(0)("ChaType").ToString, "{0}")
                        End If
                    End If

                    ' Foreign currency applies only when both accounts allow it. One code, or the
                    ' same code on both sides, fills cbo1 and locks it. Two different codes end
                    ' the loop at message 367, leaving later rows unbooked; RecurForBooking is
                    ' still cleared below. No code on either side leaves cbo1 open.
                    If bAcctAllowFC1 = True And bAcctAllowFC2 = True Then
                        If Len(sAcctFCCode1) > 0 Or Len(sAcctFCCode2) > 0 Then
                            If (Len(sAcctFCCode1) > 0 And Len(sAcctFCCode2) = 0) Or sAcctFCCode1 = sAcctFCCode2 Then
                                cbo1.Text = sAcctFCCode1
                            ElseIf (Len(sAcctFCCode2) > 0 And Len(sAcctFCCode1) = 0) Then
                                cbo1.Text = sAcctFCCode2
                            Else
                                Call Beep()
                                MsgBox(g_Messages.ShowMessage(367), MsgBoxStyle.Exclamation)
                                Exit For
                            End If

                            cbo1.Enabled = False
                        Else
                            cbo1.Enabled = True
                        End If
                    End If
                    ' Set for each row from the two allow flags alone, even when neither account
                    ' names a code. SaveMotherBookings and SaveVATEntries then write cbo1's text
                    ' as the FC code.
                    globalVarsGL.bFCFlag = bAcctAllowFC1 And bAcctAllowFC2

                    ' VAT is decided per row from the accounts' categories. With VAT, GetVATAmount
                    ' fills txt6 with the VAT amount that SaveMotherBookings reads back.
                    If Len(sAcctVATCode1) > 0 Or Len(sAcctVATCode2) > 0 Then
                        bVATFlag = True
                    Else
                        bVATFlag = False
                    End If

                    If bVATFlag = True Then
                        Call EnableVATFields(True)

                        If Len(sAcctVATCode1) > 0 Then
                            Call GetVATAmount(1)
                        Else
                            Call GetVATAmount(1)
                        End If

                    Else
                        Call EnableVATFields(False)
                    End If

                    ' SaveDataRecur returns False after any failure, with a message already shown.
                    ' The standing row then keeps its flag and is listed again next time.
                    bOK = SaveDataRecur()
                    dvBooking = Nothing

                    If bOK Then
                        'Update new book nr
                        lFind3A = FindADORecord(0, 1, rsBookingFrom, "RecurBookStanding", "Nr", CStr(nTNr), "", False)

                        objField = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                        Dim lFindDelete As Boolean = False

                        If g_nDatabaseType = 1 Then
                            objField.SetSQLFields("BkgInactive", CStr(0), 3)
                        Else
                            objField.SetSQLFields("BkgInactive", CStr(False), 3)
                        End If
                        arrField = objField.GetSQLFields


                        arrWhere = Nothing

                        lOffset = 0

                        ReDim Preserve arrWhere(lOffset)
                        arrWhere(lOffset).Name = "Nr"
                        arrWhere(lOffset).Value = " = " & CStr(nTNr)
                        BLLDF.UpdateData(1, arrField, "RecurBookStanding", arrWhere)
                    End If
                Next nRow
            End If

            If CDbl(lblForm.Text) = 1 Then
                Me.Close()
            End If

            Call DeleteForBooking()
            Call ShowData()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' txt6's visibility also works as a switch: SaveMotherBookings recomputes the gross amount
    ''' from txt6 only while it is visible.
    ''' </summary>
    Private Sub EnableVATFields(ByVal bWhatMode As Boolean)
        Try

            txt6.Visible = bWhatMode
            txt5.Visible = bWhatMode
            cboVAT.Visible = bWhatMode

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the grid columns from LoadGridNames when m_nSort is 0, otherwise only clears the
    ''' rows. Either way ShowRecord then lists and stages the bookings again, so callers empty
    ''' RecurForBooking first.
    ''' </summary>
    Public Sub ShowData()
        Dim nCol As Short
        Dim arrCol As Short
        Dim sTemp As String = String.Empty
        Dim objColumn As DataGridViewTextBoxColumn = Nothing
        Dim chkColumn As DataGridViewCheckBoxColumn
        Dim grdColumn As DataGridViewTextBoxColumn

        Try
            Cursor = Cursors.WaitCursor

            If m_nSort = 0 Then
                If grd.Columns.Count > 0 Then
                    grd.Columns.Clear()
                End If
                If grd.Rows.Count > 0 Then
                    grd.Rows.Clear()
                End If

                Call LoadGridNames()

                ' Columns are added in arrGrdCol order, so each grid column index equals the
                ' arySel index written by ShowRecord and the numeric cell index read by
                ' grd_CellClick. Reordering LoadGridNames would shift all of them.
                For arrCol = 0 To UBound(arrGrdCol)
                    ' Index 10 becomes the Include checkbox column (gC). Every other index becomes
                    ' a read-only text column.
                    If arrCol <> 10 Then
                        objColumn = New DataGridViewTextBoxColumn
                        grdColumn = objColumn
                        ' The header comes from the form's language profile entry grd_colN,
                        ' falling back to the English name from LoadGridNames.
                        sTemp = profile.ReadProfileString(Me.Name, "grd_col" & CStr(arrCol), globalVarsGL.g_sGLFrmLngFile)
                        If sTemp = "" Then
                            sTemp = arrGrdCol(arrCol).ColumnName
                        End If

                        grdColumn.Name = arrGrdCol(arrCol).ColumnDatafield
                        grdColumn.HeaderText = sTemp
                        grdColumn.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        grdColumn.DefaultCellStyle.Format = arrGrdCol(arrCol).ColumnFormat
                        grdColumn.DefaultCellStyle.Alignment = arrGrdCol(arrCol).ColumnAlignment
                        grdColumn.Width = arrGrdCol(arrCol).ColumnWidth
                        grdColumn.ReadOnly = True

                        Select Case arrCol
                            ' Only debit, credit, date, text, amount and the Include tick are
                            ' shown. The hidden columns keep the remaining fields so grd_CellClick
                            ' can copy a whole booking back into RecurForBooking.
                            Case 5, 6, 7, 8, 9, 11, 12, 13, 14, 15, 16
                                grdColumn.Visible = False
                        End Select

                        grdColumn = Nothing
                        grd.Columns.Add(objColumn)
                    Else
                        gC = New DataGridViewCheckBoxColumn
                        chkColumn = gC
                        sTemp = profile.ReadProfileString(Me.Name, "grd_col" & CStr(arrCol), globalVarsGL.g_sGLFrmLngFile)
                        If sTemp = "" Then
                            sTemp = arrGrdCol(arrCol).ColumnName
                        End If

                        ' Unlike the text columns, the checkbox column is not made read-only, so
                        ' the user can toggle Include.
                        chkColumn.Name = arrGrdCol(arrCol).ColumnDatafield
                        chkColumn.HeaderText = sTemp
                        chkColumn.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        chkColumn.DefaultCellStyle.Format = arrGrdCol(arrCol).ColumnFormat
                        chkColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                        chkColumn.Width = arrGrdCol(arrCol).ColumnWidth
                        chkColumn = Nothing
                        Select Case arrCol
                            Case 10
                                grd.Columns.Add(gC)
                        End Select
                    End If
                Next arrCol
            Else
                If grd.Rows.Count > 0 Then
                    grd.Rows.Clear()
                End If
            End If

            Call ShowRecord()

        Catch ex As Exception
        Finally
            ' This runs even after an error, so the next call rebuilds the columns unless a caller
            ' changes m_nSort first.
            m_nSort = 0
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub LoadGridNames()
        Dim lOffset As Integer
        Try
            ' Defines the 17 grid columns, indices 0 to 16. Each entry gives a header name, a data
            ' field used as the grid column Name, a width and an alignment. Erase comes first so a
            ' repeated call does not append to the previous array, and ReDim Preserve then grows
            ' it one entry at a time.
            Erase arrGrdCol
            lOffset = 0

            ReDim Preserve arrGrdCol(lOffset)
            arrGrdCol(lOffset).ColumnName = "Debit-Acct"
            arrGrdCol(lOffset).ColumnDatafield = "DebitAcct"
            arrGrdCol(lOffset).ColumnWidth = 80
            arrGrdCol(lOffset).ColumnAlignment = 16

            lOffset = lOffset + 1
            ReDim Preserve arrGrdCol(lOffset)
            arrGrdCol(lOffset).ColumnName = "Credit-Acct"
            arrGrdCol(lOffset).ColumnDatafield = "CreditAcct"
            arrGrdCol(lOffset).ColumnWidth = 80
            arrGrdCol(lOffset).ColumnAlignment = 16

            lOffset = lOffset + 1
            ReDim Preserve arrGrdCol(lOffset)
            arrGrdCol(lOffset).ColumnName = "Date"
            arrGrdCol(lOffset).ColumnDatafield = "Date"
            arrGrdCol(lOffset).ColumnWidth = 100
            arrGrdCol(lOffset).ColumnAlignment = 16


            lOffset = lOffset + 1
            ReDim Preserve arrGrdCol(lOffset)
            arrGrdCol(lOffset).ColumnName = "Booking Text"
            arrGrdCol(lOffset).ColumnDatafield = "BookingText"
            arrGrdCol(lOffset).ColumnWidth = 150
            arrGrdCol(lOffset).ColumnAlignment = 16


            lOffset = lOffset + 1
            ReDim Preserve arrGrdCol(lOffset)
            arrGrdCol(lOffset).ColumnName = "Amount"
            arrGrdCol(lOffset).ColumnDatafield = "Amount"
            arrGrdCol(lOffset).ColumnWidth = 80
            arrGrdCol(lOffset).ColumnAlignment = 16

            lOffset = lOffset + 1
            ReDim Preserve arrGrdCol(lOffset)
            arrGrdCol(lOffset).ColumnName = "Debit CC"
            arrGrdCol(lOffset).ColumnDatafield = "DebitCC"
            arrGrdCol(lOffset).ColumnWidth = 80
            arrGrdCol(lOffset).ColumnAlignment = 16

            lOffset = lOffset + 1
            ReDim Preserve arrGrdCol(lOffset)
            arrGrdCol(lOffset).ColumnName = "Credit CC"
            arrGrdCol(lOffset).ColumnDatafield = "CreditCC"
            arrGrdCol(lOffset).ColumnWidth = 80
            arrGrdCol(lOffset).ColumnAlignment = 16

            lOffset = lOffset + 1
            ReDim Preserve arrGrdCol(lOffset)
            arrGrdCol(lOffset).ColumnName = "Debit CO"
            arrGrdCol(lOffset).ColumnDatafield = "DebitCO"
            arrGrdCol(lOffset).ColumnWidth = 80
            arrGrdCol(lOffset).ColumnAlignment = 16

            lOffset = lOffset + 1
            ReDim Preserve arrGrdCol(lOffset)
            arrGrdCol(lOffset).ColumnName = "Credit CO"
            arrGrdCol(lOffset).ColumnDatafield = "CreditCO"
            arrGrdCol(lOffset).ColumnWidth = 80
            arrGrdCol(lOffset).ColumnAlignment = 16

            ' Nr at index 9 identifies the standing booking. grd_CellClick uses it as BookingNr,
            ' and ShowBookOrdersDIV uses it to find RecurNr and to mark the row.
            lOffset = lOffset + 1
            ReDim Preserve arrGrdCol(lOffset)
            arrGrdCol(lOffset).ColumnName = "Nr"
            arrGrdCol(lOffset).ColumnDatafield = "Nr"
            arrGrdCol(lOffset).ColumnWidth = 80
            arrGrdCol(lOffset).ColumnAlignment = 16

            ' Include at index 10 is the only entry ShowData turns into a checkbox column.
            lOffset = lOffset + 1
            ReDim Preserve arrGrdCol(lOffset)
            arrGrdCol(lOffset).ColumnName = "Include"
            arrGrdCol(lOffset).ColumnDatafield = "Include"
            arrGrdCol(lOffset).ColumnWidth = 80
            arrGrdCol(lOffset).ColumnAlignment = 16

            lOffset = lOffset + 1
            ReDim Preserve arrGrdCol(lOffset)
            arrGrdCol(lOffset).ColumnName = "Vat Base"
            arrGrdCol(lOffset).ColumnDatafield = "VatBase"
            arrGrdCol(lOffset).ColumnWidth = 80
            arrGrdCol(lOffset).ColumnAlignment = 16

            lOffset = lOffset + 1
            ReDim Preserve arrGrdCol(lOffset)
            arrGrdCol(lOffset).ColumnName = "Vat Code"
            arrGrdCol(lOffset).ColumnDatafield = "VatCode"
            arrGrdCol(lOffset).ColumnWidth = 80
            arrGrdCol(lOffset).ColumnAlignment = 16

            lOffset = lOffset + 1
            ReDim Preserve arrGrdCol(lOffset)
            arrGrdCol(lOffset).ColumnName = "ExchRate"
            arrGrdCol(lOffset).ColumnDatafield = "Exch Rate"
            arrGrdCol(lOffset).ColumnWidth = 80
            arrGrdCol(lOffset).ColumnAlignment = 16

            lOffset = lOffset + 1
            ReDim Preserve arrGrdCol(lOffset)
            arrGrdCol(lOffset).ColumnName = "FC Amount"
            arrGrdCol(lOffset).ColumnDatafield = "FCAmount"
            arrGrdCol(lOffset).ColumnWidth = 80
            arrGrdCol(lOffset).ColumnAlignment = 16

            lOffset = lOffset + 1
            ReDim Preserve arrGrdCol(lOffset)
            arrGrdCol(lOffset).ColumnName = "FC Code"
            arrGrdCol(lOffset).ColumnDatafield = "FCCode"
            arrGrdCol(lOffset).ColumnWidth = 80
            arrGrdCol(lOffset).ColumnAlignment = 16

            lOffset = lOffset + 1
            ReDim Preserve arrGrdCol(lOffset)
            arrGrdCol(lOffset).ColumnName = "Vat Percent"
            arrGrdCol(lOffset).ColumnDatafield = "VatPercent"
            arrGrdCol(lOffset).ColumnWidth = 80
            arrGrdCol(lOffset).ColumnAlignment = 16

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Queries the standing bookings in the date window and keeps those that match the form's mode.
    ''' Each one is added to the grid with Include ticked and gets a matching RecurForBooking row,
    ''' so with no clicks ShowBookOrders would post every listed booking. An exception anywhere ends
    ''' the loop silently, leaving the grid and staging table filled up to that point.
    ''' </summary>
    Private Sub ShowRecord()
        Dim bFromHistory As Boolean
        Dim SAVEFCAmount As Double
        Dim SaveAmount As Double
        Dim dvShow As New DataView
        Dim lFind2 As Boolean

        Dim nCount As Integer
        Dim sMLG3, SMLG2 As String
        Dim sActSearch As String
        Dim vHist As New SortedList
        Dim objField As CreateutField
        Dim arySel() As String
        Dim nRow As Short

        Try
            '---------------------------------------------
            '
            ' load only the current financial year
            '
            '---------------------------------------------
            If globalVarsGL.g_nActYearCurrent Then
                SMLG2 = Format(Date.Parse(CStr(globalVarsGL.g_dActCalStart)), globalvars.g_sDateFormat)
                sMLG3 = Format(Date.Parse(msk0.Text), globalvars.g_sDateFormat)
            Else
                SMLG2 = Format(Date.Parse(CStr(globalVarsGL.g_dPrevCalStart)), globalvars.g_sDateFormat)
                sMLG3 = Format(Date.Parse(msk0.Text), globalvars.g_sDateFormat)
            End If


            ' Type 1 builds T-SQL with CONVERT style 101, which reads the string as mm/dd/yyyy.
            ' The other branch uses #...# date literals. Both format dates as MM/dd/yyyy with
            ' escaped slashes, so the culture's date separator cannot alter the text, and both
            ' bounds are inclusive.
            If g_nDatabaseType = 1 Then
                sActSearch = "Select RecurBookStanding.* From dbo.RecurBookStanding"
                ' Only rows with a nonzero BkgInactive are listed, and posting sets the flag to 0
                ' or False. The other branch tests for -1, the stored value of True there.
                sActSearch = sActSearch & " where ((RecurBookStanding.BkgInactive <> 0)) "
                sActSearch = sActSearch & " AND ((RecurBookStanding.BkgEntryDate >=CONVERT(DATETIME,'" & Format(CDate(SMLG2), "MM\/dd\/yyyy") & "',101))) "
                sActSearch = sActSearch & " AND ((RecurBookStanding.BkgEntryDate <=CONVERT(DATETIME,'" & Format(CDate(sMLG3), "MM\/dd\/yyyy") & "',101))) "
                sActSearch = sActSearch & " ORDER BY RecurBookStanding.BkgEntryDate "
                dvShow = BLLDF.ExecuteDataTable(1, sActSearch).DefaultView
            Else
                sActSearch = "Select * From RecurBookStanding"
                sActSearch = sActSearch & " where (((RecurBookStanding.BkgInactive = -1)) "
                sActSearch = sActSearch & " AND ((RecurBookStanding.BkgEntryDate >=#" & Format(CDate(SMLG2), "MM\/dd\/yyyy") & "#)) "
                sActSearch = sActSearch & " AND ((RecurBookStanding.BkgEntryDate <=#" & Format(CDate(sMLG3), "MM\/dd\/yyyy") & "#))) "
                sActSearch = sActSearch & " ORDER BY RecurBookStanding.BkgEntryDate "
                dvShow = BLLDF.ExecuteDataTable(1, sActSearch).DefaultView
            End If

            For nCount = 0 To dvShow.Count - 1
                objField = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                Dim dvBooking As DataRowView
                dvBooking = dvShow(nCount)

                ' Option Compare Text makes these comparisons case-insensitive, so "div" counts as
                ' DIV. Mode 0 keeps rows with DIV on neither side, and any other mode keeps rows
                ' with DIV on either side.
                If CDbl(lblForm.Text) = 0 Then
                    If Format(dvBooking("BkgDebit").ToString, "{0}") <> "DIV" And Format(dvBooking("BkgCredit").ToString, "{0}") <> "DIV" Then
                        bFromHistory = True
                    Else
                        bFromHistory = False
                    End If
                Else
                    If Format(dvBooking("BkgDebit").ToString, "{0}") = "DIV" Or Format(dvBooking("BkgCredit").ToString, "{0}") = "DIV" Then
                        bFromHistory = True
                    Else
                        bFromHistory = False
                    End If
                End If

                If bFromHistory = True Then
                    ' vHist holds the row keyed by grid column index. Key 10 is not added because
                    ' the Include value comes from bFlag.
                    vHist.Add(0, Format(dvBooking("BkgDebit").ToString, "{0}"))
                    vHist.Add(1, Format(dvBooking("BkgCredit").ToString, "{0}"))
                    vHist.Add(2, Format(dvBooking("BkgEntryDate"), globalvars.g_sDateFormat))
                    vHist.Add(3, Format(dvBooking("BkgText").ToString, "{0}"))
                    vHist.Add(4, Format(dvBooking("BkgAmount").ToString, "Standard"))
                    vHist.Add(5, Format(dvBooking("BkgCCDebit").ToString, "{0}"))
                    vHist.Add(6, Format(dvBooking("BkgCCCredit").ToString, "{0}"))
                    vHist.Add(7, Format(dvBooking("BkgCODebit").ToString, "{0}"))
                    vHist.Add(8, Format(dvBooking("BkgCOCredit").ToString, "{0}"))
                    vHist.Add(9, Format(dvBooking("Nr").ToString, "{0}"))
                    bFlag = True
                    vHist.Add(11, Format(dvBooking("BkgVatBase").ToString, "{0}"))
                    vHist.Add(12, Format(dvBooking("BkgVatCode").ToString, "{0}"))
                    vHist.Add(13, Format(dvBooking("BkgExchRate").ToString, "{0}"))
                    vHist.Add(14, Format(dvBooking("BkgFCAmount").ToString, "{0}"))
                    vHist.Add(15, Format(dvBooking("BkgFCCode").ToString, "{0}"))
                    vHist.Add(16, Format(dvBooking("BkgVatPercent").ToString, "{0}"))

                    ReDim arySel(16)
                    arySel(0) = vHist(0).ToString
                    arySel(1) = vHist(1).ToString
                    arySel(2) = vHist(2).ToString
                    arySel(3) = vHist(3).ToString
                    arySel(4) = vHist(4).ToString
                    arySel(5) = vHist(5).ToString
                    arySel(6) = vHist(6).ToString
                    arySel(7) = vHist(7).ToString
                    arySel(8) = vHist(8).ToString
                    arySel(9) = vHist(9).ToString
                    ' bFlag is True here, so every listed row starts ticked, matching the
                    ' RecurForBooking row inserted for it below.
                    arySel(10) = CStr(bFlag)
                    arySel(11) = vHist(11).ToString
                    arySel(12) = vHist(12).ToString
                    arySel(13) = vHist(13).ToString
                    arySel(14) = vHist(14).ToString
                    arySel(15) = vHist(15).ToString
                    arySel(16) = vHist(16).ToString

                    nRow = grd.Rows.Add(arySel)


                    ' SortedList.Add throws on a key that is already present, so the list must be
                    ' emptied before the next row reuses keys 0 to 16.
                    vHist.Clear()

                    ' The staging row carries the standing row's Nr as BookingNr. ShowBookOrders
                    ' later finds and marks the standing row through it.
                    objField.SetSQLFields("BookingNr", Format(dvBooking("Nr").ToString, "{0}"), 0)
                    objField.SetSQLFields("BkgDebit", Format(dvBooking("BkgDebit").ToString, "{0}"), 1)
                    objField.SetSQLFields("BkgCredit", Format(dvBooking("BkgCredit").ToString, "{0}"), 1)
                    objField.SetSQLFields("BkgEntryDate", Format(dvBooking("BkgEntryDate"), globalvars.g_sDateFormat), 2)
                    ' BkgAmount is read through GetValue, as in CellClick. A blank BkgFCAmount is
                    ' stored as 0 below.
                    SaveAmount = g_DataFunctions.GetValue(dvBooking("BkgAmount").ToString, False)
                    objField.SetSQLFields("BkgText", Format(dvBooking("BkgText").ToString, "{0}"), 1)
                    objField.SetSQLFields("BkgAmount", CStr(SaveAmount), 0)
                    objField.SetSQLFields("BkgCCDebit", Format(dvBooking("BkgCCDebit").ToString, "{0}"), 1)
                    objField.SetSQLFields("BkgCCCredit", Format(dvBooking("BkgCCCredit").ToString, "{0}"), 1)
                    objField.SetSQLFields("BkgCODebit", Format(dvBooking("BkgCODebit").ToString, "{0}"), 1)
                    objField.SetSQLFields("BkgCOCredit", Format(dvBooking("BkgCOCredit").ToString, "{0}"), 1)

                    If Format(dvBooking("BkgFCAmount").ToString, "{0}") = "" Then
                        SAVEFCAmount = 0
                    Else
                        SAVEFCAmount = Format(dvBooking("BkgFCAmount").ToString, "{0}")
                    End If

                    objField.SetSQLFields("BkgVatBase", Format(dvBooking("BkgVatBase").ToString, "{0}"), 0)
                    objField.SetSQLFields("BkgVatCode", Format(dvBooking("BkgVatCode").ToString, "{0}"), 1)
                    objField.SetSQLFields("BkgExchRate", Format(dvBooking("BkgExchRate").ToString, "{0}"), 0)
                    objField.SetSQLFields("BkgFCAmount", CStr(SAVEFCAmount), 0)
                    objField.SetSQLFields("BkgFCCode", Format(dvBooking("BkgFCCode").ToString, "{0}"), 1)
                    objField.SetSQLFields("BkgVatPercent", Format(dvBooking("BkgVatPercent").ToString, "{0}"), 0)

                    arrField = Nothing

                    arrField = objField.GetSQLFields

                    ' RecurForBooking receives the same fields that grd_CellClick writes when a
                    ' row is ticked again.
                    BLLDF.AddData(1, arrField, "RecurForBooking")

                    SAVEFCAmount = 0

                End If
                dvBooking = Nothing
            Next

            nCount = dvShow.Count
            If nCount <> 0 Then
                Do While nCount <> 0
                    nCount = nCount - 1
                Loop
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Empties RecurForBooking entirely. The type-0 branch uses the DELETE table.* FROM form.
    ''' Errors are swallowed, so callers continue and reload even if the delete failed.
    ''' </summary>
    Private Sub DeleteForBooking()
        Try
            Dim sSql As String
            If g_nDatabaseType = 0 Then
                sSql = "DELETE RecurForBooking.* FROM RecurForBooking "
            Else
                sSql = "DELETE FROM RecurForBooking "
            End If

            BLLDF.ExecuteSQL(1, sSql)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Writes the postings of one DIV booking into MLG005T from its BookingTempSingle rows, under a
    ''' new transaction number. Each temp row gives one posting on its BkgAccount. A row with a VAT
    ''' code is processed twice, first for the account and then for its BkgVATAccount. Returns True
    ''' after the last row. On an exception it shows message 442 and returns False, and postings
    ''' already added stay in MLG005T.
    ''' </summary>
    Private Function SaveData2(ByVal nBookingNr As Short, ByVal nCountGrid As Short) As Boolean

        Dim cEnteredBy As String = String.Empty
        Dim rs1 As New DataView
        Dim rs2 As New DataView
        Dim rs3 As New DataView
        Dim rs4 As New DataView
        Dim nMLG001Vat As Boolean
        Dim aSort As Short
        Dim aSide As Double
        Dim nNewBookNr As Long
        Dim nOriginalBookNr As Long
        Dim nSide As Short
        Dim nResult As Short
        Dim bFirst As Boolean
        Dim strNetAmount As Double
        Dim aValue As Double
        Dim dEntryDate As Date
        Dim sVat As String
        Dim sSelect As String
        Dim cCurrency As String
        Dim nWorkSpace As Short
        Dim bDouble As Short
        Dim cAmount, sMLCC, sMLCO, cValue As Double, sCC, sCO As String
        Dim nRow As Short
        Dim sFindCriteria As String = String.Empty
        Dim sFindCriteriaRecords As String = String.Empty
        Dim objField As CreateutField
        Dim lChanged As Boolean
        Dim lFind1 As Boolean
        Dim lFind2 As Boolean
        Dim lFind3 As Boolean
        Dim lFind24 As Boolean
        Dim lFind25 As Boolean
        Dim bVATIncluded As Boolean
        Dim sAcctType As String
        Dim bMultiCurrency As Boolean

        Try

            lTNr = GetTransactionNr()
            ' Every posting of this booking carries this number as BkgTranNr, and lblTNr shows it.
            lblTNr.Text = lTNr
            lblTNr.Tag = 1

            ' The values pair with the field list "FormNo;BookNr": the temp rows are found by the
            ' form number in lblForm.Text and by the RecurNr passed in.
            sFindCriteriaRecords = "1" & ";" & lblForm.Text & ";" & "1" & ";" & nBookingNr

            sFindCriteria = "FormNo;BookNr"

            lFind1 = FindADORecord(0, 1, rs1, "BookingTempSingle", sFindCriteria, sFindCriteriaRecords, "", False)

            ' nSide numbers the postings as voucher sequence, and aSort counts the temp rows that
            ' are finished.
            nSide = 1
            aSort = 0

            For nRow = 0 To rs1.Count - 1
                Dim dvBooking As DataRowView
                dvBooking = rs1(nRow)


                '----------------------------
                ' Save the counterpart first
                '----------------------------

                sVat = Format(dvBooking("Side").ToString, "")

                objField = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                objField.SetSQLFields("BkgTranNr", CStr(lTNr), 0)
                objField.SetSQLFields("Bkgvouchseq", CStr(nSide), 0)


                '----------------------------
                '
                ' Get Counterpart Account
                ' Get Counterpart VAT amount
                '
                '----------------------------

                If bFirst = True Then
                    nMLG001Vat = True
                    bFirst = False
                Else
                    nMLG001Vat = False
                End If

                ' The VAT category in MLG004 supplies the VAT-included flag, and BkgVATBase is
                ' kept so it can be taken off the account posting. When the category is not found,
                ' bVATIncluded keeps its earlier value.
                If nMLG001Vat = False And F.Length(Format(dvBooking("BkgVATCode").ToString, "")) > 0 Then
                    bFirst = True
                    lFind24 = FindADORecord(0, 1, rs3, "MLG004", "Vatcat", "::" + Format(dvBooking("BkgVATCode").ToString, "{0}"), "", False)
                    If rs3.Count > 0 Then
                        bVATIncluded = rs3(0)("Vatinclu")
                        strNetAmount = g_DataFunctionsDB.GetValue3(Format(dvBooking("BkgVATBase").ToString, "{0}"), globalvars.g_sCompanyCurrency)
                    End If
                End If

                ' The VAT pass posts to the row's VAT account and the other pass to its ordinary
                ' account.
                If nMLG001Vat = True Then
                    sSelect = Format(dvBooking("BkgVATAccount").ToString, "{0}")
                Else
                    sSelect = Format(dvBooking("BkgAccount").ToString, "{0}")
                End If

                ' e.g. Acct1 Dr.100
                '      Acct2 Cr. 100
                '      Acct3 Dr. 16  VAT
                '      Acct3 Cr. 16  VAT
                ' One could Postings with
                ' 1. Dr. Acct1     116
                ' 2. Cr. Acct2     100
                ' 2. Cr. Acct3      16

                '----------------------
                ' Account selected above
                '----------------------

                objField.SetSQLFields("Bkgacctnum", sSelect, 1)
                objField.SetSQLFields("BkgacctnumOpp", "", 1)
                objField.SetSQLFields("Bkgtext", Format(dvBooking("BkgText").ToString, "{0}"), 1)

                aValue = g_DataFunctionsDB.GetValue3(dvBooking("BkgamountDebit").ToString, globalvars.g_sCompanyCurrency)

                ' A nonzero debit amount, or Side "S", makes a debit posting; otherwise the credit
                ' amount is used. For example, with VAT included, a debit of 116 and a BkgVATBase
                ' of 16 post 116 - 16 = 100 on the account pass. The VAT pass takes BkgVATBase as
                ' its amount and posts 16.
                If aValue <> 0 Or sVat = "S" Then
                    aSide = -1
                    If nMLG001Vat Then
                        aValue = g_DataFunctionsDB.GetValue3(dvBooking("BkgVATBase").ToString, globalvars.g_sCompanyCurrency)
                    End If

                    If bFirst And bVATIncluded Then
                        cAmount = aValue - strNetAmount
                    Else
                        cAmount = aValue
                    End If
                    ' With Side "S" (or "H" in the credit branch) only the VAT pass carries an
                    ' amount, and the account pass is written with 0.
                    If sVat = "S" Then
                        If Not nMLG001Vat Then
                            cAmount = 0
                        End If
                    End If
                    objField.SetSQLFields("BkgAmountDebit", CStr(cAmount), 0)
                    nResult = -1
                Else
                    aSide = 0
                    aValue = g_DataFunctionsDB.GetValue3(dvBooking("BkgamountCredit").ToString, globalvars.g_sCompanyCurrency)
                    If nMLG001Vat Then
                        aValue = g_DataFunctionsDB.GetValue3(dvBooking("BkgVATBase").ToString, globalvars.g_sCompanyCurrency)
                    End If

                    If bFirst And bVATIncluded Then
                        cAmount = aValue - strNetAmount
                    Else
                        cAmount = aValue
                    End If

                    If sVat = "H" Then
                        If Not nMLG001Vat Then
                            cAmount = 0
                        End If
                    End If

                    objField.SetSQLFields("BkgAmountCredit", CStr(cAmount), 0)
                    nResult = 0
                End If

                ' Voucher group, number and dates come from cbo0, txt2 and msk1. CDate on an
                ' invalid msk1 throws and ends the save with message 442. The voucher date is left
                ' out only when msk1 is visible and does not hold a valid date.
                objField.SetSQLFields("Bkgvouchergr", Trim(Format(cbo0.Text.ToString, "{0}")), 1)
                objField.SetSQLFields("Bkgvoucher", Trim(Format(txt2.Text.ToString, "{0}")), 0)
                objField.SetSQLFields("Bkgentrydate", CDate(Format(msk1.Text.ToString, "{0}")), 2)

                If msk1.Visible = True Then
                    If IsDate(msk1.Text) = True Then
                        objField.SetSQLFields("Bkgvoudate", CDate(Format(msk1.Text.ToString, "{0}")), 2)
                    End If
                Else
                    objField.SetSQLFields("Bkgvoudate", CDate(Format(msk1.Text.ToString, "{0}")), 2)
                End If

                If globalVarsGL.bFCFlag = True Then
                    cCurrency = Trim(Format(dvBooking("BkgFCCode").ToString, "{0}"))

                    objField.SetSQLFields("BkgFCCode", cCurrency, 1)

                    ' FormatNumber with four decimals and no digit grouping turns a rate of
                    ' 1.23456 into 1.2346, using the culture's decimal mark.
                    objField.SetSQLFields("BkgExchRate", FormatNumber(g_DataFunctions.GetValue(dvBooking("BkgExchRate").ToString, False), 4, TriState.UseDefault, TriState.UseDefault, TriState.False), 1)

                    bDouble = CShort(Math.Sign(cAmount))
                    lFind25 = FindADORecord(0, 1, rs4, "MLG001", "Chanum", "::" + sSelect, "", False)

                    If rs4.Count > 0 Then
                        sAcctType = Format(rs4(0)("Chatype").ToString, "{0}")
                    Else
                        sAcctType = ""
                    End If

                    If nMLG001Vat Then
                        cValue = g_DataFunctionsDB.GetValue3(dvBooking("FCVAT").ToString, cCurrency)
                    Else
                        cValue = g_DataFunctionsDB.GetValue3(dvBooking("BkgFCAmount").ToString, cCurrency)
                    End If

                    ' The FC amount's sign follows side and account type. On the debit side, types
                    ' "2" and "4" get a negative FC amount when cAmount is zero or positive and a
                    ' positive one when it is negative. On the credit side, types "1" and "3"
                    ' behave the same way. For example, a debit of 100 on a type "2" account with
                    ' FC amount 80 stores -80.
                    If aSide <> 0 Then
                        If sAcctType = "2" Or sAcctType = "4" Then
                            Select Case bDouble
                                Case 1, 0
                                    cValue = Math.Abs(cValue) * -1
                                Case -1
                                    cValue = Math.Abs(cValue)
                            End Select
                        End If
                    Else
                        If sAcctType = "1" Or sAcctType = "3" Then
                            Select Case bDouble
                                Case 1, 0
                                    cValue = Math.Abs(cValue) * -1
                                Case -1
                                    cValue = Math.Abs(cValue)
                            End Select
                        End If
                    End If

                    objField.SetSQLFields("BkgFCAmount", CStr(cValue), 0)
                Else
                    objField.SetSQLFields("BkgFCCode", "", 1)
                    objField.SetSQLFields("BkgExchRate", vbNullString, 0)
                    objField.SetSQLFields("BkgFCAmount", vbNullString, 0)
                End If

                '----------------------------
                ' VAT entries
                '----------------------------

                If nMLG001Vat Then
                    If nResult <> 0 Then
                        objField.SetSQLFields("BkgVATBase", CStr(g_DataFunctionsDB.GetValue3(dvBooking("BkgamountDebit").ToString, globalvars.g_sCompanyCurrency)), 0)
                    Else
                        objField.SetSQLFields("BkgVATBase", CStr(g_DataFunctionsDB.GetValue3(dvBooking("BkgamountCredit").ToString, globalvars.g_sCompanyCurrency)), 0)
                    End If

                    If sVat = "S" Or sVat = "H" Then
                        objField.SetSQLFields("BkgVATBase", CStr(g_DataFunctionsDB.GetValue3(dvBooking("BkgVATBase").ToString, globalvars.g_sCompanyCurrency)), 0)
                    End If

                    objField.SetSQLFields("BkgVATCode", Trim(Format(dvBooking("BkgVATCode").ToString, "{0}")), 1)

                ElseIf bFirst Then

                    objField.SetSQLFields("BkgVATCode", Trim(Format(dvBooking("BkgVATCode").ToString, "{0}")), 1)
                    objField.SetSQLFields("BkgVATBase", CStr(g_DataFunctionsDB.GetValue3(dvBooking("BkgVATBase").ToString, globalvars.g_sCompanyCurrency)), 0)
                    objField.SetSQLFields("BkgVATPercent", CStr(g_DataFunctions.GetValue(dvBooking("BkgVATPercent").ToString, False)), 0)
                    objField.SetSQLFields("BkgVATIncl", CStr(bVATIncluded), 3)
                    objField.SetSQLFields("Bkgvouseqvat", CStr(nSide + 1), 0)
                    objField.SetSQLFields("BkgVATPaid", CStr(True), 3)
                    objField.SetSQLFields("BkgVATPaidDate", CDate(Format(msk0.Text.ToString, "{0}")), 2)

                End If

                If nSide = 1 Then
                    '----------------------------
                    ' Entry entered = first - Posting ok, no changes
                    '----------------------------

                End If

                ' lblMode.Text "Edit" writes the updated stamp in addition to the entered fields.
                ' Any other mode writes only the entered stamp with the current user.
                If lblMode.Text = "Edit" Then
                    objField.SetSQLFields("Date Entered", CStr(dEntryDate), 2)
                    objField.SetSQLFields("Entered By", cEnteredBy, 1)
                    objField.SetSQLFields("Date Updated", Now.ToShortDateString, 2)
                    objField.SetSQLFields("Updated By", globalVarsGL.APP_SIGN + " / " + globalvars.g_sTempDBUser, 1)
                Else
                    objField.SetSQLFields("Date Entered", Now.ToShortDateString, 2)
                    objField.SetSQLFields("Entered By", globalVarsGL.APP_SIGN + " / " + globalvars.g_sTempDBUser, 1)
                End If

                objField.SetSQLFields("BkgOrigin", CStr(2), 0)

                ' BkgCC and BkgCo take the row's cost centre and cost object, with an empty string
                ' when the row has none.
                sSelect = Format(dvBooking("BkgCC").ToString, "{0}")

                If F.Length(sSelect) > 0 Then
                    objField.SetSQLFields("BkgCC", sSelect, 1)
                Else
                    objField.SetSQLFields("BkgCC", "", 1)
                End If

                sSelect = Format(dvBooking("BkgCO").ToString, "{0}")

                If F.Length(sSelect) > 0 Then
                    objField.SetSQLFields("BkgCo", sSelect, 1)
                Else
                    objField.SetSQLFields("BkgCo", "", 1)
                End If

                arrField = Nothing

                arrField = objField.GetSQLFields

                BLLDF.AddData(1, arrField, "MLG005T")

                ' After the last row (aSort at Count - 1) with no VAT pass pending, the loop ends.
                ' When bFirst is set, nRow is decremented so that Next returns to the same row for
                ' its VAT pass. Otherwise aSort counts the finished row.
                If aSort = rs1.Count - 1 And bFirst = False Then
                    Exit For
                Else
                    If bFirst Then
                        nRow = nRow - 1
                    Else
                        If grd.CurrentRow.Index <> -1 Then
                        End If
                        aSort = aSort + 1
                    End If
                End If

                ' nSide grows by one per posting, account and VAT passes alike, so the sequences
                ' run 1, 2, 3 across the whole booking.
                nSide = nSide + 1
                dvBooking = Nothing
            Next nRow

            Return True

        Catch ex As Exception
            ' The function then returns its default False, and ShowBookOrdersDIV leaves the
            ' standing row flagged.
            MsgBox(g_Messages.ShowMessage(442), MsgBoxStyle.Exclamation)
        End Try

    End Function

    ''' <summary>
    ''' Posts one non-DIV booking from the entry controls under a new transaction number.
    ''' SaveMotherBookings writes the debit and credit lines, and the CNTR10 counter is advanced.
    ''' Then SaveVATEntries adds the VAT line as sequence 2, or, without VAT, any sequence-3 line
    ''' for this transaction and voucher is deleted. Returns True when every step succeeds,
    ''' otherwise False after a message.
    ''' </summary>
    Public Function SaveDataRecur() As Boolean

        Dim rsTemp As String = String.Empty
        Dim strEntryDetailsInstantSelect As String
        Dim nBPMLCode As Integer
        Dim strLTBCode As String
        Dim rs1 As New DataView
        Dim lFind2 As Boolean
        Dim lFind3 As Boolean
        Dim lFind4 As Boolean
        Dim CC As String
        Dim CO As String
        Dim cProject As String
        Dim aThirdVat As Double
        Dim aThirdAmount As Double
        Dim sSectionCode As String
        Dim cBookText As String
        Dim dEntryDate As Date
        Dim cEnteredBy As String
        Dim sVoucher As String
        Dim lFind As Boolean
        Dim objField As CreateutField
        Dim sSql As String
        Dim arrFields2() As String
        Dim objErrMessage As ErrorStruct
        Dim nClick As Short
        Dim nWorkSpace As Short
        Dim bUpdate, lChanged As Boolean

        Try
            ' lTNr must be set before SaveMotherBookings and SaveVATEntries, because both stamp it
            ' on their rows.
            lTNr = GetTransactionNr()

            '----------------
            ' Booking Vouchers
            '----------------

            If SaveMotherBookings() = False Then
                MsgBox(g_Messages.ShowMessage(442), MsgBoxStyle.Exclamation)
                Return False
            End If


            lFind2 = FindADORecord(0, 1, rs1, "MLCTF", "Code", "CNTR10", "", False)

            objField = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

            If rs1.Count > 0 Then
                ' The counter advances only while txt2 still holds the stored value, so the
                ' voucher number taken in ShowBookOrders is used up once.
                If Format(txt2.Text.ToString, "{0}") = Format(rs1(0)("Text").ToString, "{0}") Then
                    g_DataFunctionsDB.SaveCTF("CNTR10", CStr(F.GVal(CStr(rs1(0)("Text"))) + 1))
                End If
            End If

            ' Despite its name, cBookText holds the voucher number from txt2. It is passed to
            ' SaveVATEntries and used in the delete below.
            cBookText = Trim(txt2.Text)

            nBPMLCode = CInt(F.GVal(CStr(CDbl(lblTNr.Tag))))

            If nBPMLCode = 0 Then nBPMLCode = 1


            '----------------
            ' VAT Voucher
            '----------------

            If bVATFlag = True Then

                If SaveVATEntries(cBookText) = False Then
                    MsgBox(g_Messages.ShowMessage(442), MsgBoxStyle.Exclamation)
                    Return False
                End If

            Else

                'Delete pervious entries
                strEntryDetailsInstantSelect = "DELETE  From " & IIf(g_nDatabaseType = 1, "dbo.", "") & "MLG005T WHERE ((BkgTranNr=" & lTNr & _
                                               ") AND (Bkgvoucher=" & Val(cBookText) & ") AND (Bkgvouchseq=3));"
                BLLDF.DeleteTable(1, strEntryDetailsInstantSelect)

            End If

            Return True

        Catch ex As Exception
            ' ShowErrors decides what follows. Result 1 returns at once, and any other result also
            ' shows message 442. Both paths return False.
            objErrMessage.nErrorCode = Err.Number
            objErrMessage.sErrorMess = Err.Description

            nClick = ShowErrors(objErrMessage)

            If nClick = 1 Then
                Exit Function
            Else
                MsgBox(g_Messages.ShowMessage(442), MsgBoxStyle.Exclamation)
            End If

        End Try

    End Function

    ''' <summary>
    ''' Writes the VAT line of a recurring booking as voucher sequence 2. Its amount is
    ''' lblAmounts.Tag, which SaveMotherBookings sets to the VAT from txt6, and its account is
    ''' lblVAT0.Tag. The line is a debit against the debit account when that account has a VAT
    ''' category, otherwise a credit against the credit account. Returns True after the insert,
    ''' otherwise False after message 442.
    ''' </summary>
    Private Function SaveVATEntries(ByVal sVoucher As String) As Boolean

        Dim rsTemp As String = String.Empty
        Dim strNetAmount As Double
        Dim rs1 As DataView = Nothing
        Dim lFind2 As Boolean
        Dim sAct As String
        Dim objField As CreateutField
        Dim sFind As String
        Dim sCriteria As String


        Try
            'Save the VAT part
            'Save only VAT amount if actually a VAT account

            objField = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

            strNetAmount = g_DataFunctions.GetValue(CStr(lblAmounts.Tag), False)

            sAct = CStr(lblVAT0.Tag)

            sCriteria = "1" & ";" & lTNr & ";" & "1" & ";" & CStr(sVoucher)

            sFind = "BkgTranNr;Bkgvoucher"
            bFlag = FindADORecord(0, 1, rs1, "MLG005T", sFind, sCriteria, "", False)

            objField.SetSQLFields("BkgTranNr", CStr(lTNr), 0)
            objField.SetSQLFields("Bkgvouchseq", CStr(2), 0)
            objField.SetSQLFields("BkgOrigin", CStr(2), 0)
            objField.SetSQLFields("Bkgvoucher", Trim(Format(txt2.Text.ToString, "{0}")), 0)
            objField.SetSQLFields("Bkgentrydate", CDate(Format(msk1.Text.ToString, "{0}")), 2)
            If msk1.Visible = True Then
                If IsDate(msk1.Text) = True Then
                    objField.SetSQLFields("Bkgvoudate", CDate(Format(msk1.Text.ToString, "{0}")), 2)
                End If
            Else
                objField.SetSQLFields("Bkgvoudate", CDate(Format(msk1.Text.ToString, "{0}")), 2)
            End If
            objField.SetSQLFields("Bkgtext", Trim(Format(txt3.Text.ToString, "{0}")), 1)

            objField.SetSQLFields("BkgVATBase", CStr(g_DataFunctions.GetValue(CStr(lblAmounts.Tag), False)), 0)
            ' Bkgvouseqvat stays blank on the VAT line itself. The mother line that carries the
            ' VAT points to this line with sequence 2.
            objField.SetSQLFields("Bkgvouseqvat", "", 0)


            If F.Length(sAcctVATCode1) Then
                objField.SetSQLFields("Bkgacctnum", sAct, 1)
                objField.SetSQLFields("BkgacctnumOpp", sAcctNum1, 1)
                objField.SetSQLFields("BkgAmountDebit", CStr(strNetAmount), 0)
                objField.SetSQLFields("BkgAmountCredit", CStr(0), 0)
            Else
                objField.SetSQLFields("Bkgacctnum", sAct, 1)
                objField.SetSQLFields("BkgacctnumOpp", sAcctNum2, 1)
                objField.SetSQLFields("BkgAmountDebit", CStr(0), 0)
                objField.SetSQLFields("BkgAmountCredit", CStr(strNetAmount), 0)
            End If

            ' Currency and rate come from cbo1 and txt7 as set for the booking. The FC amount of
            ' the VAT line is left null in both branches.
            If globalVarsGL.bFCFlag = True Then
                objField.SetSQLFields("BkgFCCode", Trim(Format(cbo1.Text.ToString, "{0}")), 1)
                objField.SetSQLFields("BkgExchRate", CStr(g_DataFunctions.GetValue(txt7.Text, False)), 0)
            Else
                objField.SetSQLFields("BkgFCCode", "", 1)
                objField.SetSQLFields("BkgExchRate", vbNullString, 0)
            End If

            objField.SetSQLFields("BkgFCAmount", vbNullString, 0)

            objField.SetSQLFields("BkgVATCode", Trim(Format(txt5.Text.ToString, "{0}")), 1)
            objField.SetSQLFields("BkgVATPercent", CStr(g_DataFunctions.GetValue(CStr(lblVAT3.Tag), False)), 0)
            ' VAT counts as included when lblVAT1.Tag is numerically nonzero or reads "True", the
            ' text that Format$ gives for True.
            objField.SetSQLFields("BkgVATIncl", CStr(F.GVal(CStr(lblVAT1.Tag)) Or lblVAT1.Tag = Format$(True, "")), 3)
            objField.SetSQLFields("Date Entered", Now.ToShortDateString, 2)
            objField.SetSQLFields("Entered By", globalVarsGL.APP_SIGN + " / " + globalvars.g_sTempDBUser, 1)
            arrField = objField.GetSQLFields

            BLLDF.AddData(1, arrField, "MLG005T")

            Return True


        Catch ex As Exception
            MsgBox(g_Messages.ShowMessage(442), MsgBoxStyle.Exclamation)
        End Try

    End Function

    ''' <summary>
    ''' Writes the two mother lines of a recurring booking. Pass 1 debits txt0 against txt1, and
    ''' pass 2 credits txt1 against txt0. Without VAT both lines carry the txt4 amount as sequences
    ''' 1 and 2. With VAT they take sequences 1 and 3, and their amounts are set so that together
    ''' with the sequence-2 VAT line from SaveVATEntries the voucher balances.
    ''' </summary>
    Private Function SaveMotherBookings() As Boolean

        Dim rsTemp As String = String.Empty
        Dim nBPMLCode As Short
        Dim strNetAmount, strVATBase As Double
        Dim aValue, lChange As Double
        Dim sOrigin As Short
        Dim sSelect As String
        Dim lAmount As Double
        Dim sCurr As String
        Dim lRate As Double
        Dim lFound As Boolean
        Dim sBookedBy As String
        Dim sCC, sCO As String
        Dim sCD, sCOD As String
        Dim lFind2 As Boolean
        Dim sAct As String
        Dim objField As CreateutField
        Dim nCnt As Short
        Dim lFind2A, lFind4A As Boolean
        Dim objErrMessage As ErrorStruct
        Dim nClick, nCnt1 As Short
        Dim lAmount2 As Double
        Dim lReadonly2 As Boolean
        Dim sVoucherSeq1, sVoucherSeq2 As String
        Dim dTemp As Date


        Try
            '------------------------------------
            ' Saving Mother Bookings
            '------------------------------------

            '------------------------------------
            ' VAT is not booked maybe in voucher sequence 2
            '------------------------------------

            If txt6.Visible Then
                If F.Length(txt6.Text) > 0 Then
                    strVATBase = g_DataFunctions.GetValue(CStr(txt6.Text), False)
                    strNetAmount = g_DataFunctions.GetValue(CStr(txt4.Text), False)

                    If strNetAmount > 0 Then
                        lblVAT3.Text = CStr(strVATBase / strNetAmount) 'Vat%
                    Else
                        lblVAT3.Text = ""
                    End If

                    bFlag = CBool(F.GVal(CStr(lblVAT1.Tag)) Or lblVAT1.Tag = Format$(True, ""))

                    If bFlag = False Then
                        strNetAmount = strNetAmount + strVATBase
                    End If

                    lblAmounts.Text = CStr(strNetAmount)
                    lblAmounts.Tag = strVATBase
                End If
            End If

            ' strNetAmount is the entered amount and strVATBase the gross from lblAmounts.Text. A
            ' gross of 0, as ShowBookOrders leaves it for a booking without VAT, falls back to the
            ' amount. lChange is the VAT amount.
            strNetAmount = g_DataFunctions.GetValue(txt4.Text, False)
            strVATBase = g_DataFunctions.GetValue(lblAmounts.Text, False)

            If strVATBase = 0 Then
                lblAmounts.Text = CStr(strNetAmount)
                strVATBase = strNetAmount
            End If

            lChange = g_DataFunctions.GetValue(CStr(lblAmounts.Tag), False)

            For nCnt = 1 To 2

                objField = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                objField.SetSQLFields("BkgTranNr", CStr(lTNr), 0)

                ' With VAT the credit line takes sequence 3, which leaves sequence 2 for the line
                ' SaveVATEntries writes.
                If bVATFlag = False Then
                    objField.SetSQLFields("Bkgvouchseq", CStr(nCnt), 0)
                Else
                    If nCnt = 1 Then
                        objField.SetSQLFields("Bkgvouchseq", CStr(1), 0)
                    Else
                        objField.SetSQLFields("Bkgvouchseq", CStr(3), 0)
                    End If
                End If

                objField.SetSQLFields("Bkgvoucher", Trim(Format(txt2.Text.ToString, "{0}")), 0)

                objField.SetSQLFields("Bkgentrydate", CDate(Format(msk1.Text.ToString, "{0}")), 2)

                If msk1.Visible = True Then
                    If IsDate(msk1.Text) = True Then
                        objField.SetSQLFields("Bkgvoudate", CDate(Format(msk1.Text.ToString, "{0}")), 2)
                    End If
                Else
                    objField.SetSQLFields("Bkgvoudate", CDate(Format(msk1.Text.ToString, "{0}")), 2)
                End If

                objField.SetSQLFields("Bkgtext", Trim(Format(txt3.Text.ToString, "{0}")), 1)

                'VAT entries here

                If bVATFlag Then
                    objField.SetSQLFields("BkgVATCode", Trim(Format(txt5.Text.ToString, "{0}")), 1)
                    objField.SetSQLFields("BkgVATPercent", CStr(g_DataFunctions.GetValue(CStr(lblVAT3.Tag), False)), 0)
                    objField.SetSQLFields("BkgVATBase", CStr(g_DataFunctions.GetValue(txt6.Text, False)), 0)
                    objField.SetSQLFields("BkgVATIncl", CStr(F.GVal(CStr(lblVAT1.Tag)) Or lblVAT1.Tag = Format$(True, "")), 3)
                    objField.SetSQLFields("BkgVATPaid", CStr(True), 3)
                    objField.SetSQLFields("BkgVATPaidDate", CDate(Format(msk1.Text.ToString, "{0}")), 2)
                Else
                    ' Without VAT an empty lblVAT1.Tag is taken as 0, and the tag is cleared again
                    ' afterwards, so the second pass follows the same path.
                    If CStr(lblVAT1.Tag) = "" Then lblVAT1.Tag = 0
                    objField.SetSQLFields("BkgVATIncl", CStr(CBool(F.GVal(CStr(lblVAT1.Tag))) Or CBool(lblVAT1.Tag) = CBool(Format$(True, ""))), 3)
                    objField.SetSQLFields("BkgVATPaid", CStr(False), 3)
                    lblVAT1.Tag = ""
                End If

                If nCnt = 1 Then
                    objField.SetSQLFields("Bkgacctnum", Trim(Format(txt0.Text.ToString, "{0}")), 1)
                    objField.SetSQLFields("BkgacctnumOpp", Trim(Format(txt1.Text.ToString, "{0}")), 1)

                    ' Debit line with VAT on the debit account: if included, an amount of 116 and
                    ' VAT of 16 debit 116 - 16 = 100, and Bkgvouseqvat 2 points to the VAT line.
                    ' If not included, an amount of 100 debits 100. With VAT only on the credit
                    ' account and not included, the debit is the gross.
                    If bVATFlag Then

                        aValue = strNetAmount

                        If F.Length(sAcctVATCode1) > 0 Then
                            objField.SetSQLFields("Bkgvouseqvat", CStr(2), 0)

                            If F.GVal(CStr(lblVAT1.Tag)) Or lblVAT1.Tag = Format$(True, "") Then

                                If F.Length(sAcctVATCode2) > 0 And Not (F.GVal(CStr(lblVAT1.Tag)) Or lblVAT1.Tag = Format$(True, "")) Then
                                    aValue = strVATBase
                                    objField.SetSQLFields("BkgAmountDebit", CStr(aValue), 0)
                                Else
                                    aValue = strNetAmount - lChange

                                    objField.SetSQLFields("BkgAmountDebit", CStr(aValue), 0)
                                End If
                            Else
                                objField.SetSQLFields("BkgAmountDebit", CStr(aValue), 0)
                            End If

                        ElseIf F.Length(sAcctVATCode2) > 0 And Not (F.GVal(CStr(lblVAT1.Tag)) Or lblVAT1.Tag = Format$(True, "")) Then

                            aValue = strVATBase
                            objField.SetSQLFields("BkgAmountDebit", CStr(aValue), 0)
                        Else
                            objField.SetSQLFields("BkgAmountDebit", CStr(aValue), 0)
                        End If
                    Else
                        aValue = strNetAmount
                        objField.SetSQLFields("BkgAmountDebit", CStr(aValue), 0)
                    End If

                    objField.SetSQLFields("BkgAmountCredit", CStr(0), 0)
                Else
                    objField.SetSQLFields("Bkgacctnum", Trim(Format(txt1.Text.ToString, "{0}")), 1)
                    objField.SetSQLFields("BkgacctnumOpp", Trim(Format(txt0.Text.ToString, "{0}")), 1)
                    ' Credit line with VAT: when the debit account holds the VAT, sAcctVATCode2 is
                    ' empty. The credit is the amount 116 when VAT is included, and the gross 116
                    ' when it is not. Either way 100 plus 16 VAT balance 116. When the credit
                    ' account holds the VAT, this line is gross minus VAT and carries Bkgvouseqvat
                    ' 2.
                    If bVATFlag Then
                        aValue = strNetAmount
                        If F.Length(sAcctVATCode1) > 0 And Not (F.GVal(CStr(lblVAT1.Tag)) Or lblVAT1.Tag = Format$(True, "")) Then

                            If Len(sAcctVATCode2) > 0 Then

                                objField.SetSQLFields("Bkgvouseqvat", CStr(2), 0)
                                aValue = strVATBase - lChange
                                objField.SetSQLFields("BkgAmountCredit", CStr(aValue), 0)

                            Else
                                aValue = strVATBase
                                objField.SetSQLFields("BkgAmountCredit", CStr(aValue), 0)
                            End If

                        Else
                            If Len(sAcctVATCode2) > 0 Then
                                objField.SetSQLFields("Bkgvouseqvat", CStr(2), 0)
                                aValue = strVATBase - lChange
                                objField.SetSQLFields("BkgAmountCredit", CStr(aValue), 0)
                            Else
                                objField.SetSQLFields("BkgAmountCredit", CStr(aValue), 0)
                            End If
                        End If
                    Else
                        aValue = strVATBase
                        objField.SetSQLFields("BkgAmountCredit", CStr(aValue), 0)
                    End If
                    objField.SetSQLFields("BkgAmountDebit", CStr(0), 0)
                End If

                If globalVarsGL.bFCFlag = True Then
                    sCurr = Trim(Format(cbo1.Text.ToString, "{0}"))
                    objField.SetSQLFields("BkgFCCode", sCurr, 1)

                    objField.SetSQLFields("BkgExchRate", CStr(g_DataFunctions.GetValue(txt7.Text, False)), 0)
                    lAmount = g_DataFunctions.GetValue(txt8.Text, False)

                    ' The FC amount from txt8 takes its sign from the line amount and the account
                    ' type, as in SaveData2. The debit line flips for types "2" and "4", and the
                    ' credit line for types "1" and "3". A zero or positive amount makes it
                    ' negative, and a negative amount makes it positive.
                    nBPMLCode = CShort(Math.Sign(aValue))
                    If nCnt = 1 Then
                        If sAcctType1 = "2" Or sAcctType1 = "4" Then
                            Select Case nBPMLCode
                                Case 1, 0
                                    lAmount = Math.Abs(lAmount) * -1
                                Case -1
                                    lAmount = Math.Abs(lAmount)
                            End Select
                        End If
                    Else
                        If sAcctType2 = "1" Or sAcctType2 = "3" Then
                            Select Case nBPMLCode
                                Case 1, 0
                                    lAmount = Math.Abs(lAmount) * -1
                                Case -1
                                    lAmount = Math.Abs(lAmount)
                            End Select
                        End If
                    End If

                    objField.SetSQLFields("BkgFCAmount", CStr(lAmount), 0)
                Else
                    objField.SetSQLFields("BkgFCCode", "", 1)
                    objField.SetSQLFields("BkgExchRate", vbNullString, 0)
                    objField.SetSQLFields("BkgFCAmount", vbNullString, 0)
                End If

                '----------------
                ' Cost Centres
                '----------------
                If nCnt = 1 Then
                    sCC = Trim(txt9.Text)
                    sCO = Trim(txt10.Text)
                Else
                    sCC = Trim(txt11.Text)
                    sCO = Trim(txt12.Text)
                End If

                If F.Length(sCC) > 0 Then
                    objField.SetSQLFields("BkgCC", sCC, 1)
                Else
                    objField.SetSQLFields("BkgCC", "", 1)
                End If

                If F.Length(sCO) > 0 Then
                    objField.SetSQLFields("BkgCo", sCO, 1)
                Else
                    objField.SetSQLFields("BkgCo", "", 1)
                End If

                objField.SetSQLFields("Date Entered", Now.ToShortDateString, 2)
                objField.SetSQLFields("Entered By", globalVarsGL.APP_SIGN + " / " + globalvars.g_sTempDBUser, 1)
                objField.SetSQLFields("BkgOrigin", CStr(2), 0)

                objField.SetSQLFields("BkgVATFixed", CStr(False), 3)
                arrField = Nothing

                arrField = objField.GetSQLFields

                BLLDF.AddData(1, arrField, "MLG005T")

            Next

            Return True

        Catch ex As Exception
            objErrMessage.nErrorCode = Err.Number
            objErrMessage.sErrorMess = Err.Description

            nClick = ShowErrors(objErrMessage)

            If nClick = 1 Then
                Exit Function
            Else
                MsgBox(g_Messages.ShowMessage(442), MsgBoxStyle.Exclamation)
            End If

        End Try

    End Function


    ''' <summary>
    ''' Prepares the VAT amount of the current booking. The account check uses msk0's date when it
    ''' is valid, otherwise today. With nWhat 1 it checks the debit account if that account has a
    ''' VAT category, otherwise the credit account. With 0 or 2 it checks the code in txt5.
    ''' </summary>
    Private Sub GetVATAmount(ByVal nWhat As Integer)

        Dim lVAT As Double
        Dim dEntryDate As Date
        Dim lGetCodeTemp As Integer
        Dim nControlValue As Integer

        Try

            dEntryDate = Date.Parse(Now.ToShortDateString)

            If IsDate(msk0.Text) = True Then dEntryDate = CDate(msk0.Text)

            Select Case nWhat

                Case 0, 2   'CORRECT
                    lGetCodeTemp = CheckAccountVAT2(txt5.Text, 2, dEntryDate)

                Case 1  'CORRECT
                    If F.Length(sAcctVATCode1) > 0 Then
                        lGetCodeTemp = CheckAccountVAT(sAcctNum1, 2, dEntryDate)
                    Else
                        lGetCodeTemp = CheckAccountVAT(sAcctNum2, 2, dEntryDate)
                    End If

            End Select

            'Split!!! Net Foreign Amount
            lblAmounts.Text = CStr(g_DataFunctions.GetValue(txt4.Text, False))
            lblAmounts.Tag = 0
            lblVAT1.Text = lblVATPercent.Text 'set on show data

            Call CalculateVATEntries(2)

            'Vat fixed flag

            If g_DataFunctions.GetValue(txt6.Text, False) > 0 Then
            End If

            txt6.Text = Format(g_DataFunctions.GetValue(CStr(lblAmounts.Tag), False), "Standard")


        Catch ex As Exception


        End Try

    End Sub

    ''' <summary>
    ''' Keeps RecurForBooking in step with the Include tick. A click on column 10 first removes any
    ''' staging row for this Nr (column 9). It adds the row back only when the cell reads False (the
    ''' value before this click, which ticks it), so a True value leaves the row out of ShowBookOrders.
    ''' </summary>
    Private Sub grd_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.CellClick
        Dim strNetAmount, strVATBase As Double
        Dim sSql As String
        Dim dvGrd As New DataView
        Dim nCol1 As Short
        Dim sGridNr As String
        Dim sTNr As String
        Dim objField As CreateutField

        Try

            ' Every click records its column in nCol, so CurrentCellDirtyStateChanged commits only
            ' edits in that column.
            nCol = CShort(e.ColumnIndex)

            objField = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

            If nCol = 10 Then
                ' Column 10 is read as text ("True" or "False") before this click's toggle is
                ' committed. Column 9 gives the Nr used as BookingNr.
                sGridNr = grd.Rows(e.RowIndex).Cells(nCol).Value.ToString
                sTNr = grd.Rows(e.RowIndex).Cells(9).Value.ToString

                If g_nDatabaseType = 1 Then

                    sSql = "Select * From RecurForBooking"
                    ' Val puts only the leading number of the Nr text into the SQL. For example,
                    ' "17" gives 17.
                    sSql = sSql & " where ((RecurForBooking.BookingNr = " & Val(sTNr) & ")); "

                    dvGrd = BLLDF.ExecuteDataTable(1, sSql).DefaultView


                Else


                    sSql = "Select * From RecurForBooking"
                    sSql = sSql & " where ((RecurForBooking.BookingNr = " & Val(sTNr) & ")) "


                    dvGrd = BLLDF.ExecuteDataTable(1, sSql).DefaultView

                End If

                ' The staging row is rebuilt from the grid cells by index. The indices follow
                ' arySel in ShowRecord, e.g. 0 debit, 1 credit, 2 date, 9 Nr.
                objField.SetSQLFields("BookingNr", sTNr, 0)

                objField.SetSQLFields("BkgDebit", grd.Rows(e.RowIndex).Cells(0).Value.ToString, 1)
                objField.SetSQLFields("BkgCredit", grd.Rows(e.RowIndex).Cells(1).Value.ToString, 1)
                objField.SetSQLFields("BkgEntryDate", grd.Rows(e.RowIndex).Cells(2).Value.ToString, 2)

                ' Cell 4 holds the amount in Standard format with group separators. GetValue turns
                ' it back into a number before it is stored.
                strNetAmount = g_DataFunctions.GetValue(grd.Rows(e.RowIndex).Cells(4).Value.ToString, False)

                objField.SetSQLFields("BkgText", grd.Rows(e.RowIndex).Cells(3).Value.ToString, 1)
                objField.SetSQLFields("BkgAmount", CStr(strNetAmount), 0)
                objField.SetSQLFields("BkgCCDebit", grd.Rows(e.RowIndex).Cells(5).Value.ToString, 1)
                objField.SetSQLFields("BkgCCCredit", grd.Rows(e.RowIndex).Cells(6).Value.ToString, 1)
                objField.SetSQLFields("BkgCODebit", grd.Rows(e.RowIndex).Cells(7).Value.ToString, 1)
                objField.SetSQLFields("BkgCOCredit", grd.Rows(e.RowIndex).Cells(8).Value.ToString, 1)

                ' Cell 14 is the FC amount, parsed the same way. It is stored as BkgFCAmount,
                ' whatever the variable is called.
                strVATBase = g_DataFunctions.GetValue(grd.Rows(e.RowIndex).Cells(14).Value.ToString, False)


                objField.SetSQLFields("BkgVatBase", grd.Rows(e.RowIndex).Cells(11).Value.ToString, 0)
                objField.SetSQLFields("BkgVatCode", grd.Rows(e.RowIndex).Cells(12).Value.ToString, 1)
                objField.SetSQLFields("BkgExchRate", grd.Rows(e.RowIndex).Cells(13).Value.ToString, 0)
                objField.SetSQLFields("BkgFCAmount", CStr(strVATBase), 0)
                objField.SetSQLFields("BkgFCCode", grd.Rows(e.RowIndex).Cells(15).Value.ToString, 1)
                objField.SetSQLFields("BkgVatPercent", grd.Rows(e.RowIndex).Cells(16).Value.ToString, 0)

                '--------------------------------

                If dvGrd.Count = 0 Then
                    ' With Option Strict Off the text is converted to Boolean for this test. Text
                    ' that is neither True nor False throws, and the Catch ends the click.
                    If sGridNr = False Then
                        arrField = objField.GetSQLFields

                        BLLDF.AddData(1, arrField, "RecurForBooking")
                    Else
                        ' Unticking writes no staging row. Selection moves to the Include cell of
                        ' the next row when the first row was clicked, otherwise to that of the
                        ' previous row. With a single row, columns 8 and 10 of row nIndex1 are
                        ' reselected.
                        If grd.RowCount > 1 Then
                            If e.RowIndex = 0 Then
                                grd.Rows(e.RowIndex + 1).Cells(nCol).Selected = True
                                grd.SelectedCells(0).Selected = True
                            Else
                                grd.Rows(e.RowIndex - 1).Cells(nCol).Selected = True
                                grd.SelectedCells(1).Selected = True
                            End If
                        ElseIf grd.RowCount = 1 Then
                            nCol1 = CShort(nCol - 2)
                            grd.Rows(nIndex1).Cells(nCol1).Selected = True
                            grd.Rows(nIndex1).Cells(nCol).Selected = True
                        End If

                        Exit Sub
                    End If
                Else

                    ' A staging row for this Nr already exists and is deleted first, so there is
                    ' never more than one staging row per booking.
                    If g_nDatabaseType = 0 Then
                        sSql = "DELETE RecurForBooking.* FROM RecurForBooking "
                        sSql = sSql & "WHERE ((RecurForBooking.BookingNr) = " & Val(sTNr) & ")"
                    Else
                        sSql = "DELETE FROM RecurForBooking "
                        sSql = sSql & "WHERE ((RecurForBooking.BookingNr) = " & Val(sTNr) & ")"
                    End If

                    BLLDF.ExecuteSQL(1, sSql)


                    If sGridNr = False Then
                        arrField = objField.GetSQLFields

                        BLLDF.AddData(1, arrField, "RecurForBooking")
                    Else
                        If grd.RowCount > 1 Then
                            If e.RowIndex = 0 Then
                                grd.Rows(e.RowIndex + 1).Cells(nCol).Selected = True
                                grd.SelectedCells(0).Selected = True
                            Else
                                grd.Rows(e.RowIndex - 1).Cells(nCol).Selected = True
                                grd.SelectedCells(1).Selected = True
                            End If
                        ElseIf grd.RowCount = 1 Then
                            nCol1 = CShort(nCol - 2)
                            grd.Rows(nIndex1).Cells(nCol1).Selected = True
                            grd.Rows(nIndex1).Cells(nCol).Selected = True
                        End If

                        Exit Sub
                    End If

                    '-------------------------------
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub grd_CellStateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellStateChangedEventArgs) Handles grd.CellStateChanged
        Try
            ' Tracks the row and column of the last cell whose state changed, such as by
            ' selection. The other grid handlers then select cells in row nIndex1.
            nIndex1 = e.Cell.RowIndex
            nCol = CShort(e.Cell.ColumnIndex)

        Catch ex As Exception

        End Try
    End Sub

    Private Sub grd_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.CurrentCellDirtyStateChanged
        Dim checkBoxCell As DataGridViewCheckBoxCell
        Dim cellAdd As Point
        Try
            cellAdd = grd.CurrentCellAddress

            ' Only an edit in column nCol, the last column clicked or changed, is committed.
            If cellAdd.X = nCol Then

                checkBoxCell = CType(grd.CurrentRow.Cells(nCol), DataGridViewCheckBoxCell)

                If grd.IsCurrentCellDirty Then
                    ' A checkbox toggle otherwise stays uncommitted until the cell is left.
                    ' Committing on the dirty notification writes the new value into the cell at
                    ' once, so ShowBookOrdersDIV reads the current tick. Afterwards the cell two
                    ' columns to the left and then the Include cell of row nIndex1 are selected.
                    grd.CommitEdit(DataGridViewDataErrorContexts.Commit)
                    Dim nCol1 As Integer
                    nCol1 = nCol - 2

                    grd.Rows(nIndex1).Cells(nCol1).Selected = True
                    grd.Rows(nIndex1).Cells(nCol).Selected = True


                End If


            End If



        Catch ex As Exception
        End Try

    End Sub

    Private Sub msk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msk0.Click
        Dim sTemp As String
        Dim mskText As MaskedTextBox

        mskText = CType(sender, MaskedTextBox)

        Try

            ' The first click after entering msk0 selects the whole date if nothing is selected.
            ' bSelect then stays True until msk_Leave, so later clicks place the caret normally.
            If bSelect = False Then
                sTemp = mskText.SelectedText

                If sTemp.Trim.Length = 0 Then
                    mskText.SelectAll()
                    bSelect = True
                End If
            End If

        Catch ex As Exception
        End Try

    End Sub

    Private Sub msk_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msk0.GotFocus
        Try
            ' Entering msk0, by keyboard or through Focus(), selects the whole date so that typing
            ' replaces it.
            CType(sender, MaskedTextBox).SelectAll()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub msk_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.Leave
        Try
            ' Resetting bSelect lets the first click after the next entry select all again.
            bSelect = False
        Catch ex As Exception

        End Try
    End Sub

End Class
