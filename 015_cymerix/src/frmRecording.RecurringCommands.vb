Option Compare Text
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.Office.Interop
Imports System
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Windows.Forms

Partial Public Class frmRecording
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Defaults an unfilled msk2 to today, then refills cbo3 with four choices whose positions 0–3
    ''' are the cases ShowPeriod reads. Selecting index 0 makes the first choice the default each
    ''' time this runs.
    ''' </summary>
    Private Sub R_SetEnables()

        Try

            ' Comparing with lblBlankMask.Text detects a date box still at its blank mask.
            If msk2.Text = lblBlankMask.Text Then msk2.Text = Format(Now, globalvars.g_sDateFormat)

            cbo3.Items.Clear()

            ' Only message 504 is tested; 505–507 are added without a check, so the list has four
            ' entries on either path.
            If g_Messages.ShowMessage(504) <> "" Then

                cbo3.Items.Add(g_Messages.ShowMessage(504))
                cbo3.Items.Add(g_Messages.ShowMessage(505))
                cbo3.Items.Add(g_Messages.ShowMessage(506))
                cbo3.Items.Add(g_Messages.ShowMessage(507))

            Else

                cbo3.Items.Add("Week")
                cbo3.Items.Add("Month")
                cbo3.Items.Add("Quarterly")
                cbo3.Items.Add("Semester")


            End If

            cbo3.SelectedIndex = 0

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' One click handler for chk8, chk9 and chk10; every click enables cmd6 first. Only the F.GVal
    ''' results 9 and 10 have a branch, so any other result just enables cmd6.
    ''' </summary>
    Private Sub chkR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk9.Click, chk8.Click, chk10.Click
        Try

            cmd6.Enabled = True

            Select Case F.GVal(sender.name)

                Case 9

                    ' VAT fields are offered only when both txtR0 and txtR1 hold text. After
                    ' R_CheckAcct1(0), a set bVATFlag copies sAcctVATCode1 into txtR4 when it is
                    ' non-empty, otherwise sAcctVATCode2, and recomputes through
                    ' R_GetVATAmount(1); a checked chk9 disables the VAT fields instead.
                    If txtR0.Text <> "" And txtR1.Text <> "" Then

                        ' 'sets VAT code automatically
                        If chk9.Checked = False Then

                            R_CheckAcct1(0)

                            If bVATFlag = True Then

                                If VB.Len(sAcctVATCode1) > 0 Then
                                    txtR4.Text = sAcctVATCode1
                                    R_GetVATAmount(1)
                                Else
                                    txtR4.Text = sAcctVATCode2
                                    R_GetVATAmount(1)
                                End If



                            End If

                            R_EnableVATFields(bVATFlag)
                        Else

                            R_EnableVATFields(False)


                        End If


                    Else

                        R_EnableVATFields(False)

                    End If


                Case 10

                    ' With no period chosen in cbo3 the extra fields are hidden whatever chk10
                    ' says, and pnl3 keeps its current state on that path.
                    If cbo3.SelectedIndex >= 0 Then


                        If chk10.Checked = True Then

                            ' Narrowing txtR3 from 275 to 183 goes with showing txtR14 and
                            ' vsBookText; both hiding paths restore the width to 275.
                            txtR3.Width = 183
                            txtR14.Visible = True
                            vsBookText.Visible = True
                            ' ShowPeriod fills txtR14 before pnl3 is enabled, so the label matches
                            ' cbo3 on first display.
                            ShowPeriod()
                            pnl3.Enabled = True

                        Else

                            txtR3.Width = 275
                            txtR14.Visible = False
                            vsBookText.Visible = False
                            pnl3.Enabled = False


                        End If

                    Else


                        txtR3.Width = 275
                        txtR14.Visible = False
                        vsBookText.Visible = False


                    End If


            End Select


        Catch ex As Exception
        End Try


    End Sub

    ''' <summary>
    ''' Writes into txtR14 a label for the period that contains dDateTemp, chosen by cbo3's index.
    ''' This method seeds dDateTemp from msk2 only while it still equals Date.MinValue and never
    ''' overwrites it. An invalid msk2 leaves dDate at Date.MinValue, so the labels come from 1
    ''' January of year 1: month index 0, Q1 or 1.Semester.
    ''' </summary>
    Private Sub ShowPeriod()
        Dim dDate As Date
        Dim sDate As String

        Try
            sDate = Trim(msk2.Text)
            If IsDate(sDate) Then dDate = CDate(sDate)


            Try

                If dDateTemp = Date.MinValue Then
                    dDateTemp = dDate
                End If

            Catch ex2 As Exception
            End Try


            Select Case cbo3.SelectedIndex

                Case 0

                    ' Week mode delegates to g_DateFunctions.GetWorkWeek; the other modes work
                    ' from the zero-based month, Month() - 1.
                    txtR14.Text = g_DateFunctions.GetWorkWeek(dDateTemp)

                Case 1

                    Try

                        ' Month index 0–11 picks messages 243–254 in order: for a March date
                        ' Month() is 3, the index is 2 and txtR14 gets message 245.
                        Select Case dDateTemp.Month() - 1

                            Case 0
                                txtR14.Text = g_Messages.ShowMessage(243)
                            Case 1
                                txtR14.Text = g_Messages.ShowMessage(244)
                            Case 2
                                txtR14.Text = g_Messages.ShowMessage(245)
                            Case 3
                                txtR14.Text = g_Messages.ShowMessage(246)
                            Case 4
                                txtR14.Text = g_Messages.ShowMessage(247)
                            Case 5
                                txtR14.Text = g_Messages.ShowMessage(248)
                            Case 6
                                txtR14.Text = g_Messages.ShowMessage(249)
                            Case 7
                                txtR14.Text = g_Messages.ShowMessage(250)
                            Case 8
                                txtR14.Text = g_Messages.ShowMessage(251)
                            Case 9
                                txtR14.Text = g_Messages.ShowMessage(252)
                            Case 10
                                txtR14.Text = g_Messages.ShowMessage(253)
                            Case 11
                                txtR14.Text = g_Messages.ShowMessage(254)

                        End Select

                    Catch ex As Exception
                    End Try


                Case 2

                    Try

                        ' Quarters group the zero-based month in threes: August gives 8 - 1 = 7,
                        ' which lies in 6 To 8, so the label is Q3.
                        Select Case dDateTemp.Month() - 1

                            Case 0 To 2

                                txtR14.Text = "Q1"

                            Case 3 To 5

                                txtR14.Text = "Q2"

                            Case 6 To 8

                                txtR14.Text = "Q3"

                            Case 9 To 11

                                txtR14.Text = "Q4"

                        End Select

                    Catch ex As Exception
                    End Try


                Case 3

                    Try

                        ' Index 0–5 (January–June) gives the first half and 6–11 the second;
                        ' October, index 9, yields 2.Semester.
                        Select Case dDateTemp.Month() - 1

                            Case 0 To 5

                                txtR14.Text = "1.Semester"

                            Case 6 To 11

                                txtR14.Text = "2.Semester"

                        End Select

                    Catch ex As Exception
                    End Try

            End Select

        Catch ex As Exception
        End Try


    End Sub

    ''' <summary>
    ''' Result 0 enables and focuses txtR6, result 1 does the same for msk3 after defaulting a blank
    ''' mask to today. Neither branch disables the other control.
    ''' </summary>
    Private Sub optR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles opt0.Click, opt1.Click

        Try

            cmd6.Enabled = True

            Select Case F.GVal(sender.name)

                Case 0

                    ' A zero becomes 1 and negative values are kept; empty or non-numeric text
                    ' makes CDbl throw, and the empty Catch then skips enabling and focusing
                    ' txtR6.
                    If CDbl(txtR6.Text) = 0 Then txtR6.Text = 1
                    txtR6.Enabled = True
                    txtR6.Focus()

                Case 1

                    If msk3.Text = lblBlankMask.Text Then msk3.Text = Format(Now, globalvars.g_sDateFormat)
                    msk3.Enabled = True
                    msk3.Focus()

            End Select


        Catch ex As Exception
        End Try

    End Sub

    Private Sub grd1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd1.CellClick

        Dim bFlag As Boolean
        Dim sForm As String

        Try


            nRowIndex = e.RowIndex

            If e.ColumnIndex <> 4 Then

                sForm = frmMain.ActiveMdiChild.Name

                ' bFlag is true when column 1 of the current row is non-empty; the marker text in
                ' column 0 of the clicked row forces it false.
                bFlag = (grd1(1, grd1.CurrentRow.Index).Value.ToString <> "")
                If grd1.Rows(e.RowIndex).Cells(0).Value.ToString = g_Messages.ShowMessage(globalvars.nBase3 + 98) Then bFlag = False

                ' With txtR0 empty the buttons follow bFlag under the "Recording" state; with
                ' txtR0 filled they are disabled and everything is set to "AllFalse".
                If F.Length(txtR0.Text) <= 0 Then


                    btn1.Enabled = bFlag
                    btn2.Enabled = bFlag

                    ClickFunction("Recording")

                Else

                    btn1.Enabled = False
                    btn2.Enabled = False

                    ClickFunction("AllFalse")


                End If

                ' An empty or marker row overrides the "Recording" state with "AllFalse".
                If bFlag = False Then ClickFunction("AllFalse")

                ' sNr and bAddButton are set before the exit below, so they change even for empty
                ' or marker rows. The Nr is the clicked row's: Mono raises CellClick before it
                ' moves the selection there.
                sNr = grd1.Rows(e.RowIndex).Cells(0).Value.ToString
                bAddButton = True

                ' Rows whose Nr is empty or the marker text stop here and never enter Edit mode.
                If sNr = "" Or sNr = g_Messages.ShowMessage(globalvars.nBase3 + 98) Then Exit Sub

                If F.GVal(grd1.RowCount) > 0 Then

                    ' nRowR keeps the edited row index; cmd5 later uses it to select a row in
                    ' grd0.
                    nRowR = grd1.CurrentRow.Index
                    sNr = grd1.Rows(e.RowIndex).Cells(0).Value.ToString

                    ' R_EditData runs before R_CheckBOOKbutton, so cmd13 reflects the loaded
                    ' record. Disabling grd1 keeps another click from replacing the row under
                    ' edit.
                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), "7.80.10.000", 0, 0) = True Then

                        bDesc = False
                        cbo6.Enabled = False
                        R_EditData()
                        R_CheckBOOKbutton()

                        lblMode.Text = "Edit"

                        btn1.Enabled = False
                        btn2.Enabled = False
                        ClickFunction("AllFalse")

                        grd1.Enabled = False


                        cbo10.Focus()

                    End If

                End If

            Else

            End If


        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Same Edit-mode entry as CellClick, but it reads the Nr from the first selected cell rather
    ''' than e.RowIndex. It skips the column-4 test and the btn/ClickFunction setup, and leaves
    ''' focus where it is.
    ''' </summary>
    Private Sub grd1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd1.CellDoubleClick

        Try


            ' The first selected cell's text serves as the Nr; an empty value or the marker text
            ' ends the handler.
            If grd1.SelectedCells(0).Value.ToString = "" Or grd1.SelectedCells(0).Value.ToString = g_Messages.ShowMessage(globalvars.nBase3 + 98) Then Exit Sub


            If F.GVal(grd1.RowCount) > 0 Then


                nRowR = grd1.CurrentRow.Index
                sNr = grd1.SelectedCells(0).Value.ToString


                If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), "7.80.10.000", 0, 0) = True Then

                    bDesc = False
                    cbo6.Enabled = False

                    R_EditData()
                    R_CheckBOOKbutton()

                    lblMode.Text = "Edit"

                    btn1.Enabled = False
                    btn2.Enabled = False
                    ClickFunction("AllFalse")

                    grd1.Enabled = False

                End If


            End If


        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Clicking the marker text in the last grd1 row calls R_LoadData; any other cell only shows
    ''' the wait cursor, which Finally restores even on error.
    ''' </summary>
    Private Sub grd1_CellMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grd1.CellMouseClick

        Try

            Cursor = Cursors.WaitCursor


            ' On an empty grid a header click (row -1) also equals Rows.Count - 1; the Rows(-1)
            ' lookup then throws and the Catch absorbs it.
            If e.RowIndex = grd1.Rows.Count - 1 Then
                If grd1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString = g_Messages.ShowMessage(globalvars.nBase3 + 98) Then
                    R_LoadData()
                End If
            End If

        Catch ex As Exception
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub


    ''' <summary>
    ''' On right-click it hides mnu5, mnu6, mnu9–mnu11 and the separator, and disables mnu8. mnu8 is
    ''' re-enabled only when m_index is 2 and the clicked row has a non-empty Nr. The clicked row is
    ''' then selected so later menu actions find it selected.
    ''' </summary>
    Private Sub grd1_CellMouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grd1.CellMouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            mnu5.Visible = False
            mnu6.Visible = False

            mnu8.Enabled = False

            mnu9.Visible = False
            mnu10.Visible = False
            mnu11.Visible = False
            ToolStripSeparator8.Visible = False

            If grd1.RowCount <> 0 Then

                If e.RowIndex <> -1 Then

                    If m_index = 2 Then
                        ' The Nr cell is addressed by column name here; Nothing is tested before
                        ' ToString so an unset cell does not throw.
                        If Not (IsNothing(grd1.Rows(e.RowIndex).Cells("Nr").Value)) Then
                            If Not (grd1.Rows(e.RowIndex).Cells("Nr").Value.ToString = "") Then
                                mnu8.Enabled = True
                            End If
                        End If
                    End If
                End If
            End If


            If Not e.RowIndex = -1 Then
                Try
                    grd1.Rows(e.RowIndex).Selected = True
                    ' Any error while reselecting cells is ignored so the right-click still
                    ' finishes.
                    grd1.SelectedCells(1).Selected = True
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only refreshes cmd8, and that test looks at grd0, not the grid that was clicked.
    ''' </summary>
    Private Sub grd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd1.Click

        Try

            Show_cmd8()

        Catch EX As Exception
        End Try


    End Sub

    ''' <summary>
    ''' cmd8 is enabled when grd0 has at least one row and disabled otherwise.
    ''' </summary>
    Private Sub Show_cmd8()
        Try

            If grd0.RowCount > 0 Then

                cmd8.Enabled = True

            Else

                cmd8.Enabled = False

            End If


        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' One handler for six buttons, keyed on F.GVal(sender.name): 5 resets the form to Add, 6
    ''' saves, 7 and 9 remove inactive standing rows and save, 8 deletes after confirmation, and 13
    ''' books. Finally restores the cursor and clears bBusy on every path.
    ''' </summary>
    Private Sub cmdR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd5.Click, cmd6.Click, cmd9.Click, cmd8.Click, cmd7.Click, cmd13.Click
        Dim nResp As Short
        Dim nButton As Short
        Dim sSQL As String
        Dim sTempSQL As String
        Dim sTempSQL1 As String

        Try
            Cursor = Cursors.WaitCursor

            Select Case F.GVal(sender.name)

                Case 5

                    ' In Edit mode UpdateGrid(lblOption.Tag) runs first, while the entry fields
                    ' are still filled, and only then is the form cleared.
                    If lblMode.Text = "Edit" Then UpdateGrid(lblOption.Tag)

                    R_ClearEntryForm()

                    ' Tag "1" passes "-2" to ExitOpenForms; any other tag passes sRecord.
                    If lblOption.Tag = "1" Then
                        bFlag = g_DataEx.ExitOpenForms("RECBOOKING", "-2", "")
                    Else
                        bFlag = g_DataEx.ExitOpenForms("RECBOOKING", sRecord, "")
                    End If

                    ' More than one grd0 row restores the table with "CancelTable" and, for nRowR
                    ' 0, R_Set2Grid; zero or one row resets it with "NewTable".
                    If grd0.RowCount > 1 Then

                        ClickFunction("CancelTable")

                        If nRowR = 0 Then
                            R_Set2Grid()

                        End If

                    Else

                        ClickFunction("NewTable")

                    End If

                    R_ClearForm2()

                    lblMode.Text = "Add"

                    ' nRowR must be a valid grd0 index here; an out-of-range value throws and is
                    ' reported by the Catch.
                    If grd0.RowCount > 0 Then

                        grd0.Rows(nRowR).Selected = True
                        grd0.SelectedCells(1).Selected = True
                    End If


                    ' bFlagCbo6 is set just before R_ComboFunction, in the same way as in cases 6
                    ' and 13.
                    bStats = False
                    bStatus = False
                    cbo6.Enabled = True
                    lblOption.Tag = 1

                    bFlagCbo6 = True
                    R_ComboFunction()

                    Show_cmd8()

                    SB_FormatForCurr()


                Case 6

                    ' Without the right R_SaveData is skipped, yet the flags and cbo6 are still
                    ' reset; lblMode and the tag change only after a save.
                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), "7.80.10.000", 0, 0) = True Then

                        R_SaveData()

                        lblMode.Text = "Add"
                        lblOption.Tag = 1

                    End If
                    bStats = False
                    bStatus = False
                    cbo6.Enabled = True

                    bFlagCbo6 = True
                    R_ComboFunction()


                Case 7

                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), "7.80.10.000", 0, 0) = True Then


                        ' Database type 0 uses the DELETE table.* form with a Boolean true test;
                        ' other types use DELETE FROM with BkgInactive <> 0. Both remove only
                        ' inactive rows for the RecurNr in txtR2, and Val turns non-numeric text
                        ' into 0.
                        If g_nDatabaseType = 0 Then

                            sSQL = "DELETE RecurBookStanding.* FROM RecurBookStanding "
                            sSQL = sSQL & "WHERE (RecurBookStanding.RecurNr = " & CLng(Val(txtR2.Text)) & ")"
                            sSQL = sSQL & " AND ((RecurBookStanding.BkgInactive = true)) "

                        Else

                            sSQL = "DELETE FROM RecurBookStanding "
                            sSQL = sSQL & "WHERE (RecurBookStanding.RecurNr = " & CLng(Val(txtR2.Text)) & ")"
                            sSQL = sSQL & " AND ((RecurBookStanding.BkgInactive <> 0)) "

                        End If

                        ' Inactive rows go before R_SaveDataRecur writes; ShowData and
                        ' R_CheckBOOKbutton then refresh the view and cmd13.
                        BLLDF.ExecuteSQL(1, sSQL)

                        R_SaveDataRecur()

                        ShowData()
                        R_CheckBOOKbutton()

                    End If

                Case 8

                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), "7.80.10.000", 0, 0) = True Then

                        ' 292 is YesNo + Question + DefaultButton2 (4 + 32 + 256), so No is
                        ' preselected; only a reply of 6, Yes, deletes anything.
                        nButton = 292
                        Beep()
                        nResp = MsgBox(g_Messages.ShowMessage(6), nButton, globalvars.g_sAppTitle)

                        If nResp = 6 Then

                            R_DelData()
                            Show_cmd8()
                            R_CheckBOOKbutton()

                        End If

                    Else

                    End If

                Case 9

                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), "7.80.10.000", 0, 0) = True Then


                        If g_nDatabaseType = 0 Then

                            sTempSQL = "DELETE RecurBookStanding.* FROM RecurBookStanding "
                            sTempSQL = sTempSQL & "WHERE (RecurBookStanding.RecurNr = " & CLng(Val(txtR2.Text)) & ")"
                            sTempSQL = sTempSQL & " AND ((RecurBookStanding.BkgInactive = true)) "

                        Else

                            sTempSQL = "DELETE FROM RecurBookStanding "
                            sTempSQL = sTempSQL & "WHERE (RecurBookStanding.RecurNr = " & CLng(Val(txtR2.Text)) & ")"
                            sTempSQL = sTempSQL & " AND ((RecurBookStanding.BkgInactive <> 0)) "

                        End If

                        ' Same purge as case 7, but the refresh is R_LoadTable instead of ShowData
                        ' and R_CheckBOOKbutton.
                        BLLDF.ExecuteSQL(1, sTempSQL)

                        R_SaveDataRecur()

                        R_LoadTable()


                    End If


                Case 13

                    ' Book reached by its key (Alt+B) leaves a box just clicked in edit mode, and
                    ' Mono cannot clear grd0 for the reload below while it is.
                    grd0.EndEdit()
                    ' sTempSQL1 holds the mode from before booking, because booking forces "Add";
                    ' when it was "Add", R_ComboFunction is rerun at the end.
                    sTempSQL1 = lblMode.Text

                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), "7.82.01.001", 0, 0) = True Then

                        lblMode.Text = "Add"

                        ' "DIV" in either txtR0 or txtR1 routes to R_ShowBookOrdersDIV.
                        If ((txtR0.Text = "DIV") Or (txtR1.Text = "DIV")) Then

                            R_ShowBookOrdersDIV()

                        Else
                            R_ShowBookOrders()
                        End If

                        globalVarsGL.g_bShowBook = True

                    End If

                    ' Show_cmd8 and cmd_Click(cmd1) run whether or not the user held right
                    ' 7.82.01.001.
                    Show_cmd8()


                    ' bRecurBook is True only for the duration of the cmd_Click(cmd1, Nothing)
                    ' call.
                    bRecurBook = True
                    cmd_Click(cmd1, Nothing)
                    bRecurBook = False

                    If sTempSQL1 = "Add" Then
                        bFlagCbo6 = True
                        R_ComboFunction()
                    End If

                    sTempSQL1 = ""


            End Select

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, globalvars.g_sAppTitle)
        Finally
            Cursor = Cursors.Default

            bBusy = False
        End Try

    End Sub

    ''' <summary>
    ''' cmd13 is enabled only when FindADORecord leaves at least one RecurForBooking row in dvAR;
    ''' bFound is not consulted, and an error leaves cmd13 unchanged.
    ''' </summary>
    Private Sub R_CheckBOOKbutton()

        Try

            Dim bFound As Boolean
            Dim dvAR As New DataView
            'sets the dataview
            bFound = FindADORecord(0, 1, dvAR, "RecurForBooking", "", "", "", False)

            If dvAR.Count <> 0 Then
                cmd13.Enabled = True
            Else
                cmd13.Enabled = False
            End If

        Catch ex As Exception

        End Try

    End Sub

End Class
