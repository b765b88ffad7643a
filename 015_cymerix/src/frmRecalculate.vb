' Lets the user recalculate postings through RecalcMLG010, either for the range typed into two
' masked date boxes or, when chk0 is checked, year by year from the earliest MLG005 entry date. On
' load the boxes get a date mask and are filled from the active or previous calendar year. While
' typing, the boxes are normalised through CheckIfDate1_GL, but a Backspace or Delete lets one
' edit through unchanged via bBackKey. On Access, FixTrialBooking first moves MLG005 rows that
' match MLG005T into a side table. Each button click, including the close button, ends by deleting
' the temp tables named from the company number with "7" appended.
Option Strict Off
Option Explicit On
Public Class frmRecalculate
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Set by msk_KeyDown for Backspace or Delete so the next TextChanged keeps the typed text
    ''' instead of normalising it. That TextChanged clears it again, so it covers one edit only.
    ''' </summary>
    Dim bBackKey As Boolean

    Private Sub frmRecalculate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            If e.KeyCode = Keys.Escape Then
                Me.Close()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmRecalculate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Caption labels are loaded only when the language file was read successfully;
            ' otherwise the designer captions remain.
            If globalvars.g_bLngFileOK Then
                ShowLabelsGL(Me)
            End If
            ' The masks are set before the dates so the formatted dates are entered into boxes
            ' that already carry their mask.
            InitMasks()
            InitDates()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub InitDates()
        Try
            Dim dStartDate, dEndDate As Date
            ' The flag is tested as a Boolean, so any nonzero value selects the active calendar
            ' year and zero selects the previous one.
            If globalVarsGL.g_nActYearCurrent Then
                dStartDate = globalVarsGL.g_dActCalStart
                dEndDate = globalVarsGL.g_dActCalEnd
            Else
                dStartDate = globalVarsGL.g_dPrevCalStart
                dEndDate = globalVarsGL.g_dPrevCalEnd
            End If
            msk0.Text = Format(dStartDate, globalvars.g_sDateFormat)
            msk1.Text = Format(dEndDate, globalvars.g_sDateFormat)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub InitMasks()
        Try
            msk0.Mask = GetDateMask()
            msk1.Mask = msk0.Mask
            ' At this point msk0 has its mask but no date yet, so mskBlank receives the mask's
            ' empty appearance.
            mskBlank.Text = msk0.Text
        Catch ex As Exception

        End Try
    End Sub

    Private Sub lkp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
      lkp1.Click, lkp0.Click
        Try
            ' The clicked button's name decides which date box the lookup fills.
            Dim sName As String = DirectCast(sender, System.Windows.Forms.Button).Name
            If sName = "lkp0" Then
                DateLookup(msk0)
            ElseIf sName = "lkp1" Then
                DateLookup(msk1)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        cmd2.Click, cmd1.Click, cmd0.Click
        ' nIndex picks the action: 0 closes the form, 1 recalculates, and 2 does nothing.
        Dim nIndex As Short = F.GVal(sender.name)
        Dim bOK As Boolean
        Dim dDateStart, dDateEnd, dDateFirst As Date
       
        Dim nDayStart, nMonthStart, nYearStart As Integer
        Dim sQuery As String
        Dim dtCheck As New DataView
        Dim nYear As Integer
        Try
            Cursor = Cursors.WaitCursor
            Select Case nIndex
                Case 0
                    Close()
                Case 1
                    Try
                        ' Only Access runs FixTrialBooking, and its errors are swallowed so the
                        ' recalculation still proceeds.
                        Select Case g_nDatabaseType
                            Case eDatabaseType.Access
                                FixTrialBooking()
                            Case eDatabaseType.SQLServer
                               
                        End Select
                    Catch ex As Exception
                        
                    End Try


                    If chk0.Checked Then
                        ' The earliest booking entry date fixes the first year of the all-years
                        ' loop.
                        sQuery = "Select TOP 1 Bkgentrydate from MLG005 Order by Bkgentrydate ASC"
                        dtCheck = BLLDF.ExecuteDataTable(1, sQuery).DefaultView
                        Try

                            ' If msk0 does not parse, nYear stays 0, the loop below never runs and
                            ' bOK stays False, so no message appears.
                            dDateStart = CDate(msk0.Text)

                            ' A January start date ends the loop at g_sPrevYear; any other month
                            ' ends it at the start date's own year. For example, 15 Mar 2023 gives
                            ' nYear 2023.
                            If dDateStart.Month = 1 Then
                                nYear = CInt(globalVarsGL.g_sPrevYear)
                            ElseIf dDateStart.Month <> 1 Then
                                nYear = dDateStart.Year
                            End If
                            dDateEnd = CDate(msk1.Text)
                        Catch exd As Exception

                        End Try


                        ' An empty MLG005 skips the recalculation entirely and shows no message.
                        If dtCheck.Count <> 0 Then
                            dDateFirst = CDate(dtCheck(0).Item("Bkgentrydate").ToString)
                            nYearStart = dDateFirst.Year
                            nMonthStart = 1
                            ' Each yearly range starts in January on the day of the entered start
                            ' date and ends on 31 December. For example, a start of 15 Mar 2023
                            ' yields 15 Jan to 31 Dec of every year.
                            nDayStart = dDateStart.Day
                            msk0.Text = g_DateFunctions.ShowShortDate(DateSerial(nYearStart, nMonthStart, nDayStart), globalvars.g_sDateFormat)
                            nMonthStart = 12
                            nDayStart = 31
                            msk1.Text = CStr(DateSerial(nYearStart, nMonthStart, nDayStart))
                            ' With a first booking in 2020 and nYear 2023, RecalcMLG010 runs four
                            ' times, for 2020 through 2023. The first failing year stops the loop
                            ' and leaves that year in the boxes.
                            Do Until nYearStart > nYear

                                If nYearStart = 1996 Then
                                    nYearStart = 1996
                                End If
                                bOK = RecalcMLG010(CDate(msk0.Text), CDate(msk1.Text), True)

                                If bOK Then
                                    nYearStart = nYearStart + 1
                                    nMonthStart = 1
                                    nDayStart = dDateStart.Day
                                    msk0.Text = g_DateFunctions.ShowShortDate(DateSerial(nYearStart, nMonthStart, nDayStart), globalvars.g_sDateFormat)
                                    nMonthStart = 12
                                    nDayStart = 31
                                    msk1.Text = CStr(DateSerial(nYearStart, nMonthStart, nDayStart))
                                Else
                                    Exit Do
                                End If
                            Loop
                            ' The message appears only after every year succeeded. InitDates is
                            ' needed because the loop leaves the boxes set to nYear + 1.
                            If bOK Then
                                MsgBox(g_Messages.ShowMessage(globalvars.nBase2 + 415), MsgBoxStyle.OkOnly, globalvars.g_sAppTitle)
                                InitDates()
                            End If
                        End If
                    Else
                        ' If either box does not parse as a date, CDate throws. The outer handler
                        ' catches this and shows the error.
                        bOK = RecalcMLG010(CDate(msk0.Text), CDate(msk1.Text), True)
                        If bOK Then
                            MsgBox(g_Messages.ShowMessage(globalvars.nBase2 + 415), MsgBoxStyle.OkOnly, globalvars.g_sAppTitle)
                        End If
                    End If
                Case 2

                    
            End Select

        Catch ex As Exception
            ' Any error not caught by the inner handlers, such as an unparsable date in
            ' single-range mode, is shown to the user.
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, globalvars.g_sAppTitle)
        Finally
            Cursor = Cursors.Default
            ' Runs after every button, including Close, so the temp tables are dropped even when
            ' nothing was recalculated.
            g_DataFunctionsDB.DeleteTempTables(globalvars.g_lCompanyNr.ToString & "7")
        End Try
    End Sub
    Private Sub FixTrialBooking()
        Dim sQuery As String = String.Empty
        Dim dtCheck As New DataView
        Dim sTable As String


        Try

            ' Selects MLG005 rows whose transaction number, voucher sequence and voucher all match
            ' a row in MLG005T.
            sQuery = "SELECT MLG005.* FROM MLG005 INNER JOIN MLG005T ON (MLG005.BkgTranNr = MLG005T.BkgTranNr) AND (MLG005.Bkgvouchseq = MLG005T.Bkgvouchseq) AND (MLG005.Bkgvoucher = MLG005T.Bkgvoucher);"
            dtCheck = BLLDF.ExecuteDataTable(1, sQuery).DefaultView
            ' When no rows match, nothing is copied or deleted.
            If dtCheck.Count > 0 Then
                Select Case g_nDatabaseType
                    Case eDatabaseType.SQLServer

                        ' The ## prefix makes this a SQL Server global temporary table.
                        sTable = "##MLG005_FixTrial"
                        If Not BLLDF.TableExists(1, sTable) Then

                            ' Copies the MLG005T rows whose debit and credit sums differ by at
                            ' least 0.01.
                            sQuery = "SELECT * INTO  '" & sTable & "' FROM MLG005T Where(((Abs(([SumOfBkgamountDebit] - [SumOfBkgamountCredit]))) >= 0.01)) ORDER BY Bkgvoucher "
                            BLLDF.ExecuteSQL(1, sQuery)

                        End If

                    Case Else

                        ' MLG005_FixTrial is created on the first run and appended to on later
                        ' runs, so earlier moved rows are kept.
                        sTable = "MLG005_FixTrial"
                        If Not BLLDF.TableExists(1, sTable) Then

                            sQuery = "Select MLG005.* INTO " & sTable & " FROM MLG005 INNER JOIN MLG005T ON (MLG005.BkgTranNr = MLG005T.BkgTranNr) AND (MLG005.Bkgvouchseq = MLG005T.Bkgvouchseq) AND (MLG005.Bkgvoucher = MLG005T.Bkgvoucher)"
                            BLLDF.ExecuteSQL(1, sQuery)
                        Else

                            sQuery = "INSERT INTO " & sTable & " SELECT MLG005.* FROM MLG005 INNER JOIN MLG005T ON (MLG005.BkgTranNr = MLG005T.BkgTranNr) AND (MLG005.Bkgvouchseq = MLG005T.Bkgvouchseq) AND (MLG005.Bkgvoucher = MLG005T.Bkgvoucher);"
                            BLLDF.ExecuteSQL(1, sQuery)
                        End If

                        ' The delete follows the copy, so the matching rows are saved in
                        ' MLG005_FixTrial before they leave MLG005.
                        sQuery = "DELETE MLG005.* FROM MLG005 INNER JOIN MLG005T ON (MLG005.BkgTranNr = MLG005T.BkgTranNr) AND (MLG005.Bkgvouchseq = MLG005T.Bkgvouchseq) AND (MLG005.Bkgvoucher = MLG005T.Bkgvoucher)"
                        BLLDF.ExecuteSQL(1, sQuery)

                End Select
            End If



        Catch ex As Exception

        End Try
    End Sub

    Private Sub msk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
      msk0.Click, msk1.Click
        Dim msk As MaskedTextBox = DirectCast(sender, MaskedTextBox)
        Try
            ' bSelect makes only the first click after entering a box select everything, so later
            ' clicks can place the caret. It is applied only when nothing is selected yet, and
            ' msk_Leave resets it.
            If Not bSelect Then
                Dim sTmp As String = msk.SelectedText
                If sTmp.Trim.Length = 0 Then
                    msk.SelectAll()
                    bSelect = True
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub msk_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.GotFocus, msk1.GotFocus
        Try
            DirectCast(sender, MaskedTextBox).SelectAll()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub msk_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _
     msk0.KeyDown, msk1.KeyDown
        Try
            ' F4 opens the same date lookup as the lkp buttons, then returns focus to the box.
            If e.KeyCode = Keys.F4 Then
                Dim sName As String = DirectCast(sender, System.Windows.Forms.MaskedTextBox).Name
                If sName = "msk0" Then
                    DateLookup(msk0)
                    msk0.Focus()
                ElseIf sName = "msk1" Then
                    DateLookup(msk1)
                    msk1.Focus()
                End If

            ElseIf e.KeyCode = Keys.Back Then
                bBackKey = True
            ElseIf e.KeyCode = Keys.Delete Then
                bBackKey = True
            End If
        Catch ex As Exception

        End Try
    End Sub


    Private Sub msk_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.Leave, msk1.Leave
        Try
            bSelect = False
        Catch ex As Exception

        End Try
    End Sub

    Private Sub msk_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
      msk0.LostFocus, msk1.LostFocus
        Dim nIndex As Short = F.GVal(sender.name)
        Try
            Select Case nIndex
                Case 0, 1
                    ' The box is found by name among grp0's controls, so both boxes must be direct
                    ' children of grp0.
                    Dim sDate1 As String = Trim(grp0.Controls.Item("msk" & CStr(nIndex)).Text)
                    ' An empty box is left untouched.
                    If F.Length(sDate1) <> 0 Then
                        Dim sResult As String = CheckIfDate1_GL(sDate1)
                        ' The text is rewritten only when the normalised result is a valid date
                        ' and differs from the current text.
                        If g_DateFunctions.CheckIfDate(sResult) Then
                            If sDate1 <> sResult Then grp0.Controls.Item("msk" & CStr(nIndex)).Text = sResult
                        End If
                    End If
            End Select
        Catch ex As Exception

        End Try
    End Sub

    Private Sub msk_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        msk1.TextChanged, msk0.TextChanged
        Try
            If bBackKey Then
                ' Reassigning the current text leaves the user's deletion as typed; the flag is
                ' then cleared for the next edit.
                DirectCast(sender, System.Windows.Forms.MaskedTextBox).Text = sender.text
                bBackKey = False
            Else
                ' Setting Text inside its own TextChanged can raise the event again, so
                ' CheckIfDate1_GL may run on its own output.
                DirectCast(sender, System.Windows.Forms.MaskedTextBox).Text = _
                CheckIfDate1_GL(sender.text)

            End If

            ' After any edit, Enter triggers cmd1, the recalculate button.
            Me.AcceptButton = cmd1
        Catch ex As Exception

        End Try
    End Sub

    Private Sub chk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk0.Click
        Try
            ' In all-years mode the ranges are derived, so manual entry is disabled. cmd_Click
            ' still reads msk0's text for the start day and the year limit, even while it is
            ' disabled.
            If chk0.Checked Then
                lkp0.Enabled = False
                lkp1.Enabled = False
                msk0.Enabled = False
                msk1.Enabled = False
            Else
                lkp0.Enabled = True
                lkp1.Enabled = True
                msk0.Enabled = True
                msk1.Enabled = True

            End If

        Catch ex As Exception

        End Try
    End Sub
End Class
