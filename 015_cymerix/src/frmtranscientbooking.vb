' Lists, in a check box grid, the bookings within a date range that touch any account flagged
' Transcient, that are first lines of their voucher and whose TFlag is still empty. It also tells
' the caller through bBook whether the form was left through cmd2. Loading sets the date masks,
' fills the dates, puts "RB" into txt0 as a prefix for booking texts and calls ShowData, which
' builds the columns from LoadGridNames and fills the rows in ShowData1. The date and text boxes
' share bSelect, sLastObject and nLastIndex to select text on entry and to carry a start date into
' an empty end date. cmd3 walks the same bookings in the database and writes TFlag links through
' UpdateTranscient.
Option Compare Text

Public Class frmTranscientBooking

    ''' <summary>
    ''' Sets how ShowData refreshes: 0 rebuilds the columns as well as the rows, and any other value
    ''' clears only the rows. ShowData sets it back to 0 when it finishes.
    ''' </summary>
    Private m_nSort As Short
    ''' <summary>
    ''' Set to "mask" once a date box gains focus. With nLastIndex it tells msk_GotFocus which box
    ''' had focus before, so an empty end date can take the start date.
    ''' </summary>
    Private sLastObject As String
    Private nLastIndex As Short
    Private bBackKey As Boolean
    ''' <summary>
    ''' Read by the caller after the form closes: True when closed through cmd2 and False through
    ''' cmd0. Closing any other way leaves its earlier value.
    ''' </summary>
    Public bBook As Boolean

    ''' <summary>
    ''' UpdateTranscient searches this booking table first and falls back to m_sTable0 when no
    ''' matching rows are found here.
    ''' </summary>
    Private m_sTable As String = "MLG005T"
    Private m_sTable0 As String = "MLG005"

    Private Sub cmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd0.Click, cmd1.Click, cmd2.Click
        Dim index As String

        Try

            ' The cases 0 to 2 line up with the three buttons this handler is bound to. Any
            ' exception is swallowed, so a failed refresh leaves the form open with no message.
            index = F.GVal(sender.name)

            Select Case index
                Case 0
                    bBook = False
                    Me.Close()
                Case 1
                    ' A refresh re-reads the dates and the prefix and re-adds every row, so any
                    ' Include box the user unchecked is checked again.
                    ShowData()
                Case 2
                    ' A box clicked last is taken as shown.
                    grd0.EndEdit()
                    bBook = True
                    Me.Close()

            End Select

        Catch ex As Exception
        End Try

    End Sub

    Private Sub LookUpDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lkp0.Click, lkp1.Click, lkp2.Click

        Dim sDate As String = String.Empty

        ' Each lookup button fills its own date box. Option Compare Text makes this name match
        ' ignore case.
        Select Case DirectCast(sender, Button).Name
            Case "lkp0"
                DateLookup(msk0)
            Case "lkp1"
                DateLookup(msk1)
            Case "lkp2"
                DateLookup(msk2)
            Case Else
        End Select

    End Sub

    Private Sub frmTranscientBooking_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try


            If globalvars.g_bLngFileOK Then
                ShowLabelsGL(Me)
            End If

            ' Order matters: InitMasks takes its blank snapshot before InitDates fills the boxes.
            ' If the two were swapped, mskBlank would hold a real date.
            InitMasks()
            InitDates()
            ' The default prefix goes in front of every booking text in the grid, e.g. "RB" and
            ' "Rent" give "RB Rent".
            txt0.Text = "RB"
            ShowData()

        Catch ex As Exception
        End Try

    End Sub

    Private Sub InitDates()

        Dim dFrom, dTo As Date
        Dim dDateToday As Date = Date.Today

        Try

            ' The flag is tested as a number, so any non-zero value picks the current period and 0
            ' picks the previous one. The start goes to msk0, the end to msk1, and msk2 gets
            ' today.
            If globalVarsGL.g_nActYearCurrent Then
                dFrom = globalVarsGL.g_dActCalStart
                dTo = globalVarsGL.g_dActCalEnd
            Else
                dFrom = globalVarsGL.g_dPrevCalStart
                dTo = globalVarsGL.g_dPrevCalEnd
            End If
            msk0.Text = Format(dFrom, globalvars.g_sDateFormat)
            msk1.Text = Format(dTo, globalvars.g_sDateFormat)
            msk2.Text = Format(dDateToday, globalvars.g_sDateFormat)

        Catch ex As Exception
        End Try

    End Sub

    Private Sub InitMasks()

        Try

            msk0.Mask = GetDateMask()
            msk1.Mask = msk0.Mask
            msk2.Mask = msk0.Mask
            ' At this point msk0 has its mask but no date, so this copies only what the mask
            ' itself shows. The focus handlers compare against it to tell whether a box is still
            ' empty.
            mskBlank.Text = msk0.Text

        Catch ex As Exception
        End Try
    End Sub

    Private Sub LoadGridNames()

        Try

            ' The array is emptied first so no entries from an earlier layout remain. ReDim
            ' Preserve then grows it one entry at a time to eight entries, indexes 0 to 7.
            arrGrdCol = Nothing
            Dim nIndex As Integer = 0

            ReDim Preserve arrGrdCol(nIndex)
            ' In ShowData, entry 0 becomes the check box column and entries 1 to 7 become
            ' read-only text columns, of which 6 and 7 are hidden.
            arrGrdCol(nIndex).ColumnName = "Incl."
            arrGrdCol(nIndex).ColumnDatafield = "Include"
            arrGrdCol(nIndex).ColumnWidth = 30
            arrGrdCol(nIndex).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

            nIndex += 1
            ReDim Preserve arrGrdCol(nIndex)
            arrGrdCol(nIndex).ColumnName = "Debit Acct."
            arrGrdCol(nIndex).ColumnDatafield = "BkgAcctNum"
            arrGrdCol(nIndex).ColumnWidth = 50
            arrGrdCol(nIndex).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft


            nIndex += 1
            ReDim Preserve arrGrdCol(nIndex)
            arrGrdCol(nIndex).ColumnName = "Credit Acct."
            arrGrdCol(nIndex).ColumnDatafield = "BkgAcctNumOpp"
            arrGrdCol(nIndex).ColumnWidth = 50
            arrGrdCol(nIndex).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

            nIndex += 1
            ReDim Preserve arrGrdCol(nIndex)
            arrGrdCol(nIndex).ColumnName = "Voucher"
            arrGrdCol(nIndex).ColumnDatafield = "BkgVoucher"
            arrGrdCol(nIndex).ColumnWidth = 70
            arrGrdCol(nIndex).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

            nIndex += 1
            ReDim Preserve arrGrdCol(nIndex)
            arrGrdCol(nIndex).ColumnName = "Booking Text"
            arrGrdCol(nIndex).ColumnDatafield = "BkgText"
            arrGrdCol(nIndex).ColumnWidth = 210
            arrGrdCol(nIndex).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

            nIndex += 1
            ReDim Preserve arrGrdCol(nIndex)
            arrGrdCol(nIndex).ColumnName = "Amount"
            arrGrdCol(nIndex).ColumnDatafield = "BkgAmount"
            arrGrdCol(nIndex).ColumnWidth = 60
            arrGrdCol(nIndex).ColumnAlignment = DataGridViewContentAlignment.MiddleRight

            nIndex += 1
            ReDim Preserve arrGrdCol(nIndex)
            ' Hidden in the grid: TranNr receives the source transaction number and Voucher1 the
            ' source voucher of each row.
            arrGrdCol(nIndex).ColumnName = "TranNr"
            arrGrdCol(nIndex).ColumnDatafield = "BkgTranNr"
            arrGrdCol(nIndex).ColumnWidth = 70
            arrGrdCol(nIndex).ColumnAlignment = DataGridViewContentAlignment.MiddleRight

            nIndex += 1
            ReDim Preserve arrGrdCol(nIndex)
            arrGrdCol(nIndex).ColumnName = "Voucher1"
            arrGrdCol(nIndex).ColumnDatafield = "BkgVoucher1"
            arrGrdCol(nIndex).ColumnWidth = 70
            arrGrdCol(nIndex).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

        Catch ex As Exception
        End Try

    End Sub

    Private Sub ShowData()

        Dim sName As String = String.Empty
        Dim objCol As DataGridViewTextBoxColumn = Nothing

        Dim objChkBoxCol As DataGridViewCheckBoxColumn = New DataGridViewCheckBoxColumn

        Try

            Cursor = Cursors.WaitCursor

            ' Columns are rebuilt only when m_nSort is 0. Otherwise the existing columns are kept
            ' and just the rows are cleared before ShowData1 refills them.
            If m_nSort = 0 Then

                If grd0.Columns.Count > 0 Then grd0.Columns.Clear()
                If grd0.Rows.Count > 0 Then grd0.Rows.Clear()

                LoadGridNames()

                For nIndex As Short = 0 To UBound(arrGrdCol)

                    If nIndex <> 0 Then

                        objCol = New DataGridViewTextBoxColumn
                        With objCol

                            ' The header text comes from this form's key grd_colN in the language
                            ' file, e.g. grd_col3 for Voucher, and an empty result falls back to
                            ' the default name. The column Name is the data field, so cells can be
                            ' addressed as BkgText and so on.
                            sName = profile.ReadProfileString(Me.Name, "grd_col" & nIndex, globalVarsGL.g_sGLFrmLngFile)
                            If sName = "" Then sName = arrGrdCol(nIndex).ColumnName
                            .Name = arrGrdCol(nIndex).ColumnDatafield
                            .HeaderText = sName
                            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                            .DefaultCellStyle.Format = arrGrdCol(nIndex).ColumnFormat
                            .DefaultCellStyle.Alignment = arrGrdCol(nIndex).ColumnAlignment
                            .Width = arrGrdCol(nIndex).ColumnWidth
                            ' Text columns are read-only, which leaves the Include check box as
                            ' the only cell a user can change.
                            .ReadOnly = True

                            ' Indexes 6 and 7 (TranNr and Voucher1) are hidden but still receive a
                            ' value in every row.
                            Select Case nIndex
                                Case 6
                                    .Visible = False
                                Case 7
                                    .Visible = False


                                Case Else
                            End Select
                        End With
                        grd0.Columns.Add(objCol)

                    Else

                        objChkBoxCol = New DataGridViewCheckBoxColumn
                        With objChkBoxCol

                            sName = profile.ReadProfileString(Me.Name, "grd_col" & nIndex, globalVarsGL.g_sGLFrmLngFile)
                            If sName = "" Then sName = arrGrdCol(nIndex).ColumnName
                            .Name = arrGrdCol(nIndex).ColumnDatafield
                            .HeaderText = sName
                            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                            .DefaultCellStyle.Format = arrGrdCol(nIndex).ColumnFormat
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                            .Width = arrGrdCol(nIndex).ColumnWidth

                        End With

                        ' This branch runs only for index 0, so the check box is the first column.
                        ' That matches the first value of each row array built in ShowData1.
                        Select Case nIndex
                            Case 0
                                grd0.Columns.Add(objChkBoxCol)
                            Case Else
                        End Select
                    End If
                Next

            Else
                If grd0.Rows.Count > 0 Then grd0.Rows.Clear()
            End If

            ' Rows are filled whichever branch ran. An exception still reaches the Finally, which
            ' restores m_nSort to 0 and the normal cursor.
            ShowData1()

        Catch ex As Exception
        Finally
            m_nSort = 0
            Cursor = Cursors.Default
        End Try

    End Sub
    Private Sub ShowData1()

        ' nIncl holds the BkgTranNr of the last row added and starts at 0. A fetched row with the
        ' same number is not added.
        Dim nIncl, nBkgTransnr As Long

        Dim dEndDate, dStartDate As Date

        Dim oDataView, oDataView1 As DataView
        Dim nTransNrT, nIndex2, nIndex1, nIndex As Integer
        Dim sSql, sNextAcctNr, sTableN As String
        Dim lstValues As New SortedList
        Dim bCurrentTransNumber As Boolean = False
        Dim dDebit, dCredit As Double
        Dim arrFields() As Object
        Dim dPerAmount As Double

        sTableN = String.Empty

        Try

            Dim bPerson As Boolean = True

            ' Both dates come from the boxes. If either fails to parse, CDate throws and the
            ' handler swallows it, and the grid stays empty because ShowData has already cleared
            ' the rows.
            dEndDate = CDate(msk1.Text)
            dStartDate = CDate(msk0.Text)
            ' This is the starting value, taken from counter CNTR10, for the numbers the rows get
            ' in the Voucher column. The increments below advance it.
            nTransNrT = g_DataFunctionsDB.GetCTF("CNTR10", 1)

            ' Type 1 uses T-SQL: the dbo schema, a view queried after CreateTableMLG005wT runs,
            ' and the flag tested as <> 0. The other branch uses Access-style SQL, where True is
            ' stored as -1 and dates sit between # signs.
            If g_nDatabaseType = 1 Then
                sSql = "Select Chanum, Transcient From dbo.MLG001"
                sSql += " where (MLG001.Transcient <> 0) "
                sSql += " ORDER BY MLG001.Chanum "

                CreateTableMLG005wT()
                sTableN = "dbo.vw_GL_MLG005wT"
            Else
                sSql = "Select Chanum, Transcient From MLG001"
                sSql += " where (MLG001.Transcient = -1) "
                sSql += " ORDER BY MLG001.Chanum "
                sTableN = "QMLG005wT"
            End If

            oDataView = BLLDF.ExecuteDataTable(1, sSql).DefaultView

            ' Runs one query per transient account, in Chanum order. A booking can match two
            ' accounts when both of its sides are transient.
            For nIndex = 0 To oDataView.Count - 1
                With oDataView.Item(nIndex)
                    sNextAcctNr = .Item("Chanum").ToString
                End With

                If g_nDatabaseType = 1 Then
                    sSql = "Select * From " & sTableN & ""
                    sSql += " where ((Bkgacctnum ='" & sNextAcctNr & "') OR (BkgacctnumOpp ='" & sNextAcctNr & "')) "
                    ' The backslashes make the slashes literal whatever the culture's date
                    ' separator is, so March 31 is always written as 03/31 followed by the year.
                    ' CONVERT style 101 reads that as mm/dd/yyyy, and both bounds are inclusive.
                    sSql += "AND ((BkgEntryDate>=CONVERT(DATETIME,'" & Format(dStartDate, "MM\/dd\/yyyy") & "',101)) "
                    sSql += "AND (BkgEntryDate<=CONVERT(DATETIME,'" & Format(dEndDate, "MM\/dd\/yyyy") & "',101))) "
                    ' Only rows with TFlag still null and voucher sequence 1 are listed. Each
                    ' booking therefore shows once by its first line, and rows whose TFlag cmd3
                    ' has set drop out.
                    sSql += " AND ((TFlag Is Null)) "
                    sSql += " AND ((Bkgvouchseq = 1)) "
                    sSql += "ORDER BY BkgTranNr "
                Else
                    sSql = "Select * From " & sTableN & ""
                    sSql += " where ((" & sTableN & ".Bkgacctnum ='" & sNextAcctNr & "') OR (" & sTableN & ".BkgacctnumOpp ='" & sNextAcctNr & "')) "
                    sSql += "AND ((" & sTableN & ".BkgEntryDate >=#" & Format(dStartDate, "MM\/dd\/yyyy") & "#) "
                    sSql += "AND (" & sTableN & ".BkgEntryDate <=#" & Format(dEndDate, "MM\/dd\/yyyy") & "#)) "
                    sSql += " AND ((" & sTableN & ".TFlag Is Null)) "
                    sSql += " AND ((Bkgvouchseq = 1)) "
                    sSql += "ORDER BY " & sTableN & ".BkgTranNr "
                End If

                ' At each new account the number advances only after an earlier account has
                ' produced a row, and the check inside the loop advances it for every further row
                ' within an account. Starting from 500: account A's rows get 500 and 501, account
                ' B's first row gets 502, and an account with no rows after that still uses up one
                ' number.
                If nIndex > 0 And bCurrentTransNumber Then
                    nTransNrT += 1

                End If


                oDataView1 = BLLDF.ExecuteDataTable(1, sSql).DefaultView
                If Not oDataView1.Count = 0 Then

                    For nIndex1 = 0 To oDataView1.Count - 1
                        With oDataView1.Item(nIndex1)
                            dDebit = g_DataFunctions.GetValue(.Item("BkgAmountDebit").ToString, False)
                            dCredit = g_DataFunctions.GetValue(.Item("BkgAmountCredit").ToString, False)

                            nBkgTransnr = g_DataFunctions.GetValue(.Item("BkgTranNr").ToString, False)

                            ' This runs even for rows that are then skipped as duplicates, so the
                            ' numbers in the grid can have gaps.
                            If nIndex1 > 0 Then nTransNrT += 1
                            ' Only the last added BkgTranNr is remembered, so a duplicate is
                            ' dropped only when it comes right after. For example, account A ends
                            ' with 12 and account B starts with 12. A 12 met again later is listed
                            ' twice.
                            If nBkgTransnr <> nIncl Then

                                ' VAT
                                If F.Length(Format(.Item("BkgVATCode").ToString, "{0}")) > 0 Then
                                    If .Item("BkgVATIncl") And F.GVal(Format(.Item("BkgVouSeqVAT").ToString, "{0}")) > 0 Then
                                        dDebit += g_DataFunctions.GetValue(Format(.Item("BkgVATBase").ToString, "{0}"), False)
                                    End If
                                    If Not .Item("BkgVATIncl") And Not F.GVal(Format(.Item("BkgVouSeqVAT").ToString, "{0}")) > 0 Then
                                        dDebit -= g_DataFunctions.GetValue(.Item("BkgVATBase"), False)
                                    End If
                                End If

                                ' Debit is used when it is non-zero, else credit. Standard
                                ' formatting gives two decimals with group separators, and the
                                ' string is converted back to Double here, so 1234.567 becomes
                                ' 1234.57.
                                If dDebit <> 0 Then
                                    dPerAmount = Format(dDebit, "Standard")
                                Else
                                    dPerAmount = Format(dCredit, "Standard")
                                End If

                                lstValues.Clear()
                                ' An empty account on either side is shown as DIV. Key 0 holds the
                                ' opposite account and key 1 the booking account.
                                If Format(.Item("BkgacctnumOpp").ToString, "{0}") = "" Then
                                    lstValues.Add(0, "DIV")
                                Else
                                    lstValues.Add(0, Format(.Item("BkgacctnumOpp").ToString, "{0}"))
                                End If
                                If Format(.Item("Bkgacctnum").ToString, "{0}") = "" Then
                                    lstValues.Add(1, "DIV")
                                Else
                                    lstValues.Add(1, Format(.Item("Bkgacctnum").ToString, "{0}"))
                                End If
                                ' Grid rows are added by position, so key 0 lands in Debit Acct.
                                ' and key 1 in Credit Acct. The new number nTransNrT goes in
                                ' Voucher, the amount in Amount, the source BkgTranNr in hidden
                                ' TranNr and the source voucher in hidden Voucher1.
                                lstValues.Add(2, nTransNrT)
                                lstValues.Add(3, txt0.Text + " " + Format(.Item("Bkgtext").ToString, "{0}"))
                                ' The rounded amount is formatted with the company currency read
                                ' from globalvars, cast to innDatabase.
                                lstValues.Add(4, g_DataFunctionsDB.ReturnFormattedNum4(F.GVal(dPerAmount), DirectCast(globalvars, ixleNia.innDatabase).g_sCompanyCurrency))
                                lstValues.Add(5, Format(.Item("BkgTranNr").ToString, "{0}"))
                                lstValues.Add(6, Format(.Item("BkgVoucher").ToString, "{0}"))
                                ' bPerson is always True, so every row starts with Include
                                ' checked; the check box cell takes it as a Boolean.
                                arrFields = New Object() {bPerson, lstValues.Item(0).ToString, lstValues.Item(1).ToString, _
                                lstValues.Item(2).ToString, lstValues.Item(3).ToString, lstValues.Item(4).ToString, _
                                lstValues.Item(5).ToString, lstValues.Item(6).ToString}

                                nIndex2 = grd0.Rows.Add(arrFields)

                                lstValues.Clear()

                                ' Remembers this transaction so the next fetched row with the same
                                ' BkgTranNr is skipped.
                                nIncl = nBkgTransnr

                            End If

                        End With

                        ' Set after every fetched row, added or skipped, and not cleared until
                        ' both loops end. From then on, each following account advances the number
                        ' once.
                        bCurrentTransNumber = True
                    Next

                End If

            Next
            bCurrentTransNumber = False

        Catch ex As Exception
        End Try

    End Sub

   

    Private Sub msk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.Click, msk1.Click, msk2.Click

        Dim objTextBox As MaskedTextBox = sender
        Dim sSelectedText As String
        Try
            ' bSelect is shared by the date and text boxes. The first click after entering a box
            ' with nothing selected selects everything and sets it, and later clicks place the
            ' caret normally until Leave clears it.
            If Not bSelect Then
                sSelectedText = objTextBox.SelectedText
                If sSelectedText.Trim.Length = 0 Then
                    objTextBox.SelectAll()
                    bSelect = True
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub msk_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.GotFocus, msk1.GotFocus, msk2.GotFocus

        Dim index As Short = F.GVal(sender.name)
        Dim sDummy As String

        Try

            ' Carries a date forward: when focus moves straight from msk0 into msk1 and msk1's
            ' text still equals the mskBlank snapshot, msk1 takes msk0's text.
            If sLastObject = "mask" Then

                Select Case index
                    Case 1, 3
                        If index = nLastIndex + 1 Then
                            If Me.Controls("msk" & index).Text = mskBlank.Text Then
                                sDummy = Me.Controls("msk" & nLastIndex).Text
                                If F.Length(sDummy) > 0 Then
                                    Me.Controls("msk" & index).Text = sDummy
                                End If
                            End If
                        End If
                    Case Else
                End Select

            End If

            ' Has its own Try so a failed SelectAll does not skip recording this box as the last
            ' one focused.
            Try
                CType(sender, MaskedTextBox).SelectAll()
            Catch ex As Exception
            End Try

            sLastObject = "mask"
            nLastIndex = index

        Catch ex As Exception
        End Try

    End Sub

    Private Sub msk_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles msk0.KeyDown, msk1.KeyDown, msk2.KeyDown

        Try
            ' F4 opens the date lookup for msk0 and msk1 and then returns focus to that box. msk2
            ' has no case here, so F4 does nothing on it, and only lkp2 serves it.
            If e.KeyCode = Keys.F4 Then
                Select Case F.GVal(sender.name)
                    Case "0"
                        DateLookup(msk0)
                        msk0.Focus()
                    Case "1"
                        DateLookup(msk1)
                        msk1.Focus()
                End Select
            ElseIf e.KeyCode = Keys.Back Then
                bBackKey = True
            ElseIf e.KeyCode = Keys.Delete Then
                bBackKey = True
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub msk_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.Leave, msk1.Leave, msk2.Leave

        Try
            ' Lets the next click after re-entering a box select everything again.
            bSelect = False
        Catch ex As Exception
        End Try

    End Sub

    Private Sub msk_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.LostFocus, msk1.LostFocus, msk2.LostFocus

        Dim index As Short = F.GVal(sender.name)
        Dim sDate, sDateIn As String

        Try

            Select Case index

                ' Only the start and end dates are checked on leaving; msk2 is left as typed.
                Case 0, 1 'Datefrom, DateTo

                    sDateIn = Trim(grp0.Controls("msk" & index).Text)
                    If F.Length(sDateIn) <> 0 Then
                        ' CheckIfDate1_GL returns a normalised form of the input. If that is a
                        ' valid date and differs from the input, the box is rewritten with it. If
                        ' the input was already in that form and msk1 is still blank, msk1 takes
                        ' the same date.
                        sDate = CheckIfDate1_GL(sDateIn)
                        If g_DateFunctions.CheckIfDate(sDate) Then
                            If sDateIn <> sDate Then
                                grp0.Controls("msk" & index).Text = sDate
                            Else
                                If msk1.Text = mskBlank.Text Then
                                    msk1.Text = sDateIn
                                End If
                            End If
                        End If
                    End If

                Case Else
            End Select

        Catch ex As Exception
        End Try


    End Sub

    Private Sub txt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.Click

        Dim objTextBox As TextBox = sender
        Dim sSelectedText As String

        Try
            If Not bSelect Then
                sSelectedText = objTextBox.SelectedText
                If sSelectedText.Trim.Length = 0 Then
                    objTextBox.SelectAll()
                    bSelect = True
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.GotFocus

        Try
            CType(sender, TextBox).SelectAll()
        Catch ex As Exception
        End Try

    End Sub

    Private Sub txt_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt0.KeyPress

        Try
            ' Control characters (codes below 32, such as Backspace and Enter) and boxes with no
            ' Tag pass through unchanged. Otherwise the typed character is replaced by what
            ' F.EditKeyPressControl returns. Or evaluates both sides.
            If F.Length(sender.Tag) <= 0 Or Asc(e.KeyChar) < 32 Then Exit Sub
            e.KeyChar = F.EditKeyPressControl(sender, e.KeyChar)
        Catch ex As Exception
        End Try

    End Sub

    Private Sub txt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.Leave

        Try
            bSelect = False
        Catch ex As Exception
        End Try

    End Sub

    Private Sub txt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.LostFocus

        Dim index As Short = F.GVal(sender.name)

        Try

            ' Leaving txt0 rebuilds the grid so the new prefix appears in every booking text,
            ' which also checks every Include box again.
            If index = 0 Then
                ShowData()
            End If

        Catch ex As Exception
        End Try

    End Sub

    Private Sub cmd3_Click(sender As System.Object, e As System.EventArgs) Handles cmd3.Click

        Dim oDataView1, oDataView2, oDataView3 As DataView
        Dim nIndex1, nIndex2, nIndex3, nBkgTFlag As Integer
        Dim sSql1, sSql2, sSql3, sNextAcctNr, sTableN As String
        Dim lstValues As New SortedList
        Dim bCurrentTransNumber As Boolean = False
        Dim nBkgTransnrT As Long
        Dim dEndDate, dStartDate As Date
        Dim sVoucher As String = String.Empty

        sTableN = String.Empty

        Try

            ' Uses the same account list, date range and filters as ShowData1, read again from the
            ' database rather than from the grid, so the Include check boxes do not limit what
            ' gets linked.
            dEndDate = CDate(msk1.Text)
            dStartDate = CDate(msk0.Text)

            If g_nDatabaseType = 1 Then
                sSql1 = "Select Chanum, Transcient From dbo.MLG001"
                sSql1 += " where (MLG001.Transcient <> 0) "
                sSql1 += " ORDER BY MLG001.Chanum "

                CreateTableMLG005wT()

                sTableN = "dbo.vw_GL_MLG005wT"
            Else
                sSql1 = "Select Chanum, Transcient From MLG001"
                sSql1 += " where (MLG001.Transcient = -1) "
                sSql1 += " ORDER BY MLG001.Chanum "

                sTableN = "QMLG005wT"
            End If

            oDataView1 = BLLDF.ExecuteDataTable(1, sSql1).DefaultView

            If oDataView1.Count > 0 Then

                For nIndex1 = 0 To oDataView1.Count - 1
                    With oDataView1.Item(nIndex1)
                        sNextAcctNr = .Item("Chanum").ToString
                    End With

                    If g_nDatabaseType = 1 Then
                        sSql2 = "Select * From " & sTableN & ""
                        sSql2 += " where ((Bkgacctnum ='" & sNextAcctNr & "') OR (BkgacctnumOpp ='" & sNextAcctNr & "')) "
                        sSql2 += "AND ((BkgEntryDate>=CONVERT(DATETIME,'" & Format(dStartDate, "MM\/dd\/yyyy") & "',101)) "
                        sSql2 += "AND (BkgEntryDate<=CONVERT(DATETIME,'" & Format(dEndDate, "MM\/dd\/yyyy") & "',101))) "
                        sSql2 += " AND ((TFlag Is Null)) "
                        sSql2 += " AND ((Bkgvouchseq = 1)) "
                        sSql2 += "ORDER BY BkgTranNr "
                    Else
                        sSql2 = "Select * From " & sTableN & ""
                        sSql2 += " where ((" & sTableN & ".Bkgacctnum ='" & sNextAcctNr & "') OR (" & sTableN & ".BkgacctnumOpp ='" & sNextAcctNr & "')) "
                        sSql2 += "AND ((" & sTableN & ".BkgEntryDate >=#" & Format(dStartDate, "MM\/dd\/yyyy") & "#) "
                        sSql2 += "AND (" & sTableN & ".BkgEntryDate <=#" & Format(dEndDate, "MM\/dd\/yyyy") & "#)) "
                        sSql2 += " AND ((" & sTableN & ".TFlag Is Null)) "
                        sSql2 += " AND ((Bkgvouchseq = 1)) "
                        sSql2 += "ORDER BY " & sTableN & ".BkgTranNr "

                    End If

                    oDataView2 = BLLDF.ExecuteDataTable(1, sSql2).DefaultView

                    If Not oDataView2.Count = 0 Then

                        For nIndex2 = 0 To oDataView2.Count - 1
                            With oDataView2.Item(nIndex2)

                                nBkgTFlag = Val(.Item("TFlag").ToString)
                                nBkgTransnrT = Val(.Item("BkgTranNr").ToString)
                                ' Val keeps only the leading number and the result is stored as
                                ' text, so a voucher of 00123 becomes 123 and one starting with a
                                ' letter becomes 0.
                                sVoucher = Val(.Item("Bkgvoucher").ToString)

                            End With
                            ' Finds the rows whose TFlag already holds this booking's transaction
                            ' number and links each one back through UpdateTranscient. For
                            ' example, booking 12 with a row of BkgTranNr 40 and TFlag 12 calls
                            ' UpdateTranscient(voucher, 12, 40), which writes 40 into TFlag on
                            ' booking 12's lines.
                            If g_nDatabaseType = 1 Then
                                sSql3 = "Select * From " & sTableN & ""
                                sSql3 += " Where ((TFlag = " & nBkgTransnrT & ")) "
                                sSql3 += "ORDER BY BkgTranNr "

                            Else
                                sSql3 = "Select * From " & sTableN & ""
                                sSql3 += " Where ((TFlag = " & nBkgTransnrT & ")) "
                                sSql3 += "ORDER BY " & sTableN & ".BkgTranNr "
                            End If

                            oDataView3 = BLLDF.ExecuteDataTable(1, sSql3).DefaultView

                            If Not oDataView3.Count = 0 Then
                                For nIndex3 = 0 To oDataView3.Count - 1
                                    With oDataView3.Item(nIndex3)
                                        Dim nBkgTransnr As Integer = Val(.Item("BkgTranNr").ToString)
                                        UpdateTranscient(sVoucher, nBkgTransnrT, nBkgTransnr)
                                    End With
                                Next
                            End If
                        Next

                    End If

                Next

            End If

        Catch ex As Exception
            ' UpdateTranscient rethrows, so the first failed lookup or update stops the whole run
            ' here. Setting DialogResult to None keeps a modal form from closing with a result.
            MessageBox.Show(ex.Message)
            Me.DialogResult = DialogResult.None
        End Try


    End Sub
    ''' <summary>
    ''' Writes lTNrTNext into TFlag on each line of voucher sVoucher that has transaction number
    ''' lTNrT.
    ''' </summary>
    Private Sub UpdateTranscient(ByVal sVoucher As String, ByVal lTNrT As Integer, ByVal lTNrTNext As Integer)
        Dim sWhere As String = String.Empty
        Dim objData As New DataView
        Dim bStatus As Boolean
        Dim nTNrN As Integer
        Dim bIsCOntrol As Boolean = False

        Try

            arrField = Nothing

            nTNrN = 1

            sWhere = "" & CStr(1) & ";" & CStr(lTNrT) & ";" & "1" & ";" & sVoucher
            Dim sFieldName As String = "BkgTranNr;Bkgvoucher"
            ' Searches m_sTable first and m_sTable0 when nothing matched. bIsCOntrol records the
            ' fallback so the updates go to the table the rows came from.
            bStatus = FindADORecord(0, 1, objData, m_sTable, sFieldName, sWhere, "", False)

            If objData.Count = 0 Then
                bStatus = FindADORecord(0, 1, objData, m_sTable0, sFieldName, sWhere, "", False)
                bIsCOntrol = True
            End If

            If objData.Count > 0 Then

                For nIndex As Integer = 0 To objData.Count - 1

                    ' Each update targets sequence nIndex+1, so three found records update
                    ' sequences 1, 2 and 3. A line numbered outside 1 to Count is not reached.
                    Dim nVouchSeq As Integer = nIndex + 1

                    Dim Utl As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                    Utl.SetSQLFields("TFlag", CStr(lTNrTNext), 0)

                    arrField = Utl.GetSQLFields()
                    ' arrWhere is rebuilt with the same three equality conditions on each pass,
                    ' and the voucher is inserted without quotes.
                    ReDim Preserve arrWhere(0)
                    arrWhere(0).Name = "BkgTranNr"
                    arrWhere(0).Value = " = " & CStr(lTNrT)
                    ReDim Preserve arrWhere(1)
                    arrWhere(1).Name = "Bkgvoucher"
                    arrWhere(1).Value = " = " & CStr(sVoucher)
                    ReDim Preserve arrWhere(2)
                    arrWhere(2).Name = "Bkgvouchseq"
                    arrWhere(2).Value = " = " & CStr(nVouchSeq)

                    If bIsCOntrol Then
                        BLLDF.UpdateData(1, arrField, m_sTable0, arrWhere)
                    Else
                        BLLDF.UpdateData(1, arrField, m_sTable, arrWhere)
                    End If

                    ' Cleared after each update so the next pass starts from a fresh field list.
                    arrField = Nothing

                Next

            End If

        Catch ex As Exception
            ' Rethrown so cmd3_Click shows the message and stops the run.
            Throw
        End Try
    End Sub


End Class
